' Validates the polygon dimensions typed into the window and turns them into probe settings before
' an item is created. One of two input sets is read, depending on which radio button is checked.
' The edge count and one edge length give the radius of the circle through the polygon's corners.
' That radius chooses a polygon-radius setting and a probe length, both stored in My.Settings. Any
' failed check shows a German hint and leaves the handler before CreateItem runs, so an item is
' only built from input that passed every check.
Imports System.Windows.Media.Animation
Imports System.Windows
Imports System.Math
Imports WinForms = System.Windows.Forms
Imports System.Runtime.InteropServices


Partial Public Class ComponentData
    Inherits Window

    ''' <summary>
    ''' Click handler for the export button. The steps run in a fixed order: presence check, numeric
    ''' check, range check, decimal-separator handling, upper edge limit, then the calculation. Each
    ''' failed check exits at once, so later checks may assume the earlier ones passed.
    ''' </summary>
    Private Sub TbPolygon_Export_Click(sender As Object, e As RoutedEventArgs) Handles TbPolygon_Export.Click
        'Belegen der einzelnen Werte zur Berechnung des Durchmessers des Polygons
        Try

            ' First variant: a single edge length plus a height.
            If RB_V1Poly.IsChecked = True Then

                ' In VB, comparing a string to Nothing with = also matches an empty string, so
                ' blank fields are caught here.
                If V1Polygon_TB_NrOfEdge.Text = Nothing Or V1Polygon_TB_EdgeLength.Text = Nothing Or V1Polygon_TB_Height.Text = Nothing Then
                    MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If

                ' IsNumeric runs before every CDbl so that the conversion below it cannot fail on
                ' non-numeric text.
                If Not IsNumeric(V1Polygon_TB_NrOfEdge.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If

                ' Too few corners: the field is reset to the minimum of 3 and the handler stops,
                ' so the user must press export again.
                If CDbl(V1Polygon_TB_NrOfEdge.Text) < 3 Then
                    MessageBox.Show("Die Anzahl der Ecken muss mindesten 3 sein! Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    V1Polygon_TB_NrOfEdge.Text = 3
                    Exit Sub
                End If
                ' The whole-number check comes after the range check, so "2.5" is reported as too
                ' small rather than as a fraction.
                If V1Polygon_TB_NrOfEdge.Text.Contains(",") Or V1Polygon_TB_NrOfEdge.Text.Contains(".") Then
                    MessageBox.Show("Es können nur ganze Werte für die Anzahl der Ecken verwendet werden! Bitte Überprüfen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If

                If Not IsNumeric(V1Polygon_TB_EdgeLength.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                ' Lengths must be strictly positive, because a zero length would give a radius of
                ' 0.
                If CDbl(V1Polygon_TB_EdgeLength.Text) <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                ' The comma is swapped for a dot so that the invariant-culture parse further down
                ' reads "12,5" as 12.5.
                If V1Polygon_TB_EdgeLength.Text.Contains(",") Then
                    V1Polygon_TB_EdgeLength.Text = Replace(V1Polygon_TB_EdgeLength.Text, ",", ".")
                End If

                ' The height is checked the same way as the edge length, but the radius
                ' calculation below does not read it.
                If Not IsNumeric(V1Polygon_TB_Height.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If CDbl(V1Polygon_TB_Height.Text) <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If V1Polygon_TB_Height.Text.Contains(",") Then
                    V1Polygon_TB_Height.Text = Replace(V1Polygon_TB_Height.Text, ",", ".")
                End If

                'Begrenzung der Ecken auf maximal 90
                If CDbl(V1Polygon_TB_NrOfEdge.Text) > 90 Then
                    MessageBox.Show("Wert überschreitet den zulässigen MAX Wert von 90! Bitte korrigieren!", "Falsche Eingabe", MessageBoxButton.OK, MessageBoxImage.Information)
                    ' Too many corners: the field is capped at 90 and the handler stops without
                    ' calculating.
                    V1Polygon_TB_NrOfEdge.Text = 90
                    Exit Sub
                End If


                ' The validated text is converted to the edge count held in a shared field.
                Num_Edges = V1Polygon_TB_NrOfEdge.Text
                ' Central angle between two neighbouring corners in radians, for example 6 edges
                ' gives 360/6 = 60 degrees, which is about 1.0472.
                Angle = 360 / (Num_Edges) / 180 * pi
                length = Double.Parse(V1Polygon_TB_EdgeLength.Text, System.Globalization.CultureInfo.InvariantCulture)
                ' Chord formula s² = 2R²(1 − cos θ) solved for R. For 6 edges and length 10: 100/2
                ' = 50, divided by (1 − 0.5) gives 100, and the root is R = 10.
                Radius = ((length ^ 2) / 2 / (1 - Cos(Angle))) ^ 0.5
                ' Buckets by radius: 50 or more gives 25, 10 up to below 50 gives 10, and below 10
                ' gives 12. The worked example with R = 10 lands on 10.
                If Radius >= 50 Then My.Settings.PolyRadius1 = 25
                If Radius < 50 Then
                    If Radius >= 10 Then
                        My.Settings.PolyRadius1 = 10
                    Else
                        My.Settings.PolyRadius1 = 12
                    End If
                End If
                ' The probe length is 1.4 times the radius, rounded. R = 10 gives 14.
                My.Settings.ProbeLenght = Math.Round(Radius * 1.4)
                ' The settings are saved to disk so that later code and later sessions see the new
                ' values.
                My.Settings.Save()
            End If

            ' Second variant: upper and lower edge lengths plus a height. The checks are the same
            ' as above, and only the upper edge enters the calculation.
            If RB_V2Poly.IsChecked = True Then

                If V2Polygon_TB_NrOfEdge.Text = Nothing Or V2Polygon_TB_UpperEdgeLength.Text = Nothing Or V2Polygon_TB_LowerEdgeLength.Text = Nothing Or V2Polygon_TB_Height.Text = Nothing Then
                    MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If

                If Not IsNumeric(V2Polygon_TB_NrOfEdge.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If

                If CDbl(V2Polygon_TB_NrOfEdge.Text) < 3 Then
                    MessageBox.Show("Die Anzahl der Ecken muss mindesten 3 sein! Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    V2Polygon_TB_NrOfEdge.Text = 3
                    Exit Sub
                End If
                If V2Polygon_TB_NrOfEdge.Text.Contains(",") Or V2Polygon_TB_NrOfEdge.Text.Contains(".") Then
                    MessageBox.Show("Es können nur ganze Werte für die Anzahl der Ecken verwendet werden! Bitte Überprüfen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If

                If Not IsNumeric(V2Polygon_TB_UpperEdgeLength.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If CDbl(V2Polygon_TB_UpperEdgeLength.Text) <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If V2Polygon_TB_UpperEdgeLength.Text.Contains(",") Then
                    V2Polygon_TB_UpperEdgeLength.Text = Replace(V2Polygon_TB_UpperEdgeLength.Text, ",", ".")
                End If

                If Not IsNumeric(V2Polygon_TB_LowerEdgeLength.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If CDbl(V2Polygon_TB_LowerEdgeLength.Text) <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If V2Polygon_TB_LowerEdgeLength.Text.Contains(",") Then
                    V2Polygon_TB_LowerEdgeLength.Text = Replace(V2Polygon_TB_LowerEdgeLength.Text, ",", ".")
                End If

                If Not IsNumeric(V2Polygon_TB_Height.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If CDbl(V2Polygon_TB_Height.Text) <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If V2Polygon_TB_Height.Text.Contains(",") Then
                    V2Polygon_TB_Height.Text = Replace(V2Polygon_TB_Height.Text, ",", ".")
                End If

                'Begrenzung der Ecken auf maximal 90
                If CDbl(V2Polygon_TB_NrOfEdge.Text) > 90 Then
                    MessageBox.Show("Anzahl der Ecken überschreitet den zulässigen MAX Wert von 90! Bitte korrigieren!", "Falsche Eingabe", MessageBoxButton.OK, MessageBoxImage.Information)
                    V2Polygon_TB_NrOfEdge.Text = 90
                    Exit Sub
                End If


                Num_Edges = V2Polygon_TB_NrOfEdge.Text
                Angle = 360 / (Num_Edges) / 180 * pi
                ' Unlike the first variant, this converts the text implicitly instead of parsing
                ' it with the invariant culture.
                length = V2Polygon_TB_UpperEdgeLength.Text
                Radius = ((length ^ 2) / 2 / (1 - Cos(Angle))) ^ 0.5
                ' The buckets match the first variant, but the result goes to PolyRadius2.
                ' ProbeLenght is shared by both variants.
                If Radius >= 50 Then My.Settings.PolyRadius2 = 25
                If Radius < 50 Then
                    If Radius >= 10 Then
                        My.Settings.PolyRadius2 = 10
                    Else
                        My.Settings.PolyRadius2 = 12
                    End If
                End If
                My.Settings.ProbeLenght = Math.Round(Radius * 1.4)
                My.Settings.Save()
            End If

            ' Reached only if no check exited. It runs even when neither radio button is checked,
            ' using whatever settings are already stored.
            CreateItem()

        Catch ex As Exception
            ' Any exception is shown under the handler's name, including one thrown by the
            ' calculation, by saving the settings or by CreateItem.
            MessageBox.Show(ex.Message, "Error in Sub TbPolygon_Export_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

End Class
