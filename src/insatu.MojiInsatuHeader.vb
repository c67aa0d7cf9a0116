' Draws the header text, gray watermark and page number onto one printed page, measuring in
' millimetres and using fields of the partial insatu form. 文字印刷 first works out the left and top
' margins PLeft and PTop from 印刷ライン数 and 開始番号. It then writes a title line, the Komoku header
' entries, five watermark copies and the page number. ページＮｏ is shared state: each call with page
' printing checked advances it by one, and some start-page cases first jump it forward to a value
' stored in 配列, so pages must be drawn in order.
Imports KabeChk6.ma

Partial Public Class insatu
    Inherits System.Windows.Forms.Form
    Dim 印刷開始ページ As Integer
    Dim 印刷ライン数 As Integer
    Dim 開始番号 As Integer
    ''' <summary>
    ''' Passed through Val; zero or non-numeric text gives a title without this value.
    ''' </summary>
    Dim 面名 As Object
    ''' <summary>
    ''' Running page counter, read and advanced by 文字印刷 on every page whose number is printed.
    ''' </summary>
    Dim ページＮｏ As Integer
    ''' <summary>
    ''' Elements 1 and 30 hold page numbers that the page counter can jump to when 印刷開始ページ is 31 or
    ''' 32.
    ''' </summary>
    Dim 配列() As Object
    ''' <summary>
    ''' Compared with 1.4 for header and watermark layout and with 1 for page-number layout.
    ''' </summary>
    Dim 区分 As Object
    Dim 頁表示 As Object
    Dim Y軸 As String
    ''' <summary>
    ''' Receives a copy of the watermark text during drawing.
    ''' </summary>
    Dim 透かし控え As String
    Private Sub 文字印刷(ByVal g0 As System.Drawing.Graphics)
        Dim mojifont As Font
        Dim mojifontsize As Single
        Dim mojibsh As System.Drawing.SolidBrush
        Dim mojipen As System.Drawing.Pen
        mojipen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        mojibsh = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        mojifontsize = 9.0
        mojifont = New System.Drawing.Font(InsatuFont, mojifontsize, System.Drawing.FontStyle.Regular)
        Dim mojiX, mojiY As Single
        Dim mojiFormat As New StringFormat
        g0.PageUnit = GraphicsUnit.Millimeter   'Graphicオブジェクトの単位をミリメートルに変更
        ' Values of 5 or less give 20 minus the count, for example 3 gives 17 mm and 0 gives 20
        ' mm; anything larger clamps to 15 mm.
        If 印刷ライン数 <= 5 Then
            PLeft = (20 - 印刷ライン数)
        Else
            PLeft = 15
        End If
        ' Same scheme for the top margin: 2 gives 14 mm, and anything above 5 gives 11 mm.
        If 開始番号 <= 5 Then
            PTop = (16 - 開始番号)
        Else
            PTop = 11
        End If
        ' A bottom-centred page number pulls the left margin in by 4 mm, for example from 15 to
        ' 11.
        If Check頁印刷中央下.Checked = True Then PLeft = PLeft - 4
        Dim szq As SizeF
        Dim miniver As String
        ' Mid with a start of 5 keeps the version text from its fifth character onward.
        miniver = ml.Λҹ() & Mid(mh.VERSION, 5)
        If Val(面名) = 0 Then
            Y軸 = ml.nsp() & miniver & VERSIONSUB & ml.mfo()
        Else
            Y軸 = 面名 & ml.ΛҺ() & miniver & VERSIONSUB & ml.mfo()
        End If
        ' Only KeisanHoho 11 and 12 add a suffix; a 建物重量選択3Chk value outside 1 to 3 adds nothing.
        If KeisanHoho = 11 Then '従来のフォーマット
            If 建物重量選択Chk = True Then
                Y軸 &= ml.Λһ()
            Else
                Y軸 &= ml.ΛӘ()
            End If
        ElseIf KeisanHoho = 12 Then
            If 建物重量選択3Chk = 1 Then
                Y軸 &= ml.Λә()
            ElseIf 建物重量選択3Chk = 2 Then
                Y軸 &= ml.ΛӨ()
            ElseIf 建物重量選択3Chk = 3 Then
                Y軸 &= ml.Λө()
            End If
        End If
        mojifontsize = 8
        mojifont = New System.Drawing.Font(InsatuFont, mojifontsize, System.Drawing.FontStyle.Regular)
        mojiX = PLeft
        ' With 区分 1.4 the header block starts 5 mm above PTop, otherwise 10 mm; each later line
        ' sits 3 mm lower.
        If 区分 = 1.4 Then
            mojiY = PTop - 5
        Else
            mojiY = PTop - 10
        End If
        g0.DrawString(Y軸, mojifont, System.Drawing.Brushes.Black, mojiX, mojiY)
        Y軸 = Komoku(0)
        mojiX = PLeft
        If 区分 = 1.4 Then
            mojiY = PTop - 2
        Else
            mojiY = PTop - 7
        End If
        g0.DrawString(Y軸, mojifont, System.Drawing.Brushes.Black, mojiX, mojiY)
        If 頁表示 = 1 Then
            If Komoku(7) <> "" Then
                Y軸 = ml.項目7見出し() & Komoku(7)
                mojiX = PLeft
                If 区分 = 1.4 Then
                    mojiY = PTop + 1
                Else
                    mojiY = PTop - 4
                End If
                g0.DrawString(Y軸, mojifont, System.Drawing.Brushes.Black, mojiX, mojiY)
            End If
            ' When Komoku(7) is empty, this line takes its slot, so no blank row is left.
            If Komoku(4) <> "" Then
                Y軸 = ml.項目4見出し() & Komoku(4)
                If Komoku(7) <> "" Then
                    If 区分 = 1.4 Then
                        mojiY = PTop + 4
                    Else
                        mojiY = PTop - 1
                    End If
                ElseIf 区分 = 1.4 Then
                    mojiY = PTop + 1
                Else
                    mojiY = PTop - 4
                End If
                mojiX = PLeft
                g0.DrawString(Y軸, mojifont, System.Drawing.Brushes.Black, mojiX, mojiY)
            End If
        End If
        ' The watermark is centred horizontally on x = 205 mm for 区分 1.4, otherwise 105 mm, and
        ' vertically at 40, 90, 140, 190 and 240 mm below PTop. For example, a 60 mm wide text
        ' starts at x = 175. The 5000 width limit keeps the text on one line.
        If 区分 = 1.4 Then
            mojifontsize = 72
            mojifont = New System.Drawing.Font(ml.Ό(), mojifontsize, System.Drawing.FontStyle.Bold)
            透かし文字 = ml.sng()
            szq = g0.MeasureString(透かし文字, mojifont, 5000, mojiFormat)
            mojiX = 205 - szq.Width / 2
            mojiY = PTop + 40 - szq.Height / 2
            g0.DrawString(透かし文字, mojifont, System.Drawing.Brushes.Gray, mojiX, mojiY)
            mojiX = 205 - szq.Width / 2
            mojiY = PTop + 90 - szq.Height / 2
            g0.DrawString(透かし文字, mojifont, System.Drawing.Brushes.Gray, mojiX, mojiY)
            mojiX = 205 - szq.Width / 2
            mojiY = PTop + 140 - szq.Height / 2
            g0.DrawString(透かし文字, mojifont, System.Drawing.Brushes.Gray, mojiX, mojiY)
            mojiX = 205 - szq.Width / 2
            mojiY = PTop + 190 - szq.Height / 2
            g0.DrawString(透かし文字, mojifont, System.Drawing.Brushes.Gray, mojiX, mojiY)
            透かし控え = 透かし文字
            mojiX = 205 - szq.Width / 2
            mojiY = PTop + 240 - szq.Height / 2
            g0.DrawString(透かし文字, mojifont, System.Drawing.Brushes.Gray, mojiX, mojiY)
        Else
            mojifontsize = 72
            mojifont = New System.Drawing.Font(ml.Ό(), mojifontsize, System.Drawing.FontStyle.Bold)
            透かし文字 = ml.nsq()
            szq = g0.MeasureString(透かし文字, mojifont, 5000, mojiFormat)
            mojiX = 105 - szq.Width / 2
            mojiY = PTop + 40 - szq.Height / 2
            g0.DrawString(透かし文字, mojifont, System.Drawing.Brushes.Gray, mojiX, mojiY)
            mojiX = 105 - szq.Width / 2
            mojiY = PTop + 90 - szq.Height / 2
            g0.DrawString(透かし文字, mojifont, System.Drawing.Brushes.Gray, mojiX, mojiY)
            mojiX = 105 - szq.Width / 2
            mojiY = PTop + 140 - szq.Height / 2
            g0.DrawString(透かし文字, mojifont, System.Drawing.Brushes.Gray, mojiX, mojiY)
            透かし控え = 透かし文字
            mojiX = 105 - szq.Width / 2
            mojiY = PTop + 190 - szq.Height / 2
            g0.DrawString(透かし文字, mojifont, System.Drawing.Brushes.Gray, mojiX, mojiY)
            mojiX = 105 - szq.Width / 2
            mojiY = PTop + 240 - szq.Height / 2
            g0.DrawString(透かし文字, mojifont, System.Drawing.Brushes.Gray, mojiX, mojiY)
        End If
        mojifontsize = 10.5
        mojifont = New System.Drawing.Font(InsatuFont, mojifontsize, System.Drawing.FontStyle.Regular)
        If Checkページ印刷.Checked = True Then
            ' The counter jumps to the stored page only if that page is ahead of it, so numbering
            ' never goes backwards. For example, with ページＮｏ 3 and 配列(1) 7, the page shows 7 and
            ' the counter then becomes 8.
            If 印刷開始ページ = 31 And Check平面図.Checked And 配列(1) > 0 And 配列(1) > ページＮｏ Then
                Y軸 = ml.nsy() & 配列(1)
                ページＮｏ = 配列(1)
            ElseIf 印刷開始ページ = 32 And Check金物一覧表.Checked And Check平面図金物.Checked And 配列(30) + 1 > 0 And 配列(30) + 1 > ページＮｏ Then
                Y軸 = ml.nsy() & 配列(30) + 1 '開始番号
                ページＮｏ = 配列(30) + 1
            ElseIf 印刷開始ページ = 32 And Not Check金物一覧表.Checked And Check平面図金物.Checked And 配列(30) + 1 > 0 And 配列(30) + 1 > ページＮｏ Then
                Y軸 = ml.nsy() & 配列(30) + 1 '開始番号
                ページＮｏ = 配列(30) + 1
            ElseIf Check表紙.Checked = True Then
                Y軸 = ml.nsy() & ページＮｏ '開始番号
            Else
                ' Fix(Val()) truncates the start-number box, so empty or non-positive input prints
                ' the raw counter. Otherwise the number is offset: a counter of 2 and a box value
                ' of 10 print 11. Because + binds tighter than &, the sum is formed before
                ' concatenation.
                If Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                    Y軸 = ml.nsy() & ページＮｏ '開始番号
                Else
                    Y軸 = ml.nsy() & ページＮｏ + Fix(Val(Text印刷開始番号.Text)) - 1
                End If
            End If
            ページＮｏ = ページＮｏ + 1
            ' Centred text is placed around PLeft + 90 for 区分 1 and PLeft + 180 otherwise, with
            ' its bottom edge 275 mm below PTop.
            If Check頁印刷中央下.Checked Then
                Y軸 &= ml.nsz() '印刷頁の表記
                szq = g0.MeasureString(Y軸, mojifont, 1000, mojiFormat)
                If 区分 = 1 Then
                    mojiX = PLeft + 90 - szq.Width / 2
                Else
                    mojiX = PLeft + 180 - szq.Width / 2
                End If
                mojiY = PTop + 275 - szq.Height
                g0.DrawString(Y軸, mojifont, System.Drawing.Brushes.Black, mojiX, mojiY)
            Else
                ' Right-aligned at the top of the page: the text ends at PLeft + 175 for 区分 1 and
                ' PLeft + 385 otherwise, 10 mm above PTop.
                szq = g0.MeasureString(Y軸, mojifont, 1000, mojiFormat)
                If 区分 = 1 Then
                    mojiX = PLeft + 175 - szq.Width
                Else
                    mojiX = PLeft + 385 - szq.Width
                End If
                mojiY = PTop - 10
                g0.DrawString(Y軸, mojifont, System.Drawing.Brushes.Black, mojiX, mojiY)
            End If
        End If
    End Sub
End Class
