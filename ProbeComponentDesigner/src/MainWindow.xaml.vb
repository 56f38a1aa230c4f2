' Reacts to Enter in the TbDisk_TB_HZyl box of a WPF window by checking the disk probe's dimension
' fields and then rebuilding the VRML preview. The RB_V1Disk radio button decides which fields
' must be filled: four when it is checked, nine otherwise. Each required field is checked in turn
' for presence, numeric form and a value above zero, and any decimal comma is rewritten to a point
' inside the box itself. Only when every check passes is the probe length parsed with the
' invariant culture, stored in the user settings and saved. After that, VrmlBasic, VrmlProbe and
' VrmlUpdate are called in that order.
Imports System.Windows
Imports System.Windows.Input

Partial Public Class ComponentData
    Inherits System.Windows.Window

    ''' <summary>
    ''' Keys other than Enter do nothing. On Enter, the first field that fails shows a message box
    ''' and leaves the handler at once, so later fields stay unchecked. Fields checked before it may
    ''' already have had their commas rewritten.
    ''' </summary>
    Private Sub TbDisk_TB_HZyl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbDisk_TB_HZyl.KeyDown
        Try
            If e.Key = Key.Enter Then
                ' IsChecked is a nullable Boolean. Comparing it with True yields Nothing when the
                ' state is undetermined, and If treats that as False. So an indeterminate radio
                ' button falls through to the nine-field branch.
                If RB_V1Disk.IsChecked = True Then
                    ' In VB, comparing a String with Nothing using = is also true for an empty
                    ' string, so a blank box counts as missing. Or evaluates every operand, which
                    ' is harmless here because each one is a plain comparison.
                    If TbDisk_TB_DShank.Text = Nothing Or TbDisk_TB_DDisk.Text = Nothing Or TbDisk_TB_HDisk.Text = Nothing Or TbDisk_TB_ProbeLenght.Text = Nothing Then
                        MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If


                    ' Each field goes through the same chain: IsNumeric first, so CDbl cannot
                    ' throw on text, then the value must be above zero, and only then is a comma
                    ' swapped. IsNumeric and CDbl follow the current culture. Under a
                    ' comma-decimal culture, "12,5" passes as 12.5 and is then rewritten to
                    ' "12.5".
                    If Not IsNumeric(TbDisk_TB_DShank.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf CDbl(TbDisk_TB_DShank.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf TbDisk_TB_DShank.Text.Contains(",") = True Then
                        ' The rewrite changes the text shown in the box, not just a local copy.
                        ' The same value therefore reads with a point on the next Enter and in any
                        ' other code that reads the box.
                        TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                    End If

                    If Not IsNumeric(TbDisk_TB_DDisk.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf CDbl(TbDisk_TB_DDisk.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf TbDisk_TB_DDisk.Text.Contains(",") = True Then
                        TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")
                    End If

                    If Not IsNumeric(TbDisk_TB_HDisk.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf CDbl(TbDisk_TB_HDisk.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf TbDisk_TB_HDisk.Text.Contains(",") = True Then
                        TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")
                    End If

                    ' Probe length is the one value this handler actually stores. The other fields
                    ' are only validated and normalised here.
                    If Not IsNumeric(TbDisk_TB_ProbeLenght.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf CDbl(TbDisk_TB_ProbeLenght.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf TbDisk_TB_ProbeLenght.Text.Contains(",") = True Then
                        TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                    End If
                Else
                    ' The full mode needs all nine boxes, including TbDisk_TB_HZyl, the box that
                    ' raised this event. In the RB_V1Disk mode, DForce, DZyl, HCone, HForce and
                    ' HZyl are neither required nor checked.
                    If TbDisk_TB_DDisk.Text = Nothing Or TbDisk_TB_DForce.Text = Nothing Or TbDisk_TB_DShank.Text = Nothing Or TbDisk_TB_DZyl.Text = Nothing Or TbDisk_TB_HCone.Text = Nothing Or TbDisk_TB_HDisk.Text = Nothing Or TbDisk_TB_HForce.Text = Nothing Or TbDisk_TB_HZyl.Text = Nothing Or TbDisk_TB_ProbeLenght.Text = Nothing Then
                        MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If

                    ' The same four-step chain as in the first branch is repeated here for each of
                    ' the nine fields, in the order they are listed in the presence check.
                    If Not IsNumeric(TbDisk_TB_DDisk.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf CDbl(TbDisk_TB_DDisk.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf TbDisk_TB_DDisk.Text.Contains(",") = True Then
                        TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")
                    End If

                    If Not IsNumeric(TbDisk_TB_DForce.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf CDbl(TbDisk_TB_DForce.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf TbDisk_TB_DForce.Text.Contains(",") = True Then
                        TbDisk_TB_DForce.Text = Replace(TbDisk_TB_DForce.Text, ",", ".")
                    End If

                    If Not IsNumeric(TbDisk_TB_DShank.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf CDbl(TbDisk_TB_DShank.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf TbDisk_TB_DShank.Text.Contains(",") = True Then
                        TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                    End If

                    If Not IsNumeric(TbDisk_TB_DZyl.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf CDbl(TbDisk_TB_DZyl.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf TbDisk_TB_DZyl.Text.Contains(",") = True Then
                        TbDisk_TB_DZyl.Text = Replace(TbDisk_TB_DZyl.Text, ",", ".")
                    End If

                    If Not IsNumeric(TbDisk_TB_HCone.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf CDbl(TbDisk_TB_HCone.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf TbDisk_TB_HCone.Text.Contains(",") = True Then
                        TbDisk_TB_HCone.Text = Replace(TbDisk_TB_HCone.Text, ",", ".")
                    End If

                    If Not IsNumeric(TbDisk_TB_HDisk.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf CDbl(TbDisk_TB_HDisk.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf TbDisk_TB_HDisk.Text.Contains(",") = True Then
                        TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")
                    End If

                    If Not IsNumeric(TbDisk_TB_HForce.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf CDbl(TbDisk_TB_HForce.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf TbDisk_TB_HForce.Text.Contains(",") = True Then
                        TbDisk_TB_HForce.Text = Replace(TbDisk_TB_HForce.Text, ",", ".")
                    End If

                    If Not IsNumeric(TbDisk_TB_HZyl.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf CDbl(TbDisk_TB_HZyl.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf TbDisk_TB_HZyl.Text.Contains(",") = True Then
                        TbDisk_TB_HZyl.Text = Replace(TbDisk_TB_HZyl.Text, ",", ".")
                    End If

                    ' Unlike the other fields, probe length has its comma rewritten before the
                    ' value test. The test at the next If therefore converts the already dotted
                    ' text with CDbl.
                    If Not IsNumeric(TbDisk_TB_ProbeLenght.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf TbDisk_TB_ProbeLenght.Text.Contains(",") = True Then
                        TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                    End If
                    If CDbl(TbDisk_TB_ProbeLenght.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    ElseIf TbDisk_TB_ProbeLenght.Text.Contains(",") = True Then
                        TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                    End If
                End If

                ' The rewritten text with points is parsed with the invariant culture, not the
                ' text as typed. The setting
                ' is stored and saved before the preview is rebuilt, so it persists even if a
                ' later VRML step throws.
                My.Settings.ProbeLenght = Double.Parse(TbDisk_TB_ProbeLenght.Text, System.Globalization.CultureInfo.InvariantCulture)
                ' Save writes the user settings to disk, so the probe length survives a restart
                ' and is stored before any Vrml routine runs.
                My.Settings.Save()

                ' These three calls are reached only after every required field has passed and the
                ' setting has been saved. They run in a fixed order, and an exception in any of
                ' them skips the ones after it.
                VrmlBasic()
                VrmlProbe()
                VrmlUpdate()
            End If
        Catch ex As Exception
            ' Any exception in the handler, from Double.Parse or the three Vrml calls, ends up
            ' here. The caption names the handler so the source of the message can be told apart
            ' from other error boxes.
            MessageBox.Show(ex.Message, "Error in Sub TbDisk_TB_HZyl_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub


End Class
