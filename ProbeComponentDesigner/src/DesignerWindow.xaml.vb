' Writes the VRML node for the eighteenth part of a probe extension and updates the displayed
' total length. The part-18 radio button that is checked picks both the vertical offset H18, built
' on the offset H17 from the previous part, and the node text sent with PrintLine to file number
' 1, which must already be open. ShkColor or TipColor must already name a defined appearance,
' because the node refers to it with USE. Any failure, such as a text box that is not a number,
' stops the rest of the output and is shown in a message box.
Imports mibeZa
Imports PASSPORTLib
Imports ProbeComponentDesigner_Interop
Imports System
Imports System.IO.Path
Imports System.Math
Imports System.Runtime.InteropServices
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

Partial Class ComponentData
    Inherits System.Windows.Window

    Public Sub VrmlExtensionPart18()
        Try
            ' This first pass sets H18 for cylinder and cone; a cube recomputes it below. If part
            ' 17 is a cube, only half of its height is added: with H17 10, part 18 length 4 and
            ' part 17 height 6, the result is 10 + 4 + 3 = 17.
            If TbExtension_Type_RBSphere18.IsChecked Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf TbExtension_Type_RBCube17.IsChecked Then
                H18 = H17 + TbExtension_TB3_18.Text + (TbExtension_TB3_17.Text / 2)
            Else
                H18 = H17 + TbExtension_TB3_18.Text
            End If

            If TbExtension_Type_RBCyl18.IsChecked Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 18 Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                ' The y value is written as a minus sign followed by H18, so each part is placed
                ' below the origin.
                PrintLine(1, "translation 0 -" & H18 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_18.Text)
                ' A cylinder takes both radii from the TB2 diameter and ignores TB1; the cone
                ' below uses TB1 for its top radius.
                PrintLine(1, "topRadius " & TbExtension_TB2_18.Text / 2)
                PrintLine(1, "bottomRadius " & TbExtension_TB2_18.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBCone18.IsChecked Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 18 Cone")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H18 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_18.Text)
                PrintLine(1, "topRadius " & TbExtension_TB1_18.Text / 2)
                PrintLine(1, "bottomRadius " & TbExtension_TB2_18.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBCube18.IsChecked Then

                If TbExtension_Type_RBCube17.IsChecked Then
                    ' A VRML Box is centred on its translation, so only half of part 18's height
                    ' is added, plus half of part 17 when that is also a cube. With H17 10 and
                    ' heights 4 and 6, H18 is 10 + 2 + 3 = 15.
                    H18 = H17 + (TbExtension_TB3_18.Text / 2) + TbExtension_TB3_17.Text / 2
                Else
                    H18 = H17 + (TbExtension_TB3_18.Text / 2)
                End If

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 18 Cube")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H18 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry Box {")
                ' Width and depth both come from the TB2 diameter and the height from TB3, which
                ' gives a square cross-section.
                PrintLine(1, "size " & CDbl(TbExtension_TB2_18.Text) _
                         & " " & CDbl(TbExtension_TB3_18.Text) _
                         & " " & CDbl(TbExtension_TB2_18.Text))
                PrintLine(1, "}")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBSphere18.IsChecked Then

                If TbExtension_Type_RBCube17.IsChecked Then
                    ' With a diameter of 10, the centre is H17 + 10 - 2.5 = H17 + 7.5 after a cube
                    ' part 17, and H17 + 5 - 2 = H17 + 3 otherwise.
                    H18 = H17 + TbExtension_TB1_18.Text - (TbExtension_TB1_18.Text / 4)
                Else
                    H18 = H17 + (TbExtension_TB1_18.Text / 2) - (TbExtension_TB1_18.Text / 5)
                End If
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 18 Sphere")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H18 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                ' The sphere uses TipColor, while the other shapes use ShkColor.
                PrintLine(1, "appearance USE " & TipColor)
                PrintLine(1, "geometry Sphere {")
                PrintLine(1, "radius " & TbExtension_TB1_18.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                ' With a sphere, part 18's TB3 length is left out, so only parts 1 to 17 are
                ' summed. CDbl on an empty or non-numeric box throws and jumps to the handler.
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) +
                    CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) +
                    CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) +
                    CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text) +
                    CDbl(TbExtension_TB3_16.Text) + CDbl(TbExtension_TB3_17.Text)
            Else
                ' Every other case adds all eighteen lengths. This includes the case where no
                ' part-18 shape is checked, which writes no node.
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) +
                    CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) +
                    CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) +
                    CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text) +
                    CDbl(TbExtension_TB3_16.Text) + CDbl(TbExtension_TB3_17.Text) + CDbl(TbExtension_TB3_18.Text)

            End If

        Catch ex As Exception
            ' Lines printed before the error stay in the file, so the output can end inside a
            ' partial node.
            MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart18", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub
End Class
