' Prints one table of wall-line data for two directions onto a Graphics page, moving a shared
' vertical cursor bqx down as each band is drawn. It draws a title or a joining rule first. Then
' come a caption band and one block of data rows for the TairyokuKabeSen1X list, followed by one
' for the TairyokuKabeSen1Y list. Last come the outer frame, the column dividers and a footer
' label. bqx, bqy, btv and ColumnLineTopY are class fields, so the cursor left here is what later
' drawing continues from. Any runtime error jumps to E99, which prints a large gray message in
' place of the rest of the table.
Partial Public Class insatu
    Inherits Form

    ''' <summary>
    ''' All positions are page units offset from ma.mh.PLeft and ma.mh.PTop, and the table is 180
    ''' units wide. Each string is measured first, then placed by X1 to be centered (minus width/2),
    ''' right-aligned (minus width) or left-aligned about a column x. Setting Y1 = bqx - height/2
    ''' centers it vertically on the cursor.
    ''' </summary>
    Private Sub 耐力壁線描画(ByVal g As Graphics)
        Dim pn As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim br As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim fo As Font
        Dim ff As Single = 9
        fo = New Font(ma.mh.InsatuFont, ff, FontStyle.Regular)
        Dim X1, Y1 As Single
        Dim re As SizeF
        Dim f1 As New StringFormat
        ' From here on, any failure abandons the table and runs E99; whatever was already drawn
        ' stays on the page.
        On Error GoTo E99
        Dim i0, i1, i2, JK, j0, j1 As Integer

        pn.Width = 0.1
        ' When ma.mh.Kaidate and bpk are both 1, no title is drawn and the table starts 3 units
        ' below the bqx left by earlier drawing. Otherwise a 12pt title is centered at the top and
        ' the table starts at PTop+10. In both cases bqy records the top edge, which the side
        ' borders at the end run from.
        If ma.mh.Kaidate = 1 And bpk = 1 Then
            bqx = bqx + 3
            bqy = bqx
            pn.Width = 0.3
            g.DrawLine(pn, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
            pn.Width = 0.1
        Else
            ff = 12
            fo = New Font(ma.mh.InsatuFont, ff, FontStyle.Regular)
            btv = ml.soy()
            re = g.MeasureString(btv, fo, 5000, f1)
            ' Centering within the 180-unit width: a title 60 units wide gives X1 = PLeft + (180 -
            ' 60)/2 = PLeft + 60.
            X1 = ma.mh.PLeft + (180 - re.Width) / 2
            Y1 = ma.mh.PTop + 2
            g.DrawString(btv, fo, Brushes.Black, X1, Y1)
            bqx = ma.mh.PTop + 10
            bqy = bqx

            pn.Width = 0.3
            g.DrawLine(pn, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
            pn.Width = 0.1
        End If

        ff = 9
        fo = New Font(ma.mh.InsatuFont, ff, FontStyle.Regular)
        ' Header rows are 7 units tall. The cursor moves 3.5 to the row's middle, the text is
        ' drawn centered there, and another 3.5 moves it to the row's bottom edge for the rule.
        bqx = bqx + 3.5
        btv = ml.sow()
        re = g.MeasureString(btv, fo, 3000, f1)
        X1 = ma.mh.PLeft + 10
        Y1 = bqx - re.Height / 2
        g.DrawString(btv, fo, Brushes.Black, X1, Y1)
        bqx = bqx + 3.5
        ' ColumnLineTopY marks the top of the column dividers, so the first header row stays one undivided
        ' band.
        ColumnLineTopY = bqx
        g.DrawLine(pn, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        bqx = bqx + 3.5

        ' The column caption row has a label centered in the narrow left column (PLeft to
        ' PLeft+10, middle at +5). Ten labels follow, centered at PLeft+18.5 + i1*17, the
        ' midpoints of 17-wide columns starting at PLeft+10: i1=0 gives +18.5 and i1=9 gives
        ' +171.5.
        btv = ml.lrh()
        re = g.MeasureString(btv, fo, 3000, f1)
        X1 = ma.mh.PLeft + 5 - re.Width / 2
        Y1 = bqx - re.Height / 2
        g.DrawString(btv, fo, Brushes.Black, X1, Y1)
        For i1 = 0 To 9
            If i1 = 0 Then btv = ml.lri()
            If i1 = 1 Then btv = ml.lrj()
            If i1 = 2 Then btv = ml.lrk()
            If i1 = 3 Then btv = ml.lrl()
            If i1 = 4 Then btv = ml.lrm()
            If i1 = 5 Then btv = ml.lrn()
            If i1 = 6 Then btv = ml.lsd()
            If i1 = 7 Then btv = ml.lse()
            If i1 = 8 Then btv = ml.lsf()
            If i1 = 9 Then btv = ml.lsg()
            re = g.MeasureString(btv, fo, 3000, f1)
            X1 = ma.mh.PLeft + 18.5 + i1 * 17 - re.Width / 2
            Y1 = bqx - re.Height / 2
            g.DrawString(btv, fo, Brushes.Black, X1, Y1)
        Next
        bqx = bqx + 3.5

        ' Two labels are stacked in the left column, at bqx and at bqx+3.5, beside the three 8pt
        ' caption rows that follow.
        btv = ml.Μө()
        re = g.MeasureString(btv, fo, 3000, f1)
        X1 = ma.mh.PLeft + 5 - re.Width / 2
        Y1 = bqx - re.Height / 2
        g.DrawString(btv, fo, Brushes.Black, X1, Y1)

        btv = ml.sod()
        re = g.MeasureString(btv, fo, 3000, f1)
        X1 = ma.mh.PLeft + 5 - re.Width / 2
        Y1 = bqx + 3.5 - re.Height / 2
        g.DrawString(btv, fo, Brushes.Black, X1, Y1)

        ' Three rows of smaller 8pt captions use the same column centers, 3.5 units apart. On the
        ' second row, columns 3 to 5 are left blank.
        ff = 8
        fo = New Font(ma.mh.InsatuFont, ff, FontStyle.Regular)
        For i1 = 0 To 9
            If i1 = 0 Then btv = ml.lzn()
            If i1 = 1 Then btv = ml.lzo()
            If i1 = 2 Then btv = ml.qhi()
            If i1 = 3 Then btv = ml.lzp()
            If i1 = 4 Then btv = ml.θ()
            If i1 = 5 Then btv = ml.lzq()
            If i1 = 6 Then btv = ml.tqi()
            If i1 = 7 Then btv = ml.lzr()
            If i1 = 8 Then btv = ml.lzs()
            If i1 = 9 Then btv = ml.lzo()
            re = g.MeasureString(btv, fo, 3000, f1)
            X1 = ma.mh.PLeft + 18.5 + i1 * 17 - re.Width / 2
            Y1 = bqx - re.Height / 2
            g.DrawString(btv, fo, Brushes.Black, X1, Y1)
        Next
        bqx = bqx + 3.5
        For i1 = 0 To 9
            If i1 = 0 Then btv = ml.ΰ()
            If i1 = 1 Then btv = ml.lzt()
            If i1 = 2 Then btv = ml.lzt()
            If i1 = 3 Then btv = ""
            If i1 = 4 Then btv = ""
            If i1 = 5 Then btv = ""
            If i1 = 6 Then btv = ml.lzu()
            If i1 = 7 Then btv = ml.lzv()
            If i1 = 8 Then btv = ml.lzw()
            If i1 = 9 Then btv = ml.lzx()
            re = g.MeasureString(btv, fo, 3000, f1)
            X1 = ma.mh.PLeft + 18.5 + i1 * 17 - re.Width / 2
            Y1 = bqx - re.Height / 2
            g.DrawString(btv, fo, Brushes.Black, X1, Y1)
        Next
        bqx = bqx + 3.5

        For i1 = 0 To 9
            If i1 = 0 Then btv = ml.soz()
            If i1 = 1 Then btv = ml.lzy()
            If i1 = 2 Then btv = ml.lzy()
            If i1 = 3 Then btv = ml.lzy()
            If i1 = 4 Then btv = ml.lzy()
            If i1 = 5 Then btv = ml.lzy()
            If i1 = 6 Then btv = ml.spa()
            If i1 = 7 Then btv = ml.spb()
            If i1 = 8 Then btv = ml.mab()
            If i1 = 9 Then btv = ml.lsc()
            ' Each caption in this third row is cut just before the first occurrence of the
            ' ml.luy() text. If that text is absent, the whole caption is kept.
            If InStr(btv, ml.luy()) > 0 Then
                btv = Strings.Left(btv, InStr(btv, ml.luy()) - 1)
            End If
            re = g.MeasureString(btv, fo, 3000, f1)
            X1 = ma.mh.PLeft + 18.5 + i1 * 17 - re.Width / 2
            Y1 = bqx - re.Height / 2
            g.DrawString(btv, fo, Brushes.Black, X1, Y1)
        Next
        ' Data rows go back to 9pt. Each data row is 6 units tall, centered on bqx + JK*6.
        ff = 9
        fo = New Font(ma.mh.InsatuFont, ff, FontStyle.Regular)

        bqx = bqx + 3.5
        pn.Width = 0.3
        g.DrawLine(pn, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        pn.Width = 0.1
        bqx = bqx + 3
        ' Label for the X block, centered in the left column.
        btv = ml.luw() '/通り記号（Ｘ）
        re = g.MeasureString(btv, fo, 3000, f1)
        X1 = ma.mh.PLeft + 5 - re.Width / 2
        Y1 = bqx - re.Height / 2
        g.DrawString(btv, fo, Brushes.Black, X1, Y1)
        ' ListBox1 serves as the ordering list. Each row's coordinate (column 1) is stored as
        ' value*10 + 500000, and the match below reverses that with (item - 500000)/10; for
        ' example, 91 is stored as 500910 and read back as 91. Rows print in the order of
        ' ListBox1's items, walked from last to first for this block.
        ListBox1.Items.Clear()
        For j0 = 0 To ma.mh.KabeSenCount1X - 1
            ListBox1.Items.Add((ma.mh.TairyokuKabeSen1X(j0, 1)) * 10 + 500000)
        Next j0

        JK = 0
        ' For each list entry, every row whose column-1 value equals it is drawn at offset JK*6.
        ' JK advances once per list entry, whether or not anything matched.
        For i1 = ListBox1.Items.Count - 1 To 0 Step -1
            For j0 = 0 To ma.mh.KabeSenCount1X - 1
                If ma.mh.TairyokuKabeSen1X(j0, 1) = ((Val(ListBox1.Items.Item(i1).ToString) - 500000) / 10) Then
                    ' The axis label comes from three sources. With the custom-name menu item
                    ' checked, it is the column-18 text of a SinData entry whose column 0 is 2 and
                    ' column 9 equals the row's column 0; when several match the last wins, and it
                    ' is blank if none match or the row's name value is not positive. With the
                    ' default item checked, it is ml.kji() plus the number. Otherwise
                    ' ma.mh.YJikumei chooses: 0 acts as default, 3 gives the bare number, and any
                    ' other value goes through JikumeiHenko.
                    If maincad.任意軸名ToolStripMenuItem.Checked = True Then
                        If Val(ma.mh.TairyokuKabeSen1X(j0, 0)) > 0 Then
                            btv = ""
                            For j1 = 1 To ma.mh.SinCount
                                If ma.mh.SinData(j1, 0) = 2 And ma.mh.SinData(j1, 9) = Val(ma.mh.TairyokuKabeSen1X(j0, 0)) Then
                                    btv = ma.mh.SinData(j1, 18)
                                End If
                            Next j1
                        Else
                            btv = ""
                        End If
                    ElseIf maincad.デフォルトToolStripMenuItem.Checked = True Then
                        btv = ml.kji() & ma.mh.TairyokuKabeSen1X(j0, 0)
                    Else
                        If ma.mh.YJikumei = 0 Then
                            btv = ml.kji() & ma.mh.TairyokuKabeSen1X(j0, 0)
                        ElseIf ma.mh.YJikumei = 3 Then
                            btv = CStr(ma.mh.TairyokuKabeSen1X(j0, 0))
                        Else
                            ' JikumeiHoko and JikumeiSuji must be set on ma.mh before JikumeiHenko
                            ' is called. Its result is then read back from ma.mh.JikuNameHen.
                            ma.mh.JikumeiHoko = 2
                            ma.mh.JikumeiSuji = ma.mh.TairyokuKabeSen1X(j0, 0)
                            ma.mh.JikumeiHenko()
                            btv = ma.mh.JikuNameHen
                        End If

                    End If
                    re = g.MeasureString(btv, fo, 3000, f1)
                    X1 = ma.mh.PLeft + 11
                    Y1 = bqx + JK * 6 - re.Height / 2
                    g.DrawString(btv, fo, Brushes.Black, X1, Y1)

                    ' The ml.lnz() marker is right-aligned at PLeft+26, just left of the divider
                    ' at +27, and is drawn only when column 9 is 1 or 2.
                    If ma.mh.TairyokuKabeSen1X(j0, 9) = 1 Or ma.mh.TairyokuKabeSen1X(j0, 9) = 2 Then
                        btv = ml.lnz() '倍
                        re = g.MeasureString(btv, fo, 3000, f1)
                        X1 = ma.mh.PLeft + 26 - re.Width
                        Y1 = bqx + JK * 6 - re.Height / 2
                        g.DrawString(btv, fo, Brushes.Black, X1, Y1)
                    End If

                    ' Columns 2 to 6 are formatted with ml.kfa(), left-padded with spaces to 10
                    ' characters, and right-aligned at PLeft+43, 60, 77, 94 and 111, each 1 unit
                    ' left of a divider. If a formatted value is longer than 10 characters, Space
                    ' gets a negative count and raises an error, which sends control to E99.
                    For i2 = 0 To 4
                        If i2 = 0 Then btv = Format$(ma.mh.TairyokuKabeSen1X(j0, 2), ml.kfa())
                        If i2 = 1 Then btv = Format$(ma.mh.TairyokuKabeSen1X(j0, 3), ml.kfa())
                        If i2 = 2 Then btv = Format$(ma.mh.TairyokuKabeSen1X(j0, 4), ml.kfa())
                        If i2 = 3 Then btv = Format$(ma.mh.TairyokuKabeSen1X(j0, 5), ml.kfa())
                        If i2 = 4 Then btv = Format$(ma.mh.TairyokuKabeSen1X(j0, 6), ml.kfa())
                        btv = Space(10 - Len(btv)) & btv
                        re = g.MeasureString(btv, fo, 3000, f1)
                        X1 = ma.mh.PLeft + 43 + i2 * 17 - re.Width
                        Y1 = bqx + JK * 6 - re.Height / 2
                        g.DrawString(btv, fo, Brushes.Black, X1, Y1)
                    Next
                    ' A column-7 code of 1, 2 or 3 selects one of three strings, centered at
                    ' PLeft+120.5, the middle of the column between +112 and +129.
                    If ma.mh.TairyokuKabeSen1X(j0, 7) = 1 Then btv = ml.lux() '方向線
                    If ma.mh.TairyokuKabeSen1X(j0, 7) = 2 Then btv = ml.lqj() '方向線
                    If ma.mh.TairyokuKabeSen1X(j0, 7) = 3 Then btv = ml.lqk() '方向線
                    re = g.MeasureString(btv, fo, 3000, f1)
                    X1 = ma.mh.PLeft + 120.5 - re.Width / 2
                    Y1 = bqx + JK * 6 - re.Height / 2
                    g.DrawString(btv, fo, Brushes.Black, X1, Y1)

                    ' A zero in column 8 prints as blank. Any other value is padded and
                    ' right-aligned at PLeft+145, 1 unit left of the divider at +146.
                    If ma.mh.TairyokuKabeSen1X(j0, 8) = 0 Then
                        btv = ""
                    Else
                        btv = Format$(ma.mh.TairyokuKabeSen1X(j0, 8), ml.kfa())
                    End If
                    btv = Space(10 - Len(btv)) & btv
                    re = g.MeasureString(btv, fo, 3000, f1)
                    X1 = ma.mh.PLeft + 145 - re.Width
                    Y1 = bqx + JK * 6 - re.Height / 2
                    g.DrawString(btv, fo, Brushes.Black, X1, Y1)

                    ' Column 9 uses the same three strings as column 7, centered at PLeft+154.5
                    ' between the dividers at +146 and +163.
                    If ma.mh.TairyokuKabeSen1X(j0, 9) = 1 Then btv = ml.lux()
                    If ma.mh.TairyokuKabeSen1X(j0, 9) = 2 Then btv = ml.lqj()
                    If ma.mh.TairyokuKabeSen1X(j0, 9) = 3 Then btv = ml.lqk()
                    re = g.MeasureString(btv, fo, 3000, f1)
                    X1 = ma.mh.PLeft + 154.5 - re.Width / 2
                    Y1 = bqx + JK * 6 - re.Height / 2
                    g.DrawString(btv, fo, Brushes.Black, X1, Y1)

                    ' Column 10 is printed left-aligned just right of the last divider, at
                    ' PLeft+164. It is blank when it is zero.
                    If ma.mh.TairyokuKabeSen1X(j0, 10) = 0 Then
                        btv = ""
                    Else
                        btv = Format$(ma.mh.TairyokuKabeSen1X(j0, 10), ml.kfa())
                    End If

                    re = g.MeasureString(btv, fo, 3000, f1)
                    X1 = ma.mh.PLeft + 164
                    Y1 = bqx + JK * 6 - re.Height / 2
                    g.DrawString(btv, fo, Brushes.Black, X1, Y1)

                    ' A second string for column 10 is right-aligned at PLeft+179. Zero gives
                    ' blank, any nonzero value up to 8 gives ml.lva(), and anything above 8 gives
                    ' ml.mac(); for example, 8 gives lva and 8.5 gives mac.
                    If ma.mh.TairyokuKabeSen1X(j0, 10) = 0 Then
                        btv = ""
                    ElseIf ma.mh.TairyokuKabeSen1X(j0, 10) <= 8 Then
                        btv = ml.lva()
                    Else
                        btv = ml.mac()
                    End If
                    re = g.MeasureString(btv, fo, 3000, f1)
                    X1 = ma.mh.PLeft + 179 - re.Width
                    Y1 = bqx + JK * 6 - re.Height / 2
                    g.DrawString(btv, fo, Brushes.Black, X1, Y1)
                End If
            Next
            JK = JK + 1
        Next i1

        ' Thin separators go between consecutive rows at bqx + i0*6 - 3, from PLeft+10 to
        ' PLeft+163. Then bqx moves to the bottom of the last row. With 4 rows, separators fall at
        ' +3, +9 and +15, and bqx grows by 3 + 3*6 = 21. With no rows, the block still takes 3
        ' units.
        If ma.mh.KabeSenCount1X - 1 >= 0 Then
            For i0 = 1 To ma.mh.KabeSenCount1X - 1
                g.DrawLine(pn, ma.mh.PLeft + 10, bqx + i0 * 6 - 3, ma.mh.PLeft + 163, bqx + i0 * 6 - 3)
            Next i0
            bqx = bqx + 3 + (ma.mh.KabeSenCount1X - 1) * 6
        Else
            bqx = bqx + 3
        End If

        pn.Width = 0.3
        g.DrawLine(pn, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        pn.Width = 0.1

        ' The Y block repeats the X block, with these differences: ListBox1 is walked from first
        ' to last, the custom-name lookup matches SinData column 0 = 1, the default prefix is
        ' ml.kjh(), the choice uses ma.mh.XJikumei, and JikumeiHoko is 1.
        bqx = bqx + 3
        btv = ml.lvb()
        re = g.MeasureString(btv, fo, 3000, f1)
        X1 = ma.mh.PLeft + 5 - re.Width / 2
        Y1 = bqx - re.Height / 2
        g.DrawString(btv, fo, Brushes.Black, X1, Y1)
        ListBox1.Items.Clear()
        For j0 = 0 To ma.mh.KabeSenCount1Y - 1
            ListBox1.Items.Add((ma.mh.TairyokuKabeSen1Y(j0, 1)) * 10 + 500000)
        Next j0

        JK = 0
        ' Walking first to last gives this block the reverse of the X block's reading order over
        ' ListBox1.
        For i1 = 0 To ListBox1.Items.Count - 1
            For j0 = 0 To ma.mh.KabeSenCount1Y - 1
                If ma.mh.TairyokuKabeSen1Y(j0, 1) = ((Val(ListBox1.Items.Item(i1).ToString) - 500000) / 10) Then
                    If maincad.任意軸名ToolStripMenuItem.Checked = True Then

                        If Val(ma.mh.TairyokuKabeSen1Y(j0, 0)) > 0 Then
                            btv = ""
                            For j1 = 1 To ma.mh.SinCount
                                If ma.mh.SinData(j1, 0) = 1 And ma.mh.SinData(j1, 9) = Val(ma.mh.TairyokuKabeSen1Y(j0, 0)) Then
                                    btv = ma.mh.SinData(j1, 18)
                                End If
                            Next j1
                        Else
                            btv = ""
                        End If
                    ElseIf maincad.デフォルトToolStripMenuItem.Checked = True Then
                        btv = ml.kjh() & ma.mh.TairyokuKabeSen1Y(j0, 0)
                    Else
                        If ma.mh.XJikumei = 0 Then
                            btv = ml.kjh() & ma.mh.TairyokuKabeSen1Y(j0, 0)
                        ElseIf ma.mh.XJikumei = 3 Then
                            btv = CStr(ma.mh.TairyokuKabeSen1Y(j0, 0))
                        Else
                            ma.mh.JikumeiHoko = 1
                            ma.mh.JikumeiSuji = ma.mh.TairyokuKabeSen1Y(j0, 0)
                            ma.mh.JikumeiHenko()
                            btv = ma.mh.JikuNameHen
                        End If
                    End If
                    re = g.MeasureString(btv, fo, 3000, f1)
                    X1 = ma.mh.PLeft + 11
                    Y1 = bqx + JK * 6 - re.Height / 2
                    g.DrawString(btv, fo, Brushes.Black, X1, Y1)

                    If ma.mh.TairyokuKabeSen1Y(j0, 9) = 1 Or ma.mh.TairyokuKabeSen1Y(j0, 9) = 2 Then
                        btv = ml.lnz() '倍
                        re = g.MeasureString(btv, fo, 3000, f1)
                        X1 = ma.mh.PLeft + 26 - re.Width
                        Y1 = bqx + JK * 6 - re.Height / 2
                        g.DrawString(btv, fo, Brushes.Black, X1, Y1)
                    End If

                    For i2 = 0 To 4
                        If i2 = 0 Then btv = Format$(ma.mh.TairyokuKabeSen1Y(j0, 2), ml.kfa())
                        If i2 = 1 Then btv = Format$(ma.mh.TairyokuKabeSen1Y(j0, 3), ml.kfa())
                        If i2 = 2 Then btv = Format$(ma.mh.TairyokuKabeSen1Y(j0, 4), ml.kfa())
                        If i2 = 3 Then btv = Format$(ma.mh.TairyokuKabeSen1Y(j0, 5), ml.kfa())
                        If i2 = 4 Then btv = Format$(ma.mh.TairyokuKabeSen1Y(j0, 6), ml.kfa())
                        btv = Space(10 - Len(btv)) & btv
                        re = g.MeasureString(btv, fo, 3000, f1)
                        X1 = ma.mh.PLeft + 43 + i2 * 17 - re.Width
                        Y1 = bqx + JK * 6 - re.Height / 2
                        g.DrawString(btv, fo, Brushes.Black, X1, Y1)
                    Next
                    If ma.mh.TairyokuKabeSen1Y(j0, 7) = 1 Then btv = ml.lux() '方向線
                    If ma.mh.TairyokuKabeSen1Y(j0, 7) = 2 Then btv = ml.lqj() '方向線
                    If ma.mh.TairyokuKabeSen1Y(j0, 7) = 3 Then btv = ml.lqk() '方向線
                    re = g.MeasureString(btv, fo, 3000, f1)
                    X1 = ma.mh.PLeft + 120.5 - re.Width / 2
                    Y1 = bqx + JK * 6 - re.Height / 2
                    g.DrawString(btv, fo, Brushes.Black, X1, Y1)

                    If ma.mh.TairyokuKabeSen1Y(j0, 8) = 0 Then
                        btv = ""
                    Else
                        btv = Format$(ma.mh.TairyokuKabeSen1Y(j0, 8), ml.kfa())
                    End If
                    btv = Space(10 - Len(btv)) & btv
                    re = g.MeasureString(btv, fo, 3000, f1)
                    X1 = ma.mh.PLeft + 145 - re.Width
                    Y1 = bqx + JK * 6 - re.Height / 2
                    g.DrawString(btv, fo, Brushes.Black, X1, Y1)

                    If ma.mh.TairyokuKabeSen1Y(j0, 9) = 1 Then btv = ml.lux()
                    If ma.mh.TairyokuKabeSen1Y(j0, 9) = 2 Then btv = ml.lqj()
                    If ma.mh.TairyokuKabeSen1Y(j0, 9) = 3 Then btv = ml.lqk()
                    re = g.MeasureString(btv, fo, 3000, f1)
                    X1 = ma.mh.PLeft + 154.5 - re.Width / 2
                    Y1 = bqx + JK * 6 - re.Height / 2
                    g.DrawString(btv, fo, Brushes.Black, X1, Y1)

                    If ma.mh.TairyokuKabeSen1Y(j0, 10) = 0 Then
                        btv = ""
                    Else
                        btv = Format$(ma.mh.TairyokuKabeSen1Y(j0, 10), ml.kfa())
                    End If

                    re = g.MeasureString(btv, fo, 3000, f1)
                    X1 = ma.mh.PLeft + 164
                    Y1 = bqx + JK * 6 - re.Height / 2
                    g.DrawString(btv, fo, Brushes.Black, X1, Y1)

                    If ma.mh.TairyokuKabeSen1Y(j0, 10) = 0 Then
                        btv = ""
                    ElseIf ma.mh.TairyokuKabeSen1Y(j0, 10) <= 8 Then
                        btv = ml.lva()
                    Else
                        btv = ml.mac()
                    End If
                    re = g.MeasureString(btv, fo, 3000, f1)
                    X1 = ma.mh.PLeft + 179 - re.Width
                    Y1 = bqx + JK * 6 - re.Height / 2
                    g.DrawString(btv, fo, Brushes.Black, X1, Y1)
                End If
            Next
            JK = JK + 1
        Next i1
        If ma.mh.KabeSenCount1Y - 1 >= 0 Then
            For i0 = 1 To ma.mh.KabeSenCount1Y - 1
                g.DrawLine(pn, ma.mh.PLeft + 10, bqx + i0 * 6 - 3, ma.mh.PLeft + 163, bqx + i0 * 6 - 3)
            Next i0
            bqx = bqx + 3 + (ma.mh.KabeSenCount1Y - 1) * 6
        Else
            bqx = bqx + 3
        End If

        ' The thick bottom rule closes the table, and the two side borders run from bqy, the table
        ' top recorded at the start, down to the current bqx.
        pn.Width = 0.3
        g.DrawLine(pn, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        g.DrawLine(pn, ma.mh.PLeft, bqy, ma.mh.PLeft, bqx)
        g.DrawLine(pn, ma.mh.PLeft + 180, bqy, ma.mh.PLeft + 180, bqx)
        pn.Width = 0.1

        ' Column dividers run from ColumnLineTopY to the bottom rule: one at PLeft+10 and nine from PLeft+27
        ' to PLeft+163 in steps of 17.
        g.DrawLine(pn, ma.mh.PLeft + 10, ColumnLineTopY, ma.mh.PLeft + 10, bqx)
        For i0 = 0 To 8
            g.DrawLine(pn, ma.mh.PLeft + 27 + i0 * 17, ColumnLineTopY, ma.mh.PLeft + 27 + i0 * 17, bqx)
        Next i0
        ' The footer label goes 3 units below the table, starting at PLeft+112. bqx is left at its
        ' center line for whatever is drawn next.
        bqx = bqx + 3
        btv = ml.mad() '合計   ページ数
        re = g.MeasureString(btv, fo, 3000, f1)
        X1 = ma.mh.PLeft + 112
        Y1 = bqx - re.Height / 2
        g.DrawString(btv, fo, Brushes.Black, X1, Y1)

        Exit Sub
' The error handler prints ml.nxn() in 72pt bold gray, in the font named by ml.Ό(), centered on x
' = 105 in absolute page units rather than relative to PLeft, at PTop+140. It then leaves the
' method without resuming the table.
E99:
        ff = 72
        fo = New Font(ml.Ό(), ff, FontStyle.Bold)
        btv = ml.nxn()
        re = g.MeasureString(btv, fo, 5000, f1)
        X1 = 105 - re.Width / 2
        Y1 = ma.mh.PTop + 140 - re.Height / 2
        g.DrawString(btv, fo, Brushes.Gray, X1, Y1)
    End Sub
End Class
