' Draws a two-part result table into PictureBox1 that marks which kinds of line record occur in
' ma.mh.CadData. DrawUsedElementLegend first scans every record once and turns the type code in
' column 0, and for some types the value in column 5, into Boolean flags. It then paints a title,
' a note and a three-column grid. The right column shows ml.KekkaShowHyoujiMaru or
' ml.W4T_Setubi_Grid_Katamae1 for each flag that is set, or for a count in ma.mh that is above
' zero. A second grid, driven by flags 20 to 25, 31 and 32, is added unless ma.mh.TaiSinTokyu and
' ma.mh.TaiHuTokyu both equal 1. A running vertical position places every row, and at the end the
' box height is cut down to the last line drawn.
Partial Public Class SetugoKekka
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. Its inputs are the records, counts and settings in
    ''' ma.mh and the texts returned by ml. The flags are rebuilt from ma.mh on every call, so ma.mh
    ''' must already be filled when this runs; the only state left behind is the image and size
    ''' given to PictureBox1.
    ''' </summary>
    Private Sub DrawUsedElementLegend()
        Dim myBitmap As Bitmap
        Dim myFont As Font
        Dim myGraphics As Graphics
        Dim intFor As Integer
        ' Running y coordinate, in pixels, of the current row's centre. It is declared Object, so
        ' the additions and the DrawLine calls that take it are resolved by late binding at run
        ' time.
        Dim dblTate As Object
        ' Holds the y of the rule under the title, or of a table's top rule, where the two outer
        ' vertical borders start.
        Dim dblTate1 As Object
        ' Holds the y of the rule under the note row, where the two inner column separators start,
        ' so the note row itself spans the full width.
        Dim dblTate2 As Object
        ' One flag per kind of line record, indices 0 to 40; only 0 to 14, 20 to 25, 31 and 32 are
        ' set or read below. The scan only ever sets flags to True, so a set flag means at least
        ' one record matched.
        Dim blnShutsuryoku(40) As Boolean
        Dim sngMojiX As Single
        Dim sngMojiY As Single
        Dim myStringFormat As StringFormat
        Dim mySizeF As SizeF
        Dim strMoji As String = ""
        Dim strMoji1 As String = ""
        Dim strMoji2 As String = ""

        ' From here on, any runtime error moves execution to the next statement. A failing call to
        ' ma or ml then leaves its target variable unchanged, for example a failed MeasureString
        ' keeps the previous mySizeF, and drawing continues instead of stopping.
        On Error Resume Next

        ' This 9-point font is replaced for the title and set again to 9-point regular before the
        ' note; the rest of the table keeps using that.
        myFont = New Font(ml.GetGothic, 9, FontStyle.Regular)

        ' One default StringFormat is reused for every measurement. DrawString does not get it and
        ' simply draws from the top-left point computed from the measured size.
        myStringFormat = New StringFormat

        'セットバック処理で使用するフラグ(初期化)
        For intFor = 0 To 40
            blnShutsuryoku(intFor) = False
        Next

        ' Records are read from index 1 through LineCount, so row 0 of CadData is never read. With
        ' a LineCount of 0 the loop is skipped and every flag-based mark in the table stays blank.
        For intFor = 1 To ma.mh.LineCount
            ' Column 0 holds a numeric type code. The ElseIf chain takes at most one branch per
            ' record, and a code not listed here sets no flag.
            If ma.mh.CadData(intFor, 0) = 1 Then
                'セットバック形状
                blnShutsuryoku(0) = True
            ElseIf ma.mh.CadData(intFor, 0) = 2 Then
                ' Type 2 and type 5 records are further sorted by column 5, which is compared with
                ' the same ml.K_ texts that later label rows of the table. A column 5 value that
                ' matches none of them sets only flag 1.
                blnShutsuryoku(1) = True
                If ma.mh.CadData(intFor, 5) = ml.K_TUKARITU() Then
                    ' Column 5 is tested only inside the type 2, 5, 21 and 51 branches; for every
                    ' other type its value is ignored.
                    blnShutsuryoku(11) = True
                ElseIf ma.mh.CadData(intFor, 5) = ml.K_ITHKW_X() Or _
                       ma.mh.CadData(intFor, 5) = ml.K_ITHKW_Y() Or _
                       ma.mh.CadData(intFor, 5) = ml.K_ITHKW_XY() Or _
                       ma.mh.CadData(intFor, 5) = ml.K_ITHKW_BW() Or _
                       ma.mh.CadData(intFor, 5) = ml.K_ITHKW_W() Or _
                       ma.mh.CadData(intFor, 5) = ml.K_ITHKW_WX() Then
                    ' Six different column 5 values share flag 12, so the single row labelled
                    ' ml.K_ITHKW_X later marks any of them. For example, a type 2 record whose
                    ' column 5 equals ml.K_ITHKW_WX still marks the K_ITHKW_X row.
                    blnShutsuryoku(12) = True
                ElseIf ma.mh.CadData(intFor, 5) = ml.K_ITHKW_OT() Or _
                       ma.mh.CadData(intFor, 5) = ml.K_ITHKW_MS() Then
                    ' K_ITHKW_OT and K_ITHKW_MS share flag 13 and therefore share one row.
                    blnShutsuryoku(13) = True
                ElseIf ma.mh.CadData(intFor, 5) = ml.K_ITHKW_KK() Then
                    ' K_ITHKW_KK alone sets flag 14.
                    blnShutsuryoku(14) = True
                End If
            ElseIf ma.mh.CadData(intFor, 0) = 5 Then
                'セットバック形状
                blnShutsuryoku(2) = True
                ' Same subtype test as for type 2. Flags 11 to 14 can therefore be set by either
                ' type 2 or type 5 records and do not tell the two apart; only flags 1 and 2 do.
                If ma.mh.CadData(intFor, 5) = ml.K_TUKARITU() Then
                    blnShutsuryoku(11) = True
                ElseIf ma.mh.CadData(intFor, 5) = ml.K_ITHKW_X() Or _
                       ma.mh.CadData(intFor, 5) = ml.K_ITHKW_Y() Or _
                       ma.mh.CadData(intFor, 5) = ml.K_ITHKW_XY() Or _
                       ma.mh.CadData(intFor, 5) = ml.K_ITHKW_BW() Or _
                       ma.mh.CadData(intFor, 5) = ml.K_ITHKW_W() Or _
                       ma.mh.CadData(intFor, 5) = ml.K_ITHKW_WX() Then
                    blnShutsuryoku(12) = True
                ElseIf ma.mh.CadData(intFor, 5) = ml.K_ITHKW_OT() Or _
                       ma.mh.CadData(intFor, 5) = ml.K_ITHKW_MS() Then
                    blnShutsuryoku(13) = True
                ElseIf ma.mh.CadData(intFor, 5) = ml.K_ITHKW_KK() Then
                    blnShutsuryoku(14) = True
                End If
            ElseIf ma.mh.CadData(intFor, 0) = 10 Then
                '基本形状
                blnShutsuryoku(3) = True
            ElseIf ma.mh.CadData(intFor, 0) = 11 Then
                '壁量計算除外形状
                blnShutsuryoku(10) = True
            ElseIf ma.mh.CadData(intFor, 0) = 4 Then
                '１／２形状
                blnShutsuryoku(4) = True
            ElseIf ma.mh.CadData(intFor, 0) = 200 Then
                '開口汎用登録形状
                blnShutsuryoku(5) = True
            ElseIf ma.mh.CadData(intFor, 0) = 6 Then
                '耐震要素・通し柱
                blnShutsuryoku(6) = True
            ElseIf ma.mh.CadData(intFor, 0) = 8 Then
                '耐震要素・火打ち形状
                blnShutsuryoku(7) = True
            ElseIf ma.mh.CadData(intFor, 0) = 9 Then
                '耐震要素・小屋梁
                blnShutsuryoku(8) = True
            ElseIf ma.mh.CadData(intFor, 0) = 7 Then
                '耐震要素・小屋梁
                blnShutsuryoku(9) = True
            ElseIf ma.mh.CadData(intFor, 0) = 21 Then
                ' Type 21 and type 51 records set their own flags, 20 and 21, and both also feed
                ' flags 31 and 32 through column 5.
                blnShutsuryoku(20) = True

                ' Here column 5 is split only two ways: a value equal to ml.K_TUKARITU gives flag
                ' 31, and any other value gives flag 32.
                If ma.mh.CadData(intFor, 5) = ml.K_TUKARITU() Then
                    '通常の通り芯の場合
                    blnShutsuryoku(31) = True
                Else
                    blnShutsuryoku(32) = True
                End If
            ElseIf ma.mh.CadData(intFor, 0) = 51 Then
                blnShutsuryoku(21) = True

                If ma.mh.CadData(intFor, 5) = ml.K_TUKARITU() Then
                    '通常の通り芯の場合
                    blnShutsuryoku(31) = True
                Else
                    blnShutsuryoku(32) = True

                End If
            ElseIf ma.mh.CadData(intFor, 0) = 41 Then
                ' Flags 20 to 25, 31 and 32 are read only in the second table, so they show up
                ' only when that table is drawn.
                blnShutsuryoku(22) = True
            ElseIf ma.mh.CadData(intFor, 0) = 12 Then
                '印字
                blnShutsuryoku(23) = True
            ElseIf ma.mh.CadData(intFor, 0) = 13 Then
                'グリッド用寸法
                blnShutsuryoku(24) = True
            ElseIf ma.mh.CadData(intFor, 0) = 14 Then
                'グリッド符号
                blnShutsuryoku(25) = True
            End If
        Next intFor

        '描画先とするImageオブジェクトを作成する
        PictureBox1.Width = 554   '余白に表示させたいのでA4より数mm大きくする
        ' The picture is made tall enough for both tables. The last statement of the method
        ' shrinks the box to the height actually used.
        PictureBox1.Height = 2660
        If PictureBox1.Width < 10 Then Exit Sub
        If PictureBox1.Height < 10 Then Exit Sub

        ' The bitmap size is fixed here from the box size just set, 554 by 2660 pixels, and stays
        ' that way when the box height is reduced at the end.
        myBitmap = New Bitmap(PictureBox1.Width, PictureBox1.Height)

        'ImageオブジェクトのGraphicsオブジェクトを作成する
        PictureBox1.Image = myBitmap
        ' All drawing below goes through this Graphics onto the bitmap that PictureBox1 now shows.
        myGraphics = Graphics.FromImage(PictureBox1.Image)

        '文字列を描画する
        myGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit

        ' Row positions use fixed steps that never depend on measured text sizes. Within a group
        ' the centre moves down 20 pixels per row. A group ends by moving 14, drawing a horizontal
        ' rule and moving 14 again, so the next row centre is 28 pixels lower with the rule
        ' halfway between.
        dblTate = 20

        strMoji = ml.W4T_KekkaToben()
        ' Only the title uses the 12-point bold font and the blue brush; every other text is
        ' 9-point regular in black.
        myFont = New Font(ml.GetGothic, 12, FontStyle.Bold)

        ' The layout width of 1000 pixels only limits wrapping, so any text narrower than that is
        ' measured as a single line.
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)

        ' The title is centred on x = 277, half of the 554-pixel width. For a measured width of
        ' 101.3, Int(50.65) is 50, so the text starts at x = 227 and its centre lands within a
        ' pixel of 277.
        sngMojiX = 277 - Int(mySizeF.Width / 2)
        ' Subtracting half the measured height makes dblTate the vertical centre of the text
        ' rather than its top. With dblTate at 20 and a height of 19.2, Int(9.6) is 9 and the text
        ' starts at y = 11.
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Blue, sngMojiX, sngMojiY)

        dblTate = dblTate + 20
        ' Starting from 20, this rule and the outer borders begin at y = 40.
        dblTate1 = dblTate

        myGraphics.DrawLine(Pens.Black, 10, dblTate, 544, dblTate)

        ' Trace of the opening rows: title centre 20, rule 40, note centre 54, rule 68, header
        ' centre 82, rule 96, first data row centre 110.
        dblTate = dblTate + 14

        strMoji = ml.W4T_NaiyouMemo()
        myFont = New Font(ml.GetGothic, 9, FontStyle.Regular)
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        ' The note is centred across the whole table, on the same x = 277 as the title.
        sngMojiX = 277 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        dblTate = dblTate + 14
        ' On this pass the inner separators start at y = 68, just under the note row.
        dblTate2 = dblTate

        myGraphics.DrawLine(Pens.Black, 10, dblTate, 544, dblTate)

        dblTate = dblTate + 14


        strMoji = ml.W4T_KeijoHoho()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        ' The header texts are centred on x = 110, 310 and 477. These are the midpoints of the
        ' three columns, between the vertical lines at 10, 210, 410 and 544.
        sngMojiX = 110 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        strMoji = ml.W4T_Hyoka()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 310 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        strMoji = ml.W4T_kakuho()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 477 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        dblTate = dblTate + 14

        myGraphics.DrawLine(Pens.Black, 10, dblTate, 544, dblTate)

        dblTate = dblTate + 14

        ' Every data row follows one pattern. A group heading is centred on x = 110, but only on
        ' the group's first row. A label is left-aligned in the middle column, and a mark is
        ' centred on x = 477 in the right column.
        strMoji = ml.W4T_InshuHoho()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 110 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        strMoji = ml.W4T_InshuHoho()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        ' Middle-column labels start at a fixed x = 244 rather than being centred. Long labels
        ' therefore grow rightwards towards the separator at 410, and the measurement is used only
        ' for the vertical position.
        sngMojiX = 244
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        ' When the flag is not set an empty text is drawn, which leaves the mark cell blank. Every
        ' row still makes the same sequence of calls.
        If blnShutsuryoku(0) = True Then
            strMoji = ml.KekkaShowHyoujiMaru() '"○"
        Else
            strMoji = ""
        End If
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 477 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        dblTate = dblTate + 14

        myGraphics.DrawLine(Pens.Black, 10, dblTate, 544, dblTate)

        dblTate = dblTate + 14

        ' The later rows of this group leave the first column empty and have no rules between
        ' them; only the group's first row carries the heading.
        strMoji = ml.W4T_Setubi_SetuKabe_Memo1()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 110 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        strMoji = ml.W4T_InshuKumiawase()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 244
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        ' Flag 1 is set by any type 2 record, whatever its column 5 value.
        If blnShutsuryoku(1) = True Then
            strMoji = ml.KekkaShowHyoujiMaru() '"○"
        Else
            strMoji = ""
        End If
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 477 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        dblTate = dblTate + 20

        strMoji = ml.W4T_HeightHosei()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 244
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        ' Flag 2 is set by any type 5 record.
        If blnShutsuryoku(2) = True Then
            strMoji = ml.KekkaShowHyoujiMaru() '"○"
        Else
            strMoji = ""
        End If
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 477 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        dblTate = dblTate + 20

        ' These four rows show the subtype groups from the scan. Their mark comes from
        ' ml.W4T_Setubi_Grid_Katamae1 instead of the usual mark. Each label is the first value of
        ' its group, so a row also stands for the other values that share its flag.
        strMoji = ml.K_TUKARITU()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 244
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        ' Flag 11 is set by a type 2 or type 5 record whose column 5 equals ml.K_TUKARITU.
        If blnShutsuryoku(11) = True Then
            strMoji = ml.W4T_Setubi_Grid_Katamae1() '"右/上"
        Else
            strMoji = ""
        End If
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 477 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        dblTate = dblTate + 20

        strMoji = ml.K_ITHKW_X()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 244
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        ' Flag 12 collects the six values listed in the scan, from K_ITHKW_X to K_ITHKW_WX.
        If blnShutsuryoku(12) = True Then
            strMoji = ml.W4T_Setubi_Grid_Katamae1() '"右/上"
        Else
            strMoji = ""
        End If
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 477 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        dblTate = dblTate + 20

        strMoji = ml.K_ITHKW_OT()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 244
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        If blnShutsuryoku(13) = True Then
            strMoji = ml.W4T_Setubi_Grid_Katamae1() '"右/上"
        Else
            strMoji = ""
        End If
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 477 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        dblTate = dblTate + 20

        strMoji = ml.K_ITHKW_KK()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 244
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        If blnShutsuryoku(14) = True Then
            strMoji = ml.W4T_Setubi_Grid_Katamae1() '"右/上"
        Else
            strMoji = ""
        End If
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 477 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        dblTate = dblTate + 20

        strMoji = ml.W3T_KihonKeijo()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 244
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        ' Flag 3 comes from type 10 records.
        If blnShutsuryoku(3) = True Then
            strMoji = ml.KekkaShowHyoujiMaru() '"○"
        Else
            strMoji = ""
        End If
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 477 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        dblTate = dblTate + 20

        strMoji = ml.W3T_Joken()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 244
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        ' Flag 10 comes from type 11 records. It is drawn here, right after flag 3, so the order
        ' of the rows does not follow the order of the flag indices.
        If blnShutsuryoku(10) = True Then
            strMoji = ml.KekkaShowHyoujiMaru() '"○"
        Else
            strMoji = ""
        End If
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 477 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        dblTate = dblTate + 14

        myGraphics.DrawLine(Pens.Black, 10, dblTate, 544, dblTate)

        dblTate = dblTate + 14

        strMoji = ml.W4T_HankoHosei()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 110 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        strMoji = ml.W4T_NotTaishoKabeHanko()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 244
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        ' Flag 4 comes from type 4 records; flag 5, in the next row, comes from type 200 records.
        If blnShutsuryoku(4) = True Then
            strMoji = ml.KekkaShowHyoujiMaru() '"○"
        Else
            strMoji = ""
        End If
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 477 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        dblTate = dblTate + 20

        strMoji = ml.W4T_DistKabeNaiNot()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 244
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        If blnShutsuryoku(5) = True Then
            strMoji = ml.KekkaShowHyoujiMaru() '"○"
        Else
            strMoji = ""
        End If
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 477 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        dblTate = dblTate + 14

        myGraphics.DrawLine(Pens.Black, 10, dblTate, 544, dblTate)

        dblTate = dblTate + 14

        strMoji = ml.W4T_HiuchiMenkin()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 110 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        strMoji = ml.W4T_TooshiBashira()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 244
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        ' This group reports flags 6, 7 and 8, set in that order by type 6, 8 and 9 records.
        If blnShutsuryoku(6) = True Then
            strMoji = ml.KekkaShowHyoujiMaru() '"○"
        Else
            strMoji = ""
        End If
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 477 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        dblTate = dblTate + 20

        strMoji = ml.W4T_NotTaishoSetsugoBu()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 244
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        If blnShutsuryoku(7) = True Then
            strMoji = ml.KekkaShowHyoujiMaru() '"○"
        Else
            strMoji = ""
        End If
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 477 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        dblTate = dblTate + 20

        strMoji = ml.W4T_KoyaBariTrs()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 244
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        If blnShutsuryoku(8) = True Then
            strMoji = ml.KekkaShowHyoujiMaru() '"○"
        Else
            strMoji = ""
        End If
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 477 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        dblTate = dblTate + 14

        myGraphics.DrawLine(Pens.Black, 10, dblTate, 544, dblTate)

        dblTate = dblTate + 14

        strMoji = ml.W4T_KoyaBariHosei()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 110 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        strMoji = ml.W4T_KoyaBariTerm()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 244
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        ' Flag 9 comes from type 7 records, which get a group of their own after the group for
        ' flags 6 to 8.
        If blnShutsuryoku(9) = True Then
            strMoji = ml.KekkaShowHyoujiMaru() '"○"
        Else
            strMoji = ""
        End If
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 477 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        dblTate = dblTate + 14

        myGraphics.DrawLine(Pens.Black, 10, dblTate, 544, dblTate)

        dblTate = dblTate + 14

        strMoji = ml.W4T_Diagonal_member_Hosei()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 110 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        strMoji = ml.W3T_SujikaiVertical_count()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 244
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        ' These rows do not use the flags from the scan. The mark depends directly on counts in
        ' ma.mh and appears for any count above zero, so a count of 1 looks the same as a count of
        ' 50.
        If ma.mh.YSinCount > 0 Then
            strMoji = ml.KekkaShowHyoujiMaru() '"○"
        Else
            strMoji = ""
        End If
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 477 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        dblTate = dblTate + 20

        strMoji = ml.W3T_SujikaiSansyou_count()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 244
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        If ma.mh.XSinCount > 0 Then
            strMoji = ml.KekkaShowHyoujiMaru() '"○"
        Else
            strMoji = ""
        End If
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 477 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        dblTate = dblTate + 20

        strMoji = ml.W3T_SujikaiNaname_count()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 244
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        If ma.mh.NanameSinCount > 0 Then
            strMoji = ml.KekkaShowHyoujiMaru() '"○"
        Else
            strMoji = ""
        End If
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 477 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        dblTate = dblTate + 14

        myGraphics.DrawLine(Pens.Black, 10, dblTate, 544, dblTate)

        dblTate = dblTate + 14

        strMoji = ml.W4T_JusokuHosei()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 110 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        strMoji = ml.W3T_JusokuCount()
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 244
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        ' The last group of the first table tests JusokuCount in the same way.
        If ma.mh.JusokuCount > 0 Then
            strMoji = ml.KekkaShowHyoujiMaru() '"○"
        Else
            strMoji = ""
        End If
        mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
        sngMojiX = 477 - Int(mySizeF.Width / 2)
        sngMojiY = dblTate - Int(mySizeF.Height / 2)
        myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

        dblTate = dblTate + 14

        ' This rule closes the first table. Because the steps are fixed, it always sits at y =
        ' 532, and its y is where all four vertical lines end.
        myGraphics.DrawLine(Pens.Black, 10, dblTate, 544, dblTate)

        '仮に長さ調整が未定の場合
        myGraphics.DrawLine(Pens.Black, 10, dblTate1, 10, dblTate)

        ' The vertical lines are drawn after all the rows because their length depends on the
        ' final dblTate. The outer pair at x = 10 and 544 runs from dblTate1, while the inner pair
        ' at 210 and 410 runs from dblTate2, which leaves the note row undivided.
        myGraphics.DrawLine(Pens.Black, 210, dblTate2, 210, dblTate)

        myGraphics.DrawLine(Pens.Black, 410, dblTate2, 410, dblTate)

        myGraphics.DrawLine(Pens.Black, 544, dblTate1, 544, dblTate)


        ' The second table is drawn in the Else branch, so it is skipped only when TaiSinTokyu and
        ' TaiHuTokyu both equal 1; any other value of either, such as 0, draws it. And evaluates
        ' both sides, so both values are read every time.
        If ma.mh.TaiSinTokyu = 1 And _
        ma.mh.TaiHuTokyu = 1 Then
        Else

            ' A 34-pixel gap separates the two tables. dblTate1 and dblTate2 are taken again, so
            ' the second table's borders are measured from its own top rule, which starts at y =
            ' 566.
            dblTate = dblTate + 34
            dblTate1 = dblTate

            myGraphics.DrawLine(Pens.Black, 10, dblTate, 544, dblTate)

            dblTate = dblTate + 14

            ' Unlike the first table, the note sits inside the outer border, between the top rule
            ' and the rule stored in dblTate2, and no larger title is drawn. The font is still the
            ' 9-point regular one.
            strMoji = ml.GW4T_SetBack_TyousetuKahiMemo1()
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 277 - Int(mySizeF.Width / 2)
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            dblTate = dblTate + 14

            dblTate2 = dblTate


            myGraphics.DrawLine(Pens.Black, 10, dblTate, 544, dblTate)

            ' The header row repeats the first table's three texts at the same centres of 110, 310
            ' and 477.
            dblTate = dblTate + 14

            strMoji = ml.W4T_KeijoHoho()
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 110 - Int(mySizeF.Width / 2)
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            strMoji = ml.W4T_Hyoka()
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 310 - Int(mySizeF.Width / 2)
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            strMoji = ml.W4T_kakuho()
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 477 - Int(mySizeF.Width / 2)
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            dblTate = dblTate + 14

            myGraphics.DrawLine(Pens.Black, 10, dblTate, 544, dblTate)

            dblTate = dblTate + 14

            strMoji = ml.W4T_TyousetsuJohoDaiq()
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 110 - Int(mySizeF.Width / 2)
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            strMoji = ml.W4T_InshuKumiawase()
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 244
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            ' Flag 20 comes from type 21 records.
            If blnShutsuryoku(20) = True Then
                strMoji = ml.KekkaShowHyoujiMaru() '"○"
            Else
                strMoji = ""
            End If
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 477 - Int(mySizeF.Width / 2)
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            dblTate = dblTate + 20

            strMoji = ml.W4T_HeightHosei()
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 244
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            ' Flag 21 comes from type 51 records.
            If blnShutsuryoku(21) = True Then
                strMoji = ml.KekkaShowHyoujiMaru() '"○"
            Else
                strMoji = ""
            End If
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 477 - Int(mySizeF.Width / 2)
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            dblTate = dblTate + 20
            strMoji = ml.K_TUKARITU()
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 244
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            ' Flags 31 and 32 depend on whether a type 21 or type 51 record's column 5 equals
            ' ml.K_TUKARITU. Both rows can be marked at once when records of each kind are
            ' present.
            If blnShutsuryoku(31) = True Then
                strMoji = ml.W4T_Setubi_Grid_Katamae1() '"右/上"
            Else
                strMoji = ""
            End If
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 477 - Int(mySizeF.Width / 2)
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            dblTate = dblTate + 20

            strMoji = ml.W3T_LimitKabe()
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 244
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            ' Flag 32 comes from type 21 or type 51 records whose column 5 is any value other than
            ' ml.K_TUKARITU.
            If blnShutsuryoku(32) = True Then
                strMoji = ml.W4T_Setubi_Grid_Katamae1() '"右/上"
            Else
                strMoji = ""
            End If
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 477 - Int(mySizeF.Width / 2)
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            dblTate = dblTate + 14

            myGraphics.DrawLine(Pens.Black, 10, dblTate, 544, dblTate)

            dblTate = dblTate + 14

            strMoji = ml.W4T_HankoHosei()
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 110 - Int(mySizeF.Width / 2)
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            strMoji = ml.W4T_JikuTaTrs()
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 244
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            ' Flag 22 comes from type 41 records.
            If blnShutsuryoku(22) = True Then
                strMoji = ml.KekkaShowHyoujiMaru() '"○"
            Else
                strMoji = ""
            End If
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 477 - Int(mySizeF.Width / 2)
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            dblTate = dblTate + 14

            myGraphics.DrawLine(Pens.Black, 10, dblTate, 544, dblTate)

            dblTate = dblTate + 14

            strMoji = ml.W4T_RyEndAdjust()
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 110 - Int(mySizeF.Width / 2)
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            strMoji = ml.W4T_NotTaishoEndAdjust()
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 244
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            ' Flag 24, from type 13 records, is drawn above flag 23, from type 12 records, so the
            ' row order again differs from the flag order.
            If blnShutsuryoku(24) = True Then
                strMoji = ml.KekkaShowHyoujiMaru() '"○"
            Else
                strMoji = ""
            End If
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 477 - Int(mySizeF.Width / 2)
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            dblTate = dblTate + 20

            strMoji = ml.W3T_RyoEndJunKabe()
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 244
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            If blnShutsuryoku(23) = True Then
                strMoji = ml.KekkaShowHyoujiMaru() '"○"
            Else
                strMoji = ""
            End If
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 477 - Int(mySizeF.Width / 2)
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            dblTate = dblTate + 14

            myGraphics.DrawLine(Pens.Black, 10, dblTate, 544, dblTate)

            dblTate = dblTate + 14

            strMoji = ml.W3T_tyojyo_hosei()
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 110 - Int(mySizeF.Width / 2)
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            strMoji = ml.W3T_not_cho_jyo()
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 244
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            ' Flag 25 comes from type 14 records.
            If blnShutsuryoku(25) = True Then
                strMoji = ml.KekkaShowHyoujiMaru() '"○"
            Else
                strMoji = ""
            End If
            mySizeF = myGraphics.MeasureString(strMoji, myFont, 1000, myStringFormat)
            sngMojiX = 477 - Int(mySizeF.Width / 2)
            sngMojiY = dblTate - Int(mySizeF.Height / 2)
            myGraphics.DrawString(strMoji, myFont, Brushes.Black, sngMojiX, sngMojiY)

            dblTate = dblTate + 14

            ' This rule closes the second table, always at y = 814 by the fixed steps, and marks
            ' where its four vertical lines end.
            myGraphics.DrawLine(Pens.Black, 10, dblTate, 544, dblTate)

            '仮に長さ調整が未定の場合
            myGraphics.DrawLine(Pens.Black, 10, dblTate1, 10, dblTate)

            myGraphics.DrawLine(Pens.Black, 210, dblTate2, 210, dblTate)

            myGraphics.DrawLine(Pens.Black, 410, dblTate2, 410, dblTate)

            myGraphics.DrawLine(Pens.Black, 544, dblTate1, 544, dblTate)
        End If
        ' The box is cut to 20 pixels below the last rule drawn: 552 when only the first table is
        ' drawn, 834 when both are. The bitmap keeps its 2660-pixel height, so only the visible
        ' part of it changes.
        PictureBox1.Height = dblTate + 20

    End Sub

End Class
