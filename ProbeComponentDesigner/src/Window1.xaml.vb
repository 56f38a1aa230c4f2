' Validates the six probe-geometry text boxes of the ComponentData window and, once every value is
' a positive number, either rebuilds the VRML preview or exports the component. Three handlers
' share the same sequence for each field: reject text that is not numeric, reject values at or
' below zero, then rewrite any comma in the box as a point. This leaves the text boxes holding the
' normalized values before VrmlBasic, VrmlProbe, VrmlUpdate or CreateItem is called. The Update
' and Export buttons also reject empty fields and store the probe length in My.Settings before
' handing off, while Enter in the DZyl box rebuilds the preview without saving. Each handler
' catches any exception and shows it in a message box instead of letting it propagate.
Imports System.Windows

Partial Public Class ComponentData
    Inherits System.Windows.Window

    ''' <summary>
    ''' Runs when the Update button is clicked. Each field is checked and normalized in turn, and
    ''' the first failing check shows a German message and leaves the handler. Commas are replaced
    ''' as each field passes, so a failure on a later field leaves the earlier boxes already
    ''' rewritten.
    ''' </summary>
    Private Sub TbSphere_Update_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbSphere_Update.Click
        Try
            ' Comparing a String with Nothing in VB treats Nothing as an empty string, so this
            ' catches empty boxes. A box holding only spaces passes here and is rejected by the
            ' IsNumeric check instead. Or evaluates every operand, which only costs six property
            ' reads.
            If TbSphere_TB_DShank.Text = Nothing Or TbSphere_TB_DSphere.Text = Nothing Or
                TbSphere_TB_DZyl.Text = Nothing Or TbSphere_TB_HCone.Text = Nothing Or
                TbSphere_TB_HZyl.Text = Nothing Or TbSphere_TB_ProbeLenght.Text = Nothing Then
                MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            ' The order IsNumeric, then <= 0, then comma replacement matters. The comparison
            ' implicitly converts the String to Double, and that conversion throws for text that
            ' is not numeric, so IsNumeric must screen the text first.
            If Not IsNumeric(TbSphere_TB_DZyl.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            ' Zero and negative values are both rejected, so 0 and -3 stop here and 5 passes on.
            ' The message is the same for either case.
            If TbSphere_TB_DZyl.Text <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            ' A comma is rewritten as a point inside the box only after the value has passed both
            ' checks, so 2,5 becomes 2.5. The user sees the changed text even if a later field
            ' then fails.
            If TbSphere_TB_DZyl.Text.Contains(",") Then
                TbSphere_TB_DZyl.Text = Replace(TbSphere_TB_DZyl.Text, ",", ".")
            End If
            ' The same three-step block repeats for HZyl, HCone, DShank, DSphere and ProbeLenght,
            ' in that order. The messages do not name the field, so the user gets no hint which
            ' box failed; only the first failing field in this sequence is reported.
            If Not IsNumeric(TbSphere_TB_HZyl.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_HZyl.Text <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_HZyl.Text.Contains(",") Then
                TbSphere_TB_HZyl.Text = Replace(TbSphere_TB_HZyl.Text, ",", ".")
            End If
            If Not IsNumeric(TbSphere_TB_HCone.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_HCone.Text <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_HCone.Text.Contains(",") Then
                TbSphere_TB_HCone.Text = Replace(TbSphere_TB_HCone.Text, ",", ".")
            End If
            If Not IsNumeric(TbSphere_TB_DShank.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_DShank.Text <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_DShank.Text.Contains(",") Then
                TbSphere_TB_DShank.Text = Replace(TbSphere_TB_DShank.Text, ",", ".")
            End If
            If Not IsNumeric(TbSphere_TB_DSphere.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_DSphere.Text <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_DSphere.Text.Contains(",") Then
                TbSphere_TB_DSphere.Text = Replace(TbSphere_TB_DSphere.Text, ",", ".")
            End If
            ' ProbeLenght is validated last and is the only value this handler stores, so reaching
            ' the save below means all six fields passed.
            If Not IsNumeric(TbSphere_TB_ProbeLenght.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_ProbeLenght.Text <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_ProbeLenght.Text.Contains(",") Then
                TbSphere_TB_ProbeLenght.Text = Replace(TbSphere_TB_ProbeLenght.Text, ",", ".")
            End If
            ' The point-form text is parsed under the invariant culture. The length is saved
            ' before the preview is rebuilt, so an exception in the rebuild still leaves the new
            ' length stored.
            My.Settings.ProbeLenght = Double.Parse(TbSphere_TB_ProbeLenght.Text, System.Globalization.CultureInfo.InvariantCulture)
            ' Save writes the user settings to disk, so the stored probe length survives a restart
            ' of the application.
            My.Settings.Save()
            ' The three preview calls run in this fixed order and only after every field has been
            ' validated and normalized. None of them is reached if any check failed.
            VrmlBasic()
            VrmlProbe()
            VrmlUpdate()
        Catch ex As Exception
            ' Any exception from parsing, saving or the preview rebuild is shown here, and the
            ' handler then returns normally. Text boxes already rewritten from comma to point keep
            ' their new text.
            MessageBox.Show(ex.Message, "Error in Sub TbSphere_BtnZyl_Update_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same validation as the Update button, then stores the probe length and calls
    ''' CreateItem instead of rebuilding the preview.
    ''' </summary>
    Private Sub TbSphere_Export_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbSphere_Export.Click
        Try
            ' The same empty-field gate as the Update handler, applied before any numeric test so
            ' an empty box gets the missing-value message rather than the non-numeric one.
            If TbSphere_TB_DShank.Text = Nothing Or TbSphere_TB_DSphere.Text = Nothing Or
                TbSphere_TB_DZyl.Text = Nothing Or TbSphere_TB_HCone.Text = Nothing Or
                TbSphere_TB_HZyl.Text = Nothing Or TbSphere_TB_ProbeLenght.Text = Nothing Then
                MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If Not IsNumeric(TbSphere_TB_DZyl.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_DZyl.Text <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_DZyl.Text.Contains(",") Then
                TbSphere_TB_DZyl.Text = Replace(TbSphere_TB_DZyl.Text, ",", ".")
            End If
            If Not IsNumeric(TbSphere_TB_HZyl.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_HZyl.Text <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_HZyl.Text.Contains(",") Then
                TbSphere_TB_HZyl.Text = Replace(TbSphere_TB_HZyl.Text, ",", ".")
            End If
            If Not IsNumeric(TbSphere_TB_HCone.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_HCone.Text <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_HCone.Text.Contains(",") Then
                TbSphere_TB_HCone.Text = Replace(TbSphere_TB_HCone.Text, ",", ".")
            End If
            If Not IsNumeric(TbSphere_TB_DShank.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_DShank.Text <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_DShank.Text.Contains(",") Then
                TbSphere_TB_DShank.Text = Replace(TbSphere_TB_DShank.Text, ",", ".")
            End If
            If Not IsNumeric(TbSphere_TB_DSphere.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_DSphere.Text <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_DSphere.Text.Contains(",") Then
                TbSphere_TB_DSphere.Text = Replace(TbSphere_TB_DSphere.Text, ",", ".")
            End If
            If Not IsNumeric(TbSphere_TB_ProbeLenght.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_ProbeLenght.Text <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbSphere_TB_ProbeLenght.Text.Contains(",") Then
                TbSphere_TB_ProbeLenght.Text = Replace(TbSphere_TB_ProbeLenght.Text, ",", ".")
            End If
            ' The point-form text is converted with CDbl and saved before CreateItem runs, so the
            ' new length is stored even if the export then throws.
            My.Settings.ProbeLenght = CDbl(TbSphere_TB_ProbeLenght.Text)
            My.Settings.Save()
            ' CreateItem is reached only when all six fields passed. A failure inside it is
            ' reported by the catch below, with the export handler's name in the title.
            CreateItem()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbSphere_Export_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Handles key presses in the DZyl box only. Every key other than Enter falls through
    ''' untouched, so normal typing is unaffected.
    ''' </summary>
    Private Sub TbSphere_TB_DZyl_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbSphere_TB_DZyl.KeyDown
        Try
            If e.Key = System.Windows.Input.Key.Enter Then
                ' An empty DZyl box ends the handler silently, without a message. The button
                ' handlers instead report empty fields.
                If TbSphere_TB_DZyl.Text = "" Then
                    Exit Sub
                Else
                    If Not IsNumeric(TbSphere_TB_DZyl.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbSphere_TB_DZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbSphere_TB_DZyl.Text.Contains(",") Then
                        TbSphere_TB_DZyl.Text = Replace(TbSphere_TB_DZyl.Text, ",", ".")
                    End If
                    ' The other five boxes have no separate empty check in this handler. An empty
                    ' one fails IsNumeric and gets the non-numeric message instead of the
                    ' missing-value one.
                    If Not IsNumeric(TbSphere_TB_HZyl.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbSphere_TB_HZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbSphere_TB_HZyl.Text.Contains(",") Then
                        TbSphere_TB_HZyl.Text = Replace(TbSphere_TB_HZyl.Text, ",", ".")
                    End If
                    If Not IsNumeric(TbSphere_TB_HCone.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbSphere_TB_HCone.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbSphere_TB_HCone.Text.Contains(",") Then
                        TbSphere_TB_HCone.Text = Replace(TbSphere_TB_HCone.Text, ",", ".")
                    End If
                    If Not IsNumeric(TbSphere_TB_DShank.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbSphere_TB_DShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbSphere_TB_DShank.Text.Contains(",") Then
                        TbSphere_TB_DShank.Text = Replace(TbSphere_TB_DShank.Text, ",", ".")
                    End If
                    If Not IsNumeric(TbSphere_TB_DSphere.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbSphere_TB_DSphere.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbSphere_TB_DSphere.Text.Contains(",") Then
                        TbSphere_TB_DSphere.Text = Replace(TbSphere_TB_DSphere.Text, ",", ".")
                    End If
                    If Not IsNumeric(TbSphere_TB_ProbeLenght.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbSphere_TB_ProbeLenght.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbSphere_TB_ProbeLenght.Text.Contains(",") Then
                        TbSphere_TB_ProbeLenght.Text = Replace(TbSphere_TB_ProbeLenght.Text, ",", ".")
                    End If
                    ' Unlike the Update button, Enter rebuilds the preview without writing
                    ' ProbeLenght to My.Settings, so the stored length keeps its previous value.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            ' Exceptions from the checks or the preview rebuild are shown with this handler's name
            ' in the title. Boxes already rewritten keep their point-form text.
            MessageBox.Show(ex.Message, "Error in Sub TbSphere_TB_DZyl_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub
End Class
