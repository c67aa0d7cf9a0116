Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------
    'ｴﾘｱ 選択
    '-----------------------------------------------------
    Private Sub ApplyAreaSelection()
        ' Applies the dragged rectangle to the active mode. Mode 2 deletes enclosed diagonals.
        ' Mode 12 and the work style 110 modes collect unique corner points into SankakuData, at
        ' most 100. Mode 0 under work style 2 moves enclosed floors and loose rows into imz. The
        ' other modes pick enclosed rows into imz. The rectangle corners come from DragStartX and DragEndX for
        ' x and from DragStartY and DragEndY for y.
        Dim i, j, k, w2Kaisu As Integer
        ' Num indexes the 16 columns, 0 to 15, that the work style 2 branch copies from CadData
        ' into imz and then clears, for group rows and loose rows alike.
        Dim Num As Integer
        ' WF walks CadData rows in the moving pass of each group, so the counting pass can keep
        ' using i independently.
        Dim WF As Integer
        ' ww and www bound x and wwww and wwwww bound y, and they are set and read only inside the
        ' work style 2 branch; every other branch tests against the ma.mh bounds instead.
        Dim ww, www, wwww, wwwww As Single
        ' Every branch sets k again before using it. It ends as the number of rows written to imz
        ' in the mode 2 and general branches and stays 0 in the mode 12 branch, and the tail uses
        ' that to tell a row result from a point result.
        k = 0
        ' ina is the fill count of imz for this call, and every branch writes imz from row 1.
        ina = 0
        ' The dragged corners are normalized so that wxx1 <= wxx2 and wyy1 <= wyy2. Example: a
        ' drag from (300, 200) to (100, 50) gives x 100 to 300 and y 50 to 200. Every test below
        ' is strict, so a point lying exactly on an edge counts as outside.
        If DragStartX < DragEndX Then
            ' The bounds are stored on ma.mh rather than in locals, so they stay set to this
            ' drag's rectangle after the method returns.
            ma.mh.wxx1 = DragStartX
            ma.mh.wxx2 = DragEndX
        Else
            ' When DragStartX equals DragEndX this Else arm runs and both bounds get the same
            ' value. Because every containment test is strict, such a zero-width rectangle
            ' encloses nothing and the selection ends empty.
            ma.mh.wxx1 = DragEndX
            ma.mh.wxx2 = DragStartX
        End If
        ' Y is normalized on its own, independently of x. A drag from (100, 50) to (300, 200) and
        ' one from (300, 200) to (100, 50) therefore give the same rectangle, x 100 to 300 and y
        ' 50 to 200.
        If DragStartY < DragEndY Then
            ma.mh.wyy1 = DragStartY
            ma.mh.wyy2 = DragEndY
        Else
            ' An equal start and end y also lands here and gives a zero-height rectangle, which,
            ' like the zero-width case, can hold no point.
            ma.mh.wyy1 = DragEndY
            ma.mh.wyy2 = DragStartY
        End If
        ' Mode 2 is tested before any work style test, so it deletes diagonals in the same way
        ' under every work style.
        If ma.mh.WorkSentakuSyile = 2 Then  'FLﾗｲﾝ
            ' An empty list leaves at once, with no redraw and no beep.
            If ma.mh.NanameSinCount = 0 Then Exit Sub
            ' The test reads columns 1 and 3 against x and columns 2 and 4 against y, so each row
            ' holds its start point in (1, 2) and its end point in (3, 4). Row 0 of NanameSinData
            ' is never read or written here.
            For i = 1 To ma.mh.NanameSinCount
                ' Both endpoints must lie strictly inside, so a diagonal crossing the rectangle
                ' edge stays.
                If (ma.mh.NanameSinData(i, 0) = 3 Or ma.mh.NanameSinData(i, 0) = 4) And ma.mh.wxx1 < ma.mh.NanameSinData(i, 1) And _
                    ma.mh.wxx2 > ma.mh.NanameSinData(i, 1) And ma.mh.wxx1 < ma.mh.NanameSinData(i, 3) And _
                    ma.mh.wxx2 > ma.mh.NanameSinData(i, 3) And ma.mh.wyy1 < ma.mh.NanameSinData(i, 2) And _
                    ma.mh.wyy2 > ma.mh.NanameSinData(i, 2) And ma.mh.wyy1 < ma.mh.NanameSinData(i, 4) And _
                    ma.mh.wyy2 > ma.mh.NanameSinData(i, 4) Then
                    ' Zeroing column 0 first is what removes the row, because the packing loop
                    ' below keeps only rows whose column 0 is 3 or 4.
                    For j = 0 To 9
                        ' Only columns 0 to 9 are cleared, the same ten columns that the packing
                        ' pass copies out and the copy-back loop writes in.
                        ma.mh.NanameSinData(i, j) = 0
                    Next j
                End If
            Next i
            ' Packing pass: surviving type 3 and type 4 rows are copied to imz in order and their
            ' slots are cleared. Rows of any other type are not copied, so they end up past the
            ' new count.
            k = 0
            ' This pass runs over the old count even when no diagonal was inside the rectangle.
            ' Every surviving diagonal is then still rewritten and handed on through the tail, so
            ' a drag that deletes nothing still reaches CompactDrawingTables with all survivors.
            For i = 1 To ma.mh.NanameSinCount
                ' A row cleared by the deletion loop has column 0 = 0 and fails this test, which
                ' is how deletion and packing can share one array without a separate deleted flag.
                If ma.mh.NanameSinData(i, 0) = 3 Or ma.mh.NanameSinData(i, 0) = 4 Then
                    ' k never exceeds i, so the survivors keep their relative order, and k ends as
                    ' the number of survivors.
                    k = k + 1
                    For j = 0 To 9
                        ' imz rows 1 to k hold the survivors in their original order. These are
                        ' also the rows that DrawPickedRowsMagenta draws when DrawstyleChk is set;
                        ' the deleted rows are not drawn.
                        imz(k, j) = ma.mh.NanameSinData(i, j)
                        ' Clearing every moved slot means no slot past the new count still holds a
                        ' type 3 or type 4 diagonal.
                        ma.mh.NanameSinData(i, j) = 0
                    Next j
                End If
            Next i

            ' Example: rows 1 to 5 of types 3, 4, 3, 9, 4, with row 2 inside the rectangle, keep
            ' rows 1, 3 and 5. Those become rows 1 to 3 and the count becomes 3. k also flows to
            ' the common tail: a non-zero k runs CompactDrawingTables with ina = k, while k = 0 ends with a redraw
            ' and a beep.
            ma.mh.NanameSinCount = k

            ' The packed rows are copied back into positions 1 to the new count, and imz keeps its
            ' copy of them for the tail.
            For i = 1 To ma.mh.NanameSinCount
                For j = 0 To 9
                    ma.mh.NanameSinData(i, j) = imz(i, j)
                Next j
            Next i
        ElseIf ma.mh.WorkSentakuSyile = 12 And ma.mh.WorkStyle = 110 Then
            '通芯頂点算出用
            k = 0
            ' Corner collection from MensekiData in mode 12 under work style 110: each endpoint
            ' inside the rectangle is added once to SankakuData.
            ma.mh.WWorkLine = 0
            ' This branch only reads MensekiData and writes SankakuData, and it never changes a
            ' CadData row. Since k stays 0, the tail publishes the points when w2Kaisu > 0 and
            ' otherwise redraws and beeps.
            w2Kaisu = 0
            ' MensekiData is scanned from row 0 to MensekiCount - 1, while CadData is scanned from
            ' row 1.
            For i = 0 To ma.mh.MensekiCount - 1
                ' With SentakuZumiChk set, only rows whose column 9 is 5 count; otherwise every
                ' row on the current floor (column 0 = Kaisu) counts. The flag does not change
                ' inside the loop.
                If ma.mh.SentakuZumiChk = True Then
                    ' When the start point (columns 1, 2) is inside, it is added and then the end
                    ' point (columns 4, 5) is tested as well.
                    If ma.mh.MensekiData(i, 0) = ma.mh.Kaisu And ma.mh.MensekiData(i, 9) = 5 And ma.mh.wxx1 < ma.mh.MensekiData(i, 1) And ma.mh.wxx2 > ma.mh.MensekiData(i, 1) And ma.mh.wyy1 < ma.mh.MensekiData(i, 2) And ma.mh.wyy2 > ma.mh.MensekiData(i, 2) Then
                        ' The first point needs no duplicate scan. Every add is guarded by the 100
                        ' limit; points past the 100th still raise w2Kaisu, which is clipped to
                        ' 100 at the end.
                        If w2Kaisu = 0 Then
                            w2Kaisu = w2Kaisu + 1
                            If w2Kaisu <= 100 Then
                                ' Each point is stored as x in column 1 and y in column 2 of
                                ' SankakuData; no other column of SankakuData is written anywhere
                                ' in this method.
                                ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.MensekiData(i, 1)
                                ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.MensekiData(i, 2)
                            End If
                        Else
                            ' Duplicates are matched by exact equality of both coordinates, so
                            ' points differing by any amount are kept as separate entries.
                            For j = 1 To w2Kaisu
                                ' Example: rows (0, 0)-(5, 5) and (5, 5)-(9, 9), all inside, give
                                ' three points. Row 1 stores (0, 0) as entry 1 and (5, 5) as entry
                                ' 2. Row 2's start point matches entry 2 and jumps to TSugi1, and
                                ' its end point (9, 9) becomes entry 3.
                                If ma.mh.SankakuData(j, 1) = ma.mh.MensekiData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.MensekiData(i, 2) Then
                                    ' A duplicate start point skips only the add, and TSugi1 still
                                    ' tests the end point of the same row.
                                    GoTo TSugi1
                                End If
                            Next j
                            ' Reached only when the scan found no match. The new point goes after
                            ' the last stored one, so SankakuData keeps the points in the order
                            ' they were first seen across all rows.
                            w2Kaisu = w2Kaisu + 1
                            If w2Kaisu <= 100 Then
                                ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.MensekiData(i, 1)
                                ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.MensekiData(i, 2)
                            End If
                        End If
TSugi1:
                        ' MensekiData keeps the end point in columns 4 and 5, not in columns 3 and
                        ' 4 as CadData does, and column 3 is not read in this branch. The floor
                        ' and column 9 tests are repeated, so only the end point test adds
                        ' anything new here.
                        If ma.mh.MensekiData(i, 0) = ma.mh.Kaisu And ma.mh.MensekiData(i, 9) = 5 And ma.mh.wxx1 < ma.mh.MensekiData(i, 4) And ma.mh.wxx2 > ma.mh.MensekiData(i, 4) And ma.mh.wyy1 < ma.mh.MensekiData(i, 5) And ma.mh.wyy2 > ma.mh.MensekiData(i, 5) Then
                            If w2Kaisu = 0 Then
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.MensekiData(i, 4)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.MensekiData(i, 5)
                                End If
                            Else
                                ' The duplicate scan runs over every point collected so far,
                                ' including points from earlier rows, so one shared corner counts
                                ' once however many rows meet there.
                                For j = 1 To w2Kaisu
                                    If ma.mh.SankakuData(j, 1) = ma.mh.MensekiData(i, 4) And ma.mh.SankakuData(j, 2) = ma.mh.MensekiData(i, 5) Then
                                        ' A duplicate end point ends the work on this row.
                                        GoTo TSugi1_1
                                    End If
                                Next j
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.MensekiData(i, 4)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.MensekiData(i, 5)
                                End If
                            End If
                        End If
                    ElseIf ma.mh.MensekiData(i, 0) = ma.mh.Kaisu And ma.mh.MensekiData(i, 9) = 5 And ma.mh.wxx1 < ma.mh.MensekiData(i, 4) And ma.mh.wxx2 > ma.mh.MensekiData(i, 4) And ma.mh.wyy1 < ma.mh.MensekiData(i, 5) And ma.mh.wyy2 > ma.mh.MensekiData(i, 5) Then
                        ' Reached only when the start point is outside, so the end point is tried
                        ' alone.
                        If w2Kaisu = 0 Then
                            ' Example: with the rectangle from (0, 0) to (15, 15), a flagged row
                            ' from (20, 20) to (10, 10) adds only (10, 10), because its start
                            ' point is outside.
                            w2Kaisu = w2Kaisu + 1
                            If w2Kaisu <= 100 Then
                                ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.MensekiData(i, 4)
                                ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.MensekiData(i, 5)
                            End If
                        Else
                            For j = 1 To w2Kaisu
                                If ma.mh.SankakuData(j, 1) = ma.mh.MensekiData(i, 4) And ma.mh.SankakuData(j, 2) = ma.mh.MensekiData(i, 5) Then
                                    GoTo TSugi1_2
                                End If
                            Next j
                            w2Kaisu = w2Kaisu + 1
                            If w2Kaisu <= 100 Then
                                ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.MensekiData(i, 4)
                                ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.MensekiData(i, 5)
                            End If
                        End If
TSugi1_2:
                        If ma.mh.MensekiData(i, 0) = ma.mh.Kaisu And ma.mh.MensekiData(i, 9) = 5 And ma.mh.wxx1 < ma.mh.MensekiData(i, 1) And ma.mh.wxx2 > ma.mh.MensekiData(i, 1) And ma.mh.wyy1 < ma.mh.MensekiData(i, 2) And ma.mh.wyy2 > ma.mh.MensekiData(i, 2) Then
                            If w2Kaisu = 0 Then
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.MensekiData(i, 1)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.MensekiData(i, 2)
                                End If
                            Else
                                For j = 1 To w2Kaisu
                                    If ma.mh.SankakuData(j, 1) = ma.mh.MensekiData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.MensekiData(i, 2) Then
                                        GoTo TSugi1_1
                                    End If
                                Next j
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.MensekiData(i, 1)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.MensekiData(i, 2)
                                End If
                            End If
                        End If
                    End If
                ElseIf ma.mh.MensekiData(i, 0) = ma.mh.Kaisu And ma.mh.wxx1 < ma.mh.MensekiData(i, 1) And ma.mh.wxx2 > ma.mh.MensekiData(i, 1) And ma.mh.wyy1 < ma.mh.MensekiData(i, 2) And ma.mh.wyy2 > ma.mh.MensekiData(i, 2) Then
                    ' Without SentakuZumiChk the column 9 filter is dropped; the start-then-end
                    ' order stays the same.
                    If w2Kaisu = 0 Then
                        ' Here rows on the current floor count whatever their column 9 holds, so
                        ' rows that were never flagged 5 also give corners.
                        w2Kaisu = w2Kaisu + 1
                        If w2Kaisu <= 100 Then
                            ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.MensekiData(i, 1)
                            ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.MensekiData(i, 2)
                        End If
                    Else
                        For j = 1 To w2Kaisu
                            If ma.mh.SankakuData(j, 1) = ma.mh.MensekiData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.MensekiData(i, 2) Then
                                GoTo TSugi1_3
                            End If
                        Next j
                        w2Kaisu = w2Kaisu + 1
                        If w2Kaisu <= 100 Then
                            ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.MensekiData(i, 1)
                            ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.MensekiData(i, 2)
                        End If
                    End If
TSugi1_3:
                    ' Like the flagged case, the end point is tried after the start point has been
                    ' added or found as a duplicate, and a duplicate end point moves straight on
                    ' to the next row.
                    If ma.mh.MensekiData(i, 0) = ma.mh.Kaisu And ma.mh.wxx1 < ma.mh.MensekiData(i, 4) And ma.mh.wxx2 > ma.mh.MensekiData(i, 4) And ma.mh.wyy1 < ma.mh.MensekiData(i, 5) And ma.mh.wyy2 > ma.mh.MensekiData(i, 5) Then
                        If w2Kaisu = 0 Then
                            w2Kaisu = w2Kaisu + 1
                            If w2Kaisu <= 100 Then
                                ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.MensekiData(i, 4)
                                ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.MensekiData(i, 5)
                            End If
                        Else
                            For j = 1 To w2Kaisu
                                If ma.mh.SankakuData(j, 1) = ma.mh.MensekiData(i, 4) And ma.mh.SankakuData(j, 2) = ma.mh.MensekiData(i, 5) Then
                                    GoTo TSugi1_1
                                End If
                            Next j
                            w2Kaisu = w2Kaisu + 1
                            If w2Kaisu <= 100 Then
                                ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.MensekiData(i, 4)
                                ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.MensekiData(i, 5)
                            End If
                        End If
                    End If
                ElseIf ma.mh.MensekiData(i, 0) = ma.mh.Kaisu And ma.mh.wxx1 < ma.mh.MensekiData(i, 4) And ma.mh.wxx2 > ma.mh.MensekiData(i, 4) And ma.mh.wyy1 < ma.mh.MensekiData(i, 5) And ma.mh.wyy2 > ma.mh.MensekiData(i, 5) Then
                    ' This arm takes rows whose start point is outside and whose end point is
                    ' inside, the same as the flagged case but without the column 9 test.
                    If w2Kaisu = 0 Then
                        w2Kaisu = w2Kaisu + 1
                        If w2Kaisu <= 100 Then
                            ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.MensekiData(i, 4)
                            ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.MensekiData(i, 5)
                        End If
                    Else
                        For j = 1 To w2Kaisu
                            If ma.mh.SankakuData(j, 1) = ma.mh.MensekiData(i, 4) And ma.mh.SankakuData(j, 2) = ma.mh.MensekiData(i, 5) Then
                                GoTo TSugi1_4
                            End If
                        Next j
                        w2Kaisu = w2Kaisu + 1
                        If w2Kaisu <= 100 Then
                            ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.MensekiData(i, 4)
                            ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.MensekiData(i, 5)
                        End If
                    End If
TSugi1_4:
                    If ma.mh.MensekiData(i, 0) = ma.mh.Kaisu And ma.mh.wxx1 < ma.mh.MensekiData(i, 1) And ma.mh.wxx2 > ma.mh.MensekiData(i, 1) And ma.mh.wyy1 < ma.mh.MensekiData(i, 2) And ma.mh.wyy2 > ma.mh.MensekiData(i, 2) Then
                        If w2Kaisu = 0 Then
                            w2Kaisu = w2Kaisu + 1
                            If w2Kaisu <= 100 Then
                                ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.MensekiData(i, 1)
                                ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.MensekiData(i, 2)
                            End If
                        Else
                            For j = 1 To w2Kaisu
                                If ma.mh.SankakuData(j, 1) = ma.mh.MensekiData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.MensekiData(i, 2) Then
                                    GoTo TSugi1_1
                                End If
                            Next j
                            w2Kaisu = w2Kaisu + 1
                            If w2Kaisu <= 100 Then
                                ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.MensekiData(i, 1)
                                ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.MensekiData(i, 2)
                            End If
                        End If
                    End If
                End If
' Every row of MensekiData ends here, whether by falling through or by a duplicate jump, so a jump
' to this label skips only the rest of the current row.
TSugi1_1:
            Next i
        ElseIf ma.mh.WorkSentakuSyile = 0 And ma.mh.WorkStyle = 2 Then
            ' These are the same normalized bounds as wxx1, wxx2, wyy1 and wyy2, held in local
            ' Singles for the group tests below.
            If DragStartX < DragEndX Then
                ww = DragStartX
                www = DragEndX
            Else
                ww = DragEndX
                www = DragStartX
            End If
            If DragStartY < DragEndY Then
                wwww = DragStartY
                wwwww = DragEndY
            Else
                wwww = DragEndY
                wwwww = DragStartY
            End If
            ' The temporary counters restart at 0 on every call, so moved groups are renumbered 1,
            ' 2 and so on in each selection.
            ma.mh.ItijiKaku4Count = 0
            ma.mh.ItijiKaku3Count = 0
            ma.mh.ItijiTakakuYukaCount = 0

            '4角
            If ma.mh.Kaku4Count > 0 Then
                ' Four-sided floors: group j is the set of type 2 rows on this floor whose column
                ' 9 is j. k counts the rows of that group lying wholly inside the rectangle.
                For j = 1 To ma.mh.Kaku4Count
                    ' k restarts for each group, so the enclosed count of one group never carries
                    ' into the next.
                    k = 0
                    ' The counting pass scans every row from 1 to LineCount once per group id, so
                    ' the work grows with Kaku4Count times LineCount.
                    For i = 1 To ma.mh.LineCount
                        ' Column 8 holds the floor, column 0 the type and column 9 the group id,
                        ' and both endpoints, (1, 2) and (3, 4), must lie strictly inside the
                        ' rectangle.
                        If ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 2 And ma.mh.CadData(i, 9) = j And ww < ma.mh.CadData(i, 1) And www > ma.mh.CadData(i, 1) And ww < ma.mh.CadData(i, 3) And www > ma.mh.CadData(i, 3) And wwww < ma.mh.CadData(i, 2) And wwwww > ma.mh.CadData(i, 2) And wwww < ma.mh.CadData(i, 4) And wwwww > ma.mh.CadData(i, 4) Then
                            k = k + 1
                        End If
                    Next i
                    '-----------------------------
                    '2010/1/16エリア見回し②
                    If k = 4 Then
                        ' A group with exactly 4 enclosed rows is moved whole: every row of group
                        ' j on this floor goes to imz and is cleared in CadData.
                        ma.mh.ItijiKaku4Count = ma.mh.ItijiKaku4Count + 1
                        ' This moving pass has no position test. Once 4 rows of group j are
                        ' inside, every type 2 row of group j on this floor moves, including any
                        ' row of that group that lies outside the rectangle.
                        For WF = 1 To ma.mh.LineCount
                            If ma.mh.CadData(WF, 8) = ma.mh.Kaisu And ma.mh.CadData(WF, 0) = 2 And ma.mh.CadData(WF, 9) = j Then
                                ' ina counts across all groups and the loose rows below, starting
                                ' from the 0 set at entry, so imz fills from row 1 without gaps.
                                ina = ina + 1
                                ' Each column is copied into imz before it is zeroed in CadData.
                                ' Clearing first would put zeros into imz and lose the row.
                                For Num = 0 To 15
                                    imz(ina, Num) = ma.mh.CadData(WF, Num)
                                    ' Clearing sets column 0 and column 8 to 0, so a moved row
                                    ' cannot be matched again by a later group or by the loose-row
                                    ' pass.
                                    ma.mh.CadData(WF, Num) = 0
                                Next Num
                                ' Column 9 in imz is replaced with the temporary group number.
                                ' Example: enclosed squares with group ids 3 and 7 arrive in imz
                                ' with column 9 = 1 and 2.
                                imz(ina, 9) = ma.mh.ItijiKaku4Count
                            End If
                        Next WF
                    End If
                    '----------------------------
                Next j
            End If
            ' Triangles are handled after four-sided floors and number their moved groups through
            ' their own counter, ItijiKaku3Count.
            If ma.mh.Kaku3Count > 0 Then
                '三角
                For j = 1 To ma.mh.Kaku3Count
                    ' Triangles follow the four-sided case, using type 5 rows and exactly 3
                    ' enclosed rows.
                    k = 0
                    For i = 1 To ma.mh.LineCount
                        ' This is the same counting test as for four-sided floors, using type 5
                        ' instead of type 2.
                        If ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 5 And ma.mh.CadData(i, 9) = j And ww < ma.mh.CadData(i, 1) And www > ma.mh.CadData(i, 1) And ww < ma.mh.CadData(i, 3) And www > ma.mh.CadData(i, 3) And wwww < ma.mh.CadData(i, 2) And wwwww > ma.mh.CadData(i, 2) And wwww < ma.mh.CadData(i, 4) And wwwww > ma.mh.CadData(i, 4) Then
                            k = k + 1
                        End If
                    Next i
                    '-----------------------------
                    '2010/1/16エリア見回し②
                    If k = 3 Then
                        ' Example: a triangle group whose 3 type 5 rows all lie inside moves as
                        ' one group. If only 2 of them lie inside, k = 2 and none of its rows
                        ' move.
                        ma.mh.ItijiKaku3Count = ma.mh.ItijiKaku3Count + 1
                        For WF = 1 To ma.mh.LineCount
                            If ma.mh.CadData(WF, 8) = ma.mh.Kaisu And ma.mh.CadData(WF, 0) = 5 And ma.mh.CadData(WF, 9) = j Then
                                ina = ina + 1
                                For Num = 0 To 15
                                    imz(ina, Num) = ma.mh.CadData(WF, Num)
                                    ma.mh.CadData(WF, Num) = 0
                                Next Num
                                ' The triangle numbers come from their own counter, so a moved
                                ' square and a moved triangle can both carry 1 in column 9 of imz;
                                ' the type in column 0 tells them apart.
                                imz(ina, 9) = ma.mh.ItijiKaku3Count
                            End If
                        Next WF
                    End If
                    '----------------------------
                Next j
            End If

            '2010/4/27 多角形チェックプログラム追加
            If ma.mh.TakakuYukaCount > 0 Then
                ' Polygon groups are type 500 rows, numbered 1 to TakakuYukaCount, and are checked
                ' after triangles.
                For j = 1 To ma.mh.TakakuYukaCount
                    k = 0
                    ' Polygons have no fixed side count. w2Kaisu counts all rows of group j on
                    ' this floor and k counts the enclosed ones, and the group moves only when
                    ' every row is enclosed.
                    w2Kaisu = 0
                    ' The first pass counts every row of the group wherever it lies. w2Kaisu is
                    ' reused for that count, and because this branch exits before the tail, the
                    ' reuse never reaches the point-count logic there.
                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 500 And ma.mh.CadData(i, 9) = j Then
                            w2Kaisu = w2Kaisu + 1
                        End If
                    Next i
                    ' The second pass counts only the rows with both endpoints strictly inside,
                    ' using the same test as for the other floor groups.
                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 500 And ma.mh.CadData(i, 9) = j And ww < ma.mh.CadData(i, 1) And www > ma.mh.CadData(i, 1) And ww < ma.mh.CadData(i, 3) And www > ma.mh.CadData(i, 3) And wwww < ma.mh.CadData(i, 2) And wwwww > ma.mh.CadData(i, 2) And wwww < ma.mh.CadData(i, 4) And wwwww > ma.mh.CadData(i, 4) Then
                            k = k + 1
                        End If
                    Next i
                    ' Example: a group of 6 rows with all 6 inside has w2Kaisu = k = 6 and moves;
                    ' with 5 inside it stays. The k > 0 test skips a group id that has no rows on
                    ' this floor, where both counts are 0.
                    If w2Kaisu = k And k > 0 Then
                        ma.mh.ItijiTakakuYukaCount = ma.mh.ItijiTakakuYukaCount + 1
                        For WF = 1 To ma.mh.LineCount
                            If ma.mh.CadData(WF, 8) = ma.mh.Kaisu And ma.mh.CadData(WF, 0) = 500 And ma.mh.CadData(WF, 9) = j Then
                                ina = ina + 1
                                For Num = 0 To 15
                                    imz(ina, Num) = ma.mh.CadData(WF, Num)
                                    ma.mh.CadData(WF, Num) = 0
                                Next Num
                                ' As with the other groups, column 9 in imz is replaced by the
                                ' temporary polygon number, so groups ids 2 and 5 moved together
                                ' arrive as 1 and 2.
                                imz(ina, 9) = ma.mh.ItijiTakakuYukaCount
                            End If
                        Next WF
                    End If
                Next j
            End If
            ' Type 1 rows here are taken whether or not 補助線表示ToolStripMenuItem is checked, unlike
            ' the type 1 tests in the general branch.
            For i = 1 To ma.mh.LineCount
                ' Loose type 1 and type 11 rows lying wholly inside are moved after the groups, so
                ' group rows already cleared are not taken twice.
                If ma.mh.CadData(i, 8) = ma.mh.Kaisu And (ma.mh.CadData(i, 0) = 1 Or ma.mh.CadData(i, 0) = 11) And ww < ma.mh.CadData(i, 1) And www > ma.mh.CadData(i, 1) And ww < ma.mh.CadData(i, 3) And www > ma.mh.CadData(i, 3) And wwww < ma.mh.CadData(i, 2) And wwwww > ma.mh.CadData(i, 2) And wwww < ma.mh.CadData(i, 4) And wwwww > ma.mh.CadData(i, 4) Then
                    'FL内の横書き文字
                    ina = ina + 1
                    For Num = 0 To 15
                        ' Loose rows keep their own column 9 in imz; only group rows get the
                        ' temporary numbers.
                        imz(ina, Num) = ma.mh.CadData(i, Num)
                        ma.mh.CadData(i, Num) = 0
                    Next Num
                End If
            Next i

            ' This branch ends here and never reaches the common tail. Found rows set EriaSerchChk
            ' and run CompactDrawingTables before the redraw; nothing found clears EriaSerchChk, redraws and beeps.
            If ina > 0 Then
                '頂点チェック
                ma.mh.EriaSerchChk = True

                ' CompactDrawingTables receives imz rows 1 to ina exactly as filled above, and the
                ' redraw is made only after it returns.
                CompactDrawingTables()
                GamenSaihyoji()
            Else
                ' An empty result here clears EriaSerchChk explicitly. In the general path's empty
                ' case the flag is left as it was.
                ma.mh.EriaSerchChk = False
                GamenSaihyoji()
                System.Console.Beep()
            End If
            ' This exit keeps the tail from running, so the DrawstyleChk drawing and the mode 1
            ' menu reset never apply to the work style 2 floor moves.
            Exit Sub
        Else
            ' All remaining modes scan CadData rows 1 to LineCount. Each row either jumps to
            ' TSugi2_0 to be picked whole or feeds its endpoints to SankakuData as unique points.
            ' w2Kaisu counts points and k counts picked rows.
            k = 0
            ' WWorkLine is reset on every call. After a work style 112 pick it therefore holds the
            ' first picked row of this call, or 0 when nothing was picked.
            ma.mh.WWorkLine = 0
            w2Kaisu = 0
            ' The general loop reads and writes only CadData and SankakuData; MensekiData and
            ' NanameSinData are left untouched in these modes.
            For i = 1 To ma.mh.LineCount
                ' Mode 7 picks type 11 rows whose two endpoints both lie inside.
                If ma.mh.WorkSentakuSyile = 7 Then
                    ' Mode 7 applies under every work style. A row failing this test goes straight
                    ' to the next row, because the generic pick test and the type 200 test further
                    ' down belong to the same ElseIf chain and are never reached in mode 7.
                    If ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 11 And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                        GoTo TSugi2_0
                    End If
                ElseIf ma.mh.WorkSentakuSyile = 9 Then
                    '396の建具（LWW)
                    If ma.mh.WorkStyle = 110 Then
                        ' VB's And binds tighter than Or, so this reads (menu checked And type 1)
                        ' Or type 41. Type 41 rows count whatever the menu state; type 1 rows
                        ' count only while 補助線表示ToolStripMenuItem is checked. The same grouping
                        ' holds in every test of this form in mode 9.
                        If ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1 Or ma.mh.CadData(i, 0) = 41) And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                            ' Example: with the menu item unchecked, a type 1 row from (10, 10) to
                            ' (20, 20) lying fully inside adds nothing, while a type 41 row at the
                            ' same place adds both (10, 10) and (20, 20).
                            If w2Kaisu = 0 Then
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                End If
                            Else
                                For j = 1 To w2Kaisu
                                    If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 2) Then
                                        GoTo TSugi2_2
                                    End If
                                Next j
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                End If
                            End If
TSugi2_2:
                            ' The end point, columns 3 and 4, is tried after the start point has
                            ' been added or found as a duplicate. A duplicate end point jumps to
                            ' TSugi2_1 and ends the row.
                            If ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1 Or ma.mh.CadData(i, 0) = 41) And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                                If w2Kaisu = 0 Then
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                    End If
                                Else
                                    For j = 1 To w2Kaisu
                                        If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 3) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 4) Then
                                            GoTo TSugi2_1
                                        End If
                                    Next j
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                    End If
                                End If
                            End If
                        ElseIf ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1 Or ma.mh.CadData(i, 0) = 41) And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                            ' Reached only when the start point is outside, so the end point is
                            ' tried alone.
                            If w2Kaisu = 0 Then
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                End If
                            Else
                                For j = 1 To w2Kaisu
                                    If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 3) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 4) Then
                                        GoTo TSugi2_3
                                    End If
                                Next j
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                End If
                            End If
TSugi2_3:
                            If ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1 Or ma.mh.CadData(i, 0) = 41) And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                                If w2Kaisu = 0 Then
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                    End If
                                Else
                                    For j = 1 To w2Kaisu
                                        If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 2) Then
                                            GoTo TSugi2_1
                                        End If
                                    Next j
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                    End If
                                End If
                            End If
                        End If
                    ElseIf ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 41 And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                        ' Under other work styles, mode 9 picks type 41 rows wholly inside instead
                        ' of collecting points.
                        GoTo TSugi2_0
                    End If
                ElseIf ma.mh.WorkSentakuSyile = 8 Then
                    '仮想境界線下矢印設定時　左右ptチェック
                    If ma.mh.WorkStyle = 110 Then
                        ' Mode 8 takes type 14 rows whose column 6 equals YukaKukakuHoko; with
                        ' SentakuZumiChk set, column 7 must also be 5. Mode 8 under any work style
                        ' other than 110 selects nothing.
                        If ma.mh.SentakuZumiChk = True Then
                            ' Example: with YukaKukakuHoko = 2, a type 14 row whose column 6 is 3
                            ' is skipped even when it lies wholly inside, and so is a matching row
                            ' whose column 7 is not 5 while SentakuZumiChk is set.
                            If ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 14 And ma.mh.CadData(i, 6) = ma.mh.YukaKukakuHoko And ma.mh.CadData(i, 7) = 5 And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                                If w2Kaisu = 0 Then
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                    End If
                                Else
                                    For j = 1 To w2Kaisu
                                        If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 2) Then
                                            GoTo TSugi2_4
                                        End If
                                    Next j
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                    End If
                                End If
TSugi2_4:
                                ' As in the other collecting modes, the start point comes first
                                ' and then the end point, so a row with both endpoints inside can
                                ' add two points in start-then-end order.
                                If ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 14 And ma.mh.CadData(i, 6) = ma.mh.YukaKukakuHoko And ma.mh.CadData(i, 7) = 5 And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                                    If w2Kaisu = 0 Then
                                        w2Kaisu = w2Kaisu + 1
                                        If w2Kaisu <= 100 Then
                                            ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                            ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                        End If
                                    Else
                                        For j = 1 To w2Kaisu
                                            If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 3) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 4) Then
                                                GoTo TSugi2_1
                                            End If
                                        Next j
                                        w2Kaisu = w2Kaisu + 1
                                        If w2Kaisu <= 100 Then
                                            ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                            ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                        End If
                                    End If
                                End If
                            ElseIf ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 14 And ma.mh.CadData(i, 6) = ma.mh.YukaKukakuHoko And ma.mh.CadData(i, 7) = 5 And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                                If w2Kaisu = 0 Then
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                    End If
                                Else
                                    For j = 1 To w2Kaisu
                                        If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 3) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 4) Then
                                            GoTo TSugi2_5
                                        End If
                                    Next j
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                    End If
                                End If
TSugi2_5:
                                If ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 14 And ma.mh.CadData(i, 6) = ma.mh.YukaKukakuHoko And ma.mh.CadData(i, 7) = 5 And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                                    If w2Kaisu = 0 Then
                                        w2Kaisu = w2Kaisu + 1
                                        If w2Kaisu <= 100 Then
                                            ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                            ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                        End If
                                    Else
                                        For j = 1 To w2Kaisu
                                            If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 2) Then
                                                GoTo TSugi2_1
                                            End If
                                        Next j
                                        w2Kaisu = w2Kaisu + 1
                                        If w2Kaisu <= 100 Then
                                            ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                            ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' Without SentakuZumiChk the column 7 test is dropped, so type 14 rows
                            ' in the chosen direction count whether or not they were flagged 5 by
                            ' an earlier pick.
                            If ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 14 And ma.mh.CadData(i, 6) = ma.mh.YukaKukakuHoko And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                                If w2Kaisu = 0 Then
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                    End If
                                Else
                                    For j = 1 To w2Kaisu
                                        If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 2) Then
                                            GoTo TSugi2_6
                                        End If
                                    Next j
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                    End If
                                End If
TSugi2_6:
                                ' The end point test keeps the same type and direction filters as
                                ' the start point test, so only the position test differs.
                                If ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 14 And ma.mh.CadData(i, 6) = ma.mh.YukaKukakuHoko And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                                    If w2Kaisu = 0 Then
                                        w2Kaisu = w2Kaisu + 1
                                        If w2Kaisu <= 100 Then
                                            ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                            ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                        End If
                                    Else
                                        For j = 1 To w2Kaisu
                                            If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 3) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 4) Then
                                                GoTo TSugi2_1
                                            End If
                                        Next j
                                        w2Kaisu = w2Kaisu + 1
                                        If w2Kaisu <= 100 Then
                                            ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                            ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                        End If
                                    End If
                                End If
                            ElseIf ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 14 And ma.mh.CadData(i, 6) = ma.mh.YukaKukakuHoko And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                                If w2Kaisu = 0 Then
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                    End If
                                Else
                                    For j = 1 To w2Kaisu
                                        If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 3) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 4) Then
                                            GoTo TSugi2_7
                                        End If
                                    Next j
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                    End If
                                End If
TSugi2_7:
                                If ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 14 And ma.mh.CadData(i, 6) = ma.mh.YukaKukakuHoko And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                                    If w2Kaisu = 0 Then
                                        w2Kaisu = w2Kaisu + 1
                                        If w2Kaisu <= 100 Then
                                            ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                            ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                        End If
                                    Else
                                        For j = 1 To w2Kaisu
                                            If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 2) Then
                                                GoTo TSugi2_1
                                            End If
                                        Next j
                                        w2Kaisu = w2Kaisu + 1
                                        If w2Kaisu <= 100 Then
                                            ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                            ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                ElseIf ma.mh.WorkSentakuSyile = 3 Then
                    '床設定時　左右ptチェック
                    If ma.mh.WorkStyle = 110 Then
                        ' Mode 3 collects only type 1 rows, and only while 補助線表示ToolStripMenuItem
                        ' is checked, so with it unchecked this mode finds nothing. Under other
                        ' work styles mode 3 selects nothing.
                        If ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1) And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                            ' Modes 3, 4 and 6 under work style 110, and the type 1 arms of mode
                            ' 0, all require the menu item together with type 1 inside parentheses
                            ' with no Or. With the item unchecked, these tests cannot match any
                            ' row.
                            If w2Kaisu = 0 Then
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                End If
                            Else
                                For j = 1 To w2Kaisu
                                    If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 2) Then
                                        GoTo TSugi2_8
                                    End If
                                Next j
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                End If
                            End If
TSugi2_8:
                            ' The end point is tried after the start point has been added or found
                            ' as a duplicate, giving up to two points per row.
                            If ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1) And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                                If w2Kaisu = 0 Then
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                    End If
                                Else
                                    For j = 1 To w2Kaisu
                                        If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 3) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 4) Then
                                            GoTo TSugi2_1
                                        End If
                                    Next j
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                    End If
                                End If
                            End If
                        ElseIf ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1) And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                            If w2Kaisu = 0 Then
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                End If
                            Else
                                For j = 1 To w2Kaisu
                                    If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 3) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 4) Then
                                        GoTo TSugi2_9
                                    End If
                                Next j
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                End If
                            End If
TSugi2_9:
                            If ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1) And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                                If w2Kaisu = 0 Then
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                    End If
                                Else
                                    For j = 1 To w2Kaisu
                                        If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 2) Then
                                            GoTo TSugi2_1
                                        End If
                                    Next j
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                    End If
                                End If
                            End If
                        End If
                    End If
                ElseIf (ma.mh.WorkSentakuSyile = 4 Or ma.mh.WorkSentakuSyile = 6) And ma.mh.WorkStyle = 110 Then
                    '上がり設定時無落とし設定時　左右ptチェック
                    If ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1) And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                        ' Modes 4 and 6 follow the mode 3 rule. Under other work styles these
                        ' modes fall through to the generic pick test further down.
                        If w2Kaisu = 0 Then
                            w2Kaisu = w2Kaisu + 1
                            If w2Kaisu <= 100 Then
                                ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                            End If
                        Else
                            For j = 1 To w2Kaisu
                                If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 2) Then
                                    GoTo TSugi2_10
                                End If
                            Next j
                            w2Kaisu = w2Kaisu + 1
                            If w2Kaisu <= 100 Then
                                ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                            End If
                        End If
TSugi2_10:
                        If ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1) And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                            If w2Kaisu = 0 Then
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                End If
                            Else
                                For j = 1 To w2Kaisu
                                    If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 3) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 4) Then
                                        GoTo TSugi2_1
                                    End If
                                Next j
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                End If
                            End If
                        End If
                    ElseIf ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1) And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                        If w2Kaisu = 0 Then
                            w2Kaisu = w2Kaisu + 1
                            If w2Kaisu <= 100 Then
                                ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                            End If
                        Else
                            For j = 1 To w2Kaisu
                                If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 3) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 4) Then
                                    GoTo TSugi2_11
                                End If
                            Next j
                            w2Kaisu = w2Kaisu + 1
                            If w2Kaisu <= 100 Then
                                ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                            End If
                        End If
TSugi2_11:
                        If ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1) And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                            If w2Kaisu = 0 Then
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                End If
                            Else
                                For j = 1 To w2Kaisu
                                    If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 2) Then
                                        GoTo TSugi2_1
                                    End If
                                Next j
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                End If
                            End If
                        End If
                    End If
                ElseIf ma.mh.WorkSentakuSyile = 0 And ma.mh.WorkStyle = 110 Then
                    '柱(0)の入隅外隅
                    If ma.mh.SentakuZumiChk = True Then
                        ' Only one endpoint per row is taken here: the start point when it lies
                        ' inside, otherwise the end point.
                        If ma.mh.CadData(i, 8) = ma.mh.Kaisu And (ma.mh.CadData(i, 0) = 5 Or ma.mh.CadData(i, 0) = 500) And ma.mh.CadData(i, 7) = 5 And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                            ' In this mode a duplicate start point jumps straight to TSugi2_1, so
                            ' the end point is not tried either. Example: if (5, 5) is already
                            ' stored, a flagged row from (5, 5) to (8, 8) adds nothing, even
                            ' though (8, 8) is inside and new.
                            If w2Kaisu = 0 Then
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                End If
                            Else
                                For j = 1 To w2Kaisu
                                    If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 2) Then
                                        GoTo TSugi2_1
                                    End If
                                Next j
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                End If
                            End If
                        ElseIf ma.mh.CadData(i, 8) = ma.mh.Kaisu And (ma.mh.CadData(i, 0) = 5 Or ma.mh.CadData(i, 0) = 500) And ma.mh.CadData(i, 7) = 5 And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                            ' The end point is tried only when the start point is outside, so each
                            ' type 5 or type 500 row adds at most one point in this mode.
                            If w2Kaisu = 0 Then
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                End If
                            Else
                                For j = 1 To w2Kaisu
                                    If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 3) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 4) Then
                                        GoTo TSugi2_1
                                    End If
                                Next j
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                End If
                            End If
                        End If
                    Else
                        ' Without SentakuZumiChk the column 7 test is dropped. Type 1 rows then
                        ' join with both endpoints, but only while the menu item is checked.
                        If ma.mh.CadData(i, 8) = ma.mh.Kaisu And (ma.mh.CadData(i, 0) = 5 Or ma.mh.CadData(i, 0) = 500) And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                            If w2Kaisu = 0 Then
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                End If
                            Else
                                For j = 1 To w2Kaisu
                                    If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 2) Then
                                        GoTo TSugi2_1
                                    End If
                                Next j
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                End If
                            End If
                        ElseIf ma.mh.CadData(i, 8) = ma.mh.Kaisu And (ma.mh.CadData(i, 0) = 5 Or ma.mh.CadData(i, 0) = 500) And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                            If w2Kaisu = 0 Then
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                End If
                            Else
                                For j = 1 To w2Kaisu
                                    If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 3) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 4) Then
                                        GoTo TSugi2_1
                                    End If
                                Next j
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                End If
                            End If
                        ElseIf ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1) And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                            ' These type 1 arms are reached only when the row is neither type 5
                            ' nor type 500 with a usable endpoint, and they need the menu item to
                            ' be checked.
                            If w2Kaisu = 0 Then
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                End If
                            Else
                                For j = 1 To w2Kaisu
                                    If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 2) Then
                                        GoTo TSugi2_12
                                    End If
                                Next j
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                End If
                            End If
TSugi2_12:
                            ' A duplicate start point jumps to TSugi2_12, so the end point is
                            ' still tried, unlike the type 5 and type 500 arms above.
                            If ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1) And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                                If w2Kaisu = 0 Then
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                    End If
                                Else
                                    For j = 1 To w2Kaisu
                                        If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 3) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 4) Then
                                            GoTo TSugi2_1
                                        End If
                                    Next j
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                    End If
                                End If
                            End If
                        ElseIf ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1) And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                            If w2Kaisu = 0 Then
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                End If
                            Else
                                For j = 1 To w2Kaisu
                                    If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 3) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 4) Then
                                        GoTo TSugi2_13
                                    End If
                                Next j
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                End If
                            End If
TSugi2_13:
                            If ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1) And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                                If w2Kaisu = 0 Then
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                    End If
                                Else
                                    For j = 1 To w2Kaisu
                                        If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 2) Then
                                            GoTo TSugi2_1
                                        End If
                                    Next j
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                    End If
                                End If
                            End If
                        End If
                    End If
                ElseIf ma.mh.WorkSentakuSyile = 11 Then
                    '窓(13)の追加したpt
                    If ma.mh.WorkStyle = 110 Then
                        If ma.mh.SentakuZumiChk = True Then
                            ' Mode 11 with SentakuZumiChk takes type 13 rows flagged 5 in column
                            ' 7. Without the flag it takes type 13 rows, or type 1 rows while the
                            ' menu item is checked.
                            If ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 13 And ma.mh.CadData(i, 7) = 5 And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                                If w2Kaisu = 0 Then
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                    End If
                                Else
                                    For j = 1 To w2Kaisu
                                        If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 2) Then
                                            GoTo TSugi2_14
                                        End If
                                    Next j
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                    End If
                                End If
TSugi2_14:
                                ' This end point test repeats the type 13 and column 7 filters, so
                                ' the only new condition is that columns 3 and 4 lie inside.
                                If ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 13 And ma.mh.CadData(i, 7) = 5 And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                                    If w2Kaisu = 0 Then
                                        w2Kaisu = w2Kaisu + 1
                                        If w2Kaisu <= 100 Then
                                            ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                            ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                        End If
                                    Else
                                        For j = 1 To w2Kaisu
                                            If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 3) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 4) Then
                                                GoTo TSugi2_1
                                            End If
                                        Next j
                                        w2Kaisu = w2Kaisu + 1
                                        If w2Kaisu <= 100 Then
                                            ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                            ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                        End If
                                    End If
                                End If
                            ElseIf ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 13 And ma.mh.CadData(i, 7) = 5 And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                                If w2Kaisu = 0 Then
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                    End If
                                Else
                                    For j = 1 To w2Kaisu
                                        If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 3) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 4) Then
                                            GoTo TSugi2_15
                                        End If
                                    Next j
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                    End If
                                End If
TSugi2_15:
                                If ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 13 And ma.mh.CadData(i, 7) = 5 And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                                    If w2Kaisu = 0 Then
                                        w2Kaisu = w2Kaisu + 1
                                        If w2Kaisu <= 100 Then
                                            ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                            ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                        End If
                                    Else
                                        For j = 1 To w2Kaisu
                                            If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 2) Then
                                                GoTo TSugi2_1
                                            End If
                                        Next j
                                        w2Kaisu = w2Kaisu + 1
                                        If w2Kaisu <= 100 Then
                                            ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                            ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' This reads as (menu checked And type 1) Or type 13, so type 13 rows
                            ' count whatever the menu state.
                            If ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1 Or ma.mh.CadData(i, 0) = 13) And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                                ' Example: with the menu unchecked, a type 13 row inside still
                                ' adds its points, but a type 1 row at the same place adds none.
                                If w2Kaisu = 0 Then
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                    End If
                                Else
                                    For j = 1 To w2Kaisu
                                        If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 2) Then
                                            GoTo TSugi2_16
                                        End If
                                    Next j
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                    End If
                                End If
TSugi2_16:
                                ' The end point follows the start point under the same grouped
                                ' type test, so a type 13 row wholly inside contributes both
                                ' endpoints unless they are duplicates.
                                If ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1 Or ma.mh.CadData(i, 0) = 13) And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                                    If w2Kaisu = 0 Then
                                        w2Kaisu = w2Kaisu + 1
                                        If w2Kaisu <= 100 Then
                                            ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                            ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                        End If
                                    Else
                                        For j = 1 To w2Kaisu
                                            If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 3) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 4) Then
                                                GoTo TSugi2_1
                                            End If
                                        Next j
                                        w2Kaisu = w2Kaisu + 1
                                        If w2Kaisu <= 100 Then
                                            ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                            ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                        End If
                                    End If
                                End If
                            ElseIf ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1 Or ma.mh.CadData(i, 0) = 13) And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                                If w2Kaisu = 0 Then
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                    End If
                                Else
                                    For j = 1 To w2Kaisu
                                        If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 3) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 4) Then
                                            GoTo TSugi2_17
                                        End If
                                    Next j
                                    w2Kaisu = w2Kaisu + 1
                                    If w2Kaisu <= 100 Then
                                        ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                        ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                    End If
                                End If
TSugi2_17:
                                If ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1 Or ma.mh.CadData(i, 0) = 13) And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                                    If w2Kaisu = 0 Then
                                        w2Kaisu = w2Kaisu + 1
                                        If w2Kaisu <= 100 Then
                                            ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                            ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                        End If
                                    Else
                                        For j = 1 To w2Kaisu
                                            If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 2) Then
                                                GoTo TSugi2_1
                                            End If
                                        Next j
                                        w2Kaisu = w2Kaisu + 1
                                        If w2Kaisu <= 100 Then
                                            ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                            ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    ElseIf ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 12 And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                        ' Under other work styles, mode 11 picks type 12 rows wholly inside.
                        GoTo TSugi2_0
                    End If
                ElseIf ma.mh.WorkSentakuSyile = 1 And ma.mh.WorkStyle = 112 Then
                    '基礎設定部　すべての線
                    If ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 4 And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                        ' Mode 1 under work style 112 picks type 4 rows. The pick step keeps them
                        ' in CadData and flags them, because style 112 never clears.
                        GoTo TSugi2_0
                    End If
                ElseIf ma.mh.WorkSentakuSyile = 1 And ma.mh.WorkStyle = 110 Then
                    '基礎設定部　すべての線かトレース
                    If ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1 Or ma.mh.CadData(i, 0) = 4) And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                        ' Mode 1 under work style 110 collects points of type 4 rows, plus type 1
                        ' rows while the menu item is checked, with the same And-before-Or
                        ' grouping.
                        If w2Kaisu = 0 Then
                            ' Example: a type 4 row from (0, 0) to (40, 0) with both ends inside
                            ' adds two points, and a second type 4 row from (40, 0) to (40, 30)
                            ' adds only (40, 30).
                            w2Kaisu = w2Kaisu + 1
                            If w2Kaisu <= 100 Then
                                ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                            End If
                        Else
                            For j = 1 To w2Kaisu
                                If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 2) Then
                                    GoTo TSugi2_18
                                End If
                            Next j
                            w2Kaisu = w2Kaisu + 1
                            If w2Kaisu <= 100 Then
                                ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                            End If
                        End If
TSugi2_18:
                        ' The end point uses columns 3 and 4 with the same grouped type test, and
                        ' a duplicate end point ends the row.
                        If ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1 Or ma.mh.CadData(i, 0) = 4) And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                            If w2Kaisu = 0 Then
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                End If
                            Else
                                For j = 1 To w2Kaisu
                                    If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 3) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 4) Then
                                        GoTo TSugi2_1
                                    End If
                                Next j
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                                End If
                            End If
                        End If
                    ElseIf ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1 Or ma.mh.CadData(i, 0) = 4) And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                        ' This arm takes rows whose start point is outside and whose end point is
                        ' inside, adding the end point under the same type rule.
                        If w2Kaisu = 0 Then
                            w2Kaisu = w2Kaisu + 1
                            If w2Kaisu <= 100 Then
                                ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                            End If
                        Else
                            For j = 1 To w2Kaisu
                                If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 3) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 4) Then
                                    GoTo TSugi2_19
                                End If
                            Next j
                            w2Kaisu = w2Kaisu + 1
                            If w2Kaisu <= 100 Then
                                ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 3)
                                ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 4)
                            End If
                        End If
TSugi2_19:
                        If ma.mh.CadData(i, 8) = ma.mh.Kaisu And (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1 Or ma.mh.CadData(i, 0) = 4) And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                            If w2Kaisu = 0 Then
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                End If
                            Else
                                For j = 1 To w2Kaisu
                                    If ma.mh.SankakuData(j, 1) = ma.mh.CadData(i, 1) And ma.mh.SankakuData(j, 2) = ma.mh.CadData(i, 2) Then
                                        GoTo TSugi2_1
                                    End If
                                Next j
                                w2Kaisu = w2Kaisu + 1
                                If w2Kaisu <= 100 Then
                                    ma.mh.SankakuData(w2Kaisu, 1) = ma.mh.CadData(i, 1)
                                    ma.mh.SankakuData(w2Kaisu, 2) = ma.mh.CadData(i, 2)
                                End If
                            End If
                        End If
                    End If
                ElseIf ma.mh.CadData(i, 8) = ma.mh.Kaisu And (ma.mh.CadData(i, 0) = 4 Or (補助線表示ToolStripMenuItem.Checked And ma.mh.CadData(i, 0) = 1)) And ma.mh.wxx1 < ma.mh.CadData(i, 1) And ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wxx1 < ma.mh.CadData(i, 3) And ma.mh.wxx2 > ma.mh.CadData(i, 3) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And ma.mh.wyy2 > ma.mh.CadData(i, 2) And ma.mh.wyy1 < ma.mh.CadData(i, 4) And ma.mh.wyy2 > ma.mh.CadData(i, 4) Then
                    ' Reached by any mode not handled above, including modes 0, 1, 4, 6 and 12
                    ' under other work styles. A type 4 row, or a type 1 row while the menu item
                    ' is checked, is picked when both endpoints lie inside.
                    GoTo TSugi2_0
                ElseIf ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 200 Then
                    ' Type 200 rows are tested at one shifted point only: x1, y1 moved by Ykiten +
                    ' Ytaka / 2 in the direction given by column 10. Values 0 or 4 shift +y, 1 or
                    ' 5 shift +x, 2 or 6 shift -y, and 3 or 7 shift -x. Example: Ykiten = 10 and
                    ' Ytaka = 6 give 13, so a row at (100, 50) with column 10 = 1 is tested at
                    ' (113, 50). Column 10 values outside 0 to 7 never match, and the end point is
                    ' not used.
                    If (ma.mh.CadData(i, 10) = 0 Or ma.mh.CadData(i, 10) = 4) And ma.mh.wxx1 < ma.mh.CadData(i, 1) And _
                        ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) + (ma.mh.Ykiten + (ma.mh.Ytaka / 2)) And _
                        ma.mh.wyy2 > ma.mh.CadData(i, 2) + (ma.mh.Ykiten + (ma.mh.Ytaka / 2)) Then
                        ' The type 200 test needs only the floor match in its ElseIf and ignores
                        ' WorkStyle, so it applies in every mode that reaches this fall-through,
                        ' after the generic test has failed.
                        GoTo TSugi2_0
                    End If
                    ' The four direction tests run one after another, but column 10 holds one
                    ' value, so at most one of them can match a given row.
                    If (ma.mh.CadData(i, 10) = 1 Or ma.mh.CadData(i, 10) = 5) And ma.mh.wxx1 < ma.mh.CadData(i, 1) + (ma.mh.Ykiten + (ma.mh.Ytaka / 2)) And _
                        ma.mh.wxx2 > ma.mh.CadData(i, 1) + (ma.mh.Ykiten + (ma.mh.Ytaka / 2)) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And _
                        ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                        ' Since / is floating division in Visual Basic, an odd Ytaka adds a half.
                        ' Example: Ykiten = 10 and Ytaka = 7 shift the point by 13.5.
                        GoTo TSugi2_0
                    End If
                    ' Example: Ykiten = 10 and Ytaka = 6, with a row at (100, 50) and column 10 =
                    ' 6, test the point (100, 37).
                    If (ma.mh.CadData(i, 10) = 2 Or ma.mh.CadData(i, 10) = 6) And ma.mh.wxx1 < ma.mh.CadData(i, 1) And _
                        ma.mh.wxx2 > ma.mh.CadData(i, 1) And ma.mh.wyy1 < ma.mh.CadData(i, 2) - (ma.mh.Ykiten + (ma.mh.Ytaka / 2)) And _
                        ma.mh.wyy2 > ma.mh.CadData(i, 2) - (ma.mh.Ykiten + (ma.mh.Ytaka / 2)) Then
                        GoTo TSugi2_0
                    End If
                    ' Example: with the same numbers and column 10 = 3, the row at (100, 50) is
                    ' tested at (87, 50).
                    If (ma.mh.CadData(i, 10) = 3 Or ma.mh.CadData(i, 10) = 7) And ma.mh.wxx1 < ma.mh.CadData(i, 1) - (ma.mh.Ykiten + (ma.mh.Ytaka / 2)) And _
                        ma.mh.wxx2 > ma.mh.CadData(i, 1) - (ma.mh.Ykiten + (ma.mh.Ytaka / 2)) And ma.mh.wyy1 < ma.mh.CadData(i, 2) And _
                        ma.mh.wyy2 > ma.mh.CadData(i, 2) Then
                        GoTo TSugi2_0
                    End If
                End If
                ' Every row that did not jump to TSugi2_0 lands here, including rows handled by
                ' the point branches. A row is therefore either collected as points or picked
                ' whole, never both.
                GoTo TSugi2_1
' This label is reached only by a GoTo from a pick test. The collecting arms never jump here, so
' within one mode rows are either all collected as points or all picked whole.
TSugi2_0:
                ' k serves as both the pick count and the imz row index, so picked rows fill imz
                ' from row 1 in CadData order.
                k = k + 1
                ' Under work style 112 the picked row stays in CadData and is only flagged with
                ' column 7 = 5, which is the value the SentakuZumiChk tests in other modes look
                ' for. Every other work style moves the row out by zeroing all 16 columns.
                If ma.mh.WorkStyle = 112 Then
                    ' The flag is set before the copy loop, so the imz copy of the row carries
                    ' column 7 = 5 as well.
                    ma.mh.CadData(i, 7) = 5
                    ' WWorkLine was reset to 0 before the loop, so it keeps the index of the first
                    ' picked row only.
                    If ma.mh.WWorkLine = 0 Then ma.mh.WWorkLine = i
                    ' Under work style 112 imz holds copies while CadData still holds the
                    ' originals, so the same row can be picked again by a later drag.
                    For j = 0 To 15
                        imz(k, j) = ma.mh.CadData(i, j)
                    Next j
                Else
                    ' Zeroing also sets column 0 and column 8 to 0, so the cleared row no longer
                    ' matches any type or floor test.
                    For j = 0 To 15
                        ' Each column is copied before it is zeroed; clearing first would put
                        ' zeros into imz.
                        imz(k, j) = ma.mh.CadData(i, j)
                        ma.mh.CadData(i, j) = 0
                    Next j
                End If
' Rows that were not picked jump straight here, so they never touch k or imz.
TSugi2_1:
            Next i
        End If
        ' Only whole rows were picked, so ina takes the pick count and CompactDrawingTables processes imz rows 1 to
        ' ina. When points and picks are both non-zero, neither of these two blocks runs.
        If w2Kaisu = 0 And k > 0 Then
            ' In mode 2 this hands on the surviving diagonals; in the general branch it hands on
            ' the picked rows.
            ina = k
            ' On this tail, CompactDrawingTables runs only when whole rows were picked; the point
            ' path and the empty path never call it.
            CompactDrawingTables()
            '2008/4/25
        ElseIf w2Kaisu > 0 And k = 0 Then
            ' Points past the 100th were counted but never stored, so the published count is
            ' clipped to what SankakuData holds. Example: 130 unique points found gives
            ' SankakuDataCount = 100, holding the first 100 in scan order.
            If w2Kaisu > 100 Then w2Kaisu = 100
            ' SankakuDataCount is written only on this path, so a selection that finds no points
            ' leaves the previous count in place. SankakuData is never cleared here, and entries
            ' past the count can keep points from an earlier selection.
            ma.mh.SankakuDataCount = w2Kaisu
            ' A point result sets the flag and leaves without CompactDrawingTables,
            ' DrawPickedRowsMagenta, a redraw or a beep, and with CadData unchanged.
            ma.mh.EriaSerchChk = True
            Exit Sub
        End If
        ' Mode 0 ends here whenever no point was collected, with a redraw and a beep. This happens
        ' even when rows were picked and CompactDrawingTables ran just above, so mode 0 never reaches the flag
        ' handling below.
        If ma.mh.WorkSentakuSyile = 0 And w2Kaisu = 0 Then
            '2008/4/25 外部から
            GamenSaihyoji()
            ' Example: mode 0 under work style 112 that picks two type 4 rows flags them and runs
            ' CompactDrawingTables with ina = 2, then still redraws, beeps and leaves here without
            ' setting EriaSerchChk.
            System.Console.Beep()
            Exit Sub
        End If
        ' With DrawstyleChk set, ina is reset to k and DrawPickedRowsMagenta also runs, after CompactDrawingTables when CompactDrawingTables ran.
        If ma.mh.DrawstyleChk = True Then
            ' ina is reassigned from k here, so the drawing count is the number of rows placed in
            ' imz whatever ina held after CompactDrawingTables.
            ina = k
            ' Example: in mode 2 with three surviving diagonals, the three survivors are drawn in
            ' magenta, because imz holds the survivors and not the deleted rows.
            DrawPickedRowsMagenta()
        End If
        ' On success this path makes no redraw of its own; only the empty case redraws and beeps.
        If ina > 0 Then
            ' EriaSerchChk is set only when at least one row reached imz. Point results set it
            ' earlier and leave before this point.
            ma.mh.EriaSerchChk = True
            ' In mode 1 with SetugoKekkaKeisanCHK set, the flag is cleared, KanaHyojiCHK becomes
            ' 3, and every 金物 menu item below is unchecked and disabled.
            If ma.mh.WorkSentakuSyile = 1 And ma.mh.SetugoKekkaKeisanCHK = True Then
                ' Point results exit earlier, so this menu reset runs only for mode 1 selections
                ' that picked whole rows, such as type 4 rows under work style 112.
                ma.mh.SetugoKekkaKeisanCHK = False
                ' Only these fields and menu items change here; the selected rows in imz and
                ' CadData are left as the pick step set them.
                ma.mh.KanaHyojiCHK = 3
                金物平面表示ToolStripMenuItem.Checked = False
                金物Ｎ値平面表示ToolStripMenuItem.Checked = False
                金物い平面表示無ToolStripMenuItem.Checked = False
                金物平面表示ToolStripMenuItem.Enabled = False
                金物Ｎ値平面表示ToolStripMenuItem.Enabled = False
                金物い平面表示無ToolStripMenuItem.Enabled = False
                金物数量一覧ToolStripMenuItem.Enabled = False
            End If
        Else
            ' The empty result redraws and beeps but leaves EriaSerchChk as it was, unlike the
            ' work style 2 branch, which clears it.
            GamenSaihyoji()
            System.Console.Beep()
        End If
    End Sub

    ''' <summary>
    ''' Marks the rows picked into imz (1 to ina) on the main board as thick magenta lines, the
    ''' thick frame that DrawstyleChk asks for.
    ''' </summary>
    Private Sub DrawPickedRowsMagenta()
        Dim i As Integer
        ' RGB(255, 0, 255) builds an OLE colour value, and ColorTranslator.FromOle turns it into
        ' the magenta Color for the pen.
        Dim p As New Pen(ColorTranslator.FromOle(RGB(255, 0, 255)))
        ' The pen width is in the drawing units of CanvasGraphics, so the thickness on screen
        ' follows whatever transform that Graphics carries.
        p.Width = 30
        ' The loop bound is ina, so the caller must set ina first; with ina = 0 nothing is drawn.
        ' No redraw follows in this method.
        For i = 1 To ina
            ' Val and CSng turn each imz coordinate into a Single for the DrawLine overload that
            ' takes four Singles. Only columns 1 to 4, the start and end points, are used.
            CanvasGraphics.DrawLine(p, CSng(Val(imz(i, 1))), CSng(Val(imz(i, 2))), CSng(Val(imz(i, 3))), CSng(Val(imz(i, 4))))
        Next i
    End Sub
End Class
