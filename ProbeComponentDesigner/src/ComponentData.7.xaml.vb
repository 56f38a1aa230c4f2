' Validates seven numeric text boxes in this window and acts on them from three entry points: an
' export button that saves the probe length to user settings and calls CreateItem, an Enter key in
' the DZyl box that calls VrmlBasic, VrmlProbe and VrmlUpdate, and an Enter key in the HZyl box
' that first recomputes the probe length. Every path runs the same check sequence on each field:
' reject non-numeric text, reject values at or below zero, then replace a decimal comma with a dot
' so that the later Val calls can read it. The text boxes themselves are the shared state, because
' the normalized text is written back into them. A failed check shows a message and exits, leaving
' fields that were already processed in their rewritten form.
Imports Microsoft.Win32
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Controls

Partial Public Class ComponentData
    Inherits System.Windows.Window

#Region "Cylinjob"

    ''' <summary>
    ''' Export entry point; it alone requires all seven boxes to be filled before any numeric check
    ''' runs. Any exception from the checks, the settings save or CreateItem is caught below and
    ''' shown with this handler's name as the caption instead of propagating.
    ''' </summary>
    Private Sub TbCyl_Export_Click(sender As Object, e As RoutedEventArgs) Handles TbCyl_Export.Click
        ' In VB a String compared with = Nothing is also true for an empty string, so the combined
        ' test below catches boxes left blank as well as null text.
        Try
            'Prüfung der Eingabewerte:


            If TbCyl_TB_DShank.Text = Nothing Or TbCyl_TB_DSphere.Text = Nothing Or TbCyl_TB_DZyl.Text = Nothing Or
               TbCyl_TB_HCone.Text = Nothing Or TbCyl_TB_HShank.Text = Nothing Or TbCyl_TB_HZyl.Text = Nothing Or
               TbCyl_TB_ProbeLenght.Text = Nothing Then
                MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If

            ' Each field goes through the same steps in this order: IsNumeric, CDbl greater than
            ' zero, then comma to dot. The first two parse the text as typed with the current
            ' culture. The replacement matters for Val, which always uses the dot as decimal
            ' separator and stops at the first comma, so "12,5" would read as 12 while "12.5"
            ' reads as 12.5.
            If Not IsNumeric(TbCyl_TB_DZyl.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            ' Zero is rejected along with negative values. The CDbl conversion is guarded by the
            ' IsNumeric check just above on the same text.
            If CDbl(TbCyl_TB_DZyl.Text) <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            ' Writing the converted text back into the box means the user sees the dot form and
            ' later handlers read it already converted.
            If TbCyl_TB_DZyl.Text.Contains(",") Then
                TbCyl_TB_DZyl.Text = Replace(TbCyl_TB_DZyl.Text, ",", ".")
            End If


            If Not IsNumeric(TbCyl_TB_HZyl.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If CDbl(TbCyl_TB_HZyl.Text) <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbCyl_TB_HZyl.Text.Contains(",") Then
                TbCyl_TB_HZyl.Text = Replace(TbCyl_TB_HZyl.Text, ",", ".")
            End If


            If Not IsNumeric(TbCyl_TB_HCone.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If CDbl(TbCyl_TB_HCone.Text) <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbCyl_TB_HCone.Text.Contains(",") Then
                TbCyl_TB_HCone.Text = Replace(TbCyl_TB_HCone.Text, ",", ".")
            End If


            If Not IsNumeric(TbCyl_TB_DShank.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbCyl_TB_DShank.Text.Contains(",") Then
                TbCyl_TB_DShank.Text = Replace(TbCyl_TB_DShank.Text, ",", ".")
            End If
            If CDbl(TbCyl_TB_DShank.Text) <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbCyl_TB_DShank.Text.Contains(",") Then
                TbCyl_TB_DShank.Text = Replace(TbCyl_TB_DShank.Text, ",", ".")
            End If


            If Not IsNumeric(TbCyl_TB_HShank.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If CDbl(TbCyl_TB_HShank.Text) <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbCyl_TB_HShank.Text.Contains(",") Then
                TbCyl_TB_HShank.Text = Replace(TbCyl_TB_HShank.Text, ",", ".")
            End If


            ' DSphere must be positive on every path; in the HZyl handler it is the smallest
            ' allowed gap between the summed heights and the probe length.
            If Not IsNumeric(TbCyl_TB_DSphere.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If CDbl(TbCyl_TB_DSphere.Text) <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbCyl_TB_DSphere.Text.Contains(",") Then
                TbCyl_TB_DSphere.Text = Replace(TbCyl_TB_DSphere.Text, ",", ".")
            End If

            If Not IsNumeric(TbCyl_TB_ProbeLenght.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If CDbl(TbCyl_TB_ProbeLenght.Text) <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbCyl_TB_ProbeLenght.Text.Contains(",") Then
                TbCyl_TB_ProbeLenght.Text = Replace(TbCyl_TB_ProbeLenght.Text, ",", ".")
            End If


            ' Val reads the dot-normalized text without regard to culture. Save writes the value
            ' to disk before CreateItem runs, so the stored length persists even if CreateItem
            ' then throws.
            My.Settings.ProbeLenght = Val(TbCyl_TB_ProbeLenght.Text)
            My.Settings.Save()

            ' Reached only when all seven fields have passed and been normalized.
            CreateItem()

        Catch ex As Exception
            ' The error is reported, not rethrown. A failure inside CreateItem therefore leaves
            ' the already saved probe length in place.
            MessageBox.Show(ex.Message, "Error in Sub TbCyl_Export_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fires on every key press in the DZyl box but acts only on Enter. It revalidates all seven
    ''' fields, not just its own, so an invalid value in any other box stops it with the same
    ''' messages before any Vrml call. Unlike the HZyl handler, it neither recomputes nor saves the
    ''' probe length.
    ''' </summary>
    Private Sub TbCyl_TB_DZyl_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbCyl_TB_DZyl.KeyDown
        Try
            If e.Key = Key.Enter Then
                ' Only this box is tested for emptiness. An empty box elsewhere reaches IsNumeric,
                ' which rejects an empty string, so the user sees the numeric-value message rather
                ' than the missing-values one.
                If Not TbCyl_TB_DZyl.Text = "" Then


                    If Not IsNumeric(TbCyl_TB_DZyl.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbCyl_TB_DZyl.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_DZyl.Text.Contains(",") Then
                        TbCyl_TB_DZyl.Text = Replace(TbCyl_TB_DZyl.Text, ",", ".")
                    End If


                    ' If a later field fails, earlier fields have already been rewritten with
                    ' dots, and that partial normalization stays visible in the window.
                    If Not IsNumeric(TbCyl_TB_HZyl.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbCyl_TB_HZyl.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HZyl.Text.Contains(",") Then
                        TbCyl_TB_HZyl.Text = Replace(TbCyl_TB_HZyl.Text, ",", ".")
                    End If


                    If Not IsNumeric(TbCyl_TB_HCone.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbCyl_TB_HCone.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HCone.Text.Contains(",") Then
                        TbCyl_TB_HCone.Text = Replace(TbCyl_TB_HCone.Text, ",", ".")
                    End If


                    If Not IsNumeric(TbCyl_TB_DShank.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_DShank.Text.Contains(",") Then
                        TbCyl_TB_DShank.Text = Replace(TbCyl_TB_DShank.Text, ",", ".")
                    End If
                    If CDbl(TbCyl_TB_DShank.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_DShank.Text.Contains(",") Then
                        TbCyl_TB_DShank.Text = Replace(TbCyl_TB_DShank.Text, ",", ".")
                    End If


                    If Not IsNumeric(TbCyl_TB_HShank.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbCyl_TB_HShank.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HShank.Text.Contains(",") Then
                        TbCyl_TB_HShank.Text = Replace(TbCyl_TB_HShank.Text, ",", ".")
                    End If


                    If Not IsNumeric(TbCyl_TB_DSphere.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbCyl_TB_DSphere.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_DSphere.Text.Contains(",") Then
                        TbCyl_TB_DSphere.Text = Replace(TbCyl_TB_DSphere.Text, ",", ".")
                    End If

                    If Not IsNumeric(TbCyl_TB_ProbeLenght.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbCyl_TB_ProbeLenght.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_ProbeLenght.Text.Contains(",") Then
                        TbCyl_TB_ProbeLenght.Text = Replace(TbCyl_TB_ProbeLenght.Text, ",", ".")
                    End If


                    ' Runs only when all seven fields pass. The three routines are always called
                    ' in this order, and no setting is written on this path.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            ' Any exception ends the handler after whatever box text was already rewritten.
            MessageBox.Show(ex.Message, "Error in Sub TbCyl_TB_DZyl_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' On Enter in the HZyl box, this handler applies the same seven-field validation as the DZyl
    ''' handler. It then recalculates the probe length so it is never shorter than the three heights
    ''' plus DSphere, writes the result into the ProbeLenght box, saves it to settings and calls the
    ''' three Vrml routines.
    ''' </summary>
    Private Sub TbCyl_TB_HZyl_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbCyl_TB_HZyl.KeyDown
        Try
            ' delta is the room left between the entered probe length and the summed heights; it
            ' can be negative.
            Dim delta As Double
            ' total starts as the sum of the HZyl, HCone and HShank values and ends as the probe
            ' length to show.
            Dim total As Double
            If e.Key = Key.Enter Then
                ' As in the DZyl handler, only this box is tested for emptiness. Other empty boxes
                ' are rejected by IsNumeric.
                If Not TbCyl_TB_HZyl.Text = "" Then
                    If Not IsNumeric(TbCyl_TB_DZyl.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbCyl_TB_DZyl.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_DZyl.Text.Contains(",") Then
                        TbCyl_TB_DZyl.Text = Replace(TbCyl_TB_DZyl.Text, ",", ".")
                    End If


                    If Not IsNumeric(TbCyl_TB_HZyl.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbCyl_TB_HZyl.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HZyl.Text.Contains(",") Then
                        TbCyl_TB_HZyl.Text = Replace(TbCyl_TB_HZyl.Text, ",", ".")
                    End If


                    If Not IsNumeric(TbCyl_TB_HCone.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbCyl_TB_HCone.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HCone.Text.Contains(",") Then
                        TbCyl_TB_HCone.Text = Replace(TbCyl_TB_HCone.Text, ",", ".")
                    End If


                    If Not IsNumeric(TbCyl_TB_DShank.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_DShank.Text.Contains(",") Then
                        TbCyl_TB_DShank.Text = Replace(TbCyl_TB_DShank.Text, ",", ".")
                    End If
                    If CDbl(TbCyl_TB_DShank.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_DShank.Text.Contains(",") Then
                        TbCyl_TB_DShank.Text = Replace(TbCyl_TB_DShank.Text, ",", ".")
                    End If


                    If Not IsNumeric(TbCyl_TB_HShank.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbCyl_TB_HShank.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HShank.Text.Contains(",") Then
                        TbCyl_TB_HShank.Text = Replace(TbCyl_TB_HShank.Text, ",", ".")
                    End If


                    ' A positive DSphere is needed because it becomes the minimum gap added to the
                    ' heights in the recalculation below.
                    If Not IsNumeric(TbCyl_TB_DSphere.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbCyl_TB_DSphere.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_DSphere.Text.Contains(",") Then
                        TbCyl_TB_DSphere.Text = Replace(TbCyl_TB_DSphere.Text, ",", ".")
                    End If

                    ' The probe length is validated like the other fields, even though the
                    ' recalculation below may overwrite it.
                    If Not IsNumeric(TbCyl_TB_ProbeLenght.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbCyl_TB_ProbeLenght.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_ProbeLenght.Text.Contains(",") Then
                        TbCyl_TB_ProbeLenght.Text = Replace(TbCyl_TB_ProbeLenght.Text, ",", ".")
                    End If

                    'Neue Berechnung der ProbeLänge:
                    total = Val(TbCyl_TB_HZyl.Text) + Val(TbCyl_TB_HCone.Text) + Val(TbCyl_TB_HShank.Text)
                    ' Worked example: heights 20, 5 and 30 give a total of 55. An entered length
                    ' of 70 gives delta 15, and an entered length of 50 gives delta -5.
                    delta = Val(TbCyl_TB_ProbeLenght.Text) - total
                    ' If the room is at least DSphere, the entered length is kept, because total +
                    ' delta equals the entered length again. With 70 and a DSphere of 4, total
                    ' becomes 70 and the box is rewritten as 70.
                    If delta >= Val(TbCyl_TB_DSphere.Text) Then
                        total = total + delta
                        ' After the addition, total equals the entered length, so the first
                        ' comparison normally holds and the box is rewritten from total.
                        If total >= Val(TbCyl_TB_ProbeLenght.Text) Or Val(TbCyl_TB_HZyl.Text) >= Val(TbCyl_TB_ProbeLenght.Text) Then
                            TbCyl_TB_ProbeLenght.Text = total.ToString
                        End If
                    End If
                    ' The two If blocks are mutually exclusive because the first never changes
                    ' delta. With less room than DSphere, the length is raised to the heights plus
                    ' DSphere: heights of 55, DSphere 4 and an entered 50 give delta -5, so the
                    ' box becomes 59.
                    If delta < Val(TbCyl_TB_DSphere.Text) Then
                        delta = Val(TbCyl_TB_DSphere.Text)
                        total = total + delta
                        TbCyl_TB_ProbeLenght.Text = total.ToString
                    End If


                    ' The saved value is read back from the box, so it holds the recomputed length
                    ' rather than what the user typed.
                    My.Settings.ProbeLenght = Val(TbCyl_TB_ProbeLenght.Text)
                    My.Settings.Save()

                    ' The three routines are called only after the settings are saved, in the same
                    ' order as in the DZyl handler.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            ' Any exception ends here. Box text and settings already changed in this call stay as
            ' they are.
            MessageBox.Show(ex.Message, "Error in Sub TbCyl_TB_HZyl_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

#End Region

End Class
