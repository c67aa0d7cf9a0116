Partial Public Class SetugoKekka
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills one row of KenkokuSetugo1 or KenkokuSetugo2 per ListBox1 item, for each SinData entry
    ''' of kind 2 on the YTori axis. Row k+1 depends only on the list position. When several entries
    ''' or lines match the same item, the last write to each column wins. Columns not written on a
    ''' path keep whatever they held before this call.
    ''' </summary>
    Private Sub N()
        'ここからSetu2のListBox初期化
        Dim i As Integer
        ' k runs over ListBox1 positions from 0, and every write in this method targets row k + 1.
        ' List item 0 therefore fills row 1, and item 49, the last one this method can reach,
        ' fills row 50.
        Dim k As Integer
        ' Visual Basic names are not case sensitive, so the loop variable j below is this J.
        Dim J As Integer
        ' l scans CadData for a twin of line j. In the length lookups the twin is a kind 41 line,
        ' and in the skip tests of the kind 41 branches it is a kind 4 line. The same variable
        ' serves both scans.
        Dim l As Integer
        ' m scans SinData for kind 1 entries near the list point. It is kept apart from i, so the
        ' outer position in SinData is not disturbed while the inner search runs.
        Dim m As Integer
        '通り芯測定点取得

        Dim SetugoCntP As Integer = 0
        ' When SinCount is 0 or less, the loop body never runs, no row is touched, and only the
        ' count after the SetugoO label is stored. Each SinData entry that passes the test below
        ' repeats the whole k and j scan against the same result rows, so a later qualifying entry
        ' can overwrite what an earlier one wrote for the same list item.
        For i = 1 To mh.SinCount
            ' JikuHyoji does not change inside the loop, so when it is not 1 no row is written and
            ' only the count at the end is stored. And, not AndAlso, is used here, so all three
            ' tests are evaluated on every pass.
            If mh.JikuHyoji = 1 And mh.SinData(i, 0) = 2 And mh.SinData(i, 9) = mh.YTori Then
                ' An empty ListBox1 gives an upper bound of -1, so the loop body never runs.
                For k = 0 To ListBox1.Items.Count - 1
                    ' Only the first 50 list items are used. This jump leaves every loop at once,
                    ' including the outer i loop, so SinData entries after the current one are not
                    ' visited either.
                    If k = 50 Then
                        ' With 51 or more list items, the first qualifying SinData entry is the
                        ' only one ever scanned, because the jump comes while that entry is still
                        ' being processed. With 50 or fewer items, each qualifying entry is
                        ' scanned in turn and the loops end normally before SetugoO.
                        GoTo SetugoO
                    End If
                    ' Each CadData line from 1 to LineCount is tested against this SinData entry
                    ' and list item k together. Lines that match the same item write row k + 1 one
                    ' after another, so CadData order decides which line's values survive in each
                    ' column.
                    For j = 1 To mh.LineCount
                        ' Only line kinds 4, 41 and 6 take part. Any other kind falls through to
                        ' SetugoJ without a write.
                        If mh.CadData(j, 0) = 4 Or mh.CadData(j, 0) = 41 Or mh.CadData(j, 0) = 6 Then
                            ' Column 8 picks the result table: 1 writes KenkokuSetugo1, 2 writes
                            ' KenkokuSetugo2, and any other value writes nothing. The branches
                            ' below form one ElseIf chain, so a line is handled by the first
                            ' condition it meets. A kind 4 line with both ends on the axis and its
                            ' start at the point is taken as a start match even if its end also
                            ' sits there.
                            If mh.CadData(j, 8) = 1 Then
                                '座標値盤でDK、梁のX軸方向が揃っている
                                If mh.CadData(j, 0) = 4 And mh.CadData(j, 2) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 2) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 4) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 4) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 1) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.CadData(j, 1) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then
                                    ' This is reached for a kind 4 line whose both ends lie within
                                    ' SakuzuGosa of SinData(i, 2) and whose start lies within
                                    ' SakuzuGosa of the list point. It fills the start-side
                                    ' columns 2, 3, 27 and 29. All tolerance tests are inclusive
                                    ' on both sides.
                                    For m = 1 To mh.SinCount
                                        '柱と梁の通り芯が一致するか
                                        If mh.SinData(m, 0) = 1 And mh.SinData(m, 1) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.SinData(m, 1) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then
                                            ' This looks for a SinData entry of kind 1 whose
                                            ' coordinate is within SakuzuGosa of the point. The
                                            ' loop does not stop at the first hit, so the last
                                            ' match sets columns 0 and 20. With no match, both
                                            ' keep their old values.
                                            mh.KenkokuSetugo1(k + 1, 0) = mh.SinData(m, 9)
                                            ' Columns 0 and 20 are set as a pair from the same
                                            ' SinData entry in every branch of this method. After
                                            ' the search they describe one entry, not a mix of
                                            ' two.
                                            mh.KenkokuSetugo1(k + 1, 20) = mh.SinData(m, 18)
                                        End If
                                    Next
                                    ' The list item is decoded as (Val(text) - 500000) / 10, e.g.
                                    ' "512345" gives 1234.5. The same expression is used in every
                                    ' tolerance test in this method. Val returns 0 for text that
                                    ' does not start with a number, which gives -50000.
                                    mh.KenkokuSetugo1(k + 1, 1) = (Val(ListBox1.Items(k).ToString) - 500000) / 10
                                    ' Fix truncates toward zero. A run of 600 and a rise of 800
                                    ' give 1000, and a true length of 899.9 gives 899. Columns 2
                                    ' and 4 are both within SakuzuGosa of the axis, so their
                                    ' difference is at most twice SakuzuGosa.
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(j, 3) - mh.CadData(j, 1)) ^ 2 + (mh.CadData(j, 4) - mh.CadData(j, 2)) ^ 2))
                                    ' The Then part is empty, so with Miman900Chk set, lengths of
                                    ' 599 and up bypass the wall check and are filled in.
                                    ' Otherwise lengths under 899 go through the DFRenkabe and
                                    ' RenkabeChk test and are dropped when it fails. Lengths of
                                    ' 899 and up pass straight on.
                                    If mh.Miman900Chk = True AndAlso mh.SumSyahen >= 599 Then

                                    ElseIf mh.SumSyahen < 899 Then
                                        '連壁チェック
                                        If mh.DFRenkabe = False Then
                                            ' Dropping here still writes column 15 at the label.
                                            ' Columns 2, 3, 27 and 29 are left as they were.
                                            GoTo SetugoO01
                                        Else
                                            ' RenkabeDATAChk is filled in this fixed order,
                                            ' columns 0 to 4 and then 8 and 12, before RenkabeChk
                                            ' runs. Renkabe is tested right after the call.
                                            mh.RenkabeDATAChk(0) = mh.CadData(j, 0)
                                            ' Slot 0 receives the line kind, which on this path is
                                            ' 4, because the branch test above demands it.
                                            mh.RenkabeDATAChk(1) = mh.CadData(j, 1)
                                            ' Slots 1 to 4 receive both end points as columns 1,
                                            ' 2, 3 and 4. These are the same cells the length
                                            ' above was computed from.
                                            mh.RenkabeDATAChk(2) = mh.CadData(j, 2)
                                            mh.RenkabeDATAChk(3) = mh.CadData(j, 3)
                                            mh.RenkabeDATAChk(4) = mh.CadData(j, 4)
                                            ' Slot 5 receives column 8, which is 1 on this path,
                                            ' since the branch sits under the CadData(j, 8) = 1
                                            ' test.
                                            mh.RenkabeDATAChk(5) = mh.CadData(j, 8)
                                            ' Column 12 is read nowhere else in this method. It
                                            ' reaches the wall check only through this slot.
                                            mh.RenkabeDATAChk(6) = mh.CadData(j, 12)
                                            ' RenkabeChk is called with no arguments, so the slots
                                            ' filled above are how this line is handed to it. All
                                            ' seven must be set before the call, or it would see
                                            ' values left from an earlier line.
                                            mh.RenkabeChk()
                                            ' Columns 0, 20 and 1 of this row were written before
                                            ' the wall check. A line dropped here therefore still
                                            ' records the list point and the matching kind 1
                                            ' SinData entry.
                                            If mh.Renkabe = False Then
                                                ' The jump skips the depth, width and original-beam
                                                ' writes, but not the column 15 write after the
                                                ' label.
                                                GoTo SetugoO01
                                            End If
                                        End If
                                    End If
                                    ' Depth is the larger of column 13 and column 6 when column 5
                                    ' exceeds 3.2, otherwise the larger of column 13 and column 9.
                                    ' Ties take column 6 or 9 because the test is strict. E.g.
                                    ' column 5 at 4, column 13 at 450 and column 6 at 500 give
                                    ' 500.
                                    If Val(mh.CadData(j, 5)) > 3.2 Then
                                        ' The 3.2 test uses the Val result of column 5. A value of
                                        ' exactly 3.2 fails the strict test and takes the column 9
                                        ' path.
                                        If Val(mh.CadData(j, 13)) > Val(mh.CadData(j, 6)) Then
                                            ' The raw column 13 cell is stored, not its Val
                                            ' result, even though the comparison above used Val.
                                            mh.KenkokuSetugo1(k + 1, 2) = mh.CadData(j, 13)
                                        Else
                                            mh.KenkokuSetugo1(k + 1, 2) = mh.CadData(j, 6)
                                        End If
                                    Else
                                        ' Example on this path: column 5 at 3, column 13 at 300
                                        ' and column 9 at 250 store 300. With column 13 also at
                                        ' 250, the tie stores column 9.
                                        If Val(mh.CadData(j, 13)) > Val(mh.CadData(j, 9)) Then
                                            mh.KenkokuSetugo1(k + 1, 2) = mh.CadData(j, 13)
                                        Else
                                            mh.KenkokuSetugo1(k + 1, 2) = mh.CadData(j, 9)
                                        End If
                                    End If
                                    '勾配元を梁幅にする
                                    mh.KenkokuSetugo1(k + 1, 27) = mh.CadData(j, 9)
                                    ' Column 11 is added only when column 10 is exactly 30, e.g.
                                    ' 30 and 5 give 35. Any other value of column 10 is copied
                                    ' alone.
                                    If mh.CadData(j, 10) = 30 Then
                                        ' Columns 3 and 27 are both written only once the line has
                                        ' passed the wall check, so a dropped line changes
                                        ' neither.
                                        mh.KenkokuSetugo1(k + 1, 3) = mh.CadData(j, 10) + mh.CadData(j, 11)
                                    Else
                                        ' Column 11 is ignored whenever column 10 differs from 30.
                                        ' For example, column 10 at 25 and column 11 at 5 store
                                        ' 25.
                                        mh.KenkokuSetugo1(k + 1, 3) = mh.CadData(j, 10)
                                    End If
                                    ' The start side of KenkokuSetugo1 looks up its original beam
                                    ' for lengths of 900 and up with no upper limit, like the end
                                    ' side and the KenkokuSetugo2 branches. A length of exactly
                                    ' 899 passes the wall check above and also skips this lookup.
                                    If mh.SumSyahen >= 900 Then

                                        ' This searches kind 41 lines with the same column 8 and
                                        ' column 9 equal to 1 whose ends match this line's ends in
                                        ' either direction, within SakuzuGosa per coordinate. Only
                                        ' a column 6 value above 1.5 is stored, and the last
                                        ' matching line wins.
                                        For l = 1 To mh.LineCount
                                            ' The twin must have column 9 equal to 1, while the
                                            ' kind 41 branches further down test column 11
                                            ' instead. The column 8 test keeps the twin on the
                                            ' same table, which here means table 1.
                                            If mh.CadData(l, 0) = 41 And mh.CadData(l, 8) = mh.CadData(j, 8) And mh.CadData(l, 9) = 1 Then
                                                '元の梁が見つかった場合
                                                If (mh.CadData(l, 2) >= (mh.CadData(j, 2) - mh.SakuzuGosa) And mh.CadData(l, 2) <= (mh.CadData(j, 2) + mh.SakuzuGosa)) And (mh.CadData(l, 4) >= (mh.CadData(j, 4) - mh.SakuzuGosa) And mh.CadData(l, 4) <= (mh.CadData(j, 4) + mh.SakuzuGosa)) And (mh.CadData(l, 1) >= (mh.CadData(j, 1) - mh.SakuzuGosa)) And (mh.CadData(l, 1) <= (mh.CadData(j, 1) + mh.SakuzuGosa)) And (mh.CadData(l, 3) >= (mh.CadData(j, 3) - mh.SakuzuGosa)) And (mh.CadData(l, 3) <= (mh.CadData(j, 3) + mh.SakuzuGosa)) Then
                                                    ' Column 29 stores the Val result of column 6,
                                                    ' unlike depth column 2, which stores a raw cell. A
                                                    ' twin whose column 6 is 1.5 or less leaves column
                                                    ' 29 as it was.
                                                    If Val(mh.CadData(l, 6)) > 1.5 Then
                                                        mh.KenkokuSetugo1(k + 1, 29) = Val(mh.CadData(l, 6))
                                                    End If
                                                ElseIf (mh.CadData(l, 2) >= (mh.CadData(j, 4) - mh.SakuzuGosa) And mh.CadData(l, 2) <= (mh.CadData(j, 4) + mh.SakuzuGosa)) And (mh.CadData(l, 4) >= (mh.CadData(j, 2) - mh.SakuzuGosa) And mh.CadData(l, 4) <= (mh.CadData(j, 2) + mh.SakuzuGosa)) And (mh.CadData(l, 1) >= (mh.CadData(j, 3) - mh.SakuzuGosa)) And (mh.CadData(l, 1) <= (mh.CadData(j, 3) + mh.SakuzuGosa)) And (mh.CadData(l, 3) >= (mh.CadData(j, 1) - mh.SakuzuGosa)) And (mh.CadData(l, 3) <= (mh.CadData(j, 1) + mh.SakuzuGosa)) Then
                                                    ' In the reversed match the twin's start lies near
                                                    ' line j's end and its end near line j's start, each
                                                    ' coordinate within SakuzuGosa. The stored value is
                                                    ' the same as in the forward case.
                                                    If Val(mh.CadData(l, 6)) > 1.5 Then
                                                        mh.KenkokuSetugo1(k + 1, 29) = Val(mh.CadData(l, 6))
                                                    End If
                                                End If
                                            End If
                                        Next l
                                    End If
' Both the jumps above and the normal path end here, so column 15 is written whenever this branch
' is entered, even when the depth columns were skipped.
SetugoO01:
                                    ' ml.lnv is read again at each matched line. Column 15
                                    ' therefore keeps the value it gave at the last line that
                                    ' reached any branch for this row.
                                    mh.KenkokuSetugo1(k + 1, 15) = ml.lnv
                                ElseIf mh.CadData(j, 0) = 4 And mh.CadData(j, 2) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 2) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 4) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 4) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 3) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.CadData(j, 3) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then
                                    ' This is the same as the start branch but matched on the end
                                    ' point. It fills the end-side columns 4, 5, 28 and 30.
                                    For m = 1 To mh.SinCount
                                        '柱と梁の通り芯が一致するか
                                        If mh.SinData(m, 0) = 1 And mh.SinData(m, 1) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.SinData(m, 1) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then
                                            ' The end branch runs the same kind 1 search over the
                                            ' same list point. Columns 0 and 20 end up set by
                                            ' whichever branch matched this row last.
                                            mh.KenkokuSetugo1(k + 1, 0) = mh.SinData(m, 9)
                                            mh.KenkokuSetugo1(k + 1, 20) = mh.SinData(m, 18)
                                        End If
                                    Next
                                    ' Column 1 gets the same decoded point as in the start branch.
                                    ' A row touched by both a start match and an end match holds
                                    ' one value here.
                                    mh.KenkokuSetugo1(k + 1, 1) = (Val(ListBox1.Items(k).ToString) - 500000) / 10
                                    ' The length uses both ends whichever end matched, so for the
                                    ' same line it equals the value the start branch would
                                    ' compute.
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(j, 3) - mh.CadData(j, 1)) ^ 2 + (mh.CadData(j, 4) - mh.CadData(j, 2)) ^ 2))
                                    ' Worked cases: with Miman900Chk set, a length of 700 goes
                                    ' straight on and 500 goes to the wall check. Without it, 700
                                    ' goes to the wall check and 950 goes straight on.
                                    If mh.Miman900Chk = True AndAlso mh.SumSyahen >= 599 Then

                                    ElseIf mh.SumSyahen < 899 Then
                                        '連壁チェック
                                        If mh.DFRenkabe = False Then
                                            ' As on the start side, columns 0, 20 and 1 are
                                            ' already set. Only the end-side columns 4, 5, 28 and
                                            ' 30 are skipped.
                                            GoTo SetugoO02
                                        Else
                                            ' The slots follow the same order as on the start
                                            ' side. Slot 0 holds 4 and slot 5 holds 1 on this
                                            ' path.
                                            mh.RenkabeDATAChk(0) = mh.CadData(j, 0)
                                            mh.RenkabeDATAChk(1) = mh.CadData(j, 1)
                                            mh.RenkabeDATAChk(2) = mh.CadData(j, 2)
                                            mh.RenkabeDATAChk(3) = mh.CadData(j, 3)
                                            mh.RenkabeDATAChk(4) = mh.CadData(j, 4)
                                            mh.RenkabeDATAChk(5) = mh.CadData(j, 8)
                                            mh.RenkabeDATAChk(6) = mh.CadData(j, 12)
                                            ' The outcome is read from mh.Renkabe right after the
                                            ' call, the same way as on the start side.
                                            mh.RenkabeChk()
                                            If mh.Renkabe = False Then
                                                GoTo SetugoO02
                                            End If
                                        End If
                                    End If
                                    ' The end side picks its depth by the same rule as the start
                                    ' side, but stores it in column 4.
                                    If Val(mh.CadData(j, 5)) > 3.2 Then
                                        If Val(mh.CadData(j, 13)) > Val(mh.CadData(j, 6)) Then
                                            mh.KenkokuSetugo1(k + 1, 4) = mh.CadData(j, 13)
                                        Else
                                            mh.KenkokuSetugo1(k + 1, 4) = mh.CadData(j, 6)
                                        End If
                                    Else
                                        ' Ties go to column 9 here as well. For example, column 13
                                        ' and column 9 both at 400 store the column 9 cell.
                                        If Val(mh.CadData(j, 13)) > Val(mh.CadData(j, 9)) Then
                                            mh.KenkokuSetugo1(k + 1, 4) = mh.CadData(j, 13)
                                        Else
                                            mh.KenkokuSetugo1(k + 1, 4) = mh.CadData(j, 9)
                                        End If
                                    End If
                                    '勾配元を梁幅にする
                                    mh.KenkokuSetugo1(k + 1, 28) = mh.CadData(j, 9)
                                    ' Column 5 takes the width the same way column 3 does on the
                                    ' start side, adding column 11 only when column 10 is 30.
                                    If mh.CadData(j, 10) = 30 Then
                                        mh.KenkokuSetugo1(k + 1, 5) = mh.CadData(j, 10) + mh.CadData(j, 11)
                                    Else
                                        mh.KenkokuSetugo1(k + 1, 5) = mh.CadData(j, 10)
                                    End If
                                    ' There is no upper length bound here, as in the start-side
                                    ' lookup of KenkokuSetugo1.
                                    If mh.SumSyahen >= 900 Then
                                        ' A length of 600 that passed with Miman900Chk set still
                                        ' fills columns 4, 5 and 28. It skips this lookup, so
                                        ' column 30 keeps its old value.
                                        For l = 1 To mh.LineCount
                                            If mh.CadData(l, 0) = 41 And mh.CadData(l, 8) = mh.CadData(j, 8) And mh.CadData(l, 9) = 1 Then
                                                '元の梁が見つかった場合
                                                If (mh.CadData(l, 2) >= (mh.CadData(j, 2) - mh.SakuzuGosa) And mh.CadData(l, 2) <= (mh.CadData(j, 2) + mh.SakuzuGosa)) And (mh.CadData(l, 4) >= (mh.CadData(j, 4) - mh.SakuzuGosa) And mh.CadData(l, 4) <= (mh.CadData(j, 4) + mh.SakuzuGosa)) And (mh.CadData(l, 1) >= (mh.CadData(j, 1) - mh.SakuzuGosa)) And (mh.CadData(l, 1) <= (mh.CadData(j, 1) + mh.SakuzuGosa)) And (mh.CadData(l, 3) >= (mh.CadData(j, 3) - mh.SakuzuGosa)) And (mh.CadData(l, 3) <= (mh.CadData(j, 3) + mh.SakuzuGosa)) Then
                                                    ' Column 30 stores the Val result of the twin's
                                                    ' column 6, matching how column 29 is filled on the
                                                    ' start side.
                                                    If Val(mh.CadData(l, 6)) > 1.5 Then
                                                        mh.KenkokuSetugo1(k + 1, 30) = Val(mh.CadData(l, 6))
                                                    End If
                                                ElseIf (mh.CadData(l, 2) >= (mh.CadData(j, 4) - mh.SakuzuGosa) And mh.CadData(l, 2) <= (mh.CadData(j, 4) + mh.SakuzuGosa)) And (mh.CadData(l, 4) >= (mh.CadData(j, 2) - mh.SakuzuGosa) And mh.CadData(l, 4) <= (mh.CadData(j, 2) + mh.SakuzuGosa)) And (mh.CadData(l, 1) >= (mh.CadData(j, 3) - mh.SakuzuGosa)) And (mh.CadData(l, 1) <= (mh.CadData(j, 3) + mh.SakuzuGosa)) And (mh.CadData(l, 3) >= (mh.CadData(j, 1) - mh.SakuzuGosa)) And (mh.CadData(l, 3) <= (mh.CadData(j, 1) + mh.SakuzuGosa)) Then
                                                    If Val(mh.CadData(l, 6)) > 1.5 Then
                                                        mh.KenkokuSetugo1(k + 1, 30) = Val(mh.CadData(l, 6))
                                                    End If

                                                End If
                                            End If
                                        Next l
                                    End If
SetugoO02:
                                    ' This line is reached on the normal path and after either
                                    ' drop, so column 15 changes for every kind 4 line matched at
                                    ' its end.
                                    mh.KenkokuSetugo1(k + 1, 15) = ml.lnv
                                ElseIf mh.CadData(j, 0) = 41 And mh.CadData(j, 11) = 1 And Val(mh.CadData(j, 6)) > 1.5 And mh.CadData(j, 2) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 2) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 4) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 4) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 1) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.CadData(j, 1) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then '元の梁
                                    ' This branch takes kind 41 lines with column 11 equal to 1
                                    ' and column 6 above 1.5. If a kind 4 line with the same
                                    ' column 8 has the same ends, in either direction and within
                                    ' SakuzuGosa per coordinate, this line is dropped.
                                    For l = 1 To mh.LineCount
                                        ' The skip test looks only for kind 4 lines with the same
                                        ' column 8, with no column 9 or column 11 condition. The
                                        ' first twin found ends the search.
                                        If mh.CadData(l, 0) = 4 And mh.CadData(l, 8) = mh.CadData(j, 8) Then
                                            If (mh.CadData(l, 2) >= (mh.CadData(j, 2) - mh.SakuzuGosa) And mh.CadData(l, 2) <= (mh.CadData(j, 2) + mh.SakuzuGosa)) And (mh.CadData(l, 4) >= (mh.CadData(j, 4) - mh.SakuzuGosa) And mh.CadData(l, 4) <= (mh.CadData(j, 4) + mh.SakuzuGosa)) And (mh.CadData(l, 1) >= (mh.CadData(j, 1) - mh.SakuzuGosa)) And (mh.CadData(l, 1) <= (mh.CadData(j, 1) + mh.SakuzuGosa)) And (mh.CadData(l, 3) >= (mh.CadData(j, 3) - mh.SakuzuGosa)) And (mh.CadData(l, 3) <= (mh.CadData(j, 3) + mh.SakuzuGosa)) Then
                                                ' The jump comes before the kind 1 search. A skipped
                                                ' line therefore writes no column of row k + 1, and
                                                ' values from earlier lines stay in place.
                                                GoTo SetugoJ
                                            ElseIf (mh.CadData(l, 2) >= (mh.CadData(j, 4) - mh.SakuzuGosa) And mh.CadData(l, 2) <= (mh.CadData(j, 4) + mh.SakuzuGosa)) And (mh.CadData(l, 4) >= (mh.CadData(j, 2) - mh.SakuzuGosa) And mh.CadData(l, 4) <= (mh.CadData(j, 2) + mh.SakuzuGosa)) And (mh.CadData(l, 1) >= (mh.CadData(j, 3) - mh.SakuzuGosa)) And (mh.CadData(l, 1) <= (mh.CadData(j, 3) + mh.SakuzuGosa)) And (mh.CadData(l, 3) >= (mh.CadData(j, 1) - mh.SakuzuGosa)) And (mh.CadData(l, 3) <= (mh.CadData(j, 1) + mh.SakuzuGosa)) Then
                                                ' A twin running the opposite way is skipped the
                                                ' same way, so direction does not let a duplicated
                                                ' kind 41 line through.
                                                GoTo SetugoJ
                                            End If
                                        End If
                                    Next l
                                    ' Tolerance example: with SakuzuGosa 5 and item "512345", the
                                    ' point is 1234.5. A kind 1 entry at 1230 matches, since the
                                    ' band is 1229.5 to 1239.5, while one at 1228 does not.
                                    For m = 1 To mh.SinCount
                                        '柱と梁の通り芯が一致するか
                                        If mh.SinData(m, 0) = 1 And mh.SinData(m, 1) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.SinData(m, 1) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then
                                            mh.KenkokuSetugo1(k + 1, 0) = mh.SinData(m, 9)
                                            mh.KenkokuSetugo1(k + 1, 20) = mh.SinData(m, 18)
                                        End If
                                    Next
                                    ' Column 1 is written before the length test, so it is set
                                    ' even when the length later falls outside the accepted range.
                                    mh.KenkokuSetugo1(k + 1, 1) = (Val(ListBox1.Items(k).ToString) - 500000) / 10
                                    ' Only the kind 41 branches record the axis coordinate in
                                    ' column 16.
                                    mh.KenkokuSetugo1(k + 1, 16) = mh.SinData(i, 2)

                                    ' For kind 41 lines the length feeds only the range test
                                    ' below. Neither Miman900Chk nor the wall check plays any part
                                    ' on this path.
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(j, 3) - mh.CadData(j, 1)) ^ 2 + (mh.CadData(j, 4) - mh.CadData(j, 2)) ^ 2))
                                    ' With column 9 equal to 1, any length of 900 or more
                                    ' qualifies. Otherwise the length must be 900 to 2000
                                    ' inclusive. Lines outside this range leave columns 2 and 3
                                    ' untouched, while columns 0, 20, 1, 16 and 15 are still
                                    ' written.
                                    If mh.CadData(j, 9) = 1 Then
                                        ' Example: a length of 2500 writes columns 2 and 3 when
                                        ' column 9 is 1, but not otherwise, since 2500 exceeds
                                        ' 2000. A length of 850 writes nothing either way.
                                        If mh.SumSyahen >= 900 Then
                                            ' Column 6 is copied as a raw cell. The branch test
                                            ' has already made its Val result larger than 1.5.
                                            mh.KenkokuSetugo1(k + 1, 2) = mh.CadData(j, 6)
                                            ' Column 3 is zeroed rather than taken from column 10
                                            ' as for kind 4 lines.
                                            mh.KenkokuSetugo1(k + 1, 3) = 0
                                        End If
                                    Else
                                        ' And evaluates both comparisons. Both bounds are
                                        ' inclusive, so 900 and 2000 qualify and 2001 does not.
                                        If mh.SumSyahen >= 900 And mh.SumSyahen <= 2000 Then
                                            mh.KenkokuSetugo1(k + 1, 2) = mh.CadData(j, 6)
                                            mh.KenkokuSetugo1(k + 1, 3) = 0
                                        End If
                                    End If
SetugoO03:
                                    ' Column 15 is written whether or not the length test passed,
                                    ' as long as the line was not skipped as a twin.
                                    mh.KenkokuSetugo1(k + 1, 15) = ml.lnv
                                ElseIf mh.CadData(j, 0) = 41 And mh.CadData(j, 11) = 1 And Val(mh.CadData(j, 6)) > 1.5 And mh.CadData(j, 2) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 2) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 4) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 4) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 3) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.CadData(j, 3) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then '元の梁
                                    ' This is the end-point counterpart of the branch above,
                                    ' writing columns 4 and 5 instead of 2 and 3.
                                    For l = 1 To mh.LineCount
                                        ' The end-side skip test is the same as on the start side.
                                        ' It searches all lines for a kind 4 twin before anything
                                        ' is written.
                                        If mh.CadData(l, 0) = 4 And mh.CadData(l, 8) = mh.CadData(j, 8) Then
                                            If (mh.CadData(l, 2) >= (mh.CadData(j, 2) - mh.SakuzuGosa) And mh.CadData(l, 2) <= (mh.CadData(j, 2) + mh.SakuzuGosa)) And (mh.CadData(l, 4) >= (mh.CadData(j, 4) - mh.SakuzuGosa) And mh.CadData(l, 4) <= (mh.CadData(j, 4) + mh.SakuzuGosa)) And (mh.CadData(l, 1) >= (mh.CadData(j, 1) - mh.SakuzuGosa)) And (mh.CadData(l, 1) <= (mh.CadData(j, 1) + mh.SakuzuGosa)) And (mh.CadData(l, 3) >= (mh.CadData(j, 3) - mh.SakuzuGosa)) And (mh.CadData(l, 3) <= (mh.CadData(j, 3) + mh.SakuzuGosa)) Then
                                                GoTo SetugoJ
                                            ElseIf (mh.CadData(l, 2) >= (mh.CadData(j, 4) - mh.SakuzuGosa) And mh.CadData(l, 2) <= (mh.CadData(j, 4) + mh.SakuzuGosa)) And (mh.CadData(l, 4) >= (mh.CadData(j, 2) - mh.SakuzuGosa) And mh.CadData(l, 4) <= (mh.CadData(j, 2) + mh.SakuzuGosa)) And (mh.CadData(l, 1) >= (mh.CadData(j, 3) - mh.SakuzuGosa)) And (mh.CadData(l, 1) <= (mh.CadData(j, 3) + mh.SakuzuGosa)) And (mh.CadData(l, 3) >= (mh.CadData(j, 1) - mh.SakuzuGosa)) And (mh.CadData(l, 3) <= (mh.CadData(j, 1) + mh.SakuzuGosa)) Then
                                                GoTo SetugoJ
                                            End If
                                        End If
                                    Next l
                                    ' The kind 1 search runs only after the twin check, so a
                                    ' skipped line leaves columns 0 and 20 alone.
                                    For m = 1 To mh.SinCount
                                        '柱と梁の通り芯が一致するか
                                        If mh.SinData(m, 0) = 1 And mh.SinData(m, 1) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.SinData(m, 1) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then
                                            mh.KenkokuSetugo1(k + 1, 0) = mh.SinData(m, 9)
                                            mh.KenkokuSetugo1(k + 1, 20) = mh.SinData(m, 18)
                                        End If
                                    Next
                                    mh.KenkokuSetugo1(k + 1, 1) = (Val(ListBox1.Items(k).ToString) - 500000) / 10
                                    ' Column 16 gets SinData(i, 2), the axis coordinate of the
                                    ' entry being scanned. It is the same value on both sides of
                                    ' the line.
                                    mh.KenkokuSetugo1(k + 1, 16) = mh.SinData(i, 2)
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(j, 3) - mh.CadData(j, 1)) ^ 2 + (mh.CadData(j, 4) - mh.CadData(j, 2)) ^ 2))
                                    ' The same length rule as the start side applies, but the
                                    ' write goes to columns 4 and 5, with column 5 zeroed.
                                    If mh.CadData(j, 9) = 1 Then
                                        If mh.SumSyahen >= 900 Then
                                            mh.KenkokuSetugo1(k + 1, 4) = mh.CadData(j, 6)
                                            mh.KenkokuSetugo1(k + 1, 5) = 0
                                        End If
                                    Else
                                        ' A length of exactly 2000 with column 9 not 1 still
                                        ' writes, because the upper bound is inclusive.
                                        If mh.SumSyahen >= 900 And mh.SumSyahen <= 2000 Then
                                            mh.KenkokuSetugo1(k + 1, 4) = mh.CadData(j, 6)
                                            mh.KenkokuSetugo1(k + 1, 5) = 0
                                        End If
                                    End If
SetugoO04:
                                    ' Column 15 follows the same rule as on the start side,
                                    ' written for every kind 41 line that matched at its end and
                                    ' was not skipped.
                                    mh.KenkokuSetugo1(k + 1, 15) = ml.lnv
                                ElseIf (mh.CadData(j, 0) = 4 Or mh.CadData(j, 0) = 41) And ((mh.CadData(j, 2) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 2) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 1) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.CadData(j, 1) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa)) Or (mh.CadData(j, 4) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 4) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 3) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.CadData(j, 3) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa))) Then
                                    '*****ここから始まり
                                    For m = 1 To mh.SinCount
                                        '柱と梁の通り芯が一致するか
                                        If mh.SinData(m, 0) = 1 And mh.SinData(m, 1) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.SinData(m, 1) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then
                                            ' The catch-all runs the same kind 1 search as the
                                            ' other branches, so columns 0 and 20 can be replaced
                                            ' here too.
                                            mh.KenkokuSetugo1(k + 1, 0) = mh.SinData(m, 9)
                                            mh.KenkokuSetugo1(k + 1, 20) = mh.SinData(m, 18)
                                        End If
                                    Next
                                    ' This branch takes kind 4 or 41 lines that failed the tests
                                    ' above but have at least one end at both the axis and the
                                    ' point, e.g. a line touching the joint at one end only. Only
                                    ' columns 0, 20, 1 and 15 are written.
                                    mh.KenkokuSetugo1(k + 1, 1) = (Val(ListBox1.Items(k).ToString) - 500000) / 10
' Example for this branch: a kind 41 line with both ends on the axis and its start at the point,
' but with column 6 at 1.2, fails the kind 41 tests and lands here.
SetugoO2:
                                    ' No depth or width is written in this branch. A row reached
                                    ' only through it keeps whatever columns 2 to 5 held before.
                                    mh.KenkokuSetugo1(k + 1, 15) = ml.lnv
                                ElseIf mh.CadData(j, 0) = 6 And mh.CadData(j, 2) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 2) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 1) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.CadData(j, 1) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then
                                    ' Kind 6 lines are matched on their start point only, so a
                                    ' touch at the end point is not recorded.
                                    For m = 1 To mh.SinCount
                                        '柱と梁の通り芯が一致するか
                                        If mh.SinData(m, 0) = 1 And mh.SinData(m, 1) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.SinData(m, 1) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then
                                            ' A kind 6 line cannot satisfy any earlier branch,
                                            ' since each of them demands kind 4 or 41, so this is
                                            ' its only way in.
                                            mh.KenkokuSetugo1(k + 1, 0) = mh.SinData(m, 9)
                                            mh.KenkokuSetugo1(k + 1, 20) = mh.SinData(m, 18)
                                        End If
                                    Next
                                    ' Column 1 is set from the list point as in every other
                                    ' branch, so all of them agree on this column for a given
                                    ' item.
                                    mh.KenkokuSetugo1(k + 1, 1) = (Val(ListBox1.Items(k).ToString) - 500000) / 10
SetugoO5:
                                    ' Column 15 is written for kind 6 lines as well, so it changes
                                    ' whenever any branch of this chain matched.
                                    mh.KenkokuSetugo1(k + 1, 15) = ml.lnv
                                End If
                            ElseIf mh.CadData(j, 8) = 2 Then
                                ' The KenkokuSetugo2 branches mirror those above and write the
                                ' same columns. Both sides look up their original beam for any
                                ' length of 900 or more.
                                If mh.CadData(j, 0) = 4 And mh.CadData(j, 2) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 2) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 4) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 4) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 1) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.CadData(j, 1) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then
                                    '座標値盤でDKでX軸が違うもの
                                    For m = 1 To mh.SinCount
                                        '柱と梁の通り芯が一致するか
                                        If mh.SinData(m, 0) = 1 And mh.SinData(m, 1) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.SinData(m, 1) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then
                                            ' Row k + 1 of KenkokuSetugo2 is separate from row k +
                                            ' 1 of KenkokuSetugo1. The same list item can fill
                                            ' both tables when lines with column 8 at 1 and at 2
                                            ' both meet it.
                                            mh.KenkokuSetugo2(k + 1, 0) = mh.SinData(m, 9)
                                            mh.KenkokuSetugo2(k + 1, 20) = mh.SinData(m, 18)
                                        End If
                                    Next
                                    ' Column 1 of KenkokuSetugo2 gets the same decoded point as in
                                    ' the first table. For item "512345" that is 1234.5.
                                    mh.KenkokuSetugo2(k + 1, 1) = (Val(ListBox1.Items(k).ToString) - 500000) / 10
                                    ' The length is computed the same way as for table 1,
                                    ' truncated toward zero by Fix.
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(j, 3) - mh.CadData(j, 1)) ^ 2 + (mh.CadData(j, 4) - mh.CadData(j, 2)) ^ 2))
                                    ' The thresholds are the same as for table 1. With Miman900Chk
                                    ' set, a length of 650 passes straight on, while without it
                                    ' the same length goes to the wall check.
                                    If mh.Miman900Chk = True AndAlso mh.SumSyahen >= 599 Then

                                    ElseIf mh.SumSyahen < 899 Then
                                        '連壁チェック
                                        If mh.DFRenkabe = False Then
                                            ' A drop here still leaves columns 0, 20 and 1 of
                                            ' KenkokuSetugo2 written for this row.
                                            GoTo SetugoO11
                                        Else
                                            ' Slots are filled in the same order as for table 1,
                                            ' from the same CadData columns.
                                            mh.RenkabeDATAChk(0) = mh.CadData(j, 0)
                                            mh.RenkabeDATAChk(1) = mh.CadData(j, 1)
                                            mh.RenkabeDATAChk(2) = mh.CadData(j, 2)
                                            mh.RenkabeDATAChk(3) = mh.CadData(j, 3)
                                            mh.RenkabeDATAChk(4) = mh.CadData(j, 4)
                                            ' Slot 5 gets column 8, which is 2 on this path. The
                                            ' wall check receives 2 here instead of the 1 sent
                                            ' from the KenkokuSetugo1 branches.
                                            mh.RenkabeDATAChk(5) = mh.CadData(j, 8)
                                            mh.RenkabeDATAChk(6) = mh.CadData(j, 12)
                                            ' The call again relies on every slot having been set
                                            ' just above it.
                                            mh.RenkabeChk()
                                            If mh.Renkabe = False Then
                                                GoTo SetugoO11
                                            End If
                                        End If
                                    End If
                                    ' The depth rule is the same as for table 1. Column 5 above
                                    ' 3.2 compares column 13 with column 6, otherwise with column
                                    ' 9.
                                    If Val(mh.CadData(j, 5)) > 3.2 Then
                                        If Val(mh.CadData(j, 13)) > Val(mh.CadData(j, 6)) Then
                                            mh.KenkokuSetugo2(k + 1, 2) = mh.CadData(j, 13)
                                        Else
                                            mh.KenkokuSetugo2(k + 1, 2) = mh.CadData(j, 6)
                                        End If
                                    Else
                                        If Val(mh.CadData(j, 13)) > Val(mh.CadData(j, 9)) Then
                                            mh.KenkokuSetugo2(k + 1, 2) = mh.CadData(j, 13)
                                        Else
                                            mh.KenkokuSetugo2(k + 1, 2) = mh.CadData(j, 9)
                                        End If
                                    End If
                                    '勾配元を梁幅にする
                                    mh.KenkokuSetugo2(k + 1, 27) = mh.CadData(j, 9)
                                    ' The width follows the same rule as for table 1, so column 10
                                    ' at 30 and column 11 at 5 give 35.
                                    If mh.CadData(j, 10) = 30 Then
                                        mh.KenkokuSetugo2(k + 1, 3) = mh.CadData(j, 10) + mh.CadData(j, 11)
                                    Else
                                        mh.KenkokuSetugo2(k + 1, 3) = mh.CadData(j, 10)
                                    End If
                                    ' A length of 899 passed the wall check by its size but is
                                    ' below 900, so it skips this lookup and column 29 keeps its
                                    ' old value.
                                    If mh.SumSyahen >= 900 Then
                                        For l = 1 To mh.LineCount
                                            ' Because the column 8 cells must match, the twin must
                                            ' also have column 8 equal to 2, so lines of table 1
                                            ' are never taken as twins here.
                                            If mh.CadData(l, 0) = 41 And mh.CadData(l, 8) = mh.CadData(j, 8) And mh.CadData(l, 9) = 1 Then
                                                '元の梁が見つかった場合
                                                If (mh.CadData(l, 2) >= (mh.CadData(j, 2) - mh.SakuzuGosa) And mh.CadData(l, 2) <= (mh.CadData(j, 2) + mh.SakuzuGosa)) And (mh.CadData(l, 4) >= (mh.CadData(j, 4) - mh.SakuzuGosa) And mh.CadData(l, 4) <= (mh.CadData(j, 4) + mh.SakuzuGosa)) And (mh.CadData(l, 1) >= (mh.CadData(j, 1) - mh.SakuzuGosa)) And (mh.CadData(l, 1) <= (mh.CadData(j, 1) + mh.SakuzuGosa)) And (mh.CadData(l, 3) >= (mh.CadData(j, 3) - mh.SakuzuGosa)) And (mh.CadData(l, 3) <= (mh.CadData(j, 3) + mh.SakuzuGosa)) Then
                                                    If Val(mh.CadData(l, 6)) > 1.5 Then
                                                        ' The Val result of the twin's column 6 goes into
                                                        ' column 29 of KenkokuSetugo2. When more than one
                                                        ' twin matches, the last one in CadData order wins.
                                                        mh.KenkokuSetugo2(k + 1, 29) = Val(mh.CadData(l, 6))
                                                    End If
                                                ElseIf (mh.CadData(l, 2) >= (mh.CadData(j, 4) - mh.SakuzuGosa) And mh.CadData(l, 2) <= (mh.CadData(j, 4) + mh.SakuzuGosa)) And (mh.CadData(l, 4) >= (mh.CadData(j, 2) - mh.SakuzuGosa) And mh.CadData(l, 4) <= (mh.CadData(j, 2) + mh.SakuzuGosa)) And (mh.CadData(l, 1) >= (mh.CadData(j, 3) - mh.SakuzuGosa)) And (mh.CadData(l, 1) <= (mh.CadData(j, 3) + mh.SakuzuGosa)) And (mh.CadData(l, 3) >= (mh.CadData(j, 1) - mh.SakuzuGosa)) And (mh.CadData(l, 3) <= (mh.CadData(j, 1) + mh.SakuzuGosa)) Then
                                                    If Val(mh.CadData(l, 6)) > 1.5 Then
                                                        mh.KenkokuSetugo2(k + 1, 29) = Val(mh.CadData(l, 6))
                                                    End If

                                                End If
                                            End If
                                        Next l
                                    End If
SetugoO11:
                                    ' Column 15 of KenkokuSetugo2 is written on the normal path
                                    ' and after either drop.
                                    mh.KenkokuSetugo2(k + 1, 15) = ml.lnv
                                ElseIf mh.CadData(j, 0) = 4 And mh.CadData(j, 2) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 2) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 4) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 4) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 3) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.CadData(j, 3) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then
                                    ' The end-point branch of table 2 repeats the kind 1 search
                                    ' for the same point.
                                    For m = 1 To mh.SinCount
                                        '柱と梁の通り芯が一致するか
                                        If mh.SinData(m, 0) = 1 And mh.SinData(m, 1) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.SinData(m, 1) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then
                                            mh.KenkokuSetugo2(k + 1, 0) = mh.SinData(m, 9)
                                            mh.KenkokuSetugo2(k + 1, 20) = mh.SinData(m, 18)
                                        End If
                                    Next
                                    ' Column 1 is set before the length test, so it survives a
                                    ' drop at the wall check.
                                    mh.KenkokuSetugo2(k + 1, 1) = (Val(ListBox1.Items(k).ToString) - 500000) / 10
                                    ' The length uses both ends, so a start match and an end match
                                    ' of the same line give the same value.
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(j, 3) - mh.CadData(j, 1)) ^ 2 + (mh.CadData(j, 4) - mh.CadData(j, 2)) ^ 2))
                                    ' The same threshold logic as on the start side decides
                                    ' whether the wall check runs.
                                    If mh.Miman900Chk = True AndAlso mh.SumSyahen >= 599 Then

                                    ElseIf mh.SumSyahen < 899 Then
                                        '連壁チェック
                                        If mh.DFRenkabe = False Then
                                            ' A drop skips columns 4, 5, 28 and 30 of
                                            ' KenkokuSetugo2.
                                            GoTo SetugoO12
                                        Else
                                            mh.RenkabeDATAChk(0) = mh.CadData(j, 0)
                                            mh.RenkabeDATAChk(1) = mh.CadData(j, 1)
                                            mh.RenkabeDATAChk(2) = mh.CadData(j, 2)
                                            mh.RenkabeDATAChk(3) = mh.CadData(j, 3)
                                            mh.RenkabeDATAChk(4) = mh.CadData(j, 4)
                                            ' Slot 5 again carries 2, the table selector of this
                                            ' path.
                                            mh.RenkabeDATAChk(5) = mh.CadData(j, 8)
                                            mh.RenkabeDATAChk(6) = mh.CadData(j, 12)
                                            mh.RenkabeChk()
                                            If mh.Renkabe = False Then
                                                GoTo SetugoO12
                                            End If
                                        End If
                                    End If
                                    ' The end-side depth is stored in column 4 of KenkokuSetugo2
                                    ' by the same rule.
                                    If Val(mh.CadData(j, 5)) > 3.2 Then
                                        If Val(mh.CadData(j, 13)) > Val(mh.CadData(j, 6)) Then
                                            mh.KenkokuSetugo2(k + 1, 4) = mh.CadData(j, 13)
                                        Else
                                            mh.KenkokuSetugo2(k + 1, 4) = mh.CadData(j, 6)
                                        End If
                                    Else
                                        If Val(mh.CadData(j, 13)) > Val(mh.CadData(j, 9)) Then
                                            mh.KenkokuSetugo2(k + 1, 4) = mh.CadData(j, 13)
                                        Else
                                            mh.KenkokuSetugo2(k + 1, 4) = mh.CadData(j, 9)
                                        End If
                                    End If
                                    '勾配元を梁幅にする
                                    mh.KenkokuSetugo2(k + 1, 28) = mh.CadData(j, 9)
                                    ' Column 5 takes the width the same way as on the start side.
                                    If mh.CadData(j, 10) = 30 Then
                                        mh.KenkokuSetugo2(k + 1, 5) = mh.CadData(j, 10) + mh.CadData(j, 11)
                                    Else
                                        mh.KenkokuSetugo2(k + 1, 5) = mh.CadData(j, 10)
                                    End If
                                    ' The end side of table 2 also looks up its twin only at 900
                                    ' and above.
                                    If mh.SumSyahen >= 900 Then
                                        For l = 1 To mh.LineCount
                                            ' The twin must be kind 41 with column 9 equal to 1
                                            ' and column 8 equal to 2.
                                            If mh.CadData(l, 0) = 41 And mh.CadData(l, 8) = mh.CadData(j, 8) And mh.CadData(l, 9) = 1 Then
                                                '元の梁が見つかった場合
                                                If (mh.CadData(l, 2) >= (mh.CadData(j, 2) - mh.SakuzuGosa) And mh.CadData(l, 2) <= (mh.CadData(j, 2) + mh.SakuzuGosa)) And (mh.CadData(l, 4) >= (mh.CadData(j, 4) - mh.SakuzuGosa) And mh.CadData(l, 4) <= (mh.CadData(j, 4) + mh.SakuzuGosa)) And (mh.CadData(l, 1) >= (mh.CadData(j, 1) - mh.SakuzuGosa)) And (mh.CadData(l, 1) <= (mh.CadData(j, 1) + mh.SakuzuGosa)) And (mh.CadData(l, 3) >= (mh.CadData(j, 3) - mh.SakuzuGosa)) And (mh.CadData(l, 3) <= (mh.CadData(j, 3) + mh.SakuzuGosa)) Then
                                                    If Val(mh.CadData(l, 6)) > 1.5 Then
                                                        ' The value goes into column 30, the end-side
                                                        ' counterpart of column 29.
                                                        mh.KenkokuSetugo2(k + 1, 30) = Val(mh.CadData(l, 6))
                                                    End If
                                                ElseIf (mh.CadData(l, 2) >= (mh.CadData(j, 4) - mh.SakuzuGosa) And mh.CadData(l, 2) <= (mh.CadData(j, 4) + mh.SakuzuGosa)) And (mh.CadData(l, 4) >= (mh.CadData(j, 2) - mh.SakuzuGosa) And mh.CadData(l, 4) <= (mh.CadData(j, 2) + mh.SakuzuGosa)) And (mh.CadData(l, 1) >= (mh.CadData(j, 3) - mh.SakuzuGosa)) And (mh.CadData(l, 1) <= (mh.CadData(j, 3) + mh.SakuzuGosa)) And (mh.CadData(l, 3) >= (mh.CadData(j, 1) - mh.SakuzuGosa)) And (mh.CadData(l, 3) <= (mh.CadData(j, 1) + mh.SakuzuGosa)) Then
                                                    If Val(mh.CadData(l, 6)) > 1.5 Then
                                                        mh.KenkokuSetugo2(k + 1, 30) = Val(mh.CadData(l, 6))
                                                    End If

                                                End If
                                            End If
                                        Next l
                                    End If
SetugoO12:
                                    ' Column 15 is written after the end-side drops as well as on
                                    ' the normal path.
                                    mh.KenkokuSetugo2(k + 1, 15) = ml.lnv
                                ElseIf mh.CadData(j, 0) = 41 And mh.CadData(j, 11) = 1 And Val(mh.CadData(j, 6)) > 1.5 And mh.CadData(j, 2) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 2) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 4) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 4) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 1) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.CadData(j, 1) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then '元の梁
                                    ' The kind 4 twin search for table 2 compares column 8, so
                                    ' only kind 4 lines of table 2 can cause a skip.
                                    For l = 1 To mh.LineCount
                                        If mh.CadData(l, 0) = 4 And mh.CadData(l, 8) = mh.CadData(j, 8) Then
                                            If (mh.CadData(l, 2) >= (mh.CadData(j, 2) - mh.SakuzuGosa) And mh.CadData(l, 2) <= (mh.CadData(j, 2) + mh.SakuzuGosa)) And (mh.CadData(l, 4) >= (mh.CadData(j, 4) - mh.SakuzuGosa) And mh.CadData(l, 4) <= (mh.CadData(j, 4) + mh.SakuzuGosa)) And (mh.CadData(l, 1) >= (mh.CadData(j, 1) - mh.SakuzuGosa)) And (mh.CadData(l, 1) <= (mh.CadData(j, 1) + mh.SakuzuGosa)) And (mh.CadData(l, 3) >= (mh.CadData(j, 3) - mh.SakuzuGosa)) And (mh.CadData(l, 3) <= (mh.CadData(j, 3) + mh.SakuzuGosa)) Then
                                                ' The skip comes before any write, so this line
                                                ' leaves row k + 1 of KenkokuSetugo2 unchanged.
                                                GoTo SetugoJ
                                            ElseIf (mh.CadData(l, 2) >= (mh.CadData(j, 4) - mh.SakuzuGosa) And mh.CadData(l, 2) <= (mh.CadData(j, 4) + mh.SakuzuGosa)) And (mh.CadData(l, 4) >= (mh.CadData(j, 2) - mh.SakuzuGosa) And mh.CadData(l, 4) <= (mh.CadData(j, 2) + mh.SakuzuGosa)) And (mh.CadData(l, 1) >= (mh.CadData(j, 3) - mh.SakuzuGosa)) And (mh.CadData(l, 1) <= (mh.CadData(j, 3) + mh.SakuzuGosa)) And (mh.CadData(l, 3) >= (mh.CadData(j, 1) - mh.SakuzuGosa)) And (mh.CadData(l, 3) <= (mh.CadData(j, 1) + mh.SakuzuGosa)) Then
                                                GoTo SetugoJ
                                            End If
                                        End If
                                    Next l
                                    ' The kind 1 search runs only when no twin was found.
                                    For m = 1 To mh.SinCount
                                        '柱と梁の通り芯が一致するか
                                        If mh.SinData(m, 0) = 1 And mh.SinData(m, 1) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.SinData(m, 1) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then
                                            mh.KenkokuSetugo2(k + 1, 0) = mh.SinData(m, 9)
                                            mh.KenkokuSetugo2(k + 1, 20) = mh.SinData(m, 18)
                                        End If
                                    Next
                                    mh.KenkokuSetugo2(k + 1, 1) = (Val(ListBox1.Items(k).ToString) - 500000) / 10
                                    ' Column 16 of KenkokuSetugo2 records the axis coordinate, as
                                    ' it does in table 1.
                                    mh.KenkokuSetugo2(k + 1, 16) = mh.SinData(i, 2)
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(j, 3) - mh.CadData(j, 1)) ^ 2 + (mh.CadData(j, 4) - mh.CadData(j, 2)) ^ 2))
                                    ' Column 9 equal to 1 removes the upper bound. For example, a
                                    ' length of 3000 writes only when column 9 is 1.
                                    If mh.CadData(j, 9) = 1 Then
                                        If mh.SumSyahen >= 900 Then
                                            mh.KenkokuSetugo2(k + 1, 2) = mh.CadData(j, 6)
                                            mh.KenkokuSetugo2(k + 1, 3) = 0
                                        End If
                                    Else
                                        ' Both bounds are inclusive, as for table 1.
                                        If mh.SumSyahen >= 900 And mh.SumSyahen <= 2000 Then
                                            mh.KenkokuSetugo2(k + 1, 2) = mh.CadData(j, 6)
                                            mh.KenkokuSetugo2(k + 1, 3) = 0
                                        End If
                                    End If
SetugoO13:
                                    ' Column 15 is written for every kind 41 start match that was
                                    ' not skipped.
                                    mh.KenkokuSetugo2(k + 1, 15) = ml.lnv
                                ElseIf mh.CadData(j, 0) = 41 And mh.CadData(j, 11) = 1 And Val(mh.CadData(j, 6)) > 1.5 And mh.CadData(j, 2) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 2) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 4) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 4) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 3) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.CadData(j, 3) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then '元の梁
                                    ' The end-side twin search is the same as on the start side.
                                    For l = 1 To mh.LineCount
                                        If mh.CadData(l, 0) = 4 And mh.CadData(l, 8) = mh.CadData(j, 8) Then
                                            If (mh.CadData(l, 2) >= (mh.CadData(j, 2) - mh.SakuzuGosa) And mh.CadData(l, 2) <= (mh.CadData(j, 2) + mh.SakuzuGosa)) And (mh.CadData(l, 4) >= (mh.CadData(j, 4) - mh.SakuzuGosa) And mh.CadData(l, 4) <= (mh.CadData(j, 4) + mh.SakuzuGosa)) And (mh.CadData(l, 1) >= (mh.CadData(j, 1) - mh.SakuzuGosa)) And (mh.CadData(l, 1) <= (mh.CadData(j, 1) + mh.SakuzuGosa)) And (mh.CadData(l, 3) >= (mh.CadData(j, 3) - mh.SakuzuGosa)) And (mh.CadData(l, 3) <= (mh.CadData(j, 3) + mh.SakuzuGosa)) Then
                                                ' The skip jumps straight to the next line in
                                                ' CadData.
                                                GoTo SetugoJ
                                            ElseIf (mh.CadData(l, 2) >= (mh.CadData(j, 4) - mh.SakuzuGosa) And mh.CadData(l, 2) <= (mh.CadData(j, 4) + mh.SakuzuGosa)) And (mh.CadData(l, 4) >= (mh.CadData(j, 2) - mh.SakuzuGosa) And mh.CadData(l, 4) <= (mh.CadData(j, 2) + mh.SakuzuGosa)) And (mh.CadData(l, 1) >= (mh.CadData(j, 3) - mh.SakuzuGosa)) And (mh.CadData(l, 1) <= (mh.CadData(j, 3) + mh.SakuzuGosa)) And (mh.CadData(l, 3) >= (mh.CadData(j, 1) - mh.SakuzuGosa)) And (mh.CadData(l, 3) <= (mh.CadData(j, 1) + mh.SakuzuGosa)) Then
                                                GoTo SetugoJ
                                            End If
                                        End If
                                    Next l
                                    ' The kind 1 search is again reached only without a twin.
                                    For m = 1 To mh.SinCount
                                        '柱と梁の通り芯が一致するか
                                        If mh.SinData(m, 0) = 1 And mh.SinData(m, 1) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.SinData(m, 1) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then
                                            mh.KenkokuSetugo2(k + 1, 0) = mh.SinData(m, 9)
                                            mh.KenkokuSetugo2(k + 1, 20) = mh.SinData(m, 18)
                                        End If
                                    Next
                                    mh.KenkokuSetugo2(k + 1, 1) = (Val(ListBox1.Items(k).ToString) - 500000) / 10
                                    ' Column 16 gets the axis coordinate on the end side too.
                                    mh.KenkokuSetugo2(k + 1, 16) = mh.SinData(i, 2)
                                    ' mh.SumSyahen is not reset at the start of this method. After
                                    ' it returns, the field holds the last length computed by any
                                    ' branch.
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(j, 3) - mh.CadData(j, 1)) ^ 2 + (mh.CadData(j, 4) - mh.CadData(j, 2)) ^ 2))
                                    ' The end side writes columns 4 and 5 by the same length rule.
                                    If mh.CadData(j, 9) = 1 Then
                                        If mh.SumSyahen >= 900 Then
                                            mh.KenkokuSetugo2(k + 1, 4) = mh.CadData(j, 6)
                                            mh.KenkokuSetugo2(k + 1, 5) = 0
                                        End If
                                    Else
                                        ' A length from 900 to 2000 inclusive is needed when
                                        ' column 9 is not 1.
                                        If mh.SumSyahen >= 900 And mh.SumSyahen <= 2000 Then
                                            mh.KenkokuSetugo2(k + 1, 4) = mh.CadData(j, 6)
                                            mh.KenkokuSetugo2(k + 1, 5) = 0
                                        End If
                                    End If
SetugoO14:
                                    ' Column 15 is written here even when the length test failed.
                                    mh.KenkokuSetugo2(k + 1, 15) = ml.lnv
                                ElseIf (mh.CadData(j, 0) = 4 Or mh.CadData(j, 0) = 41) And ((mh.CadData(j, 2) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 2) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 1) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.CadData(j, 1) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa)) Or (mh.CadData(j, 4) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 4) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 3) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.CadData(j, 3) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa))) Then '***********ここから
                                    ' The catch-all of table 2 takes kind 4 or 41 lines that touch
                                    ' the joint at one end but failed the earlier tests.
                                    For m = 1 To mh.SinCount
                                        '柱と梁の通り芯が一致するか
                                        If mh.SinData(m, 0) = 1 And mh.SinData(m, 1) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.SinData(m, 1) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then
                                            mh.KenkokuSetugo2(k + 1, 0) = mh.SinData(m, 9)
                                            mh.KenkokuSetugo2(k + 1, 20) = mh.SinData(m, 18)
                                        End If
                                    Next
                                    ' Only columns 0, 20, 1 and 15 of KenkokuSetugo2 change in
                                    ' this branch.
                                    mh.KenkokuSetugo2(k + 1, 1) = (Val(ListBox1.Items(k).ToString) - 500000) / 10
SetugoO22:
                                    ' Depth and width columns keep their earlier values in this
                                    ' branch.
                                    mh.KenkokuSetugo2(k + 1, 15) = ml.lnv
                                ElseIf mh.CadData(j, 0) = 6 And mh.CadData(j, 2) >= (mh.SinData(i, 2) - mh.SakuzuGosa) And mh.CadData(j, 2) <= (mh.SinData(i, 2) + mh.SakuzuGosa) And mh.CadData(j, 1) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.CadData(j, 1) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then
                                    ' Kind 6 lines of table 2 are matched on their start point
                                    ' only, as in table 1.
                                    For m = 1 To mh.SinCount
                                        '柱と梁の通り芯が一致するか
                                        If mh.SinData(m, 0) = 1 And mh.SinData(m, 1) >= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) - mh.SakuzuGosa) And mh.SinData(m, 1) <= (((Val(ListBox1.Items(k).ToString) - 500000) / 10) + mh.SakuzuGosa) Then
                                            mh.KenkokuSetugo2(k + 1, 0) = mh.SinData(m, 9)
                                            mh.KenkokuSetugo2(k + 1, 20) = mh.SinData(m, 18)
                                        End If
                                    Next
                                    ' Column 1 is set from the list point for kind 6 lines too.
                                    mh.KenkokuSetugo2(k + 1, 1) = (Val(ListBox1.Items(k).ToString) - 500000) / 10
SetugoO23:
                                    ' This is the last write of the chain. A line that reached no
                                    ' branch goes on to the next line without changing the row.
                                    mh.KenkokuSetugo2(k + 1, 15) = ml.lnv
                                End If
                            End If
                        End If
' This is the target of the skip for kind 41 lines that have a kind 4 twin. It sits just before
' Next j, so the jump moves on to the next line with nothing written for this one, not even column
' 15.
SetugoJ:
                    Next j
                Next k
            End If
        Next i
        'ここまでSetu2のListBox
SetugoO:
        ' The stored count is copied from SetugoTenX, not from the number of rows written above.
        ' It is set even when JikuHyoji is not 1 or the item limit was reached.
        mh.KenkokuSetugoCount = mh.SetugoTenX
    End Sub
End Class
