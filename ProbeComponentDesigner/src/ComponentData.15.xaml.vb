' Validates the dimension inputs on the disk tab when its export button is clicked, then stores
' the probe length and calls CreateItem. The radio button RB_V1Disk chooses between checking four
' fields (shank and disk diameters, disk height, probe length) and checking nine, which adds the
' force, cylinder and cone fields. Each field goes through the same steps in order: an emptiness
' test, a numeric test and a test that it is above zero, and then its commas are rewritten as
' dots. The first failing field shows a German message and returns. Only when every field passes
' are the setting saved and CreateItem called.
Imports System.Security.Permissions
Imports System.Runtime.InteropServices.Marshal
Imports AxblaxxunCC3DLib
Imports System.Runtime.InteropServices
Imports System.Windows
Imports System.Windows.Markup
Imports System.Windows.Interop
Imports System.Windows.Forms.Integration

Partial Public Class ComponentData
    Inherits System.Windows.Window

#Region "Export V1"

#Region "Tabitem Disk"
    ''' <summary>
    ''' Every failing check returns early, so My.Settings and CreateItem are reached only after
    ''' every field of the chosen variant has passed.
    ''' </summary>
    Private Sub TbDisk_Export_Click(sender As Object, e As RoutedEventArgs) Handles TbDisk_Export.Click
        ' The catch below also covers conversion failures in the string-to-number comparisons and
        ' the final parse, so an odd input ends in an error box rather than an unhandled
        ' exception.
        Try
            ' Checked branch validates only the four fields of the simple disk shape; any other
            ' state, including an unset radio button, takes the nine-field branch below.
            If RB_V1Disk.IsChecked = True Then

                ' In VB an empty string equals Nothing, so this catches blank boxes. Or evaluates
                ' all four tests, but that is harmless here because reading Text has no side
                ' effects.
                If TbDisk_TB_DShank.Text = Nothing Or TbDisk_TB_DDisk.Text = Nothing Or TbDisk_TB_HDisk.Text = Nothing Or TbDisk_TB_ProbeLenght.Text = Nothing Then
                    MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If

                ' IsNumeric and the <= 0 comparison below convert the raw text using the current
                ' culture. For that reason they run before the comma is replaced.
                If IsNumeric(TbDisk_TB_DShank.Text) = False Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                ' The string is converted implicitly to a number for this comparison, so "0", "-3"
                ' and "0,0" are all rejected.
                If TbDisk_TB_DShank.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                ' Rewrites the box in place. For example, "2,5" becomes "2.5", which the
                ' invariant-culture parse used for the probe length accepts as 2.5. If a later
                ' field fails, boxes already rewritten keep their dotted text.
                If TbDisk_TB_DShank.Text.Contains(",") Then
                    TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                End If

                ' The same three-step pattern (numeric, positive, comma to dot) repeats for each
                ' remaining field in this branch.
                If IsNumeric(TbDisk_TB_DDisk.Text) = False Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_DDisk.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_DDisk.Text.Contains(",") Then
                    TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")
                End If

                If IsNumeric(TbDisk_TB_HDisk.Text) = False Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_HDisk.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_HDisk.Text.Contains(",") Then
                    TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")
                End If

                ' Probe length is validated last here, and it is the only value that this method
                ' parses and saves itself.
                If IsNumeric(TbDisk_TB_ProbeLenght.Text) = False Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_ProbeLenght.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_ProbeLenght.Text.Contains(",") Then
                    TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                End If
            Else

                ' The nine-field variant requires every box on the tab, including the force,
                ' cylinder and cone dimensions that the four-field branch ignores.
                If TbDisk_TB_DDisk.Text = Nothing Or TbDisk_TB_DForce.Text = Nothing Or TbDisk_TB_DShank.Text = Nothing Or TbDisk_TB_DZyl.Text = Nothing Or TbDisk_TB_HCone.Text = Nothing Or TbDisk_TB_HDisk.Text = Nothing Or TbDisk_TB_HForce.Text = Nothing Or TbDisk_TB_HZyl.Text = Nothing Or TbDisk_TB_ProbeLenght.Text = Nothing Then
                    MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                ' The fields are checked in a fixed order, so the message always concerns the
                ' first invalid field in that order, although the text does not name the field.
                If IsNumeric(TbDisk_TB_DDisk.Text) = False Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_DDisk.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_DDisk.Text.Contains(",") Then
                    TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")
                End If

                If IsNumeric(TbDisk_TB_DForce.Text) = False Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_DForce.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_DForce.Text.Contains(",") Then
                    TbDisk_TB_DForce.Text = Replace(TbDisk_TB_DForce.Text, ",", ".")
                End If

                If IsNumeric(TbDisk_TB_DShank.Text) = False Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_DShank.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_DShank.Text.Contains(",") Then
                    TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                End If

                If IsNumeric(TbDisk_TB_DZyl.Text) = False Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_DZyl.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_DZyl.Text.Contains(",") Then
                    TbDisk_TB_DZyl.Text = Replace(TbDisk_TB_DZyl.Text, ",", ".")
                End If

                If IsNumeric(TbDisk_TB_HCone.Text) = False Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_HCone.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_HCone.Text.Contains(",") Then
                    TbDisk_TB_HCone.Text = Replace(TbDisk_TB_HCone.Text, ",", ".")
                End If

                If IsNumeric(TbDisk_TB_HDisk.Text) = False Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_HDisk.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_HDisk.Text.Contains(",") Then
                    TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")
                End If

                If IsNumeric(TbDisk_TB_HForce.Text) = False Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_HForce.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_HForce.Text.Contains(",") Then
                    TbDisk_TB_HForce.Text = Replace(TbDisk_TB_HForce.Text, ",", ".")
                End If

                If IsNumeric(TbDisk_TB_HZyl.Text) = False Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_HZyl.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_HZyl.Text.Contains(",") Then
                    TbDisk_TB_HZyl.Text = Replace(TbDisk_TB_HZyl.Text, ",", ".")
                End If

                ' In this branch the probe length's comma replacement runs before the positivity
                ' check, so the comparison below sees the dotted text rather than the raw input.
                If IsNumeric(TbDisk_TB_ProbeLenght.Text) = False Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_ProbeLenght.Text.Contains(",") Then
                    TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                End If

                ' The comparison converts the already rewritten text, so the result of an input
                ' such as "0,5" depends on how the current culture reads "0.5".
                If TbDisk_TB_ProbeLenght.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Return
                End If
                If TbDisk_TB_ProbeLenght.Text.Contains(",") Then
                    TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                End If
            End If

            ' Both branches end with probe length in dot form, so parsing with InvariantCulture
            ' reads "12.5" as 12.5 whatever the machine culture is. A value that still fails to
            ' parse ends in the catch below.
            My.Settings.ProbeLenght = Double.Parse(TbDisk_TB_ProbeLenght.Text, System.Globalization.CultureInfo.InvariantCulture)
            ' Save persists the value, so it outlives this session; it is written before
            ' CreateItem runs, so a failure inside CreateItem does not undo it.
            My.Settings.Save()

            ' CreateItem is reached only after all validation passes, and it runs with the
            ' normalised texts now held in the boxes.
            CreateItem()
        Catch ex As Exception
            ' Any exception from parsing, saving or CreateItem lands here and is shown with its
            ' message, naming this handler in the caption.
            MessageBox.Show(ex.Message, "Error in Sub TbDisk_Export_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

#End Region

#End Region

End Class
