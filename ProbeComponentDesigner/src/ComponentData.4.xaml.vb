' Controls which manufacturer-specific and port-specific controls are visible, opens product
' folders, handles the window buttons, and tracks material choices for the probe model. Changing
' the manufacturer shows one of four parallel combo boxes in each of the head, port-1 and port-2
' groups, and the saved probe type decides whether one or two port rows appear. The folder buttons
' read paths from the PCDInfo object selected in CB_PCDVersion and open them in Explorer. The
' shank and tip handlers share the TipColor and ShkColor fields: each refreshes both from the
' radio buttons, then rebuilds the model through VrmlBasic, VrmlProbe and VrmlUpdate, in that
' order. Several handlers catch exceptions and show them in a message box titled with the handler
' name.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Threading

Partial Public Class ComponentData
    Inherits System.Windows.Window

    ''' <summary>
    ''' There is one If block for each index from 0 to 3. Each block shows the control at that same
    ''' position in the head, port-1 and port-2 groups and hides the other three. An index outside
    ''' 0..3, such as -1 when the selection is cleared, matches no block, so every control keeps its
    ''' current visibility. Inside each block, the saved ProbeTyp chooses between a one-port layout
    ''' and a two-port layout.
    ''' </summary>
    Private Sub CB_Manufacturer_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles CB_Manufacturer.SelectionChanged
        Try
            If CB_Manufacturer.SelectedIndex = 0 Then
                ' Sphere, Cylinder, Halfsphere and Disk get one port: the port-1 label has no
                ' number and the whole port-2 row is hidden. Any other ProbeTyp value uses the
                ' two-port branch. Or does not short-circuit, so all four comparisons are
                ' evaluated every time.
                If My.Settings.ProbeTyp = "Sphere" Or My.Settings.ProbeTyp = "Cylinder" Or My.Settings.ProbeTyp = "Halfsphere" Or
                    My.Settings.ProbeTyp = "Disk" Then
                    CB_PH_Leitz.Visibility = Visibility.Visible
                    CB_PH_Renishaw.Visibility = Visibility.Hidden
                    CB_PH_Tesa.Visibility = Visibility.Hidden
                    CB_PH_Zeiss.Visibility = Visibility.Hidden
                    Lbl_Port1.Content = "Anschluss"
                    Lbl_Port1.Visibility = Visibility.Visible
                    CB_P1Leitz.Visibility = Visibility.Visible
                    CB_P1Renishaw.Visibility = Visibility.Hidden
                    CB_P1Tesa.Visibility = Visibility.Hidden
                    CB_P1Zeiss.Visibility = Visibility.Hidden
                    ' Only visibility changes here. Lbl_Port2.Content keeps its old text, and the
                    ' two-port branch sets that text again before showing the label.
                    Lbl_Port2.Visibility = Visibility.Hidden
                    CB_P2Leitz.Visibility = Visibility.Hidden
                    CB_P2Renishaw.Visibility = Visibility.Hidden
                    CB_P2Tesa.Visibility = Visibility.Hidden
                    CB_P2Zeiss.Visibility = Visibility.Hidden
                Else
                    CB_PH_Leitz.Visibility = Visibility.Visible
                    CB_PH_Renishaw.Visibility = Visibility.Hidden
                    CB_PH_Tesa.Visibility = Visibility.Hidden
                    CB_PH_Zeiss.Visibility = Visibility.Hidden
                    ' Numbered labels tell the two visible port rows apart.
                    Lbl_Port1.Content = "Anschluss 1"
                    Lbl_Port1.Visibility = Visibility.Visible
                    CB_P1Leitz.Visibility = Visibility.Visible
                    CB_P1Renishaw.Visibility = Visibility.Hidden
                    CB_P1Tesa.Visibility = Visibility.Hidden
                    CB_P1Zeiss.Visibility = Visibility.Hidden
                    Lbl_Port2.Content = "Anschluss 2"
                    Lbl_Port2.Visibility = Visibility.Visible
                    CB_P2Leitz.Visibility = Visibility.Visible
                    CB_P2Renishaw.Visibility = Visibility.Hidden
                    CB_P2Tesa.Visibility = Visibility.Hidden
                    CB_P2Zeiss.Visibility = Visibility.Hidden
                End If
            End If
            ' Example: index 1 with ProbeTyp Cylinder shows the second control in the head and
            ' port-1 groups and hides the port-2 row. The same index with any other probe type
            ' also shows the second port-2 control.
            If CB_Manufacturer.SelectedIndex = 1 Then
                If My.Settings.ProbeTyp = "Sphere" Or My.Settings.ProbeTyp = "Cylinder" Or My.Settings.ProbeTyp = "Halfsphere" Or
                    My.Settings.ProbeTyp = "Disk" Then
                    CB_PH_Leitz.Visibility = Visibility.Hidden
                    CB_PH_Renishaw.Visibility = Visibility.Visible
                    CB_PH_Tesa.Visibility = Visibility.Hidden
                    CB_PH_Zeiss.Visibility = Visibility.Hidden
                    Lbl_Port1.Content = "Anschluss"
                    Lbl_Port1.Visibility = Visibility.Visible
                    CB_P1Leitz.Visibility = Visibility.Hidden
                    CB_P1Renishaw.Visibility = Visibility.Visible
                    CB_P1Tesa.Visibility = Visibility.Hidden
                    CB_P1Zeiss.Visibility = Visibility.Hidden
                    Lbl_Port2.Visibility = Visibility.Hidden
                    CB_P2Leitz.Visibility = Visibility.Hidden
                    CB_P2Renishaw.Visibility = Visibility.Hidden
                    CB_P2Tesa.Visibility = Visibility.Hidden
                    CB_P2Zeiss.Visibility = Visibility.Hidden
                Else
                    CB_PH_Leitz.Visibility = Visibility.Hidden
                    CB_PH_Renishaw.Visibility = Visibility.Visible
                    CB_PH_Tesa.Visibility = Visibility.Hidden
                    CB_PH_Zeiss.Visibility = Visibility.Hidden
                    Lbl_Port1.Content = "Anschluss 1"
                    Lbl_Port1.Visibility = Visibility.Visible
                    CB_P1Leitz.Visibility = Visibility.Hidden
                    CB_P1Renishaw.Visibility = Visibility.Visible
                    CB_P1Tesa.Visibility = Visibility.Hidden
                    CB_P1Zeiss.Visibility = Visibility.Hidden
                    Lbl_Port2.Content = "Anschluss 2"
                    Lbl_Port2.Visibility = Visibility.Visible
                    CB_P2Leitz.Visibility = Visibility.Hidden
                    CB_P2Renishaw.Visibility = Visibility.Visible
                    CB_P2Tesa.Visibility = Visibility.Hidden
                    CB_P2Zeiss.Visibility = Visibility.Hidden
                End If
            End If
            If CB_Manufacturer.SelectedIndex = 2 Then
                If My.Settings.ProbeTyp = "Sphere" Or My.Settings.ProbeTyp = "Cylinder" Or My.Settings.ProbeTyp = "Halfsphere" Or
                    My.Settings.ProbeTyp = "Disk" Then
                    CB_PH_Leitz.Visibility = Visibility.Hidden
                    CB_PH_Renishaw.Visibility = Visibility.Hidden
                    CB_PH_Tesa.Visibility = Visibility.Visible
                    CB_PH_Zeiss.Visibility = Visibility.Hidden
                    Lbl_Port1.Content = "Anschluss"
                    Lbl_Port1.Visibility = Visibility.Visible
                    CB_P1Leitz.Visibility = Visibility.Hidden
                    CB_P1Renishaw.Visibility = Visibility.Hidden
                    CB_P1Tesa.Visibility = Visibility.Visible
                    CB_P1Zeiss.Visibility = Visibility.Hidden
                    Lbl_Port2.Visibility = Visibility.Hidden
                    CB_P2Leitz.Visibility = Visibility.Hidden
                    CB_P2Renishaw.Visibility = Visibility.Hidden
                    CB_P2Tesa.Visibility = Visibility.Hidden
                    CB_P2Zeiss.Visibility = Visibility.Hidden
                Else
                    CB_PH_Leitz.Visibility = Visibility.Hidden
                    CB_PH_Renishaw.Visibility = Visibility.Hidden
                    CB_PH_Tesa.Visibility = Visibility.Visible
                    CB_PH_Zeiss.Visibility = Visibility.Hidden
                    Lbl_Port1.Content = "Anschluss 1"
                    Lbl_Port1.Visibility = Visibility.Visible
                    CB_P1Leitz.Visibility = Visibility.Hidden
                    CB_P1Renishaw.Visibility = Visibility.Hidden
                    CB_P1Tesa.Visibility = Visibility.Visible
                    CB_P1Zeiss.Visibility = Visibility.Hidden
                    Lbl_Port2.Content = "Anschluss 2"
                    Lbl_Port2.Visibility = Visibility.Visible
                    CB_P2Leitz.Visibility = Visibility.Hidden
                    CB_P2Renishaw.Visibility = Visibility.Hidden
                    CB_P2Tesa.Visibility = Visibility.Visible
                    CB_P2Zeiss.Visibility = Visibility.Hidden
                End If
            End If
            If CB_Manufacturer.SelectedIndex = 3 Then
                If My.Settings.ProbeTyp = "Sphere" Or My.Settings.ProbeTyp = "Cylinder" Or My.Settings.ProbeTyp = "Halfsphere" Or
                    My.Settings.ProbeTyp = "Disk" Then
                    CB_PH_Leitz.Visibility = Visibility.Hidden
                    CB_PH_Renishaw.Visibility = Visibility.Hidden
                    CB_PH_Tesa.Visibility = Visibility.Hidden
                    CB_PH_Zeiss.Visibility = Visibility.Visible
                    Lbl_Port1.Content = "Anschluss"
                    Lbl_Port1.Visibility = Visibility.Visible
                    CB_P1Leitz.Visibility = Visibility.Hidden
                    CB_P1Renishaw.Visibility = Visibility.Hidden
                    CB_P1Tesa.Visibility = Visibility.Hidden
                    CB_P1Zeiss.Visibility = Visibility.Visible
                    Lbl_Port2.Visibility = Visibility.Hidden
                    CB_P2Leitz.Visibility = Visibility.Hidden
                    CB_P2Renishaw.Visibility = Visibility.Hidden
                    CB_P2Tesa.Visibility = Visibility.Hidden
                    CB_P2Zeiss.Visibility = Visibility.Hidden
                Else
                    CB_PH_Leitz.Visibility = Visibility.Hidden
                    CB_PH_Renishaw.Visibility = Visibility.Hidden
                    CB_PH_Tesa.Visibility = Visibility.Hidden
                    CB_PH_Zeiss.Visibility = Visibility.Visible
                    Lbl_Port1.Content = "Anschluss 1"
                    Lbl_Port1.Visibility = Visibility.Visible
                    CB_P1Leitz.Visibility = Visibility.Hidden
                    CB_P1Renishaw.Visibility = Visibility.Hidden
                    CB_P1Tesa.Visibility = Visibility.Hidden
                    CB_P1Zeiss.Visibility = Visibility.Visible
                    Lbl_Port2.Content = "Anschluss 2"
                    Lbl_Port2.Visibility = Visibility.Visible
                    CB_P2Leitz.Visibility = Visibility.Hidden
                    CB_P2Renishaw.Visibility = Visibility.Hidden
                    CB_P2Tesa.Visibility = Visibility.Hidden
                    CB_P2Zeiss.Visibility = Visibility.Visible
                End If
            End If
        Catch ex As Exception
            ' Visibility changes made before an exception stay applied; only the message is
            ' reported.
            MessageBox.Show(ex.Message, "Error in Sub CB_Manufacturer_SelectionChanged", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The path comes from the PCDInfo item selected in CB_PCDVersion. If nothing is selected,
    ''' CType returns Nothing and reading PCDUserFilesFolder throws, which ends in the message box.
    ''' An item of another type raises an InvalidCastException that is reported the same way.
    ''' </summary>
    Private Sub Btn_UserFile_Click(sender As Object, e As RoutedEventArgs) Handles Btn_UserFile.Click
        Try
            Dim User As New GetPCDInfo.PCDInfo
            Dim UserPath As String = CType(CB_PCDVersion.SelectedItem, GetPCDInfo.PCDInfo).PCDUserFilesFolder
            ' Explorer starts as a separate process with the folder path as its argument, and the
            ' call returns without waiting for it.
            Process.Start("Explorer", UserPath)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub Btn_UserFile_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same pattern as Btn_UserFile_Click but reads PCDSetupFilesFolder.
    ''' </summary>
    Private Sub Btn_SetupFile_Click(sender As Object, e As RoutedEventArgs) Handles Btn_SetupFile.Click
        Try
            Dim User As New GetPCDInfo.PCDInfo
            Dim SetupPath As String = CType(CB_PCDVersion.SelectedItem, GetPCDInfo.PCDInfo).PCDSetupFilesFolder
            Process.Start("Explorer", SetupPath)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub Btn_SetupFile_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same pattern again but reads PCDInstallFolder.
    ''' </summary>
    Private Sub Btn_InstallFile_Click(sender As Object, e As RoutedEventArgs) Handles Btn_InstallFile.Click
        Try
            Dim User As New GetPCDInfo.PCDInfo
            Dim InstallPath As String = CType(CB_PCDVersion.SelectedItem, GetPCDInfo.PCDInfo).PCDInstallFolder
            Process.Start("Explorer", InstallPath)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub Btn_InstallFile_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' End stops the whole application at once, not just this window, so Closing handlers of open
    ''' windows do not run.
    ''' </summary>
    Private Sub btn_Close_Click(sender As Object, e As RoutedEventArgs) Handles btn_Close.Click
        End
    End Sub

    Private Sub btn_Back_Click(sender As Object, e As RoutedEventArgs) Handles btn_Back.Click
        Try
            ' The main window is created before this one closes, so the application still has a
            ' window when this one goes away. Under a shutdown-on-last-window policy, closing
            ' first could end the application.
            Dim MainWindow As New MainWindow
            Me.Close()
            MainWindow.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub btn_Back_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Only the window state changes here; unlike maximize and restore, nothing is written to
    ''' settings.
    ''' </summary>
    Private Sub btn_Min_Click(sender As Object, e As RoutedEventArgs) Handles btn_Min.Click
        WindowState = Windows.WindowState.Minimized
    End Sub
    ''' <summary>
    ''' Maximizing hides the window first, records the maximized state in settings, and swaps the
    ''' max and normal buttons.
    ''' </summary>
    Private Sub btn_Max_Click(sender As Object, e As RoutedEventArgs) Handles btn_Max.Click
        Me.Hide()
        WindowState = Windows.WindowState.Maximized
        My.Settings.WindowsState = True
        ' Save writes the setting immediately, so the choice persists even if the application
        ' later ends through End.
        My.Settings.Save()
        btn_Max.Visibility = Visibility.Hidden
        btn_Normal.Visibility = Visibility.Visible

        ' A zero interval makes dispatcherTimer tick at the next dispatcher pass. That happens
        ' after this handler returns, while the window is still hidden by Me.Hide above.
        dispatcherTimer.Interval = New TimeSpan(0, 0, 0)
        dispatcherTimer.Start()
    End Sub
    ''' <summary>
    ''' Restoring reverses btn_Max_Click: the window returns to normal state, the saved setting
    ''' becomes False, and the buttons swap back. The window is not hidden and no timer is started.
    ''' </summary>
    Private Sub btn_Normal_Click(sender As Object, e As RoutedEventArgs) Handles btn_Normal.Click
        WindowState = Windows.WindowState.Normal
        My.Settings.WindowsState = False
        My.Settings.Save()
        btn_Max.Visibility = Visibility.Visible
        btn_Normal.Visibility = Visibility.Hidden
    End Sub

    ''' <summary>
    ''' Shank buttons use Click, which fires even when the already-checked button is clicked again,
    ''' so the model is rebuilt each time. TipColor is re-read from the tip buttons first so both
    ''' colour fields match the visible selection. If no tip button is checked, TipColor keeps its
    ''' previous value.
    ''' </summary>
    Private Sub SteelShank_Click(sender As Object, e As RoutedEventArgs) Handles SteelShank.Click
        If SteelTip.IsChecked = True Then TipColor = "Gray"
        If RubinTip.IsChecked = True Then TipColor = "Rubin"
        If CeramicsTip.IsChecked = True Then TipColor = "Ceramics"
        ShkColor = "Gray"
        ' All six material handlers call the three builders in this same order, after both colour
        ' fields are set.
        VrmlBasic()
        VrmlProbe()
        VrmlUpdate()
    End Sub

    ''' <summary>
    ''' Works like SteelShank_Click, with ShkColor set to Carbon.
    ''' </summary>
    Private Sub CarbonShank_Click(sender As Object, e As RoutedEventArgs) Handles CarbonShank.Click
        If SteelTip.IsChecked = True Then TipColor = "Gray"
        If RubinTip.IsChecked = True Then TipColor = "Rubin"
        If CeramicsTip.IsChecked = True Then TipColor = "Ceramics"
        ShkColor = "Carbon"
        VrmlBasic()
        VrmlProbe()
        VrmlUpdate()
    End Sub

    ''' <summary>
    ''' Works like SteelShank_Click, with ShkColor set to Ceramics.
    ''' </summary>
    Private Sub CeramicsShank_Click(sender As Object, e As RoutedEventArgs) Handles CeramicsShank.Click
        If SteelTip.IsChecked = True Then TipColor = "Gray"
        If RubinTip.IsChecked = True Then TipColor = "Rubin"
        If CeramicsTip.IsChecked = True Then TipColor = "Ceramics"
        ShkColor = "Ceramics"
        VrmlBasic()
        VrmlProbe()
        VrmlUpdate()
    End Sub

    ''' <summary>
    ''' Tip buttons use Checked, which fires only when a button becomes checked, including when
    ''' IsChecked is set from code. It does not fire when the checked button is clicked again.
    ''' ShkColor is refreshed from the shank buttons before TipColor is assigned.
    ''' </summary>
    Private Sub SteelTip_Checked(sender As Object, e As RoutedEventArgs) Handles SteelTip.Checked
        If SteelShank.IsChecked = True Then ShkColor = "Gray"
        If CarbonShank.IsChecked = True Then ShkColor = "Carbon"
        If CeramicsShank.IsChecked = True Then ShkColor = "Ceramics"
        TipColor = "Gray"
        VrmlBasic()
        VrmlProbe()
        VrmlUpdate()
    End Sub

    ''' <summary>
    ''' Works like SteelTip_Checked, with TipColor set to Rubin.
    ''' </summary>
    Private Sub RubinTip_Checked(sender As Object, e As RoutedEventArgs) Handles RubinTip.Checked
        If SteelShank.IsChecked = True Then ShkColor = "Gray"
        If CarbonShank.IsChecked = True Then ShkColor = "Carbon"
        If CeramicsShank.IsChecked = True Then ShkColor = "Ceramics"
        TipColor = "Rubin"
        VrmlBasic()
        VrmlProbe()
        VrmlUpdate()
    End Sub

    ''' <summary>
    ''' Works like SteelTip_Checked, with TipColor set to Ceramics.
    ''' </summary>
    Private Sub CeramicsTip_Checked(sender As Object, e As RoutedEventArgs) Handles CeramicsTip.Checked
        If SteelShank.IsChecked = True Then ShkColor = "Gray"
        If CarbonShank.IsChecked = True Then ShkColor = "Carbon"
        If CeramicsShank.IsChecked = True Then ShkColor = "Ceramics"
        TipColor = "Ceramics"
        VrmlBasic()
        VrmlProbe()
        VrmlUpdate()
    End Sub
End Class
