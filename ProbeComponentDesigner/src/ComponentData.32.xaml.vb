' These Enter-key handlers belong to the ComponentData window and serve the text boxes of its
' Extension tab, which are named TbExtension_TB1 to TB3 with suffixes 10 to 19. Each handler acts
' only when Return is pressed in a box that is not empty. It first turns every comma in the box
' into a dot and then calls VrmlBasic, VrmlProbe and VrmlUpdate in that fixed order. Apart from
' the box's own Text, the handlers share no state, and the three calls take no arguments. Any
' exception is caught and shown in an error box whose title names the handler that failed.
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Threading

Partial Public Class ComponentData
    Inherits Window


    'ComponentTabItem 4 (Extension)
#Region "Events ComponentTabItem 4 (Extension)"
    'Extension Textboxes
    Private Sub TbExtension_TB2_10_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB2_10.KeyDown
        ' The Try covers the comma rewrite and all three calls. An exception in any of them stops
        ' the rest of the sequence and is shown as a message instead of reaching the dispatcher.
        Try
            ' In WPF, Key.Return and Key.Enter are the same value, so both Enter keys pass here.
            ' Every other key does nothing, and e.Handled is never set, so the key keeps routing
            ' normally.
            If e.Key = Key.Return Then
                ' An empty box skips the rewrite and all three calls, so pressing Enter on a
                ' cleared field changes nothing. A box holding only spaces is not empty and still
                ' passes.
                If TbExtension_TB2_10.Text <> "" Then
                    ' When the box has no comma, Text is not reassigned, and the Vrml calls still
                    ' run on the text exactly as typed.
                    If TbExtension_TB2_10.Text.Contains(",") Then
                        ' Every comma is replaced, not only the first. For example, "12,5" becomes
                        ' "12.5" and "1,2,3" becomes "1.2.3". The box is updated before the three
                        ' calls, so any of them that reads this box sees the dot form.
                        TbExtension_TB2_10.Text = Replace(TbExtension_TB2_10.Text, ",", ".")
                    End If

                    ' Nothing checks whether the value changed since the last Enter, so pressing
                    ' Enter again repeats the whole sequence.
                    VrmlBasic()
                    VrmlProbe()

                    ' VrmlUpdate always runs last and only after VrmlBasic and VrmlProbe have both
                    ' returned without error.
                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            ' The title names this handler, which tells the user which box failed. Execution then
            ' returns normally and the window stays open.
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_10_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler is bound to TbExtension_TB3_10 through its Handles clause. The sender argument
    ''' is ignored, and the box is read directly by name.
    ''' </summary>
    Private Sub TbExtension_TB3_10_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB3_10.KeyDown
        Try
            ' A key other than Enter leaves TbExtension_TB3_10 and the model untouched.
            If e.Key = Key.Return Then
                If TbExtension_TB3_10.Text <> "" Then
                    If TbExtension_TB3_10.Text.Contains(",") Then
                        TbExtension_TB3_10.Text = Replace(TbExtension_TB3_10.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_10_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler covers TbExtension_TB1_11 and performs the same rewrite-then-refresh sequence
    ''' as the boxes above.
    ''' </summary>
    Private Sub TbExtension_TB1_11_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB1_11.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB1_11.Text <> "" Then
                    If TbExtension_TB1_11.Text.Contains(",") Then
                        ' For example, "0,75" typed here is stored back as "0.75" before VrmlBasic
                        ' runs.
                        TbExtension_TB1_11.Text = Replace(TbExtension_TB1_11.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_11_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB2_11. The content is not checked as a number here, so
    ''' letters reach the three calls unchanged.
    ''' </summary>
    Private Sub TbExtension_TB2_11_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB2_11.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB2_11.Text <> "" Then
                    If TbExtension_TB2_11.Text.Contains(",") Then
                        TbExtension_TB2_11.Text = Replace(TbExtension_TB2_11.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    ' VrmlUpdate is reached only if the two earlier calls did not throw.
                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_11_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB3_11. If VrmlBasic throws, VrmlProbe and VrmlUpdate are
    ''' both skipped for this keypress.
    ''' </summary>
    Private Sub TbExtension_TB3_11_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB3_11.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB3_11.Text <> "" Then
                    If TbExtension_TB3_11.Text.Contains(",") Then
                        ' The comma rewrite stays in the box even if a later call fails, because
                        ' Text is assigned first.
                        TbExtension_TB3_11.Text = Replace(TbExtension_TB3_11.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_11_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB1_12. Pressing Enter with the box empty is a no-op, with
    ''' no message and no refresh.
    ''' </summary>
    Private Sub TbExtension_TB1_12_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB1_12.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB1_12.Text <> "" Then
                    If TbExtension_TB1_12.Text.Contains(",") Then
                        TbExtension_TB1_12.Text = Replace(TbExtension_TB1_12.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    ' The refresh order is the same as in every other handler here, so any box
                    ' produces the same sequence of calls.
                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_12_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB2_12. The sender parameter is unused because the box is
    ''' referenced by its field name.
    ''' </summary>
    Private Sub TbExtension_TB2_12_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB2_12.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB2_12.Text <> "" Then
                    If TbExtension_TB2_12.Text.Contains(",") Then
                        ' For example, "1,000,5" becomes "1.000.5", because each comma is swapped,
                        ' including thousands separators.
                        TbExtension_TB2_12.Text = Replace(TbExtension_TB2_12.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_12_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB3_12. A text that already uses dots skips the reassignment
    ''' and goes straight to the calls.
    ''' </summary>
    Private Sub TbExtension_TB3_12_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB3_12.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB3_12.Text <> "" Then
                    If TbExtension_TB3_12.Text.Contains(",") Then
                        TbExtension_TB3_12.Text = Replace(TbExtension_TB3_12.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            ' The caught exception's message is the only detail shown, and the exception is not
            ' rethrown.
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_12_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB1_13. Only the Return key starts the sequence, so typing
    ''' characters never refreshes anything.
    ''' </summary>
    Private Sub TbExtension_TB1_13_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB1_13.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB1_13.Text <> "" Then
                    If TbExtension_TB1_13.Text.Contains(",") Then
                        TbExtension_TB1_13.Text = Replace(TbExtension_TB1_13.Text, ",", ".")
                    End If

                    ' VrmlBasic is called first in every handler, before VrmlProbe.
                    VrmlBasic()
                    VrmlProbe()

                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_13_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB2_13. A box containing only spaces still passes the empty
    ''' check and triggers the calls.
    ''' </summary>
    Private Sub TbExtension_TB2_13_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB2_13.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB2_13.Text <> "" Then
                    If TbExtension_TB2_13.Text.Contains(",") Then
                        TbExtension_TB2_13.Text = Replace(TbExtension_TB2_13.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    ' VrmlUpdate closes the sequence after both earlier calls have finished.
                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_13_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB3_13. It applies the same comma-to-dot step before the
    ''' three calls.
    ''' </summary>
    Private Sub TbExtension_TB3_13_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB3_13.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB3_13.Text <> "" Then
                    If TbExtension_TB3_13.Text.Contains(",") Then
                        ' For example, "3,2" typed here becomes "3.2".
                        TbExtension_TB3_13.Text = Replace(TbExtension_TB3_13.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_13_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB1_14. The Enter key is not marked handled, so it continues
    ''' routing after this code.
    ''' </summary>
    Private Sub TbExtension_TB1_14_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB1_14.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB1_14.Text <> "" Then
                    If TbExtension_TB1_14.Text.Contains(",") Then
                        TbExtension_TB1_14.Text = Replace(TbExtension_TB1_14.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    ' This call runs only when both VrmlBasic and VrmlProbe returned without an
                    ' exception.
                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_14_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB2_14 and uses the same sequence as the other Extension
    ''' boxes.
    ''' </summary>
    Private Sub TbExtension_TB2_14_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB2_14.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB2_14.Text <> "" Then
                    If TbExtension_TB2_14.Text.Contains(",") Then
                        TbExtension_TB2_14.Text = Replace(TbExtension_TB2_14.Text, ",", ".")
                    End If

                    VrmlBasic()
                    ' VrmlProbe always follows VrmlBasic in the same keypress.
                    VrmlProbe()

                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_14_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB3_14. Repeated Enter presses rerun the whole sequence each
    ''' time.
    ''' </summary>
    Private Sub TbExtension_TB3_14_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB3_14.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB3_14.Text <> "" Then
                    If TbExtension_TB3_14.Text.Contains(",") Then
                        TbExtension_TB3_14.Text = Replace(TbExtension_TB3_14.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            ' An error here leaves any comma rewrite already made to the box in place.
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_14_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB1_15. An empty box skips every step, including the comma
    ''' check.
    ''' </summary>
    Private Sub TbExtension_TB1_15_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB1_15.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB1_15.Text <> "" Then
                    If TbExtension_TB1_15.Text.Contains(",") Then
                        ' For example, "10,25" becomes "10.25".
                        TbExtension_TB1_15.Text = Replace(TbExtension_TB1_15.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_15_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB2_15. It reads the box by name rather than through sender.
    ''' </summary>
    Private Sub TbExtension_TB2_15_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB2_15.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB2_15.Text <> "" Then
                    If TbExtension_TB2_15.Text.Contains(",") Then
                        TbExtension_TB2_15.Text = Replace(TbExtension_TB2_15.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    ' VrmlUpdate is the last of the three calls.
                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_15_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB3_15. Keys other than Enter leave its text as typed,
    ''' commas included.
    ''' </summary>
    Private Sub TbExtension_TB3_15_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB3_15.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB3_15.Text <> "" Then
                    If TbExtension_TB3_15.Text.Contains(",") Then
                        TbExtension_TB3_15.Text = Replace(TbExtension_TB3_15.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            ' The caption names TbExtension_TB3_15's handler, which separates its errors from
            ' those of nearby boxes.
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_15_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB1_16 and follows the same Enter-only path.
    ''' </summary>
    Private Sub TbExtension_TB1_16_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB1_16.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB1_16.Text <> "" Then
                    If TbExtension_TB1_16.Text.Contains(",") Then
                        TbExtension_TB1_16.Text = Replace(TbExtension_TB1_16.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    ' This call runs only after the earlier steps succeed.
                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_16_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB2_16. A text without commas is left exactly as typed.
    ''' </summary>
    Private Sub TbExtension_TB2_16_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB2_16.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB2_16.Text <> "" Then
                    If TbExtension_TB2_16.Text.Contains(",") Then
                        TbExtension_TB2_16.Text = Replace(TbExtension_TB2_16.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    ' VrmlUpdate follows VrmlProbe on every accepted keypress.
                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_16_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB3_16. The text is not validated as a number, so any
    ''' non-empty input reaches the calls.
    ''' </summary>
    Private Sub TbExtension_TB3_16_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB3_16.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB3_16.Text <> "" Then
                    If TbExtension_TB3_16.Text.Contains(",") Then
                        ' For example, "4,0" becomes "4.0".
                        TbExtension_TB3_16.Text = Replace(TbExtension_TB3_16.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_16_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB1_17. An exception is shown and swallowed, so the window
    ''' stays usable.
    ''' </summary>
    Private Sub TbExtension_TB1_17_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB1_17.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB1_17.Text <> "" Then
                    If TbExtension_TB1_17.Text.Contains(",") Then
                        TbExtension_TB1_17.Text = Replace(TbExtension_TB1_17.Text, ",", ".")
                    End If

                    ' VrmlBasic starts the sequence, as it does in every handler here.
                    VrmlBasic()
                    VrmlProbe()

                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_17_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB2_17. Only Return triggers it.
    ''' </summary>
    Private Sub TbExtension_TB2_17_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB2_17.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB2_17.Text <> "" Then
                    If TbExtension_TB2_17.Text.Contains(",") Then
                        TbExtension_TB2_17.Text = Replace(TbExtension_TB2_17.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    ' This is the final call of the sequence.
                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_17_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB3_17. The comma step runs before any of the three calls.
    ''' </summary>
    Private Sub TbExtension_TB3_17_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB3_17.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB3_17.Text <> "" Then
                    If TbExtension_TB3_17.Text.Contains(",") Then
                        TbExtension_TB3_17.Text = Replace(TbExtension_TB3_17.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    ' VrmlUpdate is skipped if either earlier call threw.
                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_17_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB1_18. An empty box produces no work.
    ''' </summary>
    Private Sub TbExtension_TB1_18_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB1_18.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB1_18.Text <> "" Then
                    If TbExtension_TB1_18.Text.Contains(",") Then
                        ' For example, "2,5" becomes "2.5".
                        TbExtension_TB1_18.Text = Replace(TbExtension_TB1_18.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_18_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB2_18. It uses the same order of calls as all the other
    ''' boxes.
    ''' </summary>
    Private Sub TbExtension_TB2_18_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB2_18.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB2_18.Text <> "" Then
                    If TbExtension_TB2_18.Text.Contains(",") Then
                        TbExtension_TB2_18.Text = Replace(TbExtension_TB2_18.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    ' VrmlUpdate runs last.
                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_18_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB3_18. A failure at any step is reported under this
    ''' handler's name.
    ''' </summary>
    Private Sub TbExtension_TB3_18_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB3_18.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB3_18.Text <> "" Then
                    If TbExtension_TB3_18.Text.Contains(",") Then
                        TbExtension_TB3_18.Text = Replace(TbExtension_TB3_18.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    ' This call is reached only after both earlier calls complete.
                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_18_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB1_19. Pressing Enter always reruns the sequence, even when
    ''' the value has not changed.
    ''' </summary>
    Private Sub TbExtension_TB1_19_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB1_19.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB1_19.Text <> "" Then
                    If TbExtension_TB1_19.Text.Contains(",") Then
                        TbExtension_TB1_19.Text = Replace(TbExtension_TB1_19.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    ' VrmlUpdate ends the refresh.
                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_19_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves TbExtension_TB2_19, the last box handled here, and it behaves exactly
    ''' like the others.
    ''' </summary>
    Private Sub TbExtension_TB2_19_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles TbExtension_TB2_19.KeyDown
        Try
            If e.Key = Key.Return Then
                If TbExtension_TB2_19.Text <> "" Then
                    If TbExtension_TB2_19.Text.Contains(",") Then
                        ' For example, "7,5" becomes "7.5" before the calls read the box.
                        TbExtension_TB2_19.Text = Replace(TbExtension_TB2_19.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()

                    VrmlUpdate()
                End If
            End If


        Catch ex As Exception
            ' The error is shown, and control returns with the box keeping its current text.
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_19_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

#End Region
   
End Class
