' Undoes the most recent editing step on the drawing form. What it reverses depends on ijb,
' ma.mh.WorkStyle, ma.mh.WorkSentakuSyile and the type code in column 0 of the last CadData row. A
' branch may zero the trailing rows of CadData, BunkatuData, HasiraHutanData, MensekiData, SinData
' or JusokuData, put back rows held in imz or inj, call LoadUndoSnapshot() and then
' DeleteUndoSnapshot(), or drop the last point of a point chain still being drawn. Cleared rows
' are then removed by CompactDrawingTables(), PackMensekiLineTables() or CompactJusokuData(), and
' GamenSaihyoji() redraws at the end. The menu item and the toolbar button are disabled together
' whenever a branch finds no earlier step left to undo.
Option Strict Off
Option Explicit On
Partial Public Class maincad
        Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' The menu click only delegates, so all undo logic and all enabling or disabling of the two
    ''' undo controls lives in UndoLastStep().
    ''' </summary>
    Private Sub 戻るToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 戻るToolStripMenuItem.Click
        UndoLastStep()
    End Sub

    '戻る
    Private Sub UndoLastStep()
        ' i, j, k and s are loop counters. In the point chain branches, ii and j are reused to
        ' hold the board edge coordinates, so j's loop value is not kept across those branches.
        Dim i, s, j, k, ii As Integer
        ' Each point chain branch has its own array and pen pair. Only elements 1 to 4 hold the
        ' two segment endpoints, and the pen is disposed on every path through its branch before
        ' control leaves it.
        Dim tx(6) As Integer
        Dim tpen As Pen
        Dim tx1(6) As Integer
        Dim tpen1 As Pen
        Dim tx2(6) As Integer
        Dim tpen2 As Pen
        Dim tx3(6) As Integer
        Dim tpen3 As Pen
        Dim tx4(6) As Integer
        Dim tpen4 As Pen

        '複線なら１つ戻す
        If ijb > 0 Then
            ' When ijb is above zero this path takes priority over every WorkStyle branch below.
            ' With WorkSentakuSyile 20 it copies rows 0 to BunkatuCount - 1 back from imz, ten
            ' columns each, so imz must hold a full copy of those BunkatuData rows.
            If ma.mh.WorkSentakuSyile = 20 Then
                For j = 0 To ma.mh.BunkatuCount - 1
                    ' Columns 0 to 9 are copied, which matches the ten columns that the
                    ' BunkatuData branches below clear.
                    For i = 0 To 9
                        ma.mh.BunkatuData(j, i) = imz(j, i)
                    Next i
                Next j
                戻るToolStripMenuItem.Enabled = False
                ToolStrip戻る.Enabled = False
            Else
                ' LoadUndoSnapshot() runs before DeleteUndoSnapshot(), and the controls are
                ' disabled afterward, so this path allows exactly one step back.
                LoadUndoSnapshot()
                DeleteUndoSnapshot()

                戻るToolStripMenuItem.Enabled = False
                ToolStrip戻る.Enabled = False
            End If

        Else
            ' This WorkStyle group (0, 3, 5, 6, 7 and 34) undoes by record type. Each type removes
            ' a fixed or counted block of trailing CadData rows, and each block is then packed by
            ' CompactDrawingTables() at kokomade.
            If ma.mh.WorkStyle = 0 Or ma.mh.WorkStyle = 3 Or ma.mh.WorkStyle = 5 Or ma.mh.WorkStyle = 6 Or ma.mh.WorkStyle = 7 Or ma.mh.WorkStyle = 34 Then
                ' CopyMoveChk 1 means one row was saved in imz row 1 before a copy or move. That
                ' is 10 columns for BunkatuData at WWorkLine, or 16 for CadData at PickedCadRow. The flag
                ' is then cleared, so the same row is not restored twice.
                If ma.mh.CopyMoveChk = 1 Then
                    If ma.mh.WorkSentakuSyile = 20 Then
                        i = 0

                        Do While i <= 9
                            ma.mh.BunkatuData(ma.mh.WWorkLine, i) = imz(1, i)
                            i = i + 1
                        Loop
                    Else
                        i = 0

                        Do While i <= 15
                            ma.mh.CadData(PickedCadRow, i) = imz(1, i)
                            i = i + 1
                        Loop
                    End If

                    ma.mh.CopyMoveChk = 0
                    戻るToolStripMenuItem.Enabled = False
                    ToolStrip戻る.Enabled = False
                Else
                    '床複数選択モードの時の処理
                    If ma.mh.WorkSentakuSyile = 0 And ma.mh.床複数選択Chk = True And ma.mh.WorkStyle = 5 Then
                        ' With the multi-select flag set in WorkStyle 5, the last ina rows are
                        ' zeroed from LineCount downward. For example, LineCount 20 and ina 3
                        ' clear rows 20, 19 and 18. When ina is 0 nothing is cleared, and control
                        ' goes on to the check before kokomade.
                        If ina > 0 Then
                            For i = ma.mh.LineCount To ma.mh.LineCount - ina + 1 Step -1
                                For j = 0 To 15
                                    ma.mh.CadData(i, j) = 0
                                Next j
                            Next i
                            ' If rows still remain beyond WorkLineCount, the tables are compacted
                            ' and redrawn and the method exits at once. Undo stays enabled, and
                            ' the final reset of ina is skipped, so ina keeps its count for the
                            ' next undo.
                            If ma.mh.WorkLineCount < ma.mh.LineCount - ina Then
                                CompactDrawingTables()
                                GamenSaihyoji()
                                Exit Sub
                            End If
                            戻るToolStripMenuItem.Enabled = False
                            ToolStrip戻る.Enabled = False
                            ' Jumping to kokomade compacts the zeroed rows. The enable check that
                            ' sits just before the label is skipped.
                            GoTo kokomade
                        End If
                    ElseIf ma.mh.CadData(ma.mh.LineCount, 0) = 1 Then
                        ' A type 1 record occupies one row, so only the last row is cleared.
                        For i = 0 To 15
                            ma.mh.CadData(ma.mh.LineCount, i) = 0
                        Next i

                        ' The comparison uses LineCount before compaction, which still counts the
                        ' cleared row. For example, WorkLineCount 10 and LineCount 12 give 10 <
                        ' 11, so undo stays on. With LineCount 11, 10 < 10 is false and the
                        ' controls are disabled.
                        If ma.mh.WorkLineCount < ma.mh.LineCount - 1 Then
                            GoTo kokomade
                        End If

                        戻るToolStripMenuItem.Enabled = False
                        ToolStrip戻る.Enabled = False
                        GoTo kokomade
                    ElseIf ma.mh.CadData(ma.mh.LineCount, 0) = 4 Or ma.mh.CadData(ma.mh.LineCount, 0) = 41 Then
                        ' Types 4 and 41 are cleared within a window of the last WorkYukaLineCount
                        ' rows. Rows of other types inside that window are left alone. If
                        ' WorkYukaLineCount is 0, nothing is cleared.
                        For k = 0 To ma.mh.WorkYukaLineCount - 1
                            If ma.mh.CadData(ma.mh.LineCount - k, 0) = 4 Or ma.mh.CadData(ma.mh.LineCount - k, 0) = 41 Then
                                For i = 0 To 15
                                    ma.mh.CadData(ma.mh.LineCount - k, i) = 0
                                Next i
                            End If
                        Next k

                        ' Undo stays on only while more rows than the window size remain beyond
                        ' WorkLineCount. For example, LineCount 20, WorkYukaLineCount 4 and
                        ' WorkLineCount 15 give 15 < 16, so undo remains available.
                        If ma.mh.WorkLineCount < ma.mh.LineCount - ma.mh.WorkYukaLineCount Then
                            GoTo kokomade
                        End If

                        戻るToolStripMenuItem.Enabled = False
                        ToolStrip戻る.Enabled = False
                        GoTo kokomade
                    ElseIf ma.mh.CadData(ma.mh.LineCount, 0) = 2 Or ma.mh.CadData(ma.mh.LineCount, 0) = 21 Or ma.mh.CadData(ma.mh.LineCount, 0) = 10 Then
                        ' For types 2, 21 and 10 the window is fixed at the last four rows. Only
                        ' rows of those three types inside it are zeroed.
                        For k = 0 To 3
                            If ma.mh.CadData(ma.mh.LineCount - k, 0) = 2 Or ma.mh.CadData(ma.mh.LineCount - k, 0) = 21 Or ma.mh.CadData(ma.mh.LineCount - k, 0) = 10 Then
                                For i = 0 To 15
                                    ma.mh.CadData(ma.mh.LineCount - k, i) = 0
                                Next i
                            End If
                        Next k

                        ' The threshold subtracts the full window of 4, matching the loop above,
                        ' even if fewer than four rows in the window matched.
                        If ma.mh.WorkLineCount < ma.mh.LineCount - 4 Then
                            GoTo kokomade
                        End If

                        戻るToolStripMenuItem.Enabled = False
                        ToolStrip戻る.Enabled = False
                        GoTo kokomade
                    ElseIf ma.mh.CadData(ma.mh.LineCount, 0) = 5 Or ma.mh.CadData(ma.mh.LineCount, 0) = 51 Then
                        ' For types 5 and 51 the window is the last three rows, and the threshold
                        ' below subtracts 3 to match.
                        For k = 0 To 2
                            If ma.mh.CadData(ma.mh.LineCount - k, 0) = 5 Or ma.mh.CadData(ma.mh.LineCount - k, 0) = 51 Then
                                For i = 0 To 15
                                    ma.mh.CadData(ma.mh.LineCount - k, i) = 0
                                Next i
                            End If
                        Next k

                        If ma.mh.WorkLineCount < ma.mh.LineCount - 3 Then
                            GoTo kokomade
                        End If

                        戻るToolStripMenuItem.Enabled = False
                        ToolStrip戻る.Enabled = False
                        GoTo kokomade
                    ElseIf ma.mh.CadData(ma.mh.LineCount, 0) = 500 Then
                        ' Type 500 uses the same WorkYukaLineCount window as types 4 and 41, and
                        ' it is tested against the same kind of threshold.
                        For k = 0 To ma.mh.WorkYukaLineCount - 1
                            If ma.mh.CadData(ma.mh.LineCount - k, 0) = 500 Then
                                For i = 0 To 15
                                    ma.mh.CadData(ma.mh.LineCount - k, i) = 0
                                Next i
                            End If
                        Next k

                        If ma.mh.WorkLineCount < ma.mh.LineCount - ma.mh.WorkYukaLineCount Then
                            GoTo kokomade
                        End If

                        戻るToolStripMenuItem.Enabled = False
                        ToolStrip戻る.Enabled = False
                        GoTo kokomade
                    ElseIf ma.mh.CadData(ma.mh.LineCount, 0) = 11 Then
                        ' Types 11, 12 and 200 clear just the last row and do not jump to
                        ' kokomade. They fall through to the enable check below.
                        For i = 0 To 15
                            ma.mh.CadData(ma.mh.LineCount, i) = 0
                        Next i
                    ElseIf ma.mh.CadData(ma.mh.LineCount, 0) = 12 Then
                        For i = 0 To 15
                            ma.mh.CadData(ma.mh.LineCount, i) = 0
                        Next i
                    ElseIf ma.mh.CadData(ma.mh.LineCount, 0) = 200 Then
                        For i = 0 To 15
                            ma.mh.CadData(ma.mh.LineCount, i) = 0
                        Next i
                    End If
                End If

                ' The empty Then branches mean undo stays enabled. That happens when the row
                ' before the last is of type 1, 4, 41, 12, 200 or 11 and rows remain beyond
                ' WorkLineCount. The CopyMoveChk path and the WorkStyle 5 path with ina 0 also
                ' reach this check, which can only disable the controls.
                If (ma.mh.CadData(ma.mh.LineCount - 1, 0) = 1 Or ma.mh.CadData(ma.mh.LineCount - 1, 0) = 4 Or ma.mh.CadData(ma.mh.LineCount - 1, 0) = 41 Or ma.mh.CadData(ma.mh.LineCount - 1, 0) = 12 Or ma.mh.CadData(ma.mh.LineCount - 1, 0) = 200) And ma.mh.WorkLineCount < ma.mh.LineCount - 1 Then

                ElseIf ma.mh.CadData(ma.mh.LineCount - 1, 0) = 11 And ma.mh.WorkLineCount < ma.mh.LineCount - 1 Then

                Else
                    戻るToolStripMenuItem.Enabled = False
                    ToolStrip戻る.Enabled = False
                End If
' Every GoTo above lands here, so CompactDrawingTables() runs once on each of those paths.
kokomade:
                ' Fall-through paths reach this label as well as the jumps, so every path in this
                ' WorkStyle group except the early exit compacts once here.
                CompactDrawingTables()

            ElseIf (ma.mh.WorkStyle >= 8 And ma.mh.WorkStyle <= 17) Or (ma.mh.WorkStyle >= 25 And ma.mh.WorkStyle <= 30) Or (ma.mh.WorkStyle >= 40 And ma.mh.WorkStyle <= 59) Then
                ' In these WorkStyle ranges, only a trailing type 4 or 41 row is undone, one row
                ' at a time. Any other last row leaves the data unchanged, and only the final
                ' redraw happens.
                If ma.mh.CadData(ma.mh.LineCount, 0) = 4 Or ma.mh.CadData(ma.mh.LineCount, 0) = 41 Then
                    For i = 0 To 15
                        ma.mh.CadData(ma.mh.LineCount, i) = 0
                    Next i

                    ' LineCount still includes the cleared row here. For example, WorkLineCount 9
                    ' and LineCount 10 give 9 >= 9, so the controls are disabled.
                    If ma.mh.WorkLineCount >= ma.mh.LineCount - 1 Then
                        戻るToolStripMenuItem.Enabled = False
                        ToolStrip戻る.Enabled = False
                    End If

                    CompactDrawingTables()
                End If
            ElseIf ma.mh.WorkStyle = 4 Then
                ' CompactDrawingTables() runs before the shift, unlike in the other branches. The last ina rows
                ' move back by iir on columns 1 and 3 and by iis on columns 2 and 4. Type 500 rows
                ' also move on columns 12 and 13, and type 4 rows are passed to DrawKabeRecordWithGridPoints() through ipj.
                CompactDrawingTables()

                ' For example, iir 5 and iis -3 turn a row with column 1 at 100 and column 2 at 50
                ' into 95 and 53. Because the rows are counted back from the compacted LineCount,
                ' the last ina rows after compaction are the ones shifted.
                If ina > 0 Then
                    For i = ma.mh.LineCount To ma.mh.LineCount - ina + 1 Step -1
                        ma.mh.CadData(i, 1) = ma.mh.CadData(i, 1) - iir
                        ma.mh.CadData(i, 3) = ma.mh.CadData(i, 3) - iir
                        ma.mh.CadData(i, 2) = ma.mh.CadData(i, 2) - iis
                        ma.mh.CadData(i, 4) = ma.mh.CadData(i, 4) - iis

                        If ma.mh.CadData(i, 0) = 4 Then
                            ' ipj is set to the current row immediately before each call, so
                            ' DrawKabeRecordWithGridPoints() is handed one row at a time.
                            ipj = i
                            DrawKabeRecordWithGridPoints()
                        ElseIf ma.mh.CadData(i, 0) = 500 Then
                            ma.mh.CadData(i, 12) = ma.mh.CadData(i, 12) - iir
                            ma.mh.CadData(i, 13) = ma.mh.CadData(i, 13) - iis
                        End If
                    Next i
                End If

                戻るToolStripMenuItem.Enabled = False
                ToolStrip戻る.Enabled = False
            ElseIf ma.mh.WorkSentakuSyile = 20 And (ma.mh.WorkStyle = 120 Or ma.mh.WorkStyle = 121) Then
                ' Clears every HasiraHutanData row whose column 8 equals KobetuHasiraHutanCount,
                ' ten columns each, wherever the row sits in the table. The counter itself is not
                ' decremented here.
                For j = 0 To ma.mh.HasiraHutanCount - 1
                    If ma.mh.HasiraHutanData(j, 8) = ma.mh.KobetuHasiraHutanCount Then
                        For i = 0 To 9
                            ma.mh.HasiraHutanData(j, i) = 0
                        Next i
                    End If
                Next j
                ' Undo is disabled once WorkLineCount reaches KobetuHasiraHutanCount - 1.
                ' PackMensekiLineTables() is then called to pack the cleared rows.
                If ma.mh.WorkLineCount >= ma.mh.KobetuHasiraHutanCount - 1 Then
                    戻るToolStripMenuItem.Enabled = False
                    ToolStrip戻る.Enabled = False
                End If
                PackMensekiLineTables()
            ElseIf ma.mh.WorkSentakuSyile = 20 And (ma.mh.WorkStyle = 20 Or ma.mh.WorkStyle = 124) Then
                ' Only row BunkatuCount - 1, the last row of this zero-based table, is cleared.
                ' BunkatuCount is left unchanged here, so the later pack call has to account for
                ' the zeroed row.
                For i = 0 To 9
                    ma.mh.BunkatuData(ma.mh.BunkatuCount - 1, i) = 0
                Next i
                If ma.mh.WorkLineCount >= ma.mh.BunkatuCount - 1 Then
                    戻るToolStripMenuItem.Enabled = False
                    ToolStrip戻る.Enabled = False
                End If
                PackMensekiLineTables()
            ElseIf ma.mh.WorkStyle = 19 Or ma.mh.WorkStyle = 20 Or ma.mh.WorkStyle = 23 Or ma.mh.WorkStyle = 24 Or ma.mh.WorkStyle = 200 Then
                ' WorkStyle 20 with WorkSentakuSyile 20 was already taken by the earlier branch.
                ' This branch therefore sees WorkStyle 20 only under other selections, and clears
                ' one trailing row of type 6, 7, 8, 9 or 400.
                If ma.mh.CadData(ma.mh.LineCount, 0) = 6 Or ma.mh.CadData(ma.mh.LineCount, 0) = 7 Or ma.mh.CadData(ma.mh.LineCount, 0) = 8 Or ma.mh.CadData(ma.mh.LineCount, 0) = 9 Or ma.mh.CadData(ma.mh.LineCount, 0) = 400 Then
                    For i = 0 To 15
                        ma.mh.CadData(ma.mh.LineCount, i) = 0
                    Next i
                End If
                ' As in the other one-row branches, undo stays on only if the preceding row is of
                ' the same type family and rows remain beyond WorkLineCount.
                If (ma.mh.CadData(ma.mh.LineCount - 1, 0) = 6 Or ma.mh.CadData(ma.mh.LineCount - 1, 0) = 7 Or ma.mh.CadData(ma.mh.LineCount - 1, 0) = 8 Or ma.mh.CadData(ma.mh.LineCount - 1, 0) = 9 Or ma.mh.CadData(ma.mh.LineCount - 1, 0) = 400) And ma.mh.WorkLineCount < ma.mh.LineCount - 1 Then

                Else
                    戻るToolStripMenuItem.Enabled = False
                    ToolStrip戻る.Enabled = False
                End If
                CompactDrawingTables()
            ElseIf ma.mh.WorkSentakuSyile = 0 And ma.mh.WorkStyle = 31 Then
                ' While iqb is set, a point chain is being entered, and undo removes its last
                ' point instead of touching CadData. Points are indexed from 1 to TakakuCount - 1.
                If iqb = True Then
                    ReDim tx(6)
                    tpen = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)), 80)

                    If ma.mh.drawFlag = True Then
                        If ma.mh.TakakuCount > 2 Then
                            ' The screen is redrawn first, then the remaining segments are painted
                            ' on top in red. The method then exits before the final
                            ' GamenSaihyoji(), which would otherwise wipe those segments.
                            GamenSaihyoji()
                            ma.mh.TakakuCount = ma.mh.TakakuCount - 1
                            ' For example, TakakuCount 5 becomes 4, and s runs from 1 to 2,
                            ' drawing segments 1 to 2 and 2 to 3. Point 3 becomes the new drag
                            ' start.
                            For s = 1 To ma.mh.TakakuCount - 2

                                tx(1) = Int(ma.mh.TakakuX(s)) 'TakakuX(s)'
                                tx(2) = Int(ma.mh.TakakuY(s)) 'TakakuY(s)
                                tx(3) = Int(ma.mh.TakakuX(s + 1)) ' TakakuX(s + 1)
                                tx(4) = Int(ma.mh.TakakuY(s + 1)) 'TakakuY(s + 1)
                                Me.CanvasGraphics.DrawLine(tpen, tx(1), tx(2), tx(3), tx(4))
                            Next s
                            tpen.Dispose()

                            ' The drag start moves back to the last kept point, so the next input
                            ' continues from there.
                            DragStartX = ma.mh.TakakuX(ma.mh.TakakuCount - 1)
                            DragStartY = ma.mh.TakakuY(ma.mh.TakakuCount - 1)

                            BoardPlanWidth = main_bord.Width
                            BoardPlanHeight = main_bord.Height
                            BoardPlanWidth = Int(BoardPlanWidth / ma.mh.scaleFactor)
                            BoardPlanHeight = Int(BoardPlanHeight / ma.mh.scaleFactor)

                            ' ii and j hold the model X of the board's left edge and the model Y
                            ' of its top edge. ptStart is the last kept point turned back into
                            ' board pixels, with Y flipped. Example: width 800, height 600,
                            ' scaleFactor 2, GentenX and GentenY 0 give BoardPlanWidth 400, BoardPlanHeight 300, ii -200
                            ' and j 150, so point (50, 50) maps to (500, 200).
                            ii = Int(((0 - BoardPlanWidth) / 2 - BoardPlanWidth * ma.mh.GentenX))
                            j = Int(((BoardPlanHeight) / 2 + BoardPlanHeight * ma.mh.GentenY))
                            ma.mh.ptStart.X = (ma.mh.TakakuX(ma.mh.TakakuCount - 1) - ii) * ma.mh.scaleFactor
                            ma.mh.ptStart.Y = (j - ma.mh.TakakuY(ma.mh.TakakuCount - 1)) * ma.mh.scaleFactor
                            ma.mh.drawFlag = True
                            ma.mh.ptEnd.X = -500000
                            ma.mh.ptEnd.Y = -500000
                            Exit Sub

                        Else
                            ' With two or fewer counted points, the whole chain is abandoned. The
                            ' count, drawFlag, Sankaku and iqb are all reset, and control falls to
                            ' the final redraw.
                            tpen.Dispose()
                            ma.mh.TakakuCount = 0
                            ma.mh.drawFlag = False
                            ma.mh.Sankaku = 0
                            iqb = False
                        End If
                    Else
                        ' If the chain is flagged but drawFlag is off, nothing changes, and the
                        ' method leaves without redrawing.
                        tpen.Dispose()
                        Exit Sub
                    End If
                Else

                    ' Undo acts only when the last row belongs to the newest type 500 group,
                    ' numbered in column 9. It then clears every row of that group across the
                    ' whole table, from row 1 to LineCount, and lowers TakakuYukaCount by one so
                    ' the previous group becomes the newest.
                    If ma.mh.CadData(ma.mh.LineCount, 0) = 500 And ma.mh.CadData(ma.mh.LineCount, 9) = ma.mh.TakakuYukaCount Then
                        For i = 1 To ma.mh.LineCount
                            If ma.mh.CadData(i, 0) = 500 And ma.mh.CadData(i, 9) = ma.mh.TakakuYukaCount Then
                                For j = 0 To 15
                                    ma.mh.CadData(i, j) = 0
                                Next j
                            End If
                        Next i
                        ma.mh.TakakuYukaCount = ma.mh.TakakuYukaCount - 1
                    End If
                    CompactDrawingTables()

                    ' Undo stays on only if the new last row is still a type 500 row of the now
                    ' newest group and rows remain past WorkLineCount. This check runs after
                    ' CompactDrawingTables().
                    If ma.mh.CadData(ma.mh.LineCount, 0) = 500 And ma.mh.CadData(ma.mh.LineCount, 9) = ma.mh.TakakuYukaCount And ma.mh.WorkLineCount < ma.mh.LineCount Then

                    Else
                        戻るToolStripMenuItem.Enabled = False
                        ToolStrip戻る.Enabled = False
                    End If
                End If
            ElseIf ma.mh.WorkSentakuSyile = 11 And ma.mh.WorkStyle = 31 Then
                If iqb = True Then
                    ' This branch repeats the point chain undo above for WorkSentakuSyile 11, with
                    ' its own pen and array.
                    ReDim tx1(6)
                    tpen1 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)), 80)

                    If ma.mh.drawFlag = True Then
                        If ma.mh.TakakuCount > 2 Then
                            GamenSaihyoji()
                            ma.mh.TakakuCount = ma.mh.TakakuCount - 1
                            For s = 1 To ma.mh.TakakuCount - 2
                                tx1(1) = Int(ma.mh.TakakuX(s)) 'TakakuX(s)'
                                tx1(2) = Int(ma.mh.TakakuY(s)) 'TakakuY(s)
                                tx1(3) = Int(ma.mh.TakakuX(s + 1)) ' TakakuX(s + 1)
                                tx1(4) = Int(ma.mh.TakakuY(s + 1)) 'TakakuY(s + 1)
                                Me.CanvasGraphics.DrawLine(tpen1, tx1(1), tx1(2), tx1(3), tx1(4))
                            Next s
                            tpen1.Dispose()

                            DragStartX = ma.mh.TakakuX(ma.mh.TakakuCount - 1)
                            DragStartY = ma.mh.TakakuY(ma.mh.TakakuCount - 1)

                            BoardPlanWidth = main_bord.Width
                            BoardPlanHeight = main_bord.Height
                            BoardPlanWidth = Int(BoardPlanWidth / ma.mh.scaleFactor)
                            BoardPlanHeight = Int(BoardPlanHeight / ma.mh.scaleFactor)

                            ii = Int(((0 - BoardPlanWidth) / 2 - BoardPlanWidth * ma.mh.GentenX))
                            j = Int(((BoardPlanHeight) / 2 + BoardPlanHeight * ma.mh.GentenY))
                            ma.mh.ptStart.X = (ma.mh.TakakuX(ma.mh.TakakuCount - 1) - ii) * ma.mh.scaleFactor
                            ma.mh.ptStart.Y = (j - ma.mh.TakakuY(ma.mh.TakakuCount - 1)) * ma.mh.scaleFactor
                            ma.mh.drawFlag = True
                            ma.mh.ptEnd.X = -500000
                            ma.mh.ptEnd.Y = -500000
                            Exit Sub
                        Else
                            tpen1.Dispose()
                            ma.mh.TakakuCount = 0
                            ma.mh.drawFlag = False
                            ma.mh.Sankaku = 0
                            iqb = False
                        End If
                    Else
                        tpen1.Dispose()
                        Exit Sub
                    End If
                Else
                    ' Type 13 rows are grouped through column 9 and YukaGoseiCount, the same way
                    ' type 500 rows are grouped through TakakuYukaCount in the earlier branch.
                    If ma.mh.CadData(ma.mh.LineCount, 0) = 13 And ma.mh.CadData(ma.mh.LineCount, 9) = ma.mh.YukaGoseiCount Then
                        For i = 1 To ma.mh.LineCount
                            If ma.mh.CadData(i, 0) = 13 And ma.mh.CadData(i, 9) = ma.mh.YukaGoseiCount Then
                                For j = 0 To 15
                                    ma.mh.CadData(i, j) = 0
                                Next j
                            End If
                        Next i
                        ma.mh.YukaGoseiCount = ma.mh.YukaGoseiCount - 1
                    End If
                    CompactDrawingTables()
                    If ma.mh.CadData(ma.mh.LineCount, 0) = 13 And ma.mh.CadData(ma.mh.LineCount, 9) = ma.mh.YukaGoseiCount And ma.mh.WorkLineCount < ma.mh.LineCount Then

                    Else
                        戻るToolStripMenuItem.Enabled = False
                        ToolStrip戻る.Enabled = False
                    End If
                End If
            ElseIf ma.mh.WorkSentakuSyile = 11 And ma.mh.WorkStyle = 1 Then
                ' Rows held in inj are appended after LineCount. For example, LineCount 30 and ink
                ' 3 fill rows 31 to 33. With ink above 1, they become a new group whose column 9
                ' is overwritten with the incremented YukaGoseiCount.
                If ink > 1 Then
                    'inkへサーチポイントをセットする
                    ma.mh.YukaGoseiCount = ma.mh.YukaGoseiCount + 1
                    For s = 1 To ink
                        ma.mh.LineCount = ma.mh.LineCount + 1
                        For j = 0 To 15
                            ma.mh.CadData(ma.mh.LineCount, j) = inj(s, j)
                        Next j
                        ma.mh.CadData(ma.mh.LineCount, 9) = ma.mh.YukaGoseiCount
                    Next s
                ElseIf ink = 1 Then
                    ' A single held row is appended unchanged. Column 9 and YukaGoseiCount are not
                    ' touched, and an ink of 0 or less appends nothing.
                    ma.mh.LineCount = ma.mh.LineCount + 1
                    For j = 0 To 15
                        ma.mh.CadData(ma.mh.LineCount, j) = inj(1, j)
                    Next j

                End If
                GamenSaihyoji()
                戻るToolStripMenuItem.Enabled = False
                ToolStrip戻る.Enabled = False

            ElseIf ma.mh.WorkSentakuSyile = 11 And ma.mh.WorkStyle = 110 Then
                ' With SankakuDataCount at 0, nothing is restored, and the enabled state of the
                ' controls is left as it was.
                If ma.mh.SankakuDataCount > 0 Then
                    LoadUndoSnapshot()
                    DeleteUndoSnapshot()
                    For i = 1 To ma.mh.LineCount
                        ' After LoadUndoSnapshot() and DeleteUndoSnapshot(), type 13 rows get column 7 set to 28.
                        ' SankakuDataCount is reset, so this runs only once.
                        If ma.mh.CadData(i, 0) = 13 Then
                            ma.mh.CadData(i, 7) = 28
                        End If
                    Next i

                    ma.mh.SankakuDataCount = 0
                    戻るToolStripMenuItem.Enabled = False
                    ToolStrip戻る.Enabled = False
                End If
            ElseIf ma.mh.WorkSentakuSyile = 2 And (ma.mh.WorkStyle = 21 Or ma.mh.WorkStyle = 22) Then
                '新線長さ指定でスタートモードから抜ける場合'
                If ma.mh.SinCount > ma.mh.DFSinCount Then
                    ' Only SinData rows above DFSinCount can be removed. The last row's column 0
                    ' decides whether XSinCount or YSinCount drops, and all 30 columns are then
                    ' cleared.
                    If ma.mh.SinData(ma.mh.SinCount, 0) = 1 Then
                        ma.mh.XSinCount = ma.mh.XSinCount - 1
                    ElseIf ma.mh.SinData(ma.mh.SinCount, 0) = 2 Then
                        ma.mh.YSinCount = ma.mh.YSinCount - 1
                    End If
                    For j = 0 To 29
                        ma.mh.SinData(ma.mh.SinCount, j) = 0
                    Next j
                    ma.mh.SinCount = ma.mh.SinCount - 1
                    ' For example, DFSinCount 4 and SinCount 6 allow two undos. The controls are
                    ' disabled when the second one brings SinCount down to 4.
                    If ma.mh.SinCount = ma.mh.DFSinCount Then
                        ToolStrip戻る.Enabled = False
                        戻るToolStripMenuItem.Enabled = False
                    End If

                    ' RenumberSinLines() runs after the count drops, so it sees the shortened
                    ' table. The redraw here is followed by the final one at the end of the
                    ' method.
                    RenumberSinLines()
                    GamenSaihyoji()

                Else
                    ToolStrip戻る.Enabled = False
                    戻るToolStripMenuItem.Enabled = False
                End If
            ElseIf ma.mh.WorkSentakuSyile = 8 And (ma.mh.WorkStyle = 21 Or ma.mh.WorkStyle = 22) Then
                ' This branch repeats the point chain undo for WorkSentakuSyile 8. In addition,
                ' Sankaku is reset once only two counted points remain.
                If iqb = True Then
                    ReDim tx2(6)
                    tpen2 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)), 80)

                    If ma.mh.drawFlag = True Then
                        If ma.mh.TakakuCount > 2 Then
                            GamenSaihyoji()
                            ma.mh.TakakuCount = ma.mh.TakakuCount - 1
                            For s = 1 To ma.mh.TakakuCount - 2
                                tx2(1) = Int(ma.mh.TakakuX(s)) 'TakakuX(s)'
                                tx2(2) = Int(ma.mh.TakakuY(s)) 'TakakuY(s)
                                tx2(3) = Int(ma.mh.TakakuX(s + 1)) ' TakakuX(s + 1)
                                tx2(4) = Int(ma.mh.TakakuY(s + 1)) 'TakakuY(s + 1)
                                Me.CanvasGraphics.DrawLine(tpen2, tx2(1), tx2(2), tx2(3), tx2(4))
                            Next s
                            tpen2.Dispose()

                            DragStartX = ma.mh.TakakuX(ma.mh.TakakuCount - 1)
                            DragStartY = ma.mh.TakakuY(ma.mh.TakakuCount - 1)

                            BoardPlanWidth = main_bord.Width
                            BoardPlanHeight = main_bord.Height
                            BoardPlanWidth = Int(BoardPlanWidth / ma.mh.scaleFactor)
                            BoardPlanHeight = Int(BoardPlanHeight / ma.mh.scaleFactor)

                            ii = Int(((0 - BoardPlanWidth) / 2 - BoardPlanWidth * ma.mh.GentenX))
                            j = Int(((BoardPlanHeight) / 2 + BoardPlanHeight * ma.mh.GentenY))
                            ma.mh.ptStart.X = (ma.mh.TakakuX(ma.mh.TakakuCount - 1) - ii) * ma.mh.scaleFactor
                            ma.mh.ptStart.Y = (j - ma.mh.TakakuY(ma.mh.TakakuCount - 1)) * ma.mh.scaleFactor
                            ma.mh.drawFlag = True
                            ma.mh.ptEnd.X = -500000
                            ma.mh.ptEnd.Y = -500000
                            ' This holds only when TakakuCount was 3 before the decrement. In that
                            ' case the drawing loop above ran from 1 to 0 and drew nothing.
                            If ma.mh.TakakuCount = 2 Then
                                ma.mh.Sankaku = 0
                            End If
                            Exit Sub
                        Else
                            tpen2.Dispose()
                            ma.mh.TakakuCount = 0
                            ma.mh.drawFlag = False
                            ma.mh.Sankaku = 0
                            iqb = False
                        End If
                    Else
                        tpen2.Dispose()
                        Exit Sub
                    End If
                Else
                    ' Type 14 rows are grouped through column 9 and YukaKukakuCount. The whole
                    ' newest group is removed, and the counter is lowered by one.
                    If ma.mh.CadData(ma.mh.LineCount, 0) = 14 And ma.mh.CadData(ma.mh.LineCount, 9) = ma.mh.YukaKukakuCount Then
                        For i = 1 To ma.mh.LineCount
                            If ma.mh.CadData(i, 0) = 14 And ma.mh.CadData(i, 9) = ma.mh.YukaKukakuCount Then
                                For j = 0 To 15
                                    ma.mh.CadData(i, j) = 0
                                Next j
                            End If
                        Next i
                        ma.mh.YukaKukakuCount = ma.mh.YukaKukakuCount - 1
                    End If

                    CompactDrawingTables()

                    If ma.mh.CadData(ma.mh.LineCount, 0) = 14 And ma.mh.CadData(ma.mh.LineCount, 9) = ma.mh.YukaKukakuCount And ma.mh.WorkLineCount < ma.mh.LineCount Then

                    Else
                        戻るToolStripMenuItem.Enabled = False
                        ToolStrip戻る.Enabled = False
                    End If
                End If
            ElseIf ma.mh.WorkSentakuSyile = 8 And ma.mh.WorkStyle = 1 Then
                ' The group counter is incremented before the loop whatever ink holds. All ink
                ' rows from inj are appended and stamped with the new number in column 9, even a
                ' single row.
                ma.mh.YukaKukakuCount = ma.mh.YukaKukakuCount + 1
                For s = 1 To ink
                    ma.mh.LineCount = ma.mh.LineCount + 1
                    For j = 0 To 15
                        ma.mh.CadData(ma.mh.LineCount, j) = inj(s, j)
                    Next j
                    ma.mh.CadData(ma.mh.LineCount, 9) = ma.mh.YukaKukakuCount
                Next s
                GamenSaihyoji()
                戻るToolStripMenuItem.Enabled = False
                ToolStrip戻る.Enabled = False
            ElseIf ma.mh.WorkSentakuSyile = 8 And ma.mh.WorkStyle = 110 Then
                If ma.mh.SankakuDataCount > 0 Then
                    ' After the snapshot is restored, type 14 rows get column 7 set from column 6:
                    ' 1 gives 44 and 2 gives 45. Rows with any other column 6 value keep column 7
                    ' as restored.
                    LoadUndoSnapshot()
                    DeleteUndoSnapshot()
                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 0) = 14 And ma.mh.CadData(i, 6) = 1 Then
                            ma.mh.CadData(i, 7) = 44
                        ElseIf ma.mh.CadData(i, 0) = 14 And ma.mh.CadData(i, 6) = 2 Then
                            ma.mh.CadData(i, 7) = 45
                        End If
                    Next i

                    ma.mh.SankakuDataCount = 0
                    戻るToolStripMenuItem.Enabled = False
                    ToolStrip戻る.Enabled = False
                End If
            ElseIf ma.mh.WorkSentakuSyile = 12 And ma.mh.WorkStyle = 1 Then
                'inaに一時退避している分のデータをセットする
                ma.mh.KobetuMensekiCount = ma.mh.KobetuMensekiCount + 1
                ' The imz rows 1 to ina are appended to the zero-based MensekiData starting at
                ' index MensekiCount. For example, MensekiCount 7 and ina 3 fill rows 7 to 9 and
                ' leave MensekiCount at 10. Each appended row gets the new group number in column
                ' 8 and 1 in column 9.
                For s = 1 To ina
                    For j = 0 To 9
                        ma.mh.MensekiData(ma.mh.MensekiCount - 1 + s, j) = imz(s, j)
                    Next j
                    ma.mh.MensekiData(ma.mh.MensekiCount - 1 + s, 8) = ma.mh.KobetuMensekiCount
                    ma.mh.MensekiData(ma.mh.MensekiCount - 1 + s, 9) = 1
                Next s
                ma.mh.MensekiCount = ma.mh.MensekiCount + ina
                ' ina is cleared here, so the same held rows cannot be appended twice.
                ina = 0
                戻るToolStripMenuItem.Enabled = False
                ToolStrip戻る.Enabled = False
            ElseIf ma.mh.WorkSentakuSyile = 12 And (ma.mh.WorkStyle = 120 Or ma.mh.WorkStyle = 121 Or ma.mh.WorkStyle = 122 Or ma.mh.WorkStyle = 123) Then
                ' This branch repeats the point chain undo with a wider pen of 120. Every path
                ' through it ends in an early exit, so the final block of the method never runs
                ' here.
                If iqb = True Then
                    ReDim tx3(6)
                    tpen3 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)), 120)

                    If ma.mh.drawFlag = True Then
                        If ma.mh.TakakuCount > 2 Then
                            GamenSaihyoji()
                            ma.mh.TakakuCount = ma.mh.TakakuCount - 1
                            For s = 1 To ma.mh.TakakuCount - 2
                                tx3(1) = Int(ma.mh.TakakuX(s)) 'TakakuX(s)'
                                tx3(2) = Int(ma.mh.TakakuY(s)) 'TakakuY(s)
                                tx3(3) = Int(ma.mh.TakakuX(s + 1)) ' TakakuX(s + 1)
                                tx3(4) = Int(ma.mh.TakakuY(s + 1)) 'TakakuY(s + 1)
                                Me.CanvasGraphics.DrawLine(tpen3, tx3(1), tx3(2), tx3(3), tx3(4))
                            Next s
                            tpen3.Dispose()

                            DragStartX = ma.mh.TakakuX(ma.mh.TakakuCount - 1)
                            DragStartY = ma.mh.TakakuY(ma.mh.TakakuCount - 1)

                            BoardPlanWidth = main_bord.Width
                            BoardPlanHeight = main_bord.Height
                            BoardPlanWidth = Int(BoardPlanWidth / ma.mh.scaleFactor)
                            BoardPlanHeight = Int(BoardPlanHeight / ma.mh.scaleFactor)

                            ii = Int(((0 - BoardPlanWidth) / 2 - BoardPlanWidth * ma.mh.GentenX))
                            j = Int(((BoardPlanHeight) / 2 + BoardPlanHeight * ma.mh.GentenY))
                            ma.mh.ptStart.X = (ma.mh.TakakuX(ma.mh.TakakuCount - 1) - ii) * ma.mh.scaleFactor
                            ma.mh.ptStart.Y = (j - ma.mh.TakakuY(ma.mh.TakakuCount - 1)) * ma.mh.scaleFactor
                            ma.mh.drawFlag = True
                            ma.mh.ptEnd.X = -500000
                            ma.mh.ptEnd.Y = -500000
                            Exit Sub
                        Else
                            tpen3.Dispose()
                            ma.mh.TakakuCount = 0
                            ma.mh.drawFlag = False
                            ma.mh.Sankaku = 0
                            iqb = False
                        End If
                    Else
                        tpen3.Dispose()
                        Exit Sub
                    End If
                Else

                    ' MensekiData is zero-based, so its last row is MensekiCount - 1. AndAlso
                    ' keeps a count of 0 from reading index -1.
                    If ma.mh.MensekiCount > 0 AndAlso ma.mh.MensekiData(ma.mh.MensekiCount - 1, 8) = ma.mh.KobetuMensekiCount Then
                        For i = 0 To ma.mh.MensekiCount - 1
                            If ma.mh.MensekiData(i, 8) = ma.mh.KobetuMensekiCount Then
                                For j = 0 To 9
                                    ma.mh.MensekiData(i, j) = 0
                                Next j
                            End If
                        Next i
                        ma.mh.KobetuMensekiCount = ma.mh.KobetuMensekiCount - 1
                    End If
                    PackMensekiLineTables()
                    ' This check runs after PackMensekiLineTables(), so it reads the packed table.
                    ' AndAlso skips the lookup once no group remains.
                    If ma.mh.KobetuMensekiCount > 0 AndAlso ma.mh.MensekiData(ma.mh.MensekiCount - 1, 8) = ma.mh.KobetuMensekiCount Then
                    Else
                        戻るToolStripMenuItem.Enabled = False
                        ToolStrip戻る.Enabled = False
                    End If
                End If
                ' Both the abandoned chain path and the group removal end here, with a redraw
                ' followed by an exit. The reset of ina at the end of the method is skipped.
                GamenSaihyoji()
                Exit Sub
            ElseIf ma.mh.WorkSentakuSyile = 12 And ma.mh.WorkStyle = 110 Then
                If ma.mh.SankakuDataCount > 0 Then
                    LoadUndoSnapshot()
                    DeleteUndoSnapshot()
                    ma.mh.SankakuDataCount = 0
                    戻るToolStripMenuItem.Enabled = False
                    ToolStrip戻る.Enabled = False
                End If

            ElseIf ma.mh.WorkSentakuSyile = 5 And (ma.mh.WorkStyle = 21 Or ma.mh.WorkStyle = 22) Then
                '住所';不動産情報入力の時はストーのポイントは最初の1個+2〜3ごとのデータ'
                If ma.mh.WorkLineCount = ma.mh.JusokuCount Then
                    ' WorkLineCount equal to JusokuCount marks a point chain in progress here,
                    ' with no iqb test. The segments are redrawn only while more than two points
                    ' remain after the drop.
                    ReDim tx4(6)
                    tpen4 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)), 80)

                    If ma.mh.drawFlag = True Then
                        If ma.mh.TakakuCount > 2 Then
                            GamenSaihyoji()
                            ma.mh.TakakuCount = ma.mh.TakakuCount - 1
                            If ma.mh.TakakuCount > 2 Then
                                For s = 1 To ma.mh.TakakuCount - 2
                                    tx4(1) = Int(ma.mh.TakakuX(s)) 'TakakuX(s)'
                                    tx4(2) = Int(ma.mh.TakakuY(s)) 'TakakuY(s)
                                    tx4(3) = Int(ma.mh.TakakuX(s + 1)) ' TakakuX(s + 1)
                                    tx4(4) = Int(ma.mh.TakakuY(s + 1)) 'TakakuY(s + 1)
                                    Me.CanvasGraphics.DrawLine(tpen4, tx4(1), tx4(2), tx4(3), tx4(4))
                                Next s
                            End If
                            tpen4.Dispose()
                            DragStartX = ma.mh.TakakuX(ma.mh.TakakuCount - 1)
                            DragStartY = ma.mh.TakakuY(ma.mh.TakakuCount - 1)

                            ' ptStart is taken from ipc rather than computed from the board size
                            ' and scale as in the other chains. This assumes ipc holds screen
                            ' points for each chain index.
                            ma.mh.ptStart = ipc(ma.mh.TakakuCount - 1)

                            ma.mh.drawFlag = True
                            ma.mh.ptEnd.X = -500000
                            ma.mh.ptEnd.Y = -500000
                            If ma.mh.TakakuCount = 2 Then
                                ma.mh.Sankaku = 0
                            End If
                            Exit Sub
                        Else
                            ' Only TakakuCount, drawFlag and Sankaku are reset on this path.
                            ' Control then falls to the final redraw, and ina is kept because
                            ' WorkSentakuSyile is 5.
                            tpen4.Dispose()
                            ma.mh.TakakuCount = 0
                            ma.mh.drawFlag = False
                            ma.mh.Sankaku = 0
                        End If
                    Else
                        tpen4.Dispose()
                        Exit Sub
                    End If

                Else
                    ' Rows 1 to JusokuCount are scanned, and every row whose column 8 equals Kaisu
                    ' and whose column 9 equals JusokuKobetuCount has its 11 columns zeroed. j
                    ' counts the matches, so for example JusokuCount 10 with 3 matches becomes 7
                    ' before CompactJusokuData() runs.
                    j = 0
                    For i = 1 To ma.mh.JusokuCount
                        If ma.mh.JusokuData(i, 8) = ma.mh.Kaisu And ma.mh.JusokuData(i, 9) = ma.mh.JusokuKobetuCount Then
                            j = j + 1
                            For s = 0 To 10
                                ma.mh.JusokuData(i, s) = 0
                            Next s
                        End If
                    Next i
                    ma.mh.JusokuCount = ma.mh.JusokuCount - j
                    CompactJusokuData()

                    If ma.mh.JusokuCount = 0 Then
                        ma.mh.JusokuChk = False
                    End If
                    ' Setting WorkLineCount to the new JusokuCount makes the next undo take the
                    ' point chain branch above.
                    ma.mh.WorkLineCount = ma.mh.JusokuCount

                    戻るToolStripMenuItem.Enabled = False
                    ToolStrip戻る.Enabled = False
                End If
            ElseIf (ma.mh.WorkSentakuSyile = 0 Or ma.mh.WorkSentakuSyile = 1 Or ma.mh.WorkSentakuSyile = 9 Or ma.mh.WorkSentakuSyile = 3 Or ma.mh.WorkSentakuSyile = 4 Or ma.mh.WorkSentakuSyile = 6) And ma.mh.WorkStyle = 110 Then
                ' For these selections under WorkStyle 110, undo only restores the snapshot once
                ' and resets SankakuDataCount, so a second undo does nothing.
                If ma.mh.SankakuDataCount > 0 Then
                    LoadUndoSnapshot()
                    DeleteUndoSnapshot()
                    ma.mh.SankakuDataCount = 0
                    戻るToolStripMenuItem.Enabled = False
                    ToolStrip戻る.Enabled = False
                End If

            End If
        End If
        ' Every path that did not exit early ends with this redraw. ina is cleared except under
        ' WorkSentakuSyile 5, which leaves ina untouched.
        GamenSaihyoji()
        If ma.mh.WorkSentakuSyile <> 5 Then
            ina = 0
        End If

    End Sub

End Class
