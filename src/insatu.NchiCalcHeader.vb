' Draws the page header of the N-value calculation printout in millimetre units. It first writes
' the left and top margins into ma.mh.PLeft and ma.mh.PTop from the printable offsets, and every
' later position in the method is measured from those two values. It then draws three to four
' small header rows built from version text, the calculation method and Komoku entries. Next it
' stamps five large grey copies of a text down the page. If page printing is on, it draws a page
' number and advances RunningPageNo.
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Drawing.Drawing2D
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Besides drawing, the method writes btv, btw, buh and RunningPageNo. RunningPageNo goes up by
    ''' one on each call while page printing is on, so calling this twice for one page skips a
    ''' number.
    ''' </summary>
    Private Sub N値計算見出し描画(ByVal g As Graphics)
        Dim fnt As Font
        Dim S As Single
        Dim p1 As Pen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim MyBrush As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        S = 9
        fnt = New Font(ma.mh.InsatuFont, S, FontStyle.Regular)
        Dim S1 As Single
        Dim S2 As Single
        Dim sf As StringFormat = New StringFormat()
        ' Setting PageUnit before any drawing puts every coordinate below in millimetres, and
        ' MeasureString sizes come back in millimetres too.
        g.PageUnit = GraphicsUnit.Millimeter
        ' Offsets of 5 or less narrow the margin, so PrintableOffsetX=3 gives PLeft 17. Anything above 5 is
        ' fixed at 15. Negative values widen it.
        If PrintableOffsetX <= 5 Then
            ma.mh.PLeft = 20 - PrintableOffsetX
        Else
            ma.mh.PLeft = 15
        End If
        ' PrintableOffsetY=2 gives PTop 14. Anything above 5 is fixed at 11.
        If PrintableOffsetY <= 5 Then
            ma.mh.PTop = 16 - PrintableOffsetY
        Else
            ma.mh.PTop = 11
        End If
        ' Bottom-centred numbering moves the whole layout 4 mm left, so an offset of 3 gives PLeft
        ' 13 instead of 17.
        If Check頁印刷中央下.Checked = True Then
            ma.mh.PLeft -= 4
        End If
        Dim sz As SizeF
        Dim VVV As String = ""
        VVV = ma.ml.Λҹ() & Mid(ma.mh.VERSION, 5)
        ' Val gives 0 for an empty or non-numeric bsv, so in those cases bsv is left out of the
        ' first row.
        If Val(bsv) = 0 Then
            btv = ma.ml.nsp() & VVV & ma.mh.VERSIONSUB & ma.ml.mfo()
        Else
            btv = bsv & ma.ml.ΛҺ() & VVV & ma.mh.VERSIONSUB & ma.ml.mfo()
        End If
        ' Only KeisanHoho 11 and 12 add a further suffix. For 12, a 建物重量選択3Chk outside 1 to 3 adds
        ' nothing.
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

        S = 8
        ' The 9 pt font is disposed before the 8 pt font used for the header rows replaces it.
        fnt.Dispose()
        fnt = New Font(ma.mh.InsatuFont, S, FontStyle.Regular)

        S1 = ma.mh.PLeft
        ' When YousiBairitu is 1.4, the header rows sit 5 mm lower. In both layouts the rows are 3 mm
        ' apart.
        If YousiBairitu = 1.4 Then
            S2 = ma.mh.PTop - 5
        Else
            S2 = ma.mh.PTop - 10
        End If
        g.DrawString(btv, fnt, Brushes.Black, S1, S2)
        btv = ma.mh.Komoku(0)
        S1 = ma.mh.PLeft
        If YousiBairitu = 1.4 Then
            S2 = ma.mh.PTop - 2
        Else
            S2 = ma.mh.PTop - 7
        End If
        g.DrawString(btv, fnt, Brushes.Black, S1, S2)
        ' The Komoku(4) row moves up into the Komoku(7) slot when Komoku(7) is empty, so no blank
        ' row is left. With PTop 14 in the other layout, Komoku(7) prints at 10 and Komoku(4) at
        ' 13, or Komoku(4) prints at 10 alone.
        If btp = 1 Then
            If ma.mh.Komoku(7) <> "" Then
                btv = ma.ml.sne() & ma.mh.Komoku(7)
                S1 = ma.mh.PLeft
                If YousiBairitu = 1.4 Then
                    S2 = ma.mh.PTop + 1
                Else
                    S2 = ma.mh.PTop - 4
                End If
                g.DrawString(btv, fnt, Brushes.Black, S1, S2)
            End If
            If ma.mh.Komoku(4) <> "" Then
                btv = ma.ml.snf() & ma.mh.Komoku(4)
                If ma.mh.Komoku(7) <> "" Then
                    If YousiBairitu = 1.4 Then
                        S2 = ma.mh.PTop + 4
                    Else
                        S2 = ma.mh.PTop - 1
                    End If
                Else
                    If YousiBairitu = 1.4 Then
                        S2 = ma.mh.PTop + 1
                    Else
                        S2 = ma.mh.PTop - 4
                    End If
                End If
                S1 = ma.mh.PLeft
                g.DrawString(btv, fnt, Brushes.Black, S1, S2)
            End If
        End If
        ' The text is measured once, and each copy is centred on x = 205 mm (1.4 layout) or 105
        ' mm. Vertically the copies sit at PTop + 40, 90, 140, 190 and 240, which is 50 mm apart.
        ' The two layouts take their text from different calls, and buh keeps a copy of it.
        If YousiBairitu = 1.4 Then
            S = 72
            fnt.Dispose()
            fnt = New Font(ma.ml.Ό(), S, FontStyle.Bold)
            btw = ma.ml.sng()
            sz = g.MeasureString(btw, fnt, 5000, sf)
            ' For a text 60 mm wide, the copy starts at 205 - 30 = 175 mm.
            S1 = 205 - sz.Width / 2
            S2 = ma.mh.PTop + 40 - sz.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, S1, S2)
            S1 = 205 - sz.Width / 2
            S2 = ma.mh.PTop + 90 - sz.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, S1, S2)
            S1 = 205 - sz.Width / 2
            S2 = ma.mh.PTop + 140 - sz.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, S1, S2)
            S1 = 205 - sz.Width / 2
            S2 = ma.mh.PTop + 190 - sz.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, S1, S2)

            buh = btw
            S1 = 205 - sz.Width / 2
            S2 = ma.mh.PTop + 240 - sz.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, S1, S2)
        Else
            S = 72
            fnt.Dispose()
            fnt = New Font(ma.ml.Ό(), S, FontStyle.Bold)

            btw = ma.ml.nsq()
            sz = g.MeasureString(btw, fnt, 5000, sf)
            S1 = 105 - sz.Width / 2
            S2 = ma.mh.PTop + 40 - sz.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, S1, S2)
            S1 = 105 - sz.Width / 2
            S2 = ma.mh.PTop + 90 - sz.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, S1, S2)
            S1 = 105 - sz.Width / 2
            S2 = ma.mh.PTop + 140 - sz.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, S1, S2)
            buh = btw
            S1 = 105 - sz.Width / 2
            S2 = ma.mh.PTop + 190 - sz.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, S1, S2)
            S1 = 105 - sz.Width / 2
            S2 = ma.mh.PTop + 240 - sz.Height / 2
            g.DrawString(btw, fnt, Brushes.Gray, S1, S2)
        End If
        S = 10.5
        fnt.Dispose()
        fnt = New Font(ma.mh.InsatuFont, S, FontStyle.Regular)
        If Checkページ印刷.Checked = True Then
            ' For bpj 31 or 32 with the matching boxes checked, the counter jumps to the section's
            ' start page, plus 1 for index 30. It jumps only when that page is ahead of the
            ' counter, so numbering never goes backwards. With SectionStartPage(1) = 12 and
            ' RunningPageNo = 5, this prints 12 and leaves the counter at 13.
            If bpj = 31 And Check平面図.Checked = True And SectionStartPage(1) > 0 And SectionStartPage(1) > RunningPageNo Then
                '計算モード　平面図
                btv = ma.ml.nsy() & SectionStartPage(1)
                RunningPageNo = SectionStartPage(1)
            ElseIf bpj = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                '計算モード　金物一覧表
                btv = ma.ml.nsy() & SectionStartPage(30) + 1
                RunningPageNo = SectionStartPage(30) + 1
            ElseIf bpj = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                '計算モード　金物一覧表
                btv = ma.ml.nsy() & SectionStartPage(30) + 1
                RunningPageNo = SectionStartPage(30) + 1
            ElseIf Check表紙.Checked = True Then '表紙印刷対応
                btv = ma.ml.nsy() & RunningPageNo
            ElseIf Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                btv = ma.ml.nsy() & RunningPageNo
            Else
                ' The counter is shifted by the start number. With start 10, the first page
                ' (RunningPageNo=1) prints 10. A start that is empty, non-numeric or 0 or less prints the
                ' raw counter.
                btv = ma.ml.nsy() & RunningPageNo + Fix(Val(Text印刷開始番号.Text)) - 1
            End If
            ' The counter advances only after the number text is built, so the next call prints
            ' the following page.
            RunningPageNo += 1
            ' Bottom-centred numbers get a suffix and are centred on PLeft + 90 when YousiBairitu
            ' is exactly 1, otherwise on PLeft + 180. Their bottom edge sits at PTop + 275.
            If Check頁印刷中央下.Checked = True Then
                btv += ma.ml.nsz()
                sz = g.MeasureString(btv, fnt, 1000, sf)
                If YousiBairitu = 1 Then
                    S1 = ma.mh.PLeft + 90 - sz.Width / 2
                Else
                    S1 = ma.mh.PLeft + 180 - sz.Width / 2
                End If
                S2 = ma.mh.PTop + 275 - sz.Height
                g.DrawString(btv, fnt, Brushes.Black, S1, S2)
            Else
                ' Otherwise the number is right-aligned so it ends at PLeft + 175 or PLeft + 385.
                ' It sits at PTop - 10, the row used by the first header line in the non-1.4
                ' layout.
                sz = g.MeasureString(btv, fnt, 1000, sf)
                If YousiBairitu = 1 Then
                    S1 = ma.mh.PLeft + 175 - sz.Width
                Else
                    S1 = ma.mh.PLeft + 385 - sz.Width
                End If
                S2 = ma.mh.PTop - 10
                g.DrawString(btv, fnt, Brushes.Black, S1, S2)
            End If
        End If
        ' Only the font and StringFormat built in this method are released here.
        fnt.Dispose()
        sf.Dispose()
        p1.Dispose()
        MyBrush.Dispose()

    End Sub

End Class
