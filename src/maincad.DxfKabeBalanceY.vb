' Builds a two-direction wall check sheet for one floor by writing a long series of positioned
' text items to the open file number iqa with PrintLine. Every number comes from arrays on ma.mh,
' and every label and format string comes from calls on ma.ml. Each x is an offset from
' DxfSheetLeft, and the right half mostly mirrors the left 9000 further right. Vertical placement
' depends on the shared field DxfSheetY, which the caller sets and this code only lowers. The code
' also overwrites DxfDividerTop and DxfMojiHeight. CheckSheetKai selects the floor arrays, and the
' floor-specific branches handle only the values 1, 2 and 3.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the check sheet of floor CheckSheetKai to file number iqa, as two 9000-wide halves side by
    ''' side, one per direction. From top to bottom it writes the title, the area and
    ''' coefficient table, the wall lists, the totals, the sufficiency ratios and the balance
    ''' judgement. ilj(CheckSheetKai) and ilk(CheckSheetKai) give the lengths of the LY and RY wall lists, which are
    ''' read from index 1. The fields DxfSheetY and DxfMojiHeight keep their changed values after the method
    ''' returns.
    ''' </summary>
    Private Sub WriteDxfKabeBalanceY()
        ' jdat holds one value per half: index 0 feeds the left cell and index 1 the right. The
        ' area rows and the deduction row reuse it, and each normally sets it before its own cells
        ' are written. The flags declared below suppress either a whole row (toSecond, toThird,
        ' toTotal) or one half of it (skipA to skipE). None of them is ever reset, and that works
        ' because each flag is tested only inside the row that sets it.
        Dim jdat(1) As Object, i As Integer, kabeNo As Integer, kigo As String, kigoNo As Integer
        Dim toSecond As Boolean, skipA As Boolean, skipB As Boolean
        Dim toThird As Boolean, skipC As Boolean, skipD As Boolean
        Dim toTotal As Boolean, skipE As Boolean
        Dim a1 As String = ""
        kigo = ""

        ' DxfSheetY is the running y of the sheet, and in this method amounts are only ever
        ' subtracted from it. Each text item is written in the same sequence: DxfSheetMojiStart(), the x
        ' after oif(), the y after oig(), the height DxfMojiHeight after oih(), the text after oii(),
        ' then DxfSheetMojiEnd().
        DxfSheetY = DxfSheetY - DxfRuleGap : a1 = ma.ml.ksa() : DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif())
        If ma.mh.DxfCADType = 1 Then
            ' The title is centred across the 18000-wide sheet from its length, taking each
            ' character as DxfMojiHeight wide; the other CAD type scales that width by DxfSheetScale. Example: 10
            ' characters, DxfMojiHeight = 250, type 1 gives x = DxfSheetLeft + (18000 − 2500) / 2 = DxfSheetLeft + 7750.
            PrintLine(iqa, DxfSheetLeft + (18000 - Len(a1) * DxfMojiHeight) / 2)
        Else
            PrintLine(iqa, DxfSheetLeft + (18000 - Len(a1) * DxfMojiHeight * DxfSheetScale) / 2)
        End If
        PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY) : PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        ' DxfDividerTop keeps the y just below the title. The divider drawn after the ratio rows starts
        ' here, so DxfDividerTop must be taken before the cursor moves on.
        DxfSheetY = DxfSheetY - DxfBandDrop : DxfDividerTop = DxfSheetY : DxfSheetDivider() : DxfSheetY = DxfSheetY - DxfRuleGap

        ' The left heading from kjd() is placed at 4500, the centre of the left half, and pulled
        ' left by half of one character width rather than half the string's length. With
        ' DxfMojiHeight = 250 on CAD type 1 it starts at DxfSheetLeft + 4375. The same DxfCADType
        ' split as the title decides whether DxfSheetScale enters the width.
        DxfSheetMojiStart() : a1 = ma.ml.kjd() : PrintLine(iqa, ma.ml.oif())
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + 4500 - DxfMojiHeight / 2)
        Else
            PrintLine(iqa, DxfSheetLeft + 4500 - DxfMojiHeight * DxfSheetScale / 2)
        End If
        PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY) : PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

        ' The right heading from kje() follows the same rule about 13500, the centre of the right
        ' half, so the two headings sit exactly 9000 apart.
        DxfSheetMojiStart() : a1 = ma.ml.kje() : PrintLine(iqa, ma.ml.oif())
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + 13500 - DxfMojiHeight / 2)
        Else
            PrintLine(iqa, DxfSheetLeft + 13500 - DxfMojiHeight * DxfSheetScale / 2)
        End If
        PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY) : PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

        ' Each band closes with the same three steps: lower the cursor by DxfBandDrop, call
        ' DxfSheetDivider() while DxfSheetY holds that value, then lower by DxfRuleGap so the next
        ' text row starts below it. The same sequence recurs after most later bands.
        DxfSheetY = DxfSheetY - DxfBandDrop : DxfSheetDivider() : DxfSheetY = DxfSheetY - DxfRuleGap

        ' Column headings follow, each string written twice, once per half. The ojc() copies are
        ' 9100 apart (500 and 9600), while the lyc(), ojd() and oje() copies are 9000 apart, the
        ' same spacing the data cells below use.
        a1 = ma.ml.ojc()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 500) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 9600) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

        a1 = ma.ml.lyc()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 2600) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 11600) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

        a1 = ma.ml.ojd()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 4500) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 13500) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

        a1 = ma.ml.oje()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 6100) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 15100) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

        DxfSheetY = DxfSheetY - DxfBandDrop : DxfSheetDivider() : DxfSheetY = DxfSheetY - DxfRuleGap

        ' Setup for the first area row. The area is MaxTakakuMenseki less this floor's deductions,
        ' rounded to two decimals by Fix(x × 100 + 0.5) / 100. Floor 1 subtracts JusikuKoyaMenseki
        ' and two JusikuKoyaMensekiTA1 entries, floor 2 subtracts JusikuKoyaMenseki and one
        ' JusikuKoyaMensekiTA2 entry, and floor 3 subtracts JusikuKoyaMenseki alone. Example: 52.3
        ' − 10.126 = 42.174, then 4217.4 + 0.5 = 4217.9, Fix gives 4217, and the result is 42.17.
        If CheckSheetKai = 1 Then
            ' Both directions positive sets toSecond and drops the whole first row. Only the left
            ' positive sets skipA, so only the left cell is dropped and only jdat(1) is needed.
            ' Any other combination leaves both halves as candidates. VB's And evaluates both
            ' comparisons.
            If ma.mh.JusikuKaiMenseki1(0, 0) > 0 And ma.mh.JusikuKaiMenseki1(0, 1) > 0 Then
                toSecond = True
            ElseIf ma.mh.JusikuKaiMenseki1(0, 0) > 0 Then
                skipA = True
                ' jdat(0) is not assigned on this path and stays Nothing. It is not read here
                ' because skipA suppresses the left cell, and the second row recomputes both
                ' entries for this case.
                jdat(1) = Fix((ma.mh.MaxTakakuMenseki(1, 1) - ma.mh.JusikuKoyaMenseki(1, 1) - ma.mh.JusikuKoyaMensekiTA1(2, 1) - ma.mh.JusikuKoyaMensekiTA1(3, 1)) * 100 + 0.5) / 100
            Else
                ' Both halves are computed here even though the right cell may still be dropped by
                ' the right-hand test below.
                jdat(0) = Fix((ma.mh.MaxTakakuMenseki(1, 0) - ma.mh.JusikuKoyaMenseki(1, 0) - ma.mh.JusikuKoyaMensekiTA1(2, 0) - ma.mh.JusikuKoyaMensekiTA1(3, 0)) * 100 + 0.5) / 100
                jdat(1) = Fix((ma.mh.MaxTakakuMenseki(1, 1) - ma.mh.JusikuKoyaMenseki(1, 1) - ma.mh.JusikuKoyaMensekiTA1(2, 1) - ma.mh.JusikuKoyaMensekiTA1(3, 1)) * 100 + 0.5) / 100
            End If
        ElseIf CheckSheetKai = 2 Then
            ' Floor 2 uses the same three-way split on JusikuKaiMenseki2(0, ·), with a single TA2
            ' deduction in the area formula.
            If ma.mh.JusikuKaiMenseki2(0, 0) > 0 And ma.mh.JusikuKaiMenseki2(0, 1) > 0 Then
                toSecond = True
            ElseIf ma.mh.JusikuKaiMenseki2(0, 0) > 0 Then
                skipA = True
                jdat(1) = Fix((ma.mh.MaxTakakuMenseki(2, 1) - ma.mh.JusikuKoyaMenseki(2, 1) - ma.mh.JusikuKoyaMensekiTA2(3, 1)) * 100 + 0.5) / 100
            Else
                jdat(0) = Fix((ma.mh.MaxTakakuMenseki(2, 0) - ma.mh.JusikuKoyaMenseki(2, 0) - ma.mh.JusikuKoyaMensekiTA2(3, 0)) * 100 + 0.5) / 100
                jdat(1) = Fix((ma.mh.MaxTakakuMenseki(2, 1) - ma.mh.JusikuKoyaMenseki(2, 1) - ma.mh.JusikuKoyaMensekiTA2(3, 1)) * 100 + 0.5) / 100
            End If
        ElseIf CheckSheetKai = 3 Then
            ' Floor 3 never sets toSecond or skipA, so its first row always gets both cells. The
            ' later area rows are all guarded by CheckSheetKai <> 3 and never appear for it.
            jdat(0) = Fix((ma.mh.MaxTakakuMenseki(3, 0) - ma.mh.JusikuKoyaMenseki(3, 0)) * 100 + 0.5) / 100
            jdat(1) = Fix((ma.mh.MaxTakakuMenseki(3, 1) - ma.mh.JusikuKoyaMenseki(3, 1)) * 100 + 0.5) / 100
        End If

        ' The label is picked per floor (ojf, ojg or ojh). The left half is then written as four
        ' cells, left to right: label, area, coefficient, and their product.
        If Not toSecond Then
            If Not skipA Then
                If CheckSheetKai = 1 Then
                    a1 = ma.ml.ojf()
                ElseIf CheckSheetKai = 2 Then
                    a1 = ma.ml.ojg()
                ElseIf CheckSheetKai = 3 Then
                    a1 = ma.ml.ojh()
                End If
                DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 500) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                ' Numbers are right-aligned by padding on the left with spaces to a fixed width,
                ' here 6. A string already 6 or longer is left unchanged. Example: "42.17" has 5
                ' characters and becomes " 42.17".
                a1 = Format(jdat(0), ma.ml.kfa()) : If Len(a1) < 6 Then a1 = Space(6 - Len(a1)) & a1
                DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 2300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                If CheckSheetKai = 1 Then
                    ' For floors 1 and 2 the first area row takes column 0 of SonotaJisinRyoku.
                    ' The second and third area rows take columns 1 and 2.
                    a1 = Format(ma.mh.SonotaJisinRyoku(1, 0), ma.ml.kfa())
                ElseIf CheckSheetKai = 2 Then
                    a1 = Format(ma.mh.SonotaJisinRyoku(2, 0), ma.ml.kfa())
                ElseIf CheckSheetKai = 3 Then
                    ' Floor 3 has no SonotaJisinRyoku entry here, so JisinRyoku(CheckSheetKai) is used
                    ' directly as the coefficient.
                    a1 = Format(ma.mh.JisinRyoku(CheckSheetKai), ma.ml.kfa())
                End If
                If Len(a1) < 6 Then a1 = Space(6 - Len(a1)) & a1
                DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 4300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                If CheckSheetKai = 1 Then
                    ' The product is coefficient × area, rounded to two decimals the same way and
                    ' padded to 7 so one extra digit still aligns. Example: 0.2 × 42.17 = 8.434,
                    ' then 843.4 + 0.5 = 843.9, Fix gives 843, and the result is 8.43.
                    a1 = Format(Fix(ma.mh.SonotaJisinRyoku(1, 0) * jdat(0) * 100 + 0.5) / 100, ma.ml.kfa())
                ElseIf CheckSheetKai = 2 Then
                    a1 = Format(Fix(ma.mh.SonotaJisinRyoku(2, 0) * jdat(0) * 100 + 0.5) / 100, ma.ml.kfa())
                ElseIf CheckSheetKai = 3 Then
                    a1 = Format(Fix(ma.mh.JisinRyoku(CheckSheetKai) * jdat(0) * 100 + 0.5) / 100, ma.ml.kfa())
                End If
                If Len(a1) < 7 Then a1 = Space(7 - Len(a1)) & a1
                DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 6200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
            End If

            ' The right cell is dropped when the right-direction area is positive, mirroring
            ' skipA. For floor 3 it is always written. a1 receives the label here because the
            ' right-half writes begin with it.
            If CheckSheetKai = 1 Then
                If ma.mh.JusikuKaiMenseki1(0, 1) > 0 Then
                    skipB = True
                Else
                    a1 = ma.ml.ojf()
                End If
            ElseIf CheckSheetKai = 2 Then
                If ma.mh.JusikuKaiMenseki2(0, 1) > 0 Then
                    skipB = True
                Else
                    a1 = ma.ml.ojg()
                End If
            ElseIf CheckSheetKai = 3 Then
                a1 = ma.ml.ojh()
            End If
            If Not skipB Then
                DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 9600) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                ' Every path that reaches this point with skipB false has set jdat(1) in the setup
                ' above, so the value read here is current.
                a1 = Format(jdat(1), ma.ml.kfa()) : If Len(a1) < 6 Then a1 = Space(6 - Len(a1)) & a1
                DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 11300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                If CheckSheetKai = 1 Then
                    a1 = Format(ma.mh.SonotaJisinRyoku(1, 0), ma.ml.kfa())
                ElseIf CheckSheetKai = 2 Then
                    a1 = Format(ma.mh.SonotaJisinRyoku(2, 0), ma.ml.kfa())
                ElseIf CheckSheetKai = 3 Then
                    a1 = Format(ma.mh.JisinRyoku(CheckSheetKai), ma.ml.kfa())
                End If
                If Len(a1) < 6 Then a1 = Space(6 - Len(a1)) & a1
                DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 13300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                If CheckSheetKai = 1 Then
                    a1 = Format(Fix(ma.mh.SonotaJisinRyoku(1, 0) * jdat(1) * 100 + 0.5) / 100, ma.ml.kfa())
                ElseIf CheckSheetKai = 2 Then
                    a1 = Format(Fix(ma.mh.SonotaJisinRyoku(2, 0) * jdat(1) * 100 + 0.5) / 100, ma.ml.kfa())
                ElseIf CheckSheetKai = 3 Then
                    a1 = Format(Fix(ma.mh.JisinRyoku(CheckSheetKai) * jdat(1) * 100 + 0.5) / 100, ma.ml.kfa())
                End If
                If Len(a1) < 7 Then a1 = Space(7 - Len(a1)) & a1
                DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 15200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
            End If
            ' The row step is taken once per row, even when only one half was written, so the two
            ' halves stay level.
            DxfSheetY = DxfSheetY - DxfListLineStep
        End If

        ' The second area row exists only for floors 1 and 2. Its tests are the reverse of the
        ' first row's: a half is written when its JusikuKaiMenseki(0, ·) is non-zero. For zero or
        ' positive areas, each direction therefore shows in exactly one of the two rows.
        If CheckSheetKai <> 3 Then
            If CheckSheetKai = 1 Then
                If ma.mh.JusikuKaiMenseki1(0, 0) = 0 And ma.mh.JusikuKaiMenseki1(0, 1) = 0 Then
                    toThird = True
                ElseIf ma.mh.JusikuKaiMenseki1(0, 0) = 0 Then
                    ' skipC leaves jdat untouched. The right cell then reads jdat(1) as set by the
                    ' first row's final branch, which ran because the left area was not positive
                    ' and which uses the same formula.
                    skipC = True
                Else
                    ' With both areas non-zero, the same rounded areas as in the first row are
                    ' recomputed into jdat.
                    jdat(0) = Fix((ma.mh.MaxTakakuMenseki(1, 0) - ma.mh.JusikuKoyaMenseki(1, 0) - ma.mh.JusikuKoyaMensekiTA1(2, 0) - ma.mh.JusikuKoyaMensekiTA1(3, 0)) * 100 + 0.5) / 100
                    jdat(1) = Fix((ma.mh.MaxTakakuMenseki(1, 1) - ma.mh.JusikuKoyaMenseki(1, 1) - ma.mh.JusikuKoyaMensekiTA1(2, 1) - ma.mh.JusikuKoyaMensekiTA1(3, 1)) * 100 + 0.5) / 100
                End If
            ElseIf CheckSheetKai = 2 Then
                If ma.mh.JusikuKaiMenseki2(0, 0) = 0 And ma.mh.JusikuKaiMenseki2(0, 1) = 0 Then
                    toThird = True
                ElseIf ma.mh.JusikuKaiMenseki2(0, 0) = 0 Then
                    skipC = True
                Else
                    jdat(0) = Fix((ma.mh.MaxTakakuMenseki(2, 0) - ma.mh.JusikuKoyaMenseki(2, 0) - ma.mh.JusikuKoyaMensekiTA2(3, 0)) * 100 + 0.5) / 100
                    jdat(1) = Fix((ma.mh.MaxTakakuMenseki(2, 1) - ma.mh.JusikuKoyaMenseki(2, 1) - ma.mh.JusikuKoyaMensekiTA2(3, 1)) * 100 + 0.5) / 100
                End If
            End If

            If Not toThird Then
                If Not skipC Then
                    If CheckSheetKai = 1 Then
                        ' This row's labels are oji() and ojj(), and its coefficient is column 1
                        ' of SonotaJisinRyoku for the floor.
                        a1 = ma.ml.oji()
                    ElseIf CheckSheetKai = 2 Then
                        a1 = ma.ml.ojj()
                    End If
                    DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 500) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                    PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                    a1 = Format(jdat(0), ma.ml.kfa()) : If Len(a1) < 6 Then a1 = Space(6 - Len(a1)) & a1
                    DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 2300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                    PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                    If CheckSheetKai = 1 Then
                        a1 = Format(ma.mh.SonotaJisinRyoku(1, 1), ma.ml.kfa())
                    ElseIf CheckSheetKai = 2 Then
                        a1 = Format(ma.mh.SonotaJisinRyoku(2, 1), ma.ml.kfa())
                    End If
                    If Len(a1) < 6 Then a1 = Space(6 - Len(a1)) & a1
                    DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 4300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                    PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                    If CheckSheetKai = 1 Then
                        a1 = Format(Fix(ma.mh.SonotaJisinRyoku(1, 1) * jdat(0) * 100 + 0.5) / 100, ma.ml.kfa())
                    ElseIf CheckSheetKai = 2 Then
                        a1 = Format(Fix(ma.mh.SonotaJisinRyoku(2, 1) * jdat(0) * 100 + 0.5) / 100, ma.ml.kfa())
                    End If
                    If Len(a1) < 7 Then a1 = Space(7 - Len(a1)) & a1
                    DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 6200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                    PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
                End If

                ' The right cell is dropped only when the right area is exactly 0. Otherwise a1
                ' receives the floor's label for the writes below.
                If CheckSheetKai = 1 Then
                    If ma.mh.JusikuKaiMenseki1(0, 1) = 0 Then
                        skipD = True
                    Else
                        a1 = ma.ml.oji()
                    End If
                ElseIf CheckSheetKai = 2 Then
                    If ma.mh.JusikuKaiMenseki2(0, 1) = 0 Then
                        skipD = True
                    Else
                        a1 = ma.ml.ojj()
                    End If
                End If
                If Not skipD Then
                    DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 9600) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                    PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                    a1 = Format(jdat(1), ma.ml.kfa()) : If Len(a1) < 6 Then a1 = Space(6 - Len(a1)) & a1
                    DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 11300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                    PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                    If CheckSheetKai = 1 Then
                        a1 = Format(ma.mh.SonotaJisinRyoku(1, 1), ma.ml.kfa())
                    ElseIf CheckSheetKai = 2 Then
                        a1 = Format(ma.mh.SonotaJisinRyoku(2, 1), ma.ml.kfa())
                    End If
                    If Len(a1) < 6 Then a1 = Space(6 - Len(a1)) & a1
                    DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 13300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                    PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                    If CheckSheetKai = 1 Then
                        a1 = Format(Fix(ma.mh.SonotaJisinRyoku(1, 1) * jdat(1) * 100 + 0.5) / 100, ma.ml.kfa())
                    ElseIf CheckSheetKai = 2 Then
                        a1 = Format(Fix(ma.mh.SonotaJisinRyoku(2, 1) * jdat(1) * 100 + 0.5) / 100, ma.ml.kfa())
                    End If
                    If Len(a1) < 7 Then a1 = Space(7 - Len(a1)) & a1
                    DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 15200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                    PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
                End If
                ' As with the first row, a single step covers both halves and is skipped only when
                ' toThird removed the whole row.
                DxfSheetY = DxfSheetY - DxfListLineStep
            End If

            ' The third area row exists only for floor 1, since CheckSheetKai is 1 whenever this block
            ' runs. It depends on JusikuKaiMenseki1(1, dir) and always uses
            ' SonotaJisinRyoku(1, 2).
            If CheckSheetKai <> 2 Then
                If CheckSheetKai = 1 Then
                    ' toTotal removes the whole third row when both JusikuKaiMenseki1(1, ·) are 0.
                    ' In this row the only deduction is JusikuKoyaMenseki, without the TA1 terms
                    ' used in the first two rows. Example: 30.5 − 4.25 = 26.25, which the rounding
                    ' leaves unchanged.
                    If ma.mh.JusikuKaiMenseki1(1, 0) = 0 And ma.mh.JusikuKaiMenseki1(1, 1) = 0 Then
                        toTotal = True
                    ElseIf ma.mh.JusikuKaiMenseki1(1, 0) = 0 Then
                        skipE = True
                        ' skipE computes only the right area. jdat(0) keeps whatever an earlier
                        ' row left in it, but it is not read on this path because the left cell
                        ' requires skipE to be false.
                        jdat(1) = Fix((ma.mh.MaxTakakuMenseki(1, 1) - ma.mh.JusikuKoyaMenseki(1, 1)) * 100 + 0.5) / 100
                    Else
                        jdat(0) = Fix((ma.mh.MaxTakakuMenseki(1, 0) - ma.mh.JusikuKoyaMenseki(1, 0)) * 100 + 0.5) / 100
                        jdat(1) = Fix((ma.mh.MaxTakakuMenseki(1, 1) - ma.mh.JusikuKoyaMenseki(1, 1)) * 100 + 0.5) / 100
                    End If
                End If

                If Not toTotal And Not skipE Then
                    ' This is a second way to drop the row: if both rounded areas are 0, toTotal
                    ' is set, which also cancels the right cell and the row step. A zero left area
                    ' on its own only omits the left cell.
                    If jdat(0) = 0 And jdat(1) = 0 Then
                        toTotal = True
                    ElseIf jdat(0) = 0 Then
                    Else
                        a1 = ma.ml.ojk()
                        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 500) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                        a1 = Format(jdat(0), ma.ml.kfa()) : If Len(a1) < 6 Then a1 = Space(6 - Len(a1)) & a1
                        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 2300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                        a1 = Format(ma.mh.SonotaJisinRyoku(1, 2), ma.ml.kfa()) : If Len(a1) < 6 Then a1 = Space(6 - Len(a1)) & a1
                        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 4300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                        a1 = Format(Fix(ma.mh.SonotaJisinRyoku(1, 2) * jdat(0) * 100 + 0.5) / 100, ma.ml.kfa())
                        If Len(a1) < 7 Then a1 = Space(7 - Len(a1)) & a1
                        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 6200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
                    End If
                End If

                If Not toTotal Then
                    ' The right cell is decided by JusikuKaiMenseki1(1, 1) itself, not by jdat(1).
                    ' A non-zero area whose rounded difference is 0 is therefore still written.
                    If ma.mh.JusikuKaiMenseki1(1, 1) = 0 Then
                    Else
                        a1 = ma.ml.ojk()
                        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 9600) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                        a1 = Format(jdat(1), ma.ml.kfa()) : If Len(a1) < 6 Then a1 = Space(6 - Len(a1)) & a1
                        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 11300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                        a1 = Format(ma.mh.SonotaJisinRyoku(1, 2), ma.ml.kfa()) : If Len(a1) < 6 Then a1 = Space(6 - Len(a1)) & a1
                        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 13300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                        a1 = Format(Fix(ma.mh.SonotaJisinRyoku(1, 2) * jdat(1) * 100 + 0.5) / 100, ma.ml.kfa())
                        If Len(a1) < 7 Then a1 = Space(7 - Len(a1)) & a1
                        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 15200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
                    End If
                    ' The row step is taken only when toTotal stayed false, so a dropped third row
                    ' leaves no gap.
                    DxfSheetY = DxfSheetY - DxfListLineStep
                End If
            End If
        End If

        ' Deduction row: per direction, jdat now holds the unrounded sum of the deductions
        ' subtracted in the first area row. Floor 1 adds three terms, floor 2 adds two, and floor
        ' 3 uses one. Example: 4.25 + 1.5 + 0 = 5.75.
        If CheckSheetKai = 1 Then
            jdat(0) = ma.mh.JusikuKoyaMenseki(1, 0) + ma.mh.JusikuKoyaMensekiTA1(2, 0) + ma.mh.JusikuKoyaMensekiTA1(3, 0)
            jdat(1) = ma.mh.JusikuKoyaMenseki(1, 1) + ma.mh.JusikuKoyaMensekiTA1(2, 1) + ma.mh.JusikuKoyaMensekiTA1(3, 1)
        ElseIf CheckSheetKai = 2 Then
            jdat(0) = ma.mh.JusikuKoyaMenseki(2, 0) + ma.mh.JusikuKoyaMensekiTA2(3, 0)
            jdat(1) = ma.mh.JusikuKoyaMenseki(2, 1) + ma.mh.JusikuKoyaMensekiTA2(3, 1)
        ElseIf CheckSheetKai = 3 Then
            jdat(0) = ma.mh.JusikuKoyaMenseki(3, 0)
            jdat(1) = ma.mh.JusikuKoyaMenseki(3, 1)
        End If

        ' When both sums are 0, nothing is written and DxfSheetY stays where it is. Otherwise each
        ' direction with a non-zero sum gets its own cell.
        If jdat(0) = 0 And jdat(1) = 0 Then
        Else
            ' Each half is written only when its own sum is non-zero, and the row step below runs
            ' whenever at least one sum is.
            If jdat(0) = 0 Then
            Else
                a1 = ma.ml.ojl()
                DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 500) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                a1 = Format(jdat(0), ma.ml.kfa()) : If Len(a1) < 6 Then a1 = Space(6 - Len(a1)) & a1
                DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 2300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                ' The left coefficient is chosen from the left-direction areas. On floor 1, column
                ' 0 of SonotaJisinRyoku applies when both JusikuKaiMenseki1(0, 0) and (1, 0) are
                ' 0, column 1 when only (1, 0) is 0, and column 2 otherwise. Floor 2 chooses
                ' column 0 or 1 on JusikuKaiMenseki2(0, 0), and floor 3 uses JisinRyoku.
                If CheckSheetKai = 1 Then
                    If ma.mh.JusikuKaiMenseki1(0, 0) = 0 And ma.mh.JusikuKaiMenseki1(1, 0) = 0 Then
                        a1 = Format(ma.mh.SonotaJisinRyoku(1, 0), ma.ml.kfa())
                    ElseIf ma.mh.JusikuKaiMenseki1(1, 0) = 0 Then
                        a1 = Format(ma.mh.SonotaJisinRyoku(1, 1), ma.ml.kfa())
                    Else
                        a1 = Format(ma.mh.SonotaJisinRyoku(1, 2), ma.ml.kfa())
                    End If
                ElseIf CheckSheetKai = 2 Then
                    If ma.mh.JusikuKaiMenseki2(0, 0) = 0 Then
                        a1 = Format(ma.mh.SonotaJisinRyoku(2, 0), ma.ml.kfa())
                    Else
                        a1 = Format(ma.mh.SonotaJisinRyoku(2, 1), ma.ml.kfa())
                    End If
                ElseIf CheckSheetKai = 3 Then
                    a1 = Format(ma.mh.JisinRyoku(CheckSheetKai), ma.ml.kfa())
                End If
                If Len(a1) < 6 Then a1 = Space(6 - Len(a1)) & a1
                DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 4300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                ' The product repeats the same three-way choice, so the coefficient shown and the
                ' one multiplied match. Changing one of the two lists without the other would make
                ' them disagree.
                If CheckSheetKai = 1 Then
                    If ma.mh.JusikuKaiMenseki1(0, 0) = 0 And ma.mh.JusikuKaiMenseki1(1, 0) = 0 Then
                        a1 = Format(Fix(ma.mh.SonotaJisinRyoku(1, 0) * jdat(0) * 100 + 0.5) / 100, ma.ml.kfa())
                    ElseIf ma.mh.JusikuKaiMenseki1(1, 0) = 0 Then
                        a1 = Format(Fix(ma.mh.SonotaJisinRyoku(1, 1) * jdat(0) * 100 + 0.5) / 100, ma.ml.kfa())
                    Else
                        a1 = Format(Fix(ma.mh.SonotaJisinRyoku(1, 2) * jdat(0) * 100 + 0.5) / 100, ma.ml.kfa())
                    End If
                ElseIf CheckSheetKai = 2 Then
                    If ma.mh.JusikuKaiMenseki2(0, 0) = 0 Then
                        a1 = Format(Fix(ma.mh.SonotaJisinRyoku(2, 0) * jdat(0) * 100 + 0.5) / 100, ma.ml.kfa())
                    Else
                        a1 = Format(Fix(ma.mh.SonotaJisinRyoku(2, 1) * jdat(0) * 100 + 0.5) / 100, ma.ml.kfa())
                    End If
                ElseIf CheckSheetKai = 3 Then
                    a1 = Format(Fix(ma.mh.JisinRyoku(CheckSheetKai) * jdat(0) * 100 + 0.5) / 100, ma.ml.kfa())
                End If
                If Len(a1) < 7 Then a1 = Space(7 - Len(a1)) & a1
                DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 6200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
            End If

            If jdat(1) = 0 Then
            Else
                a1 = ma.ml.ojl()
                DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 9600) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                a1 = Format(jdat(1), ma.ml.kfa()) : If Len(a1) < 6 Then a1 = Space(6 - Len(a1)) & a1
                DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 11300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                ' This is the right-hand twin of the choice above, keyed on the direction-1 areas
                ' JusikuKaiMenseki1(0, 1) and (1, 1), or JusikuKaiMenseki2(0, 1).
                If CheckSheetKai = 1 Then
                    If ma.mh.JusikuKaiMenseki1(0, 1) = 0 And ma.mh.JusikuKaiMenseki1(1, 1) = 0 Then
                        a1 = Format(ma.mh.SonotaJisinRyoku(1, 0), ma.ml.kfa())
                    ElseIf ma.mh.JusikuKaiMenseki1(1, 1) = 0 Then
                        a1 = Format(ma.mh.SonotaJisinRyoku(1, 1), ma.ml.kfa())
                    Else
                        a1 = Format(ma.mh.SonotaJisinRyoku(1, 2), ma.ml.kfa())
                    End If
                ElseIf CheckSheetKai = 2 Then
                    If ma.mh.JusikuKaiMenseki2(0, 1) = 0 Then
                        a1 = Format(ma.mh.SonotaJisinRyoku(2, 0), ma.ml.kfa())
                    Else
                        a1 = Format(ma.mh.SonotaJisinRyoku(2, 1), ma.ml.kfa())
                    End If
                ElseIf CheckSheetKai = 3 Then
                    a1 = Format(ma.mh.JisinRyoku(CheckSheetKai), ma.ml.kfa())
                End If
                If Len(a1) < 6 Then a1 = Space(6 - Len(a1)) & a1
                DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 13300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

                If CheckSheetKai = 1 Then
                    If ma.mh.JusikuKaiMenseki1(0, 1) = 0 And ma.mh.JusikuKaiMenseki1(1, 1) = 0 Then
                        a1 = Format(Fix(ma.mh.SonotaJisinRyoku(1, 0) * jdat(1) * 100 + 0.5) / 100, ma.ml.kfa())
                    ElseIf ma.mh.JusikuKaiMenseki1(1, 1) = 0 Then
                        a1 = Format(Fix(ma.mh.SonotaJisinRyoku(1, 1) * jdat(1) * 100 + 0.5) / 100, ma.ml.kfa())
                    Else
                        a1 = Format(Fix(ma.mh.SonotaJisinRyoku(1, 2) * jdat(1) * 100 + 0.5) / 100, ma.ml.kfa())
                    End If
                ElseIf CheckSheetKai = 2 Then
                    If ma.mh.JusikuKaiMenseki2(0, 1) = 0 Then
                        a1 = Format(Fix(ma.mh.SonotaJisinRyoku(2, 0) * jdat(1) * 100 + 0.5) / 100, ma.ml.kfa())
                    Else
                        a1 = Format(Fix(ma.mh.SonotaJisinRyoku(2, 1) * jdat(1) * 100 + 0.5) / 100, ma.ml.kfa())
                    End If
                ElseIf CheckSheetKai = 3 Then
                    a1 = Format(Fix(ma.mh.JisinRyoku(CheckSheetKai) * jdat(1) * 100 + 0.5) / 100, ma.ml.kfa())
                End If
                If Len(a1) < 7 Then a1 = Space(7 - Len(a1)) & a1
                DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 15200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
            End If
            DxfSheetY = DxfSheetY - DxfListLineStep
        End If

        ' The total row writes MaxTakakuMenseki unrounded in the area column and HituyoKabe1P4Y in
        ' the product column for both halves. The coefficient column is left empty.
        a1 = ma.ml.ojm()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 500) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 9600) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

        ' The padding widths match the area column (6) and the product column (7) of the rows
        ' above, so the figures stay right-aligned under them.
        a1 = Format(ma.mh.MaxTakakuMenseki(CheckSheetKai, 0), ma.ml.kfa()) : If Len(a1) < 6 Then a1 = Space(6 - Len(a1)) & a1
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 2300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        a1 = Format(ma.mh.MaxTakakuMenseki(CheckSheetKai, 1), ma.ml.kfa()) : If Len(a1) < 6 Then a1 = Space(6 - Len(a1)) & a1
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 11300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        a1 = Format(ma.mh.HituyoKabe1P4Y(CheckSheetKai, 0), ma.ml.kfa()) : If Len(a1) < 7 Then a1 = Space(7 - Len(a1)) & a1
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 6200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        a1 = Format(ma.mh.HituyoKabe1P4Y(CheckSheetKai, 1), ma.ml.kfa()) : If Len(a1) < 7 Then a1 = Space(7 - Len(a1)) & a1
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 15200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

        DxfSheetY = DxfSheetY - DxfBandDrop : DxfSheetDivider() : DxfSheetY = DxfSheetY - DxfRuleGap

        ' This band's heading is centred on each half by its length. Example: 6 characters,
        ' DxfMojiHeight = 250 and type 1 give x = DxfSheetLeft + 4500 − 750 = DxfSheetLeft + 3750,
        ' and the right copy at DxfSheetLeft + 12750.
        a1 = ma.ml.lzp() : DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif())
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + 4500 - Len(a1) * DxfMojiHeight / 2)
        Else
            PrintLine(iqa, DxfSheetLeft + 4500 - Len(a1) * DxfMojiHeight * DxfSheetScale / 2)
        End If
        PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY) : PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif())
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + 13500 - Len(a1) * DxfMojiHeight / 2)
        Else
            PrintLine(iqa, DxfSheetLeft + 13500 - Len(a1) * DxfMojiHeight * DxfSheetScale / 2)
        End If
        PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY) : PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

        DxfSheetY = DxfSheetY - DxfBandDrop : DxfSheetDivider() : DxfSheetY = DxfSheetY - DxfRuleGap

        ' The first line of the wall-list header. kfw() heads the first column. ojn() is written
        ' twice per half, at 3700 and 4900 on the left, and ojo() sits at 6500.
        a1 = ma.ml.kfw()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 2300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 11300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

        a1 = ma.ml.ojn()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 3700) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 12700) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 4900) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 13900) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

        a1 = ma.ml.ojo()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 6500) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 15500) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

        DxfSheetY = DxfSheetY - DxfListLineStep

        ' The second header line, one DxfListLineStep lower: lsc() goes under kfw(), and ojp()
        ' goes at both 4900 and 6500 in each half.
        a1 = ma.ml.lsc()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 2300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 11300) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

        a1 = ma.ml.ojp()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 4900) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 13900) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 6500) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 15500) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

        ' A fixed gap of 150 is used before the lists instead of DxfRuleGap. The step after the lists
        ' subtracts the same 150.
        DxfSheetY = DxfSheetY - DxfBandDrop : DxfSheetDivider() : DxfSheetY = DxfSheetY - 150

        ' The left wall list covers entries 1 to ilj(CheckSheetKai) of the floor's LY array. With
        ' a count of 0 the body never runs and only the gaps around the lists remain. Row i sits
        ' at DxfSheetY − i × DxfListLineStep, so with DxfSheetY = 10000 and a step of 300 the
        ' first row is at 9700.
        For i = 1 To ilj(CheckSheetKai)
            ' Column 0 is divided by 1000 before lmt() formats it, so 3640 becomes 3.64. The three
            ' floor tests are exclusive, so at most one of them sets a1.
            If CheckSheetKai = 1 Then a1 = Format(ma.mh.KabeJusokuData1LY(i, 0) / 1000, ma.ml.lmt())
            If CheckSheetKai = 2 Then a1 = Format(ma.mh.KabeJusokuData2LY(i, 0) / 1000, ma.ml.lmt())
            If CheckSheetKai = 3 Then a1 = Format(ma.mh.KabeJusokuData3LY(i, 0) / 1000, ma.ml.lmt())
            If Len(a1) < 6 Then a1 = Space(6 - Len(a1)) & a1
            ' Each row's y comes from the loop index and DxfSheetY is left alone. The right-hand
            ' list therefore starts at the same height, and DxfSheetY moves only once, after both
            ' loops.
            DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 2000) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY - i * DxfListLineStep)
            PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

            ' kigo and kigoNo are cleared on every row, so a mark found on one wall is never
            ' carried onto the next.
            a1 = "" : kigo = "" : kigoNo = 0
            If CheckSheetKai = 1 Then
                ' Column 5 is read through Val and CInt. Text that does not begin with a number
                ' gives 0, and a value such as 2.5 becomes 2 under banker's rounding. Only values
                ' from 1 to 20 pass, and the decrement turns them into a 0-based row of KabeYoso.
                kabeNo = CInt(Val(ma.mh.KabeJusokuData1LY(i, 5)))
                If kabeNo >= 1 And kabeNo <= 20 Then
                    kabeNo = kabeNo - 1
                    ' And binds tighter than Or. The mark is set when TokusyuKabeJkeisanChk is on
                    ' and column 1 exceeds 5, or, regardless of that flag, when KabeYoso column 13
                    ' exceeds column 6 for that row. Neither operator short-circuits, so both
                    ' sides are always evaluated.
                    If ma.mh.TokusyuKabeJkeisanChk And Val(ma.mh.KabeJusokuData1LY(i, 1)) > 5 Or Val(ma.mh.KabeYoso(kabeNo, 13)) > Val(ma.mh.KabeYoso(kabeNo, 6)) Then
                        kigoNo = CInt(Val(ma.mh.KabeJusokuData1LY(i, 5)))
                    End If
                End If
                ' Column 1 is formatted after the mark test. The test's outcome survives only in
                ' kigoNo.
                a1 = Format(ma.mh.KabeJusokuData1LY(i, 1), ma.ml.kfa())
            End If
            If CheckSheetKai = 2 Then
                kabeNo = CInt(Val(ma.mh.KabeJusokuData2LY(i, 5)))
                If kabeNo >= 1 And kabeNo <= 20 Then
                    kabeNo = kabeNo - 1
                    If ma.mh.TokusyuKabeJkeisanChk And Val(ma.mh.KabeJusokuData2LY(i, 1)) > 5 Or Val(ma.mh.KabeYoso(kabeNo, 13)) > Val(ma.mh.KabeYoso(kabeNo, 6)) Then
                        kigoNo = CInt(Val(ma.mh.KabeJusokuData2LY(i, 5)))
                    End If
                End If
                a1 = Format(ma.mh.KabeJusokuData2LY(i, 1), ma.ml.kfa())
            End If
            If CheckSheetKai = 3 Then
                kabeNo = CInt(Val(ma.mh.KabeJusokuData3LY(i, 5)))
                If kabeNo >= 1 And kabeNo <= 20 Then
                    kabeNo = kabeNo - 1
                    If ma.mh.TokusyuKabeJkeisanChk And Val(ma.mh.KabeJusokuData3LY(i, 1)) > 5 Or Val(ma.mh.KabeYoso(kabeNo, 13)) > Val(ma.mh.KabeYoso(kabeNo, 6)) Then
                        kigoNo = CInt(Val(ma.mh.KabeJusokuData3LY(i, 5)))
                    End If
                End If
                a1 = Format(ma.mh.KabeJusokuData3LY(i, 1), ma.ml.kfa())
            End If
            ' kigoNo is only ever 0 or a value from 1 to 20. When it is positive, exactly one of
            ' the twenty lines below assigns kigo, which is then placed in front of the formatted
            ' value.
            If kigoNo > 0 Then
                If kigoNo = 1 Then kigo = ma.ml.ojq()
                If kigoNo = 2 Then kigo = ma.ml.ojr()
                If kigoNo = 3 Then kigo = ma.ml.ojs()
                If kigoNo = 4 Then kigo = ma.ml.ojt()
                If kigoNo = 5 Then kigo = ma.ml.oju()
                If kigoNo = 6 Then kigo = ma.ml.ojv()
                If kigoNo = 7 Then kigo = ma.ml.ojw()
                If kigoNo = 8 Then kigo = ma.ml.ojx()
                If kigoNo = 9 Then kigo = ma.ml.ojy()
                If kigoNo = 10 Then kigo = ma.ml.ojz()
                If kigoNo = 11 Then kigo = ma.ml.oka()
                If kigoNo = 12 Then kigo = ma.ml.okb()
                If kigoNo = 13 Then kigo = ma.ml.okc()
                If kigoNo = 14 Then kigo = ma.ml.okd()
                If kigoNo = 15 Then kigo = ma.ml.oke()
                If kigoNo = 16 Then kigo = ma.ml.okf()
                If kigoNo = 17 Then kigo = ma.ml.okg()
                If kigoNo = 18 Then kigo = ma.ml.okh()
                If kigoNo = 19 Then kigo = ma.ml.oki()
                If kigoNo = 20 Then kigo = ma.ml.okj()
                a1 = kigo & a1
            End If
            ' Padding is applied after the mark is prepended, so the mark counts toward the width
            ' of 7.
            If Len(a1) < 7 Then a1 = Space(7 - Len(a1)) & a1
            DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 3400) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY - i * DxfListLineStep)
            PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

            ' Column 2 is divided by 10 before formatting, so 455 becomes 45.5.
            If CheckSheetKai = 1 Then a1 = Format(ma.mh.KabeJusokuData1LY(i, 2) / 10, ma.ml.kfa())
            If CheckSheetKai = 2 Then a1 = Format(ma.mh.KabeJusokuData2LY(i, 2) / 10, ma.ml.kfa())
            If CheckSheetKai = 3 Then a1 = Format(ma.mh.KabeJusokuData3LY(i, 2) / 10, ma.ml.kfa())
            If Len(a1) < 7 Then a1 = Space(7 - Len(a1)) & a1
            DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 4600) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY - i * DxfListLineStep)
            PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

            ' a1 is cleared first, so when no floor test matches, the cell is written empty rather
            ' than with the previous column's text.
            a1 = ""
            If CheckSheetKai = 1 Then a1 = Format(ma.mh.KabeJusokuData1LY(i, 3), ma.ml.kfa())
            If CheckSheetKai = 2 Then a1 = Format(ma.mh.KabeJusokuData2LY(i, 3), ma.ml.kfa())
            If CheckSheetKai = 3 Then a1 = Format(ma.mh.KabeJusokuData3LY(i, 3), ma.ml.kfa())
            ' The same mark is also placed in front of column 3. This cell is padded to 9, the
            ' widest width on the sheet.
            If kigoNo > 0 Then a1 = kigo & a1
            If Len(a1) < 9 Then a1 = Space(9 - Len(a1)) & a1
            DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 6200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY - i * DxfListLineStep)
            PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        Next

        ' The right list repeats the left-hand steps for the RY arrays, with every x 9000 further
        ' right. It starts from the same unchanged DxfSheetY, so row i of both lists shares a
        ' line.
        For i = 1 To ilk(CheckSheetKai)
            If CheckSheetKai = 1 Then a1 = Format(ma.mh.KabeJusokuData1RY(i, 0) / 1000, ma.ml.lmt())
            If CheckSheetKai = 2 Then a1 = Format(ma.mh.KabeJusokuData2RY(i, 0) / 1000, ma.ml.lmt())
            If CheckSheetKai = 3 Then a1 = Format(ma.mh.KabeJusokuData3RY(i, 0) / 1000, ma.ml.lmt())
            If Len(a1) < 6 Then a1 = Space(6 - Len(a1)) & a1
            DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 11000) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY - i * DxfListLineStep)
            PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

            ' The mark rules and formatting here are identical to the left list. Both loops must
            ' be changed together, or the two halves will render the same data differently.
            a1 = "" : kigo = "" : kigoNo = 0
            If CheckSheetKai = 1 Then
                kabeNo = CInt(Val(ma.mh.KabeJusokuData1RY(i, 5)))
                If kabeNo >= 1 And kabeNo <= 20 Then
                    kabeNo = kabeNo - 1
                    If ma.mh.TokusyuKabeJkeisanChk And Val(ma.mh.KabeJusokuData1RY(i, 1)) > 5 Or Val(ma.mh.KabeYoso(kabeNo, 13)) > Val(ma.mh.KabeYoso(kabeNo, 6)) Then
                        kigoNo = CInt(Val(ma.mh.KabeJusokuData1RY(i, 5)))
                    End If
                End If
                a1 = Format(ma.mh.KabeJusokuData1RY(i, 1), ma.ml.kfa())
            End If
            If CheckSheetKai = 2 Then
                kabeNo = CInt(Val(ma.mh.KabeJusokuData2RY(i, 5)))
                If kabeNo >= 1 And kabeNo <= 20 Then
                    kabeNo = kabeNo - 1
                    If ma.mh.TokusyuKabeJkeisanChk And Val(ma.mh.KabeJusokuData2RY(i, 1)) > 5 Or Val(ma.mh.KabeYoso(kabeNo, 13)) > Val(ma.mh.KabeYoso(kabeNo, 6)) Then
                        kigoNo = CInt(Val(ma.mh.KabeJusokuData2RY(i, 5)))
                    End If
                End If
                a1 = Format(ma.mh.KabeJusokuData2RY(i, 1), ma.ml.kfa())
            End If
            If CheckSheetKai = 3 Then
                kabeNo = CInt(Val(ma.mh.KabeJusokuData3RY(i, 5)))
                If kabeNo >= 1 And kabeNo <= 20 Then
                    kabeNo = kabeNo - 1
                    If ma.mh.TokusyuKabeJkeisanChk And Val(ma.mh.KabeJusokuData3RY(i, 1)) > 5 Or Val(ma.mh.KabeYoso(kabeNo, 13)) > Val(ma.mh.KabeYoso(kabeNo, 6)) Then
                        kigoNo = CInt(Val(ma.mh.KabeJusokuData3RY(i, 5)))
                    End If
                End If
                a1 = Format(ma.mh.KabeJusokuData3RY(i, 1), ma.ml.kfa())
            End If
            If kigoNo > 0 Then
                If kigoNo = 1 Then kigo = ma.ml.ojq()
                If kigoNo = 2 Then kigo = ma.ml.ojr()
                If kigoNo = 3 Then kigo = ma.ml.ojs()
                If kigoNo = 4 Then kigo = ma.ml.ojt()
                If kigoNo = 5 Then kigo = ma.ml.oju()
                If kigoNo = 6 Then kigo = ma.ml.ojv()
                If kigoNo = 7 Then kigo = ma.ml.ojw()
                If kigoNo = 8 Then kigo = ma.ml.ojx()
                If kigoNo = 9 Then kigo = ma.ml.ojy()
                If kigoNo = 10 Then kigo = ma.ml.ojz()
                If kigoNo = 11 Then kigo = ma.ml.oka()
                If kigoNo = 12 Then kigo = ma.ml.okb()
                If kigoNo = 13 Then kigo = ma.ml.okc()
                If kigoNo = 14 Then kigo = ma.ml.okd()
                If kigoNo = 15 Then kigo = ma.ml.oke()
                If kigoNo = 16 Then kigo = ma.ml.okf()
                If kigoNo = 17 Then kigo = ma.ml.okg()
                If kigoNo = 18 Then kigo = ma.ml.okh()
                If kigoNo = 19 Then kigo = ma.ml.oki()
                If kigoNo = 20 Then kigo = ma.ml.okj()
                a1 = kigo & a1
            End If
            If Len(a1) < 7 Then a1 = Space(7 - Len(a1)) & a1
            DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 12400) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY - i * DxfListLineStep)
            PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

            If CheckSheetKai = 1 Then a1 = Format(ma.mh.KabeJusokuData1RY(i, 2) / 10, ma.ml.kfa())
            If CheckSheetKai = 2 Then a1 = Format(ma.mh.KabeJusokuData2RY(i, 2) / 10, ma.ml.kfa())
            If CheckSheetKai = 3 Then a1 = Format(ma.mh.KabeJusokuData3RY(i, 2) / 10, ma.ml.kfa())
            If Len(a1) < 7 Then a1 = Space(7 - Len(a1)) & a1
            DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 13600) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY - i * DxfListLineStep)
            PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

            a1 = ""
            If CheckSheetKai = 1 Then a1 = Format(ma.mh.KabeJusokuData1RY(i, 3), ma.ml.kfa())
            If CheckSheetKai = 2 Then a1 = Format(ma.mh.KabeJusokuData2RY(i, 3), ma.ml.kfa())
            If CheckSheetKai = 3 Then a1 = Format(ma.mh.KabeJusokuData3RY(i, 3), ma.ml.kfa())
            If kigoNo > 0 Then a1 = kigo & a1
            If Len(a1) < 9 Then a1 = Space(9 - Len(a1)) & a1
            DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 15200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY - i * DxfListLineStep)
            PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        Next

        ' The cursor moves by the longer of the two lists, so neither list runs into the next
        ' section. Example: ilj(CheckSheetKai) = 5, ilk(CheckSheetKai) = 8 and DxfListLineStep = 300 move DxfSheetY down by 150 + 8
        ' × 300 = 2550. The 150 is the same extra gap taken before the lists.
        If ilj(CheckSheetKai) < ilk(CheckSheetKai) Then
            i = ilk(CheckSheetKai)
        Else
            i = ilj(CheckSheetKai)
        End If
        DxfSheetY = DxfSheetY - 150 - i * DxfListLineStep
        ' The divider follows the lists directly, without a DxfBandDrop, because the move above
        ' already includes the extra 150.
        DxfSheetDivider() : DxfSheetY = DxfSheetY - DxfRuleGap

        ' In the totals band, okk() labels each half at 2200 and 11200, and SumKabe1P4Y for each
        ' direction fills the product column, padded to 7.
        a1 = ma.ml.okk()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 2200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 11200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        a1 = Format(ma.mh.SumKabe1P4Y(CheckSheetKai, 0), ma.ml.kfa()) : If Len(a1) < 7 Then a1 = Space(7 - Len(a1)) & a1
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 6200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        a1 = Format(ma.mh.SumKabe1P4Y(CheckSheetKai, 1), ma.ml.kfa()) : If Len(a1) < 7 Then a1 = Space(7 - Len(a1)) & a1
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 15200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

        DxfSheetY = DxfSheetY - DxfBandDrop : DxfSheetDivider() : DxfSheetY = DxfSheetY - DxfRuleGap

        ' The ratio band uses the same layout and label positions, with JusokuRituY for each
        ' direction in the product column.
        a1 = ma.ml.okl()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 2200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 11200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        a1 = Format(ma.mh.JusokuRituY(CheckSheetKai, 0), ma.ml.kfa()) : If Len(a1) < 7 Then a1 = Space(7 - Len(a1)) & a1
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 6200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        a1 = Format(ma.mh.JusokuRituY(CheckSheetKai, 1), ma.ml.kfa()) : If Len(a1) < 7 Then a1 = Space(7 - Len(a1)) & a1
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 15200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

        ' No DxfRuleGap is taken between this drop and the divider. The vertical line written next
        ' therefore ends at the same y as this divider, and the gap comes only after it.
        DxfSheetY = DxfSheetY - DxfBandDrop
        DxfSheetDivider()
        ' These seven strings are written ahead of the line's coordinates. Unlike every text item,
        ' they are not wrapped in DxfSheetMojiStart() and DxfSheetMojiEnd().
        PrintLine(iqa, ma.ml.oin()) : PrintLine(iqa, ma.ml.oio()) : PrintLine(iqa, ma.ml.kux()) : PrintLine(iqa, ma.ml.oip())
        PrintLine(iqa, ma.ml.oiq()) : PrintLine(iqa, ma.ml.oir()) : PrintLine(iqa, ma.ml.ois())
        ' A vertical divider at DxfSheetLeft + 9100 runs from DxfDividerTop down to the current DxfSheetY. It splits
        ' the two direction halves through every section written so far, so it has to come
        ' after the last per-direction row.
        PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 9100) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfDividerTop)
        ' The end point repeats the start point's x, its y follows oiu(), and oiv() is written
        ' last.
        PrintLine(iqa, ma.ml.oit()) : PrintLine(iqa, DxfSheetLeft + 9100) : PrintLine(iqa, ma.ml.oiu()) : PrintLine(iqa, DxfSheetY) : PrintLine(iqa, ma.ml.oiv())
        DxfSheetY = DxfSheetY - DxfRuleGap

        ' The judgement band sits below the vertical divider and is written as a single row rather
        ' than two halves. It reads only column 0 of JusokuKabeRitu and JusokuKabeHantei.
        a1 = ma.ml.okm()
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 2200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

        ' The ratio is compared with 0.5. At or above, okn() is appended to the formatted ratio;
        ' below, oko() is appended. Example: 0.62 takes okn() and 0.41 takes oko().
        If ma.mh.JusokuKabeRitu(CheckSheetKai, 0) >= 0.5 Then
            a1 = Format(ma.mh.JusokuKabeRitu(CheckSheetKai, 0), ma.ml.kfa()) & ma.ml.okn()
        Else
            a1 = Format(ma.mh.JusokuKabeRitu(CheckSheetKai, 0), ma.ml.kfa()) & ma.ml.oko()
        End If
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 5000) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

        ' The cell at 9200 is always written. It is empty when the ratio is at least 0.5, and
        ' otherwise holds JusokuKabeHantei converted to text by CStr.
        If ma.mh.JusokuKabeRitu(CheckSheetKai, 0) >= 0.5 Then
            a1 = ""
        Else
            a1 = CStr(ma.mh.JusokuKabeHantei(CheckSheetKai, 0))
        End If
        DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 9200) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()

        DxfSheetY = DxfSheetY - DxfBandDrop
        DxfSheetDivider()
        ' DxfMojiHeight is a field, so the height of 200 stays in force for anything written after this
        ' method returns.
        DxfMojiHeight = 200
        ' This drop is a fixed 300 rather than DxfBandDrop or DxfListLineStep. DxfSheetY is left
        ' at this value when the method returns.
        DxfSheetY = DxfSheetY - 300
        a1 = ""
        ' And binds tighter than OrElse, so each line is one floor's test. The floor picks
        ' Jusoku50upChk(CheckSheetKai − 1), and each line also needs TokusyuKabeJkeisanChk.
        If CheckSheetKai = 1 And ma.mh.TokusyuKabeJkeisanChk And ma.mh.Jusoku50upChk(0) OrElse
           CheckSheetKai = 2 And ma.mh.TokusyuKabeJkeisanChk And ma.mh.Jusoku50upChk(1) OrElse
           CheckSheetKai = 3 And ma.mh.TokusyuKabeJkeisanChk And ma.mh.Jusoku50upChk(2) Then
            DxfSheetMojiStart() : PrintLine(iqa, ma.ml.oif()) : PrintLine(iqa, DxfSheetLeft + 10000) : PrintLine(iqa, ma.ml.oig()) : PrintLine(iqa, DxfSheetY)
            PrintLine(iqa, ma.ml.oih()) : PrintLine(iqa, DxfMojiHeight) : PrintLine(iqa, ma.ml.oii()) : PrintLine(iqa, a1) : DxfSheetMojiEnd()
        End If
    End Sub

End Class
