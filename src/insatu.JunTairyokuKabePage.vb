' Paints one report page onto the Graphics aa: a centred title, a two-tier column header, up to
' seven blocks of five sub-rows filled with heights and computed quantities taken from mh's
' arrays, and the grid lines. A running y position, bqx, moves down the page; each block draws its
' text and then its own bottom rule. The outer frame and the column rules are drawn last, because
' their lower end is only known once every block is placed. Quantities in the first five blocks
' can be read back from their drawn text into the btd and bte totals, which the last two blocks
' print, so the blocks must stay in this order. The right-hand column group is drawn only for a
' nonzero mh.Kaidate, and any runtime error replaces the rest of the page with one large gray
' message.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    '********************************************************************************
    '　【処理】  プレビュー制御
    '　【引数】  aa - グラフィックオブジェクト
    '　【戻値】  なし
    '********************************************************************************
    Private Sub 準耐力壁等描画(ByVal aa As System.Drawing.Graphics)
        ' Draws the whole report page onto aa in one pass. X positions are offsets from mh.PLeft
        ' across a table 180 wide, and rows are spaced 3 apart down from mh.PTop. btd, bte, btf,
        ' btv, bqx, bqy, ColumnLineTopY and bra are not declared here, so they keep their values between
        ' calls. Any runtime error after the On Error line skips the rest of the page and jumps to
        ' Err_Renamed.
        Dim btg As Font
        ' dan walks the five sub-rows of every block, 0 to 4, and each sub-row is placed at bqx +
        ' dan * 3. In the clearing loop it also serves as the first index of btd and bte, and
        ' hiduke supplies the second index there and is used nowhere else.
        Dim dan, hiduke As Integer
        ' bth is only the point size handed to the next New Font: 9 at first, 12 for the title, 8
        ' for all table text and 72 in the error handler.
        Dim bth As Single
        Dim syu As SolidBrush
        ' A single black pen draws every rule, and only its Width changes: 0.3 for the top border
        ' and the closing frame, 0.1 for the inner lines. Each DrawLine uses whatever width was
        ' set last, so moving a DrawLine to another place in the method can silently change its
        ' weight unless the width is set again beside it.
        Dim btt As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))

        syu = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        bth = 9
        btg = New Font(mh.InsatuFont, bth, FontStyle.Regular)

        ' bti and btj are the x and y of the top-left corner of the next string. Every DrawString
        ' takes its position from them, after they are worked out from a column offset and the
        ' string's measured size.
        Dim bti As Single
        Dim btj As Single
        ' One default StringFormat serves every MeasureString call, so widths are measured the
        ' same way in every cell. The 5000 and 3000 arguments are only the layout width past which
        ' text would wrap and measure taller.
        Dim btk As New StringFormat()

        ' From here on, every runtime error jumps to Err_Renamed, for example Space receiving a
        ' negative count when a formatted number is longer than 10 characters. Whatever was
        ' already drawn on aa stays there, and the gray message is painted over it.
        On Error GoTo Err_Renamed

        '集計をクリア
        For dan = 0 To 2
            ' Both totals tables are cleared first because blocks 2 to 4 add into them. Without
            ' this step a second call would start from the previous page's sums. The ranges 0 to 2
            ' and 0 to 4 cover every slot that this method assigns, adds to or prints.
            For hiduke = 0 To 4
                btd(dan, hiduke) = 0
                bte(dan, hiduke) = 0
            Next hiduke
        Next dan


        'タイトル部の印刷
        bth = 12
        ' Each font change disposes the old Font before creating the next one, so only one font
        ' object is alive at a time. The last one is released after the frame is drawn, or in the
        ' error handler.
        btg.Dispose()
        btg = New Font(mh.InsatuFont, bth, FontStyle.Regular)
        ' btv is the one text buffer for every string: it is set, measured, then drawn. Several
        ' branches below assign it only under a condition, so when none of them fires, the string
        ' left from the previous step is what gets measured and drawn.
        btv = ml.ΞΤ

        ' The title is measured with a 5000 layout width so it stays on one line, and that width
        ' centres it across the 180-wide table. A width of 60 gives bti = PLeft + Round(120 / 2) =
        ' PLeft + 60, so the text spans 60 to 120 around the middle at 90.
        Dim stangSize As SizeF = aa.MeasureString(btv, btg, 5000, btk)
        '左のX座標を設定
        bti = mh.PLeft + Math.Round((180 - stangSize.Width) / 2, 0)
        ' The title's top edge sits 2 below PTop. The table's top border is drawn later at PTop +
        ' 10.
        btj = mh.PTop + 2

        ' Brushes.Black is a shared system brush, so all text is drawn with it and nothing has to
        ' be created or disposed for it.
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)

        '表頭部の印刷
        bth = 8
        btg.Dispose()
        ' Every remaining string on the page, header and data alike, is drawn in this 8-point font
        ' until the error handler swaps it.
        btg = New Font(mh.InsatuFont, bth, FontStyle.Regular)

        '枠を印刷
        btt.Width = 0.1
        ' bqx is the running y position. bqy and ColumnLineTopY keep the table top so the outer verticals and
        ' the full-height column rules can be drawn at the end, once the table's bottom is known.
        bqx = mh.PTop + 10
        bqy = bqx
        ColumnLineTopY = bqx
        btt.Width = 0.3
        ' The top border is the only rule drawn at 0.3 before the closing frame. The width goes
        ' back to 0.1 straight after it for the header's inner lines.
        aa.DrawLine(btt, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        btt.Width = 0.1
        ' From here the header lines are centred vertically on bqx, bqx + 3, bqx + 6 and so on.
        ' With bqx now at PTop + 13, the first header line is centred 3 below the top border.
        bqx += 3
        btv = ml.ΞΥ
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 4 - Math.Round(stangSize.Width / 2, 0)
        ' Header cells are centred on both axes: x is the column centre minus half the rounded
        ' width, and y is the row line minus half the rounded height. Math.Round rounds halves to
        ' even, so a width of 5 gives Round(2.5) = 2 and the text starts at PLeft + 2 inside the 0
        ' to 7 column.
        btj = bqx - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        btv = ml.ΞΦ
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 4 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 3 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        btv = ml.ΞΧ
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 11 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        btv = ml.nkq
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 11 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 3 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        btv = ml.lrh
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 23 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        btv = ml.ΞΨ
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 23 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 3 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        btv = ml.lri
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 44 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        btv = ml.ΞΩ
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 44 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 3 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        ' ml.ojn is drawn more than once on the page: here as the third line of the 44 column, and
        ' later as the last sub-heading line of both column groups.
        btv = ml.ojn
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 44 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 6 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        btv = ml.lrj
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 57 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        btv = ml.ΞΪ
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 57 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 3 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        btv = ml.ksq
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 57 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 6 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        ' The 70 column is the tallest left-hand cell, with four lines from bqx to bqx + 9. The
        ' right side of the header uses the band further down, to bqx + 18, for its sub-headings.
        btv = ml.lrk
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 70 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        btv = ml.ΞΪ
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 70 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 3 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        btv = ml.lmm
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 70 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 6 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        btv = ml.lzy
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 70 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 9 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)

        ' The top band of the right half holds one heading per group. The first is centred at 102,
        ' the middle of columns 76 to 128, and the second at 154, the middle of 128 to 180.
        btv = ml.sow
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 102 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        ' The second group's headings are drawn only when Kaidate equals 1. Its figures further
        ' down are drawn for any Kaidate other than 0.
        If mh.Kaidate = 1 Then
            btv = ml.sox
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 154 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        End If
        ' bra marks the line under the group headings, 6 below the first header line (PTop + 19 in
        ' this layout). The closing rules at 89, 102, 115, 141, 154 and 167 start from bra, so
        ' they divide the sub-headings and the data but leave each group heading spanning its four
        ' sub-columns.
        bra = bqx + 6
        ' This rule runs from 76 to 180 whatever Kaidate is, so the second group's area is ruled
        ' off even when its headings are not drawn.
        aa.DrawLine(btt, mh.PLeft + 76, bra, mh.PLeft + 180, bra)
        ' Sub-heading lines sit at bqx + 9, + 12, + 15 and + 18 in columns centred at 83, 96, 109
        ' and 122. Each second-group copy sits exactly 52 further right (135, 148, 161, 174), the
        ' same shift as between the group centres 102 and 154.
        btv = ml.lrl
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 83 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 9 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        If mh.Kaidate = 1 Then
            btv = ml.lse
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 135 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx + 9 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        End If
        btv = ml.ΞΫ
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 83 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 12 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        ' When both groups show the same string, it is measured once and stangSize is reused for
        ' the second copy. Both copies therefore get identical offsets within their columns.
        If mh.Kaidate = 1 Then
            bti = mh.PLeft + 135 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx + 12 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        End If
        btv = ml.Ξά
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 83 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 15 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        If mh.Kaidate = 1 Then
            bti = mh.PLeft + 135 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx + 15 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        End If
        btv = ml.lzy
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 83 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 18 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        If mh.Kaidate = 1 Then
            bti = mh.PLeft + 135 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx + 18 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        End If
        btv = ml.lrm
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 96 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 9 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        If mh.Kaidate = 1 Then
            btv = ml.lsf
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 148 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx + 9 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        End If
        btv = ml.Ξέ
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 96 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 12 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        If mh.Kaidate = 1 Then
            bti = mh.PLeft + 148 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx + 12 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        End If
        btv = ml.Ξή
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 96 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 15 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        If mh.Kaidate = 1 Then
            bti = mh.PLeft + 148 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx + 15 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        End If
        btv = ml.lzy
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 96 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 18 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        If mh.Kaidate = 1 Then
            bti = mh.PLeft + 148 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx + 18 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        End If
        btv = ml.lrn
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 109 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 9 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        If mh.Kaidate = 1 Then
            btv = ml.lsg
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 161 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx + 9 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        End If
        btv = ml.Ξί
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 109 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 12 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        If mh.Kaidate = 1 Then
            ' On this line the second group shows ml.Ξΰ instead of repeating ml.Ξί, so this string
            ' is measured again before it is drawn at 161.
            btv = ml.Ξΰ
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 161 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx + 12 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        End If
        btv = ml.Ξα
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 109 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 15 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        If mh.Kaidate = 1 Then
            bti = mh.PLeft + 161 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx + 15 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        End If
        btv = ml.lzy
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 109 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 18 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        If mh.Kaidate = 1 Then
            bti = mh.PLeft + 161 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx + 18 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        End If
        btv = ml.lsd
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 122 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 9 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        If mh.Kaidate = 1 Then
            btv = ml.lsh
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 174 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx + 9 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        End If
        btv = ml.Ξβ
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 122 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 12 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        If mh.Kaidate = 1 Then
            bti = mh.PLeft + 174 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx + 12 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        End If
        btv = ml.Ξγ
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 122 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 15 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        If mh.Kaidate = 1 Then
            bti = mh.PLeft + 174 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx + 15 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        End If

        btv = ml.ojn
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 122 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx + 18 - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        If mh.Kaidate = 1 Then
            bti = mh.PLeft + 174 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx + 18 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        End If

        ' The header's lowest line is at bqx + 18, and stepping 3 past it puts the rule that
        ' closes the header at PTop + 34 in this layout (PTop + 13 + 21).
        bqx = bqx + 18 + 3
        aa.DrawLine(btt, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        ' 壁倍率合計集計 runs after the header is complete and before any row reads btf or writes the totals.
        Call 壁倍率合計集計()

        '見付、見幅
        bqx = bqx + 3
        ' Block 0, drawn unconditionally, sets the pattern for every block. After the 3-step just
        ' above, its label (centred at 11) and its name (at 15) share the first sub-row, and five
        ' sub-rows follow at bqx to bqx + 12, indexed by dan.
        btv = ml.liy
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 11 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)

        ' The name is left-aligned at 15 rather than centred. Nothing here limits its width, so a
        ' long name runs on to the right across the value column.
        btv = mh.MenZaiSeino(0, 0)
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 15
        btj = bqx - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)

        ' Numbers are right-aligned: the string is padded to 10 characters, and its measured width
        ' is subtracted from the column's right edge. The text therefore ends at PLeft + 48, 2
        ' inside the rule at 50. Every value column below ends 1 inside its rule instead: 75, 88,
        ' 101 and so on up to 179.
        btv = Format(mh.MenZaiSeino(0, 1), ml.kfa)
        btv = Space(10 - Len(btv)) & btv
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 48 - Math.Round(stangSize.Width, 0)
        btj = bqx - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)

        '見込み
        For dan = 0 To 4
            ' btf(dan + 1) decides which of block 0's sub-rows get the ml.lmc mark in the 0 to 7
            ' column. Block k reads btf(5k + 1) to btf(5k + 5), so the seven blocks together read
            ' indices 1 to 35, and only a value of exactly 1 draws the mark.
            If btf(dan + 1) = 1 Then
                btv = ml.lmc
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 4 - Math.Round(stangSize.Width / 2, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            End If
        Next dan
        ' Every block draws the same five sub-row labels, left-aligned at 51 just inside the rule
        ' at 50. The If chain has a branch for each dan from 0 to 4, so btv is always set here.
        For dan = 0 To 4
            If dan = 0 Then
                btv = ml.kyv
            ElseIf dan = 1 Then
                btv = ml.Ξδ
            ElseIf dan = 2 Then
                btv = ml.Ξε
            ElseIf dan = 3 Then
                btv = ml.qqw
            ElseIf dan = 4 Then
                btv = ml.Ξζ
            End If
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 51
            btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        Next dan
        For dan = 0 To 4
            If dan = 0 Then
                ' Column 75 shows JUNTAITakasa(3) to (6), each divided by 10, for sub-rows 0 to 3,
                ' and the fixed string ml.kfb on sub-row 4. Every height column below uses the
                ' same division by 10 before formatting with ml.Ξη; a stored 900, for example, is
                ' formatted from 90.
                btv = Format(mh.JUNTAITakasa(3) / 10, ml.Ξη)
            ElseIf dan = 1 Then
                btv = Format(mh.JUNTAITakasa(4) / 10, ml.Ξη)
            ElseIf dan = 2 Then
                btv = Format(mh.JUNTAITakasa(5) / 10, ml.Ξη)
            ElseIf dan = 3 Then
                btv = Format(mh.JUNTAITakasa(6) / 10, ml.Ξη)
            ElseIf dan = 4 Then
                btv = ml.kfb
            End If
            btv = Space(10 - Len(btv)) & btv
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 75 - Math.Round(stangSize.Width, 0)
            btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        Next dan
        ' Columns 88 and 101 both show the same UtinoriTakasa value: index 0 when Kaidate is 0,
        ' index 1 when it is 1. The string is measured once and drawn twice. For any other
        ' Kaidate, btv still holds the padded ml.kfb from the previous loop, and that is drawn.
        For dan = 0 To 4
            If mh.Kaidate = 0 Then
                btv = Format(mh.UtinoriTakasa(0) / 10, ml.Ξη)
            End If
            If mh.Kaidate = 1 Then
                btv = Format(mh.UtinoriTakasa(1) / 10, ml.Ξη)
            End If
            btv = Space(10 - Len(btv)) & btv
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 88 - Math.Round(stangSize.Width, 0)
            btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)

            bti = mh.PLeft + 101 - Math.Round(stangSize.Width, 0)
            btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        Next dan
        For dan = 0 To 4
            ' Column 114 is the chosen UtinoriTakasa minus the sub-row's JUNTAITakasa, divided by
            ' 10; sub-row 4 subtracts nothing. With UtinoriTakasa(0) = 2800 and JUNTAITakasa(3) =
            ' 900, sub-row 0 formats 190.
            If mh.Kaidate = 0 Then
                If dan = 0 Then
                    btv = Format((mh.UtinoriTakasa(0) - mh.JUNTAITakasa(3)) / 10, ml.Ξη)
                End If
                If dan = 1 Then
                    btv = Format((mh.UtinoriTakasa(0) - mh.JUNTAITakasa(4)) / 10, ml.Ξη)
                End If
                If dan = 2 Then
                    btv = Format((mh.UtinoriTakasa(0) - mh.JUNTAITakasa(5)) / 10, ml.Ξη)
                End If
                If dan = 3 Then
                    btv = Format((mh.UtinoriTakasa(0) - mh.JUNTAITakasa(6)) / 10, ml.Ξη)
                End If
                If dan = 4 Then
                    btv = Format((mh.UtinoriTakasa(0)) / 10, ml.Ξη)
                End If
            End If
            If mh.Kaidate = 1 Then
                If dan = 0 Then
                    btv = Format((mh.UtinoriTakasa(1) - mh.JUNTAITakasa(3)) / 10, ml.Ξη)
                End If
                If dan = 1 Then
                    btv = Format((mh.UtinoriTakasa(1) - mh.JUNTAITakasa(4)) / 10, ml.Ξη)
                End If
                If dan = 2 Then
                    btv = Format((mh.UtinoriTakasa(1) - mh.JUNTAITakasa(5)) / 10, ml.Ξη)
                End If
                If dan = 3 Then
                    btv = Format((mh.UtinoriTakasa(1) - mh.JUNTAITakasa(6)) / 10, ml.Ξη)
                End If
                If dan = 4 Then
                    btv = Format((mh.UtinoriTakasa(1)) / 10, ml.Ξη)
                End If
            End If
            btv = Space(10 - Len(btv)) & btv
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 114 - Math.Round(stangSize.Width, 0)
            btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        Next dan
        ' Column 127 scales block 0's value by 0.6 and by the ratio of that difference to the full
        ' height, then keeps two decimals with Fix(x * 100) / 100. Example: 2800, 900 and a value
        ' of 3.7 give 0.6 × 1900 × 3.7 / 2800 = 1.50642; times 100 is 150.64, Fix gives 150, and
        ' 1.5 is formatted. Fix cuts toward zero, so a negative result such as −1.506 becomes
        ' −1.5.
        For dan = 0 To 4
            If mh.Kaidate = 0 Then
                If dan = 0 Then
                    btv = Format(Fix((0.6 * (mh.UtinoriTakasa(0) - mh.JUNTAITakasa(3)) * mh.MenZaiSeino(0, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                End If
                If dan = 1 Then
                    btv = Format(Fix((0.6 * (mh.UtinoriTakasa(0) - mh.JUNTAITakasa(4)) * mh.MenZaiSeino(0, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                End If
                If dan = 2 Then
                    btv = Format(Fix((0.6 * (mh.UtinoriTakasa(0) - mh.JUNTAITakasa(5)) * mh.MenZaiSeino(0, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                End If
                If dan = 3 Then
                    btv = Format(Fix((0.6 * (mh.UtinoriTakasa(0) - mh.JUNTAITakasa(6)) * mh.MenZaiSeino(0, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                End If
                If dan = 4 Then
                    ' Sub-row 4 prints block 0's value as it is, neither scaled by 0.6 nor cut by
                    ' Fix.
                    btv = Format(mh.MenZaiSeino(0, 1), ml.kfa)
                End If
            End If
            If mh.Kaidate = 1 Then
                If dan = 0 Then
                    btv = Format(Fix((0.6 * (mh.UtinoriTakasa(1) - mh.JUNTAITakasa(3)) * mh.MenZaiSeino(0, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                End If
                If dan = 1 Then
                    btv = Format(Fix((0.6 * (mh.UtinoriTakasa(1) - mh.JUNTAITakasa(4)) * mh.MenZaiSeino(0, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                End If
                If dan = 2 Then
                    btv = Format(Fix((0.6 * (mh.UtinoriTakasa(1) - mh.JUNTAITakasa(5)) * mh.MenZaiSeino(0, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                End If
                If dan = 3 Then
                    btv = Format(Fix((0.6 * (mh.UtinoriTakasa(1) - mh.JUNTAITakasa(6)) * mh.MenZaiSeino(0, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                End If
                If dan = 4 Then
                    btv = Format(mh.MenZaiSeino(0, 1), ml.kfa)
                End If
            End If
            btv = Space(10 - Len(btv)) & btv
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 127 - Math.Round(stangSize.Width, 0)
            btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)

            ' Block 0's quantities can seed the totals. When the first character of MenZaiSeino(5,
            ' 0) matches ml.Γ, the drawn text is assigned to btd(1, dan). Val skips the leading
            ' padding spaces, so the total holds the truncated, displayed figure rather than the
            ' unrounded product.
            If Strings.Left(mh.MenZaiSeino(5, 0), 1) = ml.Γ Then
                btd(1, dan) = Val(btv)
            End If
            ' The two tests are independent, so one block can feed btd, bte, both or neither,
            ' depending on the first characters of MenZaiSeino(5, 0) and MenZaiSeino(6, 0).
            If Strings.Left(mh.MenZaiSeino(6, 0), 1) = ml.Γ Then
                bte(1, dan) = Val(btv)
            End If

        Next dan

        ' The Kaidate = 0 branch is empty, so the second group's columns, 140 to 179, are filled
        ' for any Kaidate other than 0.
        If mh.Kaidate = 0 Then
        Else
            '軒高
            For dan = 0 To 4
                ' Columns 140 and 153 both show UtinoriTakasa(2) divided by 10, measured once and
                ' drawn twice, just as columns 88 and 101 do for the first group.
                btv = Format(mh.UtinoriTakasa(2) / 10, ml.Ξη)
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 140 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                bti = mh.PLeft + 153 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan

            '部材寸法
            For dan = 0 To 4
                ' Column 166 is UtinoriTakasa(2) minus the sub-row's JUNTAITakasa, divided by 10.
                ' With 2600 and JUNTAITakasa(4) = 1200, sub-row 1 formats 140.
                If dan = 0 Then
                    btv = Format((mh.UtinoriTakasa(2) - mh.JUNTAITakasa(3)) / 10, ml.Ξη)
                End If
                If dan = 1 Then
                    btv = Format((mh.UtinoriTakasa(2) - mh.JUNTAITakasa(4)) / 10, ml.Ξη)
                End If
                If dan = 2 Then
                    btv = Format((mh.UtinoriTakasa(2) - mh.JUNTAITakasa(5)) / 10, ml.Ξη)
                End If
                If dan = 3 Then
                    btv = Format((mh.UtinoriTakasa(2) - mh.JUNTAITakasa(6)) / 10, ml.Ξη)
                End If
                If dan = 4 Then
                    btv = Format(mh.UtinoriTakasa(2) / 10, ml.Ξη)
                End If
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 166 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan

            '数量
            For dan = 0 To 4
                ' This uses the same formula as column 127, but with UtinoriTakasa(2). With 2600,
                ' JUNTAITakasa(3) = 900 and a value of 3.7: 0.6 × 1700 × 3.7 / 2600 = 1.45153;
                ' times 100 is 145.15, and Fix leaves 1.45.
                If dan = 0 Then
                    btv = Format(Fix((0.6 * (mh.UtinoriTakasa(2) - mh.JUNTAITakasa(3)) * mh.MenZaiSeino(0, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                End If
                If dan = 1 Then
                    btv = Format(Fix((0.6 * (mh.UtinoriTakasa(2) - mh.JUNTAITakasa(4)) * mh.MenZaiSeino(0, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                End If
                If dan = 2 Then
                    btv = Format(Fix((0.6 * (mh.UtinoriTakasa(2) - mh.JUNTAITakasa(5)) * mh.MenZaiSeino(0, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                End If
                If dan = 3 Then
                    btv = Format(Fix((0.6 * (mh.UtinoriTakasa(2) - mh.JUNTAITakasa(6)) * mh.MenZaiSeino(0, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                End If
                If dan = 4 Then
                    btv = Format(mh.MenZaiSeino(0, 1), ml.kfa)
                End If

                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 179 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)

                ' Second-group quantities go to index 2 of btd and bte, under the same
                ' first-character tests as the first group's index 1.
                If Strings.Left(mh.MenZaiSeino(5, 0), 1) = ml.Γ Then
                    btd(2, dan) = Val(btv)
                End If
                If Strings.Left(mh.MenZaiSeino(6, 0), 1) = ml.Γ Then
                    bte(2, dan) = Val(btv)
                End If
            Next dan

        End If

        ' The last sub-row sits at bqx + 12, and 3 more puts the block's bottom rule 3 below it.
        ' With the 3 stepped at the start, each block is 18 tall. After the header rule at PTop +
        ' 34, block 0's sub-rows sit at 37 to 49 and its rule at PTop + 52.
        bqx = bqx + 12 + 3
        aa.DrawLine(btt, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        bqx = bqx + 3
        ' Block 1 is also drawn unconditionally and repeats block 0's layout. It differs in its
        ' quantity columns, which leave out the 0.6 factor and truncate sub-row 4 as well, and in
        ' the character ml.Α that decides whether its quantities go into the totals.
        btv = ml.liw
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 11 - Math.Round(stangSize.Width / 2, 0)
        btj = bqx - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)

        btv = mh.MenZaiSeino(1, 0)
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 15
        btj = bqx - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)

        btv = Format(mh.MenZaiSeino(1, 1), ml.kfa)
        btv = Space(10 - Len(btv)) & btv
        stangSize = aa.MeasureString(btv, btg, 3000, btk)
        '左のX座標を設定
        bti = mh.PLeft + 48 - Math.Round(stangSize.Width, 0)
        btj = bqx - Math.Round(stangSize.Height / 2, 0)
        aa.DrawString(btv, btg, Brushes.Black, bti, btj)

        For dan = 0 To 4
            ' Block 1 reads mark flags btf(6) to btf(10) for its five sub-rows.
            If btf(dan + 6) = 1 Then
                btv = ml.lmc
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 4 - Math.Round(stangSize.Width / 2, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            End If
        Next dan
        For dan = 0 To 4
            If dan = 0 Then
                btv = ml.kyv
            ElseIf dan = 1 Then
                btv = ml.Ξδ
            ElseIf dan = 2 Then
                btv = ml.Ξε
            ElseIf dan = 3 Then
                btv = ml.qqw
            ElseIf dan = 4 Then
                btv = ml.Ξζ
            End If
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 51
            btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        Next dan
        For dan = 0 To 4
            If dan = 0 Then
                btv = Format(mh.JUNTAITakasa(3) / 10, ml.Ξη)
            ElseIf dan = 1 Then
                btv = Format(mh.JUNTAITakasa(4) / 10, ml.Ξη)
            ElseIf dan = 2 Then
                btv = Format(mh.JUNTAITakasa(5) / 10, ml.Ξη)
            ElseIf dan = 3 Then
                btv = Format(mh.JUNTAITakasa(6) / 10, ml.Ξη)
            ElseIf dan = 4 Then
                btv = ml.kfb
            End If
            btv = Space(10 - Len(btv)) & btv
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 75 - Math.Round(stangSize.Width, 0)
            btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        Next dan
        ' Columns 88 and 101 repeat block 0's rule: the same UtinoriTakasa value, chosen by
        ' Kaidate, is drawn in both.
        For dan = 0 To 4
            If mh.Kaidate = 0 Then
                btv = Format(mh.UtinoriTakasa(0) / 10, ml.Ξη)
            End If
            If mh.Kaidate = 1 Then
                btv = Format(mh.UtinoriTakasa(1) / 10, ml.Ξη)
            End If
            btv = Space(10 - Len(btv)) & btv
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 88 - Math.Round(stangSize.Width, 0)
            btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            bti = mh.PLeft + 101 - Math.Round(stangSize.Width, 0)
            btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        Next dan
        For dan = 0 To 4
            If mh.Kaidate = 0 Then
                If dan = 0 Then
                    btv = Format((mh.UtinoriTakasa(0) - mh.JUNTAITakasa(3)) / 10, ml.Ξη)
                End If
                If dan = 1 Then
                    btv = Format((mh.UtinoriTakasa(0) - mh.JUNTAITakasa(4)) / 10, ml.Ξη)
                End If
                If dan = 2 Then
                    btv = Format((mh.UtinoriTakasa(0) - mh.JUNTAITakasa(5)) / 10, ml.Ξη)
                End If
                If dan = 3 Then
                    btv = Format((mh.UtinoriTakasa(0) - mh.JUNTAITakasa(6)) / 10, ml.Ξη)
                End If
                If dan = 4 Then
                    btv = Format((mh.UtinoriTakasa(0)) / 10, ml.Ξη)
                End If
            End If
            If mh.Kaidate = 1 Then
                If dan = 0 Then
                    btv = Format((mh.UtinoriTakasa(1) - mh.JUNTAITakasa(3)) / 10, ml.Ξη)
                End If
                If dan = 1 Then
                    btv = Format((mh.UtinoriTakasa(1) - mh.JUNTAITakasa(4)) / 10, ml.Ξη)
                End If
                If dan = 2 Then
                    btv = Format((mh.UtinoriTakasa(1) - mh.JUNTAITakasa(5)) / 10, ml.Ξη)
                End If
                If dan = 3 Then
                    btv = Format((mh.UtinoriTakasa(1) - mh.JUNTAITakasa(6)) / 10, ml.Ξη)
                End If
                If dan = 4 Then
                    btv = Format((mh.UtinoriTakasa(1)) / 10, ml.Ξη)
                End If
            End If
            btv = Space(10 - Len(btv)) & btv
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 114 - Math.Round(stangSize.Width, 0)
            btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)
        Next dan
        ' Here there is no 0.6 factor. Example: 2800, 900 and a value of 2.5 give 1900 × 2.5 /
        ' 2800 = 1.69642; times 100 is 169.64, and Fix leaves 1.69. Cutting two decimals this way
        ' always rounds toward zero, never up.
        For dan = 0 To 4
            If mh.Kaidate = 0 Then
                If dan = 0 Then
                    btv = Format(Fix(((mh.UtinoriTakasa(0) - mh.JUNTAITakasa(3)) * mh.MenZaiSeino(1, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                End If
                If dan = 1 Then
                    btv = Format(Fix(((mh.UtinoriTakasa(0) - mh.JUNTAITakasa(4)) * mh.MenZaiSeino(1, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                End If
                If dan = 2 Then
                    btv = Format(Fix(((mh.UtinoriTakasa(0) - mh.JUNTAITakasa(5)) * mh.MenZaiSeino(1, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                End If
                If dan = 3 Then
                    btv = Format(Fix(((mh.UtinoriTakasa(0) - mh.JUNTAITakasa(6)) * mh.MenZaiSeino(1, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                End If
                If dan = 4 Then
                    ' Unlike block 0, sub-row 4 is also cut to two decimals: a value of 2.567
                    ' prints from 2.56.
                    btv = Format(Fix(mh.MenZaiSeino(1, 1) * 100) / 100, ml.kfa)
                End If
            End If
            If mh.Kaidate = 1 Then
                If dan = 0 Then
                    btv = Format(Fix(((mh.UtinoriTakasa(1) - mh.JUNTAITakasa(3)) * mh.MenZaiSeino(1, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                End If
                If dan = 1 Then
                    btv = Format(Fix(((mh.UtinoriTakasa(1) - mh.JUNTAITakasa(4)) * mh.MenZaiSeino(1, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                End If
                If dan = 2 Then
                    btv = Format(Fix(((mh.UtinoriTakasa(1) - mh.JUNTAITakasa(5)) * mh.MenZaiSeino(1, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                End If
                If dan = 3 Then
                    btv = Format(Fix(((mh.UtinoriTakasa(1) - mh.JUNTAITakasa(6)) * mh.MenZaiSeino(1, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                End If
                If dan = 4 Then
                    btv = Format(Fix(mh.MenZaiSeino(1, 1) * 100) / 100, ml.kfa)
                End If
            End If
            btv = Space(10 - Len(btv)) & btv
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 127 - Math.Round(stangSize.Width, 0)
            btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)

            ' Block 1 also assigns rather than adds. If both its test and block 0's pass for the
            ' same string, block 1's figure replaces block 0's, so the first character picks a
            ' single seed block.
            If Strings.Left(mh.MenZaiSeino(5, 0), 1) = ml.Α Then
                btd(1, dan) = Val(btv)
            End If
            If Strings.Left(mh.MenZaiSeino(6, 0), 1) = ml.Α Then
                bte(1, dan) = Val(btv)
            End If
        Next dan

        ' Block 1's second group repeats block 0's columns 140 to 166, with only the quantity
        ' formula changed.
        If mh.Kaidate = 0 Then
        Else
            '軒高
            For dan = 0 To 4
                btv = Format(mh.UtinoriTakasa(2) / 10, ml.Ξη)
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 140 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                bti = mh.PLeft + 153 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan

            '部材寸法
            For dan = 0 To 4
                If dan = 0 Then
                    btv = Format((mh.UtinoriTakasa(2) - mh.JUNTAITakasa(3)) / 10, ml.Ξη)
                End If
                If dan = 1 Then
                    btv = Format((mh.UtinoriTakasa(2) - mh.JUNTAITakasa(4)) / 10, ml.Ξη)
                End If
                If dan = 2 Then
                    btv = Format((mh.UtinoriTakasa(2) - mh.JUNTAITakasa(5)) / 10, ml.Ξη)
                End If
                If dan = 3 Then
                    btv = Format((mh.UtinoriTakasa(2) - mh.JUNTAITakasa(6)) / 10, ml.Ξη)
                End If
                If dan = 4 Then
                    btv = Format(mh.UtinoriTakasa(2) / 10, ml.Ξη)
                End If
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 166 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan

            '数量
            For dan = 0 To 4
                If dan = 0 Then
                    btv = Format(Fix(((mh.UtinoriTakasa(2) - mh.JUNTAITakasa(3)) * mh.MenZaiSeino(1, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                End If
                If dan = 1 Then
                    btv = Format(Fix(((mh.UtinoriTakasa(2) - mh.JUNTAITakasa(4)) * mh.MenZaiSeino(1, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                End If
                If dan = 2 Then
                    btv = Format(Fix(((mh.UtinoriTakasa(2) - mh.JUNTAITakasa(5)) * mh.MenZaiSeino(1, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                End If
                If dan = 3 Then
                    btv = Format(Fix(((mh.UtinoriTakasa(2) - mh.JUNTAITakasa(6)) * mh.MenZaiSeino(1, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                End If
                If dan = 4 Then
                    btv = Format(Fix(mh.MenZaiSeino(1, 1) * 100) / 100, ml.kfa)
                End If

                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 179 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)

                ' Block 1's second-group quantities are assigned to index 2 under the same
                ' first-character tests.
                If Strings.Left(mh.MenZaiSeino(5, 0), 1) = ml.Α Then
                    btd(2, dan) = Val(btv)
                End If
                If Strings.Left(mh.MenZaiSeino(6, 0), 1) = ml.Α Then
                    bte(2, dan) = Val(btv)
                End If
            Next dan
        End If
        bqx = bqx + 12 + 3
        aa.DrawLine(btt, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        ' Block 2 is skipped only when its name is empty and its value is 0 together; a name with
        ' a zero value still draws. When it is skipped, neither bqx nor any total changes, so the
        ' blocks below move up by 18.
        If mh.MenZaiSeino(2, 0) = "" And mh.MenZaiSeino(2, 1) = 0 Then
        Else
            bqx = bqx + 3
            btv = ml.liu
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 11 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)

            btv = mh.MenZaiSeino(2, 0)
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 15
            btj = bqx - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)

            btv = Format(mh.MenZaiSeino(2, 1), ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 48 - Math.Round(stangSize.Width, 0)
            btj = bqx - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)

            For dan = 0 To 4
                ' Block 2 reads mark flags btf(11) to btf(15).
                If btf(dan + 11) = 1 Then
                    btv = ml.lmc
                    stangSize = aa.MeasureString(btv, btg, 3000, btk)
                    '左のX座標を設定
                    bti = mh.PLeft + 4 - Math.Round(stangSize.Width / 2, 0)
                    btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                    aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                End If
            Next dan
            For dan = 0 To 4
                If dan = 0 Then
                    btv = ml.kyv
                ElseIf dan = 1 Then
                    btv = ml.Ξδ
                ElseIf dan = 2 Then
                    btv = ml.Ξε
                ElseIf dan = 3 Then
                    btv = ml.qqw
                ElseIf dan = 4 Then
                    btv = ml.Ξζ
                End If
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 51
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan
            For dan = 0 To 4
                If dan = 0 Then
                    btv = Format(mh.JUNTAITakasa(3) / 10, ml.Ξη)
                ElseIf dan = 1 Then
                    btv = Format(mh.JUNTAITakasa(4) / 10, ml.Ξη)
                ElseIf dan = 2 Then
                    btv = Format(mh.JUNTAITakasa(5) / 10, ml.Ξη)
                ElseIf dan = 3 Then
                    btv = Format(mh.JUNTAITakasa(6) / 10, ml.Ξη)
                ElseIf dan = 4 Then
                    btv = ml.kfb
                End If
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 75 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan
            ' From block 2 on, column 88 shows the block's own base height, JUNTAITakasa(0) or (1)
            ' by Kaidate, instead of UtinoriTakasa. UtinoriTakasa moves to column 101 alone, so
            ' each column gets its own loop and measurement.
            For dan = 0 To 4
                If mh.Kaidate = 0 Then
                    btv = Format(mh.JUNTAITakasa(0) / 10, ml.Ξη)
                End If
                If mh.Kaidate = 1 Then
                    btv = Format(mh.JUNTAITakasa(1) / 10, ml.Ξη)
                End If
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 88 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan
            For dan = 0 To 4
                If mh.Kaidate = 0 Then
                    btv = Format(mh.UtinoriTakasa(0) / 10, ml.Ξη)
                End If
                If mh.Kaidate = 1 Then
                    btv = Format(mh.UtinoriTakasa(1) / 10, ml.Ξη)
                End If
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 101 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan
            ' Column 114 now measures down from JUNTAITakasa(0) or (1) instead of UtinoriTakasa.
            ' With 2400 and JUNTAITakasa(3) = 900, sub-row 0 formats 150, and sub-row 4 shows the
            ' base height itself.
            For dan = 0 To 4
                If mh.Kaidate = 0 Then
                    If dan = 0 Then
                        btv = Format((mh.JUNTAITakasa(0) - mh.JUNTAITakasa(3)) / 10, ml.Ξη)
                    End If
                    If dan = 1 Then
                        btv = Format((mh.JUNTAITakasa(0) - mh.JUNTAITakasa(4)) / 10, ml.Ξη)
                    End If
                    If dan = 2 Then
                        btv = Format((mh.JUNTAITakasa(0) - mh.JUNTAITakasa(5)) / 10, ml.Ξη)
                    End If
                    If dan = 3 Then
                        btv = Format((mh.JUNTAITakasa(0) - mh.JUNTAITakasa(6)) / 10, ml.Ξη)
                    End If
                    If dan = 4 Then
                        btv = Format((mh.JUNTAITakasa(0)) / 10, ml.Ξη)
                    End If
                End If
                If mh.Kaidate = 1 Then
                    If dan = 0 Then
                        btv = Format((mh.JUNTAITakasa(1) - mh.JUNTAITakasa(3)) / 10, ml.Ξη)
                    End If
                    If dan = 1 Then
                        btv = Format((mh.JUNTAITakasa(1) - mh.JUNTAITakasa(4)) / 10, ml.Ξη)
                    End If
                    If dan = 2 Then
                        btv = Format((mh.JUNTAITakasa(1) - mh.JUNTAITakasa(5)) / 10, ml.Ξη)
                    End If
                    If dan = 3 Then
                        btv = Format((mh.JUNTAITakasa(1) - mh.JUNTAITakasa(6)) / 10, ml.Ξη)
                    End If
                    If dan = 4 Then
                        btv = Format((mh.JUNTAITakasa(1)) / 10, ml.Ξη)
                    End If
                End If
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 114 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan
            ' The numerator uses the JUNTAITakasa difference, but the divisor is still
            ' UtinoriTakasa. Example: 2400, 900, a value of 3 and UtinoriTakasa(0) = 2800 give 0.6
            ' × 1500 × 3 / 2800 = 0.96428, so 0.96 is shown. Sub-row 4 gives 0.6 × 2400 × 3 / 2800
            ' = 1.54285, so 1.54.
            For dan = 0 To 4
                If mh.Kaidate = 0 Then
                    If dan = 0 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(0) - mh.JUNTAITakasa(3)) * mh.MenZaiSeino(2, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 1 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(0) - mh.JUNTAITakasa(4)) * mh.MenZaiSeino(2, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 2 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(0) - mh.JUNTAITakasa(5)) * mh.MenZaiSeino(2, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 3 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(0) - mh.JUNTAITakasa(6)) * mh.MenZaiSeino(2, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 4 Then
                        btv = Format(Fix((0.6 * mh.JUNTAITakasa(0) * mh.MenZaiSeino(2, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                    End If
                End If
                If mh.Kaidate = 1 Then
                    If dan = 0 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(1) - mh.JUNTAITakasa(3)) * mh.MenZaiSeino(2, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 1 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(1) - mh.JUNTAITakasa(4)) * mh.MenZaiSeino(2, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 2 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(1) - mh.JUNTAITakasa(5)) * mh.MenZaiSeino(2, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 3 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(1) - mh.JUNTAITakasa(6)) * mh.MenZaiSeino(2, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 4 Then
                        btv = Format(Fix((0.6 * mh.JUNTAITakasa(1) * mh.MenZaiSeino(2, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                    End If
                End If

                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 127 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                ' Unlike blocks 0 and 1, blocks 2 to 4 add into the totals, and they test the last
                ' character (Strings.Right) against ml.Λ. One string can therefore seed the total
                ' by its first character and add block 2 by its last: a seed of 1.5 plus 0.96
                ' leaves btd(1, 0) at 2.46. A one-character string is compared by both tests.
                If Strings.Right(mh.MenZaiSeino(5, 0), 1) = ml.Λ Then
                    btd(1, dan) = btd(1, dan) + Val(btv)
                End If
                If Strings.Right(mh.MenZaiSeino(6, 0), 1) = ml.Λ Then
                    bte(1, dan) = bte(1, dan) + Val(btv)
                End If

            Next dan
            ' Block 2's second group splits columns 140 and 153 into JUNTAITakasa(2) and
            ' UtinoriTakasa(2), matching the split made in the first group.
            If mh.Kaidate = 0 Then
            Else
                '軒高
                For dan = 0 To 4
                    btv = Format(mh.JUNTAITakasa(2) / 10, ml.Ξη)
                    btv = Space(10 - Len(btv)) & btv
                    stangSize = aa.MeasureString(btv, btg, 3000, btk)
                    '左のX座標を設定
                    bti = mh.PLeft + 140 - Math.Round(stangSize.Width, 0)
                    btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                    aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                Next dan
                For dan = 0 To 4
                    btv = Format(mh.UtinoriTakasa(2) / 10, ml.Ξη)
                    btv = Space(10 - Len(btv)) & btv
                    stangSize = aa.MeasureString(btv, btg, 3000, btk)
                    '左のX座標を設定
                    bti = mh.PLeft + 153 - Math.Round(stangSize.Width, 0)
                    btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                    aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                Next dan

                '部材寸法
                For dan = 0 To 4
                    ' Column 166 is JUNTAITakasa(2) minus the sub-row's height, divided by 10;
                    ' sub-row 4 shows JUNTAITakasa(2) itself.
                    If dan = 0 Then
                        btv = Format((mh.JUNTAITakasa(2) - mh.JUNTAITakasa(3)) / 10, ml.Ξη)
                    End If
                    If dan = 1 Then
                        btv = Format((mh.JUNTAITakasa(2) - mh.JUNTAITakasa(4)) / 10, ml.Ξη)
                    End If
                    If dan = 2 Then
                        btv = Format((mh.JUNTAITakasa(2) - mh.JUNTAITakasa(5)) / 10, ml.Ξη)
                    End If
                    If dan = 3 Then
                        btv = Format((mh.JUNTAITakasa(2) - mh.JUNTAITakasa(6)) / 10, ml.Ξη)
                    End If
                    If dan = 4 Then
                        btv = Format(mh.JUNTAITakasa(2) / 10, ml.Ξη)
                    End If
                    btv = Space(10 - Len(btv)) & btv
                    stangSize = aa.MeasureString(btv, btg, 3000, btk)
                    '左のX座標を設定
                    bti = mh.PLeft + 166 - Math.Round(stangSize.Width, 0)
                    btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                    aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                Next dan

                '数量
                For dan = 0 To 4
                    ' Example: JUNTAITakasa(2) = 2200, JUNTAITakasa(3) = 900, a value of 3 and
                    ' UtinoriTakasa(2) = 2700 give 0.6 × 1300 × 3 / 2700 = 0.86666; times 100 is
                    ' 86.67, and Fix leaves 0.86.
                    If dan = 0 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(2) - mh.JUNTAITakasa(3)) * mh.MenZaiSeino(2, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 1 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(2) - mh.JUNTAITakasa(4)) * mh.MenZaiSeino(2, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 2 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(2) - mh.JUNTAITakasa(5)) * mh.MenZaiSeino(2, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 3 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(2) - mh.JUNTAITakasa(6)) * mh.MenZaiSeino(2, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 4 Then
                        btv = Format(Fix((0.6 * mh.JUNTAITakasa(2) * mh.MenZaiSeino(2, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                    End If
                    btv = Space(10 - Len(btv)) & btv
                    stangSize = aa.MeasureString(btv, btg, 3000, btk)
                    '左のX座標を設定
                    bti = mh.PLeft + 179 - Math.Round(stangSize.Width, 0)
                    btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                    aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                    ' Block 2 adds its second-group quantities to index 2 when the last character
                    ' matches ml.Λ.
                    If Strings.Right(mh.MenZaiSeino(5, 0), 1) = ml.Λ Then
                        btd(2, dan) = btd(2, dan) + Val(btv)
                    End If
                    If Strings.Right(mh.MenZaiSeino(6, 0), 1) = ml.Λ Then
                        bte(2, dan) = bte(2, dan) + Val(btv)
                    End If
                Next dan
            End If
            bqx = bqx + 12 + 3
            aa.DrawLine(btt, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        End If

        ' Block 3 repeats block 2 exactly, but reads MenZaiSeino(3, *) and flags btf(16) to
        ' btf(20), and it adds to the totals when the last character matches ml.Ι.
        If mh.MenZaiSeino(3, 0) = "" And mh.MenZaiSeino(3, 1) = 0 Then
        Else
            bqx = bqx + 3
            btv = ml.lis
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 11 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)

            btv = mh.MenZaiSeino(3, 0)
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 15
            btj = bqx - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)

            btv = Format(mh.MenZaiSeino(3, 1), ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 48 - Math.Round(stangSize.Width, 0)
            btj = bqx - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)

            For dan = 0 To 4
                If btf(dan + 16) = 1 Then
                    btv = ml.lmc
                    stangSize = aa.MeasureString(btv, btg, 3000, btk)
                    '左のX座標を設定
                    bti = mh.PLeft + 4 - Math.Round(stangSize.Width / 2, 0)
                    btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                    aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                End If
            Next dan
            For dan = 0 To 4
                If dan = 0 Then
                    btv = ml.kyv
                ElseIf dan = 1 Then
                    btv = ml.Ξδ
                ElseIf dan = 2 Then
                    btv = ml.Ξε
                ElseIf dan = 3 Then
                    btv = ml.qqw
                ElseIf dan = 4 Then
                    btv = ml.Ξζ
                End If
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 51
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan
            For dan = 0 To 4
                If dan = 0 Then
                    btv = Format(mh.JUNTAITakasa(3) / 10, ml.Ξη)
                ElseIf dan = 1 Then
                    btv = Format(mh.JUNTAITakasa(4) / 10, ml.Ξη)
                ElseIf dan = 2 Then
                    btv = Format(mh.JUNTAITakasa(5) / 10, ml.Ξη)
                ElseIf dan = 3 Then
                    btv = Format(mh.JUNTAITakasa(6) / 10, ml.Ξη)
                ElseIf dan = 4 Then
                    btv = ml.kfb
                End If
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 75 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan
            For dan = 0 To 4
                If mh.Kaidate = 0 Then
                    btv = Format(mh.JUNTAITakasa(0) / 10, ml.Ξη)
                End If
                If mh.Kaidate = 1 Then
                    btv = Format(mh.JUNTAITakasa(1) / 10, ml.Ξη)
                End If
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 88 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan
            For dan = 0 To 4
                If mh.Kaidate = 0 Then
                    btv = Format(mh.UtinoriTakasa(0) / 10, ml.Ξη)
                End If
                If mh.Kaidate = 1 Then
                    btv = Format(mh.UtinoriTakasa(1) / 10, ml.Ξη)
                End If
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 101 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan
            For dan = 0 To 4
                If mh.Kaidate = 0 Then
                    If dan = 0 Then
                        btv = Format((mh.JUNTAITakasa(0) - mh.JUNTAITakasa(3)) / 10, ml.Ξη)
                    End If
                    If dan = 1 Then
                        btv = Format((mh.JUNTAITakasa(0) - mh.JUNTAITakasa(4)) / 10, ml.Ξη)
                    End If
                    If dan = 2 Then
                        btv = Format((mh.JUNTAITakasa(0) - mh.JUNTAITakasa(5)) / 10, ml.Ξη)
                    End If
                    If dan = 3 Then
                        btv = Format((mh.JUNTAITakasa(0) - mh.JUNTAITakasa(6)) / 10, ml.Ξη)
                    End If
                    If dan = 4 Then
                        btv = Format((mh.JUNTAITakasa(0)) / 10, ml.Ξη)
                    End If
                End If
                If mh.Kaidate = 1 Then
                    If dan = 0 Then
                        btv = Format((mh.JUNTAITakasa(1) - mh.JUNTAITakasa(3)) / 10, ml.Ξη)
                    End If
                    If dan = 1 Then
                        btv = Format((mh.JUNTAITakasa(1) - mh.JUNTAITakasa(4)) / 10, ml.Ξη)
                    End If
                    If dan = 2 Then
                        btv = Format((mh.JUNTAITakasa(1) - mh.JUNTAITakasa(5)) / 10, ml.Ξη)
                    End If
                    If dan = 3 Then
                        btv = Format((mh.JUNTAITakasa(1) - mh.JUNTAITakasa(6)) / 10, ml.Ξη)
                    End If
                    If dan = 4 Then
                        btv = Format((mh.JUNTAITakasa(1)) / 10, ml.Ξη)
                    End If
                End If
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 114 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan
            For dan = 0 To 4
                If mh.Kaidate = 0 Then
                    If dan = 0 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(0) - mh.JUNTAITakasa(3)) * mh.MenZaiSeino(3, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 1 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(0) - mh.JUNTAITakasa(4)) * mh.MenZaiSeino(3, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 2 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(0) - mh.JUNTAITakasa(5)) * mh.MenZaiSeino(3, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 3 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(0) - mh.JUNTAITakasa(6)) * mh.MenZaiSeino(3, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 4 Then
                        btv = Format(Fix((0.6 * mh.JUNTAITakasa(0) * mh.MenZaiSeino(3, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                    End If
                End If
                If mh.Kaidate = 1 Then
                    If dan = 0 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(1) - mh.JUNTAITakasa(3)) * mh.MenZaiSeino(3, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 1 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(1) - mh.JUNTAITakasa(4)) * mh.MenZaiSeino(3, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 2 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(1) - mh.JUNTAITakasa(5)) * mh.MenZaiSeino(3, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 3 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(1) - mh.JUNTAITakasa(6)) * mh.MenZaiSeino(3, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 4 Then
                        btv = Format(Fix((0.6 * mh.JUNTAITakasa(1) * mh.MenZaiSeino(3, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                    End If
                End If
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 127 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                ' Block 3 adds into the same totals when the last character matches ml.Ι. Because
                ' ml.Λ, ml.Ι and ml.τ are each compared with the same last character, at most one
                ' of them can match unless two are equal.
                If Strings.Right(mh.MenZaiSeino(5, 0), 1) = ml.Ι Then
                    btd(1, dan) = btd(1, dan) + Val(btv)
                End If
                If Strings.Right(mh.MenZaiSeino(6, 0), 1) = ml.Ι Then
                    bte(1, dan) = bte(1, dan) + Val(btv)
                End If

            Next dan
            If mh.Kaidate = 0 Then
            Else
                '軒高
                For dan = 0 To 4
                    btv = Format(mh.JUNTAITakasa(2) / 10, ml.Ξη)
                    btv = Space(10 - Len(btv)) & btv
                    stangSize = aa.MeasureString(btv, btg, 3000, btk)
                    '左のX座標を設定
                    bti = mh.PLeft + 140 - Math.Round(stangSize.Width, 0)
                    btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                    aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                Next dan
                For dan = 0 To 4
                    btv = Format(mh.UtinoriTakasa(2) / 10, ml.Ξη)
                    btv = Space(10 - Len(btv)) & btv
                    stangSize = aa.MeasureString(btv, btg, 3000, btk)
                    '左のX座標を設定
                    bti = mh.PLeft + 153 - Math.Round(stangSize.Width, 0)
                    btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                    aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                Next dan

                '部材寸法
                For dan = 0 To 4
                    If dan = 0 Then
                        btv = Format((mh.JUNTAITakasa(2) - mh.JUNTAITakasa(3)) / 10, ml.Ξη)
                    End If
                    If dan = 1 Then
                        btv = Format((mh.JUNTAITakasa(2) - mh.JUNTAITakasa(4)) / 10, ml.Ξη)
                    End If
                    If dan = 2 Then
                        btv = Format((mh.JUNTAITakasa(2) - mh.JUNTAITakasa(5)) / 10, ml.Ξη)
                    End If
                    If dan = 3 Then
                        btv = Format((mh.JUNTAITakasa(2) - mh.JUNTAITakasa(6)) / 10, ml.Ξη)
                    End If
                    If dan = 4 Then
                        btv = Format(mh.JUNTAITakasa(2) / 10, ml.Ξη)
                    End If
                    btv = Space(10 - Len(btv)) & btv
                    stangSize = aa.MeasureString(btv, btg, 3000, btk)
                    '左のX座標を設定
                    bti = mh.PLeft + 166 - Math.Round(stangSize.Width, 0)
                    btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                    aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                Next dan

                '数量
                For dan = 0 To 4
                    If dan = 0 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(2) - mh.JUNTAITakasa(3)) * mh.MenZaiSeino(3, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 1 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(2) - mh.JUNTAITakasa(4)) * mh.MenZaiSeino(3, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 2 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(2) - mh.JUNTAITakasa(5)) * mh.MenZaiSeino(3, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 3 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(2) - mh.JUNTAITakasa(6)) * mh.MenZaiSeino(3, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 4 Then
                        btv = Format(Fix((0.6 * mh.JUNTAITakasa(2) * mh.MenZaiSeino(3, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                    End If

                    btv = Space(10 - Len(btv)) & btv
                    stangSize = aa.MeasureString(btv, btg, 3000, btk)
                    '左のX座標を設定
                    bti = mh.PLeft + 179 - Math.Round(stangSize.Width, 0)
                    btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                    aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                    If Strings.Right(mh.MenZaiSeino(5, 0), 1) = ml.Ι Then
                        btd(2, dan) = btd(2, dan) + Val(btv)
                    End If
                    If Strings.Right(mh.MenZaiSeino(6, 0), 1) = ml.Ι Then
                        bte(2, dan) = bte(2, dan) + Val(btv)
                    End If
                Next dan
            End If
            bqx = bqx + 12 + 3
            aa.DrawLine(btt, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        End If

        ' Block 4 repeats block 2 exactly, but reads MenZaiSeino(4, *) and flags btf(21) to
        ' btf(25), and it adds to the totals on ml.τ.
        If mh.MenZaiSeino(4, 0) = "" And mh.MenZaiSeino(4, 1) = 0 Then
        Else
            bqx = bqx + 3
            btv = ml.liq
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 11 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)

            btv = mh.MenZaiSeino(4, 0)
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 15
            btj = bqx - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)

            btv = Format(mh.MenZaiSeino(4, 1), ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 48 - Math.Round(stangSize.Width, 0)
            btj = bqx - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)

            For dan = 0 To 4
                If btf(dan + 21) = 1 Then
                    btv = ml.lmc
                    stangSize = aa.MeasureString(btv, btg, 3000, btk)
                    '左のX座標を設定
                    bti = mh.PLeft + 4 - Math.Round(stangSize.Width / 2, 0)
                    btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                    aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                End If
            Next dan
            For dan = 0 To 4
                If dan = 0 Then
                    btv = ml.kyv
                ElseIf dan = 1 Then
                    btv = ml.Ξδ
                ElseIf dan = 2 Then
                    btv = ml.Ξε
                ElseIf dan = 3 Then
                    btv = ml.qqw
                ElseIf dan = 4 Then
                    btv = ml.Ξζ
                End If
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 51
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan
            For dan = 0 To 4
                If dan = 0 Then
                    btv = Format(mh.JUNTAITakasa(3) / 10, ml.Ξη)
                ElseIf dan = 1 Then
                    btv = Format(mh.JUNTAITakasa(4) / 10, ml.Ξη)
                ElseIf dan = 2 Then
                    btv = Format(mh.JUNTAITakasa(5) / 10, ml.Ξη)
                ElseIf dan = 3 Then
                    btv = Format(mh.JUNTAITakasa(6) / 10, ml.Ξη)
                ElseIf dan = 4 Then
                    btv = ml.kfb
                End If
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 75 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan
            For dan = 0 To 4
                If mh.Kaidate = 0 Then
                    btv = Format(mh.JUNTAITakasa(0) / 10, ml.Ξη)
                End If
                If mh.Kaidate = 1 Then
                    btv = Format(mh.JUNTAITakasa(1) / 10, ml.Ξη)
                End If
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 88 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan
            For dan = 0 To 4
                If mh.Kaidate = 0 Then
                    btv = Format(mh.UtinoriTakasa(0) / 10, ml.Ξη)
                End If
                If mh.Kaidate = 1 Then
                    btv = Format(mh.UtinoriTakasa(1) / 10, ml.Ξη)
                End If
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 101 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan
            For dan = 0 To 4
                If mh.Kaidate = 0 Then
                    If dan = 0 Then
                        btv = Format((mh.JUNTAITakasa(0) - mh.JUNTAITakasa(3)) / 10, ml.Ξη)
                    End If
                    If dan = 1 Then
                        btv = Format((mh.JUNTAITakasa(0) - mh.JUNTAITakasa(4)) / 10, ml.Ξη)
                    End If
                    If dan = 2 Then
                        btv = Format((mh.JUNTAITakasa(0) - mh.JUNTAITakasa(5)) / 10, ml.Ξη)
                    End If
                    If dan = 3 Then
                        btv = Format((mh.JUNTAITakasa(0) - mh.JUNTAITakasa(6)) / 10, ml.Ξη)
                    End If
                    If dan = 4 Then
                        btv = Format((mh.JUNTAITakasa(0)) / 10, ml.Ξη)
                    End If
                End If
                If mh.Kaidate = 1 Then
                    If dan = 0 Then
                        btv = Format((mh.JUNTAITakasa(1) - mh.JUNTAITakasa(3)) / 10, ml.Ξη)
                    End If
                    If dan = 1 Then
                        btv = Format((mh.JUNTAITakasa(1) - mh.JUNTAITakasa(4)) / 10, ml.Ξη)
                    End If
                    If dan = 2 Then
                        btv = Format((mh.JUNTAITakasa(1) - mh.JUNTAITakasa(5)) / 10, ml.Ξη)
                    End If
                    If dan = 3 Then
                        btv = Format((mh.JUNTAITakasa(1) - mh.JUNTAITakasa(6)) / 10, ml.Ξη)
                    End If
                    If dan = 4 Then
                        btv = Format((mh.JUNTAITakasa(1)) / 10, ml.Ξη)
                    End If
                End If
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 114 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan
            For dan = 0 To 4
                If mh.Kaidate = 0 Then
                    If dan = 0 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(0) - mh.JUNTAITakasa(3)) * mh.MenZaiSeino(4, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 1 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(0) - mh.JUNTAITakasa(4)) * mh.MenZaiSeino(4, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 2 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(0) - mh.JUNTAITakasa(5)) * mh.MenZaiSeino(4, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 3 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(0) - mh.JUNTAITakasa(6)) * mh.MenZaiSeino(4, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 4 Then
                        btv = Format(Fix((0.6 * mh.JUNTAITakasa(0) * mh.MenZaiSeino(4, 1) / mh.UtinoriTakasa(0)) * 100) / 100, ml.kfa)
                    End If
                End If
                If mh.Kaidate = 1 Then
                    If dan = 0 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(1) - mh.JUNTAITakasa(3)) * mh.MenZaiSeino(4, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 1 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(1) - mh.JUNTAITakasa(4)) * mh.MenZaiSeino(4, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 2 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(1) - mh.JUNTAITakasa(5)) * mh.MenZaiSeino(4, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 3 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(1) - mh.JUNTAITakasa(6)) * mh.MenZaiSeino(4, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 4 Then
                        btv = Format(Fix((0.6 * mh.JUNTAITakasa(1) * mh.MenZaiSeino(4, 1) / mh.UtinoriTakasa(1)) * 100) / 100, ml.kfa)
                    End If
                End If
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 127 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                ' Block 4 is the last block that contributes to the totals; btd and bte are
                ' complete once this loop and its second-group counterpart finish.
                If Strings.Right(mh.MenZaiSeino(5, 0), 1) = ml.τ Then
                    btd(1, dan) = btd(1, dan) + Val(btv)
                End If
                If Strings.Right(mh.MenZaiSeino(6, 0), 1) = ml.τ Then
                    bte(1, dan) = bte(1, dan) + Val(btv)
                End If

            Next dan
            If mh.Kaidate = 0 Then
            Else
                '軒高
                For dan = 0 To 4
                    btv = Format(mh.JUNTAITakasa(2) / 10, ml.Ξη)
                    btv = Space(10 - Len(btv)) & btv
                    stangSize = aa.MeasureString(btv, btg, 3000, btk)
                    '左のX座標を設定
                    bti = mh.PLeft + 140 - Math.Round(stangSize.Width, 0)
                    btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                    aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                Next dan
                For dan = 0 To 4
                    btv = Format(mh.UtinoriTakasa(2) / 10, ml.Ξη)
                    btv = Space(10 - Len(btv)) & btv
                    stangSize = aa.MeasureString(btv, btg, 3000, btk)
                    '左のX座標を設定
                    bti = mh.PLeft + 153 - Math.Round(stangSize.Width, 0)
                    btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                    aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                Next dan

                '部材寸法
                For dan = 0 To 4
                    If dan = 0 Then
                        btv = Format((mh.JUNTAITakasa(2) - mh.JUNTAITakasa(3)) / 10, ml.Ξη)
                    End If
                    If dan = 1 Then
                        btv = Format((mh.JUNTAITakasa(2) - mh.JUNTAITakasa(4)) / 10, ml.Ξη)
                    End If
                    If dan = 2 Then
                        btv = Format((mh.JUNTAITakasa(2) - mh.JUNTAITakasa(5)) / 10, ml.Ξη)
                    End If
                    If dan = 3 Then
                        btv = Format((mh.JUNTAITakasa(2) - mh.JUNTAITakasa(6)) / 10, ml.Ξη)
                    End If
                    If dan = 4 Then
                        btv = Format(mh.JUNTAITakasa(2) / 10, ml.Ξη)
                    End If
                    btv = Space(10 - Len(btv)) & btv
                    stangSize = aa.MeasureString(btv, btg, 3000, btk)
                    '左のX座標を設定
                    bti = mh.PLeft + 166 - Math.Round(stangSize.Width, 0)
                    btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                    aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                Next dan

                '数量
                For dan = 0 To 4
                    If dan = 0 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(2) - mh.JUNTAITakasa(3)) * mh.MenZaiSeino(4, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 1 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(2) - mh.JUNTAITakasa(4)) * mh.MenZaiSeino(4, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 2 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(2) - mh.JUNTAITakasa(5)) * mh.MenZaiSeino(4, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 3 Then
                        btv = Format(Fix((0.6 * (mh.JUNTAITakasa(2) - mh.JUNTAITakasa(6)) * mh.MenZaiSeino(4, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                    End If
                    If dan = 4 Then
                        btv = Format(Fix((0.6 * mh.JUNTAITakasa(2) * mh.MenZaiSeino(4, 1) / mh.UtinoriTakasa(2)) * 100) / 100, ml.kfa)
                    End If

                    btv = Space(10 - Len(btv)) & btv
                    stangSize = aa.MeasureString(btv, btg, 3000, btk)
                    '左のX座標を設定
                    bti = mh.PLeft + 179 - Math.Round(stangSize.Width, 0)
                    btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                    aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                    If Strings.Right(mh.MenZaiSeino(5, 0), 1) = ml.τ Then
                        btd(2, dan) = btd(2, dan) + Val(btv)
                    End If
                    If Strings.Right(mh.MenZaiSeino(6, 0), 1) = ml.τ Then
                        bte(2, dan) = bte(2, dan) + Val(btv)
                    End If
                Next dan
            End If
            bqx = bqx + 12 + 3
            aa.DrawLine(btt, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        End If

        ' Block 5 prints the btd totals and is drawn whenever MenZaiSeino(5, 1) is nonzero; its
        ' name is not tested. Any of blocks 2 to 4 that was skipped has added nothing, so the
        ' totals shown here cover only the blocks that were drawn.
        If mh.MenZaiSeino(5, 1) = 0 Then
        Else
            bqx = bqx + 3
            btv = ml.lio
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 11 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)

            ' The stored MenZaiSeino(5, 0) is compared in full against six strings, each mapped to
            ' a display string. The Ifs are independent, so if none matches, btv still holds
            ' ml.lio, the label just drawn, and that label is drawn again at 15.
            If mh.MenZaiSeino(5, 0) = ml.з Then
                btv = ml.Ξθ
            End If
            If mh.MenZaiSeino(5, 0) = ml.и Then
                btv = ml.Ξι
            End If
            If mh.MenZaiSeino(5, 0) = ml.й Then
                btv = ml.Ξκ
            End If
            If mh.MenZaiSeino(5, 0) = ml.Ќ Then
                btv = ml.Ξλ
            End If
            If mh.MenZaiSeino(5, 0) = ml.Њ Then
                btv = ml.Ξμ
            End If
            If mh.MenZaiSeino(5, 0) = ml.Ј Then
                btv = ml.Ξν
            End If
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 15
            btj = bqx - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)

            btv = Format(mh.MenZaiSeino(5, 1), ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 48 - Math.Round(stangSize.Width, 0)
            btj = bqx - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)

            ' Block 5 reads mark flags btf(26) to btf(30).
            For dan = 0 To 4
                If btf(dan + 26) = 1 Then
                    btv = ml.lmc
                    stangSize = aa.MeasureString(btv, btg, 3000, btk)
                    '左のX座標を設定
                    bti = mh.PLeft + 4 - Math.Round(stangSize.Width / 2, 0)
                    btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                    aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                End If
            Next dan
            For dan = 0 To 4
                If dan = 0 Then
                    btv = ml.kyv
                ElseIf dan = 1 Then
                    btv = ml.Ξδ
                ElseIf dan = 2 Then
                    btv = ml.Ξε
                ElseIf dan = 3 Then
                    btv = ml.qqw
                ElseIf dan = 4 Then
                    btv = ml.Ξζ
                End If
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 51
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan
            For dan = 0 To 4
                If dan = 0 Then
                    btv = Format(mh.JUNTAITakasa(3) / 10, ml.Ξη)
                ElseIf dan = 1 Then
                    btv = Format(mh.JUNTAITakasa(4) / 10, ml.Ξη)
                ElseIf dan = 2 Then
                    btv = Format(mh.JUNTAITakasa(5) / 10, ml.Ξη)
                ElseIf dan = 3 Then
                    btv = Format(mh.JUNTAITakasa(6) / 10, ml.Ξη)
                ElseIf dan = 4 Then
                    btv = ml.kfb
                End If
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 75 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan

            ' This block prints no heights: columns 88 to 114 and 140 to 166 stay blank. Column
            ' 127 shows btd(1, dan), the sum of the displayed quantities from blocks 0 to 4,
            ' formatted with the same ml.kfa as the figures it adds up.
            For dan = 0 To 4
                btv = Format(btd(1, dan), ml.kfa)
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 127 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan
            ' btd(2, dan) is printed in column 179 under the same nonzero-Kaidate test that
            ' allowed it to be filled.
            If mh.Kaidate = 0 Then
            Else
                For dan = 0 To 4
                    btv = Format(btd(2, dan), ml.kfa)
                    btv = Space(10 - Len(btv)) & btv
                    stangSize = aa.MeasureString(btv, btg, 3000, btk)
                    '左のX座標を設定
                    bti = mh.PLeft + 179 - Math.Round(stangSize.Width, 0)
                    btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                    aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                Next dan
            End If
            bqx = bqx + 12 + 3
            aa.DrawLine(btt, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        End If

        ' Block 6 mirrors block 5, but prints the bte totals. It is drawn when MenZaiSeino(6, 1)
        ' is nonzero and reads flags btf(31) to btf(35).
        If mh.MenZaiSeino(6, 1) = 0 Then
        Else
            bqx = bqx + 3
            btv = ml.lim
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 11 - Math.Round(stangSize.Width / 2, 0)
            btj = bqx - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)

            ' The same six-way lookup maps MenZaiSeino(6, 0); when nothing matches, the label
            ' ml.lim is drawn again as the name.
            If mh.MenZaiSeino(6, 0) = ml.з Then
                btv = ml.Ξθ
            End If
            If mh.MenZaiSeino(6, 0) = ml.и Then
                btv = ml.Ξι
            End If
            If mh.MenZaiSeino(6, 0) = ml.й Then
                btv = ml.Ξκ
            End If
            If mh.MenZaiSeino(6, 0) = ml.Ќ Then
                btv = ml.Ξλ
            End If
            If mh.MenZaiSeino(6, 0) = ml.Њ Then
                btv = ml.Ξμ
            End If
            If mh.MenZaiSeino(6, 0) = ml.Ј Then
                btv = ml.Ξν
            End If
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 15
            btj = bqx - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)

            btv = Format(mh.MenZaiSeino(6, 1), ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            stangSize = aa.MeasureString(btv, btg, 3000, btk)
            '左のX座標を設定
            bti = mh.PLeft + 48 - Math.Round(stangSize.Width, 0)
            btj = bqx - Math.Round(stangSize.Height / 2, 0)
            aa.DrawString(btv, btg, Brushes.Black, bti, btj)

            For dan = 0 To 4
                If btf(dan + 31) = 1 Then
                    btv = ml.lmc
                    stangSize = aa.MeasureString(btv, btg, 3000, btk)
                    '左のX座標を設定
                    bti = mh.PLeft + 4 - Math.Round(stangSize.Width / 2, 0)
                    btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                    aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                End If
            Next dan
            For dan = 0 To 4
                If dan = 0 Then
                    btv = ml.kyv
                ElseIf dan = 1 Then
                    btv = ml.Ξδ
                ElseIf dan = 2 Then
                    btv = ml.Ξε
                ElseIf dan = 3 Then
                    btv = ml.qqw
                ElseIf dan = 4 Then
                    btv = ml.Ξζ
                End If
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 51
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan
            For dan = 0 To 4
                If dan = 0 Then
                    btv = Format(mh.JUNTAITakasa(3) / 10, ml.Ξη)
                ElseIf dan = 1 Then
                    btv = Format(mh.JUNTAITakasa(4) / 10, ml.Ξη)
                ElseIf dan = 2 Then
                    btv = Format(mh.JUNTAITakasa(5) / 10, ml.Ξη)
                ElseIf dan = 3 Then
                    btv = Format(mh.JUNTAITakasa(6) / 10, ml.Ξη)
                ElseIf dan = 4 Then
                    btv = ml.kfb
                End If
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 75 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan

            ' bte(1, dan) is printed in column 127 exactly as btd(1, dan) was for block 5.
            For dan = 0 To 4
                btv = Format(bte(1, dan), ml.kfa)
                btv = Space(10 - Len(btv)) & btv
                stangSize = aa.MeasureString(btv, btg, 3000, btk)
                '左のX座標を設定
                bti = mh.PLeft + 127 - Math.Round(stangSize.Width, 0)
                btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                aa.DrawString(btv, btg, Brushes.Black, bti, btj)
            Next dan
            ' bte(2, dan) joins column 179 only for a nonzero Kaidate, as in block 5.
            If mh.Kaidate = 0 Then
            Else
                For dan = 0 To 4
                    btv = Format(bte(2, dan), ml.kfa)
                    btv = Space(10 - Len(btv)) & btv
                    stangSize = aa.MeasureString(btv, btg, 3000, btk)
                    '左のX座標を設定
                    bti = mh.PLeft + 179 - Math.Round(stangSize.Width, 0)
                    btj = bqx + dan * 3 - Math.Round(stangSize.Height / 2, 0)
                    aa.DrawString(btv, btg, Brushes.Black, bti, btj)
                Next dan
            End If
            bqx = bqx + 12 + 3
        End If
        ' The table bottom moves down 15 only when row 6 is drawn. When row 6 is drawn, the thick
        ' rule below serves as its bottom rule.

        '描画終了
        btt.Width = 0.3
        ' When block 6 is skipped, this 0.3 line is drawn at the same y as the previous block's
        ' 0.1 rule and covers it, so the table always ends with the heavier line.
        aa.DrawLine(btt, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        '立0
        aa.DrawLine(btt, mh.PLeft, bqy, mh.PLeft, bqx)
        '立180
        aa.DrawLine(btt, mh.PLeft + 180, bqy, mh.PLeft + 180, bqx)
        '表頭のその他
        '線
        btt.Width = 0.1
        ' Rules that start at ColumnLineTopY run the full height of the table. The rule at 128 divides the
        ' storey-1 group from the storey-2 group.
        aa.DrawLine(btt, mh.PLeft + 7, ColumnLineTopY, mh.PLeft + 7, bqx)
        aa.DrawLine(btt, mh.PLeft + 14, ColumnLineTopY, mh.PLeft + 14, bqx)
        aa.DrawLine(btt, mh.PLeft + 37, ColumnLineTopY, mh.PLeft + 37, bqx)
        aa.DrawLine(btt, mh.PLeft + 50, ColumnLineTopY, mh.PLeft + 50, bqx)
        aa.DrawLine(btt, mh.PLeft + 63, ColumnLineTopY, mh.PLeft + 63, bqx)
        aa.DrawLine(btt, mh.PLeft + 76, ColumnLineTopY, mh.PLeft + 76, bqx)
        ' The rules starting at bra stop under the group headings, so each group heading spans its
        ' four sub-columns. They are drawn for the second group even when Kaidate is 0 and those
        ' columns are blank.
        aa.DrawLine(btt, mh.PLeft + 89, bra, mh.PLeft + 89, bqx)
        aa.DrawLine(btt, mh.PLeft + 102, bra, mh.PLeft + 102, bqx)
        aa.DrawLine(btt, mh.PLeft + 115, bra, mh.PLeft + 115, bqx)
        aa.DrawLine(btt, mh.PLeft + 128, ColumnLineTopY, mh.PLeft + 128, bqx)
        aa.DrawLine(btt, mh.PLeft + 141, bra, mh.PLeft + 141, bqx)
        aa.DrawLine(btt, mh.PLeft + 154, bra, mh.PLeft + 154, bqx)
        aa.DrawLine(btt, mh.PLeft + 167, bra, mh.PLeft + 167, bqx)

        ' The Font, Pen, brush and StringFormat created here are released on this normal path; the
        ' error path below disposes the same four objects.
        btg.Dispose()
        btt.Dispose()
        syu.Dispose()
        btk.Dispose()

        ' Exit Sub keeps a finished page from falling through into the error message below.
        Exit Sub
' Reached only through On Error. An error raised while this handler runs is not caught again here;
' Visual Basic passes it to the caller.
Err_Renamed:

        ' The error message uses a 72-point bold font in the face named by ml.Ό instead of the
        ' table font.
        bth = 72
        ' btg still holds the font in use when the error occurred, and it is disposed before being
        ' replaced.
        btg.Dispose()
        btg = New Font(ml.Ό, bth, FontStyle.Bold)
        btv = ml.nxn
        stangSize = aa.MeasureString(btv, btg, 5000, btk)

        ' The x position subtracts half the width from 105 without adding mh.PLeft, so the message
        ' is centred on an x of 105 whatever the table's left edge. A measured width of 100 puts
        ' it at x = 55. y centres it on PTop + 140.
        bti = 105 - stangSize.Width / 2
        btj = mh.PTop + 140 - stangSize.Height / 2
        ' The message is drawn in gray over whatever part of the page was already drawn.
        aa.DrawString(btv, btg, Brushes.Gray, bti, btj)
        ' The same four objects are disposed here as on the normal path, so neither exit keeps the
        ' font, pen, brush or StringFormat alive.
        btg.Dispose()
        btt.Dispose()
        syu.Dispose()
        btk.Dispose()

    End Sub
End Class
