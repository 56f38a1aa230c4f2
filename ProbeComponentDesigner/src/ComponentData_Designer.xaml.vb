Imports System.Windows.Threading
Imports System.Windows.Media.Animation
Imports System.IO.Ports


Partial Public Class ComponentData
    Inherits System.Windows.Window

    ''' <summary>
    ''' Sets up the panel for a sphere in slot 24. A sphere needs only a diameter, so only the first
    ''' label and field stay visible, and only one connection is offered. Nothing happens when the
    ''' click leaves the button unchecked.
    ''' </summary>
    Private Sub TbExtension_Type_RBSphere24_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere24.Click
        ' IsChecked is a nullable Boolean, so comparing it with True skips both the unchecked
        ' state and the indeterminate Nothing state; only a real check runs the setup below.
        If TbExtension_Type_RBSphere24.IsChecked = True Then
            ' The three label texts are written on every checked click, which overwrites whatever
            ' text the labels held before, so the panel reads the same whichever shape was shown
            ' earlier.
            TbExtension_Lbl1.Content = "Durchmesser"
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"
            ' Hiding the Add control means no further component can be added after this sphere
            ' through this panel.
            TbExtension_Add.Visibility = Windows.Visibility.Hidden
            ' Label 1 is made visible explicitly instead of relying on its earlier state, so a
            ' label hidden by an earlier setup is shown again for the sphere diameter.
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            ' The texts of labels 2 and 3 are still set above, but both labels and their fields
            ' are hidden here.
            TbExtension_Lbl2.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl3.Visibility = Windows.Visibility.Hidden
            ' Only field 1 of slot 24 stays on screen. Fields 2 and 3 are hidden, but their Text
            ' is not cleared here, so any value typed into them earlier is still held by the
            ' controls.
            TbExtension_TB1_24.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_24.Visibility = Windows.Visibility.Hidden
            TbExtension_TB3_24.Visibility = Windows.Visibility.Hidden
            ' Both port label texts are reset even though the second one is hidden a few lines
            ' later, so label 1 always shows the plain connection text without a number for this
            ' shape.
            Lbl_Port1.Content = "Anschluss"
            Lbl_Port2.Content = "Anschluss 2"
            ' The port 2 label and the four port 2 checkboxes are hidden together, so only the
            ' first connection can be chosen.
            Lbl_Port2.Visibility = Windows.Visibility.Hidden
            ' Hiding a checkbox does not change its IsChecked value, so a port 2 box that was
            ' checked before this click stays checked while hidden; nothing in this handler
            ' unchecks it.
            CB_P2Leitz.Visibility = Windows.Visibility.Hidden
            CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
            CB_P2Tesa.Visibility = Windows.Visibility.Hidden
            CB_P2Zeiss.Visibility = Windows.Visibility.Hidden
        End If
    End Sub
    ''' <summary>
    ''' Checks the fields of component 1 for the selected shape. It returns False and leaves the
    ''' reason in MessageProofTb. Only cone, cylinder and cube are checked, so any other selection,
    ''' or none, returns True without reading a field.
    ''' </summary>
    Public Function ProofPart1() As Boolean
        ' This is the default message. Every Return False that does not set its own message
        ' reports missing values, so this line must stay before the checks.
        MessageProofTb = "Es fehlen Werte in Komponente 1"
        ' The shape branches are exclusive through ElseIf. If more than one of these radio buttons
        ' reports checked, only the first one in the order cone, cylinder, cube is validated and
        ' the others are ignored.
        If TbExtension_Type_RBCone1.IsChecked = True Then
            ' Comparing Text with Nothing is true for both a null and an empty string. Testing for
            ' empty first keeps CDbl from running on an empty box.
            If TbExtension_TB1_1.Text = Nothing Or TbExtension_TB2_1.Text = Nothing Or TbExtension_TB3_1.Text = Nothing Or Not IsNumeric(TbExtension_TB1_1.Text) Or Not IsNumeric(TbExtension_TB2_1.Text) Or Not IsNumeric(TbExtension_TB3_1.Text) Then
                ' This exit keeps the default message set at the start. For example, field 2
                ' holding "abc" fails IsNumeric and is reported as a missing value, not as a range
                ' error.
                Return False
            ElseIf CDbl(TbExtension_TB1_1.Text) < 2 Then
                ' Worked case: a cone with field 1 "1.5", field 2 "3" and field 3 "4" passes the
                ' presence test, then 1.5 < 2 lands here. Field 1 "2" passes, because the test is
                ' strictly less than 2.
                MessageProofTb = "Der obere Durchmesser in Komponente 1 darf nicht kleiner 2 sein. Bitte Ändern!"
                Return False
            ElseIf CDbl(TbExtension_TB2_1.Text) <= 0 Or CDbl(TbExtension_TB3_1.Text) <= 0 Then
                ' VB's Or evaluates both sides, so both CDbl calls always run. That is only safe
                ' because the first branch already proved all three texts numeric. Field 1 "2"
                ' with field 2 "0" ends here.
                MessageProofTb = "Die Werte in Komponente 1 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCyl1.IsChecked = True Then
            ' Cylinder and cube use only fields 2 and 3. Field 1 is neither required nor read for
            ' them.
            If TbExtension_TB2_1.Text = Nothing Or TbExtension_TB3_1.Text = Nothing Or Not IsNumeric(TbExtension_TB2_1.Text) Or Not IsNumeric(TbExtension_TB3_1.Text) Then
                ' Only fields 2 and 3 are tested here, so an empty or non-numeric field 1 does not
                ' stop a cylinder from passing.
                Return False
            ElseIf CDbl(TbExtension_TB2_1.Text) < 2 Then
                ' For the cylinder, field 2 must be at least 2, while field 3 only has to be above
                ' 0. For example, 2 and 0.1 pass, and 1.9 with 10 stops here.
                MessageProofTb = "Der Durchmesser in Komponente 1 darf nicht kleiner 2 sein. Bitte Ändern!"
                Return False
            ElseIf CDbl(TbExtension_TB3_1.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 1 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCube1.IsChecked = True Then
            ' The cube uses the same two fields and the same limits as the cylinder. Only the
            ' message for field 2 differs, so a change to the cylinder limits does not reach the
            ' cube.
            If TbExtension_TB2_1.Text = Nothing Or TbExtension_TB3_1.Text = Nothing Or Not IsNumeric(TbExtension_TB2_1.Text) Or Not IsNumeric(TbExtension_TB3_1.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_1.Text) < 2 Then
                ' Worked case: a cube with field 2 "1" and field 3 "5" is numeric, so it passes
                ' the first test, then 1 < 2 returns False with the width message.
                MessageProofTb = "Die Breite in Komponente 1 darf nicht kleiner 2 sein. Bitte Ändern!"
                Return False
            ElseIf CDbl(TbExtension_TB3_1.Text) <= 0 Then
                ' A negative or zero field 3, such as "-3", ends here. Field 2 has already been
                ' proved to be at least 2 by the branch before.
                MessageProofTb = "Die Werte in Komponente 1 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        End If
        ' Reached when the selected shape passed every check or no listed shape is selected.
        ' MessageProofTb then still holds the missing-values text, so read it only after a False
        ' result.
        Return True
    End Function
    ''' <summary>
    ''' Checks the fields of component 2. Unlike component 1, every dimension only needs to be
    ''' greater than 0, so 0.5 passes here. A sphere is also accepted here.
    ''' </summary>
    Public Function ProofPart2() As Boolean
        ' Each ProofPart call first overwrites the shared MessageProofTb, so a text left by a
        ' check of another component never survives into this call's result.
        MessageProofTb = "Es fehlen Werte in Komponente 2"
        If TbExtension_Type_RBCone2.IsChecked = True Then
            If TbExtension_TB1_2.Text = Nothing Or TbExtension_TB2_2.Text = Nothing Or TbExtension_TB3_2.Text = Nothing Or Not IsNumeric(TbExtension_TB1_2.Text) Or Not IsNumeric(TbExtension_TB2_2.Text) Or Not IsNumeric(TbExtension_TB3_2.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB1_2.Text) <= 0 Or CDbl(TbExtension_TB2_2.Text) <= 0 Or CDbl(TbExtension_TB3_2.Text) <= 0 Then
                ' Here each cone value only needs to be above 0. For example, 0.5, 0.5 and 0.5
                ' pass, while "0" or "-1" in any of the three fields ends here with the same
                ' message.
                MessageProofTb = "Die Werte in Komponente 2 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCyl2.IsChecked = True Then
            ' For the cylinder, field 1 is neither required nor read, just as for component 1.
            ' Only the lower limit differs from component 1.
            If TbExtension_TB2_2.Text = Nothing Or TbExtension_TB3_2.Text = Nothing Or Not IsNumeric(TbExtension_TB2_2.Text) Or Not IsNumeric(TbExtension_TB3_2.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_2.Text) <= 0 Or CDbl(TbExtension_TB3_2.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 2 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCube2.IsChecked = True Then
            ' The cube check matches the cylinder check line for line, and both report the same
            ' message, so the two shapes cannot be told apart from the message alone.
            If TbExtension_TB2_2.Text = Nothing Or TbExtension_TB3_2.Text = Nothing Or Not IsNumeric(TbExtension_TB2_2.Text) Or Not IsNumeric(TbExtension_TB3_2.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_2.Text) <= 0 Or CDbl(TbExtension_TB3_2.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 2 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBSphere2.IsChecked = True Then
            ' A sphere uses only field 1, its diameter. Fields 2 and 3 are not read, even if they
            ' hold values.
            If TbExtension_TB1_2.Text = Nothing Or Not IsNumeric(TbExtension_TB1_2.Text) Then
                ' An empty or non-numeric diameter returns False with the missing-values message
                ' set at the start.
                Return False
            ElseIf CDbl(TbExtension_TB1_2.Text) <= 0 Then
                ' Worked case: diameter "0" is numeric, so it passes the first test, then 0 <= 0
                ' lands here. A diameter of "0.01" passes.
                MessageProofTb = "Die Werte in Komponente 2 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        End If
        ' A component with no shape selected falls through to here and counts as valid. A caller
        ' that needs a shape to be chosen has to check that separately.
        Return True
    End Function
    ''' <summary>
    ''' Checks the fields of component 3 with the same rules as component 2: fields required by
    ''' shape, and each one greater than 0.
    ''' </summary>
    Public Function ProofPart3() As Boolean
        ' The message names component 3, so the caller can show it as is after a False result
        ' without knowing which component failed.
        MessageProofTb = "Es fehlen Werte in Komponente 3"
        ' Component 3 is read only from the controls ending in _3. A copy of this function for a
        ' new component has to rename every control and every message.
        If TbExtension_Type_RBCone3.IsChecked = True Then
            If TbExtension_TB1_3.Text = Nothing Or TbExtension_TB2_3.Text = Nothing Or TbExtension_TB3_3.Text = Nothing Or Not IsNumeric(TbExtension_TB1_3.Text) Or Not IsNumeric(TbExtension_TB2_3.Text) Or Not IsNumeric(TbExtension_TB3_3.Text) Then
                Return False

            ElseIf CDbl(TbExtension_TB1_3.Text) <= 0 Or CDbl(TbExtension_TB2_3.Text) <= 0 Or CDbl(TbExtension_TB3_3.Text) <= 0 Then
                ' Both CDbl calls and the third one all run because of Or, which is safe only
                ' after the numeric test above. Cone values 1, 1, 0 end here.
                MessageProofTb = "Die Werte in Komponente 3 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCyl3.IsChecked = True Then
            ' The cylinder's field 1 is skipped, so leftover text in it, numeric or not, has no
            ' effect on the result.
            If TbExtension_TB2_3.Text = Nothing Or TbExtension_TB3_3.Text = Nothing Or Not IsNumeric(TbExtension_TB2_3.Text) Or Not IsNumeric(TbExtension_TB3_3.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_3.Text) <= 0 Or CDbl(TbExtension_TB3_3.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 3 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCube3.IsChecked = True Then
            ' This cube check uses the same fields and limits as the cylinder branch above it.
            If TbExtension_TB2_3.Text = Nothing Or TbExtension_TB3_3.Text = Nothing Or Not IsNumeric(TbExtension_TB2_3.Text) Or Not IsNumeric(TbExtension_TB3_3.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_3.Text) <= 0 Or CDbl(TbExtension_TB3_3.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 3 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBSphere3.IsChecked = True Then
                ' The sphere reads only field 1. An empty diameter returns False with the default
                ' text, even when fields 2 and 3 hold valid numbers.
                If TbExtension_TB1_3.Text = Nothing Or Not IsNumeric(TbExtension_TB1_3.Text) Then
                    Return False
            ElseIf CDbl(TbExtension_TB1_3.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 3 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
                End If
            End If
        ' True here means either that the selected shape passed or that no listed shape is checked
        ' for component 3.
        Return True
    End Function
    ''' <summary>
    ''' Checks the fields of component 4 with the same rules as component 2. Only the component
    ''' number in the messages differs.
    ''' </summary>
    Public Function ProofPart4() As Boolean
        ' The default message is set before any branch, so every early Return False without its
        ' own text reports missing values for component 4.
        MessageProofTb = "Es fehlen Werte in Komponente 4"
        ' Shape order decides which branch runs: cone, then cylinder, then cube, then sphere.
        If TbExtension_Type_RBCone4.IsChecked = True Then
            If TbExtension_TB1_4.Text = Nothing Or TbExtension_TB2_4.Text = Nothing Or TbExtension_TB3_4.Text = Nothing Or Not IsNumeric(TbExtension_TB1_4.Text) Or Not IsNumeric(TbExtension_TB2_4.Text) Or Not IsNumeric(TbExtension_TB3_4.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB1_4.Text) <= 0 Or CDbl(TbExtension_TB2_4.Text) <= 0 Or CDbl(TbExtension_TB3_4.Text) <= 0 Then
                ' Worked case: cone values 4, 3 and -2 are all numeric, so the first test passes,
                ' and -2 <= 0 lands here.
                MessageProofTb = "Die Werte in Komponente 4 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCyl4.IsChecked = True Then
            ' A cylinder needs only fields 2 and 3 to be filled and numeric.
            If TbExtension_TB2_4.Text = Nothing Or TbExtension_TB3_4.Text = Nothing Or Not IsNumeric(TbExtension_TB2_4.Text) Or Not IsNumeric(TbExtension_TB3_4.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_4.Text) <= 0 Or CDbl(TbExtension_TB3_4.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 4 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCube4.IsChecked = True Then
            ' The cube branch mirrors the cylinder branch, with the same fields and limits.
            If TbExtension_TB2_4.Text = Nothing Or TbExtension_TB3_4.Text = Nothing Or Not IsNumeric(TbExtension_TB2_4.Text) Or Not IsNumeric(TbExtension_TB3_4.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_4.Text) <= 0 Or CDbl(TbExtension_TB3_4.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 4 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBSphere4.IsChecked = True Then
                ' Only the diameter in field 1 is needed for a sphere in component 4.
                If TbExtension_TB1_4.Text = Nothing Or Not IsNumeric(TbExtension_TB1_4.Text) Then
                    Return False

            ElseIf CDbl(TbExtension_TB1_4.Text) <= 0 Then
                ' A diameter such as "-1" is numeric but not above 0, so it ends here.
                MessageProofTb = "Die Werte in Komponente 4 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
                End If
            End If
        ' Reached after a passing check or when no shape is selected for component 4.
        Return True
    End Function
    ''' <summary>
    ''' Checks the fields of component 5 with the same rules as component 2. A change to the rules
    ''' has to be made in every ProofPart function.
    ''' </summary>
    Public Function ProofPart5() As Boolean
        ' This overwrites the shared message that the checks for the other components also write.
        MessageProofTb = "Es fehlen Werte in Komponente 5"
        If TbExtension_Type_RBCone5.IsChecked = True Then
            ' All six tests in this condition run because VB's Or does not short-circuit.
            ' IsNumeric returns False for empty text, so none of them throws.
            If TbExtension_TB1_5.Text = Nothing Or TbExtension_TB2_5.Text = Nothing Or TbExtension_TB3_5.Text = Nothing Or Not IsNumeric(TbExtension_TB1_5.Text) Or Not IsNumeric(TbExtension_TB2_5.Text) Or Not IsNumeric(TbExtension_TB3_5.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB1_5.Text) <= 0 Or CDbl(TbExtension_TB2_5.Text) <= 0 Or CDbl(TbExtension_TB3_5.Text) <= 0 Then
                ' Worked case: cone values 0.2, 0.2 and 0.2 pass here, though the same upper
                ' diameter in component 1 would fail its limit of 2.
                MessageProofTb = "Die Werte in Komponente 5 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCyl5.IsChecked = True Then
            ' For the cylinder in component 5, field 1 is not required.
            If TbExtension_TB2_5.Text = Nothing Or TbExtension_TB3_5.Text = Nothing Or Not IsNumeric(TbExtension_TB2_5.Text) Or Not IsNumeric(TbExtension_TB3_5.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_5.Text) <= 0 Or CDbl(TbExtension_TB3_5.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 5 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCube5.IsChecked = True Then
            ' The cube in component 5 has the same requirements as the cylinder.
            If TbExtension_TB2_5.Text = Nothing Or TbExtension_TB3_5.Text = Nothing Or Not IsNumeric(TbExtension_TB2_5.Text) Or Not IsNumeric(TbExtension_TB3_5.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_5.Text) <= 0 Or CDbl(TbExtension_TB3_5.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 5 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBSphere5.IsChecked = True Then
                ' For the sphere, fields 2 and 3 of component 5 are not read.
                If TbExtension_TB1_5.Text = Nothing Or Not IsNumeric(TbExtension_TB1_5.Text) Then
                    Return False

            ElseIf CDbl(TbExtension_TB1_5.Text) <= 0 Then
                ' Diameter "0" ends here, and "0.5" passes.
                MessageProofTb = "Die Werte in Komponente 5 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
                End If
            End If
       ' True after a passing check, and also when no shape of component 5 is checked.
       Return True
    End Function
    ''' <summary>
    ''' Checks the fields of component 6 with the same rules as component 2.
    ''' </summary>
    Public Function ProofPart6() As Boolean
        ' The text is set first, so Return False calls that give no message of their own report
        ' missing values in component 6.
        MessageProofTb = "Es fehlen Werte in Komponente 6"
        If TbExtension_Type_RBCone6.IsChecked = True Then
            ' The cone needs all three fields filled and numeric before any value is converted.
            If TbExtension_TB1_6.Text = Nothing Or TbExtension_TB2_6.Text = Nothing Or TbExtension_TB3_6.Text = Nothing Or Not IsNumeric(TbExtension_TB1_6.Text) Or Not IsNumeric(TbExtension_TB2_6.Text) Or Not IsNumeric(TbExtension_TB3_6.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB1_6.Text) <= 0 Or CDbl(TbExtension_TB2_6.Text) <= 0 Or CDbl(TbExtension_TB3_6.Text) <= 0 Then
                ' Any cone value at or below 0 ends here. For example, 5, 0 and 5 fail because of
                ' the second field.
                MessageProofTb = "Die Werte in Komponente 6 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCyl6.IsChecked = True Then
            ' The cylinder in component 6 checks only fields 2 and 3.
            If TbExtension_TB2_6.Text = Nothing Or TbExtension_TB3_6.Text = Nothing Or Not IsNumeric(TbExtension_TB2_6.Text) Or Not IsNumeric(TbExtension_TB3_6.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_6.Text) <= 0 Or CDbl(TbExtension_TB3_6.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 6 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCube6.IsChecked = True Then
            ' The cube in component 6 uses the same test as the cylinder.
            If TbExtension_TB2_6.Text = Nothing Or TbExtension_TB3_6.Text = Nothing Or Not IsNumeric(TbExtension_TB2_6.Text) Or Not IsNumeric(TbExtension_TB3_6.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_6.Text) <= 0 Or CDbl(TbExtension_TB3_6.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 6 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBSphere6.IsChecked = True Then
                ' The sphere diameter alone decides the result for component 6.
                If TbExtension_TB1_6.Text = Nothing Or Not IsNumeric(TbExtension_TB1_6.Text) Then
                    Return False
            ElseIf CDbl(TbExtension_TB1_6.Text) <= 0 Then
                ' Worked case: diameter "-0.5" is numeric, so it passes the first test, then -0.5
                ' <= 0 lands here.
                MessageProofTb = "Die Werte in Komponente 6 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
                End If
        End If

        ' An unselected component 6 also reaches this line and passes.
        Return True
    End Function
    ''' <summary>
    ''' Checks the fields of component 7 with the same rules as component 2.
    ''' </summary>
    Public Function ProofPart7() As Boolean
        ' This replaces any message left by an earlier check before component 7 is tested.
        MessageProofTb = "Es fehlen Werte in Komponente 7"
        If TbExtension_Type_RBCone7.IsChecked = True Then
            ' The numeric test guards the CDbl calls in the next branch, so it has to stay ahead
            ' of them.
            If TbExtension_TB1_7.Text = Nothing Or TbExtension_TB2_7.Text = Nothing Or TbExtension_TB3_7.Text = Nothing Or Not IsNumeric(TbExtension_TB1_7.Text) Or Not IsNumeric(TbExtension_TB2_7.Text) Or Not IsNumeric(TbExtension_TB3_7.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB1_7.Text) <= 0 Or CDbl(TbExtension_TB2_7.Text) <= 0 Or CDbl(TbExtension_TB3_7.Text) <= 0 Then
                ' Cone values 1, 2 and 0 end here because of field 3.
                MessageProofTb = "Die Werte in Komponente 7 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCyl7.IsChecked = True Then
            ' Field 1 of component 7 is ignored for the cylinder.
            If TbExtension_TB2_7.Text = Nothing Or TbExtension_TB3_7.Text = Nothing Or Not IsNumeric(TbExtension_TB2_7.Text) Or Not IsNumeric(TbExtension_TB3_7.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_7.Text) <= 0 Or CDbl(TbExtension_TB3_7.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 7 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCube7.IsChecked = True Then
            ' The cube branch repeats the cylinder rules for component 7.
            If TbExtension_TB2_7.Text = Nothing Or TbExtension_TB3_7.Text = Nothing Or Not IsNumeric(TbExtension_TB2_7.Text) Or Not IsNumeric(TbExtension_TB3_7.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_7.Text) <= 0 Or CDbl(TbExtension_TB3_7.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 7 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBSphere7.IsChecked = True Then
               ' An empty diameter counts as a missing value for the sphere.
               If TbExtension_TB1_7.Text = Nothing Or Not IsNumeric(TbExtension_TB1_7.Text) Then
                    Return False
            ElseIf CDbl(TbExtension_TB1_7.Text) <= 0 Then
                ' A sphere diameter of 0 or below ends here.
                MessageProofTb = "Die Werte in Komponente 7 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
                End If
            End If
        ' Reached after a passing check or when no shape is selected for component 7.
        Return True
    End Function
    ''' <summary>
    ''' Checks the fields of component 8 with the same rules as component 2. This is the last
    ''' numbered component checked here.
    ''' </summary>
    Public Function ProofPart8() As Boolean
        ' The default text names component 8 and is what a caller reads after any early False
        ' without its own message.
        MessageProofTb = "Es fehlen Werte in Komponente 8"
        If TbExtension_Type_RBCone8.IsChecked = True Then
            ' The cone requires all three fields, as in every other ProofPart function.
            If TbExtension_TB1_8.Text = Nothing Or TbExtension_TB2_8.Text = Nothing Or TbExtension_TB3_8.Text = Nothing Or Not IsNumeric(TbExtension_TB1_8.Text) Or Not IsNumeric(TbExtension_TB2_8.Text) Or Not IsNumeric(TbExtension_TB3_8.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB1_8.Text) <= 0 Or CDbl(TbExtension_TB2_8.Text) <= 0 Or CDbl(TbExtension_TB3_8.Text) <= 0 Then
                ' Worked case: cone values 3, 3 and 3 pass, while 3, -3 and 3 end here.
                MessageProofTb = "Die Werte in Komponente 8 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCyl8.IsChecked = True Then
            ' The cylinder in component 8 needs only fields 2 and 3.
            If TbExtension_TB2_8.Text = Nothing Or TbExtension_TB3_8.Text = Nothing Or Not IsNumeric(TbExtension_TB2_8.Text) Or Not IsNumeric(TbExtension_TB3_8.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_8.Text) <= 0 Or CDbl(TbExtension_TB3_8.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 8 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBCube8.IsChecked = True Then
            ' The cube in component 8 applies the same test as the cylinder.
            If TbExtension_TB2_8.Text = Nothing Or TbExtension_TB3_8.Text = Nothing Or Not IsNumeric(TbExtension_TB2_8.Text) Or Not IsNumeric(TbExtension_TB3_8.Text) Then
                Return False
            ElseIf CDbl(TbExtension_TB2_8.Text) <= 0 Or CDbl(TbExtension_TB3_8.Text) <= 0 Then
                MessageProofTb = "Die Werte in Komponente 8 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
            End If
        ElseIf TbExtension_Type_RBSphere8.IsChecked = True Then
                ' The sphere in component 8 is checked on field 1 alone.
                If TbExtension_TB1_8.Text = Nothing Or Not IsNumeric(TbExtension_TB1_8.Text) Then
                    Return False
            ElseIf CDbl(TbExtension_TB1_8.Text) <= 0 Then
                ' Diameter "0" ends here, and "1" passes.
                MessageProofTb = "Die Werte in Komponente 8 dürfen nicht kleiner 0 oder 0 sein. Bitte Ändern!"
                Return False
                End If
            End If
        ' True here also covers a component 8 with no shape selected.
        Return True
    End Function
End Class
