' Draws a cover page in millimetre units onto a Graphics supplied by the caller. The left and top
' offsets PLeft and PTop are worked out first from ikh and iki, and every later coordinate is
' measured from them. The page then gets a shadowed, double-framed title box whose heading depends
' on ベタ基礎印刷Chk, followed by a subtitle, the Komoku(0) line with two rules under it, an optional
' Komoku(9) line, and a block of labelled Komoku fields. Centred items are measured first and then
' placed at PLeft plus half of what is left of a 180 mm width. Empty fields are skipped, and the
' rows after them move up to close the gap.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Changes the PageUnit of the Graphics it receives, so that object stays in millimetres after
    ''' this call returns.
    ''' </summary>
    Public Sub 表紙作成(ByVal g As System.Drawing.Graphics)
        Dim ptn(4) As Single
        Dim drawFont As System.Drawing.Font
        Dim i As Integer
        Dim FontSize As Single
        Dim myPen As New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        FontSize = 20
        drawFont = New System.Drawing.Font(InsatuFont, FontSize, System.Drawing.FontStyle.Regular)
        Dim rec As Rectangle
        Dim iX, iY As Single
        Dim drawFormat As StringFormat = New StringFormat()
        Dim Size As SizeF
        Dim drawString As String
        g.PageUnit = GraphicsUnit.Millimeter
        ' For ikh up to 5, PLeft is 20 minus ikh; for example, ikh 3 gives 17. Any larger ikh
        ' gives 15, the same value as ikh 5, so there is no jump at the boundary.
        If ikh <= 5 Then
            PLeft = 20 - ikh
        Else
            PLeft = 15
        End If
        ' PTop follows the same rule from iki: iki 2 gives 14, and iki 5 or more gives 11.
        If iki <= 5 Then
            PTop = 16 - iki
        Else
            PTop = 11
        End If
        ' The black rectangle sits 1 mm right of and below the white one drawn over it, which
        ' leaves a 1 mm shadow along the right and bottom edges. rec is a Rectangle, so each value
        ' is rounded to whole millimetres.
        rec.X = PLeft + 31 : rec.Y = PTop + 31
        rec.Width = 119
        rec.Height = 29
        g.FillRectangle(Brushes.Black, rec)
        rec.X = PLeft + 30
        rec.Y = PTop + 30
        rec.Width = 119
        rec.Height = 29
        g.FillRectangle(Brushes.White, rec)
        myPen.Width = 0.3
        g.DrawRectangle(myPen, rec)
        ' The thin inner frame is 1 mm inside the 0.3 mm outer frame on every side: 119 minus 2
        ' gives 117 and 29 minus 2 gives 27.
        rec.X = PLeft + 31
        rec.Y = PTop + 31
        rec.Width = 117
        rec.Height = 27
        myPen.Width = 0.1
        g.DrawRectangle(myPen, rec)

        If ベタ基礎印刷Chk = False Then
            drawString = "基礎必要壁量計算書"
        Else
            drawString = "べた基礎計算書"
        End If
        ' The 5000 mm layout width leaves ample room for the title to be measured on one line. A
        ' title 60 mm wide gives iX = PLeft + (180 - 60) / 2 = PLeft + 60, and iY centres the text
        ' on PTop + 40, inside the box that runs from PTop + 30 to PTop + 59.
        Size = g.MeasureString(drawString, drawFont, 5000, drawFormat)
        iX = PLeft + (180 - Size.Width) / 2
        iY = PTop + 40 - Size.Height / 2
        g.DrawString(drawString, drawFont, Brushes.Black, iX, iY)

        ' The subtitle is centred 10 mm below the title, on PTop + 50, so it stays inside the same
        ' box.
        drawString = "ほんせいたいおまけ耐震診断" + mh.VERSION
        FontSize = 10.5!
        drawFont = New System.Drawing.Font(InsatuFont, FontSize, System.Drawing.FontStyle.Regular)
        Size = g.MeasureString(drawString, drawFont, 5000, drawFormat)
        iX = PLeft + (180 - Size.Width) / 2
        iY = PTop + 50 - Size.Height / 2
        g.DrawString(drawString, drawFont, Brushes.Black, iX, iY)

        ' Komoku(0) is drawn even when it is empty, with its top edge at PTop + 100. A filled bar
        ' 1 mm high at PTop + 108 and a thin line at PTop + 110 both run from PLeft + 40 to PLeft
        ' + 140.
        drawString = Komoku(0)
        FontSize = 15
        drawFont = New System.Drawing.Font(InsatuFont, FontSize, System.Drawing.FontStyle.Regular)
        Size = g.MeasureString(drawString, drawFont, 5000, drawFormat)
        iX = PLeft + (180 - Size.Width) / 2
        iY = PTop + 100
        g.DrawString(drawString, drawFont, Brushes.Black, iX, iY)
        rec.X = PLeft + 40
        rec.Y = PTop + 108
        rec.Width = 100
        rec.Height = 1
        g.FillRectangle(Brushes.Black, rec)
        myPen.Width = 0.1
        ptn(1) = PLeft + 40
        ptn(2) = PTop + 110
        ptn(3) = PLeft + 140
        ptn(4) = PTop + 110
        g.DrawLine(myPen, ptn(1), ptn(2), ptn(3), ptn(4))

        If Komoku(9) <> "" Then
            drawString = Komoku(9)
            FontSize = 12
            drawFont = New System.Drawing.Font(InsatuFont, FontSize, System.Drawing.FontStyle.Regular)
            Size = g.MeasureString(drawString, drawFont, 5000, drawFormat)
            iX = PLeft + (180 - Size.Width) / 2
            iY = PTop + 125
            g.DrawString(drawString, drawFont, Brushes.Black, iX, iY)
            ' The Width expression reduces to Size.Width, because the two halves differ by exactly
            ' the text width. rec.X works out to (180 - W) / 2 + 5, which is 5 mm right of where
            ' the text begins.
            rec.X = PLeft + (180 - Size.Width + 10) / 2
            rec.Y = PTop + 130
            rec.Width = Math.Abs((180 - Size.Width + 10) / 2 - (180 + Size.Width + 10) / 2)
            rec.Height = 0
            g.FillRectangle(Brushes.Black, rec)
        End If

        FontSize = 10.5
        drawFont = New System.Drawing.Font(InsatuFont, FontSize, System.Drawing.FontStyle.Regular)
        ' iY is later set to PTop + i, so PTop is counted twice. With PTop 11, the first field row
        ' is drawn at 11 + 11 + 194 + 6 = 222 mm.
        i = PTop + 194
        ' Each non-empty field adds 6 mm and draws its label at PLeft + 50 and its value at PLeft
        ' + 75. An empty field adds nothing, so if Komoku(1) is empty, the next non-empty field
        ' takes the first row.
        If Komoku(1) <> "" Then
            i = i + 6
            drawString = "物件名"
            Size = g.MeasureString(drawString, drawFont, 1000, drawFormat)
            iX = PLeft + 50
            iY = PTop + i
            g.DrawString(drawString, drawFont, Brushes.Black, iX, iY)
            drawString = Komoku(1)
            Size = g.MeasureString(drawString, drawFont, 1000, drawFormat)
            iX = PLeft + 75
            iY = PTop + i
            g.DrawString(drawString, drawFont, Brushes.Black, iX, iY)
        End If

        If Komoku(2) <> "" Then
            i = i + 6
            drawString = "物件名振り仮名"
            Size = g.MeasureString(drawString, drawFont, 1000, drawFormat)
            iX = PLeft + 50
            iY = PTop + i
            g.DrawString(drawString, drawFont, Brushes.Black, iX, iY)
            drawString = Komoku(2)
            Size = g.MeasureString(drawString, drawFont, 1000, drawFormat)
            iX = PLeft + 75
            iY = PTop + i
            g.DrawString(drawString, drawFont, Brushes.Black, iX, iY)
            If Komoku(10) <> "" Then
                i = i + 4
                drawString = Komoku(10)
                Size = g.MeasureString(drawString, drawFont, 1000, drawFormat)
                iX = PLeft + 75
                iY = PTop + i
                g.DrawString(drawString, drawFont, Brushes.Black, iX, iY)
            End If
        End If

        ' Fields are printed in the order 1, 2 (with 10), 6, 3 (with 11), 7, 4, 5, not in index
        ' order.
        If Komoku(6) <> "" Then
            i = i + 6
            drawString = "建築場所"
            Size = g.MeasureString(drawString, drawFont, 1000, drawFormat)
            iX = PLeft + 50
            iY = PTop + i
            g.DrawString(drawString, drawFont, Brushes.Black, iX, iY)
            drawString = Komoku(6)
            Size = g.MeasureString(drawString, drawFont, 1000, drawFormat)
            iX = PLeft + 75
            iY = PTop + i
            g.DrawString(drawString, drawFont, Brushes.Black, iX, iY)
        End If

        If Komoku(3) <> "" Then
            i = i + 6
            drawString = "構造種別"
            Size = g.MeasureString(drawString, drawFont, 1000, drawFormat)
            iX = PLeft + 50
            iY = PTop + i
            g.DrawString(drawString, drawFont, Brushes.Black, iX, iY)
            drawString = Komoku(3)
            Size = g.MeasureString(drawString, drawFont, 1000, drawFormat)
            iX = PLeft + 75
            iY = PTop + i
            g.DrawString(drawString, drawFont, Brushes.Black, iX, iY)
            ' Komoku(11) follows the same rule as Komoku(10), but it depends on Komoku(3).
            If Komoku(11) <> "" Then
                i = i + 4
                drawString = Komoku(11)
                Size = g.MeasureString(drawString, drawFont, 1000, drawFormat)
                iX = PLeft + 75
                iY = PTop + i
                g.DrawString(drawString, drawFont, Brushes.Black, iX, iY)
            End If
        End If

        If Komoku(7) <> "" Then
            i = i + 6
            drawString = "建築年度"
            Size = g.MeasureString(drawString, drawFont, 1000, drawFormat)
            iX = PLeft + 50
            iY = PTop + i
            g.DrawString(drawString, drawFont, Brushes.Black, iX, iY)
            drawString = Komoku(7)
            Size = g.MeasureString(drawString, drawFont, 1000, drawFormat)
            iX = PLeft + 75
            iY = PTop + i
            g.DrawString(drawString, drawFont, Brushes.Black, iX, iY)
        End If

        If Komoku(4) <> "" Then
            i = i + 6
            drawString = "所有者"
            Size = g.MeasureString(drawString, drawFont, 1000, drawFormat)
            iX = PLeft + 50
            iY = PTop + i
            g.DrawString(drawString, drawFont, Brushes.Black, iX, iY)
            drawString = Komoku(4)
            Size = g.MeasureString(drawString, drawFont, 1000, drawFormat)
            iX = PLeft + 75
            iY = PTop + i
            g.DrawString(drawString, drawFont, Brushes.Black, iX, iY)
        End If

        If Komoku(5) <> "" Then
            i = i + 6
            drawString = "設計者"
            Size = g.MeasureString(drawString, drawFont, 1000, drawFormat)
            iX = PLeft + 50
            iY = PTop + i
            g.DrawString(drawString, drawFont, Brushes.Black, iX, iY)
            drawString = Komoku(5)
            Size = g.MeasureString(drawString, drawFont, 1000, drawFormat)
            iX = PLeft + 75
            iY = PTop + i
            g.DrawString(drawString, drawFont, Brushes.Black, iX, iY)
        End If

    End Sub

End Class
