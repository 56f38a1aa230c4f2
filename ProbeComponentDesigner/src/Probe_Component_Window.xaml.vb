' Writes the fifth part of a probe extension as VRML text to the file open as number 1. It draws a
' cylinder, cone, cube or sphere, chosen by the part 5 radio buttons. The part is placed by a
' vertical offset H5, built from the part 4 offset H4 and the sizes typed into the form. It then
' writes the extension's total length into a text box. The method only appends nodes, so file 1
' must already be open and H4 already set before it runs, and any failure ends it with a message
' box.
Imports System.Windows

Partial Public Class ComponentData
    Inherits System.Windows.Window

#Region " Create VRML Extension Part 5 "

    '----------------------------------------------------------------------------------------------------------------------------------------------------
    ' Create VRML Extension Part 5
    '----------------------------------------------------------------------------------------------------------------------------------------------------

    Sub VrmlExtensionPart5()

        Try

            ' This runs for every shape but the sphere, so TB3_5 must then parse as a number. A
            ' parse failure jumps straight to the message box.
            If TbExtension_Type_RBSphere5.IsChecked = True Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf TbExtension_Type_RBCube4.IsChecked = True Then
                ' When part 4 is a cube, half of the part 4 height (TB3_4) is added as well; for
                ' example, H4 20, part 5 height 8 and part 4 height 6 give H5 = 20 + 8 + 3 = 31.
                H5 = H4 + CDbl(TbExtension_TB3_5.Text) + (CDbl(TbExtension_TB3_4.Text) / 2)
            Else
                ' In every other case the offset grows by the full part 5 height, so H4 20 and
                ' height 8 give 28.
                H5 = H4 + CDbl(TbExtension_TB3_5.Text)
            End If

            '----------------------------------------------------------------------------------------------------------------------------------------------------
            ' Part 5 Cylinder Shank
            '----------------------------------------------------------------------------------------------------------------------------------------------------

            If TbExtension_Type_RBCyl5.IsChecked = True Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 5 Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                ' The offset is written after a minus sign, so each part is moved down the Y axis
                ' by H5.
                PrintLine(1, "translation 0 -" & H5 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                ' The cylinder is a TruncatedCone whose top and bottom radii are both half the
                ' diameter in TB2_5; its height is written exactly as typed, not as the parsed
                ' number.
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_5.Text)
                PrintLine(1, "topRadius " & CDbl(TbExtension_TB2_5.Text) / 2)
                PrintLine(1, "bottomRadius " & CDbl(TbExtension_TB2_5.Text) / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            '----------------------------------------------------------------------------------------------------------------------------------------------------
            ' Part 5 Cone Shank
            '----------------------------------------------------------------------------------------------------------------------------------------------------

            If TbExtension_Type_RBCone5.IsChecked = True Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 5 Cone")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H5 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                ' The cone runs from the TB1_5 diameter at the top to the TB2_5 diameter at the
                ' bottom, each halved to a radius.
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_5.Text)
                PrintLine(1, "topRadius " & CDbl(TbExtension_TB1_5.Text) / 2)
                PrintLine(1, "bottomRadius " & CDbl(TbExtension_TB2_5.Text) / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            '----------------------------------------------------------------------------------------------------------------------------------------------------
            ' Part 5 Cube Shank
            '----------------------------------------------------------------------------------------------------------------------------------------------------

            If TbExtension_Type_RBCube5.IsChecked = True Then

                If TbExtension_Type_RBCube4.IsChecked = True Then
                    ' The cube replaces the H5 set above and adds only half its own height; for
                    ' example, H4 20, cube height 8 and a part 4 cube of height 6 give 20 + 4 + 3
                    ' = 27, and without a part 4 cube the result is 24.
                    H5 = H4 + CDbl(TbExtension_TB3_5.Text) / 2 + (CDbl(TbExtension_TB3_4.Text) / 2)
                Else
                    H5 = H4 + CDbl(TbExtension_TB3_5.Text) / 2
                End If

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 5 Cube")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H5 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry Box {")
                ' The Box size is given as x, y, z: a square section with side TB2_5 and TB3_5 as
                ' its height along Y.
                PrintLine(1, "size " & (CDbl(TbExtension_TB2_5.Text)) & " " & CDbl(TbExtension_TB3_5.Text) & " " & (CDbl(TbExtension_TB2_5.Text)))
                PrintLine(1, "}")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBSphere5.IsChecked = True Then

                If TbExtension_Type_RBCube4.IsChecked = True Then
                    ' The sphere is placed by its diameter D from TB1_5. After a part 4 cube the
                    ' offset is H4 + 0.75·D, so H4 20 and D 10 give 27.5. Otherwise it is H4 + D/2
                    ' − D/5 = H4 + 0.3·D, which gives 23.
                    H5 = H4 + CDbl(TbExtension_TB1_5.Text) - (CDbl(TbExtension_TB1_5.Text) / 4)
                Else
                    H5 = H4 + (CDbl(TbExtension_TB1_5.Text) / 2) - (CDbl(TbExtension_TB1_5.Text) / 5)
                End If

                '----------------------------------------------------------------------------------------------------------------------------------------------------
                ' Part 5 Sphere Shank
                '----------------------------------------------------------------------------------------------------------------------------------------------------
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 5 Sphere")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H5 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                ' Unlike the other three shapes, the sphere takes its appearance from TipColor
                ' rather than ShkColor.
                PrintLine(1, "appearance USE " & TipColor)
                PrintLine(1, "geometry Sphere {")
                PrintLine(1, "radius " & CDbl(TbExtension_TB1_5.Text) / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                ' With a sphere, TB3_5 is left out and the total is only the part 1 to 4 heights;
                ' for example, 10, 20, 5 and 15 give 50.
                TbExtension_TB_TotalLenght.Text = CStr(CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text))
            Else

                ' For the other shapes the part 5 height is added too; if any of the five fields
                ' fails to parse, the total text box keeps its old value.
                TbExtension_TB_TotalLenght.Text = CStr(CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text))
            End If

        Catch ex As Exception
            ' Lines already printed to file 1 before the failure stay there, and the error is
            ' shown but not rethrown.
            MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart5", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try

    End Sub

#End Region


End Class
