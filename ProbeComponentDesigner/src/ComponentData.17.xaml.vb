' Handles the Enter key in the cone-height box of the ComponentData window. It checks the geometry
' fields that the selected probe variant needs: four fields when RB_V1Disk is checked, otherwise
' all nine disk fields. Each field goes through the same steps: it must not be empty, must be
' numeric under the current culture and must be greater than zero, and then any comma in it is
' turned into a period inside the text box itself. Only when every field passes is the probe
' length parsed with the invariant culture, stored in My.Settings and saved. After that VrmlBasic,
' VrmlProbe and VrmlUpdate run in that order, and any exception along the way is shown in an error
' box.
Imports System
Imports System.IO 'Für Zugriff auf Dateien und Ordner
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Media.Animation
Imports System.Windows.Controls
Imports System.Text.RegularExpressions 'Für Aufteilen von Zeichenfolgen
Imports Microsoft.Win32 '32-Register Bibliothek
Imports System.Globalization 'Für Punkt oder Kommatrennung in Textbox
Partial Public Class ComponentData
    Inherits System.Windows.Window

    ''' <summary>
    ''' Runs on every key press in the box but acts only on Enter, so other keys cause no checks and
    ''' no side effects. Checking stops at the first field that fails, with an information message.
    ''' Fields checked before that one have already been rewritten with periods and stay that way.
    ''' </summary>
    Private Sub TbDisk_TB_HCone_KeyDown(sender As System.Object, e As System.Windows.Input.KeyEventArgs) Handles TbDisk_TB_HCone.KeyDown
        Try
            If e.Key = Key.Enter Then
                ' IsChecked is a nullable Boolean. If the radio button is indeterminate, comparing
                ' it with True gives Nothing, which If treats as False, so the nine-field branch
                ' runs.
                If RB_V1Disk.IsChecked = True Then

                    ' In VB, comparing a String with Nothing also matches the empty string, so a
                    ' blank box counts as missing here.
                    If TbDisk_TB_DShank.Text = Nothing Or TbDisk_TB_DDisk.Text = Nothing Or TbDisk_TB_HDisk.Text = Nothing Or TbDisk_TB_ProbeLenght.Text = Nothing Then
                        System.Windows.MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If

                    ' IsNumeric must run before CDbl so that non-numeric text gets a message
                    ' instead of a conversion exception.
                    If IsNumeric(TbDisk_TB_DShank.Text) = False Then
                        System.Windows.MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' Zero is rejected along with negative values, so every accepted value is
                    ' strictly greater than 0. CDbl parses with the current culture, so under a
                    ' comma-decimal culture "12,5" is read as 12.5 and passes.
                    If CDbl(TbDisk_TB_DShank.Text) <= 0 Then
                        System.Windows.MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' The comma is replaced only after the value has passed its checks, so "12,5"
                    ' becomes "12.5" in the box the user sees. The period form is what the
                    ' invariant-culture parse of the probe length further down expects.
                    If TbDisk_TB_DShank.Text.Contains(",") Then
                        TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                    End If


                    If IsNumeric(TbDisk_TB_DDisk.Text) = False Then
                        System.Windows.MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_DDisk.Text) <= 0 Then
                        System.Windows.MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DDisk.Text.Contains(",") Then
                        TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")
                    End If


                    If IsNumeric(TbDisk_TB_HDisk.Text) = False Then
                        System.Windows.MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_HDisk.Text) <= 0 Then
                        System.Windows.MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HDisk.Text.Contains(",") Then
                        TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")
                    End If


                    If IsNumeric(TbDisk_TB_ProbeLenght.Text) = False Then
                        System.Windows.MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_ProbeLenght.Text) <= 0 Then
                        System.Windows.MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_ProbeLenght.Text.Contains(",") Then
                        TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                    End If

                Else

                    ' Second variant: the cone, force and cylinder dimensions are required as well
                    ' as disk, shank and length. The HCone box that raised this event is checked
                    ' like any other field.
                    If TbDisk_TB_DDisk.Text = Nothing Or TbDisk_TB_DForce.Text = Nothing Or TbDisk_TB_DShank.Text = Nothing Or TbDisk_TB_DZyl.Text = Nothing Or TbDisk_TB_HCone.Text = Nothing Or TbDisk_TB_HDisk.Text = Nothing Or TbDisk_TB_HForce.Text = Nothing Or TbDisk_TB_HZyl.Text = Nothing Or TbDisk_TB_ProbeLenght.Text = Nothing Then
                        System.Windows.MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If

                    ' Each block below follows the same numeric, positive, comma-to-period
                    ' sequence as the first branch, in a fixed field order. The first invalid
                    ' field in that order decides which message the user sees and which boxes have
                    ' already been rewritten.
                    If IsNumeric(TbDisk_TB_DDisk.Text) = False Then
                        System.Windows.MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_DDisk.Text) <= 0 Then
                        System.Windows.MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DDisk.Text.Contains(",") Then
                        TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")
                    End If


                    If IsNumeric(TbDisk_TB_DForce.Text) = False Then
                        System.Windows.MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_DForce.Text) <= 0 Then
                        System.Windows.MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DForce.Text.Contains(",") Then
                        TbDisk_TB_DForce.Text = Replace(TbDisk_TB_DForce.Text, ",", ".")
                    End If


                    If IsNumeric(TbDisk_TB_DShank.Text) = False Then
                        System.Windows.MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_DShank.Text) <= 0 Then
                        System.Windows.MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DShank.Text.Contains(",") Then
                        TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                    End If


                    If IsNumeric(TbDisk_TB_DZyl.Text) = False Then
                        System.Windows.MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_DZyl.Text) <= 0 Then
                        System.Windows.MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DZyl.Text.Contains(",") Then
                        TbDisk_TB_DZyl.Text = Replace(TbDisk_TB_DZyl.Text, ",", ".")
                    End If


                    If IsNumeric(TbDisk_TB_HCone.Text) = False Then
                        System.Windows.MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_HCone.Text) <= 0 Then
                        System.Windows.MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HCone.Text.Contains(",") Then
                        TbDisk_TB_HCone.Text = Replace(TbDisk_TB_HCone.Text, ",", ".")
                    End If


                    If IsNumeric(TbDisk_TB_HDisk.Text) = False Then
                        System.Windows.MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_HDisk.Text) <= 0 Then
                        System.Windows.MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HDisk.Text.Contains(",") Then
                        TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")
                    End If


                    If IsNumeric(TbDisk_TB_HForce.Text) = False Then
                        System.Windows.MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_HForce.Text) <= 0 Then
                        System.Windows.MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HForce.Text.Contains(",") Then
                        TbDisk_TB_HForce.Text = Replace(TbDisk_TB_HForce.Text, ",", ".")
                    End If


                    If IsNumeric(TbDisk_TB_HZyl.Text) = False Then
                        System.Windows.MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbDisk_TB_HZyl.Text) <= 0 Then
                        System.Windows.MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HZyl.Text.Contains(",") Then
                        TbDisk_TB_HZyl.Text = Replace(TbDisk_TB_HZyl.Text, ",", ".")
                    End If


                    ' In both branches the probe length is checked last, because it is the only
                    ' value this handler turns into a number and passes on to the shared save
                    ' step.
                    If IsNumeric(TbDisk_TB_ProbeLenght.Text) = False Then
                        System.Windows.MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_ProbeLenght.Text.Contains(",") Then
                        TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                    End If
                    If CDbl(TbDisk_TB_ProbeLenght.Text) <= 0 Then
                        System.Windows.MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_ProbeLenght.Text.Contains(",") Then
                        TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                    End If
                End If
                ' Only the probe length is stored; the other fields stay as text in their boxes.
                ' The invariant-culture parse depends on the earlier comma replacement: "120,5"
                ' has become "120.5" and gives 120.5 whatever the UI culture is.
                My.Settings.ProbeLenght = Double.Parse(TbDisk_TB_ProbeLenght.Text, CultureInfo.InvariantCulture)
                ' Saving happens before the three routines run, so the new length is already
                ' written even if one of them throws.
                My.Settings.Save()
                ' The three routines always run in this fixed order once the settings are saved.
                ' An exception in any of them skips the rest and goes to the Catch below.
                VrmlBasic()
                VrmlProbe()
                VrmlUpdate()
            End If
        Catch ex As Exception
            ' Any failure, whether from parsing, saving or the three routines, is shown with its
            ' message, and the handler's name is the caption. Nothing is rolled back, so the
            ' rewritten text boxes and any saved setting remain.
            System.Windows.MessageBox.Show(ex.Message, "Error in Sub TbDisk_TB_HCone_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub
End Class
