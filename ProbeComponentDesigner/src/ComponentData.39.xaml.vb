' Writes the VRML nodes for the seventh part of a probe extension to the already open file number
' 1 and updates the total-length box. The part's shape comes from the four Part 7 radio buttons,
' and its sizes come from the TB1_7, TB2_7 and TB3_7 text boxes. Its vertical place H7 is built on
' H6, which must already hold the previous part's value. Shape nodes reference the ShkColor and
' TipColor appearance names, which the caller's output has to define.
Imports System.Windows
Imports System.Security.AccessControl
Imports Microsoft.Win32
Imports System.IO.File
Imports System.Xml.Serialization
Imports System.CodeDom.Compiler
Imports System.Security.Principal

Partial Public Class ComponentData
    Inherits System.Windows.Window

#Region " --- VrmlExtensionPart7 ---"

    Public Sub VrmlExtensionPart7()

        Try

            ' This first placement puts H7 at H6 plus this part's height, plus half of part 6's
            ' height when part 6 is a cube. For example, H6 50, cube height 10 and part 7 height
            ' 20 give 75. The cube and sphere branches below overwrite H7.
            If TbExtension_Type_RBSphere7.IsChecked Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf TbExtension_Type_RBCube6.IsChecked Then
                H7 = H6 + TbExtension_TB3_7.Text + (TbExtension_TB3_6.Text / 2)
            Else
                H7 = H6 + TbExtension_TB3_7.Text
            End If

            If TbExtension_Type_RBCyl7.IsChecked Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 7 Cylinder")
                PrintLine(1, "#-------------------")
                ' Translations are written with a minus sign, so each part sits H7 units lower on
                ' the Y axis.
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H7 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                ' A cylinder is written as a TruncatedCone with equal top and bottom radii, both
                ' half of TB2_7.
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_7.Text)
                PrintLine(1, "topRadius " & TbExtension_TB2_7.Text / 2)
                PrintLine(1, "bottomRadius " & TbExtension_TB2_7.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBCone7.IsChecked Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 7 Cone")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H7 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_7.Text)
                ' For a cone, TB1_7 gives the top diameter and TB2_7 the bottom diameter, and each
                ' is halved into a radius.
                PrintLine(1, "topRadius " & TbExtension_TB1_7.Text / 2)
                PrintLine(1, "bottomRadius " & TbExtension_TB2_7.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBCube7.IsChecked Then
                ' A box is placed by its centre, so only half of its height is added, plus half of
                ' part 6 when that part is also a cube.
                If TbExtension_Type_RBCube6.IsChecked Then
                    H7 = H6 + (TbExtension_TB3_7.Text / 2) + (TbExtension_TB3_6.Text / 2)
                Else
                    H7 = H6 + (TbExtension_TB3_7.Text / 2)
                End If
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 7 Cube")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H7 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry Box {")
                ' The box is square in cross-section: TB2_7 wide and deep, and TB3_7 tall.
                PrintLine(1, "size " & CDbl(TbExtension_TB2_7.Text) & " " & CDbl(TbExtension_TB3_7.Text) & " " & CDbl(TbExtension_TB2_7.Text))
                PrintLine(1, "}")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBSphere7.IsChecked Then

                ' For a diameter of 8, H7 is H6 + 6 after a cube, otherwise H6 + 4 − 1.6 = H6 +
                ' 2.4.
                If TbExtension_Type_RBCube6.IsChecked Then
                    H7 = H6 + TbExtension_TB1_7.Text - (TbExtension_TB1_7.Text / 4)
                Else
                    H7 = H6 + (TbExtension_TB1_7.Text / 2) - (TbExtension_TB1_7.Text / 5)
                End If

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 7 Sphere")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H7 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                ' Only the sphere uses TipColor; the other shapes use ShkColor.
                PrintLine(1, "appearance USE " & TipColor)
                PrintLine(1, "geometry Sphere {")
                PrintLine(1, "radius " & TbExtension_TB1_7.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                ' When part 7 is a sphere, its height field is left out of the total, so only
                ' parts 1 to 6 are summed.
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text)

            Else
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text)
            End If

        Catch ex As Exception
            ' Any conversion failure, such as an empty or non-numeric box, ends up here. Lines
            ' already printed stay in the file.
            MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart7", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try

    End Sub
#End Region


End Class
