Partial Public Class betakiso
    Inherits Form

    '**************************************************************************************
    '　ベタ基礎印刷ページの描画処理
    '**************************************************************************************
    Private Sub 改ページ2(ByVal g As Graphics)
        ' Draws one page: header, watermark, optional page number, title, up to two framed entries
        ' of Print人通口List starting at Print人通口Row, then thirteen fixed note lines. It reads and advances Print人通口Row, BetaPrintSheetNo
        ' and the page counter, so pages must be drawn in order. All coordinates and sizes are
        ' millimetres, because PageUnit is set before any drawing.
        Dim pos1, pos2, pos3 As Single          '標準描画位置
        Dim drawFont As Font
        Dim rowCount As Integer                 '行数（横方向）
        Dim fromY, toY As Single                'FROM、TO
        ' posY is the running vertical cursor in millimetres. Every rule and row below is placed
        ' by adding to it, so inserting or removing a step shifts everything after it, including
        ' the second frame and the thirteen note lines.
        Dim posY As Single = 0.0#               '描画中のＹ座標
        ' frameTop, blockTop and headTop keep the y of particular rules so that vertical lines can
        ' be drawn later, from them down to the current posY. blockTop and headTop are set again
        ' for each table section inside a frame, so a section's dividers must be drawn before its
        ' values are overwritten.
        Dim frameTop, blockTop, headTop, lineY4 As Single
        Dim itemCount As Integer
        Dim itemTotal As Single = 0.0#
        frameTop = 0
        blockTop = 0
        headTop = 0
        lineY4 = 0
        toY = 0
        fromY = 0
        Dim addColumn As Integer
        Dim drawPen As Pen
        ' baseX and baseY have no As clause, so they are Object variables. Each assignment below
        ' boxes a number, and every sum that uses them, such as baseX + 180, is resolved at run
        ' time before it is passed to the drawing calls.
        Dim baseX, baseY
        Dim textX, textY As Single
        Dim strFormat As StringFormat
        Dim textSize As SizeF
        ' drawText is reused for every string drawn from here on. It is assigned just before each
        ' measurement and draw, so no value carries over from one item to the next.
        Dim drawText As String
        Dim workArr() As String
        Dim lineGap As Single = 0.0#            '行間

        drawText = ""
        ReDim workArr(2)                        '配列の初期化は２要素から（０から数えた{３}）
        rowCount = 0                            '行数（横方向）
        itemCount = 0
        addColumn = 0
        ' The flag starts False on every call, so a page can hold at most one extra frame after
        ' the first. The loop reads it to stop after a second frame, and the checks after the
        ' notes read it to choose the stopping path.
        Dim frameAdded As Boolean = False       '枠を横方向に追加したかを判断するためのフラグ(True:追加した)

        drawFont = New Font(ma.ml.Ό(), 9.0!, FontStyle.Regular)
        ' One StringFormat with default settings is shared by every MeasureString call. It is
        ' passed only to the measurements, and each DrawString is called with a point and no
        ' format.
        strFormat = New StringFormat()
        textX = 0.0#
        textY = 0.0#
        '-------------------------------------------------------------------------------------
        '　標準枠内の描画開始座標
        '-------------------------------------------------------------------------------------
        pos1 = 0.0#
        pos2 = 0.0#
        pos3 = 0.0#
        '-------------------------------------------------------------------------------------
        '　新しいPen属性の生成
        '-------------------------------------------------------------------------------------
        drawPen = New Pen(Color.Black)
        ' Pen width is in page units, so once the millimetre unit is set below, this is 0.1 mm.
        drawPen.Width = 0.1
        '-------------------------------------------------------------------------------------
        '　ページ単位をミリメートルに設定
        '-------------------------------------------------------------------------------------
        g.PageUnit = GraphicsUnit.Millimeter

        ' The project name is read from the main form's text box on every page, so the header
        ' shows the value current at print time.
        ma.mh.Komoku(0) = My.Forms.maincad.Text工事名称.Text
        '-------------------------------------------------------------------------------------
        '　描画開始座標の設定
        '-------------------------------------------------------------------------------------
        If PrintMarginsSet = False Then
            ' With PrintMarginsSet False the start is fixed at 15, 10, which is 1 mm higher than the offset
            ' case with PrintableYmm above 5.
            baseX = 15                '描画基準座標（X方向）
            ' This branch gives baseX the same value as the offset case with PrintableXmm above 5,
            ' so without margin data the layout differs from that case only in its vertical start.
            baseY = 10                '描画基準座標（Y方向）
        Else
            ' PrintableXmm and PrintableYmm move the start left or up by up to 5 mm from 20 and 16. Any value above
            ' 5 gives the same result as 5. For example, PrintableXmm = 2 gives baseX = 18 and PrintableXmm = 8
            ' gives 15.
            If PrintableXmm <= 5 Then
                ' For example, PrintableXmm = 0 puts the left edge of every frame at 20 mm and its
                ' right edge at 200 mm, while PrintableXmm = 5 gives 15 and 195.
                baseX = 20 - PrintableXmm          '描画基準座標（X方向）
            Else
                ' 15 equals 20 - 5, so the result is continuous at the cap: PrintableXmm values of
                ' 5, 6 or 9 all give baseX = 15.
                baseX = 15
            End If
            If PrintableYmm <= 5 Then
                ' For example, PrintableYmm = 3 gives baseY = 13, so the first header line is
                ' drawn at y = 3, the title at 13 and the first frame's top rule at 21.
                baseY = 16 - PrintableYmm          '描画基準座標（Y方向）
            Else
                ' 11 equals 16 - 5, so every value from 5 upward puts the title at y = 11 and the
                ' first header line at y = 1.
                baseY = 11
            End If
        End If

        '-------------------------------------------------------------------------------------
        '　見出しを構成する文字列の描画
        '-------------------------------------------------------------------------------------

        drawFont.Dispose()
        ' The header lines use 8 pt. The 9 pt font created earlier is disposed first, so only one
        ' Font object is held at a time.
        drawFont = New Font(ma.ml.Ό(), 8.0!, FontStyle.Regular)
        ' The first header line joins three strings around ma.mh.VERSION. It is left-aligned at
        ' baseX, like the line drawn under it.
        drawText = ma.ml.nsp() + ma.mh.VERSION + ma.ml.mfo()
        textX = baseX
        ' The two header lines sit 10 and 7 mm above baseY, where the title is drawn. With baseY =
        ' 10 the first line is at y = 0.
        textY = baseY - 10
        ' DrawString with a point and no layout rectangle draws the text unwrapped from its
        ' top-left corner, so long header text runs further right instead of onto a second line.
        g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)
        '工事名称の表示
        drawText = CType(ma.mh.Komoku(0), String)
        textX = baseX
        textY = baseY - 7
        g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

        '透かしの表示
        drawFont.Dispose()
        ' The watermark font is 72 pt bold, much larger than any other text on the page. It is
        ' drawn before the title and the frames, so their black lines and text are painted over
        ' the grey copies.
        drawFont = New Font(ma.ml.Ό(), 72.0!, FontStyle.Bold)
        ' bio is not declared in this method, so the watermark text is kept outside it and is
        ' overwritten from the same source on every page.
        bio = ma.ml.nsq()
        ' The 5000 mm layout width keeps the 72 pt text on one line. The measured size is only
        ' used for centring.
        textSize = g.MeasureString(bio, drawFont, 5000, strFormat)
        ' The horizontal centre is fixed at 105 mm from the page origin rather than at baseX, so
        ' the watermark does not follow the x offset; vertically it does follow baseY. Five copies
        ' are drawn 50 mm apart, from baseY + 40 to baseY + 240.
        textX = 105 - (textSize.Width / 2)
        ' With baseY = 10 the five copies are centred vertically at y = 50, 100, 150, 200 and 250.
        ' Each is drawn at x = 105 minus half the measured width, which is the same for all five
        ' because the text and the font do not change.
        textY = baseY + 40 - (textSize.Height / 2)
        g.DrawString(bio, drawFont, Brushes.Gray, textX, textY)
        textX = 105 - (textSize.Width / 2)
        textY = baseY + 90 - (textSize.Height / 2)
        g.DrawString(bio, drawFont, Brushes.Gray, textX, textY)
        textX = 105 - (textSize.Width / 2)
        textY = baseY + 140 - (textSize.Height / 2)
        g.DrawString(bio, drawFont, Brushes.Gray, textX, textY)
        textX = 105 - (textSize.Width / 2)
        textY = baseY + 190 - (textSize.Height / 2)
        g.DrawString(bio, drawFont, Brushes.Gray, textX, textY)
        textX = 105 - (textSize.Width / 2)
        textY = baseY + 240 - (textSize.Height / 2)
        ' With two frames, the frames occupy baseY + 8 to baseY + 203 and the notes baseY + 208 to
        ' baseY + 256, so the first four copies lie behind the frames and this last one behind the
        ' notes. With one frame, the copies at 190 and 240 fall below the notes.
        g.DrawString(bio, drawFont, Brushes.Gray, textX, textY)
        '-------------------------------------------------------------------------------------
        '　ページ数の表示
        '-------------------------------------------------------------------------------------
        BetaPrintPageNo = ma.mh.ベタ基礎印刷頁
        ' The stored page counter is advanced on every page even when the number is not printed,
        ' so numbering stays continuous if printing of the number is turned on.
        BetaPrintPageNo += 1
        ' The counter is kept in ma.mh, so it survives between calls. This method only adds to it
        ' and never resets it, so the number printed on the first page depends on the value it
        ' held before printing began.
        ma.mh.ベタ基礎印刷頁 = BetaPrintPageNo
        ' When the flag is off, no number is drawn, but the counter above has already been
        ' advanced and the 72 pt font stays current until the title block disposes it.
        If ma.mh.ベタ基礎印刷頁有 Then
            drawFont.Dispose()
            ' The page number takes its family from ma.mh.InsatuFont rather than from the string
            ' used for the other fonts. Its 10.5 pt size lies between the 9 pt body text and the
            ' 12 pt title.
            drawFont = New Font(ma.mh.InsatuFont, 10.5!, FontStyle.Regular)
            ' & turns BetaPrintPageNo into text between the two strings without adding spaces, so
            ' page 3 prints as the first string, then 3, then the second string.
            drawText = ma.ml.nsy() & BetaPrintPageNo & ma.ml.nsz()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            ' baseX + 90 is the middle of the 180 mm frame. Subtracting the height puts the text's
            ' bottom edge at baseY + 275.
            textX = baseX + 90 - (textSize.Width / 2)
            ' For example, with baseY = 10 and a measured height of 4 mm, the text is drawn from y
            ' = 281 so that its bottom edge is at 285. The last note line of a two-frame page is
            ' centred at 266, which keeps the number below the notes.
            textY = baseY + 275 - textSize.Height
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)
        End If

        '-------------------------------------------------------------------------------------
        '　見出しの表示
        '-------------------------------------------------------------------------------------
        drawFont.Dispose()
        ' The 12 pt bold title font replaces whichever font is current at this point, either the
        ' 72 pt watermark font or the page number font, by disposing it first.
        drawFont = New Font(ma.ml.Ό(), 12.0!, FontStyle.Bold)
        ' The title is the only 12 pt bold text. Its top edge is at baseY, which is why the header
        ' lines above are placed by subtracting from baseY.
        drawText = ma.ml.Σζ()
        textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
        ' baseX + 90 centres the title on the 180 mm frame width using its measured width. The
        ' 1000 mm layout width only bounds the measurement.
        textX = baseX + 90 - (textSize.Width / 2)
        textY = baseY
        g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

        '-------------------------------------------------------------------------------------
        '　枠の描画
        '-------------------------------------------------------------------------------------
        drawFont.Dispose()
        drawFont = New Font(ma.ml.Ό(), 9.0!, FontStyle.Regular)
        ' The first frame's top rule sits 8 mm below the title's top edge.
        posY = baseY + 8
        ' Each pass draws one 95 mm frame for the entry at Print人通口Row. Measured from frameTop,
        ' its horizontal rules fall at 0, +5, +10, +15, +34.5, +39.5, +40, +45, +50, +55, +60,
        ' +85, +90 and +95. The loop runs once or twice and leaves through one of its two Exit Do
        ' statements.
        Do
            '-------------------------------------------------------------------------------------
            '　一列目の格子
            '-------------------------------------------------------------------------------------
            frameTop = posY
            ' The outer frame uses 0.3 mm and the inner grid 0.1 mm. The shared pen's width must
            ' be set before each kind of line.
            drawPen.Width = 0.3
            ' The top rule of each frame is drawn with the 0.3 mm width. frameTop keeps its y so
            ' the thick outer sides can be drawn down to the bottom rule once the frame's height
            ' is known.
            g.DrawLine(drawPen, baseX, posY, baseX + 180, posY)
            ' Every row is 5 mm high. posY moves 2.5 to the row centre, and text is drawn at posY
            ' minus half its measured height to centre it vertically. Another 2.5 then reaches the
            ' next rule.
            posY += 2.5#

            '１行目
            drawFont.Dispose()
            ' From here on the font family is the one passed at this line, and no later line
            ' changes it. The frame text and all thirteen note lines therefore use this 9 pt font.
            ' On the second pass the font is disposed and built again the same way.
            drawFont = New Font(ma.ml.ntc(), 9.0!, FontStyle.Regular)
            drawText = ma.ml.Ση()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            ' For left-aligned items like this one, only the measured height is used, to centre
            ' the text on posY. The measured width plays no part.
            textX = baseX + 3
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' Index 0 of an entry is shown here. It is also the field tested for an empty string
            ' to decide whether an entry exists.
            drawText = CType(Print人通口List(Print人通口Row, 0), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 25
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' Row one is closed by a 0.1 mm rule at frameTop + 5. The shared pen is switched back
            ' from the 0.3 mm width used for the frame's top rule.
            posY += 2.5#
            drawPen.Width = 0.1
            g.DrawLine(drawPen, baseX, posY, baseX + 180, posY)

            '２行目
            posY += 2.5#
            drawText = ma.ml.Σθ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 3
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' Row two places a label at baseX + 3, then a second label at baseX + 63 and field 31
            ' at baseX + 88, all left-aligned.
            drawText = ma.ml.Σι()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 63
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' Field 31 is drawn as stored, without Trim, so any leading spaces in it shift the
            ' text to the right.
            drawText = CType(Print人通口List(Print人通口Row, 31), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 88
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            '-------------------------------------------------------------------------------------
            '　タイトル欄の描画
            '-------------------------------------------------------------------------------------
            posY += 2.5#
            ' blockTop marks frameTop + 10, the rule above the heading block. The dividers at 12,
            ' 24, 36 and 108 are later drawn up to it.
            blockTop = posY
            drawPen.Width = 0.1
            g.DrawLine(drawPen, baseX, posY, baseX + 180, posY)

            posY += 2.5#
            drawText = ma.ml.Σκ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 6 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σλ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 6 - (textSize.Width / 2)
            textY = posY + 4 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.lmm()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 6 - (textSize.Width / 2)
            textY = posY + 8 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σμ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 6 - (textSize.Width / 2)
            textY = posY + 12 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σν()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 6 - (textSize.Width / 2)
            textY = posY + 16 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' Σκ is drawn again as the first line of the second column, and Σν is the last line of
            ' both columns, so the two columns share their first and fifth heading lines.
            drawText = ma.ml.Σκ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 18 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σξ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 18 - (textSize.Width / 2)
            textY = posY + 4 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σο()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 18 - (textSize.Width / 2)
            textY = posY + 8 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σπ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 18 - (textSize.Width / 2)
            textY = posY + 12 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σν()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 18 - (textSize.Width / 2)
            textY = posY + 16 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' The third column, centred at x 30, stacks three lines: rvo, Л and rvj. Its first and
            ' third lines are the same two strings that the data row chooses between for this
            ' column.
            drawText = ma.ml.rvo()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 30 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Л()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 30 - (textSize.Width / 2)
            textY = posY + 4 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.rvj()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 30 - (textSize.Width / 2)
            textY = posY + 8 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σρ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            ' 72 is the middle of the span from 36 to 108, and 144 the middle of 108 to 180. These
            ' group titles therefore sit over the two groups split by the divider at 108.
            textX = baseX + 72 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σς()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 144 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            '-------------------------------------------------------------------------------------
            '　見出し欄の描画
            '-------------------------------------------------------------------------------------
            posY += 2.5#
            ' headTop is frameTop + 15, one row below blockTop. The dividers inside each column
            ' group start here, so they do not cross the group titles.
            headTop = posY
            drawPen.Width = 0.1
            ' The sub-heading rule starts at baseX + 36, so the first three columns span the whole
            ' heading block.
            g.DrawLine(drawPen, baseX + 36, posY, baseX + 180, posY)

            ' Each group has four sub-columns. The left ones, centred at 46, 62, 78 and 98, are
            ' the midpoints of 36 to 56, 56 to 68, 68 to 88 and 88 to 108. The right ones, at 118,
            ' 134, 150 and 170, are the same cells moved 72 mm.
            posY += 2.5#
            ' Sub-heading lines are 4 mm apart, starting at headTop + 2.5, so with frameTop = 0
            ' the four lines are centred at 17.5, 21.5, 25.5 and 29.5.
            drawText = ma.ml.Σσ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 46 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Στ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 62 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Є()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 62 - (textSize.Width / 2)
            textY = posY + 4 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' The third line here is Συ, while the matching right column at 134 uses Σύ. The other
            ' three lines of these two columns are the same strings.
            drawText = ma.ml.Συ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 62 - (textSize.Width / 2)
            textY = posY + 8 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σφ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 62 - (textSize.Width / 2)
            textY = posY + 12 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' The left column at 78 and the right column at 170 both begin with Σχ, and the left
            ' column at 98 and the right column at 150 both begin with Σϋ. The right group's
            ' labels are therefore not simply the left ones moved 72 mm.
            drawText = ma.ml.Σχ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 78 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σψ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 78 - (textSize.Width / 2)
            textY = posY + 4 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σω()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 78 - (textSize.Width / 2)
            textY = posY + 8 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σϊ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 78 - (textSize.Width / 2)
            textY = posY + 12 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σϋ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 98 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σψ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 98 - (textSize.Width / 2)
            textY = posY + 4 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σω()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 98 - (textSize.Width / 2)
            textY = posY + 8 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σό()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 98 - (textSize.Width / 2)
            textY = posY + 12 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σσ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 118 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Στ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 134 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Є()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 134 - (textSize.Width / 2)
            textY = posY + 4 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σύ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 134 - (textSize.Width / 2)
            textY = posY + 8 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σφ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 134 - (textSize.Width / 2)
            textY = posY + 12 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σϋ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 150 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σώ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 150 - (textSize.Width / 2)
            textY = posY + 4 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σω()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 150 - (textSize.Width / 2)
            textY = posY + 8 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' The fourth lines of the columns at 78, 98, 150 and 170 are four different strings,
            ' while their third lines are all Σω.
            drawText = ma.ml.ΣЁ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 150 - (textSize.Width / 2)
            textY = posY + 12 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σχ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 170 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σώ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 170 - (textSize.Width / 2)
            textY = posY + 4 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σω()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 170 - (textSize.Width / 2)
            textY = posY + 8 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣЂ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 170 - (textSize.Width / 2)
            textY = posY + 12 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' This closes the heading block 24.5 mm below blockTop (2.5 + 2.5 + 2.5 + 17). That
            ' leaves room for the stacked heading lines at offsets +0 to +12 under headTop.
            posY += 17
            drawPen.Width = 0.1
            ' This rule at frameTop + 34.5 spans the full width and closes every heading column at
            ' once, including the three tall columns on the left.
            g.DrawLine(drawPen, baseX, posY, baseX + 180, posY)

            '-------------------------------------------------------------------------------------
            '　データ欄の描画
            '-------------------------------------------------------------------------------------
            posY += 2.5#
            ' Data values are centred on the same x positions as their heading columns (6, 18, 30
            ' and so on), so heading and value positions must change together.
            drawText = CType(Print人通口List(Print人通口Row, 32), String)
            ' The data row is centred at frameTop + 37. Fields 32 and 33 fill the first two
            ' columns as stored, and field 33 appears again in the second section when the
            ' comparison below matches.
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 6 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = CType(Print人通口List(Print人通口Row, 33), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 18 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)
            ' The choice between rvo and rvj reuses the two labels stacked in this column's
            ' heading. The same comparison of Print人通口List(Print人通口Row, 34) with ma.ml.mxc() also picks the caption
            ' and the fields of the two rows below, so all these tests must stay in step.
            If Print人通口List(Print人通口Row, 34) = ma.ml.mxc() Then
                drawText = ma.ml.rvo()
            Else
                drawText = ma.ml.rvj()
            End If
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 30 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' The left group's columns (46, 62, 78, 98) take the odd indices 35 to 43. The right
            ' group takes the even partners 36 to 44 at x + 72: 118, 134, 150, 170. Only the
            ' second part of a joined value is trimmed.
            drawText = CType(Print人通口List(Print人通口Row, 35) & ma.ml.ΣЃ() & Trim(Print人通口List(Print人通口Row, 37)), String)
            ' For example, if field 35 holds A and field 37 holds " B ", the cell shows A, then
            ' the ΣЃ string, then B, centred at x 46. Spaces inside field 35 are kept.
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 46 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' Fields 39, 41 and 43 fill the remaining left columns as stored, and fields 40, 42
            ' and 44 fill the right columns at 134, 150 and 170. None of them is trimmed.
            drawText = CType(Print人通口List(Print人通口Row, 39), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 62 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = CType(Print人通口List(Print人通口Row, 41), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 78 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = CType(Print人通口List(Print人通口Row, 43), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 98 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' The right joined cell mirrors the left one, using fields 36 and 38 and the same ΣЃ
            ' separator.
            drawText = CType(Print人通口List(Print人通口Row, 36) & ma.ml.ΣЃ() & Trim(Print人通口List(Print人通口Row, 38)), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 118 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = CType(Print人通口List(Print人通口Row, 40), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 134 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = CType(Print人通口List(Print人通口Row, 42), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 150 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = CType(Print人通口List(Print人通口Row, 44), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 170 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            posY += 2.5#
            ' This closes the data row at frameTop + 39.5 with the pen still at 0.1 mm. The
            ' section's dividers are drawn only now, once its bottom is known.
            g.DrawLine(drawPen, baseX, posY, baseX + 180, posY)
            ' The dividers at 12, 24 and 36 start at blockTop because the sub-heading rule only
            ' begins at baseX + 36. The divider at 108 also starts there and splits the two column
            ' groups; the rest start at headTop.
            g.DrawLine(drawPen, baseX + 12, blockTop, baseX + 12, posY)
            g.DrawLine(drawPen, baseX + 24, blockTop, baseX + 24, posY)
            g.DrawLine(drawPen, baseX + 36, blockTop, baseX + 36, posY)
            g.DrawLine(drawPen, baseX + 56, headTop, baseX + 56, posY)
            g.DrawLine(drawPen, baseX + 68, headTop, baseX + 68, posY)
            g.DrawLine(drawPen, baseX + 88, headTop, baseX + 88, posY)
            g.DrawLine(drawPen, baseX + 108, blockTop, baseX + 108, posY)
            g.DrawLine(drawPen, baseX + 128, headTop, baseX + 128, posY)
            g.DrawLine(drawPen, baseX + 140, headTop, baseX + 140, posY)
            g.DrawLine(drawPen, baseX + 160, headTop, baseX + 160, posY)

            '-------------------------------------------------------------------------------------
            '　２段目の枠
            '-------------------------------------------------------------------------------------
            posY += 0.5
            ' The extra 0.5 mm step draws a second rule at frameTop + 40, just under the first, so
            ' the first section ends in a double line. The second section has no side lines of its
            ' own and relies on the outer sides drawn at the end of the frame.
            g.DrawLine(drawPen, baseX, posY, baseX + 180, posY)

            posY += 2.5#
            ' The caption row is centred at frameTop + 42.5. It has a fixed label at baseX + 3 and
            ' a second label at baseX + 63 that depends on field 34. No vertical line crosses this
            ' row, because the dividers at 60 and 120 start at the rule below it.
            drawText = ma.ml.ΣЄ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 3
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' This caption is picked by the same comparison as the data row above: ΣЅ when
            ' Print人通口List(Print人通口Row, 34) equals ma.ml.mxc(), otherwise ΣІ.
            If Print人通口List(Print人通口Row, 34) = ma.ml.mxc() Then
                drawText = ma.ml.ΣЅ()
            Else
                drawText = ma.ml.ΣІ()
            End If
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 63
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            posY += 2.5#
            ' blockTop now moves to frameTop + 45. The first section no longer needs its value,
            ' because its dividers have already been drawn.
            blockTop = posY
            g.DrawLine(drawPen, baseX, posY, baseX + 180, posY)

            posY += 2.5#
            drawText = ma.ml.ΣЇ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 3
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' The ΣЈ string is appended to field 1 before measuring, so the suffix is included in
            ' the alignment. A result 10 mm wide starts at baseX + 47.
            drawText = CType(Print人通口List(Print人通口Row, 1) & ma.ml.ΣЈ(), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            ' The value is right-aligned so it ends at baseX + 57, 3 mm left of the divider at 60.
            ' The same pattern ends at 117 and 177. Labels start 3 mm inside each 60 mm cell, at
            ' 3, 63 and 123.
            textX = baseX + 57 - (textSize.Width)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' When the values match, this row fills two cells: ΣЉ with index 46, and the cell from
            ' 120 to 180 stays empty. Otherwise it fills three cells with indices 45 and 5.
            If Print人通口List(Print人通口Row, 34) = ma.ml.mxc() Then
                drawText = ma.ml.ΣЉ()
                textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
                textX = baseX + 63
                textY = posY - (textSize.Height / 2)
                g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

                ' Field 46 is used only on this matching branch and field 45 only on the other, so
                ' the source of the middle cell's value switches with field 34.
                drawText = CType(Print人通口List(Print人通口Row, 46) & ma.ml.ΣЈ(), String)
                textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
                textX = baseX + 117 - (textSize.Width)
                textY = posY - (textSize.Height / 2)
                g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)
            Else
                drawText = ma.ml.ΣЊ()
                textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
                textX = baseX + 63
                textY = posY - (textSize.Height / 2)
                g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

                drawText = CType(Print人通口List(Print人通口Row, 45) & ma.ml.ΣЈ(), String)
                textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
                textX = baseX + 117 - (textSize.Width)
                textY = posY - (textSize.Height / 2)
                g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

                drawText = ma.ml.ΣЋ()
                textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
                textX = baseX + 123
                textY = posY - (textSize.Height / 2)
                g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

                ' Field 5, with the ΣЈ suffix, ends at baseX + 177. It appears only on this
                ' branch.
                drawText = CType(Print人通口List(Print人通口Row, 5) & ma.ml.ΣЈ(), String)
                textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
                textX = baseX + 177 - (textSize.Width)
                textY = posY - (textSize.Height / 2)
                g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)
            End If

            ' The rule at frameTop + 50 separates the two value rows. The next posY step moves
            ' straight to the following row centre without drawing anything.
            posY += 2.5#
            g.DrawLine(drawPen, baseX, posY, baseX + 180, posY)
            posY += 2.5#

            drawText = ma.ml.ΣЌ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 3
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' Field 2 goes into the left cell whatever field 34 holds, just as field 1 does on the
            ' row above.
            drawText = CType(Print人通口List(Print人通口Row, 2) & ma.ml.ΣЈ(), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 57 - (textSize.Width)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' This uses the same split as the row above: ΣЎ with index 33 when the values match,
            ' otherwise indices 4 and 6 in three cells.
            If Print人通口List(Print人通口Row, 34) = ma.ml.mxc() Then
                drawText = ma.ml.ΣЎ()
                textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
                textX = baseX + 63
                textY = posY - (textSize.Height / 2)
                g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

                ' Field 33 is also drawn in the first section's data row at x 18, so when the
                ' values match it is printed twice in one frame.
                drawText = CType(Print人通口List(Print人通口Row, 33) & ma.ml.ΣЈ(), String)
                textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
                textX = baseX + 117 - (textSize.Width)
                textY = posY - (textSize.Height / 2)
                g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)
            Else
                drawText = ma.ml.ΣЏ()
                textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
                textX = baseX + 63
                textY = posY - (textSize.Height / 2)
                g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

                ' Fields 4 and 6 are used only on this non-matching branch.
                drawText = CType(Print人通口List(Print人通口Row, 4) & ma.ml.ΣЈ(), String)
                textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
                textX = baseX + 117 - (textSize.Width)
                textY = posY - (textSize.Height / 2)
                g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

                drawText = ma.ml.ΣА()
                textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
                textX = baseX + 123
                textY = posY - (textSize.Height / 2)
                g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

                drawText = CType(Print人通口List(Print人通口Row, 6) & ma.ml.ΣЈ(), String)
                textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
                textX = baseX + 177 - (textSize.Width)
                textY = posY - (textSize.Height / 2)
                g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)
            End If

            posY += 2.5#
            ' This rule at frameTop + 55 is the bottom of the second section and also the top of
            ' the third, which is why blockTop is set to it below without drawing another rule.
            g.DrawLine(drawPen, baseX, posY, baseX + 180, posY)
            ' These two dividers split the 180 mm width into three 60 mm cells, starting from the
            ' rule saved in blockTop.
            g.DrawLine(drawPen, baseX + 60, blockTop, baseX + 60, posY)
            g.DrawLine(drawPen, baseX + 120, blockTop, baseX + 120, posY)

            '-------------------------------------------------------------------------------------
            '　３段目のタイトル欄
            '-------------------------------------------------------------------------------------
            blockTop = posY
            posY += 2.5#
            ' 8 centres on the first 16 mm column, whose divider starts at blockTop.
            drawText = ma.ml.ΣБ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 8 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' ΣВ is centred on x 63, inside the span from 16 to 120 that no divider crosses in the
            ' title row.
            drawText = ma.ml.ΣВ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 63 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣГ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            ' 132 centres on the cell from 120 to 144, and 162 on the cell from 144 to 180.
            textX = baseX + 132 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣД()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 162 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            '-------------------------------------------------------------------------------------
            '　３段目の見出し欄
            '-------------------------------------------------------------------------------------
            posY += 2.5#
            ' headTop is frameTop + 60. Below it, the twelve columns to the right of baseX + 16
            ' are split by dividers placed 12 or 16 mm apart.
            headTop = posY
            ' This rule starts at baseX + 16, so only the first column spans the full height of
            ' the third heading block.
            g.DrawLine(drawPen, baseX + 16, posY, baseX + 180, posY)

            posY += 2.5#
            ' Column centres in this block are the midpoints of the cells between dividers: 24,
            ' 40, 56 and 72 for the 16 mm cells from 16 to 80, 86 for 80 to 92, 100 for 92 to 108,
            ' then 114, 126, 138, 150, 162 and 174 for the 12 mm cells from 108 to 180.
            drawText = ma.ml.ΣЕ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 24 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣЖ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 24 - (textSize.Width / 2)
            textY = posY + 4 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣЗ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 24 - (textSize.Width / 2)
            textY = posY + 8 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣИ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 24 - (textSize.Width / 2)
            textY = posY + 12 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' The column at 24 is the only one with six stacked lines. Each of the other columns
            ' has at most five.
            drawText = ma.ml.ΣЙ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 24 - (textSize.Width / 2)
            textY = posY + 16 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σν()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 24 - (textSize.Width / 2)
            textY = posY + 20 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σσ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 40 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Στ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 56 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Є()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 56 - (textSize.Width / 2)
            textY = posY + 4 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' The column at 56 reuses Στ and Є, the first two lines of the sub-headings at 62 and
            ' 134 in the first section, and ends with Σφ as they do.
            drawText = ma.ml.ΣК()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 56 - (textSize.Width / 2)
            textY = posY + 8 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣЛ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 56 - (textSize.Width / 2)
            textY = posY + 12 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σφ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 56 - (textSize.Width / 2)
            textY = posY + 16 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣМ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 72 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣН()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 72 - (textSize.Width / 2)
            textY = posY + 4 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.orr()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 72 - (textSize.Width / 2)
            textY = posY + 8 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ors()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 72 - (textSize.Width / 2)
            textY = posY + 12 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σφ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 72 - (textSize.Width / 2)
            textY = posY + 16 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Στ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 86 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣО()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 86 - (textSize.Width / 2)
            textY = posY + 4 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣП()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 86 - (textSize.Width / 2)
            textY = posY + 8 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣР()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 100 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.orw()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 100 - (textSize.Width / 2)
            textY = posY + 4 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.orx()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 100 - (textSize.Width / 2)
            textY = posY + 8 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σν()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 100 - (textSize.Width / 2)
            textY = posY + 12 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣР()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 114 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣО()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 114 - (textSize.Width / 2)
            textY = posY + 4 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣС()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 114 - (textSize.Width / 2)
            textY = posY + 8 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣТ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 126 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' The column at 126 has lines only at +0 and +8, so the +4 position stays empty.
            drawText = ma.ml.ΣУ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 126 - (textSize.Width / 2)
            textY = posY + 8 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣР()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 138 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Οκ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 138 - (textSize.Width / 2)
            textY = posY + 4 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σν()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 138 - (textSize.Width / 2)
            textY = posY + 8 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣФ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 138 - (textSize.Width / 2)
            textY = posY + 12 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣТ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 150 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣЧ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 162 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.Σν()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 162 - (textSize.Width / 2)
            textY = posY + 4 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣЧ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 174 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣО()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 174 - (textSize.Width / 2)
            textY = posY + 4 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = ma.ml.ΣЦ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 174 - (textSize.Width / 2)
            textY = posY + 8 - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' This closes the third heading block 30 mm below blockTop (2.5 + 2.5 + 2.5 + 22.5).
            ' The sixth stacked line, at offset +20, sits 2.5 mm above the rule.
            posY += 22.5
            ' This closing rule at frameTop + 85 spans the full width, including the first column.
            ' That column is one tall cell from frameTop + 55, because the rule at 60 starts at
            ' baseX + 16.
            g.DrawLine(drawPen, baseX, posY, baseX + 180, posY)

            '-------------------------------------------------------------------------------------
            '　３段目のデータ欄（１行目）
            '-------------------------------------------------------------------------------------
            posY += 2.5#
            ' Row one of the third section is centred at frameTop + 87.5. ttv labels it in the
            ' first column, and the row below is labelled ΣШ.
            drawText = ma.ml.ttv()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 8 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' Row one takes the odd indices 7 to 21, and row two takes the even partners 8 to 22
            ' under the same columns.
            drawText = CType(Print人通口List(Print人通口Row, 7), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            ' Field 7 is centred in the column at 24, under its six-line heading.
            textX = baseX + 24 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' Fields 9 and 11 are joined with ΣЃ like fields 35 and 37 above, and only the second
            ' is trimmed. Row two repeats this with fields 10 and 12.
            drawText = CType(Print人通口List(Print人通口Row, 9) & ma.ml.ΣЃ() & Trim(Print人通口List(Print人通口Row, 11)), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 40 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = CType(Print人通口List(Print人通口Row, 13), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 56 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = CType(Print人通口List(Print人通口Row, 15), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 72 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = CType(Print人通口List(Print人通口Row, 17), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 86 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = CType(Print人通口List(Print人通口Row, 19), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 100 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = CType(Print人通口List(Print人通口Row, 21), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 114 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' This rule stops at baseX + 120 because the cells from 120 to 180 span both data
            ' rows. The five values drawn next are centred on this boundary rather than on one
            ' row, and the second row draws nothing in that range.
            posY += 2.5#
            ' The pen is still 0.1 mm here. It is only raised to 0.3 for the closing rule and
            ' outer sides below.
            g.DrawLine(drawPen, baseX, posY, baseX + 120, posY)

            ' With frameTop = 0, these five values are centred vertically at 90, between row one
            ' at 87.5 and row two at 92.5, in the cells from 120 to 180.
            drawText = CType(Print人通口List(Print人通口Row, 23), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 126 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = CType(Print人通口List(Print人通口Row, 25), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 138 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            ' In column order the merged cells use 23, 25, 47, 27 and 29, so index 47 sits between
            ' 25 and 27.
            drawText = CType(Print人通口List(Print人通口Row, 47), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 150 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = CType(Print人通口List(Print人通口Row, 27), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 162 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = CType(Print人通口List(Print人通口Row, 29), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 174 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            '-------------------------------------------------------------------------------------
            '　３段目のデータ欄（２行目）
            '-------------------------------------------------------------------------------------
            posY += 2.5#
            ' Row two starts 2.5 mm after the partial rule, at frameTop + 92.5, and the frame's
            ' bottom rule follows at frameTop + 95.
            drawText = ma.ml.ΣШ()
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 8 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = CType(Print人通口List(Print人通口Row, 8), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 24 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = CType(Print人通口List(Print人通口Row, 10) & ma.ml.ΣЃ() & Trim(Print人通口List(Print人通口Row, 12)), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 40 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = CType(Print人通口List(Print人通口Row, 14), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 56 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = CType(Print人通口List(Print人通口Row, 16), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 72 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = CType(Print人通口List(Print人通口Row, 18), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 86 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = CType(Print人通口List(Print人通口Row, 20), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 100 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            drawText = CType(Print人通口List(Print人通口Row, 22), String)
            textSize = g.MeasureString(drawText, drawFont, 1000, strFormat)
            textX = baseX + 114 - (textSize.Width / 2)
            textY = posY - (textSize.Height / 2)
            g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

            posY += 2.5#
            ' The 0.3 mm width is set again for the bottom rule at frameTop + 95, so it matches
            ' the top rule.
            drawPen.Width = 0.3
            g.DrawLine(drawPen, baseX, posY, baseX + 180, posY)
            ' The outer sides run from frameTop, the top rule of this frame, to the bottom rule,
            ' both 0.3 mm wide. The pen is set back to 0.1 before the inner dividers because the
            ' same pen is shared.
            g.DrawLine(drawPen, baseX, frameTop, baseX, posY)
            g.DrawLine(drawPen, baseX + 180, frameTop, baseX + 180, posY)

            drawPen.Width = 0.1
            ' The dividers at 16, 120 and 144 start at blockTop and cross the group title row. The
            ' others start at headTop, below the sub-heading rule drawn from baseX + 16.
            g.DrawLine(drawPen, baseX + 16, blockTop, baseX + 16, posY)
            ' The sub-column dividers reach up to headTop at frameTop + 60, where they meet the
            ' partial sub-heading rule.
            g.DrawLine(drawPen, baseX + 32, headTop, baseX + 32, posY)
            g.DrawLine(drawPen, baseX + 48, headTop, baseX + 48, posY)
            g.DrawLine(drawPen, baseX + 64, headTop, baseX + 64, posY)
            g.DrawLine(drawPen, baseX + 80, headTop, baseX + 80, posY)
            g.DrawLine(drawPen, baseX + 92, headTop, baseX + 92, posY)
            g.DrawLine(drawPen, baseX + 108, headTop, baseX + 108, posY)

            g.DrawLine(drawPen, baseX + 120, blockTop, baseX + 120, posY)
            g.DrawLine(drawPen, baseX + 132, headTop, baseX + 132, posY)
            g.DrawLine(drawPen, baseX + 144, blockTop, baseX + 144, posY)
            g.DrawLine(drawPen, baseX + 156, headTop, baseX + 156, posY)
            ' Every divider ends at frameTop + 95. Those right of baseX + 120 run through frameTop
            ' + 90 with no horizontal rule there, so each of those cells is one tall box.
            g.DrawLine(drawPen, baseX + 168, headTop, baseX + 168, posY)

            ' At most two frames go on one page. Once a second entry has been drawn, the loop ends
            ' whatever the next entry holds.
            If frameAdded = True Then     '枠に格子を追加した場合(枠数を超えている)
                Exit Do
            End If

            ' A non-empty field 0 in the next entry means that entry is present, and an empty
            ' string ends the page after one frame. After this step Print人通口Row points at the entry drawn
            ' second, and the 5 mm step separates the two frames.
            If frameAdded = False And Print人通口List(Print人通口Row + 1, 0) <> "" Then
                ' For example, starting with Print人通口Row = 4, entry 4 is drawn and field 0 of
                ' entry 5 is not empty, so Print人通口Row becomes 5. The second frame's top rule is
                ' then drawn 5 mm below the first frame's bottom, at first frameTop + 100.
                Print人通口Row += 1
                posY += 5
                frameAdded = True
            Else
                ' Leaving here means only one frame was drawn and frameAdded is still False. The
                ' code after the notes uses that to end the run.
                Exit Do
            End If

        Loop
        ' This leaves a 5 mm gap after the last frame. The thirteen note lines follow 4 mm apart,
        ' so the last one is centred 48 mm below the first (12 × 4).
        posY += 5

        '-------------------------------------------------------------------------------------
        '　見出し１
        '-------------------------------------------------------------------------------------
        drawText = ma.ml.ΣЩ()
        ' The 5000 mm layout width keeps long notes from wrapping. Only the height is used, to
        ' centre each line on posY.
        textSize = g.MeasureString(drawText, drawFont, 5000, strFormat)
        ' Every note line starts at baseX + 3 and is centred vertically on posY. The first one is
        ' centred at baseY + 108 after one frame, or at baseY + 208 after two.
        textX = baseX + 3
        textY = posY - (textSize.Height / 2)
        g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

        '-------------------------------------------------------------------------------------
        '　見出し２
        '-------------------------------------------------------------------------------------
        posY += 4
        ' Each following note moves posY down 4 mm, less than the 5 mm rows in the frames, so the
        ' 9 pt note lines sit closer together.
        drawText = ma.ml.ΣЪ()
        textSize = g.MeasureString(drawText, drawFont, 5000, strFormat)
        textX = baseX + 3
        textY = posY - (textSize.Height / 2)
        g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

        '-------------------------------------------------------------------------------------
        '　見出し３
        '-------------------------------------------------------------------------------------
        posY += 4
        drawText = ma.ml.ΣЫ()
        textSize = g.MeasureString(drawText, drawFont, 5000, strFormat)
        textX = baseX + 3
        textY = posY - (textSize.Height / 2)
        g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

        '-------------------------------------------------------------------------------------
        '　見出し４
        '-------------------------------------------------------------------------------------
        posY += 4
        drawText = ma.ml.ΣЬ()
        textSize = g.MeasureString(drawText, drawFont, 5000, strFormat)
        textX = baseX + 3
        textY = posY - (textSize.Height / 2)
        g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

        '-------------------------------------------------------------------------------------
        '　見出し５
        '-------------------------------------------------------------------------------------
        posY += 4
        drawText = ma.ml.ΣЭ()
        textSize = g.MeasureString(drawText, drawFont, 5000, strFormat)
        textX = baseX + 3
        textY = posY - (textSize.Height / 2)
        g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

        '-------------------------------------------------------------------------------------
        '　見出し６
        '-------------------------------------------------------------------------------------
        posY += 4
        drawText = ma.ml.ΣЮ()
        textSize = g.MeasureString(drawText, drawFont, 5000, strFormat)
        textX = baseX + 3
        textY = posY - (textSize.Height / 2)
        g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

        '-------------------------------------------------------------------------------------
        '　見出し７
        '-------------------------------------------------------------------------------------
        posY += 4
        drawText = ma.ml.ΣЯ()
        textSize = g.MeasureString(drawText, drawFont, 5000, strFormat)
        textX = baseX + 3
        textY = posY - (textSize.Height / 2)
        g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

        '-------------------------------------------------------------------------------------
        '　見出し８
        '-------------------------------------------------------------------------------------
        posY += 4
        ' All the notes are fixed strings, and none depends on Print人通口List, so every page repeats
        ' the same thirteen lines under its frames.
        drawText = ma.ml.Σа()
        textSize = g.MeasureString(drawText, drawFont, 5000, strFormat)
        textX = baseX + 3
        textY = posY - (textSize.Height / 2)
        g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

        '-------------------------------------------------------------------------------------
        '　見出し９
        '-------------------------------------------------------------------------------------
        posY += 4
        drawText = ma.ml.Σб()
        textSize = g.MeasureString(drawText, drawFont, 5000, strFormat)
        textX = baseX + 3
        textY = posY - (textSize.Height / 2)
        g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

        '-------------------------------------------------------------------------------------
        '　見出し１０
        '-------------------------------------------------------------------------------------
        posY += 4
        drawText = ma.ml.Σв()
        textSize = g.MeasureString(drawText, drawFont, 5000, strFormat)
        textX = baseX + 3
        textY = posY - (textSize.Height / 2)
        g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

        '-------------------------------------------------------------------------------------
        '　見出し１１
        '-------------------------------------------------------------------------------------
        posY += 4
        drawText = ma.ml.Σг()
        textSize = g.MeasureString(drawText, drawFont, 5000, strFormat)
        textX = baseX + 3
        textY = posY - (textSize.Height / 2)
        g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

        '-------------------------------------------------------------------------------------
        '　見出し１２
        '-------------------------------------------------------------------------------------
        posY += 4
        drawText = ma.ml.Σд()
        textSize = g.MeasureString(drawText, drawFont, 5000, strFormat)
        textX = baseX + 3
        textY = posY - (textSize.Height / 2)
        g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)

        '-------------------------------------------------------------------------------------
        '　見出し１３
        '-------------------------------------------------------------------------------------
        posY += 4
        ' The thirteenth note is centred at baseY + 156 after one frame, or at baseY + 256 after
        ' two. With baseY = 10 the second case is 266, and below it only the optional page number
        ' is drawn.
        drawText = ma.ml.Σе()
        textSize = g.MeasureString(drawText, drawFont, 5000, strFormat)
        textX = baseX + 3
        textY = posY - (textSize.Height / 2)
        g.DrawString(drawText, drawFont, Brushes.Black, textX, textY)
        ' The font, pen and format created in this call are disposed here, before the paging
        ' checks, because every path below returns.
        drawFont.Dispose()
        drawPen.Dispose()
        strFormat.Dispose()

        '-------------------------------------------------------------------------------------
        '　ループチェック（改頁が発生した場合）
        '-------------------------------------------------------------------------------------
        If Print人通口Row = 9 Then          ' 枠数10枚以上の時
            ' Each stopping path sets BetaPrintSheetNo to 1, and only the continuing path at the
            ' end raises it. After a stop it holds 1; after a continuing page it holds its
            ' previous value plus one.
            BetaPrintSheetNo = 1
            ' g is disposed on every exit path, so the caller must not draw with it after this
            ' returns.
            g.Dispose()
            Exit Sub
        End If

        ' frameAdded is still False only when the entry after the first frame was empty, so
        ' nothing is left to print.
        If frameAdded = False Then       'すべての項目が印刷された時
            ' This path also covers a page that ended with one frame, so Print人通口Row is left on
            ' the last drawn entry rather than moved past it.
            BetaPrintSheetNo = 1
            g.Dispose()
            Exit Sub
        End If

        ' Two frames were drawn. If the entry after the second one is empty, the run is complete.
        If Print人通口List(Print人通口Row + 1, 0) = "" Then   '次の列が指定されていない時
            ' Print人通口Row is left on the second drawn entry here as well. Only the continuing path
            ' below moves it forward.
            BetaPrintSheetNo = 1
            g.Dispose()
            Exit Sub
        End If

        ' Otherwise step past the second drawn entry so the next call starts with the first
        ' undrawn one. For example, if frames 0 and 1 were drawn, Print人通口Row goes from 1 to 2. BetaPrintSheetNo is
        ' raised by one.
        Print人通口Row = Print人通口Row + 1
        ' For example, starting from BetaPrintSheetNo = 1, four continuing pages raise it to 5,
        ' and the page that ends the run sets it back to 1.
        BetaPrintSheetNo = BetaPrintSheetNo + 1
        ' The continuing path disposes g as well, so all four ways out of this method release it.
        g.Dispose()
    End Sub
End Class
