' Handles the Enter key in TbDisk_TB_DShank of the ComponentData window. It checks the disk input
' boxes, rewrites decimal commas as points, saves the probe length to the application settings and
' then rebuilds the VRML preview. RB_V1Disk decides whether four or nine boxes are checked. The
' first failed check shows a German message and leaves before the settings are written or any VRML
' routine runs. Once every check passes, the order is: save My.Settings.ProbeLenght, then
' VrmlBasic, VrmlProbe and VrmlUpdate.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Progress
Imports Microsoft.Win32
Imports System.Xml.XPath
Imports System.Linq
Imports System.Windows
Imports System.Xaml

Partial Public Class ComponentData
    Inherits System.Windows.Window

    ''' <summary>
    ''' Runs on every key press in this box but acts only on Enter; other keys do nothing. Although
    ''' it is wired to the shank box alone, it checks the whole disk field set, so pressing Enter
    ''' here is what commits all the disk values.
    ''' </summary>
    Private Sub TbDisk_TB_DShank_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbDisk_TB_DShank.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                ' IsChecked is a nullable Boolean, and VB treats Nothing as False in an If. So
                ' when RB_V1Disk is unchecked or undetermined, the nine-field branch runs.
                If RB_V1Disk.IsChecked Then

                    ' Or does not short-circuit, so all four Text values are read, and any one
                    ' empty box stops the handler. Text made only of spaces is not empty, so it
                    ' passes here and fails the IsNumeric check instead.
                    If TbDisk_TB_DShank.Text = "" Or TbDisk_TB_DDisk.Text = "" Or TbDisk_TB_HDisk.Text = "" Or TbDisk_TB_ProbeLenght.Text = "" Then
                        MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' Every field goes through the same three steps: IsNumeric, a CDbl check that
                    ' the value is above zero, then replacing commas with points. IsNumeric and
                    ' CDbl parse under the current culture, so they see the text as the user typed
                    ' it, before any comma is replaced.
                    If IsNumeric(TbDisk_TB_DShank.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' Zero and negative values are both rejected. For example, "0" and "-3" each
                    ' show the same message and stop the handler, even when the other fields are
                    ' fine.
                    If CDbl(TbDisk_TB_DShank.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' Rewriting Text puts the value in the point-decimal form that the
                    ' InvariantCulture parse further down expects. For example, "12,5" becomes
                    ' "12.5" and stays that way in the box.
                    If TbDisk_TB_DShank.Text.Contains(",") Then
                        TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                    End If

                    If IsNumeric(TbDisk_TB_DDisk.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_DDisk.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DDisk.Text.Contains(",") Then
                        TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")
                    End If

                    ' Apart from TbDisk_TB_ProbeLenght, no box is read again in this method once
                    ' it is checked. Its normalized text simply stays in the box.
                    If IsNumeric(TbDisk_TB_HDisk.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_HDisk.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HDisk.Text.Contains(",") Then
                        TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")
                    End If

                    ' TbDisk_TB_ProbeLenght is checked last, and it is the only value this method
                    ' parses into a number and stores.
                    If IsNumeric(TbDisk_TB_ProbeLenght.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_ProbeLenght.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_ProbeLenght.Text.Contains(",") Then
                        TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                    End If
                Else
                    ' In this branch nine boxes must be non-empty, including the four from the
                    ' other branch. Each is then checked in the order written, and the first
                    ' failing box decides which message the user sees.
                    If TbDisk_TB_DDisk.Text = "" Or TbDisk_TB_DForce.Text = "" Or TbDisk_TB_DShank.Text = "" Or TbDisk_TB_DZyl.Text = "" Or TbDisk_TB_HCone.Text = "" Or TbDisk_TB_HDisk.Text = "" Or TbDisk_TB_HForce.Text = "" Or TbDisk_TB_HZyl.Text = "" Or TbDisk_TB_ProbeLenght.Text = "" Then
                        MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' The same IsNumeric, greater-than-zero and comma-replacement sequence repeats
                    ' for each of the nine boxes, with the same messages as the four-field branch.
                    If IsNumeric(TbDisk_TB_DDisk.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_DDisk.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DDisk.Text.Contains(",") Then
                        TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")
                    End If

                    If IsNumeric(TbDisk_TB_DForce.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_DForce.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DForce.Text.Contains(",") Then
                        TbDisk_TB_DForce.Text = Replace(TbDisk_TB_DForce.Text, ",", ".")
                    End If

                    If IsNumeric(TbDisk_TB_DShank.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_DShank.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DShank.Text.Contains(",") Then
                        TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                    End If

                    If IsNumeric(TbDisk_TB_DZyl.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_DZyl.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DZyl.Text.Contains(",") Then
                        TbDisk_TB_DZyl.Text = Replace(TbDisk_TB_DZyl.Text, ",", ".")
                    End If

                    If IsNumeric(TbDisk_TB_HCone.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_HCone.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HCone.Text.Contains(",") Then
                        TbDisk_TB_HCone.Text = Replace(TbDisk_TB_HCone.Text, ",", ".")
                    End If

                    If IsNumeric(TbDisk_TB_HDisk.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_HDisk.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HDisk.Text.Contains(",") Then
                        TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")
                    End If

                    If IsNumeric(TbDisk_TB_HForce.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_HForce.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HForce.Text.Contains(",") Then
                        TbDisk_TB_HForce.Text = Replace(TbDisk_TB_HForce.Text, ",", ".")
                    End If

                    If IsNumeric(TbDisk_TB_HZyl.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_HZyl.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HZyl.Text.Contains(",") Then
                        TbDisk_TB_HZyl.Text = Replace(TbDisk_TB_HZyl.Text, ",", ".")
                    End If

                    ' For TbDisk_TB_ProbeLenght in this branch, the comma is replaced before the
                    ' greater-than-zero check rather than after it. So CDbl reads the text with a
                    ' point in it.
                    If IsNumeric(TbDisk_TB_ProbeLenght.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_ProbeLenght.Text.Contains(",") Then
                        TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                    End If
                    If CDbl(TbDisk_TB_ProbeLenght.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_ProbeLenght.Text.Contains(",") Then
                        TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                    End If
                End If

                ' Reached only after every check in the chosen branch has passed. InvariantCulture
                ' reads the point as the decimal separator whatever the system culture is, so
                ' "80.5" becomes 80.5. Save writes the settings so the value is kept between runs.
                My.Settings.ProbeLenght = Double.Parse(TbDisk_TB_ProbeLenght.Text, System.Globalization.CultureInfo.InvariantCulture)
                My.Settings.Save()

                ' The three VRML routines run in this fixed order, and only after the new probe
                ' length has been saved. So the saved value is already in place when each of them
                ' runs.
                VrmlBasic()
                VrmlProbe()
                VrmlUpdate()
            End If

        Catch ex As Exception
            ' Any exception from the parsing, the settings save or the VRML routines lands here
            ' and is shown with the handler's name as the caption. If the failure comes after
            ' Save, the new probe length stays stored even though the preview may not have been
            ' rebuilt.
            MessageBox.Show(ex.Message, "Error in Sub TbDisk_TB_DShank_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

End Class
