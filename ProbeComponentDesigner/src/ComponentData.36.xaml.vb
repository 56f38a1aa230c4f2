' Writes the third part of a probe extension as VRML nodes to the already-open file number 1,
' choosing cylinder, cone, cube or sphere from radio buttons and reading its sizes from text
' boxes. The part is placed down the negative Y axis at depth H3, built on H2, which earlier parts
' leave behind, so the earlier parts must be written first. The appearances named by ShkColor and
' TipColor are used with USE, so they must already be defined earlier in the same VRML output. The
' method ends by updating the total length box from the part heights.
Imports System
Imports System.Windows
Imports System.Windows.Media
Imports System.Windows.Media.Animation
Imports System.Windows.Shapes
Imports Microsoft.Win32


Partial Public Class ComponentData
    Inherits System.Windows.Window


    ''' <summary>
    ''' Sets H3 as shared state and writes to file 1 without opening or closing it, so the caller
    ''' owns that file.
    ''' </summary>
    Sub VrmlExtensionPart3()
        Try

            If TbExtension_Type_RBSphere3.IsChecked = True Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf TbExtension_Type_RBCube2.IsChecked = True Then
                ' A cube second part adds half its own height on top of this part's height, e.g.
                ' H2=10, TB3_3=5, TB3_2=4 gives H3=17.
                H3 = H2 + TbExtension_TB3_3.Text + (TbExtension_TB3_2.Text / 2)
            Else
                H3 = H2 + TbExtension_TB3_3.Text
            End If

            ' Cylinder and cone are both written as TruncatedCone; the cylinder uses TB2_3 for
            ' both radii so the sides stay straight.
            If TbExtension_Type_RBCyl3.IsChecked = True Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 3 Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & VrmlNum(H3) & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & VrmlNum(CDbl(TbExtension_TB3_3.Text)))
                PrintLine(1, "topRadius " & VrmlNum(TbExtension_TB2_3.Text / 2))
                PrintLine(1, "bottomRadius " & VrmlNum(TbExtension_TB2_3.Text / 2))
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBCone3.IsChecked = True Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 3 Cone")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & VrmlNum(H3) & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & VrmlNum(CDbl(TbExtension_TB3_3.Text)))
                ' The cone narrows from a top diameter in TB1_3 to a bottom diameter in TB2_3.
                PrintLine(1, "topRadius " & VrmlNum(TbExtension_TB1_3.Text / 2))
                PrintLine(1, "bottomRadius " & VrmlNum(TbExtension_TB2_3.Text / 2))
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            ' A Box is centred on its translation, so H3 is recomputed to reach only the box's
            ' middle, e.g. H2=10 and TB3_3=6 gives 13, and the box spans 10 to 16.
            If TbExtension_Type_RBCube3.IsChecked = True Then
                If TbExtension_Type_RBCube2.IsChecked = True Then
                    H3 = H2 + (TbExtension_TB3_3.Text) / 2 + (TbExtension_TB3_2.Text / 2)
                Else
                    H3 = H2 + (TbExtension_TB3_3.Text) / 2
                End If
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 3 Cube")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & VrmlNum(H3) & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry Box {")
                PrintLine(1, "size " & VrmlNum(CDbl(TbExtension_TB2_3.Text)) & " " & VrmlNum(CDbl(TbExtension_TB3_3.Text)) & " " & VrmlNum(CDbl(TbExtension_TB2_3.Text)))
                PrintLine(1, "}")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            ' The sphere is centred on H3 and sized by diameter TB1_3, e.g. with H2=20 and
            ' diameter 10 the centre is 27.5 after a cube and 23 otherwise.
            If TbExtension_Type_RBSphere3.IsChecked = True Then
                If TbExtension_Type_RBCube2.IsChecked = True Then
                    H3 = H2 + (TbExtension_TB1_3.Text) - (TbExtension_TB1_3.Text) / 4
                Else
                    H3 = H2 + TbExtension_TB1_3.Text / 2 - TbExtension_TB1_3.Text / 5 'perchè metto un /5, non affondi troppo, ma non esca troppo fuori
                End If
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 3 Sphere")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & VrmlNum(H3) & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "appearance USE " & TipColor)
                PrintLine(1, "geometry Sphere {")
                PrintLine(1, "radius " & VrmlNum(TbExtension_TB1_3.Text / 2))
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
                ' A sphere's height does not count toward the total, which is the sum of TB3_1 and
                ' TB3_2 only.
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text)
            Else
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text)
            End If

        Catch ex As Exception
            ' Any failure, such as non-numeric text in a size box, ends the method here, and any
            ' lines already written stay in the file.
            MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart3", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

End Class
