' Writes one DXF results table to the open file number iqa, as text and line entities emitted
' value by value with PrintLine. The table has a title, five column headings, twenty rows built
' from mh.KabeYoso, and a closing grid. Each row's third-column text comes from a scan of
' mh.CadData. DxfSheetY is shared state that the caller must set before the call. It only
' decreases as items are placed, and DxfTableTop records the grid top so the vertical lines drawn
' last span every row. mh.DxfCADType picks between fixed and DxfSheetScale-scaled text-width
' estimates for centring.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Factor on the estimated text width in every centring formula used when mh.DxfCADType is not
    ''' 1. At 1, both branches give the same position.
    ''' </summary>
    Private DxfSheetScale As Single
    ''' <summary>
    ''' Written once, just before the first divider, and read only by the vertical grid lines at the
    ''' end of WriteDxfTokusyuKabeTable.
    ''' </summary>
    Private DxfTableTop As Single

    ''' <summary>
    ''' Writes the results table as DXF text and line entities. DxfSheetLeft is the table's left edge; DxfSheetY is
    ''' the current vertical position and only moves down the page. Column centres are fixed offsets
    ''' from DxfSheetLeft, and the grid lines at the end must stay in step with them.
    ''' </summary>
    Private Sub WriteDxfTokusyuKabeTable()
        ' txt is reused as scratch for every text item, and each block assigns it before writing.
        Dim i, j As Integer, txt As String
        Dim num As Single
        Dim iHADM(30, 6) As String
        ' Three 0/1 markers, one for each CadData(j, 8) value 1, 2 and 3. They are reset for each
        ' row before the CadData scan.
        Dim flg(2) As Object
        txt = ""
        For i = 0 To 30
            For j = 0 To 6
                iHADM(i, j) = ""
            Next
        Next
        Call DxfSheetMojiStart()

        ' Table title. Every text item below uses the same layout, wrapped in DxfSheetMojiStart and DxfSheetMojiEnd:
        ' horizontal position after ml.oif, vertical position after ml.oig, height after ml.oih,
        ' then the string after ml.oii.
        PrintLine(iqa, ml.oif)

        If mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + 7600#)
        Else
            ' Centres a title about 2800*DxfSheetScale wide on an 18000-wide table. With DxfSheetScale = 1 this gives
            ' DxfSheetLeft + 7600, the same as the fixed value used for DxfCADType 1.
            PrintLine(iqa, DxfSheetLeft + ((18000 - 2800 * DxfSheetScale) / 2))
        End If

        PrintLine(iqa, ml.oig)
        ' The title baseline sits 400 below the incoming DxfSheetY. The later 600 drop takes the
        ' table top 200 below that baseline.
        PrintLine(iqa, DxfSheetY - 400)
        PrintLine(iqa, ml.oih)
        ' The title height is the value ml.nfg, unlike every other text item here, which uses
        ' DxfMojiHeight.
        PrintLine(iqa, ml.nfg)
        PrintLine(iqa, ml.oii)
        PrintLine(iqa, ml.oij)
        Call DxfSheetMojiEnd()

        ' DxfTableTop keeps the table's top edge. Every vertical grid line at the end runs from DxfTableTop down
        ' to the final DxfSheetY, so DxfTableTop must not change after this point.
        DxfSheetY = DxfSheetY - 600 : DxfTableTop = DxfSheetY
        ' Runs with DxfSheetY equal to DxfTableTop, so this divider lies on the grid's top edge.
        Call DxfSheetDivider()
        ' The headings sit DxfRuleGap below that divider.
        DxfSheetY = DxfSheetY - DxfRuleGap
        Call DxfSheetMojiStart()
        ' The first heading is centred at 750, midway between the vertical lines at 0 and 1500.
        txt = ml.oae
        PrintLine(iqa, ml.oif)

        If mh.DxfCADType = 1 Then
            ' Centres a heading on its column. Each character is taken as DxfMojiHeight wide, and scaled by
            ' DxfSheetScale when DxfCADType is not 1. For example, 4 characters with DxfMojiHeight = 200 start at 750
            ' - 400 = 350.
            PrintLine(iqa, DxfSheetLeft + 750 - Len(txt) * DxfMojiHeight / 2)
        Else
            PrintLine(iqa, DxfSheetLeft + 750 - Len(txt) * DxfMojiHeight * DxfSheetScale / 2)
        End If

        PrintLine(iqa, ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ml.oii)
        PrintLine(iqa, txt)
        Call DxfSheetMojiEnd()

        Call DxfSheetMojiStart()
        ' Centre 2750 is the midpoint of the vertical lines at 1500 and 4000.
        txt = ml.kmz
        PrintLine(iqa, ml.oif)

        If mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + 2750 - Len(txt) * DxfMojiHeight / 2)
        Else
            PrintLine(iqa, DxfSheetLeft + 2750 - Len(txt) * DxfMojiHeight * DxfSheetScale / 2)
        End If

        PrintLine(iqa, ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ml.oii)
        PrintLine(iqa, txt)
        Call DxfSheetMojiEnd()

        Call DxfSheetMojiStart()
        ' Centre 8500 is the midpoint of the vertical lines at 4000 and 13000.
        txt = ml.lii
        PrintLine(iqa, ml.oif)

        If mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + 8500 - Len(txt) * DxfMojiHeight / 2)
        Else
            PrintLine(iqa, DxfSheetLeft + 8500 - Len(txt) * DxfMojiHeight * DxfSheetScale / 2)
        End If

        PrintLine(iqa, ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ml.oii)
        PrintLine(iqa, txt)
        Call DxfSheetMojiEnd()

        Call DxfSheetMojiStart()
        ' Centre 14250 is the midpoint of the vertical lines at 13000 and 15500. The amount
        ' sub-lines below are centred on it as well.
        txt = ml.lou
        PrintLine(iqa, ml.oif)

        If mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + 14250 - Len(txt) * DxfMojiHeight / 2)
        Else
            PrintLine(iqa, DxfSheetLeft + 14250 - Len(txt) * DxfMojiHeight * DxfSheetScale / 2)
        End If

        PrintLine(iqa, ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ml.oii)
        PrintLine(iqa, txt)
        Call DxfSheetMojiEnd()

        Call DxfSheetMojiStart()
        ' Centre 16750 lies in the last column, which starts at the 15500 line.
        txt = ml.lov
        PrintLine(iqa, ml.oif)

        If mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + 16750 - Len(txt) * DxfMojiHeight / 2)
        Else
            PrintLine(iqa, DxfSheetLeft + 16750 - Len(txt) * DxfMojiHeight * DxfSheetScale / 2)
        End If

        PrintLine(iqa, ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ml.oii)
        PrintLine(iqa, txt)
        Call DxfSheetMojiEnd()

        ' DxfBandDrop sets the distance from the heading baseline down to the divider under the
        ' headings.
        DxfSheetY = DxfSheetY - DxfBandDrop

        Call DxfSheetDivider()

        ' Writes exactly twenty wall rows, 0 to 19. Each row is 400 below the previous separator
        ' and has three sub-lines spaced DxfListLineStep apart, holding KabeYoso columns 0/3, 1/4 and 2/5.
        For i = 0 To 19
            ' Each row's first sub-line is 400 below the divider above it. The total row pitch is
            ' 400 + 2 * DxfListLineStep + 150.
            DxfSheetY = DxfSheetY - 400
            Call DxfSheetMojiStart()
            ' Each row index picks its own label, ml.lpb to ml.lpu. Every one is centred on the
            ' first column with the full-width formula.
            If i = 0 Then txt = ml.lpb
            If i = 1 Then txt = ml.lpc
            If i = 2 Then txt = ml.lpd
            If i = 3 Then txt = ml.lpe
            If i = 4 Then txt = ml.lpf
            If i = 5 Then txt = ml.lpg
            If i = 6 Then txt = ml.lph
            If i = 7 Then txt = ml.lpi
            If i = 8 Then txt = ml.lpj
            If i = 9 Then txt = ml.lpk
            If i = 10 Then txt = ml.lpl
            If i = 11 Then txt = ml.lpm
            If i = 12 Then txt = ml.lpn
            If i = 13 Then txt = ml.lpo
            If i = 14 Then txt = ml.lpp
            If i = 15 Then txt = ml.lpq
            If i = 16 Then txt = ml.lpr
            If i = 17 Then txt = ml.lps
            If i = 18 Then txt = ml.lpt
            If i = 19 Then txt = ml.lpu


            PrintLine(iqa, ml.oif)

            If mh.DxfCADType = 1 Then
                PrintLine(iqa, DxfSheetLeft + 750 - Len(txt) * DxfMojiHeight / 2)
            Else
                PrintLine(iqa, DxfSheetLeft + 750 - Len(txt) * DxfMojiHeight * DxfSheetScale / 2)
            End If

            PrintLine(iqa, ml.oig)
            PrintLine(iqa, DxfSheetY)
            PrintLine(iqa, ml.oih)
            PrintLine(iqa, DxfMojiHeight)
            PrintLine(iqa, ml.oii)
            PrintLine(iqa, txt)
            Call DxfSheetMojiEnd()

            ' This block runs only when the row has a positive value in column 6 and mh.CadData
            ' has at least one row to scan.
            If mh.KabeYoso(i, 6) > 0 And mh.LineCount > 0 Then
                ' ml.oik is placed 600 below the row's first sub-line in the first column, a fixed
                ' offset that does not follow DxfListLineStep.
                If Val(mh.KabeYoso(i, 6)) > 5# And Val(mh.KabeYoso(i, 14)) = 1# Then
                    Call DxfSheetMojiStart()
                    txt = ml.oik
                    PrintLine(iqa, ml.oif)

                    If mh.DxfCADType = 1 Then
                        PrintLine(iqa, DxfSheetLeft + 750 - Len(txt) * DxfMojiHeight / 2)
                    Else
                        PrintLine(iqa, DxfSheetLeft + 750 - Len(txt) * DxfMojiHeight * DxfSheetScale / 2)
                    End If

                    PrintLine(iqa, ml.oig)
                    PrintLine(iqa, DxfSheetY - 600)
                    PrintLine(iqa, ml.oih)
                    PrintLine(iqa, DxfMojiHeight)
                    PrintLine(iqa, ml.oii)
                    PrintLine(iqa, txt)
                    Call DxfSheetMojiEnd()

                End If

                'KABE BUNRUI SABUN START
                Call DxfSheetMojiStart()
                ' Clearing the markers here stops one row's classification carrying into the next
                ' row.
                flg(0) = 0 : flg(1) = 0 : flg(2) = 0

                ' Scans CadData rows 1 to LineCount, so row 0 is never read. A row matches when
                ' column 0 is 4, column 10 is 30 and column 15 equals i + 1, the 1-based row
                ' number. Values in column 8 other than 1, 2 or 3 are ignored, and repeated
                ' matches just set the same marker again.
                For j = 1 To mh.LineCount
                    If mh.CadData(j, 0) = 4 AndAlso (mh.CadData(j, 10) = 30 And mh.CadData(j, 15) = i + 1) Then

                        If mh.CadData(j, 8) = 1 Then
                            flg(0) = 1
                        ElseIf mh.CadData(j, 8) = 2 Then
                            flg(1) = 1
                        ElseIf mh.CadData(j, 8) = 3 Then
                            flg(2) = 1
                        End If
                    End If
                Next
                ' The text always joins in the order ml.low, ml.lox, ml.loy, whatever order the
                ' matches came in. For example, markers 0 and 2 give ml.low followed by ml.loy.
                ' With no matches, an empty string is still written, because the text item was
                ' already opened.
                txt = ""

                If flg(0) = 1 Then txt = ml.low
                If flg(1) = 1 Then txt = txt + ml.lox
                If flg(2) = 1 Then txt = txt + ml.loy

                PrintLine(iqa, ml.oif)
                ' This text is placed at a fixed left position of 16450, not centred like the
                ' headings.
                PrintLine(iqa, DxfSheetLeft + 16450)

                PrintLine(iqa, ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ml.oii)
                PrintLine(iqa, txt)
                Call DxfSheetMojiEnd()

            End If
            'KABE BUNRUI SABUN END

            If mh.KabeYoso(i, 6) > 0 Then
                If Val(mh.KabeYoso(i, 6)) > 5# And Val(mh.KabeYoso(i, 14)) = 1# Then
                    Call DxfSheetMojiStart()
                    ' ml.kfa is the format string used for every number in the table.
                    txt = Format(mh.KabeYoso(i, 6), ml.kfa)
                    PrintLine(iqa, ml.oif)

                    If mh.DxfCADType = 1 Then
                        ' Number text is taken as half-width, so only a quarter of Len*DxfMojiHeight is
                        ' subtracted. For example, 4 characters with DxfMojiHeight = 200 start at 2750 - 200
                        ' = 2550.
                        PrintLine(iqa, DxfSheetLeft + 2750 - Len(txt) * DxfMojiHeight / 4)
                    Else
                        PrintLine(iqa, DxfSheetLeft + 2750 - Len(txt) * DxfMojiHeight * DxfSheetScale / 4)
                    End If

                    PrintLine(iqa, ml.oig)
                    PrintLine(iqa, DxfSheetY)
                    PrintLine(iqa, ml.oih)
                    PrintLine(iqa, DxfMojiHeight)
                    PrintLine(iqa, ml.oii)
                    PrintLine(iqa, txt)
                    Call DxfSheetMojiEnd()

                    ' A second value, KabeYoso(i, 13) prefixed with ml.oil, is added only when
                    ' column 9 is 1, column 6 is below column 13, and mh.Nchi50upChk is set.
                    If Val(mh.KabeYoso(i, 9)) = 1# And Val(mh.KabeYoso(i, 6)) < Val(mh.KabeYoso(i, 13)) And mh.Nchi50upChk = True Then
                        num = mh.KabeYoso(i, 13)
                        Call DxfSheetMojiStart()
                        txt = ml.oil & Format(num, ml.kfa)
                        PrintLine(iqa, ml.oif)
                        ' The extra value starts at a fixed 1900, inside the 1500 to 4000 column,
                        ' and 600 below the row's first sub-line. It is not centred.
                        PrintLine(iqa, DxfSheetLeft + 1900)
                        PrintLine(iqa, ml.oig)
                        PrintLine(iqa, DxfSheetY - 600)
                        PrintLine(iqa, ml.oih)
                        PrintLine(iqa, DxfMojiHeight)
                        PrintLine(iqa, ml.oii)
                        PrintLine(iqa, txt)
                        Call DxfSheetMojiEnd()

                    End If
                Else
                    ' Same test as the inner one above, used when the column 6 > 5 and column 14 =
                    ' 1 condition fails. For example, column 6 = 4, column 13 = 6, column 9 = 1
                    ' and Nchi50upChk set write 4 and then ml.oil followed by 6.
                    If Val(mh.KabeYoso(i, 9)) = 1# And Val(mh.KabeYoso(i, 6)) < Val(mh.KabeYoso(i, 13)) And mh.Nchi50upChk = True Then

                        Call DxfSheetMojiStart()
                        txt = Format(mh.KabeYoso(i, 6), ml.kfa)
                        PrintLine(iqa, ml.oif)

                        If mh.DxfCADType = 1 Then
                            PrintLine(iqa, DxfSheetLeft + 2750 - Len(txt) * DxfMojiHeight / 4)
                        Else
                            PrintLine(iqa, DxfSheetLeft + 2750 - Len(txt) * DxfMojiHeight * DxfSheetScale / 4)
                        End If

                        PrintLine(iqa, ml.oig)
                        PrintLine(iqa, DxfSheetY)
                        PrintLine(iqa, ml.oih)
                        PrintLine(iqa, DxfMojiHeight)
                        PrintLine(iqa, ml.oii)
                        PrintLine(iqa, txt)
                        Call DxfSheetMojiEnd()

                        Call DxfSheetMojiStart()
                        num = mh.KabeYoso(i, 13)
                        txt = ml.oil & Format(num, ml.kfa)
                        PrintLine(iqa, ml.oif)
                        PrintLine(iqa, DxfSheetLeft + 1900)
                        PrintLine(iqa, ml.oig)
                        PrintLine(iqa, DxfSheetY - 600)
                        PrintLine(iqa, ml.oih)
                        PrintLine(iqa, DxfMojiHeight)
                        PrintLine(iqa, ml.oii)
                        PrintLine(iqa, txt)
                        Call DxfSheetMojiEnd()

                    ElseIf mh.TokusyuKabeNkeisanChk = True And mh.KabeYoso(i, 8) > 5 And mh.Nchi50upChk = True Then

                        Call DxfSheetMojiStart()
                        txt = Format(mh.KabeYoso(i, 6), ml.kfa)
                        PrintLine(iqa, ml.oif)

                        If mh.DxfCADType = 1 Then
                            PrintLine(iqa, DxfSheetLeft + 2750 - Len(txt) * DxfMojiHeight / 4)
                        Else
                            PrintLine(iqa, DxfSheetLeft + 2750 - Len(txt) * DxfMojiHeight * DxfSheetScale / 4)
                        End If

                        PrintLine(iqa, ml.oig)
                        PrintLine(iqa, DxfSheetY)
                        PrintLine(iqa, ml.oih)
                        PrintLine(iqa, DxfMojiHeight)
                        PrintLine(iqa, ml.oii)
                        PrintLine(iqa, txt)
                        Call DxfSheetMojiEnd()

                        Call DxfSheetMojiStart()
                        num = mh.KabeYoso(i, 8)
                        txt = ml.oil & Format(num, ml.kfa)
                        PrintLine(iqa, ml.oif)
                        PrintLine(iqa, DxfSheetLeft + 1900)
                        PrintLine(iqa, ml.oig)
                        PrintLine(iqa, DxfSheetY - 600)
                        PrintLine(iqa, ml.oih)
                        PrintLine(iqa, DxfMojiHeight)
                        PrintLine(iqa, ml.oii)
                        PrintLine(iqa, txt)
                        Call DxfSheetMojiEnd()

                    Else

                        ' No extra value: only the column 6 number is written.
                        Call DxfSheetMojiStart()
                        txt = Format(mh.KabeYoso(i, 6), ml.kfa)
                        PrintLine(iqa, ml.oif)

                        If mh.DxfCADType = 1 Then
                            PrintLine(iqa, DxfSheetLeft + 2750 - Len(txt) * DxfMojiHeight / 4)
                        Else
                            PrintLine(iqa, DxfSheetLeft + 2750 - Len(txt) * DxfMojiHeight * DxfSheetScale / 4)
                        End If

                        PrintLine(iqa, ml.oig)
                        PrintLine(iqa, DxfSheetY)
                        PrintLine(iqa, ml.oih)
                        PrintLine(iqa, DxfMojiHeight)
                        PrintLine(iqa, ml.oii)
                        PrintLine(iqa, txt)
                        Call DxfSheetMojiEnd()

                    End If
                End If
            Else
                txt = ""
            End If

            ' Names are skipped when empty, and amounts are skipped unless Val gives more than 0.
            ' Either way the sub-line still moves down by DxfListLineStep, so the row height is fixed.
            txt = mh.KabeYoso(i, 0)
            ' Names are left-aligned at 4500, just inside the 4000 line, so their length never
            ' moves them.
            If txt <> "" Then
                Call DxfSheetMojiStart()
                PrintLine(iqa, ml.oif)
                PrintLine(iqa, DxfSheetLeft + 4500)
                PrintLine(iqa, ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ml.oii)
                PrintLine(iqa, txt)
                Call DxfSheetMojiEnd()

            End If
            ' Column 3 supplies the first sub-line's amount. When column 9 is 1 and column 10 is
            ' positive, column 10 is appended between ml.oim and ml.lpw.
            If Val(mh.KabeYoso(i, 3)) > 0 Then

                txt = Format(Val(mh.KabeYoso(i, 3)), ml.kfa)
                If Val(mh.KabeYoso(i, 9)) = 1# And Val(mh.KabeYoso(i, 10)) > 0 Then
                    txt = txt & ml.oim & Format(Val(mh.KabeYoso(i, 10)), ml.kfa) & ml.lpw
                End If

                Call DxfSheetMojiStart()
                PrintLine(iqa, ml.oif)

                If mh.DxfCADType = 1 Then
                    PrintLine(iqa, DxfSheetLeft + 14250 - Len(txt) * DxfMojiHeight / 4)
                Else
                    ' Appending makes txt longer, which shifts its start left. For example, 8
                    ' characters with DxfMojiHeight = 200 and scale 1 start at 14250 - 400 =
                    ' 13850.
                    PrintLine(iqa, DxfSheetLeft + 14250 - Len(txt) * DxfMojiHeight * DxfSheetScale / 4)
                End If

                PrintLine(iqa, ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ml.oii)
                PrintLine(iqa, txt)
                Call DxfSheetMojiEnd()

            End If
            ' Second sub-line, which holds KabeYoso columns 1 and 4, with column 11 as the
            ' optional appended value.
            DxfSheetY = DxfSheetY - DxfListLineStep
            txt = mh.KabeYoso(i, 1)
            If txt <> "" Then
                Call DxfSheetMojiStart()
                PrintLine(iqa, ml.oif)
                PrintLine(iqa, DxfSheetLeft + 4500)
                PrintLine(iqa, ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ml.oii)
                PrintLine(iqa, txt)
                Call DxfSheetMojiEnd()

            End If

            If Val(mh.KabeYoso(i, 4)) > 0 Then
                txt = Format(Val(mh.KabeYoso(i, 4)), ml.kfa)

                If Val(mh.KabeYoso(i, 9)) = 1 And Val(mh.KabeYoso(i, 11)) > 0 Then
                    txt = txt & ml.oim & Format(Val(mh.KabeYoso(i, 11)), ml.kfa) & ml.lpw
                End If

                Call DxfSheetMojiStart()
                PrintLine(iqa, ml.oif)

                If mh.DxfCADType = 1 Then
                    PrintLine(iqa, DxfSheetLeft + 14250 - Len(txt) * DxfMojiHeight / 4)
                Else
                    PrintLine(iqa, DxfSheetLeft + 14250 - Len(txt) * DxfMojiHeight * DxfSheetScale / 4)
                End If

                PrintLine(iqa, ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ml.oii)
                PrintLine(iqa, txt)
                Call DxfSheetMojiEnd()

            End If
            ' Third sub-line, which holds KabeYoso columns 2 and 5, with column 12 as the optional
            ' appended value.
            DxfSheetY = DxfSheetY - DxfListLineStep
            txt = mh.KabeYoso(i, 2)

            If txt <> "" Then
                Call DxfSheetMojiStart()
                PrintLine(iqa, ml.oif)
                PrintLine(iqa, DxfSheetLeft + 4500)
                PrintLine(iqa, ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ml.oii)
                PrintLine(iqa, txt)
                Call DxfSheetMojiEnd()

            End If

            If Val(mh.KabeYoso(i, 5)) > 0 Then

                txt = Format(Val(mh.KabeYoso(i, 5)), ml.kfa)
                If Val(mh.KabeYoso(i, 9)) = 1 And Val(mh.KabeYoso(i, 12)) > 0 Then
                    txt = txt & ml.oim & Format(Val(mh.KabeYoso(i, 12)), ml.kfa) & ml.lpw
                End If
                Call DxfSheetMojiStart()
                PrintLine(iqa, ml.oif)

                If mh.DxfCADType = 1 Then
                    PrintLine(iqa, DxfSheetLeft + 14250 - Len(txt) * DxfMojiHeight / 4)
                Else
                    PrintLine(iqa, DxfSheetLeft + 14250 - Len(txt) * DxfMojiHeight * DxfSheetScale / 4)
                End If

                PrintLine(iqa, ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ml.oii)
                PrintLine(iqa, txt)
                Call DxfSheetMojiEnd()

            End If
            ' Dividers are drawn only between rows. After row 19 the same 150 drop happens after
            ' the loop, and the bottom edge is written as a line entity instead.
            If i < 19 Then

                DxfSheetY = DxfSheetY - 150
                Call DxfSheetDivider()

            End If

        Next i

        ' Moves DxfSheetY to the bottom edge. Every grid line below ends at this value.
        DxfSheetY = DxfSheetY - 150

        ' Bottom edge, from DxfSheetLeft to DxfSheetLeft + 18100. Each line entity gives its start point after
        ' ml.oif and ml.oig and its end point after ml.oit and ml.oiu.
        PrintLine(iqa, ml.oin)
        PrintLine(iqa, ml.oio)
        PrintLine(iqa, ml.kux)
        PrintLine(iqa, ml.oip)
        PrintLine(iqa, ml.oiq)
        PrintLine(iqa, ml.oir)
        ' Each line entity starts with the same run of values from ml.oin to ml.oir. Then comes
        ' ml.ois for the outer edges, or ml.oiw for the four inner vertical lines.
        PrintLine(iqa, ml.ois)
        PrintLine(iqa, ml.oif)
        PrintLine(iqa, DxfSheetLeft)
        PrintLine(iqa, ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oit)
        ' The bottom edge ends at 18100, the same x as the right-hand vertical line, so the
        ' corners meet.
        PrintLine(iqa, DxfSheetLeft + 18100)
        PrintLine(iqa, ml.oiu)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oiv)
        ' Each entity ends with ml.oiv before the next one starts with ml.oin. This one is the
        ' left edge at offset 0.
        PrintLine(iqa, ml.oin)
        PrintLine(iqa, ml.oio)
        PrintLine(iqa, ml.kux)
        PrintLine(iqa, ml.oip)
        PrintLine(iqa, ml.oiq)
        PrintLine(iqa, ml.oir)
        PrintLine(iqa, ml.ois)
        ' The vertical lines run from DxfTableTop down to DxfSheetY, at offsets 0, 1500, 4000, 13000, 15500 and
        ' 18100. Moving a column means changing both its line and its text centre above.
        PrintLine(iqa, ml.oif)
        PrintLine(iqa, DxfSheetLeft)
        PrintLine(iqa, ml.oig)
        ' Every vertical line starts at DxfTableTop and ends at the final DxfSheetY, so its length
        ' grows with DxfRuleGap, DxfBandDrop and DxfListLineStep.
        PrintLine(iqa, DxfTableTop)
        PrintLine(iqa, ml.oit)
        PrintLine(iqa, DxfSheetLeft)
        PrintLine(iqa, ml.oiu)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oiv)
        PrintLine(iqa, ml.oin)
        PrintLine(iqa, ml.oio)
        PrintLine(iqa, ml.kux)
        PrintLine(iqa, ml.oip)
        PrintLine(iqa, ml.oiq)
        PrintLine(iqa, ml.oir)
        ' ml.oiw marks the inner line at 1500, which separates the label column from the value
        ' column.
        PrintLine(iqa, ml.oiw)
        PrintLine(iqa, ml.oif)
        PrintLine(iqa, DxfSheetLeft + 1500)
        PrintLine(iqa, ml.oig)
        PrintLine(iqa, DxfTableTop)
        PrintLine(iqa, ml.oit)
        PrintLine(iqa, DxfSheetLeft + 1500)
        PrintLine(iqa, ml.oiu)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oiv)
        PrintLine(iqa, ml.oin)
        PrintLine(iqa, ml.oio)
        PrintLine(iqa, ml.kux)
        PrintLine(iqa, ml.oip)
        PrintLine(iqa, ml.oiq)
        PrintLine(iqa, ml.oir)
        ' Inner line at 4000, the left bound of the name column, whose text starts at 4500.
        PrintLine(iqa, ml.oiw)
        PrintLine(iqa, ml.oif)
        PrintLine(iqa, DxfSheetLeft + 4000)
        PrintLine(iqa, ml.oig)
        PrintLine(iqa, DxfTableTop)
        PrintLine(iqa, ml.oit)
        PrintLine(iqa, DxfSheetLeft + 4000)
        PrintLine(iqa, ml.oiu)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oiv)
        PrintLine(iqa, ml.oin)
        PrintLine(iqa, ml.oio)
        PrintLine(iqa, ml.kux)
        PrintLine(iqa, ml.oip)
        PrintLine(iqa, ml.oiq)
        PrintLine(iqa, ml.oir)
        ' Inner line at 13000, between the names and the amounts centred at 14250.
        PrintLine(iqa, ml.oiw)
        PrintLine(iqa, ml.oif)
        PrintLine(iqa, DxfSheetLeft + 13000)
        PrintLine(iqa, ml.oig)
        PrintLine(iqa, DxfTableTop)
        PrintLine(iqa, ml.oit)
        PrintLine(iqa, DxfSheetLeft + 13000)
        PrintLine(iqa, ml.oiu)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oiv)
        PrintLine(iqa, ml.oin)
        PrintLine(iqa, ml.oio)
        PrintLine(iqa, ml.kux)
        PrintLine(iqa, ml.oip)
        PrintLine(iqa, ml.oiq)
        PrintLine(iqa, ml.oir)
        ' Inner line at 15500. The classification text at 16450 and the heading at 16750 fall to
        ' its right.
        PrintLine(iqa, ml.oiw)
        PrintLine(iqa, ml.oif)
        PrintLine(iqa, DxfSheetLeft + 15500)
        PrintLine(iqa, ml.oig)
        PrintLine(iqa, DxfTableTop)
        PrintLine(iqa, ml.oit)
        PrintLine(iqa, DxfSheetLeft + 15500)
        PrintLine(iqa, ml.oiu)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oiv)
        PrintLine(iqa, ml.oin)
        PrintLine(iqa, ml.oio)
        PrintLine(iqa, ml.kux)
        PrintLine(iqa, ml.oip)
        PrintLine(iqa, ml.oiq)
        PrintLine(iqa, ml.oir)
        ' ml.ois again, as used for the bottom and left edges: this entity is the right-hand outer
        ' edge at 18100.
        PrintLine(iqa, ml.ois)
        PrintLine(iqa, ml.oif)
        PrintLine(iqa, DxfSheetLeft + 18100)
        PrintLine(iqa, ml.oig)
        PrintLine(iqa, DxfTableTop)
        PrintLine(iqa, ml.oit)
        PrintLine(iqa, DxfSheetLeft + 18100)
        PrintLine(iqa, ml.oiu)
        PrintLine(iqa, DxfSheetY)
        ' The right edge's closing ml.oiv is the last value the method writes.
        PrintLine(iqa, ml.oiv)

    End Sub

End Class
