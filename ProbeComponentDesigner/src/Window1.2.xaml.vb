' Writes the two stacked parts of a probe extension as VRML text into file number 1, which the
' caller must already have opened. Sizes and shape choices come from the window's text boxes and
' option buttons. VrmlExtensionPart1 writes a fixed small cylinder, then the first part, and
' leaves in H1 the depth at which that part is placed. VrmlExtensionPart2 reads H1 to place the
' second part below it, so Part1 must run first. Both parts go down the negative Y axis, each
' method updates the total-length box, and text that is not numeric raises a conversion error that
' is caught and shown in a message box.
Imports System.Windows

Partial Public Class ComponentData

    Inherits System.Windows.Window

    ''' <summary>
    ''' Depths of the first and second parts, kept positive and written after a minus sign. H1 is
    ''' set by VrmlExtensionPart1 and read by VrmlExtensionPart2, so it carries over between the two
    ''' calls.
    ''' </summary>
    Dim H1, H2 As Double

#Region " Part 1 "   'Extension Part 1 
    Sub VrmlExtensionPart1()
        Try
            ' The addition converts the text to Double. For a cylinder or cone the part is placed
            ' at 2 plus its full height, so a height of 10 gives a translation of -12. The cube
            ' branch below replaces this value.
            H1 = 2 + TbExtension_TB3_1.Text  'Тhis value is determined from the height of the extension, the thickness of the ball and the height of the probe

            ' This cylinder is centred at -1 with height 2, so it fills Y from 0 to -2, which is
            ' why the parts below start at a depth of 2.
            PrintLine(1, "#-------------------")
            PrintLine(1, "# Cylinder M2")
            PrintLine(1, "#-------------------")
            PrintLine(1, "Transform {")
            PrintLine(1, "translation 0 -1 0")
            PrintLine(1, "children[")
            PrintLine(1, "Shape {")
            PrintLine(1, "appearance USE Gray")
            PrintLine(1, "geometry Cylinder {")
            PrintLine(1, "height 2")
            PrintLine(1, "radius 1")
            PrintLine(1, "}")
            PrintLine(1, "}")
            PrintLine(1, "]")
            PrintLine(1, "}")
            PrintLine(1, "")

            If (TbExtension_Type_RBCyl1.IsChecked) Then
                ' Diameters under 2 are raised to 2, the diameter of the radius-1 cylinder above,
                ' and written back into the text box so the user sees the value used. The height
                ' has already gone into H1 before any check.
                If (TbExtension_TB2_1.Text < 2) Then TbExtension_TB2_1.Text = 2

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 1 Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H1 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_1.Text)
                PrintLine(1, "topRadius " & TbExtension_TB2_1.Text / 2)
                PrintLine(1, "bottomRadius " & TbExtension_TB2_1.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If (TbExtension_Type_RBCone1.IsChecked) Then
                ' For a cone the first box is the top diameter and the second is the bottom
                ' diameter, and both are raised to at least 2.
                If (TbExtension_TB1_1.Text < 2) Then TbExtension_TB1_1.Text = 2
                If (TbExtension_TB2_1.Text < 2) Then TbExtension_TB2_1.Text = 2

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 1 Cone")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H1 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_1.Text)
                PrintLine(1, "topRadius " & TbExtension_TB1_1.Text / 2)
                PrintLine(1, "bottomRadius " & TbExtension_TB2_1.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If (TbExtension_Type_RBCube1.IsChecked) Then
                If (TbExtension_TB2_1.Text < 2) Then TbExtension_TB2_1.Text = 2
                If (TbExtension_TB3_1.Text < 2) Then TbExtension_TB3_1.Text = 2

                ' A box is centred on its translation, so it goes down by only half its height: a
                ' height of 10 gives H1 = 7, and the box spans depths 2 to 12.
                H1 = 2 + TbExtension_TB3_1.Text / 2 'The height on which the component will be raised

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 1 Cube")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H1 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry Box {")
                ' Width and depth both take the second box, so the box has a square section.
                PrintLine(1, "size " & CDbl(TbExtension_TB2_1.Text) & " " & CDbl(TbExtension_TB3_1.Text) & " " & CDbl(TbExtension_TB2_1.Text))
                PrintLine(1, "}")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            ' At this point the total length counts only the first part; VrmlExtensionPart2
            ' overwrites it.
            TbExtension_TB_TotalLenght.Text = TbExtension_TB3_1.Text

        Catch ex As Exception
            ' A failed conversion stops the part partway through, so the file may be left holding
            ' an unfinished node.
            MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart1", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub
#End Region

#Region " Part 2 "   'Extension Part 2 
    Sub VrmlExtensionPart2()
        Try
            ' The depth of part 2 starts from H1. When part 1 is a box, H1 is its centre, so half
            ' of its height is added back. A cylinder of height 10 followed by a part of height 5
            ' gives 12 + 5 = 17, and a box of height 10 followed by 5 gives 7 + 5 + 5 = 17.
            If TbExtension_Type_RBSphere2.IsChecked = True Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf (TbExtension_Type_RBCube1.IsChecked = True) Then
                H2 = H1 + TbExtension_TB3_2.Text + TbExtension_TB3_1.Text / 2
            Else
                H2 = H1 + TbExtension_TB3_2.Text
            End If

            ' Unlike in part 1, the sizes of part 2 are not raised to a minimum.
            If (TbExtension_Type_RBCyl2.IsChecked) Then

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 2 Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H2 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)

                PrintLine(1, "height " & TbExtension_TB3_2.Text)
                PrintLine(1, "topRadius " & TbExtension_TB2_2.Text / 2)
                PrintLine(1, "bottomRadius " & TbExtension_TB2_2.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If (TbExtension_Type_RBCone2.IsChecked) Then

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 2 Cone")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H2 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)

                PrintLine(1, "height " & TbExtension_TB3_2.Text)
                PrintLine(1, "topRadius " & TbExtension_TB1_2.Text / 2)
                PrintLine(1, "bottomRadius " & TbExtension_TB2_2.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If (TbExtension_Type_RBCube2.IsChecked) Then
                If (TbExtension_Type_RBCube1.IsChecked = True) Then
                    ' A box is centred, so only half its height is added. A box part 1 of height
                    ' 10 (H1 = 7) followed by a box part 2 of height 4 gives 7 + 2 + 5 = 14,
                    ' spanning 12 to 16.
                    H2 = H1 + TbExtension_TB3_2.Text / 2 + TbExtension_TB3_1.Text / 2
                Else
                    H2 = H1 + TbExtension_TB3_2.Text / 2
                End If

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 2 Cube")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H2 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry Box {")
                PrintLine(1, "size " & CDbl(TbExtension_TB2_2.Text) & " " & CDbl(TbExtension_TB3_2.Text) & " " & CDbl(TbExtension_TB2_2.Text))
                PrintLine(1, "}")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If (TbExtension_Type_RBSphere2.IsChecked) Then
                If (TbExtension_Type_RBCube1.IsChecked = True) Then
                    ' The sphere's depth comes from its diameter d in the first box: H1 + 0.75d
                    ' after a box, and H1 + 0.3d otherwise. With d = 4, a box of height 10 gives 7
                    ' + 4 - 1 = 10, and a cylinder of height 10 gives 12 + 2 - 0.8 = 13.2.
                    H2 = H1 + TbExtension_TB1_2.Text - TbExtension_TB1_2.Text / 4
                Else
                    H2 = H1 + TbExtension_TB1_2.Text / 2 - TbExtension_TB1_2.Text / 5
                End If

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 2 Sphere")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H2 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                ' The sphere uses TipColor, whereas every other part in this file uses ShkColor.
                PrintLine(1, "appearance USE " & TipColor)
                PrintLine(1, "geometry Sphere {")
                PrintLine(1, "radius " & TbExtension_TB1_2.Text / 2)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                ' The sphere's size is not added to the total length. Any other choice, including
                ' having no second shape checked, adds the second height box.
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text)
            Else
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart2", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub
#End Region


End Class
