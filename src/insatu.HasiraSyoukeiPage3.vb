' Prints a multi-table report page onto the Graphics surface aa, reading every figure live from
' maincad's text boxes, labels and combo boxes and pairing them with fixed strings from ml. A
' single method moves the shared cursor bqx down the page in 2.5-unit half-rows and centres each
' text on the cursor. It records row positions in bqy, ColumnLineTopY and bra so that vertical
' rules can be drawn after the rows they must reach. A load table is always drawn. Two further
' tables and their formula notes depend on maincad.Check柱負担4印刷, and a last table with a wrapped
' notes box is drawn unless maincad.Check柱負担5印刷 is checked. Second-floor (２階) content appears only
' when mh.Kaidate is 1, and Check柱小径数式有 adds extra strings beside many values.
Imports KabeChk6.ma

Partial Public Class insatu
    Inherits System.Windows.Forms.Form

#Region "印刷 設計者情報Ver3 1/4"

    ''' <summary>
    ''' Draws the column-load report onto aa from fixed offsets relative to mh.PLeft and mh.PTop,
    ''' with every table 180 units wide. The vertical cursor bqx and the saved row positions bqy,
    ''' ColumnLineTopY and bra are not declared in this method, so their last values remain after it returns.
    ''' Every value is read from maincad controls at print time.
    ''' </summary>
    Private Sub 柱小径描画3(ByVal aa As Graphics)
        ' bvw holds the current font. Every size change disposes the old Font before creating the
        ' new one, and the Dispose calls at the end release whichever font is current then. Any
        ' new font switch must keep this dispose-then-create pairing, or the replaced Font objects
        ' are left undisposed.
        Dim bvw As Font
        ' bvx serves only as the loop counter for the wrapped note lines in the last table.
        Dim bvx As Integer
        ' bvy carries the point size passed to the next New Font. Changing it has no effect on
        ' output until a font is created from it.
        Dim bvy As Single
        Dim bvz As System.Drawing.SolidBrush
        ' The pen's Width is state on this one object and is switched between 0.3 for the frame
        ' and section rules and 0.1 for the inner grid. After every heavy line the width must go
        ' back to 0.1, or later inner lines print heavy. FromOle of RGB(0,0,0) yields black.
        Dim bwa As New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        bvz = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        '【】（タイトル）

        bvy = 9
        ' This 9-point font is disposed a few lines below before anything is drawn, because the
        ' title uses 12 points.
        bvw = New Font(mh.InsatuFont, bvy, FontStyle.Regular)
        Dim bwb, bwc As Single
        ' bwe is a default StringFormat used in every MeasureString call. The 5000 layout width
        ' passed with it is wide enough that the short strings here are measured as one unwrapped
        ' line.
        Dim bwe As New StringFormat

        bvx = 0

        bvy = 12
        bvw.Dispose()
        bvw = New Font(mh.InsatuFont, bvy, FontStyle.Regular)
        btv = ml.ΜБ
        ' MeasureString returns the size in aa's current page units. Every offset in this method
        ' (180, 6, 2.5, 3.5 and the column positions) is in those same units, so the whole layout
        ' follows whatever PageUnit the caller set on aa.
        Dim bwf As System.Drawing.SizeF = aa.MeasureString(btv, bvw, 5000, bwe)
        ' The title is centred in the 180-wide frame. A measured width of 40 gives PLeft + (180 -
        ' 40) / 2 = PLeft + 70, so the text spans +70 to +110.
        bwb = mh.PLeft + (180 - bwf.Width) / 2
        ' The title's top edge sits at PTop itself rather than being centred on a cursor. The
        ' first rule, 6 below, leaves room for the 12-point line.
        bwc = mh.PTop
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        bvy = 9
        bvw.Dispose()
        bvw = New Font(mh.InsatuFont, bvy, FontStyle.Regular)

        bwa.Width = 0.1
        bqx = mh.PTop + 6
        ' bqy keeps the frame's top so the two heavy outer verticals can be drawn from it once the
        ' table's bottom is known.
        bqy = bqx
        bwa.Width = 0.3
        aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        ' The row pattern used throughout: step 2.5 to the row centre, draw text at bqx minus half
        ' its height so it is centred vertically, then step 2.5 to the bottom rule. Rows are
        ' therefore 5 high. For example, text 3.2 high at bqx = 10 occupies 8.4 to 11.6.
        bqx = bqx + 2.5
        btv = ml.ttn
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        ' Left-aligned labels start 3 units inside the left frame line.
        bwb = mh.PLeft + 3
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        bqx = bqx + 2.5
        ' ColumnLineTopY marks the bottom of the heading row. The vertical lines drawn later from ColumnLineTopY start
        ' here, so the header area is not crossed by them.
        ColumnLineTopY = bqx
        ' The pen is still 0.3 here, so the rule under the first row is heavy. The width drops to
        ' 0.1 straight after, for the header grid.
        aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        bwa.Width = 0.1

        ' The header holds two text lines, one at this cursor and one 3.5 lower, followed by 2.5
        ' to the rule. That makes the header 8.5 tall instead of 5.
        bqx = bqx + 2.5

        btv = ml.nuv
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        ' Centred cells use x = centre - width / 2. +110 and +130 lie midway between the later
        ' verticals at +100/+120 and +120/+140. +160 is the middle of +140 to +180, because the
        ' +160 vertical only starts below the header at bra.
        bwb = mh.PLeft + 110 - bwf.Width / 2
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        btv = ml.И
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 130 - bwf.Width / 2
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        btv = ml.ΞШ
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 160 - bwf.Width / 2
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        ' mh.建物用途Chk chooses which of two ml strings heads the left block. Both are placed the
        ' same way.
        If mh.建物用途Chk = True Then
            btv = ml.ntd
        Else
            btv = ml.ªΤ
        End If
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 3
        ' The left-block header cells use bqx + 1.5. This falls roughly midway between the first
        ' header line and the second one 3.5 below, so these single-line labels span the two-line
        ' header.
        bwc = bqx + 1.5 - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        btv = ml.lhq
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        ' +50 is the middle of the +40 to +60 cell and +70 the middle of +60 to +80, matching the
        ' verticals at +40, +60 and +80 drawn later.
        bwb = mh.PLeft + 50 - bwf.Width / 2
        bwc = bqx + 1.5 - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        ' When mh.Kaidate is not 1, the +60 to +80 header cell stays blank. The grid lines are
        ' drawn the same either way.
        If mh.Kaidate = 1 Then
            btv = ml.lhr
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 70 - bwf.Width / 2
            bwc = bqx + 1.5 - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
        End If

        bqx = bqx + 3.5

        btv = ml.nvx
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 110 - bwf.Width / 2
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        btv = ml.lyc
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 130 - bwf.Width / 2
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        btv = ml.ΞЩ
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 160 - bwf.Width / 2
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        bqx = bqx + 2.5
        ' bra is the rule under the two-line header. The vertical at +160 starts from here and not
        ' from ColumnLineTopY, so it does not split the header cell.
        bra = bqx
        aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 160, bqx)

        bqx = bqx + 2.5
        btv = ml.ΞЪ
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 3
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
        ' With Check柱小径数式有 checked, an extra ml string is drawn left-aligned at +40, the start of
        ' the value cell, ahead of the right-aligned number.
        If Check柱小径数式有.Checked = True Then
            btv = ml.ΞЫ
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 40
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
        End If

        ' Val reads only the leading number of the text, so empty or non-numeric input prints as 0
        ' in the ml.lmt format. x = PLeft + 57 - width right-aligns the value 3 units short of the
        ' +60 vertical; a width of 8 gives x = PLeft + 49.
        btv = Format(Val(maincad.Text詳細柱負担１階階高.Text), ml.lmt)
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 57 - bwf.Width
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        If mh.Kaidate = 1 Then
            If Check柱小径数式有.Checked = True Then
                btv = ml.ΞЬ
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 60
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
            End If

            ' The second-floor counterpart ends at +77, 3 units short of +80. It and its optional
            ' prefix at +60 appear only when mh.Kaidate is 1.
            btv = Format(Val(maincad.Text詳細柱負担２階階高.Text), ml.lmt)
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 77 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
        End If

        ' The right-hand block starts at +80. It has a label at +83 and three figures
        ' right-aligned to +117, +137 and +157, each 3 short of the verticals at +120, +140 and
        ' +160.
        btv = ml.ΞЭ
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 83
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        ' The two format strings ml.kfa and ml.lmt are fixed per column: weights and areas here
        ' use ml.kfa, while the load figure uses ml.lmt whatever the value.
        btv = Format(Val(maincad.Label詳細柱負担Ｒ階屋根重量.Text), ml.kfa)
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 117 - bwf.Width
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        btv = Format(Val(maincad.Label詳細柱負担Ｒ階屋根面積.Text), ml.kfa)
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 137 - bwf.Width
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        btv = Format(Val(maincad.Label詳細柱負担Ｒ階屋根荷重.Text), ml.lmt)
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 157 - bwf.Width
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        ' In this row the +160 to +180 cell holds a fixed ml string centred at +170, where the
        ' later rows put a fourth right-aligned figure at +177.
        btv = ml.Βҗ
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 170 - bwf.Width / 2
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        bqx = bqx + 2.5
        brb = bqx
        aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        bqx = bqx + 2.5
        btv = ml.ΞЮ
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 3
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
        If Check柱小径数式有.Checked = True Then
            btv = ml.orw
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 40
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
        End If

        btv = Format(Val(maincad.Text詳細柱負担１階横架.Text), ml.lmt)
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 57 - bwf.Width
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        If mh.Kaidate = 1 Then
            If Check柱小径数式有.Checked = True Then
                btv = ml.orx
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 60
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
            End If

            btv = Format(Val(maincad.Text詳細柱負担２階横架.Text), ml.lmt)
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 77 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
        End If

        ' The right half of this row is drawn only when mh.Kaidate is 1. The left half, with the
        ' first-floor value, prints either way, and the cursor and rules advance regardless.
        If mh.Kaidate = 1 Then
            btv = ml.ΞЯ
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 83
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = Format(Val(maincad.Label詳細柱負担２階外壁重量.Text), ml.kfa)
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 117 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = Format(Val(maincad.Label詳細柱負担２階外壁面積.Text), ml.kfa)
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 137 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = Format(Val(maincad.Label詳細柱負担２階外壁荷重.Text), ml.lmt)
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 157 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            ' A fourth figure, right-aligned to +177, fills the +160 to +180 cell in this and the
            ' following body rows.
            btv = Format(Val(maincad.Label詳細柱負担２階外壁荷重2.Text), ml.lmt)
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 177 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
        End If

        bqx = bqx + 2.5
        aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        bqx = bqx + 2.5

        btv = ml.Ξа
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 3
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        ' This row has no Check柱小径数式有 prefixes. The first-floor value always prints, while the
        ' second-floor value and the right block depend on mh.Kaidate.
        btv = Format(Val(maincad.Text詳細柱負担１階床面積.Text), ml.kfa)
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 57 - bwf.Width
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        If mh.Kaidate = 1 Then
            btv = Format(Val(maincad.Text詳細柱負担２階床面積.Text), ml.kfa)
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 77 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = ml.Ξб
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 83
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            ' VB's And evaluates both operands, and the result is True only when KeisanHoho is
            ' exactly 11 and the check is set. Otherwise the same ml.Ξв string fills both the +100
            ' and +120 cells instead of the two figures.
            If mh.KeisanHoho = 11 And mh.建物重量選択Chk = True Then
                btv = Format(Val(maincad.Label詳細柱負担２階内壁重量.Text), ml.kfa)
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 117 - bwf.Width
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = Format(Val(maincad.Label詳細柱負担２階内壁面積.Text), ml.kfa)
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 137 - bwf.Width
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
            Else
                btv = ml.Ξв
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 117 - bwf.Width
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
                ' The string is measured again and gives the same width, so both cells get
                ' identical right alignment.
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 137 - bwf.Width
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
            End If

            btv = Format(Val(maincad.Label詳細柱負担２階内壁荷重.Text), ml.lmt)
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 157 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = Format(Val(maincad.Label詳細柱負担２階内壁荷重2.Text), ml.lmt)
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 177 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
        End If

        bqx = bqx + 2.5

        ' This vertical separates the first-floor and second-floor value columns only from ColumnLineTopY
        ' down to this rule. The rows below use the full width from +40 to +80 for the load-area
        ' figure.
        aa.DrawLine(bwa, mh.PLeft + 60, ColumnLineTopY, mh.PLeft + 60, bqx)
        ' This full-width rule closes the storey rows; everything to the left of +80 below it
        ' belongs to the load-area cell.
        aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)

        bqx = bqx + 2.5

        btv = ml.Ξг
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 3
        ' The left half of the load-area row spans two body rows. Its text is centred at bqx +
        ' 2.5, on the boundary between them, and the rule between those rows is drawn only from
        ' +80 rightward. The merged cell is therefore 10 tall.
        bwc = bqx + 2.5 - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        btv = ml.Ξд
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 40
        bwc = bqx + 2.5 - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        ' The load area is centred at +60 within the merged +40 to +80 cell, because the +60
        ' vertical stopped above this row. A width of 10 gives x = PLeft + 55.
        btv = Format(Val(maincad.Text詳細柱負担負担面積.Text), ml.kfa)
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 60 - bwf.Width / 2
        bwc = bqx + 2.5 - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        ' The right-half cells beside the merged cell are ordinary 5-tall rows centred at bqx, not
        ' bqx + 2.5.
        If mh.Kaidate = 1 Then
            btv = ml.Ξе
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 83
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = Format(Val(maincad.Label詳細柱負担２階床重量.Text), ml.kfa)
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 117 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = Format(Val(maincad.Label詳細柱負担２階床面積.Text), ml.kfa)
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 137 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = Format(Val(maincad.Label詳細柱負担２階床荷重.Text), ml.lmt)
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 157 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            ' In the second-floor floor row, ml.Ξв fills the +160 to +180 cell instead of a fourth
            ' figure.
            btv = ml.Ξв
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 177 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
        End If

        bqx = bqx + 2.5
        ' This rule runs only from +80 so that it does not cut through the merged left cell.
        aa.DrawLine(bwa, mh.PLeft + 80, bqx, mh.PLeft + 180, bqx)

        bqx = bqx + 2.5

        btv = ml.Ξж
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 83
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        ' The first-floor exterior row of the right block is drawn whatever mh.Kaidate holds.
        btv = Format(Val(maincad.Label詳細柱負担１階外壁重量.Text), ml.kfa)
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 117 - bwf.Width
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        btv = Format(Val(maincad.Label詳細柱負担１階外壁面積.Text), ml.kfa)
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 137 - bwf.Width
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        btv = Format(Val(maincad.Label詳細柱負担１階外壁荷重.Text), ml.lmt)
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 157 - bwf.Width
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        btv = Format(Val(maincad.Label詳細柱負担１階外壁荷重2.Text), ml.lmt)
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 177 - bwf.Width
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        bqx = bqx + 2.5
        ' The +40 vertical is drawn only now, from ColumnLineTopY to the bottom of the load-area rows, after
        ' the last row that needs it.
        aa.DrawLine(bwa, mh.PLeft + 40, ColumnLineTopY, mh.PLeft + 40, bqx)
        aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)


        bqx = bqx + 2.5
        ' When the load-area text parses to exactly 5, an extra ml string is printed at 7 points
        ' in the font family named by ml.ntc, centred at +60 below the load table. The 9-point
        ' font is restored immediately so later text keeps its size.
        If Val(maincad.Text詳細柱負担負担面積.Text) = 5 Then
            bvw.Dispose()
            bvw = New Font(ml.ntc, 7, FontStyle.Regular)
            btv = ml.Ξз
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 60 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
            bvw.Dispose()
            bvw = New Font(mh.InsatuFont, 9, FontStyle.Regular)
        End If

        ' From here down, rows exist only in the right block. The area left of +80 below the
        ' full-width rule stays empty, apart from the optional text above, but lies inside the
        ' outer frame drawn at the end.
        btv = ml.Ξи
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 83
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        ' This is the same condition as in the second-floor inner-wall row. Failing it puts ml.Ξв
        ' in both the +100 and +120 cells.
        If mh.KeisanHoho = 11 And mh.建物重量選択Chk = True Then
            btv = Format(Val(maincad.Label詳細柱負担１階内壁重量.Text), ml.kfa)
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 117 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = Format(Val(maincad.Label詳細柱負担１階内壁面積.Text), ml.kfa)
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 137 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
        Else
            btv = ml.Ξв
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 117 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 137 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
        End If

        btv = Format(Val(maincad.Label詳細柱負担１階内壁荷重.Text), ml.lmt)
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 157 - bwf.Width
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        btv = Format(Val(maincad.Label詳細柱負担１階内壁荷重2.Text), ml.lmt)
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 177 - bwf.Width
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        bqx = bqx + 2.5
        aa.DrawLine(bwa, mh.PLeft + 80, bqx, mh.PLeft + 180, bqx)
        ' These verticals are drawn after the last body row so they reach it. Those at +100 to
        ' +140 start at ColumnLineTopY; the one at +160 starts at bra, under the header.
        aa.DrawLine(bwa, mh.PLeft + 100, ColumnLineTopY, mh.PLeft + 100, bqx)
        aa.DrawLine(bwa, mh.PLeft + 120, ColumnLineTopY, mh.PLeft + 120, bqx)
        aa.DrawLine(bwa, mh.PLeft + 140, ColumnLineTopY, mh.PLeft + 140, bqx)
        aa.DrawLine(bwa, mh.PLeft + 160, bra, mh.PLeft + 160, bqx)

        ' Two 2.5 steps with no text leave a blank 5-unit band between the load rows and the
        ' support-load rows. Only the +80 vertical and the outer frame cross it.
        bqx = bqx + 2.5


        bqx = bqx + 2.5

        ' bra is moved to the top of the support-load rows. The verticals at +130 and +155 drawn
        ' after them start here, so they do not cross the band or the rows above.
        bra = bqx
        aa.DrawLine(bwa, mh.PLeft + 80, bqx, mh.PLeft + 180, bqx)

        bqx = bqx + 2.5
        btv = ml.Βғ
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        ' +142.5 is midway between the +130 and +155 verticals, and +167.5 midway between +155 and
        ' +180.
        bwb = mh.PLeft + 142.5 - bwf.Width / 2
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        btv = ml.Βґ
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 167.5 - bwf.Width / 2
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        bqx = bqx + 2.5
        aa.DrawLine(bwa, mh.PLeft + 80, bqx, mh.PLeft + 180, bqx)

        bqx = bqx + 2.5
        ' Unlike the three-row blocks later on, this row keeps its space and rules when mh.Kaidate
        ' is not 1, because the cursor steps happen outside the If. Only the text is omitted.
        If mh.Kaidate = 1 Then
            btv = ml.Ξй
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)


            bwb = mh.PLeft + 83
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
            btv = Format(Val(maincad.Label詳細柱負担２階支持荷重.Text), ml.lmt)
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            ' The figures are right-aligned to +152 and +177, 3 short of the +155 and +180
            ' verticals.
            bwb = mh.PLeft + 152 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
            btv = Format(Val(maincad.Label詳細柱負担２階支持荷重2.Text), ml.lmt)
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 177 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
        End If

        bqx = bqx + 2.5
        aa.DrawLine(bwa, mh.PLeft + 80, bqx, mh.PLeft + 180, bqx)

        bqx = bqx + 2.5

        btv = ml.Ξк
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 83
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        btv = Format(Val(maincad.Label詳細柱負担１階支持荷重.Text), ml.lmt)
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 152 - bwf.Width
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        btv = Format(Val(maincad.Label詳細柱負担１階支持荷重2.Text), ml.lmt)
        bwf = aa.MeasureString(btv, bvw, 5000, bwe)
        bwb = mh.PLeft + 177 - bwf.Width
        bwc = bqx - bwf.Height / 2
        aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

        bqx = bqx + 2.5
        bwa.Width = 0.3
        ' The closing rule and both outer frame lines are heavy. The outer verticals run from bqy,
        ' the rule under the title, down to here.
        aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)
        aa.DrawLine(bwa, mh.PLeft, bqy, mh.PLeft, bqx)
        aa.DrawLine(bwa, mh.PLeft + 180, bqy, mh.PLeft + 180, bqx)

        ' The heavy vertical at +80 separates the left-hand input block from the load columns,
        ' from ColumnLineTopY to the bottom.
        aa.DrawLine(bwa, mh.PLeft + 80, ColumnLineTopY, mh.PLeft + 80, bqx)
        bwa.Width = 0.1
        ' These two thin verticals start at bra, the top of the support-load rows.
        aa.DrawLine(bwa, mh.PLeft + 130, bra, mh.PLeft + 130, bqx)
        aa.DrawLine(bwa, mh.PLeft + 155, bra, mh.PLeft + 155, bqx)

        ' The next two tables are drawn only when maincad.Check柱負担4印刷 is checked. They begin 5
        ' below the first frame, and bqy is reset to their top for their own closing outer lines.
        If maincad.Check柱負担4印刷.Checked = True Then


            bqx = bqx + 5
            bqy = bqx

            bwa.Width = 0.3
            aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)
            bwa.Width = 0.1

            bqx = bqx + 2.5
            btv = ml.Ξл
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 3
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            ' ml.Ξм is printed at +130 on the heading row when any one of the six diameter labels,
            ' three per floor, has BackColor RGB(255,192,128). The second-floor labels are tested
            ' even when mh.Kaidate is not 1. System.Drawing Color equality also compares whether a
            ' colour is a named one, so only a BackColor built from these ARGB values matches.
            If maincad.Label柱負担２径２階小径1.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer)) Or maincad.Label柱負担２径２階小径2.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer)) Or maincad.Label柱負担２径２階小径3.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer)) Or maincad.Label柱負担２径１階小径1.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer)) Or maincad.Label柱負担２径１階小径2.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer)) Or maincad.Label柱負担２径１階小径3.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer)) Then
                btv = ml.Ξм
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 130
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
            End If

            bqx = bqx + 2.5
            ' ColumnLineTopY is reset to the header top of this table. Its verticals at +10, +60, +90, +130
            ' and +155 start here.
            ColumnLineTopY = bqx
            aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)

            ' Cells that span both header lines again use bqx + 1.5. The last two columns instead
            ' have two separate lines, at bqx and 3.5 lower.
            bqx = bqx + 2.5
            btv = ml.lmh
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            ' Header centres are midpoints of the columns bounded by +0, +10, +60, +90, +130, +155
            ' and +180: +5, +35, +75, +110, +142.5 and +167.5. For example, (60 + 90) / 2 = 75.
            bwb = mh.PLeft + 5 - bwf.Width / 2
            bwc = bqx + 1.5 - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = ml.ΞЅ
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 35 - bwf.Width / 2
            bwc = bqx + 1.5 - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = ml.ΒЬ
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 75 - bwf.Width / 2
            bwc = bqx + 1.5 - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = ml.Ξн
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 110 - bwf.Width / 2
            bwc = bqx + 1.5 - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = ml.Ξо
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 142.5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
            btv = ml.Ξп
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 167.5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)


            bqx = bqx + 3.5
            btv = ml.Ξр
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 142.5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
            btv = ml.Ξс
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 167.5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            ' bra marks the heavy rule under this header. The +15 vertical starts from it and so
            ' divides the body only.
            bqx = bqx + 2.5
            bra = bqx
            bwa.Width = 0.3
            aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)
            bwa.Width = 0.1

            bqx = bqx + 2.5

            ' The second-floor block of three rows appears only when mh.Kaidate is 1. Here the
            ' cursor steps lie inside the If, so without it the first-floor block moves up rather
            ' than leaving a gap.
            If mh.Kaidate = 1 Then
                btv = ml.mzp
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                ' ml.mzp is printed once, on the first row, in the +0 to +10 cell. The row rules
                ' start at +10, so that cell is not split across the floor's three rows.
                bwb = mh.PLeft + 5 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = ml.liy
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                ' +12.5 is the middle of the narrow +10 to +15 cell. That cell holds ml.liy,
                ' ml.liw and ml.liu on the three rows of each floor.
                bwb = mh.PLeft + 12.5 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                ' Combo and label texts are printed as they stand, with no Val or Format,
                ' left-aligned 3 units after the verticals at +15, +60 and +90.
                btv = maincad.Combo柱負担２径２階規格1.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 18
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Combo柱負担２径２階樹種1.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 63
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Combo柱負担２径２階等級1.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 93
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Label柱負担２径２階強度1.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 142.5 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                ' With Check柱小径数式有 checked, an extra ml string sits at +155, the left edge of the
                ' last cell, beside the centred value. It appears only on each floor's first row.
                If Check柱小径数式有.Checked = True Then
                    btv = ml.Ξт
                    bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                    bwb = mh.PLeft + 155
                    bwc = bqx - bwf.Height / 2
                    aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
                End If

                btv = maincad.Label柱負担２径２階小径1.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 167.5 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                If maincad.Label柱負担２径２階小径1.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer)) Then
                    ' The box spans +155.5 to +179.5 (width 24), 0.5 inside the +155 and +180
                    ' verticals. Vertically it runs from bqx - 2 to bqx + 2, 0.5 inside this row's
                    ' rules at bqx ± 2.5. It is drawn with the current 0.1 pen.
                    aa.DrawRectangle(bwa, mh.PLeft + 155.5, bqx - 2, 24, 4)
                End If

                bqx = bqx + 2.5
                ' Row rules start at +10 so that the floor cell holding ml.mzp stays whole.
                aa.DrawLine(bwa, mh.PLeft + 10, bqx, mh.PLeft + 180, bqx)

                bqx = bqx + 2.5

                btv = ml.liw
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 12.5 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Combo柱負担２径２階規格2.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 18
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Combo柱負担２径２階樹種2.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 63
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Combo柱負担２径２階等級2.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 93
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Label柱負担２径２階強度2.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 142.5 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Label柱負担２径２階小径2.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 167.5 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                If maincad.Label柱負担２径２階小径2.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer)) Then
                    aa.DrawRectangle(bwa, mh.PLeft + 155.5, bqx - 2, 24, 4)
                End If

                bqx = bqx + 2.5
                aa.DrawLine(bwa, mh.PLeft + 10, bqx, mh.PLeft + 180, bqx)

                bqx = bqx + 2.5

                btv = ml.liu
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 12.5 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Combo柱負担２径２階規格3.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 18
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Combo柱負担２径２階樹種3.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 63
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Combo柱負担２径２階等級3.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 93
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Label柱負担２径２階強度3.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 142.5 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Label柱負担２径２階小径3.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 167.5 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                If maincad.Label柱負担２径２階小径3.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer)) Then
                    aa.DrawRectangle(bwa, mh.PLeft + 155.5, bqx - 2, 24, 4)
                End If

                ' A heavy rule separates the second-floor block from the first-floor block. The
                ' thin width is restored right after.
                bwa.Width = 0.3

                bqx = bqx + 2.5
                aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)
                bwa.Width = 0.1

                bqx = bqx + 2.5

            End If

            ' The first-floor block is always drawn. Its layout matches the second-floor block row
            ' for row.
            btv = ml.moy
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = ml.liy
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 12.5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Combo柱負担２径１階規格1.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 18
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Combo柱負担２径１階樹種1.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 63
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Combo柱負担２径１階等級1.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 93
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Label柱負担２径１階強度1.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 142.5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            If Check柱小径数式有.Checked = True Then
                btv = ml.Ξу
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 155
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
            End If

            btv = maincad.Label柱負担２径１階小径1.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 167.5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            If maincad.Label柱負担２径１階小径1.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer)) Then
                ' A highlighted first-floor diameter gets the same 24 by 4 box as the second-floor
                ' ones.
                aa.DrawRectangle(bwa, mh.PLeft + 155.5, bqx - 2, 24, 4)
            End If

            bqx = bqx + 2.5
            aa.DrawLine(bwa, mh.PLeft + 10, bqx, mh.PLeft + 180, bqx)

            bqx = bqx + 2.5

            btv = ml.liw
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 12.5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Combo柱負担２径１階規格2.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 18
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Combo柱負担２径１階樹種2.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 63
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Combo柱負担２径１階等級2.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 93
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Label柱負担２径１階強度2.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 142.5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Label柱負担２径１階小径2.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 167.5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            If maincad.Label柱負担２径１階小径2.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer)) Then
                aa.DrawRectangle(bwa, mh.PLeft + 155.5, bqx - 2, 24, 4)
            End If

            bqx = bqx + 2.5
            aa.DrawLine(bwa, mh.PLeft + 10, bqx, mh.PLeft + 180, bqx)

            bqx = bqx + 2.5

            btv = ml.liu
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 12.5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Combo柱負担２径１階規格3.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 18
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Combo柱負担２径１階樹種3.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 63
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Combo柱負担２径１階等級3.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 93
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Label柱負担２径１階強度3.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 142.5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Label柱負担２径１階小径3.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 167.5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            If maincad.Label柱負担２径１階小径3.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer)) Then
                aa.DrawRectangle(bwa, mh.PLeft + 155.5, bqx - 2, 24, 4)
            End If

            bqx = bqx + 2.5
            bwa.Width = 0.3
            aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)
            bwa.Width = 0.1
            ' Verticals are drawn after the last row so they reach it. The +10 line starts at the
            ' header top ColumnLineTopY, while +15 starts under the header at bra, splitting the row labels
            ' only in the body.
            aa.DrawLine(bwa, mh.PLeft + 10, ColumnLineTopY, mh.PLeft + 10, bqx)
            aa.DrawLine(bwa, mh.PLeft + 15, bra, mh.PLeft + 15, bqx)
            aa.DrawLine(bwa, mh.PLeft + 60, ColumnLineTopY, mh.PLeft + 60, bqx)
            aa.DrawLine(bwa, mh.PLeft + 90, ColumnLineTopY, mh.PLeft + 90, bqx)
            aa.DrawLine(bwa, mh.PLeft + 130, ColumnLineTopY, mh.PLeft + 130, bqx)
            aa.DrawLine(bwa, mh.PLeft + 155, ColumnLineTopY, mh.PLeft + 155, bqx)

            bqx = bqx + 2.5

            bvw.Dispose()
            bvw = New Font(ml.ntc, 7, FontStyle.Regular)
            btv = ml.ΞЕ
            btv = btv & ml.Ξф
            ' The note line joins three ml strings, the load area parsed with Val and formatted
            ' with ml.kfa, and ml.nuy. It is printed at 7 points, centred at +90, the middle of
            ' the 180 width, and the 9-point font is restored after it.
            btv = btv & ml.Ξч & Format(Val(maincad.Text詳細柱負担負担面積.Text), ml.kfa) & ml.nuy

            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 90 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
            bvw.Dispose()
            bvw = New Font(mh.InsatuFont, 9, FontStyle.Regular)

            bqx = bqx + 2.5
            ' ColumnLineTopY is set to the top of the buckling table's header, where its column verticals
            ' start.
            ColumnLineTopY = bqx
            aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)

            bqx = bqx + 2.5
            btv = ml.lmh
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 5 - bwf.Width / 2
            ' This header is a single text line centred at bqx, so no + 1.5 offset is used.
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = ml.shq
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            ' Header centres +31.5, +64.5, +97.5, +130.5 and +163.5 are midpoints of the 33-wide
            ' columns bounded by +15, +48, +81, +114, +147 and +180. For example, (48 + 81) / 2 =
            ' 64.5.
            bwb = mh.PLeft + 31.5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = ml.shn
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 64.5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            bvy = 7
            bvw.Dispose()
            ' The last three headers are set at 7 points, and the 9-point font comes back right
            ' after them.
            bvw = New Font(mh.InsatuFont, bvy, FontStyle.Regular)
            btv = ml.Ξц
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 97.5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = ml.tto
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 130.5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = ml.Ξш
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 163.5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
            bvy = 9
            bvw.Dispose()
            bvw = New Font(mh.InsatuFont, bvy, FontStyle.Regular)

            bqx = bqx + 2.5
            ' bra again marks the rule under this header, where the +15 vertical starts.
            bra = bqx
            bwa.Width = 0.3
            aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)
            bwa.Width = 0.1

            bqx = bqx + 2.5

            If mh.Kaidate = 1 Then
                btv = ml.mzp
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 5 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = ml.liy
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 12.5 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                If Check柱小径数式有.Checked = True Then
                    btv = ml.Ξщ
                    bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                    ' Optional strings are left-aligned at the column starts +15, +48, +81, +114
                    ' and +147. The values are right-aligned 3 short of the next vertical, at +45,
                    ' +78, +111, +144 and +177. A value 9 wide in the +48 to +81 column spans +69
                    ' to +78.
                    bwb = mh.PLeft + 15
                    bwc = bqx - bwf.Height / 2
                    aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
                End If

                ' Label texts are printed exactly as the labels show them; no parsing or
                ' formatting is applied.
                btv = maincad.Label柱負担２径２階l52701.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 45 - bwf.Width
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                If Check柱小径数式有.Checked = True Then
                    btv = ml.Ξъ
                    bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                    bwb = mh.PLeft + 48
                    bwc = bqx - bwf.Height / 2
                    aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
                End If

                btv = maincad.Label柱負担２径２階l8661.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 78 - bwf.Width
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                If Check柱小径数式有.Checked = True Then
                    btv = ml.Ξы
                    bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                    bwb = mh.PLeft + 81
                    bwc = bqx - bwf.Height / 2
                    aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
                End If

                btv = maincad.Label柱負担２径２階WdAe1.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 111 - bwf.Width
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                If Check柱小径数式有.Checked = True Then
                    btv = ml.Ξь
                    bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                    bwb = mh.PLeft + 114
                    bwc = bqx - bwf.Height / 2
                    aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
                End If

                btv = maincad.Label柱負担２径２階座屈1.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 144 - bwf.Width
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                If Check柱小径数式有.Checked = True Then
                    btv = ml.Ξэ
                    bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                    bwb = mh.PLeft + 147
                    bwc = bqx - bwf.Height / 2
                    aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
                End If

                btv = maincad.Label柱負担２径２階細長比1.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 177 - bwf.Width
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                bqx = bqx + 2.5
                ' As in the diameter table, row rules start at +10 to keep the floor cell whole.
                aa.DrawLine(bwa, mh.PLeft + 10, bqx, mh.PLeft + 180, bqx)

                bqx = bqx + 2.5

                btv = ml.liw
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 12.5 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Label柱負担２径２階l52702.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 45 - bwf.Width
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Label柱負担２径２階l8662.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 78 - bwf.Width
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Label柱負担２径２階WdAe2.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 111 - bwf.Width
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Label柱負担２径２階座屈2.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 144 - bwf.Width
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Label柱負担２径２階細長比2.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 177 - bwf.Width
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                bqx = bqx + 2.5
                aa.DrawLine(bwa, mh.PLeft + 10, bqx, mh.PLeft + 180, bqx)

                bqx = bqx + 2.5

                btv = ml.liu
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 12.5 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Label柱負担２径２階l52703.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 45 - bwf.Width
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Label柱負担２径２階l8663.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 78 - bwf.Width
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Label柱負担２径２階WdAe3.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 111 - bwf.Width
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Label柱負担２径２階座屈3.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 144 - bwf.Width
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Label柱負担２径２階細長比3.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 177 - bwf.Width
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                bwa.Width = 0.3

                bqx = bqx + 2.5
                aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)
                bwa.Width = 0.1

                bqx = bqx + 2.5
            End If

            btv = ml.moy
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = ml.liy
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 12.5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            ' The first-floor rows mirror the second-floor ones, with their own ml strings for the
            ' optional prefixes.
            If Check柱小径数式有.Checked = True Then
                btv = ml.Ξю
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 15
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
            End If

            btv = maincad.Label柱負担２径１階l52701.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 45 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            If Check柱小径数式有.Checked = True Then
                btv = ml.Ξя
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 48
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
            End If

            btv = maincad.Label柱負担２径１階l8661.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 78 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            If Check柱小径数式有.Checked = True Then
                btv = ml.Ξё
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 81
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
            End If

            btv = maincad.Label柱負担２径１階WdAe1.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 111 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            If Check柱小径数式有.Checked = True Then
                btv = ml.Ξђ
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 114
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
            End If

            btv = maincad.Label柱負担２径１階座屈1.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 144 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            If Check柱小径数式有.Checked = True Then
                btv = ml.Ξѓ
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 147
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
            End If
            btv = maincad.Label柱負担２径１階細長比1.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 177 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            bqx = bqx + 2.5

            aa.DrawLine(bwa, mh.PLeft + 10, bqx, mh.PLeft + 180, bqx)

            bqx = bqx + 2.5

            btv = ml.liw
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 12.5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Label柱負担２径１階l52702.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 45 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Label柱負担２径１階l8662.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 78 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Label柱負担２径１階WdAe2.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 111 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Label柱負担２径１階座屈2.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 144 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Label柱負担２径１階細長比2.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 177 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            bqx = bqx + 2.5

            aa.DrawLine(bwa, mh.PLeft + 10, bqx, mh.PLeft + 180, bqx)

            bqx = bqx + 2.5

            btv = ml.liu
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 12.5 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Label柱負担２径１階l52703.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 45 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Label柱負担２径１階l8663.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 78 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Label柱負担２径１階WdAe3.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 111 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Label柱負担２径１階座屈3.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 144 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Label柱負担２径１階細長比3.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 177 - bwf.Width
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            bqx = bqx + 2.5
            bwa.Width = 0.3
            aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)
            ' The heavy outer lines run from bqy, which was set when this pair of tables began, so
            ' one frame encloses both the diameter table and the buckling table.
            aa.DrawLine(bwa, mh.PLeft, bqy, mh.PLeft, bqx)
            aa.DrawLine(bwa, mh.PLeft + 180, bqy, mh.PLeft + 180, bqx)
            bwa.Width = 0.1
            aa.DrawLine(bwa, mh.PLeft + 10, ColumnLineTopY, mh.PLeft + 10, bqx)
            aa.DrawLine(bwa, mh.PLeft + 15, bra, mh.PLeft + 15, bqx)

            ' The column verticals start at ColumnLineTopY, so they run through the header as well as the
            ' body.
            aa.DrawLine(bwa, mh.PLeft + 48, ColumnLineTopY, mh.PLeft + 48, bqx)
            aa.DrawLine(bwa, mh.PLeft + 81, ColumnLineTopY, mh.PLeft + 81, bqx)
            aa.DrawLine(bwa, mh.PLeft + 114, ColumnLineTopY, mh.PLeft + 114, bqx)
            aa.DrawLine(bwa, mh.PLeft + 147, ColumnLineTopY, mh.PLeft + 147, bqx)
            ' This leaves a 5-unit gap below the frame before the optional formula notes.
            bqx = bqx + 5


            ' With Check柱小径数式有 checked, nine ml strings are printed at 7 points, 3 apart at
            ' offsets 0 to 24, starting at +3. bqx is not advanced for them; the 30 added before
            ' the last table's title makes room instead.
            If Check柱小径数式有.Checked = True Then
                bvy = 7
                bvw.Dispose()
                bvw = New Font(mh.InsatuFont, bvy, FontStyle.Regular)
                btv = ml.Ξє
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 3
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = ml.Ξѕ
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 3
                bwc = bqx + 3 - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = ml.Ξі
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 3
                bwc = bqx + 6 - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = ml.Ξї
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 3
                bwc = bqx + 9 - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = ml.Ξј
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 3
                bwc = bqx + 12 - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = ml.Ξљ
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 3
                bwc = bqx + 15 - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = ml.Ξњ
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 3
                bwc = bqx + 18 - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
                btv = ml.Ξћ
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 3
                bwc = bqx + 21 - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = ml.Ξќ
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 3
                bwc = bqx + 24 - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                ' The second column of nine strings, at +93, appears only when mh.Kaidate is 1. It
                ' uses the same offsets as the first column.
                If mh.Kaidate = 1 Then
                    btv = ml.Ξў
                    bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                    bwb = mh.PLeft + 93
                    bwc = bqx - bwf.Height / 2
                    aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                    btv = ml.Ξџ
                    bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                    bwb = mh.PLeft + 93
                    bwc = bqx + 3 - bwf.Height / 2
                    aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                    btv = ml.ΞҐ
                    bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                    bwb = mh.PLeft + 93
                    bwc = bqx + 6 - bwf.Height / 2
                    aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                    btv = ml.Ξґ
                    bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                    bwb = mh.PLeft + 93
                    bwc = bqx + 9 - bwf.Height / 2
                    aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                    btv = ml.ΞҒ
                    bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                    bwb = mh.PLeft + 93
                    bwc = bqx + 12 - bwf.Height / 2
                    aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                    btv = ml.Ξғ
                    bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                    bwb = mh.PLeft + 93
                    bwc = bqx + 15 - bwf.Height / 2
                    aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                    btv = ml.ΞҖ
                    bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                    bwb = mh.PLeft + 93
                    bwc = bqx + 18 - bwf.Height / 2
                    aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                    btv = ml.Ξҗ
                    bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                    bwb = mh.PLeft + 93
                    bwc = bqx + 21 - bwf.Height / 2
                    aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                    btv = ml.ΞҚ
                    bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                    bwb = mh.PLeft + 93
                    bwc = bqx + 24 - bwf.Height / 2
                    aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
                End If

                bvy = 9
                bvw.Dispose()
                bvw = New Font(mh.InsatuFont, bvy, FontStyle.Regular)

            End If

        End If

        ' When maincad.Check柱負担5印刷 is checked, nothing further is drawn. The last table and the
        ' notes box appear only when it is unchecked.
        If maincad.Check柱負担5印刷.Checked = True Then

        Else

            If Check柱小径数式有.Checked = True Then
                ' The extra 30 clears the nine note lines, the last of which is centred 24 below
                ' the cursor.
                bqx = bqx + 30
            End If

            bvy = 12
            bvw.Dispose()
            bvw = New Font(mh.InsatuFont, bvy, FontStyle.Regular)
            btv = ml.ΒЛ
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            ' This uses the same title pattern as the page title: 12 points, centred in 180, top
            ' edge at the cursor, with the first rule 6 below.
            bwb = mh.PLeft + (180 - bwf.Width) / 2
            bwc = bqx
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            bvy = 9
            bvw.Dispose()
            bvw = New Font(mh.InsatuFont, bvy, FontStyle.Regular)

            bwa.Width = 0.1
            bqx = bqx + 6
            ' bqy is reset to this table's top rule. The inner verticals and the outer lines drawn
            ' at the end start from it.
            bqy = bqx
            bwa.Width = 0.3
            aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)

            bwa.Width = 0.1

            bqx = bqx + 2.5

            btv = ml.lmh
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            ' Cells are centred at +10, +40, +80, +120 and +160, the midpoints of cells bounded by
            ' +0, +20, +60, +100, +140 and +180.
            bwb = mh.PLeft + 10 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = ml.ΞЅ
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 40 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = ml.ΒЬ
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 80 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = ml.ΒЪ
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 120 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = ml.ΞР
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 160 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
            bqx = bqx + 2.5

            aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)

            bqx = bqx + 2.5

            If mh.Kaidate = 1 Then
                btv = ml.mzp
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 10 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                ' In this table the combo texts are centred rather than left-aligned.
                btv = maincad.Combo詳細柱負担２階JAS.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 40 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Combo詳細柱負担２階樹種等.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 80 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Combo詳細柱負担２階等級等.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 120 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Combo詳細柱負担２階断面寸法.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 160 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                bqx = bqx + 2.5
                aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)

                bqx = bqx + 2.5
            End If

            btv = ml.moy
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 10 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Combo詳細柱負担１階JAS.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 40 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Combo詳細柱負担１階樹種等.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 80 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Combo詳細柱負担１階等級等.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 120 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Combo詳細柱負担１階断面寸法.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 160 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            bqx = bqx + 2.5
            aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)

            ' Two thin full-width rules 0.5 apart form a double line between the two halves of the
            ' table. The verticals still run through both halves, because they are drawn from bqy
            ' at the end.
            bqx = bqx + 0.5
            aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)

            bqx = bqx + 2.5

            btv = ml.lmh
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 10 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = ml.ΞС
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 40 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = ml.ΞТ
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 80 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = ml.Βэ
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 120 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = ml.ΞУ
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 160 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
            bqx = bqx + 2.5
            aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)

            bqx = bqx + 2.5

            If mh.Kaidate = 1 Then
                btv = ml.mzp
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 10 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                ' These values are printed as they stand. Only the label in the +120 column gets a
                ' suffix appended.
                btv = maincad.Text詳細柱負担２階柱小径.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 40 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Label詳細柱負担２階二次半径.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 80 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Label詳細柱負担２階有効細.Text
                ' Val reads only the leading number of the label text, so empty or non-numeric
                ' text counts as 0. Any value below 150, 0 included, gets ml.ΞФ appended, 150
                ' gets ml.ΞЧ and above 150 ml.ΞЦ.
                If Val(btv) < 150 Then
                    btv = btv & ml.ΞФ
                ElseIf Val(btv) = 150 Then
                    btv = btv & ml.ΞЧ
                ElseIf Val(btv) > 150 Then
                    btv = btv & ml.ΞЦ
                End If
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 120 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                btv = maincad.Label詳細柱負担２階柱小径比率.Text
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 160 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                bqx = bqx + 2.5
                aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)

                bqx = bqx + 2.5
            End If

            btv = ml.moy
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 10 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Text詳細柱負担１階柱小径.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 40 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Label詳細柱負担１階二次半径.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 80 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Label詳細柱負担１階有効細.Text
            ' This is the same three-way suffix as in the second-floor row. Because Val always
            ' returns a number, exactly one of the three suffixes is appended.
            If Val(btv) < 150 Then
                btv = btv & ml.ΞФ
            ElseIf Val(btv) = 150 Then
                btv = btv & ml.ΞЧ
            ElseIf Val(btv) > 150 Then
                btv = btv & ml.ΞЦ
            End If
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 120 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            btv = maincad.Label詳細柱負担１階柱小径比率.Text
            bwf = aa.MeasureString(btv, bvw, 5000, bwe)
            bwb = mh.PLeft + 160 - bwf.Width / 2
            bwc = bqx - bwf.Height / 2
            aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

            bqx = bqx + 2.5

            ' The four thin verticals and the heavy outer lines span from bqy to the last rule,
            ' covering both halves and their header rows.
            aa.DrawLine(bwa, mh.PLeft + 20, bqy, mh.PLeft + 20, bqx)
            aa.DrawLine(bwa, mh.PLeft + 60, bqy, mh.PLeft + 60, bqx)
            aa.DrawLine(bwa, mh.PLeft + 100, bqy, mh.PLeft + 100, bqx)
            aa.DrawLine(bwa, mh.PLeft + 140, bqy, mh.PLeft + 140, bqx)
            bwa.Width = 0.3
            aa.DrawLine(bwa, mh.PLeft, bqy, mh.PLeft, bqx)
            aa.DrawLine(bwa, mh.PLeft + 180, bqy, mh.PLeft + 180, bqx)
            aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)
            ' bqy now marks the top of the notes box and is used for its frame lines.
            bqy = bqx

            ' The notes box appears only for non-empty text. Text made only of spaces still counts
            ' as non-empty.
            If maincad.Text詳細柱負担補足事項.Text <> "" Then
                bqx = bqx + 2.5
                btv = ml.Λқ
                bwf = aa.MeasureString(btv, bvw, 5000, bwe)
                bwb = mh.PLeft + 10 - bwf.Width / 2
                bwc = bqx - bwf.Height / 2
                aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)

                WrapSourceText = maincad.Text詳細柱負担補足事項.Text
                WrapByteWidth = 90
                ' txtwidthcheck() works on WrapSourceText and WrapByteWidth. The loop below reads its result as WrappedLineCount lines in WrappedTextLines,
                ' zero-based. Capping WrappedLineCount at 5 matches the fixed box height further down, so lines
                ' beyond the fifth are never printed. When WrappedLineCount is 0 or less, the For loop runs no
                ' times and only the heading and an empty box appear.
                txtwidthcheck()
                If WrappedLineCount > 5 Then
                    WrappedLineCount = 5
                End If

                For bvx = 1 To WrappedLineCount
                    btv = WrappedTextLines(bvx - 1)
                    ' Only the height of this measurement is used, for vertical centring; the 1000
                    ' width does not affect placement.
                    bwf = aa.MeasureString(btv, bvw, 1000, bwe)
                    ' Note lines start at +25, 5 units right of the +20 vertical that closes the
                    ' heading cell centred at +10.
                    bwb = mh.PLeft + 25
                    ' Lines are 4 apart, with line n centred at bqx + 4 × (n - 1). With the cap of
                    ' 5, the last line sits at bqx + 16.
                    bwc = bqx + 4 * (bvx - 1) - bwf.Height / 2
                    aa.DrawString(btv, bvw, Brushes.Black, bwb, bwc)
                Next

                ' bqx is 2.5 below the box top here. Adding 18.5 puts the bottom rule at top + 21,
                ' which is 2.5 below the fifth line's centre at top + 18.5. The box height is the
                ' same whether one or five lines are printed.
                bqx = bqx + 18.5

                bwa.Width = 0.3
                aa.DrawLine(bwa, mh.PLeft, bqx, mh.PLeft + 180, bqx)
                aa.DrawLine(bwa, mh.PLeft, bqy, mh.PLeft, bqx)
                aa.DrawLine(bwa, mh.PLeft + 180, bqy, mh.PLeft + 180, bqx)
                bwa.Width = 0.1
                ' The thin +20 vertical separates the heading cell from the wrapped text.
                aa.DrawLine(bwa, mh.PLeft + 20, bqy, mh.PLeft + 20, bqx)

            End If

        End If

        ' These calls dispose the last font together with the brush and pen created at the start.
        ' A Return placed anywhere above them would skip this.
        bvw.Dispose()
        bvz.Dispose()
        bwa.Dispose()

    End Sub


#End Region


End Class
