' Writes the VRML text for part 22 of an extension to the file open as number 1, choosing a
' cylinder, cone, box or sphere from whichever radio button is checked. Each shape sits in a
' Transform shifted down the Y axis by H22, which is built from H21 and the heights typed for
' parts 21 and 22, so H21 must already hold part 21's offset. Afterwards the total length box is
' refreshed from the TB3 height fields. Any conversion or file error is caught and shown in a
' message box.
Imports System.Windows
Imports System.Windows.Shapes
Imports System.Windows.Media
Imports System.Windows.Controls
Imports System.ComponentModel.Design
Imports WinForms = System.Windows.Forms
Imports Point = System.Windows.Point
Imports System.Globalization




Partial Public Class ComponentData
    Inherits System.Windows.Window


#Region "#   SUB Extension part 22"

    ''' <summary>
    ''' Stores its offset in the shared field H22, and reads H21, ShkColor and TipColor, so those
    ''' must be set before it runs.
    ''' </summary>
    Public Sub VrmlExtensionPart22()

        ' If a CDbl call fails on non-numeric text, or file 1 is not open, the Catch stops the
        ' output partway, so the file can hold a half-written block and the total length is not
        ' updated.
        Try
            If TbExtension_Type_RBSphere22.IsChecked Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf TbExtension_Type_RBCube21.IsChecked Then
                ' When part 21 is a box, only half its height is added, on top of part 22's full
                ' height. For example, H21 = 10, TB3_22 = 4 and TB3_21 = 6 give 10 + 4 + 3 = 17.
                H22 = H21 + CDbl(TbExtension_TB3_22.Text) + CDbl(TbExtension_TB3_21.Text) / 2
            Else
                ' This also runs when no shape button is checked; in that case nothing is written,
                ' but H22 is still set.
                H22 = H21 + CDbl(TbExtension_TB3_22.Text)
            End If

            If TbExtension_Type_RBCyl22.IsChecked Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 22 Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                ' The minus sign turns H22 into a downward shift, and the invariant culture makes
                ' the decimal separator a period whatever the user's locale.
                PrintLine(1, "translation 0 -" + H22.ToString(CultureInfo.InvariantCulture) + " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " + ShkColor)

                PrintLine(1, "height " + TbExtension_TB3_22.Text)
                ' The cylinder uses TB2 for both radii, so it is a TruncatedCone with equal ends.
                PrintLine(1, "topRadius " + (CDbl(TbExtension_TB2_22.Text) / 2).ToString(CultureInfo.InvariantCulture))
                PrintLine(1, "bottomRadius " + (CDbl(TbExtension_TB2_22.Text) / 2).ToString(CultureInfo.InvariantCulture))
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBCone22.IsChecked Then
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 22 Cone")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" + H22.ToString(CultureInfo.InvariantCulture) + " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " + ShkColor)

                PrintLine(1, "height " + TbExtension_TB3_22.Text)
                ' The cone takes its top radius from TB1 and its bottom radius from TB2, each
                ' halved from a diameter.
                PrintLine(1, "topRadius " + (CDbl(TbExtension_TB1_22.Text) / 2).ToString(CultureInfo.InvariantCulture))
                PrintLine(1, "bottomRadius " + (CDbl(TbExtension_TB2_22.Text) / 2).ToString(CultureInfo.InvariantCulture))
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBCube22.IsChecked Then

                If TbExtension_Type_RBCube21.IsChecked Then
                    ' This replaces the H22 set above, so that the box's centre sits half its own
                    ' height below part 21. For example, 10 + 4/2 + 6/2 = 15.
                    H22 = H21 + CDbl(TbExtension_TB3_22.Text) / 2 + CDbl(TbExtension_TB3_21.Text) / 2
                Else
                    H22 = H21 + CDbl(TbExtension_TB3_22.Text) / 2
                End If

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 22 Cube")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" + H22.ToString(CultureInfo.InvariantCulture) + " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry Box {")
                ' The box uses TB2 for both X and Z, giving a square cross-section, and TB3 for
                ' its height along Y.
                PrintLine(1, "size " + CDbl(TbExtension_TB2_22.Text).ToString(CultureInfo.InvariantCulture) + " " + CDbl(TbExtension_TB3_22.Text).ToString(CultureInfo.InvariantCulture) + " " + CDbl(TbExtension_TB2_22.Text).ToString(CultureInfo.InvariantCulture))

                PrintLine(1, "}")
                PrintLine(1, "appearance USE " + ShkColor)
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBSphere22.IsChecked Then
                If TbExtension_Type_RBCube21.IsChecked Then
                    ' The sphere's offset depends only on its own diameter D from TB1, not on any
                    ' height: here it is H21 + 0.75·D, so D = 8 and H21 = 10 give 16.
                    H22 = H21 + CDbl(TbExtension_TB1_22.Text) - CDbl(TbExtension_TB1_22.Text) / 4
                Else
                    ' Otherwise it is H21 + 0.3·D, so D = 8 and H21 = 10 give 12.4.
                    H22 = H21 + CDbl(TbExtension_TB1_22.Text) / 2 - CDbl(TbExtension_TB1_22.Text) / 5
                End If

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 22 Sphere")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" + H22.ToString(CultureInfo.InvariantCulture) + " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                ' Unlike the other three shapes, the sphere takes its appearance from TipColor.
                PrintLine(1, "appearance USE " + TipColor)
                PrintLine(1, "geometry Sphere {")

                PrintLine(1, "radius " + (CDbl(TbExtension_TB1_22.Text) / 2).ToString(CultureInfo.InvariantCulture))

                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                ' For a sphere, part 22's TB3 height is left out of the total, so only parts 1 to
                ' 21 are summed.
                TbExtension_TB_TotalLenght.Text = CStr(CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text) + CDbl(TbExtension_TB3_16.Text) + CDbl(TbExtension_TB3_17.Text) + CDbl(TbExtension_TB3_18.Text) + CDbl(TbExtension_TB3_19.Text) + CDbl(TbExtension_TB3_20.Text) + CDbl(TbExtension_TB3_21.Text))


            Else
                ' Every other choice, including none checked, adds part 22's TB3 height to the
                ' heights of parts 1 to 21.
                TbExtension_TB_TotalLenght.Text = CStr(CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) + CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text) + CDbl(TbExtension_TB3_16.Text) + CDbl(TbExtension_TB3_17.Text) + CDbl(TbExtension_TB3_18.Text) + CDbl(TbExtension_TB3_19.Text) + CDbl(TbExtension_TB3_20.Text) + CDbl(TbExtension_TB3_21.Text) + CDbl(TbExtension_TB3_22.Text))
            End If

        Catch ex As Exception
            ' The message names this sub so the user can tell which part's output failed.
            MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart22", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try

    End Sub

#End Region


End Class
