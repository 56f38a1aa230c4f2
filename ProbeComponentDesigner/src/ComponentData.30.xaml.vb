' Validates the size inputs of extension components 17 through 24 on the ComponentData window,
' with one Boolean function per component. Each function finds which shape radio button is checked
' for its component and then checks only the text boxes that shape uses: a cone needs TB1, TB2 and
' TB3, a cylinder or cube needs TB2 and TB3, and a sphere needs TB1. A box fails when it is empty,
' not numeric, or holds a value at or below zero. On failure the function returns False and leaves
' a German message in the shared MessageProofTb field that tells which of those cases applied.
' Component 24 offers only the sphere check.
Imports System.Windows.Controls.Primitives

Partial Public Class ComponentData
    Inherits System.Windows.Window


#Region "Proof"


    'Test Proof Part17
    Public Function ProofPart17() As Boolean
        ' The missing-values message is stored before any test, so each early Return False for an
        ' empty or non-numeric box reports it without setting it again, and only the non-positive
        ' branches overwrite it. After a True return the field still holds this text.
        MessageProofTb = "Es fehlen Werte in Komponente 17"

        ' IsChecked is a nullable Boolean, and comparing it with True makes an unset state count
        ' as unchecked. The branches are tried in the order cone, cylinder, cube, sphere, and the
        ' first checked one decides which boxes are read.
        If TbExtension_Type_RBCone17.IsChecked = True Then
            'Test Cone
            If TbExtension_TB1_17.Text = Nothing Or TbExtension_TB2_17.Text = Nothing Or TbExtension_TB3_17.Text = Nothing Or Not IsNumeric(TbExtension_TB1_17.Text) Or Not IsNumeric(TbExtension_TB2_17.Text) Or Not IsNumeric(TbExtension_TB3_17.Text) Then
                ' In Visual Basic string comparison, Text = Nothing is true for both a null and an
                ' empty string, so a blank box fails here, as does text that IsNumeric rejects.
                ' With Or, every operand is evaluated even when an earlier one is already true.
                Return False
            ElseIf CDbl(TbExtension_TB1_17.Text) <= 0 Or CDbl(TbExtension_TB2_17.Text) <= 0 Or CDbl(TbExtension_TB3_17.Text) <= 0 Then
                ' Or evaluates all three CDbl calls. Non-numeric text in any box has already
                ' returned False in the branch above, so no conversion here can fail.
                ' For example, TB1="5", TB2="-1", TB3="3" ends here.
                MessageProofTb = "Die Werte in Komponente 17 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                ' Returning here keeps the positive-value message just set; a value of exactly 0
                ' is rejected too, because the test is <= 0.
                Return False
            End If
        ElseIf TbExtension_Type_RBCyl17.IsChecked = True Then
            'Test Cyl
            If TbExtension_TB2_17.Text = Nothing Or TbExtension_TB3_17.Text = Nothing Or Not IsNumeric(TbExtension_TB2_17.Text) Or Not IsNumeric(TbExtension_TB3_17.Text) Then
                ' A cylinder is judged on TB2 and TB3 only, so TB1 is not read and may be empty.
                ' For example, TB1 blank, TB2="4" and TB3="10" passes to the final Return True.
                Return False
            ElseIf CDbl(TbExtension_TB2_17.Text) <= 0 Or CDbl(TbExtension_TB3_17.Text) <= 0 Then
                ' This line is reached only when both boxes passed IsNumeric, so the CDbl calls in
                ' the condition above have numeric text to convert. For example, TB2="4" and
                ' TB3="0" land here.
                MessageProofTb = "Die Werte in Komponente 17 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        ElseIf TbExtension_Type_RBCube17.IsChecked = True Then
            'Test Cube
            If TbExtension_TB2_17.Text = Nothing Or TbExtension_TB3_17.Text = Nothing Or Not IsNumeric(TbExtension_TB2_17.Text) Or Not IsNumeric(TbExtension_TB3_17.Text) Then
                ' The cube uses the same two boxes and the same rules as the cylinder; only the
                ' radio button that selects the branch differs.
                Return False
            ElseIf CDbl(TbExtension_TB2_17.Text) <= 0 Or CDbl(TbExtension_TB3_17.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 17 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        ElseIf TbExtension_Type_RBSphere17.IsChecked = True Then
            'Test Sphere
            If TbExtension_TB1_17.Text = Nothing Or Not IsNumeric(TbExtension_TB1_17.Text) Then
                ' A sphere reads only TB1, the one box the cylinder and cube ignore, and TB2 and
                ' TB3 are not looked at.
                Return False
            ElseIf CDbl(TbExtension_TB1_17.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 17 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        End If

        ' Reached when the checked shape's boxes all hold positive numbers, and also when none of
        ' the four radio buttons is checked, because then no branch runs.
        Return True
    End Function
    'Test Proof Part18
    Public Function ProofPart18() As Boolean
        ' Mirrors ProofPart17 for the controls ending in 18, with the same box set per shape and
        ' the same two messages carrying the number 18.
        MessageProofTb = "Es fehlen Werte in Komponente 18"

        ' Only one shape branch can run, so if more than one of these buttons reported checked,
        ' the cone rules would apply because the cone is tested first.
        If TbExtension_Type_RBCone18.IsChecked = True Then
            'Test Cone
            If TbExtension_TB1_18.Text = Nothing Or TbExtension_TB2_18.Text = Nothing Or TbExtension_TB3_18.Text = Nothing Or Not IsNumeric(TbExtension_TB1_18.Text) Or Not IsNumeric(TbExtension_TB2_18.Text) Or Not IsNumeric(TbExtension_TB3_18.Text) Then
                ' Example: a cone with TB1="2", TB2="3" and TB3 left blank returns here, so the
                ' message for component 18 stays the missing-values text.
                Return False
            ElseIf CDbl(TbExtension_TB1_18.Text) <= 0 Or CDbl(TbExtension_TB2_18.Text) <= 0 Or CDbl(TbExtension_TB3_18.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 18 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        ElseIf TbExtension_Type_RBCyl18.IsChecked = True Then
            'Test Cyl
            If TbExtension_TB2_18.Text = Nothing Or TbExtension_TB3_18.Text = Nothing Or Not IsNumeric(TbExtension_TB2_18.Text) Or Not IsNumeric(TbExtension_TB3_18.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_18.Text) <= 0 Or CDbl(TbExtension_TB3_18.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 18 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        ElseIf TbExtension_Type_RBCube18.IsChecked = True Then
            'Test Cube
            If TbExtension_TB2_18.Text = Nothing Or TbExtension_TB3_18.Text = Nothing Or Not IsNumeric(TbExtension_TB2_18.Text) Or Not IsNumeric(TbExtension_TB3_18.Text) Then
                ' A cube fails here for TB2="abc" even when TB3 is valid, and the message stays
                ' the missing-values text rather than the positive-value one.
                Return False
            ElseIf CDbl(TbExtension_TB2_18.Text) <= 0 Or CDbl(TbExtension_TB3_18.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 18 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        ElseIf TbExtension_Type_RBSphere18.IsChecked = True Then
            'Test Sphere
            If TbExtension_TB1_18.Text = Nothing Or Not IsNumeric(TbExtension_TB1_18.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB1_18.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 18 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        End If

        ' As in component 17, True also results when no shape button for component 18 is checked.
        Return True
    End Function
    'Test Proof Part19
    Public Function ProofPart19() As Boolean
        ' Same structure for component 19; each of these functions reads only its own numbered
        ' controls and writes only the shared MessageProofTb.
        MessageProofTb = "Es fehlen Werte in Komponente 19"

        If TbExtension_Type_RBCone19.IsChecked = True Then
            'Test Cone
            If TbExtension_TB1_19.Text = Nothing Or TbExtension_TB2_19.Text = Nothing Or TbExtension_TB3_19.Text = Nothing Or Not IsNumeric(TbExtension_TB1_19.Text) Or Not IsNumeric(TbExtension_TB2_19.Text) Or Not IsNumeric(TbExtension_TB3_19.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB1_19.Text) <= 0 Or CDbl(TbExtension_TB2_19.Text) <= 0 Or CDbl(TbExtension_TB3_19.Text) <= 0 Then
                ' A cone with TB1="2", TB2="0.0" and TB3="5" reaches this line, because 0.0 <= 0
                ' is true even though all three boxes are numeric.
                MessageProofTb = "Die Werte in Komponente 19 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        ElseIf TbExtension_Type_RBCyl19.IsChecked = True Then
            'Test Cyl
            If TbExtension_TB2_19.Text = Nothing Or TbExtension_TB3_19.Text = Nothing Or Not IsNumeric(TbExtension_TB2_19.Text) Or Not IsNumeric(TbExtension_TB3_19.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_19.Text) <= 0 Or CDbl(TbExtension_TB3_19.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 19 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        ElseIf TbExtension_Type_RBCube19.IsChecked = True Then
            'Test Cube
            If TbExtension_TB2_19.Text = Nothing Or TbExtension_TB3_19.Text = Nothing Or Not IsNumeric(TbExtension_TB2_19.Text) Or Not IsNumeric(TbExtension_TB3_19.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_19.Text) <= 0 Or CDbl(TbExtension_TB3_19.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 19 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        ElseIf TbExtension_Type_RBSphere19.IsChecked = True Then
            'Test Sphere
            If TbExtension_TB1_19.Text = Nothing Or Not IsNumeric(TbExtension_TB1_19.Text) Then
                ' For a sphere, a blank or non-numeric TB1 returns here with the missing-values
                ' message set at the top of the function.
                Return False
            ElseIf CDbl(TbExtension_TB1_19.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 19 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        End If

        ' Example: a sphere with TB1="1.5" passes both tests and returns True.
        Return True
    End Function
    'Test Proof Part20
    Public Function ProofPart20() As Boolean
        ' Component 20 follows the same checks, with the messages naming component 20.
        MessageProofTb = "Es fehlen Werte in Komponente 20"

        If TbExtension_Type_RBCone20.IsChecked = True Then
            'Test Cone
            If TbExtension_TB1_20.Text = Nothing Or TbExtension_TB2_20.Text = Nothing Or TbExtension_TB3_20.Text = Nothing Or Not IsNumeric(TbExtension_TB1_20.Text) Or Not IsNumeric(TbExtension_TB2_20.Text) Or Not IsNumeric(TbExtension_TB3_20.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB1_20.Text) <= 0 Or CDbl(TbExtension_TB2_20.Text) <= 0 Or CDbl(TbExtension_TB3_20.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 20 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        ElseIf TbExtension_Type_RBCyl20.IsChecked = True Then
            'Test Cyl
            If TbExtension_TB2_20.Text = Nothing Or TbExtension_TB3_20.Text = Nothing Or Not IsNumeric(TbExtension_TB2_20.Text) Or Not IsNumeric(TbExtension_TB3_20.Text) Then
                ' The cylinder branch fails here if either TB2 or TB3 is missing or not numeric,
                ' whatever TB1 holds.
                Return False
            ElseIf CDbl(TbExtension_TB2_20.Text) <= 0 Or CDbl(TbExtension_TB3_20.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 20 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        ElseIf TbExtension_Type_RBCube20.IsChecked = True Then
            'Test Cube
            If TbExtension_TB2_20.Text = Nothing Or TbExtension_TB3_20.Text = Nothing Or Not IsNumeric(TbExtension_TB2_20.Text) Or Not IsNumeric(TbExtension_TB3_20.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_20.Text) <= 0 Or CDbl(TbExtension_TB3_20.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 20 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        ElseIf TbExtension_Type_RBSphere20.IsChecked = True Then
            'Test Sphere
            If TbExtension_TB1_20.Text = Nothing Or Not IsNumeric(TbExtension_TB1_20.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB1_20.Text) <= 0 Then
                ' Only a numeric TB1 at or below zero reaches this message, for example "-3".
                MessageProofTb = "Die Werte in Komponente 20 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        End If

        Return True
    End Function
    'Test Proof Part21
    Public Function ProofPart21() As Boolean
        ' Component 21 follows the same checks, with the messages naming component 21.
        MessageProofTb = "Es fehlen Werte in Komponente 21"

        If TbExtension_Type_RBCone21.IsChecked = True Then
            'Test Cone
            If TbExtension_TB1_21.Text = Nothing Or TbExtension_TB2_21.Text = Nothing Or TbExtension_TB3_21.Text = Nothing Or Not IsNumeric(TbExtension_TB1_21.Text) Or Not IsNumeric(TbExtension_TB2_21.Text) Or Not IsNumeric(TbExtension_TB3_21.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB1_21.Text) <= 0 Or CDbl(TbExtension_TB2_21.Text) <= 0 Or CDbl(TbExtension_TB3_21.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 21 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        ElseIf TbExtension_Type_RBCyl21.IsChecked = True Then
            'Test Cyl
            If TbExtension_TB2_21.Text = Nothing Or TbExtension_TB3_21.Text = Nothing Or Not IsNumeric(TbExtension_TB2_21.Text) Or Not IsNumeric(TbExtension_TB3_21.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_21.Text) <= 0 Or CDbl(TbExtension_TB3_21.Text) <= 0 Then
                ' Because Or evaluates both conversions, TB2="-1" and TB3="2" still convert both
                ' boxes before this message is set.
                MessageProofTb = "Die Werte in Komponente 21 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        ElseIf TbExtension_Type_RBCube21.IsChecked = True Then
            'Test Cube
            If TbExtension_TB2_21.Text = Nothing Or TbExtension_TB3_21.Text = Nothing Or Not IsNumeric(TbExtension_TB2_21.Text) Or Not IsNumeric(TbExtension_TB3_21.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_21.Text) <= 0 Or CDbl(TbExtension_TB3_21.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 21 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        ElseIf TbExtension_Type_RBSphere21.IsChecked = True Then
            'Test Sphere
            If TbExtension_TB1_21.Text = Nothing Or Not IsNumeric(TbExtension_TB1_21.Text) Then
                ' An empty TB1 for the sphere ends here and not at the positive-value check, since
                ' the first condition is tried first.
                Return False
            ElseIf CDbl(TbExtension_TB1_21.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 21 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        End If

        Return True
    End Function
    'Test Proof Part22
    Public Function ProofPart22() As Boolean
        ' Component 22 follows the same checks, with the messages naming component 22.
        MessageProofTb = "Es fehlen Werte in Komponente 22"

        If TbExtension_Type_RBCone22.IsChecked = True Then
            'Test Cone
            If TbExtension_TB1_22.Text = Nothing Or TbExtension_TB2_22.Text = Nothing Or TbExtension_TB3_22.Text = Nothing Or Not IsNumeric(TbExtension_TB1_22.Text) Or Not IsNumeric(TbExtension_TB2_22.Text) Or Not IsNumeric(TbExtension_TB3_22.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB1_22.Text) <= 0 Or CDbl(TbExtension_TB2_22.Text) <= 0 Or CDbl(TbExtension_TB3_22.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 22 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        ElseIf TbExtension_Type_RBCyl22.IsChecked = True Then
            'Test Cyl
            If TbExtension_TB2_22.Text = Nothing Or TbExtension_TB3_22.Text = Nothing Or Not IsNumeric(TbExtension_TB2_22.Text) Or Not IsNumeric(TbExtension_TB3_22.Text) Then
                ' Example: a cylinder with TB2="" fails here even when TB3="7" is valid.
                Return False
            ElseIf CDbl(TbExtension_TB2_22.Text) <= 0 Or CDbl(TbExtension_TB3_22.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 22 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        ElseIf TbExtension_Type_RBCube22.IsChecked = True Then
            'Test Cube
            If TbExtension_TB2_22.Text = Nothing Or TbExtension_TB3_22.Text = Nothing Or Not IsNumeric(TbExtension_TB2_22.Text) Or Not IsNumeric(TbExtension_TB3_22.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_22.Text) <= 0 Or CDbl(TbExtension_TB3_22.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 22 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        ElseIf TbExtension_Type_RBSphere22.IsChecked = True Then
            'Test Sphere
            If TbExtension_TB1_22.Text = Nothing Or Not IsNumeric(TbExtension_TB1_22.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB1_22.Text) <= 0 Then
                ' A sphere with TB1="0" ends here with the positive-value message for component
                ' 22.
                MessageProofTb = "Die Werte in Komponente 22 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        End If

        Return True
    End Function
    'Test Proof Part23
    Public Function ProofPart23() As Boolean
        ' Component 23 follows the same checks, with the messages naming component 23.
        MessageProofTb = "Es fehlen Werte in Komponente 23"

        If TbExtension_Type_RBCone23.IsChecked = True Then
            'Test Cone
            If TbExtension_TB1_23.Text = Nothing Or TbExtension_TB2_23.Text = Nothing Or TbExtension_TB3_23.Text = Nothing Or Not IsNumeric(TbExtension_TB1_23.Text) Or Not IsNumeric(TbExtension_TB2_23.Text) Or Not IsNumeric(TbExtension_TB3_23.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB1_23.Text) <= 0 Or CDbl(TbExtension_TB2_23.Text) <= 0 Or CDbl(TbExtension_TB3_23.Text) <= 0 Then
                ' For a cone, one non-positive box out of three is enough to reach this message,
                ' for example TB1="1", TB2="1", TB3="-0.5".
                MessageProofTb = "Die Werte in Komponente 23 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        ElseIf TbExtension_Type_RBCyl23.IsChecked = True Then
            'Test Cyl
            If TbExtension_TB2_23.Text = Nothing Or TbExtension_TB3_23.Text = Nothing Or Not IsNumeric(TbExtension_TB2_23.Text) Or Not IsNumeric(TbExtension_TB3_23.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_23.Text) <= 0 Or CDbl(TbExtension_TB3_23.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 23 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        ElseIf TbExtension_Type_RBCube23.IsChecked = True Then
            'Test Cube
            If TbExtension_TB2_23.Text = Nothing Or TbExtension_TB3_23.Text = Nothing Or Not IsNumeric(TbExtension_TB2_23.Text) Or Not IsNumeric(TbExtension_TB3_23.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_23.Text) <= 0 Or CDbl(TbExtension_TB3_23.Text) <= 0 Then
                ' The cube's TB2 and TB3 must both be above zero; TB2="2" and TB3="0" end here.
                MessageProofTb = "Die Werte in Komponente 23 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        ElseIf TbExtension_Type_RBSphere23.IsChecked = True Then
            'Test Sphere
            If TbExtension_TB1_23.Text = Nothing Or Not IsNumeric(TbExtension_TB1_23.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB1_23.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 23 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        End If

        ' Example: a cylinder with TB2="4" and TB3="6" returns True here, whatever TB1 holds.
        Return True
    End Function
    'Test Proof Part24
    Public Function ProofPart24() As Boolean
        ' The message is set first, as in the other components, so the sphere test below can
        ' return False without setting it again.
        MessageProofTb = "Es fehlen Werte in Komponente 24"

        ' Component 24 tests only the sphere button; if it is not checked, no box is examined and
        ' the function falls through to True.
        If TbExtension_Type_RBSphere24.IsChecked = True Then
            'Test Sphere
            If TbExtension_TB1_24.Text = Nothing Or Not IsNumeric(TbExtension_TB1_24.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB1_24.Text) <= 0 Then
                ' A value such as "0" or "-2" ends here.
                MessageProofTb = "Die Werte in Komponente 24 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"

                Return False
            End If
        End If

        ' True here also covers the case where the sphere button is unchecked, with MessageProofTb
        ' still holding the missing-values text for component 24.
        Return True
    End Function
#End Region


End Class
