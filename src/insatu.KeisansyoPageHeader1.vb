' Draws the header, the repeated gray watermark text and the page number of one report page onto a
' Graphics in millimetre units. The single method first derives the margins from the form's offset
' fields, then writes a stamp line, the logo name and optional item lines. It then draws the
' watermark five times down the page, centred horizontally according to 表. Finally it picks a page
' number and advances the shared page counter, so each call depends on the page value left by the
' previous one.
Imports System.Drawing.Printing

Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    Private p As Integer
    ''' <summary>
    ''' 左位置 and 上位置 are read only to derive mh.PLeft and mh.PTop; values of 5 or less shift the
    ''' margin, and larger values leave it fixed.
    ''' </summary>
    Private 左位置 As Integer
    Private 上位置 As Integer
    Private strFileName As Object
    ''' <summary>
    ''' Running page counter, incremented once per call when page printing is checked, and possibly
    ''' jumped forward from nheimenzu.
    ''' </summary>
    Private page As Integer
    Private nheimenzu() As Object
    ''' <summary>
    ''' Compared with 1.4 (watermark and header positions) and with 1 (page-number position), so a
    ''' value of 1.4 takes the non-1 branch for the page number.
    ''' </summary>
    Private 表 As Object
    Private BuffDat As Object
    Private strstamp As String
    Private strtategaki As String

    ''' <summary>
    ''' Sets aa.PageUnit to millimetres, so all coordinates below are millimetres, while font sizes
    ''' stay in points.
    ''' </summary>
    Private Sub p計算書1(ByVal aa As Graphics)

        Dim aaa As System.Drawing.Font
        Dim bb As Single
        Dim ff As New System.Drawing.StringFormat
        Dim gg As New System.Drawing.Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim ii As SolidBrush
        Dim pp As SizeF

        ii = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        bb = 9
        aaa = New System.Drawing.Font(mh.InsatuFont, bb, FontStyle.Regular)

        Dim xx As Single
        Dim yy As Single

        aa.PageUnit = GraphicsUnit.Millimeter

        ' Example: 左位置 = 3 gives PLeft = 17, and 左位置 = 8 gives 15; both formulas meet at 15 when
        ' the value is 5, and the top margin likewise meets at 11.
        If 左位置 <= 5 Then
            mh.PLeft = 20 - 左位置
        Else
            mh.PLeft = 15
        End If
        If 上位置 <= 5 Then
            mh.PTop = 16 - 上位置
        Else
            mh.PTop = 11
        End If
        If Check頁印刷中央下.Checked = True Then mh.PLeft = mh.PLeft - 4

        Dim bbb As String = ""
        bbb = ml.Λҹ & Mid(mh.VERSION, 5)
        ' Val returns 0 for a non-numeric or zero file name, so only a numeric file name is
        ' prefixed to the stamp.
        If Val(strFileName) = 0 Then
            strstamp = ml.nsp & bbb & mh.VERSIONSUB & ml.mfo
        Else
            strstamp = strFileName & ml.ΛҺ & bbb & mh.VERSIONSUB & ml.mfo
        End If
        '2012/09/13 仕様書出力時に重量選択している機種の表記を追加
        If mh.KeisanHoho = 11 Then
            If mh.建物重量選択Chk = True Then
                strstamp &= ml.Λһ
            Else
                strstamp &= ml.ΛӘ
            End If
        ElseIf mh.KeisanHoho = 12 Then
            If mh.建物重量選択3Chk = 1 Then
                strstamp &= ml.Λә
            ElseIf mh.建物重量選択3Chk = 2 Then
                strstamp &= ml.ΛӨ
            ElseIf mh.建物重量選択3Chk = 3 Then
                strstamp &= ml.Λө
            End If
        End If

        aaa.Dispose()
        bb = 8
        aaa = New System.Drawing.Font(mh.InsatuFont, bb, FontStyle.Regular)
        xx = mh.PLeft
        ' When 表 = 1.4, the header lines sit at PTop-5, -2, +1 and +4; otherwise each is 5 mm
        ' higher.
        If 表 = 1.4 Then
            yy = mh.PTop - 5
        Else
            yy = mh.PTop - 10
        End If
        aa.DrawString(strstamp, aaa, Brushes.Black, xx, yy)

        'ロゴ名称
        strstamp = mh.Komoku(0)
        xx = mh.PLeft
        If 表 = 1.4 Then
            yy = mh.PTop - 2
        Else
            yy = mh.PTop - 7
        End If
        aa.DrawString(strstamp, aaa, Brushes.Black, xx, yy)

        If BuffDat = 1 Then
            If mh.Komoku(7) <> "" Then
                strstamp = ml.sne & mh.Komoku(7)
                xx = mh.PLeft
                If 表 = 1.4 Then
                    yy = mh.PTop + 1
                Else
                    yy = mh.PTop - 4
                End If
                aa.DrawString(strstamp, aaa, Brushes.Black, xx, yy)
            End If
            If mh.Komoku(4) <> "" Then
                strstamp = ml.snf & mh.Komoku(4)
                ' If Komoku(7) was skipped because it is empty, Komoku(4) moves up into its slot.
                If mh.Komoku(7) <> "" Then
                    If 表 = 1.4 Then
                        yy = mh.PTop + 4
                    Else
                        yy = mh.PTop - 1
                    End If
                Else
                    If 表 = 1.4 Then
                        yy = mh.PTop + 1
                    Else
                        yy = mh.PTop - 4
                    End If
                End If
                xx = mh.PLeft
                aa.DrawString(strstamp, aaa, Brushes.Black, xx, yy)
            End If
        End If

        ' The 72 pt bold text is measured once and centred at x = 205 or x = 105, at 50 mm steps
        ' from PTop+40 to PTop+240.
        If 表 = 1.4 Then
            aaa.Dispose()
            bb = 72
            aaa = New System.Drawing.Font(ml.Ό, bb, FontStyle.Bold)
            btw = ml.sng

            pp = aa.MeasureString(btw, aaa, 5000, ff)
            xx = 205 - pp.Width / 2
            yy = mh.PTop + 40 - pp.Height / 2
            aa.DrawString(btw, aaa, Brushes.Gray, xx, yy)

            xx = 205 - pp.Width / 2
            yy = mh.PTop + 90 - pp.Height / 2
            aa.DrawString(btw, aaa, Brushes.Gray, xx, yy)

            xx = 205 - pp.Width / 2
            yy = mh.PTop + 140 - pp.Height / 2
            aa.DrawString(btw, aaa, Brushes.Gray, xx, yy)

            xx = 205 - pp.Width / 2
            yy = mh.PTop + 190 - pp.Height / 2
            aa.DrawString(btw, aaa, Brushes.Gray, xx, yy)

            ' strtategaki only records the watermark text and does not affect the drawing.
            strtategaki = btw

            xx = 205 - pp.Width / 2
            yy = mh.PTop + 240 - pp.Height / 2
            aa.DrawString(btw, aaa, Brushes.Gray, xx, yy)

        Else

            aaa.Dispose()
            bb = 72
            aaa = New System.Drawing.Font(ml.Ό, bb, FontStyle.Bold)
            btw = ml.nsq

            pp = aa.MeasureString(btw, aaa, 5000, ff)
            xx = 105 - pp.Width / 2
            yy = mh.PTop + 40 - pp.Height / 2
            aa.DrawString(btw, aaa, Brushes.Gray, xx, yy)

            xx = 105 - pp.Width / 2
            yy = mh.PTop + 90 - pp.Height / 2
            aa.DrawString(btw, aaa, Brushes.Gray, xx, yy)

            xx = 105 - pp.Width / 2
            yy = mh.PTop + 140 - pp.Height / 2
            aa.DrawString(btw, aaa, Brushes.Gray, xx, yy)

            strtategaki = btw

            xx = 105 - pp.Width / 2
            yy = mh.PTop + 190 - pp.Height / 2
            aa.DrawString(btw, aaa, Brushes.Gray, xx, yy)


            xx = 105 - pp.Width / 2
            yy = mh.PTop + 240 - pp.Height / 2
            aa.DrawString(btw, aaa, Brushes.Gray, xx, yy)
        End If

        aaa.Dispose()
        bb = 10.5
        aaa = New System.Drawing.Font(mh.InsatuFont, bb, FontStyle.Regular)
        If Checkページ印刷.Checked = True Then
            ' The plan and hardware pages can jump the counter forward to a stored page
            ' (nheimenzu(1), or nheimenzu(30)+1) only when that value exceeds the current page; it
            ' never moves back. Both p = 32 branches produce the same result.
            If (p = 31 And Check平面図.Checked = True) And nheimenzu(1) > 0 And nheimenzu(1) > page Then
                strstamp = ml.nsy & nheimenzu(1)
                page = nheimenzu(1)
            ElseIf (p = 32 And Check金物一覧表.Checked = True And Check平面図金物.Checked = True) And nheimenzu(30) + 1 > 0 And nheimenzu(30) + 1 > page Then
                strstamp = ml.nsy & nheimenzu(30) + 1
                page = nheimenzu(30) + 1
            ElseIf (p = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked = True) And nheimenzu(30) + 1 > 0 And nheimenzu(30) + 1 > page Then
                strstamp = ml.nsy & nheimenzu(30) + 1
                page = nheimenzu(30) + 1
            ElseIf Check表紙.Checked = True Then
                strstamp = ml.nsy & page
            ElseIf Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                strstamp = ml.nsy & page
            Else
                ' + binds tighter than &, so the number is page + start - 1; for example, page 3
                ' with a start number of 10 prints 12.
                strstamp = ml.nsy & page + Fix(Val(Text印刷開始番号.Text)) - 1
            End If
            page += 1
            If Check頁印刷中央下.Checked = True Then
                strstamp &= ml.nsz
                pp = aa.MeasureString(strstamp, aaa, 1000, ff)
                If 表 = 1 Then
                    xx = mh.PLeft + 90 - pp.Width / 2
                Else
                    xx = mh.PLeft + 180 - pp.Width / 2
                End If
                ' Subtracting the measured height puts the text's bottom edge at PTop+275.
                yy = mh.PTop + 275 - pp.Height
                aa.DrawString(strstamp, aaa, Brushes.Black, xx, yy)
            Else
                pp = aa.MeasureString(strstamp, aaa, 1000, ff)
                If 表 = 1 Then
                    ' Right-aligns the number so that it ends at PLeft+175, or at PLeft+385 when 表
                    ' is not 1.
                    xx = mh.PLeft + 175 - pp.Width
                Else
                    xx = mh.PLeft + 385 - pp.Width
                End If
                yy = mh.PTop - 10
                aa.DrawString(strstamp, aaa, Brushes.Black, xx, yy)
            End If
        End If
        aaa.Dispose()
        ff.Dispose()
        gg.Dispose()
        ii.Dispose()
    End Sub
End Class
