Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.Win32
Imports KabeChk6.ma
Partial Public Class insatu
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills mh.KenkokuSetugo1 (segments with side value 1 in CadData column 8) and
    ''' mh.KenkokuSetugo2 (side value 2). Each has one row per grid crossing listed in ListBox2,
    ''' starting at row 1. This method never clears either table: any cell that no branch writes
    ''' keeps whatever it held before the call.
    ''' </summary>
    Private Sub FillKenkokuSetugoYLine()
        ' Loop roles: j walks SinData rows looking for axis lines, i walks ListBox2 crossings, ii
        ' walks CadData segments, and k walks SinData again for the type 2 grid line at the
        ' crossing. j and k both index SinData, but the inner k scan never changes j, so the outer
        ' axis loop is not disturbed.
        Dim i, ii, j, k As Integer
        ' kl is reused by two different inner scans: the reinforcement search in the type 4
        ' branches and the covering-wall search in the type 41 branches. Each For resets it, so
        ' this initial 0 has no effect on any result.
        Dim kl As Integer = 0
        ' KabeOK decides, for one type 4 wall at one crossing, whether width, opening and
        ' reinforcement cells are written. Only the four type 4 branches set or read it. The type
        ' 41 and type 6 branches ignore it.
        Dim KabeOK As Boolean
        ' KabeAri records whether a type 41 segment is covered by a type 4 wall on the same side
        ' with matching endpoints. Each type 41 branch sets it to False before its scan, so a
        ' value left by an earlier segment never leaks into the next one.
        Dim KabeAri As Boolean

        ' Declared as Object, so the loop bound KazuLine - 1 is resolved at run time.
        Dim KazuLine As Object

        ' Caps processing at 50 crossings. This cap must stay equal to the one on
        ' KenkokuSetugoCount at the end, or rows past 50 would be counted but never filled. With
        ' an empty list no rows are written and the count becomes 0.
        If ListBox2.Items.Count > 50 Then
            ' With 64 items, for example, only indices 0 to 49 are read and rows 1 to 50 are
            ' filled. Items 50 to 63 are never looked at by this method.
            KazuLine = 50
        Else
            ' For 3 items the crossing loop runs i = 0, 1, 2 and fills rows 1 to 3. For 0 items
            ' the bound is -1, so the crossing loop body never runs for any axis line.
            KazuLine = ListBox2.Items.Count
        End If

        ' SinData rows are 1-based here, like CadData rows and the result table rows. With
        ' SinCount = 0 the loop is skipped entirely and only the count at the end is set. Each
        ' qualifying axis line repeats the full crossing-by-segment scan, so the work grows with
        ' axes times crossings times segments, plus an inner SinData or CadData scan for each
        ' matching segment.
        For j = 1 To mh.SinCount
            ' The JikuHyoji test does not depend on j, so when it is not 2 nothing is written. The
            ' count at the end is still set from ListBox2. "And" evaluates all three terms. Every
            ' type 1 axis line whose column 9 equals XTori is processed, and a later one
            ' overwrites rows written by an earlier one.
            If mh.JikuHyoji = 2 And mh.SinData(j, 0) = 1 And mh.SinData(j, 9) = mh.XTori Then
                ' Row i + 1 of each table corresponds to ListBox2 item i.
                For i = 0 To KazuLine - 1
                    ' Every drawing segment is tested against every crossing. When several
                    ' segments match the same crossing and side, the last one in CadData
                    ' overwrites earlier cells.
                    For ii = 1 To mh.LineCount
                        ' Only segment types 4, 41 and 6 are considered. Any other type is
                        ' skipped.
                        If mh.CadData(ii, 0) = 4 Or mh.CadData(ii, 0) = 41 Or mh.CadData(ii, 0) = 6 Then
                            ' Column 8 chooses the table: 1 goes to KenkokuSetugo1, 2 to
                            ' KenkokuSetugo2, and any other value is ignored.
                            If mh.CadData(ii, 8) = 1 Then
                                ' Type 4 wall whose start point lies on the crossing. Both x ends
                                ' must be within SakuzuGosa of the axis line, so it runs along the
                                ' axis, and its start y must be at the crossing. This side fills
                                ' columns 2, 3, 27 and 29. The matching end-point branch fills 4,
                                ' 5, 28 and 30. Bounds are inclusive: with SakuzuGosa = 5, an x of
                                ' 995 through 1005 matches an axis at 1000.
                                If mh.CadData(ii, 0) = 4 And _
                                    mh.CadData(ii, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                    mh.CadData(ii, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                    mh.CadData(ii, 3) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                    mh.CadData(ii, 3) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                    mh.CadData(ii, 2) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                    mh.CadData(ii, 2) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then


                                    ' Looks up the crossing grid line (SinData type 2) at this
                                    ' position. If several match within SakuzuGosa, the last one
                                    ' in SinData wins. If none match, columns 0 and 20 keep their
                                    ' previous contents.
                                    For k = 1 To mh.SinCount
                                        ' The grid line match compares column 2 of each type 2
                                        ' SinData row with the crossing position, while the axis
                                        ' line was matched on column 1 against the segment x
                                        ' values. For a list text of "512000" the position is
                                        ' 1200, and with SakuzuGosa = 5 any type 2 line whose
                                        ' column 2 lies in 1195 through 1205 qualifies.
                                        If mh.SinData(k, 0) = 2 And _
                                            mh.SinData(k, 2) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                            mh.SinData(k, 2) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then
                                            ' Column 0 receives column 9 of the matched grid line.
                                            ' The axis line itself was chosen by its own column 9
                                            ' being equal to XTori, so both selections read the
                                            ' same SinData field.
                                            mh.KenkokuSetugo1(i + 1, 0) = mh.SinData(k, 9)
                                            ' Column 20 carries column 18 of that same grid line.
                                            ' Columns 0 and 20 are always written together inside
                                            ' the same If, so after the scan both come from the
                                            ' same SinData row, the last one that matched.
                                            mh.KenkokuSetugo1(i + 1, 20) = mh.SinData(k, 18)
                                        End If
                                    Next k
                                    ' Crossing position decoded from the list text: (value -
                                    ' 500000) / 10. For example, "523000" gives 2300. Val returns
                                    ' 0 for text that does not start with a number, which gives
                                    ' -50000.
                                    mh.KenkokuSetugo1(i + 1, 1) = (Val(ListBox2.Items(i).ToString) - 500000) / 10

                                    ' Straight-line length of the segment, truncated toward zero
                                    ' by Fix. For example, (0,0) to (0,910.7) gives 910. Every
                                    ' length limit below compares against this truncated value.
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(ii, 3) - mh.CadData(ii, 1)) ^ 2 + (mh.CadData(ii, 4) - mh.CadData(ii, 2)) ^ 2))
                                    ' KabeOK must be reset for each segment, because the tests
                                    ' below only ever clear it.
                                    KabeOK = True
                                    ' The empty branch is deliberate. When Miman900Chk is on, a
                                    ' segment of length 599 or more passes without the
                                    ' connected-wall check. Without the flag, only lengths of 899
                                    ' or more pass unchecked. Shorter segments go through the
                                    ' ElseIf below.
                                    If mh.Miman900Chk = True AndAlso mh.SumSyahen >= 599 Then

                                    ElseIf mh.SumSyahen < 899 Then
                                        ' A short segment is kept only when DFRenkabe is on and
                                        ' the connected-wall check reports mh.Renkabe = True. When
                                        ' DFRenkabe is off, a short segment is always rejected.
                                        If mh.DFRenkabe = True Then
                                            ' The seven RenkabeDATAChk slots must be filled before
                                            ' RenkabeChk runs, because the result is read from
                                            ' mh.Renkabe immediately after the call. Slot order:
                                            ' type, x1, y1, x2, y2, side (column 8), column 12.
                                            mh.RenkabeDATAChk(0) = mh.CadData(ii, 0)
                                            ' Slot 0 is always 4 here, since only the type 4
                                            ' branches fill these slots and call RenkabeChk.
                                            mh.RenkabeDATAChk(1) = mh.CadData(ii, 1)
                                            ' Slots 1 to 4 pass the segment's whole set of
                                            ' endpoints, not the crossing position, so RenkabeChk
                                            ' sees the entire wall rather than only the end that
                                            ' touches this crossing.
                                            mh.RenkabeDATAChk(2) = mh.CadData(ii, 2)
                                            mh.RenkabeDATAChk(3) = mh.CadData(ii, 3)
                                            mh.RenkabeDATAChk(4) = mh.CadData(ii, 4)
                                            ' Slot 5 is the side value, which in this block is
                                            ' always 1 because the enclosing branch tested column
                                            ' 8 = 1.
                                            mh.RenkabeDATAChk(5) = mh.CadData(ii, 8)
                                            ' Column 12 is read nowhere in this method except in
                                            ' these RenkabeDATAChk slots.
                                            mh.RenkabeDATAChk(6) = mh.CadData(ii, 12)
                                            ' RenkabeChk reads the slots filled just above.
                                            mh.RenkabeChk()
                                            ' Only a False result rejects the wall. A True result
                                            ' leaves KabeOK at True and the wall gets its full set
                                            ' of width, opening and reinforcement cells.
                                            If mh.Renkabe = False Then
                                                ' A rejected wall still falls through to the key,
                                                ' position and column 15 writes below, so a rejected
                                                ' short wall marks the row as touched without giving
                                                ' it a width.
                                                KabeOK = False
                                            End If
                                        Else
                                            ' With DFRenkabe off, no connected-wall check is made
                                            ' for short segments.
                                            KabeOK = False
                                        End If
                                    End If
                                    ' When KabeOK is False, only the crossing key, position and
                                    ' column 15 get written for this segment. Width, opening and
                                    ' reinforcement cells keep earlier values.
                                    If KabeOK = True Then
                                        ' Width is the larger of column 13 and one other column.
                                        ' Column 6 is used when Val(column 5) is over 3.2,
                                        ' otherwise column 9. A tie keeps column 6 or column 9.
                                        ' Example: column 5 = 4, column 6 = 2.5, column 13 = 1.0
                                        ' gives 2.5. Column 5 = 3, column 9 = 1.0, column 13 = 1.5
                                        ' gives 1.5. The comparison uses Val, but the raw cell is
                                        ' what gets stored.
                                        If Val(mh.CadData(ii, 5)) > 3.2 Then
                                            ' Val parses only the leading numeric text of each
                                            ' cell, so a cell like "2.5x" compares as 2.5. With
                                            ' column 5 = 4, column 6 = 1.2 and column 13 = 2.0,
                                            ' column 13 wins and 2.0 is stored, even though the
                                            ' column 5 test pointed at column 6.
                                            If Val(mh.CadData(ii, 13)) > Val(mh.CadData(ii, 6)) Then
                                                mh.KenkokuSetugo1(i + 1, 2) = mh.CadData(ii, 13)
                                            Else
                                                mh.KenkokuSetugo1(i + 1, 2) = mh.CadData(ii, 6)
                                            End If
                                        Else
                                            ' A column 5 of exactly 3.2 lands here, because the
                                            ' test above is strict, so column 9 becomes the
                                            ' comparison partner for column 13.
                                            If Val(mh.CadData(ii, 13)) > Val(mh.CadData(ii, 9)) Then
                                                mh.KenkokuSetugo1(i + 1, 2) = mh.CadData(ii, 13)
                                            Else
                                                mh.KenkokuSetugo1(i + 1, 2) = mh.CadData(ii, 9)
                                            End If
                                        End If
                                        ' Column 9 is recorded on its own, whatever the comparison
                                        ' above picked.
                                        mh.KenkokuSetugo1(i + 1, 27) = mh.CadData(ii, 9)
                                        ' An opening value of exactly 30 has column 11 added to
                                        ' it. For example, 30 and 5 give 35. Any other value is
                                        ' stored unchanged.
                                        If mh.CadData(ii, 10) = 30 Then
                                            mh.KenkokuSetugo1(i + 1, 3) = mh.CadData(ii, 10) + mh.CadData(ii, 11)
                                        Else
                                            ' Any opening other than 30 is stored as it is,
                                            ' including 0. A wall with no opening therefore
                                            ' overwrites a nonzero opening that an earlier segment
                                            ' left in this row.
                                            mh.KenkokuSetugo1(i + 1, 3) = mh.CadData(ii, 10)
                                        End If
                                        ' A segment of length 899 passes KabeOK but is below this
                                        ' limit, so it gets width and opening values with no
                                        ' reinforcement lookup. Keep the two limits in mind
                                        ' together when changing either one.
                                        If mh.SumSyahen >= 900 Then
                                            ' The scan covers every CadData row, including the
                                            ' wall ii itself. The type 41 test below always
                                            ' excludes ii, because ii is type 4 in this branch.
                                            For kl = 1 To mh.LineCount
                                                ' Reinforcement search: type 41 segments on the same
                                                ' side with column 9 = 1 that share this wall's
                                                ' endpoints within SakuzuGosa. The match can be in
                                                ' the same direction or reversed, which is the
                                                ' ElseIf below. Only values with Val over 1.5 are
                                                ' stored. When several match, the last in CadData
                                                ' wins, stored as a number through Val.
                                                If mh.CadData(kl, 0) = 41 And mh.CadData(kl, 8) = mh.CadData(ii, 8) And mh.CadData(kl, 9) = 1 Then
                                                    ' Same direction: start matches start and end
                                                    ' matches end.
                                                    If mh.CadData(kl, 2) >= mh.CadData(ii, 2) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 2) <= mh.CadData(ii, 2) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 4) >= mh.CadData(ii, 4) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 4) <= mh.CadData(ii, 4) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 1) >= mh.CadData(ii, 1) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 1) <= mh.CadData(ii, 1) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 3) >= mh.CadData(ii, 3) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 3) <= mh.CadData(ii, 3) + mh.SakuzuGosa Then
                                                        ' Values of 1.5 or less leave column 29 unchanged.
                                                        If Val(mh.CadData(kl, 6)) > 1.5 Then
                                                            ' Column 29 is written only in this case and in the
                                                            ' reversed case below. With no qualifying type 41
                                                            ' segment at all, the cell keeps whatever it held
                                                            ' before the call.
                                                            mh.KenkokuSetugo1(i + 1, 29) = Val(mh.CadData(kl, 6))
                                                        End If
                                                    ElseIf mh.CadData(kl, 2) >= mh.CadData(ii, 4) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 2) <= mh.CadData(ii, 4) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 4) >= mh.CadData(ii, 2) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 4) <= mh.CadData(ii, 2) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 1) >= mh.CadData(ii, 3) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 1) <= mh.CadData(ii, 3) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 3) >= mh.CadData(ii, 1) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 3) <= mh.CadData(ii, 1) + mh.SakuzuGosa Then
                                                        ' Reversed example with SakuzuGosa = 5: a wall from
                                                        ' (1000, 0) to (1000, 1820) and a type 41 segment
                                                        ' from (1001, 1818) to (999, 2) fail the
                                                        ' same-direction test, because 1818 is not near 0.
                                                        ' They pass this test, because each end of the
                                                        ' segment lies within 5 of the opposite end of the
                                                        ' wall.
                                                        If Val(mh.CadData(kl, 6)) > 1.5 Then
                                                            mh.KenkokuSetugo1(i + 1, 29) = Val(mh.CadData(kl, 6))
                                                        End If
                                                    End If
                                                End If
                                            Next kl
                                        End If
                                    End If
                                    ' Set for every segment that reaches this point, including one
                                    ' rejected by KabeOK.
                                    mh.KenkokuSetugo1(i + 1, 15) = ml.lnv()
                                ElseIf mh.CadData(ii, 0) = 4 And _
                                    mh.CadData(ii, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                    mh.CadData(ii, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                    mh.CadData(ii, 3) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                    mh.CadData(ii, 3) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                    mh.CadData(ii, 4) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                    mh.CadData(ii, 4) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then

                                    ' Same as the start-point branch above, for a type 4 wall
                                    ' whose end point (column 4) is on the crossing. Results go to
                                    ' columns 4, 5, 28 and 30 instead of 2, 3, 27 and 29.
                                    For k = 1 To mh.SinCount
                                        ' A wall whose start lies on one crossing and whose end
                                        ' lies on another is handled once per crossing. The
                                        ' start-point branch fills the first crossing's row and
                                        ' this branch fills the second crossing's row. If both
                                        ' ends fall within SakuzuGosa of the same crossing, only
                                        ' the start-point branch above runs, because the ElseIf
                                        ' chain stops at the first match.
                                        If mh.SinData(k, 0) = 2 And _
                                            mh.SinData(k, 2) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                            mh.SinData(k, 2) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then
                                            ' The row depends on i alone, so walls that start and
                                            ' walls that end at this crossing share columns 0, 1,
                                            ' 15 and 20 of the same row. Whichever segment comes
                                            ' later in CadData writes them last.
                                            mh.KenkokuSetugo1(i + 1, 0) = mh.SinData(k, 9)
                                            mh.KenkokuSetugo1(i + 1, 20) = mh.SinData(k, 18)
                                        End If
                                    Next k
                                    ' The position written is the crossing's, not the wall's end
                                    ' coordinate. A wall ending at 1203 on a crossing at 1200
                                    ' still records 1200.
                                    mh.KenkokuSetugo1(i + 1, 1) = (Val(ListBox2.Items(i).ToString) - 500000) / 10

                                    ' Same truncated length and limits as the start-point branch.
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(ii, 3) - mh.CadData(ii, 1)) ^ 2 + (mh.CadData(ii, 4) - mh.CadData(ii, 2)) ^ 2))
                                    ' The reset is needed here too. This branch is reached without
                                    ' passing through the start-point code for the same ii and i,
                                    ' so KabeOK would otherwise hold the previous wall's result.
                                    KabeOK = True
                                    ' Example with Miman900Chk on: a wall of truncated length 700
                                    ' passes here, then gets width and opening below. Being under
                                    ' 900, it gets no column 30 lookup.
                                    If mh.Miman900Chk = True AndAlso mh.SumSyahen >= 599 Then

                                    ElseIf mh.SumSyahen < 899 Then
                                        ' With Miman900Chk off, a 700 wall comes here. It survives
                                        ' only if DFRenkabe is on and RenkabeChk leaves mh.Renkabe
                                        ' at True.
                                        If mh.DFRenkabe = True Then
                                            mh.RenkabeDATAChk(0) = mh.CadData(ii, 0)
                                            mh.RenkabeDATAChk(1) = mh.CadData(ii, 1)
                                            mh.RenkabeDATAChk(2) = mh.CadData(ii, 2)
                                            mh.RenkabeDATAChk(3) = mh.CadData(ii, 3)
                                            mh.RenkabeDATAChk(4) = mh.CadData(ii, 4)
                                            mh.RenkabeDATAChk(5) = mh.CadData(ii, 8)
                                            mh.RenkabeDATAChk(6) = mh.CadData(ii, 12)
                                            ' RenkabeChk receives the same whole-wall data as on
                                            ' the start side. Nothing in the slots tells it which
                                            ' end touches this crossing.
                                            mh.RenkabeChk()
                                            ' The result is read before the next segment refills
                                            ' the slots, so each call's answer applies only to
                                            ' this wall at this crossing.
                                            If mh.Renkabe = False Then
                                                KabeOK = False
                                            End If
                                        Else
                                            ' Lengths of 899 and up never reach this ElseIf body,
                                            ' so they are never rejected here, whatever DFRenkabe
                                            ' holds.
                                            KabeOK = False
                                        End If
                                    End If
                                    ' Everything inside this If writes only the end-side columns
                                    ' 4, 5, 28 and 30. The start-side columns 2, 3, 27 and 29 of
                                    ' the same row are untouched, so one row can hold values from
                                    ' two different walls, one ending and one starting at the
                                    ' crossing.
                                    If KabeOK = True Then
                                        If Val(mh.CadData(ii, 5)) > 3.2 Then
                                            If Val(mh.CadData(ii, 13)) > Val(mh.CadData(ii, 6)) Then
                                                mh.KenkokuSetugo1(i + 1, 4) = mh.CadData(ii, 13)
                                            Else
                                                mh.KenkokuSetugo1(i + 1, 4) = mh.CadData(ii, 6)
                                            End If
                                        Else
                                            If Val(mh.CadData(ii, 13)) > Val(mh.CadData(ii, 9)) Then
                                                mh.KenkokuSetugo1(i + 1, 4) = mh.CadData(ii, 13)
                                            Else
                                                mh.KenkokuSetugo1(i + 1, 4) = mh.CadData(ii, 9)
                                            End If
                                        End If
                                        ' Column 9 is kept for the end side, as column 27 is for
                                        ' the start side.
                                        mh.KenkokuSetugo1(i + 1, 28) = mh.CadData(ii, 9)
                                        ' Same opening rule as the start side. For example, 30 and
                                        ' 10 give 40 in column 5.
                                        If mh.CadData(ii, 10) = 30 Then
                                            mh.KenkokuSetugo1(i + 1, 5) = mh.CadData(ii, 10) + mh.CadData(ii, 11)
                                        Else
                                            mh.KenkokuSetugo1(i + 1, 5) = mh.CadData(ii, 10)
                                        End If
                                        ' End-side reinforcement goes to column 30 under the same
                                        ' matching rules as column 29.
                                        If mh.SumSyahen >= 900 Then
                                            ' The reinforcement match compares whole endpoints in
                                            ' both orders, not just the end on this crossing. One
                                            ' type 41 segment lying along a wall can therefore
                                            ' feed column 29 on the row of the wall's start
                                            ' crossing and column 30 on the row of its end
                                            ' crossing.
                                            For kl = 1 To mh.LineCount
                                                If mh.CadData(kl, 0) = 41 And mh.CadData(kl, 8) = mh.CadData(ii, 8) And mh.CadData(kl, 9) = 1 Then
                                                    If mh.CadData(kl, 2) >= mh.CadData(ii, 2) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 2) <= mh.CadData(ii, 2) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 4) >= mh.CadData(ii, 4) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 4) <= mh.CadData(ii, 4) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 1) >= mh.CadData(ii, 1) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 1) <= mh.CadData(ii, 1) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 3) >= mh.CadData(ii, 3) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 3) <= mh.CadData(ii, 3) + mh.SakuzuGosa Then
                                                        If Val(mh.CadData(kl, 6)) > 1.5 Then
                                                            mh.KenkokuSetugo1(i + 1, 30) = Val(mh.CadData(kl, 6))
                                                        End If
                                                    ElseIf mh.CadData(kl, 2) >= mh.CadData(ii, 4) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 2) <= mh.CadData(ii, 4) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 4) >= mh.CadData(ii, 2) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 4) <= mh.CadData(ii, 2) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 1) >= mh.CadData(ii, 3) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 1) <= mh.CadData(ii, 3) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 3) >= mh.CadData(ii, 1) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 3) <= mh.CadData(ii, 1) + mh.SakuzuGosa Then
                                                        If Val(mh.CadData(kl, 6)) > 1.5 Then
                                                            mh.KenkokuSetugo1(i + 1, 30) = Val(mh.CadData(kl, 6))
                                                        End If
                                                    End If
                                                End If
                                            Next kl
                                        End If
                                    End If
                                    ' Column 15 is overwritten by every segment that reaches any
                                    ' branch for this row, on either end. After the scan it holds
                                    ' whatever ml.lnv() returned at the last such write in CadData
                                    ' order.
                                    mh.KenkokuSetugo1(i + 1, 15) = ml.lnv()
                                ElseIf mh.CadData(ii, 0) = 41 And mh.CadData(ii, 11) = 1 And Val(mh.CadData(ii, 6)) > 1.5 And _
                                                mh.CadData(ii, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                                mh.CadData(ii, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                                mh.CadData(ii, 3) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                                mh.CadData(ii, 3) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                                mh.CadData(ii, 2) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                                mh.CadData(ii, 2) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then

                                    ' Type 41 segment whose start point is on this crossing.
                                    ' Column 11 must be 1 and Val(column 6) must be over 1.5. This
                                    ' branch does not run the KabeOK or connected-wall checks.
                                    KabeAri = False
                                    ' The duplicate check compares only type, side and endpoints.
                                    ' It does not test column 9 or column 11 on the type 4 wall.
                                    For kl = 1 To mh.LineCount
                                        ' Only type 4 rows on the same side as this segment can
                                        ' cover it. A type 4 wall on the other side with the same
                                        ' endpoints does not, so the type 41 segment is still
                                        ' recorded on its own side.
                                        If mh.CadData(kl, 0) = 4 And mh.CadData(kl, 8) = mh.CadData(ii, 8) Then
                                            If mh.CadData(kl, 2) >= mh.CadData(ii, 2) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 2) <= mh.CadData(ii, 2) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 4) >= mh.CadData(ii, 4) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 4) <= mh.CadData(ii, 4) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 1) >= mh.CadData(ii, 1) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 1) <= mh.CadData(ii, 1) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 3) >= mh.CadData(ii, 3) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 3) <= mh.CadData(ii, 3) + mh.SakuzuGosa Then
                                                ' The first covering wall found settles the
                                                ' question. Exit For leaves only the kl loop, and
                                                ' the KabeAri test below then decides whether the
                                                ' segment is skipped.
                                                KabeAri = True
                                                Exit For
                                            End If
                                            ' Reversed-order test, as in the reinforcement search.
                                            ' A wall drawn from the other end still counts as
                                            ' covering this segment.
                                            If mh.CadData(kl, 2) >= mh.CadData(ii, 4) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 2) <= mh.CadData(ii, 4) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 4) >= mh.CadData(ii, 2) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 4) <= mh.CadData(ii, 2) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 1) >= mh.CadData(ii, 3) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 1) <= mh.CadData(ii, 3) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 3) >= mh.CadData(ii, 1) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 3) <= mh.CadData(ii, 1) + mh.SakuzuGosa Then
                                                KabeAri = True
                                                Exit For
                                            End If
                                        End If
                                    Next kl
                                    ' When the segment is covered, it writes no cell of either
                                    ' table for crossing i, not even column 15.
                                    If KabeAri = True Then
                                        ' Continue For sits outside the kl loop, so it skips to
                                        ' the next ii. A type 41 segment that sits on the same
                                        ' side as a type 4 wall is ignored here, in either
                                        ' direction and within SakuzuGosa. The wall branch above
                                        ' already records that segment's value in column 29 or 30.
                                        Continue For
                                    End If

                                    ' Reached only by an uncovered type 41 segment. From here on,
                                    ' the row key and position are written whether or not the
                                    ' length rules below then set a width.
                                    For k = 1 To mh.SinCount
                                        If mh.SinData(k, 0) = 2 And _
                                            mh.SinData(k, 2) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                            mh.SinData(k, 2) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then
                                            mh.KenkokuSetugo1(i + 1, 0) = mh.SinData(k, 9)
                                            mh.KenkokuSetugo1(i + 1, 20) = mh.SinData(k, 18)
                                        End If
                                    Next k
                                    ' The position is written before the length test, so even a
                                    ' type 41 segment too short or too long for a width sets the
                                    ' row's position and column 16.
                                    mh.KenkokuSetugo1(i + 1, 1) = (Val(ListBox2.Items(i).ToString) - 500000) / 10
                                    ' Column 16 holds the axis coordinate. Only the type 41
                                    ' branches set it.
                                    mh.KenkokuSetugo1(i + 1, 16) = mh.SinData(j, 1)

                                    ' The length is taken only after the duplicate check, so a
                                    ' skipped segment leaves the previous SumSyahen in place.
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(ii, 3) - mh.CadData(ii, 1)) ^ 2 + (mh.CadData(ii, 4) - mh.CadData(ii, 2)) ^ 2))
                                    ' When column 9 = 1, any length of 900 or more sets the width.
                                    ' Otherwise the length must be 900 through 2000. Outside these
                                    ' ranges only the key and position are written. The opening is
                                    ' forced to 0 whenever a width is written.
                                    If mh.CadData(ii, 9) = 1 Then
                                        ' Length examples with column 9 = 1: 3640 qualifies, as
                                        ' does any longer segment. A length of 850 does not, so
                                        ' columns 2 and 3 stay as they were.
                                        If mh.SumSyahen >= 900 Then
                                            ' The width comes straight from column 6, with no
                                            ' comparison against column 13 or column 9 as in the
                                            ' type 4 rule, and column 27 is not written.
                                            mh.KenkokuSetugo1(i + 1, 2) = mh.CadData(ii, 6)
                                            ' The forced 0 replaces any opening that a type 4 wall
                                            ' earlier in CadData wrote to column 3 for this row. A
                                            ' type 4 wall later in CadData that starts on the same
                                            ' crossing would in turn overwrite this 0.
                                            mh.KenkokuSetugo1(i + 1, 3) = 0
                                        End If
                                    ElseIf mh.SumSyahen >= 900 And mh.SumSyahen <= 2000 Then
                                        ' Column 9 is not 1 and the length is between 900 and 2000
                                        ' inclusive. For example, 2000 qualifies and 2001 does
                                        ' not.
                                        mh.KenkokuSetugo1(i + 1, 2) = mh.CadData(ii, 6)
                                        mh.KenkokuSetugo1(i + 1, 3) = 0
                                    End If
                                    ' Column 15 is written even when the length rules above wrote
                                    ' no width, so a short type 41 segment still marks the row.
                                    mh.KenkokuSetugo1(i + 1, 15) = ml.lnv()
                                ElseIf mh.CadData(ii, 0) = 41 And mh.CadData(ii, 11) = 1 And Val(mh.CadData(ii, 6)) > 1.5 And _
                                                mh.CadData(ii, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                                mh.CadData(ii, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                                mh.CadData(ii, 3) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                                mh.CadData(ii, 3) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                                mh.CadData(ii, 4) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                                mh.CadData(ii, 4) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then

                                    ' Same as the start-point type 41 branch, for a segment whose
                                    ' end point is on the crossing. Results go to columns 4 and 5.
                                    KabeAri = False
                                    ' Same covering-wall scan as the start-side type 41 branch. It
                                    ' does not look at which end touches the crossing, only at
                                    ' whether a same-side wall shares both endpoints.
                                    For kl = 1 To mh.LineCount
                                        If mh.CadData(kl, 0) = 4 And mh.CadData(kl, 8) = mh.CadData(ii, 8) Then
                                            If mh.CadData(kl, 2) >= mh.CadData(ii, 2) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 2) <= mh.CadData(ii, 2) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 4) >= mh.CadData(ii, 4) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 4) <= mh.CadData(ii, 4) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 1) >= mh.CadData(ii, 1) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 1) <= mh.CadData(ii, 1) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 3) >= mh.CadData(ii, 3) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 3) <= mh.CadData(ii, 3) + mh.SakuzuGosa Then
                                                KabeAri = True
                                                Exit For
                                            End If
                                            If mh.CadData(kl, 2) >= mh.CadData(ii, 4) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 2) <= mh.CadData(ii, 4) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 4) >= mh.CadData(ii, 2) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 4) <= mh.CadData(ii, 2) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 1) >= mh.CadData(ii, 3) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 1) <= mh.CadData(ii, 3) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 3) >= mh.CadData(ii, 1) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 3) <= mh.CadData(ii, 1) + mh.SakuzuGosa Then
                                                KabeAri = True
                                                Exit For
                                            End If
                                        End If
                                    Next kl
                                    ' A covered segment skips to the next ii, as on the start
                                    ' side.
                                    If KabeAri = True Then
                                        Continue For
                                    End If

                                    For k = 1 To mh.SinCount
                                        If mh.SinData(k, 0) = 2 And _
                                            mh.SinData(k, 2) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                            mh.SinData(k, 2) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then
                                            mh.KenkokuSetugo1(i + 1, 0) = mh.SinData(k, 9)
                                            mh.KenkokuSetugo1(i + 1, 20) = mh.SinData(k, 18)
                                        End If
                                    Next k
                                    mh.KenkokuSetugo1(i + 1, 1) = (Val(ListBox2.Items(i).ToString) - 500000) / 10
                                    ' Column 16 gets the same axis coordinate whichever end of the
                                    ' segment touches the crossing. A later type 41 segment on
                                    ' this row overwrites it.
                                    mh.KenkokuSetugo1(i + 1, 16) = mh.SinData(j, 1)

                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(ii, 3) - mh.CadData(ii, 1)) ^ 2 + (mh.CadData(ii, 4) - mh.CadData(ii, 2)) ^ 2))
                                    ' Same length ranges as the start side. Only the target
                                    ' columns differ.
                                    If mh.CadData(ii, 9) = 1 Then
                                        ' Example with column 9 = 0: a 1820 segment fills columns
                                        ' 4 and 5, and a 2730 segment does not.
                                        If mh.SumSyahen >= 900 Then
                                            mh.KenkokuSetugo1(i + 1, 4) = mh.CadData(ii, 6)
                                            mh.KenkokuSetugo1(i + 1, 5) = 0
                                        End If
                                    ElseIf mh.SumSyahen >= 900 And mh.SumSyahen <= 2000 Then
                                        mh.KenkokuSetugo1(i + 1, 4) = mh.CadData(ii, 6)
                                        mh.KenkokuSetugo1(i + 1, 5) = 0
                                    End If
                                    mh.KenkokuSetugo1(i + 1, 15) = ml.lnv()
                                ElseIf mh.CadData(ii, 0) = 4 Or mh.CadData(ii, 0) = 41 Then
                                    ' Reached only by type 4 or 41 segments that no branch above
                                    ' took. These are segments that touch the crossing at one end
                                    ' but leave the axis, and type 41 segments that fail the
                                    ' column 11 or column 6 filters. VB binds And tighter than Or,
                                    ' so this reads as (start point on crossing) Or (end point on
                                    ' crossing). Only the crossing key, position and column 15 are
                                    ' written, so width and opening cells are left as they were.
                                    If mh.CadData(ii, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                        mh.CadData(ii, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                        mh.CadData(ii, 2) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                        mh.CadData(ii, 2) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Or _
                                        mh.CadData(ii, 3) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                        mh.CadData(ii, 3) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                        mh.CadData(ii, 4) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                        mh.CadData(ii, 4) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then
                                        ' Grid line lookup, where the last match wins as in the
                                        ' other branches.
                                        For k = 1 To mh.SinCount
                                            ' A segment handled here does not go through the
                                            ' covering-wall scan. A type 41 segment that failed
                                            ' the column 11 or column 6 filters therefore writes
                                            ' the key and column 15 even when a type 4 wall shares
                                            ' its endpoints.
                                            If mh.SinData(k, 0) = 2 And _
                                                mh.SinData(k, 2) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                                mh.SinData(k, 2) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then
                                                mh.KenkokuSetugo1(i + 1, 0) = mh.SinData(k, 9)
                                                mh.KenkokuSetugo1(i + 1, 20) = mh.SinData(k, 18)
                                            End If
                                        Next k
                                        ' The position again comes from the list text, not from
                                        ' whichever endpoint matched.
                                        mh.KenkokuSetugo1(i + 1, 1) = (Val(ListBox2.Items(i).ToString) - 500000) / 10
                                        ' Column 15 is set here even though no width or opening is
                                        ' recorded.
                                        mh.KenkokuSetugo1(i + 1, 15) = ml.lnv()
                                    End If
                                Else
                                    ' Type 6 items are matched on their start point (columns 1 and
                                    ' 2) only. A type 6 item ending on the crossing is not picked
                                    ' up.
                                    If mh.CadData(ii, 0) = 6 Then
                                        ' Only type 6 rows arrive at this Else, because the outer
                                        ' filter admits types 4, 41 and 6 and the ElseIf above
                                        ' takes 4 and 41, so the type test just above always holds
                                        ' here. Type 6 has no length, width or opening rule.
                                        If mh.CadData(ii, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                            mh.CadData(ii, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                            mh.CadData(ii, 2) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                            mh.CadData(ii, 2) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then
                                            ' Example with SakuzuGosa = 5, axis at 1000 and
                                            ' crossing at 1200: a start of (1004, 1196) matches,
                                            ' while (1006, 1200) does not, because its x is
                                            ' outside 995 through 1005.
                                            For k = 1 To mh.SinCount
                                                If mh.SinData(k, 0) = 2 And _
                                                    mh.SinData(k, 2) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                                    mh.SinData(k, 2) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then
                                                    mh.KenkokuSetugo1(i + 1, 0) = mh.SinData(k, 9)
                                                    mh.KenkokuSetugo1(i + 1, 20) = mh.SinData(k, 18)
                                                End If
                                            Next k
                                            mh.KenkokuSetugo1(i + 1, 1) = (Val(ListBox2.Items(i).ToString) - 500000) / 10
                                            ' Besides key and position, column 15 is the only cell
                                            ' a type 6 item sets. It overwrites any value a wall
                                            ' or type 41 segment left in this row.
                                            mh.KenkokuSetugo1(i + 1, 15) = ml.lnv()
                                        End If
                                    End If
                                End If
                            ElseIf mh.CadData(ii, 8) = 2 Then
                                ' The side 2 branches mirror the side 1 branches above, cell for
                                ' cell, but write to KenkokuSetugo2. A change to one side's rules
                                ' needs the same change on the other.
                                If mh.CadData(ii, 0) = 4 And _
                                    mh.CadData(ii, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                    mh.CadData(ii, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                    mh.CadData(ii, 3) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                    mh.CadData(ii, 3) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                    mh.CadData(ii, 2) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                    mh.CadData(ii, 2) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then

                                    ' Side 2 start-point wall. The lookup and every cell written
                                    ' below match the side 1 start-point branch, with
                                    ' KenkokuSetugo2 as the target, so the same row number i + 1
                                    ' describes the same crossing in both tables.
                                    For k = 1 To mh.SinCount
                                        If mh.SinData(k, 0) = 2 And _
                                            mh.SinData(k, 2) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                            mh.SinData(k, 2) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then
                                            mh.KenkokuSetugo2(i + 1, 0) = mh.SinData(k, 9)
                                            mh.KenkokuSetugo2(i + 1, 20) = mh.SinData(k, 18)
                                        End If
                                    Next k
                                    mh.KenkokuSetugo2(i + 1, 1) = (Val(ListBox2.Items(i).ToString) - 500000) / 10

                                    ' Same truncated length and limits as side 1.
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(ii, 3) - mh.CadData(ii, 1)) ^ 2 + (mh.CadData(ii, 4) - mh.CadData(ii, 2)) ^ 2))
                                    ' Reset for each wall, so that a rejection from a side 1 wall
                                    ' or an earlier side 2 wall does not carry over.
                                    KabeOK = True
                                    ' Same Miman900Chk pass rule as side 1.
                                    If mh.Miman900Chk = True AndAlso mh.SumSyahen >= 599 Then

                                    ElseIf mh.SumSyahen < 899 Then
                                        If mh.DFRenkabe = True Then
                                            mh.RenkabeDATAChk(0) = mh.CadData(ii, 0)
                                            mh.RenkabeDATAChk(1) = mh.CadData(ii, 1)
                                            mh.RenkabeDATAChk(2) = mh.CadData(ii, 2)
                                            mh.RenkabeDATAChk(3) = mh.CadData(ii, 3)
                                            mh.RenkabeDATAChk(4) = mh.CadData(ii, 4)
                                            ' Slot 5 is always 2 in this block. It is the only
                                            ' difference in slot contents compared with the side 1
                                            ' calls.
                                            mh.RenkabeDATAChk(5) = mh.CadData(ii, 8)
                                            mh.RenkabeDATAChk(6) = mh.CadData(ii, 12)
                                            mh.RenkabeChk()
                                            If mh.Renkabe = False Then
                                                KabeOK = False
                                            End If
                                        Else
                                            KabeOK = False
                                        End If
                                    End If
                                    If KabeOK = True Then
                                        ' Same width rule as side 1: the larger of column 13 and
                                        ' column 6 or column 9, chosen by Val(column 5) > 3.2.
                                        If Val(mh.CadData(ii, 5)) > 3.2 Then
                                            If Val(mh.CadData(ii, 13)) > Val(mh.CadData(ii, 6)) Then
                                                mh.KenkokuSetugo2(i + 1, 2) = mh.CadData(ii, 13)
                                            Else
                                                mh.KenkokuSetugo2(i + 1, 2) = mh.CadData(ii, 6)
                                            End If
                                        Else
                                            If Val(mh.CadData(ii, 13)) > Val(mh.CadData(ii, 9)) Then
                                                mh.KenkokuSetugo2(i + 1, 2) = mh.CadData(ii, 13)
                                            Else
                                                mh.KenkokuSetugo2(i + 1, 2) = mh.CadData(ii, 9)
                                            End If
                                        End If
                                        ' Column 27 of KenkokuSetugo2 gets column 9 as the raw
                                        ' cell, as on side 1.
                                        mh.KenkokuSetugo2(i + 1, 27) = mh.CadData(ii, 9)
                                        If mh.CadData(ii, 10) = 30 Then
                                            mh.KenkokuSetugo2(i + 1, 3) = mh.CadData(ii, 10) + mh.CadData(ii, 11)
                                        Else
                                            mh.KenkokuSetugo2(i + 1, 3) = mh.CadData(ii, 10)
                                        End If
                                        ' Same reinforcement search as side 1, limited to type 41
                                        ' segments with side value 2.
                                        If mh.SumSyahen >= 900 Then
                                            ' The type 41 filter requires column 8 to equal this
                                            ' wall's column 8, so a side 1 reinforcement segment
                                            ' never feeds KenkokuSetugo2, even with identical
                                            ' endpoints.
                                            For kl = 1 To mh.LineCount
                                                If mh.CadData(kl, 0) = 41 And mh.CadData(kl, 8) = mh.CadData(ii, 8) And mh.CadData(kl, 9) = 1 Then
                                                    If mh.CadData(kl, 2) >= mh.CadData(ii, 2) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 2) <= mh.CadData(ii, 2) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 4) >= mh.CadData(ii, 4) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 4) <= mh.CadData(ii, 4) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 1) >= mh.CadData(ii, 1) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 1) <= mh.CadData(ii, 1) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 3) >= mh.CadData(ii, 3) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 3) <= mh.CadData(ii, 3) + mh.SakuzuGosa Then
                                                        If Val(mh.CadData(kl, 6)) > 1.5 Then
                                                            mh.KenkokuSetugo2(i + 1, 29) = Val(mh.CadData(kl, 6))
                                                        End If
                                                    ElseIf mh.CadData(kl, 2) >= mh.CadData(ii, 4) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 2) <= mh.CadData(ii, 4) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 4) >= mh.CadData(ii, 2) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 4) <= mh.CadData(ii, 2) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 1) >= mh.CadData(ii, 3) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 1) <= mh.CadData(ii, 3) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 3) >= mh.CadData(ii, 1) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 3) <= mh.CadData(ii, 1) + mh.SakuzuGosa Then
                                                        If Val(mh.CadData(kl, 6)) > 1.5 Then
                                                            mh.KenkokuSetugo2(i + 1, 29) = Val(mh.CadData(kl, 6))
                                                        End If
                                                    End If
                                                End If
                                            Next kl
                                        End If
                                    End If
                                    mh.KenkokuSetugo2(i + 1, 15) = ml.lnv()
                                ElseIf mh.CadData(ii, 0) = 4 And _
                                    mh.CadData(ii, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                    mh.CadData(ii, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                    mh.CadData(ii, 3) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                    mh.CadData(ii, 3) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                    mh.CadData(ii, 4) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                    mh.CadData(ii, 4) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then

                                    ' Side 2 wall whose end point is on the crossing. It fills
                                    ' columns 4, 5, 28 and 30.
                                    For k = 1 To mh.SinCount
                                        ' Side 2 end-point wall. It follows the same order of
                                        ' steps as the side 1 end-point branch: grid lookup,
                                        ' position, length, KabeOK, then the end-side cells.
                                        If mh.SinData(k, 0) = 2 And _
                                            mh.SinData(k, 2) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                            mh.SinData(k, 2) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then
                                            mh.KenkokuSetugo2(i + 1, 0) = mh.SinData(k, 9)
                                            mh.KenkokuSetugo2(i + 1, 20) = mh.SinData(k, 18)
                                        End If
                                    Next k
                                    mh.KenkokuSetugo2(i + 1, 1) = (Val(ListBox2.Items(i).ToString) - 500000) / 10

                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(ii, 3) - mh.CadData(ii, 1)) ^ 2 + (mh.CadData(ii, 4) - mh.CadData(ii, 2)) ^ 2))
                                    KabeOK = True
                                    ' Example with Miman900Chk off and DFRenkabe off: a wall of
                                    ' length 898 is rejected and writes only key, position and
                                    ' column 15. A wall of 899 is accepted but gets no column 30
                                    ' lookup.
                                    If mh.Miman900Chk = True AndAlso mh.SumSyahen >= 599 Then

                                    ElseIf mh.SumSyahen < 899 Then
                                        If mh.DFRenkabe = True Then
                                            mh.RenkabeDATAChk(0) = mh.CadData(ii, 0)
                                            mh.RenkabeDATAChk(1) = mh.CadData(ii, 1)
                                            mh.RenkabeDATAChk(2) = mh.CadData(ii, 2)
                                            mh.RenkabeDATAChk(3) = mh.CadData(ii, 3)
                                            mh.RenkabeDATAChk(4) = mh.CadData(ii, 4)
                                            mh.RenkabeDATAChk(5) = mh.CadData(ii, 8)
                                            mh.RenkabeDATAChk(6) = mh.CadData(ii, 12)
                                            mh.RenkabeChk()
                                            If mh.Renkabe = False Then
                                                KabeOK = False
                                            End If
                                        Else
                                            KabeOK = False
                                        End If
                                    End If
                                    If KabeOK = True Then
                                        If Val(mh.CadData(ii, 5)) > 3.2 Then
                                            If Val(mh.CadData(ii, 13)) > Val(mh.CadData(ii, 6)) Then
                                                mh.KenkokuSetugo2(i + 1, 4) = mh.CadData(ii, 13)
                                            Else
                                                mh.KenkokuSetugo2(i + 1, 4) = mh.CadData(ii, 6)
                                            End If
                                        Else
                                            If Val(mh.CadData(ii, 13)) > Val(mh.CadData(ii, 9)) Then
                                                mh.KenkokuSetugo2(i + 1, 4) = mh.CadData(ii, 13)
                                            Else
                                                mh.KenkokuSetugo2(i + 1, 4) = mh.CadData(ii, 9)
                                            End If
                                        End If
                                        mh.KenkokuSetugo2(i + 1, 28) = mh.CadData(ii, 9)
                                        If mh.CadData(ii, 10) = 30 Then
                                            mh.KenkokuSetugo2(i + 1, 5) = mh.CadData(ii, 10) + mh.CadData(ii, 11)
                                        Else
                                            ' Any other opening, including 0, is copied unchanged
                                            ' to column 5 of KenkokuSetugo2.
                                            mh.KenkokuSetugo2(i + 1, 5) = mh.CadData(ii, 10)
                                        End If
                                        If mh.SumSyahen >= 900 Then
                                            For kl = 1 To mh.LineCount
                                                If mh.CadData(kl, 0) = 41 And mh.CadData(kl, 8) = mh.CadData(ii, 8) And mh.CadData(kl, 9) = 1 Then
                                                    If mh.CadData(kl, 2) >= mh.CadData(ii, 2) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 2) <= mh.CadData(ii, 2) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 4) >= mh.CadData(ii, 4) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 4) <= mh.CadData(ii, 4) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 1) >= mh.CadData(ii, 1) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 1) <= mh.CadData(ii, 1) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 3) >= mh.CadData(ii, 3) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 3) <= mh.CadData(ii, 3) + mh.SakuzuGosa Then
                                                        If Val(mh.CadData(kl, 6)) > 1.5 Then
                                                            mh.KenkokuSetugo2(i + 1, 30) = Val(mh.CadData(kl, 6))
                                                        End If
                                                    ElseIf mh.CadData(kl, 2) >= mh.CadData(ii, 4) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 2) <= mh.CadData(ii, 4) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 4) >= mh.CadData(ii, 2) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 4) <= mh.CadData(ii, 2) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 1) >= mh.CadData(ii, 3) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 1) <= mh.CadData(ii, 3) + mh.SakuzuGosa And _
                                                        mh.CadData(kl, 3) >= mh.CadData(ii, 1) - mh.SakuzuGosa And _
                                                        mh.CadData(kl, 3) <= mh.CadData(ii, 1) + mh.SakuzuGosa Then
                                                        If Val(mh.CadData(kl, 6)) > 1.5 Then
                                                            mh.KenkokuSetugo2(i + 1, 30) = Val(mh.CadData(kl, 6))
                                                        End If
                                                    End If
                                                End If
                                            Next kl
                                        End If
                                    End If
                                    mh.KenkokuSetugo2(i + 1, 15) = ml.lnv()
                                ElseIf mh.CadData(ii, 0) = 41 And mh.CadData(ii, 11) = 1 And Val(mh.CadData(ii, 6)) > 1.5 And _
                                                mh.CadData(ii, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                                mh.CadData(ii, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                                mh.CadData(ii, 3) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                                mh.CadData(ii, 3) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                                mh.CadData(ii, 2) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                                mh.CadData(ii, 2) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then

                                    ' Side 2 type 41 segment starting on the crossing. It is
                                    ' skipped when a side 2 type 4 wall covers the same endpoints.
                                    KabeAri = False
                                    ' Covering-wall scan for side 2. Only type 4 rows with column
                                    ' 8 = 2 can cover this segment.
                                    For kl = 1 To mh.LineCount
                                        If mh.CadData(kl, 0) = 4 And mh.CadData(kl, 8) = mh.CadData(ii, 8) Then
                                            If mh.CadData(kl, 2) >= mh.CadData(ii, 2) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 2) <= mh.CadData(ii, 2) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 4) >= mh.CadData(ii, 4) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 4) <= mh.CadData(ii, 4) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 1) >= mh.CadData(ii, 1) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 1) <= mh.CadData(ii, 1) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 3) >= mh.CadData(ii, 3) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 3) <= mh.CadData(ii, 3) + mh.SakuzuGosa Then
                                                KabeAri = True
                                                Exit For
                                            End If
                                            If mh.CadData(kl, 2) >= mh.CadData(ii, 4) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 2) <= mh.CadData(ii, 4) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 4) >= mh.CadData(ii, 2) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 4) <= mh.CadData(ii, 2) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 1) >= mh.CadData(ii, 3) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 1) <= mh.CadData(ii, 3) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 3) >= mh.CadData(ii, 1) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 3) <= mh.CadData(ii, 1) + mh.SakuzuGosa Then
                                                KabeAri = True
                                                Exit For
                                            End If
                                        End If
                                    Next kl
                                    If KabeAri = True Then
                                        ' Skips to the next ii, as on side 1.
                                        Continue For
                                    End If

                                    ' Reached only by an uncovered side 2 type 41 segment that
                                    ' starts on the crossing.
                                    For k = 1 To mh.SinCount
                                        If mh.SinData(k, 0) = 2 And _
                                            mh.SinData(k, 2) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                            mh.SinData(k, 2) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then
                                            mh.KenkokuSetugo2(i + 1, 0) = mh.SinData(k, 9)
                                            mh.KenkokuSetugo2(i + 1, 20) = mh.SinData(k, 18)
                                        End If
                                    Next k
                                    mh.KenkokuSetugo2(i + 1, 1) = (Val(ListBox2.Items(i).ToString) - 500000) / 10
                                    ' Column 16 of KenkokuSetugo2 holds the axis coordinate
                                    ' SinData(j, 1), as on side 1.
                                    mh.KenkokuSetugo2(i + 1, 16) = mh.SinData(j, 1)

                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(ii, 3) - mh.CadData(ii, 1)) ^ 2 + (mh.CadData(ii, 4) - mh.CadData(ii, 2)) ^ 2))
                                    ' Same length ranges as side 1: 900 or more when column 9 = 1,
                                    ' otherwise 900 through 2000.
                                    If mh.CadData(ii, 9) = 1 Then
                                        ' Example: column 9 = 1 with length 4550 sets columns 2
                                        ' and 3. Column 9 = 0 with the same length leaves them
                                        ' unchanged.
                                        If mh.SumSyahen >= 900 Then
                                            mh.KenkokuSetugo2(i + 1, 2) = mh.CadData(ii, 6)
                                            mh.KenkokuSetugo2(i + 1, 3) = 0
                                        End If
                                    ElseIf mh.SumSyahen >= 900 And mh.SumSyahen <= 2000 Then
                                        mh.KenkokuSetugo2(i + 1, 2) = mh.CadData(ii, 6)
                                        mh.KenkokuSetugo2(i + 1, 3) = 0
                                    End If
                                    mh.KenkokuSetugo2(i + 1, 15) = ml.lnv()
                                ElseIf mh.CadData(ii, 0) = 41 And mh.CadData(ii, 11) = 1 And Val(mh.CadData(ii, 6)) > 1.5 And _
                                                mh.CadData(ii, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                                mh.CadData(ii, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                                mh.CadData(ii, 3) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                                mh.CadData(ii, 3) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                                mh.CadData(ii, 4) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                                mh.CadData(ii, 4) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then

                                    ' Side 2 type 41 segment ending on the crossing. It writes
                                    ' columns 4 and 5.
                                    KabeAri = False
                                    ' The covering scan is repeated for every crossing a segment
                                    ' touches, because KabeAri is worked out again each time
                                    ' rather than kept per segment.
                                    For kl = 1 To mh.LineCount
                                        If mh.CadData(kl, 0) = 4 And mh.CadData(kl, 8) = mh.CadData(ii, 8) Then
                                            If mh.CadData(kl, 2) >= mh.CadData(ii, 2) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 2) <= mh.CadData(ii, 2) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 4) >= mh.CadData(ii, 4) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 4) <= mh.CadData(ii, 4) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 1) >= mh.CadData(ii, 1) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 1) <= mh.CadData(ii, 1) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 3) >= mh.CadData(ii, 3) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 3) <= mh.CadData(ii, 3) + mh.SakuzuGosa Then
                                                KabeAri = True
                                                Exit For
                                            End If
                                            If mh.CadData(kl, 2) >= mh.CadData(ii, 4) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 2) <= mh.CadData(ii, 4) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 4) >= mh.CadData(ii, 2) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 4) <= mh.CadData(ii, 2) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 1) >= mh.CadData(ii, 3) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 1) <= mh.CadData(ii, 3) + mh.SakuzuGosa And _
                                                mh.CadData(kl, 3) >= mh.CadData(ii, 1) - mh.SakuzuGosa And _
                                                mh.CadData(kl, 3) <= mh.CadData(ii, 1) + mh.SakuzuGosa Then
                                                KabeAri = True
                                                Exit For
                                            End If
                                        End If
                                    Next kl
                                    If KabeAri = True Then
                                        Continue For
                                    End If

                                    For k = 1 To mh.SinCount
                                        If mh.SinData(k, 0) = 2 And _
                                            mh.SinData(k, 2) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                            mh.SinData(k, 2) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then
                                            mh.KenkokuSetugo2(i + 1, 0) = mh.SinData(k, 9)
                                            mh.KenkokuSetugo2(i + 1, 20) = mh.SinData(k, 18)
                                        End If
                                    Next k
                                    mh.KenkokuSetugo2(i + 1, 1) = (Val(ListBox2.Items(i).ToString) - 500000) / 10
                                    mh.KenkokuSetugo2(i + 1, 16) = mh.SinData(j, 1)

                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(ii, 3) - mh.CadData(ii, 1)) ^ 2 + (mh.CadData(ii, 4) - mh.CadData(ii, 2)) ^ 2))
                                    ' Same column 9 split as the other type 41 branches. A 1000
                                    ' segment with column 9 = 2 qualifies because it lies within
                                    ' 900 through 2000.
                                    If mh.CadData(ii, 9) = 1 Then
                                        If mh.SumSyahen >= 900 Then
                                            mh.KenkokuSetugo2(i + 1, 4) = mh.CadData(ii, 6)
                                            mh.KenkokuSetugo2(i + 1, 5) = 0
                                        End If
                                    ElseIf mh.SumSyahen >= 900 And mh.SumSyahen <= 2000 Then
                                        mh.KenkokuSetugo2(i + 1, 4) = mh.CadData(ii, 6)
                                        mh.KenkokuSetugo2(i + 1, 5) = 0
                                    End If
                                    mh.KenkokuSetugo2(i + 1, 15) = ml.lnv()
                                ElseIf mh.CadData(ii, 0) = 4 Or mh.CadData(ii, 0) = 41 Then
                                    ' Side 2 fallback for segments touching the crossing at either
                                    ' end. It writes only key, position and column 15.
                                    If mh.CadData(ii, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                        mh.CadData(ii, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                        mh.CadData(ii, 2) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                        mh.CadData(ii, 2) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Or _
                                        mh.CadData(ii, 3) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                        mh.CadData(ii, 3) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                        mh.CadData(ii, 4) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                        mh.CadData(ii, 4) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then
                                        ' Side 2 fallback lookup, with the same last-match rule
                                        ' for columns 0 and 20.
                                        For k = 1 To mh.SinCount
                                            If mh.SinData(k, 0) = 2 And _
                                                mh.SinData(k, 2) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                                mh.SinData(k, 2) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then
                                                mh.KenkokuSetugo2(i + 1, 0) = mh.SinData(k, 9)
                                                mh.KenkokuSetugo2(i + 1, 20) = mh.SinData(k, 18)
                                            End If
                                        Next k
                                        mh.KenkokuSetugo2(i + 1, 1) = (Val(ListBox2.Items(i).ToString) - 500000) / 10
                                        mh.KenkokuSetugo2(i + 1, 15) = ml.lnv()
                                    End If
                                Else
                                    ' Side 2 type 6 items, matched on their start point only.
                                    If mh.CadData(ii, 0) = 6 Then
                                        ' Side 2 type 6 start test, with the same bounds as on
                                        ' side 1.
                                        If mh.CadData(ii, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And _
                                            mh.CadData(ii, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa And _
                                            mh.CadData(ii, 2) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                            mh.CadData(ii, 2) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then
                                            For k = 1 To mh.SinCount
                                                If mh.SinData(k, 0) = 2 And _
                                                    mh.SinData(k, 2) >= (Val(ListBox2.Items(i).ToString) - 500000) / 10 - mh.SakuzuGosa And _
                                                    mh.SinData(k, 2) <= (Val(ListBox2.Items(i).ToString) - 500000) / 10 + mh.SakuzuGosa Then
                                                    mh.KenkokuSetugo2(i + 1, 0) = mh.SinData(k, 9)
                                                    mh.KenkokuSetugo2(i + 1, 20) = mh.SinData(k, 18)
                                                End If
                                            Next k
                                            mh.KenkokuSetugo2(i + 1, 1) = (Val(ListBox2.Items(i).ToString) - 500000) / 10
                                            mh.KenkokuSetugo2(i + 1, 15) = ml.lnv()
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next ii
                Next i
            End If
        Next j

        ' Same cap of 50 as KazuLine. This count is written even when no axis line matched and no
        ' rows were filled.
        mh.KenkokuSetugoCount = ListBox2.Items.Count
        ' Examples: 75 list items give a count of 50, 12 items give 12, and an empty list gives 0.
        ' The count comes from the list, not from rows actually written, so a crossing with no
        ' matching segment still counts and its row shows whatever it held before.
        If mh.KenkokuSetugoCount > 50 Then
            mh.KenkokuSetugoCount = 50
        End If


    End Sub

End Class
