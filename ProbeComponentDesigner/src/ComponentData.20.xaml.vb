' Handles the Enter key in the probe-length box of the component window. It checks the geometry
' inputs of the selected probe variant, turns their decimal commas into dots, stores the probe
' length in the application settings and then runs three Vrml routines in a fixed order. RB_V1Disk
' chooses between a four-field check and a nine-field check, and each field goes through the same
' steps: not empty, numeric, above zero, comma to dot. A failed check shows a German message box
' and leaves before anything is saved. The boxes are rewritten in place, so the dotted values stay
' visible.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.IO
Imports Microsoft.Win32.SafeHandles
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Partial Public Class ComponentData
    Inherits System.Windows.Window

    ''' <summary>
    ''' Runs on every KeyDown of the probe-length box but does its work only for Enter; e.Handled is
    ''' never set, so the key still reaches the box's own handling.
    ''' </summary>
    Private Sub TbDisk_TB_ProbeLenght_KeyDown(sender As Object, e As KeyEventArgs) Handles TbDisk_TB_ProbeLenght.KeyDown
        Try
            If e.Key = Key.Enter Then

                'Abfrage Eingabefelder V1 Probe
                If RB_V1Disk.IsChecked = True Then
                    'Abfrage ob Textfelder leer sind !!
                    If TbDisk_TB_DShank.Text = Nothing Or TbDisk_TB_DDisk.Text = Nothing Or TbDisk_TB_HDisk.Text = Nothing Or TbDisk_TB_ProbeLenght.Text = Nothing Then
                        ' Text = Nothing is true for both Nothing and an empty string under VB
                        ' string comparison, so a blank box counts as missing and no further field
                        ' is looked at.
                        MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        ' Leaving here means no text has been rewritten yet and nothing has been
                        ' saved.
                        Exit Sub
                    End If

                    'Abfrage Zahlen + 0 Werte !!
                    If Not IsNumeric(TbDisk_TB_DShank.Text) Then
                        ' IsNumeric runs before the <= 0 comparison because that comparison
                        ' converts the text to Double and would throw on non-numeric text, sending
                        ' it to the Catch instead of this message.
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    ' The text is compared with the number 0 by converting it to Double in the
                    ' current culture. This runs before the comma is replaced, so it sees the same
                    ' text that IsNumeric accepted.
                    If TbDisk_TB_DShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If

                    ' The comma becomes a dot so that the later invariant-culture parse reads it
                    ' as the decimal separator, e.g. 12,5 becomes 12.5. The new text is written
                    ' back to the box at once, so if a later field fails, the fields already
                    ' checked keep their dotted form.
                    If TbDisk_TB_DShank.Text.Contains(",") Then TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                    If Not IsNumeric(TbDisk_TB_DDisk.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    ' Same three steps as for the shank diameter: numeric, above zero, then comma
                    ' to dot; a value such as 0 or -3 stops here.
                    If TbDisk_TB_DDisk.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If

                    If TbDisk_TB_DDisk.Text.Contains(",") Then TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")

                    If Not IsNumeric(TbDisk_TB_HDisk.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    If TbDisk_TB_HDisk.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    If TbDisk_TB_HDisk.Text.Contains(",") Then TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")

                    ' The probe length is the only value this handler stores; the other fields are
                    ' only checked and normalised here.
                    If Not IsNumeric(TbDisk_TB_ProbeLenght.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    If TbDisk_TB_ProbeLenght.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    If TbDisk_TB_ProbeLenght.Text.Contains(",") Then TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")


                Else   'Abfrage Eingabefelder V2 Probe
                    'Abfrage ob Textfelder leer sind !!
                    If TbDisk_TB_DDisk.Text = Nothing Or TbDisk_TB_DForce.Text = Nothing Or TbDisk_TB_DShank.Text = Nothing Or TbDisk_TB_DZyl.Text = Nothing Or TbDisk_TB_HCone.Text = Nothing Or TbDisk_TB_HDisk.Text = Nothing Or TbDisk_TB_HForce.Text = Nothing Or TbDisk_TB_HZyl.Text = Nothing Or TbDisk_TB_ProbeLenght.Text = Nothing Then
                        ' This branch runs whenever RB_V1Disk is not checked, including when
                        ' IsChecked is Nothing, and it requires all nine boxes, among them the
                        ' four that V1 also uses.
                        MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If

                    'Abfrage Zahlen + 0 Werte !!
                    If Not IsNumeric(TbDisk_TB_DDisk.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    If TbDisk_TB_DDisk.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    If TbDisk_TB_DDisk.Text.Contains(",") Then TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")

                    If Not IsNumeric(TbDisk_TB_DForce.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    If TbDisk_TB_DForce.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    If TbDisk_TB_DForce.Text.Contains(",") Then TbDisk_TB_DForce.Text = Replace(TbDisk_TB_DForce.Text, ",", ".")

                    If Not IsNumeric(TbDisk_TB_DShank.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    If TbDisk_TB_DShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    If TbDisk_TB_DShank.Text.Contains(",") Then TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")

                    If Not IsNumeric(TbDisk_TB_DZyl.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    If TbDisk_TB_DZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    If TbDisk_TB_DZyl.Text.Contains(",") Then TbDisk_TB_DZyl.Text = Replace(TbDisk_TB_DZyl.Text, ",", ".")


                    If Not IsNumeric(TbDisk_TB_HCone.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    If TbDisk_TB_HCone.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    If TbDisk_TB_HCone.Text.Contains(",") Then TbDisk_TB_HCone.Text = Replace(TbDisk_TB_HCone.Text, ",", ".")


                    If Not IsNumeric(TbDisk_TB_HDisk.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    If TbDisk_TB_HDisk.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    If TbDisk_TB_HDisk.Text.Contains(",") Then TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")

                    If Not IsNumeric(TbDisk_TB_HForce.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    If TbDisk_TB_HForce.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    If TbDisk_TB_HForce.Text.Contains(",") Then TbDisk_TB_HForce.Text = Replace(TbDisk_TB_HForce.Text, ",", ".")

                    If Not IsNumeric(TbDisk_TB_HZyl.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    If TbDisk_TB_HZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    If TbDisk_TB_HZyl.Text.Contains(",") Then TbDisk_TB_HZyl.Text = Replace(TbDisk_TB_HZyl.Text, ",", ".")

                    If Not IsNumeric(TbDisk_TB_ProbeLenght.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If

                    If TbDisk_TB_ProbeLenght.Text.Contains(",") Then TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")

                    If TbDisk_TB_ProbeLenght.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Exit Sub
                    End If
                    If TbDisk_TB_ProbeLenght.Text.Contains(",") Then TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")

                End If

                'Werte ins Settings.settings File schreiben 
                My.Settings.ProbeLenght = Double.Parse(TbDisk_TB_ProbeLenght.Text, System.Globalization.CultureInfo.InvariantCulture)
                ' ProbeLenght is parsed with InvariantCulture, which is why both branches replace
                ' commas first: 12,5 becomes 12.5 and is stored as 12.5. Save writes the settings
                ' out before the Vrml calls, so the stored length is kept even if one of them
                ' throws.
                My.Settings.Save()

                ' These three calls run only after every check has passed and the setting is
                ' saved, and always in this order; they take no arguments, so they receive nothing
                ' from this method directly.
                VrmlBasic()
                VrmlProbe()
                VrmlUpdate()

            End If
        Catch ex As Exception
            ' Any exception from the implicit conversions, the parse, Save or the Vrml calls ends
            ' here. The caption names this handler, nothing after the failing step runs, and a
            ' setting that was already saved stays saved.
            MessageBox.Show(ex.Message, "Error in Sub TbDisk_TB_ProbeLenght_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub
End Class
