Imports System.Drawing.Printing

Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The set whose preview handed over to PrintDocument4.
    ''' </summary>
    Private 引継ぎ元 As PrintDocument

    ''' <summary>
    ''' Starts every print set at its first page. Each dispatcher parks its counters at 100 when a
    ''' set ends and no Case takes 0 or 100, so a set printed again, or printed from the preview
    ''' through PrintDocument4, begins here: the cover section, first sub-page, floor 1, first
    ''' position on the sheet, page 1, the 31 set of PrintDocument3 and no split list pending.
    ''' </summary>
    Private Sub 印刷開始(ByVal sender As Object, ByVal e As PrintEventArgs) Handles PrintDocument1.BeginPrint, PrintDocument2.BeginPrint, PrintDocument3.BeginPrint, PrintDocument4.BeginPrint
        If sender Is PrintDocument4 Then
            If 引継ぎ元 IsNot Nothing Then
                PrintDocument4.PrinterSettings = 引継ぎ元.PrinterSettings
                PrintDocument4.DefaultPageSettings = 引継ぎ元.DefaultPageSettings
            End If
        Else
            引継ぎ元 = sender
        End If
        表紙印刷順 = 1
        印刷順4_1 = 1
        bph = 1
        bpj = 31
        bpk = 1
        bpl = 1
        bpn = 1
        brj = 1
        RunningPageNo = 1
        bqg = 0
        YukaKukakuHoko = 1
    End Sub

    ''' <summary>
    ''' Every set hands the preview over to PrintDocument4 when it ends, so printing from the
    ''' preview prints PrintDocument4: its pages are those of the set that was previewed.
    ''' </summary>
    Private Sub PrintDocument4_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDocument4.PrintPage
        If 引継ぎ元 Is PrintDocument2 Then
            PrintDocument2_PrintPage(sender, e)
        ElseIf 引継ぎ元 Is PrintDocument3 Then
            PrintDocument3_PrintPage(sender, e)
        Else
            PrintDocument1_PrintPage(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Works out the joints of every frame line for the printout when the plan has grid lines in
    ''' both directions: the result tables are cleared (unless in continuation mode), the axis
    ''' tables built, then the X lines (CalcSetugoKekkaXLines), the Y lines (CalcSetugoKekkaYLines) and the inclined lines (CalcSetugoKekkaNanameLines).
    ''' </summary>
    Private Sub CalcSetugoKekkaAllLines()
        KekkaClear()
        施工範囲読込()
        CalcSetugoKekkaXLines()
        CalcSetugoKekkaYLines()
        CalcSetugoKekkaNanameLines()
    End Sub

    ''' <summary>
    ''' Fills KenkokuSetugo1 and KenkokuSetugo2 for the frame line being printed, as CalcSetugoKekkaXLines, CalcSetugoKekkaYLines and CalcSetugoKekkaNanameLines
    ''' do for each line in turn: JikuHyoji 1 is the X line YTori, 2 the Y line XTori and 3 the
    ''' inclined line NTori. The joint strengths follow (RunSetugoKeisanAll), and mh.KenkokuSetugoCount holds the
    ''' number of rows.
    ''' </summary>
    Private Sub 施工範囲決定()
        Dim i As Integer, j As Integer
        For i = 0 To 53
            For j = 0 To 30
                mh.KenkokuSetugo1(i, j) = 0
                mh.KenkokuSetugo2(i, j) = 0
            Next
        Next
        Select Case mh.JikuHyoji
            Case 1
                mh.WidthSantei()
                FillKenkokuSetugoXLine()
            Case 2
                mh.WidthSantei()
                FillKenkokuSetugoYLine()
            Case 3
                FillKenkokuSetugoNanameLine()
        End Select
        RunSetugoKeisanAll()
    End Sub

    ''' <summary>
    ''' Fills KenkokuSetugo1 (lines of group 1) and KenkokuSetugo2 (group 2) for the inclined grid
    ''' line NTori, as FillKenkokuSetugoXLine does for an X line: one row per wall end on that line, rows from 1, with
    ''' x in column 1 and y in column 16 (where CalcSetugoKekkaNanameLines looks for them), the wall starting there in
    ''' columns 2, 3 and 27, the wall ending there in 4, 5 and 28, and ml.lnv in column 15. The
    ''' rating is FillKenkokuSetugoXLine's: the larger of column 13 and column 6 (column 5 above 3.2) or column 9.
    ''' mh.KenkokuSetugoCount gets the larger row count, at most 50.
    ''' </summary>
    Private Sub FillKenkokuSetugoNanameLine()
        Dim i As Integer, k As Integer, r As Integer, s As Integer
        Dim n(2) As Integer
        Dim px As Double, py As Double, qx As Double, qy As Double, ln As Double
        Dim x As Double, y As Double
        Dim 表 As Object(,)

        mh.KenkokuSetugoCount = 0
        If mh.NanameSinCount = 0 Or mh.NTori < 1 Then Exit Sub
        px = Val(mh.NanameSinData(mh.NTori, 1)) : py = Val(mh.NanameSinData(mh.NTori, 2))
        qx = Val(mh.NanameSinData(mh.NTori, 3)) : qy = Val(mh.NanameSinData(mh.NTori, 4))
        ln = Math.Sqrt((qx - px) ^ 2 + (qy - py) ^ 2)
        If ln = 0 Then Exit Sub

        For i = 1 To mh.LineCount
            If mh.CadData(i, 0) = 4 And (mh.CadData(i, 8) = 1 Or mh.CadData(i, 8) = 2) Then
                ' Both ends must lie within SakuzuGosa of the inclined line.
                If Math.Abs((qx - px) * (Val(mh.CadData(i, 2)) - py) - (qy - py) * (Val(mh.CadData(i, 1)) - px)) / ln <= mh.SakuzuGosa And _
                   Math.Abs((qx - px) * (Val(mh.CadData(i, 4)) - py) - (qy - py) * (Val(mh.CadData(i, 3)) - px)) / ln <= mh.SakuzuGosa Then
                    If mh.CadData(i, 8) = 1 Then 表 = mh.KenkokuSetugo1 Else 表 = mh.KenkokuSetugo2
                    For s = 0 To 1
                        x = Val(mh.CadData(i, 1 + s * 2))
                        y = Val(mh.CadData(i, 2 + s * 2))
                        r = 0
                        For k = 1 To n(mh.CadData(i, 8))
                            If Math.Abs(表(k, 1) - x) <= mh.SakuzuGosa And Math.Abs(表(k, 16) - y) <= mh.SakuzuGosa Then r = k
                        Next
                        If r = 0 Then
                            If n(mh.CadData(i, 8)) = 50 Then Continue For
                            n(mh.CadData(i, 8)) += 1
                            r = n(mh.CadData(i, 8))
                            表(r, 1) = x
                            表(r, 16) = y
                        End If
                        If Val(mh.CadData(i, 5)) > 3.2 Then
                            If Val(mh.CadData(i, 13)) > Val(mh.CadData(i, 6)) Then 表(r, 2 + s * 2) = mh.CadData(i, 13) Else 表(r, 2 + s * 2) = mh.CadData(i, 6)
                        Else
                            If Val(mh.CadData(i, 13)) > Val(mh.CadData(i, 9)) Then 表(r, 2 + s * 2) = mh.CadData(i, 13) Else 表(r, 2 + s * 2) = mh.CadData(i, 9)
                        End If
                        If mh.CadData(i, 10) = 30 Then
                            表(r, 3 + s * 2) = mh.CadData(i, 10) + mh.CadData(i, 11)
                        Else
                            表(r, 3 + s * 2) = mh.CadData(i, 10)
                        End If
                        表(r, 27 + s) = mh.CadData(i, 9)
                        表(r, 15) = ml.lnv
                    Next
                End If
            End If
        Next
        mh.KenkokuSetugoCount = Math.Max(n(1), n(2))
    End Sub

    ''' <summary>
    ''' The performance wall table's label shortener: i1 holds the label the table is about to draw,
    ''' as btv does where the wall-quantity table calls Choice_Syouryaku on the same column.
    ''' </summary>
    Private Sub Seino_Kabe_Senhen_View()
        btv = i1
        Choice_Syouryaku()
        i1 = btv
    End Sub

    ''' <summary>
    ''' KekkaClear clears the joint results of floors 1 and 2 (SetugoKekka1/2 and the tables beside
    ''' them). ma.mh holds no joint result tables for floors 3 to 6, so these have nothing to clear.
    ''' </summary>
    Private Sub Kekka3Clear()
    End Sub

    Private Sub Kekka4Clear()
    End Sub

    Private Sub Kekka5Clear()
    End Sub

    Private Sub Kekka6Clear()
    End Sub

    ''' <summary>
    ''' Clears the hardware counts that 左上表示作成 works out from the joint results (rows 1 to 3 of
    ''' KanaITIRAN); row 0, the marks they count, stays.
    ''' </summary>
    Private Sub Kanagu_Clear()
        Dim j As Integer, K As Integer
        For j = 1 To 3
            For K = 0 To 10
                ma.mh.KanaITIRAN(j, K) = ""
            Next
        Next
    End Sub

    ''' <summary>
    ''' Draws the base lines of a frame page, between 軸組図描画 (frame, levels, grid) and 軸組図X線描画
    ''' (storey bands and axis labels): one dash-dot line up the frame, from the ground line to its
    ''' top at 7500, on each grid axis that crosses the frame line, where 軸組図X線描画 labels it.
    ''' JikuHyoji 1 takes the type-1 axes at their X (column 1), JikuHyoji 2 the type-2 axes at their
    ''' Y (column 2); any other value draws none. It draws in the model units 軸組図描画 leaves set
    ''' (Y upward, the frame PlanFrameHalfWidth either side of 0), and an axis outside the frame is left out. In
    ''' colour the line takes its label's colour: column 7 = 9 green, 2 red.
    ''' </summary>
    Private Sub 軸組図基準線描画(ByVal g As System.Drawing.Graphics)
        Dim i As Integer, 種別 As Integer
        Dim pos As Single
        Dim pn As System.Drawing.Pen

        If ma.mh.JikuHyoji = 1 Then
            種別 = 1
        ElseIf ma.mh.JikuHyoji = 2 Then
            種別 = 2
        Else
            Exit Sub
        End If
        For i = 1 To ma.mh.SinCount
            If ma.mh.SinData(i, 0) = 種別 Then
                pos = Val(ma.mh.SinData(i, 種別))
                If Math.Abs(pos) <= PlanFrameHalfWidth Then
                    pn = New Pen(Brushes.Black)
                    If Checkカラー印刷.Checked = True Then
                        If ma.mh.SinData(i, 7) = 9 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(0, 125, 0)))
                        End If
                        If ma.mh.SinData(i, 7) = 2 Then
                            pn = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        End If
                    End If
                    pn.Width = 10
                    pn.DashStyle = Drawing2D.DashStyle.DashDot
                    g.DrawLine(pn, pos, 0, pos, 7500)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Draws the body of the supplementary-explanation page under its header (補足説明見出し描画,
    ''' which sets millimetres, PLeft and PTop): the page title of its contents entry (ml.ΜЗ)
    ''' centred across the 180 mm table, then a box for each notes text of the overview that is
    ''' not empty (maincad's Text柱負担補足事項, then Text詳細柱負担補足事項), laid out as the column
    ''' load pages lay out their remarks box: the heading ml.Λқ in a 20 mm column and the text,
    ''' wrapped by txtwidthcheck at 90 bytes (at most 30 lines), 3.5 mm apart from PLeft + 25.
    ''' The page shows its whole text, so the box grows with its lines.
    ''' </summary>
    Private Sub 補足説明描画(ByVal g As System.Drawing.Graphics)
        Dim fnt As Font
        Dim fontSize As Single
        Dim linePen As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim sf As New StringFormat()
        Dim sz As SizeF
        Dim x As Single, y As Single
        Dim i As Integer, n As Integer
        Dim 補足事項(1) As String

        fontSize = 12
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        btv = ma.ml.ΜЗ()
        sz = g.MeasureString(btv, fnt, 5000, sf)
        x = ma.mh.PLeft + (180 - sz.Width) / 2
        y = ma.mh.PTop + 2
        g.DrawString(btv, fnt, Brushes.Black, x, y)

        fontSize = 9
        fnt = New Font(ma.mh.InsatuFont, fontSize, FontStyle.Regular)
        bqx = ma.mh.PTop + 10
        補足事項(0) = maincad.Text柱負担補足事項.Text
        補足事項(1) = maincad.Text詳細柱負担補足事項.Text
        For n = 0 To 1
            If 補足事項(n) <> "" Then
                bqy = bqx
                linePen.Width = 0.3
                g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
                bqx = bqx + 4
                btv = ma.ml.Λқ()
                sz = g.MeasureString(btv, fnt, 5000, sf)
                x = ma.mh.PLeft + 10 - sz.Width / 2
                y = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, x, y)
                WrapSourceText = 補足事項(n)
                WrapByteWidth = 90
                Call txtwidthcheck()
                For i = 1 To WrappedLineCount
                    btv = WrappedTextLines(i - 1)
                    sz = g.MeasureString(btv, fnt, 1000, sf)
                    x = ma.mh.PLeft + 25
                    y = bqx + 3.5 * (i - 1) - sz.Height / 2
                    g.DrawString(btv, fnt, Brushes.Black, x, y)
                Next
                If WrappedLineCount > 1 Then
                    bqx = bqx + 3.5 * (WrappedLineCount - 1)
                End If
                bqx = bqx + 4
                linePen.Width = 0.3
                g.DrawLine(linePen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
                g.DrawLine(linePen, ma.mh.PLeft, bqy, ma.mh.PLeft, bqx)
                g.DrawLine(linePen, ma.mh.PLeft + 180, bqy, ma.mh.PLeft + 180, bqx)
                linePen.Width = 0.1
                g.DrawLine(linePen, ma.mh.PLeft + 20, bqy, ma.mh.PLeft + 20, bqx)
                bqx = bqx + 5
            End If
        Next
    End Sub

End Class
