' Prepares the probe component window and checks whether an item name is already in use. On load
' it fills the input boxes with default dimensions and shows only the first of the 24 extension
' part controls. It also arranges the layout for the probe type stored in the application
' settings, lists the installed versions found by GetPCDInfo, and saves the reset settings. The
' window hides itself at the start of loading, and a one-shot dispatcher timer shows it and brings
' it to the front once loading has returned. ProofItem searches two usrprobe.dat files, the
' install folder's first and the setup folder's second, and leaves its answer in ItemExist.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Threading
Imports System.IO

Partial Public Class ComponentData
    Inherits System.Windows.Window

    ''' <summary>
    ''' Windows Forms host that lets this WPF window display the ActiveX control below;
    ''' Window_Loaded sets its child and adds it to grid1.
    ''' </summary>
    Dim host As New System.Windows.Forms.Integration.WindowsFormsHost()
    ''' <summary>
    ''' ActiveX control instance, created with the window but only placed into the visual tree
    ''' through host.
    ''' </summary>
    Dim axBitM As New AxblaxxunCC3DLib.AxblaxxunCC3D()
    ''' <summary>
    ''' The right side is string concatenation that yields "3.14159265359", which is converted to
    ''' Single on assignment; a Single keeps about seven significant digits of it.
    ''' </summary>
    Dim pi As Single = 3 & "." & 14159265359
    ''' <summary>
    ''' Started at the end of Window_Loaded and stopped in its first Tick, so it fires once per
    ''' load.
    ''' </summary>
    Dim dispatcherTimer As New DispatcherTimer()
    ''' <summary>
    ''' VB array bounds are upper indices, so this holds 101 entries, 0 to 100; every array declared
    ''' here is likewise one longer than its bound.
    ''' </summary>
    Dim Elem_Lines(100) As Short
    Dim Line_Text(200) As String
    ''' <summary>
    ''' Each array here has 2001 elements; X, Y, Xf and Yf hold Object, X2 and Y2 Single, Xf2 and
    ''' Yf2 String.
    ''' </summary>
    Dim X(2000) As Object, X2(2000) As Single, Y(2000) As Object, Y2(2000) As Single, Xf(2000) As Object, Xf2(2000) As String, Yf(2000) As Object, Yf2(2000) As String
    ''' <summary>
    ''' The single As clause at the end gives every array in this list the Short type, limiting
    ''' values to -32768..32767.
    ''' </summary>
    Dim Elem_Faces(50), First_Face(50), Original_FirstVertex(2000), Original_FaceVertex(2000), Face_Vertex(2000), First_Vertex(2000) As Short
    ''' <summary>
    ''' As above, the one As clause applies to all three, giving three Single arrays of 5001 entries
    ''' each.
    ''' </summary>
    Dim VertexX(5000), VertexY(5000), VertexZ(5000) As Single
    ''' <summary>
    ''' Result of ProofItem: True only when the item name was found under one of the listed types in
    ''' either usrprobe.dat file.
    ''' </summary>
    Dim ItemExist As Boolean = False
    Dim PartNo As Integer = 0
    Dim MessageProofTb As String = ""
    ''' <summary>
    ''' Set to "Gray" and "Rubin" in Window_Loaded, alongside checking SteelShank and RubinTip.
    ''' </summary>
    Dim ShkColor, TipColor As String

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Window_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles MyBase.Loaded
        Try


            ' The window stays hidden while controls are filled and rearranged;
            ' dispatcherTimer_Tick shows it again, and the Catch shows it if loading fails.
            Hide()

            ' Setting the child and then adding the host to grid1 puts the ActiveX control into
            ' the window's layout.
            host.Child = axBitM
            grid1.Children.Add(host)

            ' Dimensions are written as text; decimal values such as "1.5" below use a dot.
            TbSphere_TB_DZyl.text = "3"
            TbSphere_TB_HZyl.text = "2"
            TbSphere_TB_HCone.text = "6"
            TbSphere_TB_DShank.text = "2"
            TbSphere_TB_ProbeLenght.text = "20"
            TbSphere_TB_DSphere.text = "3"

            TbCyl_TB_DZyl.text = "3"
            TbCyl_TB_HZyl.text = "2"
            TbCyl_TB_HCone.text = "6"
            TbCyl_TB_DShank.text = "1.5"
            TbCyl_TB_HShank.text = "5"
            TbCyl_TB_ProbeLenght.text = "20"
            TbCyl_TB_DSphere.text = "3"

            V1Polygon_TB_NrOfEdge.text = "5"
            V1Polygon_TB_EdgeLength.text = "10"
            V1Polygon_TB_Height.text = "5"

            V2Polygon_TB_NrOfEdge.text = "5"
            V2Polygon_TB_UpperEdgeLength.text = "10"
            V2Polygon_TB_LowerEdgeLength.text = "8"
            V2Polygon_TB_Height.text = "5"


            TbHalfsphere_TB_DSphere.text = "10"

            TbDisk_TB_DZyl.text = "3"
            TbDisk_TB_HZyl.text = "2"
            TbDisk_TB_HCone.text = "6"
            TbDisk_TB_DShank.text = "2"
            TbDisk_TB_DForce.text = "3"
            TbDisk_TB_HForce.text = "3"
            TbDisk_TB_DDisk.text = "8"
            TbDisk_TB_HDisk.text = "2"
            TbDisk_TB_ProbeLenght.text = "20"

            ' At start only part 1's radio button, panel and data panel are visible, and parts 2
            ' to 24 stay hidden, while PartCounter is set to 1 further down.
            TbExtension_Part_RB_1.Visibility = Windows.Visibility.Visible
            TbExtension_Part_RB_2.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_3.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_4.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_5.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_6.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_7.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_8.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_9.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_10.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_11.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_12.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_13.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_14.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_15.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_16.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_17.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_18.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_19.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_20.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_21.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_22.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_23.Visibility = Windows.Visibility.Hidden
            TbExtension_Part_RB_24.Visibility = Windows.Visibility.Hidden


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
            TbExtension_StckP_PartData24.Visibility = Windows.Visibility.Hidden

            TbExtension_Delete.Visibility = Windows.Visibility.Hidden

            TbExtension_TB1_1.text = "3"
            TbExtension_TB2_1.text = "3"
            TbExtension_TB3_1.text = "5"
            ' The total length starts equal to the first part's TB2_1 value, "3", which is also
            ' the value given to ForceLenght below.
            TbExtension_TB_TotalLenght.text = TbExtension_TB2_1.text

            ' These settings are reset on every load; ProbeLenght 20 is then replaced by 12 for
            ' Polygon and set to 20 again for Halfsphere.
            My.Settings.PartCounter = 1
            My.Settings.ForceLenght = 3
            My.Settings.ProbeLenght = 20

            ShkColor = "Gray"
            TipColor = "Rubin"

            ' ProbeTyp is compared by exact, case-sensitive text; a value matching none of the
            ' three checks keeps the default layout and the values set above.
            If My.Settings.ProbeTyp = "Polygon" Then
                My.Settings.PolyRadius1 = 12
                My.Settings.PolyRadius2 = 12
                My.Settings.ProbeLenght = 12
                RB_V1Poly.IsChecked = True
                GB_V2Polygon.Visibility = Windows.Visibility.Hidden
                ' With the V2 group hidden, the V1 group spans two rows and takes its place.
                Grid.SetRowSpan(GB_V1Polygon, 2)
            End If

            If My.Settings.ProbeTyp = "Halfsphere" Then
                My.Settings.DThread = 20
                My.Settings.ProbeLenght = 20

            End If

            ' In the Disk layout the cylinder, cone and force groups are hidden, so Shank moves up
            ' to row 2 and Disk to row 3, spanning four rows.
            If My.Settings.ProbeTyp = "Disk" Then
                RB_V1Disk.IsChecked = True
                Cylinder.Visibility = Windows.Visibility.Hidden
                Cone.Visibility = Windows.Visibility.Hidden
                Force.Visibility = Windows.Visibility.Hidden
                Grid.SetRow(Shank, 2)
                Grid.SetRow(Disk, 3)
                Grid.SetRowSpan(Disk, 4)
            End If

            SteelShank.IsChecked = True
            RubinTip.IsChecked = True
            CB_Manufacturer.SelectedIndex = 0

            ' One entry per installed PC-DMIS version, shown by its display name; the first one is
            ' selected, and its folders serve the folder buttons and Export.
            For Each sExecutable As String In New GetPCDInfo.PCDInfo().AllInstalledValidPCDVersions()
                CB_PCDVersion.Items.Add(New GetPCDInfo.PCDInfo(sExecutable))
            Next
            CB_PCDVersion.SelectedIndex = 0


            ' Writes the reset counters and lengths to the user settings before the window is
            ' shown.
            My.Settings.Save()

            ' WindowsState is a saved Boolean; the two buttons swap so that only the one for
            ' switching to the other state is visible.
            If My.Settings.WindowsState = True Then
                WindowState = Windows.WindowState.Maximized
                btn_Max.Visibility = Windows.Visibility.Hidden
                btn_Normal.Visibility = Windows.Visibility.Visible
            Else
                WindowState = Windows.WindowState.Normal
                btn_Max.Visibility = Windows.Visibility.Visible
                btn_Normal.Visibility = Windows.Visibility.Hidden
            End If

            AddHandler dispatcherTimer.Tick, AddressOf dispatcherTimer_Tick

            ' With a zero interval the Tick runs on a later dispatcher pass, after this Loaded
            ' handler has returned.
            dispatcherTimer.Interval = New TimeSpan(0, 0, 0)
            dispatcherTimer.Start()

        Catch ex As Exception
            ' An exception skips the remaining steps, including the timer start, so Show is called
            ' here, or the window would stay hidden.
            MessageBox.Show(ex.Message, "Error in Sub Window_Loaded", MessageBoxButton.OK, MessageBoxImage.Error)
            Me.Show()

        End Try

    End Sub

    ''' <summary>
    ''' Stopping first makes this run only once. Setting Topmost on and then off brings the window
    ''' in front of others without keeping it above them.
    ''' </summary>
    Private Sub dispatcherTimer_Tick(ByVal sender As Object, ByVal e As EventArgs)

        dispatcherTimer.Stop()
        Me.Topmost = True
        Me.Show()
        Me.Topmost = False

    End Sub

    ''' <summary>
    ''' Lets the window be dragged from the element this handler is attached to; DragMove throws
    ''' InvalidOperationException if the left button is no longer pressed.
    ''' </summary>
    Private Sub ComponentDataMouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        DragMove()
    End Sub

    Public Sub ProofItem()
        Try
            ' Reset first, so a call that finds nothing, or fails before a match, reports False.
            ItemExist = False
            ' The folder paths are read from the buttons' tooltips into variables of this Sub, so
            ' the files that CreateItem chose stay in its fields. A tooltip of Nothing makes
            ' ToString fail, and that is reported by the Catch.
            Dim Path1 As String = Btn_InstallFile.ToolTip.ToString & "\usrprobe.dat"
            Dim Path2 As String = Btn_SetupFile.ToolTip.ToString & "\usrprobe.dat"

            ' The comparison with data(0) is case-sensitive, so with the name upper-cased only
            ' entries written in upper case can match; "probe1" matches "PROBE1" but never
            ' "Probe1".
            ItemName = TB_ItemName.text.ToUpper
            If My.Computer.FileSystem.FileExists(Path1) Then

                Using FS As FileStream = New FileStream(Path1, FileMode.Open)

                Dim objReader As StreamReader = New StreamReader(FS)

                Dim InputString As String
                While objReader.Peek() <> -1
                    InputString = objReader.ReadLine()

                    ' Remove(0, 5) drops the first five characters wherever "ITEM:" appears, so
                    ' entries must start with it: "ITEM:T1 M2" gives "T1 M2" and data {"T1",
                    ' "M2"}, while "ITEM: T1 M2" gives data {"", "T1", "M2"}, which matches
                    ' nothing.
                    If InputString.Contains("ITEM:") Then
                        InputString = InputString.Remove(0, 5)

                        ' A line with no space after the name gives a one-element array, so
                        ' data(1) throws; the Catch reports it, and the rest of the file and the
                        ' second file are not read.
                        Dim data As String() = InputString.Split(New Char() {" "c})


                        ' Only Leitz1 and M2 to M5 entries are compared; lines of any other type
                        ' leave ItemExist unchanged.
                        Select Case data(1)

                            Case "Leitz1"

                                If ItemName = data(0) Then
                                    ItemExist = True
                                    ' Exit While leaves only the read loop for this file. The
                                    ' reader is still closed, and the second file is skipped
                                    ' afterwards.
                                    Exit While
                                Else
                                    ' ItemExist is already False here, because any True leaves the
                                    ' loop at once.
                                    ItemExist = False
                                End If

                            Case "M2"

                                If ItemName = data(0) Then
                                    ItemExist = True
                                    Exit While
                                Else
                                    ItemExist = False
                                End If

                            Case "M3"

                                If ItemName = data(0) Then
                                    ItemExist = True
                                    Exit While
                                Else
                                    ItemExist = False
                                End If

                            Case "M4"

                                If ItemName = data(0) Then
                                    ItemExist = True
                                    Exit While
                                Else
                                    ItemExist = False
                                End If

                            Case "M5"

                                If ItemName = data(0) Then
                                    ItemExist = True
                                    Exit While
                                Else
                                    ItemExist = False
                                End If


                        End Select

                    End If


                End While

                ' Closing the reader also closes FS, and the Using disposes it once more; if an
                ' exception leaves the loop, this line is skipped but the Using still closes the
                ' file.
                objReader.Close()
                End Using

            End If

            ' The second file is read only when the first one did not match.
            If Not ItemExist AndAlso My.Computer.FileSystem.FileExists(Path2) Then

                Using FS As FileStream = New FileStream(Path2, FileMode.Open)

                Dim objReader As StreamReader = New StreamReader(FS)

                Dim InputString As String
                ' Same parsing and matching as for the first file, with the same line layout and
                ' list of types.
                While objReader.Peek() <> -1
                    InputString = objReader.ReadLine()

                    If InputString.Contains("ITEM:") Then
                        InputString = InputString.Remove(0, 5)

                        Dim data As String() = InputString.Split(New Char() {" "c})


                        Select Case data(1)

                            Case "Leitz1"

                                If ItemName = data(0) Then
                                    ItemExist = True
                                    Exit While
                                Else
                                    ItemExist = False
                                End If

                            Case "M2"

                                If ItemName = data(0) Then
                                    ItemExist = True
                                    Exit While
                                Else
                                    ItemExist = False
                                End If


                            Case "M3"

                                If ItemName = data(0) Then
                                    ItemExist = True
                                    Exit While
                                Else
                                    ItemExist = False
                                End If


                            Case "M4"

                                If ItemName = data(0) Then
                                    ItemExist = True
                                    Exit While
                                Else
                                    ItemExist = False
                                End If

                            Case "M5"

                                If ItemName = data(0) Then
                                    ItemExist = True
                                    Exit While
                                Else
                                    ItemExist = False
                                End If


                        End Select

                    End If


                End While

                objReader.Close()
                End Using

            End If
        Catch ex As Exception
            ' After an error ItemExist keeps the value it had at that point, which is False unless
            ' a match was already found.
            MessageBox.Show(ex.Message, "Error in Sub ProofItem", MessageBoxButton.OK, MessageBoxImage.Error)

        End Try

    End Sub

End Class
