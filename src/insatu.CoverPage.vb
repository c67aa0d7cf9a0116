' Draws a cover page onto a Graphics surface, working in millimetres. It first sets the page
' margins in the shared ma.mh object, so any later code that reads PLeft or PTop sees the cover's
' values. It then draws a shadowed title box with three centred text lines, an optional grade
' line, a centred heading with a double rule and an optional subtitle. After that it stacks label
' and value rows for each non-empty Komoku entry. The method reuses the class-level variables btv
' and bqx as scratch text and as a running vertical offset. Any runtime error jumps to a fallback
' that draws one large gray string instead.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    Private Sub 表紙描画(ByVal g As Graphics)
        Dim rect As Rectangle

        ' From here on, any runtime error, such as a font that cannot be created, jumps to L0.
        ' Whatever was already drawn stays on the surface, and the fallback text is drawn over it.
        On Error GoTo L0

        Dim pts() As Single
        Dim fnt As Font
        Dim fontSize As Single
        Dim linePen As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        fontSize = 20
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        Dim posX, posY As Single
        Dim fmt As New StringFormat
        Dim textSize As SizeF
        Dim verText As String

        ' ReDim pts(4) gives indices 0 to 4, but only 1 to 4 are used, as the x1, y1, x2, y2 of
        ' the rule line.
        ReDim pts(4)

        ' From here on, every position, rectangle, pen width and MeasureString result is in
        ' millimetres, while font sizes stay in points.
        g.PageUnit = GraphicsUnit.Millimeter

        ' Offsets 0 to 5 pull the left margin in from 20 toward 15 mm, and anything above 5
        ' clamps at 15. For example, PrintableOffsetX = 3 gives 17, and a negative value widens the margin.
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
        ' When the page-number-at-bottom-centre option is ticked, the left margin moves 4 mm
        ' further left. For example, an offset of 3 then gives PLeft = 13.
        If Check頁印刷中央下.Checked = True Then
            ma.mh.PLeft -= 4
        End If
        ' The black rectangle sits 1 mm right of and below the white box drawn next, so only a 1
        ' mm shadow shows on the right and bottom edges.
        rect.X = ma.mh.PLeft + 31 : rect.Y = ma.mh.PTop + 31 : rect.Width = 119 : rect.Height = 34
        g.FillRectangle(Brushes.Black, rect)
        rect.X = ma.mh.PLeft + 30 : rect.Y = ma.mh.PTop + 30 : rect.Width = 119 : rect.Height = 34
        g.FillRectangle(Brushes.White, rect)
        linePen.Width = 0.3
        g.DrawRectangle(linePen, rect)

        ' This inner frame is inset 1 mm on every side of the 119 × 34 box, giving a thin double
        ' border.
        rect.X = ma.mh.PLeft + 31 : rect.Y = ma.mh.PTop + 31 : rect.Width = 117 : rect.Height = 32
        linePen.Width = 0.1
        g.DrawRectangle(linePen, rect)

        btv = ma.ml.llz()
        fontSize = 15
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        textSize = g.MeasureString(btv, fnt, 5000, fmt)
        ' The text is centred within a 180 mm band starting at PLeft. For example, a 60 mm wide
        ' string starts at PLeft + 60. The box spans PLeft + 30 to PLeft + 149, so the text lands
        ' close to its centre.
        posX = (ma.mh.PLeft + (180 - textSize.Width) / 2)
        ' Half the measured height is subtracted so the line's vertical centre sits at PTop + 39.
        ' The next two lines use the same rule at 47 and 57.
        posY = (ma.mh.PTop + 39 - (textSize.Height / 2))
        g.DrawString(btv, fnt, Brushes.Black, posX, posY)

        fontSize = 20
        btv = ma.ml.ΜΊ()
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        textSize = g.MeasureString(btv, fnt, 5000, fmt)
        posX = (ma.mh.PLeft + (180 - textSize.Width) / 2)
        posY = (ma.mh.PTop + 47 - (textSize.Height / 2))
        g.DrawString(btv, fnt, Brushes.Black, posX, posY)

        verText = ""
        ' Mid(..., 5) keeps VERSION from its fifth character onward. A 7-character version
        ' therefore contributes its last 3 characters, and anything shorter than 5 characters
        ' contributes an empty string.
        verText = ma.ml.Λҹ() & Mid(ma.mh.VERSION, 5)

        btv = ma.ml.ΜΌ() & verText & ma.mh.VERSIONSUB
        fontSize = 10.5
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        textSize = g.MeasureString(btv, fnt, 5000, fmt)
        posX = (ma.mh.PLeft + (180 - textSize.Width) / 2)
        posY = (ma.mh.PTop + 57 - (textSize.Height / 2))
        g.DrawString(btv, fnt, Brushes.Black, posX, posY)

        ' The grade line is drawn when TaiSinTokyu is above 1 or TaiHuTokyu is 2, as the grade
        ' page (準耐力壁等計算描画2) is. Wind text is appended only for TaiHuTokyu values 1 or 2.
        If ma.mh.TaiSinTokyu > 1 Or ma.mh.TaiHuTokyu = 2 Then
            ' Each TaiSinTokyu value from 1 to 3 picks a different grade text, and the wind-grade
            ' text is then appended to it.
            If ma.mh.TaiSinTokyu = 1 Then
                btv = ma.ml.ΜΎ()
            ElseIf ma.mh.TaiSinTokyu = 2 Then
                btv = ma.ml.ΜΏ()
            ElseIf ma.mh.TaiSinTokyu = 3 Then
                btv = ma.ml.Μΐ()
            End If

            If ma.mh.TaiHuTokyu = 1 Then
                btv = btv & ma.ml.lrf()
            ElseIf ma.mh.TaiHuTokyu = 2 Then
                btv = btv & ma.ml.lrg()
            End If
            fontSize = 15
            fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
            textSize = g.MeasureString(btv, fnt, 5000, fmt)
            posX = (ma.mh.PLeft + (180 - textSize.Width) / 2)
            posY = (ma.mh.PTop + 72 - (textSize.Height / 2))
            g.DrawString(btv, fnt, Brushes.Black, posX, posY)
        End If

        ' This heading is placed by its top edge at PTop + 100 rather than centred vertically. It
        ' is underlined by a 1 mm solid bar at PTop + 108 and a thin line at PTop + 110, both
        ' running from PLeft + 40 to PLeft + 140.
        btv = ma.mh.Komoku(0)
        fontSize = 15
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        textSize = g.MeasureString(btv, fnt, 5000, fmt)
        posX = (ma.mh.PLeft + (180 - textSize.Width) / 2)
        posY = (ma.mh.PTop + 100)
        g.DrawString(btv, fnt, Brushes.Black, posX, posY)
        rect.X = ma.mh.PLeft + 40 : rect.Y = ma.mh.PTop + 108 : rect.Width = 100 : rect.Height = 1
        g.FillRectangle(Brushes.Black, rect)
        linePen.Width = 0.1
        pts(1) = ma.mh.PLeft + 40 : pts(2) = ma.mh.PTop + 110 : pts(3) = ma.mh.PLeft + 140 : pts(4) = ma.mh.PTop + 110
        g.DrawLine(linePen, pts(1), pts(2), pts(3), pts(4))

        If ma.mh.Komoku(9) <> "" Then
            btv = ma.mh.Komoku(9)
            fontSize = 12
            fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
            textSize = g.MeasureString(btv, fnt, 5000, fmt)
            posX = (ma.mh.PLeft + (180 - textSize.Width) / 2)
            posY = (ma.mh.PTop + 125)
            g.DrawString(btv, fnt, Brushes.Black, posX, posY)
            ' Here (180 - w + 10) / 2 equals the text's left edge plus 5 mm, and the width
            ' expression reduces to w. For example, w = 40 gives X = PLeft + 75 and Width = 40.
            ' Rectangle holds integers, so these values are rounded to whole millimetres.
            rect.X = ma.mh.PLeft + (180 - textSize.Width + 10) / 2 : rect.Y = ma.mh.PTop + 130
            rect.Width = CInt(Math.Abs((180 - textSize.Width + 10) / 2 - (180 + textSize.Width + 10) / 2))
            rect.Height = 0
            g.FillRectangle(Brushes.Black, rect)
        End If

        fontSize = 10.5
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)

        ' bqx already includes PTop, and each posY below adds PTop again. With PTop = 16, the
        ' first row lands at 16 + (16 + 194 + 6) = 232 mm.
        bqx = ma.mh.PTop + 194
        ' Each non-empty entry adds a 6 mm row, with its label at PLeft + 50 and its value at
        ' PLeft + 75. Empty entries leave no gap. The rows appear in the order 1, 2, 6, 3, 7, 4,
        ' 5, not in index order.
        If ma.mh.Komoku(1) <> "" Then
            bqx += 6
            btv = ma.ml.mdx()
            textSize = g.MeasureString(btv, fnt, 1000, fmt)
            posX = (ma.mh.PLeft + 50)
            posY = (ma.mh.PTop + bqx)
            g.DrawString(btv, fnt, Brushes.Black, posX, posY)
            btv = ma.mh.Komoku(1)
            textSize = g.MeasureString(btv, fnt, 1000, fmt)
            posX = (ma.mh.PLeft + 75)
            posY = (ma.mh.PTop + bqx)
            g.DrawString(btv, fnt, Brushes.Black, posX, posY)
        End If
        If ma.mh.Komoku(2) <> "" Then
            bqx += 6
            btv = ma.ml.nrg()
            textSize = g.MeasureString(btv, fnt, 1000, fmt)
            posX = (ma.mh.PLeft + 50)
            posY = (ma.mh.PTop + bqx)
            g.DrawString(btv, fnt, Brushes.Black, posX, posY)
            btv = ma.mh.Komoku(2)
            textSize = g.MeasureString(btv, fnt, 1000, fmt)
            posX = (ma.mh.PLeft + 75)
            posY = (ma.mh.PTop + bqx)
            g.DrawString(btv, fnt, Brushes.Black, posX, posY)
            ' Komoku(10) is printed only under a non-empty Komoku(2). It uses a 4 mm step, is
            ' aligned with the value column, and has no label.
            If ma.mh.Komoku(10) <> "" Then
                bqx += 4
                btv = ma.mh.Komoku(10)
                textSize = g.MeasureString(btv, fnt, 1000, fmt)
                posX = (ma.mh.PLeft + 75)
                posY = (ma.mh.PTop + bqx)
                g.DrawString(btv, fnt, Brushes.Black, posX, posY)
            End If
        End If

        If ma.mh.Komoku(6) <> "" Then
            bqx += 6
            btv = ma.ml.mea()
            textSize = g.MeasureString(btv, fnt, 1000, fmt)
            posX = (ma.mh.PLeft + 50)
            posY = (ma.mh.PTop + bqx)
            g.DrawString(btv, fnt, Brushes.Black, posX, posY)
            btv = ma.mh.Komoku(6)
            textSize = g.MeasureString(btv, fnt, 1000, fmt)
            posX = (ma.mh.PLeft + 75)
            posY = (ma.mh.PTop + bqx)
            g.DrawString(btv, fnt, Brushes.Black, posX, posY)
        End If

        If ma.mh.Komoku(3) <> "" Then
            bqx += 6
            btv = ma.ml.nrh()
            textSize = g.MeasureString(btv, fnt, 1000, fmt)
            posX = (ma.mh.PLeft + 50)
            posY = (ma.mh.PTop + bqx)
            g.DrawString(btv, fnt, Brushes.Black, posX, posY)
            btv = ma.mh.Komoku(3)
            textSize = g.MeasureString(btv, fnt, 1000, fmt)
            posX = (ma.mh.PLeft + 75)
            posY = (ma.mh.PTop + bqx)
            g.DrawString(btv, fnt, Brushes.Black, posX, posY)
            ' Komoku(11) follows the same rule under Komoku(3): a 4 mm continuation line in the
            ' value column, printed only when Komoku(3) is non-empty.
            If ma.mh.Komoku(11) <> "" Then
                bqx += 4
                btv = ma.mh.Komoku(11)
                textSize = g.MeasureString(btv, fnt, 1000, fmt)
                posX = (ma.mh.PLeft + 75)
                posY = (ma.mh.PTop + bqx)
                g.DrawString(btv, fnt, Brushes.Black, posX, posY)
            End If
        End If

        If ma.mh.Komoku(7) <> "" Then
            bqx += 6
            btv = ma.ml.med()
            textSize = g.MeasureString(btv, fnt, 1000, fmt)
            posX = (ma.mh.PLeft + 50)
            posY = (ma.mh.PTop + bqx)
            g.DrawString(btv, fnt, Brushes.Black, posX, posY)
            btv = ma.mh.Komoku(7)
            textSize = g.MeasureString(btv, fnt, 1000, fmt)
            posX = (ma.mh.PLeft + 75)
            posY = (ma.mh.PTop + bqx)
            g.DrawString(btv, fnt, Brushes.Black, posX, posY)
        End If

        If ma.mh.Komoku(4) <> "" Then
            bqx += 6
            btv = ma.ml.mee()
            textSize = g.MeasureString(btv, fnt, 1000, fmt)
            posX = (ma.mh.PLeft + 50)
            posY = (ma.mh.PTop + bqx)
            g.DrawString(btv, fnt, Brushes.Black, posX, posY)
            btv = ma.mh.Komoku(4)
            textSize = g.MeasureString(btv, fnt, 1000, fmt)
            posX = (ma.mh.PLeft + 75)
            posY = (ma.mh.PTop + bqx)
            g.DrawString(btv, fnt, Brushes.Black, posX, posY)
        End If

        If ma.mh.Komoku(5) <> "" Then
            bqx += 6
            btv = ma.ml.mef()
            textSize = g.MeasureString(btv, fnt, 1000, fmt)
            posX = (ma.mh.PLeft + 50)
            posY = (ma.mh.PTop + bqx)
            g.DrawString(btv, fnt, Brushes.Black, posX, posY)
            btv = ma.mh.Komoku(5)
            textSize = g.MeasureString(btv, fnt, 1000, fmt)
            posX = (ma.mh.PLeft + 75)
            posY = (ma.mh.PTop + bqx)
            g.DrawString(btv, fnt, Brushes.Black, posX, posY)
        End If

        ' Exit Sub stops the normal path from falling through into the error fallback below.
        Exit Sub

L0:
        ' The fallback ignores PLeft and centres its text horizontally on 105 mm, vertically
        ' around PTop + 140, in a 72 pt bold font. An error raised inside this handler is not
        ' caught here and passes to the caller.
        fontSize = 72
        fnt = New Font(ma.ml.Ό(), fontSize, FontStyle.Bold)
        btv = ma.ml.nxn()
        textSize = g.MeasureString(btv, fnt, 5000, fmt)
        posX = 105 - textSize.Width / 2
        posY = (ma.mh.PTop + 140 - (textSize.Height / 2))
        g.DrawString(btv, fnt, Brushes.Gray, posX, posY)
    End Sub

End Class
