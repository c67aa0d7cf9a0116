Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the column check page onto aa in one pass, moving a running y cursor, bqx, down the
    ''' page. bqy, ColumnLineTopY and bra hold the tops of the current box, sub-table and section, so vertical
    ''' rules can be drawn once the bottom is known. Every x is an offset from ma.mh.PLeft across a
    ''' table 180 units wide.
    ''' </summary>
    Private Sub 壁量係数計算描画2(ByVal aa As Graphics)
        Dim myBrush As SolidBrush
        ' Pen width switches between 0.3 for outer and section rules and 0.1 for inner lines. Each
        ' thick stretch must set 0.1 again before inner lines are drawn.
        Dim myPen As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        ' myFont is swapped many times below to change size or family. Every swap disposes the
        ' current Font before creating the next, so the method holds one Font object at a time,
        ' and whichever exit runs disposes the last one. A new font change should keep the same
        ' Dispose-then-New pairing; otherwise the replaced Font is never disposed by this method.
        Dim myFont As Font
        Dim myFontsize As Single
        Dim i As Integer
        myFontsize = 9
        myFont = New Font(ma.mh.InsatuFont, myFontsize, FontStyle.Regular)
        ' One StringFormat with default settings is passed to every MeasureString call but never
        ' to DrawString. The centring and right-alignment arithmetic assumes the measured width
        ' matches the width DrawString lays out. That holds while this object keeps its defaults.
        ' Setting alignment or flags on it would change only the measurements, not the drawing.
        Dim myStringFormat As New StringFormat()
        '*印刷開始*
        i = 0
        ' From here on, any runtime error jumps to L1. That includes an unhandled error raised
        ' inside a called routine such as txtwidthcheck or a ma.ml getter. Whatever was already drawn stays
        ' on the page, and the notice is painted over it. Steps above this line run before the
        ' handler is set, so a failure there goes to the caller instead.
        On Error GoTo L1
        '小見出し
        myFontsize = 12
        myFont.Dispose()
        myFont = New Font(ma.mh.InsatuFont, myFontsize, FontStyle.Regular)
        ' btv is not declared in this method and is the single text slot for every cell: each
        ' block assigns it, measures it, then draws it. It is overwritten before each use, so any
        ' block that builds text with & must start from a fresh assignment. Otherwise the previous
        ' cell's text would be carried into the new string.
        btv = ma.ml.ΜБ()
        ' A layout width of 5000 is far wider than the table, so single-line strings measure at
        ' their natural width and the centring arithmetic holds.
        Dim rect As SizeF = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        ' Centres the title over the 180-wide table. For a title measuring 60 units, x = PLeft +
        ' (180 - 60) / 2 = PLeft + 60, so the text runs from 60 to 120 with its middle at 90.
        ' Unlike the table rows, y here is the top edge of the text at PTop, not its vertical
        ' centre.
        Dim x As Single = ma.mh.PLeft + (180 - rect.Width) / 2
        Dim y As Single = ma.mh.PTop
        aa.DrawString(btv, myFont, Brushes.Black, x, y)

        ' Returns to 9 point for every table cell. The next 12-point text is the title after L0,
        ' which repeats the same 12-then-9 swap, including the Dispose before each New.
        myFontsize = 9
        myFont.Dispose()
        myFont = New Font(ma.mh.InsatuFont, myFontsize, FontStyle.Regular)
        myPen.Width = 0.1
        ' The title rule sits 6 units below PTop. bqy keeps it as the top of the outer border for
        ' whichever section prints first.
        bqx = ma.mh.PTop + 6
        bqy = bqx
        myPen.Width = 0.3
        ' Drawn with the 0.3 width just set, so the top border of the first box is thick. The pen
        ' stays at 0.3 through the first text row and drops to 0.1 only after the rule beneath it,
        ' so that rule is thick as well.
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        bqx = bqx + 2
        ' When section 3 is unticked, control jumps to L2 with bqx at PTop + 8 and bqy at PTop +
        ' 6. Section 4's first row then takes the place that section 3's first row would have had,
        ' inside the box under the title rule. The Check柱負担4印刷 test sits after section 3, so on
        ' this path section 4 is drawn without that box being read.
        If Not My.Forms.maincad.Check柱負担3印刷.Checked Then
            ' The jump skips the pen reset that follows section 4's own top rule, so the width is
            ' set back to 0.1 here. Either way, section 4 starts drawing with the thin pen.
            myPen.Width = 0.1
            GoTo L2
        End If
        '検討項目
        btv = ma.ml.Ξқ()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        ' Left-hand row labels in this section start at x 3, three units inside the outer border.
        ' The Ξқ text is centred on PTop + 8, two units under the title rule. This band has no
        ' vertical dividers. The first divider, at 90, starts at the rule just below it.
        x = ma.mh.PLeft + 3
        ' Every row follows the same rhythm: bqx + 2, a rule, bqx + 2, then text centred on bqx. A
        ' row is therefore 4 units tall, and changing any one step shifts everything below it.
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        bqx = bqx + 2
        '柱耐力
        ColumnLineTopY = bqx
        ' ColumnLineTopY, just set to PTop + 10, is read only later, as the top of the 90 divider.
        ' That divider splits the ΖЯ and ΞҜ halves and is drawn after the 負担面積 row, once the
        ' bottom of this first sub-table is known. The rule itself is still drawn at 0.3.
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        myPen.Width = 0.1
        bqx = bqx + 2
        ' The 柱耐力 row crosses only the 90 divider. The 40, 65, 130 and 155 dividers begin at bra,
        ' one row lower, so ΖЯ and ΞҜ each centre across an undivided half of the table.
        btv = ma.ml.ΖЯ()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        ' 45 and 135 are the midpoints of the two halves, 0 to 90 and 90 to 180.
        x = ma.mh.PLeft + 45 - rect.Width / 2
        ' Subtracting half the measured height centres each line on the cursor. For text 3 units
        ' tall at bqx = PTop + 12, the top edge lands at PTop + 10.5, half a unit below the rule
        ' drawn 2 units above.
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = ma.ml.ΞҜ()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 135 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        bqx = bqx + 2
        '座屈
        bra = bqx
        ' bra, just set to PTop + 14, is the top of the 座屈 grid. The 40, 65, 130 and 155 dividers
        ' are all drawn down from this y, but each at a different later point, when the row where
        ' it stops has been reached. bra must not change before the last of them, the 40 divider,
        ' is drawn.
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        ' 建物用途Chk only decides which call, ntd or ªΤ, fills the first header cell. Neither the
        ' position nor the rest of the header row depends on it.
        bqx = bqx + 2
        '項目
        If ma.mh.建物用途Chk Then
            btv = ma.ml.ntd()
        Else
            btv = ma.ml.ªΤ()
        End If
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 3
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        '負担長さ
        btv = ma.ml.sow()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        ' Headers centre on cell midpoints: 52.5 between 40 and 65, 77.5 between 65 and 90, 142.5
        ' between 130 and 155, and 167.5 between 155 and 180.
        x = ma.mh.PLeft + 52.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        ' The 2階 header and values print only when Kaidate is 1. The cells from 65 to 90 and 155
        ' to 180, and their dividers, are drawn either way and otherwise stay empty.
        If ma.mh.Kaidate = 1 Then
            btv = ma.ml.sox()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 77.5 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        '負担面積
        btv = ma.ml.sib()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 142.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        ' The 2階 area header Εұ is centred on 167.5 only when Kaidate is 1. Otherwise the
        ' 155-to-180 cell is left blank, while its divider is still drawn.
        If ma.mh.Kaidate = 1 Then
            btv = ma.ml.Εұ()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 167.5 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        ' Closes the header row at PTop + 18. Each value row that follows takes the same 4 units.
        ' The 2000規準, 内部規準, 振動規準 and 座屈規準 rows therefore centre on PTop + 20, 24, 28 and 32,
        ' whether or not their contents print.
        bqx = bqx + 2
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        ' In the first value row, the 40 cell holds Ζь right-aligned on the divider at 40. The
        ' 内部規準, 振動規準 and 座屈規準 rows instead put an optional formula text left-aligned at 40 in that
        ' cell.
        bqx = bqx + 2
        '2000規準
        btv = ma.ml.ΓΧ()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 3
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        '小径
        btv = ma.ml.Ζь()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        ' Right-aligned on the divider at 40. Most values are right-aligned 3 units inside their
        ' divider instead, at 62, 87, 152 and 177.
        x = ma.mh.PLeft + 40 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        '３倍長さ
        btv = My.Forms.maincad.Label柱負担１径１階外周.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 62 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        ' With Kaidate 1, the 2階 length ends at 87, 3 units inside the 90 divider, and mirrors the
        ' 1階 value ending at 62 in the cell to its left.
        If ma.mh.Kaidate = 1 Then
            btv = My.Forms.maincad.Label柱負担１径２階外周.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 87 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        '小径式
        btv = ma.ml.shq()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        ' shq starts at 93, 3 units right of the 90 divider, and is drawn whether or not formulas
        ' are on. Only the Ξҝ text at 130 depends on Check柱小径数式有. That checkbox is read without
        ' the My.Forms.maincad prefix that the other controls use.
        x = ma.mh.PLeft + 93
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        '小径数値
        If Check柱小径数式有.Checked Then
            btv = ma.ml.Ξҝ()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 130
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        '負担座屈細長比
        btv = My.Forms.maincad.Label柱負担１径１階l5270.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        ' The 1階 ratio ends at 152, 3 units inside the 155 divider. Like the length values, it
        ' prints whether or not formula texts are on. Only the prefixes at 130 and 155 are
        ' optional.
        x = ma.mh.PLeft + 152 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        If ma.mh.Kaidate = 1 Then
            If Check柱小径数式有.Checked Then
                btv = ma.ml.ΞҢ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 155
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            End If
            btv = My.Forms.maincad.Label柱負担１径２階l5270.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 177 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        bqx = bqx + 2
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        ' The 内部規準 row keeps the same columns as the row above but swaps sources: maincad labels
        ' ending in 内部 for the lengths, l866 labels for the ratios, and shn as the note at 93 in
        ' place of shq. Its formula cells are filled only when Check柱小径数式有 is ticked.
        bqx = bqx + 2
        '内部規準
        btv = ma.ml.ΓΥ()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 3
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        '小径
        If Check柱小径数式有.Checked Then
            btv = ma.ml.Ξң()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            ' Here the formula text starts on the 40 divider itself, not 3 units right of it. The
            ' 1階 value ending at 62 shares the same 40-to-65 cell with it.
            x = ma.mh.PLeft + 40
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        '３倍長さ
        btv = My.Forms.maincad.Label柱負担１径１階内部.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 62 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        If ma.mh.Kaidate = 1 Then
            If Check柱小径数式有.Checked Then
                btv = ma.ml.ΞҮ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 65
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            End If
            btv = My.Forms.maincad.Label柱負担１径２階内部.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 87 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        '小径式
        btv = ma.ml.shn()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 93
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        '小径数値
        If Check柱小径数式有.Checked Then
            btv = ma.ml.Ξү()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 130
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        '負担座屈細長比
        btv = My.Forms.maincad.Label柱負担１径１階l866.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 152 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        If ma.mh.Kaidate = 1 Then
            If Check柱小径数式有.Checked Then
                btv = ma.ml.ΞҰ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 155
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            End If
            btv = My.Forms.maincad.Label柱負担１径２階l866.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 177 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        bqx = bqx + 2
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        bqx = bqx + 2
        ' The rule and spacing after this block run regardless of Kaidate. When Kaidate is not 1,
        ' this row and the next stay as empty 4-unit bands.
        If ma.mh.Kaidate = 1 Then
            '振動規準
            btv = ma.ml.Ζл()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            ' Unlike the rows above, this row's label and its 1階 value are also inside the Kaidate
            ' test. With Kaidate other than 1, nothing at all prints in this band.
            x = ma.mh.PLeft + 3
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            If Check柱小径数式有.Checked Then
                btv = ma.ml.Ξұ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 40
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            End If
            '３倍長さ
            btv = My.Forms.maincad.Label柱負担１径１階下外周.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 62 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            '長さ係数
            myFont.Dispose()
            ' In this row only the Ξц call is measured and drawn at 7 point in InsatuFont. The
            ' font returns to 9 point straight after, so the later cells of the row keep the table
            ' size. The literals 7 and 9 are used here, and myFontsize stays at 9. Ξҹ, in the same
            ' cell of the next row, is drawn at 9 point.
            myFont = New Font(ma.mh.InsatuFont, 7, FontStyle.Regular)
            btv = ma.ml.Ξц()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 93
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            myFont.Dispose()
            myFont = New Font(ma.mh.InsatuFont, 9, FontStyle.Regular)
            '小径式
            If Check柱小径数式有.Checked Then
                btv = ma.ml.ΞҲ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 130
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            End If
            '負担全長座屈細長比
            btv = My.Forms.maincad.Label柱負担１径１階WdAe.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 152 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            If ma.mh.Kaidate = 1 Then
                If Check柱小径数式有.Checked Then
                    btv = ma.ml.Ξҳ()
                    rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                    x = ma.mh.PLeft + 155
                    y = bqx - rect.Height / 2
                    aa.DrawString(btv, myFont, Brushes.Black, x, y)
                End If
                btv = My.Forms.maincad.Label柱負担１径２階WdAe.Text
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 177 - rect.Width
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            End If
        End If
        bqx = bqx + 2
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        bqx = bqx + 2
        If ma.mh.Kaidate = 1 Then
            '座屈規準
            btv = ma.ml.Ζй()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            ' The 座屈規準 row repeats the 振動規準 layout with the 下内部 and 座屈 labels and is also wholly
            ' inside the Kaidate test. It is the last row reached by the 65 divider, which is
            ' drawn straight after its bottom rule.
            x = ma.mh.PLeft + 3
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            If Check柱小径数式有.Checked Then
                btv = ma.ml.ΞҸ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 40
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            End If
            '３倍長さ
            btv = My.Forms.maincad.Label柱負担１径１階下内部.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 62 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            '長さ係数
            btv = ma.ml.Ξҹ()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 93
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            '小径式
            If Check柱小径数式有.Checked Then
                btv = ma.ml.ΞБ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 130
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            End If
            '負担全長座屈細長比
            btv = My.Forms.maincad.Label柱負担１径１階座屈.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 152 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            If ma.mh.Kaidate = 1 Then
                If Check柱小径数式有.Checked Then
                    btv = ma.ml.ΞҺ()
                    rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                    x = ma.mh.PLeft + 155
                    y = bqx - rect.Height / 2
                    aa.DrawString(btv, myFont, Brushes.Black, x, y)
                End If
                btv = My.Forms.maincad.Label柱負担１径２階座屈.Text
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 177 - rect.Width
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            End If
        End If
        bqx = bqx + 2
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        ' The divider at 65 stops here because the 基準強度 and 負担面積 rows below centre their value on
        ' x 65.
        aa.DrawLine(myPen, ma.mh.PLeft + 65, bra, ma.mh.PLeft + 65, bqx)
        ' In the 基準強度 row, the label is at 3, ΞЇ is right-aligned on 40, and the 1階 strength is
        ' centred on 65. The 40-to-90 span is now one cell because the 65 divider stopped at the
        ' rule above. ΞӘ starts at 93, and the ratio cells keep their 130 and 155 dividers for
        ' this one more row.
        bqx = bqx + 2
        '基準強度
        btv = ma.ml.Ξһ()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 3
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = ma.ml.ΞЇ()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 40 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        '小径式
        btv = My.Forms.maincad.Label柱負担１径１階基準強度.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        ' Centring on 65 places the value across where the 65 divider used to be. For text 8 units
        ' wide, x = PLeft + 61, and the text ends at 69.
        x = ma.mh.PLeft + 65 - (rect.Width / 2)
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        '基準小径式
        btv = ma.ml.ΞӘ()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 93
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        '小径数値
        If Check柱小径数式有.Checked Then
            btv = ma.ml.lgl()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 130
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        '座屈基準細長比
        btv = My.Forms.maincad.Label柱負担１径１階細長比.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 152 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        If ma.mh.Kaidate = 1 Then
            If Check柱小径数式有.Checked Then
                btv = ma.ml.lgo()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 155
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            End If
            btv = My.Forms.maincad.Label柱負担１径２階細長比.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 177 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        bqx = bqx + 2
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        ' The dividers at 130 and 155 stop above the 負担面積 row, whose note at x 93 runs across the
        ' whole right part.
        aa.DrawLine(myPen, ma.mh.PLeft + 130, bra, ma.mh.PLeft + 130, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft + 155, bra, ma.mh.PLeft + 155, bqx)
        bqx = bqx + 2
        '負担面積
        btv = ma.ml.Ξә()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        ' The 負担面積 row keeps only the 40 and 90 dividers. Ξә sits at 3, Ξд ends on 40, and the
        ' area label is centred on 65 in the same way as the strength value above.
        x = ma.mh.PLeft + 3
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = ma.ml.Ξд()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 40 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        '負担面積
        btv = My.Forms.maincad.Label柱負担１径負担面積.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 65 - (rect.Width / 2)
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        '項目
        myFont.Dispose()
        ' The note font here comes from ma.ml.ntc() rather than InsatuFont, at 7 point. The same
        ' ntc-then-InsatuFont swap is repeated for every note in the right part of this section.
        ' myFontsize is not changed by these swaps.
        myFont = New Font(ma.ml.ntc(), 7, FontStyle.Regular)
        btv = ""
        ' Val turns the label into a number, so "5", " 5" and "5.0" all match. Empty or
        ' non-numeric text gives 0 and leaves the prefix off. btv was cleared on the line above so
        ' no earlier text ends up in this note.
        If Val(My.Forms.maincad.Label柱負担１径負担面積.Text) = 5 Then
            btv = ma.ml.ΞӨ()
        End If
        ' For example, a label reading 5 gives the result of ΞӨ followed by that of ΞЕ, while a
        ' label reading 3, 0 or nothing gives ΞЕ's text alone. The combined text starts at 93 and
        ' can run across the whole 90-to-180 part, because the 130 and 155 dividers stopped one
        ' row higher.
        btv = btv & ma.ml.ΞЕ()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 93
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        myFont.Dispose()
        myFont = New Font(ma.mh.InsatuFont, 9, FontStyle.Regular)
        '1階負担座屈
        bqx = bqx + 2
        ' This thick rule closes the first sub-table at PTop + 42, and its remaining dividers
        ' follow. The 90 divider runs from ColumnLineTopY at PTop + 10 and is the only one that
        ' also splits the 柱耐力 row. The 40 divider runs from bra at PTop + 14.
        myPen.Width = 0.3
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft + 90, ColumnLineTopY, ma.mh.PLeft + 90, bqx)
        myPen.Width = 0.1
        aa.DrawLine(myPen, ma.mh.PLeft + 40, bra, ma.mh.PLeft + 40, bqx)
        ' The 樹種等 band is a full-width row with no dividers. The second sub-table's 40, 65 and 90
        ' dividers begin at the ColumnLineTopY set just under it.
        bqx = bqx + 2
        '1階 樹種等
        btv = ma.ml.Ξп()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 3
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        bqx = bqx + 2
        ' ColumnLineTopY moves to PTop + 46 only after the 90 divider above has used the old
        ' value. Moving this assignment any earlier would cut that divider short at this row.
        ColumnLineTopY = bqx
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        bqx = bqx + 2
        ' The second sub-table reuses the sow and sox headers at their 52.5 and 77.5 centres. With
        ' Kaidate other than 1, the 65-to-90 column stays empty here too.
        btv = ma.ml.sow()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 52.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        If ma.mh.Kaidate = 1 Then
            btv = ma.ml.sox()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 77.5 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        myFont.Dispose()
        myFont = New Font(ma.ml.ntc(), 7, FontStyle.Regular)
        '樹種
        btv = ma.ml.Ξө() & My.Forms.maincad.Combo柱負担樹種.Text & ma.ml.spc()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        ' The species note joins Ξө, the maincad species combo text and spc at 7 point, starting
        ' at 93. The row rules in this sub-table stop at 90, so the area right of the 90 divider
        ' is one cell spanning the header, 小径 and せん断 rows. That cell holds this note and spg
        ' below it.
        x = ma.mh.PLeft + 93
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        myFont.Dispose()
        myFont = New Font(ma.mh.InsatuFont, 9, FontStyle.Regular)
        bqx = bqx + 2
        ' This is a half-width rule: only the left part, from 0 to 90, is split into rows, and the
        ' right part stays merged.
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 90, bqx)
        bqx = bqx + 2
        '1階 小径
        btv = ma.ml.spd()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 3
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        ' The 小径 row takes its formula texts from spe and spf, at 40 and 65. Its values come from
        ' the dcl text boxes on maincad, right-aligned at 62 and 87.
        If Check柱小径数式有.Checked Then
            btv = ma.ml.spe()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 40
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        '1階 断面
        btv = My.Forms.maincad.Text柱負担１階dcl.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        ' Text柱負担１階dcl is a maincad text box. Its contents are printed exactly as entered,
        ' right-aligned to end at 62.
        x = ma.mh.PLeft + 62 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        If ma.mh.Kaidate = 1 Then
            '2階小径
            If Check柱小径数式有.Checked Then
                btv = ma.ml.spf()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 65
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            End If
            '2階断面
            btv = My.Forms.maincad.Text柱負担２階dcl.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 87 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        myFont.Dispose()
        myFont = New Font(ma.ml.ntc(), 7, FontStyle.Regular)
        '断面寸法
        btv = ma.ml.spg()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        ' spg goes into the merged right-hand cell at the height of the 小径 row, again at 7 point
        ' in the ntc font. The font is switched back to 9 point InsatuFont straight after.
        x = ma.mh.PLeft + 93
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        myFont.Dispose()
        myFont = New Font(ma.mh.InsatuFont, 9, FontStyle.Regular)
        bqx = bqx + 2
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 90, bqx)
        bqx = bqx + 2
        '1階 せん断機断面
        btv = ma.ml.sph()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        ' sph labels the last row, whose values come from the dc text boxes instead of dcl. The
        ' same Ξу and Ξт calls reappear in section 4's first table, as the 1階 and 2階 formula texts
        ' in the diameter column.
        x = ma.mh.PLeft + 3
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        If Check柱小径数式有.Checked Then
            btv = ma.ml.Ξу()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 40
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        '1階断面
        btv = My.Forms.maincad.Text柱負担１階dc.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 62 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        If ma.mh.Kaidate = 1 Then
            '２階小径
            If Check柱小径数式有.Checked Then
                btv = ma.ml.Ξт()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 65
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            End If
            '２階断面
            btv = My.Forms.maincad.Text柱負担２階dc.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 87 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        bqx = bqx + 2
        ' The thick bottom rule ends section 3 at PTop + 58. The outer sides, and the 40, 65 and
        ' 90 dividers from PTop + 46, all stop at this rule.
        myPen.Width = 0.3
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        ' The outer sides run from bqy, the title rule, down to the bottom of section 3.
        aa.DrawLine(myPen, ma.mh.PLeft, bqy, ma.mh.PLeft, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft + 180, bqy, ma.mh.PLeft + 180, bqx)
        myPen.Width = 0.1
        aa.DrawLine(myPen, ma.mh.PLeft + 40, ColumnLineTopY, ma.mh.PLeft + 40, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft + 65, ColumnLineTopY, ma.mh.PLeft + 65, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft + 90, ColumnLineTopY, ma.mh.PLeft + 90, bqx)
        ' The notes below are centred from PTop + 62, four units under the box. bqx is not moved
        ' while they are drawn. The +43 before section 4, or the gap added at L0, steps over them
        ' afterwards.
        bqx = bqx + 4
        If Check柱小径数式有.Checked Then
            ' Notes use InsatuFont at 7 point, and myFontsize is updated to match. With Kaidate
            ' other than 0 or 1, neither branch runs, so only the font swap and its reversal
            ' happen.
            myFontsize = 7
            myFont.Dispose()
            myFont = New Font(ma.mh.InsatuFont, myFontsize, FontStyle.Regular)
            ' Kaidate 0 draws eleven left-hand lines, from +0 to +30. With Kaidate 1, spi is
            ' replaced by Οµ, sps and spt. The same ten lines from spj onward then follow 6 units
            ' lower, ending at +36, and a second column is added at 93.
            If ma.mh.Kaidate = 0 Then
                btv = ma.ml.spi()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spj()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 3 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spk()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 6 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.Οª()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 9 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spl()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 12 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spm()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 15 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spn()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 18 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spo()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 21 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spp()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 24 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spq()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 27 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spr()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 30 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            ElseIf ma.mh.Kaidate = 1 Then
                btv = ma.ml.Οµ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.sps()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 3 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spt()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 6 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spj()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 9 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spk()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 12 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.Οª()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 15 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spl()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 18 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spm()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 21 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spn()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 24 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spo()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 27 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spp()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 30 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spq()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 33 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spr()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 3
                y = bqx + 36 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                ' The right column skips +3 and +6, so its second line, spv, sits level with spj
                ' in the left column at +9.
                btv = ma.ml.spu()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 93
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spv()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 93
                y = bqx + 9 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.Οº()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 93
                y = bqx + 12 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spw()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 93
                y = bqx + 15 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spx()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 93
                y = bqx + 18 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spy()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 93
                y = bqx + 21 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.spz()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 93
                y = bqx + 24 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.sqa()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 93
                y = bqx + 27 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.ΟΈ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 93
                y = bqx + 30 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.ΟΉ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 93
                y = bqx + 33 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.ΟΊ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 93
                y = bqx + 36 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            End If
            ' Back to 9 point so the section 4 cells are not measured at the note size.
            myFontsize = 9
            myFont.Dispose()
            myFont = New Font(ma.mh.InsatuFont, myFontsize, FontStyle.Regular)
        End If
        ' This test runs only after section 3 has been drawn. The jump goes straight to the
        ' spacing at L0, so section 4 is left out.
        If Not My.Forms.maincad.Check柱負担4印刷.Checked Then
            GoTo L0
        End If
        ' This steps past the formula notes, which are drawn from this same bqx at offsets up to
        ' +36 (Kaidate 1) or +30 (Kaidate 0). The 43 is added even when Check柱小径数式有 is off.
        bqx = bqx + 43
        ' With both sections printing, section 3's notes start at PTop + 62. Section 4's top rule
        ' therefore lands at PTop + 105, seven units past the last Kaidate 1 note at PTop + 98.
        ' bqy moves here, so section 4's outer sides do not run up into section 3.
        bqy = bqx
        myPen.Width = 0.3
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        myPen.Width = 0.1
        bqx = bqx + 2
        '検討項目
L2:
        ' Both paths reach this row with the thin pen and with bqx two units under a thick rule.
        ' The Ξл text sits at 3, and when the colour test below passes, Ξм's text goes to 130 on
        ' the same line.
        btv = ma.ml.Ξл()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 3
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        ' The marker prints if any of the six diameter labels has exactly the colour 255, 192,
        ' 128. The same exact-match test decides each boxed cell below, so if maincad colours
        ' those labels any other way, neither the marker nor the boxes appear. The 2階 labels are
        ' tested even when Kaidate is not 1.
        If My.Forms.maincad.Label柱負担２径２階小径1.BackColor = Color.FromArgb(255, 192, 128) _
            Or My.Forms.maincad.Label柱負担２径２階小径2.BackColor = Color.FromArgb(255, 192, 128) _
            Or My.Forms.maincad.Label柱負担２径２階小径3.BackColor = Color.FromArgb(255, 192, 128) _
            Or My.Forms.maincad.Label柱負担２径１階小径1.BackColor = Color.FromArgb(255, 192, 128) _
            Or My.Forms.maincad.Label柱負担２径１階小径2.BackColor = Color.FromArgb(255, 192, 128) _
            Or My.Forms.maincad.Label柱負担２径１階小径3.BackColor = Color.FromArgb(255, 192, 128) Then
            btv = ma.ml.Ξм()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 130
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        bqx = bqx + 2
        ' This ColumnLineTopY is the top of the 10, 60, 90, 130 and 155 dividers, which therefore
        ' cut through the two-line header. Only the 15 divider starts lower, at bra.
        ColumnLineTopY = bqx
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        '項目
        bqx = bqx + 2
        ' lmh, ΞЅ, ΒЬ and Ξн are centred on 5, 35, 75 and 110, the midpoints of 0–10, 10–60, 60–90
        ' and 90–130. ΞЅ can span 10 to 60 because the 15 divider does not reach the header.
        btv = ma.ml.lmh()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 5 - rect.Width / 2
        ' These four headers sit 1.5 below bqx, between the two lines of the right-hand header:
        ' its name row is at bqx and its unit row at bqx + 3.5.
        y = bqx + 1.5 - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = ma.ml.ΞЅ()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 35 - rect.Width / 2
        y = bqx + 1.5 - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = ma.ml.ΒЬ()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 75 - rect.Width / 2
        y = bqx + 1.5 - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = ma.ml.Ξн()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 110 - rect.Width / 2
        y = bqx + 1.5 - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        '負担面積
        btv = ma.ml.Ξо()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 142.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = ma.ml.Ξп()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 167.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        ' This header is 3.5 taller than a normal row, giving two text lines in the cells from 130
        ' to 180.
        bqx = bqx + 3.5
        '単位
        btv = ma.ml.Ξр()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 142.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = ma.ml.Ξс()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 167.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        bqx = bqx + 2
        ' With both sections printing, bra marks the bottom of the header at PTop + 116.5, while
        ' ColumnLineTopY is PTop + 109. The 15 divider starts here, so the 10-to-15 sub-cells
        ' exist only in the data rows.
        bra = bqx
        myPen.Width = 0.3
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        myPen.Width = 0.1
        bqx = bqx + 2
        ' Rows for 2階 appear only when Kaidate is 1. The 1階 rows below always print.
        If ma.mh.Kaidate = 1 Then
            '0.3倍 - 2000規準
            btv = ma.ml.mzp()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            ' mzp is drawn once, on the first 2階 row, in the 0-to-10 cell that stays merged over
            ' all three rows.
            x = ma.mh.PLeft + 5 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            ' liy is centred on 12.5, the middle of the 10-to-15 cell. The text columns then start
            ' 3 units right of their dividers: 18 after 15, 63 after 60, and 93 after 90.
            btv = ma.ml.liy()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 12.5 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Combo柱負担２径２階規格1.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 18
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Combo柱負担２径２階樹種1.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 63
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Combo柱負担２径２階等級1.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 93
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            ' The strength and diameter labels are centred in their cells at 142.5 and 167.5
            ' rather than aligned to an edge, so their position does not depend on which side of
            ' the cell they start from.
            btv = My.Forms.maincad.Label柱負担２径２階強度1.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 142.5 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            '１倍 - 2000規準
            If Check柱小径数式有.Checked Then
                btv = ma.ml.Ξт()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 155
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            End If
            btv = My.Forms.maincad.Label柱負担２径２階小径1.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 167.5 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            ' This boxes the diameter cell between 155 and 180. The rectangle starts 0.5 inside
            ' the divider at 155 and is 24 wide, so it ends at 179.5. It is 3 tall, running from
            ' bqx - 1.5 to bqx + 1.5 around the text line.
            If My.Forms.maincad.Label柱負担２径２階小径1.BackColor = Color.FromArgb(255, 192, 128) Then
                Dim y1 As Single = bqx - 1.5
                aa.DrawRectangle(myPen, ma.mh.PLeft + 155.5, y1, 24, 3)
            End If
            bqx = bqx + 2
            ' The rules between the three rows start at 10, so the name cell from 0 to 10 stays
            ' merged across them.
            aa.DrawLine(myPen, ma.mh.PLeft + 10, bqx, ma.mh.PLeft + 180, bqx)
            bqx = bqx + 2
            '16m2以下 - 2000規準
            btv = ma.ml.liw()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            ' Rows two and three repeat row one using the next indexed maincad controls, 2 then 3.
            ' They have no floor name or formula text. liw and liu fill the 10-to-15 cell.
            x = ma.mh.PLeft + 12.5 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Combo柱負担２径２階規格2.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 18
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Combo柱負担２径２階樹種2.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 63
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Combo柱負担２径２階等級2.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 93
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Label柱負担２径２階強度2.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 142.5 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Label柱負担２径２階小径2.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 167.5 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            If My.Forms.maincad.Label柱負担２径２階小径2.BackColor = Color.FromArgb(255, 192, 128) Then
                Dim y1 As Single = bqx - 1.5
                aa.DrawRectangle(myPen, ma.mh.PLeft + 155.5, y1, 24, 3)
            End If
            bqx = bqx + 2
            aa.DrawLine(myPen, ma.mh.PLeft + 10, bqx, ma.mh.PLeft + 180, bqx)
            bqx = bqx + 2
            '8m2以下 - 2000規準
            btv = ma.ml.liu()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 12.5 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Combo柱負担２径２階規格3.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 18
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Combo柱負担２径２階樹種3.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 63
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Combo柱負担２径２階等級3.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 93
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Label柱負担２径２階強度3.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 142.5 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Label柱負担２径２階小径3.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 167.5 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            If My.Forms.maincad.Label柱負担２径２階小径3.BackColor = Color.FromArgb(255, 192, 128) Then
                Dim y1 As Single = bqx - 1.5
                aa.DrawRectangle(myPen, ma.mh.PLeft + 155.5, y1, 24, 3)
            End If
            ' The thicker rule separates the 2階 rows from the 1階 rows.
            myPen.Width = 0.3
            bqx = bqx + 2
            aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
            myPen.Width = 0.1
            bqx = bqx + 2
        End If
        '１階 比
        btv = ma.ml.moy()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        ' The 1階 rows mirror the 2階 rows control for control, with 1階 in every maincad name and
        ' moy in place of mzp. They print for every Kaidate value.
        x = ma.mh.PLeft + 5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = ma.ml.liy()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 12.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Combo柱負担２径１階規格1.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 18
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Combo柱負担２径１階樹種1.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 63
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Combo柱負担２径１階等級1.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 93
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Label柱負担２径１階強度1.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 142.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        If Check柱小径数式有.Checked Then
            ' This is the same Ξу call drawn in section 3's せん断 row. Here it sits at 155, in the
            ' diameter cell.
            btv = ma.ml.Ξу()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 155
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        btv = My.Forms.maincad.Label柱負担２径１階小径1.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 167.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        If My.Forms.maincad.Label柱負担２径１階小径1.BackColor = Color.FromArgb(255, 192, 128) Then
            Dim y1 As Single = bqx - 1.5
            aa.DrawRectangle(myPen, ma.mh.PLeft + 155.5, y1, 24, 3)
        End If
        bqx = bqx + 2
        aa.DrawLine(myPen, ma.mh.PLeft + 10, bqx, ma.mh.PLeft + 180, bqx)
        bqx = bqx + 2
        btv = ma.ml.liw()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 12.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Combo柱負担２径１階規格2.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 18
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Combo柱負担２径１階樹種2.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 63
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Combo柱負担２径１階等級2.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 93
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Label柱負担２径１階強度2.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 142.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Label柱負担２径１階小径2.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 167.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        If My.Forms.maincad.Label柱負担２径１階小径2.BackColor = Color.FromArgb(255, 192, 128) Then
            Dim y1 As Single = bqx - 1.5
            aa.DrawRectangle(myPen, ma.mh.PLeft + 155.5, y1, 24, 3)
        End If
        bqx = bqx + 2
        aa.DrawLine(myPen, ma.mh.PLeft + 10, bqx, ma.mh.PLeft + 180, bqx)
        bqx = bqx + 2
        btv = ma.ml.liu()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 12.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Combo柱負担２径１階規格3.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 18
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Combo柱負担２径１階樹種3.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 63
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Combo柱負担２径１階等級3.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 93
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Label柱負担２径１階強度3.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 142.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Label柱負担２径１階小径3.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 167.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        If My.Forms.maincad.Label柱負担２径１階小径3.BackColor = Color.FromArgb(255, 192, 128) Then
            Dim y1 As Single = bqx - 1.5
            aa.DrawRectangle(myPen, ma.mh.PLeft + 155.5, y1, 24, 3)
        End If
        bqx = bqx + 2
        ' The thick rule closes the first table. With Kaidate 1 and both sections printing, it
        ' lies at PTop + 140.5. The six dividers below run from PTop + 109 down to it, or, for the
        ' 15 divider, from PTop + 116.5.
        myPen.Width = 0.3
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        myPen.Width = 0.1
        ' These dividers start from ColumnLineTopY and cut through the header, apart from the one at 15. The
        ' text positions 5, 12.5, 18, 63, 93, 142.5 and 167.5 depend on these dividers at 10, 15,
        ' 60, 90, 130 and 155.
        aa.DrawLine(myPen, ma.mh.PLeft + 10, ColumnLineTopY, ma.mh.PLeft + 10, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft + 15, bra, ma.mh.PLeft + 15, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft + 60, ColumnLineTopY, ma.mh.PLeft + 60, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft + 90, ColumnLineTopY, ma.mh.PLeft + 90, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft + 130, ColumnLineTopY, ma.mh.PLeft + 130, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft + 155, ColumnLineTopY, ma.mh.PLeft + 155, bqx)
        ' The area note is centred two units below the table's bottom rule. The rule drawn two
        ' units further down becomes the top of the second table.
        bqx = bqx + 2
        myFont.Dispose()
        ' The area note uses the ntc font at 7 point. Its text is rebuilt from a fresh ΞЕ call,
        ' because btv still holds the last diameter label at this point.
        myFont = New Font(ma.ml.ntc(), 7, FontStyle.Regular)
        btv = ma.ml.ΞЕ()
        btv = btv & ma.ml.Ξф()
        ' Val reads only the leading number, so an empty or non-numeric area field prints as 0 in
        ' the kfa() pattern rather than as a blank.
        btv = btv & ma.ml.Ξч() & Format(Val(My.Forms.maincad.Text詳細柱負担負担面積.Text), ma.ml.kfa()) & ma.ml.nuy()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        ' The note is centred on 90, the middle of the table, so a note 100 units wide starts at
        ' PLeft + 40. No inner divider crosses this band. Only section 4's outer sides, drawn at
        ' the end, pass beside it.
        x = ma.mh.PLeft + 90 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        myFont.Dispose()
        myFont = New Font(ma.mh.InsatuFont, 9, FontStyle.Regular)
        '1階負担座屈
        bqx = bqx + 2
        ' ColumnLineTopY can be reused for the second table only because the first table's
        ' dividers were drawn just above. The outer sides still use bqy from the top of the
        ' section. With Kaidate 1 and both sections printing, this value is PTop + 144.5.
        ColumnLineTopY = bqx
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        bqx = bqx + 2
        btv = ma.ml.lmh()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        ' In the second table's header, lmh is at 5, then shq, shn, Ξц, Ξҹ and ΞӘ sit on 31.5,
        ' 64.5, 97.5, 130.5 and 163.5. These are the centres of five 33-wide cells from 15 to 180;
        ' for example, (15 + 48) / 2 = 31.5.
        btv = ma.ml.shq()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 31.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = ma.ml.shn()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 64.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        ' myFontsize drops to 7 for the last three header texts only. It returns to 9 before the
        ' data rows, so every value in this table is measured at 9 point.
        myFontsize = 7
        myFont.Dispose()
        myFont = New Font(ma.mh.InsatuFont, myFontsize, FontStyle.Regular)
        btv = ma.ml.Ξц()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 97.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = ma.ml.Ξҹ()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 130.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = ma.ml.ΞӘ()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 163.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        myFontsize = 9
        myFont.Dispose()
        myFont = New Font(ma.mh.InsatuFont, myFontsize, FontStyle.Regular)
        bqx = bqx + 2
        ' bra is the bottom of this header, and the table's 15 divider starts here, as in the
        ' first table. bra is written again here only after the first table's 15 divider has used
        ' its old value.
        bra = bqx
        myPen.Width = 0.3
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        myPen.Width = 0.1
        bqx = bqx + 2
        ' The second table follows the same Kaidate rule as the first. All three 2階 rows and the
        ' thick separator below them are skipped unless Kaidate is 1, so the 1階 rows then sit
        ' directly under the header.
        If ma.mh.Kaidate = 1 Then
            '0.3倍 - 2000基準
            btv = ma.ml.mzp()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 5 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = ma.ml.liy()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 12.5 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            ' Formula texts appear only on the first row of each floor. The 16m2 and 8m2 rows
            ' carry values alone, so Check柱小径数式有 has no effect on them.
            If Check柱小径数式有.Checked Then
                btv = ma.ml.Ξщ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 15
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            End If
            btv = My.Forms.maincad.Label柱負担２径２階l52701.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            ' Values end 3 units left of the next divider: 45, 78, 111, 144 and 177 against
            ' dividers at 48, 81, 114, 147 and 180. Note prefixes start at the divider itself.
            x = ma.mh.PLeft + 45 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            If Check柱小径数式有.Checked Then
                btv = ma.ml.Ξъ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 48
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            End If
            btv = My.Forms.maincad.Label柱負担２径２階l8661.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 78 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            If Check柱小径数式有.Checked Then
                btv = ma.ml.Ξы()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 81
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            End If
            btv = My.Forms.maincad.Label柱負担２径２階WdAe1.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 111 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            If Check柱小径数式有.Checked Then
                btv = ma.ml.Ξь()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 114
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            End If
            btv = My.Forms.maincad.Label柱負担２径２階座屈1.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 144 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            If Check柱小径数式有.Checked Then
                btv = ma.ml.Ξэ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 147
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            End If
            btv = My.Forms.maincad.Label柱負担２径２階細長比1.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 177 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            bqx = bqx + 2
            aa.DrawLine(myPen, ma.mh.PLeft + 10, bqx, ma.mh.PLeft + 180, bqx)
            bqx = bqx + 2
            '16m2以下 - 2000基準
            btv = ma.ml.liw()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 12.5 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Label柱負担２径２階l52702.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 45 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Label柱負担２径２階l8662.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 78 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Label柱負担２径２階WdAe2.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 111 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Label柱負担２径２階座屈2.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 144 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Label柱負担２径２階細長比2.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 177 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            bqx = bqx + 2
            aa.DrawLine(myPen, ma.mh.PLeft + 10, bqx, ma.mh.PLeft + 180, bqx)
            bqx = bqx + 2
            '8m2以下 - 2000基準
            btv = ma.ml.liu()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 12.5 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Label柱負担２径２階l52703.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 45 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Label柱負担２径２階l8663.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 78 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Label柱負担２径２階WdAe3.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 111 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Label柱負担２径２階座屈3.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 144 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Label柱負担２径２階細長比3.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 177 - rect.Width
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            myPen.Width = 0.3
            bqx = bqx + 2
            aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
            myPen.Width = 0.1
            bqx = bqx + 2
        End If
        '１階負担座屈,座屈
        btv = ma.ml.moy()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = ma.ml.liy()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 12.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        If Check柱小径数式有.Checked Then
            btv = ma.ml.Ξю()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 15
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        ' The 1階 rows follow the 2階 pattern, using 1階 maincad labels and their own formula calls
        ' Ξю, Ξя, Ξё, Ξђ and Ξѓ. They print for every Kaidate value.
        btv = My.Forms.maincad.Label柱負担２径１階l52701.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 45 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        If Check柱小径数式有.Checked Then
            btv = ma.ml.Ξя()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 48
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        btv = My.Forms.maincad.Label柱負担２径１階l8661.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 78 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        If Check柱小径数式有.Checked Then
            btv = ma.ml.Ξё()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 81
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        btv = My.Forms.maincad.Label柱負担２径１階WdAe1.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 111 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        If Check柱小径数式有.Checked Then
            btv = ma.ml.Ξђ()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 114
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        btv = My.Forms.maincad.Label柱負担２径１階座屈1.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 144 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        If Check柱小径数式有.Checked Then
            btv = ma.ml.Ξѓ()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 147
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
        End If
        btv = My.Forms.maincad.Label柱負担２径１階細長比1.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 177 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        bqx = bqx + 2
        aa.DrawLine(myPen, ma.mh.PLeft + 10, bqx, ma.mh.PLeft + 180, bqx)
        bqx = bqx + 2
        '16m2以下 - 2000基準
        btv = ma.ml.liw()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 12.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Label柱負担２径１階l52702.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 45 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Label柱負担２径１階l8662.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 78 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Label柱負担２径１階WdAe2.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 111 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Label柱負担２径１階座屈2.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 144 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Label柱負担２径１階細長比2.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 177 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        bqx = bqx + 2
        aa.DrawLine(myPen, ma.mh.PLeft + 10, bqx, ma.mh.PLeft + 180, bqx)
        bqx = bqx + 2
        '8m2以下 - 2000基準
        btv = ma.ml.liu()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 12.5 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Label柱負担２径１階l52703.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 45 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Label柱負担２径１階l8663.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 78 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Label柱負担２径１階WdAe3.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 111 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Label柱負担２径１階座屈3.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 144 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Label柱負担２径１階細長比3.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 177 - rect.Width
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        ' The thick bottom rule ends section 4. With Kaidate 1 and both sections printing, it lies
        ' at PTop + 172.5. The outer sides run from bqy at PTop + 105 down to it and enclose both
        ' tables and the area note.
        myPen.Width = 0.3
        bqx = bqx + 2
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft, bqy, ma.mh.PLeft, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft + 180, bqy, ma.mh.PLeft + 180, bqx)
        myPen.Width = 0.1
        ' The dividers at 10, 48, 81, 114 and 147 start at this table's ColumnLineTopY and cut
        ' through its header, while 15 again starts at bra. Only the divider at 10 lines up with
        ' the first table. The others differ from that table's 60, 90, 130 and 155.
        aa.DrawLine(myPen, ma.mh.PLeft + 10, ColumnLineTopY, ma.mh.PLeft + 10, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft + 15, bra, ma.mh.PLeft + 15, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft + 48, ColumnLineTopY, ma.mh.PLeft + 48, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft + 81, ColumnLineTopY, ma.mh.PLeft + 81, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft + 114, ColumnLineTopY, ma.mh.PLeft + 114, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft + 147, ColumnLineTopY, ma.mh.PLeft + 147, bqx)
        '振動規準
        bqx = bqx + 4
        ' Nine note lines at 3-unit spacing go at x 3, and when Kaidate is 1 nine more go at x 93.
        ' All of them reach bqx + 24. bqx is not moved here; the spacing at L0 is all that
        ' follows.
        If Check柱小径数式有.Checked Then
            ' These notes start 4 units under section 4. With the figures above that is PTop +
            ' 176.5, and the last line, at +24, sits at PTop + 200.5.
            myFontsize = 7
            myFont.Dispose()
            myFont = New Font(ma.mh.InsatuFont, myFontsize, FontStyle.Regular)
            btv = ma.ml.Ξє()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 3
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = ma.ml.Ξѕ()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 3
            y = bqx + 3 - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = ma.ml.Ξі()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 3
            y = bqx + 6 - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = ma.ml.Ξї()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 3
            y = bqx + 9 - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = ma.ml.Ξј()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 3
            y = bqx + 12 - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = ma.ml.Ξљ()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 3
            y = bqx + 15 - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = ma.ml.Ξњ()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 3
            y = bqx + 18 - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = ma.ml.Ξћ()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 3
            y = bqx + 21 - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = ma.ml.Ξќ()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 3
            y = bqx + 24 - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            If ma.mh.Kaidate = 1 Then
                btv = ma.ml.Ξў()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 93
                y = bqx - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.Ξџ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 93
                y = bqx + 3 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.ΞҐ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 93
                y = bqx + 6 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.Ξґ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 93
                y = bqx + 9 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.ΞҒ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 93
                y = bqx + 12 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.Ξғ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 93
                y = bqx + 15 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.ΞҖ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 93
                y = bqx + 18 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.Ξҗ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 93
                y = bqx + 21 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
                btv = ma.ml.ΞҚ()
                rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
                x = ma.mh.PLeft + 93
                y = bqx + 24 - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            End If
            myFontsize = 9
            myFont.Dispose()
            myFont = New Font(ma.mh.InsatuFont, myFontsize, FontStyle.Regular)
        End If
' Both the normal end of section 4 and the jump taken when section 4 is unticked arrive here. On
' the jump, bqx is still at PTop + 62, where section 3's notes were centred. The +45 below then
' puts the next title at PTop + 107, nine units past the last Kaidate 1 note at PTop + 98. Via
' section 4, +30 after PTop + 176.5 gives PTop + 206.5.
L0:
        '末端空間
        If Check柱小径数式有.Checked Then
            ' The gap before the shear title depends only on the two print boxes. Section 3 alone
            ' adds 45, neither box adds 10, and any case that includes section 4 adds 30. The gap
            ' is added only when formula notes are on; without them the title sits 4 units below
            ' the last table.
            If My.Forms.maincad.Check柱負担3印刷.Checked And Not My.Forms.maincad.Check柱負担4印刷.Checked Then
                bqx = bqx + 45
            ElseIf Not My.Forms.maincad.Check柱負担3印刷.Checked And Not My.Forms.maincad.Check柱負担4印刷.Checked Then
                bqx = bqx + 10
            Else
                bqx = bqx + 30
            End If
        End If
        'せん断補強
        myFontsize = 12
        myFont.Dispose()
        myFont = New Font(ma.mh.InsatuFont, myFontsize, FontStyle.Regular)
        ' The ΒЛ text is centred over the table in the same way as the page title, and y = bqx is
        ' its top edge rather than its centre.
        btv = ma.ml.ΒЛ()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + (180 - rect.Width) / 2
        y = bqx
        aa.DrawString(btv, myFont, Brushes.Black, x, y)

        myFontsize = 9
        myFont.Dispose()
        myFont = New Font(ma.mh.InsatuFont, myFontsize, FontStyle.Regular)
        myPen.Width = 0.1
        ' This top rule sits 6 units below the title's top edge, the same spacing as under the
        ' page title. bqy records it for the outer sides and the dividers drawn at the end.
        bqx = bqx + 6
        bqy = bqx
        myPen.Width = 0.3
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        myPen.Width = 0.1
        bqx = bqx + 2
        '項目
        btv = ma.ml.lmh()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        ' Headers are centred on 10, 40, 80, 120 and 160: a 20-wide first cell followed by four
        ' 40-wide cells, matching the dividers drawn at the end of the box.
        x = ma.mh.PLeft + 10 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = ma.ml.ΞЅ()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 40 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = ma.ml.ΒЬ()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 80 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = ma.ml.ΒЪ()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 120 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = ma.ml.ΞР()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 160 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        bqx = bqx + 2
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        bqx = bqx + 2
        ' The 2階 row prints only when Kaidate is 1. The 1階 row always prints.
        If ma.mh.Kaidate = 1 Then
            ' The 2階 row centres four maincad combo texts in the same cells as the headers. It is
            ' skipped entirely, rule included, unless Kaidate is 1.
            btv = ma.ml.mzp()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 10 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Combo柱負担２階JAS.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 40 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Combo柱負担２階樹種等.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 80 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Combo柱負担２階等級等.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 120 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Combo柱負担２階断面寸法.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 160 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            bqx = bqx + 2
            aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
            bqx = bqx + 2
        End If
        '１階 比
        btv = ma.ml.moy()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 10 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        ' The 1階 section-size row prints for every Kaidate value. Its bottom rule is the upper
        ' line of the double rule.
        btv = My.Forms.maincad.Combo柱負担１階JAS.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 40 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Combo柱負担１階樹種等.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 80 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Combo柱負担１階等級等.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 120 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Combo柱負担１階断面寸法.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 160 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        bqx = bqx + 2
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        ' A second rule 0.5 below the first makes a double line between the section size rows and
        ' the minimum diameter rows.
        bqx = bqx + 0.5
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        ' A second header row starts the minimum-diameter part inside the same box. It shares the
        ' column centres and the dividers, which run from bqy through both parts and across the
        ' double rule.
        bqx = bqx + 2
        '最小小径
        btv = ma.ml.lmh()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 10 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = ma.ml.ΞС()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 40 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = ma.ml.ΞТ()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 80 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = ma.ml.Βэ()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 120 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = ma.ml.ΞУ()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 160 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        bqx = bqx + 2
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        bqx = bqx + 2
        If ma.mh.Kaidate = 1 Then
            '２階
            btv = ma.ml.mzp()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 10 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)

            ' Values are the text shown on maincad, printed unchanged.
            btv = My.Forms.maincad.Text柱負担２階柱小径.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 40 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Label柱負担２階二次半径.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 80 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Label柱負担２階有効細.Text
            ' Val reads only the leading number of the label, so empty or non-numeric text counts
            ' as 0 and also gets the ΞФ suffix. A value of 150 gets ΞЧ and above 150 gets ΞЦ.
            If Val(btv) < 150 Then
                btv = btv & ma.ml.ΞФ()
            ElseIf Val(btv) = 150 Then
                btv = btv & ma.ml.ΞЧ()
            ElseIf Val(btv) > 150 Then
                btv = btv & ma.ml.ΞЦ()
            End If
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 120 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            btv = My.Forms.maincad.Label柱負担２階柱小径比率.Text
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 160 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            bqx = bqx + 2
            aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
            bqx = bqx + 2
        End If
        '１階  比
        btv = ma.ml.moy()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 10 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Text柱負担１階柱小径.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 40 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        ' Diameter, radius and ratio values print exactly as their labels show. Only the 有効細 value
        ' gets a suffix.
        btv = My.Forms.maincad.Label柱負担１階二次半径.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 80 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Label柱負担１階有効細.Text
        ' Same rule as the 2階 row: anything below 150, including empty text, gets the ΞФ suffix,
        ' 150 gets ΞЧ, and anything above 150 gets ΞЦ.
        If Val(btv) < 150 Then
            btv = btv & ma.ml.ΞФ()
        ElseIf Val(btv) = 150 Then
            btv = btv & ma.ml.ΞЧ()
        ElseIf Val(btv) > 150 Then
            btv = btv & ma.ml.ΞЦ()
        End If
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 120 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        btv = My.Forms.maincad.Label柱負担１階柱小径比率.Text
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        x = ma.mh.PLeft + 160 - rect.Width / 2
        y = bqx - rect.Height / 2
        aa.DrawString(btv, myFont, Brushes.Black, x, y)
        ' bqx is now the bottom of the last row. The dividers and sides below run from bqy, the
        ' box's top rule, down to here, crossing both header rows and the double rule.
        bqx = bqx + 2
        ' Dividers at 20, 60, 100 and 140 give cells whose midpoints are the centres used above.
        ' For example, (60 + 100) / 2 = 80.
        aa.DrawLine(myPen, ma.mh.PLeft + 20, bqy, ma.mh.PLeft + 20, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft + 60, bqy, ma.mh.PLeft + 60, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft + 100, bqy, ma.mh.PLeft + 100, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft + 140, bqy, ma.mh.PLeft + 140, bqx)

        ' The outer sides and bottom use the thick pen and are drawn after the thin dividers. bqy
        ' is then moved to this bottom rule, so the remarks box, if drawn, hangs from it.
        myPen.Width = 0.3
        aa.DrawLine(myPen, ma.mh.PLeft, bqy, ma.mh.PLeft, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft + 180, bqy, ma.mh.PLeft + 180, bqx)
        aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        bqy = bqx
        ' The remarks box is drawn only when the field holds some text. A field holding only
        ' spaces still counts as text.
        If My.Forms.maincad.Text柱負担補足事項.Text <> "" Then
            ' The Λқ heading is centred on 10, in the 0-to-20 cell, level with the first remark
            ' line. The heading still prints when the wrapped text produces no lines.
            bqx = bqx + 2
            btv = ma.ml.Λқ()
            rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
            x = ma.mh.PLeft + 10 - rect.Width / 2
            y = bqx - rect.Height / 2
            aa.DrawString(btv, myFont, Brushes.Black, x, y)
            ' The remark text goes through txtwidthcheck with a width of 90 rather than being
            ' measured here. The field's full text is handed over and only the first lines it
            ' returns are drawn.
            WrapSourceText = My.Forms.maincad.Text柱負担補足事項.Text
            ' WrapSourceText and WrapByteWidth are set before txtwidthcheck runs, and WrappedLineCount and WrappedTextLines are read only after it returns.
            ' The order of these three steps must stay as it is.
            WrapByteWidth = 90
            Call txtwidthcheck()
            ' The box below is a fixed 16 units tall, so no more than five remark lines are
            ' printed.
            If WrappedLineCount > 5 Then
                WrappedLineCount = 5
            End If
            ' Draws WrappedTextLines(0) through WrappedTextLines(WrappedLineCount - 1). If WrappedLineCount is 0 or less the loop does not run, and
            ' the empty box is still drawn.
            For i = 1 To WrappedLineCount
                btv = WrappedTextLines(i - 1)
                ' Each line is measured at width 1000, which is still much wider than the table,
                ' so the measured height is that of one unwrapped line and the centring on the 3.5
                ' spacing holds.
                rect = aa.MeasureString(btv, myFont, 1000, myStringFormat)
                ' Remark lines start at 25, five units right of the divider at 20.
                x = ma.mh.PLeft + 25
                ' Lines sit 3.5 units apart, so five lines are centred at bqx + 0, 3.5, 7, 10.5
                ' and 14.
                y = bqx + 3.5 * (i - 1) - rect.Height / 2
                aa.DrawString(btv, myFont, Brushes.Black, x, y)
            Next
            ' 16 covers the fifth line at +14 plus 2 units below it, whatever number of lines
            ' actually printed.
            bqx = bqx + 16
            ' The remarks box reuses the shear box's bottom rule as its top edge. Only its bottom
            ' and sides are drawn here, thick, and then the one thin divider.
            myPen.Width = 0.3
            aa.DrawLine(myPen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
            aa.DrawLine(myPen, ma.mh.PLeft, bqy, ma.mh.PLeft, bqx)
            aa.DrawLine(myPen, ma.mh.PLeft + 180, bqy, ma.mh.PLeft + 180, bqx)
            myPen.Width = 0.1
            ' The single divider at 20 separates the Λқ heading, centred at 10, from the remark
            ' text that starts at 25.
            aa.DrawLine(myPen, ma.mh.PLeft + 20, bqy, ma.mh.PLeft + 20, bqx)
        End If
        ' Releases the drawing objects created at the top. The error path repeats the same four
        ' Dispose calls after drawing its notice.
        myFont.Dispose()
        myPen.Dispose()
        myBrush.Dispose()
        myStringFormat.Dispose()
        ' Without this exit, a finished page would fall through into L1 and get the large notice
        ' painted over the report.
        Exit Sub
        '****************************************
        '印刷なし
        '****************************************
L1:
        ' Only the error handler reaches this point. The handler is active from here on, so a
        ' second error in these lines is not caught again and passes to the caller.
        myFontsize = 72
        ' The notice font family comes from ma.ml.Ό(), not from InsatuFont.
        myFont.Dispose()
        ' The handler is set only after the first Font, pen and StringFormat exist, so this code
        ' always finds those objects in place. As everywhere else, the previous font is disposed
        ' before the bold 72-point one replaces it.
        myFont = New Font(ma.ml.Ό(), myFontsize, FontStyle.Bold)
        btv = ma.ml.nxn()
        rect = aa.MeasureString(btv, myFont, 5000, myStringFormat)
        ' The notice is centred on the absolute x of 105, not on PLeft, so it does not move when
        ' the left margin changes. It is centred vertically 140 units below PTop.
        x = (105) - rect.Width / 2
        y = ma.mh.PTop + 140 - (rect.Height / 2)
        ' Drawn in Silver rather than black, over whatever part of the report had already been
        ' drawn when the error occurred.
        aa.DrawString(btv, myFont, Brushes.Silver, x, y)
        ' The error path releases the same four objects as the normal exit, then leaves the method
        ' by reaching End Sub.
        myFont.Dispose()
        myPen.Dispose()
        myBrush.Dispose()
        myStringFormat.Dispose()
    End Sub
End Class
