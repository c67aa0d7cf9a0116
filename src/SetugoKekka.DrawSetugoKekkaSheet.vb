' Renders a result sheet into a fresh bitmap shown in PictureBox1, reading its data from arrays
' and flags under ma.mh and its fixed strings from ma.ml. It writes one or two heading lines, then
' overlays cell markings (filled cells, inset blue boxes, diagonal crosses) onto a 50 by 50 grid.
' Next it draws the bordered results table, whose 40-pixel columns and 34-pixel rows line up with
' that grid, and finally an 11-column legend table beneath it. A running y coordinate carries the
' vertical position from block to block, so each block's placement depends on how far the earlier
' ones advanced it. ma.mh.KaiHyoji chooses which of the paired arrays (…1 or …2) feed the markings
' and values, and the rounding pass writes truncated values back into ma.mh.SetugoKekka1 and
' SetugoKekka2.
Imports Microsoft.VisualBasic.PowerPacks
Imports System
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Partial Public Class SetugoKekka
    Inherits Form

    ''' <summary>
    ''' Redraws everything from scratch on each call, since a new bitmap replaces the picture box
    ''' image before any drawing.
    ''' </summary>
    Private Sub DrawSetugoKekkaSheet()
        Dim i, j, s, z As Integer
        Dim iti1, iti2, iti3 As String

        Dim myBitmap As Bitmap
        Dim F3 As Font
        Dim g As Graphics
        ' y and Height are Object, so arithmetic on them is late bound. Height is a local that
        ' records the top edge of the current table box, and inside this method it hides the
        ' form's own Height property.
        Dim y, Height As Object
        ' Reused for every filled cell; only its four fields are set before each FillRectangle.
        Dim 枠 As Rectangle
        Dim myBrush As SolidBrush
        Dim myPen As Pen
        Dim wx As Single
        Dim wy As Single
        Dim sf As StringFormat
        Dim rectF As SizeF

        iti1 = ""
        iti2 = ""
        iti3 = ""

        ' With this in force, a runtime error on any statement below, such as an out-of-range
        ' array index, is passed over and execution continues with the following statement instead
        ' of leaving the method.
        On Error Resume Next

        ' This pen is only a starting value. The marking loops dispose and replace it before each
        ' use, and whichever pen is current at the end is disposed there.
        myPen = New Pen(ColorTranslator.FromOle(RGB(55, 208, 255)))
        myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(255, 208, 255)))
        F3 = New Font(ma.ml.Ό(), 9, FontStyle.Regular)
        sf = New StringFormat()

        '連力チェック対応図の作成
        If PictureBox1.Width < 10 Then
            ' A bitmap this small could not hold the sheet, so drawing is skipped and the previous
            ' image stays in place.
            Exit Sub
        End If
        If PictureBox1.Height < 10 Then
            Exit Sub
        End If
        myBitmap = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        ' The old image is disposed only after the new bitmap is assigned, so the picture box
        ' never refers to a disposed image.
        Dim oldImage As Image = PictureBox1.Image
        PictureBox1.Image = myBitmap
        If oldImage IsNot Nothing Then oldImage.Dispose()
        ' All drawing goes into the bitmap just assigned, and it becomes visible when the picture
        ' box repaints.
        g = Graphics.FromImage(PictureBox1.Image)
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
        ' Top margin. Every block below adds to y, so changing this shifts the whole sheet down.
        y = 7

        ' The first heading's text depends on Kaidate when KaiHyoji is 0, and is always
        ' ma.ml.mam() when KaiHyoji is 1.
        If ma.mh.KaiHyoji = 0 Then
            If ma.mh.Kaidate = 0 Then
                iti1 = ma.ml.mae()
            Else
                iti1 = ma.ml.maf()
            End If
            rectF = g.MeasureString(iti1, F3, 10000, sf)
            wx = 17
            wy = y
            g.DrawString(iti1, F3, Brushes.Black, wx, wy)
            '基土台の梁又は胴差の間隔
            z = 0
            s = 0
            ' Checks all LineCount rows of CadData for presence only. z becomes 1 if any row has 9
            ' in column 0, and s becomes 1 if any row has 8; order and repeats make no difference.
            For i = 1 To ma.mh.LineCount
                If ma.mh.CadData(i, 0) = 9 Then
                    z = 1
                ElseIf ma.mh.CadData(i, 0) = 8 Then
                    s = 1
                End If
            Next
            ' The presence combination chooses the second heading text, and with both flags set
            ' the choice also depends on Kaidate. With neither flag set, the jump to nextline
            ' skips the second line and its 14-pixel step.
            If z = 1 And s = 1 Then
                If ma.mh.Kaidate = 0 Then
                    If ma.mh.KanaNyurokuChk1 = True Then
                        iti1 = ma.ml.mag()
                    Else
                        iti1 = ma.ml.mah()
                    End If
                ElseIf ma.mh.Kaidate = 1 Then
                    If ma.mh.KanaNyurokuChk1 = True Then
                        iti1 = ma.ml.mai()
                    Else
                        iti1 = ma.ml.maj()
                    End If
                End If
            ElseIf z = 1 And s = 0 Then
                If ma.mh.KanaNyurokuChk1 = True Then
                    iti1 = ma.ml.mag()
                Else
                    iti1 = ma.ml.mah()
                End If
            ElseIf z = 0 And s = 1 Then
                If ma.mh.KanaNyurokuChk1 = True Then
                    iti1 = ma.ml.mak()
                Else
                    iti1 = ma.ml.mal()
                End If
            Else
                GoTo nextline
            End If
            ' The second heading sits 14 pixels below the first.
            y += 14
            rectF = g.MeasureString(iti1, F3, 10000, sf)
            wx = 17
            wy = y
            g.DrawString(iti1, F3, Brushes.Black, wx, wy)
        ElseIf ma.mh.KaiHyoji = 1 Then
            iti1 = ma.ml.mam()
            rectF = g.MeasureString(iti1, F3, 10000, sf)
            wx = 17
            wy = y
            g.DrawString(iti1, F3, Brushes.Black, wx, wy)
            '柱頭端部の上の梁又は胴差の間隔
            z = 0
            s = 0
            For i = 1 To ma.mh.LineCount
                If ma.mh.CadData(i, 0) = 9 Then
                    z = 1
                ElseIf ma.mh.CadData(i, 0) = 8 Then
                    s = 1
                End If
            Next
            ' This is the same selection as above, but driven by KanaNyurokuChk2 and with no
            ' Kaidate split when both flags are set.
            If z = 1 And s = 1 Then
                If ma.mh.KanaNyurokuChk2 = True Then
                    iti1 = ma.ml.mai()
                Else
                    iti1 = ma.ml.maj()
                End If
            ElseIf z = 1 And s = 0 Then
                If ma.mh.KanaNyurokuChk2 = True Then
                    iti1 = ma.ml.mag()
                Else
                    iti1 = ma.ml.mah()
                End If
            ElseIf z = 0 And s = 1 Then
                If ma.mh.KanaNyurokuChk2 = True Then
                    iti1 = ma.ml.mak()
                Else
                    iti1 = ma.ml.mal()
                End If
            Else
                GoTo nextline
            End If
            y += 14
            rectF = g.MeasureString(iti1, F3, 10000, sf)
            wx = 17
            wy = y
            g.DrawString(iti1, F3, Brushes.Black, wx, wy)
        End If
nextline:
        ' Gap between the headings and the grid. Grid rows start 20 pixels below this new y, which
        ' is also the top edge of the results table.
        y += 17
        ' Fill pass, drawn before the outlines and crosses so they stay on top. A cell is filled
        ' when its ToshiHasira entry has numeric value 0 (text, blank or zero) and equals
        ' ma.ml.lnv.
        If ma.mh.Kaidate = 1 Then '二階の時
            'アクティブセル
            For j = 1 To 50
                For i = 1 To 50
                    iti3 = ""
                    ' Val reads any leading number, so an entry starting with a nonzero number is
                    ' never copied and iti3 stays empty for it.
                    If Val(ma.mh.ToshiHasira(j, i)) = 0 Then
                        iti3 = ma.mh.ToshiHasira(j, i)
                    End If
                    If iti3 = ma.ml.lnv Then
                        枠.X = 50 + (j - 1) * 40
                        枠.Y = y + 20 + (i - 1) * 34
                        枠.Width = 40
                        枠.Height = 34
                        ' Cell (j, i) spans x 50+(j-1)*40 to 50+j*40 and y+20+(i-1)*34 to
                        ' y+20+i*34. For j=2, i=3 that is x 90..130 and y+88..y+122, the same area
                        ' as the matching table cell drawn later.
                        g.FillRectangle(myBrush, 枠)
                    End If
                Next
            Next
        End If
        'アクティブセル 一般入力
        If ma.mh.KaiHyoji = 0 Then
            'アクティブセル
            For j = 1 To 50
                For i = 1 To 50
                    iti3 = ""
                    If Val(ma.mh.SumiHashira1(j, i)) = 0 Then
                        iti3 = ma.mh.SumiHashira1(j, i)
                    End If
                    If iti3 = ma.ml.lnv Then
                        ' The previous pen is disposed before a new blue one is made for each
                        ' matching cell, so only one pen exists at a time.
                        myPen.Dispose()
                        myPen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 255)))
                        ' Inset outline. For j=2, i=3 the box runs x 94..127 and y+90..y+120,
                        ' which is 4 pixels in on the left, 3 on the right and 2 at top and bottom
                        ' of the cell y+88..y+122.
                        g.DrawLine(myPen, 54 + (j - 1) * 40, y + 22 + (i - 1) * 34, 47 + j * 40, y + 22 + (i - 1) * 34)
                        g.DrawLine(myPen, 54 + (j - 1) * 40, y + 18 + i * 34, 47 + j * 40, y + 18 + i * 34)
                        g.DrawLine(myPen, 54 + (j - 1) * 40, y + 22 + (i - 1) * 34, 54 + (j - 1) * 40, y + 18 + i * 34)
                        g.DrawLine(myPen, 47 + j * 40, y + 22 + (i - 1) * 34, 47 + j * 40, y + 18 + i * 34)
                    End If
                Next
            Next
        ElseIf ma.mh.KaiHyoji = 1 Then
            'アクティブセル
            For j = 1 To 50
                For i = 1 To 50
                    iti3 = ""
                    If Val(ma.mh.SumiHashira2(j, i)) = 0 Then
                        iti3 = ma.mh.SumiHashira2(j, i)
                    End If
                    If iti3 = ma.ml.lnv Then
                        myPen.Dispose()
                        myPen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 255)))
                        g.DrawLine(myPen, 54 + (j - 1) * 40, y + 22 + (i - 1) * 34, 47 + j * 40, y + 22 + (i - 1) * 34)
                        g.DrawLine(myPen, 54 + (j - 1) * 40, y + 18 + i * 34, 47 + j * 40, y + 18 + i * 34)
                        g.DrawLine(myPen, 54 + (j - 1) * 40, y + 22 + (i - 1) * 34, 54 + (j - 1) * 40, y + 18 + i * 34)
                        g.DrawLine(myPen, 47 + j * 40, y + 22 + (i - 1) * 34, 47 + j * 40, y + 18 + i * 34)
                    End If
                Next
            Next
        End If

        z = 0
        ' Cross pass. A cell gets a diagonal cross only when its value falls in a band whose
        ' HDhyojiChk flag is 1.
        If ma.mh.KaiHyoji = 0 Then '一般入力の時       
            '連力及び霧降間の壁倍率チェックのための表示
            For j = 1 To 50
                For i = 1 To 50
                    ' Truncates toward zero to two decimals and stores the result back into the
                    ' shared array: 3.456 becomes 345.6, Fix gives 345, so 3.45; likewise -1.239
                    ' gives -1.23. The band tests and the table values below then see the
                    ' truncated numbers. The +1 offsets skip row and column 1, which hold the axis
                    ' labels read later.
                    ma.mh.SetugoKekka1(j + 1, i + 1) = Fix(Val(ma.mh.SetugoKekka1(j + 1, i + 1)) * 100) / 100
                    ma.mh.SetugoKekka2(j + 1, i + 1) = Fix(Val(ma.mh.SetugoKekka2(j + 1, i + 1)) * 100) / 100
                Next
            Next
            For j = 1 To 50
                For i = 1 To 50
                    ' Bands are tried from highest to lowest, each a half-open range (lower,
                    ' upper], with the top band open above 5.6. The empty Then bodies let a match
                    ' fall through to drawing, and no match jumps to Nextcell. The top band tests
                    ' only SetugoKekka values; the others also test NchiNyuroku1/2, indexed (j, i)
                    ' without the +1 offset. Example: SetugoKekka1 of 3.0 with HDhyojiChk(2)=1
                    ' lands in (2.8, 3.7] and is crossed; if that flag is 0 and no other array
                    ' matches a flagged band, it is skipped.
                    If (ma.mh.HDhyojiChk(5) = 1 And (Val(ma.mh.SetugoKekka1(j + 1, i + 1)) > 5.6 Or Val(ma.mh.SetugoKekka2(j + 1, i + 1)) > 5.6)) Then
                    ElseIf (ma.mh.HDhyojiChk(4) = 1 And ((Val(ma.mh.SetugoKekka1(j + 1, i + 1)) > 4.7 And (Val(ma.mh.SetugoKekka1(j + 1, i + 1)) <= 5.6)) Or (Val(ma.mh.SetugoKekka2(j + 1, i + 1)) > 4.7 And (Val(ma.mh.SetugoKekka2(j + 1, i + 1)) <= 5.6)) Or (Val(ma.mh.NchiNyuroku1(j, i)) > 4.7 And (Val(ma.mh.NchiNyuroku1(j, i)) <= 5.6)) Or (Val(ma.mh.NchiNyuroku2(j, i)) > 4.7 And (Val(ma.mh.NchiNyuroku2(j, i)) <= 5.6)))) Then
                    ElseIf (ma.mh.HDhyojiChk(3) = 1 And ((Val(ma.mh.SetugoKekka1(j + 1, i + 1)) > 3.7 And (Val(ma.mh.SetugoKekka1(j + 1, i + 1)) <= 4.7)) Or (Val(ma.mh.SetugoKekka2(j + 1, i + 1)) > 3.7 And (Val(ma.mh.SetugoKekka2(j + 1, i + 1)) <= 4.7)) Or (Val(ma.mh.NchiNyuroku1(j, i)) > 3.7 And (Val(ma.mh.NchiNyuroku1(j, i)) <= 4.7)) Or (Val(ma.mh.NchiNyuroku2(j, i)) > 3.7 And (Val(ma.mh.NchiNyuroku2(j, i)) <= 4.7)))) Then
                    ElseIf (ma.mh.HDhyojiChk(2) = 1 And ((Val(ma.mh.SetugoKekka1(j + 1, i + 1)) > 2.8 And (Val(ma.mh.SetugoKekka1(j + 1, i + 1)) <= 3.7)) Or (Val(ma.mh.SetugoKekka2(j + 1, i + 1)) > 2.8 And (Val(ma.mh.SetugoKekka2(j + 1, i + 1)) <= 3.7)) Or (Val(ma.mh.NchiNyuroku1(j, i)) > 2.8 And (Val(ma.mh.NchiNyuroku1(j, i)) <= 3.7)) Or (Val(ma.mh.NchiNyuroku2(j, i)) > 2.8 And (Val(ma.mh.NchiNyuroku2(j, i)) <= 3.7)))) Then
                    ElseIf (ma.mh.HDhyojiChk(1) = 1 And ((Val(ma.mh.SetugoKekka1(j + 1, i + 1)) > 1.8 And (Val(ma.mh.SetugoKekka1(j + 1, i + 1)) <= 2.8)) Or (Val(ma.mh.SetugoKekka2(j + 1, i + 1)) > 1.8 And (Val(ma.mh.SetugoKekka2(j + 1, i + 1)) <= 2.8)) Or (Val(ma.mh.NchiNyuroku1(j, i)) > 1.8 And (Val(ma.mh.NchiNyuroku1(j, i)) <= 2.8)) Or (Val(ma.mh.NchiNyuroku2(j, i)) > 1.8 And (Val(ma.mh.NchiNyuroku2(j, i)) <= 2.8)))) Then
                    ElseIf (ma.mh.HDhyojiChk(0) = 1 And ((Val(ma.mh.SetugoKekka1(j + 1, i + 1)) > 1.6 And (Val(ma.mh.SetugoKekka1(j + 1, i + 1)) <= 1.8)) Or (Val(ma.mh.SetugoKekka2(j + 1, i + 1)) > 1.6 And (Val(ma.mh.SetugoKekka2(j + 1, i + 1)) <= 1.8)) Or (Val(ma.mh.NchiNyuroku1(j, i)) > 1.6 And (Val(ma.mh.NchiNyuroku1(j, i)) <= 1.8)) Or (Val(ma.mh.NchiNyuroku2(j, i)) > 1.6 And (Val(ma.mh.NchiNyuroku2(j, i)) <= 1.8)))) Then
                    Else
                        GoTo Nextcell
                    End If
                    myPen.Dispose()
                    ' Red marks cells whose Hyo3Kekka1 entry is empty; cells with any entry are
                    ' marked in black.
                    If ma.mh.Hyo3Kekka1(j + 1, i + 1) = "" Then
                        myPen = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                    Else
                        myPen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
                    End If
                    ' The two diagonals join opposite corners of the full cell rectangle, forming
                    ' the cross.
                    g.DrawLine(myPen, 50 + (j - 1) * 40, y + 20 + (i - 1) * 34, 50 + j * 40, y + 20 + i * 34)
                    g.DrawLine(myPen, 50 + (j - 1) * 40, y + 20 + i * 34, 50 + j * 40, y + 20 + (i - 1) * 34)
' This label ends the inner loop body, so the jump moves on to the next i.
Nextcell:
                Next
            Next
        ElseIf ma.mh.KaiHyoji = 1 Then
            For j = 1 To 50
                For i = 1 To 50
                    ' Only SetugoKekka2 is truncated on this path; SetugoKekka1 keeps its stored
                    ' values.
                    ma.mh.SetugoKekka2(j + 1, i + 1) = Fix(Val(ma.mh.SetugoKekka2(j + 1, i + 1)) * 100) / 100
                Next
            Next
            For j = 1 To 50
                For i = 1 To 50
                    ' Same band ladder as above, limited to SetugoKekka2 and NchiNyuroku2. On this
                    ' path the crosses are always black.
                    If (ma.mh.HDhyojiChk(5) = 1 And (Val(ma.mh.SetugoKekka2(j + 1, i + 1)) > 5.6)) Then
                    ElseIf (ma.mh.HDhyojiChk(4) = 1 And ((Val(ma.mh.SetugoKekka2(j + 1, i + 1)) > 4.7 And (Val(ma.mh.SetugoKekka2(j + 1, i + 1)) <= 5.6)) Or (Val(ma.mh.NchiNyuroku2(j, i)) > 4.7 And (Val(ma.mh.NchiNyuroku2(j, i)) <= 5.6)))) Then
                    ElseIf (ma.mh.HDhyojiChk(3) = 1 And ((Val(ma.mh.SetugoKekka2(j + 1, i + 1)) > 3.7 And (Val(ma.mh.SetugoKekka2(j + 1, i + 1)) <= 4.7)) Or (Val(ma.mh.NchiNyuroku2(j, i)) > 3.7 And (Val(ma.mh.NchiNyuroku2(j, i)) <= 4.7)))) Then
                    ElseIf (ma.mh.HDhyojiChk(2) = 1 And ((Val(ma.mh.SetugoKekka2(j + 1, i + 1)) > 2.8 And (Val(ma.mh.SetugoKekka2(j + 1, i + 1)) <= 3.7)) Or (Val(ma.mh.NchiNyuroku2(j, i)) > 2.8 And (Val(ma.mh.NchiNyuroku2(j, i)) <= 3.7)))) Then
                    ElseIf (ma.mh.HDhyojiChk(1) = 1 And ((Val(ma.mh.SetugoKekka2(j + 1, i + 1)) > 1.8 And (Val(ma.mh.SetugoKekka2(j + 1, i + 1)) <= 2.8)) Or (Val(ma.mh.NchiNyuroku2(j, i)) > 1.8 And (Val(ma.mh.NchiNyuroku2(j, i)) <= 2.8)))) Then
                    ElseIf (ma.mh.HDhyojiChk(0) = 1 And ((Val(ma.mh.SetugoKekka2(j + 1, i + 1)) > 1.6 And (Val(ma.mh.SetugoKekka2(j + 1, i + 1)) <= 1.8)) Or (Val(ma.mh.NchiNyuroku2(j, i)) > 1.6 And (Val(ma.mh.NchiNyuroku2(j, i)) <= 1.8)))) Then
                    Else
                        GoTo Nextcell2
                    End If
                    myPen.Dispose()
                    myPen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
                    g.DrawLine(myPen, 50 + (j - 1) * 40, y + 20 + (i - 1) * 34, 50 + j * 40, y + 20 + i * 34)
                    g.DrawLine(myPen, 50 + (j - 1) * 40, y + 20 + i * 34, 50 + j * 40, y + 20 + (i - 1) * 34)
Nextcell2:
                Next
            Next
        End If


        '方位名表示
        F3.Dispose()
        F3 = New Font(ma.ml.kty(), 9, FontStyle.Regular)
        ' Top edge of the results table, used later for its vertical borders.
        Height = y
        ' The table has HyoList1Count+1 columns of 40 pixels starting at x 10. Column 0 holds the
        ' row labels, and column j spans 10+j*40 to 10+(j+1)*40, so column 1 starts at x 50 like
        ' grid cell j=1.
        g.DrawLine(Pens.Black, 10, y, 10 + (ma.mh.HyoList1Count + 1) * 40, y)
        y += 10
        '一段目の間柱、垂れ壁の方位を表示
        If ma.mh.HyoList1Count <> 0 Then
            ' Column headings come from SetugoKekka1(i+1, 1), one per column.
            For i = 1 To ma.mh.HyoList1Count
                ' Menu checks on maincad choose the label mode in this order: a SinData lookup,
                ' the stored text unchanged, or a form set by XJikumei. For XJikumei, 0 keeps the
                ' text, 3 drops its first character, and any other value converts it through
                ' JikumeiHenko.
                If maincad.任意軸名ToolStripMenuItem.Checked = True Then
                    ' Mid(..., 2) drops the first character, and Val reads the number after it.
                    ' That number is matched against SinData column 9 among rows whose column 0 is
                    ' 1. The last matching row wins, and with no match iti1 is left empty.
                    If (Val(Mid(ma.mh.SetugoKekka1(i + 1, 1), 2))) > 0 Then
                        iti1 = ""
                        For s = 1 To ma.mh.SinCount
                            If ma.mh.SinData(s, 0) = 1 And ma.mh.SinData(s, 9) = Val(Mid(ma.mh.SetugoKekka1(i + 1, 1), 2)) Then
                                iti1 = ma.mh.SinData(s, 18)
                            End If
                        Next
                    Else
                        iti1 = ""
                    End If
                ElseIf maincad.デフォルトToolStripMenuItem.Checked = True Then
                    iti1 = ma.mh.SetugoKekka1(i + 1, 1)
                Else
                    If ma.mh.XJikumei = 0 Then
                        iti1 = ma.mh.SetugoKekka1(i + 1, 1)
                    ElseIf ma.mh.XJikumei = 3 Then
                        If ma.mh.SetugoKekka1(i + 1, 1) = "" Then
                            iti1 = ""
                        Else
                            iti1 = Mid(ma.mh.SetugoKekka1(i + 1, 1), 2)
                        End If
                    Else
                        If ma.mh.SetugoKekka1(i + 1, 1) = "" Then
                            iti1 = ""
                        Else
                            ' The inputs are set on ma.mh before JikumeiHenko is called, and the
                            ' text is read from JikuNameHen afterwards. Hoko is 1 for column
                            ' headings here and 2 for row labels below.
                            ma.mh.JikumeiHoko = 1
                            ma.mh.JikumeiSuji = Val(Mid(ma.mh.SetugoKekka1(i + 1, 1), 2))
                            ma.mh.JikumeiHenko()
                            iti1 = ma.mh.JikuNameHen
                        End If
                    End If
                End If
                rectF = g.MeasureString(iti1, F3, 1000, sf)
                ' Centers the text in column i: the column's right edge 10+(i+1)*40, minus 20,
                ' minus half the text width. For i=1 and a 16-pixel text this gives 90 - 28 = 62,
                ' so the text spans 62..78 around the column midpoint 70.
                wx = 10 + (i + 1) * 40 - Int((rectF.Width + 40) / 2)
                wy = y - Int(rectF.Height / 2)
                g.DrawString(iti1, F3, Brushes.Black, wx, wy)
            Next
        End If
        '縦の方位の表示
        For i = 1 To ma.mh.HyoList2Count
            ' Each row advances y by 34 in total (10 + 10 + 14), the height of a grid cell. The
            ' first row's top rule falls 20 pixels below the table top, matching the grid's y+20
            ' offset.
            y += 10
            g.DrawLine(Pens.Black, 10, y, 10 + (ma.mh.HyoList1Count + 1) * 40, y)
            y += 10
            If maincad.任意軸名ToolStripMenuItem.Checked = True Then
                ' Same lookup as for the column headings, but on SetugoKekka1(1, i+1) and on
                ' SinData rows whose column 0 is 2.
                If (Val(Mid(ma.mh.SetugoKekka1(1, i + 1), 2))) > 0 Then
                    iti1 = ""
                    For s = 1 To ma.mh.SinCount
                        If ma.mh.SinData(s, 0) = 2 And ma.mh.SinData(s, 9) = Val(Mid(ma.mh.SetugoKekka1(1, i + 1), 2)) Then
                            iti1 = ma.mh.SinData(s, 18)
                        End If
                    Next
                Else
                    iti1 = ""
                End If
            ElseIf maincad.デフォルトToolStripMenuItem.Checked = True Then
                iti1 = ma.mh.SetugoKekka1(1, i + 1)
            Else
                If ma.mh.YJikumei = 0 Then
                    iti1 = ma.mh.SetugoKekka1(1, i + 1)
                ElseIf ma.mh.YJikumei = 3 Then
                    If ma.mh.SetugoKekka1(1, i + 1) = "" Then
                        iti1 = ""
                    Else
                        iti1 = Mid(ma.mh.SetugoKekka1(1, i + 1), 2)
                    End If
                Else
                    If ma.mh.SetugoKekka1(1, i + 1) = "" Then
                        iti1 = ""
                    Else
                        ma.mh.JikumeiHoko = 2
                        ma.mh.JikumeiSuji = Val(Mid(ma.mh.SetugoKekka1(1, i + 1), 2))
                        ma.mh.JikumeiHenko()
                        iti1 = ma.mh.JikuNameHen
                    End If
                End If
            End If
            rectF = g.MeasureString(iti1, F3, 1000, sf)
            ' Centers the row label near x 32 (52 - 20 - half the width), inside column 0, which
            ' spans 10..50, and 5 pixels below the row's y.
            wx = 52 - Int((rectF.Width + 40) / 2)
            wy = y + 5 - Int(rectF.Height / 2)
            g.DrawString(iti1, F3, Brushes.Black, wx, wy)

            ' First line of the row: the Hyo3Kekka text for each column, taken from the array
            ' chosen by KaiHyoji.
            If ma.mh.HyoList1Count <> 0 Then
                '見出し連力算定結果の表示 --------------
                For j = 1 To ma.mh.HyoList1Count
                    If ma.mh.KaiHyoji = 0 Then
                        iti1 = ma.mh.Hyo3Kekka1(j + 1, i + 1)
                    ElseIf ma.mh.KaiHyoji = 1 Then
                        iti1 = ma.mh.Hyo3Kekka2(j + 1, i + 1)
                    End If
                    '見出し記号があるかチェック
                    If iti1 = ma.ml.kfs Then
                        ' An entry equal to ma.ml.kfs is shown as ma.ml.man instead.
                        iti1 = ma.ml.man
                    End If
                    ' Entries starting with ma.ml.mao are drawn bold and blue. The font is
                    ' recreated for every cell, so each cell sets the style it needs.
                    If Strings.Left(iti1, 1) = ma.ml.mao Then
                        F3.Dispose()
                        F3 = New Font(ma.ml.kty(), 9, FontStyle.Bold)
                        rectF = g.MeasureString(iti1, F3, 1000, sf)
                        wx = 10 + (j + 1) * 40 - Int((rectF.Width + 40) / 2)
                        wy = y - Int(rectF.Height / 2)
                        g.DrawString(iti1, F3, Brushes.Blue, wx, wy)
                    Else
                        F3.Dispose()
                        F3 = New Font(ma.ml.kty(), 9, FontStyle.Regular)
                        rectF = g.MeasureString(iti1, F3, 1000, sf)
                        wx = 10 + (j + 1) * 40 - Int((rectF.Width + 40) / 2)
                        wy = y - Int(rectF.Height / 2)
                        g.DrawString(iti1, F3, Brushes.Black, wx, wy)
                    End If
                Next
            End If
            ' Restores the regular font in case the row's last cell was bold.
            F3.Dispose()
            F3 = New Font(ma.ml.kty(), 9, FontStyle.Regular)
            ' Second line of the row, 14 pixels lower, holding the truncated value for each
            ' column.
            y += 14
            '連力算定結果の表示 --------------
            If ma.mh.HyoList1Count <> 0 Then
                For j = 1 To ma.mh.HyoList1Count
                    If ma.mh.KaiHyoji = 0 Then
                        ' A value is shown only when the matching Hyo3Kekka entry is non-empty and
                        ' does not start with ma.ml.luy; otherwise the cell stays blank.
                        If ma.mh.Hyo3Kekka1(j + 1, i + 1) = "" Then
                            iti1 = ""
                        ElseIf Strings.Left(ma.mh.Hyo3Kekka1(j + 1, i + 1), 1) = ma.ml.luy Then
                            iti1 = ""
                        Else
                            iti1 = Format(ma.mh.SetugoKekka1(j + 1, i + 1), ma.ml.kfa)
                        End If
                    ElseIf ma.mh.KaiHyoji = 1 Then
                        If ma.mh.Hyo3Kekka2(j + 1, i + 1) = "" Then
                            iti1 = ""
                        ElseIf Strings.Left(ma.mh.Hyo3Kekka2(j + 1, i + 1), 1) = ma.ml.luy Then
                            iti1 = ""
                        Else
                            iti1 = Format(ma.mh.SetugoKekka2(j + 1, i + 1), ma.ml.kfa)
                        End If
                    End If
                    rectF = g.MeasureString(iti1, F3, 1000, sf)
                    ' Right-aligns the text so it ends at 4+(j+1)*40, for example x 84 in column
                    ' 1, which is 6 pixels short of that column's right border at 90.
                    wx = 4 + (j + 1) * 40 - Int(rectF.Width)
                    wy = y - Int(rectF.Height / 2)
                    g.DrawString(iti1, F3, Brushes.Black, wx, wy)
                Next
            End If
        Next
        ' Closes the table with the bottom rule, the two outer verticals from Height down, and
        ' then the inner column separators at 10+j*40.
        y += 10
        g.DrawLine(Pens.Black, 10, y, 10 + (ma.mh.HyoList1Count + 1) * 40, y)
        g.DrawLine(Pens.Black, 10, Height, 10, y)
        g.DrawLine(Pens.Black, 10 + (ma.mh.HyoList1Count + 1) * 40, Height, 10 + (ma.mh.HyoList1Count + 1) * 40, y)
        '倍率の表示
        For j = 1 To ma.mh.HyoList1Count
            g.DrawLine(Pens.Black, 10 + j * 40, Height, 10 + j * 40, y)
        Next
        ' Gap before the legend table.
        y += 17

        Height = y
        ' The legend table always has 11 columns of 40 pixels, from x 10 to 450, whatever
        ' HyoList1Count is.
        g.DrawLine(Pens.Black, 10, y, 450, y)
        y += 10
        ' Header row from KanaITIRAN row 0, with the same kfs-to-man substitution as the table
        ' headings.
        For i = 0 To 10
            iti1 = ma.mh.KanaITIRAN(0, i)
            If iti1 = ma.ml.kfs Then
                iti1 = ma.ml.man
            End If
            rectF = g.MeasureString(iti1, F3, 1000, sf)
            wx = 10 + (i + 1) * 40 - Int((rectF.Width + 40) / 2)
            wy = y - Int(rectF.Height / 2)
            g.DrawString(iti1, F3, Brushes.Black, wx, wy)
        Next
        y += 10
        g.DrawLine(Pens.Black, 10, y, 450, y)
        y += 10

        ' The second legend row comes from KanaITIRAN row 1 or row 2 according to KaiHyoji. With
        ' any other KaiHyoji value the row is left blank but is still boxed.
        If ma.mh.KaiHyoji = 0 Then
            For i = 0 To 10
                iti1 = ma.mh.KanaITIRAN(1, i)
                rectF = g.MeasureString(iti1, F3, 1000, sf)
                wx = 10 + (i + 1) * 40 - Int((rectF.Width + 40) / 2)
                wy = y - Int(rectF.Height / 2)
                g.DrawString(iti1, F3, Brushes.Black, wx, wy)
            Next
        ElseIf ma.mh.KaiHyoji = 1 Then
            For i = 0 To 10
                iti1 = ma.mh.KanaITIRAN(2, i)
                rectF = g.MeasureString(iti1, F3, 1000, sf)
                wx = 10 + (i + 1) * 40 - Int((rectF.Width + 40) / 2)
                wy = y - Int(rectF.Height / 2)
                g.DrawString(iti1, F3, Brushes.Black, wx, wy)
            Next
        End If
        y += 10
        g.DrawLine(Pens.Black, 10, y, 450, y)
        g.DrawLine(Pens.Black, 10, Height, 10, y)
        g.DrawLine(Pens.Black, 450, Height, 450, y)

        ' Separators at x 50, 90, …, 450; the last one coincides with the right border.
        For i = 1 To 10
            g.DrawLine(Pens.Black, 10 + i * 40, Height, 10 + i * 40, y)
        Next
        ' Releases the pen, brush, font, format and Graphics created here. The bitmap stays with
        ' the picture box and is disposed when this method next replaces it.
        myPen.Dispose()
        myBrush.Dispose()
        F3.Dispose()
        sf.Dispose()
        g.Dispose()

    End Sub
End Class
