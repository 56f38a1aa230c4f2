' Writes the VRML nodes for the twenty-first extension part to file number 1 and then updates the
' displayed total length. Which radio button is checked picks the shape: cylinder, cone, cube or
' sphere. Its vertical offset H21 is built from the offset H20 of the previous part plus this
' part's size, with a correction when part 20 is a cube. Each shape sits in a Transform that moves
' it down the Y axis by H21. File 1 must already be open for writing, since every PrintLine
' targets it.
Imports System.Runtime.Remoting.Messaging
Imports System.Windows
Imports System.Windows.Controls
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Resources

Partial Public Class ComponentData
  Inherits System.Windows.Window

  ''' <summary>
  ''' Offset of part 20, read here as the base for H21; as a Double field it is 0 if nothing has set
  ''' it.
  ''' </summary>
  Private H20 As Double
  ''' <summary>
  ''' Offset of this part, written into its Transform as the translation 0 -H21 0.
  ''' </summary>
  Private H21 As Double

  Public Sub VrmlExtensionPart21()

    Try
      '******************************************************************
      'This procedure is used to generate the vrml files for the extension
      '******************************************************************

      'next shank part
      'pass extension length from previous part
      If TbExtension_Type_RBSphere21.IsChecked = True Then
        ' A sphere has no height to add: its place is set from its diameter below.
      ElseIf TbExtension_Type_RBCube20.IsChecked = True Then
        ' Example: with H20 = 10, a part 21 length of 5 and a cube part 20 of length 4, this gives
        ' 10 + 5 + 2 = 17.
        H21 = H20 + CDbl(TbExtension_TB3_21.Text) + CDbl(TbExtension_TB3_20.Text) / 2
      Else
        H21 = H20 + CDbl(TbExtension_TB3_21.Text)
      End If

      If TbExtension_Type_RBCyl21.IsChecked = True Then

        PrintLine(1, "#-------------------")
        PrintLine(1, "# Part 21 Cylinder")
        PrintLine(1, "#-------------------")
        PrintLine(1, "Transform {")
        PrintLine(1, "translation 0 -" & H21 & " 0")
        PrintLine(1, "children[")
        PrintLine(1, "Shape {")
        PrintLine(1, "geometry TruncatedCone {")
        PrintLine(1, "appearance USE " & ShkColor)
        PrintLine(1, "height " & TbExtension_TB3_21.Text)
        ' The cylinder is written as a TruncatedCone whose top and bottom radii are equal, both
        ' half of the TB2 diameter.
        PrintLine(1, "topRadius " & CDbl(TbExtension_TB2_21.Text) / 2)
        PrintLine(1, "bottomRadius " & CDbl(TbExtension_TB2_21.Text) / 2)
        PrintLine(1, "}")
        PrintLine(1, "}")
        PrintLine(1, "]")
        PrintLine(1, "}")
        PrintLine(1, "")
      End If

      If TbExtension_Type_RBCone21.IsChecked = True Then

        PrintLine(1, "#-------------------")
        PrintLine(1, "# Part 21 Cone")
        PrintLine(1, "#-------------------")
        PrintLine(1, "Transform {")
        PrintLine(1, "translation 0 -" & H21 & " 0")
        PrintLine(1, "children[")
        PrintLine(1, "Shape {")
        PrintLine(1, "geometry TruncatedCone {")
        PrintLine(1, "appearance USE " & ShkColor)
        PrintLine(1, "height " & TbExtension_TB3_21.Text)
        ' Unlike the cylinder, the top radius comes from TB1 and the bottom radius from TB2, which
        ' gives the taper.
        PrintLine(1, "topRadius " & CDbl(TbExtension_TB1_21.Text) / 2)
        PrintLine(1, "bottomRadius " & CDbl(TbExtension_TB2_21.Text) / 2)
        PrintLine(1, "}")
        PrintLine(1, "}")
        PrintLine(1, "]")
        PrintLine(1, "}")
        PrintLine(1, "")

      End If

      If TbExtension_Type_RBCube21.IsChecked = True Then
        If TbExtension_Type_RBCube20.IsChecked = True Then
          ' This replaces the offset set above with one that adds only half of part 21's length.
          ' Example: H20 = 10, length 5 and a cube part 20 of length 4 give 10 + 2.5 + 2 = 14.5.
          H21 = H20 + CDbl(TbExtension_TB3_21.Text) / 2 + CDbl(TbExtension_TB3_20.Text) / 2
        Else
          H21 = H20 + CDbl(TbExtension_TB3_21.Text) / 2
        End If
        PrintLine(1, "#-------------------")
        PrintLine(1, "# Part 21 Cube")
        PrintLine(1, "#-------------------")
        PrintLine(1, "Transform {")
        PrintLine(1, "translation 0 -" & H21 & " 0")
        PrintLine(1, "children[")
        PrintLine(1, "Shape {")
        PrintLine(1, "geometry Box {")
        PrintLine(1, "size " & CDbl(TbExtension_TB2_21.Text) & " " & CDbl(TbExtension_TB3_21.Text) & " " & CDbl(TbExtension_TB2_21.Text))
        PrintLine(1, "}")
        PrintLine(1, "appearance USE " & ShkColor)
        PrintLine(1, "}")
        PrintLine(1, "]")
        PrintLine(1, "}")
        PrintLine(1, "")

      End If

      If TbExtension_Type_RBSphere21.IsChecked = True Then
        If TbExtension_Type_RBCube20.IsChecked = True Then
          ' The sphere offset uses its diameter from TB1. With H20 = 10 and diameter 8 this gives
          ' 10 + 8 - 2 = 16 after a cube part 20. The else branch gives 10 + 4 - 1.6 = 12.4.
          H21 = H20 + CDbl(TbExtension_TB1_21.Text) - CDbl(TbExtension_TB1_21.Text) / 4
        Else
          H21 = H20 + CDbl(TbExtension_TB1_21.Text) / 2 - CDbl(TbExtension_TB1_21.Text) / 5
        End If

        PrintLine(1, "#-------------------")
        PrintLine(1, "# Part 21 Sphere")
        PrintLine(1, "#-------------------")
        PrintLine(1, "Transform {")
        PrintLine(1, "translation 0 -" & H21 & " 0")
        PrintLine(1, "children[")
        PrintLine(1, "Shape {")
        ' The sphere takes TipColor, while the other shapes take ShkColor.
        PrintLine(1, "appearance USE " & TipColor)
        PrintLine(1, "geometry Sphere {")
        PrintLine(1, "radius " & CDbl(TbExtension_TB1_21.Text) / 2)
        PrintLine(1, "}")
        PrintLine(1, "}")
        PrintLine(1, "]")
        PrintLine(1, "}")
        PrintLine(1, "")

        ' For a sphere the total adds the lengths of parts 1 to 20 only. The Double sum is
        ' converted to text on assignment. Exit Sub then skips the sum below, which also adds part
        ' 21's length.
        TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) +
			CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) +
			CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text) + CDbl(TbExtension_TB3_16.Text) + CDbl(TbExtension_TB3_17.Text) +
			CDbl(TbExtension_TB3_18.Text) + CDbl(TbExtension_TB3_19.Text) + CDbl(TbExtension_TB3_20.Text)
        Exit Sub
      End If

      ' Each CDbl throws on blank or non-numeric text, and that exception is handled by the Catch
      ' below.
      TbExtension_TB_TotalLenght.Text = CDbl(TbExtension_TB3_1.Text) + CDbl(TbExtension_TB3_2.Text) + CDbl(TbExtension_TB3_3.Text) + CDbl(TbExtension_TB3_4.Text) + CDbl(TbExtension_TB3_5.Text) +
			CDbl(TbExtension_TB3_6.Text) + CDbl(TbExtension_TB3_7.Text) + CDbl(TbExtension_TB3_8.Text) + CDbl(TbExtension_TB3_9.Text) + CDbl(TbExtension_TB3_10.Text) + CDbl(TbExtension_TB3_11.Text) +
			CDbl(TbExtension_TB3_12.Text) + CDbl(TbExtension_TB3_13.Text) + CDbl(TbExtension_TB3_14.Text) + CDbl(TbExtension_TB3_15.Text) + CDbl(TbExtension_TB3_16.Text) + CDbl(TbExtension_TB3_17.Text) +
			CDbl(TbExtension_TB3_18.Text) + CDbl(TbExtension_TB3_19.Text) + CDbl(TbExtension_TB3_20.Text) + CDbl(TbExtension_TB3_21.Text)

    Catch ex As Exception
      ' Any failure, such as a box holding text that CDbl cannot convert, ends the method with
      ' this message. Lines already passed to PrintLine are not undone.
      MessageBox.Show(ex.Message, "Error in Sub VrmlExtensionPart21", MessageBoxButton.OK, MessageBoxImage.Hand)
    End Try
  End Sub

End Class
