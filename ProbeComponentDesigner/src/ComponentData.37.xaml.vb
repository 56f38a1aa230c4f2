' Writes the fourth part of a probe extension as a VRML-style node to file number 1. The Part 4
' radio buttons choose a cylinder, cone, box or sphere, and the Part 4 text boxes set its size.
' Each shape is moved down by H4, which is built from H3, the offset from the previous part, so H3
' must be set and file 1 must already be open before this runs. The method then refreshes the
' total length box from the section heights.
Imports AxblaxxunCC3DLib
Imports System.Windows
Imports System.Windows.Media
Imports System.Security.Permissions
Imports AxPASSPORTLib
Imports System.Windows.Media.Animation
Imports System.Windows.Ink

Partial Public Class ComponentData
    Inherits System.Windows.Window


    Public Sub VrmlExtensionPart4()

        ' Text that is not a number in any box used here throws during conversion. The message box
        ' then reports it, and any lines already printed stay in the file.
        Try

            'Part 4
            If TbExtension_Type_RBSphere4.IsChecked = True Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf TbExtension_Type_RBCube3.IsChecked = True Then
                ' If part 3 is a box, half of its height TB3_3 is added too. For example, H3 10,
                ' TB3_4 4 and TB3_3 6 give H4 17.
                H4 = H3 + TbExtension_TB3_4.Text + (TbExtension_TB3_3.Text / 2)
            Else
                H4 = H3 + TbExtension_TB3_4.Text
            End If

            If TbExtension_Type_RBCyl4.IsChecked = True Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 4 Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                ' The minus sign is written before H4, so each part is moved down along y.
                PrintLine(1, "translation 0 -" & H4 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                ' Equal top and bottom radii, both half of TB2_4, make this truncated cone a
                ' cylinder.
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_4.Text)
                PrintLine(1, "topRadius " & TbExtension_TB2_4.Text / 2)
                PrintLine(1, "bottomRadius " & TbExtension_TB2_4.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBCone4.IsChecked = True Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 4 Cone")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H4 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_4.Text)
                ' The cone narrows from half of TB1_4 at the top to half of TB2_4 at the bottom.
                PrintLine(1, "topRadius " & TbExtension_TB1_4.Text / 2)
                PrintLine(1, "bottomRadius " & TbExtension_TB2_4.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            ' Example: if part 3 is a box, H3 10, TB3_4 4 and TB3_3 6 give H4 = 10 + 2 + 3 = 15.
            If TbExtension_Type_RBCube4.IsChecked = True Then
                If TbExtension_Type_RBCube3.IsChecked = True Then
                    ' This replaces the H4 computed above, so a box is placed from half of its
                    ' own height TB3_4.
                    H4 = H3 + (TbExtension_TB3_4.Text / 2) + (TbExtension_TB3_3.Text / 2)
                Else
                    H4 = H3 + (TbExtension_TB3_4.Text / 2)
                End If


                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 4 Cube")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H4 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry Box {")
                ' The box is TB2_4 wide and deep and TB3_4 tall, so its cross-section is square.
                PrintLine(1, "size " & CDbl(TbExtension_TB2_4.Text) & " " & CDbl(TbExtension_TB3_4.Text) & " " & CDbl(TbExtension_TB2_4.Text))
                PrintLine(1, "}")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBSphere4.IsChecked = True Then

                ' The sphere's offset depends only on H3 and its diameter TB1_4. For H3 20 and
                ' diameter 10, a part 3 box gives 20 + 10 - 2.5 = 27.5; otherwise it is 20 + 5 - 2
                ' = 23.
                If TbExtension_Type_RBCube3.IsChecked = True Then
                    H4 = H3 + TbExtension_TB1_4.Text - (TbExtension_TB1_4.Text / 4)
                Else
                    H4 = H3 + (TbExtension_TB1_4.Text / 2) - (TbExtension_TB1_4.Text / 5)
                End If

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 4 Sphere")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H4 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                ' The sphere uses TipColor, while the other shapes use ShkColor.
                PrintLine(1, "appearance USE " & TipColor)
                PrintLine(1, "geometry Sphere {")
                PrintLine(1, "radius " & TbExtension_TB1_4.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                ' A sphere tip adds nothing to the total length, so only the heights TB3_1 to
                ' TB3_3 are summed.
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text)

            Else
                ' Every other Part 4 shape adds its height TB3_4 to the total.
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text)
            End If



        Catch ex As Exception
            ' The title names this method, so the message shows which part failed.
            MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart4", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try

    End Sub
End Class
