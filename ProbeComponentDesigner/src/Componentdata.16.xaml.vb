' Handles Enter in one of the probe dimension text boxes. It validates the disk probe's input
' fields, turns decimal commas into points, saves the probe length to application settings and
' then rebuilds the 3D view. The fields it checks depend on RB_V1Disk: four fields when it is
' checked, nine otherwise. Each field goes through the same chain: presence, numeric, greater than
' zero, then comma replacement. The first failure shows a message and returns, so no later field
' is normalised and nothing is saved or redrawn.
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Controls
Imports System.Windows.Media.Animation
Imports AxblaxxunCC3DLib
Imports System.Windows.Media.Media3D

Partial Public Class ComponentData
    Inherits Window


#Region "Init"

#End Region

#Region "Textbox Handle"
   
    ''' <summary>
    ''' Runs on every key press but acts only on Enter. Its result is a side effect: normalised text
    ''' in the boxes, a saved setting and the three Vrml calls, run only when every required field
    ''' passes.
    ''' </summary>
    Private Sub TbDisk_TB_DZyl_KeyDown(sender As Object, e As KeyEventArgs) Handles TbDisk_TB_DZyl.KeyDown
        Try

            ' Any other key returns at once, so typing never triggers validation or a redraw.
            If e.Key = Key.Enter Then

                ' IsChecked is a nullable Boolean, so comparing it with True sends both False and
                ' an indeterminate state to the nine-field branch.
                If RB_V1Disk.IsChecked = True Then

                    ' In Visual Basic, comparing a String with Nothing is also true for an empty
                    ' string, so a blank box counts as missing. Or evaluates every operand, so all
                    ' four boxes are read before the one message is shown.
                    If TbDisk_TB_DShank.Text = Nothing Or TbDisk_TB_DDisk.Text = Nothing Or TbDisk_TB_HDisk.Text = Nothing Or TbDisk_TB_ProbeLenght.Text = Nothing Then
                        MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf IsNumeric(TbDisk_TB_DShank.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_DShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_DShank.Text.Contains(",") = True Then
                        TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                    End If

                    ' A new If starts the chain for the next field. The earlier field has already
                    ' been normalised in its box even if this one fails and the method returns.
                    If IsNumeric(TbDisk_TB_DDisk.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_DDisk.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_DDisk.Text.Contains(",") = True Then
                        TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")
                    End If

                    If IsNumeric(TbDisk_TB_HDisk.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_HDisk.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_HDisk.Text.Contains(",") = True Then
                        TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")
                    End If

                    If IsNumeric(TbDisk_TB_ProbeLenght.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_ProbeLenght.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_ProbeLenght.Text.Contains(",") = True Then
                        TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                    End If

                Else

                    ' The nine-field branch also requires the force, cone and cylinder boxes, all
                    ' nine non-empty, before any single field is examined.
                    If TbDisk_TB_DDisk.Text = Nothing Or TbDisk_TB_DForce.Text = Nothing Or TbDisk_TB_DShank.Text = Nothing Or TbDisk_TB_DZyl.Text = Nothing Or TbDisk_TB_HCone.Text = Nothing Or TbDisk_TB_HDisk.Text = Nothing Or TbDisk_TB_HForce.Text = Nothing Or TbDisk_TB_HZyl.Text = Nothing Or TbDisk_TB_ProbeLenght.Text = Nothing Then
                        MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf IsNumeric(TbDisk_TB_DDisk.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_DDisk.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_DDisk.Text.Contains(",") = True Then
                        TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")

                    End If

                    If IsNumeric(TbDisk_TB_DForce.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_DForce.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_DForce.Text.Contains(",") = True Then
                        TbDisk_TB_DForce.Text = Replace(TbDisk_TB_DForce.Text, ",", ".")
                    End If

                    If IsNumeric(TbDisk_TB_DShank.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_DShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_DShank.Text.Contains(",") = True Then
                        TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                    End If

                    ' DZyl is the box whose KeyDown runs this handler, yet it is checked like the
                    ' others. The value it holds when Enter is pressed is the one validated.
                    If IsNumeric(TbDisk_TB_DZyl.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_DZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_DZyl.Text.Contains(",") = True Then
                        TbDisk_TB_DZyl.Text = Replace(TbDisk_TB_DZyl.Text, ",", ".")

                    End If

                    If IsNumeric(TbDisk_TB_HCone.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_HCone.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_HCone.Text.Contains(",") = True Then
                        TbDisk_TB_HCone.Text = Replace(TbDisk_TB_HCone.Text, ",", ".")
                    End If


                    If IsNumeric(TbDisk_TB_HDisk.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_HDisk.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    ElseIf TbDisk_TB_HDisk.Text.Contains(",") = True Then
                        TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")
                    End If


                    If IsNumeric(TbDisk_TB_HForce.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_HForce.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_HForce.Text.Contains(",") = True Then
                        TbDisk_TB_HForce.Text = Replace(TbDisk_TB_HForce.Text, ",", ".")
                    End If

                    If IsNumeric(TbDisk_TB_HZyl.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_HZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_HZyl.Text.Contains(",") = True Then
                        TbDisk_TB_HZyl.Text = Replace(TbDisk_TB_HZyl.Text, ",", ".")
                    End If

                    ' In this branch the probe length is checked out of the usual order: numeric
                    ' first, then the comma replaced, then the positive test in a separate If
                    ' below.
                    If IsNumeric(TbDisk_TB_ProbeLenght.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return


                    ElseIf TbDisk_TB_ProbeLenght.Text.Contains(",") = True Then
                        TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                    End If

                    ' Because the comma was replaced just above, this comparison converts the dot
                    ' form of the text, not the text as typed.
                    If TbDisk_TB_ProbeLenght.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return

                    ElseIf TbDisk_TB_ProbeLenght.Text.Contains(",") = True Then
                        TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                    End If
                
                End If


                ' Only the probe length is persisted. It is assigned from the text box, so it
                ' holds the dot-normalised value, and Save writes it so it survives an application
                ' restart.
                My.Settings.ProbeLenght = TbDisk_TB_ProbeLenght.Text
                ' Saving comes before the 3D rebuild, so if a Vrml call below throws, the new
                ' probe length is still stored.
                My.Settings.Save()

                ' These run in this fixed order only after validation succeeds. Both build steps
                ' complete before VrmlUpdate is called.
                VrmlBasic()
                VrmlProbe()

                VrmlUpdate()

            End If

        Catch ex As Exception
            ' Any exception from the checks, the settings or the Vrml calls ends up here, for
            ' example a conversion failure in one of the implicit comparisons. It is shown with
            ' the handler's name in the caption and not rethrown, so the key event finishes
            ' normally and the window stays open.
            MessageBox.Show(ex.Message, "Error in Sub TbDisk_TB_DZyl_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)

        End Try
    End Sub

#End Region

End Class
