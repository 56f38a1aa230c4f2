' Checks the dimension text boxes of the window when Enter is pressed in the disk height box. It
' turns decimal commas into points and saves the probe length to the application settings. The
' radio button RB_V1Disk selects how many fields are required: four when it is checked, nine
' otherwise. Checking stops at the first failing field and shows a message, so the user fixes one
' problem per Enter press. VrmlBasic, VrmlProbe and VrmlUpdate run in that order, and only after
' every check has passed and the settings have been saved.
Imports System
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Partial Public Class ComponentData
    Inherits System.Windows.Window

    'An dieser Stelle werden Variabeln global Deklariert 
    '-----------------------------------------------------------------------------------------------------------------------------------------

#If Not False Then
    ''' <summary>
    ''' Event in dem die Enter Taste abgefangen wird. Dann werden die Daten geprueft und wenn alles heile ist die Properties in My.Setting gespeichert
    ''' </summary>
    Private Sub TbDisk_TB_HDisk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbDisk_TB_HDisk.KeyDown
' The Try covers the whole handler. An exception from a text conversion, the settings save or one
' of the three Vrml calls is shown in a message box and is not passed on. If a Vrml call throws,
' the new probe length has already been saved.
Try
            ' Every other key falls through with nothing done, so normal typing in the box is not
            ' affected.
            If e.Key = Input.Key.Enter Then
                ' IsChecked is a nullable Boolean. Comparing it with True gives no value when the
                ' button is indeterminate, and the If treats that as false, so that state also
                ' takes the nine-field branch.
                If RB_V1Disk.IsChecked = True Then
                    ' All four fields are tested for emptiness before any numeric test. A missing
                    ' value is therefore reported first, even when another field holds text that
                    ' is not a number. The test only catches an empty string.
                    If TbDisk_TB_DShank.Text = "" Or TbDisk_TB_DDisk.Text = "" Or TbDisk_TB_HDisk.Text = "" Or TbDisk_TB_ProbeLenght.Text = "" Then
                    MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' Each field goes through the same three steps in turn: a numeric test, a test
                    ' for a positive value, then the comma rewrite. IsNumeric judges the text
                    ' under the current culture.
                    If IsNumeric(TbDisk_TB_DShank.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' The String is compared with an Integer literal, so the text is converted to
                    ' Double before comparing. For example, "-3" becomes -3, which is <= 0, so the
                    ' message is shown and the handler returns. "0" is rejected the same way.
                    If TbDisk_TB_DShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' The rewrite changes the text the user sees, for example "2,5" becomes "2.5".
                    ' It runs as soon as this field passes, before later fields are checked. If a
                    ' later field then fails, this field keeps its rewritten text.
                    If TbDisk_TB_DShank.Text.Contains(",") = True Then
                        TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                    End If
                    If IsNumeric(TbDisk_TB_DDisk.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DDisk.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DDisk.Text.Contains(",") = True Then
                        TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")
                    End If
                    ' This is the box whose KeyDown event runs the handler. Its value gets the
                    ' same three steps as the others.
                    If IsNumeric(TbDisk_TB_HDisk.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HDisk.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HDisk.Text.Contains(",") = True Then
                        TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")
                    End If
                    ' The probe length is the one value that is persisted. For example, "120,5"
                    ' passes both tests, becomes "120.5", and is later stored as 120.5.
                    If IsNumeric(TbDisk_TB_ProbeLenght.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_ProbeLenght.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_ProbeLenght.Text.Contains(",") = True Then
                        TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                    End If
                Else
                    ' Besides the four fields of the other branch, this branch also requires
                    ' DForce, DZyl, HCone, HForce and HZyl. All nine must be non-empty before any
                    ' is checked for a number. Per-field checking here starts with DDisk rather
                    ' than DShank.
                    If TbDisk_TB_DDisk.Text = "" Or TbDisk_TB_DForce.Text = "" Or TbDisk_TB_DShank.Text = "" Or TbDisk_TB_DZyl.Text = "" Or TbDisk_TB_HCone.Text = "" Or TbDisk_TB_HDisk.Text = "" Or TbDisk_TB_HForce.Text = "" Or TbDisk_TB_HZyl.Text = "" Or TbDisk_TB_ProbeLenght.Text = "" Then
                    MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' Each of the nine fields again gets the numeric test, the positive test and
                    ' the comma rewrite. The first failure shows a message and ends the handler.
                    If IsNumeric(TbDisk_TB_DDisk.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DDisk.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DDisk.Text.Contains(",") = True Then
                        TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")
                    End If
                    If IsNumeric(TbDisk_TB_DForce.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DForce.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DForce.Text.Contains(",") = True Then
                        TbDisk_TB_DForce.Text = Replace(TbDisk_TB_DForce.Text, ",", ".")
                    End If
                    If IsNumeric(TbDisk_TB_DShank.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DShank.Text.Contains(",") = True Then
                        TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                    End If
                    If IsNumeric(TbDisk_TB_DZyl.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_DZyl.Text.Contains(",") = True Then
                        TbDisk_TB_DZyl.Text = Replace(TbDisk_TB_DZyl.Text, ",", ".")
                    End If
                    ' The cone height must be positive as well. Zero is rejected here just as it
                    ' is for every other field.
                    If IsNumeric(TbDisk_TB_HCone.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HCone.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HCone.Text.Contains(",") = True Then
                        TbDisk_TB_HCone.Text = Replace(TbDisk_TB_HCone.Text, ",", ".")
                    End If
                    If IsNumeric(TbDisk_TB_HDisk.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HDisk.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HDisk.Text.Contains(",") = True Then
                        TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")
                    End If
                    If IsNumeric(TbDisk_TB_HForce.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HForce.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HForce.Text.Contains(",") = True Then
                        TbDisk_TB_HForce.Text = Replace(TbDisk_TB_HForce.Text, ",", ".")
                    End If
                    If IsNumeric(TbDisk_TB_HZyl.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_HZyl.Text.Contains(",") = True Then
                        TbDisk_TB_HZyl.Text = Replace(TbDisk_TB_HZyl.Text, ",", ".")
                    End If
                    ' For the probe length in this branch, the comma is rewritten right after the
                    ' numeric test, before the positive test.
                    If IsNumeric(TbDisk_TB_ProbeLenght.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_ProbeLenght.Text.Contains(",") = True Then
                        TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                    End If
                    If TbDisk_TB_ProbeLenght.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbDisk_TB_ProbeLenght.Text.Contains(",") = True Then
                        TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                    End If
                End If
                ' Only the probe length is persisted. By now any comma has been replaced by a point,
                ' so the text is read with the point as decimal separator.
                My.Settings.ProbeLenght = Double.Parse(TbDisk_TB_ProbeLenght.Text, Globalization.CultureInfo.InvariantCulture)
                ' Save writes the settings so the probe length is still there after a restart.
                ' Because it runs before the Vrml calls, an exception in one of them does not undo
                ' the save.
                My.Settings.Save()
                ' Nothing is rebuilt until every field has passed. A rejected entry leaves the
                ' display as it was, apart from commas already rewritten in earlier fields.
                VrmlBasic()
                VrmlProbe()
                VrmlUpdate()
            End If
Catch ex As Exception
            ' The title names the handler, so a failed conversion, settings save or Vrml call can
            ' be traced back to this Enter press.
            MessageBox.Show(ex.Message, "Error in Sub TbDisk_TB_HDisk_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
End Try

    End Sub

#End If

End Class
