' Switches the shared component editor of the ComponentData window to one of components 6 to 10
' when that component's radio button is clicked. Each handler acts only if its button ends up
' checked. It then retitles the one shared group box and replays the click handler of whichever
' shape type option (cone, cylinder, cube, sphere) is checked for that component. Last, it shows
' that component's Part and PartData stack panels and hides the other 23 of each set. All five
' handlers write to the same header and the same 48 panels, so the handler that ran last decides
' what is on screen.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Math

Partial Public Class ComponentData
    Inherits System.Windows.Window

    ' Komponente 6
    Private Sub TbExtension_Part_RB_6_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Part_RB_6.Click

        ' IsChecked is a nullable Boolean, so comparing it with True gives True only for a real
        ' check; an unchecked button gives False and an indeterminate one gives Nothing. Clicking
        ' a radio button that is already checked raises Click again, so this handler can run
        ' repeatedly for the same component.
        Dim IsAnaChecked = TbExtension_Part_RB_6.IsChecked = True
        ' If treats Nothing like False, so nothing is changed unless the button is checked, and
        ' the header and panels of the previously shown component stay as they were.
        If IsAnaChecked Then

            ' The header must name the same component as the panels made visible below; for
            ' example, selecting component 6 gives "Daten Komponente 6" together with Part6 and
            ' PartData6.
            TbExtension_GB_Part.Header = "Daten Komponente 6"

            ' Replays the type handler for each type option of component 6 that is checked, as if
            ' that option had just been clicked. This handler's own sender and event args are
            ' forwarded, so the type handlers see the component button, not their own option, as
            ' sender.
            If TbExtension_Type_RBCone6.IsChecked Then TbExtension_Type_RBCone6_Click(sender, e)
            ' The checks run in the fixed order cone, cylinder, cube, sphere. If more than one
            ' option were checked, every matching handler would run in that order, and the later
            ' ones would override the earlier ones on any state they share.
            If TbExtension_Type_RBCyl6.IsChecked Then TbExtension_Type_RBCyl6_Click(sender, e)
            If TbExtension_Type_RBCube6.IsChecked Then TbExtension_Type_RBCube6_Click(sender, e)
            ' If no type option of component 6 is checked, none of the four handlers runs and only
            ' the header and panels below change.
            If TbExtension_Type_RBSphere6.IsChecked Then TbExtension_Type_RBSphere6_Click(sender, e)

            ' eine Uebersicht
            TbExtension_StckP_Part1.Visibility = Visibility.Hidden
            TbExtension_StckP_Part2.Visibility = Visibility.Hidden
            TbExtension_StckP_Part3.Visibility = Visibility.Hidden
            TbExtension_StckP_Part4.Visibility = Visibility.Hidden
            TbExtension_StckP_Part5.Visibility = Visibility.Hidden
            ' Part6 is the only one of the 24 Part panels set to Visible. Visibility.Hidden,
            ' unlike Collapsed, keeps each hidden panel's layout space reserved, so switching
            ' components does not make the surrounding layout reflow.
            TbExtension_StckP_Part6.Visibility = Visibility.Visible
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
            TbExtension_StckP_Part20.Visibility = Visibility.Hidden
            TbExtension_StckP_Part21.Visibility = Visibility.Hidden
            TbExtension_StckP_Part22.Visibility = Visibility.Hidden
            TbExtension_StckP_Part23.Visibility = Visibility.Hidden
            TbExtension_StckP_Part24.Visibility = Visibility.Hidden

            ' The second set of 24 panels is switched the same way, so the Part and PartData
            ' panels of one component always appear together.
            TbExtension_StckP_PartData1.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData2.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData3.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData4.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData5.Visibility = Visibility.Hidden
            ' The panel switching comes after the type handlers, so any visibility those handlers
            ' set on these 48 panels is overwritten here.
            TbExtension_StckP_PartData6.Visibility = Visibility.Visible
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
            TbExtension_StckP_PartData20.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData21.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData22.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData23.Visibility = Visibility.Hidden
            ' After this line, exactly one panel of each set is visible and it matches the header.
            ' A component added beyond 24 would need a new line in both lists of every handler.
            TbExtension_StckP_PartData24.Visibility = Visibility.Hidden

        End If

    End Sub

    ' Komponente 7
    Private Sub TbExtension_Part_RB_7_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Part_RB_7.Click

        ' The same nullable check as for component 6, here for the button of component 7.
        Dim IsAnaChecked = TbExtension_Part_RB_7.IsChecked = True
        If IsAnaChecked Then

            ' Only the number in this text differs from the other handlers. It has to be kept in
            ' step with the index of the Visible panels below, or the header will name the wrong
            ' component.
            TbExtension_GB_Part.Header = "Daten Komponente 7"

            ' Each component has its own four type options, so the type last chosen for component
            ' 7 is restored whenever component 7 is selected again, regardless of what other
            ' components use.
            If TbExtension_Type_RBCone7.IsChecked Then TbExtension_Type_RBCone7_Click(sender, e)
            If TbExtension_Type_RBCyl7.IsChecked Then TbExtension_Type_RBCyl7_Click(sender, e)
            If TbExtension_Type_RBCube7.IsChecked Then TbExtension_Type_RBCube7_Click(sender, e)
            ' Sphere is checked last, so if the sphere option is checked its handler runs after
            ' any of the other three that also match.
            If TbExtension_Type_RBSphere7.IsChecked Then TbExtension_Type_RBSphere7_Click(sender, e)

            ' eine Uebersicht
            TbExtension_StckP_Part1.Visibility = Visibility.Hidden
            TbExtension_StckP_Part2.Visibility = Visibility.Hidden
            TbExtension_StckP_Part3.Visibility = Visibility.Hidden
            TbExtension_StckP_Part4.Visibility = Visibility.Hidden
            TbExtension_StckP_Part5.Visibility = Visibility.Hidden
            TbExtension_StckP_Part6.Visibility = Visibility.Hidden
            ' Part7 becomes visible; every other Part panel is hidden even if it was already
            ' hidden, so the result does not depend on which component was shown before.
            TbExtension_StckP_Part7.Visibility = Visibility.Visible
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
            ' PartData7 is the only visible data panel; for example, moving from component 6 to 7
            ' hides PartData6 and shows PartData7.
            TbExtension_StckP_PartData7.Visibility = Visibility.Visible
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
            TbExtension_StckP_PartData20.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData21.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData22.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData23.Visibility = Visibility.Hidden
            ' Panels 11 to 24 are hidden here too, even though these five handlers never show
            ' them, so that whatever panel another selection left visible is cleared.
            TbExtension_StckP_PartData24.Visibility = Visibility.Hidden

        End If

    End Sub

    ' Komponente 8
    Private Sub TbExtension_Part_RB_8_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Part_RB_8.Click

        ' The same nullable check as above, for the button of component 8.
        Dim IsAnaChecked = TbExtension_Part_RB_8.IsChecked = True
        If IsAnaChecked Then

            ' The header is set before the type handlers run, so they see the group box already
            ' titled for component 8.
            TbExtension_GB_Part.Header = "Daten Komponente 8"

            ' Like the other handlers, component 8 replays only the type handlers of its own
            ' option set, for example TbExtension_Type_RBCone8 but never RBCone7.
            If TbExtension_Type_RBCone8.IsChecked Then TbExtension_Type_RBCone8_Click(sender, e)
            If TbExtension_Type_RBCyl8.IsChecked Then TbExtension_Type_RBCyl8_Click(sender, e)
            If TbExtension_Type_RBCube8.IsChecked Then TbExtension_Type_RBCube8_Click(sender, e)
            ' When several type options are checked, the sphere handler runs last and its effects
            ' on shared state remain.
            If TbExtension_Type_RBSphere8.IsChecked Then TbExtension_Type_RBSphere8_Click(sender, e)

            ' eine Uebersicht
            TbExtension_StckP_Part1.Visibility = Visibility.Hidden
            TbExtension_StckP_Part2.Visibility = Visibility.Hidden
            TbExtension_StckP_Part3.Visibility = Visibility.Hidden
            TbExtension_StckP_Part4.Visibility = Visibility.Hidden
            TbExtension_StckP_Part5.Visibility = Visibility.Hidden
            TbExtension_StckP_Part6.Visibility = Visibility.Hidden
            TbExtension_StckP_Part7.Visibility = Visibility.Hidden
            ' Only Part8 is made Visible; the other 23 assignments hide Part1 to Part7 and Part9
            ' to Part24.
            TbExtension_StckP_Part8.Visibility = Visibility.Visible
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
            ' The data panel shown is PartData8, with the same index as the Part panel above; if
            ' the two indices differed, one component's overview would appear beside another
            ' component's data.
            TbExtension_StckP_PartData8.Visibility = Visibility.Visible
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
            TbExtension_StckP_PartData20.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData21.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData22.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData23.Visibility = Visibility.Hidden
            ' At the end, the window shows component 8 only, with both its panels visible and all
            ' 46 other panels hidden.
            TbExtension_StckP_PartData24.Visibility = Visibility.Hidden

        End If

    End Sub

    ' Komponente 9
    Private Sub TbExtension_Part_RB_9_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Part_RB_9.Click

        ' For the button of component 9, the nullable check works the same way; a click that
        ' leaves the button unchecked changes nothing.
        Dim IsAnaChecked = TbExtension_Part_RB_9.IsChecked = True
        If IsAnaChecked Then

            ' The header text is rewritten on every checked click, even when component 9 was
            ' already shown.
            TbExtension_GB_Part.Header = "Daten Komponente 9"

            ' The type handlers for component 9 run before the panels are switched, while the
            ' previous component's panels may still be visible.
            If TbExtension_Type_RBCone9.IsChecked Then TbExtension_Type_RBCone9_Click(sender, e)
            If TbExtension_Type_RBCyl9.IsChecked Then TbExtension_Type_RBCyl9_Click(sender, e)
            If TbExtension_Type_RBCube9.IsChecked Then TbExtension_Type_RBCube9_Click(sender, e)
            ' The sphere check comes last here as well, keeping the cone, cylinder, cube, sphere
            ' order that the other handlers use.
            If TbExtension_Type_RBSphere9.IsChecked Then TbExtension_Type_RBSphere9_Click(sender, e)

            ' eine Uebersicht
            TbExtension_StckP_Part1.Visibility = Visibility.Hidden
            TbExtension_StckP_Part2.Visibility = Visibility.Hidden
            TbExtension_StckP_Part3.Visibility = Visibility.Hidden
            TbExtension_StckP_Part4.Visibility = Visibility.Hidden
            TbExtension_StckP_Part5.Visibility = Visibility.Hidden
            TbExtension_StckP_Part6.Visibility = Visibility.Hidden
            TbExtension_StckP_Part7.Visibility = Visibility.Hidden
            TbExtension_StckP_Part8.Visibility = Visibility.Hidden
            ' Part9 is the one visible Part panel. Its place in the list is the only difference
            ' from the blocks for components 6, 7, 8 and 10.
            TbExtension_StckP_Part9.Visibility = Visibility.Visible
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
            ' Shows PartData9. Hidden panels keep their layout slot, so the visible one stays
            ' where it is in the layout.
            TbExtension_StckP_PartData9.Visibility = Visibility.Visible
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
            TbExtension_StckP_PartData20.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData21.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData22.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData23.Visibility = Visibility.Hidden
            ' Component 9's selection leaves one Part panel and one PartData panel visible, both
            ' with index 9.
            TbExtension_StckP_PartData24.Visibility = Visibility.Hidden

        End If

    End Sub

    ' Komponente 10
    Private Sub TbExtension_Part_RB_10_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Part_RB_10.Click

        ' Component 10's button goes through the same nullable check; only a real True lets the
        ' update proceed.
        Dim IsAnaChecked = TbExtension_Part_RB_10.IsChecked = True
        If IsAnaChecked Then

            ' Gives "Daten Komponente 10", matching Part10 and PartData10 below; Part1 and
            ' PartData1 are separate controls and are hidden.
            TbExtension_GB_Part.Header = "Daten Komponente 10"

            ' Replays the checked type handler of component 10's own set, with this handler's
            ' sender and event args, just as the handlers for components 6 to 9 do.
            If TbExtension_Type_RBCone10.IsChecked Then TbExtension_Type_RBCone10_Click(sender, e)
            If TbExtension_Type_RBCyl10.IsChecked Then TbExtension_Type_RBCyl10_Click(sender, e)
            If TbExtension_Type_RBCube10.IsChecked Then TbExtension_Type_RBCube10_Click(sender, e)
            ' If no type option of component 10 is checked, no type handler runs and only the
            ' header and panels are updated.
            If TbExtension_Type_RBSphere10.IsChecked Then TbExtension_Type_RBSphere10_Click(sender, e)

            ' eine Uebersicht
            TbExtension_StckP_Part1.Visibility = Visibility.Hidden
            TbExtension_StckP_Part2.Visibility = Visibility.Hidden
            TbExtension_StckP_Part3.Visibility = Visibility.Hidden
            TbExtension_StckP_Part4.Visibility = Visibility.Hidden
            TbExtension_StckP_Part5.Visibility = Visibility.Hidden
            TbExtension_StckP_Part6.Visibility = Visibility.Hidden
            TbExtension_StckP_Part7.Visibility = Visibility.Hidden
            TbExtension_StckP_Part8.Visibility = Visibility.Hidden
            TbExtension_StckP_Part9.Visibility = Visibility.Hidden
            ' Part10 is set Visible; hiding the 23 other panels is what keeps a single component
            ' visible at a time.
            TbExtension_StckP_Part10.Visibility = Visibility.Visible
            TbExtension_StckP_Part11.Visibility = Visibility.Hidden
            TbExtension_StckP_Part12.Visibility = Visibility.Hidden
            TbExtension_StckP_Part13.Visibility = Visibility.Hidden
            TbExtension_StckP_Part14.Visibility = Visibility.Hidden
            TbExtension_StckP_Part15.Visibility = Visibility.Hidden
            TbExtension_StckP_Part16.Visibility = Visibility.Hidden
            TbExtension_StckP_Part17.Visibility = Visibility.Hidden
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
            ' PartData10 becomes the one visible data panel, which pairs it with Part10 above.
            TbExtension_StckP_PartData10.Visibility = Visibility.Visible
            TbExtension_StckP_PartData11.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData12.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData13.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData14.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData15.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData16.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData17.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData18.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData19.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData20.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData21.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData22.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData23.Visibility = Visibility.Hidden
            ' As in every handler here, all 24 PartData panels are given a value, so the one
            ' visible panel does not depend on what was shown before.
            TbExtension_StckP_PartData24.Visibility = Visibility.Hidden

        End If

    End Sub

End Class
