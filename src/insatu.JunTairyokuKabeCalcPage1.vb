Imports Microsoft.VisualBasic.CompilerServices

Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the whole summary page onto aa in one pass, top to bottom. The vertical position is
    ''' carried in bqx, box tops in bqy and ColumnLineTopY, and each cell's text in btv.
    ''' </summary>
    Private Sub 準耐力壁等計算描画1(ByVal aa As Graphics)
        ' DVal holds the eccentricity value of the row being drawn. The same number is formatted
        ' for its cell and then compared with ma.mh.KyoyoHensinRitu. wariaiHyoji holds the ratio
        ' truncated to two decimals for the first of the last two tables, and only that truncated
        ' figure is displayed.
        Dim DVal, wariaiHyoji As Single
        ' One pen is reused throughout. Its width switches between 0.3 mm for frames and section
        ' rules and 0.1 mm for row and column dividers, so every line uses whatever width was set
        ' last.
        Dim pen As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        ' V is the font size in points. A Font cannot be resized, so each size change below builds
        ' a new Font from V instead of altering fnt. The font created here is replaced before any
        ' text is drawn.
        Dim V As Single = 9
        Dim fnt As Font = New Font(ma.mh.InsatuFont, V, FontStyle.Regular)
        ' x and y are the top-left corner passed to DrawString. Each cell derives them from its
        ' measured size: x is a centre minus half the width or a right edge minus the full width,
        ' and y is bqx minus half the height.
        Dim x, y As Single
        ' A default StringFormat is passed to every MeasureString call. DrawString is called
        ' without a format, so only the measurements use this object.
        Dim StrFormat As StringFormat = New StringFormat
        ' sa is measured again for every cell, so each position comes from the text actually drawn
        ' in that cell. Once PageUnit is Millimeter, width and height are in millimetres.
        Dim sa As SizeF
        ' hantei holds a trimmed JusokuKabeHantei entry in the ratio table. Its last two
        ' characters choose red or black for both the verdict and the Hantei text of the same row.
        Dim hantei As String = ""
        ' wariai is the untruncated quotient in the first of the last two tables. It alone picks
        ' the suffix and the colour, while wariaiHyoji is only printed.
        Dim wariai As Single = 0
        ' upperWallCount keeps the index-2 wall count after bsq is reset for index 1, so the
        ' footnote test at the end can still see both counts. It stays 0 unless Kaidate is 1,
        ' because the index-2 scan runs only then.
        Dim upperWallCount As Integer = 0
        ' i drives the index-2 scan of ma.mh.CadData and j the index-1 scan. Both run from 1 to
        ' ma.mh.LineCount.
        Dim i, j As Integer

        ' Any run-time error from here on jumps to ErrHandler, including one from a late-bound
        ' call or from Space with a negative count. Whatever was already drawn stays on the page,
        ' and the notice is drawn over it.
        On Error GoTo ErrHandler

        ' All coordinates below are in millimetres. The tables are 180 mm wide from ma.mh.PLeft,
        ' and each row's height adds to bqx, so every row's position depends on all rows above it.
        aa.PageUnit = GraphicsUnit.Millimeter

        ' The title draws no line, so this thin width has no visible effect before the pen is set
        ' to 0.3 for the first box rule.
        pen.Width = 0.1
        ' The page title is printed at 12 points, larger than the 9-point text used in the tables.
        V = 12
        fnt = New Font(ma.mh.InsatuFont, V, FontStyle.Regular)

        ' btv is not declared in this method. Every cell assigns it before measuring and drawing,
        ' so an old value matters only where a cell reuses it on purpose.
        btv = ma.ml.Μο()
        ' The 1000 passed as width is a layout limit in page units, here millimetres, far wider
        ' than the 180 mm table. Single-line text is therefore measured at its natural width.
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        ' Centres the title across the 180 mm table; for example, a 60 mm wide string starts 60 mm
        ' in.
        x = ma.mh.PLeft + (180 - sa.Width) / 2
        ' The title's top edge, not its centre, sits 2 mm below ma.mh.PTop. That keeps it above
        ' the first box rule at PTop + 8.
        y = ma.mh.PTop + 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' From here the body size is 9 points. The KeisanHoho 11 notes and the footnote switch to
        ' 7 points and then restore this size.
        V = 9
        fnt = New Font(ma.mh.InsatuFont, V, FontStyle.Regular)

        ' The outer frame, section rules and header rules use the 0.3 mm pen.
        pen.Width = 0.3

        ' bqy marks the top of the current box. It is used only when the box is closed, to draw
        ' the outer side borders.
        bqx = ma.mh.PTop + 8
        ' Worked example with PTop = 10: the box top is at 18, the section title centres at 21 and
        ' the column area starts at 24. The two header lines centre at 27 and 31, and the header
        ' closes at 34.
        bqy = bqx

        'ラインの描画
        aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

        bqx = bqx + 3

        ' The section title is centred across the full 180 mm in the same way as the page title,
        ' using the measured width.
        btv = ma.ml.Μπ()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + (180 - sa.Width) / 2
        ' Text is vertically centred on bqx, with rules 3 mm above and below, giving 6 mm rows.
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' The width is set to 0.3 again although nothing has changed it. The rule under the
        ' section title relies on it.
        pen.Width = 0.3

        bqx = bqx + 3

        ' ColumnLineTopY marks the top of the column area under the section title, so the inner dividers
        ' start below the title instead of crossing it.
        ColumnLineTopY = bqx

        'ラインの描画
        aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        ' The first header line centres 3 mm below the column-area rule, and the second line
        ' centres 4 mm below the first.
        bqx = bqx + 3

        ' Headings on this line name the nine columns of the first table. Each centre is tied to
        ' the dividers drawn after the last row, so both must change together.
        btv = ma.ml.lmh()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        ' Each heading is centred on its column. 6.25 is the middle of 0–12.5, 18.75 of 12.5–25,
        ' 35 of 25–45, and so on up to 167.5 for 155–180. Moving a divider at the bottom of the
        ' table means moving these centres too.
        x = ma.mh.PLeft + 6.25 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' lmi heads the 12.5–25 mm direction column. In each row that column holds luw for the X
        ' row and lvb for the Y row.
        btv = ma.ml.lmi()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 18.75 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' nvh heads the 25–45 mm floor-area column. The second header line puts Μρ or nuy under
        ' it, depending on KeisanHoho.
        btv = ma.ml.nvh()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 35 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.njc()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 55 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' ΜΪ heads the 65–90 mm column here. In the second table the same text heads the
        ' 117.5–147.5 mm column, which holds the seismic amount.
        btv = ma.ml.ΜΪ()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 77.5 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.ΜΫ()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 100 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.lsm()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 120 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.Μά()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 142.5 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' The last heading centres at 167.5 mm in the 155–180 mm column, which holds the required
        ' amount HituyoKabeRyo for each direction.
        btv = ma.ml.Μέ()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 167.5 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)


        ' The second header line sits 4 mm lower, inside the same ruled band as the first.
        bqx = bqx + 4

        ' KeisanHoho 11 changes this heading, and further down it changes the floor-area source
        ' and adds a second line under the seismic amount.
        If ma.mh.KeisanHoho = 11 Then
            btv = ma.ml.Μρ()
        Else
            btv = ma.ml.nuy()
        End If

        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 35 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' On this second line Μή appears twice, at 55 and 120 mm. Μί appears three times, at 77.5,
        ' 142.5 and 167.5 mm, so changing either text changes several headings at once.
        btv = ma.ml.Μή()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 55 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.Μί()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 77.5 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.Μΰ()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 100 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.Μή()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 120 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.Μί()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 142.5 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.Μί()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 167.5 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' 3 mm after the second header line the header band closes. The band is 10 mm deep in all:
        ' 3 + 4 + 3.
        bqx = bqx + 3

        ' This rule still uses the 0.3 mm pen, since nothing has thinned it since the section
        ' title.
        aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

        ' The index-2 rows print only when Kaidate is nonzero, and they always appear above the
        ' index-1 rows, which print unconditionally.
        If ma.mh.Kaidate <> 0 Then
            ' The index-2 X row is centred half a row below the header rule. The index-2 block
            ' takes 12 mm: 3 to the X row, 3 to the thin divider, 3 to the Y row and 3 to the
            ' heavy rule.
            bqx = bqx + 3

            ' mzp is the index-2 floor label, centred in the 0–12.5 mm column. mzp and the index-1
            ' label moy are the only row labels in that column in every table.
            btv = ma.ml.mzp()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 6.25 - sa.Width / 2
            ' The floor label, area, coefficient and seismic amount are drawn once at bqx + 4,
            ' between the X row and the Y row, which are 6 mm apart. Only the columns from 90 mm
            ' on are split per direction.
            y = bqx + 4 - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            ' In the first four tables, luw labels the X row and lvb the Y row, both centred at
            ' 18.75 mm.
            btv = ma.ml.luw()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 18.75 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            ' Under KeisanHoho 11 the area comes from Af用床面積, and otherwise from TyokuYukaMenseki.
            ' Every Format call in this method uses ma.ml.kfa, so all printed numbers share one
            ' format.
            If ma.mh.KeisanHoho = 11 Then
                btv = Format(ma.mh.Af用床面積(2), ma.ml.kfa)
            Else
                btv = Format(ma.mh.TyokuYukaMenseki(2), ma.ml.kfa)
            End If
            ' The text is padded to ten characters before right-aligning. If the formatted text is
            ' longer than ten characters, Space gets a negative count and raises an error, and the
            ' page ends in the error notice.
            btv = Space(10 - Len(btv)) & btv
            ' Because x subtracts the measured width, the right edge stays at the same point
            ' whatever the padding. The padding only adds leading spaces that widen the string to
            ' the left.
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            ' The value is right-aligned so it ends at 40 mm, 5 mm short of the divider at 45 mm.
            x = ma.mh.PLeft + 40 - sa.Width
            y = bqx + 4 - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            ' JisinRyoku(2) is assigned to btv without Format, so it prints in its default string
            ' form. It is centred in the 45–65 mm column at the shared +4 mm height.
            btv = ma.mh.JisinRyoku(2)
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 55 - sa.Width / 2
            y = bqx + 4 - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            ' Both branches right-align the computed seismic amount at 85 mm, 5 mm inside the 90
            ' mm divider. They differ only in height and in the extra line below.
            If ma.mh.KeisanHoho = 11 Then
                btv = Format(ma.mh.JisinjiKabeRyo(2), ma.ml.kfa)
                btv = Space(10 - Len(btv)) & btv
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 85 - sa.Width
                ' Under KeisanHoho 11 this cell holds two lines instead of one at +4 mm: the
                ' computed amount at +2 mm and the label-derived amount at +6 mm.
                y = bqx + 2 - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Black, x, y)


                ' Val reads the label's text as a number and gives 0 for text that does not start
                ' with one, so an empty label prints as a zero amount.
                btv = ma.ml.lpv & Format(Val(My.Forms.maincad.Label必要壁量R層.Text), ma.ml.kfa)

                ' The padding counts the ma.ml.lpv prefix as well as the number. When prefix and
                ' number together pass ten characters, Space gets a negative count and the error
                ' notice is drawn.
                btv = Space(10 - Len(btv)) & btv
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 85 - sa.Width
                y = bqx + 6 - sa.Height / 2
                ' ma.ml.lpw is appended after the width was measured. The padded number therefore
                ' stays right-aligned at 85 mm, and the suffix runs past that point.
                btv = btv + ma.ml.lpw
                ' The suffix belongs to the same drawn string, so it starts at 85 mm and runs
                ' toward the 90 mm divider, past it if long enough.
                aa.DrawString(btv, fnt, Brushes.Black, x, y)

            Else
                btv = Format(ma.mh.JisinjiKabeRyo(2), ma.ml.kfa)
                btv = Space(10 - Len(btv)) & btv
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 85 - sa.Width
                y = bqx + 4 - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            ' The form's Radio簡易計算 decides whether the Kani figures or the full figures print.
            ' Both directions and both floors follow the same choice.
            If My.Forms.maincad.Radio簡易計算.Checked Then
                ' The Kani figure and the full figure feed the same cell, right-aligned at 105 mm,
                ' 5 mm inside the 110 mm divider.
                btv = Format(ma.mh.KaniMitukeMensekiX(2), ma.ml.kfa)
            Else
                btv = Format(ma.mh.MitukeMensekiX(2), ma.ml.kfa)
            End If
            btv = Space(10 - Len(btv)) & btv
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 105 - sa.Width
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            ' HuatuRyoku has no floor or direction index, so the same value appears in all four
            ' rows of the 110–130 mm column.
            btv = ma.mh.HuatuRyoku
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 120 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            ' The Huatuji amount ends at 150 mm in the 130–155 mm column. The required amount that
            ' follows ends at 175 mm in the 155–180 mm column.
            btv = Format(ma.mh.HuatujiKabeRyoX(2), ma.ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 150 - sa.Width
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = Format(ma.mh.HituyoKabeRyoX(2), ma.ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 175 - sa.Width
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            ' The thin pen is set here for the divider between the X and Y rows of the index-2
            ' block.
            pen.Width = 0.1

            ' 3 mm below the X row puts the thin divider half a row down, midway between the X and
            ' Y rows.
            bqx = bqx + 3

            ' The thin divider runs only across 12.5–25 and 90–180, leaving the shared cells from
            ' 25 to 90 mm undivided.
            aa.DrawLine(pen, ma.mh.PLeft + 12.5, bqx, ma.mh.PLeft + 25, bqx)
            aa.DrawLine(pen, ma.mh.PLeft + 90, bqx, ma.mh.PLeft + 180, bqx)

            ' The Y row is centred 6 mm below the X row, one full row pitch.
            bqx = bqx + 3

            btv = ma.ml.lvb()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 18.75 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)


            ' Radio簡易計算 is read again instead of being stored. Each row therefore uses the state
            ' the form has when that row is drawn.
            If My.Forms.maincad.Radio簡易計算.Checked Then
                btv = Format(ma.mh.KaniMitukeMensekiY(2), ma.ml.kfa)
            Else
                btv = Format(ma.mh.MitukeMensekiY(2), ma.ml.kfa)
            End If
            btv = Space(10 - Len(btv)) & btv
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 105 - sa.Width
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = ma.mh.HuatuRyoku
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 120 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = Format(ma.mh.HuatujiKabeRyoY(2), ma.ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 150 - sa.Width
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = Format(ma.mh.HituyoKabeRyoY(2), ma.ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 175 - sa.Width
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            ' A heavy rule closes the index-2 block; the pen then goes back to thin for the rows
            ' that follow.
            pen.Width = 0.3

            bqx = bqx + 3
            ' This heavy rule separates the index-2 block from the index-1 block. With Kaidate = 0
            ' it is never drawn, and the index-1 rows follow the header rule directly.
            aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

            pen.Width = 0.1
        End If

        ' The index-1 block follows at the same 12 mm pitch. With PTop = 10 its X row centres at
        ' 34 + 3 = 37 when Kaidate is 0, or at 46 + 3 = 49 after an index-2 block.
        bqx = bqx + 3

        ' moy labels the index-1 block and is drawn at bqx + 4, the same offset as the index-2
        ' label. It sits in the same place relative to the two rows.
        btv = ma.ml.moy()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 6.25 - sa.Width / 2
        y = bqx + 4 - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.luw()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 18.75 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' The index-1 rows take the same sources as the index-2 rows, switched by KeisanHoho 11 in
        ' the same way but read at index 1.
        If ma.mh.KeisanHoho = 11 Then
            btv = Format(ma.mh.Af用床面積(1), ma.ml.kfa)
        Else
            btv = Format(ma.mh.TyokuYukaMenseki(1), ma.ml.kfa)
        End If
        btv = Space(10 - Len(btv)) & btv
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 40 - sa.Width
        y = bqx + 4 - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' JisinRyoku(1) is printed as its own string, centred at 55 mm like the index-2 value.
        btv = ma.mh.JisinRyoku(1)
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 55 - sa.Width / 2
        y = bqx + 4 - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' Same two-line layout as the index-2 row, taking its second line from Label必要壁量2層.
        If ma.mh.KeisanHoho = 11 Then
            btv = Format(ma.mh.JisinjiKabeRyo(1), ma.ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 85 - sa.Width
            y = bqx + 2 - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            ' The prefix and the label value are padded together, exactly as in the index-2 row.
            ' Label必要壁量2層 supplies the index-1 figure, while Label必要壁量R層 supplied the index-2 one.
            btv = ma.ml.lpv & Format(Val(My.Forms.maincad.Label必要壁量2層.Text), ma.ml.kfa)

            btv = Space(10 - Len(btv)) & btv
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 85 - sa.Width
            y = bqx + 6 - sa.Height / 2
            btv = btv + ma.ml.lpw
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

        Else
            btv = Format(ma.mh.JisinjiKabeRyo(1), ma.ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 85 - sa.Width
            y = bqx + 4 - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)
        End If

        ' The same Kani or full choice as the index-2 rows, now read at index 1.
        If My.Forms.maincad.Radio簡易計算.Checked Then
            btv = Format(ma.mh.KaniMitukeMensekiX(1), ma.ml.kfa)
        Else
            btv = Format(ma.mh.MitukeMensekiX(1), ma.ml.kfa)
        End If
        btv = Space(10 - Len(btv)) & btv
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 105 - sa.Width
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.mh.HuatuRyoku
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 120 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = Format(ma.mh.HuatujiKabeRyoX(1), ma.ml.kfa)
        btv = Space(10 - Len(btv)) & btv
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 150 - sa.Width
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = Format(ma.mh.HituyoKabeRyoX(1), ma.ml.kfa)
        btv = Space(10 - Len(btv)) & btv
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 175 - sa.Width
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' With Kaidate nonzero the pen is already thin here. With Kaidate = 0 it is still 0.3 from
        ' the header, so this line gives the index-1 divider its thin width in both cases.
        pen.Width = 0.1

        bqx = bqx + 3

        aa.DrawLine(pen, ma.mh.PLeft + 12.5, bqx, ma.mh.PLeft + 25, bqx)
        aa.DrawLine(pen, ma.mh.PLeft + 90, bqx, ma.mh.PLeft + 180, bqx)

        bqx = bqx + 3

        btv = ma.ml.lvb()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 18.75 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        If My.Forms.maincad.Radio簡易計算.Checked Then
            btv = Format(ma.mh.KaniMitukeMensekiY(1), ma.ml.kfa)
        Else
            btv = Format(ma.mh.MitukeMensekiY(1), ma.ml.kfa)
        End If
        btv = Space(10 - Len(btv)) & btv
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 105 - sa.Width
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.mh.HuatuRyoku
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 120 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = Format(ma.mh.HuatujiKabeRyoY(1), ma.ml.kfa)
        btv = Space(10 - Len(btv)) & btv
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 150 - sa.Width
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = Format(ma.mh.HituyoKabeRyoY(1), ma.ml.kfa)
        btv = Space(10 - Len(btv)) & btv
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 175 - sa.Width
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        pen.Width = 0.3

        ' With PTop = 10 the bottom rule lands 3 mm below the Y row at 46, or at 58 when the
        ' index-2 block is present.
        bqx = bqx + 3
        aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        ' The outer side borders are drawn only now, from bqy to the final bqx. The box height is
        ' known only after all rows, including the optional index-2 block, are placed.
        aa.DrawLine(pen, ma.mh.PLeft, bqy, ma.mh.PLeft, bqx)
        aa.DrawLine(pen, ma.mh.PLeft + 180, bqy, ma.mh.PLeft + 180, bqx)

        pen.Width = 0.1

        ' Inner dividers run from ColumnLineTopY down to the bottom rule. Their positions are the column
        ' boundaries the heading centres were derived from.
        aa.DrawLine(pen, ma.mh.PLeft + 12.5, ColumnLineTopY, ma.mh.PLeft + 12.5, bqx)
        aa.DrawLine(pen, ma.mh.PLeft + 25, ColumnLineTopY, ma.mh.PLeft + 25, bqx)
        aa.DrawLine(pen, ma.mh.PLeft + 45, ColumnLineTopY, ma.mh.PLeft + 45, bqx)
        aa.DrawLine(pen, ma.mh.PLeft + 65, ColumnLineTopY, ma.mh.PLeft + 65, bqx)

        aa.DrawLine(pen, ma.mh.PLeft + 90, ColumnLineTopY, ma.mh.PLeft + 90, bqx)
        aa.DrawLine(pen, ma.mh.PLeft + 110, ColumnLineTopY, ma.mh.PLeft + 110, bqx)

        aa.DrawLine(pen, ma.mh.PLeft + 130, ColumnLineTopY, ma.mh.PLeft + 130, bqx)
        aa.DrawLine(pen, ma.mh.PLeft + 155, ColumnLineTopY, ma.mh.PLeft + 155, bqx)

        ' Under KeisanHoho 11, three note lines print below the first table, and two more may
        ' follow, before the next box starts.
        If ma.mh.KeisanHoho = 11 Then
            ' The notes use the family from ma.ml.ntc at 7 points instead of ma.mh.InsatuFont.
            ' They are measured with a 5000 mm width limit.
            fnt = New Font(ma.ml.ntc, 7, FontStyle.Regular)
            ' Notes are 3 mm apart, left-aligned 3 mm inside the table edge, and each is centred
            ' vertically on bqx.
            bqx = bqx + 3
            btv = ma.ml.Μς()
            sa = aa.MeasureString(btv, fnt, 5000, StrFormat)
            x = ma.mh.PLeft + 3
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)
            bqx = bqx + 3
            btv = ma.ml.Μσ
            sa = aa.MeasureString(btv, fnt, 5000, StrFormat)
            x = ma.mh.PLeft + 3
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)
            bqx = bqx + 3
            btv = ma.ml.Μτ()
            sa = aa.MeasureString(btv, fnt, 5000, StrFormat)
            x = ma.mh.PLeft + 3
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            ' The two extra note lines appear when either label's text reads as a number above
            ' zero. Non-numeric text reads as 0 and does not trigger them.
            If (Val(My.Forms.maincad.Label小屋裏重量R層.Text) > 0) Or _
            (Val(My.Forms.maincad.Label小屋裏重量2層.Text) > 0) Then
                ' Each extra note moves bqx down another 3 mm, so the next box starts 6 mm lower
                ' when both extra lines print.
                bqx = bqx + 3
                btv = ma.ml.Μυ()
                sa = aa.MeasureString(btv, fnt, 5000, StrFormat)
                x = ma.mh.PLeft + 3
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Black, x, y)
                bqx = bqx + 3
                btv = ma.ml.Μφ()
                sa = aa.MeasureString(btv, fnt, 5000, StrFormat)
                x = ma.mh.PLeft + 3
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            ' The body font is restored so the next table is measured and drawn at 9 points in
            ' ma.mh.InsatuFont.
            fnt = New Font(ma.mh.InsatuFont, 9, FontStyle.Regular)

        End If

        ' The existing-amount box starts here, framed with the heavy pen like the first.
        pen.Width = 0.3

        ' A 4 mm gap separates this box from the first table or its notes. bqy records this box's
        ' top for its side borders.
        bqx = bqx + 4
        bqy = bqx
        aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

        bqx = bqx + 3

        ' Μχ is this box's title, centred at 90 mm, the middle of the 180 mm table.
        btv = ma.ml.Μχ()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 90 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        pen.Width = 0.3

        bqx = bqx + 3
        ' ColumnLineTopY moves to the new box, so this table's dividers do not reach back into the
        ' first table.
        ColumnLineTopY = bqx
        'ラインの描画
        aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        bqx = bqx + 3

        ' The two label columns keep their 0–12.5 and 12.5–25 mm positions, so their headings use
        ' the same centres as in the first table.
        btv = ma.ml.lmh()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 6.25 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.lmi()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 18.75 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' Μβ and Μγ head the 25–55 and 55–85 mm columns, which hold the existing sum and the
        ' required amount. The second header line puts Μδ under both.
        btv = ma.ml.Μβ()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 40 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.Μγ()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 70 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' ltq heads both ratio columns, at 101.25 and 163.75 mm. Each ratio column sits right of
        ' the amount it divides by: the required amount ends at 78 mm and the seismic amount at
        ' 140.5 mm.
        btv = ma.ml.ltq()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 101.25 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.ΜΪ()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 132.5 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.ltq()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 163.75 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' The second header line is 4 mm lower, as in the first table.
        bqx = bqx + 4

        btv = ma.ml.Μδ()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 40 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' btv still holds the text from ma.ml.Μδ, so the sub-heading drawn at 70 mm is the same as
        ' the one at 40 mm.
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 70 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' Μί is the only second-line heading to the right of 85 mm. The two ratio columns have no
        ' second line.
        btv = ma.ml.Μί()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 132.5 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' The header band closes 3 mm below its second line, so it is 10 mm deep as before.
        bqx = bqx + 3
        aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

        ' Index-2 rows come first, as in the first table. Each row prints the existing sum, the
        ' required amount and their ratio, then the seismic amount and the sum's ratio to it.
        If ma.mh.Kaidate <> 0 Then
            bqx = bqx + 3

            ' In this table too, the floor label sits at bqx + 4, between the X and Y rows.
            btv = ma.ml.mzp()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 6.25 - sa.Width / 2
            y = bqx + 4 - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = ma.ml.luw()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 18.75 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            ' KeisanHoho 12 also selects the Seino_ sums here, while the first table branches only
            ' on 11.
            If ma.mh.KeisanHoho = 11 Or ma.mh.KeisanHoho = 12 Then
                btv = Format(ma.mh.Seino_SumKabeRyoX(2), ma.ml.kfa)
            Else
                btv = Format(ma.mh.SumKabeRyoX1(2), ma.ml.kfa)
            End If
            btv = Space(10 - Len(btv)) & btv
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 48 - sa.Width
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = Format(ma.mh.HituyoKabeRyoX(2), ma.ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            ' The existing amount ends at 48 mm and the requirement at 78 mm, each 7 mm short of
            ' its divider at 55 or 85 mm.
            x = ma.mh.PLeft + 78 - sa.Width
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            If ma.mh.KeisanHoho = 11 Or ma.mh.KeisanHoho = 12 Then
                ' The ratio is truncated to two decimals, not rounded: 1.239 × 100 = 123.9, Fix
                ' gives 123, and 1.23 is shown. The suffix comes from comparing the untruncated
                ' amounts. A ratio shown as 1.00 can still get the first suffix when the sum is
                ' only slightly above the requirement.
                btv = Format(Fix(ma.mh.Seino_SumKabeRyoX(2) * 100 / ma.mh.HituyoKabeRyoX(2)) / 100, ma.ml.kfa)
                ' The comparison uses the raw amounts. A sum above the requirement appends Με, an
                ' exact match appends Μζ, and anything less appends Μη and is drawn in red.
                If ma.mh.HituyoKabeRyoX(2) < ma.mh.Seino_SumKabeRyoX(2) Then
                    btv = btv & ma.ml.Με
                ElseIf ma.mh.HituyoKabeRyoX(2) = ma.mh.Seino_SumKabeRyoX(2) Then
                    btv = btv & ma.ml.Μζ
                Else
                    ' A shortfall is drawn here in red, and the jump skips the black draw below.
                    ' Both paths centre the text at 101.25 mm, so they must be moved together if
                    ' the column moves.
                    btv = btv & ma.ml.Μη
                    sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                    x = ma.mh.PLeft + 101.25 - sa.Width / 2
                    y = bqx - sa.Height / 2
                    aa.DrawString(btv, fnt, Brushes.Red, x, y)
                    GoTo 11
                End If
            Else
                ' Same test with SumKabeRyoX1 when KeisanHoho is neither 11 nor 12. Example: a sum
                ' of 9.87 against 10 gives Fix(98.7) = 98, shown as 0.98 with Μη in red.
                btv = Format(Fix(ma.mh.SumKabeRyoX1(2) * 100 / ma.mh.HituyoKabeRyoX(2)) / 100, ma.ml.kfa)
                If ma.mh.HituyoKabeRyoX(2) < ma.mh.SumKabeRyoX1(2) Then
                    btv = btv & ma.ml.Με
                ElseIf ma.mh.HituyoKabeRyoX(2) = ma.mh.SumKabeRyoX1(2) Then
                    btv = btv & ma.ml.Μζ
                Else
                    btv = btv & ma.ml.Μη
                    sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                    x = ma.mh.PLeft + 101.25 - sa.Width / 2
                    y = bqx - sa.Height / 2
                    aa.DrawString(btv, fnt, Brushes.Red, x, y)
                    GoTo 11
                End If
            End If
10:
            ' This black draw is reached only when the amount meets or exceeds the requirement;
            ' the red case has already drawn and jumped past it.
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 101.25 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)
11:
            ' The seismic amount prints whatever the previous ratio's outcome, because the red
            ' path and the black path both continue here.
            btv = Format(ma.mh.JisinjiKabeRyo(2), ma.ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            ' The seismic amount ends at 140.5 mm, and its ratio is centred at 163.75 mm, the
            ' middle of 147.5–180.
            x = ma.mh.PLeft + 140.5 - sa.Width
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)
            ' This time the sum is divided by the seismic amount JisinjiKabeRyo(2). The suffix
            ' rules and the red jump, here to 31, match those of the requirement ratio.
            If ma.mh.KeisanHoho = 11 Or ma.mh.KeisanHoho = 12 Then
                btv = Format(Fix(ma.mh.Seino_SumKabeRyoX(2) * 100 / ma.mh.JisinjiKabeRyo(2)) / 100, ma.ml.kfa)
                If ma.mh.JisinjiKabeRyo(2) < ma.mh.Seino_SumKabeRyoX(2) Then
                    btv = btv & ma.ml.Με
                ElseIf ma.mh.JisinjiKabeRyo(2) = ma.mh.Seino_SumKabeRyoX(2) Then
                    btv = btv & ma.ml.Μζ
                Else
                    btv = btv & ma.ml.Μη
                    sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                    x = ma.mh.PLeft + 163.75 - sa.Width / 2
                    y = bqx - sa.Height / 2
                    aa.DrawString(btv, fnt, Brushes.Red, x, y)
                    GoTo 31
                End If
            Else
                btv = Format(Fix(ma.mh.SumKabeRyoX1(2) * 100 / ma.mh.JisinjiKabeRyo(2)) / 100, ma.ml.kfa)
                If ma.mh.JisinjiKabeRyo(2) < ma.mh.SumKabeRyoX1(2) Then
                    btv = btv & ma.ml.Με
                ElseIf ma.mh.JisinjiKabeRyo(2) = ma.mh.SumKabeRyoX1(2) Then
                    btv = btv & ma.ml.Μζ
                Else
                    btv = btv & ma.ml.Μη
                    sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                    x = ma.mh.PLeft + 163.75 - sa.Width / 2
                    y = bqx - sa.Height / 2
                    aa.DrawString(btv, fnt, Brushes.Red, x, y)
                    GoTo 31
                End If
            End If
30:
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 163.75 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)
31:
            ' Both paths of the seismic ratio meet before the thin divider, so the pen is made
            ' thin here whichever colour was drawn.
            pen.Width = 0.1

            bqx = bqx + 3

            ' In this table every column after the label is split per direction, so the thin
            ' divider runs from 12.5 mm to the right edge.
            aa.DrawLine(pen, ma.mh.PLeft + 12.5, bqx, ma.mh.PLeft + 180, bqx)

            bqx = bqx + 3


            ' The Y row repeats the X row with the Y sums and HituyoKabeRyoY. JisinjiKabeRyo(2)
            ' has no direction index, so both rows divide by the same seismic figure.
            btv = ma.ml.lvb()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 18.75 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            If ma.mh.KeisanHoho = 11 Or ma.mh.KeisanHoho = 12 Then
                btv = Format(ma.mh.Seino_SumKabeRyoY(2), ma.ml.kfa)
            Else
                btv = Format(ma.mh.SumKabeRyoY1(2), ma.ml.kfa)
            End If
            btv = Space(10 - Len(btv)) & btv
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 48 - sa.Width
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = Format(ma.mh.HituyoKabeRyoY(2), ma.ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 78 - sa.Width
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)


            If ma.mh.KeisanHoho = 11 Or ma.mh.KeisanHoho = 12 Then
                btv = Format(Fix(ma.mh.Seino_SumKabeRyoY(2) * 100 / ma.mh.HituyoKabeRyoY(2)) / 100, ma.ml.kfa)
                If ma.mh.HituyoKabeRyoY(2) < ma.mh.Seino_SumKabeRyoY(2) Then
                    btv = btv & ma.ml.Με
                ElseIf ma.mh.HituyoKabeRyoY(2) = ma.mh.Seino_SumKabeRyoY(2) Then
                    btv = btv & ma.ml.Μζ
                Else
                    btv = btv & ma.ml.Μη
                    sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                    x = ma.mh.PLeft + 101.25 - sa.Width / 2
                    y = bqx - sa.Height / 2
                    aa.DrawString(btv, fnt, Brushes.Red, x, y)
                    GoTo 51
                End If
            Else
                btv = Format(Fix(ma.mh.SumKabeRyoY1(2) * 100 / ma.mh.HituyoKabeRyoY(2)) / 100, ma.ml.kfa)
                If ma.mh.HituyoKabeRyoY(2) < ma.mh.SumKabeRyoY1(2) Then
                    btv = btv & ma.ml.Με
                ElseIf ma.mh.HituyoKabeRyoY(2) = ma.mh.SumKabeRyoY1(2) Then
                    btv = btv & ma.ml.Μζ
                Else
                    btv = btv & ma.ml.Μη
                    sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                    x = ma.mh.PLeft + 101.25 - sa.Width / 2
                    y = bqx - sa.Height / 2
                    aa.DrawString(btv, fnt, Brushes.Red, x, y)
                    GoTo 51
                End If
            End If
50:
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 101.25 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)
51:
            ' The same seismic amount printed in the X row is printed again here, right-aligned at
            ' 140.5 mm.
            btv = Format(ma.mh.JisinjiKabeRyo(2), ma.ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 140.5 - sa.Width
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)
            If ma.mh.KeisanHoho = 11 Or ma.mh.KeisanHoho = 12 Then
                btv = Format(Fix(ma.mh.Seino_SumKabeRyoY(2) * 100 / ma.mh.JisinjiKabeRyo(2)) / 100, ma.ml.kfa)
                If ma.mh.JisinjiKabeRyo(2) < ma.mh.Seino_SumKabeRyoY(2) Then
                    btv = btv & ma.ml.Με
                ElseIf ma.mh.JisinjiKabeRyo(2) = ma.mh.Seino_SumKabeRyoY(2) Then
                    btv = btv & ma.ml.Μζ
                Else
                    btv = btv & ma.ml.Μη
                    sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                    x = ma.mh.PLeft + 163.75 - sa.Width / 2
                    y = bqx - sa.Height / 2
                    aa.DrawString(btv, fnt, Brushes.Red, x, y)
                    GoTo 71
                End If
            Else
                btv = Format(Fix(ma.mh.SumKabeRyoY1(2) * 100 / ma.mh.JisinjiKabeRyo(2)) / 100, ma.ml.kfa)
                If ma.mh.JisinjiKabeRyo(2) < ma.mh.SumKabeRyoY1(2) Then
                    btv = btv & ma.ml.Με
                ElseIf ma.mh.JisinjiKabeRyo(2) = ma.mh.SumKabeRyoY1(2) Then
                    btv = btv & ma.ml.Μζ
                Else
                    btv = btv & ma.ml.Μη
                    sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                    x = ma.mh.PLeft + 163.75 - sa.Width / 2
                    y = bqx - sa.Height / 2
                    aa.DrawString(btv, fnt, Brushes.Red, x, y)
                    GoTo 71
                End If
            End If
70:
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 163.75 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)
71:
            ' The heavy rule between the index-2 and index-1 blocks is followed by a switch back
            ' to the thin pen for the index-1 divider.
            pen.Width = 0.3

            bqx = bqx + 3

            aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
            pen.Width = 0.1
        End If

        ' The index-1 rows of the existing-amount table always print, whatever the value of
        ' Kaidate.
        bqx = bqx + 3

        btv = ma.ml.moy()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 6.25 - sa.Width / 2
        y = bqx + 4 - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.luw()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 18.75 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' Index 1 uses the same KeisanHoho 11-or-12 switch between Seino_SumKabeRyoX and
        ' SumKabeRyoX1 as index 2.
        If ma.mh.KeisanHoho = 11 Or ma.mh.KeisanHoho = 12 Then
            btv = Format(ma.mh.Seino_SumKabeRyoX(1), ma.ml.kfa)
        Else
            btv = Format(ma.mh.SumKabeRyoX1(1), ma.ml.kfa)
        End If
        btv = Space(10 - Len(btv)) & btv
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 48 - sa.Width
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = Format(ma.mh.HituyoKabeRyoX(1), ma.ml.kfa)
        btv = Space(10 - Len(btv)) & btv
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 78 - sa.Width
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        If ma.mh.KeisanHoho = 11 Or ma.mh.KeisanHoho = 12 Then
            btv = Format(Fix(ma.mh.Seino_SumKabeRyoX(1) * 100 / ma.mh.HituyoKabeRyoX(1)) / 100, ma.ml.kfa)
            If ma.mh.HituyoKabeRyoX(1) < ma.mh.Seino_SumKabeRyoX(1) Then
                btv = btv & ma.ml.Με
            ElseIf ma.mh.HituyoKabeRyoX(1) = ma.mh.Seino_SumKabeRyoX(1) Then
                btv = btv & ma.ml.Μζ
            Else
                btv = btv & ma.ml.Μη
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 101.25 - sa.Width / 2
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Red, x, y)
                GoTo 111
            End If
        Else
            btv = Format(Fix(ma.mh.SumKabeRyoX1(1) * 100 / ma.mh.HituyoKabeRyoX(1)) / 100, ma.ml.kfa)
            If ma.mh.HituyoKabeRyoX(1) < ma.mh.SumKabeRyoX1(1) Then
                btv = btv & ma.ml.Με
            ElseIf ma.mh.HituyoKabeRyoX(1) = ma.mh.SumKabeRyoX1(1) Then
                btv = btv & ma.ml.Μζ
            Else
                btv = btv & ma.ml.Μη
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 101.25 - sa.Width / 2
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Red, x, y)
                GoTo 111
            End If
        End If
        ' Execution falls through to this black draw when the sum meets or exceeds
        ' HituyoKabeRyoX(1). The red path jumps past it to 111.
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 101.25 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)
111:
        ' The index-1 seismic amount is right-aligned at 140.5 mm and is shared by the X and Y
        ' rows below.
        btv = Format(ma.mh.JisinjiKabeRyo(1), ma.ml.kfa)
        btv = Space(10 - Len(btv)) & btv
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 140.5 - sa.Width
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)
        If ma.mh.KeisanHoho = 11 Or ma.mh.KeisanHoho = 12 Then
            btv = Format(Fix(ma.mh.Seino_SumKabeRyoX(1) * 100 / ma.mh.JisinjiKabeRyo(1)) / 100, ma.ml.kfa)
            If ma.mh.JisinjiKabeRyo(1) < ma.mh.Seino_SumKabeRyoX(1) Then
                btv = btv & ma.ml.Με
            ElseIf ma.mh.JisinjiKabeRyo(1) = ma.mh.Seino_SumKabeRyoX(1) Then
                btv = btv & ma.ml.Μζ
            Else
                btv = btv & ma.ml.Μη
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 163.75 - sa.Width / 2
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Red, x, y)
                GoTo 131
            End If
        Else
            btv = Format(Fix(ma.mh.SumKabeRyoX1(1) * 100 / ma.mh.JisinjiKabeRyo(1)) / 100, ma.ml.kfa)
            If ma.mh.JisinjiKabeRyo(1) < ma.mh.SumKabeRyoX1(1) Then
                btv = btv & ma.ml.Με
            ElseIf ma.mh.JisinjiKabeRyo(1) = ma.mh.SumKabeRyoX1(1) Then
                btv = btv & ma.ml.Μζ
            Else
                btv = btv & ma.ml.Μη
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 163.75 - sa.Width / 2
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Red, x, y)
                GoTo 131
            End If
        End If
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 163.75 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)
131:
        ' Both seismic-ratio paths meet here, and the pen turns thin for the row divider.
        pen.Width = 0.1

        bqx = bqx + 3

        ' The thin divider runs the full width from 12.5 mm, so only the floor-label cell spans
        ' both rows in this table.
        aa.DrawLine(pen, ma.mh.PLeft + 12.5, bqx, ma.mh.PLeft + 180, bqx)

        bqx = bqx + 3

        btv = ma.ml.lvb()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 18.75 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        If ma.mh.KeisanHoho = 11 Or ma.mh.KeisanHoho = 12 Then
            btv = Format(ma.mh.Seino_SumKabeRyoY(1), ma.ml.kfa)
        Else
            btv = Format(ma.mh.SumKabeRyoY1(1), ma.ml.kfa)
        End If
        btv = Space(10 - Len(btv)) & btv
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 48 - sa.Width
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = Format(ma.mh.HituyoKabeRyoY(1), ma.ml.kfa)
        btv = Space(10 - Len(btv)) & btv
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 78 - sa.Width
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        If ma.mh.KeisanHoho = 11 Or ma.mh.KeisanHoho = 12 Then
            btv = Format(Fix(ma.mh.Seino_SumKabeRyoY(1) * 100 / ma.mh.HituyoKabeRyoY(1)) / 100, ma.ml.kfa)
            If ma.mh.HituyoKabeRyoY(1) < ma.mh.Seino_SumKabeRyoY(1) Then
                btv = btv & ma.ml.Με
            ElseIf ma.mh.HituyoKabeRyoY(1) = ma.mh.Seino_SumKabeRyoY(1) Then
                btv = btv & ma.ml.Μζ
            Else
                btv = btv & ma.ml.Μη
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 101.25 - sa.Width / 2
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Red, x, y)
                GoTo 151
            End If
        Else
            btv = Format(Fix(ma.mh.SumKabeRyoY1(1) * 100 / ma.mh.HituyoKabeRyoY(1)) / 100, ma.ml.kfa)
            If ma.mh.HituyoKabeRyoY(1) < ma.mh.SumKabeRyoY1(1) Then
                btv = btv & ma.ml.Με
            ElseIf ma.mh.HituyoKabeRyoY(1) = ma.mh.SumKabeRyoY1(1) Then
                btv = btv & ma.ml.Μζ
            Else
                btv = btv & ma.ml.Μη
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 101.25 - sa.Width / 2
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Red, x, y)
                GoTo 151
            End If
        End If
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 101.25 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)
151:
        ' JisinjiKabeRyo(1) is printed again for the Y row, as in the index-2 block.
        btv = Format(ma.mh.JisinjiKabeRyo(1), ma.ml.kfa)
        btv = Space(10 - Len(btv)) & btv
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 140.5 - sa.Width
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)
        If ma.mh.KeisanHoho = 11 Or ma.mh.KeisanHoho = 12 Then
            btv = Format(Fix(ma.mh.Seino_SumKabeRyoY(1) * 100 / ma.mh.JisinjiKabeRyo(1)) / 100, ma.ml.kfa)
            If ma.mh.JisinjiKabeRyo(1) < ma.mh.Seino_SumKabeRyoY(1) Then
                btv = btv & ma.ml.Με
            ElseIf ma.mh.JisinjiKabeRyo(1) = ma.mh.Seino_SumKabeRyoY(1) Then
                btv = btv & ma.ml.Μζ
            Else
                btv = btv & ma.ml.Μη
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 163.75 - sa.Width / 2
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Red, x, y)
                GoTo 171
            End If
        Else
            btv = Format(Fix(ma.mh.SumKabeRyoY1(1) * 100 / ma.mh.JisinjiKabeRyo(1)) / 100, ma.ml.kfa)
            If ma.mh.JisinjiKabeRyo(1) < ma.mh.SumKabeRyoY1(1) Then
                btv = btv & ma.ml.Με
            ElseIf ma.mh.JisinjiKabeRyo(1) = ma.mh.SumKabeRyoY1(1) Then
                btv = btv & ma.ml.Μζ
            Else
                btv = btv & ma.ml.Μη
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 163.75 - sa.Width / 2
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Red, x, y)
                GoTo 171
            End If
        End If
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 163.75 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)
171:
        ' The heavy pen closes this box: the bottom rule and both side borders run from bqy.
        pen.Width = 0.3

        bqx = bqx + 3

        aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        ' Closes the existing-amount table. The dividers at 55, 85, 117.5 and 147.5 mm bound
        ' columns centred at 40, 70, 101.25, 132.5 and 163.75 mm.
        aa.DrawLine(pen, ma.mh.PLeft, bqy, ma.mh.PLeft, bqx)
        aa.DrawLine(pen, ma.mh.PLeft + 180, bqy, ma.mh.PLeft + 180, bqx)
        pen.Width = 0.1

        ' The inner dividers are thin and start at ColumnLineTopY, below this box's title.
        aa.DrawLine(pen, ma.mh.PLeft + 12.5, ColumnLineTopY, ma.mh.PLeft + 12.5, bqx)
        aa.DrawLine(pen, ma.mh.PLeft + 25, ColumnLineTopY, ma.mh.PLeft + 25, bqx)
        aa.DrawLine(pen, ma.mh.PLeft + 55, ColumnLineTopY, ma.mh.PLeft + 55, bqx)
        aa.DrawLine(pen, ma.mh.PLeft + 85, ColumnLineTopY, ma.mh.PLeft + 85, bqx)
        aa.DrawLine(pen, ma.mh.PLeft + 117.5, ColumnLineTopY, ma.mh.PLeft + 117.5, bqx)
        aa.DrawLine(pen, ma.mh.PLeft + 147.5, ColumnLineTopY, ma.mh.PLeft + 147.5, bqx)

        ' With neither box checked, both the eccentricity table and the ratio table are skipped,
        ' and printing continues at 28.
        If Check偏心率.Checked = False And Check壁率比.Checked = False Then GoTo 28
        ' The eccentricity table prints whenever Check偏心率 is checked, with or without Check壁率比.
        If Check偏心率.Checked = True Then
            pen.Width = 0.3

            ' A new box starts 4 mm below the previous one.
            bqx = bqx + 4
            bqy = bqx
            aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

            bqx = bqx + 3

            ' oky is this box's title, centred at 90 mm.
            btv = ma.ml.oky()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 90 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            pen.Width = 0.3

            bqx = bqx + 3
            ColumnLineTopY = bqx
            'ラインの描画
            aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
            bqx = bqx + 3

            btv = ma.ml.lmh()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 6.25 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = ma.ml.lmi()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 18.75 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            ' This table has a single header line, so its header band is 6 mm deep instead of 10:
            ' a rule, 3 mm to the line, and 3 mm to the next rule.
            btv = ma.ml.Μψ()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 50 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = ma.ml.rom()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 100 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = ma.ml.Μω()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 152.5 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            bqx = bqx + 3
            aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

            ' Same floor order as above: the index-2 rows are optional, and the index-1 rows
            ' always print.
            If ma.mh.Kaidate <> 0 Then
                ' Rows keep the 6 mm pitch of the first two tables, with the floor label at bqx +
                ' 4.
                bqx = bqx + 3

                btv = ma.ml.mzp()
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 6.25 - sa.Width / 2
                y = bqx + 4 - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = ma.ml.luw()
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 18.75 - sa.Width / 2
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Black, x, y)

                ' The X row reads BalanceJusokuRituX and the Y row reads BalanceJusokuRituY, each at the same index as the row
                ' label.
                DVal = BalanceJusokuRituX(2)
                ' The value is centred at 50 mm and has no Space padding, unlike the amounts in
                ' the earlier tables.
                btv = Format(DVal, ma.ml.kfa)
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 50 - sa.Width / 2
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Black, x, y)

                ' The limit has no floor or direction index, so the same value prints, centred at
                ' 100 mm, in every row.
                btv = Format(ma.mh.KyoyoHensinRitu, ma.ml.kfa)
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 100 - sa.Width / 2
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Black, x, y)

                ' Only a value strictly above ma.mh.KyoyoHensinRitu is drawn in red with
                ' ma.ml.mac. A value equal to the limit gets ma.ml.lva in black.
                If DVal > ma.mh.KyoyoHensinRitu Then
                    ' Example: with a limit of 0.3, a value of 0.31 gets mac in red and a value of
                    ' 0.29 gets lva in black.
                    btv = ma.ml.mac()
                    sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                    x = ma.mh.PLeft + 152.5 - sa.Width / 2
                    y = bqx - sa.Height / 2
                    aa.DrawString(btv, fnt, Brushes.Red, x, y)
                Else
                    btv = ma.ml.lva()
                    sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                    x = ma.mh.PLeft + 152.5 - sa.Width / 2
                    y = bqx - sa.Height / 2
                    aa.DrawString(btv, fnt, Brushes.Black, x, y)
                End If

                pen.Width = 0.1

                bqx = bqx + 3

                ' The thin divider between the X and Y rows runs from 12.5 mm to the right edge.
                aa.DrawLine(pen, ma.mh.PLeft + 12.5, bqx, ma.mh.PLeft + 180, bqx)

                bqx = bqx + 3

                btv = ma.ml.lvb()
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 18.75 - sa.Width / 2
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Black, x, y)

                DVal = BalanceJusokuRituY(2)
                btv = Format(DVal, ma.ml.kfa)
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 50 - sa.Width / 2
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Black, x, y)

                btv = Format(ma.mh.KyoyoHensinRitu, ma.ml.kfa)
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 100 - sa.Width / 2
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Black, x, y)

                If DVal > ma.mh.KyoyoHensinRitu Then
                    btv = ma.ml.mac()
                    sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                    x = ma.mh.PLeft + 152.5 - sa.Width / 2
                    y = bqx - sa.Height / 2
                    aa.DrawString(btv, fnt, Brushes.Red, x, y)
                Else
                    btv = ma.ml.lva()
                    sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                    x = ma.mh.PLeft + 152.5 - sa.Width / 2
                    y = bqx - sa.Height / 2
                    aa.DrawString(btv, fnt, Brushes.Black, x, y)
                End If

                pen.Width = 0.3

                bqx = bqx + 3

                aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
                pen.Width = 0.1
            End If

            ' The index-1 eccentricity rows always print once this table is drawn.
            bqx = bqx + 3

            btv = ma.ml.moy()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 6.25 - sa.Width / 2
            y = bqx + 4 - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = ma.ml.luw()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 18.75 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            DVal = BalanceJusokuRituX(1)
            btv = Format(DVal, ma.ml.kfa)
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 50 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = Format(ma.mh.KyoyoHensinRitu, ma.ml.kfa)
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 100 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            If DVal > ma.mh.KyoyoHensinRitu Then
                btv = ma.ml.mac()
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 152.5 - sa.Width / 2
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Red, x, y)
            Else
                btv = ma.ml.lva()
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 152.5 - sa.Width / 2
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            pen.Width = 0.1

            bqx = bqx + 3

            aa.DrawLine(pen, ma.mh.PLeft + 12.5, bqx, ma.mh.PLeft + 180, bqx)

            bqx = bqx + 3

            btv = ma.ml.lvb()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 18.75 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            DVal = BalanceJusokuRituY(1)
            btv = Format(DVal, ma.ml.kfa)
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 50 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = Format(ma.mh.KyoyoHensinRitu, ma.ml.kfa)
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 100 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            If DVal > ma.mh.KyoyoHensinRitu Then
                btv = ma.ml.mac()
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 152.5 - sa.Width / 2
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Red, x, y)
            Else
                btv = ma.ml.lva()
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 152.5 - sa.Width / 2
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Black, x, y)
            End If

            ' Unlike the other tables, bqx moves before the pen width is set. This makes no
            ' difference, because only the rule below uses the pen.
            bqx = bqx + 3

            pen.Width = 0.3

            aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
            ' Closes the eccentricity table. The dividers at 12.5, 25, 75 and 125 mm bound the
            ' value, limit and verdict columns, centred at 50, 100 and 152.5 mm.
            aa.DrawLine(pen, ma.mh.PLeft, bqy, ma.mh.PLeft, bqx)
            aa.DrawLine(pen, ma.mh.PLeft + 180, bqy, ma.mh.PLeft + 180, bqx)

            pen.Width = 0.1
            aa.DrawLine(pen, ma.mh.PLeft + 12.5, ColumnLineTopY, ma.mh.PLeft + 12.5, bqx)
            aa.DrawLine(pen, ma.mh.PLeft + 25, ColumnLineTopY, ma.mh.PLeft + 25, bqx)

            aa.DrawLine(pen, ma.mh.PLeft + 75, ColumnLineTopY, ma.mh.PLeft + 75, bqx)
            aa.DrawLine(pen, ma.mh.PLeft + 125, ColumnLineTopY, ma.mh.PLeft + 125, bqx)

            ' The eccentricity table was printed and the second box is unchecked, so the ratio
            ' table is skipped.
            If Check壁率比.Checked = False Then GoTo 28
        End If

        ' With Kaidate = 2 and the eccentricity box checked, the ratio table is skipped even when
        ' Check壁率比 is checked. This line is also reached when only Check壁率比 is checked, and then
        ' the table prints.
        If (ma.mh.Kaidate = 2 And Check偏心率.Checked = True) Then GoTo 28

        ' The ratio table starts a new box 4 mm below the previous one, whichever table that was.
        pen.Width = 0.3
        bqx = bqx + 4
        bqy = bqx
        aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

        bqx = bqx + 3

        ' Μϊ is the ratio table's title.
        btv = ma.ml.Μϊ()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 90 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        pen.Width = 0.3

        bqx = bqx + 3
        ColumnLineTopY = bqx
        'ラインの描画
        aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        bqx = bqx + 3

        btv = ma.ml.lmh()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 6.25 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.lmi()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 18.75 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' okl and okm are the two data headings, centred at 40 and 90 mm.
        btv = ma.ml.okl()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 40 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.okm()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 90 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)


        ' There is one header line again, so this header band is 6 mm deep.
        bqx = bqx + 3
        aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

        If ma.mh.Kaidate <> 0 Then
            ' Rows here are 10 mm tall, 5 mm above and below bqx, because each holds two stacked
            ' sub-lines at −2 and +2 mm.
            bqx = bqx + 5

            ' The index-2 block here takes 20 mm: 5 to the X row, 5 to the thin divider, 5 to the
            ' Y row and 5 to the heavy rule.
            btv = ma.ml.mzp()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 6.25 - sa.Width / 2
            ' The floor label at +5 mm sits between the X and Y rows, which are 10 mm apart here.
            y = bqx + 5 - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = ma.ml.luw()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 18.75 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            ' kjf and kjg caption the upper and lower sub-lines of the X row. kjd and kje do the
            ' same in the Y row.
            btv = ma.ml.kjf()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            ' Sub-line captions start at 30 mm, left-aligned, and their values end at 50 mm.
            x = ma.mh.PLeft + 30
            y = bqx - 2 - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            ' In the X row the upper sub-line shows second index 1 and the lower one index 0. The
            ' Y row shows index 0 first. The X verdict reads JusokuKabeRitu(…, 1) and the Y
            ' verdict reads (…, 0), so swapping the indices moves verdicts between rows.
            btv = Format(ma.mh.JusokuRituX(2, 1), ma.ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 50 - sa.Width
            y = bqx - 2 - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = ma.ml.kjg()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 30
            y = bqx + 2 - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = Format(ma.mh.JusokuRituX(2, 0), ma.ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 50 - sa.Width
            y = bqx + 2 - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            ' Values above 0.5 and exactly 0.5 get their own suffixes and print black. Values
            ' below 0.5 get ma.ml.oko and print red, unless the trimmed ma.mh.JusokuKabeHantei
            ' entry ends with ma.ml.lva.
            If ma.mh.JusokuKabeRitu(2, 1) > 0.5 Then
                ' Example: a ratio of 0.62 prints with Μϋ in black and 0.5 with Μό in black. A
                ' ratio of 0.41 prints with oko, in red or black depending on the Hantei text.
                btv = Format(ma.mh.JusokuKabeRitu(2, 1), ma.ml.kfa) & ma.ml.Μϋ
            ElseIf ma.mh.JusokuKabeRitu(2, 1) = 0.5 Then
                btv = Format(ma.mh.JusokuKabeRitu(2, 1), ma.ml.kfa) & ma.ml.Μό
            Else
                btv = Format(ma.mh.JusokuKabeRitu(2, 1), ma.ml.kfa) & ma.ml.oko
                hantei = Trim(ma.mh.JusokuKabeHantei(2, 1))
                ' Only the last two characters of the trimmed text are compared with ma.ml.lva.
                If Strings.Right(hantei, 2) <> ma.ml.lva Then
                    sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                    ' The verdict text is left-aligned at 65 mm and the Hantei text at 110 mm; the
                    ' red and black draws must use the same positions.
                    x = ma.mh.PLeft + 65
                    y = bqx - sa.Height / 2
                    aa.DrawString(btv, fnt, Brushes.Red, x, y)
                    GoTo 12
                End If
            End If

            ' This black draw covers ratios of 0.5 and above, and ratios below 0.5 whose trimmed
            ' Hantei text ends with ma.ml.lva.
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 65
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)
12:
            ' The Then branch is empty, so the Hantei text at 110 mm prints only when the ratio is
            ' below 0.5. At 0.5 or above, that cell stays blank.
            If ma.mh.JusokuKabeRitu(2, 1) >= 0.5 Then
            Else
                ' btv takes the untrimmed Hantei text for drawing, while the trimmed copy in
                ' hantei decides the colour.
                btv = ma.mh.JusokuKabeHantei(2, 1)
                hantei = Trim(ma.mh.JusokuKabeHantei(2, 1))
                If Strings.Right(hantei, 2) <> ma.ml.lva Then
                    sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                    x = ma.mh.PLeft + 110
                    y = bqx - sa.Height / 2
                    aa.DrawString(btv, fnt, Brushes.Red, x, y)
                    GoTo 13
                End If
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 110
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Black, x, y)
            End If
13:
            ' The thin pen is set for the divider between the X and Y rows.
            pen.Width = 0.1

            ' The thin divider lies 5 mm below the X row, and the Y row 5 mm below that.
            bqx = bqx + 5

            aa.DrawLine(pen, ma.mh.PLeft + 12.5, bqx, ma.mh.PLeft + 180, bqx)

            bqx = bqx + 5

            btv = ma.ml.lvb()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 18.75 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = ma.ml.kjd()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 30
            y = bqx - 2 - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = Format(ma.mh.JusokuRituY(2, 0), ma.ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 50 - sa.Width
            y = bqx - 2 - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = ma.ml.kje()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 30
            y = bqx + 2 - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            btv = Format(ma.mh.JusokuRituY(2, 1), ma.ml.kfa)
            btv = Space(10 - Len(btv)) & btv
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 50 - sa.Width
            y = bqx + 2 - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            ' The Y verdict reads JusokuKabeRitu(2, 0) and JusokuKabeHantei(2, 0), the same second
            ' index as the Y row's first sub-line.
            If ma.mh.JusokuKabeRitu(2, 0) > 0.5 Then
                btv = Format(ma.mh.JusokuKabeRitu(2, 0), ma.ml.kfa) & ma.ml.Μϋ
            ElseIf ma.mh.JusokuKabeRitu(2, 0) = 0.5 Then
                btv = Format(ma.mh.JusokuKabeRitu(2, 0), ma.ml.kfa) & ma.ml.Μό
            Else
                btv = Format(ma.mh.JusokuKabeRitu(2, 0), ma.ml.kfa) & ma.ml.oko
                hantei = Trim(ma.mh.JusokuKabeHantei(2, 0))
                If Strings.Right(hantei, 2) <> ma.ml.lva Then
                    sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                    x = ma.mh.PLeft + 65
                    y = bqx - sa.Height / 2
                    aa.DrawString(btv, fnt, Brushes.Red, x, y)
                    GoTo 14
                End If
            End If

            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 65
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)
14:
            If ma.mh.JusokuKabeRitu(2, 0) >= 0.5 Then
            Else
                btv = ma.mh.JusokuKabeHantei(2, 0)
                hantei = Trim(ma.mh.JusokuKabeHantei(2, 0))
                If Strings.Right(hantei, 2) <> ma.ml.lva Then
                    sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                    x = ma.mh.PLeft + 110
                    y = bqx - sa.Height / 2
                    aa.DrawString(btv, fnt, Brushes.Red, x, y)
                    GoTo 15
                End If
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 110
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Black, x, y)
            End If
15:
            pen.Width = 0.3
            ' The heavy rule 5 mm below the Y row closes the index-2 block.
            bqx = bqx + 5
            aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
            pen.Width = 0.1
        End If

        ' The index-1 rows of the ratio table always print when the table does.
        bqx = bqx + 5

        btv = ma.ml.moy()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 6.25 - sa.Width / 2
        y = bqx + 5 - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.luw()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 18.75 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.kjf()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 30
        y = bqx - 2 - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = Format(ma.mh.JusokuRituX(1, 1), ma.ml.kfa)
        btv = Space(10 - Len(btv)) & btv
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 50 - sa.Width
        y = bqx - 2 - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.kjg()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 30
        y = bqx + 2 - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = Format(ma.mh.JusokuRituX(1, 0), ma.ml.kfa)
        btv = Space(10 - Len(btv)) & btv
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 50 - sa.Width
        y = bqx + 2 - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        If ma.mh.JusokuKabeRitu(1, 1) > 0.5 Then
            btv = Format(ma.mh.JusokuKabeRitu(1, 1), ma.ml.kfa) & ma.ml.Μϋ
        ElseIf ma.mh.JusokuKabeRitu(1, 1) = 0.5 Then
            btv = Format(ma.mh.JusokuKabeRitu(1, 1), ma.ml.kfa) & ma.ml.Μό
        Else
            btv = Format(ma.mh.JusokuKabeRitu(1, 1), ma.ml.kfa) & ma.ml.oko
            hantei = Trim(ma.mh.JusokuKabeHantei(1, 1))
            If Strings.Right(hantei, 2) <> ma.ml.lva Then
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 65
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Red, x, y)
                GoTo 16
            End If
        End If

        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 65
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)
16:
        ' As after label 12, nothing is drawn in the Hantei column when the ratio is 0.5 or above.
        If ma.mh.JusokuKabeRitu(1, 1) >= 0.5 Then
        Else
            btv = ma.mh.JusokuKabeHantei(1, 1)
            hantei = Trim(ma.mh.JusokuKabeHantei(1, 1))
            If Strings.Right(hantei, 2) <> ma.ml.lva Then
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 110
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Red, x, y)
                GoTo 17
            End If
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 110
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)
        End If
17:
        ' The thin divider comes 5 mm below the index-1 X row.
        pen.Width = 0.1

        bqx = bqx + 5

        aa.DrawLine(pen, ma.mh.PLeft + 12.5, bqx, ma.mh.PLeft + 180, bqx)

        bqx = bqx + 5

        btv = ma.ml.lvb()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 18.75 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.kjd()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 30
        y = bqx - 2 - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = Format(ma.mh.JusokuRituY(1, 0), ma.ml.kfa)
        btv = Space(10 - Len(btv)) & btv
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 50 - sa.Width
        y = bqx - 2 - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.kje()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 30
        y = bqx + 2 - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = Format(ma.mh.JusokuRituY(1, 1), ma.ml.kfa)
        btv = Space(10 - Len(btv)) & btv
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 50 - sa.Width
        y = bqx + 2 - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' The index-1 Y verdict reads second index 0, as the index-2 Y verdict does.
        If ma.mh.JusokuKabeRitu(1, 0) > 0.5 Then
            btv = Format(ma.mh.JusokuKabeRitu(1, 0), ma.ml.kfa) & ma.ml.Μϋ
        ElseIf ma.mh.JusokuKabeRitu(1, 0) = 0.5 Then
            btv = Format(ma.mh.JusokuKabeRitu(1, 0), ma.ml.kfa) & ma.ml.Μό
        Else
            btv = Format(ma.mh.JusokuKabeRitu(1, 0), ma.ml.kfa) & ma.ml.oko
            hantei = Trim(ma.mh.JusokuKabeHantei(1, 0))
            If Strings.Right(hantei, 2) <> ma.ml.lva Then
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 65
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Red, x, y)
                GoTo 18
            End If
        End If

        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 65
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)
18:
        If ma.mh.JusokuKabeRitu(1, 0) >= 0.5 Then
        Else
            btv = ma.mh.JusokuKabeHantei(1, 0)
            hantei = Trim(ma.mh.JusokuKabeHantei(1, 0))
            If Strings.Right(hantei, 2) <> ma.ml.lva Then
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 110
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Red, x, y)
                GoTo 19
            End If
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 110
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)
        End If
19:
        ' The box closes 5 mm below the last row, and the side borders run up to bqy.
        pen.Width = 0.3
        bqx = bqx + 5
        aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        aa.DrawLine(pen, ma.mh.PLeft, bqy, ma.mh.PLeft, bqx)
        aa.DrawLine(pen, ma.mh.PLeft + 180, bqy, ma.mh.PLeft + 180, bqx)


        pen.Width = 0.1
        ' Dividers at 12.5, 25 and 55 mm start at this box's ColumnLineTopY.
        aa.DrawLine(pen, ma.mh.PLeft + 12.5, ColumnLineTopY, ma.mh.PLeft + 12.5, bqx)
        aa.DrawLine(pen, ma.mh.PLeft + 25, ColumnLineTopY, ma.mh.PLeft + 25, bqx)

        ' Only three inner dividers are drawn here, so the text at 65 and 110 mm has no divider
        ' between them.
        aa.DrawLine(pen, ma.mh.PLeft + 55, ColumnLineTopY, ma.mh.PLeft + 55, bqx)
28:
        ' Point 28 is reached from every path above. If Check性能準耐力壁割合 on the main form is checked,
        ' or 準耐力壁有Flg is False, the page ends here without the last two tables or the footnote.
        If My.Forms.maincad.Check性能準耐力壁割合.Checked Then Return
        ' 準耐力壁有Flg is not declared in this method, so its value is set outside this code.
        If Not 準耐力壁有Flg Then Return

        ' The font is set to 9 points again before the last two tables. Every path that reaches
        ' here already uses a 9-point ma.mh.InsatuFont font.
        V = 9
        fnt = New Font(ma.mh.InsatuFont, V, FontStyle.Regular)

        ' The next box starts 4 mm below whichever table was drawn last.
        bqx = bqx + 4
        bqy = bqx
        pen.Width = 0.3
        aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

        bqx = bqx + 3

        ' Μθ is this box's title, centred across the 180 mm width.
        btv = ma.ml.Μθ()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + (180 - sa.Width) / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        bqx = bqx + 3
        ColumnLineTopY = bqx
        aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        bqx = bqx + 3

        ' The label column here is 0–20 mm wide, so its heading centres at 10 mm.
        btv = ma.ml.lmh()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 10 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' ksb and ksa head the columns holding the X and Y values, centred at 60 and 140 mm, the
        ' middles of 20–100 and 100–180.
        btv = ma.ml.ksb()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 60 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.ksa()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 140 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' There is one header line, and each floor takes a single row, with X and Y side by side
        ' instead of stacked.
        bqx = bqx + 3
        aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        bqx = bqx + 3

        ' These last two tables test Kaidate = 1, not Kaidate <> 0 as the earlier tables do. For
        ' any other nonzero Kaidate, the index-2 rows are left out here.
        If ma.mh.Kaidate = 1 Then
            ' The index-2 label is centred on bqx in this table, since each floor has only one
            ' row.
            btv = ma.ml.mzp()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 10 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            ' The shown value is truncated to two decimals, but the red or black decision uses the
            ' untruncated quotient. Example: 5.09 / 10 = 0.509 is shown as 0.50, yet it is above
            ' 0.5 and is printed red with ma.ml.Μλ.
            wariaiHyoji = Fix(ma.mh.Seino_JUNKabeRyoX(2) / ma.mh.HituyoKabeRyoX(2) * 100) / 100
            wariai = ma.mh.Seino_JUNKabeRyoX(2) / ma.mh.HituyoKabeRyoX(2)
            ' The amount and the requirement are joined by ma.ml.lmg and left-aligned at 25 mm.
            ' The ratio shares the row, right-aligned at 95 mm.
            btv = Format(ma.mh.Seino_JUNKabeRyoX(2), ma.ml.kfa) & ma.ml.lmg & Format(ma.mh.HituyoKabeRyoX(2), ma.ml.kfa)
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            ' The X amount pair starts at 25 mm, inside the 20–100 column. The Y pair starts at
            ' 105 mm.
            x = ma.mh.PLeft + 25
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            ' In this table the red direction is above 0.5, the opposite of the existing-amount
            ' ratios, where falling short is red.
            If wariai < 0.5 Then
                ' Example: 3 against 10 gives 0.3 and 0.30, shown with Μι in black. 5 against 10
                ' gives exactly 0.5, shown with Μκ in black.
                btv = ma.ml.tte & Format(wariaiHyoji, ma.ml.kfa) & ma.ml.Μι
            ElseIf wariai = 0.5 Then
                btv = ma.ml.tte & Format(wariaiHyoji, ma.ml.kfa) & ma.ml.Μκ
            ElseIf wariai > 0.5 Then
                btv = ma.ml.tte & Format(wariaiHyoji, ma.ml.kfa) & ma.ml.Μλ
                ' The red path jumps to 81, so the black draw below handles ratios at or below
                ' 0.5.
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                ' The X ratio is right-aligned to 95 mm and the Y ratio to 176 mm, each 4 to 5 mm
                ' inside its column's right edge.
                x = ma.mh.PLeft + 95 - sa.Width
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Red, x, y)
                GoTo 81
            End If
            ' The black draw uses the same right edge as the red one; moving one without the other
            ' would misalign the column.
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 95 - sa.Width
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)
81:
            wariaiHyoji = Fix(ma.mh.Seino_JUNKabeRyoY(2) / ma.mh.HituyoKabeRyoY(2) * 100) / 100
            wariai = ma.mh.Seino_JUNKabeRyoY(2) / ma.mh.HituyoKabeRyoY(2)
            btv = Format(ma.mh.Seino_JUNKabeRyoY(2), ma.ml.kfa) & ma.ml.lmg & Format(ma.mh.HituyoKabeRyoY(2), ma.ml.kfa)
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            ' The Y pair is left-aligned at 105 mm, 5 mm inside the 100 mm divider.
            x = ma.mh.PLeft + 105
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            If wariai < 0.5 Then
                btv = ma.ml.tte & Format(wariaiHyoji, ma.ml.kfa) & ma.ml.Μι
            ElseIf wariai = 0.5 Then
                btv = ma.ml.tte & Format(wariaiHyoji, ma.ml.kfa) & ma.ml.Μκ
            ElseIf wariai > 0.5 Then
                btv = ma.ml.tte & Format(wariaiHyoji, ma.ml.kfa) & ma.ml.Μλ
                sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
                x = ma.mh.PLeft + 176 - sa.Width
                y = bqx - sa.Height / 2
                aa.DrawString(btv, fnt, Brushes.Red, x, y)
                GoTo 82
            End If
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 176 - sa.Width
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)
82:
            ' A thin rule separates the floors. The last two tables have no heavy rule between the
            ' index-2 and index-1 rows.
            bqx = bqx + 3
            pen.Width = 0.1
            aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
            bqx = bqx + 3
        End If

        ' The index-1 row of this table prints on every path that reaches this point.
        btv = ma.ml.moy()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 10 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        wariaiHyoji = Fix(ma.mh.Seino_JUNKabeRyoX(1) / ma.mh.HituyoKabeRyoX(1) * 100) / 100
        wariai = ma.mh.Seino_JUNKabeRyoX(1) / ma.mh.HituyoKabeRyoX(1)
        btv = Format(ma.mh.Seino_JUNKabeRyoX(1), ma.ml.kfa) & ma.ml.lmg & Format(ma.mh.HituyoKabeRyoX(1), ma.ml.kfa)
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 25
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        If wariai < 0.5 Then
            btv = ma.ml.tte & Format(wariaiHyoji, ma.ml.kfa) & ma.ml.Μι
        ElseIf wariai = 0.5 Then
            btv = ma.ml.tte & Format(wariaiHyoji, ma.ml.kfa) & ma.ml.Μκ
        ElseIf wariai > 0.5 Then
            btv = ma.ml.tte & Format(wariaiHyoji, ma.ml.kfa) & ma.ml.Μλ
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 95 - sa.Width
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Red, x, y)
            GoTo 83
        End If
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 95 - sa.Width
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)
83:
        wariaiHyoji = Fix(ma.mh.Seino_JUNKabeRyoY(1) / ma.mh.HituyoKabeRyoY(1) * 100) / 100
        wariai = ma.mh.Seino_JUNKabeRyoY(1) / ma.mh.HituyoKabeRyoY(1)
        btv = Format(ma.mh.Seino_JUNKabeRyoY(1), ma.ml.kfa) & ma.ml.lmg & Format(ma.mh.HituyoKabeRyoY(1), ma.ml.kfa)
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 105
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        If wariai < 0.5 Then
            btv = ma.ml.tte & Format(wariaiHyoji, ma.ml.kfa) & ma.ml.Μι
        ElseIf wariai = 0.5 Then
            btv = ma.ml.tte & Format(wariaiHyoji, ma.ml.kfa) & ma.ml.Μκ
        ElseIf wariai > 0.5 Then
            btv = ma.ml.tte & Format(wariaiHyoji, ma.ml.kfa) & ma.ml.Μλ
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 176 - sa.Width
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Red, x, y)
            GoTo 84
        End If
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 176 - sa.Width
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)
84:
        ' The box closes 3 mm below the index-1 row.
        bqx = bqx + 3
        pen.Width = 0.3
        aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        aa.DrawLine(pen, ma.mh.PLeft, bqy, ma.mh.PLeft, bqx)
        aa.DrawLine(pen, ma.mh.PLeft + 180, bqy, ma.mh.PLeft + 180, bqx)
        pen.Width = 0.1
        ' Dividers at 20 and 100 mm give one label column and two 80 mm direction columns.
        aa.DrawLine(pen, ma.mh.PLeft + 20, ColumnLineTopY, ma.mh.PLeft + 20, bqx)
        aa.DrawLine(pen, ma.mh.PLeft + 100, ColumnLineTopY, ma.mh.PLeft + 100, bqx)

        ' The last table starts 4 mm below and sets its own bqy and, after its title, its own
        ' ColumnLineTopY.
        bqx = bqx + 4
        bqy = bqx
        pen.Width = 0.3
        aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)

        bqx = bqx + 3

        ' Μμ is the last table's title.
        btv = ma.ml.Μμ()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + (180 - sa.Width) / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        bqx = bqx + 3
        ColumnLineTopY = bqx
        aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        bqx = bqx + 3

        btv = ma.ml.lmh()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 10 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.ksb()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        ' There are three data columns here: the X count at 46.5 mm, the Y count at 99.5 mm and
        ' the CadData count at 153 mm.
        x = ma.mh.PLeft + 46.5 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        btv = ma.ml.ksa()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 99.5 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' lok heads the third column, which holds the count from the CadData scan.
        btv = ma.ml.lok()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 153 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        bqx = bqx + 3
        aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        bqx = bqx + 3

        If ma.mh.Kaidate = 1 Then
            btv = ma.ml.mzp()
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 10 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            ' Seino_JUNKabeRyoX15(2) is concatenated without Format, so a nonzero value prints in
            ' its default string form.
            If ma.mh.Seino_JUNKabeRyoX15(2) = 0 Then
                btv = ma.ml.mrf()
            Else
                ' A nonzero count prints as the number followed by ma.ml.Μν; zero prints ma.ml.mrf
                ' instead.
                btv = ma.mh.Seino_JUNKabeRyoX15(2) & ma.ml.Μν()
            End If
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 46.5 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            If ma.mh.Seino_JUNKabeRyoY15(2) = 0 Then
                btv = ma.ml.mrf()
            Else
                btv = ma.mh.Seino_JUNKabeRyoY15(2) & ma.ml.Μν()
            End If
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 99.5 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            ' Counts CadData rows 1 to LineCount; row 0 is never read. A row counts when column 0
            ' is 41, column 8 is 2, column 6 is above 1.5 and column 11 is 1. Both coordinate
            ' differences, column 1 minus 3 and column 2 minus 4, must also give at least 100
            ' after the Math method named by ma.ml.Ґ is applied. With LineCount of 0 or less the
            ' loop does not run and the count stays 0.
            bsq = 0
            ' bsq is not declared in this method. It is set to 0 before each scan and raised by
            ' one for every matching row.
            For i = 1 To ma.mh.LineCount
                ' The Math method is looked up by name at run time. If no such method exists, or
                ' its result cannot be compared with 100, the error goes to ErrHandler.
                If ma.mh.CadData(i, 0) = 41 And ma.mh.CadData(i, 8) = 2 And ma.mh.CadData(i, 6) > 1.5 And ma.mh.CadData(i, 11) = 1 _
                    And NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(i, 1) - ma.mh.CadData(i, 3)}, Nothing, Nothing, Nothing) >= 100 _
                    And NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(i, 2) - ma.mh.CadData(i, 4)}, Nothing, Nothing, Nothing) >= 100 Then
                    bsq = bsq + 1
                End If
            Next
            ' The index-2 count is copied before bsq is reset for index 1.
            upperWallCount = bsq

            ' A count of zero prints ma.ml.mrf, the same as the zero case of the other two
            ' columns.
            If bsq = 0 Then
                btv = ma.ml.mrf()
            Else
                btv = bsq & ma.ml.Μν()
            End If
            sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
            x = ma.mh.PLeft + 153 - sa.Width / 2
            y = bqx - sa.Height / 2
            aa.DrawString(btv, fnt, Brushes.Black, x, y)

            bqx = bqx + 3
            pen.Width = 0.1
            aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
            bqx = bqx + 3
        End If

        ' The index-1 row always prints in this table.
        btv = ma.ml.moy()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 10 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        If ma.mh.Seino_JUNKabeRyoX15(1) = 0 Then
            btv = ma.ml.mrf()
        Else
            btv = ma.mh.Seino_JUNKabeRyoX15(1) & ma.ml.Μν()
        End If
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 46.5 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        If ma.mh.Seino_JUNKabeRyoY15(1) = 0 Then
            btv = ma.ml.mrf()
        Else
            btv = ma.mh.Seino_JUNKabeRyoY15(1) & ma.ml.Μν()
        End If
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 99.5 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' bsq is reset here and from now on holds only the count for floor index 1.
        bsq = 0
        ' Same test as the loop above, but with column 8 equal to 1.
        For j = 1 To ma.mh.LineCount
            ' Each row must pass all six tests. Because And does not short-circuit, both
            ' late-bound lookups run for every row, even one that fails the earlier column tests.
            If ma.mh.CadData(j, 0) = 41 And ma.mh.CadData(j, 8) = 1 And ma.mh.CadData(j, 6) > 1.5 And ma.mh.CadData(j, 11) = 1 _
                And NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(j, 1) - ma.mh.CadData(j, 3)}, Nothing, Nothing, Nothing) >= 100 _
                And NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(j, 2) - ma.mh.CadData(j, 4)}, Nothing, Nothing, Nothing) >= 100 Then
                bsq = bsq + 1
            End If
        Next

        ' A zero count prints ma.ml.mrf; otherwise the count is followed by Μν.
        If bsq = 0 Then
            btv = ma.ml.mrf()
        Else
            btv = bsq & ma.ml.Μν()
        End If
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        x = ma.mh.PLeft + 153 - sa.Width / 2
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)

        ' The last box closes 3 mm below the index-1 row.
        bqx = bqx + 3
        pen.Width = 0.3
        aa.DrawLine(pen, ma.mh.PLeft, bqx, ma.mh.PLeft + 180, bqx)
        aa.DrawLine(pen, ma.mh.PLeft, bqy, ma.mh.PLeft, bqx)
        aa.DrawLine(pen, ma.mh.PLeft + 180, bqy, ma.mh.PLeft + 180, bqx)
        pen.Width = 0.1
        aa.DrawLine(pen, ma.mh.PLeft + 20, ColumnLineTopY, ma.mh.PLeft + 20, bqx)
        ' Dividers at 20, 73 and 126 mm split the area after the label column into columns 53, 53
        ' and 54 mm wide, centred at 46.5, 99.5 and 153 mm.
        aa.DrawLine(pen, ma.mh.PLeft + 73, ColumnLineTopY, ma.mh.PLeft + 73, bqx)
        aa.DrawLine(pen, ma.mh.PLeft + 126, ColumnLineTopY, ma.mh.PLeft + 126, bqx)

        ' The footnote prints when any of the four Seino_JUNKabeRyo…15 values is nonzero, or when
        ' the index-1 count in bsq or the index-2 count kept in upperWallCount is nonzero.
        If ma.mh.Seino_JUNKabeRyoX15(1) = 0 And ma.mh.Seino_JUNKabeRyoX15(2) = 0 And ma.mh.Seino_JUNKabeRyoY15(1) = 0 And ma.mh.Seino_JUNKabeRyoY15(2) = 0 And bsq = 0 And upperWallCount = 0 Then Return

        ' The footnote is drawn 2 mm below the last table, at 7 points.
        V = 7
        fnt = New Font(ma.mh.InsatuFont, V, FontStyle.Regular)
        bqx = bqx + 2
        btv = ma.ml.Μξ()
        sa = aa.MeasureString(btv, fnt, 1000, StrFormat)
        ' The footnote is right-aligned to the table edge at 7 points, and the font goes back to 9
        ' points before leaving.
        x = ma.mh.PLeft + 180 - sa.Width
        y = bqx - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Black, x, y)
        V = 9
        fnt = New Font(ma.mh.InsatuFont, V, FontStyle.Regular)
        ' Exit Sub keeps the normal path from falling into the error notice below.
        Exit Sub

' Execution reaches this label only through On Error. The normal path ends at Exit Sub or at one
' of the Return statements above.
ErrHandler:
        ' The notice uses a 72-point bold font from ma.ml.Ό and is drawn in silver over anything
        ' already on the page. It is centred at 105 mm from the page origin, without PLeft, and
        ' 140 mm below PTop.
        V = 72
        ' ma.ml.Ό supplies the font family for the notice, separate from ma.mh.InsatuFont.
        fnt = New Font(ma.ml.Ό(), V, FontStyle.Bold)
        btv = ma.ml.nxn()
        ' The notice is measured with the wider 5000 mm limit, as the notes are.
        sa = aa.MeasureString(btv, fnt, 5000, StrFormat)
        x = 105 - sa.Width / 2
        y = ma.mh.PTop + 140 - sa.Height / 2
        aa.DrawString(btv, fnt, Brushes.Silver, x, y)
    End Sub

End Class
