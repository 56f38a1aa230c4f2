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

End Class
