' Two Enter-key handlers for the cylinder section of the window. They check seven text boxes: the
' cylinder, cone and shank sizes, the sphere diameter and the probe length. Each value must be
' numeric and above zero, and a decimal comma is rewritten as a dot. The sphere-diameter handler
' then only calls the three Vrml routines. The probe-length handler also raises the length to at
' least the summed heights plus the sphere diameter. It then stores that length in My.Settings and
' calls the same routines. The handlers share no state beyond the text boxes and that setting.
Imports System.Math
Imports AxblaxxunCC3DLib
Imports System.Windows
Imports System.Windows.Threading
Imports System.Globalization

Partial Public Class ComponentData
    Inherits System.Windows.Window

    'Zylinder


    Private Sub TbCyl_TB_DSphere_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbCyl_TB_DSphere.KeyDown
        ' Any exception raised during validation or the Vrml calls is caught below and shown as an
        ' error box, so the key event never propagates a failure.
        Try
            ' Other keys do nothing, so typing in the box triggers no checks until Enter is
            ' pressed.
            If e.Key = System.Windows.Input.Key.Enter Then
                ' An empty sphere box skips everything, with no message and no redraw.
                If TbCyl_TB_DSphere.Text <> "" Then
                    ' Fields are checked in a fixed order: DZyl, HZyl, HCone, DShank, HShank,
                    ' DSphere, then ProbeLenght. The first failing field shows a message and
                    ' exits. Fields checked before it may already have had their comma replaced,
                    ' while later ones stay untouched.
                    If Not IsNumeric(TbCyl_TB_DZyl.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_DZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_DZyl.Text.Contains(",") Then
                        TbCyl_TB_DZyl.Text = Replace(TbCyl_TB_DZyl.Text, ",", ".")
                    End If
                    If Not IsNumeric(TbCyl_TB_HZyl.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_HZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_HZyl.Text.Contains(",") Then
                        TbCyl_TB_HZyl.Text = Replace(TbCyl_TB_HZyl.Text, ",", ".")
                    End If
                    If Not IsNumeric(TbCyl_TB_HCone.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_HCone.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_HCone.Text.Contains(",") Then
                        TbCyl_TB_HCone.Text = Replace(TbCyl_TB_HCone.Text, ",", ".")
                    End If
                    ' For DShank the comma replacement comes before the positive check rather than
                    ' after it. The ElseIf that follows that check can still replace a comma.
                    If Not IsNumeric(TbCyl_TB_DShank.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_DShank.Text.Contains(",") Then
                        TbCyl_TB_DShank.Text = Replace(TbCyl_TB_DShank.Text, ",", ".")
                    End If
                    If TbCyl_TB_DShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_DShank.Text.Contains(",") Then
                        TbCyl_TB_DShank.Text = Replace(TbCyl_TB_DShank.Text, ",", ".")
                    End If
                    If Not IsNumeric(TbCyl_TB_HShank.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_HShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_HShank.Text.Contains(",") Then
                        TbCyl_TB_HShank.Text = Replace(TbCyl_TB_HShank.Text, ",", ".")
                    End If
                    If Not IsNumeric(TbCyl_TB_DSphere.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_DSphere.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_DSphere.Text.Contains(",") Then
                        TbCyl_TB_DSphere.Text = Replace(TbCyl_TB_DSphere.Text, ",", ".")
                    End If
                    If Not IsNumeric(TbCyl_TB_ProbeLenght.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_ProbeLenght.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_ProbeLenght.Text.Contains(",") Then
                        TbCyl_TB_ProbeLenght.Text = Replace(TbCyl_TB_ProbeLenght.Text, ",", ".")
                    End If
                    ' The three Vrml routines run only when all seven fields passed, in this
                    ' order.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            ' The handler name in the caption tells which box raised the exception.
            MessageBox.Show(ex.Message, "Error in Sub TbCyl_TB_DSphere_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Repeats the seven-field validation of the sphere handler, then enforces a minimum probe
    ''' length before saving it and refreshing.
    ''' </summary>
    Private Sub TbCyl_TB_ProbeLenght_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbCyl_TB_ProbeLenght.KeyDown
        Try
            ' CylHin accumulates the summed heights, and CylLeft is whatever length remains beyond
            ' them.
            Dim CylLeft As Double
            Dim CylHin As Double
            If e.Key = System.Windows.Input.Key.Enter Then
                ' An empty length box leaves the stored setting and the Vrml output unchanged.
                If TbCyl_TB_ProbeLenght.Text <> "" Then
                    If Not IsNumeric(TbCyl_TB_DZyl.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_DZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_DZyl.Text.Contains(",") Then
                        TbCyl_TB_DZyl.Text = Replace(TbCyl_TB_DZyl.Text, ",", ".")
                    End If
                    If Not IsNumeric(TbCyl_TB_HZyl.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_HZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_HZyl.Text.Contains(",") Then
                        TbCyl_TB_HZyl.Text = Replace(TbCyl_TB_HZyl.Text, ",", ".")
                    End If
                    If Not IsNumeric(TbCyl_TB_HCone.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_HCone.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_HCone.Text.Contains(",") Then
                        TbCyl_TB_HCone.Text = Replace(TbCyl_TB_HCone.Text, ",", ".")
                    End If
                    If Not IsNumeric(TbCyl_TB_DShank.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_DShank.Text.Contains(",") Then
                        TbCyl_TB_DShank.Text = Replace(TbCyl_TB_DShank.Text, ",", ".")
                    End If
                    If TbCyl_TB_DShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_DShank.Text.Contains(",") Then
                        TbCyl_TB_DShank.Text = Replace(TbCyl_TB_DShank.Text, ",", ".")
                    End If
                    If Not IsNumeric(TbCyl_TB_HShank.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_HShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_HShank.Text.Contains(",") Then
                        TbCyl_TB_HShank.Text = Replace(TbCyl_TB_HShank.Text, ",", ".")
                    End If
                    If Not IsNumeric(TbCyl_TB_DSphere.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_DSphere.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_DSphere.Text.Contains(",") Then
                        TbCyl_TB_DSphere.Text = Replace(TbCyl_TB_DSphere.Text, ",", ".")
                    End If
                    If Not IsNumeric(TbCyl_TB_ProbeLenght.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_ProbeLenght.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf TbCyl_TB_ProbeLenght.Text.Contains(",") Then
                        TbCyl_TB_ProbeLenght.Text = Replace(TbCyl_TB_ProbeLenght.Text, ",", ".")
                    End If
                    ' The invariant culture reads the dot-normalised text independent of the
                    ' system locale. Example: HZyl 10, HCone 2, HShank 20 give CylHin 32.
                    CylHin = Double.Parse(TbCyl_TB_HZyl.Text, CultureInfo.InvariantCulture) + Double.Parse(TbCyl_TB_HCone.Text, CultureInfo.InvariantCulture) + Double.Parse(TbCyl_TB_HShank.Text, CultureInfo.InvariantCulture)
                    ' With a probe length of 50 and CylHin 32, CylLeft is 18.
                    CylLeft = Double.Parse(TbCyl_TB_ProbeLenght.Text, CultureInfo.InvariantCulture) - CylHin

                    ' When the remainder can hold the sphere diameter, the entered length is kept.
                    ' With a diameter of 3, 18 >= 3 takes this branch.
                    If CylLeft >= Double.Parse(TbCyl_TB_DSphere.Text, CultureInfo.InvariantCulture) Then
                        ' Adding the remainder back gives the entered length again: 32 + 18 = 50.
                        CylHin = CylHin + CylLeft
                        ' When the test holds, the box is rewritten in invariant format with that
                        ' sum, so the text matches what will be saved.
                        If CylHin >= Double.Parse(TbCyl_TB_ProbeLenght.Text, CultureInfo.InvariantCulture) Then
                            TbCyl_TB_ProbeLenght.Text = CylHin.ToString(CultureInfo.InvariantCulture)
                        End If
                    ElseIf CylLeft < Double.Parse(TbCyl_TB_DSphere.Text, CultureInfo.InvariantCulture) Then
                        ' The remainder is forced up to the diameter, so the minimum length is the
                        ' heights plus the diameter.
                        CylLeft = Double.Parse(TbCyl_TB_DSphere.Text, CultureInfo.InvariantCulture)
                        CylHin += CylLeft
                        ' Continuing the example, the box becomes "35" (32 + 3), overriding the
                        ' entered 33.
                        TbCyl_TB_ProbeLenght.Text = CylHin.ToString(CultureInfo.InvariantCulture)
                    End If

                    ' The possibly corrected value is parsed back from the box and persisted. Save
                    ' writes it at once, so it survives a restart even if a Vrml call below
                    ' throws.
                    My.Settings.ProbeLenght = Double.Parse(TbCyl_TB_ProbeLenght.Text, CultureInfo.InvariantCulture)
                    My.Settings.Save()
                    ' The Vrml routines run after the setting is saved, so any of them reading
                    ' My.Settings.ProbeLenght sees the new length.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            ' Errors here, including parse failures on text that IsNumeric accepted, land in this
            ' box, and the setting may already have been saved.
            MessageBox.Show(ex.Message, "Error in Sub TbCyl_TB_ProbeLenght_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

End Class
