Partial Public Class insatu
    Inherits System.Windows.Forms.Form

#Region "排力・壁量計算書" '①

    ''' <summary>
    ''' Draws the whole performance-grade page onto gr. Every x position is PLeft plus an offset
    ''' inside a table 180 units wide, and bqx is the y cursor that moves down the page. bqy holds
    ''' the top of the current framed table, for its side borders, and ColumnLineTopY holds the top of its
    ''' column dividers.
    ''' </summary>
    Private Sub 準耐力壁等計算描画2(ByVal gr As System.Drawing.Graphics)
        ' x and y are recomputed before every DrawString as the top-left corner of the text, in
        ' the same units as PLeft and PTop. y starts at 0 because a local Single with no
        ' initializer is zero.
        Dim y As Single
        Dim pen As System.Drawing.Pen
        Dim fnt As System.Drawing.Font
        Dim fontSize As Single
        ' One black pen draws every rule on the page. Its Width is switched between thin and heavy
        ' before each group of lines, so each DrawLine uses whatever width was set last. The pen
        ' is disposed on each of the three exits: the normal end, the early footnote exit and the
        ' error handler.
        pen = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        fontSize = 9
        ' Each font change below disposes the old Font before it creates the next one, so only one
        ' Font object is live at a time. This first 9-point font is replaced by the 12-point title
        ' font before any text is drawn.
        fnt = New System.Drawing.Font(ma.mh.InsatuFont, fontSize, System.Drawing.FontStyle.Regular)

        Dim x As Single
        Dim sf As System.Drawing.StringFormat
        ' This one default StringFormat is passed to every MeasureString call, while DrawString
        ' gets none. Each measured size is used only to center or right-align text against a fixed
        ' offset.
        sf = New StringFormat

        ' Indexes 1 and 2 are the ground and upper floor. Index 0 is never written here, and index
        ' 2 stays 0 when the upper-floor rows are skipped.
        Dim reqX(2) As Single
        Dim reqY(2) As Single
        ' workValue first carries the wind amount picked for the current row, so the
        ' required-amount test compares exactly the value that was printed. In the quasi-bearing
        ' section it later holds the truncated ratio.
        Dim workValue As Single
        Dim sz As System.Drawing.SizeF
        ' weightText is used only to cut the numeric part out of the two weight labels.
        Dim weightText As String
        ' ratio is read only in the quasi-bearing ratio table, where it chooses the verdict text
        ' and its color.
        Dim ratio As Single = 0
        weightText = ""

        ' Any runtime error from here on jumps to 補正エラー, which stamps large gray text over
        ' whatever is already drawn. A label without ma.ml.lpw reaches it through Strings.Left
        ' with length -1, and so does a value longer than 10 characters through Space with a
        ' negative count.
        On Error GoTo 補正エラー
        On Error GoTo 補正エラー
        ' Only the page title is set in 12 point, and the tables go back to 9 point.
        fontSize = 12
        fnt.Dispose()
        fnt = New System.Drawing.Font(ma.mh.InsatuFont, fontSize, System.Drawing.FontStyle.Regular)

        ' btv is not declared in this method, so it is shared text state. If TaiSinTokyu is not 1,
        ' 2 or 3, none of these branches assigns it, and the wind suffix below is appended to
        ' whatever btv already held.
        If ma.mh.TaiSinTokyu = 1 Then
            btv = ma.ml.ΜΓ
        ElseIf ma.mh.TaiSinTokyu = 2 Then
            btv = ma.ml.ΜΔ
        ElseIf ma.mh.TaiSinTokyu = 3 Then
            btv = ma.ml.ΜΕ
        End If
        ' A TaiHuTokyu other than 1 or 2 appends nothing, which leaves only the seismic part of
        ' the title.
        If ma.mh.TaiHuTokyu = 1 Then
            btv &= ma.ml.ΜΖ
        ElseIf ma.mh.TaiHuTokyu = 2 Then
            btv &= ma.ml.ΜΗ
        End If
        ' The 6000 layout width keeps the title on one line, so sz gives its full width for
        ' centering.
        sz = gr.MeasureString(btv, fnt, 6000, sf)
        ' This centers the text in the 180-wide table. A width of 60 gives x = PLeft + 60.
        x = ma.mh.PLeft + ((180 - sz.Width) / 2)
        ' Both branches give the same y. For any other Kaidate, y keeps its initial 0 and the
        ' title is drawn at the very top of the coordinate space.
        If ma.mh.Kaidate = 1 Then
            y = ma.mh.PTop + 2
        ElseIf ma.mh.Kaidate = 0 Then
            y = ma.mh.PTop + 2
        End If
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        fontSize = 9
        fnt.Dispose()
        fnt = New System.Drawing.Font(ma.mh.InsatuFont, fontSize, System.Drawing.FontStyle.Regular)

        ' Throughout, 0.1 is used for inner rules and 0.3 for the outer frame and table edges.
        pen.Width = 0.1

        ' As with the title, both branches start the frame 8 below PTop. For any other Kaidate,
        ' bqx is not assigned here and keeps the value it held before this call.
        If ma.mh.Kaidate = 1 Then
            bqx = ma.mh.PTop + 8
        ElseIf ma.mh.Kaidate = 0 Then
            bqx = ma.mh.PTop + 8
        End If
        ' bqy keeps the top of this frame. The side borders are drawn from it once the last row is
        ' known.
        bqy = bqx

        ' The outer top edge is drawn heavy, and the pen then goes back to thin for the rules
        ' inside the frame.
        pen.Width = 0.3
        gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
        pen.Width = 0.1

        bqx = bqx + 4
        btv = ma.ml.ΜΘ
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + ((180 - sz.Width) / 2)
        ' Subtracting half the height centers the text on bqx. Each row is a rule, 4 down to the
        ' text center, then 4 down to the next rule.
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        ' This rule closes the title row, and the cursor then steps 4 to the next text center.
        bqx = bqx + 4
        gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)

        bqx = bqx + 4
        ' Only the height of this measurement is used, to center the three texts of this row
        ' vertically.
        btv = ma.ml.luy
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        ' In the seismic grade cell, grades 1 and 2 have their own text, and every other value, 3
        ' included, shows ΜΛ.
        If ma.mh.TaiSinTokyu = 1 Then
            btv = ma.ml.ΜΙ
        ElseIf ma.mh.TaiSinTokyu = 2 Then
            btv = ma.ml.ΜΚ
        Else
            btv = ma.ml.ΜΛ
        End If
        ' The three cells of this row are left-aligned at fixed offsets 10, 40 and 100 instead of
        ' centered. All three use the height measured for luy.
        x = ma.mh.PLeft + 10
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        ' Val yields 0 for non-numeric input, so an unreadable snow depth prints as zero.
        If My.Forms.maincad.Radio積雪有.Checked Then
            ' The snow depth is read from the main form while drawing, so the page shows whatever
            ' the form holds at that moment, formatted with ma.ml.kfa and followed by lms.
            btv = ma.ml.ΜΜ() & Format(Val(My.Forms.maincad.Text積雪厚.Text), ma.ml.kfa) & ma.ml.lms
        Else
            btv = ma.ml.ΜΞ
        End If
        x = ma.mh.PLeft + 40
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        ' In the wind cell, grade 1 shows ΜΟ and every other value shows ΜΠ.
        If ma.mh.TaiHuTokyu = 1 Then
            btv = ma.ml.ΜΟ
        Else
            btv = ma.ml.ΜΠ
        End If
        x = ma.mh.PLeft + 100
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        bqx = bqx + 4
        ' ColumnLineTopY marks where the divider at PLeft+40 starts, below the grade row.
        ColumnLineTopY = bqx

        ' This is the rule under the grade row. The single column divider starts from this height.
        gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
        bqx = bqx + 4

        ' The upper-floor weight row needs Kaidate to equal 1 exactly, while the two tables below
        ' print their upper-floor rows for any non-zero Kaidate. For example, Kaidate = 2 skips
        ' this row but still prints the upper-floor rows further down.
        If ma.mh.Kaidate = 1 Then
            btv = ma.ml.ΜΡ
            sz = gr.MeasureString(btv, fnt, 2000, sf)
            ' The row label sits at a fixed left margin of 5, inside the 0 to 40 cell left of the
            ' divider.
            x = ma.mh.PLeft + 5
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            ' Trim and then Mid from position 2 drop the first visible character of the label.
            weightText = Trim(My.Forms.maincad.Label性能表示元重量２階.Text)
            ' A trimmed label made of one leading character, then a number, then lpw and more text
            ' comes out of this step starting with the number.
            weightText = Mid(weightText, 2)

            ' This keeps only the text before the first ma.ml.lpw. If lpw comes right after the
            ' dropped character, the result is empty.
            btv = Strings.Left(weightText, InStr(weightText, ma.ml.lpw, CompareMethod.Binary) - 1)
            ' This left-pads to 10 characters, and subtracting the measured width makes the right
            ' edge land at PLeft+55.
            btv = Space(10 - Len(btv)) & btv
            sz = gr.MeasureString(btv, fnt, 3000, sf)
            x = ma.mh.PLeft + 55 - sz.Width
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            ' lqk is centered at 60, between the weight that ends at 55 and the coefficient that
            ' ends at 75.
            btv = ma.ml.lqk
            sz = gr.MeasureString(btv, fnt, 2000, sf)
            x = ma.mh.PLeft + 60 - sz.Width / 2
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            ' Both floor rows read this same coefficient label, so the two rows always show an
            ' identical factor.
            btv = My.Forms.maincad.Label耐震等級補正係数.Text
            btv = Space(10 - Len(btv)) & btv
            sz = gr.MeasureString(btv, fnt, 3000, sf)
            x = ma.mh.PLeft + 75 - sz.Width
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            ' Д is centered at 80, between the coefficient and the result.
            btv = ma.ml.Д
            sz = gr.MeasureString(btv, fnt, 2000, sf)
            x = ma.mh.PLeft + 80 - sz.Width / 2
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            ' The result is joined to ΜΣ by concatenation, so it appears in the value's default
            ' text form, with no ma.ml.kfa pattern and no padding, before it is right-aligned at
            ' 105.
            btv = ma.mh.TaiSinKabeRyo(2) & ma.ml.ΜΣ
            sz = gr.MeasureString(btv, fnt, 3000, sf)
            x = ma.mh.PLeft + 105 - sz.Width
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            ' This rule goes under the upper-floor row, and the cursor then steps to the next text
            ' center.
            bqx = bqx + 4
            gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
            bqx = bqx + 4
        End If '２階の場合

        ' The ground-floor weight row prints for every Kaidate and uses the same column positions
        ' as the upper-floor row.
        btv = ma.ml.ΜΤ
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 5
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        weightText = Trim(My.Forms.maincad.Label性能表示元重量１階.Text)
        weightText = Mid(weightText, 2)
        ' This is the same extraction as for the upper-floor label, with the same error path when
        ' lpw is missing.
        btv = Strings.Left(weightText, InStr(weightText, ma.ml.lpw, CompareMethod.Binary) - 1)
        btv = Space(10 - Len(btv)) & btv
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 55 - sz.Width
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = ma.ml.lqk
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 60 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = My.Forms.maincad.Label耐震等級補正係数.Text
        btv = Space(10 - Len(btv)) & btv
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 75 - sz.Width
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = ma.ml.Д
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 80 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        ' The ground-floor result reads index 0 of TaiSinKabeRyo, while the upper-floor row reads
        ' index 2.
        btv = ma.mh.TaiSinKabeRyo(0) & ma.ml.ΜΣ
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 105 - sz.Width
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        bqx = bqx + 4

        gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
        bqx = bqx + 4

        ' In the wind row, the label is at 5 and the wind amount is right-aligned at 55.
        btv = ma.ml.ΜΥ
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 5
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        ' Wind grade 2 shows TaiHuKabeRyo, and any other value shows HuatuRyoku. The same rule
        ' repeats in every wind cell.
        If ma.mh.TaiHuTokyu = 2 Then
            btv = CStr(ma.mh.TaiHuKabeRyo)
        Else
            btv = CStr(ma.mh.HuatuRyoku)
        End If
        ' A value that is already 10 characters long gets an empty pad, since Space(0) is an empty
        ' string.
        btv = Space(10 - Len(btv)) & btv
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 55 - sz.Width
        y = bqx - sz.Height / 2
        ' The suffix is appended after measuring, so only the number ends at PLeft+55 and the
        ' suffix runs on to the right.
        btv &= ma.ml.ΜΦ & ma.mh.KijunHusoku & ma.ml.ΜΧ
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        bqx = bqx + 4

        ' The bottom of the grade table is drawn heavy, and so are both of its sides.
        pen.Width = 0.3
        gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
        ' The frame sides run from bqy to the bottom rule, so bqy must not change between the top
        ' rule and here.
        gr.DrawLine(pen, CSng(ma.mh.PLeft), bqy, CSng(ma.mh.PLeft), bqx)
        gr.DrawLine(pen, CSng(ma.mh.PLeft + 180), bqy, CSng(ma.mh.PLeft + 180), bqx)
        pen.Width = 0.1
        ' The single divider at 40 runs from ColumnLineTopY down to the bottom edge. It crosses
        ' every row below the grade row but not the title or the grade row.
        gr.DrawLine(pen, ma.mh.PLeft + 40, ColumnLineTopY, ma.mh.PLeft + 40, bqx)
        ' The heavy pen is set for the top edge of the required-amount table.
        pen.Width = 0.3
        ' A 5-unit gap separates this table from the next.
        bqx = bqx + 5
        ' bqy is reset to this table's top, so its side borders start here and not at the previous
        ' table.
        bqy = bqx
        gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
        bqx = bqx + 4

        ' This title uses the same seismic part as the page title with different wind suffixes, ΜΨ
        ' and ΜΩ. The same rule about an unassigned btv applies here.
        If ma.mh.TaiSinTokyu = 1 Then
            btv = ma.ml.ΜΓ
        ElseIf ma.mh.TaiSinTokyu = 2 Then
            btv = ma.ml.ΜΔ
        ElseIf ma.mh.TaiSinTokyu = 3 Then
            btv = ma.ml.ΜΕ
        End If
        If ma.mh.TaiHuTokyu = 1 Then
            btv &= ma.ml.ΜΨ
        ElseIf ma.mh.TaiHuTokyu = 2 Then
            btv &= ma.ml.ΜΩ
        End If
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        ' The center at 90 is the midpoint of the 180-wide table, the same placement that (180 -
        ' width) / 2 gives.
        x = ma.mh.PLeft + 90 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        pen.Width = 0.3
        bqx = bqx + 4
        ' The column dividers of this table start under its title row.
        ColumnLineTopY = bqx
        gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
        bqx = bqx + 4
        ' The header takes two text lines, the first on this center and the second 4 further down,
        ' with no rule between them.
        btv = ma.ml.lmh
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        ' Header centers are midpoints of the cells between the dividers drawn at the end of this
        ' table. For example, 6.25 is the middle of 0 to 12.5 and 142.5 the middle of 130 to 155,
        ' so moving a divider means moving its center too.
        x = ma.mh.PLeft + 6.25 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = ma.ml.lmi
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 18.75 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = ma.ml.nvh
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 35 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = ma.ml.njc
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 55 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = ma.ml.ΜΪ
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 77.5 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = ma.ml.ΜΫ
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 100 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = ma.ml.lsm
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 120 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = ma.ml.Μά
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 142.5 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = ma.ml.Μέ
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 167.5 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)


        '必要壁量
        bqx = bqx + 4

        ' On the second header line, only the columns from 25 onward get text. The floor and
        ' direction columns stay blank.
        btv = ma.ml.nuy
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 35 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        ' Μή appears under both the 55 and 120 columns, and Μί under 77.5, 142.5 and 167.5.
        btv = ma.ml.Μή
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 55 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = ma.ml.Μί
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 77.5 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = ma.ml.Μΰ
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 100 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = ma.ml.Μή
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 120 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = ma.ml.Μί
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 142.5 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = ma.ml.Μί
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 167.5 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        ' This rule closes the two-line header.
        bqx = bqx + 4
        gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)

        ' The upper-floor rows print for any Kaidate other than 0. The quasi-bearing rows further
        ' down need Kaidate = 1.
        If ma.mh.Kaidate = 0 Then
        Else
            ' The upper-floor block has two rows, X then Y, each 8 units tall.
            bqx = bqx + 4
            btv = ma.ml.mzp
            sz = gr.MeasureString(btv, fnt, 2000, sf)
            x = ma.mh.PLeft + 6.25 - sz.Width / 2
            ' The floor label, area, unit amount and seismic amount cover both the X and Y rows.
            ' So they are centered on bqx+4, the boundary between the two rows.
            y = bqx + 4 - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            ' luw marks the X row and lvb marks the Y row in the direction column at 18.75.
            btv = ma.ml.luw
            sz = gr.MeasureString(btv, fnt, 2000, sf)
            x = ma.mh.PLeft + 18.75 - sz.Width / 2
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            ' KeisanHoho 11 takes its floor area from Af用床面積, and every other method uses
            ' TyokuYukaMenseki.
            If ma.mh.KeisanHoho = 11 Then
                btv = Format(ma.mh.Af用床面積(2), ma.ml.kfa)
            Else
                btv = Format(ma.mh.TyokuYukaMenseki(2), ma.ml.kfa)
            End If
            ' Padding and measuring give a right edge at 40 inside the 25 to 45 cell. Like the
            ' floor label, the area is centered vertically on the X/Y boundary.
            btv = Space(10 - Len(btv)) & btv
            sz = gr.MeasureString(btv, fnt, 3000, sf)
            x = ma.mh.PLeft + 40 - sz.Width
            y = bqx + 4 - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            ' The unit amount is assigned with no Format pattern and centered at 55 in the 45 to
            ' 65 cell.
            btv = ma.mh.Seino_TanJisinKaberyo(2)
            sz = gr.MeasureString(btv, fnt, 3000, sf)
            x = ma.mh.PLeft + 55 - sz.Width / 2
            y = bqx + 4 - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            ' The seismic amount spans both direction rows, with its right edge at 85 inside the
            ' 65 to 90 cell.
            btv = Format(ma.mh.Seino_JisinjiKabeRyo(2), ma.ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sz = gr.MeasureString(btv, fnt, 3000, sf)
            x = ma.mh.PLeft + 85 - sz.Width
            y = bqx + 4 - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            ' The simple-calculation option selects the Kani areas. The same choice repeats for
            ' each floor and direction.
            If My.Forms.maincad.Radio簡易計算.Checked = True Then
                btv = Format(ma.mh.KaniMitukeMensekiX(2), ma.ml.kfa)
            Else
                btv = Format(ma.mh.MitukeMensekiX(2), ma.ml.kfa)
            End If

            ' The right edge is 105, in the 90 to 110 cell.
            btv = Space(10 - Len(btv)) & btv
            sz = gr.MeasureString(btv, fnt, 3000, sf)
            x = ma.mh.PLeft + 105 - sz.Width
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            ' The wind unit value is centered at 120 with no padding, and it repeats on each
            ' direction row.
            If ma.mh.TaiHuTokyu = 2 Then
                btv = CStr(ma.mh.TaiHuKabeRyo)
            Else
                btv = CStr(ma.mh.HuatuRyoku)
            End If

            sz = gr.MeasureString(btv, fnt, 3000, sf)
            x = ma.mh.PLeft + 120 - sz.Width / 2
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            ' btv and workValue are set from the same element, so the printed wind amount and the
            ' one compared below match.
            If ma.mh.TaiHuTokyu = 2 Then
                btv = Format(ma.mh.Seino_HuatujiKabeRyoX(2), ma.ml.kfa)
                workValue = ma.mh.Seino_HuatujiKabeRyoX(2)
            Else
                btv = Format(ma.mh.HuatujiKabeRyoX(2), ma.ml.kfa)
                workValue = ma.mh.HuatujiKabeRyoX(2)
            End If
            btv = Space(10 - Len(btv)) & btv
            sz = gr.MeasureString(btv, fnt, 3000, sf)
            ' The right edge is 150, in the 130 to 155 cell.
            x = ma.mh.PLeft + 150 - sz.Width
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)


            ' The required amount is the larger of the seismic and wind amounts, for example 20.5
            ' against 18.0 gives 20.5. reqX and reqY keep it for the sufficiency table below.
            If ma.mh.Seino_JisinjiKabeRyo(2) >= workValue Then
                reqX(2) = ma.mh.Seino_JisinjiKabeRyo(2)
            Else
                reqX(2) = workValue
            End If
            ' The chosen required amount is printed with its right edge at 175, in the last cell.
            btv = Format(reqX(2), ma.ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sz = gr.MeasureString(btv, fnt, 3000, sf)
            x = ma.mh.PLeft + 175 - sz.Width
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            pen.Width = 0.1
            bqx = bqx + 4
            ' The rule between the X and Y rows covers only the cells that differ per direction.
            ' The spanning cells stay unbroken.
            gr.DrawLine(pen, CSng(ma.mh.PLeft + 12.5), bqx, CSng(ma.mh.PLeft + 25), bqx)
            gr.DrawLine(pen, CSng(ma.mh.PLeft + 90), bqx, CSng(ma.mh.PLeft + 180), bqx)
            bqx = bqx + 4

            ' In the Y row of the upper floor, the floor label, area, unit amount and seismic
            ' amount were already drawn across both rows, so only the cells that differ per
            ' direction are drawn here.
            btv = ma.ml.lvb
            sz = gr.MeasureString(btv, fnt, 2000, sf)
            x = ma.mh.PLeft + 18.75 - sz.Width / 2
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            If My.Forms.maincad.Radio簡易計算.Checked = True Then
                btv = Format(ma.mh.KaniMitukeMensekiY(2), ma.ml.kfa)
            Else
                btv = Format(ma.mh.MitukeMensekiY(2), ma.ml.kfa)
            End If

            btv = Space(10 - Len(btv)) & btv
            sz = gr.MeasureString(btv, fnt, 3000, sf)
            x = ma.mh.PLeft + 105 - sz.Width
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            If ma.mh.TaiHuTokyu = 2 Then
                btv = CStr(ma.mh.TaiHuKabeRyo)
            Else
                btv = CStr(ma.mh.HuatuRyoku)
            End If

            sz = gr.MeasureString(btv, fnt, 3000, sf)
            x = ma.mh.PLeft + 120 - sz.Width / 2
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            If ma.mh.TaiHuTokyu = 2 Then
                btv = Format(ma.mh.Seino_HuatujiKabeRyoY(2), ma.ml.kfa)
                workValue = ma.mh.Seino_HuatujiKabeRyoY(2)
            Else
                btv = Format(ma.mh.HuatujiKabeRyoY(2), ma.ml.kfa)
                workValue = ma.mh.HuatujiKabeRyoY(2)
            End If
            btv = Space(10 - Len(btv)) & btv
            sz = gr.MeasureString(btv, fnt, 3000, sf)
            x = ma.mh.PLeft + 150 - sz.Width
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            ' The Y required amount reuses the seismic amount from the X row, and only the wind
            ' amount differs. For example, seismic 20.5 with wind X 18.0 and wind Y 22.0 gives
            ' reqX(2) = 20.5 and reqY(2) = 22.0.
            If ma.mh.Seino_JisinjiKabeRyo(2) >= workValue Then
                reqY(2) = ma.mh.Seino_JisinjiKabeRyo(2)
            Else
                reqY(2) = workValue
            End If

            btv = Format(reqY(2), ma.ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sz = gr.MeasureString(btv, fnt, 3000, sf)
            x = ma.mh.PLeft + 175 - Math.Round(sz.Width, 0)
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            ' A heavier rule closes each floor block.
            pen.Width = 0.3
            bqx = bqx + 4
            gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
            pen.Width = 0.1

        End If '２階

        ' The ground-floor block of the required-amount table prints for every Kaidate. It fills
        ' reqX(1) and reqY(1), which the sufficiency table reads later.
        bqx = bqx + 4
        btv = ma.ml.moy
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 6.25 - sz.Width / 2
        y = bqx + 4 - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = ma.ml.luw
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 18.75 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        ' This is the same area choice as for the upper floor, at index 1.
        If ma.mh.KeisanHoho = 11 Then
            btv = Format(ma.mh.Af用床面積(1), ma.ml.kfa)
        Else
            btv = Format(ma.mh.TyokuYukaMenseki(1), ma.ml.kfa)
        End If
        btv = Space(10 - Len(btv)) & btv
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 40 - sz.Width
        y = bqx + 4 - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        ' The ground-floor unit amount is unformatted and centered at 55.
        btv = ma.mh.Seino_TanJisinKaberyo(1)
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 55 - sz.Width / 2
        y = bqx + 4 - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = Format(ma.mh.Seino_JisinjiKabeRyo(1), ma.ml.kfa)
        btv = Space(10 - Len(btv)) & btv
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 85 - sz.Width
        y = bqx + 4 - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)


        If My.Forms.maincad.Radio簡易計算.Checked = True Then
            btv = Format(ma.mh.KaniMitukeMensekiX(1), ma.ml.kfa)
        Else
            btv = Format(ma.mh.MitukeMensekiX(1), ma.ml.kfa)
        End If
        btv = Space(10 - Len(btv)) & btv
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 105 - sz.Width
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        If ma.mh.TaiHuTokyu = 2 Then
            btv = CStr(ma.mh.TaiHuKabeRyo)
        Else
            btv = CStr(ma.mh.HuatuRyoku)
        End If

        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 120 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        ' As on the upper floor, the printed wind amount and workValue come from the same element.
        If ma.mh.TaiHuTokyu = 2 Then
            btv = Format(ma.mh.Seino_HuatujiKabeRyoX(1), ma.ml.kfa)
            workValue = ma.mh.Seino_HuatujiKabeRyoX(1)
        Else
            btv = Format(ma.mh.HuatujiKabeRyoX(1), ma.ml.kfa)
            workValue = ma.mh.HuatujiKabeRyoX(1)
        End If
        btv = Space(10 - Len(btv)) & btv
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 150 - sz.Width
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        ' This uses the same larger-of rule for the ground floor.
        If ma.mh.Seino_JisinjiKabeRyo(1) >= workValue Then
            reqX(1) = ma.mh.Seino_JisinjiKabeRyo(1)
        Else
            reqX(1) = workValue
        End If

        btv = Format(reqX(1), ma.ml.kfa)
        btv = Space(10 - Len(btv)) & btv
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 175 - sz.Width
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        ' This partial rule between the X and Y rows leaves the spanning cells from 0 to 12.5 and
        ' from 25 to 90 unbroken.
        pen.Width = 0.1
        bqx = bqx + 4
        gr.DrawLine(pen, CSng(ma.mh.PLeft + 12.5), bqx, CSng(ma.mh.PLeft + 25), bqx)
        gr.DrawLine(pen, CSng(ma.mh.PLeft + 90), bqx, CSng(ma.mh.PLeft + 180), bqx)

        bqx = bqx + 4
        ' The ground-floor Y row again draws only the cells that differ per direction.
        btv = ma.ml.lvb
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 18.75 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        If My.Forms.maincad.Radio簡易計算.Checked = True Then
            btv = Format(ma.mh.KaniMitukeMensekiY(1), ma.ml.kfa)
        Else
            btv = Format(ma.mh.MitukeMensekiY(1), ma.ml.kfa)
        End If
        btv = Space(10 - Len(btv)) & btv
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 105 - sz.Width
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        If ma.mh.TaiHuTokyu = 2 Then
            btv = CStr(ma.mh.TaiHuKabeRyo)
        Else
            btv = CStr(ma.mh.HuatuRyoku)
        End If

        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 120 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        If ma.mh.TaiHuTokyu = 2 Then
            btv = Format(ma.mh.Seino_HuatujiKabeRyoY(1), ma.ml.kfa)
            workValue = ma.mh.Seino_HuatujiKabeRyoY(1)
        Else
            btv = Format(ma.mh.HuatujiKabeRyoY(1), ma.ml.kfa)
            workValue = ma.mh.HuatujiKabeRyoY(1)
        End If
        btv = Space(10 - Len(btv)) & btv
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 150 - sz.Width
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        ' reqY(1) is computed here by the larger-of rule. The sufficiency table prints it and
        ' divides by it.
        If ma.mh.Seino_JisinjiKabeRyo(1) >= workValue Then
            reqY(1) = ma.mh.Seino_JisinjiKabeRyo(1)
        Else
            reqY(1) = workValue
        End If
        btv = Format(reqY(1), ma.ml.kfa)
        btv = Format(ma.mh.Seino_HituyoKabeRyoY(1), ma.ml.kfa)
        btv = Space(10 - Len(btv)) & btv
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 175 - sz.Width
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        ' These lines draw the bottom edge and sides of the required-amount table. bqy still holds
        ' the top that was set before its title row.
        pen.Width = 0.3
        bqx = bqx + 4
        gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
        gr.DrawLine(pen, CSng(ma.mh.PLeft), bqy, CSng(ma.mh.PLeft), bqx)
        gr.DrawLine(pen, CSng(ma.mh.PLeft + 180), bqy, CSng(ma.mh.PLeft + 180), bqx)

        pen.Width = 0.1
        ' These divider offsets must stay aligned with the header centers above.
        gr.DrawLine(pen, ma.mh.PLeft + 12.5, ColumnLineTopY, ma.mh.PLeft + 12.5, bqx)
        gr.DrawLine(pen, ma.mh.PLeft + 25, ColumnLineTopY, ma.mh.PLeft + 25, bqx)
        gr.DrawLine(pen, ma.mh.PLeft + 45, ColumnLineTopY, ma.mh.PLeft + 45, bqx)
        gr.DrawLine(pen, ma.mh.PLeft + 65, ColumnLineTopY, ma.mh.PLeft + 65, bqx)
        gr.DrawLine(pen, ma.mh.PLeft + 90, ColumnLineTopY, ma.mh.PLeft + 90, bqx)
        gr.DrawLine(pen, ma.mh.PLeft + 110, ColumnLineTopY, ma.mh.PLeft + 110, bqx)

        ' The dividers at 130 and 155 bound the two wind cells and the required-amount cell.
        gr.DrawLine(pen, ma.mh.PLeft + 130, ColumnLineTopY, ma.mh.PLeft + 130, bqx)
        gr.DrawLine(pen, ma.mh.PLeft + 155, ColumnLineTopY, ma.mh.PLeft + 155, bqx)

        pen.Width = 0.3
        ' After a 5-unit gap, the sufficiency table starts with bqy reset to its top.
        bqx = bqx + 5
        bqy = bqx
        gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
        bqx = bqx + 4
        ' Second table, provided amount against required amount per floor and direction.
        btv = ma.ml.Μα
        ' The title is centered at 90, and the column dividers start under it.
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 90 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        pen.Width = 0.3
        bqx = bqx + 4
        ColumnLineTopY = bqx
        gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
        bqx = bqx + 4
        btv = ma.ml.lmh
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 6.25 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = ma.ml.lmi
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 18.75 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        ' The headers sit at 50, 100 and 152.5, the middles of the cells 25 to 75, 75 to 125 and
        ' 125 to 180. Those cells are bounded by the dividers drawn at the end of this table.
        btv = ma.ml.Μβ
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 50 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = ma.ml.Μγ
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 100 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = ma.ml.ltq
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 152.5 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        ' On the second header line, Μδ goes under both amount columns and nothing goes under the
        ' ratio column.
        bqx = bqx + 4

        btv = ma.ml.Μδ
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 50 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        ' This draws the same text and measurement a second time, centered under the
        ' required-amount column.
        x = ma.mh.PLeft + 100 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
        bqx = bqx + 4

        gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)

        ' The upper-floor rows print for any non-zero Kaidate, the same condition as in the
        ' required-amount table. So reqX(2) and reqY(2) are set whenever they are read here.
        If ma.mh.Kaidate = 0 Then
        Else
            bqx = bqx + 4
            btv = ma.ml.mzp
            sz = gr.MeasureString(btv, fnt, 2000, sf)
            x = ma.mh.PLeft + 6.25 - sz.Width / 2
            y = bqx + 4 - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            btv = ma.ml.luw
            sz = gr.MeasureString(btv, fnt, 2000, sf)
            x = ma.mh.PLeft + 18.75 - sz.Width / 2
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            ' The provided amount is right-aligned at 55, inside the 25 to 75 cell.
            btv = Format(ma.mh.Seino_SumKabeRyoX(2), ma.ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sz = gr.MeasureString(btv, fnt, 3000, sf)
            x = ma.mh.PLeft + 55 - sz.Width
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            ' reqX(2) must already be set by the upper-floor rows of the first table, in the same
            ' Kaidate branch.
            btv = Format(reqX(2), ma.ml.kfa)
            btv = Space(10 - Len(btv)) & btv

            sz = gr.MeasureString(btv, fnt, 3000, sf)
            ' The required amount is right-aligned at 105, inside the 75 to 125 cell.
            x = ma.mh.PLeft + 105 - sz.Width
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
            ' Fix before dividing by 100 truncates the ratio to two decimals instead of rounding
            ' it. For example, 20.49 / 20.5 = 0.9995 prints 0.99, so a shortfall never shows as
            ' 1.00.
            btv = Format(Fix(ma.mh.Seino_SumKabeRyoX(2) * 100 / reqX(2)) / 100, ma.ml.kfa)
            ' The verdict compares the unrounded amounts, not the printed ratio. Red appears only
            ' when the required amount exceeds the provided amount.
            If reqX(2) < ma.mh.Seino_SumKabeRyoX(2) Then
                ' A provided amount above the required one appends Με, and equality appends Μζ.
                ' Both are drawn in black after the If. For example, provided 21.0 against
                ' required 20.5 gives 102.43, which truncates to 102 and prints as 1.02 with Με.
                btv &= ma.ml.Με
            ElseIf reqX(2) = ma.mh.Seino_SumKabeRyoX(2) Then
                btv &= ma.ml.Μζ
            Else
                ' This path measures, places and draws its text in red, then jumps over the black
                ' drawing. Its placement has to stay identical to the black path below.
                btv &= ma.ml.Μη
                sz = gr.MeasureString(btv, fnt, 3000, sf)
                x = ma.mh.PLeft + 152.5 - sz.Width / 2
                y = bqx - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Red, x, y)
                GoTo jump3
            End If
            sz = gr.MeasureString(btv, fnt, 3000, sf)
            x = ma.mh.PLeft + 152.5 - sz.Width / 2
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
jump3:
            pen.Width = 0.1

            bqx = bqx + 4
            ' The rule between the direction rows runs from 12.5 to the right edge, because in
            ' this table only the floor label spans both rows.
            gr.DrawLine(pen, CSng(ma.mh.PLeft + 12.5), bqx, CSng(ma.mh.PLeft + 180), bqx)

            bqx = bqx + 4
            btv = ma.ml.lvb
            sz = gr.MeasureString(btv, fnt, 2000, sf)
            x = ma.mh.PLeft + 18.75 - sz.Width / 2
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            btv = Format(ma.mh.Seino_SumKabeRyoY(2), ma.ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sz = gr.MeasureString(btv, fnt, 3000, sf)
            x = ma.mh.PLeft + 55 - sz.Width
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

            btv = Format(reqY(2), ma.ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sz = gr.MeasureString(btv, fnt, 3000, sf)
            x = ma.mh.PLeft + 105 - sz.Width
            y = bqx - sz.Height / 2

            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
            ' The Y ratio for the upper floor is truncated in the same way as the X ratio.
            btv = Format(Fix(ma.mh.Seino_SumKabeRyoY(2) * 100 / reqY(2)) / 100, ma.ml.kfa)


            If reqY(2) < ma.mh.Seino_SumKabeRyoY(2) Then
                btv &= ma.ml.Με
            ElseIf reqY(2) = ma.mh.Seino_SumKabeRyoY(2) Then
                btv &= ma.ml.Μζ

            Else
                btv &= ma.ml.Μη
                sz = gr.MeasureString(btv, fnt, 3000, sf)
                x = ma.mh.PLeft + 152.5 - sz.Width / 2
                y = bqx - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Red, x, y)
                GoTo jump7
            End If
            sz = gr.MeasureString(btv, fnt, 3000, sf)
            x = ma.mh.PLeft + 152.5 - sz.Width / 2
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

jump7:
            ' A heavy rule closes the upper-floor block.
            pen.Width = 0.3
            bqx = bqx + 4
            gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
            pen.Width = 0.1
        End If '２階

        ' The ground-floor sufficiency rows print for every Kaidate. They use reqX(1) and reqY(1)
        ' from the required-amount table.
        bqx = bqx + 4
        btv = ma.ml.moy
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 6.25 - sz.Width / 2
        y = bqx + 4 - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = ma.ml.luw
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 18.75 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = Format(ma.mh.Seino_SumKabeRyoX(1), ma.ml.kfa)
        btv = Space(10 - Len(btv)) & btv
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 55 - sz.Width
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = Format(reqX(1), ma.ml.kfa)
        btv = Space(10 - Len(btv)) & btv
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 105 - sz.Width
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
        ' The ground-floor X ratio uses the same truncation and the same verdict rule.
        btv = Format(Fix(ma.mh.Seino_SumKabeRyoX(1) * 100 / reqX(1)) / 100, ma.ml.kfa)
        If reqX(1) < ma.mh.Seino_SumKabeRyoX(1) Then
            btv &= ma.ml.Με
        ElseIf reqX(1) = ma.mh.Seino_SumKabeRyoX(1) Then
            btv &= ma.ml.Μζ
        Else
            btv &= ma.ml.Μη
            sz = gr.MeasureString(btv, fnt, 3000, sf)
            x = ma.mh.PLeft + 152.5 - sz.Width / 2
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Red, x, y)
            GoTo jump4
        End If
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 153 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
jump4:
        pen.Width = 0.1

        bqx = bqx + 4
        ' This partial rule separates the ground-floor X and Y rows.
        gr.DrawLine(pen, CSng(ma.mh.PLeft + 12.5), bqx, CSng(ma.mh.PLeft + 180), bqx)

        bqx = bqx + 4
        btv = ma.ml.lvb
        sz = gr.MeasureString(btv, fnt, 2000, sf)
        x = ma.mh.PLeft + 18.75 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = Format(ma.mh.Seino_SumKabeRyoY(1), ma.ml.kfa)
        btv = Space(10 - Len(btv)) & btv
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 55 - sz.Width
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

        btv = Format(reqY(1), ma.ml.kfa)
        btv = Space(10 - Len(btv)) & btv
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 105 - sz.Width
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
        btv = Format(Fix(ma.mh.Seino_SumKabeRyoY(1) * 100 / reqY(1)) / 100, ma.ml.kfa)

        If reqY(1) < ma.mh.Seino_SumKabeRyoY(1) Then
            btv &= ma.ml.Με
        ElseIf reqY(1) = ma.mh.Seino_SumKabeRyoY(1) Then
            btv &= ma.ml.Μζ
        Else
            btv &= ma.ml.Μη
            sz = gr.MeasureString(btv, fnt, 3000, sf)
            x = ma.mh.PLeft + 152.5 - sz.Width / 2
            y = bqx - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Red, x, y)
            GoTo jump5
        End If
        sz = gr.MeasureString(btv, fnt, 3000, sf)
        x = ma.mh.PLeft + 152.5 - sz.Width / 2
        y = bqx - sz.Height / 2
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
jump5:
        pen.Width = 0.3
        bqx = bqx + 4
        gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
        ' The sides run from bqy, which was set at the top of the sufficiency table.
        gr.DrawLine(pen, CSng(ma.mh.PLeft), bqy, CSng(ma.mh.PLeft), bqx)
        gr.DrawLine(pen, CSng(ma.mh.PLeft + 180), bqy, CSng(ma.mh.PLeft + 180), bqx)
        pen.Width = 0.1

        ' The dividers at 12.5, 25, 75 and 125 match the header centers of this table.
        gr.DrawLine(pen, ma.mh.PLeft + 12.5, ColumnLineTopY, ma.mh.PLeft + 12.5, bqx)
        gr.DrawLine(pen, ma.mh.PLeft + 25, ColumnLineTopY, ma.mh.PLeft + 25, bqx)
        gr.DrawLine(pen, ma.mh.PLeft + 75, ColumnLineTopY, ma.mh.PLeft + 75, bqx)
        gr.DrawLine(pen, ma.mh.PLeft + 125, ColumnLineTopY, ma.mh.PLeft + 125, bqx)

        ' The quasi-bearing wall tables print only when the checkbox is on and 準耐力壁有Flg is True.
        If My.Forms.maincad.Check性能準耐力壁割合.Checked = True Then

            ' 準耐力壁有Flg is not declared in this method, so its value comes from shared state.
            If 準耐力壁有Flg Then
                ' The font is rebuilt at 9 point, the same size that is already in use.
                fontSize = 9
                fnt.Dispose()
                fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
                ' Rows in these tables are 6 units tall, using 3-unit steps, unlike the 8-unit
                ' rows above.
                bqx = bqx + 4
                ' bqy marks the top of the ratio table for its side borders.
                bqy = bqx
                pen.Width = 0.3
                gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)

                bqx = bqx + 3
                btv = ma.ml.Μθ
                ' The title is centered over the full 180 width.
                sz = gr.MeasureString(btv, fnt, 1000, sf)
                x = ma.mh.PLeft + ((180 - sz.Width) / 2)
                y = bqx - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

                bqx = bqx + 3
                ' The dividers of this table start under its title.
                ColumnLineTopY = bqx

                gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
                bqx = bqx + 3

                btv = ma.ml.lmh
                sz = gr.MeasureString(btv, fnt, 1000, sf)
                ' The floor column is centered at 10, in the 0 to 20 cell.
                x = ma.mh.PLeft + 10 - sz.Width / 2
                y = bqx - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

                btv = ma.ml.ksb
                sz = gr.MeasureString(btv, fnt, 1000, sf)
                ' Column centers are 10, 60 and 140, the middles of the cells split at 20 and 100.
                x = ma.mh.PLeft + 60 - sz.Width / 2
                y = bqx - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

                btv = ma.ml.ksa
                sz = gr.MeasureString(btv, fnt, 1000, sf)
                x = ma.mh.PLeft + 140 - sz.Width / 2
                y = bqx - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

                bqx = bqx + 3
                gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
                bqx = bqx + 3
                ' The upper-floor ratio row needs Kaidate to equal 1 exactly, unlike the rows in
                ' the earlier tables.
                If ma.mh.Kaidate = 1 Then
                    '２階のみ
                    btv = ma.ml.mzp
                    sz = gr.MeasureString(btv, fnt, 1000, sf)
                    x = ma.mh.PLeft + 10 - sz.Width / 2
                    y = bqx - sz.Height / 2
                    gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

                    ' workValue is cut to two decimals for printing, while ratio keeps the full
                    ' value for the 0.5 test. For example, 5.97 / 10.0 prints 0.59 but is tested
                    ' as 0.597.
                    workValue = Fix(ma.mh.Seino_JUNKabeRyoX(2) / ma.mh.Seino_HituyoKabeRyoX(2) * 100) / 100
                    ratio = ma.mh.Seino_JUNKabeRyoX(2) / ma.mh.Seino_HituyoKabeRyoX(2)
                    ' The pair text shows the quasi-bearing amount, then lmg, then the required
                    ' amount, each formatted with ma.ml.kfa.
                    btv = Format(ma.mh.Seino_JUNKabeRyoX(2), ma.ml.kfa) & ma.ml.lmg & Format(ma.mh.Seino_HituyoKabeRyoX(2), ma.ml.kfa)

                    sz = gr.MeasureString(btv, fnt, 1000, sf)
                    ' The pair text is left-aligned at 25 and the ratio text is right-aligned at
                    ' 95, both inside the 20 to 100 X cell.
                    x = ma.mh.PLeft + 25
                    y = bqx - sz.Height / 2
                    gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

                    ' When none of the three tests holds, btv still holds the pair text from
                    ' above, and that text is drawn again in black at the ratio position.
                    If ratio < 0.5 Then
                        ' A ratio below 0.5 appends Μι and a ratio of exactly 0.5 appends Μκ, both
                        ' drawn in black. A ratio above 0.5 appends Μλ and is drawn in red. For
                        ' example, 4.0 against 10.0 gives 0.4, which gets Μι and prints in black.
                        btv = ma.ml.tte & Format(workValue, ma.ml.kfa) & ma.ml.Μι
                    ElseIf ratio = 0.5 Then
                        btv = ma.ml.tte & Format(workValue, ma.ml.kfa) & ma.ml.Μκ
                    ElseIf ratio > 0.5 Then
                        btv = ma.ml.tte & Format(workValue, ma.ml.kfa) & ma.ml.Μλ
                        sz = gr.MeasureString(btv, fnt, 1000, sf)
                        x = ma.mh.PLeft + 95 - sz.Width
                        y = bqx - sz.Height / 2
                        gr.DrawString(btv, fnt, System.Drawing.Brushes.Red, x, y)
                        ' The red path draws its own text and then skips the black drawing. Both
                        ' paths use the same position, so a layout change must be made in both
                        ' places.
                        GoTo jumpNEWM
                    End If
                    sz = gr.MeasureString(btv, fnt, 1000, sf)
                    x = ma.mh.PLeft + 95 - sz.Width
                    y = bqx - sz.Height / 2
                    gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
jumpNEWM:
                    workValue = Fix(ma.mh.Seino_JUNKabeRyoY(2) / ma.mh.Seino_HituyoKabeRyoY(2) * 100) / 100
                    ratio = ma.mh.Seino_JUNKabeRyoY(2) / ma.mh.Seino_HituyoKabeRyoY(2)
                    btv = Format(ma.mh.Seino_JUNKabeRyoY(2), ma.ml.kfa) & ma.ml.lmg & Format(ma.mh.Seino_HituyoKabeRyoY(2), ma.ml.kfa)

                    sz = gr.MeasureString(btv, fnt, 1000, sf)
                    ' In the Y cell, the pair is left-aligned at 105 and the ratio is
                    ' right-aligned at 176, inside the 100 to 180 cell.
                    x = ma.mh.PLeft + 105
                    y = bqx - sz.Height / 2
                    gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

                    If ratio < 0.5 Then
                        btv = ma.ml.tte & Format(workValue, ma.ml.kfa) & ma.ml.Μι
                    ElseIf ratio = 0.5 Then
                        btv = ma.ml.tte & Format(workValue, ma.ml.kfa) & ma.ml.Μκ
                    ElseIf ratio > 0.5 Then
                        btv = ma.ml.tte & Format(workValue, ma.ml.kfa) & ma.ml.Μλ
                        sz = gr.MeasureString(btv, fnt, 1000, sf)
                        x = ma.mh.PLeft + 176 - sz.Width
                        y = bqx - sz.Height / 2
                        gr.DrawString(btv, fnt, System.Drawing.Brushes.Red, x, y)
                        GoTo jumpNEWM5
                    End If
                    sz = gr.MeasureString(btv, fnt, 1000, sf)
                    x = ma.mh.PLeft + 176 - sz.Width
                    y = bqx - sz.Height / 2
                    gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
jumpNEWM5:
                    bqx = bqx + 3
                    pen.Width = 0.1

                    ' A thin rule separates the upper-floor and ground-floor rows.
                    gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
                    bqx = bqx + 3
                End If

                ' The ground-floor rows always print in this section.
                btv = ma.ml.moy
                sz = gr.MeasureString(btv, fnt, 1000, sf)
                x = ma.mh.PLeft + 10 - sz.Width / 2
                y = bqx - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
                ' The ground-floor X ratio keeps the same pair of truncated and full values as on
                ' the upper floor.
                workValue = Fix(ma.mh.Seino_JUNKabeRyoX(1) / ma.mh.Seino_HituyoKabeRyoX(1) * 100) / 100
                ratio = ma.mh.Seino_JUNKabeRyoX(1) / ma.mh.Seino_HituyoKabeRyoX(1)
                btv = Format(ma.mh.Seino_JUNKabeRyoX(1), ma.ml.kfa) & ma.ml.lmg & Format(ma.mh.Seino_HituyoKabeRyoX(1), ma.ml.kfa)

                sz = gr.MeasureString(btv, fnt, 1000, sf)
                x = ma.mh.PLeft + 25
                y = bqx - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

                If ratio < 0.5 Then
                    btv = ma.ml.tte & Format(workValue, ma.ml.kfa) & ma.ml.Μι
                ElseIf ratio = 0.5 Then
                    btv = ma.ml.tte & Format(workValue, ma.ml.kfa) & ma.ml.Μκ
                ElseIf ratio > 0.5 Then
                    btv = ma.ml.tte & Format(workValue, ma.ml.kfa) & ma.ml.Μλ
                    sz = gr.MeasureString(btv, fnt, 1000, sf)
                    x = ma.mh.PLeft + 95 - sz.Width
                    y = bqx - sz.Height / 2
                    gr.DrawString(btv, fnt, System.Drawing.Brushes.Red, x, y)
                    GoTo jump2
                End If
                sz = gr.MeasureString(btv, fnt, 1000, sf)
                x = ma.mh.PLeft + 95 - sz.Width
                y = bqx - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
jump2:
                ' The ground-floor Y ratio follows the same steps, on the right-hand cell.
                workValue = Fix(ma.mh.Seino_JUNKabeRyoY(1) / ma.mh.Seino_HituyoKabeRyoY(1) * 100) / 100
                ratio = ma.mh.Seino_JUNKabeRyoY(1) / ma.mh.Seino_HituyoKabeRyoY(1)
                btv = Format(ma.mh.Seino_JUNKabeRyoY(1), ma.ml.kfa) & ma.ml.lmg & Format(ma.mh.Seino_HituyoKabeRyoY(1), ma.ml.kfa)

                sz = gr.MeasureString(btv, fnt, 1000, sf)
                x = ma.mh.PLeft + 105
                y = bqx - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

                If ratio < 0.5 Then
                    btv = ma.ml.tte & Format(workValue, ma.ml.kfa) & ma.ml.Μι
                ElseIf ratio = 0.5 Then
                    btv = ma.ml.tte & Format(workValue, ma.ml.kfa) & ma.ml.Μκ
                ElseIf ratio > 0.5 Then
                    btv = ma.ml.tte & Format(workValue, ma.ml.kfa) & ma.ml.Μλ
                    sz = gr.MeasureString(btv, fnt, 1000, sf)
                    x = ma.mh.PLeft + 176 - sz.Width
                    y = bqx - sz.Height / 2
                    gr.DrawString(btv, fnt, System.Drawing.Brushes.Red, x, y)
                    GoTo jump6
                End If
                sz = gr.MeasureString(btv, fnt, 1000, sf)
                x = ma.mh.PLeft + 176 - sz.Width
                y = bqx - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
jump6:
                bqx = bqx + 3
                pen.Width = 0.3
                ' This closes the ratio table, using the bqy set at its top.
                gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
                gr.DrawLine(pen, CSng(ma.mh.PLeft), bqy, CSng(ma.mh.PLeft), bqx)
                gr.DrawLine(pen, CSng(ma.mh.PLeft + 180), bqy, CSng(ma.mh.PLeft + 180), bqx)
                pen.Width = 0.1

                ' These dividers must match the 10, 60 and 140 column centers.
                gr.DrawLine(pen, ma.mh.PLeft + 20, ColumnLineTopY, ma.mh.PLeft + 20, bqx)
                gr.DrawLine(pen, ma.mh.PLeft + 100, ColumnLineTopY, ma.mh.PLeft + 100, bqx)

                ' After a 4-unit gap, the count table begins with its own top in bqy.
                bqx = bqx + 4
                bqy = bqx
                pen.Width = 0.3
                gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
                bqx = bqx + 3
                ' The count table title is centered over the 180 width.
                btv = ma.ml.Μμ
                sz = gr.MeasureString(btv, fnt, 1000, sf)
                x = ma.mh.PLeft + ((180 - sz.Width) / 2)
                y = bqx - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
                bqx = bqx + 3
                ColumnLineTopY = bqx

                gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
                bqx = bqx + 3

                btv = ma.ml.lmh
                sz = gr.MeasureString(btv, fnt, 1000, sf)
                x = ma.mh.PLeft + 10 - sz.Width / 2
                y = bqx - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

                btv = ma.ml.ksb
                sz = gr.MeasureString(btv, fnt, 1000, sf)
                ' Column centers are 46.5, 99.5 and 153, the middles of the cells split at 20, 73
                ' and 126.
                x = ma.mh.PLeft + 46.5 - sz.Width / 2
                y = bqx - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

                btv = ma.ml.ksa
                sz = gr.MeasureString(btv, fnt, 1000, sf)
                x = ma.mh.PLeft + 99.5 - sz.Width / 2
                y = bqx - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

                ' The third column, lok, is centered at 153 over the 126 to 180 cell.
                btv = ma.ml.lok
                sz = gr.MeasureString(btv, fnt, 1000, sf)
                x = ma.mh.PLeft + 153 - sz.Width / 2
                y = bqx - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

                bqx = bqx + 3
                gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
                bqx = bqx + 3

                ' i and j drive the two CadData scans, and isWall holds the Boolean result of the
                ' first four tests.
                Dim i As Integer
                Dim j As Integer
                Dim isWall As Object
                ' upperWallCount keeps the upper-floor count, because bsq is reused for the ground
                ' floor below.
                Dim upperWallCount As Integer = 0

                ' The upper-floor count row needs Kaidate to equal 1.
                If ma.mh.Kaidate = 1 Then
                    btv = ma.ml.mzp
                    sz = gr.MeasureString(btv, fnt, 1000, sf)
                    x = ma.mh.PLeft + 10 - sz.Width / 2
                    y = bqx - sz.Height / 2
                    gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

                    ' A zero count shows the mrf text instead of a number with a unit.
                    If ma.mh.Seino_JUNKabeRyoX15(2) = 0 Then
                        btv = ma.ml.mrf
                    Else
                        ' A non-zero value is joined to Μν by concatenation, so it prints in its
                        ' default text form.
                        btv = ma.mh.Seino_JUNKabeRyoX15(2) & ma.ml.Μν
                    End If
                    sz = gr.MeasureString(btv, fnt, 1000, sf)
                    x = ma.mh.PLeft + 46.5 - sz.Width / 2
                    y = bqx - sz.Height / 2
                    gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

                    If ma.mh.Seino_JUNKabeRyoY15(2) = 0 Then
                        btv = ma.ml.mrf
                    Else
                        btv = ma.mh.Seino_JUNKabeRyoY15(2) & ma.ml.Μν
                    End If
                    sz = gr.MeasureString(btv, fnt, 1000, sf)
                    x = ma.mh.PLeft + 99.5 - sz.Width / 2
                    y = bqx - sz.Height / 2
                    gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

                    ' This counts CadData rows where column 0 is 41, column 8 is 2, column 6
                    ' exceeds 1.5 and column 11 is 1. Columns 1 and 3, and columns 2 and 4, must
                    ' each also differ by at least 100. A row of 0,0,100,150 passes, while
                    ' 0,0,300,50 does not.
                    bsq = 0
                    ' When LineCount is 0 the loop does not run and the cell shows the mrf text.
                    For i = 1 To ma.mh.LineCount
                        ' VB And does not short-circuit, so every listed column is read for every
                        ' row from 1 to LineCount. CadData needs valid entries for all of those
                        ' rows and columns.
                        isWall = (ma.mh.CadData(i, 0) = 41 And ma.mh.CadData(i, 8) = 2 And ma.mh.CadData(i, 6) > 1.5 And ma.mh.CadData(i, 11) = 1)
                        ' Both coordinate differences are absolute values, so swapping a row's end
                        ' points gives the same result.
                        If isWall And Math.Abs(ma.mh.CadData(i, 1) - ma.mh.CadData(i, 3)) >= 100 And Math.Abs(ma.mh.CadData(i, 2) - ma.mh.CadData(i, 4)) >= 100 Then
                            bsq = bsq + 1
                        End If
                    Next
                    upperWallCount = bsq
                    If bsq = 0 Then
                        btv = ma.ml.mrf
                    Else
                        btv = CStr(bsq) & ma.ml.Μν
                    End If

                    sz = gr.MeasureString(btv, fnt, 1000, sf)
                    ' The count is centered at 153.
                    x = ma.mh.PLeft + 153 - sz.Width / 2
                    y = bqx - sz.Height / 2
                    gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

                    ' A thin rule separates the two floor rows.
                    bqx = bqx + 3
                    pen.Width = 0.1
                    gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
                    bqx = bqx + 3

                End If

                ' The ground-floor count row prints for every Kaidate.
                btv = ma.ml.moy
                sz = gr.MeasureString(btv, fnt, 1000, sf)
                x = ma.mh.PLeft + 10 - sz.Width / 2
                y = bqx - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

                If ma.mh.Seino_JUNKabeRyoX15(1) = 0 Then
                    btv = ma.ml.mrf
                Else
                    btv = ma.mh.Seino_JUNKabeRyoX15(1) & ma.ml.Μν
                End If
                sz = gr.MeasureString(btv, fnt, 1000, sf)
                x = ma.mh.PLeft + 46.5 - sz.Width / 2
                y = bqx - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

                If ma.mh.Seino_JUNKabeRyoY15(1) = 0 Then
                    btv = ma.ml.mrf
                Else
                    btv = ma.mh.Seino_JUNKabeRyoY15(1) & ma.ml.Μν
                End If
                sz = gr.MeasureString(btv, fnt, 1000, sf)
                x = ma.mh.PLeft + 99.5 - sz.Width / 2
                y = bqx - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

                ' This uses the same test with column 8 equal to 1, and it overwrites the
                ' upper-floor count in bsq.
                bsq = 0
                For j = 1 To ma.mh.LineCount
                    ' The row test is the same as for the upper floor, except that column 8 must
                    ' equal 1.
                    isWall = (ma.mh.CadData(j, 0) = 41 And ma.mh.CadData(j, 8) = 1 And ma.mh.CadData(j, 6) > 1.5 And ma.mh.CadData(j, 11) = 1)
                    If isWall And Math.Abs(ma.mh.CadData(j, 1) - ma.mh.CadData(j, 3)) >= 100 And Math.Abs(ma.mh.CadData(j, 2) - ma.mh.CadData(j, 4)) >= 100 Then
                        bsq = bsq + 1
                    End If
                Next
                If bsq = 0 Then
                    btv = ma.ml.mrf
                Else
                    btv = CStr(bsq) & ma.ml.Μν
                End If

                sz = gr.MeasureString(btv, fnt, 1000, sf)
                x = ma.mh.PLeft + 153 - sz.Width / 2
                y = bqx - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)

                ' This closes the count table, using the bqy set at its top.
                bqx = bqx + 3
                pen.Width = 0.3
                gr.DrawLine(pen, CSng(ma.mh.PLeft), bqx, CSng(ma.mh.PLeft + 180), bqx)
                gr.DrawLine(pen, CSng(ma.mh.PLeft), bqy, CSng(ma.mh.PLeft), bqx)
                gr.DrawLine(pen, CSng(ma.mh.PLeft + 180), bqy, CSng(ma.mh.PLeft + 180), bqx)
                pen.Width = 0.1

                ' These dividers must match the 46.5, 99.5 and 153 column centers.
                gr.DrawLine(pen, ma.mh.PLeft + 20, ColumnLineTopY, ma.mh.PLeft + 20, bqx)
                gr.DrawLine(pen, ma.mh.PLeft + 73, ColumnLineTopY, ma.mh.PLeft + 73, bqx)
                gr.DrawLine(pen, ma.mh.PLeft + 126, ColumnLineTopY, ma.mh.PLeft + 126, bqx)

                ' Here bsq holds only the ground-floor count. The footnote is skipped only when
                ' that count, the upper-floor count and all four JUNKabeRyo15 values are zero.
                If ma.mh.Seino_JUNKabeRyoX15(1) = 0 And ma.mh.Seino_JUNKabeRyoX15(2) = 0 And ma.mh.Seino_JUNKabeRyoY15(1) = 0 And ma.mh.Seino_JUNKabeRyoY15(2) = 0 And bsq = 0 And upperWallCount = 0 Then
                    ' The early exit disposes the pen and the font before leaving, as the normal
                    ' end does.
                    pen.Dispose()
                    fnt.Dispose()
                    Exit Sub
                End If
                ' The footnote is set in 7 point type, right-aligned to the table edge just below
                ' the frame.
                fontSize = 7
                fnt.Dispose()
                fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
                ' The footnote's center is only 2 below the frame's bottom edge.
                bqx = bqx + 2
                btv = ma.ml.Μξ
                sz = gr.MeasureString(btv, fnt, 1000, sf)
                x = ma.mh.PLeft + 180 - sz.Width
                y = bqx - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, y)
                ' The font is set back to 9 point and then disposed at the end of the method.
                fontSize = 9
                fnt.Dispose()
                fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
            End If
        End If
        ' At the normal end, both drawing objects are released.
        pen.Dispose()
        fnt.Dispose()
        ' Without this exit, the normal path would fall through into the error drawing.
        Exit Sub
        'ここから下は、従来のエラーの場合
補正エラー:
        ' The font name comes from ma.ml.Ό rather than InsatuFont.
        fontSize = 72
        ' fnt was created before the handler was installed, so a Font object exists whenever an
        ' error lands here. An error raised inside this handler is not caught by it and passes to
        ' the caller.
        fnt.Dispose()
        ' The error text uses a 72-point bold font.
        fnt = New System.Drawing.Font(ma.ml.Ό, fontSize, System.Drawing.FontStyle.Bold)
        btv = ma.ml.nxn
        sz = gr.MeasureString(btv, fnt, 5000, sf)
        ' The error text is centered on x = 105 in page units, independent of PLeft.
        x = 105 - sz.Width / 2
        ' The text is centered vertically 140 below PTop.
        y = ma.mh.PTop + 140 - sz.Height / 2
        ' The gray text is drawn over whatever part of the page was already drawn, and drawing
        ' does not resume after the statement that failed.
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Gray, x, y)
        pen.Dispose()
        fnt.Dispose()
    End Sub

#End Region

End Class
