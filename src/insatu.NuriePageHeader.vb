' Draws the header of one printed page onto a Graphics in millimetres. The margins come from 描画x
' and 描画y. The header has a small title line, up to three item lines near the top, a large bold
' gray string stamped five times down the page, and an optional page number. The margins are
' stored in ma.mh.PLeft and ma.mh.PTop, and every position is measured from them. sItemName1 picks
' between two layouts that differ in horizontal centre and header offsets. p印刷中ページ数 is a counter
' kept across calls, so 塗り絵 must be called once per page in page order.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    Dim 描画数 As Integer
    Dim 描画x As Integer
    Dim 描画y As Integer
    Dim s印刷出力用 As Object
    ''' <summary>
    ''' Running page counter: read and advanced by one on each call with Checkページ印刷 ticked, and it
    ''' can jump forward to aL(1) or aL(30)+1.
    ''' </summary>
    Dim p印刷中ページ数 As Integer
    Dim aL() As Object
    Dim sItemName1 As Object
    Dim sItemName2 As Object
    Dim 文字列描画1 As String
    Dim 文字列描画2 As String
    Dim buf As String

    Private Sub 塗り絵(ByVal g As Graphics)
        ' 描画のための作業変数を宣言
        Dim pn As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim br As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

        Dim fntSize As Single = 9
        Dim txtfnt As New Font(ma.mh.InsatuFont, fntSize, FontStyle.Regular)
        Dim lx As Single, ly As Single
        Dim sf As New StringFormat
        Dim sz As SizeF

        ' Every coordinate below is in millimetres, not pixels, while font sizes stay in points.
        g.PageUnit = GraphicsUnit.Millimeter

        ' A small offset pushes the margin in by the shortfall: 描画x of 3 gives PLeft 17, while any
        ' value above 5 gives a fixed 15.
        If 描画x <= 5 Then
            ma.mh.PLeft = 20 - 描画x
        Else
            ma.mh.PLeft = 15
        End If

        ' Likewise 描画y of 2 gives PTop 14, and any value above 5 gives a fixed 11.
        If 描画y <= 5 Then
            ma.mh.PTop = 16 - 描画y
        Else
            ma.mh.PTop = 11
        End If

        ' Bottom-centre numbering shifts the whole layout 4 mm left, so 15 becomes 11.
        If Me.Check頁印刷中央下.Checked = True Then
            ma.mh.PLeft = ma.mh.PLeft - 4
        End If

        Dim str3 As String = ""
        ' Mid from position 5 drops the first four characters of VERSION.
        str3 = ma.ml.Λҹ & Mid(ma.mh.VERSION, 5)

        ' Val reads only a leading number, so text that does not start with a non-zero number
        ' takes the first branch.
        If Val(s印刷出力用) = 0 Then
            文字列描画1 = ma.ml.nsp & str3 & ma.mh.VERSIONSUB & ma.ml.mfo
        Else
            文字列描画1 = s印刷出力用 & ma.ml.ΛҺ & str3 & ma.mh.VERSIONSUB & ma.ml.mfo
        End If
        ' One more fixed string is appended, chosen by KeisanHoho and the weight setting; other
        ' KeisanHoho values, or 建物重量選択3Chk outside 1 to 3, add nothing.
        If ma.mh.KeisanHoho = 11 Then
            If ma.mh.建物重量選択Chk = True Then
                文字列描画1 = 文字列描画1 & ma.ml.Λһ
            Else
                文字列描画1 = 文字列描画1 & ma.ml.ΛӘ
            End If
        ElseIf ma.mh.KeisanHoho = 12 Then
            If ma.mh.建物重量選択3Chk = 1 Then
                文字列描画1 = 文字列描画1 & ma.ml.Λә
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                文字列描画1 = 文字列描画1 & ma.ml.ΛӨ
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                文字列描画1 = 文字列描画1 & ma.ml.Λө
            End If
        End If

        fntSize = 8
        txtfnt.Dispose()
        txtfnt = New Font(ma.mh.InsatuFont, fntSize, FontStyle.Regular)
        lx = ma.mh.PLeft
        If sItemName1 = 1.4 Then
            ly = ma.mh.PTop - 5
        Else
            ly = ma.mh.PTop - 10
        End If
        g.DrawString(文字列描画1, txtfnt, Brushes.Black, lx, ly)

        文字列描画1 = ma.mh.Komoku(0)
        lx = ma.mh.PLeft
        If sItemName1 = 1.4 Then
            ly = ma.mh.PTop - 2
        Else
            ly = ma.mh.PTop - 7
        End If
        g.DrawString(文字列描画1, txtfnt, Brushes.Black, lx, ly)

        If sItemName2 = 1 Then
            If ma.mh.Komoku(7) <> "" Then
                文字列描画1 = ma.ml.sne & ma.mh.Komoku(7)
                lx = ma.mh.PLeft
                If sItemName1 = 1.4 Then
                    ly = ma.mh.PTop + 1
                Else
                    ly = ma.mh.PTop - 4
                End If
                g.DrawString(文字列描画1, txtfnt, Brushes.Black, lx, ly)
            End If
            If ma.mh.Komoku(4) <> "" Then
                文字列描画1 = ma.ml.snf & ma.mh.Komoku(4)
                ' When Komoku(7) is empty its row is reused, so the Komoku(4) line moves up 3 mm
                ' and no gap is left.
                If ma.mh.Komoku(7) <> "" Then
                    If sItemName1 = 1.4 Then
                        ly = ma.mh.PTop + 4
                    Else
                        ly = ma.mh.PTop - 1
                    End If
                Else
                    If sItemName1 = 1.4 Then
                        ly = ma.mh.PTop + 1
                    Else
                        ly = ma.mh.PTop - 4
                    End If
                End If
                lx = ma.mh.PLeft
                g.DrawString(文字列描画1, txtfnt, Brushes.Black, lx, ly)
            End If
        End If

        If sItemName1 = 1.4 Then
            fntSize = 72
            txtfnt.Dispose()
            txtfnt = New Font(ma.ml.Ό, fntSize, FontStyle.Bold)
            文字列描画2 = ma.ml.sng
            ' The 5000 layout width keeps the 72-point string on one line so its measured size can
            ' centre it; copies go at 50 mm steps from PTop+40 to PTop+240, centred on x 205.
            sz = g.MeasureString(文字列描画2, txtfnt, 5000, sf)
            lx = 205 - sz.Width / 2
            ly = ma.mh.PTop + 40 - sz.Height / 2
            g.DrawString(文字列描画2, txtfnt, Brushes.Gray, lx, ly)
            lx = 205 - sz.Width / 2
            ly = ma.mh.PTop + 90 - sz.Height / 2
            g.DrawString(文字列描画2, txtfnt, Brushes.Gray, lx, ly)
            lx = 205 - sz.Width / 2
            ly = ma.mh.PTop + 140 - sz.Height / 2
            g.DrawString(文字列描画2, txtfnt, Brushes.Gray, lx, ly)
            lx = 205 - sz.Width / 2
            ly = ma.mh.PTop + 190 - sz.Height / 2
            g.DrawString(文字列描画2, txtfnt, Brushes.Gray, lx, ly)
            buf = 文字列描画2
            lx = 205 - sz.Width / 2
            ly = ma.mh.PTop + 240 - sz.Height / 2
            g.DrawString(文字列描画2, txtfnt, Brushes.Gray, lx, ly)
        Else
            fntSize = 72
            txtfnt.Dispose()
            txtfnt = New Font(ma.ml.Ό, fntSize, FontStyle.Bold)
            文字列描画2 = ma.ml.nsq
            sz = g.MeasureString(文字列描画2, txtfnt, 5000, sf)
            ' Same five stamps for the other layout, centred on x 105.
            lx = 105 - sz.Width / 2
            ly = ma.mh.PTop + 40 - sz.Height / 2
            g.DrawString(文字列描画2, txtfnt, Brushes.Gray, lx, ly)
            lx = 105 - sz.Width / 2
            ly = ma.mh.PTop + 90 - sz.Height / 2
            g.DrawString(文字列描画2, txtfnt, Brushes.Gray, lx, ly)
            lx = 105 - sz.Width / 2
            ly = ma.mh.PTop + 140 - sz.Height / 2
            g.DrawString(文字列描画2, txtfnt, Brushes.Gray, lx, ly)
            buf = 文字列描画2
            lx = 105 - sz.Width / 2
            ly = ma.mh.PTop + 190 - sz.Height / 2
            g.DrawString(文字列描画2, txtfnt, Brushes.Gray, lx, ly)
            lx = 105 - sz.Width / 2
            ly = ma.mh.PTop + 240 - sz.Height / 2
            g.DrawString(文字列描画2, txtfnt, Brushes.Gray, lx, ly)
        End If

        fntSize = 10.5
        txtfnt.Dispose()
        txtfnt = New Font(ma.mh.InsatuFont, fntSize, FontStyle.Regular)
        If Checkページ印刷.Checked = True Then
            ' A 描画数 31 or 32 page can move the counter ahead to aL(1) or aL(30)+1, never back; the
            ' two 描画数 32 branches together cover either state of Check金物一覧表.
            If 描画数 = 31 And Check平面図.Checked = True And aL(1) > 0 And aL(1) > p印刷中ページ数 Then
                文字列描画1 = ma.ml.nsy & aL(1)
                p印刷中ページ数 = aL(1)
            ElseIf 描画数 = 32 And Check金物一覧表.Checked And Check平面図金物.Checked And aL(30) + 1 > 0 And aL(30) + 1 > p印刷中ページ数 Then
                文字列描画1 = ma.ml.nsy & aL(30) + 1
                p印刷中ページ数 = aL(30) + 1
            ElseIf 描画数 = 32 And Not Check金物一覧表.Checked And Check平面図金物.Checked And aL(30) + 1 > 0 And aL(30) + 1 > p印刷中ページ数 Then
                文字列描画1 = ma.ml.nsy & aL(30) + 1
                p印刷中ページ数 = aL(30) + 1
            Else
                ' With a cover page the counter is used as is and the start number is ignored.
                If Check表紙.Checked = True Then
                    文字列描画1 = ma.ml.nsy & p印刷中ページ数
                Else
                    ' An empty, non-numeric or non-positive start number is ignored; with counter
                    ' 3 and start 5 the page prints as 7.
                    If Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                        文字列描画1 = ma.ml.nsy & p印刷中ページ数
                    Else
                        文字列描画1 = ma.ml.nsy & p印刷中ページ数 + Fix(Val(Text印刷開始番号.Text)) - 1
                    End If
                End If
            End If
            ' The counter advances after every numbered page, including one that just jumped.
            p印刷中ページ数 = p印刷中ページ数 + 1
            If Check頁印刷中央下.Checked = True Then
                文字列描画1 = 文字列描画1 & ma.ml.nsz
                sz = g.MeasureString(文字列描画1, txtfnt, 1000, sf)
                ' Only an sItemName1 of exactly 1 uses the centre at PLeft+90; every other value,
                ' 1.4 included, uses PLeft+180.
                If sItemName1 = 1 Then
                    lx = ma.mh.PLeft + 90 - sz.Width / 2
                Else
                    lx = ma.mh.PLeft + 180 - sz.Width / 2
                End If
                ' Subtracting the full height bottom-aligns the text at PTop+275.
                ly = ma.mh.PTop + 275 - sz.Height
                g.DrawString(文字列描画1, txtfnt, Brushes.Black, lx, ly)
            Else
                sz = g.MeasureString(文字列描画1, txtfnt, 1000, sf)
                If sItemName1 = 1 Then
                    ' Right-aligned so the number ends at PLeft+175, or PLeft+385 in the other
                    ' layout, on the top header row.
                    lx = ma.mh.PLeft + 175 - sz.Width
                Else
                    lx = ma.mh.PLeft + 385 - sz.Width
                End If
                ly = ma.mh.PTop - 10
                g.DrawString(文字列描画1, txtfnt, Brushes.Black, lx, ly)
            End If
        End If
        ' Each earlier font was disposed before being replaced, so only the last one is left to
        ' release here.
        txtfnt.Dispose()
        sf.Dispose()
        br.Dispose()
        pn.Dispose()
    End Sub
End Class
