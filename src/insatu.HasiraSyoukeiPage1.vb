Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the whole load sheet onto g. It prints the title, then for each storey the roof and
    ''' column-load tables, the solar panel and attic tables side by side, the outer wall and the
    ''' inner wall. Only storey 1 of a two-storey sheet also gets the floor table. Every value is
    ''' read from the maincad controls at draw time, parsed with Val and printed with Format, using
    ''' ma.ml.kfa() as the pattern. The method ends by disposing g.
    ''' </summary>
    Private Sub 柱小径描画1(ByVal g As Graphics) '構造図本文作成
        ' calc is reused in turn for snow loads, sums, heights and rates. Read it only right after
        ' the assignment that belongs to the cell being printed.
        Dim calc, area, tmp, openWeight As Single
        ' fnt is replaced many times in this method: the 12 pt title font, the 9 pt ntc() body
        ' font, the 9 pt Ό() font for the column at 171, and a 7 pt ntc() font for notes. After
        ' every switch to Ό() or 7 pt, the 9 pt ntc() font is restored before the next body cell
        ' is measured, so later measurements use the body font.
        Dim fnt As System.Drawing.Font
        ' floorNo starts at 1 and is changed only at L3. The storey branches below have no Else,
        ' so any other value would leave str1 holding the previous cell's text.
        Dim floorNo = 1
        Dim linePen As System.Drawing.Pen
        Dim x, y As Single
        ' sf is passed only to MeasureString. DrawString is called without it, so the StringFormat
        ' affects the measured sizes used for centring, not the drawing itself.
        Dim sf As System.Drawing.StringFormat
        ' sz is normally refreshed just before a string is drawn. Where the same string is drawn
        ' into several cells, the earlier measurement is reused because the text and font are
        ' unchanged.
        Dim sz As SizeF
        Dim str1 As String = ""
        Dim str2 As String = ""
        '■フォント作成
        fnt = New System.Drawing.Font(ma.ml.Ό(), 9, System.Drawing.FontStyle.Regular)
        sf = New System.Drawing.StringFormat()
        calc = 0
        area = 0
        tmp = 0
        openWeight = 0
        '■ペンオブジェクトの作成（線の色を指定）
        'ペン作成
        linePen = New System.Drawing.Pen(System.Drawing.Color.Black)
        linePen.Width = 0.1

        '■文字列の描画
        g.PageUnit = GraphicsUnit.Millimeter
        ' From here on the Graphics works in millimetres. PLeft, PTop, the pen widths 0.1 and 0.3
        ' and every offset below are page millimetres. The 1000 passed to MeasureString is a
        ' layout width in millimetres, far wider than any cell, so labels are measured as single
        ' lines.
        fnt = New System.Drawing.Font(ma.mh.InsatuFont, 12, System.Drawing.FontStyle.Regular)

        str1 = ma.ml.Λв()
        sz = g.MeasureString(str1, fnt, 1000, sf)   '描画する文字列のサイズを取得
        ' The title is centred on PLeft + 90, the middle of the 180 mm wide table. Example: a 40
        ' mm wide title starts at PLeft + 70.
        x = ma.mh.PLeft + 90 - sz.Width / 2
        ' The title's top edge is at PTop. Unlike table text, the title is not centred vertically
        ' on a line, so PTop is the top of the glyph box.
        y = ma.mh.PTop
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        ' The 9 pt ntc() body font replaces the 12 pt title font only after the title has been
        ' measured and drawn.
        fnt = New System.Drawing.Font(ma.ml.ntc(), 9, System.Drawing.FontStyle.Regular)
        ' bqx is the running vertical position in millimetres, and every row adds to it. bqy keeps
        ' the top of the whole sheet, so the heavy outer left and right borders can be drawn from
        ' here down to the last row once all storeys are done.
        bqx = ma.mh.PTop + 6
        bqy = bqx   '基礎データの枠の始まりを枠内上部に記録

        ' The rule under the title is heavy. Any line drawn at 0.3 must be followed by resetting
        ' the width to 0.1, because every later DrawLine uses this same pen.
        linePen.Width = 0.3
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)  '横線
        linePen.Width = 0.1
from: '屋根セット
        ' Target of the second-storey jump. Each pass starts 2 mm below wherever the previous
        ' output ended. The first pass starts 2 mm below the heavy rule under the title.
        bqx = bqx + 2

        ' Each storey pass reads the controls whose names end in its own number. The first pass
        ' reads the 1 controls and the repeated pass after L3 reads the 2 controls. Everything
        ' from here down to L3 is shared by both storeys.
        If floorNo = 1 Then
            ' A storey whose adopted roof weight reads as 0 skips its roof and column-load tables
            ' and continues at the solar and attic block. Val gives 0 for blank or non-numeric
            ' text, so an empty field is treated the same as 0.
            If Val(maincad.Text屋根採用重量1.Text) = 0 Then
                ' Jumping to L1 skips both the roof table and the column-load table. bqx has
                ' already been moved 2 mm down at the jump target, so the solar and attic block
                ' starts 2 mm below the last rule drawn, exactly as it would after a roof table.
                GoTo L1
            End If
        ElseIf floorNo = 2 Then
            If Val(maincad.Text屋根採用重量2.Text) = 0 Then
                GoTo L1
            End If
        End If

        ' For storey 2 of a Kaidate 1 sheet, the roof, column-load, solar and attic tables are all
        ' skipped and drawing resumes at the outer wall.
        If ma.mh.Kaidate = 0 Then
            ' A single-storey sheet uses the same nui() heading as storey 1 of a two-storey sheet.
            str1 = ma.ml.nui()
        ElseIf ma.mh.Kaidate = 1 Then
            If floorNo = 1 Then
                str1 = ma.ml.nui()
            ElseIf floorNo = 2 Then
                str1 = ma.ml.nuj()
                ' For storey 2 of Kaidate 1, the jump to L2 also skips the solar and attic block.
                ' bra and ColumnLineTopY therefore keep their storey 1 values until the outer-wall
                ' table sets ColumnLineTopY again.
                GoTo L2
            End If
        End If
        ' Only the height of this measurement matters here, for vertical centring. Section
        ' headings are left-aligned at a fixed x, so the width is not used.
        sz = g.MeasureString(str1, fnt, 1000, sf) '２階・無　の指定があった場合
        ' Section headings start at a fixed PLeft + 5 and are not centred. The finish name that
        ' follows starts at PLeft + 20.
        x = ma.mh.PLeft + 5
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        '●屋根
        If floorNo = 1 Then
            If maincad.Radio屋根仕上11.Checked = True Then
                ' The roof finish line joins the nuk() prefix to the caption of the checked finish
                ' button. Buttons are tested in the order 11, 12, 13, 14, 10, and the first
                ' checked one decides the text.
                str1 = ma.ml.nuk() & maincad.Radio屋根仕上11.Text
            ElseIf maincad.Radio屋根仕上12.Checked = True Then
                str1 = ma.ml.nuk() & maincad.Radio屋根仕上12.Text

            ElseIf maincad.Radio屋根仕上13.Checked = True Then
                str1 = ma.ml.nuk() & maincad.Radio屋根仕上13.Text

            ElseIf maincad.Radio屋根仕上14.Checked = True Then
                str1 = ma.ml.nuk() & maincad.Radio屋根仕上14.Text

            ElseIf maincad.Radio屋根仕上10.Checked = True Then
                ' A custom roof finish with an empty text box prints nothing, rather than the
                ' nuk() prefix on its own.
                If maincad.Text屋根仕上10.Text = "" Then
                    str1 = ""
                Else
                    str1 = ma.ml.nuk() & maincad.Text屋根仕上10.Text
                End If
            End If
        ElseIf floorNo = 2 Then
            If maincad.Radio屋根仕上21.Checked = True Then
                ' Storey 2 makes the same choice from its 2x buttons, with Text屋根仕上20 for the
                ' custom finish.
                str1 = ma.ml.nuk() & maincad.Radio屋根仕上21.Text
            ElseIf maincad.Radio屋根仕上22.Checked = True Then
                str1 = ma.ml.nuk() & maincad.Radio屋根仕上22.Text

            ElseIf maincad.Radio屋根仕上23.Checked = True Then
                str1 = ma.ml.nuk() & maincad.Radio屋根仕上23.Text

            ElseIf maincad.Radio屋根仕上24.Checked = True Then
                str1 = ma.ml.nuk() & maincad.Radio屋根仕上24.Text

            ElseIf maincad.Radio屋根仕上20.Checked = True Then
                If maincad.Text屋根仕上20.Text = "" Then
                    str1 = ""
                Else
                    str1 = ma.ml.nuk() & maincad.Text屋根仕上20.Text
                End If
            End If
        End If

        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 20
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        bqx = bqx + 2
        ' ColumnLineTopY marks the top rule of this table. The column rules are drawn only after the last
        ' row, from ColumnLineTopY down to the final bqx, because the table height is not known until then.
        ColumnLineTopY = bqx
        ' This top rule is light. On this sheet the 0.3 width is used only for the rule under the
        ' title and for some closing rules and borders.
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

        '縦線にあわせラベル作成。

        bqx = bqx + 2
        '１段目文字列作成
        str1 = ma.ml.nxx()
        ' Each header label is measured on its own, because the labels have different widths and
        ' each must be centred in its own 18 mm column.
        sz = g.MeasureString(str1, fnt, 1000, sf)
        ' The table has ten 18 mm columns, with rules at 18, 36 and so on up to 162. Cell text is
        ' centred on the column middle (9, 27, 45 up to 171) by subtracting half its measured
        ' width. Example: a 10 mm string in the third column starts at PLeft + 40. y likewise
        ' centres the text height on bqx, so bqx is a row's centre line, not its top.
        x = ma.mh.PLeft + 9 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nxy()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        ' Column 2 is centred at PLeft + 27. Example: a 6 mm label starts at PLeft + 24 and ends
        ' at PLeft + 30.
        x = ma.mh.PLeft + 27 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nvd()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 45 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nxz()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 63 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nut()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 81 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nya()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 99 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nyb()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 117 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nyc()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 135 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        ' The second header line sits 3 mm below the first. With 2 mm above and 2 mm below, a
        ' two-line header row spans 7 mm between rules, and a value row spans 4 mm.
        bqx = bqx + 3
        '２段目文字列作成
        str1 = ma.ml.nuw()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 9 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        '２段目文字列作成
        x = ma.mh.PLeft + 27 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        x = ma.mh.PLeft + 45 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)


        If floorNo = 1 Then
            If maincad.Radio屋根勾配11.Checked = True Then
                ' Val keeps only the leading number of the text, so the slope prints as that
                ' number followed by the nyd() suffix. Text with no leading number prints as 0.
                ' The number becomes text through the implicit conversion on assignment to str1.
                str1 = Val(maincad.Text屋根勾配1.Text)
                str1 = str1 & ma.ml.nyd()
            ElseIf maincad.Radio屋根勾配10.Checked = True Then
                ' When Radio屋根勾配10 is checked, the slope cell shows that button's own caption
                ' instead of a number with the nyd() suffix.
                str1 = maincad.Radio屋根勾配10.Text
            End If
        ElseIf floorNo = 2 Then
            If maincad.Radio屋根勾配21.Checked = True Then
                str1 = Val(maincad.Text屋根勾配2.Text)
                str1 = str1 & ma.ml.nyd()
            ElseIf maincad.Radio屋根勾配20.Checked = True Then
                str1 = maincad.Radio屋根勾配20.Text
            End If
        End If

        sz = g.MeasureString(str1, fnt, 1000, sf)
        ' The slope text goes in column 4, centred at PLeft + 63, under the nxz() heading above
        ' it.
        x = ma.mh.PLeft + 63 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)


        str1 = ma.ml.nuw()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 81 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        ' The same lyc() string is printed under the columns centred at 99 and 135. Each
        ' occurrence is measured again, even though the text is identical.
        str1 = ma.ml.lyc()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 99 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        If floorNo = 1 Then
            If maincad.Radio軒の出10.Checked = True Then
                ' Radio軒の出10 prints its own caption unchanged, just as the custom slope button
                ' does.
                str1 = maincad.Radio軒の出10.Text
            ElseIf maincad.Radio軒の出11.Checked = True Then
                ' The eave projection is parsed the same way: the leading number from Val, then
                ' the lms() suffix.
                str1 = Val(maincad.Text軒の出1.Text)
                str1 = str1 & ma.ml.lms()
            End If
        ElseIf floorNo = 2 Then
            If maincad.Radio軒の出20.Checked = True Then
                str1 = maincad.Radio軒の出20.Text
            ElseIf maincad.Radio軒の出21.Checked = True Then
                str1 = Val(maincad.Text軒の出2.Text)
                str1 = str1 & ma.ml.lms()
            End If
        End If

        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 117 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.lyc()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 135 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        ' The header block ends here. There is 2 mm down to the middle rule and then 2 mm more to
        ' the centre line of the value row. A table whose top rule is at 40 therefore has its
        ' middle rule at 47 and its bottom rule at 51.
        bqx = bqx + 2
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

        ' The value row fills the columns in the same left-to-right order as the headers above.
        ' Every cell reads the control for the current storey.
        bqx = bqx + 2
        '3段目文字列作成
        If floorNo = 1 Then
            ' Weight cells go through Val and Format, so an empty field prints as 0 in the kfa()
            ' pattern rather than being left blank.
            str1 = Format(Val(maincad.Text屋根仕上重量11.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text屋根仕上重量21.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 9 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        '4段目文字列作成
        If floorNo = 1 Then
            ' The second finish weight goes in column 2, under the repeated nuw() unit label.
            str1 = Format(Val(maincad.Text屋根仕上重量12.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text屋根仕上重量22.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 27 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)


        If floorNo = 1 Then
            ' The roof live load goes in column 3 and is formatted with kfa() like the weights.
            str1 = Format(Val(maincad.Text屋根積載1.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text屋根積載2.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 45 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)


        If floorNo = 1 Then
            ' Unlike the weight cells, the slope factor is printed exactly as typed, with no Val
            ' or Format, so an empty box leaves the cell blank.
            str1 = maincad.Text屋根勾配係数1.Text
        ElseIf floorNo = 2 Then
            str1 = maincad.Text屋根勾配係数2.Text
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 63 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)


        If floorNo = 1 Then
            ' The unit weight at 81 is read from its own box. It is not computed from the weights,
            ' live load or factor printed to its left.
            str1 = Format(Val(maincad.Text屋根単位重量1.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text屋根単位重量2.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 81 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        If floorNo = 1 Then
            ' Column 6 reads Text屋根面積01, and the last column reads Text屋根面積1. These are two
            ' different controls: the first is parsed and formatted, the second is printed as
            ' typed.
            str1 = Format(Val(maincad.Text屋根面積01.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text屋根面積02.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 99 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        If floorNo = 1 Then
            ' The eave factor is also printed as typed.
            str1 = maincad.Text軒の出係数1.Text
        ElseIf floorNo = 2 Then
            str1 = maincad.Text軒の出係数2.Text
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 117 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)


        If floorNo = 1 Then
            ' This area is printed as typed, like the two factor cells. An empty box leaves the
            ' last column blank.
            str1 = maincad.Text屋根面積1.Text
        ElseIf floorNo = 2 Then
            str1 = maincad.Text屋根面積2.Text
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 135 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)


        bqx = bqx + 2
        ' The roof table closes with a light rule across the full 180 mm.
        linePen.Width = 0.1
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

        ' The nine column rules run from the table's top rule at ColumnLineTopY down to this
        ' bottom rule, splitting the table into ten 18 mm cells. Example: with PLeft at 15, the
        ' rules fall at x = 33, 51 and so on up to 177, and the right border is at 195.
        g.DrawLine(linePen, ma.mh.PLeft + 18, ColumnLineTopY, ma.mh.PLeft + 18, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 36, ColumnLineTopY, ma.mh.PLeft + 36, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 54, ColumnLineTopY, ma.mh.PLeft + 54, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 72, ColumnLineTopY, ma.mh.PLeft + 72, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 90, ColumnLineTopY, ma.mh.PLeft + 90, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 108, ColumnLineTopY, ma.mh.PLeft + 108, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 126, ColumnLineTopY, ma.mh.PLeft + 126, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 144, ColumnLineTopY, ma.mh.PLeft + 144, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 162, ColumnLineTopY, ma.mh.PLeft + 162, bqx)

        '==（柱負担荷重）=========================================================
        ColumnLineTopY = bqx '先にBQXをbqzに入れておかないといけません

        ' The column-load table has no heading line or gap of its own. Its top rule is the roof
        ' table's bottom rule, so ColumnLineTopY is set without drawing a new rule.
        bqx = bqx + 2

        str1 = ma.ml.nyf()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 9 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nur()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 27 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nut()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 45 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        ' The column 4 heading depends on the storey: nyg() on a single-storey sheet, and nyh() or
        ' nyi() for storey 1 or 2 of Kaidate 1.
        If ma.mh.Kaidate = 0 Then
            str1 = ma.ml.nyg()
        ElseIf ma.mh.Kaidate = 1 Then
            If floorNo = 1 Then
                str1 = ma.ml.nyh()
            ElseIf floorNo = 2 Then
                str1 = ma.ml.nyi()
            End If
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 63 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nyk()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        ' The column-load table has headings only in the first four columns and at 153. The cells
        ' in between stay empty on every row of this table.
        x = ma.mh.PLeft + 153 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        '２段目文字列作成
        bqx = bqx + 3
        str1 = ma.ml.nuw()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 9 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        '２段目文字列作成
        x = ma.mh.PLeft + 27 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        x = ma.mh.PLeft + 45 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        ' The second header line puts lyc() under column 4 and nvx() under the cell at 153. The
        ' cells at 81 to 135 stay blank.
        str1 = ma.ml.lyc() '文字列作成
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 63 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nvx() '文字列作成
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 153 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)


        bqx = bqx + 2
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

        ' Value row of the column-load table. Columns 1 to 3 hold finish weights 13 and 14 and
        ' unit weight 11 (23, 24 and 21 for storey 2). Column 4 holds the floor area, and 153
        ' holds the roof weight less any snow load.
        bqx = bqx + 2
        '3段目文字列作成
        If floorNo = 1 Then
            str1 = Format(Val(maincad.Text屋根仕上重量13.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text屋根仕上重量23.Text), ma.ml.kfa())

        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 9 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        '4段目文字列作成

        If floorNo = 1 Then
            str1 = Format(Val(maincad.Text屋根仕上重量14.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text屋根仕上重量24.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 27 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        If floorNo = 1 Then
            str1 = Format(Val(maincad.Text屋根単位重量11.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text屋根単位重量21.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 45 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        ' Text屋根床面積 is printed in column 4 but is not used by the snow calculation below. That
        ' calculation takes its area from Text屋根面積.
        If floorNo = 1 Then
            str1 = Format(Val(maincad.Text屋根床面積1.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text屋根床面積2.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 63 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        '***積雪あり***
        If floorNo = 1 Then
            If maincad.Radio積雪有.Checked = True Then
                ' Snow load per unit area. Multiplying by 10, adding 0.9 and applying Fix rounds
                ' the scaled value up unless its fractional part is below 0.1. Dividing by 100
                ' then gives two decimals. Example: 25 × 19 × 0.35 = 166.25; × 10 = 1662.5; + 0.9
                ' = 1663.4; Fix gives 1663; / 100 = 16.63.
                calc = Fix((Val(maincad.Text積雪厚.Text) * Val(maincad.Text積雪単位荷重.Text) * 0.35 * 10 + 0.9)) / 100
                ' area comes from the same box that the roof table prints as typed in its last
                ' column. Here it is parsed with Val, so text with no leading number gives 0 and
                ' the snow load becomes 0.
                area = Val(maincad.Text屋根面積1.Text)
                ' Snow load over the roof area, rounded the same way but at hundredths. Example:
                ' 16.63 × 40 = 665.2; × 100 = 66520; + 0.9 then Fix gives 66520; / 100 = 665.2. A
                ' blank area field gives 0 here.
                calc = Fix((calc * area * 100 + 0.9)) / 100
                ' With snow on, the cell shows Label屋根重量1 less the snow load just computed, e.g.
                ' 2000 − 665.2 = 1334.8. With snow off it shows the label's value unchanged.
                str1 = Format(Val(maincad.Label屋根重量1.Text) - calc, ma.ml.kfa())
            Else
                str1 = Format(Val(maincad.Label屋根重量1.Text), ma.ml.kfa())
            End If
        ElseIf floorNo = 2 Then
            If maincad.Radio積雪有.Checked = True Then
                ' Same snow computation for storey 2, taking the area from Text屋根面積2 and
                ' subtracting from Label屋根重量2.
                calc = Fix((Val(maincad.Text積雪厚.Text) * Val(maincad.Text積雪単位荷重.Text) * 0.35 * 10 + 0.9)) / 100
                area = Val(maincad.Text屋根面積2.Text)
                calc = Fix((calc * area * 100 + 0.9)) / 100

                str1 = Format(Val(maincad.Label屋根重量2.Text) - calc, ma.ml.kfa())
            Else
                str1 = Format(Val(maincad.Label屋根重量2.Text), ma.ml.kfa())
            End If
        End If
        ' The net roof weight goes in the column centred at 153. It is one of the two columns
        ' whose bottom rule is drawn heavy.
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 153 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        bqx = bqx + 2
        ' The bottom rule is heavy only under the last two columns (144 to 180 mm) and light
        ' across the rest.
        linePen.Width = 0.3
        g.DrawLine(linePen, ma.mh.PLeft + 144, bqx, ma.mh.PLeft + 180, bqx)
        linePen.Width = 0.1
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 144, bqx)


        ' The column-load table draws all nine column rules, including those that cross the empty
        ' cells between column 4 and the cell at 153.
        linePen.Width = 0.1
        g.DrawLine(linePen, ma.mh.PLeft + 18, ColumnLineTopY, ma.mh.PLeft + 18, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 36, ColumnLineTopY, ma.mh.PLeft + 36, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 54, ColumnLineTopY, ma.mh.PLeft + 54, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 72, ColumnLineTopY, ma.mh.PLeft + 72, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 90, ColumnLineTopY, ma.mh.PLeft + 90, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 108, ColumnLineTopY, ma.mh.PLeft + 108, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 126, ColumnLineTopY, ma.mh.PLeft + 126, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 144, ColumnLineTopY, ma.mh.PLeft + 144, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 162, ColumnLineTopY, ma.mh.PLeft + 162, bqx)
        ' Both routes to L1 leave bqx 2 mm below the last rule drawn, so the next heading is the
        ' same distance below whatever came before it.
        bqx = bqx + 2
        '==（柱負担荷重）========================ここまで================================
L1:

        ' Target of the no-roof jump. bra saves this row so the attic block can start on the same
        ' row as the solar block.
        bra = bqx
        '●外壁
        If ma.mh.Kaidate = 0 Then
            ' Storey 2 uses the nyn() heading. A single storey and storey 1 both use nym().
            str1 = ma.ml.nym()
        ElseIf ma.mh.Kaidate = 1 Then
            If floorNo = 1 Then
                str1 = ma.ml.nym()
            ElseIf floorNo = 2 Then
                str1 = ma.ml.nyn()
            End If
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        ' The heading sits at PLeft + 5. The solar block has no finish line, so nothing is drawn
        ' at PLeft + 20 on this row.
        x = ma.mh.PLeft + 5
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        bqx = bqx + 2
        ' Because bqx later goes back to bra and moves down the same 2 mm, this value equals the
        ' ColumnLineTopY set for the attic header. Both tables share one top rule height.
        ColumnLineTopY = bqx
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

        bqx = bqx + 2
        '１段目文字列作成
        str1 = ma.ml.tqx()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 9 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.И()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 27 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nuv()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 45 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        bqx = bqx + 3
        '２段目文字列作成
        str1 = ma.ml.nuw()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 9 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        '２段目文字列作成
        str1 = ma.ml.nuy()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 27 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        '２段目文字列作成
        str1 = ma.ml.nuz()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 45 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)


        bqx = bqx + 2
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

        bqx = bqx + 2

        If floorNo = 1 Then
            ' Solar load, area and weight are each read from their own box. The weight is printed
            ' as entered and is not recomputed as load times area.
            str1 = Format(Val(maincad.Text太陽Ｐ荷重1.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text太陽Ｐ荷重2.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 9 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        If floorNo = 1 Then
            str1 = Format(Val(maincad.Text太陽Ｐ面積1.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text太陽Ｐ面積2.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 27 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)


        If floorNo = 1 Then
            str1 = Format(Val(maincad.Text太陽Ｐ重量1.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text太陽Ｐ重量2.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 45 - sz.Width / 2
        y = bqx - sz.Height / 2
        ' The solar rows draw no bottom rule of their own. The attic table's heavy full-width
        ' bottom rule, drawn at the same row offset, closes both.
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        ' Return to the row saved in bra. The solar table fills the first three columns (0 to 54
        ' mm) and the attic table fills 54 to 180 mm on the same rows. Their horizontal rules
        ' therefore fall on the same y values, and the single set of verticals drawn after the
        ' attic rows serves both tables.
        bqx = bra
        '●
        If ma.mh.Kaidate = 0 Then
            ' Attic heading: nva() for a single storey and for storey 1, and nyp() for storey 2.
            str1 = ma.ml.nva()
        ElseIf ma.mh.Kaidate = 1 Then
            If floorNo = 1 Then
                str1 = ma.ml.nva()
            ElseIf floorNo = 2 Then
                str1 = ma.ml.nyp()
            End If
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        ' The right-hand titles start at fixed offsets just inside the rules at 54 and 144, and
        ' are not centred.
        x = ma.mh.PLeft + 59
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)


        str1 = ma.ml.nyr() 'm2
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 149
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)


        bqx = bqx + 2
        ColumnLineTopY = bqx
        ' This full-width light rule is at the same y as the solar table's top rule. It is drawn a
        ' second time over the solar columns.
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

        bqx = bqx + 2

        '１段目文字列作成
        str1 = ma.ml.nvc() '×
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 63 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nvd()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 81 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nut()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 99 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.И() '面積
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 117 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nuv()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 135 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        ' nuv() is drawn again at 153 using the size measured for 135, because the string has not
        ' changed.
        x = ma.mh.PLeft + 153 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        '１段目文字列作成右
        fnt = New System.Drawing.Font(ma.ml.Ό(), 9, System.Drawing.FontStyle.Regular)
        str1 = ma.ml.nvw()
        sz = g.MeasureString(str1, fnt, 1000, sf) '描画する文字列のサイズを取得
        x = ma.mh.PLeft + 171 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        fnt = New System.Drawing.Font(ma.ml.ntc(), 9, System.Drawing.FontStyle.Regular)

        bqx = bqx + 3

        str1 = ma.ml.nuw() '×
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 63 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        x = ma.mh.PLeft + 81 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        x = ma.mh.PLeft + 99 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nuy()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 117 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        str1 = ma.ml.nuz()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 135 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        x = ma.mh.PLeft + 153 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        ' sz still holds the width of nuz() measured in the ntc() font. Here nuz() is drawn in Ό()
        ' without being measured again, so it is centred using the ntc() width.
        fnt = New System.Drawing.Font(ma.ml.Ό(), 9, System.Drawing.FontStyle.Regular)
        x = ma.mh.PLeft + 171 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        fnt = New System.Drawing.Font(ma.ml.ntc(), 9, System.Drawing.FontStyle.Regular)
        bqx = bqx + 2
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

        bqx = bqx + 2

        If floorNo = 1 Then
            ' Attic load and attic live load fill the cells at 63 and 81. The cell at 99 is their
            ' sum.
            str1 = Format(Val(maincad.Text小屋裏荷重1.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text小屋裏荷重2.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 63 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        If floorNo = 1 Then
            str1 = Format(Val(maincad.Text小屋裏積載1.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text小屋裏積載2.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 81 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)


        If floorNo = 1 Then
            ' The total is the attic load plus the attic live load from the two boxes, e.g. 0.6 +
            ' 1.0 = 1.6. It is not read from a separate field.
            str1 = Format(Val(maincad.Text小屋裏荷重1.Text) + Val(maincad.Text小屋裏積載1.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text小屋裏荷重2.Text) + Val(maincad.Text小屋裏積載2.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 99 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        If floorNo = 1 Then
            ' The attic area at 117 and the attic weight at 135 are read from their own boxes and
            ' not derived from the cells to their left.
            str1 = Format(Val(maincad.Text小屋裏面積1.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text小屋裏面積2.Text), ma.ml.kfa())
        End If

        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 117 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        If floorNo = 1 Then
            str1 = Format(Val(maincad.Text小屋裏重量1.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text小屋裏重量2.Text), ma.ml.kfa())
        End If

        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 135 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        '***積雪あり***
        If floorNo = 1 Then
            If maincad.Radio積雪有.Checked = True Then
                ' With snow on, storey 1's roof weight and adopted weight both print
                ' Label詳細柱負担Ｒ階屋根重量 instead of the text boxes. Storey 2 always prints its own text
                ' boxes, whatever the snow setting.
                str1 = Format(Val(maincad.Label詳細柱負担Ｒ階屋根重量.Text), ma.ml.kfa())
            Else
                str1 = Format(Val(maincad.Text屋根重量1.Text), ma.ml.kfa())
            End If
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text屋根重量2.Text), ma.ml.kfa())
        End If

        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 153 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        ' The adopted roof weight at 171 is the last cell of the attic row, again in the Ό() font.
        fnt = New System.Drawing.Font(ma.ml.Ό(), 9, System.Drawing.FontStyle.Regular)
        If floorNo = 1 Then
            If maincad.Radio積雪有.Checked = True Then
                str1 = Format(Val(maincad.Label詳細柱負担Ｒ階屋根重量.Text), ma.ml.kfa())
            Else
                ' Without snow, storey 1 prints Text屋根採用重量1. This is the same box that decides, at
                ' the start of the pass, whether the roof tables are drawn at all.
                str1 = Format(Val(maincad.Text屋根採用重量1.Text), ma.ml.kfa())
            End If
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text屋根採用重量2.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 171 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        fnt = New System.Drawing.Font(ma.ml.ntc(), 9, System.Drawing.FontStyle.Regular)
        bqx = bqx + 2
        ' This bottom rule is heavy across the full width and closes both the solar table and the
        ' attic table.
        linePen.Width = 0.3
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

        ' The rules at 144 and 54 start 4 mm above ColumnLineTopY, on the rule above the title row, so they
        ' also divide the side-by-side titles. The 144 mm rule is drawn with the heavy pen.
        g.DrawLine(linePen, ma.mh.PLeft + 144, ColumnLineTopY - 4, ma.mh.PLeft + 144, bqx)
        linePen.Width = 0.1
        ' The light set leaves out 144, because that rule has already been drawn heavy just above.
        g.DrawLine(linePen, ma.mh.PLeft + 18, ColumnLineTopY, ma.mh.PLeft + 18, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 36, ColumnLineTopY, ma.mh.PLeft + 36, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 54, ColumnLineTopY - 4, ma.mh.PLeft + 54, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 72, ColumnLineTopY, ma.mh.PLeft + 72, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 90, ColumnLineTopY, ma.mh.PLeft + 90, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 108, ColumnLineTopY, ma.mh.PLeft + 108, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 126, ColumnLineTopY, ma.mh.PLeft + 126, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 162, ColumnLineTopY, ma.mh.PLeft + 162, bqx)
        ' Both routes to L2 leave bqx 2 mm below the last rule drawn: the end of the attic block,
        ' or the jump target for storey 2 of Kaidate 1.
        bqx = bqx + 2


        '==（両開口）========================
L2:
        ' Target for storey 2 of a Kaidate 1 sheet, which starts directly with the outer-wall
        ' section.
        If ma.mh.Kaidate = 0 Then
            ' Outer-wall heading: niq() for a single storey and for storey 2, and nir() for storey
            ' 1 of Kaidate 1.
            str1 = ma.ml.niq()
        ElseIf ma.mh.Kaidate = 1 Then
            If floorNo = 1 Then
                str1 = ma.ml.nir()
            ElseIf floorNo = 2 Then
                str1 = ma.ml.niq()
            End If
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 5
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)


        If floorNo = 1 Then
            If maincad.Radio外壁仕上11.Checked = True Then
                ' The outer-wall finish line is a fixed ma.ml string chosen by the checked button
                ' (nys(), nyt(), nyu() or nyv()). Unlike the roof finish, it does not use the
                ' button's caption.
                str1 = ma.ml.nys()
            ElseIf maincad.Radio外壁仕上12.Checked = True Then
                str1 = ma.ml.nyt()
            ElseIf maincad.Radio外壁仕上13.Checked = True Then
                str1 = ma.ml.nyu()
            ElseIf maincad.Radio外壁仕上10.Checked = True Then
                str1 = ma.ml.nyv()
            End If
        ElseIf floorNo = 2 Then
            If maincad.Radio外壁仕上21.Checked = True Then
                str1 = ma.ml.nys()
            ElseIf maincad.Radio外壁仕上22.Checked = True Then
                str1 = ma.ml.nyt()
            ElseIf maincad.Radio外壁仕上23.Checked = True Then
                str1 = ma.ml.nyu()
            ElseIf maincad.Radio外壁仕上20.Checked = True Then
                str1 = ma.ml.nyv()
            End If

        End If

        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 20
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        ' The openings note starts at PLeft + 108 and is set in 7 pt. The 9 pt font is restored
        ' before the table rows below are measured.
        fnt = New System.Drawing.Font(ma.ml.ntc(), 7, System.Drawing.FontStyle.Regular)
        If ma.mh.Kaidate = 0 Then
            ' Opening weight is the opening area times Text外壁仕上重量15, e.g. 12.5 × 0.4 = 5. A
            ' single-storey sheet always reads the storey-1 fields. The area and unit weight are
            ' printed as typed; only the product goes through Format.
            openWeight = Val(maincad.Text外壁開口面積1.Text) * Val(maincad.Text外壁仕上重量15.Text)
            str1 = ma.ml.nyw() & maincad.Text外壁開口面積1.Text & ma.ml.nyx() & maincad.Text外壁仕上重量15.Text & ma.ml.nyy() & Format(openWeight, ma.ml.kfa()) & ma.ml.nyz()
        ElseIf ma.mh.Kaidate = 1 Then
            If floorNo = 1 Then
                openWeight = Val(maincad.Text外壁開口面積1.Text) * Val(maincad.Text外壁仕上重量15.Text)
                str1 = ma.ml.nyw() & maincad.Text外壁開口面積1.Text & ma.ml.nyx() & maincad.Text外壁仕上重量15.Text & ma.ml.nyy() & Format(openWeight, ma.ml.kfa()) & ma.ml.nyz()
            ElseIf floorNo = 2 Then
                ' Storey 2 multiplies its own opening area by Text外壁仕上重量25, so the note always
                ' reads the storey's own fields.
                openWeight = Val(maincad.Text外壁開口面積2.Text) * Val(maincad.Text外壁仕上重量25.Text)
                str1 = ma.ml.nyw() & maincad.Text外壁開口面積2.Text & ma.ml.nyx() & maincad.Text外壁仕上重量25.Text & ma.ml.nyy() & Format(openWeight, ma.ml.kfa()) & ma.ml.nyz()
            End If
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 108
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        fnt = New System.Drawing.Font(ma.ml.ntc(), 9, System.Drawing.FontStyle.Regular)
        tmp = 0
        '==（外壁）================================================
        bqx = bqx + 2
        ' Outer-wall table: headers nza() through И() in columns 1 to 9, and nvw() in the Ό() font
        ' at 171.
        ColumnLineTopY = bqx
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        bqx = bqx + 2
        '１段目文字列作成
        str1 = ma.ml.nza()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 9 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nzb()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 27 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nzc()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 45 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nur()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 63 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nut()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 81 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nvv()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 99 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.lmm()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 117 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        If floorNo = 1 Then
            ' The opening-rate check box drives three places that must stay in step. When checked,
            ' the header reads nzd(), the second header row shows nzf() with the rate, and the
            ' value cell shows 1 − rate. When unchecked, those show nze(), nuy() and the opening
            ' area.
            If maincad.Check外壁開口面積率1.Checked = True Then
                str1 = ma.ml.nzd()
            Else
                str1 = ma.ml.nze()
            End If
        ElseIf floorNo = 2 Then
            If maincad.Check外壁開口面積率2.Checked = True Then
                str1 = ma.ml.nzd()
            Else
                str1 = ma.ml.nze()
            End If
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 135 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.И()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 153 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        fnt = New System.Drawing.Font(ma.ml.Ό(), 9, System.Drawing.FontStyle.Regular)
        str1 = ma.ml.nvw()
        sz = g.MeasureString(str1, fnt, 1000, sf) '描画する文字列のサイズを取得
        x = ma.mh.PLeft + 171 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        fnt = New System.Drawing.Font(ma.ml.ntc(), 9, System.Drawing.FontStyle.Regular)
        bqx = bqx + 3

        str1 = ma.ml.nuw()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 9 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        x = ma.mh.PLeft + 27 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        x = ma.mh.PLeft + 45 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        ' nuw() is measured once and placed under the first five columns, because the string does
        ' not change.
        x = ma.mh.PLeft + 63 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        x = ma.mh.PLeft + 81 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        ' lms() heads both the length column at 99 and the height column at 117.
        str1 = ma.ml.lms() 'm文字列作成
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 99 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        x = ma.mh.PLeft + 117 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        ' The second header line at 135 follows the check box. When checked it shows nzf()
        ' followed by the rate in the kfa() pattern, so a rate of 0.25 is printed after nzf().
        ' When unchecked it shows nuy(), matching an opening-area value in that column.
        If floorNo = 1 Then
            If maincad.Check外壁開口面積率1.Checked = True Then
                str1 = ma.ml.nzf() & Format(Val(maincad.Text外壁開口率1.Text), ma.ml.kfa())
            Else
                str1 = ma.ml.nuy()
            End If
        ElseIf floorNo = 2 Then
            If maincad.Check外壁開口面積率2.Checked = True Then
                str1 = ma.ml.nzf() & Format(Val(maincad.Text外壁開口率2.Text), ma.ml.kfa())
            Else
                str1 = ma.ml.nuy()
            End If
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 135 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        ' nuy() heads 153 and nuz() heads 171 in both cases.
        str1 = ma.ml.nuy()
        sz = g.MeasureString(str1, fnt, 1000, sf)

        x = ma.mh.PLeft + 153 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        fnt = New System.Drawing.Font(ma.ml.Ό(), 9, System.Drawing.FontStyle.Regular)
        str1 = ma.ml.nuz()
        sz = g.MeasureString(str1, fnt, 1000, sf) '描画する文字列のサイズを取得
        x = ma.mh.PLeft + 171 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        fnt = New System.Drawing.Font(ma.ml.ntc(), 9, System.Drawing.FontStyle.Regular)

        bqx = bqx + 2
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

        bqx = bqx + 2

        If floorNo = 1 Then
            ' Outer-wall finish weights 11 to 14 (21 to 24 for storey 2) fill columns 1 to 4. The
            ' sum at 81 is built from the same four boxes.
            str1 = Format(Val(maincad.Text外壁仕上重量11.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text外壁仕上重量21.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 9 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)


        If floorNo = 1 Then
            str1 = Format(Val(maincad.Text外壁仕上重量12.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text外壁仕上重量22.Text), ma.ml.kfa())
        End If

        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 27 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        If floorNo = 1 Then
            str1 = Format(Val(maincad.Text外壁仕上重量13.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text外壁仕上重量23.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 45 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)


        If floorNo = 1 Then
            str1 = Format(Val(maincad.Text外壁仕上重量14.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text外壁仕上重量24.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 63 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        If floorNo = 1 Then
            ' The four outer-wall finish weights are summed here, e.g. 0.15 + 0.20 + 0.05 + 0.10 =
            ' 0.50. This keeps the printed total equal to the four printed parts.
            calc = Val(maincad.Text外壁仕上重量11.Text) + Val(maincad.Text外壁仕上重量12.Text) + Val(maincad.Text外壁仕上重量13.Text) + Val(maincad.Text外壁仕上重量14.Text)
        ElseIf floorNo = 2 Then
            calc = Val(maincad.Text外壁仕上重量21.Text) + Val(maincad.Text外壁仕上重量22.Text) + Val(maincad.Text外壁仕上重量23.Text) + Val(maincad.Text外壁仕上重量24.Text)
        End If
        str1 = Format(calc, ma.ml.kfa())
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 81 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        If floorNo = 1 Then
            ' The outer-wall length goes at 99 and is read from its own box.
            str1 = Format(Val(maincad.Text外壁長1.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text外壁長2.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 99 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        ' Height divided by 1000, e.g. 2800 becomes 2.8, printed with the lmt() pattern. On a
        ' two-storey sheet the field is chosen by floorNo, as the wall-area buttons choose it:
        ' storey 1 reads Text階高２階 and storey 2 reads Text階高１階.
        If ma.mh.Kaidate = 0 Then
            calc = Val(maincad.Text階高平家.Text) / 1000
        ElseIf ma.mh.Kaidate = 1 Then
            If floorNo = 1 Then
                calc = Val(maincad.Text階高２階.Text) / 1000
            ElseIf floorNo = 2 Then
                calc = Val(maincad.Text階高１階.Text) / 1000
            End If
        End If

        ' The height is formatted with the lmt() pattern. Every other number on the sheet uses
        ' kfa().
        str1 = Format(calc, ma.ml.lmt())
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 117 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        If floorNo = 1 Then
            If maincad.Check外壁開口面積率1.Checked = True Then
                ' With the rate box checked, the cell is the remaining wall fraction, e.g. 1 −
                ' 0.25 = 0.75, and a blank rate gives 1. When unchecked, the cell is the opening
                ' area from Text外壁開口面積.
                calc = 1 - Val(maincad.Text外壁開口率1.Text)
            Else
                calc = Val(maincad.Text外壁開口面積1.Text)
            End If
        ElseIf floorNo = 2 Then
            If maincad.Check外壁開口面積率2.Checked = True Then
                calc = 1 - Val(maincad.Text外壁開口率2.Text)
            Else
                calc = Val(maincad.Text外壁開口面積2.Text)
            End If
        End If
        str1 = Format(calc, ma.ml.kfa())

        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 135 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)


        ' The wall area at 153 is read from Text外壁面積. It is not recomputed from the length, height
        ' and value at 135.
        If floorNo = 1 Then
            str1 = Format(Val(maincad.Text外壁面積1.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text外壁面積2.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 153 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        fnt = New System.Drawing.Font(ma.ml.Ό(), 9, System.Drawing.FontStyle.Regular)

        If floorNo = 1 Then
            ' The adopted weight is read from its own box. It is not derived from the cells to its
            ' left.
            str1 = Format(Val(maincad.Text外壁採用重量1.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text外壁採用重量2.Text), ma.ml.kfa())
        End If

        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 171 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        fnt = New System.Drawing.Font(ma.ml.ntc(), 9, System.Drawing.FontStyle.Regular)

        bqx = bqx + 2
        ' The outer-wall table closes with a heavy full-width rule. Its column rules are light and
        ' start at the table's own top rule.
        linePen.Width = 0.3
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        linePen.Width = 0.1
        g.DrawLine(linePen, ma.mh.PLeft + 18, ColumnLineTopY, ma.mh.PLeft + 18, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 36, ColumnLineTopY, ma.mh.PLeft + 36, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 54, ColumnLineTopY, ma.mh.PLeft + 54, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 72, ColumnLineTopY, ma.mh.PLeft + 72, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 90, ColumnLineTopY, ma.mh.PLeft + 90, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 108, ColumnLineTopY, ma.mh.PLeft + 108, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 126, ColumnLineTopY, ma.mh.PLeft + 126, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 144, ColumnLineTopY, ma.mh.PLeft + 144, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 162, ColumnLineTopY, ma.mh.PLeft + 162, bqx)
        '==（外壁）================================================

        bqx = bqx + 2

        '●内壁
        If ma.mh.Kaidate = 0 Then
            ' Inner-wall heading: nzg() for a single storey and for storey 2, and nzh() for storey
            ' 1 of Kaidate 1.
            str1 = ma.ml.nzg()
        ElseIf ma.mh.Kaidate = 1 Then
            If floorNo = 1 Then
                str1 = ma.ml.nzh()
            ElseIf floorNo = 2 Then
                str1 = ma.ml.nzg()
            End If
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 5
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        ' The inner-wall finish joins nuk() with the caption of button 11 or 12 (21 or 22). Button
        ' 10 (20) prints nothing.
        If floorNo = 1 Then
            If maincad.Radio内壁仕上11.Checked = True Then
                str1 = ma.ml.nuk() & maincad.Radio内壁仕上11.Text
            ElseIf maincad.Radio内壁仕上12.Checked = True Then
                str1 = ma.ml.nuk() & maincad.Radio内壁仕上12.Text
            ElseIf maincad.Radio内壁仕上10.Checked = True Then
                str1 = ""
            End If
        ElseIf floorNo = 2 Then
            If maincad.Radio内壁仕上21.Checked = True Then
                str1 = ma.ml.nuk() & maincad.Radio内壁仕上21.Text
            ElseIf maincad.Radio内壁仕上22.Checked = True Then
                str1 = ma.ml.nuk() & maincad.Radio内壁仕上22.Text
            ElseIf maincad.Radio内壁仕上20.Checked = True Then
                str1 = ""
            End If
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 20
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        bqx = bqx + 2
        ColumnLineTopY = bqx
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)


        bqx = bqx + 2

        '１段目文字列作成
        str1 = ma.ml.nza()
        ' The inner-wall header has one finish column fewer than the outer wall. The total moves
        ' to 63, and the rate heading nzd() at 117 is fixed, with no check box choosing between
        ' rate and area.
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 9 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nzb()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 27 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nzc()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 45 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nut()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 63 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nvv()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 81 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.lmm()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 99 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nzd() '開口率
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 117 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.И()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 135 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        str1 = ma.ml.nuv()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 153 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        fnt = New System.Drawing.Font(ma.ml.Ό(), 9, System.Drawing.FontStyle.Regular)
        str1 = ma.ml.nvw()
        sz = g.MeasureString(str1, fnt, 1000, sf) '描画する文字列のサイズを取得
        x = ma.mh.PLeft + 171 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        fnt = New System.Drawing.Font(ma.ml.ntc(), 9, System.Drawing.FontStyle.Regular)
        bqx = bqx + 3
        str1 = ma.ml.nuw()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 9 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        '２段目文字列作成
        x = ma.mh.PLeft + 27 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        x = ma.mh.PLeft + 45 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        x = ma.mh.PLeft + 63 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        str1 = ma.ml.lms()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 81 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        x = ma.mh.PLeft + 99 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        ' The rate line always shows nzf() and the inner-wall rate in the kfa() pattern. There is
        ' no opening-area alternative here.
        If floorNo = 1 Then
            str1 = ma.ml.nzf() & Format(Val(maincad.Text内壁開口率1.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = ma.ml.nzf() & Format(Val(maincad.Text内壁開口率2.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 117 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        str1 = ma.ml.nuy()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 135 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        str1 = ma.ml.nuz()
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 153 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        fnt = New System.Drawing.Font(ma.ml.Ό(), 9, System.Drawing.FontStyle.Regular)
        str1 = ma.ml.nuz()
        sz = g.MeasureString(str1, fnt, 1000, sf) '描画する文字列のサイズを取得
        x = ma.mh.PLeft + 171 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
        fnt = New System.Drawing.Font(ma.ml.ntc(), 9, System.Drawing.FontStyle.Regular)

        bqx = bqx + 2
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)


        bqx = bqx + 2

        If floorNo = 1 Then
            ' Inner-wall finish weights 11 to 13 (21 to 23) fill columns 1 to 3. The sum at 63 is
            ' built from those three boxes.
            str1 = Format(Val(maincad.Text内壁仕上重量11.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text内壁仕上重量21.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 9 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)


        If floorNo = 1 Then
            str1 = Format(Val(maincad.Text内壁仕上重量12.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text内壁仕上重量22.Text), ma.ml.kfa())
        End If

        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 27 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        If floorNo = 1 Then
            str1 = Format(Val(maincad.Text内壁仕上重量13.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text内壁仕上重量23.Text), ma.ml.kfa())
        End If

        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 45 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        If floorNo = 1 Then
            ' The three inner-wall finish weights are summed, e.g. 0.10 + 0.15 + 0.05 = 0.30.
            calc = Val(maincad.Text内壁仕上重量11.Text) + Val(maincad.Text内壁仕上重量12.Text) + Val(maincad.Text内壁仕上重量13.Text)
        ElseIf floorNo = 2 Then
            calc = Val(maincad.Text内壁仕上重量21.Text) + Val(maincad.Text内壁仕上重量22.Text) + Val(maincad.Text内壁仕上重量23.Text)
        End If

        str1 = Format(calc, ma.ml.kfa())
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 63 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        If floorNo = 1 Then
            ' The inner-wall length goes at 81, one column further left than the outer-wall
            ' length.
            str1 = Format(Val(maincad.Text内壁長1.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text内壁長2.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 81 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        ' Same height rule as the outer wall: divided by 1000, with the field chosen by floorNo on
        ' a two-storey sheet.
        If ma.mh.Kaidate = 0 Then
            calc = Val(maincad.Text階高平家.Text) / 1000
        ElseIf ma.mh.Kaidate = 1 Then
            If floorNo = 1 Then
                calc = Val(maincad.Text階高２階.Text) / 1000
            ElseIf floorNo = 2 Then
                calc = Val(maincad.Text階高１階.Text) / 1000
            End If
        End If

        str1 = Format(calc, ma.ml.lmt())
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 99 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        If floorNo = 1 Then
            ' The inner wall always prints 1 − rate; it has no opening-area alternative like the
            ' outer wall. A blank rate prints 1.
            calc = 1 - Val(maincad.Text内壁開口率1.Text)

        ElseIf floorNo = 2 Then
            calc = 1 - Val(maincad.Text内壁開口率2.Text)
        End If
        str1 = Format(calc, ma.ml.kfa())

        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 117 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        ' Inner-wall area at 135 and weight at 153 are read from their own boxes and not derived
        ' from length, height and rate.
        If floorNo = 1 Then
            str1 = Format(Val(maincad.Text内壁面積1.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text内壁面積2.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 135 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        If floorNo = 1 Then
            str1 = Format(Val(maincad.Text内壁重量1.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text内壁重量2.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 153 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        fnt = New System.Drawing.Font(ma.ml.Ό(), 9, System.Drawing.FontStyle.Regular)

        If floorNo = 1 Then
            ' The adopted inner-wall weight at 171 is again set in the Ό() font.
            str1 = Format(Val(maincad.Text内壁採用重量1.Text), ma.ml.kfa())
        ElseIf floorNo = 2 Then
            str1 = Format(Val(maincad.Text内壁採用重量2.Text), ma.ml.kfa())
        End If
        sz = g.MeasureString(str1, fnt, 1000, sf)
        x = ma.mh.PLeft + 171 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

        fnt = New System.Drawing.Font(ma.ml.ntc(), 9, System.Drawing.FontStyle.Regular)
        bqx = bqx + 2
        ' The inner-wall table closes with a heavy full-width rule and the usual nine light column
        ' rules.
        linePen.Width = 0.3
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        linePen.Width = 0.1
        g.DrawLine(linePen, ma.mh.PLeft + 18, ColumnLineTopY, ma.mh.PLeft + 18, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 36, ColumnLineTopY, ma.mh.PLeft + 36, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 54, ColumnLineTopY, ma.mh.PLeft + 54, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 72, ColumnLineTopY, ma.mh.PLeft + 72, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 90, ColumnLineTopY, ma.mh.PLeft + 90, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 108, ColumnLineTopY, ma.mh.PLeft + 108, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 126, ColumnLineTopY, ma.mh.PLeft + 126, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 144, ColumnLineTopY, ma.mh.PLeft + 144, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 162, ColumnLineTopY, ma.mh.PLeft + 162, bqx)

        '==（積雪）
        If maincad.Radio積雪有.Checked = True Then
            ' The snow note sits 3 mm below the inner wall's bottom rule. It is drawn only on the
            ' last table of the sheet (single storey, or the storey-2 pass), where no floor table
            ' follows that it could overlap. bqx is not advanced for it.
            If ma.mh.Kaidate = 0 Then
                fnt = New System.Drawing.Font(ma.ml.ntc(), 7, System.Drawing.FontStyle.Regular)
                str1 = ma.ml.Λз()
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 108
                ' y = bqx + 3 puts the note's centre 3 mm below the rule. Example: a rule at 200
                ' mm places the note's centre line at 203 mm.
                y = bqx + 3 - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
                fnt = New System.Drawing.Font(ma.ml.ntc(), 9, System.Drawing.FontStyle.Regular)
            ElseIf ma.mh.Kaidate = 1 And floorNo = 2 Then '２階建
                fnt = New System.Drawing.Font(ma.ml.ntc(), 7, System.Drawing.FontStyle.Regular)
                str1 = ma.ml.Λз()
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 108
                y = bqx + 3 - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
                fnt = New System.Drawing.Font(ma.ml.ntc(), 9, System.Drawing.FontStyle.Regular)
            End If
        End If
        '==（積雪）ここまで
        str2 = ""
        ' The outer borders are drawn heavy from bqy to the current bqx only once the last table
        ' is finished. That happens after the single pass of a one-storey sheet, or after storey
        ' 2, so one border frames both storeys.
        If ma.mh.Kaidate = 0 Then
            linePen.Width = 0.3
            g.DrawLine(linePen, ma.mh.PLeft, bqy, ma.mh.PLeft, bqx)
            g.DrawLine(linePen, ma.mh.PLeft + 180, bqy, ma.mh.PLeft + 180, bqx)
            linePen.Width = 0.1
            str1 = ma.ml.nvj()
            str2 = ma.ml.nvj()
        Else
            ' Only storey 1 of a two-storey sheet goes on to the floor table. Storey 2 draws the
            ' outer borders and jumps straight to L3.
            If ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    ' The floor table of storey 1 takes the nvk() heading.
                    str1 = ma.ml.nvk()
                End If
                If floorNo = 2 Then
                    linePen.Width = 0.3
                    g.DrawLine(linePen, ma.mh.PLeft, bqy, ma.mh.PLeft, bqx)
                    g.DrawLine(linePen, ma.mh.PLeft + 180, bqy, ma.mh.PLeft + 180, bqx)
                    linePen.Width = 0.1
                    str1 = ma.ml.nvj()
                    str2 = ma.ml.nvj()
                    GoTo L3
                End If
            End If
            ' The floor table starts 2 mm below the inner wall's bottom rule, with its heading at
            ' PLeft + 5 like the other sections.
            bqx = bqx + 2
            sz = g.MeasureString(str1, fnt, 1000, sf)
            x = ma.mh.PLeft + 5
            y = bqx - sz.Height / 2
            g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
            If floorNo = 1 Then
                ' The floor finish follows the same pattern as the inner wall: nuk() with the
                ' caption of button 11 or 12, and nothing for button 10.
                If maincad.Radio床仕上11.Checked = True Then
                    str1 = ma.ml.nuk() & maincad.Radio床仕上11.Text
                ElseIf maincad.Radio床仕上12.Checked = True Then
                    str1 = ma.ml.nuk() & maincad.Radio床仕上12.Text
                ElseIf maincad.Radio床仕上10.Checked = True Then
                    str1 = ""
                End If
            ElseIf floorNo = 2 Then
                If maincad.Radio床仕上21.Checked = True Then
                    str1 = ma.ml.nuk() & maincad.Radio床仕上21.Text
                ElseIf maincad.Radio床仕上22.Checked = True Then
                    str1 = ma.ml.nuk() & maincad.Radio床仕上22.Text
                ElseIf maincad.Radio床仕上20.Checked = True Then
                    str1 = ""
                End If

            End If
            sz = g.MeasureString(str1, fnt, 1000, sf)
            x = ma.mh.PLeft + 20
            y = bqx - sz.Height / 2
            g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
            '==（床・小屋裏面積の開きあり）
            bqx = bqx + 2
            ' The floor table's top rule. ColumnLineTopY is reset so its column rules start here.
            ColumnLineTopY = bqx
            g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

            bqx = bqx + 2
            '１段目文字列作成
            str1 = ma.ml.nzj()
            ' nzj() and nzk() head columns 1 and 2 in both variants of the floor table.
            sz = g.MeasureString(str1, fnt, 1000, sf)
            x = ma.mh.PLeft + 9 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

            str1 = ma.ml.nzk()
            sz = g.MeasureString(str1, fnt, 1000, sf)
            x = ma.mh.PLeft + 27 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)


            ' The third column is left blank for a single storey and for storey 2. Only storey 1
            ' of a two-storey sheet fills it.
            If ma.mh.Kaidate = 0 Then
                str1 = ""
            Else
                If ma.mh.Kaidate = 1 Then
                    '１段目文字列作成
                    If floorNo = 1 Then
                        str1 = ma.ml.nzl()
                    End If
                    If floorNo = 2 Then
                        str1 = ""
                    End If
                End If
            End If


            sz = g.MeasureString(str1, fnt, 1000, sf)
            x = ma.mh.PLeft + 45 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

            str1 = ma.ml.nvd()
            sz = g.MeasureString(str1, fnt, 1000, sf)
            x = ma.mh.PLeft + 63 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

            ' The attic variant of the floor table is used only for storey 1 of Kaidate 1, and
            ' only when Text小屋裏面積11 is above 0. Otherwise the plain variant is drawn. The same
            ' test is repeated for both header rows and the value row, and the columns differ
            ' between variants, so a change must be made in all three places.
            If ma.mh.Kaidate = 1 And floorNo = 1 And Val(maincad.Text小屋裏面積11.Text) > 0 Then
                ' Attic-variant headings: nvh() at 81, nvn() at 99, nvo() at 117, nvp() at 135,
                ' nuv() at 153, and nvw() in Ό() at 171.
                str1 = ma.ml.nvh() '文字列作成
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 81 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
                str1 = ma.ml.nvn()
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 99 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
                str1 = ma.ml.nvo()
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 117 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
                str1 = ma.ml.nvp()
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 135 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
                str1 = ma.ml.nuv() '文字列作成
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 153 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
                fnt = New System.Drawing.Font(ma.ml.Ό(), 9, System.Drawing.FontStyle.Regular)
                str1 = ma.ml.nvw()
                sz = g.MeasureString(str1, fnt, 1000, sf) '描画する文字列のサイズを取得
                x = ma.mh.PLeft + 171 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
                fnt = New System.Drawing.Font(ma.ml.ntc(), 9, System.Drawing.FontStyle.Regular)
            Else
                ' Plain-variant headings: nut() at 81, И() at 99, nuv() at 117, and nvw() at 171.
                ' The cells at 135 and 153 stay blank.
                str1 = ma.ml.nut()
                sz = g.MeasureString(str1, fnt, 1000, sf) '描画する文字列のサイズを取得
                x = ma.mh.PLeft + 81 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

                str1 = ma.ml.И()
                sz = g.MeasureString(str1, fnt, 1000, sf) '描画する文字列のサイズを取得
                x = ma.mh.PLeft + 99 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

                str1 = ma.ml.nuv()
                sz = g.MeasureString(str1, fnt, 1000, sf) '描画する文字列のサイズを取得
                x = ma.mh.PLeft + 117 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

                fnt = New System.Drawing.Font(ma.ml.Ό(), 9, System.Drawing.FontStyle.Regular)
                str1 = ma.ml.nvw()
                sz = g.MeasureString(str1, fnt, 1000, sf) '描画する文字列のサイズを取得
                x = ma.mh.PLeft + 171 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
                fnt = New System.Drawing.Font(ma.ml.ntc(), 9, System.Drawing.FontStyle.Regular)
            End If

            bqx = bqx + 3
            str1 = ma.ml.nuw() '×
            sz = g.MeasureString(str1, fnt, 1000, sf)
            x = ma.mh.PLeft + 9 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
            str1 = ma.ml.nuw() '×
            sz = g.MeasureString(str1, fnt, 1000, sf)
            x = ma.mh.PLeft + 27 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
            ' Same rule as the first header row: the third column is blank unless this is storey 1
            ' of a two-storey sheet.
            If ma.mh.Kaidate = 0 Then
                str1 = ""
            Else
                If ma.mh.Kaidate = 1 Then
                    If floorNo = 1 Then
                        str1 = ma.ml.nuw()
                    End If
                    If floorNo = 2 Then
                        str1 = ""
                    End If
                End If
            End If

            sz = g.MeasureString(str1, fnt, 1000, sf)
            x = ma.mh.PLeft + 45 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

            str1 = ma.ml.nuw()
            sz = g.MeasureString(str1, fnt, 1000, sf)
            x = ma.mh.PLeft + 63 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

            If ma.mh.Kaidate = 1 And floorNo = 1 And Val(maincad.Text小屋裏面積11.Text) > 0 Then
                ' Attic-variant second line: nuy() under 81 and 135, nuw() under 99 and 117, and
                ' nuz() under 153 and 171.
                str1 = ma.ml.nuy()
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 81 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

                str1 = ma.ml.nuw()
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 99 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

                str1 = ma.ml.nuw()
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 117 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

                str1 = ma.ml.nuy()
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 135 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
                str1 = ma.ml.nuz()
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 153 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
                fnt = New System.Drawing.Font(ma.ml.Ό(), 9, System.Drawing.FontStyle.Regular)
                str1 = ma.ml.nuz()
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 171 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
                fnt = New System.Drawing.Font(ma.ml.ntc(), 9, System.Drawing.FontStyle.Regular)
            Else
                ' Plain-variant second line: nuw() at 81, nuy() at 99, and nuz() at 117 and at
                ' 171.
                str1 = ma.ml.nuw()
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 81 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

                str1 = ma.ml.nuy()
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 99 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

                str1 = ma.ml.nuz()
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 117 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

                fnt = New System.Drawing.Font(ma.ml.Ό(), 9, System.Drawing.FontStyle.Regular)
                str1 = ma.ml.nuz()
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 171 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
                fnt = New System.Drawing.Font(ma.ml.ntc(), 9, System.Drawing.FontStyle.Regular)
            End If


            ' Floor value row. Columns 1 to 3 hold finish weights 11 to 13 (21 to 23), and column
            ' 4 holds the floor live load.
            bqx = bqx + 2
            g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
            bqx = bqx + 2
            If floorNo = 1 Then
                str1 = Format(Val(maincad.Text床仕上重量11.Text), ma.ml.kfa())
            ElseIf floorNo = 2 Then
                str1 = Format(Val(maincad.Text床仕上重量21.Text), ma.ml.kfa())
            End If
            sz = g.MeasureString(str1, fnt, 1000, sf)
            x = ma.mh.PLeft + 9 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
            If floorNo = 1 Then
                str1 = Format(Val(maincad.Text床仕上重量12.Text), ma.ml.kfa())
            ElseIf floorNo = 2 Then
                str1 = Format(Val(maincad.Text床仕上重量22.Text), ma.ml.kfa())
            End If
            sz = g.MeasureString(str1, fnt, 1000, sf)
            x = ma.mh.PLeft + 27 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
            If floorNo = 1 Then
                str1 = Format(Val(maincad.Text床仕上重量13.Text), ma.ml.kfa())
            ElseIf floorNo = 2 Then
                str1 = Format(Val(maincad.Text床仕上重量23.Text), ma.ml.kfa())
            End If
            ' The third floor finish is cleared for a single storey and for storey 2, matching the
            ' blank header above it.
            If ma.mh.Kaidate = 0 Then
                ' For storey 1 of Kaidate 1, the value of box 13 stays in str1. In the other cases
                ' it is blanked, matching the empty header above.
                str1 = ""
            Else
                If ma.mh.Kaidate = 1 Then
                    If floorNo = 2 Then
                        str1 = ""
                    End If
                End If
            End If
            sz = g.MeasureString(str1, fnt, 1000, sf)
            x = ma.mh.PLeft + 45 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
            If floorNo = 1 Then
                str1 = Format(Val(maincad.Text床積載荷重1.Text), ma.ml.kfa())
            ElseIf floorNo = 2 Then
                str1 = Format(Val(maincad.Text床積載荷重2.Text), ma.ml.kfa())
            End If
            sz = g.MeasureString(str1, fnt, 1000, sf)
            x = ma.mh.PLeft + 63 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

            If ma.mh.Kaidate = 1 And floorNo = 1 And Val(maincad.Text小屋裏面積11.Text) > 0 Then
                ' floorNo is 1 whenever this branch runs, so only the first arm here is ever
                ' taken.
                If floorNo = 1 Then
                    str1 = Format(Val(maincad.Text床面積1.Text), ma.ml.kfa())
                ElseIf floorNo = 2 Then
                    str1 = Format(Val(maincad.Text床面積2.Text), ma.ml.kfa())
                End If
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 81 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

                ' The attic row prints Text小屋裏荷重11 at 99, the floor live load Text床積載荷重1 again at
                ' 117, and Text小屋裏面積11 at 135. Text小屋裏面積11 is the same box whose value above 0
                ' selects this variant.
                str1 = Format(Val(maincad.Text小屋裏荷重11.Text), ma.ml.kfa())
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 99 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
                str1 = Format(Val(maincad.Text床積載荷重1.Text), ma.ml.kfa())
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 117 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
                str1 = Format(Val(maincad.Text小屋裏面積11.Text), ma.ml.kfa())
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 135 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
                If floorNo = 1 Then
                    ' In the attic variant the floor weight is printed at 153. The plain variant
                    ' prints it at 117.
                    calc = Val(maincad.Text床重量1.Text)
                ElseIf floorNo = 2 Then
                    calc = Val(maincad.Text床重量2.Text)
                End If
                str1 = Format(calc, ma.ml.kfa())
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 153 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
                fnt = New System.Drawing.Font(ma.ml.Ό(), 9, System.Drawing.FontStyle.Regular)
                If floorNo = 1 Then
                    str1 = Format(Val(maincad.Text床採用重量1.Text), ma.ml.kfa())
                ElseIf floorNo = 2 Then
                    str1 = Format(Val(maincad.Text床採用重量2.Text), ma.ml.kfa())
                End If
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 171 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
                fnt = New System.Drawing.Font(ma.ml.ntc(), 9, System.Drawing.FontStyle.Regular)
            Else
                If floorNo = 1 Then
                    ' Plain-variant total: the three floor finishes plus the live load, e.g. 0.20
                    ' + 0.10 + 0.05 + 1.80 = 2.15.
                    calc = Val(maincad.Text床仕上重量11.Text) + Val(maincad.Text床仕上重量12.Text) + Val(maincad.Text床仕上重量13.Text) + Val(maincad.Text床積載荷重1.Text)
                ElseIf floorNo = 2 Then
                    calc = Val(maincad.Text床仕上重量21.Text) + Val(maincad.Text床仕上重量22.Text) + Val(maincad.Text床仕上重量23.Text) + Val(maincad.Text床積載荷重2.Text)
                End If
                str1 = Format(calc, ma.ml.kfa())
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 81 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
                If floorNo = 1 Then
                    ' In the plain variant, the floor area is at 99 and the floor weight at 117.
                    ' Both are read from their own boxes.
                    str1 = Format(Val(maincad.Text床面積1.Text), ma.ml.kfa())
                ElseIf floorNo = 2 Then
                    str1 = Format(Val(maincad.Text床面積2.Text), ma.ml.kfa())
                End If
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 99 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)

                If floorNo = 1 Then
                    calc = Val(maincad.Text床重量1.Text)
                ElseIf floorNo = 2 Then
                    calc = Val(maincad.Text床重量2.Text)
                End If
                str1 = Format(calc, ma.ml.kfa())
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 117 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
                fnt = New System.Drawing.Font(ma.ml.Ό(), 9, System.Drawing.FontStyle.Regular)
                If floorNo = 1 Then
                    ' The adopted floor weight at 171 is printed in both variants, in the Ό()
                    ' font.
                    str1 = Format(Val(maincad.Text床採用重量1.Text), ma.ml.kfa())
                ElseIf floorNo = 2 Then
                    str1 = Format(Val(maincad.Text床採用重量2.Text), ma.ml.kfa())
                End If
                sz = g.MeasureString(str1, fnt, 1000, sf)
                x = ma.mh.PLeft + 171 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(str1, fnt, System.Drawing.Brushes.Black, x, y)
                fnt = New System.Drawing.Font(ma.ml.ntc(), 9, System.Drawing.FontStyle.Regular)
            End If
            '==（床・小屋裏面積の開きあり）
            bqx = bqx + 2
            ' The floor table closes with a heavy full-width rule and light column rules from its
            ' own top rule.
            linePen.Width = 0.3
            g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
            linePen.Width = 0.1
            g.DrawLine(linePen, ma.mh.PLeft + 18, ColumnLineTopY, ma.mh.PLeft + 18, bqx)
            g.DrawLine(linePen, ma.mh.PLeft + 36, ColumnLineTopY, ma.mh.PLeft + 36, bqx)
            g.DrawLine(linePen, ma.mh.PLeft + 54, ColumnLineTopY, ma.mh.PLeft + 54, bqx)
            g.DrawLine(linePen, ma.mh.PLeft + 72, ColumnLineTopY, ma.mh.PLeft + 72, bqx)
            g.DrawLine(linePen, ma.mh.PLeft + 90, ColumnLineTopY, ma.mh.PLeft + 90, bqx)
            g.DrawLine(linePen, ma.mh.PLeft + 108, ColumnLineTopY, ma.mh.PLeft + 108, bqx)
            g.DrawLine(linePen, ma.mh.PLeft + 126, ColumnLineTopY, ma.mh.PLeft + 126, bqx)
            g.DrawLine(linePen, ma.mh.PLeft + 144, ColumnLineTopY, ma.mh.PLeft + 144, bqx)
            g.DrawLine(linePen, ma.mh.PLeft + 162, ColumnLineTopY, ma.mh.PLeft + 162, bqx)
        End If
' End of a storey pass. A single-storey sheet (Kaidate 0) finishes after one pass. When Kaidate is
' 1 or 2 and storey 1 has just been drawn, floorNo becomes 2 and control jumps back to the roof
' step. Every section below is then drawn again with the storey-2 controls. bqx is not reset, so
' the second storey's tables are printed under the first on the same page.
L3:
        ' The first matching branch decides what happens next. A single-storey sheet, or storey 2
        ' of Kaidate 1, matches a branch with no statements and the method returns, whatever
        ' ベタ基礎印刷Chk holds. After the repeated pass floorNo is 2, so no branch jumps again.
        If ma.mh.Kaidate = 0 And floorNo = 1 Then
        ElseIf ma.mh.Kaidate = 1 And floorNo = 2 Then
            If ma.mh.ベタ基礎印刷Chk = True Then

            Else

            End If
        ElseIf floorNo = 1 And (ma.mh.Kaidate = 1 Or ma.mh.Kaidate = 2) Then
            ' floorNo must change before the jump. This is the only place it changes, and every
            ' storey-dependent read branches on it. If it stayed 1, this same branch would be
            ' taken again at the end of the repeated pass.
            floorNo = 2
            GoTo from
        ElseIf floorNo = 2 And (ma.mh.Kaidate = 1 Or ma.mh.Kaidate = 2) Then
        ElseIf floorNo = 1 And (ma.mh.Kaidate = 1 Or ma.mh.Kaidate = 2) Then
            floorNo = 2
            GoTo from
        End If
        If floorNo = 2 And (ma.mh.Kaidate = 1 Or ma.mh.Kaidate = 2) Then
        End If

    End Sub

End Class
