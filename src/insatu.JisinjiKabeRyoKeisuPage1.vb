Partial Public Class insatu
    Inherits Form
    ''' <summary>
    ''' Holds the text of the cell being built, measured and drawn. As a class field it is also how
    ''' TruncatePstrToByteLimit gets its input, since that method takes no arguments. Callers load
    ''' the raw member name into pstr, call it, then read the shortened text back before adding a
    ''' prefix.
    ''' </summary>
    Private pstr As String

    '　  面積表の印刷（耐火）
    Private Sub 地震時壁量係数描画1(ByVal g As Graphics)
        ' Draws the floor-area table for level bpn at tenkyokuLimit, then its subtotal and
        ' summary rows, then an optional ventilation table. tenkyokuLimit, cc, pstr, bst, bsu
        ' and bpn are all written here. Table rows are 3 page units apart.
        Const ThinLine As Single = 0.1
        ' Running vertical cursor in page units. Each section moves it by fixed steps. Rows are
        ' placed at offsets from it instead of moving it row by row, so a section's whole height
        ' is added in one step after its loop.
        Dim tenkyokuLimit As Single
        ' Top y of the current table frame. The closing step at L5 and the ventilation table's
        ' border step both draw vertical borders from cc down to tenkyokuLimit. cc must therefore
        ' be set before the rows those borders enclose.
        Dim cc As Single
        Const ThinLine3 As Single = 0.3
        ' Full table width. Every rule and the right border span PLeft to PLeft + 182, while
        ' the title is centred in 180.
        Const LW1 As Integer = 182
        ' One pen draws the rules and borders in this method. Its Width is switched between
        ' ThinLine and ThinLine3 in place, so each heavy rule is followed by a reset to ThinLine.
        ' Without that reset the next rules would also come out heavy.
        Dim SPen As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim stSize As Single = 9
        ' The font is rebuilt from mh.InsatuFont each time the size changes, and stSize only feeds
        ' the constructor. The sizes used are 12 for the title, 9 for body figures, 8 for member
        ' names and descriptions, 7 for the closing note and 6 for small row notes.
        Dim stFont As New Font(mh.InsatuFont, stSize, FontStyle.Regular)
        Dim cx, cy As Single
        ' One default StringFormat is used for every measurement. The layout widths passed with it
        ' (1000, 3000 or 5000) are far wider than the 182-unit table. The measured widths are
        ' therefore single-line widths, used for right-alignment and centring.
        Dim sf As New StringFormat
        Dim sf_Tab(4) As Single
        ' These arrays are indexed by level 1 to 3. Only levels 2 and 3 are scanned below, so
        ' the level 1 entries stay False and the boundary blocks never print for level 1.
        Dim iYukaKyokaiWakuChk(3), iYukaHojoKyokaiWakuChk(3) As Boolean
        Dim KaisuGaku As Integer
        ' Shared loop index. It walks the CadData rows, the level arrays for the flag scans, the
        ' main row list and the subsection list in turn, so no loop can rely on the value an
        ' earlier loop left in it.
        Dim pc As Integer

        ' Size of the last measured string. Right-aligned cells use ms.Width to find their left x.
        ' Centred rows use ms.Height / 2 to lift the text onto the row line.
        Dim ms As SizeF
        ' Member name, kept only when Val of column 8 is 0 and then compared with ml.ҹ in the
        ' member-text chain. It is reset to an empty string for each row, so one row's name cannot
        ' carry over to the next.
        Dim bn As String = ""
        Dim sbn As String = ""

        ' Any runtime error from here on jumps to Err1, which prints a notice over whatever
        ' has already been drawn. This includes a negative count reaching Space when a
        ' formatted value is longer than its pad width.
        On Error GoTo Err1

        'スロープチェック
        bst = False
        ' Both flags are cleared before the scan so values from an earlier call do not survive.
        ' Later, bst decides whether the closing note under a level with a positive
        ' KoyauraSakujoMenseki shows ml.Πσ or nothing.
        bsu = False
        ' Declared as Object and later filled with Booleans by the subsection scan. kyokaiUmu
        ' decides the subsection total label when YukamensekiKoryoChk is on.
        Dim kyokaiUmu, hojoUmu As Object
        ' Scans every CAD line once, counting only lines whose column 0 is 10. Column 15 equal to
        ' 1 sets bsu and any other value sets bst, so both end True when both kinds of line exist.
        For pc = 1 To mh.LineCount
            If mh.CadData(pc, 0) = 10 Then
                If mh.CadData(pc, 15) = 1 Then
                    bsu = True
                Else
                    bst = True
                End If
            End If
        Next

        ' The method starts with the thin pen. The heavy width is set only around the outer top
        ' and bottom rules.
        SPen.Width = ThinLine

        ' Indices 0 to 3 are reset, including 0 and 1, which no scan below sets. The arrays
        ' therefore start fully False on every call.
        For pc = 0 To 3
            iYukaKyokaiWakuChk(pc) = False
            iYukaHojoKyokaiWakuChk(pc) = False
        Next

        ' Column 9 is a row flag. A value of 1 marks rows whose load figures carry the ΠΣ/ΠΤ
        ' marks and turns on the boundary subtotal. A value of 2 marks rows listed again in
        ' the subsection.
        For pc = 1 To mh.YukaMaisu(2)
            If mh.YukaSyuturyokuData2(pc, 9) = 1 Then
                iYukaKyokaiWakuChk(2) = True
            ElseIf mh.YukaSyuturyokuData2(pc, 9) = 2 Then
                iYukaHojoKyokaiWakuChk(2) = True
            End If
        Next
        For pc = 1 To mh.YukaMaisu(3)
            If mh.YukaSyuturyokuData3(pc, 9) = 1 Then
                iYukaKyokaiWakuChk(3) = True
            ElseIf mh.YukaSyuturyokuData3(pc, 9) = 2 Then
                iYukaHojoKyokaiWakuChk(3) = True
            End If
        Next

        '  印刷開始位置
        tenkyokuLimit = mh.PTop + 2

        '表タイトル
        GoTo L1

' Entry for the second level on the same page. It leaves 8 units below the previous table before
' the next title.
L0:
        ' At this point tenkyokuLimit sits on the level 1 table's last drawn line: the closing
        ' rule, the note or the ventilation table's bottom rule. The gap is measured from there.
        tenkyokuLimit = tenkyokuLimit + 8
' The first pass and the L0 re-entry both come through here. Everything from the title down is
' drawn once for each level, using the current bpn.
L1:
        ' A level whose total floor area is zero prints nothing, not even its title. On the
        ' second pass this ends the method with only level 1 drawn.
        If mh.SumYukaMenseki(bpn) = 0 Then Exit Sub
        ' The title prints at 12 points and is measured at that size before it is centred.
        stSize = 12
        stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)

        ' bpn must be 1, 2 or 3 here. It also indexes mh.SumYukaMenseki above and each per-level
        ' array below, and it chooses which of the three data arrays the row loop reads.
        If bpn = 1 Then pstr = ml.ΠΗ
        If bpn = 2 Then pstr = ml.ΠΘ
        If bpn = 3 Then pstr = ml.ΠΙ

        ' Measuring with the 12-point font gives the width that the centring formula below needs.
        ms = g.MeasureString(pstr, stFont, 1000, sf)
        ' The title is centred in 180 units, so a 40-unit-wide title starts at PLeft + 70.
        cx = mh.PLeft + ((180 - ms.Width) / 2)
        cy = tenkyokuLimit
        g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

        ' Header and body text return to 9 points before the header row is drawn.
        stSize = 9
        stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)

        '項目
        tenkyokuLimit = tenkyokuLimit + 6
        ' cc keeps the y of the header's top rule so the closing step can draw both side
        ' borders from there.
        cc = tenkyokuLimit
        ' The heavy 0.3 pen draws the outer top and bottom rules; every inner rule uses the
        ' 0.1 pen.
        SPen.Width = ThinLine3
        g.DrawLine(SPen, mh.PLeft, tenkyokuLimit, mh.PLeft + LW1, tenkyokuLimit)
        SPen.Width = ThinLine
        ' The header labels are centred 3 units below the top rule, and the rule under them comes
        ' 3 units further down. The header band is therefore 6 units tall.
        tenkyokuLimit = tenkyokuLimit + 3

        '短辺
        pstr = ml.ΞΌ
        ms = g.MeasureString(pstr, stFont, 1000, sf)
        ' Headers are right-aligned on the data column stops (23, 46, 74, 94, 115, 138, 161).
        ' They are centred vertically on tenkyokuLimit by subtracting half their height.
        cx = mh.PLeft + 23 - ms.Width
        cy = tenkyokuLimit - (ms.Height / 2)
        g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
        '長辺
        pstr = ml.ΞΎ
        ' The first two stops, 23 and 46, head the column 0 and column 1 dimensions of rows whose
        ' column 5 is 2 or 10.
        ms = g.MeasureString(pstr, stFont, 1000, sf)
        cx = mh.PLeft + 46 - ms.Width
        cy = tenkyokuLimit - (ms.Height / 2)
        g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

        ' This header sits over the stop at 74, where each data row prints its column 4 value
        ' formatted with ml.neh.
        pstr = ml.ΠΚ
        ms = g.MeasureString(pstr, stFont, 1000, sf)
        cx = mh.PLeft + 74 - ms.Width
        cy = tenkyokuLimit - (ms.Height / 2)
        g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
        '単位重量
        pstr = ml.ΠΛ
        ' Stop 94 heads the column 2 figure, which is printed divided by 1000 with ml.lmt.
        ms = g.MeasureString(pstr, stFont, 1000, sf)
        cx = mh.PLeft + 94 - ms.Width
        cy = tenkyokuLimit - (ms.Height / 2)
        g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

        '重量(N)
        pstr = ml.ΠΜ
        ' Stop 115 heads the column 6 figure, which is printed as stored with ml.lmt.
        ms = g.MeasureString(pstr, stFont, 1000, sf)
        cx = mh.PLeft + 115 - ms.Width
        cy = tenkyokuLimit - (ms.Height / 2)
        g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

        ' Stop 138 heads the column 3 figure, which is divided by 1000 like column 2.
        pstr = ml.ΠΞ
        ms = g.MeasureString(pstr, stFont, 1000, sf)
        cx = mh.PLeft + 138 - ms.Width
        cy = tenkyokuLimit - (ms.Height / 2)
        g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

        ' Stop 161 heads the column 7 figure, which is printed as stored with ml.lmt.
        pstr = ml.ΠΟ
        ms = g.MeasureString(pstr, stFont, 1000, sf)
        cx = mh.PLeft + 161 - ms.Width
        cy = tenkyokuLimit - (ms.Height / 2)
        g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
        '部材
        pstr = ml.ΠΠ
        ms = g.MeasureString(pstr, stFont, 1000, sf)
        ' The member column is left-aligned at 163, just right of the last numeric column's
        ' edge at 161.
        cx = mh.PLeft + 163
        cy = tenkyokuLimit - (ms.Height / 2)
        g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

        ' Thin rule closing the header band, 3 units below the label centre line.
        tenkyokuLimit = tenkyokuLimit + 3
        g.DrawLine(SPen, mh.PLeft, tenkyokuLimit, mh.PLeft + LW1, tenkyokuLimit)  ' 罫線
        ' Backing up 1 puts the first data row (offset 3) 2 units below the rule.
        tenkyokuLimit = tenkyokuLimit - 1

        ' This counts the rows skipped so far. Every row's y uses pc - KaisuGaku, so the
        ' remaining rows close up without gaps.
        KaisuGaku = 0

        ' Walks the stored rows of the current level. Each printed row gets up to two dimensions
        ' or a small text on the left, five figures right-aligned on the stops, and the member
        ' text. The three level branches follow one layout, each reading its own array.
        For pc = 1 To mh.YukaMaisu(bpn)
            If bpn = 1 Then

                ' Not binds tighter than And, so this reads (Not YukamensekiKoryoChk) And
                ' (column 9 = 2). With the flag off, rows flagged 2 are left out of the main
                ' list and can reappear in the subsection after the level total. With the flag
                ' on, they are listed here as well.
                If Not mh.YukamensekiKoryoChk And mh.YukaSyuturyokuData1(pc, 9) = 2 Then
                    KaisuGaku = KaisuGaku + 1
                    ' The jump to L2 skips every drawing step for this row but still reaches the
                    ' 60-row check. Because KaisuGaku has grown, the next printed row takes this
                    ' row's slot.
                    GoTo L2
                End If

                ' Column 5 chooses the row layout. A value of 2 prints both dimensions. A
                ' value of 10 prints both dimensions plus an optional small note at the left
                ' edge. Any other value prints the column 1 text in 6-point type instead of
                ' dimensions.
                If mh.YukaSyuturyokuData1(pc, 5) = 2 Then
                    ' Dimensions are stored in thousandths of the printed figure, so 3640
                    ' prints from 3.64.
                    pstr = Format(mh.YukaSyuturyokuData1(pc, 0) / 1000, ml.neh)   '上弦長
                    ' This left-pads to 10 characters. A formatted value longer than 10 gives
                    ' Space a negative count and raises.
                    pstr = Space(10 - Len(pstr)) & pstr
                    ' The measured width includes the leading spaces, so the text's right edge
                    ' lands on the stop at 23 whatever the pad length.
                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 23 - ms.Width
                    ' Row y = tenkyokuLimit + (pc - KaisuGaku) * 3. The fifth entry after two
                    ' skipped rows therefore prints 9 units down.
                    cy = tenkyokuLimit + ((pc - KaisuGaku) * 3)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                    ' Column 1 holds the second dimension. It is scaled and padded the same way
                    ' and right-aligned on 46.
                    pstr = Format(mh.YukaSyuturyokuData1(pc, 1) / 1000, ml.neh)   '下弦長
                    pstr = Space(10 - Len(pstr)) & pstr
                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 46 - ms.Width
                    cy = tenkyokuLimit + ((pc - KaisuGaku) * 3)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                ElseIf mh.YukaSyuturyokuData1(pc, 5) = 10 Then
                    ' The note for a type-10 row prints only when column 2 holds a value;
                    ' 99999999 there means none.
                    If mh.YukaSyuturyokuData1(pc, 2) < 99999999 Then
                        ' Column 8 is searched for ml.nrj first and ml.ppl second, so a name
                        ' containing both gets only the MaxKoyaTakasa note. With neither match
                        ' there is no note, but the dimensions still print.
                        If InStr(mh.YukaSyuturyokuData1(pc, 8), ml.nrj) > 0 Then
                            ' The note uses 6-point type, and the font returns to 9 points
                            ' before the dimensions.
                            stSize = 6
                            stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                            pstr = ml.ΞΑ & mh.MaxKoyaTakasa(1)
                            ' The note starts at the row's left edge and 1 unit lower than the
                            ' row's figures, because it prints in smaller type in the dimension
                            ' area.
                            cx = mh.PLeft + 1
                            cy = tenkyokuLimit + ((pc - KaisuGaku) * 3) + 1
                            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                        ElseIf InStr(mh.YukaSyuturyokuData1(pc, 8), ml.ppl) > 0 Then
                            stSize = 6
                            stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                            ' The ppl note reads mh.TaiyoPmenseki, the same value the ventilation
                            ' table prints in its area column.
                            pstr = ml.ΠΡ & mh.TaiyoPmenseki & ml.puo
                            cx = mh.PLeft + 1
                            cy = tenkyokuLimit + ((pc - KaisuGaku) * 3) + 1
                            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                        End If
                    End If
                    ' The font is reset to 9 points here whether or not a 6-point note was drawn,
                    ' so the dimensions use the same size as in type-2 rows.
                    stSize = 9
                    stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                    pstr = Format(mh.YukaSyuturyokuData1(pc, 0) / 1000, ml.neh)   '上弦長
                    pstr = Space(10 - Len(pstr)) & pstr
                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 23 - ms.Width
                    cy = tenkyokuLimit + ((pc - KaisuGaku) * 3)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                    pstr = Format(mh.YukaSyuturyokuData1(pc, 1) / 1000, ml.neh)   '下弦長
                    pstr = Space(10 - Len(pstr)) & pstr
                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 46 - ms.Width
                    cy = tenkyokuLimit + ((pc - KaisuGaku) * 3)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                Else
                    stSize = 6
                    stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                    ' In this layout column 1 is drawn whole as text, with no scaling or padding.
                    ' In the dimension layouts the same column is a number divided by 1000.
                    pstr = mh.YukaSyuturyokuData1(pc, 1)
                    cx = mh.PLeft + 1
                    ' The 6-point text is drawn 0.5 lower than the 9-point figures of the same
                    ' row.
                    cy = tenkyokuLimit + 0.5 + ((pc - KaisuGaku) * 3)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                End If
            ElseIf bpn = 2 Then

                ' Level 2 applies the same skip rule and counts into the same KaisuGaku.
                If Not mh.YukamensekiKoryoChk And mh.YukaSyuturyokuData2(pc, 9) = 2 Then
                    KaisuGaku = KaisuGaku + 1
                    GoTo L2
                End If

                If mh.YukaSyuturyokuData2(pc, 5) = 2 Then
                    pstr = Format(mh.YukaSyuturyokuData2(pc, 0) / 1000, ml.neh)   '上弦長
                    pstr = Space(10 - Len(pstr)) & pstr
                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 23 - ms.Width
                    cy = tenkyokuLimit + ((pc - KaisuGaku) * 3)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                    pstr = Format(mh.YukaSyuturyokuData2(pc, 1) / 1000, ml.neh)   '下弦長
                    pstr = Space(10 - Len(pstr)) & pstr
                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 46 - ms.Width
                    cy = tenkyokuLimit + ((pc - KaisuGaku) * 3)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                ElseIf mh.YukaSyuturyokuData2(pc, 5) = 10 Then
                    ' For level 2 the note likewise depends on column 2 being below 99999999, and
                    ' it uses MaxKoyaTakasa(2).
                    If mh.YukaSyuturyokuData2(pc, 2) < 99999999 Then
                        If InStr(mh.YukaSyuturyokuData2(pc, 8), ml.nrj) > 0 Then
                            stSize = 6
                            stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                            pstr = ml.ΞΑ & mh.MaxKoyaTakasa(2)
                            cx = mh.PLeft + 1
                            cy = tenkyokuLimit + ((pc - KaisuGaku) * 3) + 1
                            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                        ElseIf InStr(mh.YukaSyuturyokuData2(pc, 8), ml.ppl) > 0 Then
                            stSize = 6
                            stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                            pstr = ml.ΠΡ & mh.TaiyoPmenseki & ml.puo
                            cx = mh.PLeft + 1
                            cy = tenkyokuLimit + ((pc - KaisuGaku) * 3) + 1
                            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                        End If
                    End If
                    stSize = 9
                    stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                    pstr = Format(mh.YukaSyuturyokuData2(pc, 0) / 1000, ml.neh)   '上弦長
                    pstr = Space(10 - Len(pstr)) & pstr
                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 23 - ms.Width
                    cy = tenkyokuLimit + ((pc - KaisuGaku) * 3)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                    pstr = Format(mh.YukaSyuturyokuData2(pc, 1) / 1000, ml.neh)   '下弦長
                    pstr = Space(10 - Len(pstr)) & pstr
                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 46 - ms.Width
                    cy = tenkyokuLimit + ((pc - KaisuGaku) * 3)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                Else
                    stSize = 6
                    stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                    pstr = mh.YukaSyuturyokuData2(pc, 1)
                    cx = mh.PLeft + 1
                    cy = tenkyokuLimit + 0.5 + ((pc - KaisuGaku) * 3)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                End If

            ElseIf bpn = 3 Then

                ' Level 3 applies the same skip rule to YukaSyuturyokuData3.
                If Not mh.YukamensekiKoryoChk And mh.YukaSyuturyokuData3(pc, 9) = 2 Then
                    KaisuGaku = KaisuGaku + 1
                    GoTo L2
                End If

                If mh.YukaSyuturyokuData3(pc, 5) = 2 Then
                    pstr = Format(mh.YukaSyuturyokuData3(pc, 0) / 1000, ml.neh)   '上弦長
                    pstr = Space(10 - Len(pstr)) & pstr
                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 23 - ms.Width
                    cy = tenkyokuLimit + ((pc - KaisuGaku) * 3)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                    pstr = Format(mh.YukaSyuturyokuData3(pc, 1) / 1000, ml.neh)   '下弦長
                    pstr = Space(10 - Len(pstr)) & pstr
                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 46 - ms.Width
                    cy = tenkyokuLimit + ((pc - KaisuGaku) * 3)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                ElseIf mh.YukaSyuturyokuData3(pc, 5) = 10 Then
                    ' Level 3 reads MaxKoyaTakasa(3) for this note.
                    If InStr(mh.YukaSyuturyokuData3(pc, 8), ml.nrj) > 0 Then
                        stSize = 6
                        stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                        pstr = ml.ΞΑ & mh.MaxKoyaTakasa(3)
                        cx = mh.PLeft + 1
                        cy = tenkyokuLimit + ((pc - KaisuGaku) * 3) + 1
                        g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                    ElseIf InStr(mh.YukaSyuturyokuData3(pc, 8), ml.ppl) > 0 Then
                        stSize = 6
                        stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                        pstr = ml.ΠΡ & mh.TaiyoPmenseki & ml.puo
                        cx = mh.PLeft + 1
                        cy = tenkyokuLimit + ((pc - KaisuGaku) * 3) + 1
                        g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                    End If
                    stSize = 9
                    stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                    pstr = Format(mh.YukaSyuturyokuData3(pc, 0) / 1000, ml.neh)   '上弦長
                    pstr = Space(10 - Len(pstr)) & pstr
                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 23 - ms.Width
                    cy = tenkyokuLimit + ((pc - KaisuGaku) * 3)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                    pstr = Format(mh.YukaSyuturyokuData3(pc, 1) / 1000, ml.neh)   '下弦長
                    pstr = Space(10 - Len(pstr)) & pstr
                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 46 - ms.Width
                    cy = tenkyokuLimit + ((pc - KaisuGaku) * 3)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                Else
                    stSize = 6
                    stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                    pstr = mh.YukaSyuturyokuData3(pc, 1)
                    cx = mh.PLeft + 1
                    cy = tenkyokuLimit + 0.5 + ((pc - KaisuGaku) * 3)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                End If

            End If

            ' Branches above may leave the font at 6 points, but every numeric column below is
            ' drawn at 9.
            stSize = 9
            stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
            '荷重
            If bpn = 1 Then
                ' The load figure is formatted as stored, without dividing by 1000, and only then
                ' gets the ΠΣ prefix. The prefix therefore counts toward the 10-character pad
                ' below.
                pstr = Format(mh.YukaSyuturyokuData1(pc, 4), ml.neh)
                If mh.YukaSyuturyokuData1(pc, 9) = 1 Then
                    ' Rows flagged 1 get ml.ΠΣ before the figure here and
                    ' ml.ΠΤ after it below.
                    pstr = ml.ΠΣ & pstr
                End If
            ElseIf bpn = 2 Then
                pstr = Format(mh.YukaSyuturyokuData2(pc, 4), ml.neh)
                If mh.YukaSyuturyokuData2(pc, 9) = 1 Then
                    pstr = ml.ΠΣ & pstr
                End If
            ElseIf bpn = 3 Then
                pstr = Format(mh.YukaSyuturyokuData3(pc, 4), ml.neh)
                If mh.YukaSyuturyokuData3(pc, 9) = 1 Then
                    pstr = ml.ΠΣ & pstr
                End If
            End If

            ' Padding after the prefix gives flagged rows fewer leading spaces. Right-aligning by
            ' the measured width keeps the figure's right edge on 74 either way.
            pstr = Space(10 - Len(pstr)) & pstr
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 74 - ms.Width
            cy = tenkyokuLimit + ((pc - KaisuGaku) * 3)
            If bpn = 1 Then
                If mh.YukaSyuturyokuData1(pc, 9) = 1 Then
                    ' The suffix is added after measuring. Right-alignment uses only the
                    ' prefixed figure, so ml.ΠΤ runs past the column's right edge; the
                    ' same holds for the two other flagged columns below.
                    pstr = pstr & ml.ΠΤ
                End If
            ElseIf bpn = 2 Then
                If mh.YukaSyuturyokuData2(pc, 9) = 1 Then
                    pstr = pstr & ml.ΠΤ
                End If
            ElseIf bpn = 3 Then
                If mh.YukaSyuturyokuData3(pc, 9) = 1 Then
                    pstr = pstr & ml.ΠΤ
                End If
            End If
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            '単位重量
            If bpn = 1 Then
                ' 99999999 marks a missing value, so the cell gets padding only.
                If mh.YukaSyuturyokuData1(pc, 2) = 99999999 Then
                    ' An empty cell still goes through the pad and becomes ten spaces that draw
                    ' nothing visible.
                    pstr = ""
                Else
                    ' Unit weight is stored in thousandths, like the dimensions.
                    pstr = Format(mh.YukaSyuturyokuData1(pc, 2) / 1000, ml.lmt)
                End If
            ElseIf bpn = 2 Then
                If mh.YukaSyuturyokuData2(pc, 2) = 99999999 Then
                    pstr = ""
                Else
                    pstr = Format(mh.YukaSyuturyokuData2(pc, 2) / 1000, ml.lmt)
                End If
            ElseIf bpn = 3 Then
                pstr = Format(mh.YukaSyuturyokuData3(pc, 2) / 1000, ml.lmt)
            End If

            pstr = Space(10 - Len(pstr)) & pstr
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            ' Unit weight is right-aligned on 94.
            cx = mh.PLeft + 94 - ms.Width
            cy = tenkyokuLimit + ((pc - KaisuGaku) * 3)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            '重量(N)
            If bpn = 1 Then
                If mh.YukaSyuturyokuData1(pc, 6) = 99999999 Then
                    pstr = ""
                Else
                    ' Weight prints as stored with ml.lmt. Like the load, it takes the ΠΣ prefix
                    ' only when it is not the missing marker.
                    pstr = Format(mh.YukaSyuturyokuData1(pc, 6), ml.lmt)
                    If mh.YukaSyuturyokuData1(pc, 9) = 1 Then
                        pstr = ml.ΠΣ & pstr
                    End If
                End If
            ElseIf bpn = 2 Then
                If mh.YukaSyuturyokuData2(pc, 6) = 99999999 Then
                    pstr = ""
                Else
                    pstr = Format(mh.YukaSyuturyokuData2(pc, 6), ml.lmt)
                    If mh.YukaSyuturyokuData2(pc, 9) = 1 Then
                        pstr = ml.ΠΣ & pstr
                    End If
                End If
            ElseIf bpn = 3 Then
                pstr = Format(mh.YukaSyuturyokuData3(pc, 6), ml.lmt)
                If mh.YukaSyuturyokuData3(pc, 9) = 1 Then
                    pstr = ml.ΠΣ & pstr
                End If
            End If

            pstr = Space(10 - Len(pstr)) & pstr
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            ' Weight is right-aligned on 115, using the width measured before the ΠΤ suffix is
            ' added below.
            cx = mh.PLeft + 115 - ms.Width
            cy = tenkyokuLimit + ((pc - KaisuGaku) * 3)

            If bpn = 1 Then
                If mh.YukaSyuturyokuData1(pc, 9) = 1 Then
                    pstr = pstr & ml.ΠΤ
                End If
            ElseIf bpn = 2 Then
                If mh.YukaSyuturyokuData2(pc, 9) = 1 Then
                    pstr = pstr & ml.ΠΤ
                End If
            ElseIf bpn = 3 Then
                If mh.YukaSyuturyokuData3(pc, 9) = 1 Then
                    pstr = pstr & ml.ΠΤ
                End If
            End If
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            '断面係数
            If bpn = 1 Then
                If mh.YukaSyuturyokuData1(pc, 3) = 99999999 Then
                    pstr = ""
                Else
                    ' Section figure, stored in thousandths like unit weight. A missing marker
                    ' leaves the cell as padding only.
                    pstr = Format(mh.YukaSyuturyokuData1(pc, 3) / 1000, ml.lmt)
                End If
            ElseIf bpn = 2 Then
                If mh.YukaSyuturyokuData2(pc, 3) = 99999999 Then
                    pstr = ""
                Else
                    pstr = Format(mh.YukaSyuturyokuData2(pc, 3) / 1000, ml.lmt)
                End If
            ElseIf bpn = 3 Then
                pstr = Format(mh.YukaSyuturyokuData3(pc, 3) / 1000, ml.lmt)
            End If

            pstr = Space(10 - Len(pstr)) & pstr
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 138 - ms.Width
            cy = tenkyokuLimit + ((pc - KaisuGaku) * 3)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            '軸力(N)
            If bpn = 1 Then
                If mh.YukaSyuturyokuData1(pc, 7) = 99999999 Then
                    pstr = ""
                Else
                    ' Axial figure as stored, prefixed like load and weight for rows flagged 1.
                    pstr = Format(mh.YukaSyuturyokuData1(pc, 7), ml.lmt)
                    If mh.YukaSyuturyokuData1(pc, 9) = 1 Then
                        pstr = ml.ΠΣ & pstr
                    End If
                End If
            ElseIf bpn = 2 Then
                If mh.YukaSyuturyokuData2(pc, 7) = 99999999 Then
                    pstr = ""
                Else
                    pstr = Format(mh.YukaSyuturyokuData2(pc, 7), ml.lmt)
                    If mh.YukaSyuturyokuData2(pc, 9) = 1 Then
                        pstr = ml.ΠΣ & pstr
                    End If
                End If
            ElseIf bpn = 3 Then
                pstr = Format(mh.YukaSyuturyokuData3(pc, 7), ml.lmt)
                If mh.YukaSyuturyokuData3(pc, 9) = 1 Then
                    pstr = ml.ΠΣ & pstr
                End If
            End If

            pstr = Space(10 - Len(pstr)) & pstr
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            ' Right-aligned on 161, the last numeric stop, before the suffix is appended.
            cx = mh.PLeft + 161 - ms.Width
            cy = tenkyokuLimit + ((pc - KaisuGaku) * 3)

            If bpn = 1 Then
                If mh.YukaSyuturyokuData1(pc, 9) = 1 Then
                    pstr = pstr & ml.ΠΤ
                End If
            ElseIf bpn = 2 Then
                If mh.YukaSyuturyokuData2(pc, 9) = 1 Then
                    pstr = pstr & ml.ΠΤ
                End If
            ElseIf bpn = 3 Then
                If mh.YukaSyuturyokuData3(pc, 9) = 1 Then
                    pstr = pstr & ml.ΠΤ
                End If
            End If
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            '部材
            stSize = 8
            ' Member text uses 8-point type, one step smaller than the figures in the same row.
            stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
            If bpn = 1 Then
                bn = ""

                ' Val returns 0 for text that does not start with a number. So bn holds the
                ' member name only for non-numeric names or a literal zero, and numeric codes
                ' leave bn empty.
                If Val(mh.YukaSyuturyokuData1(pc, 8)) = 0 Then
                    bn = mh.YukaSyuturyokuData1(pc, 8)
                End If

                ' The chain is tested in order and the first match wins. Layout 2 or 500 with a
                ' name equal to ml.ҹ takes a fixed text, while other names take a prefix. Layout
                ' 10 takes ml.lmc when column 7 holds the missing marker, and otherwise ml.ljr or
                ' ml.mrc by the ml.nrj test. Every other layout takes the ΠΩ prefix.
                If mh.YukaSyuturyokuData1(pc, 5) = 2 And bn = ml.ҹ Then
                    pstr = ml.ΠΥ
                ElseIf mh.YukaSyuturyokuData1(pc, 5) = 2 And bn <> ml.ҹ Then
                    ' Names longer than 3 characters go through TruncatePstrToByteLimit with pstr already holding
                    ' the raw name; pstr is then read back and prefixed. Shorter names are
                    ' prefixed directly.
                    If Len(mh.YukaSyuturyokuData1(pc, 8)) > 3 Then
                        pstr = mh.YukaSyuturyokuData1(pc, 8)
                        TruncatePstrToByteLimit()
                        ' The prefix is added after truncation, so it is not part of the text
                        ' TruncatePstrToByteLimit shortens.
                        pstr = ml.ΠΦ & pstr
                    Else
                        pstr = ml.ΠΦ & mh.YukaSyuturyokuData1(pc, 8)
                    End If
                ElseIf mh.YukaSyuturyokuData1(pc, 5) = 10 And mh.YukaSyuturyokuData1(pc, 7) = 99999999 Then
                    ' A layout-10 row with no axial figure takes the fixed ml.lmc text, whatever
                    ' column 8 holds.
                    pstr = ml.lmc
                ElseIf mh.YukaSyuturyokuData1(pc, 5) = 10 Then
                    ' This is the same ml.nrj test on column 8 that chose the 6-point note, so
                    ' rows that carry that note get ml.ljr here.
                    If InStr(mh.YukaSyuturyokuData1(pc, 8), ml.nrj) > 0 Then
                        pstr = ml.ljr
                    Else
                        pstr = ml.mrc
                    End If
                ElseIf mh.YukaSyuturyokuData1(pc, 5) = 500 And bn = ml.ҹ Then
                    pstr = ml.ΠΧ
                ElseIf mh.YukaSyuturyokuData1(pc, 5) = 500 And bn <> ml.ҹ Then
                    If Len(mh.YukaSyuturyokuData1(pc, 8)) > 3 Then
                        pstr = mh.YukaSyuturyokuData1(pc, 8)
                        TruncatePstrToByteLimit()
                        pstr = ml.ΠΨ & pstr
                    Else
                        pstr = ml.ΠΨ & mh.YukaSyuturyokuData1(pc, 8)
                    End If
                Else
                    ' Any layout other than 2, 10 and 500 lands here, including the text-only rows
                    ' that print column 1 on the left.
                    If Len(mh.YukaSyuturyokuData1(pc, 8)) > 3 Then
                        pstr = mh.YukaSyuturyokuData1(pc, 8)
                        TruncatePstrToByteLimit()
                        pstr = ml.ΠΩ & pstr
                    Else
                        pstr = ml.ΠΩ & mh.YukaSyuturyokuData1(pc, 8)
                    End If
                End If
            ElseIf bpn = 2 Then
                bn = ""

                ' Level 2 repeats the member-text chain on YukaSyuturyokuData2.
                If Val(mh.YukaSyuturyokuData2(pc, 8)) = 0 Then
                    bn = mh.YukaSyuturyokuData2(pc, 8)
                End If

                If mh.YukaSyuturyokuData2(pc, 5) = 2 And bn = ml.ҹ Then
                    pstr = ml.ΠΥ
                ElseIf mh.YukaSyuturyokuData2(pc, 5) = 2 And bn <> ml.ҹ Then
                    If Len(mh.YukaSyuturyokuData2(pc, 8)) > 3 Then
                        pstr = mh.YukaSyuturyokuData2(pc, 8)
                        TruncatePstrToByteLimit()
                        pstr = ml.ΠΦ & pstr
                    Else
                        pstr = ml.ΠΦ & mh.YukaSyuturyokuData2(pc, 8)
                    End If
                ElseIf mh.YukaSyuturyokuData2(pc, 5) = 10 And mh.YukaSyuturyokuData2(pc, 7) = 99999999 Then
                    pstr = ml.lmc
                ElseIf mh.YukaSyuturyokuData2(pc, 5) = 10 Then
                    If InStr(mh.YukaSyuturyokuData2(pc, 8), ml.nrj) > 0 Then
                        pstr = ml.ljr
                    Else
                        pstr = ml.mrc
                    End If
                ElseIf mh.YukaSyuturyokuData2(pc, 5) = 500 And bn = ml.ҹ Then
                    pstr = ml.ΠΧ
                ElseIf mh.YukaSyuturyokuData2(pc, 5) = 500 And bn <> ml.ҹ Then
                    If Len(mh.YukaSyuturyokuData2(pc, 8)) > 3 Then
                        pstr = mh.YukaSyuturyokuData2(pc, 8)
                        TruncatePstrToByteLimit()
                        pstr = ml.ΠΨ & pstr
                    Else
                        pstr = ml.ΠΨ & mh.YukaSyuturyokuData2(pc, 8)
                    End If
                Else
                    If Len(mh.YukaSyuturyokuData2(pc, 8)) > 3 Then
                        pstr = mh.YukaSyuturyokuData2(pc, 8)
                        TruncatePstrToByteLimit()
                        pstr = ml.ΠΩ & pstr
                    Else
                        pstr = ml.ΠΩ & mh.YukaSyuturyokuData2(pc, 8)
                    End If
                End If
            ElseIf bpn = 3 Then
                bn = ""

                ' Level 3 repeats the member-text chain on YukaSyuturyokuData3.
                If Val(mh.YukaSyuturyokuData3(pc, 8)) = 0 Then
                    bn = mh.YukaSyuturyokuData3(pc, 8)
                End If

                If mh.YukaSyuturyokuData3(pc, 5) = 2 And bn = ml.ҹ Then
                    pstr = ml.ΠΥ
                ElseIf mh.YukaSyuturyokuData3(pc, 5) = 2 And bn <> ml.ҹ Then
                    If Len(mh.YukaSyuturyokuData3(pc, 8)) > 3 Then
                        pstr = mh.YukaSyuturyokuData3(pc, 8)
                        TruncatePstrToByteLimit()
                        pstr = ml.ΠΦ & pstr
                    Else
                        pstr = ml.ΠΦ & mh.YukaSyuturyokuData3(pc, 8)
                    End If
                ElseIf mh.YukaSyuturyokuData3(pc, 5) = 10 And mh.YukaSyuturyokuData3(pc, 7) = 99999999 Then
                    pstr = ml.lmc
                ElseIf mh.YukaSyuturyokuData3(pc, 5) = 10 Then
                    If InStr(mh.YukaSyuturyokuData3(pc, 8), ml.nrj) > 0 Then
                        pstr = ml.ljr
                    Else
                        pstr = ml.mrc
                    End If
                ElseIf mh.YukaSyuturyokuData3(pc, 5) = 500 And bn = ml.ҹ Then
                    pstr = ml.ΠΧ
                ElseIf mh.YukaSyuturyokuData3(pc, 5) = 500 And bn <> ml.ҹ Then
                    If Len(mh.YukaSyuturyokuData3(pc, 8)) > 3 Then
                        pstr = mh.YukaSyuturyokuData3(pc, 8)
                        TruncatePstrToByteLimit()
                        pstr = ml.ΠΨ & pstr
                    Else
                        pstr = ml.ΠΨ & mh.YukaSyuturyokuData3(pc, 8)
                    End If
                Else
                    If Len(mh.YukaSyuturyokuData3(pc, 8)) > 3 Then
                        pstr = mh.YukaSyuturyokuData3(pc, 8)
                        TruncatePstrToByteLimit()
                        pstr = ml.ΠΩ & pstr
                    Else
                        pstr = ml.ΠΩ & mh.YukaSyuturyokuData3(pc, 8)
                    End If
                End If
            End If

            ' The member text is drawn at 8 points, left-aligned at 163, without padding.
            cx = mh.PLeft + 163
            ' The member text shares the row's y and is the only cell in the row drawn at 8
            ' points.
            cy = tenkyokuLimit + ((pc - KaisuGaku) * 3)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            ' The font returns to 9 points for the next row's columns.
            stSize = 9
            ' Layout-2 rows draw their dimensions without setting the font. Without this reset,
            ' the next row's dimensions would come out at 8 points.
            stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)

' Skipped rows jump here, so they still count toward the 60-row cap.
L2:
            ' At most 60 entries are listed per level. Writing 60 back into mh.YukaMaisu(bpn)
            ' makes the height steps below, the subsection loop and the page-fit check at the
            ' end use the capped count too.
            If pc = 60 Then
                mh.YukaMaisu(bpn) = 60
                Exit For
            End If
        Next

        ' The reduction note appears only for levels 1 and 2, only with YukamensekiKoryoChk
        ' on, and only when the next level's SumKoryoMenseki is positive.
        If bpn = 1 And mh.YukamensekiKoryoChk And mh.SumKoryoMenseki(2) > 0 Then

            ' tenkyokuLimit moves past all printed rows here ((rows - skipped) * 3 + 4). The
            ' step after this block therefore adds only 5 instead of the row height again.
            tenkyokuLimit = tenkyokuLimit + ((mh.YukaMaisu(bpn) - KaisuGaku) * 3) + 4
            ' The area is truncated, not rounded, to two decimals, so 12.3456 prints from
            ' 12.34. It is followed by JisinRyoku(2) and JisinRyoku(1) joined with the ΠΪ, mfo
            ' and lpw texts.
            pstr = CStr(Format(Fix(mh.SumKoryoMenseki(2) * 100) / 100, ml.kfa) & ml.ΠΪ & mh.JisinRyoku(2) & ml.mfo & mh.JisinRyoku(1) & ml.lpw)
            ' The note's y is the row top itself. It is not centred with ms.Height / 2 like the
            ' subtotal rows.
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 10
            cy = tenkyokuLimit
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            ' Deducted amount = area * (1 - JisinRyoku(2) / JisinRyoku(1)), truncated to four
            ' decimals. For example, 12.5 * (1 - 3/4) = 3.125. JisinRyoku(1) must be non-zero.
            pstr = ml.kfs & Format(Fix(mh.SumKoryoMenseki(2) * 10000 * (1 - (mh.JisinRyoku(2) / mh.JisinRyoku(1)))) / 10000, ml.neh)
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            ' The deduction is right-aligned on the 74 stop, where the subtotal rows put their
            ' areas.
            cx = mh.PLeft + 74 - ms.Width
            cy = tenkyokuLimit
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            pstr = ml.ΠΫ
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            ' ml.ΠΫ closes the note, left-aligned at 146.
            cx = mh.PLeft + 146
            cy = tenkyokuLimit
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
        ElseIf bpn = 2 And mh.YukamensekiKoryoChk And mh.SumKoryoMenseki(3) > 0 Then
            ' For the level 2 table the note reads level 3: its SumKoryoMenseki and the ratio
            ' JisinRyoku(3) / JisinRyoku(2), so JisinRyoku(2) must be non-zero.
            tenkyokuLimit = tenkyokuLimit + ((mh.YukaMaisu(bpn) - KaisuGaku) * 3) + 4
            pstr = CStr(Format(Fix(mh.SumKoryoMenseki(3) * 100) / 100, ml.kfa) & ml.ΠΪ & mh.JisinRyoku(3) & ml.mfo & mh.JisinRyoku(2) & ml.lpw)
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 10
            cy = tenkyokuLimit
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            pstr = ml.kfs & Format(Fix(mh.SumKoryoMenseki(3) * 10000 * (1 - (mh.JisinRyoku(3) / mh.JisinRyoku(2)))) / 10000, ml.neh)
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 74 - ms.Width
            cy = tenkyokuLimit
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            pstr = ml.ΠΫ
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 146
            cy = tenkyokuLimit
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
        End If

        If bpn = 1 And mh.YukamensekiKoryoChk And mh.SumKoryoMenseki(2) > 0 Then
            tenkyokuLimit = tenkyokuLimit + 5
        ElseIf bpn = 2 And mh.YukamensekiKoryoChk And mh.SumKoryoMenseki(3) > 0 Then
            tenkyokuLimit = tenkyokuLimit + 5
        Else
            ' Without the note, the rule goes 5 below the last row. For example, 12 entries
            ' with 2 skipped give 10 * 3 + 5 = 35 units.
            tenkyokuLimit = tenkyokuLimit + ((mh.YukaMaisu(bpn) - KaisuGaku) * 3) + 5
        End If

        ' Heavy bottom rule of the row area. The subtotal rows follow below it inside the same
        ' frame.
        SPen.Width = ThinLine3
        g.DrawLine(SPen, mh.PLeft, tenkyokuLimit, mh.PLeft + LW1, tenkyokuLimit)
        SPen.Width = ThinLine
        tenkyokuLimit = tenkyokuLimit + 3

        ' Level subtotal row: the label, then area at 74, SumNX at 115 and SumNY at 161.
        pstr = ml.oqf
        ms = g.MeasureString(pstr, stFont, 1000, sf)
        ' The subtotal label starts at the left edge. Like the other cells in this row, it is
        ' centred on the row line by subtracting half its height.
        cx = mh.PLeft + 1
        cy = tenkyokuLimit - (ms.Height / 2)
        g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

        ' This first subtotal row carries only ml texts. The matching values come 4 units lower in
        ' the next row, under the same stops 74, 115 and 161.
        pstr = ml.ΞΔ
        ms = g.MeasureString(pstr, stFont, 1000, sf)
        cx = mh.PLeft + 74 - ms.Width
        cy = tenkyokuLimit - (ms.Height / 2)
        g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

        pstr = ml.Πά
        ms = g.MeasureString(pstr, stFont, 1000, sf)
        cx = mh.PLeft + 115 - ms.Width
        cy = tenkyokuLimit - (ms.Height / 2)
        g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

        pstr = ml.Πέ
        ms = g.MeasureString(pstr, stFont, 1000, sf)
        cx = mh.PLeft + 161 - ms.Width
        cy = tenkyokuLimit - (ms.Height / 2)
        g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

        tenkyokuLimit = tenkyokuLimit + 4
        ' KeisanHoho = 11 also gates the ventilation table, so this label and that table
        ' switch together.
        If mh.KeisanHoho = 11 Then
            pstr = ml.niy
        Else
            pstr = ml.Πή
        End If

        ms = g.MeasureString(pstr, stFont, 1000, sf)
        cx = mh.PLeft + 1
        cy = tenkyokuLimit - (ms.Height / 2)
        g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

        ' Area for the level, formatted with ml.kfa and right-aligned on 74 without padding.
        pstr = Format(mh.TyokuYukaMenseki(bpn), ml.kfa)   '面積
        ms = g.MeasureString(pstr, stFont, 1000, sf)
        cx = mh.PLeft + 74 - ms.Width
        cy = tenkyokuLimit - (ms.Height / 2)
        g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

        pstr = Format(mh.SumNX(bpn), ml.lmt)    '短辺荷重
        ms = g.MeasureString(pstr, stFont, 1000, sf)
        cx = mh.PLeft + 115 - ms.Width
        cy = tenkyokuLimit - (ms.Height / 2)
        g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

        pstr = Format(mh.SumNY(bpn), ml.lmt)    '長辺荷重
        ms = g.MeasureString(pstr, stFont, 1000, sf)
        cx = mh.PLeft + 161 - ms.Width
        cy = tenkyokuLimit - (ms.Height / 2)
        g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

        ' 改段チェック
        If mh.Kaidate = 0 Then
        ElseIf bpn = 1 And mh.SumKoryoMenseki(2) > 0 Then
            ' With Kaidate non-zero and a positive SumKoryoMenseki(2), level 1 prints the
            ' deduction and a corrected area here. With the flag off, nothing extra is
            ' printed.
            If mh.YukamensekiKoryoChk Then
                ' Each extra block opens the same way: step 3, a thin rule, then step 3 again, so
                ' its labels are centred 3 units under the rule.
                tenkyokuLimit = tenkyokuLimit + 3
                g.DrawLine(SPen, mh.PLeft, tenkyokuLimit, mh.PLeft + LW1, tenkyokuLimit)
                tenkyokuLimit = tenkyokuLimit + 3

                ' ml.ΠΫ labels the deduction line; it is the same text that closed the note row
                ' above.
                pstr = ml.ΠΫ
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 1
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                ' This is the same four-decimal truncated deduction as in the note row,
                ' repeated on its own line.
                pstr = Format(Fix(mh.SumKoryoMenseki(2) * 10000 * (1 - (mh.JisinRyoku(2) / mh.JisinRyoku(1)))) / 10000, ml.neh)
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 74 - ms.Width
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                tenkyokuLimit = tenkyokuLimit + 3
                ' Πί labels the corrected area on the next line, 3 units lower.
                pstr = ml.Πί
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 1
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                ' Corrected area = TyokuYukaMenseki(1) + TyokuKoryoHoseiMenseki(1) truncated
                ' to two decimals, so 80 + 3.456 prints 83.45.
                pstr = Format(mh.TyokuYukaMenseki(1) + (Fix(mh.TyokuKoryoHoseiMenseki(1) * 100) / 100), ml.kfa) '面積
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 74 - ms.Width
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
            End If
        Else
            ' This Else covers every non-zero Kaidate pass except level 1 with a positive
            ' SumKoryoMenseki(2). That includes level 1 passes where that sum is zero or less. The
            ' subsection and boundary blocks below sit inside it too, so neither prints when
            ' Kaidate is 0.
            If bpn = 2 And mh.SumKoryoMenseki(3) > 0 Then
                If mh.YukamensekiKoryoChk Then
                    tenkyokuLimit = tenkyokuLimit + 3
                    g.DrawLine(SPen, mh.PLeft, tenkyokuLimit, mh.PLeft + LW1, tenkyokuLimit)
                    tenkyokuLimit = tenkyokuLimit + 3

                    pstr = ml.ΠΫ
                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 1
                    cy = tenkyokuLimit - (ms.Height / 2)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                    ' Level 2 uses level 3's SumKoryoMenseki and the ratio JisinRyoku(3) /
                    ' JisinRyoku(2), truncated to four decimals.
                    pstr = Format(Fix(mh.SumKoryoMenseki(3) * 10000 * (1 - (mh.JisinRyoku(3) / mh.JisinRyoku(2)))) / 10000, ml.neh)
                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 74 - ms.Width
                    cy = tenkyokuLimit - (ms.Height / 2)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                    tenkyokuLimit = tenkyokuLimit + 3
                    pstr = ml.Πί
                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 1
                    cy = tenkyokuLimit - (ms.Height / 2)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                    ' Corrected level 2 area. Its TyokuKoryoHoseiMenseki is truncated to two
                    ' decimals before the addition.
                    pstr = Format(mh.TyokuYukaMenseki(2) + (Fix(mh.TyokuKoryoHoseiMenseki(2) * 100) / 100), ml.kfa) '面積
                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 74 - ms.Width
                    cy = tenkyokuLimit - (ms.Height / 2)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                End If
            End If

            ' The subsection is drawn only when the level has at least one row flagged 2.
            ' kyokaiUmu records whether any row is flagged 1 and decides the subsection's
            ' total label.
            If iYukaHojoKyokaiWakuChk(bpn) Then
                ' Both are cleared each time, because the scan below can only set them True.
                kyokaiUmu = False
                hojoUmu = False
                ' For bpn 1 no scan runs. Level 1 never reaches this block anyway, since its
                ' boundary flags stay False.
                If bpn = 2 Then
                    For pc = 1 To mh.YukaMaisu(2)
                        If mh.YukaSyuturyokuData2(pc, 9) = 1 Then
                            kyokaiUmu = True
                        ElseIf mh.YukaSyuturyokuData2(pc, 9) = 2 Then
                            hojoUmu = True
                        End If
                    Next
                ElseIf bpn = 3 Then
                    For pc = 1 To mh.YukaMaisu(3)
                        If mh.YukaSyuturyokuData3(pc, 9) = 1 Then
                            kyokaiUmu = True
                        ElseIf mh.YukaSyuturyokuData3(pc, 9) = 2 Then
                            hojoUmu = True
                        End If
                    Next
                End If

                tenkyokuLimit = tenkyokuLimit + 3
                ' Thin rule opening the subsection inside the same frame.
                g.DrawLine(SPen, mh.PLeft, tenkyokuLimit, mh.PLeft + LW1, tenkyokuLimit)
                ' Stepping back 1.5 here and later adding KaisuGaku * 3 + 5.5 puts the
                ' subsection total at rule + count * 3 + 4. That is 5.5 below the last
                ' subsection row.
                tenkyokuLimit = tenkyokuLimit - 1.5
                If mh.YukamensekiKoryoChk Then
                    ' The heading appears only with YukamensekiKoryoChk on, the same condition
                    ' under which the dimensions below are not drawn.
                    pstr = ml.Πΰ
                    ms = g.MeasureString(pstr, stFont, 3000, sf)
                    cx = mh.PLeft + 1
                    ' The heading is placed at tenkyokuLimit + 3, the y of the first subsection
                    ' row, in the left area the hidden dimensions would use.
                    cy = tenkyokuLimit + 3
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                End If

                ' KaisuGaku is reused here as the count of printed subsection rows, not
                ' skipped ones, and each row is placed at count * 3.
                KaisuGaku = 0
                ' Runs over the level's full row list again, including the 60-row cap if the main
                ' loop applied it, and prints only rows flagged 2.
                For pc = 1 To mh.YukaMaisu(bpn)
                    stSize = 9
                    stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                    If bpn = 2 Then
                        ' Only rows flagged 2 are listed. Continue For skips the others
                        ' without advancing the row count.
                        If mh.YukaSyuturyokuData2(pc, 9) < 2 Then
                            Continue For
                        End If
                        ' The count rises only for listed rows, so subsection rows sit 3 apart
                        ' with no gaps, starting at tenkyokuLimit + 3.
                        KaisuGaku = KaisuGaku + 1
                        If mh.YukaSyuturyokuData2(pc, 5) = 2 Then
                            ' Subsection cells get no Space padding. Right-aligning by measured
                            ' width still puts each number's right edge on its stop.
                            pstr = Format(mh.YukaSyuturyokuData2(pc, 0) / 1000, ml.neh)
                            ms = g.MeasureString(pstr, stFont, 3000, sf)
                            cx = mh.PLeft + 23 - ms.Width
                            cy = tenkyokuLimit + (KaisuGaku * 3)
                            ' With YukamensekiKoryoChk on, the dimension texts are measured
                            ' but not drawn, so only figures and member names show.
                            If Not mh.YukamensekiKoryoChk Then
                                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                            End If
                            pstr = Format(mh.YukaSyuturyokuData2(pc, 1) / 1000, ml.neh)
                            ms = g.MeasureString(pstr, stFont, 3000, sf)
                            cx = mh.PLeft + 46 - ms.Width
                            cy = tenkyokuLimit + (KaisuGaku * 3)
                            If Not mh.YukamensekiKoryoChk Then
                                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                            End If
                        ElseIf mh.YukaSyuturyokuData2(pc, 5) = 10 Then
                            ' In the level 2 subsection only the ml.nrj note exists. Names
                            ' matching ml.ppl get no note here.
                            If mh.YukaSyuturyokuData2(pc, 2) < 99999999 Then
                                If InStr(mh.YukaSyuturyokuData2(pc, 8), ml.nrj) > 0 Then
                                    stSize = 6
                                    stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                                    pstr = ml.ΞΑ & mh.MaxKoyaTakasa(2)
                                    ms = g.MeasureString(pstr, stFont, 3000, sf)
                                    cx = mh.PLeft + 1
                                    cy = tenkyokuLimit + (KaisuGaku * 3) + 1
                                    If Not mh.YukamensekiKoryoChk Then
                                        g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                                    End If
                                End If
                                ' This reset to 9 sits inside the column 2 gate. Outside the gate
                                ' the font is still 9 from the start of the row.
                                stSize = 9
                                stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                            End If
                            pstr = Format(mh.YukaSyuturyokuData2(pc, 0) / 1000, ml.neh)
                            ms = g.MeasureString(pstr, stFont, 3000, sf)
                            cx = mh.PLeft + 23 - ms.Width
                            cy = tenkyokuLimit + (KaisuGaku * 3)
                            If Not mh.YukamensekiKoryoChk Then
                                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                            End If
                            pstr = Format(mh.YukaSyuturyokuData2(pc, 1) / 1000, ml.neh)
                            ms = g.MeasureString(pstr, stFont, 3000, sf)
                            cx = mh.PLeft + 46 - ms.Width
                            cy = tenkyokuLimit + (KaisuGaku * 3)
                            If Not mh.YukamensekiKoryoChk Then
                                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                            End If
                        Else
                            stSize = 6
                            stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                            ' Text-only rows print column 1 at 6 points and are hidden, like the
                            ' dimensions, when YukamensekiKoryoChk is on.
                            pstr = mh.YukaSyuturyokuData2(pc, 1)
                            ms = g.MeasureString(pstr, stFont, 3000, sf)
                            cx = mh.PLeft + 1
                            cy = tenkyokuLimit + 0.5 + (KaisuGaku * 3)
                            If Not mh.YukamensekiKoryoChk Then
                                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                            End If
                        End If
                    ElseIf bpn = 3 Then
                        ' Level 3 lists only its rows flagged 2, in the same way.
                        If mh.YukaSyuturyokuData3(pc, 9) < 2 Then
                            Continue For
                        End If
                        KaisuGaku = KaisuGaku + 1
                        If mh.YukaSyuturyokuData3(pc, 5) = 2 Then
                            pstr = Format(mh.YukaSyuturyokuData3(pc, 0) / 1000, ml.neh)
                            ms = g.MeasureString(pstr, stFont, 3000, sf)
                            cx = mh.PLeft + 23 - ms.Width
                            cy = tenkyokuLimit + (KaisuGaku * 3)
                            If Not mh.YukamensekiKoryoChk Then
                                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                            End If
                            pstr = Format(mh.YukaSyuturyokuData3(pc, 1) / 1000, ml.neh)
                            ms = g.MeasureString(pstr, stFont, 3000, sf)
                            cx = mh.PLeft + 46 - ms.Width
                            cy = tenkyokuLimit + (KaisuGaku * 3)
                            If Not mh.YukamensekiKoryoChk Then
                                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                            End If
                        ElseIf mh.YukaSyuturyokuData3(pc, 5) = 10 Then
                            If InStr(mh.YukaSyuturyokuData3(pc, 8), ml.nrj) > 0 Then
                                stSize = 6
                                stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                                pstr = ml.ΞΑ & mh.MaxKoyaTakasa(3)
                                ms = g.MeasureString(pstr, stFont, 3000, sf)
                                cx = mh.PLeft + 1
                                cy = tenkyokuLimit + (KaisuGaku * 3) + 1
                                If Not mh.YukamensekiKoryoChk Then
                                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                                End If
                            End If
                            stSize = 9
                            stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                            pstr = Format(mh.YukaSyuturyokuData3(pc, 0) / 1000, ml.neh)
                            ms = g.MeasureString(pstr, stFont, 3000, sf)
                            cx = mh.PLeft + 23 - ms.Width
                            cy = tenkyokuLimit + (KaisuGaku * 3)
                            If Not mh.YukamensekiKoryoChk Then
                                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                            End If
                            pstr = Format(mh.YukaSyuturyokuData3(pc, 1) / 1000, ml.neh)
                            ms = g.MeasureString(pstr, stFont, 3000, sf)
                            cx = mh.PLeft + 46 - ms.Width
                            cy = tenkyokuLimit + (KaisuGaku * 3)
                            If Not mh.YukamensekiKoryoChk Then
                                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                            End If
                        Else
                            stSize = 6
                            stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                            pstr = mh.YukaSyuturyokuData3(pc, 1)
                            ms = g.MeasureString(pstr, stFont, 3000, sf)
                            cx = mh.PLeft + 1
                            cy = tenkyokuLimit + 0.5 + (KaisuGaku * 3)
                            If Not mh.YukamensekiKoryoChk Then
                                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                            End If
                        End If
                    End If

                    ' The figure cells print at 9 points whatever size the left-hand cells used.
                    stSize = 9
                    stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                    '荷重
                    If mh.YukamensekiKoryoChk Then
                        ' With YukamensekiKoryoChk on, the column 4, 6 and 7 figures print
                        ' negated. Unit weight and section modulus keep their sign.
                        If bpn = 2 Then
                            ' The value is negated before formatting, so a stored 120 is formatted
                            ' as -120 with the ml.neh pattern.
                            pstr = Format(-mh.YukaSyuturyokuData2(pc, 4), ml.neh)
                        ElseIf bpn = 3 Then
                            pstr = Format(-mh.YukaSyuturyokuData3(pc, 4), ml.neh)
                        End If
                    ElseIf bpn = 2 Then
                        pstr = Format(mh.YukaSyuturyokuData2(pc, 4), ml.neh)
                    ElseIf bpn = 3 Then
                        pstr = Format(mh.YukaSyuturyokuData3(pc, 4), ml.neh)
                    End If
                    ' Load is right-aligned on 74, without padding.
                    ms = g.MeasureString(pstr, stFont, 3000, sf)
                    cx = mh.PLeft + 74 - ms.Width
                    cy = tenkyokuLimit + (KaisuGaku * 3)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                    '単位重量
                    If bpn = 2 Then
                        If mh.YukaSyuturyokuData2(pc, 2) = 99999999 Then
                            pstr = ""
                        Else
                            pstr = Format(mh.YukaSyuturyokuData2(pc, 2) / 1000, ml.lmt)
                        End If
                    ElseIf bpn = 3 Then
                        pstr = Format(mh.YukaSyuturyokuData3(pc, 2) / 1000, ml.lmt)
                    End If
                    ms = g.MeasureString(pstr, stFont, 3000, sf)
                    cx = mh.PLeft + 94 - ms.Width
                    cy = tenkyokuLimit + (KaisuGaku * 3)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                    '重量
                    If mh.YukamensekiKoryoChk Then
                        If bpn = 2 Then
                            ' The missing-marker test reads the stored value before negation.
                            ' 99999999 therefore gives an empty cell, not a negative figure.
                            If mh.YukaSyuturyokuData2(pc, 6) = 99999999 Then
                                pstr = ""
                            Else
                                pstr = Format(-mh.YukaSyuturyokuData2(pc, 6), ml.lmt)
                            End If
                        ElseIf bpn = 3 Then
                            pstr = Format(-mh.YukaSyuturyokuData3(pc, 6), ml.lmt)
                        End If
                    ElseIf bpn = 2 Then
                        If mh.YukaSyuturyokuData2(pc, 6) = 99999999 Then
                            pstr = ""
                        Else
                            pstr = Format(mh.YukaSyuturyokuData2(pc, 6), ml.lmt)
                        End If
                    ElseIf bpn = 3 Then
                        pstr = Format(mh.YukaSyuturyokuData3(pc, 6), ml.lmt)
                    End If
                    ms = g.MeasureString(pstr, stFont, 3000, sf)
                    cx = mh.PLeft + 115 - ms.Width
                    cy = tenkyokuLimit + (KaisuGaku * 3)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                    '断面係数
                    If bpn = 2 Then
                        If mh.YukaSyuturyokuData2(pc, 3) = 99999999 Then
                            pstr = ""
                        Else
                            pstr = Format(mh.YukaSyuturyokuData2(pc, 3) / 1000, ml.lmt)
                        End If
                    ElseIf bpn = 3 Then
                        pstr = Format(mh.YukaSyuturyokuData3(pc, 3) / 1000, ml.lmt)
                    End If
                    ms = g.MeasureString(pstr, stFont, 3000, sf)
                    cx = mh.PLeft + 138 - ms.Width
                    cy = tenkyokuLimit + (KaisuGaku * 3)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                    '軸力
                    If mh.YukamensekiKoryoChk Then
                        If bpn = 2 Then
                            If mh.YukaSyuturyokuData2(pc, 7) = 99999999 Then
                                pstr = ""
                            Else
                                pstr = Format(-mh.YukaSyuturyokuData2(pc, 7), ml.lmt)
                            End If
                        ElseIf bpn = 3 Then
                            pstr = Format(-mh.YukaSyuturyokuData3(pc, 7), ml.lmt)
                        End If
                    ElseIf bpn = 2 Then
                        If mh.YukaSyuturyokuData2(pc, 7) = 99999999 Then
                            pstr = ""
                        Else
                            pstr = Format(mh.YukaSyuturyokuData2(pc, 7), ml.lmt)
                        End If
                    ElseIf bpn = 3 Then
                        pstr = Format(mh.YukaSyuturyokuData3(pc, 7), ml.lmt)
                    End If
                    ms = g.MeasureString(pstr, stFont, 3000, sf)
                    cx = mh.PLeft + 161 - ms.Width
                    cy = tenkyokuLimit + (KaisuGaku * 3)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                    '部材
                    stSize = 8
                    stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                    If bpn = 2 Then
                        ' Unlike the main table, column 8 is compared with ml.ҹ directly here,
                        ' with no Val test through bn.
                        If mh.YukaSyuturyokuData2(pc, 5) = 2 And mh.YukaSyuturyokuData2(pc, 8) = ml.ҹ Then
                            pstr = ml.ΠΥ
                        ElseIf mh.YukaSyuturyokuData2(pc, 5) = 2 And mh.YukaSyuturyokuData2(pc, 8) <> ml.ҹ Then
                            If Len(mh.YukaSyuturyokuData2(pc, 8)) > 3 Then
                                pstr = mh.YukaSyuturyokuData2(pc, 8)
                                TruncatePstrToByteLimit()
                                pstr = ml.ΠΦ & pstr
                            Else
                                pstr = ml.ΠΦ & mh.YukaSyuturyokuData2(pc, 8)
                            End If
                        ElseIf mh.YukaSyuturyokuData2(pc, 5) = 10 And mh.YukaSyuturyokuData2(pc, 7) = 99999999 Then
                            pstr = ml.lmc
                        ElseIf mh.YukaSyuturyokuData2(pc, 5) = 10 Then
                            If InStr(mh.YukaSyuturyokuData2(pc, 8), ml.nrj) > 0 Then
                                pstr = ml.ljr
                            Else
                                pstr = ml.mrc
                            End If
                        ElseIf mh.YukaSyuturyokuData2(pc, 5) = 500 And mh.YukaSyuturyokuData2(pc, 8) = ml.ҹ Then
                            pstr = ml.ΠΧ
                        ElseIf mh.YukaSyuturyokuData2(pc, 5) = 500 And mh.YukaSyuturyokuData2(pc, 8) <> ml.ҹ Then
                            If Len(mh.YukaSyuturyokuData2(pc, 8)) > 3 Then
                                pstr = mh.YukaSyuturyokuData2(pc, 8)
                                TruncatePstrToByteLimit()
                                pstr = ml.ΠΨ & pstr
                            Else
                                pstr = ml.ΠΨ & mh.YukaSyuturyokuData2(pc, 8)
                            End If
                        Else
                            If Len(mh.YukaSyuturyokuData2(pc, 8)) > 3 Then
                                pstr = mh.YukaSyuturyokuData2(pc, 8)
                                TruncatePstrToByteLimit()
                                pstr = ml.ΠΩ & pstr
                            Else
                                pstr = ml.ΠΩ & mh.YukaSyuturyokuData2(pc, 8)
                            End If
                        End If
                    ElseIf bpn = 3 Then
                        If mh.YukaSyuturyokuData3(pc, 5) = 2 And mh.YukaSyuturyokuData3(pc, 8) = ml.ҹ Then
                            pstr = ml.ΠΥ
                        ElseIf mh.YukaSyuturyokuData3(pc, 5) = 2 And mh.YukaSyuturyokuData3(pc, 8) <> ml.ҹ Then
                            If Len(mh.YukaSyuturyokuData3(pc, 8)) > 3 Then
                                pstr = mh.YukaSyuturyokuData3(pc, 8)
                                TruncatePstrToByteLimit()
                                pstr = ml.ΠΦ & pstr
                            Else
                                pstr = ml.ΠΦ & mh.YukaSyuturyokuData3(pc, 8)
                            End If
                        ElseIf mh.YukaSyuturyokuData3(pc, 5) = 10 Then
                            If InStr(mh.YukaSyuturyokuData3(pc, 8), ml.nrj) > 0 Then
                                pstr = ml.ljr
                            Else
                                pstr = ml.mrc
                            End If
                        Else
                            If Len(mh.YukaSyuturyokuData3(pc, 8)) > 3 Then
                                pstr = mh.YukaSyuturyokuData3(pc, 8)
                                TruncatePstrToByteLimit()
                                pstr = ml.ΠΩ & pstr
                            Else
                                pstr = ml.ΠΩ & mh.YukaSyuturyokuData3(pc, 8)
                            End If
                        End If
                    End If
                    ' Member text is left-aligned at 163, at the same y as the row's figures.
                    cx = mh.PLeft + 163
                    cy = tenkyokuLimit + (KaisuGaku * 3)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                    stSize = 9
                    stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
                Next

                tenkyokuLimit = tenkyokuLimit + (KaisuGaku * 3) + 5.5
                ' The total label starts from a level text, ml.lhr for level 2 and ml.nzp for
                ' level 3. Only the YukamensekiKoryoChk branch below keeps that text.
                If bpn = 2 Then pstr = ml.lhr
                If bpn = 3 Then pstr = ml.nzp
                ' With the flag on, the label is empty when any row is flagged 1; otherwise it
                ' is the level text plus ml.Πα. With the flag off, it is always
                ' ml.Πβ.
                If mh.YukamensekiKoryoChk Then
                    ' kyokaiUmu is an Object holding a Boolean, and this compares its value.
                    If kyokaiUmu = True Then
                        pstr = ""
                    Else
                        pstr = pstr & ml.Πα
                    End If
                Else
                    pstr = ml.Πβ
                End If
                ms = g.MeasureString(pstr, stFont, 3000, sf)
                cx = mh.PLeft + 1
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                If mh.YukamensekiKoryoChk Then
                    ' With the flag on, the subsection total takes TyokuKoryoMenseki out of
                    ' the level area; with it off, it adds it in. The load totals follow the
                    ' same sign with the DSub sums, for example 300 - 40 = 260 versus 300 + 40
                    ' = 340.
                    pstr = Format(mh.TyokuYukaMenseki(bpn) + mh.TyokuKoryoHoseiMenseki(bpn) - mh.TyokuKoryoMenseki(bpn), ml.kfa)
                Else
                    pstr = Format(mh.TyokuYukaMenseki(bpn) + mh.TyokuKoryoMenseki(bpn), ml.kfa)
                End If
                ms = g.MeasureString(pstr, stFont, 3000, sf)
                cx = mh.PLeft + 74 - ms.Width
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                If mh.YukamensekiKoryoChk Then
                    pstr = Format(mh.SumNX(bpn) - mh.SumNXDSub(bpn), ml.lmt)
                Else
                    pstr = Format(mh.SumNX(bpn) + mh.SumNXDSub(bpn), ml.lmt)
                End If
                ms = g.MeasureString(pstr, stFont, 3000, sf)
                cx = mh.PLeft + 115 - ms.Width
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                If mh.YukamensekiKoryoChk Then
                    pstr = Format(mh.SumNY(bpn) - mh.SumNYDSub(bpn), ml.lmt)
                Else
                    pstr = Format(mh.SumNY(bpn) + mh.SumNYDSub(bpn), ml.lmt)
                End If
                ms = g.MeasureString(pstr, stFont, 3000, sf)
                cx = mh.PLeft + 161 - ms.Width
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
            End If

            ' The boundary subtotal is drawn only when the level has a row flagged 1. It
            ' prints the Sub sums for area, NX and NY.
            If iYukaKyokaiWakuChk(bpn) Then
                ' The boundary subtotal opens the same way: step 3, a thin rule, step 3.
                tenkyokuLimit = tenkyokuLimit + 3
                g.DrawLine(SPen, mh.PLeft, tenkyokuLimit, mh.PLeft + LW1, tenkyokuLimit)
                tenkyokuLimit = tenkyokuLimit + 3

                ' ml.Πγ labels the boundary subtotal row.
                pstr = ml.Πγ
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 1
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                ' SumYukaMensekiSub holds the level's boundary area. The summary rows below use
                ' the same value for levels 2 and 3 when they have boundary rows.
                pstr = Format(mh.SumYukaMensekiSub(bpn), ml.kfa)
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 74 - ms.Width
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                pstr = Format(mh.SumNXSub(bpn), ml.lmt)
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 115 - ms.Width
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                pstr = Format(mh.SumNYSub(bpn), ml.lmt)
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 161 - ms.Width
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
            End If
        End If

        '段
        If mh.Kaidate = 0 Then
        Else
            ' Kaidate chooses which summary rows follow. Kaidate 1: the level 1 pass prints
            ' levels 1 and 2 plus the total, and the level 2 pass prints none. Kaidate 2: the
            ' level 1 pass prints levels 1, 2 and 3 plus the total, the level 2 pass starts at
            ' L4 and prints levels 2 and 3 plus the total, and the level 3 pass prints none.
            If mh.Kaidate = 1 Then
                If bpn = 2 Then
                    GoTo L5
                End If
            ElseIf mh.Kaidate = 2 Then
                If bpn = 3 Then
                    GoTo L5
                ElseIf bpn = 2 Then
                    GoTo L4
                End If
            End If

            '段間罫線
            tenkyokuLimit = tenkyokuLimit + 3
            ' First summary row, which shows the level as the upper level. For Kaidate 1 and 2 it
            ' is reached only on the level 1 pass, because level 2 and 3 passes jump to L4 or L5
            ' above.
            g.DrawLine(SPen, mh.PLeft, tenkyokuLimit, mh.PLeft + LW1, tenkyokuLimit)
            tenkyokuLimit = tenkyokuLimit + 3

            '単位
            If mh.OmomiChk Then
                ' OmomiChk chooses the weighted label ml.Πδ or the plain ml.Πε. The same flag
                ' decides whether the factor cells and weighted products appear in this row.
                pstr = ml.Πδ
            Else
                pstr = ml.Πε
            End If

            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 1
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            If mh.OmomiChk Then
                If mh.YukamensekiKoryoChk Then
                    ' When KoyauraSakujoMenseki is non-zero, the area cell shows this level's
                    ' area and TyokuKoyaMenseki of the next level, wrapped in ml.lpv,
                    ' Πζ and lpw. bpn + 1 indexes the next level, so the arrays need an entry
                    ' one past bpn.
                    If mh.KoyauraSakujoMenseki(bpn) = 0 Then
                        pstr = Format(mh.TyokuYukaMenseki(bpn) + mh.TyokuKoryoHoseiMenseki(bpn), ml.kfa)
                    Else
                        pstr = ml.lpv & Format(mh.TyokuYukaMenseki(bpn) + mh.TyokuKoryoHoseiMenseki(bpn), ml.kfa) & ml.Πζ & Format(mh.TyokuKoyaMenseki(bpn + 1), ml.kfa) & ml.lpw
                    End If
                ElseIf mh.KoyauraSakujoMenseki(bpn) = 0 Then
                    ' Without the correction flag the area is TyokuYukaMenseki alone.
                    pstr = Format(mh.TyokuYukaMenseki(bpn), ml.kfa)  '面積
                Else
                    pstr = ml.lpv & Format(mh.TyokuYukaMenseki(bpn), ml.kfa) & ml.Πζ & Format(mh.TyokuKoyaMenseki(bpn + 1), ml.kfa) & ml.lpw
                End If
                ' Padded to 17 by the count from mh.StringByteLength.LenB rather than Len.
                pstr = Space(17 - mh.StringByteLength.LenB(pstr)) & pstr

                ms = g.MeasureString(pstr, stFont, 1000, sf)
                ' The area ends on 53 and the factor text below begins there, so the two read as
                ' one cell.
                cx = mh.PLeft + 53 - ms.Width
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                ' YaneYukaJuryoChk chooses between YukaJuryo formatted with kfa after Πη, and
                ' the raw value after Πι.
                If mh.YaneYukaJuryoChk Then
                    pstr = ml.Πη & Format(mh.YukaJuryo(1), ml.kfa) & ml.Πθ
                Else
                    pstr = ml.Πι & mh.YukaJuryo(1) & ml.Πθ
                End If
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 53
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
            End If

            If mh.YukamensekiKoryoChk Then
                If mh.OmomiChk Then
                    ' Weighted product of area plus correction minus the next level's deducted
                    ' area. For example, (50 + 2 - 4) * 1.2 = 57.6.
                    pstr = Format((mh.TyokuYukaMenseki(bpn) + mh.TyokuKoryoHoseiMenseki(bpn) - mh.TyokuKoyaMenseki(bpn + 1)) * mh.YukaJuryo(1), ml.kfa)
                Else
                    pstr = Format(mh.TyokuYukaMenseki(bpn) + mh.TyokuKoryoHoseiMenseki(bpn) - mh.TyokuKoyaMenseki(bpn + 1), ml.kfa)
                End If
            ElseIf mh.OmomiChk Then
                ' Without the correction flag the weighted area is (TyokuYukaMenseki - next
                ' level's TyokuKoyaMenseki) * YukaJuryo(1). For example, (50 - 4) * 1.2 = 55.2.
                pstr = Format((mh.TyokuYukaMenseki(bpn) - mh.TyokuKoyaMenseki(bpn + 1)) * mh.YukaJuryo(1), ml.kfa)
            Else
                ' Unweighted, the value is the same difference with no factor.
                pstr = Format(mh.TyokuYukaMenseki(bpn) - mh.TyokuKoyaMenseki(bpn + 1), ml.kfa)
            End If

            pstr = Space(10 - Len(pstr)) & pstr
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            ' The area total is right-aligned on 79, past the area-and-factor cell that ends at 53
            ' when OmomiChk is on.
            cx = mh.PLeft + 79 - ms.Width
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            '短辺荷重
            If mh.OmomiChk Then
                ' With OmomiChk the raw NX goes on 97 with the factor text right after it, and the
                ' product goes on 125 below.
                pstr = Format(mh.SumNX(bpn), ml.lmt)
                pstr = Space(10 - Len(pstr)) & pstr
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 97 - ms.Width
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                If mh.YaneYukaJuryoChk Then
                    pstr = ml.Πη & Format(mh.YukaJuryo(1), ml.kfa) & ml.Πθ
                Else
                    pstr = ml.Πι & mh.YukaJuryo(1) & ml.Πθ
                End If
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 97
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
            End If
            ' Weighted NX, for example 120 * 1.2 = 144, lands at 125. Without OmomiChk, the
            ' raw SumNX goes there.
            If mh.OmomiChk Then
                pstr = Format(mh.SumNX(bpn) * mh.YukaJuryo(1), ml.lmt)
            Else
                pstr = Format(mh.SumNX(bpn), ml.lmt)
            End If

            pstr = Space(10 - Len(pstr)) & pstr
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 125 - ms.Width
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            '長辺荷重
            If mh.OmomiChk Then
                ' NY follows the same pattern: 143 for the raw value and factor, 174 for the
                ' product.
                pstr = Format(mh.SumNY(bpn), ml.lmt)
                pstr = Space(10 - Len(pstr)) & pstr
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 143 - ms.Width
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                If mh.YaneYukaJuryoChk Then
                    pstr = ml.Πη & Format(mh.YukaJuryo(1), ml.kfa) & ml.Πθ
                Else
                    pstr = ml.Πι & mh.YukaJuryo(1) & ml.Πθ
                End If
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 143
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
            End If
            If mh.OmomiChk Then
                pstr = Format(mh.SumNY(bpn) * mh.YukaJuryo(1), ml.lmt)
            Else
                pstr = Format(mh.SumNY(bpn), ml.lmt)
            End If

            pstr = Space(10 - Len(pstr)) & pstr
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 174 - ms.Width
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

' Kaidate 2 on the level 2 pass enters here, so for that pass this is the first summary row.
L4:
            '段間線
            tenkyokuLimit = tenkyokuLimit + 3
            ' This rule separates the first and second summary rows. On a Kaidate 2 level 2 pass
            ' it opens the summary instead.
            g.DrawLine(SPen, mh.PLeft, tenkyokuLimit, mh.PLeft + LW1, tenkyokuLimit)
            tenkyokuLimit = tenkyokuLimit + 3

            ' Πκ labels level 2 as the lower level of the level 1 pass, and Πδ labels level 2
            ' as the upper level of its own pass.
            If mh.OmomiChk Then
                If bpn = 1 Then
                    pstr = ml.Πκ
                ElseIf bpn = 2 Then
                    pstr = ml.Πδ
                End If
            Else
                ' Without OmomiChk the second row uses ml.Πλ on either pass.
                pstr = ml.Πλ
            End If
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 1
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            If mh.OmomiChk Then
                If mh.YukamensekiKoryoChk Then
                    ' For bpn 2, this row is level 2 itself and uses YukaJuryo(1). For bpn 1,
                    ' it is level 2 as the lower level and uses YukaJuryo(0), with
                    ' SumYukaMensekiSub(2) replacing the area when level 2 has boundary rows.
                    If bpn = 2 Then
                        If mh.KoyauraSakujoMenseki(2) = 0 Then
                            pstr = Format(mh.TyokuYukaMenseki(2) + mh.TyokuKoryoHoseiMenseki(2), ml.kfa)    '面積
                        Else
                            pstr = ml.lpv & Format(mh.TyokuYukaMenseki(2) + mh.TyokuKoryoHoseiMenseki(2), ml.kfa) & ml.Πζ & Format(mh.TyokuKoyaMenseki(3), ml.kfa) & ml.lpw
                        End If
                    ElseIf iYukaKyokaiWakuChk(2) Then
                        ' When level 2 has boundary rows, its boundary subtotal replaces the
                        ' computed area in the lower-level role.
                        pstr = Format(mh.SumYukaMensekiSub(2), ml.kfa)
                    ElseIf mh.KoyauraSakujoMenseki(2) = 0 Then
                        pstr = Format(mh.TyokuYukaMenseki(2) + mh.TyokuKoryoHoseiMenseki(2) - mh.TyokuKoryoMenseki(2), ml.kfa)
                    Else
                        pstr = ml.lpv & Format(mh.TyokuYukaMenseki(2) + mh.TyokuKoryoHoseiMenseki(2) - mh.TyokuKoryoMenseki(2), ml.kfa) & ml.Πζ & Format(mh.TyokuKoyaMenseki(3), ml.kfa) & ml.lpw
                    End If
                ElseIf bpn = 2 Then
                    If mh.KoyauraSakujoMenseki(bpn) = 0 Then
                        pstr = Format(mh.TyokuYukaMenseki(bpn) + mh.TyokuKoryoMenseki(bpn), ml.kfa)   '面積
                    Else
                        pstr = ml.lpv & Format(mh.TyokuYukaMenseki(bpn) + mh.TyokuKoryoMenseki(bpn), ml.kfa) & ml.Πζ & Format(mh.TyokuKoyaMenseki(bpn + 1), ml.kfa) & ml.lpw
                    End If
                ElseIf iYukaKyokaiWakuChk(2) Then
                    ' bpn + 1 is 2 here, so the level 1 pass reads level 2's boundary area or its
                    ' plain TyokuYukaMenseki.
                    pstr = Format(mh.SumYukaMensekiSub(bpn + 1), ml.kfa)
                Else
                    pstr = Format(mh.TyokuYukaMenseki(bpn + 1), ml.kfa)
                End If
                pstr = Space(17 - mh.StringByteLength.LenB(pstr)) & pstr
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 53 - ms.Width
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                ' The factor matches the area: YukaJuryo(1) when level 2 is the upper level,
                ' YukaJuryo(0) when it is the lower one.
                If bpn = 2 Then
                    If mh.YaneYukaJuryoChk Then
                        pstr = ml.Πη & Format(mh.YukaJuryo(1), ml.kfa) & ml.Πθ
                    Else
                        pstr = ml.Πι & mh.YukaJuryo(1) & ml.Πθ
                    End If
                ElseIf mh.YaneYukaJuryoChk Then
                    pstr = ml.Πη & Format(mh.YukaJuryo(0), ml.kfa) & ml.Πθ
                Else
                    pstr = ml.Πι & mh.YukaJuryo(0) & ml.Πθ
                End If
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 53
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
            End If

            ' The value on 79 is chosen by the same flags as the area cell, and is multiplied by
            ' the level's factor when OmomiChk is on.
            If mh.OmomiChk Then
                If mh.YukamensekiKoryoChk Then
                    If bpn = 2 Then
                        If mh.KoyauraSakujoMenseki(bpn) = 0 Then
                            pstr = Format((mh.TyokuYukaMenseki(bpn) + mh.TyokuKoryoHoseiMenseki(bpn)) * mh.YukaJuryo(1), ml.kfa)
                        Else
                            pstr = Format((mh.TyokuYukaMenseki(bpn) + mh.TyokuKoryoHoseiMenseki(bpn) - mh.TyokuKoyaMenseki(bpn + 1)) * mh.YukaJuryo(1), ml.kfa)
                        End If
                    ElseIf iYukaKyokaiWakuChk(2) Then
                        ' Boundary area times the lower-level factor; for example, 40 * 1.0 = 40.
                        pstr = Format(mh.SumYukaMensekiSub(2) * mh.YukaJuryo(0), ml.kfa)
                    Else
                        pstr = Format((mh.TyokuYukaMenseki(bpn + 1) + mh.TyokuKoryoHoseiMenseki(bpn + 1) - mh.TyokuKoryoMenseki(bpn + 1)) * mh.YukaJuryo(0), ml.kfa)
                    End If
                ElseIf bpn = 2 Then
                    If mh.KoyauraSakujoMenseki(bpn) = 0 Then
                        pstr = Format((mh.TyokuYukaMenseki(2) + mh.TyokuKoryoMenseki(2)) * mh.YukaJuryo(1), ml.kfa)
                    Else
                        pstr = Format((mh.TyokuYukaMenseki(2) + mh.TyokuKoryoMenseki(2) - mh.TyokuKoyaMenseki(2)) * mh.YukaJuryo(1), ml.kfa)
                    End If
                ElseIf iYukaKyokaiWakuChk(2) Then
                    pstr = Format(mh.SumYukaMensekiSub(bpn + 1) * mh.YukaJuryo(0), ml.kfa)
                Else
                    ' Plain lower-level area times YukaJuryo(0).
                    pstr = Format(mh.TyokuYukaMenseki(bpn + 1) * mh.YukaJuryo(0), ml.kfa)
                End If
            ElseIf mh.YukamensekiKoryoChk Then
                If bpn = 2 Then
                    If mh.KoyauraSakujoMenseki(bpn) = 0 Then
                        pstr = Format(mh.TyokuYukaMenseki(bpn) + mh.TyokuKoryoHoseiMenseki(bpn), ml.kfa)
                    Else
                        pstr = Format(mh.TyokuYukaMenseki(bpn) + mh.TyokuKoryoHoseiMenseki(bpn) - mh.TyokuKoyaMenseki(bpn + 1), ml.kfa)
                    End If
                ElseIf iYukaKyokaiWakuChk(2) Then
                    pstr = Format(mh.SumYukaMensekiSub(2), ml.kfa)
                Else
                    pstr = Format(mh.TyokuYukaMenseki(bpn + 1) + mh.TyokuKoryoHoseiMenseki(bpn + 1) - mh.TyokuKoryoMenseki(bpn + 1), ml.kfa)
                End If
            ElseIf bpn = 2 Then
                If mh.KoyauraSakujoMenseki(bpn) = 0 Then
                    pstr = Format(mh.TyokuYukaMenseki(2) + mh.TyokuKoryoMenseki(2), ml.kfa)
                Else
                    pstr = Format(mh.TyokuYukaMenseki(2) + mh.TyokuKoryoMenseki(2) - mh.TyokuKoyaMenseki(2), ml.kfa)
                End If
            ElseIf iYukaKyokaiWakuChk(2) Then
                pstr = Format(mh.SumYukaMensekiSub(bpn + 1), ml.kfa)
            Else
                pstr = Format(mh.TyokuYukaMenseki(bpn + 1), ml.kfa)
            End If

            pstr = Space(10 - Len(pstr)) & pstr
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 79 - ms.Width
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            ' For bpn 2, NX is level 2's own SumNX, plus SumNXDSub(2) when YukamensekiKoryoChk
            ' is off. For bpn 1, it is level 2's SumNXSub.
            If mh.OmomiChk Then
                If bpn = 2 Then
                    If mh.YukamensekiKoryoChk Then
                        pstr = Format(mh.SumNX(2), ml.lmt)
                    Else
                        pstr = Format(mh.SumNX(2) + mh.SumNXDSub(2), ml.lmt)
                    End If
                Else
                    pstr = Format(mh.SumNXSub(bpn + 1), ml.lmt)
                End If
                pstr = Space(10 - Len(pstr)) & pstr
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 97 - ms.Width
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                If bpn = 2 Then
                    If mh.YaneYukaJuryoChk Then
                        pstr = ml.Πη & Format(mh.YukaJuryo(1), ml.kfa) & ml.Πθ
                    Else
                        pstr = ml.Πι & mh.YukaJuryo(1) & ml.Πθ
                    End If
                ElseIf mh.YaneYukaJuryoChk Then
                    pstr = ml.Πη & Format(mh.YukaJuryo(0), ml.kfa) & ml.Πθ
                Else
                    pstr = ml.Πι & mh.YukaJuryo(0) & ml.Πθ
                End If
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 97
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
            End If

            ' Weighted NX on 125. For level 2 as the upper level with the flag off, it is
            ' (SumNX(2) + SumNXDSub(2)) * YukaJuryo(1); for example, (300 + 40) * 1.2 = 408.
            If mh.OmomiChk Then
                If bpn = 2 Then
                    If mh.YukamensekiKoryoChk Then
                        pstr = Format(mh.SumNX(2) * mh.YukaJuryo(1), ml.lmt)
                    Else
                        pstr = Format((mh.SumNX(2) + mh.SumNXDSub(2)) * mh.YukaJuryo(1), ml.lmt)
                    End If
                Else
                    ' On the level 1 pass, this is level 2's boundary NX times the lower-level
                    ' factor.
                    pstr = Format(mh.SumNXSub(bpn + 1) * mh.YukaJuryo(0), ml.lmt)
                End If
            ElseIf bpn = 2 Then
                If mh.YukamensekiKoryoChk Then
                    pstr = Format(mh.SumNX(2), ml.lmt)
                Else
                    pstr = Format(mh.SumNX(2) + mh.SumNXDSub(2), ml.lmt)
                End If
            Else
                pstr = Format(mh.SumNXSub(bpn + 1), ml.lmt)
            End If
            pstr = Space(10 - Len(pstr)) & pstr
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 125 - ms.Width
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            ' NY repeats the NX choices for the same row, at 143 and 174.
            If mh.OmomiChk Then
                If bpn = 2 Then
                    If mh.YukamensekiKoryoChk Then
                        pstr = Format(mh.SumNY(2), ml.lmt)
                    Else
                        pstr = Format(mh.SumNY(2) + mh.SumNYDSub(2), ml.lmt)
                    End If
                Else
                    pstr = Format(mh.SumNYSub(bpn + 1), ml.lmt)
                End If
                pstr = Space(10 - Len(pstr)) & pstr
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 143 - ms.Width
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                If bpn = 2 Then
                    If mh.YaneYukaJuryoChk Then
                        pstr = ml.Πη & Format(mh.YukaJuryo(1), ml.kfa) & ml.Πθ
                    Else
                        pstr = ml.Πι & mh.YukaJuryo(1) & ml.Πθ
                    End If
                ElseIf mh.YaneYukaJuryoChk Then
                    pstr = ml.Πη & Format(mh.YukaJuryo(0), ml.kfa) & ml.Πθ
                Else
                    pstr = ml.Πι & mh.YukaJuryo(0) & ml.Πθ
                End If
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 143
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
            End If

            If mh.OmomiChk Then
                If bpn = 2 Then
                    If mh.YukamensekiKoryoChk Then
                        pstr = Format(mh.SumNY(2) * mh.YukaJuryo(1), ml.lmt)
                    Else
                        pstr = Format((mh.SumNY(2) + mh.SumNYDSub(2)) * mh.YukaJuryo(1), ml.lmt)
                    End If
                Else
                    pstr = Format(mh.SumNYSub(bpn + 1) * mh.YukaJuryo(0), ml.lmt)
                End If
            ElseIf bpn = 2 Then
                If mh.YukamensekiKoryoChk Then
                    pstr = Format(mh.SumNY(2), ml.lmt)
                Else
                    pstr = Format(mh.SumNY(2) + mh.SumNYDSub(2), ml.lmt)
                End If
            Else
                pstr = Format(mh.SumNYSub(bpn + 1), ml.lmt)
            End If
            pstr = Space(10 - Len(pstr)) & pstr
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 174 - ms.Width
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            '１段の場合には二段目は表示しない
            If Not (mh.Kaidate = 1 AndAlso bpn = 1) Then
                '段間線
                tenkyokuLimit = tenkyokuLimit + 3
                ' This third summary row is always level 3. It is skipped only for Kaidate 1
                ' on the level 1 pass, where only levels 1 and 2 are summed.
                g.DrawLine(SPen, mh.PLeft, tenkyokuLimit, mh.PLeft + LW1, tenkyokuLimit)
                tenkyokuLimit = tenkyokuLimit + 3

                ' Third-row label: ml.Πμ when weighted, ml.Πν when not.
                If mh.OmomiChk Then
                    pstr = ml.Πμ
                Else
                    pstr = ml.Πν
                End If
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 1
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                If mh.OmomiChk Then
                    If mh.YukamensekiKoryoChk Then
                        ' With boundary rows, level 3's area is SumYukaMensekiSub(3). It is
                        ' wrapped with TyokuKoyaMenseki(3) when KoyauraSakujoMenseki(3) is
                        ' non-zero.
                        If iYukaKyokaiWakuChk(3) Then
                            If mh.KoyauraSakujoMenseki(3) = 0 Then
                                pstr = Format(mh.SumYukaMensekiSub(3), ml.kfa)    '面積
                            Else
                                pstr = ml.lpv & Format(mh.SumYukaMensekiSub(3), ml.kfa) & ml.Πζ & Format(mh.TyokuKoyaMenseki(3), ml.kfa) & ml.lpw
                            End If
                        Else
                            ' Without boundary rows, the corrected case subtracts
                            ' TyokuKoryoMenseki(3) from TyokuYukaMenseki(3).
                            pstr = Format(mh.TyokuYukaMenseki(3) - mh.TyokuKoryoMenseki(3), ml.kfa)   '面積
                        End If
                    ElseIf iYukaKyokaiWakuChk(3) Then
                        pstr = Format(mh.SumYukaMensekiSub(3), ml.kfa)    '面積
                    Else
                        pstr = Format(mh.TyokuYukaMenseki(3), ml.kfa)   '面積
                    End If

                    pstr = Space(17 - mh.StringByteLength.LenB(pstr)) & pstr
                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 53 - ms.Width
                    cy = tenkyokuLimit - (ms.Height / 2)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                    ' Both branches use YukaJuryo(0), because level 3 is always weighted as a
                    ' lower level.
                    If bpn = 2 Then
                        If mh.YaneYukaJuryoChk Then
                            pstr = ml.Πη & Format(mh.YukaJuryo(0), ml.kfa) & ml.Πθ
                        Else
                            pstr = ml.Πι & mh.YukaJuryo(0) & ml.Πθ
                        End If
                    ElseIf mh.YaneYukaJuryoChk Then
                        pstr = ml.Πη & Format(mh.YukaJuryo(0), ml.kfa) & ml.Πθ
                    Else
                        pstr = ml.Πι & mh.YukaJuryo(0) & ml.Πθ
                    End If

                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 53
                    cy = tenkyokuLimit - (ms.Height / 2)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                End If

                ' The product on 79 uses the boundary area when level 3 has boundary rows, and
                ' otherwise TyokuYukaMenseki(3) less TyokuKoryoMenseki(3). When weighted it is
                ' multiplied by YukaJuryo(0); for example, (30 - 5) * 1.0 = 25.
                If mh.OmomiChk Then
                    If iYukaKyokaiWakuChk(3) Then
                        pstr = Format(mh.SumYukaMensekiSub(3) * mh.YukaJuryo(0), ml.kfa)
                    Else
                        pstr = Format((mh.TyokuYukaMenseki(3) - mh.TyokuKoryoMenseki(3)) * mh.YukaJuryo(0), ml.kfa)
                    End If
                ElseIf iYukaKyokaiWakuChk(3) Then
                    pstr = Format(mh.SumYukaMensekiSub(3), ml.kfa)
                Else
                    pstr = Format(mh.TyokuYukaMenseki(3) - mh.TyokuKoryoMenseki(3), ml.kfa)
                End If

                pstr = Space(10 - Len(pstr)) & pstr
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 79 - ms.Width
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                If mh.OmomiChk Then
                    ' bpn + 1 for bpn 2 and bpn + 2 for bpn 1 both read level 3.
                    If bpn = 2 Then
                        pstr = Format(mh.SumNXSub(bpn + 1), ml.lmt)
                    Else
                        pstr = Format(mh.SumNXSub(bpn + 2), ml.lmt)
                    End If
                    pstr = Space(10 - Len(pstr)) & pstr
                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 97 - ms.Width
                    cy = tenkyokuLimit - (ms.Height / 2)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                    If bpn = 2 Then
                        If mh.YaneYukaJuryoChk Then
                            pstr = ml.Πη & Format(mh.YukaJuryo(0), ml.kfa) & ml.Πθ
                        Else
                            pstr = ml.Πι & mh.YukaJuryo(0) & ml.Πθ
                        End If
                    ElseIf mh.YaneYukaJuryoChk Then
                        pstr = ml.Πη & Format(mh.YukaJuryo(0), ml.kfa) & ml.Πθ
                    Else
                        pstr = ml.Πι & mh.YukaJuryo(0) & ml.Πθ
                    End If
                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 97
                    cy = tenkyokuLimit - (ms.Height / 2)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                End If

                If mh.OmomiChk Then
                    If bpn = 2 Then
                        pstr = Format(mh.SumNXSub(bpn + 1) * mh.YukaJuryo(0), ml.lmt)
                    Else
                        pstr = Format(mh.SumNXSub(bpn + 2) * mh.YukaJuryo(0), ml.lmt)
                    End If
                ElseIf bpn = 2 Then
                    pstr = Format(mh.SumNXSub(bpn + 1), ml.lmt)
                Else
                    pstr = Format(mh.SumNXSub(bpn + 2), ml.lmt)
                End If
                pstr = Space(10 - Len(pstr)) & pstr
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 125 - ms.Width
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                If mh.OmomiChk Then
                    If bpn = 2 Then
                        pstr = Format(mh.SumNYSub(bpn + 1), ml.lmt)
                    Else
                        pstr = Format(mh.SumNYSub(bpn + 2), ml.lmt)
                    End If
                    pstr = Space(10 - Len(pstr)) & pstr
                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 143 - ms.Width
                    cy = tenkyokuLimit - (ms.Height / 2)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

                    If bpn = 2 Then
                        If mh.YaneYukaJuryoChk Then
                            pstr = ml.Πη & Format(mh.YukaJuryo(0), ml.kfa) & ml.Πθ
                        Else
                            pstr = ml.Πι & mh.YukaJuryo(0) & ml.Πθ
                        End If
                    ElseIf mh.YaneYukaJuryoChk Then
                        pstr = ml.Πη & Format(mh.YukaJuryo(0), ml.kfa) & ml.Πθ
                    Else
                        pstr = ml.Πι & mh.YukaJuryo(0) & ml.Πθ
                    End If
                    ms = g.MeasureString(pstr, stFont, 1000, sf)
                    cx = mh.PLeft + 143
                    cy = tenkyokuLimit - (ms.Height / 2)
                    g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
                End If

                If mh.OmomiChk Then
                    If bpn = 2 Then
                        pstr = Format(mh.SumNYSub(bpn + 1) * mh.YukaJuryo(0), ml.lmt)
                    Else
                        pstr = Format(mh.SumNYSub(bpn + 2) * mh.YukaJuryo(0), ml.lmt)
                    End If
                ElseIf bpn = 2 Then
                    pstr = Format(mh.SumNYSub(bpn + 1), ml.lmt)
                Else
                    pstr = Format(mh.SumNYSub(bpn + 2), ml.lmt)
                End If
                pstr = Space(10 - Len(pstr)) & pstr
                ms = g.MeasureString(pstr, stFont, 1000, sf)
                cx = mh.PLeft + 174 - ms.Width
                cy = tenkyokuLimit - (ms.Height / 2)
                g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
            End If

            '合計
            tenkyokuLimit = tenkyokuLimit + 3
            ' The grand total opens after a thin rule, like the rows above it.
            g.DrawLine(SPen, mh.PLeft, tenkyokuLimit, mh.PLeft + LW1, tenkyokuLimit)
            tenkyokuLimit = tenkyokuLimit + 3

            ' Grand total row: the label, ml.Ππ right-aligned at 64, then the summed
            ' area at 79 and the summed loads at 125 and 174.
            If mh.OmomiChk Then
                ' The total is labelled ml.Πξ or ml.Πο, chosen by OmomiChk.
                pstr = ml.Πξ
            Else
                pstr = ml.Πο
            End If
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 1
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            ' ml.Ππ is right-aligned on 64, between the label and the total area on 79.
            pstr = ml.Ππ
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 64 - ms.Width
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            '面積
            If mh.OmomiChk Then
                ' Weighted total = upper level * YukaJuryo(1) + each lower level *
                ' YukaJuryo(0). With Kaidate 1, 60 * 1.2 + 40 * 1.0 = 112.
                If mh.YukamensekiKoryoChk Then
                    If mh.Kaidate = 1 Then
                        ' When level 2 or level 3 has boundary rows, the lower levels use
                        ' SumYukaMensekiSub instead of TyokuYukaMenseki and its corrections.
                        If iYukaKyokaiWakuChk(2) Or iYukaKyokaiWakuChk(3) Then
                            ' Kaidate 1 with boundary rows: SumYukaMensekiSub(2) times
                            ' YukaJuryo(0), plus level 1's SumYukaMenseki with its correction less
                            ' KoyauraSakujoMenseki, times YukaJuryo(1). For example, 40 * 1.0 +
                            ' (60 + 2 - 3) * 1.2 = 110.8.
                            pstr = Format(mh.SumYukaMensekiSub(2) * mh.YukaJuryo(0) + (mh.SumYukaMenseki(1) + mh.SumKoryoHoseiMenseki(1) - mh.KoyauraSakujoMenseki(1)) * mh.YukaJuryo(1), ml.kfa)
                        Else
                            pstr = Format((mh.TyokuYukaMenseki(2) - mh.TyokuKoryoMenseki(2)) * mh.YukaJuryo(0) + (mh.TyokuYukaMenseki(1) + mh.TyokuKoryoHoseiMenseki(1) - mh.TyokuKoyaMenseki(1)) * mh.YukaJuryo(1), ml.kfa)
                        End If
                    ElseIf mh.Kaidate = 2 Then
                        ' For Kaidate 2, the level 1 pass sums three levels and the level 2 pass
                        ' sums levels 2 and 3, each upper level at YukaJuryo(1) and each lower
                        ' level at YukaJuryo(0).
                        If iYukaKyokaiWakuChk(2) Or iYukaKyokaiWakuChk(3) Then
                            If bpn = 1 Then
                                pstr = Format((mh.TyokuYukaMenseki(1) + mh.TyokuKoryoHoseiMenseki(1) - mh.TyokuKoyaMenseki(1)) * mh.YukaJuryo(1) + mh.SumYukaMensekiSub(2) * mh.YukaJuryo(0) + mh.SumYukaMensekiSub(3) * mh.YukaJuryo(0), ml.kfa)
                            End If
                            If bpn = 2 Then
                                pstr = Format((mh.TyokuYukaMenseki(2) + mh.TyokuKoryoHoseiMenseki(2) - mh.TyokuKoyaMenseki(2)) * mh.YukaJuryo(1) + mh.SumYukaMensekiSub(3) * mh.YukaJuryo(0), ml.kfa)
                            End If
                        Else
                            If bpn = 1 Then
                                ' Without boundary rows, each level uses its TyokuYukaMenseki with
                                ' its corrections. Level 3 contributes TyokuYukaMenseki(3) -
                                ' TyokuKoryoMenseki(3) at the lower factor.
                                pstr = Format((mh.TyokuYukaMenseki(1) + mh.TyokuKoryoHoseiMenseki(1) - mh.TyokuKoyaMenseki(1)) * mh.YukaJuryo(1) + (mh.TyokuYukaMenseki(2) + mh.TyokuKoryoHoseiMenseki(2) - mh.TyokuKoryoMenseki(2)) * mh.YukaJuryo(0) + (mh.TyokuYukaMenseki(3) - mh.TyokuKoryoMenseki(3)) * mh.YukaJuryo(0), ml.kfa)
                            End If
                            If bpn = 2 Then
                                pstr = Format((mh.TyokuYukaMenseki(2) + mh.TyokuKoryoHoseiMenseki(2) - mh.TyokuKoyaMenseki(2)) * mh.YukaJuryo(1) + (mh.TyokuYukaMenseki(3) + mh.TyokuKoryoHoseiMenseki(3) - mh.TyokuKoryoMenseki(3)) * mh.YukaJuryo(0), ml.kfa)
                            End If
                        End If
                    End If
                ElseIf mh.Kaidate = 1 Then
                    If iYukaKyokaiWakuChk(2) Or iYukaKyokaiWakuChk(3) Then
                        pstr = Format(mh.SumYukaMensekiSub(2) * mh.YukaJuryo(0) + (mh.SumYukaMenseki(1) - mh.KoyauraSakujoMenseki(1)) * mh.YukaJuryo(1), ml.kfa)
                    Else
                        pstr = Format(mh.TyokuYukaMenseki(2) * mh.YukaJuryo(0) + (mh.TyokuYukaMenseki(1) - mh.TyokuKoyaMenseki(1)) * mh.YukaJuryo(1), ml.kfa)
                    End If
                ElseIf mh.Kaidate = 2 Then
                    If iYukaKyokaiWakuChk(2) Or iYukaKyokaiWakuChk(3) Then
                        If bpn = 1 Then
                            pstr = Format((mh.TyokuYukaMenseki(1) + mh.TyokuKoryoHoseiMenseki(1) - mh.TyokuKoyaMenseki(1)) * mh.YukaJuryo(1) + mh.SumYukaMensekiSub(2) * mh.YukaJuryo(0) + mh.SumYukaMensekiSub(3) * mh.YukaJuryo(0), ml.kfa)
                        End If
                        If bpn = 2 Then
                            ' With Kaidate 2 on the level 2 pass and boundary rows present,
                            ' level 2 adds SumYukaMensekiDSub(2), and both levels subtract
                            ' their KoyauraSakujoMenseki.
                            pstr = Format((mh.SumYukaMenseki(2) + mh.SumYukaMensekiDSub(2) - mh.KoyauraSakujoMenseki(2)) * mh.YukaJuryo(1) + (mh.SumYukaMensekiSub(3) - mh.KoyauraSakujoMenseki(3)) * mh.YukaJuryo(0), ml.kfa)
                        End If
                    Else
                        If bpn = 1 Then
                            pstr = Format((mh.TyokuYukaMenseki(1) - mh.TyokuKoyaMenseki(1)) * mh.YukaJuryo(1) + mh.TyokuYukaMenseki(2) * mh.YukaJuryo(0) + mh.TyokuYukaMenseki(3) * mh.YukaJuryo(0), ml.kfa)
                        End If
                        If bpn = 2 Then
                            pstr = Format((mh.TyokuYukaMenseki(2) + mh.TyokuKoryoMenseki(2) - mh.TyokuKoyaMenseki(2)) * mh.YukaJuryo(1) + (mh.TyokuYukaMenseki(3) - mh.TyokuKoyaMenseki(3)) * mh.YukaJuryo(0), ml.kfa)
                        End If
                    End If
                End If
            ElseIf mh.YukamensekiKoryoChk Then
                ' Each unweighted total below is the weighted expression of the same Kaidate, flag
                ' and boundary case with the factors removed.
                If mh.Kaidate = 1 Then
                    If iYukaKyokaiWakuChk(2) Or iYukaKyokaiWakuChk(3) Then
                        pstr = Format(mh.SumYukaMensekiSub(2) + (mh.SumYukaMenseki(1) + mh.SumKoryoHoseiMenseki(1) - mh.KoyauraSakujoMenseki(1)), ml.kfa)
                    Else
                        pstr = Format((mh.TyokuYukaMenseki(2) - mh.TyokuKoryoMenseki(2)) + (mh.TyokuYukaMenseki(1) + mh.TyokuKoryoHoseiMenseki(1) - mh.TyokuKoyaMenseki(1)), ml.kfa)
                    End If
                ElseIf mh.Kaidate = 2 Then
                    If iYukaKyokaiWakuChk(2) Or iYukaKyokaiWakuChk(3) Then
                        If bpn = 1 Then
                            pstr = Format(mh.TyokuYukaMenseki(1) + mh.TyokuKoryoHoseiMenseki(1) - mh.TyokuKoyaMenseki(1) + mh.SumYukaMensekiSub(2) + mh.SumYukaMensekiSub(3), ml.kfa)
                        End If
                        If bpn = 2 Then
                            pstr = Format(mh.TyokuYukaMenseki(2) + mh.TyokuKoryoHoseiMenseki(2) - mh.TyokuKoyaMenseki(2) + mh.SumYukaMensekiSub(3), ml.kfa)
                        End If
                    Else
                        If bpn = 1 Then
                            pstr = Format(mh.TyokuYukaMenseki(1) + mh.TyokuKoryoHoseiMenseki(1) - mh.TyokuKoyaMenseki(1) + (mh.TyokuYukaMenseki(2) + mh.TyokuKoryoHoseiMenseki(2) - mh.TyokuKoryoMenseki(2)) + (mh.TyokuYukaMenseki(3) - mh.TyokuKoryoMenseki(3)), ml.kfa)
                        End If
                        If bpn = 2 Then
                            pstr = Format(mh.TyokuYukaMenseki(2) + mh.TyokuKoryoHoseiMenseki(2) - mh.TyokuKoyaMenseki(2) + (mh.TyokuYukaMenseki(3) + mh.TyokuKoryoHoseiMenseki(3) - mh.TyokuKoryoMenseki(3)), ml.kfa)
                        End If
                    End If
                End If
            ElseIf mh.Kaidate = 1 Then
                If iYukaKyokaiWakuChk(2) Or iYukaKyokaiWakuChk(3) Then
                    pstr = Format(mh.SumYukaMensekiSub(2) + (mh.SumYukaMenseki(1) - mh.KoyauraSakujoMenseki(1)), ml.kfa)
                Else
                    pstr = Format(mh.TyokuYukaMenseki(2) + (mh.TyokuYukaMenseki(1) - mh.TyokuKoyaMenseki(1)), ml.kfa)
                End If
            ElseIf mh.Kaidate = 2 Then
                If iYukaKyokaiWakuChk(2) Or iYukaKyokaiWakuChk(3) Then
                    If bpn = 1 Then
                        pstr = Format(mh.TyokuYukaMenseki(1) + mh.TyokuKoryoHoseiMenseki(1) - mh.TyokuKoyaMenseki(1) + mh.SumYukaMensekiSub(2) + mh.SumYukaMensekiSub(3), ml.kfa)
                    End If
                    If bpn = 2 Then
                        pstr = Format(mh.SumYukaMenseki(2) + mh.SumYukaMensekiDSub(2) - mh.KoyauraSakujoMenseki(2) + (mh.SumYukaMensekiSub(3) - mh.KoyauraSakujoMenseki(3)), ml.kfa)
                    End If
                Else
                    If bpn = 1 Then
                        pstr = Format(mh.TyokuYukaMenseki(1) - mh.TyokuKoyaMenseki(1) + mh.TyokuYukaMenseki(2) + mh.TyokuYukaMenseki(3), ml.kfa)
                    End If
                    If bpn = 2 Then
                        pstr = Format((mh.TyokuYukaMenseki(2) + mh.TyokuKoryoMenseki(2) - mh.TyokuKoyaMenseki(2)) + (mh.TyokuYukaMenseki(3) - mh.TyokuKoyaMenseki(3)), ml.kfa)
                    End If
                End If
            End If

            pstr = Space(10 - Len(pstr)) & pstr
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 79 - ms.Width
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            '短辺
            pstr = ml.Πρ
            ' ml.Πρ labels the NX total, right-aligned on 108 ahead of the figure on 125.
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 108 - ms.Width
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            If mh.OmomiChk Then
                ' NX total with Kaidate 1 = SumNX(bpn) * YukaJuryo(1) + SumNXSub(bpn + 1) *
                ' YukaJuryo(0). For example, 120 * 1.2 + 80 * 1.0 = 224. Kaidate 2 adds level
                ' 3 the same way.
                If mh.Kaidate = 1 Then
                    pstr = Format(mh.SumNX(bpn) * mh.YukaJuryo(1) + mh.SumNXSub(bpn + 1) * mh.YukaJuryo(0), ml.lmt)
                ElseIf mh.Kaidate = 2 Then
                    If mh.YukamensekiKoryoChk Then
                        If bpn = 1 Then
                            ' Level 1 pass with Kaidate 2: SumNX(1) at the upper factor, plus the
                            ' level 2 and level 3 boundary NX sums at the lower factor.
                            pstr = Format(mh.SumNX(1) * mh.YukaJuryo(1) + mh.SumNXSub(2) * mh.YukaJuryo(0) + mh.SumNXSub(3) * mh.YukaJuryo(0), ml.lmt)
                        End If
                        If bpn = 2 Then
                            pstr = Format(mh.SumNX(2) * mh.YukaJuryo(1) + mh.SumNXSub(3) * mh.YukaJuryo(0), ml.lmt)
                        End If
                    Else
                        If bpn = 1 Then
                            pstr = Format(mh.SumNX(1) * mh.YukaJuryo(1) + mh.SumNXSub(2) * mh.YukaJuryo(0) + mh.SumNXSub(3) * mh.YukaJuryo(0), ml.lmt)
                        End If
                        If bpn = 2 Then
                            ' With the flag off, SumNXDSub(2) is added to level 2 before
                            ' weighting. For example, (300 + 40) * 1.2 + 80 * 1.0 = 488.
                            pstr = Format((mh.SumNX(2) + mh.SumNXDSub(2)) * mh.YukaJuryo(1) + mh.SumNXSub(3) * mh.YukaJuryo(0), ml.lmt)
                        End If
                    End If
                End If
            ElseIf mh.Kaidate = 1 Then
                ' Unweighted Kaidate 1 total: SumNX(bpn) + SumNXSub(bpn + 1); for example, 120 +
                ' 80 = 200.
                pstr = Format(mh.SumNX(bpn) + mh.SumNXSub(bpn + 1), ml.lmt)
            ElseIf mh.Kaidate = 2 Then
                If mh.YukamensekiKoryoChk Then
                    If bpn = 1 Then
                        pstr = Format(mh.SumNX(1) + mh.SumNXSub(2) + mh.SumNXSub(3), ml.lmt)
                    End If
                    If bpn = 2 Then
                        pstr = Format(mh.SumNX(2) + mh.SumNXSub(3), ml.lmt)
                    End If
                Else
                    If bpn = 1 Then
                        pstr = Format(mh.SumNX(1) + mh.SumNXSub(2) + mh.SumNXSub(3), ml.lmt)
                    End If
                    If bpn = 2 Then
                        pstr = Format(mh.SumNX(2) + mh.SumNXDSub(2) + mh.SumNXSub(3), ml.lmt)
                    End If
                End If
            End If
            pstr = Space(10 - Len(pstr)) & pstr
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 125 - ms.Width
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            '長辺
            pstr = ml.Πς
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            ' ml.Πς labels the NY total on 154, ahead of the figure on 174.
            cx = mh.PLeft + 154 - ms.Width
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            If mh.OmomiChk Then
                If mh.Kaidate = 1 Then
                    ' The NY totals mirror the NX totals term for term, using SumNY, SumNYSub and
                    ' SumNYDSub.
                    pstr = Format(mh.SumNY(bpn) * mh.YukaJuryo(1) + mh.SumNYSub(bpn + 1) * mh.YukaJuryo(0), ml.lmt)
                ElseIf mh.Kaidate = 2 Then
                    If mh.YukamensekiKoryoChk Then
                        If bpn = 1 Then
                            pstr = Format(mh.SumNY(1) * mh.YukaJuryo(1) + mh.SumNYSub(2) * mh.YukaJuryo(0) + mh.SumNYSub(3) * mh.YukaJuryo(0), ml.lmt)
                        End If
                        If bpn = 2 Then
                            pstr = Format(mh.SumNY(2) * mh.YukaJuryo(1) + mh.SumNYSub(3) * mh.YukaJuryo(0), ml.lmt)
                        End If
                    Else
                        If bpn = 1 Then
                            pstr = Format(mh.SumNY(1) * mh.YukaJuryo(1) + mh.SumNYSub(2) * mh.YukaJuryo(0) + mh.SumNYSub(3) * mh.YukaJuryo(0), ml.lmt)
                        End If
                        If bpn = 2 Then
                            pstr = Format((mh.SumNY(2) + mh.SumNYDSub(2)) * mh.YukaJuryo(1) + mh.SumNYSub(3) * mh.YukaJuryo(0), ml.lmt)
                        End If
                    End If
                End If
            ElseIf mh.Kaidate = 1 Then
                pstr = Format(mh.SumNY(bpn) + mh.SumNYSub(bpn + 1), ml.lmt)
            ElseIf mh.Kaidate = 2 Then
                If mh.YukamensekiKoryoChk Then
                    If bpn = 1 Then
                        pstr = Format(mh.SumNY(1) + mh.SumNYSub(2) + mh.SumNYSub(3), ml.lmt)
                    End If
                    If bpn = 2 Then
                        pstr = Format(mh.SumNY(2) + mh.SumNYSub(3), ml.lmt)
                    End If
                Else
                    If bpn = 1 Then
                        pstr = Format(mh.SumNY(1) + mh.SumNYSub(2) + mh.SumNYSub(3), ml.lmt)
                    End If
                    If bpn = 2 Then
                        pstr = Format(mh.SumNY(2) + mh.SumNYDSub(2) + mh.SumNYSub(3), ml.lmt)
                    End If
                End If
            End If
            pstr = Space(10 - Len(pstr)) & pstr
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 174 - ms.Width
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
        End If

' Every pass ends here with the closing heavy rule, then the left and right borders from cc down
' to it.
L5:
        ' Closing heavy rule, 3 units below the last line drawn on whichever path led here.
        tenkyokuLimit = tenkyokuLimit + 3
        SPen.Width = ThinLine3
        g.DrawLine(SPen, mh.PLeft, tenkyokuLimit, mh.PLeft + LW1, tenkyokuLimit)

        g.DrawLine(SPen, mh.PLeft, cc, mh.PLeft, tenkyokuLimit)          '項目からの縦罫線
        g.DrawLine(SPen, mh.PLeft + LW1, cc, mh.PLeft + LW1, tenkyokuLimit)

        ' Back to the thin pen, so the ventilation table's rules are thin.
        SPen.Width = ThinLine

        ' The note needs a positive KoyauraSakujoMenseki for this level. It is right-aligned
        ' at PLeft + 180 in 7-point type.
        If mh.KoyauraSakujoMenseki(bpn) > 0 Then
            ' The note sits 2 units below the closing rule and is centred on that line.
            tenkyokuLimit = tenkyokuLimit + 2
            stSize = 7
            stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
            ' bst comes from the CAD scan at the start: it is True when any type-10 line has
            ' column 15 other than 1. Otherwise an empty string is measured and drawn.
            If bst Then
                pstr = ml.Πσ
            Else
                pstr = ""
            End If
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 180 - ms.Width
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)
        End If

        ' Body size is restored after the possible 7-point note.
        stSize = 9
        stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)

        ' And binds tighter than Or, so the last part reads Kaidate = 0 Or (Kaidate = 1 And
        ' bpn = 2). The ventilation table follows the level table when Kaidate is 0, or
        ' follows the level 2 table when Kaidate is 1, and never appears when Kaidate is 2.
        ' TaiyoPsentakuNo must be below 4, and the values 1 to 3 each choose a set of texts
        ' below.
        If mh.KeisanHoho = 11 And mh.TaiyoPUmuChk And mh.TaiyoPsentakuNo < 4 AndAlso (mh.Kaidate = 0 Or mh.Kaidate = 1 And bpn = 2) Then
            ' The ventilation table starts 4 units below the level table's last line.
            tenkyokuLimit = tenkyokuLimit + 4

            ' cc moves to this table's top so its borders do not reach back into the level
            ' table.
            cc = tenkyokuLimit
            ' Top rule of the ventilation table, thin like its other rules.
            g.DrawLine(SPen, mh.PLeft, tenkyokuLimit, mh.PLeft + LW1, tenkyokuLimit)
            tenkyokuLimit = tenkyokuLimit + 3

            ' Header row: the type text centred on 20, the area centred on 50, and the description
            ' starting at 65.
            pstr = ml.Πτ
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            ' Type and area are centred on x = 20 and 50, and the description starts at 65.
            ' The dividers at 40 and 60 separate the three columns.
            cx = mh.PLeft + 20 - (ms.Width / 2)
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            pstr = ml.Πυ
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 50 - (ms.Width / 2)
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            pstr = ml.Πφ
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 65
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            tenkyokuLimit = tenkyokuLimit + 3

            g.DrawLine(SPen, mh.PLeft, tenkyokuLimit, mh.PLeft + LW1, tenkyokuLimit)
            tenkyokuLimit = tenkyokuLimit + 3
            ' A TaiyoPsentakuNo of 0 or below passes the < 4 test but matches none of these, so
            ' pstr keeps ml.Πφ, the last header text.
            If mh.TaiyoPsentakuNo = 1 Then
                pstr = ml.qyi
            ElseIf mh.TaiyoPsentakuNo = 2 Then
                pstr = ml.qyf
            ElseIf mh.TaiyoPsentakuNo = 3 Then
                pstr = ml.qyc
            End If

            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 20 - (ms.Width / 2)
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            ' The area is drawn as stored in TaiyoPmenseki, with no format pattern.
            pstr = mh.TaiyoPmenseki
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 50 - (ms.Width / 2)
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            ' The three description lines use 8-point type.
            stSize = 8
            stFont = New Font(mh.InsatuFont, stSize, FontStyle.Regular)
            ' The first description line is ml.Πχ for every choice. The next two lines depend on
            ' TaiyoPsentakuNo.
            pstr = ml.Πχ
            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 65
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            tenkyokuLimit = tenkyokuLimit + 3
            If mh.TaiyoPsentakuNo = 1 Then
                pstr = ml.Πψ
            ElseIf mh.TaiyoPsentakuNo = 2 Then
                pstr = ml.Πω
            ElseIf mh.TaiyoPsentakuNo = 3 Then
                pstr = ml.Πϊ
            End If

            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 65
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            tenkyokuLimit = tenkyokuLimit + 3
            If mh.TaiyoPsentakuNo = 1 Then
                pstr = ml.Πϋ
            ElseIf mh.TaiyoPsentakuNo = 2 Then
                pstr = ml.Πό
            ElseIf mh.TaiyoPsentakuNo = 3 Then
                pstr = ml.Πύ
            End If

            ms = g.MeasureString(pstr, stFont, 1000, sf)
            cx = mh.PLeft + 65
            cy = tenkyokuLimit - (ms.Height / 2)
            g.DrawString(pstr, stFont, Brushes.Black, cx, cy)

            ' Bottom rule 3 units below the last description line, followed by four borders from
            ' cc: both outer edges and the dividers at 40 and 60.
            tenkyokuLimit = tenkyokuLimit + 3
            g.DrawLine(SPen, mh.PLeft, tenkyokuLimit, mh.PLeft + LW1, tenkyokuLimit)

            g.DrawLine(SPen, mh.PLeft, cc, mh.PLeft, tenkyokuLimit)
            g.DrawLine(SPen, mh.PLeft + 40, cc, mh.PLeft + 40, tenkyokuLimit)
            g.DrawLine(SPen, mh.PLeft + 60, cc, mh.PLeft + 60, tenkyokuLimit)
            g.DrawLine(SPen, mh.PLeft + LW1, cc, mh.PLeft + LW1, tenkyokuLimit)
        End If

        ' A second level is drawn on the same page only when Kaidate is 1 or 2, this pass was
        ' level 1, and both levels' rows fit in 126 units at 3 each. For example, 20 + 22 rows
        ' give 126 and fit, while 43 rows give 129 and do not. The counts include skipped rows
        ' and are taken after the 60-row cap.
        If (mh.Kaidate = 1 Or mh.Kaidate = 2) And bpn = 1 AndAlso (mh.YukaMaisu(1) + mh.YukaMaisu(2)) * 3 <= 126 Then
            ' bpn is not local, so the caller still sees 2 after this call returns.
            bpn = bpn + 1
            ' The jump to L0 reuses the whole drawing path with the new bpn. The On Error handler
            ' stays in force for that second pass.
            GoTo L0
        End If

        ' Leaving here keeps the normal path from running into the Err1 notice below.
        Exit Sub

' This label is reached only through the On Error jump.
Err1:
        ' The notice is 72-point bold grey text centred at x = 105 and y = PTop + 140. The x
        ' position does not include PLeft.
        stSize = 72
        ' The notice uses the ml.Ό font face, not mh.InsatuFont.
        stFont = New Font(ml.Ό, stSize, FontStyle.Bold)
        pstr = ml.nxn
        ms = g.MeasureString(pstr, stFont, 5000, sf)
        cx = 105 - ms.Width / 2
        cy = mh.PTop + 140 - (ms.Height / 2)
        ' The grey brush sets the notice apart from the black table content beneath it.
        g.DrawString(pstr, stFont, Brushes.Gray, cx, cy)

    End Sub
End Class
