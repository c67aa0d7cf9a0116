' Draws the fixed frame of each printed page onto a Graphics in millimetres: a version and
' calculation-mode line plus header items at top left, five large gray watermark lines down the
' page, and optionally a page number at top right or bottom centre. Printer margins are folded
' into PLeft and PTop, and every later position is an offset from those two values. Form fields
' set elsewhere (InsatsuNo, the margins, PaperRatio, PrintHeaderInfo, g_vPrint) steer the layout.
' The shared counter page is read and advanced once per drawn page when page numbering is on. A
' second routine closes the form and ends the application when a flag is set.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Values 31 and 32 let the page number come from g_vPrint instead of the running counter.
    ''' </summary>
    Dim InsatsuNo As Integer        ' 印刷番号
    ''' <summary>
    ''' Hard printer margin in mm; values up to 5 are subtracted from a fixed offset so the frame
    ''' keeps the same position on the paper.
    ''' </summary>
    Dim MarginLeft As Integer
    Dim MarginTop As Integer
    Dim g_Ver As Object
    ''' <summary>
    ''' Only elements 1 and 30 are read, as page numbers, so the array must reach index 30 when
    ''' InsatsuNo is 32.
    ''' </summary>
    Dim g_vPrint() As Object        ' 外部印刷データ
    ''' <summary>
    ''' 1.4 selects the wider layout and a 5 mm lower header block; PaperRatio = 1 selects the
    ''' narrow page-number positions, and any other value selects the wide ones.
    ''' </summary>
    Dim PaperRatio As Object        ' 用紙倍率
    ''' <summary>
    ''' Only the value 1 prints the two optional header lines.
    ''' </summary>
    Dim PrintHeaderInfo As Object
    Dim strText As String
    Dim strWatermark As String

    Private Sub insatuフレーム(ByVal g As System.Drawing.Graphics)
        Dim fnt As Font
        Dim fntSize As Single
        Dim blackBrush As SolidBrush
        Dim blackPen As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        blackBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        fntSize = 9
        fnt = New Font(ma.mh.InsatuFont, fntSize, FontStyle.Regular)
        Dim x, y As Single
        Dim sf As New StringFormat()
        ' All coordinates and font measurements below are in millimetres.
        g.PageUnit = GraphicsUnit.Millimeter

        ' Example: MarginLeft 3 gives PLeft 17, so the frame sits 20 mm from the paper edge; a
        ' margin of 6 gives a fixed 15.
        If MarginLeft <= 5 Then
            ma.mh.PLeft = 20 - MarginLeft
        Else
            ma.mh.PLeft = 15
        End If
        If MarginTop <= 5 Then
            ma.mh.PTop = 16 - MarginTop
        Else
            ma.mh.PTop = 11
        End If
        ' A bottom-centred page number shifts the whole frame 4 mm left.
        If Check頁印刷中央下.Checked Then
            ma.mh.PLeft = ma.mh.PLeft - 4
        End If

        Dim sz As SizeF
        Dim verText As String = ""
        verText = ma.ml.Λҹ() & Mid(ma.mh.VERSION, 5)
        ' Val gives 0 for a blank or non-numeric g_Ver, so the line then starts with a fixed
        ' prefix instead of g_Ver.
        If Val(g_Ver) = 0 Then
            strText = ma.ml.nsp() & verText & ma.mh.VERSIONSUB & ma.ml.mfo()
        Else
            strText = g_Ver & ma.ml.ΛҺ() & verText & ma.mh.VERSIONSUB & ma.ml.mfo()
        End If
        ' Only KeisanHoho 11 and 12 add a suffix; for 12, a selection outside 1 to 3 adds nothing.
        If ma.mh.KeisanHoho = 11 Then
            If ma.mh.建物重量選択Chk Then
                strText &= ma.ml.Λһ()
            Else
                strText &= ma.ml.ΛӘ()
            End If
        ElseIf ma.mh.KeisanHoho = 12 Then
            If ma.mh.建物重量選択3Chk = 1 Then
                strText &= ma.ml.Λә()
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                strText &= ma.ml.ΛӨ()
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                strText &= ma.ml.Λө()
            End If
        End If

        fntSize = 8
        fnt.Dispose()
        fnt = New Font(ma.mh.InsatuFont, fntSize, FontStyle.Regular)
        x = CSng(ma.mh.PLeft)
        ' Header lines stack 3 mm apart; with PTop 11 they land at y 1, 4, 7 on normal paper, or
        ' 6, 9, 12 when PaperRatio is 1.4.
        If PaperRatio = 1.4 Then
            y = CSng(ma.mh.PTop - 5)
        Else
            y = CSng(ma.mh.PTop - 10)
        End If
        g.DrawString(strText, fnt, Brushes.Black, x, y)

        strText = ma.mh.Komoku(0)
        x = CSng(ma.mh.PLeft)
        If PaperRatio = 1.4 Then
            y = CSng(ma.mh.PTop - 2)
        Else
            y = CSng(ma.mh.PTop - 7)
        End If
        g.DrawString(strText, fnt, Brushes.Black, x, y)

        If PrintHeaderInfo = 1 Then
            If ma.mh.Komoku(7) <> "" Then
                strText = ma.ml.sne() & ma.mh.Komoku(7)
                x = CSng(ma.mh.PLeft)
                If PaperRatio = 1.4 Then
                    y = CSng(ma.mh.PTop + 1)
                Else
                    y = CSng(ma.mh.PTop - 4)
                End If
                g.DrawString(strText, fnt, Brushes.Black, x, y)
            End If
            If ma.mh.Komoku(4) <> "" Then
                strText = ma.ml.snf() & ma.mh.Komoku(4)
                ' When Komoku(7) is empty, the Komoku(4) line moves up into its slot so no blank
                ' line is left.
                If ma.mh.Komoku(7) <> "" Then
                    If PaperRatio = 1.4 Then
                        y = CSng(ma.mh.PTop + 4)
                    Else
                        y = CSng(ma.mh.PTop - 1)
                    End If
                Else
                    If PaperRatio = 1.4 Then
                        y = CSng(ma.mh.PTop + 1)
                    Else
                        y = CSng(ma.mh.PTop - 4)
                    End If
                End If
                x = CSng(ma.mh.PLeft)
                g.DrawString(strText, fnt, Brushes.Black, x, y)
            End If
        End If

        ' Five copies, 50 mm apart from PTop+40 to PTop+240, each centred on x 205 (wide) or 105
        ' and centred vertically on its y by half the measured height.
        If PaperRatio = 1.4 Then
            fntSize = 72
            fnt.Dispose()
            fnt = New Font(ma.ml.Ό(), fntSize, FontStyle.Bold)
            strWatermark = ma.ml.sng()
            sz = g.MeasureString(strWatermark, fnt, 5000, sf)
            x = 205 - sz.Width / 2
            y = CSng(ma.mh.PTop + 40 - sz.Height / 2)
            g.DrawString(strWatermark, fnt, Brushes.Gray, x, y)
            x = 205 - sz.Width / 2
            y = CSng(ma.mh.PTop + 90 - sz.Height / 2)
            g.DrawString(strWatermark, fnt, Brushes.Gray, x, y)
            x = 205 - sz.Width / 2
            y = CSng(ma.mh.PTop + 140 - sz.Height / 2)
            g.DrawString(strWatermark, fnt, Brushes.Gray, x, y)
            x = 205 - sz.Width / 2
            y = CSng(ma.mh.PTop + 190 - sz.Height / 2)
            g.DrawString(strWatermark, fnt, Brushes.Gray, x, y)
            lastWatermark = strWatermark
            x = 205 - sz.Width / 2
            y = CSng(ma.mh.PTop + 240 - sz.Height / 2)
            g.DrawString(strWatermark, fnt, Brushes.Gray, x, y)
        Else
            fntSize = 72
            fnt.Dispose()
            fnt = New Font(ma.ml.Ό(), fntSize, FontStyle.Bold)
            strWatermark = ma.ml.nsq()
            sz = g.MeasureString(strWatermark, fnt, 5000, sf)
            x = 105 - sz.Width / 2
            y = CSng(ma.mh.PTop + 40 - sz.Height / 2)
            g.DrawString(strWatermark, fnt, Brushes.Gray, x, y)
            x = 105 - sz.Width / 2
            y = CSng(ma.mh.PTop + 90 - sz.Height / 2)
            g.DrawString(strWatermark, fnt, Brushes.Gray, x, y)
            x = 105 - sz.Width / 2
            y = CSng(ma.mh.PTop + 140 - sz.Height / 2)
            g.DrawString(strWatermark, fnt, Brushes.Gray, x, y)
            lastWatermark = strWatermark
            x = 105 - sz.Width / 2
            y = CSng(ma.mh.PTop + 190 - sz.Height / 2)
            g.DrawString(strWatermark, fnt, Brushes.Gray, x, y)
            x = 105 - sz.Width / 2
            y = CSng(ma.mh.PTop + 240 - sz.Height / 2)
            g.DrawString(strWatermark, fnt, Brushes.Gray, x, y)
        End If

        fntSize = 10.5
        fnt.Dispose()
        fnt = New Font(ma.mh.InsatuFont, fntSize, FontStyle.Regular)
        ' Print 31 with the plan checked, or print 32 with the plan-hardware option checked, jumps
        ' the counter forward to a number from g_vPrint if that number is larger; otherwise the
        ' counter is shifted by the start number minus 1. For example, page 2 with start 10 prints
        ' 11. A cover page, or a start of 0 or less, uses the counter unchanged.
        If Checkページ印刷.Checked Then
            If InsatsuNo = 31 And Check平面図.Checked And g_vPrint(1) > 0 And g_vPrint(1) > page Then
                strText = ma.ml.nsy() & g_vPrint(1)
                page = g_vPrint(1)
            ElseIf InsatsuNo = 32 And Check金物一覧表.Checked And Check平面図金物.Checked And g_vPrint(30) + 1 > 0 And g_vPrint(30) + 1 > page Then
                strText = ma.ml.nsy() & (g_vPrint(30) + 1)
                page = g_vPrint(30) + 1
            ElseIf InsatsuNo = 32 And Not Check金物一覧表.Checked And Check平面図金物.Checked And g_vPrint(30) + 1 > 0 And g_vPrint(30) + 1 > page Then
                strText = ma.ml.nsy() & (g_vPrint(30) + 1)
                page = g_vPrint(30) + 1
            ElseIf Check表紙.Checked Then
                strText = ma.ml.nsy() & CStr(page)
            ElseIf Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                strText = ma.ml.nsy() & CStr(page)
            Else
                strText = ma.ml.nsy() & CStr(page + Fix(Val(Text印刷開始番号.Text)) - 1)
            End If
            ' Runs after every branch, so numbering continues from a jumped value.
            page += 1
            ' Centred numbers sit on PLeft+90 or +180 with the bottom edge at PTop+275; otherwise
            ' the number is right-aligned to end at PLeft+175 or +385, on the row of the first
            ' header line.
            If Check頁印刷中央下.Checked Then
                strText &= ma.ml.nsz()
                sz = g.MeasureString(strText, fnt, 1000, sf)
                If PaperRatio = 1 Then
                    x = CSng(ma.mh.PLeft + 90 - sz.Width / 2)
                Else
                    x = CSng(ma.mh.PLeft + 180 - sz.Width / 2)
                End If
                y = CSng(ma.mh.PTop + 275 - sz.Height)
                g.DrawString(strText, fnt, Brushes.Black, x, y)
            Else
                sz = g.MeasureString(strText, fnt, 1000, sf)
                If PaperRatio = 1 Then
                    x = CSng(ma.mh.PLeft + 175 - sz.Width)
                Else
                    x = CSng(ma.mh.PLeft + 385 - sz.Width)
                End If
                y = CSng(ma.mh.PTop - 10)
                g.DrawString(strText, fnt, Brushes.Black, x, y)
            End If
        End If
        fnt.Dispose()
        sf.Dispose()
        blackPen.Dispose()
        blackBrush.Dispose()
    End Sub

    ''' <summary>
    ''' When ma.mh.sttvwxy is set, closes this form, sets AP終了Chk and ends the application;
    ''' otherwise does nothing.
    ''' </summary>
    Private Sub 書式設定1()
        If ma.mh.sttvwxy Then
            Close()
            ma.mh.AP終了Chk = True
            Application.Exit()
        End If
    End Sub

End Class
