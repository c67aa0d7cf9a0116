' Draws one report page's header and background in millimetres: a version line built from bsv and
' version text plus a calculation-method suffix, the Komoku(0) line, optional Komoku(7) and
' Komoku(4) lines, five large gray marks spaced 50 mm apart down the page, and an optional page
' number. Every position is measured from ma.mh.PLeft and ma.mh.PTop, so those shared margins are
' set first. The page number comes from SectionStartPage jumps, the start-number box or the
' running count, and RunningPageNo is then moved past it so the next call continues the sequence.
Partial Public Class insatu
    Inherits Form

    ''' <summary>
    ''' Draws the report page frame with all coordinates in millimetres, and advances the page
    ''' counter RunningPageNo on every call that prints a number.
    ''' </summary>
    Private Sub pICON2(ByVal g As Graphics)
        Dim fnt As Font
        Dim fontSize As Single
        Dim brush As SolidBrush
        Dim pen As Pen
        Dim x As Single, y As Single
        Dim sf As New StringFormat
        Dim sz As SizeF
        Dim verText As String
        pen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        brush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        fontSize = 9
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        g.PageUnit = GraphicsUnit.Millimeter
        ' An offset of 5 or less gives a left margin of 20 minus the offset, for example 4 gives
        ' 16; at 5 it gives 15, matching the fixed value used for larger offsets.
        If PrintableOffsetX <= 5 Then
            ma.mh.PLeft = 20 - PrintableOffsetX
        Else
            ma.mh.PLeft = 15
        End If
        ' The same rule with a base of 16, so an offset of 3 gives a top of 13 and anything above
        ' 5 gives 11.
        If PrintableOffsetY <= 5 Then
            ma.mh.PTop = 16 - PrintableOffsetY
        Else
            ma.mh.PTop = 11
        End If
        If Check頁印刷中央下.Checked = True Then   '頁を中央下に印刷
            ma.mh.PLeft -= 4
        End If
        verText = ""
        ' Mid is 1-based, so only the fifth and later characters of VERSION are kept.
        verText = ma.ml.Λҹ() & Mid(ma.mh.VERSION, 5)
        ' Val returns 0 for an empty or non-numeric bsv as well as for "0", and then the nsp
        ' prefix is used in place of bsv.
        If Val(bsv) = 0 Then
            btv = ma.ml.nsp() & verText & ma.mh.VERSIONSUB & ma.ml.mfo()
        Else
            btv = bsv & ma.ml.ΛҺ() & verText & ma.mh.VERSIONSUB & ma.ml.mfo()
        End If
        ' Method 11 uses a boolean choice and method 12 a three-way value; with any other method,
        ' or a 12 choice outside 1 to 3, nothing is appended.
        If ma.mh.KeisanHoho = 11 Then
            If ma.mh.建物重量選択Chk = True Then  '建物重量の計算
                btv &= ma.ml.Λһ()
            Else
                btv &= ma.ml.ΛӘ()
            End If
        ElseIf ma.mh.KeisanHoho = 12 Then
            If ma.mh.建物重量選択3Chk = 1 Then  '建物重量の計算
                btv &= ma.ml.Λә()
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                btv &= ma.ml.ΛӨ()
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                btv &= ma.ml.Λө()
            End If
        End If
        ' Each font is disposed before the variable is pointed at a new one, so that font is not
        ' left undisposed.
        fnt.Dispose()
        fontSize = 8
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        x = ma.mh.PLeft
        ' YousiBairitu = 1.4 lowers the header by 5 mm and centres the background marks at x 205 instead of
        ' 105; page-number placement tests YousiBairitu = 1 instead, so other values take the Else branch
        ' in each test.
        If YousiBairitu = 1.4 Then
            y = ma.mh.PTop - 5
        Else
            y = ma.mh.PTop - 10
        End If
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        btv = ma.mh.Komoku(0)
        x = ma.mh.PLeft
        If YousiBairitu = 1.4 Then
            y = ma.mh.PTop - 2
        Else
            y = ma.mh.PTop - 7
        End If
        g.DrawString(btv, fnt, Brushes.Black, x, y)
        ' When Komoku(7) is empty, Komoku(4) moves up 3 mm into its slot; with PTop 11 and the
        ' Else spacing, Komoku(7) goes at y 7 and Komoku(4) at 10, or Komoku(4) alone at 7.
        If btp = 1 Then
            If ma.mh.Komoku(7) <> "" Then
                btv = ma.ml.sne() & ma.mh.Komoku(7)
                x = ma.mh.PLeft
                If YousiBairitu = 1.4 Then
                    y = ma.mh.PTop + 1
                Else
                    y = ma.mh.PTop - 4
                End If
                g.DrawString(btv, fnt, Brushes.Black, x, y)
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
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If
        End If
        If YousiBairitu = 1.4 Then
            fnt.Dispose()
            fontSize = 72
            fnt = New Font(ma.ml.Ό(), fontSize, FontStyle.Bold)
            btw = ma.ml.sng()
            ' The 5000 mm layout width keeps the 72-point mark on one line, so its measured size
            ' can centre each copy on x 205 and on y PTop+40 through PTop+240.
            sz = g.MeasureString(btw, fnt, 5000, sf)
            x = 205 - (sz.Width / 2)
            y = (ma.mh.PTop + 40) - (sz.Height / 2)
            g.DrawString(btw, fnt, Brushes.Gray, x, y)
            x = 205 - (sz.Width / 2)
            y = (ma.mh.PTop + 90) - (sz.Height / 2)
            g.DrawString(btw, fnt, Brushes.Gray, x, y)
            x = 205 - (sz.Width / 2)
            y = (ma.mh.PTop + 140) - (sz.Height / 2)
            g.DrawString(btw, fnt, Brushes.Gray, x, y)
            x = 205 - (sz.Width / 2)
            y = (ma.mh.PTop + 190) - (sz.Height / 2)
            g.DrawString(btw, fnt, Brushes.Gray, x, y)
            ' buh is left holding the mark text that was drawn.
            buh = btw
            x = 205 - (sz.Width / 2)
            y = (ma.mh.PTop + 240) - (sz.Height / 2)
            g.DrawString(btw, fnt, Brushes.Gray, x, y)

        Else
            fnt.Dispose()
            fontSize = 72
            fnt = New Font(ma.ml.Ό(), fontSize, FontStyle.Bold)
            btw = ma.ml.nsq()
            ' Same layout as the branch above, using the nsq text and centred on x 105.
            sz = g.MeasureString(btw, fnt, 5000, sf)
            x = 105 - (sz.Width / 2)
            y = (ma.mh.PTop + 40) - (sz.Height / 2)
            g.DrawString(btw, fnt, Brushes.Gray, x, y)
            x = 105 - (sz.Width / 2)
            y = (ma.mh.PTop + 90) - (sz.Height / 2)
            g.DrawString(btw, fnt, Brushes.Gray, x, y)
            x = 105 - (sz.Width / 2)
            y = (ma.mh.PTop + 140) - (sz.Height / 2)
            g.DrawString(btw, fnt, Brushes.Gray, x, y)
            buh = btw
            x = 105 - (sz.Width / 2)
            y = (ma.mh.PTop + 190) - (sz.Height / 2)
            g.DrawString(btw, fnt, Brushes.Gray, x, y)
            x = 105 - (sz.Width / 2)
            y = (ma.mh.PTop + 240) - (sz.Height / 2)
            g.DrawString(btw, fnt, Brushes.Gray, x, y)
        End If
        fnt.Dispose()
        fontSize = 10.5
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        If Checkページ印刷.Checked = True Then
            ' A section start that is still ahead of the count makes the number jump to it; for
            ' example, RunningPageNo 4 and SectionStartPage(1) 7 prints 7, and the increment below
            ' leaves the count at 8.
            If (bpj = 31 And Check平面図.Checked = True) And SectionStartPage(1) > 0 And SectionStartPage(1) > RunningPageNo Then
                btv = ma.ml.nsy() & SectionStartPage(1)
                RunningPageNo = SectionStartPage(1)
            ElseIf (bpj = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True) And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                btv = ma.ml.nsy() & SectionStartPage(30) + 1
                RunningPageNo = SectionStartPage(30) + 1
            ElseIf (bpj = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True) And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                btv = ma.ml.nsy() & SectionStartPage(30) + 1
                RunningPageNo = SectionStartPage(30) + 1
            ElseIf Check表紙.Checked = True Then
                btv = ma.ml.nsy() & RunningPageNo
            Else
                ' Fix(Val()) turns an empty or non-numeric box into 0, which prints the raw count;
                ' a start of 5 with RunningPageNo 1 prints 5.
                If Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                    btv = ma.ml.nsy() & RunningPageNo
                Else
                    btv = ma.ml.nsy() & (RunningPageNo + Fix(Val(Text印刷開始番号.Text)) - 1)
                End If
            End If
            ' The count advances only after the number is chosen, so each printed page uses the
            ' next value.
            RunningPageNo += 1
            If Check頁印刷中央下.Checked = True Then   '頁を中央下に印刷
                btv = btv & ma.ml.nsz()
                sz = g.MeasureString(btv, fnt, 1000, sf)
                ' The bottom-centre number is centred at PLeft+90 on scale 1, otherwise PLeft+180,
                ' and its bottom edge sits at PTop+275.
                If YousiBairitu = 1 Then
                    x = (ma.mh.PLeft + 90) - (sz.Width / 2)
                Else
                    x = (ma.mh.PLeft + 180) - (sz.Width / 2)
                End If
                y = (ma.mh.PTop + 275) - sz.Height
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            Else
                sz = g.MeasureString(btv, fnt, 1000, sf)
                If YousiBairitu = 1 Then
                    ' Otherwise the number is right-aligned so it ends at PLeft+175, or at
                    ' PLeft+385 on other scales, on the version line's y.
                    x = (ma.mh.PLeft + 175) - sz.Width 'コラム1番目左
                Else
                    x = (ma.mh.PLeft + 385) - sz.Width 'コラム1番目左
                End If
                y = ma.mh.PTop - 10
                g.DrawString(btv, fnt, Brushes.Black, x, y)
            End If
        End If
        fnt.Dispose()
        pen.Dispose()
        brush.Dispose()
    End Sub
End Class
