' Writes the VRML node for extension part 13 to file number 1, choosing a cylinder, cone, box or
' sphere from whichever radio button is checked and sizing it from the part-13 text boxes. The
' vertical offset H13 is built on H12, so H12 must already hold part 12's offset and file 1 must
' already be open for writing. H13 is left holding part 13's offset, and the total-length box is
' refreshed from the part heights. Any conversion or write failure is caught and shown in a
' message box, and lines already written stay in the file.
Imports System.Windows
Imports System.Windows.Media.Media3D.Point3D
Imports System.Windows.Point
Imports System.Windows.Media


Partial Public Class ComponentData
    Inherits System.Windows.Window

#Region " VRML Model Part 13 "
    'VRML post creation [Extension]
    Public Sub VrmlExtensionPart13()
        'part 1.3
        Try
            ' For a cylinder or cone, H13 is H12 plus part 13's height, plus half of part 12's
            ' height when part 12 is a box; for example, H12 10 and height 5 give 15.
            If TbExtension_Type_RBSphere13.IsChecked = True Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf TbExtension_Type_RBCube12.IsChecked = True Then
                H13 = H12 + TbExtension_TB3_13.Text + TbExtension_TB3_12.Text / 2
            Else
                H13 = H12 + TbExtension_TB3_13.Text
            End If

            If TbExtension_Type_RBCyl13.IsChecked = True Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 13 Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                ' The negative y translation moves the shape down the axis by H13.
                PrintLine(1, "translation 0 -" & H13 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_13.Text)
                ' A cylinder uses the single diameter TB2_13, halved for both radii, so the top
                ' and bottom match.
                PrintLine(1, "topRadius " & TbExtension_TB2_13.Text / 2)
                PrintLine(1, "bottomRadius " & TbExtension_TB2_13.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBCone13.IsChecked = True Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 13 Cone")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H13 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_13.Text)
                ' A cone tapers from the TB1_13 diameter at the top to the TB2_13 diameter at the
                ' bottom, each halved to a radius.
                PrintLine(1, "topRadius " & TbExtension_TB1_13.Text / 2)
                PrintLine(1, "bottomRadius " & TbExtension_TB2_13.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            ' A box replaces H13 with H12 plus half its own height, plus half of part 12's height
            ' when that is also a box; for example, H12 10 with heights 4 and 2 gives 13.
            If TbExtension_Type_RBCube13.IsChecked = True Then
                If TbExtension_Type_RBCube12.IsChecked = True Then
                    H13 = H12 + TbExtension_TB3_13.Text / 2 + TbExtension_TB3_12.Text / 2
                Else
                    H13 = H12 + TbExtension_TB3_13.Text / 2
                End If
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 13 Cube")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H13 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry Box {")
                ' The box size is given as x, y, z, so TB2_13 is used for both horizontal sides
                ' and gives a square section.
                PrintLine(1, "size " & CDbl(TbExtension_TB2_13.Text) & " " & CDbl(TbExtension_TB3_13.Text) & " " & CDbl(TbExtension_TB2_13.Text))
                PrintLine(1, "}")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBSphere13.IsChecked = True Then
                If TbExtension_Type_RBCube12.IsChecked = True Then
                    ' The sphere offset uses its diameter d: H12 + d - d/4 after a box part 12,
                    ' otherwise H12 + d/2 - d/5; with d 4 that gives H12 + 3 or H12 + 1.2.
                    H13 = H12 + TbExtension_TB1_13.Text - TbExtension_TB1_13.Text / 4
                Else
                    H13 = H12 + TbExtension_TB1_13.Text / 2 - TbExtension_TB1_13.Text / 5
                End If
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 13 Sphere")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H13 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                ' The sphere takes TipColor, while the other shapes use ShkColor.
                PrintLine(1, "appearance USE " & TipColor)
                PrintLine(1, "geometry Sphere {")
                PrintLine(1, "radius " & TbExtension_TB1_13.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
                ' With a sphere, the total sums parts 1 to 12 only and leaves part 13's height
                ' out; Exit Sub skips the later total.
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text)
                Exit Sub
            End If

            ' Every other case adds part 13's height, including when no shape is checked and
            ' nothing was written.
            TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text)
        Catch ex As Exception
            ' An empty or non-numeric box ends the routine here, after any lines already printed.
            MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart13", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub
#End Region


End Class
