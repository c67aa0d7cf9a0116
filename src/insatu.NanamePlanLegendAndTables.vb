' Draws a page heading and a set of summary tables into a supplied Graphics. The heading is a
' centred title plus up to two notes, chosen by scanning rows of mh.CadData. Below it comes a grid
' holding two coordinate pairs, with optional corner-count and ratio rows, and an optional symbol
' legend. Two more tables are optional: counts taken from CadData rows and a five-row area table.
' The private fields are set outside the method shown, and they steer which rows appear, how
' coordinates are expressed and where the grid sits. All positions are offsets from mh.PLeft and
' mh.PTop in the Graphics' current units.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Scratch text, reassigned before every MeasureString/DrawString pair; it keeps the last
    ''' string drawn once the method returns.
    ''' </summary>
    Private moji1 As String
    ''' <summary>
    ''' When 5 or less it is subtracted from the grid's base left edge (175 or 255); above 5 the
    ''' edge is fixed at 170 or 250.
    ''' </summary>
    Private dannomozi As Single
    ''' <summary>
    ''' 1 adds the corner-count rows in columns sx + 90 to sx + 142 and selects a wider grid layout;
    ''' 0 omits them.
    ''' </summary>
    Private sumiPrint As Single
    ''' <summary>
    ''' Takes the values 1 to 3 in the title choice. Matched against CadData column 8 to pick rows,
    ''' and used as the index into the per-type arrays of mh.
    ''' </summary>
    Private typeNo As Integer
    ''' <summary>
    ''' 1 adds the ratio rows, but only when typeNo is above 1.
    ''' </summary>
    Private tyokaPrint As Single
    ''' <summary>
    ''' 0 prints the stored coordinates as they are; 1 to 4 print them relative to one of the
    ''' MaxWidth extents, as traced in the coordinate rows below.
    ''' </summary>
    Private gentenNo As Single
    ''' <summary>
    ''' Only the value 1 matters: together with maincad.Radio軸組工法 it adds the two-symbol legend in
    ''' the lower left of the grid.
    ''' </summary>
    Private checksiji As Single

    ''' <summary>
    ''' Paints every part in one pass with one font, one pen and one StringFormat, all disposed at
    ''' the end; g stays owned by the caller. Every string follows one pattern. It is measured, then
    ''' plx is set to a left edge, to a centre minus half the width, or to a right edge minus the
    ''' full width. ply is rowY minus half the height, so the text sits centred on rowY.
    ''' </summary>
    Private Sub 図要素描画18(ByVal g As Graphics)
        Dim overFlag, diffFlag As Integer
        Dim rowY As Single
        Dim rowTopY As Single
        Dim line() As Single
        Dim cnt1(), cnt2() As Object
        Dim jfont As Font
        Dim cnti, n As Integer
        Dim fontsize As Single
        Dim jbrush As SolidBrush
        Dim jpen As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        jbrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        ' jbrush is not drawn with below; it is released at the end of this method.
        fontsize = 9
        ' This 9-point font is discarded at once for a 12-point title font; each size change
        ' disposes the old Font before making the new one.
        jfont = New Font(mh.InsatuFont, fontsize, FontStyle.Regular)
        Dim pt() As Point
        Dim plx, ply As Single
        Dim sfmt As New StringFormat
        Dim size3 As SizeF
        Dim sx As Object
        Dim hyoX As Single
        Dim sy As Object
        Dim syx As Single

        pt = New Point() {New Point(-3000, -3000), New Point(-1000, -3000), New Point(-2500, -500)}

        ReDim line(4)
        overFlag = 0
        diffFlag = 0
        hyoX = 0
        syx = 0
        ReDim cnt1(1)
        ReDim cnt2(1)

        fontsize = 12
        jfont.Dispose()
        jfont = New Font(mh.InsatuFont, fontsize, FontStyle.Regular)
        ' Title text depends on typeNo alone; for any value other than 1 to 3, moji1 keeps
        ' whatever it held before the call.
        If typeNo = 1 Then
            moji1 = ml.ΠТ()
        End If
        If typeNo = 2 Then
            moji1 = ml.ΠУ()
        End If
        If typeNo = 3 Then
            moji1 = ml.ΠФ()
        End If
        size3 = g.MeasureString(moji1, jfont, 5000, sfmt)
        ' Centres the title across a 170-unit band: a measured width of 50 gives plx = PLeft + 60.
        plx = mh.PLeft + (170 - size3.Width) / 2
        ply = mh.PTop + 2
        g.DrawString(moji1, jfont, Brushes.Black, plx, ply)

        ' Scans CadData rows 1 to mh.LineCount, setting two flags that decide which notes print
        ' under the title. Only rows with column 0 equal to 4 and column 8 equal to typeNo are
        ' examined. A flag is never reset once set, so a single matching row is enough.
        For cnti = 1 To mh.LineCount
            If mh.CadData(cnti, 0) = 4 And mh.CadData(cnti, 8) = typeNo Then
                ' overFlag is set as soon as any matching row's column 5 exceeds 3.2, e.g. 3.3.
                If Val(mh.CadData(cnti, 5)) > 3.2 Then
                    overFlag = 1
                End If
                ' diffFlag needs column 10 equal to 30, column 15 at least 1 and a positive column
                ' 13. Column 13 is then compared with column 6 when column 5 exceeds 3.2, or with
                ' column 9 otherwise. Any mismatch sets the flag.
                If Val(mh.CadData(cnti, 10)) = 30 And Val(mh.CadData(cnti, 15)) >= 1 Then
                    If Val(mh.CadData(cnti, 13)) > 0 Then
                        If Val(mh.CadData(cnti, 5)) > 3.2 Then
                            If Val(mh.CadData(cnti, 6)) <> Val(mh.CadData(cnti, 13)) Then
                                diffFlag = 1
                            End If
                        Else
                            If Val(mh.CadData(cnti, 9)) <> Val(mh.CadData(cnti, 13)) Then
                                diffFlag = 1
                            End If
                        End If
                    End If
                End If
            End If
        Next
        ' The notes and all table text use 9 point.
        fontsize = 9
        jfont.Dispose()
        jfont = New Font(mh.InsatuFont, fontsize, FontStyle.Regular)
        If overFlag = 1 Then
            moji1 = ml.ΠЧ()
            size3 = g.MeasureString(moji1, jfont, 4000, sfmt)
            plx = mh.PLeft + 65
            ply = mh.PTop + 10
            moji1 = ml.ΠЦ()
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
        End If
        ' When both notes print they stack 4 units apart, at PTop + 10 and PTop + 14; alone, the
        ' second takes the first one's place.
        If diffFlag = 1 Then
            moji1 = ml.ΠЧ()
            size3 = g.MeasureString(moji1, jfont, 4000, sfmt)
            plx = mh.PLeft + 65
            If overFlag = 0 Then
                ply = mh.PTop + 10
            Else
                ply = mh.PTop + 14
            End If
            If maincad.Radio軸組工法.Checked = True Then
                g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            End If
        End If

        jpen.Width = 0.2
        ' Grid left edge: with DanperUMUchk set and dannomozi = 3, sx = 172; without it, sx = 252.
        ' The second base sits 80 units further right.
        If mh.DanperUMUchk Then
            If dannomozi <= 5 Then
                sx = 175 - dannomozi
            Else
                sx = 170
            End If
        Else
            If dannomozi <= 5 Then
                sx = 255 - dannomozi
            Else
                sx = 250
            End If
        End If
        ' hyoX is fixed here from the unshifted sx, so the 10-unit shift applied later for the
        ' count table does not move the area table.
        hyoX = sx + 95
        ' sy and syx both hold the grid top; sy is reassigned later, while syx keeps the original
        ' for the area table.
        sy = mh.PTop - 2
        syx = mh.PTop - 2
        ' Each of the three grid layouts has 6-unit rows from sy to sy + 30. The grid is 90 wide
        ' for coordinates only and 142 wide, with columns at sx + 120 and sx + 142, when corner
        ' counts (sumiPrint = 1) or ratio rows are printed. The column line at sx + 60 stops at
        ' sy + 18 because only the header and the two coordinate rows split into X and Y.
        If sumiPrint = 0 And (typeNo = 1 Or tyokaPrint = 0) Then
            g.DrawLine(jpen, sx, sy, sx + 90, sy)
            g.DrawLine(jpen, sx, sy + 6, sx + 90, sy + 6)
            g.DrawLine(jpen, sx, sy + 12, sx + 90, sy + 12)
            g.DrawLine(jpen, sx, sy + 18, sx + 90, sy + 18)
            g.DrawLine(jpen, sx, sy + 24, sx + 90, sy + 24)
            g.DrawLine(jpen, sx, sy + 30, sx + 90, sy + 30)

            g.DrawLine(jpen, sx, sy, sx, sy + 30)
            g.DrawLine(jpen, sx + 30, sy, sx + 30, sy + 30)

            g.DrawLine(jpen, sx + 60, sy, sx + 60, sy + 18)
            g.DrawLine(jpen, sx + 90, sy, sx + 90, sy + 30)
        ElseIf sumiPrint = 1 And (typeNo > 1 And tyokaPrint = 1) Then
            g.DrawLine(jpen, sx, sy, sx + 142, sy)
            g.DrawLine(jpen, sx, sy + 6, sx + 142, sy + 6)
            g.DrawLine(jpen, sx, sy + 12, sx + 142, sy + 12)
            g.DrawLine(jpen, sx, sy + 18, sx + 90, sy + 18)
            g.DrawLine(jpen, sx + 120, sy + 18, sx + 142, sy + 18)
            g.DrawLine(jpen, sx, sy + 24, sx + 142, sy + 24)
            g.DrawLine(jpen, sx, sy + 30, sx + 142, sy + 30)

            g.DrawLine(jpen, sx, sy, sx, sy + 30)
            g.DrawLine(jpen, sx + 30, sy, sx + 30, sy + 30)

            g.DrawLine(jpen, sx + 60, sy, sx + 60, sy + 18)
            g.DrawLine(jpen, sx + 90, sy, sx + 90, sy + 30)
            g.DrawLine(jpen, sx + 120, sy, sx + 120, sy + 30)
            g.DrawLine(jpen, sx + 142, sy, sx + 142, sy + 30)
        Else
            g.DrawLine(jpen, sx, sy, sx + 142, sy)
            g.DrawLine(jpen, sx, sy + 6, sx + 142, sy + 6)
            g.DrawLine(jpen, sx, sy + 12, sx + 142, sy + 12)
            g.DrawLine(jpen, sx, sy + 18, sx + 142, sy + 18)
            g.DrawLine(jpen, sx, sy + 24, sx + 142, sy + 24)
            g.DrawLine(jpen, sx, sy + 30, sx + 142, sy + 30)

            g.DrawLine(jpen, sx, sy, sx, sy + 30)
            g.DrawLine(jpen, sx + 30, sy, sx + 30, sy + 30)

            g.DrawLine(jpen, sx + 60, sy, sx + 60, sy + 18)
            g.DrawLine(jpen, sx + 90, sy, sx + 90, sy + 30)
            g.DrawLine(jpen, sx + 120, sy, sx + 120, sy + 30)
            g.DrawLine(jpen, sx + 142, sy, sx + 142, sy + 30)
        End If


        ' The header row centres its two labels at sx + 45 and sx + 75, the middles of the 30-60
        ' and 60-90 columns; gentenNo 0 uses a different pair of labels from the other modes.
        rowY = sy + 3
        If gentenNo = 0 Then
            moji1 = ml.kfw()
        Else
            moji1 = ml.ttr()
        End If
        size3 = g.MeasureString(moji1, jfont, 2000, sfmt)
        plx = sx + 45 - size3.Width / 2
        ply = rowY - size3.Height / 2
        g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
        If gentenNo = 0 Then
            moji1 = ml.kfx()
        Else
            moji1 = ml.ΠШ()
        End If
        size3 = g.MeasureString(moji1, jfont, 2000, sfmt)
        plx = sx + 75 - size3.Width / 2
        ply = rowY - size3.Height / 2
        g.DrawString(moji1, jfont, Brushes.Black, plx, ply)

        ' First coordinate row, at sy + 9: the label sits at the left, then X and Y are
        ' right-aligned at sx + 50 and sx + 80.
        rowY = rowY + 6
        moji1 = ml.ΠЩ()
        size3 = g.MeasureString(moji1, jfont, 3000, sfmt)
        plx = sx + 3
        ply = rowY - size3.Height / 2
        g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
        ' With gentenNo 1 to 4, the printed value is -(extent - coordinate). For example,
        ' MaxWidthX1 = 10 and JusinX = 4 prints -6. X uses MaxWidthX1 for modes 1 and 2 and
        ' MaxWidthX2 for 3 and 4. Y uses MaxWidthY1 for 1 and 4 and MaxWidthY2 for 2 and 3. Any
        ' other gentenNo leaves moji1 holding the row label just drawn.
        If gentenNo = 0 Then
            moji1 = Format(mh.JusinX(typeNo), ml.mjk())
        End If
        If gentenNo = 1 Then
            moji1 = Format(-(mh.MaxWidthX1(typeNo) - mh.JusinX(typeNo)), ml.mjk())
        End If
        If gentenNo = 2 Then
            moji1 = Format(-(mh.MaxWidthX1(typeNo) - mh.JusinX(typeNo)), ml.mjk())
        End If
        If gentenNo = 3 Then
            moji1 = Format(-(mh.MaxWidthX2(typeNo) - mh.JusinX(typeNo)), ml.mjk())
        End If
        If gentenNo = 4 Then
            moji1 = Format(-(mh.MaxWidthX2(typeNo) - mh.JusinX(typeNo)), ml.mjk())
        End If
        ' Left-pads to ten characters. The right edge is fixed by subtracting the measured width,
        ' and Space needs the formatted text to be no longer than ten characters.
        moji1 = Space(10 - Len(moji1)) & moji1
        size3 = g.MeasureString(moji1, jfont, 2000, sfmt)
        plx = sx + 50 - size3.Width
        ply = rowY - size3.Height / 2
        g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
        If gentenNo = 0 Then
            moji1 = Format(mh.JusinY(typeNo), ml.mjk())
        End If
        If gentenNo = 1 Then
            moji1 = Format(-(mh.MaxWidthY1(typeNo) - mh.JusinY(typeNo)), ml.mjk())
        End If
        If gentenNo = 2 Then
            moji1 = Format(-(mh.MaxWidthY2(typeNo) - mh.JusinY(typeNo)), ml.mjk())
        End If
        If gentenNo = 3 Then
            moji1 = Format(-(mh.MaxWidthY2(typeNo) - mh.JusinY(typeNo)), ml.mjk())
        End If
        If gentenNo = 4 Then
            moji1 = Format(-(mh.MaxWidthY1(typeNo) - mh.JusinY(typeNo)), ml.mjk())
        End If
        moji1 = Space(10 - Len(moji1)) & moji1
        size3 = g.MeasureString(moji1, jfont, 2000, sfmt)
        plx = sx + 80 - size3.Width
        ply = rowY - size3.Height / 2
        g.DrawString(moji1, jfont, Brushes.Black, plx, ply)

        ' The second coordinate row, at sy + 15, repeats the same gentenNo mapping with the Gosin
        ' values.
        rowY = rowY + 6
        moji1 = ml.ΠЪ()
        size3 = g.MeasureString(moji1, jfont, 3000, sfmt)
        plx = sx + 3
        ply = rowY - size3.Height / 2
        g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
        If gentenNo = 0 Then
            moji1 = Format(mh.GosinX(typeNo), ml.mjk())
        End If
        If gentenNo = 1 Then
            moji1 = Format(-(mh.MaxWidthX1(typeNo) - mh.GosinX(typeNo)), ml.mjk())
        End If
        If gentenNo = 2 Then
            moji1 = Format(-(mh.MaxWidthX1(typeNo) - mh.GosinX(typeNo)), ml.mjk())
        End If
        If gentenNo = 3 Then
            moji1 = Format(-(mh.MaxWidthX2(typeNo) - mh.GosinX(typeNo)), ml.mjk())
        End If
        If gentenNo = 4 Then
            moji1 = Format(-(mh.MaxWidthX2(typeNo) - mh.GosinX(typeNo)), ml.mjk())
        End If
        moji1 = Space(10 - Len(moji1)) & moji1
        size3 = g.MeasureString(moji1, jfont, 2000, sfmt)
        plx = sx + 50 - size3.Width
        ply = rowY - size3.Height / 2
        g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
        If gentenNo = 0 Then
            moji1 = Format(mh.GosinY(typeNo), ml.mjk())
        End If
        If gentenNo = 1 Then
            moji1 = Format(-(mh.MaxWidthY1(typeNo) - mh.GosinY(typeNo)), ml.mjk())
        End If
        If gentenNo = 2 Then
            moji1 = Format(-(mh.MaxWidthY2(typeNo) - mh.GosinY(typeNo)), ml.mjk())
        End If
        If gentenNo = 3 Then
            moji1 = Format(-(mh.MaxWidthY2(typeNo) - mh.GosinY(typeNo)), ml.mjk())
        End If
        If gentenNo = 4 Then
            moji1 = Format(-(mh.MaxWidthY1(typeNo) - mh.GosinY(typeNo)), ml.mjk())
        End If
        moji1 = Space(10 - Len(moji1)) & moji1
        size3 = g.MeasureString(moji1, jfont, 2000, sfmt)
        plx = sx + 80 - size3.Width
        ply = rowY - size3.Height / 2
        g.DrawString(moji1, jfont, Brushes.Black, plx, ply)

        ' Corner counts reuse the header and first coordinate rows (sy + 3 and sy + 9), in the
        ' columns right of sx + 90. Labels start at sx + 92 and values are right-aligned at sx +
        ' 135.
        If sumiPrint = 1 Then
            rowY = sy + 3
            moji1 = ml.ΠЫ()
            size3 = g.MeasureString(moji1, jfont, 3000, sfmt)
            plx = sx + 92
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            moji1 = mh.SumiKadoKasyo0(typeNo)
            moji1 = Space(10 - Len(moji1)) & moji1
            size3 = g.MeasureString(moji1, jfont, 2000, sfmt)
            plx = sx + 135 - size3.Width
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)

            rowY = rowY + 6
            moji1 = ml.ΠЬ()
            size3 = g.MeasureString(moji1, jfont, 3000, sfmt)
            plx = sx + 92
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            moji1 = mh.SumiKadoKasyo1(typeNo)
            moji1 = Space(10 - Len(moji1)) & moji1
            size3 = g.MeasureString(moji1, jfont, 2000, sfmt)
            plx = sx + 135 - size3.Width
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
        End If

        ' Ratio rows start 6 below the last row drawn. That puts them at sy + 15 after the corner
        ' rows, or at sy + 21 without them. In the grid layout that pairs with corner counts, the
        ' gap left in the sy + 18 line merges the label cell across both ratio rows.
        If typeNo > 1 And tyokaPrint = 1 Then
            rowY = rowY + 6
            moji1 = ml.mnu()
            size3 = g.MeasureString(moji1, jfont, 3000, sfmt)
            plx = sx + 92
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            ' The ratio arrays are indexed by typeNo - 1; this block runs only for typeNo above 1,
            ' so the index is at least 1.
            moji1 = ml.ΠД() & Format(mh.TyokaKabeRituX(typeNo - 1), ml.kfa())
            size3 = g.MeasureString(moji1, jfont, 3000, sfmt)
            plx = sx + 123
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            rowY = rowY + 6
            moji1 = ml.ΠЕ() & Format(mh.TyokaKabeRituY(typeNo - 1), ml.kfa())
            size3 = g.MeasureString(moji1, jfont, 3000, sfmt)
            plx = sx + 123
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)

            ' An extra row for the third ratio appears only when maincad.Radio軸組工法 is checked. It
            ' is right-aligned at sx + 135 like the corner counts.
            If maincad.Radio軸組工法.Checked Then
                rowY = rowY + 6
                moji1 = ml.mnk()
                size3 = g.MeasureString(moji1, jfont, 3000, sfmt)
                plx = sx + 92
                ply = rowY - size3.Height / 2
                g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
                moji1 = Format(mh.TyokaHasiraRitu(typeNo - 1), ml.kfa())
                moji1 = Space(10 - Len(moji1)) & moji1
                size3 = g.MeasureString(moji1, jfont, 3000, sfmt)
                plx = sx + 135 - size3.Width
                ply = rowY - size3.Height / 2
                g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            End If
        End If

        ' The legend fills rows sy + 21 and sy + 27, below where the sx + 60 column line stops.
        ' Each symbol is drawn between sx + 13 and sx + 17, with its text from sx + 33.
        If maincad.Radio軸組工法.Checked And checksiji = 1 Then
            rowY = sy + 21
            ' The pen is replaced with a red one when Checkカラー印刷 is checked. The replacement stays
            ' in use for every table drawn after this block, including its colour.
            jpen.Dispose()
            If Checkカラー印刷.Checked Then
                jpen = New Pen(Brushes.Red)
            Else
                jpen = New Pen(Brushes.Black)
            End If
            jpen.Width = 0.2
            ' Three lines make a small triangle with its point at (sx + 15, rowY).
            g.DrawLine(jpen, sx + 13, rowY - 1, sx + 15, rowY)
            g.DrawLine(jpen, sx + 13, rowY + 1, sx + 15, rowY)
            g.DrawLine(jpen, sx + 13, rowY - 1, sx + 13, rowY + 1)

            moji1 = ml.ΠЭ()
            size3 = g.MeasureString(moji1, jfont, 4000, sfmt)
            plx = sx + 33
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)

            rowY = rowY + 6
            jpen.Dispose()
            If Checkカラー印刷.Checked Then
                jpen = New Pen(Brushes.Red)
            Else
                jpen = New Pen(Brushes.Black)
            End If
            jpen.Width = 0.2
            ' Two crossing diagonals closed by verticals at both ends form a bow-tie inside a
            ' 4-by-2 box.
            g.DrawLine(jpen, sx + 13, rowY - 1, sx + 17, rowY + 1)
            g.DrawLine(jpen, sx + 13, rowY + 1, sx + 17, rowY - 1)
            g.DrawLine(jpen, sx + 13, rowY - 1, sx + 13, rowY + 1)
            g.DrawLine(jpen, sx + 17, rowY - 1, sx + 17, rowY + 1)

            moji1 = ml.ΠЮ()
            size3 = g.MeasureString(moji1, jfont, 4000, sfmt)
            plx = sx + 33
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
        End If


        ' Counts CadData rows for this typeNo whose column 0 is 200, bucketed by column 10. Values
        ' 0 or 2 count into cnt2(0), 1 or 3 into cnt1(0), 4 or 6 into cnt2(1), and 5 or 7 into
        ' cnt1(1). Any other value is not counted.
        If mh.DanperUMUchk Then
            ' The counters must start at zero here because they are reset only when this table
            ' prints.
            For cnti = 0 To 1
                cnt1(cnti) = 0
                cnt2(cnti) = 0
            Next

            For cnti = 1 To mh.LineCount
                If mh.CadData(cnti, 8) = typeNo And mh.CadData(cnti, 0) = 200 Then
                    If mh.CadData(cnti, 10) = 0 Or mh.CadData(cnti, 10) = 2 Then
                        cnt2(0) = cnt2(0) + 1
                    ElseIf mh.CadData(cnti, 10) = 1 Or mh.CadData(cnti, 10) = 3 Then
                        cnt1(0) = cnt1(0) + 1
                    ElseIf mh.CadData(cnti, 10) = 4 Or mh.CadData(cnti, 10) = 6 Then
                        cnt2(1) = cnt2(1) + 1
                    ElseIf mh.CadData(cnti, 10) = 5 Or mh.CadData(cnti, 10) = 7 Then
                        cnt1(1) = cnt1(1) + 1
                    End If
                End If
            Next


            sy = mh.PTop - 2
            jpen.Width = 0.1
            ' After this shift, the table spans sx + 150 to sx + 220 relative to the original
            ' edge; with sx = 172 that is 322 to 392. It has five 6-unit rows and value columns
            ' centred at sx + 200 and sx + 220.
            sx = sx - 10
            g.DrawLine(jpen, sx + 160, sy, sx + 230, sy)

            g.DrawLine(jpen, sx + 160, sy + 6, sx + 230, sy + 6)

            g.DrawLine(jpen, sx + 160, sy + 12, sx + 230, sy + 12)

            g.DrawLine(jpen, sx + 160, sy + 18, sx + 230, sy + 18)

            g.DrawLine(jpen, sx + 160, sy + 24, sx + 230, sy + 24)

            g.DrawLine(jpen, sx + 160, sy + 30, sx + 230, sy + 30)

            g.DrawLine(jpen, sx + 160, sy, sx + 160, sy + 30)

            g.DrawLine(jpen, sx + 190, sy, sx + 190, sy + 30)

            g.DrawLine(jpen, sx + 210, sy, sx + 210, sy + 30)

            g.DrawLine(jpen, sx + 230, sy, sx + 230, sy + 30)
            ' The name is printed 3 units above the table's top line, outside the grid.
            rowY = sy - 3
            moji1 = mh.DanperName
            size3 = g.MeasureString(moji1, jfont, 4000, sfmt)
            plx = sx + 165
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            rowY = sy + 3
            moji1 = ml.Πа()
            size3 = g.MeasureString(moji1, jfont, 4000, sfmt)
            plx = sx + 165
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            jpen.Width = 0.2
            ' Two arrowheads pointing left sit in the header row, one per value column. Both are
            ' outlined, and the right one is filled by the loop below.
            g.DrawLine(jpen, sx + 201, rowY - 2, sx + 201, rowY + 2)
            g.DrawLine(jpen, sx + 199, rowY, sx + 201, rowY - 2)
            g.DrawLine(jpen, sx + 199, rowY, sx + 201, rowY + 2)
            g.DrawLine(jpen, sx + 221, rowY - 2, sx + 221, rowY + 2)
            g.DrawLine(jpen, sx + 219, rowY, sx + 221, rowY - 2)
            g.DrawLine(jpen, sx + 219, rowY, sx + 221, rowY + 2)


            ' Fills the right arrowhead with ten vertical strokes whose half-height grows with x.
            ' For n = 5 the stroke is at sx + 220 and spans rowY - 1 to rowY + 1; for n = 10 it
            ' matches the outline at sx + 221.
            For n = 1 To 10
                line(1) = sx + 219 + ((2 * n) / 10)
                line(2) = rowY - ((2 * n) / 10)
                line(3) = sx + 219 + ((2 * n) / 10)
                line(4) = rowY + ((2 * n) / 10)
                g.DrawLine(jpen, line(1), line(2), line(3), line(4))
            Next

            rowY = rowY + 6
            moji1 = ml.Πб()
            size3 = g.MeasureString(moji1, jfont, 4000, sfmt)
            plx = sx + 165
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            moji1 = ml.moy()
            size3 = g.MeasureString(moji1, jfont, 4000, sfmt)
            plx = sx + 200 - size3.Width / 2
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            moji1 = ml.mou()
            size3 = g.MeasureString(moji1, jfont, 4000, sfmt)
            plx = sx + 220 - size3.Width / 2
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)

            rowY = rowY + 6
            moji1 = ml.kmz()
            size3 = g.MeasureString(moji1, jfont, 4000, sfmt)
            plx = sx + 165
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)

            ' When DanperBairitu1 exceeds DanperBairitu, both values share the 6-unit row. They
            ' are drawn 1.5 above and 1.5 below centre, with the second wrapped in the lpv/lpw
            ' strings; otherwise a single value is centred.
            If mh.DanperBairitu1 - mh.DanperBairitu > 0 Then
                ' Both values are divided by 100 before formatting, so 150 prints as 1.5.
                moji1 = Format(mh.DanperBairitu / 100, ml.kfa())
                size3 = g.MeasureString(moji1, jfont, 2000, sfmt)
                plx = sx + 200 - size3.Width / 2
                ply = rowY - 1.5 - size3.Height / 2
                g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
                moji1 = ml.lpv() & Format(mh.DanperBairitu1 / 100, ml.kfa()) & ml.lpw()
                size3 = g.MeasureString(moji1, jfont, 2000, sfmt)
                plx = sx + 200 - size3.Width / 2
                ply = rowY + 1.5 - size3.Height / 2
                g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            Else
                moji1 = Format(mh.DanperBairitu / 100, ml.kfa())
                size3 = g.MeasureString(moji1, jfont, 2000, sfmt)
                plx = sx + 200 - size3.Width / 2
                ply = rowY - size3.Height / 2
                g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            End If

            If mh.DanperBairitu1 - mh.DanperBairitu > 0 Then
                ' The right column shows twice each value: 150 gives 3 before formatting.
                moji1 = Format(mh.DanperBairitu * 2 / 100, ml.kfa())
                size3 = g.MeasureString(moji1, jfont, 2000, sfmt)
                plx = sx + 220 - size3.Width / 2
                ply = rowY - 1.5 - size3.Height / 2
                g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
                moji1 = ml.lpv() & Format(mh.DanperBairitu1 * 2 / 100, ml.kfa()) & ml.lpw()
                size3 = g.MeasureString(moji1, jfont, 2000, sfmt)
                plx = sx + 220 - size3.Width / 2
                ply = rowY + 1.5 - size3.Height / 2
                g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            Else
                moji1 = Format(mh.DanperBairitu * 2 / 100, ml.kfa())
                size3 = g.MeasureString(moji1, jfont, 2000, sfmt)
                plx = sx + 220 - size3.Width / 2
                ply = rowY - size3.Height / 2
                g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            End If

            rowY = rowY + 6
            moji1 = ml.mop()
            size3 = g.MeasureString(moji1, jfont, 2000, sfmt)
            plx = sx + 165
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            ' The counters are Object-typed Integers and are turned into strings on assignment to
            ' moji1. The first row holds the cnt1 pair and the next row holds cnt2.
            moji1 = cnt1(0)
            size3 = g.MeasureString(moji1, jfont, 2000, sfmt)
            plx = sx + 200 - size3.Width / 2
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            moji1 = cnt1(1)
            size3 = g.MeasureString(moji1, jfont, 2000, sfmt)
            plx = sx + 220 - size3.Width / 2
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)

            rowY = rowY + 6
            moji1 = ml.mpb()
            size3 = g.MeasureString(moji1, jfont, 2000, sfmt)
            plx = sx + 165
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            moji1 = cnt2(0)
            size3 = g.MeasureString(moji1, jfont, 2000, sfmt)
            plx = sx + 200 - size3.Width / 2
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            moji1 = cnt2(1)
            size3 = g.MeasureString(moji1, jfont, 2000, sfmt)
            plx = sx + 220 - size3.Width / 2
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)

            If mh.DanperBairitu1 - mh.DanperBairitu > 0 Then
                ' The note goes 5.5 below the last row, at sy + 32.5, just under the table's
                ' bottom line. It is right-aligned at sx + 70.
                rowY = rowY + 5.5
                moji1 = ml.Πв()
                size3 = g.MeasureString(moji1, jfont, 4000, sfmt)
                plx = sx + 70 - size3.Width
                ply = rowY - size3.Height / 2
                g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            End If
        End If


        ' The area table needs Check壁率比 checked and Check14床面積 unchecked. It is 50 units wide,
        ' split at hyoX + 20, with a header and four value rows, each 6 units tall.
        If Check壁率比.Checked And Check14床面積.Checked = False Then
            ' Starts from syx, the original grid top, because sy may have been reassigned in the
            ' count table above.
            rowY = syx
            rowTopY = rowY
            jpen.Width = 0.1
            g.DrawLine(jpen, hyoX, rowY, hyoX + 50, rowY)
            rowY = rowY + 3

            moji1 = ml.lml()
            size3 = g.MeasureString(moji1, jfont, 1000, sfmt)
            plx = hyoX + 10 - size3.Width / 2
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            moji1 = ml.Πг()
            size3 = g.MeasureString(moji1, jfont, 1000, sfmt)
            plx = hyoX + 35 - size3.Width / 2
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            rowY = rowY + 3
            g.DrawLine(jpen, hyoX, rowY, hyoX + 50, rowY)
            rowY = rowY + 3

            moji1 = ml.kjf()
            size3 = g.MeasureString(moji1, jfont, 1000, sfmt)
            plx = hyoX + 10 - size3.Width / 2
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            ' The four rows read MaxTakakuMenseki slots 3, 0, 2 and 1 for this typeNo, in that
            ' order. Each value is right-aligned at hyoX + 39.
            moji1 = Format(mh.MaxTakakuMenseki(typeNo, 3), ml.kfa())
            moji1 = Space(10 - Len(moji1)) & moji1
            size3 = g.MeasureString(moji1, jfont, 1000, sfmt)
            plx = hyoX + 39 - size3.Width
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            rowY = rowY + 3
            g.DrawLine(jpen, hyoX, rowY, hyoX + 50, rowY)
            rowY = rowY + 3

            moji1 = ml.kjd()
            size3 = g.MeasureString(moji1, jfont, 1000, sfmt)
            plx = hyoX + 10 - size3.Width / 2
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            moji1 = Format(mh.MaxTakakuMenseki(typeNo, 0), ml.kfa())
            moji1 = Space(10 - Len(moji1)) & moji1
            size3 = g.MeasureString(moji1, jfont, 1000, sfmt)
            plx = hyoX + 39 - size3.Width
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            rowY = rowY + 3
            g.DrawLine(jpen, hyoX, rowY, hyoX + 50, rowY)
            rowY = rowY + 3

            moji1 = ml.kjg()
            size3 = g.MeasureString(moji1, jfont, 1000, sfmt)
            plx = hyoX + 10 - size3.Width / 2
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            moji1 = Format(mh.MaxTakakuMenseki(typeNo, 2), ml.kfa())
            moji1 = Space(10 - Len(moji1)) & moji1
            size3 = g.MeasureString(moji1, jfont, 1000, sfmt)
            plx = hyoX + 39 - size3.Width
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            rowY = rowY + 3
            g.DrawLine(jpen, hyoX, rowY, hyoX + 50, rowY)
            rowY = rowY + 3

            moji1 = ml.kje()
            size3 = g.MeasureString(moji1, jfont, 1000, sfmt)
            plx = hyoX + 10 - size3.Width / 2
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            moji1 = Format(mh.MaxTakakuMenseki(typeNo, 1), ml.kfa())
            moji1 = Space(10 - Len(moji1)) & moji1
            size3 = g.MeasureString(moji1, jfont, 1000, sfmt)
            plx = hyoX + 39 - size3.Width
            ply = rowY - size3.Height / 2
            g.DrawString(moji1, jfont, Brushes.Black, plx, ply)
            rowY = rowY + 3
            g.DrawLine(jpen, hyoX, rowY, hyoX + 50, rowY)
            ' Vertical borders are drawn last, from rowTopY to the final rowY, so they span
            ' exactly the rows drawn: syx to syx + 30.
            g.DrawLine(jpen, hyoX, rowTopY, hyoX, rowY)
            g.DrawLine(jpen, hyoX + 20, rowTopY, hyoX + 20, rowY)
            g.DrawLine(jpen, hyoX + 50, rowTopY, hyoX + 50, rowY)


        End If

        ' Releases the pen, including any red or black replacement made for the legend, along with
        ' the brush, font and StringFormat. g itself is left open.
        jpen.Dispose()
        jbrush.Dispose()
        jfont.Dispose()
        sfmt.Dispose()
    End Sub


End Class
