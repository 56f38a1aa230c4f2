' Removes the highest-numbered part from the component selector of the ComponentData window. A
' click lowers the persisted My.Settings.PartCounter by one and saves it. A Select Case on the new
' count minus one then checks the radio button of the new last part and runs its click handler.
' The same branch shows the TbExtension_Type_RBSphere control with that number and hides every
' TbExtension_Part_RB button above the new count. TbExtension_ProofValue decides the last step:
' only when it returns True are VrmlBasic, VrmlProbe and VrmlUpdate called, in that order. Because
' PartCounter is stored before any of this, the order decrement, save, reshape, check, rebuild
' determines what survives an early exit.
Imports System.Windows
Imports blaxxun.Interfaces

Partial Public Class ComponentData
    Inherits System.Windows.Window

#Region "TbExtension_Delete"


    ''' <summary>
    ''' Runs through the Handles clause when TbExtension_Delete is clicked. It works only from the
    ''' stored counter and never reads which radio button the user had selected. The button hidden
    ''' is therefore always the one numbered by the old count, and the selection always moves to the
    ''' new last part. For example, with 5 parts and RB_2 selected, a click leaves 4 parts with RB_4
    ''' selected.
    ''' </summary>
    Private Sub TbExtension_Delete_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Delete.Click

        ' Everything, including the settings write, runs inside this one Try. An exception from a
        ' control, a click handler, TbExtension_ProofValue or the three Vrml calls ends the
        ' handler with an error box instead of reaching the WPF dispatcher. Steps already
        ' finished, such as the saved decrement, are not undone.
        Try
            ' Accepts only a stored count from 2 to 24 inclusive; any other value goes to the Else
            ' branch. VB's And does not short-circuit, so both comparisons are evaluated. After
            ' the decrement the counter lies between 1 and 23.
            If My.Settings.PartCounter > 1 And My.Settings.PartCounter <= 24 Then
                ' Lowers the count before any UI work, so every branch below sees the new value.
                ' For example, 6 becomes 5 and the Select then runs Case 4.
                My.Settings.PartCounter -= 1
                ' Writes the lowered count to the application settings store at once. The new
                ' value therefore survives a restart even if a later step throws, or if
                ' TbExtension_ProofValue stops the handler before the VRML calls.
                My.Settings.Save()
            Else
                ' The German text tells the user that the smallest number of components has been
                ' reached. It is shown for every count outside 2 to 24, and the box offers only
                ' OK.
                MessageBox.Show("Die kleinste Anzahl der Komponenten ist erreicht!!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                ' Leaves without touching the counter, the radio buttons or the Vrml calls, so a
                ' rejected click does nothing besides show the message.
                Exit Sub
            End If
            ' Branches on the count minus one, the zero-based index of the new last part. A new
            ' count of 1 gives Case 0 and a new count of 3 gives Case 2. Every branch assigns
            ' Visibility to all 24 radio buttons, so the visible set depends only on the new count
            ' and not on earlier clicks.
            Select Case My.Settings.PartCounter - 1
                ' New count 1, reached from a stored count of 2, so only the first part remains.
                Case 0
                    ' Hides the delete button itself, since at one part the guard above would
                    ' refuse any further click anyway. Nothing in this handler makes the button
                    ' visible again.
                    TbExtension_Delete.Visibility = System.Windows.Visibility.Hidden
                    ' Selects RB_1. Unlike all later branches, this one assigns IsChecked = False
                    ' to no other button.
                    TbExtension_Part_RB_1.IsChecked = True
                    ' In WPF, setting IsChecked from code raises Checked but not Click, so the
                    ' click handler is called directly to run the logic a user click would. It
                    ' receives the delete button's sender and event args, so sender inside that
                    ' handler is the delete button and not RB_1.
                    TbExtension_Part_RB_1_Click(sender, e)
                    ' RB_1 is set Visible in every branch, so the first part can never be hidden
                    ' by this handler.
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    ' Hidden, unlike Collapsed, keeps each button's layout slot, so the buttons
                    ' that stay do not move. In this branch all 23 buttons from RB_2 to RB_24 are
                    ' hidden.
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    ' RB_24 is hidden in every branch except Case 23.
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' TbExtension_ProofValue is called only after the selector shows the new count
                    ' and the selected part's click logic has run, so it sees the state after the
                    ' deletion. The Then branch is empty: a True result falls through to End
                    ' Select and on to the Vrml calls.
                    If TbExtension_ProofValue() = True Then
                    Else
                        ' On False the handler ends here. The counter is already lowered and saved
                        ' and the selector already shows one part fewer, but VrmlBasic, VrmlProbe
                        ' and VrmlUpdate are not called for this click.
                        Exit Sub
                    End If
                ' New count 2, reached from a stored count of 3. RB_1 and RB_2 remain, RB_2
                ' becomes the selection, and RB_3 disappears.
                Case 1
                    ' From this branch on, each button numbered below the new last part is
                    ' unchecked before the new last part is checked. Among the visible buttons,
                    ' only the last one therefore ends up checked.
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = True
                    ' Called before the Visibility block below, so RB_3 of the removed part is
                    ' still visible while RB_2's handler runs.
                    TbExtension_Part_RB_2_Click(sender, e)
                    ' Set after the click handler returns, so TbExtension_Type_RBSphere2 ends up
                    ' visible whatever that handler did to it. Sphere controls with other numbers
                    ' are not touched in this branch.
                    TbExtension_Type_RBSphere2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    ' Hides 22 buttons from RB_3 upward; the first of them belongs to the part
                    ' just removed.
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' True continues to End Select and the Vrml calls. False exits with the count
                    ' already saved as 2.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' New count 3, from a stored 4. RB_1 to RB_3 stay, RB_3 is selected, and RB_4 is
                ' the button dropped.
                Case 2
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    ' Two buttons are cleared first, then RB_3 is checked. RB_3's check is thus
                    ' the last IsChecked change before its click logic runs.
                    TbExtension_Part_RB_3.IsChecked = True
                    ' Runs RB_3's Click logic directly because the IsChecked assignment above does
                    ' not raise Click. Without this call the part's own selection logic would not
                    ' run on a deletion.
                    TbExtension_Part_RB_3_Click(sender, e)
                    ' As in every branch from Case 1 on, the sphere control with the same number
                    ' as the selected button, here 3, is forced visible after its click handler.
                    TbExtension_Type_RBSphere3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    ' Hides 21 buttons, RB_4 through RB_24.
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' A False result here leaves three parts on screen and skips the Vrml calls
                    ' for this click.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' New count 4, from a stored count of 5. RB_4 takes the selection and RB_5 is
                ' hidden.
                Case 3
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    ' RB_1 to RB_3 are cleared and RB_4 is checked. RB_5 to RB_24 receive no
                    ' IsChecked assignment and keep their check state while hidden.
                    TbExtension_Part_RB_4.IsChecked = True
                    ' RB_4's handler runs with the delete button as sender, before the Visibility
                    ' changes below.
                    TbExtension_Part_RB_4_Click(sender, e)
                    ' TbExtension_Type_RBSphere4 is shown after the handler call, so this
                    ' assignment takes effect last.
                    TbExtension_Type_RBSphere4.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Visible
                    ' Hides 20 buttons from RB_5. Because they are Hidden, RB_1 to RB_4 keep their
                    ' positions.
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' Gate before the Vrml calls; the stored count is 4 either way.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' New count 5, stored count 6 before the click. RB_5 is selected and RB_6 goes.
                Case 4
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    ' Four clears precede this check, so RB_5 alone is checked among the five
                    ' visible buttons.
                    TbExtension_Part_RB_5.IsChecked = True
                    ' Runs the selection logic of RB_5 as if the user had clicked it.
                    TbExtension_Part_RB_5_Click(sender, e)
                    ' The sphere control for part 5 is made visible. Sphere controls 6 and up are
                    ' left as they were.
                    TbExtension_Type_RBSphere5.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Visible
                    ' Hides 19 buttons, RB_6 to RB_24.
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' Skips the Vrml calls on a False result, leaving the count saved as 5.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' New count 6, reached from 7. Six buttons remain visible with RB_6 selected.
                Case 5
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    ' RB_1 to RB_5 are unchecked first, then RB_6 is checked.
                    TbExtension_Part_RB_6.IsChecked = True
                    ' Invokes RB_6's click handler directly; this branch relies on it to apply
                    ' whatever that part's selection does.
                    TbExtension_Part_RB_6_Click(sender, e)
                    ' TbExtension_Type_RBSphere6 is made visible once RB_6's handler has finished.
                    TbExtension_Type_RBSphere6.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Visible
                    ' Hides 18 buttons from RB_7, the part just removed, up to RB_24.
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' Same check as in the other branches, now with six parts.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' New count 7 from a stored 8: RB_7 is selected and RB_8 is hidden.
                Case 6
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    ' Six explicit clears, then RB_7 is checked.
                    TbExtension_Part_RB_7.IsChecked = True
                    ' Calls RB_7's handler before any Visibility change in this branch.
                    TbExtension_Part_RB_7_Click(sender, e)
                    ' The sphere control numbered 7 ends up visible regardless of what RB_7's
                    ' handler did to it.
                    TbExtension_Type_RBSphere7.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Visible
                    ' Hides 17 buttons, RB_8 through RB_24.
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' False stops here with seven parts shown and nothing rebuilt.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' New count 8, stored count 9 before the click. RB_8 becomes the last visible and
                ' selected part.
                Case 7
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    TbExtension_Part_RB_7.IsChecked = False
                    ' RB_1 to RB_7 are cleared, then RB_8 is checked.
                    TbExtension_Part_RB_8.IsChecked = True
                    ' Runs RB_8's click logic with the delete button's sender and event args.
                    TbExtension_Part_RB_8_Click(sender, e)
                    ' TbExtension_Type_RBSphere8 is set visible.
                    TbExtension_Type_RBSphere8.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Visible
                    ' Hides 16 buttons from RB_9 upward.
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' On True the flow leaves the Select and continues to VrmlBasic.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' New count 9, reached from 10. RB_9 is selected and RB_10 is dropped.
                Case 8
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    TbExtension_Part_RB_7.IsChecked = False
                    TbExtension_Part_RB_8.IsChecked = False
                    ' Eight clears come before this check of RB_9.
                    TbExtension_Part_RB_9.IsChecked = True
                    ' Invokes RB_9's handler while RB_10 is still visible.
                    TbExtension_Part_RB_9_Click(sender, e)
                    ' The sphere control with number 9 is forced visible after the handler.
                    TbExtension_Type_RBSphere9.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Visible
                    ' Hides 15 buttons, RB_10 to RB_24.
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' A False result leaves nine parts shown and the Vrml calls not run.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' New count 10 from a stored count of 11. RB_10 ends as the selection.
                Case 9
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    TbExtension_Part_RB_7.IsChecked = False
                    TbExtension_Part_RB_8.IsChecked = False
                    TbExtension_Part_RB_9.IsChecked = False
                    ' RB_1 to RB_9 are cleared, and this check makes RB_10 the only checked
                    ' visible button.
                    TbExtension_Part_RB_10.IsChecked = True
                    ' Runs RB_10's Click logic; setting IsChecked in code raises only Checked.
                    TbExtension_Part_RB_10_Click(sender, e)
                    ' TbExtension_Type_RBSphere10 is made visible.
                    TbExtension_Type_RBSphere10.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Visible
                    ' Hides 14 buttons from RB_11, the removed part, through RB_24.
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' Gate for the Vrml calls with ten parts remaining.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' New count 11, reached from a stored 12. RB_11 is selected and RB_12 is hidden.
                Case 10
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    TbExtension_Part_RB_7.IsChecked = False
                    TbExtension_Part_RB_8.IsChecked = False
                    TbExtension_Part_RB_9.IsChecked = False
                    TbExtension_Part_RB_10.IsChecked = False
                    ' Ten clears, then RB_11 is checked.
                    TbExtension_Part_RB_11.IsChecked = True
                    ' Calls RB_11's handler before the visibility of RB_12 changes.
                    TbExtension_Part_RB_11_Click(sender, e)
                    ' The sphere control for part 11 is shown after the handler has run.
                    TbExtension_Type_RBSphere11.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Visible
                    ' Hides 13 buttons, RB_12 through RB_24.
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' False exits with the count already saved as 11.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' New count 12, from 13 before the click. RB_12 becomes the selected last part.
                Case 11
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    TbExtension_Part_RB_7.IsChecked = False
                    TbExtension_Part_RB_8.IsChecked = False
                    TbExtension_Part_RB_9.IsChecked = False
                    TbExtension_Part_RB_10.IsChecked = False
                    TbExtension_Part_RB_11.IsChecked = False
                    ' RB_1 to RB_11 are cleared first, then RB_12 is checked.
                    TbExtension_Part_RB_12.IsChecked = True
                    ' Runs RB_12's click logic with the delete button's event arguments.
                    TbExtension_Part_RB_12_Click(sender, e)
                    ' TbExtension_Type_RBSphere12 is made visible; sphere controls 13 and up are
                    ' not touched.
                    TbExtension_Type_RBSphere12.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Visible
                    ' Hides 12 buttons from RB_13 upward.
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' The Vrml calls follow only if this returns True.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' New count 13 from a stored 14. RB_13 is selected and RB_14 goes.
                Case 12
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    TbExtension_Part_RB_7.IsChecked = False
                    TbExtension_Part_RB_8.IsChecked = False
                    TbExtension_Part_RB_9.IsChecked = False
                    TbExtension_Part_RB_10.IsChecked = False
                    TbExtension_Part_RB_11.IsChecked = False
                    TbExtension_Part_RB_12.IsChecked = False
                    ' Twelve clears precede the check of RB_13.
                    TbExtension_Part_RB_13.IsChecked = True
                    ' Invokes RB_13's handler while RB_14 is still visible.
                    TbExtension_Part_RB_13_Click(sender, e)
                    ' The sphere control numbered 13 ends up visible.
                    TbExtension_Type_RBSphere13.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Visible
                    ' Hides 11 buttons, RB_14 through RB_24.
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' On False, thirteen parts stay on screen and the Vrml calls are skipped.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' New count 14, reached from 15. RB_14 becomes the selection.
                Case 13
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    TbExtension_Part_RB_7.IsChecked = False
                    TbExtension_Part_RB_8.IsChecked = False
                    TbExtension_Part_RB_9.IsChecked = False
                    TbExtension_Part_RB_10.IsChecked = False
                    TbExtension_Part_RB_11.IsChecked = False
                    TbExtension_Part_RB_12.IsChecked = False
                    TbExtension_Part_RB_13.IsChecked = False
                    ' RB_1 to RB_13 are cleared, then RB_14 is checked.
                    TbExtension_Part_RB_14.IsChecked = True
                    ' Runs RB_14's click logic before the Visibility block of this branch.
                    TbExtension_Part_RB_14_Click(sender, e)
                    ' TbExtension_Type_RBSphere14 is shown after the handler returns.
                    TbExtension_Type_RBSphere14.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Visible
                    ' Hides 10 buttons, RB_15 to RB_24.
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' Check before the Vrml calls with fourteen parts remaining.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' New count 15 from a stored count of 16. RB_15 is selected and RB_16 is hidden.
                Case 14
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    TbExtension_Part_RB_7.IsChecked = False
                    TbExtension_Part_RB_8.IsChecked = False
                    TbExtension_Part_RB_9.IsChecked = False
                    TbExtension_Part_RB_10.IsChecked = False
                    TbExtension_Part_RB_11.IsChecked = False
                    TbExtension_Part_RB_12.IsChecked = False
                    TbExtension_Part_RB_13.IsChecked = False
                    TbExtension_Part_RB_14.IsChecked = False
                    ' Fourteen buttons are unchecked before RB_15 is checked.
                    TbExtension_Part_RB_15.IsChecked = True
                    ' Calls RB_15's handler with the delete button as sender.
                    TbExtension_Part_RB_15_Click(sender, e)
                    ' The sphere control numbered 15 is made visible.
                    TbExtension_Type_RBSphere15.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Visible
                    ' Hides 9 buttons from RB_16 upward.
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' A False result keeps the saved count of 15 but runs no Vrml calls.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' New count 16, reached from a stored 17. RB_16 ends as the selection.
                Case 15
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    TbExtension_Part_RB_7.IsChecked = False
                    TbExtension_Part_RB_8.IsChecked = False
                    TbExtension_Part_RB_9.IsChecked = False
                    TbExtension_Part_RB_10.IsChecked = False
                    TbExtension_Part_RB_11.IsChecked = False
                    TbExtension_Part_RB_12.IsChecked = False
                    TbExtension_Part_RB_13.IsChecked = False
                    TbExtension_Part_RB_14.IsChecked = False
                    TbExtension_Part_RB_15.IsChecked = False
                    ' RB_1 to RB_15 are cleared, then RB_16 is checked.
                    TbExtension_Part_RB_16.IsChecked = True
                    ' Runs RB_16's click logic while RB_17 is still visible.
                    TbExtension_Part_RB_16_Click(sender, e)
                    ' TbExtension_Type_RBSphere16 is forced visible after the handler.
                    TbExtension_Type_RBSphere16.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Visible
                    ' Hides 8 buttons, RB_17 through RB_24.
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' Gate for the Vrml calls with sixteen parts.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' New count 17 from 18 before the click. RB_17 is selected and RB_18 is dropped.
                Case 16
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    TbExtension_Part_RB_7.IsChecked = False
                    TbExtension_Part_RB_8.IsChecked = False
                    TbExtension_Part_RB_9.IsChecked = False
                    TbExtension_Part_RB_10.IsChecked = False
                    TbExtension_Part_RB_11.IsChecked = False
                    TbExtension_Part_RB_12.IsChecked = False
                    TbExtension_Part_RB_13.IsChecked = False
                    TbExtension_Part_RB_14.IsChecked = False
                    TbExtension_Part_RB_15.IsChecked = False
                    TbExtension_Part_RB_16.IsChecked = False
                    ' Sixteen clears precede this check of RB_17.
                    TbExtension_Part_RB_17.IsChecked = True
                    ' Invokes RB_17's handler before any Visibility assignment here.
                    TbExtension_Part_RB_17_Click(sender, e)
                    ' The sphere control for part 17 is made visible.
                    TbExtension_Type_RBSphere17.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Visible
                    ' Hides 7 buttons from RB_18 to RB_24.
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' False exits with seventeen parts shown and nothing rebuilt.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' New count 18, reached from a stored 19. RB_18 becomes the last visible part.
                Case 17
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    TbExtension_Part_RB_7.IsChecked = False
                    TbExtension_Part_RB_8.IsChecked = False
                    TbExtension_Part_RB_9.IsChecked = False
                    TbExtension_Part_RB_10.IsChecked = False
                    TbExtension_Part_RB_11.IsChecked = False
                    TbExtension_Part_RB_12.IsChecked = False
                    TbExtension_Part_RB_13.IsChecked = False
                    TbExtension_Part_RB_14.IsChecked = False
                    TbExtension_Part_RB_15.IsChecked = False
                    TbExtension_Part_RB_16.IsChecked = False
                    TbExtension_Part_RB_17.IsChecked = False
                    ' RB_1 to RB_17 are cleared, then RB_18 is checked.
                    TbExtension_Part_RB_18.IsChecked = True
                    ' Runs RB_18's click logic with the delete button's sender and event args.
                    TbExtension_Part_RB_18_Click(sender, e)
                    ' TbExtension_Type_RBSphere18 is set visible after the handler.
                    TbExtension_Type_RBSphere18.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Visible
                    ' Hides 6 buttons, RB_19 through RB_24.
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' The Vrml calls follow only on True.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' New count 19, from a stored count of 20. RB_19 is selected and RB_20 is hidden.
                Case 18
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    TbExtension_Part_RB_7.IsChecked = False
                    TbExtension_Part_RB_8.IsChecked = False
                    TbExtension_Part_RB_9.IsChecked = False
                    TbExtension_Part_RB_10.IsChecked = False
                    TbExtension_Part_RB_11.IsChecked = False
                    TbExtension_Part_RB_12.IsChecked = False
                    TbExtension_Part_RB_13.IsChecked = False
                    TbExtension_Part_RB_14.IsChecked = False
                    TbExtension_Part_RB_15.IsChecked = False
                    TbExtension_Part_RB_16.IsChecked = False
                    TbExtension_Part_RB_17.IsChecked = False
                    TbExtension_Part_RB_18.IsChecked = False
                    ' Eighteen clears, then RB_19 is checked.
                    TbExtension_Part_RB_19.IsChecked = True
                    ' Calls RB_19's handler while RB_20 is still visible.
                    TbExtension_Part_RB_19_Click(sender, e)
                    ' The sphere control numbered 19 is shown.
                    TbExtension_Type_RBSphere19.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Visible
                    ' Hides 5 buttons from RB_20 upward.
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' A False result leaves the count saved as 19 and skips the Vrml calls.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' New count 20, reached from 21. RB_20 ends as the selection.
                Case 19
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    TbExtension_Part_RB_7.IsChecked = False
                    TbExtension_Part_RB_8.IsChecked = False
                    TbExtension_Part_RB_9.IsChecked = False
                    TbExtension_Part_RB_10.IsChecked = False
                    TbExtension_Part_RB_11.IsChecked = False
                    TbExtension_Part_RB_12.IsChecked = False
                    TbExtension_Part_RB_13.IsChecked = False
                    TbExtension_Part_RB_14.IsChecked = False
                    TbExtension_Part_RB_15.IsChecked = False
                    TbExtension_Part_RB_16.IsChecked = False
                    TbExtension_Part_RB_17.IsChecked = False
                    TbExtension_Part_RB_18.IsChecked = False
                    TbExtension_Part_RB_19.IsChecked = False
                    ' RB_1 to RB_19 are cleared first, then RB_20 is checked.
                    TbExtension_Part_RB_20.IsChecked = True
                    ' Runs RB_20's click logic before the Visibility block.
                    TbExtension_Part_RB_20_Click(sender, e)
                    ' TbExtension_Type_RBSphere20 is made visible once the handler has returned.
                    TbExtension_Type_RBSphere20.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Visible
                    ' Hides 4 buttons, RB_21 to RB_24.
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' Gate for the Vrml calls with twenty parts remaining.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' New count 21 from a stored 22. RB_21 is selected and RB_22 goes.
                Case 20
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    TbExtension_Part_RB_7.IsChecked = False
                    TbExtension_Part_RB_8.IsChecked = False
                    TbExtension_Part_RB_9.IsChecked = False
                    TbExtension_Part_RB_10.IsChecked = False
                    TbExtension_Part_RB_11.IsChecked = False
                    TbExtension_Part_RB_12.IsChecked = False
                    TbExtension_Part_RB_13.IsChecked = False
                    TbExtension_Part_RB_14.IsChecked = False
                    TbExtension_Part_RB_15.IsChecked = False
                    TbExtension_Part_RB_16.IsChecked = False
                    TbExtension_Part_RB_17.IsChecked = False
                    TbExtension_Part_RB_18.IsChecked = False
                    TbExtension_Part_RB_19.IsChecked = False
                    TbExtension_Part_RB_20.IsChecked = False
                    ' Twenty buttons are unchecked before RB_21 is checked.
                    TbExtension_Part_RB_21.IsChecked = True
                    ' Invokes RB_21's handler with the delete button as sender.
                    TbExtension_Part_RB_21_Click(sender, e)
                    ' The sphere control for part 21 is forced visible after the handler.
                    TbExtension_Type_RBSphere21.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Visible
                    ' Hides 3 buttons: RB_22, RB_23 and RB_24.
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' False exits here with twenty-one parts shown.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' New count 22, reached from 23. RB_22 becomes the selection and RB_23 is hidden.
                Case 21
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    TbExtension_Part_RB_7.IsChecked = False
                    TbExtension_Part_RB_8.IsChecked = False
                    TbExtension_Part_RB_9.IsChecked = False
                    TbExtension_Part_RB_10.IsChecked = False
                    TbExtension_Part_RB_11.IsChecked = False
                    TbExtension_Part_RB_12.IsChecked = False
                    TbExtension_Part_RB_13.IsChecked = False
                    TbExtension_Part_RB_14.IsChecked = False
                    TbExtension_Part_RB_15.IsChecked = False
                    TbExtension_Part_RB_16.IsChecked = False
                    TbExtension_Part_RB_17.IsChecked = False
                    TbExtension_Part_RB_18.IsChecked = False
                    TbExtension_Part_RB_19.IsChecked = False
                    TbExtension_Part_RB_20.IsChecked = False
                    TbExtension_Part_RB_21.IsChecked = False
                    ' RB_1 to RB_21 are cleared, then RB_22 is checked.
                    TbExtension_Part_RB_22.IsChecked = True
                    ' Runs RB_22's click logic while RB_23 is still visible.
                    TbExtension_Part_RB_22_Click(sender, e)
                    ' TbExtension_Type_RBSphere22 is set visible.
                    TbExtension_Type_RBSphere22.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Visible
                    ' Hides only RB_23 and RB_24.
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Hidden
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' The Vrml calls follow only if this returns True.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' New count 23, from a stored count of 24, the highest count the guard accepts.
                ' RB_23 is selected and RB_24 is hidden.
                Case 22
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    TbExtension_Part_RB_7.IsChecked = False
                    TbExtension_Part_RB_8.IsChecked = False
                    TbExtension_Part_RB_9.IsChecked = False
                    TbExtension_Part_RB_10.IsChecked = False
                    TbExtension_Part_RB_11.IsChecked = False
                    TbExtension_Part_RB_12.IsChecked = False
                    TbExtension_Part_RB_13.IsChecked = False
                    TbExtension_Part_RB_14.IsChecked = False
                    TbExtension_Part_RB_15.IsChecked = False
                    TbExtension_Part_RB_16.IsChecked = False
                    TbExtension_Part_RB_17.IsChecked = False
                    TbExtension_Part_RB_18.IsChecked = False
                    TbExtension_Part_RB_19.IsChecked = False
                    TbExtension_Part_RB_20.IsChecked = False
                    TbExtension_Part_RB_21.IsChecked = False
                    TbExtension_Part_RB_22.IsChecked = False
                    ' Twenty-two clears precede the check of RB_23.
                    TbExtension_Part_RB_23.IsChecked = True
                    ' Calls RB_23's handler before RB_24 is hidden below.
                    TbExtension_Part_RB_23_Click(sender, e)
                    ' The sphere control numbered 23 is made visible after the handler.
                    TbExtension_Type_RBSphere23.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Visible
                    ' RB_24 is the single button hidden in this branch.
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Hidden
                    ' A False result keeps the saved count of 23 and runs no Vrml calls.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
                ' Select value 23 means a counter of 24 after the decrement. All 24 buttons stay
                ' visible and RB_24 is selected.
                Case 23
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    TbExtension_Part_RB_7.IsChecked = False
                    TbExtension_Part_RB_8.IsChecked = False
                    TbExtension_Part_RB_9.IsChecked = False
                    TbExtension_Part_RB_10.IsChecked = False
                    TbExtension_Part_RB_11.IsChecked = False
                    TbExtension_Part_RB_12.IsChecked = False
                    TbExtension_Part_RB_13.IsChecked = False
                    TbExtension_Part_RB_14.IsChecked = False
                    TbExtension_Part_RB_15.IsChecked = False
                    TbExtension_Part_RB_16.IsChecked = False
                    TbExtension_Part_RB_17.IsChecked = False
                    TbExtension_Part_RB_18.IsChecked = False
                    TbExtension_Part_RB_19.IsChecked = False
                    TbExtension_Part_RB_20.IsChecked = False
                    TbExtension_Part_RB_21.IsChecked = False
                    TbExtension_Part_RB_22.IsChecked = False
                    TbExtension_Part_RB_23.IsChecked = False
                    ' RB_1 to RB_23 are cleared, then RB_24 is checked.
                    TbExtension_Part_RB_24.IsChecked = True
                    ' Runs RB_24's click logic with the delete button's sender and event args.
                    TbExtension_Part_RB_24_Click(sender, e)
                    ' TbExtension_Type_RBSphere24 is forced visible after the handler.
                    TbExtension_Type_RBSphere24.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_1.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_14.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_15.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_16.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_17.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_18.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_19.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_20.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_21.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_22.Visibility = System.Windows.Visibility.Visible
                    TbExtension_Part_RB_23.Visibility = System.Windows.Visibility.Visible
                    ' This is the only branch that makes RB_24 visible. No button is hidden here.
                    TbExtension_Part_RB_24.Visibility = System.Windows.Visibility.Visible
                    ' Same gate as in the other branches before the Vrml calls.
                    If TbExtension_ProofValue() = True Then
                    Else
                        Exit Sub
                    End If
            End Select

            ' Reached only when the branch's TbExtension_ProofValue returned True. It takes no
            ' arguments, so this handler passes it nothing directly, and it runs only after
            ' PartCounter and the selector already show the removal.
            VrmlBasic()
            ' Runs after VrmlBasic and before VrmlUpdate. An exception here skips VrmlUpdate and
            ' goes to the Catch below.
            VrmlProbe()
            ' The last step of a successful deletion; after it returns, the handler changes
            ' nothing more.
            VrmlUpdate()

        Catch ex As Exception
            ' Shows the exception text under a title that names this handler, which tells its
            ' errors apart from those of other handlers. After OK the handler returns normally.
            ' Every change made before the exception stays in place, including the saved counter.
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_Delete_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try

    End Sub

#End Region


End Class
