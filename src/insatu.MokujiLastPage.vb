' Draws the final table-of-contents page onto a Graphics surface measured in millimetres. It first
' fixes the left and top margins on ma.mh from PrintableOffsetX and PrintableOffsetY. It then
' draws a small header block, a centred title, and rows for the sections selected by the form's
' checkboxes. Each row pairs a label at PLeft + 40 with a page number right-aligned at PLeft +
' 150. The class field bqx serves as a moving vertical cursor that spaces the rows, and btv is
' reused as the text buffer for every string drawn. Page numbers come from SectionStartPage,
' except for the rows under the plan view, which are counted on from SectionStartPage(1) using the
' number of floors.
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the page in one pass: margins, the header in 8 pt, the title in 14 pt, and then the
    ''' section blocks from top to bottom in 10 pt. A section that is not selected takes no row, so
    ''' the rows below close up instead of leaving a gap. What appears depends on this form's
    ''' checkboxes, on maincad's radio buttons and checkboxes, and on values held in ma.mh, all read
    ''' at the moment of drawing.
    ''' </summary>
    Private Sub 目次最終描画(g As Graphics)
        Dim blackPen As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim blackBrush As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim fontSize As Single
        ' The 600 pt font made here is never drawn with: it is disposed at the header below and
        ' replaced with an 8 pt font, just as each later font is disposed before the next size is
        ' created.
        fontSize = 600
        Dim fnt As New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        Dim x, y As Single
        Dim fmt As New StringFormat
        Dim pageNo As Integer
        pageNo = 0
        Dim widths(4) As Single
        ' With PageUnit set to Millimeter, every x and y below is a distance in millimetres from
        ' the page origin, while the Font sizes stay in points.
        g.PageUnit = GraphicsUnit.Millimeter
        ' PrintableOffsetX shifts the left margin to 20 - PrintableOffsetX, so PrintableOffsetX = 3 gives 17 mm. Any PrintableOffsetX above 5 is held
        ' at 15 mm, the same as PrintableOffsetX = 5. The margin is stored on ma.mh, so it stays set after this
        ' page is drawn.
        If PrintableOffsetX <= 5 Then
            ma.mh.PLeft = 20 - PrintableOffsetX
        Else
            ma.mh.PLeft = 15
        End If

        ' The top margin follows the same rule from PrintableOffsetY: 16 - PrintableOffsetY, held at 11 mm above 5. For
        ' example, PrintableOffsetY = 2 gives 14 mm.
        If PrintableOffsetY <= 5 Then
            ma.mh.PTop = 16 - PrintableOffsetY
        Else
            ma.mh.PTop = 11
        End If

        ' textSize holds the last measured string size; its Height centres text on a row and its
        ' Width right-aligns page numbers, so each use must follow the matching MeasureString
        ' call.
        Dim textSize As SizeF

        '＊――――――― 見出し ――――――――＊
        Dim verText As String = ""
        ' Mid starting at 5 keeps VERSION from its fifth character onward, so its first four
        ' characters are left out of the header text.
        verText = ma.ml.Λҹ() & Mid(ma.mh.VERSION, 5)
        ' Val reads the leading number in bsv. When that number is 0 the header begins with
        ' ma.ml.nsp(); otherwise bsv itself is put in front, joined by ma.ml.ΛҺ().
        If Val(bsv) = 0 Then
            btv = ma.ml.nsp() & verText & ma.mh.VERSIONSUB & ma.ml.mfo() '文字列結合
        Else
            btv = bsv & ma.ml.ΛҺ() & verText & ma.mh.VERSIONSUB & ma.ml.mfo() '文字列結合
        End If
        ' A suffix is added only for KeisanHoho 11 or 12. For 11 it follows the Boolean 建物重量選択Chk;
        ' for 12 it follows 建物重量選択3Chk being 1, 2 or 3, and any other value adds nothing.
        If ma.mh.KeisanHoho = 11 Then
            If ma.mh.建物重量選択Chk Then
                btv = btv & ma.ml.Λһ
            Else
                btv = btv & ma.ml.ΛӘ
            End If
        ElseIf ma.mh.KeisanHoho = 12 Then
            If ma.mh.建物重量選択3Chk = 1 Then
                btv = btv & ma.ml.Λә
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                btv = btv & ma.ml.ΛӨ
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                btv = btv & ma.ml.Λө
            End If
        End If
        ' The whole header block is drawn in 8 pt; the font is switched again for the title.
        fontSize = 8
        fnt.Dispose()
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        x = ma.mh.PLeft
        ' The header lines sit above the top margin in 3 mm steps: PTop - 10, PTop - 7, then PTop
        ' - 4 and PTop - 1. With PTop = 14 they fall at 4, 7, 10 and 13 mm.
        y = ma.mh.PTop - 10
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        ' Komoku(0) is drawn on the second header line whatever btp holds.
        btv = ma.mh.Komoku(0)
        x = ma.mh.PLeft
        y = ma.mh.PTop - 7
        g.DrawString(btv, fnt, Brushes.Black, x, y)


        ' The two optional lines appear only when btp is 1, and each one only when its Komoku
        ' entry is not empty.
        If btp = 1 Then
            If ma.mh.Komoku(7) <> "" Then
                btv = ma.ml.sne & ma.mh.Komoku(7) '文字列結合
                x = ma.mh.PLeft
                y = ma.mh.PTop - 4
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If
            If ma.mh.Komoku(4) <> "" Then
                btv = ma.ml.snf & ma.mh.Komoku(4) '文字列結合
                ' When Komoku(7) was not drawn, the Komoku(4) line moves up into its slot at PTop
                ' - 4, so no blank line is left in the header.
                If ma.mh.Komoku(7) <> "" Then
                    y = ma.mh.PTop - 1
                Else
                    y = ma.mh.PTop - 4
                End If
                x = ma.mh.PLeft
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If
        End If

        ' bqx starts 15 mm below PTop and gains 20 more once the title is drawn, so the first row
        ' is centred at PTop + 35, which is 49 mm when PTop is 14.
        bqx = ma.mh.PTop + 15

        fontSize = 14
        fnt.Dispose()
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        btv = ma.ml.Μύ()
        textSize = g.MeasureString(btv, fnt, 1000, fmt)
        ' The title is centred across a 180 mm band starting at PLeft: a measured width of 40 mm
        ' gives x = PLeft + 70. Math.Round with 0 digits rounds halves to the even number, so 70.5
        ' becomes 70.
        x = ma.mh.PLeft + Math.Round((160 + 20 - textSize.Width) / 2, 0)
        ' This places the middle of the title on PTop itself, between the header lines above it
        ' and the first row below it.
        y = ma.mh.PTop - Math.Round(textSize.Height / 2, 0)
        g.DrawString(btv, fnt, Brushes.Black, x, y)


        ' Every row from here to the end is drawn in this 10 pt font.
        fontSize = 10
        fnt.Dispose()
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        bqx = bqx + 20

        ' Each section block follows the same pattern. The height of ma.ml.luy is measured first
        ' and used to centre the label on bqx, whatever label is drawn afterwards, so every row
        ' shares one vertical offset, rounded to whole millimetres.
        If Check設計概要.Checked Then
            btv = ma.ml.luy
            textSize = g.MeasureString(btv, fnt, 2000, fmt)

            btv = ma.ml.pgi
            '用紙左端を０ｍｍとして表示する文字の座標をセット
            x = ma.mh.PLeft + 40
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = SectionStartPage(0)
            ' Assigning the page number to btv turns it into text, and the text is then padded
            ' with spaces to ten characters. Its measured width is subtracted from PLeft + 150, so
            ' the right end of every number lines up 150 mm from PLeft. For example, a page of 3
            ' becomes nine spaces followed by 3.
            btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)
            ' Every row that is drawn moves the cursor down 10 mm, and the next selected section
            ' takes that slot.
            bqx = bqx + 10
        End If

        ' The plan-view block lists its main row and up to four dependent rows. pageNo is counted
        ' only inside this block.
        If Check平面図.Checked Then
            btv = ma.ml.luy
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            btv = ma.ml.Μώ()
            '用紙左端を０ｍｍとして表示する文字の座標をセット
            x = ma.mh.PLeft + 40
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            ' Rows under the plan view get page numbers counted on from SectionStartPage(1), not read from SectionStartPage.
            ' Each floor takes one page, and Kaidate + 1 is the number of floors. With SectionStartPage(1) = 5
            ' and Kaidate = 1, the next row shows 7.
            pageNo = SectionStartPage(1)
            btv = SectionStartPage(1)
            btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)
            bqx = bqx + 10

            pageNo = pageNo + ma.mh.Kaidate + 1

            ' This row and its pages appear only for KeisanHoho 11 or 12 with 準耐力壁有Flg set.
            If (ma.mh.KeisanHoho = 11 Or ma.mh.KeisanHoho = 12) And 準耐力壁有Flg Then
                btv = ma.ml.luy
                textSize = g.MeasureString(btv, fnt, 2000, fmt)
                btv = ma.ml.ΜЁ()
                '用紙左端を０ｍｍとして表示する文字の座標をセット
                x = ma.mh.PLeft + 40
                y = bqx - Math.Round(textSize.Height / 2, 0)
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = pageNo
                btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
                textSize = g.MeasureString(btv, fnt, 2000, fmt)
                x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
                y = bqx - Math.Round(textSize.Height / 2, 0)
                g.DrawString(btv, fnt, Brushes.Black, x, y)
                bqx = bqx + 10

                ' This row also takes one page per floor, so the following row's number moves on
                ' by Kaidate + 1 again, from 7 to 9 when Kaidate is 1.
                pageNo = pageNo + ma.mh.Kaidate + 1
            End If
            ' The row is listed only when both 壁率比 and 14床面積 are checked.
            If Check壁率比.Checked And Check14床面積.Checked Then
                btv = ma.ml.luy
                textSize = g.MeasureString(btv, fnt, 2000, fmt)
                btv = ma.ml.ΜЂ()
                '用紙左端を０ｍｍとして表示する文字の座標をセット
                x = ma.mh.PLeft + 40
                y = bqx - Math.Round(textSize.Height / 2, 0)
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = pageNo
                btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
                textSize = g.MeasureString(btv, fnt, 2000, fmt)
                x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
                y = bqx - Math.Round(textSize.Height / 2, 0)
                g.DrawString(btv, fnt, Brushes.Black, x, y)
                bqx = bqx + 10

                ' Under the same KeisanHoho and 準耐力壁有Flg test used above, this section takes two
                ' pages per floor. With Kaidate = 1 the count rises by 4; otherwise it rises by
                ' Kaidate + 1.
                If (ma.mh.KeisanHoho = 11 Or ma.mh.KeisanHoho = 12) And 準耐力壁有Flg Then
                    pageNo = pageNo + ((ma.mh.Kaidate + 1) * 2)
                Else
                    pageNo = pageNo + ma.mh.Kaidate + 1
                End If
            End If

            If Check面積壁長ライン図.Checked Then
                btv = ma.ml.luy
                textSize = g.MeasureString(btv, fnt, 2000, fmt)
                btv = ma.ml.ΜЃ()
                '用紙左端を０ｍｍとして表示する文字の座標をセット
                x = ma.mh.PLeft + 40
                y = bqx - Math.Round(textSize.Height / 2, 0)
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = pageNo
                btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
                textSize = g.MeasureString(btv, fnt, 2000, fmt)
                x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
                y = bqx - Math.Round(textSize.Height / 2, 0)
                g.DrawString(btv, fnt, Brushes.Black, x, y)
                bqx = bqx + 10
                ' Only KeisanHoho 11 moves the count on. With 建物重量選択Chk set, the step is 3, 5 or 7
                ' for Kaidate 0, 1 or 2 (two per floor plus one); without it, the step is 1. For
                ' any other KeisanHoho or Kaidate the count stays put, and the next row shows the
                ' same page.
                If ma.mh.KeisanHoho = 11 Then
                    If ma.mh.建物重量選択Chk Then
                        If ma.mh.Kaidate = 0 Then
                            pageNo = pageNo + 3
                        ElseIf ma.mh.Kaidate = 1 Then
                            pageNo = pageNo + 5
                        ElseIf ma.mh.Kaidate = 2 Then
                            pageNo = pageNo + 7
                        End If
                    Else
                        pageNo = pageNo + 1
                    End If
                End If
            End If

            ' The column-area row shows the count as left by whichever plan-view rows were drawn
            ' before it.
            If Check柱負担面積図.Checked Then
                btv = ma.ml.luy
                textSize = g.MeasureString(btv, fnt, 2000, fmt)
                btv = ma.ml.ΜЄ()
                '用紙左端を０ｍｍとして表示する文字の座標をセット
                x = ma.mh.PLeft + 40
                y = bqx - Math.Round(textSize.Height / 2, 0)
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = pageNo
                btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
                textSize = g.MeasureString(btv, fnt, 2000, fmt)
                x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
                y = bqx - Math.Round(textSize.Height / 2, 0)
                g.DrawString(btv, fnt, Brushes.Black, x, y)
                bqx = bqx + 10

                If ma.mh.Kaidate = 0 Then
                    pageNo = pageNo + 1
                ElseIf ma.mh.Kaidate = 1 Then
                    pageNo = pageNo + 2
                ElseIf ma.mh.Kaidate = 2 Then
                    pageNo = pageNo + 3
                End If
            End If
        End If

        If Check立面図.Checked Then
            ' The elevation label depends on which of maincad's two radio buttons is checked. If
            ' neither is checked, nothing is drawn, yet bqx still moves down 10 mm below, leaving
            ' an empty slot.
            If maincad.Radio簡易計算.Checked Then
                btv = ma.ml.luy
                textSize = g.MeasureString(btv, fnt, 2000, fmt)
                btv = ma.ml.ΜЅ()
                '用紙左端を０ｍｍとして表示する文字の座標をセット
                x = ma.mh.PLeft + 40
                y = bqx - Math.Round(textSize.Height / 2, 0)
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = SectionStartPage(2)
                btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
                textSize = g.MeasureString(btv, fnt, 2000, fmt)
                x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
                y = bqx - Math.Round(textSize.Height / 2, 0)
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            ElseIf maincad.Radio精算面積.Checked Then
                btv = ma.ml.luy
                textSize = g.MeasureString(btv, fnt, 2000, fmt)
                btv = ma.ml.ΜІ()
                '用紙左端を０ｍｍとして表示する文字の座標をセット
                x = ma.mh.PLeft + 40
                y = bqx - Math.Round(textSize.Height / 2, 0)
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = SectionStartPage(2)
                btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
                textSize = g.MeasureString(btv, fnt, 2000, fmt)
                x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
                y = bqx - Math.Round(textSize.Height / 2, 0)
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If
            bqx = bqx + 10
        End If
        ' The label follows the pair 壁率比 and 偏心率. Both checked gives ΜЇ, only 偏心率 gives ΜЈ, only
        ' 壁率比 gives ΜЉ, and neither gives Μχ. The same mapping appears under each calculation
        ' mode.
        If Check壁量計算.Checked Then
            btv = ma.ml.luy
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            If maincad.Radio簡易計算.Checked Then
                If Check壁率比.Checked And Check偏心率.Checked Then
                    btv = ma.ml.ΜЇ()
                ElseIf Not Check壁率比.Checked And Check偏心率.Checked Then
                    btv = ma.ml.ΜЈ()
                ElseIf Check壁率比.Checked And Not Check偏心率.Checked Then
                    btv = ma.ml.ΜЉ()
                Else
                    btv = ma.ml.Μχ()
                End If
            Else
                If maincad.Radio精算面積.Checked And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                    If Check壁率比.Checked And Check偏心率.Checked Then
                        btv = ma.ml.ΜЇ()
                    ElseIf Not Check壁率比.Checked And Check偏心率.Checked Then
                        btv = ma.ml.ΜЈ()
                    ElseIf Check壁率比.Checked And Not Check偏心率.Checked Then
                        btv = ma.ml.ΜЉ()
                    Else
                        btv = ma.ml.Μχ()
                    End If
                Else
                    If Check壁率比.Checked And Check偏心率.Checked Then
                        btv = ma.ml.ΜЇ()
                    ElseIf Not Check壁率比.Checked And Check偏心率.Checked Then
                        btv = ma.ml.ΜЈ()
                    ElseIf Check壁率比.Checked And Not Check偏心率.Checked Then
                        btv = ma.ml.ΜЉ()
                    Else
                        btv = ma.ml.Μχ()
                    End If
                End If
            End If
            '用紙左端を０ｍｍとして表示する文字の座標をセット
            x = ma.mh.PLeft + 40
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = SectionStartPage(3)
            btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)
            bqx = bqx + 10

            ' A second row is always listed under 壁量計算, with its page read from
            ' SectionStartPage(21).
            btv = ma.ml.luy
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            btv = ma.ml.ΜЊ()
            '用紙左端を０ｍｍとして表示する文字の座標をセット
            x = ma.mh.PLeft + 40
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = SectionStartPage(21)
            btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)
            ' An extra row is listed only when TaiSinTokyu is above 1 or TaiHuTokyu is 2. Its label
            ' gets a suffix only for TaiHuTokyu 1 or 2.
            If ma.mh.TaiSinTokyu > 1 Or ma.mh.TaiHuTokyu = 2 Then
                bqx = bqx + 10
                ' The base label is chosen from TaiSinTokyu 1, 2 or 3. After any TaiHuTokyu
                ' suffix, ma.ml.ΜЊ is appended last.
                If ma.mh.TaiSinTokyu = 1 Then
                    btv = ma.ml.ΜЋ
                ElseIf ma.mh.TaiSinTokyu = 2 Then
                    btv = ma.ml.ΜЌ
                ElseIf ma.mh.TaiSinTokyu = 3 Then
                    btv = ma.ml.ΜЎ
                End If
                If ma.mh.TaiHuTokyu = 1 Then
                    btv = btv & ma.ml.lrf
                ElseIf ma.mh.TaiHuTokyu = 2 Then
                    btv = btv & ma.ml.lrg
                End If
                btv = btv & ma.ml.ΜЊ

                '用紙左端を０ｍｍとして表示する文字の座標をセット
                x = ma.mh.PLeft + 40
                ' textSize still holds the size measured for the SectionStartPage(21) number, so this row is
                ' centred with that height.
                y = bqx - Math.Round(textSize.Height / 2, 0)
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                ' The extra row is listed one page after SectionStartPage(21).
                btv = SectionStartPage(21) + 1
                btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
                textSize = g.MeasureString(btv, fnt, 2000, fmt)
                x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
                y = bqx - Math.Round(textSize.Height / 2, 0)
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If
            ' This step moves past the SectionStartPage(21) row, or past the extra row when it was
            ' drawn, so the block uses 20 or 30 mm in all.
            bqx = bqx + 10
        End If

        ' Sections 25 and 26 come next on the page even though their SectionStartPage indices are
        ' higher than those of the rows below. The order of the rows is fixed by the order of
        ' these blocks, not by the index.
        If Check壁量係数計算.Checked Then
            btv = ma.ml.luy
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            btv = ma.ml.ΜА()
            '用紙左端を０ｍｍとして表示する文字の座標をセット
            x = ma.mh.PLeft + 40
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = SectionStartPage(25)
            btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)
            bqx = bqx + 10
        End If

        If Check柱の小径.Checked Then
            btv = ma.ml.luy
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            ' The label is ΜВ only when both of maincad's checkboxes 柱負担4印刷 and 柱負担5印刷 are
            ' checked; otherwise it is ΜБ.
            If maincad.Check柱負担4印刷.Checked And maincad.Check柱負担5印刷.Checked Then
                btv = ma.ml.ΜВ()
            Else
                btv = ma.ml.ΜБ()
            End If
            x = ma.mh.PLeft + 40
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = SectionStartPage(26)
            btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)
            bqx = bqx + 10
        End If
        ' The X and Y frame rows read SectionStartPage(4) and SectionStartPage(5), and the
        ' diagonal row after them reads index 20.
        If Check軸組Ｘ方向.Checked Then
            btv = ma.ml.luy
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            If maincad.Radio簡易計算.Checked Then
                btv = ma.ml.ΜГ
            ElseIf maincad.Radio精算面積.Checked And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                btv = ma.ml.ΜГ
            Else
                btv = ma.ml.ΜГ
            End If
            '用紙左端を０ｍｍとして表示する文字の座標をセット
            x = ma.mh.PLeft + 40
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = SectionStartPage(4)
            btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)
            bqx = bqx + 10
        End If

        If Check軸組Ｙ方向.Checked Then
            btv = ma.ml.luy
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            If maincad.Radio簡易計算.Checked Then
                btv = ma.ml.ΜД
            ElseIf maincad.Radio精算面積.Checked And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                btv = ma.ml.ΜД
            Else
                btv = ma.ml.ΜД()
            End If
            '用紙左端を０ｍｍとして表示する文字の座標をセット
            x = ma.mh.PLeft + 40
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = SectionStartPage(5)
            btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)
            bqx = bqx + 10
        End If

        If Check軸組斜め方向.Checked Then
            btv = ma.ml.luy
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            btv = ma.ml.ΜЕ
            '用紙左端を０ｍｍとして表示する文字の座標をセット
            x = ma.mh.PLeft + 40
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = SectionStartPage(20)
            btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)
            bqx = bqx + 10
        End If

        If CheckＮ値一覧.Checked Then
            ' The N-value row is drawn only when at least one of 金物一覧表 and 平面図金物 is also checked.
            ' With both unchecked the section takes no row and bqx is unchanged.
            If Check金物一覧表.Checked = False And Check平面図金物.Checked = False Then
            Else
                btv = ma.ml.luy
                textSize = g.MeasureString(btv, fnt, 2000, fmt)
                If maincad.Radio簡易計算.Checked Then
                    btv = ma.ml.ΜЖ()
                ElseIf maincad.Radio精算面積.Checked And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                    btv = ma.ml.ΜЖ
                Else
                    btv = ma.ml.ΜЖ
                End If
                '用紙左端を０ｍｍとして表示する文字の座標をセット
                x = ma.mh.PLeft + 40
                y = bqx - Math.Round(textSize.Height / 2, 0)
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = SectionStartPage(6)
                btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
                textSize = g.MeasureString(btv, fnt, 2000, fmt)
                x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
                y = bqx - Math.Round(textSize.Height / 2, 0)
                g.DrawString(btv, fnt, Brushes.Black, x, y)
                bqx = bqx + 10
            End If
        End If

        If Check補足説明.Checked Then
            btv = ma.ml.luy
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            btv = ma.ml.ΜЗ()
            '用紙左端を０ｍｍとして表示する文字の座標をセット
            x = ma.mh.PLeft + 40
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = SectionStartPage(7)
            btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)
            bqx = bqx + 10
        End If
        ' The rows from here on read SectionStartPage 10, 11, 14, 15, 16, 18 and 17, in that order
        ' down the page.
        If Check性能水平構面.Checked Then
            btv = ma.ml.luy
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            If maincad.Radio簡易計算.Checked Then
                btv = ma.ml.ΜИ
            ElseIf maincad.Radio精算面積.Checked And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                btv = ma.ml.ΜИ
            Else
                btv = ma.ml.ΜИ
            End If
            '用紙左端を０ｍｍとして表示する文字の座標をセット
            x = ma.mh.PLeft + 40
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = SectionStartPage(10)
            btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)
            bqx = bqx + 10
        End If
        If Check性能床区画.Checked Then
            btv = ma.ml.luy
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            If maincad.Radio簡易計算.Checked Then
                btv = ma.ml.ΜЙ
            ElseIf maincad.Radio精算面積.Checked And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                btv = ma.ml.ΜЙ
            Else
                btv = ma.ml.ΜЙ
            End If
            '用紙左端を０ｍｍとして表示する文字の座標をセット
            x = ma.mh.PLeft + 40
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = SectionStartPage(11)
            btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)
            bqx = bqx + 10
        End If
        If Check性能水平構面仕様.Checked Then
            btv = ma.ml.luy
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            If maincad.Radio簡易計算.Checked Then
                btv = ma.ml.ruh
            ElseIf maincad.Radio精算面積.Checked And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                btv = ma.ml.ruh
            Else
                btv = ma.ml.ruh
            End If

            '用紙左端を０ｍｍとして表示する文字の座標をセット
            x = ma.mh.PLeft + 40
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = SectionStartPage(14)
            btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)
            bqx = bqx + 10
        End If

        If Check性能耐力壁線.Checked Then
            btv = ma.ml.luy
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            If maincad.Radio簡易計算.Checked Then
                btv = ma.ml.ΰ
            ElseIf maincad.Radio精算面積.Checked And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                btv = ma.ml.ΰ
            Else
                btv = ma.ml.ΰ()
            End If

            '用紙左端を０ｍｍとして表示する文字の座標をセット
            x = ma.mh.PLeft + 40
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = SectionStartPage(15)
            btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)
            bqx = bqx + 10
        End If
        If Check性能火打構面.Checked Then
            ' The row is listed only when HiutiUMU(1) or HiutiUMU(2) is 1; otherwise the section
            ' takes no row even though its checkbox is set.
            If ma.mh.HiutiUMU(1) = 1 Or ma.mh.HiutiUMU(2) = 1 Then
                btv = ma.ml.luy
                textSize = g.MeasureString(btv, fnt, 2000, fmt)
                If maincad.Radio簡易計算.Checked Then
                    btv = ma.ml.ltj
                ElseIf maincad.Radio精算面積.Checked And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                    btv = ma.ml.ltj
                Else
                    btv = ma.ml.ltj()
                End If

                '用紙左端を０ｍｍとして表示する文字の座標をセット
                x = ma.mh.PLeft + 40
                y = bqx - Math.Round(textSize.Height / 2, 0)
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = SectionStartPage(16)
                btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
                textSize = g.MeasureString(btv, fnt, 2000, fmt)
                x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
                y = bqx - Math.Round(textSize.Height / 2, 0)
                g.DrawString(btv, fnt, Brushes.Black, x, y)
                bqx = bqx + 10
            End If
        End If

        If Check性能胴差通し柱.Checked Then
            btv = ma.ml.luy
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            If maincad.Radio簡易計算.Checked Then
                btv = ma.ml.lhp
            ElseIf maincad.Radio精算面積.Checked And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                btv = ma.ml.lhp
            Else
                btv = ma.ml.lhp()
            End If

            '用紙左端を０ｍｍとして表示する文字の座標をセット
            x = ma.mh.PLeft + 40
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = SectionStartPage(18)
            btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)
            bqx = bqx + 10
        End If

        ' The floor-ratio row is the last on the page, so bqx is not moved on after it.
        If Check性能床倍率.Checked Then
            btv = ma.ml.luy
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            If ma.mh.HiutiUMU(1) = 1 Or ma.mh.HiutiUMU(2) = 1 Then
                If maincad.Radio簡易計算.Checked Then
                    btv = ma.ml.ΜК
                ElseIf maincad.Radio精算面積.Checked And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                    btv = ma.ml.ΜК
                Else
                    btv = ma.ml.ΜК()
                End If
            Else
                If maincad.Radio簡易計算.Checked Then
                    btv = ma.ml.ΜК
                ElseIf maincad.Radio精算面積.Checked And (ma.mh.DxfDataXcount > 0 Or ma.mh.DxfDataYcount > 0) Then
                    btv = ma.ml.ΜК
                Else
                    btv = ma.ml.ΜК()
                End If
            End If

            '用紙左端を０ｍｍとして表示する文字の座標をセット
            x = ma.mh.PLeft + 40
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = SectionStartPage(17)
            btv = Space(10 - Len(btv)) & btv                  '文体を長くして左側に空白
            textSize = g.MeasureString(btv, fnt, 2000, fmt)
            x = ma.mh.PLeft + 150 - Math.Round(textSize.Width, 0)
            y = bqx - Math.Round(textSize.Height / 2, 0)
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If
        ' At this point fnt is the 10 pt font, since each earlier size was disposed when it was
        ' replaced; the StringFormat shared by every MeasureString call is released with it once
        ' all rows are drawn.
        fnt.Dispose()
        fmt.Dispose()
        blackPen.Dispose()
        blackBrush.Dispose()
    End Sub


End Class
