' Writes the VRML nodes for the eleventh part of a probe extension to file number 1, then
' refreshes the total-length box. The shape comes from part 11's radio buttons. Its vertical
' offset is built on H10, the offset of part 10, and stored in the shared field H11. TB1 and TB2
' text boxes hold diameters and TB3 a height, all read as numbers. File 1 must already be open for
' output, and any failure, such as non-numeric text, ends in an error box.
Imports AxInterop.PASSPORTLib
Imports System.Windows
Imports System.Windows.Markup
Imports System.Windows.Resources
Imports System.Windows.Media
Imports System.Windows.Media.Effects

Partial Public Class ComponentData
    Inherits System.Windows.Window

    Sub VrmlExtensionPart11()
        Try

            ' This default offset serves the cylinder and cone: H10 plus part 11's full height,
            ' plus half of part 10's height when part 10 is a box, since a box sits centred on its
            ' offset. The cube and sphere branches replace it further down.
            If TbExtension_Type_RBSphere11.IsChecked Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf TbExtension_Type_RBCube10.IsChecked Then
                H11 = H10 + TbExtension_TB3_11.Text + TbExtension_TB3_10.Text / 2
            Else
                H11 = H10 + TbExtension_TB3_11.Text
            End If

            If TbExtension_Type_RBCyl11.IsChecked Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 11 Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                ' The minus sign places each part below the previous one, so a larger H11 means
                ' deeper down the y axis.
                PrintLine(1, "translation 0 -" & H11 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_11.Text)
                ' Equal top and bottom radii, both half the TB2 diameter, make the truncated cone
                ' a cylinder.
                PrintLine(1, "topRadius " & TbExtension_TB2_11.Text / 2)
                PrintLine(1, "bottomRadius " & TbExtension_TB2_11.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBCone11.IsChecked Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 11 Cone")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H11 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_11.Text)
                ' The cone tapers from the TB1 diameter at the top to the TB2 diameter at the
                ' bottom.
                PrintLine(1, "topRadius " & TbExtension_TB1_11.Text / 2)
                PrintLine(1, "bottomRadius " & TbExtension_TB2_11.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            ' A box is centred on its translation, so only half its height is added. For example,
            ' H10 = 20, part 11 height 6 and part 10 a box of height 4 give 20 + 3 + 2 = 25.
            If TbExtension_Type_RBCube11.IsChecked Then
                If TbExtension_Type_RBCube10.IsChecked Then
                    H11 = H10 + TbExtension_TB3_11.Text / 2 + TbExtension_TB3_10.Text / 2
                Else
                    H11 = H10 + TbExtension_TB3_11.Text / 2
                End If
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 11 Cube")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H11 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry Box {")
                ' The cross-section is square: width and depth both come from TB2, and the height
                ' from TB3.
                PrintLine(1, "size " & CDbl(TbExtension_TB2_11.Text) & " " & CDbl(TbExtension_TB3_11.Text) & " " & CDbl(TbExtension_TB2_11.Text))
                PrintLine(1, "}")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBSphere11.IsChecked Then

                ' The sphere offset comes from its diameter D in TB1: H10 + 0.75·D after a box,
                ' otherwise H10 + 0.3·D. So D = 10 gives H10 + 7.5 or H10 + 3.
                If TbExtension_Type_RBCube10.IsChecked Then
                    H11 = H10 + TbExtension_TB1_11.Text - TbExtension_TB1_11.Text / 4
                Else
                    H11 = H10 + TbExtension_TB1_11.Text / 2 - TbExtension_TB1_11.Text / 5
                End If

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 11 Sphere")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H11 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                ' The sphere uses TipColor, while the other part 11 shapes use ShkColor.
                PrintLine(1, "appearance USE " & TipColor)
                PrintLine(1, "geometry Sphere {")
                PrintLine(1, "radius " & TbExtension_TB1_11.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                ' A sphere's size is left out of the total, which sums only the TB3 heights of
                ' parts 1 to 10.
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text)
            Else
                ' Any other part 11 shape adds its own TB3 height to the total.
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text)
            End If

        Catch ex As Exception
            ' The error is reported, not rethrown. Lines already printed stay in file 1, and H11
            ' keeps whatever value it had reached.
            MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart11", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try

    End Sub

End Class
