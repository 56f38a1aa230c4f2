Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes
Imports System.Xml.Serialization
Imports System.Windows

Imports System.Drawing.Imaging
Imports mibeZa

Partial Public Class ComponentData
    Inherits Window


    ''' <summary>
    ''' Updates the port labels, the add button and the second-port lists for the part that
    ''' PartCounter points at, but only when that part's sphere option is explicitly unchecked. It
    ''' only ever makes Lbl_Port2 and TbExtension_Add visible and never hides them, so when the
    ''' sphere option is checked they keep whatever visibility they already had.
    ''' </summary>
    Public Sub ProofEndTip()
        ' Everything from reading My.Settings.PartCounter to the last visibility change runs
        ' inside this Try. An exception from the settings read, from the offset calculation or
        ' from any control access therefore ends the method early at the Catch below. The setting
        ' is read once into CounterCalibrate, so a change to PartCounter while the method runs
        ' does not change which branch is taken.
        Try
            ' value is assigned False in every branch and never anything else. It exists only as
            ' the comparison operand for IsChecked.
            Dim value As Boolean
            ' The offset of 2 lines PartCounter up with the radio button suffix. PartCounter 2
            ' gives 0 and tests RBSphere2, and PartCounter 5 gives 3 and tests RBSphere5. Changing
            ' the offset shifts every branch onto a different part's radio button.
            Dim CounterCalibrate As Integer = My.Settings.PartCounter - 2

            ' Only values 0 to 21, that is PartCounter 2 to 23, have a branch. Any other value,
            ' including a negative one from PartCounter 0 or 1, matches no case and leaves every
            ' control unchanged without raising an error.
            Select Case CounterCalibrate
                ' PartCounter 2 lands here. Every branch below repeats the same steps and differs
                ' only in which RBSphere button it tests.
                Case 0
                    ' The assignment sits inside each Case, so value is never assigned when
                    ' CounterCalibrate has no branch. On that path value is also never read, and
                    ' the method simply returns.
                    value = False
                    ' IsChecked is a nullable Boolean, so comparing it with False yields Nothing
                    ' when the button is in its indeterminate state, and If treats Nothing as not
                    ' true. Only an explicit False enters this block. Testing Not IsChecked or
                    ' IsChecked <> True would also let the indeterminate state through.
                    If TbExtension_Type_RBSphere2.IsChecked = value Then
                        ' Both labels are rewritten on every matching call, so any text set on
                        ' them elsewhere is replaced whenever this path runs.
                        Lbl_Port1.Content = "Anschluss 1"
                        ' In this method Lbl_Port1 only ever gets text, while Lbl_Port2 gets both
                        ' text and visibility. Lbl_Port1 therefore keeps whatever visibility it
                        ' had before the call.
                        Lbl_Port2.Content = "Anschluss 2"
                        ' The second port is shown only on this path. A part with its sphere
                        ' option checked never reaches this line, so the label keeps its earlier
                        ' visibility.
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        ' The add button becomes visible together with the second port, on the
                        ' same unchecked-sphere condition.
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' Manufacturer indexes 0 to 3 each leave exactly one CB_P2 list visible
                        ' and hide the other three. The mapping is by position, so reordering or
                        ' inserting items in CB_Manufacturer changes which list appears. With no
                        ' selection (index -1) or an index above 3, no list is touched and the
                        ' previous one stays visible, while the labels and the add button above
                        ' are still updated.
                        Select Case CB_Manufacturer.SelectedIndex
                            ' CB_Manufacturer.SelectedIndex is read only after the sphere test has
                            ' passed. While RBSphere2 is checked, a change of manufacturer leaves
                            ' the four CB_P2 lists exactly as they were. Trace: PartCounter 2,
                            ' RBSphere2 unchecked and SelectedIndex 0 end with both labels set,
                            ' Lbl_Port2 and TbExtension_Add visible, CB_P2Leitz visible and the
                            ' other three lists hidden.
                            Case 0
                                ' Each manufacturer case writes all four lists, including any
                                ' already in the wanted state. The outcome therefore depends only
                                ' on the current index and not on which list an earlier call left
                                ' visible.
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                ' Hidden reserves the control's layout slot, unlike Collapsed, so
                                ' switching between the four lists does not move neighbouring
                                ' controls.
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                ' Hiding CB_P2Tesa here matters after an earlier call with index
                                ' 2, which left it visible. Without this line two lists would be
                                ' shown at once.
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                ' The same applies to CB_P2Zeiss after an earlier call with index
                                ' 3.
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            ' Index 1 maps to CB_P2Renishaw. If the manufacturer changes from
                            ' index 0 to index 1 and the method runs again, CB_P2Leitz flips from
                            ' Visible to Hidden and CB_P2Renishaw from Hidden to Visible.
                            ' CB_P2Tesa and CB_P2Zeiss are rewritten as Hidden.
                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            ' Index 2 maps to CB_P2Tesa. The same four assignments appear in every
                            ' part's branch, so the manufacturer mapping is identical for every
                            ' PartCounter from 2 to 23. To stay consistent, a change to it has to
                            ' be made in all twenty-two copies.
                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            ' Index 3 is the highest index with a case. If CB_Manufacturer held a
                            ' fifth item, selecting it (index 4) would still update the labels and
                            ' the add button. It would leave whichever CB_P2 list an earlier call
                            ' had shown.
                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select

                    End If

                ' PartCounter 3 gives 1 and tests RBSphere3.
                Case 1
                    value = False
                    ' For PartCounter 3 only RBSphere3 is consulted. The state of RBSphere2 and of
                    ' every other RBSphere button has no influence on this call.
                    If TbExtension_Type_RBSphere3.IsChecked = value Then
                        Lbl_Port1.Content = "Anschluss 1"
                        Lbl_Port2.Content = "Anschluss 2"
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' Trace: PartCounter 3, RBSphere3 unchecked and no manufacturer selected
                        ' (index -1). The call ends with the labels set and Lbl_Port2 and
                        ' TbExtension_Add visible, while all four CB_P2 lists keep their previous
                        ' visibility.
                        Select Case CB_Manufacturer.SelectedIndex
                            Case 0
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            ' Trace: PartCounter 3, RBSphere3 unchecked and SelectedIndex 1 leave
                            ' CB_P2Renishaw as the only one of the four lists that is visible.
                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select
                    End If

                ' PartCounter 4 gives 2 and tests RBSphere4.
                Case 2
                    value = False
                    ' When RBSphere4 is checked, this whole block is skipped and a call with
                    ' PartCounter 4 changes no control at all. In particular, a Lbl_Port2 made
                    ' visible by an earlier call for another part stays visible.
                    If TbExtension_Type_RBSphere4.IsChecked = value Then
                        Lbl_Port1.Content = "Anschluss 1"
                        Lbl_Port2.Content = "Anschluss 2"
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' Trace: PartCounter 4, RBSphere4 unchecked and SelectedIndex 2 end with
                        ' CB_P2Tesa visible and CB_P2Leitz, CB_P2Renishaw and CB_P2Zeiss hidden.
                        Select Case CB_Manufacturer.SelectedIndex
                            Case 0
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select
                    End If

                ' PartCounter 5 gives 3 and tests RBSphere5.
                Case 3
                    value = False
                    ' If TbExtension_Type_RBSphere5 is Nothing, reading IsChecked raises an
                    ' exception that the Catch reports, and nothing in this branch is changed.
                    If TbExtension_Type_RBSphere5.IsChecked = value Then
                        Lbl_Port1.Content = "Anschluss 1"
                        Lbl_Port2.Content = "Anschluss 2"
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' Trace: PartCounter 5, RBSphere5 unchecked and SelectedIndex 3 leave
                        ' CB_P2Zeiss as the only visible list of the four.
                        Select Case CB_Manufacturer.SelectedIndex
                            Case 0
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select
                    End If

                ' PartCounter 6 gives 4 and tests RBSphere6.
                Case 4
                    value = False
                    ' In every branch the RBSphere suffix is two more than the Case value, here
                    ' Case 4 and RBSphere6. A further part would need both a new Case and a
                    ' matching RBSphere control, because PartCounter 24 gives 22 and currently
                    ' reaches no branch.
                    If TbExtension_Type_RBSphere6.IsChecked = value Then
                        Lbl_Port1.Content = "Anschluss 1"
                        Lbl_Port2.Content = "Anschluss 2"
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        ' TbExtension_Add is made visible before the manufacturer lookup, so it
                        ' appears even when CB_Manufacturer has no selection.
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' Trace: PartCounter 6, RBSphere6 unchecked and SelectedIndex 0 show
                        ' CB_P2Leitz and hide the other three lists.
                        Select Case CB_Manufacturer.SelectedIndex
                            Case 0
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select
                    End If

                ' PartCounter 7 gives 5 and tests RBSphere7.
                Case 5
                    value = False
                    ' Every assignment in this block writes a fixed value. Calling the method
                    ' twice in a row with the same PartCounter, sphere state and manufacturer
                    ' index therefore gives the same result as calling it once.
                    If TbExtension_Type_RBSphere7.IsChecked = value Then
                        Lbl_Port1.Content = "Anschluss 1"
                        Lbl_Port2.Content = "Anschluss 2"
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' Trace: PartCounter 7, RBSphere7 unchecked and SelectedIndex 1 show
                        ' CB_P2Renishaw and hide CB_P2Leitz, CB_P2Tesa and CB_P2Zeiss.
                        Select Case CB_Manufacturer.SelectedIndex
                            Case 0
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select
                    End If

                ' PartCounter 8 gives 6 and tests RBSphere8.
                Case 6
                    value = False
                    ' Nothing on this path writes PartCounter, any RBSphere button or
                    ' CB_Manufacturer. The method only carries existing state into the labels, the
                    ' add button and the lists, and leaves the selections themselves alone.
                    If TbExtension_Type_RBSphere8.IsChecked = value Then
                        Lbl_Port1.Content = "Anschluss 1"
                        Lbl_Port2.Content = "Anschluss 2"
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' Trace: PartCounter 8, RBSphere8 unchecked and SelectedIndex 2 show
                        ' CB_P2Tesa and hide the other three lists.
                        Select Case CB_Manufacturer.SelectedIndex
                            Case 0
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select
                    End If

                ' PartCounter 9 gives 7 and tests RBSphere9.
                Case 7
                    value = False
                    ' Each part's sphere option is tested on its own. With PartCounter 9,
                    ' RBSphere9 unchecked and RBSphere2 checked, this block still runs.
                    If TbExtension_Type_RBSphere9.IsChecked = value Then
                        ' The label texts are literal strings repeated in every branch. Changing
                        ' the wording in only some branches would make the text depend on which
                        ' PartCounter was active when the method last ran.
                        Lbl_Port1.Content = "Anschluss 1"
                        Lbl_Port2.Content = "Anschluss 2"
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' Trace: PartCounter 9, RBSphere9 unchecked and SelectedIndex 3 show
                        ' CB_P2Zeiss and hide CB_P2Leitz, CB_P2Renishaw and CB_P2Tesa.
                        Select Case CB_Manufacturer.SelectedIndex
                            Case 0
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select
                    End If

                ' PartCounter 10 gives 8 and tests RBSphere10.
                Case 8
                    value = False
                    ' Apart from this one button, the only other state the block reads is
                    ' CB_Manufacturer.SelectedIndex. The outcome is fully determined by
                    ' PartCounter, RBSphere10 and the manufacturer index.
                    If TbExtension_Type_RBSphere10.IsChecked = value Then
                        Lbl_Port1.Content = "Anschluss 1"
                        Lbl_Port2.Content = "Anschluss 2"
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' Trace: PartCounter 10, RBSphere10 unchecked and SelectedIndex -1 still
                        ' set both labels and show Lbl_Port2 and TbExtension_Add. The four lists
                        ' are left exactly as an earlier call set them.
                        Select Case CB_Manufacturer.SelectedIndex
                            Case 0
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select
                    End If

                ' PartCounter 11 gives 9 and tests RBSphere11.
                Case 9
                    value = False
                    ' With PartCounter 11 and RBSphere11 checked, the block is skipped and
                    ' CB_Manufacturer is not read at all, so the CB_P2 lists stay as the last
                    ' successful call left them.
                    If TbExtension_Type_RBSphere11.IsChecked = value Then
                        Lbl_Port1.Content = "Anschluss 1"
                        Lbl_Port2.Content = "Anschluss 2"
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' Trace: PartCounter 11, RBSphere11 unchecked and SelectedIndex 0 show
                        ' CB_P2Leitz and hide CB_P2Renishaw, CB_P2Tesa and CB_P2Zeiss.
                        Select Case CB_Manufacturer.SelectedIndex
                            Case 0
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select
                    End If

                ' PartCounter 12 gives 10 and tests RBSphere12.
                Case 10
                    value = False
                    ' Whatever RBSphere12 holds, the only controls this method can touch are the
                    ' two labels, TbExtension_Add and the four CB_P2 lists. No other control in
                    ' the window is changed here.
                    If TbExtension_Type_RBSphere12.IsChecked = value Then
                        Lbl_Port1.Content = "Anschluss 1"
                        Lbl_Port2.Content = "Anschluss 2"
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' Trace: PartCounter 12, RBSphere12 unchecked and SelectedIndex 1 show
                        ' CB_P2Renishaw and hide the other three lists.
                        Select Case CB_Manufacturer.SelectedIndex
                            Case 0
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select
                    End If

                ' PartCounter 13 gives 11 and tests RBSphere13.
                Case 11
                    value = False
                    ' The Case values run from 0 to 21 without gaps. Every PartCounter from 2 to
                    ' 23 therefore reaches exactly one branch and tests exactly one RBSphere
                    ' button.
                    If TbExtension_Type_RBSphere13.IsChecked = value Then
                        Lbl_Port1.Content = "Anschluss 1"
                        Lbl_Port2.Content = "Anschluss 2"
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' Trace: PartCounter 13, RBSphere13 unchecked and SelectedIndex 2 show
                        ' CB_P2Tesa and hide CB_P2Leitz, CB_P2Renishaw and CB_P2Zeiss.
                        Select Case CB_Manufacturer.SelectedIndex
                            Case 0
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select
                    End If

                ' PartCounter 14 gives 12 and tests RBSphere14.
                Case 12
                    value = False
                    ' The method returns no value and lets no exception out, so a caller cannot
                    ' tell whether this block ran. The only evidence is the resulting control
                    ' state.
                    If TbExtension_Type_RBSphere14.IsChecked = value Then
                        Lbl_Port1.Content = "Anschluss 1"
                        Lbl_Port2.Content = "Anschluss 2"
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' Trace: PartCounter 14, RBSphere14 unchecked and SelectedIndex 3 leave
                        ' CB_P2Zeiss as the only visible list.
                        Select Case CB_Manufacturer.SelectedIndex
                            Case 0
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select
                    End If

                ' PartCounter 15 gives 13 and tests RBSphere15.
                Case 13
                    value = False
                    ' A call with PartCounter 15 followed by one with PartCounter 16 tests
                    ' RBSphere15 and then RBSphere16. If RBSphere16 is checked, the second call
                    ' leaves in place everything the first call set.
                    If TbExtension_Type_RBSphere15.IsChecked = value Then
                        Lbl_Port1.Content = "Anschluss 1"
                        Lbl_Port2.Content = "Anschluss 2"
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' Trace: PartCounter 15, RBSphere15 unchecked and SelectedIndex 0 show
                        ' CB_P2Leitz and hide the other three lists.
                        Select Case CB_Manufacturer.SelectedIndex
                            Case 0
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select
                    End If

                ' PartCounter 16 gives 14 and tests RBSphere16.
                Case 14
                    value = False
                    ' Lbl_Port1.Content and Lbl_Port2.Content are assigned strings, so any earlier
                    ' content of another type on these labels is replaced by plain text.
                    If TbExtension_Type_RBSphere16.IsChecked = value Then
                        Lbl_Port1.Content = "Anschluss 1"
                        Lbl_Port2.Content = "Anschluss 2"
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' Trace: PartCounter 16, RBSphere16 unchecked and SelectedIndex 1 show
                        ' CB_P2Renishaw and hide CB_P2Leitz, CB_P2Tesa and CB_P2Zeiss.
                        Select Case CB_Manufacturer.SelectedIndex
                            Case 0
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select
                    End If

                ' PartCounter 17 gives 15 and tests RBSphere17.
                Case 15
                    value = False
                    ' Inside this block the labels are written first, then Lbl_Port2 and
                    ' TbExtension_Add, then the lists. If one assignment throws, the controls
                    ' after it keep their previous state.
                    If TbExtension_Type_RBSphere17.IsChecked = value Then
                        Lbl_Port1.Content = "Anschluss 1"
                        Lbl_Port2.Content = "Anschluss 2"
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' Trace: PartCounter 17, RBSphere17 unchecked and SelectedIndex 2 show
                        ' CB_P2Tesa and hide the other three lists.
                        Select Case CB_Manufacturer.SelectedIndex
                            Case 0
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select
                    End If

                ' PartCounter 18 gives 16 and tests RBSphere18.
                Case 16
                    value = False
                    ' For PartCounter 18 only RBSphere18 decides whether anything changes; the
                    ' branch body is otherwise the same as in every other part's branch.
                    If TbExtension_Type_RBSphere18.IsChecked = value Then
                        Lbl_Port1.Content = "Anschluss 1"
                        Lbl_Port2.Content = "Anschluss 2"
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' Trace: PartCounter 18, RBSphere18 unchecked and SelectedIndex 3 show
                        ' CB_P2Zeiss and hide CB_P2Leitz, CB_P2Renishaw and CB_P2Tesa.
                        Select Case CB_Manufacturer.SelectedIndex
                            Case 0
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select
                    End If

                ' PartCounter 19 gives 17 and tests RBSphere19.
                Case 17
                    value = False
                    ' Trace with a checked sphere: PartCounter 19 with RBSphere19 checked leaves
                    ' the text of both labels, Lbl_Port2, TbExtension_Add and all four lists
                    ' exactly as they were before the call.
                    If TbExtension_Type_RBSphere19.IsChecked = value Then
                        Lbl_Port1.Content = "Anschluss 1"
                        Lbl_Port2.Content = "Anschluss 2"
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' Trace: PartCounter 19, RBSphere19 unchecked and SelectedIndex 0 show
                        ' CB_P2Leitz and hide the other three lists.
                        Select Case CB_Manufacturer.SelectedIndex
                            Case 0
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select
                    End If

                ' PartCounter 20 gives 18 and tests RBSphere20.
                Case 18
                    value = False
                    ' PartCounter 20 lands on Case 18 here. If the offset in CounterCalibrate were
                    ' changed to 1, PartCounter 20 would land on Case 19 and test RBSphere21
                    ' instead.
                    If TbExtension_Type_RBSphere20.IsChecked = value Then
                        Lbl_Port1.Content = "Anschluss 1"
                        Lbl_Port2.Content = "Anschluss 2"
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' Trace: PartCounter 20, RBSphere20 unchecked and SelectedIndex 1 show
                        ' CB_P2Renishaw and hide CB_P2Leitz, CB_P2Tesa and CB_P2Zeiss.
                        Select Case CB_Manufacturer.SelectedIndex
                            Case 0
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select
                    End If

                ' PartCounter 21 gives 19 and tests RBSphere21.
                Case 19
                    value = False
                    ' Trace: PartCounter 21, RBSphere21 unchecked and SelectedIndex 2. The call
                    ' ends with the labels set, Lbl_Port2 and TbExtension_Add visible and
                    ' CB_P2Tesa as the only list shown.
                    If TbExtension_Type_RBSphere21.IsChecked = value Then
                        Lbl_Port1.Content = "Anschluss 1"
                        Lbl_Port2.Content = "Anschluss 2"
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' The manufacturer lookup runs after the add button is shown. An index
                        ' with no case, such as 4, still leaves TbExtension_Add visible for
                        ' PartCounter 21.
                        Select Case CB_Manufacturer.SelectedIndex
                            Case 0
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select
                    End If

                ' PartCounter 22 gives 20 and tests RBSphere22.
                Case 20
                    value = False
                    ' Trace: PartCounter 22, RBSphere22 unchecked and SelectedIndex 3 end with the
                    ' labels set, Lbl_Port2 and TbExtension_Add visible and CB_P2Zeiss as the only
                    ' list shown.
                    If TbExtension_Type_RBSphere22.IsChecked = value Then
                        Lbl_Port1.Content = "Anschluss 1"
                        Lbl_Port2.Content = "Anschluss 2"
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' Because this lookup is nested inside the sphere test, the four lists
                        ' change for PartCounter 22 only when RBSphere22 is explicitly unchecked.
                        Select Case CB_Manufacturer.SelectedIndex
                            Case 0
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select
                    End If

                ' PartCounter 23 gives 21 and is the highest value with a branch. Anything above
                ' it falls through the Select and changes nothing.
                Case 21
                    value = False
                    ' RBSphere23 is the highest-numbered button this method reads.
                    If TbExtension_Type_RBSphere23.IsChecked = value Then
                        Lbl_Port1.Content = "Anschluss 1"
                        Lbl_Port2.Content = "Anschluss 2"
                        Lbl_Port2.Visibility = Windows.Visibility.Visible
                        TbExtension_Add.Visibility = Windows.Visibility.Visible
                        ' Trace: PartCounter 23, RBSphere23 unchecked and SelectedIndex 1 show
                        ' CB_P2Renishaw and hide the other three lists.
                        Select Case CB_Manufacturer.SelectedIndex
                            Case 0
                                CB_P2Leitz.Visibility = Windows.Visibility.Visible
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 1
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Visible
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 2
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Visible
                                CB_P2Zeiss.Visibility = Windows.Visibility.Hidden

                            Case 3
                                CB_P2Leitz.Visibility = Windows.Visibility.Hidden
                                CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
                                CB_P2Tesa.Visibility = Windows.Visibility.Hidden
                                ' This is the final assignment on the longest success path.
                                ' Control then leaves both Select blocks and the Try with no
                                ' further work.
                                CB_P2Zeiss.Visibility = Windows.Visibility.Visible

                        End Select
                    End If

            End Select
        Catch ex As Exception
            ' Every exception is caught here and shown with its message only; nothing is rethrown,
            ' so the caller carries on. Any assignments made before the failure stay in effect.
            MessageBox.Show(ex.Message, "Error in Sub ProofEndTip", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

End Class
