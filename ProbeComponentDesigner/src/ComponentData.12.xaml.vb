' Handles Enter in three polygon text boxes (edge count, upper edge length and lower edge length)
' with one shared sequence. It checks all four polygon inputs, derives a circumradius from the
' edge count and the upper edge length, stores two derived sizes in My.Settings, saves them and
' then calls the three Vrml routines. The handlers differ only in which box must be non-empty and
' in the caption of the error box. Checking stops at the first failure with an information
' message. The text boxes are compared directly with numbers, so every check relies on implicit
' conversion from string to Double. Num_Edges, Angle, pi, length and Radius are not declared here,
' so their values persist after each call.
Imports AxblaxxunCC3DLib
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media.Media3D

Partial Public Class ComponentData
    Inherits System.Windows.Window


#Region "V2Polygon Coding"




    ''' <summary>
    ''' Runs the recompute when Enter is pressed in the edge count box. Other keys, or an empty box,
    ''' do nothing. All four inputs are checked before anything is saved, because the same settings
    ''' are written whichever box fired.
    ''' </summary>
    Private Sub V2Polygon_TB_NrOfEdge_KeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs) Handles V2Polygon_TB_NrOfEdge.KeyDown
        Try
            If e.Key = Key.Enter Then
                If Not V2Polygon_TB_NrOfEdge.Text = "" Then
                    If Not IsNumeric(V2Polygon_TB_NrOfEdge.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    ' The text is converted to Double for this comparison, so a fraction such as
                    ' 2.5 is reset to 3 here before the whole-number test below sees it.
                    If V2Polygon_TB_NrOfEdge.Text < 3 Then
                        MessageBox.Show("Die Anzahl der Ecken muss mindesten 3 sein! Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        ' Resetting the box does not start a recompute; the user has to press
                        ' Enter again.
                        V2Polygon_TB_NrOfEdge.Text = 3
                        Return
                    End If

                    ' The count is already known to be numeric, so a comma or dot can only mark a
                    ' fraction, and values such as 4.5 or 4,0 are rejected.
                    If V2Polygon_TB_NrOfEdge.Text.Contains(",") Or V2Polygon_TB_NrOfEdge.Text.Contains(".") Then
                        MessageBox.Show("Es können nur ganze Werte für die Anzahl der Ecken verwendet werden! Bitte Überprüfen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    If Not IsNumeric(V2Polygon_TB_UpperEdgeLength.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    If V2Polygon_TB_UpperEdgeLength.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    ' Val, used below, reads only a dot as the decimal separator and stops at the
                    ' first comma. Val("2,5") would give 2, while the replaced text gives 2.5. The
                    ' numeric tests above run before this and parse with the current culture.
                    If V2Polygon_TB_UpperEdgeLength.Text.Contains(",") Then
                        V2Polygon_TB_UpperEdgeLength.Text = Replace(V2Polygon_TB_UpperEdgeLength.Text, ",", ".")
                    End If

                    If Not IsNumeric(V2Polygon_TB_LowerEdgeLength.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    If V2Polygon_TB_LowerEdgeLength.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    ' The lower edge length gets the same numeric, positive and separator
                    ' handling, although the radius below uses only the upper edge length.
                    If V2Polygon_TB_LowerEdgeLength.Text.Contains(",") Then
                        V2Polygon_TB_LowerEdgeLength.Text = Replace(V2Polygon_TB_LowerEdgeLength.Text, ",", ".")
                    End If

                    If Not IsNumeric(V2Polygon_TB_Height.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    If V2Polygon_TB_Height.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    ' The height is normalized the same way, and the text box keeps the dot form
                    ' after the handler returns.
                    If V2Polygon_TB_Height.Text.Contains(",") Then
                        V2Polygon_TB_Height.Text = Replace(V2Polygon_TB_Height.Text, ",", ".")
                    End If


                    ' The upper limit is checked only after every length passes, so an edge count
                    ' that is too large is reported last and clamped to 90, again without a
                    ' recompute.
                    If V2Polygon_TB_NrOfEdge.Text > 90 Then
                        MessageBox.Show("Anzahl der Ecken überschreitet den zulässigen MAX Wert von 90! Bitte korrigieren!", "Falsche Eingabe", MessageBoxButton.OK, MessageBoxImage.Information)
                        V2Polygon_TB_NrOfEdge.Text = 90
                        Return
                    End If

                    Num_Edges = V2Polygon_TB_NrOfEdge.Text
                    ' Central angle of one edge, 360/n degrees, converted to radians by dividing
                    ' by 180 and multiplying by pi. For n = 6 this is 60 degrees.
                    Angle = ((360 / Num_Edges) / 180) * pi

                    ' Val returns 0 for text it cannot read, but the checks above already require
                    ' a positive number here.
                    length = Val(V2Polygon_TB_UpperEdgeLength.Text)
                    ' Circumradius of a regular n-gon with side s. Because 1 - cos(a) = 2
                    ' sin²(a/2), the expression equals s / (2 sin(π/n)). For n = 6 and s = 10: 100
                    ' / 2 = 50, 1 - cos 60° = 0.5, 50 / 0.5 = 100, and the root is 10. For n = 4
                    ' and s = 10: 50 / (1 - 0) = 50, and the root is about 7.07.
                    Radius = (((length ^ 2) / 2) / (1 - Math.Cos(Angle))) ^ 0.5

                    ' Maps the radius to PolyRadius2 in three bands. A radius of 50 or more gives
                    ' 25, a radius from 10 up to below 50 gives 10, and a radius below 10 gives
                    ' 12. The hexagon above (radius 10) gives 10, and the square (7.07) gives 12.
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

                    ' ProbeLenght is 1.4 times the radius, and Math.Round rounds exact halves to
                    ' the even neighbour. A radius of 10 gives 14, and 7.07 gives 9.9, which
                    ' rounds to 10.
                    My.Settings.ProbeLenght = Math.Round(Radius * 1.4)
                    ' Settings are saved before the Vrml calls, so anything those routines read
                    ' from My.Settings already sees the new values.
                    My.Settings.Save()

                    ' The three Vrml routines run in this fixed order after every input that
                    ' passes all checks.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()

                End If
            End If
        Catch ex As Exception
            ' Any exception, such as a failed conversion of text to a number, ends in an error box
            ' titled with this handler's name and is not passed on.
            MessageBox.Show(ex.Message, "Error in Sub V2Polygon_TB_NrOfEdge_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Same checks and recompute as the edge count handler, started by Enter in the upper edge
    ''' length box. Here only this box must be non-empty.
    ''' </summary>
    Private Sub V2Polygon_TB_UpperEdgeLength_KeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs) Handles V2Polygon_TB_UpperEdgeLength.KeyDown
        Try
            If e.Key = Key.Enter Then
                If Not V2Polygon_TB_UpperEdgeLength.Text = "" Then
                    ' The edge count is checked first even though this box fired, so a bad count
                    ' also blocks a new edge length.
                    If Not IsNumeric(V2Polygon_TB_NrOfEdge.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    If V2Polygon_TB_NrOfEdge.Text < 3 Then
                        MessageBox.Show("Die Anzahl der Ecken muss mindesten 3 sein! Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        V2Polygon_TB_NrOfEdge.Text = 3
                        Return
                    End If

                    If V2Polygon_TB_NrOfEdge.Text.Contains(",") Or V2Polygon_TB_NrOfEdge.Text.Contains(".") Then
                        MessageBox.Show("Es können nur ganze Werte für die Anzahl der Ecken verwendet werden! Bitte Überprüfen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    If Not IsNumeric(V2Polygon_TB_UpperEdgeLength.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    If V2Polygon_TB_UpperEdgeLength.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    ' Normalizing matters most for this box, because its text goes straight into
                    ' Val and the radius.
                    If V2Polygon_TB_UpperEdgeLength.Text.Contains(",") Then
                        V2Polygon_TB_UpperEdgeLength.Text = Replace(V2Polygon_TB_UpperEdgeLength.Text, ",", ".")
                    End If

                    If Not IsNumeric(V2Polygon_TB_LowerEdgeLength.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    If V2Polygon_TB_LowerEdgeLength.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    If V2Polygon_TB_LowerEdgeLength.Text.Contains(",") Then
                        V2Polygon_TB_LowerEdgeLength.Text = Replace(V2Polygon_TB_LowerEdgeLength.Text, ",", ".")
                    End If

                    If Not IsNumeric(V2Polygon_TB_Height.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    If V2Polygon_TB_Height.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    If V2Polygon_TB_Height.Text.Contains(",") Then
                        V2Polygon_TB_Height.Text = Replace(V2Polygon_TB_Height.Text, ",", ".")
                    End If


                    If V2Polygon_TB_NrOfEdge.Text > 90 Then
                        MessageBox.Show("Anzahl der Ecken überschreitet den zulässigen MAX Wert von 90! Bitte korrigieren!", "Falsche Eingabe", MessageBoxButton.OK, MessageBoxImage.Information)
                        V2Polygon_TB_NrOfEdge.Text = 90
                        Return
                    End If

                    Num_Edges = V2Polygon_TB_NrOfEdge.Text
                    Angle = ((360 / Num_Edges) / 180) * pi

                    length = Val(V2Polygon_TB_UpperEdgeLength.Text)
                    ' Radius grows linearly with this box. Doubling the upper edge length doubles
                    ' Radius and, up to rounding, ProbeLenght, and it can move PolyRadius2 into
                    ' another band.
                    Radius = (((length ^ 2) / 2) / (1 - Math.Cos(Angle))) ^ 0.5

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

                    My.Settings.ProbeLenght = Math.Round(Radius * 1.4)
                    My.Settings.Save()

                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()

                End If
            End If
        Catch ex As Exception
            ' The caption names this handler, so the source of an error can be told apart from the
            ' other two handlers.
            MessageBox.Show(ex.Message, "Error in Sub V2Polygon_TB_UpperEdgeLength_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Started by Enter in the lower edge length box, and repeats the same checks and recompute as
    ''' the other two handlers.
    ''' </summary>
    Private Sub V2Polygon_TB_LowerEdgeLength_KeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs) Handles V2Polygon_TB_LowerEdgeLength.KeyDown
        Try
            If e.Key = Key.Enter Then
                If Not V2Polygon_TB_LowerEdgeLength.Text = "" Then
                    If Not IsNumeric(V2Polygon_TB_NrOfEdge.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    If V2Polygon_TB_NrOfEdge.Text < 3 Then
                        MessageBox.Show("Die Anzahl der Ecken muss mindesten 3 sein! Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        V2Polygon_TB_NrOfEdge.Text = 3
                        Return
                    End If

                    If V2Polygon_TB_NrOfEdge.Text.Contains(",") Or V2Polygon_TB_NrOfEdge.Text.Contains(".") Then
                        MessageBox.Show("Es können nur ganze Werte für die Anzahl der Ecken verwendet werden! Bitte Überprüfen!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    If Not IsNumeric(V2Polygon_TB_UpperEdgeLength.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    If V2Polygon_TB_UpperEdgeLength.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    If V2Polygon_TB_UpperEdgeLength.Text.Contains(",") Then
                        V2Polygon_TB_UpperEdgeLength.Text = Replace(V2Polygon_TB_UpperEdgeLength.Text, ",", ".")
                    End If

                    ' This box's own value is checked like the others but does not enter the
                    ' radius. A change to the lower edge length alone leaves Radius, PolyRadius2
                    ' and ProbeLenght unchanged.
                    If Not IsNumeric(V2Polygon_TB_LowerEdgeLength.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    If V2Polygon_TB_LowerEdgeLength.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    If V2Polygon_TB_LowerEdgeLength.Text.Contains(",") Then
                        V2Polygon_TB_LowerEdgeLength.Text = Replace(V2Polygon_TB_LowerEdgeLength.Text, ",", ".")
                    End If

                    If Not IsNumeric(V2Polygon_TB_Height.Text) Then
                        MessageBox.Show("Es können nur Zahlenwerte verwendet werden. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    If V2Polygon_TB_Height.Text <= 0 Then
                        MessageBox.Show("Die Werte dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                        Return
                    End If

                    If V2Polygon_TB_Height.Text.Contains(",") Then
                        V2Polygon_TB_Height.Text = Replace(V2Polygon_TB_Height.Text, ",", ".")
                    End If

                    If V2Polygon_TB_NrOfEdge.Text > 90 Then
                        MessageBox.Show("Anzahl der Ecken überschreitet den zulässigen MAX Wert von 90! Bitte korrigieren!", "Falsche Eingabe", MessageBoxButton.OK, MessageBoxImage.Information)
                        V2Polygon_TB_NrOfEdge.Text = 90
                        Return
                    End If

                    Num_Edges = V2Polygon_TB_NrOfEdge.Text
                    Angle = ((360 / Num_Edges) / 180) * pi

                    length = Val(V2Polygon_TB_UpperEdgeLength.Text)
                    Radius = (((length ^ 2) / 2) / (1 - Math.Cos(Angle))) ^ 0.5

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

                    ' For equal inputs, the three handlers write identical values to PolyRadius2
                    ' and ProbeLenght.
                    My.Settings.ProbeLenght = Math.Round(Radius * 1.4)
                    My.Settings.Save()

                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()

                End If
            End If
        Catch ex As Exception
            ' Errors from this handler are caught in the same way and carry its name in the
            ' caption.
            MessageBox.Show(ex.Message, "Error in Sub V2Polygon_TB_LowerEdgeLength_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

#End Region


End Class
