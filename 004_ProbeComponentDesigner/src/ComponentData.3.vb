Imports System.Environment
Imports System.Xml.XPath
Imports System.Windows

Partial Public Class ComponentData
    Inherits System.Windows.Window

    Dim CubeX, CubeY, CubeZOben, CubeZMitte, CubeZUnten
    Dim ZOben, ZUnten As Object
    Dim TipMaterial As String

    Friend WithEvents TbExtension_Type_RBCone23 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBCyl23 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBCube23 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBSphere23 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBSphere24 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_TB3_3 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB3_4 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB3_5 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB3_6 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB3_7 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB3_8 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB3_9 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB3_10 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB3_11 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB3_12 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB3_13 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB3_14 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB3_15 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB3_16 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB3_17 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB3_18 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB3_19 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB3_20 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB3_21 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB3_22 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB1_23 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB2_23 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB3_23 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB1_24 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB3_24 As System.Windows.Controls.TextBox


    ''' <summary>
    ''' Writes segment 23 to file number 1, which must already be open. Only the checked shape is
    ''' written; if no shape is checked, nothing is written.
    ''' </summary>
    Public Sub ExtensionPart23()
        Try

            ' Top of segment 23 is the sum of lengths 1 to 22. For example, 22 segments of 10 give
            ' ZOben = 220. An empty or non-numeric box makes CDbl throw, and nothing is written
            ' for this segment.
            ZOben = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text) + CDbl(TbExtension_TB3_16.Text) + CDbl(TbExtension_TB3_17.Text) + CDbl(TbExtension_TB3_18.Text) + CDbl(TbExtension_TB3_19.Text) + CDbl(TbExtension_TB3_20.Text) + CDbl(TbExtension_TB3_21.Text) + CDbl(TbExtension_TB3_22.Text)
            ' With a length of 15 for segment 23, ZUnten = 235.
            ZUnten = ZOben + CDbl(TbExtension_TB3_23.Text)
            If TbExtension_Type_RBCone23.IsChecked = True Then
                ' Z values are printed as positive numbers after a literal minus, so the part runs
                ' down negative Z, e.g. "cone 0 0 -220 ... 0 0 -235 ...". TB1 is the top value and
                ' TB2 the bottom value.
                PrintLine(1, "cone 0 0 -" & ZOben & " " & CDbl(TbExtension_TB1_23.Text) & " 0 0 -" & ZUnten & " " & CDbl(TbExtension_TB2_23.Text))
            End If
            If TbExtension_Type_RBCyl23.IsChecked = True Then
                ' A cylinder uses only TB2_23; TB1_23 is ignored for this shape.
                PrintLine(1, "cylinder 0 0 -" & ZOben & " 0 0 -" & ZUnten & " " & CDbl(TbExtension_TB2_23.Text))
            End If
            If TbExtension_Type_RBCube23.IsChecked = True Then
                ' The block is centred on the Z axis with half-widths from TB2_23, e.g. 8 gives ±4
                ' in X and Y.
                CubeX = CDbl(TbExtension_TB2_23.Text) / 2
                CubeY = CDbl(TbExtension_TB2_23.Text) / 2
                ' CubeZOben is already negative and is printed without a literal minus. CubeZUnten
                ' stays positive and gets the literal minus in the face lines.
                CubeZOben = ZOben * -1
                CubeZMitte = CDbl(TbExtension_TB3_23.Text) / 2
                CubeZMitte = CubeZMitte + ZOben
                CubeZUnten = ZOben + CDbl(TbExtension_TB3_23.Text)

                ' The count announces the six face lines that follow and must match them.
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
            If TbExtension_Type_RBSphere23.IsChecked = True Then
                PrintLine(1, "color " & TipMaterial)
                ' The sphere is placed at the total length field, not at ZUnten. The tip lands at
                ' the end of segment 23 only if that field equals the summed lengths.
                PrintLine(1, "sphere 0 0 -" & CDbl(TbExtension_TB_TotalLenght.Text) & " " & CDbl(TbExtension_TB1_23.Text))
                PrintLine(1, "hotspot 0 0 -" & CDbl(TbExtension_TB_TotalLenght.Text) & " 0 0 1 " & CDbl(TbExtension_TB1_23.Text) & " " & CDbl(TbExtension_TB1_23.Text) & " ball")
                PrintLine(1, "endtip")
            End If

        Catch ex As Exception
            ' Lines printed before the failure stay in the file, so the output can hold a partial
            ' segment.
            MessageBox.Show(ex.Message, "Error in Sub ExtensionPart23", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub
    Public Sub ExtensionPart24()
        Try
            ' This sum includes segment 23, so segment 24 starts where segment 23 ends.
            ZOben = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text) + CDbl(TbExtension_TB3_16.Text) + CDbl(TbExtension_TB3_17.Text) + CDbl(TbExtension_TB3_18.Text) + CDbl(TbExtension_TB3_19.Text) + CDbl(TbExtension_TB3_20.Text) + CDbl(TbExtension_TB3_21.Text) + CDbl(TbExtension_TB3_22.Text) + CDbl(TbExtension_TB3_23.Text)
            ZUnten = ZOben + CDbl(TbExtension_TB3_24.Text)
            ' Segment 24 can only be written as a sphere tip.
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

    Private Sub TbExtension_Update_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Update.Click
        Try
            ' When validation fails, the preview is left as it was.
            If Not TbExtension_ProofValue() Then Exit Sub
            VrmlBasic()
            VrmlProbe()
            VrmlUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_Update_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    Private Sub TbExtension_Export_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Export.Click
        Try
            ' Export runs the same check as the preview, so invalid values are never exported.
            If Not TbExtension_ProofValue() Then Exit Sub
            CreateItem()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub TbExtension_Export_Click", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub
End Class
