' Fills mh.KenkokuSetugo1 and mh.KenkokuSetugo2 by matching CadData segments and points against
' target points. Each target is column 1 of a qualifying SinData row paired with a coordinate
' decoded from one ListBox2 entry. Control runs SinData row, then list entry, then CAD line. The
' first matching branch of an ElseIf chain picks which columns of row h + 1 are written, and the
' line's column 8 picks the table. Short kind-4 lines may be gated by mh.RenkabeChk, long ones
' take column 6 of a coinciding kind-41 line, and kind-41 lines yield to a coinciding kind-4 line.
Partial Public Class SetugoKekka
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows are keyed by list position, not by a match counter: list index 0 writes row 1, index 1
    ''' writes row 2, and so on. A later matching CAD line for the same row overwrites columns an
    ''' earlier line set. Nothing here clears either table first, so any cell not written in this
    ''' call keeps whatever earlier code left in it. Results, mh.SumSyahen and the count stay on mh;
    ''' nothing is returned.
    ''' </summary>
    Private Sub KenkokuSetugo()
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        ' SinData rows are scanned from 1 to mh.SinCount, so row 0 is never a reference. With
        ' SinCount at 0 no table cell is written, but the count at the end is still set.
        For j = 1 To mh.SinCount
            ' Only rows with column 0 equal to 1 and column 9 equal to mh.XTori take part, and
            ' only while mh.JikuHyoji is 2. Column 1 of such a row is the first coordinate that
            ' every branch below compares CAD coordinates 1 and 3 against. And does not
            ' short-circuit, so all three tests are evaluated every time.
            If mh.JikuHyoji = 2 And mh.SinData(j, 0) = 1 And mh.SinData(j, 9) = mh.XTori Then
                ' Each ListBox2 entry yields one target second coordinate, decoded as (Val(entry)
                ' - 500000) / 10, and owns row h + 1 of both tables. For example, entry 512345 at
                ' index 0 targets 1234.5 and writes row 1, and entry 499000 targets -100.
                For h = 0 To ListBox2.Items.Count - 1
                    ' Reaching list index 50 jumps to ERR10 and leaves all three loops at once.
                    ' Rows therefore never go past 50, so both tables need at least that many rows
                    ' and columns up to 30. If the list holds more than 50 entries, no SinData row
                    ' after the first qualifying one is processed.
                    If h = 50 Then
                        GoTo ERR10
                    End If
                    ' Every CAD line from 1 to mh.LineCount is tested against the target point
                    ' (SinData(j,1), decoded entry). Every comparison below uses an inclusive
                    ' window of plus or minus mh.SakuzuGosa.
                    For i = 1 To mh.LineCount
                        ' Only kinds 4, 41 and 6 are considered. Kinds 4 and 41 are handled as
                        ' segments from (column 1, column 2) to (column 3, column 4), as the
                        ' length formula below shows. Kind 6 is matched only on the single point
                        ' (column 1, column 2).
                        If mh.CadData(i, 0) = 4 Or mh.CadData(i, 0) = 41 Or mh.CadData(i, 0) = 6 Then
                            ' Column 8 picks the table: 1 writes KenkokuSetugo1, and 2 runs an
                            ' identical chain into KenkokuSetugo2 further down. Any other value
                            ' writes nothing for this line.
                            If mh.CadData(i, 8) = 1 Then
                                ' The first match wins in this ElseIf chain, so branch order
                                ' matters. This branch takes a kind-4 segment whose columns 1 and
                                ' 3 both lie near SinData(j,1) and whose start (column 2) sits at
                                ' the decoded coordinate. For example, with SakuzuGosa 5 and
                                ' SinData(j,1) 1000, columns 1 and 3 must fall in 995..1005. Its
                                ' values go to the start-side columns 2, 3, 27 and 29.
                                If mh.CadData(i, 0) = 4 And
                                    (mh.CadData(i, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa) And
                                    (mh.CadData(i, 3) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 3) <= mh.SinData(j, 1) + mh.SakuzuGosa) And
                                    (mh.CadData(i, 2) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.CadData(i, 2) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                    ' Scans every kind-2 SinData row whose column 2 is within
                                    ' tolerance of the decoded coordinate. Each hit overwrites
                                    ' columns 0 and 20, so the last matching row in SinData order
                                    ' wins. With no hit, both columns keep their previous
                                    ' contents.
                                    For k = 1 To mh.SinCount
                                        If mh.SinData(k, 0) = 2 And (mh.SinData(k, 2) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.SinData(k, 2) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                            ' Column 0 takes SinData column 9, and column 20 takes
                                            ' SinData column 18, from the same matching row.
                                            mh.KenkokuSetugo1(h + 1, 0) = mh.SinData(k, 9) : mh.KenkokuSetugo1(h + 1, 20) = mh.SinData(k, 18)
                                        End If
                                    Next
                                    ' Column 1 holds the decoded target itself, not the line's own
                                    ' coordinate. It is therefore the same for every line matched
                                    ' into this row; e.g. entry 512345 stores 1234.5.
                                    mh.KenkokuSetugo1(h + 1, 1) = (Val(ListBox2.Items(h).ToString) - 500000) / 10
                                    ' The segment length is truncated by Fix and stored in
                                    ' mh.SumSyahen, replacing the previous line's value. For
                                    ' example, (1000, 0) to (1000, 950) gives 950, and a length of
                                    ' 898.7 becomes 898.
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(i, 3) - mh.CadData(i, 1)) ^ 2 + (mh.CadData(i, 4) - mh.CadData(i, 2)) ^ 2))
                                    ' With mh.Miman900Chk set, lengths of 599 and up skip the test
                                    ' below and go straight to recording. Otherwise a length under
                                    ' 899 must pass the mh.RenkabeChk test. For example, length
                                    ' 700 bypasses the test when Miman900Chk is on but is tested
                                    ' when it is off, and length 500 is tested either way.
                                    If mh.Miman900Chk AndAlso mh.SumSyahen >= 599 Then
                                    ElseIf mh.SumSyahen < 899 Then
                                        ' When mh.DFRenkabe is off, a short line that reaches here
                                        ' always jumps to ERR1. Its value columns are then never
                                        ' recorded; only column 1, any columns 0 and 20 set above,
                                        ' and column 15 are written.
                                        If mh.DFRenkabe = True Then
                                            ' Slots 0 to 6 of RenkabeDATAChk receive the line's
                                            ' columns 0, 1, 2, 3, 4, 8 and 12, in that order,
                                            ' before mh.RenkabeChk() is called. The outcome is
                                            ' read afterwards from mh.Renkabe.
                                            mh.RenkabeDATAChk(0) = mh.CadData(i, 0) : mh.RenkabeDATAChk(1) = mh.CadData(i, 1) : mh.RenkabeDATAChk(2) = mh.CadData(i, 2) : mh.RenkabeDATAChk(3) = mh.CadData(i, 3) : mh.RenkabeDATAChk(4) = mh.CadData(i, 4) : mh.RenkabeDATAChk(5) = mh.CadData(i, 8) : mh.RenkabeDATAChk(6) = mh.CadData(i, 12) : mh.RenkabeChk()
                                            ' A failed check jumps to ERR1. That skips columns 2,
                                            ' 3, 27 and 29 but keeps column 1 and any columns 0
                                            ' and 20 already set above.
                                            If mh.Renkabe = False Then GoTo ERR1
                                        Else
                                            GoTo ERR1
                                        End If
                                    End If
                                    ' Column 2 takes the larger of column 13 and a second column
                                    ' chosen by Val(column 5). Above 3.2 that column is 6;
                                    ' otherwise it is 9. For example, column 5 = 4, column 6 = 2.5
                                    ' and column 13 = 3 give 3. A tie goes to column 6 or 9,
                                    ' because the comparison is strict. The values are compared
                                    ' with Val, but the raw cell is what gets stored.
                                    If Val(mh.CadData(i, 5)) > 3.2 Then
                                        If Val(mh.CadData(i, 13)) > Val(mh.CadData(i, 6)) Then mh.KenkokuSetugo1(h + 1, 2) = mh.CadData(i, 13) : Else : mh.KenkokuSetugo1(h + 1, 2) = mh.CadData(i, 6)
                                    ElseIf Val(mh.CadData(i, 13)) > Val(mh.CadData(i, 9)) Then : mh.KenkokuSetugo1(h + 1, 2) = mh.CadData(i, 13) : Else : mh.KenkokuSetugo1(h + 1, 2) = mh.CadData(i, 9)
                                    End If
                                    ' On this path column 27 receives column 9, whichever column
                                    ' won the comparison for column 2.
                                    mh.KenkokuSetugo1(h + 1, 27) = mh.CadData(i, 9)
                                    ' Column 3 is column 10 + column 11 when column 10 equals 30;
                                    ' otherwise it is column 10 alone.
                                    If mh.CadData(i, 10) = 30 Then
                                        mh.KenkokuSetugo1(h + 1, 3) = mh.CadData(i, 10) + mh.CadData(i, 11)
                                    Else : mh.KenkokuSetugo1(h + 1, 3) = mh.CadData(i, 10)
                                    End If

                                    ' Only lines of length 900 or more search for a coinciding
                                    ' kind-41 line. Shorter lines leave column 29 as it was.
                                    If mh.SumSyahen >= 900 Then
                                        For k = 1 To mh.LineCount
                                            ' A candidate must be kind 41, share column 8 with
                                            ' line i and have column 9 equal to 1. Line i is kind
                                            ' 4 here, so it can never match itself.
                                            If mh.CadData(k, 0) = 41 And mh.CadData(k, 8) = mh.CadData(i, 8) And mh.CadData(k, 9) = 1 Then
                                                ' In this direction all four endpoint coordinates
                                                ' must match: start to start and end to end, each
                                                ' within plus or minus SakuzuGosa.
                                                If (mh.CadData(k, 2) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(k, 2) <= mh.CadData(i, 2) + mh.SakuzuGosa) And _
                                                   (mh.CadData(k, 4) >= mh.CadData(i, 4) - mh.SakuzuGosa And mh.CadData(k, 4) <= mh.CadData(i, 4) + mh.SakuzuGosa) And _
                                                   (mh.CadData(k, 1) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(k, 1) <= mh.CadData(i, 1) + mh.SakuzuGosa) And _
                                                   (mh.CadData(k, 3) >= mh.CadData(i, 3) - mh.SakuzuGosa And mh.CadData(k, 3) <= mh.CadData(i, 3) + mh.SakuzuGosa) Then
                                                    ' Only values above 1.5 are kept, stored as Val of
                                                    ' the cell. A later qualifying line overwrites an
                                                    ' earlier one, so the last in CadData order wins.
                                                    If Val(mh.CadData(k, 6)) > 1.5 Then
                                                        mh.KenkokuSetugo1(h + 1, 29) = Val(mh.CadData(k, 6))
                                                    End If
                                                ElseIf (mh.CadData(k, 2) >= mh.CadData(i, 4) - mh.SakuzuGosa And mh.CadData(k, 2) <= mh.CadData(i, 4) + mh.SakuzuGosa) And _
                                                       (mh.CadData(k, 4) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(k, 4) <= mh.CadData(i, 2) + mh.SakuzuGosa) And _
                                                       (mh.CadData(k, 1) >= mh.CadData(i, 3) - mh.SakuzuGosa And mh.CadData(k, 1) <= mh.CadData(i, 3) + mh.SakuzuGosa) And _
                                                       (mh.CadData(k, 3) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(k, 3) <= mh.CadData(i, 1) + mh.SakuzuGosa) Then
                                                    ' The same rule applies when the candidate runs the
                                                    ' opposite way, with its start on line i's end and
                                                    ' its end on line i's start.
                                                    If Val(mh.CadData(k, 6)) > 1.5 Then
                                                        mh.KenkokuSetugo1(h + 1, 29) = Val(mh.CadData(k, 6))
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End If
' Every path through this branch reaches ERR1, including a failed or disabled RenkabeChk. Column
' 15 is therefore written from ml.lnv() whenever the branch matched.
ERR1:
                                    mh.KenkokuSetugo1(h + 1, 15) = ml.lnv()
                                ElseIf mh.CadData(i, 0) = 4 And
                                       (mh.CadData(i, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa) And
                                       (mh.CadData(i, 3) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 3) <= mh.SinData(j, 1) + mh.SakuzuGosa) And
                                       (mh.CadData(i, 4) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.CadData(i, 4) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                    ' This branch mirrors the one above for a kind-4 segment whose
                                    ' end (column 4), rather than its start, sits at the decoded
                                    ' coordinate. It writes the end-side columns 4, 5, 28 and 30
                                    ' instead of 2, 3, 27 and 29. A segment that matches at its
                                    ' start never reaches here, because the earlier branch wins.
                                    For k = 1 To mh.SinCount
                                        If mh.SinData(k, 0) = 2 And (mh.SinData(k, 2) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.SinData(k, 2) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                            mh.KenkokuSetugo1(h + 1, 0) = mh.SinData(k, 9) : mh.KenkokuSetugo1(h + 1, 20) = mh.SinData(k, 18)
                                        End If
                                    Next

                                    ' Column 1 again gets the decoded target, shared with any
                                    ' start-side match already stored in this row.
                                    mh.KenkokuSetugo1(h + 1, 1) = (Val(ListBox2.Items(h).ToString) - 500000) / 10
                                    ' Same truncated length as on the start side, again replacing
                                    ' mh.SumSyahen.
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(i, 3) - mh.CadData(i, 1)) ^ 2 + (mh.CadData(i, 4) - mh.CadData(i, 2)) ^ 2))

                                    ' The bypass and RenkabeChk rules are the same as on the start
                                    ' side, but failures jump to ERR2.
                                    If mh.Miman900Chk AndAlso mh.SumSyahen >= 599 Then
                                    ElseIf mh.SumSyahen < 899 Then

                                        If mh.DFRenkabe = True Then
                                            ' RenkabeDATAChk is loaded the same way before the
                                            ' call, and the result is read from mh.Renkabe
                                            ' afterwards.
                                            mh.RenkabeDATAChk(0) = mh.CadData(i, 0) : mh.RenkabeDATAChk(1) = mh.CadData(i, 1) : mh.RenkabeDATAChk(2) = mh.CadData(i, 2) : mh.RenkabeDATAChk(3) = mh.CadData(i, 3) : mh.RenkabeDATAChk(4) = mh.CadData(i, 4) : mh.RenkabeDATAChk(5) = mh.CadData(i, 8) : mh.RenkabeDATAChk(6) = mh.CadData(i, 12) : mh.RenkabeChk()
                                            If mh.Renkabe = False Then GoTo ERR2
                                        Else
                                            ' With DFRenkabe off, short end-side lines record no
                                            ' value columns.
                                            GoTo ERR2
                                        End If
                                    End If
                                    ' Column 4 uses the same larger-of rule that column 2 uses on
                                    ' the start side, keyed on Val(column 5) > 3.2.
                                    If Val(mh.CadData(i, 5)) > 3.2 Then
                                        If Val(mh.CadData(i, 13)) > Val(mh.CadData(i, 6)) Then mh.KenkokuSetugo1(h + 1, 4) = mh.CadData(i, 13) : Else : mh.KenkokuSetugo1(h + 1, 4) = mh.CadData(i, 6)
                                    ElseIf Val(mh.CadData(i, 13)) > Val(mh.CadData(i, 9)) Then : mh.KenkokuSetugo1(h + 1, 4) = mh.CadData(i, 13) : Else : mh.KenkokuSetugo1(h + 1, 4) = mh.CadData(i, 9)
                                    End If

                                    ' Column 28 receives column 9 in the way column 27 does on the
                                    ' start side.
                                    mh.KenkokuSetugo1(h + 1, 28) = mh.CadData(i, 9)
                                    ' Column 5 follows the column 3 rule: column 10 + column 11
                                    ' when column 10 is 30, else column 10.
                                    If mh.CadData(i, 10) = 30 Then
                                        mh.KenkokuSetugo1(h + 1, 5) = mh.CadData(i, 10) + mh.CadData(i, 11) : Else : mh.KenkokuSetugo1(h + 1, 5) = mh.CadData(i, 10)
                                    End If
                                    ' This is the same overlay search for coinciding kind-41
                                    ' lines, but the value found lands in column 30.
                                    If mh.SumSyahen >= 900 Then
                                        For k = 1 To mh.LineCount
                                            If mh.CadData(k, 0) = 41 And mh.CadData(k, 8) = mh.CadData(i, 8) And mh.CadData(k, 9) = 1 Then
                                                If (mh.CadData(k, 2) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(k, 2) <= mh.CadData(i, 2) + mh.SakuzuGosa) And _
                                                   (mh.CadData(k, 4) >= mh.CadData(i, 4) - mh.SakuzuGosa And mh.CadData(k, 4) <= mh.CadData(i, 4) + mh.SakuzuGosa) And _
                                                   (mh.CadData(k, 1) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(k, 1) <= mh.CadData(i, 1) + mh.SakuzuGosa) And _
                                                   (mh.CadData(k, 3) >= mh.CadData(i, 3) - mh.SakuzuGosa And mh.CadData(k, 3) <= mh.CadData(i, 3) + mh.SakuzuGosa) Then
                                                    If Val(mh.CadData(k, 6)) > 1.5 Then
                                                        mh.KenkokuSetugo1(h + 1, 30) = Val(mh.CadData(k, 6))
                                                    End If
                                                ElseIf (mh.CadData(k, 2) >= mh.CadData(i, 4) - mh.SakuzuGosa And mh.CadData(k, 2) <= mh.CadData(i, 4) + mh.SakuzuGosa) And _
                                                       (mh.CadData(k, 4) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(k, 4) <= mh.CadData(i, 2) + mh.SakuzuGosa) And _
                                                       (mh.CadData(k, 1) >= mh.CadData(i, 3) - mh.SakuzuGosa And mh.CadData(k, 1) <= mh.CadData(i, 3) + mh.SakuzuGosa) And _
                                                       (mh.CadData(k, 3) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(k, 3) <= mh.CadData(i, 1) + mh.SakuzuGosa) Then
                                                    If Val(mh.CadData(k, 6)) > 1.5 Then
                                                        mh.KenkokuSetugo1(h + 1, 30) = Val(mh.CadData(k, 6))
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End If
' ERR2 collects every path of the end-side kind-4 branch, so column 15 is written whether or not
' values were recorded.
ERR2:
                                    mh.KenkokuSetugo1(h + 1, 15) = ml.lnv()
                                ElseIf mh.CadData(i, 0) = 41 And mh.CadData(i, 11) = 1 And Val(mh.CadData(i, 6)) > 1.5 And (mh.CadData(i, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa) And _
                                   (mh.CadData(i, 3) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 3) <= mh.SinData(j, 1) + mh.SakuzuGosa) And _
                                   (mh.CadData(i, 2) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.CadData(i, 2) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                    ' This branch takes a kind-41 segment with column 11 = 1 and
                                    ' Val(column 6) above 1.5, whose columns 1 and 3 match
                                    ' SinData(j,1) and whose start matches the decoded coordinate.
                                    ' It first scans kind-4 lines in the same column-8 group. If
                                    ' one coincides in either direction, the kind-41 line is
                                    ' dropped, and the kind-4 branch is where its column 6 can be
                                    ' picked up.
                                    For k = 1 To mh.LineCount
                                        If mh.CadData(k, 0) = 4 And mh.CadData(k, 8) = mh.CadData(i, 8) Then
                                            If (mh.CadData(k, 2) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(k, 2) <= mh.CadData(i, 2) + mh.SakuzuGosa) And _
                                               (mh.CadData(k, 4) >= mh.CadData(i, 4) - mh.SakuzuGosa And mh.CadData(k, 4) <= mh.CadData(i, 4) + mh.SakuzuGosa) And _
                                               (mh.CadData(k, 1) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(k, 1) <= mh.CadData(i, 1) + mh.SakuzuGosa) And _
                                               (mh.CadData(k, 3) >= mh.CadData(i, 3) - mh.SakuzuGosa And mh.CadData(k, 3) <= mh.CadData(i, 3) + mh.SakuzuGosa) Then
                                                ' ERR3 sits just before Next i, so this jump
                                                ' abandons line i without writing column 15 or any
                                                ' other cell of the row.
                                                GoTo ERR3
                                            ElseIf (mh.CadData(k, 2) >= mh.CadData(i, 4) - mh.SakuzuGosa And mh.CadData(k, 2) <= mh.CadData(i, 4) + mh.SakuzuGosa) And _
                                                   (mh.CadData(k, 4) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(k, 4) <= mh.CadData(i, 2) + mh.SakuzuGosa) And _
                                                   (mh.CadData(k, 1) >= mh.CadData(i, 3) - mh.SakuzuGosa And mh.CadData(k, 1) <= mh.CadData(i, 3) + mh.SakuzuGosa) And _
                                                   (mh.CadData(k, 3) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(k, 3) <= mh.CadData(i, 1) + mh.SakuzuGosa) Then
                                                ' The reversed-direction match drops the line in the
                                                ' same way.
                                                GoTo ERR3
                                            End If
                                        End If
                                    Next
                                    ' This point is reached only when no kind-4 line in the same
                                    ' group coincides. The SinData lookup then fills columns 0 and
                                    ' 20 as in the other branches.
                                    For k = 1 To mh.SinCount
                                        If mh.SinData(k, 0) = 2 And (mh.SinData(k, 2) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.SinData(k, 2) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                            mh.KenkokuSetugo1(h + 1, 0) = mh.SinData(k, 9) : mh.KenkokuSetugo1(h + 1, 20) = mh.SinData(k, 18)
                                        End If
                                    Next

                                    mh.KenkokuSetugo1(h + 1, 1) = (Val(ListBox2.Items(h).ToString) - 500000) / 10
                                    ' Column 16 records SinData(j,1). The kind-4 branches do not
                                    ' write it, so it stays set by kind-41 matches or by earlier
                                    ' contents.
                                    mh.KenkokuSetugo1(h + 1, 16) = mh.SinData(j, 1)
                                    ' The truncated length is stored in mh.SumSyahen and decides
                                    ' below whether columns 2 and 3 are written.
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(i, 3) - mh.CadData(i, 1)) ^ 2 + (mh.CadData(i, 4) - mh.CadData(i, 2)) ^ 2))
                                    ' A line with column 9 = 1 needs a length of at least 900; any
                                    ' other line needs 900 to 2000 inclusive. For example, length
                                    ' 2500 is recorded when column 9 is 1 but not otherwise, and
                                    ' length 850 is never recorded.
                                    If mh.CadData(i, 9) = 1 Then
                                        If mh.SumSyahen >= 900 Then
                                            ' On success column 2 takes column 6 and column 3 is
                                            ' set to 0. The Else jump goes to ERR4, the next
                                            ' label, so both outcomes go on to write column 15.
                                            mh.KenkokuSetugo1(h + 1, 2) = mh.CadData(i, 6) : mh.KenkokuSetugo1(h + 1, 3) = 0 : Else : GoTo ERR4
                                        End If
                                    Else
                                        If mh.SumSyahen >= 900 And mh.SumSyahen <= 2000 Then
                                            mh.KenkokuSetugo1(h + 1, 2) = mh.CadData(i, 6) : mh.KenkokuSetugo1(h + 1, 3) = 0 : Else : GoTo ERR4
                                        End If
                                    End If
ERR4:
                                    ' Column 15 is written here for both a recorded and a rejected
                                    ' length.
                                    mh.KenkokuSetugo1(h + 1, 15) = ml.lnv()
                                ElseIf mh.CadData(i, 0) = 41 And mh.CadData(i, 11) = 1 And Val(mh.CadData(i, 6)) > 1.5 And (mh.CadData(i, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa) And _
                                   (mh.CadData(i, 3) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 3) <= mh.SinData(j, 1) + mh.SakuzuGosa) And _
                                   (mh.CadData(i, 4) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.CadData(i, 4) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                    ' This is the end-side mirror of the kind-41 branch. It yields
                                    ' to a coinciding kind-4 line in the same way but writes
                                    ' columns 4 and 5.
                                    For k = 1 To mh.LineCount
                                        If mh.CadData(k, 0) = 4 And mh.CadData(k, 8) = mh.CadData(i, 8) Then
                                            If (mh.CadData(k, 2) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(k, 2) <= mh.CadData(i, 2) + mh.SakuzuGosa) And _
                                               (mh.CadData(k, 4) >= mh.CadData(i, 4) - mh.SakuzuGosa And mh.CadData(k, 4) <= mh.CadData(i, 4) + mh.SakuzuGosa) And _
                                               (mh.CadData(k, 1) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(k, 1) <= mh.CadData(i, 1) + mh.SakuzuGosa) And _
                                               (mh.CadData(k, 3) >= mh.CadData(i, 3) - mh.SakuzuGosa And mh.CadData(k, 3) <= mh.CadData(i, 3) + mh.SakuzuGosa) Then
                                                ' A coinciding kind-4 line drops this line through
                                                ' ERR3, skipping column 15.
                                                GoTo ERR3
                                            ElseIf (mh.CadData(k, 2) >= mh.CadData(i, 4) - mh.SakuzuGosa And mh.CadData(k, 2) <= mh.CadData(i, 4) + mh.SakuzuGosa) And _
                                                   (mh.CadData(k, 4) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(k, 4) <= mh.CadData(i, 2) + mh.SakuzuGosa) And _
                                                   (mh.CadData(k, 1) >= mh.CadData(i, 3) - mh.SakuzuGosa And mh.CadData(k, 1) <= mh.CadData(i, 3) + mh.SakuzuGosa) And _
                                                   (mh.CadData(k, 3) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(k, 3) <= mh.CadData(i, 1) + mh.SakuzuGosa) Then
                                                GoTo ERR3
                                            End If
                                        End If
                                    Next
                                    For k = 1 To mh.SinCount
                                        If mh.SinData(k, 0) = 2 And (mh.SinData(k, 2) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.SinData(k, 2) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                            mh.KenkokuSetugo1(h + 1, 0) = mh.SinData(k, 9) : mh.KenkokuSetugo1(h + 1, 20) = mh.SinData(k, 18)
                                        End If
                                    Next

                                    mh.KenkokuSetugo1(h + 1, 1) = (Val(ListBox2.Items(h).ToString) - 500000) / 10
                                    ' Column 16 takes SinData(j,1), as on the start side.
                                    mh.KenkokuSetugo1(h + 1, 16) = mh.SinData(j, 1)
                                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(i, 3) - mh.CadData(i, 1)) ^ 2 + (mh.CadData(i, 4) - mh.CadData(i, 2)) ^ 2))
                                    ' The length windows match the start side: 900 and up when
                                    ' column 9 is 1, else 900 to 2000. Failures fall to ERR5, and
                                    ' success stores column 6 in column 4 and 0 in column 5.
                                    If mh.CadData(i, 9) = 1 Then
                                        If mh.SumSyahen >= 900 Then
                                            mh.KenkokuSetugo1(h + 1, 4) = mh.CadData(i, 6) : mh.KenkokuSetugo1(h + 1, 5) = 0 : Else : GoTo ERR5
                                        End If
                                    Else
                                        If mh.SumSyahen >= 900 And mh.SumSyahen <= 2000 Then
                                            mh.KenkokuSetugo1(h + 1, 4) = mh.CadData(i, 6) : mh.KenkokuSetugo1(h + 1, 5) = 0 : Else : GoTo ERR5
                                        End If
                                    End If
ERR5:
                                    ' Column 15 is written for every outcome of the end-side
                                    ' kind-41 branch.
                                    mh.KenkokuSetugo1(h + 1, 15) = ml.lnv()
                                ElseIf (mh.CadData(i, 0) = 4 Or mh.CadData(i, 0) = 41) And _
                                       (((mh.CadData(i, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa) And (mh.CadData(i, 2) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.CadData(i, 2) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa))) Or _
                                        ((mh.CadData(i, 3) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 3) <= mh.SinData(j, 1) + mh.SakuzuGosa) And (mh.CadData(i, 4) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.CadData(i, 4) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)))) Then

                                    ' This is the fallback for any kind-4 or kind-41 segment with
                                    ' just one endpoint at the target point, checked as (column 1,
                                    ' column 2) or (column 3, column 4). For example, with
                                    ' SinData(j,1) = 1000 and target 1234.5, a segment from (1000,
                                    ' 1234.5) to (1500, 1234.5) lands here because its column 3 is
                                    ' not near 1000. It also catches kind-41 lines that failed the
                                    ' column 11 or column 6 tests.
                                    For k = 1 To mh.SinCount
                                        If mh.SinData(k, 0) = 2 And (mh.SinData(k, 2) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.SinData(k, 2) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                            mh.KenkokuSetugo1(h + 1, 0) = mh.SinData(k, 9) : mh.KenkokuSetugo1(h + 1, 20) = mh.SinData(k, 18)
                                        End If
                                    Next

                                    ' Only the SinData lookup, column 1 and column 15 are written
                                    ' here. There is no length, RenkabeChk or value column.
                                    mh.KenkokuSetugo1(h + 1, 1) = (Val(ListBox2.Items(h).ToString) - 500000) / 10
                                    mh.KenkokuSetugo1(h + 1, 15) = ml.lnv()
                                ElseIf mh.CadData(i, 0) = 6 And
                                        (mh.CadData(i, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa) And
                                        (mh.CadData(i, 2) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.CadData(i, 2) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                    ' A kind-6 record is matched as the single point (column 1,
                                    ' column 2). Like the fallback, it writes only columns 0, 20,
                                    ' 1 and 15.
                                    For k = 1 To mh.SinCount
                                        If mh.SinData(k, 0) = 2 And (mh.SinData(k, 2) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.SinData(k, 2) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                            mh.KenkokuSetugo1(h + 1, 0) = mh.SinData(k, 9) : mh.KenkokuSetugo1(h + 1, 20) = mh.SinData(k, 18)
                                        End If
                                    Next

                                    mh.KenkokuSetugo1(h + 1, 1) = (Val(ListBox2.Items(h).ToString) - 500000) / 10
                                    ' Column 15 is written for the point match just as for the
                                    ' segment branches.
                                    mh.KenkokuSetugo1(h + 1, 15) = ml.lnv()
                                End If
                            Else
                                ' Column 8 = 2 runs a copy of the same branch sequence into
                                ' KenkokuSetugo2, using the same columns and tests and labels ERR6
                                ' to ERR9. The two chains are separate copies, so a change to one
                                ' does not reach the other.
                                If mh.CadData(i, 8) = 2 Then
                                    ' This is the start-side kind-4 branch for table 2. It writes
                                    ' columns 0, 20, 1, 2, 3, 27, 29 and 15 of KenkokuSetugo2 by
                                    ' the same rules as table 1.
                                    If mh.CadData(i, 0) = 4 And
                                        (mh.CadData(i, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa) And
                                        (mh.CadData(i, 3) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 3) <= mh.SinData(j, 1) + mh.SakuzuGosa) And
                                        (mh.CadData(i, 2) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.CadData(i, 2) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                        ' The SinData lookup is the same as before: the last
                                        ' kind-2 row near the decoded coordinate fills columns 0
                                        ' and 20 of table 2.
                                        For k = 1 To mh.SinCount
                                            If mh.SinData(k, 0) = 2 And (mh.SinData(k, 2) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.SinData(k, 2) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                                mh.KenkokuSetugo2(h + 1, 0) = mh.SinData(k, 9) : mh.KenkokuSetugo2(h + 1, 20) = mh.SinData(k, 18)
                                            End If
                                        Next
                                        mh.KenkokuSetugo2(h + 1, 1) = (Val(ListBox2.Items(h).ToString) - 500000) / 10
                                        mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(i, 3) - mh.CadData(i, 1)) ^ 2 + (mh.CadData(i, 4) - mh.CadData(i, 2)) ^ 2))
                                        ' The same bypass applies: with Miman900Chk on, a length
                                        ' of 599 or more skips RenkabeChk. Otherwise a length
                                        ' under 899 must pass it or jump to ERR6.
                                        If mh.Miman900Chk AndAlso mh.SumSyahen >= 599 Then
                                        ElseIf mh.SumSyahen < 899 Then
                                            If mh.DFRenkabe = True Then
                                                mh.RenkabeDATAChk(0) = mh.CadData(i, 0) : mh.RenkabeDATAChk(1) = mh.CadData(i, 1) : mh.RenkabeDATAChk(2) = mh.CadData(i, 2) : mh.RenkabeDATAChk(3) = mh.CadData(i, 3) : mh.RenkabeDATAChk(4) = mh.CadData(i, 4) : mh.RenkabeDATAChk(5) = mh.CadData(i, 8) : mh.RenkabeDATAChk(6) = mh.CadData(i, 12) : mh.RenkabeChk()
                                                If mh.Renkabe = False Then GoTo ERR6
                                            Else
                                                GoTo ERR6
                                            End If
                                        End If
                                        ' Column 2 of table 2 is the larger of column 13 and
                                        ' column 6 or 9, chosen by Val(column 5) > 3.2.
                                        If Val(mh.CadData(i, 5)) > 3.2 Then
                                            If Val(mh.CadData(i, 13)) > Val(mh.CadData(i, 6)) Then mh.KenkokuSetugo2(h + 1, 2) = mh.CadData(i, 13) : Else : mh.KenkokuSetugo2(h + 1, 2) = mh.CadData(i, 6)
                                        ElseIf Val(mh.CadData(i, 13)) > Val(mh.CadData(i, 9)) Then : mh.KenkokuSetugo2(h + 1, 2) = mh.CadData(i, 13) : Else : mh.KenkokuSetugo2(h + 1, 2) = mh.CadData(i, 9)
                                        End If
                                        mh.KenkokuSetugo2(h + 1, 27) = mh.CadData(i, 9)
                                        If mh.CadData(i, 10) = 30 Then
                                            mh.KenkokuSetugo2(h + 1, 3) = mh.CadData(i, 10) + mh.CadData(i, 11)
                                        Else : mh.KenkokuSetugo2(h + 1, 3) = mh.CadData(i, 10)
                                        End If
                                        ' For lines of length 900 and up, the overlay search over
                                        ' kind-41 lines in the same column-8 group fills column 29
                                        ' of table 2.
                                        If mh.SumSyahen >= 900 Then
                                            For k = 1 To mh.LineCount
                                                If mh.CadData(k, 0) = 41 And mh.CadData(k, 8) = mh.CadData(i, 8) And mh.CadData(k, 9) = 1 Then
                                                    If (mh.CadData(k, 2) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(k, 2) <= mh.CadData(i, 2) + mh.SakuzuGosa) And _
                                                       (mh.CadData(k, 4) >= mh.CadData(i, 4) - mh.SakuzuGosa And mh.CadData(k, 4) <= mh.CadData(i, 4) + mh.SakuzuGosa) And _
                                                       (mh.CadData(k, 1) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(k, 1) <= mh.CadData(i, 1) + mh.SakuzuGosa) And _
                                                       (mh.CadData(k, 3) >= mh.CadData(i, 3) - mh.SakuzuGosa And mh.CadData(k, 3) <= mh.CadData(i, 3) + mh.SakuzuGosa) Then
                                                        If Val(mh.CadData(k, 6)) > 1.5 Then
                                                            mh.KenkokuSetugo2(h + 1, 29) = Val(mh.CadData(k, 6))
                                                        End If
                                                    ElseIf (mh.CadData(k, 2) >= mh.CadData(i, 4) - mh.SakuzuGosa And mh.CadData(k, 2) <= mh.CadData(i, 4) + mh.SakuzuGosa) And _
                                                           (mh.CadData(k, 4) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(k, 4) <= mh.CadData(i, 2) + mh.SakuzuGosa) And _
                                                           (mh.CadData(k, 1) >= mh.CadData(i, 3) - mh.SakuzuGosa And mh.CadData(k, 1) <= mh.CadData(i, 3) + mh.SakuzuGosa) And _
                                                           (mh.CadData(k, 3) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(k, 3) <= mh.CadData(i, 1) + mh.SakuzuGosa) Then
                                                        If Val(mh.CadData(k, 6)) > 1.5 Then
                                                            mh.KenkokuSetugo2(h + 1, 29) = Val(mh.CadData(k, 6))
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        End If
ERR6:
                                        ' ERR6 is reached on every path of this branch, so column
                                        ' 15 of table 2 is always written once the branch matched.
                                        mh.KenkokuSetugo2(h + 1, 15) = ml.lnv()
                                    ElseIf mh.CadData(i, 0) = 4 And
                                           (mh.CadData(i, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa) And
                                           (mh.CadData(i, 3) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 3) <= mh.SinData(j, 1) + mh.SakuzuGosa) And
                                           (mh.CadData(i, 4) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.CadData(i, 4) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                        ' This is the end-side kind-4 branch for table 2. It
                                        ' writes columns 4, 5, 28 and 30, and failures of the
                                        ' RenkabeChk test jump to ERR7.
                                        For k = 1 To mh.SinCount
                                            If mh.SinData(k, 0) = 2 And (mh.SinData(k, 2) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.SinData(k, 2) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                                mh.KenkokuSetugo2(h + 1, 0) = mh.SinData(k, 9) : mh.KenkokuSetugo2(h + 1, 20) = mh.SinData(k, 18)
                                            End If
                                        Next

                                        mh.KenkokuSetugo2(h + 1, 1) = (Val(ListBox2.Items(h).ToString) - 500000) / 10
                                        mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(i, 3) - mh.CadData(i, 1)) ^ 2 + (mh.CadData(i, 4) - mh.CadData(i, 2)) ^ 2))
                                        If mh.Miman900Chk AndAlso mh.SumSyahen >= 599 Then
                                        ElseIf mh.SumSyahen < 899 Then
                                            If mh.DFRenkabe = True Then
                                                mh.RenkabeDATAChk(0) = mh.CadData(i, 0) : mh.RenkabeDATAChk(1) = mh.CadData(i, 1) : mh.RenkabeDATAChk(2) = mh.CadData(i, 2) : mh.RenkabeDATAChk(3) = mh.CadData(i, 3) : mh.RenkabeDATAChk(4) = mh.CadData(i, 4) : mh.RenkabeDATAChk(5) = mh.CadData(i, 8) : mh.RenkabeDATAChk(6) = mh.CadData(i, 12) : mh.RenkabeChk()
                                                If mh.Renkabe = False Then GoTo ERR7
                                            Else
                                                GoTo ERR7
                                            End If
                                        End If
                                        ' Column 4 of table 2 uses the same larger-of rule as the
                                        ' other value columns.
                                        If Val(mh.CadData(i, 5)) > 3.2 Then
                                            If Val(mh.CadData(i, 13)) > Val(mh.CadData(i, 6)) Then mh.KenkokuSetugo2(h + 1, 4) = mh.CadData(i, 13) : Else : mh.KenkokuSetugo2(h + 1, 4) = mh.CadData(i, 6)
                                        ElseIf Val(mh.CadData(i, 13)) > Val(mh.CadData(i, 9)) Then : mh.KenkokuSetugo2(h + 1, 4) = mh.CadData(i, 13) : Else : mh.KenkokuSetugo2(h + 1, 4) = mh.CadData(i, 9)
                                        End If
                                        mh.KenkokuSetugo2(h + 1, 28) = mh.CadData(i, 9)
                                        If mh.CadData(i, 10) = 30 Then
                                            mh.KenkokuSetugo2(h + 1, 5) = mh.CadData(i, 10) + mh.CadData(i, 11)
                                        Else : mh.KenkokuSetugo2(h + 1, 5) = mh.CadData(i, 10)
                                        End If
                                        ' For long lines the overlay search fills column 30 of
                                        ' table 2.
                                        If mh.SumSyahen >= 900 Then
                                            For k = 1 To mh.LineCount
                                                If mh.CadData(k, 0) = 41 And mh.CadData(k, 8) = mh.CadData(i, 8) And mh.CadData(k, 9) = 1 Then
                                                    If (mh.CadData(k, 2) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(k, 2) <= mh.CadData(i, 2) + mh.SakuzuGosa) And _
                                                       (mh.CadData(k, 4) >= mh.CadData(i, 4) - mh.SakuzuGosa And mh.CadData(k, 4) <= mh.CadData(i, 4) + mh.SakuzuGosa) And _
                                                       (mh.CadData(k, 1) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(k, 1) <= mh.CadData(i, 1) + mh.SakuzuGosa) And _
                                                       (mh.CadData(k, 3) >= mh.CadData(i, 3) - mh.SakuzuGosa And mh.CadData(k, 3) <= mh.CadData(i, 3) + mh.SakuzuGosa) Then
                                                        If Val(mh.CadData(k, 6)) > 1.5 Then
                                                            mh.KenkokuSetugo2(h + 1, 30) = Val(mh.CadData(k, 6))
                                                        End If
                                                    ElseIf (mh.CadData(k, 2) >= mh.CadData(i, 4) - mh.SakuzuGosa And mh.CadData(k, 2) <= mh.CadData(i, 4) + mh.SakuzuGosa) And _
                                                           (mh.CadData(k, 4) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(k, 4) <= mh.CadData(i, 2) + mh.SakuzuGosa) And _
                                                           (mh.CadData(k, 1) >= mh.CadData(i, 3) - mh.SakuzuGosa And mh.CadData(k, 1) <= mh.CadData(i, 3) + mh.SakuzuGosa) And _
                                                           (mh.CadData(k, 3) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(k, 3) <= mh.CadData(i, 1) + mh.SakuzuGosa) Then
                                                        If Val(mh.CadData(k, 6)) > 1.5 Then
                                                            mh.KenkokuSetugo2(h + 1, 30) = Val(mh.CadData(k, 6))
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        End If
ERR7:
                                        ' Column 15 of table 2 is written for every outcome of the
                                        ' end-side kind-4 branch.
                                        mh.KenkokuSetugo2(h + 1, 15) = ml.lnv()
                                    ElseIf mh.CadData(i, 0) = 41 And mh.CadData(i, 11) = 1 And Val(mh.CadData(i, 6)) > 1.5 And (mh.CadData(i, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa) And _
                                       (mh.CadData(i, 3) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 3) <= mh.SinData(j, 1) + mh.SakuzuGosa) And _
                                       (mh.CadData(i, 2) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.CadData(i, 2) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                        ' This is the start-side kind-41 branch for table 2. A
                                        ' coinciding kind-4 line in the same column-8 group drops
                                        ' the line through ERR3, the same label the table-1 chain
                                        ' uses.
                                        For k = 1 To mh.LineCount
                                            If mh.CadData(k, 0) = 4 And mh.CadData(k, 8) = mh.CadData(i, 8) Then
                                                If (mh.CadData(k, 2) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(k, 2) <= mh.CadData(i, 2) + mh.SakuzuGosa) And _
                                                   (mh.CadData(k, 4) >= mh.CadData(i, 4) - mh.SakuzuGosa And mh.CadData(k, 4) <= mh.CadData(i, 4) + mh.SakuzuGosa) And _
                                                   (mh.CadData(k, 1) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(k, 1) <= mh.CadData(i, 1) + mh.SakuzuGosa) And _
                                                   (mh.CadData(k, 3) >= mh.CadData(i, 3) - mh.SakuzuGosa And mh.CadData(k, 3) <= mh.CadData(i, 3) + mh.SakuzuGosa) Then
                                                    GoTo ERR3
                                                ElseIf (mh.CadData(k, 2) >= mh.CadData(i, 4) - mh.SakuzuGosa And mh.CadData(k, 2) <= mh.CadData(i, 4) + mh.SakuzuGosa) And _
                                                       (mh.CadData(k, 4) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(k, 4) <= mh.CadData(i, 2) + mh.SakuzuGosa) And _
                                                       (mh.CadData(k, 1) >= mh.CadData(i, 3) - mh.SakuzuGosa And mh.CadData(k, 1) <= mh.CadData(i, 3) + mh.SakuzuGosa) And _
                                                       (mh.CadData(k, 3) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(k, 3) <= mh.CadData(i, 1) + mh.SakuzuGosa) Then
                                                    GoTo ERR3
                                                End If
                                            End If
                                        Next
                                        For k = 1 To mh.SinCount
                                            If mh.SinData(k, 0) = 2 And (mh.SinData(k, 2) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.SinData(k, 2) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                                mh.KenkokuSetugo2(h + 1, 0) = mh.SinData(k, 9) : mh.KenkokuSetugo2(h + 1, 20) = mh.SinData(k, 18)
                                            End If
                                        Next

                                        mh.KenkokuSetugo2(h + 1, 1) = (Val(ListBox2.Items(h).ToString) - 500000) / 10
                                        ' Column 16 of table 2 records SinData(j,1).
                                        mh.KenkokuSetugo2(h + 1, 16) = mh.SinData(j, 1)
                                        mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(i, 3) - mh.CadData(i, 1)) ^ 2 + (mh.CadData(i, 4) - mh.CadData(i, 2)) ^ 2))
                                        ' The length windows here are the same as for table 1.
                                        ' Failures go to ERR8, which leaves columns 2 and 3 of
                                        ' table 2 as they were.
                                        If mh.CadData(i, 9) = 1 Then
                                            If mh.SumSyahen >= 900 Then
                                                mh.KenkokuSetugo2(h + 1, 2) = mh.CadData(i, 6) : mh.KenkokuSetugo2(h + 1, 3) = 0 : Else : GoTo ERR8
                                            End If
                                        Else
                                            If mh.SumSyahen >= 900 And mh.SumSyahen <= 2000 Then
                                                mh.KenkokuSetugo2(h + 1, 2) = mh.CadData(i, 6) : mh.KenkokuSetugo2(h + 1, 3) = 0 : Else : GoTo ERR8
                                            End If
                                        End If
ERR8:
                                        mh.KenkokuSetugo2(h + 1, 15) = ml.lnv()
                                    ElseIf mh.CadData(i, 0) = 41 And mh.CadData(i, 11) = 1 And Val(mh.CadData(i, 6)) > 1.5 And (mh.CadData(i, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa) And _
                                      (mh.CadData(i, 3) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 3) <= mh.SinData(j, 1) + mh.SakuzuGosa) And _
                                      (mh.CadData(i, 4) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.CadData(i, 4) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                        ' This is the end-side kind-41 branch for table 2. It
                                        ' defers to a coinciding kind-4 line and, on success,
                                        ' writes columns 4 and 5.
                                        For k = 1 To mh.LineCount
                                            If mh.CadData(k, 0) = 4 And mh.CadData(k, 8) = mh.CadData(i, 8) Then
                                                If (mh.CadData(k, 2) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(k, 2) <= mh.CadData(i, 2) + mh.SakuzuGosa) And _
                                                   (mh.CadData(k, 4) >= mh.CadData(i, 4) - mh.SakuzuGosa And mh.CadData(k, 4) <= mh.CadData(i, 4) + mh.SakuzuGosa) And _
                                                   (mh.CadData(k, 1) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(k, 1) <= mh.CadData(i, 1) + mh.SakuzuGosa) And _
                                                   (mh.CadData(k, 3) >= mh.CadData(i, 3) - mh.SakuzuGosa And mh.CadData(k, 3) <= mh.CadData(i, 3) + mh.SakuzuGosa) Then
                                                    GoTo ERR3
                                                ElseIf (mh.CadData(k, 2) >= mh.CadData(i, 4) - mh.SakuzuGosa And mh.CadData(k, 2) <= mh.CadData(i, 4) + mh.SakuzuGosa) And _
                                                       (mh.CadData(k, 4) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(k, 4) <= mh.CadData(i, 2) + mh.SakuzuGosa) And _
                                                       (mh.CadData(k, 1) >= mh.CadData(i, 3) - mh.SakuzuGosa And mh.CadData(k, 1) <= mh.CadData(i, 3) + mh.SakuzuGosa) And _
                                                       (mh.CadData(k, 3) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(k, 3) <= mh.CadData(i, 1) + mh.SakuzuGosa) Then
                                                    GoTo ERR3
                                                End If
                                            End If
                                        Next
                                        For k = 1 To mh.SinCount
                                            If mh.SinData(k, 0) = 2 And (mh.SinData(k, 2) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.SinData(k, 2) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                                mh.KenkokuSetugo2(h + 1, 0) = mh.SinData(k, 9) : mh.KenkokuSetugo2(h + 1, 20) = mh.SinData(k, 18)
                                            End If
                                        Next

                                        mh.KenkokuSetugo2(h + 1, 1) = (Val(ListBox2.Items(h).ToString) - 500000) / 10
                                        mh.KenkokuSetugo2(h + 1, 16) = mh.SinData(j, 1)
                                        mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(i, 3) - mh.CadData(i, 1)) ^ 2 + (mh.CadData(i, 4) - mh.CadData(i, 2)) ^ 2))
                                        ' A length of 900 or more is needed when column 9 is 1,
                                        ' and 900 to 2000 otherwise. Success stores column 6 in
                                        ' column 4 and 0 in column 5, and failure falls to ERR9.
                                        If mh.CadData(i, 9) = 1 Then
                                            If mh.SumSyahen >= 900 Then
                                                mh.KenkokuSetugo2(h + 1, 4) = mh.CadData(i, 6) : mh.KenkokuSetugo2(h + 1, 5) = 0 : Else : GoTo ERR9
                                            End If
                                        Else
                                            If mh.SumSyahen >= 900 And mh.SumSyahen <= 2000 Then
                                                mh.KenkokuSetugo2(h + 1, 4) = mh.CadData(i, 6) : mh.KenkokuSetugo2(h + 1, 5) = 0 : Else : GoTo ERR9
                                            End If
                                        End If
ERR9:
                                        mh.KenkokuSetugo2(h + 1, 15) = ml.lnv()
                                    ElseIf (mh.CadData(i, 0) = 4 Or mh.CadData(i, 0) = 41) And _
                                           (((mh.CadData(i, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa) And (mh.CadData(i, 2) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.CadData(i, 2) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa))) Or _
                                            ((mh.CadData(i, 3) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 3) <= mh.SinData(j, 1) + mh.SakuzuGosa) And (mh.CadData(i, 4) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.CadData(i, 4) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)))) Then

                                        ' This is the one-endpoint fallback for table 2. It writes
                                        ' only the SinData lookup columns, column 1 and column 15.
                                        For k = 1 To mh.SinCount
                                            If mh.SinData(k, 0) = 2 And (mh.SinData(k, 2) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.SinData(k, 2) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                                mh.KenkokuSetugo2(h + 1, 0) = mh.SinData(k, 9) : mh.KenkokuSetugo2(h + 1, 20) = mh.SinData(k, 18)
                                            End If
                                        Next

                                        mh.KenkokuSetugo2(h + 1, 1) = (Val(ListBox2.Items(h).ToString) - 500000) / 10
                                        mh.KenkokuSetugo2(h + 1, 15) = ml.lnv()
                                    ElseIf mh.CadData(i, 0) = 6 And
                                        (mh.CadData(i, 1) >= mh.SinData(j, 1) - mh.SakuzuGosa And mh.CadData(i, 1) <= mh.SinData(j, 1) + mh.SakuzuGosa) And
                                        (mh.CadData(i, 2) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.CadData(i, 2) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                        ' This is the kind-6 point match for table 2, with the
                                        ' same columns as the fallback.
                                        For k = 1 To mh.SinCount
                                            If mh.SinData(k, 0) = 2 And (mh.SinData(k, 2) >= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 - mh.SakuzuGosa) And mh.SinData(k, 2) <= ((Val(ListBox2.Items(h).ToString) - 500000) / 10 + mh.SakuzuGosa)) Then
                                                mh.KenkokuSetugo2(h + 1, 0) = mh.SinData(k, 9) : mh.KenkokuSetugo2(h + 1, 20) = mh.SinData(k, 18)
                                            End If
                                        Next

                                        mh.KenkokuSetugo2(h + 1, 1) = (Val(ListBox2.Items(h).ToString) - 500000) / 10
                                        mh.KenkokuSetugo2(h + 1, 15) = ml.lnv()
                                    End If
                                End If
                            End If
                        End If
' ERR3 marks the end of the per-line body. Jumping here moves straight on to the next CAD line for
' the same list entry.
ERR3:
                    Next
                Next
            End If
        Next
' ERR10 is reached either after all loops finish or as soon as list index 50 comes up.
ERR10:
        ' KenkokuSetugoCount is copied from mh.SetugoTenY, not counted from the rows filled above.
        ' It is therefore set the same way whichever exit was taken.
        mh.KenkokuSetugoCount = mh.SetugoTenY
    End Sub
End Class
