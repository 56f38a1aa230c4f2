' Checks the probe-geometry text boxes when Enter is pressed in the HForce box, then stores the
' probe length and calls the three Vrml routines. If RB_V1Disk is checked, four fields are
' checked; otherwise nine are. Each field must be filled in, must be numeric and must be greater
' than zero, and any comma in it is changed to a period inside the box itself. The first check
' that fails shows a message and leaves the handler, so nothing is saved or regenerated. Only when
' every check passes are the settings written and VrmlBasic, VrmlProbe and VrmlUpdate called, in
' that order, and any exception on the way is shown as an error dialog.
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Media.Animation

Partial Public Class ComponentData
    Inherits System.Windows.Window

#Region " EingabeKontrolle "

    ''' <summary>
    ''' Although it only listens on the HForce box, this handler checks the whole form, so Enter in
    ''' this one field acts as the confirm action for all the geometry values. Any other key returns
    ''' at once and does nothing else.
    ''' </summary>
    Private Sub TbDisk_TB_HForce_KeyDown(sender As Object, e As KeyEventArgs) Handles TbDisk_TB_HForce.KeyDown
        ' The Try covers the implicit conversions of text to numbers in the zero checks, the
        ' settings assignment and the Vrml calls, so any exception from them becomes a message box
        ' instead of escaping the key handler.
        Try
            If e.Key = Key.Enter Then

                'Prüfen ob Werte nicht 0 oder leer sind!
                If RB_V1Disk.IsChecked = True Then

                    ' Comparing a String with Nothing through = treats an empty string as equal to
                    ' Nothing, so a blank box counts as missing just like an unset one. Only the
                    ' four fields used by this variant are required here, and the other boxes may
                    ' stay empty.
                    If TbDisk_TB_DShank.Text = Nothing Or TbDisk_TB_DDisk.Text = Nothing Or TbDisk_TB_HDisk.Text = Nothing Or TbDisk_TB_ProbeLenght.Text = Nothing Then
                        MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If

                    'Dshank Check
                    If Not IsNumeric(TbDisk_TB_DShank.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' The text is converted to a number in the current culture for this
                    ' comparison; IsNumeric just above ensures it converts. For example "-3" or
                    ' "0" stops here.
                    If TbDisk_TB_DShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' The comma is replaced only after the numeric and zero checks have run on the
                    ' original text. For example, in a culture that uses a comma as its decimal
                    ' separator, "12,5" passes both checks and the box then shows "12.5". Writing
                    ' the result back into the box means a second press of Enter checks the period
                    ' form.
                    If TbDisk_TB_DShank.Text.Contains(",") Then
                        TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                    End If

                    'DDisk Check
                    If Not IsNumeric(TbDisk_TB_DDisk.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DDisk.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DDisk.Text.Contains(",") Then
                        TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")
                    End If


                    'HDisk Check
                    If Not IsNumeric(TbDisk_TB_HDisk.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HDisk.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HDisk.Text.Contains(",") Then
                        TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")
                    End If

                    'Length Check
                    If Not IsNumeric(TbDisk_TB_ProbeLenght.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_ProbeLenght.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_ProbeLenght.Text.Contains(",") Then
                        TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                    End If


                Else

                    ' In this branch all nine fields must be filled in, including HForce itself,
                    ' and they are checked in the order DDisk, DForce, DShank, DZyl, HCone, HDisk,
                    ' HForce, HZyl, length. The first field that fails stops the run, and the
                    ' boxes checked before it keep their comma-to-period rewrite.
                    If TbDisk_TB_DDisk.Text = Nothing Or TbDisk_TB_DForce.Text = Nothing Or TbDisk_TB_DShank.Text = Nothing Or TbDisk_TB_DZyl.Text = Nothing Or TbDisk_TB_HCone.Text = Nothing Or TbDisk_TB_HDisk.Text = Nothing Or TbDisk_TB_HForce.Text = Nothing Or TbDisk_TB_HZyl.Text = Nothing Or TbDisk_TB_ProbeLenght.Text = Nothing Then
                        MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If

                    'DDisk Check
                    If Not IsNumeric(TbDisk_TB_DDisk.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DDisk.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DDisk.Text.Contains(",") Then
                        TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")
                    End If

                    'Dforce Check
                    If Not IsNumeric(TbDisk_TB_DForce.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DForce.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DForce.Text.Contains(",") Then
                        TbDisk_TB_DForce.Text = Replace(TbDisk_TB_DForce.Text, ",", ".")
                    End If

                    'Dshank Check
                    If Not IsNumeric(TbDisk_TB_DShank.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DShank.Text.Contains(",") Then
                        TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                    End If

                    'DZyl Check
                    If Not IsNumeric(TbDisk_TB_DZyl.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DZyl.Text.Contains(",") Then
                        TbDisk_TB_DZyl.Text = Replace(TbDisk_TB_DZyl.Text, ",", ".")
                    End If


                    'HCone Check
                    If Not IsNumeric(TbDisk_TB_HCone.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HCone.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HCone.Text.Contains(",") Then
                        TbDisk_TB_HCone.Text = Replace(TbDisk_TB_HCone.Text, ",", ".")
                    End If

                    'HDisk Check
                    If Not IsNumeric(TbDisk_TB_HDisk.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HDisk.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HDisk.Text.Contains(",") Then
                        TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")
                    End If

                    'HForce Check
                    If Not IsNumeric(TbDisk_TB_HForce.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' As elsewhere, the text is converted to a number for this comparison, so "0"
                    ' or "-1" in the HForce box stops the handler before any Vrml routine runs.
                    If TbDisk_TB_HForce.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HForce.Text.Contains(",") Then
                        TbDisk_TB_HForce.Text = Replace(TbDisk_TB_HForce.Text, ",", ".")
                    End If

                    'HZyl Check
                    If Not IsNumeric(TbDisk_TB_HZyl.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HZyl.Text.Contains(",") Then
                        TbDisk_TB_HZyl.Text = Replace(TbDisk_TB_HZyl.Text, ",", ".")
                    End If

                    'Length Check
                    If Not IsNumeric(TbDisk_TB_ProbeLenght.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' Unlike the other fields, the length has its comma replaced before its zero
                    ' check. This means the comparison below converts the period form of the text,
                    ' and the second comma check after it finds no comma left.
                    If TbDisk_TB_ProbeLenght.Text.Contains(",") Then
                        TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                    End If
                    If TbDisk_TB_ProbeLenght.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_ProbeLenght.Text.Contains(",") Then
                        TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                    End If


                End If
                ' By the time this line runs, the length box has passed every check and holds a
                ' period as its decimal separator. Its text is stored in the ProbeLenght user
                ' setting, and Save writes the settings out so the value is still there the next
                ' time the application starts.
                My.Settings.ProbeLenght = Me.TbDisk_TB_ProbeLenght.Text
                My.Settings.Save()

                ' These three calls are reached only after every check for the chosen variant has
                ' passed and the setting has been saved. They always run in this fixed order. If
                ' one of them throws, the ones after it are skipped and the message is shown by
                ' the Catch below.
                VrmlBasic()
                VrmlProbe()
                VrmlUpdate()

            End If
        Catch ex As Exception
            ' The exception's message is shown in an error dialog and the handler then ends
            ' normally, without rethrowing. Anything not yet done at the point of failure, such as
            ' saving the setting or a later Vrml call, is simply left undone, while text boxes
            ' that were already rewritten keep their new text.
            MessageBox.Show(ex.Message, "Error in Sub TbDisk_TB_DSphere_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

#End Region

End Class
