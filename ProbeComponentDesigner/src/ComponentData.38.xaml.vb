' Writes part 6 of a probe extension as a VRML block, choosing a cylinder, cone, cube or sphere
' from the form's radio buttons, and then updates the total length box. It reads the shared offset
' H5 left by part 5 and stores its own offset in H6, so it must run after the part 5 routine.
' Output goes to file number 1, which must already be open for writing.
Imports System.Windows.Controls
Imports System.Windows

Partial Public Class ComponentData

    Inherits System.Windows.Window

    Public Sub VrmlExtensionPart6()

        Try

            ' The first offset is the one used by the cylinder and cone. The cube and sphere
            ' branches below replace it.
            If TbExtension_Type_RBSphere6.IsChecked Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf TbExtension_Type_RBCube5.IsChecked Then
                ' When part 5 is a cube, half of its height is also added. For example, H5 = 20,
                ' part 6 height 8 and part 5 height 6 give H6 = 20 + 8 + 3 = 31.
                H6 = H5 + TbExtension_TB3_6.Text + TbExtension_TB3_5.Text / 2
            Else
                H6 = H5 + TbExtension_TB3_6.Text
            End If

            If TbExtension_Type_RBCyl6.IsChecked Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 6 Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                ' The offset is written with a minus sign, so each part is placed further down the
                ' y axis.
                PrintLine(1, "translation 0 -" & H6 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_6.Text)
                ' Both radii come from the same diameter field, which makes a straight cylinder.
                PrintLine(1, "topRadius " & TbExtension_TB2_6.Text / 2)
                PrintLine(1, "bottomRadius " & TbExtension_TB2_6.Text / 2)
                PrintLine(1, "}") 'geometry
                PrintLine(1, "}") 'shape
                PrintLine(1, "]") 'children
                PrintLine(1, "}") 'Transform
                PrintLine(1, "") ' Leerzeile
            End If

            If TbExtension_Type_RBCone6.IsChecked Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 6 Cone")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H6 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_6.Text)
                ' The top radius comes from field 1 and the bottom radius from field 2, so the two
                ' diameters set the taper.
                PrintLine(1, "topRadius " & TbExtension_TB1_6.Text / 2)
                PrintLine(1, "bottomRadius " & TbExtension_TB2_6.Text / 2)
                PrintLine(1, "}") ' geometry
                PrintLine(1, "}") 'shape
                PrintLine(1, "]") 'children
                PrintLine(1, "}") ' Transform
                PrintLine(1, "") ' Leerzeile
            End If

            If TbExtension_Type_RBCube6.IsChecked Then

                If TbExtension_Type_RBCube5.IsChecked Then
                    ' A box is positioned by its centre, so only half of its own height is added.
                    H6 = H5 + TbExtension_TB3_6.Text / 2 + TbExtension_TB3_5.Text / 2
                Else
                    H6 = H5 + TbExtension_TB3_6.Text / 2
                End If

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 6 Cube")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H6 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry Box {")
                ' Field 2 is used for both width and depth, giving a square footprint with field 3
                ' as the height.
                PrintLine(1, "size " & CDbl(TbExtension_TB2_6.Text) & " " & CDbl(TbExtension_TB3_6.Text) & " " & CDbl(TbExtension_TB2_6.Text))
                PrintLine(1, "}") ' geometry
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "}") 'Shape
                PrintLine(1, "]") ' children
                PrintLine(1, "}") ' Transform
                PrintLine(1, "") ' Leerzeile
            End If

            If TbExtension_Type_RBSphere6.IsChecked Then

                If TbExtension_Type_RBCube5.IsChecked Then
                    ' With diameter 4, this gives H5 + 3 after a cube and H5 + 1.2 otherwise (the
                    ' Else branch), so the sphere overlaps the part above it.
                    H6 = H5 + TbExtension_TB1_6.Text - TbExtension_TB1_6.Text / 4
                Else
                    H6 = H5 + TbExtension_TB1_6.Text / 2 - TbExtension_TB1_6.Text / 5
                End If

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 6 Sphere")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H6 & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                ' The sphere uses the tip colour instead of the shaft colour.
                PrintLine(1, "appearance USE " & TipColor)
                PrintLine(1, "geometry Sphere {")
                PrintLine(1, "radius " & TbExtension_TB1_6.Text / 2)
                PrintLine(1, "}") ' Geometry
                PrintLine(1, "}")
                PrintLine(1, "]") ' Children
                PrintLine(1, "}") ' Transform
                PrintLine(1, "")

                ' A sphere's height is left out of the total. For example, heights 10, 5, 5, 5, 5
                ' give 30 here, and 33 in the Else branch if part 6 is 3.
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text)

            Else

                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text)

            End If

            Exit Sub

        Catch ex As Exception
            ' Any failure is shown in a message box, and the total is then not updated. Lines
            ' already written to the file stay there.
            MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart6", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try

    End Sub

End Class
