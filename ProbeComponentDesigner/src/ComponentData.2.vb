' Builds a user-defined probe by calling numbered part routines in ascending order, up to the part
' count stored in the application settings. It also writes closing "connect" lines with PrintLine
' to file number 1. ExtensionPart1 runs unconditionally first. For a count N from 2 to 24, each
' Case then repeats the full chain of parts 2 through N; one case does not fall through into the
' next. For counts 2 to 23, the type chosen for the last part (through that part's cone, cylinder
' and cube radio buttons) decides how the chain is closed: a connect line for cone or cylinder, or
' ExtensionCube5Connection for a cube. Any exception stops the sequence and is reported in an
' error message box, so it never reaches the caller.
Imports System.Windows



Partial Public Class ComponentData
    Inherits Window



    ''' <summary>
    ''' File number 1 must already be open for output before this is called, because the connect
    ''' lines go there through PrintLine. The method returns normally even after an error, because
    ''' the Catch handles the exception itself. The caller therefore sees the same outcome whether
    ''' all parts ran or the sequence stopped partway.
    ''' </summary>
    Public Sub DefineUserProbe()
        'defines new probes only
        Try

            ' Part 1 runs before the count is even read. So a PartCounter of 0, 1, a negative
            ' number or anything above 24 runs only part 1 and writes no connect line, since no
            ' Case matches those values.
            ExtensionPart1()
            ' The count comes from My.Settings, not from the controls, so it is whatever value was
            ' last stored there. Each Case spells out its whole chain explicitly. Supporting a
            ' further part count therefore means a new Case with the full call list and its own
            ' set of type buttons.
            Select Case My.Settings.PartCounter

                ' Select Case compares PartCounter for equality, so each count from 2 to 24
                ' selects exactly one branch. Two is the smallest count that adds parts after part
                ' 1.
                Case 2
                    ' A two-part probe runs only part 2 after part 1. The closing step then looks
                    ' at the type buttons of part 2, which is the last part.
                    ExtensionPart2()
                    ' IsChecked is a nullable Boolean. Comparing it with True treats an unchecked
                    ' or indeterminate button as false and moves on to the next test. If none of
                    ' cone, cylinder or cube is checked, nothing closes the chain. Cone is tested
                    ' first, so it wins if more than one of the three reads as checked.
                    If TbExtension_Type_RBCone2.IsChecked = True Then
                        ' The minus sign is part of the literal, so CubeZUnten must hold the
                        ' distance as a positive value; a negative value would put "--" into the
                        ' line. Example: with CubeZUnten at 12.5 the line starts "connect 0 0
                        ' -12.5 0 0 1 " and C2 follows right after the last space.
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl2.IsChecked = True Then 'Cyl
                        ' The cylinder branch writes exactly the same text as the cone branch, so
                        ' both shapes end the chain identically. PrintLine ends the text with a
                        ' line terminator.
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube2.IsChecked = True Then 'Cube
                        ' A cube end writes no connect line here; ExtensionCube5Connection takes
                        ' over instead. It is the same call for every part count, not one per
                        ' part.
                        ExtensionCube5Connection()
                    End If

                ' With three parts, parts 2 and 3 run strictly in that order before the closing
                ' step, so whatever part 2 does is complete before part 3 starts.
                Case 3
                    ExtensionPart2()
                    ExtensionPart3()
                    ' Only the buttons numbered 3 are consulted here. The buttons of parts 1 and 2
                    ' have no influence on how the chain is closed.
                    If TbExtension_Type_RBCone3.IsChecked = True Then
                        ' CubeZUnten and C2 are read only after all part calls of this case have
                        ' run, so any value those calls leave in them is what appears in the line.
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl3.IsChecked = True Then 'Cyl
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube3.IsChecked = True Then 'Cube
                        ExtensionCube5Connection()
                    End If


                ' Four parts follow the same pattern: part 4 is appended to the chain, and the
                ' part-4 buttons choose the closing step.
                Case 4
                    ExtensionPart2()
                    ExtensionPart3()
                    ExtensionPart4()
                    If TbExtension_Type_RBCone4.IsChecked = True Then
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl4.IsChecked = True Then 'Cyl
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube4.IsChecked = True Then 'Cube
                        ExtensionCube5Connection()
                    End If

                ' Example: a PartCounter of 5 calls ExtensionPart1, then 2, 3, 4 and 5 (five parts
                ' in all), and then tests RBCone5, RBCyl5 and RBCube5 in that order.
                Case 5
                    ExtensionPart2()
                    ExtensionPart3()
                    ExtensionPart4()
                    ExtensionPart5()
                    ' If RBCube5 is the checked button, the connect line is skipped and
                    ' ExtensionCube5Connection runs; with RBCone5 or RBCyl5 the same connect line
                    ' is written either way.
                    If TbExtension_Type_RBCone5.IsChecked = True Then
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl5.IsChecked = True Then 'Cyl
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube5.IsChecked = True Then 'Cube
                        ExtensionCube5Connection()
                    End If


                ' Six parts: parts 2 to 6 run, and the part-6 buttons are tested.
                Case 6
                    ExtensionPart2()
                    ExtensionPart3()
                    ExtensionPart4()
                    ExtensionPart5()
                    ExtensionPart6()
                    If TbExtension_Type_RBCone6.IsChecked = True Then
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl6.IsChecked = True Then 'Cyl
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube6.IsChecked = True Then 'Cube
                        ExtensionCube5Connection()
                    End If

                ' Seven parts: the chain grows by ExtensionPart7, and the closing step reads the
                ' part-7 buttons.
                Case 7
                    ExtensionPart2()
                    ExtensionPart3()
                    ExtensionPart4()
                    ExtensionPart5()
                    ExtensionPart6()
                    ExtensionPart7()
                    If TbExtension_Type_RBCone7.IsChecked = True Then
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl7.IsChecked = True Then 'Cyl
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube7.IsChecked = True Then 'Cube
                        ExtensionCube5Connection()
                    End If


                ' Each chain for N parts makes N part calls: part 1 before the Select plus N-1
                ' calls inside the Case. Here that is 1 + 7 = 8.
                Case 8
                    ExtensionPart2()
                    ExtensionPart3()
                    ExtensionPart4()
                    ExtensionPart5()
                    ExtensionPart6()
                    ExtensionPart7()
                    ExtensionPart8()
                    If TbExtension_Type_RBCone8.IsChecked = True Then
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl8.IsChecked = True Then 'Cyl
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube8.IsChecked = True Then 'Cube
                        ExtensionCube5Connection()
                    End If

                ' Nine parts: parts 2 to 9 run in order, then the part-9 buttons are tested.
                Case 9
                    ExtensionPart2()
                    ExtensionPart3()
                    ExtensionPart4()
                    ExtensionPart5()
                    ExtensionPart6()
                    ExtensionPart7()
                    ExtensionPart8()
                    ExtensionPart9()
                    If TbExtension_Type_RBCone9.IsChecked = True Then
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl9.IsChecked = True Then 'Cyl
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube9.IsChecked = True Then 'Cube
                        ExtensionCube5Connection()
                    End If

                Case 10
                    ExtensionPart2()
                    ExtensionPart3()
                    ExtensionPart4()
                    ExtensionPart5()
                    ExtensionPart6()
                    ExtensionPart7()
                    ExtensionPart8()
                    ExtensionPart9()
                    ExtensionPart10()
                    ' With ten parts and RBCyl10 checked, the output after part 10 is the same
                    ' connect line the cone branch would write.
                    If TbExtension_Type_RBCone10.IsChecked = True Then
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl10.IsChecked = True Then 'Cyl
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube10.IsChecked = True Then 'Cube
                        ExtensionCube5Connection()
                    End If


                ' Eleven parts: the same chain extended by ExtensionPart11, closed according to
                ' the part-11 buttons.
                Case 11
                    ExtensionPart2()
                    ExtensionPart3()
                    ExtensionPart4()
                    ExtensionPart5()
                    ExtensionPart6()
                    ExtensionPart7()
                    ExtensionPart8()
                    ExtensionPart9()
                    ExtensionPart10()
                    ExtensionPart11()
                    If TbExtension_Type_RBCone11.IsChecked = True Then
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl11.IsChecked = True Then 'Cyl
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube11.IsChecked = True Then 'Cube
                        ExtensionCube5Connection()
                    End If

                ' Twelve parts: parts 2 to 12 run, then the part-12 buttons decide the closing
                ' step.
                Case 12
                    ExtensionPart2()
                    ExtensionPart3()
                    ExtensionPart4()
                    ExtensionPart5()
                    ExtensionPart6()
                    ExtensionPart7()
                    ExtensionPart8()
                    ExtensionPart9()
                    ExtensionPart10()
                    ExtensionPart11()
                    ExtensionPart12()
                    If TbExtension_Type_RBCone12.IsChecked = True Then
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl12.IsChecked = True Then 'Cyl
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube12.IsChecked = True Then 'Cube
                        ExtensionCube5Connection()
                    End If


                ' Thirteen parts: the chain ends with ExtensionPart13, and only the buttons
                ' numbered 13 are consulted.
                Case 13
                    ExtensionPart2()
                    ExtensionPart3()
                    ExtensionPart4()
                    ExtensionPart5()
                    ExtensionPart6()
                    ExtensionPart7()
                    ExtensionPart8()
                    ExtensionPart9()
                    ExtensionPart10()
                    ExtensionPart11()
                    ExtensionPart12()
                    ExtensionPart13()
                    If TbExtension_Type_RBCone13.IsChecked = True Then
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl13.IsChecked = True Then 'Cyl
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube13.IsChecked = True Then 'Cube
                        ExtensionCube5Connection()
                    End If

                ' Fourteen parts: parts 2 to 14, then the part-14 buttons.
                Case 14
                    ExtensionPart2()
                    ExtensionPart3()
                    ExtensionPart4()
                    ExtensionPart5()
                    ExtensionPart6()
                    ExtensionPart7()
                    ExtensionPart8()
                    ExtensionPart9()
                    ExtensionPart10()
                    ExtensionPart11()
                    ExtensionPart12()
                    ExtensionPart13()
                    ExtensionPart14()
                    If TbExtension_Type_RBCone14.IsChecked = True Then
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl14.IsChecked = True Then 'Cyl
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube14.IsChecked = True Then 'Cube
                        ExtensionCube5Connection()
                    End If


                ' Fifteen parts: fourteen calls inside this Case plus part 1 before the Select
                ' give fifteen in total.
                Case 15
                    ExtensionPart2()
                    ExtensionPart3()
                    ExtensionPart4()
                    ExtensionPart5()
                    ExtensionPart6()
                    ExtensionPart7()
                    ExtensionPart8()
                    ExtensionPart9()
                    ExtensionPart10()
                    ExtensionPart11()
                    ExtensionPart12()
                    ExtensionPart13()
                    ExtensionPart14()
                    ExtensionPart15()
                    If TbExtension_Type_RBCone15.IsChecked = True Then
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl15.IsChecked = True Then 'Cyl
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube15.IsChecked = True Then 'Cube
                        ExtensionCube5Connection()
                    End If

                ' Sixteen parts: the chain extends to ExtensionPart16, and the part-16 buttons
                ' pick the closing step.
                Case 16
                    ExtensionPart2()
                    ExtensionPart3()
                    ExtensionPart4()
                    ExtensionPart5()
                    ExtensionPart6()
                    ExtensionPart7()
                    ExtensionPart8()
                    ExtensionPart9()
                    ExtensionPart10()
                    ExtensionPart11()
                    ExtensionPart12()
                    ExtensionPart13()
                    ExtensionPart14()
                    ExtensionPart15()
                    ExtensionPart16()
                    If TbExtension_Type_RBCone16.IsChecked = True Then
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl16.IsChecked = True Then 'Cyl
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube16.IsChecked = True Then 'Cube
                        ExtensionCube5Connection()
                    End If


                ' Seventeen parts: parts 2 to 17 in ascending order, then the part-17 buttons.
                Case 17
                    ExtensionPart2()
                    ExtensionPart3()
                    ExtensionPart4()
                    ExtensionPart5()
                    ExtensionPart6()
                    ExtensionPart7()
                    ExtensionPart8()
                    ExtensionPart9()
                    ExtensionPart10()
                    ExtensionPart11()
                    ExtensionPart12()
                    ExtensionPart13()
                    ExtensionPart14()
                    ExtensionPart15()
                    ExtensionPart16()
                    ExtensionPart17()
                    If TbExtension_Type_RBCone17.IsChecked = True Then
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl17.IsChecked = True Then 'Cyl
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube17.IsChecked = True Then 'Cube
                        ExtensionCube5Connection()
                    End If

                ' Eighteen parts: the same pattern, closed by the part-18 buttons.
                Case 18
                    ExtensionPart2()
                    ExtensionPart3()
                    ExtensionPart4()
                    ExtensionPart5()
                    ExtensionPart6()
                    ExtensionPart7()
                    ExtensionPart8()
                    ExtensionPart9()
                    ExtensionPart10()
                    ExtensionPart11()
                    ExtensionPart12()
                    ExtensionPart13()
                    ExtensionPart14()
                    ExtensionPart15()
                    ExtensionPart16()
                    ExtensionPart17()
                    ExtensionPart18()
                    If TbExtension_Type_RBCone18.IsChecked = True Then
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl18.IsChecked = True Then 'Cyl
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube18.IsChecked = True Then 'Cube
                        ExtensionCube5Connection()
                    End If

                ' Nineteen parts: parts 2 to 19 run before the part-19 buttons are tested.
                Case 19
                    ExtensionPart2()
                    ExtensionPart3()
                    ExtensionPart4()
                    ExtensionPart5()
                    ExtensionPart6()
                    ExtensionPart7()
                    ExtensionPart8()
                    ExtensionPart9()
                    ExtensionPart10()
                    ExtensionPart11()
                    ExtensionPart12()
                    ExtensionPart13()
                    ExtensionPart14()
                    ExtensionPart15()
                    ExtensionPart16()
                    ExtensionPart17()
                    ExtensionPart18()
                    ExtensionPart19()
                    If TbExtension_Type_RBCone19.IsChecked = True Then
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl19.IsChecked = True Then 'Cyl
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube19.IsChecked = True Then 'Cube
                        ExtensionCube5Connection()
                    End If


                ' Twenty parts: nineteen calls here plus part 1 make twenty, and the part-20
                ' buttons choose the ending.
                Case 20
                    ExtensionPart2()
                    ExtensionPart3()
                    ExtensionPart4()
                    ExtensionPart5()
                    ExtensionPart6()
                    ExtensionPart7()
                    ExtensionPart8()
                    ExtensionPart9()
                    ExtensionPart10()
                    ExtensionPart11()
                    ExtensionPart12()
                    ExtensionPart13()
                    ExtensionPart14()
                    ExtensionPart15()
                    ExtensionPart16()
                    ExtensionPart17()
                    ExtensionPart18()
                    ExtensionPart19()
                    ExtensionPart20()
                    If TbExtension_Type_RBCone20.IsChecked = True Then
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl20.IsChecked = True Then 'Cyl
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube20.IsChecked = True Then 'Cube
                        ExtensionCube5Connection()
                    End If

                ' Twenty-one parts: the chain ends with ExtensionPart21, tested against the
                ' part-21 buttons.
                Case 21
                    ExtensionPart2()
                    ExtensionPart3()
                    ExtensionPart4()
                    ExtensionPart5()
                    ExtensionPart6()
                    ExtensionPart7()
                    ExtensionPart8()
                    ExtensionPart9()
                    ExtensionPart10()
                    ExtensionPart11()
                    ExtensionPart12()
                    ExtensionPart13()
                    ExtensionPart14()
                    ExtensionPart15()
                    ExtensionPart16()
                    ExtensionPart17()
                    ExtensionPart18()
                    ExtensionPart19()
                    ExtensionPart20()
                    ExtensionPart21()
                    If TbExtension_Type_RBCone21.IsChecked = True Then
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl21.IsChecked = True Then 'Cyl
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube21.IsChecked = True Then 'Cube
                        ExtensionCube5Connection()
                    End If

                ' Twenty-two parts: parts 2 to 22, then the part-22 buttons.
                Case 22
                    ExtensionPart2()
                    ExtensionPart3()
                    ExtensionPart4()
                    ExtensionPart5()
                    ExtensionPart6()
                    ExtensionPart7()
                    ExtensionPart8()
                    ExtensionPart9()
                    ExtensionPart10()
                    ExtensionPart11()
                    ExtensionPart12()
                    ExtensionPart13()
                    ExtensionPart14()
                    ExtensionPart15()
                    ExtensionPart16()
                    ExtensionPart17()
                    ExtensionPart18()
                    ExtensionPart19()
                    ExtensionPart20()
                    ExtensionPart21()
                    ExtensionPart22()
                    If TbExtension_Type_RBCone22.IsChecked = True Then
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl22.IsChecked = True Then 'Cyl
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube22.IsChecked = True Then 'Cube
                        ExtensionCube5Connection()
                    End If


                ' Twenty-three is the highest count that has a closing step. Parts 2 to 23 run,
                ' then the buttons numbered 23 are tested.
                Case 23
                    ExtensionPart2()
                    ExtensionPart3()
                    ExtensionPart4()
                    ExtensionPart5()
                    ExtensionPart6()
                    ExtensionPart7()
                    ExtensionPart8()
                    ExtensionPart9()
                    ExtensionPart10()
                    ExtensionPart11()
                    ExtensionPart12()
                    ExtensionPart13()
                    ExtensionPart14()
                    ExtensionPart15()
                    ExtensionPart16()
                    ExtensionPart17()
                    ExtensionPart18()
                    ExtensionPart19()
                    ExtensionPart20()
                    ExtensionPart21()
                    ExtensionPart22()
                    ExtensionPart23()
                    If TbExtension_Type_RBCone23.IsChecked = True Then
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCyl23.IsChecked = True Then 'Cyl
                        PrintLine(1, "connect 0 0 -" & CubeZUnten & " 0 0 1 " & C2)
                    ElseIf TbExtension_Type_RBCube23.IsChecked = True Then 'Cube
                        ExtensionCube5Connection()
                    End If


                ' Twenty-four is the largest count handled, with 24 part calls in total including
                ' part 1. Unlike every other case, no type buttons are tested here, and neither a
                ' connect line nor ExtensionCube5Connection follows the last part.
                Case 24
                    ExtensionPart2()
                    ExtensionPart3()
                    ExtensionPart4()
                    ExtensionPart5()
                    ExtensionPart6()
                    ExtensionPart7()
                    ExtensionPart8()
                    ExtensionPart9()
                    ExtensionPart10()
                    ExtensionPart11()
                    ExtensionPart12()
                    ExtensionPart13()
                    ExtensionPart14()
                    ExtensionPart15()
                    ExtensionPart16()
                    ExtensionPart17()
                    ExtensionPart18()
                    ExtensionPart19()
                    ExtensionPart20()
                    ExtensionPart21()
                    ExtensionPart22()
                    ExtensionPart23()
                    ' After part 24 the Select ends directly, so a 24-part probe finishes with
                    ' whatever ExtensionPart24 leaves.
                    ExtensionPart24()
            End Select

        Catch ex As Exception
            ' Only the exception message is shown, under a caption naming this sub. The exception
            ' is not rethrown, so the caller carries on, and any part calls or lines that ran
            ' before the failure stay done.
            MessageBox.Show(ex.Message, "Error in Sub DefineUserProbe", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub


End Class
