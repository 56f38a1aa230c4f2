' Switches the extension input area between four shapes (cone, cylinder, cube, sphere) for each
' index from 17 to 23, with one Click handler per radio button. All handlers write to the same
' three shared captions, TbExtension_Lbl1 to Lbl3. Each handler shows or hides only the three text
' boxes that carry its own index suffix. Cone shows all three fields, cylinder and cube hide the
' first one, and sphere shows only the first. Cone, cylinder and cube call ProofEndTip last;
' sphere skips that call and instead collapses the add control and the second port row.
Partial Public Class ComponentData
    Inherits System.Windows.Window

#Region "Auswahl Extension"
    'Cone (17)
    Private Sub TbExtension_Type_RBCone17_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCone17.Click
        ' IsChecked is a nullable Boolean, so comparing it with True gives True only for a checked
        ' button. False and an indeterminate Nothing both skip the block. Click also fires when
        ' the user clicks a button that is already selected, and then the same layout is simply
        ' applied again.
        If TbExtension_Type_RBCone17.IsChecked = True Then
            ' These captions are shared by every index from 17 to 23, so the last shape picked on
            ' any index decides what the three labels read.
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"

            ' Cone is the only shape that uses all three fields: top diameter, bottom diameter and
            ' length. Captions and text boxes are switched in matching pairs, so each shown
            ' caption has a shown input.
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' Only the text boxes suffixed 17 change here; the boxes for indices 18 to 23 keep
            ' whatever visibility they had before.
            TbExtension_TB1_17.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_17.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_17.Visibility = Windows.Visibility.Visible

            ' Runs only after every caption and visibility above has been assigned, so it sees the
            ' finished cone state for this index.
            ProofEndTip()
        End If
    End Sub
    'Zylinder (17)
    Private Sub TbExtension_Type_RBCyl17_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCyl17.Click
        ' Same guard as the cone handler: only a True IsChecked applies the cylinder layout.
        If TbExtension_Type_RBCyl17.IsChecked = True Then
            ' The first caption still gets its cone text even though it is collapsed below. This
            ' way its Content does not keep the sphere text "Durchmesser" from an earlier pick.
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"

            ' A cylinder needs only a diameter and a length, so the first caption and box are
            ' collapsed. Collapsed, unlike Hidden, also gives up the element's layout space.
            TbExtension_Lbl1.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_17.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB2_17.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_17.Visibility = Windows.Visibility.Visible

            ' Keeps the same order as the cone: captions first, then visibility, then the
            ' ProofEndTip call.
            ProofEndTip()
        End If
    End Sub
    'Würfel (17)
    Private Sub TbExtension_Type_RBCube17_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCube17.Click
        ' Cube reuses the cylinder's visibility pattern exactly; only the captions differ, with
        ' width and height in the second and third fields.
        If TbExtension_Type_RBCube17.IsChecked = True Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"

            ' Collapsing TB1_17 does not clear it: any value typed there earlier stays in the box
            ' while it is hidden.
            TbExtension_Lbl1.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_17.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB2_17.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_17.Visibility = Windows.Visibility.Visible

            ProofEndTip()
        End If
    End Sub
    'Kugel (17)
    Private Sub TbExtension_Type_RBSphere17_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere17.Click
        ' Sphere is the one shape whose handler does not call ProofEndTip; it rewrites the port
        ' controls instead.
        If TbExtension_Type_RBSphere17.IsChecked = True Then
            ' A sphere shows only the diameter caption; the height and offset texts are assigned
            ' to Lbl2 and Lbl3 but collapsed right after.
            TbExtension_Lbl1.Content = "Durchmesser"
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"

            ' The cone, cylinder and cube handlers in this region do not touch TbExtension_Add.
            ' After a sphere pick it therefore stays collapsed when the user switches to another
            ' shape through these handlers.
            TbExtension_Add.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl3.Visibility = Windows.Visibility.Collapsed
            ' Exactly one input, TB1_17, stays visible, matching the single diameter caption.
            TbExtension_TB1_17.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_17.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB3_17.Visibility = Windows.Visibility.Collapsed

            ' Both port captions are reset to their plain texts. The second port caption and its
            ' four CB_P2 check boxes are then collapsed, leaving only the first port row.
            Lbl_Port1.Content = "Anschluss"
            Lbl_Port2.Content = "Anschluss 2"
            ' As with TbExtension_Add, no cone, cylinder or cube handler here makes Lbl_Port2 or
            ' the CB_P2 boxes visible again.
            Lbl_Port2.Visibility = Windows.Visibility.Collapsed
            CB_P2Leitz.Visibility = Windows.Visibility.Collapsed
            CB_P2Renishaw.Visibility = Windows.Visibility.Collapsed
            CB_P2Tesa.Visibility = Windows.Visibility.Collapsed
            CB_P2Zeiss.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub
    'Cone (18)
    Private Sub TbExtension_Type_RBCone18_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCone18.Click
        ' Same logic as the index 17 cone handler; only the TB*_18 text boxes are toggled.
        If TbExtension_Type_RBCone18.IsChecked = True Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"

            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' Shows TB1_18 to TB3_18 and leaves the TB*_17 boxes and every other index as they
            ' were.
            TbExtension_TB1_18.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_18.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_18.Visibility = Windows.Visibility.Visible

            ' Called last, after the index 18 boxes are visible.
            ProofEndTip()
        End If
    End Sub
    'Zylinder (18)
    Private Sub TbExtension_Type_RBCyl18_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCyl18.Click
        ' Cylinder for index 18: the guard and caption texts match index 17 exactly.
        If TbExtension_Type_RBCyl18.IsChecked = True Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"

            ' Hides the first shared caption for every index, because Lbl1 is not tied to the
            ' suffix 18.
            TbExtension_Lbl1.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_18.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB2_18.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_18.Visibility = Windows.Visibility.Visible

            ProofEndTip()
        End If
    End Sub
    'Würfel (18)
    Private Sub TbExtension_Type_RBCube18_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCube18.Click
        ' Example: sphere on 18 followed by cube on 18 leaves Lbl1 collapsed reading "Oberer
        ' Durchmesser", Lbl2 reading "Breite", Lbl3 reading "Höhe", TB1_18 collapsed, TB2_18 and
        ' TB3_18 visible, and TbExtension_Add still collapsed.
        If TbExtension_Type_RBCube18.IsChecked = True Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"

            TbExtension_Lbl1.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' The cube keeps the cylinder's two-field layout, with the first field collapsed.
            TbExtension_TB1_18.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB2_18.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_18.Visibility = Windows.Visibility.Visible

            ProofEndTip()
        End If
    End Sub
    'Kugel (18)
    Private Sub TbExtension_Type_RBSphere18_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere18.Click
        ' Sphere for index 18; the port controls it changes are shared with every other index.
        If TbExtension_Type_RBSphere18.IsChecked = True Then
            TbExtension_Lbl1.Content = "Durchmesser"
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"

            ' The add control is collapsed here just as in the index 17 sphere handler.
            TbExtension_Add.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl3.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB1_18.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_18.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB3_18.Visibility = Windows.Visibility.Collapsed

            ' Even if index 17 had shown the second port row before, picking sphere on 18 hides it
            ' for all indices, since the port controls carry no index suffix.
            Lbl_Port1.Content = "Anschluss"
            Lbl_Port2.Content = "Anschluss 2"
            Lbl_Port2.Visibility = Windows.Visibility.Collapsed
            CB_P2Leitz.Visibility = Windows.Visibility.Collapsed
            CB_P2Renishaw.Visibility = Windows.Visibility.Collapsed
            CB_P2Tesa.Visibility = Windows.Visibility.Collapsed
            CB_P2Zeiss.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub
    'Cone (19)
    Private Sub TbExtension_Type_RBCone19_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCone19.Click
        ' Cone for index 19, toggling the TB*_19 boxes.
        If TbExtension_Type_RBCone19.IsChecked = True Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"

            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' All three index 19 inputs become visible together with all three captions.
            TbExtension_TB1_19.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_19.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_19.Visibility = Windows.Visibility.Visible

            ' Runs after the index 19 visibility assignments.
            ProofEndTip()
        End If
    End Sub
    'Zylinder (19)
    Private Sub TbExtension_Type_RBCyl19_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCyl19.Click
        ' Cylinder for index 19; the texts are identical to the other cylinder handlers.
        If TbExtension_Type_RBCyl19.IsChecked = True Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"

            ' Example: cone on 19 followed by cylinder on 20 collapses the shared Lbl1, while
            ' TB1_19, which this handler does not touch, stays visible.
            TbExtension_Lbl1.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_19.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB2_19.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_19.Visibility = Windows.Visibility.Visible

            ProofEndTip()
        End If
    End Sub
    'Würfel (19)
    Private Sub TbExtension_Type_RBCube19_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCube19.Click
        ' Cube for index 19: width and height go into the second and third captions.
        If TbExtension_Type_RBCube19.IsChecked = True Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"

            TbExtension_Lbl1.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' Only TB1_19 is collapsed; the other indices keep their state.
            TbExtension_TB1_19.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB2_19.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_19.Visibility = Windows.Visibility.Visible

            ProofEndTip()
        End If
    End Sub
    'Kugel (19)
    Private Sub TbExtension_Type_RBSphere19_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere19.Click
        ' Sphere for index 19; this handler does not call ProofEndTip.
        If TbExtension_Type_RBSphere19.IsChecked = True Then
            TbExtension_Lbl1.Content = "Durchmesser"
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"

            ' Collapses the add control and keeps only the first caption and TB1_19 visible.
            TbExtension_Add.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl3.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB1_19.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_19.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB3_19.Visibility = Windows.Visibility.Collapsed

            ' Resets both port captions and hides the second port row, the same as the other
            ' sphere handlers.
            Lbl_Port1.Content = "Anschluss"
            Lbl_Port2.Content = "Anschluss 2"
            Lbl_Port2.Visibility = Windows.Visibility.Collapsed
            CB_P2Leitz.Visibility = Windows.Visibility.Collapsed
            CB_P2Renishaw.Visibility = Windows.Visibility.Collapsed
            CB_P2Tesa.Visibility = Windows.Visibility.Collapsed
            CB_P2Zeiss.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub
    'Cone (20)
    Private Sub TbExtension_Type_RBCone20_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCone20.Click
        ' Cone for index 20, toggling the TB*_20 boxes.
        If TbExtension_Type_RBCone20.IsChecked = True Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"

            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' All three index 20 inputs become visible.
            TbExtension_TB1_20.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_20.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_20.Visibility = Windows.Visibility.Visible

            ProofEndTip()
        End If
    End Sub
    'Zylinder (20)
    Private Sub TbExtension_Type_RBCyl20_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCyl20.Click
        ' Cylinder for index 20, with a diameter and a length.
        If TbExtension_Type_RBCyl20.IsChecked = True Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"

            ' The first caption and TB1_20 are collapsed, so they also give up their layout space.
            TbExtension_Lbl1.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_20.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB2_20.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_20.Visibility = Windows.Visibility.Visible

            ProofEndTip()
        End If
    End Sub
    'Würfel (20)
    Private Sub TbExtension_Type_RBCube20_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCube20.Click
        ' Cube for index 20, using the same visibility pattern as the cylinder.
        If TbExtension_Type_RBCube20.IsChecked = True Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"

            TbExtension_Lbl1.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' TB1_20 is hidden without clearing its text.
            TbExtension_TB1_20.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB2_20.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_20.Visibility = Windows.Visibility.Visible

            ProofEndTip()
        End If
    End Sub
    'Kugel (20)
    Private Sub TbExtension_Type_RBSphere20_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere20.Click
        ' Sphere for index 20.
        If TbExtension_Type_RBSphere20.IsChecked = True Then
            TbExtension_Lbl1.Content = "Durchmesser"
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"

            ' Only TB1_20 and the diameter caption stay visible; the add control is collapsed.
            TbExtension_Add.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl3.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB1_20.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_20.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB3_20.Visibility = Windows.Visibility.Collapsed

            ' The second port row is hidden for all indices, not just for index 20.
            Lbl_Port1.Content = "Anschluss"
            Lbl_Port2.Content = "Anschluss 2"
            Lbl_Port2.Visibility = Windows.Visibility.Collapsed
            CB_P2Leitz.Visibility = Windows.Visibility.Collapsed
            CB_P2Renishaw.Visibility = Windows.Visibility.Collapsed
            CB_P2Tesa.Visibility = Windows.Visibility.Collapsed
            CB_P2Zeiss.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub
    'Cone (21)
    Private Sub TbExtension_Type_RBCone21_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCone21.Click
        ' Cone for index 21, toggling the TB*_21 boxes.
        If TbExtension_Type_RBCone21.IsChecked = True Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"

            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' Shows all three index 21 inputs.
            TbExtension_TB1_21.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_21.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_21.Visibility = Windows.Visibility.Visible

            ProofEndTip()
        End If
    End Sub
    'Zylinder (21)
    Private Sub TbExtension_Type_RBCyl21_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCyl21.Click
        ' Cylinder for index 21.
        If TbExtension_Type_RBCyl21.IsChecked = True Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"

            ' Collapses the first caption and TB1_21.
            TbExtension_Lbl1.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_21.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB2_21.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_21.Visibility = Windows.Visibility.Visible

            ProofEndTip()
        End If
    End Sub
    'Würfel (21)
    Private Sub TbExtension_Type_RBCube21_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCube21.Click
        ' Cube for index 21, with width and height captions.
        If TbExtension_Type_RBCube21.IsChecked = True Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"

            TbExtension_Lbl1.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' TB1_21 is collapsed; TB2_21 and TB3_21 are shown.
            TbExtension_TB1_21.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB2_21.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_21.Visibility = Windows.Visibility.Visible

            ProofEndTip()
        End If
    End Sub
    'Kugel (21)
    Private Sub TbExtension_Type_RBSphere21_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere21.Click
        ' Sphere for index 21; no ProofEndTip call follows.
        If TbExtension_Type_RBSphere21.IsChecked = True Then
            TbExtension_Lbl1.Content = "Durchmesser"
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"

            ' The add control is collapsed and only the diameter field is kept.
            TbExtension_Add.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl3.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB1_21.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_21.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB3_21.Visibility = Windows.Visibility.Collapsed

            ' The port captions are reset and the second port row is collapsed.
            Lbl_Port1.Content = "Anschluss"
            Lbl_Port2.Content = "Anschluss 2"
            Lbl_Port2.Visibility = Windows.Visibility.Collapsed
            CB_P2Leitz.Visibility = Windows.Visibility.Collapsed
            CB_P2Renishaw.Visibility = Windows.Visibility.Collapsed
            CB_P2Tesa.Visibility = Windows.Visibility.Collapsed
            CB_P2Zeiss.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub
    'Cone (22)
    Private Sub TbExtension_Type_RBCone22_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCone22.Click
        ' Cone for index 22, toggling the TB*_22 boxes.
        If TbExtension_Type_RBCone22.IsChecked = True Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"

            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' Shows all three index 22 inputs.
            TbExtension_TB1_22.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_22.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_22.Visibility = Windows.Visibility.Visible

            ProofEndTip()
        End If
    End Sub
    'Zylinder (22)
    Private Sub TbExtension_Type_RBCyl22_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCyl22.Click
        ' Cylinder for index 22.
        If TbExtension_Type_RBCyl22.IsChecked = True Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"

            TbExtension_Lbl1.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' TB1_22 is collapsed while its text is kept.
            TbExtension_TB1_22.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB2_22.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_22.Visibility = Windows.Visibility.Visible

            ProofEndTip()
        End If
    End Sub
    'Würfel (22)
    Private Sub TbExtension_Type_RBCube22_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCube22.Click
        ' Cube for index 22.
        If TbExtension_Type_RBCube22.IsChecked = True Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"

            TbExtension_Lbl1.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' Same two-field pattern as the cylinder.
            TbExtension_TB1_22.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB2_22.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_22.Visibility = Windows.Visibility.Visible

            ProofEndTip()
        End If
    End Sub
    'Kugel (22)
    Private Sub TbExtension_Type_RBSphere22_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere22.Click
        ' Sphere for index 22.
        If TbExtension_Type_RBSphere22.IsChecked = True Then
            TbExtension_Lbl1.Content = "Durchmesser"
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"

            ' The add control is collapsed and only the first caption stays shown.
            TbExtension_Add.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl3.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB1_22.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_22.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB3_22.Visibility = Windows.Visibility.Collapsed

            ' The port captions are reset and the second port row is hidden.
            Lbl_Port1.Content = "Anschluss"
            Lbl_Port2.Content = "Anschluss 2"
            Lbl_Port2.Visibility = Windows.Visibility.Collapsed
            CB_P2Leitz.Visibility = Windows.Visibility.Collapsed
            CB_P2Renishaw.Visibility = Windows.Visibility.Collapsed
            CB_P2Tesa.Visibility = Windows.Visibility.Collapsed
            CB_P2Zeiss.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub
    'Cone (23)
    Private Sub TbExtension_Type_RBCone23_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCone23.Click
        ' Cone for index 23, the last index this group of handlers covers.
        If TbExtension_Type_RBCone23.IsChecked = True Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"

            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' Shows TB1_23 to TB3_23.
            TbExtension_TB1_23.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_23.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_23.Visibility = Windows.Visibility.Visible

            ProofEndTip()
        End If
    End Sub
    'Zylinder (23)
    Private Sub TbExtension_Type_RBCyl23_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCyl23.Click
        ' Cylinder for index 23.
        If TbExtension_Type_RBCyl23.IsChecked = True Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"

            TbExtension_Lbl1.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' Collapses TB1_23 only.
            TbExtension_TB1_23.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB2_23.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_23.Visibility = Windows.Visibility.Visible

            ProofEndTip()
        End If
    End Sub
    'Würfel (23)
    Private Sub TbExtension_Type_RBCube23_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCube23.Click
        ' Cube for index 23.
        If TbExtension_Type_RBCube23.IsChecked = True Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"

            TbExtension_Lbl1.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' TB1_23 is hidden while TB2_23 and TB3_23 are shown.
            TbExtension_TB1_23.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB2_23.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_23.Visibility = Windows.Visibility.Visible

            ProofEndTip()
        End If
    End Sub
    'Kugel (23)
    Private Sub TbExtension_Type_RBSphere23_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere23.Click
        ' Sphere for index 23; it follows the same steps as the other sphere handlers.
        If TbExtension_Type_RBSphere23.IsChecked = True Then
            TbExtension_Lbl1.Content = "Durchmesser"
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"

            ' Collapses the add control, keeping only the diameter caption and TB1_23.
            TbExtension_Add.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Collapsed
            TbExtension_Lbl3.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB1_23.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_23.Visibility = Windows.Visibility.Collapsed
            TbExtension_TB3_23.Visibility = Windows.Visibility.Collapsed

            ' The port captions are reset, then the second port row and its four check boxes are
            ' collapsed.
            Lbl_Port1.Content = "Anschluss"
            Lbl_Port2.Content = "Anschluss 2"
            Lbl_Port2.Visibility = Windows.Visibility.Collapsed
            CB_P2Leitz.Visibility = Windows.Visibility.Collapsed
            CB_P2Renishaw.Visibility = Windows.Visibility.Collapsed
            CB_P2Tesa.Visibility = Windows.Visibility.Collapsed
            CB_P2Zeiss.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub
#End Region
End Class
