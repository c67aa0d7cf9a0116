' Draws one page of a hardware plan report in millimetres: 金物平面図見出し描画 writes the header and page
' number, and 金物平面図枠描画 writes a centred caption for the hardware count. The header routine first
' computes the margins mh.PLeft and mh.PTop from PrintableOffsetX and PrintableOffsetY and the
' page-number checkbox. Every later position, including the frame caption's, is measured from
' those margins, so calling the header routine first keeps both in step. Both routines reuse the
' field btv as a scratch string, and the header routine also leaves text in btw, buh and
' RunningPageNo.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the header of one report page in millimetres, and advances the page counter RunningPageNo
    ''' whenever a page number is printed.
    ''' </summary>
    Private Sub 金物平面図見出し描画(ByVal g As System.Drawing.Graphics)

    'ヘッダー
        Dim fnt As System.Drawing.Font
        Dim fontSize As Single
        Dim pen As New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim brush As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

    'ヘッダー
        fontSize = 9.0#
        fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)
        Dim x As Single, y As Single
        Dim fmt As New System.Drawing.StringFormat
        ' Every coordinate and size below is in millimetres, so the widths 410 and 210 and the
        ' offsets such as 275 are page distances in mm.
        g.PageUnit = GraphicsUnit.Millimeter
        ' Margins shrink by 1 mm per unit up to 5, then stay fixed. PrintableOffsetX=3 gives 17 mm, and PrintableOffsetX=6
        ' gives 15, the same as PrintableOffsetX=5, so the step has no jump.
        If PrintableOffsetX <= 5 Then
            mh.PLeft = 20 - PrintableOffsetX
        Else
            mh.PLeft = 15
        End If
        If PrintableOffsetY <= 5 Then
            mh.PTop = 16 - PrintableOffsetY
        Else
            mh.PTop = 11
        End If
        ' Placing the page number at the bottom centre pulls the left margin in by a further 4 mm.
        ' PrintableOffsetX=3 then gives 13 mm.
        If Check頁印刷中央下.Checked = True Then
            mh.PLeft = mh.PLeft - 4
        End If
        Dim textSize As SizeF
        Dim title As String = ""
        ' Mid takes VERSION from its fifth character on, so a VERSION shorter than five characters
        ' adds nothing.
        title = ml.Λҹ() + Mid(mh.VERSION, 5)
        ' Val returns 0 for an empty or non-numeric bsv, so such a value takes the branch without
        ' the bsv prefix.
        If Val(bsv) = 0 Then
            btv = ml.nsp() & title & mh.VERSIONSUB & ml.mfo()
        Else
            btv = bsv & ml.ΛҺ() & title & mh.VERSIONSUB & ml.mfo()
        End If
        ' Only KeisanHoho 11 and 12 add a suffix to the title. For 12, a 建物重量選択3Chk value outside
        ' 1 to 3 adds none.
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
        fnt.Dispose()
        fontSize = 8.0#
        fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)
        x = mh.PLeft
        ' With YousiBairitu at 1.4 the header lines start 5 mm above PTop and sit 3 mm apart. Otherwise
        ' they start 10 mm above.
        If YousiBairitu = 1.4 Then
            y = mh.PTop - 5
        Else
            y = mh.PTop - 10
        End If
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        ' The second header line always prints, 3 mm below the first.
        btv = mh.Komoku(0)
        x = mh.PLeft
        If YousiBairitu = 1.4 Then
            y = mh.PTop - 2
        Else
            y = mh.PTop - 7
        End If
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        ' The extra lines print only when btp is 1, and an empty item is skipped.
        If btp = 1 Then
            If mh.Komoku(7) <> "" Then
                btv = ml.sne() & mh.Komoku(7)
                x = mh.PLeft
                If YousiBairitu = 1.4 Then
                    y = mh.PTop + 1
                Else
                    y = mh.PTop - 4
                End If

                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If
            If mh.Komoku(4) <> "" Then
                btv = ml.snf() & mh.Komoku(4)
                ' When Komoku(7) is empty, Komoku(4) takes its slot so no gap is left. With
                ' YousiBairitu 1.4 it moves from PTop+4 to PTop+1.
                If mh.Komoku(7) <> "" Then
                    If YousiBairitu = 1.4 Then
                        y = mh.PTop + 4
                    Else
                        y = mh.PTop - 1
                    End If
                Else
                    If YousiBairitu = 1.4 Then
                        y = mh.PTop + 1
                    Else
                        y = mh.PTop - 4
                    End If
                End If
                x = mh.PLeft
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If
        End If

    ' メインキャプション

        fnt.Dispose()
        ' The caption is stamped five times in gray, 50 mm apart from PTop+40 to PTop+240.
        ' Subtracting half the measured size centres each copy on its point. On the 210 mm page a
        ' caption 100 mm wide starts at x=55.
        If YousiBairitu = 1.4 Then
            fontSize = 72.0#
            fnt = New System.Drawing.Font(ml.Ό(), fontSize, FontStyle.Bold)
            btw = ml.sng()
            ' A layout width of 5000 mm keeps the 72 pt caption on one line.
            textSize = g.MeasureString(btw, fnt, 5000, fmt)
            x = 410 / 2 - textSize.Width / 2
            y = mh.PTop + 40 - textSize.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, x, y)

            x = 410 / 2 - textSize.Width / 2
            y = mh.PTop + 90 - textSize.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, x, y)

            x = 410 / 2 - textSize.Width / 2
            y = mh.PTop + 140 - textSize.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, x, y)

            x = 410 / 2 - textSize.Width / 2
            y = mh.PTop + 190 - textSize.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, x, y)

            ' buh is given the same caption text in either branch, so where the assignment sits
            ' does not change its value.
            buh = btw
            x = 410 / 2 - textSize.Width / 2
            y = mh.PTop + 240 - textSize.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, x, y)

        Else
            fontSize = 72.0#
            fnt = New System.Drawing.Font(ml.Ό(), fontSize, FontStyle.Bold)
            btw = ml.nsq()
            textSize = g.MeasureString(btw, fnt, 5000, fmt)
            x = 210 / 2 - textSize.Width / 2
            y = mh.PTop + 40 - textSize.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, x, y)

            x = 210 / 2 - textSize.Width / 2
            y = mh.PTop + 90 - textSize.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, x, y)

            x = 210 / 2 - textSize.Width / 2
            y = mh.PTop + 140 - textSize.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, x, y)

            buh = btw
            x = 210 / 2 - textSize.Width / 2
            y = mh.PTop + 190 - textSize.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, x, y)

            x = 210 / 2 - textSize.Width / 2
            y = mh.PTop + 240 - textSize.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, x, y)
        End If

        fnt.Dispose()
        fontSize = 10.5
        fnt = New System.Drawing.Font(mh.InsatuFont, fontSize, FontStyle.Regular)

        ' With page printing off, no number is drawn and RunningPageNo is not advanced.
        If Checkページ印刷.Checked = True Then
            ' On the plan page the number jumps to SectionStartPage(1), but only forward. If RunningPageNo=4 and
            ' SectionStartPage(1)=7, the page prints 7 and RunningPageNo becomes 8.
            If (bpj = 31 And Check平面図.Checked = True) And SectionStartPage(1) > 0 And SectionStartPage(1) > RunningPageNo Then
                btv = ml.nsy() & SectionStartPage(1)
                RunningPageNo = SectionStartPage(1)
            ElseIf (bpj = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True) And (SectionStartPage(30) + 1) > 0 And (SectionStartPage(30) + 1) > RunningPageNo Then
                btv = ml.nsy() & (SectionStartPage(30) + 1)
                RunningPageNo = SectionStartPage(30) + 1
            ElseIf (bpj = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True) And (SectionStartPage(30) + 1) > 0 And (SectionStartPage(30) + 1) > RunningPageNo Then
                btv = ml.nsy() & (SectionStartPage(30) + 1)
                RunningPageNo = SectionStartPage(30) + 1
            ElseIf Check表紙.Checked = True Then
                btv = ml.nsy() & RunningPageNo   '表紙
            ElseIf Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                btv = ml.nsy() & RunningPageNo
            Else
                ' The arithmetic runs before the concatenation. With RunningPageNo=2 and a start of 5, the
                ' page prints 6.
                btv = ml.nsy() & RunningPageNo + Fix(Val(Text印刷開始番号.Text)) - 1
            End If
            ' The counter advances after every printed number, whichever branch chose it.
            RunningPageNo = RunningPageNo + 1

            ' The bottom-centre form adds a suffix and then centres the text on PLeft+90 or
            ' PLeft+180, with its bottom edge at PTop+275. With PLeft 13 and a width of 10 mm, x
            ' is 98.
            If Check頁印刷中央下.Checked = True Then
                btv = btv & ml.nsz()
                textSize = g.MeasureString(btv, fnt, 1000, fmt)
                ' Only a YousiBairitu of exactly 1 uses the narrow positions. Any other value, 1.4
                ' included, uses the wide ones.
                If YousiBairitu = 1 Then
                    x = mh.PLeft + 90 - textSize.Width / 2
                    y = mh.PTop + 275 - textSize.Height
                Else
                    x = mh.PLeft + 180 - textSize.Width / 2
                    y = mh.PTop + 275 - textSize.Height
                End If
            Else
                ' Otherwise the number is right-aligned to PLeft+175 or PLeft+385, 10 mm above
                ' PTop.
                textSize = g.MeasureString(btv, fnt, 1000, fmt)
                If YousiBairitu = 1 Then
                    x = mh.PLeft + 175 - textSize.Width
                    y = mh.PTop - 10
                Else
                    x = mh.PLeft + 385 - textSize.Width
                    y = mh.PTop - 10
                End If
            End If
            g.DrawString(btv, fnt, Brushes.Black, x, y)
        End If
        fnt.Dispose()
        pen.Dispose()
        brush.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the 12 pt caption for the hardware count, placed from the margins last stored in
    ''' mh.PLeft and mh.PTop.
    ''' </summary>
    Private Sub 金物平面図枠描画(ByVal g As System.Drawing.Graphics)

        Dim fnt As Font
        Dim fontSize As Single
        fontSize = 9.0#
        fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)
        Dim x As Single, y As Single
        Dim fmt As New System.Drawing.StringFormat

    ' 金物使用個数

        fontSize = 12.0#
        fnt = New System.Drawing.Font(mh.InsatuFont, fontSize, FontStyle.Regular)
        btv = ml.ΠБ()
        Dim textSize As SizeF
        textSize = g.MeasureString(btv, fnt, 1000, fmt)
        ' Centres the caption within a 170 mm band that starts at the left margin. A caption 30 mm
        ' wide starts at PLeft+70.
        x = mh.PLeft + (170 - textSize.Width) / 2
        y = mh.PTop + 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        '平面図金物一覧表
    End Sub


End Class
