' Writes probe geometry as VRML text to file number 1, which the caller must already have opened.
' VrmlCylinder derives stacked segment positions from the dimensions typed into the cylinder tab,
' writes back a corrected probe length, and emits a fixed 2-unit head cylinder, shaft, cone,
' shank, tip segment and sphere. VrmlPolygon emits one indexed face set from the window's vertex
' and face arrays. Each routine closes file 1 when it finishes, so it must be the last writer of
' that file. The appearance names used with USE must already be defined with DEF earlier in the
' output.
Imports System.Windows
Imports System.Globalization

Partial Public Class ComponentData
    Inherits System.Windows.Window

#Region "Vrml Writing Subroutine"
    Sub VrmlCylinder()

        Try

            ' Keeps the shaft diameter at 2 or more. The value is written back into the box, so
            ' the user sees the clamped diameter.
            If TbCyl_TB_DZyl.Text < 2 Then TbCyl_TB_DZyl.Text = "2"


            ' The H values are running depths below the origin. Each adds 2 for the fixed head
            ' cylinder written first.
            H1 = 2 + CDbl(TbCyl_TB_HZyl.Text)
            H2 = 2 + CDbl(TbCyl_TB_HZyl.Text) + CDbl(TbCyl_TB_HCone.Text)
            H3 = 2 + CDbl(TbCyl_TB_HZyl.Text) + CDbl(TbCyl_TB_HCone.Text) + CDbl(TbCyl_TB_HShank.Text)
            ' H4 is the depth implied by the typed overall probe length, using the same 2-unit
            ' offset.
            H4 = 2 + CDbl(TbCyl_TB_ProbeLenght.Text)

            Dim HSphere As Double
            ' HSphere is the length left for the tip after shaft, cone and shank. It can be
            ' negative if those parts already exceed the probe length.
            HSphere = H4 - H3

            ' When enough length remains, HTemp equals H4. The probe length box is then rewritten
            ' from that sum.
            If HSphere >= CDbl(TbCyl_TB_DSphere.Text) Then
                HTemp = 2 + CDbl(TbCyl_TB_HZyl.Text) + CDbl(TbCyl_TB_HCone.Text) + CDbl(TbCyl_TB_HShank.Text) + HSphere
                If H4 <= HTemp Then
                    H4 = HTemp
                    TbCyl_TB_ProbeLenght.Text = (HTemp - 2).ToString
                End If
            End If

            ' If the tip is shorter than the sphere diameter, the tip grows to that diameter and
            ' the probe lengthens. Example: HZyl 10, HCone 5, HShank 20, length 30, DSphere 4
            ' gives H3 37, HSphere -5. HSphere becomes 4, H4 becomes 41, and the box shows 39.
            If HSphere < CDbl(TbCyl_TB_DSphere.Text) Then
                HSphere = CDbl(TbCyl_TB_DSphere.Text)
                HTemp = 2 + CDbl(TbCyl_TB_HZyl.Text) + CDbl(TbCyl_TB_HCone.Text) + CDbl(TbCyl_TB_HShank.Text)
                H4 = HTemp + HSphere
                TbCyl_TB_ProbeLenght.Text = (H4 - 2).ToString
            End If


            PrintLine(1, "#-------------------")
            PrintLine(1, "# Cylinder")
            PrintLine(1, "#-------------------")
            PrintLine(1, "Transform {")
            ' A VRML Cylinder is centred on its translation, so height 2 at -1 spans depth 0 to 2.
            ' This is the source of the offset of 2.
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
            ' Invariant formatting always gives a dot as decimal separator here. The other
            ' translations use default string conversion.
            PrintLine(1, "translation 0 -" & Convert.ToString(H1, CultureInfo.InvariantCulture) & " 0")
            PrintLine(1, "children[")
            PrintLine(1, "Shape {")
            PrintLine(1, "geometry TruncatedCone {")
            PrintLine(1, "appearance USE Gray")
            PrintLine(1, "height " & TbCyl_TB_HZyl.Text)
            PrintLine(1, "topRadius " & CDbl(TbCyl_TB_DZyl.Text) / 2)
            PrintLine(1, "bottomRadius " & CDbl(TbCyl_TB_DZyl.Text) / 2)
            PrintLine(1, "}")
            PrintLine(1, "}")
            PrintLine(1, "]")
            PrintLine(1, "}")
            PrintLine(1, "")

            PrintLine(1, "#-------------------")
            PrintLine(1, "# CONE")
            PrintLine(1, "#-------------------")
            PrintLine(1, "Transform {")
            PrintLine(1, "translation 0 -" & H2 & " 0")
            PrintLine(1, "children[")
            PrintLine(1, "Shape {")
            PrintLine(1, "geometry TruncatedCone {")
            PrintLine(1, "appearance USE Gray")
            PrintLine(1, "height " & TbCyl_TB_HCone.Text)
            PrintLine(1, "topRadius " & CDbl(TbCyl_TB_DZyl.Text) / 2)
            PrintLine(1, "bottomRadius " & CDbl(TbCyl_TB_DShank.Text) / 2)
            PrintLine(1, "}")
            PrintLine(1, "}")
            PrintLine(1, "]")
            PrintLine(1, "}")
            PrintLine(1, "")

            PrintLine(1, "#-------------------")
            PrintLine(1, "# Cylinder")
            PrintLine(1, "#-------------------")
            PrintLine(1, "Transform {")
            PrintLine(1, "translation 0 -" & H3 & " 0")
            PrintLine(1, "children[")
            PrintLine(1, "Shape {")
            PrintLine(1, "geometry TruncatedCone {")
            ' Only the shank and tip take their colours from ShkColor and TipColor; the rest use
            ' Gray.
            PrintLine(1, "appearance USE " & ShkColor)
            PrintLine(1, "height " & TbCyl_TB_HShank.Text)
            PrintLine(1, "topRadius " & CDbl(TbCyl_TB_DShank.Text) / 2)
            PrintLine(1, "bottomRadius " & CDbl(TbCyl_TB_DShank.Text) / 2)
            PrintLine(1, "}")
            PrintLine(1, "}")
            PrintLine(1, "]")
            PrintLine(1, "}")
            PrintLine(1, "")

            PrintLine(1, "#-------------------")
            PrintLine(1, "# Cylinder")
            PrintLine(1, "#-------------------")
            PrintLine(1, "Transform {")
            PrintLine(1, "translation 0 -" & H4 & " 0")
            PrintLine(1, "children[")
            PrintLine(1, "Shape {")
            PrintLine(1, "geometry TruncatedCone {")
            PrintLine(1, "appearance USE " & TipColor)
            ' The tip segment's height is the adjusted HSphere, and its width is the sphere
            ' diameter.
            PrintLine(1, "height " & HSphere)
            PrintLine(1, "topRadius " & CDbl(TbCyl_TB_DSphere.Text) / 2)
            PrintLine(1, "bottomRadius " & CDbl(TbCyl_TB_DSphere.Text) / 2)
            PrintLine(1, "}")
            PrintLine(1, "}")
            PrintLine(1, "]")
            PrintLine(1, "}")
            PrintLine(1, "")

            PrintLine(1, "#-------------------")
            PrintLine(1, "# Sphere")
            PrintLine(1, "#-------------------")
            PrintLine(1, "Transform {")
            ' The sphere shares the tip segment's translation H4, so both are centred at the same
            ' depth.
            PrintLine(1, "translation 0 -" & H4 & " 0")
            PrintLine(1, "children[")
            PrintLine(1, "Shape {")
            PrintLine(1, "appearance USE " & TipColor)
            PrintLine(1, "geometry Sphere {")
            PrintLine(1, "radius " & CDbl(TbCyl_TB_DSphere.Text) / 2)
            PrintLine(1, "}")
            PrintLine(1, "}")
            PrintLine(1, "]")
            PrintLine(1, "}")
            PrintLine(1, "")

            FileClose(1)

        Catch ex As Exception

            FileClose(1)
            MessageBox.Show(ex.Message, "Error in Sub VrmlCylinder", MessageBoxButton.OK, MessageBoxImage.Error)

        End Try

    End Sub

    Sub VrmlPolygon()

        Try

            PrintLine(1, "#-------------------")
            PrintLine(1, "# POLYGON")
            PrintLine(1, "#-------------------")
            PrintLine(1, "Transform {")
            PrintLine(1, "translation 0 -12 0")
            ' Turns the face set by pi/2 radians about an axis along z.
            PrintLine(1, "rotation 0 0 0.1 " & Convert.ToString(pi / 2, CultureInfo.InvariantCulture))
            PrintLine(1, "children[")
            PrintLine(1, "Shape {")
            PrintLine(1, "appearance USE " & ShkColor)
            PrintLine(1, "geometry IndexedFaceSet {")
            PrintLine(1, "coord Coordinate {")
            PrintLine(1, "point [")

            Dim i As Integer
            Dim n As Object


            ' Points are written face by face in the order the faces are numbered. This matches
            ' the indices below only if each face's vertices follow on from the previous face's.
            For n = 1 To Num_Faces

                For i = 0 To Face_Vertex(n) - 1

                    PrintLine(1, VertexX(First_Vertex(n) + i) & ", " & VertexY(First_Vertex(n) + i) & ", " & VertexZ(First_Vertex(n) + i))

                Next i


            Next n

            PrintLine(1, "]")
            PrintLine(1, "}")
            PrintLine(1, "coordIndex [")

            ' The text box serves as a string buffer for one face line. It is cleared before and
            ' after each face.
            V1Polygon_TB_FaceDraw.Text = ""

            For n = 1 To Num_Faces

                For i = 0 To Face_Vertex(n) - 1

                    ' VRML point indices start at 0, so 1 is subtracted. Example: First_Vertex 1
                    ' and Face_Vertex 3 give "0, 1, 2, -1".
                    V1Polygon_TB_FaceDraw.Text = V1Polygon_TB_FaceDraw.Text & First_Vertex(n) + i - 1 & ", "

                    If i = (Face_Vertex(n) - 1) Then
                        ' In coordIndex, -1 ends the current face.
                        V1Polygon_TB_FaceDraw.Text = V1Polygon_TB_FaceDraw.Text & "-1" & vbCrLf
                    End If

                Next i


                PrintLine(1, V1Polygon_TB_FaceDraw.Text)

                V1Polygon_TB_FaceDraw.Text = ""

            Next n

            PrintLine(1, "]")
            PrintLine(1, "}")



            PrintLine(1, "}")
            PrintLine(1, "]")
            PrintLine(1, "}")

            ' Closes file 1. A caller must reopen it before writing anything further.
            FileClose(1)

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error in Sub VrmlPolygon", MessageBoxButton.OK, MessageBoxImage.Error)

        End Try


    End Sub

#End Region

End Class
