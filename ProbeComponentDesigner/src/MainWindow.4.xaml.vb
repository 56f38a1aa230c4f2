' Writes the VRML nodes for part 19 to file number 1, which must already be open. The part is a
' cylinder, cone, cube or sphere, chosen by radio buttons, and is placed down the negative Y axis
' starting from offset H18. H18 is read here but never set here, so it must already hold part 18's
' offset. The method also refreshes the total-length box. Any conversion or output error is shown
' in a message box, and any lines already written stay in the file.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Markup


Partial Public Class ComponentData
    Inherits System.Windows.Window

#Region "---------------------Variables---------------------"

    ''' <summary>
    ''' Running Y offsets: H18 is where part 18 was placed, and H19 is where part 19 is placed.
    ''' </summary>
    Dim H18, H19 As Double
#End Region

    ''' <summary>
    ''' Each shape test is a separate If, so one checked button gives one node. The text fields are
    ''' converted to numbers implicitly, so an empty or non-numeric field throws and is caught
    ''' below.
    ''' </summary>
    Sub VrmlExtensionPart19()
        Try

            If TbExtension_Type_RBSphere19.IsChecked = True Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf TbExtension_Type_RBCube18.IsChecked = True Then
                ' When part 18 is a cube, its Box is centred on H18, so half of its height is
                ' added to reach its lower face. For example, H18=10, TB3_19=5 and TB3_18=4 give
                ' 10+5+2=17.
                H19 = H18 + TbExtension_TB3_19.Text + TbExtension_TB3_18.Text / 2
            Else
                ' The full height of part 19 is added. The cube branch below overwrites this value
                ' with half heights.
                H19 = H18 + TbExtension_TB3_19.Text
            End If

            If TbExtension_Type_RBCyl19.IsChecked = True Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 19 Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                ' Emitted as "0 -" followed by H19, so a positive offset moves the part downward.
                PrintLine(1, "translation 0 -" & H19 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_19.Text)
                ' A cylinder takes both radii from TB2, half of the diameter it holds, so its two
                ' ends are equal.
                PrintLine(1, "topRadius " & TbExtension_TB2_19.Text / 2)
                PrintLine(1, "bottomRadius " & TbExtension_TB2_19.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBCone19.IsChecked = True Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 19 Cone")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H19 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_19.Text)
                ' A cone takes its top radius from TB1 and its bottom radius from TB2, each half
                ' of the field's value.
                PrintLine(1, "topRadius " & TbExtension_TB1_19.Text / 2)
                PrintLine(1, "bottomRadius " & TbExtension_TB2_19.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBCube19.IsChecked = True Then
                ' A Box is centred on its translation, so only half of each cube's height is
                ' added. For example, H18=10, TB3_19=6 and a cube in part 18 with TB3_18=4 give
                ' 10+3+2=15.
                If TbExtension_Type_RBCube18.IsChecked = True Then H19 = H18 + TbExtension_TB3_19.Text / 2 + TbExtension_TB3_18.Text / 2 Else H19 = H18 + TbExtension_TB3_19.Text / 2
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 19 Cube")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H19 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry Box {")
                ' The box is TB2 wide and TB2 deep, with TB3 as its height.
                PrintLine(1, "size " & CDbl(TbExtension_TB2_19.Text) & " " & CDbl(TbExtension_TB3_19.Text) & " " & CDbl(TbExtension_TB2_19.Text))
                PrintLine(1, "}")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBSphere19.IsChecked = True Then
                ' Only the diameter in TB1 sets the sphere's place. With H18=10 and TB1=4, a cube
                ' in part 18 gives 10+4-1=13; any other shape gives 10+2-0.8=11.2.
                If TbExtension_Type_RBCube18.IsChecked = True Then H19 = H18 + TbExtension_TB1_19.Text - TbExtension_TB1_19.Text / 4 Else H19 = H18 + TbExtension_TB1_19.Text / 2 - TbExtension_TB1_19.Text / 5
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 19 Sphere")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H19 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                ' The sphere uses TipColor, while every other shape here uses ShkColor.
                PrintLine(1, "appearance USE " & TipColor)
                PrintLine(1, "geometry Sphere {")
                PrintLine(1, "radius " & TbExtension_TB1_19.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
                ' When the sphere is chosen, part 19's TB3 length is left out, so the total covers
                ' parts 1 through 18.
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text) + CDbl(TbExtension_TB3_16.Text) + CDbl(TbExtension_TB3_17.Text) + CDbl(TbExtension_TB3_18.Text)
            Else
                ' For any other choice, the total includes part 19's TB3 length.
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text) + CDbl(TbExtension_TB3_16.Text) + CDbl(TbExtension_TB3_17.Text) + CDbl(TbExtension_TB3_18.Text) + CDbl(TbExtension_TB3_19.Text)
            End If
        Catch ex As Exception
            ' The caption names this method, so the user can tell which part failed.
            MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart19", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

End Class
