' Applies a typed offset, and on some paths a typed target coordinate, to drawing data in
' mh.CadData and mh.MensekiData, with the behaviour chosen by mh.WorkStyle and
' mh.WorkSentakuSyile. In the WorkStyle 110 modes it finds row endpoints within one unit of each
' point in mh.SankakuData and moves them. WorkStyle 6 shifts rows whose column 9 equals a
' selection counter. The input modes append one new type 1 or type 4 row that ends at the start
' point plus the offset, and any other mode shifts the buffered imz rows and appends them. The
' offset is read once into the form-level ClickX and ClickY, and an undo snapshot is taken before
' the first change. The routine ends by clearing mh.SetugoKekkaKeisanCHK, redrawing through
' GamenSaihyoji and hiding Panel属性移動, while the capacity exits redraw and hide the panel
' themselves.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Written only by the branch that appends a type 4 row, where it holds 1 or 2 from comparing
    ''' DragStartX/Y with DragEndX/Y. The same branch reads it to choose columns 10 and 11. As a
    ''' form field it keeps its last value after the routine returns.
    ''' </summary>
    Private MovedKabeDirection As Integer
    ''' <summary>
    ''' Form-level Boolean that this routine raises and lowers around one call near its end; nothing
    ''' in this routine reads it.
    ''' </summary>
    Private DedupAfterMove As Boolean

    '移動
    Private Sub MoveByTypedOffset()
        ' Holds the multiplier typed into Text特壁倍率 for WorkStyle 34. It is checked against
        ' mh.SujikaiSyurui, capped at 5, then truncated into mh.KabeBairitu.
        Dim josei As Single
        Dim i As Integer
        Dim ii As Integer
        Dim iit As Integer
        ' iim and iiw mark that the pair in columns 1 and 2 or the pair in columns 3 and 4 of the
        ' current row has already moved. Both are reset for each row, so several selected points
        ' that match the same endpoint shift it only once.
        Dim iim As Integer
        Dim iiw As Integer
        ' Declared As Object, so sums such as zahyoX + ClickX are resolved by late binding. They
        ' hold the typed target coordinate that the single-point paths add to the offset.
        Dim zahyoX As Object
        Dim zahyoY As Object

        ' ClickX and ClickY are form-level, so they keep the truncated offset after this routine
        ' returns.
        ClickX = 0 '計算用
        ClickY = 0 '計算用
        zahyoX = 0
        zahyoY = 0

        ' Val reads the leading number of the text and gives 0 for blank or non-numeric input.
        ' Fix(x * 10) / 10 truncates toward zero to one decimal, so "12.37" becomes 12.3 and
        ' "-4.56" becomes -4.5, not -4.6.
        ClickX = Fix(Val(Text属性移動Ｘ.Text) * 10) / 10 '人力移動値Ｘ
        ClickY = Fix(Val(Text属性移動Ｙ.Text) * 10) / 10 '人力移動値Ｙ
        ' The target coordinate fields are truncated the same way. Only the paths with exactly one
        ' selected point use them.
        zahyoX = Fix(Val(Text属性移動座標Ｘ.Text) * 10) / 10 '入力移動座標値Ｘ
        zahyoY = Fix(Val(Text属性移動座標Ｙ.Text) * 10) / 10 '入力移動座標値Ｙ

        ' When all four values are zero the routine returns before SaveUndoSnapshot() and before any data or UI
        ' change, and the move panel stays open. A typed 0.04 truncates to 0 and counts as zero
        ' here.
        If ClickX = 0 And ClickY = 0 And zahyoX = 0 And zahyoY = 0 Then
            Exit Sub
        End If
        ' The snapshot is taken before a branch is chosen. The capacity refusals further down, and
        ' a WorkStyle 110 call with no selected points, therefore still record a snapshot although
        ' no data changes.
        SaveUndoSnapshot()

        ' Each WorkStyle 110 branch serves particular mh.WorkSentakuSyile values. This one moves
        ' endpoints of rows whose column 0 is 5 or 500 and whose column 8 equals mh.Kaisu.
        If mh.WorkSentakuSyile = 0 And mh.WorkStyle = 110 Then  '選択して移動
            ' When mh.SankakuDataCount is 0 no row is examined, but the control and flag resets
            ' after the End If still run.
            If mh.SankakuDataCount > 0 Then '選択して移動の候補数が0以上なら

                iit = 0
                ' With exactly one selected point, the matched endpoint is placed at the typed
                ' coordinate plus the offset. With several points, each matched endpoint is
                ' shifted by the offset and the typed coordinate is ignored. For example, target
                ' (200, 300) with offset (10, 0) puts a single matched endpoint at (210, 300).
                If mh.SankakuDataCount = 1 Then

                    ' When mh.SentakuZumiChk is True, a row must also have column 7 equal to 5.
                    ' When it is False, column 7 is not tested, and type 1 rows also qualify while
                    ' 補助線表示ToolStripMenuItem is checked.
                    If mh.SentakuZumiChk Then '選択済みCHKがtrueの時
                        For ii = 1 To mh.LineCount

                            ' A stored endpoint matches when both its coordinates lie within one
                            ' unit, inclusive, of the selected point: (100, 50) matches (100.8,
                            ' 49.2) and (101, 51) but not (101.5, 50). The start pair is tested
                            ' first, so a row whose two endpoints both match moves only its start.
                            If mh.CadData(ii, 8) = mh.Kaisu And (mh.CadData(ii, 0) = 5 Or mh.CadData(ii, 0) = 500) And mh.CadData(ii, 7) = 5 And mh.SankakuData(1, 1) - 1 <= Val(mh.CadData(ii, 1)) And mh.SankakuData(1, 1) + 1 >= Val(mh.CadData(ii, 1)) And mh.SankakuData(1, 2) - 1 <= Val(mh.CadData(ii, 2)) And mh.SankakuData(1, 2) + 1 >= Val(mh.CadData(ii, 2)) Then '2点の時
                                mh.CadData(ii, 1) = zahyoX + ClickX
                                mh.CadData(ii, 2) = zahyoY + ClickY
                                ' iit only records that at least one type 500 row was touched, so
                                ' UpdateTakakuYukaData() runs once after all loops.
                                If mh.CadData(ii, 0) = 500 Then iit = 1
                            ElseIf mh.CadData(ii, 8) = mh.Kaisu And (mh.CadData(ii, 0) = 5 Or mh.CadData(ii, 0) = 500) And mh.CadData(ii, 7) = 5 And mh.SankakuData(1, 1) - 1 <= Val(mh.CadData(ii, 3)) And mh.SankakuData(1, 1) + 1 >= Val(mh.CadData(ii, 3)) And mh.SankakuData(1, 2) - 1 <= Val(mh.CadData(ii, 4)) And mh.SankakuData(1, 2) + 1 >= Val(mh.CadData(ii, 4)) Then
                                mh.CadData(ii, 3) = zahyoX + ClickX
                                mh.CadData(ii, 4) = zahyoY + ClickY
                                If mh.CadData(ii, 0) = 500 Then iit = 1
                            End If
                        Next
                    Else
                        For ii = 1 To mh.LineCount

                            ' 補助線表示ToolStripMenuItem.Checked is read for every row, so the menu
                            ' state at the moment of the move decides whether type 1 rows move.
                            If mh.CadData(ii, 8) = mh.Kaisu And (mh.CadData(ii, 0) = 5 Or mh.CadData(ii, 0) = 500 Or (補助線表示ToolStripMenuItem.Checked = True And mh.CadData(ii, 0) = 1)) And mh.SankakuData(1, 1) - 1 <= Val(mh.CadData(ii, 1)) And mh.SankakuData(1, 1) + 1 >= Val(mh.CadData(ii, 1)) And mh.SankakuData(1, 2) - 1 <= Val(mh.CadData(ii, 2)) And mh.SankakuData(1, 2) + 1 >= Val(mh.CadData(ii, 2)) Then
                                mh.CadData(ii, 1) = zahyoX + ClickX
                                mh.CadData(ii, 2) = zahyoY + ClickY
                                If mh.CadData(ii, 0) = 500 Then iit = 1
                            ElseIf mh.CadData(ii, 8) = mh.Kaisu And (mh.CadData(ii, 0) = 5 Or mh.CadData(ii, 0) = 500 Or (補助線表示ToolStripMenuItem.Checked = True And mh.CadData(ii, 0) = 1)) And mh.SankakuData(1, 1) - 1 <= Val(mh.CadData(ii, 3)) And mh.SankakuData(1, 1) + 1 >= Val(mh.CadData(ii, 3)) And mh.SankakuData(1, 2) - 1 <= Val(mh.CadData(ii, 4)) And mh.SankakuData(1, 2) + 1 >= Val(mh.CadData(ii, 4)) Then
                                mh.CadData(ii, 3) = zahyoX + ClickX
                                mh.CadData(ii, 4) = zahyoY + ClickY
                                If mh.CadData(ii, 0) = 500 Then iit = 1
                            End If
                        Next
                    End If
                Else

                    If mh.SentakuZumiChk Then '選択済みCHKがtrueの時

                        For ii = 1 To mh.LineCount
                            ' The flags are cleared for each row before the selected points are
                            ' scanned.
                            iim = 0
                            iiw = 0
                            ' Every selected point is tested against the row. Once an endpoint has
                            ' shifted, its flag stops a later selected point near the new position
                            ' from shifting it again. With points (0, 0) and (10, 0) and offset
                            ' (10, 0), a start at (0, 0) moves to (10, 0) on the first point, and
                            ' iim keeps the second point from pushing it to (20, 0).
                            For i = 1 To mh.SankakuDataCount
                                ' Because this is an If/ElseIf pair, one selected point moves at
                                ' most one endpoint of the row. The other endpoint can still be
                                ' moved by a different selected point in a later pass of the inner
                                ' loop.
                                If iim = 0 And mh.CadData(ii, 8) = mh.Kaisu And (mh.CadData(ii, 0) = 5 Or mh.CadData(ii, 0) = 500) And mh.CadData(ii, 7) = 5 And mh.SankakuData(i, 1) - 1 <= Val(mh.CadData(ii, 1)) And mh.SankakuData(i, 1) + 1 >= Val(mh.CadData(ii, 1)) And mh.SankakuData(i, 2) - 1 <= Val(mh.CadData(ii, 2)) And mh.SankakuData(i, 2) + 1 >= Val(mh.CadData(ii, 2)) Then '2点の時
                                    ' The offset is added to the current value, so zahyoX and
                                    ' zahyoY play no part on this path.
                                    mh.CadData(ii, 1) = mh.CadData(ii, 1) + ClickX
                                    mh.CadData(ii, 2) = mh.CadData(ii, 2) + ClickY
                                    iim = 1
                                    If mh.CadData(ii, 0) = 500 Then iit = 1
                                ElseIf iiw = 0 And mh.CadData(ii, 8) = mh.Kaisu And (mh.CadData(ii, 0) = 5 Or mh.CadData(ii, 0) = 500) And mh.CadData(ii, 7) = 5 And mh.SankakuData(i, 1) - 1 <= Val(mh.CadData(ii, 3)) And mh.SankakuData(i, 1) + 1 >= Val(mh.CadData(ii, 3)) And mh.SankakuData(i, 2) - 1 <= Val(mh.CadData(ii, 4)) And mh.SankakuData(i, 2) + 1 >= Val(mh.CadData(ii, 4)) Then
                                    mh.CadData(ii, 3) = mh.CadData(ii, 3) + ClickX
                                    mh.CadData(ii, 4) = mh.CadData(ii, 4) + ClickY
                                    iiw = 1
                                    If mh.CadData(ii, 0) = 500 Then iit = 1
                                End If
                            Next
                        Next
                    Else
                        ' This is the unselected multi-point path. It uses the same per-row flags
                        ' with no column 7 test, and admits type 1 rows while
                        ' 補助線表示ToolStripMenuItem is checked.
                        For ii = 1 To mh.LineCount
                            iim = 0
                            iiw = 0
                            For i = 1 To mh.SankakuDataCount
                                If iim = 0 And mh.CadData(ii, 8) = mh.Kaisu And (mh.CadData(ii, 0) = 5 Or mh.CadData(ii, 0) = 500 Or (補助線表示ToolStripMenuItem.Checked = True And mh.CadData(ii, 0) = 1)) And mh.SankakuData(i, 1) - 1 <= Val(mh.CadData(ii, 1)) And mh.SankakuData(i, 1) + 1 >= Val(mh.CadData(ii, 1)) And mh.SankakuData(i, 2) - 1 <= Val(mh.CadData(ii, 2)) And mh.SankakuData(i, 2) + 1 >= Val(mh.CadData(ii, 2)) Then
                                    mh.CadData(ii, 1) = mh.CadData(ii, 1) + ClickX
                                    mh.CadData(ii, 2) = mh.CadData(ii, 2) + ClickY
                                    iim = 1
                                    If mh.CadData(ii, 0) = 500 Then iit = 1
                                ElseIf iiw = 0 And mh.CadData(ii, 8) = mh.Kaisu And (mh.CadData(ii, 0) = 5 Or mh.CadData(ii, 0) = 500 Or (補助線表示ToolStripMenuItem.Checked = True And mh.CadData(ii, 0) = 1)) And mh.SankakuData(i, 1) - 1 <= Val(mh.CadData(ii, 3)) And mh.SankakuData(i, 1) + 1 >= Val(mh.CadData(ii, 3)) And mh.SankakuData(i, 2) - 1 <= Val(mh.CadData(ii, 4)) And mh.SankakuData(i, 2) + 1 >= Val(mh.CadData(ii, 4)) Then
                                    mh.CadData(ii, 3) = mh.CadData(ii, 3) + ClickX
                                    mh.CadData(ii, 4) = mh.CadData(ii, 4) + ClickY
                                    iiw = 1
                                    If mh.CadData(ii, 0) = 500 Then iit = 1
                                End If
                            Next
                        Next

                    End If

                End If
                ' UpdateTakakuYukaData() runs only when a type 500 row moved, and only in this selection mode.
                If iit = 1 Then UpdateTakakuYukaData()

            End If
            戻るToolStripMenuItem.Enabled = True
            ' These resets follow every outcome of the branch, including no matches. The undo
            ' controls and ToolStrip1 are enabled, mh.HozonCHK becomes True, and mh.drawFlag and
            ' mh.IdoHukusyaChk become False.
            ToolStrip戻る.Enabled = True
            Me.ToolStrip1.Enabled = True
            mh.HozonCHK = True
            mh.drawFlag = False
            mh.IdoHukusyaChk = False
            ' This branch sets the status text from ml.ohv(), while the other WorkStyle 110
            ' branches use ml.ohw().
            Me.ToolStripStatusLabel1.Text = ml.ohv()
        ElseIf mh.WorkSentakuSyile = 8 And mh.WorkStyle = 110 Then  '選択して移動8で2点指定
            If mh.SankakuDataCount > 0 Then '選択して移動の候補数が0以上なら

                If mh.SentakuZumiChk Then '選択済みCHKがtrueの時

                    If mh.SankakuDataCount = 1 Then
                        For ii = 1 To mh.LineCount

                            ' The row filter comes first and the endpoint tests are nested inside
                            ' it. The result is the same as the If/ElseIf pairs of the first
                            ' branch, with the start pair winning when both match.
                            If mh.CadData(ii, 8) = mh.Kaisu And mh.CadData(ii, 0) = 14 And mh.CadData(ii, 6) = mh.YukaKukakuHoko And mh.CadData(ii, 7) = 5 Then

                                If mh.SankakuData(1, 1) - 1 <= Val(mh.CadData(ii, 1)) And mh.SankakuData(1, 1) + 1 >= Val(mh.CadData(ii, 1)) And mh.SankakuData(1, 2) - 1 <= Val(mh.CadData(ii, 2)) And mh.SankakuData(1, 2) + 1 >= Val(mh.CadData(ii, 2)) Then
                                    mh.CadData(ii, 1) = zahyoX + ClickX
                                    mh.CadData(ii, 2) = zahyoY + ClickY
                                ElseIf mh.SankakuData(1, 1) - 1 <= Val(mh.CadData(ii, 3)) And mh.SankakuData(1, 1) + 1 >= Val(mh.CadData(ii, 3)) And mh.SankakuData(1, 2) - 1 <= Val(mh.CadData(ii, 4)) And mh.SankakuData(1, 2) + 1 >= Val(mh.CadData(ii, 4)) Then
                                    mh.CadData(ii, 3) = zahyoX + ClickX
                                    mh.CadData(ii, 4) = zahyoY + ClickY
                                End If

                            End If

                        Next
                    Else
                        For ii = 1 To mh.LineCount
                            iim = 0
                            iiw = 0
                            For i = 1 To mh.SankakuDataCount

                                ' In the multi-point loop the row filter is re-tested for each
                                ' selected point, and the flags still limit each endpoint to one
                                ' shift.
                                If mh.CadData(ii, 8) = mh.Kaisu And mh.CadData(ii, 0) = 14 And mh.CadData(ii, 6) = mh.YukaKukakuHoko And mh.CadData(ii, 7) = 5 Then

                                    If iim = 0 And mh.SankakuData(i, 1) - 1 <= Val(mh.CadData(ii, 1)) And mh.SankakuData(i, 1) + 1 >= Val(mh.CadData(ii, 1)) And mh.SankakuData(i, 2) - 1 <= Val(mh.CadData(ii, 2)) And mh.SankakuData(i, 2) + 1 >= Val(mh.CadData(ii, 2)) Then
                                        mh.CadData(ii, 1) = mh.CadData(ii, 1) + ClickX
                                        mh.CadData(ii, 2) = mh.CadData(ii, 2) + ClickY
                                        iim = 1
                                    ElseIf iiw = 0 And mh.SankakuData(i, 1) - 1 <= Val(mh.CadData(ii, 3)) And mh.SankakuData(i, 1) + 1 >= Val(mh.CadData(ii, 3)) And mh.SankakuData(i, 2) - 1 <= Val(mh.CadData(ii, 4)) And mh.SankakuData(i, 2) + 1 >= Val(mh.CadData(ii, 4)) Then
                                        mh.CadData(ii, 3) = mh.CadData(ii, 3) + ClickX
                                        mh.CadData(ii, 4) = mh.CadData(ii, 4) + ClickY
                                        iiw = 1
                                    End If

                                End If

                            Next
                        Next

                    End If


                    ' After a move in selected mode, ClearSelectionMarks() runs and the selection flag and ipj are
                    ' cleared. The next call therefore takes the unselected path until the flag is
                    ' set again.
                    Call ClearSelectionMarks()
                    mh.SentakuZumiChk = False
                    ipj = 0

                Else

                    ' The unselected path drops the column 7 test and does not call
                    ' ClearSelectionMarks, so mh.SentakuZumiChk and ipj keep their values.
                    If mh.SankakuDataCount = 1 Then
                        For ii = 1 To mh.LineCount

                            If mh.CadData(ii, 8) = mh.Kaisu And mh.CadData(ii, 0) = 14 And mh.CadData(ii, 6) = mh.YukaKukakuHoko Then

                                If mh.SankakuData(1, 1) - 1 <= Val(mh.CadData(ii, 1)) And mh.SankakuData(1, 1) + 1 >= Val(mh.CadData(ii, 1)) And mh.SankakuData(1, 2) - 1 <= Val(mh.CadData(ii, 2)) And mh.SankakuData(1, 2) + 1 >= Val(mh.CadData(ii, 2)) Then
                                    mh.CadData(ii, 1) = zahyoX + ClickX
                                    mh.CadData(ii, 2) = zahyoY + ClickY
                                ElseIf mh.SankakuData(1, 1) - 1 <= Val(mh.CadData(ii, 3)) And mh.SankakuData(1, 1) + 1 >= Val(mh.CadData(ii, 3)) And mh.SankakuData(1, 2) - 1 <= Val(mh.CadData(ii, 4)) And mh.SankakuData(1, 2) + 1 >= Val(mh.CadData(ii, 4)) Then
                                    mh.CadData(ii, 3) = zahyoX + ClickX
                                    mh.CadData(ii, 4) = zahyoY + ClickY
                                End If

                            End If

                        Next
                    Else
                        For ii = 1 To mh.LineCount
                            iim = 0
                            iiw = 0
                            For i = 1 To mh.SankakuDataCount

                                If mh.CadData(ii, 8) = mh.Kaisu And mh.CadData(ii, 0) = 14 And mh.CadData(ii, 6) = mh.YukaKukakuHoko Then

                                    If iim = 0 And mh.SankakuData(i, 1) - 1 <= Val(mh.CadData(ii, 1)) And mh.SankakuData(i, 1) + 1 >= Val(mh.CadData(ii, 1)) And mh.SankakuData(i, 2) - 1 <= Val(mh.CadData(ii, 2)) And mh.SankakuData(i, 2) + 1 >= Val(mh.CadData(ii, 2)) Then
                                        mh.CadData(ii, 1) = mh.CadData(ii, 1) + ClickX
                                        mh.CadData(ii, 2) = mh.CadData(ii, 2) + ClickY
                                        iim = 1
                                    ElseIf iiw = 0 And mh.SankakuData(i, 1) - 1 <= Val(mh.CadData(ii, 3)) And mh.SankakuData(i, 1) + 1 >= Val(mh.CadData(ii, 3)) And mh.SankakuData(i, 2) - 1 <= Val(mh.CadData(ii, 4)) And mh.SankakuData(i, 2) + 1 >= Val(mh.CadData(ii, 4)) Then
                                        mh.CadData(ii, 3) = mh.CadData(ii, 3) + ClickX
                                        mh.CadData(ii, 4) = mh.CadData(ii, 4) + ClickY
                                        iiw = 1
                                    End If

                                End If

                            Next
                        Next

                    End If

                End If
            End If
            戻るToolStripMenuItem.Enabled = True
            ToolStrip戻る.Enabled = True
            Me.ToolStrip1.Enabled = True
            mh.HozonCHK = True
            mh.drawFlag = False
            mh.IdoHukusyaChk = False
            Me.ToolStripStatusLabel1.Text = ml.ohw()
        ElseIf mh.WorkSentakuSyile = 1 And mh.WorkStyle = 110 Then  '選択して移動1で四角指定
            If mh.SankakuDataCount > 0 Then '選択して移動の候補数が0以上なら

                If mh.SankakuDataCount = 1 Then
                    For ii = 1 To mh.LineCount

                        If mh.CadData(ii, 8) = mh.Kaisu And (mh.CadData(ii, 0) = 4 Or (補助線表示ToolStripMenuItem.Checked = True And mh.CadData(ii, 0) = 1)) And mh.SankakuData(1, 1) - 1 <= Val(mh.CadData(ii, 1)) And mh.SankakuData(1, 1) + 1 >= Val(mh.CadData(ii, 1)) And mh.SankakuData(1, 2) - 1 <= Val(mh.CadData(ii, 2)) And mh.SankakuData(1, 2) + 1 >= Val(mh.CadData(ii, 2)) Then
                            mh.CadData(ii, 1) = zahyoX + ClickX
                            mh.CadData(ii, 2) = zahyoY + ClickY
                        ElseIf mh.CadData(ii, 8) = mh.Kaisu And (mh.CadData(ii, 0) = 4 Or (補助線表示ToolStripMenuItem.Checked = True And mh.CadData(ii, 0) = 1)) And mh.SankakuData(1, 1) - 1 <= Val(mh.CadData(ii, 3)) And mh.SankakuData(1, 1) + 1 >= Val(mh.CadData(ii, 3)) And mh.SankakuData(1, 2) - 1 <= Val(mh.CadData(ii, 4)) And mh.SankakuData(1, 2) + 1 >= Val(mh.CadData(ii, 4)) Then
                            mh.CadData(ii, 3) = zahyoX + ClickX
                            mh.CadData(ii, 4) = zahyoY + ClickY
                        End If
                        ' Column 12 is derived from the endpoints: 1 when the Y values are equal,
                        ' 2 when the X values are equal, otherwise 3 when the X span is at least
                        ' the Y span and 4 when it is not. (0, 0)-(30, 10) gives 3 and (0, 0)-(10,
                        ' 30) gives 4. Only column 0 is tested, so every type 4 row is recomputed,
                        ' whatever its column 8 and whether or not it moved.
                        If mh.CadData(ii, 0) = 4 Then
                            If mh.CadData(ii, 2) = mh.CadData(ii, 4) Then
                                mh.CadData(ii, 12) = 1
                            ElseIf mh.CadData(ii, 1) = mh.CadData(ii, 3) Then
                                mh.CadData(ii, 12) = 2
                            ElseIf Math.Abs(mh.CadData(ii, 1) - mh.CadData(ii, 3)) >= Math.Abs(mh.CadData(ii, 2) - mh.CadData(ii, 4)) Then
                                mh.CadData(ii, 12) = 3
                            Else
                                mh.CadData(ii, 12) = 4
                            End If
                        End If

                    Next
                Else
                    For ii = 1 To mh.LineCount
                        iim = 0
                        iiw = 0
                        For i = 1 To mh.SankakuDataCount

                            If iim = 0 And mh.CadData(ii, 8) = mh.Kaisu And (mh.CadData(ii, 0) = 4 Or (補助線表示ToolStripMenuItem.Checked = True And mh.CadData(ii, 0) = 1)) And mh.SankakuData(i, 1) - 1 <= Val(mh.CadData(ii, 1)) And mh.SankakuData(i, 1) + 1 >= Val(mh.CadData(ii, 1)) And mh.SankakuData(i, 2) - 1 <= Val(mh.CadData(ii, 2)) And mh.SankakuData(i, 2) + 1 >= Val(mh.CadData(ii, 2)) Then
                                mh.CadData(ii, 1) = mh.CadData(ii, 1) + ClickX
                                mh.CadData(ii, 2) = mh.CadData(ii, 2) + ClickY
                                iim = 1
                            ElseIf iiw = 0 And mh.CadData(ii, 8) = mh.Kaisu And (mh.CadData(ii, 0) = 4 Or (補助線表示ToolStripMenuItem.Checked = True And mh.CadData(ii, 0) = 1)) And mh.SankakuData(i, 1) - 1 <= Val(mh.CadData(ii, 3)) And mh.SankakuData(i, 1) + 1 >= Val(mh.CadData(ii, 3)) And mh.SankakuData(i, 2) - 1 <= Val(mh.CadData(ii, 4)) And mh.SankakuData(i, 2) + 1 >= Val(mh.CadData(ii, 4)) Then
                                mh.CadData(ii, 3) = mh.CadData(ii, 3) + ClickX
                                mh.CadData(ii, 4) = mh.CadData(ii, 4) + ClickY
                                iiw = 1
                            End If
                            ' Here the recompute sits inside the selected-point loop, so it runs
                            ' once per selected point for each type 4 row. Each run uses the
                            ' endpoints as they stand at that moment.
                            If mh.CadData(ii, 0) = 4 Then
                                If mh.CadData(ii, 2) = mh.CadData(ii, 4) Then
                                    mh.CadData(ii, 12) = 1
                                ElseIf mh.CadData(ii, 1) = mh.CadData(ii, 3) Then
                                    mh.CadData(ii, 12) = 2
                                ElseIf Math.Abs(mh.CadData(ii, 1) - mh.CadData(ii, 3)) >= Math.Abs(mh.CadData(ii, 2) - mh.CadData(ii, 4)) Then
                                    mh.CadData(ii, 12) = 3
                                Else
                                    mh.CadData(ii, 12) = 4
                                End If
                            End If

                        Next
                    Next

                End If
            End If
            戻るToolStripMenuItem.Enabled = True
            ToolStrip戻る.Enabled = True
            Me.ToolStrip1.Enabled = True
            mh.HozonCHK = True
            mh.drawFlag = False
            mh.IdoHukusyaChk = False
            Me.ToolStripStatusLabel1.Text = ml.ohw()
        ElseIf mh.WorkSentakuSyile = 9 And mh.WorkStyle = 110 Then  '選択して移動9で四角指定
            If mh.SankakuDataCount > 0 Then '選択して移動の候補数が0以上なら

                If mh.SankakuDataCount = 1 Then
                    For ii = 1 To mh.LineCount

                        If mh.CadData(ii, 8) = mh.Kaisu And (mh.CadData(ii, 0) = 41 Or (補助線表示ToolStripMenuItem.Checked = True And mh.CadData(ii, 0) = 1)) And mh.SankakuData(1, 1) - 1 <= Val(mh.CadData(ii, 1)) And mh.SankakuData(1, 1) + 1 >= Val(mh.CadData(ii, 1)) And mh.SankakuData(1, 2) - 1 <= Val(mh.CadData(ii, 2)) And mh.SankakuData(1, 2) + 1 >= Val(mh.CadData(ii, 2)) Then
                            mh.CadData(ii, 1) = zahyoX + ClickX
                            mh.CadData(ii, 2) = zahyoY + ClickY
                        ElseIf mh.CadData(ii, 8) = mh.Kaisu And (mh.CadData(ii, 0) = 41 Or (補助線表示ToolStripMenuItem.Checked = True And mh.CadData(ii, 0) = 1)) And mh.SankakuData(1, 1) - 1 <= Val(mh.CadData(ii, 3)) And mh.SankakuData(1, 1) + 1 >= Val(mh.CadData(ii, 3)) And mh.SankakuData(1, 2) - 1 <= Val(mh.CadData(ii, 4)) And mh.SankakuData(1, 2) + 1 >= Val(mh.CadData(ii, 4)) Then
                            mh.CadData(ii, 3) = zahyoX + ClickX
                            mh.CadData(ii, 4) = zahyoY + ClickY
                        End If
                        ' As with type 4, only column 0 is tested here, so type 41 rows with any
                        ' column 8 value get column 12 rewritten.
                        If mh.CadData(ii, 0) = 41 Then
                            If mh.CadData(ii, 2) = mh.CadData(ii, 4) Then
                                mh.CadData(ii, 12) = 1
                            ElseIf mh.CadData(ii, 1) = mh.CadData(ii, 3) Then
                                mh.CadData(ii, 12) = 2
                            ElseIf Math.Abs(mh.CadData(ii, 1) - mh.CadData(ii, 3)) >= Math.Abs(mh.CadData(ii, 2) - mh.CadData(ii, 4)) Then
                                mh.CadData(ii, 12) = 3
                            Else
                                mh.CadData(ii, 12) = 4
                            End If
                        End If

                    Next
                Else
                    For ii = 1 To mh.LineCount
                        iim = 0
                        iiw = 0
                        For i = 1 To mh.SankakuDataCount

                            If iim = 0 And mh.CadData(ii, 8) = mh.Kaisu And (mh.CadData(ii, 0) = 41 Or (補助線表示ToolStripMenuItem.Checked = True And mh.CadData(ii, 0) = 1)) And mh.SankakuData(i, 1) - 1 <= Val(mh.CadData(ii, 1)) And mh.SankakuData(i, 1) + 1 >= Val(mh.CadData(ii, 1)) And mh.SankakuData(i, 2) - 1 <= Val(mh.CadData(ii, 2)) And mh.SankakuData(i, 2) + 1 >= Val(mh.CadData(ii, 2)) Then
                                mh.CadData(ii, 1) = mh.CadData(ii, 1) + ClickX
                                mh.CadData(ii, 2) = mh.CadData(ii, 2) + ClickY
                                iim = 1
                            ElseIf iiw = 0 And mh.CadData(ii, 8) = mh.Kaisu And (mh.CadData(ii, 0) = 41 Or (補助線表示ToolStripMenuItem.Checked = True And mh.CadData(ii, 0) = 1)) And mh.SankakuData(i, 1) - 1 <= Val(mh.CadData(ii, 3)) And mh.SankakuData(i, 1) + 1 >= Val(mh.CadData(ii, 3)) And mh.SankakuData(i, 2) - 1 <= Val(mh.CadData(ii, 4)) And mh.SankakuData(i, 2) + 1 >= Val(mh.CadData(ii, 4)) Then
                                mh.CadData(ii, 3) = mh.CadData(ii, 3) + ClickX
                                mh.CadData(ii, 4) = mh.CadData(ii, 4) + ClickY
                                iiw = 1
                            End If
                            If mh.CadData(ii, 0) = 41 Then
                                If mh.CadData(ii, 2) = mh.CadData(ii, 4) Then
                                    mh.CadData(ii, 12) = 1
                                ElseIf mh.CadData(ii, 1) = mh.CadData(ii, 3) Then
                                    mh.CadData(ii, 12) = 2
                                ElseIf Math.Abs(mh.CadData(ii, 1) - mh.CadData(ii, 3)) >= Math.Abs(mh.CadData(ii, 2) - mh.CadData(ii, 4)) Then
                                    mh.CadData(ii, 12) = 3
                                Else
                                    mh.CadData(ii, 12) = 4
                                End If
                            End If

                        Next
                    Next

                End If
            End If
            戻るToolStripMenuItem.Enabled = True
            ToolStrip戻る.Enabled = True
            Me.ToolStrip1.Enabled = True
            mh.HozonCHK = True
            mh.drawFlag = False
            mh.IdoHukusyaChk = False
            Me.ToolStripStatusLabel1.Text = ml.ohw()
            '2点指定選択して移動
        ElseIf (mh.WorkSentakuSyile = 3 Or mh.WorkSentakuSyile = 4 Or mh.WorkSentakuSyile = 6) And mh.WorkStyle = 110 Then  '選択して移動
            If mh.SankakuDataCount > 0 Then '選択して移動の候補数が0以上なら

                If mh.SankakuDataCount = 1 Then
                    For ii = 1 To mh.LineCount

                        If mh.CadData(ii, 8) = mh.Kaisu And ((補助線表示ToolStripMenuItem.Checked = True And mh.CadData(ii, 0) = 1) Or mh.CadData(ii, 0) = 13) And mh.SankakuData(1, 1) - 1 <= Val(mh.CadData(ii, 1)) And mh.SankakuData(1, 1) + 1 >= Val(mh.CadData(ii, 1)) And mh.SankakuData(1, 2) - 1 <= Val(mh.CadData(ii, 2)) And mh.SankakuData(1, 2) + 1 >= Val(mh.CadData(ii, 2)) Then
                            mh.CadData(ii, 1) = zahyoX + ClickX
                            mh.CadData(ii, 2) = zahyoY + ClickY
                        ElseIf mh.CadData(ii, 8) = mh.Kaisu And ((補助線表示ToolStripMenuItem.Checked = True And mh.CadData(ii, 0) = 1) Or mh.CadData(ii, 0) = 13) And mh.SankakuData(1, 1) - 1 <= Val(mh.CadData(ii, 3)) And mh.SankakuData(1, 1) + 1 >= Val(mh.CadData(ii, 3)) And mh.SankakuData(1, 2) - 1 <= Val(mh.CadData(ii, 4)) And mh.SankakuData(1, 2) + 1 >= Val(mh.CadData(ii, 4)) Then
                            mh.CadData(ii, 3) = zahyoX + ClickX
                            mh.CadData(ii, 4) = zahyoY + ClickY
                        End If

                    Next
                Else
                    For ii = 1 To mh.LineCount
                        iim = 0
                        iiw = 0
                        For i = 1 To mh.SankakuDataCount

                            If iim = 0 And mh.CadData(ii, 8) = mh.Kaisu And ((補助線表示ToolStripMenuItem.Checked = True And mh.CadData(ii, 0) = 1) Or mh.CadData(ii, 0) = 13) And mh.SankakuData(i, 1) - 1 <= Val(mh.CadData(ii, 1)) And mh.SankakuData(i, 1) + 1 >= Val(mh.CadData(ii, 1)) And mh.SankakuData(i, 2) - 1 <= Val(mh.CadData(ii, 2)) And mh.SankakuData(i, 2) + 1 >= Val(mh.CadData(ii, 2)) Then
                                mh.CadData(ii, 1) = mh.CadData(ii, 1) + ClickX
                                mh.CadData(ii, 2) = mh.CadData(ii, 2) + ClickY
                                iim = 1
                            ElseIf iiw = 0 And mh.CadData(ii, 8) = mh.Kaisu And ((補助線表示ToolStripMenuItem.Checked = True And mh.CadData(ii, 0) = 1) Or mh.CadData(ii, 0) = 13) And mh.SankakuData(i, 1) - 1 <= Val(mh.CadData(ii, 3)) And mh.SankakuData(i, 1) + 1 >= Val(mh.CadData(ii, 3)) And mh.SankakuData(i, 2) - 1 <= Val(mh.CadData(ii, 4)) And mh.SankakuData(i, 2) + 1 >= Val(mh.CadData(ii, 4)) Then
                                mh.CadData(ii, 3) = mh.CadData(ii, 3) + ClickX
                                mh.CadData(ii, 4) = mh.CadData(ii, 4) + ClickY
                                iiw = 1
                            End If

                        Next
                    Next

                End If
            End If
            戻るToolStripMenuItem.Enabled = True
            ToolStrip戻る.Enabled = True
            Me.ToolStrip1.Enabled = True
            mh.HozonCHK = True
            mh.drawFlag = False
            mh.IdoHukusyaChk = False
            Me.ToolStripStatusLabel1.Text = ml.ohw()
        ElseIf mh.WorkSentakuSyile = 11 And mh.WorkStyle = 110 Then  '選択して移動11で2点指定
            If mh.SankakuDataCount > 0 Then '選択して移動の候補数が0以上なら

                If mh.SentakuZumiChk Then '選択済みCHKがtrueの時

                    If mh.SankakuDataCount = 1 Then
                        For ii = 1 To mh.LineCount

                            ' The selected-path filter requires type 13, column 7 equal to 5 and
                            ' column 8 equal to mh.Kaisu. The endpoint tests are nested inside it.
                            If mh.CadData(ii, 8) = mh.Kaisu And mh.CadData(ii, 0) = 13 And mh.CadData(ii, 7) = 5 Then
                                If mh.SankakuData(1, 1) - 1 <= Val(mh.CadData(ii, 1)) And mh.SankakuData(1, 1) + 1 >= Val(mh.CadData(ii, 1)) And mh.SankakuData(1, 2) - 1 <= Val(mh.CadData(ii, 2)) And mh.SankakuData(1, 2) + 1 >= Val(mh.CadData(ii, 2)) Then
                                    mh.CadData(ii, 1) = zahyoX + ClickX
                                    mh.CadData(ii, 2) = zahyoY + ClickY
                                ElseIf mh.SankakuData(1, 1) - 1 <= Val(mh.CadData(ii, 3)) And mh.SankakuData(1, 1) + 1 >= Val(mh.CadData(ii, 3)) And mh.SankakuData(1, 2) - 1 <= Val(mh.CadData(ii, 4)) And mh.SankakuData(1, 2) + 1 >= Val(mh.CadData(ii, 4)) Then
                                    mh.CadData(ii, 3) = zahyoX + ClickX
                                    mh.CadData(ii, 4) = zahyoY + ClickY
                                End If
                            End If
                        Next
                    Else
                        For ii = 1 To mh.LineCount
                            iim = 0
                            iiw = 0
                            For i = 1 To mh.SankakuDataCount

                                If mh.CadData(ii, 8) = mh.Kaisu And mh.CadData(ii, 0) = 13 And mh.CadData(ii, 7) = 5 Then
                                    If iim = 0 And mh.SankakuData(i, 1) - 1 <= Val(mh.CadData(ii, 1)) And mh.SankakuData(i, 1) + 1 >= Val(mh.CadData(ii, 1)) And mh.SankakuData(i, 2) - 1 <= Val(mh.CadData(ii, 2)) And mh.SankakuData(i, 2) + 1 >= Val(mh.CadData(ii, 2)) Then
                                        mh.CadData(ii, 1) = mh.CadData(ii, 1) + ClickX
                                        mh.CadData(ii, 2) = mh.CadData(ii, 2) + ClickY
                                        iim = 1
                                    ElseIf iiw = 0 And mh.SankakuData(i, 1) - 1 <= Val(mh.CadData(ii, 3)) And mh.SankakuData(i, 1) + 1 >= Val(mh.CadData(ii, 3)) And mh.SankakuData(i, 2) - 1 <= Val(mh.CadData(ii, 4)) And mh.SankakuData(i, 2) + 1 >= Val(mh.CadData(ii, 4)) Then
                                        mh.CadData(ii, 3) = mh.CadData(ii, 3) + ClickX
                                        mh.CadData(ii, 4) = mh.CadData(ii, 4) + ClickY
                                        iiw = 1
                                    End If

                                End If

                            Next
                        Next

                    End If

                    ' The clear runs after both the single-point and multi-point loops, so it
                    ' happens even when no row matched.
                    Call ClearSelectionMarks()
                    mh.SentakuZumiChk = False
                    ipj = 0

                Else

                    If mh.SankakuDataCount = 1 Then
                        For ii = 1 To mh.LineCount

                            If mh.CadData(ii, 8) = mh.Kaisu And ((補助線表示ToolStripMenuItem.Checked = True And mh.CadData(ii, 0) = 1) Or mh.CadData(ii, 0) = 13) And mh.SankakuData(1, 1) - 1 <= Val(mh.CadData(ii, 1)) And mh.SankakuData(1, 1) + 1 >= Val(mh.CadData(ii, 1)) And mh.SankakuData(1, 2) - 1 <= Val(mh.CadData(ii, 2)) And mh.SankakuData(1, 2) + 1 >= Val(mh.CadData(ii, 2)) Then
                                mh.CadData(ii, 1) = zahyoX + ClickX
                                mh.CadData(ii, 2) = zahyoY + ClickY

                            ElseIf mh.CadData(ii, 8) = mh.Kaisu And ((補助線表示ToolStripMenuItem.Checked = True And mh.CadData(ii, 0) = 1) Or mh.CadData(ii, 0) = 13) And mh.SankakuData(1, 1) - 1 <= Val(mh.CadData(ii, 3)) And mh.SankakuData(1, 1) + 1 >= Val(mh.CadData(ii, 3)) And mh.SankakuData(1, 2) - 1 <= Val(mh.CadData(ii, 4)) And mh.SankakuData(1, 2) + 1 >= Val(mh.CadData(ii, 4)) Then
                                mh.CadData(ii, 3) = zahyoX + ClickX
                                mh.CadData(ii, 4) = zahyoY + ClickY
                            End If

                        Next
                    Else
                        For ii = 1 To mh.LineCount
                            iim = 0
                            iiw = 0
                            For i = 1 To mh.SankakuDataCount

                                If iim = 0 And mh.CadData(ii, 8) = mh.Kaisu And ((補助線表示ToolStripMenuItem.Checked = True And mh.CadData(ii, 0) = 1) Or mh.CadData(ii, 0) = 13) And mh.SankakuData(i, 1) - 1 <= Val(mh.CadData(ii, 1)) And mh.SankakuData(i, 1) + 1 >= Val(mh.CadData(ii, 1)) And mh.SankakuData(i, 2) - 1 <= Val(mh.CadData(ii, 2)) And mh.SankakuData(i, 2) + 1 >= Val(mh.CadData(ii, 2)) Then
                                    mh.CadData(ii, 1) = mh.CadData(ii, 1) + ClickX
                                    mh.CadData(ii, 2) = mh.CadData(ii, 2) + ClickY
                                    iim = 1

                                ElseIf iiw = 0 And mh.CadData(ii, 8) = mh.Kaisu And ((補助線表示ToolStripMenuItem.Checked = True And mh.CadData(ii, 0) = 1) Or mh.CadData(ii, 0) = 13) And mh.SankakuData(i, 1) - 1 <= Val(mh.CadData(ii, 3)) And mh.SankakuData(i, 1) + 1 >= Val(mh.CadData(ii, 3)) And mh.SankakuData(i, 2) - 1 <= Val(mh.CadData(ii, 4)) And mh.SankakuData(i, 2) + 1 >= Val(mh.CadData(ii, 4)) Then
                                    mh.CadData(ii, 3) = mh.CadData(ii, 3) + ClickX
                                    mh.CadData(ii, 4) = mh.CadData(ii, 4) + ClickY
                                    iiw = 1
                                End If

                            Next
                        Next

                    End If
                End If
            End If
            戻るToolStripMenuItem.Enabled = True
            ToolStrip戻る.Enabled = True
            Me.ToolStrip1.Enabled = True
            mh.HozonCHK = True
            mh.drawFlag = False
            mh.IdoHukusyaChk = False
            Me.ToolStripStatusLabel1.Text = ml.ohw()
        ElseIf mh.WorkSentakuSyile = 12 And mh.WorkStyle = 110 Then  '選択して移動12で2点指定
            If mh.SankakuDataCount > 0 Then '選択して移動の候補数が0以上なら

                If mh.SentakuZumiChk Then '選択済みCHKがtrueの時

                    If mh.SankakuDataCount = 1 Then
                        ' mh.MensekiData is walked from index 0 to mh.MensekiCount - 1, while the
                        ' mh.CadData loops in this routine start at 1. A count of 0 leaves the
                        ' loop empty.
                        For ii = 0 To mh.MensekiCount - 1
                            iim = 0
                            iiw = 0
                            ' Column 9 must be 5 on the selected path; the unselected path below
                            ' has no such test.
                            If mh.MensekiData(ii, 0) = mh.Kaisu And mh.MensekiData(ii, 9) = 5 Then '補助線を考慮しない
                                ' The two pairs are tested in separate If blocks rather than
                                ' If/ElseIf. A row whose two pairs both lie within one unit of the
                                ' point therefore has both set to the target, whereas the
                                ' mh.CadData branches move only the start.
                                If iim = 0 And mh.SankakuData(1, 1) - 1 <= Val(mh.MensekiData(ii, 1)) And mh.SankakuData(1, 1) + 1 >= Val(mh.MensekiData(ii, 1)) And mh.SankakuData(1, 2) - 1 <= Val(mh.MensekiData(ii, 2)) And mh.SankakuData(1, 2) + 1 >= Val(mh.MensekiData(ii, 2)) Then
                                    mh.MensekiData(ii, 1) = zahyoX + ClickX
                                    mh.MensekiData(ii, 2) = zahyoY + ClickY
                                    iim = 1
                                End If
                                If iiw = 0 And mh.SankakuData(1, 1) - 1 <= Val(mh.MensekiData(ii, 4)) And mh.SankakuData(1, 1) + 1 >= Val(mh.MensekiData(ii, 4)) And mh.SankakuData(1, 2) - 1 <= Val(mh.MensekiData(ii, 5)) And mh.SankakuData(1, 2) + 1 >= Val(mh.MensekiData(ii, 5)) Then
                                    mh.MensekiData(ii, 4) = zahyoX + ClickX
                                    mh.MensekiData(ii, 5) = zahyoY + ClickY
                                    iiw = 1
                                End If
                            End If
                        Next
                    Else
                        For ii = 0 To mh.MensekiCount - 1
                            iim = 0
                            iiw = 0
                            ' In the multi-point loop the flags keep each pair to one shift, and a
                            ' single selected point can shift both pairs.
                            For i = 1 To mh.SankakuDataCount
                                If mh.MensekiData(ii, 0) = mh.Kaisu And mh.MensekiData(ii, 9) = 5 Then
                                    If iim = 0 And mh.SankakuData(i, 1) - 1 <= Val(mh.MensekiData(ii, 1)) And mh.SankakuData(i, 1) + 1 >= Val(mh.MensekiData(ii, 1)) And mh.SankakuData(i, 2) - 1 <= Val(mh.MensekiData(ii, 2)) And mh.SankakuData(i, 2) + 1 >= Val(mh.MensekiData(ii, 2)) Then
                                        mh.MensekiData(ii, 1) = mh.MensekiData(ii, 1) + ClickX
                                        mh.MensekiData(ii, 2) = mh.MensekiData(ii, 2) + ClickY
                                        iim = 1
                                    End If
                                    If iiw = 0 And mh.SankakuData(i, 1) - 1 <= Val(mh.MensekiData(ii, 4)) And mh.SankakuData(i, 1) + 1 >= Val(mh.MensekiData(ii, 4)) And mh.SankakuData(i, 2) - 1 <= Val(mh.MensekiData(ii, 5)) And mh.SankakuData(i, 2) + 1 >= Val(mh.MensekiData(ii, 5)) Then
                                        mh.MensekiData(ii, 4) = mh.MensekiData(ii, 4) + ClickX
                                        mh.MensekiData(ii, 5) = mh.MensekiData(ii, 5) + ClickY
                                        iiw = 1
                                    End If
                                End If
                            Next
                        Next
                    End If
                    ' Clears the selection after the mh.MensekiData move, whether or not any pair
                    ' matched.
                    Call ClearSelectionMarks()
                    mh.SentakuZumiChk = False
                    ipj = 0
                Else
                    If mh.SankakuDataCount = 1 Then
                        For ii = 0 To mh.MensekiCount - 1
                            iim = 0
                            iiw = 0
                            ' Without the column 9 test, every pair on a row with the current
                            ' column 0 value that lies within one unit of the point moves.
                            If iim = 0 And mh.MensekiData(ii, 0) = mh.Kaisu And mh.SankakuData(1, 1) - 1 <= Val(mh.MensekiData(ii, 1)) And mh.SankakuData(1, 1) + 1 >= Val(mh.MensekiData(ii, 1)) And mh.SankakuData(1, 2) - 1 <= Val(mh.MensekiData(ii, 2)) And mh.SankakuData(1, 2) + 1 >= Val(mh.MensekiData(ii, 2)) Then
                                mh.MensekiData(ii, 1) = zahyoX + ClickX
                                mh.MensekiData(ii, 2) = zahyoY + ClickY
                                iim = 1
                            End If
                            If iiw = 0 And mh.MensekiData(ii, 0) = mh.Kaisu And mh.SankakuData(1, 1) - 1 <= Val(mh.MensekiData(ii, 4)) And mh.SankakuData(1, 1) + 1 >= Val(mh.MensekiData(ii, 4)) And mh.SankakuData(1, 2) - 1 <= Val(mh.MensekiData(ii, 5)) And mh.SankakuData(1, 2) + 1 >= Val(mh.MensekiData(ii, 5)) Then
                                mh.MensekiData(ii, 4) = zahyoX + ClickX
                                mh.MensekiData(ii, 5) = zahyoY + ClickY
                                iiw = 1
                            End If
                        Next
                    Else
                        For ii = 0 To mh.MensekiCount - 1
                            iim = 0
                            iiw = 0
                            For i = 1 To mh.SankakuDataCount
                                If iim = 0 And mh.MensekiData(ii, 0) = mh.Kaisu And mh.SankakuData(i, 1) - 1 <= Val(mh.MensekiData(ii, 1)) And mh.SankakuData(i, 1) + 1 >= Val(mh.MensekiData(ii, 1)) And mh.SankakuData(i, 2) - 1 <= Val(mh.MensekiData(ii, 2)) And mh.SankakuData(i, 2) + 1 >= Val(mh.MensekiData(ii, 2)) Then
                                    mh.MensekiData(ii, 1) = mh.MensekiData(ii, 1) + ClickX
                                    mh.MensekiData(ii, 2) = mh.MensekiData(ii, 2) + ClickY
                                    iim = 1
                                End If
                                If iiw = 0 And mh.MensekiData(ii, 0) = mh.Kaisu And mh.SankakuData(i, 1) - 1 <= Val(mh.MensekiData(ii, 4)) And mh.SankakuData(i, 1) + 1 >= Val(mh.MensekiData(ii, 4)) And mh.SankakuData(i, 2) - 1 <= Val(mh.MensekiData(ii, 5)) And mh.SankakuData(i, 2) + 1 >= Val(mh.MensekiData(ii, 5)) Then
                                    mh.MensekiData(ii, 4) = mh.MensekiData(ii, 4) + ClickX
                                    mh.MensekiData(ii, 5) = mh.MensekiData(ii, 5) + ClickY
                                    iiw = 1
                                End If
                            Next
                        Next
                    End If
                End If
            End If
            戻るToolStripMenuItem.Enabled = True
            ToolStrip戻る.Enabled = True
            Me.ToolStrip1.Enabled = True
            mh.HozonCHK = True
            mh.drawFlag = False
            mh.IdoHukusyaChk = False
            Me.ToolStripStatusLabel1.Text = ml.ohw()
            '入力して移動
        ElseIf (mh.WorkSentakuSyile = 0 Or mh.WorkSentakuSyile = 1) And mh.WorkStyle = 0 Then

            ' irx receives mh.ptStart and mh.ptEnd only when mh.ptEnd.X differs from -500000. It
            ' runs before DragEndX and DragEndY are computed from DragStartX and DragStartY.
            If mh.ptEnd.X <> -500000 Then    'してん２つの時

                Call irx(mh.ptStart, mh.ptEnd)

            End If
            ' The new end point is the start (DragStartX, DragStartY) shifted by the typed offset, so start
            ' (100, 50) with offset (30, 0) ends at (130, 50).
            DragEndX = DragStartX + ClickX
            DragEndY = DragStartY + ClickY
            ' The capacity check runs before the row count grows. At exactly 1000 rows a warning
            ' is shown, the panel is hidden, the screen is redrawn and the routine returns without
            ' adding a row. With 999 rows the check passes and the new row becomes row 1000.
            If mh.LineCount = 1000 Then
                MessageBox.Show(ml.ohx(), ml.ohy(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Panel属性移動.Visible = False
                mh.drawFlag = False
                Call GamenSaihyoji()
                Exit Sub
            End If
            ' LineCount is raised before the new row is filled, so every write below targets the
            ' new last row. SetDrawnSegmentCoords() runs after column 0 already holds the row type.
            mh.LineCount = mh.LineCount + 1

            mh.CadData(mh.LineCount, 0) = 1

            Call SetDrawnSegmentCoords()

            ' The other attributes of the new row are column 5 = 0, column 6 = 1 and column 7 = 6.
            ' Column 8 takes mh.Kaisu, so the column 8 filter of the move branches matches it
            ' under the current value.
            mh.CadData(mh.LineCount, 5) = 0
            mh.CadData(mh.LineCount, 6) = 1
            mh.CadData(mh.LineCount, 7) = 6
            mh.CadData(mh.LineCount, 8) = mh.Kaisu
            Me.ToolStripStatusLabel1.Text = ml.ohz()

            mh.HozonCHK = True
            ToolStrip戻る.Enabled = True
            戻るToolStripMenuItem.Enabled = True
            mh.drawFlag = False
            ' Only the offset boxes are cleared. The target coordinate boxes keep their text for
            ' the next call.
            Text属性移動Ｘ.Text = ""
            Text属性移動Ｙ.Text = ""
            '柱入力して移動
        ElseIf mh.WorkSentakuSyile = 1 And (mh.WorkStyle > 7 And mh.WorkStyle < 18 Or mh.WorkStyle = 34 Or (mh.WorkStyle > 39 And mh.WorkStyle < 60)) Then
            If mh.ptEnd.X <> -500000 Then
                Call irx(mh.ptStart, mh.ptEnd)
            End If

            ' As in the input branch, the end point is the start point plus the offset.
            DragEndX = DragStartX + ClickX
            DragEndY = DragStartY + ClickY

            ' The capacity check runs before any validation, so a full table refuses the row even
            ' when the typed multiplier would also have been rejected.
            If mh.LineCount = 1000 Then
                MessageBox.Show(ml.ohx(), ml.ohy(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Panel属性移動.Visible = False
                mh.drawFlag = False
                Call GamenSaihyoji()
                Exit Sub
            End If

            ' Styles 34 and 40 to 59 fill mh.KabeBairitu, mh.KabeBairitu2 and mh.SujikaiSyurui
            ' before the row is written. Styles 8 to 17 reuse whatever mh.KabeBairitu already
            ' holds.
            If mh.WorkStyle = 34 Or (mh.WorkStyle > 39 And mh.WorkStyle < 60) Then
                If mh.WorkStyle = 34 Then
                    ' Val of the multiplier text is stored in a Single. Blank or non-numeric text
                    ' yields 0 and fails the first check.
                    josei = Val(Text特壁倍率.Text)

                    If josei = 0 Then
                        MessageBox.Show(ml.kgg(), ml.kgh(), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo skp
                    End If
                    ' The checks run in order, using the mh.SujikaiSyurui already held. The first
                    ' failure shows ml.kgi() and jumps to skp with no row added. Traced with
                    ' mh.SujikaiSyurui 9: 2.5 passes the first two tests and fails the below-3
                    ' test, 4.5 fails only the below-5 test, and 6 passes them all.
                    If josei < 1.5 And mh.SujikaiSyurui >= 1 Then
                        MessageBox.Show(ml.kgi(), ml.kgh(), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo skp
                    End If
                    If josei < 2 And mh.SujikaiSyurui >= 3 Then
                        MessageBox.Show(ml.kgi(), ml.kgh(), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo skp
                    End If
                    If josei < 3 And (mh.SujikaiSyurui = 3 Or mh.SujikaiSyurui = 6 Or mh.SujikaiSyurui = 7 Or mh.SujikaiSyurui = 9) Then
                        MessageBox.Show(ml.kgi(), ml.kgh(), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo skp
                    End If
                    If josei < 4 And (mh.SujikaiSyurui = 6 Or mh.SujikaiSyurui = 9) Then
                        MessageBox.Show(ml.kgi(), ml.kgh(), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo skp
                    End If
                    If josei < 5 And mh.SujikaiSyurui = 9 Then
                        MessageBox.Show(ml.kgi(), ml.kgh(), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo skp
                    End If
                    ' Values above 5 are not rejected. The text box is rewritten with ml.lyg() and
                    ' josei becomes 5. The test re-reads the text with Val, which gives the same
                    ' number already held in josei.
                    If Val(Text特壁倍率.Text) > 5 Then
                        MessageBox.Show(ml.oia(), ml.kgh(), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Text特壁倍率.Text = ml.lyg()
                        josei = 5
                    End If

                    ' Fix(josei * 100 + 0.01) / 100 truncates to two decimals. The added 0.01
                    ' keeps a Single that lands just below a whole hundredth from dropping it. 2.5
                    ' gives 250.01, kept as 250, so 2.5; 1.239 gives 123.91, kept as 123, so 1.23.
                    mh.KabeBairitu = Fix(josei * 100 + 0.01) / 100

                Else
                    ' Styles 40 to 59 read row WorkStyle - 40 of mh.KabeYoso, so style 45 uses row
                    ' 5. Column 6 of that row supplies the multiplier.
                    mh.KabeBairitu = Val(mh.KabeYoso(mh.WorkStyle - 40, 6))

                    ' Column 8 goes into mh.KabeBairitu2 only when mh.TokusyuKabeNkeisanChk is
                    ' set, column 8 exceeds 5 and column 9 is 0. Otherwise column 13 is used when
                    ' column 9 is 1 and column 6 is below column 13, and in every other case the
                    ' value is 0. Columns 6, 9 and 13 holding 2, 1 and 3 give 3.
                    If mh.TokusyuKabeNkeisanChk And Val(mh.KabeYoso(mh.WorkStyle - 40, 8)) > 5 And Val(mh.KabeYoso(mh.WorkStyle - 40, 9)) = 0 Then
                        mh.KabeBairitu2 = Val(mh.KabeYoso(mh.WorkStyle - 40, 8))
                    ElseIf Val(mh.KabeYoso(mh.WorkStyle - 40, 9)) = 1 And Val(mh.KabeYoso(mh.WorkStyle - 40, 6)) < Val(mh.KabeYoso(mh.WorkStyle - 40, 13)) Then
                        mh.KabeBairitu2 = Val(mh.KabeYoso(mh.WorkStyle - 40, 13))
                    Else
                        mh.KabeBairitu2 = 0
                    End If

                    ' Column 7 supplies mh.SujikaiSyurui when it is positive; zero, a negative
                    ' value or blank text gives 0.
                    If Val(mh.KabeYoso(mh.WorkStyle - 40, 7)) > 0 Then
                        mh.SujikaiSyurui = Val(mh.KabeYoso(mh.WorkStyle - 40, 7))
                    Else
                        mh.SujikaiSyurui = 0
                    End If
                End If

            End If
            ' The row count grows only after validation, so a jump to skp leaves the table
            ' unchanged.
            mh.LineCount = mh.LineCount + 1

            mh.CadData(mh.LineCount, 0) = 4

            Call SetDrawnSegmentCoords()

            ' Orientation compares positions truncated to one decimal, so 5.01 and 5.09 count as
            ' equal here, while the recompute in the move branches compares exactly. MovedKabeDirection is 1 when
            ' the wall runs toward larger values along its main axis and 2 when reversed. For
            ' example, (100, 50) to (70, 50) is horizontal with MovedKabeDirection 2 and column 12 set to 1.
            If Fix(DragStartY * 10) / 10 = Fix(DragEndY * 10) / 10 Then
                If DragStartX < DragEndX Then
                    MovedKabeDirection = 1
                Else
                    MovedKabeDirection = 2
                End If
                mh.CadData(mh.LineCount, 12) = 1
            ElseIf Fix(DragStartX * 10) / 10 = Fix(DragEndX * 10) / 10 Then
                If DragStartY < DragEndY Then
                    MovedKabeDirection = 1
                Else
                    MovedKabeDirection = 2
                End If
                mh.CadData(mh.LineCount, 12) = 2
            ElseIf Math.Abs(DragStartX - DragEndX) >= Math.Abs(DragStartY - DragEndY) Then
                If DragStartX < DragEndX Then
                    MovedKabeDirection = 1
                Else
                    MovedKabeDirection = 2
                End If
                mh.CadData(mh.LineCount, 12) = 3
            Else
                If DragStartY < DragEndY Then
                    MovedKabeDirection = 1
                Else
                    MovedKabeDirection = 2
                End If
                mh.CadData(mh.LineCount, 12) = 4
            End If

            ' Column 6 is 2 here, against 1 for the type 1 row of the input branch, and column 8
            ' again takes mh.Kaisu.
            mh.CadData(mh.LineCount, 5) = 0
            mh.CadData(mh.LineCount, 6) = 2
            mh.CadData(mh.LineCount, 8) = mh.Kaisu
            ' For styles 34 and 40 to 59, column 7 is 20 and column 10 is 30, and columns 9 and 13
            ' copy the two multipliers. Column 15 is 0 for style 34 and WorkStyle - 39 otherwise,
            ' so style 40 stores 1 and style 59 stores 20.
            If mh.WorkStyle = 34 Or (mh.WorkStyle > 39 And mh.WorkStyle < 60) Then
                mh.CadData(mh.LineCount, 7) = 20
                mh.CadData(mh.LineCount, 9) = mh.KabeBairitu
                mh.CadData(mh.LineCount, 13) = mh.KabeBairitu2
                mh.CadData(mh.LineCount, 10) = 30
                If mh.WorkStyle = 34 Then
                    mh.CadData(mh.LineCount, 15) = 0
                Else
                    mh.CadData(mh.LineCount, 15) = mh.WorkStyle - 39
                End If

                ' Column 11 keeps mh.SujikaiSyurui when MovedKabeDirection is 1. When it is 2, the
                ' values 1, 4 and 7 become 2, 5 and 8 and any other value is kept. A row from
                ' (100, 50) to (70, 50) with mh.SujikaiSyurui 4 stores 5.
                If MovedKabeDirection = 1 Then
                    mh.CadData(mh.LineCount, 11) = mh.SujikaiSyurui
                ElseIf mh.SujikaiSyurui = 1 Then
                    mh.CadData(mh.LineCount, 11) = 2
                ElseIf mh.SujikaiSyurui = 4 Then
                    mh.CadData(mh.LineCount, 11) = 5
                ElseIf mh.SujikaiSyurui = 7 Then
                    mh.CadData(mh.LineCount, 11) = 8
                Else
                    mh.CadData(mh.LineCount, 11) = mh.SujikaiSyurui
                End If
            Else
                ' Styles 8 to 17 store WorkStyle + 2 in column 7, giving 10 to 19, and choose
                ' column 10 from mh.KabeBairitu by exact comparison.
                mh.CadData(mh.LineCount, 7) = mh.WorkStyle + 2
                mh.CadData(mh.LineCount, 9) = mh.KabeBairitu
                ' The mapping is 0.5 to 20, 2.5 to 4, 4 and 5 both to 3, and 4.5 to 7. For 3.5 and
                ' for any unlisted value the result depends on MovedKabeDirection: 5 or 6 for 3.5,
                ' and 1 or 2 otherwise. A 3.5 row drawn from larger X to smaller X stores 6.
                If mh.KabeBairitu = 0.5 Then
                    mh.CadData(mh.LineCount, 10) = 20
                ElseIf mh.KabeBairitu = 2.5 Then
                    mh.CadData(mh.LineCount, 10) = 4
                ElseIf mh.KabeBairitu = 3.5 Then
                    If MovedKabeDirection = 1 Then
                        mh.CadData(mh.LineCount, 10) = 5
                    Else
                        mh.CadData(mh.LineCount, 10) = 6
                    End If
                ElseIf mh.KabeBairitu = 4 Then
                    mh.CadData(mh.LineCount, 10) = 3
                ElseIf mh.KabeBairitu = 4.5 Then
                    mh.CadData(mh.LineCount, 10) = 7
                ElseIf mh.KabeBairitu = 5 Then
                    mh.CadData(mh.LineCount, 10) = 3
                Else
                    If MovedKabeDirection = 1 Then
                        mh.CadData(mh.LineCount, 10) = 1
                    Else
                        mh.CadData(mh.LineCount, 10) = 2
                    End If
                End If
            End If

            ' The offset boxes are cleared only when the row was written. A jump to skp skips this
            ' and leaves the typed values in place.
            Text属性移動Ｘ.Text = ""
            Text属性移動Ｙ.Text = ""
' The success path and every rejected multiplier both land here. The status text, the flag reset,
' CheckKabeOverlap and the redraw run either way.
skp:
            Me.ToolStripStatusLabel1.Text = ml.ohz()

            ' When mh.SetugoKekkaKeisanCHK is set, it is cleared and mh.KanaHyojiCHK becomes 3.
            ' The three 金物 display menu items are unchecked, and they are disabled together with
            ' 金物数量一覧ToolStripMenuItem.
            If mh.SetugoKekkaKeisanCHK = True Then  '接合部の集計結果を計算する（集計結果トレース時）
                mh.SetugoKekkaKeisanCHK = False
                mh.KanaHyojiCHK = 3
                金物平面表示ToolStripMenuItem.Checked = False
                金物Ｎ値平面表示ToolStripMenuItem.Checked = False
                金物い平面表示無ToolStripMenuItem.Checked = False
                金物平面表示ToolStripMenuItem.Enabled = False
                金物Ｎ値平面表示ToolStripMenuItem.Enabled = False
                金物い平面表示無ToolStripMenuItem.Enabled = False
                金物数量一覧ToolStripMenuItem.Enabled = False
            End If

            ' CheckKabeOverlap runs after any new row is in mh.CadData, so the appended row is
            ' included.
            Call CheckKabeOverlap() '梁の接続面を設定する

            Call GamenSaihyoji()

            ' Unlike the input branch, this path re-enables ToolStrip1, and it leaves
            ' mh.IdoHukusyaChk unchanged.
            ToolStrip戻る.Enabled = True
            戻るToolStripMenuItem.Enabled = True
            Me.ToolStrip1.Enabled = True

            mh.HozonCHK = True
            mh.drawFlag = False

        ElseIf mh.WorkStyle = 6 Then
            ' With WorkSentakuSyile 0, and only when mh.SentakuZumiChk is True, rows are chosen by
            ' their column 9 value rather than by nearness to a point. Both coordinate pairs move
            ' by the offset, and the typed target coordinate is not used.
            If mh.WorkSentakuSyile = 0 Then  '面積多角形４つ指定の時
                If mh.SentakuZumiChk Then
                    For ii = 1 To mh.LineCount

                        ' Each row type has its own counter: type 2 is compared with
                        ' mh.SentakuKaku4Count, type 5 with mh.SentakuKaku3Count and type 500 with
                        ' mh.SentakuTakakuYukaCount.
                        If mh.CadData(ii, 8) = mh.Kaisu And mh.CadData(ii, 0) = 2 And mh.CadData(ii, 9) = mh.SentakuKaku4Count Then

                            mh.CadData(ii, 1) = mh.CadData(ii, 1) + ClickX
                            mh.CadData(ii, 2) = mh.CadData(ii, 2) + ClickY
                            mh.CadData(ii, 3) = mh.CadData(ii, 3) + ClickX
                            mh.CadData(ii, 4) = mh.CadData(ii, 4) + ClickY

                        ElseIf mh.CadData(ii, 8) = mh.Kaisu And mh.CadData(ii, 0) = 5 And mh.CadData(ii, 9) = mh.SentakuKaku3Count Then

                            mh.CadData(ii, 1) = mh.CadData(ii, 1) + ClickX
                            mh.CadData(ii, 2) = mh.CadData(ii, 2) + ClickY
                            mh.CadData(ii, 3) = mh.CadData(ii, 3) + ClickX
                            mh.CadData(ii, 4) = mh.CadData(ii, 4) + ClickY
                        ElseIf mh.CadData(ii, 8) = mh.Kaisu And mh.CadData(ii, 0) = 500 And mh.CadData(ii, 9) = mh.SentakuTakakuYukaCount Then

                            mh.CadData(ii, 1) = mh.CadData(ii, 1) + ClickX
                            mh.CadData(ii, 2) = mh.CadData(ii, 2) + ClickY
                            mh.CadData(ii, 3) = mh.CadData(ii, 3) + ClickX
                            mh.CadData(ii, 4) = mh.CadData(ii, 4) + ClickY

                            ' Type 500 rows also have ClickX and ClickY added to columns 12 and
                            ' 13.
                            mh.CadData(ii, 12) = mh.CadData(ii, 12) + ClickX
                            mh.CadData(ii, 13) = mh.CadData(ii, 13) + ClickY


                        End If
                    Next
                End If

            ElseIf mh.WorkSentakuSyile = 6 Then '面積多角形から壁改変
                If mh.SentakuZumiChk Then
                    For ii = 1 To mh.LineCount

                        ' WorkSentakuSyile 6 moves type 10 rows whose column 9 equals
                        ' mh.SentakuKaku4Count in the same way. Any other WorkSentakuSyile value
                        ' in WorkStyle 6 changes no data.
                        If mh.CadData(ii, 8) = mh.Kaisu And mh.CadData(ii, 0) = 10 And mh.CadData(ii, 9) = mh.SentakuKaku4Count Then

                            mh.CadData(ii, 1) = mh.CadData(ii, 1) + ClickX
                            mh.CadData(ii, 2) = mh.CadData(ii, 2) + ClickY
                            mh.CadData(ii, 3) = mh.CadData(ii, 3) + ClickX
                            mh.CadData(ii, 4) = mh.CadData(ii, 4) + ClickY

                        End If
                    Next
                End If
            End If
            戻るToolStripMenuItem.Enabled = True
            ' This branch enables the undo controls and sets mh.HozonCHK. It does not touch
            ' ToolStrip1, mh.drawFlag or mh.IdoHukusyaChk.
            ToolStrip戻る.Enabled = True
            mh.HozonCHK = True
        Else
            ' Every remaining mode appends ina rows from the imz buffer. When WorkStyle is 5 and
            ' ine is False, two copies are added, so the test counts ina twice. With 990 rows and
            ' ina 6 that makes 1002, which exceeds 1000, so the routine refuses and returns.
            If mh.LineCount + If(mh.WorkStyle = 5 And ine = False, ina * 2, ina) > 1000 Then
                MessageBox.Show(ml.ohx(), ml.ohy(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Panel属性移動.Visible = False
                mh.drawFlag = False
                Call GamenSaihyoji()
                Exit Sub
            End If
            ' In that case the unshifted imz rows, columns 0 to 15, are appended first.
            ' mh.LineCount grows before the shifted copy is written after them.
            If mh.WorkStyle = 5 And ine = False Then
                For i = 1 To ina
                    For ii = 0 To 15
                        mh.CadData(mh.LineCount + i, ii) = imz(i, ii)
                    Next
                Next
                mh.LineCount = mh.LineCount + ina
            End If
            ' imz is shifted in place, so after this routine the buffer holds the moved positions,
            ' not the originals.
            For i = 1 To ina

                imz(i, 1) = imz(i, 1) + ClickX
                imz(i, 3) = imz(i, 3) + ClickX

                imz(i, 2) = imz(i, 2) + ClickY
                imz(i, 4) = imz(i, 4) + ClickY

                ' For WorkStyle 5 with WorkSentakuSyile 0 or 6, column 9 is rewritten: types 2, 10
                ' and 21 take mh.Kaku4Count and type 5 takes mh.Kaku3Count. Every copied row of a
                ' type gets the same counter value, and no counter is advanced here.
                If (mh.WorkSentakuSyile = 0 Or mh.WorkSentakuSyile = 6) AndAlso mh.WorkStyle = 5 Then
                    If imz(i, 0) = 2 Or imz(i, 0) = 10 Or imz(i, 0) = 21 Then
                        imz(i, 9) = mh.Kaku4Count
                    ElseIf imz(i, 0) = 5 Then
                        imz(i, 9) = mh.Kaku3Count
                    End If
                End If

                ' Rows land at mh.LineCount + i, after any unshifted copy. mh.LineCount is raised
                ' once, after the loop.
                For ii = 0 To 15
                    mh.CadData(mh.LineCount + i, ii) = imz(i, ii)
                Next
            Next
            mh.LineCount = mh.LineCount + ina


            戻るToolStripMenuItem.Enabled = True
            ToolStrip戻る.Enabled = True
            Me.ToolStrip1.Enabled = True
            mh.HozonCHK = True
            mh.drawFlag = False
            mh.IdoHukusyaChk = False

            ' The status text depends on the selection mode: ml.oib() for WorkSentakuSyile 0 or 6,
            ' and ml.oic() for any other value.
            If mh.WorkSentakuSyile = 0 Or mh.WorkSentakuSyile = 6 Then
                Me.ToolStripStatusLabel1.Text = ml.oib()
            Else
                Me.ToolStripStatusLabel1.Text = ml.oic()
            End If

            ' Only WorkSentakuSyile 1 runs CompactDrawingTables after the rows are appended.
            If mh.WorkSentakuSyile = 1 Then
                ' DedupAfterMove is True only for the duration of CompactDrawingTables().
                DedupAfterMove = True
                Call CompactDrawingTables()
                DedupAfterMove = False
            End If
        End If

        ' Every path that reaches this point clears mh.SetugoKekkaKeisanCHK, redraws and hides
        ' Panel属性移動. The Exit Sub paths above skip these steps.
        mh.SetugoKekkaKeisanCHK = False
        Call GamenSaihyoji()

        Panel属性移動.Visible = False
    End Sub

End Class
