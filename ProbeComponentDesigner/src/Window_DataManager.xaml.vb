' Keeps the component tab of the data window in step with two groups of radio buttons: the
' numbered component buttons choose which component's panels are visible, and the per-component
' type buttons (cone, cylinder, cube, sphere) relabel and show or hide the value inputs. The three
' labels TbExtension_Lbl1 to Lbl3 are shared by all components, while the text boxes carry the
' component number, such as TB1_2. Because of that sharing, each component handler first replays
' the handler of its checked type button and only then switches the panels, so the labels describe
' the component just selected. Handles clauses bind each method to its control, so renaming a
' control means updating the clause of its handler too.
Imports System.Windows

Partial Public Class ComponentData
    Inherits Window

#Region "TabControl: Komponenten"

    ''' <summary>
    ''' Runs when the component 21 radio button is clicked and makes component 21 the one being
    ''' edited: header text, type setup and panel visibility are all rewritten, so nothing depends
    ''' on which component was shown before.
    ''' </summary>
    Private Sub TbExtension_Part_RB_21_Click(sender As Object, e As RoutedEventArgs) Handles TbExtension_Part_RB_21.Click
        ' IsChecked is a nullable Boolean; comparing with True treats an undetermined value
        ' (Nothing) like unchecked, and the whole update is then skipped.
        If TbExtension_Part_RB_21.IsChecked = True Then

            'Ausgewählte Komponente aktivieren und deaktivieren
            'Namen als Header im Groupboxsteuerelement verwenden
            TbExtension_GB_Part.Header = "Daten Komponente 21"

            'Ausgewählten Modelltypen aktivieren
            If TbExtension_Type_RBCone21.IsChecked = True Then
                ' The type handler is called directly with this handler's sender and e; the type
                ' handlers shown below ignore both and test only their own button, so passing the
                ' component button does no harm. Replaying it is what puts the shared labels back
                ' into the state for component 21.
                TbExtension_Type_RBCone21_Click(sender, e)
            End If
            ' The four checks are separate Ifs, not ElseIf, so if more than one type button were
            ' checked each handler would run and the last one would win. If none is checked, the
            ' shared labels keep what the previous component left in them.
            If TbExtension_Type_RBCyl21.IsChecked = True Then
                TbExtension_Type_RBCyl21_Click(sender, e)
            End If
            If TbExtension_Type_RBCube21.IsChecked = True Then
                TbExtension_Type_RBCube21_Click(sender, e)
            End If
            If TbExtension_Type_RBSphere21.IsChecked = True Then
                TbExtension_Type_RBSphere21_Click(sender, e)
            End If

            'Einzelne steuerelemente aktivieren und deaktivieren
            TbExtension_StckP_Part1.Visibility = Visibility.Hidden
            ' All 24 part panels are set explicitly, so exactly one is visible afterwards no
            ' matter which was visible before. Hidden rather than Collapsed keeps each panel's
            ' layout space, so the window does not resize or shift when the component changes.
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
            TbExtension_StckP_Part20.Visibility = Visibility.Hidden
            ' The only panel left visible; its number has to match the component of this handler,
            ' 21 here, or the header and the shown panel disagree.
            TbExtension_StckP_Part21.Visibility = Visibility.Visible
            TbExtension_StckP_Part22.Visibility = Visibility.Hidden
            TbExtension_StckP_Part23.Visibility = Visibility.Hidden
            TbExtension_StckP_Part24.Visibility = Visibility.Hidden

            'Steuerelemente für die Eingabe der Werte aktivieren und deaktivieren
            TbExtension_StckP_PartData1.Visibility = Visibility.Hidden
            ' The data panels follow the same one-visible rule as the part panels above, with the
            ' same index, so a part panel and its value panel are switched together.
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
            TbExtension_StckP_PartData20.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData21.Visibility = Visibility.Visible
            TbExtension_StckP_PartData22.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData23.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData24.Visibility = Visibility.Hidden

        End If
    End Sub

    ''' <summary>
    ''' Same sequence as for component 21, with every index moved to 22. Example: with the cylinder
    ''' type checked for component 22, the header becomes "Daten Komponente 22", the RBCyl22 handler
    ''' runs, and Part22 and PartData22 end up as the only visible panels while 1 to 21, 23 and 24
    ''' are hidden.
    ''' </summary>
    Private Sub TbExtension_Part_RB_22_Click(sender As Object, e As RoutedEventArgs) Handles TbExtension_Part_RB_22.Click
        If TbExtension_Part_RB_22.IsChecked = True Then

            'Ausgewählte Komponente aktivieren und deaktivieren
            'Namen als Header im Groupboxsteuerelement verwenden
            TbExtension_GB_Part.Header = "Daten Komponente 22"

            'Ausgewählten Modelltypen aktivieren
            If TbExtension_Type_RBCone22.IsChecked = True Then
                ' Type setup runs first and the panels are switched second; both happen before the
                ' window is redrawn, so panel 22 never appears with the labels of another
                ' component.
                TbExtension_Type_RBCone22_Click(sender, e)
            End If
            If TbExtension_Type_RBCyl22.IsChecked = True Then
                TbExtension_Type_RBCyl22_Click(sender, e)
            End If
            If TbExtension_Type_RBCube22.IsChecked = True Then
                TbExtension_Type_RBCube22_Click(sender, e)
            End If
            If TbExtension_Type_RBSphere22.IsChecked = True Then
                TbExtension_Type_RBSphere22_Click(sender, e)
            End If

            'Einzelne steuerelemente aktivieren und deaktivieren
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
            TbExtension_StckP_Part20.Visibility = Visibility.Hidden
            TbExtension_StckP_Part21.Visibility = Visibility.Hidden
            ' Index 22 is the one made visible; keep it in step with the header text and the
            ' replayed type buttons when copying this block.
            TbExtension_StckP_Part22.Visibility = Visibility.Visible
            TbExtension_StckP_Part23.Visibility = Visibility.Hidden
            TbExtension_StckP_Part24.Visibility = Visibility.Hidden

            'Steuerelemente für die Eingabe der Werte aktivieren und deaktivieren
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
            TbExtension_StckP_PartData20.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData21.Visibility = Visibility.Hidden
            ' Value input panel 22 is shown alongside part panel 22.
            TbExtension_StckP_PartData22.Visibility = Visibility.Visible
            TbExtension_StckP_PartData23.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData24.Visibility = Visibility.Hidden

        End If
    End Sub

    ''' <summary>
    ''' Component 23 follows the identical pattern; only the suffix 23 on the header, the type
    ''' buttons and the visible panels changes.
    ''' </summary>
    Private Sub TbExtension_Part_RB_23_Click(sender As Object, e As RoutedEventArgs) Handles TbExtension_Part_RB_23.Click
        If TbExtension_Part_RB_23.IsChecked = True Then

            'Ausgewählte Komponente aktivieren und deaktivieren
            'Namen als Header im Groupboxsteuerelement verwenden
            TbExtension_GB_Part.Header = "Daten Komponente 23"

            'Ausgewählten Modelltypen aktivieren
            If TbExtension_Type_RBCone23.IsChecked = True Then
                ' Runs the cone setup for component 23 when its cone button is the checked type;
                ' the other three types are tested the same way below.
                TbExtension_Type_RBCone23_Click(sender, e)
            End If
            If TbExtension_Type_RBCyl23.IsChecked = True Then
                TbExtension_Type_RBCyl23_Click(sender, e)
            End If
            If TbExtension_Type_RBCube23.IsChecked = True Then
                TbExtension_Type_RBCube23_Click(sender, e)
            End If
            If TbExtension_Type_RBSphere23.IsChecked = True Then
                TbExtension_Type_RBSphere23_Click(sender, e)
            End If

            'Einzelne steuerelemente aktivieren und deaktivieren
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
            TbExtension_StckP_Part20.Visibility = Visibility.Hidden
            TbExtension_StckP_Part21.Visibility = Visibility.Hidden
            TbExtension_StckP_Part22.Visibility = Visibility.Hidden
            ' Part panel 23 is the single visible one after this block.
            TbExtension_StckP_Part23.Visibility = Visibility.Visible
            TbExtension_StckP_Part24.Visibility = Visibility.Hidden

            'Steuerelemente für die Eingabe der Werte aktivieren und deaktivieren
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
            TbExtension_StckP_PartData20.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData21.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData22.Visibility = Visibility.Hidden
            ' Value panel 23 is shown so the inputs for the selected component can be edited.
            TbExtension_StckP_PartData23.Visibility = Visibility.Visible
            TbExtension_StckP_PartData24.Visibility = Visibility.Hidden

        End If
    End Sub

    ''' <summary>
    ''' Component 24 differs from 21 to 23: only the sphere type button is tested, so the cone,
    ''' cylinder and cube setup is never replayed from here.
    ''' </summary>
    Private Sub TbExtension_Part_RB_24_Click(sender As Object, e As RoutedEventArgs) Handles TbExtension_Part_RB_24.Click
        If TbExtension_Part_RB_24.IsChecked = True Then

            'Ausgewählte Komponente aktivieren und deaktivieren
            'Namen als Header im Groupboxsteuerelement verwenden
            TbExtension_GB_Part.Header = "Daten Komponente 24"

            'Ausgewählten Modelltypen aktivieren
            If TbExtension_Type_RBSphere24.IsChecked = True Then
                ' If the sphere button for 24 is not checked, no type handler runs and the shared
                ' labels and input boxes keep the setup of the last component whose type handler
                ' ran.
                TbExtension_Type_RBSphere24_Click(sender, e)
            End If

            'Einzelne steuerelemente aktivieren und deaktivieren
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
            TbExtension_StckP_Part20.Visibility = Visibility.Hidden
            TbExtension_StckP_Part21.Visibility = Visibility.Hidden
            TbExtension_StckP_Part22.Visibility = Visibility.Hidden
            TbExtension_StckP_Part23.Visibility = Visibility.Hidden
            ' Part panel 24 is made visible last in the list, after 1 to 23 are hidden.
            TbExtension_StckP_Part24.Visibility = Visibility.Visible

            'Steuerelemente für die Eingabe der Werte aktivieren und deaktivieren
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
            TbExtension_StckP_PartData20.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData21.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData22.Visibility = Visibility.Hidden
            TbExtension_StckP_PartData23.Visibility = Visibility.Hidden
            ' Value panel 24 is the only data panel shown.
            TbExtension_StckP_PartData24.Visibility = Visibility.Visible

        End If
    End Sub

#End Region

#Region "Typauswahl"

    ''' <summary>
    ''' Cone setup for component 1: a cone needs all three values, so all three shared labels and
    ''' the component 1 text boxes TB1_1, TB2_1 and TB3_1 are shown.
    ''' </summary>
    Private Sub TbExtension_Type_RBCone1_Click(sender As Object, e As RoutedEventArgs) Handles TbExtension_Type_RBCone1.Click
        If TbExtension_Type_RBCone1.IsChecked Then
            'Beschriftungen ändern
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"

            'Elemente für Eingabe aktivieren
            TbExtension_Lbl1.Visibility = Visibility.Visible
            TbExtension_Lbl2.Visibility = Visibility.Visible
            TbExtension_Lbl3.Visibility = Visibility.Visible
            ' Only the text boxes with suffix _1 are touched; boxes belonging to other components
            ' are left as they were.
            TbExtension_TB1_1.Visibility = Visibility.Visible
            TbExtension_TB2_1.Visibility = Visibility.Visible
            TbExtension_TB3_1.Visibility = Visibility.Visible
        End If
    End Sub

    ''' <summary>
    ''' Cylinder setup for component 1: a cylinder needs one diameter and a length, so the first
    ''' label and TB1_1 are hidden and only the second and third inputs stay visible.
    ''' </summary>
    Private Sub TbExtension_Type_RBCyl1_Click(sender As Object, e As RoutedEventArgs) Handles TbExtension_Type_RBCyl1.Click
        If TbExtension_Type_RBCyl1.IsChecked Then
            'Beschriftungen ändern
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"

            'Elemente für Eingabe aktivieren
            TbExtension_Lbl1.Visibility = Visibility.Hidden
            TbExtension_Lbl2.Visibility = Visibility.Visible
            TbExtension_Lbl3.Visibility = Visibility.Visible
            TbExtension_TB1_1.Visibility = Visibility.Hidden
            TbExtension_TB2_1.Visibility = Visibility.Visible
            TbExtension_TB3_1.Visibility = Visibility.Visible
        End If
    End Sub

    ''' <summary>
    ''' Cube setup for component 1: same visibility as the cylinder, but the two visible inputs are
    ''' labelled width and height (Breite, Höhe) instead of diameter and length.
    ''' </summary>
    Private Sub TbExtension_Type_RBCube1_Click(sender As Object, e As RoutedEventArgs) Handles TbExtension_Type_RBCube1.Click
        If TbExtension_Type_RBCube1.IsChecked Then
            'Beschriftungen ändern
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            ' Lbl2 and Lbl3 take the cube's two measures; TB2_1 and TB3_1 therefore hold width and
            ' height for a cube but diameter and length for a cylinder, so what a box means
            ' depends on the type chosen.
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"

            'Elemente für Eingabe aktivieren
            TbExtension_Lbl1.Visibility = Visibility.Hidden
            TbExtension_Lbl2.Visibility = Visibility.Visible
            TbExtension_Lbl3.Visibility = Visibility.Visible
            TbExtension_TB1_1.Visibility = Visibility.Hidden
            TbExtension_TB2_1.Visibility = Visibility.Visible
            TbExtension_TB3_1.Visibility = Visibility.Visible
        End If
    End Sub


    ''' <summary>
    ''' Cone setup for component 2, identical to component 1 except that the _2 text boxes are shown
    ''' and ProofEndTip is called at the end.
    ''' </summary>
    Private Sub TbExtension_Type_RBCone2_Click(sender As Object, e As RoutedEventArgs) Handles TbExtension_Type_RBCone2.Click
        If TbExtension_Type_RBCone2.IsChecked Then
            'Beschriftungen ändern
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Unterer Durchmesser"
            TbExtension_Lbl3.Content = "Länge"

            'Elemente für Eingabe aktivieren
            TbExtension_Lbl1.Visibility = Visibility.Visible
            TbExtension_Lbl2.Visibility = Visibility.Visible
            TbExtension_Lbl3.Visibility = Visibility.Visible
            ' TB1_2 to TB3_2 belong to component 2; the labels above are the shared ones.
            TbExtension_TB1_2.Visibility = Visibility.Visible
            TbExtension_TB2_2.Visibility = Visibility.Visible
            TbExtension_TB3_2.Visibility = Visibility.Visible
            ' ProofEndTip runs after all labels and text boxes are set, so whatever it does sees
            ' the finished layout for the cone.
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Cylinder setup for component 2: first input hidden, diameter and length shown, then
    ''' ProofEndTip.
    ''' </summary>
    Private Sub TbExtension_Type_RBCyl2_Click(sender As Object, e As RoutedEventArgs) Handles TbExtension_Type_RBCyl2.Click
        If TbExtension_Type_RBCyl2.IsChecked Then
            'Beschriftungen ändern
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Durchmesser"
            TbExtension_Lbl3.Content = "Länge"

            'Elemente für Eingabe aktivieren
            TbExtension_Lbl1.Visibility = Visibility.Hidden
            TbExtension_Lbl2.Visibility = Visibility.Visible
            TbExtension_Lbl3.Visibility = Visibility.Visible
            ' Hiding TB1_2 leaves any value typed into it in place; only its visibility changes.
            TbExtension_TB1_2.Visibility = Visibility.Hidden
            TbExtension_TB2_2.Visibility = Visibility.Visible
            TbExtension_TB3_2.Visibility = Visibility.Visible
            ' Called here too after the visibility changes, in the same position as in the cone
            ' and cube handlers.
            ProofEndTip()
        End If
    End Sub

    ''' <summary>
    ''' Cube setup for component 2: like the cylinder, with the labels Breite and Höhe for the two
    ''' visible inputs.
    ''' </summary>
    Private Sub TbExtension_Type_RBCube2_Click(sender As Object, e As RoutedEventArgs) Handles TbExtension_Type_RBCube2.Click
        If TbExtension_Type_RBCube2.IsChecked Then
            'Beschriftungen ändern
            TbExtension_Lbl1.Content = "Oberer Durchmesser"
            TbExtension_Lbl2.Content = "Breite"
            TbExtension_Lbl3.Content = "Höhe"

            'Elemente für Eingabe aktivieren
            TbExtension_Lbl1.Visibility = Visibility.Hidden
            TbExtension_Lbl2.Visibility = Visibility.Visible
            TbExtension_Lbl3.Visibility = Visibility.Visible
            TbExtension_TB1_2.Visibility = Visibility.Hidden
            TbExtension_TB2_2.Visibility = Visibility.Visible
            TbExtension_TB3_2.Visibility = Visibility.Visible
            ' Last step, after the visibility of TB1_2 to TB3_2 has been set.
            ProofEndTip()
        End If
    End Sub


    ''' <summary>
    ''' Sphere setup for component 2: a sphere has a single diameter input, so only Lbl1 and TB1_2
    ''' stay visible; the handler also hides TbExtension_Add and changes the port area below.
    ''' </summary>
    Private Sub TbExtension_Type_RBSphere2_Click(sender As Object, e As RoutedEventArgs) Handles TbExtension_Type_RBSphere2.Click
        If TbExtension_Type_RBSphere2.IsChecked Then
            'Beschriftungen ändern
            TbExtension_Lbl1.Content = "Durchmesser"
            TbExtension_Lbl2.Content = "Höhe"
            TbExtension_Lbl3.Content = "Versatz"

            'Elemente für Eingabe aktivieren
            TbExtension_Add.Visibility = Visibility.Hidden
            TbExtension_Lbl1.Visibility = Visibility.Visible
            TbExtension_Lbl2.Visibility = Visibility.Hidden
            TbExtension_Lbl3.Visibility = Visibility.Hidden
            TbExtension_TB1_2.Visibility = Visibility.Visible
            TbExtension_TB2_2.Visibility = Visibility.Hidden
            TbExtension_TB3_2.Visibility = Visibility.Hidden

            ' The port labels are renamed: the first becomes plain "Anschluss" and the second
            ' "Anschluss 2", although the second is hidden right after.
            Lbl_Port1.Content = "Anschluss"
            Lbl_Port2.Content = "Anschluss 2"
            ' Only one port is offered for a sphere: the second port label and its four check
            ' boxes are hidden, while their checked state is left unchanged.
            Lbl_Port2.Visibility = Visibility.Hidden
            CB_P2Leitz.Visibility = Visibility.Hidden
            CB_P2Renishaw.Visibility = Visibility.Hidden
            CB_P2Tesa.Visibility = Visibility.Hidden
            CB_P2Zeiss.Visibility = Visibility.Hidden

        End If
    End Sub


#End Region

End Class
