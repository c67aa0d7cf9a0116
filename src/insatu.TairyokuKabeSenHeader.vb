' Draws the fixed header of one printed page in millimetre units: margins are worked out first,
' because every later position is an offset from ma.mh.PLeft and ma.mh.PTop. A title line is built
' into btv from bsv, version text and the weight-selection settings. It is drawn with Komoku rows
' beneath it. Next, a 72-pt gray string is stamped five times down the page centre. Last, a page
' number is printed, taken from section start pages, the start-number box or RunningPageNo.
' Margins, btv, btw, buh and RunningPageNo live outside the method, so their values remain after
' it returns.
Partial Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the header text, the gray repeated mark and the optional page number on one page;
    ''' coordinates below are in millimetres. It advances the page counter RunningPageNo once per call
    ''' whenever page printing is checked.
    ''' </summary>
    Private Sub 耐力壁線見出し描画1(ByVal g As System.Drawing.Graphics)

        Dim blackPen As New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim blackBrush As New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))) 'Solid brush.
        Dim sz As Single
        Dim gothicFont As System.Drawing.Font
        sz = 9
        gothicFont = New System.Drawing.Font(ma.mh.InsatuFont, sz, System.Drawing.FontStyle.Regular)
        Dim saEffectSString As Single
        Dim saEffectSString1 As Single
        Dim strFormat As System.Drawing.StringFormat = New System.Drawing.StringFormat()
        ' Set before any drawing or measuring, so all coordinates and MeasureString sizes are in
        ' millimetres; font sizes stay in points, the default unit of these Font constructors.
        g.PageUnit = System.Drawing.GraphicsUnit.Millimeter
        ' Left margin shrinks as PrintableOffsetX grows, e.g. PrintableOffsetX 3 gives 17 mm; above 5 it stays at 15, the
        ' same as PrintableOffsetX 5.
        If PrintableOffsetX <= 5 Then 'X軸補正
            ma.mh.PLeft = 20 - PrintableOffsetX
        Else
            ma.mh.PLeft = 15
        End If
        ' Top margin works the same way, e.g. PrintableOffsetY 2 gives 14 mm; above 5 it stays at 11.
        If PrintableOffsetY <= 5 Then 'Y軸補正
            ma.mh.PTop = 16 - PrintableOffsetY
        Else
            ma.mh.PTop = 11
        End If
        ' A centred page number moves all header text 4 mm left, e.g. PrintableOffsetX 3 gives
        ' PLeft 13 instead of 17.
        If Check頁印刷中央下.Checked Then
            ma.mh.PLeft = ma.mh.PLeft - 4
        End If
        Dim textSize As System.Drawing.SizeF
        Dim ChSplit As String = ""
        ' Mid from position 5 drops the first four characters of VERSION.
        ChSplit = ma.ml.Λҹ & Mid(ma.mh.VERSION, 5)
        ' Val reads only a leading number, so text without one counts as zero here and the title
        ' starts with ma.ml.nsp; otherwise bsv leads, joined by ma.ml.ΛҺ.
        If Val(bsv) = 0 Then
            btv = ma.ml.nsp & ChSplit & ma.mh.VERSIONSUB & ma.ml.mfo
        Else
            btv = bsv & ma.ml.ΛҺ & ChSplit & ma.mh.VERSIONSUB & ma.ml.mfo
        End If
        ' KeisanHoho 11 picks one of two suffixes from a boolean. KeisanHoho 12 picks from
        ' 建物重量選択3Chk values 1 to 3. Any other combination adds no suffix.
        If ma.mh.KeisanHoho = 11 Then '軸組用
            If ma.mh.建物重量選択Chk Then
                btv = btv & ma.ml.Λһ
            Else
                btv = btv & ma.ml.ΛӘ
            End If
        ElseIf ma.mh.KeisanHoho = 12 Then '軸組用
            If ma.mh.建物重量選択3Chk = 1 Then
                btv = btv & ma.ml.Λә
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                btv = btv & ma.ml.ΛӨ
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                btv = btv & ma.ml.Λө
            End If
        End If

        sz = 8
        ' Each font is disposed before the variable takes a new one, so only one font object is
        ' open at a time.
        gothicFont.Dispose()
        gothicFont = New System.Drawing.Font(ma.mh.InsatuFont, sz, System.Drawing.FontStyle.Regular)
        saEffectSString = ma.mh.PLeft
        ' Only YousiBairitu exactly 1.4 counts as A3; any other value uses the A4 header positions, 5 mm
        ' higher. Header rows are 3 mm apart.
        If YousiBairitu = 1.4 Then     'A3
            ' With PTop 14, the title sits at 9 mm on A3 and 4 mm on A4. The next rows follow 3 mm
            ' apart.
            saEffectSString1 = ma.mh.PTop - 5
        Else                  'A4
            saEffectSString1 = ma.mh.PTop - 10
        End If
        g.DrawString(btv, gothicFont, System.Drawing.Brushes.Black, saEffectSString, saEffectSString1)

        btv = ma.mh.Komoku(0)
        saEffectSString = ma.mh.PLeft
        If YousiBairitu = 1.4 Then 'A3
            saEffectSString1 = ma.mh.PTop - 2
        Else               'A4
            saEffectSString1 = ma.mh.PTop - 7
        End If
        g.DrawString(btv, gothicFont, System.Drawing.Brushes.Black, saEffectSString, saEffectSString1)

        ' When btp is 1, up to two extra rows are printed: Komoku(7) and then Komoku(4).
        If btp = 1 Then
            If ma.mh.Komoku(7) <> "" Then
                btv = ma.ml.sne & ma.mh.Komoku(7)
                saEffectSString = ma.mh.PLeft
                If YousiBairitu = 1.4 Then     'A3
                    saEffectSString1 = ma.mh.PTop + 1
                Else                  'A4
                    saEffectSString1 = ma.mh.PTop - 4
                End If
                g.DrawString(btv, gothicFont, System.Drawing.Brushes.Black, saEffectSString, saEffectSString1)
            End If
            If ma.mh.Komoku(4) <> "" Then
                btv = ma.ml.snf & ma.mh.Komoku(4)
                ' Komoku(4) takes the row below Komoku(7) only when that row was printed.
                ' Otherwise it moves up into the same slot, so no blank row is left.
                If (ma.mh.Komoku(7) <> "") Then
                    If YousiBairitu = 1.4 Then     'A3
                        saEffectSString1 = ma.mh.PTop + 4
                    Else                  'A4
                        saEffectSString1 = ma.mh.PTop - 1
                    End If
                Else
                    If YousiBairitu = 1.4 Then     'A3
                        saEffectSString1 = ma.mh.PTop + 1
                    Else                  'A4
                        saEffectSString1 = ma.mh.PTop - 4
                    End If
                End If
                saEffectSString = ma.mh.PLeft
                g.DrawString(btv, gothicFont, System.Drawing.Brushes.Black, saEffectSString, saEffectSString1)
            End If
        End If

        ' The mark is measured once and then drawn centred on five points 50 mm apart, at PTop +
        ' 40, 90, 140, 190 and 240. Subtracting half the measured width and height puts the text's
        ' centre on each point.
        If (YousiBairitu = 1.4) Then
            sz = 72
            gothicFont.Dispose()
            gothicFont = New Font(ma.ml.Ό, sz, FontStyle.Bold)
            btw = ma.ml.sng
            ' The 5000 mm layout width is far wider than the page, so the string is measured
            ' without wrapping.
            textSize = g.MeasureString(btw, gothicFont, 5000, strFormat)
            saEffectSString = 205 - textSize.Width / 2
            saEffectSString1 = ma.mh.PTop + 40 - textSize.Height / 2
            g.DrawString(btw, gothicFont, System.Drawing.Brushes.Gray, saEffectSString, saEffectSString1)
            saEffectSString = 205 - textSize.Width / 2
            saEffectSString1 = ma.mh.PTop + 90 - textSize.Height / 2
            g.DrawString(btw, gothicFont, System.Drawing.Brushes.Gray, saEffectSString, saEffectSString1)
            saEffectSString = 205 - textSize.Width / 2
            saEffectSString1 = ma.mh.PTop + 140 - textSize.Height / 2
            g.DrawString(btw, gothicFont, System.Drawing.Brushes.Gray, saEffectSString, saEffectSString1)
            saEffectSString = 205 - textSize.Width / 2
            saEffectSString1 = ma.mh.PTop + 190 - textSize.Height / 2
            g.DrawString(btw, gothicFont, System.Drawing.Brushes.Gray, saEffectSString, saEffectSString1)

            buh = btw
            saEffectSString = 205 - textSize.Width / 2
            saEffectSString1 = ma.mh.PTop + 240 - textSize.Height / 2
            g.DrawString(btw, gothicFont, System.Drawing.Brushes.Gray, saEffectSString, saEffectSString1)
        Else
            sz = 72
            gothicFont.Dispose()
            gothicFont = New Font(ma.ml.Ό, sz, FontStyle.Bold)
            ' The A4 branch stamps ma.ml.nsq instead of ma.ml.sng, centred at x 105 rather than
            ' 205.
            btw = ma.ml.nsq
            textSize = g.MeasureString(btw, gothicFont, 5000, strFormat)
            saEffectSString = 105 - textSize.Width / 2
            saEffectSString1 = ma.mh.PTop + 40 - textSize.Height / 2
            g.DrawString(btw, gothicFont, System.Drawing.Brushes.Gray, saEffectSString, saEffectSString1)
            saEffectSString = 105 - textSize.Width / 2
            saEffectSString1 = ma.mh.PTop + 90 - textSize.Height / 2
            g.DrawString(btw, gothicFont, System.Drawing.Brushes.Gray, saEffectSString, saEffectSString1)
            saEffectSString = 105 - textSize.Width / 2
            saEffectSString1 = ma.mh.PTop + 140 - textSize.Height / 2
            g.DrawString(btw, gothicFont, System.Drawing.Brushes.Gray, saEffectSString, saEffectSString1)
            buh = btw
            saEffectSString = 105 - textSize.Width / 2
            saEffectSString1 = ma.mh.PTop + 190 - textSize.Height / 2
            g.DrawString(btw, gothicFont, System.Drawing.Brushes.Gray, saEffectSString, saEffectSString1)
            saEffectSString = 105 - textSize.Width / 2
            saEffectSString1 = ma.mh.PTop + 240 - textSize.Height / 2
            g.DrawString(btw, gothicFont, System.Drawing.Brushes.Gray, saEffectSString, saEffectSString1)
        End If

        sz = 10.5
        gothicFont.Dispose()
        gothicFont = New System.Drawing.Font(ma.mh.InsatuFont, sz, System.Drawing.FontStyle.Regular)
        If Checkページ印刷.Checked Then
            If bpj = 31 And Check平面図.Checked And SectionStartPage(1) > 0 And SectionStartPage(1) > RunningPageNo Then
                btv = ma.ml.nsy & SectionStartPage(1)
                RunningPageNo = SectionStartPage(1)
            ElseIf bpj = 32 And Check金物一覧表.Checked And Check平面図金物.Checked And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                ' Arithmetic binds tighter than &, so the number printed is SectionStartPage(30) +
                ' 1, not the text with "1" appended.
                btv = ma.ml.nsy & SectionStartPage(30) + 1
                RunningPageNo = SectionStartPage(30) + 1
            ElseIf bpj = 32 And Not Check金物一覧表.Checked And Check平面図金物.Checked And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                btv = ma.ml.nsy & SectionStartPage(30) + 1
                RunningPageNo = SectionStartPage(30) + 1
            ElseIf Check表紙.Checked Then
                btv = ma.ml.nsy & RunningPageNo
            Else
                ' Fix drops any fraction. A start number of zero, a negative one or non-numeric
                ' text uses the raw counter. Otherwise the number is offset, e.g. RunningPageNo 3 with start
                ' 10 prints 12.
                If Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                    btv = ma.ml.nsy & RunningPageNo
                Else
                    btv = ma.ml.nsy & (RunningPageNo + Fix(Val(Text印刷開始番号.Text)) - 1)
                End If
            End If
            ' The counter advances after the number is chosen, so each call adds exactly one, even
            ' right after a jump.
            RunningPageNo = RunningPageNo + 1
            ' The centred form appends ma.ml.nsz and sets the text's bottom edge at PTop + 275. It
            ' is centred on PLeft + 90 when YousiBairitu is 1, else on PLeft + 180.
            If Check頁印刷中央下.Checked Then
                btv = btv & ma.ml.nsz
                textSize = g.MeasureString(btv, gothicFont, 1000, strFormat)
                ' Here only YousiBairitu exactly 1 uses the narrower offsets; every other value uses the
                ' wide ones.
                If YousiBairitu = 1 Then
                    saEffectSString = ma.mh.PLeft + 90 - textSize.Width / 2
                Else
                    saEffectSString = ma.mh.PLeft + 180 - textSize.Width / 2
                End If
                saEffectSString1 = ma.mh.PTop + 275 - textSize.Height
                g.DrawString(btv, gothicFont, System.Drawing.Brushes.Black, saEffectSString, saEffectSString1)
            Else
                ' Otherwise the number is right-aligned in the title row. E.g. PLeft 17 and a
                ' width of 8 mm give x 184 when YousiBairitu is 1.
                textSize = g.MeasureString(btv, gothicFont, 1000, strFormat)
                If YousiBairitu = 1 Then
                    saEffectSString = ma.mh.PLeft + 175 - textSize.Width
                Else
                    saEffectSString = ma.mh.PLeft + 385 - textSize.Width
                End If
                saEffectSString1 = ma.mh.PTop - 10
                g.DrawString(btv, gothicFont, System.Drawing.Brushes.Black, saEffectSString, saEffectSString1)
            End If
        End If
        ' Releases the last font together with the pen and brush created at the start.
        gothicFont.Dispose()
        blackPen.Dispose()
        blackBrush.Dispose()

    End Sub

End Class
