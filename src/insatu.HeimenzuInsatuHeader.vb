' Draws the header, watermark and page-label parts of one printed page onto a Graphics, in
' millimetres. 平面図印刷 works out the margins from the form's adjustments. It then writes a title
' line and item lines from Komoku near the top, stamps a large grey watermark five times down the
' page, and finally places a page label either centred at the bottom or right-aligned at the top.
' The class fields carry state between calls: 次頁印刷番号 is the running page counter, which each
' labelled page advances by one, and ページ分離Chk chooses between two layout widths.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Margin nudges in millimetres: a value up to 5 shrinks the base margin by that amount, and a
    ''' larger value falls back to a fixed margin.
    ''' </summary>
    Dim 左余白調整 As Integer
    Dim 上余白調整 As Integer
    Dim ページ番号 As Object
    ''' <summary>
    ''' Running page counter kept across calls; it may jump forward to a value from 印刷水平分割配列 and is
    ''' incremented after each page label.
    ''' </summary>
    Dim 次頁印刷番号 As Integer
    Dim 印刷水平分割配列() As Object
    ''' <summary>
    ''' Compared with 1.4 and with 1 to choose the header offsets, the watermark centre and the
    ''' page-label position.
    ''' </summary>
    Dim ページ分離Chk As Object
    Dim 印刷ページ種類 As Object
    Dim _ActivatedMae As String
    Dim 透かし文字 As String
    Dim s印刷用フォーマット番号 As String


    Private Sub 平面図印刷(gh As Graphics)
        Dim V_penBlack As Pen
        Dim V_brushBlack As SolidBrush
        Dim Vj8 As Single
        Dim V_fontj8 As Font
        Dim V_fontタイトル As Font
        V_penBlack = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        V_brushBlack = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Vj8 = 9
        V_fontj8 = New Font(InsatuFont, Vj8, FontStyle.Regular)
        Dim sf = New System.Drawing.StringFormat()
        Dim x, y, X1, y1 As Single

        '-----------

        gh.PageUnit = GraphicsUnit.Millimeter
        ' Example: an adjustment of 3 gives PLeft 17, and anything above 5 gives 15, so PLeft is
        ' at least 15 before the centred-footer shift below.
        If 左余白調整 <= 5 Then
            PLeft = 20 - 左余白調整
        Else
            PLeft = 15
        End If

        ' Same rule for the top: 3 gives 13, and above 5 gives 11.
        If 上余白調整 <= 5 Then
            PTop = 16 - 上余白調整
        Else
            PTop = 11
        End If
        ' Centred-footer mode moves every later x that is derived from PLeft 4 mm to the left.
        If Me.Check頁印刷中央下.Checked = True Then
            PLeft -= 4

        End If

        Dim V_タイトル As String = ""

        ' Mid from position 5 drops the first four characters of the version string.
        V_タイトル = ml.Λҹ & Mid(mh.VERSION, 5)

        ' A page number of zero, or text that Val reads as zero, leaves the page-number prefix off
        ' the title line.
        If Val(ページ番号) = 0 Then
            _ActivatedMae = ml.nsp & V_タイトル & VERSIONSUB & ml.mfo()
        Else
            _ActivatedMae = ページ番号 & ml.ΛҺ & V_タイトル & VERSIONSUB & ml.mfo()
        End If
        ' Calculation methods 11 and 12 append a suffix chosen by the building-weight selection;
        ' method 12 with a selection outside 1 to 3 appends nothing.
        If KeisanHoho = 11 Then

            If 建物重量選択Chk = True Then
                _ActivatedMae = _ActivatedMae & ml.Λһ
            Else
                _ActivatedMae = _ActivatedMae & ml.ΛӘ
            End If


        ElseIf KeisanHoho = 12 Then

            If 建物重量選択3Chk = 1 Then
                _ActivatedMae = _ActivatedMae & ml.Λә
            ElseIf 建物重量選択3Chk = 2 Then
                _ActivatedMae = _ActivatedMae & ml.ΛӨ
            ElseIf 建物重量選択3Chk = 3 Then
                _ActivatedMae = _ActivatedMae & ml.Λө
            End If

        End If
        Vj8 = 8
        V_fontj8.Dispose()
        V_fontj8 = New Font(InsatuFont, Vj8, FontStyle.Regular)
        x = PLeft
        ' When ページ分離Chk equals 1.4, the header block sits 5 mm lower; its lines are 3 mm apart.
        If ページ分離Chk = 1.4 Then
            y = PTop - 5
        Else
            y = PTop - 10
        End If
        gh.DrawString(_ActivatedMae, V_fontj8, Brushes.Black, x, y)

        _ActivatedMae = Komoku(0)


        x = PLeft
        If ページ分離Chk = 1.4 Then
            y = PTop - 2
        Else
            y = PTop - 7
        End If
        gh.DrawString(_ActivatedMae, V_fontj8, Brushes.Black, x, y)


        ' Only page kind 1 prints the extra item lines, and Komoku(4) moves up into Komoku(7)'s
        ' slot when Komoku(7) is empty.
        If 印刷ページ種類 = 1 Then

            If Komoku(7) <> "" Then
                _ActivatedMae = ml.sne & Komoku(7)
                x = PLeft
                If ページ分離Chk = 1.4 Then
                    y = PTop + 1
                Else
                    y = PTop - 4
                End If
                gh.DrawString(_ActivatedMae, V_fontj8, Brushes.Black, x, y)
            End If
            If Komoku(4) <> "" Then


                _ActivatedMae = ml.snf & Komoku(4)
                If Komoku(7) <> "" Then

                    If ページ分離Chk = 1.4 Then
                        y = PTop + 4
                    Else
                        y = PTop - 1
                    End If
                Else
                    If ページ分離Chk = 1.4 Then
                        y = PTop + 1
                    Else
                        y = PTop - 4
                    End If

                End If

                x = PLeft
                gh.DrawString(_ActivatedMae, V_fontj8, Brushes.Black, x, y)
            End If
        End If


        ' The watermark is 72 pt bold grey text, measured once and drawn five times 50 mm apart
        ' starting at PTop + 40. It is centred at 205 mm here and at 105 mm in the other layout,
        ' independent of PLeft.
        If ページ分離Chk = 1.4 Then
            Vj8 = 72
            V_fontタイトル = New Font(ml.Ό, Vj8, FontStyle.Bold)

            透かし文字 = ml.sng
            Dim stmsz As SizeF = gh.MeasureString(透かし文字, V_fontタイトル, 5000, sf)
            x = 205 - stmsz.Width / 2
            y = PTop + 40 - stmsz.Height / 2
            gh.DrawString(透かし文字, V_fontタイトル, Brushes.Gray, x, y)

            x = 205 - stmsz.Width / 2
            y = PTop + 90 - stmsz.Height / 2
            gh.DrawString(透かし文字, V_fontタイトル, Brushes.Gray, x, y)

            x = 205 - stmsz.Width / 2
            y = PTop + 140 - stmsz.Height / 2
            gh.DrawString(透かし文字, V_fontタイトル, Brushes.Gray, x, y)

            x = 205 - stmsz.Width / 2
            y = PTop + 190 - stmsz.Height / 2
            gh.DrawString(透かし文字, V_fontタイトル, Brushes.Gray, x, y)

            ' The watermark text is also kept in s印刷用フォーマット番号.
            s印刷用フォーマット番号 = 透かし文字
            x = 205 - stmsz.Width / 2
            y = PTop + 240 - stmsz.Height / 2
            gh.DrawString(透かし文字, V_fontタイトル, Brushes.Gray, x, y)

        Else
            Vj8 = 72
            V_fontタイトル = New Font(ml.Ό, Vj8, FontStyle.Bold)

            透かし文字 = ml.nsq
            Dim stmsz As SizeF = gh.MeasureString(透かし文字, V_fontタイトル, 5000, sf)
            x = 105 - stmsz.Width / 2
            y = PTop + 40 - stmsz.Height / 2
            gh.DrawString(透かし文字, V_fontタイトル, Brushes.Gray, x, y)

            x = 105 - stmsz.Width / 2
            y = PTop + 90 - stmsz.Height / 2
            gh.DrawString(透かし文字, V_fontタイトル, Brushes.Gray, x, y)

            x = 105 - stmsz.Width / 2
            y = PTop + 140 - stmsz.Height / 2
            gh.DrawString(透かし文字, V_fontタイトル, Brushes.Gray, x, y)

            s印刷用フォーマット番号 = 透かし文字
            x = 105 - stmsz.Width / 2
            y = PTop + 190 - stmsz.Height / 2
            gh.DrawString(透かし文字, V_fontタイトル, Brushes.Gray, x, y)

            x = 105 - stmsz.Width / 2
            y = PTop + 240 - stmsz.Height / 2
            gh.DrawString(透かし文字, V_fontタイトル, Brushes.Gray, x, y)
        End If

        Vj8 = 10.5
        V_fontタイトル.Dispose()
        V_fontj8.Dispose()
        V_fontj8 = New Font(InsatuFont, Vj8, FontStyle.Regular)

        If Checkページ印刷.Checked = True Then
            ' On pages 31 and 32, the counter jumps to the stored split value (or that value plus
            ' one) when it is positive and ahead of the counter. Otherwise the label uses the
            ' counter, offset by the start number unless a cover page is printed.
            If 印刷ページ = 31 And Check平面図.Checked = True And 印刷水平分割配列(1) > 0 And 印刷水平分割配列(1) > 次頁印刷番号 Then
                _ActivatedMae = ml.nsy & 印刷水平分割配列(1)
                次頁印刷番号 = 印刷水平分割配列(1)

            ElseIf 印刷ページ = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And 印刷水平分割配列(30) + 1 > 0 And 印刷水平分割配列(30) + 1 > 次頁印刷番号 Then
                _ActivatedMae = ml.nsy & (印刷水平分割配列(30) + 1)
                次頁印刷番号 = 印刷水平分割配列(30) + 1
            ElseIf 印刷ページ = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True And 印刷水平分割配列(30) + 1 > 0 And 印刷水平分割配列(30) + 1 > 次頁印刷番号 Then
                _ActivatedMae = ml.nsy & (印刷水平分割配列(30) + 1)
                次頁印刷番号 = 印刷水平分割配列(30) + 1
            ElseIf Check表紙.Checked = True Then
                _ActivatedMae = ml.nsy & 次頁印刷番号
            ElseIf Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                _ActivatedMae = ml.nsy & (次頁印刷番号)
            Else
                _ActivatedMae = ml.nsy & (次頁印刷番号 + Fix(Val(Text印刷開始番号.Text)) - 1)
            End If
            次頁印刷番号 += 1

            If Check頁印刷中央下.Checked = True Then
                _ActivatedMae = _ActivatedMae & ml.nsz

                Dim stmsz As SizeF = gh.MeasureString(_ActivatedMae, V_fontj8, 1000, sf)
                ' The centred footer's middle sits at PLeft + 90 when ページ分離Chk is 1 and at PLeft +
                ' 180 otherwise, with the text's bottom edge at PTop + 275.
                If ページ分離Chk = 1 Then
                    X1 = PLeft + 90 - stmsz.Width / 2

                Else
                    X1 = PLeft + 180 - stmsz.Width / 2

                End If
                y1 = PTop + 275 - stmsz.Height

                gh.DrawString(_ActivatedMae, V_fontj8, Brushes.Black, X1, y1)
            Else

                Dim stmsz As SizeF = gh.MeasureString(_ActivatedMae, V_fontj8, 1000, sf)
                ' The top-right label's right edge sits at PLeft + 175 or PLeft + 385, 10 mm above
                ' PTop.
                If ページ分離Chk = 1 Then
                    X1 = PLeft + 175 - stmsz.Width

                Else
                    X1 = PLeft + 385 - stmsz.Width

                End If
                y1 = PTop - 10


                gh.DrawString(_ActivatedMae, V_fontj8, Brushes.Black, X1, y1)
            End If

        End If

        ' Releases the font, pen and brush created in this method before returning.
        V_fontj8.Dispose()
        V_penBlack.Dispose()
        V_brushBlack.Dispose()

    End Sub

End Class
