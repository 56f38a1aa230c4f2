' Writes the VRML nodes for the twelfth part of a probe extension to the file open as number 1,
' then refreshes the total-length text box. The shape radio buttons for part 12 pick which node is
' written. The vertical offset H12 is built on H11, which an earlier step must already have set,
' and it also depends on whether part 11 was a cube. Unreadable numeric text or a file error is
' caught and shown in a message box.
Imports System.Windows.Controls

Partial Public Class ComponentData
    Inherits System.Windows.Window

    ''' <summary>
    ''' The method needs file number 1 open for output, because every PrintLine call writes to it.
    ''' </summary>
    Public Sub VrmlExtensionPart12()
        Try
            ' --------------------------Part12 Set Level 2 of Parts component--------------------------------       
            If TbExtension_Type_RBSphere12.IsChecked Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf TbExtension_Type_RBCube11.IsChecked Then
                ' Part 11's box is centred on its own offset, so half of its height is added. For
                ' example, with H11=10, a part 12 height of 4 and a part 11 height of 6, H12 =
                ' 10+4+3 = 17.
                H12 = H11 + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_11.Text) / 2
            Else
                ' With no box below, the offset is H11 plus the full height of part 12. For
                ' example, 10+4 gives 14.
                H12 = H11 + CDbl(TbExtension_TB3_12.Text)
            End If

            ' The cylinder is written as a TruncatedCone whose top and bottom radii both come from
            ' the TB2 diameter, halved.
            If TbExtension_Type_RBCyl12.IsChecked Then   'Add UC Cylinder  Start
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 12 Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                ' The offset is written with a leading minus, so each part is placed further down
                ' the negative Y axis.
                PrintLine(1, "translation 0 -" & H12 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_12.Text)
                PrintLine(1, "topRadius " & CDbl(TbExtension_TB2_12.Text) / 2)
                PrintLine(1, "bottomRadius " & CDbl(TbExtension_TB2_12.Text) / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If   'Add UC Cylinder  end

            If TbExtension_Type_RBCone12.IsChecked Then  ' add UC Cone using Truncated Cone
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 12 Cone")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H12 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_12.Text)
                ' For the cone, the top radius comes from the TB1 diameter and the bottom radius
                ' from the TB2 diameter, each halved.
                PrintLine(1, "topRadius " & CDbl(TbExtension_TB1_12.Text) / 2)
                PrintLine(1, "bottomRadius " & CDbl(TbExtension_TB2_12.Text) / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            ' This replaces the offset set above, because a Box is centred on its translation
            ' rather than starting at it.
            If TbExtension_Type_RBCube12.IsChecked Then   'Add Cube Start
                If TbExtension_Type_RBCube11.IsChecked Then
                    ' For example, H11=10, a part 12 height of 4 and a part 11 height of 6 give
                    ' 10+2+3 = 15.
                    H12 = H11 + CDbl(TbExtension_TB3_12.Text) / 2 + CDbl(TbExtension_TB3_11.Text) / 2
                Else
                    H12 = H11 + CDbl(TbExtension_TB3_12.Text) / 2
                End If
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 12 Cube")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H12 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry Box {")
                ' The box is square in X and Z, using the TB2 value, and uses the TB3 height in Y.
                PrintLine(1, "size " & CDbl(TbExtension_TB2_12.Text) & " " & CDbl(TbExtension_TB3_12.Text) & " " & CDbl(TbExtension_TB2_12.Text))
                PrintLine(1, "}")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If   'Add Cube end

            If TbExtension_Type_RBSphere12.IsChecked Then
                If TbExtension_Type_RBCube11.IsChecked Then
                    ' The sphere's offset comes from its diameter in TB1, not from a height. After
                    ' a box with H11=10 and a diameter of 8, it is 10+8-2 = 16.
                    H12 = H11 + CDbl(TbExtension_TB1_12.Text) - CDbl(TbExtension_TB1_12.Text) / 4
                Else
                    ' With no box below, H11=10 and a diameter of 8 give 10+4-1.6 = 12.4.
                    H12 = H11 + CDbl(TbExtension_TB1_12.Text) / 2 - CDbl(TbExtension_TB1_12.Text) / 5
                End If
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 12 Sphere")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H12 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                ' The sphere takes TipColor, while the other shapes use ShkColor.
                PrintLine(1, "appearance USE " & TipColor)
                PrintLine(1, "geometry Sphere {")
                PrintLine(1, "radius " & CDbl(TbExtension_TB1_12.Text) / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                ' When part 12 is a sphere, its TB3 height is left out of the total, so only parts
                ' 1 to 11 are summed.
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + _
                                                  CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + _
                                                  CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text)

            Else
                ' For the other shape choices, part 12's TB3 height is added to the sum of parts 1
                ' to 11.
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + _
                                                  CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + _
                                                  CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text)
            End If

        Catch ex As Exception
            ' CDbl throws on empty or non-numeric text. When that happens, output already written
            ' for this part stays in the file, and the total is not updated.
            Dim messageBoxText As String = ex.Message
            Dim caption As String = "Error in Sub VrmlExtensionPart12"
            Dim button As System.Windows.MessageBoxButton = System.Windows.MessageBoxButton.OK
            Dim icon As System.Windows.MessageBoxImage = System.Windows.MessageBoxImage.Error
            System.Windows.MessageBox.Show(messageBoxText, caption, button, icon)
        End Try
    End Sub
End Class
