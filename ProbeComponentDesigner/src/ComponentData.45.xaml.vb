' Writes the VRML nodes for part 14 of a probe extension to file number 1, which must already be
' open, and then refreshes the total-length box. The shape radio buttons choose which node block
' is written. The vertical offset H14 is built on H13, so the part 13 routine must run first, and
' H14 stays set afterwards. A sphere is drawn with TipColor instead of ShkColor, and the total
' length then counts parts 1 to 13 only. A parse or write error is shown in a message box, and any
' lines written before it stay in the file.
Imports System.Windows
Imports System.Windows.Controls

Partial Public Class ComponentData
    Inherits Window

    Public Sub VrmlExtensionPart14()
        'Insert in VRML Extension code part 14
        Try

            ' When part 13 is a cube, half of its height is added to H13. TB3_14 is parsed here
            ' for every shape but the sphere, so it must then hold a number.
            If TbExtension_Type_RBSphere14.IsChecked = True Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf TbExtension_Type_RBCube13.IsChecked = True Then
                ' Example: with H13 = 10, TB3_14 = 4 and a cube part 13 with TB3_13 = 6, this
                ' gives 10 + 4 + 3 = 17.
                H14 = H13 + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_13.Text) / 2
            Else
                H14 = H13 + CDbl(TbExtension_TB3_14.Text)
            End If

            If TbExtension_Type_RBCyl14.IsChecked Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 14 Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                ' The translation is written as a negative y, so each part is placed further down
                ' than the one before it.
                PrintLine(1, "translation 0 -" & H14 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_14.Text)
                ' A cylinder takes the TB2_14 diameter for both radii, halved here.
                PrintLine(1, "topRadius " & CDbl(TbExtension_TB2_14.Text) / 2)
                PrintLine(1, "bottomRadius " & CDbl(TbExtension_TB2_14.Text) / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBCone14.IsChecked Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 14 Cone")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H14 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_14.Text)
                ' TB1_14 gives the top diameter and TB2_14 the bottom one, each halved to a
                ' radius.
                PrintLine(1, "topRadius " & CDbl(TbExtension_TB1_14.Text) / 2)
                PrintLine(1, "bottomRadius " & CDbl(TbExtension_TB2_14.Text) / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBCube14.IsChecked Then
                If TbExtension_Type_RBCube13.IsChecked = True Then
                    ' A box is placed by its centre, so only half its own height is added, and
                    ' this replaces the value from the first step. With H13 = 10, TB3_14 = 4 and a
                    ' cube part 13 of height 6, H14 is 10 + 2 + 3 = 15.
                    H14 = H13 + CDbl(TbExtension_TB3_14.Text) / 2 + CDbl(TbExtension_TB3_13.Text) / 2
                Else
                    H14 = H13 + CDbl(TbExtension_TB3_14.Text) / 2
                End If
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 14 Cube")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H14 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry Box {")
                ' Width and depth both take TB2_14, which gives a square cross-section, and TB3_14
                ' is the height.
                PrintLine(1, "size " & CDbl(TbExtension_TB2_14.Text) & " " & CDbl(TbExtension_TB3_14.Text) & " " & CDbl(TbExtension_TB2_14.Text))
                PrintLine(1, "}")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBSphere14.IsChecked Then
                If TbExtension_Type_RBCube13.IsChecked Then
                    H14 = H13 + CDbl(TbExtension_TB1_14.Text) - CDbl(TbExtension_TB1_14.Text) / 4
                Else
                    H14 = H13 + CDbl(TbExtension_TB1_14.Text) / 2 - CDbl(TbExtension_TB1_14.Text) / 5
                End If
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 14 Sphere")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H14 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "appearance USE " & TipColor)
                PrintLine(1, "geometry Sphere {")
                PrintLine(1, "radius " & CDbl(TbExtension_TB1_14.Text) / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                ' TB3_14 is left out of this sum, and Exit Sub skips the fourteen-part sum below.
                TbExtension_TB_TotalLenght.Text = CStr(CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text))
                Exit Sub
            End If
            ' Every one of the fourteen height boxes must parse. One empty box raises an error
            ' here after the VRML lines are already written, and the total then keeps its old
            ' value.
            TbExtension_TB_TotalLenght.Text = CStr(CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text))

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart14",
            MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

End Class
