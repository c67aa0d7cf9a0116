' Draws a printed page onto a Graphics surface: a centered title, a table of the stored entries in
' five columns, and a boxed legend below it. DrawBunkiJyoukenTable moves a vertical cursor bqx
' down the page in steps of 3, while bqy remembers the top edge of the current box, so its side
' borders and column dividers can be drawn once the bottom is known. Every string comes from ML,
' and every position is an offset from ma.mh.PLeft and ma.mh.PTop. BunkiJyoukenData and
' BunkiJyoukenCount must be filled before drawing. The small method b closes the form and ends the
' application when a flag on ma.mh is set.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Written and read only inside DrawBunkiJyoukenTable. Each call overwrites it before reading
    ''' it, so a value left from an earlier call is never used.
    ''' </summary>
    Dim ColumnLineTopY As Single

    ''' <summary>
    ''' BunkiJyoukenData holds one row per entry in five columns: two heights, two flags and a rating code. Only
    ''' the first BunkiJyoukenCount rows are read.
    ''' </summary>
    Dim BunkiJyoukenData(,) As String
    Dim BunkiJyoukenCount As Integer

    ''' <summary>
    ''' Each text item is measured first and then placed. A centered item uses x = PLeft + center -
    ''' width / 2, a right-aligned item uses PLeft + edge - width, and y = bqx - height / 2 centers
    ''' the text vertically on the cursor. A rule is drawn at bqx, the text sits 3 below it and the
    ''' next rule 3 further, so each row is 6 units tall.
    ''' </summary>
    Private Sub DrawBunkiJyoukenTable(ByVal g As Graphics)
        Dim fnt As Font
        Dim i As Integer
        Dim fontSize As Single
        Dim brush As SolidBrush
        Dim linePen As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        brush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        '--------------------------------------------------------------------
        fontSize = 9
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)

        Dim x, y As Single
        Dim sf As StringFormat = New StringFormat()

        ' From here on, any runtime error jumps to ERR_MSG1. This includes an out-of-range index
        ' into BunkiJyoukenData. Whatever was already drawn stays on the page.
        On Error GoTo ERR_MSG1

        fontSize = 12
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        btv = ML.lhp
        Dim txtSize As SizeF = g.MeasureString(btv, fnt, 5000, sf)
        ' Centers the title over the 180-unit table width. For a text 40 wide, x = PLeft + (180 -
        ' 40) / 2 = PLeft + 70.
        x = ma.mh.PLeft + (180 - txtSize.Width) / 2
        y = ma.mh.PTop + 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        fontSize = 9
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)

        linePen.Width = 0.1
        ' bqx starts 10 below the top margin. bqy keeps this y so that the vertical borders of the
        ' first box can start here.
        bqx = ma.mh.PTop + 10
        bqy = bqx
        linePen.Width = 0.3
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        linePen.Width = 0.1
        bqx += 3
        btv = ML.kfx
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        ' The centers 12.5, 37.5, 65 and 95 are the midpoints of the columns bounded by the
        ' dividers at 0, 25, 50, 80 and 110. For example, 65 lies halfway between 50 and 80. The
        ' fifth column, from 110 to 180, is left-aligned at 115.
        x = ma.mh.PLeft + 12.5 - txtSize.Width / 2
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        btv = ML.kfw
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 37.5 - txtSize.Width / 2
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        btv = ML.lqa
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 65 - txtSize.Width / 2
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        btv = ML.lqb
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 95 - txtSize.Width / 2
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        btv = ML.lhp
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 115 'カウントは頭部分の左側から！！
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        ' The header runs four text lines deep, 3 apart. The fifth column gets text on every line,
        ' while the other columns use only some of them.
        bqx += 3
        btv = ML.lqc
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 115
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        bqx += 3
        ' The same string goes under the first two columns. It is measured once, and that width
        ' serves both placements. The pairs at lqd and lqf work the same way for columns three and
        ' four.
        btv = ML.Ρ
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 12.5 - txtSize.Width / 2
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        x = ma.mh.PLeft + 37.5 - txtSize.Width / 2
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        btv = ML.lqd
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 65 - txtSize.Width / 2
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        x = ma.mh.PLeft + 95 - txtSize.Width / 2
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        btv = ML.lqe
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 115
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        bqx += 3
        btv = ML.lqf
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 65 - txtSize.Width / 2
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        x = ma.mh.PLeft + 95 - txtSize.Width / 2
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        btv = ML.lqg
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 115
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        bqx += 3
        btv = ML.lqh
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 115
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        ' Rows are drawn from index BunkiJyoukenCount - 1 down to 0, so the entry stored last appears at the top
        ' of the table. When BunkiJyoukenCount is 0 no rows are drawn and the header meets the bottom rule
        ' directly. When BunkiJyoukenCount exceeds the rows in BunkiJyoukenData, the index error jumps to ERR_MSG1 with the
        ' page half drawn.
        For i = BunkiJyoukenCount - 1 To 0 Step -1
            ' The rule goes at the top of each row, so the first rule also separates the header
            ' from the data.
            bqx += 3
            g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
            bqx += 3
            ' Val takes the leading number of the string, and text that is not numeric yields 0.
            ' The result is formatted with ML.lqi and right-aligned 5 units left of the divider at
            ' 25. For a width of 12, x = PLeft + 8.
            btv = Format(Val(BunkiJyoukenData(i, 0)), ML.lqi)
            txtSize = g.MeasureString(btv, fnt, 5000, sf)
            x = ma.mh.PLeft + 20 - txtSize.Width
            y = bqx - txtSize.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = Format(Val(BunkiJyoukenData(i, 1)), ML.lqi)
            txtSize = g.MeasureString(btv, fnt, 5000, sf)
            x = ma.mh.PLeft + 45 - txtSize.Width
            y = bqx - txtSize.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
            ' Only a value exactly equal to 1 selects lqj. Anything else selects lqk, including 0,
            ' an empty string or 2.
            If Val(BunkiJyoukenData(i, 2)) = 1 Then
                btv = ML.lqj
            Else
                btv = ML.lqk
            End If
            txtSize = g.MeasureString(btv, fnt, 5000, sf)
            x = ma.mh.PLeft + 65 - txtSize.Width / 2
            y = bqx - txtSize.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
            If Val(BunkiJyoukenData(i, 3)) = 1 Then
                btv = ML.lqj
            Else
                btv = ML.lqk
            End If
            txtSize = g.MeasureString(btv, fnt, 5000, sf)
            x = ma.mh.PLeft + 95 - txtSize.Width / 2
            y = bqx - txtSize.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)

            ' Codes 1 and 31 share lgl, 2 and 32 share lgo, and 33 gives lgr. Every other code,
            ' such as 0 or 3, gives lql. The labels lgl, lgo and lgr also head the three rows of
            ' the legend box, which links each code to its explanation. The text is centered at
            ' 145, the midpoint of 110 and 180.
            If Val(BunkiJyoukenData(i, 4)) = 1 Or Val(BunkiJyoukenData(i, 4)) = 31 Then
                btv = ML.lgl
            ElseIf Val(BunkiJyoukenData(i, 4)) = 2 Or Val(BunkiJyoukenData(i, 4)) = 32 Then
                btv = ML.lgo
            ElseIf Val(BunkiJyoukenData(i, 4)) = 33 Then
                btv = ML.lgr
            Else
                btv = ML.lql
            End If
            txtSize = g.MeasureString(btv, fnt, 5000, sf)
            x = ma.mh.PLeft + 145 - txtSize.Width / 2
            y = bqx - txtSize.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        Next
        '-----------------------------------------
        bqx += 3
        linePen.Width = 0.3
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        ' The borders and dividers span from bqy to the final bqx, so they have to wait until the
        ' row count has set the bottom edge.
        g.DrawLine(linePen, ma.mh.PLeft, bqy, ma.mh.PLeft, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 180, bqy, ma.mh.PLeft + 180, bqx)
        linePen.Width = 0.1
        g.DrawLine(linePen, ma.mh.PLeft + 25, bqy, ma.mh.PLeft + 25, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 50, bqy, ma.mh.PLeft + 50, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 80, bqy, ma.mh.PLeft + 80, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 110, bqy, ma.mh.PLeft + 110, bqx)
        ' Leaves a 3-unit gap between the two boxes and moves bqy to the top edge of the legend
        ' box.
        bqx += 3
        bqy = bqx
        linePen.Width = 0.3
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        linePen.Width = 0.1
        fontSize = 9
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        bqx += 3
        btv = ML.lqm
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        ' The heading centers 47.5 and 137.5 are the midpoints of 0–95 and 95–180, matching the
        ' divider at 95 that is drawn at the end.
        x = ma.mh.PLeft + 47.5 - txtSize.Width / 2
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        btv = ML.lqn
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 137.5 - txtSize.Width / 2
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        bqx += 3
        ' The divider at 15 starts from ColumnLineTopY, below the heading row, so the heading spans both of
        ' its left columns.
        ColumnLineTopY = bqx
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        bqx += 3
        btv = ML.lgl
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        ' 7.5 centers the label in the narrow 0–15 column. The explanations start 5 units past the
        ' dividers, at 20 and at 100.
        x = ma.mh.PLeft + 7.5 - txtSize.Width / 2
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        btv = ML.lqo
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 20
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        btv = ML.lqp
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 100
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        bqx += 3
        btv = ML.lqq
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 100
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        bqx += 3
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

        bqx += 3
        btv = ML.lgo
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 7.5 - txtSize.Width / 2
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        btv = ML.lqr
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 20
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        btv = ML.lqp
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 100
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        bqx += 3
        btv = ML.lqs
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 100
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        bqx += 3
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

        bqx += 3
        btv = ML.lgr
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 7.5 - txtSize.Width / 2
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        btv = ML.lqt
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 20
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        btv = ML.lqu
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 100
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        ' The third legend row takes three text lines, so its block is taller than the two rows
        ' above it.
        bqx += 3
        btv = ML.lqv
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 20
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        btv = ML.lqw
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 100
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        bqx += 3
        btv = ML.lqx
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 20
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        btv = ML.lqy
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 100
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        bqx += 3
        btv = ML.lqz
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + 20
        y = bqx - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        ' This step leaves 3 units below the last text line, where the thick bottom rule of the
        ' legend box is drawn.
        bqx += 3

        linePen.Width = 0.3
        g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

        g.DrawLine(linePen, ma.mh.PLeft, bqy, ma.mh.PLeft, bqx)
        g.DrawLine(linePen, ma.mh.PLeft + 180, bqy, ma.mh.PLeft + 180, bqx)
        linePen.Width = 0.1
        g.DrawLine(linePen, ma.mh.PLeft + 15, ColumnLineTopY, ma.mh.PLeft + 15, bqx)
        ' This divider starts at bqy rather than at ColumnLineTopY, so it also splits the heading
        ' row into its two halves.
        g.DrawLine(linePen, ma.mh.PLeft + 95, bqy, ma.mh.PLeft + 95, bqx)


        Exit Sub
' The error text is centered at the fixed x of 105, not offset from PLeft, and sits 140 below the
' top margin. It is drawn in gray at 72 points bold over whatever was already on the page.
ERR_MSG1:
        '------------------------------------------
        fontSize = 72
        fnt = New Font(ML.Ό, fontSize, FontStyle.Bold)
        btv = ML.nxn
        txtSize = g.MeasureString(btv, fnt, 5000, sf)
        x = 105 - txtSize.Width / 2
        y = ma.mh.PTop + 140 - txtSize.Height / 2
        g.DrawString(btv, fnt, Brushes.Gray, x, y)

    End Sub

    Private Sub b()
        ' When the flag is False, nothing happens. Otherwise the form is closed, AP終了Chk is set,
        ' and Application.Exit is called, in that order.
        If ma.mh.stuvvxy = True Then
            Me.Close()
            ma.mh.AP終了Chk = True
            Application.Exit()
        End If

    End Sub


End Class
