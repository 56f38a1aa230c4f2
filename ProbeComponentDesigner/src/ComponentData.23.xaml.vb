' Switches the component data area of the ComponentData window between components 1 to 5 when one
' of the five component radio buttons is clicked. Each handler acts only when its button is
' checked. It relabels the shared group box header with the component number and replays the click
' handler of the shape type (cone, cylinder, cube, sphere) that is currently checked for that
' component. It then shows the one Part and one PartData stack panel for that component and hides
' the other 23 of each series. The 24 Part and 24 PartData panels are state shared by all five
' handlers, so after any of them runs exactly one panel of each series is visible. In every
' handler the shape type replay comes before the visibility switch.
Imports System
Imports System.Math
Imports System.Threading.Thread
Imports System.IO.Ports
Imports Microsoft.VisualBasic

Imports System.Security
Imports System.Windows
Imports System.Windows.Threading

Imports Microsoft.Win32

Imports System.Windows.Ink
Imports System.Windows.Controls
Imports System.Windows.Forms

Partial Public Class ComponentData
    Inherits System.Windows.Window

#Region "Teilelemente Rohteil aktivieren"

    ''' <summary>
    ''' Selects component 1: relabels the header, replays the checked shape type handler, then shows
    ''' panel 1 of both panel series and hides the rest.
    ''' </summary>
    Private Sub TbExtension_Part_RB_1_Click(sender As Object, e As RoutedEventArgs) Handles TbExtension_Part_RB_1.Click
        ' IsChecked is a nullable Boolean, so comparing it with True gives Nothing when the state
        ' is indeterminate, and If treats that as False; only a definite True lets the handler
        ' continue.
        If (TbExtension_Part_RB_1.IsChecked = True) Then
            ' The group box header is shared by all components, so each handler rewrites it with
            ' its own number; clicking component 1 after component 3 changes "Daten Komponente 3"
            ' to "Daten Komponente 1".
            TbExtension_GB_Part.Header = "Daten Komponente 1"
            ' The shape type handler is called directly with this handler's sender and e, so it
            ' receives the component radio button as sender rather than its own type button. For
            ' component 1 only the cone, cylinder and cube buttons are checked here.
            If (TbExtension_Type_RBCone1.IsChecked = True) Then TbExtension_Type_RBCone1_Click(sender, e)
            If (TbExtension_Type_RBCyl1.IsChecked = True) Then TbExtension_Type_RBCyl1_Click(sender, e)
            If (TbExtension_Type_RBCube1.IsChecked = True) Then TbExtension_Type_RBCube1_Click(sender, e)
            ' Panels are indexed by component number: component 1 keeps Part1 visible and sets
            ' Part2 to Part24 to Hidden. Hidden, unlike Collapsed, still reserves layout space for
            ' each panel.
            TbExtension_StckP_Part1.Visibility = Windows.Visibility.Visible
            TbExtension_StckP_Part2.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part3.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part4.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part5.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part6.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part7.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part8.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part9.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part10.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part11.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part12.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part13.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part14.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part15.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part16.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part17.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part18.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part19.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part20.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part21.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part22.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part23.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part24.Visibility = Windows.Visibility.Hidden
            ' The PartData series follows the same index rule as the Part series. Because every
            ' panel of both series is set on every call, the result does not depend on which
            ' component was shown before.
            TbExtension_StckP_PartData1.Visibility = Windows.Visibility.Visible
            TbExtension_StckP_PartData2.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData3.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData4.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData5.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData6.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData7.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData8.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData9.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData10.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData11.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData12.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData13.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData14.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData15.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData16.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData17.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData18.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData19.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData20.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData21.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData22.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData23.Visibility = Windows.Visibility.Hidden
            ' The last of the 48 visibility assignments; if any panel were left out, it would keep
            ' whatever state the previously selected component gave it.
            TbExtension_StckP_PartData24.Visibility = Windows.Visibility.Hidden
        End If
    End Sub
    ''' <summary>
    ''' Selects component 2 in the same way as component 1, but replays four shape type handlers,
    ''' including the sphere.
    ''' </summary>
    Private Sub TbExtension_Part_RB_2_Click(sender As Object, e As RoutedEventArgs) Handles TbExtension_Part_RB_2.Click
        ' A click that leaves the button unchecked or indeterminate does nothing, so the header
        ' and panels stay as the last selected component left them.
        If (TbExtension_Part_RB_2.IsChecked = True) Then
            TbExtension_GB_Part.Header = "Daten Komponente 2"
            ' Each of the four checks is independent, so every type button that reports True gets
            ' its handler called, in the order cone, cylinder, cube, sphere.
            If (TbExtension_Type_RBCone2.IsChecked = True) Then TbExtension_Type_RBCone2_Click(sender, e)
            If (TbExtension_Type_RBCyl2.IsChecked = True) Then TbExtension_Type_RBCyl2_Click(sender, e)
            If (TbExtension_Type_RBCube2.IsChecked = True) Then TbExtension_Type_RBCube2_Click(sender, e)
            ' The sphere replay is the last type call, so any state it sets is in place before the
            ' panel switch below runs.
            If (TbExtension_Type_RBSphere2.IsChecked = True) Then TbExtension_Type_RBSphere2_Click(sender, e)
            ' Part1 is hidden explicitly because component 1 may have been the previous selection
            ' and left it visible.
            TbExtension_StckP_Part1.Visibility = Windows.Visibility.Hidden
            ' Component 2's Part panel is the only one in this series set to Visible here.
            TbExtension_StckP_Part2.Visibility = Windows.Visibility.Visible
            TbExtension_StckP_Part3.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part4.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part5.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part6.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part7.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part8.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part9.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part10.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part11.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part12.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part13.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part14.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part15.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part16.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part17.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part18.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part19.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part20.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part21.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part22.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part23.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part24.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData1.Visibility = Windows.Visibility.Hidden
            ' Only PartData2 becomes visible here, which matches the header text set above.
            TbExtension_StckP_PartData2.Visibility = Windows.Visibility.Visible
            TbExtension_StckP_PartData3.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData4.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData5.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData6.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData7.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData8.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData9.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData10.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData11.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData12.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData13.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData14.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData15.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData16.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData17.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData18.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData19.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData20.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData21.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData22.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData23.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData24.Visibility = Windows.Visibility.Hidden
        End If
    End Sub
    ''' <summary>
    ''' Selects component 3: the same sequence of guard, header, shape type replay and panel switch,
    ''' using index 3 for the header, the type buttons and both panel series.
    ''' </summary>
    Private Sub TbExtension_Part_RB_3_Click(sender As Object, e As RoutedEventArgs) Handles TbExtension_Part_RB_3.Click
        ' The check reads IsChecked after the click, so repeated clicks on an already checked
        ' button rerun the whole sequence and reapply the same state.
        If (TbExtension_Part_RB_3.IsChecked = True) Then
            TbExtension_GB_Part.Header = "Daten Komponente 3"
            ' The type buttons are numbered per component, so component 3 reads only RBCone3,
            ' RBCyl3, RBCube3 and RBSphere3 and leaves other components' type selections
            ' untouched.
            If (TbExtension_Type_RBCone3.IsChecked = True) Then TbExtension_Type_RBCone3_Click(sender, e)
            If (TbExtension_Type_RBCyl3.IsChecked = True) Then TbExtension_Type_RBCyl3_Click(sender, e)
            If (TbExtension_Type_RBCube3.IsChecked = True) Then TbExtension_Type_RBCube3_Click(sender, e)
            If (TbExtension_Type_RBSphere3.IsChecked = True) Then TbExtension_Type_RBSphere3_Click(sender, e)
            TbExtension_StckP_Part1.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part2.Visibility = Windows.Visibility.Hidden
            ' Panels 1 and 2 are hidden above and 4 to 24 below, which leaves Part3 as the only
            ' visible one in the series.
            TbExtension_StckP_Part3.Visibility = Windows.Visibility.Visible
            TbExtension_StckP_Part4.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part5.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part6.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part7.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part8.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part9.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part10.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part11.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part12.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part13.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part14.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part15.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part16.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part17.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part18.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part19.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part20.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part21.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part22.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part23.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part24.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData1.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData2.Visibility = Windows.Visibility.Hidden
            ' Because both panel series are switched in the same call, the visible Part and
            ' PartData panels always carry the same index after any of these handlers.
            TbExtension_StckP_PartData3.Visibility = Windows.Visibility.Visible
            TbExtension_StckP_PartData4.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData5.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData6.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData7.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData8.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData9.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData10.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData11.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData12.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData13.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData14.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData15.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData16.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData17.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData18.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData19.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData20.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData21.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData22.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData23.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData24.Visibility = Windows.Visibility.Hidden
        End If
    End Sub
    ''' <summary>
    ''' Selects component 4 with the same sequence as the other handlers, using index 4.
    ''' </summary>
    Private Sub TbExtension_Part_RB_4_Click(sender As Object, e As RoutedEventArgs) Handles TbExtension_Part_RB_4.Click
        If (TbExtension_Part_RB_4.IsChecked = True) Then
            ' The header number matches the button's index; the text is the same in every handler
            ' except for the digit.
            TbExtension_GB_Part.Header = "Daten Komponente 4"
            ' The type replay uses the fourth component's own type buttons; if none of them
            ' reports True, no type handler runs and only the header and panels change.
            If (TbExtension_Type_RBCone4.IsChecked = True) Then TbExtension_Type_RBCone4_Click(sender, e)
            If (TbExtension_Type_RBCyl4.IsChecked = True) Then TbExtension_Type_RBCyl4_Click(sender, e)
            If (TbExtension_Type_RBCube4.IsChecked = True) Then TbExtension_Type_RBCube4_Click(sender, e)
            If (TbExtension_Type_RBSphere4.IsChecked = True) Then TbExtension_Type_RBSphere4_Click(sender, e)
            TbExtension_StckP_Part1.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part2.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part3.Visibility = Windows.Visibility.Hidden
            ' Part4 is made visible while the 23 other Part panels are hidden, so a panel left
            ' visible by components 1 to 3 is cleared here.
            TbExtension_StckP_Part4.Visibility = Windows.Visibility.Visible
            TbExtension_StckP_Part5.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part6.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part7.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part8.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part9.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part10.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part11.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part12.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part13.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part14.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part15.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part16.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part17.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part18.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part19.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part20.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part21.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part22.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part23.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part24.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData1.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData2.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData3.Visibility = Windows.Visibility.Hidden
            ' PartData4 is the only visible panel in this series once the handler finishes.
            TbExtension_StckP_PartData4.Visibility = Windows.Visibility.Visible
            TbExtension_StckP_PartData5.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData6.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData7.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData8.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData9.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData10.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData11.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData12.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData13.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData14.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData15.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData16.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData17.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData18.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData19.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData20.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData21.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData22.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData23.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData24.Visibility = Windows.Visibility.Hidden
        End If
    End Sub
    ''' <summary>
    ''' Selects component 5, the highest index with a handler in this region, using the same guard,
    ''' header, type replay and panel switch as the others.
    ''' </summary>
    Private Sub TbExtension_Part_RB_5_Click(sender As Object, e As RoutedEventArgs) Handles TbExtension_Part_RB_5.Click
        If (TbExtension_Part_RB_5.IsChecked = True) Then
            ' After this handler runs, the header reads "Daten Komponente 5" until another
            ' component button is clicked.
            TbExtension_GB_Part.Header = "Daten Komponente 5"
            ' Component 5's type handlers receive this click's sender and e, as in the other
            ' handlers, so they cannot tell from sender which type button was last pressed.
            If (TbExtension_Type_RBCone5.IsChecked = True) Then TbExtension_Type_RBCone5_Click(sender, e)
            If (TbExtension_Type_RBCyl5.IsChecked = True) Then TbExtension_Type_RBCyl5_Click(sender, e)
            If (TbExtension_Type_RBCube5.IsChecked = True) Then TbExtension_Type_RBCube5_Click(sender, e)
            If (TbExtension_Type_RBSphere5.IsChecked = True) Then TbExtension_Type_RBSphere5_Click(sender, e)
            TbExtension_StckP_Part1.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part2.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part3.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part4.Visibility = Windows.Visibility.Hidden
            ' Part5 is the only Part panel set to Visible here.
            TbExtension_StckP_Part5.Visibility = Windows.Visibility.Visible
            TbExtension_StckP_Part6.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part7.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part8.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part9.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part10.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part11.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part12.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part13.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part14.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part15.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part16.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part17.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part18.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part19.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part20.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part21.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part22.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_Part23.Visibility = Windows.Visibility.Hidden
            ' Panels 6 to 24 in both series are only ever set to Hidden by the five handlers here.
            TbExtension_StckP_Part24.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData1.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData2.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData3.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData4.Visibility = Windows.Visibility.Hidden
            ' PartData5 is shown in step with Part5 so the two visible panels both belong to
            ' component 5.
            TbExtension_StckP_PartData5.Visibility = Windows.Visibility.Visible
            TbExtension_StckP_PartData6.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData7.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData8.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData9.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData10.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData11.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData12.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData13.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData14.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData15.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData16.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData17.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData18.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData19.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData20.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData21.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData22.Visibility = Windows.Visibility.Hidden
            TbExtension_StckP_PartData23.Visibility = Windows.Visibility.Hidden
            ' This closes the PartData series; together with the Part series, each handler here
            ' writes all 48 panels on every run.
            TbExtension_StckP_PartData24.Visibility = Windows.Visibility.Hidden
        End If
    End Sub

#End Region

End Class
