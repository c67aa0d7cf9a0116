' Draws the header of a plan-view print page onto a Graphics in millimetres: a small line built
' from a version string and the calculation-method choice, a title from Komoku(0), optional lines
' from Komoku(7) and Komoku(4), five large gray strings stacked down the page, and an optional
' page number. Margins in ma.mh.PLeft and ma.mh.PTop are set first, and every later position is an
' offset from them. YousiBairitu picks between two layouts. The page-number step reads and
' advances the shared RunningPageNo counter, so each call must match one printed page, in page
' order. A second method closes the form and exits the application when ma.mh.stuvxxy is set.
Partial Public Class insatu
    Inherits Form

    ''' <summary>
    ''' When Val(bsv) is non-zero, bsv is put in front of the version text; otherwise a fixed prefix
    ''' is used. Non-numeric text also reads as zero under Val.
    ''' </summary>
    Private bsv As Object
    ''' <summary>
    ''' Only btp = 1 turns on the optional Komoku(7) and Komoku(4) lines.
    ''' </summary>
    Private btp As Object

    ''' <summary>
    ''' Each Font is disposed before the next one is assigned to drawFont, and the last one is
    ''' disposed at the end, so only one font is alive at a time.
    ''' </summary>
    Private Sub 平面図見出し描画(ByVal pageGraphics As Graphics)
        Dim drawFont As Font
        Dim fontSize As Single
        Dim blackBrush As SolidBrush
        Dim blackPen As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        blackBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        fontSize = 9.0!
        drawFont = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        Dim x As Single
        Dim y As Single
        Dim strFormat As New StringFormat
        ' The unit must be set before any coordinate is computed, because every margin and offset
        ' below is in millimetres.
        pageGraphics.PageUnit = GraphicsUnit.Millimeter
        ' Coordinates are millimetres. A PrintableOffsetX or PrintableOffsetY of 5 or less pulls the margin in (PrintableOffsetX=3 gives
        ' a left margin of 17), and larger values fix it at 15 and 11.
        If PrintableOffsetX <= 5 Then ma.mh.PLeft = 20 - PrintableOffsetX Else ma.mh.PLeft = 15
        If PrintableOffsetY <= 5 Then ma.mh.PTop = 16 - PrintableOffsetY Else ma.mh.PTop = 11
        ' A page number centred at the bottom moves the whole header 4 mm left, so a left margin
        ' of 17 becomes 13.
        If (Check頁印刷中央下.Checked = True) Then
            ma.mh.PLeft = ma.mh.PLeft - 4
        End If

        Dim textSize As SizeF
        Dim versionText As String = ""
        ' Mid is 1-based, so this keeps VERSION from its fifth character onward.
        versionText = ma.ml.Λҹ() & Mid(ma.mh.VERSION, 5)
        If Val(bsv) = 0 Then
            btv = ma.ml.nsp() & versionText & ma.mh.VERSIONSUB & ma.ml.mfo()
        Else
            btv = bsv & ma.ml.ΛҺ() & versionText & ma.mh.VERSIONSUB & ma.ml.mfo()
        End If
        ' Only KeisanHoho 11 or 12 adds a suffix. With 12, a 建物重量選択3Chk value outside 1 to 3 adds
        ' nothing.
        If ma.mh.KeisanHoho = 11 Then
            '旧告示
            If ma.mh.建物重量選択Chk = True Then
                '国交省
                btv = btv & ma.ml.Λһ()
            Else
                'HP仕様
                btv = btv & ma.ml.ΛӘ()
            End If
        ElseIf ma.mh.KeisanHoho = 12 Then
            '新告示
            If ma.mh.建物重量選択3Chk = 1 Then
                '国交省
                btv = btv & ma.ml.Λә()
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                'HP仕様
                btv = btv & ma.ml.ΛӨ()
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                '国交省+HP仕様
                btv = btv & ma.ml.Λө()
            End If
        End If

        ' The header lines use 8 pt, smaller than the 9 pt font created above.
        fontSize = 8.0!
        drawFont.Dispose()
        drawFont = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        x = ma.mh.PLeft

        ' With YousiBairitu = 1.4 every header line sits 5 mm lower, and the lines stay 3 mm apart.
        If YousiBairitu = 1.4 Then
            y = ma.mh.PTop - 5
        Else
            y = ma.mh.PTop - 10
        End If
        pageGraphics.DrawString(btv, drawFont, Brushes.Black, x, y)


        ' Komoku(0) is always drawn as the second line. With PTop 11 and YousiBairitu 1, the lines
        ' fall at y = 1, 4, 7 and 10.
        btv = ma.mh.Komoku(0)
        x = ma.mh.PLeft
        If YousiBairitu = 1.4 Then
            y = ma.mh.PTop - 2
        Else
            y = ma.mh.PTop - 7
        End If
        pageGraphics.DrawString(btv, drawFont, Brushes.Black, x, y)
        If btp = 1 Then
            If ma.mh.Komoku(7) <> "" Then
                btv = ma.ml.sne() & ma.mh.Komoku(7)
                x = ma.mh.PLeft
                If YousiBairitu = 1.4 Then
                    y = ma.mh.PTop + 1
                Else
                    y = ma.mh.PTop - 4
                End If
                pageGraphics.DrawString(btv, drawFont, Brushes.Black, x, y)
            End If
            ' When Komoku(7) is empty, Komoku(4) moves up into its slot, so no blank row is left
            ' between the title and this line.
            If ma.mh.Komoku(4) <> "" Then
                btv = ma.ml.snf() & ma.mh.Komoku(4)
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
                pageGraphics.DrawString(btv, drawFont, Brushes.Black, x, y)
            End If
        End If
        drawFont.Dispose()
        ' The text is measured once because all five copies share the same text and font. They are
        ' centred on x = 205 or 105 and spaced 50 mm apart from PTop+40 to PTop+240, so with PTop
        ' 11 the first centre is at y = 51.
        If YousiBairitu = 1.4 Then
            fontSize = 72.0!
            drawFont = New Font(ma.ml.Ό(), fontSize, FontStyle.Bold)
            btw = ma.ml.sng()
            '原紙の中央
            textSize = pageGraphics.MeasureString(btw, drawFont, 5000, strFormat)
            x = 205.0! - textSize.Width / 2

            y = ma.mh.PTop + 40 - textSize.Height / 2
            pageGraphics.DrawString(btw, drawFont, Brushes.Gray, x, y)
            x = 205.0! - textSize.Width / 2
            y = ma.mh.PTop + 90 - textSize.Height / 2
            pageGraphics.DrawString(btw, drawFont, Brushes.Gray, x, y)
            x = 205.0! - textSize.Width / 2
            y = ma.mh.PTop + 140 - textSize.Height / 2
            pageGraphics.DrawString(btw, drawFont, Brushes.Gray, x, y)
            x = 205.0! - textSize.Width / 2
            y = ma.mh.PTop + 190 - textSize.Height / 2
            pageGraphics.DrawString(btw, drawFont, Brushes.Gray, x, y)
            buh = btw
            x = 205.0! - textSize.Width / 2
            y = ma.mh.PTop + 240 - textSize.Height / 2
            pageGraphics.DrawString(btw, drawFont, Brushes.Gray, x, y)
        Else
            fontSize = 72.0!
            drawFont = New Font(ma.ml.Ό(), fontSize, FontStyle.Bold)
            btw = ma.ml.nsq()
            textSize = pageGraphics.MeasureString(btw, drawFont, 5000, strFormat)
            x = 105.0! - textSize.Width / 2
            y = ma.mh.PTop + 40 - textSize.Height / 2
            pageGraphics.DrawString(btw, drawFont, Brushes.Gray, x, y)
            x = 105.0! - textSize.Width / 2
            y = ma.mh.PTop + 90 - textSize.Height / 2
            pageGraphics.DrawString(btw, drawFont, Brushes.Gray, x, y)
            x = 105.0! - textSize.Width / 2
            y = ma.mh.PTop + 140 - textSize.Height / 2
            pageGraphics.DrawString(btw, drawFont, Brushes.Gray, x, y)
            buh = btw
            x = 105.0! - textSize.Width / 2
            y = ma.mh.PTop + 190 - textSize.Height / 2
            pageGraphics.DrawString(btw, drawFont, Brushes.Gray, x, y)
            x = 105.0! - textSize.Width / 2
            y = ma.mh.PTop + 240 - textSize.Height / 2
            pageGraphics.DrawString(btw, drawFont, Brushes.Gray, x, y)
        End If


        ' The page number uses a 10.5 pt font that replaces the watermark font.
        fontSize = 10.5!
        drawFont.Dispose()
        drawFont = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        If Checkページ印刷.Checked Then
            ' RunningPageNo is the running page counter. For bpj 31 or 32 it jumps to the SectionStartPage value only
            ' when that is larger, so numbers never run backwards: RunningPageNo=3 and SectionStartPage(30)=7 prints 8.
            If bpj = 31 And Check平面図.Checked = True And SectionStartPage(1) > 0 And SectionStartPage(1) > RunningPageNo Then
                btv = ma.ml.nsy() & SectionStartPage(1)
                RunningPageNo = SectionStartPage(1)
            ElseIf bpj = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                btv = ma.ml.nsy() & SectionStartPage(30) + 1
                RunningPageNo = SectionStartPage(30) + 1
            ElseIf bpj = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                btv = ma.ml.nsy() & SectionStartPage(30) + 1
                RunningPageNo = SectionStartPage(30) + 1
            ElseIf Check表紙.Checked = True Then
                btv = ma.ml.nsy() & RunningPageNo
            ElseIf Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                btv = ma.ml.nsy() & RunningPageNo
            Else
                ' A start number offsets the counter, but only without a cover page. Start 5 with
                ' RunningPageNo=1 prints 5, and zero, empty or non-numeric input prints RunningPageNo as is.
                btv = ma.ml.nsy() & RunningPageNo + Fix(Val(Text印刷開始番号.Text)) - 1
            End If
            ' The counter advances once per printed number on every branch, so after a jump to 8
            ' the next page prints 9.
            RunningPageNo = RunningPageNo + 1
            If (Check頁印刷中央下.Checked = True) Then
                ' The suffix is added before measuring, so centring uses the full text. With PLeft
                ' 13 and a 10 mm wide text, x = 13 + 90 - 5 = 98, and the text's bottom edge sits
                ' at PTop+275.
                btv = btv & ma.ml.nsz()
                textSize = pageGraphics.MeasureString(btv, drawFont, 1000, strFormat)
                ' Any YousiBairitu other than 1, including 1.4, takes the wider positions here.
                If YousiBairitu = 1 Then
                    x = ma.mh.PLeft + 90 - textSize.Width / 2
                Else
                    x = ma.mh.PLeft + 180 - textSize.Width / 2
                End If
                y = ma.mh.PTop + 275 - textSize.Height
            Else
                ' The number is right-aligned so that it ends at PLeft+175 or PLeft+385. At
                ' PTop-10 it shares the row of the version line only when YousiBairitu is not 1.4.
                textSize = pageGraphics.MeasureString(btv, drawFont, 1000, strFormat)
                If YousiBairitu = 1 Then
                    x = ma.mh.PLeft + 175 - textSize.Width
                Else
                    x = ma.mh.PLeft + 385 - textSize.Width
                End If
                y = ma.mh.PTop - 10
            End If
            pageGraphics.DrawString(btv, drawFont, Brushes.Black, x, y)
        End If
        drawFont.Dispose()
        blackPen.Dispose()
        blackBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Does nothing unless ma.mh.stuvxxy is True. The form is closed first, then AP終了Chk is set,
    ''' and then the application is shut down.
    ''' </summary>
    Private Sub 書式設定8()
        If ma.mh.stuvxxy = True Then
            Me.Close()
            ma.mh.AP終了Chk = True
            Application.Exit()
        End If
    End Sub
End Class
