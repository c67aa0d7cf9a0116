' Draws the fixed text of one printed page in millimetre units: it sets the left and top margins
' from the printable offsets, writes a title line, a name line and up to two optional lines near
' the top, repeats a large gray text five times down the page, and finally prints a page number.
' ma.mh.PLeft and ma.mh.PTop are written first because every later position is measured from them.
' btv is reused for each drawn line. RunningPageNo advances once per numbered page, so the method
' must be called once per page, in page order.
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' fnt is disposed before every reassignment and again at the end, so only one Font is live at
    ''' a time; all text uses the stock black and gray brushes.
    ''' </summary>
    Private Sub 床区画見出し描画(gr As Graphics) ''//節点金物の組数と色すりを印刷
        Dim fontSize As Single
        Dim pen As Pen
        Dim brush As SolidBrush
        pen = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim fnt As Font
        fontSize = 9
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        Dim x, y As Single
        Dim fmt As New StringFormat
        ' With millimetres as the unit, every coordinate below and every MeasureString result is
        ' in mm.
        gr.PageUnit = GraphicsUnit.Millimeter
        '' ''//最下部注意書き
        If PrintableOffsetX <= 5 Then
            ' Left margin shrinks by one millimetre per unit of PrintableOffsetX, e.g. PrintableOffsetX 3 gives 17; any
            ' value above 5 gives 15.
            ma.mh.PLeft = 20 - PrintableOffsetX
        Else
            ma.mh.PLeft = 15
        End If
        ' Top margin works the same way, e.g. PrintableOffsetY 2 gives 14; any value above 5 gives 11.
        If PrintableOffsetY <= 5 Then
            ma.mh.PTop = 16 - PrintableOffsetY
        Else
            ma.mh.PTop = 11
        End If
        ' Bottom-centre numbering moves the left margin 4 mm further in, and every header line
        ' shifts with it; e.g. PrintableOffsetX 3 gives 13.
        If Check頁印刷中央下.Checked Then
            ma.mh.PLeft = ma.mh.PLeft - 4
        End If
        Dim textSize As SizeF
        Dim appName As String = ""
        ''//アプリケーション名
        appName = ma.ml.Λҹ() & Mid(ma.mh.VERSION, 5)
        ' Val of a blank or non-numeric bsv is 0, so the title then starts without bsv; otherwise
        ' bsv leads it.
        If Val(bsv) = 0 Then
            btv = ma.ml.nsp() & appName & ma.mh.VERSIONSUB & ma.ml.mfo()
        Else
            btv = bsv & ma.ml.ΛҺ() & appName & ma.mh.VERSIONSUB & ma.ml.mfo()
        End If
        ' Only KeisanHoho 11 and 12 add a suffix; for 12, a 建物重量選択3Chk outside 1 to 3 adds
        ' nothing.
        If ma.mh.KeisanHoho = 11 Then
            If ma.mh.建物重量選択Chk Then ''//現場重量計算
                btv = btv & ma.ml.Λһ()
            Else
                btv = btv & ma.ml.ΛӘ()
            End If
        ElseIf ma.mh.KeisanHoho = 12 Then ''//建物重量計算書
            If ma.mh.建物重量選択3Chk = 1 Then btv = btv & ma.ml.Λә()
            If ma.mh.建物重量選択3Chk = 2 Then btv = btv & ma.ml.ΛӨ()
            If ma.mh.建物重量選択3Chk = 3 Then btv = btv & ma.ml.Λө()
        End If
        fnt.Dispose()
        fontSize = 8
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        ' The title sits 3 mm above the name line, which is at PTop-7 on a full page, e.g. PTop 14
        ' puts the title at 4 mm.
        x = ma.mh.PLeft
        ' A YousiBairitu of 1.4 (four pages per sheet) puts the header 5 mm lower than otherwise; header
        ' lines are 3 mm apart.
        If YousiBairitu = 1.4 Then
            y = ma.mh.PTop - 5
        Else
            y = ma.mh.PTop - 10
        End If
        gr.DrawString(btv, fnt, Brushes.Black, x, y)
        btv = ma.mh.Komoku(0) ' 名称付け
        x = ma.mh.PLeft
        If YousiBairitu = 1.4 Then
            y = ma.mh.PTop - 2
        Else
            y = ma.mh.PTop - 7
        End If
        gr.DrawString(btv, fnt, Brushes.Black, x, y)
        ' The two optional lines appear only when btp is 1 and their Komoku entry is non-empty. If
        ' Komoku(7) is empty, Komoku(4) takes its slot so no gap is left; e.g. on a full page it
        ' then goes to PTop-4 instead of PTop-1.
        If btp = 1 Then
            If ma.mh.Komoku(7) <> "" Then
                btv = ma.ml.sne() & ma.mh.Komoku(7)
                x = ma.mh.PLeft
                If YousiBairitu = 1.4 Then
                    y = ma.mh.PTop + 1
                Else
                    y = ma.mh.PTop - 4
                End If
                gr.DrawString(btv, fnt, Brushes.Black, x, y)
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
                gr.DrawString(btv, fnt, Brushes.Black, x, y)
            End If
        End If
        fnt.Dispose()
        ' Both layouts step the gray text 50 mm apart from PTop+40, centred on x 205 here and 105
        ' below. The measured width and height, taken with a 5000 mm limit, are halved to centre
        ' each copy.
        If YousiBairitu = 1.4 Then '' 1頁に4枚の場合
            fontSize = 72
            fnt = New Font(ma.ml.Ό(), fontSize, FontStyle.Bold)
            btw = ma.ml.sng() ''//すかし文字
            textSize = gr.MeasureString(btw, fnt, 5000, fmt)
            x = 205 - textSize.Width / 2
            y = ma.mh.PTop + 40 - textSize.Height / 2
            gr.DrawString(btw, fnt, Brushes.Gray, x, y)
            x = 205 - textSize.Width / 2
            y = ma.mh.PTop + 90 - textSize.Height / 2
            gr.DrawString(btw, fnt, Brushes.Gray, x, y)
            x = 205 - textSize.Width / 2
            y = ma.mh.PTop + 140 - textSize.Height / 2
            gr.DrawString(btw, fnt, Brushes.Gray, x, y)
            x = 205 - textSize.Width / 2
            y = ma.mh.PTop + 190 - textSize.Height / 2
            gr.DrawString(btw, fnt, Brushes.Gray, x, y)
            buh = btw
            x = 205 - textSize.Width / 2
            y = ma.mh.PTop + 240 - textSize.Height / 2
            gr.DrawString(btw, fnt, Brushes.Gray, x, y)
        Else
            fontSize = 72
            fnt = New Font(ma.ml.Ό(), fontSize, FontStyle.Bold)
            btw = ma.ml.nsq() ''//すかし文字
            textSize = gr.MeasureString(btw, fnt, 5000, fmt)
            x = 105 - textSize.Width / 2
            y = ma.mh.PTop + 40 - textSize.Height / 2
            gr.DrawString(btw, fnt, Brushes.Gray, x, y)
            x = 105 - textSize.Width / 2
            y = ma.mh.PTop + 90 - textSize.Height / 2
            gr.DrawString(btw, fnt, Brushes.Gray, x, y)
            x = 105 - textSize.Width / 2
            y = ma.mh.PTop + 140 - textSize.Height / 2
            gr.DrawString(btw, fnt, Brushes.Gray, x, y)
            buh = btw
            x = 105 - textSize.Width / 2
            y = ma.mh.PTop + 190 - textSize.Height / 2
            gr.DrawString(btw, fnt, Brushes.Gray, x, y)
            x = 105 - textSize.Width / 2
            y = ma.mh.PTop + 240 - textSize.Height / 2
            gr.DrawString(btw, fnt, Brushes.Gray, x, y)
        End If
        fnt.Dispose()
        fontSize = 10.5
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        ' When this box is unchecked no number is drawn and RunningPageNo does not move.
        If Checkページ印刷.Checked = True Then
            ' The number jumps ahead to the stored section page only when that page is beyond the
            ' running count; RunningPageNo is then reset to it so later pages continue from there.
            If bpj = 31 And Check平面図.Checked = True And SectionStartPage(1) > 0 And SectionStartPage(1) > RunningPageNo Then
                btv = ma.ml.nsy() & SectionStartPage(1)
                RunningPageNo = SectionStartPage(1)
            ElseIf bpj = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                ' Addition binds tighter than &, so SectionStartPage(30) 7 prints as 8.
                btv = ma.ml.nsy() & SectionStartPage(30) + 1
                RunningPageNo = SectionStartPage(30) + 1
            ElseIf bpj = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True And SectionStartPage(30) + 1 > 0 And SectionStartPage(30) + 1 > RunningPageNo Then
                btv = ma.ml.nsy() & SectionStartPage(30) + 1
                RunningPageNo = SectionStartPage(30) + 1
            Else
                ' With a cover page the start-number box is ignored and the running count prints
                ' as it is.
                If Check表紙.Checked Then
                    btv = ma.ml.nsy() & RunningPageNo
                Else
                    ' A blank, non-numeric or non-positive start number leaves the running count
                    ' unchanged; start 10 with RunningPageNo 3 prints 12.
                    If Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                        btv = ma.ml.nsy() & RunningPageNo ''//連番号
                    Else
                        btv = ma.ml.nsy() & RunningPageNo + Fix(Val(Text印刷開始番号.Text)) - 1
                    End If
                End If
            End If
            ' The increment comes after the text is built, so the page shows the count before it
            ' advances.
            RunningPageNo = RunningPageNo + 1 ''//頁番号を自動的に次に進める
            ' tbe is checked on every numbered page, before the number is drawn.
            tbe()
            If Check頁印刷中央下.Checked = True Then  ''//頁番号を下部中央に印刷
                ' The nsz text is appended only in the bottom-centre form, and it is included in
                ' the width measured for centring.
                btv = btv & ma.ml.nsz()
                textSize = gr.MeasureString(btv, fnt, 1000, fmt)
                ' Any YousiBairitu other than 1, including 1.4, uses the wider centre at PLeft+180.
                If YousiBairitu = 1 Then
                    x = ma.mh.PLeft + 90 - textSize.Width / 2
                Else
                    x = ma.mh.PLeft + 180 - textSize.Width / 2
                End If
                ' Subtracting the full text height puts the bottom of the number 275 mm below
                ' PTop.
                y = ma.mh.PTop + 275 - textSize.Height
                gr.DrawString(btv, fnt, Brushes.Black, x, y)
            Else
                textSize = gr.MeasureString(btv, fnt, 1000, fmt)
                If YousiBairitu = 1 Then ''(全紙)
                    ' Right-aligned: the number ends at PLeft+175, e.g. PLeft 17 ends it at 192
                    ' mm; other scales end it at PLeft+385, level with the title line.
                    x = ma.mh.PLeft + 175 - textSize.Width
                Else
                    x = ma.mh.PLeft + (175 * 2 + 35) - textSize.Width
                End If
                y = ma.mh.PTop - 10
                gr.DrawString(btv, fnt, Brushes.Black, x, y)
            End If
        End If
        fnt.Dispose()
        pen.Dispose()
        brush.Dispose()
    End Sub
    ''' <summary>
    ''' When ma.mh.stuwwxy is True, this closes the form and sets AP終了Chk before requesting
    ''' application exit; otherwise it does nothing.
    ''' </summary>
    Private Sub tbe()
        If ma.mh.stuwwxy = True Then
            Me.Close()
            ma.mh.AP終了Chk = True
            Application.Exit()
        End If
    End Sub
End Class
