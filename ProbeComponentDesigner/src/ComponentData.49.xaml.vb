' Writes the VRML description of the twentieth extension part to file number 1, which must already
' be open, and refreshes the total-length box. The shape comes from which part-20 radio button is
' checked. Its downward offset H20 is built on H19, so H19 must already hold part 19's offset
' before this runs. The cube and sphere branches replace the first estimate of H20 with their own
' placement. Any conversion failure, such as a non-numeric text box, is shown in a message box
' naming this sub.
Imports System.Windows

Partial Public Class ComponentData
    Inherits System.Windows.Window

    Sub VrmlExtensionPart20()
        'H20 = Vertical translation distance of console parts.
        'CHECKS AXIS WHERE THE PROBE IS EXTENDING (THE ALREADY ANALYZED AXIS)
        Try

            If TbExtension_Type_RBSphere20.IsChecked Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf TbExtension_Type_RBCube19.IsChecked Then
                H20 = H19 + TbExtension_TB3_20.Text + TbExtension_TB3_19.Text / 2
            Else
                ' Example: H19=50 and TB3_20=10 give H20=60, written as "translation 0 -60 0".
                H20 = H19 + TbExtension_TB3_20.Text
            End If

            ' Text values are divided or concatenated directly and rely on implicit
            ' string-to-number conversion, so a blank or non-numeric box throws and lands in the
            ' Catch.
            If TbExtension_Type_RBCyl20.IsChecked Then
                'Cylinder
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 20 Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H20 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_20.Text)
                ' A cylinder uses the TB2 diameter for both radii, unlike the cone below.
                PrintLine(1, "topRadius " & TbExtension_TB2_20.Text / 2)
                PrintLine(1, "bottomRadius " & TbExtension_TB2_20.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBCone20.IsChecked Then
                'Console part - Cone
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 20 Cone")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H20 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_20.Text)
                ' The cone tapers from the TB1 diameter at the top to the TB2 diameter at the
                ' bottom.
                PrintLine(1, "topRadius " & TbExtension_TB1_20.Text / 2)
                PrintLine(1, "bottomRadius " & TbExtension_TB2_20.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBCube20.IsChecked Then
                ' This overwrites the H20 from the top so that the box's centre sits half its
                ' height below H19. Example: H19=50, TB3_20=10 gives 55, or 59 when part 19 is a
                ' cube with TB3_19=8.
                If TbExtension_Type_RBCube19.IsChecked Then H20 = H19 + TbExtension_TB3_20.Text / 2 + TbExtension_TB3_19.Text / 2 Else H20 = H19 + TbExtension_TB3_20.Text / 2
                'Part 20 Cube
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 20 Cube")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H20 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry Box {")
                ' The box is TB2 wide and deep and TB3 tall, so its cross-section is always
                ' square.
                PrintLine(1, "size " & CDbl(TbExtension_TB2_20.Text) & " " & CDbl(TbExtension_TB3_20.Text) & " " & CDbl(TbExtension_TB2_20.Text))
                PrintLine(1, "}")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBSphere20.IsChecked Then
                If TbExtension_Type_RBCube19.IsChecked Then
                    ' Places the sphere from its diameter TB1_20. With H19=50 and TB1_20=10 this
                    ' gives 50+10-2.5=57.5.
                    H20 = H19 + TbExtension_TB1_20.Text - TbExtension_TB1_20.Text / 4
                Else
                    ' With H19=50 and TB1_20=10 this gives 50+5-2=53.
                    H20 = H19 + TbExtension_TB1_20.Text / 2 - TbExtension_TB1_20.Text / 5
                End If

                'Part 20 Sphere
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 20 Sphere")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H20 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                ' The sphere uses TipColor, while every other shape uses ShkColor.
                PrintLine(1, "appearance USE " & TipColor)
                PrintLine(1, "geometry Sphere {")
                PrintLine(1, "radius " & TbExtension_TB1_20.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                ' With a sphere, the total covers only the TB3 heights of parts 1 to 19. Exit Sub
                ' then skips the line below, which would also add part 20.
                TbExtension_TB_TotalLenght.Text = CStr(CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text) + CDbl(TbExtension_TB3_16.Text) + CDbl(TbExtension_TB3_17.Text) + CDbl(TbExtension_TB3_18.Text) + CDbl(TbExtension_TB3_19.Text))
                Exit Sub
            End If

            ' Any non-sphere shape adds its own TB3 height to the total of parts 1 to 19.
            TbExtension_TB_TotalLenght.Text = CStr(CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text) + CDbl(TbExtension_TB3_16.Text) + CDbl(TbExtension_TB3_17.Text) + CDbl(TbExtension_TB3_18.Text) + CDbl(TbExtension_TB3_19.Text) + CDbl(TbExtension_TB3_20.Text))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart20", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub
End Class
