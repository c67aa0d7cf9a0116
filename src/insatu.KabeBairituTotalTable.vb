' Draws the header, project lines, repeated gray stamp text and optional page number for one
' printed page, and collects per-group flags from the drawing data. The drawing method sets the
' millimetre left and top margins in ma.mh.PLeft and ma.mh.PTop first, and every later position is
' an offset from them. Page numbering reads and advances the shared pageNumber counter, which can
' jump forward to a value held in pageStarts, so pages must be drawn in print order. The
' collection method scans every drawing row and sets one of 35 flags in btf for each text group
' and column 9 value it finds.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Current print item; only the values 31 and 32 change how the page number is chosen.
    ''' </summary>
    Dim printItem As Integer
    ''' <summary>
    ''' Margin adjustments in millimetres. Values up to 5 are subtracted from the 20 mm left and 16
    ''' mm top defaults. Larger values give the same result as 5.
    ''' </summary>
    Dim marginLeftAdjust As Integer
    Dim marginTopAdjust As Integer
    Dim headerPrefix As Object
    Dim wallTypeFlags As Object()
    ''' <summary>
    ''' Running page counter; each numbered page shows it and then adds one.
    ''' </summary>
    Dim pageNumber As Integer
    ''' <summary>
    ''' Stored page start numbers; the numbering reads only indexes 1 and 30.
    ''' </summary>
    Dim pageStarts As Object()
    ''' <summary>
    ''' Compared with 1.4 and with 1 to choose between two page widths and header offsets.
    ''' </summary>
    Dim paperScale As Object
    Dim printProjectInfo As Object
    ''' <summary>
    ''' Scratch string shared by both methods; each assignment overwrites the previous text.
    ''' </summary>
    Dim printText As String
    Dim savedWatermark As String

    Private Sub 壁倍率合計計算表(ByVal g As Graphics)
        Dim PP1 As Pen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim myBrush2 As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim targetFont As Font
        Dim FontSize As Single = 9
        targetFont = New Font(ma.mh.InsatuFont, FontSize, System.Drawing.FontStyle.Regular)
        Dim PointXF As Single
        Dim PointYF As Single
        Dim strFormat As New StringFormat
        Dim FontSize1 As Single
        Dim sizef As SizeF
        g.PageUnit = GraphicsUnit.Millimeter
        ' Example: marginLeftAdjust 3 gives PLeft 17, and 9 gives 15, the same as an adjustment of
        ' 5.
        If marginLeftAdjust <= 5 Then ma.mh.PLeft = 20 - marginLeftAdjust Else ma.mh.PLeft = 15
        If marginTopAdjust <= 5 Then ma.mh.PTop = 16 - marginTopAdjust Else ma.mh.PTop = 11
        ' Centring the page number at the bottom also moves the whole page 4 mm to the left.
        If Check頁印刷中央下.Checked Then ma.mh.PLeft = ma.mh.PLeft - 4
        Dim wtitle As String = ""
        wtitle = ma.ml.Λҹ() & Mid(ma.mh.VERSION, 5)
        ' Val returns 0 for a blank or non-numeric prefix, so the prefix and its separator are
        ' left out.
        If Val(headerPrefix) = 0 Then
            printText = ma.ml.nsp() & wtitle & ma.mh.VERSIONSUB & ma.ml.mfo()
        Else
            printText = headerPrefix & ma.ml.ΛҺ() & wtitle & ma.mh.VERSIONSUB & ma.ml.mfo()
        End If
        ' Only calculation modes 11 and 12 add a weight-selection suffix. In mode 12, a selection
        ' outside 1 to 3 adds nothing.
        If ma.mh.KeisanHoho = 11 Then
            If ma.mh.建物重量選択Chk = True Then
                printText = printText & ma.ml.Λһ()
            Else
                printText = printText & ma.ml.ΛӘ()
            End If
        ElseIf ma.mh.KeisanHoho = 12 Then
            If ma.mh.建物重量選択3Chk = 1 Then
                printText = printText & ma.ml.Λә()
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                printText = printText & ma.ml.ΛӨ()
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                printText = printText & ma.ml.Λө()
            End If

        End If
        ' The 9-point font is never drawn with; it is disposed before the 8-point header font
        ' replaces it.
        targetFont.Dispose()
        FontSize = 8
        targetFont = New Font(ma.mh.InsatuFont, FontSize, System.Drawing.FontStyle.Regular)
        PointXF = ma.mh.PLeft
        ' With scale 1.4 the header starts 5 mm above the top margin, otherwise 10 mm above. Each
        ' later line is 3 mm lower.
        If paperScale = 1.4 Then
            PointYF = ma.mh.PTop - 5
        Else
            PointYF = ma.mh.PTop - 10
        End If
        g.DrawString(printText, targetFont, Brushes.Black, PointXF, PointYF)
        printText = ma.mh.Komoku(0)
        PointXF = ma.mh.PLeft
        If paperScale = 1.4 Then
            PointYF = ma.mh.PTop - 2
        Else
            PointYF = ma.mh.PTop - 7
        End If
        g.DrawString(printText, targetFont, Brushes.Black, PointXF, PointYF)
        If printProjectInfo = 1 Then
            If ma.mh.Komoku(7) <> "" Then
                printText = ma.ml.sne() & ma.mh.Komoku(7)
                PointXF = ma.mh.PLeft
                If paperScale = 1.4 Then
                    PointYF = ma.mh.PTop + 1
                Else
                    PointYF = ma.mh.PTop - 4
                End If
                g.DrawString(printText, targetFont, Brushes.Black, PointXF, PointYF)
            End If
            ' When Komoku(7) is empty, this line moves up into its slot so no blank line is left.
            If ma.mh.Komoku(4) <> "" Then
                printText = ma.ml.snf() & ma.mh.Komoku(4)
                If ma.mh.Komoku(7) <> "" Then
                    If paperScale = 1.4 Then
                        PointYF = ma.mh.PTop + 4
                    Else
                        PointYF = ma.mh.PTop - 1
                    End If
                Else
                    If paperScale = 1.4 Then
                        PointYF = ma.mh.PTop + 1
                    Else
                        PointYF = ma.mh.PTop - 4
                    End If
                End If
                PointXF = ma.mh.PLeft
                g.DrawString(printText, targetFont, Brushes.Black, PointXF, PointYF)
            End If
        End If
        ' Five stamps are drawn 50 mm apart, from PTop+40 to PTop+240, each centred on x=205 (wide
        ' page) or x=105. Example: PTop 16 and measured height 24 put the first stamp's top at
        ' 16+40-12 = 44 mm.
        If paperScale = 1.4 Then
            FontSize1 = 72
            Dim targetFontm As Font = New Font(ma.ml.Ό(), FontSize1, System.Drawing.FontStyle.Bold)
            watermarkText = ma.ml.sng()
            ' The 5000 mm layout width keeps the stamp on one line, so the measured size matches
            ' the drawn size.
            sizef = g.MeasureString(watermarkText, targetFontm, 5000, strFormat)
            PointXF = 205 - sizef.Width / 2
            PointYF = ma.mh.PTop + 40 - sizef.Height / 2
            g.DrawString(watermarkText, targetFontm, Brushes.Gray, PointXF, PointYF)
            PointXF = 205 - sizef.Width / 2
            PointYF = ma.mh.PTop + 90 - sizef.Height / 2
            g.DrawString(watermarkText, targetFontm, Brushes.Gray, PointXF, PointYF)
            PointXF = 205 - sizef.Width / 2
            PointYF = ma.mh.PTop + 140 - sizef.Height / 2
            g.DrawString(watermarkText, targetFontm, Brushes.Gray, PointXF, PointYF)
            PointXF = 205 - sizef.Width / 2
            PointYF = ma.mh.PTop + 190 - sizef.Height / 2
            g.DrawString(watermarkText, targetFontm, Brushes.Gray, PointXF, PointYF)
            savedWatermark = watermarkText
            PointXF = 205 - sizef.Width / 2
            PointYF = ma.mh.PTop + 240 - sizef.Height / 2
            g.DrawString(watermarkText, targetFontm, Brushes.Gray, PointXF, PointYF)
            targetFontm.Dispose()
        Else
            FontSize1 = 72
            Dim targetFontm As Font = New Font(ma.ml.Ό(), FontSize1, System.Drawing.FontStyle.Bold)
            watermarkText = ma.ml.nsq()
            sizef = g.MeasureString(watermarkText, targetFontm, 5000, strFormat)
            PointXF = 105 - sizef.Width / 2
            PointYF = ma.mh.PTop + 40 - sizef.Height / 2
            g.DrawString(watermarkText, targetFontm, Brushes.Gray, PointXF, PointYF)
            PointXF = 105 - sizef.Width / 2
            PointYF = ma.mh.PTop + 90 - sizef.Height / 2
            g.DrawString(watermarkText, targetFontm, Brushes.Gray, PointXF, PointYF)
            PointXF = 105 - sizef.Width / 2
            PointYF = ma.mh.PTop + 140 - sizef.Height / 2
            g.DrawString(watermarkText, targetFontm, Brushes.Gray, PointXF, PointYF)
            savedWatermark = watermarkText
            PointXF = 105 - sizef.Width / 2
            PointYF = ma.mh.PTop + 190 - sizef.Height / 2
            g.DrawString(watermarkText, targetFontm, Brushes.Gray, PointXF, PointYF)
            PointXF = 105 - sizef.Width / 2
            PointYF = ma.mh.PTop + 240 - sizef.Height / 2
            g.DrawString(watermarkText, targetFontm, Brushes.Gray, PointXF, PointYF)
            targetFontm.Dispose()
        End If

        targetFont.Dispose()
        FontSize = 10.5
        targetFont = New Font(ma.mh.InsatuFont, FontSize, System.Drawing.FontStyle.Regular)
        ' The branches are tried in order. Stored start pages for items 31 and 32 come first, then
        ' the cover setting, then the start-number field.
        If Checkページ印刷.Checked Then
            ' This branch applies only when the stored start is ahead of the counter. Example:
            ' pageNumber 3 and pageStarts(1) 5 print 5, and the counter then becomes 6.
            If printItem = 31 And Check平面図.Checked And pageStarts(1) > 0 And pageStarts(1) > pageNumber Then
                printText = ma.ml.nsy() & pageStarts(1)
                pageNumber = pageStarts(1)
            ElseIf printItem = 32 And Check金物一覧表.Checked And Check平面図金物.Checked And pageStarts(30) + 1 > 0 And pageStarts(30) + 1 > pageNumber Then
                printText = ma.ml.nsy() & pageStarts(30) + 1
                pageNumber = pageStarts(30) + 1
            ElseIf printItem = 32 And Check金物一覧表.Checked = False And Check平面図金物.Checked And pageStarts(30) + 1 > 0 And pageStarts(30) + 1 > pageNumber Then
                printText = ma.ml.nsy() & pageStarts(30) + 1
                pageNumber = pageStarts(30) + 1
            ElseIf Check表紙.Checked Then
                printText = ma.ml.nsy() & pageNumber
            ElseIf Fix(Val(Text印刷開始番号.Text)) <= 0 Then
                printText = ma.ml.nsy() & pageNumber
            Else
                ' The field gives the number of the first page. Example: counter 2 with start 10
                ' prints 11.
                printText = ma.ml.nsy() & (pageNumber + Fix(Val(Text印刷開始番号.Text)) - 1)
            End If
            ' The counter advances after every numbered page, including pages whose number came
            ' from a stored start.
            pageNumber = pageNumber + 1
            ' Centred mode centres the text on PLeft+90 (scale 1) or PLeft+180 and puts its bottom
            ' edge at PTop+275. Otherwise the text is right-aligned to PLeft+175 or PLeft+385 on
            ' the header line.
            If Check頁印刷中央下.Checked Then
                printText = printText & ma.ml.nsz()
                sizef = g.MeasureString(printText, targetFont, 1000, strFormat)
                If paperScale = 1 Then
                    PointXF = ma.mh.PLeft + 90 - (sizef.Width / 2)
                Else
                    PointXF = ma.mh.PLeft + 180 - (sizef.Width / 2)
                End If
                PointYF = ma.mh.PTop + 275 - sizef.Height
                g.DrawString(printText, targetFont, Brushes.Black, PointXF, PointYF)
            Else
                sizef = g.MeasureString(printText, targetFont, 1000, strFormat)
                If paperScale = 1 Then
                    PointXF = ma.mh.PLeft + 175 - sizef.Width
                Else
                    PointXF = ma.mh.PLeft + 385 - sizef.Width
                End If
                PointYF = ma.mh.PTop - 10
                g.DrawString(printText, targetFont, Brushes.Black, PointXF, PointYF)
            End If
        End If
        targetFont.Dispose()
        PP1.Dispose()
        myBrush2.Dispose()
    End Sub
    ''' <summary>
    ''' Sets one flag per wall group and column 9 value found in the drawing data. btf
    ''' must hold at least 36 entries.
    ''' </summary>
    Private Sub 壁倍率合計集計()
        Dim a As Integer
        ' Clears all 36 flags first, so flags from an earlier scan cannot carry over. Index 0 is
        ' cleared but never set.
        For a = 0 To 35
            btf(a) = 0
        Next
        ' A LineCount of zero skips the scan. Rows are read from 1 to LineCount inclusive.
        If ma.mh.LineCount Then
            For a = 1 To ma.mh.LineCount
                ' Column 10 text is copied into the shared printText field, so after the scan
                ' printText holds the last row's text.
                printText = ma.mh.CadData(a, 10)
                ' Only rows of type 41 count. Each text group owns five consecutive flags: column
                ' 9 values 2 to 5 map to the first four, and 1 maps to the fifth. Other values are
                ' ignored.
                If ma.mh.CadData(a, 0) = 41 And printText = ma.ml.Γ() Then
                    If ma.mh.CadData(a, 9) = 2 Then btf(1) = 1
                    If ma.mh.CadData(a, 9) = 3 Then btf(2) = 1
                    If ma.mh.CadData(a, 9) = 4 Then btf(3) = 1
                    If ma.mh.CadData(a, 9) = 5 Then btf(4) = 1
                    If ma.mh.CadData(a, 9) = 1 Then btf(5) = 1
                ElseIf ma.mh.CadData(a, 0) = 41 And printText = ma.ml.Α() Then
                    If ma.mh.CadData(a, 9) = 2 Then btf(6) = 1
                    If ma.mh.CadData(a, 9) = 3 Then btf(7) = 1
                    If ma.mh.CadData(a, 9) = 4 Then btf(8) = 1
                    If ma.mh.CadData(a, 9) = 5 Then btf(9) = 1
                    If ma.mh.CadData(a, 9) = 1 Then btf(10) = 1
                ElseIf ma.mh.CadData(a, 0) = 41 And printText = ma.ml.Λ() Then
                    If ma.mh.CadData(a, 9) = 2 Then btf(11) = 1
                    If ma.mh.CadData(a, 9) = 3 Then btf(12) = 1
                    If ma.mh.CadData(a, 9) = 4 Then btf(13) = 1
                    If ma.mh.CadData(a, 9) = 5 Then btf(14) = 1
                    If ma.mh.CadData(a, 9) = 1 Then btf(15) = 1
                ElseIf ma.mh.CadData(a, 0) = 41 And printText = ma.ml.Ι() Then
                    If ma.mh.CadData(a, 9) = 2 Then btf(16) = 1
                    If ma.mh.CadData(a, 9) = 3 Then btf(17) = 1
                    If ma.mh.CadData(a, 9) = 4 Then btf(18) = 1
                    If ma.mh.CadData(a, 9) = 5 Then btf(19) = 1
                    If ma.mh.CadData(a, 9) = 1 Then btf(20) = 1
                ElseIf ma.mh.CadData(a, 0) = 41 And printText = ma.ml.τ() Then
                    If ma.mh.CadData(a, 9) = 2 Then btf(21) = 1
                    If ma.mh.CadData(a, 9) = 3 Then btf(22) = 1
                    If ma.mh.CadData(a, 9) = 4 Then btf(23) = 1
                    If ma.mh.CadData(a, 9) = 5 Then btf(24) = 1
                    If ma.mh.CadData(a, 9) = 1 Then btf(25) = 1
                ElseIf ma.mh.CadData(a, 0) = 41 And printText = ma.ml.μ() Then
                    If ma.mh.CadData(a, 9) = 2 Then btf(26) = 1
                    If ma.mh.CadData(a, 9) = 3 Then btf(27) = 1
                    If ma.mh.CadData(a, 9) = 4 Then btf(28) = 1
                    If ma.mh.CadData(a, 9) = 5 Then btf(29) = 1
                    If ma.mh.CadData(a, 9) = 1 Then btf(30) = 1
                ElseIf ma.mh.CadData(a, 0) = 41 And printText = ma.ml.knv() Then
                    If ma.mh.CadData(a, 9) = 2 Then btf(31) = 1
                    If ma.mh.CadData(a, 9) = 3 Then btf(32) = 1
                    If ma.mh.CadData(a, 9) = 4 Then btf(33) = 1
                    If ma.mh.CadData(a, 9) = 5 Then btf(34) = 1
                    If ma.mh.CadData(a, 9) = 1 Then btf(35) = 1
                End If
            Next
        End If
    End Sub

End Class
