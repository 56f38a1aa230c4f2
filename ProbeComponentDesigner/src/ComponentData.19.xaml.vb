' Validates the disk probe's dimension boxes when Enter is pressed in the disk-diameter box, then
' stores the probe length and calls VrmlBasic, VrmlProbe and VrmlUpdate. The radio button
' RB_V1Disk decides which boxes are required: four when it is checked, nine otherwise. Each
' required box goes through the same sequence of an empty test, a numeric test, a sign test and a
' comma-to-point swap. The first failing test shows a message and ends the handler, so nothing is
' saved and none of the three routines runs until every required box passes. Any exception raised
' along the way is caught and shown in a message box instead of leaving the handler.
Imports System.Windows
Imports System.Windows.Input
Partial Public Class ComponentData
    Inherits System.Windows.Window

    ''' <summary>
    ''' The handler is wired only to the KeyDown event of TbDisk_TB_DDisk and acts only on Enter.
    ''' Other keys fall through without any effect, and e.Handled is never set, so later handlers
    ''' for the same key still run.
    ''' </summary>
    Private Sub TbDisk_TB_DDisk_KeyDown(sender As Object, e As KeyEventArgs) Handles TbDisk_TB_DDisk.KeyDown

        Try
            If e.Key = Key.Enter Then
                ' IsChecked is a nullable Boolean. When it is False or has no value, Visual Basic
                ' treats the condition as false and the branch with all nine boxes is taken.
                If RB_V1Disk.IsChecked Then
                    ' In Visual Basic, comparing a String to Nothing with = is also true for an
                    ' empty string, so this catches blank boxes. Or evaluates every operand
                    ' without short-circuiting. All four boxes are tested for emptiness before any
                    ' numeric test, so a missing value is reported first.
                    If TbDisk_TB_DShank.Text = Nothing Or TbDisk_TB_DDisk.Text = Nothing Or TbDisk_TB_HDisk.Text = Nothing Or TbDisk_TB_ProbeLenght.Text = Nothing Then
                        ' The message tells the user that input fields are missing values;
                        ' returning here leaves every box exactly as typed.
                        MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    ' IsNumeric runs before the comma is replaced, so a value typed with a comma
                    ' reaches this test unchanged and is judged under the current culture's number
                    ' format.
                    If (Not IsNumeric(TbDisk_TB_DShank.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    ' For this comparison the text is converted to a number. Zero and negative
                    ' values are rejected.
                    If TbDisk_TB_DShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    ' The comma is swapped for a point only after the value has passed both tests.
                    ' Because each failure returns at once, boxes handled earlier keep their
                    ' converted text. For example, with DShank "2,5" and DDisk "abc", DShank
                    ' becomes "2.5", the numeric message appears, and DDisk and the later boxes
                    ' stay as typed.
                    If TbDisk_TB_DShank.Text.Contains(",") Then
                        TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                    End If
                    ' The same three steps repeat for DDisk, HDisk and the probe length in that
                    ' order. This order decides which box's problem the user hears about first.
                    If (Not IsNumeric(TbDisk_TB_DDisk.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_DDisk.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_DDisk.Text.Contains(",") Then
                        TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")
                    End If
                    If (Not IsNumeric(TbDisk_TB_HDisk.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_HDisk.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_HDisk.Text.Contains(",") Then
                        TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")
                    End If
                    If (Not IsNumeric(TbDisk_TB_ProbeLenght.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_ProbeLenght.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_ProbeLenght.Text.Contains(",") Then
                        TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                    End If
                Else
                    ' Without RB_V1Disk, all nine boxes are required. As in the other branch, the
                    ' empty test covers every box before any numeric test, so a blank box is
                    ' reported even if an earlier box holds text that is not a number.
                    If TbDisk_TB_DDisk.Text = Nothing Or TbDisk_TB_DForce.Text = Nothing Or TbDisk_TB_DShank.Text = Nothing Or TbDisk_TB_DZyl.Text = Nothing Or TbDisk_TB_HCone.Text = Nothing Or TbDisk_TB_HDisk.Text = Nothing Or TbDisk_TB_HForce.Text = Nothing Or TbDisk_TB_HZyl.Text = Nothing Or TbDisk_TB_ProbeLenght.Text = Nothing Then
                        MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    ' Here the boxes are checked in the order DDisk, DForce, DShank, DZyl, HCone,
                    ' HDisk, HForce, HZyl, then the probe length. Each box gets the same numeric
                    ' test, sign test and comma swap as in the four-box branch.
                    If (Not IsNumeric(TbDisk_TB_DDisk.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_DDisk.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_DDisk.Text.Contains(",") Then
                        TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")
                    End If
                    If (Not IsNumeric(TbDisk_TB_DForce.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_DForce.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_DForce.Text.Contains(",") Then
                        TbDisk_TB_DForce.Text = Replace(TbDisk_TB_DForce.Text, ",", ".")
                    End If
                    If (Not IsNumeric(TbDisk_TB_DShank.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_DShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_DShank.Text.Contains(",") Then
                        TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                    End If
                    If (Not IsNumeric(TbDisk_TB_DZyl.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_DZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_DZyl.Text.Contains(",") Then
                        TbDisk_TB_DZyl.Text = Replace(TbDisk_TB_DZyl.Text, ",", ".")
                    End If
                    If (Not IsNumeric(TbDisk_TB_HCone.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_HCone.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_HCone.Text.Contains(",") Then
                        TbDisk_TB_HCone.Text = Replace(TbDisk_TB_HCone.Text, ",", ".")
                    End If
                    If (Not IsNumeric(TbDisk_TB_HDisk.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_HDisk.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_HDisk.Text.Contains(",") Then
                        TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")
                    End If
                    If (Not IsNumeric(TbDisk_TB_HForce.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_HForce.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_HForce.Text.Contains(",") Then
                        TbDisk_TB_HForce.Text = Replace(TbDisk_TB_HForce.Text, ",", ".")
                    End If
                    If (Not IsNumeric(TbDisk_TB_HZyl.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_HZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_HZyl.Text.Contains(",") Then
                        TbDisk_TB_HZyl.Text = Replace(TbDisk_TB_HZyl.Text, ",", ".")
                    End If
                    If (Not IsNumeric(TbDisk_TB_ProbeLenght.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    ' For the probe length in this branch, the comma is replaced before the sign
                    ' test, so the <= comparison converts text that already holds a point rather
                    ' than the comma the user typed.
                    If TbDisk_TB_ProbeLenght.Text.Contains(",") Then
                        TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                    End If
                    If TbDisk_TB_ProbeLenght.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Asterisk)
                        Return
                    End If
                    If TbDisk_TB_ProbeLenght.Text.Contains(",") Then
                        TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                    End If
                End If
                ' Only the probe length is stored as a setting; the other dimensions stay in their
                ' boxes. By now the text holds a point wherever a comma was typed, so it is parsed
                ' with the invariant culture.
                My.Settings.ProbeLenght = Double.Parse(TbDisk_TB_ProbeLenght.Text, System.Globalization.CultureInfo.InvariantCulture)
                ' Save persists the user settings, so the probe length survives a restart. It runs
                ' before the three routines, so the stored value is kept even if one of them
                ' throws.
                My.Settings.Save()
                ' The three routines take no arguments and are reached only after every required
                ' box has passed and the probe length has been stored. They run in this fixed
                ' order, each after the previous one returns.
                VrmlBasic()
                VrmlProbe()
                VrmlUpdate()
            End If
        Catch ex As Exception
            ' Any exception from the numeric conversions, the parse, the settings save or the
            ' three routines lands here. The caption names this handler, and the exception is not
            ' rethrown, so the key event simply ends after the message is closed.
            MessageBox.Show(ex.Message, "Error in Sub TbDisk_TB_DDisk_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try

    End Sub

End Class
