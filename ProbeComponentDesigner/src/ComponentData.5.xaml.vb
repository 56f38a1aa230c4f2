' Handles Enter in three sphere-probe input boxes (cylinder height, cone height, shank diameter)
' by validating and normalizing all six sphere dimension fields before the Vrml routines run. Each
' handler walks the same fixed field order and stops at the first field that is non-numeric or not
' positive. Along the way it rewrites any decimal comma to a dot, so the later InvariantCulture
' parses read it as a decimal point. The two height handlers also keep the probe length above the
' summed cylinder and cone heights, writing any raised length back to the box and to the saved
' settings. Only when every check passes are VrmlBasic, VrmlProbe and VrmlUpdate called, in that
' order; any exception is caught and shown in a message box that names the handler.
Imports System.Math
Imports FileIO = Microsoft.VisualBasic.FileIO
Imports AxblaxxunCC3DLib
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Forms.Integration
Imports System.Runtime.CompilerServices
Imports System.Globalization

Partial Public Class ComponentData
    Inherits System.Windows.Window

    ''' <summary>
    ''' Enter in the cylinder-height box checks every sphere field, not just this one, and then
    ''' applies the length correction that compares the cylinder height against the probe length.
    ''' </summary>
    Private Sub TbSphere_TB_HZyl_KeyDown(sender As System.Object, e As System.Windows.Input.KeyEventArgs) Handles TbSphere_TB_HZyl.KeyDown
        ' The Try wraps the whole handler, so a failure anywhere, from parsing to the Vrml calls,
        ' ends in the message box below rather than escaping the event.
        Try
            ' Any other key does nothing here, so typed text is not checked until Enter is
            ' pressed.
            If (e.Key = Key.Enter) Then
                ' Only this box's own text is tested for empty. An empty field elsewhere is not
                ' skipped; it fails IsNumeric below and shows the numeric-only message.
                If TbSphere_TB_HZyl.Text <> "" Then
                    ' The message says that only numeric values may be used. IsNumeric runs on the
                    ' raw text, before any comma is rewritten, so it reads the text under the
                    ' current culture.
                    If Not IsNumeric(TbSphere_TB_DZyl.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' Comparing the text with 0 converts it to a number under the current culture.
                    ' Zero or a negative value shows the message that values must be greater than
                    ' 0, and Exit Sub leaves every later field unchecked and unconverted.
                    If TbSphere_TB_DZyl.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If

                    ' The comma becomes a dot only after both checks have passed, so that
                    ' Double.Parse with InvariantCulture below reads it as a decimal point. For
                    ' example, "2,5" becomes "2.5" and parses as 2.5. Fields earlier in the order
                    ' stay rewritten even if a later field fails.
                    If TbSphere_TB_DZyl.Text.Contains(",") Then
                        TbSphere_TB_DZyl.Text = Replace(TbSphere_TB_DZyl.Text, ",", ".")
                    End If


                    ' The same three steps repeat for each field in the fixed order DZyl, HZyl,
                    ' HCone, DShank, DSphere, ProbeLenght. The first failing field decides which
                    ' message appears.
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

                    ' The cone height is checked in this handler too, because it enters the sum
                    ' that the probe length is compared against.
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

                    ' The shank and sphere diameters do not enter the length calculation, but a
                    ' bad value in either still stops the handler before the Vrml calls.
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

                    'Probelength Input???
                    If Not IsNumeric(TbSphere_TB_ProbeLenght.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' The probe length must also be positive before it is compared against the
                    ' summed heights.
                    If TbSphere_TB_ProbeLenght.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' After this rewrite all three values used in the sum and the comparison hold
                    ' dot decimals, matching InvariantCulture.
                    If TbSphere_TB_ProbeLenght.Text.Contains(",") Then
                        TbSphere_TB_ProbeLenght.Text = Replace(TbSphere_TB_ProbeLenght.Text, ",", ".")
                    End If


                    'Neuberechenun der Schafthöhe
                    Dim Summe As Double = Double.Parse(TbSphere_TB_HZyl.Text, CultureInfo.InvariantCulture) + Double.Parse(TbSphere_TB_HCone.Text, CultureInfo.InvariantCulture)
                    ' The length is raised when it is reached by the cylinder plus cone height, or
                    ' by the cylinder height alone. Example: HZyl 10, HCone 5 and ProbeLenght 12
                    ' give a Summe of 15, and 15 >= 12, so the length becomes 16. With ProbeLenght
                    ' 20 neither test holds and nothing changes.
                    If Summe >= Double.Parse(TbSphere_TB_ProbeLenght.Text, CultureInfo.InvariantCulture) Or Double.Parse(TbSphere_TB_HZyl.Text, CultureInfo.InvariantCulture) >= Double.Parse(TbSphere_TB_ProbeLenght.Text, CultureInfo.InvariantCulture) Then
                        ' The new length is one unit above the sum. ToString uses the current
                        ' culture, so a fractional result may show a comma; the next Enter
                        ' rewrites that comma to a dot before parsing.
                        TbSphere_TB_ProbeLenght.Text = (Summe + 1).ToString()
                        ' CDbl reads the text back under the current culture, the same culture
                        ' ToString used above. The value is saved at once, so it is written even
                        ' if a later Vrml call throws.
                        My.Settings.ProbeLenght = CDbl(TbSphere_TB_ProbeLenght.Text)
                        My.Settings.Save()
                    End If

                    ' The three Vrml routines are reached only after all six fields have passed
                    ' and the length has been corrected, and they are called in this order.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If

        Catch ex As Exception
            ' Any exception from parsing, saving settings or the Vrml calls ends here. The caption
            ' names the handler, which tells which box started the run, and nothing is rethrown.
            MessageBox.Show(ex.Message, "Error in Sub TbSphere_TB_HZyl_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This follows the same sequence as the cylinder-height handler, started by Enter in the
    ''' cone-height box; only the second half of the length test differs.
    ''' </summary>
    Private Sub TbSphere_TB_HCone_KeyDown(sender As System.Object, e As System.Windows.Input.KeyEventArgs) Handles TbSphere_TB_HCone.KeyDown
        Try
            If (e.Key = Key.Enter) Then
                ' The empty test here is on the cone-height box itself; the other five fields
                ' still go through the numeric checks below.
                If TbSphere_TB_HCone.Text <> "" Then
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

                    'Probelength Input???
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


                    'Neuberechenun der Schafthöhe
                    Dim Summe As Double = Double.Parse(TbSphere_TB_HZyl.Text, CultureInfo.InvariantCulture) + Double.Parse(TbSphere_TB_HCone.Text, CultureInfo.InvariantCulture)
                    ' The sum test is the same as in the cylinder-height handler, but here it is
                    ' the cone height, not the cylinder height, that is compared alone against the
                    ' length. Example: HZyl 3.5, HCone 2 and ProbeLenght 5 give a Summe of 5.5,
                    ' and 5.5 >= 5, so the length becomes 6.5.
                    If Summe >= Double.Parse(TbSphere_TB_ProbeLenght.Text, CultureInfo.InvariantCulture) Or Double.Parse(TbSphere_TB_HCone.Text, CultureInfo.InvariantCulture) >= Double.Parse(TbSphere_TB_ProbeLenght.Text, CultureInfo.InvariantCulture) Then
                        TbSphere_TB_ProbeLenght.Text = (Summe + 1).ToString()
                        My.Settings.ProbeLenght = CDbl(TbSphere_TB_ProbeLenght.Text)
                        My.Settings.Save()
                    End If

                    ' These run in the same order as in the other two handlers, after the possible
                    ' length correction.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If

        Catch ex As Exception
            ' The caption names this handler, so its errors can be told apart from those of the
            ' cylinder-height handler.
            MessageBox.Show(ex.Message, "Error in Sub TbSphere_TB_HCone_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Enter in the shank-diameter box validates and normalizes the same six fields but has no
    ''' length correction, because the shank diameter is not part of the summed heights; the probe
    ''' length stays as typed.
    ''' </summary>
    Private Sub TbSphere_TB_DShank_KeyDown(sender As System.Object, e As System.Windows.Input.KeyEventArgs) Handles TbSphere_TB_DShank.KeyDown
        Try
            If (e.Key = Key.Enter) Then
                ' The empty test applies only to the shank-diameter box; any other empty field
                ' fails its IsNumeric check.
                If TbSphere_TB_DShank.Text <> "" Then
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

                    ' The shank field is checked in its fixed place in the order, not first, so an
                    ' invalid diameter or height earlier in the order is reported before it.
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

                    'Probelength Input???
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

                    ' The Vrml routines run with whatever probe length the box holds, since this
                    ' handler never changes that value or the saved setting.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If

        Catch ex As Exception
            ' The caption names the shank handler; as in the others, the exception is shown and
            ' not rethrown.
            MessageBox.Show(ex.Message, "Error in Sub TbSphere_TB_DShank_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub


End Class
