' Draws one table of entries onto a print page: it sets the page origin from the printable offsets
' and the reduced-print flag, then chooses a column scale from the entry count. It then draws a
' header row of names and seven value rows, one below the other, each framed by horizontal rules,
' and finishes with the vertical frame and column dividers and an optional closing remark. Every
' row walks the same entries from 1 + SplitTableColumnOffset to ma.mh.KenkokuSetugoCount. It reads
' KenkokuSetugo1 or KenkokuSetugo2 depending on JikuHyoji and the width checks, and prints only
' entries whose column 15 equals ma.ml.lnv. The fields bqx (running row centre), bqy (table top),
' bsz, bsw and btv, together with ma.mh.PLeft and PTop, are written here and keep their values
' after the call. The vertical lines at the end depend on bqy, which is recorded right after the
' title.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the bar table for the current wall check onto g, then a closing remark on the
    ''' correction factor. Columns are spaced by the scale bsw, and rows by the running cursor bqx,
    ''' which is a field and stays advanced for the caller. 縮小印刷Flg = 1 halves every horizontal size and
    ''' uses smaller vertical steps.
    ''' </summary>
    Private Sub 軸組図部材描画(ByVal g As Graphics)
        Dim R As Single()
        ' POSX records which array the current entry was read from (1 for KenkokuSetugo1, 2 for
        ' KenkokuSetugo2), so the block after step1 reads column 8 from that same array; 0 before
        ' the loop means no mark is drawn.
        Dim i As Integer, POSX As Object
        Dim p As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim sb As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim FontHeight As Single = 9
        ' This first font is only a placeholder; it is disposed and rebuilt once bsw is known, and
        ' the rebuilt font is disposed at step2.
        Dim DF As New Font(ma.mh.InsatuFont, FontHeight, Drawing.FontStyle.Regular)
        Dim ZX1, ZY1 As Single
        Dim TT As New StringFormat
        Dim SZ As SizeF
        ' Only indices 1 to 4 are used as the two end points (x1, y1, x2, y2) of each line; index
        ' 0 stays unused.
        R = New Single(4) {}
        ' ShomeiPrint1 holds the column-15 value of the current entry for the row filter.
        ' ShomeiPrint2 keeps the title text chosen below, and the closing remark at the end is
        ' picked from it.
        Dim ShomeiPrint1 As String = ""
        Dim ShomeiPrint2 As String = ""
        ' Thin pen width for dividers; it is raised to 0.3 only while the heavy rules and outer
        ' edges are drawn, and set back to 0.1 after each of them.
        p.Width = 0.1
        ' The page origin is written to ma.mh.PLeft and ma.mh.PTop, so it is still set after this
        ' routine. brj only moves the top (22 against 157) when 縮小印刷Flg = 1.
        If 縮小印刷Flg = 1 Then
            If brj = 1 Then
                ' This works out to PLeft = 60 - min(PrintableOffsetX, 5). For example PrintableOffsetX = 3 gives 57, and
                ' PrintableOffsetX = 9 gives 55, the same as PrintableOffsetX = 5. The same rule holds for every base value
                ' below.
                If PrintableOffsetX <= 5 Then
                    ma.mh.PLeft = 60 - PrintableOffsetX
                Else
                    ma.mh.PLeft = 55
                End If
                If PrintableOffsetY <= 5 Then
                    ma.mh.PTop = 22 - PrintableOffsetY
                Else
                    ma.mh.PTop = 17
                End If
            Else
                If PrintableOffsetX <= 5 Then
                    ma.mh.PLeft = 60 - PrintableOffsetX
                Else
                    ma.mh.PLeft = 55
                End If
                If PrintableOffsetY <= 5 Then
                    ma.mh.PTop = 157 - PrintableOffsetY
                Else
                    ma.mh.PTop = 152
                End If
            End If
        Else
            If PrintableOffsetX <= 5 Then
                ma.mh.PLeft = 20 - PrintableOffsetX
            Else
                ma.mh.PLeft = 15
            End If
            If PrintableOffsetY <= 5 Then
                ma.mh.PTop = 16 - PrintableOffsetY
            Else
                ma.mh.PTop = 11
            End If
        End If
        ' bqx starts well below PTop to leave room above the table. For example, in normal mode
        ' PrintableOffsetY = 3 gives PTop = 13 and bqx = 123. Text rows are vertically centred on
        ' bqx.
        If 縮小印刷Flg = 1 Then
            bqx = ma.mh.PTop + 53
        Else
            bqx = ma.mh.PTop + 110
        End If
        '図面サイズでKSCTの数値を制限する

        If 縮小印刷Flg = 1 Then
            ' With 縮小印刷Flg = 1 and ten or fewer entries, the table is half width: (25 + 15 * 10) * 1 /
            ' 2 = 87.5.
            If ma.mh.KenkokuSetugoCount < 11 Then
                ' bsz is the number of column slots used when the dividers are drawn at the end;
                ' bsw scales every horizontal offset of the table.
                bsz = 10
                bsw = 1
            Else
                ' With more than ten entries the reduced table uses the full 175 width, so the
                ' left edge goes back to the 20-based rule of normal mode, replacing the 60-based
                ' value set above.
                If PrintableOffsetX <= 5 Then
                    ma.mh.PLeft = 20 - PrintableOffsetX
                Else
                    ma.mh.PLeft = 15
                End If
                bsz = 25
                ' 0.875 fills 175 exactly in reduced mode: (25 + 15 * 25) * 0.875 / 2 = 175.
                bsw = 0.875
            End If
            ' The font follows the same halved scale, for example 9 * 0.875 / 2 = 3.9375, or 4.5
            ' when bsw = 1.
            FontHeight = 9 * bsw / 2
            DF.Dispose()
            DF = New Font(ma.mh.InsatuFont, FontHeight, Drawing.FontStyle.Regular)
        Else
            ' In normal mode the table width is (25 + 15 * bsz) * bsw, and each branch keeps it at
            ' 175: ten or fewer entries give 25 + 150 = 175 with bsw = 1.
            If ma.mh.KenkokuSetugoCount < 11 Then
                bsz = 10
                bsw = 1
            ElseIf ma.mh.KenkokuSetugoCount < 26 Then
                bsz = ma.mh.KenkokuSetugoCount
                ' Between 11 and 25 entries every entry gets a column, and the scale shrinks to
                ' keep the width at 175. For example, 15 entries give 175 / 250 = 0.7, and (25 +
                ' 225) * 0.7 = 175.
                bsw = (175) / (25 + 15 * ma.mh.KenkokuSetugoCount)
            ElseIf ma.mh.KenkokuSetugoCount >= 26 Then
                bsz = 25
                ' From 26 entries on, the slots stay at 25, and 0.4375 = 175 / 400 keeps the width
                ' at 175.
                bsw = 0.4375
            End If

            ' Text shrinks with the columns, for example 9 * 0.7 = 6.3 for 15 entries.
            FontHeight = 9 * bsw
            DF.Dispose()
            DF = New Font(ma.mh.InsatuFont, FontHeight, Drawing.FontStyle.Regular)
        End If

        ' btv is not a local here; it carries each text just before it is measured and drawn. The
        ' title is oro when the drawn axis has equal widths (and a zero Hari width for axes 1 and
        ' 2), otherwise orp.
        If ma.mh.JikuHyoji = 1 And ma.mh.XWidth2(0) = ma.mh.XWidth2(1) And ma.mh.HariXWidth2 = 0 Then
            btv = ma.ml.oro
        ElseIf ma.mh.JikuHyoji = 2 And ma.mh.YWidth2(0) = ma.mh.YWidth2(1) And ma.mh.HariYWidth2 = 0 Then
            btv = ma.ml.oro
        ElseIf ma.mh.JikuHyoji = 3 And (ma.mh.NanameSinData(ma.mh.NTori, 0) = 3 And ma.mh.XWidth2(0) = ma.mh.XWidth2(1) Or ma.mh.NanameSinData(ma.mh.NTori, 0) = 4 And ma.mh.YWidth2(0) = ma.mh.YWidth2(1)) Then
            btv = ma.ml.oro
        Else
            btv = ma.ml.orp
        End If

        ' Saved here because btv is overwritten by every later text, and the closing remark must
        ' know which title was used.
        ShomeiPrint2 = btv
        ' The 3000 width limit keeps a long title from wrapping, so SZ.Height is one line high and
        ' centres the text on bqx.
        SZ = g.MeasureString(btv, DF, 3000, TT)
        If 縮小印刷Flg = 1 Then
            ' Row labels sit 3 * bsw in from the left edge, halved in reduced mode, inside the
            ' label column that is 25 * bsw wide.
            ZX1 = ma.mh.PLeft + 3 * bsw / 2
        Else
            ZX1 = ma.mh.PLeft + 3 * bsw
        End If
        ZY1 = bqx - SZ.Height / 2
        g.DrawString(btv, DF, sb, ZX1, ZY1)
        If 縮小印刷Flg = 1 Then
            bqx = bqx + 2
        Else
            bqx = bqx + 4
        End If
        ' bqy is the y of the top rule drawn next; every vertical frame line and divider at the
        ' end runs from bqy down to the final bqx.
        bqy = bqx
        p.Width = 0.3
        ' The rule length must match the table width worked out above: half of 175 only when 縮小印刷Flg =
        ' 1 with ten or fewer entries.
        If 縮小印刷Flg = 1 And ma.mh.KenkokuSetugoCount > 10 Then
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        ElseIf 縮小印刷Flg = 1 And ma.mh.KenkokuSetugoCount <= 10 Then
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175 / 2
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        Else
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))

        End If
        p.Width = 0.1
        ' Each table row is a half-step down to the text centre plus a half-step down to the next
        ' rule: 3 + 3 = 6 in normal mode, 1.5 + 1 = 2.5 in reduced mode.
        If 縮小印刷Flg = 1 Then
            bqx = bqx + 1.5
        Else
            bqx = bqx + 3
        End If
        ' The first table row carries a name for each entry instead of a number.
        btv = ma.ml.orq
        SZ = g.MeasureString(btv, DF, 3000, TT)
        If 縮小印刷Flg = 1 Then
            ZX1 = ma.mh.PLeft + 3 * bsw / 2
        Else
            ZX1 = ma.mh.PLeft + 3 * bsw
        End If
        ZY1 = bqx - SZ.Height / 2
        g.DrawString(btv, DF, sb, ZX1, ZY1)
        If ma.mh.KenkokuSetugoCount <> 0 Then
            POSX = 0
            ' SplitTableColumnOffset entries are skipped. The column number is i - SplitTableColumnOffset, so the first printed entry
            ' lands in column 1.
            For i = 1 + SplitTableColumnOffset To ma.mh.KenkokuSetugoCount
                ' KenkokuSetugo1 is used when the drawn axis has equal widths (axis 1 also needs
                ' HariXWidth2 = 0, and a diagonal needs NanameSinData = 3). The two later branches
                ' fall back to KenkokuSetugo2 for the same axis.
                If (ma.mh.JikuHyoji = 1 And ma.mh.HariXWidth2 = 0 Or ma.mh.JikuHyoji = 3 And ma.mh.NanameSinData(ma.mh.NTori, 0) = 3) And ma.mh.XWidth2(0) = ma.mh.XWidth2(1) Then
                    ' Entries whose column 15 is not lnv are skipped. Their column stays empty,
                    ' because the x position comes from i and not from a count of printed entries.
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    ' A zero in column 0 prints no name, but the jump to step1 still lets the mark
                    ' be drawn for that column.
                    If ma.mh.KenkokuSetugo1(i, 0) = 0 Then
                        POSX = 1
                        GoTo step1
                    End If
                    ' The name source follows the menu. With 任意軸名 checked, the stored name in
                    ' column 20 is used, shown blank when it equals kfb. With デフォルト checked, kjh
                    ' is prefixed to the number. Otherwise XJikumei decides: 0 prefixes, 3 prints
                    ' the number alone, and any other value goes through JikumeiHenko.
                    If maincad.任意軸名ToolStripMenuItem.Checked Then
                        If ma.mh.KenkokuSetugo1(i, 20) = ma.ml.kfb Then
                            btv = ""
                        Else
                            btv = ma.mh.KenkokuSetugo1(i, 20)
                        End If
                    ElseIf maincad.デフォルトToolStripMenuItem.Checked Then
                        btv = ma.ml.kjh & ma.mh.KenkokuSetugo1(i, 0)
                    Else
                        If ma.mh.XJikumei = 0 Then
                            btv = ma.ml.kjh & ma.mh.KenkokuSetugo1(i, 0)
                        ElseIf ma.mh.XJikumei = 3 Then
                            btv = ma.mh.KenkokuSetugo1(i, 0) '変換なし
                        Else
                            ' JikumeiHoko and JikumeiSuji are written just before JikumeiHenko is
                            ' called, and JikuNameHen is read right after it, so these three lines
                            ' must stay in this order.
                            ma.mh.JikumeiHoko = 1
                            ma.mh.JikumeiSuji = ma.mh.KenkokuSetugo1(i, 0)
                            ma.mh.JikumeiHenko()
                            btv = ma.mh.JikuNameHen
                        End If
                    End If
                    POSX = 1
                ElseIf (ma.mh.JikuHyoji = 2 And ma.mh.HariYWidth2 = 0 Or ma.mh.JikuHyoji = 3 And ma.mh.NanameSinData(ma.mh.NTori, 0) = 4) And ma.mh.YWidth2(0) = ma.mh.YWidth2(1) Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    If ma.mh.KenkokuSetugo1(i, 0) = 0 Then
                        POSX = 1
                        GoTo step1
                    End If
                    If maincad.任意軸名ToolStripMenuItem.Checked Then
                        If ma.mh.KenkokuSetugo1(i, 20) = ma.ml.kfb Then
                            btv = ""
                        Else
                            btv = ma.mh.KenkokuSetugo1(i, 20)
                        End If
                    ElseIf maincad.デフォルトToolStripMenuItem.Checked Then
                        btv = ma.ml.kji & ma.mh.KenkokuSetugo1(i, 0)
                    Else
                        If ma.mh.YJikumei = 0 Then
                            btv = ma.ml.kji & ma.mh.KenkokuSetugo1(i, 0)
                        ElseIf ma.mh.YJikumei = 3 Then
                            btv = ma.mh.KenkokuSetugo1(i, 0) '変換なし
                        Else
                            ma.mh.JikumeiHoko = 2
                            ma.mh.JikumeiSuji = ma.mh.KenkokuSetugo1(i, 0)
                            ma.mh.JikumeiHenko()
                            btv = ma.mh.JikuNameHen
                        End If
                    End If
                    POSX = 1
                ElseIf ma.mh.JikuHyoji = 1 Or ma.mh.JikuHyoji = 3 And ma.mh.NanameSinData(ma.mh.NTori, 0) = 3 Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo2(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    If ma.mh.KenkokuSetugo2(i, 0) = 0 Then
                        POSX = 2
                        GoTo step1
                    End If
                    If maincad.任意軸名ToolStripMenuItem.Checked Then
                        If ma.mh.KenkokuSetugo2(i, 20) = ma.ml.kfb Then
                            btv = ""
                        Else
                            btv = ma.mh.KenkokuSetugo2(i, 20)
                        End If
                    ElseIf maincad.デフォルトToolStripMenuItem.Checked Then
                        btv = ma.ml.kjh & ma.mh.KenkokuSetugo2(i, 0)
                    Else
                        If ma.mh.XJikumei = 0 Then
                            btv = ma.ml.kjh & ma.mh.KenkokuSetugo2(i, 0)
                        ElseIf ma.mh.XJikumei = 3 Then
                            btv = ma.mh.KenkokuSetugo2(i, 0) '変換なし
                        Else
                            ma.mh.JikumeiHoko = 1
                            ma.mh.JikumeiSuji = ma.mh.KenkokuSetugo2(i, 0)
                            ma.mh.JikumeiHenko()
                            btv = ma.mh.JikuNameHen
                        End If
                    End If
                    POSX = 2
                ElseIf ma.mh.JikuHyoji = 2 Or ma.mh.JikuHyoji = 3 And ma.mh.NanameSinData(ma.mh.NTori, 0) = 4 Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo2(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    If ma.mh.KenkokuSetugo2(i, 0) = 0 Then
                        POSX = 2
                        GoTo step1
                    End If
                    If maincad.任意軸名ToolStripMenuItem.Checked Then
                        If ma.mh.KenkokuSetugo2(i, 20) = ma.ml.kfb Then
                            btv = ""
                        Else
                            btv = ma.mh.KenkokuSetugo2(i, 20)
                        End If
                    ElseIf maincad.デフォルトToolStripMenuItem.Checked Then
                        btv = ma.ml.kji & ma.mh.KenkokuSetugo2(i, 0)
                    Else
                        If ma.mh.YJikumei = 0 Then
                            btv = ma.ml.kji & ma.mh.KenkokuSetugo2(i, 0)
                        ElseIf ma.mh.YJikumei = 3 Then
                            btv = ma.mh.KenkokuSetugo2(i, 0) '変換なし
                        Else
                            ma.mh.JikumeiHoko = 2
                            ma.mh.JikumeiSuji = ma.mh.KenkokuSetugo2(i, 0)
                            ma.mh.JikumeiHenko()
                            btv = ma.mh.JikuNameHen
                        End If
                    End If
                    POSX = 2
                End If
                ' The width measured here is used to centre the name across its column.
                SZ = g.MeasureString(btv, DF, 3000, TT)
                If 縮小印刷Flg = 1 Then
                    ' This centres the name in column k = i - SplitTableColumnOffset, which spans 25 + 15(k-1) to 25
                    ' + 15k, times bsw. For example bsw = 1 and k = 1 gives a centre at 32.5, so a
                    ' name 10 wide starts at 27.5. With 縮小印刷Flg = 1 every term is halved.
                    ZX1 = ma.mh.PLeft + 25 * bsw / 2 + (15 * (i - SplitTableColumnOffset)) * bsw / 2 - (SZ.Width + 15 * bsw / 2) / 2
                Else
                    ZX1 = ma.mh.PLeft + 25 * bsw + (15 * (i - SplitTableColumnOffset)) * bsw - (SZ.Width + 15 * bsw) / 2
                End If
                ZY1 = bqx - SZ.Height / 2
                g.DrawString(btv, DF, sb, ZX1, ZY1)
step1:
                ' The mark ma.ml.kjb goes one row step above the name (6, or 3 when 縮小印刷Flg = 1). It
                ' is decided by column 8, the same value printed in the fourth row.
                If POSX = 1 Then
                    ' The test is an exact match with 0.8, so the mark appears only when column 8
                    ' holds exactly that value as stored.
                    If ma.mh.KenkokuSetugo1(i, 8) = 0.8 Then
                        btv = ma.ml.kjb
                        SZ = g.MeasureString(btv, DF, 3000, TT)
                        If 縮小印刷Flg = 1 Then
                            ZX1 = ma.mh.PLeft + 25 * bsw / 2 + (15 * (i - SplitTableColumnOffset)) * bsw / 2 - (SZ.Width + 15 * bsw / 2) / 2
                            ZY1 = bqx - 3 - SZ.Height / 2
                        Else
                            ZX1 = ma.mh.PLeft + 25 * bsw + (15 * (i - SplitTableColumnOffset)) * bsw - (SZ.Width + 15 * bsw) / 2
                            ZY1 = bqx - 6 - SZ.Height / 2
                        End If
                        g.DrawString(btv, DF, sb, ZX1, ZY1)
                    End If
                ElseIf POSX = 2 Then
                    If ma.mh.KenkokuSetugo2(i, 8) = 0.8 Then
                        btv = ma.ml.kjb
                        SZ = g.MeasureString(btv, DF, 3000, TT)
                        If 縮小印刷Flg = 1 Then
                            ZX1 = ma.mh.PLeft + 25 * bsw / 2 + (15 * (i - SplitTableColumnOffset)) * bsw / 2 - (SZ.Width + 15 * bsw / 2) / 2
                            ZY1 = bqx - 3 - SZ.Height / 2
                        Else
                            ZX1 = ma.mh.PLeft + 25 * bsw + (15 * (i - SplitTableColumnOffset)) * bsw - (SZ.Width + 15 * bsw) / 2
                            ZY1 = bqx - 6 - SZ.Height / 2
                        End If
                        g.DrawString(btv, DF, sb, ZX1, ZY1)
                    End If
                End If
            Next
        End If
        ' This rule closes the name row; reduced mode spaces it by 1, normal mode by 3.
        If 縮小印刷Flg = 1 And ma.mh.KenkokuSetugoCount > 10 Then
            bqx = bqx + 1
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        ElseIf 縮小印刷Flg = 1 And ma.mh.KenkokuSetugoCount <= 10 Then
            bqx = bqx + 1
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175 / 2
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        Else
            bqx = bqx + 3
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))

        End If
        If 縮小印刷Flg = 1 Then
            bqx = bqx + 1.5
        Else
            bqx = bqx + 3
        End If
        ' Only JikuHyoji 1 and 2 with equal widths get orr; a diagonal (JikuHyoji = 3) always gets
        ' ors here, even when its values come from KenkokuSetugo1.
        If ma.mh.JikuHyoji = 1 And ma.mh.XWidth2(0) = ma.mh.XWidth2(1) And ma.mh.HariXWidth2 = 0 Then
            btv = ma.ml.orr
        ElseIf ma.mh.JikuHyoji = 2 And ma.mh.YWidth2(0) = ma.mh.YWidth2(1) And ma.mh.HariYWidth2 = 0 Then
            btv = ma.ml.orr
        Else
            btv = ma.ml.ors
        End If
        SZ = g.MeasureString(btv, DF, 3000, TT)
        If 縮小印刷Flg = 1 Then
            ZX1 = ma.mh.PLeft + 3 * bsw / 2
        Else
            ZX1 = ma.mh.PLeft + 3 * bsw
        End If
        ZY1 = bqx - SZ.Height / 2
        g.DrawString(btv, DF, sb, ZX1, ZY1)
        If ma.mh.KenkokuSetugoCount <> 0 Then
            ' Each value row repeats the array choice of the title. The four equal-width cases
            ' read KenkokuSetugo1 and everything else reads KenkokuSetugo2; this row prints column
            ' 6.
            For i = 1 + SplitTableColumnOffset To ma.mh.KenkokuSetugoCount
                If ma.mh.JikuHyoji = 1 And ma.mh.XWidth2(0) = ma.mh.XWidth2(1) And ma.mh.HariXWidth2 = 0 Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo1(i, 6), ma.ml.kfa)
                ElseIf ma.mh.JikuHyoji = 2 And ma.mh.YWidth2(0) = ma.mh.YWidth2(1) And ma.mh.HariYWidth2 = 0 Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo1(i, 6), ma.ml.kfa)
                ElseIf ma.mh.JikuHyoji = 3 And ma.mh.NanameSinData(ma.mh.NTori, 0) = 3 And ma.mh.XWidth2(0) = ma.mh.XWidth2(1) Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo1(i, 6), ma.ml.kfa)
                ElseIf ma.mh.JikuHyoji = 3 And ma.mh.NanameSinData(ma.mh.NTori, 0) = 4 And ma.mh.YWidth2(0) = ma.mh.YWidth2(1) Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo1(i, 6), ma.ml.kfa)
                Else
                    ShomeiPrint1 = ma.mh.KenkokuSetugo2(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo2(i, 6), ma.ml.kfa)
                End If
                ' Texts shorter than 10 characters get leading spaces; longer ones are drawn in
                ' full.
                If Len(btv) < 10 Then
                    btv = Space(10 - Len(btv)) & btv
                End If
                ' Numbers are right-aligned: x is the right edge minus the measured width, so the
                ' padding does not move where the text ends.
                SZ = g.MeasureString(btv, DF, 3000, TT)
                If 縮小印刷Flg = 1 Then
                    ' The right edge is 22 * bsw + 15k * bsw, which is 3 * bsw inside the column
                    ' boundary at 25 + 15k. For example, bsw = 1 and k = 1 give a right edge at 37
                    ' against a boundary at 40.
                    ZX1 = ma.mh.PLeft + 22 * bsw / 2 + (15 * (i - SplitTableColumnOffset)) * bsw / 2 - SZ.Width
                Else
                    ZX1 = ma.mh.PLeft + 22 * bsw + (15 * (i - SplitTableColumnOffset)) * bsw - SZ.Width
                End If
                ZY1 = bqx - SZ.Height / 2
                g.DrawString(btv, DF, sb, ZX1, ZY1)
            Next
        End If
        If 縮小印刷Flg = 1 And ma.mh.KenkokuSetugoCount > 10 Then
            bqx = bqx + 1
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        ElseIf 縮小印刷Flg = 1 And ma.mh.KenkokuSetugoCount <= 10 Then
            bqx = bqx + 1
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175 / 2
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        Else
            bqx = bqx + 3
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        End If
        If 縮小印刷Flg = 1 Then
            bqx = bqx + 1.5
        Else
            bqx = bqx + 3
        End If
        ' The third row prints column 7 under a fixed label.
        btv = ma.ml.ort
        SZ = g.MeasureString(btv, DF, 3000, TT)
        If 縮小印刷Flg = 1 Then
            ZX1 = ma.mh.PLeft + 3 * bsw / 2
        Else
            ZX1 = ma.mh.PLeft + 3 * bsw
        End If
        ZY1 = bqx - SZ.Height / 2
        g.DrawString(btv, DF, sb, ZX1, ZY1)
        If ma.mh.KenkokuSetugoCount <> 0 Then
            For i = 1 + SplitTableColumnOffset To ma.mh.KenkokuSetugoCount
                If ma.mh.JikuHyoji = 1 And ma.mh.XWidth2(0) = ma.mh.XWidth2(1) And ma.mh.HariXWidth2 = 0 Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo1(i, 7), ma.ml.kfa)
                ElseIf ma.mh.JikuHyoji = 2 And ma.mh.YWidth2(0) = ma.mh.YWidth2(1) And ma.mh.HariYWidth2 = 0 Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo1(i, 7), ma.ml.kfa)
                ElseIf ma.mh.JikuHyoji = 3 And ma.mh.NanameSinData(ma.mh.NTori, 0) = 3 And ma.mh.XWidth2(0) = ma.mh.XWidth2(1) Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo1(i, 7), ma.ml.kfa)
                ElseIf ma.mh.JikuHyoji = 3 And ma.mh.NanameSinData(ma.mh.NTori, 0) = 4 And ma.mh.YWidth2(0) = ma.mh.YWidth2(1) Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo1(i, 7), ma.ml.kfa)
                Else
                    ShomeiPrint1 = ma.mh.KenkokuSetugo2(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo2(i, 7), ma.ml.kfa)
                End If
                If Len(btv) < 10 Then
                    btv = Space(10 - Len(btv)) & btv
                End If
                SZ = g.MeasureString(btv, DF, 3000, TT)
                If 縮小印刷Flg = 1 Then
                    ZX1 = ma.mh.PLeft + 22 * bsw / 2 + (15 * (i - SplitTableColumnOffset)) * bsw / 2 - SZ.Width
                Else
                    ZX1 = ma.mh.PLeft + 22 * bsw + (15 * (i - SplitTableColumnOffset)) * bsw - SZ.Width
                End If
                ZY1 = bqx - SZ.Height / 2
                g.DrawString(btv, DF, sb, ZX1, ZY1)
            Next
        End If
        If 縮小印刷Flg = 1 And ma.mh.KenkokuSetugoCount > 10 Then
            bqx = bqx + 1
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        ElseIf 縮小印刷Flg = 1 And ma.mh.KenkokuSetugoCount <= 10 Then
            bqx = bqx + 1
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175 / 2
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        Else
            bqx = bqx + 3
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        End If
        If 縮小印刷Flg = 1 Then
            bqx = bqx + 1.5
        Else
            bqx = bqx + 3
        End If
        ' The label choice works as in the second row: oru only for axes 1 and 2 with equal
        ' widths.
        If ma.mh.JikuHyoji = 1 And ma.mh.XWidth2(0) = ma.mh.XWidth2(1) And ma.mh.HariXWidth2 = 0 Then
            btv = ma.ml.oru
        ElseIf ma.mh.JikuHyoji = 2 And ma.mh.YWidth2(0) = ma.mh.YWidth2(1) And ma.mh.HariYWidth2 = 0 Then
            btv = ma.ml.oru
        Else
            btv = ma.ml.orv
        End If
        SZ = g.MeasureString(btv, DF, 3000, TT)
        If 縮小印刷Flg = 1 Then
            ZX1 = ma.mh.PLeft + 3 * bsw / 2
        Else
            ZX1 = ma.mh.PLeft + 3 * bsw
        End If
        ZY1 = bqx - SZ.Height / 2
        g.DrawString(btv, DF, sb, ZX1, ZY1)
        If ma.mh.KenkokuSetugoCount <> 0 Then
            For i = 1 + SplitTableColumnOffset To ma.mh.KenkokuSetugoCount
                If ma.mh.JikuHyoji = 1 And ma.mh.XWidth2(0) = ma.mh.XWidth2(1) And ma.mh.HariXWidth2 = 0 Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    ' Column 8 is the value that also decides whether the mark is drawn above the
                    ' name in the header row.
                    btv = Format(ma.mh.KenkokuSetugo1(i, 8), ma.ml.kfa)
                ElseIf ma.mh.JikuHyoji = 2 And ma.mh.YWidth2(0) = ma.mh.YWidth2(1) And ma.mh.HariYWidth2 = 0 Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo1(i, 8), ma.ml.kfa)
                ElseIf ma.mh.JikuHyoji = 3 And ma.mh.NanameSinData(ma.mh.NTori, 0) = 3 And ma.mh.XWidth2(0) = ma.mh.XWidth2(1) Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo1(i, 8), ma.ml.kfa)
                ElseIf ma.mh.JikuHyoji = 3 And ma.mh.NanameSinData(ma.mh.NTori, 0) = 4 And ma.mh.YWidth2(0) = ma.mh.YWidth2(1) Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo1(i, 8), ma.ml.kfa)
                Else
                    ShomeiPrint1 = ma.mh.KenkokuSetugo2(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo2(i, 8), ma.ml.kfa)
                End If
                If Len(btv) < 10 Then
                    btv = Space(10 - Len(btv)) & btv
                End If
                SZ = g.MeasureString(btv, DF, 3000, TT)
                If 縮小印刷Flg = 1 Then
                    ZX1 = ma.mh.PLeft + 22 * bsw / 2 + (15 * (i - SplitTableColumnOffset)) * bsw / 2 - SZ.Width
                Else
                    ZX1 = ma.mh.PLeft + 22 * bsw + (15 * (i - SplitTableColumnOffset)) * bsw - SZ.Width
                End If
                ZY1 = bqx - SZ.Height / 2
                g.DrawString(btv, DF, sb, ZX1, ZY1)
            Next
        End If
        If 縮小印刷Flg = 1 And ma.mh.KenkokuSetugoCount > 10 Then
            bqx = bqx + 1
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        ElseIf 縮小印刷Flg = 1 And ma.mh.KenkokuSetugoCount <= 10 Then
            bqx = bqx + 1
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175 / 2
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        Else
            bqx = bqx + 3
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        End If
        If 縮小印刷Flg = 1 Then
            bqx = bqx + 1.5
        Else
            bqx = bqx + 3
        End If
        ' The label choice works as in the second row: orw only for axes 1 and 2 with equal
        ' widths.
        If ma.mh.JikuHyoji = 1 And ma.mh.XWidth2(0) = ma.mh.XWidth2(1) And ma.mh.HariXWidth2 = 0 Then
            btv = ma.ml.orw
        ElseIf ma.mh.JikuHyoji = 2 And ma.mh.YWidth2(0) = ma.mh.YWidth2(1) And ma.mh.HariYWidth2 = 0 Then
            btv = ma.ml.orw
        Else
            btv = ma.ml.orx
        End If
        SZ = g.MeasureString(btv, DF, 3000, TT)
        If 縮小印刷Flg = 1 Then
            ZX1 = ma.mh.PLeft + 3 * bsw / 2
        Else
            ZX1 = ma.mh.PLeft + 3 * bsw
        End If
        ZY1 = bqx - SZ.Height / 2
        g.DrawString(btv, DF, sb, ZX1, ZY1)
        If ma.mh.KenkokuSetugoCount <> 0 Then
            For i = 1 + SplitTableColumnOffset To ma.mh.KenkokuSetugoCount
                If ma.mh.JikuHyoji = 1 And ma.mh.XWidth2(0) = ma.mh.XWidth2(1) And ma.mh.HariXWidth2 = 0 Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    ' The fifth value row prints column 9.
                    btv = Format(ma.mh.KenkokuSetugo1(i, 9), ma.ml.kfa)
                ElseIf ma.mh.JikuHyoji = 2 And ma.mh.YWidth2(0) = ma.mh.YWidth2(1) And ma.mh.HariYWidth2 = 0 Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo1(i, 9), ma.ml.kfa)
                ElseIf ma.mh.JikuHyoji = 3 And ma.mh.NanameSinData(ma.mh.NTori, 0) = 3 And ma.mh.XWidth2(0) = ma.mh.XWidth2(1) Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo1(i, 9), ma.ml.kfa)
                ElseIf ma.mh.JikuHyoji = 3 And ma.mh.NanameSinData(ma.mh.NTori, 0) = 4 And ma.mh.YWidth2(0) = ma.mh.YWidth2(1) Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo1(i, 9), ma.ml.kfa)
                Else
                    ShomeiPrint1 = ma.mh.KenkokuSetugo2(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo2(i, 9), ma.ml.kfa)
                End If
                If Len(btv) < 10 Then
                    btv = Space(10 - Len(btv)) & btv
                End If
                SZ = g.MeasureString(btv, DF, 3000, TT)
                If 縮小印刷Flg = 1 Then
                    ZX1 = ma.mh.PLeft + 22 * bsw / 2 + (15 * (i - SplitTableColumnOffset)) * bsw / 2 - SZ.Width
                Else
                    ZX1 = ma.mh.PLeft + 22 * bsw + (15 * (i - SplitTableColumnOffset)) * bsw - SZ.Width
                End If
                ZY1 = bqx - SZ.Height / 2
                g.DrawString(btv, DF, sb, ZX1, ZY1)
            Next
        End If
        If 縮小印刷Flg = 1 And ma.mh.KenkokuSetugoCount > 10 Then
            bqx = bqx + 1
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        ElseIf 縮小印刷Flg = 1 And ma.mh.KenkokuSetugoCount <= 10 Then
            bqx = bqx + 1
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175 / 2
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        Else
            bqx = bqx + 3
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        End If
        If 縮小印刷Flg = 1 Then
            bqx = bqx + 1.5
        Else
            bqx = bqx + 3
        End If
        ' The label choice works as in the second row: ory only for axes 1 and 2 with equal
        ' widths.
        If ma.mh.JikuHyoji = 1 And ma.mh.XWidth2(0) = ma.mh.XWidth2(1) And ma.mh.HariXWidth2 = 0 Then
            btv = ma.ml.ory
        ElseIf ma.mh.JikuHyoji = 2 And ma.mh.YWidth2(0) = ma.mh.YWidth2(1) And ma.mh.HariYWidth2 = 0 Then
            btv = ma.ml.ory
        Else
            btv = ma.ml.orz
        End If
        SZ = g.MeasureString(btv, DF, 3000, TT)
        If 縮小印刷Flg = 1 Then
            ZX1 = ma.mh.PLeft + 3 * bsw / 2
        Else
            ZX1 = ma.mh.PLeft + 3 * bsw
        End If
        ZY1 = bqx - SZ.Height / 2
        g.DrawString(btv, DF, sb, ZX1, ZY1)
        If ma.mh.KenkokuSetugoCount <> 0 Then
            For i = 1 + SplitTableColumnOffset To ma.mh.KenkokuSetugoCount
                If ma.mh.JikuHyoji = 1 And ma.mh.XWidth2(0) = ma.mh.XWidth2(1) And ma.mh.HariXWidth2 = 0 Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    ' The sixth row prints column 10.
                    btv = Format(ma.mh.KenkokuSetugo1(i, 10), ma.ml.kfa)
                ElseIf ma.mh.JikuHyoji = 2 And ma.mh.YWidth2(0) = ma.mh.YWidth2(1) And ma.mh.HariYWidth2 = 0 Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo1(i, 10), ma.ml.kfa)
                ElseIf ma.mh.JikuHyoji = 3 And ma.mh.NanameSinData(ma.mh.NTori, 0) = 3 And ma.mh.XWidth2(0) = ma.mh.XWidth2(1) Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo1(i, 10), ma.ml.kfa)
                ElseIf ma.mh.JikuHyoji = 3 And ma.mh.NanameSinData(ma.mh.NTori, 0) = 4 And ma.mh.YWidth2(0) = ma.mh.YWidth2(1) Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo1(i, 10), ma.ml.kfa)
                Else
                    ShomeiPrint1 = ma.mh.KenkokuSetugo2(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo2(i, 10), ma.ml.kfa)
                End If
                If Len(btv) < 10 Then
                    btv = Space(10 - Len(btv)) & btv
                End If
                SZ = g.MeasureString(btv, DF, 3000, TT)
                If 縮小印刷Flg = 1 Then
                    ZX1 = ma.mh.PLeft + 22 * bsw / 2 + (15 * (i - SplitTableColumnOffset)) * bsw / 2 - SZ.Width
                Else
                    ZX1 = ma.mh.PLeft + 22 * bsw + (15 * (i - SplitTableColumnOffset)) * bsw - SZ.Width
                End If
                ZY1 = bqx - SZ.Height / 2
                g.DrawString(btv, DF, sb, ZX1, ZY1)
            Next
        End If
        If 縮小印刷Flg = 1 And ma.mh.KenkokuSetugoCount > 10 Then
            bqx = bqx + 1
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        ElseIf 縮小印刷Flg = 1 And ma.mh.KenkokuSetugoCount <= 10 Then
            bqx = bqx + 1
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175 / 2
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        Else
            bqx = bqx + 3
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        End If
        If 縮小印刷Flg = 1 Then
            bqx = bqx + 1.5
        Else
            bqx = bqx + 3
        End If
        ' The seventh row prints column 12 with its own format string and the suffix luy.
        btv = ma.ml.osa
        SZ = g.MeasureString(btv, DF, 3000, TT)
        If 縮小印刷Flg = 1 Then
            ZX1 = ma.mh.PLeft + 3 * bsw / 2
        Else
            ZX1 = ma.mh.PLeft + 3 * bsw
        End If
        ZY1 = bqx - SZ.Height / 2
        g.DrawString(btv, DF, sb, ZX1, ZY1)
        If ma.mh.KenkokuSetugoCount <> 0 Then
            For i = 1 + SplitTableColumnOffset To ma.mh.KenkokuSetugoCount
                If ma.mh.JikuHyoji = 1 And ma.mh.XWidth2(0) = ma.mh.XWidth2(1) And ma.mh.HariXWidth2 = 0 Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    ' Padding and measuring below use the text with the suffix attached.
                    btv = Format(ma.mh.KenkokuSetugo1(i, 12), ma.ml.җ) & ma.ml.luy
                ElseIf ma.mh.JikuHyoji = 2 And ma.mh.YWidth2(0) = ma.mh.YWidth2(1) And ma.mh.HariYWidth2 = 0 Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo1(i, 12), ma.ml.җ) & ma.ml.luy
                ElseIf ma.mh.JikuHyoji = 3 And ma.mh.NanameSinData(ma.mh.NTori, 0) = 3 And ma.mh.XWidth2(0) = ma.mh.XWidth2(1) Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo1(i, 12), ma.ml.җ) & ma.ml.luy
                ElseIf ma.mh.JikuHyoji = 3 And ma.mh.NanameSinData(ma.mh.NTori, 0) = 4 And ma.mh.YWidth2(0) = ma.mh.YWidth2(1) Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo1(i, 12), ma.ml.җ) & ma.ml.luy
                Else
                    ShomeiPrint1 = ma.mh.KenkokuSetugo2(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = Format(ma.mh.KenkokuSetugo2(i, 12), ma.ml.җ) & ma.ml.luy
                End If
                If Len(btv) < 10 Then
                    btv = Space(10 - Len(btv)) & btv
                End If
                SZ = g.MeasureString(btv, DF, 3000, TT)
                If 縮小印刷Flg = 1 Then
                    ZX1 = ma.mh.PLeft + 22 * bsw / 2 + (15 * (i - SplitTableColumnOffset)) * bsw / 2 - SZ.Width
                Else
                    ZX1 = ma.mh.PLeft + 22 * bsw + (15 * (i - SplitTableColumnOffset)) * bsw - SZ.Width
                End If
                ZY1 = bqx - SZ.Height / 2
                ' The last character is cut only after measuring, so the shorter text ends left of
                ' the right edge by the width of that character.
                btv = Strings.Left(btv, Len(btv) - 1)
                g.DrawString(btv, DF, sb, ZX1, ZY1)
            Next
        End If
        If 縮小印刷Flg = 1 And ma.mh.KenkokuSetugoCount > 10 Then
            bqx = bqx + 1
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        ElseIf 縮小印刷Flg = 1 And ma.mh.KenkokuSetugoCount <= 10 Then
            bqx = bqx + 1
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175 / 2
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        Else
            bqx = bqx + 3
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
        End If
        If 縮小印刷Flg = 1 Then
            bqx = bqx + 1.5
        Else
            bqx = bqx + 3
        End If
        ' The label of the last row depends only on KanaKanriCHK, not on the axis.
        If ma.mh.KanaKanriCHK Then
            btv = ma.ml.osb
        Else
            btv = ma.ml.sqg
        End If
        SZ = g.MeasureString(btv, DF, 3000, TT)
        If 縮小印刷Flg = 1 Then
            ZX1 = ma.mh.PLeft + 3 * bsw / 2
        Else
            ZX1 = ma.mh.PLeft + 3 * bsw
        End If
        ZY1 = bqx - SZ.Height / 2
        g.DrawString(btv, DF, sb, ZX1, ZY1)
        If ma.mh.KenkokuSetugoCount <> 0 Then
            For i = 1 + SplitTableColumnOffset To ma.mh.KenkokuSetugoCount
                If ma.mh.JikuHyoji = 1 And ma.mh.XWidth2(0) = ma.mh.XWidth2(1) And ma.mh.HariXWidth2 = 0 Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    ' Column 13 is drawn as stored, without Format, but with the same padding and
                    ' right alignment.
                    btv = ma.mh.KenkokuSetugo1(i, 13)
                ElseIf ma.mh.JikuHyoji = 2 And ma.mh.YWidth2(0) = ma.mh.YWidth2(1) And ma.mh.HariYWidth2 = 0 Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = ma.mh.KenkokuSetugo1(i, 13)
                ElseIf ma.mh.JikuHyoji = 3 And ma.mh.NanameSinData(ma.mh.NTori, 0) = 3 And ma.mh.XWidth2(0) = ma.mh.XWidth2(1) Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = ma.mh.KenkokuSetugo1(i, 13)
                ElseIf ma.mh.JikuHyoji = 3 And ma.mh.NanameSinData(ma.mh.NTori, 0) = 4 And ma.mh.YWidth2(0) = ma.mh.YWidth2(1) Then
                    ShomeiPrint1 = ma.mh.KenkokuSetugo1(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = ma.mh.KenkokuSetugo1(i, 13)
                Else
                    ShomeiPrint1 = ma.mh.KenkokuSetugo2(i, 15)
                    If ShomeiPrint1 <> ma.ml.lnv Then Continue For
                    btv = ma.mh.KenkokuSetugo2(i, 13)
                End If
                If Len(btv) < 10 Then
                    btv = Space(10 - Len(btv)) & btv
                End If
                SZ = g.MeasureString(btv, DF, 3000, TT)
                If 縮小印刷Flg = 1 Then
                    ZX1 = ma.mh.PLeft + 22 * bsw / 2 + (15 * (i - SplitTableColumnOffset)) * bsw / 2 - SZ.Width
                Else
                    ZX1 = ma.mh.PLeft + 22 * bsw + (15 * (i - SplitTableColumnOffset)) * bsw - SZ.Width
                End If
                ZY1 = bqx - SZ.Height / 2
                g.DrawString(btv, DF, sb, ZX1, ZY1)
            Next
        End If
        ' The frame is closed here: a heavy bottom rule, a heavy right edge from bqy to bqx, then
        ' thin lines for the label column and the entry columns. Only these vertical lines need
        ' bqy.
        If 縮小印刷Flg = 1 And ma.mh.KenkokuSetugoCount > 10 Then
            p.Width = 0.3
            bqx = bqx + 1
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
            ' The right edge is at 175 in both full-width cases, which matches the table width
            ' computed from bsz and bsw.
            R(1) = ma.mh.PLeft + 175
            R(2) = bqy
            R(3) = ma.mh.PLeft + 175
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
            p.Width = 0.1
            ' The label column ends at 25 * bsw / 2, for example 10.9375 with bsw = 0.875.
            R(1) = ma.mh.PLeft + 25 * bsw / 2
            R(2) = bqy
            R(3) = ma.mh.PLeft + 25 * bsw / 2
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
            ' This loop runs to bsz, so its last line, 25 * 0.875 / 2 + 15 * 25 * 0.875 / 2 = 175,
            ' falls on the heavy right edge drawn just above.
            For i = 1 To bsz
                R(1) = ma.mh.PLeft + 25 * bsw / 2 + 15 * i * bsw / 2
                R(2) = bqy
                R(3) = ma.mh.PLeft + 25 * bsw / 2 + 15 * i * bsw / 2
                R(4) = bqx
                g.DrawLine(p, R(1), R(2), R(3), R(4))
            Next
        ElseIf 縮小印刷Flg = 1 And ma.mh.KenkokuSetugoCount <= 10 Then
            ' In the half-width case the right edge is at 87.5, which is where the tenth column
            ' ends: 25 / 2 + 15 * 10 / 2 = 87.5.
            p.Width = 0.3
            bqx = bqx + 1
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175 / 2
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
            R(1) = ma.mh.PLeft + 175 / 2
            R(2) = bqy
            R(3) = ma.mh.PLeft + 175 / 2
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
            p.Width = 0.1
            R(1) = ma.mh.PLeft + 25 * bsw / 2
            R(2) = bqy
            R(3) = ma.mh.PLeft + 25 * bsw / 2
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
            ' Only bsz - 1 = 9 dividers are needed because the tenth column ends on the right
            ' edge.
            For i = 1 To bsz - 1
                R(1) = ma.mh.PLeft + 25 * bsw / 2 + 15 * i * bsw / 2
                R(2) = bqy
                R(3) = ma.mh.PLeft + 25 * bsw / 2 + 15 * i * bsw / 2
                R(4) = bqx
                g.DrawLine(p, R(1), R(2), R(3), R(4))
            Next
        Else
            ' In normal mode the spacing is 3 and the lines are not halved.
            p.Width = 0.3
            bqx = bqx + 3
            R(1) = ma.mh.PLeft
            R(2) = bqx
            R(3) = ma.mh.PLeft + 175
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
            R(1) = ma.mh.PLeft + 175
            R(2) = bqy
            R(3) = ma.mh.PLeft + 175
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
            p.Width = 0.1
            R(1) = ma.mh.PLeft + 25 * bsw
            R(2) = bqy
            R(3) = ma.mh.PLeft + 25 * bsw
            R(4) = bqx
            g.DrawLine(p, R(1), R(2), R(3), R(4))
            ' Dividers sit at 25 * bsw + 15 * i * bsw. For example, bsw = 1 gives 40, 55, …, 160,
            ' and the last column ends on the right edge at 175.
            For i = 1 To bsz - 1
                R(1) = ma.mh.PLeft + 25 * bsw + 15 * i * bsw
                R(2) = bqy
                R(3) = ma.mh.PLeft + 25 * bsw + 15 * i * bsw
                R(4) = bqx
                g.DrawLine(p, R(1), R(2), R(3), R(4))
            Next
        End If
        ' The heavy left edge is drawn last, over the whole height from the top rule at bqy to the
        ' bottom rule at bqx.
        p.Width = 0.3
        R(1) = ma.mh.PLeft
        R(2) = bqy
        R(3) = ma.mh.PLeft
        R(4) = bqx
        g.DrawLine(p, R(1), R(2), R(3), R(4))
        p.Width = 0.1
        ' The closing remark sits one half-step below the bottom rule.
        If 縮小印刷Flg = 1 Then
            bqx = bqx + 1.5
        Else
            bqx = bqx + 3
        End If
        ' The remark follows the title saved in ShomeiPrint2. orp reads NchiHosei(2); oro reads
        ' NchiHosei(0) or NchiHosei(1) depending on Kaidate being 0 or 1.
        If ShomeiPrint2 = ma.ml.orp Then
            ' Val turns the stored text into a number, so "1" skips the remark while "1.25" prints
            ' it. Skipping jumps straight to the disposal at step2.
            If Val(ma.mh.NchiHosei(2)) = 1 Then GoTo step2
            btv = ma.ml.osc & Format(Val(ma.mh.NchiHosei(2)), ma.ml.kfa) & ma.ml.osd
        ElseIf ShomeiPrint2 = ma.ml.oro Then
            If ma.mh.Kaidate = 0 Then
                If Val(ma.mh.NchiHosei(0)) = 1 Then GoTo step2
                btv = ma.ml.ose & Format(Val(ma.mh.NchiHosei(0)), ma.ml.kfa) & ma.ml.osf
            ElseIf ma.mh.Kaidate = 1 Then
                If Val(ma.mh.NchiHosei(1)) = 1 Then GoTo step2
                btv = ma.ml.osg & Format(Val(ma.mh.NchiHosei(1)), ma.ml.kfa) & ma.ml.osh
            End If
        End If
        ' The remark is placed like a row label at the left, but below the table frame.
        SZ = g.MeasureString(btv, DF, 3000, TT)
        If 縮小印刷Flg = 1 Then
            ZX1 = ma.mh.PLeft + 3 * bsw / 2
        Else
            ZX1 = ma.mh.PLeft + 3 * bsw
        End If
        ZY1 = bqx - SZ.Height / 2
        g.DrawString(btv, DF, sb, ZX1, ZY1)
' Every path, including both jumps that skip the remark, ends here, so the font, string format,
' brush and pen created at the start are always disposed. Any new early exit must also go through
' this label.
step2:
        DF.Dispose()
        TT.Dispose()
        sb.Dispose()
        p.Dispose()
    End Sub
End Class
