Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Controls

Partial Public Class ComponentData
    Inherits System.Windows.Window

#Region "Fields"

#End Region

#Region "Variables for temporary storage"
#End Region

#Region "VRML Part 8 Extensions"

    ' ADD_20130619

#Region "VrmlExtensionPart8"
    ''' <summary>
    ''' Writes part 8 to file number 1, which must already be open for output, otherwise PrintLine
    ''' throws.
    ''' </summary>
    Public Sub VrmlExtensionPart8()
        Try
            ' Part 8 VRML generation

            ' Additional variables for qualitative calculation of the translate for the Part 8 appearance from the starting point
            ' Position starts from H7 Value

            ' The graphic translations are approximate and depend on the shape combinations
            ' This is only an attempt
            ' Maybe it can be done better !!

            If TbExtension_Type_RBSphere8.IsChecked = True Then
                ' A sphere has no height to add: its place is set from its diameter below.
            ElseIf TbExtension_Type_RBCube7.IsChecked = True Then
                ' Part 7 is a cube
                H8 = H7 + TbExtension_TB3_8.Text + TbExtension_TB3_7.Text / 2
            Else
                ' With Option Strict off the Text values convert to Double, so this is numeric
                ' addition, not string joining. A blank or non-numeric height throws here, before
                ' anything is written. For example, H7 40, part 8 height 10 and a part 7 cube
                ' height of 6 give 40 + 10 + 3 = 53.
                H8 = H7 + TbExtension_TB3_8.Text
            End If

            If TbExtension_Type_RBCyl8.IsChecked = True Then
                ' Part 8 is a cylinder
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 8 Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                ' The minus sign places the part below the previous one along negative Y, so H8 is
                ' kept as a positive depth.
                PrintLine(1, "translation 0 " & "-" & CStr(H8) & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_8.Text)
                ' Both radii are TB2_8 halved, so TB2_8 holds a diameter. A bad value here throws
                ' after the opening lines are written, leaving the block unclosed.
                PrintLine(1, "topRadius " & CStr(TbExtension_TB2_8.Text / 2))
                PrintLine(1, "bottomRadius " & CStr(TbExtension_TB2_8.Text / 2))
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            If TbExtension_Type_RBCone8.IsChecked = True Then
                ' Part 8 is a cone
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 8 Cone")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 " & "-" & CStr(H8) & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "height " & TbExtension_TB3_8.Text)
                ' The top diameter comes from TB1_8 and the bottom from TB2_8, so the cone tapers
                ' between the two.
                PrintLine(1, "topRadius " & CStr(TbExtension_TB1_8.Text / 2))
                PrintLine(1, "bottomRadius " & CStr(TbExtension_TB2_8.Text / 2))
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If


            ' This branch and the sphere branch replace the H8 set above. A Box is centred on its
            ' translation, so only half its height is added: H7 40 and height 10 give 45.
            If TbExtension_Type_RBCube8.IsChecked = True Then

                ' Additional variables for qualitative calculation of the translate for the Part 8 appearance from the starting point
                ' Position starts from H7 Value

                ' The graphic translations are approximate and depend on the shape combinations
                ' This is only an attempt
                ' Maybe it can be done better !!

                If TbExtension_Type_RBCube7.IsChecked = True Then
                    ' Part 7 is a cube
                    H8 = H7 + TbExtension_TB3_8.Text / 2 + TbExtension_TB3_7.Text / 2
                Else
                    H8 = H7 + TbExtension_TB3_8.Text / 2
                End If

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 8 Cube")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 " & "-" & CStr(H8) & " 0")

                PrintLine(1, "children[")
                PrintLine(1, "Shape {")

                PrintLine(1, "geometry Box {")

                ' Width and depth both come from TB2_8, so the box has a square cross-section.
                PrintLine(1, "size " & CStr(CDbl(TbExtension_TB2_8.Text)) & " " & CStr(CDbl(TbExtension_TB3_8.Text)) & " " & CStr(CDbl(TbExtension_TB2_8.Text)))
                PrintLine(1, "}")
                PrintLine(1, "appearance USE " & ShkColor)
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")
            End If

            ' For a sphere the total length leaves out TB3_8. In every other case, including when
            ' no part 8 type is checked, TB3_8 is added.
            If TbExtension_Type_RBSphere8.IsChecked = True Then

                ' Additional variables for qualitative calculation of the translate for the Part 8 appearance from the starting point
                ' Position starts from H7 Value

                ' The graphic translations are approximate and depend on the shape combinations
                ' This is only an attempt
                ' Maybe it can be done better !!

                If TbExtension_Type_RBCube7.IsChecked = True Then
                    ' Part 7 is a cube
                    H8 = H7 + TbExtension_TB1_8.Text - TbExtension_TB1_8.Text / 4
                Else
                    ' The sphere offset uses its diameter, not the height field. Diameter 10 gives
                    ' H7 + 5 - 2 = H7 + 3, or H7 + 10 - 2.5 = H7 + 7.5 after a cube.
                    H8 = H7 + TbExtension_TB1_8.Text / 2 - TbExtension_TB1_8.Text / 5
                End If

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Part 8 Sphere")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 " & "-" & CStr(H8) & " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                ' The sphere uses TipColor while the other shapes use ShkColor. USE needs that
                ' name defined by DEF earlier in the file.
                PrintLine(1, "appearance USE " & TipColor)
                PrintLine(1, "geometry Sphere {")
                PrintLine(1, "radius " & CStr(TbExtension_TB1_8.Text / 2))
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                ' ADD_20130620
                TbExtension_TB_TotalLenght.Text = CStr(CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text))

            Else
                ' ADD_20130620
                TbExtension_TB_TotalLenght.Text = CStr(CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) + CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text))

            End If

        Catch ex As Exception
            ' Errors are only reported, and lines already written stay in the file.
            MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart8", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try

    End Sub
#End Region

#End Region

End Class
