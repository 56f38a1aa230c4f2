' Writes the VRML block for the tenth extension part of a probe to the already-open file number 1
' and updates the total-length box. It reads H9, the depth reached by part 9, and stores the new
' depth in H10. The radio buttons for part 10 choose a cylinder, cone, cube or sphere, and those
' for part 9 choose how the two parts are offset. A bad number in any text box ends the routine
' with a message box, and any lines already printed stay in the file.
Imports System.Windows
Imports System.Windows.Controls


Partial Public Class ComponentData
    Inherits System.Windows.Window


#Region "VRML Extension Part 10"


    ''' <summary>
    ''' subroutin to write Vrml from the tenth extension
    ''' </summary>
    Public Sub VrmlExtensionPart10()
        ' CDbl throws on empty or non-numeric text, and the Catch below reports it. The rest of
        ' the block is then not written.
        Try
            If TbExtension_Type_RBSphere10.IsChecked Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf TbExtension_Type_RBCube9.IsChecked Then
                ' A cube in part 9 was placed by its centre, so half its height is added back. For
                ' example, with H9 = 20, TB3_10 = 10 and TB3_9 = 4, H10 = 32.
                H10 = H9 + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_9.Text) / 2

            Else
                ' For example, with H9 = 20 and TB3_10 = 10, H10 = 30.
                H10 = H9 + CDbl(TbExtension_TB3_10.Text)
            End If


            If TbExtension_Type_RBCyl10.IsChecked Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 10 Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                ' The minus sign makes each part hang further down the negative Y axis as the
                ' depth grows.
                PrintLine(1, "translation 0 -" & H10 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                ' USE refers to an appearance node that must have been given this name earlier in
                ' the same file.
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_10.Text)
                ' A cylinder uses TB2 for both radii, so its top and bottom are equal.
                PrintLine(1, "topRadius " & CDbl(TbExtension_TB2_10.Text) / 2)
                PrintLine(1, "bottomRadius " & CDbl(TbExtension_TB2_10.Text) / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If


            If TbExtension_Type_RBCone10.IsChecked Then

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 10 Cone")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H10 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_10.Text)
                ' A cone takes its top diameter from TB1 and its bottom diameter from TB2.
                PrintLine(1, "topRadius " & CDbl(TbExtension_TB1_10.Text) / 2)
                PrintLine(1, "bottomRadius " & CDbl(TbExtension_TB2_10.Text) / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBCube10.IsChecked Then
                If TbExtension_Type_RBCube9.IsChecked Then
                    ' Box is centred on its translation, so this replaces the earlier H10 with a
                    ' value that counts only half of part 10's height. For example, with H9 = 20
                    ' and TB3_10 = 10, H10 = 25.
                    H10 = H9 + CDbl(TbExtension_TB3_10.Text) / 2 + CDbl(TbExtension_TB3_9.Text) / 2
                Else
                    H10 = H9 + CDbl(TbExtension_TB3_10.Text) / 2

                End If


                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 10 Cube")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H10 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry Box {")
                PrintLine(1, "size " & CDbl(TbExtension_TB2_10.Text) & " " & CDbl(TbExtension_TB3_10.Text) & " " & CDbl(TbExtension_TB2_10.Text))
                PrintLine(1, "}")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBSphere10.IsChecked Then
                If TbExtension_Type_RBCube9.IsChecked Then
                    ' A sphere is placed from its diameter TB1 rather than from TB3. For example,
                    ' with TB1_10 = 6, this gives H9 + 4.5, while the Else branch gives H9 + 1.8.
                    H10 = H9 + CDbl(TbExtension_TB1_10.Text) - CDbl(TbExtension_TB1_10.Text) / 4
                Else
                    H10 = H9 + CDbl(TbExtension_TB1_10.Text) / 2 - CDbl(TbExtension_TB1_10.Text) / 5
                End If


                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 10 Sphere")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H10 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                ' The sphere uses TipColor, while the other shapes use ShkColor.
                PrintLine(1, "appearance USE " & TipColor)
                PrintLine(1, "geometry Sphere {")
                PrintLine(1, "radius " & CDbl(TbExtension_TB1_10.Text) / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                ' The sphere's TB3 is left out of the sum, so only parts 1 to 9 count toward the
                ' total length.
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text)
            Else
                ' The Double sum is converted to text when it is assigned to the box.
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text)

            End If


        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart10", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

#End Region

End Class
