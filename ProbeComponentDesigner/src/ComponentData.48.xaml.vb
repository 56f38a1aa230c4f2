' Writes the VRML nodes for the seventeenth extension part of a probe to the file open under
' number 1, which the caller must already have opened, and then refreshes the displayed total
' length. The vertical offset H17 is built on H16, so H16 must already hold part 16's offset when
' this runs. Only the shape whose radio button is checked emits a Transform block, placed at
' negative H17 on the y axis so parts stack downward. Any text box that does not convert to a
' number stops the routine and is reported in a message box.
Imports System.Windows
Imports System.Windows.Controls

Partial Public Class ComponentData
    Inherits Window

    Public Sub VrmlExtensionPart17()
        Try

            ' Provisional offset: part 17's height is added to H16, plus half of part 16's height
            ' when part 16 is a cube, since a VRML Box is centred on its translation. The cube and
            ' sphere branches below recompute H17 and replace this value.
            If TbExtension_Type_RBSphere17.IsChecked Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf TbExtension_Type_RBCube16.IsChecked Then
                H17 = H16 + CDbl(TbExtension_TB3_17.Text) + (CDbl(TbExtension_TB3_16.Text) / 2)
            Else
                H17 = H16 + CDbl(TbExtension_TB3_17.Text)
            End If

            If TbExtension_Type_RBCyl17.IsChecked Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 17 Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                ' The minus sign is written as text in front of H17, so a larger offset places the
                ' part lower.
                PrintLine(1, "translation 0 -" & H17 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_17.Text)
                ' A cylinder is a TruncatedCone whose top and bottom radii both come from the
                ' diameter in TB2.
                PrintLine(1, "topRadius " & CDbl(TbExtension_TB2_17.Text) / 2)
                PrintLine(1, "bottomRadius " & CDbl(TbExtension_TB2_17.Text) / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBCone17.IsChecked Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 17 Cone")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H17 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_17.Text)
                ' A cone tapers from the diameter in TB1 at the top to the diameter in TB2 at the
                ' bottom.
                PrintLine(1, "topRadius " & CDbl(TbExtension_TB1_17.Text) / 2)
                PrintLine(1, "bottomRadius " & CDbl(TbExtension_TB2_17.Text) / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBCube17.IsChecked Then
                If TbExtension_Type_RBCube16.IsChecked Then
                    ' Only half of the box's own height is added because the box is centred.
                    ' Example: H16 = 40, TB3_17 = 10, cube 16 with TB3_16 = 6 gives 40 + 5 + 3 =
                    ' 48.
                    H17 = H16 + (CDbl(TbExtension_TB3_17.Text) / 2) + (CDbl(TbExtension_TB3_16.Text) / 2)
                Else
                    H17 = H16 + (CDbl(TbExtension_TB3_17.Text) / 2)
                End If

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 17 Cube")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H17 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry Box {")
                ' The box has a square cross-section: TB2 is used for both the x and z sizes, and
                ' TB3 for the height.
                PrintLine(1, "size " & CDbl(TbExtension_TB2_17.Text) & " " & CDbl(TbExtension_TB3_17.Text) & " " & CDbl(TbExtension_TB2_17.Text))
                PrintLine(1, "}")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBSphere17.IsChecked Then
                If TbExtension_Type_RBCube16.IsChecked Then
                    ' The sphere is sized from TB1 as its diameter. Example with TB1_17 = 4: after
                    ' a cube, H17 = H16 + 4 − 1 = H16 + 3. Otherwise H17 = H16 + 2 − 0.8 = H16 +
                    ' 1.2, so the sphere overlaps the part above it.
                    H17 = H16 + CDbl(TbExtension_TB1_17.Text) - (CDbl(TbExtension_TB1_17.Text) / 4)
                Else
                    H17 = H16 + (CDbl(TbExtension_TB1_17.Text) / 2) - (CDbl(TbExtension_TB1_17.Text) / 5)
                End If

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 17 Sphere")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H17 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                ' The sphere is drawn with TipColor, while every other shape uses ShkColor.
                PrintLine(1, "appearance USE " & TipColor)
                PrintLine(1, "geometry Sphere {")
                PrintLine(1, "radius " & CDbl(TbExtension_TB1_17.Text) / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                ' With a sphere tip, the total adds the TB3 heights of parts 1 to 16 only, so part
                ' 17's TB3 is left out.
                TbExtension_TB_TotalLenght.Text = CStr(CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text) + CDbl(TbExtension_TB3_16.Text))

            Else
                ' For every other shape, part 17's TB3 height is included in the total.
                TbExtension_TB_TotalLenght.Text = CStr(CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text) + CDbl(TbExtension_TB3_16.Text) + CDbl(TbExtension_TB3_17.Text))

            End If
        Catch ex As Exception
            ' A failing CDbl or file write lands here. PrintLine calls already made stay in the
            ' file, so the output may be partial.
            MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart17", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

End Class
