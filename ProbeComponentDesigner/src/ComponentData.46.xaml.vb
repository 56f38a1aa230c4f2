' Writes the VRML nodes for part 15 of a probe extension and refreshes the displayed total length.
' The checked shape radio button picks the output: a cylinder or cone becomes a TruncatedCone, a
' cube becomes a Box and a sphere becomes a Sphere. Each shape is wrapped in a Transform that
' moves it down the Y axis by H15. H15 is built from H14, which must already hold the previous
' part's offset, and is left holding this part's offset. Output goes through PrintLine to file
' number 1, so that file must be open before the call.
Imports System.Xml.Serialization
Imports System.Windows
Imports System.Windows.Controls
Partial Public Class ComponentData
    Inherits System.Windows.Window

    Sub VrmlExtensionPart15()
        ' If a text conversion or a write fails, control jumps to the Catch, which skips every
        ' later step, so the total length can be left unchanged.
        Try
            If TbExtension_Type_RBSphere15.IsChecked = True Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf TbExtension_Type_RBCube14.IsChecked = True Then
                ' When part 14 is a cube, its offset marks its centre, so half of its height is
                ' added back. Example: H14 = 10, part 14 is 4 high and part 15 is 6 high, which
                ' gives H15 = 10 + 6 + 2 = 18.
                H15 = H14 + TbExtension_TB3_15.Text + (TbExtension_TB3_14.Text / 2)
            Else
                H15 = H14 + TbExtension_TB3_15.Text
            End If

                If TbExtension_Type_RBCyl15.IsChecked = True Then
                    PrintLine(1, "#-------------------")
                    PrintLine(1, "# Part 15 Cylinder")
                    PrintLine(1, "#-------------------")
                    PrintLine(1, "Transform {")
                    PrintLine(1, "translation 0 -" & H15 & " 0")
                    PrintLine(1, "children[")
                    PrintLine(1, "Shape {")
                    PrintLine(1, "geometry TruncatedCone {")
                    PrintLine(1, "appearance USE " + ShkColor)
                    PrintLine(1, "height " & TbExtension_TB3_15.Text)
                    ' A cylinder takes both radii from the TB2 diameter, so a diameter of 3 gives
                    ' 1.5 at the top and at the bottom.
                    PrintLine(1, "topRadius " & TbExtension_TB2_15.Text / 2)
                    PrintLine(1, "bottomRadius " & TbExtension_TB2_15.Text / 2)
                    PrintLine(1, "}")
                    PrintLine(1, "}")
                    PrintLine(1, "]")
                    PrintLine(1, "}")
                    PrintLine(1, "")
                End If

                If TbExtension_Type_RBCone15.IsChecked = True Then
                    PrintLine(1, "#-------------------")
                    PrintLine(1, "# Part 15 Cone")
                    PrintLine(1, "#-------------------")
                    PrintLine(1, "Transform {")
                    PrintLine(1, "translation 0 -" & H15 & " 0")
                    PrintLine(1, "children[")
                    PrintLine(1, "Shape {")
                    PrintLine(1, "geometry TruncatedCone {")
                    PrintLine(1, "appearance USE " + ShkColor)
                    PrintLine(1, "height " & TbExtension_TB3_15.Text)
                    ' A cone takes its top radius from TB1 and its bottom radius from TB2, which
                    ' is what makes it taper.
                    PrintLine(1, "topRadius " & TbExtension_TB1_15.Text / 2)
                    PrintLine(1, "bottomRadius " & TbExtension_TB2_15.Text / 2)
                    PrintLine(1, "}")
                    PrintLine(1, "}")
                    PrintLine(1, "]")
                    PrintLine(1, "}")
                    PrintLine(1, "")
                End If

                If TbExtension_Type_RBCube15.IsChecked = True Then
                    If TbExtension_Type_RBCube14.IsChecked = True Then
                        ' A Box is centred on its translation, so the offset set above is replaced
                        ' with half this part's height, plus half of part 14's height when that
                        ' part is also a cube. Example: H14 = 10, part 15 is 6 high and part 14 is
                        ' a cube 4 high, which gives 10 + 3 + 2 = 15.
                        H15 = H14 + (TbExtension_TB3_15.Text / 2) + (TbExtension_TB3_14.Text / 2)
                    Else
                        H15 = H14 + (TbExtension_TB3_15.Text / 2)
                    End If
                    PrintLine(1, "#-------------------")
                    PrintLine(1, "# Part 15 Cube")
                    PrintLine(1, "#-------------------")
                    PrintLine(1, "Transform {")
                    PrintLine(1, "translation 0 -" & H15 & " 0")
                    PrintLine(1, "children[")
                    PrintLine(1, "Shape {")
                    PrintLine(1, "geometry Box {")
                    ' TB2 gives the box's width and depth, and TB3 gives its height.
                    PrintLine(1, "size " & "" & CDbl(TbExtension_TB2_15.Text) & " " & CDbl(TbExtension_TB3_15.Text) & " " & CDbl(TbExtension_TB2_15.Text) & "")
                    PrintLine(1, "}")
                    PrintLine(1, "appearance USE " + ShkColor)
                    PrintLine(1, "}")
                    PrintLine(1, "]")
                    PrintLine(1, "}")
                    PrintLine(1, "")
                End If

                If TbExtension_Type_RBSphere15.IsChecked = True Then
                    If TbExtension_Type_RBCube14.IsChecked = True Then
                        ' A sphere is sized from its TB1 diameter. For a diameter of 4, this
                        ' branch gives H14 + 4 - 1 = H14 + 3, and the branch below gives H14 + 2 -
                        ' 0.8 = H14 + 1.2.
                        H15 = H14 + (TbExtension_TB1_15.Text) - (TbExtension_TB1_15.Text / 4)
                    Else
                        H15 = H14 + (TbExtension_TB1_15.Text / 2) - (TbExtension_TB1_15.Text / 5)
                    End If
                    PrintLine(1, "#-------------------")
                    PrintLine(1, "# Part 15 Sphere")
                    PrintLine(1, "#-------------------")
                    PrintLine(1, "Transform {")
                    PrintLine(1, "translation 0 -" & H15 & " 0")
                    PrintLine(1, "children[")
                    PrintLine(1, "Shape {")
                    ' Unlike the other shapes, which use ShkColor, the sphere uses TipColor.
                    PrintLine(1, "appearance USE " + TipColor)
                    PrintLine(1, "geometry Sphere {")
                    PrintLine(1, "radius " & TbExtension_TB1_15.Text / 2)
                    PrintLine(1, "}")
                    PrintLine(1, "}")
                    PrintLine(1, "]")
                    PrintLine(1, "}")
                    PrintLine(1, "")

                    ' With a sphere, part 15's TB3 height is left out of the total, so only parts
                    ' 1 to 14 are summed. Each summed box must hold a number, or CDbl throws.
                    TbExtension_TB_TotalLenght.Text = CStr(CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text))
                Else
                    ' For any other shape, all fifteen TB3 heights are summed.
                    TbExtension_TB_TotalLenght.Text = CStr(CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text))
                End If

        Catch ex As Exception
            ' The caption names this sub, so the message shows where the failure happened.
            MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart15", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try

    End Sub
End Class
