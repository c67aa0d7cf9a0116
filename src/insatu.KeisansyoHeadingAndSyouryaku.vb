' Draws the header area of a printed calculation page onto a Graphics surface measured in
' millimetres. The drawing method first derives the left and top margins (mh.PLeft, mh.PTop) from
' the printable offsets, and every later position is relative to them, so that step must come
' first. It then draws these in order: a version line built into the shared field btv, item lines
' from mh.Komoku, five large gray copies of one string, and an optional page number that advances
' the shared counter RunningPageNo once per call. Choice_Syouryaku is separate: it swaps btv for a
' paired string when btv equals one of a fixed set.
Imports Microsoft.VisualBasic.PowerPacks



Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call draws one page's header and, when page printing is on, uses up one page number. A
    ''' caller that draws the same page twice therefore skips a number.
    ''' </summary>
    Private Sub 計算書見出し描画(ByVal Grap As Graphics)

        Dim font As Font
        Dim f_size As Single
        Dim myPen As System.Drawing.Pen '黒の色鉛筆を作成
        myPen = New System.Drawing.Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim myBrus As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

        f_size = 9
        font = New Font(mh.InsatuFont, f_size, System.Drawing.FontStyle.Regular)

        Dim XX As Single
        Dim YY As Single

        Dim CenSize As System.Drawing.SizeF
        Dim cen As New System.Drawing.StringFormat

        ' Because the page unit is the millimetre, every offset below is in millimetres, for
        ' example PTop+275 for the bottom page number.
        Grap.PageUnit = GraphicsUnit.Millimeter

        ' The margin shrinks by PrintableOffsetX only while PrintableOffsetX is at most 5, e.g. PrintableOffsetX = 3 gives 17 mm. Above 5
        ' it is fixed at 15 mm. A negative PrintableOffsetX widens it, e.g. -2 gives 22 mm.
        If PrintableOffsetX <= 5 Then
            mh.PLeft = 20 - PrintableOffsetX
        Else
            mh.PLeft = 15
        End If


        ' This follows the same rule as the left margin, e.g. PrintableOffsetY = 2 gives 14 mm and anything
        ' above 5 gives 11 mm.
        If PrintableOffsetY <= 5 Then
            mh.PTop = 16 - PrintableOffsetY
        Else
            mh.PTop = 11
        End If

        ' The centre-bottom option takes 4 mm off the margin after the offset rule. For example,
        ' PrintableOffsetX = 3 gives 17, then 13 mm.
        If Check頁印刷中央下.Checked Then
            mh.PLeft = mh.PLeft - 4
        End If

        Dim tt As String
        tt = ""
        ' Mid is 1-based, so this keeps VERSION from its fifth character onward.
        tt = ma.ml.Λҹ() & Mid(ma.mh.VERSION, 5)
        ' Val returns 0 for an empty or non-numeric bsv as well as for "0". All of those take the
        ' first form, and bsv is not printed.
        If Val(bsv) = 0 Then
            btv = ma.ml.nsp() & tt & ma.mh.VERSIONSUB & ma.ml.mfo()
        Else
            btv = bsv & ma.ml.ΛҺ() & tt & ma.mh.VERSIONSUB & ma.ml.mfo()
        End If

        ' KeisanHoho 11 appends one of two strings depending on 建物重量選択Chk. KeisanHoho 12 appends
        ' one of three strings for 建物重量選択3Chk values 1 to 3. Any other value of either adds
        ' nothing.
        If mh.KeisanHoho = 11 Then
            If mh.建物重量選択Chk Then
                btv = btv & ma.ml.Λһ()
            Else
                btv = btv & ma.ml.ΛӘ()
            End If
        ElseIf mh.KeisanHoho = 12 Then
            If mh.建物重量選択3Chk = 1 Then
                btv = btv & ma.ml.Λә()
            ElseIf mh.建物重量選択3Chk = 2 Then
                btv = btv & ma.ml.ΛӨ()
            ElseIf mh.建物重量選択3Chk = 3 Then
                btv = btv & ma.ml.Λө()
            End If
        End If

        f_size = 8
        font = New Font(mh.InsatuFont, f_size, System.Drawing.FontStyle.Regular)

        XX = mh.PLeft

        ' When YousiBairitu is 1.4 the header lines start 5 mm higher than otherwise. They are spaced 3 mm
        ' apart in both layouts.
        If YousiBairitu = 1.4 Then
            YY = mh.PTop - 5
        Else
            YY = mh.PTop - 10
        End If
        Grap.DrawString(btv, font, Brushes.Black, XX, YY)

        ' Komoku(0) is always drawn as the second header line, 3 mm below the first.
        btv = mh.Komoku(0)
        XX = mh.PLeft
        If YousiBairitu = 1.4 Then
            YY = mh.PTop - 2
        Else
            YY = mh.PTop - 7
        End If
        Grap.DrawString(btv, font, Brushes.Black, XX, YY)

        ' When btp = 1, the Komoku(4) line moves up into the Komoku(7) slot if Komoku(7) is empty,
        ' so no blank row is left. With YousiBairitu 1 and both items present, the rows sit at
        ' PTop-10, -7, -4 and -1.
        If btp = 1 Then
            If mh.Komoku(7) <> "" Then
                btv = ma.ml.sne() & mh.Komoku(7)
                XX = mh.PLeft
                If YousiBairitu = 1.4 Then
                    YY = mh.PTop + 1
                Else
                    YY = mh.PTop - 4
                End If
                Grap.DrawString(btv, font, Brushes.Black, XX, YY)
            End If

            If mh.Komoku(4) <> "" Then
                btv = ma.ml.snf() & mh.Komoku(4)
                If mh.Komoku(7) <> "" Then
                    If YousiBairitu = 1.4 Then
                        YY = mh.PTop + 4
                    Else
                        YY = mh.PTop - 1
                    End If
                Else
                    If YousiBairitu = 1.4 Then
                        YY = mh.PTop + 1
                    Else
                        YY = mh.PTop - 4
                    End If
                End If

                XX = mh.PLeft
                Grap.DrawString(btv, font, Brushes.Black, XX, YY)
            End If

        End If


        ' The large gray string is measured once and drawn five times, with centres 50 mm apart
        ' from PTop+40 to PTop+240. Its horizontal centre is fixed at 205 mm, or 105 mm in the
        ' other layout, so it does not follow PLeft or the centre-bottom shift.
        If YousiBairitu = 1.4 Then
            f_size = 72
            font = New Font(ma.ml.Ό(), f_size, System.Drawing.FontStyle.Bold)
            btw = ma.ml.sng()
            ' A wrap width of 5000 mm is far wider than the page, so in practice the string is
            ' measured as one line.
            CenSize = Grap.MeasureString(btw, font, 5000, cen)

            '１行目
            XX = 25 + 180 - CenSize.Width / 2
            YY = mh.PTop + 40 - CenSize.Height / 2
            Grap.DrawString(btw, font, Brushes.Gray, XX, YY)

            '２行目
            XX = 25 + 180 - CenSize.Width / 2
            YY = mh.PTop + 90 - CenSize.Height / 2
            Grap.DrawString(btw, font, Brushes.Gray, XX, YY)

            '３行目
            XX = 25 + 180 - CenSize.Width / 2
            YY = mh.PTop + 140 - CenSize.Height / 2
            Grap.DrawString(btw, font, Brushes.Gray, XX, YY)

            '４行目
            XX = 25 + 180 - CenSize.Width / 2
            YY = mh.PTop + 190 - CenSize.Height / 2
            Grap.DrawString(btw, font, Brushes.Gray, XX, YY)

            '５行目
            buh = btw
            XX = 25 + 180 - CenSize.Width / 2
            YY = mh.PTop + 240 - CenSize.Height / 2
            Grap.DrawString(btw, font, Brushes.Gray, XX, YY)

        Else

            f_size = 72

            font = New Font(ma.ml.Ό(), f_size, System.Drawing.FontStyle.Bold)

            btw = ma.ml.nsq()

            CenSize = Grap.MeasureString(btw, font, 5000, cen)

            '１行目
            XX = 25 + 80 - CenSize.Width / 2
            YY = mh.PTop + 40 - CenSize.Height / 2
            Grap.DrawString(btw, font, Brushes.Gray, XX, YY)

            '２行目
            XX = 25 + 80 - CenSize.Width / 2
            YY = mh.PTop + 90 - CenSize.Height / 2
            Grap.DrawString(btw, font, Brushes.Gray, XX, YY)

            '３行目
            XX = 25 + 80 - CenSize.Width / 2
            YY = mh.PTop + 140 - CenSize.Height / 2
            Grap.DrawString(btw, font, Brushes.Gray, XX, YY)

            '４行目
            buh = btw
            XX = 25 + 80 - CenSize.Width / 2
            YY = mh.PTop + 190 - CenSize.Height / 2
            Grap.DrawString(btw, font, Brushes.Gray, XX, YY)

            '５行目
            XX = 25 + 80 - CenSize.Width / 2
            YY = mh.PTop + 240 - CenSize.Height / 2
            Grap.DrawString(btw, font, Brushes.Gray, XX, YY)
        End If

        ' The page number uses 10.5 pt, larger than the 8 pt header lines.
        f_size = 10.5
        font = New Font(mh.InsatuFont, f_size, System.Drawing.FontStyle.Regular)

        ' RunningPageNo is the running page counter. It is read here and advanced after every numbered page.
        If Checkページ印刷.Checked Then

            ' Here the counter can jump forward to a section's start page, but only when that page
            ' is positive and ahead of RunningPageNo. These branches never move it backwards. For
            ' example, a counter of 4 with SectionStartPage(1) = 9 prints 9.
            If bpj = 31 And Check平面図.Checked And SectionStartPage(1) > 0 And SectionStartPage(1) > RunningPageNo Then
                btv = ma.ml.nsy() & SectionStartPage(1)
                RunningPageNo = SectionStartPage(1)

            ElseIf bpj = 32 And Check金物一覧表.Checked And Check平面図金物.Checked And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                btv = ma.ml.nsy() & CStr(SectionStartPage(30) + 1)
                RunningPageNo = SectionStartPage(30) + 1

            ElseIf bpj = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                btv = ma.ml.nsy() & CStr(SectionStartPage(30) + 1)
                RunningPageNo = SectionStartPage(30) + 1

            Else

                ' With a cover page, the raw counter is printed and the start number is ignored.
                If Check表紙.Checked Then
                    btv = ma.ml.nsy() & RunningPageNo
                Else
                    ' Fix truncates the parsed value, so "5.7" acts as 5. Empty, non-numeric, zero
                    ' or negative input leaves the counter unchanged.
                    If Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                        btv = ma.ml.nsy() & RunningPageNo
                    Else
                        ' The start number offsets the counter, e.g. RunningPageNo = 1 with start 5 prints
                        ' 5.
                        btv = ma.ml.nsy() & CStr(RunningPageNo + Fix(Val(Text印刷開始番号.Text)) - 1)
                    End If
                End If
            End If
            ' The increment happens after the number is composed, including after a jump. A jump
            ' to 12 prints 12 and leaves 13 for the next page.
            RunningPageNo = RunningPageNo + 1

            If Check頁印刷中央下.Checked = True Then
                ' The suffix is appended before measuring, so the centring covers the whole
                ' printed text.
                btv = btv & ma.ml.nsz()
                CenSize = Grap.MeasureString(btv, font, 1000, cen)
                ' Only YousiBairitu = 1 centres on PLeft+90. Every other value, 1.4 included, centres on
                ' PLeft+180.
                If YousiBairitu = 1 Then
                    XX = (mh.PLeft + 90) - CenSize.Width / 2
                Else
                    XX = (mh.PLeft + 180) - CenSize.Width / 2
                End If

                ' Subtracting the measured height puts the bottom of the text at PTop+275 mm.
                YY = (mh.PTop + 275) - CenSize.Height
                Grap.DrawString(btv, font, Brushes.Black, XX, YY)
            Else
                CenSize = Grap.MeasureString(btv, font, 1000, cen)
                If YousiBairitu = 1 Then
                    ' The page number is right-aligned so that it ends at PLeft+175, or PLeft+385
                    ' for other YousiBairitu values.
                    XX = (mh.PLeft + 175) - CenSize.Width
                Else
                    XX = (mh.PLeft + 385) - CenSize.Width
                End If

                ' The top-right number shares the row of the first header line in the non-1.4
                ' layout.
                YY = mh.PTop - 10

                Grap.DrawString(btv, font, Brushes.Black, XX, YY)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads and rewrites the shared field btv, so the caller sets btv first and reads it
    ''' afterwards. The tests run in order and the first match wins, so if two compared strings were
    ''' equal the later pair would never apply. If nothing matches, btv is left as it was.
    ''' </summary>
    Private Sub Choice_Syouryaku()

        If btv = ma.ml.ouy() Then
            btv = ma.ml.ΜЛ()

        ElseIf btv = ma.ml.ouz() Then
            btv = ma.ml.ΜМ()

        ElseIf btv = ma.ml.ova() Then
            btv = ma.ml.ΜН()

        ElseIf btv = ma.ml.ovb() Then
            btv = ma.ml.ΜО()

        ElseIf btv = ma.ml.ovc() Then
            btv = ma.ml.ΜП()

        ElseIf btv = ma.ml.ovd() Then
            btv = ma.ml.ΜР()

        ElseIf btv = ma.ml.ove() Then
            btv = ma.ml.ΜС()

        ElseIf btv = ma.ml.ovf() Then
            btv = ma.ml.ΜТ()

        ElseIf btv = ma.ml.ovg() Then
            btv = ma.ml.ΜУ()

        ElseIf btv = ma.ml.ovh() Then
            btv = ma.ml.ΜФ()

        ElseIf btv = ma.ml.ovi() Then
            btv = ma.ml.ΜЧ()

        ElseIf btv = ma.ml.ovj() Then
            btv = ma.ml.ΜЦ()

        ElseIf btv = ma.ml.ovk() Then
            btv = ma.ml.ttl()

        ElseIf btv = ma.ml.ovl() Then
            btv = ma.ml.ΜШ()

        ElseIf btv = ma.ml.ovm() Then
            btv = ma.ml.ΜЩ()

        ElseIf btv = ma.ml.ovn() Then
            btv = ma.ml.ΜЪ()

        ElseIf btv = ma.ml.ovo() Then
            btv = ma.ml.ΜЫ()

        ElseIf btv = ma.ml.ovp() Then
            btv = ma.ml.ΜЬ()

        ElseIf btv = ma.ml.ovq() Then
            btv = ma.ml.ΜЭ()

        ElseIf btv = ma.ml.ovr() Then
            btv = ma.ml.ΜЮ()

        ElseIf btv = ma.ml.ovs() Then
            btv = ma.ml.ΜЯ()

        ElseIf btv = ma.ml.ovt() Then
            btv = ma.ml.Μа()

        ElseIf btv = ma.ml.trc() Then
            btv = ma.ml.Μб()

        ElseIf btv = ma.ml.ovu() Then
            btv = ma.ml.Μв()

        ElseIf btv = ma.ml.ovv() Then
            btv = ma.ml.Μг()

        ElseIf btv = ma.ml.ovw() Then
            btv = ma.ml.Μд()

        ElseIf btv = ma.ml.ovx() Then
            btv = ma.ml.Μе()

        ElseIf btv = ma.ml.ovy() Then
            btv = ma.ml.Μж()

        ElseIf btv = ma.ml.ovz() Then
            btv = ma.ml.Μз()

        ElseIf btv = ma.ml.owa() Then
            btv = ma.ml.Μи()

        ElseIf btv = ma.ml.owb() Then
            btv = ma.ml.Μй()

        ElseIf btv = ma.ml.owc() Then
            btv = ma.ml.Μк()

        ElseIf btv = ma.ml.owd() Then
            btv = ma.ml.Μл()

        ElseIf btv = ma.ml.owe() Then
            btv = ma.ml.Μм()

        ElseIf btv = ma.ml.owf() Then
            ' This is the final pair. Adding a new pair means another ElseIf before End If.
            btv = ma.ml.Μн()

        End If

    End Sub

End Class
