' Writes the VRML text for extension parts 23 and 24 of a probe model to file number 1 with
' PrintLine, so that file must already be open when either method is called. Each part's shape
' comes from its radio buttons, and its size comes from its text boxes: TB1 and TB2 hold diameters
' and TB3 holds a length. Its offset down the Y axis builds on the previous part's offset (H22
' gives H23, which gives H24), so part 23 must be written before part 24. Each method also
' refreshes the total-length box, and shows any failure in a message box.
Imports System.Math
Imports Microsoft.Win32
Imports blaxxun.Interop.CC3D
Imports AxblaxxunCC3DLib
Imports System.Windows.Forms.Integration
Imports System.Windows.Forms
Imports System.Windows.Controls
Imports System.Windows
Imports AxPASSPORTLib

Partial Public Class ComponentData
    Inherits System.Windows.Window

    ''' <summary>
    ''' Every CDbl below throws on empty or non-numeric text; the Catch then reports it, but lines
    ''' already printed stay in the file.
    ''' </summary>
    Public Sub VrmlExtensionPart23()
        Try
            If TbExtension_Type_RBSphere23.IsChecked Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf TbExtension_Type_RBCube22.IsChecked Then
                ' A cube's H value marks its middle (see the cube branch), so half of part 22's
                ' length is added to reach its end. Example: H22 = 10, part 23 length 4, part 22
                ' length 6, so H23 = 10 + 4 + 3 = 17.
                H23 = H22 + CDbl(TbExtension_TB3_23.Text) + CDbl(TbExtension_TB3_22.Text) / 2.0
            Else
                H23 = H22 + CDbl(TbExtension_TB3_23.Text)
            End If

            If TbExtension_Type_RBCyl23.IsChecked Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 23 Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                ' The offset is printed negated, so the parts stack downward along Y.
                PrintLine(1, "translation 0 -" & H23 & " 0")
                PrintLine(1, "children[")

                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                ' USE only resolves if an appearance with this name was defined earlier in the
                ' same VRML output.
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_23.Text)
                ' The top and bottom radii are the same halved TB2 diameter, so this cone shape
                ' draws a straight cylinder.
                PrintLine(1, "topRadius " & CDbl(TbExtension_TB2_23.Text) / 2.0)
                PrintLine(1, "bottomRadius " & CDbl(TbExtension_TB2_23.Text) / 2.0)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBCone23.IsChecked Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 23 Cone")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H23 & " 0")
                PrintLine(1, "children[")

                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_23.Text)
                ' The top radius comes from TB1 and the bottom from TB2, which lets the two ends
                ' differ.
                PrintLine(1, "topRadius " & CDbl(TbExtension_TB1_23.Text) / 2.0)
                PrintLine(1, "bottomRadius " & CDbl(TbExtension_TB2_23.Text) / 2.0)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            ' This recomputes H23 and overrides the value from the first block, because the box is
            ' placed by its middle rather than a full length past H22.
            If TbExtension_Type_RBCube23.IsChecked Then
                If TbExtension_Type_RBCube22.IsChecked Then
                    ' Example: H22 = 10, part 23 length 4, part 22 length 6, so H23 = 10 + 2 + 3 =
                    ' 15.
                    H23 = H22 + CDbl(TbExtension_TB3_23.Text) / 2.0 + CDbl(TbExtension_TB3_22.Text) / 2.0
                Else
                    H23 = H22 + CDbl(TbExtension_TB3_23.Text) / 2.0
                End If

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 23 Cube")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H23 & " 0")
                PrintLine(1, "children[")

                PrintLine(1, "Shape {")
                PrintLine(1, "geometry Box {")
                ' The width and depth both use TB2, giving a square cross-section, and TB3 sets
                ' the height.
                PrintLine(1, "size " & CDbl(TbExtension_TB2_23.Text) & " " & CDbl(TbExtension_TB3_23.Text) & " " & CDbl(TbExtension_TB2_23.Text))
                PrintLine(1, "}")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBSphere23.IsChecked Then
                If TbExtension_Type_RBCube22.IsChecked Then
                    ' The offset comes only from the sphere's TB1 diameter D: 0.75 D after a cube
                    ' part and 0.3 D otherwise. Example with D = 8: 6 after a cube and 2.4
                    ' otherwise.
                    H23 = H22 + CDbl(TbExtension_TB1_23.Text) - CDbl(TbExtension_TB1_23.Text) / 4.0
                Else
                    H23 = H22 + CDbl(TbExtension_TB1_23.Text) / 2.0 - CDbl(TbExtension_TB1_23.Text) / 5.0
                End If
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 23 Sphere")
                PrintLine(1, "#-------------------")

                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H23 & " 0")
                PrintLine(1, "children[")

                PrintLine(1, "Shape {")
                ' The sphere uses TipColor where the other shapes use ShkColor.
                PrintLine(1, "appearance USE " & TipColor)
                PrintLine(1, "geometry Sphere {")
                PrintLine(1, "radius " & CDbl(TbExtension_TB1_23.Text) / 2.0)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                ' The sphere's own TB3 length is left out of the total, and Exit Sub skips the sum
                ' below that would include it. Every TB3 box from 1 to 22 must still hold a
                ' number.
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text) + CDbl(TbExtension_TB3_16.Text) + CDbl(TbExtension_TB3_17.Text) + CDbl(TbExtension_TB3_18.Text) + CDbl(TbExtension_TB3_19.Text) + CDbl(TbExtension_TB3_20.Text) + CDbl(TbExtension_TB3_21.Text) + CDbl(TbExtension_TB3_22.Text)
                Exit Sub
            End If
            ' The total covers TB3 of parts 1 through 23, so a part 23 whose length box is empty
            ' raises an error here.
            TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text) + CDbl(TbExtension_TB3_16.Text) + CDbl(TbExtension_TB3_17.Text) + CDbl(TbExtension_TB3_18.Text) + CDbl(TbExtension_TB3_19.Text) + CDbl(TbExtension_TB3_20.Text) + CDbl(TbExtension_TB3_21.Text) + CDbl(TbExtension_TB3_22.Text) + CDbl(TbExtension_TB3_23.Text)

        Catch ex As Exception
            ' The error is only shown, and the method then returns normally, so the caller carries
            ' on writing the file.
            System.Windows.MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart23", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same placement rules as part 23 and reads H23, so VrmlExtensionPart23 must run
    ''' first. Geometry is printed only when the sphere button is checked; for other shapes this
    ''' method only sets H24 and the total.
    ''' </summary>
    Public Sub VrmlExtensionPart24()
        Try
            If TbExtension_Type_RBSphere24.IsChecked Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf TbExtension_Type_RBCube23.IsChecked Then
                ' As for part 23, half of a cube predecessor's length is added to reach that
                ' cube's end.
                H24 = H23 + CDbl(TbExtension_TB3_24.Text) + CDbl(TbExtension_TB3_23.Text) / 2.0
            Else
                H24 = H23 + CDbl(TbExtension_TB3_24.Text)
            End If
            ' A sphere replaces the H24 set above with an offset taken from its diameter, using
            ' 0.75 D after a cube and 0.3 D otherwise.
            If TbExtension_Type_RBSphere24.IsChecked Then
                If TbExtension_Type_RBCube23.IsChecked Then
                    H24 = H23 + CDbl(TbExtension_TB1_24.Text) - CDbl(TbExtension_TB1_24.Text) / 4.0
                Else
                    H24 = H23 + CDbl(TbExtension_TB1_24.Text) / 2.0 - CDbl(TbExtension_TB1_24.Text) / 5.0
                End If
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 24 Sphere")
                PrintLine(1, "#-------------------")

                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" & H24 & " 0")
                PrintLine(1, "children[")

                PrintLine(1, "Shape {")
                PrintLine(1, "appearance USE " & TipColor)
                PrintLine(1, "geometry Sphere {")
                PrintLine(1, "radius " & CDbl(TbExtension_TB1_24.Text) / 2.0)
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                ' The sphere's length is excluded, so the sum stops at part 23.
                TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text) + CDbl(TbExtension_TB3_16.Text) + CDbl(TbExtension_TB3_17.Text) + CDbl(TbExtension_TB3_18.Text) + CDbl(TbExtension_TB3_19.Text) + CDbl(TbExtension_TB3_20.Text) + CDbl(TbExtension_TB3_21.Text) + CDbl(TbExtension_TB3_22.Text) + CDbl(TbExtension_TB3_23.Text)
                Exit Sub
            End If
            ' Parts 1 through 24 are summed, so the TB3 box of every part up to 24 must parse as a
            ' number.
            TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text) + CDbl(TbExtension_TB3_16.Text) + CDbl(TbExtension_TB3_17.Text) + CDbl(TbExtension_TB3_18.Text) + CDbl(TbExtension_TB3_19.Text) + CDbl(TbExtension_TB3_20.Text) + CDbl(TbExtension_TB3_21.Text) + CDbl(TbExtension_TB3_22.Text) + CDbl(TbExtension_TB3_23.Text) + CDbl(TbExtension_TB3_24.Text)

        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart24", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try

    End Sub
End Class
