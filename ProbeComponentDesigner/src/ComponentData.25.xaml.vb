' Switches the window's component editor to one of components 16 through 20 when that component's
' selector radio button is clicked. Each of the five handlers follows the same path. It acts only
' when its own selector is checked, then writes the component number into the shared group box
' header. Next it replays the click handler of whichever shape button (cone, cylinder, cube or
' sphere) is checked for that component. Finally it shows that component's Part and PartData
' panels and hides the other 46 of the 48 panels. The header text and the visibility of these 48
' panels are shared state, so the selector handler that ran last decides what is on screen.
Imports System.Windows

Partial Public Class ComponentData
    Inherits Window

    ''' <summary>
    ''' Handles binds this method to the Click event of the component 16 selector, so it runs on
    ''' every click of that button. That includes a click on a button that is already checked; the
    ''' whole sequence then runs again and leaves the same state it left before.
    ''' </summary>
    Private Sub TbExtension_Part_RB_16_Click(sender As Object, e As RoutedEventArgs) Handles TbExtension_Part_RB_16.Click
        ' IsChecked is a nullable Boolean. Comparing it with True yields Nothing for the
        ' indeterminate state, and If treats that as false, so only a definite checked state lets
        ' the handler change anything. An unchecked or indeterminate selector leaves the header,
        ' the shape handlers and the panels untouched.
        If TbExtension_Part_RB_16.IsChecked = True Then
            ' The header is the only text the handler writes, and it is a literal in each handler:
            ' 16 here, 17 through 20 below. A copy of this method for another component needs this
            ' number changed along with every control suffix in the body.
            TbExtension_GB_Part.Header = "Daten Komponente 16"
            ' Calls the handler of the checked shape button for component 16 directly, so whatever
            ' that handler sets up for its shape is redone now that component 16 is shown. The
            ' sender passed on is the component selector, not the shape button, so a shape handler
            ' that inspects sender sees the selector.
            If TbExtension_Type_RBCone16.IsChecked = True Then
                TbExtension_Type_RBCone16_Click(sender, e)
            End If
            ' The four shape checks are separate If blocks, not ElseIf, so every checked shape
            ' button gets its handler called. If more than one were checked at once, they would
            ' run in the order cone, cylinder, cube, sphere, and the later one would act last.
            If TbExtension_Type_RBCyl16.IsChecked = True Then
                TbExtension_Type_RBCyl16_Click(sender, e)
            End If
            If TbExtension_Type_RBCube16.IsChecked = True Then
                TbExtension_Type_RBCube16_Click(sender, e)
            End If
            ' When none of the four shape buttons for this component is checked, no shape handler
            ' runs, and only the header and the panel visibility change.
            If TbExtension_Type_RBSphere16.IsChecked = True Then
                TbExtension_Type_RBSphere16_Click(sender, e)
            End If

            ' The shape handlers run before this block. If any of them changes the visibility of
            ' these panels, the assignments below override it. Hidden, unlike Collapsed, still
            ' reserves each panel's space in layout.
            TbExtension_StckP_Part1.Visibility = Visibility.Hidden
            TbExtension_StckP_Part2.Visibility = Visibility.Hidden
            TbExtension_StckP_Part3.Visibility = Visibility.Hidden
            TbExtension_StckP_Part4.Visibility = Visibility.Hidden
            TbExtension_StckP_Part5.Visibility = Visibility.Hidden
            TbExtension_StckP_Part6.Visibility = Visibility.Hidden
            TbExtension_StckP_Part7.Visibility = Visibility.Hidden
            TbExtension_StckP_Part8.Visibility = Visibility.Hidden
            TbExtension_StckP_Part9.Visibility = Visibility.Hidden
            TbExtension_StckP_Part10.Visibility = Visibility.Hidden
            TbExtension_StckP_Part11.Visibility = Visibility.Hidden
            TbExtension_StckP_Part12.Visibility = Visibility.Hidden
            TbExtension_StckP_Part13.Visibility = Visibility.Hidden
            TbExtension_StckP_Part14.Visibility = Visibility.Hidden
            TbExtension_StckP_Part15.Visibility = Visibility.Hidden
            ' Part16 is the only one of the 24 Part panels set to Visible. Every panel is written
            ' explicitly, so the outcome does not depend on which component was shown before.
            TbExtension_StckP_Part16.Visibility = Visibility.Visible
            TbExtension_StckP_Part17.Visibility = Visibility.Hidden
            TbExtension_StckP_Part18.Visibility = Visibility.Hidden
            TbExtension_StckP_Part19.Visibility = Visibility.Hidden
            TbExtension_StckP_Part20.Visibility = Visibility.Hidden
            TbExtension_StckP_Part21.Visibility = Visibility.Hidden
            TbExtension_StckP_Part22.Visibility = Visibility.Hidden
            TbExtension_StckP_Part23.Visibility = Visibility.Hidden
            TbExtension_StckP_Part24.Visibility = Visibility.Hidden

            ' The PartData panels follow the same one-visible rule as the Part panels, keyed to
            ' the same number. After this handler, exactly two of the 48 panels are visible:
            ' Part16 and PartData16.
            TbExtension_StckP_PartData1.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData2.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData3.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData4.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData5.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData6.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData7.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData8.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData9.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData10.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData11.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData12.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData13.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData14.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData15.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData16.Visibility = Visibility.Visible
            TbExtension_StckP_PartData17.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData18.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData19.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData20.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData21.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData22.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData23.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData24.Visibility = Visibility.Hidden

        End If
    End Sub

    ''' <summary>
    ''' Same sequence for component 17. Example: the component 17 selector is clicked while its
    ''' cylinder button is checked. The header becomes Daten Komponente 17, and the cylinder handler
    ''' for 17 runs with this selector as sender. Part17 and PartData17 are then set to Visible, and
    ''' the other 46 panels are set to Hidden.
    ''' </summary>
    Private Sub TbExtension_Part_RB_17_Click(sender As Object, e As RoutedEventArgs) Handles TbExtension_Part_RB_17.Click
        If TbExtension_Part_RB_17.IsChecked = True Then
            TbExtension_GB_Part.Header = "Daten Komponente 17"
            ' The shape buttons carry the suffix 17, so each component has its own set of shape
            ' buttons. Their checked state stays put while other components are shown, and
            ' returning to component 17 replays whichever shape is still checked for it.
            If TbExtension_Type_RBCone17.IsChecked = True Then
                TbExtension_Type_RBCone17_Click(sender, e)
            End If
            If TbExtension_Type_RBCyl17.IsChecked = True Then
                TbExtension_Type_RBCyl17_Click(sender, e)
            End If
            If TbExtension_Type_RBCube17.IsChecked = True Then
                TbExtension_Type_RBCube17_Click(sender, e)
            End If
            If TbExtension_Type_RBSphere17.IsChecked = True Then
                TbExtension_Type_RBSphere17_Click(sender, e)
            End If

            ' All 24 panels must be assigned, because a panel shown by an earlier selection, such
            ' as Part16, stays visible until some handler hides it.
            TbExtension_StckP_Part1.Visibility = Visibility.Hidden
            TbExtension_StckP_Part2.Visibility = Visibility.Hidden
            TbExtension_StckP_Part3.Visibility = Visibility.Hidden
            TbExtension_StckP_Part4.Visibility = Visibility.Hidden
            TbExtension_StckP_Part5.Visibility = Visibility.Hidden
            TbExtension_StckP_Part6.Visibility = Visibility.Hidden
            TbExtension_StckP_Part7.Visibility = Visibility.Hidden
            TbExtension_StckP_Part8.Visibility = Visibility.Hidden
            TbExtension_StckP_Part9.Visibility = Visibility.Hidden
            TbExtension_StckP_Part10.Visibility = Visibility.Hidden
            TbExtension_StckP_Part11.Visibility = Visibility.Hidden
            TbExtension_StckP_Part12.Visibility = Visibility.Hidden
            TbExtension_StckP_Part13.Visibility = Visibility.Hidden
            TbExtension_StckP_Part14.Visibility = Visibility.Hidden
            TbExtension_StckP_Part15.Visibility = Visibility.Hidden
            TbExtension_StckP_Part16.Visibility = Visibility.Hidden
            ' For component 17 only the seventeenth entry differs from the neighbouring handlers.
            ' Any edit to one handler's list needs the matching edit in every other handler.
            TbExtension_StckP_Part17.Visibility = Visibility.Visible
            TbExtension_StckP_Part18.Visibility = Visibility.Hidden
            TbExtension_StckP_Part19.Visibility = Visibility.Hidden
            TbExtension_StckP_Part20.Visibility = Visibility.Hidden
            TbExtension_StckP_Part21.Visibility = Visibility.Hidden
            TbExtension_StckP_Part22.Visibility = Visibility.Hidden
            TbExtension_StckP_Part23.Visibility = Visibility.Hidden
            TbExtension_StckP_Part24.Visibility = Visibility.Hidden

            TbExtension_StckP_PartData1.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData2.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData3.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData4.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData5.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData6.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData7.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData8.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData9.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData10.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData11.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData12.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData13.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData14.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData15.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData16.Visibility = Visibility.Hidden
            ' Part17 and PartData17 are switched on together, so the two panels for a component
            ' are never shown apart by these handlers.
            TbExtension_StckP_PartData17.Visibility = Visibility.Visible
            TbExtension_StckP_PartData18.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData19.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData20.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData21.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData22.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData23.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData24.Visibility = Visibility.Hidden

        End If
    End Sub

    ''' <summary>
    ''' Same sequence for component 18, with the steps in the same order: guard, header, shape
    ''' replay, visibility. Moving the shape replay after the visibility block would let a shape
    ''' handler's own visibility changes, if it makes any, win over the ones set here.
    ''' </summary>
    Private Sub TbExtension_Part_RB_18_Click(sender As Object, e As RoutedEventArgs) Handles TbExtension_Part_RB_18.Click
        If TbExtension_Part_RB_18.IsChecked = True Then
            TbExtension_GB_Part.Header = "Daten Komponente 18"
            ' The original RoutedEventArgs is passed into the shape handler. This method itself
            ' never sets Handled, so it does not stop the routed Click from continuing after it
            ' returns.
            If TbExtension_Type_RBCone18.IsChecked = True Then
                TbExtension_Type_RBCone18_Click(sender, e)
            End If
            If TbExtension_Type_RBCyl18.IsChecked = True Then
                TbExtension_Type_RBCyl18_Click(sender, e)
            End If
            If TbExtension_Type_RBCube18.IsChecked = True Then
                TbExtension_Type_RBCube18_Click(sender, e)
            End If
            If TbExtension_Type_RBSphere18.IsChecked = True Then
                TbExtension_Type_RBSphere18_Click(sender, e)
            End If

            ' The hide list is the same full 1-to-24 sequence as in the other handlers. Only the
            ' entry for 18 is set to Visible.
            TbExtension_StckP_Part1.Visibility = Visibility.Hidden
            TbExtension_StckP_Part2.Visibility = Visibility.Hidden
            TbExtension_StckP_Part3.Visibility = Visibility.Hidden
            TbExtension_StckP_Part4.Visibility = Visibility.Hidden
            TbExtension_StckP_Part5.Visibility = Visibility.Hidden
            TbExtension_StckP_Part6.Visibility = Visibility.Hidden
            TbExtension_StckP_Part7.Visibility = Visibility.Hidden
            TbExtension_StckP_Part8.Visibility = Visibility.Hidden
            TbExtension_StckP_Part9.Visibility = Visibility.Hidden
            TbExtension_StckP_Part10.Visibility = Visibility.Hidden
            TbExtension_StckP_Part11.Visibility = Visibility.Hidden
            TbExtension_StckP_Part12.Visibility = Visibility.Hidden
            TbExtension_StckP_Part13.Visibility = Visibility.Hidden
            TbExtension_StckP_Part14.Visibility = Visibility.Hidden
            TbExtension_StckP_Part15.Visibility = Visibility.Hidden
            TbExtension_StckP_Part16.Visibility = Visibility.Hidden
            TbExtension_StckP_Part17.Visibility = Visibility.Hidden
            ' Part18 is made visible here. It stays visible after this method returns until
            ' another selector handler sets it to Hidden.
            TbExtension_StckP_Part18.Visibility = Visibility.Visible
            TbExtension_StckP_Part19.Visibility = Visibility.Hidden
            TbExtension_StckP_Part20.Visibility = Visibility.Hidden
            TbExtension_StckP_Part21.Visibility = Visibility.Hidden
            TbExtension_StckP_Part22.Visibility = Visibility.Hidden
            TbExtension_StckP_Part23.Visibility = Visibility.Hidden
            TbExtension_StckP_Part24.Visibility = Visibility.Hidden

            TbExtension_StckP_PartData1.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData2.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData3.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData4.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData5.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData6.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData7.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData8.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData9.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData10.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData11.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData12.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData13.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData14.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData15.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData16.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData17.Visibility = Visibility.Hidden
            ' With PartData18 visible and the other 23 PartData panels hidden, the data panel
            ' matches the header text Daten Komponente 18 written above.
            TbExtension_StckP_PartData18.Visibility = Visibility.Visible
            TbExtension_StckP_PartData19.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData20.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData21.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData22.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData23.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData24.Visibility = Visibility.Hidden

        End If
    End Sub

    ''' <summary>
    ''' Same sequence for component 19. A click on an unchecked component 19 selector, or on one
    ''' left indeterminate, changes nothing on screen because of the guard below.
    ''' </summary>
    Private Sub TbExtension_Part_RB_19_Click(sender As Object, e As RoutedEventArgs) Handles TbExtension_Part_RB_19.Click
        If TbExtension_Part_RB_19.IsChecked = True Then
            TbExtension_GB_Part.Header = "Daten Komponente 19"
            ' The shape handler for component 19 runs before the panel for 19 becomes visible.
            ' While it runs, the previously selected component's panels may still be the visible
            ' ones.
            If TbExtension_Type_RBCone19.IsChecked = True Then
                TbExtension_Type_RBCone19_Click(sender, e)
            End If
            If TbExtension_Type_RBCyl19.IsChecked = True Then
                TbExtension_Type_RBCyl19_Click(sender, e)
            End If
            If TbExtension_Type_RBCube19.IsChecked = True Then
                TbExtension_Type_RBCube19_Click(sender, e)
            End If
            If TbExtension_Type_RBSphere19.IsChecked = True Then
                TbExtension_Type_RBSphere19_Click(sender, e)
            End If

            ' The hide assignments include panels 20 through 24 as well as the lower ones. A
            ' component shown earlier from either side of 19 is hidden by this block.
            TbExtension_StckP_Part1.Visibility = Visibility.Hidden
            TbExtension_StckP_Part2.Visibility = Visibility.Hidden
            TbExtension_StckP_Part3.Visibility = Visibility.Hidden
            TbExtension_StckP_Part4.Visibility = Visibility.Hidden
            TbExtension_StckP_Part5.Visibility = Visibility.Hidden
            TbExtension_StckP_Part6.Visibility = Visibility.Hidden
            TbExtension_StckP_Part7.Visibility = Visibility.Hidden
            TbExtension_StckP_Part8.Visibility = Visibility.Hidden
            TbExtension_StckP_Part9.Visibility = Visibility.Hidden
            TbExtension_StckP_Part10.Visibility = Visibility.Hidden
            TbExtension_StckP_Part11.Visibility = Visibility.Hidden
            TbExtension_StckP_Part12.Visibility = Visibility.Hidden
            TbExtension_StckP_Part13.Visibility = Visibility.Hidden
            TbExtension_StckP_Part14.Visibility = Visibility.Hidden
            TbExtension_StckP_Part15.Visibility = Visibility.Hidden
            TbExtension_StckP_Part16.Visibility = Visibility.Hidden
            TbExtension_StckP_Part17.Visibility = Visibility.Hidden
            TbExtension_StckP_Part18.Visibility = Visibility.Hidden
            ' Part19 is the single Visible assignment among the Part panels in this handler.
            TbExtension_StckP_Part19.Visibility = Visibility.Visible
            TbExtension_StckP_Part20.Visibility = Visibility.Hidden
            TbExtension_StckP_Part21.Visibility = Visibility.Hidden
            TbExtension_StckP_Part22.Visibility = Visibility.Hidden
            TbExtension_StckP_Part23.Visibility = Visibility.Hidden
            TbExtension_StckP_Part24.Visibility = Visibility.Hidden

            TbExtension_StckP_PartData1.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData2.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData3.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData4.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData5.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData6.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData7.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData8.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData9.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData10.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData11.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData12.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData13.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData14.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData15.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData16.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData17.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData18.Visibility = Visibility.Hidden
            ' PartData19 is made visible to pair with Part19. The other 23 PartData panels are set
            ' to Hidden, even those already hidden.
            TbExtension_StckP_PartData19.Visibility = Visibility.Visible
            TbExtension_StckP_PartData20.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData21.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData22.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData23.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData24.Visibility = Visibility.Hidden

        End If
    End Sub

    ''' <summary>
    ''' Same sequence for component 20, the last selector in this group. As in the other four
    ''' handlers, a fixed list of 48 assignments decides visibility, so adding a 25th component
    ''' would mean a new panel pair and a new assignment in every handler.
    ''' </summary>
    Private Sub TbExtension_Part_RB_20_Click(sender As Object, e As RoutedEventArgs) Handles TbExtension_Part_RB_20.Click
        If TbExtension_Part_RB_20.IsChecked = True Then
            TbExtension_GB_Part.Header = "Daten Komponente 20"
            ' Only the shape buttons suffixed 20 are consulted, so the shape chosen for component
            ' 20 is replayed regardless of what is checked for any other component.
            If TbExtension_Type_RBCone20.IsChecked = True Then
                TbExtension_Type_RBCone20_Click(sender, e)
            End If
            If TbExtension_Type_RBCyl20.IsChecked = True Then
                TbExtension_Type_RBCyl20_Click(sender, e)
            End If
            If TbExtension_Type_RBCube20.IsChecked = True Then
                TbExtension_Type_RBCube20_Click(sender, e)
            End If
            If TbExtension_Type_RBSphere20.IsChecked = True Then
                TbExtension_Type_RBSphere20_Click(sender, e)
            End If

            ' Panels 21 through 24 are hidden here like all the others. After this handler,
            ' nothing shown for a higher component stays on screen.
            TbExtension_StckP_Part1.Visibility = Visibility.Hidden
            TbExtension_StckP_Part2.Visibility = Visibility.Hidden
            TbExtension_StckP_Part3.Visibility = Visibility.Hidden
            TbExtension_StckP_Part4.Visibility = Visibility.Hidden
            TbExtension_StckP_Part5.Visibility = Visibility.Hidden
            TbExtension_StckP_Part6.Visibility = Visibility.Hidden
            TbExtension_StckP_Part7.Visibility = Visibility.Hidden
            TbExtension_StckP_Part8.Visibility = Visibility.Hidden
            TbExtension_StckP_Part9.Visibility = Visibility.Hidden
            TbExtension_StckP_Part10.Visibility = Visibility.Hidden
            TbExtension_StckP_Part11.Visibility = Visibility.Hidden
            TbExtension_StckP_Part12.Visibility = Visibility.Hidden
            TbExtension_StckP_Part13.Visibility = Visibility.Hidden
            TbExtension_StckP_Part14.Visibility = Visibility.Hidden
            TbExtension_StckP_Part15.Visibility = Visibility.Hidden
            TbExtension_StckP_Part16.Visibility = Visibility.Hidden
            TbExtension_StckP_Part17.Visibility = Visibility.Hidden
            TbExtension_StckP_Part18.Visibility = Visibility.Hidden
            TbExtension_StckP_Part19.Visibility = Visibility.Hidden
            ' Part20 is set to Visible as the one exception in the Part list.
            TbExtension_StckP_Part20.Visibility = Visibility.Visible
            TbExtension_StckP_Part21.Visibility = Visibility.Hidden
            TbExtension_StckP_Part22.Visibility = Visibility.Hidden
            TbExtension_StckP_Part23.Visibility = Visibility.Hidden
            TbExtension_StckP_Part24.Visibility = Visibility.Hidden

            TbExtension_StckP_PartData1.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData2.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData3.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData4.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData5.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData6.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData7.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData8.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData9.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData10.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData11.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData12.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData13.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData14.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData15.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData16.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData17.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData18.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData19.Visibility = Visibility.Hidden
            ' PartData20 completes the visible pair. After this line, exactly Part20 and
            ' PartData20 of the 48 panels are visible, matching the header Daten Komponente 20.
            TbExtension_StckP_PartData20.Visibility = Visibility.Visible
            TbExtension_StckP_PartData21.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData22.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData23.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData24.Visibility = Visibility.Hidden

        End If
    End Sub

End Class
