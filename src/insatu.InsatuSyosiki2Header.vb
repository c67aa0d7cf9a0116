' Draws a print page header onto a Graphics in millimetres and holds the checks and per-job state
' it shares across pages. 印刷書式2 sets the margins in ma.mh from 印刷左/印刷上. It then writes a title
' line, the Komoku(0) line and optional Komoku(7)/Komoku(4) lines, draws five large gray text
' copies down the page, and prints a page number at the bottom centre or top right. 印刷終了 carries
' the running page count from one call to the next, so pages must be drawn in order. 書式設定13 checks
' btw against the same text the non-1.4 header draws in gray, and exits the application when it is
' absent.
Partial Public Class insatu

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Only the values 31 and 32 matter here: they let the page number jump ahead to a count stored
    ''' in 印刷項目.
    ''' </summary>
    Dim 印刷頁 As Integer
    Dim 印刷左 As Integer        '######1.2.3.0 コメント欄追加
    Dim 印刷上 As Integer        '######1.2.3.0 コメント欄追加

    Dim 印刷画面種類 As Object
    ''' <summary>
    ''' Running page counter; each numbered header raises it by one after printing, and it can first
    ''' jump forward to 印刷項目(1) or 印刷項目(30)+1.
    ''' </summary>
    Dim 印刷終了 As Integer
    Dim 印刷項目() As Object
    ''' <summary>
    ''' Compared with 1.4 for the vertical layout and with 1 for the page number position, so
    ''' another scale takes the 1.4-style page-number offsets but the non-1.4 line positions.
    ''' </summary>
    Dim 印刷倍率 As Object
    ''' <summary>
    ''' When 1, the optional Komoku(7) and Komoku(4) lines are drawn under the header.
    ''' </summary>
    Dim 印刷付加 As Object
    Dim 内容 As String
    Dim 内容付加 As String
    Dim 計算日付 As String

    Private Sub 書式設定13()
        ' If btw still holds the watermark text that the page header sets for a scale other than
        ' 1.4, the check only clears it. Otherwise the form closes, AP終了Chk is set and the whole
        ' application exits.
        If InStr(btw, ml.nsq()) > 0 Then
            btw = ""
        Else
            Me.Close()
            ' Close raises its closing events before this flag is set, so handlers run by Close
            ' still see the flag's earlier value.
            ma.mh.AP終了Chk = True
            Application.Exit()

        End If
    End Sub

    Private Sub 印刷書式2(ByVal e As System.Drawing.Graphics)

        Dim Font As System.Drawing.Font
        Dim fontHeight As Single

        ' ペンとブラシの作成 

        Dim myPen As System.Drawing.Pen
        Dim myBrush As System.Drawing.SolidBrush
        myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))    'ペン作成
        myBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))    'ブラシを作成


        fontHeight = 9
        ' フォント作成
        Font = New Font(ma.mh.InsatuFont, fontHeight, FontStyle.Regular)

        ' 文字列描画位置
        Dim x As Single
        Dim y As Single


        ' 文字列描画用書式設定
        Dim sf As New StringFormat()


        'ページ単位設定
        e.PageUnit = GraphicsUnit.Millimeter


        ' Small offsets narrow the margin: 印刷左 = 3 gives PLeft 17 mm, and anything above 5 falls
        ' back to a fixed 15 mm.
        If 印刷左 <= 5 Then
            ma.mh.PLeft = 20 - 印刷左
        Else
            ma.mh.PLeft = 15
        End If

        ' Same rule for the top: 印刷上 = 2 gives PTop 14 mm, and above 5 gives 11 mm.
        If 印刷上 <= 5 Then
            ma.mh.PTop = 16 - 印刷上
        Else
            ma.mh.PTop = 11
        End If


        ' Bottom-centre numbering moves the whole header 4 mm left, for example from 15 to 11 mm.
        If Check頁印刷中央下.Checked Then
            ma.mh.PLeft -= 4
        End If


        Dim s As SizeF

        Dim タイトル As String = ""

        タイトル = ml.Λҹ & Mid(ma.mh.VERSION, 5)
        ' Val returns 0 for empty or non-numeric text, so those also take the ml.nsp prefix
        ' instead of the screen type text.
        If Val(印刷画面種類) = 0 Then
            内容 = ml.nsp & タイトル & ma.mh.VERSIONSUB & ml.mfo
        Else
            内容 = 印刷画面種類 & ml.ΛҺ & タイトル & ma.mh.VERSIONSUB & ml.mfo
        End If


        If ma.mh.KeisanHoho = 11 Then
            If ma.mh.建物重量選択Chk = True Then
                内容 &= ml.Λһ()
            Else
                内容 &= ml.ΛӘ()
            End If
        ElseIf ma.mh.KeisanHoho = 12 Then
            ' A 建物重量選択3Chk value outside 1–3, or any other KeisanHoho, adds no suffix.
            If ma.mh.建物重量選択3Chk = 1 Then
                内容 &= ml.Λә()
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                内容 &= ml.ΛӨ()
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                内容 &= ml.Λө()
            End If
        End If

        fontHeight = 8
        Font = New Font(ma.mh.InsatuFont, fontHeight, FontStyle.Regular)
        x = ma.mh.PLeft

        If 印刷倍率 = 1.4 Then
            y = ma.mh.PTop - 5
        Else

            y = ma.mh.PTop - 10
        End If
        ' 文字列を描画
        e.DrawString(内容, Font, Brushes.Black, x, y)

        内容 = ma.mh.Komoku(0)

        x = ma.mh.PLeft
        If 印刷倍率 = 1.4 Then
            y = ma.mh.PTop - 2

        Else
            y = ma.mh.PTop - 7
        End If
        ' 文字列を描画
        e.DrawString(内容, Font, Brushes.Black, x, y)

        If 印刷付加 = 1 Then
            If ma.mh.Komoku(7) <> "" Then  '######1.4.3.0 コメント欄追加
                内容 = ml.sne() & ma.mh.Komoku(7)

                x = ma.mh.PLeft
                If 印刷倍率 = 1.4 Then
                    y = ma.mh.PTop + 1
                Else
                    y = ma.mh.PTop - 4
                End If
                ' 文字列を描画
                e.DrawString(内容, Font, Brushes.Black, x, y)


            End If

            If ma.mh.Komoku(4) <> "" Then
                内容 = ml.snf() & ma.mh.Komoku(4)
                ' Komoku(4) goes 3 mm under Komoku(7) when that line exists, otherwise it takes
                ' Komoku(7)'s slot.
                If ma.mh.Komoku(7) <> "" Then
                    If 印刷倍率 = 1.4 Then
                        y = ma.mh.PTop + 4
                    Else
                        y = ma.mh.PTop - 1
                    End If
                Else
                    If 印刷倍率 = 1.4 Then
                        y = ma.mh.PTop + 1
                    Else
                        y = ma.mh.PTop - 4
                    End If
                End If

                x = ma.mh.PLeft
                ' 文字列を描画
                e.DrawString(内容, Font, Brushes.Black, x, y)
            End If

        End If


        ' The text is measured once and drawn five times at 50 mm steps from PTop+40, each copy
        ' centred on x = 205 mm, for example x = 205 − 60/2 = 175 for a 60 mm width.
        If 印刷倍率 = 1.4 Then
            fontHeight = 72
            Font = New Font(ml.Ό, fontHeight, FontStyle.Bold)
            内容付加 = ml.sng

            s = e.MeasureString(内容付加, Font, 5000, sf)

            x = 205 - s.Width / 2
            y = ma.mh.PTop + 40 - s.Height / 2

            ' 文字列を描画
            e.DrawString(内容付加, Font, Brushes.Gray, x, y)
            x = 205 - s.Width / 2
            y = ma.mh.PTop + 90 - s.Height / 2

            ' 文字列を描画
            e.DrawString(内容付加, Font, Brushes.Gray, x, y)

            x = 205 - s.Width / 2
            y = ma.mh.PTop + 140 - s.Height / 2
            ' 文字列を描画
            e.DrawString(内容付加, Font, Brushes.Gray, x, y)
            x = 205 - s.Width / 2
            y = ma.mh.PTop + 190 - s.Height / 2
            ' 文字列を描画
            e.DrawString(内容付加, Font, Brushes.Gray, x, y)

            計算日付 = 内容付加
            x = 205 - s.Width / 2
            y = ma.mh.PTop + 240 - s.Height / 2
            ' 文字列を描画
            e.DrawString(内容付加, Font, Brushes.Gray, x, y)
        Else
            ' Other scales centre the copies on 105 mm and draw ml.nsq(), the text 書式設定13 looks
            ' for in btw.
            fontHeight = 72
            Font = New Font(ml.Ό, fontHeight, FontStyle.Bold)
            内容付加 = ml.nsq()

            s = e.MeasureString(内容付加, Font, 5000, sf)

            x = 105 - s.Width / 2
            y = ma.mh.PTop + 40 - s.Height / 2

            ' 文字列を描画
            e.DrawString(内容付加, Font, Brushes.Gray, x, y)
            x = 105 - s.Width / 2
            y = ma.mh.PTop + 90 - s.Height / 2

            ' 文字列を描画
            e.DrawString(内容付加, Font, Brushes.Gray, x, y)

            x = 105 - s.Width / 2
            y = ma.mh.PTop + 140 - s.Height / 2
            ' 文字列を描画
            e.DrawString(内容付加, Font, Brushes.Gray, x, y)
            計算日付 = 内容付加
            x = 105 - s.Width / 2
            y = ma.mh.PTop + 190 - s.Height / 2
            ' 文字列を描画
            e.DrawString(内容付加, Font, Brushes.Gray, x, y)
            x = 105 - s.Width / 2
            y = ma.mh.PTop + 240 - s.Height / 2
            ' 文字列を描画
            e.DrawString(内容付加, Font, Brushes.Gray, x, y)
        End If
        fontHeight = 10.5
        Font = New Font(ma.mh.InsatuFont, fontHeight, FontStyle.Regular)
        '印刷中央下段
        If Checkページ印刷.Checked Then


            ' Both page 32 branches differ only in 金物一覧表 and do the same thing. Otherwise a start
            ' number above 0 offsets the count: counter 3 with start 10 prints 12.
            If 印刷頁 = 31 And Check平面図.Checked And 印刷項目(1) > 0 And 印刷項目(1) > 印刷終了 Then
                内容 = ml.nsy & 印刷項目(1)
                印刷終了 = 印刷項目(1)
            ElseIf 印刷頁 = 32 And Check金物一覧表.Checked And Check平面図金物.Checked And 印刷項目(30) + 1 > 0 And 印刷項目(30) + 1 > 印刷終了 Then
                内容 = ml.nsy & 印刷項目(30) + 1
                印刷終了 = 印刷項目(30) + 1
            ElseIf 印刷頁 = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked And 印刷項目(30) + 1 > 0 And 印刷項目(30) + 1 > 印刷終了 Then
                内容 = ml.nsy & 印刷項目(30) + 1
                印刷終了 = 印刷項目(30) + 1
            ElseIf Check表紙.Checked Then
                内容 = ml.nsy & 印刷終了
            ElseIf Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                内容 = ml.nsy & 印刷終了
            Else
                内容 = ml.nsy & 印刷終了 + Fix(Val(Text印刷開始番号.Text)) - 1
            End If
            印刷終了 += 1
            If Check頁印刷中央下.Checked Then
                内容 &= ml.nsz()


                ' 字列のサイズを測る
                s = e.MeasureString(内容, Font, 1000, sf)
                ' Bottom centre: with PLeft 11 and a 20 mm-wide label at scale 1, x = 11 + 90 − 10
                ' = 91 mm.
                If 印刷倍率 = 1 Then
                    x = ma.mh.PLeft + 90 - s.Width / 2
                Else
                    x = ma.mh.PLeft + 180 - s.Width / 2
                End If
                y = ma.mh.PTop + 275 - s.Height


                ' 文字列を描画
                e.DrawString(内容, Font, Brushes.Black, x, y)

            Else
                ' Right-aligned at PLeft+175 (scale 1) or +385, on the same PTop−10 row as the
                ' non-1.4 title line.
                s = e.MeasureString(内容, Font, 1000, sf)
                If 印刷倍率 = 1 Then
                    x = ma.mh.PLeft + 175 - s.Width
                Else
                    x = ma.mh.PLeft + 385 - s.Width
                End If
                y = ma.mh.PTop - 10

                ' 文字列を描画
                e.DrawString(内容, Font, Brushes.Black, x, y)

            End If

        End If

    End Sub

End Class
