' Handles clicks from eleven toolbar items in one method, choosing the action from a property of
' the clicked item. Zoom cases change ma.mh.scaleFactor. Pan cases move GentenX or GentenY by a
' tenth of the view. After either, BoardPlanWidth, BoardPlanHeight and the view edges are rebuilt,
' the stored points (ptStart, ptSakuzu and the fields ipe, ipf and ipg) are mapped into pixels
' again, and a shared redraw follows. Other cases run a confirmation with a timer restart, an
' undo, a plain redraw or a control lockout, and most of them exit early. For WorkStyle 35, the
' points in ptSakuzu are divided by the old factor before the Select and multiplied back by the
' current factor afterwards, either in a zoom branch or in the Finally block, so every exit path
' leaves them in pixels.
Option Explicit On

Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Screen point set by the zoom cases from the first triangle corner (ino(0), inp(0)) or from
    ''' polyline vertex 1 (TakakuX(1), TakakuY(1)), after conversion by main_bord.PointToScreen. Pan
    ''' cases move it by the same pixel step as ptStart, so it stays on the same spot of the drawing
    ''' between calls.
    ''' </summary>
    Private ipe As Point
    ''' <summary>
    ''' Screen point of the first end (columns 1 and 2) of CadData row PickedCadRow, set by zoom
    ''' cases in WorkStyle 18. Pan cases shift it the same way as ipe.
    ''' </summary>
    Private ipf As Point
    ''' <summary>
    ''' Screen point of the second end (columns 3 and 4) of the same CadData row, kept in step with
    ''' ipf.
    ''' </summary>
    Private ipg As Point

    'メインタブ-表示-拡大縮小
    Private Sub ToolStrip標準_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStrip開く.Click, ToolStrip再表示.Click, ToolStrip戻る.Click, ToolStrip標準.Click, ToolStrip拡大１.Click, ToolStrip縮小.Click, ToolStrip拡大２.Click, ToolStrip上移動.Click, ToolStrip下移動.Click, ToolStrip左移動.Click, ToolStrip右移動.Click
        Dim リドロー禁止 As Boolean
        ' 始点X and 始点Y turn ptStart from board pixels back into plan units using the old factor and
        ' the old BoardPlanWidth and BoardPlanHeight. This must run before any case changes scaleFactor, because the zoom
        ' cases map the same plan point back with the new factor. For example, factor 0.02,
        ' ptStart.X 100 and 左端X -20000 give 始点X -15000. At factor 0.025 with 左端X -16000, ptStart.X
        ' then becomes 25.
        Dim 始点X As Single
        ' The Y form negates ptStart.Y and adds 上端Y, because plan Y grows upward and pixel Y grows
        ' downward. At factor 0.025 with ptStart.Y 250 and 上端Y 12000, 始点Y is -10000 + 12000 =
        ' 2000.
        Dim 始点Y As Single
        Dim 上端Y As Integer
        ' Holds the factor in force on entry, so a zoom step that leaves the allowed range can be
        ' undone exactly before exiting. The Finally block then multiplies WorkStyle 35 points by
        ' this same value and gives back their starting pixels.
        Dim 前倍率 As Double
        前倍率 = ma.mh.scaleFactor
        ' Becomes True once a zoom branch has multiplied the WorkStyle 35 points back into pixels,
        ' so the Finally block does not scale them a second time.
        Dim 作図点戻し済み As Boolean = False
        始点X = 0
        始点Y = 0
        ' These edges use BoardPlanWidth and BoardPlanHeight as they stand on entry. Those values
        ' must still match the factor in force, or 始点X and 始点Y will not name the plan point under
        ' ptStart.
        Dim 左端X As Integer
        左端X = Int((-BoardPlanWidth) / 2 - BoardPlanWidth * ma.mh.GentenX)
        上端Y = Int(BoardPlanHeight / 2 + BoardPlanHeight * ma.mh.GentenY)
        始点X = ma.mh.ptStart.X / ma.mh.scaleFactor + 左端X
        始点Y = -ma.mh.ptStart.Y / ma.mh.scaleFactor + 上端Y

        ' In WorkStyle 35, dividing by the old factor turns the pixel points into plan-scale
        ' lengths, so a new factor can be applied later. SutiNyurokuDataCount 2 touches points 0
        ' and 1, 3 adds point 2, and any other value takes points 0 to 3. For example, X 50 at
        ' factor 0.025 becomes 2000, and after a zoom to 0.03 it returns as 60.
        If ma.mh.WorkStyle = 35 Then
            ma.mh.ptSakuzu(0).X = ma.mh.ptSakuzu(0).X / ma.mh.scaleFactor
            ma.mh.ptSakuzu(0).Y = ma.mh.ptSakuzu(0).Y / ma.mh.scaleFactor
            ma.mh.ptSakuzu(1).X = ma.mh.ptSakuzu(1).X / ma.mh.scaleFactor
            ma.mh.ptSakuzu(1).Y = ma.mh.ptSakuzu(1).Y / ma.mh.scaleFactor
            If ma.mh.SutiNyurokuDataCount <> 2 Then
                ma.mh.ptSakuzu(2).X = ma.mh.ptSakuzu(2).X / ma.mh.scaleFactor
                ma.mh.ptSakuzu(2).Y = ma.mh.ptSakuzu(2).Y / ma.mh.scaleFactor
                If ma.mh.SutiNyurokuDataCount <> 3 Then
                    ma.mh.ptSakuzu(3).X = ma.mh.ptSakuzu(3).X / ma.mh.scaleFactor
                    ma.mh.ptSakuzu(3).Y = ma.mh.ptSakuzu(3).Y / ma.mh.scaleFactor
                End If
            End If
        End If

        ' Every Exit Sub inside the Try still runs the Finally block. That is how the early-exit
        ' cases put WorkStyle 35 points back into pixels.
        Try
        ' The case number is the value of a property of the clicked item, read by the name that
        ' ma.ml.kff() returns. Values with no case leave through Case Else.
        Select Case CallByName(sender, ma.ml.kff(), CallType.Get)
            Case 2
                ' While ijb is above zero this case does nothing except let the Finally block run.
                If ijb > 0 Then
                    Exit Sub
                End If
                ' The prompt appears only when 採用応力度表示Chk is True and Check布基礎概算 is unchecked, and
                ' answering No changes nothing. In every other state the same reset runs without
                ' asking: ListBox8 is hidden, 更新後の開始タイマー is called and HozonTime returns to 0.
                If ma.mh.採用応力度表示Chk = True And Check布基礎概算.Checked = False Then
                    Dim result As DialogResult
                    ' The text and caption come from ma.ml.nop() and ma.ml.noq(). Button1, the Yes
                    ' button, is the default.
                    result = MessageBox.Show(ma.ml.nop(), ma.ml.noq(), MessageBoxButtons.YesNo, _
                                          MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    '何が選択されたか調べる 
                    If result = DialogResult.Yes Then
                        'ListBox(8)の初期化
                        ListBox8.Visible = False
                        Call 更新後の開始タイマー()
                        ma.mh.HozonTime = 0
                    End If
                Else
                    'ListBox(8)の初期化
                    ListBox8.Visible = False
                    Call 更新後の開始タイマー()
                    ma.mh.HozonTime = 0
                End If
                ' Leaves before the redraw, so this case never repaints the board.
                Exit Sub
            Case 5
                ' Sets only the wait cursor and falls through to the shared redraw, with factor
                ' and origin unchanged.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                リドロー禁止 = True

            Case 6
                ' UndoLastStep handles this button on its own, and no redraw follows here.
                Call UndoLastStep()
                Exit Sub

            Case 7
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                ' The reset factor depends only on HyojunBairitu: 0 gives 0.023 and 2 gives 0.033.
                ' It is set directly, without the 0.01 to 0.08 range test that the step zooms
                ' apply.
                ma.mh.scaleFactor = (ma.mh.HyojunBairitu * 0.005) + 0.023

                ' Zeroing GentenX and GentenY puts the plan origin at the centre of the board,
                ' since 左端X becomes -BoardPlanWidth / 2.
                ma.mh.GentenX = 0
                ma.mh.GentenY = 0

                Dim i As Integer
                'スクロールバーの幅を求める
                If ma.mh.drawFlag = True Then
                    BoardPlanWidth = main_bord.Width
                    BoardPlanHeight = main_bord.Height
                    ' BoardPlanWidth and BoardPlanHeight become the board size in plan units, so 800 pixels at factor
                    ' 0.02 is 40000.
                    BoardPlanWidth = Int(BoardPlanWidth / ma.mh.scaleFactor)
                    BoardPlanHeight = Int(BoardPlanHeight / ma.mh.scaleFactor)
                    左端X = Int((-BoardPlanWidth) / 2 - BoardPlanWidth * ma.mh.GentenX)
                    上端Y = Int(BoardPlanHeight / 2 + BoardPlanHeight * ma.mh.GentenY)


                    ' Each WorkStyle picks which stored plan points to map into board pixels, as
                    ' (x - 左端X) * factor and (上端Y - y) * factor. For example, a 600-pixel-high
                    ' board at 0.025 gives BoardPlanHeight 24000 and 上端Y 12000 with GentenY 0, so
                    ' plan Y 2000 lands at pixel 250.
                    If ma.mh.WorkStyle = 7 Then

                        ' Sankaku 0 puts both ptStart and ipe on corner 0. Sankaku 1 keeps ipe on
                        ' corner 0 and moves ptStart to corner 1. Any other Sankaku value maps
                        ' nothing in this branch.
                        If ma.mh.Sankaku = 0 Then
                            '三角形の左上も対応
                            ma.mh.ptStart.X = (ino(0) - 左端X) * ma.mh.scaleFactor
                            ma.mh.ptStart.Y = (上端Y - inp(0)) * ma.mh.scaleFactor
                            '三角形の文字
                            ipe.X = (ino(0) - 左端X) * ma.mh.scaleFactor
                            ipe.Y = (上端Y - inp(0)) * ma.mh.scaleFactor
                            ' PointToScreen turns the board pixel into screen coordinates, the
                            ' form that ipe keeps; ptStart stays in board pixels.
                            ipe = main_bord.PointToScreen(ipe)
                        ElseIf ma.mh.Sankaku = 1 Then
                            ipe.X = (ino(0) - 左端X) * ma.mh.scaleFactor
                            ipe.Y = (上端Y - inp(0)) * ma.mh.scaleFactor
                            ipe = main_bord.PointToScreen(ipe)
                            ma.mh.ptStart.X = (ino(1) - 左端X) * ma.mh.scaleFactor
                            ma.mh.ptStart.Y = (上端Y - inp(1)) * ma.mh.scaleFactor
                        End If

                    ElseIf ma.mh.WorkStyle = 5 Or ma.mh.WorkStyle = 6 Then

                        '壁量確認計算
                        If ma.mh.WorkSentakuSyile = 0 Or ma.mh.WorkSentakuSyile = 6 Then
                            '存在壁の座標を求める

                            If ma.mh.SutiNyurokuData(16) = 0 Then
                                '壁量確認計算
                                For i = 1 To 4
                                    ' Each imz row i gives one segment, with its start at index
                                    ' 2i-2 and its end at 2i-1. These points are offset by DragStartX and
                                    ' DragStartY rather than by the view edges, and Y is negated so that
                                    ' plan up is screen up. Int rounds down, so a negative
                                    ' coordinate lands one pixel further out. Val gives 0 for text
                                    ' that does not begin with a number.
                                    ma.mh.ptSakuzu(i * 2 - 2).X = Int((Val(imz(i, 1)) - DragStartX) * ma.mh.scaleFactor)
                                    ' Y is negated after Int. With DragStartY 1000, factor 0.025
                                    ' and a text value of "3000", Int gives 50 and the stored Y is
                                    ' -50.
                                    ma.mh.ptSakuzu(i * 2 - 2).Y = -Int((Val(imz(i, 2)) - DragStartY) * ma.mh.scaleFactor)
                                    ma.mh.ptSakuzu(i * 2 - 1).X = Int((Val(imz(i, 3)) - DragStartX) * ma.mh.scaleFactor)
                                    ma.mh.ptSakuzu(i * 2 - 1).Y = -Int((Val(imz(i, 4)) - DragStartY) * ma.mh.scaleFactor)
                                Next
                            Else
                                '床倍率計算
                                For i = 1 To 3
                                    ' With SutiNyurokuData(16) not 0, three imz rows fill ptSakuzu
                                    ' 0 to 5, while the four-row branch fills 0 to 7. Any entries
                                    ' beyond those keep whatever they held.
                                    ma.mh.ptSakuzu(i * 2 - 2).X = Int((Val(imz(i, 1)) - DragStartX) * ma.mh.scaleFactor)
                                    ma.mh.ptSakuzu(i * 2 - 2).Y = -Int((Val(imz(i, 2)) - DragStartY) * ma.mh.scaleFactor)
                                    ma.mh.ptSakuzu(i * 2 - 1).X = Int((Val(imz(i, 3)) - DragStartX) * ma.mh.scaleFactor)
                                    ma.mh.ptSakuzu(i * 2 - 1).Y = -Int((Val(imz(i, 4)) - DragStartY) * ma.mh.scaleFactor)
                                Next
                            End If
                        Else
                            ' Outside WorkSentakuSyile 0 and 6, the row count comes from ina, so
                            ' segments 1 to ina fill ptSakuzu 0 to 2*ina-1. When ina is 0 or less,
                            ' no segment is mapped.
                            For i = 1 To ina
                                ma.mh.ptSakuzu(i * 2 - 2).X = Int((Val(imz(i, 1)) - DragStartX) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(i * 2 - 2).Y = -Int((Val(imz(i, 2)) - DragStartY) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(i * 2 - 1).X = Int((Val(imz(i, 3)) - DragStartX) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(i * 2 - 1).Y = -Int((Val(imz(i, 4)) - DragStartY) * ma.mh.scaleFactor)
                            Next
                        End If
                        ' ptStart is mapped from 始点X and 始点Y, the plan point it showed before the
                        ' change, so after the zoom it sits over the same spot of the drawing.
                        ma.mh.ptStart.X = (始点X - 左端X) * ma.mh.scaleFactor
                        ma.mh.ptStart.Y = (上端Y - 始点Y) * ma.mh.scaleFactor
                    ElseIf ma.mh.WorkStyle = 18 Then
                        ' Row PickedCadRow of CadData gives the two ends in columns 1 to 4, stored as text
                        ' and read through Val.
                        ipf.X = Int((Val(ma.mh.CadData(PickedCadRow, 1)) - 左端X) * ma.mh.scaleFactor)
                        ipf.Y = Int((上端Y - Val(ma.mh.CadData(PickedCadRow, 2))) * ma.mh.scaleFactor)
                        ' Unlike ipe, both ends pass through Int before the screen conversion, so
                        ' each pixel is rounded down.
                        ipf = main_bord.PointToScreen(ipf)
                        ipg.X = Int((Val(ma.mh.CadData(PickedCadRow, 3)) - 左端X) * ma.mh.scaleFactor)
                        ipg.Y = Int((上端Y - Val(ma.mh.CadData(PickedCadRow, 4))) * ma.mh.scaleFactor)
                        ipg = main_bord.PointToScreen(ipg)
                    ElseIf ma.mh.WorkStyle = 21 Or ma.mh.WorkStyle = 22 Or ma.mh.WorkStyle = 31 Then
                        ' ipe follows vertex 1 and ptStart follows vertex TakakuCount - 1, so with
                        ' TakakuCount 4 ptStart sits on TakakuX(3), TakakuY(3).
                        ipe.X = (ma.mh.TakakuX(1) - 左端X) * ma.mh.scaleFactor
                        ipe.Y = (上端Y - ma.mh.TakakuY(1)) * ma.mh.scaleFactor
                        ipe = main_bord.PointToScreen(ipe)

                        ma.mh.ptStart.X = (ma.mh.TakakuX(ma.mh.TakakuCount - 1) - 左端X) * ma.mh.scaleFactor
                        ma.mh.ptStart.Y = (上端Y - ma.mh.TakakuY(ma.mh.TakakuCount - 1)) * ma.mh.scaleFactor


                    ElseIf ma.mh.WorkStyle = 35 Then
                        ' The new factor turns the plan-scale values from the start of the method
                        ' back into pixels, which rescales these points about the board origin.
                        ' Setting 作図点戻し済み below keeps the Finally block from doing this a second
                        ' time.
                        ma.mh.ptSakuzu(0).X = ma.mh.ptSakuzu(0).X * ma.mh.scaleFactor
                        ma.mh.ptSakuzu(0).Y = ma.mh.ptSakuzu(0).Y * ma.mh.scaleFactor
                        ma.mh.ptSakuzu(1).X = ma.mh.ptSakuzu(1).X * ma.mh.scaleFactor
                        ma.mh.ptSakuzu(1).Y = ma.mh.ptSakuzu(1).Y * ma.mh.scaleFactor
                        If ma.mh.SutiNyurokuDataCount <> 2 Then
                            ma.mh.ptSakuzu(2).X = ma.mh.ptSakuzu(2).X * ma.mh.scaleFactor
                            ma.mh.ptSakuzu(2).Y = ma.mh.ptSakuzu(2).Y * ma.mh.scaleFactor
                            If ma.mh.SutiNyurokuDataCount <> 3 Then
                                ma.mh.ptSakuzu(3).X = ma.mh.ptSakuzu(3).X * ma.mh.scaleFactor
                                ma.mh.ptSakuzu(3).Y = ma.mh.ptSakuzu(3).Y * ma.mh.scaleFactor
                            End If
                        End If
                        作図点戻し済み = True

                    Else
                        ' A WorkStyle not listed above moves only ptStart back onto its plan
                        ' point.
                        ma.mh.ptStart.X = (始点X - 左端X) * ma.mh.scaleFactor
                        ma.mh.ptStart.Y = (上端Y - 始点Y) * ma.mh.scaleFactor
                    End If
                End If

                ' ToolStrip拡大２ is enabled again only when JikuHyoji is 0.
                If ma.mh.JikuHyoji = 0 Then
                    ToolStrip拡大２.Enabled = True
                End If
                リドロー禁止 = True
            Case 8
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                ' IdoKakuninCHK sets the direction of this item: True adds 0.005 and False
                ' subtracts it. A result above 0.08 or below 0.01 is discarded. The factor goes
                ' back to 前倍率 before Exit Sub, so the Finally block rescales WorkStyle 35 points
                ' with the unchanged factor and the view stays as it was. For example, 0.078 +
                ' 0.005 = 0.083 is rejected.
                If ma.mh.IdoKakuninCHK = True Then
                    ma.mh.scaleFactor = ma.mh.scaleFactor + 0.005F
                    If ma.mh.scaleFactor > 0.08 Then
                        ma.mh.scaleFactor = 前倍率
                        Exit Sub
                    End If
                Else
                    ma.mh.scaleFactor = ma.mh.scaleFactor - 0.005F
                    If ma.mh.scaleFactor < 0.01 Then
                        ma.mh.scaleFactor = 前倍率
                        Exit Sub
                    End If
                End If


                Dim i As Integer
                'スクロールバーの幅を求める
                If ma.mh.drawFlag = True Then
                    ' From here the steps match case 7 after its reset, but with the stepped
                    ' factor and with GentenX and GentenY unchanged. Those stay fractions of the
                    ' board size, so the plan centre, -BoardPlanWidth * GentenX, moves with the
                    ' factor unless GentenX is 0. With GentenX 0.1 on an 800-pixel board, the
                    ' centre is -4000 at 0.02 and -3200 at 0.025.
                    BoardPlanWidth = main_bord.Width
                    BoardPlanHeight = main_bord.Height

                    BoardPlanWidth = Int(BoardPlanWidth / ma.mh.scaleFactor)
                    BoardPlanHeight = Int(BoardPlanHeight / ma.mh.scaleFactor)
                    左端X = Int((-BoardPlanWidth) / 2 - BoardPlanWidth * ma.mh.GentenX)
                    上端Y = Int(BoardPlanHeight / 2 + BoardPlanHeight * ma.mh.GentenY)

                    If ma.mh.WorkStyle = 7 Then

                        If ma.mh.Sankaku = 0 Then
                            '三角形の左上も対応
                            ma.mh.ptStart.X = (ino(0) - 左端X) * ma.mh.scaleFactor
                            ma.mh.ptStart.Y = (上端Y - inp(0)) * ma.mh.scaleFactor
                            '三角形の文字
                            ipe.X = (ino(0) - 左端X) * ma.mh.scaleFactor
                            ipe.Y = (上端Y - inp(0)) * ma.mh.scaleFactor
                            ipe = main_bord.PointToScreen(ipe)
                        ElseIf ma.mh.Sankaku = 1 Then
                            ipe.X = (ino(0) - 左端X) * ma.mh.scaleFactor
                            ipe.Y = (上端Y - inp(0)) * ma.mh.scaleFactor
                            ipe = main_bord.PointToScreen(ipe)
                            ma.mh.ptStart.X = (ino(1) - 左端X) * ma.mh.scaleFactor
                            ma.mh.ptStart.Y = (上端Y - inp(1)) * ma.mh.scaleFactor
                        End If

                    ElseIf ma.mh.WorkStyle = 5 Or ma.mh.WorkStyle = 6 Then

                        '壁量確認計算
                        If ma.mh.WorkSentakuSyile = 0 Or ma.mh.WorkSentakuSyile = 6 Then
                            '存在壁の座標を求める

                            If ma.mh.SutiNyurokuData(16) = 0 Then
                                '壁量確認計算
                                For i = 1 To 4
                                    ma.mh.ptSakuzu(i * 2 - 2).X = Int((Val(imz(i, 1)) - DragStartX) * ma.mh.scaleFactor)
                                    ma.mh.ptSakuzu(i * 2 - 2).Y = -Int((Val(imz(i, 2)) - DragStartY) * ma.mh.scaleFactor)
                                    ma.mh.ptSakuzu(i * 2 - 1).X = Int((Val(imz(i, 3)) - DragStartX) * ma.mh.scaleFactor)
                                    ma.mh.ptSakuzu(i * 2 - 1).Y = -Int((Val(imz(i, 4)) - DragStartY) * ma.mh.scaleFactor)
                                Next
                            Else
                                '床倍率計算
                                For i = 1 To 3
                                    ma.mh.ptSakuzu(i * 2 - 2).X = Int((Val(imz(i, 1)) - DragStartX) * ma.mh.scaleFactor)
                                    ma.mh.ptSakuzu(i * 2 - 2).Y = -Int((Val(imz(i, 2)) - DragStartY) * ma.mh.scaleFactor)
                                    ma.mh.ptSakuzu(i * 2 - 1).X = Int((Val(imz(i, 3)) - DragStartX) * ma.mh.scaleFactor)
                                    ma.mh.ptSakuzu(i * 2 - 1).Y = -Int((Val(imz(i, 4)) - DragStartY) * ma.mh.scaleFactor)
                                Next
                            End If
                        Else
                            For i = 1 To ina
                                ma.mh.ptSakuzu(i * 2 - 2).X = Int((Val(imz(i, 1)) - DragStartX) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(i * 2 - 2).Y = -Int((Val(imz(i, 2)) - DragStartY) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(i * 2 - 1).X = Int((Val(imz(i, 3)) - DragStartX) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(i * 2 - 1).Y = -Int((Val(imz(i, 4)) - DragStartY) * ma.mh.scaleFactor)
                            Next
                        End If
                        ma.mh.ptStart.X = (始点X - 左端X) * ma.mh.scaleFactor
                        ma.mh.ptStart.Y = (上端Y - 始点Y) * ma.mh.scaleFactor
                    ElseIf ma.mh.WorkStyle = 18 Then
                        ipf.X = Int((Val(ma.mh.CadData(PickedCadRow, 1)) - 左端X) * ma.mh.scaleFactor)
                        ipf.Y = Int((上端Y - Val(ma.mh.CadData(PickedCadRow, 2))) * ma.mh.scaleFactor)
                        ipf = main_bord.PointToScreen(ipf)
                        ipg.X = Int((Val(ma.mh.CadData(PickedCadRow, 3)) - 左端X) * ma.mh.scaleFactor)
                        ipg.Y = Int((上端Y - Val(ma.mh.CadData(PickedCadRow, 4))) * ma.mh.scaleFactor)
                        ipg = main_bord.PointToScreen(ipg)
                    ElseIf ma.mh.WorkStyle = 21 Or ma.mh.WorkStyle = 22 Or ma.mh.WorkStyle = 31 Then
                        ipe.X = (ma.mh.TakakuX(1) - 左端X) * ma.mh.scaleFactor
                        ipe.Y = (上端Y - ma.mh.TakakuY(1)) * ma.mh.scaleFactor
                        ipe = main_bord.PointToScreen(ipe)

                        ma.mh.ptStart.X = (ma.mh.TakakuX(ma.mh.TakakuCount - 1) - 左端X) * ma.mh.scaleFactor
                        ma.mh.ptStart.Y = (上端Y - ma.mh.TakakuY(ma.mh.TakakuCount - 1)) * ma.mh.scaleFactor

                    ElseIf ma.mh.WorkStyle = 35 Then
                        ma.mh.ptSakuzu(0).X = ma.mh.ptSakuzu(0).X * ma.mh.scaleFactor
                        ma.mh.ptSakuzu(0).Y = ma.mh.ptSakuzu(0).Y * ma.mh.scaleFactor
                        ma.mh.ptSakuzu(1).X = ma.mh.ptSakuzu(1).X * ma.mh.scaleFactor
                        ma.mh.ptSakuzu(1).Y = ma.mh.ptSakuzu(1).Y * ma.mh.scaleFactor
                        If ma.mh.SutiNyurokuDataCount <> 2 Then
                            ma.mh.ptSakuzu(2).X = ma.mh.ptSakuzu(2).X * ma.mh.scaleFactor
                            ma.mh.ptSakuzu(2).Y = ma.mh.ptSakuzu(2).Y * ma.mh.scaleFactor
                            If ma.mh.SutiNyurokuDataCount <> 3 Then
                                ma.mh.ptSakuzu(3).X = ma.mh.ptSakuzu(3).X * ma.mh.scaleFactor
                                ma.mh.ptSakuzu(3).Y = ma.mh.ptSakuzu(3).Y * ma.mh.scaleFactor
                            End If
                        End If
                        作図点戻し済み = True


                    Else
                        ma.mh.ptStart.X = (始点X - 左端X) * ma.mh.scaleFactor
                        ma.mh.ptStart.Y = (上端Y - 始点Y) * ma.mh.scaleFactor
                    End If
                End If


                リドロー禁止 = True
            Case 9
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                ' Mirror of case 8. With IdoKakuninCHK True this item subtracts 0.005, otherwise
                ' it adds 0.005, under the same 0.01 to 0.08 limits and with the same restore of
                ' 前倍率 before exiting.
                If ma.mh.IdoKakuninCHK = True Then
                    ma.mh.scaleFactor = ma.mh.scaleFactor - 0.005F
                    If ma.mh.scaleFactor < 0.01 Then
                        ma.mh.scaleFactor = 前倍率
                        Exit Sub
                    End If
                Else
                    ma.mh.scaleFactor = ma.mh.scaleFactor + 0.005F
                    If ma.mh.scaleFactor > 0.08 Then
                        ma.mh.scaleFactor = 前倍率
                        Exit Sub
                    End If
                End If

                Dim i As Integer
                'スクロールバーの幅を求める
                If ma.mh.drawFlag = True Then
                    ' Same rebuild of plan size, edges and stored points as in cases 7 and 8. A
                    ' change to the mapping in one of the three copies must be made in the others
                    ' too, or the zoom directions will place points differently.
                    BoardPlanWidth = main_bord.Width
                    BoardPlanHeight = main_bord.Height
                    BoardPlanWidth = Int(BoardPlanWidth / ma.mh.scaleFactor)
                    BoardPlanHeight = Int(BoardPlanHeight / ma.mh.scaleFactor)
                    左端X = Int((-BoardPlanWidth) / 2 - BoardPlanWidth * ma.mh.GentenX)
                    上端Y = Int(BoardPlanHeight / 2 + BoardPlanHeight * ma.mh.GentenY)

                    If ma.mh.WorkStyle = 7 Then
                        If ma.mh.Sankaku = 0 Then
                            '三角形の左上も対応
                            ma.mh.ptStart.X = (ino(0) - 左端X) * ma.mh.scaleFactor
                            ma.mh.ptStart.Y = (上端Y - inp(0)) * ma.mh.scaleFactor
                            '三角形の文字
                            ipe.X = (ino(0) - 左端X) * ma.mh.scaleFactor
                            ipe.Y = (上端Y - inp(0)) * ma.mh.scaleFactor
                            ipe = main_bord.PointToScreen(ipe)
                        ElseIf ma.mh.Sankaku = 1 Then
                            ipe.X = (ino(0) - 左端X) * ma.mh.scaleFactor
                            ipe.Y = (上端Y - inp(0)) * ma.mh.scaleFactor
                            ipe = main_bord.PointToScreen(ipe)
                            ma.mh.ptStart.X = (ino(1) - 左端X) * ma.mh.scaleFactor
                            ma.mh.ptStart.Y = (上端Y - inp(1)) * ma.mh.scaleFactor
                        End If

                    ElseIf ma.mh.WorkStyle = 5 Or ma.mh.WorkStyle = 6 Then
                        '壁量確認計算
                        If ma.mh.WorkSentakuSyile = 0 Or ma.mh.WorkSentakuSyile = 6 Then
                            '存在壁の座標を求める

                            If ma.mh.SutiNyurokuData(16) = 0 Then
                                '壁量確認計算
                                For i = 1 To 4
                                    ma.mh.ptSakuzu(i * 2 - 2).X = Int((Val(imz(i, 1)) - DragStartX) * ma.mh.scaleFactor)
                                    ma.mh.ptSakuzu(i * 2 - 2).Y = -Int((Val(imz(i, 2)) - DragStartY) * ma.mh.scaleFactor)
                                    ma.mh.ptSakuzu(i * 2 - 1).X = Int((Val(imz(i, 3)) - DragStartX) * ma.mh.scaleFactor)
                                    ma.mh.ptSakuzu(i * 2 - 1).Y = -Int((Val(imz(i, 4)) - DragStartY) * ma.mh.scaleFactor)
                                Next
                            Else
                                '床倍率計算
                                For i = 1 To 3
                                    ma.mh.ptSakuzu(i * 2 - 2).X = Int((Val(imz(i, 1)) - DragStartX) * ma.mh.scaleFactor)
                                    ma.mh.ptSakuzu(i * 2 - 2).Y = -Int((Val(imz(i, 2)) - DragStartY) * ma.mh.scaleFactor)
                                    ma.mh.ptSakuzu(i * 2 - 1).X = Int((Val(imz(i, 3)) - DragStartX) * ma.mh.scaleFactor)
                                    ma.mh.ptSakuzu(i * 2 - 1).Y = -Int((Val(imz(i, 4)) - DragStartY) * ma.mh.scaleFactor)
                                Next
                            End If
                        Else
                            For i = 1 To ina
                                ma.mh.ptSakuzu(i * 2 - 2).X = Int((Val(imz(i, 1)) - DragStartX) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(i * 2 - 2).Y = -Int((Val(imz(i, 2)) - DragStartY) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(i * 2 - 1).X = Int((Val(imz(i, 3)) - DragStartX) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(i * 2 - 1).Y = -Int((Val(imz(i, 4)) - DragStartY) * ma.mh.scaleFactor)
                            Next
                        End If
                        ma.mh.ptStart.X = (始点X - 左端X) * ma.mh.scaleFactor
                        ma.mh.ptStart.Y = (上端Y - 始点Y) * ma.mh.scaleFactor
                    ElseIf ma.mh.WorkStyle = 18 Then
                        ipf.X = Int((Val(ma.mh.CadData(PickedCadRow, 1)) - 左端X) * ma.mh.scaleFactor)
                        ipf.Y = Int((上端Y - Val(ma.mh.CadData(PickedCadRow, 2))) * ma.mh.scaleFactor)
                        ipf = main_bord.PointToScreen(ipf)
                        ipg.X = Int((Val(ma.mh.CadData(PickedCadRow, 3)) - 左端X) * ma.mh.scaleFactor)
                        ipg.Y = Int((上端Y - Val(ma.mh.CadData(PickedCadRow, 4))) * ma.mh.scaleFactor)
                        ipg = main_bord.PointToScreen(ipg)
                    ElseIf ma.mh.WorkStyle = 21 Or ma.mh.WorkStyle = 22 Or ma.mh.WorkStyle = 31 Then
                        ipe.X = (ma.mh.TakakuX(1) - 左端X) * ma.mh.scaleFactor
                        ipe.Y = (上端Y - ma.mh.TakakuY(1)) * ma.mh.scaleFactor
                        ipe = main_bord.PointToScreen(ipe)

                        ma.mh.ptStart.X = (ma.mh.TakakuX(ma.mh.TakakuCount - 1) - 左端X) * ma.mh.scaleFactor
                        ma.mh.ptStart.Y = (上端Y - ma.mh.TakakuY(ma.mh.TakakuCount - 1)) * ma.mh.scaleFactor

                    ElseIf ma.mh.WorkStyle = 35 Then
                        ma.mh.ptSakuzu(0).X = ma.mh.ptSakuzu(0).X * ma.mh.scaleFactor
                        ma.mh.ptSakuzu(0).Y = ma.mh.ptSakuzu(0).Y * ma.mh.scaleFactor
                        ma.mh.ptSakuzu(1).X = ma.mh.ptSakuzu(1).X * ma.mh.scaleFactor
                        ma.mh.ptSakuzu(1).Y = ma.mh.ptSakuzu(1).Y * ma.mh.scaleFactor
                        If ma.mh.SutiNyurokuDataCount <> 2 Then
                            ma.mh.ptSakuzu(2).X = ma.mh.ptSakuzu(2).X * ma.mh.scaleFactor
                            ma.mh.ptSakuzu(2).Y = ma.mh.ptSakuzu(2).Y * ma.mh.scaleFactor
                            If ma.mh.SutiNyurokuDataCount <> 3 Then
                                ma.mh.ptSakuzu(3).X = ma.mh.ptSakuzu(3).X * ma.mh.scaleFactor
                                ma.mh.ptSakuzu(3).Y = ma.mh.ptSakuzu(3).Y * ma.mh.scaleFactor
                            End If
                        End If
                        作図点戻し済み = True

                    Else
                        ma.mh.ptStart.X = (始点X - 左端X) * ma.mh.scaleFactor
                        ma.mh.ptStart.Y = (上端Y - 始点Y) * ma.mh.scaleFactor
                    End If
                End If
                リドロー禁止 = True
            Case 10
                ' Only switches controls and then skips the redraw below. No step in this method
                ' turns these controls back on.
                ToolStrip拡大２.Checked = True
                GroupBox1.Enabled = False
                GroupBox2.Enabled = False
                List室名一覧.Enabled = False
                ToolStrip1.Enabled = False
                Exit Sub

            Case 11
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                If ma.mh.IdoKakuninCHK = True Then
                    ma.mh.GentenY = ma.mh.GentenY + 0.1
                    ' Only BoardPlanHeight is refreshed here, from the current factor, for the
                    ' limit test; neither edge is kept.
                    BoardPlanHeight = Int(main_bord.Height / ma.mh.scaleFactor)

                    ' The new top edge in plan units may not pass 60000. If it would, GentenY is
                    ' put back and nothing is redrawn. With BoardPlanHeight 30000 and GentenY 0.1 the top edge
                    ' is 15000 + 3000 = 18000.
                    If Int(BoardPlanHeight / 2 + BoardPlanHeight * ma.mh.GentenY) > 60000 Then
                        ma.mh.GentenY = ma.mh.GentenY - 0.1
                        Exit Sub
                    Else
                        ' Raising GentenY by 0.1 lifts 上端Y by a tenth of BoardPlanHeight. At the
                        ' current factor that is about a tenth of main_bord.Height in pixels, so
                        ' the stored points move down by that amount to stay on the same plan
                        ' spots. On a 600-pixel board the step is 60 pixels.
                        If ma.mh.drawFlag = True Then
                            ma.mh.ptStart.Y = ma.mh.ptStart.Y + main_bord.Height * 0.1
                            ' All three screen points move on every pan, whatever the WorkStyle,
                            ' so whichever one the current mode uses stays aligned with ptStart.
                            ipe.Y = ipe.Y + main_bord.Height * 0.1
                            ipf.Y = ipf.Y + main_bord.Height * 0.1
                            ipg.Y = ipg.Y + main_bord.Height * 0.1
                        End If
                    End If
                Else
                    ' With IdoKakuninCHK False the step runs the other way. GentenY falls by 0.1,
                    ' and the bottom edge, 上端Y minus BoardPlanHeight, may not go below -60000.
                    ' With BoardPlanHeight 30000 and GentenY -1.6 that edge is -15000 - 48000 =
                    ' -63000, so the step is undone.
                    ma.mh.GentenY = ma.mh.GentenY - 0.1
                    BoardPlanHeight = Int(main_bord.Height / ma.mh.scaleFactor)

                    If Int(-BoardPlanHeight / 2 + BoardPlanHeight * ma.mh.GentenY) < -60000 Then
                        ma.mh.GentenY = ma.mh.GentenY + 0.1
                        Exit Sub
                    Else
                        If ma.mh.drawFlag = True Then
                            ma.mh.ptStart.Y = ma.mh.ptStart.Y - main_bord.Height * 0.1
                            ipe.Y = ipe.Y - main_bord.Height * 0.1
                            ipf.Y = ipf.Y - main_bord.Height * 0.1
                            ipg.Y = ipg.Y - main_bord.Height * 0.1
                        End If
                    End If
                End If

                リドロー禁止 = True
            Case 12
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                If ma.mh.IdoKakuninCHK = True Then
                    ' Mirror of case 11, with IdoKakuninCHK swapping the direction. The 60000
                    ' limits and the pixel shift of a tenth of the board height are the same.
                    ma.mh.GentenY = ma.mh.GentenY - 0.1
                    BoardPlanHeight = Int(main_bord.Height / ma.mh.scaleFactor)

                    If Int(-BoardPlanHeight / 2 + BoardPlanHeight * ma.mh.GentenY) < -60000 Then
                        ma.mh.GentenY = ma.mh.GentenY + 0.1
                        Exit Sub
                    Else
                        If ma.mh.drawFlag = True Then
                            ma.mh.ptStart.Y = ma.mh.ptStart.Y - main_bord.Height * 0.1
                            ipe.Y = ipe.Y - main_bord.Height * 0.1
                            ipf.Y = ipf.Y - main_bord.Height * 0.1
                            ipg.Y = ipg.Y - main_bord.Height * 0.1
                        End If
                    End If
                Else
                    ma.mh.GentenY = ma.mh.GentenY + 0.1
                    BoardPlanHeight = Int(main_bord.Height / ma.mh.scaleFactor)

                    If Int(BoardPlanHeight / 2 + BoardPlanHeight * ma.mh.GentenY) > 60000 Then
                        ma.mh.GentenY = ma.mh.GentenY - 0.1
                        Exit Sub
                    Else
                        If ma.mh.drawFlag = True Then
                            ma.mh.ptStart.Y = ma.mh.ptStart.Y + main_bord.Height * 0.1
                            ipe.Y = ipe.Y + main_bord.Height * 0.1
                            ipf.Y = ipf.Y + main_bord.Height * 0.1
                            ipg.Y = ipg.Y + main_bord.Height * 0.1
                        End If
                    End If
                End If

                リドロー禁止 = True
            Case 13
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                If ma.mh.IdoKakuninCHK = True Then
                    ' Raising GentenX by 0.1 lowers 左端X by a tenth of BoardPlanWidth, and the left
                    ' edge may not go below -60000. With BoardPlanWidth 40000 and GentenX 1.1 the
                    ' edge is -20000 - 44000 = -64000, so the step is undone. When the step is
                    ' kept, x - 左端X grows, so the stored points move right by a tenth of
                    ' main_bord.Width.
                    ma.mh.GentenX = ma.mh.GentenX + 0.1
                    BoardPlanWidth = Int(main_bord.Width / ma.mh.scaleFactor)
                    If Int(-BoardPlanWidth / 2 - BoardPlanWidth * ma.mh.GentenX) < -60000 Then
                        ma.mh.GentenX = ma.mh.GentenX - 0.1
                        Exit Sub
                    Else
                        If ma.mh.drawFlag = True Then
                            ma.mh.ptStart.X = ma.mh.ptStart.X + main_bord.Width * 0.1
                            ipe.X = ipe.X + main_bord.Width * 0.1
                            ipf.X = ipf.X + main_bord.Width * 0.1
                            ipg.X = ipg.X + main_bord.Width * 0.1
                        End If
                    End If
                Else
                    ' Lowering GentenX moves the right edge, BoardPlanWidth / 2 - BoardPlanWidth *
                    ' GentenX, which may not pass 60000, and shifts the stored points left by a
                    ' tenth of the board width.
                    ma.mh.GentenX = ma.mh.GentenX - 0.1
                    BoardPlanWidth = Int(main_bord.Width / ma.mh.scaleFactor)
                    If Int(BoardPlanWidth / 2 - BoardPlanWidth * ma.mh.GentenX) > 60000 Then
                        ma.mh.GentenX = ma.mh.GentenX + 0.1
                        Exit Sub
                    Else
                        If ma.mh.drawFlag = True Then
                            ma.mh.ptStart.X = ma.mh.ptStart.X - main_bord.Width * 0.1
                            ipe.X = ipe.X - main_bord.Width * 0.1
                            ipf.X = ipf.X - main_bord.Width * 0.1
                            ipg.X = ipg.X - main_bord.Width * 0.1
                        End If
                    End If
                End If
                リドロー禁止 = True
            Case 14
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' Mirror of case 13, with the direction of the horizontal step swapped by
                ' IdoKakuninCHK and the same edge limits.
                If ma.mh.IdoKakuninCHK = True Then
                    ma.mh.GentenX = ma.mh.GentenX - 0.1
                    BoardPlanWidth = Int(main_bord.Width / ma.mh.scaleFactor)
                    If Int(BoardPlanWidth / 2 - BoardPlanWidth * ma.mh.GentenX) > 60000 Then
                        ma.mh.GentenX = ma.mh.GentenX + 0.1
                        Exit Sub
                    Else
                        If ma.mh.drawFlag = True Then
                            ma.mh.ptStart.X = ma.mh.ptStart.X - main_bord.Width * 0.1
                            ipe.X = ipe.X - main_bord.Width * 0.1
                            ipf.X = ipf.X - main_bord.Width * 0.1
                            ipg.X = ipg.X - main_bord.Width * 0.1
                        End If
                    End If
                Else
                    ma.mh.GentenX = ma.mh.GentenX + 0.1
                    BoardPlanWidth = Int(main_bord.Width / ma.mh.scaleFactor)
                    If Int(-BoardPlanWidth / 2 - BoardPlanWidth * ma.mh.GentenX) < -60000 Then
                        ma.mh.GentenX = ma.mh.GentenX - 0.1
                        Exit Sub
                    Else
                        If ma.mh.drawFlag = True Then
                            ma.mh.ptStart.X = ma.mh.ptStart.X + main_bord.Width * 0.1
                            ipe.X = ipe.X + main_bord.Width * 0.1
                            ipf.X = ipf.X + main_bord.Width * 0.1
                            ipg.X = ipg.X + main_bord.Width * 0.1
                        End If
                    End If
                End If
                リドロー禁止 = True
            Case Else
                ' Leaves at once, but the Finally block still rescales WorkStyle 35 points.
                Exit Sub
        End Select
        Finally
            ' Points not yet multiplied back are returned to board pixels with the current factor.
            If ma.mh.WorkStyle = 35 And Not 作図点戻し済み Then
                ma.mh.ptSakuzu(0).X = ma.mh.ptSakuzu(0).X * ma.mh.scaleFactor
                ma.mh.ptSakuzu(0).Y = ma.mh.ptSakuzu(0).Y * ma.mh.scaleFactor
                ma.mh.ptSakuzu(1).X = ma.mh.ptSakuzu(1).X * ma.mh.scaleFactor
                ma.mh.ptSakuzu(1).Y = ma.mh.ptSakuzu(1).Y * ma.mh.scaleFactor
                If ma.mh.SutiNyurokuDataCount <> 2 Then
                    ma.mh.ptSakuzu(2).X = ma.mh.ptSakuzu(2).X * ma.mh.scaleFactor
                    ma.mh.ptSakuzu(2).Y = ma.mh.ptSakuzu(2).Y * ma.mh.scaleFactor
                    If ma.mh.SutiNyurokuDataCount <> 3 Then
                        ma.mh.ptSakuzu(3).X = ma.mh.ptSakuzu(3).X * ma.mh.scaleFactor
                        ma.mh.ptSakuzu(3).Y = ma.mh.ptSakuzu(3).Y * ma.mh.scaleFactor
                    End If
                End If
            End If
        End Try

        '全体記述にする
        ma.mh.ptEnd.X = -500000
        ma.mh.ptEnd.Y = -500000
        '条件判断による変化

        If ma.mh.JikuHyoji = 0 Then

            ' The full redraw and the labels run only when JikuHyoji is 0. Otherwise only the
            ' frame view is redrawn by DrawJikugumiView.
            Call GamenSaihyoji()

            ' These overlays run after GamenSaihyoji, in that order. WorkStyle 21, 22 and 31
            ' redraw the polyline, and WorkStyle 7 calls tpe only when Sankaku is 1.
            If ma.mh.WorkStyle = 21 Or ma.mh.WorkStyle = 22 Or ma.mh.WorkStyle = 31 Then
                DrawTakakuPolyline()
            ElseIf ma.mh.WorkStyle = 7 Then

                If ma.mh.Sankaku = 1 Then
                    tpe()

                End If
            End If
        Else
            DrawJikugumiView()
        End If
        リドロー禁止 = False

        ' Early exits after a wait cursor was set, such as a rejected zoom or pan step, do not
        ' reach this line.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

End Class
