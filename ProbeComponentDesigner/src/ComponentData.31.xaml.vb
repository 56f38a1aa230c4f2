' Commits values typed into a set of text boxes on the ComponentData window. Each box has its own
' KeyDown handler that waits for Enter and skips an empty box. It then rewrites any comma in the
' text as a period and calls VrmlBasic, VrmlProbe and VrmlUpdate in that order. The handlers keep
' no state of their own, and their only effect beyond the box's Text is those three calls, which
' belong to the same partial class. Any exception along the way is caught in the running handler
' and shown in an error box captioned with that handler's name, so it does not propagate out of
' the key event.
Imports System.Linq
Imports System.Windows
Imports System.Windows.Controls

Partial Public Class ComponentData
    Inherits Window

#Region "Extension tables and Parameters"

    ''' <summary>
    ''' Enter here commits TbExtension_TB1_1: the text is checked for content, commas become
    ''' periods, and the three refresh calls run. Every handler below repeats these steps for its
    ''' own box; box names take a first index 1 to 3 and a second index 1 to 9, plus TB1_10.
    ''' </summary>
    Private Sub TbExtension_TB1_1_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB1_1.KeyDown
        Try
            ' Key.Enter and Key.Return share one value in WPF, so the main Return key triggers
            ' this. Every other key, Tab included, is ignored, so moving focus away from the box
            ' does not refresh anything.
            If e.Key = Input.Key.Enter Then
                ' VB string equality treats Nothing as equal to "", so both an unset box and an
                ' empty box skip the refresh. A box holding only spaces is not empty and goes on
                ' to the calls.
                If Not TbExtension_TB1_1.Text = "" Then
                    If TbExtension_TB1_1.Text.Contains(",") Then
                        ' Replace swaps every comma, so typing 2,5 leaves 2.5 in the box before
                        ' any of the calls run.
                        TbExtension_TB1_1.Text = Replace(TbExtension_TB1_1.Text, ",", ".")
                    End If
                    ' Each handler calls VrmlBasic, VrmlProbe and VrmlUpdate together and in this
                    ' order; a new box added to this region needs the same sequence.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            ' The caption names the handler, and that is the only clue the message box gives about
            ' which box raised the error.
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_1_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps for TbExtension_TB2_1. Typing in the box does nothing on its own; only Enter
    ''' commits it.
    ''' </summary>
    Private Sub TbExtension_TB2_1_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB2_1.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB2_1.Text = "" Then
                    ' The Contains test means Text is written back only when there is a comma to
                    ' convert, so 7.25 is left exactly as typed.
                    If TbExtension_TB2_1.Text.Contains(",") Then
                        TbExtension_TB2_1.Text = Replace(TbExtension_TB2_1.Text, ",", ".")
                    End If
                    ' By this point the box already holds the period form, so reading
                    ' TbExtension_TB2_1.Text during these calls gives 7.25, never 7,25.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            ' Only ex.Message is shown and the exception is not rethrown, so the key event
            ' finishes normally once the box is closed.
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_1_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler differs from its neighbours only in the box it reads and the caption it shows.
    ''' </summary>
    Private Sub TbExtension_TB3_1_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB3_1.KeyDown
        Try
            ' e.Handled is never set, so after this handler the Enter key keeps routing like any
            ' unhandled key.
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB3_1.Text = "" Then
                    If TbExtension_TB3_1.Text.Contains(",") Then
                        TbExtension_TB3_1.Text = Replace(TbExtension_TB3_1.Text, ",", ".")
                    End If
                    ' If VrmlBasic throws, control jumps to the Catch, so VrmlProbe and VrmlUpdate
                    ' are skipped for this press. The comma conversion above stays in the box.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_1_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Pressing Enter again without editing repeats all three calls, because nothing compares the
    ''' text with its previous value.
    ''' </summary>
    Private Sub TbExtension_TB1_2_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB1_2.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB1_2.Text = "" Then
                    ' String.Contains compares ordinally, so only the plain comma character is
                    ' matched; a semicolon or other separator passes through unchanged.
                    If TbExtension_TB1_2.Text.Contains(",") Then
                        TbExtension_TB1_2.Text = Replace(TbExtension_TB1_2.Text, ",", ".")
                    End If
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_2_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Trace: the text 0,75 followed by Enter leaves 0.75 in the box, then VrmlBasic, VrmlProbe and
    ''' VrmlUpdate run in turn.
    ''' </summary>
    Private Sub TbExtension_TB2_2_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB2_2.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                ' A box cleared with Backspace and then committed with Enter stops at this test,
                ' so an empty entry never reaches the three calls.
                If Not TbExtension_TB2_2.Text = "" Then
                    If TbExtension_TB2_2.Text.Contains(",") Then
                        TbExtension_TB2_2.Text = Replace(TbExtension_TB2_2.Text, ",", ".")
                    End If
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_2_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The guards run in order: key test, empty test, comma test, then the calls. The comma rewrite
    ''' happens only after both earlier tests pass.
    ''' </summary>
    Private Sub TbExtension_TB3_2_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB3_2.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB3_2.Text = "" Then
                    If TbExtension_TB3_2.Text.Contains(",") Then
                        TbExtension_TB3_2.Text = Replace(TbExtension_TB3_2.Text, ",", ".")
                    End If
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            ' MessageBox.Show is modal and runs inside the KeyDown handler, so the window takes no
            ' other input until the error box is closed.
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_2_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each box is bound to its handler through Handles, so the sender argument is never consulted
    ''' and each handler reads its own box by name.
    ''' </summary>
    Private Sub TbExtension_TB1_3_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB1_3.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB1_3.Text = "" Then
                    If TbExtension_TB1_3.Text.Contains(",") Then
                        ' Assigning Text replaces the whole contents of the box with the converted
                        ' string.
                        TbExtension_TB1_3.Text = Replace(TbExtension_TB1_3.Text, ",", ".")
                    End If
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_3_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Nothing here parses the text as a number, so letters or a second period reach the three
    ''' calls exactly as typed.
    ''' </summary>
    Private Sub TbExtension_TB2_3_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB2_3.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB2_3.Text = "" Then
                    If TbExtension_TB2_3.Text.Contains(",") Then
                        TbExtension_TB2_3.Text = Replace(TbExtension_TB2_3.Text, ",", ".")
                    End If
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            ' If a call fails on such text, the failure is reported here instead of escaping the
            ' key event.
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_3_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same normalise-then-refresh path for TbExtension_TB3_3.
    ''' </summary>
    Private Sub TbExtension_TB3_3_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB3_3.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB3_3.Text = "" Then
                    If TbExtension_TB3_3.Text.Contains(",") Then
                        TbExtension_TB3_3.Text = Replace(TbExtension_TB3_3.Text, ",", ".")
                    End If
                    ' These calls take no arguments, so which box changed is not passed on; every
                    ' Enter triggers the same refresh whichever box it came from.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_3_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' An entry such as 1,2,3 becomes 1.2.3, because Replace changes every occurrence, not just the
    ''' first.
    ''' </summary>
    Private Sub TbExtension_TB1_4_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB1_4.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB1_4.Text = "" Then
                    If TbExtension_TB1_4.Text.Contains(",") Then
                        TbExtension_TB1_4.Text = Replace(TbExtension_TB1_4.Text, ",", ".")
                    End If
                    ' Every handler in this region uses this order, so changing it in one handler
                    ' alone would make that box refresh differently from the rest.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_4_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The Try covers the guards as well as the calls, so an error raised while writing Text is
    ''' reported the same way as one from the calls.
    ''' </summary>
    Private Sub TbExtension_TB2_4_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB2_4.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB2_4.Text = "" Then
                    If TbExtension_TB2_4.Text.Contains(",") Then
                        TbExtension_TB2_4.Text = Replace(TbExtension_TB2_4.Text, ",", ".")
                    End If
                    ' The calls run even when no comma was found, as long as the box is not empty.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_4_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same handling for TbExtension_TB3_4.
    ''' </summary>
    Private Sub TbExtension_TB3_4_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB3_4.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB3_4.Text = "" Then
                    If TbExtension_TB3_4.Text.Contains(",") Then
                        TbExtension_TB3_4.Text = Replace(TbExtension_TB3_4.Text, ",", ".")
                    End If
                    ' When these calls run, this box's text is already in period form and has been
                    ' checked as non-empty.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_4_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A value pasted with a comma stays in comma form until Enter is pressed in this box.
    ''' </summary>
    Private Sub TbExtension_TB1_5_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB1_5.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB1_5.Text = "" Then
                    If TbExtension_TB1_5.Text.Contains(",") Then
                        TbExtension_TB1_5.Text = Replace(TbExtension_TB1_5.Text, ",", ".")
                    End If
                    ' Other boxes keep whatever text they hold at this moment; only this box is
                    ' normalised by this press.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_5_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Leading and trailing spaces survive, because only commas are rewritten.
    ''' </summary>
    Private Sub TbExtension_TB2_5_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB2_5.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB2_5.Text = "" Then
                    If TbExtension_TB2_5.Text.Contains(",") Then
                        TbExtension_TB2_5.Text = Replace(TbExtension_TB2_5.Text, ",", ".")
                    End If
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            ' Here too the caption names this handler, so the error can be traced to
            ' TbExtension_TB2_5.
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_5_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps for TbExtension_TB3_5.
    ''' </summary>
    Private Sub TbExtension_TB3_5_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB3_5.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB3_5.Text = "" Then
                    If TbExtension_TB3_5.Text.Contains(",") Then
                        TbExtension_TB3_5.Text = Replace(TbExtension_TB3_5.Text, ",", ".")
                    End If
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_5_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Holding Enter down auto-repeats KeyDown, and each repeat runs the full refresh again.
    ''' </summary>
    Private Sub TbExtension_TB1_6_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB1_6.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB1_6.Text = "" Then
                    If TbExtension_TB1_6.Text.Contains(",") Then
                        TbExtension_TB1_6.Text = Replace(TbExtension_TB1_6.Text, ",", ".")
                    End If
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_6_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps for TbExtension_TB2_6.
    ''' </summary>
    Private Sub TbExtension_TB2_6_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB2_6.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB2_6.Text = "" Then
                    If TbExtension_TB2_6.Text.Contains(",") Then
                        ' Example: 3,0 becomes 3.0; the trailing zero is kept because the text is
                        ' only character-replaced, not reformatted.
                        TbExtension_TB2_6.Text = Replace(TbExtension_TB2_6.Text, ",", ".")
                    End If
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_6_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps for TbExtension_TB3_6.
    ''' </summary>
    Private Sub TbExtension_TB3_6_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB3_6.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB3_6.Text = "" Then
                    If TbExtension_TB3_6.Text.Contains(",") Then
                        TbExtension_TB3_6.Text = Replace(TbExtension_TB3_6.Text, ",", ".")
                    End If
                    ' A box whose text never held a comma reaches this call with its text
                    ' untouched by this handler.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_6_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps for TbExtension_TB1_7.
    ''' </summary>
    Private Sub TbExtension_TB1_7_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB1_7.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB1_7.Text = "" Then
                    If TbExtension_TB1_7.Text.Contains(",") Then
                        TbExtension_TB1_7.Text = Replace(TbExtension_TB1_7.Text, ",", ".")
                    End If
                    ' An exception in any of the three calls ends the handler at that call, with
                    ' the message shown from the Catch below.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_7_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps for TbExtension_TB2_7.
    ''' </summary>
    Private Sub TbExtension_TB2_7_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB2_7.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB2_7.Text = "" Then
                    If TbExtension_TB2_7.Text.Contains(",") Then
                        TbExtension_TB2_7.Text = Replace(TbExtension_TB2_7.Text, ",", ".")
                    End If
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_7_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps for TbExtension_TB3_7.
    ''' </summary>
    Private Sub TbExtension_TB3_7_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB3_7.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB3_7.Text = "" Then
                    If TbExtension_TB3_7.Text.Contains(",") Then
                        TbExtension_TB3_7.Text = Replace(TbExtension_TB3_7.Text, ",", ".")
                    End If
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_7_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps for TbExtension_TB1_8.
    ''' </summary>
    Private Sub TbExtension_TB1_8_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB1_8.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB1_8.Text = "" Then
                    If TbExtension_TB1_8.Text.Contains(",") Then
                        TbExtension_TB1_8.Text = Replace(TbExtension_TB1_8.Text, ",", ".")
                    End If
                    ' Reached only after Enter on a non-empty box, the same precondition as in
                    ' every other handler here.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_8_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps for TbExtension_TB2_8.
    ''' </summary>
    Private Sub TbExtension_TB2_8_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB2_8.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB2_8.Text = "" Then
                    If TbExtension_TB2_8.Text.Contains(",") Then
                        TbExtension_TB2_8.Text = Replace(TbExtension_TB2_8.Text, ",", ".")
                    End If
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_8_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps for TbExtension_TB3_8.
    ''' </summary>
    Private Sub TbExtension_TB3_8_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB3_8.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB3_8.Text = "" Then
                    If TbExtension_TB3_8.Text.Contains(",") Then
                        TbExtension_TB3_8.Text = Replace(TbExtension_TB3_8.Text, ",", ".")
                    End If
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_8_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps for TbExtension_TB1_9.
    ''' </summary>
    Private Sub TbExtension_TB1_9_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB1_9.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB1_9.Text = "" Then
                    If TbExtension_TB1_9.Text.Contains(",") Then
                        TbExtension_TB1_9.Text = Replace(TbExtension_TB1_9.Text, ",", ".")
                    End If
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_9_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps for TbExtension_TB2_9.
    ''' </summary>
    Private Sub TbExtension_TB2_9_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB2_9.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB2_9.Text = "" Then
                    If TbExtension_TB2_9.Text.Contains(",") Then
                        TbExtension_TB2_9.Text = Replace(TbExtension_TB2_9.Text, ",", ".")
                    End If
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_9_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps for TbExtension_TB3_9.
    ''' </summary>
    Private Sub TbExtension_TB3_9_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB3_9.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB3_9.Text = "" Then
                    If TbExtension_TB3_9.Text.Contains(",") Then
                        TbExtension_TB3_9.Text = Replace(TbExtension_TB3_9.Text, ",", ".")
                    End If
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_9_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' TbExtension_TB1_10 is the only box in this region whose second index is 10; it follows the
    ''' same steps as the others.
    ''' </summary>
    Private Sub TbExtension_TB1_10_KeyDown(sender As Object, e As Input.KeyEventArgs) Handles TbExtension_TB1_10.KeyDown
        Try
            If e.Key = Input.Key.Enter Then
                If Not TbExtension_TB1_10.Text = "" Then
                    If TbExtension_TB1_10.Text.Contains(",") Then
                        TbExtension_TB1_10.Text = Replace(TbExtension_TB1_10.Text, ",", ".")
                    End If
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()
                End If
            End If
        Catch ex As Exception
            ' The last caption in this region; each handler uses its own name so every error can
            ' be traced to a single box.
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_10_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

#End Region

End Class
