' Renders one printable table onto a Graphics supplied by the caller. The table has a centred
' title, a header block, two sections filled from mh.YukaBairituKeisan2X and
' mh.YukaBairituKeisan2Y, and an optional footnote. Layout is driven by the class field bqx, a
' running vertical cursor that each block reads and then advances. bqy and ColumnLineTopY record
' where the outer frame and the inner column rules start, so those lines can only be drawn once
' the final bqx is known. Each section first fills ListBox1 with keys encoded from column 1 of its
' rows, then walks that list to print the matching rows, so ListBox1's contents are replaced on
' every call. Horizontal positions are fixed offsets from mh.PLeft across a width of 180 units: a
' 9-unit label strip, then nine columns 19 units wide.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Requires mh.PLeft, mh.PTop, mh.InsatuFont, both row arrays and their counts to be set
    ''' beforehand. On return, bqx sits on the table's bottom rule, and the footnote below it does
    ''' not advance bqx. When axis names are converted, the method also overwrites mh.JikumeiHoko
    ''' and mh.JikumeiSuji.
    ''' </summary>
    Private Sub 火打構面2階描画(ByVal aa As System.Drawing.Graphics)
        Dim ai As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim ah As New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        ' ag holds the current point size. Each size change rebuilds the Font from it, because a
        ' Font's size cannot be altered in place.
        Dim ag As Single = 9.0#
        Dim ab As Font = New Font(mh.InsatuFont, ag, FontStyle.Regular)
        Dim ajkj As Single
        Dim aklj As Single
        Dim al As New StringFormat
        Dim ac As Integer
        Dim ad As Integer
        Dim ae As Integer
        Dim af As Integer

        ' The pen is switched between 0.1 for inner rules and 0.3 for the frame and section
        ' separators, and each width is set just before the lines that need it.
        ai.Width = 0.1#
        ag = 12.0#

        ' Every font change disposes the previous Font before replacing it, so only one Font is
        ' alive at a time and the last one is released at the end.
        ab.Dispose()
        ab = New Font(mh.InsatuFont, ag, FontStyle.Regular)
        btv = ml.sov() ' "伏　図"
        Dim am As SizeF = aa.MeasureString(btv, ab, 5000, al)
        ' Centres the title across the 180-unit width; for example, a measured width of 20 puts
        ' its left edge at PLeft+80.
        ajkj = mh.PLeft + (180 - am.Width) / 2
        aklj = mh.PTop + 2
        aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)

        ag = 9.0#

        ab.Dispose()
        ab = New Font(mh.InsatuFont, ag, FontStyle.Regular)
        ' bqy keeps the top of the frame, so the side lines drawn after both sections can reach
        ' from here down to the final bqx.
        bqx = mh.PTop + 10
        bqy = bqx
        ai.Width = 0.3#
        aa.DrawLine(ai, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        ai.Width = 0.1#
        ' Header rows are 7 units tall. Each label is placed at the half step and raised by half
        ' its measured height, which centres it vertically on the row.
        bqx = bqx + 3.5
        btv = ml.sox() ' "部屋名"
        am = aa.MeasureString(btv, ab, 3000, al)
        ajkj = mh.PLeft + 10
        aklj = bqx - am.Height / 2
        aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)
        bqx = bqx + 3.5
        ' ColumnLineTopY keeps the top of the header body. The inner vertical rules start here, so they do
        ' not cross the top header row.
        ColumnLineTopY = bqx
        aa.DrawLine(ai, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        bqx = bqx + 3.5
        btv = ml.lrh() ' "開口"
        am = aa.MeasureString(btv, ab, 3000, al)
        ' The 9-unit label strip at the left has its centre at PLeft+4.5.
        ajkj = mh.PLeft + 4.5 - am.Width / 2
        aklj = bqx - am.Height / 2
        aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)
        ' Centres the nine header cells at PLeft+18.5+ac*19, that is 18.5, 37.5 … 170.5. These are
        ' the midpoints between the rules drawn later at 9, 28, 47 … 161 and the frame at 180.
        For ac = 0 To 8
            If ac = 0 Then btv = ml.lri() ' "Ex"
            If ac = 1 Then btv = ml.lrj() ' "幅"
            If ac = 2 Then btv = ml.lrk() ' "高さ"
            If ac = 3 Then btv = ml.lrl() ' "下端"
            If ac = 4 Then btv = ml.lrm() ' "Rx"
            If ac = 5 Then btv = ml.lrn() ' "Ry"
            If ac = 6 Then btv = ml.lsd() ' "αx"
            If ac = 7 Then btv = ml.lse() ' "αy"
            If ac = 8 Then btv = ml.lsf() ' "ｆc"
            am = aa.MeasureString(btv, ab, 3000, al)
            ajkj = mh.PLeft + 18.5 + ac * 19 - am.Width / 2
            aklj = bqx - am.Height / 2
            aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)
        Next
        bqx = bqx + 3.5
        btv = ml.Μө() ' "耐震"
        am = aa.MeasureString(btv, ab, 3000, al)
        ajkj = mh.PLeft + 4.5 - am.Width / 2
        aklj = bqx - am.Height / 2
        aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)
        btv = ml.sod() ' "扉"
        am = aa.MeasureString(btv, ab, 3000, al)
        ajkj = mh.PLeft + 4.5 - am.Width / 2
        ' Drawn 3.5 units below the previous label, so the two strings stack inside the label
        ' strip across two header rows.
        aklj = bqx + 3.5 - am.Height / 2
        aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)

        ' The smaller 8-point font is used only for the lower header rows and is replaced by
        ' 9-point before the data rows.
        ag = 8.0#
        ab.Dispose()
        ab = New Font(mh.InsatuFont, ag, FontStyle.Regular)

        For ac = 0 To 8
            If ac = 0 Then btv = ml.ΰ() ' "鉛直階"
            If ac = 1 Then btv = ml.lxu() ' "風上階"
            If ac = 2 Then btv = ml.lxv() ' "風下階"
            If ac = 3 Then btv = ml.lxw() ' "風上張間"
            If ac = 4 Then btv = ml.lxx() ' "風下張間"
            If ac = 5 Then btv = ml.lxy() ' "風上けた行"
            If ac = 6 Then btv = ml.lxz() ' "風下けた行"
            If ac = 7 Then btv = ml.ltr() ' "必要(同位張間方向)"
            If ac = 8 Then btv = ml.ltq() ' "必要(同位けた行方向)"
            am = aa.MeasureString(btv, ab, 3000, al)
            ajkj = mh.PLeft + 18.5 + ac * 19 - am.Width / 2
            aklj = bqx - am.Height / 2
            aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)
        Next

        bqx = bqx + 3.5
        For ac = 0 To 8
            If ac = 0 Then btv = ml.lrv() ' "周囲昇降路壁"
            ' An empty string leaves its cell blank; it is still measured and drawn without any
            ' special case.
            If ac = 1 Then btv = ""
            If ac = 2 Then btv = ""
            If ac = 3 Then btv = ""
            If ac = 4 Then btv = ml.ljg() '"別置"
            If ac = 5 Then btv = ml.lya() ' "周囲以外の開口補強"
            If ac = 6 Then btv = ml.ljg() '"別置"
            If ac = 7 Then btv = ""
            If ac = 8 Then btv = ml.lyb() ' "鴨居下端"
            am = aa.MeasureString(btv, ab, 3000, al)
            ajkj = mh.PLeft + 18.5 + ac * 19 - am.Width / 2
            aklj = bqx - am.Height / 2
            aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)
        Next

        bqx = bqx + 3.5
        For ac = 0 To 8
            If ac = 0 Then btv = ml.Ξº()
            If ac = 1 Then btv = ""
            If ac = 2 Then btv = ml.lyc()
            If ac = 3 Then btv = ""
            If ac = 4 Then btv = ml.lyc()
            If ac = 5 Then btv = ""
            If ac = 6 Then btv = ml.lyc()
            If ac = 7 Then btv = ""
            If ac = 8 Then btv = ml.lyd()
            am = aa.MeasureString(btv, ab, 3000, al)
            ajkj = mh.PLeft + 18.5 + ac * 19 - am.Width / 2
            aklj = bqx - am.Height / 2
            ' The text is cut at ml.luy() only after it has been measured, so its left edge is
            ' still computed from the width of the full string.
            If InStr(btv, ml.luy()) > 0 Then btv = Strings.Left(btv, InStr(btv, ml.luy()) - 1)
            aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)
        Next

        ag = 9.0#
        ab.Dispose()
        ab = New Font(mh.InsatuFont, ag, FontStyle.Regular)

        ' A thick rule closes the header block.
        bqx = bqx + 3.5
        ai.Width = 0.3#
        aa.DrawLine(ai, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        ai.Width = 0.1#
        bqx = bqx + 4
        btv = ml.luw() '"コンクリート開口補強"
        am = aa.MeasureString(btv, ab, 3000, al)
        ajkj = mh.PLeft + 4.5 - am.Width / 2
        aklj = bqx - am.Height / 2
        aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)

        ListBox1.Items.Clear()
        For ad = 0 To mh.YukaBairituCount2X - 1

            ListBox1.Items.Add(mh.YukaBairituKeisan2X(ad, 1) * 10 + 500000)

        Next

        af = 0
        ' Walks the entries from last to first. af counts entries visited, and each entry takes 8
        ' vertical units.
        For ac = ListBox1.Items.Count - 1 To 0 Step -1

            For ad = 0 To mh.YukaBairituCount2X - 1

                ' Every row whose column 1 equals the decoded key is printed at the current af. If
                ' two rows share that value, each entry draws both of them at the same height.
                If mh.YukaBairituKeisan2X(ad, 1) = (Val(ListBox1.Items(ac).ToString) - 500000) / 10 Then
                    ' The source of the axis label is chosen by the menu check state on the
                    ' maincad form.
                    If My.Forms.maincad.任意軸名ToolStripMenuItem.Checked = True Then
                        If Val(mh.YukaBairituKeisan2X(ad, 0)) > 0 Then
                            btv = ""
                            ' Scans SinData from 1 to SinCount for entries of kind 2 whose column
                            ' 9 matches this row's number. A later match overwrites an earlier
                            ' one, and the label stays empty if nothing matches.
                            For ae = 1 To mh.SinCount
                                If mh.SinData(ae, 0) = 2 And mh.SinData(ae, 9) = Val(mh.YukaBairituKeisan2X(ad, 0)) Then btv = mh.SinData(ae, 18)
                            Next
                        Else
                            btv = ""
                        End If
                    ElseIf My.Forms.maincad.デフォルトToolStripMenuItem.Checked Then
                        btv = ml.kji() & mh.YukaBairituKeisan2X(ad, 0) '  "通り芯記号"
                    Else
                        If mh.YJikumei = 0 Then btv = ml.kji() & mh.YukaBairituKeisan2X(ad, 0)
                        If mh.YJikumei = 3 Then btv = mh.YukaBairituKeisan2X(ad, 0)
                        If mh.YJikumei <> 3 And mh.YJikumei <> 0 Then
                            ' JikumeiHenko takes its inputs from the shared fields JikumeiHoko and
                            ' JikumeiSuji and returns its result in JikuNameHen, so both fields
                            ' must be set right before the call. This section passes direction 2
                            ' and the Y section passes 1.
                            mh.JikumeiHoko = 2
                            mh.JikumeiSuji = mh.YukaBairituKeisan2X(ad, 0)
                            mh.JikumeiHenko()
                            btv = mh.JikuNameHen
                        End If
                    End If
                    ' The axis label is left-aligned at PLeft+11, and the ml.lnz() text is
                    ' right-aligned to PLeft+26 on the same line.
                    am = aa.MeasureString(btv, ab, 3000, al)
                    ajkj = mh.PLeft + 11
                    aklj = bqx + af * 8 - am.Height / 2
                    aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)

                    btv = ml.lnz()

                    am = aa.MeasureString(btv, ab, 3000, al)
                    ajkj = mh.PLeft + 26 - am.Width
                    aklj = bqx + af * 8 - am.Height / 2
                    aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)

                    ' The final entry of the walk (ac = 0) gets only its label. Data rows sit
                    ' between consecutive labels, so n entries give n−1 data rows.
                    If ac = 0 Then GoTo 開口基礎伏図X_EXIT

                    ' Data rows are drawn at bqx+4+af*8, halfway between label af and label af+1.
                    btv = mh.YukaBairituKeisan2X(ad, 3)

                    am = aa.MeasureString(btv, ab, 3000, al)
                    ajkj = mh.PLeft + 37.5 - am.Width / 2
                    aklj = bqx + 4 + af * 8 - am.Height / 2
                    aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)

                    ' Four values are right-aligned 2 units inside their column's right rule, at
                    ' PLeft+64, 83, 102 and 121, by subtracting each measured width. Values 4 and
                    ' 6 pass through the format strings from ml.
                    For ae = 0 To 3
                        If ae = 0 Then btv = Format(mh.YukaBairituKeisan2X(ad, 4), ml.kfa())
                        If ae = 1 Then btv = mh.YukaBairituKeisan2X(ad, 5)
                        If ae = 2 Then btv = Format(mh.YukaBairituKeisan2X(ad, 6), ml.җ())
                        If ae = 3 Then btv = mh.YukaBairituKeisan2X(ad, 7)
                        btv = Space(10 - Len(btv)) & btv
                        am = aa.MeasureString(btv, ab, 3000, al)
                        ajkj = mh.PLeft + 64 + ae * 19 - am.Width
                        aklj = bqx + 4 + af * 8 - am.Height / 2
                        aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)
                    Next

                    ' Chooses the judgement mark from the code in column 7. For example, with
                    ' YukaBairituChk False, code 31 gives ml.lye(). With it True, 31 is in neither
                    ' range and falls through to the column 5 test, giving ml.lyg() unless column
                    ' 5 is 0.
                    If mh.YukaBairituChk = False Then
                        If (Val(mh.YukaBairituKeisan2X(ad, 7)) >= 21 And Val(mh.YukaBairituKeisan2X(ad, 7)) <= 23) Or (Val(mh.YukaBairituKeisan2X(ad, 7)) >= 30 And Val(mh.YukaBairituKeisan2X(ad, 7)) <= 32) Then
                            btv = ml.lye() 'Ｘ（○印）
                        ElseIf (Val(mh.YukaBairituKeisan2X(ad, 7)) >= 24 And Val(mh.YukaBairituKeisan2X(ad, 7)) <= 26) Or (Val(mh.YukaBairituKeisan2X(ad, 7)) >= 33 And Val(mh.YukaBairituKeisan2X(ad, 7)) <= 35) Then
                            btv = ml.lyf()
                        ElseIf mh.YukaBairituKeisan2X(ad, 5) = 0 Then
                            btv = ""
                        Else
                            btv = ml.lyg()
                        End If
                    Else
                        If (Val(mh.YukaBairituKeisan2X(ad, 7)) >= 21 And Val(mh.YukaBairituKeisan2X(ad, 7)) <= 23) Then
                            btv = ml.lye() 'Ｘ（○印）
                        ElseIf (Val(mh.YukaBairituKeisan2X(ad, 7)) >= 24 And Val(mh.YukaBairituKeisan2X(ad, 7)) <= 26) Then
                            btv = ml.lyh() 'Ｘ（×印）
                        ElseIf mh.YukaBairituKeisan2X(ad, 5) = 0 Then
                            btv = ""
                        Else
                            btv = ml.lyg()
                        End If
                    End If

                    btv = Space(10 - Len(btv)) & btv
                    am = aa.MeasureString(btv, ab, 3000, al)
                    ' The mark is right-aligned to PLeft+140, the right rule of the seventh data
                    ' column.
                    ajkj = mh.PLeft + 140 - am.Width
                    aklj = bqx + 4 + af * 8 - am.Height / 2
                    aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)

                    ' Column 8 is printed only when Val of column 6 is at most 5; a 6, for
                    ' example, leaves this cell blank.
                    If Val(mh.YukaBairituKeisan2X(ad, 6)) <= 5 Then
                        btv = Format(mh.YukaBairituKeisan2X(ad, 8), ml.kfa())
                        btv = Space(10 - Len(btv)) & btv
                        am = aa.MeasureString(btv, ab, 3000, al)
                        ajkj = mh.PLeft + 159 - am.Width
                        aklj = bqx + 4 + af * 8 - am.Height / 2
                        aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)
                    End If

                    ' The last column shows ml.lva() only when column 5 is non-zero and column 7
                    ' is positive.
                    If mh.YukaBairituKeisan2X(ad, 5) = 0 Then
                        btv = ""
                    ElseIf Val(mh.YukaBairituKeisan2X(ad, 7)) > 0 Then
                        btv = ml.lva() '"必要"
                    Else
                        btv = ""
                    End If
                    am = aa.MeasureString(btv, ab, 3000, al)
                    ajkj = mh.PLeft + 170.5 - am.Width / 2
                    aklj = bqx + 4 + af * 8 - am.Height / 2
                    aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)

                End If
            Next

            af = af + 1

        Next
開口基礎伏図X_EXIT:

        ' Draws this section's separators once all its rows are known.
        If mh.YukaBairituCount2X - 1 >= 0 Then

            For ac = 1 To mh.YukaBairituCount2X - 1
                ' Short ticks in the axis-label column at bqx+ac*8−4 fall at data-row height and
                ' separate consecutive axis labels.
                aa.DrawLine(ai, mh.PLeft + 9, bqx + ac * 8 - 4, mh.PLeft + 28, bqx + ac * 8 - 4)
            Next

            If mh.YukaBairituCount2X - 2 > 0 Then
                For ac = 1 To mh.YukaBairituCount2X - 2
                    ' Full-width rules from PLeft+28 sit at the label heights and separate the
                    ' data rows. They appear only with three or more entries.
                    aa.DrawLine(ai, mh.PLeft + 28, bqx + ac * 8, mh.PLeft + 180, bqx + ac * 8)
                Next
            End If
            ' Moves the cursor 4 units below the last label. With 3 rows, labels sit at +0, +8 and
            ' +16 and bqx advances by 20; with 0 or 1 row it advances by 4.
            bqx = bqx + 4 + (mh.YukaBairituCount2X - 1) * 8
        Else
            bqx = bqx + 4
        End If

        ai.Width = 0.3#
        aa.DrawLine(ai, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        ai.Width = 0.1#
        bqx = bqx + 4
        btv = ml.lvb() '"スラブ開口補強"
        am = aa.MeasureString(btv, ab, 3000, al)
        ajkj = mh.PLeft + 4.5 - am.Width / 2
        aklj = bqx - am.Height / 2
        aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)

        ' The Y section uses the same key encoding as the X section but reads YukaBairituKeisan2Y
        ' and its count.
        ListBox1.Items.Clear()
        For ad = 0 To mh.YukaBairituCount2Y - 1

            ListBox1.Items.Add(mh.YukaBairituKeisan2Y(ad, 1) * 10 + 500000)

        Next

        af = 0

        ' Walks the entries first to last, the opposite of the X section, so the data-row exit
        ' happens at the highest index.
        For ac = 0 To ListBox1.Items.Count - 1

            For ad = 0 To mh.YukaBairituCount2Y - 1

                If mh.YukaBairituKeisan2Y(ad, 1) = (Val(ListBox1.Items(ac).ToString) - 500000) / 10 Then
                    If My.Forms.maincad.任意軸名ToolStripMenuItem.Checked Then
                        If Val(mh.YukaBairituKeisan2Y(ad, 0)) > 0 Then
                            btv = ""
                            For ae = 1 To mh.SinCount
                                ' Matches SinData entries of kind 1 here, where the X section
                                ' matches kind 2.
                                If mh.SinData(ae, 0) = 1 And mh.SinData(ae, 9) = Val(mh.YukaBairituKeisan2Y(ad, 0)) Then btv = mh.SinData(ae, 18)
                            Next
                        Else
                            btv = ""
                        End If
                    ElseIf My.Forms.maincad.デフォルトToolStripMenuItem.Checked Then
                        ' Uses the prefix ml.kjh() and the XJikumei setting, where the X section
                        ' uses ml.kji() and YJikumei.
                        btv = ml.kjh() & mh.YukaBairituKeisan2Y(ad, 0) '  "通り芯記号"
                    Else
                        If mh.XJikumei = 0 Then btv = ml.kjh() & mh.YukaBairituKeisan2Y(ad, 0)
                        If mh.XJikumei = 3 Then btv = mh.YukaBairituKeisan2Y(ad, 0)
                        If mh.XJikumei <> 3 And mh.XJikumei <> 0 Then
                            mh.JikumeiHoko = 1
                            mh.JikumeiSuji = mh.YukaBairituKeisan2Y(ad, 0)
                            mh.JikumeiHenko()
                            btv = mh.JikuNameHen
                        End If
                    End If
                    am = aa.MeasureString(btv, ab, 3000, al)
                    ajkj = mh.PLeft + 11
                    aklj = bqx + af * 8 - am.Height / 2
                    aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)

                    btv = ml.lnz()

                    am = aa.MeasureString(btv, ab, 3000, al)
                    ajkj = mh.PLeft + 26 - am.Width
                    aklj = bqx + af * 8 - am.Height / 2
                    aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)

                    ' The last entry of this forward walk gets only its label, so again n entries
                    ' give n−1 data rows.
                    If ac = ListBox1.Items.Count - 1 Then GoTo 開口基礎伏図Y_EXIT

                    btv = mh.YukaBairituKeisan2Y(ad, 3)

                    am = aa.MeasureString(btv, ab, 3000, al)
                    ajkj = mh.PLeft + 37.5 - am.Width / 2
                    aklj = bqx + 4 + af * 8 - am.Height / 2
                    aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)

                    For ae = 0 To 3
                        If ae = 0 Then btv = Format(mh.YukaBairituKeisan2Y(ad, 4), ml.kfa())
                        If ae = 1 Then btv = mh.YukaBairituKeisan2Y(ad, 5)
                        If ae = 2 Then btv = Format(mh.YukaBairituKeisan2Y(ad, 6), ml.җ())
                        If ae = 3 Then btv = mh.YukaBairituKeisan2Y(ad, 7)
                        btv = Space(10 - Len(btv)) & btv
                        am = aa.MeasureString(btv, ab, 3000, al)
                        ajkj = mh.PLeft + 64 + ae * 19 - am.Width
                        aklj = bqx + 4 + af * 8 - am.Height / 2
                        aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)
                    Next

                    If mh.YukaBairituChk = False Then
                        If (Val(mh.YukaBairituKeisan2Y(ad, 7)) >= 21 And Val(mh.YukaBairituKeisan2Y(ad, 7)) <= 23) Or (Val(mh.YukaBairituKeisan2Y(ad, 7)) >= 30 And Val(mh.YukaBairituKeisan2Y(ad, 7)) <= 32) Then
                            btv = ml.lye() 'Ｘ（○印）
                        ElseIf (Val(mh.YukaBairituKeisan2Y(ad, 7)) >= 24 And Val(mh.YukaBairituKeisan2Y(ad, 7)) <= 26) Or (Val(mh.YukaBairituKeisan2Y(ad, 7)) >= 33 And Val(mh.YukaBairituKeisan2Y(ad, 7)) <= 35) Then
                            btv = ml.lyf() 'Ｘ（×印）
                        ElseIf mh.YukaBairituKeisan2Y(ad, 5) = 0 Then
                            btv = ""
                        Else
                            btv = ml.lyg()
                        End If
                    Else
                        If (Val(mh.YukaBairituKeisan2Y(ad, 7)) >= 21 And Val(mh.YukaBairituKeisan2Y(ad, 7)) <= 23) Then
                            btv = ml.lye() 'Ｘ（○印）
                        ElseIf (Val(mh.YukaBairituKeisan2Y(ad, 7)) >= 24 And Val(mh.YukaBairituKeisan2Y(ad, 7)) <= 26) Then
                            btv = ml.lyh() 'Ｘ（×印）
                        ElseIf mh.YukaBairituKeisan2Y(ad, 5) = 0 Then
                            btv = ""
                        Else
                            btv = ml.lyg()
                        End If
                    End If

                    btv = Space(10 - Len(btv)) & btv
                    am = aa.MeasureString(btv, ab, 3000, al)
                    ajkj = mh.PLeft + 140 - am.Width
                    aklj = bqx + 4 + af * 8 - am.Height / 2
                    aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)

                    If Val(mh.YukaBairituKeisan2Y(ad, 6)) <= 5 Then
                        btv = Format(mh.YukaBairituKeisan2Y(ad, 8), ml.kfa())
                        btv = Space(10 - Len(btv)) & btv
                        am = aa.MeasureString(btv, ab, 3000, al)
                        ajkj = mh.PLeft + 159 - am.Width
                        aklj = bqx + 4 + af * 8 - am.Height / 2
                        aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)
                    End If

                    If mh.YukaBairituKeisan2Y(ad, 5) = 0 Then
                        btv = ""
                    ElseIf Val(mh.YukaBairituKeisan2Y(ad, 7)) > 0 Then
                        btv = ml.lva() '"必要"
                    Else
                        btv = ""
                    End If
                    am = aa.MeasureString(btv, ab, 3000, al)
                    ajkj = mh.PLeft + 170.5 - am.Width / 2
                    aklj = bqx + 4 + af * 8 - am.Height / 2
                    aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)

                End If
            Next

            af = af + 1

        Next
開口基礎伏図Y_EXIT:

        If mh.YukaBairituCount2Y - 1 >= 0 Then

            For ac = 1 To mh.YukaBairituCount2Y - 1
                aa.DrawLine(ai, mh.PLeft + 9, bqx + ac * 8 - 4, mh.PLeft + 28, bqx + ac * 8 - 4)
            Next

            If mh.YukaBairituCount2Y - 2 > 0 Then
                For ac = 1 To mh.YukaBairituCount2Y - 2
                    aa.DrawLine(ai, mh.PLeft + 28, bqx + ac * 8, mh.PLeft + 180, bqx + ac * 8)
                Next
            End If

            bqx = bqx + 4 + (mh.YukaBairituCount2Y - 1) * 8
        Else
            bqx = bqx + 4
        End If

        ' Closes the frame with a bottom rule and two side lines running from bqy down to the
        ' final cursor.
        ai.Width = 0.3#
        aa.DrawLine(ai, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        aa.DrawLine(ai, mh.PLeft, bqy, mh.PLeft, bqx)
        aa.DrawLine(ai, mh.PLeft + 180, bqy, mh.PLeft + 180, bqx)
        ai.Width = 0.1#
        ' The inner column rules start at ColumnLineTopY and run through both sections without
        ' breaking at the separators between them.
        aa.DrawLine(ai, mh.PLeft + 9, ColumnLineTopY, mh.PLeft + 9, bqx)
        For ac = 0 To 7
            aa.DrawLine(ai, mh.PLeft + 28 + ac * 19, ColumnLineTopY, mh.PLeft + 28 + ac * 19, bqx)
        Next

        '表のおわり

        If mh.HiutiUMU(1) = 0 Then
            ' The footnote is printed only when mh.HiutiUMU(1) is 0, in an 8-point font.
            ab.Dispose()
            ab = New Font(mh.InsatuFont, 8, FontStyle.Regular)
            btv = ml.lyi()
            ' ml.lyi() is measured only to get a line height for vertical centring; the text
            ' actually drawn is ml.lyj().
            am = aa.MeasureString(btv, ab, 5000, al)
            btv = ml.lyj()
            ajkj = mh.PLeft
            aklj = bqx + 3 - am.Height / 2
            aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)
            ' A second footnote line, 3 units lower, appears only when HiutiMensekiChk is 1. bqx
            ' is not moved past either line.
            If mh.HiutiMensekiChk = 1 Then
                btv = ml.lyk()
                ajkj = mh.PLeft
                aklj = bqx + 6 - am.Height / 2
                aa.DrawString(btv, ab, Brushes.Black, ajkj, aklj)
            End If
        End If

        ' Releases the font, brush and pen created here. The Graphics object belongs to the caller
        ' and is left open.
        ab.Dispose()
        ah.Dispose()
        ai.Dispose()
    End Sub

End Class
