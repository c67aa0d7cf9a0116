Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the whole report page onto gr in millimetres. It prints a centred title, then an input
    ''' summary block unless ma.mh.ベタ基礎印刷Chk is set, then up to four load tables for each storey
    ''' pass. Every figure is read from maincad controls at draw time, so the page shows whatever
    ''' the form holds when printing runs. One running y moves down the page, and tableTop, rowTop,
    ''' weightColTop and eaveRowTop keep block tops so vertical rules can be drawn once the bottoms
    ''' are known. The jumps to h_Kaidan2, h_Kaidan3 and h_Kaidan4 skip tables whose weight reads as
    ''' zero, and leave the loop after the last wall table.
    ''' </summary>
    Private Sub 柱小径描画2( _
          ByVal gr As System.Drawing.Graphics _
          )

        ' weight is reused three ways. It holds the sum of the three roof unit loads, then the
        ' rounded roof weight read back from its printed text, and in the floor table the figure
        ' taken from a 床長重量 label. area holds the roof area between its read and the product it
        ' feeds.
        Dim weight, area, work1, work2, work3 As Single

        Dim fnt As System.Drawing.Font
        Dim counter As Integer

        ' y is the rule or text centre line being drawn, in millimetres once PageUnit changes. A
        ' plain row adds 2 mm to reach its text centre and 2 mm more to reach its closing rule,
        ' and heading bands add 2.5 or 3 mm between their two lines. The other five keep earlier y
        ' values so vertical rules can run from a block top down to the current y.
        Dim y, tableTop, rowTop, lengthRowTop, weightColTop, eaveRowTop As Single

        ' floorNo counts the storey pass inside the Do loop. It starts at 1 and is set to 2 once,
        ' at the end of the first pass of a two-storey layout. Every test on floorNo is combined
        ' with a Kaidate = 1 test.
        Dim floorNo As Integer


        Dim fontSize As Single

        fontSize = 9


        floorNo = 1

        counter = 0

        fnt = New System.Drawing.Font(ma.ml.Ό, 9, Drawing.FontStyle.Regular)

        ' Sfa is one default StringFormat shared by every MeasureString call. The DrawString calls
        ' pass no format, so Sfa shapes only the widths and heights used to place text.
        Dim Sfa As New System.Drawing.StringFormat()

        weight = 0
        area = 0
        work1 = 0
        work2 = 0
        work3 = 0

        Dim sz As SizeF

        Dim x As Single
        Dim textY As Single

        Dim sp As Single

        sp = 0

        Dim SenP As Pen

        ' SenP is the only pen in the method, and its Width is changed in place. Each DrawLine
        ' uses whatever width was set last.
        SenP = New Pen(Color.Black)
        ' Pen width is taken in the page unit at draw time. After the switch to millimetres, 0.1
        ' draws a 0.1 mm hairline; 0.3 is used for outer borders and section rules.
        SenP.Width = 0.1

        '積雪増し分計算
        If maincad.Radio積雪有.Checked Then
            ' Gives depth × unit load × 0.035, rounded up to 0.01 the same way as the roof weight.
            ' Depth 30 and unit load 20 give 30 × 20 × 0.35 × 10 = 2100; + 0.9 = 2100.9, Fix gives
            ' 2100, / 100 gives 21. Blank or non-numeric boxes read as 0 through Val.
            sp = (Fix(Val(maincad.Text積雪厚.Text) * Val(maincad.Text積雪単位荷重.Text) * 0.35 * 10 + 0.9)) / 100
        End If


        ' From here on all coordinates, pen widths and MeasureString results are in millimetres.
        ' The report is 180 mm wide, starting at PLeft.
        gr.PageUnit = Drawing.GraphicsUnit.Millimeter

        ' The title is the only text in ma.mh.InsatuFont at 12 pt. Everything after it uses
        ' ma.ml.ntc or ma.ml.Ό at 9 or 7 pt.
        fnt = New System.Drawing.Font(ma.mh.InsatuFont, 12, Drawing.FontStyle.Regular)
        btv = ma.ml.Λв
        ' Layout widths of 1000 and 5000 mm are far wider than any text, so every string is
        ' measured as a single line.
        sz = gr.MeasureString(btv, fnt, 1000, Sfa)

        ' Title centred over the 180 mm table, whose centre is PLeft + 90.
        x = ma.mh.PLeft + 90 - sz.Width / 2
        ' The title's top edge sits at PTop. DrawString places text by its top-left corner; the
        ' rows below instead subtract half the measured height to centre on y.
        textY = ma.mh.PTop
        gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

        ' fnt must hold the 9 pt ma.ml.ntc font before the heading row is measured, because every
        ' heading position depends on sz from that font.
        fnt = New System.Drawing.Font(ma.ml.ntc, 9, Drawing.FontStyle.Regular)

        ' The thick rule 6 mm under PTop closes the title band. Its position becomes tableTop, the
        ' top of the input block, or of the load tables when ベタ基礎印刷Chk is set.
        y = ma.mh.PTop + 6


        tableTop = y
        ' A width change affects only the next DrawLine calls. Each thick line is therefore
        ' bracketed by a set to 0.3 and a reset to 0.1; leaving the pen at 0.3 would thicken every
        ' following rule.
        SenP.Width = 0.3
        gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 180, y)
        SenP.Width = 0.1

        ' With ベタ基礎印刷Chk set, the whole input block is skipped. The load tables then start under
        ' the title rule, using the tableTop and y set above.
        If ma.mh.ベタ基礎印刷Chk Then
        Else


            ' The heading row is 6.5 mm tall. The 9 pt labels are centred at y + 1.25, between the
            ' two 7 pt lines at y and y + 2.5, and a further 2 mm brings the rule.
            y = y + 2


            ' The first heading cell text depends on 建物用途Chk. It is drawn left-aligned at x = 3 in
            ' the 0 to 40 column.
            If ma.mh.建物用途Chk Then
                btv = ma.ml.ntd
            Else
                btv = ma.ml.ªΤ
            End If
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 3
            textY = y + 1.25 - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.lhq
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            ' lhq is centred on 50, the middle of the 40 to 60 first-storey column. lhr, when
            ' drawn, is centred on 70 in the 60 to 80 column.
            x = ma.mh.PLeft + 50 - sz.Width / 2
            textY = y + 1.25 - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            ' The second-storey heading and every second-storey figure in this block appear only
            ' when Kaidate is 1. A single-storey page still draws the rules at 60 and 80, so the
            ' 60 to 80 column stays as an empty cell.
            If ma.mh.Kaidate = 1 Then
                btv = ma.ml.lhr
                sz = gr.MeasureString(btv, fnt, 5000, Sfa)
                x = ma.mh.PLeft + 70 - sz.Width / 2
                textY = y + 1.25 - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            End If
            btv = ma.ml.nte
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            ' nte starts at x = 83, 3 mm right of the rule at 80. Every item label in the 80 to
            ' 120 column uses the same offset.
            x = ma.mh.PLeft + 83
            textY = y + 1.25 - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            ' The ntf and ntg heading lines switch to 7 pt and are centred on 130, the middle of
            ' the 120 to 140 value column. ntf is centred on y and ntg on y + 2.5, so the pair
            ' fills the 6.5 mm heading band.
            fontSize = 7
            fnt = New System.Drawing.Font(ma.ml.ntc, fontSize, Drawing.FontStyle.Regular)
            btv = ma.ml.ntf
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 130 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            y = y + 2.5
            btv = ma.ml.ntg
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 130 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)


            ' Back to 9 pt before the data rows, since each row label and value is measured with
            ' fnt.
            fontSize = 9


            fnt = New System.Drawing.Font(ma.ml.ntc, fontSize, Drawing.FontStyle.Regular)

            '寸法
            y = y + 2

            ' Each data row below is 4 mm: a rule, 2 mm to the text centre line, then 2 mm to the
            ' next rule.
            gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 140, y)

            y = y + 2
            btv = ma.ml.nth
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 3
            ' Subtracting half the measured height centres the text vertically on y.
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            ' Val reads only the leading number. A box holding 2.9 followed by other characters
            ' prints as 2.9 in the ma.ml.lmt format, and an empty box prints as 0 in that format.
            btv = Format(Val(maincad.Text簡易重量１階階高.Text), ma.ml.lmt)
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            ' Right-aligned: the number ends 3 mm short of the rule at 60, inside the first-storey
            ' column 40 to 60. The second-storey column 60 to 80 ends at 77.
            x = ma.mh.PLeft + 57 - sz.Width
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            If ma.mh.Kaidate = 1 Then
                btv = Format(Val(maincad.Text簡易重量２階階高.Text), ma.ml.lmt)
                sz = gr.MeasureString(btv, fnt, 5000, Sfa)
                x = ma.mh.PLeft + 77 - sz.Width
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            End If
            ' Item label at 83. The value from maincad is right-aligned to 137, 3 mm inside the
            ' rule at 140, so figures of different widths share a right edge.
            btv = ma.ml.nti
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 83
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            ' Printed as typed, not passed through Val and Format like the storey figures, so the
            ' box contents appear verbatim.
            btv = maincad.Text簡易重量太陽Ｐ荷重.Text
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 137 - sz.Width
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            If ma.mh.簡易屋根軒勾配Chk Then
                ' The note at x = 141 appears only when 簡易屋根軒勾配Chk is set and the solar combo's
                ' text equals ma.ml.mma. Otherwise that part of the note column stays blank on
                ' this row.
                If maincad.Combo簡易重量太陽光.Text = ma.ml.mma Then
                    btv = ma.ml.nap
                    sz = gr.MeasureString(btv, fnt, 5000, Sfa)
                    x = ma.mh.PLeft + 141
                    textY = y - sz.Height / 2
                    gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
                End If
            End If

            y = y + 2

            ' With tableTop = T, the horizontal rules of this block fall at T + 6.5, 10.5, 14.5,
            ' 18.5, 22.5, 26.5, 30.5, 34.5, 38.5, 42.5 and 46.5, with the thick bottom at T +
            ' 50.5. The vertical rules drawn afterwards end on these offsets, so adding or
            ' removing a row shifts every one of them.
            gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 140, y)

            y = y + 2
            btv = ma.ml.ntj
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 3
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            ' Floor areas go through ma.ml.kfa, while heights and lengths use ma.ml.lmt. The load
            ' tables keep the same split: 面積 and 重量 figures use kfa, and 荷重 and 積載 figures use
            ' lmt.
            btv = Format(Val(maincad.Text簡易重量１階床面積.Text), ma.ml.kfa)
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 57 - sz.Width
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            If ma.mh.Kaidate = 1 Then
                btv = Format(Val(maincad.Text簡易重量２階床面積.Text), ma.ml.kfa)
                sz = gr.MeasureString(btv, fnt, 5000, Sfa)
                x = ma.mh.PLeft + 77 - sz.Width
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            End If
            ' This writes back to the on-screen label, so the replacement text stays on the form
            ' after printing and is what any later read of the label sees.
            If maincad.Label簡易重量屋根仕上.Text = ma.ml.mlu Then
                maincad.Label簡易重量屋根仕上.Text = ma.ml.ntk
            End If
            ' ntl is prefixed to the label's current text. When the label held ma.ml.mlu, that
            ' text is now the ntk replacement.
            btv = ma.ml.ntl + maincad.Label簡易重量屋根仕上.Text
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 83
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = maincad.Text簡易重量屋根荷重.Text
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 137 - sz.Width
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            If ma.mh.簡易屋根軒勾配Chk Then
                ' A non-empty selection that matches none of the three strings leaves btv holding
                ' the roof-load text from above, and that text is drawn again in the note column.
                If maincad.Combo簡易重量屋根仕様.Text = "" Then
                    btv = ""
                ElseIf maincad.Combo簡易重量屋根仕様.Text = ma.ml.mlu Then
                    btv = ma.ml.nam
                ElseIf maincad.Combo簡易重量屋根仕様.Text = ma.ml.mlv Then
                    btv = ma.ml.nan
                ElseIf maincad.Combo簡易重量屋根仕様.Text = ma.ml.mlw Then
                    btv = ma.ml.nao
                End If
                ' The measurement comes after the branch, so whichever text the four outcomes left
                ' in btv is measured and drawn at x = 141.
                sz = gr.MeasureString(btv, fnt, 5000, Sfa)
                x = ma.mh.PLeft + 141
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            End If

            y = y + 2

            gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 140, y)

            y = y + 2
            ' Third data row: ntm label, the 短辺 figures for one or two storeys, and the ceiling
            ' insulation load right-aligned at 137.
            btv = ma.ml.ntm
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 3
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = Format(Val(maincad.Text簡易重量１階短辺.Text), ma.ml.lmt)
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 57 - sz.Width
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            If ma.mh.Kaidate = 1 Then
                btv = Format(Val(maincad.Text簡易重量２階短辺.Text), ma.ml.lmt)
                sz = gr.MeasureString(btv, fnt, 5000, Sfa)
                x = ma.mh.PLeft + 77 - sz.Width
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            End If
            btv = ma.ml.ntn
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 83
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = maincad.Text簡易重量天井断熱荷重.Text
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 137 - sz.Width
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)


            y = y + 2

            lengthRowTop = y
            gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 140, y)

            y = y + 2
            btv = ma.ml.nto
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 3
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            ' Fourth data row: the 長辺 figures go through Val and ma.ml.lmt like the other storey
            ' figures, while the floor load beside them is printed as typed.
            btv = Format(Val(maincad.Text簡易重量１階長辺.Text), ma.ml.lmt)
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 57 - sz.Width
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            If ma.mh.Kaidate = 1 Then
                btv = Format(Val(maincad.Text簡易重量２階長辺.Text), ma.ml.lmt)
                sz = gr.MeasureString(btv, fnt, 5000, Sfa)
                x = ma.mh.PLeft + 77 - sz.Width
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            End If
            btv = ma.ml.lun
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 83
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = maincad.Text簡易重量床荷重.Text
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 137 - sz.Width
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            y = y + 2

            gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 140, y)
            ' The rule at 60 stops here, so the opening-ratio row below spans 40 to 80 and its
            ' value is centred on 60.
            gr.DrawLine(SenP, ma.mh.PLeft + 60, tableTop, ma.mh.PLeft + 60, y)

            y = y + 2
            ' The opening-ratio row is the last one in the left block with storey columns. Its
            ' label starts at x = 3 inside the 0 to 40 column, which the rule at 40 still bounds
            ' on this row.
            btv = ma.ml.ntp
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 3
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            ' ntq is appended to the box text as typed, with no Val or Format. A blank box
            ' therefore prints ntq alone, centred on 60.
            btv = maincad.Text簡易重量外壁開口率.Text & ma.ml.ntq
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 60 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.ntr
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 83
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = maincad.Text簡易重量床積載1.Text
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 137 - sz.Width
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            fontSize = 7
            fnt = New System.Drawing.Font(ma.ml.ntc, fontSize, Drawing.FontStyle.Regular)
            ' The rule between this row and the one above stops at 140. This 7 pt note, centred
            ' 2.5 mm above the row centre, therefore sits across an unruled boundary in the 140 to
            ' 180 column.
            btv = ma.ml.nts
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 141
            textY = (y - 2.5) - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)


            fnt = New System.Drawing.Font(ma.ml.ntc, 9, Drawing.FontStyle.Regular)

            y = y + 2

            ' This full-width rule at T + 26.5 is the first one since tableTop to cross 140. The
            ' 140 to 180 note column above it is one tall cell from the top rule down.
            gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 180, y)
            ' The rule at 40 runs down through the opening-ratio row and ends here. Below it the
            ' left block holds only the eave and pitch figures.
            gr.DrawLine(SenP, ma.mh.PLeft + 40, tableTop, ma.mh.PLeft + 40, y)

            y = y + 2
            ' Only the right half is filled on this row. The 0 to 80 part has no label and no
            ' inner rule: the rule at 40 ended on the rule just drawn, and the one at 60 ended a
            ' row earlier.
            btv = ma.ml.ntt
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 83
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = maincad.Text簡易重量床積載2.Text
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 137 - sz.Width
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)


            fnt = New System.Drawing.Font(ma.ml.ntc, 7, Drawing.FontStyle.Regular)
            ' ntu is drawn at 7 pt and centred on 160. It spans the whole 140 to 180 column here,
            ' because the rule at 160 starts only at weightColTop, one row lower.
            btv = ma.ml.ntu
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 160 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)


            fnt = New System.Drawing.Font(ma.ml.ntc, 9, Drawing.FontStyle.Regular)
            y = y + 2
            ' For tableTop T, weightColTop is T + 30.5. From here down, the right block becomes a
            ' weight table with one column per storey.
            weightColTop = y

            gr.DrawLine(SenP, ma.mh.PLeft + 80, y, ma.mh.PLeft + 180, y)
            ' Left-half rules and labels appear only with 簡易屋根軒勾配Chk. Without it the left block
            ' below this point stays empty and only the 80 to 180 grid continues.
            If ma.mh.簡易屋根軒勾配Chk Then
                gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 80, y)
            End If

            y = y + 2
            If ma.mh.簡易屋根軒勾配Chk Then
                ' This row has no rule at 40, so ntv at x = 3 can run across the whole 0 to 80
                ' width.
                btv = ma.ml.ntv
                sz = gr.MeasureString(btv, fnt, 5000, Sfa)
                x = ma.mh.PLeft + 3
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            End If

            fnt = New System.Drawing.Font(ma.ml.ntc, 7, Drawing.FontStyle.Regular)
            ' ntw is a 7 pt heading centred on 130, in the 120 to 140 value column over the wall
            ' loads below.
            btv = ma.ml.ntw
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 130 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            fnt = New System.Drawing.Font(ma.ml.ntc, 9, Drawing.FontStyle.Regular)
            ' lhq and lhr are reused as the heads of the weight columns, centred on 150 and 170.
            ' They match the storey headings at the top of the block.
            btv = ma.ml.lhq
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 150 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            If ma.mh.Kaidate = 1 Then
                btv = ma.ml.lhr
                sz = gr.MeasureString(btv, fnt, 5000, Sfa)
                x = ma.mh.PLeft + 170 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            End If

            y = y + 2

            gr.DrawLine(SenP, ma.mh.PLeft + 80, y, ma.mh.PLeft + 180, y)

            If ma.mh.簡易屋根軒勾配Chk Then
                gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 80, y)
                ' eaveRowTop is set only here and read only under the same flag, where it starts
                ' the rule at 40 for the eave rows.
                eaveRowTop = y
            End If

            y = y + 2
            If ma.mh.簡易屋根軒勾配Chk Then
                ' Eave row: ntx at x = 3 and Text簡易建物軒出 centred on 60. The value falls inside the
                ' 40 to 80 cell, which the rule at 40 from eaveRowTop bounds on the left.
                btv = ma.ml.ntx
                sz = gr.MeasureString(btv, fnt, 5000, Sfa)
                x = ma.mh.PLeft + 3
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
                btv = maincad.Text簡易建物軒出.Text
                sz = gr.MeasureString(btv, fnt, 5000, Sfa)
                x = ma.mh.PLeft + 60 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            End If
            ' The right half of this row holds the wall finish. nty is joined with Label簡易重量外壁仕上,
            ' its load is right-aligned at 137, and the storey weights from the labels are
            ' right-aligned at 157 and, for two storeys, 177.
            btv = ma.ml.nty & maincad.Label簡易重量外壁仕上.Text
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 83
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = maincad.Text簡易重量外壁荷重.Text
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 137 - sz.Width
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = maincad.Label簡易重量外壁荷重１階.Text
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 157 - sz.Width
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            If ma.mh.Kaidate = 1 Then
                btv = maincad.Label簡易重量外壁荷重２階.Text
                sz = gr.MeasureString(btv, fnt, 5000, Sfa)
                x = ma.mh.PLeft + 177 - sz.Width
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            End If

            y = y + 2

            gr.DrawLine(SenP, ma.mh.PLeft + 80, y, ma.mh.PLeft + 180, y)
            If ma.mh.簡易屋根軒勾配Chk Then
                gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 80, y)
            End If
            y = y + 2
            If ma.mh.簡易屋根軒勾配Chk Then
                btv = ma.ml.ntz
                sz = gr.MeasureString(btv, fnt, 5000, Sfa)
                x = ma.mh.PLeft + 3
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
                ' Pitch row: ntz at x = 3 and the pitch text centred on 60, both printed only with
                ' 簡易屋根軒勾配Chk set.
                btv = maincad.Text簡易建物屋根勾配.Text
                sz = gr.MeasureString(btv, fnt, 5000, Sfa)
                x = ma.mh.PLeft + 60 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            End If
            btv = ma.ml.nua
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 83
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = maincad.Text簡易重量壁断熱荷重.Text
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 137 - sz.Width
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = maincad.Label簡易重量壁断熱荷重１階.Text
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 157 - sz.Width
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            If ma.mh.Kaidate = 1 Then
                btv = maincad.Label簡易重量壁断熱荷重２階.Text
                sz = gr.MeasureString(btv, fnt, 5000, Sfa)
                x = ma.mh.PLeft + 177 - sz.Width
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            End If

            y = y + 2

            gr.DrawLine(SenP, ma.mh.PLeft + 80, y, ma.mh.PLeft + 180, y)
            If ma.mh.簡易屋根軒勾配Chk Then
                gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 80, y)
            End If
            y = y + 2
            If ma.mh.簡易屋根軒勾配Chk Then
                btv = ma.ml.nuc
                sz = gr.MeasureString(btv, fnt, 5000, Sfa)
                x = ma.mh.PLeft + 3
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
                ' The factor comes from a label, not a text box, and is printed as its text
                ' stands, centred on 60.
                btv = maincad.Label簡易屋根面積割増係数.Text
                sz = gr.MeasureString(btv, fnt, 5000, Sfa)
                x = ma.mh.PLeft + 60 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            End If
            btv = ma.ml.nud
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 83
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = maincad.Text簡易重量開口部荷重.Text
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 137 - sz.Width
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = maincad.Label簡易重量開口部荷重１階.Text
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 157 - sz.Width
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            If ma.mh.Kaidate = 1 Then
                btv = maincad.Label簡易重量開口部荷重２階.Text
                sz = gr.MeasureString(btv, fnt, 5000, Sfa)
                x = ma.mh.PLeft + 177 - sz.Width
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            End If

            y = y + 2

            gr.DrawLine(SenP, ma.mh.PLeft + 80, y, ma.mh.PLeft + 180, y)
            If ma.mh.簡易屋根軒勾配Chk Then
                gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 80, y)
            End If
            y = y + 2
            ' The last row has no left-half content even with 簡易屋根軒勾配Chk set. The rule at 40 still
            ' runs through it, because the eaveRowTop rule ends at the bottom border.
            btv = ma.ml.nug
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 83
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            ' nuh is prefixed to the inner-wall load text before the right alignment, so the pair
            ' ends together at 137.
            btv = ma.ml.nuh & maincad.Text簡易重量内壁荷重.Text
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 137 - sz.Width
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = maincad.Label簡易重量内壁荷重１階.Text
            sz = gr.MeasureString(btv, fnt, 5000, Sfa)
            x = ma.mh.PLeft + 157 - sz.Width
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            If ma.mh.Kaidate = 1 Then
                btv = maincad.Label簡易重量内壁荷重２階.Text
                sz = gr.MeasureString(btv, fnt, 5000, Sfa)
                x = ma.mh.PLeft + 177 - sz.Width
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            End If
            y = y + 2


            ' For tableTop T the block bottom is now at T + 50.5. The thick bottom rule is drawn
            ' first so that the side borders and inner rules after it end on the same y.
            SenP.Width = 0.3
            gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 180, y)
            ' Outer frame of the input block in 0.3 mm; the inner column rules follow in 0.1 mm.
            gr.DrawLine(SenP, ma.mh.PLeft, tableTop, ma.mh.PLeft, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 180, tableTop, ma.mh.PLeft + 180, y)
            SenP.Width = 0.1

            ' The rules at 80, 120 and 140 run the full block height. Those at 40, 60 and 160 run
            ' only part of it, which merges the cells described above.
            gr.DrawLine(SenP, ma.mh.PLeft + 80, tableTop, ma.mh.PLeft + 80, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 120, tableTop, ma.mh.PLeft + 120, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 140, tableTop, ma.mh.PLeft + 140, y)
            ' The rule at 160 starts at weightColTop. It splits the weight block into the first
            ' storey at 140 to 160 and the second storey at 160 to 180. The rows above keep one
            ' 140 to 180 note column.
            gr.DrawLine(SenP, ma.mh.PLeft + 160, weightColTop, ma.mh.PLeft + 160, y)
            If ma.mh.簡易屋根軒勾配Chk Then
                gr.DrawLine(SenP, ma.mh.PLeft + 40, eaveRowTop, ma.mh.PLeft + 40, y)
            End If

            ' 屋根

            y = y + 2


            ' tableTop is reused as the top of the load tables. The outer side borders drawn after
            ' the last wall table start from here.
            tableTop = y

            ' This thick rule is the top edge of the load-table frame. The first table title of
            ' the loop sits 2 mm below it.
            SenP.Width = 0.3
            gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 180, y)


        End If

        ' The body runs once for Kaidate = 0, and twice for Kaidate = 1 with floorNo 1 then 2.
        ' tableTop is not reset between passes, so the outer border drawn after the second pass
        ' spans both storeys.
        Do

            ' Each pass starts with a thin pen. The input block leaves the width at 0.3, and
            ' resetting it here keeps each title band's rule thin.
            SenP.Width = 0.1


            y = y + 2

            '改段Chk
            If ma.mh.Kaidate = 0 Then

                ' A roof weight of zero, or a blank label, which Val reads as 0, skips the roof
                ' table and goes to the attic check.
                If Val(maincad.Label簡Ｒ屋根重量.Text) = 0 Then
                    GoTo h_Kaidan2
                End If


            ElseIf ma.mh.Kaidate = 1 Then

                ' On the second pass Label簡１屋根重量 decides instead. When it is zero the jump goes to
                ' the attic check, so that storey's attic table can still print.
                If floorNo = 1 Then
                    If Val(maincad.Label簡Ｒ屋根重量.Text) = 0 Then
                        GoTo h_Kaidan2
                    End If

                ElseIf floorNo = 2 Then
                    If Val(maincad.Label簡１屋根重量.Text) = 0 Then
                        GoTo h_Kaidan2
                    End If

                End If


            End If

h_Kaidan1:

            ' Roof-table title, drawn at x = 5 and centred on the current y. The grid begins 2 mm
            ' below it.
            If ma.mh.Kaidate = 0 Then
                btv = ma.ml.nui
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    btv = ma.ml.nui
                ElseIf floorNo = 2 Then
                    btv = ma.ml.nuj
                    ' On the second pass the roof table is never printed here; printing goes
                    ' straight on to the lower storey's walls.
                    GoTo h_Kaidan3
                End If
            End If

            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 5
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)


            ' If none of the three radios is checked, btv still holds the title text and that is
            ' drawn a second time at x = 20.
            If ma.mh.Kaidate = 0 Then
                If maincad.Radio簡Ｒ階屋根1.Checked Then
                    btv = ma.ml.nuk & maincad.Radio簡Ｒ階屋根1.Text
                ElseIf maincad.Radio簡Ｒ階屋根2.Checked Then
                    btv = ma.ml.nuk & maincad.Radio簡Ｒ階屋根2.Text
                ElseIf maincad.Radio簡Ｒ階屋根3.Checked Then

                    btv = ma.ml.nuk & maincad.Radio簡Ｒ階屋根3.Text
                End If
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    If maincad.Radio簡Ｒ階屋根1.Checked Then
                        btv = ma.ml.nuk & maincad.Radio簡Ｒ階屋根1.Text
                    ElseIf maincad.Radio簡Ｒ階屋根2.Checked Then
                        btv = ma.ml.nuk & maincad.Radio簡Ｒ階屋根2.Text
                    ElseIf maincad.Radio簡Ｒ階屋根3.Checked Then

                        btv = ma.ml.nuk & maincad.Radio簡Ｒ階屋根3.Text
                    End If
                ElseIf floorNo = 2 Then
                    If maincad.Radio簡１階屋根1.Checked Then
                        btv = ma.ml.nuk & maincad.Radio簡１階屋根1.Text
                    ElseIf maincad.Radio簡１階屋根2.Checked Then
                        btv = ma.ml.nuk & maincad.Radio簡１階屋根2.Text
                    ElseIf maincad.Radio簡１階屋根3.Checked Then

                        btv = ma.ml.nuk & maincad.Radio簡１階屋根3.Text
                    End If
                End If
            End If

            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 20
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            y = y + 2
            ' rowTop marks the roof grid's top rule. The nine inner vertical rules drawn after the
            ' value row run from here.
            rowTop = y
            gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 180, y)

            y = y + 2
            ' The load tables use ten 18 mm columns. Column k is centred at 18k + 9, giving 9, 27
            ' and so on up to 171, between the rules at 18, 36 and so on up to 162.
            btv = ma.ml.nuq
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 9 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.mrc
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 27 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.nur
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 45 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            ' Headings fill the columns centred on 9, 27, 45, 117, 135, 153 and 171. The three
            ' columns centred on 63, 81 and 99 stay empty in this table but keep their rules.
            btv = ma.ml.nut
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 117 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.nuu
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 135 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.nuv
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 153 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            ' The last column uses the ma.ml.Ό font. fnt is switched back to ma.ml.ntc right
            ' after, because later measurements rely on it.
            fnt = New System.Drawing.Font(ma.ml.Ό, 9, Drawing.FontStyle.Regular)
            btv = ma.ml.Λг
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 171 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            fnt = New System.Drawing.Font(ma.ml.ntc, 9, Drawing.FontStyle.Regular)


            ' The second heading line sits 3 mm lower, so the heading band is 2 + 3 + 2 = 7 mm.
            y = y + 3

            ' The second heading line repeats nuw under the first four heading columns and puts
            ' nuy under 135. The heads at 153 and 171 depend on the attic weight, chosen below.
            btv = ma.ml.nuw
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 9 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.nuw
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 27 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.nuw
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 45 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.nuw
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 117 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.nuy
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 135 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            ' The headings of the two weight columns depend on whether the current pass has an
            ' attic weight.
            If ma.mh.Kaidate = 0 Then
                If Val(maincad.Label簡Ｒ小屋地重量.Text) = 0 Then
                    btv = ma.ml.nuz
                Else
                    btv = ma.ml.Λд
                End If
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    If Val(maincad.Label簡Ｒ小屋地重量.Text) = 0 Then
                        btv = ma.ml.nuz
                    Else
                        btv = ma.ml.Λд
                    End If
                ElseIf floorNo = 2 Then
                    If Val(maincad.Label簡１小屋地重量.Text) = 0 Then
                        btv = ma.ml.nuz
                    Else
                        btv = ma.ml.Λд
                    End If
                End If
            End If

            sz = gr.MeasureString(btv, fnt, 1000, Sfa)

            x = ma.mh.PLeft + 153 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            fnt = New System.Drawing.Font(ma.ml.Ό, 9, Drawing.FontStyle.Regular)


            ' The head at 171, like the one at 153, follows Label簡Ｒ小屋地重量 on this pass. The value
            ' printed under it adds Label簡Ｒ小屋長重量 only when that label is positive, so the head and
            ' the value are decided by different labels.
            If ma.mh.Kaidate = 0 Then
                If Val(maincad.Label簡Ｒ小屋地重量.Text) = 0 Then
                    btv = ma.ml.nuz
                Else
                    btv = ma.ml.Λе
                End If
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    If Val(maincad.Label簡Ｒ小屋地重量.Text) = 0 Then
                        btv = ma.ml.nuz
                    Else
                        btv = ma.ml.Λе
                    End If
                ElseIf floorNo = 2 Then
                    If Val(maincad.Label簡１小屋地重量.Text) = 0 Then
                        btv = ma.ml.nuz
                    Else
                        btv = ma.ml.Λе
                    End If
                End If
            End If

            sz = gr.MeasureString(btv, fnt, 1000, Sfa)

            x = ma.mh.PLeft + 171 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)


            fnt = New System.Drawing.Font(ma.ml.ntc, 9, Drawing.FontStyle.Regular)


            ' Rule under the 7 mm heading band; the value row centre follows 2 mm below.
            y = y + 2

            gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 180, y)

            y = y + 2
            ' The three unit-load boxes print in the columns at 9, 27 and 45, each through Val and
            ' ma.ml.lmt. The sum printed at 117 is computed from the same three boxes, not from
            ' the printed strings.
            btv = Format(Val(maincad.Text簡Ｒ屋根荷重.Text), ma.ml.lmt)
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 9 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            btv = Format(Val(maincad.Text簡Ｒ太陽荷重.Text), ma.ml.lmt)
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 27 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            btv = Format(Val(maincad.Text簡Ｒ断熱荷重.Text), ma.ml.lmt)
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 45 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            ' Sum of Text簡Ｒ屋根荷重, Text簡Ｒ太陽荷重 and Text簡Ｒ断熱荷重 read with Val, so a blank box counts as
            ' 0.
            weight = Val(maincad.Text簡Ｒ屋根荷重.Text) + Val(maincad.Text簡Ｒ太陽荷重.Text) + Val(maincad.Text簡Ｒ断熱荷重.Text)

            btv = Format(weight, ma.ml.lmt)
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 117 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            ' The area printed at 135 and the area used in the product below are both read from
            ' Text簡Ｒ屋根面積, so they agree up to formatting.
            btv = Format(Val(maincad.Text簡Ｒ屋根面積.Text), ma.ml.kfa)
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 135 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            area = Val(maincad.Text簡Ｒ屋根面積.Text)

            ' Rounds up to two decimals and drops only a remainder under 0.1 of the last place.
            ' Weight 1.23 and area 45.6 give 56.088; 5608.8 + 0.9 = 5609.7, Fix gives 5609,
            ' printed as 56.09. A product of exactly 56.08 stays 56.08. Fix truncates toward zero,
            ' so a negative product would not round the same way.
            btv = Format((Fix(weight * area * 100 + 0.9)) / 100, ma.ml.kfa)

            ' weight is re-read from the formatted text, so the combined figure in the last column
            ' adds the same value printed in the column before it. Val stops at the first
            ' character it cannot read as part of a number, so a format in ma.ml.kfa that adds
            ' grouping separators would cut this short.
            weight = Val(btv)

            sz = gr.MeasureString(btv, fnt, 1000, Sfa)

            x = ma.mh.PLeft + 153 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            ' The Ό font is set before the value at 171 is formatted and measured, matching the
            ' font of its heading.
            fnt = New System.Drawing.Font(ma.ml.Ό, 9, Drawing.FontStyle.Regular)

            ' When the attic weight is zero, negative or not a number, btv is left as it is and
            ' the last column repeats the rounded roof weight.
            If Val(maincad.Label簡Ｒ小屋長重量.Text) > 0 Then
                ' With a rounded roof weight of 56.09 and an attic weight of 12.5, the last column
                ' shows 68.59 in the ma.ml.kfa format.
                btv = Format(weight + Val(maincad.Label簡Ｒ小屋長重量.Text), ma.ml.kfa)
            End If

            sz = gr.MeasureString(btv, fnt, 1000, Sfa)

            x = ma.mh.PLeft + 171 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            fnt = New System.Drawing.Font(ma.ml.ntc, 9, Drawing.FontStyle.Regular)

            ' 線
            y = y + 2
            ' The grid's bottom rule is thick. The inner vertical rules below are thin, and the
            ' outer sides are left to the border drawn after the last wall table.
            SenP.Width = 0.3
            gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 180, y)
            SenP.Width = 0.1

            gr.DrawLine(SenP, ma.mh.PLeft + 18, rowTop, ma.mh.PLeft + 18, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 36, rowTop, ma.mh.PLeft + 36, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 54, rowTop, ma.mh.PLeft + 54, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 72, rowTop, ma.mh.PLeft + 72, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 90, rowTop, ma.mh.PLeft + 90, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 108, rowTop, ma.mh.PLeft + 108, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 126, rowTop, ma.mh.PLeft + 126, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 144, rowTop, ma.mh.PLeft + 144, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 162, rowTop, ma.mh.PLeft + 162, y)


            ' The 2 mm gap puts the next table's title on this y. A table whose title is at y0 has
            ' its top rule at y0 + 2, heading lines at y0 + 4 and y0 + 7, a rule at y0 + 9, values
            ' at y0 + 11 and its bottom at y0 + 13, so the next title is at y0 + 15.
            y = y + 2

            '小屋用


h_Kaidan2:

            ' An attic weight of zero skips the attic table. On the second pass Label簡１小屋地重量
            ' decides.
            If ma.mh.Kaidate = 0 Then
                If Val(maincad.Label簡Ｒ小屋地重量.Text) = 0 Then
                    GoTo h_Kaidan3
                End If
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    If Val(maincad.Label簡Ｒ小屋地重量.Text) = 0 Then
                        GoTo h_Kaidan3
                    End If
                ElseIf floorNo = 2 Then
                    If Val(maincad.Label簡１小屋地重量.Text) = 0 Then
                        GoTo h_Kaidan3
                    End If
                End If

            End If

            ' The attic title is nva for a single storey and the first pass, and nvb on the second
            ' pass. It is drawn at x = 5 like the roof title.
            If ma.mh.Kaidate = 0 Then
                btv = ma.ml.nva
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    btv = ma.ml.nva
                ElseIf floorNo = 2 Then
                    btv = ma.ml.nvb
                End If
            End If

            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 5
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            y = y + 2
            rowTop = y

            gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 180, y)

            y = y + 2
            ' Attic headings fill the columns at 9, 27, 117, 135 and 153. The columns at 45, 63,
            ' 81, 99 and 171 stay empty, and the values below use the same five positions.
            btv = ma.ml.nvc
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 9 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.nvd
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 27 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.nut
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 117 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.И
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 135 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.nuv
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 153 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)


            y = y + 3
            btv = ma.ml.nuw
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 9 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            ' Same string as above, so one measurement serves all three columns.
            x = ma.mh.PLeft + 27 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            x = ma.mh.PLeft + 117 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.nuy
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 135 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            ' Λж heads the weight column at 153. It is drawn in the current ma.ml.ntc font, unlike
            ' the Ό heads at 171 in the other tables.
            btv = ma.ml.Λж
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 153 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            y = y + 2
            gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 180, y)

            y = y + 2
            ' Single storey and the first pass read the Ｒ fields, the second pass the １ fields.
            ' The same split holds for each figure in this row.
            If ma.mh.Kaidate = 0 Then
                btv = Format(Val(maincad.Text簡Ｒ小屋荷重.Text), ma.ml.lmt)
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    btv = Format(Val(maincad.Text簡Ｒ小屋荷重.Text), ma.ml.lmt)
                ElseIf floorNo = 2 Then
                    btv = Format(Val(maincad.Text簡１小屋荷重.Text), ma.ml.lmt)
                End If
            End If
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 9 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            If ma.mh.Kaidate = 0 Then
                btv = Format(Val(maincad.Text簡Ｒ小屋長積載.Text), ma.ml.lmt)
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    btv = Format(Val(maincad.Text簡Ｒ小屋長積載.Text), ma.ml.lmt)
                ElseIf floorNo = 2 Then
                    btv = Format(Val(maincad.Text簡１小屋長積載.Text), ma.ml.lmt)
                End If
            End If
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 27 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            If ma.mh.Kaidate = 0 Then
                btv = Format(Val(maincad.Text簡Ｒ小屋長荷重計.Text), ma.ml.lmt)
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    btv = Format(Val(maincad.Text簡Ｒ小屋長荷重計.Text), ma.ml.lmt)
                ElseIf floorNo = 2 Then
                    btv = Format(Val(maincad.Text簡１小屋長荷重計.Text), ma.ml.lmt)
                End If
            End If
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 117 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            If ma.mh.Kaidate = 0 Then
                btv = Format(Val(maincad.Text簡Ｒ小屋面積.Text), ma.ml.kfa)
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    btv = Format(Val(maincad.Text簡Ｒ小屋面積.Text), ma.ml.kfa)
                ElseIf floorNo = 2 Then
                    btv = Format(Val(maincad.Text簡１小屋面積.Text), ma.ml.kfa)
                End If
            End If
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 135 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            If ma.mh.Kaidate = 0 Then
                ' The attic weight at 153 is the label's value formatted with ma.ml.kfa. It is not
                ' computed from the figures beside it.
                btv = Format(Val(maincad.Label簡Ｒ小屋長重量.Text), ma.ml.kfa)
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    btv = Format(Val(maincad.Label簡Ｒ小屋長重量.Text), ma.ml.kfa)
                ElseIf floorNo = 2 Then
                    btv = Format(Val(maincad.Label簡１小屋長重量.Text), ma.ml.kfa)
                End If
            End If
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 153 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            ' 線
            y = y + 2
            SenP.Width = 0.3
            gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 180, y)
            SenP.Width = 0.1

            ' Same nine rules as the roof grid, drawn in a different order; the order has no
            ' effect on the page.
            gr.DrawLine(SenP, ma.mh.PLeft + 18, rowTop, ma.mh.PLeft + 18, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 36, rowTop, ma.mh.PLeft + 36, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 54, rowTop, ma.mh.PLeft + 54, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 72, rowTop, ma.mh.PLeft + 72, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 108, rowTop, ma.mh.PLeft + 108, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 126, rowTop, ma.mh.PLeft + 126, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 144, rowTop, ma.mh.PLeft + 144, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 162, rowTop, ma.mh.PLeft + 162, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 90, rowTop, ma.mh.PLeft + 90, y)

            y = y + 2

h_Kaidan3:

            ' The wall title is nis for a single storey and for the second pass, and nit for the
            ' first pass of a two-storey layout.
            If ma.mh.Kaidate = 0 Then
                btv = ma.ml.nis
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    btv = ma.ml.nit
                ElseIf floorNo = 2 Then
                    btv = ma.ml.nis
                End If
            End If

            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 5
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            ' Single storey and the first pass read the ２階 wall radios; the second pass reads the
            ' １階 ones. With none checked, the title text is drawn again.
            If ma.mh.Kaidate = 0 Then
                If maincad.Radio簡２階外壁1.Checked Then
                    btv = ma.ml.nuk & maincad.Radio簡２階外壁1.Text
                ElseIf maincad.Radio簡２階外壁2.Checked Then
                    btv = ma.ml.nuk & maincad.Radio簡２階外壁2.Text
                ElseIf maincad.Radio簡２階外壁3.Checked Then

                    btv = ma.ml.nuk & maincad.Radio簡２階外壁3.Text
                ElseIf maincad.Radio簡２階外壁4.Checked Then

                    btv = ma.ml.nuk & maincad.Radio簡２階外壁4.Text
                ElseIf maincad.Radio簡２階外壁5.Checked Then

                    btv = ma.ml.nuk & maincad.Radio簡２階外壁5.Text
                End If
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    If maincad.Radio簡２階外壁1.Checked Then
                        btv = ma.ml.nuk & maincad.Radio簡２階外壁1.Text
                    ElseIf maincad.Radio簡２階外壁2.Checked Then
                        btv = ma.ml.nuk & maincad.Radio簡２階外壁2.Text
                    ElseIf maincad.Radio簡２階外壁3.Checked Then

                        btv = ma.ml.nuk & maincad.Radio簡２階外壁3.Text
                    ElseIf maincad.Radio簡２階外壁4.Checked Then

                        btv = ma.ml.nuk & maincad.Radio簡２階外壁4.Text
                    ElseIf maincad.Radio簡２階外壁5.Checked Then

                        btv = ma.ml.nuk & maincad.Radio簡２階外壁5.Text
                    End If
                ElseIf floorNo = 2 Then
                    If maincad.Radio簡１階外壁1.Checked Then
                        btv = ma.ml.nuk & maincad.Radio簡１階外壁1.Text
                    ElseIf maincad.Radio簡１階外壁2.Checked Then
                        btv = ma.ml.nuk & maincad.Radio簡１階外壁2.Text
                    ElseIf maincad.Radio簡１階外壁3.Checked Then

                        btv = ma.ml.nuk & maincad.Radio簡１階外壁3.Text
                    ElseIf maincad.Radio簡１階外壁4.Checked Then

                        btv = ma.ml.nuk & maincad.Radio簡１階外壁4.Text
                    ElseIf maincad.Radio簡１階外壁5.Checked Then

                        btv = ma.ml.nuk & maincad.Radio簡１階外壁5.Text
                    End If

                End If

            End If

            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            ' The wall selection text, or the title again when no wall radio is checked, starts at
            ' x = 20 on the title line.
            x = ma.mh.PLeft + 20
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            y = y + 2
            rowTop = y

            gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 180, y)

            y = y + 2
            ' Wall headings fill the columns at 9, 27, 45, 63, 135, 153 and 171. The columns at
            ' 81, 99 and 117 stay empty but keep their rules.
            btv = ma.ml.nve
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 9 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.nvf
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 27 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.nur
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 45 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.nvg
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 63 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.nut
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 135 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.nvh
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 153 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            ' The last wall head is drawn in the Ό font, and fnt returns to ma.ml.ntc before the
            ' next line is measured.
            fnt = New System.Drawing.Font(ma.ml.Ό, 9, Drawing.FontStyle.Regular)
            btv = ma.ml.nuv
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 171 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            fnt = New System.Drawing.Font(ma.ml.ntc, 9, Drawing.FontStyle.Regular)


            y = y + 3
            btv = ma.ml.nuw
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 9 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            ' Same string as above, so one measurement serves all five columns.
            x = ma.mh.PLeft + 27 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            x = ma.mh.PLeft + 45 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            x = ma.mh.PLeft + 63 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            x = ma.mh.PLeft + 135 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.nuy
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 153 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            fnt = New System.Drawing.Font(ma.ml.Ό, 9, Drawing.FontStyle.Regular)
            btv = ma.ml.nuz
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 171 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            fnt = New System.Drawing.Font(ma.ml.ntc, 9, Drawing.FontStyle.Regular)

            y = y + 2
            gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 180, y)

            y = y + 2
            ' Single storey and the first pass both read the ２ fields; only the second pass reads
            ' the １ fields. The same split holds for every figure in this row.
            If ma.mh.Kaidate = 0 Then
                btv = Format(Val(maincad.Text簡２外荷重.Text), ma.ml.lmt)
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    btv = Format(Val(maincad.Text簡２外荷重.Text), ma.ml.lmt)
                ElseIf floorNo = 2 Then
                    btv = Format(Val(maincad.Text簡１外荷重.Text), ma.ml.lmt)
                End If
            End If
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 9 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            If ma.mh.Kaidate = 0 Then
                btv = Format(Val(maincad.Text簡２内荷重.Text), ma.ml.lmt)
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    btv = Format(Val(maincad.Text簡２内荷重.Text), ma.ml.lmt)
                ElseIf floorNo = 2 Then
                    btv = Format(Val(maincad.Text簡１内荷重.Text), ma.ml.lmt)
                End If
            End If
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 27 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            If ma.mh.Kaidate = 0 Then
                btv = Format(Val(maincad.Text簡２壁断荷重.Text), ma.ml.lmt)
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    btv = Format(Val(maincad.Text簡２壁断荷重.Text), ma.ml.lmt)
                ElseIf floorNo = 2 Then
                    btv = Format(Val(maincad.Text簡１壁断荷重.Text), ma.ml.lmt)
                End If
            End If

            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 45 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            If ma.mh.Kaidate = 0 Then
                btv = Format(Val(maincad.Text簡２壁開荷重.Text), ma.ml.lmt)
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    btv = Format(Val(maincad.Text簡２壁開荷重.Text), ma.ml.lmt)
                ElseIf floorNo = 2 Then
                    btv = Format(Val(maincad.Text簡１壁開荷重.Text), ma.ml.lmt)
                End If
            End If

            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 63 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            If ma.mh.Kaidate = 0 Then
                btv = Format(Val(maincad.Text簡２壁荷重計.Text), ma.ml.lmt)
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    btv = Format(Val(maincad.Text簡２壁荷重計.Text), ma.ml.lmt)
                ElseIf floorNo = 2 Then
                    btv = Format(Val(maincad.Text簡１壁荷重計.Text), ma.ml.lmt)
                End If
            End If
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 135 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            If ma.mh.Kaidate = 0 Then
                btv = Format(Val(maincad.Text簡２壁床面積.Text), ma.ml.kfa)
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    btv = Format(Val(maincad.Text簡２壁床面積.Text), ma.ml.kfa)
                ElseIf floorNo = 2 Then
                    btv = Format(Val(maincad.Text簡１壁床面積.Text), ma.ml.kfa)
                End If
            End If

            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 153 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            ' The wall weight at 171 is measured and drawn in the Ό font, matching its heading.
            ' The font goes back to 9 pt ma.ml.ntc straight after.
            fnt = New System.Drawing.Font(ma.ml.Ό, 9, Drawing.FontStyle.Regular)
            If ma.mh.Kaidate = 0 Then
                btv = Format(Val(maincad.Label簡２壁重量.Text), ma.ml.kfa)
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    btv = Format(Val(maincad.Label簡２壁重量.Text), ma.ml.kfa)
                ElseIf floorNo = 2 Then
                    btv = Format(Val(maincad.Label簡１壁重量.Text), ma.ml.kfa)
                End If
            End If
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 171 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            fnt = New System.Drawing.Font(ma.ml.ntc, 9, Drawing.FontStyle.Regular)

            ' 線
            y = y + 2

            ' Thick bottom of the wall grid. The snow note and the outer borders below take their
            ' y from this rule.
            SenP.Width = 0.3
            gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 180, y)
            SenP.Width = 0.1
            gr.DrawLine(SenP, ma.mh.PLeft + 18, rowTop, ma.mh.PLeft + 18, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 36, rowTop, ma.mh.PLeft + 36, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 54, rowTop, ma.mh.PLeft + 54, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 72, rowTop, ma.mh.PLeft + 72, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 90, rowTop, ma.mh.PLeft + 90, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 108, rowTop, ma.mh.PLeft + 108, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 126, rowTop, ma.mh.PLeft + 126, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 144, rowTop, ma.mh.PLeft + 144, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 162, rowTop, ma.mh.PLeft + 162, y)

            ' The snow note goes 3 mm below the closing rule of the last wall table only: once for
            ' a single storey, and on the second pass of a two-storey layout. The font drops to 7
            ' pt for the note and goes back to 9 pt, because later text is measured with fnt.
            If maincad.Radio積雪有.Checked Then

                If ma.mh.Kaidate = 0 Then

                    fnt = New System.Drawing.Font(ma.ml.ntc, 7, Drawing.FontStyle.Regular)
                    btv = ma.ml.Λз
                    sz = gr.MeasureString(btv, fnt, 1000, Sfa)

                    ' x = 108 lines the note's left edge up with the rule at 108 in the grid
                    ' above. textY centres the note 3 mm below the grid's bottom rule.
                    x = ma.mh.PLeft + 108
                    textY = y + 3 - sz.Height / 2
                    gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

                    fnt = New System.Drawing.Font(ma.ml.ntc, 9, Drawing.FontStyle.Regular)

                ElseIf ma.mh.Kaidate = 1 And floorNo = 2 Then

                    fnt = New System.Drawing.Font(ma.ml.ntc, 7, Drawing.FontStyle.Regular)
                    btv = ma.ml.Λз
                    sz = gr.MeasureString(btv, fnt, 1000, Sfa)

                    x = ma.mh.PLeft + 108
                    textY = y + 3 - sz.Height / 2
                    gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

                    fnt = New System.Drawing.Font(ma.ml.ntc, 9, Drawing.FontStyle.Regular)

                End If

            End If
            ' 壁
            If ma.mh.Kaidate = 0 Then
                btv = ma.ml.nvj
                ' For a single storey the thick side borders run from tableTop down to the wall
                ' grid. The jump to h_Kaidan4 leaves both the loop and the floor table behind, so
                ' the page ends with the wall table.
                SenP.Width = 0.3
                gr.DrawLine(SenP, ma.mh.PLeft, tableTop, ma.mh.PLeft, y)
                gr.DrawLine(SenP, ma.mh.PLeft + 180, tableTop, ma.mh.PLeft + 180, y)
                SenP.Width = 0.1
                GoTo h_Kaidan4
            ElseIf ma.mh.Kaidate = 1 Then
                ' nvk becomes the heading of the floor table printed after the first storey's
                ' walls.
                If floorNo = 1 Then
                    btv = ma.ml.nvk
                End If
                If floorNo = 2 Then
                    btv = ma.ml.nvj
                    ' On the second pass the side borders start at the tableTop set before the
                    ' loop. They therefore frame every table of both passes, including the first
                    ' pass's floor table.
                    SenP.Width = 0.3
                    gr.DrawLine(SenP, ma.mh.PLeft, tableTop, ma.mh.PLeft, y)
                    gr.DrawLine(SenP, ma.mh.PLeft + 180, tableTop, ma.mh.PLeft + 180, y)
                    SenP.Width = 0.1
                    GoTo h_Kaidan4
                End If
            End If

            ' On a two-storey layout the first pass continues here after its walls. The floor
            ' table that follows reads the ２ floor fields and is titled with the nvk text kept in
            ' btv.
            y = y + 2

            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 5
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            ' The heading text follows 建物用途Chk, as the input block's heading does.
            If ma.mh.建物用途Chk Then
                btv = ma.ml.nvl
            Else
                btv = ma.ml.nvm
            End If
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            ' The heading chosen below is drawn from x = 90, left-aligned at the middle of the
            ' page width rather than centred on it.
            x = ma.mh.PLeft + 90
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            ' ここから下の加筆は、小屋面積のみ

            y = y + 2
            ' rowTop marks the floor grid's top rule, where its nine inner vertical rules start.
            rowTop = y

            gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 180, y)

            y = y + 2
            ' The first two heads repeat the attic table's nvc and nvd at 9 and 27.
            btv = ma.ml.nvc
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 9 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            btv = ma.ml.nvd
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 27 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            ' The extra attic columns from 45 to 135 appear only on the first pass of a two-storey
            ' layout, and only when Text簡１小屋面積2 holds a positive number. Otherwise the floor
            ' headings sit in the right-hand columns at 135 to 171.
            If ma.mh.Kaidate = 1 And floorNo = 1 And Val(maincad.Text簡１小屋面積2.Text) > 0 Then
                btv = ma.ml.nut
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 45 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
                btv = ma.ml.nvh
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 63 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
                btv = ma.ml.nvn
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 99 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
                btv = ma.ml.nvo
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 117 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
                btv = ma.ml.nvp
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 135 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

                ' Column 153 gets no heading in this branch. The weight head goes straight to 171
                ' in the Ό font.
                fnt = New System.Drawing.Font(ma.ml.Ό, 9, Drawing.FontStyle.Regular)
                btv = ma.ml.nuv
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 171 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

                fnt = New System.Drawing.Font(ma.ml.ntc, 9, Drawing.FontStyle.Regular)
            Else
                ' Without the extra attic figures, the heads sit at 135, 153 and 171. The columns
                ' at 45 to 117 stay empty but keep their rules.
                btv = ma.ml.nut
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 135 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
                btv = ma.ml.nvh
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 153 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

                fnt = New System.Drawing.Font(ma.ml.Ό, 9, Drawing.FontStyle.Regular)
                btv = ma.ml.nuv
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 171 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

                fnt = New System.Drawing.Font(ma.ml.ntc, 9, Drawing.FontStyle.Regular)

            End If


            y = y + 3
            btv = ma.ml.nuw
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 9 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
            ' The same nuw string and measurement are reused at 27, so sz still fits.
            x = ma.mh.PLeft + 27 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            ' This must keep the same condition as the heading row above and the value row below,
            ' or the units and figures will not line up under their headings.
            If ma.mh.Kaidate = 1 And floorNo = 1 And Val(maincad.Text簡１小屋面積2.Text) > 0 Then
                btv = ma.ml.nuw
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 45 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
                btv = ma.ml.nuy
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 63 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
                btv = ma.ml.nuw
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 99 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
                btv = ma.ml.nuw
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 117 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
                btv = ma.ml.nuy
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 135 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

                fnt = New System.Drawing.Font(ma.ml.Ό, 9, Drawing.FontStyle.Regular)
                btv = ma.ml.nuz
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 171 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

                fnt = New System.Drawing.Font(ma.ml.ntc, 9, Drawing.FontStyle.Regular)

            Else

                btv = ma.ml.nuw
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 135 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
                btv = ma.ml.nuy
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 153 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

                fnt = New System.Drawing.Font(ma.ml.Ό, 9, Drawing.FontStyle.Regular)
                btv = ma.ml.nuz
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 171 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

                fnt = New System.Drawing.Font(ma.ml.ntc, 9, Drawing.FontStyle.Regular)

            End If

            ' 線
            y = y + 2
            gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 180, y)

            y = y + 2
            If ma.mh.Kaidate = 0 Then
                ' The first two floor figures follow the usual split: ２ fields on a single storey
                ' and on the first pass, １ fields on the second.
                btv = Format(Val(maincad.Text簡２床荷重.Text), ma.ml.lmt)
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    btv = Format(Val(maincad.Text簡２床荷重.Text), ma.ml.lmt)
                ElseIf floorNo = 2 Then
                    btv = Format(Val(maincad.Text簡１床荷重.Text), ma.ml.lmt)
                End If
            End If
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 9 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            If ma.mh.Kaidate = 0 Then
                btv = Format(Val(maincad.Text簡２床長積載.Text), ma.ml.lmt)
            ElseIf ma.mh.Kaidate = 1 Then
                If floorNo = 1 Then
                    btv = Format(Val(maincad.Text簡２床長積載.Text), ma.ml.lmt)
                ElseIf floorNo = 2 Then
                    btv = Format(Val(maincad.Text簡１床長積載.Text), ma.ml.lmt)
                End If
            End If
            sz = gr.MeasureString(btv, fnt, 1000, Sfa)
            x = ma.mh.PLeft + 27 - sz.Width / 2
            textY = y - sz.Height / 2
            gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

            ' Same condition as the two heading rows. On this pass both branches show Label簡２床長重量
            ' in the last column.
            If (ma.mh.Kaidate = 1 And floorNo = 1 And Val(maincad.Text簡１小屋面積2.Text) > 0) Then
                ' The values fill 45, 63, 99, 117, 135 and 171. Column 153 stays empty, matching
                ' its blank heading.
                btv = Format(Val(maincad.Text簡２床長荷重計.Text), ma.ml.lmt)
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 45 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

                btv = Format(Val(maincad.Text簡２床面積.Text), ma.ml.kfa)
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 63 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

                btv = Format(Val(maincad.Text簡１小屋荷重2.Text), ma.ml.lmt)
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 99 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

                btv = Format(Val(maincad.Text簡２床長積載.Text), ma.ml.lmt)
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 117 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

                btv = Format(Val(maincad.Text簡１小屋面積2.Text), ma.ml.kfa)
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 135 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
                fnt = New System.Drawing.Font(ma.ml.Ό, 9, Drawing.FontStyle.Regular)

                ' The weight is taken straight from the label, not computed from the figures in
                ' this row.
                weight = Val(maincad.Label簡２床長重量.Text)

                btv = Format(weight, ma.ml.kfa)

                sz = gr.MeasureString(btv, fnt, 1000, Sfa)

                x = ma.mh.PLeft + 171 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
                fnt = New System.Drawing.Font(ma.ml.ntc, 9, Drawing.FontStyle.Regular)


            Else
                ' The totals go at 135, the area at 153 and the weight at 171, each chosen by the
                ' usual Kaidate and floorNo split.
                If ma.mh.Kaidate = 0 Then
                    btv = Format(Val(maincad.Text簡２床長荷重計.Text), ma.ml.lmt)
                ElseIf ma.mh.Kaidate = 1 Then
                    If floorNo = 1 Then
                        btv = Format(Val(maincad.Text簡２床長荷重計.Text), ma.ml.lmt)
                    ElseIf floorNo = 2 Then
                        btv = Format(Val(maincad.Text簡１床長荷重計.Text), ma.ml.lmt)
                    End If
                End If

                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 135 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

                If ma.mh.Kaidate = 0 Then
                    btv = Format(Val(maincad.Text簡２床面積.Text), ma.ml.kfa)
                ElseIf ma.mh.Kaidate = 1 Then
                    If floorNo = 1 Then
                        btv = Format(Val(maincad.Text簡２床面積.Text), ma.ml.kfa)
                    ElseIf floorNo = 2 Then
                        btv = Format(Val(maincad.Text簡１床面積.Text), ma.ml.kfa)
                    End If
                End If
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 153 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)

                fnt = New System.Drawing.Font(ma.ml.Ό, 9, Drawing.FontStyle.Regular)
                If ma.mh.Kaidate = 0 Then
                    weight = Val(maincad.Label簡２床長重量.Text)
                ElseIf ma.mh.Kaidate = 1 Then
                    If floorNo = 1 Then
                        weight = Val(maincad.Label簡２床長重量.Text)
                    ElseIf floorNo = 2 Then
                        weight = Val(maincad.Label簡１床長重量.Text)
                    End If

                End If
                btv = Format(weight, ma.ml.kfa)
                sz = gr.MeasureString(btv, fnt, 1000, Sfa)
                x = ma.mh.PLeft + 171 - sz.Width / 2
                textY = y - sz.Height / 2
                gr.DrawString(btv, fnt, System.Drawing.Brushes.Black, x, textY)
                fnt = New System.Drawing.Font(ma.ml.ntc, 9, Drawing.FontStyle.Regular)
            End If


            y = y + 2
            ' Thick bottom rule of the floor grid. The pen is set back to 0.1 before the inner
            ' rules.
            SenP.Width = 0.3
            gr.DrawLine(SenP, ma.mh.PLeft, y, ma.mh.PLeft + 180, y)

            ' ここから、１階天井途中
            If ma.mh.Kaidate = 0 Or (ma.mh.Kaidate = 1 And floorNo = 2) Then
                gr.DrawLine(SenP, ma.mh.PLeft, tableTop, ma.mh.PLeft, y)
                gr.DrawLine(SenP, ma.mh.PLeft + 180, tableTop, ma.mh.PLeft + 180, y)
            End If
            ' On the first pass of a two-storey layout the side borders are not drawn here. The
            ' second pass draws them later from tableTop, covering this floor table as well.
            SenP.Width = 0.1
            gr.DrawLine(SenP, ma.mh.PLeft + 18, rowTop, ma.mh.PLeft + 18, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 36, rowTop, ma.mh.PLeft + 36, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 54, rowTop, ma.mh.PLeft + 54, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 72, rowTop, ma.mh.PLeft + 72, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 90, rowTop, ma.mh.PLeft + 90, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 108, rowTop, ma.mh.PLeft + 108, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 126, rowTop, ma.mh.PLeft + 126, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 144, rowTop, ma.mh.PLeft + 144, y)
            gr.DrawLine(SenP, ma.mh.PLeft + 162, rowTop, ma.mh.PLeft + 162, y)

            ' Two passes at most: the first pass of a two-storey layout moves on to floorNo 2, and
            ' every other case stops.
            If ma.mh.Kaidate = 0 Then
                Exit Do
            ElseIf ma.mh.Kaidate = 1 And floorNo = 1 Then
                ' y is not reset, so the second pass begins 2 mm under this floor table's bottom
                ' rule when the loop adds its opening step.
                floorNo = 2
            Else
                Exit Do
            End If

        Loop

        fnt = New System.Drawing.Font(ma.ml.ntc, 9, Drawing.FontStyle.Regular)

' Both wall-table exits jump here, and the method ends with nothing further drawn.
h_Kaidan4:



    End Sub


End Class
