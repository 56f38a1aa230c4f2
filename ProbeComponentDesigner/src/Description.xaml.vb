' A WPF window for entering the data of a polygon-shaped probe, with two radio buttons that switch
' which polygon group box is shown. Pressing Enter in the first polygon's edge count, edge length
' or height box always runs the same steps. It validates all three boxes, derives the polygon's
' circumradius from the edge count and edge length, maps it to a stored radius setting and a probe
' length, and saves the settings. Each of these handlers then calls VrmlBasic, VrmlProbe and
' VrmlUpdate, in that order. The class fields Num_Edges, Angle, length and Radius are overwritten
' on every recalculation, so they hold the values from the last successful Enter press.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports VB = Microsoft.VisualBasic

Partial Public Class ComponentData

    Inherits Window

    ' Probe components and design

    'module level parameters

    ' ---------------------------------
    ' Probe Data valid in whole module
    ' ---------------------------------
    Private Num_Edges As Int16
    ' --------------------------------------------

    Private Sub RB_V1Poly_Checked(sender As Object, e As RoutedEventArgs) Handles RB_V1Poly.Checked
        ' Runs when the first-polygon radio button becomes checked. It shows the first polygon's
        ' group box and hides the second. The hidden box uses Hidden rather than Collapsed, so it
        ' still reserves its layout space.
        Try
            RB_V1Poly.IsChecked = True

            'Show first polygon
            GB_V1Polygon.Visibility = Windows.Visibility.Visible
            'Hide second polygon
            GB_V2Polygon.Visibility = Windows.Visibility.Hidden
            ' -- display
            Grid.SetRowSpan(GB_V1Polygon, 2)

            'Send Data to VRML
            VrmlBasic() 'Basic - file
            ' Every handler in this class makes the three VRML calls in the same order: basic,
            ' probe, then update.
            VrmlProbe() 'Probe - file
            VrmlUpdate() 'Update Routings
        Catch ex As Exception
            ' Any exception from the layout changes or the VRML calls is caught here and shown in
            ' an error box, so it does not leave the event handler.
            MessageBox.Show(ex.Message, "Error in Sub RB_V1Poly_Checked", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the first-polygon handler: it shows the second polygon's group box and hides the
    ''' first.
    ''' </summary>
    Private Sub RB_V2Poly_Checked(sender As Object, e As RoutedEventArgs) Handles RB_V2Poly.Checked
        Try
            RB_V2Poly.IsChecked = True

            'Show second polygon
            GB_V2Polygon.Visibility = Windows.Visibility.Visible
            'Hide first polygon
            GB_V1Polygon.Visibility = Windows.Visibility.Hidden

            ' Unlike the first-polygon branch, the row is set to 1 before spanning two rows; the
            ' first polygon's box keeps whatever row the layout already gives it.
            Grid.SetRow(GB_V2Polygon, 1)
            Grid.SetRowSpan(GB_V2Polygon, 2)

            'Send Data to VRML
            VrmlBasic() 'Basic - file
            VrmlProbe() 'Probe - file
            VrmlUpdate() 'Update Routings
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub RB_V2Poly_Checked", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only on Enter; other keys pass through without any validation. An empty edge-count box
    ''' exits silently. Every other failed check shows a message and exits before anything is
    ''' calculated or saved.
    ''' </summary>
    Private Sub V1Polygon_TB_NrOfEdge_KeyDown(sender As Object, e As KeyEventArgs) Handles V1Polygon_TB_NrOfEdge.KeyDown
        Try
            If e.Key = Key.Enter Then
                'Check Value
                If V1Polygon_TB_NrOfEdge.Text = "" Then Exit Sub
                ' The edge count must be numeric before the comparisons below, which convert the
                ' text to a number.
                If Not IsNumeric(V1Polygon_TB_NrOfEdge.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                ' This runs before the decimal check, so an entry such as 2.5 is caught here and
                ' reset to 3. The handler then exits, so nothing is recalculated until Enter is
                ' pressed again.
                If V1Polygon_TB_NrOfEdge.Text < 3 Then
                    MessageBox.Show("Die Anzahl der Ecken muss mindesten 3 sein! Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    V1Polygon_TB_NrOfEdge.Text = 3
                    Exit Sub
                End If
                ' Catches fractional counts that passed the minimum check, such as 4.5, because
                ' the value is later stored in the Int16 field Num_Edges.
                If V1Polygon_TB_NrOfEdge.Text.Contains(",") Or V1Polygon_TB_NrOfEdge.Text.Contains(".") Then
                    MessageBox.Show("Es können nur ganze Werte für die Anzahl der Ecken verwendet werden! Bitte Überprüfen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                ' Edge length and height are validated here too, even though the edited box is the
                ' edge count. The calculation therefore never starts while any of the three boxes
                ' holds an invalid value.
                If Not IsNumeric(V1Polygon_TB_EdgeLength.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If V1Polygon_TB_EdgeLength.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                ' The comma is replaced by a dot in the text box itself, so later conversions and
                ' later Enter presses see the rewritten text.
                If V1Polygon_TB_EdgeLength.Text.Contains(",") Then V1Polygon_TB_EdgeLength.Text = Replace(V1Polygon_TB_EdgeLength.Text, ",", ".")
                If Not IsNumeric(V1Polygon_TB_Height.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If V1Polygon_TB_Height.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                ' Height is checked and rewritten the same way, but it does not enter the radius
                ' calculation below. A bad height only blocks the update.
                If V1Polygon_TB_Height.Text.Contains(",") Then V1Polygon_TB_Height.Text = Replace(V1Polygon_TB_Height.Text, ",", ".")
                ' Max number of edges = 90
                If V1Polygon_TB_NrOfEdge.Text > 90 Then
                    ' Counts above 90 are clamped to 90 in the box. As with the minimum, the
                    ' handler exits without recalculating.
                    MessageBox.Show("Anzahl der Ecken überschreitet den zulässigen MAX Wert von 90! Bitte korrigieren!", _
                                    "Falsche Eingabe", MessageBoxButton.OK, MessageBoxImage.Information)
                    V1Polygon_TB_NrOfEdge.Text = 90
                    Exit Sub
                End If

                ' -----------------------------------------------------------------------
                ' Start main function: Geometrical Calculation of Radius, Length & Angle
                ' -----------------------------------------------------------------------

                Num_Edges = V1Polygon_TB_NrOfEdge.Text
                'calculate Angle depending on number of Edges (Angle = 360 / Num_Edges, in radians)
                Angle = 360 / Num_Edges / 180 * pi

                ' Worked example for a hexagon: Num_Edges = 6 gives Angle = 360/6/180*pi ≈ 1.047
                ' and cos = 0.5. An edge length of 10 then gives Radius = ((100/2)/0.5)^0.5 = 10,
                ' so a hexagon's radius equals its edge.
                length = V1Polygon_TB_EdgeLength.Text
                ' Length + Angle -> Radius
                '   r = sqrt( a^2 / (2 - 2 cos A) )

                ' Calculate Radius = R
                Radius = ((length ^ 2 / 2) / (1 - Math.Cos(Angle))) ^ 0.5

                ' ----------------------------------------------------------------------------------------------------------------

                'Check Radius
                If Radius >= 50 Then 'Radius too big
                    ' The stored PolyRadius1 is a fixed value chosen by range, not the computed
                    ' radius. Any radius of 50 or more stores 25.
                    My.Settings.PolyRadius1 = 25 'standard value
                End If
                ' For a radius from 10 up to below 50, PolyRadius1 stores 10; below 10 it stores
                ' 12. Example: a square with edge 10 gives Angle = pi/2, cos = 0 and Radius =
                ' 50^0.5 ≈ 7.07, which stores 12.
                If Radius < 50 Then
                    If Radius >= 10 Then 'Radius ok
                        My.Settings.PolyRadius1 = 10
                    Else 'Radius too small. Write standard-value Radius 
                        My.Settings.PolyRadius1 = 12
                    End If
                End If

                'Create Probe
                My.Settings.ProbeLenght = Math.Round(Radius * 1.4)
                ' ProbeLenght comes from the computed radius, not the range value. The hexagon
                ' above gives round(14) = 14, and the square gives round(9.9) = 10. Math.Round by
                ' default rounds exact halves to the even neighbour. Both settings are saved
                ' before the VRML calls run.
                My.Settings.Save()

                'Send Data to VRML 
                VrmlBasic() 'Basic - file
                VrmlProbe() 'Probe - file
                VrmlUpdate() 'Update Routings
            End If

        Catch ex As Exception
            ' Conversion failures and errors from the VRML calls both end up here as an error box.
            MessageBox.Show(ex.Message, "Error in Sub V1Polygon_TB_NrOfEdge_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the edge-count handler. Only the empty check looks at this box: an empty
    ''' edge-count or height box fails its numeric check and shows a message instead of exiting
    ''' silently.
    ''' </summary>
    Private Sub V1Polygon_TB_EdgeLength_KeyDown(sender As Object, e As KeyEventArgs) Handles V1Polygon_TB_EdgeLength.KeyDown
        Try
            If e.Key = Key.Enter Then
                'Check Value
                If V1Polygon_TB_EdgeLength.Text = "" Then Exit Sub
                If Not IsNumeric(V1Polygon_TB_NrOfEdge.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                ' A count below 3 resets the edge-count box while the user is editing the edge
                ' length, and exits without recalculating.
                If V1Polygon_TB_NrOfEdge.Text < 3 Then
                    MessageBox.Show("Die Anzahl der Ecken muss mindesten 3 sein! Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    V1Polygon_TB_NrOfEdge.Text = 3
                    Exit Sub
                End If
                If V1Polygon_TB_NrOfEdge.Text.Contains(",") Or V1Polygon_TB_NrOfEdge.Text.Contains(".") Then
                    MessageBox.Show("Es können nur ganze Werte für die Anzahl der Ecken verwendet werden! Bitte Überprüfen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If Not IsNumeric(V1Polygon_TB_EdgeLength.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If V1Polygon_TB_EdgeLength.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                ' The edge length is rewritten with a dot before it is read into length further
                ' down.
                If V1Polygon_TB_EdgeLength.Text.Contains(",") Then V1Polygon_TB_EdgeLength.Text = Replace(V1Polygon_TB_EdgeLength.Text, ",", ".")
                If Not IsNumeric(V1Polygon_TB_Height.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If V1Polygon_TB_Height.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If V1Polygon_TB_Height.Text.Contains(",") Then V1Polygon_TB_Height.Text = Replace(V1Polygon_TB_Height.Text, ",", ".")
                ' Max number of edges = 90
                If V1Polygon_TB_NrOfEdge.Text > 90 Then
                    MessageBox.Show("Anzahl der Ecken überschreitet den zulässigen MAX Wert von 90! Bitte korrigieren!", _
                                    "Falsche Eingabe", MessageBoxButton.OK, MessageBoxImage.Information)
                    V1Polygon_TB_NrOfEdge.Text = 90
                    Exit Sub
                End If

                ' -----------------------------------------------------------------------
                ' Start main function: Geometrical Calculation of Radius, Length & Angle
                ' -----------------------------------------------------------------------

                Num_Edges = V1Polygon_TB_NrOfEdge.Text
                'calculate Angle depending on number of Edges (Angle = 360 / Num_Edges, in radians)
                Angle = 360 / Num_Edges / 180 * pi

                ' Worked example for a triangle: Num_Edges = 3 gives Angle ≈ 2.094 and cos = -0.5.
                ' An edge of 10 gives Radius = (50/1.5)^0.5 ≈ 5.77, which stores PolyRadius1 = 12
                ' and ProbeLenght = round(8.08) = 8.
                length = V1Polygon_TB_EdgeLength.Text
                ' Length + Angle -> Radius
                '   r = sqrt( a^2 / (2 - 2 cos A) )

                ' Calculate Radius = R
                Radius = ((length ^ 2 / 2) / (1 - Math.Cos(Angle))) ^ 0.5

                ' ----------------------------------------------------------------------------------------------------------------

                'Check Radius
                If Radius >= 50 Then 'Radius too big
                    ' The two range tests do not overlap: exactly 50 stores 25 and exactly 10
                    ' stores 10. For large counts, 90 edges of length 5 give Radius ≈ 71.6, which
                    ' stores 25 and a probe length of 100.
                    My.Settings.PolyRadius1 = 25 'standard value
                End If
                If Radius < 50 Then
                    If Radius >= 10 Then 'Radius ok
                        My.Settings.PolyRadius1 = 10
                    Else 'Radius too small. Write standard-value Radius 
                        My.Settings.PolyRadius1 = 12
                    End If
                End If

                'Create Probe
                My.Settings.ProbeLenght = Math.Round(Radius * 1.4)
                ' Save persists both settings before the VRML calls, just as in the other two
                ' Enter handlers.
                My.Settings.Save()

                'Send Data to VRML 
                VrmlBasic() 'Basic - file
                VrmlProbe() 'Probe - file
                VrmlUpdate() 'Update Routings
            End If

        Catch ex As Exception
            ' Reports failures of this handler in the same way as the other handlers do.
            MessageBox.Show(ex.Message, "Error in Sub V1Polygon_TB_EdgeLength_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Third copy of the same steps, for the height box. A change to the checks, the formula or the
    ''' radius ranges has to be made in all three Enter handlers, or the result will depend on which
    ''' box Enter was pressed in.
    ''' </summary>
    Private Sub V1Polygon_TB_Height_KeyDown(sender As Object, e As KeyEventArgs) Handles V1Polygon_TB_Height.KeyDown
        Try
            If e.Key = Key.Enter Then
                'Check Value
                If V1Polygon_TB_Height.Text = "" Then Exit Sub
                If Not IsNumeric(V1Polygon_TB_NrOfEdge.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                ' As in the other handlers, a count below 3 is corrected in the edge-count box and
                ' the update is skipped.
                If V1Polygon_TB_NrOfEdge.Text < 3 Then
                    MessageBox.Show("Die Anzahl der Ecken muss mindesten 3 sein! Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    V1Polygon_TB_NrOfEdge.Text = 3
                    Exit Sub
                End If
                If V1Polygon_TB_NrOfEdge.Text.Contains(",") Or V1Polygon_TB_NrOfEdge.Text.Contains(".") Then
                    MessageBox.Show("Es können nur ganze Werte für die Anzahl der Ecken verwendet werden! Bitte Überprüfen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If Not IsNumeric(V1Polygon_TB_EdgeLength.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If V1Polygon_TB_EdgeLength.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                ' The edge length is rewritten here as well, so pressing Enter in the height box
                ' can also change the edge-length text.
                If V1Polygon_TB_EdgeLength.Text.Contains(",") Then V1Polygon_TB_EdgeLength.Text = Replace(V1Polygon_TB_EdgeLength.Text, ",", ".")
                If Not IsNumeric(V1Polygon_TB_Height.Text) Then
                    MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                If V1Polygon_TB_Height.Text <= 0 Then
                    MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If
                ' The height box's own value is rewritten last, after all other checks have
                ' passed.
                If V1Polygon_TB_Height.Text.Contains(",") Then V1Polygon_TB_Height.Text = Replace(V1Polygon_TB_Height.Text, ",", ".")
                ' Max number of edges = 90
                If V1Polygon_TB_NrOfEdge.Text > 90 Then
                    MessageBox.Show("Anzahl der Ecken überschreitet den zulässigen MAX Wert von 90! Bitte korrigieren!", _
                                    "Falsche Eingabe", MessageBoxButton.OK, MessageBoxImage.Information)
                    V1Polygon_TB_NrOfEdge.Text = 90
                    Exit Sub
                End If

                ' -----------------------------------------------------------------------
                ' Start main function: Geometrical Calculation of Radius, Length & Angle
                ' -----------------------------------------------------------------------

                Num_Edges = V1Polygon_TB_NrOfEdge.Text
                'calculate Angle depending on number of Edges (Angle = 360 / Num_Edges, in radians)
                Angle = 360 / Num_Edges / 180 * pi

                ' length and Angle are recomputed from the current box contents, not from earlier
                ' values, so a stale Num_Edges from an earlier press is overwritten.
                length = V1Polygon_TB_EdgeLength.Text
                ' Length + Angle -> Radius
                '   r = sqrt( a^2 / (2 - 2 cos A) )

                ' Calculate Radius = R
                Radius = ((length ^ 2 / 2) / (1 - Math.Cos(Angle))) ^ 0.5

                ' ----------------------------------------------------------------------------------------------------------------

                'Check Radius
                If Radius >= 50 Then 'Radius too big
                    ' Same radius-to-setting ranges as in the other handlers: 50 or more stores
                    ' 25, 10 up to below 50 stores 10, and below 10 stores 12.
                    My.Settings.PolyRadius1 = 25 'standard value
                End If
                If Radius < 50 Then
                    If Radius >= 10 Then 'Radius ok
                        My.Settings.PolyRadius1 = 10
                    Else 'Radius too small. Write standard-value Radius 
                        My.Settings.PolyRadius1 = 12
                    End If
                End If

                'Create Probe
                My.Settings.ProbeLenght = Math.Round(Radius * 1.4)
                ' The settings are written to storage here, before the VRML calls.
                My.Settings.Save()

                'Send Data to VRML 
                VrmlBasic() 'Basic - file
                VrmlProbe() 'Probe - file
                ' The update call comes last, after both file calls, as in every other handler.
                VrmlUpdate() 'Update Routings
            End If

        Catch ex As Exception
            ' Any exception, including one from the VRML calls, is shown with this handler's name
            ' in the title.
            MessageBox.Show(ex.Message, "Error in Sub V1Polygon_TB_Height_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

End Class
