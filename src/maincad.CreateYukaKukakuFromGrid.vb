' Rebuilds the floor sections (record type 14) in the shared drawing table mh.CadData from the
' grid lines in mh.SinData. Earlier sections are cleared and the table is compacted first. Up to
' four passes then follow: vertical grid on level 1, vertical on level 2, horizontal on level 1
' and horizontal on level 2. The level-2 passes run only when mh.Kaidate is nonzero. In each pass,
' every pair of adjacent grid lines bounds a bay, the drawn lines overlapping that bay give its
' extent, and the result is appended as four closed edge records carrying the section id and
' rounded area.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    '********************************************************************************
    '　開口内の床の面積 計算 
    '********************************************************************************
    Private Sub CreateYukaKukakuFromGrid()
        Dim i, j As Integer
        Dim s As String
        Dim x1, y1, x2, y2 As Single
        Dim menseki As Object

        Dim tzukan As Integer
        Dim uchi As Integer
        Dim tteno As Integer
        ' Running section number used in the record labels; it is reset before the level-1
        ' vertical and level-1 horizontal passes, so level-2 numbers continue from level 1 in the
        ' same direction.
        Dim Mcnt As Integer
        Dim ymin, ymax As Single

        s = ""
        x1 = 0
        x2 = 0
        ymin = 0
        ymax = 0

        ' Sections from an earlier run (type 14, in both directions) are zeroed here, and CompactDrawingTables
        ' then packs them out of the table before the new sections are appended.
        For tteno = 0 To mh.LineCount
            ' All 16 columns are zeroed, including column 0, so the record no longer reads as type
            ' 14 and can be packed out.
            If mh.CadData(tteno, 0) = 14 Then
                For tzukan = 0 To 15
                    mh.CadData(tteno, tzukan) = 0
                Next
            End If
        Next

        mh.HozonCHK = True      'データ編集の時にセーブの確認をする

        Call CompactDrawingTables()
        ' ListBox1 serves only as scratch storage for grid coordinates and is cleared before each
        ' pass.
        ListBox1.Items.Clear()


        '縦の一覧をつくる
        For i = 1 To mh.SinCount
            ' SinData column 0 = 2 picks this grid direction and column 10 = 1 picks grid lines
            ' that apply to level 1.
            If mh.SinData(i, 0) = 2 Then
                If mh.SinData(i, 10) = 1 Then
                    ' Coordinates are stored as text shifted by 50000 and shifted back with Val on
                    ' reading, e.g. -1820 is stored as "48180" and read as 48180 - 50000 = -1820;
                    ' items are then paired in list order.
                    s = Val(mh.SinData(i, 2)) + 50000
                    ListBox1.Items.Add(s)
                End If
            End If
        Next

        '縦線が２以上なければ計算しない
        If ListBox1.Items.Count < 2 Then
            ' With fewer than two grid lines no bay exists, so the level-1 vertical pass is
            ' skipped after the message.
            MessageBox.Show(ml.µΨ(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information)
            GoTo kai1
        End If

        Mcnt = 0
        '開口と開口の床の面積を求める
        For i = 0 To ListBox1.Items.Count - 2
            ' Each adjacent pair of list entries (x1, x2) bounds one bay.
            x1 = Val(ListBox1.Items(i).ToString) - 50000
            x2 = Val(ListBox1.Items(i + 1).ToString) - 50000

            ' Sentinels meaning nothing found yet; if no line matches, ymin stays above ymax and
            ' the bay is skipped.
            ymin = 50000
            ymax = -50000
            ' The loop bound is evaluated once, so edges appended for this bay are not scanned
            ' here; later bays do scan them, but their type 14 never passes the 13/2 filter.
            For j = 1 To mh.LineCount
                s = ""
                ' s is filled only for level-1 type-2 lines with equal columns 1 and 3, so the
                ' next test can drop type-2 lines whose column 5 equals ml.ҹ(); type-13 records
                ' ignore s.
                If (mh.CadData(j, 0) = 2 And mh.CadData(j, 8) = 1 And mh.CadData(j, 1) = mh.CadData(j, 3)) Then
                    s = mh.CadData(j, 5)
                End If
                '開口の一覧を作る
                If ((mh.CadData(j, 0) = 13 Or (mh.CadData(j, 0) = 2 And s <> ml.ҹ())) And mh.CadData(j, 8) = 1 And mh.CadData(j, 1) = mh.CadData(j, 3)) Then
                    ' For records that pass the filter, column 1 equals column 3, so column 1 is
                    ' the line's fixed coordinate and columns 2 and 4 its span; this branch picks
                    ' which end is the start.
                    If Val(mh.CadData(j, 2)) < Val(mh.CadData(j, 4)) Then
                        ' The line counts if it lies inside the bay, starts inside it, ends inside
                        ' it or spans all of it, each widened by SakuzuGosa; e.g. bay 0..3640 with
                        ' tolerance 1: span 1820..5460 counts by the start case, 5000..6000 and
                        ' -1000..0 fall to the else.
                        If (x1 - mh.SakuzuGosa) <= Val(mh.CadData(j, 2)) And (x2 + mh.SakuzuGosa) >= Val(mh.CadData(j, 4)) Then
                        ElseIf (x1 - mh.SakuzuGosa) <= Val(mh.CadData(j, 2)) And (x2 - mh.SakuzuGosa) > Val(mh.CadData(j, 2)) Then
                        ElseIf (x1 + mh.SakuzuGosa) < Val(mh.CadData(j, 4)) And (x2 + mh.SakuzuGosa) >= Val(mh.CadData(j, 4)) Then
                        ElseIf (x1 - mh.SakuzuGosa) > Val(mh.CadData(j, 2)) And (x2 + mh.SakuzuGosa) < Val(mh.CadData(j, 4)) Then
                        Else
                            GoTo J1
                        End If
                    Else
                        ' Same four cases for a line stored with its span reversed, so column 4 is
                        ' the start and column 2 the end.
                        If (x1 - mh.SakuzuGosa) <= Val(mh.CadData(j, 4)) And (x2 + mh.SakuzuGosa) >= Val(mh.CadData(j, 2)) Then
                        ElseIf (x1 - mh.SakuzuGosa) <= Val(mh.CadData(j, 4)) And (x2 - mh.SakuzuGosa) > Val(mh.CadData(j, 4)) Then
                        ElseIf (x1 + mh.SakuzuGosa) < Val(mh.CadData(j, 2)) And (x2 + mh.SakuzuGosa) >= Val(mh.CadData(j, 2)) Then
                        ElseIf (x1 - mh.SakuzuGosa) > Val(mh.CadData(j, 4)) And (x2 + mh.SakuzuGosa) < Val(mh.CadData(j, 2)) Then
                        Else
                            GoTo J1
                        End If
                    End If
                    ' The lowest and highest fixed coordinate of all overlapping lines become the
                    ' bay's other two sides.
                    If ymin > Val(mh.CadData(j, 1)) Then
                        ymin = Val(mh.CadData(j, 1))
                    End If
                    If ymax < Val(mh.CadData(j, 1)) Then
                        ymax = Val(mh.CadData(j, 1))
                    End If
J1:
                End If
            Next
            ' With exactly one matching line ymin equals ymax and a zero-area section is still
            ' written.
            If ymin > ymax Then Continue For

            ' Point order runs (ymin,x2), (ymin,x1), (ymax,x1), (ymax,x2), and point 5 repeats
            ' point 1 so the edge loop can read uchi + 1 for the closing edge.
            mh.TakakuX(1) = ymin
            mh.TakakuY(1) = x2
            mh.TakakuX(2) = ymin
            mh.TakakuY(2) = x1
            mh.TakakuX(3) = ymax
            mh.TakakuY(3) = x1
            mh.TakakuX(4) = ymax
            mh.TakakuY(4) = x2
            mh.TakakuX(5) = ymin
            mh.TakakuY(5) = x2


            menseki = 0
            ' E.g. bay 0..3640 and extent 0..5460 give 3640 × 5460 / 1000000 = 19.8744.
            menseki = (x2 - x1) * (ymax - ymin) / 1000000
            ' Keeps two decimals: 1987.44 rounds to 1987, giving 19.87; Math.Round on a Double
            ' rounds halves to even by default.
            menseki = Fix(Math.Round(menseki * 100)) / 100

            ' YukaKukakuCount is not reset here, so the ids keep counting from its value before
            ' the call.
            mh.YukaKukakuCount += 1
            Mcnt += 1
            ' Four edge records per section, edge uchi running from point uchi to point uchi + 1.
            For uchi = 1 To 4
                mh.LineCount += 1
                mh.CadData(mh.LineCount, 0) = 14
                ' Fix truncates toward zero to one decimal, e.g. 1234.56 becomes 1234.5 and -12.37
                ' becomes -12.3.
                mh.CadData(mh.LineCount, 1) = Fix(mh.TakakuX(uchi) * 10) / 10
                mh.CadData(mh.LineCount, 2) = Fix(mh.TakakuY(uchi) * 10) / 10
                mh.CadData(mh.LineCount, 3) = Fix(mh.TakakuX(uchi + 1) * 10) / 10
                mh.CadData(mh.LineCount, 4) = Fix(mh.TakakuY(uchi + 1) * 10) / 10
                ' All four edges share the label built from ml.kjh() and the running number, the
                ' same section id in column 9 and the same area in column 10.
                mh.CadData(mh.LineCount, 5) = ml.kjh() & Mcnt
                ' Vertical-grid sections carry 1 and 44 in columns 6 and 7; the horizontal passes
                ' write 2 and 45.
                mh.CadData(mh.LineCount, 6) = 1
                mh.CadData(mh.LineCount, 7) = 44
                ' Column 8 records the level the section was built for and matches the level
                ' filter used above.
                mh.CadData(mh.LineCount, 8) = 1
                mh.CadData(mh.LineCount, 9) = mh.YukaKukakuCount
                mh.CadData(mh.LineCount, 10) = menseki
            Next
        Next
' Reached after the level-1 vertical pass or directly when it had too few grid lines; Mcnt is not
' reset, so level-2 labels continue the count.
kai1:
        '階の処理
        If mh.Kaidate = 0 Then GoTo rira

        ListBox1.Items.Clear()

        '縦の一覧をつくる
        For i = 1 To mh.SinCount
            If mh.SinData(i, 0) = 2 Then
                ' Column 11 instead of column 10 selects grid lines that apply to level 2.
                If mh.SinData(i, 11) = 1 Then
                    s = Val(mh.SinData(i, 2)) + 50000
                    ListBox1.Items.Add(s)
                End If
            End If
        Next

        '縦線が２以上なければ計算しない
        If ListBox1.Items.Count < 2 Then
            MessageBox.Show(ml.µΩ(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information)
            GoTo rira
        End If

        '開口と開口の床の面積を求める
        For i = 0 To ListBox1.Items.Count - 2
            x1 = Val(ListBox1.Items(i).ToString) - 50000
            x2 = Val(ListBox1.Items(i + 1).ToString) - 50000

            ymin = 50000
            ymax = -50000
            For j = 1 To mh.LineCount
                s = ""
                ' Same filter as level 1 but for lines whose column 8 is 2.
                If (mh.CadData(j, 0) = 2 And mh.CadData(j, 8) = 2 And mh.CadData(j, 1) = mh.CadData(j, 3)) Then
                    s = mh.CadData(j, 5)
                End If
                '開口の一覧を作る
                If ((mh.CadData(j, 0) = 13 Or (mh.CadData(j, 0) = 2 And s <> ml.ҹ())) And mh.CadData(j, 8) = 2 And mh.CadData(j, 1) = mh.CadData(j, 3)) Then
                    If Val(mh.CadData(j, 2)) < Val(mh.CadData(j, 4)) Then
                        If (x1 - mh.SakuzuGosa) <= Val(mh.CadData(j, 2)) And (x2 + mh.SakuzuGosa) >= Val(mh.CadData(j, 4)) Then
                        ElseIf (x1 - mh.SakuzuGosa) <= Val(mh.CadData(j, 2)) And (x2 - mh.SakuzuGosa) > Val(mh.CadData(j, 2)) Then
                        ElseIf (x1 + mh.SakuzuGosa) < Val(mh.CadData(j, 4)) And (x2 + mh.SakuzuGosa) >= Val(mh.CadData(j, 4)) Then
                        ElseIf (x1 - mh.SakuzuGosa) > Val(mh.CadData(j, 2)) And (x2 + mh.SakuzuGosa) < Val(mh.CadData(j, 4)) Then
                        Else
                            GoTo J11
                        End If
                    Else
                        If (x1 - mh.SakuzuGosa) <= Val(mh.CadData(j, 4)) And (x2 + mh.SakuzuGosa) >= Val(mh.CadData(j, 2)) Then
                        ElseIf (x1 - mh.SakuzuGosa) <= Val(mh.CadData(j, 4)) And (x2 - mh.SakuzuGosa) > Val(mh.CadData(j, 4)) Then
                        ElseIf (x1 + mh.SakuzuGosa) < Val(mh.CadData(j, 2)) And (x2 + mh.SakuzuGosa) >= Val(mh.CadData(j, 2)) Then
                        ElseIf (x1 - mh.SakuzuGosa) > Val(mh.CadData(j, 4)) And (x2 + mh.SakuzuGosa) < Val(mh.CadData(j, 2)) Then
                        Else
                            GoTo J11
                        End If
                    End If
                    If ymin > Val(mh.CadData(j, 1)) Then
                        ymin = Val(mh.CadData(j, 1))
                    End If
                    If ymax < Val(mh.CadData(j, 1)) Then
                        ymax = Val(mh.CadData(j, 1))
                    End If
J11:
                End If
            Next
            ' As on level 1, a bay with no overlapping level-2 line is skipped.
            If ymin > ymax Then Continue For

            mh.TakakuX(1) = ymin
            mh.TakakuY(1) = x2
            mh.TakakuX(2) = ymin
            mh.TakakuY(2) = x1
            mh.TakakuX(3) = ymax
            mh.TakakuY(3) = x1
            mh.TakakuX(4) = ymax
            mh.TakakuY(4) = x2
            mh.TakakuX(5) = ymin
            mh.TakakuY(5) = x2


            menseki = 0
            menseki = (x2 - x1) * (ymax - ymin) / 1000000
            menseki = Fix(Math.Round(menseki * 100)) / 100

            mh.YukaKukakuCount += 1
            Mcnt += 1
            For uchi = 1 To 4
                mh.LineCount += 1
                mh.CadData(mh.LineCount, 0) = 14
                mh.CadData(mh.LineCount, 1) = Fix(mh.TakakuX(uchi) * 10) / 10
                mh.CadData(mh.LineCount, 2) = Fix(mh.TakakuY(uchi) * 10) / 10
                mh.CadData(mh.LineCount, 3) = Fix(mh.TakakuX(uchi + 1) * 10) / 10
                mh.CadData(mh.LineCount, 4) = Fix(mh.TakakuY(uchi + 1) * 10) / 10
                mh.CadData(mh.LineCount, 5) = ml.kjh() & Mcnt
                mh.CadData(mh.LineCount, 6) = 1
                mh.CadData(mh.LineCount, 7) = 44
                ' Level-2 sections are marked with 2 in column 8.
                mh.CadData(mh.LineCount, 8) = 2
                mh.CadData(mh.LineCount, 9) = mh.YukaKukakuCount
                mh.CadData(mh.LineCount, 10) = menseki
            Next
        Next
' The horizontal passes run whatever happened in the vertical passes, including when Kaidate is 0.
rira:
        ListBox1.Items.Clear()

        '横の一覧をつくる
        For i = 1 To mh.SinCount
            ' SinData column 0 = 1 picks the other grid direction, whose coordinate is read from
            ' SinData column 1 rather than column 2.
            If mh.SinData(i, 0) = 1 Then
                If mh.SinData(i, 10) = 1 Then
                    s = Val(mh.SinData(i, 1)) + 50000
                    ListBox1.Items.Add(s)
                End If
            End If
        Next

        '横線が２以上なければ計算しない
        If ListBox1.Items.Count < 2 Then
            MessageBox.Show(ml.µΪ(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information)
            GoTo kai2
        End If

        ' Restarting Mcnt makes horizontal labels start again from 1, while YukaKukakuCount keeps
        ' counting.
        Mcnt = 0
        '開口と開口の床の面積を求める
        For i = 0 To ListBox1.Items.Count - 2
            ' Each adjacent pair (y1, y2) bounds one bay in this direction.
            y1 = Val(ListBox1.Items(i).ToString) - 50000
            y2 = Val(ListBox1.Items(i + 1).ToString) - 50000

            ymin = 50000
            ymax = -50000
            For j = 1 To mh.LineCount
                s = ""
                ' Column roles swap here: column 2 equals column 4 and is the line's fixed
                ' coordinate, and columns 1 and 3 hold its span.
                If (mh.CadData(j, 0) = 2 And mh.CadData(j, 8) = 1 And mh.CadData(j, 2) = mh.CadData(j, 4)) Then
                    s = mh.CadData(j, 5)
                End If
                '開口の一覧を作る
                If ((mh.CadData(j, 0) = 13 Or (mh.CadData(j, 0) = 2 And s <> ml.ҹ())) And mh.CadData(j, 8) = 1 And mh.CadData(j, 2) = mh.CadData(j, 4)) Then
                    ' Same four overlap cases as the vertical passes, tested against columns 1 and
                    ' 3.
                    If Val(mh.CadData(j, 1)) < Val(mh.CadData(j, 3)) Then
                        If (y1 - mh.SakuzuGosa) <= Val(mh.CadData(j, 1)) And (y2 + mh.SakuzuGosa) >= Val(mh.CadData(j, 3)) Then
                        ElseIf (y1 - mh.SakuzuGosa) <= Val(mh.CadData(j, 1)) And (y2 - mh.SakuzuGosa) > Val(mh.CadData(j, 1)) Then
                        ElseIf (y1 + mh.SakuzuGosa) < Val(mh.CadData(j, 3)) And (y2 + mh.SakuzuGosa) >= Val(mh.CadData(j, 3)) Then
                        ElseIf (y1 - mh.SakuzuGosa) > Val(mh.CadData(j, 1)) And (y2 + mh.SakuzuGosa) < Val(mh.CadData(j, 3)) Then
                        Else
                            GoTo J2
                        End If
                    Else
                        If (y1 - mh.SakuzuGosa) <= Val(mh.CadData(j, 3)) And (y2 + mh.SakuzuGosa) >= Val(mh.CadData(j, 1)) Then
                        ElseIf (y1 - mh.SakuzuGosa) <= Val(mh.CadData(j, 3)) And (y2 - mh.SakuzuGosa) > Val(mh.CadData(j, 3)) Then
                        ElseIf (y1 + mh.SakuzuGosa) < Val(mh.CadData(j, 1)) And (y2 + mh.SakuzuGosa) >= Val(mh.CadData(j, 1)) Then
                        ElseIf (y1 - mh.SakuzuGosa) > Val(mh.CadData(j, 3)) And (y2 + mh.SakuzuGosa) < Val(mh.CadData(j, 1)) Then
                        Else
                            GoTo J2
                        End If
                    End If
                    ' ymin and ymax here collect the extremes of column 2.
                    If ymin > Val(mh.CadData(j, 2)) Then
                        ymin = Val(mh.CadData(j, 2))
                    End If
                    If ymax < Val(mh.CadData(j, 2)) Then
                        ymax = Val(mh.CadData(j, 2))
                    End If
J2:
                End If
            Next
            ' A bay with no overlapping line is skipped.
            If ymin > ymax Then Continue For

            ' Points run (y1,ymin), (y2,ymin), (y2,ymax), (y1,ymax), and point 5 repeats point 1
            ' to close the loop.
            mh.TakakuX(1) = y1
            mh.TakakuY(1) = ymin
            mh.TakakuX(2) = y2
            mh.TakakuY(2) = ymin
            mh.TakakuX(3) = y2
            mh.TakakuY(3) = ymax
            mh.TakakuX(4) = y1
            mh.TakakuY(4) = ymax
            mh.TakakuX(5) = y1
            mh.TakakuY(5) = ymin


            menseki = 0
            ' E.g. bay 0..2730 and extent 0..4550 give 12.4215, kept as 12.42.
            menseki = (y2 - y1) * (ymax - ymin) / 1000000
            menseki = Fix(Math.Round(menseki * 100)) / 100

            mh.YukaKukakuCount += 1
            Mcnt += 1
            For uchi = 1 To 4
                mh.LineCount += 1
                mh.CadData(mh.LineCount, 0) = 14
                mh.CadData(mh.LineCount, 1) = Fix(mh.TakakuX(uchi) * 10) / 10
                mh.CadData(mh.LineCount, 2) = Fix(mh.TakakuY(uchi) * 10) / 10
                mh.CadData(mh.LineCount, 3) = Fix(mh.TakakuX(uchi + 1) * 10) / 10
                mh.CadData(mh.LineCount, 4) = Fix(mh.TakakuY(uchi + 1) * 10) / 10
                ' Horizontal sections use the label from ml.kji() and carry 2 and 45 in columns 6
                ' and 7.
                mh.CadData(mh.LineCount, 5) = ml.kji() & Mcnt
                mh.CadData(mh.LineCount, 6) = 2
                mh.CadData(mh.LineCount, 7) = 45
                mh.CadData(mh.LineCount, 8) = 1
                mh.CadData(mh.LineCount, 9) = mh.YukaKukakuCount
                mh.CadData(mh.LineCount, 10) = menseki
            Next
        Next
' When Kaidate is 0 the routine ends after the level-1 horizontal pass.
kai2:
        '階の処理
        If mh.Kaidate = 0 Then Exit Sub
        ListBox1.Items.Clear()

        '横の一覧をつくる
        For i = 1 To mh.SinCount
            If mh.SinData(i, 0) = 1 Then
                ' Column 11 again selects grid lines that apply to level 2.
                If mh.SinData(i, 11) = 1 Then
                    s = Val(mh.SinData(i, 1)) + 50000
                    ListBox1.Items.Add(s)
                End If
            End If
        Next

        '横線が２以上なければ計算しない
        If ListBox1.Items.Count < 2 Then
            MessageBox.Show(ml.µΪ(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Nothing follows this pass, so leaving here only skips level-2 horizontal sections.
            Exit Sub
        End If

        '開口と開口の床の面積を求める
        For i = 0 To ListBox1.Items.Count - 2
            y1 = Val(ListBox1.Items(i).ToString) - 50000
            y2 = Val(ListBox1.Items(i + 1).ToString) - 50000

            ymin = 50000
            ymax = -50000
            For j = 1 To mh.LineCount
                s = ""
                ' Level-2 horizontal filter, column 8 = 2.
                If (mh.CadData(j, 0) = 2 And mh.CadData(j, 8) = 2 And mh.CadData(j, 2) = mh.CadData(j, 4)) Then
                    s = mh.CadData(j, 5)
                End If
                '開口の一覧を作る
                If ((mh.CadData(j, 0) = 13 Or (mh.CadData(j, 0) = 2 And s <> ml.ҹ())) And mh.CadData(j, 8) = 2 And mh.CadData(j, 2) = mh.CadData(j, 4)) Then
                    If Val(mh.CadData(j, 1)) < Val(mh.CadData(j, 3)) Then
                        If (y1 - mh.SakuzuGosa) <= Val(mh.CadData(j, 1)) And (y2 + mh.SakuzuGosa) >= Val(mh.CadData(j, 3)) Then
                        ElseIf (y1 - mh.SakuzuGosa) <= Val(mh.CadData(j, 1)) And (y2 - mh.SakuzuGosa) > Val(mh.CadData(j, 1)) Then
                        ElseIf (y1 + mh.SakuzuGosa) < Val(mh.CadData(j, 3)) And (y2 + mh.SakuzuGosa) >= Val(mh.CadData(j, 3)) Then
                        ElseIf (y1 - mh.SakuzuGosa) > Val(mh.CadData(j, 1)) And (y2 + mh.SakuzuGosa) < Val(mh.CadData(j, 3)) Then
                        Else
                            GoTo J12
                        End If
                    Else
                        If (y1 - mh.SakuzuGosa) <= Val(mh.CadData(j, 3)) And (y2 + mh.SakuzuGosa) >= Val(mh.CadData(j, 1)) Then
                        ElseIf (y1 - mh.SakuzuGosa) <= Val(mh.CadData(j, 3)) And (y2 - mh.SakuzuGosa) > Val(mh.CadData(j, 3)) Then
                        ElseIf (y1 + mh.SakuzuGosa) < Val(mh.CadData(j, 1)) And (y2 + mh.SakuzuGosa) >= Val(mh.CadData(j, 1)) Then
                        ElseIf (y1 - mh.SakuzuGosa) > Val(mh.CadData(j, 3)) And (y2 + mh.SakuzuGosa) < Val(mh.CadData(j, 1)) Then
                        Else
                            GoTo J12
                        End If
                    End If
                    If ymin > Val(mh.CadData(j, 2)) Then
                        ymin = Val(mh.CadData(j, 2))
                    End If
                    If ymax < Val(mh.CadData(j, 2)) Then
                        ymax = Val(mh.CadData(j, 2))
                    End If
J12:
                End If
            Next
            ' A bay with no overlapping line is skipped.
            If ymin > ymax Then Continue For

            mh.TakakuX(1) = y1
            mh.TakakuY(1) = ymin
            mh.TakakuX(2) = y2
            mh.TakakuY(2) = ymin
            mh.TakakuX(3) = y2
            mh.TakakuY(3) = ymax
            mh.TakakuX(4) = y1
            mh.TakakuY(4) = ymax
            mh.TakakuX(5) = y1
            mh.TakakuY(5) = ymin


            menseki = 0
            menseki = (y2 - y1) * (ymax - ymin) / 1000000
            menseki = Fix(Math.Round(menseki * 100)) / 100

            mh.YukaKukakuCount += 1
            Mcnt += 1
            For uchi = 1 To 4
                mh.LineCount += 1
                mh.CadData(mh.LineCount, 0) = 14
                mh.CadData(mh.LineCount, 1) = Fix(mh.TakakuX(uchi) * 10) / 10
                mh.CadData(mh.LineCount, 2) = Fix(mh.TakakuY(uchi) * 10) / 10
                mh.CadData(mh.LineCount, 3) = Fix(mh.TakakuX(uchi + 1) * 10) / 10
                mh.CadData(mh.LineCount, 4) = Fix(mh.TakakuY(uchi + 1) * 10) / 10
                mh.CadData(mh.LineCount, 5) = ml.kji() & Mcnt
                mh.CadData(mh.LineCount, 6) = 2
                mh.CadData(mh.LineCount, 7) = 45
                ' Level-2 horizontal sections are marked with 2 in column 8.
                mh.CadData(mh.LineCount, 8) = 2
                mh.CadData(mh.LineCount, 9) = mh.YukaKukakuCount
                mh.CadData(mh.LineCount, 10) = menseki
            Next
        Next
    End Sub

End Class
