' Builds one polygon-based solid from the window's inputs. It makes either a straight prism with a
' regular polygon cross-section or, when RB_V1Poly is not checked, a tapered body whose top and
' bottom polygons have different edge lengths. Both branches fill two parallel outputs held in
' shared class fields: the text records in Line_Text ("solid", "face", "connect"), written partly
' out of order by slot index, and the mesh tables VertexX/Y/Z, First_Vertex and Face_Vertex. The
' counters are reset on each call, so each call rebuilds these tables from index 1. Any exception,
' including a non-numeric text box value, is reported in a message box and does not propagate.
Imports System.Windows

Partial Public Class ComponentData
    Inherits System.Windows.Window

    ''' <summary>
    ''' Works through one element: vertex ring(s), n side quads, a top and a bottom cap, and one
    ''' "connect" record per side plus one for the bottom.
    ''' </summary>
    Public Sub PolygonBerechnen()
        Try
            Dim vertexNr, sideNr, topNr, bottomNr, capNr, vertexNr2, sideNr2, capNr2, topNr2, bottomNr2 As Integer
            ' C2 is taken from the second probe combo box of the chosen manufacturer and appended
            ' to every "connect" record. A manufacturer not listed below leaves C1 and C2 as empty
            ' strings.
            Hersteller = CB_Manufacturer.SelectionBoxItem.ToString
            C1 = "" : C2 = ""
            Select Case Hersteller
                Case "Leitz" : C1 = CB_P1Leitz.SelectionBoxItem.ToString.ToUpper : C2 = CB_P2Leitz.SelectionBoxItem.ToString.ToUpper
                Case "Renishaw" : C1 = CB_P1Renishaw.SelectionBoxItem.ToString.ToUpper : C2 = CB_P2Renishaw.SelectionBoxItem.ToString.ToUpper
                Case "TesaStar" : C1 = CB_P1Tesa.SelectionBoxItem.ToString.ToUpper : C2 = CB_P2Tesa.SelectionBoxItem.ToString.ToUpper
                Case "Zeiss" : C1 = CB_P1Zeiss.SelectionBoxItem.ToString.ToUpper : C2 = CB_P2Zeiss.SelectionBoxItem.ToString.ToUpper
            End Select
            ' Resetting the counters makes every index below start again at 1. Entries past the
            ' new counts keep whatever an earlier call left there.
            Num_Elem = 0 : Num_Lines = 0 : Num_Faces = 0 : Num_Vertex = 0
            ' A checked RB_V1Poly selects the straight prism; False or an unset state falls
            ' through to the tapered body.
            Select Case RB_V1Poly.IsChecked
                Case True
                    FocusedElem = ""
                    ' A pending forced exit abandons the calculation before any counter or table
                    ' is touched.
                    If ForcedExit = True Then Exit Sub
                    Dim elem_h(50) As Single
                    Num_Elem += 1
                    ' Text is converted implicitly to Single, so non-numeric input throws and
                    ' lands in the Catch block.
                    elem_h(Num_Elem) = V1Polygon_TB_Height.Text
                    ' Num_Elem was just reset and incremented, so it is always 1 here: Z1 = 0 and
                    ' the body extends downward to Z2 = -height.
                    If Num_Elem = 1 Then Z1 = 0 Else Z1 = Z2
                    Z2 = Z1 - elem_h(Num_Elem)
                    Num_Edges = V1Polygon_TB_NrOfEdge.Text
                    ' 2n+4 lines per element: one "solid", n side faces, two caps, one bottom
                    ' "connect" and n side "connect" records.
                    Elem_Lines(Num_Elem) = Num_Edges * 2 + 4
                    Num_Lines += 1
                    Line_Text(Num_Lines) = "solid " & Num_Edges * 2

                    ' Central angle per side in radians, θ = 2π/n; for n = 4, θ = π/2.
                    Angle = 360 / Num_Edges / 180 * pi
                    length = V1Polygon_TB_EdgeLength.Text
                    ' Circumradius from the edge (chord) length: L² = 2R²(1 − cos θ). For n = 4
                    ' and L = 10, R = √50 ≈ 7.071.
                    Radius = (((length ^ 2) / 2) / (1 - Math.Cos(Angle))) ^ 0.5
                    Xtemp = Radius * Math.Cos(Angle)
                    Ytemp = Radius * Math.Sin(Angle)
                    ' The point at angle θ on the circle is rotated back by θ/2, so vertex 1 sits
                    ' at angle θ/2. For n = 4 and L = 10 this gives (5, 5), which makes an edge
                    ' parallel to an axis.
                    X(1) = Xtemp * Math.Cos(Angle / 2) + Ytemp * Math.Sin(Angle / 2)
                    Y(1) = Ytemp * Math.Cos(Angle / 2) - Xtemp * Math.Sin(Angle / 2)
                    ' Rounded to 6 decimals, with the decimal comma replaced by a dot, so the text
                    ' output does not depend on the current culture.
                    Xf(1) = Replace(Math.Round(X(1), 6), ",", ".")
                    Yf(1) = Replace(Math.Round(Y(1), 6), ",", ".")
                    For vertexNr = 2 To Num_Edges
                        ' x' = x·cos a + y·sin a, y' = y·cos a − x·sin a with a = −θ steps each
                        ' vertex counterclockwise by θ. Example: (5, 5) becomes (−5, 5), then (−5,
                        ' −5), then (5, −5).
                        X(vertexNr) = X(vertexNr - 1) * Math.Cos(-Angle) + Y(vertexNr - 1) * Math.Sin(-Angle)
                        Y(vertexNr) = Y(vertexNr - 1) * Math.Cos(-Angle) - X(vertexNr - 1) * Math.Sin(-Angle)
                        Xf(vertexNr) = Replace(Math.Round(X(vertexNr), 6), ",", ".")
                        Yf(vertexNr) = Replace(Math.Round(Y(vertexNr), 6), ",", ".")
                    Next
                    ' Index 0 mirrors the last vertex, so side 1 can use sideNr − 1 as its closing
                    ' edge from vertex n back to vertex 1.
                    X(0) = X(Num_Edges)
                    Y(0) = Y(Num_Edges)
                    Xf(0) = Replace(Math.Round(X(Num_Edges), 6), ",", ".")
                    Yf(0) = Replace(Math.Round(Y(Num_Edges), 6), ",", ".")
                    Elem_Faces(Num_Elem) = Num_Edges + 2
                    ' First_Face holds the index the element's first face will get; Num_Faces is
                    ' incremented only inside the loop.
                    First_Face(Num_Elem) = Num_Faces + 1
                    For sideNr = 1 To Num_Edges
                        Num_Lines += 1
                        ' Start_Line anchors the fixed slots: side k goes to Start_Line+k−1, the
                        ' caps to Start_Line+n and +n+1, the bottom connect to +n+2, and the side
                        ' connects to Start_Line+n+2+k.
                        If sideNr = 1 Then Start_Line = Num_Lines

                        ' Quad corners in order: previous vertex top, previous bottom, current
                        ' bottom, current top. This is the same order used for the mesh vertices
                        ' below.
                        Line_Text(Num_Lines) = "face 4 " & Xf(sideNr - 1) & " " & Yf(sideNr - 1) & " " & Z1 & " " & Xf(sideNr - 1) & " " & Yf(sideNr - 1) _
                                        & " " & Z2 & " " & Xf(sideNr) & " " & Yf(sideNr) & " " & Z2 & " " & Xf(sideNr) & " " & Yf(sideNr) & " " & Z1

                        Num_Faces += 1
                        ' Each face records where its vertices start in the flat vertex arrays and
                        ' how many it owns. Faces and vertices are appended together, so the
                        ' ranges stay contiguous.
                        First_Vertex(Num_Faces) = Num_Vertex + 1
                        Original_FirstVertex(Num_Faces) = First_Vertex(Num_Faces)
                        Face_Vertex(Num_Faces) = 4
                        Original_FaceVertex(Num_Faces) = Face_Vertex(Num_Faces)

                        Num_Vertex += 1
                        VertexX(Num_Vertex) = X(sideNr - 1) : VertexY(Num_Vertex) = Y(sideNr - 1) : VertexZ(Num_Vertex) = Z1
                        Num_Vertex += 1
                        VertexX(Num_Vertex) = X(sideNr - 1) : VertexY(Num_Vertex) = Y(sideNr - 1) : VertexZ(Num_Vertex) = Z2
                        Num_Vertex += 1
                        VertexX(Num_Vertex) = X(sideNr) : VertexY(Num_Vertex) = Y(sideNr) : VertexZ(Num_Vertex) = Z2
                        Num_Vertex += 1
                        VertexX(Num_Vertex) = X(sideNr) : VertexY(Num_Vertex) = Y(sideNr) : VertexZ(Num_Vertex) = Z1

                        ' Rotating the side's start vertex forward by θ/2 points along the
                        ' direction from the axis to the middle of this side.
                        Vx = X(sideNr - 1) * Math.Cos(-Angle / 2) + Y(sideNr - 1) * Math.Sin(-Angle / 2)
                        Vy = Y(sideNr - 1) * Math.Cos(-Angle / 2) - X(sideNr - 1) * Math.Sin(-Angle / 2)
                        VectLength = (Vx * Vx + Vy * Vy) ^ 0.5

                        ' The negated unit vector points from the side face toward the axis; it is
                        ' horizontal, so k = 0.
                        Vi = -Vx / VectLength : Vj = -Vy / VectLength : Vk = 0
                        Vif = Replace(Math.Round(Vi, 6), ",", ".")
                        Vjf = Replace(Math.Round(Vj, 6), ",", ".")
                        Vkf = Replace(Math.Round(Vk, 6), ",", ".")

                        ' Zm is halfway between the top and bottom heights of the element.
                        Zm = Z1 + (Z2 - Z1) / 2
                        ' The side midpoint is where the radial line through (Vx, Vy) meets the
                        ' edge. A horizontal edge meets it at x = 0 and a vertical edge at y = 0;
                        ' both special cases avoid dividing by a zero difference below.
                        If Y(sideNr - 1) - Y(sideNr) = 0 Then
                            Xm = 0 : Ym = Y(sideNr)
                        ElseIf X(sideNr - 1) - X(sideNr) = 0 Then
                            Xm = X(sideNr) : Ym = 0
                        Else
                            ' The radial line is y = DeltaV·x and the edge is x = X(i) + DeltaE·(y
                            ' − Y(i)). Substituting gives x·(1 − DeltaE·DeltaV) = X(i) −
                            ' DeltaE·Y(i).
                            DeltaV = Vy / Vx
                            DeltaE = (X(sideNr - 1) - X(sideNr)) / (Y(sideNr - 1) - Y(sideNr))
                            Xm = (X(sideNr) - DeltaE * Y(sideNr)) / (1 - DeltaE * DeltaV) : Ym = DeltaV * Xm
                        End If
                        Xmf = Replace(Math.Round(Xm, 6), ",", ".")
                        Ymf = Replace(Math.Round(Ym, 6), ",", ".")
                        Zmf = Replace(Math.Round(Zm, 6), ",", ".")
                        ' The record is written ahead of the current line, into the slot after the
                        ' caps and the bottom connect: Num_Lines+n+3 equals Start_Line+n+2+k for
                        ' side k.
                        Line_Text(Num_Lines + Num_Edges + 3) = "connect " & Xmf & " " & Ymf & " " & Zmf & " " & Vif & " " & Vjf & " " & Vkf & " " & C2

                    Next

                    ' The top cap uses vertices 1..n at Z1, appended right after the last side's
                    ' four vertices.
                    Num_Faces += 1
                    First_Vertex(Num_Faces) = Num_Vertex + 1
                    Original_FirstVertex(Num_Faces) = First_Vertex(Num_Faces)
                    Face_Vertex(Num_Faces) = Num_Edges
                    Original_FaceVertex(Num_Faces) = Face_Vertex(Num_Faces)
                    For topNr = 1 To Face_Vertex(Num_Faces)
                        Num_Vertex += 1
                        VertexX(Num_Vertex) = X(topNr) : VertexY(Num_Vertex) = Y(topNr) : VertexZ(Num_Vertex) = Z1
                    Next

                    Num_Faces += 1
                    First_Vertex(Num_Faces) = Num_Vertex + 1
                    Original_FirstVertex(Num_Faces) = First_Vertex(Num_Faces)
                    Face_Vertex(Num_Faces) = Num_Edges
                    Original_FaceVertex(Num_Faces) = Face_Vertex(Num_Faces)
                    ' The bottom cap lists its vertices in reverse, so its winding runs opposite
                    ' to the top cap's.
                    For bottomNr = Face_Vertex(Num_Faces) To 1 Step -1
                        Num_Vertex += 1
                        VertexX(Num_Vertex) = X(bottomNr) : VertexY(Num_Vertex) = Y(bottomNr) : VertexZ(Num_Vertex) = Z2
                    Next

                    ' Skipping n+2 lines moves past the caps and the side connect slots. After the
                    ' increment below, Num_Lines equals Start_Line+2n+2, the last connect record.
                    Num_Lines = Num_Lines + Num_Edges + 2
                    Line_Text(Start_Line + Num_Edges) = "face " & Num_Edges
                    Line_Text(Start_Line + Num_Edges + 1) = "face " & Num_Edges
                    ' Both cap records list vertices 1..n in the same order; only the height
                    ' differs.
                    For capNr = 1 To Num_Edges
                        Line_Text(Start_Line + Num_Edges) = Line_Text(Start_Line + Num_Edges) & " " & Xf(capNr) & " " & Yf(capNr) & " " & Z1
                        Line_Text(Start_Line + Num_Edges + 1) = Line_Text(Start_Line + Num_Edges + 1) & " " & Xf(capNr) & " " & Yf(capNr) & " " & Z2
                    Next
                    Line_Text(Start_Line + Num_Edges) = Line_Text(Start_Line + Num_Edges)
                    Line_Text(Start_Line + Num_Edges + 1) = Line_Text(Start_Line + Num_Edges + 1)

                    Num_Lines += 1
                    ' The bottom connect is a point on the axis at the bottom face with direction
                    ' +Z.
                    Line_Text(Start_Line + Num_Edges + 2) = "connect 0 0 " & Z2 & " 0 0 1 " & C2

                ' Tapered body: the top ring (X, Y) at Z1 and the bottom ring (X2, Y2) at Z2 share
                ' the angular layout but have separate radii.
                Case Else
                    FocusedElem = ""
                    If ForcedExit = True Then Exit Sub
                    Dim elem_h(50) As Single
                    Num_Elem += 1
                    elem_h(Num_Elem) = V2Polygon_TB_Height.Text
                    If Num_Elem = 1 Then Z1 = 0 Else Z1 = Z2
                    Z2 = Z1 - elem_h(Num_Elem)
                    Num_Edges = V2Polygon_TB_NrOfEdge.Text
                    Elem_Lines(Num_Elem) = Num_Edges * 2 + 4
                    Num_Lines += 1
                    Line_Text(Num_Lines) = "solid " & Num_Edges * 2
                    Angle = 360 / Num_Edges / 180 * pi
                    length = V2Polygon_TB_UpperEdgeLength.Text
                    ' Same chord-to-radius formula as the prism, applied once to the upper edge
                    ' length and once to the lower.
                    Radius = (((length ^ 2) / 2) / (1 - Math.Cos(Angle))) ^ 0.5
                    Length2 = V2Polygon_TB_LowerEdgeLength.Text
                    Radius2 = (((Length2 ^ 2) / 2) / (1 - Math.Cos(Angle))) ^ 0.5
                    Xtemp = Radius * Math.Cos(Angle)
                    Ytemp = Radius * Math.Sin(Angle)
                    Xtemp2 = Radius2 * Math.Cos(Angle)
                    Ytemp2 = Radius2 * Math.Sin(Angle)
                    X(1) = Xtemp * Math.Cos(Angle / 2) + Ytemp * Math.Sin(Angle / 2)
                    Y(1) = Ytemp * Math.Cos(Angle / 2) - Xtemp * Math.Sin(Angle / 2)
                    Xf(1) = Replace(Math.Round(X(1), 6), ",", ".")
                    Yf(1) = Replace(Math.Round(Y(1), 6), ",", ".")
                    ' Both rings start at angle θ/2, so vertex k of the top and vertex k of the
                    ' bottom lie on the same radial line. This lets each side quad join matching
                    ' vertices.
                    X2(1) = Xtemp2 * Math.Cos(Angle / 2) + Ytemp2 * Math.Sin(Angle / 2)
                    Y2(1) = Ytemp2 * Math.Cos(Angle / 2) - Xtemp2 * Math.Sin(Angle / 2)
                    Xf2(1) = Replace(Math.Round(X2(1), 6), ",", ".")
                    Yf2(1) = Replace(Math.Round(Y2(1), 6), ",", ".")
                    For vertexNr2 = 2 To Num_Edges
                        X(vertexNr2) = X(vertexNr2 - 1) * Math.Cos(-Angle) + Y(vertexNr2 - 1) * Math.Sin(-Angle)
                        Y(vertexNr2) = Y(vertexNr2 - 1) * Math.Cos(-Angle) - X(vertexNr2 - 1) * Math.Sin(-Angle)
                        Xf(vertexNr2) = Replace(Math.Round(X(vertexNr2), 6), ",", ".")
                        Yf(vertexNr2) = Replace(Math.Round(Y(vertexNr2), 6), ",", ".")
                        X2(vertexNr2) = X2(vertexNr2 - 1) * Math.Cos(-Angle) + Y2(vertexNr2 - 1) * Math.Sin(-Angle)
                        Y2(vertexNr2) = Y2(vertexNr2 - 1) * Math.Cos(-Angle) - X2(vertexNr2 - 1) * Math.Sin(-Angle)
                        Xf2(vertexNr2) = Replace(Math.Round(X2(vertexNr2), 6), ",", ".")
                        Yf2(vertexNr2) = Replace(Math.Round(Y2(vertexNr2), 6), ",", ".")
                    Next
                    X(0) = X(Num_Edges)
                    Y(0) = Y(Num_Edges)
                    Xf(0) = Replace(Math.Round(X(Num_Edges), 6), ",", ".")
                    Yf(0) = Replace(Math.Round(Y(Num_Edges), 6), ",", ".")
                    X2(0) = X2(Num_Edges)
                    Y2(0) = Y2(Num_Edges)
                    Xf2(0) = Replace(Math.Round(X2(Num_Edges), 6), ",", ".")
                    Yf2(0) = Replace(Math.Round(Y2(Num_Edges), 6), ",", ".")
                    For sideNr2 = 1 To Num_Edges
                        Num_Lines += 1
                        If sideNr2 = 1 Then Start_Line = Num_Lines
                        ' The side quad joins top edge (k−1 → k) at Z1 with the matching bottom
                        ' edge at Z2, in the same corner order as the prism.
                        Line_Text(Num_Lines) = "face 4 " & Xf(sideNr2 - 1) & " " & Yf(sideNr2 - 1) & " " & Z1 & " " & Xf2(sideNr2 - 1) & " " & Yf2(sideNr2 - 1) _
                                        & " " & Z2 & " " & Xf2(sideNr2) & " " & Yf2(sideNr2) & " " & Z2 & " " & Xf(sideNr2) & " " & Yf(sideNr2) & " " & Z1
                        Num_Faces += 1
                        First_Vertex(Num_Faces) = Num_Vertex + 1
                        Original_FirstVertex(Num_Faces) = First_Vertex(Num_Faces)
                        Face_Vertex(Num_Faces) = 4
                        Original_FaceVertex(Num_Faces) = Face_Vertex(Num_Faces)
                        Num_Vertex += 1
                        VertexX(Num_Vertex) = X(sideNr2 - 1) : VertexY(Num_Vertex) = Y(sideNr2 - 1) : VertexZ(Num_Vertex) = Z1
                        Num_Vertex += 1
                        VertexX(Num_Vertex) = X2(sideNr2 - 1) : VertexY(Num_Vertex) = Y2(sideNr2 - 1) : VertexZ(Num_Vertex) = Z2
                        Num_Vertex += 1
                        VertexX(Num_Vertex) = X2(sideNr2) : VertexY(Num_Vertex) = Y2(sideNr2) : VertexZ(Num_Vertex) = Z2
                        Num_Vertex += 1
                        VertexX(Num_Vertex) = X(sideNr2) : VertexY(Num_Vertex) = Y(sideNr2) : VertexZ(Num_Vertex) = Z1

                        ' V1 runs along the top edge, and V2 runs from the top start vertex to the
                        ' bottom end vertex; N = V1 × V2. Example with n = 4, L = 10 on both rings
                        ' and height 20: side 1 runs from (5, −5) to (5, 5), so V1 = (0, 10, 0),
                        ' V2 = (0, 10, −20) and N = (−200, 0, 0), normalized to (−1, 0, 0), toward
                        ' the axis.
                        V1X = X(sideNr2) - X(sideNr2 - 1) : V1Y = Y(sideNr2) - Y(sideNr2 - 1) : V1Z = 0
                        V2X = X2(sideNr2) - X(sideNr2 - 1) : V2Y = Y2(sideNr2) - Y(sideNr2 - 1) : V2Z = Z2 - Z1
                        Nx = V1Y * V2Z - V1Z * V2Y : Ny = V1Z * V2X - V1X * V2Z : Nz = V1X * V2Y - V1Y * V2X
                        VectLength = (Nx * Nx + Ny * Ny + Nz * Nz) ^ 0.5

                        ' The text is compared implicitly as a number. A positive upper length
                        ' keeps N as computed; otherwise its direction is flipped.
                        If V2Polygon_TB_UpperEdgeLength.Text > 0 Then
                            Vi = Nx / VectLength : Vj = Ny / VectLength : Vk = Nz / VectLength
                        Else
                            Vi = -Nx / VectLength : Vj = -Ny / VectLength : Vk = -Nz / VectLength
                        End If
                        Vif = Replace(Math.Round(Vi, 6), ",", ".")
                        Vjf = Replace(Math.Round(Vj, 6), ",", ".")
                        Vkf = Replace(Math.Round(Vk, 6), ",", ".")

                        Line_Text(Num_Lines + Num_Edges + 3) = "connect " & Vif & " " & Vjf & " " & Vkf & " " & C2

                        ' The radial directions to the side midpoints are computed for both rings,
                        ' as in the prism case.
                        Vx = X(sideNr2 - 1) * Math.Cos(-Angle / 2) + Y(sideNr2 - 1) * Math.Sin(-Angle / 2)
                        Vy = Y(sideNr2 - 1) * Math.Cos(-Angle / 2) - X(sideNr2 - 1) * Math.Sin(-Angle / 2)
                        Vx2 = X2(sideNr2 - 1) * Math.Cos(-Angle / 2) + Y2(sideNr2 - 1) * Math.Sin(-Angle / 2)
                        Vy2 = Y2(sideNr2 - 1) * Math.Cos(-Angle / 2) - X2(sideNr2 - 1) * Math.Sin(-Angle / 2)
                        ' The same line-intersection method finds the midpoint of the top edge
                        ' (Xm, Ym) and, below, of the bottom edge (Xm2, Ym2).
                        If Y(sideNr2 - 1) - Y(sideNr2) = 0 Then
                            Xm = 0 : Ym = Y(sideNr2)
                        ElseIf X(sideNr2 - 1) - X(sideNr2) = 0 Then
                            Xm = X(sideNr2) : Ym = 0
                        Else
                            DeltaV = Vy / Vx
                            DeltaE = (X(sideNr2 - 1) - X(sideNr2)) / (Y(sideNr2 - 1) - Y(sideNr2))
                            Xm = (X(sideNr2) - DeltaE * Y(sideNr2)) / (1 - DeltaE * DeltaV) : Ym = DeltaV * Xm
                        End If
                        If Y2(sideNr2 - 1) - Y2(sideNr2) = 0 Then
                            Xm2 = 0 : Ym2 = Y2(sideNr2)
                        ElseIf X2(sideNr2 - 1) - X2(sideNr2) = 0 Then
                            Xm2 = X2(sideNr2) : Ym2 = 0
                        Else
                            DeltaV2 = Vy2 / Vx2
                            DeltaE2 = (X2(sideNr2 - 1) - X2(sideNr2)) / (Y2(sideNr2 - 1) - Y2(sideNr2))
                            Xm2 = (X2(sideNr2) - DeltaE2 * Y2(sideNr2)) / (1 - DeltaE2 * DeltaV2) : Ym2 = DeltaV2 * Xm2
                        End If
                        ' The record's point is the average of the two edge midpoints at half
                        ' height, which is the centre of the side face.
                        Xmm = Xm + (Xm2 - Xm) / 2 : Ymm = Ym + (Ym2 - Ym) / 2
                        Zm = Z1 + (Z2 - Z1) / 2
                        Xmf = Replace(Math.Round(Xmm, 6), ",", ".")
                        Ymf = Replace(Math.Round(Ymm, 6), ",", ".")
                        Zmf = Replace(Math.Round(Zm, 6), ",", ".")
                        ' It uses the same slot arithmetic as the prism: Num_Lines+n+3 is this
                        ' side's connect slot after the bottom connect.
                        Line_Text(Num_Lines + Num_Edges + 3) = "connect " & Xmf & " " & Ymf & " " & Zmf & " " & Vif & " " & Vjf & " " & Vkf & " " & C2
                    Next
                    Num_Lines = Num_Lines + Num_Edges + 2
                    Line_Text(Start_Line + Num_Edges) = "face " & Num_Edges
                    Line_Text(Start_Line + Num_Edges + 1) = "face " & Num_Edges
                    For capNr2 = 1 To Num_Edges
                        Line_Text(Start_Line + Num_Edges) = Line_Text(Start_Line + Num_Edges) & " " & Xf(capNr2) & " " & Yf(capNr2) & " " & Z1
                        ' The bottom cap record uses the lower ring coordinates at Z2.
                        Line_Text(Start_Line + Num_Edges + 1) = Line_Text(Start_Line + Num_Edges + 1) & " " & Xf2(capNr2) & " " & Yf2(capNr2) & " " & Z2
                    Next
                    Line_Text(Start_Line + Num_Edges) = Line_Text(Start_Line + Num_Edges)
                    Line_Text(Start_Line + Num_Edges + 1) = Line_Text(Start_Line + Num_Edges + 1)
                    Num_Lines += 1
                    Line_Text(Start_Line + Num_Edges + 2) = "connect 0 0 " & Z2 & " 0 0 1 " & C2

                    ' Here the cap faces enter the mesh tables after the text records are done.
                    ' They are still appended after all side quads, so face numbering matches the
                    ' prism case.
                    Num_Faces += 1
                    First_Vertex(Num_Faces) = Num_Vertex + 1
                    Original_FirstVertex(Num_Faces) = First_Vertex(Num_Faces)
                    Face_Vertex(Num_Faces) = Num_Edges
                    Original_FaceVertex(Num_Faces) = Face_Vertex(Num_Faces)
                    For topNr2 = 1 To Face_Vertex(Num_Faces)
                        Num_Vertex += 1
                        VertexX(Num_Vertex) = X(topNr2) : VertexY(Num_Vertex) = Y(topNr2) : VertexZ(Num_Vertex) = Z1
                    Next
                    Num_Faces += 1
                    First_Vertex(Num_Faces) = Num_Vertex + 1
                    Original_FirstVertex(Num_Faces) = First_Vertex(Num_Faces)
                    Face_Vertex(Num_Faces) = Num_Edges
                    Original_FaceVertex(Num_Faces) = Face_Vertex(Num_Faces)
                    ' The bottom cap takes the lower ring in reverse order, giving it the opposite
                    ' winding to the top cap.
                    For bottomNr2 = Face_Vertex(Num_Faces) To 1 Step -1
                        Num_Vertex += 1
                        VertexX(Num_Vertex) = X2(bottomNr2) : VertexY(Num_Vertex) = Y2(bottomNr2) : VertexZ(Num_Vertex) = Z2
                    Next
            End Select

        Catch ex As Exception
            ' The error message names this routine, and the routine simply ends.
            MessageBox.Show(ex.Message, "Error in Sub PolygonBerechnen", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub


End Class
