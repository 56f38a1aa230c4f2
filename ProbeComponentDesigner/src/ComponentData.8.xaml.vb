' Handles the Enter key in three cylinder-probe dimension fields of the ComponentData window. Each
' handler first checks that all seven cylinder fields hold positive numbers and rewrites decimal
' commas as dots. It then calls VrmlBasic, VrmlProbe and VrmlUpdate. The HCone and HShank handlers
' also reconcile the probe length with the summed section heights and sphere diameter, and store
' the result in the user settings; the DShank handler skips that step. The field texts are the
' shared state: DotValue parses them with the invariant culture, so the comma-to-dot rewrite must
' come before any arithmetic, and any exception is shown in an error box instead of propagating.
Imports System
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Markup
Imports System.Windows.Controls
Imports AxblaxxunCC3DLib

Partial Public Class ComponentData
    Inherits System.Windows.Window

#Region "Data"

#Region "Cylinder"


    ''' <summary>
    ''' Runs when a key is pressed in the cone-height field. Only Enter on a non-empty field starts
    ''' work, and that work covers the whole cylinder data set, not just this field.
    ''' </summary>
    Private Sub TbCyl_TB_HCone_KeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs) Handles TbCyl_TB_HCone.KeyDown
        Try
            If e.Key = Key.Enter Then
                ' A blank cone field is ignored without any message. Blank text in any other field
                ' fails IsNumeric further down, and the handler stops with the "numbers only"
                ' message.
                If TbCyl_TB_HCone.Text <> "" Then
                    ' Each field goes through the same three steps: IsNumeric, then a "<= 0"
                    ' comparison, then comma-to-dot. The first failing field shows a message and
                    ' leaves the handler, so later fields keep their text and the view is not
                    ' redrawn.
                    If Not (IsNumeric(TbCyl_TB_DZyl.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' Comparing Text with 0 relies on VB's implicit string-to-number conversion
                    ' with the current culture. Here it sees the text as typed, because the comma
                    ' has not been rewritten yet.
                    If TbCyl_TB_DZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' The comma is turned into a dot so that DotValue, which parses with the
                    ' invariant culture, reads the intended fraction. For example, "2,5" becomes
                    ' "2.5" and parses as 2.5.
                    If TbCyl_TB_DZyl.Text.Contains(",") Then
                        TbCyl_TB_DZyl.Text = Replace(TbCyl_TB_DZyl.Text, ",", ".")
                    End If

                    If Not (IsNumeric(TbCyl_TB_HZyl.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HZyl.Text.Contains(",") Then
                        TbCyl_TB_HZyl.Text = Replace(TbCyl_TB_HZyl.Text, ",", ".")
                    End If

                    If Not (IsNumeric(TbCyl_TB_HCone.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HCone.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HCone.Text.Contains(",") Then
                        TbCyl_TB_HCone.Text = Replace(TbCyl_TB_HCone.Text, ",", ".")
                    End If

                    If Not (IsNumeric(TbCyl_TB_DShank.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' For the shank diameter the comma is rewritten before the sign check, so the
                    ' "<= 0" comparison converts the dotted text rather than the typed one.
                    If TbCyl_TB_DShank.Text.Contains(",") Then
                        TbCyl_TB_DShank.Text = Replace(TbCyl_TB_DShank.Text, ",", ".")
                    End If

                    If TbCyl_TB_DShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' After the rewrite above the text holds no comma, so this second replacement
                    ' leaves the field unchanged.
                    If TbCyl_TB_DShank.Text.Contains(",") Then
                        TbCyl_TB_DShank.Text = Replace(TbCyl_TB_DShank.Text, ",", ".")
                    End If

                    If Not (IsNumeric(TbCyl_TB_HShank.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HShank.Text.Contains(",") Then
                        TbCyl_TB_HShank.Text = Replace(TbCyl_TB_HShank.Text, ",", ".")
                    End If

                    If Not (IsNumeric(TbCyl_TB_DSphere.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_DSphere.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_DSphere.Text.Contains(",") Then
                        TbCyl_TB_DSphere.Text = Replace(TbCyl_TB_DSphere.Text, ",", ".")
                    End If

                    If Not (IsNumeric(TbCyl_TB_ProbeLenght.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_ProbeLenght.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_ProbeLenght.Text.Contains(",") Then
                        TbCyl_TB_ProbeLenght.Text = Replace(TbCyl_TB_ProbeLenght.Text, ",", ".")
                    End If

                    ' procZyl accumulates the stacked heights of cylinder, cone and shank. The
                    ' diameter fields are validated but not part of this sum.
                    Dim procZyl As Double = 0

                    procZyl = DotValue(TbCyl_TB_HZyl.Text) + DotValue(TbCyl_TB_HCone.Text) + DotValue(TbCyl_TB_HShank.Text)

                    Dim res As Double

                    ' res is the part of the probe length left after the three heights. It can be
                    ' negative if the heights alone exceed the probe length.
                    res = DotValue(TbCyl_TB_ProbeLenght.Text) - procZyl

                    ' If the remainder is at least one sphere diameter, the length already has
                    ' room for the sphere. Adding res back gives procZyl equal to the entered
                    ' probe length, apart from rounding. For example, HZyl 10, HCone 5, HShank 20
                    ' and length 50 give procZyl 35 and res 15; with a sphere of 4, procZyl
                    ' becomes 50 again.
                    If res >= DotValue(TbCyl_TB_DSphere.Text) Then
                        procZyl = procZyl + res
                        ' Because procZyl now equals the entered length, the first test normally
                        ' holds, and the field is rewritten with the same value. Double.ToString
                        ' uses the current culture, so the written text may contain a comma again;
                        ' the next Enter turns it back into a dot.
                        If procZyl >= DotValue(TbCyl_TB_ProbeLenght.Text) Or DotValue(TbCyl_TB_HCone.Text) >= DotValue(TbCyl_TB_ProbeLenght.Text) Then
                            TbCyl_TB_ProbeLenght.Text = procZyl.ToString
                        End If
                    End If

                    ' If the remainder cannot hold the sphere, the length is raised to the heights
                    ' plus exactly one sphere diameter. For example, with heights summing to 35, a
                    ' length of 37 and a sphere of 4, res is 2, so the length becomes 35 + 4 = 39.
                    If res < DotValue(TbCyl_TB_DSphere.Text) Then
                        res = DotValue(TbCyl_TB_DSphere.Text)
                        procZyl = procZyl + res
                        TbCyl_TB_ProbeLenght.Text = procZyl.ToString
                    End If

                    ' The probe length is stored as the field's text, after any correction, and
                    ' Save persists the user settings at once so the value survives a restart.
                    My.Settings.ProbeLenght = TbCyl_TB_ProbeLenght.Text
                    My.Settings.Save()

                    ' These three calls come only after every field has passed validation and the
                    ' length has been corrected, and always in this order.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            ' Any exception in the handler, for example from a DotValue parse, is shown with the
            ' handler's name in the title instead of being rethrown.
            MessageBox.Show(ex.Message, "Error in Sub TbCyl_TB_HCone_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Handles Enter in the shank-diameter field. It runs the same validation and comma rewrite as
    ''' the height handlers, but it does not recompute or save the probe length. A diameter change
    ''' therefore only triggers the three Vrml calls.
    ''' </summary>
    Private Sub TbCyl_TB_DShank_KeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs) Handles TbCyl_TB_DShank.KeyDown
        Try
            If e.Key = Key.Enter Then
                ' Only the shank-diameter field itself must be non-empty to start. Every other
                ' field is still checked by IsNumeric below.
                If TbCyl_TB_DShank.Text <> "" Then
                    If Not (IsNumeric(TbCyl_TB_DZyl.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_DZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_DZyl.Text.Contains(",") Then
                        TbCyl_TB_DZyl.Text = Replace(TbCyl_TB_DZyl.Text, ",", ".")
                    End If

                    If Not (IsNumeric(TbCyl_TB_HZyl.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HZyl.Text.Contains(",") Then
                        TbCyl_TB_HZyl.Text = Replace(TbCyl_TB_HZyl.Text, ",", ".")
                    End If

                    If Not (IsNumeric(TbCyl_TB_HCone.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HCone.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HCone.Text.Contains(",") Then
                        TbCyl_TB_HCone.Text = Replace(TbCyl_TB_HCone.Text, ",", ".")
                    End If

                    If Not (IsNumeric(TbCyl_TB_DShank.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' The comma is rewritten before the sign check here too, so the comparison
                    ' below converts the dotted form.
                    If TbCyl_TB_DShank.Text.Contains(",") Then
                        TbCyl_TB_DShank.Text = Replace(TbCyl_TB_DShank.Text, ",", ".")
                    End If

                    If TbCyl_TB_DShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_DShank.Text.Contains(",") Then
                        TbCyl_TB_DShank.Text = Replace(TbCyl_TB_DShank.Text, ",", ".")
                    End If

                    If Not (IsNumeric(TbCyl_TB_HShank.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HShank.Text.Contains(",") Then
                        TbCyl_TB_HShank.Text = Replace(TbCyl_TB_HShank.Text, ",", ".")
                    End If

                    If Not (IsNumeric(TbCyl_TB_DSphere.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' The sphere diameter must be positive here, even though this handler never
                    ' uses it in a calculation. An invalid sphere value still blocks the redraw.
                    If TbCyl_TB_DSphere.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_DSphere.Text.Contains(",") Then
                        TbCyl_TB_DSphere.Text = Replace(TbCyl_TB_DSphere.Text, ",", ".")
                    End If

                    If Not (IsNumeric(TbCyl_TB_ProbeLenght.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_ProbeLenght.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_ProbeLenght.Text.Contains(",") Then
                        TbCyl_TB_ProbeLenght.Text = Replace(TbCyl_TB_ProbeLenght.Text, ",", ".")
                    End If

                    ' This redraw happens only when all seven fields passed. The probe length
                    ' field keeps whatever value the user last entered, apart from the comma
                    ' rewrite.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            ' The error box title names this handler so it can be told apart from the two height
            ' handlers, which show the same messages.
            MessageBox.Show(ex.Message, "Error in Sub TbCyl_TB_DShank_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Handles Enter in the shank-height field with the same flow as the cone-height handler:
    ''' validate all fields, normalise commas, reconcile the probe length, save it, then call the
    ''' three Vrml methods.
    ''' </summary>
    Private Sub TbCyl_TB_HShank_KeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs) Handles TbCyl_TB_HShank.KeyDown
        Try
            If e.Key = Key.Enter Then
                ' A blank shank-height field makes Enter do nothing, the same as for a blank cone
                ' field.
                If TbCyl_TB_HShank.Text <> "" Then
                    If Not (IsNumeric(TbCyl_TB_DZyl.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_DZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_DZyl.Text.Contains(",") Then
                        TbCyl_TB_DZyl.Text = Replace(TbCyl_TB_DZyl.Text, ",", ".")
                    End If

                    If Not (IsNumeric(TbCyl_TB_HZyl.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HZyl.Text.Contains(",") Then
                        TbCyl_TB_HZyl.Text = Replace(TbCyl_TB_HZyl.Text, ",", ".")
                    End If

                    If Not (IsNumeric(TbCyl_TB_HCone.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HCone.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HCone.Text.Contains(",") Then
                        TbCyl_TB_HCone.Text = Replace(TbCyl_TB_HCone.Text, ",", ".")
                    End If

                    If Not (IsNumeric(TbCyl_TB_DShank.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_DShank.Text.Contains(",") Then
                        TbCyl_TB_DShank.Text = Replace(TbCyl_TB_DShank.Text, ",", ".")
                    End If

                    If TbCyl_TB_DShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_DShank.Text.Contains(",") Then
                        TbCyl_TB_DShank.Text = Replace(TbCyl_TB_DShank.Text, ",", ".")
                    End If

                    If Not (IsNumeric(TbCyl_TB_HShank.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HShank.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_HShank.Text.Contains(",") Then
                        TbCyl_TB_HShank.Text = Replace(TbCyl_TB_HShank.Text, ",", ".")
                    End If

                    If Not (IsNumeric(TbCyl_TB_DSphere.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_DSphere.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_DSphere.Text.Contains(",") Then
                        TbCyl_TB_DSphere.Text = Replace(TbCyl_TB_DSphere.Text, ",", ".")
                    End If

                    If Not (IsNumeric(TbCyl_TB_ProbeLenght.Text)) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_ProbeLenght.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbCyl_TB_ProbeLenght.Text.Contains(",") Then
                        TbCyl_TB_ProbeLenght.Text = Replace(TbCyl_TB_ProbeLenght.Text, ",", ".")
                    End If

                    Dim procZyl As Double = 0

                    ' The same three heights are summed as in the cone handler, so changing the
                    ' shank height shifts the space left for the sphere by the same amount.
                    procZyl = DotValue(TbCyl_TB_HZyl.Text) + DotValue(TbCyl_TB_HCone.Text) + DotValue(TbCyl_TB_HShank.Text)

                    Dim res As Double

                    res = DotValue(TbCyl_TB_ProbeLenght.Text) - procZyl

                    If res >= DotValue(TbCyl_TB_DSphere.Text) Then
                        procZyl = procZyl + res
                        ' This differs from the cone handler only in the second test, which
                        ' compares the shank height rather than the cone height against the
                        ' length. Because procZyl already equals the length after the addition
                        ' above, the first test normally decides the outcome anyway.
                        If procZyl >= DotValue(TbCyl_TB_ProbeLenght.Text) Or DotValue(TbCyl_TB_HShank.Text) >= DotValue(TbCyl_TB_ProbeLenght.Text) Then
                            TbCyl_TB_ProbeLenght.Text = procZyl.ToString
                        End If
                    End If

                    ' For example, HZyl 10, HCone 5, HShank 30, length 46 and sphere 4 give a
                    ' remainder of 1, which is less than 4, so the length becomes 45 + 4 = 49.
                    If res < DotValue(TbCyl_TB_DSphere.Text) Then
                        res = DotValue(TbCyl_TB_DSphere.Text)
                        procZyl = procZyl + res
                        TbCyl_TB_ProbeLenght.Text = procZyl.ToString
                    End If

                    ' Saving here keeps the stored probe length in step with any correction this
                    ' handler made to the field.
                    My.Settings.ProbeLenght = TbCyl_TB_ProbeLenght.Text
                    My.Settings.Save()

                    ' These are called in the same order as in the other two handlers, after the
                    ' settings are saved.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            ' Validation failures are shown as information boxes and handled above; only
            ' unexpected exceptions reach this error box.
            MessageBox.Show(ex.Message, "Error in Sub TbCyl_TB_HShank_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads a field text whose decimal separator is a dot, independent of the current culture.
    ''' </summary>
    Private Function DotValue(text As String) As Double
        ' Text that still contains a comma, or is empty, is not a valid invariant-culture number
        ' and makes Parse throw. Every caller rewrites commas first and checks IsNumeric, and the
        ' caller's Catch reports any remaining failure.
        Return Double.Parse(text, System.Globalization.CultureInfo.InvariantCulture)
    End Function

#End Region


#End Region


End Class
