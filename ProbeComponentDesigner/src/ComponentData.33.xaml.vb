' Reacts to the Return key in sixteen extension text boxes of the component window, each with its
' own handler that follows the same steps. When the pressed box holds text, every comma in it is
' turned into a period, and then VrmlBasic, VrmlProbe and VrmlUpdate run in that fixed order
' before the handler returns. Other keys and empty boxes do nothing. Any exception from the
' rewrite or the three calls is caught inside the handler that raised it and shown in an error box
' titled with that handler's name.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Markup
Imports System.Windows.Threading
Imports WF = System.Windows.Forms
Imports Microsoft.Win32

Partial Public Class ComponentData
    Inherits Window

    ''' <summary>
    ''' The Handles clause ties this handler to TbExtension_TB3_19 alone, so a new or renamed box
    ''' needs its own handler with a matching Handles line.
    ''' </summary>
    Private Sub TbExtension_TB3_19_KeyDown(sender As Object, e As KeyEventArgs) Handles TbExtension_TB3_19.KeyDown
        Try
            ' Key.Return and Key.Enter are the same enum value in WPF, so either Enter key
            ' triggers the update; every other key falls through with no work done.
            If e.Key = Key.Return Then

                ' Only the empty string is skipped; a box holding just spaces still reaches the
                ' three calls.
                If TbExtension_TB3_19.Text <> "" Then
                    If TbExtension_TB3_19.Text.Contains(",") Then
                        ' Replace swaps every comma, not only the first, so "2,5" becomes "2.5"
                        ' and "1,2,3" becomes "1.2.3"; the box already shows the converted text
                        ' when the calls start.
                        TbExtension_TB3_19.Text = Replace(TbExtension_TB3_19.Text, ",", ".")
                    End If

                    ' VrmlBasic, VrmlProbe, VrmlUpdate keep this order in every handler here, so a
                    ' handler added for another box should copy the same sequence.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()

                End If
            End If
        Catch ex As Exception
            ' An exception in VrmlBasic skips VrmlProbe and VrmlUpdate, while a comma rewrite
            ' already made stays in the box; the title names the handler, which tells which box
            ' failed.
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_19_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Behaves exactly like the other handlers, so a change to the commit rule has to be repeated
    ''' in all sixteen copies to keep the boxes consistent.
    ''' </summary>
    Private Sub TbExtension_TB1_20_KeyDown(sender As Object, e As KeyEventArgs) Handles TbExtension_TB1_20.KeyDown
        Try
            If e.Key = Key.Return Then

                If TbExtension_TB1_20.Text <> "" Then
                    ' Contains is checked first so Text is only reassigned when a comma is
                    ' present; text without commas is left as typed.
                    If TbExtension_TB1_20.Text.Contains(",") Then
                        TbExtension_TB1_20.Text = Replace(TbExtension_TB1_20.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()

                End If
            End If
        Catch ex As Exception
            ' The exception is not rethrown, so the window stays open and the user can correct the
            ' value and press Return again.
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_20_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    Private Sub TbExtension_TB2_20_KeyDown(sender As Object, e As KeyEventArgs) Handles TbExtension_TB2_20.KeyDown
        Try
            If e.Key = Key.Return Then

                ' An empty box ends the handler without calling any of the three methods, so
                ' clearing a field does not by itself start them.
                If TbExtension_TB2_20.Text <> "" Then
                    If TbExtension_TB2_20.Text.Contains(",") Then
                        TbExtension_TB2_20.Text = Replace(TbExtension_TB2_20.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_20_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Like every handler here it ignores sender and reads its control field directly, so copying
    ''' it for a new box means renaming every reference.
    ''' </summary>
    Private Sub TbExtension_TB3_20_KeyDown(sender As Object, e As KeyEventArgs) Handles TbExtension_TB3_20.KeyDown
        Try
            If e.Key = Key.Return Then

                If TbExtension_TB3_20.Text <> "" Then
                    If TbExtension_TB3_20.Text.Contains(",") Then
                        ' Example: typing "0,75" and pressing Return leaves "0.75" in the box
                        ' before VrmlBasic runs.
                        TbExtension_TB3_20.Text = Replace(TbExtension_TB3_20.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()

                End If
            End If
        Catch ex As Exception
            ' Each handler catches its own errors, so a failure in one box does not affect the
            ' handlers of the others.
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_20_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Handlers for row 21 follow the same steps; only the bound control and the message title
    ''' differ.
    ''' </summary>
    Private Sub TbExtension_TB1_21_KeyDown(sender As Object, e As KeyEventArgs) Handles TbExtension_TB1_21.KeyDown
        Try
            If e.Key = Key.Return Then

                If TbExtension_TB1_21.Text <> "" Then
                    If TbExtension_TB1_21.Text.Contains(",") Then
                        TbExtension_TB1_21.Text = Replace(TbExtension_TB1_21.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()
                    ' VrmlUpdate comes last in each sequence, after VrmlBasic and VrmlProbe have
                    ' both returned without an exception.
                    VrmlUpdate()

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_21_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    Private Sub TbExtension_TB2_21_KeyDown(sender As Object, e As KeyEventArgs) Handles TbExtension_TB2_21.KeyDown
        Try
            If e.Key = Key.Return Then

                If TbExtension_TB2_21.Text <> "" Then
                    If TbExtension_TB2_21.Text.Contains(",") Then
                        TbExtension_TB2_21.Text = Replace(TbExtension_TB2_21.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_21_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The Try wraps the key test as well, so every step from the comma rewrite onward reports
    ''' through the same message box.
    ''' </summary>
    Private Sub TbExtension_TB3_21_KeyDown(sender As Object, e As KeyEventArgs) Handles TbExtension_TB3_21.KeyDown
        Try
            If e.Key = Key.Return Then

                If TbExtension_TB3_21.Text <> "" Then
                    If TbExtension_TB3_21.Text.Contains(",") Then
                        TbExtension_TB3_21.Text = Replace(TbExtension_TB3_21.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()

                End If
            End If
        Catch ex As Exception
            ' The message text is the exception's Message only, without a stack trace.
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_21_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Row 22 handlers repeat the pattern; pressing Return twice runs the three calls twice, since
    ''' nothing checks whether the text changed.
    ''' </summary>
    Private Sub TbExtension_TB1_22_KeyDown(sender As Object, e As KeyEventArgs) Handles TbExtension_TB1_22.KeyDown
        Try
            If e.Key = Key.Return Then

                If TbExtension_TB1_22.Text <> "" Then
                    If TbExtension_TB1_22.Text.Contains(",") Then
                        ' After the first Return no commas remain, so a second Return skips this
                        ' reassignment and goes straight to the calls.
                        TbExtension_TB1_22.Text = Replace(TbExtension_TB1_22.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_22_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Bound to TbExtension_TB2_22; the sender argument is not used.
    ''' </summary>
    Private Sub TbExtension_TB2_22_KeyDown(sender As Object, e As KeyEventArgs) Handles TbExtension_TB2_22.KeyDown
        Try
            If e.Key = Key.Return Then

                If TbExtension_TB2_22.Text <> "" Then
                    If TbExtension_TB2_22.Text.Contains(",") Then
                        TbExtension_TB2_22.Text = Replace(TbExtension_TB2_22.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_22_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keys are handled one event at a time, and the three calls finish before the next key event
    ''' reaches this handler.
    ''' </summary>
    Private Sub TbExtension_TB3_22_KeyDown(sender As Object, e As KeyEventArgs) Handles TbExtension_TB3_22.KeyDown
        Try
            If e.Key = Key.Return Then

                If TbExtension_TB3_22.Text <> "" Then
                    If TbExtension_TB3_22.Text.Contains(",") Then
                        TbExtension_TB3_22.Text = Replace(TbExtension_TB3_22.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_22_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Row 23 handlers, like the rest, act only when Return is pressed, not while the user is
    ''' typing or leaving the box.
    ''' </summary>
    Private Sub TbExtension_TB1_23_KeyDown(sender As Object, e As KeyEventArgs) Handles TbExtension_TB1_23.KeyDown
        Try
            If e.Key = Key.Return Then

                If TbExtension_TB1_23.Text <> "" Then
                    If TbExtension_TB1_23.Text.Contains(",") Then
                        TbExtension_TB1_23.Text = Replace(TbExtension_TB1_23.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_23_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    Private Sub TbExtension_TB2_23_KeyDown(sender As Object, e As KeyEventArgs) Handles TbExtension_TB2_23.KeyDown
        Try
            If e.Key = Key.Return Then

                If TbExtension_TB2_23.Text <> "" Then
                    ' A value such as "12,0" becomes "12.0" here, while "12" without a comma is
                    ' passed on unchanged.
                    If TbExtension_TB2_23.Text.Contains(",") Then
                        TbExtension_TB2_23.Text = Replace(TbExtension_TB2_23.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_23_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The same comma rewrite and call order apply to TbExtension_TB3_23.
    ''' </summary>
    Private Sub TbExtension_TB3_23_KeyDown(sender As Object, e As KeyEventArgs) Handles TbExtension_TB3_23.KeyDown
        Try
            If e.Key = Key.Return Then

                If TbExtension_TB3_23.Text <> "" Then
                    If TbExtension_TB3_23.Text.Contains(",") Then
                        TbExtension_TB3_23.Text = Replace(TbExtension_TB3_23.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_23_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Row 24 is the last row handled here; each of its three boxes has its own copy of the
    ''' pattern.
    ''' </summary>
    Private Sub TbExtension_TB1_24_KeyDown(sender As Object, e As KeyEventArgs) Handles TbExtension_TB1_24.KeyDown
        Try
            If e.Key = Key.Return Then

                If TbExtension_TB1_24.Text <> "" Then
                    If TbExtension_TB1_24.Text.Contains(",") Then
                        TbExtension_TB1_24.Text = Replace(TbExtension_TB1_24.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB1_24_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    Private Sub TbExtension_TB2_24_KeyDown(sender As Object, e As KeyEventArgs) Handles TbExtension_TB2_24.KeyDown
        Try
            If e.Key = Key.Return Then

                If TbExtension_TB2_24.Text <> "" Then
                    If TbExtension_TB2_24.Text.Contains(",") Then
                        TbExtension_TB2_24.Text = Replace(TbExtension_TB2_24.Text, ",", ".")
                    End If

                    ' The three calls take no arguments, so none of them receives the box's text
                    ' from this handler.
                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB2_24_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Last handler, bound to TbExtension_TB3_24 and matching the others step for step.
    ''' </summary>
    Private Sub TbExtension_TB3_24_KeyDown(sender As Object, e As KeyEventArgs) Handles TbExtension_TB3_24.KeyDown
        Try
            If e.Key = Key.Return Then

                If TbExtension_TB3_24.Text <> "" Then
                    If TbExtension_TB3_24.Text.Contains(",") Then
                        TbExtension_TB3_24.Text = Replace(TbExtension_TB3_24.Text, ",", ".")
                    End If

                    VrmlBasic()
                    VrmlProbe()
                    VrmlUpdate()

                End If
            End If
        Catch ex As Exception
            ' As in the other handlers, an error is reported once and the handler then ends; the
            ' box keeps whatever text it held.
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_TB3_24_KeyDown", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub


End Class
