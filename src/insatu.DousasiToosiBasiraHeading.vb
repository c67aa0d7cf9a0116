' Draws the heading layer of one printed page, with every coordinate in millimetres. First it sets
' the page margins in mh.PLeft and mh.PTop from the printable offsets, and every later position is
' measured from them. It then draws a title line and up to three header rows, followed by five
' large grey labels down the page. Last, it may draw a page number and advance the shared
' RunningPageNo counter. YousiBairitu picks between two layouts throughout, and the method also
' leaves its last strings in btv, btw and buh.
Option Explicit On

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Windows.Forms

Partial Public Class insatu
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each call moves RunningPageNo forward once when page numbering is on, so it must be called
    ''' exactly once per page, in page order.
    ''' </summary>
    Private Sub 胴差通し柱見出し描画(ByVal g As Graphics)
        Dim f As System.Drawing.Font
        Dim fSize As Single
        Dim myPen As System.Drawing.Pen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim myBrush3 As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

        fSize = 9.0

        f = New System.Drawing.Font(mh.InsatuFont, fSize, FontStyle.Regular)

        Dim wLeft, wTop As Single
        Dim strFormat As StringFormat = New StringFormat

        ' With this unit set, every wLeft, wTop and size below is read as millimetres.
        g.PageUnit = GraphicsUnit.Millimeter
        ' An offset of 0..5 mm pulls the margin in, e.g. PrintableOffsetX = 3 gives PLeft 17; any larger value
        ' falls back to a fixed 15.
        If PrintableOffsetX <= 5 Then
            mh.PLeft = 20 - PrintableOffsetX
        Else
            mh.PLeft = 15 '15
        End If
        If PrintableOffsetY <= 5 Then
            mh.PTop = 16 - PrintableOffsetY
        Else
            mh.PTop = 11 '11
        End If

        ' With the centre-bottom page number option on, the whole heading shifts 4 mm left. For
        ' example, an X offset of 0 gives PLeft 16 instead of 20.
        If Check頁印刷中央下.Checked = True Then
            mh.PLeft = mh.PLeft - 4
        End If


        Dim Drawstring As String = ""
        ' Mid(..., 5) drops the first four characters of mh.VERSION before they are joined into
        ' the title.
        Drawstring = ml.Λҹ() & Mid(mh.VERSION, 5)

        ' Val returns 0 for an empty or non-numeric bsv, so those cases also take the branch
        ' without bsv.
        If Val(bsv) = 0 Then
            btv = ml.nsp() & Drawstring & mh.VERSIONSUB & ml.mfo()
        Else
            btv = bsv & ml.ΛҺ() & Drawstring & mh.VERSIONSUB & ml.mfo()
        End If
        ' A suffix is added only for KeisanHoho 11 or 12. Within 12, a 建物重量選択3Chk value outside 1
        ' to 3 adds nothing.
        If mh.KeisanHoho = 11 Then
            If mh.建物重量選択Chk = True Then
                btv = btv + ml.Λһ()
            Else
                btv = btv + ml.ΛӘ()
            End If
        ElseIf mh.KeisanHoho = 12 Then
            If mh.建物重量選択3Chk = 1 Then
                btv = btv + ml.Λә()
            ElseIf mh.建物重量選択3Chk = 2 Then
                btv = btv + ml.ΛӨ()
            ElseIf mh.建物重量選択3Chk = 3 Then
                btv = btv + ml.Λө()
            End If
        End If

        fSize = 8
        ' Each font is disposed before the variable is given a new one, so only one font is alive
        ' at a time.
        f.Dispose()
        f = New System.Drawing.Font(mh.InsatuFont, fSize, FontStyle.Regular)
        wLeft = mh.PLeft
        ' Title rows sit 3 mm apart; when YousiBairitu = 1.4 the whole block is 5 mm lower.
        If YousiBairitu = 1.4 Then
            wTop = mh.PTop - 5
        Else
            wTop = mh.PTop - 10
        End If
        g.DrawString(btv, f, System.Drawing.Brushes.Black, wLeft, wTop)

        btv = mh.Komoku(0)
        wLeft = mh.PLeft
        If YousiBairitu = 1.4 Then
            wTop = mh.PTop - 2
        Else
            wTop = mh.PTop - 7
        End If
        g.DrawString(btv, f, System.Drawing.Brushes.Black, wLeft, wTop)

        ' When Komoku(7) is empty, the Komoku(4) row moves up into its slot. For example, with
        ' YousiBairitu 1 and PTop 16, the rows sit at 6, 9, 12 and 15 mm, and the last row moves
        ' to 12.
        If btp = 1 Then
            If mh.Komoku(7) <> "" Then
                btv = ml.sne() & mh.Komoku(7)
                wLeft = mh.PLeft
                If YousiBairitu = 1.4 Then
                    wTop = mh.PTop + 1
                Else
                    wTop = mh.PTop - 4
                End If
                g.DrawString(btv, f, System.Drawing.Brushes.Black, wLeft, wTop)
            End If
            If mh.Komoku(4) <> "" Then
                btv = ml.snf() & mh.Komoku(4)
                If mh.Komoku(7) <> "" Then
                    If YousiBairitu = 1.4 Then
                        wTop = mh.PTop + 4
                    Else
                        wTop = mh.PTop - 1
                    End If
                Else
                    If YousiBairitu = 1.4 Then
                        wTop = mh.PTop + 1
                    Else
                        wTop = mh.PTop - 4
                    End If
                End If
                wLeft = mh.PLeft
                g.DrawString(btv, f, System.Drawing.Brushes.Black, wLeft, wTop)
            End If
        End If
        ' The five labels are centred on x = 205 (or 105) at PTop + 40, 90, 140, 190 and 240 mm.
        ' For example, a label 60 mm wide starts at x = 175 in the 1.4 layout.
        If YousiBairitu = 1.4 Then
            fSize = 72
            f.Dispose()
            f = New System.Drawing.Font(ml.Ό(), fSize, FontStyle.Bold)
            btw = ml.sng()
            'ページによる見出し項目文字数で左マージン決める
            Dim stringSize As SizeF = g.MeasureString(btw, f, 5000, strFormat)
            wLeft = 205 - stringSize.Width / 2
            wTop = mh.PTop + 40 - stringSize.Height / 2
            g.DrawString(btw, f, System.Drawing.Brushes.Gray, wLeft, wTop)

            wLeft = 205 - stringSize.Width / 2
            wTop = mh.PTop + 90 - stringSize.Height / 2
            g.DrawString(btw, f, System.Drawing.Brushes.Gray, wLeft, wTop)

            wLeft = 205 - stringSize.Width / 2
            wTop = mh.PTop + 140 - stringSize.Height / 2
            g.DrawString(btw, f, System.Drawing.Brushes.Gray, wLeft, wTop)

            wLeft = 205 - stringSize.Width / 2
            wTop = mh.PTop + 190 - stringSize.Height / 2
            g.DrawString(btw, f, System.Drawing.Brushes.Gray, wLeft, wTop)

            ' buh gets the same label text in both layouts; only where the assignment falls among
            ' the draws differs.
            buh = btw

            wLeft = 205 - stringSize.Width / 2
            wTop = mh.PTop + 240 - stringSize.Height / 2
            g.DrawString(btw, f, System.Drawing.Brushes.Gray, wLeft, wTop)

        Else
            fSize = 72
            f.Dispose()
            f = New System.Drawing.Font(ml.Ό(), fSize, FontStyle.Bold)
            btw = ml.nsq()
            'ページによる見出し項目文字数で左マージン決める
            Dim stringSize As SizeF = g.MeasureString(btw, f, 5000, strFormat)
            wLeft = 105 - stringSize.Width / 2
            wTop = mh.PTop + 40 - stringSize.Height / 2
            g.DrawString(btw, f, System.Drawing.Brushes.Gray, wLeft, wTop)

            wLeft = 105 - stringSize.Width / 2
            wTop = mh.PTop + 90 - stringSize.Height / 2
            g.DrawString(btw, f, System.Drawing.Brushes.Gray, wLeft, wTop)

            wLeft = 105 - stringSize.Width / 2
            wTop = mh.PTop + 140 - stringSize.Height / 2
            g.DrawString(btw, f, System.Drawing.Brushes.Gray, wLeft, wTop)

            buh = btw

            wLeft = 105 - stringSize.Width / 2
            wTop = mh.PTop + 190 - stringSize.Height / 2
            g.DrawString(btw, f, System.Drawing.Brushes.Gray, wLeft, wTop)

            wLeft = 105 - stringSize.Width / 2
            wTop = mh.PTop + 240 - stringSize.Height / 2
            g.DrawString(btw, f, System.Drawing.Brushes.Gray, wLeft, wTop)

        End If

        'ページ番号印刷
        fSize = 10.5
        f.Dispose()
        f = New System.Drawing.Font(mh.InsatuFont, fSize, FontStyle.Regular)
        If Checkページ印刷.Checked = True Then
            ' Drawing pages jump the counter forward to their stored number, but only when that is
            ' larger than RunningPageNo.
            If bpj = 31 And Check平面図.Checked = True And SectionStartPage(1) > 0 And SectionStartPage(1) > RunningPageNo Then
                btv = ml.nsy() & SectionStartPage(1)
                RunningPageNo = SectionStartPage(1)
            ElseIf bpj = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                btv = ml.nsy() & (SectionStartPage(30) + 1)
                RunningPageNo = (SectionStartPage(30) + 1)
            ElseIf bpj = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                btv = ml.nsy() & (SectionStartPage(30) + 1)
                RunningPageNo = (SectionStartPage(30) + 1)
            Else
                If Check表紙.Checked = True Then
                    btv = ml.nsy() & RunningPageNo
                ElseIf Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                    btv = ml.nsy() & RunningPageNo
                Else
                    btv = ml.nsy() & (RunningPageNo + Fix(Val(Text印刷開始番号.Text)) - 1)
                End If
            End If
            ' The increment happens after the label is built, so a jumped page prints its stored
            ' number and the next page continues from one above it.
            RunningPageNo = RunningPageNo + 1
            If Check頁印刷中央下.Checked = True Then
                btv = btv & ml.nsz()
                Dim stringSize6 As SizeF = g.MeasureString(btv, f, 1000, strFormat)
                ' Only YousiBairitu = 1 uses the narrower offsets; any other value, 1.4 included, uses the
                ' wider ones.
                If YousiBairitu = 1 Then
                    ' The number is centred horizontally. For example, with PLeft 16 and a text
                    ' width of 20, it starts at 16 + 90 - 10 = 96 mm.
                    wLeft = mh.PLeft + 90 - stringSize6.Width / 2
                Else
                    wLeft = mh.PLeft + 180 - stringSize6.Width / 2
                End If
                ' Subtracting the text height puts the bottom edge of the text at PTop + 275.
                wTop = mh.PTop + 275 - stringSize6.Height
                g.DrawString(btv, f, System.Drawing.Brushes.Black, wLeft, wTop)
            Else

                Dim stringSize6 As SizeF = g.MeasureString(btv, f, 1000, strFormat)
                If YousiBairitu = 1 Then
                    ' Without the centre option, the number is right-aligned to end at PLeft + 175
                    ' (or + 385). It sits at PTop - 10, the same height as the title in the
                    ' non-1.4 layout.
                    wLeft = mh.PLeft + 175 - stringSize6.Width
                Else
                    wLeft = mh.PLeft + 385 - stringSize6.Width
                End If
                wTop = mh.PTop - 10
                g.DrawString(btv, f, System.Drawing.Brushes.Black, wLeft, wTop)
            End If
        End If
        ' Every GDI object this method creates is released here, so the caller's Graphics is the
        ' only object left alive.
        f.Dispose()
        strFormat.Dispose()
        myPen.Dispose()
        myBrush3.Dispose()
    End Sub
End Class
