' Turns a finished drag or placement on the plan into rows of the shared drawing table mh.CadData,
' then refreshes totals and the screen. StoreDrawnFigure picks a path by mh.WorkSentakuSyile:
' modes 0 and 6 store a triangle or quadrilateral as one row per side, mode 1 stores one type 4
' segment and mode 9 one type 41 segment, while any other mode stores nothing. Coordinates come
' from ClickX and ClickY plus offsets held in mh, and single segments pass through
' SetDrawnSegmentCoords so their ends are ordered and cut to tenths. mh.drawFlag guards the whole
' method: it is cleared on entry and set again before every exit from the inner work, so a call
' made while it is False does nothing.
Option Strict Off
Option Explicit On
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Rows are appended at index LineCount + 1, so row 0 of CadData is never written here and
    ''' LineCount is both the row count and the last used row. LineCount never passes 1000: each
    ''' path checks for 1000 before adding a row and shows a message instead. Floor-mode figures
    ''' carry a group number in column 9 and the level mh.Kaisu in column 8, and those two values
    ''' are how their rows are found again for deletion.
    ''' </summary>
    Private Sub StoreDrawnFigure()


        Dim i, j As Integer

        Dim mfg1 As Boolean

        mfg1 = False

        ' The flag is cleared before any work. A call made before it is set again skips
        ' everything. The normal end sets it again, and so does the early exit in mode 9.
        If mh.drawFlag = True Then
            mh.drawFlag = False
            ' Runs before any click or drag coordinate below is read.
            SnapPointByPointStyle()

            '床伏図
            If mh.WorkSentakuSyile = 0 Or mh.WorkSentakuSyile = 6 Then

                ' A nonzero SutiNyurokuData(17) means the shape comes from the four corners in
                ' SutiNyurokuZahyo, with the first index the corner 0 to 3 and the second 0 for x
                ' and 1 for y. Otherwise it comes from the rectangle WWxx1, WWyy1, WWxx2, WWyy2.
                ' Every stored point is offset by ClickX and ClickY.
                If mh.SutiNyurokuData(17) <> 0 Then
                    ' Only mode 0 with SutiNyurokuData(16) above 0 builds a triangle, where 1 to 4
                    ' pick the corner left out. Mode 6 always takes the four-sided path, whatever
                    ' SutiNyurokuData(16) holds.
                    If mh.WorkSentakuSyile = 0 And mh.SutiNyurokuData(16) > 0 Then

                        ' Kaku3Count is raised once per figure, so all three sides share it in
                        ' column 9. The cleanup at JUHUKU1 uses it together with the type and the
                        ' level to find just this figure's rows.
                        mh.Kaku3Count = mh.Kaku3Count + 1

                        For i = 1 To 3

                            ' The triangle is three of the four corners joined in a loop. Value 1
                            ' leaves out corner 2, value 2 corner 1, value 3 corner 3 and value 4
                            ' corner 0. Example: with 1 the sides run from corner 0 to 1, from 1
                            ' to 3, and from 3 back to 0.
                            If mh.SutiNyurokuData(16) = 1 Then

                                Select Case i
                                    Case 1
                                        ' Example: ClickX 1000, SutiNyurokuZahyo(0, 0) 0 and
                                        ' SutiNyurokuZahyo(1, 0) 910 give wxx1 1000 and wxx2 1910
                                        ' for the first side.
                                        mh.wxx1 = ClickX + mh.SutiNyurokuZahyo(0, 0)
                                        mh.wxx2 = ClickX + mh.SutiNyurokuZahyo(1, 0)
                                        mh.wyy1 = ClickY + mh.SutiNyurokuZahyo(0, 1)
                                        mh.wyy2 = ClickY + mh.SutiNyurokuZahyo(1, 1)
                                    Case 2
                                        mh.wxx1 = ClickX + mh.SutiNyurokuZahyo(1, 0)
                                        mh.wxx2 = ClickX + mh.SutiNyurokuZahyo(3, 0)
                                        mh.wyy1 = ClickY + mh.SutiNyurokuZahyo(1, 1)
                                        mh.wyy2 = ClickY + mh.SutiNyurokuZahyo(3, 1)
                                    Case 3
                                        mh.wxx1 = ClickX + mh.SutiNyurokuZahyo(3, 0)
                                        mh.wxx2 = ClickX + mh.SutiNyurokuZahyo(0, 0)
                                        mh.wyy1 = ClickY + mh.SutiNyurokuZahyo(3, 1)
                                        mh.wyy2 = ClickY + mh.SutiNyurokuZahyo(0, 1)
                                End Select

                            ElseIf mh.SutiNyurokuData(16) = 2 Then

                                Select Case i
                                    Case 1
                                        mh.wxx1 = ClickX + mh.SutiNyurokuZahyo(0, 0)
                                        mh.wxx2 = ClickX + mh.SutiNyurokuZahyo(2, 0)
                                        mh.wyy1 = ClickY + mh.SutiNyurokuZahyo(0, 1)
                                        mh.wyy2 = ClickY + mh.SutiNyurokuZahyo(2, 1)
                                    Case 2
                                        mh.wxx1 = ClickX + mh.SutiNyurokuZahyo(2, 0)
                                        mh.wxx2 = ClickX + mh.SutiNyurokuZahyo(3, 0)
                                        mh.wyy1 = ClickY + mh.SutiNyurokuZahyo(2, 1)
                                        mh.wyy2 = ClickY + mh.SutiNyurokuZahyo(3, 1)
                                    Case 3
                                        mh.wxx1 = ClickX + mh.SutiNyurokuZahyo(3, 0)
                                        mh.wxx2 = ClickX + mh.SutiNyurokuZahyo(0, 0)
                                        mh.wyy1 = ClickY + mh.SutiNyurokuZahyo(3, 1)
                                        mh.wyy2 = ClickY + mh.SutiNyurokuZahyo(0, 1)
                                End Select

                            ElseIf mh.SutiNyurokuData(16) = 3 Then

                                Select Case i
                                    Case 1
                                        mh.wxx1 = ClickX + mh.SutiNyurokuZahyo(0, 0)
                                        mh.wxx2 = ClickX + mh.SutiNyurokuZahyo(1, 0)
                                        mh.wyy1 = ClickY + mh.SutiNyurokuZahyo(0, 1)
                                        mh.wyy2 = ClickY + mh.SutiNyurokuZahyo(1, 1)
                                    Case 2
                                        mh.wxx1 = ClickX + mh.SutiNyurokuZahyo(1, 0)
                                        mh.wxx2 = ClickX + mh.SutiNyurokuZahyo(2, 0)
                                        mh.wyy1 = ClickY + mh.SutiNyurokuZahyo(1, 1)
                                        mh.wyy2 = ClickY + mh.SutiNyurokuZahyo(2, 1)
                                    Case 3
                                        mh.wxx1 = ClickX + mh.SutiNyurokuZahyo(2, 0)
                                        mh.wxx2 = ClickX + mh.SutiNyurokuZahyo(0, 0)
                                        mh.wyy1 = ClickY + mh.SutiNyurokuZahyo(2, 1)
                                        mh.wyy2 = ClickY + mh.SutiNyurokuZahyo(0, 1)
                                End Select

                            ElseIf mh.SutiNyurokuData(16) = 4 Then

                                Select Case i
                                    Case 1
                                        mh.wxx1 = ClickX + mh.SutiNyurokuZahyo(1, 0)
                                        mh.wxx2 = ClickX + mh.SutiNyurokuZahyo(2, 0)
                                        mh.wyy1 = ClickY + mh.SutiNyurokuZahyo(1, 1)
                                        mh.wyy2 = ClickY + mh.SutiNyurokuZahyo(2, 1)
                                    Case 2
                                        mh.wxx1 = ClickX + mh.SutiNyurokuZahyo(2, 0)
                                        mh.wxx2 = ClickX + mh.SutiNyurokuZahyo(3, 0)
                                        mh.wyy1 = ClickY + mh.SutiNyurokuZahyo(2, 1)
                                        mh.wyy2 = ClickY + mh.SutiNyurokuZahyo(3, 1)
                                    Case 3
                                        mh.wxx1 = ClickX + mh.SutiNyurokuZahyo(3, 0)
                                        mh.wxx2 = ClickX + mh.SutiNyurokuZahyo(1, 0)
                                        mh.wyy1 = ClickY + mh.SutiNyurokuZahyo(3, 1)
                                        mh.wyy2 = ClickY + mh.SutiNyurokuZahyo(1, 1)
                                End Select

                            End If

                            ' Cleared for each side, so inside the loop only a full table sets it
                            ' and any True value left from earlier is dropped.
                            mh.YukaJuhukuUMU = False

                            ' A full table stops the figure part-way. The flag set next makes the
                            ' cleanup at JUHUKU1 delete the sides already stored for this figure,
                            ' so no partial triangle stays. Example: with LineCount 999 on entry,
                            ' side 1 is stored as row 1000, then side 2 finds the table full and
                            ' row 1000 is cleared again.
                            If mh.LineCount = 1000 Then

                                MessageBox.Show(ml.ohx, ml.ohy, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                mh.YukaJuhukuUMU = True

                                GoTo JUHUKU1

                            Else

                                mh.LineCount = mh.LineCount + 1

                                ' Column 0 type 5 marks a triangle side. Columns 6, 7 and 10 get
                                ' the fixed values 1, 7 and 8. Columns 11 to 13 copy
                                ' SutiNyurokuData(17) to (19), and this branch is only reached
                                ' when index 17 is nonzero.
                                mh.CadData(mh.LineCount, 0) = 5
                                ' Each coordinate is cut to one decimal, with 0.1 added in tenths
                                ' first, so a value up to 0.01 below the next tenth moves up.
                                ' Example: 4.995 becomes 49.95 + 0.1 = 50.05, Int gives 50, and
                                ' 5.0 is stored. 4.98 gives Int(49.9) = 49, so 4.9 is stored. Int
                                ' rounds toward minus infinity, so -1.25 gives Int(-12.4) = -13,
                                ' which is stored as -1.3.
                                mh.CadData(mh.LineCount, 1) = Int(mh.wxx1 * 10 + 0.1) / 10
                                mh.CadData(mh.LineCount, 2) = Int(mh.wyy1 * 10 + 0.1) / 10
                                mh.CadData(mh.LineCount, 3) = Int(mh.wxx2 * 10 + 0.1) / 10
                                mh.CadData(mh.LineCount, 4) = Int(mh.wyy2 * 10 + 0.1) / 10
                                mh.CadData(mh.LineCount, 5) = mh.Situmei
                                mh.CadData(mh.LineCount, 6) = 1
                                mh.CadData(mh.LineCount, 7) = 7
                                mh.CadData(mh.LineCount, 8) = mh.Kaisu
                                mh.CadData(mh.LineCount, 9) = mh.Kaku3Count
                                mh.CadData(mh.LineCount, 10) = 8
                                mh.CadData(mh.LineCount, 11) = mh.SutiNyurokuData(17)

                                mh.CadData(mh.LineCount, 12) = mh.SutiNyurokuData(18)
                                mh.CadData(mh.LineCount, 13) = mh.SutiNyurokuData(19)


                                ' Columns 14 and 15 take SitumeiHyoji1 and YukaZokuSei, as in
                                ' every type 5 and type 2 row stored in this method.
                                mh.CadData(mh.LineCount, 14) = mh.SitumeiHyoji1
                                mh.CadData(mh.LineCount, 15) = mh.YukaZokuSei

                            End If

                        Next i

                        ' Set before the duplicate check, so it stays True even if the figure's
                        ' rows are removed again below.
                        mh.HozonCHK = True

                        ' The check runs only when mh.JuhukuUMUChk is on. YukaJuhukuUMU is read
                        ' right after it, and when it is True the user is asked whether to go
                        ' ahead with removal.
                        If mh.JuhukuUMUChk = True Then
                            CheckYukaJuhuku()
                        End If

                        mfg1 = True

                        If mh.YukaJuhukuUMU = True Then

                            ' Answering No clears the flag and keeps the new rows. Yes leaves it
                            ' True, so the block at JUHUKU1 deletes them.
                            If MessageBox.Show(ml.oqy, ml.oqz, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                                mh.YukaJuhukuUMU = False
                            End If

                        End If

' Reached both after the prompt and straight from a full table inside the loop. In the second case
' no check or prompt runs, and the flag is already True.
JUHUKU1:

                        If mh.YukaJuhukuUMU = True Then

                            ' All 16 columns of each matching row are set to 0. The table then
                            ' goes to CompactDrawingTables once, after every match has been
                            ' cleared.
                            For i = 1 To mh.LineCount
                                If mh.CadData(i, 0) = 5 And mh.CadData(i, 9) = mh.Kaku3Count And mh.CadData(i, 8) = mh.Kaisu Then
                                    For j = 0 To 15
                                        mh.CadData(i, j) = 0
                                    Next j
                                End If
                            Next i

                            mh.YukaJuhukuUMU = False

                            CompactDrawingTables()

                        End If

                    Else

                        ' Kaku4Count numbers both type 2 and type 10 figures, so the two kinds
                        ' share one sequence of group numbers.
                        mh.Kaku4Count = mh.Kaku4Count + 1

                        ' The four sides chain the corners in the order 0, 1, 2, 3 and back to 0.
                        ' The order of the corners in SutiNyurokuZahyo therefore decides the
                        ' shape, and corners given in crossing order produce crossing sides.
                        For i = 1 To 4

                            Select Case i
                                Case 1
                                    mh.wxx1 = ClickX + mh.SutiNyurokuZahyo(0, 0)
                                    mh.wxx2 = ClickX + mh.SutiNyurokuZahyo(1, 0)
                                    mh.wyy1 = ClickY + mh.SutiNyurokuZahyo(0, 1)
                                    mh.wyy2 = ClickY + mh.SutiNyurokuZahyo(1, 1)
                                Case 2
                                    mh.wxx1 = ClickX + mh.SutiNyurokuZahyo(1, 0)
                                    mh.wxx2 = ClickX + mh.SutiNyurokuZahyo(2, 0)
                                    mh.wyy1 = ClickY + mh.SutiNyurokuZahyo(1, 1)
                                    mh.wyy2 = ClickY + mh.SutiNyurokuZahyo(2, 1)
                                Case 3
                                    mh.wxx1 = ClickX + mh.SutiNyurokuZahyo(2, 0)
                                    mh.wxx2 = ClickX + mh.SutiNyurokuZahyo(3, 0)
                                    mh.wyy1 = ClickY + mh.SutiNyurokuZahyo(2, 1)
                                    mh.wyy2 = ClickY + mh.SutiNyurokuZahyo(3, 1)
                                Case 4
                                    mh.wxx1 = ClickX + mh.SutiNyurokuZahyo(3, 0)
                                    mh.wxx2 = ClickX + mh.SutiNyurokuZahyo(0, 0)
                                    mh.wyy1 = ClickY + mh.SutiNyurokuZahyo(3, 1)
                                    mh.wyy2 = ClickY + mh.SutiNyurokuZahyo(0, 1)
                            End Select

                            mh.YukaJuhukuUMU = False

                            If mh.LineCount = 1000 Then

                                MessageBox.Show(ml.ohx, ml.ohy, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                mh.YukaJuhukuUMU = True

                                ' Same full-table handling as the triangle path. The jump skips
                                ' the check and the prompt, and the cleanup at JUHUKU2 removes the
                                ' sides already stored for this figure.
                                GoTo JUHUKU2

                            Else

                                mh.LineCount = mh.LineCount + 1

                                ' Mode 0 stores type 2 rows with the same column layout as the
                                ' triangle rows, apart from the group number taken from
                                ' Kaku4Count.
                                If mh.WorkSentakuSyile = 0 Then

                                    mh.CadData(mh.LineCount, 0) = 2

                                    mh.CadData(mh.LineCount, 1) = Int(mh.wxx1 * 10 + 0.1) / 10
                                    mh.CadData(mh.LineCount, 2) = Int(mh.wyy1 * 10 + 0.1) / 10
                                    mh.CadData(mh.LineCount, 3) = Int(mh.wxx2 * 10 + 0.1) / 10
                                    mh.CadData(mh.LineCount, 4) = Int(mh.wyy2 * 10 + 0.1) / 10
                                    mh.CadData(mh.LineCount, 5) = mh.Situmei
                                    mh.CadData(mh.LineCount, 6) = 1
                                    mh.CadData(mh.LineCount, 7) = 7
                                    mh.CadData(mh.LineCount, 8) = mh.Kaisu
                                    mh.CadData(mh.LineCount, 9) = mh.Kaku4Count
                                    mh.CadData(mh.LineCount, 10) = 8
                                    mh.CadData(mh.LineCount, 11) = mh.SutiNyurokuData(17)

                                    mh.CadData(mh.LineCount, 12) = mh.SutiNyurokuData(18)
                                    mh.CadData(mh.LineCount, 13) = mh.SutiNyurokuData(19)


                                    mh.CadData(mh.LineCount, 14) = mh.SitumeiHyoji1
                                    mh.CadData(mh.LineCount, 15) = mh.YukaZokuSei

                                ElseIf mh.WorkSentakuSyile = 6 Then

                                    ' Mode 6 stores type 10 rows. Column 5 takes KoyaTakasa
                                    ' instead of Situmei, column 7 is 2 instead of 7, column 14 is
                                    ' not written, and column 15 takes TaiyoPanel.
                                    mh.CadData(mh.LineCount, 0) = 10

                                    mh.CadData(mh.LineCount, 1) = Int(mh.wxx1 * 10 + 0.1) / 10
                                    mh.CadData(mh.LineCount, 2) = Int(mh.wyy1 * 10 + 0.1) / 10
                                    mh.CadData(mh.LineCount, 3) = Int(mh.wxx2 * 10 + 0.1) / 10
                                    mh.CadData(mh.LineCount, 4) = Int(mh.wyy2 * 10 + 0.1) / 10
                                    mh.CadData(mh.LineCount, 5) = mh.KoyaTakasa
                                    mh.CadData(mh.LineCount, 6) = 1
                                    mh.CadData(mh.LineCount, 7) = 2
                                    mh.CadData(mh.LineCount, 8) = mh.Kaisu
                                    mh.CadData(mh.LineCount, 9) = mh.Kaku4Count
                                    mh.CadData(mh.LineCount, 10) = 8
                                    mh.CadData(mh.LineCount, 11) = mh.SutiNyurokuData(17)

                                    mh.CadData(mh.LineCount, 12) = mh.SutiNyurokuData(18)
                                    mh.CadData(mh.LineCount, 13) = mh.SutiNyurokuData(19)

                                    mh.CadData(mh.LineCount, 15) = mh.TaiyoPanel

                                End If

                            End If

                        Next i

                        ' Mode 6 jumps past the duplicate check, the prompt and the cleanup, so
                        ' its rows stay unless the table filled up. A full table goes to JUHUKU2
                        ' instead and still removes them.
                        If mh.WorkSentakuSyile = 6 Then
                            GoTo SUMI
                        End If

                        If mh.JuhukuUMUChk = True Then
                            CheckYukaJuhuku()
                        End If

                        mfg1 = True


                        If mh.YukaJuhukuUMU = True Then

                            If MessageBox.Show(ml.oqy, ml.oqz, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                                mh.YukaJuhukuUMU = False
                            End If

                        End If

JUHUKU2:

                        If mh.YukaJuhukuUMU = True Then

                            For i = 1 To mh.LineCount
                                ' Both type 2 and type 10 are matched, since a full table can
                                ' reach this point in either mode.
                                If (mh.CadData(i, 0) = 2 Or mh.CadData(i, 0) = 10) And mh.CadData(i, 9) = mh.Kaku4Count And mh.CadData(i, 8) = mh.Kaisu Then
                                    For j = 0 To 15
                                        mh.CadData(i, j) = 0
                                    Next j
                                End If
                            Next i

                            mh.YukaJuhukuUMU = False

                            CompactDrawingTables()

                        End If

                    End If

SUMI:


                Else

                    ' Same choice as in the corner branch, but the shape comes from the rectangle
                    ' WWxx1, WWyy1, WWxx2, WWyy2, and columns 11 to 13 are not written.
                    If mh.WorkSentakuSyile = 0 And mh.SutiNyurokuData(16) > 0 Then

                        mh.Kaku3Count = mh.Kaku3Count + 1

                        For i = 1 To 3

                            ' Each value drops one rectangle corner: 1 drops (WWxx2, WWyy1), 2
                            ' drops (WWxx2, WWyy2), 3 drops (WWxx1, WWyy1) and 4 drops (WWxx1,
                            ' WWyy2). Example: with 1 the sides run from (WWxx1, WWyy2) to (WWxx2,
                            ' WWyy2), then to (WWxx1, WWyy1), then back to (WWxx1, WWyy2).
                            If mh.SutiNyurokuData(16) = 1 Then

                                Select Case i
                                    Case 1
                                        mh.wxx1 = ClickX + mh.WWxx1
                                        mh.wxx2 = ClickX + mh.WWxx2
                                        mh.wyy1 = ClickY + mh.WWyy2
                                        mh.wyy2 = ClickY + mh.WWyy2
                                    Case 2
                                        mh.wxx1 = ClickX + mh.WWxx2
                                        mh.wxx2 = ClickX + mh.WWxx1
                                        mh.wyy1 = ClickY + mh.WWyy2
                                        mh.wyy2 = ClickY + mh.WWyy1
                                    Case 3
                                        mh.wxx1 = ClickX + mh.WWxx1
                                        mh.wxx2 = ClickX + mh.WWxx1
                                        mh.wyy1 = ClickY + mh.WWyy1
                                        mh.wyy2 = ClickY + mh.WWyy2
                                End Select

                            ElseIf mh.SutiNyurokuData(16) = 2 Then

                                Select Case i
                                    Case 1
                                        mh.wxx1 = ClickX + mh.WWxx1
                                        mh.wxx2 = ClickX + mh.WWxx2
                                        mh.wyy1 = ClickY + mh.WWyy1
                                        mh.wyy2 = ClickY + mh.WWyy1
                                    Case 2
                                        mh.wxx1 = ClickX + mh.WWxx2
                                        mh.wxx2 = ClickX + mh.WWxx1
                                        mh.wyy1 = ClickY + mh.WWyy1
                                        mh.wyy2 = ClickY + mh.WWyy2
                                    Case 3
                                        mh.wxx1 = ClickX + mh.WWxx1
                                        mh.wxx2 = ClickX + mh.WWxx1
                                        mh.wyy1 = ClickY + mh.WWyy2
                                        mh.wyy2 = ClickY + mh.WWyy1
                                End Select

                            ElseIf mh.SutiNyurokuData(16) = 3 Then

                                Select Case i
                                    Case 1
                                        mh.wxx1 = ClickX + mh.WWxx1
                                        mh.wxx2 = ClickX + mh.WWxx2
                                        mh.wyy1 = ClickY + mh.WWyy2
                                        mh.wyy2 = ClickY + mh.WWyy2
                                    Case 2
                                        mh.wxx1 = ClickX + mh.WWxx2
                                        mh.wxx2 = ClickX + mh.WWxx2
                                        mh.wyy1 = ClickY + mh.WWyy2
                                        mh.wyy2 = ClickY + mh.WWyy1
                                    Case 3
                                        mh.wxx1 = ClickX + mh.WWxx2
                                        mh.wxx2 = ClickX + mh.WWxx1
                                        mh.wyy1 = ClickY + mh.WWyy1
                                        mh.wyy2 = ClickY + mh.WWyy2
                                End Select

                            ElseIf mh.SutiNyurokuData(16) = 4 Then

                                Select Case i
                                    Case 1
                                        mh.wxx1 = ClickX + mh.WWxx1
                                        mh.wxx2 = ClickX + mh.WWxx2
                                        mh.wyy1 = ClickY + mh.WWyy1
                                        mh.wyy2 = ClickY + mh.WWyy1
                                    Case 2
                                        mh.wxx1 = ClickX + mh.WWxx2
                                        mh.wxx2 = ClickX + mh.WWxx2
                                        mh.wyy1 = ClickY + mh.WWyy1
                                        mh.wyy2 = ClickY + mh.WWyy2
                                    Case 3
                                        mh.wxx1 = ClickX + mh.WWxx2
                                        mh.wxx2 = ClickX + mh.WWxx1
                                        mh.wyy1 = ClickY + mh.WWyy2
                                        mh.wyy2 = ClickY + mh.WWyy1
                                End Select

                            End If

                            mh.YukaJuhukuUMU = False

                            ' A full table jumps to JUHUKU3, which clears any type 5 rows already
                            ' stored under this Kaku3Count and level.
                            If mh.LineCount = 1000 Then

                                MessageBox.Show(ml.ohx, ml.ohy, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                mh.YukaJuhukuUMU = True

                                GoTo JUHUKU3

                            Else

                                mh.LineCount = mh.LineCount + 1

                                mh.CadData(mh.LineCount, 0) = 5
                                mh.CadData(mh.LineCount, 1) = Int(mh.wxx1 * 10 + 0.1) / 10
                                mh.CadData(mh.LineCount, 2) = Int(mh.wyy1 * 10 + 0.1) / 10
                                mh.CadData(mh.LineCount, 3) = Int(mh.wxx2 * 10 + 0.1) / 10
                                mh.CadData(mh.LineCount, 4) = Int(mh.wyy2 * 10 + 0.1) / 10
                                mh.CadData(mh.LineCount, 5) = mh.Situmei
                                mh.CadData(mh.LineCount, 6) = 1
                                mh.CadData(mh.LineCount, 7) = 7
                                mh.CadData(mh.LineCount, 8) = mh.Kaisu
                                mh.CadData(mh.LineCount, 9) = mh.Kaku3Count
                                mh.CadData(mh.LineCount, 10) = 8

                                mh.CadData(mh.LineCount, 14) = mh.SitumeiHyoji1
                                mh.CadData(mh.LineCount, 15) = mh.YukaZokuSei

                            End If

                        Next i

                        mh.HozonCHK = True

                        If mh.JuhukuUMUChk = True And Not mfg1 Then
                            CheckYukaJuhuku()
                        End If


                        If mh.YukaJuhukuUMU = True Then

                            If MessageBox.Show(ml.oqy, ml.oqz, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                                mh.YukaJuhukuUMU = False
                            End If

                        End If

JUHUKU3:

                        If mh.YukaJuhukuUMU = True Then

                            For i = 1 To mh.LineCount
                                ' Only type 5 rows are matched here, along with this figure's
                                ' group number and level.
                                If (mh.CadData(i, 0) = 5) And mh.CadData(i, 9) = mh.Kaku3Count And mh.CadData(i, 8) = mh.Kaisu Then
                                    For j = 0 To 15
                                        mh.CadData(i, j) = 0
                                    Next j
                                End If
                            Next i

                            mh.YukaJuhukuUMU = False

                            CompactDrawingTables()

                        End If
                    Else

                        ' The rectangle's four edges are stored on their own, not as a chain.
                        ' First come the edges at WWxx1 and then at WWxx2, both from WWyy1 to
                        ' WWyy2, then the edges at WWyy1 and at WWyy2, both from WWxx1 to WWxx2.
                        ' Example: WWxx1 0, WWxx2 910, WWyy1 0, WWyy2 455 with ClickX and ClickY
                        ' at 0 give (0,0)-(0,455), (910,0)-(910,455), (0,0)-(910,0) and
                        ' (0,455)-(910,455).
                        mh.Kaku4Count = mh.Kaku4Count + 1

                        For i = 1 To 4

                            Select Case i
                                Case 1
                                    mh.wxx1 = ClickX + mh.WWxx1
                                    mh.wxx2 = ClickX + mh.WWxx1
                                    mh.wyy1 = ClickY + mh.WWyy1
                                    mh.wyy2 = ClickY + mh.WWyy2
                                Case 2
                                    mh.wxx1 = ClickX + mh.WWxx2
                                    mh.wxx2 = ClickX + mh.WWxx2
                                    mh.wyy1 = ClickY + mh.WWyy1
                                    mh.wyy2 = ClickY + mh.WWyy2
                                Case 3
                                    mh.wxx1 = ClickX + mh.WWxx1
                                    mh.wxx2 = ClickX + mh.WWxx2
                                    mh.wyy1 = ClickY + mh.WWyy1
                                    mh.wyy2 = ClickY + mh.WWyy1
                                Case 4
                                    mh.wxx1 = ClickX + mh.WWxx1
                                    mh.wxx2 = ClickX + mh.WWxx2
                                    mh.wyy1 = ClickY + mh.WWyy2
                                    mh.wyy2 = ClickY + mh.WWyy2
                            End Select

                            mh.YukaJuhukuUMU = False

                            If mh.LineCount = 1000 Then

                                MessageBox.Show(ml.ohx, ml.ohy, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                mh.YukaJuhukuUMU = True

                                ' A full table goes to SUMI2, where the rows already stored for
                                ' this figure are removed.
                                GoTo SUMI2

                            Else

                                mh.LineCount = mh.LineCount + 1

                                If mh.WorkSentakuSyile = 0 Then

                                    mh.CadData(mh.LineCount, 0) = 2

                                    mh.CadData(mh.LineCount, 1) = Int(mh.wxx1 * 10 + 0.1) / 10
                                    mh.CadData(mh.LineCount, 2) = Int(mh.wyy1 * 10 + 0.1) / 10
                                    mh.CadData(mh.LineCount, 3) = Int(mh.wxx2 * 10 + 0.1) / 10
                                    mh.CadData(mh.LineCount, 4) = Int(mh.wyy2 * 10 + 0.1) / 10
                                    mh.CadData(mh.LineCount, 5) = mh.Situmei
                                    mh.CadData(mh.LineCount, 6) = 1
                                    mh.CadData(mh.LineCount, 7) = 7
                                    mh.CadData(mh.LineCount, 8) = mh.Kaisu
                                    mh.CadData(mh.LineCount, 9) = mh.Kaku4Count
                                    mh.CadData(mh.LineCount, 10) = 8

                                    mh.CadData(mh.LineCount, 14) = mh.SitumeiHyoji1
                                    mh.CadData(mh.LineCount, 15) = mh.YukaZokuSei

                                ElseIf mh.WorkSentakuSyile = 6 Then

                                    ' Same type 10 layout as the corner path, without columns 11
                                    ' to 13.
                                    mh.CadData(mh.LineCount, 0) = 10

                                    mh.CadData(mh.LineCount, 1) = Int(mh.wxx1 * 10 + 0.1) / 10
                                    mh.CadData(mh.LineCount, 2) = Int(mh.wyy1 * 10 + 0.1) / 10
                                    mh.CadData(mh.LineCount, 3) = Int(mh.wxx2 * 10 + 0.1) / 10
                                    mh.CadData(mh.LineCount, 4) = Int(mh.wyy2 * 10 + 0.1) / 10
                                    mh.CadData(mh.LineCount, 5) = mh.KoyaTakasa
                                    mh.CadData(mh.LineCount, 6) = 1
                                    mh.CadData(mh.LineCount, 7) = 2
                                    mh.CadData(mh.LineCount, 8) = mh.Kaisu
                                    mh.CadData(mh.LineCount, 9) = mh.Kaku4Count
                                    mh.CadData(mh.LineCount, 10) = 8
                                    mh.CadData(mh.LineCount, 15) = mh.TaiyoPanel

                                End If

                            End If

                        Next i

                        ' YukaJuhukuUMU is False here, since it is reset for every side and only a
                        ' full table sets it, so the jump to SUMI2 removes nothing.
                        If mh.WorkSentakuSyile = 6 Then
                            GoTo SUMI2
                        End If


                        If mh.JuhukuUMUChk = True And Not mfg1 Then
                            CheckYukaJuhuku()
                        End If

                        If mh.YukaJuhukuUMU = True Then

                            If MessageBox.Show(ml.oqy, ml.oqz, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                                mh.YukaJuhukuUMU = False
                            End If

                        End If

SUMI2:

                        If mh.YukaJuhukuUMU = True Then

                            For i = 1 To mh.LineCount
                                ' Besides types 2 and 10, rows of type 21 with this group number
                                ' and level are cleared too.
                                If (mh.CadData(i, 0) = 2 Or mh.CadData(i, 0) = 21 Or mh.CadData(i, 0) = 10) And mh.CadData(i, 9) = mh.Kaku4Count And mh.CadData(i, 8) = mh.Kaisu Then
                                    For j = 0 To 15
                                        mh.CadData(i, j) = 0
                                    Next j
                                End If
                            Next i

                            mh.YukaJuhukuUMU = False

                            CompactDrawingTables()

                        End If

                    End If

                End If


                ' Runs for every floor-mode path after the rows are final, including any removal
                ' above.
                GamenSaihyoji()
                mh.HozonCHK = True
                CalcYukaMensekiPerStorey()
                RecalcSinseiMenseki()

                ' The label shows a value for the current level mh.Kaisu, formatted with ml.kfa.
                ' Mode 0 picks SumYukaMenseki or 重床面積 by the menu check, and mode 6 shows
                ' KoyauraMenseki.
                If mh.WorkSentakuSyile = 0 Then

                    If 小屋裏面積含床面積ToolStripMenuItem.Checked = True Then

                        Me.Label壁量Ｘ.Text = Format(mh.SumYukaMenseki(mh.Kaisu), ml.kfa)

                    Else

                        Me.Label壁量Ｘ.Text = Format(mh.重床面積(mh.Kaisu), ml.kfa)

                    End If

                ElseIf mh.WorkSentakuSyile = 6 Then

                    Me.Label壁量Ｘ.Text = Format(mh.KoyauraMenseki(mh.Kaisu), ml.kfa)

                End If


            ElseIf mh.WorkSentakuSyile = 1 Then

                ' The segment is the diagonal of the rectangle from WWxx1, WWyy1 to WWxx2, WWyy2,
                ' offset by the click. It is held in the form fields that SetDrawnSegmentCoords
                ' and the direction test read.
                DragStartX = ClickX + mh.WWxx1
                DragStartY = ClickY + mh.WWyy1
                DragEndX = ClickX + mh.WWxx2
                DragEndY = ClickY + mh.WWyy2


                ' With a full table only the message is shown. No row is added and SujikaiZusi
                ' keeps its previous values, but the mark drawing, the result reset, the overlap
                ' check and the redraw below still run.
                If mh.LineCount = 1000 Then

                    MessageBox.Show(ml.ohx, ml.ohy, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Else

                    mh.LineCount = mh.LineCount + 1

                    mh.CadData(mh.LineCount, 0) = 4

                    ' Columns 1 to 4 are not written in this block. The length check below reads
                    ' them after SetDrawnSegmentCoords, so SetDrawnSegmentCoords must stay before it.
                    Call SetDrawnSegmentCoords()

                    ' Column 12 holds the line direction from the endpoints cut to one decimal. It
                    ' is 1 when both y agree and 2 when both x agree. Otherwise it is 3 when the x
                    ' span is at least the y span, so a 45-degree line gives 3, and 4 when it is
                    ' not. Example: DragStartY 100.04 and DragEndY 100.09 both cut to 100.0, so the line
                    ' counts as 1. This cut has no 0.1 slack, unlike the stored coordinates.
                    If Int(DragStartY * 10) / 10 = Int(DragEndY * 10) / 10 Then
                        mh.CadData(mh.LineCount, 12) = 1
                    ElseIf Int(DragStartX * 10) / 10 = Int(DragEndX * 10) / 10 Then
                        mh.CadData(mh.LineCount, 12) = 2
                    Else
                        If Math.Abs(DragStartX - DragEndX) >= Math.Abs(DragStartY - DragEndY) Then
                            mh.CadData(mh.LineCount, 12) = 3
                        Else
                            mh.CadData(mh.LineCount, 12) = 4
                        End If
                    End If

                    ' Type 4 rows keep KabeBairitu in column 9, and SujikaiSyurui2, SujikaiSyurui
                    ' and SujikaiSyurui3 in columns 10, 11 and 15. Column 5 is always 0 and column
                    ' 14 is not written.
                    mh.CadData(mh.LineCount, 5) = 0
                    mh.CadData(mh.LineCount, 6) = 2
                    mh.CadData(mh.LineCount, 7) = mh.KabeColor
                    mh.CadData(mh.LineCount, 8) = mh.Kaisu
                    mh.CadData(mh.LineCount, 9) = mh.KabeBairitu
                    mh.CadData(mh.LineCount, 10) = mh.SujikaiSyurui2
                    mh.CadData(mh.LineCount, 11) = mh.SujikaiSyurui

                    mh.CadData(mh.LineCount, 13) = mh.KabeBairitu2
                    mh.CadData(mh.LineCount, 15) = mh.SujikaiSyurui3


                    ' The length uses the stored, cut coordinates and is truncated by Fix.
                    ' Example: (0, 0) to (600, 600) gives 848.5, Fix makes it 848, which is below
                    ' 899, so column 10 may change. (0, 0) to (910, 0) gives 910, so
                    ' SujikaiSyurui2 is kept.
                    If Fix(Math.Sqrt(((mh.CadData(mh.LineCount, 3) - mh.CadData(mh.LineCount, 1)) ^ 2 + (mh.CadData(mh.LineCount, 4) - mh.CadData(mh.LineCount, 2)) ^ 2))) < 899 Then

                        ' For a short segment, a column 10 value of 30 is kept and only warned
                        ' about when SujikaiSyurui is above 0. Any other value is replaced based
                        ' on KabeBairitu.
                        If mh.CadData(mh.LineCount, 10) = 30 Then

                            If mh.SujikaiSyurui > 0 Then

                                MessageBox.Show(ml.ora, ml.orb, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                            End If

                        Else

                            ' Exact matches on KabeBairitu: 0.5 gives 20, 3.5 or 4.5 give 8, and
                            ' any other value, such as 2.0, gives 4.
                            If mh.KabeBairitu = 0.5 Then
                                mh.CadData(mh.LineCount, 10) = 20
                            ElseIf mh.KabeBairitu = 3.5 Then
                                mh.CadData(mh.LineCount, 10) = 8
                            ElseIf mh.KabeBairitu = 4.5 Then
                                mh.CadData(mh.LineCount, 10) = 8
                            Else
                                mh.CadData(mh.LineCount, 10) = 4
                            End If
                        End If
                    End If

                    ' SujikaiZusi copies the row after the length rule, so it holds the final
                    ' column 10 along with the ends and columns 11 and 12. It must stay below that
                    ' rule.
                    mh.SujikaiZusi(0) = mh.CadData(mh.LineCount, 10)
                    mh.SujikaiZusi(1) = mh.CadData(mh.LineCount, 1)
                    mh.SujikaiZusi(2) = mh.CadData(mh.LineCount, 2)
                    mh.SujikaiZusi(3) = mh.CadData(mh.LineCount, 3)
                    mh.SujikaiZusi(4) = mh.CadData(mh.LineCount, 4)
                    mh.SujikaiZusi(5) = mh.CadData(mh.LineCount, 11)
                    mh.SujikaiZusi(6) = mh.CadData(mh.LineCount, 12)

                End If


                If 筋かい方向表示ToolStripMenuItem.Checked = True Then
                    DrawSujikaiMark()
                End If


                ' When SetugoKekkaKeisanCHK is set, adding a segment clears it and sets
                ' KanaHyojiCHK to 3. It also unchecks and disables the four 金物 menu items, which
                ' are still disabled when this method returns.
                If mh.SetugoKekkaKeisanCHK = True Then

                    mh.SetugoKekkaKeisanCHK = False
                    mh.KanaHyojiCHK = 3
                    Me.金物平面表示ToolStripMenuItem.Checked = False
                    Me.金物Ｎ値平面表示ToolStripMenuItem.Checked = False
                    Me.金物い平面表示無ToolStripMenuItem.Checked = False
                    Me.金物数量一覧ToolStripMenuItem.Checked = False

                    Me.金物平面表示ToolStripMenuItem.Enabled = False
                    Me.金物Ｎ値平面表示ToolStripMenuItem.Enabled = False
                    Me.金物い平面表示無ToolStripMenuItem.Enabled = False
                    Me.金物数量一覧ToolStripMenuItem.Enabled = False

                End If

                CheckKabeOverlap()

                mh.HozonCHK = True

                GamenSaihyoji()

            ElseIf mh.WorkSentakuSyile = 9 Then

                DragStartX = ClickX + mh.WWxx1
                DragStartY = ClickY + mh.WWyy1
                DragEndX = ClickX + mh.WWxx2
                DragEndY = ClickY + mh.WWyy2

                ' Cleared first, so a match from an earlier call cannot block this one.
                mh.Jun2TairyokuChk = False
                '同一あるか調べる
                If mh.LineCount <> 0 Then

                    ' A wall counts as already present when a type 4 row on the same level has
                    ' both endpoints within SakuzuGosa of the new ones. Both directions are
                    ' checked, so a line drawn backwards also matches. Example: with SakuzuGosa 5
                    ' and DragStartX 100, column 1 values from 95 to 105 inclusive match.
                    For i = 1 To mh.LineCount
                        If mh.CadData(i, 0) = 4 And mh.Kaisu = mh.CadData(i, 8) _
                            And DragStartX - mh.SakuzuGosa <= mh.CadData(i, 1) And DragStartX + mh.SakuzuGosa >= mh.CadData(i, 1) _
                            And DragStartY - mh.SakuzuGosa <= mh.CadData(i, 2) And DragStartY + mh.SakuzuGosa >= mh.CadData(i, 2) _
                            And DragEndX - mh.SakuzuGosa <= mh.CadData(i, 3) And DragEndX + mh.SakuzuGosa >= mh.CadData(i, 3) _
                            And DragEndY - mh.SakuzuGosa <= mh.CadData(i, 4) And DragEndY + mh.SakuzuGosa >= mh.CadData(i, 4) Then
                            mh.Jun2TairyokuChk = True
                            Exit For
                        End If

                        If mh.CadData(i, 0) = 4 And mh.Kaisu = mh.CadData(i, 8) _
                            And DragStartX - mh.SakuzuGosa <= mh.CadData(i, 3) And DragStartX + mh.SakuzuGosa >= mh.CadData(i, 3) _
                            And DragStartY - mh.SakuzuGosa <= mh.CadData(i, 4) And DragStartY + mh.SakuzuGosa >= mh.CadData(i, 4) _
                            And DragEndX - mh.SakuzuGosa <= mh.CadData(i, 1) And DragEndX + mh.SakuzuGosa >= mh.CadData(i, 1) _
                            And DragEndY - mh.SakuzuGosa <= mh.CadData(i, 2) And DragEndY + mh.SakuzuGosa >= mh.CadData(i, 2) Then
                            mh.Jun2TairyokuChk = True
                            Exit For
                        End If

                    Next i

                End If

                ' A match blocks the new row only when mh.Kaiko is above 1. With Kaiko 0 or 1 the
                ' row is stored even on top of a matching type 4 row. drawFlag is set here because
                ' Exit Sub skips the reset at the end.
                If mh.Jun2TairyokuChk = True And mh.Kaiko > 1 Then
                    MessageBox.Show(ml.orc, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    mh.drawFlag = True
                    Exit Sub
                End If

                ' A full table again only shows the message. CalcJuntaiKabeBairitu,
                ' CalcJuntaiKabeRyo and the redraw still run.
                If mh.LineCount = 1000 Then

                    MessageBox.Show(ml.ohx, ml.ohy, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Else

                    mh.LineCount = mh.LineCount + 1

                    mh.CadData(mh.LineCount, 0) = 41

                    Call SetDrawnSegmentCoords()

                    If Int(DragStartY * 10) / 10 = Int(DragEndY * 10) / 10 Then
                        mh.CadData(mh.LineCount, 12) = 1
                    ElseIf Int(DragStartX * 10) / 10 = Int(DragEndX * 10) / 10 Then
                        mh.CadData(mh.LineCount, 12) = 2
                    Else
                        If Math.Abs(DragStartX - DragEndX) >= Math.Abs(DragStartY - DragEndY) Then
                            mh.CadData(mh.LineCount, 12) = 3
                        Else
                            mh.CadData(mh.LineCount, 12) = 4
                        End If
                    End If


                    ' Type 41 rows use a different layout from type 4. KabeBairitu goes to column
                    ' 5, column 9 holds Kaiko (the value the duplicate rule tested), and MenZai
                    ' goes to column 10. Columns 11, 13, 14 and 15 are not written.
                    mh.CadData(mh.LineCount, 5) = mh.KabeBairitu
                    mh.CadData(mh.LineCount, 6) = 0
                    mh.CadData(mh.LineCount, 7) = mh.KabeColor
                    mh.CadData(mh.LineCount, 8) = mh.Kaisu
                    mh.CadData(mh.LineCount, 9) = mh.Kaiko
                    mh.CadData(mh.LineCount, 10) = mh.MenZai

                End If

                ' These run in this order after the row is added, and also when the table was full
                ' and nothing was added.
                CalcJuntaiKabeBairitu()


                CalcJuntaiKabeRyo()


                mh.HozonCHK = True

                GamenSaihyoji()


            End If

            ' Re-arms the method for the next call. It is reached from every mode, including those
            ' that store nothing.
            mh.drawFlag = True

        End If


    End Sub

    ''' <summary>
    ''' Writes the drawn segment (DragStartX, DragStartY)-(DragEndX, DragEndY) into columns 1 to 4 of row LineCount, cut to
    ''' tenths as StoreBunkatuLine does for BunkatuData: level and upright lines and the longer axis put the
    ''' smaller coordinate first.
    ''' </summary>
    Private Sub SetDrawnSegmentCoords()
        ' A level line stores DragStartY for both ends, so a slight slope is flattened. Example:
        ' DragStartY 100.04 and DragEndY 100.09 both end up as 100.0, with the smaller x first.
        If Int(DragStartY * 10) / 10 = Int(DragEndY * 10) / 10 Then
            If DragStartX < DragEndX Then
                mh.CadData(mh.LineCount, 1) = Int(DragStartX * 10 + 0.1) / 10
                mh.CadData(mh.LineCount, 2) = Int(DragStartY * 10 + 0.1) / 10
                mh.CadData(mh.LineCount, 3) = Int(DragEndX * 10 + 0.1) / 10
                mh.CadData(mh.LineCount, 4) = Int(DragStartY * 10 + 0.1) / 10
            Else
                mh.CadData(mh.LineCount, 1) = Int(DragEndX * 10 + 0.1) / 10
                mh.CadData(mh.LineCount, 2) = Int(DragStartY * 10 + 0.1) / 10
                mh.CadData(mh.LineCount, 3) = Int(DragStartX * 10 + 0.1) / 10
                mh.CadData(mh.LineCount, 4) = Int(DragStartY * 10 + 0.1) / 10
            End If
        ElseIf Int(DragStartX * 10) / 10 = Int(DragEndX * 10) / 10 Then
            ' An upright line likewise stores DragStartX for both ends and puts the smaller y
            ' first.
            If DragStartY < DragEndY Then
                mh.CadData(mh.LineCount, 1) = Int(DragStartX * 10 + 0.1) / 10
                mh.CadData(mh.LineCount, 2) = Int(DragStartY * 10 + 0.1) / 10
                mh.CadData(mh.LineCount, 3) = Int(DragStartX * 10 + 0.1) / 10
                mh.CadData(mh.LineCount, 4) = Int(DragEndY * 10 + 0.1) / 10
            Else
                mh.CadData(mh.LineCount, 1) = Int(DragStartX * 10 + 0.1) / 10
                mh.CadData(mh.LineCount, 2) = Int(DragEndY * 10 + 0.1) / 10
                mh.CadData(mh.LineCount, 3) = Int(DragStartX * 10 + 0.1) / 10
                mh.CadData(mh.LineCount, 4) = Int(DragStartY * 10 + 0.1) / 10
            End If
        Else
            ' A slanted line is ordered along its longer span, with x winning ties. Example: start
            ' (500, 0) and end (0, 300) give an x span of 500, which is at least 300, and
            ' DragStartX is not below DragEndX, so the row stores (0, 300) then (500, 0).
            If Math.Abs(DragStartX - DragEndX) >= Math.Abs(DragStartY - DragEndY) Then
                If DragStartX < DragEndX Then
                    mh.CadData(mh.LineCount, 1) = Int(DragStartX * 10 + 0.1) / 10
                    mh.CadData(mh.LineCount, 2) = Int(DragStartY * 10 + 0.1) / 10
                    mh.CadData(mh.LineCount, 3) = Int(DragEndX * 10 + 0.1) / 10
                    mh.CadData(mh.LineCount, 4) = Int(DragEndY * 10 + 0.1) / 10
                Else
                    mh.CadData(mh.LineCount, 1) = Int(DragEndX * 10 + 0.1) / 10
                    mh.CadData(mh.LineCount, 2) = Int(DragEndY * 10 + 0.1) / 10
                    mh.CadData(mh.LineCount, 3) = Int(DragStartX * 10 + 0.1) / 10
                    mh.CadData(mh.LineCount, 4) = Int(DragStartY * 10 + 0.1) / 10
                End If
            Else
                ' Along y, the end with the smaller y comes first. Equal y cannot reach here,
                ' because the level case would already have taken it.
                If DragStartY < DragEndY Then
                    mh.CadData(mh.LineCount, 1) = Int(DragStartX * 10 + 0.1) / 10
                    mh.CadData(mh.LineCount, 2) = Int(DragStartY * 10 + 0.1) / 10
                    mh.CadData(mh.LineCount, 3) = Int(DragEndX * 10 + 0.1) / 10
                    mh.CadData(mh.LineCount, 4) = Int(DragEndY * 10 + 0.1) / 10
                Else
                    mh.CadData(mh.LineCount, 1) = Int(DragEndX * 10 + 0.1) / 10
                    mh.CadData(mh.LineCount, 2) = Int(DragEndY * 10 + 0.1) / 10
                    mh.CadData(mh.LineCount, 3) = Int(DragStartX * 10 + 0.1) / 10
                    mh.CadData(mh.LineCount, 4) = Int(DragStartY * 10 + 0.1) / 10
                End If
            End If
        End If
    End Sub

End Class
