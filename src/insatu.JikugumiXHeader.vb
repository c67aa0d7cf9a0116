' Draws the header, a background stamp and the page number of one printed page onto a Graphics,
' working in millimetres. It first sets mh.PLeft and mh.PTop from the printable offsets and the
' bottom-centre option, and every later position is an offset from them. It builds a header line
' in btv from bsv, the version text and a suffix chosen by mh.KeisanHoho, then prints mh.Komoku
' entries below it and stamps one large grey string five times down the page. It then runs tax and
' finally prints the page number. RunningPageNo persists between calls and rises by one per page,
' so the routine must run once per page, in page order.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A single font variable is disposed and recreated at each size change, so only one Font is
    ''' alive at a time.
    ''' </summary>
    Private Sub 軸組図X見出し描画(ByVal gr As System.Drawing.Graphics)
        Dim blackPen As System.Drawing.Pen
        Dim blackBrush As System.Drawing.SolidBrush
        blackPen = New System.Drawing.Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        blackBrush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

        Dim textFont As Drawing.Font
        Dim fontSize As Single
        Dim textSize As System.Drawing.SizeF
        fontSize = 9
        textFont = New Drawing.Font(mh.InsatuFont, fontSize, FontStyle.Regular)
        Dim posX As Single
        Dim posY As Single
        Dim fmt As New System.Drawing.StringFormat()
        ' All coordinates and sizes from here on are millimetres, so values such as 20 and 275 are
        ' distances on the page.
        gr.PageUnit = GraphicsUnit.Millimeter
        ' A PrintableOffsetX of 0 to 5 pulls the left margin in from 20 mm, so PrintableOffsetX 3 gives 17; anything above 5
        ' is held at 15, and a negative PrintableOffsetX gives more than 20.
        If PrintableOffsetX <= 5 Then
            mh.PLeft = 20 - PrintableOffsetX
        Else
            mh.PLeft = 15
        End If

        ' Same rule for the top margin, from 16 mm: PrintableOffsetY 2 gives 14, and anything above 5 gives 11.
        If PrintableOffsetY <= 5 Then
            mh.PTop = 16 - PrintableOffsetY
        Else
            mh.PTop = 11
        End If
        ' When the page number goes bottom-centre, the left margin moves a further 4 mm, so a
        ' PrintableOffsetX of 0 gives PLeft 16.
        If Check頁印刷中央下.Checked = True Then
            mh.PLeft = mh.PLeft - 4
        End If
        Dim verText As String
        verText = ""
        ' Mid keeps mh.VERSION from its fifth character onward, so a version of four characters or
        ' fewer adds nothing here.
        verText = ml.Λҹ() + Mid(mh.VERSION, 5)

        ' Val returns 0 for an empty or non-numeric bsv, so those cases take the first form,
        ' without bsv in front.
        If Val(bsv) = 0 Then
            btv = ml.nsp() & verText & mh.VERSIONSUB & ml.mfo()
        Else
            btv = bsv & ml.ΛҺ() & verText & mh.VERSIONSUB & ml.mfo()
        End If
        ' Only mh.KeisanHoho 11 and 12 add a suffix. With 12, a 建物重量選択3Chk outside 1 to 3 adds
        ' none.
        If mh.KeisanHoho = 11 Then
            If mh.建物重量選択Chk = True Then
                btv = btv & ml.Λһ()
            Else
                btv = btv & ml.ΛӘ()
            End If
        ElseIf mh.KeisanHoho = 12 Then
            If mh.建物重量選択3Chk = 1 Then
                btv = btv & ml.Λә()
            ElseIf mh.建物重量選択3Chk = 2 Then
                btv = btv & ml.ΛӨ()
            ElseIf mh.建物重量選択3Chk = 3 Then
                btv = btv & ml.Λө()
            End If
        End If
        fontSize = 8
        ' The 9 pt font made above is released without being drawn with; the header lines use 8
        ' pt.
        textFont.Dispose()
        textFont = New Drawing.Font(mh.InsatuFont, fontSize, FontStyle.Regular)
        posX = mh.PLeft

        ' With YousiBairitu 1.4 the header lines sit 5 mm lower, at PTop - 5, -2, +1 and +4, one 3 mm step
        ' apart.
        If YousiBairitu = 1.4 Then
            posY = mh.PTop - 5
        Else
            posY = mh.PTop - 10
        End If

        ' This is the first header line; with PTop 16 and a YousiBairitu other than 1.4 it lands
        ' at y 6 mm.
        gr.DrawString(btv, textFont, Brushes.Black, posX, posY)
        btv = mh.Komoku(0)
        posX = mh.PLeft

        If YousiBairitu = 1.4 Then
            posY = mh.PTop - 2
        Else
            posY = mh.PTop - 7
        End If

        gr.DrawString(btv, textFont, Brushes.Black, posX, posY)
        ' The Komoku(7) and Komoku(4) lines are printed only when btp is 1, and an empty entry is
        ' skipped.
        If btp = 1 Then
            If mh.Komoku(7) <> "" Then
                btv = ml.sne() & mh.Komoku(7)
                posX = mh.PLeft

                If YousiBairitu = 1.4 Then
                    posY = mh.PTop + 1
                Else
                    posY = mh.PTop - 4
                End If

                gr.DrawString(btv, textFont, Brushes.Black, posX, posY)

            End If

            If mh.Komoku(4) <> "" Then
                btv = ml.snf() & mh.Komoku(4)
                ' When Komoku(7) is empty its slot is free, so Komoku(4) moves up to the third
                ' line instead of the fourth.
                If mh.Komoku(7) <> "" Then
                    If YousiBairitu = 1.4 Then
                        posY = mh.PTop + 4
                    Else
                        posY = mh.PTop - 1
                    End If
                Else
                    If YousiBairitu = 1.4 Then
                        posY = mh.PTop + 1
                    Else
                        posY = mh.PTop - 4
                    End If
                End If
                posX = mh.PLeft

                gr.DrawString(btv, textFont, Brushes.Black, posX, posY)
            End If


        End If
        ' Five copies of one string are stamped in grey, 50 mm apart from PTop + 40 to PTop + 240.
        ' Each is centred on x 205 for YousiBairitu 1.4 and on x 105 otherwise.
        If YousiBairitu = 1.4 Then
            fontSize = 72
            textFont.Dispose()
            textFont = New Drawing.Font(ml.Ό(), fontSize, FontStyle.Bold)
            btw = ml.sng()

            ' The string is measured once with a 5000 mm layout width so it does not wrap. A
            ' measured width of 100 gives posX 155, which puts its centre on 205.
            textSize = gr.MeasureString(btw, textFont, 5000, fmt)
            posX = 205 - textSize.Width / 2
            posY = mh.PTop + 40 - textSize.Height / 2

            gr.DrawString(btw, textFont, System.Drawing.Brushes.Gray, posX, posY)
            posX = 205 - textSize.Width / 2
            posY = mh.PTop + 90 - textSize.Height / 2

            gr.DrawString(btw, textFont, System.Drawing.Brushes.Gray, posX, posY)
            posX = 205 - textSize.Width / 2
            posY = mh.PTop + 140 - textSize.Height / 2

            gr.DrawString(btw, textFont, System.Drawing.Brushes.Gray, posX, posY)
            posX = 205 - textSize.Width / 2
            posY = mh.PTop + 190 - textSize.Height / 2

            gr.DrawString(btw, textFont, System.Drawing.Brushes.Gray, posX, posY)
            ' buh keeps the stamped string; the fifth copy reuses the same measured size.
            buh = btw


            posX = 205 - textSize.Width / 2
            posY = mh.PTop + 240 - textSize.Height / 2

            gr.DrawString(btw, textFont, System.Drawing.Brushes.Gray, posX, posY)

        Else
            fontSize = 72
            textFont.Dispose()
            textFont = New Drawing.Font(ml.Ό(), fontSize, FontStyle.Bold)
            btw = ml.nsq()


            textSize = gr.MeasureString(btw, textFont, 5000, fmt)
            posX = 105 - textSize.Width / 2
            posY = mh.PTop + 40 - textSize.Height / 2

            gr.DrawString(btw, textFont, System.Drawing.Brushes.Gray, posX, posY)
            posX = 105 - textSize.Width / 2
            posY = mh.PTop + 90 - textSize.Height / 2

            gr.DrawString(btw, textFont, System.Drawing.Brushes.Gray, posX, posY)
            posX = 105 - textSize.Width / 2
            posY = mh.PTop + 140 - textSize.Height / 2

            gr.DrawString(btw, textFont, System.Drawing.Brushes.Gray, posX, posY)
            ' In this branch buh is set after the third copy, with the same text that is drawn
            ' twice more.
            buh = btw


            posX = 105 - textSize.Width / 2
            posY = mh.PTop + 190 - textSize.Height / 2

            gr.DrawString(btw, textFont, Brushes.Gray, posX, posY)


            posX = 105 - textSize.Width / 2
            posY = mh.PTop + 240 - textSize.Height / 2

            gr.DrawString(btw, textFont, Brushes.Gray, posX, posY)
        End If

        ' The page number is drawn at 10.5 pt.
        fontSize = 10.5

        textFont.Dispose()
        textFont = New Drawing.Font(mh.InsatuFont, fontSize, FontStyle.Regular)
        ' tax may close the form and exit the application before the page number is drawn and RunningPageNo
        ' is advanced.
        tax()

        If Checkページ印刷.Checked = True Then
            ' RunningPageNo is the running page counter. It jumps forward to SectionStartPage(1) or SectionStartPage(30) + 1 only when
            ' that is larger, and it is advanced once per page below.
            If bpj = 31 And Check平面図.Checked = True And SectionStartPage(1) > 0 And SectionStartPage(1) > RunningPageNo Then

                btv = ml.nsy() & SectionStartPage(1)
                RunningPageNo = SectionStartPage(1)
            ElseIf bpj = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then

                btv = ml.nsy() & (SectionStartPage(30) + 1)
                RunningPageNo = SectionStartPage(30) + 1 ''「表紙」ページ入れる場合
            ElseIf bpj = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then

                btv = ml.nsy() & (SectionStartPage(30) + 1) ''「表紙」ページ入れる場合

                RunningPageNo = SectionStartPage(30) + 1
            Else
                ' With Check表紙 ticked, the start number in Text印刷開始番号 is not applied.
                If Check表紙.Checked = True Then '160415　モード選択復活で「表紙」テスト追加
                    btv = ml.nsy() & RunningPageNo
                Else
                    ' A start number that is empty, non-numeric or not above zero is ignored.
                    ' Otherwise it shifts the count, so a start of 5 on the first page (RunningPageNo 1)
                    ' prints 5.
                    If (Fix(Val(Text印刷開始番号.Text)) <= 0) Then

                        btv = ml.nsy() & RunningPageNo
                    Else

                        btv = ml.nsy() & (RunningPageNo + Fix(Val(Text印刷開始番号.Text)) - 1)
                    End If
                End If

            End If
            ' The counter is incremented even after a jump branch has set it, so the next page
            ' follows the number just printed.
            RunningPageNo = RunningPageNo + 1
            If Check頁印刷中央下.Checked = True Then
                ' In the bottom-centre form the text's bottom edge sits at PTop + 275. With
                ' YousiBairitu 1, PLeft 16 and a width of 20, posX is 96.
                btv = btv + ml.nsz()
                textSize = gr.MeasureString(btv, textFont, 1000, fmt)
                ' This tests YousiBairitu = 1 while the blocks above test 1.4, so every other value, 1.4
                ' included, takes the wider offset.
                If YousiBairitu = 1 Then
                    posX = mh.PLeft + 90 - textSize.Width / 2
                Else

                    posX = mh.PLeft + 180 - textSize.Width / 2
                End If
                posY = mh.PTop + 275 - textSize.Height

                gr.DrawString(btv, textFont, Brushes.Black, posX, posY)
            Else
                ' Otherwise the number is right-aligned at the top. With YousiBairitu 1 and PLeft
                ' 20, a 12 mm wide text starts at 183 and ends at 195. Its y is PTop - 10 for
                ' every YousiBairitu, unlike the header lines.
                textSize = gr.MeasureString(btv, textFont, 1000, fmt)
                If YousiBairitu = 1 Then

                    posX = mh.PLeft + 175 - textSize.Width
                Else

                    posX = mh.PLeft + 385 - textSize.Width
                End If
                posY = mh.PTop - 10
                gr.DrawString(btv, textFont, Brushes.Black, posX, posY)

            End If
        End If

        ' Releases the font, format, brush and pen created in this routine.
        textFont.Dispose()
        fmt.Dispose()
        blackBrush.Dispose()
        blackPen.Dispose()
    End Sub

    ''' <summary>
    ''' When mh.stuuwxy is True, tax closes the form, sets mh.AP終了Chk and calls Application.Exit;
    ''' otherwise it does nothing.
    ''' </summary>
    Private Sub tax()

        If mh.stuuwxy = True Then
            Close()
            mh.AP終了Chk = True
            Application.Exit()
            Exit Sub

        End If


    End Sub
End Class
