' Draws the running header of one printed page on the given Graphics in millimetre units. It sets
' the page margins from the printer's printable offsets, then draws a title line and one to three
' subject lines, a large grey text repeated down the page, and, when enabled, a page number.
' Layout depends on YousiBairitu: at 1.4 the header starts lower and items sit further right than
' in the other case. Page numbering shares state across calls through RunningPageNo, and for
' section pages it uses SectionStartPage.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds 31 entries, indices 0 to 30. This method reads only index 1 (when bpj is 31) and index
    ''' 30 (when bpj is 32) as section page numbers.
    ''' </summary>
    Private SectionStartPage(30) As Object

    ''' <summary>
    ''' Besides drawing, this method overwrites ma.mh.PLeft and ma.mh.PTop, btv, btw and buh, and it
    ''' advances RunningPageNo once per call when page printing is checked.
    ''' </summary>
    Private Sub 壁量計算見出し描画(ByVal g As Graphics)
        '文字
        Dim prFont As Font
        Dim fontSize As Single                '文字のポイントサイズ
        Dim br As SolidBrush                'ブラシ

        'ペン作成
        Dim pn As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        'ブラシ作成
        br = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        '文字の属性を設定
        fontSize = 9
        prFont = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)

        '位置合わせ測定のために印刷開始
        Dim x, y As Single
        Dim sf As New StringFormat
        Dim textSize As SizeF

        ' Every x, y and measured size below is in millimetres from here on.
        g.PageUnit = GraphicsUnit.Millimeter
        ' Values up to 5 narrow the left margin, e.g. PrintableOffsetX 3 gives 17 mm. Anything above 5 falls
        ' back to 15 mm.
        If PrintableOffsetX <= 5 Then
            ma.mh.PLeft = 20 - PrintableOffsetX
        Else
            ma.mh.PLeft = 15
        End If

        ' The top margin works the same way, e.g. PrintableOffsetY 2 gives 14 mm and above 5 gives 11 mm.
        If PrintableOffsetY <= 5 Then
            ma.mh.PTop = 16 - PrintableOffsetY
        Else
            ma.mh.PTop = 11
        End If

        ' A page number at bottom centre moves the whole page 4 mm further left, so
        ' PrintableOffsetX 3 gives 17 - 4 = 13 mm.
        If Check頁印刷中央下.Checked Then
            ma.mh.PLeft = ma.mh.PLeft - 4
        End If

        '位置 物件名
        Dim wHnm As String = ""

        ' When Val(bsv) gives 0, bsv is left out and a different prefix starts the title line;
        ' otherwise bsv leads it.
        wHnm = ma.ml.Λҹ() & Mid(ma.mh.VERSION, 5)
        If Val(bsv) = 0 Then
            btv = ma.ml.nsp() & wHnm & ma.mh.VERSIONSUB & ma.ml.mfo()
        Else
            btv = bsv & ma.ml.ΛҺ() & wHnm & ma.mh.VERSIONSUB & ma.ml.mfo()

        End If

        ' A suffix is added only for KeisanHoho 11 (two choices) or 12 (choices 1 to 3). Any other
        ' value adds nothing.
        If ma.mh.KeisanHoho = 11 Then
            If ma.mh.建物重量選択Chk Then
                btv &= ma.ml.Λһ()
            Else
                btv &= ma.ml.ΛӘ()
            End If
        ElseIf ma.mh.KeisanHoho = 12 Then


            If ma.mh.建物重量選択3Chk = 1 Then
                btv &= ma.ml.Λә()
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                btv &= ma.ml.ΛӨ()
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                btv &= ma.ml.Λө()
            End If
        End If

        '日付
        prFont.Dispose()
        fontSize = 8
        prFont = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        x = ma.mh.PLeft
        ' The header lines sit 3 mm apart, and the whole block starts 5 mm lower when YousiBairitu is 1.4.
        If YousiBairitu = 1.4 Then
            y = ma.mh.PTop - 5
        Else
            y = ma.mh.PTop - 10
        End If
        ' The title line is drawn with the 8-point font, at PTop - 10 normally or PTop - 5 when
        ' YousiBairitu is 1.4.
        g.DrawString(btv, prFont, Brushes.Black, x, y)

        '課題
        btv = ma.mh.Komoku(0)
        x = ma.mh.PLeft
        If YousiBairitu = 1.4 Then
            y = ma.mh.PTop - 2
        Else
            y = ma.mh.PTop - 7
        End If
        g.DrawString(btv, prFont, Brushes.Black, x, y)

        '課題
        If btp = 1 Then
            If ma.mh.Komoku(7) <> "" Then
                btv = (ma.ml.sne() & ma.mh.Komoku(7))
                x = ma.mh.PLeft
                If YousiBairitu = 1.4 Then
                    y = ma.mh.PTop + 1
                Else
                    y = ma.mh.PTop - 4
                End If
                g.DrawString(btv, prFont, Brushes.Black, x, y)
            End If
            If ma.mh.Komoku(4) <> "" Then
                btv = (ma.ml.snf() & ma.mh.Komoku(4))
                ' Komoku(4) goes one line below Komoku(7) when that line exists; otherwise it
                ' moves up into that slot so no gap is left. With YousiBairitu 1 that is PTop - 1
                ' against PTop - 4.
                If ma.mh.Komoku(7) <> "" Then
                    If YousiBairitu = 1.4 Then
                        y = ma.mh.PTop + 4
                    Else
                        y = ma.mh.PTop - 1
                    End If
                Else
                    If YousiBairitu = 1.4 Then
                        y = ma.mh.PTop + 1
                    Else
                        y = ma.mh.PTop - 4
                    End If
                End If
                x = ma.mh.PLeft
                g.DrawString(btv, prFont, Brushes.Black, x, y)

            End If
        End If

        '社名
        If YousiBairitu = 1.4 Then
            ' The 72-point bold grey text is measured once and drawn five times, centred on x =
            ' 205 mm, with vertical centres 50 mm apart from PTop + 40 to PTop + 240.
            prFont.Dispose()
            fontSize = 72
            prFont = New Font(ma.ml.Ό(), fontSize, FontStyle.Bold)
            btw = ma.ml.sng()
            textSize = g.MeasureString(btw, prFont, 5000, sf)
            x = 205 - textSize.Width / 2
            y = ma.mh.PTop + 40 - textSize.Height / 2
            g.DrawString(btw, prFont, Brushes.Gray, x, y)

            x = 205 - textSize.Width / 2
            y = ma.mh.PTop + 90 - textSize.Height / 2
            g.DrawString(btw, prFont, Brushes.Gray, x, y)

            x = 205 - textSize.Width / 2
            y = ma.mh.PTop + 140 - textSize.Height / 2
            g.DrawString(btw, prFont, Brushes.Gray, x, y)

            x = 205 - textSize.Width / 2
            y = ma.mh.PTop + 190 - textSize.Height / 2
            g.DrawString(btw, prFont, Brushes.Gray, x, y)

            ' buh keeps the text just drawn. It differs between the two YousiBairitu branches.
            buh = btw

            x = 205 - textSize.Width / 2
            y = ma.mh.PTop + 240 - textSize.Height / 2
            g.DrawString(btw, prFont, Brushes.Gray, x, y)
        Else
            ' For the other YousiBairitu case the same five-times pattern is centred on x = 105 mm
            ' and uses another text.
            prFont.Dispose()
            fontSize = 72
            prFont = New Font(ma.ml.Ό(), fontSize, FontStyle.Bold)
            btw = ma.ml.nsq()
            textSize = g.MeasureString(btw, prFont, 5000, sf)
            x = 105 - textSize.Width / 2
            y = ma.mh.PTop + 40 - textSize.Height / 2
            g.DrawString(btw, prFont, Brushes.Gray, x, y)

            x = 105 - textSize.Width / 2
            y = ma.mh.PTop + 90 - textSize.Height / 2
            g.DrawString(btw, prFont, Brushes.Gray, x, y)

            x = 105 - textSize.Width / 2
            y = ma.mh.PTop + 140 - textSize.Height / 2
            g.DrawString(btw, prFont, Brushes.Gray, x, y)

            buh = btw

            x = 105 - textSize.Width / 2
            y = ma.mh.PTop + 190 - textSize.Height / 2
            g.DrawString(btw, prFont, Brushes.Gray, x, y)

            x = 105 - textSize.Width / 2
            y = ma.mh.PTop + 240 - textSize.Height / 2
            g.DrawString(btw, prFont, Brushes.Gray, x, y)
        End If

        prFont.Dispose()
        fontSize = 10.5
        prFont = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)

        '頁数
        If Checkページ印刷.Checked Then

            ' RunningPageNo counts pages across calls. A stored page number is used only when it is ahead of
            ' the counter, so numbering never goes back.
            If bpj = 31 And Check平面図.Checked And SectionStartPage(1) > 0 And SectionStartPage(1) > RunningPageNo Then
                ' The page number jumps to the section's stored start page, and the counter is
                ' moved there too.
                btv = ma.ml.nsy() & SectionStartPage(1)
                RunningPageNo = SectionStartPage(1)
            ElseIf bpj = 32 And Check金物一覧表.Checked And Check平面図金物.Checked And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                btv = ma.ml.nsy() & SectionStartPage(30) + 1
                RunningPageNo = SectionStartPage(30) + 1
            ElseIf bpj = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                btv = ma.ml.nsy() & SectionStartPage(30) + 1
                RunningPageNo = SectionStartPage(30) + 1
            ElseIf Check表紙.Checked Then
                ' A checked cover page prints the counter as it stands and ignores the
                ' start-number box.
                btv = ma.ml.nsy() & RunningPageNo
            ElseIf Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                btv = ma.ml.nsy() & RunningPageNo
            Else
                ' + binds tighter than &, so the sum is formed first. For example, a start number
                ' of 5 with RunningPageNo 1 prints 5.
                btv = ma.ml.nsy() & RunningPageNo + Fix(Val(Text印刷開始番号.Text)) - 1
            End If
            ' The counter moves on after every numbered page, whichever branch chose the number.
            ' So a jump to SectionStartPage(1) = 12 prints 12 and leaves the counter at 13.
            RunningPageNo += 1

            ' At bottom centre a suffix is appended, and the text is centred on PLeft + 90
            ' (YousiBairitu 1) or PLeft + 180 (other values), with its bottom edge at PTop + 275.
            If Check頁印刷中央下.Checked Then
                btv = btv & ma.ml.nsz()
                textSize = g.MeasureString(btv, prFont, 1000, sf)
                If YousiBairitu = 1 Then
                    x = (ma.mh.PLeft + 90) - textSize.Width / 2
                Else
                    x = (ma.mh.PLeft + 180) - textSize.Width / 2
                End If

                y = (ma.mh.PTop + 275) - textSize.Height
                g.DrawString(btv, prFont, Brushes.Black, x, y)

            Else
                ' Otherwise the number is right-aligned so that it ends at PLeft + 175 or PLeft +
                ' 385, with its top at PTop - 10.
                textSize = g.MeasureString(btv, prFont, 1000, sf)
                If YousiBairitu = 1 Then
                    x = (ma.mh.PLeft + 175) - textSize.Width
                Else
                    x = (ma.mh.PLeft + 385) - textSize.Width
                End If

                y = ma.mh.PTop - 10
                g.DrawString(btv, prFont, Brushes.Black, x, y)

            End If
        End If

        ' Only objects created here are disposed. Brushes.Black and Brushes.Gray are shared system
        ' brushes and are left alone.
        prFont.Dispose()
        sf.Dispose()
        br.Dispose()
        pn.Dispose()
    End Sub
End Class
