' Writes VRML scene text for a disk-type probe into file number 1, building it from stacked shape
' nodes whose sizes are read from the disk text boxes of the window. Two radio buttons choose the
' layout: a plain shank ending in a disk, or a stack of cylinder, cone, shank, force element and
' disk. Each part is a Transform moved down the negative y axis, so running sums of part heights
' decide where each part sits. File 1 must already be open for output when the method runs, and
' the method closes it both after writing and on error.
Imports System.Math
Imports System.Windows
Imports AxblaxxunCC3DLib
Imports AxPASSPORTLib


Partial Public Class ComponentData
    Inherits Window

    ''' <summary>
    ''' If neither radio button is checked, nothing is written and file 1 is left open.
    ''' </summary>
    Public Sub VrmlDisk()
        ' The Pos values and H1/H2 are distances below the origin; they are written with a leading
        ' minus in the translation lines.
        Dim HDisk, PosCylinder, PosCone, PosShank, PosForce, PosDisk, HShank As Double
        Try
            If RB_V1Disk.IsChecked = True Then

                ' Commas become dots and are written back to the boxes, so box text copied
                ' straight into the scene, such as the disk height, uses a dot as decimal
                ' separator.
                TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")
                TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")
                TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")

                ' TipLenght, H1 and H2 are class members, so their values remain after this call.
                TipLenght = CDbl(TbDisk_TB_ProbeLenght.Text)

                HDisk = CDbl(TbDisk_TB_HDisk.Text)

                ' The disk must be shorter than the probe; otherwise the length is raised to disk
                ' height plus 2, in the box too, e.g. disk 3 with length 1 gives 5.
                If HDisk >= TipLenght Then
                    TbDisk_TB_ProbeLenght.Text = CStr(HDisk + 2)
                    TipLenght = HDisk + 2
                End If
                ' After the check above this condition always holds, so TipLenght always ends as
                ' probe length minus disk height: length 30 with disk 2 gives 28, and the raised
                ' case 5 minus 3 gives 2.
                If TipLenght > HDisk Then TipLenght = CDbl(TbDisk_TB_ProbeLenght.Text) - CDbl(TbDisk_TB_HDisk.Text)

                ' The 2 accounts for the top cylinder; with length 30 and disk 2, H1 is 30 and H2
                ' is 32.
                H1 = TipLenght + 2
                H2 = H1 + HDisk

                ' A shank diameter below 2 is raised to 2, so the shank radius is never smaller
                ' than the radius 1 of the top cylinder; the raised value also shows in the box.
                If CDbl(TbDisk_TB_DShank.Text) < 2 Then TbDisk_TB_DShank.Text = "2"

                ' VRML centres a Cylinder on its origin, so this height 2 part at y -1 spans y 0
                ' to -2, the 2 units that H1 and the second layout positions add.
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Cylinder")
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

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                ' The shank has equal top and bottom radii, so it is a straight cylinder of height
                ' TipLenght.
                PrintLine(1, "translation 0 -" + CStr(H1) + " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                ' USE refers to an appearance named with DEF earlier in the same file, so the
                ' names held in ShkColor and TipColor, and Gray, must already be defined in the
                ' open file.
                PrintLine(1, "appearance USE " + ShkColor)
                PrintLine(1, "height " + CStr(TipLenght))
                PrintLine(1, "topRadius " + CStr(CDbl(TbDisk_TB_DShank.Text) / 2))
                PrintLine(1, "bottomRadius " + CStr(CDbl(TbDisk_TB_DShank.Text) / 2))
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                'Disk
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Disk")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                ' The disk sits lower than the shank by exactly the disk height.
                PrintLine(1, "translation 0 -" + CStr(H2) + " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " + TipColor)
                PrintLine(1, "height " + TbDisk_TB_HDisk.Text)
                PrintLine(1, "topRadius " + CStr(CDbl(TbDisk_TB_DDisk.Text) / 2))
                PrintLine(1, "bottomRadius " + CStr(CDbl(TbDisk_TB_DDisk.Text) / 2))
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                ' Closing here ends the first layout; the second block writes to file 1 only if
                ' its own button is checked.
                FileClose(1)

            End If

            If RB_V2Disk.IsChecked = True Then

                TbDisk_TB_DZyl.Text = Replace(TbDisk_TB_DZyl.Text, ",", ".")
                TbDisk_TB_HZyl.Text = Replace(TbDisk_TB_HZyl.Text, ",", ".")
                TbDisk_TB_HCone.Text = Replace(TbDisk_TB_HCone.Text, ",", ".")
                TbDisk_TB_DShank.Text = Replace(TbDisk_TB_DShank.Text, ",", ".")
                TbDisk_TB_DForce.Text = Replace(TbDisk_TB_DForce.Text, ",", ".")
                TbDisk_TB_HForce.Text = Replace(TbDisk_TB_HForce.Text, ",", ".")
                TbDisk_TB_DDisk.Text = Replace(TbDisk_TB_DDisk.Text, ",", ".")
                TbDisk_TB_HDisk.Text = Replace(TbDisk_TB_HDisk.Text, ",", ".")
                TbDisk_TB_ProbeLenght.Text = Replace(TbDisk_TB_ProbeLenght.Text, ",", ".")

                ' Only the cylinder diameter is raised to a minimum of 2 in this layout; the shank
                ' and force diameters are used as typed.
                If CDbl(TbDisk_TB_DZyl.Text) < 2 Then TbDisk_TB_DZyl.Text = "2"

                ' The shank fills whatever probe length is left after the 2-unit top, cylinder and
                ' cone: length 30, cylinder 5 and cone 3 give 20. No check stops it going negative
                ' when those parts exceed the length.
                HShank = (CDbl(TbDisk_TB_ProbeLenght.Text) - CDbl(TbDisk_TB_HZyl.Text) - CDbl(TbDisk_TB_HCone.Text)) - 2
                ' With the same numbers, PosCylinder is 7 and PosCone is 10.
                PosCylinder = 2 + CDbl(TbDisk_TB_HZyl.Text)
                PosCone = 2 + CDbl(TbDisk_TB_HZyl.Text) + CDbl(TbDisk_TB_HCone.Text)
                ' The terms cancel, so PosShank always equals the probe length, 30 in the example.
                PosShank = 2 + CDbl(TbDisk_TB_HZyl.Text) + CDbl(TbDisk_TB_HCone.Text) + HShank
                ' The force element and disk therefore lie below the probe length, each offset by
                ' its own full height.
                PosForce = PosShank + CDbl(TbDisk_TB_HForce.Text)
                ' With HForce 4 and HDisk 2, PosForce is 34 and PosDisk is 36. The disk is offset
                ' by its full height.
                PosDisk = PosForce + CDbl(TbDisk_TB_HDisk.Text)

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Cylinder")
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

                'Cylinder
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                PrintLine(1, "translation 0 -" + CStr(PosCylinder) + " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE Gray")
                PrintLine(1, "height " + TbDisk_TB_HZyl.Text)
                ' Equal radii make this first part a straight cylinder of diameter DZyl.
                PrintLine(1, "topRadius " + CStr(CDbl(TbDisk_TB_DZyl.Text) / 2))
                PrintLine(1, "bottomRadius " + CStr(CDbl(TbDisk_TB_DZyl.Text) / 2))
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                'Cone
                PrintLine(1, "#-------------------")
                PrintLine(1, "# CONE")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                ' The cone tapers from the cylinder radius at the top to the shank radius at the
                ' bottom, joining the two diameters.
                PrintLine(1, "translation 0 -" + CStr(PosCone) + " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE Gray")
                PrintLine(1, "height " + TbDisk_TB_HCone.Text)
                PrintLine(1, "topRadius " + CStr(CDbl(TbDisk_TB_DZyl.Text) / 2))
                PrintLine(1, "bottomRadius " + CStr(CDbl(TbDisk_TB_DShank.Text) / 2))
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                'Schaft
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                ' The shank height is the computed HShank, not a box value, so changing the
                ' length, cylinder or cone height resizes it.
                PrintLine(1, "translation 0 -" + CStr(PosShank) + " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " + ShkColor)
                PrintLine(1, "height " + CStr(HShank))
                PrintLine(1, "topRadius " + CStr(CDbl(TbDisk_TB_DShank.Text) / 2))
                PrintLine(1, "bottomRadius " + CStr(CDbl(TbDisk_TB_DShank.Text) / 2))
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")

                PrintLine(1, "")

                'Kraftwandler
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Cylinder")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                ' The force element uses its own diameter and height boxes and Gray appearance.
                PrintLine(1, "translation 0 -" + CStr(PosForce) + " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE Gray")
                PrintLine(1, "height " + TbDisk_TB_HForce.Text)
                PrintLine(1, "topRadius " + CStr(CDbl(TbDisk_TB_DForce.Text) / 2))
                PrintLine(1, "bottomRadius " + CStr(CDbl(TbDisk_TB_DForce.Text) / 2))
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                'Disk
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Disk")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Transform {")
                ' The disk uses TipColor, like the disk of the first layout.
                PrintLine(1, "translation 0 -" + CStr(PosDisk) + " 0")
                PrintLine(1, "children[")
                PrintLine(1, "Shape {")
                PrintLine(1, "geometry TruncatedCone {")
                PrintLine(1, "appearance USE " + TipColor)
                PrintLine(1, "height " + TbDisk_TB_HDisk.Text)
                PrintLine(1, "topRadius " + CStr(CDbl(TbDisk_TB_DDisk.Text) / 2))
                PrintLine(1, "bottomRadius " + CStr(CDbl(TbDisk_TB_DDisk.Text) / 2))
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "]")
                PrintLine(1, "}")
                PrintLine(1, "")

                ' File 1 is closed only after the whole stack has been written.
                FileClose(1)
            End If

        Catch ex As Exception
            ' A CDbl failure on empty or non-numeric box text jumps here, after any lines already
            ' printed; closing file 1 ends the partly written scene before the message is shown.
            FileClose(1)
            MessageBox.Show(ex.Message, "Error in Sub VrmlCylinder", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub


End Class
