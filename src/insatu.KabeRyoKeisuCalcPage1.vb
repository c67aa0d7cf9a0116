' Draws one printed page of tables onto the Graphics passed in, reading its figures from controls
' on maincad and its fixed wording from ml functions. A single running y cursor, bqx, moves down
' the page row by row. bqy, bra, brb, brc and ColumnLineTopY remember where a box or a column
' starts, so vertical rules and borders can be drawn once the rows below them are known. The page
' holds a title and header block, a first boxed grid, a second box, optional note lines, an
' optional narrow side table, a five-column table and an optional box for free text, with two
' early exits before the five-column table. Any run-time error jumps to L0, which draws one large
' silver line of text instead.
Imports ma

Partial Public Class insatu
    Inherits Form

    ''' <summary>
    ''' Every x below is mh.PLeft plus an offset between 0 and 180, and the first y is mh.PTop, so
    ''' the whole page moves with those two values and with whatever unit g already uses. Nothing is
    ''' returned. The effects are what is drawn on g and one write back to a maincad label at 419.
    ''' </summary>
    Private Sub 壁量係数計算描画1(g As Graphics)
        ' linePen switches between width 0.3 for outer borders and heavy rules and 0.1 for inner
        ' rules. Each place that sets 0.3 sets 0.1 again before the next thin rule, so a rule
        ' added anywhere must set its width if it needs to be heavy. blackBrush is created here
        ' and disposed on every exit.
        Dim linePen As Pen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim blackBrush As SolidBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim x, y, wt1, wt2 As Single
        Dim fontSize As Single = 9
        ' fnt is replaced each time the size or family changes, and every replacement disposes the
        ' old Font first, so only one is alive at a time. Any new exit path must dispose fnt,
        ' linePen and blackBrush, as the existing exits and L0 do. The sizes used are 12 for the
        ' two titles, 9 for table text, 7 for small labels and notes, and 72 at L0.
        Dim fnt As Font = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)
        Dim i As Integer = 0
        ' fmt is a default StringFormat shared by every MeasureString call. With a layout width of
        ' 5000, single-line strings are measured at their natural width. sz.Width and sz.Height
        ' drive all centring (offset - sz.Width / 2), right alignment (offset - sz.Width) and
        ' vertical centring (bqx - sz.Height / 2) below.
        Dim fmt As StringFormat = New StringFormat()
        wt1 = 0
        wt2 = 0
        ' From here any run-time error stops drawing where it is. What is already on g stays, the
        ' shared fields keep whatever values they had reached, and control goes to L0.
        On Error GoTo L0

        fontSize = 12
        fnt.Dispose()
        fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)
        ' btv, bqx, bqy, ColumnLineTopY, bra, brb, brc, WrappedTextLines, WrappedLineCount, WrapByteWidth and WrapSourceText are not locals of this method.
        ' The values left in them here are still there after it returns.
        btv = ml.Λу()
        Dim sz As SizeF = g.MeasureString(btv, fnt, 5000, fmt)
        ' The title is centred across the 180-wide table: a text 60 wide gives x = PLeft + (180 -
        ' 60) / 2 = PLeft + 60. Its y is mh.PTop itself, so the top of the text, not its centre,
        ' sits on PTop, unlike the table rows below.
        x = mh.PLeft + (180 - sz.Width) / 2
        y = mh.PTop
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        fontSize = 9
        fnt.Dispose()
        fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)
        linePen.Width = 0.1
        ' The first heavy rule sits 6 below the top of the title. bqy keeps this y as the top of
        ' the first box. The outer left and right borders are drawn from it at 1104, once bqx has
        ' reached the bottom.
        bqx = mh.PTop + 6
        bqy = bqx
        linePen.Width = 0.3
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        linePen.Width = 0.1
        ' Every ordinary row follows the same pattern. Add 2.5 to reach the row's centre line,
        ' draw each text with y = bqx - sz.Height / 2 so it is vertically centred on that line,
        ' then add 2.5 more and draw the rule under it. A rule at 36 thus gives a centre at 38.5
        ' and the next rule at 41. Taller rows add extra offsets between these two steps.
        bqx = bqx + 2.5
        btv = ml.ΟΌ()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 3
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        ' mh.建物用途Chk chooses which of two strings goes in the second cell of this row, starting at
        ' x = PLeft + 50.
        If mh.建物用途Chk Then
            btv = ml.nvl()
        Else
            btv = ml.nvm()
        End If
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 50
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        ' This text at x = 120 appears only when the radio is checked and the label's value is
        ' above 0. A blank or non-numeric label gives Val 0 and hides it, and And evaluates both
        ' sides. The same test gates the extra rows at 143 and 233 and the heading layout at 1263,
        ' so a change to it belongs in all four places.
        If maincad.Radio積雪有.Checked And Val(maincad.Label屋根積雪荷重2.Text) > 0 Then
            ' Val turns the label text into a number and concatenation turns it back into text, so
            ' a label reading 1.50 prints as 1.5 between the two fixed strings. Check建物軒勾配 only
            ' picks the leading string; the trailing ml.ΟΏ() is the same either way.
            If maincad.Check建物軒勾配.Checked Then
                btv = ml.ΟΎ() & Val(maincad.Label屋根積雪荷重2.Text) & ml.ΟΏ()
            Else
                btv = ml.Οΐ() & Val(maincad.Label屋根積雪荷重2.Text) & ml.ΟΏ()
            End If
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 120
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        bqx = bqx + 2.5
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        ' The next row's height depends on the branch taken. With 屋根軒勾配Chk and Check屋根面積割増補正 both
        ' set, lines sit at +0, +4 and +8, and bqx gains 4 at 156 and 4 more at 249. A rule at R
        ' is then followed by lines at R+2.5, R+6.5 and R+10.5 and the next rule at R+13. With
        ' only 屋根軒勾配Chk the lines are at +0 and +4 and the next rule lands at R+9. With neither,
        ' it is a single row 5 tall.
        bqx = bqx + 2.5
        If mh.屋根軒勾配Chk Then
            If maincad.Check屋根面積割増補正.Checked Then
                btv = ml.ΟΑ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = ml.ntv()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx + 4 - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                ' The text of Text屋根面積割増補正 is inserted as typed, with no Val or Format, so
                ' whatever was entered appears between the two fixed strings.
                btv = ml.ΟΒ() & maincad.Text屋根面積割増補正.Text & ml.ΟΓ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 43
                y = bqx + 4 - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                ' This third line sits 8 below the centre at x = 83, level with the overhang and
                ' pitch texts drawn next at x = 3 and 43.
                btv = ml.ΟΔ() & maincad.Label屋根面積割増補正1.Text
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 83
                y = bqx + 8 - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                If Check柱小径数式有.Checked Then
                    ' Check柱小径数式有 only switches the leading string. The overhang value passes
                    ' through Val and then Format with ml.kfa(), so an empty box prints as 0 in
                    ' that format.
                    btv = ml.ΟΕ() & Format(Val(maincad.Text建物軒出.Text), ml.kfa()) & ml.ΟΖ()
                Else
                    btv = ml.ΟΗ() & Format(Val(maincad.Text建物軒出.Text), ml.kfa()) & ml.ΟΖ()
                End If
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx + 8 - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                If Check柱小径数式有.Checked Then
                    btv = ml.ΟΘ() & maincad.Text建物屋根勾配.Text & ml.ΟΙ()
                Else
                    btv = ml.ΟΚ() & maincad.Text建物屋根勾配.Text & ml.ΟΙ()
                End If
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 43
                y = bqx + 8 - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                If mh.Kaidate = 1 Then
                    ' wt1 adds the two storey heights, half of Text建物最高高軒高 and 0.5. For 2.9, 2.8
                    ' and 1.2 it is 2.9 + 2.8 + 0.6 + 0.5 = 6.8, which is then formatted with
                    ' ml.lmt(). wt1 is a Single, so the Double from Val is narrowed when stored.
                    ' The same sum is computed again at 209 and, for a note line, at 2022.
                    wt1 = Val(maincad.Text柱負担１階階高.Text) + Val(maincad.Text柱負担２階階高.Text) + Val(maincad.Text建物最高高軒高.Text) / 2 + 0.5
                    btv = ml.ΟΛ() & Format(wt1, ml.lmt()) & ml.olc()
                    sz = g.MeasureString(btv, fnt, 5000, fmt)
                    x = mh.PLeft + 133
                    y = bqx + 4 - sz.Height / 2
                    g.DrawString(btv, fnt, Brushes.Black, x, y)
                    ' The extra pair of texts appears only when Text建物最高高軒高 is above 0; at 0 or
                    ' blank only the wt1 line is drawn. The eave value is taken as typed, plus
                    ' ml.ΟΖ(), and right-aligned to end at x = 177, three short of the right
                    ' border.
                    If Val(maincad.Text建物最高高軒高.Text) > 0 Then
                        If Check柱小径数式有.Checked Then
                            btv = ml.ΟΜ()
                        Else
                            btv = ml.ΟΞ()
                        End If
                        sz = g.MeasureString(btv, fnt, 5000, fmt)
                        x = mh.PLeft + 133
                        y = bqx + 8 - sz.Height / 2
                        g.DrawString(btv, fnt, Brushes.Black, x, y)
                        btv = maincad.Text建物最高高軒高.Text & ml.ΟΖ()
                        sz = g.MeasureString(btv, fnt, 5000, fmt)
                        x = mh.PLeft + 177 - sz.Width
                        y = bqx + 8 - sz.Height / 2
                        g.DrawString(btv, fnt, Brushes.Black, x, y)
                    End If
                End If

                ' And and AndAlso have equal precedence and group from the left, so this reads
                ' (radio And value > 0) AndAlso Check建物軒勾配, and all three must hold. The
                ' coefficient from Label屋根軒出係数2 is right-aligned to end at x = 122, the same right
                ' edge used at 172 and 259.
                If maincad.Radio積雪有.Checked And Val(maincad.Label屋根積雪荷重2.Text) > 0 AndAlso maincad.Check建物軒勾配.Checked Then
                    btv = ml.nxm()
                    sz = g.MeasureString(btv, fnt, 5000, fmt)
                    x = mh.PLeft + 83
                    y = bqx + 4 - sz.Height / 2
                    g.DrawString(btv, fnt, Brushes.Black, x, y)

                    btv = maincad.Label屋根軒出係数2.Text
                    sz = g.MeasureString(btv, fnt, 5000, fmt)
                    x = mh.PLeft + 122 - sz.Width
                    y = bqx + 4 - sz.Height / 2
                    g.DrawString(btv, fnt, Brushes.Black, x, y)
                End If
                ' These 4 units, plus the 4 added after the inner If at 249, make room for the
                ' third line drawn at +8.
                bqx = bqx + 4
            Else
                ' Without the area correction, the first line holds the label, a fixed string at
                ' 83 and Label屋根面積割増係数 right-aligned at 122. The second line, 4 lower, holds the
                ' overhang and pitch values.
                btv = ml.ntv()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = ml.Λц()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 83
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = maincad.Label屋根面積割増係数.Text
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 122 - sz.Width
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                If Check柱小径数式有.Checked Then
                    btv = ml.ΟΟ()
                Else
                    btv = ml.nyb()
                End If
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx + 4 - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                ' The overhang value is right-aligned to end at x = 37, so its right edge stays
                ' fixed whatever its length. The pitch value does the same at 77 on this line.
                btv = Format(Val(maincad.Text建物軒出.Text), ml.kfa()) & ml.ΟΖ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 37 - sz.Width
                y = bqx + 4 - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                If Check柱小径数式有.Checked Then
                    btv = ml.ΟΠ()
                Else
                    btv = ml.Έα()
                End If
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 43
                y = bqx + 4 - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = maincad.Text建物屋根勾配.Text & ml.ΟΙ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 77 - sz.Width
                y = bqx + 4 - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                If mh.Kaidate = 1 Then
                    wt1 = Val(maincad.Text柱負担１階階高.Text) + Val(maincad.Text柱負担２階階高.Text) + Val(maincad.Text建物最高高軒高.Text) / 2 + 0.5
                    btv = ml.ΟΛ() & Format(wt1, ml.lmt()) & ml.olc()
                    sz = g.MeasureString(btv, fnt, 5000, fmt)
                    x = mh.PLeft + 133
                    y = bqx - sz.Height / 2
                    g.DrawString(btv, fnt, Brushes.Black, x, y)
                    If Val(maincad.Text建物最高高軒高.Text) > 0 Then
                        If Check柱小径数式有.Checked Then
                            btv = ml.ΟΜ()
                        Else
                            btv = ml.ΟΞ()
                        End If
                        sz = g.MeasureString(btv, fnt, 5000, fmt)
                        x = mh.PLeft + 133
                        y = bqx + 4 - sz.Height / 2
                        g.DrawString(btv, fnt, Brushes.Black, x, y)
                        btv = maincad.Text建物最高高軒高.Text & ml.ΟΖ()
                        sz = g.MeasureString(btv, fnt, 5000, fmt)
                        x = mh.PLeft + 177 - sz.Width
                        y = bqx + 4 - sz.Height / 2
                        g.DrawString(btv, fnt, Brushes.Black, x, y)
                    End If
                End If

                If maincad.Radio積雪有.Checked And Val(maincad.Label屋根積雪荷重2.Text) > 0 AndAlso maincad.Check建物軒勾配.Checked Then
                    btv = ml.nxm()
                    sz = g.MeasureString(btv, fnt, 5000, fmt)
                    x = mh.PLeft + 83
                    y = bqx + 4 - sz.Height / 2
                    g.DrawString(btv, fnt, Brushes.Black, x, y)

                    btv = maincad.Label屋根軒出係数2.Text
                    sz = g.MeasureString(btv, fnt, 5000, fmt)
                    x = mh.PLeft + 122 - sz.Width
                    y = bqx + 4 - sz.Height / 2
                    g.DrawString(btv, fnt, Brushes.Black, x, y)

                End If

            End If
            bqx = bqx + 4
        Else
            ' Without 屋根軒勾配Chk the row is a single line: a fixed string at 83, ml.mws()
            ' right-aligned at 122 and, when mh.Kaidate is 1, a height line at 133.
            btv = ml.Λц()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 83
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = ml.mws()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 122 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            If mh.Kaidate = 1 Then
                ' Here the added constant is 1.4 and no eave term is used: storey heights 2.9 and
                ' 2.8 give 2.9 + 2.8 + 1.4 = 7.1. The note at 2029 repeats this sum for the same
                ' case.
                wt1 = Val(maincad.Text柱負担１階階高.Text) + Val(maincad.Text柱負担２階階高.Text) + 1.4
                btv = ml.ΟΛ() & Format(wt1, ml.lmt()) & ml.olc()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 133
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

            End If

        End If

        fontSize = 9
        fnt.Dispose()
        fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)


        bqx = bqx + 2.5
        ' ColumnLineTopY marks the top of the load rows. The rules at 40, 80, 120 and 140 are drawn down from
        ' it once the table is complete.
        ColumnLineTopY = bqx
        ' This heavy rule separates the header block from the grid. From here on, each row puts
        ' text in fixed slots: a label at 3, an optional formula that ends or starts at 40, and a
        ' value centred on 60 or right-aligned at 57 and 77. The right half has a description at
        ' 83, an optional formula at 120 and a value right-aligned at 137. Later rows add paired
        ' values right-aligned at 157 and 177.
        linePen.Width = 0.3
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        linePen.Width = 0.1
        bqx = bqx + 2.5
        btv = ml.ΟΡ()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 3
        ' This row is 7.5 tall rather than 5, so two small lines fit on the right. With the rule
        ' at T, the 7-point lines are centred at T + 2.5 and T + 5. The 9-point texts are centred
        ' at T + 3.75 (bqx + 1.25), the midpoint, and the next rule falls at T + 7.5.
        y = bqx + 1.25 - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.ΟΣ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            ' Formula texts in this and several later rows are right-aligned to end exactly on x =
            ' 40, where the column rule is drawn at 1031. From 557 on, some formula texts instead
            ' start at 40.
            x = mh.PLeft + 40 - sz.Width
            y = bqx + 1.25 - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        ' When Label小径地盤種別考慮 is visible, its text is added between ml.lpv() and ml.lpw() after the
        ' formatted Text柱負担せん断力 value. The whole string is then centred on 60, so a longer result
        ' widens equally to both sides.
        If maincad.Label小径地盤種別考慮.Visible Then
            btv = Format(Val(maincad.Text柱負担せん断力.Text), ml.kfa()) & ml.lpv() & maincad.Label小径地盤種別考慮.Text & ml.lpw()
        Else
            btv = Format(Val(maincad.Text柱負担せん断力.Text), ml.kfa())
        End If
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 60 - sz.Width / 2
        y = bqx + 1.25 - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ml.nte()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 83
        y = bqx + 1.25 - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        ' The two small texts at x = 130 switch fnt to 7 points. It is set back to 9 at 335, and
        ' that font is used by every row that follows.
        fontSize = 7
        fnt.Dispose()
        fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)
        btv = ml.ntf()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 130 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        bqx = bqx + 2.5
        btv = ml.ntg()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 130 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        fontSize = 9
        fnt.Dispose()
        fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)

        bqx = bqx + 2.5
        ' Rules in these rows stop at 140, so the cells right of 140 are not closed off between
        ' rows. The rule at 140 itself is drawn later from ColumnLineTopY.
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 140, bqx)

        bqx = bqx + 2.5
        btv = ml.mqr()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 3
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.ΟΤ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 40 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        ' Text柱負担Z is printed here through Val and Format. The same text is tested with Val > 1 at
        ' 1670 and 1688 to decide whether extra weights are appended there.
        btv = Format(Val(maincad.Text柱負担Z.Text), ml.kfa())
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 60 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ml.nti()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 83
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.ΟΥ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 120
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        ' Values in the right half are drawn from the text boxes as typed, without Val or Format.
        ' They are right-aligned so their last character ends at x = 137, three short of the rule
        ' at 140.
        btv = maincad.Text柱負担太陽Ｐ荷重.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 137 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        ' The extra text at x = 141 is drawn only when 屋根軒勾配Chk is set and the combo text equals
        ' ml.mma().
        If mh.屋根軒勾配Chk Then
            If maincad.Combo柱負担太陽光.Text = ml.mma() Then
                btv = ml.nap()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 141
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If
        End If

        bqx = bqx + 2.5
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 140, bqx)


        bqx = bqx + 2.5
        btv = ml.ΟΦ()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 3
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.ΟΧ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 40 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = Format(Val(maincad.Text柱負担Rt.Text), ml.kfa())
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 60 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        ' This write goes to maincad itself. When the label text equals ml.mlu(), it is replaced
        ' by ml.ntk() before drawing, and the new text stays on the form after printing. Any later
        ' code that reads Label柱負担屋根仕上 sees the replaced value.
        If maincad.Label柱負担屋根仕上.Text = ml.mlu() Then
            maincad.Label柱負担屋根仕上.Text = ml.ntk()
        End If
        btv = ml.ntl() & maincad.Label柱負担屋根仕上.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 83
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.ΟΨ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 120
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = maincad.Text柱負担屋根荷重.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 137 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If mh.屋根軒勾配Chk Then
            ' An empty combo gives an empty string at x = 141. Each of ml.mlu(), ml.mlv() and
            ' ml.mlw() maps to its own string.
            If maincad.Combo柱負担屋根仕様.Text = "" Then
                btv = ""
            ElseIf maincad.Combo柱負担屋根仕様.Text = ml.mlu() Then
                btv = ml.nam()
            ElseIf maincad.Combo柱負担屋根仕様.Text = ml.mlv() Then
                btv = ml.nan()
            ElseIf maincad.Combo柱負担屋根仕様.Text = ml.mlw() Then
                btv = ml.nao()
            End If
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 141
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        bqx = bqx + 2.5
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 140, bqx)


        bqx = bqx + 2.5
        btv = ml.ΟΩ()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 3
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.ΟΪ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 40 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        ' This value is formatted with ml.җ(), not the ml.kfa() used for the neighbouring values
        ' centred on 60.
        btv = Format(Val(maincad.Text柱負担外壁開口率.Text), ml.җ())
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 60 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ml.ntn()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 83
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.ΟΫ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 120
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = maincad.Text柱負担天井断熱荷重.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 137 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        bqx = bqx + 2.5
        ' bra keeps the y of this rule. The thin rule at x = 60 is drawn from it at 733, once the
        ' bottom of the floor-area row is known.
        bra = bqx
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 140, bqx)


        bqx = bqx + 2.5
        btv = ml.lhq()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        ' The column headings are centred on 50 and, when mh.Kaidate is 1, on 70. The values
        ' beneath are right-aligned at 57 and 77, and with mh.Kaidate 0 only the first of these
        ' columns is filled.
        x = mh.PLeft + 50 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If mh.Kaidate = 1 Then
            btv = ml.lhr()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 70 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = ml.lun()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 83
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.Οά()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 120
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = maincad.Text柱負担床荷重.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 137 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        bqx = bqx + 2.5
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 140, bqx)


        bqx = bqx + 2.5
        btv = ml.ΞЪ()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 3
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.ΞЫ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            ' Here the formula text starts at x = 40 rather than ending there, and the value is
            ' right-aligned at 57. With mh.Kaidate 1, a second optional formula starts at 60 and
            ' the second value ends at 77.
            x = mh.PLeft + 40
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = Format(Val(maincad.Text柱負担１階階高.Text), ml.lmt())
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 57 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If mh.Kaidate = 1 Then
            If Check柱小径数式有.Checked Then
                btv = ml.ΞЬ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 60
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            btv = Format(Val(maincad.Text柱負担２階階高.Text), ml.lmt())
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 77 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = ml.ntr()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 83
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.Οέ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 120
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = maincad.Text柱負担床積載1.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 137 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        bqx = bqx + 2.5
        ' This rule runs the full width again, so the cells right of 140 that stayed open since
        ' 339 close here. The next row puts a 7-point text centred on 160 in that area.
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)


        bqx = bqx + 2.5
        btv = ml.ΞЮ()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 3
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.orw()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 40
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        ' Radio平家建 picks which text is shown in the first value column. The figure is divided by
        ' 1000 before formatting, so 2800 becomes 2.8 and a blank box becomes 0.
        If maincad.Radio平家建.Checked Then
            btv = Format(Val(maincad.Text横架平家.Text) / 1000, ml.lmt())
        Else
            btv = Format(Val(maincad.Text横架１階.Text) / 1000, ml.lmt())
        End If

        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 57 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If mh.Kaidate = 1 Then
            If Check柱小径数式有.Checked Then
                btv = ml.orx()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 60
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            btv = Format(Val(maincad.Text横架２階.Text) / 1000, ml.lmt())
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 77 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = ml.ntt()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 83
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.Οή()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 120
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = maincad.Text柱負担床積載2.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 137 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)


        ' The 7-point size is set with a literal here and at 707 rather than through fontSize.
        ' fontSize therefore still reads 9 while these texts are drawn.
        fnt.Dispose()
        fnt = New Font(mh.InsatuFont, 7, FontStyle.Regular)
        btv = ml.ntu()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 160 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        fnt.Dispose()
        fnt = New Font(mh.InsatuFont, 9, FontStyle.Regular)
        bqx = bqx + 2.5
        ' brb keeps this rule's y as the top of the thin rule at x = 160, drawn at 1112 from here
        ' to the table bottom. The 160 column therefore exists only in the rows below.
        brb = bqx
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        bqx = bqx + 2.5
        btv = ml.Ξа()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 3
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = Format(Val(maincad.Text柱負担１階床面積.Text), ml.kfa())
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 57 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If mh.Kaidate = 1 Then
            btv = Format(Val(maincad.Text柱負担２階床面積.Text), ml.kfa())
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 77 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        fnt.Dispose()
        fnt = New Font(mh.InsatuFont, 7, FontStyle.Regular)
        btv = ml.ntw()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 130 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        fnt.Dispose()
        fnt = New Font(mh.InsatuFont, 9, FontStyle.Regular)
        ' The heading strings used at 50 and 70 are repeated here, centred on 150 and 170. They
        ' sit over the two value columns right of 140 that the rows below fill at 157 and 177.
        btv = ml.lhq()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 150 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If mh.Kaidate = 1 Then
            btv = ml.lhr()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 170 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If


        bqx = bqx + 2.5
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        ' The rule at 60 covers the rows from bra (set at 504) to here. The next row is left
        ' without it, and its value is centred on 60 at 754. bra moves at 810, and the rule
        ' resumes from there at 1032.
        g.DrawLine(linePen, mh.PLeft + 60, bra, mh.PLeft + 60, bqx)


        bqx = bqx + 2.5
        ' This label, its optional formula and the ratio from Label柱負担床面積比 appear only with
        ' mh.Kaidate 1. With 0, the left half of the row stays blank while the right half is still
        ' filled.
        If mh.Kaidate = 1 Then
            btv = ml.mqw()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 3
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            If Check柱小径数式有.Checked Then
                btv = ml.Οί()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 40 - sz.Width
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            btv = Format(Val(maincad.Label柱負担床面積比.Text), ml.lmt())
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 60 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = ml.nty() & maincad.Label柱負担外壁仕上.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 83
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.Οΰ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 120
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = maincad.Text柱負担外壁荷重.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 137 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.Οα()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 140
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        ' From this row on, the right part carries a value for each column. Label柱負担外壁荷重１階 is
        ' right-aligned at 157 and, with mh.Kaidate 1, the ２階 label at 177. Each has an optional
        ' formula text starting at 140 or 160.
        btv = maincad.Label柱負担外壁荷重１階.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 157 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If mh.Kaidate = 1 Then
            If Check柱小径数式有.Checked Then
                btv = ml.Οβ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 160
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            btv = maincad.Label柱負担外壁荷重２階.Text
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 177 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        bqx = bqx + 2.5
        ' bra is reused. From here it marks the top of the second stretch of the rule at 60, drawn
        ' at 1032.
        bra = bqx
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)


        bqx = bqx + 2.5
        btv = ml.Ογ()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 3
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        ' mh.計算ツールChk takes priority over Check柱小径数式有. When it is set, ml.Οδ() is right-aligned to
        ' end at 40, and the formula text that would start at 40 is not drawn.
        If mh.計算ツールChk Then
            btv = ml.Οδ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 40 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        ElseIf Check柱小径数式有.Checked Then
            btv = ml.Οε()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 40
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = Format(Val(maincad.Text柱負担１階短辺.Text), ml.lmt())
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 57 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        ' The second column is chosen case by case. With mh.計算ツールChk set, ml.Ξв() is drawn at 77
        ' whatever mh.Kaidate is. Otherwise Kaidate 0 also gives ml.Ξв(), Kaidate 1 gives the
        ' optional formula and Text柱負担２階短辺, and any other value leaves the cell empty. The row at
        ' 950 uses the same selection.
        If mh.計算ツールChk Then
            btv = ml.Ξв()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 77 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        ElseIf mh.Kaidate = 0 Then
            btv = ml.Ξв()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 77 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        ElseIf mh.Kaidate = 1 Then
            If Check柱小径数式有.Checked Then
                btv = ml.Οζ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 60
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            btv = Format(Val(maincad.Text柱負担２階短辺.Text), ml.lmt())
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 77 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = ml.Ώњ()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 83
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.Οη()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 120
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = maincad.Text柱負担壁断熱荷重.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 137 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.nxk()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 140
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = maincad.Label柱負担壁断熱荷重１階.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 157 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If mh.Kaidate = 1 Then
            If Check柱小径数式有.Checked Then
                btv = ml.Οθ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 160
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            btv = maincad.Label柱負担壁断熱荷重２階.Text
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 177 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If


        bqx = bqx + 2.5
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        bqx = bqx + 2.5
        btv = ml.Οι()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 3
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If mh.計算ツールChk Then
            btv = ml.Οκ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 40 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        ElseIf Check柱小径数式有.Checked Then
            btv = ml.Ολ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 40
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = Format(Val(maincad.Text柱負担１階長辺.Text), ml.lmt())
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 57 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If mh.計算ツールChk Then
            btv = ml.Ξв()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 77 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        ElseIf mh.Kaidate = 0 Then
            btv = ml.Ξв()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 77 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        ElseIf mh.Kaidate = 1 Then
            If Check柱小径数式有.Checked Then
                btv = ml.Ομ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 60
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            btv = Format(Val(maincad.Text柱負担２階長辺.Text), ml.lmt())
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 77 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = ml.nud()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 83
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.Ον()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 120
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = maincad.Text柱負担開口部荷重.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 137 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.Οξ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 140
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = maincad.Label柱負担開口部荷重１階.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 157 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If mh.Kaidate = 1 Then
            If Check柱小径数式有.Checked Then
                btv = ml.Οο()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 160
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            btv = maincad.Label柱負担開口部荷重２階.Text
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 177 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

        End If

        bqx = bqx + 2.5
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        ' With the last rule of the grid known, the rule at 40 is drawn down from ColumnLineTopY
        ' and the second stretch of the rule at 60 from bra. Both stop here, so the next row is
        ' not divided at 40 or 60.
        g.DrawLine(linePen, mh.PLeft + 40, ColumnLineTopY, mh.PLeft + 40, bqx)
        g.DrawLine(linePen, mh.PLeft + 60, bra, mh.PLeft + 60, bqx)

        bqx = bqx + 2.5
        ' The note at x = 3 is drawn only with mh.計算ツールChk, in 7 points and in the family named by
        ' ml.ntc() rather than mh.InsatuFont. The 9-point InsatuFont is restored right after, so
        ' the texts in the right half of the row use the usual font.
        If mh.計算ツールChk Then
            fnt.Dispose()
            fnt = New Font(ml.ntc(), 7, FontStyle.Regular)
            btv = ml.Οπ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 3
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
            fnt.Dispose()
            fnt = New Font(mh.InsatuFont, 9, FontStyle.Regular)
        End If


        btv = ml.nug()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 83
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.Ορ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 120
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        ' Unlike the other values in this column, Text柱負担内壁荷重 is prefixed with ml.nuh(). The whole
        ' string is right-aligned at 137, so the prefix extends leftward from that edge.
        btv = ml.nuh() & maincad.Text柱負担内壁荷重.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 137 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = maincad.Label柱負担内壁荷重１階.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 157 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.Ος()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 140
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        If mh.Kaidate = 1 Then
            btv = maincad.Label柱負担内壁荷重２階.Text
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 177 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            If Check柱小径数式有.Checked Then
                btv = ml.Οσ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 160
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

        End If

        ' This heavy rule closes the first table. Each vertical drawn next needs this bottom y.
        ' The outer borders at 0 and 180 run from bqy, the heavy rule at 80 and the thin rules at
        ' 120 and 140 from ColumnLineTopY, and the thin rule at 160 from brb.
        bqx = bqx + 2.5
        linePen.Width = 0.3
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)


        g.DrawLine(linePen, mh.PLeft, bqy, mh.PLeft, bqx)
        g.DrawLine(linePen, mh.PLeft + 180, bqy, mh.PLeft + 180, bqx)

        g.DrawLine(linePen, mh.PLeft + 80, ColumnLineTopY, mh.PLeft + 80, bqx)

        linePen.Width = 0.1
        g.DrawLine(linePen, mh.PLeft + 120, ColumnLineTopY, mh.PLeft + 120, bqx)
        g.DrawLine(linePen, mh.PLeft + 140, ColumnLineTopY, mh.PLeft + 140, bqx)
        g.DrawLine(linePen, mh.PLeft + 160, brb, mh.PLeft + 160, bqx)


        ' A single 7-point note goes 2.5 below the table at x = 128, again in the ml.ntc() family.
        ' The font returns to 9-point InsatuFont afterwards.
        bqx = bqx + 2.5
        fnt.Dispose()
        fnt = New Font(ml.ntc(), 7, FontStyle.Regular)
        btv = ml.nts()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 128
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        fnt.Dispose()
        fnt = New Font(mh.InsatuFont, 9, FontStyle.Regular)

        ' With Check柱小径数式有 set, up to five 7-point note lines are drawn 3 apart on the left, at
        ' +0, +3, +6, +9 and an optional +12. With mh.Kaidate 1, four more go on the right at x =
        ' 83. mh.計算ツールChk chooses between two sets of strings. Only the fourth line on each side,
        ' ml.Οχ() and ml.Οό(), is the same in both sets.
        bqx = bqx + 5
        If Check柱小径数式有.Checked Then
            fontSize = 7
            fnt.Dispose()
            fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)
            If mh.計算ツールChk Then
                btv = ml.Οτ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = ml.Ου()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx + 3 - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = ml.Οφ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx + 6 - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = ml.Οχ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx + 9 - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                If mh.屋根軒勾配Chk Then
                    btv = ml.Οψ()
                    sz = g.MeasureString(btv, fnt, 5000, fmt)
                    x = mh.PLeft + 3
                    y = bqx + 12 - sz.Height / 2
                    g.DrawString(btv, fnt, Brushes.Black, x, y)
                End If

                If mh.Kaidate = 1 Then
                    btv = ml.Οω()
                    sz = g.MeasureString(btv, fnt, 5000, fmt)
                    x = mh.PLeft + 83
                    y = bqx - sz.Height / 2
                    g.DrawString(btv, fnt, Brushes.Black, x, y)
                    btv = ml.Οϊ()
                    sz = g.MeasureString(btv, fnt, 5000, fmt)
                    x = mh.PLeft + 83
                    y = bqx + 3 - sz.Height / 2
                    g.DrawString(btv, fnt, Brushes.Black, x, y)
                    btv = ml.Οϋ()
                    sz = g.MeasureString(btv, fnt, 5000, fmt)
                    x = mh.PLeft + 83
                    y = bqx + 6 - sz.Height / 2
                    g.DrawString(btv, fnt, Brushes.Black, x, y)
                    btv = ml.Οό()
                    sz = g.MeasureString(btv, fnt, 5000, fmt)
                    x = mh.PLeft + 83
                    y = bqx + 9 - sz.Height / 2
                    g.DrawString(btv, fnt, Brushes.Black, x, y)
                End If
            Else
                btv = ml.Ού()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = ml.Οώ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx + 3 - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = ml.ΟЁ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx + 6 - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = ml.Οχ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx + 9 - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                ' In this set the fifth left line depends on Check屋根面積割増補正 as well as 屋根軒勾配Chk. In
                ' the set at 1157, only 屋根軒勾配Chk matters.
                If mh.屋根軒勾配Chk Then
                    If maincad.Check屋根面積割増補正.Checked Then
                        btv = ml.ΟЂ()
                        sz = g.MeasureString(btv, fnt, 5000, fmt)
                        x = mh.PLeft + 3
                        y = bqx + 12 - sz.Height / 2
                        g.DrawString(btv, fnt, Brushes.Black, x, y)
                    Else
                        btv = ml.ΟЃ()
                        sz = g.MeasureString(btv, fnt, 5000, fmt)
                        x = mh.PLeft + 3
                        y = bqx + 12 - sz.Height / 2
                        g.DrawString(btv, fnt, Brushes.Black, x, y)
                    End If
                End If

                If mh.Kaidate = 1 Then
                    btv = ml.ΟЄ()
                    sz = g.MeasureString(btv, fnt, 5000, fmt)
                    x = mh.PLeft + 83
                    y = bqx - sz.Height / 2
                    g.DrawString(btv, fnt, Brushes.Black, x, y)
                    btv = ml.ΟЅ()
                    sz = g.MeasureString(btv, fnt, 5000, fmt)
                    x = mh.PLeft + 83
                    y = bqx + 3 - sz.Height / 2
                    g.DrawString(btv, fnt, Brushes.Black, x, y)
                    btv = ml.ΟІ()
                    sz = g.MeasureString(btv, fnt, 5000, fmt)
                    x = mh.PLeft + 83
                    y = bqx + 6 - sz.Height / 2
                    g.DrawString(btv, fnt, Brushes.Black, x, y)
                    btv = ml.Οό()
                    sz = g.MeasureString(btv, fnt, 5000, fmt)
                    x = mh.PLeft + 83
                    y = bqx + 9 - sz.Height / 2
                    g.DrawString(btv, fnt, Brushes.Black, x, y)
                End If
            End If
            fontSize = 9
            fnt.Dispose()
            fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)
        End If

        ' The +5 before the notes and this +15 are added whether or not the notes were drawn, so
        ' the second box starts 20 below the note position at 1115 in every case. The last note
        ' line at +12 stays 3 above the new rule, and bqy takes this y as the top of the second
        ' box.
        bqx = bqx + 15
        bqy = bqx
        linePen.Width = 0.3
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        linePen.Width = 0.1

        bqx = bqx + 2.5
        ' When the snow condition holds, the heading is centred on 75 and a second heading is
        ' right-aligned at 175. Otherwise the single heading is centred on 90, the middle of the
        ' 180-wide table.
        If maincad.Radio積雪有.Checked And Val(maincad.Label屋根積雪荷重2.Text) > 0 Then
            btv = ml.ΟЇ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 75 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = ml.ΟЈ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 175 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        Else
            btv = ml.ΟЇ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 90 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If


        bqx = bqx + 2.5
        ' ColumnLineTopY, and bra just below, mark the tops of the rules at 40 and 110 drawn when this table
        ' is closed.
        ColumnLineTopY = bqx
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        bqx = bqx + 2.5
        btv = ml.ΟЉ()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 110 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        bqx = bqx + 2.5
        bra = bqx
        ' This rule starts at 40, not 0, so the cell left of 40 spans both heading rows.
        g.DrawLine(linePen, mh.PLeft + 40, bqx, mh.PLeft + 180, bqx)

        bqx = bqx + 2.5
        btv = ml.ΟЊ()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 75 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        ' When Radio枠組壁工法 is checked, the right heading and every value right of 110 in this block
        ' are left out. The rule at 110 is still drawn at 1620, so those cells stay empty.
        If maincad.Radio枠組壁工法.Checked = False Then
            btv = ml.ΟЋ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 145 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        bqx = bqx + 2.5
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        bqx = bqx + 2.5
        ' mh.Kaidate 1 selects ml.pfk() and ml.pfl() as the first two row labels, and any other
        ' value selects ml.pfc() and ml.pfd(). ml.pfd() is used again as the label of the
        ' Label柱負担１階壁 row inside the block at 1448.
        If mh.Kaidate = 1 Then
            btv = ml.pfk()
        Else
            btv = ml.pfc()
        End If
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 3
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.orr()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 40
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        ' Values in this block come from maincad labels through Val and Format with ml.lmt(). They
        ' are right-aligned at 80 for the left column and at 150 for the right one.
        btv = Format(Val(maincad.Label柱負担２階屋根.Text), ml.lmt())
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 80 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If maincad.Radio枠組壁工法.Checked = False Then
            If Check柱小径数式有.Checked Then
                btv = ml.ors()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 110
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If
            btv = Format(Val(maincad.Label柱負担柱２階屋根.Text), ml.lmt())
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 150 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        bqx = bqx + 2.5
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)


        bqx = bqx + 2.5
        If mh.Kaidate = 1 Then
            btv = ml.pfl()
        Else
            btv = ml.pfd()
        End If
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 3
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.oru()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 40
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = Format(Val(maincad.Label柱負担２階壁.Text), ml.lmt())
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 80 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If maincad.Radio枠組壁工法.Checked = False Then
            If Check柱小径数式有.Checked Then
                btv = ml.orv()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 110
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If
            btv = Format(Val(maincad.Label柱負担柱２階壁.Text), ml.lmt())
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 150 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        bqx = bqx + 2.5
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)


        bqx = bqx + 2.5
        ' The four extra rows exist only with mh.Kaidate 1. The block ends by moving bqx to the
        ' centre of the next row. The other path reaches the same position through 1403 and 1407,
        ' so the row at 1571 lines up either way.
        If mh.Kaidate = 1 Then
            btv = ml.Ζҝ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 3
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            If Check柱小径数式有.Checked Then
                btv = ml.ΟЌ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 40
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            btv = Format(Val(maincad.Label柱負担２階床.Text), ml.lmt())
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 80 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            If maincad.Radio枠組壁工法.Checked = False Then
                If Check柱小径数式有.Checked Then
                    btv = ml.ΟЎ()
                    sz = g.MeasureString(btv, fnt, 5000, fmt)
                    x = mh.PLeft + 110
                    y = bqx - sz.Height / 2
                    g.DrawString(btv, fnt, Brushes.Black, x, y)
                End If
                btv = Format(Val(maincad.Label柱負担柱２階床.Text), ml.lmt())
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 150 - sz.Width
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            bqx = bqx + 2.5
            g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)

            bqx = bqx + 2.5
            btv = ml.pfd()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 3
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            If Check柱小径数式有.Checked Then
                btv = ml.ΟЏ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 40
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            btv = Format(Val(maincad.Label柱負担１階壁.Text), ml.lmt())
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 80 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            If maincad.Radio枠組壁工法.Checked = False Then
                If Check柱小径数式有.Checked Then
                    btv = ml.ΟА()
                    sz = g.MeasureString(btv, fnt, 5000, fmt)
                    x = mh.PLeft + 110
                    y = bqx - sz.Height / 2
                    g.DrawString(btv, fnt, Brushes.Black, x, y)
                End If

                btv = Format(Val(maincad.Label柱負担柱１階壁.Text), ml.lmt())
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 150 - sz.Width
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            bqx = bqx + 2.5
            g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)

            bqx = bqx + 2.5
            btv = ml.ΖҚ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 3
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            If Check柱小径数式有.Checked Then
                btv = ml.ΟБ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 40
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            btv = Format(Val(maincad.Label柱負担１階下屋根.Text), ml.lmt())
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 80 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            If maincad.Radio枠組壁工法.Checked = False Then
                ' In this row the right column shows ml.Ξв() in place of a value and has no
                ' formula text.
                btv = ml.Ξв()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 150 - sz.Width
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If


            bqx = bqx + 2.5
            g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)

            bqx = bqx + 2.5
            btv = ml.ΖҖ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 3
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            If Check柱小径数式有.Checked Then
                btv = ml.ΟВ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 40
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            btv = Format(Val(maincad.Label柱負担２階支荷重.Text), ml.lmt())
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 80 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            If maincad.Radio枠組壁工法.Checked = False Then
                If Check柱小径数式有.Checked Then
                    btv = ml.ΟГ()
                    sz = g.MeasureString(btv, fnt, 5000, fmt)
                    x = mh.PLeft + 110
                    y = bqx - sz.Height / 2
                    g.DrawString(btv, fnt, Brushes.Black, x, y)
                End If

                btv = Format(Val(maincad.Label柱負担柱２階支荷重.Text), ml.lmt())
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 150 - sz.Width
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                ' ml.Ζь() is right-aligned at 175, to the right of the value that ends at 150. The
                ' same text follows the value in the row at 1606.
                btv = ml.Ζь()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 175 - sz.Width
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

            End If

            bqx = bqx + 2.5
            g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)

            bqx = bqx + 2.5

        End If

        btv = ml.ΖҒ()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 3
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.ΟД()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 40
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        btv = Format(Val(maincad.Label柱負担１階支荷重.Text), ml.lmt())
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 80 - sz.Width
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If maincad.Radio枠組壁工法.Checked = False Then
            If Check柱小径数式有.Checked Then
                btv = ml.ΟЕ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 110
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            btv = Format(Val(maincad.Label柱負担柱１階支荷重.Text), ml.lmt())
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 150 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = ml.Ζь()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 175 - sz.Width
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

        End If

        bqx = bqx + 2.5
        linePen.Width = 0.3
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        linePen.Width = 0.1
        ' The rule at 40 runs from the first heading rule (ColumnLineTopY), and the rule at 110
        ' from bra, below the top heading. The top heading cell, whose text is centred on 110,
        ' therefore stays undivided. The outer borders for this part are drawn only at 1743,
        ' together with the block below, from the bqy set at 1257.
        g.DrawLine(linePen, mh.PLeft + 40, ColumnLineTopY, mh.PLeft + 40, bqx)
        g.DrawLine(linePen, mh.PLeft + 110, bra, mh.PLeft + 110, bqx)

        ' This line sits between the heavy rule and the next rule with no column rule crossing it.
        ' The rules at 40 and 110 stopped at the heavy rule, and the next ones start from the new
        ' ColumnLineTopY.
        bqx = bqx + 2.5
        btv = ml.njc()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 40
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        bqx = bqx + 2.5
        ColumnLineTopY = bqx
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        bqx = bqx + 2.5
        btv = ml.sow()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 75 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If mh.Kaidate = 1 Then
            btv = ml.sox()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 145 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        bqx = bqx + 2.5
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        bqx = bqx + 2.5
        btv = ml.ΟЖ()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 3
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If Check柱小径数式有.Checked Then
            btv = ml.ΟЗ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 40
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        ' The x for this value is computed from the width of Text柱負担１階壁量 alone. When Text柱負担Z is
        ' above 1 (a value of exactly 1 does not count), ml.lme() and Label一般元重量１階 are appended
        ' afterwards. The longer string then starts at the same x and extends to the right. The
        ' value at 1684 is placed the same way, and those at 1713 and 1729 also measure the short
        ' text but always append.
        btv = maincad.Text柱負担１階壁量.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 75 - sz.Width / 2
        y = bqx - sz.Height / 2
        If Val(maincad.Text柱負担Z.Text) > 1 Then
            btv = maincad.Text柱負担１階壁量.Text & ml.lme() & maincad.Label一般元重量１階.Text
        End If
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        If mh.Kaidate = 1 Then
            If Check柱小径数式有.Checked Then
                btv = ml.ΟИ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 110
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            btv = maincad.Text柱負担２階壁量.Text
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 145 - sz.Width / 2
            y = bqx - sz.Height / 2
            If Val(maincad.Text柱負担Z.Text) > 1 Then
                btv = maincad.Text柱負担２階壁量.Text & ml.lme() & maincad.Label一般元重量２階.Text
            End If
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        ' This extra row appears only when Check方法2性能 is checked and mh.TaiSinTokyu is above 1.
        ' The two extra note lines at 2038 use the same test.
        If maincad.Check方法2性能.Checked And mh.TaiSinTokyu > 1 Then
            bqx = bqx + 2.5
            g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)

            bqx = bqx + 2.5
            btv = ml.ΟЙ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 3
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            If Check柱小径数式有.Checked Then
                btv = ml.ΟК()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 40
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            btv = maincad.Label性能屋根壁量１階.Text
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 75 - sz.Width / 2
            y = bqx - sz.Height / 2
            btv = maincad.Label性能屋根壁量１階.Text & ml.lme() & maincad.Label性能表示元重量１階.Text
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            If mh.Kaidate = 1 Then
                If Check柱小径数式有.Checked Then
                    btv = ml.ΟЛ()
                    sz = g.MeasureString(btv, fnt, 5000, fmt)
                    x = mh.PLeft + 110
                    y = bqx - sz.Height / 2
                    g.DrawString(btv, fnt, Brushes.Black, x, y)
                End If

                btv = maincad.Label性能屋根壁量２階.Text
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 145 - sz.Width / 2
                y = bqx - sz.Height / 2
                btv = maincad.Label性能屋根壁量２階.Text & ml.lme() & maincad.Label性能表示元重量２階.Text
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If
        End If

        ' This heavy rule closes the box begun at 1257. The outer borders run from that bqy to
        ' here, and the rules at 40 and 110 run from the ColumnLineTopY set at 1630.
        bqx = bqx + 2.5
        linePen.Width = 0.3
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)


        g.DrawLine(linePen, mh.PLeft, bqy, mh.PLeft, bqx)
        g.DrawLine(linePen, mh.PLeft + 180, bqy, mh.PLeft + 180, bqx)

        linePen.Width = 0.1
        g.DrawLine(linePen, mh.PLeft + 40, ColumnLineTopY, mh.PLeft + 40, bqx)
        g.DrawLine(linePen, mh.PLeft + 110, ColumnLineTopY, mh.PLeft + 110, bqx)
        ' brc keeps the bottom of this box. The notes restart from it at 1852, so they are placed
        ' relative to this box and not after the optional side table.
        brc = bqx


        ' The narrow side table occupies x 110 to 180 only and starts 3 below the box. It needs
        ' both mh.Kaidate 1 and 壁率比面積Chk. bqy and ColumnLineTopY are reused for its own border and
        ' for its rule at 150.
        If mh.Kaidate = 1 And mh.壁率比面積Chk Then
            bqx = bqx + 3
            bqy = bqx
            linePen.Width = 0.3
            g.DrawLine(linePen, mh.PLeft + 110, bqx, mh.PLeft + 180, bqx)
            linePen.Width = 0.1

            bqx = bqx + 2.5
            btv = ml.ΟМ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 145 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            bqx = bqx + 2.5
            ColumnLineTopY = bqx
            g.DrawLine(linePen, mh.PLeft + 110, bqx, mh.PLeft + 180, bqx)
            bqx = bqx + 2.5
            btv = ml.pfc()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 113
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            ' wt1 adds three typed values and shows the sum divided by 1000: 300 + 900 + 200 =
            ' 1400 is shown as 1.4 before formatting with ml.lmt(). wt1 keeps the undivided sum
            ' for the total at 1812.
            wt1 = Val(maincad.Text柱負担太陽Ｐ荷重.Text) + Val(maincad.Text柱負担屋根荷重.Text) + Val(maincad.Text柱負担天井断熱荷重.Text)
            btv = Format(wt1 / 1000, ml.lmt())
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 165 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            bqx = bqx + 2.5
            g.DrawLine(linePen, mh.PLeft + 110, bqx, mh.PLeft + 180, bqx)


            bqx = bqx + 2.5
            btv = ml.ΟН()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 113
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            ' wt2 adds four labels, halves the sum and cuts off any fraction with Fix. For
            ' example, 1200 + 100 + 300 + 401 = 2001 gives Fix(1000.5) = 1000, which is shown as
            ' 1000 / 1000 = 1 before formatting.
            wt2 = Val(maincad.Label柱負担外壁荷重１階.Text) + Val(maincad.Label柱負担壁断熱荷重１階.Text) + Val(maincad.Label柱負担開口部荷重１階.Text) + Val(maincad.Label柱負担内壁荷重１階.Text)
            wt2 = Fix(wt2 / 2)
            btv = Format(wt2 / 1000, ml.lmt())
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 165 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            bqx = bqx + 2.5
            g.DrawLine(linePen, mh.PLeft + 110, bqx, mh.PLeft + 180, bqx)

            bqx = bqx + 2.5
            btv = ml.ΖҒ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 113
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            ' The total reuses both undivided values: 1400 + 1000 = 2400, shown as 2.4. Fix
            ' removes any fraction carried in wt1 from the typed values before the division.
            wt1 = Fix(wt1 + wt2)
            btv = Format(wt1 / 1000, ml.lmt())
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 165 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            bqx = bqx + 2.5
            g.DrawLine(linePen, mh.PLeft + 110, bqx, mh.PLeft + 180, bqx)

            bqx = bqx + 2.5
            btv = ml.ΟО()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 113
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            ' The last row takes Label柱負担１階壁量2 as it stands on maincad; it is not computed from
            ' wt1 or wt2.
            btv = maincad.Label柱負担１階壁量2.Text
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 165 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            bqx = bqx + 2.5
            linePen.Width = 0.3
            g.DrawLine(linePen, mh.PLeft + 110, bqx, mh.PLeft + 180, bqx)


            ' The side table's borders run from its own bqy, and the rule at 150 runs from the
            ' ColumnLineTopY set under its heading, so the heading row stays undivided.
            g.DrawLine(linePen, mh.PLeft + 110, bqy, mh.PLeft + 110, bqx)
            g.DrawLine(linePen, mh.PLeft + 180, bqy, mh.PLeft + 180, bqx)
            linePen.Width = 0.1
            g.DrawLine(linePen, mh.PLeft + 150, ColumnLineTopY, mh.PLeft + 150, bqx)

        End If

        If Check柱小径数式有.Checked Then
            fontSize = 7
            fnt.Dispose()
            fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)

            ' bqx is reset to 5 below brc, so these notes begin at the same height as the side
            ' table rather than under it. The five-column table that follows then starts from
            ' where the notes end. Without the notes, it starts from the bqx left by the box or
            ' the side table.
            bqx = brc + 5
            btv = ml.ΟЉ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 3
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            ' mh.Kaidate 0 and 1 each have their own set of lines, 3 apart. Any other value draws
            ' only the heading line at brc + 5 before the lines at 1991.
            If mh.Kaidate = 0 Then
                bqx = bqx + 3
                btv = ml.ΟП()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = ml.ΟР()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 83
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)


                bqx = bqx + 3
                btv = ml.ΟС()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = ml.ΟТ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 83
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)


                bqx = bqx + 3
                btv = ml.ΟУ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = ml.ΟФ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 83
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            ElseIf mh.Kaidate = 1 Then
                bqx = bqx + 3
                btv = ml.ΟЧ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = ml.ΟР()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 83
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                bqx = bqx + 3
                btv = ml.ΟЦ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = ml.ttp()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 83
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                bqx = bqx + 3
                btv = ml.ΟШ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = ml.ΟЩ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 83
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)


                bqx = bqx + 3
                btv = ml.ΟЪ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = ml.ΟЫ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 83
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)


                bqx = bqx + 3
                btv = ml.ΟЬ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                bqx = bqx + 3
                btv = ml.ΟЭ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = ml.ΟЮ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 83
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)


                bqx = bqx + 3
                btv = ml.ΟЯ()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = ml.Οа()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 83
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

            End If

            bqx = bqx + 5
            btv = ml.njc()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 3
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            bqx = bqx + 3
            btv = ml.Οб()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 3
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            If mh.Kaidate = 1 Then
                btv = ml.Οв()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 83
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                bqx = bqx + 3
                ' The ratio of the two labels is rounded to three decimals by adding 0.5 to the
                ' thousandfold value and truncating. With 12.3 and 45.6, 12.3 × 1000 / 45.6 =
                ' 269.74, plus 0.5 is 270.24, Fix gives 270, and 270 / 1000 = 0.27.
                wt1 = Fix(Val(maincad.Label柱負担２階支荷重.Text) * 1000 / Val(maincad.Label柱負担１階支荷重.Text) + 0.5) / 1000
                btv = ml.Οг() & Format(wt1, ml.lmt())
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 83
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                ' The height sum follows three cases. With 屋根軒勾配Chk and an eave height above 0, it
                ' is half that height plus both storey heights plus 0.5. With 屋根軒勾配Chk and no eave
                ' height, it is both storey heights plus 0.5. Without 屋根軒勾配Chk, it is both storey
                ' heights plus 1.4. Each case has its own leading string.
                If mh.屋根軒勾配Chk Then
                    If Val(maincad.Text建物最高高軒高.Text) > 0 Then
                        wt1 = Val(maincad.Text建物最高高軒高.Text) / 2 + Val(maincad.Text柱負担２階階高.Text) + Val(maincad.Text柱負担１階階高.Text) + 0.5
                        btv = ml.Οд() & Format(wt1, ml.lmt())
                    Else
                        wt1 = Val(maincad.Text柱負担２階階高.Text) + Val(maincad.Text柱負担１階階高.Text) + 0.5
                        btv = ml.Οе() & Format(wt1, ml.lmt())
                    End If
                Else
                    wt1 = Val(maincad.Text柱負担２階階高.Text) + Val(maincad.Text柱負担１階階高.Text) + 1.4
                    btv = ml.Οж() & Format(wt1, ml.lmt())
                End If
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 118
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            If maincad.Check方法2性能.Checked And mh.TaiSinTokyu > 1 Then
                bqx = bqx + 3
                btv = ml.Οз()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                bqx = bqx + 3
                btv = ml.Οи()
                sz = g.MeasureString(btv, fnt, 5000, fmt)
                x = mh.PLeft + 3
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)

                If mh.Kaidate = 1 Then
                    btv = ml.Οй()
                    sz = g.MeasureString(btv, fnt, 5000, fmt)
                    x = mh.PLeft + 83
                    y = bqx - sz.Height / 2
                    g.DrawString(btv, fnt, Brushes.Black, x, y)

                End If
            End If

            fontSize = 9
            fnt.Dispose()
            fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)
        End If

        ' Two early exits end the page before the five-column table. The first applies when either
        ' Check柱負担3印刷 or Check柱負担4印刷 is checked. The second applies when Radio枠組壁工法 is checked
        ' with mh.KeisanHoho 12 and mh.建物重量選択3Chk 1. Both dispose the pen, brush and font first,
        ' as the normal exit does.
        If maincad.Check柱負担3印刷.Checked Or maincad.Check柱負担4印刷.Checked Then linePen.Dispose() : blackBrush.Dispose() : fnt.Dispose() : Exit Sub
        If maincad.Radio枠組壁工法.Checked And mh.KeisanHoho = 12 And mh.建物重量選択3Chk = 1 Then linePen.Dispose() : blackBrush.Dispose() : fnt.Dispose() : Exit Sub
        ' This table starts 5 below wherever the previous part ended. Its 12-point title is
        ' centred like the page title, and its heavy top rule sits 6 lower, where bqy is reset as
        ' the top of this box.
        bqx = bqx + 5
        fontSize = 12
        fnt.Dispose()
        fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)
        btv = ml.ΒЛ()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + (180 - sz.Width) / 2
        y = bqx
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        fontSize = 9
        fnt.Dispose()
        fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)
        linePen.Width = 0.1

        bqx = bqx + 6
        bqy = bqx
        linePen.Width = 0.3
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        linePen.Width = 0.1

        ' Rows here are 4 tall, not 5: +2 to the centre and +2 to the rule. Cells are centred on
        ' 10, 40, 80, 120 and 160, the midpoints between the border and the rules drawn at 20, 60,
        ' 100 and 140.
        bqx = bqx + 2
        btv = ml.lmh()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 10 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ml.ΞЅ()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 40 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ml.ΒЬ()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 80 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ml.ΒЪ()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 120 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ml.ΞР()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 160 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        bqx = bqx + 2
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        bqx = bqx + 2
        ' With mh.Kaidate 1, an extra row with the ２階 combo texts comes first. The row with the １階
        ' combo texts is drawn in every case. Combo texts are drawn exactly as shown in the boxes,
        ' centred in their cells.
        If mh.Kaidate = 1 Then

            btv = ml.mzp()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 10 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = maincad.Combo柱負担２階JAS.Text
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 40 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = maincad.Combo柱負担２階樹種等.Text
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 80 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = maincad.Combo柱負担２階等級等.Text
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 120 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = maincad.Combo柱負担２階断面寸法.Text
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 160 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            bqx = bqx + 2
            g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)

            bqx = bqx + 2
        End If

        btv = ml.moy()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 10 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = maincad.Combo柱負担１階JAS.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 40 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = maincad.Combo柱負担１階樹種等.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 80 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = maincad.Combo柱負担１階等級等.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 120 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = maincad.Combo柱負担１階断面寸法.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 160 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        bqx = bqx + 2
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)


        ' A second rule 0.5 lower makes a double line between the two parts of this box. Both
        ' parts share the vertical rules and the outer border drawn from 2321 onward, which run
        ' from the bqy set at 2086.
        bqx = bqx + 0.5
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)


        bqx = bqx + 2
        btv = ml.lmh()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 10 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ml.ΞС()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 40 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ml.ΞТ()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 80 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ml.Βэ()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 120 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ml.ΞУ()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 160 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        bqx = bqx + 2
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        bqx = bqx + 2
        If mh.Kaidate = 1 Then

            btv = ml.mzp()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 10 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = maincad.Text柱負担２階柱小径.Text
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 40 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = maincad.Label柱負担２階二次半径.Text
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 80 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = maincad.Label柱負担２階有効細.Text
            ' The suffix depends on how the value compares with 150: 142 gets ml.ΞФ(), 150 gets
            ' ml.ΞЧ() and 163.5 gets ml.ΞЦ(). A blank or non-numeric label has Val 0 and so gets
            ' ml.ΞФ(). The same rule is applied to the １階 value at 2302.
            If Val(btv) < 150 Then
                btv = btv & ml.ΞФ()
            ElseIf Val(btv) = 150 Then
                btv = btv & ml.ΞЧ()
            ElseIf Val(btv) > 150 Then
                btv = btv & ml.ΞЦ()
            End If
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 120 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = maincad.Label柱負担２階柱小径比率.Text
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 160 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            bqx = bqx + 2
            g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)

            bqx = bqx + 2

        End If

        btv = ml.moy()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 10 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = maincad.Text柱負担１階柱小径.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 40 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = maincad.Label柱負担１階二次半径.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 80 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = maincad.Label柱負担１階有効細.Text
        If Val(btv) < 150 Then
            btv = btv & ml.ΞФ()
        ElseIf Val(btv) = 150 Then
            btv = btv & ml.ΞЧ()
        ElseIf Val(btv) > 150 Then
            btv = btv & ml.ΞЦ()
        End If
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 120 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = maincad.Label柱負担１階柱小径比率.Text
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        x = mh.PLeft + 160 - sz.Width / 2
        y = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        ' The rules at 20, 60, 100 and 140 are drawn only now, from bqy to the last row. They
        ' therefore cross both parts and the double rule between them.
        bqx = bqx + 2
        g.DrawLine(linePen, mh.PLeft + 20, bqy, mh.PLeft + 20, bqx)
        g.DrawLine(linePen, mh.PLeft + 60, bqy, mh.PLeft + 60, bqx)
        g.DrawLine(linePen, mh.PLeft + 100, bqy, mh.PLeft + 100, bqx)
        g.DrawLine(linePen, mh.PLeft + 140, bqy, mh.PLeft + 140, bqx)


        linePen.Width = 0.3
        g.DrawLine(linePen, mh.PLeft, bqy, mh.PLeft, bqx)
        g.DrawLine(linePen, mh.PLeft + 180, bqy, mh.PLeft + 180, bqx)
        g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        ' bqy moves to the bottom of this table, so the optional box below shares this heavy line
        ' as its top.
        bqy = bqx

        ' The free-text box appears only when Text柱負担補足事項 is not empty; otherwise the page ends at
        ' the table above.
        If maincad.Text柱負担補足事項.Text <> "" Then
            bqx = bqx + 2
            btv = ml.Λқ()
            sz = g.MeasureString(btv, fnt, 5000, fmt)
            x = mh.PLeft + 10 - sz.Width / 2
            y = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
            WrapSourceText = maincad.Text柱負担補足事項.Text
            WrapByteWidth = 90
            ' txtwidthcheck works through the shared variables: WrapSourceText and WrapByteWidth are set just before the call,
            ' and WrappedTextLines and WrappedLineCount are read right after it.
            Call txtwidthcheck()
            ' At most five wrapped lines are printed; any further lines in WrappedTextLines are
            ' left out.
            If WrappedLineCount > 5 Then WrappedLineCount = 5
            ' If WrappedLineCount is 0 or less, the loop draws nothing, but the heading and the box are still
            ' drawn. Lines are measured with a layout width of 1000 here, not 5000.
            For i = 1 To WrappedLineCount
                btv = WrappedTextLines(i - 1)
                sz = g.MeasureString(btv, fnt, 1000, fmt)
                x = mh.PLeft + 25
                ' Line i is centred 3.5 × (i - 1) below the first. With five lines the centres are
                ' at +0, +3.5, +7, +10.5 and +14 from bqx, which itself is 2 below the box top.
                y = bqx + 3.5 * (i - 1) - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            Next
            ' The box height is fixed: its bottom is 16 below the first line's centre, 18 below
            ' the top rule, whether one line or five was printed. The fifth line at +14 still sits
            ' inside it.
            bqx = bqx + 16

            linePen.Width = 0.3
            g.DrawLine(linePen, mh.PLeft, bqx, mh.PLeft + 180, bqx)
            g.DrawLine(linePen, mh.PLeft, bqy, mh.PLeft, bqx)
            g.DrawLine(linePen, mh.PLeft + 180, bqy, mh.PLeft + 180, bqx)
            linePen.Width = 0.1
            g.DrawLine(linePen, mh.PLeft + 20, bqy, mh.PLeft + 20, bqx)
        End If
        ' Normal end of the page, with the same three disposals as the early exits at 2068 and
        ' 2069.
        linePen.Dispose()
        blackBrush.Dispose()
        fnt.Dispose()
        Exit Sub
' L0 is reached only through On Error, since the normal path exits just above. It disposes the pen
' and brush and replaces fnt with a 72-point bold font in the family named by ml.Ό(). It then
' draws the text of ml.nxn() in silver over whatever was already drawn.
L0:
        linePen.Dispose()
        blackBrush.Dispose()
        fontSize = 72
        fnt.Dispose()
        fnt = New Font(ml.Ό(), fontSize, FontStyle.Bold)
        btv = ml.nxn()
        sz = g.MeasureString(btv, fnt, 5000, fmt)
        ' This position is not offset from mh.PLeft. The text is centred on an absolute x of 105
        ' and on y = mh.PTop + 140.
        x = 105 - sz.Width / 2
        y = mh.PTop + 140 - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Silver, x, y)
        fnt.Dispose()
    End Sub

End Class
