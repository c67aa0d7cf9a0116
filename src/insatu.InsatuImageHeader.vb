' Draws the fixed decorations of a printed page onto a Graphics, working in millimetres. It
' derives the page origin from MaxLeft and MaxTop and writes a header block of two to four lines.
' It stamps a large gray text five times down the page and can add a page number. The page number
' comes from ChohyoJissekiKeisaiKaisu, a counter kept on the form between calls, so the routine
' must run once per page in print order. PrintImageNo and KanamonoCommentsArray must be set first,
' because image numbers 31 and 32 can make the number jump.
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    Dim PrintImageNo, MaxLeft, MaxTop As Integer
    ''' <summary>
    ''' Running page counter shared across calls to insatu_印刷画像; it is incremented after every page
    ''' number that is drawn.
    ''' </summary>
    Dim ChohyoJissekiKeisaiKaisu As Integer
    Dim KanamonoCommentsArray As Object()
    Dim 一覧表印刷用1X As Object
    ''' <summary>
    ''' Compared both with 1.4 and with 1, so the header, watermark and page-number branches can
    ''' each pick a different layout for the same value.
    ''' </summary>
    Dim 取出位置 As Object
    Dim 印刷種別 As Object
    Dim HEADER_Print, shiyochuui_Print, YomiPage As String

    Private Sub insatu_印刷画像(ByVal g As Graphics)

        Dim f As Font
        Dim size As Single
        Dim brush As SolidBrush
        Dim pen As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        brush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        size = 9
        f = New Font(ma.mh.InsatuFont, size, FontStyle.Regular)

        Dim x, y As Single
        Dim sf As New StringFormat

        ' Every coordinate and offset below is in millimetres.
        g.PageUnit = GraphicsUnit.Millimeter

        ' Small measured margins are topped up to a fixed total, larger ones get a fixed origin:
        ' MaxLeft 3 gives PLeft 17, and MaxLeft 5 or more gives 15, so the two branches meet at 5.
        If MaxLeft <= 5 Then
            ma.mh.PLeft = 20 - MaxLeft
        Else
            ma.mh.PLeft = 15
        End If

        ' Same rule vertically: MaxTop 2 gives PTop 14, and MaxTop 5 or more gives 11.
        If MaxTop <= 5 Then
            ma.mh.PTop = 16 - MaxTop
        Else
            ma.mh.PTop = 11
        End If

        ' A centred bottom page number shifts the whole page origin 4 mm left, and that shift also
        ' moves the header.
        If Check頁印刷中央下.Checked = True Then
            ma.mh.PLeft = ma.mh.PLeft - 4
        End If

        Dim fontSize As SizeF
        ' Built from the Λҹ text plus VERSION from its fifth character on, because Mid(…, 5) drops
        ' the first four characters.
        Dim バージョン印刷 As String = ""
        バージョン印刷 = ma.ml.Λҹ() & Mid(ma.mh.VERSION, 5)

        ' A zero or non-numeric value starts the header with the nsp text; otherwise the value
        ' itself plus the ΛҺ text is the prefix.
        If Val(一覧表印刷用1X) = 0 Then
            HEADER_Print = ma.ml.nsp() & バージョン印刷 & ma.mh.VERSIONSUB & ma.ml.mfo()
        Else
            HEADER_Print = 一覧表印刷用1X & ma.ml.ΛҺ() & バージョン印刷 & ma.mh.VERSIONSUB & ma.ml.mfo()
        End If

        ' The suffix depends on the calculation method. Method 12 with a selection other than 1 to
        ' 3 adds nothing.
        If ma.mh.KeisanHoho = 11 Then
            If ma.mh.建物重量選択Chk = True Then
                HEADER_Print &= ma.ml.Λһ()

            Else
                HEADER_Print &= ma.ml.ΛӘ()
            End If

        ElseIf ma.mh.KeisanHoho = 12 Then

            If ma.mh.建物重量選択3Chk = 1 Then
                HEADER_Print &= ma.ml.Λә()
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                HEADER_Print &= ma.ml.ΛӨ()
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                HEADER_Print &= ma.ml.Λө()
            End If
        End If

        size = 8
        f.Dispose()
        f = New Font(ma.mh.InsatuFont, size, FontStyle.Regular)
        x = ma.mh.PLeft
        ' With 取出位置 = 1.4 the header block sits 5 mm lower than in any other case, for example
        ' PTop 11 puts the first line at 6 rather than 1.
        If 取出位置 = 1.4 Then
            y = ma.mh.PTop - 5
        Else
            y = ma.mh.PTop - 10
        End If

        g.DrawString(HEADER_Print, f, Brushes.Black, x, y)

        HEADER_Print = ma.mh.Komoku(0)

        x = ma.mh.PLeft
        If 取出位置 = 1.4 Then
            y = ma.mh.PTop - 2
        Else
            y = ma.mh.PTop - 7
        End If
        g.DrawString(HEADER_Print, f, Brushes.Black, x, y)

        ' Komoku(7) and Komoku(4) print only for type 1. If Komoku(7) is empty, Komoku(4) moves up
        ' 3 mm into its slot.
        If 印刷種別 = 1 Then
            '本体
            If ma.mh.Komoku(7) <> "" Then
                HEADER_Print = ma.ml.sne() & ma.mh.Komoku(7)
                x = ma.mh.PLeft
                If 取出位置 = 1.4 Then
                    y = ma.mh.PTop + 1
                Else
                    y = ma.mh.PTop - 4
                End If

                g.DrawString(HEADER_Print, f, Brushes.Black, x, y)
            End If
            If ma.mh.Komoku(4) <> "" Then
                HEADER_Print = ma.ml.snf() & ma.mh.Komoku(4)
                If ma.mh.Komoku(7) <> "" Then
                    If 取出位置 = 1.4 Then
                        y = ma.mh.PTop + 4
                    Else
                        y = ma.mh.PTop - 1
                    End If
                Else
                    If 取出位置 = 1.4 Then
                        y = ma.mh.PTop + 1
                    Else
                        y = ma.mh.PTop - 4
                    End If
                End If

                x = ma.mh.PLeft
                g.DrawString(HEADER_Print, f, Brushes.Black, x, y)
            End If

        End If

        ' The watermark is centred on x = 205 for the 1.4 layout and on x = 105 otherwise. Five
        ' copies sit 50 mm apart, from PTop+40 to PTop+240.
        If 取出位置 = 1.4 Then
            '透かし
            size = 72
            f.Dispose()
            f = New Font(ma.ml.Ό(), size, FontStyle.Bold)

            shiyochuui_Print = ma.ml.sng()
            ' Measured once, with a 5000 mm layout width so the text does not wrap, and the size
            ' is reused to centre all five copies.
            fontSize = g.MeasureString(shiyochuui_Print, f, 5000, sf)
            x = 205 - (fontSize.Width / 2)
            y = ma.mh.PTop + 40 - (fontSize.Height / 2)

            g.DrawString(shiyochuui_Print, f, Brushes.Gray, x, y)

            x = 205 - (fontSize.Width / 2)
            y = ma.mh.PTop + 90 - (fontSize.Height / 2)

            g.DrawString(shiyochuui_Print, f, Brushes.Gray, x, y)

            x = 205 - (fontSize.Width / 2)
            y = ma.mh.PTop + 140 - (fontSize.Height / 2)

            g.DrawString(shiyochuui_Print, f, Brushes.Gray, x, y)

            x = 205 - (fontSize.Width / 2)
            y = ma.mh.PTop + 190 - (fontSize.Height / 2)

            g.DrawString(shiyochuui_Print, f, Brushes.Gray, x, y)

            YomiPage = shiyochuui_Print

            x = 205 - (fontSize.Width / 2)
            y = ma.mh.PTop + 240 - (fontSize.Height / 2)

            g.DrawString(shiyochuui_Print, f, Brushes.Gray, x, y)

        Else
            '透かし
            size = 72
            f.Dispose()
            f = New Font(ma.ml.Ό(), size, FontStyle.Bold)

            shiyochuui_Print = ma.ml.nsq()

            fontSize = g.MeasureString(shiyochuui_Print, f, 5000, sf)
            x = 105 - (fontSize.Width / 2)
            y = ma.mh.PTop + 40 - (fontSize.Height / 2)

            g.DrawString(shiyochuui_Print, f, Brushes.Gray, x, y)

            x = 105 - (fontSize.Width / 2)
            y = ma.mh.PTop + 90 - (fontSize.Height / 2)

            g.DrawString(shiyochuui_Print, f, Brushes.Gray, x, y)

            x = 105 - (fontSize.Width / 2)
            y = ma.mh.PTop + 140 - (fontSize.Height / 2)

            g.DrawString(shiyochuui_Print, f, Brushes.Gray, x, y)

            YomiPage = shiyochuui_Print

            x = 105 - (fontSize.Width / 2)
            y = ma.mh.PTop + 190 - (fontSize.Height / 2)

            g.DrawString(shiyochuui_Print, f, Brushes.Gray, x, y)

            x = 105 - (fontSize.Width / 2)
            y = ma.mh.PTop + 240 - (fontSize.Height / 2)

            g.DrawString(shiyochuui_Print, f, Brushes.Gray, x, y)
        End If

        size = 10.5
        f.Dispose()
        f = New Font(ma.mh.InsatuFont, size, FontStyle.Regular)


        ' Page numbering only. Each branch below also decides whether the counter jumps forward
        ' before its usual increment.
        If Checkページ印刷.Checked Then
            ' The counter jumps only forward. With a counter of 3 and KanamonoCommentsArray(1) =
            ' 7, the label reads 7 and the counter ends at 8.
            If PrintImageNo = 31 And Check平面図.Checked And KanamonoCommentsArray(1) > 0 And KanamonoCommentsArray(1) > ChohyoJissekiKeisaiKaisu Then
                HEADER_Print = ma.ml.nsy() & KanamonoCommentsArray(1)
                ChohyoJissekiKeisaiKaisu = KanamonoCommentsArray(1)

            ElseIf PrintImageNo = 32 And Check金物一覧表.Checked And Check平面図金物.Checked And (KanamonoCommentsArray(30) + 1) > 0 And (KanamonoCommentsArray(30) + 1) > ChohyoJissekiKeisaiKaisu Then
                HEADER_Print = ma.ml.nsy() & (KanamonoCommentsArray(30) + 1)
                ChohyoJissekiKeisaiKaisu = KanamonoCommentsArray(30) + 1

            ElseIf PrintImageNo = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked And (KanamonoCommentsArray(30) + 1) > 0 And (KanamonoCommentsArray(30) + 1) > ChohyoJissekiKeisaiKaisu Then
                HEADER_Print = ma.ml.nsy() & (KanamonoCommentsArray(30) + 1)
                ChohyoJissekiKeisaiKaisu = KanamonoCommentsArray(30) + 1

            ElseIf Check表紙.Checked Then
                HEADER_Print = ma.ml.nsy() & (ChohyoJissekiKeisaiKaisu)
            Else
                ' The start number is an offset that is added at draw time and never stored: a
                ' counter of 3 with start 5 prints 3+5-1 = 7. A blank or zero start prints 3.
                If Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                    HEADER_Print = ma.ml.nsy() & (ChohyoJissekiKeisaiKaisu)
                Else
                    HEADER_Print = ma.ml.nsy() & (ChohyoJissekiKeisaiKaisu + Fix(Val(Text印刷開始番号.Text)) - 1)
                End If
            End If

            ' Advances even when no jump happened, so the next page gets the next number.
            ChohyoJissekiKeisaiKaisu += 1

            If Check頁印刷中央下.Checked = True Then
                HEADER_Print += ma.ml.nsz()
                fontSize = g.MeasureString(HEADER_Print, f, 1000, sf)
                ' Only the value 1 picks the narrow layout; 1.4 falls to the wide one. Example:
                ' PLeft 15 and a 20 mm label gives x = 15+90-10 = 95.
                If 取出位置 = 1 Then
                    x = ma.mh.PLeft + 90 - (fontSize.Width / 2)
                Else
                    x = ma.mh.PLeft + 180 - (fontSize.Width / 2)
                End If
                ' Bottom-aligned so that the label ends at PTop+275.
                y = ma.mh.PTop + 275 - fontSize.Height

                g.DrawString(HEADER_Print, f, Brushes.Black, x, y)

            Else
                fontSize = g.MeasureString(HEADER_Print, f, 1000, sf)
                If 取出位置 = 1 Then
                    ' Right-aligned in the top margin: the label ends at PLeft+175 for the narrow
                    ' layout or PLeft+385 for the wide one.
                    x = ma.mh.PLeft + 175 - fontSize.Width
                Else
                    x = ma.mh.PLeft + 385 - fontSize.Width
                End If
                y = ma.mh.PTop - 10

                g.DrawString(HEADER_Print, f, Brushes.Black, x, y)
            End If

        End If

        ' The last font is disposed here because each earlier font was disposed when it was
        ' replaced.
        f.Dispose()
        pen.Dispose()
        brush.Dispose()

    End Sub

End Class
