' Draws one print page's header and watermark onto a Graphics in millimetres, and forwards one
' call to ma.mh. The drawing method first sets the left and top margins in ma.mh.PLeft and
' ma.mh.PTop from the printable offsets. Every later position is measured from those two margins.
' It then writes the header lines and repeats a large gray string five times down the page. Last,
' when page printing is on, it places a page number and advances the shared RunningPageNo, so each
' call should match one printed page. Layout branches on YousiBairitu, and the class fields btv,
' btw and buh are overwritten along the way.
Partial Public Class insatu 'Form
    Inherits System.Windows.Forms.Form

#Region " 印刷 "

#End Region


    ''' <summary>
    ''' Draws one page header onto G. The page counter RunningPageNo is updated as a side effect.
    ''' </summary>
    Private Sub 軸組図斜め見出し描画1(ByVal G As Graphics)
        Dim myPen As Pen
        Dim myBrush As SolidBrush
        Dim FntSize As Single
        Dim Fnt As Font
        Dim x As Single
        Dim y As Single

        'レイアウト
        myPen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))

        myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        FntSize = 9
        Fnt = New Font(ma.mh.InsatuFont, FntSize, FontStyle.Regular)
        Dim sf As StringFormat

        sf = New StringFormat()
        ' Switching to millimetres must come before any MeasureString call, so the measured widths
        ' and heights used to centre text are in the same unit as the fixed offsets below.
        G.PageUnit = System.Drawing.GraphicsUnit.Millimeter
        ' A PrintableOffsetX of 0–5 gives a 20–15 mm left margin (PrintableOffsetX 3 gives 17). Anything above 5 clamps to
        ' 15.
        If PrintableOffsetX <= 5 Then
            ma.mh.PLeft = 20 - PrintableOffsetX
        Else
            ma.mh.PLeft = 15
        End If

        ' The same rule applies to the top: a PrintableOffsetY of 0–5 gives 16–11 mm, and above 5 gives 11.
        If PrintableOffsetY <= 5 Then
            ma.mh.PTop = 16 - PrintableOffsetY
        Else
            ma.mh.PTop = 11
        End If
        ' Every x position below derives from PLeft, so this 4 mm shift moves the whole header.
        ' For example, offset 3 gives 17, which becomes 13.
        If Check頁印刷中央下.Checked = True Then
            'ア４横修正 20180517
            ma.mh.PLeft = ma.mh.PLeft - 4
        End If

        Dim meas As SizeF
        Dim f As String
        f = ""
        ' Mid is 1-based, so VERSION contributes from its fifth character onward.
        f = ma.ml.Λҹ() & Mid(ma.mh.VERSION, 5)

        ' Val returns 0 for a blank or non-numeric bsv, so those cases take the first prefix. Any
        ' nonzero numeric bsv is kept and joined with a separator.
        If Val(bsv) = 0 Then
            btv = ma.ml.nsp() & f & ma.mh.VERSIONSUB & ma.ml.mfo()
        Else
            btv = bsv & ma.ml.ΛҺ() & f & ma.mh.VERSIONSUB & ma.ml.mfo()
        End If

        ' KeisanHoho 11 picks one of two suffixes by a Boolean, and 12 picks one by the values 1
        ' to 3. Any other method or selection value appends nothing.
        If ma.mh.KeisanHoho = 11 Then
            If ma.mh.建物重量選択Chk = True Then
                btv += ma.ml.Λһ()
            Else
                btv += ma.ml.ΛӘ()
            End If

        ElseIf ma.mh.KeisanHoho = 12 Then
            If ma.mh.建物重量選択3Chk = 1 Then
                btv += ma.ml.Λә()
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                btv += ma.ml.ΛӨ()
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                btv += ma.ml.Λө()
            End If

        End If


        FntSize = 8
        Fnt = New Font(ma.mh.InsatuFont, FntSize, FontStyle.Regular)
        x = ma.mh.PLeft
        ' The header lines test YousiBairitu = 1.4, but the page-number placement tests YousiBairitu = 1.
        If YousiBairitu = 1.4 Then
            ' The header lines sit 3 mm apart. With YousiBairitu 1.4 and PTop 11, they fall at 6,
            ' 9, 12 and 15 mm.
            y = ma.mh.PTop - 5
        Else
            y = ma.mh.PTop - 10
        End If
        G.DrawString(btv, Fnt, Brushes.Black, x, y)

        ' btv is reused, so the first header text is gone once it is drawn.
        btv = ma.mh.Komoku(0)

        x = ma.mh.PLeft

        If YousiBairitu = 1.4 Then
            y = ma.mh.PTop - 2
        Else
            y = ma.mh.PTop - 7
        End If
        G.DrawString(btv, Fnt, Brushes.Black, x, y)

        ' When Komoku(7) is empty, Komoku(4) moves up into its slot, so no blank line is left
        ' between the header rows.
        If btp = 1 Then

            If ma.mh.Komoku(7) <> "" Then

                btv = ma.ml.sne() & ma.mh.Komoku(7)
                x = ma.mh.PLeft
                If YousiBairitu = 1.4 Then
                    y = ma.mh.PTop + 1
                Else
                    y = ma.mh.PTop - 4
                End If
                G.DrawString(btv, Fnt, Brushes.Black, x, y)
            End If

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
                G.DrawString(btv, Fnt, Brushes.Black, x, y)
            End If

        End If

        ' The 5000 mm layout width keeps the 72-pt string on one line. Subtracting half the
        ' measured size centres each copy on x 205 and on y values 50 mm apart, from PTop+40 to
        ' PTop+240.
        If YousiBairitu = 1.4 Then
            FntSize = 72
            Fnt = New Font(ma.ml.Ό(), FntSize, FontStyle.Bold)

            btw = ma.ml.sng()
            meas = G.MeasureString(btw, Fnt, 5000, sf)

            x = 205 - meas.Width / 2
            y = ma.mh.PTop + 40 - meas.Height / 2
            G.DrawString(btw, Fnt, Brushes.Gray, x, y)

            x = 205 - meas.Width / 2
            y = ma.mh.PTop + 90 - meas.Height / 2
            G.DrawString(btw, Fnt, Brushes.Gray, x, y)

            x = 205 - meas.Width / 2
            y = ma.mh.PTop + 140 - meas.Height / 2
            G.DrawString(btw, Fnt, Brushes.Gray, x, y)

            x = 205 - meas.Width / 2
            y = ma.mh.PTop + 190 - meas.Height / 2
            G.DrawString(btw, Fnt, Brushes.Gray, x, y)

            buh = btw
            x = 205 - meas.Width / 2
            y = ma.mh.PTop + 240 - meas.Height / 2

            G.DrawString(btw, Fnt, Brushes.Gray, x, y)
        Else
            FntSize = 72
            Fnt = New Font(ma.ml.Ό(), FntSize, FontStyle.Bold)

            btw = ma.ml.nsq()
            meas = G.MeasureString(btw, Fnt, 5000, sf)

            ' Same five-copy pattern, centred on x 105 instead, using a different string.
            x = 105 - meas.Width / 2
            y = ma.mh.PTop + 40 - meas.Height / 2
            G.DrawString(btw, Fnt, Brushes.Gray, x, y)

            x = 105 - meas.Width / 2
            y = ma.mh.PTop + 90 - meas.Height / 2
            G.DrawString(btw, Fnt, Brushes.Gray, x, y)

            x = 105 - meas.Width / 2
            y = ma.mh.PTop + 140 - meas.Height / 2
            G.DrawString(btw, Fnt, Brushes.Gray, x, y)

            buh = btw
            x = 105 - meas.Width / 2
            y = ma.mh.PTop + 190 - meas.Height / 2
            G.DrawString(btw, Fnt, Brushes.Gray, x, y)

            x = 105 - meas.Width / 2
            y = ma.mh.PTop + 240 - meas.Height / 2

            G.DrawString(btw, Fnt, Brushes.Gray, x, y)
        End If


        FntSize = 10.5
        Fnt = New Font(ma.mh.InsatuFont, FntSize, FontStyle.Regular)
        ' With page printing unchecked, RunningPageNo is not advanced on this page.
        If Checkページ印刷.Checked = True Then

            ' The counter RunningPageNo persists between calls. When the stored page of a section (SectionStartPage(1),
            ' or SectionStartPage(30)+1) is ahead of it, the printed number jumps there and RunningPageNo resyncs to it.
            If bpj = 31 And Check平面図.Checked = True And SectionStartPage(1) > 0 And SectionStartPage(1) > RunningPageNo Then
                btv = ma.ml.nsy() & SectionStartPage(1)
                RunningPageNo = SectionStartPage(1)
            ElseIf bpj = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                btv = ma.ml.nsy() & (SectionStartPage(30) + 1)
                RunningPageNo = SectionStartPage(30) + 1
            ElseIf bpj = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                btv = ma.ml.nsy() & (SectionStartPage(30) + 1)
                RunningPageNo = SectionStartPage(30) + 1
            ElseIf Check表紙.Checked = True Then
                btv = ma.ml.nsy() & RunningPageNo
            Else
                ' A blank, non-numeric or non-positive start number leaves RunningPageNo as printed.
                If Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                    btv = ma.ml.nsy() & RunningPageNo
                Else
                    ' Because & binds looser than +, the number is summed before joining. For
                    ' example, RunningPageNo 3 with start number 10 prints 12.
                    btv = ma.ml.nsy() & RunningPageNo + Fix(Val(Text印刷開始番号.Text)) - 1
                End If
            End If

            ' The increment comes after btv is built. The printed number is the value before the
            ' increment, or the resynced section start, and the next call prints one more.
            RunningPageNo = RunningPageNo + 1

            If Check頁印刷中央下.Checked = True Then


                ' The number is centred horizontally and its bottom edge sits at PTop+275. For
                ' example, PLeft 13 with YousiBairitu 1 centres it at x 103.
                btv = btv & ma.ml.nsz()
                meas = G.MeasureString(btv, Fnt, 1000, sf)

                If YousiBairitu = 1 Then
                    x = ma.mh.PLeft + 90 - meas.Width / 2
                Else
                    x = ma.mh.PLeft + 180 - meas.Width / 2
                End If
                y = ma.mh.PTop + 275 - meas.Height

                G.DrawString(btv, Fnt, Brushes.Black, x, y)

            Else

                ' Subtracting the full width right-aligns the number at PLeft+175 or PLeft+385.
                ' Its top is 10 mm above PTop, level with the first header line when YousiBairitu
                ' is not 1.4.
                meas = G.MeasureString(btv, Fnt, 1000, sf)

                If YousiBairitu = 1 Then
                    x = ma.mh.PLeft + 175 - meas.Width

                Else
                    x = ma.mh.PLeft + 385 - meas.Width

                End If
                y = ma.mh.PTop - 10
                G.DrawString(btv, Fnt, Brushes.Black, x, y)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Passes straight through to SetugoKeisanAll on ma.mh, with no arguments and no other work.
    ''' </summary>
    Private Sub RunSetugoKeisanAll()

            ma.mh.SetugoKeisanAll()


    End Sub



End Class
