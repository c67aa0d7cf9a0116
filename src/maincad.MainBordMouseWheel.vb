' Handles the wheel on main_bord. With only Shift held it moves the view vertically by a tenth of
' the board, with only Control it moves it horizontally, and otherwise it zooms mh.scaleFactor in
' steps of 0.005 within 0.01 to 0.08. World and board coordinates are linked through Genten_XMin
' and Genten_YMin, the world values at the board's left and top edges: board x = (worldX -
' Genten_XMin) * scale and board y = (Genten_YMin - worldY) * scale. When mh.drawFlag is set, the
' in-progress points held in mh and in this class's fields are shifted or re-projected by
' mh.WorkStyle so they stay on their drawing positions. A step that would pass a limit is undone
' and ends the handler before any redraw; otherwise the board is redrawn and some modes add an
' overlay.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Held in screen coordinates, since the zoom branches pass it through main_bord.PointToScreen;
    ''' panning shifts it by the same pixel offset as mh.ptStart.
    ''' </summary>
    Private ptBc4 As Point
    ''' <summary>
    ''' Read through Val, so a cell may hold text or a number; a row uses columns 1 and 2 as one
    ''' point and 3 and 4 as the next, and index 0 is not read here.
    ''' </summary>
    Private kabe_data(4, 4) As Object
    ''' <summary>
    ''' Board height in world units, the pixel height divided by mh.scaleFactor; the branches below
    ''' refresh it, and the first conversion in the handler reads whatever value it last held.
    ''' </summary>
    Private CadHeight As Integer
    Private CadWidth As Integer
    ''' <summary>
    ''' Subtracted from the kabe_data X values before scaling, so wall points come out relative to
    ''' this value rather than to Genten_XMin; Short_start does the same for Y.
    ''' </summary>
    Private Long_start As Single
    Private Short_start As Single
    ''' <summary>
    ''' Screen coordinates of the two ends of mh.CadData row CadDataX, re-projected in mode 18 and
    ''' shifted on pan.
    ''' </summary>
    Private ptBc5 As Point
    Private ptBc6 As Point
    ''' <summary>
    ''' Two world points, indices 0 and 1, re-projected in mode 7; X is Object, so its arithmetic
    ''' converts at run time, while Y is Single.
    ''' </summary>
    Private CadDataKariX(1) As Object
    Private CadDataKariY(1) As Single
    ''' <summary>
    ''' Row of mh.CadData whose columns 1 to 4 give ptBc5 and ptBc6.
    ''' </summary>
    Private CadDataX As Integer
    ''' <summary>
    ''' Number of kabe_data rows re-projected when WorkSentakuSyile is neither 0 nor 6.
    ''' </summary>
    Private wmax As Integer

    '**********************************************************************************
    '                       ホイールボタンの処理
    '　　引数      : ByVal sender As System.Object
    '               ByVal e As System.Windows.Forms.MouseEventArgs
    '　　戻り値    :
    '**********************************************************************************
    Private Sub main_bord_MouseWheel(ByVal sender As Object, _
             ByVal e As System.Windows.Forms.MouseEventArgs) Handles main_bord.MouseWheel

        ' Holds the exact previous scale so that an out-of-range zoom step can put it back.
        Dim temp As Double = mh.scaleFactor
        Dim CX, CY As Single
        Dim Genten_XMin, Genten_YMin As Integer      'X,Y原点数値

        CX = 0 : CY = 0

        'X,Y原点数値の取得
        Genten_XMin = Int(-CadWidth / 2 - CadWidth * mh.GentenX)
        Genten_YMin = Int(CadHeight / 2 + CadHeight * mh.GentenY)

        ' This is the inverse of the board mapping at the old scale, e.g. ptStart.X 400, scale
        ' 0.02 and Genten_XMin -20000 give CX 0; the zoom branches map CX, CY back at the new
        ' scale so that point keeps its place.
        CX = mh.ptStart.X / mh.scaleFactor + Genten_XMin
        CY = -mh.ptStart.Y / mh.scaleFactor + Genten_YMin

        ' The keys are compared with = rather than tested bit by bit, so Shift with Control, or
        ' with any other modifier, counts as neither and the wheel zooms; the If() repeats the
        ' zoom range test for the wheel's direction.
        If mh.WorkStyle = 35 AndAlso mh.drawFlag = True AndAlso
            Control.ModifierKeys <> Keys.Shift AndAlso Control.ModifierKeys <> Keys.Control AndAlso
            If(e.Delta < 0, Not (mh.scaleFactor - 0.005F < 0.01), Not (mh.scaleFactor + 0.005F > 0.08)) Then
            ' In mode 35 the construction points are divided by the old scale here, only when a
            ' zoom step within range will redraw them with drawFlag True, and multiplied
            ' by the new scale in the zoom branches below, which rescales them about the board
            ' origin. With SutiNyurokuDataCount 2 only points 0 and 1 are touched, with 3 points 0
            ' to 2, otherwise 0 to 3.
            mh.ptSakuzu(0).X = mh.ptSakuzu(0).X / mh.scaleFactor
            mh.ptSakuzu(0).Y = mh.ptSakuzu(0).Y / mh.scaleFactor
            mh.ptSakuzu(1).X = mh.ptSakuzu(1).X / mh.scaleFactor
            mh.ptSakuzu(1).Y = mh.ptSakuzu(1).Y / mh.scaleFactor
            If mh.SutiNyurokuDataCount <> 2 Then
                mh.ptSakuzu(2).X = mh.ptSakuzu(2).X / mh.scaleFactor
                mh.ptSakuzu(2).Y = mh.ptSakuzu(2).Y / mh.scaleFactor
                If mh.SutiNyurokuDataCount <> 3 Then
                    mh.ptSakuzu(3).X = mh.ptSakuzu(3).X / mh.scaleFactor
                    mh.ptSakuzu(3).Y = mh.ptSakuzu(3).Y / mh.scaleFactor
                End If
            End If
        End If

        ' A Delta of 0 is handled like a positive one.
        If e.Delta < 0 Then
            If Control.ModifierKeys = Keys.Shift Then
                mh.GentenY -= 0.1
                CadHeight = Int(main_bord.Height / mh.scaleFactor)
                ' This is the world Y at the bottom edge, Genten_YMin minus CadHeight; with
                ' CadHeight 60000, GentenY -0.4 gives -54000 and is kept, -0.6 gives -66000 and is
                ' undone.
                If Int(-CadHeight / 2 + CadHeight * mh.GentenY) < -60000 Then
                    mh.GentenY += 0.1
                    Exit Sub
                End If
                If mh.drawFlag = True Then
                    ' Lowering Genten_YMin by a tenth of CadHeight lowers every board y by about a
                    ' tenth of the board height, so the stored points move by that pixel amount;
                    ' mh.ptSakuzu is not moved.
                    mh.ptStart.Y -= main_bord.Height * 0.1
                    ptBc4.Y -= main_bord.Height * 0.1
                    ptBc5.Y -= main_bord.Height * 0.1
                    ptBc6.Y -= main_bord.Height * 0.1
                End If
            ElseIf Control.ModifierKeys = Keys.Control Then
                mh.GentenX -= 0.1
                CadWidth = Int(main_bord.Width / mh.scaleFactor)
                ' This is the world X at the right edge, Genten_XMin plus CadWidth, which may not
                ' pass 60000.
                If Int(CadWidth / 2 - CadWidth * mh.GentenX) > 60000 Then
                    mh.GentenX += 0.1
                    Exit Sub
                End If
                If mh.drawFlag = True Then
                    ' Raising Genten_XMin by a tenth of CadWidth moves every board x left by about
                    ' a tenth of the board width.
                    mh.ptStart.X -= main_bord.Width * 0.1
                    ptBc4.X -= main_bord.Width * 0.1
                    ptBc5.X -= main_bord.Width * 0.1
                    ptBc6.X -= main_bord.Width * 0.1
                End If
            Else
                mh.scaleFactor -= 0.005F
                ' If the step is undone here, the matching If() test above has already skipped the
                ' mode-35 division, so those points still match the restored scale.
                If mh.scaleFactor < 0.01 Then
                    mh.scaleFactor = temp
                    Exit Sub
                End If
                If mh.drawFlag = True Then

                    CadWidth = main_bord.Width
                    CadHeight = main_bord.Height
                    ' With GentenX and GentenY at 0 the board centre stays on world 0: width 800
                    ' going from scale 0.02 to 0.025 turns CadWidth 40000 into 32000 and
                    ' Genten_XMin -20000 into -16000, and world 0 stays at x 400.
                    CadWidth = Int(CadWidth / mh.scaleFactor)
                    CadHeight = Int(CadHeight / mh.scaleFactor)
                    Genten_XMin = Int(-CadWidth / 2 - CadWidth * mh.GentenX)
                    Genten_YMin = Int(CadHeight / 2 + CadHeight * mh.GentenY)

                    If mh.WorkStyle = 7 Then

                        ' In Sankaku 0 the start point and ptBc4 both sit on the first temporary
                        ' point; only ptBc4 is converted to screen coordinates. Any Sankaku value
                        ' other than 0 or 1 leaves both as they were.
                        If mh.Sankaku = 0 Then
                            mh.ptStart.X = (CadDataKariX(0) - Genten_XMin) * mh.scaleFactor
                            mh.ptStart.Y = (Genten_YMin - CadDataKariY(0)) * mh.scaleFactor

                            ptBc4.X = (CadDataKariX(0) - Genten_XMin) * mh.scaleFactor
                            ptBc4.Y = (Genten_YMin - CadDataKariY(0)) * mh.scaleFactor
                            ptBc4 = main_bord.PointToScreen(ptBc4)

                        ElseIf mh.Sankaku = 1 Then

                            ' In Sankaku 1, ptBc4 stays on the first point and ptStart moves to
                            ' the second; tpe runs after the redraw for this case.
                            ptBc4.X = (CadDataKariX(0) - Genten_XMin) * mh.scaleFactor
                            ptBc4.Y = (Genten_YMin - CadDataKariY(0)) * mh.scaleFactor
                            ptBc4 = main_bord.PointToScreen(ptBc4)

                            mh.ptStart.X = (CadDataKariX(1) - Genten_XMin) * mh.scaleFactor
                            mh.ptStart.Y = (Genten_YMin - CadDataKariY(1)) * mh.scaleFactor
                        End If

                    ElseIf mh.WorkStyle = 5 Or mh.WorkStyle = 6 Then

                        If mh.WorkSentakuSyile = 0 Or mh.WorkSentakuSyile = 6 Then
                            ' When SutiNyurokuData(16) is 0, four rows give eight points in
                            ' mh.ptSakuzu; otherwise three rows give six.
                            If mh.SutiNyurokuData(16) = 0 Then

                                For I = 1 To 4
                                    mh.ptSakuzu(I * 2 - 2).X = Int((Val(kabe_data(I, 1)) - Long_start) * mh.scaleFactor)
                                    mh.ptSakuzu(I * 2 - 2).Y = -Int((Val(kabe_data(I, 2)) - Short_start) * mh.scaleFactor)
                                    mh.ptSakuzu(I * 2 - 1).X = Int((Val(kabe_data(I, 3)) - Long_start) * mh.scaleFactor)
                                    mh.ptSakuzu(I * 2 - 1).Y = -Int((Val(kabe_data(I, 4)) - Short_start) * mh.scaleFactor)
                                Next
                            Else
                                For I = 1 To 3
                                    mh.ptSakuzu(I * 2 - 2).X = Int((Val(kabe_data(I, 1)) - Long_start) * mh.scaleFactor)
                                    mh.ptSakuzu(I * 2 - 2).Y = -Int((Val(kabe_data(I, 2)) - Short_start) * mh.scaleFactor)
                                    mh.ptSakuzu(I * 2 - 1).X = Int((Val(kabe_data(I, 3)) - Long_start) * mh.scaleFactor)
                                    mh.ptSakuzu(I * 2 - 1).Y = -Int((Val(kabe_data(I, 4)) - Short_start) * mh.scaleFactor)
                                Next
                            End If
                        Else     '（If WorkSentakuSyile = 0 Then）

                            ' Here the row count comes from wmax, starting at row 1.
                            For I = 1 To wmax
                                mh.ptSakuzu(I * 2 - 2).X = Int((Val(kabe_data(I, 1)) - Long_start) * mh.scaleFactor)
                                mh.ptSakuzu(I * 2 - 2).Y = -Int((Val(kabe_data(I, 2)) - Short_start) * mh.scaleFactor)
                                mh.ptSakuzu(I * 2 - 1).X = Int((Val(kabe_data(I, 3)) - Long_start) * mh.scaleFactor)
                                mh.ptSakuzu(I * 2 - 1).Y = -Int((Val(kabe_data(I, 4)) - Short_start) * mh.scaleFactor)
                            Next

                        End If

                        ' The start point is mapped back from CX and CY, which were taken before
                        ' the scale changed.
                        mh.ptStart.X = (CX - Genten_XMin) * mh.scaleFactor
                        mh.ptStart.Y = (Genten_YMin - CY) * mh.scaleFactor

                    ElseIf mh.WorkStyle = 18 Then
                        ' Both ends of the chosen CadData row are mapped at the new scale and
                        ' converted to screen coordinates.
                        ptBc5.X = Int((Val(mh.CadData(CadDataX, 1)) - Genten_XMin) * mh.scaleFactor)
                        ptBc5.Y = Int((Genten_YMin - Val(mh.CadData(CadDataX, 2))) * mh.scaleFactor)
                        ptBc5 = main_bord.PointToScreen(ptBc5)
                        ptBc6.X = Int((Val(mh.CadData(CadDataX, 3)) - Genten_XMin) * mh.scaleFactor)
                        ptBc6.Y = Int((Genten_YMin - Val(mh.CadData(CadDataX, 4))) * mh.scaleFactor)
                        ptBc6 = main_bord.PointToScreen(ptBc6)

                    ElseIf mh.WorkStyle = 21 Or mh.WorkStyle = 22 Or mh.WorkStyle = 31 Then
                        '高低差設定時のﾀｰｹﾞｯﾄ線を描く座標位置
                        ptBc4.X = (mh.TakakuX(1) - Genten_XMin) * mh.scaleFactor
                        ptBc4.Y = (Genten_YMin - mh.TakakuY(1)) * mh.scaleFactor                   '座標反転
                        ptBc4 = main_bord.PointToScreen(ptBc4)
                        ' ptStart follows the last point, index TakakuCount - 1, so TakakuCount
                        ' must be at least 1 here; DrawTakakuPolyline runs after the redraw for
                        ' these modes.
                        mh.ptStart.X = (mh.TakakuX(mh.TakakuCount - 1) - Genten_XMin) * mh.scaleFactor
                        mh.ptStart.Y = (Genten_YMin - mh.TakakuY(mh.TakakuCount - 1)) * mh.scaleFactor        '座標反転
                    ElseIf mh.WorkStyle = 35 Then
                        ' This finishes the rescale started before the step: a coordinate of 100
                        ' at scale 0.02 was divided to 5000 and now becomes 125 at 0.025.
                        mh.ptSakuzu(0).X *= mh.scaleFactor
                        mh.ptSakuzu(0).Y *= mh.scaleFactor
                        mh.ptSakuzu(1).X *= mh.scaleFactor
                        mh.ptSakuzu(1).Y *= mh.scaleFactor
                        If mh.SutiNyurokuDataCount <> 2 Then
                            mh.ptSakuzu(2).X *= mh.scaleFactor
                            mh.ptSakuzu(2).Y *= mh.scaleFactor
                            If mh.SutiNyurokuDataCount <> 3 Then
                                mh.ptSakuzu(3).X *= mh.scaleFactor
                                mh.ptSakuzu(3).Y *= mh.scaleFactor
                            End If
                        End If
                    Else

                        ' Any other mode keeps only the start point on the world point under it
                        ' before the zoom.
                        mh.ptStart.X = (CX - Genten_XMin) * mh.scaleFactor
                        mh.ptStart.Y = (Genten_YMin - CY) * mh.scaleFactor

                    End If
                End If
            End If

        Else

            ' This mirrors the downward branch: the top edge, Genten_YMin, may not pass 60000, and
            ' the points move down by a tenth of the board height.
            If Control.ModifierKeys = Keys.Shift Then
                mh.GentenY += 0.1
                CadHeight = Int(main_bord.Height / mh.scaleFactor)
                If Int(CadHeight / 2 + CadHeight * mh.GentenY) > 60000 Then
                    mh.GentenY -= 0.1
                    Exit Sub
                End If
                If mh.drawFlag = True Then
                    mh.ptStart.Y += main_bord.Height * 0.1
                    ptBc4.Y += main_bord.Height * 0.1
                    ptBc5.Y += main_bord.Height * 0.1
                    ptBc6.Y += main_bord.Height * 0.1
                End If
            ElseIf Control.ModifierKeys = Keys.Control Then
                ' The left edge, Genten_XMin, may not go below -60000, and the points move right
                ' by a tenth of the board width.
                mh.GentenX += 0.1
                CadWidth = Int(main_bord.Width / mh.scaleFactor)
                If Int(-CadWidth / 2 - CadWidth * mh.GentenX) < -60000 Then
                    mh.GentenX -= 0.1
                    Exit Sub
                End If
                If mh.drawFlag = True Then
                    mh.ptStart.X += main_bord.Width * 0.1
                    ptBc4.X += main_bord.Width * 0.1
                    ptBc5.X += main_bord.Width * 0.1
                    ptBc6.X += main_bord.Width * 0.1
                End If
            Else
                mh.scaleFactor += 0.005F
                ' Above 0.08 the previous scale is restored and the handler ends without a redraw.
                If mh.scaleFactor > 0.08 Then
                    mh.scaleFactor = temp
                    Exit Sub
                End If
                If mh.drawFlag = True Then


                    CadWidth = main_bord.Width
                    CadHeight = main_bord.Height
                    ' This does the same re-projection as the zoom-out branch, at the larger
                    ' scale.
                    CadWidth = Int(CadWidth / mh.scaleFactor)
                    CadHeight = Int(CadHeight / mh.scaleFactor)
                    Genten_XMin = Int(-CadWidth / 2 - CadWidth * mh.GentenX)
                    Genten_YMin = Int(CadHeight / 2 + CadHeight * mh.GentenY)

                    If mh.WorkStyle = 7 Then

                        If mh.Sankaku = 0 Then
                            mh.ptStart.X = (CadDataKariX(0) - Genten_XMin) * mh.scaleFactor
                            mh.ptStart.Y = (Genten_YMin - CadDataKariY(0)) * mh.scaleFactor

                            ptBc4.X = (CadDataKariX(0) - Genten_XMin) * mh.scaleFactor
                            ptBc4.Y = (Genten_YMin - CadDataKariY(0)) * mh.scaleFactor
                            ptBc4 = main_bord.PointToScreen(ptBc4)

                        ElseIf mh.Sankaku = 1 Then

                            ptBc4.X = (CadDataKariX(0) - Genten_XMin) * mh.scaleFactor
                            ptBc4.Y = (Genten_YMin - CadDataKariY(0)) * mh.scaleFactor
                            ptBc4 = main_bord.PointToScreen(ptBc4)

                            mh.ptStart.X = (CadDataKariX(1) - Genten_XMin) * mh.scaleFactor
                            mh.ptStart.Y = (Genten_YMin - CadDataKariY(1)) * mh.scaleFactor
                        End If

                    ElseIf mh.WorkStyle = 5 Or mh.WorkStyle = 6 Then            '壁作成機能初期ではなく、新しく壁を作成する

                        If mh.WorkSentakuSyile = 0 Or mh.WorkSentakuSyile = 6 Then
                            If mh.SutiNyurokuData(16) = 0 Then

                                For I = 1 To 4
                                    mh.ptSakuzu(I * 2 - 2).X = Int((Val(kabe_data(I, 1)) - Long_start) * mh.scaleFactor)
                                    mh.ptSakuzu(I * 2 - 2).Y = -Int((Val(kabe_data(I, 2)) - Short_start) * mh.scaleFactor)
                                    mh.ptSakuzu(I * 2 - 1).X = Int((Val(kabe_data(I, 3)) - Long_start) * mh.scaleFactor)
                                    mh.ptSakuzu(I * 2 - 1).Y = -Int((Val(kabe_data(I, 4)) - Short_start) * mh.scaleFactor)
                                Next
                            Else
                                For I = 1 To 3
                                    mh.ptSakuzu(I * 2 - 2).X = Int((Val(kabe_data(I, 1)) - Long_start) * mh.scaleFactor)
                                    mh.ptSakuzu(I * 2 - 2).Y = -Int((Val(kabe_data(I, 2)) - Short_start) * mh.scaleFactor)
                                    mh.ptSakuzu(I * 2 - 1).X = Int((Val(kabe_data(I, 3)) - Long_start) * mh.scaleFactor)
                                    mh.ptSakuzu(I * 2 - 1).Y = -Int((Val(kabe_data(I, 4)) - Short_start) * mh.scaleFactor)
                                Next
                            End If
                        Else     '（If WorkSentakuSyile = 0 Then）

                            For I = 1 To wmax
                                mh.ptSakuzu(I * 2 - 2).X = Int((Val(kabe_data(I, 1)) - Long_start) * mh.scaleFactor)
                                mh.ptSakuzu(I * 2 - 2).Y = -Int((Val(kabe_data(I, 2)) - Short_start) * mh.scaleFactor)
                                mh.ptSakuzu(I * 2 - 1).X = Int((Val(kabe_data(I, 3)) - Long_start) * mh.scaleFactor)
                                mh.ptSakuzu(I * 2 - 1).Y = -Int((Val(kabe_data(I, 4)) - Short_start) * mh.scaleFactor)
                            Next

                        End If

                        mh.ptStart.X = (CX - Genten_XMin) * mh.scaleFactor
                        mh.ptStart.Y = (Genten_YMin - CY) * mh.scaleFactor

                    ElseIf mh.WorkStyle = 18 Then
                        ptBc5.X = Int((Val(mh.CadData(CadDataX, 1)) - Genten_XMin) * mh.scaleFactor)
                        ptBc5.Y = Int((Genten_YMin - Val(mh.CadData(CadDataX, 2))) * mh.scaleFactor)
                        ptBc5 = main_bord.PointToScreen(ptBc5)
                        ptBc6.X = Int((Val(mh.CadData(CadDataX, 3)) - Genten_XMin) * mh.scaleFactor)
                        ptBc6.Y = Int((Genten_YMin - Val(mh.CadData(CadDataX, 4))) * mh.scaleFactor)
                        ptBc6 = main_bord.PointToScreen(ptBc6)

                    ElseIf mh.WorkStyle = 21 Or mh.WorkStyle = 22 Or mh.WorkStyle = 31 Then
                        '高低差設定時のﾀｰｹﾞｯﾄ線を描く座標位置
                        ptBc4.X = (mh.TakakuX(1) - Genten_XMin) * mh.scaleFactor
                        ptBc4.Y = (Genten_YMin - mh.TakakuY(1)) * mh.scaleFactor                   '座標反転
                        ptBc4 = main_bord.PointToScreen(ptBc4)
                        mh.ptStart.X = (mh.TakakuX(mh.TakakuCount - 1) - Genten_XMin) * mh.scaleFactor
                        mh.ptStart.Y = (Genten_YMin - mh.TakakuY(mh.TakakuCount - 1)) * mh.scaleFactor        '座標反転
                    ElseIf mh.WorkStyle = 35 Then
                        mh.ptSakuzu(0).X *= mh.scaleFactor
                        mh.ptSakuzu(0).Y *= mh.scaleFactor
                        mh.ptSakuzu(1).X *= mh.scaleFactor
                        mh.ptSakuzu(1).Y *= mh.scaleFactor
                        If mh.SutiNyurokuDataCount <> 2 Then
                            mh.ptSakuzu(2).X *= mh.scaleFactor
                            mh.ptSakuzu(2).Y *= mh.scaleFactor
                            If mh.SutiNyurokuDataCount <> 3 Then
                                mh.ptSakuzu(3).X *= mh.scaleFactor
                                mh.ptSakuzu(3).Y *= mh.scaleFactor
                            End If
                        End If
                    Else

                        mh.ptStart.X = (CX - Genten_XMin) * mh.scaleFactor
                        mh.ptStart.Y = (Genten_YMin - CY) * mh.scaleFactor

                    End If
                End If
            End If

        End If

        ' Both coordinates of mh.ptEnd are reset on every pan or zoom step that reaches this
        ' point, before the redraw.
        mh.ptEnd.X = -500000
        mh.ptEnd.Y = -500000

        GamenSaihyoji()         '画面再表示

        ' These calls run after GamenSaihyoji and use the points updated above.
        If mh.WorkStyle = 21 Or mh.WorkStyle = 22 Or mh.WorkStyle = 31 Then
            DrawTakakuPolyline()

        ElseIf mh.WorkStyle = 7 AndAlso mh.Sankaku = 1 Then
            tpe()
        End If

        ' This is reached only when no limit stopped the step; an early Exit Sub leaves the cursor
        ' unchanged.
        Cursor.Current = Cursors.Default

    End Sub

End Class
