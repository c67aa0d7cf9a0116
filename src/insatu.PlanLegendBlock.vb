' Draws one floor's legend onto a print page switched to millimetres: a centred floor title, up to
' two small notes at the top right, a ruled grid of coordinate and ratio rows, and, depending on
' form settings, a damper table and a pair of ratio tables. Figures come from mh (arrays indexed
' by floor number bpn, plus the CadData rows), label text from ml, and options from maincad and
' this form's check boxes. Positions are written into the class fields bqx, bqy and ColumnLineTopY
' as drawing goes on, so after the call they hold the last block's coordinates. Pens, fonts, the
' brush and the string format made here are disposed as they are replaced or at the end.
Imports System.Drawing.Printing

Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the legend block for floor bpn. Placement depends on YousiBairitu, PrintableOffsetX and DanperUMUchk, and
    ''' which rows appear depends on 隅角部表示Flg, 筋かい表示Flg, 壁直下率表示Flg and Radio軸組工法. Each row position comes from the
    ''' previous one through bqx, so the blocks must be drawn in this order.
    ''' </summary>
    Private Sub 図要素描画13(ByVal g As System.Drawing.Graphics)
        ' Set to 1 by the CAD scan below when a row on this floor whose column 0 is 4 has column 5
        ' above 3.2; it decides whether the first top-right note is drawn.
        Dim thickFlag As Integer
        ' Set to 1 by the same scan when a qualifying row's column 13 differs from its column 6 or
        ' column 9; it drives the second note and its vertical position.
        Dim diffFlag As Integer
        Dim ratioX As Single = 0
        ' Two-slot tallies filled by the damper scan. Slot 0 of countOdd and countEven feeds the
        ' column at colX + 40 of the damper table, and slot 1 feeds the column at colX + 60.
        Dim countOdd(1) As Object
        Dim countEven(1) As Object
        Dim linePen As Pen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim widths(4) As Single
        Dim fillBrush As SolidBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim flags1(3) As Boolean
        Dim flags2(3) As Boolean
        Dim fontSize As Single = 9
        Dim fnt As Font = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)
        Dim i As Integer
        Dim sz As SizeF
        Dim sf As StringFormat = New StringFormat()
        Dim tx As Single
        Dim ty As Single
        Dim work1 As String = ""
        Dim work2 As String = ""
        Dim colX
        Dim rowY
        Dim arrowPts() As Point = {
            New Point(-3000, -3000), New Point(-1000, -3000),
            New Point(-2500, -500)}
        thickFlag = 0
        diffFlag = 0
        ' From here on every coordinate, line length and pen width is in millimetres, so a pen
        ' width of 0.2 is 0.2 mm. Font sizes stay in points.
        g.PageUnit = GraphicsUnit.Millimeter
        fontSize = 12
        ' The old font is disposed before each size change, so only one font object is alive at a
        ' time. The same pattern repeats at every later size change.
        fnt.Dispose()
        fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)
        ' For a bpn outside 1 to 3 none of these assignments runs, and btv keeps the text it
        ' already held.
        If bpn = 1 Then
            btv = ml.ΠТ
        End If
        If bpn = 2 Then
            btv = ml.ΠУ
        End If
        If bpn = 3 Then
            btv = ml.ΠФ
        End If
        ' The title is centred in a 170 mm band that starts at PLeft, 2 mm below PTop. For
        ' example, a title 40 mm wide gives tx = PLeft + (170 - 40) / 2 = PLeft + 65.
        sz = g.MeasureString(btv, fnt, 1000, sf)
        tx = mh.PLeft + (170 - sz.Width) / 2
        ty = mh.PTop + 2
        g.DrawString(btv, fnt, Brushes.Black, tx, ty)


        ' Scans every CAD row once. Only rows whose column 0 is 4 and whose column 8 equals bpn
        ' take part. A flag that reaches 1 is never reset, so one matching row is enough to set
        ' it.
        For i = 1 To mh.LineCount
            If mh.CadData(i, 0) = 4 And mh.CadData(i, 8) = bpn Then
                ' Val reads the leading number of the cell, so a cell without one counts as 0 and
                ' never exceeds 3.2.
                If Val(mh.CadData(i, 5)) > 3.2 Then
                    thickFlag = 1
                End If
                ' The column compared with column 13 depends on column 5: above 3.2 it is column
                ' 6, otherwise column 9. For example, column 10 = 30, column 15 = 1, column 13 =
                ' 10, column 5 = 4 and column 6 = 12 set diffFlag.
                If Val(mh.CadData(i, 10)) = 30 And Val(mh.CadData(i, 15)) >= 1 AndAlso Val(mh.CadData(i, 13)) > 0 Then
                    If Val(mh.CadData(i, 5)) > 3.2 Then
                        If Val(mh.CadData(i, 6)) <> Val(mh.CadData(i, 13)) Then
                            diffFlag = 1
                        End If
                    Else
                        If Val(mh.CadData(i, 9)) <> Val(mh.CadData(i, 13)) Then
                            diffFlag = 1
                        End If
                    End If
                End If
            End If
        Next i

        ' Both notes use a 6 pt font. Each note takes its left x from PLeft + 170 minus the
        ' measured width of ml.ΠЧ, so both notes start at the same x whatever text is drawn.
        If thickFlag = 1 Then
            fontSize = 6
            fnt.Dispose()
            fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)
            btv = ml.ΠЧ
            sz = g.MeasureString(btv, fnt, 4000, sf)
            tx = mh.PLeft + 170 - sz.Width
            ty = mh.PTop + 4
            btv = ml.ΠЦ
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
        End If

        If diffFlag = 1 Then
            fontSize = 6
            fnt.Dispose()
            fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)
            btv = ml.ΠЧ
            sz = g.MeasureString(btv, fnt, 4000, sf)
            tx = mh.PLeft + 170 - sz.Width
            ' When the first note occupies PTop + 4, the second note moves 3 mm lower so it sits
            ' on the next line.
            If thickFlag = 0 Then
                ty = mh.PTop + 4
            Else
                ty = mh.PTop + 7
            End If
            ' Outside the Radio軸組工法 mode, diffFlag changes nothing that is printed.
            If maincad.Radio軸組工法.Checked = True Then
                g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            End If
        End If
        ' The legend grid, the damper table and the ratio tables all use this 9 pt font. Only the
        ' title and the notes use other sizes.
        fontSize = 9
        fnt.Dispose()
        fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)

        ' Grid lines are 0.2 mm wide. The damper and ratio tables use 0.1 mm.
        linePen.Width = 0.2

        ' A PrintableOffsetX up to 5 shifts the block left by PrintableOffsetX millimetres (PrintableOffsetX 3 gives colX 57), and larger
        ' values clamp at 55. ratioX is 5 - PrintableOffsetX, for example 2 for PrintableOffsetX 3, and carries the same
        ' shift to the ratio table. Outside YousiBairitu = 1, ratioX stays 0.
        If YousiBairitu = 1 Then
            If mh.DanperUMUchk = False Then
                If PrintableOffsetX <= 5 Then
                    colX = 60 - PrintableOffsetX
                Else
                    colX = 55
                End If
                rowY = mh.PTop + 195
                ratioX = colX - 55
            Else
                If PrintableOffsetX <= 5 Then
                    colX = 22 - PrintableOffsetX
                Else
                    colX = 17
                End If
                rowY = mh.PTop + 195
                ratioX = colX - 17
            End If
        Else
            If PrintableOffsetX <= 5 Then
                colX = 305 - PrintableOffsetX
            Else
                colX = 300
            End If
            rowY = mh.PTop + 30
        End If
        ' Grid rows are 6 mm tall, and the line count is the number of text rows drawn below plus
        ' one. There are three fixed rows, plus floor-below rows when bpn > 1 and 壁直下率表示Flg = 1 (one
        ' row, or two in the branches where Radio軸組工法 is checked and 筋かい表示Flg = 1), two corner rows
        ' when 隅角部表示Flg = 1, and two symbol rows when Radio軸組工法 is checked and 筋かい表示Flg = 1. Adding or
        ' removing a row below means changing the loop bound and the vertical line lengths in
        ' every branch.
        If 隅角部表示Flg = 1 Then
            If maincad.Radio軸組工法.Checked = True And 筋かい表示Flg = 1 Then
                If bpn > 1 And 壁直下率表示Flg = 1 Then
                    ' Each of the eight branches draws one 90 mm wide grid and differs only in row
                    ' count. For example, with all three options on and bpn = 2 there are 3 + 2 +
                    ' 2 + 2 = 9 rows, ten horizontal lines (i = 0 to 9) and outer verticals 54 mm
                    ' long.
                    For i = 0 To 9
                        g.DrawLine(linePen, colX, rowY + i * 6, colX + 90, rowY + i * 6)
                    Next i
                    ' Columns: labels run from colX to colX + 32, X values from colX + 32 to colX
                    ' + 61, and Y values from colX + 61 to colX + 90.
                    g.DrawLine(linePen, colX, rowY, colX, rowY + 54)
                    g.DrawLine(linePen, colX + 32, rowY, colX + 32, rowY + 54)
                    ' The divider at colX + 61 runs only through the first three rows, or four
                    ' when the floor-below row is present. The rows after that print a single
                    ' value at colX + 51 or a caption at colX + 35, so the X and Y columns act as
                    ' one cell there.
                    g.DrawLine(linePen, colX + 61, rowY, colX + 61, rowY + 24)
                    g.DrawLine(linePen, colX + 90, rowY, colX + 90, rowY + 54)
                Else
                    For i = 0 To 7
                        g.DrawLine(linePen, colX, rowY + i * 6, colX + 90, rowY + i * 6)
                    Next i
                    g.DrawLine(linePen, colX, rowY, colX, rowY + 42)
                    g.DrawLine(linePen, colX + 32, rowY, colX + 32, rowY + 42)
                    g.DrawLine(linePen, colX + 61, rowY, colX + 61, rowY + 18)
                    g.DrawLine(linePen, colX + 90, rowY, colX + 90, rowY + 42)
                End If
            Else
                If bpn > 1 And 壁直下率表示Flg = 1 Then
                    For i = 0 To 6
                        g.DrawLine(linePen, colX, rowY + i * 6, colX + 90, rowY + i * 6)
                    Next i
                    g.DrawLine(linePen, colX, rowY, colX, rowY + 36)
                    g.DrawLine(linePen, colX + 32, rowY, colX + 32, rowY + 36)
                    g.DrawLine(linePen, colX + 61, rowY, colX + 61, rowY + 24)
                    g.DrawLine(linePen, colX + 90, rowY, colX + 90, rowY + 36)
                Else
                    For i = 0 To 5
                        g.DrawLine(linePen, colX, rowY + i * 6, colX + 90, rowY + i * 6)
                    Next i
                    g.DrawLine(linePen, colX, rowY, colX, rowY + 30)
                    g.DrawLine(linePen, colX + 32, rowY, colX + 32, rowY + 30)
                    g.DrawLine(linePen, colX + 61, rowY, colX + 61, rowY + 18)
                    g.DrawLine(linePen, colX + 90, rowY, colX + 90, rowY + 30)
                End If
            End If
        ElseIf maincad.Radio軸組工法.Checked = True And 筋かい表示Flg = 1 Then
            If bpn > 1 And 壁直下率表示Flg = 1 Then
                For i = 0 To 7
                    g.DrawLine(linePen, colX, rowY + i * 6, colX + 90, rowY + i * 6)
                Next i
                g.DrawLine(linePen, colX, rowY, colX, rowY + 42)
                g.DrawLine(linePen, colX + 32, rowY, colX + 32, rowY + 42)
                g.DrawLine(linePen, colX + 61, rowY, colX + 61, rowY + 24)
                g.DrawLine(linePen, colX + 90, rowY, colX + 90, rowY + 42)
            Else
                For i = 0 To 5
                    g.DrawLine(linePen, colX, rowY + i * 6, colX + 90, rowY + i * 6)
                Next i
                g.DrawLine(linePen, colX, rowY, colX, rowY + 30)
                g.DrawLine(linePen, colX + 32, rowY, colX + 32, rowY + 30)
                g.DrawLine(linePen, colX + 61, rowY, colX + 61, rowY + 18)
                g.DrawLine(linePen, colX + 90, rowY, colX + 90, rowY + 30)
            End If
        Else
            If bpn > 1 And 壁直下率表示Flg = 1 Then
                For i = 0 To 4
                    g.DrawLine(linePen, colX, rowY + i * 6, colX + 90, rowY + i * 6)
                Next i
                g.DrawLine(linePen, colX, rowY, colX, rowY + 24)
                g.DrawLine(linePen, colX + 32, rowY, colX + 32, rowY + 24)
                g.DrawLine(linePen, colX + 61, rowY, colX + 61, rowY + 24)
                g.DrawLine(linePen, colX + 90, rowY, colX + 90, rowY + 24)
            Else
                For i = 0 To 3
                    g.DrawLine(linePen, colX, rowY + i * 6, colX + 90, rowY + i * 6)
                Next i
                g.DrawLine(linePen, colX, rowY, colX, rowY + 18)
                g.DrawLine(linePen, colX + 32, rowY, colX + 32, rowY + 18)
                g.DrawLine(linePen, colX + 61, rowY, colX + 61, rowY + 18)
                g.DrawLine(linePen, colX + 90, rowY, colX + 90, rowY + 18)
            End If
        End If
        ' bqx is the vertical centre of the current row: rowY + 3 is the middle of the first 6 mm
        ' row, and each later row adds 6. Row text is placed at bqx minus half its measured
        ' height, so it is centred vertically.
        bqx = rowY + 3
        ' Header row: the two column headings depend only on whether 原点表示位置 is 0, and any non-zero
        ' value selects the second pair.
        If 原点表示位置 = 0 Then
            btv = ml.kfw
        Else
            btv = ml.ttr
        End If
        sz = g.MeasureString(btv, fnt, 1000, sf)
        ' Headings are centred at colX + 47 and colX + 76, about the middles of the X column (32
        ' to 61) and the Y column (61 to 90).
        tx = colX + 47 - sz.Width / 2
        ty = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, tx, ty)

        If 原点表示位置 = 0 Then
            btv = ml.kfx
        Else
            btv = ml.ΠШ
        End If
        sz = g.MeasureString(btv, fnt, 1000, sf)
        tx = colX + 76 - sz.Width / 2
        ty = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, tx, ty)

        bqx = bqx + 6
        btv = ml.ΠЩ
        sz = g.MeasureString(btv, fnt, 1000, sf)
        ' Row labels are left-aligned 4 mm inside the left border.
        tx = colX + 4
        ty = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, tx, ty)

        ' For 原点表示位置 0 the coordinate prints as stored. For 原点表示位置 1 to 4 it prints relative to
        ' MaxWidthX1 (原点表示位置 1, 2) or MaxWidthX2 (原点表示位置 3, 4) as -(max - value); for example, max 12.0
        ' and value 4.5 give -7.5. A 原点表示位置 outside 0 to 4 leaves btv holding the row label.
        If 原点表示位置 = 0 Then
            btv = Format(mh.JusinX(bpn), ml.mjk)
        End If
        If 原点表示位置 = 1 Then
            btv = Format(-(mh.MaxWidthX1(bpn) - mh.JusinX(bpn)), ml.mjk)
        End If
        If 原点表示位置 = 2 Then
            btv = Format(-(mh.MaxWidthX1(bpn) - mh.JusinX(bpn)), ml.mjk)
        End If
        If 原点表示位置 = 3 Then
            btv = Format(-(mh.MaxWidthX2(bpn) - mh.JusinX(bpn)), ml.mjk)
        End If
        If 原点表示位置 = 4 Then
            btv = Format(-(mh.MaxWidthX2(bpn) - mh.JusinX(bpn)), ml.mjk)
        End If
        ' Left-pads the value to 10 characters. The formatted value must not be longer than 10
        ' characters, because Space does not accept a negative count. The same padding comes
        ' before every right-aligned value in the legend and ratio tables.
        btv = Space(10 - Len(btv)) & btv
        sz = g.MeasureString(btv, fnt, 1000, sf)
        ' Values are right-aligned: their right edge is at colX + 51 in the X column and colX + 80
        ' in the Y column, 10 mm inside each column's right border.
        tx = colX + 51 - sz.Width
        ty = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, tx, ty)
        ' The Y pairing differs from X: 原点表示位置 1 and 4 use MaxWidthY1, and 原点表示位置 2 and 3 use
        ' MaxWidthY2.
        If 原点表示位置 = 0 Then
            btv = Format(mh.JusinY(bpn), ml.mjk)
        End If
        If 原点表示位置 = 1 Then
            btv = Format(-(mh.MaxWidthY1(bpn) - mh.JusinY(bpn)), ml.mjk)
        End If
        If 原点表示位置 = 2 Then
            btv = Format(-(mh.MaxWidthY2(bpn) - mh.JusinY(bpn)), ml.mjk)
        End If
        If 原点表示位置 = 3 Then
            btv = Format(-(mh.MaxWidthY2(bpn) - mh.JusinY(bpn)), ml.mjk)
        End If
        If 原点表示位置 = 4 Then
            btv = Format(-(mh.MaxWidthY1(bpn) - mh.JusinY(bpn)), ml.mjk)
        End If
        btv = Space(10 - Len(btv)) & btv
        sz = g.MeasureString(btv, fnt, 1000, sf)
        tx = colX + 80 - sz.Width
        ty = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, tx, ty)

        bqx = bqx + 6
        btv = ml.ΠЪ
        sz = g.MeasureString(btv, fnt, 1000, sf)
        tx = colX + 4
        ty = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, tx, ty)

        ' Same 原点表示位置 mapping as the JusinX row above; keep the two in step.
        If 原点表示位置 = 0 Then
            btv = Format(mh.GosinX(bpn), ml.mjk)
        End If
        If 原点表示位置 = 1 Then
            btv = Format(-(mh.MaxWidthX1(bpn) - mh.GosinX(bpn)), ml.mjk)
        End If
        If 原点表示位置 = 2 Then
            btv = Format(-(mh.MaxWidthX1(bpn) - mh.GosinX(bpn)), ml.mjk)
        End If
        If 原点表示位置 = 3 Then
            btv = Format(-(mh.MaxWidthX2(bpn) - mh.GosinX(bpn)), ml.mjk)
        End If
        If 原点表示位置 = 4 Then
            btv = Format(-(mh.MaxWidthX2(bpn) - mh.GosinX(bpn)), ml.mjk)
        End If
        btv = Space(10 - Len(btv)) & btv
        sz = g.MeasureString(btv, fnt, 1000, sf)
        tx = colX + 51 - sz.Width
        ty = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, tx, ty)
        ' Same 原点表示位置 mapping as the JusinY row above; keep the two in step.
        If 原点表示位置 = 0 Then
            btv = Format(mh.GosinY(bpn), ml.mjk)
        End If
        If 原点表示位置 = 1 Then
            btv = Format(-(mh.MaxWidthY1(bpn) - mh.GosinY(bpn)), ml.mjk)
        End If
        If 原点表示位置 = 2 Then
            btv = Format(-(mh.MaxWidthY2(bpn) - mh.GosinY(bpn)), ml.mjk)
        End If
        If 原点表示位置 = 3 Then
            btv = Format(-(mh.MaxWidthY2(bpn) - mh.GosinY(bpn)), ml.mjk)
        End If
        If 原点表示位置 = 4 Then
            btv = Format(-(mh.MaxWidthY1(bpn) - mh.GosinY(bpn)), ml.mjk)
        End If
        btv = Space(10 - Len(btv)) & btv
        sz = g.MeasureString(btv, fnt, 1000, sf)
        tx = colX + 80 - sz.Width
        ty = bqx - sz.Height / 2
        g.DrawString(btv, fnt, Brushes.Black, tx, ty)
        ' Floor-below row: it appears only from floor 2 up and reads index bpn - 1, the floor
        ' beneath this one. On floor 2 it prints TyokaKabeRituX(1) and TyokaKabeRituY(1).
        If bpn > 1 And 壁直下率表示Flg = 1 Then
            bqx = bqx + 6
            btv = ml.mnu
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 4
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            ' Each ratio gets its own ml prefix before padding, so the prefix counts toward the
            ' 10-character limit.
            btv = ml.ΠД & Format(mh.TyokaKabeRituX(bpn - 1), ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 51 - sz.Width
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            btv = ml.ΠЕ & Format(mh.TyokaKabeRituY(bpn - 1), ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 80 - sz.Width
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            ' This extra row needs both the floor-below condition and the symbol condition,
            ' matching the grid branches that reserve two floor-below rows. It fills only the X
            ' column.
            If maincad.Radio軸組工法.Checked = True And 筋かい表示Flg = 1 Then
                bqx = bqx + 6
                btv = ml.mnk
                sz = g.MeasureString(btv, fnt, 1000, sf)
                tx = colX + 4
                ty = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, tx, ty)
                btv = Format(mh.TyokaHasiraRitu(bpn - 1), ml.kfa)
                btv = Space(10 - Len(btv)) & btv
                sz = g.MeasureString(btv, fnt, 1000, sf)
                tx = colX + 51 - sz.Width
                ty = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            End If

        End If


        ' Corner rows: two rows whose values come straight from SumiKadoKasyo0 and SumiKadoKasyo1
        ' for this floor, right-aligned in the X column like the other values.
        If 隅角部表示Flg = 1 Then
            bqx = bqx + 6
            btv = ml.ΠЫ
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 4
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            btv = mh.SumiKadoKasyo0(bpn)
            btv = Space(10 - Len(btv)) & btv
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 51 - sz.Width
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            bqx = bqx + 6
            btv = ml.ΠЬ
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 4
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            btv = mh.SumiKadoKasyo1(bpn)
            btv = Space(10 - Len(btv)) & btv
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 51 - sz.Width
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
        End If

        ' Symbol rows: each row draws a small line symbol between colX + 13 and colX + 17, with
        ' its caption starting at colX + 35. The symbol is red when colour printing is checked and
        ' black otherwise.
        If maincad.Radio軸組工法.Checked = True And 筋かい表示Flg = 1 Then
            bqx = bqx + 6
            ' The current pen is disposed before it is replaced. The width must be set again
            ' because a new Pen starts at width 1, which here would be 1 mm.
            linePen.Dispose()
            If Checkカラー印刷.Checked = True Then
                linePen = New System.Drawing.Pen(Brushes.Red)
            Else
                linePen = New System.Drawing.Pen(Brushes.Black)
            End If
            linePen.Width = 0.2
            ' First symbol: a 2 mm vertical stroke at colX + 13 and two strokes meeting at colX +
            ' 15 on the row centre, forming a small triangle that points right.
            g.DrawLine(linePen, colX + 13, bqx - 1, colX + 15, bqx)
            g.DrawLine(linePen, colX + 13, bqx + 1, colX + 15, bqx)
            g.DrawLine(linePen, colX + 13, bqx - 1, colX + 13, bqx + 1)
            btv = ml.ΠЭ
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 35
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            bqx = bqx + 6
            linePen.Dispose()
            If Checkカラー印刷.Checked = True Then
                linePen = New System.Drawing.Pen(Brushes.Red)
            Else
                linePen = New System.Drawing.Pen(Brushes.Black)
            End If
            linePen.Width = 0.2
            ' Second symbol: two diagonals crossing between colX + 13 and colX + 17, closed by
            ' vertical strokes at both ends, 4 mm wide and 2 mm tall.
            g.DrawLine(linePen, colX + 13, bqx - 1, colX + 17, bqx + 1)
            g.DrawLine(linePen, colX + 13, bqx + 1, colX + 17, bqx - 1)
            g.DrawLine(linePen, colX + 13, bqx - 1, colX + 13, bqx + 1)
            g.DrawLine(linePen, colX + 17, bqx - 1, colX + 17, bqx + 1)
            btv = ml.ΠЮ
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 35
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
        End If
        ' The damper table is drawn only when DanperUMUchk is set. The empty Then branch leaves
        ' bqx at the last legend row for the ratio tables.
        If mh.DanperUMUchk = False Then
        Else
            ' With YousiBairitu = 1 this table shares the legend's top line and sits to its right.
            ' For PrintableOffsetX 3 the legend spans 19 to 109 and this table starts at 114,
            ' leaving a 5 mm gap.
            If YousiBairitu = 1 Then
                If PrintableOffsetX <= 5 Then
                    colX = 117 - PrintableOffsetX
                Else
                    colX = 112
                End If
                rowY = mh.PTop + 195
            Else
                ' Otherwise the table goes below the legend at PTop + 90. The tallest legend grid
                ' runs 54 mm from PTop + 30 and ends at PTop + 84.
                If PrintableOffsetX <= 5 Then
                    colX = 305 - PrintableOffsetX
                Else
                    colX = 300
                End If
                rowY = mh.PTop + 90
            End If
            ' The tallies restart at 0 on every call.
            For i = 0 To 1
                countOdd(i) = 0
                countEven(i) = 0
            Next i
            For i = 1 To mh.LineCount
                If mh.CadData(i, 8) = bpn And mh.CadData(i, 0) = 200 Then
                    ' Column 10 decides the tally: 0 and 2 go to countEven(0), 1 and 3 to
                    ' countOdd(0), 4 and 6 to countEven(1), and 5 and 7 to countOdd(1). Any other
                    ' value is not counted. For example, values 1, 3 and 6 give countOdd(0) = 2
                    ' and countEven(1) = 1.
                    If mh.CadData(i, 10) = 0 Or mh.CadData(i, 10) = 2 Then
                        countEven(0) = countEven(0) + 1
                    ElseIf mh.CadData(i, 10) = 1 Or mh.CadData(i, 10) = 3 Then
                        countOdd(0) = countOdd(0) + 1
                    ElseIf mh.CadData(i, 10) = 4 Or mh.CadData(i, 10) = 6 Then
                        countEven(1) = countEven(1) + 1
                    ElseIf mh.CadData(i, 10) = 5 Or mh.CadData(i, 10) = 7 Then
                        countOdd(1) = countOdd(1) + 1
                    End If
                End If
            Next i
            ' The damper table always uses a black 0.1 mm pen, which replaces the red or black
            ' symbol pen.
            linePen.Dispose()
            linePen = New System.Drawing.Pen _
              (Brushes.Black)
            linePen.Width = 0.1
            ' bqy keeps the table top for the outer verticals. ColumnLineTopY, set below, keeps the top of
            ' the part split into columns, because the title and name rows span the full 70 mm.
            bqx = rowY
            bqy = bqx
            ' Each table row is 6 mm tall: a rule line, 3 mm down to the text centre, then 3 mm
            ' down to the next line.
            g.DrawLine(linePen, colX, bqx, colX + 70, bqx)
            bqx = bqx + 3
            fontSize = 9
            fnt.Dispose()
            fnt = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)
            btv = ml.ΠЯ
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 5
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            bqx = bqx + 3
            g.DrawLine(linePen, colX, bqx, colX + 70, bqx)
            bqx = bqx + 3
            btv = mh.DanperName
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 5
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            bqx = bqx + 3
            ColumnLineTopY = bqx
            g.DrawLine(linePen, colX, bqx, colX + 70, bqx)
            bqx = bqx + 3
            btv = ml.Πа
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 5
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            ' The arrow symbols in this row use a 0.4 mm pen. The width goes back to 0.1 mm before
            ' the next rule line.
            linePen.Width = 0.4
            ' At colX + 41, a vertical bar with two strokes meeting at colX + 39 forms an open
            ' arrowhead pointing left.
            g.DrawLine(linePen, colX + 41, bqx - 2, colX + 41, bqx + 2)
            g.DrawLine(linePen, colX + 39, bqx, colX + 41, bqx - 2)
            g.DrawLine(linePen, colX + 39, bqx, colX + 41, bqx + 2)
            ' At colX + 61, a filled triangle with its tip at colX + 59 points left. Point holds
            ' integer coordinates, so these vertices become whole millimetres, unlike the line
            ' endpoints.
            arrowPts = New Point() {
                New Point(colX + 61, bqx - 2),
                New Point(colX + 61, bqx + 2),
                New Point(colX + 59, bqx)}
            g.FillPolygon(fillBrush, arrowPts, Drawing2D.FillMode.Winding)

            bqx = bqx + 3
            linePen.Width = 0.1
            g.DrawLine(linePen, colX, bqx, colX + 70, bqx)
            bqx = bqx + 3
            btv = ml.Πб
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 5
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            btv = ml.moy
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 40 - sz.Width / 2
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            btv = ml.mou
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 60 - sz.Width / 2
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            bqx = bqx + 3
            g.DrawLine(linePen, colX, bqx, colX + 70, bqx)
            bqx = bqx + 3
            btv = ml.kmz
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 5
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            ' When DanperBairitu1 is larger, the cell shows a range built from both values with
            ' the ml.lpv and ml.lpw texts; otherwise it shows only DanperBairitu. Values are
            ' divided by 100 before formatting, so 150 is formatted from 1.5.
            If mh.DanperBairitu1 - mh.DanperBairitu > 0 Then
                btv = Format(mh.DanperBairitu / 100, ml.kfa) & ml.lpv & Format(mh.DanperBairitu1 / 100, ml.kfa) & ml.lpw
                sz = g.MeasureString(btv, fnt, 1000, sf)
                tx = colX + 40 - sz.Width / 2
                ty = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            Else
                btv = Format(mh.DanperBairitu / 100, ml.kfa)
                sz = g.MeasureString(btv, fnt, 1000, sf)
                tx = colX + 40 - sz.Width / 2
                ty = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            End If

            ' The right column shows the same figures doubled. DanperBairitu 150 gives 150 * 2 /
            ' 100 = 3 before formatting with ml.kfa.
            If mh.DanperBairitu1 - mh.DanperBairitu > 0 Then
                btv = Format(mh.DanperBairitu * 2 / 100, ml.kfa) & ml.lpv & Format(mh.DanperBairitu1 * 2 / 100, ml.kfa) & ml.lpw
                sz = g.MeasureString(btv, fnt, 1000, sf)
                tx = colX + 60 - sz.Width / 2
                ty = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            Else
                btv = Format(mh.DanperBairitu * 2 / 100, ml.kfa)
                sz = g.MeasureString(btv, fnt, 1000, sf)
                tx = colX + 60 - sz.Width / 2
                ty = bqx - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            End If

            bqx = bqx + 3
            g.DrawLine(linePen, colX, bqx, colX + 70, bqx)
            bqx = bqx + 3
            btv = ml.mop
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 5
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            ' The Object tallies are printed as decimal text, so an empty tally shows 0.
            btv = countOdd(0)
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 40 - sz.Width / 2
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            btv = countOdd(1)
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 60 - sz.Width / 2
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            bqx = bqx + 3
            g.DrawLine(linePen, colX, bqx, colX + 70, bqx)
            bqx = bqx + 3
            btv = ml.mpb
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 5
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            btv = countEven(0)
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 40 - sz.Width / 2
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            btv = countEven(1)
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = colX + 60 - sz.Width / 2
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            bqx = bqx + 3
            linePen.Width = 0.1
            g.DrawLine(linePen, colX, bqx, colX + 70, bqx)
            ' The borders wait for the final bottom line at bqx. The outer sides start at bqy and
            ' the two dividers start at ColumnLineTopY. Values at colX + 40 and colX + 60 are
            ' centred between these dividers and the right border.
            g.DrawLine(linePen, colX, bqy, colX, bqx)
            g.DrawLine(linePen, colX + 70, bqy, colX + 70, bqx)
            g.DrawLine(linePen, colX + 30, ColumnLineTopY, colX + 30, bqx)
            g.DrawLine(linePen, colX + 50, ColumnLineTopY, colX + 50, bqx)
            ' The range-case footnote is right-aligned to the table's right edge, with its centre
            ' 1 mm below the bottom line (bqx + 3 - 2). It also moves bqx down 3 mm, which pushes
            ' the ratio tables down by the same amount.
            If mh.DanperBairitu1 - mh.DanperBairitu > 0 Then
                bqx = bqx + 3
                btv = ml.Πв
                sz = g.MeasureString(btv, fnt, 1000, sf)
                tx = colX + 70 - sz.Width
                ty = bqx - 2 - sz.Height / 2
                g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            End If
        End If


        ' Ratio tables start from the bqx left by the last block. After the legend grid, bqx is
        ' the centre of its last row, 3 mm above the grid's bottom line, so adding 6 leaves a 3 mm
        ' gap. After the damper table, bqx is its bottom line or the footnote centre, so 3 is
        ' added.
        If Check壁率比.Checked = True And Check14床面積.Checked = False Then
            If mh.DanperUMUchk = False Then
                bqx = bqx + 6
            Else
                bqx = bqx + 3
            End If
            bqy = bqx
            ' Only the width is reset here. When the damper table was skipped, the pen is still
            ' the one last set: the red symbol pen after symbol rows in colour printing, and
            ' otherwise black.
            linePen.Width = 0.1
            ' Two tables 50 mm wide sit side by side, at 47 to 97 and 103 to 153 plus ratioX.
            ' Their x comes from ratioX rather than colX, so when YousiBairitu is not 1 they stay
            ' at this x while the legend sits near 300, and only their vertical start follows the
            ' legend.
            g.DrawLine(linePen, ratioX + 47, bqx, ratioX + 97, bqx)
            g.DrawLine(linePen, ratioX + 103, bqx, ratioX + 153, bqx)

            ' Header row: ml.lml is centred in each label column (57 and 113, the middles of 47 to
            ' 67 and 103 to 123), and ml.Πг is centred in each value column (82 and 138).
            bqx = bqx + 3
            btv = ml.lml
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = ratioX + 57 - sz.Width / 2
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)

            tx = ratioX + 113 - sz.Width / 2
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)

            btv = ml.Πг
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = ratioX + 82 - sz.Width / 2
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)

            tx = ratioX + 138 - sz.Width / 2
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            bqx = bqx + 3
            g.DrawLine(linePen, ratioX + 47, bqx, ratioX + 97, bqx)
            g.DrawLine(linePen, ratioX + 103, bqx, ratioX + 153, bqx)

            bqx = bqx + 3
            btv = ml.kjf
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = ratioX + 57 - sz.Width / 2
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)

            ' The left table shows MaxTakakuMenseki slots 3 and 2 for this floor, and the right
            ' table shows slots 0 and 1. Values are right-aligned at 86 and 142, 11 mm inside each
            ' table's right edge.
            btv = Format(mh.MaxTakakuMenseki(bpn, 3), ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = ratioX + 86 - sz.Width
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)

            btv = ml.kjd
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = ratioX + 113 - sz.Width / 2
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)

            btv = Format(mh.MaxTakakuMenseki(bpn, 0), ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = ratioX + 142 - sz.Width
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)
            bqx = bqx + 3
            g.DrawLine(linePen, ratioX + 47, bqx, ratioX + 97, bqx)
            g.DrawLine(linePen, ratioX + 103, bqx, ratioX + 153, bqx)

            bqx = bqx + 3
            btv = ml.kjg
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = ratioX + 57 - sz.Width / 2
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)

            btv = Format(mh.MaxTakakuMenseki(bpn, 2), ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = ratioX + 86 - sz.Width
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)

            btv = ml.kje
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = ratioX + 113 - sz.Width / 2
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)

            btv = Format(mh.MaxTakakuMenseki(bpn, 1), ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sz = g.MeasureString(btv, fnt, 1000, sf)
            tx = ratioX + 142 - sz.Width
            ty = bqx - sz.Height / 2
            g.DrawString(btv, fnt, Brushes.Black, tx, ty)

            bqx = bqx + 3
            g.DrawLine(linePen, ratioX + 47, bqx, ratioX + 97, bqx)
            g.DrawLine(linePen, ratioX + 103, bqx, ratioX + 153, bqx)

            ' Vertical borders run from bqy to the final bqx. Those at 67 and 123 separate each
            ' label column from its value column.
            g.DrawLine(linePen, ratioX + 47, bqy, ratioX + 47, bqx)
            g.DrawLine(linePen, ratioX + 67, bqy, ratioX + 67, bqx)

            g.DrawLine(linePen, ratioX + 97, bqy, ratioX + 97, bqx)
            g.DrawLine(linePen, ratioX + 103, bqy, ratioX + 103, bqx)

            g.DrawLine(linePen, ratioX + 123, bqy, ratioX + 123, bqx)
            g.DrawLine(linePen, ratioX + 153, bqy, ratioX + 153, bqx)
        End If
        ' Releases the last font, pen, brush and string format. The replaced ones were disposed
        ' when they were swapped out.
        fnt.Dispose()
        linePen.Dispose()
        fillBrush.Dispose()
        sf.Dispose()


    End Sub

End Class
