Imports KabeChk6
Imports Microsoft.VisualBasic.PowerPacks
Imports VB = Microsoft.VisualBasic

Namespace Global.ma
Partial Module mh

    ''' <summary>
    ''' Scans every drawing line for neighbours of the wall held in JunkabeDATAChk and sets result
    ''' flags. Fields read here: 0 line type, 1-4 the end points as x1, y1, x2, y2, 5 the group
    ''' matched against CadData index 8, 6 the direction code matched against CadData index 12, 7 a
    ''' count that must exceed 1. The scan stops at the first success: LNKABE41M2 when both ends of
    ''' the wall join other lines, LNKABE41M when a type-41 neighbour joins either end.
    ''' </summary>
    Public Sub KaikokabeTairyokuChk()

        ' The counter is late-bound as an Object and runs over CadData rows 1 to LineCount, so row
        ' 0 is never read. VB evaluates LineCount once as the loop starts, and a value of 0 or
        ' less skips the body. Both candidate branches need JunkabeDATAChk(0) to be 41. For any
        ' other wall type every row is passed over, and the call ends with indexes 9 and 10 at 0
        ' and KaikokabeKeisanChk False.
        Dim i As Object
        ' Two rows of four columns used as scratch space by the end tests. Each branch writes all
        ' eight cells before comparing. The layout is sorted by x in most branches and by y in the
        ' direction-2 ones, and it holds only for the test that follows it.
        Dim KaikoKabeData(1, 3) As Object
        Dim Kaikochk As Boolean

        ' Indexes 9 and 10 record a join at the wall's first and second end. They are cleared once
        ' per call, not per candidate, so the two ends may be joined by two different lines.
        JunkabeDATAChk(9) = 0
        JunkabeDATAChk(10) = 0

        Kaikochk = False
        ' Set to True only at LNKABE41M2. The KoTaRen flags are only ever set to True here, never
        ' cleared, so the caller has to reset them.
        KaikokabeKeisanChk = False

        ' A jump to either label leaves the loop at once, so the first line in CadData order that
        ' meets a rule decides the result.
        For i = 1 To LineCount
            ' Cleared per candidate so neither row can hold coordinates from the previous line.
            KaikoKabeData(0, 0) = 0
            KaikoKabeData(0, 1) = 0
            KaikoKabeData(0, 2) = 0
            KaikoKabeData(0, 3) = 0
            KaikoKabeData(1, 0) = 0
            KaikoKabeData(1, 1) = 0
            KaikoKabeData(1, 2) = 0
            KaikoKabeData(1, 3) = 0
            ' First kind of match: a type-41 wall against a type-4 line, or a type-41 line whose
            ' index 9 is exactly 1, in the same group. Val turns a non-numeric index 7 into 0,
            ' which fails the "> 1" test. A type-41 line with index 9 above 1 is handled by the
            ' ElseIf further down instead.
            If JunkabeDATAChk(0) = 41 And (CadData(i, 0) = 4 Or (CadData(i, 0) = 41 And CadData(i, 9) = 1)) _
                And Val(JunkabeDATAChk(7)) > 1 And JunkabeDATAChk(5) = CadData(i, 8) Then
                ' Skips the wall itself. Only a copy stored with its ends in the same order is
                ' skipped; one stored with its ends swapped goes on to the tests.
                If (JunkabeDATAChk(1) = CadData(i, 1) And JunkabeDATAChk(2) = CadData(i, 2) _
                    And JunkabeDATAChk(3) = CadData(i, 3) And JunkabeDATAChk(4) = CadData(i, 4)) Then
                    ' The test compares raw values, without Val and without SakuzuGosa, so a line
                    ' is skipped only when all four coordinates are equal. A line that differs by
                    ' even 1 in any coordinate is tested like any other.
                    Continue For
                End If
                ' Line length truncated toward zero by Fix. Example: from (0, 0) to (540, 720) the
                ' length is exactly 900; a true length of 898.9 becomes 898 and counts as shorter
                ' than 899.
                SumSyahen = Fix(Math.Sqrt((CadData(i, 3) - CadData(i, 1)) ^ 2 _
                    + (CadData(i, 4) - CadData(i, 2)) ^ 2))
                ' Only type-4 candidates are length-filtered. A type-41 candidate reaches this
                ' branch only with index 9 equal to 1. It goes on to LNKABEM whatever its length,
                ' since nothing in the ElseIf below sends it back to the loop.
                If CadData(i, 0) = 4 Then
                    ' With Miman900Chk set, a type-4 line of 599 or more skips the short-line
                    ' filter below, so lines from 599 to 898 are accepted without RenkabeChk.
                    If Miman900Chk = True Then
                        ' Example with Miman900Chk set: a 650-long line jumps straight to the end
                        ' tests. A 598-long one falls through to the 899 test and then needs
                        ' DFRenkabe and RenkabeChk like any other short line. Without Miman900Chk,
                        ' the 650-long line takes that same path.
                        If SumSyahen >= 599 Then
                            ' The jump lands on the label just after the type checks, so it
                            ' bypasses only the short-line filter. The end tests that follow run
                            ' exactly as they do for a long line.
                            GoTo LNKABEM
                        End If
                    End If
                    ' Lines of 899 or more always go on to the end-point tests; shorter ones are
                    ' kept only when DFRenkabe is on and RenkabeChk leaves Renkabe True.
                    If SumSyahen < 899 Then
                        ' With DFRenkabe off, a short type-4 line is dropped before any end test.
                        ' It can never set index 9 or 10 and never completes the two-end case.
                        If DFRenkabe = False Then
                            Continue For
                        Else
                            ' RenkabeChk reads the candidate from this array, so it must be filled
                            ' before the call: 0 type, 1-4 end points, 5 group, 6 direction code.
                            RenkabeDATAChk(0) = CadData(i, 0)
                            RenkabeDATAChk(1) = CadData(i, 1)
                            RenkabeDATAChk(2) = CadData(i, 2)
                            RenkabeDATAChk(3) = CadData(i, 3)
                            RenkabeDATAChk(4) = CadData(i, 4)
                            RenkabeDATAChk(5) = CadData(i, 8)
                            RenkabeDATAChk(6) = CadData(i, 12)

                            ' The outcome comes back through the shared Renkabe flag, read on the
                            ' next line. This method does not reset Renkabe before the call, so
                            ' the candidate is kept or dropped on whatever value RenkabeChk leaves
                            ' there.
                            RenkabeChk()
                            If Renkabe = False Then
                                Continue For
                            End If
                        End If
                    End If
                ElseIf CadData(i, 0) = 41 Then
                    If SumSyahen >= 900 And SumSyahen <= 2000 Then

                    End If
                End If
' Reached by falling through for type-4 lines of 899 or more, short lines kept by RenkabeChk and
' every type-41 candidate of this branch, or by the Miman900Chk jump. When the direction codes are
' equal but outside 1 to 4, none of the branches below runs and the candidate leaves no mark.
LNKABEM:
                ' Same direction code on both lines. Codes 1 and 2 are compared along one axis;
                ' codes 3 and 4 need matching slopes.
                If JunkabeDATAChk(6) = CadData(i, 12) Then
                    ' Direction 1: the y of both lines must agree within SakuzuGosa, then the x
                    ' ends are compared. Each test is a closed band; with SakuzuGosa at 5, an x of
                    ' 1000 matches anything from 995 to 1005.
                    If JunkabeDATAChk(6) = 1 And JunkabeDATAChk(2) >= CadData(i, 2) - SakuzuGosa _
                        And JunkabeDATAChk(2) <= CadData(i, 2) + SakuzuGosa Then
                        ' A match at the wall's x1 end sets index 9 and at its x2 end sets index
                        ' 10, whichever candidate end it meets. The ElseIf chain stops at the
                        ' first matching pair, so one candidate sets at most one flag even if it
                        ' touches both ends.
                        If Val(JunkabeDATAChk(1)) >= CadData(i, 1) - SakuzuGosa _
                            And Val(JunkabeDATAChk(1)) <= CadData(i, 1) + SakuzuGosa Then
                            ' Once both ends are joined the scan stops and KaikokabeKeisanChk is
                            ' set.
                            JunkabeDATAChk(9) = 1
                            ' Example with SakuzuGosa 5: take a wall from (1000, 0) to (3000, 0).
                            ' Candidate A runs from (0, 0) to (1002, 0). Its x1 of 0 is far from
                            ' both wall ends, so the chain reaches the third test, 1000 against
                            ' 1002, and sets index 9. A later candidate B from (2997, 0) to (5000,
                            ' 0) sets index 10 in the second test, and since index 9 is already
                            ' set, it jumps.
                            If JunkabeDATAChk(10) = 1 Then
                                GoTo LNKABE41M2
                            End If
                        ElseIf Val(JunkabeDATAChk(3)) >= CadData(i, 1) - SakuzuGosa _
                        And Val(JunkabeDATAChk(3)) <= CadData(i, 1) + SakuzuGosa Then
                            ' Inside this chain only x is compared. The y agreement was checked
                            ' once before the chain, between the wall's y1 (index 2) and the
                            ' candidate's y1, and neither line's second y value takes part.
                            JunkabeDATAChk(10) = 1
                            If JunkabeDATAChk(9) = 1 Then
                                GoTo LNKABE41M2
                            End If
                        ElseIf Val(JunkabeDATAChk(1)) >= CadData(i, 3) - SakuzuGosa _
                        And Val(JunkabeDATAChk(1)) <= CadData(i, 3) + SakuzuGosa Then
                            ' The wall's x values go through Val, so a numeric string such as
                            ' "1000" is read as 1000 and a non-numeric one as 0. The candidate's
                            ' CadData values are compared as they stand.
                            JunkabeDATAChk(9) = 1
                            If JunkabeDATAChk(10) = 1 Then
                                GoTo LNKABE41M2
                            End If
                        ElseIf Val(JunkabeDATAChk(3)) >= CadData(i, 3) - SakuzuGosa _
                        And Val(JunkabeDATAChk(3)) <= CadData(i, 3) + SakuzuGosa Then
                            ' Covers a candidate drawn toward the wall's second end. Example with
                            ' SakuzuGosa 5: against a wall from x 1000 to 3000, a candidate from
                            ' 5000 to 3003 fails the first three pairings. It matches here because
                            ' 3000 lies within 2998 to 3008, so index 10 is set.
                            JunkabeDATAChk(10) = 1
                            If JunkabeDATAChk(9) = 1 Then
                                GoTo LNKABE41M2
                            End If
                        End If
                    ElseIf JunkabeDATAChk(6) = 2 And JunkabeDATAChk(1) >= CadData(i, 1) - SakuzuGosa _
                        And JunkabeDATAChk(1) <= CadData(i, 1) + SakuzuGosa Then
                        ' Direction 2 repeats the direction-1 chain with the axes swapped. The
                        ' outer test has matched the wall's x1 to the candidate's x1. Here the
                        ' wall's y1 (index 2) sets index 9 and its y2 (index 4) sets index 10,
                        ' each tried against the candidate's y1 first and its y2 after.
                        If Val(JunkabeDATAChk(2)) >= CadData(i, 2) - SakuzuGosa _
                            And Val(JunkabeDATAChk(2)) <= CadData(i, 2) + SakuzuGosa Then
                            JunkabeDATAChk(9) = 1
                            If JunkabeDATAChk(10) = 1 Then
                                GoTo LNKABE41M2
                            End If
                        ElseIf Val(JunkabeDATAChk(4)) >= CadData(i, 2) - SakuzuGosa _
                        And Val(JunkabeDATAChk(4)) <= CadData(i, 2) + SakuzuGosa Then
                            ' Example with SakuzuGosa 5: against a wall from (0, 1000) to (0,
                            ' 3000), a candidate starting at (0, 3004) fails the y1 test, 1000
                            ' against 3004. It passes this one, since 3000 lies within 2999 to
                            ' 3009, so index 10 is set.
                            JunkabeDATAChk(10) = 1
                            If JunkabeDATAChk(9) = 1 Then
                                GoTo LNKABE41M2
                            End If
                        ElseIf Val(JunkabeDATAChk(2)) >= CadData(i, 4) - SakuzuGosa _
                        And Val(JunkabeDATAChk(2)) <= CadData(i, 4) + SakuzuGosa Then
                            ' Example with SakuzuGosa 5: a candidate from (0, 0) to (0, 996)
                            ' against the same wall fails both tests on its y1 of 0. It matches
                            ' here because 1000 lies within 991 to 1001, so index 9 is set.
                            JunkabeDATAChk(9) = 1
                            If JunkabeDATAChk(10) = 1 Then
                                GoTo LNKABE41M2
                            End If
                        ElseIf Val(JunkabeDATAChk(4)) >= CadData(i, 4) - SakuzuGosa _
                        And Val(JunkabeDATAChk(4)) <= CadData(i, 4) + SakuzuGosa Then
                            ' Wall y2 against candidate y2, tried only when all three earlier
                            ' pairings fail. A candidate drawn downward onto the wall's second end
                            ' ends up here.
                            JunkabeDATAChk(10) = 1
                            If JunkabeDATAChk(9) = 1 Then
                                GoTo LNKABE41M2
                            End If
                        End If
                    ElseIf JunkabeDATAChk(6) = 3 Or JunkabeDATAChk(6) = 4 Then
                        ' Slopes are taken from the left end to the right end; both formulas give
                        ' the same value and only differ in which end is subtracted. When the two
                        ' x values are equal neither runs and the slope stays 0.
                        Dim KoTaSuu1, KoTa1Yorituri As Object
                        ' KoTaSuu1 becomes the wall's slope and KoTa1Yorituri the candidate's,
                        ' each as rise over run. Example: a wall from (3000, 1500) to (1000, 500)
                        ' has x1 greater than x2, so the second formula gives (1500 - 500) / (3000
                        ' - 1000) = 0.5.
                        KoTaSuu1 = 0
                        KoTa1Yorituri = 0
                        'kouta1
                        If Val(JunkabeDATAChk(1)) < Val(JunkabeDATAChk(3)) Then
                            KoTaSuu1 = (Val(JunkabeDATAChk(4)) - Val(JunkabeDATAChk(2))) / (Val(JunkabeDATAChk(3)) - Val(JunkabeDATAChk(1)))
                        ElseIf Val(JunkabeDATAChk(1)) > Val(JunkabeDATAChk(3)) Then
                            KoTaSuu1 = (Val(JunkabeDATAChk(2)) - Val(JunkabeDATAChk(4))) / (Val(JunkabeDATAChk(1)) - Val(JunkabeDATAChk(3)))
                        End If
                        ' After both slopes are known, they must agree within 0.001 either way.
                        ' Example: a wall of slope 0.5 accepts a candidate from (0, 0) to (2000,
                        ' 1001), slope 0.5005. It rejects one to (2000, 1004), slope 0.502.
                        If CadData(i, 1) < CadData(i, 3) Then
                            KoTa1Yorituri = (CadData(i, 4) - CadData(i, 2)) / (CadData(i, 3) - CadData(i, 1))
                        ElseIf CadData(i, 1) > CadData(i, 3) Then
                            KoTa1Yorituri = (CadData(i, 2) - CadData(i, 4)) / (CadData(i, 1) - CadData(i, 3))
                        End If
                        'kouta2
                        If KoTaSuu1 >= KoTa1Yorituri - 0.001 And KoTaSuu1 <= KoTa1Yorituri + 0.001 Then
                            ' Both lines are sorted by x into the layout used by the end tests
                            ' below: column 0 left x, 1 right x, 2 left y, 3 right y; row 0 the
                            ' wall, row 1 the candidate.
                            If Val(JunkabeDATAChk(1)) < Val(JunkabeDATAChk(3)) Then
                                KaikoKabeData(0, 0) = Val(JunkabeDATAChk(1))
                                KaikoKabeData(0, 1) = Val(JunkabeDATAChk(3))
                                KaikoKabeData(0, 2) = Val(JunkabeDATAChk(2))
                                KaikoKabeData(0, 3) = Val(JunkabeDATAChk(4))
                            Else
                                ' When both x values are equal, the Else branch runs, so the end
                                ' stored second (indexes 3 and 4) becomes the left end in columns
                                ' 0 and 2.
                                KaikoKabeData(0, 0) = Val(JunkabeDATAChk(3))
                                KaikoKabeData(0, 1) = Val(JunkabeDATAChk(1))
                                KaikoKabeData(0, 2) = Val(JunkabeDATAChk(4))
                                KaikoKabeData(0, 3) = Val(JunkabeDATAChk(2))
                            End If
                            ' The candidate is sorted by its own x in the same way. When its two x
                            ' values are equal, its first stored end lands in columns 1 and 3 and
                            ' is treated as the right end.
                            If CadData(i, 1) < CadData(i, 3) Then
                                KaikoKabeData(1, 0) = CadData(i, 1)
                                KaikoKabeData(1, 1) = CadData(i, 3)
                                KaikoKabeData(1, 2) = CadData(i, 2)
                                KaikoKabeData(1, 3) = CadData(i, 4)
                            Else
                                KaikoKabeData(1, 0) = CadData(i, 3)
                                KaikoKabeData(1, 1) = CadData(i, 1)
                                KaikoKabeData(1, 2) = CadData(i, 4)
                                KaikoKabeData(1, 3) = CadData(i, 2)
                            End If
                            ' The wall's left end on the candidate's right end sets index 9; its
                            ' right end on the candidate's left end sets index 10. Both x and y
                            ' must be within SakuzuGosa.
                            If KaikoKabeData(0, 0) >= KaikoKabeData(1, 1) - SakuzuGosa And KaikoKabeData(0, 0) <= KaikoKabeData(1, 1) + SakuzuGosa _
                                And KaikoKabeData(0, 2) >= KaikoKabeData(1, 3) - SakuzuGosa And KaikoKabeData(0, 2) <= KaikoKabeData(1, 3) + SakuzuGosa Then
                                ' Example with slope 0.5: a wall from (1000, 1000) to (2000, 1500)
                                ' and a candidate from (0, 500) to (1000, 1000) give row 0 = 1000,
                                ' 2000, 1000, 1500 and row 1 = 0, 1000, 500, 1000. The wall's left
                                ' end equals the candidate's right end, so index 9 is set.
                                JunkabeDATAChk(9) = 1
                                If JunkabeDATAChk(10) = 1 Then
                                    GoTo LNKABE41M2
                                End If
                            ElseIf KaikoKabeData(0, 1) >= KaikoKabeData(1, 0) - SakuzuGosa And KaikoKabeData(0, 1) <= KaikoKabeData(1, 0) + SakuzuGosa _
                                And KaikoKabeData(0, 3) >= KaikoKabeData(1, 2) - SakuzuGosa And KaikoKabeData(0, 3) <= KaikoKabeData(1, 2) + SakuzuGosa Then
                                ' This is an ElseIf, so it runs only when the left-end test
                                ' failed, and one candidate never sets both flags in this branch.
                                JunkabeDATAChk(10) = 1
                                If JunkabeDATAChk(9) = 1 Then
                                    GoTo LNKABE41M2
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Different direction codes. A direction-2 candidate is only taken when the
                    ' wall has code 3 or 4, in the ElseIf at the end of this block.
                    If CadData(i, 12) <> 2 Then
                        'kouta1
                        If JunkabeDATAChk(6) = 1 And Math.Abs(CadData(i, 2) - CadData(i, 4)) / Math.Abs(CadData(i, 1) - CadData(i, 3)) <= 1.01 Then
                            ' Reached for a direction-1 wall whose candidate has a code other than
                            ' 1 or 2 and a rise over run of at most 1.01, about 45.3 degrees since
                            ' atan 1.01 is about 0.7904. Example: a candidate from (0, 0) to
                            ' (1000, 1000) has ratio 1 and passes. One to (1000, 1020) has ratio
                            ' 1.02 and fails.
                            If Val(JunkabeDATAChk(1)) < Val(JunkabeDATAChk(3)) Then
                                KaikoKabeData(0, 0) = Val(JunkabeDATAChk(1))
                                KaikoKabeData(0, 1) = Val(JunkabeDATAChk(3))
                                KaikoKabeData(0, 2) = Val(JunkabeDATAChk(2))
                                KaikoKabeData(0, 3) = Val(JunkabeDATAChk(4))
                            Else
                                KaikoKabeData(0, 0) = Val(JunkabeDATAChk(3))
                                KaikoKabeData(0, 1) = Val(JunkabeDATAChk(1))
                                KaikoKabeData(0, 2) = Val(JunkabeDATAChk(4))
                                KaikoKabeData(0, 3) = Val(JunkabeDATAChk(2))
                            End If
                            If CadData(i, 1) < CadData(i, 3) Then
                                KaikoKabeData(1, 0) = CadData(i, 1)
                                KaikoKabeData(1, 1) = CadData(i, 3)
                                KaikoKabeData(1, 2) = CadData(i, 2)
                                KaikoKabeData(1, 3) = CadData(i, 4)
                            Else
                                KaikoKabeData(1, 0) = CadData(i, 3)
                                KaikoKabeData(1, 1) = CadData(i, 1)
                                KaikoKabeData(1, 2) = CadData(i, 4)
                                KaikoKabeData(1, 3) = CadData(i, 2)
                            End If
                            ' Example with ratio 1: a wall from (1000, 0) to (3000, 0) and a
                            ' candidate from (0, -1000) to (1000, 0) give row 0 = 1000, 3000, 0, 0
                            ' and row 1 = 0, 1000, -1000, 0. The wall's left end (1000, 0) equals
                            ' the candidate's right end, so index 9 is set.
                            If KaikoKabeData(0, 0) >= KaikoKabeData(1, 1) - SakuzuGosa And KaikoKabeData(0, 0) <= KaikoKabeData(1, 1) + SakuzuGosa _
                                And KaikoKabeData(0, 2) >= KaikoKabeData(1, 3) - SakuzuGosa And KaikoKabeData(0, 2) <= KaikoKabeData(1, 3) + SakuzuGosa Then
                                JunkabeDATAChk(9) = 1
                                If JunkabeDATAChk(10) = 1 Then
                                    GoTo LNKABE41M2
                                End If
                            ElseIf KaikoKabeData(0, 1) >= KaikoKabeData(1, 0) - SakuzuGosa And KaikoKabeData(0, 1) <= KaikoKabeData(1, 0) + SakuzuGosa _
                                And KaikoKabeData(0, 3) >= KaikoKabeData(1, 2) - SakuzuGosa And KaikoKabeData(0, 3) <= KaikoKabeData(1, 2) + SakuzuGosa Then
                                JunkabeDATAChk(10) = 1
                                If JunkabeDATAChk(9) = 1 Then
                                    GoTo LNKABE41M2
                                End If
                            End If
                            'kouta2
                        ElseIf JunkabeDATAChk(6) = 2 And Math.Abs(CadData(i, 2) - CadData(i, 4)) / Math.Abs(CadData(i, 1) - CadData(i, 3)) >= 0.99 Then
                            ' Here both lines are ordered by y instead of x: column 0 holds the x
                            ' of the lower end, 1 the x of the upper end, 2 the lower y and 3 the
                            ' upper y. Index 9 then means the wall's lower end meets the
                            ' candidate's upper end.
                            If Val(JunkabeDATAChk(2)) < Val(JunkabeDATAChk(4)) Then
                                ' Reached for a direction-2 wall and a candidate whose rise over
                                ' run is 0.99 or more, about 44.7 degrees since atan 0.99 is about
                                ' 0.7804. Example: a candidate from (0, 0) to (1000, 990) gives
                                ' exactly 0.99 and passes. One to (1000, 980) gives 0.98 and
                                ' fails.
                                KaikoKabeData(0, 0) = Val(JunkabeDATAChk(1))
                                KaikoKabeData(0, 1) = Val(JunkabeDATAChk(3))
                                KaikoKabeData(0, 2) = Val(JunkabeDATAChk(2))
                                KaikoKabeData(0, 3) = Val(JunkabeDATAChk(4))
                            Else
                                KaikoKabeData(0, 0) = Val(JunkabeDATAChk(3))
                                KaikoKabeData(0, 1) = Val(JunkabeDATAChk(1))
                                KaikoKabeData(0, 2) = Val(JunkabeDATAChk(4))
                                KaikoKabeData(0, 3) = Val(JunkabeDATAChk(2))
                            End If
                            If CadData(i, 2) < CadData(i, 4) Then
                                ' The candidate is sorted by y like the wall, so columns 1 and 3
                                ' hold its upper end. A candidate with equal y values takes the
                                ' Else branch, and its second stored end is treated as the lower
                                ' one.
                                KaikoKabeData(1, 0) = CadData(i, 1)
                                KaikoKabeData(1, 1) = CadData(i, 3)
                                KaikoKabeData(1, 2) = CadData(i, 2)
                                KaikoKabeData(1, 3) = CadData(i, 4)
                            Else
                                KaikoKabeData(1, 0) = CadData(i, 3)
                                KaikoKabeData(1, 1) = CadData(i, 1)
                                KaikoKabeData(1, 2) = CadData(i, 4)
                                KaikoKabeData(1, 3) = CadData(i, 2)
                            End If
                            If KaikoKabeData(0, 0) >= KaikoKabeData(1, 1) - SakuzuGosa And KaikoKabeData(0, 0) <= KaikoKabeData(1, 1) + SakuzuGosa _
                                And KaikoKabeData(0, 2) >= KaikoKabeData(1, 3) - SakuzuGosa And KaikoKabeData(0, 2) <= KaikoKabeData(1, 3) + SakuzuGosa Then
                                ' Example: a wall from (500, 1000) to (500, 3000) gives row 0 =
                                ' 500, 500, 1000, 3000. A candidate from (0, 0) to (500, 1000),
                                ' ratio 2, gives row 1 = 0, 500, 0, 1000. The wall's lower end
                                ' (500, 1000) equals the candidate's upper end, so index 9 is set.
                                JunkabeDATAChk(9) = 1
                                If JunkabeDATAChk(10) = 1 Then
                                    GoTo LNKABE41M2
                                End If
                            ElseIf KaikoKabeData(0, 1) >= KaikoKabeData(1, 0) - SakuzuGosa And KaikoKabeData(0, 1) <= KaikoKabeData(1, 0) + SakuzuGosa _
                                And KaikoKabeData(0, 3) >= KaikoKabeData(1, 2) - SakuzuGosa And KaikoKabeData(0, 3) <= KaikoKabeData(1, 2) + SakuzuGosa Then
                                ' With the y ordering, columns 1 and 3 of row 0 are the wall's
                                ' upper end, and columns 0 and 2 of row 1 are the candidate's
                                ' lower end. Their meeting sets index 10.
                                JunkabeDATAChk(10) = 1
                                If JunkabeDATAChk(9) = 1 Then
                                    GoTo LNKABE41M2
                                End If
                            End If
                        ElseIf JunkabeDATAChk(6) = 3 Then
                            ' A direction-3 wall reaches this branch only against a candidate
                            ' whose code is neither 2 nor 3. Unlike the direction-4 branch below,
                            ' it tests such a candidate whatever its code, including 1.
                            Dim KoTaSuu1, KoTa1Yorituri As Object
                            KoTaSuu1 = 0
                            KoTa1Yorituri = 0
                            'kouta1
                            If Val(JunkabeDATAChk(1)) < Val(JunkabeDATAChk(3)) Then
                                KoTaSuu1 = (Val(JunkabeDATAChk(4)) - Val(JunkabeDATAChk(2))) / (Val(JunkabeDATAChk(3)) - Val(JunkabeDATAChk(1)))
                            ElseIf Val(JunkabeDATAChk(1)) > Val(JunkabeDATAChk(3)) Then
                                KoTaSuu1 = (Val(JunkabeDATAChk(2)) - Val(JunkabeDATAChk(4))) / (Val(JunkabeDATAChk(1)) - Val(JunkabeDATAChk(3)))
                            End If
                            ' Example: a wall of slope 1 has atan about 0.785 and a flat candidate
                            ' atan 0, a difference of -0.785, which lies inside the band. A
                            ' candidate of slope -0.1, atan about -0.0997, differs by about -0.885
                            ' and is rejected.
                            If CadData(i, 1) < CadData(i, 3) Then
                                KoTa1Yorituri = (CadData(i, 4) - CadData(i, 2)) / (CadData(i, 3) - CadData(i, 1))
                            ElseIf CadData(i, 1) > CadData(i, 3) Then
                                KoTa1Yorituri = (CadData(i, 2) - CadData(i, 4)) / (CadData(i, 1) - CadData(i, 3))
                            End If
                            ' The two angles must differ by less than 0.79 radians, about 45.3
                            ' degrees.
                            If Math.Atan(KoTa1Yorituri) - Math.Atan(KoTaSuu1) < 0.79 And Math.Atan(KoTa1Yorituri) - Math.Atan(KoTaSuu1) > -0.79 Then
                                'kouta2
                                If Val(JunkabeDATAChk(1)) < Val(JunkabeDATAChk(3)) Then
                                    KaikoKabeData(0, 0) = Val(JunkabeDATAChk(1))
                                    KaikoKabeData(0, 1) = Val(JunkabeDATAChk(3))
                                    KaikoKabeData(0, 2) = Val(JunkabeDATAChk(2))
                                    KaikoKabeData(0, 3) = Val(JunkabeDATAChk(4))
                                Else
                                    KaikoKabeData(0, 0) = Val(JunkabeDATAChk(3))
                                    KaikoKabeData(0, 1) = Val(JunkabeDATAChk(1))
                                    KaikoKabeData(0, 2) = Val(JunkabeDATAChk(4))
                                    KaikoKabeData(0, 3) = Val(JunkabeDATAChk(2))
                                End If
                                If CadData(i, 1) < CadData(i, 3) Then
                                    KaikoKabeData(1, 0) = CadData(i, 1)
                                    KaikoKabeData(1, 1) = CadData(i, 3)
                                    KaikoKabeData(1, 2) = CadData(i, 2)
                                    KaikoKabeData(1, 3) = CadData(i, 4)
                                Else
                                    KaikoKabeData(1, 0) = CadData(i, 3)
                                    KaikoKabeData(1, 1) = CadData(i, 1)
                                    KaikoKabeData(1, 2) = CadData(i, 4)
                                    KaikoKabeData(1, 3) = CadData(i, 2)
                                End If
                                ' Ends are matched as in the equal-code sloped case. A candidate
                                ' meeting the wall at an angle inside the band can therefore set
                                ' index 9 or 10 just as a parallel one does.
                                If KaikoKabeData(0, 0) >= KaikoKabeData(1, 1) - SakuzuGosa And KaikoKabeData(0, 0) <= KaikoKabeData(1, 1) + SakuzuGosa _
                                    And KaikoKabeData(0, 2) >= KaikoKabeData(1, 3) - SakuzuGosa And KaikoKabeData(0, 2) <= KaikoKabeData(1, 3) + SakuzuGosa Then
                                    JunkabeDATAChk(9) = 1
                                    If JunkabeDATAChk(10) = 1 Then
                                        GoTo LNKABE41M2
                                    End If
                                ElseIf KaikoKabeData(0, 1) >= KaikoKabeData(1, 0) - SakuzuGosa And KaikoKabeData(0, 1) <= KaikoKabeData(1, 0) + SakuzuGosa _
                                    And KaikoKabeData(0, 3) >= KaikoKabeData(1, 2) - SakuzuGosa And KaikoKabeData(0, 3) <= KaikoKabeData(1, 2) + SakuzuGosa Then
                                    JunkabeDATAChk(10) = 1
                                    If JunkabeDATAChk(9) = 1 Then
                                        GoTo LNKABE41M2
                                    End If
                                End If
                            End If
                        ElseIf JunkabeDATAChk(6) = 4 Then
                            ' For a direction-4 wall, the candidate's code is checked further down
                            ' and only code 3 gets through. A direction-1 candidate, which the
                            ' direction-3 branch above would test, is passed over here with no
                            ' test at all.
                            Dim KoTaSuu1, KoTa1Yorituri As Object
                            KoTaSuu1 = 0
                            KoTa1Yorituri = 0
                            'kouta1
                            If Val(JunkabeDATAChk(1)) < Val(JunkabeDATAChk(3)) Then
                                KoTaSuu1 = (Val(JunkabeDATAChk(4)) - Val(JunkabeDATAChk(2))) / (Val(JunkabeDATAChk(3)) - Val(JunkabeDATAChk(1)))
                            ElseIf Val(JunkabeDATAChk(1)) > Val(JunkabeDATAChk(3)) Then
                                KoTaSuu1 = (Val(JunkabeDATAChk(2)) - Val(JunkabeDATAChk(4))) / (Val(JunkabeDATAChk(1)) - Val(JunkabeDATAChk(3)))
                            End If
                            ' Passes only candidates of code 3 or 4; since the codes differ here,
                            ' that means code 3 against this code-4 wall.
                            If CadData(i, 12) = 3 Or CadData(i, 12) = 4 Then
                                If CadData(i, 1) < CadData(i, 3) Then
                                    KoTa1Yorituri = (CadData(i, 4) - CadData(i, 2)) / (CadData(i, 3) - CadData(i, 1))
                                ElseIf CadData(i, 1) > CadData(i, 3) Then
                                    KoTa1Yorituri = (CadData(i, 2) - CadData(i, 4)) / (CadData(i, 1) - CadData(i, 3))
                                End If
                                ' The difference is taken the other way round from the direction-3
                                ' branch. The band is symmetric, strictly between -0.79 and 0.79,
                                ' so the outcome is the same. Example: a wall of slope -1 (atan
                                ' about -0.785) and a candidate of slope 0 differ by -0.785 and
                                ' pass.
                                If Math.Atan(KoTaSuu1) - Math.Atan(KoTa1Yorituri) < 0.79 And Math.Atan(KoTaSuu1) - Math.Atan(KoTa1Yorituri) > -0.79 Then
                                    'kouta2
                                    If Val(JunkabeDATAChk(1)) < Val(JunkabeDATAChk(3)) Then
                                        KaikoKabeData(0, 0) = Val(JunkabeDATAChk(1))
                                        KaikoKabeData(0, 1) = Val(JunkabeDATAChk(3))
                                        KaikoKabeData(0, 2) = Val(JunkabeDATAChk(2))
                                        KaikoKabeData(0, 3) = Val(JunkabeDATAChk(4))
                                    Else
                                        KaikoKabeData(0, 0) = Val(JunkabeDATAChk(3))
                                        KaikoKabeData(0, 1) = Val(JunkabeDATAChk(1))
                                        KaikoKabeData(0, 2) = Val(JunkabeDATAChk(4))
                                        KaikoKabeData(0, 3) = Val(JunkabeDATAChk(2))
                                    End If
                                    If CadData(i, 1) < CadData(i, 3) Then
                                        KaikoKabeData(1, 0) = CadData(i, 1)
                                        KaikoKabeData(1, 1) = CadData(i, 3)
                                        KaikoKabeData(1, 2) = CadData(i, 2)
                                        KaikoKabeData(1, 3) = CadData(i, 4)
                                    Else
                                        KaikoKabeData(1, 0) = CadData(i, 3)
                                        KaikoKabeData(1, 1) = CadData(i, 1)
                                        KaikoKabeData(1, 2) = CadData(i, 4)
                                        KaikoKabeData(1, 3) = CadData(i, 2)
                                    End If
                                    If KaikoKabeData(0, 0) >= KaikoKabeData(1, 1) - SakuzuGosa And KaikoKabeData(0, 0) <= KaikoKabeData(1, 1) + SakuzuGosa _
                                        And KaikoKabeData(0, 2) >= KaikoKabeData(1, 3) - SakuzuGosa And KaikoKabeData(0, 2) <= KaikoKabeData(1, 3) + SakuzuGosa Then
                                        JunkabeDATAChk(9) = 1
                                        If JunkabeDATAChk(10) = 1 Then
                                            GoTo LNKABE41M2
                                        End If
                                    ElseIf KaikoKabeData(0, 1) >= KaikoKabeData(1, 0) - SakuzuGosa And KaikoKabeData(0, 1) <= KaikoKabeData(1, 0) + SakuzuGosa _
                                        And KaikoKabeData(0, 3) >= KaikoKabeData(1, 2) - SakuzuGosa And KaikoKabeData(0, 3) <= KaikoKabeData(1, 2) + SakuzuGosa Then
                                        JunkabeDATAChk(10) = 1
                                        If JunkabeDATAChk(9) = 1 Then
                                            GoTo LNKABE41M2
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    ElseIf JunkabeDATAChk(6) = 3 Or JunkabeDATAChk(6) = 4 Then
                        ' Direction-3 or 4 wall against a direction-2 candidate. Only the wall's
                        ' slope is tested.
                        Dim KoTaSuu1 As Object
                        ' Example: a wall from (0, 1000) to (1000, 0) has x1 below x2, so the
                        ' first formula gives (0 - 1000) / (1000 - 0) = -1. Its atan of about
                        ' -0.785 clears the -0.78 limit below.
                        KoTaSuu1 = 0
                        'kouta1
                        If Val(JunkabeDATAChk(1)) < Val(JunkabeDATAChk(3)) Then
                            KoTaSuu1 = (Val(JunkabeDATAChk(4)) - Val(JunkabeDATAChk(2))) / (Val(JunkabeDATAChk(3)) - Val(JunkabeDATAChk(1)))
                        ElseIf Val(JunkabeDATAChk(1)) > Val(JunkabeDATAChk(3)) Then
                            KoTaSuu1 = (Val(JunkabeDATAChk(2)) - Val(JunkabeDATAChk(4))) / (Val(JunkabeDATAChk(1)) - Val(JunkabeDATAChk(3)))
                        End If
                        ' The wall must be steeper than 0.78 radians, about 44.7 degrees. Example:
                        ' from (100, 100) to (400, 400) the slope is 1 and atan(1) is about 0.785,
                        ' so it passes.
                        If Math.Atan(KoTaSuu1) > 0.78 Or Math.Atan(KoTaSuu1) < -0.78 Then
                            'kouta2
                            If Val(JunkabeDATAChk(1)) < Val(JunkabeDATAChk(3)) Then
                                KaikoKabeData(0, 0) = Val(JunkabeDATAChk(1))
                                KaikoKabeData(0, 1) = Val(JunkabeDATAChk(3))
                                KaikoKabeData(0, 2) = Val(JunkabeDATAChk(2))
                                KaikoKabeData(0, 3) = Val(JunkabeDATAChk(4))
                            Else
                                KaikoKabeData(0, 0) = Val(JunkabeDATAChk(3))
                                KaikoKabeData(0, 1) = Val(JunkabeDATAChk(1))
                                KaikoKabeData(0, 2) = Val(JunkabeDATAChk(4))
                                KaikoKabeData(0, 3) = Val(JunkabeDATAChk(2))
                            End If
                            ' Only the candidate's y values are put in rising order here; its x
                            ' values keep their drawn order.
                            If CadData(i, 2) < CadData(i, 4) Then
                                KaikoKabeData(1, 0) = CadData(i, 1)
                                KaikoKabeData(1, 1) = CadData(i, 3)
                                KaikoKabeData(1, 2) = CadData(i, 2)
                                KaikoKabeData(1, 3) = CadData(i, 4)
                            Else
                                KaikoKabeData(1, 0) = CadData(i, 1)
                                KaikoKabeData(1, 1) = CadData(i, 3)
                                KaikoKabeData(1, 2) = CadData(i, 4)
                                KaikoKabeData(1, 3) = CadData(i, 2)
                            End If
                            ' The outer test already needs |atan| above 0.78, so exactly one of
                            ' these two branches runs. A rising wall's left end is its lower end,
                            ' so index 9 needs the candidate's upper end there.
                            If Math.Atan(KoTaSuu1) > 0.77 Then
                                If KaikoKabeData(0, 0) >= KaikoKabeData(1, 1) - SakuzuGosa And KaikoKabeData(0, 0) <= KaikoKabeData(1, 1) + SakuzuGosa _
                                    And KaikoKabeData(0, 2) >= KaikoKabeData(1, 3) - SakuzuGosa And KaikoKabeData(0, 2) <= KaikoKabeData(1, 3) + SakuzuGosa Then
                                    ' Example: a rising wall from (0, 0) to (1000, 1000) gives row
                                    ' 0 = 0, 1000, 0, 1000. A candidate from (0, -2000) to (0, 0)
                                    ' gives row 1 = 0, 0, -2000, 0. The wall's lower-left end (0,
                                    ' 0) equals the candidate's upper end, so index 9 is set.
                                    JunkabeDATAChk(9) = 1
                                    If JunkabeDATAChk(10) = 1 Then
                                        GoTo LNKABE41M2
                                    End If
                                ElseIf KaikoKabeData(0, 1) >= KaikoKabeData(1, 0) - SakuzuGosa And KaikoKabeData(0, 1) <= KaikoKabeData(1, 0) + SakuzuGosa _
                                    And KaikoKabeData(0, 3) >= KaikoKabeData(1, 2) - SakuzuGosa And KaikoKabeData(0, 3) <= KaikoKabeData(1, 2) + SakuzuGosa Then
                                    ' A rising wall's right end is its upper end. It is matched to
                                    ' the candidate's lower y in column 2 and the x in column 0 to
                                    ' set index 10.
                                    JunkabeDATAChk(10) = 1
                                    If JunkabeDATAChk(9) = 1 Then
                                        GoTo LNKABE41M2
                                    End If
                                End If
                            ElseIf Math.Atan(KoTaSuu1) < -0.77 Then
                                ' A falling wall's left end is its upper end, so it is matched to
                                ' the candidate's lower y. Example: a wall from (0, 1000) to
                                ' (1000, 0) gives row 0 = 0, 1000, 1000, 0. A candidate from (0,
                                ' 1000) to (0, 3000) gives row 1 = 0, 0, 1000, 3000. Columns 0 and
                                ' 2 agree, so index 9 is set.
                                If KaikoKabeData(0, 0) >= KaikoKabeData(1, 0) - SakuzuGosa And KaikoKabeData(0, 0) <= KaikoKabeData(1, 0) + SakuzuGosa _
                                    And KaikoKabeData(0, 2) >= KaikoKabeData(1, 2) - SakuzuGosa And KaikoKabeData(0, 2) <= KaikoKabeData(1, 2) + SakuzuGosa Then
                                    JunkabeDATAChk(9) = 1
                                    If JunkabeDATAChk(10) = 1 Then
                                        GoTo LNKABE41M2
                                    End If
                                ElseIf KaikoKabeData(0, 1) >= KaikoKabeData(1, 1) - SakuzuGosa And KaikoKabeData(0, 1) <= KaikoKabeData(1, 1) + SakuzuGosa _
                                    And KaikoKabeData(0, 3) >= KaikoKabeData(1, 3) - SakuzuGosa And KaikoKabeData(0, 3) <= KaikoKabeData(1, 3) + SakuzuGosa Then
                                    ' A falling wall's right end is its lower end. It is matched
                                    ' to the candidate's upper y in column 3 and the x in column 1
                                    ' to set index 10.
                                    JunkabeDATAChk(10) = 1
                                    If JunkabeDATAChk(9) = 1 Then
                                        GoTo LNKABE41M2
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf JunkabeDATAChk(0) = 41 And (CadData(i, 0) = 41 And CadData(i, 9) > 1) _
                And Val(JunkabeDATAChk(7)) > 1 And JunkabeDATAChk(5) = CadData(i, 8) Then
                ' Second kind of match: a type-41 wall against a type-41 line whose index 9 is
                ' above 1, in the same group. No length filter or RenkabeChk applies here. The
                ' first touching end jumps to LNKABE41M without writing index 9 or 10. A type-41
                ' candidate with index 9 below 1 meets neither this branch nor the first.
                If JunkabeDATAChk(1) = CadData(i, 1) And JunkabeDATAChk(2) = CadData(i, 2) _
                    And JunkabeDATAChk(3) = CadData(i, 3) And JunkabeDATAChk(4) = CadData(i, 4) Then
                    ' A line with the same four coordinates would pass every end test, so it is
                    ' passed over before them.
                    Continue For
                End If
                ' Same direction code: the end tests follow the first kind of match.
                If JunkabeDATAChk(6) = CadData(i, 12) Then
                    ' With equal direction code 1 and agreeing y values, all four pairings lead to
                    ' the same jump. The order of the ElseIf chain therefore does not change the
                    ' outcome here.
                    If JunkabeDATAChk(6) = 1 And JunkabeDATAChk(2) >= CadData(i, 2) - SakuzuGosa _
                        And JunkabeDATAChk(2) <= CadData(i, 2) + SakuzuGosa Then
                        If Val(JunkabeDATAChk(1)) >= CadData(i, 1) - SakuzuGosa _
                            And Val(JunkabeDATAChk(1)) <= CadData(i, 1) + SakuzuGosa Then
                            ' No end flag is written on this path. At the label, the wall's group
                            ' and direction code alone decide which flag is set.
                            GoTo LNKABE41M
                        ElseIf Val(JunkabeDATAChk(3)) >= CadData(i, 1) - SakuzuGosa _
                            And Val(JunkabeDATAChk(3)) <= CadData(i, 1) + SakuzuGosa Then
                            GoTo LNKABE41M
                        ElseIf Val(JunkabeDATAChk(1)) >= CadData(i, 3) - SakuzuGosa _
                            And Val(JunkabeDATAChk(1)) <= CadData(i, 3) + SakuzuGosa Then
                            GoTo LNKABE41M
                        ElseIf Val(JunkabeDATAChk(3)) >= CadData(i, 3) - SakuzuGosa _
                            And Val(JunkabeDATAChk(3)) <= CadData(i, 3) + SakuzuGosa Then
                            ' Each of these jumps ends the scan at once. Lines later in CadData
                            ' are not examined, even if one of them would have joined the wall's
                            ' other end.
                            GoTo LNKABE41M
                        End If
                    ElseIf JunkabeDATAChk(6) = 2 And JunkabeDATAChk(1) >= CadData(i, 1) - SakuzuGosa _
                        And JunkabeDATAChk(1) <= CadData(i, 1) + SakuzuGosa Then
                        ' Direction 2 applies the same rule on the y ends, once the wall's x1 has
                        ' matched the candidate's x1.
                        If Val(JunkabeDATAChk(2)) >= CadData(i, 2) - SakuzuGosa _
                            And Val(JunkabeDATAChk(2)) <= CadData(i, 2) + SakuzuGosa Then
                            GoTo LNKABE41M
                        ElseIf Val(JunkabeDATAChk(4)) >= CadData(i, 2) - SakuzuGosa _
                            And Val(JunkabeDATAChk(4)) <= CadData(i, 2) + SakuzuGosa Then
                            GoTo LNKABE41M
                        ElseIf Val(JunkabeDATAChk(2)) >= CadData(i, 4) - SakuzuGosa _
                            And Val(JunkabeDATAChk(2)) <= CadData(i, 4) + SakuzuGosa Then
                            GoTo LNKABE41M
                        ElseIf Val(JunkabeDATAChk(4)) >= CadData(i, 4) - SakuzuGosa _
                            And Val(JunkabeDATAChk(4)) <= CadData(i, 4) + SakuzuGosa Then
                            GoTo LNKABE41M
                        End If
                    ElseIf JunkabeDATAChk(6) = 3 Or JunkabeDATAChk(6) = 4 Then
                        ' The slopes must again agree within 0.001. After that, one touching end
                        ' is enough: the wall's left end on the candidate's right end, or the
                        ' wall's right end on the candidate's left end.
                        Dim KoTaSuu1, KoTa1Yorituri As Object
                        KoTaSuu1 = 0
                        KoTa1Yorituri = 0
                        'kouta1
                        If Val(JunkabeDATAChk(1)) < Val(JunkabeDATAChk(3)) Then
                            KoTaSuu1 = (Val(JunkabeDATAChk(4)) - Val(JunkabeDATAChk(2))) / (Val(JunkabeDATAChk(3)) - Val(JunkabeDATAChk(1)))
                        ElseIf Val(JunkabeDATAChk(1)) > Val(JunkabeDATAChk(3)) Then
                            KoTaSuu1 = (Val(JunkabeDATAChk(2)) - Val(JunkabeDATAChk(4))) / (Val(JunkabeDATAChk(1)) - Val(JunkabeDATAChk(3)))
                        End If
                        If CadData(i, 1) < CadData(i, 3) Then
                            KoTa1Yorituri = (CadData(i, 4) - CadData(i, 2)) / (CadData(i, 3) - CadData(i, 1))
                        ElseIf CadData(i, 1) > CadData(i, 3) Then
                            KoTa1Yorituri = (CadData(i, 2) - CadData(i, 4)) / (CadData(i, 1) - CadData(i, 3))
                        End If

                        'kouta2
                        If KoTaSuu1 >= KoTa1Yorituri - 0.001 And KoTaSuu1 <= KoTa1Yorituri + 0.001 Then
                            If Val(JunkabeDATAChk(1)) < Val(JunkabeDATAChk(3)) Then
                                KaikoKabeData(0, 0) = Val(JunkabeDATAChk(1))
                                KaikoKabeData(0, 1) = Val(JunkabeDATAChk(3))
                                KaikoKabeData(0, 2) = Val(JunkabeDATAChk(2))
                                KaikoKabeData(0, 3) = Val(JunkabeDATAChk(4))
                            Else
                                KaikoKabeData(0, 0) = Val(JunkabeDATAChk(3))
                                KaikoKabeData(0, 1) = Val(JunkabeDATAChk(1))
                                KaikoKabeData(0, 2) = Val(JunkabeDATAChk(4))
                                KaikoKabeData(0, 3) = Val(JunkabeDATAChk(2))
                            End If
                            If CadData(i, 1) < CadData(i, 3) Then
                                KaikoKabeData(1, 0) = CadData(i, 1)
                                KaikoKabeData(1, 1) = CadData(i, 3)
                                KaikoKabeData(1, 2) = CadData(i, 2)
                                KaikoKabeData(1, 3) = CadData(i, 4)
                            Else
                                KaikoKabeData(1, 0) = CadData(i, 3)
                                KaikoKabeData(1, 1) = CadData(i, 1)
                                KaikoKabeData(1, 2) = CadData(i, 4)
                                KaikoKabeData(1, 3) = CadData(i, 2)
                            End If
                            If KaikoKabeData(0, 0) >= KaikoKabeData(1, 1) - SakuzuGosa And KaikoKabeData(0, 0) <= KaikoKabeData(1, 1) + SakuzuGosa _
                                And KaikoKabeData(0, 2) >= KaikoKabeData(1, 3) - SakuzuGosa And KaikoKabeData(0, 2) <= KaikoKabeData(1, 3) + SakuzuGosa Then
                                GoTo LNKABE41M
                            ElseIf KaikoKabeData(0, 1) >= KaikoKabeData(1, 0) - SakuzuGosa And KaikoKabeData(0, 1) <= KaikoKabeData(1, 0) + SakuzuGosa _
                                And KaikoKabeData(0, 3) >= KaikoKabeData(1, 2) - SakuzuGosa And KaikoKabeData(0, 3) <= KaikoKabeData(1, 2) + SakuzuGosa Then
                                GoTo LNKABE41M
                            End If
                        End If
                    End If
                Else
                    ' Different direction codes: the same angle and end rules as in the first kind
                    ' of match.
                    If CadData(i, 12) <> 2 Then
                        'kouta1
                        If JunkabeDATAChk(6) = 1 And Math.Abs(CadData(i, 2) - CadData(i, 4)) / Math.Abs(CadData(i, 1) - CadData(i, 3)) <= 1.01 Then
                            If Val(JunkabeDATAChk(1)) < Val(JunkabeDATAChk(3)) Then
                                KaikoKabeData(0, 0) = Val(JunkabeDATAChk(1))
                                KaikoKabeData(0, 1) = Val(JunkabeDATAChk(3))
                                KaikoKabeData(0, 2) = Val(JunkabeDATAChk(2))
                                KaikoKabeData(0, 3) = Val(JunkabeDATAChk(4))
                            Else
                                KaikoKabeData(0, 0) = Val(JunkabeDATAChk(3))
                                KaikoKabeData(0, 1) = Val(JunkabeDATAChk(1))
                                KaikoKabeData(0, 2) = Val(JunkabeDATAChk(4))
                                KaikoKabeData(0, 3) = Val(JunkabeDATAChk(2))
                            End If
                            If CadData(i, 1) < CadData(i, 3) Then
                                KaikoKabeData(1, 0) = CadData(i, 1)
                                KaikoKabeData(1, 1) = CadData(i, 3)
                                KaikoKabeData(1, 2) = CadData(i, 2)
                                KaikoKabeData(1, 3) = CadData(i, 4)
                            Else
                                KaikoKabeData(1, 0) = CadData(i, 3)
                                KaikoKabeData(1, 1) = CadData(i, 1)
                                KaikoKabeData(1, 2) = CadData(i, 4)
                                KaikoKabeData(1, 3) = CadData(i, 2)
                            End If
                            ' Example: a direction-1 wall from (1000, 0) to (3000, 0) and a code-3
                            ' candidate from (3000, 0) to (4000, 800), ratio 0.8, give row 0 =
                            ' 1000, 3000, 0, 0 and row 1 = 3000, 4000, 0, 800. The ElseIf below
                            ' finds the wall's right end on the candidate's left end and jumps.
                            If KaikoKabeData(0, 0) >= KaikoKabeData(1, 1) - SakuzuGosa And KaikoKabeData(0, 0) <= KaikoKabeData(1, 1) + SakuzuGosa _
                                And KaikoKabeData(0, 2) >= KaikoKabeData(1, 3) - SakuzuGosa And KaikoKabeData(0, 2) <= KaikoKabeData(1, 3) + SakuzuGosa Then
                                GoTo LNKABE41M
                            ElseIf KaikoKabeData(0, 1) >= KaikoKabeData(1, 0) - SakuzuGosa And KaikoKabeData(0, 1) <= KaikoKabeData(1, 0) + SakuzuGosa _
                                And KaikoKabeData(0, 3) >= KaikoKabeData(1, 2) - SakuzuGosa And KaikoKabeData(0, 3) <= KaikoKabeData(1, 2) + SakuzuGosa Then
                                GoTo LNKABE41M
                            End If
                            'kouta2
                        ElseIf JunkabeDATAChk(6) = 2 And Math.Abs(CadData(i, 2) - CadData(i, 4)) / Math.Abs(CadData(i, 1) - CadData(i, 3)) >= 0.99 Then
                            If Val(JunkabeDATAChk(2)) < Val(JunkabeDATAChk(4)) Then
                                KaikoKabeData(0, 0) = Val(JunkabeDATAChk(1))
                                KaikoKabeData(0, 1) = Val(JunkabeDATAChk(3))
                                KaikoKabeData(0, 2) = Val(JunkabeDATAChk(2))
                                KaikoKabeData(0, 3) = Val(JunkabeDATAChk(4))
                            Else
                                KaikoKabeData(0, 0) = Val(JunkabeDATAChk(3))
                                KaikoKabeData(0, 1) = Val(JunkabeDATAChk(1))
                                KaikoKabeData(0, 2) = Val(JunkabeDATAChk(4))
                                KaikoKabeData(0, 3) = Val(JunkabeDATAChk(2))
                            End If
                            If CadData(i, 2) < CadData(i, 4) Then
                                KaikoKabeData(1, 0) = CadData(i, 1)
                                KaikoKabeData(1, 1) = CadData(i, 3)
                                KaikoKabeData(1, 2) = CadData(i, 2)
                                KaikoKabeData(1, 3) = CadData(i, 4)
                            Else
                                KaikoKabeData(1, 0) = CadData(i, 3)
                                KaikoKabeData(1, 1) = CadData(i, 1)
                                KaikoKabeData(1, 2) = CadData(i, 4)
                                KaikoKabeData(1, 3) = CadData(i, 2)
                            End If
                            ' Example: a wall from (0, 2000) to (0, 500) is stored lower end first
                            ' as row 0 = 0, 0, 500, 2000. A candidate from (-800, -300) to (0,
                            ' 500), ratio 1, gives row 1 = -800, 0, -300, 500. The wall's lower
                            ' end meets the candidate's upper end, so this test jumps.
                            If KaikoKabeData(0, 0) >= KaikoKabeData(1, 1) - SakuzuGosa And KaikoKabeData(0, 0) <= KaikoKabeData(1, 1) + SakuzuGosa _
                                And KaikoKabeData(0, 2) >= KaikoKabeData(1, 3) - SakuzuGosa And KaikoKabeData(0, 2) <= KaikoKabeData(1, 3) + SakuzuGosa Then
                                GoTo LNKABE41M
                            ElseIf KaikoKabeData(0, 1) >= KaikoKabeData(1, 0) - SakuzuGosa And KaikoKabeData(0, 1) <= KaikoKabeData(1, 0) + SakuzuGosa _
                                And KaikoKabeData(0, 3) >= KaikoKabeData(1, 2) - SakuzuGosa And KaikoKabeData(0, 3) <= KaikoKabeData(1, 2) + SakuzuGosa Then
                                GoTo LNKABE41M
                            End If
                        ElseIf JunkabeDATAChk(6) = 3 Then
                            Dim KoTaSuu1, KoTa1Yorituri As Object
                            KoTaSuu1 = 0
                            KoTa1Yorituri = 0
                            'kouta1
                            If Val(JunkabeDATAChk(1)) < Val(JunkabeDATAChk(3)) Then
                                KoTaSuu1 = (Val(JunkabeDATAChk(4)) - Val(JunkabeDATAChk(2))) / (Val(JunkabeDATAChk(3)) - Val(JunkabeDATAChk(1)))
                            ElseIf Val(JunkabeDATAChk(1)) > Val(JunkabeDATAChk(3)) Then
                                KoTaSuu1 = (Val(JunkabeDATAChk(2)) - Val(JunkabeDATAChk(4))) / (Val(JunkabeDATAChk(1)) - Val(JunkabeDATAChk(3)))
                            End If
                            If CadData(i, 1) < CadData(i, 3) Then
                                KoTa1Yorituri = (CadData(i, 4) - CadData(i, 2)) / (CadData(i, 3) - CadData(i, 1))
                            ElseIf CadData(i, 1) > CadData(i, 3) Then
                                KoTa1Yorituri = (CadData(i, 2) - CadData(i, 4)) / (CadData(i, 1) - CadData(i, 3))
                            End If
                            ' Example: a direction-3 wall of slope 2, atan about 1.107, and a flat
                            ' candidate, atan 0, differ by about -1.107. That is outside the band,
                            ' so the candidate is passed over.
                            If Math.Atan(KoTa1Yorituri) - Math.Atan(KoTaSuu1) < 0.79 And Math.Atan(KoTa1Yorituri) - Math.Atan(KoTaSuu1) > -0.79 Then
                                'kouta2
                                If Val(JunkabeDATAChk(1)) < Val(JunkabeDATAChk(3)) Then
                                    KaikoKabeData(0, 0) = Val(JunkabeDATAChk(1))
                                    KaikoKabeData(0, 1) = Val(JunkabeDATAChk(3))
                                    KaikoKabeData(0, 2) = Val(JunkabeDATAChk(2))
                                    KaikoKabeData(0, 3) = Val(JunkabeDATAChk(4))
                                Else
                                    KaikoKabeData(0, 0) = Val(JunkabeDATAChk(3))
                                    KaikoKabeData(0, 1) = Val(JunkabeDATAChk(1))
                                    KaikoKabeData(0, 2) = Val(JunkabeDATAChk(4))
                                    KaikoKabeData(0, 3) = Val(JunkabeDATAChk(2))
                                End If
                                If CadData(i, 1) < CadData(i, 3) Then
                                    KaikoKabeData(1, 0) = CadData(i, 1)
                                    KaikoKabeData(1, 1) = CadData(i, 3)
                                    KaikoKabeData(1, 2) = CadData(i, 2)
                                    KaikoKabeData(1, 3) = CadData(i, 4)
                                Else
                                    KaikoKabeData(1, 0) = CadData(i, 3)
                                    KaikoKabeData(1, 1) = CadData(i, 1)
                                    KaikoKabeData(1, 2) = CadData(i, 4)
                                    KaikoKabeData(1, 3) = CadData(i, 2)
                                End If
                                If KaikoKabeData(0, 0) >= KaikoKabeData(1, 1) - SakuzuGosa And KaikoKabeData(0, 0) <= KaikoKabeData(1, 1) + SakuzuGosa _
                                    And KaikoKabeData(0, 2) >= KaikoKabeData(1, 3) - SakuzuGosa And KaikoKabeData(0, 2) <= KaikoKabeData(1, 3) + SakuzuGosa Then
                                    GoTo LNKABE41M
                                ElseIf KaikoKabeData(0, 1) >= KaikoKabeData(1, 0) - SakuzuGosa And KaikoKabeData(0, 1) <= KaikoKabeData(1, 0) + SakuzuGosa _
                                    And KaikoKabeData(0, 3) >= KaikoKabeData(1, 2) - SakuzuGosa And KaikoKabeData(0, 3) <= KaikoKabeData(1, 2) + SakuzuGosa Then
                                    GoTo LNKABE41M
                                End If
                            End If
                        ElseIf JunkabeDATAChk(6) = 4 Then
                            Dim KoTaSuu1, KoTa1Yorituri As Object
                            KoTaSuu1 = 0
                            KoTa1Yorituri = 0
                            'kouta1
                            If Val(JunkabeDATAChk(1)) < Val(JunkabeDATAChk(3)) Then
                                KoTaSuu1 = (Val(JunkabeDATAChk(4)) - Val(JunkabeDATAChk(2))) / (Val(JunkabeDATAChk(3)) - Val(JunkabeDATAChk(1)))
                            ElseIf Val(JunkabeDATAChk(1)) > Val(JunkabeDATAChk(3)) Then
                                KoTaSuu1 = (Val(JunkabeDATAChk(2)) - Val(JunkabeDATAChk(4))) / (Val(JunkabeDATAChk(1)) - Val(JunkabeDATAChk(3)))
                            End If
                            'kouta1
                            If CadData(i, 12) = 3 Or CadData(i, 12) = 4 Then
                                If CadData(i, 1) < CadData(i, 3) Then
                                    KoTa1Yorituri = (CadData(i, 4) - CadData(i, 2)) / (CadData(i, 3) - CadData(i, 1))
                                ElseIf CadData(i, 1) > CadData(i, 3) Then
                                    KoTa1Yorituri = (CadData(i, 2) - CadData(i, 4)) / (CadData(i, 1) - CadData(i, 3))
                                End If
                                ' Example: a direction-4 wall of slope -0.5, atan about -0.464,
                                ' and a direction-3 candidate of slope 0.2, atan about 0.197,
                                ' differ by about -0.661. That is inside the band, so the ends are
                                ' compared.
                                If Math.Atan(KoTaSuu1) - Math.Atan(KoTa1Yorituri) < 0.79 And Math.Atan(KoTaSuu1) - Math.Atan(KoTa1Yorituri) > -0.79 Then
                                    'kouta2
                                    If Val(JunkabeDATAChk(1)) < Val(JunkabeDATAChk(3)) Then
                                        KaikoKabeData(0, 0) = Val(JunkabeDATAChk(1))
                                        KaikoKabeData(0, 1) = Val(JunkabeDATAChk(3))
                                        KaikoKabeData(0, 2) = Val(JunkabeDATAChk(2))
                                        KaikoKabeData(0, 3) = Val(JunkabeDATAChk(4))
                                    Else
                                        KaikoKabeData(0, 0) = Val(JunkabeDATAChk(3))
                                        KaikoKabeData(0, 1) = Val(JunkabeDATAChk(1))
                                        KaikoKabeData(0, 2) = Val(JunkabeDATAChk(4))
                                        KaikoKabeData(0, 3) = Val(JunkabeDATAChk(2))
                                    End If
                                    If CadData(i, 1) < CadData(i, 3) Then
                                        KaikoKabeData(1, 0) = CadData(i, 1)
                                        KaikoKabeData(1, 1) = CadData(i, 3)
                                        KaikoKabeData(1, 2) = CadData(i, 2)
                                        KaikoKabeData(1, 3) = CadData(i, 4)
                                    Else
                                        KaikoKabeData(1, 0) = CadData(i, 3)
                                        KaikoKabeData(1, 1) = CadData(i, 1)
                                        KaikoKabeData(1, 2) = CadData(i, 4)
                                        KaikoKabeData(1, 3) = CadData(i, 2)
                                    End If
                                    If KaikoKabeData(0, 0) >= KaikoKabeData(1, 1) - SakuzuGosa And KaikoKabeData(0, 0) <= KaikoKabeData(1, 1) + SakuzuGosa _
                                        And KaikoKabeData(0, 2) >= KaikoKabeData(1, 3) - SakuzuGosa And KaikoKabeData(0, 2) <= KaikoKabeData(1, 3) + SakuzuGosa Then
                                        GoTo LNKABE41M
                                    ElseIf KaikoKabeData(0, 1) >= KaikoKabeData(1, 0) - SakuzuGosa And KaikoKabeData(0, 1) <= KaikoKabeData(1, 0) + SakuzuGosa _
                                        And KaikoKabeData(0, 3) >= KaikoKabeData(1, 2) - SakuzuGosa And KaikoKabeData(0, 3) <= KaikoKabeData(1, 2) + SakuzuGosa Then
                                        GoTo LNKABE41M
                                    End If
                                End If
                            End If
                        End If
                    ElseIf JunkabeDATAChk(6) = 3 Or JunkabeDATAChk(6) = 4 Then
                        Dim KoTaSuu1 As Object
                        KoTaSuu1 = 0
                        'kouta1
                        If Val(JunkabeDATAChk(1)) < Val(JunkabeDATAChk(3)) Then
                            KoTaSuu1 = (Val(JunkabeDATAChk(4)) - Val(JunkabeDATAChk(2))) / (Val(JunkabeDATAChk(3)) - Val(JunkabeDATAChk(1)))
                        ElseIf Val(JunkabeDATAChk(1)) > Val(JunkabeDATAChk(3)) Then
                            KoTaSuu1 = (Val(JunkabeDATAChk(2)) - Val(JunkabeDATAChk(4))) / (Val(JunkabeDATAChk(1)) - Val(JunkabeDATAChk(3)))
                        End If
                        ' Example: a wall from (0, 0) to (1000, 700) has slope 0.7 and atan about
                        ' 0.611. That is below 0.78, so a direction-2 candidate is never compared
                        ' with it.
                        If Math.Atan(KoTaSuu1) > 0.78 Or Math.Atan(KoTaSuu1) < -0.78 Then
                            'kouta2
                            If Val(JunkabeDATAChk(1)) < Val(JunkabeDATAChk(3)) Then
                                KaikoKabeData(0, 0) = Val(JunkabeDATAChk(1))
                                KaikoKabeData(0, 1) = Val(JunkabeDATAChk(3))
                                KaikoKabeData(0, 2) = Val(JunkabeDATAChk(2))
                                KaikoKabeData(0, 3) = Val(JunkabeDATAChk(4))
                            Else
                                KaikoKabeData(0, 0) = Val(JunkabeDATAChk(3))
                                KaikoKabeData(0, 1) = Val(JunkabeDATAChk(1))
                                KaikoKabeData(0, 2) = Val(JunkabeDATAChk(4))
                                KaikoKabeData(0, 3) = Val(JunkabeDATAChk(2))
                            End If
                            If CadData(i, 2) < CadData(i, 4) Then
                                KaikoKabeData(1, 0) = CadData(i, 1)
                                KaikoKabeData(1, 1) = CadData(i, 3)
                                KaikoKabeData(1, 2) = CadData(i, 2)
                                KaikoKabeData(1, 3) = CadData(i, 4)
                            Else
                                KaikoKabeData(1, 0) = CadData(i, 1)
                                KaikoKabeData(1, 1) = CadData(i, 3)
                                KaikoKabeData(1, 2) = CadData(i, 4)
                                KaikoKabeData(1, 3) = CadData(i, 2)
                            End If
                            If Math.Atan(KoTaSuu1) > 0.77 Then
                                If KaikoKabeData(0, 0) >= KaikoKabeData(1, 1) - SakuzuGosa And KaikoKabeData(0, 0) <= KaikoKabeData(1, 1) + SakuzuGosa _
                                    And KaikoKabeData(0, 2) >= KaikoKabeData(1, 3) - SakuzuGosa And KaikoKabeData(0, 2) <= KaikoKabeData(1, 3) + SakuzuGosa Then
                                    GoTo LNKABE41M
                                ElseIf KaikoKabeData(0, 1) >= KaikoKabeData(1, 0) - SakuzuGosa And KaikoKabeData(0, 1) <= KaikoKabeData(1, 0) + SakuzuGosa _
                                    And KaikoKabeData(0, 3) >= KaikoKabeData(1, 2) - SakuzuGosa And KaikoKabeData(0, 3) <= KaikoKabeData(1, 2) + SakuzuGosa Then
                                    GoTo LNKABE41M
                                End If
                            ElseIf Math.Atan(KoTaSuu1) < -0.77 Then
                                If KaikoKabeData(0, 0) >= KaikoKabeData(1, 0) - SakuzuGosa And KaikoKabeData(0, 0) <= KaikoKabeData(1, 0) + SakuzuGosa _
                                    And KaikoKabeData(0, 2) >= KaikoKabeData(1, 2) - SakuzuGosa And KaikoKabeData(0, 2) <= KaikoKabeData(1, 2) + SakuzuGosa Then
                                    GoTo LNKABE41M
                                ElseIf KaikoKabeData(0, 1) >= KaikoKabeData(1, 1) - SakuzuGosa And KaikoKabeData(0, 1) <= KaikoKabeData(1, 1) + SakuzuGosa _
                                    And KaikoKabeData(0, 3) >= KaikoKabeData(1, 3) - SakuzuGosa And KaikoKabeData(0, 3) <= KaikoKabeData(1, 3) + SakuzuGosa Then
                                    GoTo LNKABE41M
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next i
        ' Reached only when no line met a rule: KaikokabeKeisanChk stays False and indexes 9 and
        ' 10 keep whatever single end was found.
        Exit Sub
' The flag set depends on the wall's group (index 5) and direction code (index 6); direction codes
' other than 1 and 2 set the N flag. A group other than 1 or 2 sets nothing.
LNKABE41M:
        ' Indexes 9 and 10 are not reset on this path. They may still hold 1 from a first-kind
        ' candidate seen earlier in the same loop. Exactly one of the six KoTaRen flags, or none,
        ' is set per call.
        If JunkabeDATAChk(5) = 1 Then
            If JunkabeDATAChk(6) = 1 Then
                KoTaRen1XChk = True
            ElseIf JunkabeDATAChk(6) = 2 Then
                KoTaRen1YChk = True
            Else
                KoTaRen1NChk = True
            End If
        ElseIf JunkabeDATAChk(5) = 2 Then
            If JunkabeDATAChk(6) = 1 Then
                KoTaRen2XChk = True
            ElseIf JunkabeDATAChk(6) = 2 Then
                KoTaRen2YChk = True
            Else
                KoTaRen2NChk = True
            End If
        End If
        ' Leaves KaikokabeKeisanChk False, so each call ends with at most one of the two outcomes.
        Exit Sub
' Only the GoTo statements reach this label, and each does so right after setting the second of
' the two end flags. The caller therefore finds indexes 9 and 10 both at 1 alongside
' KaikokabeKeisanChk.
LNKABE41M2:
        ' Reached only after both index 9 and index 10 have been set during this call.
        KaikokabeKeisanChk = True
    End Sub

End Module
End Namespace
