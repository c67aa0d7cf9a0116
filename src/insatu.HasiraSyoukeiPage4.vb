Partial Public Class insatu
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the text for the current draw step. Each label on the page is assigned to Sy, measured
    ''' and then drawn, so it is overwritten before every use. When the method returns or jumps to
    ''' the error banner, it still holds the last text it was given, and any other method of insatu
    ''' that reads Sy afterwards sees that text.
    ''' </summary>
    Private Sy As String

    ''' <summary>
    ''' Draws one whole report page onto aa. Every position is in page units, offset from PLeft
    ''' and PTop. The tables are 180 wide, except the load-area table, which is 95. Rows go
    ''' top-down by moving bqx, and each row takes 5 units: 2.5 to the text centre, then 2.5 to
    ''' the rule under it. A row added without both steps pushes everything below it out of its
    ''' frame. Sy, bqx, bqy, ColumnLineTopY and the remark fields are not declared here, so they are shared
    ''' with the rest of the class, and bqx ends at the bottom of the last frame drawn.
    ''' </summary>
    Private Sub 柱小径描画4(ByVal aa As System.Drawing.Graphics)


        ' One pen does all the drawing. Its Width switches between 0.3 for outer frames and
        ' section rules and 0.1 for inner lines, and each section sets it back to 0.1 after a
        ' thick line.
        Dim myPen As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0))) '黒
        Dim strBrush As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0))) '黒
        ' ff0 is built from fontSize when it is created. Changing fontSize later does nothing
        ' until a new Font is assigned, which is why every size change below is followed by a
        ' New Drawing.Font.
        Dim fontSize As Single = 9
        Dim ff0 As Drawing.Font = New Drawing.Font(InsatuFont, fontSize, FontStyle.Regular) '印刷のタイトル6隅のプリントするフォント
        ' PRN_horiz and PRN_vert are always the top-left corner passed to DrawString. Each
        ' placement works them out from a wanted centre or edge by subtracting the measured width,
        ' or half the measured height. Both are set again before every DrawString in the method,
        ' so no position carries over from one string to the next.
        Dim PRN_horiz, PRN_vert As Single 'タイトル4隅の場所決定用のworkに使用
        ' One default StringFormat is used for every measurement on the page.
        Dim strFormat As New StringFormat '印刷するプリンターとフォントの情報の印字設定をおこないます
        ' Used only as the line counter for the remark lines near the end.
        Dim i As Integer

        ' Any runtime error from here on jumps to nnn. Whatever was already drawn stays on the
        ' page, and the error banner is drawn over it.
        On Error GoTo nnn

        ' The page title is 12 point and the tables are 9 point, so the font is rebuilt at
        ' each change of size.
        fontSize = 12
        ' The 9-point font built at declaration is replaced here before anything is drawn with it,
        ' so the first text on the page is drawn at 12 point. Each later size change also builds a
        ' new Font rather than changing the old one.
        ff0 = New Drawing.Font(InsatuFont, fontSize, FontStyle.Regular) '印刷のタイトル6隅のプリントするフォント
        ' The title text comes from ml.Ξύ and is drawn unchanged. Its length is not checked, so a
        ' title wider than 180 gets a negative offset in the centring formula and starts left of
        ' PLeft. For example, a width of 200 gives PLeft - 10.
        Sy = ml.Ξύ
        ' sizesiz is reused for every measurement on the page. Only its Width and Height are read,
        ' and each read comes straight after the MeasureString that filled it, so no placement
        ' depends on the size of an earlier string.
        Dim sizesiz As System.Drawing.SizeF
        ' A layout width of 5000 is far wider than the page, so ordinary labels are measured
        ' as one unwrapped line. The measured width and height are then used to centre the
        ' text.
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        ' Centres the title over the 180-wide tables: PLeft + (180 - width) / 2. For example,
        ' a title 60 wide starts at PLeft + 60.
        PRN_horiz = PLeft + (180 - sizesiz.Width) / 2
        ' The title's top edge is at PTop, not its centre. The 6 added to bqx below leaves
        ' room for its height before the first rule.
        PRN_vert = PTop
        ' DrawString takes PRN_horiz and PRN_vert as the top-left corner of the text. That is why
        ' every centred placement in this method subtracts half the measured size from the wanted
        ' centre. All text in the normal path uses the stock Brushes.Black.
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

        ' Back to 9 point for everything up to the buckling notes. Text added anywhere between
        ' here and those notes inherits this size unless it builds its own Font.
        fontSize = 9
        ff0 = New Drawing.Font(InsatuFont, fontSize, FontStyle.Regular)
        ' The thin width set here never reaches a line, because the pen is switched to the thick
        ' width before the first rule of the load-area table is drawn.
        myPen.Width = 0.1
        ' bqx is the running vertical position. bqy keeps the top rule of the current frame so
        ' the side lines can be drawn once the frame's height is known.
        bqx = PTop + 6
        ' bqy records the y of the table's thick top rule. After the rows have moved bqx down, the
        ' two side lines and the dividers at 45 and 70 are drawn from this point to the final bqx,
        ' so the frame always fits the rows actually printed.
        bqy = bqx
        ' The thick pen is for the outer top edge of the load-area table only. The width changes
        ' back to thin straight after this one rule.
        myPen.Width = 0.3
        ' This top rule of the load-area table is only 95 wide. Its inner dividers at 45 and
        ' 70 give column centres of 22.5, 57.5 and 82.5.
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 95, bqx)
        ' Inner horizontal rules in this table are thin. Only the top and bottom edges use 0.3.
        myPen.Width = 0.1
        ' Moving 2.5 down puts bqx on the centre line of the heading row. The three headings
        ' below, and the Ξώ note beside the table, are all centred on this same y.
        bqx = bqx + 2.5
        ' First heading, centred in the 0–45 column of the load-area table.
        Sy = ml.ΓΞ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        ' The centre is PLeft + 22.5, the middle of the 0–45 column. For a heading 20 wide this
        ' gives PLeft + 12.5, so the text spans 12.5 to 32.5 and stays clear of the divider at 45.
        PRN_horiz = PLeft + 22.5 - sizesiz.Width / 2
        ' Text is centred on bqx by subtracting half its measured height, so bqx always marks
        ' the middle of the current row.
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' Second heading, centred at 57.5 in the 25-wide 45–70 column. The text is not shrunk or
        ' wrapped, so a heading wider than 25 crosses the dividers at 45 and 70.
        Sy = ml.ΓΧ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 57.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' Third heading, centred at 82.5 in the 70–95 column, which ends at the table's right
        ' edge.
        Sy = ml.ΓΥ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 82.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' The note Ξώ is printed beside the table when any of these 48 result labels carries
        ' the highlight colour 255,192,128. The 48 cover both storeys, outer and inner, the
        ' 105 and 120 rows, and both 任 columns. All are tested whatever Kaidate or the 任 check
        ' boxes are set to. The same colour also decides which cells get a box in the sizing
        ' tables below.
        If maincad.Label柱負担３径２階外1051.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階外1052.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階外1053.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階外1201.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階外1202.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階外1203.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階外任11.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階外任12.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階外任13.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階外任21.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階外任22.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階外任23.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階内1051.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階内1052.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階内1053.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階内1201.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階内1202.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階内1203.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階内任11.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階内任12.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階内任13.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階内任21.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階内任22.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径２階内任23.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階外1051.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階外1052.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階外1053.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階外1201.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階外1202.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階外1203.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階外任11.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階外任12.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階外任13.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階外任21.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階外任22.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階外任23.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階内1051.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階内1052.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階内1053.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階内1201.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階内1202.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階内1203.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階内任11.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階内任12.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階内任13.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階内任21.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階内任22.BackColor = Color.FromArgb(255, 192, 128) _
            Or maincad.Label柱負担３径１階内任23.BackColor = Color.FromArgb(255, 192, 128) Then

            ' Reached when at least one of the labels matched. The condition joins its tests with
            ' Or, not OrElse, so all 48 BackColor values are read even after an early match; the
            ' outcome is the same either way. A match needs equality with Color.FromArgb(255, 192,
            ' 128) under Color's own equality, which compares how a colour was created as well as
            ' its components, so a colour made another way is not counted even if it has the same
            ' red, green and blue.
            Sy = ml.Ξώ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            ' Notes start at PLeft + 105, which leaves a 10-unit gap to the right of the
            ' 95-wide table.
            PRN_horiz = PLeft + 105
            ' The note is centred vertically on the heading row, at the same y as the three
            ' headings of the table to its left.
            PRN_vert = bqx - sizesiz.Height / 2
            ' The note is drawn at 9 point like the table text. It is left-aligned from PLeft +
            ' 105 and not wrapped, so a long note just runs further to the right.
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        ' ΞЁ sits outside the highlight test, so it is printed on every page whatever the label
        ' colours are.
        Sy = ml.ΞЁ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        ' ΞЁ has the same left edge as Ξώ, so the two notes line up as a column beside the table.
        PRN_horiz = PLeft + 105
        ' ΞЁ is always printed, one row pitch (5) below where Ξώ goes.
        PRN_vert = bqx + 5 - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' bqx moves from the heading row's centre to its lower edge, 5 below the top rule, where
        ' the thin separator is drawn.
        bqx = bqx + 2.5
        ' This separator, like every rule of this table, is 95 wide to match the narrower frame,
        ' not the 180 used by the tables further down.
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 95, bqx)

        ' bqx steps to the centre of the next row. That row holds the second-storey values when
        ' Kaidate = 1 and the first-storey values otherwise.
        bqx = bqx + 2.5
        ' The second-storey area row is printed only when Kaidate = 1. Otherwise the table
        ' holds just the heading row and the first-storey row.
        If Kaidate = 1 Then
            ' Row label for the second-storey area row, centred at 22.5 in the 0–45 column like
            ' the first heading.
            Sy = ml.lhr
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 22.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The second-storey outer area is the maincad label text as shown, centred at 57.5.
            ' The inner area goes at 82.5 on the same row.
            Sy = maincad.Label柱負担３径２階外面積.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 57.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The inner area value is centred in the 70–95 column, the same place as the ΓΥ
            ' heading.
            Sy = maincad.Label柱負担３径２階内面積.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 82.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The rule under the second-storey row sits 2.5 below its centre. bqx then moves 2.5
            ' further to the centre of the first-storey row, which keeps the 5-unit pitch.
            bqx = bqx + 2.5
            aa.DrawLine(myPen, PLeft, bqx, PLeft + 95, bqx)
            bqx = bqx + 2.5
        End If
        ' The first-storey row is printed whatever Kaidate holds, so the table always has at least
        ' its heading row and this row.
        Sy = ml.lhq
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 22.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

        ' The area values are shown as the label text, with no reformatting.
        Sy = maincad.Label柱負担３径１階外面積.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 57.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' Inner first-storey area, centred at 82.5 under the ΓΥ heading.
        Sy = maincad.Label柱負担３径１階内面積.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 82.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

        ' The frame is closed only after the last row, so its side lines run from bqy down to
        ' the final bqx whatever number of rows was printed.
        bqx = bqx + 2.5
        ' Thick bottom edge. With Kaidate = 1 the frame runs from PTop + 6 to PTop + 21 (three
        ' rows of 5). With any other Kaidate it runs to PTop + 16 (two rows).
        myPen.Width = 0.3
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 95, bqx)
        ' The left and right edges start at bqy, the top rule, so their length follows the number
        ' of rows printed.
        aa.DrawLine(myPen, PLeft, bqy, PLeft, bqx)
        aa.DrawLine(myPen, PLeft + 95, bqy, PLeft + 95, bqx)
        ' Back to thin for the two inner column dividers.
        myPen.Width = 0.1
        ' The inner dividers span the whole table, heading row included, because this table
        ' has no merged title row.
        aa.DrawLine(myPen, PLeft + 45, bqy, PLeft + 45, bqx) 'タイトル内蔵型  Ｄライン
        aa.DrawLine(myPen, PLeft + 70, bqy, PLeft + 70, bqx) 'タイトル内蔵型  Ｄライン

        ' There is a 3-unit gap between tables. bqy is reset to the new top rule so this
        ' table's side lines start there.
        bqx = bqx + 3
        bqy = bqx
        myPen.Width = 0.3
        ' A thick top edge 180 wide. With Kaidate = 1 this is the top of the second-storey outer
        ' sizing table; otherwise it is the top of the first-storey outer table.
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)

        myPen.Width = 0.1
        ' bqx is now 2.5 below the rule, at the centre of the title row. This is the state the
        ' first-storey code expects, and the Kaidate = 1 branch recreates it before it ends.
        bqx = bqx + 2.5
        ' With Kaidate = 1, the second-storey outer and inner sizing tables are printed before
        ' the first-storey ones. This branch and the Kaidate = 0 path both reach the
        ' first-storey code with bqy on a thick top rule and bqx 2.5 below it. A Kaidate other
        ' than 0 or 1 prints neither the second storey nor the ΞЂ heading.
        If Kaidate = 1 Then
            ' ΞЂ is drawn once per page: here for Kaidate = 1, or in the Kaidate = 0 block below,
            ' never both.
            Sy = ml.ΞЂ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            ' ΞЂ is right-aligned to the table's right edge at PLeft + 180. bqx is 2.5 below
            ' the top rule, so bqx - 5 centres the text 2.5 above that rule, in the gap over
            ' the table.
            PRN_horiz = PLeft + 180 - sizesiz.Width
            PRN_vert = bqx - 5 - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' ΞЃ is the left part of the merged title row. It is left-aligned 3 in from the frame
            ' edge rather than centred, so its length only changes how far right it reaches.
            Sy = ml.ΞЃ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 3
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = ml.ΞЄ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            ' ΞЄ is centred at 150, the midpoint of the four result columns that run from 120
            ' to 180.
            PRN_horiz = PLeft + 150 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The title row ends here. The rule under it is thin, like every inner rule of the
            ' sizing tables.
            bqx = bqx + 2.5
            ' ColumnLineTopY marks the rule under the title row. The inner dividers start at ColumnLineTopY and the
            ' side lines start at bqy, so the title row reads as one merged cell.
            ColumnLineTopY = bqx
            ' This full-width rule also forms the top of every column. The dividers start from
            ' ColumnLineTopY, set to this y, so the cells above it read as one merged title.
            aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
            ' bqx moves to the centre of the column-heading row.
            bqx = bqx + 2.5
            Sy = ml.ΞЅ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            ' The column-head centres are 25 (5–45), 57.5 (45–70), 87.5 (70–105), 112.5
            ' (105–120), then 127.5, 142.5, 157.5 and 172.5 for the four 15-wide result
            ' columns.
            PRN_horiz = PLeft + 25 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' ΒЬ is centred at 57.5 in the 45–70 column, the same x used for the 樹種 combo text in
            ' the data rows.
            Sy = ml.ΒЬ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 57.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' ΞІ is centred at 87.5 in the 35-wide 70–105 column, above the 等級 combo text.
            Sy = ml.ΞІ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 87.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' ΞЇ is centred at 112.5 in the narrow 105–120 column, above the 強度 label text.
            Sy = ml.ΞЇ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 112.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' ΕΡ heads the 120–135 column, which holds the 1051, 1052 and 1053 values in the rows
            ' below.
            Sy = ml.ΕΡ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 127.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' ΕΏ heads the 135–150 column, which holds the 1201, 1202 and 1203 values.
            Sy = ml.ΕΏ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 142.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

            ' The heading of an optional column is built from its two text boxes joined by
            ' kjh. With the box unchecked, the column stays blank, but its dividers at 150 and
            ' 165 are still drawn.
            If maincad.Check柱負担３径２階外任1.Checked Then

                ' The heading is built fresh from both text boxes every time the page is drawn, so
                ' editing either box on maincad changes the printed heading. The same joined text
                ' is used again as a row name in the buckling table.
                Sy = maincad.Text柱負担３径２階外任11.Text & ml.kjh & maincad.Text柱負担３径２階外任12.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 157.5 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            End If
            If maincad.Check柱負担３径２階外任2.Checked Then

                ' The second optional heading is centred at 172.5 in the 165–180 column. Its check
                ' box is tested on its own, so either, both or neither optional heading may
                ' appear.
                Sy = maincad.Text柱負担３径２階外任21.Text & ml.kjh & maincad.Text柱負担３径２階外任22.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 172.5 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            End If
            ' bqx moves to the lower edge of the heading row, 10 below the table's top rule, for
            ' the separator above the first data row.
            bqx = bqx + 2.5
            aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
            bqx = bqx + 2.5
            ' liy labels the first data row and sits in the narrow 0–5 column. The next two rows
            ' use liw and liu in the same place.
            Sy = ml.liy
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            ' The row label is centred at 2.5 in the 5-wide first column, whose divider is at
            ' PLeft + 5. A label wider than 5 spills past that divider.
            PRN_horiz = PLeft + 2.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

            ' The material columns echo the current combo box text, with nothing looked up
            ' here.
            Sy = maincad.Combo柱負担３径２階外規格1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 25 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The 樹種 combo text is centred at 57.5, under the ΒЬ heading.
            Sy = maincad.Combo柱負担３径２階外樹種1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 57.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The 等級 combo text is centred at 87.5, under the ΞІ heading.
            Sy = maincad.Combo柱負担３径２階外等級1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 87.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The 強度 label is drawn as it is displayed, centred at 112.5 in the 15-wide 105–120
            ' column. Text wider than 15 crosses both dividers.
            Sy = maincad.Label柱負担３径２階外強度1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 112.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

            ' The 105 and 120 results are always printed. Only the two 任 columns depend on
            ' their check boxes.
            Sy = maincad.Label柱負担３径２階外1051.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 127.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The row's 1201 value is centred at 142.5, under ΕΏ.
            Sy = maincad.Label柱負担３径２階外1201.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 142.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The 任1 value is printed only when its check box is checked. The box drawn around
            ' that cell further down depends on the label colour alone.
            If maincad.Check柱負担３径２階外任1.Checked Then

                ' The first optional column's value for this row, centred at 157.5 under its
                ' joined heading.
                Sy = maincad.Label柱負担３径２階外任11.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 157.5 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            End If
            If maincad.Check柱負担３径２階外任2.Checked Then

                ' The second optional column's value for this row, centred at 172.5.
                Sy = maincad.Label柱負担３径２階外任21.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 172.5 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            End If
            ' The highlight box is 14 by 4 and centred on the cell. For example, x runs
            ' 120.5–134.5 inside the 120–135 column, leaving 0.5 clear of each divider, and y
            ' runs bqx ± 2 inside the 5-high row.
            If maincad.Label柱負担３径２階外1051.BackColor = Color.FromArgb(255, 192, 128) Then

                aa.DrawRectangle(myPen, PLeft + 120.5, bqx - 2, 14, 4)
            End If
            If maincad.Label柱負担３径２階外1201.BackColor = Color.FromArgb(255, 192, 128) Then

                ' The box around the 120 result spans x 135.5 to 149.5 inside the 135–150 column,
                ' with the same 14 by 4 size as the first box.
                aa.DrawRectangle(myPen, PLeft + 135.5, bqx - 2, 14, 4)
            End If
            ' For the 任 columns the box depends only on the label's colour, not on whether the
            ' column's check box is checked.
            If maincad.Label柱負担３径２階外任11.BackColor = Color.FromArgb(255, 192, 128) Then

                ' Box for the first optional column, x 150.5 to 164.5. It can be drawn even when
                ' that column's value was not printed, because only BackColor is tested.
                aa.DrawRectangle(myPen, PLeft + 150.5, bqx - 2, 14, 4)
            End If
            If maincad.Label柱負担３径２階外任21.BackColor = Color.FromArgb(255, 192, 128) Then

                ' Box for the second optional column, x 165.5 to 179.5, which leaves 0.5 clear of
                ' the frame's right edge at 180.
                aa.DrawRectangle(myPen, PLeft + 165.5, bqx - 2, 14, 4)
            End If
            ' Rule under the first data row. The next row's label, liw, goes in the same
            ' 5-wide first column.
            bqx = bqx + 2.5
            ' A thin separator between the first and second data rows, at the full 180 width.
            aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
            bqx = bqx + 2.5
            ' Second data row. It has the same column positions and box rule as the first, and
            ' reads the …2 controls.
            Sy = ml.liw
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 2.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The second row reads the …2 combo boxes, placed at the same three column centres as
            ' the first row.
            Sy = maincad.Combo柱負担３径２階外規格2.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 25 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Combo柱負担３径２階外樹種2.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 57.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Combo柱負担３径２階外等級2.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 87.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The strength label for the second row, at 112.5.
            Sy = maincad.Label柱負担３径２階外強度2.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 112.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The second row's 105 result, centred at 127.5.
            Sy = maincad.Label柱負担３径２階外1052.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 127.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径２階外1202.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 142.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' Each 任 check box governs the same column in all three rows, so an optional column is
            ' either filled in every row or blank in every row.
            If maincad.Check柱負担３径２階外任1.Checked Then

                Sy = maincad.Label柱負担３径２階外任12.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 157.5 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            End If
            If maincad.Check柱負担３径２階外任2.Checked Then

                Sy = maincad.Label柱負担３径２階外任22.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 172.5 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            End If
            ' Boxes for the second row use the same x positions as the first. Only their y
            ' differs, because bqx has moved down 5.
            If maincad.Label柱負担３径２階外1052.BackColor = Color.FromArgb(255, 192, 128) Then

                aa.DrawRectangle(myPen, PLeft + 120.5, bqx - 2, 14, 4)
            End If
            If maincad.Label柱負担３径２階外1202.BackColor = Color.FromArgb(255, 192, 128) Then

                aa.DrawRectangle(myPen, PLeft + 135.5, bqx - 2, 14, 4)
            End If
            If maincad.Label柱負担３径２階外任12.BackColor = Color.FromArgb(255, 192, 128) Then

                aa.DrawRectangle(myPen, PLeft + 150.5, bqx - 2, 14, 4)
            End If
            If maincad.Label柱負担３径２階外任22.BackColor = Color.FromArgb(255, 192, 128) Then

                aa.DrawRectangle(myPen, PLeft + 165.5, bqx - 2, 14, 4)
            End If
            ' Rule under the second data row. bqx then moves on to the third row's centre.
            bqx = bqx + 2.5
            aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
            bqx = bqx + 2.5
            ' Third data row. It reads the …3 controls and the 1053, 1203, 任13 and 任23 labels.
            Sy = ml.liu
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 2.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The third row reads the …3 combo boxes.
            Sy = maincad.Combo柱負担３径２階外規格3.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 25 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Combo柱負担３径２階外樹種3.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 57.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Combo柱負担３径２階外等級3.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 87.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径２階外強度3.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 112.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The third row's 105 result, centred at 127.5.
            Sy = maincad.Label柱負担３径２階外1053.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 127.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径２階外1203.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 142.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' Same check-box rule as the rows above: the 任13 value appears only when 任1 is
            ' checked.
            If maincad.Check柱負担３径２階外任1.Checked Then

                Sy = maincad.Label柱負担３径２階外任13.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 157.5 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            End If
            If maincad.Check柱負担３径２階外任2.Checked Then

                Sy = maincad.Label柱負担３径２階外任23.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 172.5 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            End If
            ' Boxes for the third row, again at 120.5, 135.5, 150.5 and 165.5.
            If maincad.Label柱負担３径２階外1053.BackColor = Color.FromArgb(255, 192, 128) Then

                aa.DrawRectangle(myPen, PLeft + 120.5, bqx - 2, 14, 4)
            End If
            If maincad.Label柱負担３径２階外1203.BackColor = Color.FromArgb(255, 192, 128) Then

                aa.DrawRectangle(myPen, PLeft + 135.5, bqx - 2, 14, 4)
            End If
            If maincad.Label柱負担３径２階外任13.BackColor = Color.FromArgb(255, 192, 128) Then

                aa.DrawRectangle(myPen, PLeft + 150.5, bqx - 2, 14, 4)
            End If
            If maincad.Label柱負担３径２階外任23.BackColor = Color.FromArgb(255, 192, 128) Then

                aa.DrawRectangle(myPen, PLeft + 165.5, bqx - 2, 14, 4)
            End If
            bqx = bqx + 2.5
            ' The thick bottom rule is followed by the side lines from bqy. The inner dividers
            ' run from ColumnLineTopY, so they skip the title row.
            myPen.Width = 0.3
            ' Thick bottom edge of the second-storey outer table, 25 below its top rule: 5 for the
            ' title row, 5 for the heading row and 5 for each of the three data rows.
            aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)

            ' The side lines run the full 25 from bqy, title row included, so the merged title
            ' cell is closed at both ends.
            aa.DrawLine(myPen, PLeft, bqy, PLeft, bqx)
            aa.DrawLine(myPen, PLeft + 180, bqy, PLeft + 180, bqx)
            myPen.Width = 0.1
            ' The divider at 5 separates the row labels. All eight dividers start at
            ' ColumnLineTopY, 5 below the top rule, so each is 20 long in this table.
            aa.DrawLine(myPen, PLeft + 5, ColumnLineTopY, PLeft + 5, bqx)
            aa.DrawLine(myPen, PLeft + 45, ColumnLineTopY, PLeft + 45, bqx)
            aa.DrawLine(myPen, PLeft + 70, ColumnLineTopY, PLeft + 70, bqx)
            aa.DrawLine(myPen, PLeft + 105, ColumnLineTopY, PLeft + 105, bqx)
            aa.DrawLine(myPen, PLeft + 120, ColumnLineTopY, PLeft + 120, bqx)
            aa.DrawLine(myPen, PLeft + 135, ColumnLineTopY, PLeft + 135, bqx)
            aa.DrawLine(myPen, PLeft + 150, ColumnLineTopY, PLeft + 150, bqx)
            aa.DrawLine(myPen, PLeft + 165, ColumnLineTopY, PLeft + 165, bqx)

            ' The inner-column table shares the outer table's bottom rule. bqy moves to that
            ' rule with no gap, and the next side lines continue from it.
            bqy = bqx
            ' bqx is now at the centre of the inner table's title row, 2.5 below the rule it
            ' shares with the outer table.
            bqx = bqx + 2.5
            ' This is the inner-column table for the second storey. Its layout matches the
            ' outer table row for row, using the 内 controls in place of 外.
            Sy = ml.ΞЈ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 3
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = ml.ΞЄ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 150 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

            ' Rule under the inner title row. ColumnLineTopY moves here so that the inner table's
            ' dividers also skip its title row.
            bqx = bqx + 2.5
            ColumnLineTopY = bqx
            aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
            bqx = bqx + 2.5
            ' The column headings are drawn again for the inner table. Nothing is carried over
            ' from the outer table except the shared rule.
            Sy = ml.ΞЅ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 25 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = ml.ΒЬ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 57.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = ml.ΞІ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 87.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = ml.ΞЇ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 112.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = ml.ΕΡ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 127.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = ml.ΕΏ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 142.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The optional inner-column headings follow the same rule as the outer ones: built
            ' from two text boxes joined by kjh, printed only when checked.
            If maincad.Check柱負担３径２階内任1.Checked Then

                Sy = maincad.Text柱負担３径２階内任11.Text & ml.kjh & maincad.Text柱負担３径２階内任12.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 157.5 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            End If
            If maincad.Check柱負担３径２階内任2.Checked Then

                Sy = maincad.Text柱負担３径２階内任21.Text & ml.kjh & maincad.Text柱負担３径２階内任22.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 172.5 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            End If

            ' Rule under the inner heading row, 10 below the shared rule.
            bqx = bqx + 2.5
            aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
            bqx = bqx + 2.5
            ' The row labels liy, liw and liu are used again, unchanged, for the inner table's
            ' three rows.
            Sy = ml.liy
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 2.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

            ' The inner table reads the 内 combo boxes and draws them at the same x positions as
            ' the outer ones.
            Sy = maincad.Combo柱負担３径２階内規格1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 25 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Combo柱負担３径２階内樹種1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 57.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Combo柱負担３径２階内等級1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 87.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径２階内強度1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 112.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

            ' The 1051 and 1201 values of the inner first row. As in the outer table, these two
            ' are always printed.
            Sy = maincad.Label柱負担３径２階内1051.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 127.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径２階内1201.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 142.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The 内 check boxes are tested apart from the 外 ones, so the inner table's optional
            ' columns can differ from the outer table's.
            If maincad.Check柱負担３径２階内任1.Checked Then

                Sy = maincad.Label柱負担３径２階内任11.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 157.5 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            End If
            If maincad.Check柱負担３径２階内任2.Checked Then

                Sy = maincad.Label柱負担３径２階内任21.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 172.5 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            End If
            ' The boxes for the inner table use the same x positions as the outer table,
            ' because the column grid is identical.
            If maincad.Label柱負担３径２階内1051.BackColor = Color.FromArgb(255, 192, 128) Then

                aa.DrawRectangle(myPen, PLeft + 120.5, bqx - 2, 14, 4)
            End If
            If maincad.Label柱負担３径２階内1201.BackColor = Color.FromArgb(255, 192, 128) Then

                aa.DrawRectangle(myPen, PLeft + 135.5, bqx - 2, 14, 4)
            End If
            If maincad.Label柱負担３径２階内任11.BackColor = Color.FromArgb(255, 192, 128) Then

                aa.DrawRectangle(myPen, PLeft + 150.5, bqx - 2, 14, 4)
            End If
            If maincad.Label柱負担３径２階内任21.BackColor = Color.FromArgb(255, 192, 128) Then

                aa.DrawRectangle(myPen, PLeft + 165.5, bqx - 2, 14, 4)
            End If

            ' Rule under the first inner data row.
            bqx = bqx + 2.5
            aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
            bqx = bqx + 2.5
            Sy = ml.liw
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 2.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

            ' The second inner row reads the …2 内 combo boxes.
            Sy = maincad.Combo柱負担３径２階内規格2.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 25 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Combo柱負担３径２階内樹種2.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 57.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Combo柱負担３径２階内等級2.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 87.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径２階内強度2.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 112.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

            ' The second inner row's 105 and 120 values.
            Sy = maincad.Label柱負担３径２階内1052.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 127.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径２階内1202.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 142.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            If maincad.Check柱負担３径２階内任1.Checked Then

                Sy = maincad.Label柱負担３径２階内任12.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 157.5 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            End If
            If maincad.Check柱負担３径２階内任2.Checked Then

                Sy = maincad.Label柱負担３径２階内任22.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 172.5 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            End If
            ' The inner second-row boxes use the 内 labels' colours.
            If maincad.Label柱負担３径２階内1052.BackColor = Color.FromArgb(255, 192, 128) Then

                aa.DrawRectangle(myPen, PLeft + 120.5, bqx - 2, 14, 4)
            End If
            If maincad.Label柱負担３径２階内1202.BackColor = Color.FromArgb(255, 192, 128) Then

                aa.DrawRectangle(myPen, PLeft + 135.5, bqx - 2, 14, 4)
            End If
            If maincad.Label柱負担３径２階内任12.BackColor = Color.FromArgb(255, 192, 128) Then

                aa.DrawRectangle(myPen, PLeft + 150.5, bqx - 2, 14, 4)
            End If
            If maincad.Label柱負担３径２階内任22.BackColor = Color.FromArgb(255, 192, 128) Then

                aa.DrawRectangle(myPen, PLeft + 165.5, bqx - 2, 14, 4)
            End If
            ' Rule under the second inner data row.
            bqx = bqx + 2.5
            aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
            bqx = bqx + 2.5
            Sy = ml.liu
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 2.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The third inner row reads the …3 内 combo boxes.
            Sy = maincad.Combo柱負担３径２階内規格3.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 25 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Combo柱負担３径２階内樹種3.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 57.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Combo柱負担３径２階内等級3.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 87.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径２階内強度3.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 112.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The third inner row's 105 and 120 values.
            Sy = maincad.Label柱負担３径２階内1053.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 127.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径２階内1203.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 142.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            If maincad.Check柱負担３径２階内任1.Checked Then

                Sy = maincad.Label柱負担３径２階内任13.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 157.5 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            End If
            If maincad.Check柱負担３径２階内任2.Checked Then

                Sy = maincad.Label柱負担３径２階内任23.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 172.5 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            End If
            ' Boxes for the third inner row.
            If maincad.Label柱負担３径２階内1053.BackColor = Color.FromArgb(255, 192, 128) Then

                aa.DrawRectangle(myPen, PLeft + 120.5, bqx - 2, 14, 4)
            End If
            If maincad.Label柱負担３径２階内1203.BackColor = Color.FromArgb(255, 192, 128) Then

                aa.DrawRectangle(myPen, PLeft + 135.5, bqx - 2, 14, 4)
            End If
            If maincad.Label柱負担３径２階内任13.BackColor = Color.FromArgb(255, 192, 128) Then

                aa.DrawRectangle(myPen, PLeft + 150.5, bqx - 2, 14, 4)
            End If
            If maincad.Label柱負担３径２階内任23.BackColor = Color.FromArgb(255, 192, 128) Then

                aa.DrawRectangle(myPen, PLeft + 165.5, bqx - 2, 14, 4)
            End If
            ' The inner table is closed the same way as the outer one: thick bottom rule, side
            ' lines from bqy, dividers from ColumnLineTopY.
            bqx = bqx + 2.5
            ' Thick bottom edge of the inner table. It is also 25 tall (title, heading and three
            ' rows), measured from the outer table's bottom rule.
            myPen.Width = 0.3
            aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)

            ' The side lines start at the shared rule, so together with the outer table's lines
            ' they form one unbroken edge.
            aa.DrawLine(myPen, PLeft, bqy, PLeft, bqx)
            aa.DrawLine(myPen, PLeft + 180, bqy, PLeft + 180, bqx)
            myPen.Width = 0.1
            ' These dividers start 5 below bqy, under the inner title row.
            aa.DrawLine(myPen, PLeft + 5, ColumnLineTopY, PLeft + 5, bqx)
            aa.DrawLine(myPen, PLeft + 45, ColumnLineTopY, PLeft + 45, bqx)
            aa.DrawLine(myPen, PLeft + 70, ColumnLineTopY, PLeft + 70, bqx)
            aa.DrawLine(myPen, PLeft + 105, ColumnLineTopY, PLeft + 105, bqx)
            aa.DrawLine(myPen, PLeft + 120, ColumnLineTopY, PLeft + 120, bqx)
            aa.DrawLine(myPen, PLeft + 135, ColumnLineTopY, PLeft + 135, bqx)
            aa.DrawLine(myPen, PLeft + 150, ColumnLineTopY, PLeft + 150, bqx)
            aa.DrawLine(myPen, PLeft + 165, ColumnLineTopY, PLeft + 165, bqx)
            ' A 3-unit gap and a new thick rule, with bqx then set 2.5 below it. This
            ' reproduces the state after the load-area table, so the first-storey code below
            ' runs the same whether or not the second storey was printed.
            bqx = bqx + 3
            ' bqy moves to the new top rule, so the first-storey outer table's side lines start
            ' here and not at the second-storey tables.
            bqy = bqx
            myPen.Width = 0.3
            ' The thick top edge of the first-storey outer table. In the Kaidate = 0 case the same
            ' rule was drawn before the branch.
            aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
            myPen.Width = 0.1
            ' This leaves bqx 2.5 below the rule, the same state the Kaidate = 0 path reaches
            ' before its branch.
            bqx = bqx + 2.5
        End If

        ' With Kaidate = 0, the ΞЂ heading is drawn here instead, in the same place relative
        ' to the top of the first table.
        If Kaidate = 0 Then
            ' In the Kaidate = 0 case this is the only ΞЂ on the page. It is centred 5 above the
            ' title row's centre, which is 2.5 above the table's top rule.
            Sy = ml.ΞЂ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 180 - sizesiz.Width
            PRN_vert = bqx - 5 - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If

        ' The first-storey outer table is always printed. Its layout and box rules are the
        ' same as the second-storey tables.
        Sy = ml.ΞЉ
        ' ΞЉ is the left title of the first-storey outer table, left-aligned at PLeft + 3.
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 3
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' ΞЄ is centred over the four result columns, as in the other sizing tables.
        Sy = ml.ΞЄ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 150 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' bqx moves to the lower edge of the title row.
        bqx = bqx + 2.5
        ' Dividers again start under this title row.
        ColumnLineTopY = bqx
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
        ' bqx moves to the centre of the column-heading row.
        bqx = bqx + 2.5
        ' The column headings are drawn again for this table, at the same centres as before.
        Sy = ml.ΞЅ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 25 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = ml.ΒЬ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 57.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = ml.ΞІ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 87.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = ml.ΞЇ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 112.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = ml.ΕΡ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 127.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = ml.ΕΏ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 142.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' Optional 任 headings for the first-storey outer table.
        If maincad.Check柱負担３径１階外任1.Checked Then

            Sy = maincad.Text柱負担３径１階外任11.Text & ml.kjh & maincad.Text柱負担３径１階外任12.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 157.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        If maincad.Check柱負担３径１階外任2.Checked Then

            Sy = maincad.Text柱負担３径１階外任21.Text & ml.kjh & maincad.Text柱負担３径１階外任22.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 172.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        ' Rule under the heading row.
        bqx = bqx + 2.5
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
        bqx = bqx + 2.5
        ' liy labels the first data row in the 0–5 column.
        Sy = ml.liy
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 2.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

        ' The 1階外 combo texts for the first row.
        Sy = maincad.Combo柱負担３径１階外規格1.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 25 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Combo柱負担３径１階外樹種1.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 57.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Combo柱負担３径１階外等級1.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 87.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Label柱負担３径１階外強度1.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 112.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

        ' The first-storey outer 1051 and 1201 values, always printed.
        Sy = maincad.Label柱負担３径１階外1051.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 127.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Label柱負担３径１階外1201.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 142.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

        ' The first-storey outer optional values follow the 1階外 check boxes.
        If maincad.Check柱負担３径１階外任1.Checked Then

            Sy = maincad.Label柱負担３径１階外任11.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 157.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        If maincad.Check柱負担３径１階外任2.Checked Then

            Sy = maincad.Label柱負担３径１階外任21.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 172.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        ' The first-storey outer boxes test the 1階外 labels at the same cell positions.
        If maincad.Label柱負担３径１階外1051.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 120.5, bqx - 2, 14, 4)
        End If
        If maincad.Label柱負担３径１階外1201.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 135.5, bqx - 2, 14, 4)
        End If
        If maincad.Label柱負担３径１階外任11.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 150.5, bqx - 2, 14, 4)
        End If
        If maincad.Label柱負担３径１階外任21.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 165.5, bqx - 2, 14, 4)
        End If
        ' Rule under the first data row.
        bqx = bqx + 2.5
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
        bqx = bqx + 2.5
        ' Second data row, labelled liw.
        Sy = ml.liw
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 2.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' The …2 1階外 combo texts.
        Sy = maincad.Combo柱負担３径１階外規格2.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 25 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Combo柱負担３径１階外樹種2.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 57.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Combo柱負担３径１階外等級2.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 87.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Label柱負担３径１階外強度2.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 112.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' The second row's 105 and 120 values.
        Sy = maincad.Label柱負担３径１階外1052.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 127.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Label柱負担３径１階外1202.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 142.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' Optional values for the second row.
        If maincad.Check柱負担３径１階外任1.Checked Then

            Sy = maincad.Label柱負担３径１階外任12.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 157.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        If maincad.Check柱負担３径１階外任2.Checked Then

            Sy = maincad.Label柱負担３径１階外任22.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 172.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        ' Boxes for the second row.
        If maincad.Label柱負担３径１階外1052.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 120.5, bqx - 2, 14, 4)
        End If
        If maincad.Label柱負担３径１階外1202.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 135.5, bqx - 2, 14, 4)
        End If
        If maincad.Label柱負担３径１階外任12.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 150.5, bqx - 2, 14, 4)
        End If
        If maincad.Label柱負担３径１階外任22.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 165.5, bqx - 2, 14, 4)
        End If
        ' Rule under the second data row.
        bqx = bqx + 2.5
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
        bqx = bqx + 2.5
        ' Third data row, labelled liu.
        Sy = ml.liu
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 2.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' The …3 1階外 combo texts.
        Sy = maincad.Combo柱負担３径１階外規格3.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 25 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Combo柱負担３径１階外樹種3.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 57.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Combo柱負担３径１階外等級3.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 87.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

        ' The strength label for the third row.
        Sy = maincad.Label柱負担３径１階外強度3.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 112.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' The third row's 105 and 120 values.
        Sy = maincad.Label柱負担３径１階外1053.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 127.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Label柱負担３径１階外1203.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 142.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' Optional values for the third row.
        If maincad.Check柱負担３径１階外任1.Checked Then

            Sy = maincad.Label柱負担３径１階外任13.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 157.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        If maincad.Check柱負担３径１階外任2.Checked Then

            Sy = maincad.Label柱負担３径１階外任23.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 172.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        ' Boxes for the third row.
        If maincad.Label柱負担３径１階外1053.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 120.5, bqx - 2, 14, 4)
        End If
        If maincad.Label柱負担３径１階外1203.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 135.5, bqx - 2, 14, 4)
        End If
        If maincad.Label柱負担３径１階外任13.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 150.5, bqx - 2, 14, 4)
        End If
        If maincad.Label柱負担３径１階外任23.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 165.5, bqx - 2, 14, 4)
        End If
        ' Closes the first-storey outer table.
        bqx = bqx + 2.5
        ' Thick bottom edge, 25 below this table's top rule, whichever storey path led here.
        myPen.Width = 0.3
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)

        ' The side lines start at bqy and cover the title row.
        aa.DrawLine(myPen, PLeft, bqy, PLeft, bqx)
        aa.DrawLine(myPen, PLeft + 180, bqy, PLeft + 180, bqx)
        myPen.Width = 0.1
        ' The dividers start at ColumnLineTopY and are 20 long.
        aa.DrawLine(myPen, PLeft + 5, ColumnLineTopY, PLeft + 5, bqx)
        aa.DrawLine(myPen, PLeft + 45, ColumnLineTopY, PLeft + 45, bqx)
        aa.DrawLine(myPen, PLeft + 70, ColumnLineTopY, PLeft + 70, bqx)
        aa.DrawLine(myPen, PLeft + 105, ColumnLineTopY, PLeft + 105, bqx)
        aa.DrawLine(myPen, PLeft + 120, ColumnLineTopY, PLeft + 120, bqx)
        aa.DrawLine(myPen, PLeft + 135, ColumnLineTopY, PLeft + 135, bqx)
        aa.DrawLine(myPen, PLeft + 150, ColumnLineTopY, PLeft + 150, bqx)
        aa.DrawLine(myPen, PLeft + 165, ColumnLineTopY, PLeft + 165, bqx)

        ' The first-storey inner table hangs directly off the outer table's bottom rule, with
        ' no gap.
        bqy = bqx
        ' bqx is at the centre of the first-storey inner table's title row.
        bqx = bqx + 2.5
        ' ΞЊ is this table's left title, left-aligned at PLeft + 3.
        Sy = ml.ΞЊ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 3
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' ΞЄ over the result columns.
        Sy = ml.ΞЄ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 150 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

        ' The lower edge of the title row. ColumnLineTopY is set here next.
        bqx = bqx + 2.5
        ColumnLineTopY = bqx
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
        bqx = bqx + 2.5
        ' The column headings are drawn again for the first-storey inner table.
        Sy = ml.ΞЅ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 25 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = ml.ΒЬ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 57.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = ml.ΞІ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 87.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = ml.ΞЇ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 112.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = ml.ΕΡ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 127.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = ml.ΕΏ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 142.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' Optional 任 headings for the first-storey inner table.
        If maincad.Check柱負担３径１階内任1.Checked Then

            Sy = maincad.Text柱負担３径１階内任11.Text & ml.kjh & maincad.Text柱負担３径１階内任12.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 157.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        If maincad.Check柱負担３径１階内任2.Checked Then

            Sy = maincad.Text柱負担３径１階内任21.Text & ml.kjh & maincad.Text柱負担３径１階内任22.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 172.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If

        ' Rule under the heading row.
        bqx = bqx + 2.5
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
        bqx = bqx + 2.5
        ' First data row of the inner table, labelled liy.
        Sy = ml.liy
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 2.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

        ' The 1階内 combo texts for the first row.
        Sy = maincad.Combo柱負担３径１階内規格1.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 25 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Combo柱負担３径１階内樹種1.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 57.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Combo柱負担３径１階内等級1.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 87.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Label柱負担３径１階内強度1.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 112.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

        ' The first-storey inner 1051 and 1201 values.
        Sy = maincad.Label柱負担３径１階内1051.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 127.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Label柱負担３径１階内1201.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 142.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

        ' The optional values follow the 1階内 check boxes.
        If maincad.Check柱負担３径１階内任1.Checked Then

            Sy = maincad.Label柱負担３径１階内任11.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 157.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        If maincad.Check柱負担３径１階内任2.Checked Then

            Sy = maincad.Label柱負担３径１階内任21.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 172.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        ' The first-storey inner boxes test the 1階内 labels.
        If maincad.Label柱負担３径１階内1051.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 120.5, bqx - 2, 14, 4)
        End If
        If maincad.Label柱負担３径１階内1201.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 135.5, bqx - 2, 14, 4)
        End If
        If maincad.Label柱負担３径１階内任11.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 150.5, bqx - 2, 14, 4)
        End If
        If maincad.Label柱負担３径１階内任21.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 165.5, bqx - 2, 14, 4)
        End If

        ' Rule under the first inner data row.
        bqx = bqx + 2.5
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
        bqx = bqx + 2.5
        ' Second inner data row, labelled liw.
        Sy = ml.liw
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 2.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

        ' The …2 1階内 combo texts.
        Sy = maincad.Combo柱負担３径１階内規格2.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 25 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Combo柱負担３径１階内樹種2.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 57.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Combo柱負担３径１階内等級2.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 87.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Label柱負担３径１階内強度2.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 112.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

        ' The second inner row's 105 and 120 values.
        Sy = maincad.Label柱負担３径１階内1052.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 127.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Label柱負担３径１階内1202.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 142.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

        ' Optional values for the second inner row.
        If maincad.Check柱負担３径１階内任1.Checked Then

            Sy = maincad.Label柱負担３径１階内任12.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 157.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        If maincad.Check柱負担３径１階内任2.Checked Then

            Sy = maincad.Label柱負担３径１階内任22.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 172.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        ' Boxes for the second inner row.
        If maincad.Label柱負担３径１階内1052.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 120.5, bqx - 2, 14, 4)
        End If
        If maincad.Label柱負担３径１階内1202.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 135.5, bqx - 2, 14, 4)
        End If
        If maincad.Label柱負担３径１階内任12.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 150.5, bqx - 2, 14, 4)
        End If
        If maincad.Label柱負担３径１階内任22.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 165.5, bqx - 2, 14, 4)
        End If
        ' Rule under the second inner data row.
        bqx = bqx + 2.5
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
        bqx = bqx + 2.5
        ' Third inner data row, labelled liu.
        Sy = ml.liu
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 2.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' The …3 1階内 combo texts.
        Sy = maincad.Combo柱負担３径１階内規格3.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 25 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Combo柱負担３径１階内樹種3.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 57.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Combo柱負担３径１階内等級3.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 87.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

        Sy = maincad.Label柱負担３径１階内強度3.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 112.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' The third inner row's 105 and 120 values.
        Sy = maincad.Label柱負担３径１階内1053.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 127.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Label柱負担３径１階内1203.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 142.5 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' Optional values for the third inner row.
        If maincad.Check柱負担３径１階内任1.Checked Then

            Sy = maincad.Label柱負担３径１階内任13.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 157.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        If maincad.Check柱負担３径１階内任2.Checked Then

            Sy = maincad.Label柱負担３径１階内任23.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 172.5 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        ' Boxes for the third inner row.
        If maincad.Label柱負担３径１階内1053.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 120.5, bqx - 2, 14, 4)
        End If
        If maincad.Label柱負担３径１階内1203.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 135.5, bqx - 2, 14, 4)
        End If
        If maincad.Label柱負担３径１階内任13.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 150.5, bqx - 2, 14, 4)
        End If
        If maincad.Label柱負担３径１階内任23.BackColor = Color.FromArgb(255, 192, 128) Then

            aa.DrawRectangle(myPen, PLeft + 165.5, bqx - 2, 14, 4)
        End If
        ' Closes the first-storey inner table.
        bqx = bqx + 2.5
        ' Thick bottom edge. The first-storey inner table is also 25 tall from the shared rule.
        myPen.Width = 0.3
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)

        ' The side lines start at the outer table's bottom rule.
        aa.DrawLine(myPen, PLeft, bqy, PLeft, bqx)
        aa.DrawLine(myPen, PLeft + 180, bqy, PLeft + 180, bqx)
        myPen.Width = 0.1
        ' The dividers skip the inner title row.
        aa.DrawLine(myPen, PLeft + 5, ColumnLineTopY, PLeft + 5, bqx)
        aa.DrawLine(myPen, PLeft + 45, ColumnLineTopY, PLeft + 45, bqx)
        aa.DrawLine(myPen, PLeft + 70, ColumnLineTopY, PLeft + 70, bqx)
        aa.DrawLine(myPen, PLeft + 105, ColumnLineTopY, PLeft + 105, bqx)
        aa.DrawLine(myPen, PLeft + 120, ColumnLineTopY, PLeft + 120, bqx)
        aa.DrawLine(myPen, PLeft + 135, ColumnLineTopY, PLeft + 135, bqx)
        aa.DrawLine(myPen, PLeft + 150, ColumnLineTopY, PLeft + 150, bqx)
        aa.DrawLine(myPen, PLeft + 165, ColumnLineTopY, PLeft + 165, bqx)
        ' The buckling table starts here. bqy is set once at its top rule and is not moved
        ' until its side lines are drawn, so those lines and the dividers span both storeys in
        ' one frame.
        bqx = bqx + 3
        ' bqy is the top of the buckling table. It must stay unchanged through both storeys for
        ' the closing lines to span the whole table.
        bqy = bqx
        myPen.Width = 0.3
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
        myPen.Width = 0.1
        ' bqx moves to the centre of the first heading row, which belongs to the second storey
        ' when Kaidate = 1 and to the first storey otherwise.
        bqx = bqx + 2.5
        ' The second-storey buckling rows appear only when Kaidate = 1. Their heading row
        ' never gets the formula suffixes that the first-storey heading adds when Check柱小径数式有
        ' is checked.
        If Kaidate = 1 Then
            ' The second-storey heading row labels the same six columns as the first-storey one,
            ' but puts ΞЋ in the first column in place of ΞА.
            Sy = ml.ΞЋ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            ' The buckling table has six 30-wide columns: dividers at 30, 60, 90, 120 and 150,
            ' centres at 45, 75, 105, 135 and 165. The first column is left-aligned at PLeft +
            ' 3.
            PRN_horiz = PLeft + 3
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' ΞЌ is centred at 45, in the 30–60 column.
            Sy = ml.ΞЌ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 45 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' ΞЎ is centred at 75, in the 60–90 column.
            Sy = ml.ΞЎ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 75 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' ΞЏ is centred at 105, in the 90–120 column.
            Sy = ml.ΞЏ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 105 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' Βэ is centred at 135, in the 120–150 column.
            Sy = ml.Βэ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 135 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' ΞЄ is centred at 165, in the 150–180 column.
            Sy = ml.ΞЄ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 165 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' Rule under the second-storey heading row.
            bqx = bqx + 2.5
            aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
            bqx = bqx + 2.5
            ' The 105 row is printed with its row name left-aligned, and its five values are
            ' centred in the 30-wide columns.
            Sy = ml.ΕΡ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 3
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

            ' The five 105 values come from the 2階外 座背, 細長, 低減, 有効 and 負担 labels, each centred in
            ' its column. This table reads only 外 labels; it has no 内 rows.
            Sy = maincad.Label柱負担３径２階外105座背1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 45 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径２階外105細長1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 75 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径２階外105低減1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 105 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径２階外105有効1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 135 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径２階外105負担1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 165 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' Rule under the 105 row.
            bqx = bqx + 2.5
            aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
            bqx = bqx + 2.5
            ' The ΕΏ row name, left-aligned.
            Sy = ml.ΕΏ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 3
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

            ' The five 120 values from the matching 2階外 labels.
            Sy = maincad.Label柱負担３径２階外120座背1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 45 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径２階外120細長1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 75 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径２階外120低減1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 105 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径２階外120有効1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 135 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径２階外120負担1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 165 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' Each checked 任 column adds one row. The separator is drawn before the row, so
            ' the frame grows by exactly 5 per checked box.
            If maincad.Check柱負担３径２階外任1.Checked Then

                ' Separator above the optional row, drawn only when this check box is checked.
                bqx = bqx + 2.5
                aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
                bqx = bqx + 2.5
                ' The row name is the same two-box text used as the column heading in the
                ' sizing table.
                Sy = maincad.Text柱負担３径２階外任11.Text & ml.kjh & maincad.Text柱負担３径２階外任12.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 3
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

                ' The optional row's five values come from the 任1 labels, at the same column
                ' centres as the fixed rows.
                Sy = maincad.Label柱負担３径２階外任1座背1.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 45 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
                Sy = maincad.Label柱負担３径２階外任1細長1.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 75 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
                Sy = maincad.Label柱負担３径２階外任1低減1.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 105 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
                Sy = maincad.Label柱負担３径２階外任1有効1.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 135 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
                Sy = maincad.Label柱負担３径２階外任1負担1.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 165 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            End If
            ' The 任2 row is checked on its own, so zero, one or two optional rows follow the 120
            ' row.
            If maincad.Check柱負担３径２階外任2.Checked Then

                bqx = bqx + 2.5
                aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
                bqx = bqx + 2.5
                ' The row name is built from the 任21 and 任22 text boxes joined by kjh.
                Sy = maincad.Text柱負担３径２階外任21.Text & ml.kjh & maincad.Text柱負担３径２階外任22.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 3
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

                ' The five 任2 values.
                Sy = maincad.Label柱負担３径２階外任2座背1.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 45 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
                Sy = maincad.Label柱負担３径２階外任2細長1.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 75 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
                Sy = maincad.Label柱負担３径２階外任2低減1.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 105 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
                Sy = maincad.Label柱負担３径２階外任2有効1.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 135 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
                Sy = maincad.Label柱負担３径２階外任2負担1.Text
                sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
                PRN_horiz = PLeft + 165 - sizesiz.Width / 2
                PRN_vert = bqx - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            End If
            ' A thick rule divides the storeys. No side lines are drawn here, because the
            ' shared ones are drawn after the first storey.
            myPen.Width = 0.3
            ' This thick rule sits 2.5 below the centre of the last second-storey row. With no
            ' optional rows it is 15 below bqy (heading, 105 row and 120 row), and each checked
            ' box adds 5.
            bqx = bqx + 2.5
            aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
            myPen.Width = 0.1
            ' bqx moves to the centre of the first-storey heading row.
            bqx = bqx + 2.5
        End If

        ' The first-storey buckling heading is always printed.
        Sy = ml.ΞА
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 3
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' ΞЌ at 45, as in the second-storey heading.
        Sy = ml.ΞЌ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 45 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' ΞЎ at 75.
        Sy = ml.ΞЎ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 75 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' Check柱小径数式有 is a control on this form, not on maincad. When checked, the extra text
        ' is right-aligned to the right edge of its column (PLeft + 90 - width), so it sits
        ' after the heading, which stays centred at 75.
        If Check柱小径数式有.Checked Then

            Sy = ml.lgl
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            ' For example, a suffix 8 wide starts at PLeft + 82 and ends on the divider at 90.
            PRN_horiz = PLeft + 90 - sizesiz.Width
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        ' ΞЏ at 105.
        Sy = ml.ΞЏ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 105 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        If Check柱小径数式有.Checked Then

            ' ΞБ is added only when the formula check box is checked.
            Sy = ml.ΞБ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            ' Right-aligned to the edge of the 90–120 column.
            PRN_horiz = PLeft + 120 - sizesiz.Width
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        ' Βэ at 135.
        Sy = ml.Βэ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 135 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        If Check柱小径数式有.Checked Then

            ' ΞВ is added only when the formula check box is checked.
            Sy = ml.ΞВ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            ' Right-aligned to the edge of the 120–150 column.
            PRN_horiz = PLeft + 150 - sizesiz.Width
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        ' ΞЄ at 165.
        Sy = ml.ΞЄ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 165 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        If Check柱小径数式有.Checked Then

            ' ΞГ is added only when the formula check box is checked.
            Sy = ml.ΞГ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            ' Right-aligned to the table's right edge at 180.
            PRN_horiz = PLeft + 180 - sizesiz.Width
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        ' Rule under the first-storey heading row.
        bqx = bqx + 2.5
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
        bqx = bqx + 2.5
        ' The ΕΡ row name for the first storey.
        Sy = ml.ΕΡ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 3
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

        ' The five first-storey 105 values, read from the 1階外 labels.
        Sy = maincad.Label柱負担３径１階外105座背1.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 45 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Label柱負担３径１階外105細長1.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 75 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Label柱負担３径１階外105低減1.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 105 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Label柱負担３径１階外105有効1.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 135 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Label柱負担３径１階外105負担1.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 165 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' Rule under the 105 row.
        bqx = bqx + 2.5
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
        bqx = bqx + 2.5
        ' The ΕΏ row name.
        Sy = ml.ΕΏ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 3
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

        ' The five first-storey 120 values.
        Sy = maincad.Label柱負担３径１階外120座背1.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 45 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Label柱負担３径１階外120細長1.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 75 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Label柱負担３径１階外120低減1.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 105 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Label柱負担３径１階外120有効1.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 135 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Label柱負担３径１階外120負担1.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 165 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' As with the second storey, each checked 任 column adds one 5-unit row with its
        ' separator drawn first.
        If maincad.Check柱負担３径１階外任1.Checked Then

            ' Separator above the first-storey 任1 row.
            bqx = bqx + 2.5
            aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
            bqx = bqx + 2.5
            ' The row name joins the 任11 and 任12 text boxes with kjh.
            Sy = maincad.Text柱負担３径１階外任11.Text & ml.kjh & maincad.Text柱負担３径１階外任12.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 3
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

            ' The five 任1 values for the first storey.
            Sy = maincad.Label柱負担３径１階外任1座背1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 45 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径１階外任1細長1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 75 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径１階外任1低減1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 105 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径１階外任1有効1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 135 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径１階外任1負担1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 165 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        If maincad.Check柱負担３径１階外任2.Checked Then

            ' Separator above the first-storey 任2 row.
            bqx = bqx + 2.5
            aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
            bqx = bqx + 2.5
            ' The row name joins the 任21 and 任22 text boxes with kjh.
            Sy = maincad.Text柱負担３径１階外任21.Text & ml.kjh & maincad.Text柱負担３径１階外任22.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 3
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

            ' The five 任2 values for the first storey.
            Sy = maincad.Label柱負担３径１階外任2座背1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 45 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径１階外任2細長1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 75 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径１階外任2低減1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 105 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径１階外任2有効1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 135 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Label柱負担３径１階外任2負担1.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 165 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        End If
        ' Closes the whole buckling table. The side lines and the dividers at 30–150 all run
        ' from the bqy set at its top, covering both storeys.
        bqx = bqx + 2.5
        ' Thick bottom edge. With Kaidate = 1 and no optional rows, the table is 30 tall, 15 per
        ' storey. With only the first storey it is 15 tall. Each checked box adds 5.
        myPen.Width = 0.3
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)

        aa.DrawLine(myPen, PLeft, bqy, PLeft, bqx)
        aa.DrawLine(myPen, PLeft + 180, bqy, PLeft + 180, bqx)
        myPen.Width = 0.1
        ' These dividers start at bqy, so, unlike in the sizing tables, the heading rows are split
        ' into columns too.
        aa.DrawLine(myPen, PLeft + 30, bqy, PLeft + 30, bqx)
        aa.DrawLine(myPen, PLeft + 60, bqy, PLeft + 60, bqx)
        aa.DrawLine(myPen, PLeft + 90, bqy, PLeft + 90, bqx)
        aa.DrawLine(myPen, PLeft + 120, bqy, PLeft + 120, bqx)
        aa.DrawLine(myPen, PLeft + 150, bqy, PLeft + 150, bqx)
        ' A 5-unit gap before the formula notes or the next title.
        bqx = bqx + 5
        ' The formula notes are 7 point on a 3-unit line pitch, with lines at offsets 0 to 21
        ' from bqx. Some lines carry a second or third string at PLeft + 65 and PLeft + 123.
        ' The 30 added to bqx reserves that block plus a gap. The font goes back to 9 point
        ' before the next title.
        If Check柱小径数式有.Checked = True Then
            fontSize = 7
            ff0 = New Drawing.Font(InsatuFont, fontSize, FontStyle.Regular)
            ' The first note line, at offset 0, has ΞД at the left and ΞЕ at PLeft + 65.
            Sy = ml.ΞД
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 3
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = ml.ΞЕ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 65
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' ΞЖ is alone on the second line, 3 below the first.
            Sy = ml.ΞЖ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 3
            PRN_vert = bqx + 3 - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The third line, at offset 6, holds three strings: at 3, 65 and 123.
            Sy = ml.ΞЗ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 3
            PRN_vert = bqx + 6 - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = ml.ΞИ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 65
            PRN_vert = bqx + 6 - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = ml.ΞЙ
            ' Only the height of this measurement is used. The x is fixed at PLeft + 123.
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat)
            PRN_horiz = PLeft + 123
            PRN_vert = bqx + 6 - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The fourth line, at offset 9, has two strings, at 3 and 65.
            Sy = ml.ΞК
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 3
            PRN_vert = bqx + 9 - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = ml.ΞЛ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 65
            PRN_vert = bqx + 9 - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' ΞМ is alone at offset 12.
            Sy = ml.ΞМ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 3
            PRN_vert = bqx + 12 - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' ΞН is alone at offset 15.
            Sy = ml.ΞН
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 3
            PRN_vert = bqx + 15 - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' ΞО is alone at offset 18.
            Sy = ml.ΞО
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 3
            PRN_vert = bqx + 18 - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' ΞП is the last line, at offset 21. Its centre leaves 9 of the reserved 30 below it
            ' before the next title.
            Sy = ml.ΞП
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 3
            PRN_vert = bqx + 21 - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            fontSize = 9
            ' This 9-point font is replaced right away by the 12-point title font, so the
            ' values after the title are drawn with the 9-point font rebuilt at 1844.
            ff0 = New Drawing.Font(InsatuFont, fontSize, FontStyle.Regular)
            bqx = bqx + 30
        End If

        ' The second title is drawn like the first: centred over 180, with its top at bqx, and
        ' with 6 added before the rule.
        fontSize = 12
        ' 12 point for the second title, rebuilt as a new Font like the first.
        ff0 = New Drawing.Font(InsatuFont, fontSize, FontStyle.Regular)
        ' The title text is ml.ΒЛ. Without the formula notes its top is 5 below the buckling
        ' table, and with them 35 below.
        Sy = ml.ΒЛ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + (180 - sizesiz.Width) / 2
        ' The top edge sits at bqx, not its centre, matching the first title.
        PRN_vert = bqx
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

        fontSize = 9
        ' Back to 9 point for the small-diameter table.
        ff0 = New Drawing.Font(InsatuFont, fontSize, FontStyle.Regular)
        myPen.Width = 0.1
        ' 6 below the title's top leaves room for its 12-point height before the rule.
        bqx = bqx + 6
        ' bqy marks this table's top rule. The dividers and side lines drawn at the end of the
        ' table run from here.
        bqy = bqx
        myPen.Width = 0.3
        ' The thick top edge of the small-diameter table.
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
        myPen.Width = 0.1
        ' bqx moves to the centre of the material heading row.
        bqx = bqx + 2.5

        ' The small-diameter table has dividers at 20, 60, 100 and 140 and column centres of
        ' 10, 40, 80, 120 and 160.
        Sy = ml.lmh
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 10 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' ΞЅ is centred at 40 in the 20–60 column.
        Sy = ml.ΞЅ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 40 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' ΒЬ is centred at 80 in the 60–100 column.
        Sy = ml.ΒЬ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 80 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' ΒЪ is centred at 120 in the 100–140 column.
        Sy = ml.ΒЪ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 120 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' ΞР is centred at 160 in the 140–180 column.
        Sy = ml.ΞР
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 160 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' Rule under the material heading row.
        bqx = bqx + 2.5
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
        bqx = bqx + 2.5
        ' The second-storey material row is printed only when Kaidate = 1.
        If Kaidate = 1 Then
            ' mzp labels the second-storey row.
            Sy = ml.mzp
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 10 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

            ' These values come from the 詳細 combo boxes, not the 柱負担３径 controls used in the sizing
            ' tables.
            Sy = maincad.Combo詳細柱負担２階JAS.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 40 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Combo詳細柱負担２階樹種等.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 80 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Combo詳細柱負担２階等級等.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 120 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            Sy = maincad.Combo詳細柱負担２階断面寸法.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 160 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            bqx = bqx + 2.5
            aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
            bqx = bqx + 2.5
        End If

        ' moy labels the first-storey row, which is always printed.
        Sy = ml.moy
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 10 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' The first-storey 詳細 combo texts, at the same centres as the second-storey row.
        Sy = maincad.Combo詳細柱負担１階JAS.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 40 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Combo詳細柱負担１階樹種等.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 80 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Combo詳細柱負担１階等級等.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 120 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        Sy = maincad.Combo詳細柱負担１階断面寸法.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 160 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' Rule under the first-storey material row. It is the first line of the double rule.
        bqx = bqx + 2.5
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)

        ' A second rule 0.5 below the first makes a double line between the material part and
        ' the result part. Both parts share one frame, and the dividers drawn at the end span
        ' both.
        bqx = bqx + 0.5
        ' The second line of the double rule, 0.5 below the first.
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
        bqx = bqx + 2.5
        ' lmh is used again as the first-column heading of the result part.
        Sy = ml.lmh
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 10 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' The result part has its own heading row inside the same frame.
        Sy = ml.ΞС
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 40 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' ΞТ is centred at 80.
        Sy = ml.ΞТ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 80 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' Βэ is centred at 120.
        Sy = ml.Βэ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 120 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' ΞУ is centred at 160.
        Sy = ml.ΞУ
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 160 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' Rule under the result heading row.
        bqx = bqx + 2.5
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
        bqx = bqx + 2.5
        ' The second-storey result row is printed only when Kaidate = 1.
        If Kaidate = 1 Then
            ' mzp labels the second-storey result row.
            Sy = ml.mzp
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 10 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

            ' The 柱小径 value is the text box text, printed as it is typed on maincad.
            Sy = maincad.Text詳細柱負担２階柱小径.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 40 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The 二次半径 label text, centred at 80.
            Sy = maincad.Label詳細柱負担２階二次半径.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 80 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The 有効細 label text, which gets one of three suffixes before it is measured.
            Sy = maincad.Label詳細柱負担２階有効細.Text
            ' Val reads the number at the start of the label text, so "120.5" gives 120.5 and
            ' gets the ΞФ suffix. Empty or non-numeric text gives 0, so it also gets ΞФ.
            If Val(Sy) < 150 Then
                ' Exactly one suffix is added, because the three tests cover less than, equal to
                ' and greater than 150 for whatever number Val returns. For "200" the third branch
                ' adds ΞЦ, and for "150" the second adds ΞЧ. Val returns a Double, so "150.0" also
                ' counts as equal.
                Sy = Sy + ml.ΞФ
            ElseIf Val(Sy) = 150 Then
                Sy = Sy + ml.ΞЧ
            ElseIf Val(Sy) > 150 Then
                Sy = Sy + ml.ΞЦ
            End If
            ' The text is measured after the suffix is added, so the centring at 120 uses the full
            ' width.
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 120 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            ' The 柱小径比率 label text, centred at 160.
            Sy = maincad.Label詳細柱負担２階柱小径比率.Text
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 160 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
            bqx = bqx + 2.5
            aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
            bqx = bqx + 2.5
        End If
        Sy = ml.moy
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 10 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' The first-storey 柱小径 text box value.
        Sy = maincad.Text詳細柱負担１階柱小径.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 40 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' The first-storey 二次半径 label.
        Sy = maincad.Label詳細柱負担１階二次半径.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 80 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' The first-storey 有効細 label, given the same suffix choice as the second storey.
        Sy = maincad.Label詳細柱負担１階有効細.Text
        ' The first storey uses the same slenderness suffix rule as the second.
        If Val(Sy) < 150 Then
            Sy = Sy + ml.ΞФ
        ElseIf Val(Sy) = 150 Then
            Sy = Sy + ml.ΞЧ
        ElseIf Val(Sy) > 150 Then
            Sy = Sy + ml.ΞЦ
        End If
        ' Measured after the suffix is added.
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 120 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' The first-storey 柱小径比率 label.
        Sy = maincad.Label詳細柱負担１階柱小径比率.Text
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        PRN_horiz = PLeft + 160 - sizesiz.Width / 2
        PRN_vert = bqx - sizesiz.Height / 2
        aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)
        ' The bottom of the last row. With Kaidate = 1 the frame is 30.5 tall (two parts of 15
        ' plus the 0.5 double rule), and with only the first storey it is 20.5.
        bqx = bqx + 2.5

        ' The dividers and side lines are drawn only now, once the height of both parts is
        ' known. They run from the bqy set at this table's top rule.
        aa.DrawLine(myPen, PLeft + 20, bqy, PLeft + 20, bqx)
        aa.DrawLine(myPen, PLeft + 60, bqy, PLeft + 60, bqx)
        aa.DrawLine(myPen, PLeft + 100, bqy, PLeft + 100, bqx)
        aa.DrawLine(myPen, PLeft + 140, bqy, PLeft + 140, bqx)
        ' Thick for the two side edges and the bottom edge.
        myPen.Width = 0.3
        aa.DrawLine(myPen, PLeft, bqy, PLeft, bqx)
        aa.DrawLine(myPen, PLeft + 180, bqy, PLeft + 180, bqx)
        ' The bottom edge is drawn after the side lines. The remarks box below hangs from this
        ' same y.
        aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)
        ' The remarks box hangs directly from the table's bottom rule, with no gap.
        bqy = bqx
        ' The remarks box is drawn only for non-empty text. Otherwise the page ends at the
        ' bottom of this table.
        If maincad.Text詳細柱負担補足事項.Text <> "" Then

            ' bqx moves to the centre of the first remark line, which is also where the label
            ' goes.
            bqx = bqx + 2.5
            ' The Λқ label is centred at 10 in the 0–20 column, level with the first remark line.
            Sy = ml.Λқ
            sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
            PRN_horiz = PLeft + 10 - sizesiz.Width / 2
            PRN_vert = bqx - sizesiz.Height / 2
            aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

            ' WrapSourceText and WrapByteWidth are assigned immediately before txtwidthcheck(), and WrappedLineCount and WrappedTextLines are read
            ' immediately after it, so these three steps must stay together in this order.
            WrapSourceText = maincad.Text詳細柱負担補足事項.Text
            WrapByteWidth = 90
            ' txtwidthcheck takes no arguments, so its input and output pass only through the
            ' shared Wrap fields set just before it and read just after it.
            txtwidthcheck()
            ' At most five lines are printed, because the box below has a fixed height.
            If WrappedLineCount > 5 Then WrappedLineCount = 5
            ' With WrappedLineCount capped, i runs from 1 to at most 5.
            For i = 1 To WrappedLineCount
                Sy = WrappedTextLines(i - 1)
                ' Here the layout width is 1000, not 5000.
                sizesiz = aa.MeasureString(Sy, ff0, 1000, strFormat) '印字する時の縦と横の長さを計算している
                ' Each line starts 5 right of the divider at 20 and is left-aligned, not centred.
                PRN_horiz = PLeft + 25
                ' Lines are 4 apart starting at bqx, so their centres fall at +0, +4, +8, +12
                ' and +16. WrappedTextLines is read from index 0.
                PRN_vert = bqx + 4 * (i - 1) - sizesiz.Height / 2
                aa.DrawString(Sy, ff0, Brushes.Black, PRN_horiz, PRN_vert)

            Next
            ' The height is fixed at 18.5: 16 to the fifth line's centre plus 2.5 of margin.
            ' The box is this size however many lines were printed, and if WrappedLineCount is zero or less
            ' the loop does not run and an empty box is still drawn.
            bqx = bqx + 18.5
            ' The thick bottom edge sits 21 below the table's bottom rule: 2.5 to the first line's
            ' centre plus the fixed 18.5.
            myPen.Width = 0.3
            aa.DrawLine(myPen, PLeft, bqx, PLeft + 180, bqx)

            ' The side lines start at the table's bottom rule, so the box and the table share one
            ' outline.
            aa.DrawLine(myPen, PLeft, bqy, PLeft, bqx)
            aa.DrawLine(myPen, PLeft + 180, bqy, PLeft + 180, bqx)
            myPen.Width = 0.1
            ' This divider at 20 lines up with the label column of the table above.
            aa.DrawLine(myPen, PLeft + 20, bqy, PLeft + 20, bqx)
        End If

        ' Keeps the normal path from running on into the error banner.
        Exit Sub
' The target of On Error GoTo. While this handler runs, a further runtime error is not caught here
' and passes to the caller.
nnn:

        ' The error banner is 72 point, bold and silver, using the font family ml.Ό
        ' rather than InsatuFont.
        fontSize = 72
        ' A new 72-point bold font replaces whatever size was in use when the error struck.
        ff0 = New Drawing.Font(ml.Ό, fontSize, FontStyle.Bold)
        ' The banner text is ml.nxn.
        Sy = ml.nxn
        sizesiz = aa.MeasureString(Sy, ff0, 5000, strFormat) '印字する時の縦と横の長さを計算している
        ' The banner is centred horizontally on 105 measured from the page origin, with no
        ' PLeft added. Vertically it is centred at PTop + 140.
        PRN_horiz = 105 - sizesiz.Width / 2
        ' For example, a banner 100 tall gets its top at PTop + 90.
        PRN_vert = PTop + 140 - sizesiz.Height / 2
        ' Silver text is drawn over whatever was already on the page, so the partly drawn tables
        ' stay visible under the banner.
        aa.DrawString(Sy, ff0, Brushes.Silver, PRN_horiz, PRN_vert)
    End Sub
End Class
