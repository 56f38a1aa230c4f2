' Builds a probe tip definition from the window's inputs and writes the same text block to two
' data files, one in the install folder and one in the setup folder. CreateItem takes both folder
' paths from the two buttons' tooltips, then reads the item name, the manufacturer code and the
' shank and tip colours from the controls. Keyed by the ProbeTyp setting, it turns text box values
' into depths and diameters for cylinder, cone, sphere and hotspot lines, kept in variables not
' declared here such as HCyl, HCone and ProbeLenght. ProofItem is called just before ItemExist is
' tested. Each file is appended to when present and created otherwise, always through file number
' 1, and any exception ends the run in a message box.
Imports System.Windows

Partial Public Class ComponentData
    Inherits Window

    ''' <summary>
    ''' Runs the whole create step in order: resolve the two target paths, gather colours and codes,
    ''' check the name, write the geometry for the chosen probe type, then report the outcome. It
    ''' returns nothing. Its effects are the file writes, the message boxes and the values left in
    ''' the variables it fills.
    ''' </summary>
    Sub CreateItem()

        Dim ProbeTyp As String
        Dim ManufactureSelection As String
        ' i walks the 1-based Line_Text entries in the Polygon loops.
        Dim i As Integer

        ' Every step, including reading tooltips and converting numbers, sits inside this Try, so
        ' a failure is shown by the Catch at the end and does not reach the caller.
        Try

            Path1 = Btn_InstallFile.ToolTip.ToString & "\usrprobe.dat"

            Path2 = Btn_SetupFile.ToolTip.ToString

            ' The year test runs on the bare folder text, before any file name is added. A folder
            ' path that contains either year string anywhere gets probebuilder.dat; every other
            ' folder gets usrprobe.dat.
            If Path2.Contains("2013") = True Or Path2.Contains("2014") = True Then

                Path2 = Btn_SetupFile.ToolTip.ToString & "\probebuilder.dat"

            Else

                Path2 = Btn_SetupFile.ToolTip.ToString & "\usrprobe.dat"

            End If

            ' The name is stored upper-case, so typing abc or ABC gives the same ITEM line and the
            ' same name check.
            ItemName = TB_ItemName.Text.ToUpper

            Hersteller = CB_Manufacturer.SelectionBoxItem.ToString

            ' C1 and C2 are cleared first. A manufacturer that matches no Case below then leaves
            ' them empty, instead of carrying codes over from an earlier call.
            C1 = ""
            C2 = ""
            ' Defaults used when no material box is checked, as space-separated colour triples:
            ' grey shank, red tip.
            ShankMaterial = "142 142 142"
            TipMaterial = "255 0 0"

            ' The checks run in order and each one overwrites the last. If both shank boxes are
            ' checked, the ceramic colour wins. The tip pair below works the same way, with
            ' ceramic winning over steel.
            If CarbonShank.IsChecked = True Then

                ShankMaterial = "0 0 0"

            End If

            If CeramicsShank.IsChecked = True Then

                ShankMaterial = "250 235 215"

            End If

            If SteelTip.IsChecked = True Then

                TipMaterial = "47 79 79"

            End If

            If CeramicsTip.IsChecked = True Then

                TipMaterial = "250 235 215"

            End If

            ManufactureSelection = Hersteller

            ' Each manufacturer has its own pair of combo boxes, and only the pair for the
            ' selected one is read. The match is an exact string compare. Any other text leaves C1
            ' empty, so the ITEM line ends in a space, e.g. "ITEM:ABC ".
            Select Case ManufactureSelection

                Case "Leitz"

                    C1 = CB_P1Leitz.SelectionBoxItem.ToString.ToUpper
                    C2 = CB_P2Leitz.SelectionBoxItem.ToString.ToUpper

                Case "Renishaw"

                    C1 = CB_P1Renishaw.SelectionBoxItem.ToString.ToUpper
                    C2 = CB_P2Renishaw.SelectionBoxItem.ToString.ToUpper

                Case "TesaStar"

                    C1 = CB_P1Tesa.SelectionBoxItem.ToString.ToUpper
                    C2 = CB_P2Tesa.SelectionBoxItem.ToString.ToUpper

                Case "Zeiss"

                    C1 = CB_P1Zeiss.SelectionBoxItem.ToString.ToUpper
                    C2 = CB_P2Zeiss.SelectionBoxItem.ToString.ToUpper

            End Select

            ' In a string compare, Nothing counts as equal to an empty string. A blank name box
            ' therefore fails this test and only the prompt at the bottom is shown.
            If ItemName <> Nothing Then

                ' ItemExist is tested right after this call. When it is True, the duplicate-name
                ' message appears and the method leaves before any file is opened.
                ProofItem()

                If ItemExist = False Then

                    ' The probe type comes from the saved user setting, not from a control read
                    ' here. A value that matches no Case writes nothing, and the success message
                    ' below is still shown.
                    ProbeTyp = My.Settings.ProbeTyp

                    Select Case ProbeTyp

                        Case "Sphere"

                            ' The Sphere layout stacks solids down the negative Z axis from the
                            ' origin: mounting cylinder, cone, shank, and the ball at full probe
                            ' length. Each text value is read as typed.
                            HCyl = TbSphere_TB_HZyl.Text
                            DCyl = TbSphere_TB_DZyl.Text
                            ' The cone starts at the mounting cylinder's diameter and ends at the
                            ' shank diameter (D2Cone below), so the three solids meet without a
                            ' step.
                            D1Cone = TbSphere_TB_DZyl.Text
                            HCone = TbSphere_TB_HCone.Text

                            ' HCone changes here from the cone's own height to the depth where the
                            ' cone ends. With HCyl 10 and a cone height of 5, HCone becomes "15".
                            ' CDbl throws on empty or non-numeric text. Because this runs before
                            ' any file is opened, bad input writes nothing.
                            HCone = CStr(CDbl(HCone) + CDbl(HCyl))

                            D2Cone = TbSphere_TB_DShank.Text
                            DShank = TbSphere_TB_DShank.Text
                            DSphere = TbSphere_TB_DSphere.Text

                            ' The hotspot reuses the ball diameter as its second size value.
                            HotSpot = DSphere
                            ' ProbeLenght is an absolute depth and is not added to HCone. With
                            ' HCone 15 and a length of 50, the shank runs from -15 to -50.
                            ProbeLenght = TbSphere_TB_ProbeLenght.Text

                            ' An existing file gets the block appended; otherwise Output mode
                            ' creates it. Both branches write identical lines.
                            If My.Computer.FileSystem.FileExists(Path1) Then

                                ' Every write in this method uses file number 1. Each FileOpen
                                ' therefore needs its FileClose before the next open, because the
                                ' number cannot be opened twice.
                                FileOpen(1, Path1, OpenMode.Append)

                                ' Each block starts with an ITEM line holding the name and the
                                ' manufacturer code. The geometry follows between begintip and
                                ' endtip.
                                PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                PrintLine(1, "begintip")
                                PrintLine(1, "ribcount 10")
                                ' The mounting cylinder and the cone always use the fixed grey.
                                ' Only the shank and tip take the selected materials.
                                PrintLine(1, "color " & "142 142 142")
                                ' A minus sign is put in front of the typed text, so depths are
                                ' entered as positive numbers. HCyl 10 and DCyl 8 give "cylinder 0
                                ' 0 0 0 0 -10 8".
                                PrintLine(1, "cylinder 0 0 0 0 0 -" & HCyl & " " & DCyl)
                                ' With HCyl 10, DCyl 8, HCone 15 and a shank diameter of 4, this
                                ' line reads "cone 0 0 -10 8 0 0 -15 4".
                                PrintLine(1, "cone 0 0 -" & HCyl & " " & D1Cone & " 0 0 -" & HCone & " " & D2Cone)
                                PrintLine(1, "color " & ShankMaterial)
                                PrintLine(1, "cylinder 0 0 -" & HCone & " 0 0 -" & ProbeLenght & " " & DShank)
                                PrintLine(1, "color " & TipMaterial)
                                ' The ball centre sits at the full probe length, drawn in the tip
                                ' colour with diameter DSphere.
                                PrintLine(1, "sphere 0 0 -" & ProbeLenght & " " & DSphere)
                                ' The hotspot sits at the ball depth with direction values 0 0 1
                                ' and ends with the ball keyword.
                                PrintLine(1, "hotspot 0 0 -" & ProbeLenght & " 0 0 1 " & DSphere & " " & HotSpot & " ball")
                                PrintLine(1, "endtip")

                                FileClose(1)

                            Else

                                ' Output mode is used only on this branch because the existence
                                ' check failed, so no earlier content can be lost by truncation.
                                FileOpen(1, Path1, OpenMode.Output)

                                PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                PrintLine(1, "begintip")
                                PrintLine(1, "ribcount 10")
                                PrintLine(1, "color " & "142 142 142")
                                PrintLine(1, "cylinder 0 0 0 0 0 -" & HCyl & " " & DCyl)
                                PrintLine(1, "cone 0 0 -" & HCyl & " " & D1Cone & " 0 0 -" & HCone & " " & D2Cone)
                                PrintLine(1, "color " & ShankMaterial)
                                PrintLine(1, "cylinder 0 0 -" & HCone & " 0 0 -" & ProbeLenght & " " & DShank)
                                PrintLine(1, "color " & TipMaterial)
                                PrintLine(1, "sphere 0 0 -" & ProbeLenght & " " & DSphere)
                                PrintLine(1, "hotspot 0 0 -" & ProbeLenght & " 0 0 1 " & DSphere & " " & HotSpot & " ball")
                                PrintLine(1, "endtip")

                                FileClose(1)

                            End If

                            ' The same block goes to the setup-side file under the same
                            ' append-or-create rule. Path1's file is already closed at this point,
                            ' so number 1 is free.
                            If My.Computer.FileSystem.FileExists(Path2) Then

                                FileOpen(1, Path2, OpenMode.Append)

                                PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                PrintLine(1, "begintip")
                                PrintLine(1, "ribcount 10")
                                PrintLine(1, "color " & "142 142 142")
                                PrintLine(1, "cylinder 0 0 0 0 0 -" & HCyl & " " & DCyl)
                                PrintLine(1, "cone 0 0 -" & HCyl & " " & D1Cone & " 0 0 -" & HCone & " " & D2Cone)
                                PrintLine(1, "color " & ShankMaterial)
                                PrintLine(1, "cylinder 0 0 -" & HCone & " 0 0 -" & ProbeLenght & " " & DShank)
                                PrintLine(1, "color " & TipMaterial)
                                PrintLine(1, "sphere 0 0 -" & ProbeLenght & " " & DSphere)
                                PrintLine(1, "hotspot 0 0 -" & ProbeLenght & " 0 0 1 " & DSphere & " " & HotSpot & " ball")
                                PrintLine(1, "endtip")

                                FileClose(1)

                            Else

                                ' The setup-side file did not exist, so Output creates it with
                                ' only this item.
                                FileOpen(1, Path2, OpenMode.Output)

                                PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                PrintLine(1, "begintip")
                                PrintLine(1, "ribcount 10")
                                PrintLine(1, "color " & "142 142 142")
                                PrintLine(1, "cylinder 0 0 0 0 0 -" & HCyl & " " & DCyl)
                                PrintLine(1, "cone 0 0 -" & HCyl & " " & D1Cone & " 0 0 -" & HCone & " " & D2Cone)
                                PrintLine(1, "color " & ShankMaterial)
                                PrintLine(1, "cylinder 0 0 -" & HCone & " 0 0 -" & ProbeLenght & " " & DShank)
                                PrintLine(1, "color " & TipMaterial)
                                PrintLine(1, "sphere 0 0 -" & ProbeLenght & " " & DSphere)
                                PrintLine(1, "hotspot 0 0 -" & ProbeLenght & " 0 0 1 " & DSphere & " " & HotSpot & " ball")
                                PrintLine(1, "endtip")

                                FileClose(1)

                            End If

                        ' Cylinder tips add a separate shank section and a cylindrical stylus end,
                        ' so depths are accumulated twice before writing.
                        Case "Cylinder"

                            HCyl = TbCyl_TB_HZyl.Text
                            DCyl = TbCyl_TB_DZyl.Text
                            D1Cone = TbCyl_TB_DZyl.Text
                            HCone = TbCyl_TB_HCone.Text

                            ' Same cone conversion as in the Sphere case. CDbl and CStr both
                            ' follow the current culture, so in a culture with a decimal comma,
                            ' HCyl 10 plus a cone of 2,5 is written as "12,5".
                            HCone = CStr(CDbl(HCone) + CDbl(HCyl))

                            D2Cone = TbCyl_TB_DShank.Text
                            DShank = TbCyl_TB_DShank.Text
                            HShank = TbCyl_TB_HShank.Text

                            ' HShank becomes the depth where the shank ends: HCone 15 plus a shank
                            ' length of 20 gives "35". It must come after the HCone conversion,
                            ' because it adds the already accumulated value.
                            HShank = CStr(CDbl(HShank) + CDbl(HCone))

                            DSphere = TbCyl_TB_DSphere.Text
                            ProbeLenght = TbCyl_TB_ProbeLenght.Text
                            ' HotSpot is ProbeLenght plus HShank, so a length of 12 with HShank 35
                            ' gives "47". As with the other CDbl calls, empty or non-numeric text
                            ' throws here, before any file is opened.
                            HotSpot = CStr(CDbl(ProbeLenght) + CDbl(HShank))

                            If My.Computer.FileSystem.FileExists(Path1) Then

                                ' Appending keeps every earlier item in the file; this one is
                                ' added at the end.
                                FileOpen(1, Path1, OpenMode.Append)

                                PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                PrintLine(1, "begintip")
                                PrintLine(1, "ribcount 10")
                                PrintLine(1, "color " & "142 142 142")
                                PrintLine(1, "cylinder 0 0 0 0 0 -" & HCyl & " " & DCyl)
                                PrintLine(1, "cone 0 0 -" & HCyl & " " & D1Cone & " 0 0 -" & HCone & " " & D2Cone)
                                PrintLine(1, "color " & ShankMaterial)
                                ' In this layout the shank stops at HShank instead of running to
                                ' ProbeLenght.
                                PrintLine(1, "cylinder 0 0 -" & HCone & " 0 0 -" & HShank & " " & DShank)
                                PrintLine(1, "color " & TipMaterial)
                                ' The stylus body is a cylinder from the HShank depth to the
                                ' ProbeLenght depth with the tip diameter DSphere. A sphere of
                                ' that diameter caps it, all in TipMaterial.
                                PrintLine(1, "cylinder 0 0 -" & HShank & " 0 0 -" & ProbeLenght & " " & DSphere)
                                PrintLine(1, "sphere 0 0 -" & ProbeLenght & " " & DSphere)
                                ' This hotspot carries the computed HotSpot value and the shank
                                ' keyword instead of ball.
                                PrintLine(1, "hotspot 0 0 -" & ProbeLenght & " 0 0 1 " & DSphere & " " & HotSpot & " shank")
                                PrintLine(1, "endtip")

                                FileClose(1)

                            Else

                                ' Output creates the install-side file here, with the same
                                ' Cylinder lines as the append branch.
                                FileOpen(1, Path1, OpenMode.Output)

                                PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                PrintLine(1, "begintip")
                                PrintLine(1, "ribcount 10")
                                PrintLine(1, "color " & "142 142 142")
                                PrintLine(1, "cylinder 0 0 0 0 0 -" & HCyl & " " & DCyl)
                                PrintLine(1, "cone 0 0 -" & HCyl & " " & D1Cone & " 0 0 -" & HCone & " " & D2Cone)
                                PrintLine(1, "color " & ShankMaterial)
                                PrintLine(1, "cylinder 0 0 -" & HCone & " 0 0 -" & HShank & " " & DShank)
                                PrintLine(1, "color " & TipMaterial)
                                PrintLine(1, "cylinder 0 0 -" & HShank & " 0 0 -" & ProbeLenght & " " & DSphere)
                                PrintLine(1, "sphere 0 0 -" & ProbeLenght & " " & DSphere)
                                PrintLine(1, "hotspot 0 0 -" & ProbeLenght & " 0 0 1 " & DSphere & " " & HotSpot & " shank")
                                PrintLine(1, "endtip")

                                FileClose(1)

                            End If

                            ' Second write of the Cylinder block, now to the setup-side file. File
                            ' number 1 was closed just above.
                            If My.Computer.FileSystem.FileExists(Path2) Then

                                FileOpen(1, Path2, OpenMode.Append)

                                PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                PrintLine(1, "begintip")
                                PrintLine(1, "ribcount 10")
                                PrintLine(1, "color " & "142 142 142")
                                PrintLine(1, "cylinder 0 0 0 0 0 -" & HCyl & " " & DCyl)
                                PrintLine(1, "cone 0 0 -" & HCyl & " " & D1Cone & " 0 0 -" & HCone & " " & D2Cone)
                                PrintLine(1, "color " & ShankMaterial)
                                PrintLine(1, "cylinder 0 0 -" & HCone & " 0 0 -" & HShank & " " & DShank)
                                PrintLine(1, "color " & TipMaterial)
                                PrintLine(1, "cylinder 0 0 -" & HShank & " 0 0 -" & ProbeLenght & " " & DSphere)
                                PrintLine(1, "sphere 0 0 -" & ProbeLenght & " " & DSphere)
                                PrintLine(1, "hotspot 0 0 -" & ProbeLenght & " 0 0 1 " & DSphere & " " & HotSpot & " shank")
                                PrintLine(1, "endtip")

                                FileClose(1)

                            Else

                                ' Creates the setup-side file; the lines match the append branch
                                ' exactly.
                                FileOpen(1, Path2, OpenMode.Output)


                                PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                PrintLine(1, "begintip")
                                PrintLine(1, "ribcount 10")
                                PrintLine(1, "color " & "142 142 142")
                                PrintLine(1, "cylinder 0 0 0 0 0 -" & HCyl & " " & DCyl)
                                PrintLine(1, "cone 0 0 -" & HCyl & " " & D1Cone & " 0 0 -" & HCone & " " & D2Cone)
                                PrintLine(1, "color " & ShankMaterial)
                                PrintLine(1, "cylinder 0 0 -" & HCone & " 0 0 -" & HShank & " " & DShank)
                                PrintLine(1, "color " & TipMaterial)
                                PrintLine(1, "cylinder 0 0 -" & HShank & " 0 0 -" & ProbeLenght & " " & DSphere)
                                PrintLine(1, "sphere 0 0 -" & ProbeLenght & " " & DSphere)
                                PrintLine(1, "hotspot 0 0 -" & ProbeLenght & " 0 0 1 " & DSphere & " " & HotSpot & " shank")
                                PrintLine(1, "endtip")

                                FileClose(1)

                            End If

                        ' Polygon tips are not built from text boxes. Their geometry lines come
                        ' from Line_Text, which has to be filled before this runs.
                        Case "Polygon"

                            ' V1 and V2 are tested separately and write the same output. If
                            ' neither is checked, nothing is written for this type.
                            If RB_V1Poly.IsChecked = True Then

                                If My.Computer.FileSystem.FileExists(Path1) Then

                                    FileOpen(1, Path1, OpenMode.Append)

                                    PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                    ' Polygon blocks have no begintip/endtip wrapper and use
                                    ' ShankMaterial as their only colour. The rib count is 20
                                    ' here, against 10 in the other types.
                                    PrintLine(1, "color " & ShankMaterial)
                                    PrintLine(1, "ribcount 20")

                                    ' Prints Line_Text entries 1 through the count stored in
                                    ' Elem_Lines at index Num_Elem. If that count is 0 or less,
                                    ' the body never runs and only the three header lines are
                                    ' written.
                                    For i = 1 To Elem_Lines(Num_Elem)

                                        PrintLine(1, Line_Text(i))

                                    Next

                                    FileClose(1)

                                Else

                                    ' Creates the install-side file with the same header and lines
                                    ' as the append branch.
                                    FileOpen(1, Path1, OpenMode.Output)

                                    PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                    PrintLine(1, "color " & ShankMaterial)
                                    PrintLine(1, "ribcount 20")

                                    For i = 1 To Elem_Lines(Num_Elem)

                                        PrintLine(1, Line_Text(i))

                                    Next

                                    FileClose(1)

                                End If

                                ' The same Polygon lines then go to the setup-side file.
                                If My.Computer.FileSystem.FileExists(Path2) Then

                                    FileOpen(1, Path2, OpenMode.Append)

                                    PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                    PrintLine(1, "color " & ShankMaterial)
                                    PrintLine(1, "ribcount 20")

                                    For i = 1 To Elem_Lines(Num_Elem)

                                        PrintLine(1, Line_Text(i))

                                    Next

                                    FileClose(1)

                                Else

                                    FileOpen(1, Path2, OpenMode.Output)

                                    PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                    PrintLine(1, "color " & ShankMaterial)
                                    PrintLine(1, "ribcount 20")

                                    For i = 1 To Elem_Lines(Num_Elem)

                                        PrintLine(1, Line_Text(i))

                                    Next

                                    FileClose(1)

                                End If

                            End If

                            ' This branch repeats the V1 output line for line, so changing one
                            ' format without the other makes the two options differ.
                            If RB_V2Poly.IsChecked = True Then

                                If My.Computer.FileSystem.FileExists(Path1) Then

                                    FileOpen(1, Path1, OpenMode.Append)

                                    PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                    PrintLine(1, "color " & ShankMaterial)
                                    PrintLine(1, "ribcount 20")

                                    ' Same loop bound as in V1: the entry count is taken from
                                    ' Elem_Lines(Num_Elem).
                                    For i = 1 To Elem_Lines(Num_Elem)

                                        PrintLine(1, Line_Text(i))

                                    Next

                                    FileClose(1)

                                Else

                                    FileOpen(1, Path1, OpenMode.Output)

                                    PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                    PrintLine(1, "color " & ShankMaterial)
                                    PrintLine(1, "ribcount 20")

                                    For i = 1 To Elem_Lines(Num_Elem)

                                        PrintLine(1, Line_Text(i))

                                    Next

                                    FileClose(1)

                                End If

                                ' Setup-side write for V2, under the same append-or-create rule.
                                If My.Computer.FileSystem.FileExists(Path2) Then

                                    FileOpen(1, Path2, OpenMode.Append)

                                    PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                    PrintLine(1, "color " & ShankMaterial)
                                    PrintLine(1, "ribcount 20")

                                    For i = 1 To Elem_Lines(Num_Elem)

                                        PrintLine(1, Line_Text(i))

                                    Next

                                    FileClose(1)

                                Else

                                    FileOpen(1, Path2, OpenMode.Output)

                                    PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                    PrintLine(1, "color " & ShankMaterial)
                                    PrintLine(1, "ribcount 20")

                                    For i = 1 To Elem_Lines(Num_Elem)

                                        PrintLine(1, Line_Text(i))

                                    Next

                                    FileClose(1)

                                End If

                            End If

                        ' Halfsphere needs only the diameter. It is not converted, so no CDbl can
                        ' throw in this case, and the text goes into the file as typed.
                        Case "Halfsphere"

                            DSphere = TbHalfsphere_TB_DSphere.Text

                            If My.Computer.FileSystem.FileExists(Path1) Then

                                FileOpen(1, Path1, OpenMode.Append)

                                PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                PrintLine(1, "begintip")
                                PrintLine(1, "ribcount 10")
                                ' Only the tip colour is set, because this type has no shank or
                                ' mounting parts.
                                PrintLine(1, "color " & TipMaterial)
                                ' The cutsphere and the hotspot sit at a fixed depth of -2 with
                                ' direction 0 0 1. The typed diameter appears twice in the hotspot
                                ' line.
                                PrintLine(1, "cutsphere 0 0 -2 0 0 1 " & DSphere & " 2 10000")
                                PrintLine(1, "hotspot 0 0 -2 0 0 1 " & DSphere & " " & DSphere & " ball")
                                PrintLine(1, "endtip")

                                FileClose(1)

                            Else

                                ' Creates the install-side file holding only this Halfsphere
                                ' block.
                                FileOpen(1, Path1, OpenMode.Output)

                                PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                PrintLine(1, "begintip")
                                PrintLine(1, "ribcount 10")
                                PrintLine(1, "color " & TipMaterial)
                                PrintLine(1, "cutsphere 0 0 -2 0 0 1 " & DSphere & " 2 10000")
                                PrintLine(1, "hotspot 0 0 -2 0 0 1 " & DSphere & " " & DSphere & " ball")
                                PrintLine(1, "endtip")

                                FileClose(1)

                            End If

                            ' Setup-side copy of the Halfsphere block.
                            If My.Computer.FileSystem.FileExists(Path2) Then

                                FileOpen(1, Path2, OpenMode.Append)

                                PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                PrintLine(1, "begintip")
                                PrintLine(1, "ribcount 10")
                                PrintLine(1, "color " & TipMaterial)
                                PrintLine(1, "cutsphere 0 0 -2 0 0 1 " & DSphere & " 2 10000")
                                PrintLine(1, "hotspot 0 0 -2 0 0 1 " & DSphere & " " & DSphere & " ball")
                                PrintLine(1, "endtip")

                                FileClose(1)

                            Else

                                FileOpen(1, Path2, OpenMode.Output)

                                PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                PrintLine(1, "begintip")
                                PrintLine(1, "ribcount 10")
                                PrintLine(1, "color " & TipMaterial)
                                PrintLine(1, "cutsphere 0 0 -2 0 0 1 " & DSphere & " 2 10000")
                                PrintLine(1, "hotspot 0 0 -2 0 0 1 " & DSphere & " " & DSphere & " ball")
                                PrintLine(1, "endtip")

                                FileClose(1)

                            End If

                        ' Disk reuses the Sphere layout. The disk diameter goes into DSphere, and
                        ' the tip is still written with the sphere keyword and a ball hotspot.
                        Case "Disk"

                            HCyl = TbDisk_TB_HZyl.Text
                            DCyl = TbDisk_TB_DZyl.Text
                            D1Cone = TbDisk_TB_DZyl.Text
                            HCone = TbDisk_TB_HCone.Text

                            ' The cone end depth accumulates as in the other cases: HCyl 6 plus a
                            ' cone height of 4 gives "10".
                            HCone = CStr(CDbl(HCone) + CDbl(HCyl))

                            D2Cone = TbDisk_TB_DShank.Text
                            DShank = TbDisk_TB_DShank.Text
                            DSphere = TbDisk_TB_DDisk.Text

                            HotSpot = DSphere
                            ' As in Sphere, the shank runs from the HCone depth to this absolute
                            ' length.
                            ProbeLenght = TbDisk_TB_ProbeLenght.Text

                            ' Install-side write, appended when the file exists.
                            If My.Computer.FileSystem.FileExists(Path1) Then

                                FileOpen(1, Path1, OpenMode.Append)

                                PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                PrintLine(1, "begintip")
                                PrintLine(1, "ribcount 10")
                                PrintLine(1, "color " & "142 142 142")
                                PrintLine(1, "cylinder 0 0 0 0 0 -" & HCyl & " " & DCyl)
                                PrintLine(1, "cone 0 0 -" & HCyl & " " & D1Cone & " 0 0 -" & HCone & " " & D2Cone)
                                PrintLine(1, "color " & ShankMaterial)
                                PrintLine(1, "cylinder 0 0 -" & HCone & " 0 0 -" & ProbeLenght & " " & DShank)
                                PrintLine(1, "color " & TipMaterial)
                                PrintLine(1, "sphere 0 0 -" & ProbeLenght & " " & DSphere)
                                PrintLine(1, "hotspot 0 0 -" & ProbeLenght & " 0 0 1 " & DSphere & " " & HotSpot & " ball")
                                PrintLine(1, "endtip")

                                FileClose(1)

                            Else

                                ' Output creates the install-side file when it is missing.
                                FileOpen(1, Path1, OpenMode.Output)

                                PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                PrintLine(1, "begintip")
                                PrintLine(1, "ribcount 10")
                                PrintLine(1, "color " & "142 142 142")
                                PrintLine(1, "cylinder 0 0 0 0 0 -" & HCyl & " " & DCyl)
                                PrintLine(1, "cone 0 0 -" & HCyl & " " & D1Cone & " 0 0 -" & HCone & " " & D2Cone)
                                PrintLine(1, "color " & ShankMaterial)
                                PrintLine(1, "cylinder 0 0 -" & HCone & " 0 0 -" & ProbeLenght & " " & DShank)
                                PrintLine(1, "color " & TipMaterial)
                                PrintLine(1, "sphere 0 0 -" & ProbeLenght & " " & DSphere)
                                PrintLine(1, "hotspot 0 0 -" & ProbeLenght & " 0 0 1 " & DSphere & " " & HotSpot & " ball")
                                PrintLine(1, "endtip")

                                FileClose(1)

                            End If

                            ' Setup-side copy of the Disk block, after the install-side file has
                            ' been closed.
                            If My.Computer.FileSystem.FileExists(Path2) Then

                                FileOpen(1, Path2, OpenMode.Append)

                                PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                PrintLine(1, "begintip")
                                PrintLine(1, "ribcount 10")
                                PrintLine(1, "color " & "142 142 142")
                                PrintLine(1, "cylinder 0 0 0 0 0 -" & HCyl & " " & DCyl)
                                PrintLine(1, "cone 0 0 -" & HCyl & " " & D1Cone & " 0 0 -" & HCone & " " & D2Cone)
                                PrintLine(1, "color " & ShankMaterial)
                                PrintLine(1, "cylinder 0 0 -" & HCone & " 0 0 -" & ProbeLenght & " " & DShank)
                                PrintLine(1, "color " & TipMaterial)
                                PrintLine(1, "sphere 0 0 -" & ProbeLenght & " " & DSphere)
                                PrintLine(1, "hotspot 0 0 -" & ProbeLenght & " 0 0 1 " & DSphere & " " & HotSpot & " ball")
                                PrintLine(1, "endtip")

                                FileClose(1)

                            Else

                                ' Creates the setup-side file holding only this Disk block.
                                FileOpen(1, Path2, OpenMode.Output)

                                PrintLine(1, "ITEM:" & ItemName & " " & C1)
                                PrintLine(1, "begintip")
                                PrintLine(1, "ribcount 10")
                                PrintLine(1, "color " & "142 142 142")
                                PrintLine(1, "cylinder 0 0 0 0 0 -" & HCyl & " " & DCyl)
                                PrintLine(1, "cone 0 0 -" & HCyl & " " & D1Cone & " 0 0 -" & HCone & " " & D2Cone)
                                PrintLine(1, "color " & ShankMaterial)
                                PrintLine(1, "cylinder 0 0 -" & HCone & " 0 0 -" & ProbeLenght & " " & DShank)
                                PrintLine(1, "color " & TipMaterial)
                                PrintLine(1, "sphere 0 0 -" & ProbeLenght & " " & DSphere)
                                PrintLine(1, "hotspot 0 0 -" & ProbeLenght & " 0 0 1 " & DSphere & " " & HotSpot & " ball")
                                PrintLine(1, "endtip")

                                FileClose(1)

                            End If

                        ' Extension prints nothing itself. DefineUserProbe is called while file
                        ' number 1 is open on each target in turn.
                        Case "Extension"

                            If My.Computer.FileSystem.FileExists(Path1) Then

                                FileOpen(1, Path1, OpenMode.Append)

                                DefineUserProbe()

                                ' FileClose with no argument closes every file opened with
                                ' FileOpen, which frees number 1 for the Path2 open below.
                                FileClose()

                            Else

                                ' Creates the install-side file before DefineUserProbe runs.
                                FileOpen(1, Path1, OpenMode.Output)

                                DefineUserProbe()

                                FileClose()

                            End If

                            ' The same call is repeated for the setup-side file, so
                            ' DefineUserProbe runs twice per item.
                            If My.Computer.FileSystem.FileExists(Path2) Then

                                FileOpen(1, Path2, OpenMode.Append)

                                DefineUserProbe()

                                FileClose()

                            Else

                                ' Creates the setup-side file when it does not exist yet.
                                FileOpen(1, Path2, OpenMode.Output)

                                DefineUserProbe()

                                FileClose()

                            End If

                    End Select

                Else

                    ' Exit Sub skips the success message below. No file has been written on this
                    ' path.
                    MessageBox.Show("Name ist bereits vergeben! Bitte einen anderen Namen für die Komponente eingeben!", "", MessageBoxButton.OK, MessageBoxImage.Information)

                    Exit Sub

                End If

                ' Shown whenever the type Select finishes without an exception.
                MessageBox.Show("Komponente erfolgreich erstellt!", "", MessageBoxButton.OK, MessageBoxImage.Information)

            Else

                ' Reached only when the name box was blank. Paths, colours and codes have been
                ' read, but nothing is written.
                MessageBox.Show("Bitte einen Namen für die Komponente eingeben", "", MessageBoxButton.OK, MessageBoxImage.Information)

            End If

        Catch ex As Exception

            ' Exceptions from tooltips, CDbl or file calls land here. A file written before the
            ' failure keeps what was already written to it.
            MessageBox.Show(ex.Message, "Error in Sub CreateItem", MessageBoxButton.OK, MessageBoxImage.Error)

        End Try

    End Sub

End Class
