' Validates the disk probe dimensions typed into the window's text boxes when Return is pressed in
' the DForce box. It then stores the probe length in the application settings and calls the three
' Vrml routines. The RB_V1Disk radio button picks which fields must be filled: four for V1, nine
' otherwise. Each field goes through the same steps in turn: it must be numeric, it must be above
' zero, and a comma is turned into a dot. The first failure shows a German notice and leaves the
' handler before anything is saved or the Vrml routines run.
Imports System
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media.Animation
Imports System.Windows.Media.Media3D


Partial Public Class ComponentData
    Inherits System.Windows.Window


    'NewDisk
    Private Sub TbDisk_TB_DForce_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbDisk_TB_DForce.KeyDown
        ' Everything below runs inside this Try, including the settings save and the Vrml calls,
        ' so an exception from any of them ends up as an error box instead of escaping the key
        ' event.
        Try
            ' Only Return triggers the work; any other key falls through and the text box handles
            ' it as usual.
            If e.Key = Key.Return Then

                ' IsChecked is a nullable Boolean, so comparing it with True sends both the
                ' unchecked and the indeterminate state to the Else branch with its longer field
                ' list.
                If RB_V1Disk.IsChecked = True Then
                    'V1
                    If TbDisk_TB_DShank.Text = Nothing Or TbDisk_TB_DDisk.Text = Nothing Or TbDisk_TB_HDisk.Text = Nothing Or TbDisk_TB_ProbeLenght.Text = Nothing Then
                        ' In Visual Basic an empty Text compares equal to Nothing, so this catches
                        ' blank boxes before any of the numeric tests run.
                        MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If


                    'DShank
                    If Not IsNumeric(TbDisk_TB_DShank.Text) Then
                        ' IsNumeric accepts what the current culture can read as a number, so text
                        ' like "abc" stops here while "-3" passes on to the range check below.
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If

                    ' Comparing the Text string with the number 0 converts the text to Double at
                    ' run time, so "0" and "-3" are rejected here while "5" passes.
                    If TbDisk_TB_DShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If

                    ' The comma is swapped for a dot only after both checks, so the tests above
                    ' read the text exactly as typed. The rewritten text is written back into the
                    ' box, and later code reads it from there; for example "2,5" becomes "2.5".
                    If TbDisk_TB_DShank.Text.Contains(",") Then
                        TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                    End If

                    'DDisk
                    If Not IsNumeric(TbDisk_TB_DDisk.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If

                    If TbDisk_TB_DDisk.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If

                    ' Each field is rewritten as soon as it passes, so if a later field fails, the
                    ' earlier boxes keep showing their dot form even though nothing is saved.
                    If TbDisk_TB_DDisk.Text.Contains(",") Then
                        TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")
                    End If

                    'HDisk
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

                    'ProbeLenght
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

                    ' In the non-V1 layout all nine boxes must be filled, including DForce, DZyl,
                    ' HCone, HForce and HZyl, which the V1 branch never looks at. The checks below
                    ' start with DDisk, not DShank, so for the same bad input the first error
                    ' reported can differ between the two variants.
                    If TbDisk_TB_DDisk.Text = Nothing Or TbDisk_TB_DForce.Text = Nothing Or TbDisk_TB_DShank.Text = Nothing Or TbDisk_TB_DZyl.Text = Nothing Or TbDisk_TB_HCone.Text = Nothing Or TbDisk_TB_HDisk.Text = Nothing Or TbDisk_TB_HForce.Text = Nothing Or TbDisk_TB_HZyl.Text = Nothing Or TbDisk_TB_ProbeLenght.Text = Nothing Then
                        MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If


                    'DDisk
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


                    'DForce
                    If Not IsNumeric(TbDisk_TB_DForce.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If

                    ' DForce is the box whose Return key fires this handler, but its content is
                    ' only checked in this branch; in V1 mode whatever it holds is ignored.
                    If TbDisk_TB_DForce.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If

                    If TbDisk_TB_DForce.Text.Contains(",") Then
                        TbDisk_TB_DForce.Text = Replace(TbDisk_TB_DForce.Text, ",", ".")
                    End If

                    'DShank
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

                    'DZyl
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

                    'HCone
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

                    'HDisk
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

                    'HForce
                    If Not IsNumeric(TbDisk_TB_HForce.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If

                    If TbDisk_TB_HForce.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If

                    If TbDisk_TB_HForce.Text.Contains(",") Then
                        TbDisk_TB_HForce.Text = Replace(TbDisk_TB_HForce.Text, ",", ".")
                    End If

                    'HZyl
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

                    'ProbeLenght
                    If Not IsNumeric(TbDisk_TB_ProbeLenght.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If

                    ' Unlike the other fields, ProbeLenght has its comma replaced before the range
                    ' check, so the comparison below reads the dotted text. The second replacement
                    ' after the check finds no comma left and changes nothing.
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


                ' Reached only when every required field for the chosen variant passed; the probe
                ' length text, with any comma already turned into a dot, is assigned to the
                ' ProbeLenght setting.
                My.Settings.ProbeLenght = TbDisk_TB_ProbeLenght.Text
                ' Saving happens before the Vrml calls, so the new length stays stored even if one
                ' of the calls below throws.
                My.Settings.Save()

                ' The three Vrml routines run in this fixed order and only after the setting is
                ' stored, so any of them that reads My.Settings.ProbeLenght sees the new value.
                VrmlBasic()
                VrmlProbe()
                VrmlUpdate()
            End If
        Catch ex As Exception
            ' Any exception from the checks, the save or the Vrml calls lands here. Its message is
            ' shown with an error icon and the handler ends without retrying, so a setting saved
            ' before the failure stays saved.
            MessageBox.Show(ex.Message, "Error in Sub TbDisk_TB_HShank_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try

    End Sub

End Class
