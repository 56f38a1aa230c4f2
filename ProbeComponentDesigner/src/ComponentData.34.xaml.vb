' Writes VRML scene nodes for a probe stylus into file number 1, which the caller opens and this
' code closes. VrmlSphere reads the sizes from the text boxes and computes the class-level offsets
' H1 to H4 and TipLenght. It then stacks a fixed adapter cylinder, a shaft, a cone, a tip cylinder
' and a sphere downward along negative Y, each as its own Transform node. VrmlHalfsphere writes
' only a sphere at depth 2. Both write USE references to appearance names that must already be
' defined by DEF earlier in the output.
Imports System.IO.Ports
Imports System.IO.File
Imports System.Windows.Threading
Imports System.Windows
Imports System.Windows.Media
Imports System.Windows.Media.Animation
Imports System.Windows.Shapes
Imports Microsoft.Win32


Partial Public Class ComponentData
    Inherits System.Windows.Window

#Region "Funktionen"
    ' ################################################################################################
    ' #                                   VrmlSphere()                                               #
    ' ################################################################################################
    Sub VrmlSphere()
        ' Appends the stylus parts to file number 1, which the caller must already have open for
        ' output, and closes it, also after an error. Empty or non-numeric text in any box makes
        ' CDbl throw, which lands in the Catch below.
        Try
            ' A diameter below 2 is raised to 2 and written back to the box, so the shaft is never
            ' narrower than the adapter above it (radius 1).
            If CDbl(TbSphere_TB_DZyl.Text) < 2 Then
                TbSphere_TB_DZyl.Text = "2"
            End If

            ' The leading 2 is the adapter height. With HZyl 10, HCone 5, ProbeLenght 30 and
            ' DSphere 4, this gives H1 = 12, H2 = 17, H3 = 32 and H4 = 2 + 30 + 2 - 0.8 = 33.2.
            H1 = 2 + CDbl(TbSphere_TB_HZyl.Text)
            H2 = 2 + CDbl(TbSphere_TB_HZyl.Text) + CDbl(TbSphere_TB_HCone.Text)
            H3 = 2 + CDbl(TbSphere_TB_ProbeLenght.Text)
            ' The sphere center sits past the probe length by the radius minus a fifth of the
            ' diameter, that is 0.3 of the diameter.
            H4 = 2 + CDbl(TbSphere_TB_ProbeLenght.Text) + CDbl(TbSphere_TB_DSphere.Text) / 2 - CDbl(TbSphere_TB_DSphere.Text) / 5

            ' The tip cylinder fills the gap between the cone offset and the probe length.
            TipLenght = H3 - H2
            ' Example: ProbeLenght 15 with the sizes above gives H3 = 17 and a tip of 0. The tip
            ' becomes 1, H3 becomes 18 and the box shows 16, so H4 must be recomputed from the
            ' corrected text, giving 19.2.
            If TipLenght < 1 Then
                TipLenght = 1
                H3 = H2 + TipLenght
                TbSphere_TB_ProbeLenght.Text = (H3 - 2).ToString
                H4 = 2 + CDbl(TbSphere_TB_ProbeLenght.Text) + CDbl(TbSphere_TB_DSphere.Text) / 2 - CDbl(TbSphere_TB_DSphere.Text) / 5
            End If

            ' A VRML Cylinder is centered on its origin, so height 2 translated to -1 spans Y from
            ' 0 to -2.
            PrintLine(1, "#-------------------")
            PrintLine(1, "# Cylinder")
            PrintLine(1, "#-------------------")
            PrintLine(1, "Transform {")
            PrintLine(1, "translation 0 -1 0")
            PrintLine(1, "children[")
            PrintLine(1, "Shape {")
            PrintLine(1, "appearance USE Gray")
            PrintLine(1, "geometry Cylinder {")
            PrintLine(1, "height 2")
            PrintLine(1, "radius 1")
            PrintLine(1, "}")
            PrintLine(1, "}")
            PrintLine(1, "]")
            PrintLine(1, "}")
            PrintLine(1, "")

            PrintLine(1, "#-------------------")
            PrintLine(1, "# Cylinder")
            PrintLine(1, "#-------------------")
            PrintLine(1, "Transform {")
            ' Every translation is written with a leading minus, so the parts go downward from the
            ' origin.
            PrintLine(1, "translation 0 -" & VrmlNum(H1) & " 0")
            PrintLine(1, "children[")
            PrintLine(1, "Shape {")
            PrintLine(1, "geometry TruncatedCone {")
            PrintLine(1, "appearance USE Gray")
            PrintLine(1, "height " & VrmlNum(CDbl(TbSphere_TB_HZyl.Text)))
            PrintLine(1, "topRadius " & VrmlNum(CDbl(TbSphere_TB_DZyl.Text) / 2))
            PrintLine(1, "bottomRadius " & VrmlNum(CDbl(TbSphere_TB_DZyl.Text) / 2))
            PrintLine(1, "}")
            PrintLine(1, "}")
            PrintLine(1, "]")

            PrintLine(1, "}")
            PrintLine(1, "")

            PrintLine(1, "#-------------------")
            PrintLine(1, "# CONE")
            PrintLine(1, "#-------------------")
            PrintLine(1, "Transform {")
            PrintLine(1, "translation 0 -" & VrmlNum(H2) & " 0")
            PrintLine(1, "children[")
            PrintLine(1, "Shape {")
            PrintLine(1, "geometry TruncatedCone {")
            PrintLine(1, "appearance USE Gray")
            PrintLine(1, "height " & VrmlNum(CDbl(TbSphere_TB_HCone.Text)))
            PrintLine(1, "topRadius " & VrmlNum(CDbl(TbSphere_TB_DZyl.Text) / 2))
            ' The cone narrows from the shaft diameter to the shank diameter, which the tip
            ' cylinder then keeps, so the surfaces meet.
            PrintLine(1, "bottomRadius " & VrmlNum(CDbl(TbSphere_TB_DShank.Text) / 2))
            PrintLine(1, "}")
            PrintLine(1, "}")
            PrintLine(1, "]")

            PrintLine(1, "}")
            PrintLine(1, "")

            PrintLine(1, "#-------------------")
            PrintLine(1, "# Cylinder")
            PrintLine(1, "#-------------------")
            PrintLine(1, "Transform {")
            PrintLine(1, "translation 0 -" & VrmlNum(H3) & " 0")
            PrintLine(1, "children[")
            PrintLine(1, "Shape {")
            PrintLine(1, "geometry TruncatedCone {")
            ' ShkColor and TipColor hold appearance names rather than colors, and they are emitted
            ' unchanged after USE.
            PrintLine(1, "appearance USE " & ShkColor)
            PrintLine(1, "height " & VrmlNum(TipLenght))
            PrintLine(1, "topRadius " & VrmlNum(CDbl(TbSphere_TB_DShank.Text) / 2))
            PrintLine(1, "bottomRadius " & VrmlNum(CDbl(TbSphere_TB_DShank.Text) / 2))
            PrintLine(1, "}")
            PrintLine(1, "}")
            PrintLine(1, "]")

            PrintLine(1, "}")
            PrintLine(1, "")

            ' ################################################################################
            '                Sphere
            ' ################################################################################
            PrintLine(1, "#-------------------")
            PrintLine(1, "# Sphere")
            PrintLine(1, "#-------------------")
            PrintLine(1, "Transform {")
            PrintLine(1, "translation 0 -" & VrmlNum(H4) & " 0")

            PrintLine(1, "children[")
            PrintLine(1, "Shape {")
            PrintLine(1, "appearance USE " & TipColor)
            PrintLine(1, "geometry Sphere {")
            PrintLine(1, "radius " & VrmlNum(CDbl(TbSphere_TB_DSphere.Text) / 2))
            PrintLine(1, "}")
            PrintLine(1, "}")
            PrintLine(1, "]")

            PrintLine(1, "}")
            PrintLine(1, "")

            ' Once the file is closed nothing more can be appended, so a caller that wants more
            ' nodes must reopen it.
            FileClose(1)

        Catch ex As Exception
            ' The file is also closed on failure, which frees handle 1 for the next export even
            ' when the output stops partway through.
            FileClose(1)
            MessageBox.Show(ex.Message, "Error in Sub VrmlSphere", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Invariant culture keeps the decimal point independent of locale, so 2.5 is written as "2.5"
    ''' and never as "2,5".
    ''' </summary>
    Private Function VrmlNum(ByVal value As Double) As String
        Return value.ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Appends the half sphere to file number 1 in the form of VrmlSphere: the sphere of
    ''' TbHalfsphere_TB_DSphere at depth 2, where the exported cutsphere sits, with no adapter, as
    ''' Export writes it. The file is closed, also after an error.
    ''' </summary>
    Sub VrmlHalfsphere()
        Try
            PrintLine(1, "#-------------------")
            PrintLine(1, "# Halfsphere")
            PrintLine(1, "#-------------------")
            PrintLine(1, "Transform {")
            ' Depth 2 is the lower end of the adapter region used in VrmlSphere.
            PrintLine(1, "translation 0 -2 0")
            PrintLine(1, "children[")
            PrintLine(1, "Shape {")
            PrintLine(1, "appearance USE " & TipColor)
            PrintLine(1, "geometry Sphere {")
            PrintLine(1, "radius " & CDbl(TbHalfsphere_TB_DSphere.Text) / 2)
            PrintLine(1, "}")
            PrintLine(1, "}")
            PrintLine(1, "]")
            PrintLine(1, "}")
            PrintLine(1, "")

            FileClose(1)

        Catch ex As Exception
            ' As in VrmlSphere, handle 1 is released before the error message is shown.
            FileClose(1)
            MessageBox.Show(ex.Message, "Error in Sub VrmlHalfsphere", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try

    End Sub

#End Region


End Class
