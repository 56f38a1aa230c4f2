' Writes part 9 of a probe extension as VRML text to file number 1, which must already be open for
' output, and then refreshes the total-length box. The shape comes from part 9's radio buttons and
' the sizes from its text boxes. The part's downward offset H9 is worked out from the shared
' offset H8, adding half of part 8's height when part 8 is a cube. The result is one Transform
' node holding the chosen shape.
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows
Imports Microsoft.VisualBasic
Partial Public Class ComponentData
    Inherits System.Windows.Window

    Public Sub VrmlExtensionPart9()

        Try

            If TbExtension_Type_RBSphere9.IsChecked = True Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf TbExtension_Type_RBCube8.IsChecked = True Then
                ' Cylinders and cones sit one full part-9 height below H8, plus half of part 8's
                ' height when part 8 is a cube. For example, H8 = 10, TB3_9 = 5 and TB3_8 = 4 give
                ' 10 + 5 + 2 = 17. Text that is not a number fails to convert and ends in the
                ' Catch.
                H9 = H8 + TbExtension_TB3_9.Text + TbExtension_TB3_8.Text / 2  'for Part 8 view
            Else
                H9 = H8 + TbExtension_TB3_9.Text  'for Part 8 view
            End If

            If TbExtension_Type_RBCyl9.IsChecked = True Then

                FileSystem.PrintLine(1, "#-------------------")
                FileSystem.PrintLine(1, "# Part 9 Cylinder")
                FileSystem.PrintLine(1, "#-------------------")
                FileSystem.PrintLine(1, "Transform {")
                ' The minus sign places each part downward along the Y axis, H9 units below the
                ' origin.
                FileSystem.PrintLine(1, "translation 0 -" & H9 & " 0")
                FileSystem.PrintLine(1, "children[")
                FileSystem.PrintLine(1, "Shape {")
                FileSystem.PrintLine(1, "geometry TruncatedCone {")
                FileSystem.PrintLine(1, "appearance USE " & ShkColor)
                FileSystem.PrintLine(1, "height " & TbExtension_TB3_9.Text)
                ' Both radii are half of the TB2 diameter, so the truncated cone is a straight
                ' cylinder.
                FileSystem.PrintLine(1, "topRadius " & TbExtension_TB2_9.Text / 2)
                FileSystem.PrintLine(1, "bottomRadius " & TbExtension_TB2_9.Text / 2)
                FileSystem.PrintLine(1, "}")
                FileSystem.PrintLine(1, "}")
                FileSystem.PrintLine(1, "]")
                FileSystem.PrintLine(1, "}")
                FileSystem.PrintLine(1, "")

            End If

            If TbExtension_Type_RBCone9.IsChecked = True Then

                FileSystem.PrintLine(1, "#-------------------")
                FileSystem.PrintLine(1, "# Part 9 Cone")
                FileSystem.PrintLine(1, "#-------------------")
                FileSystem.PrintLine(1, "Transform {")
                FileSystem.PrintLine(1, "translation 0 -" & H9 & " 0")
                FileSystem.PrintLine(1, "children[")
                FileSystem.PrintLine(1, "Shape {")
                FileSystem.PrintLine(1, "geometry TruncatedCone {")
                FileSystem.PrintLine(1, "appearance USE " & ShkColor)
                FileSystem.PrintLine(1, "height " & TbExtension_TB3_9.Text)
                ' TB1 gives the top diameter and TB2 the bottom one, and each is halved to a
                ' radius.
                FileSystem.PrintLine(1, "topRadius " & TbExtension_TB1_9.Text / 2)
                FileSystem.PrintLine(1, "bottomRadius " & TbExtension_TB2_9.Text / 2)
                FileSystem.PrintLine(1, "}")
                FileSystem.PrintLine(1, "}")
                FileSystem.PrintLine(1, "]")
                FileSystem.PrintLine(1, "}")
                FileSystem.PrintLine(1, "")

            End If

            If TbExtension_Type_RBCube9.IsChecked = True Then

                ' H9 is worked out again here and replaces the first value. A Box is centred on
                ' its translation, so only half of its own height is added, plus half of part 8's
                ' height when that part is a cube. For example, H8 = 10, TB3_9 = 6 and TB3_8 = 4
                ' give 10 + 3 + 2 = 15.
                If TbExtension_Type_RBCube8.IsChecked = True Then
                    H9 = H8 + TbExtension_TB3_9.Text / 2 + TbExtension_TB3_8.Text / 2
                Else
                    H9 = H8 + TbExtension_TB3_9.Text / 2
                End If

                FileSystem.PrintLine(1, "#-------------------")
                FileSystem.PrintLine(1, "# Part 9 Cube")
                FileSystem.PrintLine(1, "#-------------------")
                FileSystem.PrintLine(1, "Transform {")
                FileSystem.PrintLine(1, "translation 0 -" & H9 & " 0")
                FileSystem.PrintLine(1, "children[")
                FileSystem.PrintLine(1, "Shape {")
                FileSystem.PrintLine(1, "geometry Box {")
                ' Width and depth both come from TB2 and the height from TB3, so the box has a
                ' square cross-section.
                FileSystem.PrintLine(1, "size " & CDbl(TbExtension_TB2_9.Text) & " " & CDbl(TbExtension_TB3_9.Text) & " " & CDbl(TbExtension_TB2_9.Text))
                FileSystem.PrintLine(1, "}")
                FileSystem.PrintLine(1, "appearance USE " & ShkColor)
                FileSystem.PrintLine(1, "}")
                FileSystem.PrintLine(1, "]")
                FileSystem.PrintLine(1, "}")
                FileSystem.PrintLine(1, "")
            End If

            If TbExtension_Type_RBSphere9.IsChecked = True Then

                ' The sphere's offset depends only on its diameter TB1 and not on TB3. With TB1 =
                ' 4, a cube in part 8 gives H8 + 4 - 1 = H8 + 3, and any other part 8 gives H8 + 2
                ' - 0.8 = H8 + 1.2.
                If TbExtension_Type_RBCube8.IsChecked = True Then
                    H9 = H8 + TbExtension_TB1_9.Text - TbExtension_TB1_9.Text / 4  'for the button is reduced one 1/4 of ist dimnsions
                Else
                    H9 = H8 + TbExtension_TB1_9.Text / 2 - TbExtension_TB1_9.Text / 5
                End If

                FileSystem.PrintLine(1, "#-------------------")
                FileSystem.PrintLine(1, "# Part 9 Sphere")
                FileSystem.PrintLine(1, "#-------------------")
                FileSystem.PrintLine(1, "Transform {")
                FileSystem.PrintLine(1, "translation 0 -" & H9 & " 0")
                FileSystem.PrintLine(1, "children[")
                FileSystem.PrintLine(1, "Shape {")
                ' The tip sphere uses TipColor, while the other part-9 shapes use ShkColor.
                FileSystem.PrintLine(1, "appearance USE " & TipColor)
                FileSystem.PrintLine(1, "geometry Sphere {")
                FileSystem.PrintLine(1, "radius " & TbExtension_TB1_9.Text / 2)
                FileSystem.PrintLine(1, "}")
                FileSystem.PrintLine(1, "}")
                FileSystem.PrintLine(1, "]")
                FileSystem.PrintLine(1, "}")
                FileSystem.PrintLine(1, "")

                ' With a sphere tip, the total length sums only the TB3 heights of parts 1 to 8
                ' and leaves out part 9.
                TbExtension_TB_TotalLenght.Text = CStr(CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text))

            Else
                ' Every other case adds part 9's TB3 as a ninth term, even when no part-9 shape is
                ' checked and nothing was written.
                TbExtension_TB_TotalLenght.Text = CStr(CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text))
            End If

        Catch ex As Exception
            ' A failure stops the rest of the method. Lines already printed stay in the file, and
            ' the total-length box keeps its previous text.
            MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart9", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

End Class
