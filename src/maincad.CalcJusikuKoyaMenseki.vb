' Sums, per floor, the plan area of kind-10 blocks that lies in the outer quarters of the floor's
' X and Y extent, scaled by the floor's MaxKoyaTakasa over 2.1, into the 4×4 tables
' JusikuKoyaMenseki, JusikuKoyaMensekiTA1 and JusikuKoyaMensekiTA2 on ma.mh. CalcJusikuKoyaMenseki
' is the entry point. It zeroes the tables, adds the blocks with column 11 = 0 as the bounding
' boxes of their four rows, calls CalcJusikuKoyaMensekiTA for the other blocks, and only then
' rounds every cell to hundredths. CalcJusikuKoyaMensekiTA and AddKoyaQuarterAreaOfFloor cut each
' of those other blocks into two triangles, TriangleAreaBeyondQuarter clips each triangle against
' one quarter line, and TriangleMenseki measures the pieces. Values pass between these methods
' through the form fields QuarterLineLow, QuarterLineHigh, ipl, ios, iot, ioq and ior, so each
' must be set before the method that reads it runs.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes four passes over CadData: X for each floor, X for the upper floors against the lines
    ''' of floors 1 and 2, and the same two for Y. Each pass resets the group counter, collects a
    ''' group's first four matching rows into the box wxx1..wxx2 by wyy1..wyy2, and on the fourth
    ''' row adds the clipped area. Results land in row = floor 1 to 3 and column 0 to 3, where 0 and
    ''' 1 are the X low and high zones and 2 and 3 are the Y low and high zones.
    ''' </summary>
    Private Sub CalcJusikuKoyaMenseki()
        ' i walks CadData rows from 1 to LineCount, j is the group number being collected, k
        ' counts the matching rows seen for that group so far, and tx is the floor whose quarter
        ' lines are in use.
        Dim i, j, k, tx As Integer
        Dim AVFarea As Single
        AVFarea = 0
        ' All three tables are cleared across rows 0 to 3, but the code writes into fewer cells.
        ' JusikuKoyaMenseki gets rows 1 to 3, TA1 gets rows 2 and 3, and TA2 gets row 3 only, so
        ' every other row stays zero and is still rounded at the end.
        For i = 0 To 3
            For j = 0 To 3
                ma.mh.JusikuKoyaMenseki(i, j) = 0
                ma.mh.JusikuKoyaMensekiTA1(i, j) = 0
                ma.mh.JusikuKoyaMensekiTA2(i, j) = 0
            Next j
        Next i
        ' With no groups there is nothing to sum. This exit also skips CalcJusikuKoyaMensekiTA and the final rounding,
        ' which changes nothing here because every entry is already zero.
        If ma.mh.Kaku4Count = 0 Then
            Exit Sub
        End If
        'X***************************************************************
        For tx = 1 To 3
            ' A floor whose two X ends are equal has no span, so its quarter lines are not
            ' computed and no block of that floor adds to columns 0 or 1.
            If ma.mh.MaxWidthX1(tx) = ma.mh.MaxWidthX2(tx) Then
            Else
                ' QuarterLineLow and QuarterLineHigh sit a quarter of the span in from each end, whichever of MaxWidthX1
                ' and MaxWidthX2 is smaller. Example: ends 0 and 7280 give QuarterLineLow = 1820 and QuarterLineHigh =
                ' 5460, and swapping the two ends gives the same pair.
                If ma.mh.MaxWidthX1(tx) < ma.mh.MaxWidthX2(tx) Then
                    QuarterLineLow = (ma.mh.MaxWidthX2(tx) - ma.mh.MaxWidthX1(tx)) / 4 + ma.mh.MaxWidthX1(tx)
                    QuarterLineHigh = ma.mh.MaxWidthX2(tx) - (ma.mh.MaxWidthX2(tx) - ma.mh.MaxWidthX1(tx)) / 4
                Else
                    ' QuarterLineLow and QuarterLineHigh are form-level fields, not locals.
                    ' CalcJusikuKoyaMensekiTA and TriangleAreaBeyondQuarter overwrite and read
                    ' them, so each pass recomputes them before its group loop.
                    QuarterLineLow = (ma.mh.MaxWidthX1(tx) - ma.mh.MaxWidthX2(tx)) / 4 + ma.mh.MaxWidthX2(tx)
                    QuarterLineHigh = ma.mh.MaxWidthX1(tx) - (ma.mh.MaxWidthX1(tx) - ma.mh.MaxWidthX2(tx)) / 4
                End If
                ' Groups are numbered from 1 to Kaku4Count in CadData column 9. k is reset for
                ' each group so that its own rows are counted from one.
                For j = 1 To ma.mh.Kaku4Count
                    k = 0
                    ' Every group rescans the whole row list, so a pass costs Kaku4Count ×
                    ' LineCount tests, and rows of a group may appear anywhere in the list.
                    For i = 1 To ma.mh.LineCount
                        ' A row joins the group's box only if column 9 equals the group, column 0
                        ' is kind 10, column 11 is 0 (the nonzero ones go to
                        ' CalcJusikuKoyaMensekiTA), and column 8 is the current floor.
                        If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 0) = 10 And ma.mh.CadData(i, 11) = 0 And ma.mh.CadData(i, 8) = tx Then
                            k = k + 1
                            ' The first row seeds the box from its two endpoints, columns 1,2 and
                            ' 3,4, ordered so that wxx1 ≤ wxx2 and wyy1 ≤ wyy2. Example: endpoints
                            ' (3640, 910) and (0, 0) give wxx1 = 0, wxx2 = 3640, wyy1 = 0 and wyy2
                            ' = 910.
                            If k = 1 Then
                                If ma.mh.CadData(i, 1) <= ma.mh.CadData(i, 3) Then
                                    ma.mh.wxx1 = ma.mh.CadData(i, 1)
                                    ma.mh.wxx2 = ma.mh.CadData(i, 3)
                                Else
                                    ma.mh.wxx2 = ma.mh.CadData(i, 1)
                                    ma.mh.wxx1 = ma.mh.CadData(i, 3)
                                End If
                                If ma.mh.CadData(i, 2) <= ma.mh.CadData(i, 4) Then
                                    ma.mh.wyy1 = ma.mh.CadData(i, 2)
                                    ma.mh.wyy2 = ma.mh.CadData(i, 4)
                                Else
                                    ma.mh.wyy2 = ma.mh.CadData(i, 2)
                                    ma.mh.wyy1 = ma.mh.CadData(i, 4)
                                End If
                            ElseIf k = 2 Or k = 3 Or k = 4 Then
                                ' Each row's endpoints are ordered first, so the smaller X is
                                ' compared with wxx1 and the larger X with wxx2. Example: a row
                                ' from (5460, 0) to (3640, 0) against a box 0..3640 widens wxx2 to
                                ' 5460.
                                If ma.mh.CadData(i, 1) <= ma.mh.CadData(i, 3) Then
                                    If ma.mh.wxx1 > ma.mh.CadData(i, 1) Then
                                        ma.mh.wxx1 = ma.mh.CadData(i, 1)
                                    End If
                                    If ma.mh.wxx2 < ma.mh.CadData(i, 3) Then
                                        ma.mh.wxx2 = ma.mh.CadData(i, 3)
                                    End If
                                Else
                                    If ma.mh.wxx1 > ma.mh.CadData(i, 3) Then
                                        ma.mh.wxx1 = ma.mh.CadData(i, 3)
                                    End If
                                    If ma.mh.wxx2 < ma.mh.CadData(i, 1) Then
                                        ma.mh.wxx2 = ma.mh.CadData(i, 1)
                                    End If
                                End If
                                If ma.mh.CadData(i, 2) <= ma.mh.CadData(i, 4) Then
                                    If ma.mh.wyy1 > ma.mh.CadData(i, 2) Then
                                        ma.mh.wyy1 = ma.mh.CadData(i, 2)
                                    End If
                                    If ma.mh.wyy2 < ma.mh.CadData(i, 4) Then
                                        ma.mh.wyy2 = ma.mh.CadData(i, 4)
                                    End If
                                Else
                                    If ma.mh.wyy1 > ma.mh.CadData(i, 4) Then
                                        ma.mh.wyy1 = ma.mh.CadData(i, 4)
                                    End If
                                    If ma.mh.wyy2 < ma.mh.CadData(i, 2) Then
                                        ma.mh.wyy2 = ma.mh.CadData(i, 2)
                                    End If
                                End If
                                ' Area is added only when a group reaches its fourth row, so a
                                ' group with fewer matching rows adds nothing. wxx1, wxx2, wyy1
                                ' and wyy2 are fields on ma.mh, so after the method they hold the
                                ' last box built.
                                If k = 4 Then
                                    ' Column 15 = 1 on the fourth row drops the group. The jump
                                    ' lands just before Next i, so scanning goes on, but k is then
                                    ' past 4 and no later row of the group adds.
                                    If ma.mh.CadData(i, 15) = 1 Then
                                        GoTo nextstep1
                                    End If
                                    If QuarterLineLow <= ma.mh.wxx1 And QuarterLineLow <= ma.mh.wxx2 And QuarterLineHigh >= ma.mh.wxx1 And QuarterLineHigh >= ma.mh.wxx2 Then
                                        Exit For
                                    End If
                                    ' Low zone. A box wholly at or below QuarterLineLow adds its full area. A
                                    ' box crossing QuarterLineLow adds only its part from wxx1 to QuarterLineLow. A box
                                    ' wholly above QuarterLineLow adds nothing to column 0.
                                    If QuarterLineLow > ma.mh.wxx1 And QuarterLineLow >= ma.mh.wxx2 Then
                                        ' The area is width × depth × MaxKoyaTakasa / 2.1, divided
                                        ' by 100, truncated by Fix, then divided by 10000, so it
                                        ' scales by one million and is cut to four decimals.
                                        ' Example: 1820 × 910 at height 2.1 gives 1,656,200, then
                                        ' 16562, then 1.6562; at height 1.05 it gives 0.8281.
                                        ma.mh.JusikuKoyaMenseki(tx, 0) = ma.mh.JusikuKoyaMenseki(tx, 0) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx) / 2.1) / 100) / 10000
                                    ElseIf QuarterLineLow > ma.mh.wxx1 And QuarterLineLow < ma.mh.wxx2 Then
                                        ' Only the slice left of QuarterLineLow counts here. Example: with
                                        ' QuarterLineLow = 1820, a box from 910 to 2730 counts with a width
                                        ' of 910.
                                        ma.mh.JusikuKoyaMenseki(tx, 0) = ma.mh.JusikuKoyaMenseki(tx, 0) + Fix(Math.Abs(QuarterLineLow - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx) / 2.1) / 100) / 10000
                                    End If
                                    ' High zone, the mirror of the low zone. A box wholly at or
                                    ' above QuarterLineHigh adds its full area, and a box crossing QuarterLineHigh adds
                                    ' its part from QuarterLineHigh to wxx2. A box crossing both lines adds a
                                    ' slice to column 0 and a slice to column 1.
                                    If QuarterLineHigh <= ma.mh.wxx1 And QuarterLineHigh < ma.mh.wxx2 Then
                                        ' A box that starts exactly on QuarterLineHigh counts
                                        ' whole in column 1, just as a box that ends exactly on
                                        ' QuarterLineLow counts whole in column 0. Example: with
                                        ' QuarterLineHigh = 5460, a box from 5460 to 7280 adds its
                                        ' full width of 1820.
                                        ma.mh.JusikuKoyaMenseki(tx, 1) = ma.mh.JusikuKoyaMenseki(tx, 1) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx) / 2.1) / 100) / 10000
                                    ElseIf QuarterLineHigh > ma.mh.wxx1 And QuarterLineHigh < ma.mh.wxx2 Then
                                        ' Only the slice from QuarterLineHigh up to wxx2 counts here.
                                        ma.mh.JusikuKoyaMenseki(tx, 1) = ma.mh.JusikuKoyaMenseki(tx, 1) + Fix(Math.Abs(ma.mh.wxx2 - QuarterLineHigh) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx) / 2.1) / 100) / 10000
                                    End If
                                End If
                            End If
                        End If
' Target of the column-15 skip. It sits before Next i, so control goes on to the next row of the
' same group.
nextstep1:
                    Next i
                Next j
            End If
        Next tx
        'TA1 X *****************************************************
        For tx = 1 To 2
            ' Only the base floor's X ends are tested, so the upper floors are added even when
            ' their own extents are not used here.
            If ma.mh.MaxWidthX1(tx) = ma.mh.MaxWidthX2(tx) Then
            Else
                If ma.mh.MaxWidthX1(tx) < ma.mh.MaxWidthX2(tx) Then
                    QuarterLineLow = (ma.mh.MaxWidthX2(tx) - ma.mh.MaxWidthX1(tx)) / 4 + ma.mh.MaxWidthX1(tx)
                    QuarterLineHigh = ma.mh.MaxWidthX2(tx) - (ma.mh.MaxWidthX2(tx) - ma.mh.MaxWidthX1(tx)) / 4
                Else
                    QuarterLineLow = (ma.mh.MaxWidthX1(tx) - ma.mh.MaxWidthX2(tx)) / 4 + ma.mh.MaxWidthX2(tx)
                    QuarterLineHigh = ma.mh.MaxWidthX1(tx) - (ma.mh.MaxWidthX1(tx) - ma.mh.MaxWidthX2(tx)) / 4
                End If
                For j = 1 To ma.mh.Kaku4Count
                    k = 0
                    For i = 1 To ma.mh.LineCount
                        ' The floor tested in column 8 and the target table depend on tx, so the
                        ' two values of tx take separate branches with the same box and zone
                        ' logic.
                        If tx = 1 Then
                            ' The floor 2 branch and the floor 3 branch below share k and the
                            ' wxx/wyy box, so a group's four rows are whichever rows of either
                            ' floor match first in row order.
                            If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 0) = 10 And ma.mh.CadData(i, 11) = 0 And ma.mh.CadData(i, 8) = tx + 1 Then
                                k = k + 1
                                If k = 1 Then
                                    If ma.mh.CadData(i, 1) <= ma.mh.CadData(i, 3) Then
                                        ma.mh.wxx1 = ma.mh.CadData(i, 1)
                                        ma.mh.wxx2 = ma.mh.CadData(i, 3)
                                    Else
                                        ma.mh.wxx2 = ma.mh.CadData(i, 1)
                                        ma.mh.wxx1 = ma.mh.CadData(i, 3)
                                    End If
                                    If ma.mh.CadData(i, 2) <= ma.mh.CadData(i, 4) Then
                                        ma.mh.wyy1 = ma.mh.CadData(i, 2)
                                        ma.mh.wyy2 = ma.mh.CadData(i, 4)
                                    Else
                                        ma.mh.wyy2 = ma.mh.CadData(i, 2)
                                        ma.mh.wyy1 = ma.mh.CadData(i, 4)
                                    End If
                                ElseIf k = 2 Or k = 3 Or k = 4 Then
                                    If ma.mh.CadData(i, 1) <= ma.mh.CadData(i, 3) Then
                                        If ma.mh.wxx1 > ma.mh.CadData(i, 1) Then
                                            ma.mh.wxx1 = ma.mh.CadData(i, 1)
                                        End If
                                        If ma.mh.wxx2 < ma.mh.CadData(i, 3) Then
                                            ma.mh.wxx2 = ma.mh.CadData(i, 3)
                                        End If
                                    Else
                                        If ma.mh.wxx1 > ma.mh.CadData(i, 3) Then
                                            ma.mh.wxx1 = ma.mh.CadData(i, 3)
                                        End If
                                        If ma.mh.wxx2 < ma.mh.CadData(i, 1) Then
                                            ma.mh.wxx2 = ma.mh.CadData(i, 1)
                                        End If
                                    End If
                                    If ma.mh.CadData(i, 2) <= ma.mh.CadData(i, 4) Then
                                        If ma.mh.wyy1 > ma.mh.CadData(i, 2) Then
                                            ma.mh.wyy1 = ma.mh.CadData(i, 2)
                                        End If
                                        If ma.mh.wyy2 < ma.mh.CadData(i, 4) Then
                                            ma.mh.wyy2 = ma.mh.CadData(i, 4)
                                        End If
                                    Else
                                        If ma.mh.wyy1 > ma.mh.CadData(i, 4) Then
                                            ma.mh.wyy1 = ma.mh.CadData(i, 4)
                                        End If
                                        If ma.mh.wyy2 < ma.mh.CadData(i, 2) Then
                                            ma.mh.wyy2 = ma.mh.CadData(i, 2)
                                        End If
                                    End If
                                    If k = 4 Then
                                        If ma.mh.CadData(i, 15) = 1 Then
                                            GoTo nextstep2
                                        End If
                                        If QuarterLineLow <= ma.mh.wxx1 And QuarterLineLow <= ma.mh.wxx2 And QuarterLineHigh >= ma.mh.wxx1 And QuarterLineHigh >= ma.mh.wxx2 Then
                                            Exit For
                                        End If
                                        If QuarterLineLow > ma.mh.wxx1 And QuarterLineLow >= ma.mh.wxx2 Then
                                            ' Floor 2 blocks against floor 1's low line go to TA1
                                            ' row 2, column 0, scaled by floor 2's MaxKoyaTakasa.
                                            ma.mh.JusikuKoyaMensekiTA1(tx + 1, 0) = ma.mh.JusikuKoyaMensekiTA1(tx + 1, 0) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx + 1) / 2.1) / 100) / 10000
                                        ElseIf QuarterLineLow > ma.mh.wxx1 And QuarterLineLow < ma.mh.wxx2 Then
                                            ma.mh.JusikuKoyaMensekiTA1(tx + 1, 0) = ma.mh.JusikuKoyaMensekiTA1(tx + 1, 0) + Fix(Math.Abs(QuarterLineLow - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx + 1) / 2.1) / 100) / 10000
                                        End If
                                        If QuarterLineHigh <= ma.mh.wxx1 And QuarterLineHigh < ma.mh.wxx2 Then
                                            ' Floor 2 blocks at or beyond floor 1's high line go
                                            ' to TA1 row 2, column 1.
                                            ma.mh.JusikuKoyaMensekiTA1(tx + 1, 1) = ma.mh.JusikuKoyaMensekiTA1(tx + 1, 1) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx + 1) / 2.1) / 100) / 10000
                                        ElseIf QuarterLineHigh > ma.mh.wxx1 And QuarterLineHigh < ma.mh.wxx2 Then
                                            ma.mh.JusikuKoyaMensekiTA1(tx + 1, 1) = ma.mh.JusikuKoyaMensekiTA1(tx + 1, 1) + Fix(Math.Abs(ma.mh.wxx2 - QuarterLineHigh) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx + 1) / 2.1) / 100) / 10000
                                        End If
                                    End If
                                End If
                            ElseIf ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 0) = 10 And ma.mh.CadData(i, 11) = 0 And ma.mh.CadData(i, 8) = tx + 2 Then
                                k = k + 1
                                If k = 1 Then
                                    If ma.mh.CadData(i, 1) <= ma.mh.CadData(i, 3) Then
                                        ma.mh.wxx1 = ma.mh.CadData(i, 1)
                                        ma.mh.wxx2 = ma.mh.CadData(i, 3)
                                    Else
                                        ma.mh.wxx2 = ma.mh.CadData(i, 1)
                                        ma.mh.wxx1 = ma.mh.CadData(i, 3)
                                    End If
                                    If ma.mh.CadData(i, 2) <= ma.mh.CadData(i, 4) Then
                                        ma.mh.wyy1 = ma.mh.CadData(i, 2)
                                        ma.mh.wyy2 = ma.mh.CadData(i, 4)
                                    Else
                                        ma.mh.wyy2 = ma.mh.CadData(i, 2)
                                        ma.mh.wyy1 = ma.mh.CadData(i, 4)
                                    End If
                                ElseIf k = 2 Or k = 3 Or k = 4 Then
                                    If ma.mh.CadData(i, 1) <= ma.mh.CadData(i, 3) Then
                                        If ma.mh.wxx1 > ma.mh.CadData(i, 1) Then
                                            ma.mh.wxx1 = ma.mh.CadData(i, 1)
                                        End If
                                        If ma.mh.wxx2 < ma.mh.CadData(i, 3) Then
                                            ma.mh.wxx2 = ma.mh.CadData(i, 3)
                                        End If
                                    Else
                                        If ma.mh.wxx1 > ma.mh.CadData(i, 3) Then
                                            ma.mh.wxx1 = ma.mh.CadData(i, 3)
                                        End If
                                        If ma.mh.wxx2 < ma.mh.CadData(i, 1) Then
                                            ma.mh.wxx2 = ma.mh.CadData(i, 1)
                                        End If
                                    End If
                                    If ma.mh.CadData(i, 2) <= ma.mh.CadData(i, 4) Then
                                        If ma.mh.wyy1 > ma.mh.CadData(i, 2) Then
                                            ma.mh.wyy1 = ma.mh.CadData(i, 2)
                                        End If
                                        If ma.mh.wyy2 < ma.mh.CadData(i, 4) Then
                                            ma.mh.wyy2 = ma.mh.CadData(i, 4)
                                        End If
                                    Else
                                        If ma.mh.wyy1 > ma.mh.CadData(i, 4) Then
                                            ma.mh.wyy1 = ma.mh.CadData(i, 4)
                                        End If
                                        If ma.mh.wyy2 < ma.mh.CadData(i, 2) Then
                                            ma.mh.wyy2 = ma.mh.CadData(i, 2)
                                        End If
                                    End If
                                    If k = 4 Then
                                        If ma.mh.CadData(i, 15) = 1 Then
                                            GoTo nextstep2
                                        End If
                                        If QuarterLineLow <= ma.mh.wxx1 And QuarterLineLow <= ma.mh.wxx2 And QuarterLineHigh >= ma.mh.wxx1 And QuarterLineHigh >= ma.mh.wxx2 Then
                                            Exit For
                                        End If
                                        If QuarterLineLow > ma.mh.wxx1 And QuarterLineLow >= ma.mh.wxx2 Then
                                            ' Same formula as the rectangle sums above, with the
                                            ' height of floor tx + 2 = 3.
                                            ma.mh.JusikuKoyaMensekiTA1(tx + 2, 0) = ma.mh.JusikuKoyaMensekiTA1(tx + 2, 0) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx + 2) / 2.1) / 100) / 10000
                                        ElseIf QuarterLineLow > ma.mh.wxx1 And QuarterLineLow < ma.mh.wxx2 Then
                                            ma.mh.JusikuKoyaMensekiTA1(tx + 2, 0) = ma.mh.JusikuKoyaMensekiTA1(tx + 2, 0) + Fix(Math.Abs(QuarterLineLow - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx + 2) / 2.1) / 100) / 10000
                                        End If
                                        If QuarterLineHigh <= ma.mh.wxx1 And QuarterLineHigh < ma.mh.wxx2 Then
                                            ma.mh.JusikuKoyaMensekiTA1(tx + 2, 1) = ma.mh.JusikuKoyaMensekiTA1(tx + 2, 1) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx + 2) / 2.1) / 100) / 10000
                                        ElseIf QuarterLineHigh > ma.mh.wxx1 And QuarterLineHigh < ma.mh.wxx2 Then
                                            ma.mh.JusikuKoyaMensekiTA1(tx + 2, 1) = ma.mh.JusikuKoyaMensekiTA1(tx + 2, 1) + Fix(Math.Abs(ma.mh.wxx2 - QuarterLineHigh) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx + 2) / 2.1) / 100) / 10000
                                        End If
                                    End If
                                End If
                            End If
                        ElseIf tx = 2 Then
                            'TA2 x *****************************************************
                            If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 0) = 10 And ma.mh.CadData(i, 11) = 0 And ma.mh.CadData(i, 8) = tx + 1 Then
                                ' With tx = 2, only floor 3 rows match, and they are measured
                                ' against floor 2's X quarter lines, so the sums go to TA2 row 3.
                                k = k + 1
                                If k = 1 Then
                                    If ma.mh.CadData(i, 1) <= ma.mh.CadData(i, 3) Then
                                        ma.mh.wxx1 = ma.mh.CadData(i, 1)
                                        ma.mh.wxx2 = ma.mh.CadData(i, 3)
                                    Else
                                        ma.mh.wxx2 = ma.mh.CadData(i, 1)
                                        ma.mh.wxx1 = ma.mh.CadData(i, 3)
                                    End If
                                    If ma.mh.CadData(i, 2) <= ma.mh.CadData(i, 4) Then
                                        ma.mh.wyy1 = ma.mh.CadData(i, 2)
                                        ma.mh.wyy2 = ma.mh.CadData(i, 4)
                                    Else
                                        ma.mh.wyy2 = ma.mh.CadData(i, 2)
                                        ma.mh.wyy1 = ma.mh.CadData(i, 4)
                                    End If
                                ElseIf k = 2 Or k = 3 Or k = 4 Then
                                    If ma.mh.CadData(i, 1) <= ma.mh.CadData(i, 3) Then
                                        If ma.mh.wxx1 > ma.mh.CadData(i, 1) Then
                                            ma.mh.wxx1 = ma.mh.CadData(i, 1)
                                        End If
                                        If ma.mh.wxx2 < ma.mh.CadData(i, 3) Then
                                            ma.mh.wxx2 = ma.mh.CadData(i, 3)
                                        End If
                                    Else
                                        If ma.mh.wxx1 > ma.mh.CadData(i, 3) Then
                                            ma.mh.wxx1 = ma.mh.CadData(i, 3)
                                        End If
                                        If ma.mh.wxx2 < ma.mh.CadData(i, 1) Then
                                            ma.mh.wxx2 = ma.mh.CadData(i, 1)
                                        End If
                                    End If
                                    If ma.mh.CadData(i, 2) <= ma.mh.CadData(i, 4) Then
                                        If ma.mh.wyy1 > ma.mh.CadData(i, 2) Then
                                            ma.mh.wyy1 = ma.mh.CadData(i, 2)
                                        End If
                                        If ma.mh.wyy2 < ma.mh.CadData(i, 4) Then
                                            ma.mh.wyy2 = ma.mh.CadData(i, 4)
                                        End If
                                    Else
                                        If ma.mh.wyy1 > ma.mh.CadData(i, 4) Then
                                            ma.mh.wyy1 = ma.mh.CadData(i, 4)
                                        End If
                                        If ma.mh.wyy2 < ma.mh.CadData(i, 2) Then
                                            ma.mh.wyy2 = ma.mh.CadData(i, 2)
                                        End If
                                    End If
                                    If k = 4 Then
                                        If ma.mh.CadData(i, 15) = 1 Then
                                            GoTo nextstep2
                                        End If
                                        If QuarterLineLow <= ma.mh.wxx1 And QuarterLineLow <= ma.mh.wxx2 And QuarterLineHigh >= ma.mh.wxx1 And QuarterLineHigh >= ma.mh.wxx2 Then
                                            Exit For
                                        End If
                                        If QuarterLineLow > ma.mh.wxx1 And QuarterLineLow >= ma.mh.wxx2 Then
                                            ' TA2 row 3, column 0, scaled by floor 3's
                                            ' MaxKoyaTakasa.
                                            ma.mh.JusikuKoyaMensekiTA2(tx + 1, 0) = ma.mh.JusikuKoyaMensekiTA2(tx + 1, 0) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx + 1) / 2.1) / 100) / 10000
                                        ElseIf QuarterLineLow > ma.mh.wxx1 And QuarterLineLow < ma.mh.wxx2 Then
                                            ma.mh.JusikuKoyaMensekiTA2(tx + 1, 0) = ma.mh.JusikuKoyaMensekiTA2(tx + 1, 0) + Fix(Math.Abs(QuarterLineLow - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx + 1) / 2.1) / 100) / 10000
                                        End If
                                        If QuarterLineHigh <= ma.mh.wxx1 And QuarterLineHigh < ma.mh.wxx2 Then
                                            ma.mh.JusikuKoyaMensekiTA2(tx + 1, 1) = ma.mh.JusikuKoyaMensekiTA2(tx + 1, 1) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx + 1) / 2.1) / 100) / 10000
                                        ElseIf QuarterLineHigh > ma.mh.wxx1 And QuarterLineHigh < ma.mh.wxx2 Then
                                            ma.mh.JusikuKoyaMensekiTA2(tx + 1, 1) = ma.mh.JusikuKoyaMensekiTA2(tx + 1, 1) + Fix(Math.Abs(ma.mh.wxx2 - QuarterLineHigh) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx + 1) / 2.1) / 100) / 10000
                                        End If
                                    End If
                                End If
                            End If
                        End If
' Target of both column-15 skips in the X pass for floors above the base floor. It continues with
' the next row.
nextstep2:
                    Next i
                Next j
            End If
        Next tx
        ' End X *******************************************
        ' y **************************************************
        For tx = 1 To 3
            ' The Y pass repeats the X pass with MaxWidthY1 and MaxWidthY2. The zone test is made
            ' on wyy1 and wyy2 instead, and the sums go to column 2 (low) and column 3 (high).
            If ma.mh.MaxWidthY1(tx) = ma.mh.MaxWidthY2(tx) Then
            Else
                If ma.mh.MaxWidthY1(tx) < ma.mh.MaxWidthY2(tx) Then
                    ' The same quarter rule is applied to the Y extent. Example: ends 0 and 9100
                    ' give QuarterLineLow = 2275 and QuarterLineHigh = 6825.
                    QuarterLineLow = (ma.mh.MaxWidthY2(tx) - ma.mh.MaxWidthY1(tx)) / 4 + ma.mh.MaxWidthY1(tx)
                    QuarterLineHigh = ma.mh.MaxWidthY2(tx) - (ma.mh.MaxWidthY2(tx) - ma.mh.MaxWidthY1(tx)) / 4
                Else
                    QuarterLineLow = (ma.mh.MaxWidthY1(tx) - ma.mh.MaxWidthY2(tx)) / 4 + ma.mh.MaxWidthY2(tx)
                    QuarterLineHigh = ma.mh.MaxWidthY1(tx) - (ma.mh.MaxWidthY1(tx) - ma.mh.MaxWidthY2(tx)) / 4
                End If
                ' Group collection is the same as in the X pass. The box is rebuilt from CadData
                ' here rather than reused, because only the last group's box survives in the ma.mh
                ' fields.
                For j = 1 To ma.mh.Kaku4Count
                    k = 0
                    For i = 1 To ma.mh.LineCount
                        ' Same row filter as in the X pass: group j, kind 10, column 11 = 0 and
                        ' floor tx.
                        If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 0) = 10 And ma.mh.CadData(i, 11) = 0 And ma.mh.CadData(i, 8) = tx Then
                            k = k + 1
                            If k = 1 Then
                                If ma.mh.CadData(i, 1) <= ma.mh.CadData(i, 3) Then
                                    ma.mh.wxx1 = ma.mh.CadData(i, 1)
                                    ma.mh.wxx2 = ma.mh.CadData(i, 3)
                                Else
                                    ma.mh.wxx2 = ma.mh.CadData(i, 1)
                                    ma.mh.wxx1 = ma.mh.CadData(i, 3)
                                End If
                                If ma.mh.CadData(i, 2) <= ma.mh.CadData(i, 4) Then
                                    ma.mh.wyy1 = ma.mh.CadData(i, 2)
                                    ma.mh.wyy2 = ma.mh.CadData(i, 4)
                                Else
                                    ma.mh.wyy2 = ma.mh.CadData(i, 2)
                                    ma.mh.wyy1 = ma.mh.CadData(i, 4)
                                End If
                            ElseIf k = 2 Or k = 3 Or k = 4 Then
                                If ma.mh.CadData(i, 1) <= ma.mh.CadData(i, 3) Then
                                    If ma.mh.wxx1 > ma.mh.CadData(i, 1) Then
                                        ma.mh.wxx1 = ma.mh.CadData(i, 1)
                                    End If
                                    If ma.mh.wxx2 < ma.mh.CadData(i, 3) Then
                                        ma.mh.wxx2 = ma.mh.CadData(i, 3)
                                    End If
                                Else
                                    If ma.mh.wxx1 > ma.mh.CadData(i, 3) Then
                                        ma.mh.wxx1 = ma.mh.CadData(i, 3)
                                    End If
                                    If ma.mh.wxx2 < ma.mh.CadData(i, 1) Then
                                        ma.mh.wxx2 = ma.mh.CadData(i, 1)
                                    End If
                                End If
                                If ma.mh.CadData(i, 2) <= ma.mh.CadData(i, 4) Then
                                    If ma.mh.wyy1 > ma.mh.CadData(i, 2) Then
                                        ma.mh.wyy1 = ma.mh.CadData(i, 2)
                                    End If
                                    If ma.mh.wyy2 < ma.mh.CadData(i, 4) Then
                                        ma.mh.wyy2 = ma.mh.CadData(i, 4)
                                    End If
                                Else
                                    If ma.mh.wyy1 > ma.mh.CadData(i, 4) Then
                                        ma.mh.wyy1 = ma.mh.CadData(i, 4)
                                    End If
                                    If ma.mh.wyy2 < ma.mh.CadData(i, 2) Then
                                        ma.mh.wyy2 = ma.mh.CadData(i, 2)
                                    End If
                                End If
                                ' As in the X pass, only a complete four-row group without column
                                ' 15 = 1 on its fourth row is measured.
                                If k = 4 Then
                                    If ma.mh.CadData(i, 15) = 1 Then
                                        GoTo nextstep3
                                    End If
                                    ' A box lying wholly between the Y quarter lines adds nothing
                                    ' to columns 2 or 3, and the scan moves on to the next group.
                                    If QuarterLineLow <= ma.mh.wyy1 And QuarterLineLow <= ma.mh.wyy2 And QuarterLineHigh >= ma.mh.wyy1 And QuarterLineHigh >= ma.mh.wyy2 Then
                                        Exit For
                                    End If
                                    If QuarterLineLow > ma.mh.wyy1 And QuarterLineLow >= ma.mh.wyy2 Then
                                        ' Full box area into column 2. Example: with
                                        ' QuarterLineLow = 2275, a box with wyy1 = 0 and wyy2 =
                                        ' 2275 counts whole, because an end on the line is still
                                        ' below it.
                                        ma.mh.JusikuKoyaMenseki(tx, 2) = ma.mh.JusikuKoyaMenseki(tx, 2) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx) / 2.1) / 100) / 10000
                                    ElseIf QuarterLineLow > ma.mh.wyy1 And QuarterLineLow < ma.mh.wyy2 Then
                                        ' Crossing QuarterLineLow here clips the depth, not the width: the
                                        ' area is full width × (QuarterLineLow − wyy1).
                                        ma.mh.JusikuKoyaMenseki(tx, 2) = ma.mh.JusikuKoyaMenseki(tx, 2) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(QuarterLineLow - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx) / 2.1) / 100) / 10000
                                    End If
                                    If QuarterLineHigh <= ma.mh.wyy1 And QuarterLineHigh < ma.mh.wyy2 Then
                                        ' A box with wyy1 at or above QuarterLineHigh counts whole
                                        ' in column 3. Example: with QuarterLineHigh = 6825, a box
                                        ' from 6825 to 9100 adds its full depth of 2275.
                                        ma.mh.JusikuKoyaMenseki(tx, 3) = ma.mh.JusikuKoyaMenseki(tx, 3) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx) / 2.1) / 100) / 10000
                                    ElseIf QuarterLineHigh > ma.mh.wyy1 And QuarterLineHigh < ma.mh.wyy2 Then
                                        ' Only the slice from QuarterLineHigh up to wyy2 counts here.
                                        ma.mh.JusikuKoyaMenseki(tx, 3) = ma.mh.JusikuKoyaMenseki(tx, 3) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - QuarterLineHigh) * (ma.mh.MaxKoyaTakasa(tx) / 2.1) / 100) / 10000
                                    End If
                                End If
                            End If
                        End If
' Target of the column-15 skip in the Y pass. It continues with the next row of the same group.
nextstep3:
                    Next i
                Next j
            End If
        Next tx
        'TA1 y ***********************************************************
        For tx = 1 To 2
            ' Y pass for the upper floors, using the Y quarter lines of floor 1 (TA1 rows 2 and 3)
            ' or floor 2 (TA2 row 3), with the same shared k and box as in the X version.
            If ma.mh.MaxWidthY1(tx) = ma.mh.MaxWidthY2(tx) Then
            Else
                If ma.mh.MaxWidthY1(tx) < ma.mh.MaxWidthY2(tx) Then
                    QuarterLineLow = (ma.mh.MaxWidthY2(tx) - ma.mh.MaxWidthY1(tx)) / 4 + ma.mh.MaxWidthY1(tx)
                    QuarterLineHigh = ma.mh.MaxWidthY2(tx) - (ma.mh.MaxWidthY2(tx) - ma.mh.MaxWidthY1(tx)) / 4
                Else
                    QuarterLineLow = (ma.mh.MaxWidthY1(tx) - ma.mh.MaxWidthY2(tx)) / 4 + ma.mh.MaxWidthY2(tx)
                    QuarterLineHigh = ma.mh.MaxWidthY1(tx) - (ma.mh.MaxWidthY1(tx) - ma.mh.MaxWidthY2(tx)) / 4
                End If
                For j = 1 To ma.mh.Kaku4Count
                    k = 0
                    For i = 1 To ma.mh.LineCount
                        If tx = 1 Then
                            ' Floor 2 rows against floor 1's Y lines. They fill TA1 row 2, columns
                            ' 2 and 3.
                            If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 0) = 10 And ma.mh.CadData(i, 11) = 0 And ma.mh.CadData(i, 8) = tx + 1 Then
                                k = k + 1
                                If k = 1 Then
                                    If ma.mh.CadData(i, 1) <= ma.mh.CadData(i, 3) Then
                                        ma.mh.wxx1 = ma.mh.CadData(i, 1)
                                        ma.mh.wxx2 = ma.mh.CadData(i, 3)
                                    Else
                                        ma.mh.wxx2 = ma.mh.CadData(i, 1)
                                        ma.mh.wxx1 = ma.mh.CadData(i, 3)
                                    End If
                                    If ma.mh.CadData(i, 2) <= ma.mh.CadData(i, 4) Then
                                        ma.mh.wyy1 = ma.mh.CadData(i, 2)
                                        ma.mh.wyy2 = ma.mh.CadData(i, 4)
                                    Else
                                        ma.mh.wyy2 = ma.mh.CadData(i, 2)
                                        ma.mh.wyy1 = ma.mh.CadData(i, 4)
                                    End If
                                ElseIf k = 2 Or k = 3 Or k = 4 Then
                                    If ma.mh.CadData(i, 1) <= ma.mh.CadData(i, 3) Then
                                        If ma.mh.wxx1 > ma.mh.CadData(i, 1) Then
                                            ma.mh.wxx1 = ma.mh.CadData(i, 1)
                                        End If
                                        If ma.mh.wxx2 < ma.mh.CadData(i, 3) Then
                                            ma.mh.wxx2 = ma.mh.CadData(i, 3)
                                        End If
                                    Else
                                        If ma.mh.wxx1 > ma.mh.CadData(i, 3) Then
                                            ma.mh.wxx1 = ma.mh.CadData(i, 3)
                                        End If
                                        If ma.mh.wxx2 < ma.mh.CadData(i, 1) Then
                                            ma.mh.wxx2 = ma.mh.CadData(i, 1)
                                        End If
                                    End If
                                    If ma.mh.CadData(i, 2) <= ma.mh.CadData(i, 4) Then
                                        If ma.mh.wyy1 > ma.mh.CadData(i, 2) Then
                                            ma.mh.wyy1 = ma.mh.CadData(i, 2)
                                        End If
                                        If ma.mh.wyy2 < ma.mh.CadData(i, 4) Then
                                            ma.mh.wyy2 = ma.mh.CadData(i, 4)
                                        End If
                                    Else
                                        If ma.mh.wyy1 > ma.mh.CadData(i, 4) Then
                                            ma.mh.wyy1 = ma.mh.CadData(i, 4)
                                        End If
                                        If ma.mh.wyy2 < ma.mh.CadData(i, 2) Then
                                            ma.mh.wyy2 = ma.mh.CadData(i, 2)
                                        End If
                                    End If
                                    If k = 4 Then
                                        If ma.mh.CadData(i, 15) = 1 Then
                                            GoTo nextstep4
                                        End If
                                        If QuarterLineLow <= ma.mh.wyy1 And QuarterLineLow <= ma.mh.wyy2 And QuarterLineHigh >= ma.mh.wyy1 And QuarterLineHigh >= ma.mh.wyy2 Then
                                            Exit For
                                        End If
                                        If QuarterLineLow > ma.mh.wyy1 And QuarterLineLow >= ma.mh.wyy2 Then
                                            ' Whole box area into TA1 row 2, column 2, scaled by
                                            ' floor 2's MaxKoyaTakasa.
                                            ma.mh.JusikuKoyaMensekiTA1(tx + 1, 2) = ma.mh.JusikuKoyaMensekiTA1(tx + 1, 2) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx + 1) / 2.1) / 100) / 10000
                                        ElseIf QuarterLineLow > ma.mh.wyy1 And QuarterLineLow < ma.mh.wyy2 Then
                                            ma.mh.JusikuKoyaMensekiTA1(tx + 1, 2) = ma.mh.JusikuKoyaMensekiTA1(tx + 1, 2) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(QuarterLineLow - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx + 1) / 2.1) / 100) / 10000
                                        End If
                                        If QuarterLineHigh <= ma.mh.wyy1 And QuarterLineHigh < ma.mh.wyy2 Then
                                            ma.mh.JusikuKoyaMensekiTA1(tx + 1, 3) = ma.mh.JusikuKoyaMensekiTA1(tx + 1, 3) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx + 1) / 2.1) / 100) / 10000
                                        ElseIf QuarterLineHigh > ma.mh.wyy1 And QuarterLineHigh < ma.mh.wyy2 Then
                                            ma.mh.JusikuKoyaMensekiTA1(tx + 1, 3) = ma.mh.JusikuKoyaMensekiTA1(tx + 1, 3) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - QuarterLineHigh) * (ma.mh.MaxKoyaTakasa(tx + 1) / 2.1) / 100) / 10000
                                        End If
                                    End If
                                End If
                            ElseIf ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 0) = 10 And ma.mh.CadData(i, 11) = 0 And ma.mh.CadData(i, 8) = tx + 2 Then
                                ' Floor 3 rows against floor 1's Y lines. They fill TA1 row 3 and
                                ' share this group's k with the floor 2 branch above.
                                k = k + 1
                                If k = 1 Then
                                    If ma.mh.CadData(i, 1) <= ma.mh.CadData(i, 3) Then
                                        ma.mh.wxx1 = ma.mh.CadData(i, 1)
                                        ma.mh.wxx2 = ma.mh.CadData(i, 3)
                                    Else
                                        ma.mh.wxx2 = ma.mh.CadData(i, 1)
                                        ma.mh.wxx1 = ma.mh.CadData(i, 3)
                                    End If
                                    If ma.mh.CadData(i, 2) <= ma.mh.CadData(i, 4) Then
                                        ma.mh.wyy1 = ma.mh.CadData(i, 2)
                                        ma.mh.wyy2 = ma.mh.CadData(i, 4)
                                    Else
                                        ma.mh.wyy2 = ma.mh.CadData(i, 2)
                                        ma.mh.wyy1 = ma.mh.CadData(i, 4)
                                    End If
                                ElseIf k = 2 Or k = 3 Or k = 4 Then
                                    If ma.mh.CadData(i, 1) <= ma.mh.CadData(i, 3) Then
                                        If ma.mh.wxx1 > ma.mh.CadData(i, 1) Then
                                            ma.mh.wxx1 = ma.mh.CadData(i, 1)
                                        End If
                                        If ma.mh.wxx2 < ma.mh.CadData(i, 3) Then
                                            ma.mh.wxx2 = ma.mh.CadData(i, 3)
                                        End If
                                    Else
                                        If ma.mh.wxx1 > ma.mh.CadData(i, 3) Then
                                            ma.mh.wxx1 = ma.mh.CadData(i, 3)
                                        End If
                                        If ma.mh.wxx2 < ma.mh.CadData(i, 1) Then
                                            ma.mh.wxx2 = ma.mh.CadData(i, 1)
                                        End If
                                    End If
                                    If ma.mh.CadData(i, 2) <= ma.mh.CadData(i, 4) Then
                                        If ma.mh.wyy1 > ma.mh.CadData(i, 2) Then
                                            ma.mh.wyy1 = ma.mh.CadData(i, 2)
                                        End If
                                        If ma.mh.wyy2 < ma.mh.CadData(i, 4) Then
                                            ma.mh.wyy2 = ma.mh.CadData(i, 4)
                                        End If
                                    Else
                                        If ma.mh.wyy1 > ma.mh.CadData(i, 4) Then
                                            ma.mh.wyy1 = ma.mh.CadData(i, 4)
                                        End If
                                        If ma.mh.wyy2 < ma.mh.CadData(i, 2) Then
                                            ma.mh.wyy2 = ma.mh.CadData(i, 2)
                                        End If
                                    End If
                                    If k = 4 Then
                                        If ma.mh.CadData(i, 15) = 1 Then
                                            GoTo nextstep4
                                        End If
                                        If QuarterLineLow <= ma.mh.wyy1 And QuarterLineLow <= ma.mh.wyy2 And QuarterLineHigh >= ma.mh.wyy1 And QuarterLineHigh >= ma.mh.wyy2 Then
                                            Exit For
                                        End If
                                        If QuarterLineLow > ma.mh.wyy1 And QuarterLineLow >= ma.mh.wyy2 Then
                                            ' TA1 row 3, column 2, scaled by floor 3's
                                            ' MaxKoyaTakasa.
                                            ma.mh.JusikuKoyaMensekiTA1(tx + 2, 2) = ma.mh.JusikuKoyaMensekiTA1(tx + 2, 2) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx + 2) / 2.1) / 100) / 10000
                                        ElseIf QuarterLineLow > ma.mh.wyy1 And QuarterLineLow < ma.mh.wyy2 Then
                                            ma.mh.JusikuKoyaMensekiTA1(tx + 2, 2) = ma.mh.JusikuKoyaMensekiTA1(tx + 2, 2) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(QuarterLineLow - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx + 2) / 2.1) / 100) / 10000
                                        End If
                                        If QuarterLineHigh <= ma.mh.wyy1 And QuarterLineHigh < ma.mh.wyy2 Then
                                            ma.mh.JusikuKoyaMensekiTA1(tx + 2, 3) = ma.mh.JusikuKoyaMensekiTA1(tx + 2, 3) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx + 2) / 2.1) / 100) / 10000
                                        ElseIf QuarterLineHigh > ma.mh.wyy1 And QuarterLineHigh < ma.mh.wyy2 Then
                                            ma.mh.JusikuKoyaMensekiTA1(tx + 2, 3) = ma.mh.JusikuKoyaMensekiTA1(tx + 2, 3) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - QuarterLineHigh) * (ma.mh.MaxKoyaTakasa(tx + 2) / 2.1) / 100) / 10000
                                        End If
                                    End If
                                End If
                            End If
                        ElseIf tx = 2 Then
                            'TA2 y ********************************************************
                            If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 0) = 10 And ma.mh.CadData(i, 11) = 0 And ma.mh.CadData(i, 8) = tx + 1 Then
                                ' Floor 3 rows against floor 2's Y lines. They fill TA2 row 3,
                                ' columns 2 and 3.
                                k = k + 1
                                If k = 1 Then
                                    If ma.mh.CadData(i, 1) <= ma.mh.CadData(i, 3) Then
                                        ma.mh.wxx1 = ma.mh.CadData(i, 1)
                                        ma.mh.wxx2 = ma.mh.CadData(i, 3)
                                    Else
                                        ma.mh.wxx2 = ma.mh.CadData(i, 1)
                                        ma.mh.wxx1 = ma.mh.CadData(i, 3)
                                    End If
                                    If ma.mh.CadData(i, 2) <= ma.mh.CadData(i, 4) Then
                                        ma.mh.wyy1 = ma.mh.CadData(i, 2)
                                        ma.mh.wyy2 = ma.mh.CadData(i, 4)
                                    Else
                                        ma.mh.wyy2 = ma.mh.CadData(i, 2)
                                        ma.mh.wyy1 = ma.mh.CadData(i, 4)
                                    End If
                                ElseIf k = 2 Or k = 3 Or k = 4 Then
                                    If ma.mh.CadData(i, 1) <= ma.mh.CadData(i, 3) Then
                                        If ma.mh.wxx1 > ma.mh.CadData(i, 1) Then
                                            ma.mh.wxx1 = ma.mh.CadData(i, 1)
                                        End If
                                        If ma.mh.wxx2 < ma.mh.CadData(i, 3) Then
                                            ma.mh.wxx2 = ma.mh.CadData(i, 3)
                                        End If
                                    Else
                                        If ma.mh.wxx1 > ma.mh.CadData(i, 3) Then
                                            ma.mh.wxx1 = ma.mh.CadData(i, 3)
                                        End If
                                        If ma.mh.wxx2 < ma.mh.CadData(i, 1) Then
                                            ma.mh.wxx2 = ma.mh.CadData(i, 1)
                                        End If
                                    End If
                                    If ma.mh.CadData(i, 2) <= ma.mh.CadData(i, 4) Then
                                        If ma.mh.wyy1 > ma.mh.CadData(i, 2) Then
                                            ma.mh.wyy1 = ma.mh.CadData(i, 2)
                                        End If
                                        If ma.mh.wyy2 < ma.mh.CadData(i, 4) Then
                                            ma.mh.wyy2 = ma.mh.CadData(i, 4)
                                        End If
                                    Else
                                        If ma.mh.wyy1 > ma.mh.CadData(i, 4) Then
                                            ma.mh.wyy1 = ma.mh.CadData(i, 4)
                                        End If
                                        If ma.mh.wyy2 < ma.mh.CadData(i, 2) Then
                                            ma.mh.wyy2 = ma.mh.CadData(i, 2)
                                        End If
                                    End If
                                    If k = 4 Then
                                        If ma.mh.CadData(i, 15) = 1 Then
                                            GoTo nextstep4
                                        End If
                                        If QuarterLineLow <= ma.mh.wyy1 And QuarterLineLow <= ma.mh.wyy2 And QuarterLineHigh >= ma.mh.wyy1 And QuarterLineHigh >= ma.mh.wyy2 Then
                                            Exit For
                                        End If
                                        If QuarterLineLow > ma.mh.wyy1 And QuarterLineLow >= ma.mh.wyy2 Then
                                            ' TA2 row 3, column 2, with the same formula and the
                                            ' height of floor 3.
                                            ma.mh.JusikuKoyaMensekiTA2(tx + 1, 2) = ma.mh.JusikuKoyaMensekiTA2(tx + 1, 2) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx + 1) / 2.1) / 100) / 10000
                                        ElseIf QuarterLineLow > ma.mh.wyy1 And QuarterLineLow < ma.mh.wyy2 Then
                                            ma.mh.JusikuKoyaMensekiTA2(tx + 1, 2) = ma.mh.JusikuKoyaMensekiTA2(tx + 1, 2) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(QuarterLineLow - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx + 1) / 2.1) / 100) / 10000
                                        End If
                                        If QuarterLineHigh <= ma.mh.wyy1 And QuarterLineHigh < ma.mh.wyy2 Then
                                            ma.mh.JusikuKoyaMensekiTA2(tx + 1, 3) = ma.mh.JusikuKoyaMensekiTA2(tx + 1, 3) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - ma.mh.wyy1) * (ma.mh.MaxKoyaTakasa(tx + 1) / 2.1) / 100) / 10000
                                        ElseIf QuarterLineHigh > ma.mh.wyy1 And QuarterLineHigh < ma.mh.wyy2 Then
                                            ma.mh.JusikuKoyaMensekiTA2(tx + 1, 3) = ma.mh.JusikuKoyaMensekiTA2(tx + 1, 3) + Fix(Math.Abs(ma.mh.wxx2 - ma.mh.wxx1) * Math.Abs(ma.mh.wyy2 - QuarterLineHigh) * (ma.mh.MaxKoyaTakasa(tx + 1) / 2.1) / 100) / 10000
                                        End If
                                    End If
                                End If
                            End If
                        End If
' Target of the three column-15 skips in this pass. It continues with the next row.
nextstep4:
                    Next i
                Next j
            End If
        Next tx
        ' End y *******************************************
        Call CalcJusikuKoyaMensekiTA()
        ' This step rounds every entry up to hundredths, but with a small allowance. Example:
        ' 1.1041 becomes 110.41 + 0.9 = 111.31, which gives 1.11. By contrast, 1.1009 becomes
        ' 110.99, which gives 1.10, so an excess smaller than 0.001 is dropped instead of rounded
        ' up. Zero stays zero, because Fix(0.9) = 0. The call to CalcJusikuKoyaMensekiTA comes before this step, while
        ' the totals still carry four decimals.
        For j = 0 To 3
            ' Here j is the row and i the column, the reverse of the names in the passes above.
            ' Every one of the 16 cells of each table is rounded.
            For i = 0 To 3
                ' The same rounding is applied to all three tables, so TA1 and TA2 reach the
                ' caller in hundredths like JusikuKoyaMenseki.
                ma.mh.JusikuKoyaMenseki(j, i) = Fix(ma.mh.JusikuKoyaMenseki(j, i) * 100 + 0.9) / 100
                ma.mh.JusikuKoyaMensekiTA1(j, i) = Fix(ma.mh.JusikuKoyaMensekiTA1(j, i) * 100 + 0.9) / 100
                ma.mh.JusikuKoyaMensekiTA2(j, i) = Fix(ma.mh.JusikuKoyaMensekiTA2(j, i) * 100 + 0.9) / 100
            Next i
        Next j
    End Sub

    ''' <summary>
    ''' Adds the free-shape attic blocks to the quarter-zone totals that CalcJusikuKoyaMenseki fills. CalcJusikuKoyaMenseki takes only the
    ''' blocks with column 11 = 0 and reads each as its bounding box; these are the kind-10 blocks with
    ''' column 11 not 0, whose four corners are drawn in row order. Floors, quarter lines, tables,
    ''' columns, heights and the Fix to four decimals per block are those of CalcJusikuKoyaMenseki: each floor's blocks
    ''' against its own lines go to JusikuKoyaMenseki, floor 2 and 3 blocks against floor 1's lines
    ''' to TA1, floor 3 blocks against floor 2's lines to TA2. A block is cut as the two triangles of
    ''' corners 0-1-2 and 0-2-3; FindQuarterLineCrossings gives a triangle's crossings with the quarter line that ipl
    ''' names (1 x = QuarterLineLow, 2 x = QuarterLineHigh, 3 y = QuarterLineLow, 4 y = QuarterLineHigh).
    ''' </summary>
    Private Sub CalcJusikuKoyaMensekiTA()
        Dim tx As Integer
        ' Floor 3 is also a base floor here, but only for its own blocks in JusikuKoyaMenseki row
        ' 3, since no floor sits above it.
        For tx = 1 To 3
            ' X pass: columns 0 (below QuarterLineLow) and 1 (above QuarterLineHigh).
            If ma.mh.MaxWidthX1(tx) <> ma.mh.MaxWidthX2(tx) Then
                ' The quarter-line formula is the same as in CalcJusikuKoyaMenseki. The lines must
                ' be set before the Add calls, because TriangleAreaBeyondQuarter reads them from
                ' the fields.
                If ma.mh.MaxWidthX1(tx) < ma.mh.MaxWidthX2(tx) Then
                    QuarterLineLow = (ma.mh.MaxWidthX2(tx) - ma.mh.MaxWidthX1(tx)) / 4 + ma.mh.MaxWidthX1(tx)
                    QuarterLineHigh = ma.mh.MaxWidthX2(tx) - (ma.mh.MaxWidthX2(tx) - ma.mh.MaxWidthX1(tx)) / 4
                Else
                    QuarterLineLow = (ma.mh.MaxWidthX1(tx) - ma.mh.MaxWidthX2(tx)) / 4 + ma.mh.MaxWidthX2(tx)
                    QuarterLineHigh = ma.mh.MaxWidthX1(tx) - (ma.mh.MaxWidthX1(tx) - ma.mh.MaxWidthX2(tx)) / 4
                End If
                ' pl = 1 selects the X lines, and c = 0 sends the low part to column 0 and the
                ' high part to column 1.
                AddKoyaQuarterAreaOfFloor(tx, ma.mh.JusikuKoyaMenseki, 1, 0)
                If tx = 1 Then
                    ' Floors 2 and 3 are added against floor 1's X lines, which are still in
                    ' QuarterLineLow and QuarterLineHigh from just above.
                    AddKoyaQuarterAreaOfFloor(2, ma.mh.JusikuKoyaMensekiTA1, 1, 0)
                    AddKoyaQuarterAreaOfFloor(3, ma.mh.JusikuKoyaMensekiTA1, 1, 0)
                ElseIf tx = 2 Then
                    ' Floor 3 is added against floor 2's X lines into TA2 row 3.
                    AddKoyaQuarterAreaOfFloor(3, ma.mh.JusikuKoyaMensekiTA2, 1, 0)
                End If
            End If
            ' Y pass: columns 2 (below QuarterLineLow) and 3 (above QuarterLineHigh).
            If ma.mh.MaxWidthY1(tx) <> ma.mh.MaxWidthY2(tx) Then
                ' Recomputing the lines from the Y extents overwrites the X lines. This is safe
                ' because every X call for this floor has already run.
                If ma.mh.MaxWidthY1(tx) < ma.mh.MaxWidthY2(tx) Then
                    QuarterLineLow = (ma.mh.MaxWidthY2(tx) - ma.mh.MaxWidthY1(tx)) / 4 + ma.mh.MaxWidthY1(tx)
                    QuarterLineHigh = ma.mh.MaxWidthY2(tx) - (ma.mh.MaxWidthY2(tx) - ma.mh.MaxWidthY1(tx)) / 4
                Else
                    QuarterLineLow = (ma.mh.MaxWidthY1(tx) - ma.mh.MaxWidthY2(tx)) / 4 + ma.mh.MaxWidthY2(tx)
                    QuarterLineHigh = ma.mh.MaxWidthY1(tx) - (ma.mh.MaxWidthY1(tx) - ma.mh.MaxWidthY2(tx)) / 4
                End If
                ' pl = 3 selects the Y lines, and c = 2 sends the low part to column 2 and the
                ' high part to column 3.
                AddKoyaQuarterAreaOfFloor(tx, ma.mh.JusikuKoyaMenseki, 3, 2)
                If tx = 1 Then
                    ' Floors 2 and 3 are added against floor 1's Y lines into TA1 rows 2 and 3.
                    AddKoyaQuarterAreaOfFloor(2, ma.mh.JusikuKoyaMensekiTA1, 3, 2)
                    AddKoyaQuarterAreaOfFloor(3, ma.mh.JusikuKoyaMensekiTA1, 3, 2)
                ElseIf tx = 2 Then
                    ' Floor 3 is added against floor 2's Y lines into TA2 row 3.
                    AddKoyaQuarterAreaOfFloor(3, ma.mh.JusikuKoyaMensekiTA2, 3, 2)
                End If
            End If
        Next tx
    End Sub

    ''' <summary>
    ''' For each group of floor fl, the first four kind-10 rows with column 11 not 0 are the corners;
    ''' as in CalcJusikuKoyaMenseki, a group with fewer rows adds nothing and column 15 = 1 on the fourth row skips it.
    ''' The part below QuarterLineLow (ipl = pl) goes to column c, the part above QuarterLineHigh (ipl = pl + 1) to c + 1.
    ''' </summary>
    Private Sub AddKoyaQuarterAreaOfFloor(ByVal fl As Integer, ByVal tbl(,) As Object, ByVal pl As Integer, ByVal c As Integer)
        ' k counts the corners gathered for the current group and also serves as the next slot in
        ' kx and ky.
        Dim i, j, k As Integer
        ' kx and ky hold four corners, slots 0 to 3. Only the first endpoint of each row, columns
        ' 1 and 2, is taken as a corner.
        Dim kx(3), ky(3) As Double
        ' Each group is scanned on its own. k is reset so that its corners fill the slots from 0.
        For j = 1 To ma.mh.Kaku4Count
            k = 0
            For i = 1 To ma.mh.LineCount
                ' This differs from the rectangle passes only in column 11, which must be nonzero.
                ' A row of another floor or another group is passed over without touching k.
                If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 0) = 10 And ma.mh.CadData(i, 11) <> 0 And ma.mh.CadData(i, 8) = fl Then
                    ' The corner is stored at slot k before k is raised, so the first matching row
                    ' is corner 0 and the fourth is corner 3.
                    kx(k) = ma.mh.CadData(i, 1)
                    ky(k) = ma.mh.CadData(i, 2)
                    k = k + 1
                    ' The scan for a group stops on its fourth corner whether or not the group is
                    ' measured, so rows after it are never read. A group with fewer than four rows
                    ' adds nothing.
                    If k = 4 Then
                        If ma.mh.CadData(i, 15) <> 1 Then
                            ' Both calls measure the same four corners, once beyond the low line
                            ' and once beyond the high line, and use the same scaling and
                            ' four-decimal Fix as the rectangle sums. Example: corners (0,0),
                            ' (1820,0), (1820,910), (0,910) with an X low line of 1820 and height
                            ' 2.1 add 1.6562 to column c.
                            tbl(fl, c) = tbl(fl, c) + Fix(KoyaBlockAreaBeyondQuarter(kx, ky, pl) * (ma.mh.MaxKoyaTakasa(fl) / 2.1) / 100) / 10000
                            tbl(fl, c + 1) = tbl(fl, c + 1) + Fix(KoyaBlockAreaBeyondQuarter(kx, ky, pl + 1) * (ma.mh.MaxKoyaTakasa(fl) / 2.1) / 100) / 10000
                        End If
                        ' Exit For leaves the row loop only, so the next group starts at once.
                        Exit For
                    End If
                End If
            Next i
        Next j
    End Sub

    ''' <summary>
    ''' Area of the block with corners kx, ky that lies beyond the quarter line ipl = pl: below the
    ''' line for 1 and 3, above it for 2 and 4.
    ''' </summary>
    Private Function KoyaBlockAreaBeyondQuarter(ByVal kx() As Double, ByVal ky() As Double, ByVal pl As Integer) As Double
        ' ipl is a form field read by TriangleAreaBeyondQuarter and FindQuarterLineCrossings, so
        ' it is set here before either runs. Splitting along the diagonal from corner 0 to corner
        ' 2 covers a convex block whose corners run in order around its outline.
        ipl = pl
        ' Example: for the rectangle (0,0), (1820,0), (1820,910), (0,910), the triangles 0-1-2 and
        ' 0-2-3 each measure 828,100 and sum to 1,656,200.
        Return TriangleAreaBeyondQuarter(kx(0), ky(0), kx(1), ky(1), kx(2), ky(2)) + TriangleAreaBeyondQuarter(kx(0), ky(0), kx(2), ky(2), kx(3), ky(3))
    End Function

    ''' <summary>
    ''' Area of one triangle beyond the line ipl. A triangle wholly beyond it counts whole, one wholly
    ''' short of it (a corner on the line counts as short) counts nothing. A cut triangle is handed
    ''' to FindQuarterLineCrossings in ios/iot, closed by repeating its first corner in slot 3 and starting at a corner
    ''' that lies on the line if it has one, so the two crossings in ioq/ior are distinct. With one
    ''' corner beyond, the part is that corner with the two crossings; with two, the whole less the
    ''' third corner's part.
    ''' </summary>
    Private Function TriangleAreaBeyondQuarter(ByVal ax As Double, ByVal ay As Double, ByVal bx As Double, ByVal by As Double, ByVal cx As Double, ByVal cy As Double) As Double
        ' Indexed copies of the corners let the loops below pick a corner by its number and rotate
        ' the order.
        Dim px() As Double = {ax, bx, cx}
        Dim py() As Double = {ay, by, cy}
        Dim d(2) As Double
        Dim n, nIn, nOut, nOn, s As Integer
        Dim v As Double
        ' v is the line's position: QuarterLineLow for 1 and 3, QuarterLineHigh for 2 and 4.
        If ipl = 1 Or ipl = 3 Then v = QuarterLineLow Else v = QuarterLineHigh
        ' nOn = -1 means no corner lies on the line. If several do, the last one is kept.
        nIn = 0 : nOut = 0 : nOn = -1
        For n = 0 To 2
            ' d is the signed distance from the line along X for 1 and 2 and along Y for 3 and 4.
            ' After the sign flip, a positive d always means beyond the line.
            If ipl = 1 Or ipl = 2 Then d(n) = px(n) - v Else d(n) = py(n) - v
            ' Below the line for 1 and 3, above it for 2 and 4.
            If ipl = 1 Or ipl = 3 Then d(n) = -d(n)
            ' Exact comparison with zero: a corner counts as on the line only when its coordinate
            ' equals v exactly.
            If d(n) > 0 Then
                nIn = nIn + 1
            ElseIf d(n) < 0 Then
                nOut = nOut + 1
            Else
                nOn = n
            End If
        Next n
        ' A triangle with no corner beyond the line adds nothing, even if it touches the line.
        If nIn = 0 Then Return 0
        ' A triangle with no corner short of the line counts whole, which includes one with one or
        ' two corners on it. Example: with v = 1820 and ipl = 1, corners at x = 0, 0 and 1820 give
        ' d = 1820, 1820 and 0.
        If nOut = 0 Then Return TriangleMenseki(ax, ay, bx, by, cx, cy)
        ' Starting at the on-line corner puts it first in ios and iot. Without one, the order
        ' starts at corner a.
        If nOn < 0 Then s = 0 Else s = nOn
        For n = 0 To 2
            ' The corners keep their cyclic order. Example: s = 2 gives the order c, a, b.
            ios(n) = px((s + n) Mod 3)
            iot(n) = py((s + n) Mod 3)
        Next n
        ios(3) = ios(0)
        iot(3) = iot(0)
        ' Must follow the filling of ios and iot and the setting of ipl, QuarterLineLow and
        ' QuarterLineHigh, because the crossings are read back from ioq and ior just below.
        FindQuarterLineCrossings()
        For n = 0 To 2
            ' With one corner beyond, that corner and the two crossings bound the piece. Example:
            ' corners (0,0), (3640,0), (0,1820) with ipl = 2 and QuarterLineHigh = 1820 leave only
            ' (3640,0) beyond. The crossings are (1820,0) and (1820,910), so the piece is 828,100.
            If nIn = 1 And d(n) > 0 Then
                Return TriangleMenseki(px(n), py(n), ioq(0), ior(0), ioq(1), ior(1))
            ElseIf nIn = 2 And d(n) < 0 Then
                ' With two corners beyond, the short corner's triangle is subtracted from the
                ' whole. Example: the same triangle with ipl = 1 and QuarterLineLow = 1820 gives
                ' 3,312,400 − 828,100 = 2,484,300.
                Return TriangleMenseki(ax, ay, bx, by, cx, cy) - TriangleMenseki(px(n), py(n), ioq(0), ior(0), ioq(1), ior(1))
            End If
        Next n
        Return 0
    End Function

    ''' <summary>
    ''' Area of the triangle with the given corners.
    ''' </summary>
    Private Function TriangleMenseki(ByVal ax As Double, ByVal ay As Double, ByVal bx As Double, ByVal by As Double, ByVal cx As Double, ByVal cy As Double) As Double
        ' This is half the absolute cross product of the edges a→b and a→c, so the corner order
        ' and its direction do not matter. Example: (0,0), (1820,0), (0,910) give 1820 × 910 / 2 =
        ' 828,100.
        Return Math.Abs((bx - ax) * (cy - ay) - (cx - ax) * (by - ay)) / 2
    End Function

End Class
