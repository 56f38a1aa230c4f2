' Validates the probe-disk dimension fields when the update button is clicked, then persists the
' probe length and runs three routines of the same window class. Which fields are checked depends
' on the RB_V1Disk radio button: four fields for that variant, nine otherwise. Each field must be
' non-empty, numeric and greater than zero. The first field that fails shows an information box
' and ends the handler before anything is saved. A field that passes has its commas turned into
' points, written back into the text box itself, so the save step reads the rewritten text.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Security.Permissions
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports System.Windows

Partial Public Class ComponentData
    Inherits System.Windows.Window

    ''' <summary>
    ''' Each field is fully checked, and possibly rewritten, before the next one is looked at. When
    ''' the handler exits early, fields checked earlier may already have been rewritten while later
    ''' ones are untouched. Any exception raised inside, including a failed conversion of text to a
    ''' number, is handled by the single Catch at the end.
    ''' </summary>
    Private Sub TbDisk_Update_Click(sender As Object, e As RoutedEventArgs) Handles TbDisk_Update.Click
        Try

            ' IsChecked is a nullable Boolean, so comparing it with True sends both an unchecked
            ' and an indeterminate button to the nine-field Else branch.
            If RB_V1Disk.IsChecked = True Then
                ' In Visual Basic a string compares equal to Nothing when it is empty, so this
                ' test catches blank boxes. Text made only of spaces passes here but then fails
                ' the IsNumeric test below.
                If TbDisk_TB_DShank.Text = Nothing Or TbDisk_TB_DDisk.Text = Nothing Or TbDisk_TB_HDisk.Text = Nothing Or TbDisk_TB_ProbeLenght.Text = Nothing Then
                    MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If

                ' Every field goes through the same chain: text that is not numeric exits, a value
                ' of zero or below exits, and only then is a comma replaced. Because of the ElseIf
                ' form, the replacement runs only for values that passed both checks. For example,
                ' "0" or "-1" stops at the second test, while "2,5" passing both checks becomes
                ' "2.5". The comparison with 0 relies on late-bound conversion of the text to a
                ' number.
                If Not IsNumeric(TbDisk_TB_DShank.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_DShank.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub

                ElseIf TbDisk_TB_DShank.Text.Contains(",") Then
                    ' Assigning to the Text property changes what the user sees in the box, not
                    ' just a local value.
                    TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                End If

                If Not IsNumeric(TbDisk_TB_DDisk.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_DDisk.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_DDisk.Text.Contains(",") Then
                    TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")
                End If

                If Not IsNumeric(TbDisk_TB_HDisk.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_HDisk.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_HDisk.Text.Contains(",") Then
                    TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")
                End If

                'Probelenght
                If Not IsNumeric(TbDisk_TB_ProbeLenght.Text) Then
                    ' This is the last of the four fields in this branch. If it passes, control
                    ' drops straight to the save step after the outer End If.
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_ProbeLenght.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_ProbeLenght.Text.Contains(",") Then
                    TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                End If
            Else
                ' This variant requires all nine fields, including the four checked in the other
                ' branch, so those shared fields are validated again here under the same rules.
                If TbDisk_TB_DDisk.Text = Nothing Or TbDisk_TB_DForce.Text = Nothing Or TbDisk_TB_DShank.Text = Nothing Or TbDisk_TB_DZyl.Text = Nothing Or TbDisk_TB_HCone.Text = Nothing Or TbDisk_TB_HDisk.Text = Nothing Or TbDisk_TB_HForce.Text = Nothing Or TbDisk_TB_HZyl.Text = Nothing Or TbDisk_TB_ProbeLenght.Text = Nothing Then
                    MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If

                ' Fields are checked here in a different order from the V1 branch, starting with
                ' the disk diameter. The order decides which bad field halts the handler first
                ' when several are invalid.
                If Not IsNumeric(TbDisk_TB_DDisk.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_DDisk.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_DDisk.Text.Contains(",") Then
                    TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")
                End If

                If Not IsNumeric(TbDisk_TB_DForce.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_DForce.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_DForce.Text.Contains(",") Then
                    TbDisk_TB_DForce.Text = Replace(TbDisk_TB_DForce.Text, ",", ".")
                End If

                If Not IsNumeric(TbDisk_TB_DShank.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_DShank.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_DShank.Text.Contains(",") Then
                    TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                End If

                If Not IsNumeric(TbDisk_TB_DZyl.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_DZyl.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_DZyl.Text.Contains(",") Then
                    TbDisk_TB_DZyl.Text = Replace(TbDisk_TB_DZyl.Text, ",", ".")
                End If

                If Not IsNumeric(TbDisk_TB_HCone.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_HCone.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_HCone.Text.Contains(",") Then
                    TbDisk_TB_HCone.Text = Replace(TbDisk_TB_HCone.Text, ",", ".")
                End If

                If Not IsNumeric(TbDisk_TB_HDisk.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_HDisk.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_HDisk.Text.Contains(",") Then
                    TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")
                End If

                If Not IsNumeric(TbDisk_TB_HForce.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_HForce.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_HForce.Text.Contains(",") Then
                    TbDisk_TB_HForce.Text = Replace(TbDisk_TB_HForce.Text, ",", ".")
                End If


                If Not IsNumeric(TbDisk_TB_HZyl.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_HZyl.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_HZyl.Text.Contains(",") Then
                    TbDisk_TB_HZyl.Text = Replace(TbDisk_TB_HZyl.Text, ",", ".")
                End If

                ' The probe length in this branch is split into separate If blocks rather than one
                ' ElseIf chain. As a result, its comma replacement runs before the zero check
                ' instead of after it.
                If Not IsNumeric(TbDisk_TB_ProbeLenght.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If

                If TbDisk_TB_ProbeLenght.Text.Contains(",") Then
                    TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                End If

                ' The comparison here sees the text as it stands after the comma replacement just
                ' above.
                If TbDisk_TB_ProbeLenght.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                ElseIf TbDisk_TB_ProbeLenght.Text.Contains(",") Then
                    TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")
                End If
            End If


            ' This line is reached only when every field of the selected variant has passed. The
            ' probe length text, with points instead of commas, is assigned to the application
            ' setting. Save then writes the settings to persistent storage so the value outlasts
            ' the current session.
            My.Settings.ProbeLenght = TbDisk_TB_ProbeLenght.Text
            My.Settings.Save()

            ' These three routines of the partial class run in this fixed order, after the
            ' settings are saved. Any of them that reads My.Settings.ProbeLenght therefore sees
            ' the new value.
            VrmlBasic()
            VrmlProbe()
            VrmlUpdate()

        Catch ex As Exception
            ' An exception from validation, the settings save or any of the three routines is
            ' reported with its message, under a title naming this handler. Fields already
            ' rewritten and settings already saved stay as they are.
            MessageBox.Show(ex.Message, "Error in Sub TbDisk_Update_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

End Class
