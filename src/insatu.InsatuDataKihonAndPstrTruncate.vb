' Draws the fixed header of a printed page onto a Graphics in millimetres and trims the shared
' string pstr to a byte budget. 印刷データ基本 works out the left and top margins from 連数1 and 全頁数 and
' draws the header text lines at those margins. It then repeats one large gray string five times
' down the page and, when page printing is checked, writes a page label. The page label is drawn
' either centred at the bottom or right-aligned at the top. The field 図連 acts as a running page
' counter across calls: each labelled page advances it by one, and some drawing selections can
' jump it forward.
Partial Public Class insatu
    Inherits Form

    ''' <summary>
    ''' Selects the page-number jump rule: 31 is tested with the floor-plan check and 32 with the
    ''' hardware checks.
    ''' </summary>
    Dim 尺付きＦ2 As Integer
    ''' <summary>
    ''' Running page counter; it persists between calls, so it must be reset elsewhere before a new
    ''' print run.
    ''' </summary>
    Dim 図連 As Integer
    Dim 連数1 As Integer
    Dim 全頁数 As Integer
    Dim 連数sp As Object
    Dim 連数all() As Object
    Dim 図面種 As Object
    Dim 用紙方向 As Object

    Dim 印刷データ計 As String
    Dim 計 As String
    Dim 用メモ As String

    ''' <summary>
    ''' Draws in millimetres, so every offset below is a physical distance on the page.
    ''' </summary>
    Private Sub 印刷データ基本(ByVal g As Graphics)
        Dim SolidBrushDraw As System.Drawing.SolidBrush

        Dim Fnt As Font
        Dim fntSize As Single

        Dim drawPen As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        SolidBrushDraw = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

        'ﾍｯﾀﾞ部印刷
        fntSize = 9
        Fnt = New Font(ma.mh.InsatuFont, fntSize, FontStyle.Regular)
        Dim 文字位置, 文字列位置 As Single
        Dim 文字配置 As New StringFormat

        g.PageUnit = GraphicsUnit.Millimeter

        '汎用----------------------------
        If 連数1 <= 5 Then
            ' Fewer sets give a wider margin: 連数1 = 3 gives PLeft = 17, and anything above 5 gives
            ' a fixed 15.
            ma.mh.PLeft = 20 - 連数1
        Else
            ma.mh.PLeft = 15
        End If
        If 全頁数 <= 5 Then
            ' 全頁数 = 2 gives PTop = 14; above 5 it is a fixed 11.
            ma.mh.PTop = 16 - 全頁数
        Else
            ma.mh.PTop = 11
        End If

        If Check頁印刷中央下.Checked = True Then
            ' Shifts everything 4 mm left when the page label goes at the bottom centre, so 17
            ' would become 13.
            ma.mh.PLeft -= 4
        End If
        '-------------------------------

        'ここから上の印刷
        Dim バージョン As String = ""
        バージョン = ma.ml.Λҹ() & Mid(ma.mh.VERSION, 5)

        ' Val gives 0 for an empty or non-numeric 連数sp, so that case falls back to the prefix
        ' without the set count.
        If Val(連数sp) = 0 Then
            印刷データ計 = ma.ml.nsp() & バージョン & ma.mh.VERSIONSUB & ma.ml.mfo()
        Else
            印刷データ計 = 連数sp & ma.ml.ΛҺ() & バージョン & ma.mh.VERSIONSUB & ma.ml.mfo()
        End If

        ' Appends a weight-selection suffix only for calculation methods 11 and 12; a 建物重量選択3Chk
        ' outside 1 to 3 adds nothing.
        If ma.mh.KeisanHoho = 11 Then
            If ma.mh.建物重量選択Chk Then
                印刷データ計 = 印刷データ計 & ma.ml.Λһ()
            Else
                印刷データ計 = 印刷データ計 & ma.ml.ΛӘ()
            End If
        ElseIf ma.mh.KeisanHoho = 12 Then
            If ma.mh.建物重量選択3Chk = 1 Then
                印刷データ計 = 印刷データ計 & ma.ml.Λә()
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                印刷データ計 = 印刷データ計 & ma.ml.ΛӨ()
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                印刷データ計 = 印刷データ計 & ma.ml.Λө()
            End If
        End If

        fntSize = 8
        ' Each font is disposed before being replaced so that no GDI font handle is left
        ' undisposed.
        Fnt.Dispose()
        Fnt = New Font(ma.mh.InsatuFont, fntSize, FontStyle.Regular)

        文字位置 = ma.mh.PLeft
        If 図面種 = 1.4 Then
            文字列位置 = ma.mh.PTop - 5
        Else
            文字列位置 = ma.mh.PTop - 10
        End If

        g.DrawString(印刷データ計, Fnt, Brushes.Black, 文字位置, 文字列位置)

        印刷データ計 = ma.mh.Komoku(0)
        文字位置 = ma.mh.PLeft
        If 図面種 = 1.4 Then
            文字列位置 = ma.mh.PTop - 2
        Else
            文字列位置 = ma.mh.PTop - 7
        End If
        g.DrawString(印刷データ計, Fnt, Brushes.Black, 文字位置, 文字列位置)

        ' The Komoku(7) and Komoku(4) lines are drawn only when 用紙方向 is 1, and each is skipped
        ' when its text is empty.
        If 用紙方向 = 1 Then
            If ma.mh.Komoku(7) <> "" Then
                印刷データ計 = ma.ml.sne() & ma.mh.Komoku(7)

                文字位置 = ma.mh.PLeft
                If 図面種 = 1.4 Then
                    文字列位置 = ma.mh.PTop + 1
                Else
                    文字列位置 = ma.mh.PTop - 4
                End If
                g.DrawString(印刷データ計, Fnt, Brushes.Black, 文字位置, 文字列位置)
            End If


            If ma.mh.Komoku(4) <> "" Then
                印刷データ計 = ma.ml.snf() & ma.mh.Komoku(4)
                ' If Komoku(7) was empty, Komoku(4) moves up into its slot so that no blank line
                ' is left.
                If ma.mh.Komoku(7) <> "" Then
                    If 図面種 = 1.4 Then
                        文字列位置 = ma.mh.PTop + 4
                    Else
                        文字列位置 = ma.mh.PTop - 1
                    End If
                Else
                    If 図面種 = 1.4 Then
                        文字列位置 = ma.mh.PTop + 1
                    Else
                        文字列位置 = ma.mh.PTop - 4
                    End If
                End If
                文字位置 = ma.mh.PLeft
                g.DrawString(印刷データ計, Fnt, Brushes.Black, 文字位置, 文字列位置)
            End If
        End If

        '20190622
        If 図面種 = 1.4 Then
            fntSize = 72
            Fnt.Dispose()
            Fnt = New Font(ma.ml.Ό(), fntSize, FontStyle.Bold)
            計 = ma.ml.sng()

            Dim XY As SizeF
            ' The wide layout width of 5000 keeps the 72 pt text on one line, so XY is the size of
            ' the whole string.
            XY = g.MeasureString(計, Fnt, 5000, 文字配置)

            文字位置 = 205 - (XY.Width) / 2
            文字列位置 = ma.mh.PTop + 40 - (XY.Height) / 2
            g.DrawString(計, Fnt, Brushes.Gray, 文字位置, 文字列位置)

            文字位置 = 205 - (XY.Width) / 2
            文字列位置 = ma.mh.PTop + 90 - (XY.Height) / 2
            g.DrawString(計, Fnt, Brushes.Gray, 文字位置, 文字列位置)

            文字位置 = 205 - (XY.Width) / 2
            文字列位置 = ma.mh.PTop + 140 - (XY.Height) / 2
            g.DrawString(計, Fnt, Brushes.Gray, 文字位置, 文字列位置)

            文字位置 = 205 - (XY.Width) / 2
            文字列位置 = ma.mh.PTop + 190 - (XY.Height) / 2
            g.DrawString(計, Fnt, Brushes.Gray, 文字位置, 文字列位置)

            用メモ = 計

            文字位置 = 205 - (XY.Width) / 2
            文字列位置 = ma.mh.PTop + 240 - (XY.Height) / 2
            g.DrawString(計, Fnt, Brushes.Gray, 文字位置, 文字列位置)
        Else
            '20190622
            fntSize = 72
            Fnt.Dispose()
            Fnt = New Font(ma.ml.Ό(), fntSize, FontStyle.Bold)
            計 = ma.ml.nsq()

            Dim XY As SizeF
            XY = g.MeasureString(計, Fnt, 5000, 文字配置)
            文字位置 = 105 * 1 - (XY.Width) / 2
            文字列位置 = ma.mh.PTop + 40 - (XY.Height) / 2
            g.DrawString(計, Fnt, Brushes.Gray, 文字位置, 文字列位置)

            文字位置 = 105 * 1 - (XY.Width) / 2
            文字列位置 = ma.mh.PTop + 90 - (XY.Height) / 2
            g.DrawString(計, Fnt, Brushes.Gray, 文字位置, 文字列位置)

            文字位置 = 105 * 1 - (XY.Width) / 2
            文字列位置 = ma.mh.PTop + 140 - (XY.Height) / 2
            g.DrawString(計, Fnt, Brushes.Gray, 文字位置, 文字列位置)

            用メモ = 計

            文字位置 = 105 * 1 - (XY.Width) / 2
            文字列位置 = ma.mh.PTop + 190 - (XY.Height) / 2
            g.DrawString(計, Fnt, Brushes.Gray, 文字位置, 文字列位置)

            文字位置 = 105 * 1 - (XY.Width) / 2
            文字列位置 = ma.mh.PTop + 240 - (XY.Height) / 2
            g.DrawString(計, Fnt, Brushes.Gray, 文字位置, 文字列位置)

        End If

        fntSize = 10.5
        Fnt.Dispose()
        Fnt = New Font(ma.mh.InsatuFont, fntSize, FontStyle.Regular)
        If Checkページ印刷.Checked = True Then

            ' Jumps the counter forward when the listed count exceeds it. With 連数all(1) = 7 and 図連
            ' = 4 the label shows 7, then 図連 becomes 8.
            If 尺付きＦ2 = 31 And Check平面図.Checked = True And 連数all(1) > 0 And 連数all(1) > 図連 Then
                印刷データ計 = ma.ml.nsy() & 連数all(1)

                図連 = 連数all(1)
            ElseIf 尺付きＦ2 = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True And 連数all(30) + 1 > 0 And 連数all(30) + 1 > 図連 Then
                印刷データ計 = ma.ml.nsy() & 連数all(30) + 1

                図連 = 連数all(30) + 1
            ElseIf 尺付きＦ2 = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True And 連数all(30) + 1 > 0 And 連数all(30) + 1 > 図連 Then
                印刷データ計 = ma.ml.nsy() & 連数all(30) + 1

                図連 = 連数all(30) + 1
            ElseIf Check表紙.Checked = True Then
                印刷データ計 = ma.ml.nsy() & 図連
            Else

                ' A blank or non-numeric start number gives 0 and prints the raw counter. A start
                ' of 10 with 図連 = 4 prints 13.
                If Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                    印刷データ計 = ma.ml.nsy() & 図連
                Else
                    印刷データ計 = ma.ml.nsy() & 図連 + Fix(Val(Text印刷開始番号.Text)) - 1
                End If
            End If


            '追加 2017/05/14
            図連 += 1

            If Check頁印刷中央下.Checked = True Then
                印刷データ計 &= ma.ml.nsz()
                Dim XY As SizeF
                XY = g.MeasureString(印刷データ計, Fnt, 1000, 文字配置)
                ' 図面種 1 centres the label at PLeft + 90; other sheet types use PLeft + 180.
                If 図面種 = 1 Then
                    文字位置 = ma.mh.PLeft + 90 - (XY.Width) / 2
                Else
                    文字位置 = ma.mh.PLeft + 90 * 2 - (XY.Width) / 2
                End If

                文字列位置 = ma.mh.PTop + 275 - XY.Height
                g.DrawString(印刷データ計, Fnt, Brushes.Black, 文字位置, 文字列位置)
            Else
                Dim XY As SizeF
                XY = g.MeasureString(印刷データ計, Fnt, 1000, 文字配置)
                ' Right-aligns the label by subtracting its measured width from PLeft + 175, or
                ' from PLeft + 385 on other sheet types.
                If 図面種 = 1 Then
                    文字位置 = (ma.mh.PLeft + 175) - XY.Width
                Else
                    文字位置 = (ma.mh.PLeft + 385) - XY.Width
                End If

                文字列位置 = ma.mh.PTop - 10
                g.DrawString(印刷データ計, Fnt, Brushes.Black, 文字位置, 文字列位置)
            End If
        End If

        Fnt.Dispose()
        drawPen.Dispose()
        SolidBrushDraw.Dispose()
    End Sub

    ''' <summary>
    ''' Shortens pstr in place to at most 8 bytes in the system default encoding without cutting a
    ''' character in half.
    ''' </summary>
    Private Sub TruncatePstrToByteLimit()

        Dim On1 As String

        On1 = ""
        If pstr = "" Then Exit Sub
        Dim 印刷層 As Object = 8
        Dim i As Object
        Dim バイト数 As Object
        ' A string already within the limit is left unchanged.
        If System.Text.Encoding.Default.GetByteCount(pstr) > 印刷層 Then
            バイト数 = 0
            For i = 1 To Len(pstr)
                バイト数 = バイト数 + System.Text.Encoding.Default.GetByteCount(Mid(pstr, i, 1))
                ' When the sum lands exactly on 8, all characters up to and including i are kept.
                If バイト数 = 印刷層 Then
                    On1 = Strings.Left(pstr, i)
                    Exit For
                ElseIf バイト数 > 印刷層 Then
                    ' When a character pushes the sum past 8, it is dropped. With seven 1-byte
                    ' characters followed by a 2-byte character, the sum reaches 9 and only the
                    ' seven are kept.
                    On1 = Strings.Left(pstr, i - 1)
                    Exit For
                End If
            Next
            pstr = On1
        End If

    End Sub
End Class
