' Draws one page of a millimetre-based check sheet with two consecutive rows of daihyo side by
' side: the left beam from row safedaihyo and the right beam from row safedaihyo + 1. The page has
' a header, a watermark, a 70 mm diagram band, a ruled specification grid and footnotes. Each call
' to Draw基礎梁PrintPage reads the margin fields ミリ補正有, ミリ補正x and ミリ補正y to place everything relative
' to ww and ddd. At the end it updates safedaihyo and betaprint: it steps to the next pair when
' one exists, and otherwise sets betaprint back to 1. Inside the method, GoTo jumps reach drawing
' blocks at the bottom that take their x origin from lxs, and xCnt tells each block whether to
' rejoin the left-beam flow or the right-beam flow.
Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ' The beam check sheet reads the beam print list Print基礎梁List (the copy of ma.mh.Beta基礎梁 made by
    ' betakisolist) under the name daihyo.
    Private ReadOnly Property daihyo As Object(,)
        Get
            Return Print基礎梁List
        End Get
    End Property
    ''' <summary>
    ''' Row index in daihyo of the left-hand beam on the page being drawn; the right-hand beam is
    ''' always the next row. It moves forward by two at the end of a page whenever the row two
    ''' further on has a non-empty first cell, so successive calls walk the table in pairs. Once the
    ''' pair starting at row 8 has been drawn it is not advanced again.
    ''' </summary>
    Private safedaihyo As Integer
    ''' <summary>
    ''' Counter updated at the end of every page: it is increased by one when another pair of rows
    ''' follows, and set back to 1 when the list runs out or the pair at row 8 has just been drawn.
    ''' </summary>
    Private betaprint As Integer
    ''' <summary>
    ''' When False, the left margin ww is a fixed 15 mm and the top reference ddd a fixed 10 mm;
    ''' when True, both are worked out from ミリ補正x and ミリ補正y.
    ''' </summary>
    Private ミリ補正有 As Boolean
    ''' <summary>
    ''' Horizontal correction in millimetres. Only values up to 5 change the margin, as ww = 20 -
    ''' ミリ補正x, so 3 gives 17 mm and 0 gives 20 mm, while anything above 5 gives 15 mm.
    ''' </summary>
    Private ミリ補正x As Single
    ''' <summary>
    ''' Vertical correction in millimetres, applied as ddd = 16 - ミリ補正y when it is at most 5. For
    ''' example, 2 gives 14 mm, and any value above 5 gives 11 mm, the same result as a correction
    ''' of exactly 5.
    ''' </summary>
    Private ミリ補正y As Single

    ''' <summary>
    ''' Paints the whole page in one pass with the page unit set to millimetres, so every coordinate
    ''' below is a millimetre offset from ww (left edge) or ddd (top reference). The table is 180 mm
    ''' wide: a 36 mm label column, then the left beam from ww + 36 to ww + 108 and the right beam
    ''' from ww + 108 to ww + 180. The right beam's cells are filled only when row safedaihyo + 1
    ''' has a non-empty first cell.
    ''' </summary>
    Private Sub Draw基礎梁PrintPage(ByVal グラフィック As System.Drawing.Graphics)
        Dim 透かし文字 As String
        Dim ベタ基礎頁 As Integer
        Dim フォント As Font
        Dim i As Integer
        Dim lxs As Single
        Dim lys As Single
        Dim ly As Single
        Dim lyk As Single
        Dim lxk As Single
        Dim lyd As Single
        Dim xCnt As Integer
        Dim lyn As Single
        Dim yCnt As Integer
        Dim ペン As System.Drawing.Pen
        ' ww and ddd are declared Object, so the additions and the DrawLine and DrawString
        ' arguments built from them below rely on late binding to turn the boxed numbers back into
        ' Single values.
        Dim ww As Object
        ' Top reference in millimetres that every vertical position hangs from: the header lines
        ' at ddd - 10 and ddd - 7, the heading at ddd, the table from ddd + 8, the watermark
        ' copies and the page number at ddd + 275.
        Dim ddd As Object
        Dim 印刷x As Single
        Dim 印刷y As Single
        Dim sf As System.Drawing.StringFormat
        Dim ssf As SizeF
        Dim 印刷テキスト As String
        ' Three flag slots used twice near the end of the page. The first pass records which of
        ' three marker values appear in column 32 of either row, the second which of three values
        ' appear in columns 33 or 34. Each slot then decides whether one footnote line is printed.
        Dim DimArray(2) As String
        ' k475Nisan1 comes from comparing column 12 of the left row with ml.mxc, and k475Nisan2
        ' from column 13 of the same row. k475Nisan1 gates the second-level drawing, its extra
        ' text and the values of the two middle specification groups for the left beam.
        Dim k475Nisan1 As Boolean
        Dim k475Nisan2 As Boolean
        ' True when the right row exists, meaning its first cell is non-empty. Nearly every read
        ' of row safedaihyo + 1 for the right column is placed under this flag, so a single-beam
        ' page leaves the right half of the grid blank.
        Dim k475Kariage1 As Boolean
        ' k475Kariage2 and k475Zinwakuzure1 do for the right row what k475Nisan1 and k475Nisan2 do
        ' for the left. They come from columns 12 and 13 of row safedaihyo + 1 and are used in the
        ' matching places further down.
        Dim k475Kariage2 As Boolean
        Dim k475Zinwakuzure1 As Boolean
        k475Nisan1 = False
        k475Nisan2 = False
        k475Kariage1 = False
        k475Kariage2 = False
        k475Zinwakuzure1 = False

        フォント = New Font(ml.Ό(), 9, FontStyle.Regular)
        ' A default StringFormat is shared by every MeasureString call. The layout widths passed
        ' with it, 1000 and 5000, are millimetres in this page unit, so a string wraps only if it
        ' is longer than one or five metres.
        sf = New System.Drawing.StringFormat()
        印刷x = 0.0F
        印刷y = 0.0F
        ' ly is the running vertical cursor. A typical row moves it 2.5 mm to the row's centre
        ' line, draws text centred on that line with y = ly - height / 2, and then moves it 2.5 mm
        ' more to the next rule, which gives 5 mm rows.
        ly = 0.0F
        ' lyd will mark the rule under the first specification row; the 0.1 mm divider at ww + 15
        ' starts there and runs to the bottom.
        lyd = 0.0F
        ' lyk will hold the table's top rule. The outer frame sides and the ww + 36 and ww + 108
        ' dividers are drawn down from it at the very end, and the specification grid starts at
        ' the fixed position lyk + 75.
        lyk = 0.0F
        ' lys will hold the top of the diagram band. Every diagram line and every piece of detail
        ' text in the band is placed at lys plus a fixed offset.
        lys = 0.0F
        ' lxk holds a y coordinate: the top of the current block of 24 mm sub-columns. The
        ' dividers at ww + 60, 84, 132 and 156 are drawn from it down to the block's closing rule.
        lxk = 0.0F
        ' lxs is the x origin of the beam column being drawn: ww + 36 for the left beam and ww +
        ' 108 for the right, 72 mm apart. Because of this, the shared drawing blocks can be reused
        ' for either column without change.
        lxs = 0.0F

        ペン = New System.Drawing.Pen(Color.Black)
        ペン.Width = 0.1
        グラフィック.PageUnit = GraphicsUnit.Millimeter

        '工事名の文字列を取得し配列に入れる
        mh.Komoku(0) = maincad.Text工事名称.Text

        ' Margins. Without correction, ww = 15 and ddd = 10, so the version line prints at y = 0
        ' and the project name at y = 3. With correction values x = 3 and y = 2, the result is ww
        ' = 17 and ddd = 14.
        If ミリ補正有 = False Then
            ww = 15
            ddd = 10
        Else
            ' The two branches meet at 5: 20 - 5 = 15, which equals the value used above 5, so the
            ' margin changes without a jump. With correction on, ww is therefore never below 15,
            ' and smaller or negative corrections push the whole page to the right.
            If ミリ補正x <= 5 Then
                ww = 20 - ミリ補正x
            Else
                ww = 15
            End If
            ' Likewise 16 - 5 = 11 matches the value used for corrections above 5, so with
            ' correction on, ddd is never less than 11 mm.
            If ミリ補正y <= 5 Then
                ddd = 16 - ミリ補正y
            Else
                ddd = 11
            End If
        End If


        フォント.Dispose()
        フォント = New Font(ml.Ό(), 8, FontStyle.Regular)
        印刷テキスト = ml.nsp() & mh.VERSION & ml.mfo()
        印刷x = ww
        印刷y = ddd - 10
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = mh.Komoku(0)
        印刷x = ww
        印刷y = ddd - 7
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        フォント.Dispose()
        フォント = New Font(ml.Ό(), 72, FontStyle.Bold)

        透かし文字 = ml.nsq()

        ' The watermark is measured once in 72 pt bold, and that size is reused for all five
        ' copies. Each copy is centred horizontally on x = 105 mm and vertically on ddd + 40, 90,
        ' 140, 190 and 240, 50 mm apart. The x position ignores ww, so the margin correction moves
        ' the copies vertically only.
        ssf = グラフィック.MeasureString(透かし文字, フォント, 5000, sf)

        印刷x = 105 - ssf.Width / 2
        印刷y = ddd + 40 - ssf.Height / 2
        グラフィック.DrawString(透かし文字, フォント, Brushes.Gray, 印刷x, 印刷y)
        印刷x = 105 - ssf.Width / 2
        印刷y = ddd + 90 - ssf.Height / 2
        グラフィック.DrawString(透かし文字, フォント, Brushes.Gray, 印刷x, 印刷y)
        印刷x = 105 - ssf.Width / 2
        印刷y = ddd + 140 - ssf.Height / 2
        グラフィック.DrawString(透かし文字, フォント, Brushes.Gray, 印刷x, 印刷y)
        印刷x = 105 - ssf.Width / 2
        印刷y = ddd + 190 - ssf.Height / 2
        グラフィック.DrawString(透かし文字, フォント, Brushes.Gray, 印刷x, 印刷y)
        印刷x = 105 - ssf.Width / 2
        印刷y = ddd + 240 - ssf.Height / 2
        グラフィック.DrawString(透かし文字, フォント, Brushes.Gray, 印刷x, 印刷y)

        ベタ基礎頁 = mh.ベタ基礎印刷頁
        ベタ基礎頁 += 1
        ' The shared page counter is advanced on every page, even when page numbers are not shown,
        ' so the count matches the number of pages drawn either way.
        mh.ベタ基礎印刷頁 = ベタ基礎頁

        ' The number is centred on ww + 90, the middle of the 180 mm table, and its text box ends
        ' at ddd + 275. With ww = 15 and ddd = 10 it is centred at x = 105 and ends at y = 285.
        If mh.ベタ基礎印刷頁有 = True Then
            フォント.Dispose()
            フォント = New Font(mh.InsatuFont, 10.5, FontStyle.Regular)
            印刷テキスト = ml.nsy() & ベタ基礎頁 & ml.nsz()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 90 - ssf.Width / 2
            印刷y = ddd + 275 - ssf.Height
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If

        フォント.Dispose()
        フォント = New Font(ml.Ό(), 12, FontStyle.Bold)
        印刷テキスト = ml.Σж()
        ' The heading is centred on the table's middle (ww + 90) with its top at ddd, 8 mm above
        ' the top rule of the table.
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 90 - ssf.Width / 2
        印刷y = ddd
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)


        フォント.Dispose()
        フォント = New Font(ml.Ό(), 9, FontStyle.Regular)
        ' The table begins 8 mm under the heading. All five flags are settled before any table
        ' drawing because the header row, the diagram band and the specification grid all branch
        ' on them.
        ly = ddd + 8
        ' Column 13 is tested only when column 12 matches, so k475Nisan2 can be True only together
        ' with k475Nisan1.
        If daihyo(safedaihyo, 12) = ml.mxc Then
            k475Nisan1 = True
            If daihyo(safedaihyo, 13) = ml.mxc Then
                k475Nisan2 = True
            Else
                k475Nisan2 = False
            End If
        Else
            k475Nisan1 = False
            k475Nisan2 = False
        End If

        ' Row safedaihyo + 1 is read here unconditionally, so the table must have a row after each
        ' page's first row. An empty first cell means the page has a single beam, and all three
        ' right-hand flags are cleared. Unlike the left row, columns 12 and 13 of the right row
        ' are tested independently of each other.
        If daihyo(safedaihyo + 1, 0) <> "" Then
            k475Kariage1 = True
            If daihyo(safedaihyo + 1, 12) = ml.mxc Then
                k475Kariage2 = True
            Else
                k475Kariage2 = False
            End If
            If daihyo(safedaihyo + 1, 13) = ml.mxc Then
                k475Zinwakuzure1 = True
            Else
                k475Zinwakuzure1 = False
            End If
        Else
            k475Kariage1 = False
            k475Kariage2 = False
            k475Zinwakuzure1 = False
        End If



        ' lyk keeps the table's top. It is used at the end for the outer frame sides and the two
        ' beam-column dividers, and as the base that places the specification grid exactly 75 mm
        ' lower.
        lyk = ly


        ペン.Width = 0.3
        グラフィック.DrawLine(ペン, ww, ly, ww + 180, ly)

        ' Header row: its centre line lies 2.5 mm below the thick top rule and its closing rule
        ' 2.5 mm further down, making a 5 mm band.
        ly = ly + 2.5

        フォント.Dispose()
        フォント = New Font(ml.ntc(), 9, FontStyle.Regular)
        印刷テキスト = ml.Σз()

        ' The fixed left label begins 5 mm into the table; the beam's own name starts 41 mm in,
        ' which is 5 mm inside the left beam column that begins at 36.
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 5
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

        印刷テキスト = daihyo(safedaihyo, 0)


        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 41
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        フォント.Dispose()
        フォント = New Font(ml.ntc(), 8, FontStyle.Regular)
        印刷テキスト = ml.Σи() & Trim(daihyo(safedaihyo, 32)) & ml.Σй()

        ' Column 32, trimmed and wrapped between ml.Σи() and ml.Σй(), is right-aligned to ww + 106
        ' (x = 106 - width), 2 mm inside the left column's right edge at 108. For example, a 12 mm
        ' wide string starts at ww + 94.
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 106 - ssf.Width
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

        フォント.Dispose()
        フォント = New Font(ml.ntc(), 9, FontStyle.Regular)
        ' The right header repeats the same layout shifted by 72 mm: the name at ww + 113 (41 +
        ' 72) and the bracketed text right-aligned at ww + 178 (106 + 72). The font is switched
        ' back to 9 pt afterwards because the bracket text used 8 pt.
        If k475Kariage1 = True Then

            印刷テキスト = daihyo(safedaihyo + 1, 0)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 113
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            フォント.Dispose()
            フォント = New Font(ml.ntc(), 8, FontStyle.Regular)
            印刷テキスト = ml.Σи() & Trim(daihyo(safedaihyo + 1, 32)) & ml.Σй()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 178 - ssf.Width
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            フォント.Dispose()
            フォント = New Font(ml.ntc(), 9, FontStyle.Regular)

        End If

        ' lys marks the top of the diagram band. The band runs from here to lyk + 75, which is 70
        ' mm, because the header row has already used 5 mm.
        ly = ly + 2.5
        lys = ly

        ペン.Width = 0.2
        グラフィック.DrawLine(ペン, ww, ly, ww + 180, ly)


        フォント.Dispose()
        フォント = New Font(ml.ntc(), 9, FontStyle.Regular)

        印刷テキスト = ml.Σк()

        ' The band's label in the left column is centred vertically 35 mm down, halfway through
        ' the 70 mm band.
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 5
        印刷y = ly + 35 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)


        ' Caption for the left beam's diagram. A match of column 4 with ml.kfb takes precedence;
        ' otherwise column 3 selects one of four captions. The same column tests choose the
        ' drawing further down, so the caption and the drawing agree.
        If daihyo(safedaihyo, 4) = ml.kfb Then
            印刷テキスト = ml.Σл()
        ElseIf daihyo(safedaihyo, 3) = ml.kfb Then
            印刷テキスト = ml.Σм()
        ElseIf daihyo(safedaihyo, 3) = ml.Γ Then
            印刷テキスト = ml.Σн()
        ElseIf daihyo(safedaihyo, 3) = ml.Α Then
            印刷テキスト = ml.Σо()
        ElseIf daihyo(safedaihyo, 3) = ml.Λ Then
            印刷テキスト = ml.Σп()
        End If

        ' The caption starts 3 mm into the beam column (ww + 39 = lxs + 3) on the band's first 5
        ' mm line.
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 39
        印刷y = ly + 2.5 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

        フォント.Dispose()
        フォント = New Font(ml.Ό(), 9, FontStyle.Regular)
        ' Left-column origin and return selector for the shared drawing blocks. With xCnt = 0,
        ' each block's closing Select jumps back into the left-beam flow.
        lxs = ww + 36
        xCnt = 0

        ' If column 4 equals ml.kfb, the floor drawing is used with yCnt = 0, followed by the
        ' second-level drawing when k475Nisan1 is set. Otherwise column 3 selects one of four
        ' arrow drawings, each of which returns to label_断面判定1, and then column 4 selects one of
        ' five section drawings with yCnt 1 to 5. A column 3 value outside the four skips the
        ' arrow and goes straight to the section test.
        If daihyo(safedaihyo, 4) <> ml.kfb Then GoTo label_区分判定1
        yCnt = 0
        GoTo label_床図
' Re-entry point after label_床図 when xCnt is 0. Without the second-level flag, control goes
' straight to the detail text.
label_床図戻り1:
        If k475Nisan1 = False Then GoTo label_明細1
        GoTo label_2階図
label_区分判定1:
        ' Each arrow block ends with the Select on xCnt, which is 0 here, so control comes back to
        ' label_断面判定1 with the column 4 test still to run.
        If daihyo(safedaihyo, 3) = ml.kfb Then GoTo label_矢印図1
        If daihyo(safedaihyo, 3) = ml.Γ Then GoTo label_矢印図2
        If daihyo(safedaihyo, 3) = ml.Α Then GoTo label_矢印図3
        If daihyo(safedaihyo, 3) = ml.Λ Then GoTo label_矢印図4
' yCnt records which section drawing was used (1 to 5) and later decides how much detail text
' follows. Values 1 to 3 get two upper lines and three lower values; 4 and 5 get one upper line
' and two lower values.
label_断面判定1:
        If daihyo(safedaihyo, 4) = ml.Γ Then
            yCnt = 1
            GoTo label_断面図1
        End If
        If daihyo(safedaihyo, 4) = ml.Α Then
            yCnt = 2
            GoTo label_断面図2
        End If
        If daihyo(safedaihyo, 4) = ml.Λ Then
            yCnt = 3
            GoTo label_断面図3
        End If
        If daihyo(safedaihyo, 4) = ml.Ι Then
            yCnt = 4
            GoTo label_断面図4
        End If
        If daihyo(safedaihyo, 4) = ml.τ Then
            yCnt = 5
            GoTo label_断面図5
        End If
' Detail text for the left beam, reached from a section drawing, the second-level drawing, the
' floor drawing or directly. The drawings were labelled in the ml.Ό() family set before the jump,
' and the detail text switches to the ml.ntc() family here.
label_明細1:
        フォント.Dispose()
        フォント = New Font(ml.ntc(), 9, FontStyle.Regular)
        ' Floor case. Texts are placed around the floor drawing, which spans lxs + 5 to lxs + 35
        ' horizontally and lys + 10 to lys + 45 vertically. The heading at lys + 7.5 sits 2.5 mm
        ' above the drawing's top edge.
        If yCnt = 0 Then
            印刷テキスト = ml.Ίκ
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 5
            印刷y = lys + 7.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = ml.Σр() & Format(Val(daihyo(safedaihyo, 62)), ml.kfa) & ml.Σс()
            ' Column 62 and column 6 go at lxs + 43, one 3.5 mm line apart at lys + 45 and 48.5,
            ' level with the floor drawing's lower bracket. Val turns an empty or non-numeric cell
            ' into 0, so such a cell prints as a formatted zero.
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)

            印刷x = lxs + 43
            印刷y = lys + 45 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σт() & Format(Val(daihyo(safedaihyo, 6)), ml.lmt) & ml.olc
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 43
            印刷y = lys + 48.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            ' With the second-level flag set, the heading at lxs + 43, lys + 7.5 labels the
            ' drawing from label_2階図, which covers lxs + 43 to 67 between lys + 15 and lys + 30.
            ' Its two values, columns 14 and 11, are written just below it at lys + 34.5 and 38.
            If k475Nisan1 = True Then
                印刷テキスト = ml.Σу()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 43
                印刷y = lys + 7.5 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = ml.Σф() & Format(Val(daihyo(safedaihyo, 14)), ml.kfa) & ml.nup()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 43
                印刷y = lys + 34.5 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

                印刷テキスト = ml.Σч() & Format(Val(daihyo(safedaihyo, 11)), ml.lmt) & ml.olc
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 43
                印刷y = lys + 38 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            End If

            ' Column 81 picks one of three notes placed at lxs + 2, lys + 50, 5 mm under the floor
            ' drawing's outer bracket. Any other value leaves that spot empty.
            If daihyo(safedaihyo, 81) = ml.Γ Then
                印刷テキスト = ml.nxe()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 2
                印刷y = lys + 50 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            ElseIf daihyo(safedaihyo, 81) = ml.Α Then

                印刷テキスト = ml.nxf()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 2
                印刷y = lys + 50 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            ElseIf daihyo(safedaihyo, 81) = ml.Λ Then


                印刷テキスト = ml.kzd()

                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 2
                印刷y = lys + 50 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            End If

            印刷テキスト = ml.oay()
            ' Small table under the floor drawing. Headers sit at lys + 53.5, centred on lxs + 18
            ' and lxs + 29, and four rows follow 3.5 mm apart at 57, 60.5, 64 and 67.5. In each
            ' row the label starts at lxs + 2, the first value is centred on lxs + 18 and the
            ' second is right-aligned to lxs + 34.
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 18 - ssf.Width / 2
            印刷y = lys + 53.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = ml.lsc()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 29 - ssf.Width / 2
            印刷y = lys + 53.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = ml.nwz()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 2
            印刷y = lys + 57 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo, 68)), ml.kfa)
            ' Columns 68 to 73 fill the first three rows in pairs (68 with 69, 70 with 71, 72 with
            ' 73). The first value of each pair is formatted with ml.kfa and the second with
            ' ml.lmt.
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 18 - ssf.Width / 2
            印刷y = lys + 57 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo, 69)), ml.lmt)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 34 - ssf.Width
            印刷y = lys + 57 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.nxa()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 2
            印刷y = lys + 60.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo, 70)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 18 - ssf.Width / 2
            印刷y = lys + 60.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo, 71)), ml.lmt)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 34 - ssf.Width
            印刷y = lys + 60.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.nxb()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 2
            印刷y = lys + 64 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo, 72)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 18 - ssf.Width / 2
            印刷y = lys + 64 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo, 73)), ml.lmt)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 34 - ssf.Width
            印刷y = lys + 64 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σц()
            ' The last row has a label and a single value from column 74; nothing is right-aligned
            ' at lxs + 34 on this row.
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 2
            印刷y = lys + 67.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo, 74)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 18 - ssf.Width / 2
            印刷y = lys + 67.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            ' When mh.Kaidate is 1, a second block is drawn 36 mm to the right: headers at lxs +
            ' 54 and 65, labels at lxs + 38, values centred at lxs + 54 and right-aligned at lxs +
            ' 70. Its headers are at lys + 57 and its data rows at 60.5, 64 and 67.5, so its three
            ' rows line up with the last three rows of the first block.
            If mh.Kaidate = 1 Then


                印刷テキスト = ml.oay()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 54 - ssf.Width / 2
                印刷y = lys + 57 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = ml.lsc()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 65 - ssf.Width / 2
                印刷y = lys + 57 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = ml.nxc()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 38
                印刷y = lys + 60.5 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = Format(Val(daihyo(safedaihyo, 75)), ml.kfa)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 54 - ssf.Width / 2
                印刷y = lys + 60.5 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = Format(Val(daihyo(safedaihyo, 76)), ml.lmt)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 70 - ssf.Width
                印刷y = lys + 60.5 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

                印刷テキスト = ml.nxd()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 38
                印刷y = lys + 64 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = Format(Val(daihyo(safedaihyo, 77)), ml.kfa)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 54 - ssf.Width / 2
                印刷y = lys + 64 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = Format(Val(daihyo(safedaihyo, 78)), ml.lmt)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 70 - ssf.Width
                印刷y = lys + 64 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

                印刷テキスト = ml.ttw()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 38
                印刷y = lys + 67.5 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = Format(Val(daihyo(safedaihyo, 79)), ml.kfa)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 54 - ssf.Width / 2
                印刷y = lys + 67.5 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            End If

        ElseIf yCnt <= 3 Then
            印刷テキスト = ml.Ίκ
            ' Section cases 1 to 3. Nothing has moved ly since it was copied into lys, so ww + 39
            ' and ww + 46 are lxs + 3 and lxs + 10 for the left beam, and ly + 6 is the band's
            ' first text line.
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 39
            印刷y = ly + 6 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σш() & daihyo(safedaihyo, 7) & ml.nup()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 46
            印刷y = ly + 6 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)


            ' When column 63 equals ml.mxc, the second upper line repeats column 7 instead of
            ' showing column 8.
            If daihyo(safedaihyo, 63) = ml.mxc Then
                印刷テキスト = ml.Σщ() & daihyo(safedaihyo, 7) & ml.nup()
            Else
                印刷テキスト = ml.Σщ() & daihyo(safedaihyo, 8) & ml.nup()
            End If
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 46
            印刷y = ly + 9.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)


            印刷テキスト = ml.Σъ()
            ' The lower labels at ly + 61 and 64.5 sit below the section drawings, which reach at
            ' most lys + 50, and above the band's end at lys + 70.
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 39
            印刷y = ly + 61 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σы()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 39
            印刷y = ly + 64.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)


            印刷テキスト = ml.Σь() & Format(Val(daihyo(safedaihyo, 5)), ml.lmt) & ml.olc
            ' Three values at ww + 75 (lxs + 39), 3.5 mm apart: columns 5, 9 and 10, each
            ' formatted with ml.lmt and followed by ml.olc.
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 75
            印刷y = ly + 61 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σэ() & Format(Val(daihyo(safedaihyo, 9)), ml.lmt) & ml.olc
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 75
            印刷y = ly + 64.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σю() & Format(Val(daihyo(safedaihyo, 10)), ml.lmt) & ml.olc
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 75
            印刷y = ly + 68 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        Else
            印刷テキスト = ml.Ίκ
            ' Sections 4 and 5 get a reduced set: one upper line from column 7, the ml.Σъ() label
            ' only, and two lower values from columns 5 and 9. Columns 8 and 10 are not shown.
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 39
            印刷y = ly + 6 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σш() & daihyo(safedaihyo, 7) & ml.nup()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 46
            印刷y = ly + 6 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σъ()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 39
            印刷y = ly + 61 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σь() & Format(Val(daihyo(safedaihyo, 5)), ml.lmt) & ml.olc
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 75
            印刷y = ly + 61 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σэ() & Format(Val(daihyo(safedaihyo, 9)), ml.lmt) & ml.olc
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 75
            印刷y = ly + 64.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

        End If


        ' In every section case, the left row's second-level text is written at ww + 75 and ww +
        ' 82 only when k475Nisan1 is set and k475Nisan2 is not. Both lines show column 14. The
        ' floor case (yCnt = 0) is excluded because its own branch already prints the second-level
        ' text.
        If yCnt >= 1 Then
            If k475Nisan1 = True And k475Nisan2 = False Then



                印刷テキスト = ml.Σу()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 75
                印刷y = ly + 6 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

                ' yCnt 1 to 3 gets both lines (at ly + 6 and 9.5); yCnt 4 and 5 get only the
                ' first. This matches the one- and two-line upper text written for those sections
                ' above.
                If yCnt <= 3 Then
                    印刷テキスト = ml.Σш() & daihyo(safedaihyo, 14) & ml.nup()
                    ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                    印刷x = ww + 82
                    印刷y = ly + 6 - ssf.Height / 2
                    グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

                    印刷テキスト = ml.Σщ() & daihyo(safedaihyo, 14) & ml.nup()
                    ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                    印刷x = ww + 82
                    印刷y = ly + 9.5 - ssf.Height / 2
                    グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                ElseIf yCnt <= 5 Then

                    印刷テキスト = ml.Σш() & daihyo(safedaihyo, 14) & ml.nup()
                    ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                    印刷x = ww + 82
                    印刷y = ly + 6 - ssf.Height / 2
                    グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                End If
            End If

        End If

        ' A single-beam page skips the whole right column, including its diagram and detail text,
        ' and continues at the specification grid.
        If k475Kariage1 = False Then GoTo label_基礎仕様
        フォント.Dispose()
        フォント = New Font(ml.ntc(), 9, FontStyle.Regular)
        ' Right-beam caption, using the same precedence as the left: column 4 against ml.kfb
        ' first, then column 3. It is placed at ww + 111, 3 mm into the right column.
        If daihyo(safedaihyo + 1, 4) = ml.kfb Then
            印刷テキスト = ml.Σл()
        ElseIf daihyo(safedaihyo + 1, 3) = ml.kfb Then
            印刷テキスト = ml.Σм()
        ElseIf daihyo(safedaihyo + 1, 3) = ml.Γ Then
            印刷テキスト = ml.Σн()
        ElseIf daihyo(safedaihyo + 1, 3) = ml.Α Then
            印刷テキスト = ml.Σо()
        ElseIf daihyo(safedaihyo + 1, 3) = ml.Λ Then
            印刷テキスト = ml.Σп()
        End If

        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 111
        印刷y = ly + 2.5 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

        フォント.Dispose()
        フォント = New Font(ml.Ό(), 9, FontStyle.Regular)
        ' Switches the shared blocks to the right column. lxs moves 72 mm, and xCnt = 1 sends
        ' every block back to the right-beam labels.
        lxs = ww + 108
        xCnt = 1

        ' Same selection as for the left beam but on row safedaihyo + 1, returning through
        ' label_床図戻り2, label_断面判定2 and label_明細2.
        If daihyo(safedaihyo + 1, 4) <> ml.kfb Then GoTo label_区分判定2
        yCnt = 0
        GoTo label_床図
label_床図戻り2:
        ' For the right beam, the second-level drawing depends on k475Kariage2, the counterpart of
        ' k475Nisan1.
        If k475Kariage2 = False Then GoTo label_明細2
        GoTo label_2階図
label_区分判定2:
        If daihyo(safedaihyo + 1, 3) = ml.kfb Then GoTo label_矢印図1
        If daihyo(safedaihyo + 1, 3) = ml.Γ Then GoTo label_矢印図2
        If daihyo(safedaihyo + 1, 3) = ml.Α Then GoTo label_矢印図3
        If daihyo(safedaihyo + 1, 3) = ml.Λ Then GoTo label_矢印図4
' Column 4 of the right row chooses the section drawing and yCnt exactly as for the left row. A
' value outside the five falls through to label_明細2 without any section drawing.
label_断面判定2:
        If daihyo(safedaihyo + 1, 4) = ml.Γ Then
            yCnt = 1
            GoTo label_断面図1
        End If
        If daihyo(safedaihyo + 1, 4) = ml.Α Then
            yCnt = 2
            GoTo label_断面図2
        End If
        If daihyo(safedaihyo + 1, 4) = ml.Λ Then
            yCnt = 3
            GoTo label_断面図3
        End If
        If daihyo(safedaihyo + 1, 4) = ml.Ι Then
            yCnt = 4
            GoTo label_断面図4
        End If
        If daihyo(safedaihyo + 1, 4) = ml.τ Then
            yCnt = 5
            GoTo label_断面図5
        End If
label_明細2:

        フォント.Dispose()
        フォント = New Font(ml.ntc(), 9, FontStyle.Regular)

        ' Right-beam floor case with the same offsets as the left one. Since lxs is now ww + 108,
        ' the + 43, + 18 and + 34 positions land 72 mm further right.
        If yCnt = 0 Then

            印刷テキスト = ml.Ίκ

            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 5
            印刷y = lys + 7.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = ml.Σр() & Format(Val(daihyo(safedaihyo + 1, 62)), ml.kfa) & ml.Σс()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)

            印刷x = lxs + 43

            印刷y = lys + 45 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σт() & Format(Val(daihyo(safedaihyo + 1, 6)), ml.lmt) & ml.olc
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 43
            印刷y = lys + 48.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            ' Here k475Kariage2 plays the role that k475Nisan1 plays in the left floor details,
            ' adding the heading and the column 14 and 11 values for the second-level drawing.
            If k475Kariage2 = True Then
                印刷テキスト = ml.Σу()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 43
                印刷y = lys + 7.5 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = ml.Σф() & Format(Val(daihyo(safedaihyo + 1, 14)), ml.kfa) & ml.nup()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 43
                印刷y = lys + 34.5 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

                印刷テキスト = ml.Σч() & Format(Val(daihyo(safedaihyo + 1, 11)), ml.lmt) & ml.olc
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 43
                印刷y = lys + 38 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            End If

            ' Column 81 of the right row picks the same three notes at lxs + 2, lys + 50; any
            ' other value leaves the spot empty.
            If daihyo(safedaihyo + 1, 81) = ml.Γ Then
                印刷テキスト = ml.nxe()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 2
                印刷y = lys + 50 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            ElseIf daihyo(safedaihyo + 1, 81) = ml.Α Then

                印刷テキスト = ml.nxf()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 2
                印刷y = lys + 50 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            ElseIf daihyo(safedaihyo + 1, 81) = ml.Λ Then

                印刷テキスト = ml.kzd()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 2
                印刷y = lys + 50 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            End If


            印刷テキスト = ml.oay()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 18 - ssf.Width / 2
            印刷y = lys + 53.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = ml.lsc()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 29 - ssf.Width / 2
            印刷y = lys + 53.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = ml.nwz()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 2
            印刷y = lys + 57 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 68)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 18 - ssf.Width / 2
            印刷y = lys + 57 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 69)), ml.lmt)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 34 - ssf.Width
            印刷y = lys + 57 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.nxa()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 2
            印刷y = lys + 60.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 70)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 18 - ssf.Width / 2
            印刷y = lys + 60.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 71)), ml.lmt)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 34 - ssf.Width
            印刷y = lys + 60.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.nxb()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 2
            印刷y = lys + 64 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 72)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 18 - ssf.Width / 2
            印刷y = lys + 64 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 73)), ml.lmt)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 34 - ssf.Width
            印刷y = lys + 64 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σц()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 2
            印刷y = lys + 67.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 74)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = lxs + 18 - ssf.Width / 2
            印刷y = lys + 67.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            ' Second value block under the same mh.Kaidate test as on the left, reading columns 75
            ' to 79 of the right row and offset 36 mm within the right column.
            If mh.Kaidate = 1 Then


                印刷テキスト = ml.oay()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 54 - ssf.Width / 2
                印刷y = lys + 57 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = ml.lsc()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 65 - ssf.Width / 2
                印刷y = lys + 57 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = ml.nxc()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 38
                印刷y = lys + 60.5 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 75)), ml.kfa)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 54 - ssf.Width / 2
                印刷y = lys + 60.5 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 76)), ml.lmt)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 70 - ssf.Width
                印刷y = lys + 60.5 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

                印刷テキスト = ml.nxd()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 38
                印刷y = lys + 64 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 77)), ml.kfa)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 54 - ssf.Width / 2
                印刷y = lys + 64 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 78)), ml.lmt)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 70 - ssf.Width
                印刷y = lys + 64 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

                印刷テキスト = ml.ttw()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 38
                印刷y = lys + 67.5 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 79)), ml.kfa)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = lxs + 54 - ssf.Width / 2
                印刷y = lys + 67.5 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            End If

        ElseIf yCnt <= 3 Then
            印刷テキスト = ml.Ίκ
            ' Right-beam section text. ww + 111 and ww + 118 are lxs + 3 and lxs + 10 with lxs =
            ' ww + 108, and ww + 147 is lxs + 39, matching the left-hand positions exactly.
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 111
            印刷y = ly + 6 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σш() & daihyo(safedaihyo + 1, 7) & ml.nup()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 118
            印刷y = ly + 6 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)


            ' Column 63 of the right row chooses between columns 7 and 8 for the second line, as
            ' on the left.
            If daihyo(safedaihyo + 1, 63) = ml.mxc Then
                印刷テキスト = ml.Σщ() & daihyo(safedaihyo + 1, 7) & ml.nup()
            Else
                印刷テキスト = ml.Σщ() & daihyo(safedaihyo + 1, 8) & ml.nup()
            End If

            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 118
            印刷y = ly + 9.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σъ()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 111
            印刷y = ly + 61 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σы()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 111
            印刷y = ly + 64.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σь() & Format(Val(daihyo(safedaihyo + 1, 5)), ml.lmt) & ml.olc
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 147
            印刷y = ly + 61 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σэ() & Format(Val(daihyo(safedaihyo + 1, 9)), ml.lmt) & ml.olc
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 147
            印刷y = ly + 64.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σю() & Format(Val(daihyo(safedaihyo + 1, 10)), ml.lmt) & ml.olc
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 147
            印刷y = ly + 68 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

        Else

            印刷テキスト = ml.Ίκ
            ' Sections 4 and 5 for the right beam, with the same reduced set as on the left:
            ' columns 7, 5 and 9 only.
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 111
            印刷y = ly + 6 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σш() & daihyo(safedaihyo + 1, 7) & ml.nup()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 118
            印刷y = ly + 6 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σъ()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 111
            印刷y = ly + 61 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σь() & Format(Val(daihyo(safedaihyo + 1, 5)), ml.lmt) & ml.olc
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 147
            印刷y = ly + 61 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σэ() & Format(Val(daihyo(safedaihyo + 1, 9)), ml.lmt) & ml.olc
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 147
            印刷y = ly + 64.5 - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)


        End If

        ' The right beam's second-level lines need k475Kariage2 set and k475Zinwakuzure1 clear,
        ' mirroring the left test on k475Nisan1 and k475Nisan2. They go at ww + 147 and 154, 72 mm
        ' right of the left ones.
        If yCnt >= 1 Then
            If k475Kariage2 = True And k475Zinwakuzure1 = False Then


                印刷テキスト = ml.Σу()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 147
                印刷y = ly + 6 - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

                If yCnt <= 3 Then
                    印刷テキスト = ml.Σш() & daihyo(safedaihyo + 1, 14) & ml.nup()
                    ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                    印刷x = ww + 154
                    印刷y = ly + 6 - ssf.Height / 2
                    グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

                    印刷テキスト = ml.Σщ() & daihyo(safedaihyo + 1, 14) & ml.nup()
                    ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                    印刷x = ww + 154
                    印刷y = ly + 9.5 - ssf.Height / 2
                    グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                ElseIf yCnt <= 5 Then

                    印刷テキスト = ml.Σш() & daihyo(safedaihyo + 1, 14) & ml.nup()
                    ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                    印刷x = ww + 154
                    印刷y = ly + 6 - ssf.Height / 2
                    グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                End If
            End If

        End If

' Specification grid. It starts at the fixed position lyk + 75 whatever was drawn in the band, so
' anything drawn in the band must stay within 70 mm of lys or it will run into the grid.
label_基礎仕様:

        ly = lyk + 75
        ' lxk is set to this rule so that the sub-column dividers of the first grid block start
        ' here.
        lxk = ly
        ペン.Width = 0.2
        グラフィック.DrawLine(ペン, ww, ly, ww + 180, ly)

        ' First grid row. The label is centred on ww + 18, the middle of the 36 mm label column.
        ' Beam cells are centred at 48, 72 and 96 (the midpoints of 36 to 60, 60 to 84 and 84 to
        ' 108) and at 120, 144 and 168 for the right beam.
        ly = ly + 2.5
        フォント.Dispose()
        フォント = New Font(ml.ntc(), 9, FontStyle.Regular)

        印刷テキスト = ml.ΣБ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 18 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        ' An empty column 15 or 16 prints ml.Σя() in its place, so these cells are never blank for
        ' a beam that is drawn.
        If daihyo(safedaihyo, 15) = "" Then
            印刷テキスト = ml.Σя()
        Else
            印刷テキスト = daihyo(safedaihyo, 15)
        End If
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 48 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = ml.Σё()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 72 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        If daihyo(safedaihyo, 16) = "" Then
            印刷テキスト = ml.Σя()
        Else
            印刷テキスト = daihyo(safedaihyo, 16)
        End If
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 96 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        ' The right beam uses the same fallback text for empty columns 15 and 16, centred at 120
        ' and 168, with ml.Σё() in the middle cell at 144.
        If k475Kariage1 = True Then
            If daihyo(safedaihyo + 1, 15) = "" Then
                印刷テキスト = ml.Σя()
            Else
                印刷テキスト = daihyo(safedaihyo + 1, 15)
            End If
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 120 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = ml.Σё()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 144 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            If daihyo(safedaihyo + 1, 16) = "" Then
                印刷テキスト = ml.Σя()
            Else
                印刷テキスト = daihyo(safedaihyo + 1, 16)
            End If
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 168 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If

        ly = ly + 2.5
        ' lyd marks the rule under this row. The ww + 15 divider drawn at the end starts here, so
        ' below the first row the label column splits into a group label centred at ww + 7.5 and
        ' an item label starting at ww + 17.
        lyd = ly
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww, ly, ww + 180, ly)
        ly = ly + 2.5

        印刷テキスト = ml.Σђ()
        ' Group label of the first specification group; its two item rows follow, and the sub-rule
        ' between them starts at ww + 15 so this label spans both rows.
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 7.5 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)


        印刷テキスト = ml.Σѓ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 17
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

        ' When column 61 equals ml.Σє, a marker from ml.lux() is written at ww + 37, at the left
        ' edge of the first cell, in front of the three values.
        If daihyo(safedaihyo, 61) = ml.Σє Then
            印刷テキスト = ml.lux()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 37
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If

        印刷テキスト = Format(Val(daihyo(safedaihyo, 17)), ml.kfa)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 48 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)


        印刷テキスト = Format(Val(daihyo(safedaihyo, 18)), ml.kfa)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 72 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = Format(Val(daihyo(safedaihyo, 19)), ml.kfa)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 96 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

        ' The right beam gets the same marker test on its own column 61, with the marker at ww +
        ' 109 (37 + 72) and values in columns 17 to 19 at 120, 144 and 168.
        If k475Kariage1 = True Then

            If daihyo(safedaihyo + 1, 61) = ml.Σє Then
                印刷テキスト = ml.lux()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 109
                印刷y = ly - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            End If

            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 17)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 120 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 18)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 144 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 19)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 168 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If

        ' This sub-rule starts at ww + 15 and leaves the group label column undivided, so the
        ' group label spans both item rows.
        ly = ly + 2.5
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww + 15, ly, ww + 180, ly)
        ' Second item row of the group. Columns 26 and 27 go in the outer cells, and a 10 mm dash
        ' is drawn across the middle cell (ww + 67 to 77, centred on 72) in place of a value.
        ly = ly + 2.5
        印刷テキスト = ml.Σѕ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 17
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = Format(Val(daihyo(safedaihyo, 26)), ml.kfa)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 48 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        グラフィック.DrawLine(ペン, ww + 67, ly, ww + 77, ly)
        印刷テキスト = Format(Val(daihyo(safedaihyo, 27)), ml.kfa)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 96 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        ' Right-beam copy of the row, with the middle-cell dash at ww + 139 to 149, centred on
        ' 144.
        If k475Kariage1 = True Then

            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 26)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 120 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            グラフィック.DrawLine(ペン, ww + 139, ly, ww + 149, ly)
            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 27)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 168 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If

        ly = ly + 2.5
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww, ly, ww + 180, ly)
        ly = ly + 2.5
        ' Second group. Its labels are printed when either beam has the second-level flag, but
        ' each beam's values appear only when that beam's own flag is set, so a page can show the
        ' labels with one column empty.
        If k475Nisan1 = True Or k475Kariage2 = True Then
            印刷テキスト = ml.Σі()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 7.5 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

            印刷テキスト = ml.Σѓ()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 17
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If
        ' Left values come from columns 20 to 22, formatted with ml.kfa, and are drawn only for a
        ' left row with the second-level flag.
        If k475Nisan1 = True Then

            印刷テキスト = Format(Val(daihyo(safedaihyo, 20)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 48 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo, 21)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 72 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo, 22)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 96 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

        End If

        ' k475Kariage2 can be True only when k475Kariage1 is, because both are set in the same
        ' branch earlier; right values come from columns 20 to 22 of the right row.
        If k475Kariage1 = True Then
            If k475Kariage2 = True Then

                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 20)), ml.kfa)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 120 - ssf.Width / 2
                印刷y = ly - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 21)), ml.kfa)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 144 - ssf.Width / 2
                印刷y = ly - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 22)), ml.kfa)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 168 - ssf.Width / 2
                印刷y = ly - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            End If
        End If
        ly = ly + 2.5
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww + 15, ly, ww + 180, ly)
        ly = ly + 2.5
        ' The middle-cell dash at ww + 67 is drawn whether or not the left row has values, so the
        ' row keeps its shape. The right-hand dash appears whenever a right row exists.
        If k475Nisan1 = True Or k475Kariage2 = True Then
            印刷テキスト = ml.Σѕ()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 17
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If
        グラフィック.DrawLine(ペン, ww + 67, ly, ww + 77, ly)
        ' Columns 28 and 29 fill the outer cells of this row for a left beam with the second-level
        ' flag.
        If k475Nisan1 = True Then
            印刷テキスト = Format(Val(daihyo(safedaihyo, 28)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 48 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo, 29)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 96 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If

        ' The right dash depends only on the right row existing, while the right values also need
        ' k475Kariage2.
        If k475Kariage1 = True Then
            グラフィック.DrawLine(ペン, ww + 139, ly, ww + 149, ly)
            If k475Kariage2 = True Then
                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 28)), ml.kfa)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 120 - ssf.Width / 2
                印刷y = ly - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 29)), ml.kfa)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 168 - ssf.Width / 2
                印刷y = ly - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            End If
        End If
        ly = ly + 2.5
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww, ly, ww + 180, ly)
        ly = ly + 2.5
        ' Third group, following the same rule as the second: labels if either beam has the
        ' second-level flag, values per beam.
        If k475Nisan1 = True Or k475Kariage2 = True Then
            印刷テキスト = ml.Σї()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 7.5 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = ml.Σѓ()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 17
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If

        If k475Nisan1 = True Then
            ' Here the marker depends on column 61 equalling ml.Σј, where the first group used
            ' ml.Σє, so column 61 decides which group carries the marker for a row.
            If daihyo(safedaihyo, 61) = ml.Σј Then
                印刷テキスト = ml.lux()
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 37
                印刷y = ly - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            End If
            印刷テキスト = Format(Val(daihyo(safedaihyo, 23)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 48 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo, 24)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 72 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo, 25)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 96 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If

        ' Right-beam values for the third group, columns 23 to 25, with its own column 61 marker
        ' at ww + 109.
        If k475Kariage1 = True Then
            If k475Kariage2 = True Then
                If daihyo(safedaihyo + 1, 61) = ml.Σј Then
                    印刷テキスト = ml.lux()
                    ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                    印刷x = ww + 109
                    印刷y = ly - ssf.Height / 2
                    グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                End If
                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 23)), ml.kfa)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 120 - ssf.Width / 2
                印刷y = ly - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 24)), ml.kfa)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 144 - ssf.Width / 2
                印刷y = ly - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 25)), ml.kfa)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 168 - ssf.Width / 2
                印刷y = ly - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            End If
        End If

        ' The sub-rule from ww + 15 again keeps the third group's label spanning both of its item
        ' rows.
        ly = ly + 2.5
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww + 15, ly, ww + 180, ly)
        ly = ly + 2.5
        If k475Nisan1 = True Or k475Kariage2 = True Then
            印刷テキスト = ml.Σѕ()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 17
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If
        グラフィック.DrawLine(ペン, ww + 67, ly, ww + 77, ly)

        ' Columns 30 and 31 fill the outer cells, with the dash in between as in the other groups'
        ' second rows.
        If k475Nisan1 = True Then
            印刷テキスト = Format(Val(daihyo(safedaihyo, 30)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 48 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo, 31)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 96 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If

        ' The right dash and values follow the same split: the dash whenever a right row exists,
        ' the values only with k475Kariage2.
        If k475Kariage1 = True Then
            グラフィック.DrawLine(ペン, ww + 139, ly, ww + 149, ly)
            If k475Kariage2 = True Then
                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 30)), ml.kfa)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 120 - ssf.Width / 2
                印刷y = ly - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 31)), ml.kfa)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 168 - ssf.Width / 2
                印刷y = ly - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            End If
        End If
        ' Closing rule of the first block. The four sub-column dividers are then drawn from lxk
        ' down to here, splitting each beam column into three 24 mm cells for these rows only.
        ly = ly + 2.5
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww, ly, ww + 180, ly)
        グラフィック.DrawLine(ペン, ww + 60, lxk, ww + 60, ly)
        グラフィック.DrawLine(ペン, ww + 84, lxk, ww + 84, ly)
        グラフィック.DrawLine(ペン, ww + 132, lxk, ww + 132, ly)
        グラフィック.DrawLine(ペン, ww + 156, lxk, ww + 156, ly)
        ' The next block has no sub-column dividers, so its single values are centred on the whole
        ' beam column: ww + 72 for the left beam (the middle of 36 to 108) and ww + 144 for the
        ' right.
        ly = ly + 2.5

        印刷テキスト = ml.Σљ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 7.5 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = ml.Σњ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 17
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = daihyo(safedaihyo, 1)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 72 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        ' Column 1 of the right row is printed as it is, with no formatting, centred at ww + 144.
        If k475Kariage1 = True Then
            印刷テキスト = daihyo(safedaihyo + 1, 1)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 144 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If

        ly = ly + 2.5
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww + 15, ly, ww + 180, ly)
        ' Column 2 of each row is printed as stored, centred on its beam column; an empty cell
        ' simply leaves the row blank.
        ly = ly + 2.5
        印刷テキスト = ml.Σћ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 17
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = daihyo(safedaihyo, 2)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 72 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        If k475Kariage1 = True Then
            印刷テキスト = daihyo(safedaihyo + 1, 2)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 144 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If

        ly = ly + 2.5
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww + 15, ly, ww + 180, ly)
        ' Column 36, also unformatted and centred on the whole beam column.
        ly = ly + 2.5
        印刷テキスト = ml.Σќ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 17
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = daihyo(safedaihyo, 36)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 72 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        If k475Kariage1 = True Then
            印刷テキスト = daihyo(safedaihyo + 1, 36)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 144 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If

        ly = ly + 2.5
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww + 15, ly, ww + 180, ly)
        ' Column 37 is passed through Val and formatted with ml.җ, so an empty or non-numeric cell
        ' shows as a formatted zero rather than blank.
        ly = ly + 2.5
        印刷テキスト = ml.Σў()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 17
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = Format(Val(daihyo(safedaihyo, 37)), ml.җ)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 72 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        If k475Kariage1 = True Then
            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 37)), ml.җ)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 144 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If

        ly = ly + 2.5
        ' lxk restarts at this rule; the dividers drawn after the following groups start from it,
        ' so the 24 mm cell grid returns for the rows below.
        lxk = ly
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww, ly, ww + 180, ly)
        ' First row of a new group: columns 38 to 40 are centred in the three cells at 48, 72 and
        ' 96, and at 120, 144 and 168 on the right.
        ly = ly + 2.5
        印刷テキスト = ml.Σџ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 7.5 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = ml.ΣҐ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 17
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = Format(Val(daihyo(safedaihyo, 38)), ml.kfa)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 48 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = Format(Val(daihyo(safedaihyo, 39)), ml.kfa)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 72 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = Format(Val(daihyo(safedaihyo, 40)), ml.kfa)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 96 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        If k475Kariage1 = True Then
            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 38)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 120 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 39)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 144 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 40)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 168 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If

        ly = ly + 2.5
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww + 15, ly, ww + 180, ly)
        ly = ly + 2.5
        印刷テキスト = Trim(daihyo(safedaihyo, 33))
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 7.5 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = ml.Σґ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 17
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        ' Each of columns 41 to 43 is printed only when Val gives a positive number, so zero,
        ' empty or non-numeric cells leave the cell blank. The number starts 5 mm into its cell
        ' (ww + 41) and the suffix ml.kfs & trimmed column 35 is right-aligned 2 mm before the
        ' cell's right edge (ww + 58 in the 36 to 60 cell).
        If Val(daihyo(safedaihyo, 41)) > 0 Then
            印刷テキスト = Format(Val(daihyo(safedaihyo, 41)), ml.җ)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 41
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = ml.kfs & Trim(daihyo(safedaihyo, 35))
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 58 - ssf.Width
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If
        ' Middle cell: number from ww + 65, suffix right-aligned at ww + 82, 2 mm inside the
        ' divider at 84.
        If Val(daihyo(safedaihyo, 42)) > 0 Then
            印刷テキスト = Format(Val(daihyo(safedaihyo, 42)), ml.җ)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 65
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = ml.kfs & Trim(daihyo(safedaihyo, 35))
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 82 - ssf.Width
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If
        If Val(daihyo(safedaihyo, 43)) > 0 Then
            印刷テキスト = Format(Val(daihyo(safedaihyo, 43)), ml.җ)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 89
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = ml.kfs & Trim(daihyo(safedaihyo, 35))
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 106 - ssf.Width
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If
        ' The right cells repeat the same pattern shifted by 72 mm: values start at 113, 137 and
        ' 161, and suffixes end at 130, 154 and 178.
        If k475Kariage1 = True Then
            If Val(daihyo(safedaihyo + 1, 41)) > 0 Then
                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 41)), ml.җ)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 113
                印刷y = ly - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = ml.kfs & Trim(daihyo(safedaihyo + 1, 35))
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 130 - ssf.Width
                印刷y = ly - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            End If
            If Val(daihyo(safedaihyo + 1, 42)) > 0 Then
                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 42)), ml.җ)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 137
                印刷y = ly - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = ml.kfs & Trim(daihyo(safedaihyo + 1, 35))
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 154 - ssf.Width
                印刷y = ly - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            End If
            If Val(daihyo(safedaihyo + 1, 43)) > 0 Then
                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 43)), ml.җ)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 161
                印刷y = ly - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = ml.kfs & Trim(daihyo(safedaihyo + 1, 35))
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 178 - ssf.Width
                印刷y = ly - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            End If
        End If

        ly = ly + 2.5
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww + 15, ly, ww + 180, ly)
        ' Columns 44 to 46 are drawn as stored, with no positivity test, each followed by the same
        ' column 35 suffix, so an empty value still shows the suffix.
        ly = ly + 2.5
        印刷テキスト = ml.ΣҒ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 17
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = daihyo(safedaihyo, 44)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 41
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = ml.kfs & Trim(daihyo(safedaihyo, 35))
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 58 - ssf.Width
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = daihyo(safedaihyo, 45)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 65
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = ml.kfs & Trim(daihyo(safedaihyo, 35))
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 82 - ssf.Width
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = daihyo(safedaihyo, 46)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 89
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = ml.kfs & Trim(daihyo(safedaihyo, 35))
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 106 - ssf.Width
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        If k475Kariage1 = True Then
            印刷テキスト = daihyo(safedaihyo + 1, 44)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 113
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = ml.kfs & Trim(daihyo(safedaihyo + 1, 35))
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 130 - ssf.Width
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = daihyo(safedaihyo + 1, 45)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 137
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = ml.kfs & Trim(daihyo(safedaihyo + 1, 35))
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 154 - ssf.Width
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = daihyo(safedaihyo + 1, 46)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 161
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = ml.kfs & Trim(daihyo(safedaihyo + 1, 35))
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 178 - ssf.Width
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If

        ly = ly + 2.5
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww, ly, ww + 180, ly)
        ' A new group with columns 47 and 48 in the outer cells, formatted with ml.җ; the middle
        ' cell stays empty on this row.
        ly = ly + 2.5
        印刷テキスト = ml.Σғ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 7.5 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = ml.ΣҖ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 17
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = Format(Val(daihyo(safedaihyo, 47)), ml.җ)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 48 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = Format(Val(daihyo(safedaihyo, 48)), ml.җ)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 96 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        ' Right-beam outer cells for columns 47 and 48, centred at 120 and 168.
        If k475Kariage1 = True Then
            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 47)), ml.җ)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 120 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 48)), ml.җ)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 168 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If

        ' These partial rules skip the middle cells (ww + 60 to 84 and ww + 132 to 156), so those
        ' cells stay open across this row and the next two; only the outer cells of the three rows
        ' are separated.
        ly = ly + 2.5
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww + 15, ly, ww + 60, ly)
        グラフィック.DrawLine(ペン, ww + 84, ly, ww + 132, ly)
        グラフィック.DrawLine(ペン, ww + 156, ly, ww + 180, ly)
        ' The dash in the merged middle cell is drawn on this, the second of its three rows, which
        ' places it at the cell's vertical centre.
        ly = ly + 2.5
        印刷テキスト = ml.Σҗ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 17
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = Format(Val(daihyo(safedaihyo, 49)), ml.җ)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 48 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        グラフィック.DrawLine(ペン, ww + 67, ly, ww + 77, ly)
        印刷テキスト = Format(Val(daihyo(safedaihyo, 50)), ml.җ)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 96 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        If k475Kariage1 = True Then
            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 49)), ml.җ)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 120 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            グラフィック.DrawLine(ペン, ww + 139, ly, ww + 149, ly)
            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 50)), ml.җ)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 168 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If

        ly = ly + 2.5
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww + 15, ly, ww + 60, ly)
        グラフィック.DrawLine(ペン, ww + 84, ly, ww + 132, ly)
        グラフィック.DrawLine(ペン, ww + 156, ly, ww + 180, ly)
        ' Columns 51 and 52 are printed unformatted in the outer cells; the full rule after this
        ' row closes the merged middle cell.
        ly = ly + 2.5
        印刷テキスト = ml.Μω()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 17
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = daihyo(safedaihyo, 51)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 48 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = daihyo(safedaihyo, 52)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 96 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        If k475Kariage1 = True Then
            印刷テキスト = daihyo(safedaihyo + 1, 51)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 120 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = daihyo(safedaihyo + 1, 52)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 168 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If

        ly = ly + 2.5
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww, ly, ww + 180, ly)
        ' Group ΣҚ repeats the merged-middle layout of the previous group: columns 64 and 65 in
        ' the outer cells, a dash in the middle on its second row, and columns 55 and 56 on its
        ' third.
        ly = ly + 2.5
        印刷テキスト = ml.ΣҚ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 7.5 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = ml.Σђ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 17
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = Format(Val(daihyo(safedaihyo, 64)), ml.kfa)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 48 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = Format(Val(daihyo(safedaihyo, 65)), ml.kfa)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 96 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        If k475Kariage1 = True Then
            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 64)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 120 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 65)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 168 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If

        ly = ly + 2.5
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww + 15, ly, ww + 60, ly)
        グラフィック.DrawLine(ペン, ww + 84, ly, ww + 132, ly)
        グラフィック.DrawLine(ペン, ww + 156, ly, ww + 180, ly)

        ' The group label ml.Σқ() is always printed on this middle row, while its item label and
        ' values depend on the second-level flags.
        ly = ly + 2.5
        印刷テキスト = ml.Σқ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 7.5 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        If k475Nisan1 = True Or k475Kariage2 = True Then
            印刷テキスト = ml.Σї()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 17
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If
        グラフィック.DrawLine(ペン, ww + 67, ly, ww + 77, ly)

        ' Columns 66 and 67 appear only for a left beam with the second-level flag; the dash at ww
        ' + 67 is drawn regardless.
        If k475Nisan1 = True Then
            印刷テキスト = Format(Val(daihyo(safedaihyo, 66)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 48 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = Format(Val(daihyo(safedaihyo, 67)), ml.kfa)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 96 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If

        ' The right dash needs only a right row, and the right values also need k475Kariage2, the
        ' same split as in the earlier groups.
        If k475Kariage1 = True Then
            グラフィック.DrawLine(ペン, ww + 139, ly, ww + 149, ly)
            If k475Kariage2 = True Then
                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 66)), ml.kfa)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 120 - ssf.Width / 2
                印刷y = ly - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 67)), ml.kfa)
                ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
                印刷x = ww + 168 - ssf.Width / 2
                印刷y = ly - ssf.Height / 2
                グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            End If
        End If

        ly = ly + 2.5
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww + 15, ly, ww + 60, ly)
        グラフィック.DrawLine(ペン, ww + 84, ly, ww + 132, ly)
        グラフィック.DrawLine(ペン, ww + 156, ly, ww + 180, ly)
        ' Third row of the group, columns 55 and 56 unformatted in the outer cells; the middle
        ' cells are still merged through this row.
        ly = ly + 2.5
        印刷テキスト = ml.Μω()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 17
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = daihyo(safedaihyo, 55)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 48 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = daihyo(safedaihyo, 56)
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 96 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        If k475Kariage1 = True Then
            印刷テキスト = daihyo(safedaihyo + 1, 55)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 120 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
            印刷テキスト = daihyo(safedaihyo + 1, 56)
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 168 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If
        ' Second block ends here: its sub-column dividers run from the lxk set after the ml.Σў()
        ' row down to this rule.
        ly = ly + 2.5
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww, ly, ww + 180, ly)
        グラフィック.DrawLine(ペン, ww + 60, lxk, ww + 60, ly)
        グラフィック.DrawLine(ペン, ww + 84, lxk, ww + 84, ly)
        グラフィック.DrawLine(ペン, ww + 132, lxk, ww + 132, ly)
        グラフィック.DrawLine(ペン, ww + 156, lxk, ww + 156, ly)
        ' The remaining rows use no sub-column dividers, so values are centred on the whole beam
        ' column at ww + 72 and ww + 144.
        ly = ly + 2.5
        印刷テキスト = ml.ΣҜ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 7.5 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

        印刷テキスト = ml.Σҝ()

        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 17
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)


        ' Unless column 82 equals ml.ΣҢ, the column 57 value is followed by ml.lme and column 83,
        ' all centred on the whole beam column.
        If daihyo(safedaihyo, 82) = ml.ΣҢ Then
            印刷テキスト = Format(Val(daihyo(safedaihyo, 57)), ml.kfa)
        Else
            印刷テキスト = Format(Val(daihyo(safedaihyo, 57)), ml.kfa) & ml.lme & daihyo(safedaihyo, 83)
        End If
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 72 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        ' The right beam makes the same column 82 test on its own row.
        If k475Kariage1 = True Then

            If daihyo(safedaihyo + 1, 82) = ml.ΣҢ Then
                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 57)), ml.kfa)
            Else
                印刷テキスト = Format(Val(daihyo(safedaihyo + 1, 57)), ml.kfa) & ml.lme & daihyo(safedaihyo + 1, 83)
            End If
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 144 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If
        ly = ly + 2.5
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww + 15, ly, ww + 180, ly)
        ' The label of this row is column 34 of the left row, trimmed; columns 33 and 34 also
        ' decide the second set of footnotes below.
        ly = ly + 2.5
        印刷テキスト = Trim(daihyo(safedaihyo, 34))
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 7.5 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

        印刷テキスト = ml.Σґ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 17
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = daihyo(safedaihyo, 58)
        印刷テキスト = 印刷テキスト & ml.kfs & daihyo(safedaihyo, 59) & ml.Σң()

        ' The text is built as column 58, ml.kfs, column 59 and ml.Σң(), then one of two endings
        ' chosen by whether column 80 equals ml.mxc.
        If daihyo(safedaihyo, 80) = ml.mxc Then
            印刷テキスト = 印刷テキスト & ml.ΣҮ()
        Else
            印刷テキスト = 印刷テキスト & ml.Σү()
        End If

        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 72 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

        ' Right-beam version of the same text, using the right row's columns 58, 59 and 80.
        If k475Kariage1 = True Then
            印刷テキスト = daihyo(safedaihyo + 1, 58)
            印刷テキスト = 印刷テキスト & ml.kfs & daihyo(safedaihyo + 1, 59) & ml.Σң()

            If daihyo(safedaihyo + 1, 80) = ml.mxc Then
                印刷テキスト = 印刷テキスト & ml.ΣҮ()
            Else
                印刷テキスト = 印刷テキスト & ml.Σү()
            End If

            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 144 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

        End If


        ly = ly + 2.5
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww + 15, ly, ww + 180, ly)
        ' The next row repeats that construction with column 60 in place of column 59 and the same
        ' ending chosen by column 80.
        ly = ly + 2.5
        印刷テキスト = ml.ΣҒ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 17
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = daihyo(safedaihyo, 58)
        印刷テキスト = 印刷テキスト & ml.kfs & daihyo(safedaihyo, 60) & ml.Σң()

        If daihyo(safedaihyo, 80) = ml.mxc Then
            印刷テキスト = 印刷テキスト & ml.ΣҮ()
        Else
            印刷テキスト = 印刷テキスト & ml.Σү()
        End If

        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 72 - ssf.Width / 2
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

        If k475Kariage1 = True Then
            印刷テキスト = daihyo(safedaihyo + 1, 58)
            印刷テキスト = 印刷テキスト & ml.kfs & daihyo(safedaihyo + 1, 60) & ml.Σң()

            If daihyo(safedaihyo + 1, 80) = ml.mxc Then
                印刷テキスト = 印刷テキスト & ml.ΣҮ()
            Else
                印刷テキスト = 印刷テキスト & ml.Σү()
            End If

            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww + 144 - ssf.Width / 2
            印刷y = ly - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

        End If

        ' Frame: a 0.3 mm outer box from lyk to the bottom, 0.2 mm dividers at the beam column
        ' edges (ww + 36 and ww + 108), and the 0.1 mm ww + 15 split from lyd. They are drawn last
        ' so each runs the full height of the rows above.
        ly = ly + 2.5
        ペン.Width = 0.3
        グラフィック.DrawLine(ペン, ww, ly, ww + 180, ly)
        グラフィック.DrawLine(ペン, ww, lyk, ww, ly)
        グラフィック.DrawLine(ペン, ww + 180, lyk, ww + 180, ly)
        ペン.Width = 0.2
        グラフィック.DrawLine(ペン, ww + 36, lyk, ww + 36, ly)
        グラフィック.DrawLine(ペン, ww + 108, lyk, ww + 108, ly)
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, ww + 15, lyd, ww + 15, ly)

        ' lyn becomes the cursor for the footnotes stacked under the frame at x = ww.
        lyn = ly

        ly = ly + 2.5


        フォント.Dispose()
        フォント = New Font(ml.ntc(), 7, FontStyle.Regular)
        印刷テキスト = ml.ΣҰ()
        ' A 7 pt note is placed at ww + 108, under the right beam column, 2.5 mm below the frame,
        ' independent of the footnote stack on the left.
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = ww + 108
        印刷y = ly - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        ' The slots are cleared before scanning, so each slot reflects only the two rows on this
        ' page.
        DimArray(0) = ""
        DimArray(1) = ""
        DimArray(2) = ""

        ' Both rows are scanned even on a single-beam page; row safedaihyo + 1 is read here
        ' without the k475Kariage1 test.
        For i = safedaihyo To safedaihyo + 1

            ' Trimmed column 32 is compared with three values; the ElseIf chain sets at most one
            ' slot per row, so two rows can set at most two slots.
            If Trim(daihyo(i, 32)) = ml.kzt Then
                DimArray(0) = ml.kzt
            ElseIf Trim(daihyo(i, 32)) = ml.Б Then
                DimArray(1) = ml.Б
            ElseIf Trim(daihyo(i, 32)) = ml.Њ Then
                DimArray(2) = ml.Њ
            End If

        Next

        ' Footnote stacking: the first note printed sits 2.5 mm under the frame and each later one
        ' 3 mm below the previous. For example, with slots 0 and 1 set the notes are at frame +
        ' 2.5 and + 5.5, and with slot 1 alone at + 2.5.
        If DimArray(0) = ml.kzt Then
            印刷テキスト = ml.Σұ()
            lyn = lyn + 2.5
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww
            印刷y = lyn - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If


        If DimArray(1) = ml.Б Then
            ' The two branches cover slot 0 empty and slot 0 set, so the step depends on whether
            ' the slot-0 note was printed.
            If DimArray(0) = "" And DimArray(1) = ml.Б Then
                lyn = lyn + 2.5
            ElseIf DimArray(0) = ml.kzt And DimArray(1) = ml.Б Then
                lyn = lyn + 3
            End If
            印刷テキスト = ml.ΣҲ()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww
            印刷y = lyn - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

        End If


        If DimArray(2) = ml.Њ Then
            ' Slot 2 gets the 2.5 mm step only when neither earlier note was printed; otherwise it
            ' gets 3 mm. With all three set, the notes sit at + 2.5, + 5.5 and + 8.5.
            If DimArray(0) = "" And DimArray(1) = "" And DimArray(2) = ml.Њ Then
                lyn = lyn + 2.5
            Else
                lyn = lyn + 3
            End If
            印刷テキスト = ml.Σҳ()
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww
            印刷y = lyn - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If

        ' The second scan reuses the slots for columns 33 and 34 of both rows, up to four values;
        ' a matching value in either column sets its slot.
        DimArray(0) = ""
        DimArray(1) = ""
        DimArray(2) = ""

        For i = safedaihyo To safedaihyo + 1

            If Trim(daihyo(i, 33)) = ml.ΣҸ Then
                DimArray(0) = ml.ΣҸ
            ElseIf Trim(daihyo(i, 33)) = ml.Σҹ Then
                DimArray(1) = ml.Σҹ
            ElseIf Trim(daihyo(i, 33)) = ml.ΣҺ Then
                DimArray(2) = ml.ΣҺ
            End If

            ' Column 34 is tested separately from column 33, so one row can set two different
            ' slots.
            If Trim(daihyo(i, 34)) = ml.ΣҸ Then
                DimArray(0) = ml.ΣҸ
            ElseIf Trim(daihyo(i, 34)) = ml.Σҹ Then
                DimArray(1) = ml.Σҹ
            ElseIf Trim(daihyo(i, 34)) = ml.ΣҺ Then
                DimArray(2) = ml.ΣҺ
            End If

        Next

        ' Each of these notes adds 3 mm. If none of the first three notes was printed, the first
        ' of these lies 3 mm under the frame rather than 2.5.
        If DimArray(0) = ml.ΣҸ Then
            印刷テキスト = ml.Σһ()
            lyn = lyn + 3
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww
            印刷y = lyn - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        End If


        If DimArray(1) = ml.Σҹ Then

            印刷テキスト = ml.ΣӘ()
            lyn = lyn + 3
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww
            印刷y = lyn - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

        End If

        If DimArray(2) = ml.ΣҺ Then

            印刷テキスト = ml.Σә()
            lyn = lyn + 3
            ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
            印刷x = ww
            印刷y = lyn - ssf.Height / 2
            グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)

        End If

        '次のページ
        フォント.Dispose()
        フォント = New Font(ml.ntc(), 9, FontStyle.Regular)
        ' End of page. After the pair starting at row 8, betaprint goes back to 1 and the method
        ' returns without reading row 10. Each of the three exits disposes the font, the pen and
        ' the Graphics passed in, so the caller must not draw on that Graphics afterwards.
        If safedaihyo = 8 Then
            betaprint = 1
            フォント.Dispose()
            ペン.Dispose()
            グラフィック.Dispose()
            Exit Sub
        End If
        ' A non-empty first cell two rows on means another page follows: safedaihyo moves to that
        ' row and betaprint counts up. For example, with safedaihyo = 4 and row 6 filled, the next
        ' call draws rows 6 and 7.
        If daihyo(safedaihyo + 2, 0) <> "" Then
            safedaihyo = safedaihyo + 2
            betaprint = betaprint + 1
            フォント.Dispose()
            ペン.Dispose()
            グラフィック.Dispose()
            Exit Sub
        End If
        ' No further row: betaprint returns to 1 and safedaihyo stays at the pair just drawn.
        betaprint = 1
        フォント.Dispose()
        ペン.Dispose()
        グラフィック.Dispose()
        ' This exit keeps execution from running into the drawing blocks below, which are reached
        ' only through GoTo.
        Exit Sub

' Arrow block: a 20 mm line from lxs + 15 to lxs + 35 at lys + 30 with an open triangle at each
' end, made of two strokes down to lys + 33 joined by a 2 mm base. It is drawn with a 0.5 mm pen,
' and the width is set back to 0.1 mm afterwards for the next drawing.
label_矢印図1:
        ペン.Width = 0.5
        グラフィック.DrawLine(ペン, lxs + 15, lys + 30, lxs + 35, lys + 30)
        グラフィック.DrawLine(ペン, lxs + 14, lys + 33, lxs + 16, lys + 33)
        グラフィック.DrawLine(ペン, lxs + 15, lys + 30, lxs + 14, lys + 33)
        グラフィック.DrawLine(ペン, lxs + 15, lys + 30, lxs + 16, lys + 33)
        グラフィック.DrawLine(ペン, lxs + 34, lys + 33, lxs + 36, lys + 33)
        グラフィック.DrawLine(ペン, lxs + 35, lys + 30, lxs + 34, lys + 33)
        グラフィック.DrawLine(ペン, lxs + 35, lys + 30, lxs + 36, lys + 33)
        ペン.Width = 0.1
        ' xCnt picks the caller's continuation: 0 returns to the left-beam section test, 1 to the
        ' right-beam one. Any other value would fall through into the next block, so xCnt must be
        ' set before jumping here.
        Select Case xCnt
            Case 0
                GoTo label_断面判定1
            Case 1
                GoTo label_断面判定2
        End Select

' Variant with a 6 mm vertical bar at the left end (lys + 27 to 33) and a triangle at the right
' end.
label_矢印図2:
        ペン.Width = 0.5
        グラフィック.DrawLine(ペン, lxs + 15, lys + 30, lxs + 35, lys + 30)
        グラフィック.DrawLine(ペン, lxs + 15, lys + 27, lxs + 15, lys + 33)
        グラフィック.DrawLine(ペン, lxs + 34, lys + 33, lxs + 36, lys + 33)
        グラフィック.DrawLine(ペン, lxs + 35, lys + 30, lxs + 34, lys + 33)
        グラフィック.DrawLine(ペン, lxs + 35, lys + 30, lxs + 36, lys + 33)
        ペン.Width = 0.1
        Select Case xCnt
            Case 0
                GoTo label_断面判定1
            Case 1
                GoTo label_断面判定2
        End Select

' Variant with the triangle at the left end and the bar at the right end.
label_矢印図3:
        ペン.Width = 0.5
        グラフィック.DrawLine(ペン, lxs + 15, lys + 30, lxs + 35, lys + 30)
        グラフィック.DrawLine(ペン, lxs + 14, lys + 33, lxs + 16, lys + 33)
        グラフィック.DrawLine(ペン, lxs + 15, lys + 30, lxs + 14, lys + 33)
        グラフィック.DrawLine(ペン, lxs + 15, lys + 30, lxs + 16, lys + 33)
        グラフィック.DrawLine(ペン, lxs + 35, lys + 27, lxs + 35, lys + 33)
        ペン.Width = 0.1
        Select Case xCnt
            Case 0
                GoTo label_断面判定1
            Case 1
                GoTo label_断面判定2
        End Select

' Variant with bars at both ends and no triangles.
label_矢印図4:
        ペン.Width = 0.5
        グラフィック.DrawLine(ペン, lxs + 15, lys + 30, lxs + 35, lys + 30)
        グラフィック.DrawLine(ペン, lxs + 15, lys + 27, lxs + 15, lys + 33)
        グラフィック.DrawLine(ペン, lxs + 35, lys + 27, lxs + 35, lys + 33)
        ペン.Width = 0.1
        Select Case xCnt
            Case 0
                GoTo label_断面判定1
            Case 1
                GoTo label_断面判定2
        End Select

' Section drawing 1: a triangle above the base line peaking at lys + 20 and its mirror below
' reaching lys + 40, with a label inside each at lys + 26 and 34. A 20 mm bracket from lys + 45 to
' 50 carries ml.oxf() bottom-aligned at lys + 49.5. A dimension line at lxs + 45 has ticks at lys
' + 20, 30 and 40, and its two labels are right-aligned at lxs + 44.5 and centred on lys + 25 and
' 35, the middles of the two 10 mm spans.
label_断面図1:
        ペン.Width = 0.2
        グラフィック.DrawLine(ペン, lxs + 15, lys + 30, lxs + 25, lys + 20)
        グラフィック.DrawLine(ペン, lxs + 25, lys + 20, lxs + 35, lys + 30)
        印刷テキスト = ml.ΣӨ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 25 - ssf.Width / 2
        印刷y = lys + 26 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        グラフィック.DrawLine(ペン, lxs + 15, lys + 30, lxs + 25, lys + 40)
        グラフィック.DrawLine(ペン, lxs + 25, lys + 40, lxs + 35, lys + 30)
        印刷テキスト = ml.Σө()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 25 - ssf.Width / 2
        印刷y = lys + 34 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, lxs + 15, lys + 50, lxs + 35, lys + 50)
        グラフィック.DrawLine(ペン, lxs + 15, lys + 45, lxs + 15, lys + 50)
        グラフィック.DrawLine(ペン, lxs + 35, lys + 45, lxs + 35, lys + 50)
        印刷テキスト = ml.oxf()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 25 - ssf.Width / 2
        印刷y = lys + 49.5 - ssf.Height
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        グラフィック.DrawLine(ペン, lxs + 45, lys + 20, lxs + 45, lys + 40)
        グラフィック.DrawLine(ペン, lxs + 40, lys + 20, lxs + 45, lys + 20)
        グラフィック.DrawLine(ペン, lxs + 40, lys + 30, lxs + 45, lys + 30)
        グラフィック.DrawLine(ペン, lxs + 40, lys + 40, lxs + 45, lys + 40)
        印刷テキスト = ml.Συ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 44.5 - ssf.Width
        印刷y = lys + 25 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = ml.Σύ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 44.5 - ssf.Width
        印刷y = lys + 35 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        ' Returns to the detail text of the column being drawn, where yCnt = 1 selects the full
        ' upper and lower text.
        Select Case xCnt
            Case 0
                GoTo label_明細1
            Case 1
                GoTo label_明細2
        End Select

' Section 2: the same top triangle as in section 1, but the lower part is a trapezoid only 5 mm
' deep, with its bottom edge at lys + 35 from lxs + 20 to 30. So the dimension ticks are at lys +
' 20, 30 and 35, and the lower label is centred at lys + 32.5, the middle of the 30 to 35 span.
label_断面図2:
        ペン.Width = 0.2
        グラフィック.DrawLine(ペン, lxs + 15, lys + 30, lxs + 25, lys + 20)
        グラフィック.DrawLine(ペン, lxs + 25, lys + 20, lxs + 35, lys + 30)
        印刷テキスト = ml.ΣӨ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 25 - ssf.Width / 2
        印刷y = lys + 27 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        グラフィック.DrawLine(ペン, lxs + 15, lys + 30, lxs + 20, lys + 35)
        グラフィック.DrawLine(ペン, lxs + 20, lys + 35, lxs + 30, lys + 35)
        グラフィック.DrawLine(ペン, lxs + 30, lys + 35, lxs + 35, lys + 30)
        印刷テキスト = ml.Σө()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 25 - ssf.Width / 2
        印刷y = lys + 32.5 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, lxs + 15, lys + 50, lxs + 35, lys + 50)
        グラフィック.DrawLine(ペン, lxs + 15, lys + 45, lxs + 15, lys + 50)
        グラフィック.DrawLine(ペン, lxs + 35, lys + 45, lxs + 35, lys + 50)
        印刷テキスト = ml.oxf()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 25 - ssf.Width / 2
        印刷y = lys + 49.5 - ssf.Height
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        グラフィック.DrawLine(ペン, lxs + 45, lys + 20, lxs + 45, lys + 35)
        グラフィック.DrawLine(ペン, lxs + 40, lys + 20, lxs + 45, lys + 20)
        グラフィック.DrawLine(ペン, lxs + 40, lys + 30, lxs + 45, lys + 30)
        グラフィック.DrawLine(ペン, lxs + 40, lys + 35, lxs + 45, lys + 35)
        印刷テキスト = ml.Συ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 44.5 - ssf.Width
        印刷y = lys + 25 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = ml.Σύ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 44.5 - ssf.Width
        印刷y = lys + 32.5 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        Select Case xCnt
            Case 0
                GoTo label_明細1
            Case 1
                GoTo label_明細2
        End Select

' Section 3: 5 mm trapezoids both above (top edge at lys + 25) and below (bottom edge at lys +
' 35), with ticks at lys + 25, 30 and 35 and labels centred at lys + 27.5 and 32.5.
label_断面図3:
        ペン.Width = 0.2
        グラフィック.DrawLine(ペン, lxs + 15, lys + 30, lxs + 20, lys + 25)
        グラフィック.DrawLine(ペン, lxs + 20, lys + 25, lxs + 30, lys + 25)
        グラフィック.DrawLine(ペン, lxs + 30, lys + 25, lxs + 35, lys + 30)
        印刷テキスト = ml.ΣӨ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 25 - ssf.Width / 2
        印刷y = lys + 27.5 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        グラフィック.DrawLine(ペン, lxs + 15, lys + 30, lxs + 20, lys + 35)
        グラフィック.DrawLine(ペン, lxs + 20, lys + 35, lxs + 30, lys + 35)
        グラフィック.DrawLine(ペン, lxs + 30, lys + 35, lxs + 35, lys + 30)
        印刷テキスト = ml.Σө()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 25 - ssf.Width / 2
        印刷y = lys + 32.5 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, lxs + 15, lys + 50, lxs + 35, lys + 50)
        グラフィック.DrawLine(ペン, lxs + 15, lys + 45, lxs + 15, lys + 50)
        グラフィック.DrawLine(ペン, lxs + 35, lys + 45, lxs + 35, lys + 50)
        印刷テキスト = ml.oxf()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 25 - ssf.Width / 2
        印刷y = lys + 49.5 - ssf.Height
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        グラフィック.DrawLine(ペン, lxs + 45, lys + 25, lxs + 45, lys + 35)
        グラフィック.DrawLine(ペン, lxs + 40, lys + 25, lxs + 45, lys + 25)
        グラフィック.DrawLine(ペン, lxs + 40, lys + 30, lxs + 45, lys + 30)
        グラフィック.DrawLine(ペン, lxs + 40, lys + 35, lxs + 45, lys + 35)
        印刷テキスト = ml.Συ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 44.5 - ssf.Width
        印刷y = lys + 27.5 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = ml.Σύ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 44.5 - ssf.Width
        印刷y = lys + 32.5 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        Select Case xCnt
            Case 0
                GoTo label_明細1
            Case 1
                GoTo label_明細2
        End Select

' Section 4: upper trapezoid only, with a single 5 mm dimension from lys + 25 to 30 and one label
' at lys + 27.5. This matches the reduced detail text given for yCnt 4.
label_断面図4:
        ペン.Width = 0.2
        グラフィック.DrawLine(ペン, lxs + 15, lys + 30, lxs + 20, lys + 25)
        グラフィック.DrawLine(ペン, lxs + 20, lys + 25, lxs + 30, lys + 25)
        グラフィック.DrawLine(ペン, lxs + 30, lys + 25, lxs + 35, lys + 30)
        印刷テキスト = ml.ΣӨ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 25 - ssf.Width / 2
        印刷y = lys + 27.5 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, lxs + 15, lys + 50, lxs + 35, lys + 50)
        グラフィック.DrawLine(ペン, lxs + 15, lys + 45, lxs + 15, lys + 50)
        グラフィック.DrawLine(ペン, lxs + 35, lys + 45, lxs + 35, lys + 50)
        印刷テキスト = ml.oxf()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 25 - ssf.Width / 2
        印刷y = lys + 49.5 - ssf.Height
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        グラフィック.DrawLine(ペン, lxs + 45, lys + 25, lxs + 45, lys + 30)
        グラフィック.DrawLine(ペン, lxs + 40, lys + 25, lxs + 45, lys + 25)
        グラフィック.DrawLine(ペン, lxs + 40, lys + 30, lxs + 45, lys + 30)
        印刷テキスト = ml.Συ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 44.5 - ssf.Width
        印刷y = lys + 27.5 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        Select Case xCnt
            Case 0
                GoTo label_明細1
            Case 1
                GoTo label_明細2
        End Select

' Section 5: upper triangle only, 10 mm high, with one dimension from lys + 20 to 30 and its label
' at lys + 25.
label_断面図5:
        ペン.Width = 0.2
        グラフィック.DrawLine(ペン, lxs + 15, lys + 30, lxs + 25, lys + 20)
        グラフィック.DrawLine(ペン, lxs + 25, lys + 20, lxs + 35, lys + 30)
        印刷テキスト = ml.ΣӨ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 25 - ssf.Width / 2
        印刷y = lys + 27 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, lxs + 15, lys + 50, lxs + 35, lys + 50)
        グラフィック.DrawLine(ペン, lxs + 15, lys + 45, lxs + 15, lys + 50)
        グラフィック.DrawLine(ペン, lxs + 35, lys + 45, lxs + 35, lys + 50)
        印刷テキスト = ml.oxf()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 25 - ssf.Width / 2
        印刷y = lys + 49.5 - ssf.Height
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        グラフィック.DrawLine(ペン, lxs + 45, lys + 20, lxs + 45, lys + 30)
        グラフィック.DrawLine(ペン, lxs + 40, lys + 20, lxs + 45, lys + 20)
        グラフィック.DrawLine(ペン, lxs + 40, lys + 30, lxs + 45, lys + 30)
        印刷テキスト = ml.Συ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 44.5 - ssf.Width
        印刷y = lys + 25 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        Select Case xCnt
            Case 0
                GoTo label_明細1
            Case 1
                GoTo label_明細2
        End Select

' Floor drawing: a 30 mm span from lxs + 5 to 35 with triangles at both ends at lys + 30, and an
' outline from lys + 10 to 30 divided by verticals at lxs + 13 and 27, with an inner line at lys +
' 15 across the middle part.
label_床図:
        ペン.Width = 0.5
        グラフィック.DrawLine(ペン, lxs + 5, lys + 30, lxs + 35, lys + 30)
        グラフィック.DrawLine(ペン, lxs + 4, lys + 33, lxs + 6, lys + 33)
        グラフィック.DrawLine(ペン, lxs + 5, lys + 30, lxs + 4, lys + 33)
        グラフィック.DrawLine(ペン, lxs + 5, lys + 30, lxs + 6, lys + 33)
        グラフィック.DrawLine(ペン, lxs + 34, lys + 33, lxs + 36, lys + 33)
        グラフィック.DrawLine(ペン, lxs + 35, lys + 30, lxs + 34, lys + 33)
        グラフィック.DrawLine(ペン, lxs + 35, lys + 30, lxs + 36, lys + 33)
        ペン.Width = 0.2
        グラフィック.DrawLine(ペン, lxs + 5, lys + 10, lxs + 35, lys + 10)
        グラフィック.DrawLine(ペン, lxs + 13, lys + 15, lxs + 27, lys + 15)
        グラフィック.DrawLine(ペン, lxs + 5, lys + 10, lxs + 5, lys + 30)
        グラフィック.DrawLine(ペン, lxs + 13, lys + 10, lxs + 13, lys + 30)
        グラフィック.DrawLine(ペン, lxs + 27, lys + 10, lxs + 27, lys + 30)
        グラフィック.DrawLine(ペン, lxs + 35, lys + 10, lxs + 35, lys + 30)
        印刷テキスト = ml.ssy()
        ' ml.ssy() is bottom-aligned 0.5 mm above the base line and centred at lxs + 20, the
        ' middle of the 5 to 35 span.
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 20 - ssf.Width / 2
        印刷y = lys + 29.5 - ssf.Height
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = ml.ssz()
        ' The same measured text is drawn twice, centred at lxs + 9 and lxs + 31, the midpoints of
        ' the 5 to 13 and 27 to 35 parts; ml.ΞΪ() then goes in the middle part at lxs + 20.
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 9 - ssf.Width / 2
        印刷y = lys + 20 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷x = lxs + 31 - ssf.Width / 2
        印刷y = lys + 20 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        印刷テキスト = ml.ΞΪ()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 20 - ssf.Width / 2
        印刷y = lys + 20 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        ペン.Width = 0.1
        グラフィック.DrawLine(ペン, lxs + 5, lys + 45, lxs + 35, lys + 45)
        グラフィック.DrawLine(ペン, lxs + 5, lys + 35, lxs + 5, lys + 45)
        グラフィック.DrawLine(ペン, lxs + 35, lys + 35, lxs + 35, lys + 45)
        印刷テキスト = ml.oxf()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 20 - ssf.Width / 2
        印刷y = lys + 44.5 - ssf.Height
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        グラフィック.DrawLine(ペン, lxs + 13, lys + 40, lxs + 27, lys + 40)
        グラフィック.DrawLine(ペン, lxs + 13, lys + 35, lxs + 13, lys + 40)
        グラフィック.DrawLine(ペン, lxs + 27, lys + 35, lxs + 27, lys + 40)
        印刷テキスト = ml.sta()
        ' Two brackets under the drawing: the full 30 mm one at lys + 45 with ml.oxf(), and a 14
        ' mm inner one from lxs + 13 to 27 at lys + 40 with ml.sta(). Each label is bottom-aligned
        ' 0.5 mm above its line.
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 20 - ssf.Width / 2
        印刷y = lys + 39.5 - ssf.Height
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        ' The floor drawing returns to label_床図戻り1 or label_床図戻り2, where the second-level flag
        ' decides whether label_2階図 follows.
        Select Case xCnt
            Case 0
                GoTo label_床図戻り1
            Case 1
                GoTo label_床図戻り2
        End Select

' Second-level drawing beside the floor drawing, from lxs + 43 to 57: a 0.5 mm line at lys + 20
' with a bracket above it from lys + 15 labelled ml.stb(), and a second bracket from lys + 25 to
' 30 labelled ml.sta().
label_2階図:
        ペン.Width = 0.5
        グラフィック.DrawLine(ペン, lxs + 43, lys + 20, lxs + 57, lys + 20)
        ペン.Width = 0.2
        グラフィック.DrawLine(ペン, lxs + 43, lys + 15, lxs + 57, lys + 15)
        グラフィック.DrawLine(ペン, lxs + 43, lys + 15, lxs + 43, lys + 20)
        グラフィック.DrawLine(ペン, lxs + 57, lys + 15, lxs + 57, lys + 20)
        印刷テキスト = ml.stb()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 50 - ssf.Width / 2
        印刷y = lys + 19.5 - ssf.Height
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        グラフィック.DrawLine(ペン, lxs + 43, lys + 30, lxs + 57, lys + 30)
        グラフィック.DrawLine(ペン, lxs + 43, lys + 25, lxs + 43, lys + 30)
        グラフィック.DrawLine(ペン, lxs + 57, lys + 25, lxs + 57, lys + 30)
        印刷テキスト = ml.sta()
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 50 - ssf.Width / 2
        印刷y = lys + 29.5 - ssf.Height
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        グラフィック.DrawLine(ペン, lxs + 67, lys + 15, lxs + 67, lys + 20)
        グラフィック.DrawLine(ペン, lxs + 62, lys + 15, lxs + 67, lys + 15)
        グラフィック.DrawLine(ペン, lxs + 62, lys + 20, lxs + 67, lys + 20)
        印刷テキスト = ml.stc()
        ' A 5 mm dimension at lxs + 67 spans the upper bracket (lys + 15 to 20), and its label is
        ' right-aligned at lxs + 66.5 and centred on lys + 17.5.
        ssf = グラフィック.MeasureString(印刷テキスト, フォント, 1000, sf)
        印刷x = lxs + 66.5 - ssf.Width
        印刷y = lys + 17.5 - ssf.Height / 2
        グラフィック.DrawString(印刷テキスト, フォント, Brushes.Black, 印刷x, 印刷y)
        ' From here control goes to the detail text, where yCnt = 0 and the second-level flag add
        ' the heading and values placed under this drawing.
        Select Case xCnt
            Case 0
                GoTo label_明細1
            Case 1
                GoTo label_明細2
        End Select

    End Sub

End Class
