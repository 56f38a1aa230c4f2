' Handles the Enter key in two sphere text boxes and the update button of the cylinder fields, all
' using one validation pattern. Each handler checks the dimension fields one after another. A
' field's text must pass IsNumeric and be greater than zero, and only then is a comma replaced by
' a point, so the later Double.Parse calls with InvariantCulture read it as the decimal separator.
' The first failing field stops the handler with a message box, and any field checked before it
' stays rewritten. When every field passes, the probe-length handler and the update button store
' the probe length in My.Settings and save it, and all three handlers then call VrmlBasic,
' VrmlProbe and VrmlUpdate in that order.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Input

Partial Public Class ComponentData
    Inherits System.Windows.Window

#Region "ComponentData"
    ''' <summary>
    ''' Runs only on Enter. It validates all six sphere fields, not just the probe length, and
    ''' raises the probe length when it is not longer than HZyl plus HCone combined. It then stores
    ''' the resulting length and calls the three Vrml routines.
    ''' </summary>
    Private Sub TbSphere_TB_ProbeLenght_KeyDown(sender As Object, e As KeyEventArgs) Handles TbSphere_TB_ProbeLenght.KeyDown
        ' Holds the sum of the HZyl and HCone heights. It is the lower bound the probe length must
        ' exceed.
        Dim xClick As Double
        Try
            If e.Key = Key.Enter Then
                ' An empty probe length makes Enter do nothing at all: no message, no settings
                ' change and no Vrml calls.
                If Me.TbSphere_TB_ProbeLenght.Text = "" Then
                Else
                    ' IsNumeric and CDbl read the text with the current culture, and the comma is
                    ' replaced only in the last ElseIf. Text that is not numeric or not positive
                    ' leaves the handler with a message and is never rewritten.
                    If Not IsNumeric(Me.TbSphere_TB_DZyl.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf CDbl(Me.TbSphere_TB_DZyl.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf Me.TbSphere_TB_DZyl.Text.Contains(",") Then
                        ' After this rewrite the text holds a point, which matches what
                        ' Double.Parse with InvariantCulture expects further down.
                        Me.TbSphere_TB_DZyl.Text = Replace(Me.TbSphere_TB_DZyl.Text, ",", ".")
                    End If
                    If Not IsNumeric(Me.TbSphere_TB_HZyl.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf CDbl(Me.TbSphere_TB_HZyl.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf Me.TbSphere_TB_HZyl.Text.Contains(",") Then
                        Me.TbSphere_TB_HZyl.Text = Replace(Me.TbSphere_TB_HZyl.Text, ",", ".")
                    End If
                    If Not IsNumeric(Me.TbSphere_TB_HCone.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf CDbl(Me.TbSphere_TB_HCone.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf Me.TbSphere_TB_HCone.Text.Contains(",") Then
                        Me.TbSphere_TB_HCone.Text = Replace(Me.TbSphere_TB_HCone.Text, ",", ".")
                    End If
                    If Not IsNumeric(Me.TbSphere_TB_DShank.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf CDbl(Me.TbSphere_TB_DShank.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf Me.TbSphere_TB_DShank.Text.Contains(",") Then
                        Me.TbSphere_TB_DShank.Text = Replace(Me.TbSphere_TB_DShank.Text, ",", ".")
                    End If
                    If Not IsNumeric(Me.TbSphere_TB_DSphere.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf CDbl(Me.TbSphere_TB_DSphere.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf Me.TbSphere_TB_DSphere.Text.Contains(",") Then
                        Me.TbSphere_TB_DSphere.Text = Replace(Me.TbSphere_TB_DSphere.Text, ",", ".")
                    End If
                    ' The probe length is checked last. An invalid length therefore only shows up
                    ' after the five other fields have passed, and those fields may already have
                    ' had their commas replaced.
                    If Not IsNumeric(Me.TbSphere_TB_ProbeLenght.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf CDbl(Me.TbSphere_TB_ProbeLenght.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf Me.TbSphere_TB_ProbeLenght.Text.Contains(",") Then
                        Me.TbSphere_TB_ProbeLenght.Text = Replace(Me.TbSphere_TB_ProbeLenght.Text, ",", ".")
                    End If
                    ' Worked example: HZyl "20" and HCone "5" give 25. A probe length of 24 or 25
                    ' is raised to 26, while 30 goes to the Else branch unchanged. Double.Parse
                    ' throws if the text is not readable in the invariant culture, and the Catch
                    ' below shows that exception.
                    xClick = Double.Parse(Me.TbSphere_TB_HZyl.Text, CultureInfo.InvariantCulture) + Double.Parse(Me.TbSphere_TB_HCone.Text, CultureInfo.InvariantCulture)
                    ' Equality counts as too short, so the length always ends up strictly greater
                    ' than the summed heights, by exactly 1 when raised.
                    If xClick >= Double.Parse(Me.TbSphere_TB_ProbeLenght.Text, CultureInfo.InvariantCulture) Then
                        ' ToString formats the value with a point as decimal separator, like the
                        ' text after the comma replacement.
                        Me.TbSphere_TB_ProbeLenght.Text = (xClick + 1).ToString(CultureInfo.InvariantCulture)
                        ' After a length is raised, it is saved and the preview redrawn, so the
                        ' field, the setting and the preview agree.
                        My.Settings.ProbeLenght = Double.Parse(TbSphere_TB_ProbeLenght.Text, CultureInfo.InvariantCulture)
                        ' Save writes the new value out immediately rather than when the
                        ' application closes.
                        My.Settings.Save()
                        ' These calls come only after every field has passed and been rewritten
                        ' with points, and after the setting has been saved.
                        VrmlBasic()
                        VrmlProbe()
                        VrmlUpdate()
                    Else
                        ' The entered length already exceeds the summed heights, so it is stored
                        ' as typed after comma replacement.
                        My.Settings.ProbeLenght = Double.Parse(TbSphere_TB_ProbeLenght.Text, CultureInfo.InvariantCulture)
                        My.Settings.Save()
                        VrmlBasic()
                        VrmlProbe()
                        VrmlUpdate()
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception ends the handler here. If it occurs before My.Settings.Save, the
            ' stored length keeps its previous value, though field texts rewritten earlier stay
            ' changed.
            MessageBox.Show(ex.Message, "Error in Sub TbSphere_TB_ProbeLenght_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

#End Region

#Region "ComponentCyl"
    ''' <summary>
    ''' Runs the same six-field validation when Enter is pressed in the sphere diameter box. Unlike
    ''' the probe-length handler, it neither adjusts nor saves the probe length and only calls the
    ''' Vrml routines.
    ''' </summary>
    Private Sub TbSphere_TB_DSphere_KeyDown(sender As Object, e As KeyEventArgs) Handles TbSphere_TB_DSphere.KeyDown
        Try
            If e.Key = Key.Enter Then
                ' An empty sphere diameter is ignored silently. The other fields have no empty
                ' check of their own here, but IsNumeric rejects empty text, so an empty one ends
                ' in the numeric message.
                If Me.TbSphere_TB_DSphere.Text = "" Then
                Else
                    ' All six fields are validated again even though only the diameter changed.
                    ' This ensures the Vrml calls below run only when every field holds positive,
                    ' point-separated text.
                    If Not IsNumeric(Me.TbSphere_TB_DZyl.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf CDbl(Me.TbSphere_TB_DZyl.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf Me.TbSphere_TB_DZyl.Text.Contains(",") Then
                        Me.TbSphere_TB_DZyl.Text = Replace(Me.TbSphere_TB_DZyl.Text, ",", ".")
                    End If
                    If Not IsNumeric(Me.TbSphere_TB_HZyl.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf CDbl(Me.TbSphere_TB_HZyl.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf Me.TbSphere_TB_HZyl.Text.Contains(",") Then
                        Me.TbSphere_TB_HZyl.Text = Replace(Me.TbSphere_TB_HZyl.Text, ",", ".")
                    End If
                    If Not IsNumeric(Me.TbSphere_TB_HCone.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf CDbl(Me.TbSphere_TB_HCone.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf Me.TbSphere_TB_HCone.Text.Contains(",") Then
                        Me.TbSphere_TB_HCone.Text = Replace(Me.TbSphere_TB_HCone.Text, ",", ".")
                    End If
                    If Not IsNumeric(Me.TbSphere_TB_DShank.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf CDbl(Me.TbSphere_TB_DShank.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf Me.TbSphere_TB_DShank.Text.Contains(",") Then
                        Me.TbSphere_TB_DShank.Text = Replace(Me.TbSphere_TB_DShank.Text, ",", ".")
                    End If
                    If Not IsNumeric(Me.TbSphere_TB_DSphere.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf CDbl(Me.TbSphere_TB_DSphere.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf Me.TbSphere_TB_DSphere.Text.Contains(",") Then
                        Me.TbSphere_TB_DSphere.Text = Replace(Me.TbSphere_TB_DSphere.Text, ",", ".")
                    End If
                    If Not IsNumeric(Me.TbSphere_TB_ProbeLenght.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf CDbl(Me.TbSphere_TB_ProbeLenght.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    ElseIf Me.TbSphere_TB_ProbeLenght.Text.Contains(",") Then
                        Me.TbSphere_TB_ProbeLenght.Text = Replace(Me.TbSphere_TB_ProbeLenght.Text, ",", ".")
                    End If
                    ' No settings are written on this path. A probe length edited without pressing
                    ' Enter in its own box reaches the Vrml calls but not My.Settings.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            ' The caption names this handler, so the message box shows which key handler failed.
            MessageBox.Show(ex.Message, "Error in Sub TbSphere_TB_DSphere_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Validates the seven cylinder fields, including HShank, which the sphere handlers do not
    ''' have. If all pass, it saves the probe length and calls the three Vrml routines.
    ''' </summary>
    Private Sub TbCyl_Update_Click(sender As Object, e As RoutedEventArgs) Handles TbCyl_Update.Click
        Try
            ' In Visual Basic, comparing a String with Nothing using = treats Nothing as the empty
            ' string, so an empty box also matches. Or evaluates every operand, and any empty
            ' field produces one combined "values missing" message before any numeric check runs.
            If Me.TbCyl_TB_DShank.Text = Nothing Or Me.TbCyl_TB_DSphere.Text = Nothing Or Me.TbCyl_TB_DZyl.Text = Nothing Or
                Me.TbCyl_TB_HCone.Text = Nothing Or Me.TbCyl_TB_HShank.Text = Nothing Or Me.TbCyl_TB_HZyl.Text = Nothing Or
                Me.TbCyl_TB_ProbeLenght.Text = Nothing Then
                ' Exits before any field is rewritten, so nothing changes when a value is missing.
                MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            ' From here on each field follows the per-field pattern: first failure shows a message
            ' and exits. The order is DZyl, HZyl, HCone, DShank, HShank, DSphere, then
            ' ProbeLenght.
            If Not IsNumeric(Me.TbCyl_TB_DZyl.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            ElseIf CDbl(Me.TbCyl_TB_DZyl.Text) <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            ElseIf Me.TbCyl_TB_DZyl.Text.Contains(",") Then
                Me.TbCyl_TB_DZyl.Text = Replace(Me.TbCyl_TB_DZyl.Text, ",", ".")
            End If
            If Not IsNumeric(Me.TbCyl_TB_HZyl.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            ElseIf CDbl(Me.TbCyl_TB_HZyl.Text) <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            ElseIf Me.TbCyl_TB_HZyl.Text.Contains(",") Then
                Me.TbCyl_TB_HZyl.Text = Replace(Me.TbCyl_TB_HZyl.Text, ",", ".")
            End If
            If Not IsNumeric(Me.TbCyl_TB_HCone.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            ElseIf CDbl(Me.TbCyl_TB_HCone.Text) <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            ElseIf Me.TbCyl_TB_HCone.Text.Contains(",") Then
                Me.TbCyl_TB_HCone.Text = Replace(Me.TbCyl_TB_HCone.Text, ",", ".")
            End If
            ' For DShank the comma is replaced right after the numeric check, before the sign
            ' check that follows. The sign check therefore runs CDbl on text that already uses a
            ' point.
            If Not IsNumeric(Me.TbCyl_TB_DShank.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            ElseIf Me.TbCyl_TB_DShank.Text.Contains(",") Then
                Me.TbCyl_TB_DShank.Text = Replace(Me.TbCyl_TB_DShank.Text, ",", ".")
            End If
            ' A zero or negative shank diameter exits here. Its text may already have been
            ' rewritten by the previous block.
            If CDbl(Me.TbCyl_TB_DShank.Text) <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            ElseIf Me.TbCyl_TB_DShank.Text.Contains(",") Then
                Me.TbCyl_TB_DShank.Text = Replace(Me.TbCyl_TB_DShank.Text, ",", ".")
            End If
            ' HShank is checked only by this handler; neither sphere handler reads a shank height.
            If Not IsNumeric(Me.TbCyl_TB_HShank.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            ElseIf CDbl(Me.TbCyl_TB_HShank.Text) <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            ElseIf Me.TbCyl_TB_HShank.Text.Contains(",") Then
                Me.TbCyl_TB_HShank.Text = Replace(Me.TbCyl_TB_HShank.Text, ",", ".")
            End If
            If Not IsNumeric(Me.TbCyl_TB_DSphere.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            ElseIf CDbl(Me.TbCyl_TB_DSphere.Text) <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            ElseIf Me.TbCyl_TB_DSphere.Text.Contains(",") Then
                Me.TbCyl_TB_DSphere.Text = Replace(Me.TbCyl_TB_DSphere.Text, ",", ".")
            End If
            If Not IsNumeric(Me.TbCyl_TB_ProbeLenght.Text) Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            ElseIf CDbl(Me.TbCyl_TB_ProbeLenght.Text) <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            ElseIf Me.TbCyl_TB_ProbeLenght.Text.Contains(",") Then
                Me.TbCyl_TB_ProbeLenght.Text = Replace(Me.TbCyl_TB_ProbeLenght.Text, ",", ".")
            End If
            ' Only the probe length is stored in My.Settings. The other cylinder values stay in
            ' their text boxes, and unlike the sphere handler, no check against the summed heights
            ' is made before storing.
            My.Settings.ProbeLenght = Double.Parse(TbCyl_TB_ProbeLenght.Text, CultureInfo.InvariantCulture)
            My.Settings.Save()
            ' Called after the settings save, so the saved length is already in place when these
            ' run.
            VrmlBasic()
            VrmlProbe()
            VrmlUpdate()
        Catch ex As Exception
            ' Any exception ends the handler here. A failure before My.Settings.Save leaves the
            ' stored length unchanged, while fields rewritten earlier keep their points.
            MessageBox.Show(ex.Message, "Error in Sub TbCyl_BtnZyl_Update_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub
#End Region

End Class
