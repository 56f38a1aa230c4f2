' Handles edits to a component window's polygon and half-sphere probe inputs and the switch
' between two disk layouts. The input handlers check their text boxes in a fixed order and stop at
' the first bad value with an information message. They rewrite decimal commas as points, because
' later parsing uses the invariant culture. The Enter handlers then store sizes derived from the
' input in My.Settings and save them. Each refresh calls VrmlBasic, VrmlProbe and VrmlUpdate in
' that order, while export calls CreateItem instead.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Partial Public Class ComponentData
    Inherits Window

    ''' <summary>
    ''' Acts only on Enter with a non-empty height box. It checks the edge count first, then the
    ''' upper edge length, the lower edge length and the height. It then derives a circumradius from
    ''' the edge count and the upper edge length, and from it the stored radius tier and probe
    ''' length.
    ''' </summary>
    Private Sub V2Polygon_TB_Height_KeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs) Handles V2Polygon_TB_Height.KeyDown
        Try
            If e.Key = Key.Enter Then
                If V2Polygon_TB_Height.Text <> "" Then
                    If IsNumeric(V2Polygon_TB_NrOfEdge.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' A count below 3 is written back as 3 and the handler stops, so the user must
                    ' press Enter again to apply it.
                    If CDbl(V2Polygon_TB_NrOfEdge.Text) < 3 Then
                        MessageBox.Show("Die Anzahl der Ecken muss mindesten 3 sein! Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        V2Polygon_TB_NrOfEdge.Text = 3
                        Exit Sub
                    End If
                    ' This runs after the minimum check, so an entry like "2.5" is reset to 3
                    ' rather than reported as a non-integer.
                    If V2Polygon_TB_NrOfEdge.Text.Contains(",") Or V2Polygon_TB_NrOfEdge.Text.Contains(".") Then
                        MessageBox.Show("Es können nur ganze Werte für die Anzahl der Ecken verwendet werden! Bitte Überprüfen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If IsNumeric(V2Polygon_TB_UpperEdgeLength.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(V2Polygon_TB_UpperEdgeLength.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' The comma is replaced only after the numeric and positive checks. The box
                    ' then holds the point form that the invariant-culture parse of the upper
                    ' length further down expects.
                    If V2Polygon_TB_UpperEdgeLength.Text.Contains(",") Then V2Polygon_TB_UpperEdgeLength.Text = Replace(V2Polygon_TB_UpperEdgeLength.Text, ",", ".")
                    If IsNumeric(V2Polygon_TB_LowerEdgeLength.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(V2Polygon_TB_LowerEdgeLength.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' Same normalization as the upper length, so every length box ends up in point
                    ' form.
                    If V2Polygon_TB_LowerEdgeLength.Text.Contains(",") Then V2Polygon_TB_LowerEdgeLength.Text = Replace(V2Polygon_TB_LowerEdgeLength.Text, ",", ".")
                    If IsNumeric(V2Polygon_TB_Height.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(V2Polygon_TB_Height.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    ' Same normalization applied to the height box.
                    If V2Polygon_TB_Height.Text.Contains(",") Then V2Polygon_TB_Height.Text = Replace(V2Polygon_TB_Height.Text, ",", ".")
                    ' The upper limit is checked only after all three length boxes are normalized,
                    ' so those rewrites remain even when the count is reset to 90.
                    If CDbl(V2Polygon_TB_NrOfEdge.Text) > 90 Then
                        MessageBox.Show("Anzahl der Ecken überschreitet den zulässigen MAX Wert von 90! Bitte korrigieren!", "Falsche Eingabe", MessageBoxButton.OK, MessageBoxImage.Information)
                        V2Polygon_TB_NrOfEdge.Text = 90
                        Exit Sub
                    End If
                    ' The text converts implicitly, and by this point it is known to be a whole
                    ' number from 3 to 90.
                    Num_Edges = V2Polygon_TB_NrOfEdge.Text
                    ' Gives the central angle per edge in radians. For example, 4 edges give 360/4
                    ' = 90, then 90/180*pi, which is a quarter of a full turn.
                    Angle = 360 / Num_Edges / 180 * pi
                    ' Only the upper edge length enters the radius calculation.
                    length = Double.Parse(V2Polygon_TB_UpperEdgeLength.Text, System.Globalization.CultureInfo.InvariantCulture)

                    ' Uses the chord relation s² = 2R²(1 − cos θ), solved for R. For a square with
                    ' edge 10, cos θ is 0, so R = sqrt(100/2) ≈ 7.07.
                    Radius = ((length ^ 2) / 2 / (1 - Math.Cos(Angle))) ^ 0.5
                    ' Sorts the radius into three tiers: 50 and above gives 25, 10 up to under 50
                    ' gives 10, and below 10 gives 12. A radius of 7.07 lands in the last tier.
                    If Radius >= 50 Then
                        My.Settings.PolyRadius2 = 25
                    End If
                    If Radius < 50 Then
                        If Radius >= 10 Then
                            My.Settings.PolyRadius2 = 10
                        Else
                            My.Settings.PolyRadius2 = 12
                        End If
                    End If
                    ' Probe length is 1.4 times the radius, rounded. For example, 7.07 gives 9.9,
                    ' which rounds to 10. Math.Round rounds exact halves to the even neighbour.
                    My.Settings.ProbeLenght = Math.Round(Radius * 1.4)
                    My.Settings.Save()
                    ' The settings are saved before the rebuild, so the VRML routines see the new
                    ' radius tier and probe length.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()

                End If
            End If
        Catch ex As Exception
            ' Any exception, including a failed conversion, ends up here instead of leaving the
            ' handler.
            MessageBox.Show(ex.Message, "Error in Sub V2Polygon_TB_Height_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Validates the sphere diameter and refreshes the model. Unlike the Enter handler below, it
    ''' leaves ProbeLenght unchanged.
    ''' </summary>
    Private Sub TbHalfsphere_Update_Click(sender As Object, e As RoutedEventArgs) Handles TbHalfsphere_Update.Click
        Try
            ' In Visual Basic, comparing a string to Nothing with = treats Nothing as an empty
            ' string, so an empty box is rejected here too.
            If TbHalfsphere_TB_DSphere.Text = Nothing Then
                MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If IsNumeric(TbHalfsphere_TB_DSphere.Text) = False Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If

            If CDbl(TbHalfsphere_TB_DSphere.Text) <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            ' Rewrites the comma so the box holds the point form that the diameter's
            ' invariant-culture parse in the Enter handler expects.
            If TbHalfsphere_TB_DSphere.Text.Contains(",") Then TbHalfsphere_TB_DSphere.Text = Replace(TbHalfsphere_TB_DSphere.Text, ",", ".")


            VrmlBasic()
            VrmlProbe()
            VrmlUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbHalfsphere_Update_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same diameter checks as the update button, then calls CreateItem instead of
    ''' rebuilding the preview.
    ''' </summary>
    Private Sub TbHalfsphere_Export_Click(sender As Object, e As RoutedEventArgs) Handles TbHalfsphere_Export.Click
        Try
            If TbHalfsphere_TB_DSphere.Text = Nothing Then
                MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If IsNumeric(TbHalfsphere_TB_DSphere.Text) = False Then
                MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If

            If CDbl(TbHalfsphere_TB_DSphere.Text) <= 0 Then
                MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            If TbHalfsphere_TB_DSphere.Text.Contains(",") Then TbHalfsphere_TB_DSphere.Text = Replace(TbHalfsphere_TB_DSphere.Text, ",", ".")


            CreateItem()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbHalfsphere_Export_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' On Enter, validates the diameter, derives ProbeLenght from it, saves the settings and
    ''' rebuilds the model.
    ''' </summary>
    Private Sub TbHalfsphere_TB_DSphere_KeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs) Handles TbHalfsphere_TB_DSphere.KeyDown
        Try
            If e.Key = Key.Enter Then
                If Not TbHalfsphere_TB_DSphere.Text = "" Then

                    If IsNumeric(TbHalfsphere_TB_DSphere.Text) = False Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If CDbl(TbHalfsphere_TB_DSphere.Text) <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Exit Sub
                    End If
                    If TbHalfsphere_TB_DSphere.Text.Contains(",") Then TbHalfsphere_TB_DSphere.Text = Replace(TbHalfsphere_TB_DSphere.Text, ",", ".")
                    ' Diameters below 10 are divided by 200, and larger ones by 100. So 8 gives
                    ' 0.04 and 20 gives 0.2, and the result jumps from 0.0495 at 9.9 to 0.1 at 10.
                    If Double.Parse(TbHalfsphere_TB_DSphere.Text, System.Globalization.CultureInfo.InvariantCulture) < 10 Then
                        My.Settings.ProbeLenght = Double.Parse(TbHalfsphere_TB_DSphere.Text, System.Globalization.CultureInfo.InvariantCulture) / 200
                    Else
                        My.Settings.ProbeLenght = Double.Parse(TbHalfsphere_TB_DSphere.Text, System.Globalization.CultureInfo.InvariantCulture) / 100
                    End If
                    ' Saving before the rebuild lets the VRML routines read the new probe length.
                    My.Settings.Save()
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbHalfsphere_TB_DZyl_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the first disk variant is selected. It hides the Cylinder, Cone and Force panels,
    ''' moves Shank up to row 2 and lets Disk span four rows from row 3.
    ''' </summary>
    Private Sub V1_Checked(sender As Object, e As RoutedEventArgs) Handles RB_V1Disk.Checked
        Try
            Cylinder.Visibility = Windows.Visibility.Hidden
            Cone.Visibility = Windows.Visibility.Hidden
            Force.Visibility = Windows.Visibility.Hidden
            Grid.SetRow(Shank, 2)
            Grid.SetRow(Disk, 3)
            Grid.SetRowSpan(Disk, 4)

            ' The model is rebuilt after the layout change, so the preview matches the chosen
            ' variant.
            VrmlBasic()
            VrmlProbe()
            VrmlUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub V1_Checked", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Reverses the first variant's layout. It shows the three panels again, places Shank in row 4
    ''' and places Disk in row 6 with a span of one.
    ''' </summary>
    Private Sub V2_Checked(sender As Object, e As RoutedEventArgs) Handles RB_V2Disk.Checked
        Try
            Cylinder.Visibility = Windows.Visibility.Visible
            Cone.Visibility = Windows.Visibility.Visible
            Force.Visibility = Windows.Visibility.Visible
            Grid.SetRow(Shank, 4)
            Grid.SetRow(Disk, 6)
            Grid.SetRowSpan(Disk, 1)

            ' Rebuilds the model for the second variant in the same three-step order.
            VrmlBasic()
            VrmlProbe()
            VrmlUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub V2_Checked", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

End Class
