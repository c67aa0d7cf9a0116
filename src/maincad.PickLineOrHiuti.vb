' Handles one pick in the CAD form. It redraws, then finds the picked element through
' ClearSelectionMarks and PickNearestElement, and falls back to PickClosedShapeByRay for brace
' modes 8, 11 and 12. PickedCadRow carries the found row between these helpers, and ipj carries a
' start index or the last chosen row. In mode 12 with style 110, a closed area found by ray is
' flagged in mh.MensekiData and confirmed through dialogs, with one retry. Otherwise the chosen
' mh.CadData row is marked; in style 6 its endpoints are copied out and, with Shift held, a paired
' code is swapped.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; its results are left in shared form state
    ''' (PickedCadRow, ipj, mh.SentakuZumiChk and the mh arrays).
    ''' </summary>
    Private Sub PickLineOrHiuti()
        Dim ii As Integer
        Dim ik As Integer
        Dim ib1, ib2 As Integer
        Dim i0, i1, i2, i4 As Integer
        Dim id As Object
        Dim ie As Object
        Dim ig As Object
        Dim ih As Object

        ' Returns before any redraw or reset, so ipj and PickedCadRow keep whatever values they
        ' already had.
        If mh.LineCount = 0 Then
            Exit Sub
        End If

        ipj = 0
        'モード：　線分　選択解除方式

        Call GamenSaihyoji() '再描画

        Call ClearSelectionMarks() '選定された線分・筋番号の抽出(1火打検出)

        ' For brace modes in style 110, PickedCadRow is zeroed so whatever ClearSelectionMarks found is dropped and only
        ' PickClosedShapeByRay below decides.
        If (mh.WorkSentakuSyile = 8 Or mh.WorkSentakuSyile = 11 Or mh.WorkSentakuSyile = 12) And mh.WorkStyle = 110 Then
            PickedCadRow = 0
        Else
            Call PickNearestElement() '構面なし
        End If

        ' For modes 8 and 11 with nothing picked, the ray search is tried. If that also finds
        ' nothing and the attribute form is open, its two group boxes are disabled so they cannot
        ' be edited without a target.
        If PickedCadRow = 0 And (mh.WorkSentakuSyile = 8 Or mh.WorkSentakuSyile = 11) Then
            Call PickClosedShapeByRay() '火打ち検出---------------------------
            If PickedCadRow = 0 Then
                If mh.ZokuseiHensyuFormChk Then
                    My.Forms.zokuseihensyu.Group水平構面.Enabled = False
                    My.Forms.zokuseihensyu.Group火打梁.Enabled = False
                End If
            End If
        ElseIf PickedCadRow = 0 And mh.WorkSentakuSyile = 12 And mh.WorkStyle = 110 Then '2012/9/29

            '↓2012/2/5 追加

            ipj = 1
            ' ipj was set to 1 just above, so this first ray search in mode 12 starts from that
            ' value rather than 0.
            Call PickClosedShapeByRay() '火打ち検出---------------------------
            If PickedCadRow > 0 Then
                ' Flags column 9 as 5 on every area row that belongs to the found shape (column 8)
                ' and to the current floor (column 0 equals mh.Kaisu), so the redraw shows the
                ' candidate before the question.
                For ii = 0 To mh.MensekiCount - 1
                    If (mh.MensekiData(ii, 8) = PickedCadRow) And (mh.MensekiData(ii, 0) = mh.Kaisu) Then
                        mh.MensekiData(ii, 9) = 5
                    End If
                Next ii
                Call GamenSaihyoji() '再描画

                ' The default button is No. Yes accepts the shape. No rejects it and searches once
                ' more. Cancel reverts the flag, and so does closing the dialog.
                Select Case MessageBox.Show(ml.ozd, ml.kfm, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

                    Case System.Windows.Forms.DialogResult.Yes

                        mh.SentakuZumiChk = True

                        PickedCadRow = 0

                        Exit Sub


                    Case System.Windows.Forms.DialogResult.No

                        ' Resets column 9 to 1 on the rejected shape's rows, matching on column 8
                        ' only, with no floor test.
                        For ib1 = 0 To mh.MensekiCount - 1
                            If mh.MensekiData(ib1, 8) = PickedCadRow Then
                                mh.MensekiData(ib1, 9) = 1
                            End If
                        Next ib1

                        Call GamenSaihyoji() '再描画

                        ' ipj is passed to PickClosedShapeByRay as PickedCadRow + 1, past the rejected candidate. Only one
                        ' further candidate is offered.
                        ipj = PickedCadRow + 1

                        Call PickClosedShapeByRay() '火打ち検出---------------------------

                        If PickedCadRow > 0 Then
                            For ib2 = 0 To mh.MensekiCount - 1
                                If mh.MensekiData(ib2, 8) = PickedCadRow Then
                                    mh.MensekiData(ib2, 9) = 5
                                End If
                            Next ib2
                            Call GamenSaihyoji() '再描画
                            ' This second confirmation offers only Yes or No, again defaulting to
                            ' No. No reverts the second candidate the same way.
                            If MessageBox.Show(ml.µª, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                mh.SentakuZumiChk = True
                                PickedCadRow = 0
                                Exit Sub
                            Else
                                For i0 = 0 To mh.MensekiCount - 1
                                    If mh.MensekiData(i0, 8) = PickedCadRow Then
                                        mh.MensekiData(i0, 9) = 1
                                    End If
                                Next i0
                            End If
                        Else
                            ' A beep means no further candidate was found after the rejected one.
                            Console.Beep()
                        End If
                        ' Every path through this dialog that does not accept ends here or below
                        ' with PickedCadRow cleared, a redraw and an exit. Nothing from mode 12
                        ' with style 110 reaches the marking code further down.
                        PickedCadRow = 0
                        Call GamenSaihyoji() '再描画
                        Exit Sub

                    Case Else
                        For i1 = 0 To mh.MensekiCount - 1
                            If mh.MensekiData(i1, 8) = PickedCadRow Then
                                mh.MensekiData(i1, 9) = 1
                            End If
                        Next i1
                        PickedCadRow = 0
                        Call GamenSaihyoji() '再描画
                        Exit Sub
                End Select
            Else
                Console.Beep()
                Exit Sub
            End If
            '↑2012/2/5 追加

        ElseIf PickedCadRow = 0 And mh.WorkSentakuSyile = 12 And mh.WorkStyle = 6 Then '水勝ちミス修正2015/6/15
            ' Mode 12 in style 6 with nothing picked beeps and leaves, skipping the generic beep
            ' and the fallbacks below.
            Console.Beep()
            Exit Sub
        End If


        ' This beep also fires for modes 8 and 11 before their fallback pickers run in the Else
        ' branch at the end. For example, a miss in mode 8 beeps here and then calls
        ' PickYukaKukaku.
        If PickedCadRow = 0 And (mh.WorkSentakuSyile = 1 Or mh.WorkSentakuSyile = 8 Or mh.WorkSentakuSyile = 9 Or mh.WorkSentakuSyile = 11 Or mh.WorkSentakuSyile = 12) Then
            Console.Beep()
        End If


        If PickedCadRow > 0 Then
            If mh.WorkSentakuSyile = 0 Or mh.WorkSentakuSyile = 12 Then '壁タイプの場合

                ' In modes 0 and 12 the row is marked only when column 0 is 1. Any other value
                ' jumps to the exit, with no redraw and without setting SentakuZumiChk.
                If (mh.CadData(PickedCadRow, 0) = 1) Then '壁なし

                    mh.CadData(PickedCadRow, 7) = 5

                Else

                    GoTo iex01

                End If
            Else

                If mh.WorkSentakuSyile = 12 And mh.WorkStyle = 110 Then

                    'なにもしない


                ElseIf mh.WorkSentakuSyile = 1 And mh.ShiftDownChk = True And mh.WorkStyle = 6 Then


                    'なにもしない

                Else

                    ' Every remaining mode marks the row with column 7 = 5. The one other
                    ' exception is mode 1 in style 6 with Shift held.
                    mh.CadData(PickedCadRow, 7) = 5

                End If

            End If

            If mh.WorkStyle = 6 Then

                mh.WWorkLine = PickedCadRow

                ' Endpoints are normalised into WWxx/WWyy. Vertical lines are ordered by ascending
                ' Y and horizontal lines by ascending X; diagonal lines keep their stored order.
                ' Example: (X1,Y1,X2,Y2) = (5,9,5,3) gives WWyy1 = 3 and WWyy2 = 9.
                If mh.CadData(mh.WWorkLine, 1) = mh.CadData(mh.WWorkLine, 3) Then 'X1=X2

                    If mh.CadData(mh.WWorkLine, 2) < mh.CadData(mh.WWorkLine, 4) Then
                        'Y1≦Y2 Y1→Y2
                        mh.WWxx1 = mh.CadData(mh.WWorkLine, 1)
                        mh.WWxx2 = mh.CadData(mh.WWorkLine, 3)
                        mh.WWyy1 = mh.CadData(mh.WWorkLine, 2)
                        mh.WWyy2 = mh.CadData(mh.WWorkLine, 4)
                    Else
                        'Y1>Y2 Y2→Y1
                        mh.WWxx1 = mh.CadData(mh.WWorkLine, 3)
                        mh.WWxx2 = mh.CadData(mh.WWorkLine, 1)
                        mh.WWyy1 = mh.CadData(mh.WWorkLine, 4)
                        mh.WWyy2 = mh.CadData(mh.WWorkLine, 2)
                    End If

                ElseIf mh.CadData(mh.WWorkLine, 2) = mh.CadData(mh.WWorkLine, 4) Then    'Y1=Y2

                    If mh.CadData(mh.WWorkLine, 1) < mh.CadData(mh.WWorkLine, 3) Then
                        'X1≦X2 X1→X2
                        mh.WWxx1 = mh.CadData(mh.WWorkLine, 1)
                        mh.WWxx2 = mh.CadData(mh.WWorkLine, 3)
                        mh.WWyy1 = mh.CadData(mh.WWorkLine, 2)
                        mh.WWyy2 = mh.CadData(mh.WWorkLine, 4)
                    Else
                        'X1>X2 X2→X1
                        mh.WWxx1 = mh.CadData(mh.WWorkLine, 3)
                        mh.WWxx2 = mh.CadData(mh.WWorkLine, 1)
                        mh.WWyy1 = mh.CadData(mh.WWorkLine, 4)
                        mh.WWyy2 = mh.CadData(mh.WWorkLine, 2)
                    End If

                Else

                    mh.WWxx1 = mh.CadData(mh.WWorkLine, 1)
                    mh.WWxx2 = mh.CadData(mh.WWorkLine, 3)
                    mh.WWyy1 = mh.CadData(mh.WWorkLine, 2)
                    mh.WWyy2 = mh.CadData(mh.WWorkLine, 4)

                End If

                ' With Shift held, the code in column 10 is swapped within its pair (1↔2, 5↔6,
                ' 9↔10, 12↔13, 14↔15, 16↔17). When column 10 is 30, the swap applies to column 11
                ' instead (1↔2, 4↔5, 7↔8). Example: 13 becomes 12, and a second Shift pick
                ' restores 13. Any unlisted value exits with no change and no redraw.
                If mh.ShiftDownChk = True Then
                    Select Case mh.CadData(mh.WWorkLine, 10)

                        Case Is = 30
                            Select Case mh.CadData(mh.WWorkLine, 11)

                                Case Is = 1
                                    mh.CadData(mh.WWorkLine, 11) = 2
                                Case Is = 2
                                    mh.CadData(mh.WWorkLine, 11) = 1
                                Case Is = 4
                                    mh.CadData(mh.WWorkLine, 11) = 5
                                Case Is = 5
                                    mh.CadData(mh.WWorkLine, 11) = 4
                                Case Is = 7
                                    mh.CadData(mh.WWorkLine, 11) = 8
                                Case Is = 8
                                    mh.CadData(mh.WWorkLine, 11) = 7
                                Case Else
                                    GoTo iex01
                            End Select

                        Case Is = 1
                            mh.CadData(mh.WWorkLine, 10) = 2
                        Case Is = 2
                            mh.CadData(mh.WWorkLine, 10) = 1
                        Case Is = 5
                            mh.CadData(mh.WWorkLine, 10) = 6
                        Case Is = 6
                            mh.CadData(mh.WWorkLine, 10) = 5
                        Case Is = 9
                            mh.CadData(mh.WWorkLine, 10) = 10
                        Case Is = 10
                            mh.CadData(mh.WWorkLine, 10) = 9
                        Case Is = 12
                            mh.CadData(mh.WWorkLine, 10) = 13
                        Case Is = 13
                            mh.CadData(mh.WWorkLine, 10) = 12
                        Case Is = 14
                            mh.CadData(mh.WWorkLine, 10) = 15
                        Case Is = 15
                            mh.CadData(mh.WWorkLine, 10) = 14
                        Case Is = 16
                            mh.CadData(mh.WWorkLine, 10) = 17
                        Case Is = 17
                            mh.CadData(mh.WWorkLine, 10) = 16
                        Case Else
                            GoTo iex01

                    End Select

                    '2009/4/17 設定された数値を再計算する
                    mh.SetugoKekkaKeisanCHK = False

                    '2011/10/13 追加
                    Call GamenSaihyoji() '再描画
                    ' After a toggle the method exits without updating ipj or SentakuZumiChk, so
                    ' the line is not registered as a new selection.
                    GoTo iex01
                End If
            End If

            ' ipj keeps the picked row after PickedCadRow is cleared below.
            ipj = PickedCadRow

            ' Brace modes hand over to DrawKabeRecordLabel, which does the redraw path for them.
            If mh.WorkSentakuSyile = 8 Or mh.WorkSentakuSyile = 11 Then ' 2011/1/26 追加
                ' Only modes 8 and 11 reach DrawKabeRecordLabel; no separate GamenSaihyoji call is
                ' made for them here.
                Call DrawKabeRecordLabel() '選択撤回線分摘出
            Else
                Call GamenSaihyoji() '再描画
            End If


            属性編集ToolStripMenuItem.Enabled = True

            ' SentakuZumiChk records that a selection exists. PickedCadRow is cleared so the next
            ' pick starts from zero.
            mh.SentakuZumiChk = True
            PickedCadRow = 0


        Else

            ' When nothing was found, brace modes 8 and 11 fall back to PickYukaKukaku and PickYukaGoseiZone.
            If mh.WorkSentakuSyile = 8 Then
                Call PickYukaKukaku()
            ElseIf mh.WorkSentakuSyile = 11 Then
                Call PickYukaGoseiZone()
            End If

        End If
' Common exit for every GoTo above, skipping all marking, redraw and menu changes that follow the
' jump point.
iex01:
    End Sub


End Class
