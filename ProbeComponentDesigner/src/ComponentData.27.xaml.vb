' Switches a three-field measurement input area between four shapes, separately for each control
' set with suffix 10 to 16. Each radio-button Click handler acts only when its own button is
' checked. It rewrites the captions of the three shared labels, then shows or hides those labels
' and the three text boxes carrying the same suffix, so only the fields that shape uses stay on
' screen. The cone, cylinder and cube handlers end by calling ProofEndTip; the sphere handlers
' instead hide TbExtension_Add and reset the port controls. No fields are kept, so whichever
' handler ran last decides the visible layout.
Imports blaxxun.Contact
Imports System.Windows.Forms.Integration

Partial Public Class ComponentData
    Inherits System.Windows.Window

#Region "TbExtension"

    ''' <summary>
    ''' Cone layout for suffix 10: all three labels and all three text boxes are shown, because this
    ''' shape is the only one here that uses an upper diameter, a lower diameter and a length
    ''' together.
    ''' </summary>
    Private Sub TbExtension_Type_RBCone10_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCone10.Click
        ' IsChecked is a nullable Boolean, and in VB an If on Nothing behaves like False, so
        ' nothing changes unless the button ends up checked. Clicking an already checked button
        ' runs the same assignments again, which leaves the layout unchanged.
        If TbExtension_Type_RBCone10.IsChecked Then
            ' The three labels are shared by every suffix, while the text boxes belong to one
            ' suffix, so each handler must rewrite all three captions rather than rely on what a
            ' handler for another suffix left behind.
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            ' Visibility is set on every label, not just the changed ones, because the previous
            ' handler may have been a cylinder, cube or sphere handler that hid some of them.
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' The text box visibilities mirror the label visibilities one to one: TB1 goes with
            ' Lbl1, TB2 with Lbl2 and TB3 with Lbl3.
            TbExtension_TB1_10.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_10.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_10.Visibility = Windows.Visibility.Visible
            ' ProofEndTip runs only after captions and visibilities are final, so it sees the
            ' layout of the chosen shape.
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Cylinder layout for suffix 10: only two values are entered, a diameter in the second field
    ''' and a length in the third; the first field stays unused.
    ''' </summary>
    Private Sub TbExtension_Type_RBCyl10_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCyl10.Click
        If TbExtension_Type_RBCyl10.IsChecked Then
            ' The first caption is still rewritten although the label is hidden, so its text is
            ' already correct whenever a later handler makes it visible again.
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            ' Hidden, unlike Collapsed, keeps the element's space in the WPF layout, so the second
            ' and third rows stay where they were instead of moving up into the empty first row.
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' The first text box is hidden but not cleared, so any value typed there under the
            ' cone layout stays in the control.
            TbExtension_TB1_10.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_10.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_10.Visibility = Windows.Visibility.Visible
            ' The cylinder handler leaves TbExtension_Add and the second-port controls exactly as
            ' earlier handlers set them; only the sphere handler touches them.
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Cube layout for suffix 10: the same visibility pattern as the cylinder, but the second and
    ''' third rows are captioned as width and height instead of diameter and length.
    ''' </summary>
    Private Sub TbExtension_Type_RBCube10_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCube10.Click
        If TbExtension_Type_RBCube10.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            ' Only the captions distinguish the cube from the cylinder; the same text boxes TB2
            ' and TB3 hold the width and height.
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"
            ' Example: cone, then cube on suffix 10 leaves Lbl1 and TB1_10 hidden, while Lbl2
            ' reads Breite and Lbl3 reads Höhe.
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_10.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_10.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_10.Visibility = Windows.Visibility.Visible
            ' Like the cone and cylinder handlers, the cube handler finishes with ProofEndTip.
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Sphere layout for suffix 10: only the first row stays visible, captioned as the diameter,
    ''' and the port area is reset. This is the only shape handler that does not call ProofEndTip.
    ''' </summary>
    Private Sub TbExtension_Type_RBSphere10_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere10.Click
        If TbExtension_Type_RBSphere10.IsChecked Then
            TbExtension_Lbl1.Content = "Durchmesser"
            ' The second and third captions are set even though both labels are hidden below; a
            ' later cone, cylinder or cube handler overwrites them anyway before showing them.
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"
            ' TbExtension_Add is hidden only here; none of the other shape handlers make it
            ' visible again.
            TbExtension_Add.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            ' Rows two and three are hidden together, so the sphere takes a single value, entered
            ' in TB1_10.
            TbExtension_Lbl2.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl3.Visibility = Windows.Visibility.Hidden
            TbExtension_TB1_10.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_10.Visibility = Windows.Visibility.Hidden
            TbExtension_TB3_10.Visibility = Windows.Visibility.Hidden

            '======= LEitz, Zeiss, etc.
            Lbl_Port1.Content = "Anschluss"
            ' Both port captions are written back to their base wording, whatever text an earlier
            ' step left in them.
            Lbl_Port2.Content = "Anschluss 2"
            ' The second-port label and its four check boxes are hidden as a group, so only the
            ' first port selection is left on screen for a sphere.
            Lbl_Port2.Visibility = Windows.Visibility.Hidden
            ' The check boxes are hidden but not unchecked, so a second-port choice made earlier
            ' keeps its checked state.
            CB_P2Leitz.Visibility = Windows.Visibility.Hidden
            CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
            CB_P2Tesa.Visibility = Windows.Visibility.Hidden
            CB_P2Zeiss.Visibility = Windows.Visibility.Hidden
        End If
    End Sub

    ''' <summary>
    ''' Suffix 11 repeats the suffix 10 handlers line for line but targets the text boxes TB1_11 to
    ''' TB3_11, while sharing the same three labels.
    ''' </summary>
    Private Sub TbExtension_Type_RBCone11_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCone11.Click
        If TbExtension_Type_RBCone11.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' Only suffix 11 text boxes are shown here; the text boxes of the other suffixes keep
            ' whatever visibility their own handlers gave them.
            TbExtension_TB1_11.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_11.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_11.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Cylinder for suffix 11: TB1_11 is hidden and the diameter and length go into TB2_11 and
    ''' TB3_11.
    ''' </summary>
    Private Sub TbExtension_Type_RBCyl11_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCyl11.Click
        If TbExtension_Type_RBCyl11.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_11.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_11.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_11.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Cube for suffix 11: same field pattern as the cylinder, with the captions switched to width
    ''' and height.
    ''' </summary>
    Private Sub TbExtension_Type_RBCube11_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCube11.Click
        If TbExtension_Type_RBCube11.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_11.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_11.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_11.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Sphere for suffix 11: the port resets below are identical for every suffix, because the port
    ''' label and check boxes carry no suffix.
    ''' </summary>
    Private Sub TbExtension_Type_RBSphere11_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere11.Click
        If TbExtension_Type_RBSphere11.IsChecked Then
            TbExtension_Lbl1.Content = "Durchmesser"
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"
            TbExtension_Add.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl3.Visibility = Windows.Visibility.Hidden
            ' Only TB1_11 remains visible, so a sphere on this suffix has exactly one value to
            ' enter.
            TbExtension_TB1_11.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_11.Visibility = Windows.Visibility.Hidden
            TbExtension_TB3_11.Visibility = Windows.Visibility.Hidden

            '======= LEitz, Zeiss, etc.
            Lbl_Port1.Content = "Anschluss"
            Lbl_Port2.Content = "Anschluss 2"
            Lbl_Port2.Visibility = Windows.Visibility.Hidden
            ' Hiding is repeated per suffix even if another suffix's sphere handler already did
            ' it, so the result does not depend on click order.
            CB_P2Leitz.Visibility = Windows.Visibility.Hidden
            CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
            CB_P2Tesa.Visibility = Windows.Visibility.Hidden
            CB_P2Zeiss.Visibility = Windows.Visibility.Hidden
        End If
    End Sub

    ''' <summary>
    ''' Suffix 12 handlers match those of suffix 10, using TB1_12 to TB3_12; a change to one
    ''' suffix's shape logic has to be copied into every other suffix to keep them alike.
    ''' </summary>
    Private Sub TbExtension_Type_RBCone12_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCone12.Click
        If TbExtension_Type_RBCone12.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_12.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_12.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_12.Visibility = Windows.Visibility.Visible
            ' Called after the full three-field layout is in place, as in the other cone handlers.
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Cylinder for suffix 12: the first row is hidden and the remaining two rows take the diameter
    ''' and the length.
    ''' </summary>
    Private Sub TbExtension_Type_RBCyl12_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCyl12.Click
        If TbExtension_Type_RBCyl12.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_12.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_12.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_12.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Cube for suffix 12: TB2_12 holds the width and TB3_12 the height.
    ''' </summary>
    Private Sub TbExtension_Type_RBCube12_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCube12.Click
        If TbExtension_Type_RBCube12.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_12.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_12.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_12.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Sphere for suffix 12: besides the single visible field, this hides TbExtension_Add and the
    ''' second-port controls that the other shapes never touch.
    ''' </summary>
    Private Sub TbExtension_Type_RBSphere12_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere12.Click
        If TbExtension_Type_RBSphere12.IsChecked Then
            TbExtension_Lbl1.Content = "Durchmesser"
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"
            TbExtension_Add.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl3.Visibility = Windows.Visibility.Hidden
            ' Example: cone, then sphere on suffix 12 hides TB2_12 and TB3_12 and leaves only
            ' TB1_12 shown under the caption Durchmesser.
            TbExtension_TB1_12.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_12.Visibility = Windows.Visibility.Hidden
            TbExtension_TB3_12.Visibility = Windows.Visibility.Hidden

            '======= LEitz, Zeiss, etc.
            Lbl_Port1.Content = "Anschluss"
            Lbl_Port2.Content = "Anschluss 2"
            Lbl_Port2.Visibility = Windows.Visibility.Hidden
            CB_P2Leitz.Visibility = Windows.Visibility.Hidden
            CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
            CB_P2Tesa.Visibility = Windows.Visibility.Hidden
            CB_P2Zeiss.Visibility = Windows.Visibility.Hidden
        End If
    End Sub

    ''' <summary>
    ''' Suffix 13 cone: all three labels and TB1_13 to TB3_13 are made visible, undoing any hiding
    ''' left by a cylinder, cube or sphere on the same labels.
    ''' </summary>
    Private Sub TbExtension_Type_RBCone13_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCone13.Click
        If TbExtension_Type_RBCone13.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_13.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_13.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_13.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Cylinder for suffix 13 hides Lbl1 and TB1_13 with Hidden, so the layout grid keeps the same
    ''' row positions as the cone.
    ''' </summary>
    Private Sub TbExtension_Type_RBCyl13_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCyl13.Click
        If TbExtension_Type_RBCyl13.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_13.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_13.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_13.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Cube for suffix 13 uses the same visibility pattern as the cylinder; only the second and
    ''' third captions differ.
    ''' </summary>
    Private Sub TbExtension_Type_RBCube13_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCube13.Click
        If TbExtension_Type_RBCube13.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_13.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_13.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_13.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Sphere for suffix 13: single diameter field plus the shared port reset, and no ProofEndTip
    ''' call.
    ''' </summary>
    Private Sub TbExtension_Type_RBSphere13_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere13.Click
        If TbExtension_Type_RBSphere13.IsChecked Then
            TbExtension_Lbl1.Content = "Durchmesser"
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"
            TbExtension_Add.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl3.Visibility = Windows.Visibility.Hidden
            ' TB1_13 is made visible explicitly because a preceding cylinder or cube handler on
            ' this suffix would have hidden it.
            TbExtension_TB1_13.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_13.Visibility = Windows.Visibility.Hidden
            TbExtension_TB3_13.Visibility = Windows.Visibility.Hidden

            '======= LEitz, Zeiss, etc.
            Lbl_Port1.Content = "Anschluss"
            Lbl_Port2.Content = "Anschluss 2"
            Lbl_Port2.Visibility = Windows.Visibility.Hidden
            CB_P2Leitz.Visibility = Windows.Visibility.Hidden
            CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
            CB_P2Tesa.Visibility = Windows.Visibility.Hidden
            CB_P2Zeiss.Visibility = Windows.Visibility.Hidden
        End If
    End Sub

    ''' <summary>
    ''' Suffix 14 cone: same three captions and full visibility as the other cone handlers, applied
    ''' to TB1_14 to TB3_14.
    ''' </summary>
    Private Sub TbExtension_Type_RBCone14_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCone14.Click
        If TbExtension_Type_RBCone14.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_14.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_14.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_14.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Cylinder for suffix 14: two visible rows, diameter then length; TB1_14 keeps its text while
    ''' hidden.
    ''' </summary>
    Private Sub TbExtension_Type_RBCyl14_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCyl14.Click
        If TbExtension_Type_RBCyl14.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_14.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_14.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_14.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Cube for suffix 14: width and height in the second and third rows, the first row hidden.
    ''' </summary>
    Private Sub TbExtension_Type_RBCube14_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCube14.Click
        If TbExtension_Type_RBCube14.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_14.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_14.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_14.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Sphere for suffix 14: rows two and three plus TbExtension_Add are hidden, and the port
    ''' controls are brought back to the single-port state.
    ''' </summary>
    Private Sub TbExtension_Type_RBSphere14_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere14.Click
        If TbExtension_Type_RBSphere14.IsChecked Then
            TbExtension_Lbl1.Content = "Durchmesser"
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"
            TbExtension_Add.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl3.Visibility = Windows.Visibility.Hidden
            TbExtension_TB1_14.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_14.Visibility = Windows.Visibility.Hidden
            TbExtension_TB3_14.Visibility = Windows.Visibility.Hidden

            '======= LEitz, Zeiss, etc.
            Lbl_Port1.Content = "Anschluss"
            ' The second port caption is reset even though its label is hidden right after, so it
            ' shows the base wording if some other code reveals it again.
            Lbl_Port2.Content = "Anschluss 2"
            Lbl_Port2.Visibility = Windows.Visibility.Hidden
            CB_P2Leitz.Visibility = Windows.Visibility.Hidden
            CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
            CB_P2Tesa.Visibility = Windows.Visibility.Hidden
            CB_P2Zeiss.Visibility = Windows.Visibility.Hidden
        End If
    End Sub

    ''' <summary>
    ''' Suffix 15 cone: every row visible, captions for the upper diameter, lower diameter and
    ''' length.
    ''' </summary>
    Private Sub TbExtension_Type_RBCone15_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCone15.Click
        If TbExtension_Type_RBCone15.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_15.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_15.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_15.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Cylinder for suffix 15: TB1_15 hidden, TB2_15 and TB3_15 shown for the diameter and length.
    ''' </summary>
    Private Sub TbExtension_Type_RBCyl15_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCyl15.Click
        If TbExtension_Type_RBCyl15.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_15.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_15.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_15.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Cube for suffix 15: the captions Breite and Höhe replace diameter and length on the same two
    ''' rows.
    ''' </summary>
    Private Sub TbExtension_Type_RBCube15_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCube15.Click
        If TbExtension_Type_RBCube15.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_15.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_15.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_15.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Sphere for suffix 15: one visible field, TB1_15, and the shared port reset.
    ''' </summary>
    Private Sub TbExtension_Type_RBSphere15_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere15.Click
        If TbExtension_Type_RBSphere15.IsChecked Then
            TbExtension_Lbl1.Content = "Durchmesser"
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"
            TbExtension_Add.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl3.Visibility = Windows.Visibility.Hidden
            TbExtension_TB1_15.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_15.Visibility = Windows.Visibility.Hidden
            TbExtension_TB3_15.Visibility = Windows.Visibility.Hidden

            '======= LEitz, Zeiss, etc.
            Lbl_Port1.Content = "Anschluss"
            Lbl_Port2.Content = "Anschluss 2"
            Lbl_Port2.Visibility = Windows.Visibility.Hidden
            ' The four check boxes are hidden one by one because no shared container hides them
            ' together here.
            CB_P2Leitz.Visibility = Windows.Visibility.Hidden
            CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
            CB_P2Tesa.Visibility = Windows.Visibility.Hidden
            CB_P2Zeiss.Visibility = Windows.Visibility.Hidden
        End If
    End Sub

    ''' <summary>
    ''' Suffix 16 cone, the last suffix handled here: all three rows shown for TB1_16 to TB3_16,
    ''' then ProofEndTip.
    ''' </summary>
    Private Sub TbExtension_Type_RBCone16_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCone16.Click
        If TbExtension_Type_RBCone16.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_16.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_16.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_16.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Cylinder for suffix 16: first row hidden, diameter and length entered in TB2_16 and TB3_16.
    ''' </summary>
    Private Sub TbExtension_Type_RBCyl16_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCyl16.Click
        If TbExtension_Type_RBCyl16.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_16.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_16.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_16.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Cube for suffix 16: the same two visible rows as the cylinder, captioned width and height.
    ''' </summary>
    Private Sub TbExtension_Type_RBCube16_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCube16.Click
        If TbExtension_Type_RBCube16.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_16.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_16.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_16.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Sphere for suffix 16: only the diameter row stays visible, TbExtension_Add is hidden and the
    ''' port area is limited to the first port.
    ''' </summary>
    Private Sub TbExtension_Type_RBSphere16_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere16.Click
        If TbExtension_Type_RBSphere16.IsChecked Then
            TbExtension_Lbl1.Content = "Durchmesser"
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"
            TbExtension_Add.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl3.Visibility = Windows.Visibility.Hidden
            ' As with every sphere handler, TB1 is shown explicitly so the single value can be
            ' entered even after a cylinder or cube had hidden it.
            TbExtension_TB1_16.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_16.Visibility = Windows.Visibility.Hidden
            TbExtension_TB3_16.Visibility = Windows.Visibility.Hidden

            '======= LEitz, Zeiss, etc.
            Lbl_Port1.Content = "Anschluss"
            Lbl_Port2.Content = "Anschluss 2"
            ' After this, the second-port label and all four of its check boxes are hidden,
            ' whichever shape was chosen before.
            Lbl_Port2.Visibility = Windows.Visibility.Hidden
            CB_P2Leitz.Visibility = Windows.Visibility.Hidden
            CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
            CB_P2Tesa.Visibility = Windows.Visibility.Hidden
            CB_P2Zeiss.Visibility = Windows.Visibility.Hidden
        End If
    End Sub

#End Region 'TbExtension

End Class
