' Draws a printed results table onto a Graphics surface: a title block, one or two caption lines
' chosen from settings and from the codes found in CadData, then a grid whose columns and rows
' come from mh.HyoList1Count and mh.HyoList2Count. The grid has shaded and framed cells, crosses
' on cells whose values fall in enabled bands, and text and truncated numbers in each cell. The
' field bpn chooses between the ...1 and ...2 data arrays. Tables of 26 or more columns are split
' into halves; bqg, bqj and SplitTableColumnOffset record which half is due, so the second half
' goes below the first when it fits, or to the next call. A legend from KanaITIRAN follows unless
' Check金物数量 is checked, and both the normal path and the error handler end at ReleaseGdi, which
' disposes the GDI objects.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Partial Public Class insatu
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Number of column slots used for column widths and inner gridlines. It is never below 10, so
    ''' a narrow table keeps full-width empty columns. It is a field so the split-table branch can
    ''' set it and jump past the width block.
    ''' </summary>
    Private BBB As Integer
    ''' <summary>
    ''' Horizontal scale that makes 15 + 15 × BBB units fill the 165-unit table width. For example,
    ''' BBB = 20 gives 165 / 315 ≈ 0.524.
    ''' </summary>
    Private Sizeyoko As Single
    ''' <summary>
    ''' Vertical scale that makes all 10-unit rows fit in 220 units; it stays 1 for up to 22 rows.
    ''' </summary>
    Private Sizetuc As Single
    ''' <summary>
    ''' Smaller of the two scales; it shrinks the 9-point grid font so text fits the cells in both
    ''' directions.
    ''' </summary>
    Private SizeLast As Single

    Private Sub N値計算描画(oG6 As Graphics)

        Dim F5() As Single
        Dim bpq As String, bpo, bpp, bpr As Single
        Dim BH As Single
        Dim CHKFont As Font, CHKc As Integer, K3 As Integer, LineNo As Integer
        Dim CHK断面1 As Integer, CHK断面2 As Integer
        Dim preY1 As Single, SizeMojiOrg As Single
        ' Pen0 and Brs are reused throughout, with width or colour changed before each use: 0.3
        ' for outer borders and 0.1 for inner lines.
        Dim Pen0 As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim Brs As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

        SizeMojiOrg = 9
        CHKFont = New Font(mh.InsatuFont, SizeMojiOrg, FontStyle.Regular)
        Dim PageclrChk As Boolean, X_ As Object
        Dim TextX, TextY As Single
        Dim sf As New StringFormat
        ' F5(1) to F5(4) hold the coordinates of the next rectangle or line, either x, y, width,
        ' height or x1, y1, x2, y2.
        ReDim F5(4)

        ' Any runtime error from here on jumps to проверка5, which prints a large gray message in
        ' place of the table and then releases the GDI objects.
        On Error GoTo проверка5

        bqj = False
        PageclrChk = False
        X_ = 0

        SizeMojiOrg = 12
        CHKFont.Dispose()
        CHKFont = New Font(mh.InsatuFont, SizeMojiOrg, FontStyle.Regular)

        bpq = ml.Οы

        ' The 3000-unit layout width keeps MeasureString from wrapping the title, and the next
        ' line centres it across the 165-unit table width from PLeft.
        Dim sizeT As SizeF = oG6.MeasureString(bpq, CHKFont, 3000, sf)
        TextX = mh.PLeft + (165 - sizeT.Width) / 2
        TextY = mh.PTop + 2
        oG6.DrawString(bpq, CHKFont, Brushes.Black, TextX, TextY)

        SizeMojiOrg = 7
        CHKFont.Dispose()
        CHKFont = New Font(mh.InsatuFont, SizeMojiOrg, FontStyle.Regular)

        ' Which heading is shown depends on whether the checkbox is enabled, not on whether it is
        ' checked.
        If Check軸組斜め方向.Enabled Then
            bpq = ml.Οм
        Else
            bpq = ml.Οн
        End If
        sizeT = oG6.MeasureString(bpq, CHKFont, 3000, sf)
        TextX = mh.PLeft + 110
        TextY = mh.PTop + 2
        oG6.DrawString(bpq, CHKFont, Brushes.Black, TextX, TextY)

        bpq = ml.Οо

        sizeT = oG6.MeasureString(bpq, CHKFont, 3000, sf)
        TextX = mh.PLeft + 110
        TextY = mh.PTop + 4.5
        oG6.DrawString(bpq, CHKFont, Brushes.Black, TextX, TextY)

        SizeMojiOrg = 9
        CHKFont.Dispose()
        CHKFont = New Font(mh.InsatuFont, SizeMojiOrg, FontStyle.Regular)
        ' bpr is the running vertical position; every later block moves it downward.
        bpr = mh.PTop + 6

' Re-entered through GoTo when the second half of a split table fits below the first on the same
' page. bqg, SplitTableColumnOffset and bqj are fields, so a split begun here carries over to the next call while bqg
' stays 1.
PageChange:
        SplitTableLastColumn = mh.HyoList1Count
        ' Fewer than 26 columns fit in one pass, and setting bqj records that nothing is left to
        ' draw.
        If SplitTableLastColumn < 26 And bqg = 0 Then
            SplitTableColumnOffset = 0
            bqj = True
        ElseIf SplitTableLastColumn >= 26 And bqg = 0 Then
            ' First half of a split: 31 columns gives Fix(16.1) = 16 and 30 gives Fix(15.6) = 15,
            ' so with an odd count the first half takes the extra column.
            SplitTableLastColumn = Fix(SplitTableLastColumn / 2 + 0.6)
            SplitTableColumnOffset = 0
            bqg = 1
        ElseIf SplitTableLastColumn >= 26 And SplitTableLastColumn < 51 And bqg = 1 Then
            bqj = True
            bqg = 0
            ' Second half: columns SplitTableColumnOffset+1 to SplitTableLastColumn. With 31 columns, SplitTableColumnOffset = 16, so columns 17 to 31
            ' print. BBB stays 16 so both halves share the same column width.
            SplitTableColumnOffset = Fix(SplitTableLastColumn / 2 + 0.6)
            BBB = Fix(SplitTableLastColumn / 2 + 0.6)
            Sizeyoko = 165 / (15 + 15 * BBB)
            ' Skips the width block below, which would otherwise reset BBB to 25, because
            ' SplitTableLastColumn still holds the full column count.
            GoTo CHKCal
        End If

        ' Up to 10 columns keep natural scale with 10 slots, since 15 + 15 × 10 = 165 makes
        ' Sizeyoko exactly 1.
        If SplitTableLastColumn < 11 Then
            BBB = 10
            Sizeyoko = 1
        ElseIf SplitTableLastColumn < 26 Then
            BBB = SplitTableLastColumn
            ' For example, 16 columns gives 165 / (15 + 240) ≈ 0.647.
            Sizeyoko = 165 / (15 + 15 * SplitTableLastColumn)
        ElseIf SplitTableLastColumn >= 26 Then
            ' The slot count is capped at 25, giving a scale of 165 / 390 ≈ 0.423.
            BBB = 25
            Sizeyoko = 165 / 390
        End If

CHKCal:

        ' For example, 30 rows need 300 units, so Sizetuc = 220 / 300 ≈ 0.733.
        If mh.HyoList2Count * 10 <= 220 Then
            Sizetuc = 1
        Else
            Sizetuc = 220 / (mh.HyoList2Count * 10)
        End If
        If Sizeyoko > Sizetuc Then
            SizeLast = Sizetuc
        Else
            SizeLast = Sizeyoko
        End If


        ' Leaves 8 units above the captions. When the code re-enters for a second half, this is
        ' the gap below the first table.
        bpr = bpr + 8
        ' On re-entry the captions are skipped and the grid starts right after the gap. The 3-unit
        ' step at TextNOCHK is skipped as well.
        If PageclrChk Then GoTo TextPass
        If bpn = 1 Then
            bpq = ml.luy

            ' ml.luy is measured only to get a line height for centring the caption lines
            ' vertically.
            sizeT = oG6.MeasureString(bpq, CHKFont, 2000, sf)

            If mh.KanaKanriCHK Then
                If mh.Kaidate = 0 Then
                    bpq = ml.Οь
                Else
                    bpq = ml.Οэ
                End If
            Else
                If mh.Kaidate = 0 Then
                    bpq = ml.Οю
                Else
                    bpq = ml.Οя
                End If
            End If
            TextX = mh.PLeft + 10
            TextY = bpr - sizeT.Height / 2
            oG6.DrawString(bpq, CHKFont, Brushes.Black, TextX, TextY)
            CHK断面1 = 0
            CHK断面2 = 0
            For LineNo = 1 To mh.LineCount
                If mh.CadData(LineNo, 0) = 9 Then
                    CHK断面1 = 1
                ElseIf mh.CadData(LineNo, 0) = 8 Then
                    CHK断面2 = 1
                End If
            Next

            If CHK断面1 = 1 And CHK断面2 = 1 Then
                If mh.Kaidate = 0 Then
                    If mh.KanaNyurokuChk1 Then
                        bpq = ml.Οё
                    Else
                        bpq = ml.Οђ
                    End If
                ElseIf mh.Kaidate = 1 Then
                    If mh.KanaNyurokuChk1 Then
                        bpq = ml.Οѓ
                    Else
                        bpq = ml.Οє
                    End If
                End If

            ElseIf CHK断面1 = 1 And CHK断面2 = 0 Then
                If mh.KanaNyurokuChk1 Then
                    bpq = ml.Οё
                Else
                    bpq = ml.Οђ
                End If
            ElseIf CHK断面1 = 0 And CHK断面2 = 1 Then
                If mh.KanaNyurokuChk1 Then
                    bpq = ml.Οѕ
                Else
                    bpq = ml.Οі
                End If
            Else
                GoTo TextNOCHK
            End If

            ' The second caption line sits 4 units below the first.
            bpr = bpr + 4
            TextX = mh.PLeft + 10
            TextY = bpr - sizeT.Height / 2
            oG6.DrawString(bpq, CHKFont, Brushes.Black, TextX, TextY)

        ElseIf bpn = 2 Then
            bpq = ml.luy

            sizeT = oG6.MeasureString(bpq, CHKFont, 2000, sf)

            If mh.KanaKanriCHK Then
                bpq = ml.Οї
            Else
                bpq = ml.Οј
            End If
            TextX = mh.PLeft + 10
            TextY = bpr - sizeT.Height / 2
            oG6.DrawString(bpq, CHKFont, Brushes.Black, TextX, TextY)

            CHK断面1 = 0
            CHK断面2 = 0
            For LineNo = 1 To mh.LineCount
                If mh.CadData(LineNo, 0) = 9 Then
                    CHK断面1 = 1
                ElseIf mh.CadData(LineNo, 0) = 8 Then
                    CHK断面2 = 1
                End If
            Next

            ' With bpn = 2, the choice depends on KanaNyurokuChk2 only and not on Kaidate.
            If CHK断面1 = 1 And CHK断面2 = 1 Then
                If mh.KanaNyurokuChk2 Then
                    bpq = ml.Οѓ
                Else
                    bpq = ml.Οє
                End If
            ElseIf CHK断面1 = 1 And CHK断面2 = 0 Then
                If mh.KanaNyurokuChk2 Then
                    bpq = ml.Οљ
                Else
                    bpq = ml.Οњ
                End If
            ElseIf CHK断面1 = 0 And CHK断面2 = 1 Then
                If mh.KanaNyurokuChk2 Then
                    bpq = ml.Οѕ
                Else
                    bpq = ml.Οі
                End If
            Else
                GoTo TextNOCHK
            End If


            bpr = bpr + 4
            TextX = mh.PLeft + 10
            TextY = bpr - sizeT.Height / 2
            oG6.DrawString(bpq, CHKFont, Brushes.Black, TextX, TextY)
        End If
TextNOCHK:
        bpr = bpr + 3
TextPass:
        ' bpp marks the grid's top edge; the outer and inner vertical lines are drawn later from
        ' here down to the final bpr.
        bpp = bpr

        Pen0.Width = 0.1
        ' For example, SizeLast = 0.647 gives a font of about 5.8 points.
        SizeMojiOrg = 9 * SizeLast
        CHKFont.Dispose()
        CHKFont = New Font(mh.InsatuFont, SizeMojiOrg, FontStyle.Regular)

        ' When Kaidate is 1, cells whose ToshiHasira entry equals ml.lnv are shaded light gray
        ' first, so frames, crosses and text are drawn on top of the shading.
        If mh.Kaidate = 1 Then
            For K3 = 1 + SplitTableColumnOffset To SplitTableLastColumn
                For LineNo = 1 To mh.HyoList2Count
                    If mh.ToshiHasira(K3, LineNo) = ml.lnv Then
                        Brs.Color = ColorTranslator.FromOle(RGB(208, 208, 208))
                        ' Cell K3 starts (K3 - SplitTableColumnOffset) column widths from the left edge, because
                        ' column 0 of the grid holds the row labels.
                        F5(1) = mh.PLeft + (K3 - SplitTableColumnOffset) * 15 * Sizeyoko
                        ' Data rows start 6 units below the grid top, after the header row. Each
                        ' row is 10 × Sizetuc tall, matching the 3 + 4 + 3 steps of the row loop
                        ' below.
                        F5(2) = bpr + 6 + (LineNo - 1) * 10 * Sizetuc
                        F5(3) = 15 * Sizeyoko
                        F5(4) = 10 * Sizetuc
                        oG6.FillRectangle(Brs, F5(1), F5(2), F5(3), F5(4))
                    End If
                Next LineNo
            Next K3
        End If

        If bpn = 1 Then
            For K3 = 1 + SplitTableColumnOffset To SplitTableLastColumn
                For LineNo = 1 To mh.HyoList2Count

                    If mh.SumiHashira1(K3, LineNo) = ml.lnv Then
                        Pen0.Color = Color.Black
                        ' The frame starts 1 × Sizeyoko right of the cell's left edge (15 + 1 =
                        ' 16) and 1 unit below the row top, and is 13 by 8 scaled units, so it
                        ' sits inside the cell with a margin.
                        F5(1) = mh.PLeft + 16 * Sizeyoko + (K3 - SplitTableColumnOffset - 1) * 15 * Sizeyoko
                        F5(2) = bpr + 7 + (LineNo - 1) * 10 * Sizetuc
                        F5(3) = 13 * Sizeyoko
                        F5(4) = 8 * Sizetuc
                        oG6.DrawRectangle(Pen0, F5(1), F5(2), F5(3), F5(4))
                    End If

                Next LineNo
            Next K3
        ElseIf bpn = 2 Then
            For K3 = 1 + SplitTableColumnOffset To SplitTableLastColumn
                For LineNo = 1 To mh.HyoList2Count
                    If mh.SumiHashira2(K3, LineNo) = ml.lnv Then
                        Pen0.Color = Color.Black
                        F5(1) = mh.PLeft + 16 * Sizeyoko + (K3 - SplitTableColumnOffset - 1) * 15 * Sizeyoko
                        F5(2) = bpr + 7 + (LineNo - 1) * 10 * Sizetuc
                        F5(3) = 13 * Sizeyoko
                        F5(4) = 8 * Sizetuc
                        oG6.DrawRectangle(Pen0, F5(1), F5(2), F5(3), F5(4))

                    End If
                Next LineNo
            Next K3
        End If

        If bpn = 1 Then
            For K3 = 1 To 50
                For LineNo = 1 To 50

                    ' Truncates toward zero to two decimals, writing back into the mh arrays for
                    ' indices 2 to 51 whatever range is visible. For example, 3.789 × 100 = 378.9,
                    ' which becomes 378 and then 3.78. The numbers printed below and the band
                    ' tests use these truncated values.
                    mh.SetugoKekka1(K3 + 1, LineNo + 1) = Fix(Val(mh.SetugoKekka1(K3 + 1, LineNo + 1)) * 100) / 100
                    mh.SetugoKekka2(K3 + 1, LineNo + 1) = Fix(Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) * 100) / 100
                Next LineNo
            Next K3

            For K3 = 1 + SplitTableColumnOffset To SplitTableLastColumn
                For LineNo = 1 To mh.HyoList2Count
                    ' Bands are tested from the highest down: > 5.6, (4.7, 5.6], (3.7, 4.7], (2.8,
                    ' 3.7], (1.8, 2.8] and (1.6, 1.8], enabled by HDhyojiChk(5) down to
                    ' HDhyojiChk(0). SetugoKekka2 counts only where Hyo3Kekka1 has text, and
                    ' NchiNyuroku1 and NchiNyuroku2 count in every band except the top one. For
                    ' example, SetugoKekka1 = 3.0 crosses the cell only if HDhyojiChk(2) is 1.
                    If mh.HDhyojiChk(5) = 1 And (Val(mh.SetugoKekka1(K3 + 1, LineNo + 1)) > 5.6 Or (mh.Hyo3Kekka1(K3 + 1, LineNo + 1) <> "" And Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) > 5.6)) Then
                        GoTo SkipSetugo1
                    ElseIf mh.HDhyojiChk(4) = 1 And ((Val(mh.SetugoKekka1(K3 + 1, LineNo + 1)) > 4.7 And Val(mh.SetugoKekka1(K3 + 1, LineNo + 1)) <= 5.6) Or (mh.Hyo3Kekka1(K3 + 1, LineNo + 1) <> "" And Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) > 4.7 And Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) <= 5.6) Or (Val(mh.NchiNyuroku1(K3, LineNo)) > 4.7 And Val(mh.NchiNyuroku1(K3, LineNo)) <= 5.6) Or (Val(mh.NchiNyuroku2(K3, LineNo)) > 4.7 And Val(mh.NchiNyuroku2(K3, LineNo)) <= 5.6)) Then
                        GoTo SkipSetugo1
                    ElseIf mh.HDhyojiChk(3) = 1 And ((Val(mh.SetugoKekka1(K3 + 1, LineNo + 1)) > 3.7 And Val(mh.SetugoKekka1(K3 + 1, LineNo + 1)) <= 4.7) Or (mh.Hyo3Kekka1(K3 + 1, LineNo + 1) <> "" And Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) > 3.7 And Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) <= 4.7) Or (Val(mh.NchiNyuroku1(K3, LineNo)) > 3.7 And Val(mh.NchiNyuroku1(K3, LineNo)) <= 4.7) Or (Val(mh.NchiNyuroku2(K3, LineNo)) > 3.7 And Val(mh.NchiNyuroku2(K3, LineNo)) <= 4.7)) Then
                        GoTo SkipSetugo1
                    ElseIf mh.HDhyojiChk(2) = 1 And ((Val(mh.SetugoKekka1(K3 + 1, LineNo + 1)) > 2.8 And Val(mh.SetugoKekka1(K3 + 1, LineNo + 1)) <= 3.7) Or (mh.Hyo3Kekka1(K3 + 1, LineNo + 1) <> "" And Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) > 2.8 And Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) <= 3.7) Or (Val(mh.NchiNyuroku1(K3, LineNo)) > 2.8 And Val(mh.NchiNyuroku1(K3, LineNo)) <= 3.7) Or (Val(mh.NchiNyuroku2(K3, LineNo)) > 2.8 And Val(mh.NchiNyuroku2(K3, LineNo)) <= 3.7)) Then
                        GoTo SkipSetugo1
                    ElseIf mh.HDhyojiChk(1) = 1 And ((Val(mh.SetugoKekka1(K3 + 1, LineNo + 1)) > 1.8 And Val(mh.SetugoKekka1(K3 + 1, LineNo + 1)) <= 2.8) Or (mh.Hyo3Kekka1(K3 + 1, LineNo + 1) <> "" And Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) > 1.8 And Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) <= 2.8) Or (Val(mh.NchiNyuroku1(K3, LineNo)) > 1.8 And Val(mh.NchiNyuroku1(K3, LineNo)) <= 2.8) Or (Val(mh.NchiNyuroku2(K3, LineNo)) > 1.8 And Val(mh.NchiNyuroku2(K3, LineNo)) <= 2.8)) Then
                        GoTo SkipSetugo1
                    ElseIf mh.HDhyojiChk(0) = 1 And ((Val(mh.SetugoKekka1(K3 + 1, LineNo + 1)) > 1.6 And Val(mh.SetugoKekka1(K3 + 1, LineNo + 1)) <= 1.8) Or (mh.Hyo3Kekka1(K3 + 1, LineNo + 1) <> "" And Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) > 1.6 And Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) <= 1.8) Or (Val(mh.NchiNyuroku1(K3, LineNo)) > 1.6 And Val(mh.NchiNyuroku1(K3, LineNo)) <= 1.8) Or (Val(mh.NchiNyuroku2(K3, LineNo)) > 1.6 And Val(mh.NchiNyuroku2(K3, LineNo)) <= 1.8)) Then
                        GoTo SkipSetugo1
                    Else
                        ' A cell that matches no enabled band gets no cross.
                        Continue For
                    End If
SkipSetugo1:
                    Pen0.Color = Color.Black

                    ' Draws two diagonals corner to corner across the whole cell. The left edge,
                    ' 15 + (K3 − SplitTableColumnOffset − 1) × 15 scaled, equals (K3 −
                    ' SplitTableColumnOffset) × 15 × Sizeyoko, the same edge used for shading.
                    F5(1) = mh.PLeft + 15 * Sizeyoko + (K3 - SplitTableColumnOffset - 1) * 15 * Sizeyoko
                    F5(2) = bpr + 6 + (LineNo - 1) * 10 * Sizetuc
                    F5(3) = mh.PLeft + 15 * Sizeyoko + (K3 - SplitTableColumnOffset) * 15 * Sizeyoko
                    F5(4) = bpr + 6 + LineNo * 10 * Sizetuc
                    oG6.DrawLine(Pen0, F5(1), F5(2), F5(3), F5(4))

                    F5(1) = mh.PLeft + 15 * Sizeyoko + (K3 - SplitTableColumnOffset - 1) * 15 * Sizeyoko
                    F5(2) = bpr + 6 + LineNo * 10 * Sizetuc
                    F5(3) = mh.PLeft + 15 * Sizeyoko + (K3 - SplitTableColumnOffset) * 15 * Sizeyoko
                    F5(4) = bpr + 6 + (LineNo - 1) * 10 * Sizetuc
                    oG6.DrawLine(Pen0, F5(1), F5(2), F5(3), F5(4))
                Next LineNo
            Next K3
        ElseIf bpn = 2 Then
            ' With bpn = 2, only SetugoKekka2 is truncated, and only it and NchiNyuroku2 are
            ' tested against the bands.
            For K3 = 1 To 50
                For LineNo = 1 To 50
                    mh.SetugoKekka2(K3 + 1, LineNo + 1) = Fix(Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) * 100) / 100
                Next
            Next

            For K3 = 1 + SplitTableColumnOffset To SplitTableLastColumn
                For LineNo = 1 To mh.HyoList2Count
                    If mh.HDhyojiChk(5) = 1 And Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) > 5.6 Then
                        GoTo SkipSetugo2
                    ElseIf mh.HDhyojiChk(4) = 1 And ((Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) > 4.7 And Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) <= 5.6) Or (Val(mh.NchiNyuroku2(K3, LineNo)) > 4.7 And Val(mh.NchiNyuroku2(K3, LineNo)) <= 5.6)) Then
                        GoTo SkipSetugo2
                    ElseIf mh.HDhyojiChk(3) = 1 And ((Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) > 3.7 And Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) <= 4.7) Or (Val(mh.NchiNyuroku2(K3, LineNo)) > 3.7 And Val(mh.NchiNyuroku2(K3, LineNo)) <= 4.7)) Then
                        GoTo SkipSetugo2
                    ElseIf mh.HDhyojiChk(2) = 1 And ((Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) > 2.8 And Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) <= 3.7) Or (Val(mh.NchiNyuroku2(K3, LineNo)) > 2.8 And Val(mh.NchiNyuroku2(K3, LineNo)) <= 3.7)) Then
                        GoTo SkipSetugo2
                    ElseIf mh.HDhyojiChk(1) = 1 And ((Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) > 1.8 And Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) <= 2.8) Or (Val(mh.NchiNyuroku2(K3, LineNo)) > 1.8 And Val(mh.NchiNyuroku2(K3, LineNo)) <= 2.8)) Then
                        GoTo SkipSetugo2
                    ElseIf mh.HDhyojiChk(0) = 1 And ((Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) > 1.6 And Val(mh.SetugoKekka2(K3 + 1, LineNo + 1)) <= 1.8) Or (Val(mh.NchiNyuroku2(K3, LineNo)) > 1.6 And Val(mh.NchiNyuroku2(K3, LineNo)) <= 1.8)) Then
                        GoTo SkipSetugo2
                    Else
                        Continue For
                    End If
SkipSetugo2:
                    Pen0.Color = Color.Black

                    F5(1) = mh.PLeft + 15 * Sizeyoko + (K3 - SplitTableColumnOffset - 1) * 15 * Sizeyoko
                    F5(2) = bpr + 6 + (LineNo - 1) * 10 * Sizetuc
                    F5(3) = mh.PLeft + 15 * Sizeyoko + (K3 - SplitTableColumnOffset) * 15 * Sizeyoko
                    F5(4) = bpr + 6 + LineNo * 10 * Sizetuc
                    oG6.DrawLine(Pen0, F5(1), F5(2), F5(3), F5(4))

                    F5(1) = mh.PLeft + 15 * Sizeyoko + (K3 - SplitTableColumnOffset - 1) * 15 * Sizeyoko
                    F5(2) = bpr + 6 + LineNo * 10 * Sizetuc
                    F5(3) = mh.PLeft + 15 * Sizeyoko + (K3 - SplitTableColumnOffset) * 15 * Sizeyoko
                    F5(4) = bpr + 6 + (LineNo - 1) * 10 * Sizetuc
                    oG6.DrawLine(Pen0, F5(1), F5(2), F5(3), F5(4))
                Next LineNo
            Next K3
        End If

        ' Heavy top border at bpp, drawn after the cell marks.
        Pen0.Width = 0.3
        oG6.DrawLine(Pen0, mh.PLeft, bpr, mh.PLeft + 165, bpr)

        Pen0.Width = 0.1
        bpr = bpr + 3

        ' Header row: column labels come from row 1 of SetugoKekka1 at index K3 + 1, and both data
        ' sets use them.
        If mh.HyoList1Count <> 0 Then
            For K3 = 1 + SplitTableColumnOffset To SplitTableLastColumn
                ' With 任意軸名 checked, the label is field 18 of the SinData entry whose field 0 is 1
                ' and whose field 9 equals the number after the label's first character. The last
                ' match wins, and no match or a number not above 0 leaves the label blank.
                If My.Forms.maincad.任意軸名ToolStripMenuItem.Checked Then
                    If Val(Mid(mh.SetugoKekka1(K3 + 1, 1), 2)) > 0 Then
                        bpq = ""
                        For CHKc = 1 To mh.SinCount
                            If mh.SinData(CHKc, 0) = 1 And mh.SinData(CHKc, 9) = Val(Mid(mh.SetugoKekka1(K3 + 1, 1), 2)) Then
                                bpq = mh.SinData(CHKc, 18)
                            End If
                        Next
                    Else
                        bpq = ""
                    End If
                ElseIf My.Forms.maincad.デフォルトToolStripMenuItem.Checked Then
                    bpq = mh.SetugoKekka1(K3 + 1, 1)
                Else
                    ' Otherwise XJikumei decides: 0 prints the raw label, 3 drops its first
                    ' character, and any other value converts it through JikumeiHenko.
                    If mh.XJikumei = 0 Then
                        bpq = mh.SetugoKekka1(K3 + 1, 1)
                    ElseIf mh.XJikumei = 3 Then
                        If mh.SetugoKekka1(K3 + 1, 1) = "" Then
                            bpq = ""
                        Else
                            bpq = Mid(mh.SetugoKekka1(K3 + 1, 1), 2)
                        End If
                    Else
                        If mh.SetugoKekka1(K3 + 1, 1) = "" Then
                            bpq = ""
                        Else
                            ' JikumeiHoko and JikumeiSuji must be set before JikumeiHenko runs,
                            ' and JikuNameHen is read after it; direction 1 is used for column
                            ' labels and 2 for row labels.
                            mh.JikumeiHoko = 1
                            mh.JikumeiSuji = Val(Mid(mh.SetugoKekka1(K3 + 1, 1), 2))
                            mh.JikumeiHenko()
                            bpq = mh.JikuNameHen
                        End If
                    End If
                End If
                sizeT = oG6.MeasureString(bpq, CHKFont, 3000, sf)
                ' Centres the text in cell K3: its centre is at (K3 - SplitTableColumnOffset) × 15 × Sizeyoko + 7.5 ×
                ' Sizeyoko from PLeft.
                TextX = mh.PLeft + (K3 - SplitTableColumnOffset + 1) * 15 * Sizeyoko - (sizeT.Width + 15 * Sizeyoko) / 2
                TextY = bpr - sizeT.Height / 2
                oG6.DrawString(bpq, CHKFont, Brushes.Black, TextX, TextY)
            Next
        End If

        ' The header row is 6 units tall and ends at bpp + 6, where the shading and crosses assume
        ' the rows begin.
        bpr = bpr + 3
        oG6.DrawLine(Pen0, mh.PLeft, bpr, mh.PLeft + 165, bpr)

        ' Each row advances 3, 4 and 3 × Sizetuc: upper text at row top + 3, the number at + 7 and
        ' the separator at + 10.
        For LineNo = 1 To mh.HyoList2Count
            bpr = bpr + 3 * Sizetuc
            ' Row labels are resolved the same way from column 1 of SetugoKekka1, using SinData
            ' field 0 = 2, YJikumei and direction 2.
            If My.Forms.maincad.任意軸名ToolStripMenuItem.Checked Then
                If Val(Mid(mh.SetugoKekka1(1, LineNo + 1), 2)) > 0 Then
                    bpq = ""
                    For CHKc = 1 To mh.SinCount
                        If mh.SinData(CHKc, 0) = 2 And mh.SinData(CHKc, 9) = Val(Mid(mh.SetugoKekka1(1, LineNo + 1), 2)) Then
                            bpq = mh.SinData(CHKc, 18)
                        End If
                    Next
                Else
                    bpq = ""
                End If
            ElseIf My.Forms.maincad.デフォルトToolStripMenuItem.Checked Then
                bpq = mh.SetugoKekka1(1, LineNo + 1)
            Else
                If mh.YJikumei = 0 Then
                    bpq = mh.SetugoKekka1(1, LineNo + 1)
                ElseIf mh.YJikumei = 3 Then
                    If mh.SetugoKekka1(1, LineNo + 1) = "" Then
                        bpq = ""
                    Else
                        bpq = Mid(mh.SetugoKekka1(1, LineNo + 1), 2)
                    End If
                Else
                    If mh.SetugoKekka1(1, LineNo + 1) = "" Then
                        bpq = ""
                    Else
                        mh.JikumeiHoko = 2
                        mh.JikumeiSuji = Val(Mid(mh.SetugoKekka1(1, LineNo + 1), 2))
                        mh.JikumeiHenko()
                        bpq = mh.JikuNameHen
                    End If
                End If
            End If
            sizeT = oG6.MeasureString(bpq, CHKFont, 3000, sf)
            ' Centres the row label in the 15 × Sizeyoko label column, and vertically at row top +
            ' 5 × Sizetuc, the middle of the row.
            TextX = mh.PLeft + 7.5 * Sizeyoko - sizeT.Width / 2
            TextY = bpr + 2 * Sizetuc - sizeT.Height / 2
            oG6.DrawString(bpq, CHKFont, Brushes.Black, TextX, TextY)

            If mh.HyoList1Count <> 0 Then
                For K3 = 1 + SplitTableColumnOffset To SplitTableLastColumn
                    If bpn = 1 Then
                        bpq = mh.Hyo3Kekka1(K3 + 1, LineNo + 1)
                    ElseIf bpn = 2 Then
                        bpq = mh.Hyo3Kekka2(K3 + 1, LineNo + 1)
                    End If
                    ' A cell text equal to ml.kfs is shown as ml.man instead.
                    If bpq = ml.kfs Then
                        bpq = ml.man
                    End If
                    sizeT = oG6.MeasureString(bpq, CHKFont, 3000, sf)
                    TextX = mh.PLeft + (K3 - SplitTableColumnOffset + 1) * 15 * Sizeyoko - (sizeT.Width + 15 * Sizeyoko) / 2
                    TextY = bpr - sizeT.Height / 2
                    oG6.DrawString(bpq, CHKFont, Brushes.Black, TextX, TextY)
                Next
            End If

            bpr = bpr + 4 * Sizetuc

            If mh.HyoList1Count <> 0 Then
                For K3 = 1 + SplitTableColumnOffset To SplitTableLastColumn
                    If bpn = 1 Then
                        ' The number is printed only when the matching Hyo3Kekka cell has text
                        ' whose first character is not ml.luy.
                        If mh.Hyo3Kekka1(K3 + 1, LineNo + 1) = "" Then
                            bpq = ""
                        ElseIf Strings.Left(mh.Hyo3Kekka1(K3 + 1, LineNo + 1), 1) = ml.luy Then
                            bpq = ""
                        Else
                            bpq = Format(mh.SetugoKekka1(K3 + 1, LineNo + 1), ml.kfa)
                        End If
                    ElseIf bpn = 2 Then
                        If mh.Hyo3Kekka2(K3 + 1, LineNo + 1) = "" Then
                            bpq = ""
                        ElseIf Strings.Left(mh.Hyo3Kekka2(K3 + 1, LineNo + 1), 1) = ml.luy Then
                            bpq = ""
                        Else
                            bpq = Format(mh.SetugoKekka2(K3 + 1, LineNo + 1), ml.kfa)
                        End If
                    End If
                    sizeT = oG6.MeasureString(bpq, CHKFont, 3000, sf)
                    ' Right-aligns the number 3 × Sizeyoko inside the cell's right edge, which
                    ' lies (K3 − SplitTableColumnOffset + 1) × 15 × Sizeyoko from PLeft.
                    TextX = mh.PLeft + (K3 - SplitTableColumnOffset + 1) * 15 * Sizeyoko - 3 * Sizeyoko - sizeT.Width
                    TextY = bpr - sizeT.Height / 2
                    oG6.DrawString(bpq, CHKFont, Brushes.Black, TextX, TextY)
                Next
            End If
            ' The last row gets no thin separator; the heavy bottom border drawn after the loop
            ' closes it.
            If LineNo < mh.HyoList2Count Then
                bpr = bpr + 3 * Sizetuc

                F5(1) = mh.PLeft
                F5(2) = bpr
                F5(3) = mh.PLeft + 165
                F5(4) = bpr

                oG6.DrawLine(Pen0, F5(1), F5(2), F5(3), F5(4))
            End If
        Next
        Pen0.Width = 0.3

        bpr = bpr + 3 * Sizetuc
        F5(1) = mh.PLeft
        F5(2) = bpr
        F5(3) = mh.PLeft + 165
        F5(4) = bpr
        oG6.DrawLine(Pen0, F5(1), F5(2), F5(3), F5(4))

        ' The left and right borders run from the grid top bpp to the bottom just drawn.
        F5(1) = mh.PLeft
        F5(2) = bpp
        F5(3) = mh.PLeft
        F5(4) = bpr
        oG6.DrawLine(Pen0, F5(1), F5(2), F5(3), F5(4))

        F5(1) = mh.PLeft + 165
        F5(2) = bpp
        F5(3) = mh.PLeft + 165
        F5(4) = bpr
        oG6.DrawLine(Pen0, F5(1), F5(2), F5(3), F5(4))

        Pen0.Width = 0.1

        ' Inner lines are drawn for all BBB slots, so slots without data still show as empty
        ' columns; for example, 4 columns with BBB = 10 still get 10 lines.
        For K3 = 1 To BBB
            F5(1) = mh.PLeft + K3 * 15 * Sizeyoko
            F5(2) = bpp
            F5(3) = mh.PLeft + K3 * 15 * Sizeyoko
            F5(4) = bpr
            oG6.DrawLine(Pen0, F5(1), F5(2), F5(3), F5(4))
        Next

        ' BH is the height of the table just drawn and is used to test whether the second half
        ' fits below it.
        BH = bpr - bpp

        ' bqj False means a second half is still pending. It is drawn below when bpr + BH + 15 ≤
        ' 250: for example, bpr = 120 and BH = 90 give 225, so it fits. Otherwise bqg stays 1 and
        ' the next call draws that half.
        If bqj = False And bpr + BH + 15 <= 250 Then
            PageclrChk = True
        Else
            GoTo PageclrChkSkip
        End If
        GoTo PageChange
PageclrChkSkip:

        If X_ = 1 Then
            GoTo ReleaseGdi
        End If
        ' The legend is left out when Check金物数量 is checked.
        If Check金物数量.Checked = True Then
            GoTo ReleaseGdi
        End If

        bpr = bpr + 3
        bpo = bpr

        F5(1) = mh.PLeft
        F5(2) = bpr
        ' The legend has 11 cells of 15 × Sizeyoko, so its width of 165 × Sizeyoko matches the
        ' grid only when Sizeyoko is 1.
        F5(3) = mh.PLeft + 165 * Sizeyoko
        F5(4) = bpr

        Pen0.Width = 0.3
        oG6.DrawLine(Pen0, F5(1), F5(2), F5(3), F5(4))
        Pen0.Width = 0.1
        bpr = bpr + 3

        ' The legend header row comes from KanaITIRAN row 0, with ml.kfs shown as ml.man, centred
        ' in each cell like the grid headers.
        For K3 = 0 To 10
            bpq = mh.KanaITIRAN(0, K3)
            If bpq = ml.kfs Then
                bpq = ml.man
            End If
            sizeT = oG6.MeasureString(bpq, CHKFont, 3000, sf)
            TextX = mh.PLeft + (K3 + 1) * 15 * Sizeyoko - (sizeT.Width + 15 * Sizeyoko) / 2
            TextY = bpr - sizeT.Height / 2
            oG6.DrawString(bpq, CHKFont, Brushes.Black, TextX, TextY)
        Next

        bpr = bpr + 3
        oG6.DrawLine(Pen0, mh.PLeft, bpr, mh.PLeft + 165 * Sizeyoko, bpr)
        bpr = bpr + 3

        ' The legend's second row is KanaITIRAN row bpn, so it follows the same data set as the
        ' grid.
        If bpn = 1 Then
            For K3 = 0 To 10
                bpq = mh.KanaITIRAN(1, K3)
                sizeT = oG6.MeasureString(bpq, CHKFont, 3000, sf)
                TextX = mh.PLeft + (K3 + 1) * 15 * Sizeyoko - (sizeT.Width + 15 * Sizeyoko) / 2
                TextY = bpr - sizeT.Height / 2
                oG6.DrawString(bpq, CHKFont, Brushes.Black, TextX, TextY)
            Next
        ElseIf bpn = 2 Then
            For K3 = 0 To 10
                bpq = mh.KanaITIRAN(2, K3)
                sizeT = oG6.MeasureString(bpq, CHKFont, 3000, sf)
                TextX = mh.PLeft + (K3 + 1) * 15 * Sizeyoko - (sizeT.Width + 15 * Sizeyoko) / 2
                TextY = bpr - sizeT.Height / 2
                oG6.DrawString(bpq, CHKFont, Brushes.Black, TextX, TextY)
            Next
        End If

        Pen0.Width = 0.3
        bpr = bpr + 3
        F5(1) = mh.PLeft
        F5(2) = bpr
        F5(3) = mh.PLeft + 165 * Sizeyoko
        F5(4) = bpr
        oG6.DrawLine(Pen0, F5(1), F5(2), F5(3), F5(4))

        F5(1) = mh.PLeft
        F5(2) = bpo
        F5(3) = mh.PLeft
        F5(4) = bpr
        oG6.DrawLine(Pen0, F5(1), F5(2), F5(3), F5(4))

        F5(1) = mh.PLeft + 165 * Sizeyoko
        F5(2) = bpo
        F5(3) = mh.PLeft + 165 * Sizeyoko
        F5(4) = bpr
        oG6.DrawLine(Pen0, F5(1), F5(2), F5(3), F5(4))

        Pen0.Width = 0.1

        ' Ten inner lines separate the 11 legend cells.
        For K3 = 1 To 10
            F5(1) = mh.PLeft + K3 * 15 * Sizeyoko
            F5(2) = bpo
            F5(3) = mh.PLeft + K3 * 15 * Sizeyoko
            F5(4) = bpr
            oG6.DrawLine(Pen0, F5(1), F5(2), F5(3), F5(4))
        Next

        bpr = bpr + 3
        bpq = ml.luy

        sizeT = oG6.MeasureString(bpq, CHKFont, 2000, sf)
        ' The note below the legend joins ml.Οп, the first legend header and ml.Οр, and is printed
        ' left-aligned at PLeft.
        bpq = ml.Οп & mh.KanaITIRAN(0, 0) & ml.Οр

        sizeT = oG6.MeasureString(bpq, CHKFont, 3000, sf)
        TextX = mh.PLeft
        TextY = bpr - sizeT.Height / 2
        oG6.DrawString(bpq, CHKFont, Brushes.Black, TextX, TextY)
        GoTo ReleaseGdi
проверка5:
        ' Error path: ml.nxn is drawn as 72-point bold gray text centred at x = 105 and y = PTop +
        ' 140, where x does not add PLeft. The handler then falls through into ReleaseGdi.
        SizeMojiOrg = 72
        CHKFont.Dispose()
        CHKFont = New Font(ml.Ό, SizeMojiOrg, FontStyle.Bold)

        bpq = ml.nxn

        sizeT = oG6.MeasureString(bpq, CHKFont, 5000, sf)
        TextX = 105 - sizeT.Width / 2
        TextY = mh.PTop + 140 - sizeT.Height / 2
        oG6.DrawString(bpq, CHKFont, Brushes.Gray, TextX, TextY)
ReleaseGdi:
        ' The font, pen, brush and StringFormat created in this method are released here, on the
        ' normal path and after the error message alike.
        CHKFont.Dispose()
        Pen0.Dispose()
        Brs.Dispose()
        sf.Dispose()

    End Sub
End Class
