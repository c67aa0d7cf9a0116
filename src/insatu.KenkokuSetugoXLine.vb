Partial Public Class insatu
    Inherits Form

    ''' <summary>
    ''' Fills rows 1 to 50 of KenkokuSetugo1 (drawn lines of group 1) and KenkokuSetugo2 (group 2).
    ''' Each row matches one listed position, with list index Xi going to row Xi + 1. Only grid
    ''' lines with SinData column 0 = 2 whose column 9 equals mh.YTori are used, and only when
    ''' JikuHyoji is 1. This routine never clears a row, so cells it does not write keep their
    ''' earlier values.
    ''' </summary>
    Private Sub FillKenkokuSetugoXLine()
        ' Xi walks list indexes, Xi2 walks the drawn lines in CadData, SinCnt walks the grid line
        ' being matched, and kao walks the grid lines again when a label is looked up. Each is an
        ' ordinary For variable, reset whenever its loop starts.
        Dim Xi As Integer, Xi2 As Integer, SinCnt As Integer, kao As Integer
        ' Xc serves two different searches. In the wall branches it scans for a matching brace,
        ' and in the brace branches it scans for a covering wall. Its starting value of 0 is never
        ' read, because every use is a For loop that sets it first.
        Dim Xc As Integer = 0
        ' TTTT holds an Integer inside an Object, so the bound TTTT - 1 in the position loop is
        ' worked out at run time. A For bound is evaluated once, when its loop starts, so each
        ' grid line gets the same number of positions.
        Dim TTTT As Object
        ' Rows are capped at 50, the same cap applied to KenkokuSetugoCount at the end. An empty
        ' list gives 0, so the position loop does not run.
        If ListBox1.Items.Count > 50 Then
            ' With 80 list items only indexes 0 to 49 are visited, so rows 1 to 50 are the most
            ' that can be filled.
            TTTT = 50
        Else
            TTTT = ListBox1.Items.Count
        End If
        ' SinData and CadData rows are read from 1 up to their counts.
        For SinCnt = 1 To mh.SinCount
            ' And does not short-circuit, so all three tests are evaluated for every grid row.
            ' When JikuHyoji is not 1, the loop still runs to SinCount but writes nothing. Column
            ' 2 of the matched grid line is the value that both Y ends of a drawn line are
            ' compared against, with both bounds inclusive. For example, with SinData column 2 =
            ' 3000 and SakuzuGosa = 5, ends from 2995 to 3005 match, and 3005.1 does not.
            If mh.JikuHyoji = 1 And mh.SinData(SinCnt, 0) = 2 And mh.SinData(SinCnt, 9) = mh.YTori Then
                ' Positions form the inner loop under each grid line. When several grid lines
                ' qualify, the one processed last in SinData order writes last to any cell they
                ' share. Row Xi + 1 never passes 50, because TTTT is capped.
                For Xi = 0 To TTTT - 1
                    ' Every drawn line is tested against every position, so one line can write to
                    ' two rows of the same table: the row for the position at its start X and the
                    ' row for the position at its end X. Later lines in CadData order overwrite
                    ' the cells that earlier lines wrote for the same row.
                    For Xi2 = 1 To mh.LineCount
                        ' Only line types 4, 41 and 6 are considered. Group numbers (column 8)
                        ' other than 1 and 2 are ignored.
                        If mh.CadData(Xi2, 0) = 4 Or mh.CadData(Xi2, 0) = 41 Or mh.CadData(Xi2, 0) = 6 Then
                            ' Within a group, the ElseIf branches are tried in order, and at most
                            ' one runs for each line and position. A type 4 line that lies fully
                            ' on the grid line takes the first branch when its start X is at the
                            ' position and the second when only its end X is. Type 4 and 41 lines
                            ' that fail every earlier branch but have one end on the grid line at
                            ' the position reach the general branch, which records no rating.
                            If mh.CadData(Xi2, 8) = 1 Then '通り芯が合っているか
                                ' Wall branch for the start side. It matches a type 4 line whose
                                ' two Y ends (columns 2 and 4) lie on this grid line within
                                ' SakuzuGosa and whose start X (column 1) is at the listed
                                ' position. It fills columns 2, 3, 27 and 29.
                                If mh.CadData(Xi2, 0) = 4 And mh.CadData(Xi2, 2) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 2) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 4) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 4) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 1) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.CadData(Xi2, 1) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa Then
                                    ' The label search runs again for every line that matches this
                                    ' position. Columns 0 and 20 of the row can therefore be
                                    ' rewritten many times, but the values depend only on the
                                    ' position and the grid lines, not on the drawn line.
                                    For kao = 1 To mh.SinCount
                                        ' Grid lines of the other kind (SinData column 0 = 1)
                                        ' lying at this position give the label (column 9) and the
                                        ' value copied to column 20. If several match, the last
                                        ' one wins. If none match, columns 0 and 20 keep their
                                        ' earlier values.
                                        If mh.SinData(kao, 0) = 1 And (mh.SinData(kao, 1) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.SinData(kao, 1) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa) Then
                                            mh.KenkokuSetugo1(Xi + 1, 0) = mh.SinData(kao, 9)
                                            mh.KenkokuSetugo1(Xi + 1, 20) = mh.SinData(kao, 18)
                                        End If
                                    Next
                                    ' The list text holds a position stored as (value × 10) +
                                    ' 500000. For example, "512000" gives (512000 − 500000) / 10 =
                                    ' 1200 and "499000" gives −100. Text that Val cannot read
                                    ' counts as 0 and so becomes −50000.
                                    mh.KenkokuSetugo1(Xi + 1, 1) = (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10#
                                    ' The line length is truncated to a whole number. For example,
                                    ' ends 600 apart in X and 800 apart in Y give Fix(1000) =
                                    ' 1000, and 899.9 gives 899.
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(Xi2, 3) - mh.CadData(Xi2, 1)) ^ 2 + (mh.CadData(Xi2, 4) - mh.CadData(Xi2, 2)) ^ 2))
                                    ' When Miman900Chk is set, any line of 599 or more goes
                                    ' straight on to the ratings. Shorter lines only go on if
                                    ' DFRenkabe is set and mh.RenkabeChk leaves mh.Renkabe True.
                                    ' Otherwise the jump to MimanNo_ skips every rating column and
                                    ' writes only column 15.
                                    If mh.Miman900Chk = True AndAlso mh.SumSyahen >= 599 Then
                                    ElseIf mh.SumSyahen < 899 Then
                                        ' Only lengths below 899 that Miman900Chk did not let
                                        ' through reach this test. With Miman900Chk off, a 700
                                        ' line comes here, while an 899 line goes straight on to
                                        ' the ratings. With it on, 599 goes straight on and 598
                                        ' comes here. An 899 line is rated but gets no brace
                                        ' search, because that search needs 900.
                                        If mh.DFRenkabe = True Then
                                            ' The line's columns 0 to 4, 8 and 12 are packed in
                                            ' this order before mh.RenkabeChk runs. Only
                                            ' mh.Renkabe is read back afterwards.
                                            mh.RenkabeDATAChk(0) = mh.CadData(Xi2, 0)
                                            mh.RenkabeDATAChk(1) = mh.CadData(Xi2, 1)
                                            mh.RenkabeDATAChk(2) = mh.CadData(Xi2, 2)
                                            mh.RenkabeDATAChk(3) = mh.CadData(Xi2, 3)
                                            mh.RenkabeDATAChk(4) = mh.CadData(Xi2, 4)
                                            ' Slot 5 takes the group number from column 8, and
                                            ' slot 6 takes column 12. From slot 5 on, the slot
                                            ' numbers no longer match the source columns.
                                            mh.RenkabeDATAChk(5) = mh.CadData(Xi2, 8)
                                            mh.RenkabeDATAChk(6) = mh.CadData(Xi2, 12)
                                            ' The result is tested at once, before any other
                                            ' line's values are packed, so each call decides only
                                            ' for the line packed just above.
                                            mh.RenkabeChk()
                                            If mh.Renkabe = False Then
                                                ' By the time this jump happens, the label lookup,
                                                ' column 1 and mh.SumSyahen have already been
                                                ' written, because those steps run before the length
                                                ' test. Only the rating, columns 27 and 3 and the
                                                ' brace value are skipped.
                                                GoTo MimanNo_
                                            End If
                                        Else
                                            ' Without DFRenkabe, no short wall is rated on the
                                            ' start side. Every wall under 899 that Miman900Chk
                                            ' did not pass takes this jump.
                                            GoTo MimanNo_
                                        End If
                                    End If
                                    ' The rating is the larger of column 13 and a base value. The
                                    ' base is column 6 when column 5 is above 3.2, and column 9
                                    ' otherwise. The comparison uses Val, but the raw cell is
                                    ' stored, and a tie keeps the base. Example: column 5 = 4,
                                    ' column 13 = 2.5 and column 6 = 3 give 3.
                                    If Val(mh.CadData(Xi2, 5)) > 3.2 Then
                                        ' Val turns text it cannot read into 0 for the comparison
                                        ' only. So an unreadable column 13 never beats a base of 0
                                        ' or more, and in that case the base cell is stored as it
                                        ' stands.
                                        If Val(mh.CadData(Xi2, 13)) > (Val(mh.CadData(Xi2, 6))) Then
                                            mh.KenkokuSetugo1(Xi + 1, 2) = mh.CadData(Xi2, 13)
                                        Else
                                            mh.KenkokuSetugo1(Xi + 1, 2) = mh.CadData(Xi2, 6)
                                        End If
                                    Else
                                        ' A column 5 of exactly 3.2 is not above 3.2, so it lands
                                        ' here and column 9 is the base. For example, column 13 =
                                        ' 2 and column 9 = 2 tie, and the tie stores column 9.
                                        If Val(mh.CadData(Xi2, 13)) > (Val(mh.CadData(Xi2, 9))) Then
                                            mh.KenkokuSetugo1(Xi + 1, 2) = mh.CadData(Xi2, 13)
                                        Else
                                            mh.KenkokuSetugo1(Xi + 1, 2) = mh.CadData(Xi2, 9)
                                        End If
                                    End If
                                    ' Column 27 always gets the raw column 9, whichever base value
                                    ' was chosen for column 2.
                                    mh.KenkokuSetugo1(Xi + 1, 27) = mh.CadData(Xi2, 9)
                                    ' Only when column 10 is exactly 30 is column 11 added to it.
                                    ' For example, 30 and 5 store 35, while 25 and 5 store 25.
                                    If mh.CadData(Xi2, 10) = 30 Then
                                        mh.KenkokuSetugo1(Xi + 1, 3) = mh.CadData(Xi2, 10) + mh.CadData(Xi2, 11)
                                    Else
                                        ' Any column 10 value other than exactly 30, such as 29 or
                                        ' 31, is stored unchanged and column 11 is ignored.
                                        mh.KenkokuSetugo1(Xi + 1, 3) = mh.CadData(Xi2, 10)

                                    End If
                                    ' A brace is looked for only when the wall is 900 or more
                                    ' long. It must be a type 41 line of the
                                    ' same group with column 9 = 1 and both ends matching, drawn
                                    ' in either direction. Every matching brace above 1.5
                                    ' overwrites column 29, so the last one in CadData order is
                                    ' kept.
                                    If mh.SumSyahen >= 900 Then
                                        ' The scan covers every drawn line, including the wall
                                        ' itself. The wall is type 4, so it fails the type 41 test
                                        ' and never counts as its own brace.
                                        For Xc = 1 To mh.LineCount
                                            ' The group must equal the wall's group, so only group
                                            ' 1 braces can match here. The brace must also have
                                            ' column 9 = 1, which is a different column from the
                                            ' column 11 test used to enter the brace branches
                                            ' further down.
                                            If mh.CadData(Xc, 0) = 41 And mh.CadData(Xc, 8) = mh.CadData(Xi2, 8) And mh.CadData(Xc, 9) = 1 Then
                                                ' This is the same-direction test: brace start
                                                ' against wall start and brace end against wall end,
                                                ' each of the four coordinates within SakuzuGosa. A
                                                ' brace drawn from the wall's end to its start fails
                                                ' this test and is tried by the reversed test in the
                                                ' ElseIf.
                                                If mh.CadData(Xc, 2) >= mh.CadData(Xi2, 2) - mh.SakuzuGosa And mh.CadData(Xc, 2) <= mh.CadData(Xi2, 2) + mh.SakuzuGosa And mh.CadData(Xc, 4) >= mh.CadData(Xi2, 4) - mh.SakuzuGosa And mh.CadData(Xc, 4) <= mh.CadData(Xi2, 4) + mh.SakuzuGosa And mh.CadData(Xc, 1) >= mh.CadData(Xi2, 1) - mh.SakuzuGosa And mh.CadData(Xc, 1) <= mh.CadData(Xi2, 1) + mh.SakuzuGosa And mh.CadData(Xc, 3) >= mh.CadData(Xi2, 3) - mh.SakuzuGosa And mh.CadData(Xc, 3) <= mh.CadData(Xi2, 3) + mh.SakuzuGosa Then
                                                    ' The threshold is strict: a brace value of 1.5 is
                                                    ' ignored and 2 is stored. Unlike column 2, which
                                                    ' stores the raw cell, column 29 stores the number
                                                    ' Val produced.
                                                    If Val(mh.CadData(Xc, 6)) > 1.5 Then
                                                        mh.KenkokuSetugo1(Xi + 1, 29) = Val(mh.CadData(Xc, 6))
                                                    End If
                                                ElseIf mh.CadData(Xc, 2) >= mh.CadData(Xi2, 4) - mh.SakuzuGosa And mh.CadData(Xc, 2) <= mh.CadData(Xi2, 4) + mh.SakuzuGosa And mh.CadData(Xc, 4) >= mh.CadData(Xi2, 2) - mh.SakuzuGosa And mh.CadData(Xc, 4) <= mh.CadData(Xi2, 2) + mh.SakuzuGosa And mh.CadData(Xc, 1) >= mh.CadData(Xi2, 3) - mh.SakuzuGosa And mh.CadData(Xc, 1) <= mh.CadData(Xi2, 3) + mh.SakuzuGosa And mh.CadData(Xc, 3) >= mh.CadData(Xi2, 1) - mh.SakuzuGosa And mh.CadData(Xc, 3) <= mh.CadData(Xi2, 1) + mh.SakuzuGosa Then
                                                    If Val(mh.CadData(Xc, 6)) > 1.5 Then
                                                        mh.KenkokuSetugo1(Xi + 1, 29) = Val(mh.CadData(Xc, 6))
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End If
' Control reaches MimanNo_ either by falling through after the brace search or by the jump from
' the short-line test. VB requires each label in a procedure to be unique, which is why every
' rated branch has its own.
MimanNo_:
                                    ' Every branch that records a joint, including the short-line
                                    ' jump, ends by writing ml.lnv to column 15.
                                    mh.KenkokuSetugo1(Xi + 1, 15) = ml.lnv
                                ElseIf mh.CadData(Xi2, 0) = 4 And mh.CadData(Xi2, 2) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 2) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 4) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 4) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 3) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.CadData(Xi2, 3) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa Then
                                    ' The end-side wall branch mirrors the start side but keys on
                                    ' the end X (column 3). Because it is an ElseIf, a wall whose
                                    ' start X also lies at this position is handled by the start
                                    ' branch instead. Its results go to columns 4, 5, 28 and 30.
                                    For kao = 1 To mh.SinCount
                                        If mh.SinData(kao, 0) = 1 And (mh.SinData(kao, 1) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.SinData(kao, 1) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa) Then
                                            mh.KenkokuSetugo1(Xi + 1, 0) = mh.SinData(kao, 9)
                                            mh.KenkokuSetugo1(Xi + 1, 20) = mh.SinData(kao, 18)
                                        End If
                                    Next
                                    ' Xi + 1 here is the row of the wall's end position. A wall
                                    ' spanning two listed positions therefore fills the start
                                    ' columns of one row and the end columns of another.
                                    mh.KenkokuSetugo1(Xi + 1, 1) = (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10#
                                    ' The length uses both ends of the line, so a wall gets the
                                    ' same value whether its start or its end matched.
                                    ' mh.SumSyahen is a member of mh, so after this routine it
                                    ' holds the length of the last line measured.
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(Xi2, 3) - mh.CadData(Xi2, 1)) ^ 2 + (mh.CadData(Xi2, 4) - mh.CadData(Xi2, 2)) ^ 2))
                                    ' Same short-line rule as the start side. Failing it jumps to
                                    ' MimanNoLs, so columns 4, 5, 28 and 30 are left untouched.
                                    If mh.Miman900Chk = True AndAlso mh.SumSyahen >= 599 Then
                                    ElseIf mh.SumSyahen < 899 Then
                                        ' The packing is the same as on the start side, in the
                                        ' same slot order, and again only mh.Renkabe is read back.
                                        If mh.DFRenkabe = True Then
                                            mh.RenkabeDATAChk(0) = mh.CadData(Xi2, 0)
                                            mh.RenkabeDATAChk(1) = mh.CadData(Xi2, 1)
                                            mh.RenkabeDATAChk(2) = mh.CadData(Xi2, 2)
                                            mh.RenkabeDATAChk(3) = mh.CadData(Xi2, 3)
                                            mh.RenkabeDATAChk(4) = mh.CadData(Xi2, 4)
                                            mh.RenkabeDATAChk(5) = mh.CadData(Xi2, 8)
                                            mh.RenkabeDATAChk(6) = mh.CadData(Xi2, 12)
                                            mh.RenkabeChk()
                                            If mh.Renkabe = False Then
                                                GoTo MimanNoLs
                                            End If
                                        Else
                                            ' Without DFRenkabe, every end-side wall under 899
                                            ' that Miman900Chk did not pass jumps past its
                                            ' ratings.
                                            GoTo MimanNoLs
                                        End If
                                    End If
                                    ' This is the start side's rating rule, stored in column 4.
                                    ' For example, column 5 = 4, column 13 = 5 and column 6 = 3
                                    ' store the raw column 13 cell.
                                    If Val(mh.CadData(Xi2, 5)) > 3.2 Then
                                        If Val(mh.CadData(Xi2, 13)) > (Val(mh.CadData(Xi2, 6))) Then
                                            mh.KenkokuSetugo1(Xi + 1, 4) = mh.CadData(Xi2, 13)
                                        Else
                                            mh.KenkokuSetugo1(Xi + 1, 4) = mh.CadData(Xi2, 6)
                                        End If
                                    Else
                                        If Val(mh.CadData(Xi2, 13)) > (Val(mh.CadData(Xi2, 9))) Then
                                            mh.KenkokuSetugo1(Xi + 1, 4) = mh.CadData(Xi2, 13)
                                        Else
                                            mh.KenkokuSetugo1(Xi + 1, 4) = mh.CadData(Xi2, 9)
                                        End If
                                    End If
                                    ' Column 28 is the end-side counterpart of column 27. It also
                                    ' gets the raw column 9, whichever base went into column 4.
                                    mh.KenkokuSetugo1(Xi + 1, 28) = mh.CadData(Xi2, 9)
                                    ' This is the column 3 rule applied to column 5: column 11 is
                                    ' added only when column 10 is exactly 30.
                                    If mh.CadData(Xi2, 10) = 30 Then
                                        mh.KenkokuSetugo1(Xi + 1, 5) = mh.CadData(Xi2, 10) + mh.CadData(Xi2, 11)
                                    Else
                                        mh.KenkokuSetugo1(Xi + 1, 5) = mh.CadData(Xi2, 10)

                                    End If
                                    ' On this side the brace search needs only a length of 900 or
                                    ' more, with no upper limit. Every match above 1.5 overwrites
                                    ' column 30, so the last one is kept.
                                    If mh.SumSyahen >= 900 Then
                                        ' The wall itself is type 4 and cannot match, and only
                                        ' group 1 braces with column 9 = 1 qualify, in either
                                        ' drawing direction.
                                        For Xc = 1 To mh.LineCount
                                            If mh.CadData(Xc, 0) = 41 And mh.CadData(Xc, 8) = mh.CadData(Xi2, 8) And mh.CadData(Xc, 9) = 1 Then
                                                If mh.CadData(Xc, 2) >= mh.CadData(Xi2, 2) - mh.SakuzuGosa And mh.CadData(Xc, 2) <= mh.CadData(Xi2, 2) + mh.SakuzuGosa And mh.CadData(Xc, 4) >= mh.CadData(Xi2, 4) - mh.SakuzuGosa And mh.CadData(Xc, 4) <= mh.CadData(Xi2, 4) + mh.SakuzuGosa And mh.CadData(Xc, 1) >= mh.CadData(Xi2, 1) - mh.SakuzuGosa And mh.CadData(Xc, 1) <= mh.CadData(Xi2, 1) + mh.SakuzuGosa And mh.CadData(Xc, 3) >= mh.CadData(Xi2, 3) - mh.SakuzuGosa And mh.CadData(Xc, 3) <= mh.CadData(Xi2, 3) + mh.SakuzuGosa Then
                                                    ' As on the start side, only values strictly above
                                                    ' 1.5 count, and the stored value is the number from
                                                    ' Val.
                                                    If Val(mh.CadData(Xc, 6)) > 1.5 Then
                                                        mh.KenkokuSetugo1(Xi + 1, 30) = Val(mh.CadData(Xc, 6))
                                                    End If
                                                ElseIf mh.CadData(Xc, 2) >= mh.CadData(Xi2, 4) - mh.SakuzuGosa And mh.CadData(Xc, 2) <= mh.CadData(Xi2, 4) + mh.SakuzuGosa And mh.CadData(Xc, 4) >= mh.CadData(Xi2, 2) - mh.SakuzuGosa And mh.CadData(Xc, 4) <= mh.CadData(Xi2, 2) + mh.SakuzuGosa And mh.CadData(Xc, 1) >= mh.CadData(Xi2, 3) - mh.SakuzuGosa And mh.CadData(Xc, 1) <= mh.CadData(Xi2, 3) + mh.SakuzuGosa And mh.CadData(Xc, 3) >= mh.CadData(Xi2, 1) - mh.SakuzuGosa And mh.CadData(Xc, 3) <= mh.CadData(Xi2, 1) + mh.SakuzuGosa Then
                                                    If Val(mh.CadData(Xc, 6)) > 1.5 Then
                                                        mh.KenkokuSetugo1(Xi + 1, 30) = Val(mh.CadData(Xc, 6))
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End If
' MimanNoLs is where short end-side walls land, and also where the code falls through after the
' brace search.
MimanNoLs:
                                    ' Both paths write this cell, so even a skipped short wall
                                    ' leaves column 15 set for its end row.
                                    mh.KenkokuSetugo1(Xi + 1, 15) = ml.lnv
                                ElseIf mh.CadData(Xi2, 0) = 41 And mh.CadData(Xi2, 11) = 1 And Val(mh.CadData(Xi2, 6)) > 1.5 And mh.CadData(Xi2, 2) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 2) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 4) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 4) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 1) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.CadData(Xi2, 1) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa Then
                                    '通り芯わすれの場合
                                    For Xc = 1 To mh.LineCount
                                        ' A wall of the same group covering the same span in
                                        ' either direction means the brace was already handled
                                        ' through the wall branch. Jumping to NextCcap skips the
                                        ' whole record for this line, so nothing in the row
                                        ' changes.
                                        If mh.CadData(Xc, 0) = 4 And mh.CadData(Xc, 8) = mh.CadData(Xi2, 8) Then
                                            ' A type 4 line of the same group blocks this brace
                                            ' when all four coordinates match within SakuzuGosa.
                                            ' Here the brace is in group 1, so only group 1 walls
                                            ' can block it.
                                            If (mh.CadData(Xc, 2) >= mh.CadData(Xi2, 2) - mh.SakuzuGosa And mh.CadData(Xc, 2) <= mh.CadData(Xi2, 2) + mh.SakuzuGosa And mh.CadData(Xc, 4) >= mh.CadData(Xi2, 4) - mh.SakuzuGosa And mh.CadData(Xc, 4) <= mh.CadData(Xi2, 4) + mh.SakuzuGosa And mh.CadData(Xc, 1) >= mh.CadData(Xi2, 1) - mh.SakuzuGosa And mh.CadData(Xc, 1) <= mh.CadData(Xi2, 1) + mh.SakuzuGosa And mh.CadData(Xc, 3) >= mh.CadData(Xi2, 3) - mh.SakuzuGosa And mh.CadData(Xc, 3) <= mh.CadData(Xi2, 3) + mh.SakuzuGosa) Then
                                                ' The GoTo leaves the For Xc loop at the first
                                                ' covering wall, and later walls are not examined.
                                                ' No cell of the row is written for this brace and
                                                ' position.
                                                GoTo NextCcap
                                            ElseIf (mh.CadData(Xc, 2) >= mh.CadData(Xi2, 4) - mh.SakuzuGosa And mh.CadData(Xc, 2) <= mh.CadData(Xi2, 4) + mh.SakuzuGosa And mh.CadData(Xc, 4) >= mh.CadData(Xi2, 2) - mh.SakuzuGosa And mh.CadData(Xc, 4) <= mh.CadData(Xi2, 2) + mh.SakuzuGosa And mh.CadData(Xc, 1) >= mh.CadData(Xi2, 3) - mh.SakuzuGosa And mh.CadData(Xc, 1) <= mh.CadData(Xi2, 3) + mh.SakuzuGosa And mh.CadData(Xc, 3) >= mh.CadData(Xi2, 1) - mh.SakuzuGosa And mh.CadData(Xc, 3) <= mh.CadData(Xi2, 1) + mh.SakuzuGosa) Then
                                                ' This is the reversed test: the wall runs from the
                                                ' brace's end to its start. A wall matching in
                                                ' either direction is enough to skip the brace.
                                                GoTo NextCcap
                                            End If
                                        End If
                                    Next
                                    ' The brace reaches this lookup only when no wall of its group
                                    ' covers the same span. A brace that was never drawn with its
                                    ' wall is the only kind that records anything.
                                    For kao = 1 To mh.SinCount
                                        If mh.SinData(kao, 0) = 1 And (mh.SinData(kao, 1) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.SinData(kao, 1) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa) Then
                                            mh.KenkokuSetugo1(Xi + 1, 0) = mh.SinData(kao, 9)
                                            mh.KenkokuSetugo1(Xi + 1, 20) = mh.SinData(kao, 18)
                                        End If
                                    Next
                                    ' The position is decoded here exactly as in the wall
                                    ' branches.
                                    mh.KenkokuSetugo1(Xi + 1, 1) = (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10#
                                    ' Only the brace branches store the grid line coordinate, in
                                    ' column 16.
                                    mh.KenkokuSetugo1(Xi + 1, 16) = mh.SinData(SinCnt, 2)
                                    ' The length comes from the brace's own ends, not from any
                                    ' wall.
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(Xi2, 3) - mh.CadData(Xi2, 1)) ^ 2 + (mh.CadData(Xi2, 4) - mh.CadData(Xi2, 2)) ^ 2))
                                    ' A brace with column 9 = 1 counts at any length of 900 or
                                    ' more. Other braces count only from 900 to 2000. Outside
                                    ' these limits, columns 2 and 3 keep whatever they held
                                    ' before.
                                    If mh.CadData(Xi2, 9) = 1 Then
                                        ' For example, a brace with column 9 = 1 and length 2500
                                        ' is stored, while the same length with column 9 = 0 is
                                        ' not. At 1800 both are stored, and at 899 neither is.
                                        If mh.SumSyahen >= 900 Then
                                            ' Column 2 gets the brace's raw column 6, and column 3
                                            ' is forced to 0. Columns 27 and 29 are left alone.
                                            ' The start-side wall branch writes the same two
                                            ' columns, so whichever matching line comes later in
                                            ' CadData order sets them.
                                            mh.KenkokuSetugo1(Xi + 1, 2) = mh.CadData(Xi2, 6)
                                            mh.KenkokuSetugo1(Xi + 1, 3) = 0
                                        End If
                                    ElseIf mh.SumSyahen >= 900 And mh.SumSyahen <= 2000 Then
                                        mh.KenkokuSetugo1(Xi + 1, 2) = mh.CadData(Xi2, 6)
                                        mh.KenkokuSetugo1(Xi + 1, 3) = 0
                                    End If
                                    ' Column 15 is written even when the length rules stored
                                    ' nothing, so a rejected brace still leaves columns 0, 1, 15,
                                    ' 16 and 20 set.
                                    mh.KenkokuSetugo1(Xi + 1, 15) = ml.lnv
                                ElseIf mh.CadData(Xi2, 0) = 41 And mh.CadData(Xi2, 11) = 1 And Val(mh.CadData(Xi2, 6)) > 1.5 And mh.CadData(Xi2, 2) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 2) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 4) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 4) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 3) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.CadData(Xi2, 3) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa Then
                                    '通り芯わすれの場合
                                    For Xc = 1 To mh.LineCount
                                        ' This is the end-side brace, matched by its end X (column
                                        ' 3). The same two-direction wall test decides whether it
                                        ' is skipped.
                                        If mh.CadData(Xc, 0) = 4 And mh.CadData(Xc, 8) = mh.CadData(Xi2, 8) Then
                                            If (mh.CadData(Xc, 2) >= mh.CadData(Xi2, 2) - mh.SakuzuGosa And mh.CadData(Xc, 2) <= mh.CadData(Xi2, 2) + mh.SakuzuGosa And mh.CadData(Xc, 4) >= mh.CadData(Xi2, 4) - mh.SakuzuGosa And mh.CadData(Xc, 4) <= mh.CadData(Xi2, 4) + mh.SakuzuGosa And mh.CadData(Xc, 1) >= mh.CadData(Xi2, 1) - mh.SakuzuGosa And mh.CadData(Xc, 1) <= mh.CadData(Xi2, 1) + mh.SakuzuGosa And mh.CadData(Xc, 3) >= mh.CadData(Xi2, 3) - mh.SakuzuGosa And mh.CadData(Xc, 3) <= mh.CadData(Xi2, 3) + mh.SakuzuGosa) Then
                                                ' The first covering wall ends the search and moves
                                                ' on to the next drawn line.
                                                GoTo NextCcap
                                            ElseIf (mh.CadData(Xc, 2) >= mh.CadData(Xi2, 4) - mh.SakuzuGosa And mh.CadData(Xc, 2) <= mh.CadData(Xi2, 4) + mh.SakuzuGosa And mh.CadData(Xc, 4) >= mh.CadData(Xi2, 2) - mh.SakuzuGosa And mh.CadData(Xc, 4) <= mh.CadData(Xi2, 2) + mh.SakuzuGosa And mh.CadData(Xc, 1) >= mh.CadData(Xi2, 3) - mh.SakuzuGosa And mh.CadData(Xc, 1) <= mh.CadData(Xi2, 3) + mh.SakuzuGosa And mh.CadData(Xc, 3) >= mh.CadData(Xi2, 1) - mh.SakuzuGosa And mh.CadData(Xc, 3) <= mh.CadData(Xi2, 1) + mh.SakuzuGosa) Then
                                                ' A reversed covering wall also skips the brace,
                                                ' with nothing written.
                                                GoTo NextCcap
                                            End If
                                        End If
                                    Next
                                    ' The lookup is the same as in every other branch, and it
                                    ' writes columns 0 and 20 only when a grid line of kind 1 lies
                                    ' at the position.
                                    For kao = 1 To mh.SinCount
                                        If mh.SinData(kao, 0) = 1 And (mh.SinData(kao, 1) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.SinData(kao, 1) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa) Then
                                            mh.KenkokuSetugo1(Xi + 1, 0) = mh.SinData(kao, 9)
                                            mh.KenkokuSetugo1(Xi + 1, 20) = mh.SinData(kao, 18)
                                        End If
                                    Next
                                    mh.KenkokuSetugo1(Xi + 1, 1) = (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10#
                                    ' As in the start-side brace branch, column 16 records the
                                    ' coordinate of the grid line being matched.
                                    mh.KenkokuSetugo1(Xi + 1, 16) = mh.SinData(SinCnt, 2)
                                    ' The length is measured on the brace, for the limits below.
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(Xi2, 3) - mh.CadData(Xi2, 1)) ^ 2 + (mh.CadData(Xi2, 4) - mh.CadData(Xi2, 2)) ^ 2))
                                    ' The same length rules as the start side apply here, but they
                                    ' write columns 4 and 5.
                                    If mh.CadData(Xi2, 9) = 1 Then
                                        ' The limits are the same as on the start side: 900 or
                                        ' more when column 9 = 1, and otherwise 900 to 2000
                                        ' inclusive, so 2000 counts and 2001 does not.
                                        If mh.SumSyahen >= 900 Then
                                            ' Column 4 takes the raw column 6 and column 5 is
                                            ' forced to 0, the end-side counterparts of columns 2
                                            ' and 3.
                                            mh.KenkokuSetugo1(Xi + 1, 4) = mh.CadData(Xi2, 6)
                                            mh.KenkokuSetugo1(Xi + 1, 5) = 0
                                        End If
                                    ElseIf mh.SumSyahen >= 900 And mh.SumSyahen <= 2000 Then
                                        mh.KenkokuSetugo1(Xi + 1, 4) = mh.CadData(Xi2, 6)
                                        mh.KenkokuSetugo1(Xi + 1, 5) = 0
                                    End If
                                    ' This cell is written whatever the length rules did.
                                    mh.KenkokuSetugo1(Xi + 1, 15) = ml.lnv
                                ElseIf (mh.CadData(Xi2, 0) = 4 Or mh.CadData(Xi2, 0) = 41) And ((mh.CadData(Xi2, 2) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 2) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 1) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.CadData(Xi2, 1) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa) Or (mh.CadData(Xi2, 4) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 4) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 3) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.CadData(Xi2, 3) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa)) Then
                                    ' This is the general branch for type 4 and 41 lines that none
                                    ' of the earlier branches took but that have one end on the
                                    ' grid line at this position, such as a wall whose other end
                                    ' lies off the grid line, or a brace whose column 11 is not 1
                                    ' or whose column 6 is 1.5 or less. A brace blocked by a wall
                                    ' never gets here, because its branch was already chosen. This
                                    ' branch records the label, position and column 15, and no
                                    ' rating.
                                    For kao = 1 To mh.SinCount
                                        If mh.SinData(kao, 0) = 1 And (mh.SinData(kao, 1) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.SinData(kao, 1) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa) Then
                                            mh.KenkokuSetugo1(Xi + 1, 0) = mh.SinData(kao, 9)
                                            mh.KenkokuSetugo1(Xi + 1, 20) = mh.SinData(kao, 18)
                                        End If
                                    Next
                                    ' This is the decoded position, the same for every branch at
                                    ' this list index.
                                    mh.KenkokuSetugo1(Xi + 1, 1) = (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10#
                                    ' Column 15 is the only value this branch writes besides the
                                    ' label and the position.
                                    mh.KenkokuSetugo1(Xi + 1, 15) = ml.lnv
                                ElseIf mh.CadData(Xi2, 0) = 6 And mh.CadData(Xi2, 2) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 2) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 1) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.CadData(Xi2, 1) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa Then
                                    '小梁
                                    For kao = 1 To mh.SinCount
                                        ' The type 6 branch tests only the start end, columns 1
                                        ' and 2. A type 6 line whose end alone lies at the
                                        ' position records nothing for that row, and there is no
                                        ' end-side branch for type 6.
                                        If mh.SinData(kao, 0) = 1 And (mh.SinData(kao, 1) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.SinData(kao, 1) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa) Then
                                            mh.KenkokuSetugo1(Xi + 1, 0) = mh.SinData(kao, 9)
                                            mh.KenkokuSetugo1(Xi + 1, 20) = mh.SinData(kao, 18)
                                        End If
                                    Next
                                    ' The position is stored for type 6 lines as for the others.
                                    mh.KenkokuSetugo1(Xi + 1, 1) = (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10#
                                    ' Column 15 is the last write for a type 6 line. No rating
                                    ' columns are touched.
                                    mh.KenkokuSetugo1(Xi + 1, 15) = ml.lnv
                                End If
                            ElseIf mh.CadData(Xi2, 8) = 2 Then
                                ' This is the group 2 start-side wall. It uses the same tests as
                                ' the group 1 start branch but writes the same row and columns of
                                ' KenkokuSetugo2. Group 1 and group 2 lines at one position
                                ' therefore fill separate tables without overwriting each other.
                                If mh.CadData(Xi2, 0) = 4 And mh.CadData(Xi2, 2) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 2) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 4) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 4) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 1) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.CadData(Xi2, 1) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa Then
                                    ' The label lookup fills columns 0 and 20 of KenkokuSetugo2,
                                    ' independent of any values already in KenkokuSetugo1.
                                    For kao = 1 To mh.SinCount
                                        If mh.SinData(kao, 0) = 1 And (mh.SinData(kao, 1) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.SinData(kao, 1) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa) Then
                                            mh.KenkokuSetugo2(Xi + 1, 0) = mh.SinData(kao, 9)
                                            mh.KenkokuSetugo2(Xi + 1, 20) = mh.SinData(kao, 18)
                                        End If
                                    Next
                                    ' The position is decoded as for group 1.
                                    mh.KenkokuSetugo2(Xi + 1, 1) = (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10#
                                    ' The length is set before the short-line test, so a skipped
                                    ' wall still updates mh.SumSyahen.
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(Xi2, 3) - mh.CadData(Xi2, 1)) ^ 2 + (mh.CadData(Xi2, 4) - mh.CadData(Xi2, 2)) ^ 2))
                                    ' Short group 2 lines that fail the check jump to MimanNoyz
                                    ' and write only column 15.
                                    If mh.Miman900Chk = True AndAlso mh.SumSyahen >= 599 Then
                                    ElseIf mh.SumSyahen < 899 Then
                                        ' The short-line path is the same as group 1's: DFRenkabe
                                        ' and mh.RenkabeChk decide walls under 899 that
                                        ' Miman900Chk did not pass.
                                        If mh.DFRenkabe = True Then
                                            mh.RenkabeDATAChk(0) = mh.CadData(Xi2, 0)
                                            mh.RenkabeDATAChk(1) = mh.CadData(Xi2, 1)
                                            mh.RenkabeDATAChk(2) = mh.CadData(Xi2, 2)
                                            mh.RenkabeDATAChk(3) = mh.CadData(Xi2, 3)
                                            mh.RenkabeDATAChk(4) = mh.CadData(Xi2, 4)
                                            mh.RenkabeDATAChk(5) = mh.CadData(Xi2, 8)
                                            mh.RenkabeDATAChk(6) = mh.CadData(Xi2, 12)
                                            ' Only mh.Renkabe is read after this call, exactly as
                                            ' in the group 1 branches.
                                            mh.RenkabeChk()
                                            If mh.Renkabe = False Then
                                                ' This jump leaves columns 2, 3, 27 and 29 of
                                                ' KenkokuSetugo2 as they were.
                                                GoTo MimanNoyz
                                            End If
                                        Else
                                            ' Without DFRenkabe, every short group 2 start wall
                                            ' jumps here.
                                            GoTo MimanNoyz
                                        End If
                                    End If
                                    ' This is the same rating rule as group 1. Above 3.2 in column
                                    ' 5, the base is column 6, and otherwise it is column 9.
                                    ' Column 13 wins only when strictly larger.
                                    If Val(mh.CadData(Xi2, 5)) > 3.2 Then
                                        If Val(mh.CadData(Xi2, 13)) > (Val(mh.CadData(Xi2, 6))) Then
                                            mh.KenkokuSetugo2(Xi + 1, 2) = mh.CadData(Xi2, 13)
                                        Else
                                            mh.KenkokuSetugo2(Xi + 1, 2) = mh.CadData(Xi2, 6)
                                        End If
                                    Else
                                        If Val(mh.CadData(Xi2, 13)) > (Val(mh.CadData(Xi2, 9))) Then
                                            mh.KenkokuSetugo2(Xi + 1, 2) = mh.CadData(Xi2, 13)
                                        Else
                                            mh.KenkokuSetugo2(Xi + 1, 2) = mh.CadData(Xi2, 9)
                                        End If
                                    End If
                                    ' Column 27 gets the raw column 9, as in group 1.
                                    mh.KenkokuSetugo2(Xi + 1, 27) = mh.CadData(Xi2, 9)
                                    ' Column 11 is added only when column 10 is exactly 30.
                                    If mh.CadData(Xi2, 10) = 30 Then
                                        mh.KenkokuSetugo2(Xi + 1, 3) = mh.CadData(Xi2, 10) + mh.CadData(Xi2, 11)
                                    Else
                                        mh.KenkokuSetugo2(Xi + 1, 3) = mh.CadData(Xi2, 10)

                                    End If
                                    ' For group 2 the start side searches for braces at any length
                                    ' of 900 or more. The result goes to column 29 of
                                    ' KenkokuSetugo2.
                                    If mh.SumSyahen >= 900 Then
                                        ' The group must equal the wall's, so only group 2 braces
                                        ' with column 9 = 1 can match.
                                        For Xc = 1 To mh.LineCount
                                            If mh.CadData(Xc, 0) = 41 And mh.CadData(Xc, 8) = mh.CadData(Xi2, 8) And mh.CadData(Xc, 9) = 1 Then
                                                If mh.CadData(Xc, 2) >= mh.CadData(Xi2, 2) - mh.SakuzuGosa And mh.CadData(Xc, 2) <= mh.CadData(Xi2, 2) + mh.SakuzuGosa And mh.CadData(Xc, 4) >= mh.CadData(Xi2, 4) - mh.SakuzuGosa And mh.CadData(Xc, 4) <= mh.CadData(Xi2, 4) + mh.SakuzuGosa And mh.CadData(Xc, 1) >= mh.CadData(Xi2, 1) - mh.SakuzuGosa And mh.CadData(Xc, 1) <= mh.CadData(Xi2, 1) + mh.SakuzuGosa And mh.CadData(Xc, 3) >= mh.CadData(Xi2, 3) - mh.SakuzuGosa And mh.CadData(Xc, 3) <= mh.CadData(Xi2, 3) + mh.SakuzuGosa Then
                                                    If Val(mh.CadData(Xc, 6)) > 1.5 Then
                                                        ' Every matching brace above 1.5 overwrites this
                                                        ' cell, so the last one in CadData order is kept.
                                                        mh.KenkokuSetugo2(Xi + 1, 29) = Val(mh.CadData(Xc, 6))
                                                    End If
                                                ElseIf mh.CadData(Xc, 2) >= mh.CadData(Xi2, 4) - mh.SakuzuGosa And mh.CadData(Xc, 2) <= mh.CadData(Xi2, 4) + mh.SakuzuGosa And mh.CadData(Xc, 4) >= mh.CadData(Xi2, 2) - mh.SakuzuGosa And mh.CadData(Xc, 4) <= mh.CadData(Xi2, 2) + mh.SakuzuGosa And mh.CadData(Xc, 1) >= mh.CadData(Xi2, 3) - mh.SakuzuGosa And mh.CadData(Xc, 1) <= mh.CadData(Xi2, 3) + mh.SakuzuGosa And mh.CadData(Xc, 3) >= mh.CadData(Xi2, 1) - mh.SakuzuGosa And mh.CadData(Xc, 3) <= mh.CadData(Xi2, 1) + mh.SakuzuGosa Then
                                                    If Val(mh.CadData(Xc, 6)) > 1.5 Then
                                                        mh.KenkokuSetugo2(Xi + 1, 29) = Val(mh.CadData(Xc, 6))
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End If
' MimanNoyz is where short group 2 start walls land, and also where the code falls through after
' their brace search.
MimanNoyz:
                                    ' Column 15 is written on both paths.
                                    mh.KenkokuSetugo2(Xi + 1, 15) = ml.lnv
                                ElseIf mh.CadData(Xi2, 0) = 4 And mh.CadData(Xi2, 2) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 2) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 4) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 4) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 3) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.CadData(Xi2, 3) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa Then
                                    ' This is the group 2 end side, keyed on column 3 by the
                                    ' ElseIf above. It is reached only when the start X of the
                                    ' wall is not at this position.
                                    For kao = 1 To mh.SinCount
                                        If mh.SinData(kao, 0) = 1 And (mh.SinData(kao, 1) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.SinData(kao, 1) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa) Then
                                            mh.KenkokuSetugo2(Xi + 1, 0) = mh.SinData(kao, 9)
                                            mh.KenkokuSetugo2(Xi + 1, 20) = mh.SinData(kao, 18)
                                        End If
                                    Next
                                    ' The position is decoded as everywhere else. The row here
                                    ' belongs to the wall's end position.
                                    mh.KenkokuSetugo2(Xi + 1, 1) = (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10#
                                    ' The length is computed from both ends, so it equals the
                                    ' value the same wall got on its start row.
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(Xi2, 3) - mh.CadData(Xi2, 1)) ^ 2 + (mh.CadData(Xi2, 4) - mh.CadData(Xi2, 2)) ^ 2))
                                    If mh.Miman900Chk = True AndAlso mh.SumSyahen >= 599 Then
                                    ElseIf mh.SumSyahen < 899 Then
                                        ' The same short-line handling applies, and failing it
                                        ' jumps to MimanNoY.
                                        If mh.DFRenkabe = True Then
                                            mh.RenkabeDATAChk(0) = mh.CadData(Xi2, 0)
                                            mh.RenkabeDATAChk(1) = mh.CadData(Xi2, 1)
                                            mh.RenkabeDATAChk(2) = mh.CadData(Xi2, 2)
                                            mh.RenkabeDATAChk(3) = mh.CadData(Xi2, 3)
                                            mh.RenkabeDATAChk(4) = mh.CadData(Xi2, 4)
                                            mh.RenkabeDATAChk(5) = mh.CadData(Xi2, 8)
                                            mh.RenkabeDATAChk(6) = mh.CadData(Xi2, 12)
                                            mh.RenkabeChk()
                                            If mh.Renkabe = False Then
                                                ' This jump leaves columns 4, 5, 28 and 30 of
                                                ' KenkokuSetugo2 untouched.
                                                GoTo MimanNoY
                                            End If
                                        Else
                                            ' Without DFRenkabe, every short group 2 end wall is
                                            ' skipped here.
                                            GoTo MimanNoY
                                        End If
                                    End If
                                    ' The rating rule is the same and is stored in column 4 of
                                    ' KenkokuSetugo2.
                                    If Val(mh.CadData(Xi2, 5)) > 3.2 Then
                                        If Val(mh.CadData(Xi2, 13)) > (Val(mh.CadData(Xi2, 6))) Then
                                            mh.KenkokuSetugo2(Xi + 1, 4) = mh.CadData(Xi2, 13)
                                        Else
                                            mh.KenkokuSetugo2(Xi + 1, 4) = mh.CadData(Xi2, 6)
                                        End If
                                    Else
                                        If Val(mh.CadData(Xi2, 13)) > (Val(mh.CadData(Xi2, 9))) Then
                                            mh.KenkokuSetugo2(Xi + 1, 4) = mh.CadData(Xi2, 13)
                                        Else
                                            mh.KenkokuSetugo2(Xi + 1, 4) = mh.CadData(Xi2, 9)
                                        End If
                                    End If
                                    ' Column 28 gets the raw column 9.
                                    mh.KenkokuSetugo2(Xi + 1, 28) = mh.CadData(Xi2, 9)
                                    ' Column 10 plus column 11 is stored only for exactly 30.
                                    If mh.CadData(Xi2, 10) = 30 Then
                                        mh.KenkokuSetugo2(Xi + 1, 5) = mh.CadData(Xi2, 10) + mh.CadData(Xi2, 11)
                                    Else
                                        mh.KenkokuSetugo2(Xi + 1, 5) = mh.CadData(Xi2, 10)

                                    End If
                                    ' For group 2 the end side also searches at any length of 900
                                    ' or more. The result goes to column 30 of KenkokuSetugo2.
                                    If mh.SumSyahen >= 900 Then
                                        ' The scan again excludes the wall itself, which is type
                                        ' 4, and any brace of another group.
                                        For Xc = 1 To mh.LineCount
                                            If mh.CadData(Xc, 0) = 41 And mh.CadData(Xc, 8) = mh.CadData(Xi2, 8) And mh.CadData(Xc, 9) = 1 Then
                                                If mh.CadData(Xc, 2) >= mh.CadData(Xi2, 2) - mh.SakuzuGosa And mh.CadData(Xc, 2) <= mh.CadData(Xi2, 2) + mh.SakuzuGosa And mh.CadData(Xc, 4) >= mh.CadData(Xi2, 4) - mh.SakuzuGosa And mh.CadData(Xc, 4) <= mh.CadData(Xi2, 4) + mh.SakuzuGosa And mh.CadData(Xc, 1) >= mh.CadData(Xi2, 1) - mh.SakuzuGosa And mh.CadData(Xc, 1) <= mh.CadData(Xi2, 1) + mh.SakuzuGosa And mh.CadData(Xc, 3) >= mh.CadData(Xi2, 3) - mh.SakuzuGosa And mh.CadData(Xc, 3) <= mh.CadData(Xi2, 3) + mh.SakuzuGosa Then
                                                    If Val(mh.CadData(Xc, 6)) > 1.5 Then
                                                        mh.KenkokuSetugo2(Xi + 1, 30) = Val(mh.CadData(Xc, 6))
                                                    End If
                                                ElseIf mh.CadData(Xc, 2) >= mh.CadData(Xi2, 4) - mh.SakuzuGosa And mh.CadData(Xc, 2) <= mh.CadData(Xi2, 4) + mh.SakuzuGosa And mh.CadData(Xc, 4) >= mh.CadData(Xi2, 2) - mh.SakuzuGosa And mh.CadData(Xc, 4) <= mh.CadData(Xi2, 2) + mh.SakuzuGosa And mh.CadData(Xc, 1) >= mh.CadData(Xi2, 3) - mh.SakuzuGosa And mh.CadData(Xc, 1) <= mh.CadData(Xi2, 3) + mh.SakuzuGosa And mh.CadData(Xc, 3) >= mh.CadData(Xi2, 1) - mh.SakuzuGosa And mh.CadData(Xc, 3) <= mh.CadData(Xi2, 1) + mh.SakuzuGosa Then
                                                    If Val(mh.CadData(Xc, 6)) > 1.5 Then
                                                        ' Only values strictly above 1.5 count, and the last
                                                        ' match in CadData order wins.
                                                        mh.KenkokuSetugo2(Xi + 1, 30) = Val(mh.CadData(Xc, 6))
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End If
' MimanNoY is where control lands for the group 2 end side, whether it arrived by the jump or by
' falling through.
MimanNoY:
                                    ' Column 15 is written whether or not the wall was rated.
                                    mh.KenkokuSetugo2(Xi + 1, 15) = ml.lnv
                                ElseIf mh.CadData(Xi2, 0) = 41 And mh.CadData(Xi2, 11) = 1 And Val(mh.CadData(Xi2, 6)) > 1.5 And mh.CadData(Xi2, 2) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 2) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 4) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 4) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 1) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.CadData(Xi2, 1) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa Then
                                    '通り芯わすれの場合
                                    For Xc = 1 To mh.LineCount
                                        ' For the group 2 start-side brace, only group 2 walls can
                                        ' block it, with the same two-direction span test.
                                        If mh.CadData(Xc, 0) = 4 And mh.CadData(Xc, 8) = mh.CadData(Xi2, 8) Then
                                            If (mh.CadData(Xc, 2) >= mh.CadData(Xi2, 2) - mh.SakuzuGosa And mh.CadData(Xc, 2) <= mh.CadData(Xi2, 2) + mh.SakuzuGosa And mh.CadData(Xc, 4) >= mh.CadData(Xi2, 4) - mh.SakuzuGosa And mh.CadData(Xc, 4) <= mh.CadData(Xi2, 4) + mh.SakuzuGosa And mh.CadData(Xc, 1) >= mh.CadData(Xi2, 1) - mh.SakuzuGosa And mh.CadData(Xc, 1) <= mh.CadData(Xi2, 1) + mh.SakuzuGosa And mh.CadData(Xc, 3) >= mh.CadData(Xi2, 3) - mh.SakuzuGosa And mh.CadData(Xc, 3) <= mh.CadData(Xi2, 3) + mh.SakuzuGosa) Then
                                                ' At the first covering wall, the brace records
                                                ' nothing for this position.
                                                GoTo NextCcap
                                            ElseIf (mh.CadData(Xc, 2) >= mh.CadData(Xi2, 4) - mh.SakuzuGosa And mh.CadData(Xc, 2) <= mh.CadData(Xi2, 4) + mh.SakuzuGosa And mh.CadData(Xc, 4) >= mh.CadData(Xi2, 2) - mh.SakuzuGosa And mh.CadData(Xc, 4) <= mh.CadData(Xi2, 2) + mh.SakuzuGosa And mh.CadData(Xc, 1) >= mh.CadData(Xi2, 3) - mh.SakuzuGosa And mh.CadData(Xc, 1) <= mh.CadData(Xi2, 3) + mh.SakuzuGosa And mh.CadData(Xc, 3) >= mh.CadData(Xi2, 1) - mh.SakuzuGosa And mh.CadData(Xc, 3) <= mh.CadData(Xi2, 1) + mh.SakuzuGosa) Then
                                                GoTo NextCcap
                                            End If
                                        End If
                                    Next
                                    ' This lookup runs only after no covering wall was found.
                                    For kao = 1 To mh.SinCount
                                        If mh.SinData(kao, 0) = 1 And (mh.SinData(kao, 1) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.SinData(kao, 1) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa) Then
                                            mh.KenkokuSetugo2(Xi + 1, 0) = mh.SinData(kao, 9)
                                            mh.KenkokuSetugo2(Xi + 1, 20) = mh.SinData(kao, 18)
                                        End If
                                    Next
                                    mh.KenkokuSetugo2(Xi + 1, 1) = (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10#
                                    ' Column 16 gets the matched grid line's coordinate.
                                    mh.KenkokuSetugo2(Xi + 1, 16) = mh.SinData(SinCnt, 2)
                                    ' The length is measured on the brace.
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(Xi2, 3) - mh.CadData(Xi2, 1)) ^ 2 + (mh.CadData(Xi2, 4) - mh.CadData(Xi2, 2)) ^ 2))
                                    ' When column 9 = 1, any length of 900 or more counts.
                                    ' Otherwise only 900 to 2000 counts. Outside these limits,
                                    ' columns 2 and 3 keep their earlier values.
                                    If mh.CadData(Xi2, 9) = 1 Then
                                        If mh.SumSyahen >= 900 Then
                                            mh.KenkokuSetugo2(Xi + 1, 2) = mh.CadData(Xi2, 6)
                                            mh.KenkokuSetugo2(Xi + 1, 3) = 0
                                        End If
                                    ElseIf mh.SumSyahen >= 900 And mh.SumSyahen <= 2000 Then
                                        ' Column 2 takes the raw column 6 and column 3 is forced
                                        ' to 0.
                                        mh.KenkokuSetugo2(Xi + 1, 2) = mh.CadData(Xi2, 6)
                                        mh.KenkokuSetugo2(Xi + 1, 3) = 0
                                    End If
                                    ' This cell is written even when neither length rule stored
                                    ' anything.
                                    mh.KenkokuSetugo2(Xi + 1, 15) = ml.lnv
                                ElseIf mh.CadData(Xi2, 0) = 41 And mh.CadData(Xi2, 11) = 1 And Val(mh.CadData(Xi2, 6)) > 1.5 And mh.CadData(Xi2, 2) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 2) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 4) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 4) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 3) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.CadData(Xi2, 3) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa Then
                                    '通り芯わすれの場合
                                    For Xc = 1 To mh.LineCount
                                        ' For the group 2 end-side brace, any group 2 wall
                                        ' covering its span in either direction skips it.
                                        If mh.CadData(Xc, 0) = 4 And mh.CadData(Xc, 8) = mh.CadData(Xi2, 8) Then
                                            If (mh.CadData(Xc, 2) >= mh.CadData(Xi2, 2) - mh.SakuzuGosa And mh.CadData(Xc, 2) <= mh.CadData(Xi2, 2) + mh.SakuzuGosa And mh.CadData(Xc, 4) >= mh.CadData(Xi2, 4) - mh.SakuzuGosa And mh.CadData(Xc, 4) <= mh.CadData(Xi2, 4) + mh.SakuzuGosa And mh.CadData(Xc, 1) >= mh.CadData(Xi2, 1) - mh.SakuzuGosa And mh.CadData(Xc, 1) <= mh.CadData(Xi2, 1) + mh.SakuzuGosa And mh.CadData(Xc, 3) >= mh.CadData(Xi2, 3) - mh.SakuzuGosa And mh.CadData(Xc, 3) <= mh.CadData(Xi2, 3) + mh.SakuzuGosa) Then
                                                GoTo NextCcap
                                            ElseIf (mh.CadData(Xc, 2) >= mh.CadData(Xi2, 4) - mh.SakuzuGosa And mh.CadData(Xc, 2) <= mh.CadData(Xi2, 4) + mh.SakuzuGosa And mh.CadData(Xc, 4) >= mh.CadData(Xi2, 2) - mh.SakuzuGosa And mh.CadData(Xc, 4) <= mh.CadData(Xi2, 2) + mh.SakuzuGosa And mh.CadData(Xc, 1) >= mh.CadData(Xi2, 3) - mh.SakuzuGosa And mh.CadData(Xc, 1) <= mh.CadData(Xi2, 3) + mh.SakuzuGosa And mh.CadData(Xc, 3) >= mh.CadData(Xi2, 1) - mh.SakuzuGosa And mh.CadData(Xc, 3) <= mh.CadData(Xi2, 1) + mh.SakuzuGosa) Then
                                                GoTo NextCcap
                                            End If
                                        End If
                                    Next
                                    ' Only a brace with no covering wall reaches this lookup.
                                    For kao = 1 To mh.SinCount
                                        If mh.SinData(kao, 0) = 1 And (mh.SinData(kao, 1) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.SinData(kao, 1) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa) Then
                                            mh.KenkokuSetugo2(Xi + 1, 0) = mh.SinData(kao, 9)
                                            mh.KenkokuSetugo2(Xi + 1, 20) = mh.SinData(kao, 18)
                                        End If
                                    Next
                                    mh.KenkokuSetugo2(Xi + 1, 1) = (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10#
                                    ' Column 16 is written, as in every brace branch.
                                    mh.KenkokuSetugo2(Xi + 1, 16) = mh.SinData(SinCnt, 2)
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(Xi2, 3) - mh.CadData(Xi2, 1)) ^ 2 + (mh.CadData(Xi2, 4) - mh.CadData(Xi2, 2)) ^ 2))
                                    ' These are the same length limits, writing columns 4 and 5.
                                    If mh.CadData(Xi2, 9) = 1 Then
                                        If mh.SumSyahen >= 900 Then
                                            mh.KenkokuSetugo2(Xi + 1, 4) = mh.CadData(Xi2, 6)
                                            mh.KenkokuSetugo2(Xi + 1, 5) = 0
                                        End If
                                    ElseIf mh.SumSyahen >= 900 And mh.SumSyahen <= 2000 Then
                                        mh.KenkokuSetugo2(Xi + 1, 4) = mh.CadData(Xi2, 6)
                                        mh.KenkokuSetugo2(Xi + 1, 5) = 0
                                    End If
                                    ' Column 15 is written unconditionally for this branch.
                                    mh.KenkokuSetugo2(Xi + 1, 15) = ml.lnv
                                ElseIf (mh.CadData(Xi2, 0) = 4 Or mh.CadData(Xi2, 0) = 41) And ((mh.CadData(Xi2, 2) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 2) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 1) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.CadData(Xi2, 1) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa) Or (mh.CadData(Xi2, 4) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 4) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 3) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.CadData(Xi2, 3) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa)) Then
                                    ' This is the general branch for group 2. Any type 4 or 41
                                    ' line with one end on the grid line at the position that the
                                    ' earlier branches did not take records only its label,
                                    ' position and column 15.
                                    For kao = 1 To mh.SinCount
                                        If mh.SinData(kao, 0) = 1 And (mh.SinData(kao, 1) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.SinData(kao, 1) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa) Then
                                            mh.KenkokuSetugo2(Xi + 1, 0) = mh.SinData(kao, 9)
                                            mh.KenkokuSetugo2(Xi + 1, 20) = mh.SinData(kao, 18)
                                        End If
                                    Next
                                    mh.KenkokuSetugo2(Xi + 1, 1) = (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10#
                                    ' No rating columns are written on this path.
                                    mh.KenkokuSetugo2(Xi + 1, 15) = ml.lnv
                                ElseIf mh.CadData(Xi2, 0) = 6 And mh.CadData(Xi2, 2) >= mh.SinData(SinCnt, 2) - mh.SakuzuGosa And mh.CadData(Xi2, 2) <= mh.SinData(SinCnt, 2) + mh.SakuzuGosa And mh.CadData(Xi2, 1) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.CadData(Xi2, 1) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa Then
                                    '小梁
                                    For kao = 1 To mh.SinCount
                                        ' As in group 1, type 6 lines are matched only by their
                                        ' start end, columns 1 and 2.
                                        If mh.SinData(kao, 0) = 1 And (mh.SinData(kao, 1) >= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# - mh.SakuzuGosa And mh.SinData(kao, 1) <= (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10# + mh.SakuzuGosa) Then
                                            mh.KenkokuSetugo2(Xi + 1, 0) = mh.SinData(kao, 9)
                                            mh.KenkokuSetugo2(Xi + 1, 20) = mh.SinData(kao, 18)
                                        End If
                                    Next
                                    mh.KenkokuSetugo2(Xi + 1, 1) = (Val(ListBox1.Items(Xi).ToString) - 500000#) / 10#
                                    ' This is the last write for a group 2 type 6 line.
                                    mh.KenkokuSetugo2(Xi + 1, 15) = ml.lnv
                                End If
                            End If
                        End If
' The GoTo jumps out of the nested search loops land here and move on to the next drawn line.
NextCcap:
                    Next
                Next
            End If
        Next
        ' The count is the list length capped at 50, whether or not any line matched a position.
        ' Rows with no match are still counted.
        mh.KenkokuSetugoCount = ListBox1.Items.Count
        ' The comparison uses the full list count, so 80 items give 50 and 12 items give 12,
        ' whether or not any line matched those positions.
        If mh.KenkokuSetugoCount > 50 Then
            mh.KenkokuSetugoCount = 50
        End If
    End Sub

End Class
