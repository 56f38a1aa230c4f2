' Checks the dimension text boxes of components 9 through 16 in the ComponentData window, with one
' function per component. Each function returns False as soon as a required box is empty or holds
' something that is not a positive number. Which boxes are required depends on the shape radio
' button checked for that component: a cone needs TB1, TB2 and TB3, a cylinder or cube needs TB2
' and TB3, and a sphere needs only TB1. Every function writes its explanation into the shared
' MessageProofTb field, so a caller must read that field right after a False result, before
' another ProofPart call overwrites it. The numeric test for all eight lives in IsNotPositive at
' the bottom.
Imports Microsoft.Win32

Partial Public Class ComponentData
    Inherits System.Windows.Window

    ''' <summary>
    ''' Sets the missing-values message first, so every early return for an empty box carries it,
    ''' and only the non-positive branches replace it. On a True result the field still holds the
    ''' missing-values text, so callers must decide by the return value and not by the field.
    ''' </summary>
    Function ProofPart9() As Boolean
        MessageProofTb = "Es fehlen Werte in Komponente 9"
        Dim b As Boolean
        ' IsChecked is a nullable Boolean, and comparing it to True yields Nothing for an unset
        ' state, which If treats as False. Only a definite check therefore selects a branch.
        ' Branches are tested in the order cone, cylinder, cube, sphere, and the first match wins.
        If TbExtension_Type_RBCone9.IsChecked = True Then
            ' Comparing a String to Nothing with = is True for both Nothing and the empty string,
            ' so a cleared box counts as missing. A box holding only a space is not empty; it
            ' falls through to IsNotPositive and is reported as non-positive instead.
            b = (TbExtension_TB1_9.Text = Nothing) Or (TbExtension_TB2_9.Text = Nothing) Or (TbExtension_TB3_9.Text = Nothing)
            If b = True Then
                Return False
            End If
            ' Or evaluates every operand, so IsNotPositive runs on all three boxes even after one
            ' has already failed; the result is the same as with OrElse. Example: TB1 "4", TB2
            ' "0", TB3 "abc" gives False, True, True, so the component is rejected with the
            ' non-positive message.
            b = IsNotPositive(TbExtension_TB1_9.Text) Or IsNotPositive(TbExtension_TB2_9.Text) Or IsNotPositive(TbExtension_TB3_9.Text)
            If b = True Then
                ' Replacing the message only here lets the caller tell an empty box from a bad
                ' number by the text alone.
                MessageProofTb = "Die Werte in Komponente 9 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCyl9.IsChecked = True Then
            ' The cylinder branch never reads TB1, so a stale or invalid TB1 value left from an
            ' earlier cone or sphere choice does not block this component.
            b = (TbExtension_TB2_9.Text = Nothing) Or (TbExtension_TB3_9.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB2_9.Text) Or IsNotPositive(TbExtension_TB3_9.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 9 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCube9.IsChecked = True Then
            ' A cube requires exactly the same two boxes as a cylinder, TB2 and TB3, and applies
            ' the same two-stage check to them.
            b = (TbExtension_TB2_9.Text = Nothing) Or (TbExtension_TB3_9.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB2_9.Text) Or IsNotPositive(TbExtension_TB3_9.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 9 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBSphere9.IsChecked = True Then
            ' A sphere requires only TB1; TB2 and TB3 are ignored here, whatever they contain.
            b = (TbExtension_TB1_9.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB1_9.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 9 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        End If
        ' Reached when every required box passed, or when none of the four shape buttons is
        ' checked. A component with no shape selected is therefore accepted without any check.
        Return True
    End Function

    ''' <summary>
    ''' Follows the same pattern as ProofPart9 but reads the controls with suffix 10. Any change to
    ''' the rules has to be repeated by hand in each of the eight functions, including the component
    ''' number inside both message strings.
    ''' </summary>
    Function ProofPart10() As Boolean
        MessageProofTb = "Es fehlen Werte in Komponente 10"
        Dim b As Boolean
        If TbExtension_Type_RBCone10.IsChecked = True Then
            ' Example: a cone with TB1 "5", TB2 "3" and TB3 empty makes b True, so the function
            ' returns False while the field still reads the missing-values text for component 10.
            b = (TbExtension_TB1_10.Text = Nothing) Or (TbExtension_TB2_10.Text = Nothing) Or (TbExtension_TB3_10.Text = Nothing)
            If b = True Then
                Return False
            End If
            ' CDbl parses with the current culture's number format, so whether "2,5" or "2.5" is
            ' read as two and a half depends on the machine's regional settings.
            b = IsNotPositive(TbExtension_TB1_10.Text) Or IsNotPositive(TbExtension_TB2_10.Text) Or IsNotPositive(TbExtension_TB3_10.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 10 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCyl10.IsChecked = True Then
            b = (TbExtension_TB2_10.Text = Nothing) Or (TbExtension_TB3_10.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB2_10.Text) Or IsNotPositive(TbExtension_TB3_10.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 10 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCube10.IsChecked = True Then
            b = (TbExtension_TB2_10.Text = Nothing) Or (TbExtension_TB3_10.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB2_10.Text) Or IsNotPositive(TbExtension_TB3_10.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 10 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBSphere10.IsChecked = True Then
            ' Example: a sphere with TB1 "-1" passes this emptiness test, then CDbl gives -1, and
            ' -1 <= 0 makes the next check fail with the non-positive message.
            b = (TbExtension_TB1_10.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB1_10.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 10 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' There are three outcomes: True; False with the missing-values text for component 11; or
    ''' False with the non-positive text for component 11. No other value is ever written to
    ''' MessageProofTb here.
    ''' </summary>
    Function ProofPart11() As Boolean
        MessageProofTb = "Es fehlen Werte in Komponente 11"
        Dim b As Boolean
        If TbExtension_Type_RBCone11.IsChecked = True Then
            b = (TbExtension_TB1_11.Text = Nothing) Or (TbExtension_TB2_11.Text = Nothing) Or (TbExtension_TB3_11.Text = Nothing)
            If b = True Then
                Return False
            End If
            ' Only a lower bound is enforced. "0.0001" passes because it is greater than 0, and
            ' there is no upper limit on any dimension.
            b = IsNotPositive(TbExtension_TB1_11.Text) Or IsNotPositive(TbExtension_TB2_11.Text) Or IsNotPositive(TbExtension_TB3_11.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 11 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCyl11.IsChecked = True Then
            b = (TbExtension_TB2_11.Text = Nothing) Or (TbExtension_TB3_11.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB2_11.Text) Or IsNotPositive(TbExtension_TB3_11.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 11 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCube11.IsChecked = True Then
            b = (TbExtension_TB2_11.Text = Nothing) Or (TbExtension_TB3_11.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB2_11.Text) Or IsNotPositive(TbExtension_TB3_11.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 11 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBSphere11.IsChecked = True Then
            b = (TbExtension_TB1_11.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB1_11.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 11 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Each call overwrites MessageProofTb on entry. Calling ProofPart12 after a failed ProofPart11
    ''' therefore discards the earlier explanation even if component 12 passes.
    ''' </summary>
    Function ProofPart12() As Boolean
        MessageProofTb = "Es fehlen Werte in Komponente 12"
        Dim b As Boolean
        If TbExtension_Type_RBCone12.IsChecked = True Then
            b = (TbExtension_TB1_12.Text = Nothing) Or (TbExtension_TB2_12.Text = Nothing) Or (TbExtension_TB3_12.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB1_12.Text) Or IsNotPositive(TbExtension_TB2_12.Text) Or IsNotPositive(TbExtension_TB3_12.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 12 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCyl12.IsChecked = True Then
            b = (TbExtension_TB2_12.Text = Nothing) Or (TbExtension_TB3_12.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB2_12.Text) Or IsNotPositive(TbExtension_TB3_12.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 12 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCube12.IsChecked = True Then
            ' A cube is checked on TB2 and TB3 with the same rules as a cylinder, so a change to
            ' one branch usually needs the same change to the other.
            b = (TbExtension_TB2_12.Text = Nothing) Or (TbExtension_TB3_12.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB2_12.Text) Or IsNotPositive(TbExtension_TB3_12.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 12 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBSphere12.IsChecked = True Then
            b = (TbExtension_TB1_12.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB1_12.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 12 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Validation runs in two stages, and the emptiness stage always runs before the numeric stage
    ''' for the chosen shape.
    ''' </summary>
    Function ProofPart13() As Boolean
        MessageProofTb = "Es fehlen Werte in Komponente 13"
        Dim b As Boolean
        If TbExtension_Type_RBCone13.IsChecked = True Then
            b = (TbExtension_TB1_13.Text = Nothing) Or (TbExtension_TB2_13.Text = Nothing) Or (TbExtension_TB3_13.Text = Nothing)
            If b = True Then
                Return False
            End If
            ' Because the empty-box test returned earlier, a cone with TB1 empty and TB2 "-3"
            ' reports missing values, not a non-positive value; this line only runs once all three
            ' boxes hold text.
            b = IsNotPositive(TbExtension_TB1_13.Text) Or IsNotPositive(TbExtension_TB2_13.Text) Or IsNotPositive(TbExtension_TB3_13.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 13 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCyl13.IsChecked = True Then
            b = (TbExtension_TB2_13.Text = Nothing) Or (TbExtension_TB3_13.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB2_13.Text) Or IsNotPositive(TbExtension_TB3_13.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 13 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCube13.IsChecked = True Then
            b = (TbExtension_TB2_13.Text = Nothing) Or (TbExtension_TB3_13.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB2_13.Text) Or IsNotPositive(TbExtension_TB3_13.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 13 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBSphere13.IsChecked = True Then
            b = (TbExtension_TB1_13.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB1_13.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 13 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Same structure for component 14. The number 14 appears both in the control names and in both
    ''' message strings.
    ''' </summary>
    Function ProofPart14() As Boolean
        MessageProofTb = "Es fehlen Werte in Komponente 14"
        Dim b As Boolean
        If TbExtension_Type_RBCone14.IsChecked = True Then
            b = (TbExtension_TB1_14.Text = Nothing) Or (TbExtension_TB2_14.Text = Nothing) Or (TbExtension_TB3_14.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB1_14.Text) Or IsNotPositive(TbExtension_TB2_14.Text) Or IsNotPositive(TbExtension_TB3_14.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 14 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCyl14.IsChecked = True Then
            b = (TbExtension_TB2_14.Text = Nothing) Or (TbExtension_TB3_14.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB2_14.Text) Or IsNotPositive(TbExtension_TB3_14.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 14 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCube14.IsChecked = True Then
            b = (TbExtension_TB2_14.Text = Nothing) Or (TbExtension_TB3_14.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB2_14.Text) Or IsNotPositive(TbExtension_TB3_14.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 14 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBSphere14.IsChecked = True Then
            ' Only the sphere branch checks TB1 alone, so switching component 14 from cone to
            ' sphere relaxes the requirement from three boxes to one.
            b = (TbExtension_TB1_14.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB1_14.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 14 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Same structure for component 15. The function reads the UI controls and writes only
    ''' MessageProofTb.
    ''' </summary>
    Function ProofPart15() As Boolean
        MessageProofTb = "Es fehlen Werte in Komponente 15"
        Dim b As Boolean
        If TbExtension_Type_RBCone15.IsChecked = True Then
            b = (TbExtension_TB1_15.Text = Nothing) Or (TbExtension_TB2_15.Text = Nothing) Or (TbExtension_TB3_15.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB1_15.Text) Or IsNotPositive(TbExtension_TB2_15.Text) Or IsNotPositive(TbExtension_TB3_15.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 15 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCyl15.IsChecked = True Then
            ' The cylinder branch here also skips TB1, so the box's contents do not matter while
            ' this shape is selected.
            b = (TbExtension_TB2_15.Text = Nothing) Or (TbExtension_TB3_15.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB2_15.Text) Or IsNotPositive(TbExtension_TB3_15.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 15 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCube15.IsChecked = True Then
            b = (TbExtension_TB2_15.Text = Nothing) Or (TbExtension_TB3_15.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB2_15.Text) Or IsNotPositive(TbExtension_TB3_15.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 15 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBSphere15.IsChecked = True Then
            b = (TbExtension_TB1_15.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB1_15.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 15 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Component 16 is the last of the functions here; it follows the same branch order and
    ''' messages as the others.
    ''' </summary>
    Function ProofPart16() As Boolean
        MessageProofTb = "Es fehlen Werte in Komponente 16"
        Dim b As Boolean
        If TbExtension_Type_RBCone16.IsChecked = True Then
            b = (TbExtension_TB1_16.Text = Nothing) Or (TbExtension_TB2_16.Text = Nothing) Or (TbExtension_TB3_16.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB1_16.Text) Or IsNotPositive(TbExtension_TB2_16.Text) Or IsNotPositive(TbExtension_TB3_16.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 16 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCyl16.IsChecked = True Then
            b = (TbExtension_TB2_16.Text = Nothing) Or (TbExtension_TB3_16.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB2_16.Text) Or IsNotPositive(TbExtension_TB3_16.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 16 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCube16.IsChecked = True Then
            b = (TbExtension_TB2_16.Text = Nothing) Or (TbExtension_TB3_16.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB2_16.Text) Or IsNotPositive(TbExtension_TB3_16.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 16 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBSphere16.IsChecked = True Then
            ' Example: a sphere with TB1 "" is treated the same as Nothing, so the function
            ' returns False with "Es fehlen Werte in Komponente 16".
            b = (TbExtension_TB1_16.Text = Nothing)
            If b = True Then
                Return False
            End If
            b = IsNotPositive(TbExtension_TB1_16.Text)
            If b = True Then
                MessageProofTb = "Die Werte in Komponente 16 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        End If
        ' As in every other ProofPart function, True also results when no shape is chosen for
        ' component 16.
        Return True
    End Function

    ''' <summary>
    ''' Returns True when the text is zero, negative, or cannot be converted to a number.
    ''' </summary>
    Private Function IsNotPositive(ByVal text As String) As Boolean
        ' A conversion failure is turned into True here, so callers never see an exception for
        ' non-numeric input; it is reported as a non-positive value instead.
        Try
            ' Examples: "1e3" gives 1000, so the result is False; "0" gives 0, so the result is
            ' True. A Nothing string converts to 0 and so also returns True, although the
            ' ProofPart functions already reject Nothing and "" before calling this.
            Return CDbl(text) <= 0
        Catch ex As InvalidCastException
            ' Non-numeric text such as "abc" or a lone space raises InvalidCastException from CDbl
            ' and lands here. Only that exception type is caught, so any other exception thrown by
            ' the conversion would propagate to the caller.
            Return True
        End Try
    End Function

End Class
