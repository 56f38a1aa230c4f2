Imports System.Windows
Imports System.Windows.Controls
Imports System.Security.Permissions

Partial Public Class ComponentData
    Inherits System.Windows.Window

    ''' <summary>
    ''' Adds one extension segment per click, up to 24. Each step checks the previous segment,
    ''' selects and reveals the new one, seeds its fields from the previous segment, and then
    ''' rebuilds the preview. The segment count lives only in My.Settings.PartCounter, so it
    ''' persists between sessions.
    ''' </summary>
    Private Sub TbExtension_Add_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Add.Click
        ' Everything in the handler sits in this block. An exception from a Save call, a ProofPart
        ' check, a radio button handler, the value check or a Vrml call therefore ends in the
        ' single error box at the bottom and does not leave the handler.
        Try

            ' The limit of 24 matches the 24 radio buttons RB_1 to RB_24 and the cases 2 to 24
            ' below. Raising it needs new controls, a new Case, a new ProofPart check and a new
            ' click handler for every extra segment.
            If My.Settings.PartCounter < 24 Then
                ' The increment comes before the Select Case, so the value it selects names the
                ' segment being added. For example, a counter of 6 becomes 7, and Case 7 checks
                ' segment 6. The test above needs a value below 24, so the highest value this line
                ' can produce is 24, reached from 23.
                My.Settings.PartCounter += 1
                ' Saved straight away, before the previous segment is checked. Because of this,
                ' each failure branch below has to undo both the counter and its stored copy.
                My.Settings.Save()
            Else
                ' At the limit the counter is left unchanged and nothing else happens, so the
                ' values of segment 24 are kept.
                MessageBox.Show("Die maximale Anzahl der Komponenten ist erreicht!!", "", MessageBoxButton.OK, MessageBoxImage.Information)
                ' Leaving at the limit skips the Select Case, the value check and the preview
                ' rebuild. No Save runs here because the counter was not changed. A stored counter
                ' above 24 also takes this branch, on every click.
                Exit Sub
            End If

            ' The value of the counter picks the step. Case k means segment k has just been added
            ' and segment k-1 is the one checked. No case handles a counter of 1 or less. Such a
            ' value falls straight through to the value check and preview rebuild at the end.
            Select Case My.Settings.PartCounter
                ' Step to segment 2. This is the only step that also shows the delete button and
                ' carries over the combo box selection.
                Case 2
                    ' Segment 1 must pass its own check before a second segment may follow it.
                    If Not ProofPart1() Then
                        ' Undo the increment so the count again matches the segments the user can
                        ' see. For example, a counter of 2 goes back to 1.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' The counter was saved before the check, so the undo has to be saved as
                        ' well. Otherwise the stored value stays one too high.
                        My.Settings.Save()
                        ' The warning comes only after the counter is restored. The same shared
                        ' text, MessageProofTb, is used for every segment.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' Leaving here also skips the value check and the preview rebuild at the
                        ' end of the method.
                        Exit Sub
                    End If
                    ' The delete button is shown only on the step to segment 2. Later steps leave
                    ' its visibility as it is, so it stays available as long as at least two
                    ' segments exist.
                    TbExtension_Delete.Visibility = Windows.Visibility.Visible
                    ' Clear the old selection before selecting the new segment, so only segment 2
                    ' is shown as checked.
                    TbExtension_Part_RB_1.IsChecked = False
                    ' Both IsChecked values are final before the click handler for button 2 is
                    ' called below. That handler therefore runs with button 2 already checked and
                    ' button 1 cleared.
                    TbExtension_Part_RB_2.IsChecked = True


                    ' Setting IsChecked in code does not raise a WPF Click event, so the handler
                    ' is called directly to do the work of a real click. It receives the Add
                    ' button's sender and event arguments, not the radio button's.
                    TbExtension_Part_RB_2_Click(sender, e)
                    ' Field 1 of the new segment takes field 2 of the previous segment, not its
                    ' field 1. For example, if segment 1 has 10, 8 and 50 in fields 1, 2 and 3,
                    ' segment 2 starts with 8, 8 and 50.
                    TbExtension_TB1_2.Text = TbExtension_TB2_1.Text
                    ' Field 2 is also seeded from field 2 of the previous segment, so the new
                    ' segment starts with fields 1 and 2 equal.
                    TbExtension_TB2_2.Text = TbExtension_TB2_1.Text
                    ' Field 3 is carried over one-to-one.
                    TbExtension_TB3_2.Text = TbExtension_TB3_1.Text
                    ' Only this step copies the combo box selection. From segment 3 on, only the
                    ' three text fields are carried over.
                    TbExtension_CB2.SelectedIndex = TbExtension_CB1.SelectedIndex

                    ' Every case sets all 24 buttons, so the result does not depend on what was
                    ' visible before. Exactly as many buttons are visible as the counter says,
                    ' here 2.
                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    ' Two Visible lines and 22 Collapsed ones mean this case writes the visibility
                    ' of all 24 buttons: 2 + 22 = 24.
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    ' Collapsed rather than Hidden, so the unused buttons take up no layout space.
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Collapsed
                    ' The collapses run from button 3 upward with no gap, so this case leaves no
                    ' button above the counter visible.
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Collapsed
                    ' Button 24 is collapsed here. Only Case 24, the last step, makes it visible.
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed


                ' Step to segment 3. From here on, every step also hides the sphere type option of
                ' the segment that just got a successor.
                Case 3
                    ' ProofPart2 checks segment 2. Any failure restores the counter from 3 to 2.
                    If Not ProofPart2() Then
                        ' Within this method, only the increment at the top has changed the
                        ' counter, so subtracting one restores the value the click started with.
                        ' No button, selection or field has been touched in this case yet, so the
                        ' counter is the only thing to undo.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' This is the second Save of the click. The first wrote 3, and this one
                        ' writes 2 over it.
                        My.Settings.Save()
                        ' The box is modal. When it appears, the counter already reads 2 both in
                        ' memory and in the saved settings.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' Because the method ends here, the sphere option of segment 2 stays as it
                        ' was. It is collapsed only when this case runs to the end.
                        Exit Sub
                    End If
                    ' Only buttons 1 and 2 are cleared. Buttons 4 to 24 are not in this list and
                    ' keep their IsChecked state.
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    ' This is set after the two clears, so button 3 ends as the checked one among
                    ' buttons 1 to 3.
                    TbExtension_Part_RB_3.IsChecked = True

                    ' The copies below come after this handler call. They are therefore the last
                    ' writes to segment 3's fields in this step.
                    TbExtension_Part_RB_3_Click(sender, e)
                    ' Worked example: if segment 2 holds 8, 6 and 40, segment 3 starts with 6, 6
                    ' and 40.
                    TbExtension_TB1_3.Text = TbExtension_TB2_2.Text
                    ' Text is copied as it stands, with no conversion. A value typed as 7,5 in
                    ' segment 2 arrives in segment 3 as 7,5, comma included.
                    TbExtension_TB2_3.Text = TbExtension_TB2_2.Text
                    ' After these three lines, fields 1 and 2 of segment 3 hold the same text, and
                    ' field 3 matches segment 2. The copy happens only once, during this step, so
                    ' a later edit of segment 2 does not flow on to segment 3.
                    TbExtension_TB3_3.Text = TbExtension_TB3_2.Text

                    ' Segment 2 now has a successor, so its sphere type option is collapsed. The
                    ' step to segment 2 leaves RBSphere1 untouched.
                    TbExtension_Type_RBSphere2.Visibility = Windows.Visibility.Collapsed

                    ' Three buttons are visible after this step. Buttons 4 to 24 stay collapsed.
                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    ' This case has 3 Visible lines and 21 Collapsed lines, which together make
                    ' the 24 visibility writes.
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    ' Collapsing starts at button 4, one above the counter of 3.
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed

                ' Step to segment 4. This follows the same order as step 3: check, undo on
                ' failure, select, handler, copy, hide sphere option, visibility.
                Case 4
                    ' ProofPart3 checks segment 3. Any failure restores the counter from 4 to 3.
                    If Not ProofPart3() Then
                        ' The counter returns to 3. If the user corrects segment 3 and clicks Add
                        ' again, the increment raises it to 4 and this same case runs once more.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' This writes 3 over the 4 stored at the top of the method, so the
                        ' settings read at the next start also hold 3.
                        My.Settings.Save()
                        ' This exit uses the Warning icon. The limit of 24 uses the Information
                        ' icon and the catch block uses the Error icon, so the icon tells the
                        ' three exits apart.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' On this path, the text fields of segment 4 keep whatever they held
                        ' before the click.
                        Exit Sub
                    End If
                    ' Three clears, for buttons 1 to 3, come before button 4 is selected.
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    ' This is the last of the four IsChecked writes, so button 4 is left checked.
                    TbExtension_Part_RB_4.IsChecked = True

                    ' The handler for segment 4 runs before its fields are seeded from segment 3.
                    TbExtension_Part_RB_4_Click(sender, e)
                    ' Fields 1 and 2 of segment 4 both come from field 2 of segment 3. Field 3
                    ' comes from field 3 of segment 3.
                    TbExtension_TB1_4.Text = TbExtension_TB2_3.Text
                    ' Worked example: if segment 3 holds 10, 9 and 35, segment 4 gets 9, 9 and 35.
                    ' The 10 in field 1 of segment 3 is not used by this step.
                    TbExtension_TB2_4.Text = TbExtension_TB2_3.Text
                    ' Field 3 passes straight through at each step. A field 3 value the user never
                    ' edits therefore runs unchanged from segment 1 through every added segment.
                    TbExtension_TB3_4.Text = TbExtension_TB3_3.Text

                    ' Hides the sphere option of segment 3, which is no longer the last segment.
                    TbExtension_Type_RBSphere3.Visibility = Windows.Visibility.Collapsed

                    ' This case has four Visible lines and twenty Collapsed lines: 4 + 20 = 24
                    ' writes.
                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    ' Button 4 is the highest visible button, equal to the counter.
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Visible
                    ' Collapsing starts at button 5 and runs to button 24.
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed
                ' Step to segment 5.
                Case 5
                    ' ProofPart4 checks segment 4. Any failure restores the counter from 5 to 4.
                    If Not ProofPart4() Then
                        ' Taking one away turns the 5 set at the top back into 4. This happens
                        ' before any control in this case is touched.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' The stored PartCounter becomes 4 again, the value it held before the
                        ' click.
                        My.Settings.Save()
                        ' The caption and icon are the same in every failing step, so nothing in
                        ' this call depends on the counter.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' On this path, the click handler for button 5 is never called.
                        Exit Sub
                    End If
                    ' The clears run in ascending order, from 1 to 4. Button 6 and the buttons
                    ' above it are not in this list.
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    ' Button 5 is set True only after all four clears.
                    TbExtension_Part_RB_5.IsChecked = True

                    ' The handler for segment 5 is called directly, because the IsChecked change
                    ' above does not raise Click.
                    TbExtension_Part_RB_5_Click(sender, e)
                    ' Segment 5 is seeded from segment 4, using field 2 for both fields 1 and 2.
                    TbExtension_TB1_5.Text = TbExtension_TB2_4.Text
                    ' Worked example: if segment 4 holds 14, 11 and 60, segment 5 gets 11, 11 and
                    ' 60.
                    TbExtension_TB2_5.Text = TbExtension_TB2_4.Text
                    ' An empty field 3 in segment 4 would be copied as empty. This line does no
                    ' check of its own; the only check before it is ProofPart4 above.
                    TbExtension_TB3_5.Text = TbExtension_TB3_4.Text

                    ' Hides the sphere option of segment 4.
                    TbExtension_Type_RBSphere4.Visibility = Windows.Visibility.Collapsed

                    ' Five buttons are visible after this step.
                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Visible
                    ' This is the fifth Visible line, equal to the counter of 5.
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Visible
                    ' Buttons 6 to 24, 19 of them, are collapsed.
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed
                ' Step to segment 6.
                Case 6
                    ' ProofPart5 checks segment 5. Any failure restores the counter from 6 to 5.
                    If Not ProofPart5() Then
                        ' Six minus one gives 5, the value the counter had when the Add button was
                        ' clicked.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' The earlier Save in this click wrote 6. This one writes 5 back.
                        My.Settings.Save()
                        ' By the time the box opens, the counter and the stored setting both read
                        ' 5.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' None of the clears below run on this path, so the selection stays as it
                        ' was before the click.
                        Exit Sub
                    End If
                    ' Five clears, for buttons 1 to 5, come before button 6 is selected.
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    ' This is the last IsChecked write in the list, so button 6 is left checked.
                    TbExtension_Part_RB_6.IsChecked = True

                    ' The handler for segment 6 runs before the copies below.
                    TbExtension_Part_RB_6_Click(sender, e)
                    ' Segment 6 is seeded from segment 5. For example, 12 in field 2 and 30 in
                    ' field 3 of segment 5 give 12, 12 and 30.
                    TbExtension_TB1_6.Text = TbExtension_TB2_5.Text
                    ' Any text already in field 2 of segment 6 is replaced. The copy does not
                    ' merge or compare the old and new values.
                    TbExtension_TB2_6.Text = TbExtension_TB2_5.Text
                    ' Every step from 3 to 24 writes all three text fields of the new segment.
                    ' Nothing typed into segment 6 before this step survives it.
                    TbExtension_TB3_6.Text = TbExtension_TB3_5.Text

                    ' Hides the sphere option of segment 5.
                    TbExtension_Type_RBSphere5.Visibility = Windows.Visibility.Collapsed

                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Visible
                    ' Six Visible lines end here, so this case makes 6 + 18 = 24 writes.
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Visible
                    ' Buttons 7 to 24 are collapsed, one above the counter up to the last button.
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed
                ' Step to segment 7.
                Case 7
                    ' ProofPart6 checks segment 6. Any failure restores the counter from 7 to 6.
                    If Not ProofPart6() Then
                        ' This line changes only the in-memory value. The Save on the next line
                        ' stores it.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' This replaces the 7 saved at the top of the method with 6.
                        My.Settings.Save()
                        ' MessageProofTb is only read here. This method never builds or changes
                        ' its text.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' The method returns before any text field of segment 7 is written and
                        ' before the sphere option of segment 6 is collapsed.
                        Exit Sub
                    End If
                    ' Six clears, for buttons 1 to 6, come before button 7 is checked.
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    ' Button 7 is checked last, so it is the one that stays checked.
                    TbExtension_Part_RB_7.IsChecked = True

                    ' The handler for segment 7 receives the Add button as sender.
                    TbExtension_Part_RB_7_Click(sender, e)
                    ' Segment 7 is seeded from fields 2 and 3 of segment 6.
                    TbExtension_TB1_7.Text = TbExtension_TB2_6.Text
                    ' Worked example: if segment 6 holds 9, 7 and 45, segment 7 starts with 7, 7
                    ' and 45.
                    TbExtension_TB2_7.Text = TbExtension_TB2_6.Text
                    ' The text of field 3 in segment 6 is copied even if it still holds a value
                    ' seeded by an earlier step.
                    TbExtension_TB3_7.Text = TbExtension_TB3_6.Text

                    ' Hides the sphere option of segment 6.
                    TbExtension_Type_RBSphere6.Visibility = Windows.Visibility.Collapsed

                    ' Seven buttons are visible after this step.
                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Visible
                    ' Button 7 is the seventh and last Visible line.
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Visible
                    ' From button 8 upward, 17 buttons are collapsed.
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed
                ' Step to segment 8.
                Case 8
                    ' ProofPart7 checks segment 7. Any failure restores the counter from 8 to 7.
                    If Not ProofPart7() Then
                        ' In memory, 8 becomes 7 again. Nothing else in this case has run yet.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' Saving 7 keeps the stored count equal to the count in memory.
                        My.Settings.Save()
                        ' This is the first point at which the user is told of the failure, and
                        ' the count has already been restored.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' On this path, segment 8 is not selected and gets no seed values.
                        Exit Sub
                    End If
                    ' Seven clears, for buttons 1 to 7, come first.
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    TbExtension_Part_RB_7.IsChecked = False
                    ' The eighth IsChecked write checks button 8.
                    TbExtension_Part_RB_8.IsChecked = True

                    ' The handler for segment 8 runs before its fields are seeded.
                    TbExtension_Part_RB_8_Click(sender, e)
                    ' Segment 8 is seeded from fields 2 and 3 of segment 7.
                    TbExtension_TB1_8.Text = TbExtension_TB2_7.Text
                    ' Worked example: if segment 7 holds 16, 12 and 25, segment 8 starts with 12,
                    ' 12 and 25.
                    TbExtension_TB2_8.Text = TbExtension_TB2_7.Text
                    ' The three copy lines read only fields of segment 7 and write only fields of
                    ' segment 8. Their order therefore does not change the result.
                    TbExtension_TB3_8.Text = TbExtension_TB3_7.Text

                    ' Hides the sphere option of segment 7.
                    TbExtension_Type_RBSphere7.Visibility = Windows.Visibility.Collapsed

                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Visible
                    ' This case has 8 Visible lines and 16 Collapsed lines, 24 writes in all.
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Visible
                    ' Buttons 9 to 24 are collapsed.
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed
                ' Step to segment 9.
                Case 9
                    ' ProofPart8 checks segment 8. Any failure restores the counter from 9 to 8.
                    If Not ProofPart8() Then
                        ' This undoes the increment, so the counter reads 8 again.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' The stored value goes from 9 back to 8.
                        My.Settings.Save()
                        ' The box holds up the handler until it is closed. The method then returns
                        ' at once.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' Segment 8 keeps its sphere option. Only a completed step to segment 9
                        ' collapses it.
                        Exit Sub
                    End If
                    ' Eight clears, for buttons 1 to 8, come first.
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    TbExtension_Part_RB_7.IsChecked = False
                    TbExtension_Part_RB_8.IsChecked = False
                    ' Button 9 is checked after all eight clears.
                    TbExtension_Part_RB_9.IsChecked = True

                    ' The handler for segment 9 is called directly, not through a Click event.
                    TbExtension_Part_RB_9_Click(sender, e)
                    ' Segment 9 is seeded from fields 2 and 3 of segment 8.
                    TbExtension_TB1_9.Text = TbExtension_TB2_8.Text
                    ' Worked example: a field 2 of 5.5 in segment 8 gives 5.5 in fields 1 and 2 of
                    ' segment 9. The text is not parsed, so it stays exactly 5.5.
                    TbExtension_TB2_9.Text = TbExtension_TB2_8.Text
                    ' Field 3 of segment 9 takes the field 3 text of segment 8 as it is.
                    TbExtension_TB3_9.Text = TbExtension_TB3_8.Text

                    ' Hides the sphere option of segment 8.
                    TbExtension_Type_RBSphere8.Visibility = Windows.Visibility.Collapsed

                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Visible
                    ' There are 9 Visible lines, matching the counter.
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Visible
                    ' Buttons 10 to 24, 15 of them, are collapsed.
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed
                ' Step to segment 10.
                Case 10
                    ' ProofPart9 checks segment 9. Any failure restores the counter from 10 to 9.
                    If Not ProofPart9() Then
                        ' The counter returns to 9. The next click on Add therefore lands in this
                        ' same case again.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' This is saved so the next session also starts from 9.
                        My.Settings.Save()
                        ' The message text is the same as in every step. It is shown only after
                        ' the counter is 9 again.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' On this path, the fields and selection of segment 10 stay untouched.
                        Exit Sub
                    End If
                    ' Nine clears, for buttons 1 to 9, run first.
                    TbExtension_Part_RB_1.IsChecked = False
                    TbExtension_Part_RB_2.IsChecked = False
                    TbExtension_Part_RB_3.IsChecked = False
                    TbExtension_Part_RB_4.IsChecked = False
                    TbExtension_Part_RB_5.IsChecked = False
                    TbExtension_Part_RB_6.IsChecked = False
                    TbExtension_Part_RB_7.IsChecked = False
                    TbExtension_Part_RB_8.IsChecked = False
                    TbExtension_Part_RB_9.IsChecked = False
                    ' Button 10 is the one left checked.
                    TbExtension_Part_RB_10.IsChecked = True

                    ' The handler for segment 10 runs before the copies below.
                    TbExtension_Part_RB_10_Click(sender, e)
                    ' Segment 10 is seeded from fields 2 and 3 of segment 9.
                    TbExtension_TB1_10.Text = TbExtension_TB2_9.Text
                    ' Worked example: if segment 9 holds 20, 18 and 70, segment 10 gets 18, 18 and
                    ' 70.
                    TbExtension_TB2_10.Text = TbExtension_TB2_9.Text
                    ' The 70 in field 3 of that example carries over unchanged.
                    TbExtension_TB3_10.Text = TbExtension_TB3_9.Text

                    ' Hides the sphere option of segment 9.
                    TbExtension_Type_RBSphere9.Visibility = Windows.Visibility.Collapsed

                    ' Ten buttons are visible after this step.
                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Visible
                    ' There are ten Visible lines: 10 + 14 = 24.
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Visible
                    ' Buttons 11 to 24 are collapsed.
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed
                ' Step to segment 11.
                Case 11
                    ' ProofPart10 checks segment 10. Any failure restores the counter from 11 to
                    ' 10.
                    If Not ProofPart10() Then
                        ' Eleven minus one gives 10. This undoes the only change made to the
                        ' counter in this click.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' This is the second Save in this click, and it stores 10.
                        My.Settings.Save()
                        ' The warning appears once for each failed click.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' On this path, the sphere option of segment 10 is not collapsed.
                        Exit Sub
                    End If
                    ' Ten clears, for buttons 1 to 10, come first.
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
                    ' Button 11 is checked last.
                    TbExtension_Part_RB_11.IsChecked = True

                    ' The handler for segment 11 receives the Add button's sender and event
                    ' arguments.
                    TbExtension_Part_RB_11_Click(sender, e)
                    ' Segment 11 is seeded from fields 2 and 3 of segment 10.
                    TbExtension_TB1_11.Text = TbExtension_TB2_10.Text
                    ' Worked example: if segment 10 holds 12, 10 and 22, segment 11 gets 10, 10
                    ' and 22.
                    TbExtension_TB2_11.Text = TbExtension_TB2_10.Text
                    ' Field 3 of segment 11 is overwritten with the field 3 text of segment 10.
                    TbExtension_TB3_11.Text = TbExtension_TB3_10.Text

                    ' Hides the sphere option of segment 10.
                    TbExtension_Type_RBSphere10.Visibility = Windows.Visibility.Collapsed

                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Visible
                    ' Eleven Visible lines end here.
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Visible
                    ' Buttons 12 to 24, 13 in all, are collapsed.
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed

                ' Step to segment 12.
                Case 12
                    ' ProofPart11 checks segment 11. Any failure restores the counter from 12 to
                    ' 11.
                    If Not ProofPart11() Then
                        ' The counter drops back before the message is shown, so the box never
                        ' appears while the count is one too high.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' This persists 11, the value from before the click.
                        My.Settings.Save()
                        ' When the user closes the warning, the method goes straight to the exit
                        ' below.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' The click ends without touching segment 12.
                        Exit Sub
                    End If
                    ' Eleven clears, for buttons 1 to 11, come first.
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
                    ' Button 12 is checked after the clears.
                    TbExtension_Part_RB_12.IsChecked = True

                    ' The handler for segment 12 runs before its fields are seeded.
                    TbExtension_Part_RB_12_Click(sender, e)
                    ' Segment 12 is seeded from fields 2 and 3 of segment 11.
                    TbExtension_TB1_12.Text = TbExtension_TB2_11.Text
                    ' Worked example: if segment 11 holds 25, 20 and 15, segment 12 gets 20, 20
                    ' and 15.
                    TbExtension_TB2_12.Text = TbExtension_TB2_11.Text
                    ' The field 3 text is copied without conversion.
                    TbExtension_TB3_12.Text = TbExtension_TB3_11.Text

                    ' Hides the sphere option of segment 11.
                    TbExtension_Type_RBSphere11.Visibility = Windows.Visibility.Collapsed

                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Visible
                    ' There are twelve Visible lines.
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Visible
                    ' Buttons 13 to 24, 12 of them, are collapsed, so exactly half of the buttons
                    ' show.
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed

                ' Step to segment 13.
                Case 13
                    ' ProofPart12 checks segment 12. Any failure restores the counter from 13 to
                    ' 12.
                    If Not ProofPart12() Then
                        ' This restores the counter to 12, the value it had before the click.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' The stored count returns to 12.
                        My.Settings.Save()
                        ' The warning is modal, so the method reaches the exit only after it is
                        ' closed.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' Segment 13 is not seeded on this path.
                        Exit Sub
                    End If
                    ' Twelve clears, for buttons 1 to 12, come first.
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
                    ' Button 13 becomes the checked one.
                    TbExtension_Part_RB_13.IsChecked = True

                    ' The handler for segment 13 is called directly.
                    TbExtension_Part_RB_13_Click(sender, e)
                    ' Segment 13 is seeded from fields 2 and 3 of segment 12.
                    TbExtension_TB1_13.Text = TbExtension_TB2_12.Text
                    ' Worked example: if segment 12 holds 11, 9 and 48, segment 13 gets 9, 9 and
                    ' 48.
                    TbExtension_TB2_13.Text = TbExtension_TB2_12.Text
                    ' Field 3 is copied unchanged.
                    TbExtension_TB3_13.Text = TbExtension_TB3_12.Text

                    ' Hides the sphere option of segment 12.
                    TbExtension_Type_RBSphere12.Visibility = Windows.Visibility.Collapsed

                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Visible
                    ' There are 13 Visible lines.
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Visible
                    ' Buttons 14 to 24, 11 in all, are collapsed.
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed

                ' Step to segment 14.
                Case 14
                    ' ProofPart13 checks segment 13. Any failure restores the counter from 14 to
                    ' 13.
                    If Not ProofPart13() Then
                        ' The increment is taken back here, so 14 becomes 13.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' This saves 13 over the 14 stored at the top of the method.
                        My.Settings.Save()
                        ' The warning uses the shared text.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' On this path, segment 13 keeps its sphere option.
                        Exit Sub
                    End If
                    ' Thirteen clears, for buttons 1 to 13, come first.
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
                    ' Button 14 is checked last.
                    TbExtension_Part_RB_14.IsChecked = True

                    ' The handler for segment 14 runs before the copies below.
                    TbExtension_Part_RB_14_Click(sender, e)
                    ' Segment 14 is seeded from fields 2 and 3 of segment 13.
                    TbExtension_TB1_14.Text = TbExtension_TB2_13.Text
                    ' Worked example: if segment 13 holds 4, 3 and 80, segment 14 gets 3, 3 and
                    ' 80.
                    TbExtension_TB2_14.Text = TbExtension_TB2_13.Text
                    ' Field 3 of segment 14 receives the 80 from that example unchanged.
                    TbExtension_TB3_14.Text = TbExtension_TB3_13.Text

                    ' Hides the sphere option of segment 13.
                    TbExtension_Type_RBSphere13.Visibility = Windows.Visibility.Collapsed

                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Visible
                    ' There are 14 Visible lines.
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Visible
                    ' Buttons 15 to 24, ten of them, are collapsed.
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed
                ' Step to segment 15.
                Case 15
                    ' ProofPart14 checks segment 14. Any failure restores the counter from 15 to
                    ' 14.
                    If Not ProofPart14() Then
                        ' The counter goes from 15 to 14, the value before this click.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' The stored count goes back to 14.
                        My.Settings.Save()
                        ' The warning appears only after both the counter and its stored copy are
                        ' restored.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' Segment 15 gets no selection or seed values here.
                        Exit Sub
                    End If
                    ' Fourteen clears, for buttons 1 to 14, come first.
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
                    ' Button 15 is checked last.
                    TbExtension_Part_RB_15.IsChecked = True

                    ' The handler for segment 15 receives the Add button as sender.
                    TbExtension_Part_RB_15_Click(sender, e)
                    ' Segment 15 is seeded from fields 2 and 3 of segment 14.
                    TbExtension_TB1_15.Text = TbExtension_TB2_14.Text
                    ' Worked example: if segment 14 holds 30, 26 and 12, segment 15 gets 26, 26
                    ' and 12.
                    TbExtension_TB2_15.Text = TbExtension_TB2_14.Text
                    ' Field 3 carries over as text.
                    TbExtension_TB3_15.Text = TbExtension_TB3_14.Text

                    ' Hides the sphere option of segment 14.
                    TbExtension_Type_RBSphere14.Visibility = Windows.Visibility.Collapsed

                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Visible
                    ' There are 15 Visible lines.
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Visible
                    ' Buttons 16 to 24, nine in all, are collapsed.
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed
                ' Step to segment 16.
                Case 16
                    ' ProofPart15 checks segment 15. Any failure restores the counter from 16 to
                    ' 15.
                    If Not ProofPart15() Then
                        ' Sixteen becomes 15 in memory. No control in this case has changed yet.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' The stored setting returns to 15.
                        My.Settings.Save()
                        ' The shared warning is shown after the restore.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' On this path, neither the handler for button 16 nor the seeding of
                        ' segment 16 runs.
                        Exit Sub
                    End If
                    ' Fifteen clears, for buttons 1 to 15, come first.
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
                    ' Button 16 is the last IsChecked write and stays checked.
                    TbExtension_Part_RB_16.IsChecked = True

                    ' The handler for segment 16 runs before its fields are seeded.
                    TbExtension_Part_RB_16_Click(sender, e)
                    ' Segment 16 is seeded from fields 2 and 3 of segment 15.
                    TbExtension_TB1_16.Text = TbExtension_TB2_15.Text
                    ' Worked example: if segment 15 holds 8, 8 and 33, segment 16 gets 8, 8 and
                    ' 33. Equal fields 1 and 2 therefore stay equal from one segment to the next.
                    TbExtension_TB2_16.Text = TbExtension_TB2_15.Text
                    ' Field 3 is copied as it stands.
                    TbExtension_TB3_16.Text = TbExtension_TB3_15.Text

                    ' Hides the sphere option of segment 15.
                    TbExtension_Type_RBSphere15.Visibility = Windows.Visibility.Collapsed

                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Visible
                    ' There are 16 Visible lines.
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Visible
                    ' Buttons 17 to 24, eight of them, are collapsed.
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed
                ' Step to segment 17.
                Case 17
                    ' ProofPart16 checks segment 16. Any failure restores the counter from 17 to
                    ' 16.
                    If Not ProofPart16() Then
                        ' Subtracting one undoes the increment, so the counter reads 16.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' The stored count returns to 16.
                        My.Settings.Save()
                        ' This warning is the only feedback on a failed check of segment 16.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' The sphere option of segment 16 stays as it was.
                        Exit Sub
                    End If
                    ' Sixteen clears, for buttons 1 to 16, come first.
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
                    ' Button 17 is checked after the sixteen clears.
                    TbExtension_Part_RB_17.IsChecked = True

                    ' The handler for segment 17 is called directly.
                    TbExtension_Part_RB_17_Click(sender, e)
                    ' Segment 17 is seeded from fields 2 and 3 of segment 16.
                    TbExtension_TB1_17.Text = TbExtension_TB2_16.Text
                    ' Worked example: a field 2 of 6.25 in segment 16 gives 6.25 in fields 1 and 2
                    ' of segment 17.
                    TbExtension_TB2_17.Text = TbExtension_TB2_16.Text
                    ' The field 3 text of segment 16 moves to segment 17 unchanged.
                    TbExtension_TB3_17.Text = TbExtension_TB3_16.Text

                    ' Hides the sphere option of segment 16.
                    TbExtension_Type_RBSphere16.Visibility = Windows.Visibility.Collapsed

                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Visible
                    ' There are 17 Visible lines.
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Visible
                    ' Buttons 18 to 24, seven in all, are collapsed.
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed
                ' Step to segment 18.
                Case 18
                    ' ProofPart17 checks segment 17. Any failure restores the counter from 18 to
                    ' 17.
                    If Not ProofPart17() Then
                        ' The counter goes back from 18 to 17.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' This saves 17 over 18.
                        My.Settings.Save()
                        ' The same caption and icon are used as at every step.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' Segment 18 stays unselected and unseeded.
                        Exit Sub
                    End If
                    ' Seventeen clears, for buttons 1 to 17, come first.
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
                    ' Button 18 is checked last.
                    TbExtension_Part_RB_18.IsChecked = True

                    ' The handler for segment 18 runs before the copies below.
                    TbExtension_Part_RB_18_Click(sender, e)
                    ' Segment 18 is seeded from fields 2 and 3 of segment 17.
                    TbExtension_TB1_18.Text = TbExtension_TB2_17.Text
                    ' Worked example: if segment 17 holds 15, 13 and 9, segment 18 gets 13, 13 and
                    ' 9.
                    TbExtension_TB2_18.Text = TbExtension_TB2_17.Text
                    ' Field 3 is carried over unchanged.
                    TbExtension_TB3_18.Text = TbExtension_TB3_17.Text

                    ' Hides the sphere option of segment 17.
                    TbExtension_Type_RBSphere17.Visibility = Windows.Visibility.Collapsed

                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Visible
                    ' There are 18 Visible lines.
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Visible
                    ' Buttons 19 to 24, six of them, are collapsed.
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed
                ' Step to segment 19.
                Case 19
                    ' ProofPart18 checks segment 18. Any failure restores the counter from 19 to
                    ' 18.
                    If Not ProofPart18() Then
                        ' This restores 18, the counter value from before the click.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' The stored count returns to 18.
                        My.Settings.Save()
                        ' The warning is shown after the restore.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' On this path, the sphere option of segment 18 is not collapsed.
                        Exit Sub
                    End If
                    ' Eighteen clears, for buttons 1 to 18, come first.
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
                    ' Button 19 becomes the checked one.
                    TbExtension_Part_RB_19.IsChecked = True

                    ' The handler for segment 19 receives the Add button's sender and event
                    ' arguments.
                    TbExtension_Part_RB_19_Click(sender, e)
                    ' Segment 19 is seeded from fields 2 and 3 of segment 18.
                    TbExtension_TB1_19.Text = TbExtension_TB2_18.Text
                    ' Worked example: if segment 18 holds 7, 5 and 55, segment 19 gets 5, 5 and
                    ' 55.
                    TbExtension_TB2_19.Text = TbExtension_TB2_18.Text
                    ' The field 3 text is copied unchanged.
                    TbExtension_TB3_19.Text = TbExtension_TB3_18.Text

                    ' Hides the sphere option of segment 18.
                    TbExtension_Type_RBSphere18.Visibility = Windows.Visibility.Collapsed

                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Visible
                    ' There are 19 Visible lines.
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Visible
                    ' Buttons 20 to 24, five of them, are collapsed.
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed
                ' Step to segment 20.
                Case 20
                    ' ProofPart19 checks segment 19. Any failure restores the counter from 20 to
                    ' 19.
                    If Not ProofPart19() Then
                        ' Twenty becomes 19 again in memory.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' The stored count returns to 19.
                        My.Settings.Save()
                        ' The warning is modal, and the exit follows once it is closed.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' On this path, segment 20 is left as it was before the click.
                        Exit Sub
                    End If
                    ' Nineteen clears, for buttons 1 to 19, come first.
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
                    ' Button 20 is checked last.
                    TbExtension_Part_RB_20.IsChecked = True

                    ' The handler for segment 20 runs before its fields are seeded.
                    TbExtension_Part_RB_20_Click(sender, e)
                    ' Segment 20 is seeded from fields 2 and 3 of segment 19.
                    TbExtension_TB1_20.Text = TbExtension_TB2_19.Text
                    ' Worked example: if segment 19 holds 18, 14 and 20, segment 20 gets 14, 14
                    ' and 20.
                    TbExtension_TB2_20.Text = TbExtension_TB2_19.Text
                    ' Field 3 of segment 20 takes the field 3 text of segment 19.
                    TbExtension_TB3_20.Text = TbExtension_TB3_19.Text

                    ' Hides the sphere option of segment 19.
                    TbExtension_Type_RBSphere19.Visibility = Windows.Visibility.Collapsed

                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Visible
                    ' There are 20 Visible lines.
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Visible
                    ' Buttons 21 to 24, four of them, are collapsed.
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed
                ' Step to segment 21.
                Case 21
                    ' ProofPart20 checks segment 20. Any failure restores the counter from 21 to
                    ' 20.
                    If Not ProofPart20() Then
                        ' The counter returns to 20, so the next click on Add tries this same step
                        ' again.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' This saves 20 over 21.
                        My.Settings.Save()
                        ' The shared warning text is shown.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' The sphere option of segment 20 stays as it was.
                        Exit Sub
                    End If
                    ' Twenty clears, for buttons 1 to 20, come first.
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
                    ' Button 21 is checked after the clears.
                    TbExtension_Part_RB_21.IsChecked = True

                    ' The handler for segment 21 is called directly.
                    TbExtension_Part_RB_21_Click(sender, e)
                    ' Segment 21 is seeded from fields 2 and 3 of segment 20.
                    TbExtension_TB1_21.Text = TbExtension_TB2_20.Text
                    ' Worked example: if segment 20 holds 3, 2.5 and 40, segment 21 gets 2.5, 2.5
                    ' and 40.
                    TbExtension_TB2_21.Text = TbExtension_TB2_20.Text
                    ' The 40 in field 3 of that example is copied as it stands.
                    TbExtension_TB3_21.Text = TbExtension_TB3_20.Text

                    ' Hides the sphere option of segment 20.
                    TbExtension_Type_RBSphere20.Visibility = Windows.Visibility.Collapsed

                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Visible
                    ' There are 21 Visible lines.
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Visible
                    ' Buttons 22 to 24, three of them, are collapsed.
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed
                ' Step to segment 22.
                Case 22
                    ' ProofPart21 checks segment 21. Any failure restores the counter from 22 to
                    ' 21.
                    If Not ProofPart21() Then
                        ' Twenty-two minus one gives 21, the value before the click.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' The stored count returns to 21.
                        My.Settings.Save()
                        ' The warning follows the restore.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' Segment 22 is not selected or seeded on this path.
                        Exit Sub
                    End If
                    ' Twenty-one clears, for buttons 1 to 21, come first.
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
                    ' Button 22 is checked last.
                    TbExtension_Part_RB_22.IsChecked = True

                    ' The handler for segment 22 runs before the copies below.
                    TbExtension_Part_RB_22_Click(sender, e)
                    ' Segment 22 is seeded from fields 2 and 3 of segment 21.
                    TbExtension_TB1_22.Text = TbExtension_TB2_21.Text
                    ' Worked example: if segment 21 holds 9, 8 and 16, segment 22 gets 8, 8 and
                    ' 16.
                    TbExtension_TB2_22.Text = TbExtension_TB2_21.Text
                    ' Field 3 is carried over unchanged.
                    TbExtension_TB3_22.Text = TbExtension_TB3_21.Text

                    ' Hides the sphere option of segment 21.
                    TbExtension_Type_RBSphere21.Visibility = Windows.Visibility.Collapsed

                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Visible
                    ' There are 22 Visible lines.
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Visible
                    ' Only buttons 23 and 24 are collapsed.
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Collapsed
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed
                ' Step to segment 23.
                Case 23
                    ' ProofPart22 checks segment 22. Any failure restores the counter from 23 to
                    ' 22.
                    If Not ProofPart22() Then
                        ' The counter goes back from 23 to 22.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' The stored count returns to 22.
                        My.Settings.Save()
                        ' The shared warning is shown after the restore.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' On this path, the sphere option of segment 22 stays as it was.
                        Exit Sub
                    End If
                    ' Twenty-two clears, for buttons 1 to 22, come first.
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
                    ' Button 23 is checked last.
                    TbExtension_Part_RB_23.IsChecked = True

                    ' The handler for segment 23 receives the Add button as sender.
                    TbExtension_Part_RB_23_Click(sender, e)
                    ' Segment 23 is seeded from fields 2 and 3 of segment 22.
                    TbExtension_TB1_23.Text = TbExtension_TB2_22.Text
                    ' Worked example: if segment 22 holds 13, 11 and 28, segment 23 gets 11, 11
                    ' and 28.
                    TbExtension_TB2_23.Text = TbExtension_TB2_22.Text
                    ' The field 3 text is copied unchanged.
                    TbExtension_TB3_23.Text = TbExtension_TB3_22.Text

                    ' Hides the sphere option of segment 22.
                    TbExtension_Type_RBSphere22.Visibility = Windows.Visibility.Collapsed

                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Visible
                    ' There are 23 Visible lines.
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Visible
                    ' Only the last button stays collapsed after this step.
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Collapsed
                ' Step to the last allowed segment, 24. After this step all 24 buttons are
                ' visible.
                Case 24
                    ' ProofPart23 checks segment 23 before segment 24 is shown.
                    If Not ProofPart23() Then
                        ' Twenty-four becomes 23 again. The limit test at the top still lets the
                        ' next click through, and that click comes back to this case.
                        My.Settings.PartCounter = My.Settings.PartCounter - 1
                        ' The stored count returns to 23.
                        My.Settings.Save()
                        ' The warning is shown with both values already restored.
                        MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                        ' On this path, segment 24 is not selected or seeded.
                        Exit Sub
                    End If

                    ' Clears all 23 earlier selections so only segment 24 is checked.
                    TbExtension_Part_RB_1.IsChecked = False
                    ' The clears go on through button 23 before the final selection.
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
                    ' This is the only line in this method that checks button 24. Once the counter
                    ' reaches 24, the limit test stops any further add.
                    TbExtension_Part_RB_24.IsChecked = True

                    ' The handler for segment 24 runs before its fields are seeded.
                    TbExtension_Part_RB_24_Click(sender, e)
                    ' Segment 24 is seeded from fields 2 and 3 of segment 23, like every step
                    ' after the first.
                    TbExtension_TB1_24.Text = TbExtension_TB2_23.Text
                    ' Worked example: if segment 23 holds 10, 6 and 42, segment 24 gets 6, 6 and
                    ' 42.
                    TbExtension_TB2_24.Text = TbExtension_TB2_23.Text
                    ' Field 3 of the last segment takes the field 3 text of segment 23 unchanged.
                    TbExtension_TB3_24.Text = TbExtension_TB3_23.Text

                    ' Hides the sphere option of segment 23. RBSphere24 is never hidden here,
                    ' because no segment can follow 24.
                    TbExtension_Type_RBSphere23.Visibility = Windows.Visibility.Collapsed

                    ' Every write in this case is Visible, so all 24 buttons are shown.
                    TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_2.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_3.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_4.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_5.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_6.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_7.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_8.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_9.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_10.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_11.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_12.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_13.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_14.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_15.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_16.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_17.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_18.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_19.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_20.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_21.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_22.Visibility = Windows.Visibility.Visible
                    TbExtension_Part_RB_23.Visibility = Windows.Visibility.Visible
                    ' Button 24 appears here for the first time in this method. This case has no
                    ' Collapsed line.
                    TbExtension_Part_RB_24.Visibility = Windows.Visibility.Visible
            End Select

            ' This value check runs on every path that gets this far, including counters no
            ' case handles. Unlike the per-segment checks, a failure here
            ' does not undo the count.
            If TbExtension_ProofValue() Then

                ' The three preview steps run in this fixed order and only after the value check
                ' passes.
                VrmlBasic()
                ' VrmlProbe runs after VrmlBasic and before VrmlUpdate. The same three calls in
                ' the same order also close the Enter handler of the probe length field.
                VrmlProbe()
                ' This is the last step of a successful click. An exception here is caught below,
                ' after the counter has already been saved.
                VrmlUpdate()

            Else
                ' The segment added above stays counted and saved. Only the preview rebuild is
                ' skipped.
                Exit Sub
            End If

        Catch exception As Exception
            ' Any exception ends the click with an error box. An increment already saved above is
            ' not undone here, so the stored count can be one higher than before the click.
            MessageBox.Show(exception.Message, "Error in Sub TbExtension_Add_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub


End Class
