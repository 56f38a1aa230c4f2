' Switches the extension input area of this window between four shapes (cone, cylinder, cube,
' sphere) for each extension slot numbered 3 through 9, with one Click handler per shape radio
' button per slot. All slots share the three caption labels TbExtension_Lbl1 to TbExtension_Lbl3,
' but each slot has its own three text boxes, TbExtension_TB1_n to TbExtension_TB3_n. A handler
' therefore rewrites the shared captions and shows or hides only its own slot's boxes. The cone,
' cylinder and cube handlers end by calling ProofEndTip. The sphere handlers instead hide
' TbExtension_Add and reset the port captions and second-port controls.
Imports System
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Resources

Partial Public Class ComponentData
    Inherits Window
#Region "Extension"
    ''' <summary>
    ''' Cone in slot 3: a cone takes three measures, upper diameter, lower diameter and length, so
    ''' all three shared captions and all three slot-3 boxes are made visible. Boxes of the other
    ''' slots keep whatever visibility they had.
    ''' </summary>
    Private Sub TbExtension_Type_RBCone3_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCone3.Click
        ' IsChecked is a nullable Boolean, and in this If a value of Nothing or False skips the
        ' whole body. Only a True state rewrites the layout.
        If TbExtension_Type_RBCone3.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            ' Visible is set explicitly on every label because an earlier cylinder, cube or sphere
            ' click may have hidden some of them.
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_3.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_3.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_3.Visibility = Windows.Visibility.Visible
            ' ProofEndTip is called only after the captions and boxes already match the cone
            ' layout. The sphere handlers never call it.
            ProofEndTip()
        End If
    End Sub
    ''' <summary>
    ''' Cylinder in slot 3: only a diameter and a length are entered, so the first caption and TB1_3
    ''' are hidden while boxes two and three stay visible. Example: after a cone click shows all
    ''' three boxes, this click leaves TB2_3 under the diameter caption and TB3_3 under the length
    ''' caption.
    ''' </summary>
    Private Sub TbExtension_Type_RBCyl3_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCyl3.Click
        If TbExtension_Type_RBCyl3.IsChecked Then
            ' The first caption still receives the upper-diameter text although the next lines
            ' hide it. The text is therefore already in place if a later handler only changes
            ' visibility.
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            ' Hidden, unlike Collapsed, keeps the control's layout space, so the remaining
            ' captions and boxes stay in their positions.
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_3.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_3.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_3.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub
    ''' <summary>
    ''' Cube in slot 3: width and height replace diameter and length on captions two and three. As
    ''' with the cylinder, the first caption and TB1_3 are hidden.
    ''' </summary>
    Private Sub TbExtension_Type_RBCube3_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCube3.Click
        If TbExtension_Type_RBCube3.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            ' Only the caption texts differ from the cylinder handler; the visibility pattern is
            ' the same, with the first hidden and the second and third visible.
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_3.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_3.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_3.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub
    ''' <summary>
    ''' Sphere in slot 3 reverses the cylinder and cube pattern: only the first caption (diameter)
    ''' and TB1_3 stay visible, and the other captions and boxes are hidden. It also changes
    ''' controls outside the slot and does not call ProofEndTip.
    ''' </summary>
    Private Sub TbExtension_Type_RBSphere3_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere3.Click
        If TbExtension_Type_RBSphere3.IsChecked Then
            TbExtension_Lbl1.Content = "Durchmesser"
            ' Captions two and three receive height and offset texts, but both labels are hidden a
            ' few lines below, so these texts are not on screen after this handler.
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"
            ' TbExtension_Add is hidden here. None of the cone, cylinder or cube handlers in this
            ' region set it back to Visible.
            TbExtension_Add.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl3.Visibility = Windows.Visibility.Hidden
            TbExtension_TB1_3.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_3.Visibility = Windows.Visibility.Hidden
            TbExtension_TB3_3.Visibility = Windows.Visibility.Hidden
            ' The port captions are reset: the first gets the plain connection text, and the
            ' second gets a numbered text but is then hidden together with the four CB_P2 check
            ' boxes of the second connection.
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
    ''' Cone in slot 4: same shared-caption texts as the slot-3 cone, but the visibility changes go
    ''' to the TB1_4 to TB3_4 boxes.
    ''' </summary>
    Private Sub TbExtension_Type_RBCone4_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCone4.Click
        If TbExtension_Type_RBCone4.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' All three slot-4 boxes are shown because a cone needs both diameters plus the
            ' length.
            TbExtension_TB1_4.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_4.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_4.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub
    ''' <summary>
    ''' Cylinder in slot 4: the first caption and TB1_4 are hidden, leaving the diameter and length
    ''' boxes TB2_4 and TB3_4. The slot-3 boxes are not touched, so each slot keeps its own box
    ''' visibility.
    ''' </summary>
    Private Sub TbExtension_Type_RBCyl4_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCyl4.Click
        If TbExtension_Type_RBCyl4.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' Only the slot-4 first box is hidden. The same-numbered boxes of other slots remain
            ' as their own handlers left them.
            TbExtension_TB1_4.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_4.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_4.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub
    ''' <summary>
    ''' Cube in slot 4: width and height captions on the second and third rows, with the first
    ''' caption and TB1_4 hidden, followed by ProofEndTip.
    ''' </summary>
    Private Sub TbExtension_Type_RBCube4_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCube4.Click
        If TbExtension_Type_RBCube4.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_4.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_4.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_4.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub
    ''' <summary>
    ''' Sphere in slot 4: only the diameter caption and TB1_4 remain visible. TbExtension_Add, the
    ''' second port caption and the four second-port check boxes are hidden as in every sphere
    ''' handler.
    ''' </summary>
    Private Sub TbExtension_Type_RBSphere4_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere4.Click
        If TbExtension_Type_RBSphere4.IsChecked Then
            TbExtension_Lbl1.Content = "Durchmesser"
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"
            ' TbExtension_Add is one shared control, so hiding it from slot 4 hides it for every
            ' slot.
            TbExtension_Add.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl3.Visibility = Windows.Visibility.Hidden
            TbExtension_TB1_4.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_4.Visibility = Windows.Visibility.Hidden
            TbExtension_TB3_4.Visibility = Windows.Visibility.Hidden
            Lbl_Port1.Content = "Anschluss"
            Lbl_Port2.Content = "Anschluss 2"
            ' Lbl_Port2 and the CB_P2 check boxes are shared as well, so a sphere in any slot 3 to
            ' 9 hides them.
            Lbl_Port2.Visibility = Windows.Visibility.Hidden
            CB_P2Leitz.Visibility = Windows.Visibility.Hidden
            CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
            CB_P2Tesa.Visibility = Windows.Visibility.Hidden
            CB_P2Zeiss.Visibility = Windows.Visibility.Hidden
        End If
    End Sub
    ''' <summary>
    ''' Cone in slot 5: the shared captions read upper diameter, lower diameter and length, and all
    ''' three are made visible along with TB1_5, TB2_5 and TB3_5.
    ''' </summary>
    Private Sub TbExtension_Type_RBCone5_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCone5.Click
        If TbExtension_Type_RBCone5.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' All three slot-5 boxes are shown so that each cone measure has an input.
            TbExtension_TB1_5.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_5.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_5.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub
    ''' <summary>
    ''' Cylinder in slot 5: upper-diameter caption and TB1_5 are hidden, and TB2_5 and TB3_5 take
    ''' the diameter and length. ProofEndTip runs once the layout is set.
    ''' </summary>
    Private Sub TbExtension_Type_RBCyl5_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCyl5.Click
        If TbExtension_Type_RBCyl5.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_5.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_5.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_5.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub
    ''' <summary>
    ''' Cube in slot 5: captions two and three become width and height, and the first caption and
    ''' TB1_5 are hidden before ProofEndTip is called.
    ''' </summary>
    Private Sub TbExtension_Type_RBCube5_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCube5.Click
        If TbExtension_Type_RBCube5.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_5.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_5.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_5.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub
    ''' <summary>
    ''' Sphere in slot 5: a sphere needs only a diameter, so TB1_5 stays visible and TB2_5 and TB3_5
    ''' are hidden. This handler also resets the shared port captions and hides the second-port
    ''' controls.
    ''' </summary>
    Private Sub TbExtension_Type_RBSphere5_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere5.Click
        If TbExtension_Type_RBSphere5.IsChecked Then
            TbExtension_Lbl1.Content = "Durchmesser"
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"
            TbExtension_Add.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl3.Visibility = Windows.Visibility.Hidden
            TbExtension_TB1_5.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_5.Visibility = Windows.Visibility.Hidden
            TbExtension_TB3_5.Visibility = Windows.Visibility.Hidden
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
    ''' Cone in slot 6: shows every shared caption and the three slot-6 boxes, then calls
    ''' ProofEndTip.
    ''' </summary>
    Private Sub TbExtension_Type_RBCone6_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCone6.Click
        If TbExtension_Type_RBCone6.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_6.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_6.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_6.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub
    ''' <summary>
    ''' Cylinder in slot 6: example trace: the first caption and TB1_6 are hidden, and TB2_6 and
    ''' TB3_6 are shown under the diameter and length captions, then ProofEndTip runs.
    ''' </summary>
    Private Sub TbExtension_Type_RBCyl6_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCyl6.Click
        If TbExtension_Type_RBCyl6.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_6.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_6.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_6.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub
    ''' <summary>
    ''' Cube in slot 6: same hidden first row as the cylinder, with width and height as the second
    ''' and third captions for TB2_6 and TB3_6.
    ''' </summary>
    Private Sub TbExtension_Type_RBCube6_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCube6.Click
        If TbExtension_Type_RBCube6.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_6.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_6.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_6.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub
    ''' <summary>
    ''' Sphere in slot 6: shows only the diameter caption and TB1_6. It hides TbExtension_Add and
    ''' the second-port controls and relabels both port captions, with no call to ProofEndTip.
    ''' </summary>
    Private Sub TbExtension_Type_RBSphere6_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere6.Click
        If TbExtension_Type_RBSphere6.IsChecked Then
            TbExtension_Lbl1.Content = "Durchmesser"
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"
            TbExtension_Add.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl3.Visibility = Windows.Visibility.Hidden
            ' TB1_6 is the only slot-6 input left visible, because the sphere layout needs just
            ' one measure.
            TbExtension_TB1_6.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_6.Visibility = Windows.Visibility.Hidden
            TbExtension_TB3_6.Visibility = Windows.Visibility.Hidden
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
    ''' Cone in slot 7: makes the three shared captions and TB1_7 to TB3_7 visible, since a cone is
    ''' described by two diameters and a length.
    ''' </summary>
    Private Sub TbExtension_Type_RBCone7_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCone7.Click
        If TbExtension_Type_RBCone7.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_7.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_7.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_7.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub
    ''' <summary>
    ''' Cylinder in slot 7: hides the first caption and TB1_7 and keeps TB2_7 and TB3_7 for diameter
    ''' and length. The shared captions change for all slots at once.
    ''' </summary>
    Private Sub TbExtension_Type_RBCyl7_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCyl7.Click
        If TbExtension_Type_RBCyl7.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            ' Hiding TB1_7 does not clear its text. Only visibility changes here.
            TbExtension_TB1_7.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_7.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_7.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub
    ''' <summary>
    ''' Cube in slot 7: width and height captions replace diameter and length on rows two and three,
    ''' and the first row is hidden as for the cylinder.
    ''' </summary>
    Private Sub TbExtension_Type_RBCube7_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCube7.Click
        If TbExtension_Type_RBCube7.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_7.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_7.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_7.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub
    ''' <summary>
    ''' Sphere in slot 7: keeps the diameter caption and TB1_7 visible and hides the other two rows.
    ''' It also applies the shared sphere changes to TbExtension_Add and the port controls.
    ''' </summary>
    Private Sub TbExtension_Type_RBSphere7_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere7.Click
        If TbExtension_Type_RBSphere7.IsChecked Then
            TbExtension_Lbl1.Content = "Durchmesser"
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"
            TbExtension_Add.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl3.Visibility = Windows.Visibility.Hidden
            TbExtension_TB1_7.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_7.Visibility = Windows.Visibility.Hidden
            TbExtension_TB3_7.Visibility = Windows.Visibility.Hidden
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
    ''' Cone in slot 8: shared captions set to upper diameter, lower diameter and length, with
    ''' TB1_8, TB2_8 and TB3_8 all visible before ProofEndTip runs.
    ''' </summary>
    Private Sub TbExtension_Type_RBCone8_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCone8.Click
        If TbExtension_Type_RBCone8.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_8.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_8.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_8.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub
    ''' <summary>
    ''' Cylinder in slot 8: the first row is hidden and TB2_8 and TB3_8 take the diameter and
    ''' length. ProofEndTip runs only in the checked case.
    ''' </summary>
    Private Sub TbExtension_Type_RBCyl8_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCyl8.Click
        If TbExtension_Type_RBCyl8.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_8.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_8.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_8.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub
    ''' <summary>
    ''' Cube in slot 8: width and height on rows two and three, with the first caption and TB1_8
    ''' hidden, then ProofEndTip.
    ''' </summary>
    Private Sub TbExtension_Type_RBCube8_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCube8.Click
        If TbExtension_Type_RBCube8.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_8.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_8.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_8.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub
    ''' <summary>
    ''' Sphere in slot 8: only the diameter row with TB1_8 stays visible. The port captions are
    ''' reset and the second-port label and check boxes are hidden.
    ''' </summary>
    Private Sub TbExtension_Type_RBSphere8_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere8.Click
        If TbExtension_Type_RBSphere8.IsChecked Then
            TbExtension_Lbl1.Content = "Durchmesser"
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"
            TbExtension_Add.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl3.Visibility = Windows.Visibility.Hidden
            TbExtension_TB1_8.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_8.Visibility = Windows.Visibility.Hidden
            TbExtension_TB3_8.Visibility = Windows.Visibility.Hidden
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
    ''' Cone in slot 9, the highest slot in this region: shows all three shared captions and TB1_9
    ''' to TB3_9, then calls ProofEndTip.
    ''' </summary>
    Private Sub TbExtension_Type_RBCone9_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCone9.Click
        If TbExtension_Type_RBCone9.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_9.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_9.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_9.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub
    ''' <summary>
    ''' Cylinder in slot 9: hides the first caption and TB1_9 and leaves the diameter and length
    ''' rows TB2_9 and TB3_9 visible.
    ''' </summary>
    Private Sub TbExtension_Type_RBCyl9_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCyl9.Click
        If TbExtension_Type_RBCyl9.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_9.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_9.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_9.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub
    ''' <summary>
    ''' Cube in slot 9: the second and third captions read width and height, and the first row is
    ''' hidden as in the cylinder case.
    ''' </summary>
    Private Sub TbExtension_Type_RBCube9_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBCube9.Click
        If TbExtension_Type_RBCube9.IsChecked Then
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"
            TbExtension_Lbl1.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl2.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl3.Visibility = Windows.Visibility.Visible
            TbExtension_TB1_9.Visibility = Windows.Visibility.Hidden
            TbExtension_TB2_9.Visibility = Windows.Visibility.Visible
            TbExtension_TB3_9.Visibility = Windows.Visibility.Visible
            ProofEndTip()
        End If
    End Sub
    ''' <summary>
    ''' Sphere in slot 9: leaves only the diameter caption and TB1_9 visible and hides the height
    ''' and offset rows. Like every sphere handler, it also hides TbExtension_Add and the
    ''' second-port controls.
    ''' </summary>
    Private Sub TbExtension_Type_RBSphere9_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Type_RBSphere9.Click
        If TbExtension_Type_RBSphere9.IsChecked Then
            TbExtension_Lbl1.Content = "Durchmesser"
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"
            TbExtension_Add.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl1.Visibility = Windows.Visibility.Visible
            TbExtension_Lbl2.Visibility = Windows.Visibility.Hidden
            TbExtension_Lbl3.Visibility = Windows.Visibility.Hidden
            TbExtension_TB1_9.Visibility = Windows.Visibility.Visible
            TbExtension_TB2_9.Visibility = Windows.Visibility.Hidden
            TbExtension_TB3_9.Visibility = Windows.Visibility.Hidden
            ' Resetting both port captions here repeats what every other sphere handler does, so
            ' the port area looks the same whichever slot chose a sphere.
            Lbl_Port1.Content = "Anschluss"
            Lbl_Port2.Content = "Anschluss 2"
            Lbl_Port2.Visibility = Windows.Visibility.Hidden
            CB_P2Leitz.Visibility = Windows.Visibility.Hidden
            CB_P2Renishaw.Visibility = Windows.Visibility.Hidden
            CB_P2Tesa.Visibility = Windows.Visibility.Hidden
            CB_P2Zeiss.Visibility = Windows.Visibility.Hidden
        End If
    End Sub
#End Region
End Class
