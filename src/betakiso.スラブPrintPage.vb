' Draws one printed report page onto a Graphics surface, laid out in millimetres from an origin
' (x0, y0) taken from the print margin settings. The page is built from the top down: two header
' lines, a repeated gray stamp, an optional page number and the title. A loop then draws one 82 mm
' table block for each pair of PrintスラブList rows, and notes at the end depend on codes found in
' columns 1, 2 and 57. All drawing state is local. Only PrintスラブRow, BetaPrintSheetNo and the page
' counter in ma.mh carry over, which lets a following call resume where this one stopped. The list
' is read at rows 0 to 9 and columns 0 to 57: page one covers rows 0 to 5 and page two covers rows
' 6 to 9.
Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one report page in millimetres and disposes g at the end. Each call reads rows of PrintスラブList
    ''' starting at PrintスラブRow, two beams per table block and at most three blocks per page. Before
    ''' returning it sets PrintスラブRow and BetaPrintSheetNo for the next call, and it always advances the shared page
    ''' counter.
    ''' </summary>
    Private Sub DrawBetaKisoPage(ByVal g As System.Drawing.Graphics)
        ' y is the running vertical cursor in millimetres. Each row band adds 2.5 before its text
        ' centre line and 2.5 or 6 after it. A one-line band is therefore 5 mm tall, a two-line
        ' band 8.5 mm, and a whole block 82 mm.
        Dim y As Single
        y = 0.0F
        ' yTop, yRow, yCol and ySub keep the y of earlier horizontal rules, so vertical dividers
        ' can be drawn later from that rule down to the current y. yNote follows the left-hand
        ' notes under the table separately from y.
        Dim yTop, yRow, yCol, ySub, yNote As Single
        yNote = 0.0F
        yTop = 0.0F : yRow = 0.0F : yCol = 0.0F : ySub = 0.0F
        Dim linePen As Pen
        ' x0 and y0 are Object, so each sum such as x0 + 180 is worked out at run time from the
        ' number stored in them below.
        Dim x0, y0 As Object
        Dim tx, ty As Single
        ' sf is used only for measuring. The DrawString calls take plain coordinates, so text is
        ' centred by subtracting half of its measured width or height.
        Dim sf As StringFormat
        Dim sz As SizeF
        Dim txt, suffix As String
        Dim marks() As String
        ' ReDim marks(2) gives three slots, indices 0 to 2, one for each note code searched for
        ' near the end of the method.
        txt = "" : suffix = "" : ReDim marks(2)
        Dim idx As Integer
        idx = 0
        Dim rows As Integer
        Dim hasPair, hasSlab As Boolean
        ' hasSlab and hasPair are set again at the top of every block. rows counts the blocks that
        ' were followed by another named pair, and reaching 3 ends the page.
        hasSlab = False : hasPair = False : rows = 0

        Dim fnt As New Font(ma.ml.Ό, 9, FontStyle.Regular)
        sf = New StringFormat
        tx = 0.0F : ty = 0.0F
        linePen = New Pen(Color.Black)
        ' Pen widths are in world units, so after PageUnit becomes millimetres 0.1 is a 0.1 mm
        ' hairline. The block outline switches to 0.3.
        linePen.Width = 0.1
        ' From here on, coordinates, pen widths and the SizeF returned by MeasureString are all in
        ' millimetres, which is why centring is plain subtraction of half sizes.
        g.PageUnit = GraphicsUnit.Millimeter

        ' Copies the text of the Text工事名称 box on the maincad form into Komoku(0), which is printed
        ' as the second header line. It is read again on every page.
        ma.mh.Komoku(0) = My.Forms.maincad.Text工事名称.Text

        ' Page origin in millimetres. Without PrintMarginsSet it is fixed at (15, 10). With PrintMarginsSet, values of PrintableXmm
        ' and PrintableYmm from 0 to 5 give x0 = 20 − PrintableXmm and y0 = 16 − PrintableYmm, so PrintableXmm = 3 and PrintableYmm = 2 give
        ' (17, 14). Values above 5 fall back to (15, 11), the same as 5. Everything below is
        ' placed relative to x0 and y0, except the stamp's horizontal centre.
        If Not PrintMarginsSet Then
            x0 = 15 : y0 = 10
        Else
            If PrintableXmm <= 5 Then
                ' PrintableXmm = 0 gives the largest origin, x0 = 20, and 5 gives 15, the same as
                ' the fallback.
                x0 = 20 - PrintableXmm
            Else
                x0 = 15
            End If
            If PrintableYmm <= 5 Then
                y0 = 16 - PrintableYmm
            Else
                y0 = 11
            End If
        End If

        ' The two 8 pt header lines sit above the table origin, 10 mm and 7 mm above y0. With the
        ' default origin (15, 10) their tops fall at y = 0 and y = 3 mm.
        fnt = New Font(ma.ml.Ό, 8, FontStyle.Regular)
        ' The first header line is VERSION from ma.mh, placed between nsp and mfo.
        txt = ma.ml.nsp & ma.mh.VERSION & ma.ml.mfo
        tx = x0 : ty = y0 - 10
        g.DrawString(txt, fnt, Brushes.Black, tx, ty)
        txt = ma.mh.Komoku(0)
        tx = x0 : ty = y0 - 7
        g.DrawString(txt, fnt, Brushes.Black, tx, ty)
        ' The stamp text bio is drawn in 72 pt bold gray before anything else, so every later rule
        ' and string is painted over it.
        fnt = New Font(ma.ml.Ό, 72, FontStyle.Bold)
        bio = ma.ml.nsq
        ' Measured once with a 5000 mm layout width so the large text stays on one line. The size
        ' is reused for all five copies because the text and font do not change.
        sz = g.MeasureString(bio, fnt, 5000, sf)
        ' Each copy is centred on x = 105 mm and vertically on y0 + 40, 90, 140, 190 and 240,
        ' which are 50 mm apart. With y0 = 10 the centres run from 50 to 250 mm.
        tx = 105 - (sz.Width / 2) : ty = y0 + 40 - (sz.Height / 2)
        g.DrawString(bio, fnt, Brushes.Gray, tx, ty)
        tx = 105 - (sz.Width / 2) : ty = y0 + 90 - (sz.Height / 2)
        g.DrawString(bio, fnt, Brushes.Gray, tx, ty)
        tx = 105 - (sz.Width / 2) : ty = y0 + 140 - (sz.Height / 2)
        g.DrawString(bio, fnt, Brushes.Gray, tx, ty)
        tx = 105 - (sz.Width / 2) : ty = y0 + 190 - (sz.Height / 2)
        g.DrawString(bio, fnt, Brushes.Gray, tx, ty)
        tx = 105 - (sz.Width / 2) : ty = y0 + 240 - (sz.Height / 2)
        g.DrawString(bio, fnt, Brushes.Gray, tx, ty)

        ' The shared counter in ma.mh is read, incremented and written back, so BetaPrintPageNo
        ' holds this page's number. A stored 3 gives page 4 and leaves 4 stored. This runs whether
        ' or not the number is printed.
        BetaPrintPageNo = ma.mh.ベタ基礎印刷頁 : BetaPrintPageNo += 1 : ma.mh.ベタ基礎印刷頁 = BetaPrintPageNo
        ' The number is printed only when ベタ基礎印刷頁有 is set. It is centred on x0 + 90, the middle of
        ' the 180 mm table, with its bottom edge at y0 + 275 because ty subtracts the full
        ' measured height.
        If ma.mh.ベタ基礎印刷頁有 Then
            fnt = New Font(ma.mh.InsatuFont, 10.5, FontStyle.Regular)
            txt = ma.ml.nsy & BetaPrintPageNo & ma.ml.nsz
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 90) - (sz.Width / 2) : ty = y0 + 275 - sz.Height
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
        End If

        ' The 12 pt bold title std is centred on the table's middle, x0 + 90, with its top at y0.
        fnt = New Font(ma.ml.Ό, 12, FontStyle.Bold)
        txt = ma.ml.std
        sz = g.MeasureString(txt, fnt, 1000, sf)
        tx = (x0 + 90) - (sz.Width / 2) : ty = y0
        g.DrawString(txt, fnt, Brushes.Black, tx, ty)

        fnt = New Font(ma.ml.ntc, 9, FontStyle.Regular)
        ' The first block starts 8 mm below the title's top. Each block is 82 mm tall with a 2 mm
        ' gap after it, so three blocks end at y0 + 8 + 84 + 84 + 82 = y0 + 258, which is 17 mm
        ' above the page number's bottom edge.
        y = y0 + 8
        ' Each pass draws one block for beams PrintスラブRow and PrintスラブRow + 1. Second-beam text is drawn only when
        ' hasPair is set, but the grid lines are always drawn, so a lone beam leaves empty cells
        ' on the right.
        Do
            ' hasSlab reads column 8 of the first beam's row in PrintスラブList. The slab rows
            ' further down also test column 8 of ma.mh.Betaスラブ at the same row indices.
            If PrintスラブList(PrintスラブRow, 8) = ma.ml.mxc Then hasSlab = True Else hasSlab = False
            ' A second beam counts as present only when row PrintスラブRow + 1 has a name in column 0.
            If PrintスラブList(PrintスラブRow + 1, 0) <> "" Then hasPair = True Else hasPair = False

            ' yTop is the top of the whole block. The outer frame and the full-height dividers at
            ' x0 + 36 and x0 + 108, drawn when the block closes, start here.
            yTop = y
            linePen.Width = 0.3
            ' Column plan: x0 to x0 + 36 is the label area, split at x0 + 12 in some rows. The
            ' first beam uses x0 + 36 to x0 + 108 and the second uses x0 + 108 to x0 + 180. Each
            ' 72 mm beam splits into halves at 72 and 144 and into quarters at 54, 90, 126 and
            ' 162. Quarter cells are centred on 45, 63, 81, 99 and 117, 135, 153, 171, and half
            ' cells on 54, 90, 126 and 162.
            g.DrawLine(linePen, x0, y, x0 + 180, y)
            ' The name band holds two text lines, one on this centre line and one 3.5 mm below it,
            ' which is why the band closes with 6 mm instead of 2.5.
            y += 2.5
            ' Σз is left aligned 3 mm inside the label area on the band's first line.
            txt = ma.ml.Σз
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 + 3 : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            ' The first beam's name from column 0 starts 5 mm inside the beam's left edge at x0 +
            ' 36, with column 4 on the line below it.
            txt = PrintスラブList(PrintスラブRow, 0)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 + 41 : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = PrintスラブList(PrintスラブRow, 4)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 + 41 : ty = y + 3.5 - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            ' Switches to 7 pt for two tighter lines at x0 + 88: trimmed column 1 between Σи and
            ' Σй, and ste followed by trimmed column 2. The font returns to 9 pt straight after
            ' because the later rows measure with fnt.
            fnt = New Font(ma.ml.ntc, 7, FontStyle.Regular)
            txt = ma.ml.Σи & Trim(PrintスラブList(PrintスラブRow, 1)) & ma.ml.Σй
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 + 88 : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = ma.ml.ste & Trim(PrintスラブList(PrintスラブRow, 2))
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 + 88 : ty = y + 3.5 - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            fnt = New Font(ma.ml.ntc, 9, FontStyle.Regular)
            ' The second beam repeats the same four strings 72 mm further right, at x0 + 113 and
            ' x0 + 160, reading row PrintスラブRow + 1.
            If hasPair Then
                txt = PrintスラブList(PrintスラブRow + 1, 0)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = x0 + 113 : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = PrintスラブList(PrintスラブRow + 1, 4)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = x0 + 113 : ty = y + 3.5 - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                fnt = New Font(ma.ml.ntc, 7, FontStyle.Regular)
                txt = ma.ml.Σи & Trim(PrintスラブList(PrintスラブRow + 1, 1)) & ma.ml.Σй
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = x0 + 160 : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = ma.ml.ste & Trim(PrintスラブList(PrintスラブRow + 1, 2))
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = x0 + 160 : ty = y + 3.5 - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                fnt = New Font(ma.ml.ntc, 9, FontStyle.Regular)
            End If
            ' yRow marks the rule under the name band. The half dividers drawn after the sth row
            ' start here, so the name band itself stays undivided.
            y += 6 : yRow = y
            linePen.Width = 0.1
            g.DrawLine(linePen, x0, y, x0 + 180, y)
            y += 2.5
            ' Header row: stf in the label area, then stg and Τª centred on each beam's two half
            ' cells, at 54 and 90 for the first beam and 126 and 162 for the second.
            txt = ma.ml.stf
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 + 3 : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = ma.ml.stg
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 54) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = ma.ml.Τª
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 90) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            If hasPair Then
                txt = ma.ml.stg
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 126) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = ma.ml.Τª
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 162) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            End If
            y += 2.5
            ' yCol marks the top of the dividers for the sub-header row that follows.
            yCol = y
            linePen.Width = 0.1
            g.DrawLine(linePen, x0, y, x0 + 180, y)
            y += 2.5
            ' Sub-header row: the ΣБ label, then the Σя and Σё captions alternating across the
            ' four quarter cells of each beam.
            txt = ma.ml.ΣБ
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 + 3 : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = ma.ml.Σя
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 45) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = ma.ml.Σё
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 63) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = ma.ml.Σя
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 81) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = ma.ml.Σё
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 99) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            If hasPair Then
                txt = ma.ml.Σя
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 117) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = ma.ml.Σё
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 135) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = ma.ml.Σя
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 153) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = ma.ml.Σё
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 171) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            End If
            y += 2.5
            linePen.Width = 0.1
            g.DrawLine(linePen, x0, y, x0 + 180, y)
            ' These four dividers cover only the sub-header band. The dividers at 72 and 144 come
            ' after the next row.
            g.DrawLine(linePen, x0 + 54, yCol, x0 + 54, y)
            g.DrawLine(linePen, x0 + 90, yCol, x0 + 90, y)
            g.DrawLine(linePen, x0 + 126, yCol, x0 + 126, y)
            g.DrawLine(linePen, x0 + 162, yCol, x0 + 162, y)
            y += 2.5
            txt = ma.ml.sth
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 + 3 : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            ' Columns 5 and 6 pass through Val and then Format with җ. Val reads only a leading
            ' number, so "12abc" prints as 12, and an empty or non-numeric cell prints as a
            ' formatted zero.
            txt = Format(Val(PrintスラブList(PrintスラブRow, 5)), ma.ml.җ)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 54) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = Format(Val(PrintスラブList(PrintスラブRow, 6)), ma.ml.җ)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 90) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            If hasPair Then
                txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 5)), ma.ml.җ)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 126) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 6)), ma.ml.җ)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 162) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            End If
            y += 2.5
            linePen.Width = 0.1
            g.DrawLine(linePen, x0, y, x0 + 180, y)
            ' The half dividers run from yRow, the rule under the name band, so one stroke cuts
            ' through the header, sub-header and sth rows.
            g.DrawLine(linePen, x0 + 72, yRow, x0 + 72, y)
            g.DrawLine(linePen, x0 + 144, yRow, x0 + 144, y)
            ' yRow is reused here. It now marks the top of the label groups below, and the x0 + 12
            ' divider that separates their 12 mm labels from the sub-labels is drawn from here
            ' after the slab rows.
            yRow = y
            y += 2.5
            txt = ma.ml.sti
            sz = g.MeasureString(txt, fnt, 1000, sf)
            ' sti is centred in the 12 mm cell at x0 + 6. stj and the other sub-labels start at x0
            ' + 15, inside the 24 mm cell from x0 + 12 to x0 + 36.
            tx = (x0 + 6) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = ma.ml.stj
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 + 15 : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            ' Column 7 is printed as stored, without Val, centred on the first half cell.
            txt = PrintスラブList(PrintスラブRow, 7)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 54) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            If hasPair Then
                txt = PrintスラブList(PrintスラブRow + 1, 7)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 126) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            End If
            y += 2.5
            yCol = y
            linePen.Width = 0.1
            ' This rule starts at x0 + 12, so the cell holding sti stays merged down through the
            ' stk row below.
            g.DrawLine(linePen, x0 + 12, y, x0 + 180, y)
            y += 2.5
            txt = ma.ml.stk
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 + 15 : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = ma.ml.stl
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 + 15 : ty = y + 3.5 - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            ' Columns 16 to 23 fill the four quarter cells in pairs: even columns on the upper
            ' line and odd columns 3.5 mm lower. So 16 and 17 share the cell at x0 + 45, and 22
            ' and 23 share the one at x0 + 99.
            txt = Format(Val(PrintスラブList(PrintスラブRow, 16)), ma.ml.kfa)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 45) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = Format(Val(PrintスラブList(PrintスラブRow, 17)), ma.ml.kfa)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 45) - (sz.Width / 2) : ty = y + 3.5 - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = Format(Val(PrintスラブList(PrintスラブRow, 18)), ma.ml.kfa)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 63) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = Format(Val(PrintスラブList(PrintスラブRow, 19)), ma.ml.kfa)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 63) - (sz.Width / 2) : ty = y + 3.5 - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = Format(Val(PrintスラブList(PrintスラブRow, 20)), ma.ml.kfa)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 81) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = Format(Val(PrintスラブList(PrintスラブRow, 21)), ma.ml.kfa)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 81) - (sz.Width / 2) : ty = y + 3.5 - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = Format(Val(PrintスラブList(PrintスラブRow, 22)), ma.ml.kfa)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 99) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = Format(Val(PrintスラブList(PrintスラブRow, 23)), ma.ml.kfa)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 99) - (sz.Width / 2) : ty = y + 3.5 - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            If hasPair Then
                txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 16)), ma.ml.kfa)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 117) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 17)), ma.ml.kfa)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 117) - (sz.Width / 2) : ty = y + 3.5 - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 18)), ma.ml.kfa)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 135) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 19)), ma.ml.kfa)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 135) - (sz.Width / 2) : ty = y + 3.5 - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 20)), ma.ml.kfa)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 153) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 21)), ma.ml.kfa)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 153) - (sz.Width / 2) : ty = y + 3.5 - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 22)), ma.ml.kfa)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 171) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 23)), ma.ml.kfa)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 171) - (sz.Width / 2) : ty = y + 3.5 - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            End If
            ' The two-line band closes with 6 mm. All six value dividers, including the half
            ' dividers at 72 and 144, then run from yCol across it.
            y += 6
            linePen.Width = 0.1
            g.DrawLine(linePen, x0, y, x0 + 180, y)
            g.DrawLine(linePen, x0 + 54, yCol, x0 + 54, y)
            g.DrawLine(linePen, x0 + 72, yCol, x0 + 72, y)
            g.DrawLine(linePen, x0 + 90, yCol, x0 + 90, y)
            g.DrawLine(linePen, x0 + 126, yCol, x0 + 126, y)
            g.DrawLine(linePen, x0 + 144, yCol, x0 + 144, y)
            g.DrawLine(linePen, x0 + 162, yCol, x0 + 162, y)
            y += 2.5
            ' Ίκ labels a three-row group (stm, stn, sto). The rules inside the group start at x0
            ' + 12, and the full-width rule after sto closes it.
            txt = ma.ml.Ίκ
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 6) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = ma.ml.stm
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 + 15 : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            ' lux is marked in this row when column 24 × 1.5 is at least column 33, and in the
            ' slab row under the opposite condition. With column 24 = 10, a column 33 of 15 gives
            ' 15 >= 15 and the mark lands here, while 16 moves it to the slab row. An empty column
            ' 33 reads as 0, so a non-negative column 24 marks it here.
            If Val(PrintスラブList(PrintスラブRow, 24)) * 1.5 >= Val(PrintスラブList(PrintスラブRow, 33)) Then
                txt = ma.ml.lux
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = x0 + 37 : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            End If
            ' Column 24 is printed on the first half cell whatever the lux test gives.
            txt = Format(Val(PrintスラブList(PrintスラブRow, 24)), ma.ml.kfa)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 54) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            If hasPair Then
                If Val(PrintスラブList(PrintスラブRow + 1, 24)) * 1.5 >= Val(PrintスラブList(PrintスラブRow + 1, 33)) Then
                    txt = ma.ml.lux
                    sz = g.MeasureString(txt, fnt, 1000, sf)
                    tx = x0 + 109 : ty = y - (sz.Height / 2)
                    g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                End If
                txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 24)), ma.ml.kfa)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 126) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            End If
            y += 2.5
            ' ySub keeps this rule so that a half divider at x0 + 72 or x0 + 144 can be drawn
            ' below it only for a beam whose column 57 equals mxc.
            ySub = y
            linePen.Width = 0.1
            ' The rule is split by beam. The label part from x0 + 12 to x0 + 36 is always drawn.
            ' When column 57 equals mxc, the beam's rule covers only its left half and the right
            ' half of the next row joins the cell above. Otherwise the rule spans the whole beam.
            g.DrawLine(linePen, x0 + 12, y, x0 + 36, y)
            If PrintスラブList(PrintスラブRow, 57) = ma.ml.mxc Then
                g.DrawLine(linePen, x0 + 36, y, x0 + 72, y)
            Else
                g.DrawLine(linePen, x0 + 36, y, x0 + 108, y)
            End If
            If PrintスラブList(PrintスラブRow + 1, 57) = ma.ml.mxc Then
                g.DrawLine(linePen, x0 + 108, y, x0 + 144, y)
            Else
                g.DrawLine(linePen, x0 + 108, y, x0 + 180, y)
            End If
            y += 2.5
            txt = ma.ml.stn
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 + 15 : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            ' When column 57 equals mxc, only column 26 is shown, centred on the left half cell.
            ' Otherwise the quarter cells take columns 12 to 15 formatted with lmt. Τµ is printed
            ' at x0 + 37 and is followed by column 12 unless column 3 equals Ι.
            If PrintスラブList(PrintスラブRow, 57) = ma.ml.mxc Then
                txt = Format(Val(PrintスラブList(PrintスラブRow, 26)), ma.ml.kfa)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 54) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            Else
                If PrintスラブList(PrintスラブRow, 3) = ma.ml.Ι Then
                    txt = ma.ml.Τµ
                    sz = g.MeasureString(txt, fnt, 1000, sf)
                    tx = x0 + 37 : ty = y - (sz.Height / 2)
                    g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                Else
                    txt = ma.ml.Τµ & Format(Val(PrintスラブList(PrintスラブRow, 12)), ma.ml.lmt)
                    sz = g.MeasureString(txt, fnt, 1000, sf)
                    tx = x0 + 37 : ty = y - (sz.Height / 2)
                    g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                End If
                txt = Format(Val(PrintスラブList(PrintスラブRow, 13)), ma.ml.lmt)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 63) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                ' The empty Then branch means column 14 is printed for every column 3 value other
                ' than τ.
                If PrintスラブList(PrintスラブRow, 3) = ma.ml.τ Then
                Else
                    txt = Format(Val(PrintスラブList(PrintスラブRow, 14)), ma.ml.lmt)
                    sz = g.MeasureString(txt, fnt, 1000, sf)
                    tx = (x0 + 81) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                    g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                End If
                txt = Format(Val(PrintスラブList(PrintスラブRow, 15)), ma.ml.lmt)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 99) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            End If
            ' The second beam uses the same layout 72 mm to the right, with the mxc choice taken
            ' from its own column 57.
            If hasPair Then
                If PrintスラブList(PrintスラブRow + 1, 57) = ma.ml.mxc Then
                    txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 26)), ma.ml.kfa)
                    sz = g.MeasureString(txt, fnt, 1000, sf)
                    tx = (x0 + 126) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                    g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                Else
                    If PrintスラブList(PrintスラブRow, 3) = ma.ml.Ι Then
                        txt = ma.ml.Τµ
                        sz = g.MeasureString(txt, fnt, 1000, sf)
                        tx = x0 + 109 : ty = y - (sz.Height / 2)
                        g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                    Else
                        txt = ma.ml.Τµ & Format(Val(PrintスラブList(PrintスラブRow + 1, 12)), ma.ml.lmt)
                        sz = g.MeasureString(txt, fnt, 1000, sf)
                        tx = x0 + 109 : ty = y - (sz.Height / 2)
                        g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                    End If
                    txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 13)), ma.ml.lmt)
                    sz = g.MeasureString(txt, fnt, 1000, sf)
                    tx = (x0 + 135) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                    g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                    If PrintスラブList(PrintスラブRow, 3) = ma.ml.τ Then
                    Else
                        txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 14)), ma.ml.lmt)
                        sz = g.MeasureString(txt, fnt, 1000, sf)
                        tx = (x0 + 153) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                        g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                    End If
                    txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 15)), ma.ml.lmt)
                    sz = g.MeasureString(txt, fnt, 1000, sf)
                    tx = (x0 + 171) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                    g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                End If
            End If
            y += 2.5
            ' yCol marks the top of the sto row, and its quarter and half dividers are drawn from
            ' here when the row closes.
            yCol = y
            linePen.Width = 0.1
            g.DrawLine(linePen, x0 + 12, y, x0 + 180, y)
            ' Only a beam marked mxc in column 57 gets the half divider below ySub, which
            ' separates column 26 from the empty right half of the stn row.
            If PrintスラブList(PrintスラブRow, 57) = ma.ml.mxc Then
                g.DrawLine(linePen, x0 + 72, ySub, x0 + 72, y)
            End If
            If PrintスラブList(PrintスラブRow + 1, 57) = ma.ml.mxc Then
                g.DrawLine(linePen, x0 + 144, ySub, x0 + 144, y)
            End If
            y += 2.5
            txt = ma.ml.sto
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 + 15 : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            ' Columns 29 to 32 fill the first beam's four quarter cells, and the same columns of
            ' row PrintスラブRow + 1 fill the second beam's.
            txt = Format(Val(PrintスラブList(PrintスラブRow, 29)), ma.ml.kfa)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 45) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = Format(Val(PrintスラブList(PrintスラブRow, 30)), ma.ml.kfa)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 63) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = Format(Val(PrintスラブList(PrintスラブRow, 31)), ma.ml.kfa)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 81) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = Format(Val(PrintスラブList(PrintスラブRow, 32)), ma.ml.kfa)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 99) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            If hasPair Then
                txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 29)), ma.ml.kfa)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 117) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 30)), ma.ml.kfa)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 135) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 31)), ma.ml.kfa)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 153) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 32)), ma.ml.kfa)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 171) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            End If
            y += 2.5
            linePen.Width = 0.1
            g.DrawLine(linePen, x0, y, x0 + 180, y)
            g.DrawLine(linePen, x0 + 54, yCol, x0 + 54, y)
            g.DrawLine(linePen, x0 + 72, yCol, x0 + 72, y)
            g.DrawLine(linePen, x0 + 90, yCol, x0 + 90, y)
            g.DrawLine(linePen, x0 + 126, yCol, x0 + 126, y)
            g.DrawLine(linePen, x0 + 144, yCol, x0 + 144, y)
            g.DrawLine(linePen, x0 + 162, yCol, x0 + 162, y)
            y += 2.5
            ' The slab group's labels stp and stm appear when either beam's column 8 in
            ' ma.mh.Betaスラブ equals mxc, so a pair where only the second beam qualifies still gets
            ' its labels on the left. The first beam's lux test here is the opposite of the
            ' earlier one: column 24 × 1.5 below column 33, for example 10 and 16.
            If ma.mh.Betaスラブ(PrintスラブRow, 8) = ma.ml.mxc Or ma.mh.Betaスラブ(PrintスラブRow + 1, 8) = ma.ml.mxc Then
                txt = ma.ml.stp
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 6) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = ma.ml.stm
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = x0 + 15 : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                If hasSlab Then
                    If Val(PrintスラブList(PrintスラブRow, 24)) * 1.5 < Val(PrintスラブList(PrintスラブRow, 33)) Then
                        txt = ma.ml.lux
                        sz = g.MeasureString(txt, fnt, 1000, sf)
                        tx = x0 + 37 : ty = y - (sz.Height / 2)
                        g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                    End If
                End If
            End If
            ' The left beam's slab value and its stq text follow hasSlab, which is taken from
            ' column 8 of PrintスラブList.
            If hasSlab Then
                txt = Format(Val(PrintスラブList(PrintスラブRow, 33)), ma.ml.kfa)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 54) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                ' stq and column 34 start at x0 + 72, the beam's middle, instead of being centred,
                ' so the text runs into the right half cell.
                txt = ma.ml.stq & Format(Val(PrintスラブList(PrintスラブRow, 34)), ma.ml.kfa)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = x0 + 72 : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            End If
            If hasPair Then
                ' The second beam's slab values depend on column 8 of ma.mh.Betaスラブ rather than on
                ' hasSlab, which describes only the first beam.
                If ma.mh.Betaスラブ(PrintスラブRow + 1, 8) = ma.ml.mxc Then
                    If Val(PrintスラブList(PrintスラブRow + 1, 24)) * 1.5 < Val(PrintスラブList(PrintスラブRow + 1, 33)) Then
                        txt = ma.ml.lux
                        sz = g.MeasureString(txt, fnt, 1000, sf)
                        tx = x0 + 109 : ty = y - (sz.Height / 2)
                        g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                    End If
                    txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 33)), ma.ml.kfa)
                    sz = g.MeasureString(txt, fnt, 1000, sf)
                    tx = (x0 + 126) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                    g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                    txt = ma.ml.stq & Format(Val(PrintスラブList(PrintスラブRow + 1, 34)), ma.ml.kfa)
                    sz = g.MeasureString(txt, fnt, 1000, sf)
                    tx = x0 + 144 : ty = y - (sz.Height / 2)
                    g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                End If
            End If
            ' Same split rule as in the Ίκ group, again chosen per beam from column 57.
            y += 2.5
            ySub = y
            linePen.Width = 0.1
            g.DrawLine(linePen, x0 + 12, y, x0 + 36, y)
            If PrintスラブList(PrintスラブRow, 57) = ma.ml.mxc Then
                g.DrawLine(linePen, x0 + 36, y, x0 + 72, y)
            Else
                g.DrawLine(linePen, x0 + 36, y, x0 + 108, y)
            End If
            If PrintスラブList(PrintスラブRow + 1, 57) = ma.ml.mxc Then
                g.DrawLine(linePen, x0 + 108, y, x0 + 144, y)
            Else
                g.DrawLine(linePen, x0 + 108, y, x0 + 180, y)
            End If
            y += 2.5
            ' For a beam whose Betaスラブ column 8 equals mxc, this row shows column 35 on the left
            ' half cell when column 57 is mxc, and otherwise only Τµ at the beam's left edge.
            If ma.mh.Betaスラブ(PrintスラブRow, 8) = ma.ml.mxc Or ma.mh.Betaスラブ(PrintスラブRow + 1, 8) = ma.ml.mxc Then
                txt = ma.ml.stn
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = x0 + 15 : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            End If
            If ma.mh.Betaスラブ(PrintスラブRow, 8) = ma.ml.mxc Then
                If PrintスラブList(PrintスラブRow, 57) = ma.ml.mxc Then
                    txt = Format(Val(PrintスラブList(PrintスラブRow, 35)), ma.ml.kfa)
                    sz = g.MeasureString(txt, fnt, 1000, sf)
                    tx = (x0 + 54) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                    g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                Else
                    txt = ma.ml.Τµ
                    sz = g.MeasureString(txt, fnt, 1000, sf)
                    tx = x0 + 37 : ty = y - (sz.Height / 2)
                    g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                End If
            End If
            If hasPair Then
                If ma.mh.Betaスラブ(PrintスラブRow + 1, 8) = ma.ml.mxc Then
                    If PrintスラブList(PrintスラブRow + 1, 57) = ma.ml.mxc Then
                        txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 35)), ma.ml.kfa)
                        sz = g.MeasureString(txt, fnt, 1000, sf)
                        tx = (x0 + 126) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                        g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                    Else
                        txt = ma.ml.Τµ
                        sz = g.MeasureString(txt, fnt, 1000, sf)
                        tx = x0 + 109 : ty = y - (sz.Height / 2)
                        g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                    End If
                End If
            End If
            y += 2.5
            yCol = y
            linePen.Width = 0.1
            g.DrawLine(linePen, x0 + 12, y, x0 + 180, y)
            ' Half dividers below ySub again appear only for mxc beams, matching the shortened
            ' rule drawn above.
            If PrintスラブList(PrintスラブRow, 57) = ma.ml.mxc Then
                g.DrawLine(linePen, x0 + 72, ySub, x0 + 72, y)
            End If
            If PrintスラブList(PrintスラブRow + 1, 57) = ma.ml.mxc Then
                g.DrawLine(linePen, x0 + 144, ySub, x0 + 144, y)
            End If
            y += 2.5
            If ma.mh.Betaスラブ(PrintスラブRow, 8) = ma.ml.mxc Or ma.mh.Betaスラブ(PrintスラブRow + 1, 8) = ma.ml.mxc Then
                txt = ma.ml.sto
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = x0 + 15 : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            End If
            If ma.mh.Betaスラブ(PrintスラブRow, 8) = ma.ml.mxc Then
                ' Columns 36 to 39 fill the quarter cells only for a beam whose Betaスラブ column 8
                ' equals mxc. For any other beam the row stays empty.
                txt = Format(Val(PrintスラブList(PrintスラブRow, 36)), ma.ml.kfa)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 45) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = Format(Val(PrintスラブList(PrintスラブRow, 37)), ma.ml.kfa)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 63) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = Format(Val(PrintスラブList(PrintスラブRow, 38)), ma.ml.kfa)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 81) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = Format(Val(PrintスラブList(PrintスラブRow, 39)), ma.ml.kfa)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 99) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            End If
            If hasPair Then
                If ma.mh.Betaスラブ(PrintスラブRow + 1, 8) = ma.ml.mxc Then
                    txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 36)), ma.ml.kfa)
                    sz = g.MeasureString(txt, fnt, 1000, sf)
                    tx = (x0 + 117) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                    g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                    txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 37)), ma.ml.kfa)
                    sz = g.MeasureString(txt, fnt, 1000, sf)
                    tx = (x0 + 135) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                    g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                    txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 38)), ma.ml.kfa)
                    sz = g.MeasureString(txt, fnt, 1000, sf)
                    tx = (x0 + 153) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                    g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                    txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 39)), ma.ml.kfa)
                    sz = g.MeasureString(txt, fnt, 1000, sf)
                    tx = (x0 + 171) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                    g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                End If
            End If
            y += 2.5
            linePen.Width = 0.1
            g.DrawLine(linePen, x0, y, x0 + 180, y)
            ' Draws the x0 + 12 divider from yRow, set just before the sti row, down to here. It
            ' separates the sti, Ίκ and stp labels from their sub-labels, and the full-width rule
            ' just drawn ends it.
            g.DrawLine(linePen, x0 + 12, yRow, x0 + 12, y)
            y += 2.5
            ' str has no 12 mm split and is centred on x0 + 18, the middle of the whole 36 mm
            ' label area.
            txt = ma.ml.str
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 18) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            ' Columns 40 to 43 use the җ format, like columns 5 and 6 in the sth row.
            txt = Format(Val(PrintスラブList(PrintスラブRow, 40)), ma.ml.җ)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 45) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = Format(Val(PrintスラブList(PrintスラブRow, 41)), ma.ml.җ)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 63) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = Format(Val(PrintスラブList(PrintスラブRow, 42)), ma.ml.җ)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 81) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = Format(Val(PrintスラブList(PrintスラブRow, 43)), ma.ml.җ)
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 99) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            If hasPair Then
                txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 40)), ma.ml.җ)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 117) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 41)), ma.ml.җ)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 135) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 42)), ma.ml.җ)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 153) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = Format(Val(PrintスラブList(PrintスラブRow + 1, 43)), ma.ml.җ)
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 171) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            End If
            y += 2.5
            ' yRow now marks the top of the last two rows, and the x0 + 12 divider drawn at the
            ' block's end starts here.
            yRow = y
            linePen.Width = 0.1
            g.DrawLine(linePen, x0, y, x0 + 180, y)
            y += 2.5
            txt = ma.ml.Τº
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 6) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = ma.ml.Σґ
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 + 15 : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)

            fnt = New Font(ma.ml.ntc, 7, FontStyle.Regular)
            ' suffix is chosen from column 56: oxk when it equals 1, owy otherwise. It is appended
            ' to every cell in the next two rows.
            If PrintスラブList(PrintスラブRow, 56) = 1 Then
                suffix = ma.ml.oxk
            Else
                suffix = ma.ml.owy
            End If
            ' Each cell is drawn only when its count in columns 48 to 51 reads as greater than
            ' zero. The text is trimmed column 44 to 47, then kfs, the count as stored, mao and
            ' suffix. A count of 0, an empty string or text with no leading digits leaves the cell
            ' blank.
            If Val(PrintスラブList(PrintスラブRow, 48)) > 0 Then
                txt = Trim(PrintスラブList(PrintスラブRow, 44))
                txt = txt & ma.ml.kfs & PrintスラブList(PrintスラブRow, 48) & ma.ml.mao & suffix
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 45) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            End If
            If Val(PrintスラブList(PrintスラブRow, 49)) > 0 Then
                txt = Trim(PrintスラブList(PrintスラブRow, 45))
                txt = txt & ma.ml.kfs & PrintスラブList(PrintスラブRow, 49) & ma.ml.mao & suffix
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 63) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            End If
            If Val(PrintスラブList(PrintスラブRow, 50)) > 0 Then
                txt = Trim(PrintスラブList(PrintスラブRow, 46))
                txt = txt & ma.ml.kfs & PrintスラブList(PrintスラブRow, 50) & ma.ml.mao & suffix
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 81) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            End If
            If Val(PrintスラブList(PrintスラブRow, 51)) > 0 Then
                txt = Trim(PrintスラブList(PrintスラブRow, 47))
                txt = txt & ma.ml.kfs & PrintスラブList(PrintスラブRow, 51) & ma.ml.mao & suffix
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 99) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            End If
            ' suffix is recomputed from the second beam's own column 56 and overwrites the first
            ' beam's value.
            If hasPair Then
                If PrintスラブList(PrintスラブRow + 1, 56) = 1 Then
                    suffix = ma.ml.oxk
                Else
                    suffix = ma.ml.owy
                End If
                If Val(PrintスラブList(PrintスラブRow + 1, 48)) > 0 Then
                    txt = Trim(PrintスラブList(PrintスラブRow + 1, 44))
                    txt = txt & ma.ml.kfs & PrintスラブList(PrintスラブRow + 1, 48) & ma.ml.mao & suffix
                    sz = g.MeasureString(txt, fnt, 1000, sf)
                    tx = (x0 + 117) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                    g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                End If
                If Val(PrintスラブList(PrintスラブRow + 1, 49)) > 0 Then
                    txt = Trim(PrintスラブList(PrintスラブRow + 1, 45))
                    txt = txt & ma.ml.kfs & PrintスラブList(PrintスラブRow + 1, 49) & ma.ml.mao & suffix
                    sz = g.MeasureString(txt, fnt, 1000, sf)
                    tx = (x0 + 135) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                    g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                End If
                If Val(PrintスラブList(PrintスラブRow + 1, 50)) > 0 Then
                    txt = Trim(PrintスラブList(PrintスラブRow + 1, 46))
                    txt = txt & ma.ml.kfs & PrintスラブList(PrintスラブRow + 1, 50) & ma.ml.mao & suffix
                    sz = g.MeasureString(txt, fnt, 1000, sf)
                    tx = (x0 + 153) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                    g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                End If
                If Val(PrintスラブList(PrintスラブRow + 1, 51)) > 0 Then
                    txt = Trim(PrintスラブList(PrintスラブRow + 1, 47))
                    txt = txt & ma.ml.kfs & PrintスラブList(PrintスラブRow + 1, 51) & ma.ml.mao & suffix
                    sz = g.MeasureString(txt, fnt, 1000, sf)
                    tx = (x0 + 171) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                    g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                End If
            End If

            ' Back to 9 pt for the ΣҒ label, then 7 pt again for the cell text.
            fnt = New Font(ma.ml.ntc, 9, FontStyle.Regular)
            y += 2.5
            linePen.Width = 0.1
            g.DrawLine(linePen, x0 + 12, y, x0 + 180, y)
            y += 2.5
            txt = ma.ml.ΣҒ
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 + 15 : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            fnt = New Font(ma.ml.ntc, 7, FontStyle.Regular)
            ' suffix is chosen again for the first beam because the pair branch above may have
            ' replaced it with the second beam's value.
            If PrintスラブList(PrintスラブRow, 56) = 1 Then
                suffix = ma.ml.oxk
            Else
                suffix = ma.ml.owy
            End If
            ' Unlike the row above, these cells are printed without a > 0 test. They use columns
            ' 52 to 55 with the same prefixes from columns 44 to 47, so an empty count still
            ' prints the prefix, kfs, mao and suffix.
            txt = Trim(PrintスラブList(PrintスラブRow, 44))
            txt = txt & ma.ml.kfs & PrintスラブList(PrintスラブRow, 52) & ma.ml.mao & suffix
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 45) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = Trim(PrintスラブList(PrintスラブRow, 45))
            txt = txt & ma.ml.kfs & PrintスラブList(PrintスラブRow, 53) & ma.ml.mao & suffix
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 63) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = Trim(PrintスラブList(PrintスラブRow, 46))
            txt = txt & ma.ml.kfs & PrintスラブList(PrintスラブRow, 54) & ma.ml.mao & suffix
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 81) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            txt = Trim(PrintスラブList(PrintスラブRow, 47))
            txt = txt & ma.ml.kfs & PrintスラブList(PrintスラブRow, 55) & ma.ml.mao & suffix
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = (x0 + 99) - (sz.Width / 2) : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            If hasPair Then
                If PrintスラブList(PrintスラブRow + 1, 56) = 1 Then
                    suffix = ma.ml.oxk
                Else
                    suffix = ma.ml.owy
                End If
                txt = Trim(PrintスラブList(PrintスラブRow + 1, 44))
                txt = txt & ma.ml.kfs & PrintスラブList(PrintスラブRow + 1, 52) & ma.ml.mao & suffix
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 117) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = Trim(PrintスラブList(PrintスラブRow + 1, 45))
                txt = txt & ma.ml.kfs & PrintスラブList(PrintスラブRow + 1, 53) & ma.ml.mao & suffix
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 135) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = Trim(PrintスラブList(PrintスラブRow + 1, 46))
                txt = txt & ma.ml.kfs & PrintスラブList(PrintスラブRow + 1, 54) & ma.ml.mao & suffix
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 153) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
                txt = Trim(PrintスラブList(PrintスラブRow + 1, 47))
                txt = txt & ma.ml.kfs & PrintスラブList(PrintスラブRow + 1, 55) & ma.ml.mao & suffix
                sz = g.MeasureString(txt, fnt, 1000, sf)
                tx = (x0 + 171) - (sz.Width / 2) : ty = y - (sz.Height / 2)
                g.DrawString(txt, fnt, Brushes.Black, tx, ty)
            End If
            fnt = New Font(ma.ml.ntc, 9, FontStyle.Regular)

            ' Closes the block with 0.3 mm bottom and side borders from yTop, then hairline
            ' dividers. x0 + 36 and x0 + 108 run from yTop and separate the label area and the two
            ' beams. x0 + 12 starts at yRow. The quarter and half dividers start at yCol, set
            ' before the slab sto row, so they cover that row and the str, Τº and ΣҒ rows.
            y += 2.5
            linePen.Width = 0.3
            g.DrawLine(linePen, x0, y, x0 + 180, y)
            g.DrawLine(linePen, x0, yTop, x0, y)
            g.DrawLine(linePen, x0 + 180, yTop, x0 + 180, y)
            linePen.Width = 0.1
            g.DrawLine(linePen, x0 + 12, yRow, x0 + 12, y)
            g.DrawLine(linePen, x0 + 36, yTop, x0 + 36, y)
            g.DrawLine(linePen, x0 + 54, yCol, x0 + 54, y)
            g.DrawLine(linePen, x0 + 72, yCol, x0 + 72, y)
            g.DrawLine(linePen, x0 + 90, yCol, x0 + 90, y)
            g.DrawLine(linePen, x0 + 108, yTop, x0 + 108, y)
            g.DrawLine(linePen, x0 + 126, yCol, x0 + 126, y)
            g.DrawLine(linePen, x0 + 144, yCol, x0 + 144, y)
            g.DrawLine(linePen, x0 + 162, yCol, x0 + 162, y)
            ' The loop stops at row 8 because rows 8 and 9 are the last possible pair. Otherwise
            ' it goes on while row PrintスラブRow + 2 has a name, and ends after the third block. PrintスラブRow is not
            ' advanced on exit, so the notes below test the last pair drawn.
            If PrintスラブRow = 8 Then
                Exit Do
            ElseIf PrintスラブList(PrintスラブRow + 2, 0) <> "" Then
                rows += 1
                If rows = 3 Then Exit Do
            Else
                Exit Do
            End If

            ' Moves to the next pair. This is reached only when row PrintスラブRow + 2 has a name and
            ' fewer than three blocks are done. The 2 mm added to y is the gap before the next
            ' block's heavy top rule.
            PrintスラブRow += 2
            y += 2

        Loop

        ' yNote starts at the bottom of the last block and drives the left-hand notes at x0, while
        ' y drives the right-hand notes at x0 + 108, so the two columns stack independently.
        yNote = y
        y += 2.5
        fnt = New Font(ma.ml.ntc, 7, FontStyle.Regular)
        ' sts and ΣҰ are always printed, 2.5 and 5.5 mm below the table. stt follows 3 mm lower
        ' only when either beam of the final pair has kjj in column 57.
        txt = ma.ml.sts
        sz = g.MeasureString(txt, fnt, 1000, sf)
        tx = x0 + 108 : ty = y - (sz.Height / 2)
        g.DrawString(txt, fnt, Brushes.Black, tx, ty)
        y += 3
        txt = ma.ml.ΣҰ
        sz = g.MeasureString(txt, fnt, 1000, sf)
        tx = x0 + 108 : ty = y - (sz.Height / 2)
        g.DrawString(txt, fnt, Brushes.Black, tx, ty)
        If PrintスラブList(PrintスラブRow, 57) = ma.ml.kjj Or PrintスラブList(PrintスラブRow + 1, 57) = ma.ml.kjj Then
            y += 3
            txt = ma.ml.stt
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 + 108 : ty = y - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
        End If

        ' marks is cleared so that only codes found in this page's row range count.
        marks(0) = "" : marks(1) = "" : marks(2) = ""
        ' BetaPrintSheetNo = 2 searches rows 6 to 9 and any other value searches rows 0 to 5. The range is
        ' fixed and does not follow PrintスラブRow.
        If BetaPrintSheetNo = 2 Then
            ' BetaPrintSheetNo still holds the value left by the previous call, because it is
            ' updated only at the end of the method. With PrintスラブRow starting at 0, the first
            ' page draws pairs 0, 2 and 4 (rows 0 to 5) and the second draws 6 and 8 (rows 6 to
            ' 9), matching these two ranges.
            idx = 6
            Do
                ' Each row matches at most one code, tested in ElseIf order on trimmed column 1. A
                ' slot is filled once any row in the range holds its code, and a repeated code
                ' only sets the slot again.
                If Trim(PrintスラブList(idx, 1)) = ma.ml.kzt Then
                    marks(0) = ma.ml.kzt
                ElseIf Trim(PrintスラブList(idx, 1)) = ma.ml.Б Then
                    marks(1) = ma.ml.Б
                ElseIf Trim(PrintスラブList(idx, 1)) = ma.ml.Њ Then
                    marks(2) = ma.ml.Њ
                End If
                idx += 1
                If idx > 9 Then Exit Do
            Loop
        Else
            idx = 0
            Do
                If Trim(PrintスラブList(idx, 1)) = ma.ml.kzt Then
                    marks(0) = ma.ml.kzt
                ElseIf Trim(PrintスラブList(idx, 1)) = ma.ml.Б Then
                    marks(1) = ma.ml.Б
                ElseIf Trim(PrintスラブList(idx, 1)) = ma.ml.Њ Then
                    marks(2) = ma.ml.Њ
                End If
                idx += 1
                If idx > 5 Then Exit Do
            Loop
        End If
        ' The notes for column 1 codes go in the left column. The first note printed sits 2.5 mm
        ' below yNote and each later note 3 mm further. With kzt and Њ found, Σұ lands at yNote +
        ' 2.5 and Σҳ at yNote + 5.5. With Б alone, ΣҲ lands at yNote + 2.5.
        If marks(0) = ma.ml.kzt Then
            txt = ma.ml.Σұ
            yNote += 2.5
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 : ty = yNote - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
        End If
        If marks(1) = ma.ml.Б Then
            If marks(0) = "" And marks(1) = ma.ml.Б Then
                yNote += 2.5
            ElseIf marks(0) = ma.ml.kzt And marks(1) = ma.ml.Б Then
                yNote += 3
            End If
            txt = ma.ml.ΣҲ
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 : ty = yNote - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
        End If
        If marks(2) = ma.ml.Њ Then
            ' Σҳ takes the 2.5 mm first step only when neither earlier note was printed.
            If marks(0) = "" And marks(1) = "" And marks(2) = ma.ml.Њ Then
                yNote += 2.5
            Else
                yNote += 3
            End If
            txt = ma.ml.Σҳ
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 : ty = yNote - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
        End If

        ' A second search over the same row range, this time on trimmed column 2 with three other
        ' codes.
        marks(0) = "" : marks(1) = "" : marks(2) = ""
        If BetaPrintSheetNo = 2 Then
            idx = 6
            Do
                If Trim(PrintスラブList(idx, 2)) = ma.ml.ΣҸ Then
                    marks(0) = ma.ml.ΣҸ
                ElseIf Trim(PrintスラブList(idx, 2)) = ma.ml.Σҹ Then
                    marks(1) = ma.ml.Σҹ
                ElseIf Trim(PrintスラブList(idx, 2)) = ma.ml.ΣҺ Then
                    marks(2) = ma.ml.ΣҺ
                End If
                idx += 1
                If idx > 9 Then Exit Do
            Loop
        Else
            idx = 0
            Do
                If Trim(PrintスラブList(idx, 2)) = ma.ml.ΣҸ Then
                    marks(0) = ma.ml.ΣҸ
                ElseIf Trim(PrintスラブList(idx, 2)) = ma.ml.Σҹ Then
                    marks(1) = ma.ml.Σҹ
                ElseIf Trim(PrintスラブList(idx, 2)) = ma.ml.ΣҺ Then
                    marks(2) = ma.ml.ΣҺ
                End If
                idx += 1
                If idx > 5 Then Exit Do
            Loop
        End If
        ' These notes continue below the earlier ones with a fixed 3 mm step and no 2.5 mm first
        ' step. If no column 1 note was printed, Σһ lands at yNote + 3. After Σұ alone, it lands
        ' at yNote + 5.5.
        If marks(0) = ma.ml.ΣҸ Then
            txt = ma.ml.Σһ : yNote += 3
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 : ty = yNote - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
        End If
        If marks(1) = ma.ml.Σҹ Then
            txt = ma.ml.ΣӘ : yNote += 3
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 : ty = yNote - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
        End If
        If marks(2) = ma.ml.ΣҺ Then
            txt = ma.ml.Σә : yNote += 3
            sz = g.MeasureString(txt, fnt, 1000, sf)
            tx = x0 : ty = yNote - (sz.Height / 2)
            g.DrawString(txt, fnt, Brushes.Black, tx, ty)
        End If

        fnt = New Font(ma.ml.ntc, 9, FontStyle.Regular)

        ' Prepares the next call. If rows remain after this page, PrintスラブRow moves past the last drawn
        ' pair to the first undrawn one and BetaPrintSheetNo becomes 2. If the last drawn pair is row 8, or row
        ' PrintスラブRow + 2 has no name, the report ends with BetaPrintSheetNo = 1 and PrintスラブRow left on the last drawn pair.
        If PrintスラブRow = 8 Then
            ' This test repeats the loop's exit test, so sheet 2 is set only after a page that
            ' stopped at its third block while named rows remained.
            BetaPrintSheetNo = 1
        ElseIf PrintスラブList(PrintスラブRow + 2, 0) <> "" Then
            ' Example with rows 0 to 9 all named: the first call draws 0, 2 and 4, exits with
            ' PrintスラブRow = 4, finds row 6 named, and leaves 6 and sheet 2. The second call draws
            ' 6 and 8, exits at 8 and sets sheet 1.
            PrintスラブRow += 2
            BetaPrintSheetNo = 2
        Else
            BetaPrintSheetNo = 1
        End If

        ' After this the caller must not draw on g again.
        g.Dispose()

    End Sub

End Class
