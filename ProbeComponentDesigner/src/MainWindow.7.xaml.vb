' Runs the start window of a probe designer with one button per probe shape: sphere, cylinder,
' polygon, half sphere, disc and customize. Hovering a button blanks its caption and leaving
' restores it. Clicking hides this window, stores the chosen type in the persisted ProbeTyp user
' setting, then builds a fresh ComponentData window, labels it, selects the matching tab and shows
' it. The polygon and half-sphere choices also rearrange that window's material groups before it
' is shown.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Markup
Imports AxblaxxunCC3DLib

Public Class MainWindow

    ''' <summary>
    ''' DragMove only works while the left mouse button is held down, so it belongs in a
    ''' left-button-down handler such as this one; it lets the custom title bar move the window.
    ''' </summary>
    Private Sub titleBar_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        Me.DragMove()
    End Sub
    ''' <summary>
    ''' The End statement stops the whole application at once, not just this window.
    ''' </summary>
    Private Sub Btn_Close_Click(sender As Object, e As RoutedEventArgs) Handles Btn_Close.Click
        End     'close app
    End Sub

    ''' <summary>
    ''' Each button's caption is cleared while the pointer is over it, and its matching MouseLeave
    ''' handler writes the caption back.
    ''' </summary>
    Private Sub Sphere_MouseEnter(sender As Object, e As MouseEventArgs) Handles Sphere.MouseEnter
        TxtBtn_Sphere.Text = ""
    End Sub
    Private Sub Sphere_MouseLeave(sender As Object, e As MouseEventArgs) Handles Sphere.MouseLeave

        ' This is the text left on the button after every hover, whatever it showed before.
        TxtBtn_Sphere.Text = "Kugel"
    End Sub

    Private Sub Cylinder_MouseEnter(sender As Object, e As MouseEventArgs) Handles Cylinder.MouseEnter
        TxtBtn_Cylinder.Text = ""
    End Sub

    Private Sub Cylinder_MouseLeave(sender As Object, e As MouseEventArgs) Handles Cylinder.MouseLeave
        TxtBtn_Cylinder.Text = "Zylinder"
    End Sub

    Private Sub Polygon_MouseEnter(sender As Object, e As MouseEventArgs) Handles Polygon.MouseEnter
        TxtBtn_Polygon.Text = ""
    End Sub

    Private Sub Polygon_MouseLeave(sender As Object, e As MouseEventArgs) Handles Polygon.MouseLeave
        TxtBtn_Polygon.Text = "Polygon"
    End Sub

    Private Sub Halfsphere_MouseEnter(sender As Object, e As MouseEventArgs) Handles Halfsphere.MouseEnter
        TxtBtn_Halfsphere.Text = ""
    End Sub

    Private Sub Halfsphere_MouseLeave(sender As Object, e As MouseEventArgs) Handles Halfsphere.MouseLeave
        TxtBtn_Halfsphere.Text = "Halbkugel"
    End Sub

    Private Sub Disc_MouseEnter(sender As Object, e As MouseEventArgs) Handles Disc.MouseEnter
        TxtBtn_Disk.Text = ""
    End Sub

    Private Sub Disc_MouseLeave(sender As Object, e As MouseEventArgs) Handles Disc.MouseLeave
        TxtBtn_Disk.Text = "Scheibe"

    End Sub

    Private Sub Customize_MouseEnter(sender As Object, e As MouseEventArgs) Handles Customize.MouseEnter
        TxtBtn_Extension.Text = ""
    End Sub

    Private Sub Customize_MouseLeave(sender As Object, e As MouseEventArgs) Handles Customize.MouseLeave
        TxtBtn_Extension.Text = "Customize"
    End Sub

    ''' <summary>
    ''' Each click handler follows the same order: hide this window, create a new ComponentData,
    ''' save ProbeTyp, set the label, clear the other tabs and select one, then show the window.
    ''' </summary>
    Private Sub Sphere_Click(sender As Object, e As RoutedEventArgs) Handles Sphere.Click


        Try

            ' This window is only hidden, not closed, and nothing in this class shows it again.
            Hide()
            ' A new ComponentData is created on every click, so layout changes made by one choice
            ' never carry over to a later one.
            Dim WinCom As New ComponentData


            ' Save() writes the value to the user settings right away, so it survives a restart as
            ' well as being visible to other windows.
            My.Settings.ProbeTyp = "Sphere"
            My.Settings.Save()
            WinCom.Lbl_Component.Content = "Kugel Taster"

            ' The five other tabs are cleared before the chosen tab is set, so only the chosen tab
            ' ends up selected.
            WinCom.TabCylinder.IsSelected = False
            WinCom.TabPolygon.IsSelected = False
            WinCom.TabHalfsphere.IsSelected = False
            WinCom.TabDisk.IsSelected = False
            WinCom.TabExtension.IsSelected = False

            WinCom.TabSphere.IsSelected = True

            WinCom.Show()


        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error in MainSub Sphere_Click", MessageBoxButton.OK, MessageBoxImage.Error)

        End Try
    End Sub



    Private Sub Cylinder_Click(sender As Object, e As RoutedEventArgs) Handles Cylinder.Click


        Try

            Hide()
            Dim WinCom As New ComponentData


            ' The stored strings are exactly "Sphere", "Cylinder", "Polygon", "Halfsphere", "Disk"
            ' and "Extension", so any code reading ProbeTyp must match these spellings.
            My.Settings.ProbeTyp = "Cylinder"
            My.Settings.Save()
            WinCom.Lbl_Component.Content = "Zylinder Taster"

            WinCom.TabSphere.IsSelected = False
            WinCom.TabPolygon.IsSelected = False
            WinCom.TabHalfsphere.IsSelected = False
            WinCom.TabDisk.IsSelected = False
            WinCom.TabExtension.IsSelected = False

            WinCom.TabCylinder.IsSelected = True

            WinCom.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in MainSub Cylinder_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub


    Private Sub Polygon_Click(sender As Object, e As RoutedEventArgs) Handles Polygon.Click


        Try

            Hide()
            Dim WinCom As New ComponentData

            My.Settings.ProbeTyp = "Polygon"
            My.Settings.Save()
            WinCom.Lbl_Component.Content = "Polygon"
            ' A polygon has no separate tip, so the shank-material group is renamed to a general
            ' component-material group and made the only material choice.
            WinCom.GB_ShankM.Header = "Komponent Material"
            WinCom.GB_ShankM.Width = 250
            ' Spanning two grid columns with a 250 width and center alignment puts the single
            ' group in the middle of the row. Its three options are widened to 180 to fill it.
            WinCom.GB_ShankM.SetValue(Grid.ColumnSpanProperty, 2)
            WinCom.SteelShank.Width = 180
            WinCom.CarbonShank.Width = 180
            WinCom.CeramicsShank.Width = 180
            WinCom.GB_ShankM.HorizontalAlignment = HorizontalAlignment.Center
            WinCom.StkP_ShankM.HorizontalAlignment = HorizontalAlignment.Center
            ' The tip-material group and its panel are hidden, not collapsed, so they still take
            ' up their layout space.
            WinCom.GB_TipM.Visibility = Visibility.Hidden
            WinCom.StkP_TipM.Visibility = Visibility.Hidden

            WinCom.TabSphere.IsSelected = False
            WinCom.TabCylinder.IsSelected = False
            WinCom.TabHalfsphere.IsSelected = False
            WinCom.TabDisk.IsSelected = False
            WinCom.TabExtension.IsSelected = False

            WinCom.TabPolygon.IsSelected = True

            WinCom.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in MainSub Polygon_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try

    End Sub


    Private Sub Halfsphere_Click(sender As Object, e As RoutedEventArgs) Handles Halfsphere.Click

        Try


            Hide()
            Dim WinCom As New ComponentData

            My.Settings.ProbeTyp = "Halfsphere"
            My.Settings.Save()
            WinCom.Lbl_Component.Content = "Halbkugel"
            ' This is the mirror of the polygon layout: the tip group becomes the half sphere's
            ' ball-material choice and the shank group is hidden.
            WinCom.GB_TipM.Header = "Kugel Material"
            WinCom.GB_TipM.Width = 250
            ' The tip group is moved to column 0 before it is given a two-column span, so it
            ' covers the whole row where the shank group used to be.
            WinCom.GB_TipM.SetValue(Grid.ColumnProperty, 0)
            WinCom.GB_TipM.SetValue(Grid.ColumnSpanProperty, 2)
            WinCom.SteelTip.Width = 180
            WinCom.RubinTip.Width = 180
            WinCom.CeramicsTip.Width = 180
            WinCom.GB_TipM.HorizontalAlignment = HorizontalAlignment.Center
            WinCom.StkP_TipM.HorizontalAlignment = HorizontalAlignment.Center
            WinCom.GB_ShankM.Visibility = Visibility.Hidden
            WinCom.StkP_ShankM.Visibility = Visibility.Hidden

            WinCom.TabSphere.IsSelected = False
            WinCom.TabCylinder.IsSelected = False
            WinCom.TabPolygon.IsSelected = False
            WinCom.TabDisk.IsSelected = False
            WinCom.TabExtension.IsSelected = False

            WinCom.TabHalfsphere.IsSelected = True

            WinCom.Show()

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error in MainSub Halfsphere_Click", MessageBoxButton.OK, MessageBoxImage.Error)

        End Try

    End Sub


    Private Sub Disc_Click(sender As Object, e As RoutedEventArgs) Handles Disc.Click


        Try

            Hide()
            Dim WinCom As New ComponentData


            ' The button and its handlers are named Disc, but the stored type is spelled "Disk",
            ' which matches TabDisk.
            My.Settings.ProbeTyp = "Disk"
            My.Settings.Save()
            WinCom.Lbl_Component.Content = "Scheiben Taster"

            WinCom.TabSphere.IsSelected = False
            WinCom.TabCylinder.IsSelected = False
            WinCom.TabPolygon.IsSelected = False
            WinCom.TabHalfsphere.IsSelected = False
            WinCom.TabExtension.IsSelected = False

            WinCom.TabDisk.IsSelected = True

            WinCom.Show()

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error in MainSub Disc_Click", MessageBoxButton.OK, MessageBoxImage.Error)

        End Try
    End Sub

    Private Sub Customize_Click(sender As Object, e As RoutedEventArgs) Handles Customize.Click


        Try

            Hide()
            Dim WinCom As New ComponentData


            ' The Customize button stores "Extension" and selects TabExtension, so its button name
            ' and its stored type differ.
            My.Settings.ProbeTyp = "Extension"
            My.Settings.Save()
            WinCom.Lbl_Component.Content = "Customize"

            WinCom.TabSphere.IsSelected = False
            WinCom.TabCylinder.IsSelected = False
            WinCom.TabPolygon.IsSelected = False
            WinCom.TabHalfsphere.IsSelected = False
            WinCom.TabDisk.IsSelected = False

            WinCom.TabExtension.IsSelected = True

            WinCom.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in MainSub Customize_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

End Class
