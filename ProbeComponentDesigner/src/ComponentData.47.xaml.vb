' Writes the VRML text for the sixteenth stacked part of a probe extension to file number 1, using
' whichever shape radio button is checked for that part. The part's vertical offset H16 is built
' from H15, the running offset left by part 15, so part 15 must be handled first, and the value
' stored in H16 is what the next part will read. Each shape writes one Transform that moves the
' part down by H16 and draws it with the ShkColor or TipColor appearance. The sub then refreshes
' the total-length box. Any conversion error in a text box ends the sub with a message box, and
' lines already written stay in the file.
Imports Vrml97_Collection
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Partial Public Class ComponentData
    Inherits System.Windows.Window

    Sub VrmlExtensionPart16()
        Try

            If TbExtension_Type_RBSphere16.IsChecked = True Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf TbExtension_Type_RBCube15.IsChecked = True Then
                ' Adds this part's full height plus half of a cube in slot 15, because a box is
                ' placed by its centre. For example, with H15 = 20, a 10 high part and a 6 high
                ' cube in slot 15, H16 = 20 + 10 + 3 = 33.
                H16 = H15 + TbExtension_TB3_16.Text + (TbExtension_TB3_15.Text) / 2
            Else

                H16 = H15 + TbExtension_TB3_16.Text
            End If

            ' A cylinder is written as a TruncatedCone whose top and bottom radii are both half of
            ' the TB2 diameter.
            If TbExtension_Type_RBCyl16.IsChecked = True Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 16 Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                ' The minus sign puts the translation on negative Y, so each later part sits
                ' further down the probe.
                PrintLine(1, "translation 0 -" & H16 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_16.Text)
                PrintLine(1, "topRadius " & (TbExtension_TB2_16.Text) / 2)
                PrintLine(1, "bottomRadius " & (TbExtension_TB2_16.Text) / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If


            ' A cone takes its top radius from TB1 and its bottom radius from TB2, each halved
            ' from a diameter.
            If TbExtension_Type_RBCone16.IsChecked = True Then

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 16 Cone")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H16 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_16.Text)
                PrintLine(1, "topRadius " & (TbExtension_TB1_16.Text) / 2)
                PrintLine(1, "bottomRadius " & (TbExtension_TB2_16.Text) / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If


            ' The box is positioned by its centre, so H16 is worked out again here and replaces
            ' the value set at the top.
            If TbExtension_Type_RBCube16.IsChecked = True Then
                If TbExtension_Type_RBCube15.IsChecked Then
                    ' With H15 = 20, a box 10 high and a 6 high cube in slot 15, H16 = 20 + 5 + 3
                    ' = 28.
                    H16 = H15 + TbExtension_TB3_16.Text / 2 + (TbExtension_TB3_15.Text) / 2
                Else

                    H16 = H15 + TbExtension_TB3_16.Text / 2
                End If
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 16 Cube")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H16 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry Box {")
                ' The box's width and depth both come from TB2, so its cross-section is square,
                ' and its height comes from TB3.
                PrintLine(1, "size " & CDbl(TbExtension_TB2_16.Text) & " " & CDbl(TbExtension_TB3_16.Text) & " " & CDbl(TbExtension_TB2_16.Text))
                PrintLine(1, "}")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If


            If TbExtension_Type_RBSphere16.IsChecked = True Then
                If TbExtension_Type_RBCube15.IsChecked = True Then
                    ' A sphere after a cube in slot 15 moves down three quarters of its diameter,
                    ' so a diameter of 8 gives H15 + 6.
                    H16 = H15 + TbExtension_TB1_16.Text - TbExtension_TB1_16.Text / 4
                Else

                    ' Otherwise it moves down 0.3 of its diameter, so a diameter of 8 gives H15 +
                    ' 2.4, which sinks the sphere partly into part 15.
                    H16 = H15 + TbExtension_TB1_16.Text / 2 - TbExtension_TB1_16.Text / 5
                End If


                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 16 Sphere")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H16 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                ' The sphere uses TipColor instead of ShkColor.
                PrintLine(1, "appearance USE " & TipColor)
                PrintLine(1, "geometry Sphere {")
                PrintLine(1, "radius " & (TbExtension_TB1_16.Text) / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                ' When part 16 is a sphere, its TB3 length is left out of the total, so only parts
                ' 1 to 15 are summed.
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text)
            Else
                ' For every other case, including no shape checked, all sixteen TB3 lengths are
                ' added.
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text) + CDbl(TbExtension_TB3_16.Text)
            End If

        Catch ex As Exception
            ' Text that CDbl or the arithmetic cannot convert lands here.
            MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart16", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try



    End Sub
End Class
