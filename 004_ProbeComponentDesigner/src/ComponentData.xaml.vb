Imports System.Windows.Threading
Imports System.IO.StringReader

Partial Public Class ComponentData
    Inherits System.Windows.Window

    ''' <summary>
    ''' Int16 holds at most 32767. Converting a larger count into this field throws
    ''' OverflowException, so element, line and edge counts must stay within that range.
    ''' </summary>
    Private Num_Elem As Int16 'Altes Script Blaxxun 3d Graphik Information
    Private Num_Lines As Int16
    Private FocusedElem As String
    Private ForcedExit As Boolean
    ''' <summary>
    ''' Every name in this list is Object, not only ViewY, because one As clause covers the whole
    ''' list. Arithmetic on them is late-bound, so type mismatches surface only at run time. All
    ''' start as Nothing.
    ''' </summary>
    Private Angle, Radius, Radius2, CubeX, CubeY, CubeZOben, CubeZMitte, CubeZUnten, ZOben, ZUnten, ViewX, Ny, _
    Ord_Check, ZOrd2, Mjy, Miy, Mix, Mjx, ZOrd1, Ord, Nx, Nz, ViewY As Object
    ''' <summary>
    ''' Both Z1 and Z2 are Single, because the As clause applies to each name in the list.
    ''' </summary>
    Private Z1, Z2 As Single
    ' Variables of TheMath for 3d-Correction
    Private Ymm, Xmm, DeltaE2, DeltaV2, Ym2, Xm2, Vy2, Vx2, V2Z, V2Y, V2X, V1Z, V1Y, V1X, Ytemp2, Xtemp2, Length2 As Object
    ''' <summary>
    ''' All of these are Object, Num_Faces included. Num_Vertex below is Int16, so comparing the two
    ''' counts goes through late binding.
    ''' </summary>
    Private Zmf, Ymf, Xmf, DeltaE, DeltaV, Ym, Xm, Zm, Vkf, Vjf, Vif, Vk, Vj, Vi, VectLength, Vy, Vx, Start_Line, Ytemp, _
    Xtemp, length, Num_Faces As Object 'Altes Script Blaxxun 3d Graphik Information
    ''' <summary>
    ''' The vertex count is limited to 32767 by its Int16 type, matching the Int16 index arrays
    ''' above.
    ''' </summary>
    Private Num_Vertex As Int16  'Altes Script Blaxxun 3d Graphik Information



    'Angezeichnete Variablen im Modell

    Private Path1 As String 'Pfad für den Speicherort der neuen tipsize Datei (Aufrufstruktur im Programmverzeichnis)
    Private Path2 As String 'Pfad für den Speicherort der neuen tipsize Datei (Direkt im Programmverzeichnis)
    ''' <summary>
    ''' Plain private field. WPF data binding needs properties, so this changes only when code
    ''' assigns it, never from TB_ItemName directly.
    ''' </summary>
    Private ItemName As String 'Bezeichnung/Name zum Speichern der neuen tipsize Datei
    Private Hersteller As String
    Private ShankMaterial As String
    ''' <summary>
    ''' C1 and C2 are Strings, separate from the C1_ and C2_ ComboBoxItem fields further down.
    ''' </summary>
    Private C1 As String 'Adaper variable tipsize Datei 
    Private C2 As String 'Adaper variable tipsize Datei 
    ''' <summary>
    ''' Dimensions are kept as text, not numbers. Any calculation needs an explicit conversion,
    ''' which fails on text that does not parse.
    ''' </summary>
    Private HCyl As String
    Private DCyl As String
    Private HCone As String
    Private D1Cone As String
    Private D2Cone As String
    Private HShank As String
    Private DShank As String
    Private DSphere As String
    Private HotSpot As String

    ''' <summary>
    ''' The single As Double covers all 24 names, so H1 to H24 are all Double. There is one per
    ''' extension part row, and no field exists for a 25th part.
    ''' </summary>
    Private H3 As Double
    Private H4 As Double
    Private H5 As Double
    Private H6 As Double
    Private H7 As Double
    Private H8 As Double
    Private H9 As Double
    Private H10 As Double
    Private H11 As Double
    Private H12 As Double
    Private H13 As Double
    Private H14 As Double
    Private H15 As Double
    Private H16 As Double
    Private H17 As Double
    Private H22 As Double
    Private H23 As Double
    Private H24 As Double 'Variablen zur Speicherung der Mastabelle
    ''' <summary>
    ''' HTemp and TipLenght are both Double. Summed lengths pick up binary rounding, for example 0.1
    ''' + 0.2 gives 0.30000000000000004, so round before writing or comparing a total.
    ''' </summary>
    Private HTemp, TipLenght As Double 'Variablen zur Speicherung der angezeichneten Mastabelle ist die Summe der H()-Variablen

    ''' <summary>
    ''' Friend scope lets any class in the assembly read and change PrbTyp, pi, the colours and
    ''' CurrentHeight, not just this window.
    ''' </summary>
    Friend PrbTyp As String
    Friend CurrentHeight As Integer

    ''' <summary>
    ''' Assigning another object to a WithEvents field moves its Handles-bound handlers to the new
    ''' object. Setting the field to Nothing detaches them.
    ''' </summary>
    Friend WithEvents Main As System.Windows.Controls.Border
    Friend WithEvents Lbl_Component As System.Windows.Controls.Label
    Friend WithEvents btn_Back As System.Windows.Controls.Button
    Friend WithEvents btn_Min As System.Windows.Controls.Button
    Friend WithEvents btn_Max As System.Windows.Controls.Button
    Friend WithEvents btn_Normal As System.Windows.Controls.Button
    Friend WithEvents btn_Close As System.Windows.Controls.Button
    Friend WithEvents grid1 As System.Windows.Controls.Grid
    ''' <summary>
    ''' Six tabs: sphere, cylinder, polygon, half sphere, disk and extension. Each has its own
    ''' Update and Export buttons.
    ''' </summary>
    Friend WithEvents TipData As System.Windows.Controls.TabControl
    Friend WithEvents TabSphere As System.Windows.Controls.TabItem
    ''' <summary>
    ''' The sphere tab has a shank diameter box but no shank height box, unlike the cylinder tab
    ''' below.
    ''' </summary>
    Friend WithEvents TbSphere_Lbl_ProbeLenght As System.Windows.Controls.Label
    Friend WithEvents TbSphere_Lbl_DZyl As System.Windows.Controls.Label
    Friend WithEvents TbSphere_Lbl_HZyl As System.Windows.Controls.Label
    Friend WithEvents TbSphere_Lbl_HCone As System.Windows.Controls.Label
    Friend WithEvents TbSphere_Lbl_DShank As System.Windows.Controls.Label
    Friend WithEvents TbSphere_Lbl_DSphere As System.Windows.Controls.Label
    Friend WithEvents TbSphere_Update As System.Windows.Controls.Button
    Friend WithEvents TbSphere_Export As System.Windows.Controls.Button
    Friend WithEvents TabCylinder As System.Windows.Controls.TabItem
    Friend WithEvents TbCyl_Lbl_ProbeLenght As System.Windows.Controls.Label
    Friend WithEvents TbCyl_TB_ProbeLenght As System.Windows.Controls.TextBox
    Friend WithEvents TbCyl_Lbl_DZyl As System.Windows.Controls.Label
    Friend WithEvents TbCyl_Lbl_HZyl As System.Windows.Controls.Label
    Friend WithEvents TbCyl_TB_DZyl As System.Windows.Controls.TextBox
    Friend WithEvents TbCyl_TB_HZyl As System.Windows.Controls.TextBox
    Friend WithEvents TbCyl_Lbl_HCone As System.Windows.Controls.Label
    Friend WithEvents TbCyl_TB_HCone As System.Windows.Controls.TextBox
    Friend WithEvents TbCyl_Lbl_DShank As System.Windows.Controls.Label
    ''' <summary>
    ''' The cylinder tab adds the shank height box that the sphere tab lacks.
    ''' </summary>
    Friend WithEvents TbCyl_Lbl_HShank As System.Windows.Controls.Label
    Friend WithEvents TbCyl_TB_DShank As System.Windows.Controls.TextBox
    Friend WithEvents TbCyl_TB_HShank As System.Windows.Controls.TextBox
    Friend WithEvents TbCyl_Lbl_DSphere As System.Windows.Controls.Label
    Friend WithEvents TbCyl_TB_DSphere As System.Windows.Controls.TextBox
    Friend WithEvents TbCyl_Update As System.Windows.Controls.Button
    Friend WithEvents TbCyl_Export As System.Windows.Controls.Button
    Friend WithEvents TabPolygon As System.Windows.Controls.TabItem
    Friend WithEvents V1Polygon_Lbl_NrOfEdge As System.Windows.Controls.Label
    Friend WithEvents V1Polygon_Lbl_EdgeLength As System.Windows.Controls.Label
    Friend WithEvents V1Polygon_Lbl_Height As System.Windows.Controls.Label
    Friend WithEvents V1Polygon_TB_FaceDraw As System.Windows.Controls.TextBox
    Friend WithEvents V2Polygon_Lbl_NrOfEdge As System.Windows.Controls.Label
    Friend WithEvents V2Polygon_TB_NrOfEdge As System.Windows.Controls.TextBox
    Friend WithEvents V2Polygon_Lbl_UpperEdgeLength As System.Windows.Controls.Label
    Friend WithEvents V2Polygon_TB_UpperEdgeLength As System.Windows.Controls.TextBox
    Friend WithEvents V2Polygon_Lbl_LowerEdgeLength As System.Windows.Controls.Label
    Friend WithEvents V2Polygon_TB_LowerEdgeLength As System.Windows.Controls.TextBox
    Friend WithEvents V2Polygon_Lbl_Height As System.Windows.Controls.Label
    Friend WithEvents V2Polygon_TB_Height As System.Windows.Controls.TextBox
    Friend WithEvents TbPolygon_Update As System.Windows.Controls.Button
    Friend WithEvents TbPolygon_Export As System.Windows.Controls.Button
    Friend WithEvents TabHalfsphere As System.Windows.Controls.TabItem
    ''' <summary>
    ''' The half sphere tab has a single input, the sphere diameter.
    ''' </summary>
    Friend WithEvents TbHalfsphere_Lbl_DSphere As System.Windows.Controls.Label
    Friend WithEvents TbHalfsphere_TB_DSphere As System.Windows.Controls.TextBox
    Friend WithEvents TbHalfsphere_Update As System.Windows.Controls.Button
    Friend WithEvents TbHalfsphere_Export As System.Windows.Controls.Button
    Friend WithEvents TabDisk As System.Windows.Controls.TabItem
    Friend WithEvents RB_V2Disk As System.Windows.Controls.RadioButton
    Friend WithEvents TbDisk_Lbl_ProbeLenght As System.Windows.Controls.Label
    Friend WithEvents TbDisk_Lbl_DZyl As System.Windows.Controls.Label
    Friend WithEvents TbDisk_Lbl_HZyl As System.Windows.Controls.Label
    Friend WithEvents TbDisk_Lbl_HCone As System.Windows.Controls.Label
    Friend WithEvents Shank As System.Windows.Controls.GroupBox
    Friend WithEvents TbDisk_Lbl_DShank As System.Windows.Controls.Label
    Friend WithEvents Force As System.Windows.Controls.GroupBox
    Friend WithEvents TbDisk_Lbl_DForce As System.Windows.Controls.Label
    Friend WithEvents TbDisk_Lbl_HForce As System.Windows.Controls.Label
    Friend WithEvents Disk As System.Windows.Controls.GroupBox
    Friend WithEvents TbDisk_Lbl_DDisk As System.Windows.Controls.Label
    Friend WithEvents TbDisk_Lbl_HDisk As System.Windows.Controls.Label
    Friend WithEvents TbDisk_Update As System.Windows.Controls.Button
    Friend WithEvents TbDisk_Export As System.Windows.Controls.Button
    Friend WithEvents TabExtension As System.Windows.Controls.TabItem
    Friend WithEvents WP_PART As System.Windows.Controls.WrapPanel
    ''' <summary>
    ''' One radio button per extension part, 24 in all, matching the 24 part data rows and H1 to
    ''' H24.
    ''' </summary>
    Friend WithEvents TbExtension_Part_RB_1 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_2 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_3 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_4 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_5 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_6 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_7 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_8 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_9 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_10 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_11 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_12 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_13 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_14 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_15 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_16 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_17 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_18 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_19 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_20 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_21 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_22 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_23 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Part_RB_24 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Add As System.Windows.Controls.Button
    Friend WithEvents TbExtension_Delete As System.Windows.Controls.Button
    Friend WithEvents TbExtension_GB_Part As System.Windows.Controls.GroupBox
    ''' <summary>
    ''' Each part's type buttons sit in their own StackPanel. WPF makes radio buttons under the same
    ''' parent mutually exclusive unless GroupName is set, so each part gets its own type choice.
    ''' </summary>
    Friend WithEvents TbExtension_StckP_Part1 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_StckP_Part2 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_StckP_Part3 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_Type_RBCone3 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBCyl3 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_StckP_Part20 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_Type_RBCone20 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBCyl20 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBSphere20 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_StckP_Part21 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_StckP_Part22 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_Type_RBCone22 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBCyl22 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBCube22 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBSphere22 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_StckP_Part23 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_StckP_Part24 As System.Windows.Controls.StackPanel
    ''' <summary>
    ''' Four column labels for the part rows. Each row below has three TextBoxes and one ComboBox.
    ''' </summary>
    Friend WithEvents TbExtension_StckP_Label As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_Lbl1 As System.Windows.Controls.Label
    Friend WithEvents TbExtension_Lbl2 As System.Windows.Controls.Label
    Friend WithEvents TbExtension_Lbl3 As System.Windows.Controls.Label
    Friend WithEvents TbExtension_Lbl4 As System.Windows.Controls.Label
    Friend WithEvents TbExtension_StckP_PartData1 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_CB1 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData2 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_CB2 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData3 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_TB1_3 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB2_3 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_CB3 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData4 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_TB1_4 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB2_4 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_CB4 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData5 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_TB1_5 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB2_5 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_CB5 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData6 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_TB1_6 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB2_6 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_CB6 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData7 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_TB1_7 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB2_7 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_CB7 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData8 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_TB1_8 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB2_8 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_CB8 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData9 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_TB1_9 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB2_9 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_CB9 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData10 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_TB1_10 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB2_10 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_CB10 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData11 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_TB1_11 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB2_11 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_CB11 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData12 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_TB1_12 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB2_12 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_CB12 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData13 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_TB1_13 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB2_13 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_CB23 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData24 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_TB2_24 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_CB24 As System.Windows.Controls.ComboBox
    ''' <summary>
    ''' The total length is shown as text. The numeric total lives separately in the Double fields
    ''' above.
    ''' </summary>
    Friend WithEvents TbExtension_Lbl_TotalLenght As System.Windows.Controls.Label
    Friend WithEvents TbExtension_Update As System.Windows.Controls.Button
    Friend WithEvents TbExtension_Export As System.Windows.Controls.Button
    Friend WithEvents Lbl_Version As System.Windows.Controls.Label
    Friend WithEvents CB_PCDVersion As System.Windows.Controls.ComboBox
    Friend WithEvents Btn_InstallFile As System.Windows.Controls.Button
    Friend WithEvents Btn_UserFile As System.Windows.Controls.Button
    Friend WithEvents Btn_SetupFile As System.Windows.Controls.Button
    Friend WithEvents Lbl_Manufacturer As System.Windows.Controls.Label
    ''' <summary>
    ''' Four manufacturer items. Each manufacturer has its own probe head list and its own port 1
    ''' and port 2 lists, so adding one means a new item plus three new ComboBoxes.
    ''' </summary>
    Friend WithEvents CB_Manufacturer As System.Windows.Controls.ComboBox
    Friend WithEvents CbItm_Leitz As System.Windows.Controls.ComboBoxItem
    Friend WithEvents CbItm_Renishaw As System.Windows.Controls.ComboBoxItem
    Friend WithEvents CbItm_Tesa As System.Windows.Controls.ComboBoxItem
    Friend WithEvents CbItm_Zeiss As System.Windows.Controls.ComboBoxItem
    Friend WithEvents Lbl_ProbeHead As System.Windows.Controls.Label
    ''' <summary>
    ''' First of four probe head lists, one per manufacturer item.
    ''' </summary>
    Friend WithEvents CB_PH_Leitz As System.Windows.Controls.ComboBox
    ''' <summary>
    ''' X1, X3 and X5 are ComboBoxItems, not part of the X, X2 and Xf coordinate arrays declared
    ''' above.
    ''' </summary>
    Friend WithEvents X1 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents X3 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents X5 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents S2 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents S4 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents Sirio As System.Windows.Controls.ComboBoxItem
    Friend WithEvents CB_PH_Renishaw As System.Windows.Controls.ComboBox
    Friend WithEvents MH8 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents MH20 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents MIH As System.Windows.Controls.ComboBoxItem
    Friend WithEvents MIH_S As System.Windows.Controls.ComboBoxItem
    Friend WithEvents MIP As System.Windows.Controls.ComboBoxItem
    Friend WithEvents PH1 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents PH5 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents PH6 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents PH8 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents PH9 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents PH10M As System.Windows.Controls.ComboBoxItem
    Friend WithEvents PH10MQ As System.Windows.Controls.ComboBoxItem
    Friend WithEvents PH10MQH As System.Windows.Controls.ComboBoxItem
    Friend WithEvents PH10T As System.Windows.Controls.ComboBoxItem
    Friend WithEvents SP80 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents SP600 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents TP1 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents TP800 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents CB_PH_Tesa As System.Windows.Controls.ComboBox
    Friend WithEvents I_ As System.Windows.Controls.ComboBoxItem
    Friend WithEvents I_M8 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents M As System.Windows.Controls.ComboBoxItem
    Friend WithEvents M_M8 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents M75_M8 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents M75_TKJ As System.Windows.Controls.ComboBoxItem
    Friend WithEvents SM65 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents SM65_M8 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents SM75_M8 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents SM75_TKJ As System.Windows.Controls.ComboBoxItem
    Friend WithEvents SM80 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents SM80_M8 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents CB_PH_Zeiss As System.Windows.Controls.ComboBox
    Friend WithEvents DSE As System.Windows.Controls.ComboBoxItem
    Friend WithEvents MT_HSS As System.Windows.Controls.ComboBoxItem
    Friend WithEvents MT_TC As System.Windows.Controls.ComboBoxItem
    Friend WithEvents RDS As System.Windows.Controls.ComboBoxItem
    Friend WithEvents ST As System.Windows.Controls.ComboBoxItem
    Friend WithEvents ST_TC As System.Windows.Controls.ComboBoxItem
    Friend WithEvents ST2 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents ST3 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents VAST As System.Windows.Controls.ComboBoxItem
    Friend WithEvents VAST_XT As System.Windows.Controls.ComboBoxItem
    ''' <summary>
    ''' HEAD is an item in this list, not a separate control.
    ''' </summary>
    Friend WithEvents HEAD As System.Windows.Controls.ComboBoxItem
    Friend WithEvents Lbl_Port1 As System.Windows.Controls.Label
    Friend WithEvents Lbl_Port2 As System.Windows.Controls.Label
    ''' <summary>
    ''' This port 1 list has one item more than the other three, which all start at M2.
    ''' </summary>
    Friend WithEvents CB_P1Leitz As System.Windows.Controls.ComboBox
    Friend WithEvents C1_Leitz1 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C1_M2 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C1_M3 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C1_M4 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C1_M5 As System.Windows.Controls.ComboBoxItem
    ''' <summary>
    ''' Port lists of the other manufacturers offer M2 to M5 only.
    ''' </summary>
    Friend WithEvents CB_P1Renishaw As System.Windows.Controls.ComboBox
    Friend WithEvents C1_R_M2 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C1_R_M3 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C1_R_M4 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C1_R_M5 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents CB_P1Tesa As System.Windows.Controls.ComboBox
    Friend WithEvents C1_T_M2 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C1_T_M3 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C1_T_M4 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C1_T_M5 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents CB_P1Zeiss As System.Windows.Controls.ComboBox
    Friend WithEvents C1_Z_M2 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C1_Z_M3 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C1_Z_M4 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C1_Z_M5 As System.Windows.Controls.ComboBoxItem
    ''' <summary>
    ''' Port 2 lists are separate item sets mirroring port 1 with a C2_ prefix. Changing one port's
    ''' items leaves the other unchanged.
    ''' </summary>
    Friend WithEvents CB_P2Leitz As System.Windows.Controls.ComboBox
    Friend WithEvents C2_Leitz1 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C2_M2 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C2_M3 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C2_M4 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C2_M5 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents CB_P2Renishaw As System.Windows.Controls.ComboBox
    Friend WithEvents C2_R_M2 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C2_R_M3 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C2_R_M4 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C2_R_M5 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents CB_P2Tesa As System.Windows.Controls.ComboBox
    Friend WithEvents C2_T_M2 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C2_T_M3 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C2_T_M4 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C2_T_M5 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents CB_P2Zeiss As System.Windows.Controls.ComboBox
    Friend WithEvents C2_Z_M2 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C2_Z_M3 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C2_Z_M4 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents C2_Z_M5 As System.Windows.Controls.ComboBoxItem
    Friend WithEvents Material As System.Windows.Controls.Grid
    Friend WithEvents GB_ItemName As System.Windows.Controls.GroupBox
    Friend WithEvents Lbl_ItemName As System.Windows.Controls.Label
    Friend WithEvents TB_ItemName As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Shank material choices share one StackPanel, so WPF makes them mutually exclusive unless a
    ''' GroupName says otherwise.
    ''' </summary>
    Friend WithEvents GB_ShankM As System.Windows.Controls.GroupBox
    Friend WithEvents StkP_ShankM As System.Windows.Controls.StackPanel
    Friend WithEvents SteelShank As System.Windows.Controls.RadioButton
    Friend WithEvents CarbonShank As System.Windows.Controls.RadioButton
    Friend WithEvents CeramicsShank As System.Windows.Controls.RadioButton
    ''' <summary>
    ''' Tip material choices form their own group in this StackPanel, independent of the shank
    ''' choice.
    ''' </summary>
    Friend WithEvents GB_TipM As System.Windows.Controls.GroupBox
    Friend WithEvents StkP_TipM As System.Windows.Controls.StackPanel
    Friend WithEvents SteelTip As System.Windows.Controls.RadioButton
    Friend WithEvents RubinTip As System.Windows.Controls.RadioButton
    Friend WithEvents CeramicsTip As System.Windows.Controls.RadioButton

End Class
