' Validates the polygon dimensions typed into the window for one of two polygon variants. It
' derives the circumscribed radius of a regular polygon from the edge count and an edge length,
' then stores a radius class and a probe length in the application settings before calling the
' three Vrml routines. Each variant's branch checks its text boxes in a fixed order and leaves the
' handler at the first failure with a message. Num_Edges, Angle, length and Radius are not
' declared in the method, so the values assigned here outlast the handler.
Imports System.Math
Imports System.Windows

Partial Public Class ComponentData
    Inherits System.Windows.Window

    Private Sub TbPolygon_Update_Click(sender As Object, e As RoutedEventArgs) Handles TbPolygon_Update.Click
        Try
            ' IsChecked is a nullable Boolean; comparing it with True gives Nothing when it is
            ' unset, which If treats as false, so neither branch runs in that state.
            Dim UserInput As Boolean = True
            If RB_V1Poly.IsChecked = UserInput Then
                ' In VB string comparison, Nothing also matches an empty string, so cleared boxes
                ' are caught here as well.
                If V1Polygon_TB_NrOfEdge.Text = Nothing Or V1Polygon_TB_EdgeLength.Text = Nothing Or V1Polygon_TB_Height.Text = Nothing Then
                    MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                ' IsNumeric must pass before the numeric comparisons below, which convert the text
                ' to a number at run time; non-numeric text there would raise a conversion error
                ' and reach the Catch instead of this message.
                If IsNumeric(V1Polygon_TB_NrOfEdge.Text) = False Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                ' This check runs before the decimal check, so a fractional value under 3 is
                ' reported as too few edges. The box is reset to the minimum and the user must
                ' click again.
                If V1Polygon_TB_NrOfEdge.Text < 3 Then
                    MessageBox.Show("Die Anzahl der Ecken muss mindesten 3 sein! Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    V1Polygon_TB_NrOfEdge.Text = 3
                    Exit Sub
                End If

                ' Rejects fractional edge counts by looking for either decimal separator in the
                ' text.
                If V1Polygon_TB_NrOfEdge.Text.Contains(",") Or V1Polygon_TB_NrOfEdge.Text.Contains(".") Then
                    MessageBox.Show("Es können nur ganze Werte für die Anzahl der Ecken verwendet werden! Bitte Überprüfen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If

                If IsNumeric(V1Polygon_TB_EdgeLength.Text) = False Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If V1Polygon_TB_EdgeLength.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                ' Commas are swapped for periods after validation so that Val on the length line
                ' reads the decimal part; Val only accepts a period as separator, so "2,5" would
                ' otherwise give 2.
                If V1Polygon_TB_EdgeLength.Text.Contains(",") Then
                    V1Polygon_TB_EdgeLength.Text = Replace(V1Polygon_TB_EdgeLength.Text, ",", ".")
                End If
                If IsNumeric(V1Polygon_TB_Height.Text) = False Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If V1Polygon_TB_Height.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If V1Polygon_TB_Height.Text.Contains(",") Then
                    V1Polygon_TB_Height.Text = Replace(V1Polygon_TB_Height.Text, ",", ".")
                End If
                ' The upper limit of 90 is checked last; the box is set to 90 and nothing is
                ' computed.
                If V1Polygon_TB_NrOfEdge.Text > 90 Then
                    MessageBox.Show("Wert überschreitet den zulässigen MAX Wert von 90! Bitte korrigieren!", "Falsche Eingabe", MessageBoxButton.OK, MessageBoxImage.Information)
                    V1Polygon_TB_NrOfEdge.Text = 90

                    Exit Sub
                End If
                Num_Edges = V1Polygon_TB_NrOfEdge.Text
                ' Central angle in radians: 360 degrees divided by the edge count, then converted
                ' with pi. Six edges give 60°, about 1.047.
                Angle = 360 / Num_Edges / 180 * pi
                length = Val(V1Polygon_TB_EdgeLength.Text)
                ' Circumradius from chord length: an edge L spans angle θ at the centre, so L² =
                ' 2R²(1 − cos θ). Six edges of 10: 100/2/0.5 = 100, root 10. Four edges of 10:
                ' 100/2/1 = 50, R ≈ 7.07.
                Radius = (length ^ 2 / 2 / (1 - Cos(Angle))) ^ 0.5
                ' Maps the radius to one of three stored values: 50 and above gives 25, 10 up to
                ' under 50 gives 10, below 10 gives 12. The hexagon above (R = 10) stores 10; the
                ' square (R ≈ 7.07) stores 12.
                If Radius >= 50 Then
                    My.Settings.PolyRadius1 = 25
                End If
                If Radius < 50 Then
                    If Radius >= 10 Then
                        My.Settings.PolyRadius1 = 10
                    Else
                        My.Settings.PolyRadius1 = 12
                    End If
                End If
                ' Probe length is 1.4 times the radius rounded to a whole number: 14 for R = 10,
                ' and 10 for R ≈ 7.07 (9.9 rounded). Save then persists both values.
                My.Settings.ProbeLenght = Math.Round((Radius * 1.4))
                My.Settings.Save()

            End If

            ' Repeats the first variant's validation sequence with separate upper and lower edge
            ' lengths; all four fields must be filled and valid before anything is computed.
            If RB_V2Poly.IsChecked = UserInput Then
                If V2Polygon_TB_NrOfEdge.Text = Nothing Or V2Polygon_TB_UpperEdgeLength.Text = Nothing Or V2Polygon_TB_LowerEdgeLength.Text = Nothing Or V2Polygon_TB_Height.Text = Nothing Then
                    MessageBox.Show("Es fehlen Werte bei den Eingabefeldern! Bitte Überprüfen und Werte ergänzen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If IsNumeric(V2Polygon_TB_NrOfEdge.Text) = False Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If V2Polygon_TB_NrOfEdge.Text < 3 Then
                    MessageBox.Show("Die Anzahl der Ecken muss mindesten 3 sein! Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    V2Polygon_TB_NrOfEdge.Text = 3
                    Exit Sub
                End If
                If V2Polygon_TB_NrOfEdge.Text.Contains(",") Or V2Polygon_TB_NrOfEdge.Text.Contains(".") Then
                    MessageBox.Show("Es können nur ganze Werte für die Anzahl der Ecken verwendet werden! Bitte Überprüfen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If

                If IsNumeric(V2Polygon_TB_UpperEdgeLength.Text) = False Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If V2Polygon_TB_UpperEdgeLength.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If V2Polygon_TB_UpperEdgeLength.Text.Contains(",") Then
                    V2Polygon_TB_UpperEdgeLength.Text = Replace(V2Polygon_TB_UpperEdgeLength.Text, ",", ".")
                End If
                If IsNumeric(V2Polygon_TB_LowerEdgeLength.Text) = False Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If V2Polygon_TB_LowerEdgeLength.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If V2Polygon_TB_LowerEdgeLength.Text.Contains(",") Then
                    V2Polygon_TB_LowerEdgeLength.Text = Replace(V2Polygon_TB_LowerEdgeLength.Text, ",", ".")
                End If
                If IsNumeric(V2Polygon_TB_Height.Text) = False Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If V2Polygon_TB_Height.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If V2Polygon_TB_Height.Text.Contains(",") Then
                    V2Polygon_TB_Height.Text = Replace(V2Polygon_TB_Height.Text, ",", ".")
                End If

                If V2Polygon_TB_NrOfEdge.Text > 90 Then
                    MessageBox.Show("Anzahl der Ecken überschreitet den zulässigen MAX Wert von 90! Bitte korrigieren!", "Falsche Eingabe", MessageBoxButton.OK, MessageBoxImage.Information)
                    V2Polygon_TB_NrOfEdge.Text = 90
                    Exit Sub
                End If

                Num_Edges = V2Polygon_TB_NrOfEdge.Text
                Angle = 360 / Num_Edges / 180 * pi
                ' Only the upper edge length feeds the radius, so PolyRadius2 and the probe length
                ' follow it. The text is converted implicitly here rather than through Val.
                length = V2Polygon_TB_UpperEdgeLength.Text
                Radius = (length ^ 2 / 2 / (1 - Cos(Angle))) ^ 0.5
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
                ' ProbeLenght is shared with the first variant, so whichever branch runs last sets
                ' its value.
                My.Settings.ProbeLenght = Math.Round((Radius * 1.4))
                My.Settings.Save()

            End If
            ' Runs after both branches whichever radio button is set, but any Exit Sub above skips
            ' it. It is therefore reached only after valid input or when neither variant is
            ' selected.
            VrmlBasic() : VrmlProbe() : VrmlUpdate()

        Catch ex As Exception
            ' Any exception lands here as a message box, including failed conversions and errors
            ' raised inside the Vrml calls. Settings saved before the failure stay saved.
            MessageBox.Show(ex.Message, "Error in Sub TbPolygon_Update_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

End Class
