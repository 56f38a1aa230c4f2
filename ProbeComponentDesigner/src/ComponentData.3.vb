' Writes a probe's geometry to file number 1 as text lines, one part at a time, and checks the
' inputs before the update or export buttons act on them. ExtensionPart1 opens the item entry and
' writes part 1. Each later ExtensionPartN writes part N: parts 2 to 22 go through the shared
' ExtensionPart, and parts 23 and 24 have their own bodies. Parts are stacked down the negative z
' axis by adding up the lengths of the parts above them, and a sphere part places the tip at the
' total length. The shared fields ZOben, ZUnten and the Cube values carry positions between calls,
' and ExtensionCube5Connection reads the values left by the last cube part, so it must run after
' that part. Both click handlers call TbExtension_ProofValue first and do nothing more when any
' part fails.
Imports System.Environment
Imports System.Xml.XPath
Imports System.Windows

Partial Public Class ComponentData
    Inherits System.Windows.Window

    ''' <summary>
    ''' Material name written as the colour line before each sphere tip, so the tip is coloured
    ''' apart from the ShankMaterial that ExtensionPart1 writes first.
    ''' </summary>
    Dim TipMaterial As String


    ''' <summary>
    ''' Follows the same steps as ExtensionPart for part 23, but names the 22 length boxes of the
    ''' parts above it one by one instead of looping.
    ''' </summary>
    Public Sub ExtensionPart23()
        Try

            ' The top of part 23 is the sum of the lengths of parts 1 to 22. An empty or
            ' non-numeric box makes CDbl throw, and the Catch below reports it before any line for
            ' this part is written.
            ZOben = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text) + CDbl(TbExtension_TB3_16.Text) + CDbl(TbExtension_TB3_17.Text) + CDbl(TbExtension_TB3_18.Text) + CDbl(TbExtension_TB3_19.Text) + CDbl(TbExtension_TB3_20.Text) + CDbl(TbExtension_TB3_21.Text) + CDbl(TbExtension_TB3_22.Text)
            ' With a length of 15 for segment 23, ZUnten = 235. A sphere has no length.
            If Not TbExtension_Type_RBSphere23.IsChecked = True Then ZUnten = ZOben + CDbl(TbExtension_TB3_23.Text)
            ' The connect line that closes the probe reads the bottom of the last part here.
            CubeZUnten = ZUnten
            ' The cone runs from radius TB1 at z = -ZOben to radius TB2 at z = -ZUnten. The minus
            ' signs are literal text, so ZOben and ZUnten are written as positive numbers after
            ' them, for example "-220" and "-235".
            If TbExtension_Type_RBCone23.IsChecked = True Then
                PrintLine(1, "cone 0 0 -" & ZOben & " " & CDbl(TbExtension_TB1_23.Text) & " 0 0 -" & ZUnten & " " & CDbl(TbExtension_TB2_23.Text))
            End If
            If TbExtension_Type_RBCyl23.IsChecked = True Then
                ' A cylinder has a single radius, taken from TB2 alone, and spans the same z range
                ' as the cone.
                PrintLine(1, "cylinder 0 0 -" & ZOben & " 0 0 -" & ZUnten & " " & CDbl(TbExtension_TB2_23.Text))
            End If
            ' A square block centred on the z axis, half of TB2 on each side. Example: ZOben 220,
            ' TB3 15, TB2 6 give CubeX = CubeY = 3, CubeZOben = -220 (already negative, so it is
            ' written without an extra minus), CubeZMitte = 227.5 and CubeZUnten = 235.
            If TbExtension_Type_RBCube23.IsChecked = True Then
                CubeX = CDbl(TbExtension_TB2_23.Text) / 2
                CubeY = CDbl(TbExtension_TB2_23.Text) / 2
                CubeZOben = ZOben * -1
                CubeZMitte = CDbl(TbExtension_TB3_23.Text) / 2
                CubeZMitte = CubeZMitte + ZOben
                CubeZUnten = ZOben + CDbl(TbExtension_TB3_23.Text)

                ' The faces are, in order, the sides at y = -CubeY, y = +CubeY, x = -CubeX and x =
                ' +CubeX, then the top at z = CubeZOben and the bottom at z = -CubeZUnten.
                PrintLine(1, "solid 6")
                ' 6 faces for a block, each defined with 4 points
                'Ebene1
                PrintLine(1, "face 4 -" & CubeX & " -" & CubeY & " " & CubeZOben & " " & CubeX & " -" & CubeY & " " & CubeZOben & " " & CubeX & " -" & CubeY & " -" & CubeZUnten & " -" & CubeX & " -" & CubeY & " -" & CubeZUnten)
                'Ebene2
                PrintLine(1, "face 4 -" & CubeX & " " & CubeY & " " & CubeZOben & " " & CubeX & " " & CubeY & " " & CubeZOben & " " & CubeX & " " & CubeY & " -" & CubeZUnten & " -" & CubeX & " " & CubeY & " -" & CubeZUnten)
                'Ebene3
                PrintLine(1, "face 4 -" & CubeX & " -" & CubeY & " " & CubeZOben & " -" & CubeX & " " & CubeY & " " & CubeZOben & " -" & CubeX & " " & CubeY & " -" & CubeZUnten & " -" & CubeX & " -" & CubeY & " -" & CubeZUnten)
                'Ebene4
                PrintLine(1, "face 4 " & CubeX & " -" & CubeY & " " & CubeZOben & " " & CubeX & " " & CubeY & " " & CubeZOben & " " & CubeX & " " & CubeY & " -" & CubeZUnten & " " & CubeX & " -" & CubeY & " -" & CubeZUnten)
                'Ebene5
                PrintLine(1, "face 4 -" & CubeX & " -" & CubeY & " " & CubeZOben & " " & CubeX & " -" & CubeY & " " & CubeZOben & " " & CubeX & " " & CubeY & " " & CubeZOben & " -" & CubeX & " " & CubeY & " " & CubeZOben)
                'Ebene6
                PrintLine(1, "face 4 -" & CubeX & " -" & CubeY & " -" & CubeZUnten & " " & CubeX & " -" & CubeY & " -" & CubeZUnten & " " & CubeX & " " & CubeY & " -" & CubeZUnten & " -" & CubeX & " " & CubeY & " -" & CubeZUnten)
            End If
            ' The sphere is centred at the total length, not at ZOben. TB1 is written as its
            ' radius and twice more on the hotspot line, which uses the same centre and the axis 0
            ' 0 1.
            If TbExtension_Type_RBSphere23.IsChecked = True Then
                PrintLine(1, "color " & TipMaterial)
                PrintLine(1, "sphere 0 0 -" & CDbl(TbExtension_TB_TotalLenght.Text) & " " & CDbl(TbExtension_TB1_23.Text))
                PrintLine(1, "hotspot 0 0 -" & CDbl(TbExtension_TB_TotalLenght.Text) & " 0 0 1 " & CDbl(TbExtension_TB1_23.Text) & " " & CDbl(TbExtension_TB1_23.Text) & " ball")
                PrintLine(1, "endtip")
            End If

        Catch ex As Exception
            ' Lines printed before the failure stay in file 1, so a part can be left half written,
            ' for example a cube with fewer than six faces.
            MessageBox.Show(ex.Message, "Error in Sub ExtensionPart23", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Only the sphere choice writes anything for part 24. Any other shape still computes ZUnten
    ''' but leaves CubeZUnten and the file unchanged.
    ''' </summary>
    Public Sub ExtensionPart24()
        Try
            ' The top of part 24 is the sum of the lengths of parts 1 to 23. Any box that fails to
            ' convert ends the method in the Catch below.
            ZOben = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text) + CDbl(TbExtension_TB3_16.Text) + CDbl(TbExtension_TB3_17.Text) + CDbl(TbExtension_TB3_18.Text) + CDbl(TbExtension_TB3_19.Text) + CDbl(TbExtension_TB3_20.Text) + CDbl(TbExtension_TB3_21.Text) + CDbl(TbExtension_TB3_22.Text) + CDbl(TbExtension_TB3_23.Text)
            If Not TbExtension_Type_RBSphere24.IsChecked = True Then ZUnten = ZOben + CDbl(TbExtension_TB3_24.Text)
            ' Segment 24 can only be written as a sphere tip, which has no length.
            If TbExtension_Type_RBSphere24.IsChecked = True Then
                PrintLine(1, "color " & TipMaterial)
                PrintLine(1, "sphere 0 0 -" & CDbl(TbExtension_TB_TotalLenght.Text) & " " & CDbl(TbExtension_TB1_24.Text))
                PrintLine(1, "hotspot 0 0 -" & CDbl(TbExtension_TB_TotalLenght.Text) & " 0 0 1 " & CDbl(TbExtension_TB1_24.Text) & " " & CDbl(TbExtension_TB1_24.Text) & " ball")
                PrintLine(1, "endtip")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub ExtensionPart24", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the item in the form of the polygon probe's entry, then writes part 1.
    ''' </summary>
    Public Sub ExtensionPart1()
        ' The ITEM line with ItemName and C1 opens the entry, so ExtensionPart1 must be the first
        ' part written. File number 1 must already be open for every PrintLine here.
        PrintLine(1, "ITEM:" & ItemName & " " & C1)
        PrintLine(1, "color " & ShankMaterial)
        PrintLine(1, "ribcount 20")
        ' The colour and ribcount lines come before any shape line, so they apply to every part
        ' written after them.
        ExtensionPart(1)
    End Sub
    ''' <summary>
    ''' ExtensionPart2 to ExtensionPart22 only pass their own number to ExtensionPart.
    ''' </summary>
    Public Sub ExtensionPart2()
        ExtensionPart(2)
    End Sub
    Public Sub ExtensionPart3()
        ExtensionPart(3)
    End Sub
    Public Sub ExtensionPart4()
        ExtensionPart(4)
    End Sub
    Public Sub ExtensionPart5()
        ExtensionPart(5)
    End Sub
    Public Sub ExtensionPart6()
        ExtensionPart(6)
    End Sub
    Public Sub ExtensionPart7()
        ExtensionPart(7)
    End Sub
    Public Sub ExtensionPart8()
        ExtensionPart(8)
    End Sub
    Public Sub ExtensionPart9()
        ExtensionPart(9)
    End Sub
    Public Sub ExtensionPart10()
        ExtensionPart(10)
    End Sub
    Public Sub ExtensionPart11()
        ExtensionPart(11)
    End Sub
    Public Sub ExtensionPart12()
        ExtensionPart(12)
    End Sub
    Public Sub ExtensionPart13()
        ExtensionPart(13)
    End Sub
    Public Sub ExtensionPart14()
        ExtensionPart(14)
    End Sub
    Public Sub ExtensionPart15()
        ExtensionPart(15)
    End Sub
    Public Sub ExtensionPart16()
        ExtensionPart(16)
    End Sub
    Public Sub ExtensionPart17()
        ExtensionPart(17)
    End Sub
    Public Sub ExtensionPart18()
        ExtensionPart(18)
    End Sub
    Public Sub ExtensionPart19()
        ExtensionPart(19)
    End Sub
    Public Sub ExtensionPart20()
        ExtensionPart(20)
    End Sub
    Public Sub ExtensionPart21()
        ExtensionPart(21)
    End Sub
    Public Sub ExtensionPart22()
        ExtensionPart(22)
    End Sub

    ''' <summary>
    ''' Writes customize part Number to file number 1 in the form of ExtensionPart23: the part
    ''' starts where parts 1 to Number - 1 end (part 1 at 0), ends its own length (TB3) further and
    ''' writes the line of the shape that its radio buttons choose.
    ''' </summary>
    Private Sub ExtensionPart(ByVal Number As Integer)
        Try
            ' ZOben is reset to 0 because it is a shared field still holding the previous part's
            ' top. For Number 1 the loop does not run, so part 1 starts at the origin.
            ZOben = 0
            ' Example: lengths 10, 20 and 15 for parts 1 to 3 and Number 3 give ZOben = 30, then
            ' ZUnten = 45 below.
            For Part As Integer = 1 To Number - 1
                ZOben = ZOben + CDbl(PartField("TB3_", Part).Text)
            Next
            ' A sphere has no height: its tip is placed at the total length below.
            If Not PartShape("Sphere", Number) Then ZUnten = ZOben + CDbl(PartField("TB3_", Number).Text)
            ' The connect line that closes the probe reads the bottom of the last part here.
            CubeZUnten = ZUnten
            ' For a sphere part, ZUnten is not recomputed, so the CubeZUnten set above keeps the
            ' bottom left by the previous part's call.
            If PartShape("Cone", Number) Then
                PrintLine(1, "cone 0 0 -" & ZOben & " " & CDbl(PartField("TB1_", Number).Text) & " 0 0 -" & ZUnten & " " & CDbl(PartField("TB2_", Number).Text))
            End If
            If PartShape("Cyl", Number) Then
                PrintLine(1, "cylinder 0 0 -" & ZOben & " 0 0 -" & ZUnten & " " & CDbl(PartField("TB2_", Number).Text))
            End If
            ' CubeZUnten needs no recomputing here, because a cube is not a sphere and ZUnten
            ' above already equals ZOben plus this part's length.
            If PartShape("Cube", Number) Then
                CubeX = CDbl(PartField("TB2_", Number).Text) / 2
                CubeY = CubeX
                CubeZOben = ZOben * -1
                ' CubeZMitte is the depth of the cube's mid-height, which ExtensionCube5Connection
                ' uses for its four side connects.
                CubeZMitte = ZOben + CDbl(PartField("TB3_", Number).Text) / 2

                PrintLine(1, "solid 6")
                PrintLine(1, "face 4 -" & CubeX & " -" & CubeY & " " & CubeZOben & " " & CubeX & " -" & CubeY & " " & CubeZOben & " " & CubeX & " -" & CubeY & " -" & CubeZUnten & " -" & CubeX & " -" & CubeY & " -" & CubeZUnten)
                PrintLine(1, "face 4 -" & CubeX & " " & CubeY & " " & CubeZOben & " " & CubeX & " " & CubeY & " " & CubeZOben & " " & CubeX & " " & CubeY & " -" & CubeZUnten & " -" & CubeX & " " & CubeY & " -" & CubeZUnten)
                PrintLine(1, "face 4 -" & CubeX & " -" & CubeY & " " & CubeZOben & " -" & CubeX & " " & CubeY & " " & CubeZOben & " -" & CubeX & " " & CubeY & " -" & CubeZUnten & " -" & CubeX & " -" & CubeY & " -" & CubeZUnten)
                PrintLine(1, "face 4 " & CubeX & " -" & CubeY & " " & CubeZOben & " " & CubeX & " " & CubeY & " " & CubeZOben & " " & CubeX & " " & CubeY & " -" & CubeZUnten & " " & CubeX & " -" & CubeY & " -" & CubeZUnten)
                PrintLine(1, "face 4 -" & CubeX & " -" & CubeY & " " & CubeZOben & " " & CubeX & " -" & CubeY & " " & CubeZOben & " " & CubeX & " " & CubeY & " " & CubeZOben & " -" & CubeX & " " & CubeY & " " & CubeZOben)
                PrintLine(1, "face 4 -" & CubeX & " -" & CubeY & " -" & CubeZUnten & " " & CubeX & " -" & CubeY & " -" & CubeZUnten & " " & CubeX & " " & CubeY & " -" & CubeZUnten & " -" & CubeX & " " & CubeY & " -" & CubeZUnten)
            End If
            ' The sphere is written at the total length with radius TB1, exactly as in
            ' ExtensionPart23.
            If PartShape("Sphere", Number) Then
                PrintLine(1, "color " & TipMaterial)
                PrintLine(1, "sphere 0 0 -" & CDbl(TbExtension_TB_TotalLenght.Text) & " " & CDbl(PartField("TB1_", Number).Text))
                PrintLine(1, "hotspot 0 0 -" & CDbl(TbExtension_TB_TotalLenght.Text) & " 0 0 1 " & CDbl(PartField("TB1_", Number).Text) & " " & CDbl(PartField("TB1_", Number).Text) & " ball")
                PrintLine(1, "endtip")
            End If

        Catch ex As Exception
            ' The part number in the title shows which part failed.
            MessageBox.Show(ex.Message, "Error in Sub ExtensionPart" & Number, MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The text box TB1_, TB2_ or TB3_ of customize part Number.
    ''' </summary>
    Private Function PartField(ByVal Field As String, ByVal Number As Integer) As Controls.TextBox
        ' Builds a control name such as "TbExtension_TB3_7". If no element has that name, FindName
        ' returns Nothing and reading Text throws, which the Catch in ExtensionPart reports.
        Return CType(FindName("TbExtension_" & Field & Number), Controls.TextBox)
    End Function

    ''' <summary>
    ''' Whether the Cone, Cyl, Cube or Sphere button of customize part Number is checked; part 1
    ''' has no sphere button.
    ''' </summary>
    Private Function PartShape(ByVal Shape As String, ByVal Number As Integer) As Boolean
        ' Builds a name such as "TbExtension_Type_RBCube5", so Shape must match the button name
        ' suffix exactly. A button that is not found counts as not checked.
        Dim Button As Controls.RadioButton = CType(FindName("TbExtension_Type_RB" & Shape & Number), Controls.RadioButton)
        Return Button IsNot Nothing AndAlso Button.IsChecked = True
    End Function

    ''' <summary>
    ''' Closes a probe whose last part is a cube: a connect line on each of its five free faces,
    ''' the four sides at half its height and the bottom, each with the face's inward normal.
    ''' </summary>
    Public Sub ExtensionCube5Connection()
        ' Example: CubeX = CubeY = 3, CubeZMitte = 55 and CubeZUnten = 60 give "connect 0 -3 -55 0
        ' 1 0" first and "connect 0 0 -60 0 0 1" last, each followed by C2.
        PrintLine(1, "connect 0 -" & CubeY & " -" & CubeZMitte & " 0 1 0 " & C2)
        PrintLine(1, "connect 0 " & CubeY & " -" & CubeZMitte & " 0 -1 0 " & C2)
        PrintLine(1, "connect -" & CubeX & " 0 -" & CubeZMitte & " 1 0 0 " & C2)
        PrintLine(1, "connect " & CubeX & " 0 -" & CubeZMitte & " -1 0 0 " & C2)
        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
    End Sub

    ''' <summary>
    ''' Checks customize parts 1 up to My.Settings.PartCounter; the first part that fails shows
    ''' its message and the answer is False.
    ''' </summary>
    Public Function TbExtension_ProofValue() As Boolean
        ' Entry Part - 1 checks part Part, so the order of this array must match the part numbers.
        Dim ProofParts() As Func(Of Boolean) = {AddressOf ProofPart1, AddressOf ProofPart2, AddressOf ProofPart3, AddressOf ProofPart4,
            AddressOf ProofPart5, AddressOf ProofPart6, AddressOf ProofPart7, AddressOf ProofPart8, AddressOf ProofPart9,
            AddressOf ProofPart10, AddressOf ProofPart11, AddressOf ProofPart12, AddressOf ProofPart13, AddressOf ProofPart14,
            AddressOf ProofPart15, AddressOf ProofPart16, AddressOf ProofPart17, AddressOf ProofPart18, AddressOf ProofPart19,
            AddressOf ProofPart20, AddressOf ProofPart21, AddressOf ProofPart22, AddressOf ProofPart23, AddressOf ProofPart24}
        ' When PartCounter is 0 or less, the loop does not run and the result is True. The loop
        ' stops at the first failing part, so the parts after it are not checked.
        For Part As Integer = 1 To My.Settings.PartCounter
            If Not ProofParts(Part - 1)() Then
                MessageBox.Show(MessageProofTb, "Bitte Überprüfen!", MessageBoxButton.OK, MessageBoxImage.Warning)
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' The inputs are checked before anything is rebuilt. VrmlBasic, VrmlProbe and VrmlUpdate then
    ''' run in that order, and an exception in any of them skips the ones after it.
    ''' </summary>
    Private Sub TbExtension_Update_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Update.Click
        Try
            ' TbExtension_ProofValue has already shown its warning, so this handler only stops.
            If Not TbExtension_ProofValue() Then Exit Sub
            VrmlBasic()
            VrmlProbe()
            VrmlUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_Update_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Export runs CreateItem only after every counted part passes TbExtension_ProofValue.
    ''' Exceptions from either call end up in the message box below.
    ''' </summary>
    Private Sub TbExtension_Export_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Export.Click
        Try
            If Not TbExtension_ProofValue() Then Exit Sub
            CreateItem()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_Export_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub
End Class
