Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When this flag is False the origin is fixed at (15, 10) and 左余白 and 上余白 are ignored. When it
    ''' is True they move the origin. The drawing method only reads these three fields, so they must
    ''' hold their values before it runs.
    ''' </summary>
    Private 余白指定 As Boolean
    ''' <summary>
    ''' Left margin, applied in millimetres once the page unit is set. Only values up to 5 move the
    ''' table. A margin of 2 gives x1 = 18 and a table from 18 to 198 mm, while 7 or any larger
    ''' value gives x1 = 15, the same as a margin of 5.
    ''' </summary>
    Private 左余白 As Single
    ''' <summary>
    ''' Top margin in millimetres, limited like the left one: 3 gives y1 = 13, and anything above 5
    ''' gives y1 = 11. A negative value takes the first branch and is not limited, so -2 gives y1 =
    ''' 18.
    ''' </summary>
    Private 上余白 As Single

    ''' <summary>
    ''' Draws the whole load sheet onto 陸 in one pass, from top to bottom. tate1 is the running
    ''' vertical cursor in millimetres. Nearly every row follows the same rhythm: add 2 to reach the
    ''' text midline, draw the text centred on tate1, then add 2 more and draw the rule under it. A
    ''' plain row is therefore 4 mm tall. Kaidate sets the layout: 0 prints one storey, and 1 adds
    ''' the second-storey columns and sections. Every column is a fixed offset from x1 across a 180
    ''' mm wide table. Moving a divider means moving the text offsets that sit between the dividers
    ''' as well.
    ''' </summary>
    Private Sub ベタ基礎荷重表印刷(ByVal 陸 As System.Drawing.Graphics)
        ' Watermark text. It is read once and measured once in the 72 pt bold font, and that
        ' single size places all five gray copies.
        Dim StrData As String
        ' Page number for this call: one more than the shared counter ベタ基礎印刷頁 held on entry. The
        ' counter is written back before the number is drawn, so each call advances it by exactly
        ' one. A counter at 0 on entry prints page 1 and leaves 1 behind.
        Dim 頁数 As Integer

        ' tate1 is the cursor. tate2 marks the top of a column-header band, where the vertical
        ' dividers start. tate3 marks the top of a block, where the side frame starts. tate4,
        ' tate5 and tate6 mark rows where shorter dividers begin.
        Dim offset As Single

        Dim tate1 As Single = 0, tate2 As Single = 0, tate3 As Single = 0
        ' tate6 gets a value only when 簡易屋根軒勾配Chk is True, and the one divider that reads it is
        ' drawn under the same test. Its starting 0 is therefore not used as a line end on either
        ' path.
        Dim tate4 As Single = 0, tate5 As Single = 0, tate6 As Single = 0

        Dim Font As Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)

        ' This is a default StringFormat. Every measurement uses a layout width of 1000 or 5000
        ' mm, so no text wraps and each Size1 is one line tall.
        Dim TateX As New StringFormat()

        ' Scratch Single. In the roof title row it holds the rounded snow value before formatting.
        ' In the floor block it receives the Val of Label簡２床地重量, which Format then prints.
        Dim chk As Single = 0

        ' Current font size in points, switched only between 9 and 7. Each drop to 7 is followed
        ' by a new 9 pt font before the next 9 pt text, because the measurements after it assume
        ' the 9 pt size.
        Dim Shu As Single = 9

        Dim 倍率 As Single = 0
        Dim a1 As Single = 0

        Dim 積雪荷重 As Single = 0

        ' Balcony flag for the storey loop. It is reset to 0 after each floor block. It is set to
        ' 1 only on the i = 3 pass of a two-storey sheet whose balcony weight reads 0, and that
        ' pass then closes its frame after the floor block.
        Dim t As Integer
        ' Storey pass selector. It starts at 3, and only the end of a two-storey first pass
        ' changes it, to 4. Each value cell in the loop picks its source field by comparing i with
        ' 3 and 4.
        Dim i As Integer

        ' x0 and y0 are the top-left corner passed to each DrawString call. DrawString anchors
        ' text at that corner, so centring subtracts half the measured width or height, and
        ' right-aligning subtracts the full width from the right edge.
        Dim x0 As Single
        Dim y0 As Single

        ' Declared without a type, x1 and y1 are Object. All arithmetic on them below is
        ' late-bound and relies on Option Strict being off.
        Dim x1, y1

        ' Text of the cell being drawn next. Each cell assigns it, measures it into Size1 and
        ' draws it. When several cells in a row print the same text, it is set and measured once,
        ' and only x0 and y0 change.
        Dim StrMessage As String = ""

        ' The only pen on the sheet. Once PageUnit is millimetres, its Width is in millimetres
        ' too, so 0.1 and 0.3 give rules of those thicknesses in mm.
        Dim Pen As System.Drawing.Pen

        Pen = New System.Drawing.Pen(Color.Black)
        ' One Pen draws every line on the sheet. Bold rules set Width to 0.3 and must set it back
        ' to 0.1 afterwards. Most thin lines rely on the width left by the previous step.
        Pen.Width = 0.1

        ' Snow load rounding: depth times unit load times 0.35 is scaled by 10, 0.9 is added, Fix
        ' drops the fraction, and the result is divided by 100. Depth 30 and unit load 20 give
        ' 210, then 2100.9, then 2100, so 21. Depth 1 and unit 1 give 0.35, then 3.5 + 0.9 = 4.4,
        ' then 4, so 0.04. The storey loop repeats the same expression into chk.
        If maincad.Radio積雪有.Checked = True Then
            積雪荷重 = CSng(Fix(Val(maincad.Text積雪厚.Text) * Val(maincad.Text積雪単位荷重.Text) * 0.35 * 10.0# + 0.9) / 100.0#)
        End If

        陸.PageUnit = Drawing.GraphicsUnit.Millimeter

        ' The storey loop begins on the i = 3 pass, which reads the Ｒ and ２ fields and 簡軒上壁面積10 to
        ' 12. The i = 4 pass reads the １ fields and 簡軒上壁面積20 to 22.
        i = 3

        '再印刷用
        Komoku(0) = maincad.Text工事名称.Text

        ' Margin rule: with no margins set, the origin is (15, 10). With margins set, a left
        ' margin of 5 or less is subtracted from 20 (0 gives 20, 5 gives 15), and a larger one
        ' uses 15. A top margin of 5 or less is subtracted from 16 (0 gives 16, 5 gives 11), and a
        ' larger one uses 11. Every later position is an offset from x1 and y1.
        If Not 余白指定 Then
            ' Fixed origin: the 180 mm table spans x = 15 to 195 mm, and the title's top edge is
            ' 10 mm from the top of the page.
            x1 = 15
            y1 = 10
        Else
            If 左余白 <= 5 Then
                x1 = 20 - 左余白
            Else
                x1 = 15
            End If

            If 上余白 <= 5 Then
                y1 = 16 - 上余白
            Else
                y1 = 11
            End If
        End If

        ' The two header lines use an 8 pt font from ml.Ό(). Every font change in this method
        ' builds a new Font and assigns it to the same local. Every later MeasureString and
        ' DrawString uses whichever font was assigned last, so the order of these assignments
        ' matters.
        Font = New System.Drawing.Font(ml.Ό(), 8, System.Drawing.FontStyle.Regular)
        ' The first header line joins three values. It is drawn left-aligned at x1 with no
        ' measurement, since only its left edge matters.
        StrMessage = ml.nsp & mh.VERSION & ml.mfo()

        x0 = x1
        ' The two header lines sit 10 mm and 7 mm above y1. A y1 below 10 would push the first of
        ' them to a negative position. The default y1 = 10 puts it at the top edge.
        y0 = y1 - 10
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' Komoku(0) was loaded from the project name field just above, so this second header line
        ' prints that name. The same text stays in Komoku(0) after the method returns.
        StrMessage = Komoku(0)
        x0 = x1
        y0 = y1 - 7
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' The watermark uses one 72 pt bold measurement for all five copies. They are centred at x
        ' = 105 mm, at y1 + 40 through y1 + 240 in 50 mm steps. The x centre is absolute and does
        ' not follow the left margin x1.
        Font = New System.Drawing.Font(ml.Ό(), 72, System.Drawing.FontStyle.Bold)
        StrData = ml.nsq
        ' With a layout width of 5000 mm the watermark never wraps, so Size1 is the size of one
        ' line. All five copies reuse this measurement, so changing the text between copies would
        ' need a new one.
        Dim Size1 = 陸.MeasureString(StrData, Font, 5000, TateX)

        ' The watermark is drawn before the table so that every black rule and value drawn later
        ' paints over the gray copies. With y1 = 10 the copies are centred at y = 50, 100, 150,
        ' 200 and 250 mm; y1 = 16 moves each one down by 6 mm.
        x0 = 105 - (Size1.Width / 2)
        y0 = y1 + 40 - (Size1.Height / 2)
        陸.DrawString(StrData, Font, Brushes.Gray, x0, y0)

        x0 = 105 - (Size1.Width / 2)
        y0 = y1 + 90 - (Size1.Height / 2)
        陸.DrawString(StrData, Font, Brushes.Gray, x0, y0)

        x0 = 105 - (Size1.Width / 2)
        y0 = y1 + 140 - (Size1.Height / 2)
        陸.DrawString(StrData, Font, Brushes.Gray, x0, y0)

        x0 = 105 - (Size1.Width / 2)
        y0 = y1 + 190 - (Size1.Height / 2)
        陸.DrawString(StrData, Font, Brushes.Gray, x0, y0)

        x0 = 105 - (Size1.Width / 2)
        ' Only the vertical centre differs between copies. x0 comes from the same width each time,
        ' so all five share one left edge.
        y0 = y1 + 240 - (Size1.Height / 2)
        陸.DrawString(StrData, Font, Brushes.Gray, x0, y0)

        頁数 = ベタ基礎印刷頁
        頁数 = 頁数 + 1
        ベタ基礎印刷頁 = 頁数

        ' The counter above was advanced even when this flag is False and no number is drawn.
        ' Switching the flag on later therefore continues from the advanced count.
        If ベタ基礎印刷頁有 = True Then

            ' Page numbers use the InsatuFont face at 10.5 pt, the only place in this method where
            ' InsatuFont is used.
            Font = New System.Drawing.Font(InsatuFont, 10.5, System.Drawing.FontStyle.Regular)

            ' The & operator turns the Integer page number into text between the two fixed parts.
            StrMessage = ml.nsy & 頁数 & ml.nsz

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            ' Example: text 20 mm wide starts at x1 + 80. With y1 = 10 its bottom edge is at 285
            ' mm, so a 4 mm tall line has its top at 281 mm.
            x0 = x1 + 90 - (Size1.Width / 2)
            ' The page number is centred on the middle of the table (x1 + 90), with its bottom
            ' edge at y1 + 275.
            y0 = y1 + 275 - (Size1.Height)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        End If

        ' The sheet title is one line of 12 pt bold, centred over the table.
        Font = New System.Drawing.Font(ml.Ό(), 12, System.Drawing.FontStyle.Bold)
        StrMessage = ml.ΣΦ

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        ' Centring over the 180 mm table: a title 60 mm wide gets x0 = x1 + 60, leaving 60 mm on
        ' each side. Its top edge is at y1, in the 6 mm above the table's top rule.
        x0 = x1 + (180 - Size1.Width) / 2
        y0 = y1

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' 荷重計算表開始

        Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

        ' The input table starts 6 mm below the title. Traced with y1 = 10: top rule at 16, the
        ' two header lines at 18 and 20, the rule under the header at 22, then the first data row
        ' centred on 24 with its rule at 26.
        tate1 = y1 + 6
        tate3 = tate1

        Pen.Width = 0.3

        陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)
        Pen.Width = 0.1

        tate1 = tate1 + 2
        ' 建物用途Chk chooses only the text of the header's left label. Its position at x1 + 3 and the
        ' rest of the header do not change.
        If 建物用途Chk = True Then
            StrMessage = ml.ntd          '20180112SO.H23用
        Else
            StrMessage = ml.ªΤ
        End If

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)

        x0 = x1 + 3
        ' The header text is pushed 1.25 mm down so it sits near the middle of the two stacked 7
        ' pt lines drawn on the right at tate1 and tate1 + 2.
        y0 = tate1 + 1.25 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = ml.lhq
        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)

        ' Centred at x1 + 50, midway between the x1 + 40 and x1 + 60 dividers drawn later from
        ' tate3, so it heads the first-storey value column of the left half.
        x0 = x1 + 50 - (Size1.Width / 2)
        y0 = tate1 + 1.25 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' With Kaidate = 1, a second value column appears. First-storey values end at x1 + 57 and
        ' second-storey values at x1 + 77, 3 mm inside the dividers at 60 and 80.
        If Kaidate = 1 Then
            StrMessage = ml.lhr
            Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)

            ' Centred at x1 + 70, between the x1 + 60 and x1 + 80 dividers. It heads the
            ' second-storey column, which is filled only when Kaidate = 1.
            x0 = x1 + 70 - (Size1.Width / 2)
            y0 = tate1 + 1.25 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
        End If

        StrMessage = ml.nte

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)

        ' Left-aligned 3 mm right of the x1 + 80 divider. Every label in the right half of the
        ' input table starts at this same x.
        x0 = x1 + 83
        y0 = tate1 + 1.25 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' The heading over the 120–140 cell is two 7 pt lines, both centred at x1 + 130: the first
        ' on the header's first line, the second 2 mm lower.
        Shu = 7
        Font = New System.Drawing.Font(ml.ntc(), Shu, System.Drawing.FontStyle.Regular)

        StrMessage = ml.ntf

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)

        x0 = x1 + 130 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        tate1 = tate1 + 2

        StrMessage = ml.ntg          '20180112

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 130 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        Shu = 9
        Font = New System.Drawing.Font(ml.ntc(), Shu, System.Drawing.FontStyle.Regular)

        ' Like every data-row rule above the full-width one further down, the rule under the
        ' header stops at x1 + 140. The 140–180 strip therefore has no horizontal rules in these
        ' rows, and the notes at x1 + 141 are drawn inside it.
        tate1 = tate1 + 2

        陸.DrawLine(Pen, x1, tate1, x1 + 140, tate1)

        tate1 = tate1 + 2

        StrMessage = ml.nth

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 3
        ' y0 puts the middle of the text line on tate1, which is 2 mm below the rule above and 2
        ' mm above the rule drawn after the row.
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' Val reads the leading number and ignores what follows it. Empty or non-numeric text
        ' prints as 0 in the ml.lmt() format.
        StrMessage = Format(Val(maincad.Text簡易重量１階階高.Text), ml.lmt())

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        ' Subtracting the measured width right-aligns the value, so it ends at x1 + 57 whatever
        ' its length.
        x0 = x1 + 57 - Size1.Width
        ' Example: a value measured 8 mm wide starts at x1 + 49, ending 3 mm before the x1 + 60
        ' divider.
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        If Kaidate = 1 Then

            ' The second-storey height ends at x1 + 77. When Kaidate is 0 this cell is left empty,
            ' but the x1 + 60 divider is still drawn, so the empty column still shows.
            StrMessage = Format(Val(maincad.Text簡易重量２階階高.Text), ml.lmt())

            Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
            x0 = x1 + 77 - Size1.Width
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
        End If

        StrMessage = ml.nti

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 83
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' Load values on the right half are printed as typed, not reformatted like the sizes on
        ' the left. They end at x1 + 137, inside the divider at 140.
        StrMessage = maincad.Text簡易重量太陽Ｐ荷重.Text

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        ' Because the typed text is right-aligned on x1 + 137, a longer entry grows leftward. A
        ' width of up to 17 mm stays clear of the x1 + 120 divider.
        x0 = x1 + 137 - Size1.Width
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' The note beside the solar panel load is shown only when 簡易屋根軒勾配Chk is set and the combo
        ' text equals ml.opj.
        If 簡易屋根軒勾配Chk = True Then
            ' The test is an exact string comparison of the combo text, so any other text,
            ' including an empty combo, leaves the note cell blank.
            If maincad.Combo簡易重量太陽光.Text = ml.opj Then
                StrMessage = ml.nap
                Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
                ' The note starts 1 mm right of the x1 + 140 divider, in the unruled 140–180
                ' strip.
                x0 = x1 + 141
                y0 = tate1 - (Size1.Height / 2)
                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
            End If

        End If
        tate1 = tate1 + 2
        陸.DrawLine(Pen, x1, tate1, x1 + 140, tate1)

        tate1 = tate1 + 2

        StrMessage = ml.ntj          '20180112.H26S形式用
        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)

        x0 = x1 + 3
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' Floor areas use the ml.kfa format string, unlike the lengths above, which use ml.lmt().
        ' Val still turns empty text into 0 before formatting.
        StrMessage = Format(Val(maincad.Text簡易重量１階床面積.Text), ml.kfa)

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 57 - Size1.Width
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        If Kaidate = 1 Then
            StrMessage = Format(Val(maincad.Text簡易重量２階床面積.Text), ml.kfa)

            Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
            x0 = x1 + 77 - Size1.Width
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
        End If

        ' This writes back to the main form's label, not only to the printout. When the roof
        ' finish label holds ml.mlu, it is replaced by ml.ntk and stays replaced after printing.
        ' Later reads of that label and later prints see ml.ntk, and the substitution happens only
        ' once.
        If maincad.Label簡易重量屋根仕上.Text = ml.mlu Then
            maincad.Label簡易重量屋根仕上.Text = ml.ntk
        End If

        ' The label is read after the check above, so when it held ml.mlu the printed text is
        ' ml.ntl followed by ml.ntk.
        StrMessage = ml.ntl + maincad.Label簡易重量屋根仕上.Text

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 83
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = maincad.Text簡易重量屋根荷重.Text

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 137 - Size1.Width
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' Under 簡易屋根軒勾配Chk the note depends on the roof-type combo, and every note is drawn at x1
        ' + 141. An empty combo draws an empty string, and ml.mlu, ml.mlv and ml.mlw draw ml.nam,
        ' ml.nan and ml.nao respectively.
        If 簡易屋根軒勾配Chk = True Then
            If maincad.Combo簡易重量屋根仕様.Text = "" Then
                StrMessage = ""

            ElseIf maincad.Combo簡易重量屋根仕様.Text = ml.mlu Then
                StrMessage = ml.nam

            ElseIf maincad.Combo簡易重量屋根仕様.Text = ml.mlv Then
                StrMessage = ml.nan

            ElseIf maincad.Combo簡易重量屋根仕様.Text = ml.mlw Then
                StrMessage = ml.nao
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
            x0 = x1 + 141
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        End If
        tate1 = tate1 + 2

        陸.DrawLine(Pen, x1, tate1, x1 + 140, tate1)

        tate1 = tate1 + 2
        StrMessage = ml.ntm
        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)

        x0 = x1 + 3
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' Short sides follow the pattern of the height row: the first storey ends at x1 + 57, and
        ' the second storey ends at x1 + 77 only when Kaidate = 1.
        StrMessage = Format(Val(maincad.Text簡易重量１階短辺.Text), ml.lmt())

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 57 - Size1.Width
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        If Kaidate = 1 Then

            StrMessage = Format(Val(maincad.Text簡易重量２階短辺.Text), ml.lmt())

            Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
            x0 = x1 + 77 - Size1.Width
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        End If

        StrMessage = ml.ntn
        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 83
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = maincad.Text簡易重量天井断熱荷重.Text

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 137 - Size1.Width
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        tate1 = tate1 + 2
        tate4 = tate1

        陸.DrawLine(Pen, x1, tate1, x1 + 140, tate1)

        tate1 = tate1 + 2
        StrMessage = ml.nto
        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)

        x0 = x1 + 3
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = Format(Val(maincad.Text簡易重量１階長辺.Text), ml.lmt())

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 57 - Size1.Width
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        If Kaidate = 1 Then

            StrMessage = Format(Val(maincad.Text簡易重量２階長辺.Text), ml.lmt())

            Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
            x0 = x1 + 77 - Size1.Width
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
        End If

        StrMessage = ml.lun
        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 83
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = maincad.Text簡易重量床荷重.Text

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 137 - Size1.Width
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' This rule closes the fourth data row and also ends the x1 + 60 divider drawn next from
        ' tate3. Only the header and these four rows are therefore split into first- and
        ' second-storey cells.
        tate1 = tate1 + 2

        陸.DrawLine(Pen, x1, tate1, x1 + 140, tate1)

        陸.DrawLine(Pen, x1 + 60, tate3, x1 + 60, tate1)

        tate1 = tate1 + 2
        StrMessage = ml.ntp
        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)

        x0 = x1 + 3
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' The opening ratio is printed as typed, with ml.ntq appended.
        StrMessage = maincad.Text簡易重量外壁開口率.Text + ml.ntq
        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        ' Centred on x1 + 60. The x1 + 60 divider stopped at the rule above, so this single value
        ' has the whole cell between x1 + 40 and x1 + 80.
        x0 = x1 + 60 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = ml.ntr          '20180112
        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 83
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = maincad.Text簡易重量床積載1.Text

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 137 - Size1.Width
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' A 7 pt note goes into the 140–180 strip. The font returns to 9 pt before the next row is
        ' measured.
        Shu = 7
        Font = New System.Drawing.Font(ml.ntc(), Shu, System.Drawing.FontStyle.Regular)

        StrMessage = ml.nts

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)

        x0 = x1 + 141
        ' The 7 pt note is raised 2.5 mm so it sits across the rule between this row and the one
        ' above, in the unit column.
        y0 = tate1 - 2.5 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        Shu = 9
        Font = New System.Drawing.Font(ml.ntc(), Shu, System.Drawing.FontStyle.Regular)
        ' This full-width rule and the x1 + 40 divider both end the first part of the left half.
        ' Below it, the left half is either blank or holds the 簡易屋根軒勾配Chk rows, which get their
        ' own divider from tate6.
        tate1 = tate1 + 2
        陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)
        陸.DrawLine(Pen, x1 + 40, tate3, x1 + 40, tate1)

        ' Below the full-width rule, the left half of this row is empty. Only the right half
        ' prints a label and the 簡易重量床積載2 value.
        tate1 = tate1 + 2
        StrMessage = ml.ntt
        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 83
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = maincad.Text簡易重量床積載2.Text

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 137 - Size1.Width
        y0 = tate1 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        Font = New System.Drawing.Font(ml.ntc(), 7, System.Drawing.FontStyle.Regular)

        StrMessage = ml.ntu

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        ' This 7 pt note is centred at x1 + 160, the middle of the 140–180 cell, which now has the
        ' full-width rule above it.
        x0 = x1 + 160 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)
        tate1 = tate1 + 2
        ' tate5 marks where the x1 + 160 divider begins. Above it, the right-hand cell is a single
        ' column. Below it, the first- and second-storey values sit on either side of 160, ending
        ' at 157 and 177.
        tate5 = tate1

        陸.DrawLine(Pen, x1 + 80, tate1, x1 + 180, tate1)

        ' The left half of these rows is ruled only when 簡易屋根軒勾配Chk is set. Otherwise only the
        ' right half from x1 + 80 is ruled, and the left half stays one empty block.
        If 簡易屋根軒勾配Chk = True Then
            陸.DrawLine(Pen, x1, tate1, x1 + 80, tate1)

        End If
        tate1 = tate1 + 2

        If 簡易屋根軒勾配Chk = True Then

            ' The left label at x1 + 3 appears only under 簡易屋根軒勾配Chk. Without it, the left half of
            ' this row stays blank.
            StrMessage = ml.ntv

            Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
            x0 = x1 + 3
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        End If

        ' This row repeats the storey headings for the right half: a 7 pt heading over the 120–140
        ' cell, then the first- and second-storey headings over the cells on either side of x1 +
        ' 160.
        Shu = 7
        Font = New System.Drawing.Font(ml.ntc(), Shu, System.Drawing.FontStyle.Regular)

        StrMessage = ml.ntw

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)

        x0 = x1 + 130 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        Shu = 9
        Font = New System.Drawing.Font(ml.ntc(), Shu, System.Drawing.FontStyle.Regular)
        StrMessage = ml.lhq  '20180112
        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        ' The same heading text as the first-storey column at the top, now centred at x1 + 150
        ' between the x1 + 140 and x1 + 160 dividers.
        x0 = x1 + 150 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        If Kaidate = 1 Then

            StrMessage = ml.lhr  '20180112
            Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
            x0 = x1 + 170 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        End If

        tate1 = tate1 + 2
        陸.DrawLine(Pen, x1 + 80, tate1, x1 + 180, tate1)
        If 簡易屋根軒勾配Chk = True Then
            陸.DrawLine(Pen, x1, tate1, x1 + 80, tate1)
            ' tate6 is taken from this row's bottom rule. The x1 + 40 divider drawn at the end
            ' therefore splits only the four rows below, into a label cell and a value cell
            ' centred at x1 + 60.
            tate6 = tate1
        End If

        tate1 = tate1 + 2
        If 簡易屋根軒勾配Chk = True Then
            ' Under 簡易屋根軒勾配Chk, four left-half rows follow, each with a label at x1 + 3 and a
            ' value centred at x1 + 60. Their values are the 軒出 text, the 屋根勾配 text, the 面積割増係数
            ' label and the 軒出係数2 label.
            StrMessage = ml.ntx

            Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
            x0 = x1 + 3
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            ' The eave value is centred at x1 + 60, in the cell between the dividers at 40 and 80.
            StrMessage = maincad.Text簡易建物軒出.Text
            Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
            x0 = x1 + 60 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        End If

        StrMessage = ml.nty + maincad.Label簡易重量外壁仕上.Text

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 83
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = maincad.Text簡易重量外壁荷重.Text

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 137 - Size1.Width
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' Each of these right-half rows shows three figures. The typed value ends at x1 + 137, and
        ' the first- and second-storey labels end at x1 + 157 and x1 + 177, on either side of the
        ' x1 + 160 divider that begins at tate5.
        StrMessage = maincad.Label簡易重量外壁荷重１階.Text

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 157 - Size1.Width
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' With Kaidate = 0 the second-storey cell stays empty, but the x1 + 160 divider still runs
        ' down through it.
        If Kaidate = 1 Then

            StrMessage = maincad.Label簡易重量外壁荷重２階.Text

            Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
            x0 = x1 + 177 - Size1.Width
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
        End If

        tate1 = tate1 + 2

        陸.DrawLine(Pen, x1 + 80, tate1, x1 + 180, tate1)
        If 簡易屋根軒勾配Chk = True Then
            陸.DrawLine(Pen, x1, tate1, x1 + 80, tate1)
        End If

        tate1 = tate1 + 2

        If 簡易屋根軒勾配Chk = True Then
            StrMessage = ml.ntz

            Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
            x0 = x1 + 3
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = maincad.Text簡易建物屋根勾配.Text

            Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
            x0 = x1 + 60 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        End If

        StrMessage = ml.Ώњ
        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 83
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = maincad.Text簡易重量壁断熱荷重.Text

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 137 - Size1.Width
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = maincad.Label簡易重量壁断熱荷重１階.Text

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 157 - Size1.Width
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        If Kaidate = 1 Then

            StrMessage = maincad.Label簡易重量壁断熱荷重２階.Text

            Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
            x0 = x1 + 177 - Size1.Width
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
        End If

        tate1 = tate1 + 2
        陸.DrawLine(Pen, x1 + 80, tate1, x1 + 180, tate1)

        If 簡易屋根軒勾配Chk = True Then
            陸.DrawLine(Pen, x1, tate1, x1 + 80, tate1)
        End If

        tate1 = tate1 + 2
        If 簡易屋根軒勾配Chk = True Then
            StrMessage = ml.Λц

            Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
            x0 = x1 + 3
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = maincad.Label簡易屋根面積割増係数.Text
            Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
            x0 = x1 + 60 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        End If

        StrMessage = ml.nud

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 83
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = maincad.Text簡易重量開口部荷重.Text

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 137 - Size1.Width
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = maincad.Label簡易重量開口部荷重１階.Text
        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 157 - Size1.Width
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        If Kaidate = 1 Then

            StrMessage = maincad.Label簡易重量開口部荷重２階.Text

            Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
            x0 = x1 + 177 - Size1.Width
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
        End If

        tate1 = tate1 + 2

        陸.DrawLine(Pen, x1 + 80, tate1, x1 + 180, tate1)

        If 簡易屋根軒勾配Chk = True Then
            陸.DrawLine(Pen, x1, tate1, x1 + 80, tate1)
        End If

        tate1 = tate1 + 2
        If 簡易屋根軒勾配Chk = True Then

            StrMessage = ml.nuf
            Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
            x0 = x1 + 3
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = maincad.Label簡易屋根軒出係数2.Text
            Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
            x0 = x1 + 60 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        End If

        StrMessage = ml.nug

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 83
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' ml.nuh is joined to the typed inner-wall value before measuring, so the combined text
        ' ends at x1 + 137.
        StrMessage = ml.nuh + maincad.Text簡易重量内壁荷重.Text
        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 137 - Size1.Width
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = maincad.Label簡易重量内壁荷重１階.Text

        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
        x0 = x1 + 157 - Size1.Width
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        If Kaidate = 1 Then

            StrMessage = maincad.Label簡易重量内壁荷重２階.Text

            Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)
            x0 = x1 + 177 - Size1.Width
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
        End If

        tate1 = tate1 + 2

        ' The outer frame and the long dividers are drawn now because they run from tate3 down to
        ' the last input row.
        Pen.Width = 0.3

        陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)

        陸.DrawLine(Pen, x1, tate3, x1, tate1)
        陸.DrawLine(Pen, x1 + 180, tate3, x1 + 180, tate1)
        ' The thin x1 + 80 divider splits every row into left and right halves. The x1 + 120 and
        ' x1 + 140 dividers bound the cell whose values end at x1 + 137.
        Pen.Width = 0.1

        陸.DrawLine(Pen, x1 + 80, tate3, x1 + 80, tate1)
        陸.DrawLine(Pen, x1 + 120, tate3, x1 + 120, tate1)

        陸.DrawLine(Pen, x1 + 140, tate3, x1 + 140, tate1)
        陸.DrawLine(Pen, x1 + 160, tate5, x1 + 160, tate1)  '20180205

        ' The x1 + 40 divider drawn earlier ends at the full-width rule. This second one covers
        ' only the rows from tate6 down, so the two rows between them keep an undivided left half.
        If 簡易屋根軒勾配Chk = True Then
            陸.DrawLine(Pen, x1 + 40, tate6, x1 + 40, tate1)
        End If

        ' A second bold rule 2 mm below the first gives a double line between the input table and
        ' the storey blocks.
        tate1 = tate1 + 2

        Pen.Width = 0.3
        陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)

        ' Each pass prints the detail blocks of one storey, with i = 3 first and i = 4 second. A
        ' pass holds a roof block, an attic block and a wall block, and any of them can be
        ' skipped. With Kaidate = 1, the i = 3 pass also adds a floor block and, unless its weight
        ' is zero, a balcony block. The loop has no condition. It is left only through the Exit Do
        ' statements after the wall block: on the first pass when Kaidate = 0, and on the i = 4
        ' pass when Kaidate = 1. Both ends of the two-storey i = 3 path set i to 4, so at most two
        ' passes run.
        Do

            ' tate3 marks the top of this storey's blocks, for the side frame drawn when the pass
            ' ends. When i moves to 4, the next pass starts on the closing rule of this one, so
            ' the blocks stack with no gap.
            tate3 = tate1
            ' Restores the thin width after the bold rule drawn before the loop, or after the bold
            ' frame that closed the previous pass.
            Pen.Width = 0.1

            ' The cursor is advanced before the weight checks. Whichever block prints first in
            ' this pass (roof, attic or wall) then gets its title on this line. Jumping past a
            ' block skips its whole height, including its rules and column dividers.
            tate1 = tate1 + 2
            If i = 3 Then
                ' A roof weight of 0 drops the whole roof block for this storey. Empty or
                ' non-numeric label text also counts as 0 here.
                If Val(maincad.Label簡Ｒ屋根重量.Text) = 0 Then
                    GoTo NextKaidate3
                End If
            ElseIf i = 4 Then
                If Val(maincad.Label簡１屋根重量.Text) = 0 Then
                    GoTo NextKaidate3
                End If
            End If

            ' The title depends on both Kaidate and i. A one-storey sheet always uses ml.nui.
            If Kaidate = 0 Then
                StrMessage = ml.nui

            ElseIf Kaidate = 1 Then
                If i = 3 Then
                    StrMessage = ml.nui

                ElseIf i = 4 Then
                    StrMessage = ml.nuj

                End If
            End If
            ' Block titles start at x1 + 5, on the line the cursor reached before the weight
            ' checks.
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 5
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            ' The caption of the checked option is appended to ml.nuk. If none of the three is
            ' checked, StrMessage still holds the title from above, and that text is drawn here.
            If i = 3 Then
                If maincad.Radio簡Ｒ階屋根1.Checked = True Then
                    StrMessage = ml.nuk & maincad.Radio簡Ｒ階屋根1.Text
                ElseIf maincad.Radio簡Ｒ階屋根2.Checked = True Then
                    StrMessage = ml.nuk & maincad.Radio簡Ｒ階屋根2.Text
                ElseIf maincad.Radio簡Ｒ階屋根3.Checked = True Then
                    StrMessage = ml.nuk & maincad.Radio簡Ｒ階屋根3.Text
                End If
            ElseIf i = 4 Then
                If maincad.Radio簡１階屋根1.Checked = True Then
                    StrMessage = ml.nuk & maincad.Radio簡１階屋根1.Text
                ElseIf maincad.Radio簡１階屋根2.Checked = True Then
                    StrMessage = ml.nuk & maincad.Radio簡１階屋根2.Text
                ElseIf maincad.Radio簡１階屋根3.Checked = True Then
                    StrMessage = ml.nuk & maincad.Radio簡１階屋根3.Text
                End If

            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 20
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            ' With snow on and a depth that reads 0, ml.nul is shown in place of a computed value.
            If maincad.Radio積雪有.Checked = True Then
                If Val(maincad.Text積雪厚.Text) = 0 Then
                    StrMessage = ml.nul
                Else
                    ' Recomputed with the same rounding as before the loop: depth 30 and unit load
                    ' 20 give 21, printed as ml.num, then 21 in the ml.kfa format, then ml.nun.
                    chk = CSng(Fix(Val(maincad.Text積雪厚.Text) * Val(maincad.Text積雪単位荷重.Text) * 0.35 * 10.0# + 0.9) / 100.0#)
                    StrMessage = ml.num + Format(chk, ml.kfa) + ml.nun
                End If
                '積雪荷重
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
                ' Left-aligned at x1 + 126. The title row has no column dividers, because they
                ' start at tate2 below it, so this text can run across the column positions to its
                ' right.
                x0 = x1 + 126
                y0 = tate1 - (Size1.Height / 2)
                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            End If

            tate1 = tate1 + 2

            ' tate2 marks the top of the column headers. The 18 mm dividers drawn when the block
            ' closes start here.
            tate2 = tate1

            陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)

            ' A roof block is 15 mm tall: a 4 mm title row, a 7 mm header band and a 4 mm data
            ' row. The attic block, and a wall block without the above-eave rows, have the same
            ' height.
            tate1 = tate1 + 2

            ' Headers are centred on the 18 mm column centres. 9, 27 and 45 head the 屋根荷重, 太陽荷重
            ' and 断熱荷重 values, 63 heads the snow value when snow is on, and 135, 153 and 171 head
            ' the 荷重合計, 屋根面積 and 屋根重量 values. The columns centred at 81, 99 and 117 stay blank.
            StrMessage = ml.nuq
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 9 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = ml.mrc
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 27 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = ml.nur
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 45 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            ' The header, unit and value of the snow column at x1 + 63 each test Radio積雪有
            ' separately. All three read the same radio button, so the column is either complete
            ' or blank.
            If maincad.Radio積雪有.Checked = True Then
                StrMessage = ml.nus
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

                x0 = x1 + 63 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)
                '積雪量
                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            End If
            StrMessage = ml.nut
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 135 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = ml.nuu
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 153 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            ' The rightmost column (centre x1 + 171) uses the ml.Ό() font, while the rest use
            ' ml.ntc(). Every switch is followed by a switch back, because the next draws assume
            ' the ml.ntc() 9 pt font.
            Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)

            StrMessage = ml.nuv

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 171 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

            ' The unit line sits 3 mm under the header line, not 2. The header band therefore
            ' measures 2 + 3 + 2 = 7 mm between its rules, against 4 mm for a data row.
            tate1 = tate1 + 3

            StrMessage = ml.nuw

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 9 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = ml.nuw

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 27 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = ml.nuw

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 45 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            If maincad.Radio積雪有.Checked = True Then

                ' The snow unit text uses a 7 pt ml.nri() font. Size and face are restored
                ' straight after it.
                Shu = 7
                Font = New System.Drawing.Font(ml.nri(), Shu, System.Drawing.FontStyle.Regular)

                StrMessage = ml.nux
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

                x0 = x1 + 63 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)
                '積雪荷重
                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                Shu = 9
                Font = New System.Drawing.Font(ml.ntc(), Shu, System.Drawing.FontStyle.Regular)
            End If

            StrMessage = ml.nuw

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 135 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            ' ml.nuy goes under the column at 153 and ml.nuz under the weight column at 171. The
            ' same pair ends the main header band of every detail block.
            StrMessage = ml.nuy
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 153 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)

            StrMessage = ml.nuz
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 171 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

            tate1 = tate1 + 2

            陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)

            ' In the detail blocks every value is centred on its column, while in the input table
            ' above the values are right-aligned.
            tate1 = tate1 + 2

            ' Each value cell reads the R field on the i = 3 pass and the 簡１ field on the i = 4
            ' pass. i only ever holds 3 or 4.
            If i = 3 Then
                StrMessage = Format(Val(maincad.Text簡Ｒ屋根荷重.Text), ml.lmt())
            ElseIf i = 4 Then
                StrMessage = Format(Val(maincad.Text簡１屋根荷重.Text), ml.lmt())
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 9 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            If i = 3 Then
                StrMessage = Format(Val(maincad.Text簡Ｒ太陽荷重.Text), ml.lmt())

            ElseIf i = 4 Then
                StrMessage = Format(Val(maincad.Text簡１太陽荷重.Text), ml.lmt())
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 27 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            If i = 3 Then
                StrMessage = Format(Val(maincad.Text簡Ｒ断熱荷重.Text), ml.lmt())
            ElseIf i = 4 Then
                StrMessage = Format(Val(maincad.Text簡１断熱荷重.Text), ml.lmt())
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 45 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            If maincad.Radio積雪有.Checked = True Then

                If i = 3 Then
                    StrMessage = Format(Val(maincad.Text簡Ｒ積雪荷重.Text), ml.lmt())
                ElseIf i = 4 Then
                    StrMessage = Format(Val(maincad.Text簡１積雪荷重.Text), ml.lmt())
                End If

                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
                x0 = x1 + 63 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)
                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            End If

            If i = 3 Then
                If Val(maincad.Text簡Ｒ積雪量.Text) < 1 Then
                    StrMessage = Format(Val(maincad.Text簡Ｒ荷重合計.Text), ml.lmt())
                Else
                    StrMessage = Format(Val(maincad.Text簡Ｒ荷重合計.Text), ml.lmt())

                End If
            ElseIf i = 4 Then
                If Val(maincad.Text簡Ｒ積雪量.Text) < 1 Then
                    StrMessage = Format(Val(maincad.Text簡１荷重合計.Text), ml.lmt())
                Else
                    StrMessage = Format(Val(maincad.Text簡１荷重合計.Text), ml.lmt())
                End If
            End If
            ' The total at x1 + 135 is 簡Ｒ荷重合計 on the first pass and 簡１荷重合計 on the second.
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 135 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            ' Areas and weights use the ml.kfa format. The load figures to their left use
            ' ml.lmt().
            If i = 3 Then
                StrMessage = Format(Val(maincad.Text簡Ｒ屋根面積.Text), ml.kfa)
            ElseIf i = 4 Then
                StrMessage = Format(Val(maincad.Text簡１屋根面積.Text), ml.kfa)
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 153 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)

            ' The printed weight comes from the same label whose Val of 0 would have skipped the
            ' block. A printed roof block therefore always has a non-zero value behind this cell.
            If i = 3 Then
                StrMessage = Format(Val(maincad.Label簡Ｒ屋根重量.Text), ml.kfa)
            ElseIf i = 4 Then
                StrMessage = Format(Val(maincad.Label簡１屋根重量.Text), ml.kfa)
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 171 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)
            ' The bold rule closes the block. The dividers below start at tate2, the rule under
            ' the title, so the title row stays one cell.
            tate1 = tate1 + 2
            Pen.Width = 0.3
            陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)
            ' Nine dividers every 18 mm split the 180 mm width into ten columns. Their centres (9,
            ' 27, 45 … 171) are the x offsets used for the text above.
            Pen.Width = 0.1

            陸.DrawLine(Pen, x1 + 18, tate2, x1 + 18, tate1)
            陸.DrawLine(Pen, x1 + 36, tate2, x1 + 36, tate1)
            陸.DrawLine(Pen, x1 + 54, tate2, x1 + 54, tate1)
            陸.DrawLine(Pen, x1 + 72, tate2, x1 + 72, tate1)
            陸.DrawLine(Pen, x1 + 90, tate2, x1 + 90, tate1)
            陸.DrawLine(Pen, x1 + 108, tate2, x1 + 108, tate1)
            陸.DrawLine(Pen, x1 + 126, tate2, x1 + 126, tate1)
            陸.DrawLine(Pen, x1 + 144, tate2, x1 + 144, tate1)
            陸.DrawLine(Pen, x1 + 162, tate2, x1 + 162, tate1)

            ' This 2 mm step puts tate1 on the next block's title line, the same place where a
            ' jump from a skipped roof block lands.
            tate1 = tate1 + 2

NextKaidate3:

            ' An attic weight of 0 drops the attic block in the same way, and the wall block title
            ' moves up into its place.
            If i = 3 Then
                If Val(maincad.Label簡Ｒ小屋地重量.Text) = 0 Then
                    GoTo NextKaidate2
                End If
            ElseIf i = 4 Then
                If Val(maincad.Label簡１小屋地重量.Text) = 0 Then
                    GoTo NextKaidate2
                End If
            End If

            ' Attic titles follow the roof pattern: ml.nva, except ml.nvb on the second pass of a
            ' two-storey sheet.
            If Kaidate = 0 Then
                StrMessage = ml.nva

            ElseIf Kaidate = 1 Then
                If i = 3 Then
                    StrMessage = ml.nva

                ElseIf i = 4 Then
                    StrMessage = ml.nvb
                End If
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + offset + 5
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            tate1 = tate1 + 2

            tate2 = tate1

            陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)

            tate1 = tate1 + 2
            ' The attic block fills only five columns: 9 and 27 for the 小屋荷重 and 小屋地積載 values,
            ' then 135, 153 and 171 for the 小屋地荷重計, 小屋面積 and 小屋地重量 values.
            StrMessage = ml.nvc

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 9 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = ml.nvd
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 27 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = ml.nut
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 135 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = ml.И
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 153 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)

            StrMessage = ml.nuv
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 171 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)
            tate1 = tate1 + 3

            StrMessage = ml.nuw

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 9 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            ' Size1 still holds the size of ml.nuw measured just above, so the same text is
            ' centred at x1 + 27 and x1 + 135 without measuring again.
            x0 = x1 + 27 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            x0 = x1 + 135 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = ml.nuy
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 153 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)

            StrMessage = ml.nuz

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 171 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
            Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

            tate1 = tate1 + 2

            陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)

            tate1 = tate1 + 2

            If i = 3 Then
                StrMessage = Format(Val(maincad.Text簡Ｒ小屋荷重.Text), ml.lmt())
            ElseIf i = 4 Then
                StrMessage = Format(Val(maincad.Text簡１小屋荷重.Text), ml.lmt())
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 9 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            If i = 3 Then
                StrMessage = Format(Val(maincad.Text簡Ｒ小屋地積載.Text), ml.lmt())
            ElseIf i = 4 Then
                StrMessage = Format(Val(maincad.Text簡１小屋地積載.Text), ml.lmt())
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 27 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            If i = 3 Then
                StrMessage = Format(Val(maincad.Text簡Ｒ小屋地荷重計.Text), ml.lmt())
            ElseIf i = 4 Then
                StrMessage = Format(Val(maincad.Text簡１小屋地荷重計.Text), ml.lmt())
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 135 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            If i = 3 Then
                StrMessage = Format(Val(maincad.Text簡Ｒ小屋面積.Text), ml.kfa)
            ElseIf i = 4 Then
                StrMessage = Format(Val(maincad.Text簡１小屋面積.Text), ml.kfa)
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 153 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)
            ' As with the roof, the weight printed here comes from the label whose Val of 0 skips
            ' the block, so it is non-zero whenever the block appears.
            If i = 3 Then
                StrMessage = Format(Val(maincad.Label簡Ｒ小屋地重量.Text), ml.kfa)
            ElseIf i = 4 Then
                StrMessage = Format(Val(maincad.Label簡１小屋地重量.Text), ml.kfa)
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 171 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)
            tate1 = tate1 + 2
            Pen.Width = 0.3
            陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)
            Pen.Width = 0.1

            陸.DrawLine(Pen, x1 + 18, tate2, x1 + 18, tate1)
            陸.DrawLine(Pen, x1 + 36, tate2, x1 + 36, tate1)
            陸.DrawLine(Pen, x1 + 54, tate2, x1 + 54, tate1)
            陸.DrawLine(Pen, x1 + 72, tate2, x1 + 72, tate1)
            陸.DrawLine(Pen, x1 + 108, tate2, x1 + 108, tate1)
            陸.DrawLine(Pen, x1 + 126, tate2, x1 + 126, tate1)
            陸.DrawLine(Pen, x1 + 144, tate2, x1 + 144, tate1)
            陸.DrawLine(Pen, x1 + 162, tate2, x1 + 162, tate1)

            If i = 3 Then
                陸.DrawLine(Pen, x1 + 90, tate2, x1 + 90, tate1)
            ElseIf i = 4 Then
                陸.DrawLine(Pen, x1 + 90, tate2, x1 + 90, tate1)

            End If
            tate1 = tate1 + 2

NextKaidate2:

            ' No weight test guards the wall block, so each pass prints it. Its title is ml.nis on
            ' a one-storey sheet and on the i = 4 pass, and ml.nit on the i = 3 pass of a
            ' two-storey sheet.
            If Kaidate = 0 Then
                StrMessage = ml.nis

            ElseIf Kaidate = 1 Then
                If i = 3 Then
                    StrMessage = ml.nit

                ElseIf i = 4 Then
                    StrMessage = ml.nis
                End If
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 5

            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            ' The i = 3 pass reads the 簡２階外壁 group and the i = 4 pass reads the 簡１階外壁 group, with
            ' five options each. The first checked option, in order 1 to 5, supplies the caption.
            If i = 3 Then
                If maincad.Radio簡２階外壁1.Checked = True Then
                    StrMessage = ml.nuk & maincad.Radio簡２階外壁1.Text
                ElseIf maincad.Radio簡２階外壁2.Checked = True Then
                    StrMessage = ml.nuk & maincad.Radio簡２階外壁2.Text
                ElseIf maincad.Radio簡２階外壁3.Checked = True Then
                    StrMessage = ml.nuk & maincad.Radio簡２階外壁3.Text
                ElseIf maincad.Radio簡２階外壁4.Checked = True Then
                    StrMessage = ml.nuk & maincad.Radio簡２階外壁4.Text
                ElseIf maincad.Radio簡２階外壁5.Checked = True Then
                    StrMessage = ml.nuk & maincad.Radio簡２階外壁5.Text
                End If
            ElseIf i = 4 Then
                If maincad.Radio簡１階外壁1.Checked = True Then
                    StrMessage = ml.nuk & maincad.Radio簡１階外壁1.Text
                ElseIf maincad.Radio簡１階外壁2.Checked = True Then
                    StrMessage = ml.nuk & maincad.Radio簡１階外壁2.Text
                ElseIf maincad.Radio簡１階外壁3.Checked = True Then
                    StrMessage = ml.nuk & maincad.Radio簡１階外壁3.Text
                ElseIf maincad.Radio簡１階外壁4.Checked = True Then
                    StrMessage = ml.nuk & maincad.Radio簡１階外壁4.Text
                ElseIf maincad.Radio簡１階外壁5.Checked = True Then
                    StrMessage = ml.nuk & maincad.Radio簡１階外壁5.Text
                End If
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 20
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            tate1 = tate1 + 2

            ' tate2 is reset to the rule under the wall title. The dividers drawn at NextKaidate
            ' therefore span the header, the main row and, when present, the above-eave rows.
            tate2 = tate1
            陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)
            tate1 = tate1 + 2
            ' Wall headers sit over the 外荷重, 内荷重, 壁断荷重 and 壁開荷重 values at 9, 27, 45 and 63, and
            ' over the 壁荷重計, 壁床面積 and 壁重量 values at 135, 153 and 171.
            StrMessage = ml.nve
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 9 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = ml.nvf
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 27 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = ml.nur
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 45 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = ml.nvg
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 63 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = ml.nut
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 135 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = ml.nvh
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 153 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)

            StrMessage = ml.nuv
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 171 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
            Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

            tate1 = tate1 + 3
            ' One measurement of ml.nuw serves all five of its cells on this unit line, since only
            ' x0 and y0 change between them.
            StrMessage = ml.nuw
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 9 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
            x0 = x1 + 27 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            x0 = x1 + 45 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            x0 = x1 + 63 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            x0 = x1 + 135 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = ml.nuy
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 153 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)

            StrMessage = ml.nuz
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 171 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
            Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

            tate1 = tate1 + 2

            陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)

            tate1 = tate1 + 2

            If i = 3 Then
                StrMessage = Format(Val(maincad.Text簡２外荷重.Text), ml.lmt())
            ElseIf i = 4 Then
                StrMessage = Format(Val(maincad.Text簡１外荷重.Text), ml.lmt())
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 9 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            If i = 3 Then
                StrMessage = Format(Val(maincad.Text簡２内荷重.Text), ml.lmt())
            ElseIf i = 4 Then
                StrMessage = Format(Val(maincad.Text簡１内荷重.Text), ml.lmt())
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 27 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            If i = 3 Then
                StrMessage = Format(Val(maincad.Text簡２壁断荷重.Text), ml.lmt())
            ElseIf i = 4 Then
                StrMessage = Format(Val(maincad.Text簡１壁断荷重.Text), ml.lmt())
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 45 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            If i = 3 Then
                StrMessage = Format(Val(maincad.Text簡２壁開荷重.Text), ml.lmt())
            ElseIf i = 4 Then
                StrMessage = Format(Val(maincad.Text簡１壁開荷重.Text), ml.lmt())
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 63 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            If i = 3 Then
                StrMessage = Format(Val(maincad.Text簡２壁荷重計.Text), ml.lmt())
            ElseIf i = 4 Then
                StrMessage = Format(Val(maincad.Text簡１壁荷重計.Text), ml.lmt())
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 135 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            If i = 3 Then
                StrMessage = Format(Val(maincad.Text簡２壁床面積.Text), ml.kfa)
            ElseIf i = 4 Then
                StrMessage = Format(Val(maincad.Text簡１壁床面積.Text), ml.kfa)
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 153 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)

            If i = 3 Then
                StrMessage = Format(Val(maincad.Label簡２壁重量.Text), ml.kfa)
            ElseIf i = 4 Then
                StrMessage = Format(Val(maincad.Label簡１壁重量.Text), ml.kfa)
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 171 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
            Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

            ' The test uses <= 0, the exact complement of the > 0 tests on the same labels in the
            ' summaries. A storey therefore gets both these above-eave rows and its above-eave
            ' summary column, or neither. A negative weight counts as absent in both places.
            If i = 3 Then
                If Val(maincad.Label外壁重量R層軒上.Text) <= 0 Then
                    GoTo NextKaidate
                End If

            ElseIf i = 4 Then
                If Val(maincad.Label下外壁重量2層軒上.Text) <= 0 Then
                    GoTo NextKaidate
                End If
            End If

            ' The above-eave part adds 11 mm inside the same block: a thin rule, a 7 mm header
            ' band and a 4 mm data row, all before the block's bottom rule.
            tate1 = tate1 + 2
            Pen.Width = 0.1

            陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)

            tate1 = tate1 + 2

            StrMessage = ml.nve
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            ' The above-eave part uses only the columns centred at 81, 99 and 171: the cells
            ' between the dividers at 72, 90 and 108, and the weight column.
            x0 = x1 + 81 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = ml.nvi
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 99 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)

            StrMessage = ml.nuv
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 171 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
            Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

            tate1 = tate1 + 3

            StrMessage = ml.nuw
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 81 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = ml.nuy
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 99 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)

            StrMessage = ml.nuz

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 171 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
            Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

            tate1 = tate1 + 2
            陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)
            tate1 = tate1 + 2

            ' The first pass reads 簡軒上壁面積10, 11 and 12, and the second pass reads 20, 21 and 22.
            ' All three are formatted with ml.kfa.
            If i = 3 Then
                StrMessage = Format(Val(maincad.Text簡軒上壁面積10.Text), ml.kfa)
            ElseIf i = 4 Then
                StrMessage = Format(Val(maincad.Text簡軒上壁面積20.Text), ml.kfa)
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 81 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            If i = 3 Then
                StrMessage = Format(Val(maincad.Text簡軒上壁面積11.Text), ml.kfa)
            ElseIf i = 4 Then
                StrMessage = Format(Val(maincad.Text簡軒上壁面積21.Text), ml.kfa)
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 99 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)
            If i = 3 Then
                StrMessage = Format(Val(maincad.Text簡軒上壁面積12.Text), ml.kfa)
            ElseIf i = 4 Then
                StrMessage = Format(Val(maincad.Text簡軒上壁面積22.Text), ml.kfa)
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 171 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
            Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

NextKaidate:

            ' Both ways into this label leave tate1 on a data-row midline: through the above-eave
            ' rows, or by the jump after the main wall row. This 2 mm step therefore lands on the
            ' block's bottom edge.
            tate1 = tate1 + 2
            Pen.Width = 0.3
            陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)

            Pen.Width = 0.1
            陸.DrawLine(Pen, x1 + 18, tate2, x1 + 18, tate1)
            陸.DrawLine(Pen, x1 + 36, tate2, x1 + 36, tate1)
            陸.DrawLine(Pen, x1 + 54, tate2, x1 + 54, tate1)
            陸.DrawLine(Pen, x1 + 72, tate2, x1 + 72, tate1)
            陸.DrawLine(Pen, x1 + 90, tate2, x1 + 90, tate1)
            陸.DrawLine(Pen, x1 + 108, tate2, x1 + 108, tate1)
            陸.DrawLine(Pen, x1 + 126, tate2, x1 + 126, tate1)
            陸.DrawLine(Pen, x1 + 144, tate2, x1 + 144, tate1)
            陸.DrawLine(Pen, x1 + 162, tate2, x1 + 162, tate1)

            ' A one-storey sheet ends its only pass here, after the wall block: the side frame is
            ' closed and the loop is left. With Kaidate = 1, only the i = 4 pass ends here. The i
            ' = 3 pass sets the floor block title and carries on below.
            If Kaidate = 0 Then
                ' The side lines run from tate3, set at the top of this pass, so they frame all
                ' blocks printed on it.
                Pen.Width = 0.3
                陸.DrawLine(Pen, x1, tate3, x1, tate1)
                陸.DrawLine(Pen, x1 + 180, tate3, x1 + 180, tate1)
                Pen.Width = 0.1
                Exit Do

            ElseIf Kaidate = 1 Then
                If i = 3 Then
                    ' ml.nvk becomes the floor block's title, drawn after the cursor moves 2 mm
                    ' down from the closing rule.
                    StrMessage = ml.nvk
                End If

                If i = 4 Then
                    Pen.Width = 0.3
                    陸.DrawLine(Pen, x1, tate3, x1, tate1)
                    陸.DrawLine(Pen, x1 + 180, tate3, x1 + 180, tate1)
                    Pen.Width = 0.1

                    Exit Do
                End If
            End If

            tate1 = tate1 + 2

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 5
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            ' A second title, chosen by 建物用途Chk, is drawn on the same line from x1 + 90.
            If 建物用途Chk = True Then
                StrMessage = ml.nvl
            Else
                StrMessage = ml.nvm
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 90
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            tate1 = tate1 + 2

            tate2 = tate1

            陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)
            tate1 = tate1 + 2

            ' The floor block uses the attic block's five columns: 9, 27, 135, 153 and 171.
            StrMessage = ml.nzj
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 9 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = ml.nvd
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 27 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = ml.nut
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 135 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = ml.nvh
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 153 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)
            StrMessage = ml.nuv
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 171 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

            tate1 = tate1 + 3

            StrMessage = ml.nuw

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 9 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
            x0 = x1 + 27 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            x0 = x1 + 135 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            StrMessage = ml.nuy
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 153 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)

            StrMessage = ml.nuz
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 171 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

            tate1 = tate1 + 2
            陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)

            tate1 = tate1 + 2
            ' This block is reached only on the i = 3 pass of a two-storey sheet, because every
            ' other case has left the loop above. These i = 3 tests always hold here.
            If i = 3 Then
                StrMessage = Format(Val(maincad.Text簡２床荷重.Text), ml.lmt())
            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 9 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            If i = 3 Then
                StrMessage = Format(Val(maincad.Text簡２床地積載.Text), ml.lmt())

            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 27 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            If i = 3 Then
                StrMessage = Format(Val(maincad.Text簡２床地荷重計.Text), ml.lmt())

            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 135 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            If i = 3 Then
                StrMessage = Format(Val(maincad.Text簡２床面積.Text), ml.kfa)

            End If

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 153 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)

            If i = 3 Then
                ' Val returns a Double, which is stored in the Single chk before Format turns it
                ' into text.
                chk = Val(maincad.Label簡２床地重量.Text)
            End If
            StrMessage = Format(chk, ml.kfa)

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 171 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

            ' The floor block gets its bottom rule and dividers here. The side frame waits for the
            ' balcony test below, because it must end under whichever block comes last.
            tate1 = tate1 + 2

            Pen.Width = 0.3
            陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)
            Pen.Width = 0.1
            陸.DrawLine(Pen, x1 + 18, tate2, x1 + 18, tate1)
            陸.DrawLine(Pen, x1 + 36, tate2, x1 + 36, tate1)
            陸.DrawLine(Pen, x1 + 54, tate2, x1 + 54, tate1)
            陸.DrawLine(Pen, x1 + 72, tate2, x1 + 72, tate1)
            陸.DrawLine(Pen, x1 + 90, tate2, x1 + 90, tate1)
            陸.DrawLine(Pen, x1 + 108, tate2, x1 + 108, tate1)
            陸.DrawLine(Pen, x1 + 126, tate2, x1 + 126, tate1)
            陸.DrawLine(Pen, x1 + 144, tate2, x1 + 144, tate1)
            陸.DrawLine(Pen, x1 + 162, tate2, x1 + 162, tate1)
            ' t marks the one case where the balcony block is left out: a two-storey sheet on its
            ' i = 3 pass whose 簡２バ地重量 reads 0. The storey frame is then closed at the bottom of
            ' the floor block, and the loop moves on to i = 4.
            t = 0

            If Kaidate = 1 Then
                ' With Kaidate = 1 the loop reaches this line only with i = 3, so the outcome
                ' depends on the balcony weight alone. And evaluates both sides. Val of an empty
                ' label reads 0, which also leaves the balcony out.
                If i = 3 And Val(maincad.Label簡２バ地重量.Text) = 0 Then
                    t = 1                  '２バ地重量が０のとき
                End If
            End If

            ' The side lines run from tate3, the top of this storey's blocks, down to the current
            ' row. They can only be drawn after the last block of the pass.
            If t = 1 Then
                Pen.Width = 0.3
                陸.DrawLine(Pen, x1, tate3, x1, tate1)
                陸.DrawLine(Pen, x1 + 180, tate3, x1 + 180, tate1)
                Pen.Width = 0.1
                ' Setting i to 4 sends the next pass to the 簡１ fields, starting on this closing
                ' rule.
                i = 4
            Else

                ' Balcony block: a 4 mm title row, a 7 mm header band and one data row, then the
                ' bold rule that also closes the storey frame.
                tate1 = tate1 + 2
                If Kaidate = 1 Then
                    If i = 3 Then
                        StrMessage = ml.nvq
                    End If
                End If

                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

                x0 = x1 + 5
                y0 = tate1 - (Size1.Height / 2)
                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                tate1 = tate1 + 2

                tate2 = tate1
                陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)

                tate1 = tate1 + 2

                ' The first two headers reuse ml.nvc and ml.nvd from the attic block. The column
                ' at x1 + 153 again uses ml.И.
                StrMessage = ml.nvc

                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

                x0 = x1 + 9 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)

                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                StrMessage = ml.nvd
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

                x0 = x1 + 27 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)

                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                ' In the balcony block, the snow column moves to x1 + 45, and its header, unit and
                ' value share the same Radio積雪有 test.
                If maincad.Radio積雪有.Checked = True Then
                    StrMessage = ml.nus
                    Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

                    x0 = x1 + 45 - (Size1.Width / 2)
                    y0 = tate1 - (Size1.Height / 2)
                    陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                End If

                StrMessage = ml.nut
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

                x0 = x1 + 135 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)

                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                StrMessage = ml.И
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

                x0 = x1 + 153 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)

                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)
                StrMessage = ml.nuv

                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
                x0 = x1 + 171 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)

                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

                tate1 = tate1 + 3

                StrMessage = ml.nuw
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

                x0 = x1 + 9 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)

                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
                x0 = x1 + 27 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)

                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
                ' The unit under the snow header reuses the ml.nuw measurement and is drawn under
                ' the same snow test as its header and value.
                If maincad.Radio積雪有.Checked = True Then
                    x0 = x1 + 45 - (Size1.Width / 2)
                    y0 = tate1 - (Size1.Height / 2)

                    陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
                End If

                x0 = x1 + 135 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)

                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                StrMessage = ml.nuy
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

                x0 = x1 + 153 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)

                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)

                StrMessage = ml.nuz
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
                x0 = x1 + 171 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)

                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

                tate1 = tate1 + 2
                陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)

                tate1 = tate1 + 2
                If i = 3 Then
                    StrMessage = Format(Val(maincad.Text簡２バ荷重.Text), ml.lmt())
                End If
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
                x0 = x1 + 9 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)
                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                If i = 3 Then
                    StrMessage = Format(Val(maincad.Text簡２バ地積載.Text), ml.lmt())

                End If

                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
                x0 = x1 + 27 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)
                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                ' The balcony snow value reads 簡２バ積雪荷重2 with no test of i.
                If maincad.Radio積雪有.Checked = True Then
                    StrMessage = Format(Val(maincad.Text簡２バ積雪荷重2.Text), ml.lmt())
                    Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
                    x0 = x1 + 45 - (Size1.Width / 2)
                    y0 = tate1 - (Size1.Height / 2)
                    陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                End If
                If i = 3 Then
                    StrMessage = Format(Val(maincad.Text簡２バ地積荷重計.Text), ml.lmt())
                End If

                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
                x0 = x1 + 135 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)
                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                If i = 3 Then
                    StrMessage = Format(Val(maincad.Text簡２バ面積.Text), ml.kfa)
                End If

                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
                x0 = x1 + 153 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)
                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)
                If i = 3 Then
                    StrMessage = Format(Val(maincad.Label簡２バ地重量.Text), ml.kfa)
                End If

                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
                x0 = x1 + 171 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)
                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

                tate1 = tate1 + 2

                ' This bold rule ends the i = 3 pass. The side lines join it to tate3, closing the
                ' whole storey frame begun at the top of the pass.
                Pen.Width = 0.3
                陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)
                陸.DrawLine(Pen, x1, tate3, x1, tate1)
                陸.DrawLine(Pen, x1 + 180, tate3, x1 + 180, tate1)
                Pen.Width = 0.1
                陸.DrawLine(Pen, x1 + 18, tate2, x1 + 18, tate1)
                陸.DrawLine(Pen, x1 + 36, tate2, x1 + 36, tate1)
                陸.DrawLine(Pen, x1 + 54, tate2, x1 + 54, tate1)
                陸.DrawLine(Pen, x1 + 72, tate2, x1 + 72, tate1)
                陸.DrawLine(Pen, x1 + 90, tate2, x1 + 90, tate1)
                陸.DrawLine(Pen, x1 + 108, tate2, x1 + 108, tate1)
                陸.DrawLine(Pen, x1 + 126, tate2, x1 + 126, tate1)
                陸.DrawLine(Pen, x1 + 144, tate2, x1 + 144, tate1)
                陸.DrawLine(Pen, x1 + 162, tate2, x1 + 162, tate1)

                ' Setting i to 4 on both paths makes the next pass read the 簡１ fields.
                i = 4
            End If
        Loop

        ' Summary for the R layer: 20 mm columns, headers on two lines, then a weight row and a
        ' second row read from the α, Ａ, Ｃ, Ｑ and Ｐe labels.
        tate1 = tate1 + 2
        ' The R summary starts 2 mm below the last storey frame, leaving a gap between the two.
        ' tate3 marks its top for the side lines drawn at its end.
        tate3 = tate1

        Pen.Width = 0.3
        陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)

        tate1 = tate1 + 2

        ' The summary title at x1 + 5 uses the ml.Ό() face. The font returns to ml.ntc() before
        ' the column headers.
        Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)

        StrMessage = ml.ttk
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 5
        y0 = tate1 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
        ' The x1 + 105 text and the height and period columns on the right appear only when
        ' Kaidate = 1.
        If Kaidate = 1 Then
            StrMessage = ml.Λь
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 105
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        End If

        Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)
        tate1 = tate1 + 2
        ' tate2 marks the top of the summary headers, where the 20 mm dividers start.
        tate2 = tate1

        陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)
        tate1 = tate1 + 2
        StrMessage = ml.ªΈ
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        ' Summary columns are 20 mm wide, so each header, unit and value is centred at 10, 30, 50
        ' and so on up to 170.
        x0 = x1 + 10 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = ml.ljr
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 30 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' The third column's heading depends on Kaidate: ml.Λю on a one-storey sheet, ml.nit on a
        ' two-storey one.
        If Kaidate = 0 Then

            StrMessage = ml.Λю
        ElseIf Kaidate = 1 Then

            StrMessage = ml.nit
        End If

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 50 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' The above-eave wall column at x1 + 70 is filled only when its weight is greater than 0.
        ' Header, unit and value all use this same test, so the column is either all blank or all
        ' filled.
        If Val(maincad.Label外壁重量R層軒上.Text) > 0 Then
            StrMessage = ml.Λя
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 70 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
        End If

        If Kaidate = 1 Then

            ' Or evaluates both Val calls. An empty field reads as 0, so leaving either height
            ' empty selects the merged layout, with one heading at x1 + 130.
            If Val(maincad.Text建物最高高.Text) = 0 Or Val(maincad.Text建物軒高.Text) = 0 Then
                StrMessage = ml.Λё
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
                x0 = x1 + 130 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)
                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
            Else
                ' With both heights present, three headings sit at 110, 130 and 150.
                StrMessage = ml.Λђ
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
                x0 = x1 + 110 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)
                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                StrMessage = ml.Λѓ
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
                x0 = x1 + 130 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)
                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                StrMessage = ml.Λё
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
                x0 = x1 + 150 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)
                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            End If

            ' The heading at x1 + 170 is drawn in both height layouts.
            StrMessage = ml.Λє
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
            x0 = x1 + 170 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
        End If

        tate1 = tate1 + 3

        ' ml.nuz goes under the first two columns. It goes under x1 + 70 only with the same
        ' above-eave test as that column's heading.
        StrMessage = ml.nuz

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
        x0 = x1 + 10 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        x0 = x1 + 30 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        If Val(maincad.Label外壁重量R層軒上.Text) > 0 Then
            x0 = x1 + 70 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
        End If

        ' The third column gets its own unit, ml.Λѕ, in place of ml.nuz.
        StrMessage = ml.Λѕ
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 50 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        If Kaidate = 1 Then
            ' The units follow the same height test as the headings, so each sits under its
            ' heading: either ml.Λі alone at 130, or ml.lsc at 110 and 130 with ml.Λі at 150.
            If Val(maincad.Text建物最高高.Text) = 0 Or Val(maincad.Text建物軒高.Text) = 0 Then
                StrMessage = ml.Λі
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
                x0 = x1 + 130 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)
                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
            Else
                StrMessage = ml.lsc
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
                x0 = x1 + 110 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)
                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
                StrMessage = ml.lsc
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
                x0 = x1 + 130 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)
                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                StrMessage = ml.Λі
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

                x0 = x1 + 150 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)
                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            End If

            StrMessage = ml.Λї
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 170 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
        End If

        tate1 = tate1 + 2

        Pen.Width = 0.1
        陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)

        tate1 = tate1 + 2

        ' Summary values are read from labels already filled on the main form. Nothing is computed
        ' on this sheet.
        StrMessage = Format(Val(maincad.Label屋根重量R層.Text), ml.kfa)

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 10 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = Format(Val(maincad.Label小屋裏重量R層.Text), ml.kfa)

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 30 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = Format(Val(maincad.Label外壁重量R層.Text), ml.kfa)

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 50 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        If Val(maincad.Label外壁重量R層軒上.Text) > 0 Then
            StrMessage = Format(Val(maincad.Label外壁重量R層軒上.Text), ml.kfa)

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 70 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        End If

        If Kaidate = 1 Then

            If Val(maincad.Text建物最高高.Text) = 0 Or Val(maincad.Text建物軒高.Text) = 0 Then

                ' In the merged layout only 建物高h is printed, centred at x1 + 130 under the single
                ' heading.
                StrMessage = Format(Val(maincad.Text建物高h.Text), ml.lmt())
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

                x0 = x1 + 130 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)

                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

            Else
                StrMessage = Format(Val(maincad.Text建物最高高.Text), ml.lmt())
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

                x0 = x1 + 110 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)

                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                StrMessage = Format(Val(maincad.Text建物軒高.Text), ml.lmt())
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

                x0 = x1 + 130 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)

                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

                StrMessage = Format(Val(maincad.Text建物高h.Text), ml.lmt())
                Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

                x0 = x1 + 150 - (Size1.Width / 2)
                y0 = tate1 - (Size1.Height / 2)

                陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
            End If

            ' The period value is printed only for a two-storey sheet, in the x1 + 170 column.
            StrMessage = Format(Val(maincad.Label固有周期.Text), ml.lmt())
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 170 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        End If

        tate1 = tate1 + 2
        ' tate4 marks the bottom of the weight row. The bold x1 + 100 divider runs only above it,
        ' and the 120 and 140 dividers may start from it.
        tate4 = tate1

        ' Bold divider at x1 + 100, from the summary's top rule down to the bottom of the weight
        ' row. The thin x1 + 100 divider drawn later from tate2 overlaps it there and continues
        ' through the second row.
        Pen.Width = 0.3

        陸.DrawLine(Pen, x1 + 100, tate3, x1 + 100, tate1)
        陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)

        tate1 = tate1 + 2

        ' The second summary row has seven headings, at 10 through 130. The columns centred at 150
        ' and 170 stay empty in this row.
        StrMessage = ml.Λј
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 10 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = ml.Λљ
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 30 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = ml.Αб
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 50 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = ml.ΑЮ
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 70 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = ml.ΑЫ
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 90 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = ml.Λњ
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 110 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' The heading, unit and value at x1 + 130 use the ml.Ό() face, and each is followed by a
        ' switch back to ml.ntc().
        Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)

        StrMessage = ml.ΣΧ
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
        x0 = x1 + 130 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
        Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)
        ' Units appear only under the columns at 10, 30, 110 and 130. The columns at 50, 70 and 90
        ' have none.
        tate1 = tate1 + 3

        StrMessage = ml.nuz

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
        x0 = x1 + 10 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        x0 = x1 + 30 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = ml.nuz

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
        x0 = x1 + 110 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)

        StrMessage = ml.nuz
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 130 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
        Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

        tate1 = tate1 + 2

        Pen.Width = 0.1
        陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)

        tate1 = tate1 + 2
        StrMessage = Format(Val(maincad.Label小計重量R層.Text), ml.kfa)

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 10 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = Format(Val(maincad.LabelΣＷR層.Text), ml.kfa)

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 30 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' α, Ａ and Ｃ use the ml.lmt() format, while the weights and the Ｑ and Ｐe values use
        ' ml.kfa.
        StrMessage = Format(Val(maincad.LabelαR層.Text), ml.lmt())

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 50 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = Format(Val(maincad.LabelＡR層.Text), ml.lmt())

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 70 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = Format(Val(maincad.LabelＣR層.Text), ml.lmt())

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 90 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = Format(Val(maincad.LabelＱR層.Text), ml.kfa)

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 110 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)
        StrMessage = Format(Val(maincad.LabelＰeR層.Text), ml.kfa)

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 130 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
        Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

        tate1 = tate1 + 2

        Pen.Width = 0.3

        陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)
        陸.DrawLine(Pen, x1, tate3, x1, tate1)
        陸.DrawLine(Pen, x1 + 180, tate3, x1 + 180, tate1)

        ' Dividers every 20 mm give nine columns, centred at 10, 30 … 170, which match the text
        ' offsets in the summary.
        Pen.Width = 0.1

        陸.DrawLine(Pen, x1 + 20, tate2, x1 + 20, tate1)
        陸.DrawLine(Pen, x1 + 40, tate2, x1 + 40, tate1)
        陸.DrawLine(Pen, x1 + 60, tate2, x1 + 60, tate1)
        陸.DrawLine(Pen, x1 + 80, tate2, x1 + 80, tate1)
        陸.DrawLine(Pen, x1 + 100, tate2, x1 + 100, tate1)
        陸.DrawLine(Pen, x1 + 160, tate2, x1 + 160, tate1)

        ' When either the maximum height or the eave height reads 0, the height columns at 110,
        ' 130 and 150 merge into one cell above the weight row. In that case the dividers at 120
        ' and 140 start at tate4, below the weight row, not at tate2. This test does not look at
        ' Kaidate.
        If Val(maincad.Text建物最高高.Text) = 0 Or Val(maincad.Text建物軒高.Text) = 0 Then
            陸.DrawLine(Pen, x1 + 120, tate4, x1 + 120, tate1)
            陸.DrawLine(Pen, x1 + 140, tate4, x1 + 140, tate1)
        Else
            陸.DrawLine(Pen, x1 + 120, tate2, x1 + 120, tate1)
            陸.DrawLine(Pen, x1 + 140, tate2, x1 + 140, tate1)
        End If

        Pen.Width = 0.3
        陸.DrawLine(Pen, x1, tate3, x1, tate1)
        陸.DrawLine(Pen, x1 + 180, tate3, x1 + 180, tate1)

        ' A one-storey sheet ends after the R summary. The second-storey summary and the notes
        ' below are printed only when Kaidate = 1.
        If Kaidate = 0 Then
            Exit Sub
        End If
        '2 階
        tate3 = tate1
        ' The second-storey summary starts right on the R summary's bottom rule, with no gap, so
        ' the two frames share that edge.
        tate1 = tate1 + 2

        Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)

        StrMessage = ml.ΛҐ
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 5
        y0 = tate1 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

        tate1 = tate1 + 2

        tate2 = tate1
        陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)
        tate1 = tate1 + 2
        StrMessage = ml.ªΈ
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 10 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = ml.ljr
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 30 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' Seven headings. 10 and 30 are as in the R summary. 50, 70, 90 and 110 sit over the 床重量,
        ' バル重量, 上外壁重量 and 下外壁重量 values. 130 sits over the above-eave wall value, and only when
        ' that value is positive.
        StrMessage = ml.Όѓ
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 50 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = ml.ΑН
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 70 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = ml.nit
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 90 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = ml.nis
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 110 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        ' In this summary, the above-eave wall column sits at x1 + 130. Header, unit and value
        ' again share one test.
        If Val(maincad.Label下外壁重量2層軒上.Text) > 0 Then       '外壁重量２層軒上
            StrMessage = ml.Λя
            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 130 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
        End If

        tate1 = tate1 + 3

        ' ml.nuz goes under the first four columns. The two wall columns at 90 and 110 get ml.Λѕ
        ' instead.
        StrMessage = ml.nuz

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
        x0 = x1 + 10 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        x0 = x1 + 30 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        x0 = x1 + 50 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        x0 = x1 + 70 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        If Val(maincad.Label下外壁重量2層軒上.Text) > 0 Then       '外壁重量２層軒上
            x0 = x1 + 130 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)
            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        End If

        StrMessage = ml.Λѕ
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 90 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        x0 = x1 + 110 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        tate1 = tate1 + 2
        Pen.Width = 0.1

        陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)

        tate1 = tate1 + 2

        StrMessage = Format(Val(maincad.Label屋根重量2層.Text), ml.kfa)

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 10 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = Format(Val(maincad.Label小屋裏重量2層.Text), ml.kfa)

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 30 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = Format(Val(maincad.Label床重量2層.Text), ml.kfa)

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 50 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = Format(Val(maincad.Labelバル重量2層.Text), ml.kfa)

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 70 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = Format(Val(maincad.Label上外壁重量2層.Text), ml.kfa)

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 90 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = Format(Val(maincad.Label下外壁重量2層.Text), ml.kfa)

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 110 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        If Val(maincad.Label下外壁重量2層軒上.Text) > 0 Then       '外壁重量２層軒上
            StrMessage = Format(Val(maincad.Label下外壁重量2層軒上.Text), ml.kfa)

            Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

            x0 = x1 + 130 - (Size1.Width / 2)
            y0 = tate1 - (Size1.Height / 2)

            陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        End If

        tate1 = tate1 + 2
        ' Bold rule between the weight row and the coefficient rows, as in the R summary. tate4 is
        ' not moved, since no divider in this summary starts from it.
        Pen.Width = 0.3

        陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)

        tate1 = tate1 + 2
        StrMessage = ml.Λј
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 10 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = ml.Λљ
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 30 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = ml.Αб
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 50 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = ml.ΑЮ
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 70 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = ml.ΑЫ
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 90 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = ml.Λњ
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 110 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)

        StrMessage = ml.ΣΧ
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
        x0 = x1 + 130 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
        Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

        tate1 = tate1 + 3

        StrMessage = ml.nuz

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
        x0 = x1 + 10 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        x0 = x1 + 30 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = ml.nuz

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)
        x0 = x1 + 110 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)
        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)

        StrMessage = ml.nuz
        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 130 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
        Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

        tate1 = tate1 + 2

        Pen.Width = 0.1
        陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)

        tate1 = tate1 + 2

        StrMessage = Format(Val(maincad.Label小計重量2層.Text), ml.kfa)

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 10 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = Format(Val(maincad.LabelΣＷ2層.Text), ml.kfa)

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 30 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = Format(Val(maincad.Labelα2層.Text), ml.lmt())

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 50 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = Format(Val(maincad.LabelＡ2層.Text), ml.lmt())

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 70 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = Format(Val(maincad.LabelＣ2層.Text), ml.lmt())

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 90 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        StrMessage = Format(Val(maincad.LabelＱ2層.Text), ml.kfa)

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 110 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

        Font = New System.Drawing.Font(ml.Ό(), 9, System.Drawing.FontStyle.Regular)

        StrMessage = Format(Val(maincad.LabelＰe2層.Text), ml.kfa)

        Size1 = 陸.MeasureString(StrMessage, Font, 1000, TateX)

        x0 = x1 + 130 - (Size1.Width / 2)
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
        Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)

        tate1 = tate1 + 2

        Pen.Width = 0.3

        陸.DrawLine(Pen, x1, tate1, x1 + 180, tate1)
        陸.DrawLine(Pen, x1, tate3, x1, tate1)
        陸.DrawLine(Pen, x1 + 180, tate3, x1 + 180, tate1)

        ' All eight 20 mm dividers start at tate2 here, because this summary has no merged height
        ' cell.
        Pen.Width = 0.1

        陸.DrawLine(Pen, x1 + 20, tate2, x1 + 20, tate1)
        陸.DrawLine(Pen, x1 + 40, tate2, x1 + 40, tate1)
        陸.DrawLine(Pen, x1 + 60, tate2, x1 + 60, tate1)
        陸.DrawLine(Pen, x1 + 80, tate2, x1 + 80, tate1)
        陸.DrawLine(Pen, x1 + 100, tate2, x1 + 100, tate1)
        陸.DrawLine(Pen, x1 + 120, tate2, x1 + 120, tate1)
        陸.DrawLine(Pen, x1 + 140, tate2, x1 + 140, tate1)
        陸.DrawLine(Pen, x1 + 160, tate2, x1 + 160, tate1)

        ' The notes under the frame use a 7 pt font. tate1 is still on the frame's bottom edge, so
        ' a printed first note has its midline 3 mm below it.
        Font = New System.Drawing.Font(ml.ntc(), 7, System.Drawing.FontStyle.Regular)

        ' Note ml.nxg is printed only when a 小屋荷重 value reads exactly 0.42 through Val. For
        ' example, "0.42" and "0.420" match, but 0.421 does not. With Kaidate = 1, a match on
        ' either storey's value is enough.
        If Kaidate = 0 Then
            If Not Val(maincad.Text簡Ｒ小屋荷重.Text) = 0.42 Then
                GoTo GoTantou
            End If

        ElseIf Kaidate = 1 Then
            If Not ((Val(maincad.Text簡Ｒ小屋荷重.Text) = 0.42) Or (Val(maincad.Text簡１小屋荷重.Text) = 0.42)) Then
                GoTo GoTantou
            End If
        End If
        tate1 = tate1 + 3
        StrMessage = ml.nxg
        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)

        ' Notes start 3 mm inside the left frame line and are measured with a 5000 mm width, so
        ' each stays on one line however long it is.
        x0 = x1 + 3
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)
GoTantou:

        ' With Kaidate = 1, note ml.nxh is printed only when 簡２バ荷重 reads exactly 0.52. Any other
        ' value jumps to ScrollEnd. Each note sits 3 mm below the previous line, in the 7 pt font
        ' set above.
        If Kaidate = 1 Then
            ' A one-storey sheet does not take this test, so on that path ml.nxh is always
            ' printed, after ml.nxg when that note appeared.
            If Val(maincad.Text簡２バ荷重.Text) <> 0.52 Then
                GoTo ScrollEnd

            End If
        End If

        ' When the first note was skipped, tate1 is still on the frame's edge, and this note takes
        ' the first note's place 3 mm below it.
        tate1 = tate1 + 3

        StrMessage = ml.nxh
        Size1 = 陸.MeasureString(StrMessage, Font, 5000, TateX)

        x0 = x1 + 3
        y0 = tate1 - (Size1.Height / 2)

        陸.DrawString(StrMessage, Font, Brushes.Black, x0, y0)

ScrollEnd:

        Font = New System.Drawing.Font(ml.ntc(), 9, System.Drawing.FontStyle.Regular)
    End Sub
End Class
