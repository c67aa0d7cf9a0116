' Redraws the main board from scratch: a new bitmap replaces main_bord.Image, and CanvasGraphics
' is set up so that the model origin sits at the board centre shifted by GentenX and GentenY,
' model Y points up, and scaleFactor maps model units to pixels. The optional grid goes on first,
' then the orange axes, then the drawing routines chosen by WorkSentakuSyile, then the range,
' outline and auxiliary-line overlays, and last, when zoom is low enough, a white margin with
' coordinate labels. The calculation routines run before the mode drawing unless the mode skips
' them or iqd is True, and iqd is cleared at the end. The small wrapper methods point the Graphics
' field that a routine draws on (myG, 描画Graphics, cadGraphics) at CanvasGraphics before calling
' it. FillSankakuYuka fills the triangle floors.
Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Each call throws away the previous picture, so anything drawn on the board outside this
    ''' method lasts only until the next repaint. Nothing is redrawn when either board side is under
    ''' 10 pixels or ioj is True, and the old bitmap then stays on screen.
    ''' </summary>
    Public Sub GamenSaihyoji()

        Dim flx As Single = 0, fly As Single = 0
        Dim bmp As Bitmap
        Dim oldImage As Image
        Dim kabizahyou(4) As Integer
        Dim h As Integer
        Dim f As Integer, kW, YM, YP As Integer
        Dim myPen As Pen
        Dim oldPen As Pen
        Dim sx As Single, sy As Single
        Dim stft As StringFormat
        Dim sizef As SizeF
        Dim texts As String
        Dim font As Font
        Dim chk As Integer
        Dim keta, ksuc As Integer
        ' Holds minimum X, maximum X, minimum Y and maximum Y of the building extents for the
        ' purple outline. Being Object, its comparisons are late-bound, and Val turns each value
        ' into a number before drawing.
        Dim setpointd(3) As Object
        Dim HT, HW1, HW2, HW3 As Single
        HT = 0
        HW1 = 0
        HW2 = 0
        HW3 = 0

        ' A runtime error here, or one raised in a called routine that has no handler of its own,
        ' resumes at the next statement of this method. A single failing drawing step therefore
        ' leaves the rest of the picture drawn.
        On Error Resume Next

        If main_bord.Width < 10 Then Exit Sub
        If main_bord.Height < 10 Then Exit Sub
        If ioj = True Then Exit Sub

        ' The old image is kept and disposed only after the box already holds the new bitmap, so
        ' the box never shows a disposed image; the previous Graphics is disposed first because it
        ' draws on that old image.
        oldImage = main_bord.Image
        bmp = New Bitmap(main_bord.Width, main_bord.Height)
        main_bord.Image = bmp
        If CanvasGraphics IsNot Nothing Then CanvasGraphics.Dispose()
        If oldImage IsNot Nothing Then oldImage.Dispose()
        ' This Graphics is disposed at the start of the next repaint, so a reference kept
        ' elsewhere past that point refers to a disposed object.
        CanvasGraphics = Graphics.FromImage(main_bord.Image)
        ' Routines that measure labels or mark lines on the board (HitTestSinLabel, ImgXkTyokkakuMeimokuHaba) draw through ioc.
        ioc = CanvasGraphics
        CanvasGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit

        ' The initial zoom is derived only once from HyojunBairitu. For example, 4 gives 4 * 0.005
        ' + 0.023 = 0.043. Later zoom changes to scaleFactor are then not overwritten by repaints.
        If mh.SaisyoScaleChk = False Then
            mh.scaleFactor = mh.HyojunBairitu * 0.005 + 0.023
            mh.SaisyoScaleChk = True
        End If

        ' Storey 4 is drawn from storey 2 data. iik keeps the 4 so that the storey label further
        ' down can still tell the two apart, while Kaisu is set back to 2 for the rest of the
        ' program.
        If mh.Kaisu = 4 Then
            iik = 4
            mh.Kaisu = 2
        Else
            iik = mh.Kaisu
        End If

        BoardPlanWidth = main_bord.Width
        BoardPlanHeight = main_bord.Height
        ' Pixel origin = half the board plus a fraction of it. An 800-pixel-wide board with
        ' GentenX = 0.1 puts model X = 0 at pixel 480. The negative Y scale makes model Y grow
        ' upwards.
        CanvasGraphics.TranslateTransform(BoardPlanWidth / 2 + BoardPlanWidth * mh.GentenX, BoardPlanHeight / 2 + BoardPlanHeight * mh.GentenY)
        CanvasGraphics.ScaleTransform(mh.scaleFactor, -mh.scaleFactor)

        ' From here on the board size is in model units. For example, 800 pixels at scale 0.048
        ' gives Int(16666.7) = 16666.
        BoardPlanWidth = Int(BoardPlanWidth / mh.scaleFactor)
        BoardPlanHeight = Int(BoardPlanHeight / mh.scaleFactor)

        ' These are the visible model extents. Y adds GentenY where X subtracts GentenX because
        ' the Y axis is flipped. With GentenX = 0 and BoardPlanWidth = 16666, the X range is -8333 to 8333.
        Dim XM_1 As Integer = Int(-BoardPlanWidth / 2 - BoardPlanWidth * mh.GentenX)
        Dim XP_1 As Integer = Int(BoardPlanWidth / 2 - BoardPlanWidth * mh.GentenX)
        YP = Int(BoardPlanHeight / 2 + BoardPlanHeight * mh.GentenY)
        YM = Int(-BoardPlanHeight / 2 + BoardPlanHeight * mh.GentenY)

        ' This light pen is only a starting value for oldPen in the grid loops; the first grid
        ' step replaces it and disposes it.
        myPen = New Pen(ColorTranslator.FromOle(RGB(240, 240, 240)))

        ' A grid is drawn only when GRIDONCHK is True and GridBunkatu is 2, 3, 4 or 6; any other
        ' GridBunkatu value draws no grid lines.
        If mh.GRIDONCHK = False Then

        Else
            ' Halves grid: vertical lines at each multiple of GRID on both sides of the origin. f
            ' starts at 1, so odd multiples (h = 1, 3, ...) are dashed and even multiples are
            ' solid.
            If mh.GridBunkatu = 2 Or mh.GridBunkatu = 4 Then

                f = 1
                h = 1
                Do
                    oldPen = myPen
                    ' With a GRID of 910, h = 3 gives a line at 2730 and its mirror at -2730.
                    kW = Int(h * Val(mh.GRID))
                    ' The loop stops only when both mirrored lines are past the visible range.
                    ' With the origin shifted off-centre, it keeps going until the far side is
                    ' also covered, up to 200 steps.
                    If -kW < XM_1 And kW > XP_1 Then Exit Do
                    If f = 0 Then
                        f = 1

                        ' Solid lines are one shade darker than dashed ones when GRIDColorUpCHK is
                        ' True (GridColor 0 gives 206 against 230; GridColor 3 gives 122 for
                        ' both). Otherwise the two kinds share a colour and differ only in dash
                        ' style.
                        If mh.GRIDColorUpCHK = True Then
                            Select Case mh.GridColor
                                Case 0
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(206, 206, 206)))
                                Case 1
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(170, 170, 170)))
                                Case 2
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(122, 122, 122)))
                                Case 3
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(122, 122, 122)))
                            End Select
                        Else
                            Select Case mh.GridColor
                                Case 0
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(230, 230, 230)))
                                Case 1
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(206, 206, 206)))
                                Case 2
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(170, 170, 170)))
                                Case 3
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(122, 122, 122)))
                            End Select
                        End If

                        myPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid

                    Else
                        f = 0
                        Select Case mh.GridColor
                            Case 0
                                myPen = New Pen(ColorTranslator.FromOle(RGB(230, 230, 230)))
                            Case 1
                                myPen = New Pen(ColorTranslator.FromOle(RGB(206, 206, 206)))
                            Case 2
                                myPen = New Pen(ColorTranslator.FromOle(RGB(170, 170, 170)))
                            Case 3
                                myPen = New Pen(ColorTranslator.FromOle(RGB(122, 122, 122)))
                        End Select
                        myPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                        ' Below scale 0.025 the dashed lines are skipped and only every second
                        ' line is drawn. The jump still reaches the pen disposal at the label.
                        If mh.scaleFactor < 0.025 Then GoTo 500
                    End If
                    ' Each side is drawn only while it lies inside the visible X range, so one
                    ' side can stop drawing before the other.
                    If kW < XP_1 Then
                        CanvasGraphics.DrawLine(myPen, kW, YM, kW, YP)
                    End If
                    If -kW > XM_1 Then
                        CanvasGraphics.DrawLine(myPen, -kW, YM, -kW, YP)
                    End If
500:
                    ' Keeps a single live pen: the pen from the previous step is disposed once a
                    ' new one has replaced it.
                    If oldPen IsNot myPen Then oldPen.Dispose()
                    h = h + 1
                Loop Until h > 200

                ' Horizontal lines repeat the same dashed/solid alternation, this time checked
                ' against the visible Y range.
                f = 1
                h = 1
                Do
                    oldPen = myPen
                    kW = Int(h * Val(mh.GRID))
                    ' Uses YM and YP, the flipped-axis Y extents computed above, in place of the X
                    ' extents.
                    If -kW < YM And kW > YP Then Exit Do
                    If f = 0 Then


                        f = 1

                        If mh.GRIDColorUpCHK = True Then
                            Select Case mh.GridColor
                                Case 0
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(206, 206, 206)))
                                Case 1
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(170, 170, 170)))
                                Case 2
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(122, 122, 122)))
                                Case 3
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(122, 122, 122)))
                            End Select
                        Else
                            Select Case mh.GridColor
                                Case 0
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(230, 230, 230)))
                                Case 1
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(206, 206, 206)))
                                Case 2
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(170, 170, 170)))
                                Case 3
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(122, 122, 122)))
                            End Select
                        End If


                        myPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                    Else
                        f = 0
                        Select Case mh.GridColor
                            Case 0
                                myPen = New Pen(ColorTranslator.FromOle(RGB(230, 230, 230)))
                            Case 1
                                myPen = New Pen(ColorTranslator.FromOle(RGB(206, 206, 206)))
                            Case 2
                                myPen = New Pen(ColorTranslator.FromOle(RGB(170, 170, 170)))
                            Case 3
                                myPen = New Pen(ColorTranslator.FromOle(RGB(122, 122, 122)))
                        End Select
                        myPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                        If mh.scaleFactor < 0.025 Then GoTo 505
                    End If
                    If kW < YP Then
                        CanvasGraphics.DrawLine(myPen, XM_1, kW, XP_1, kW)
                    End If
                    If -kW > YM Then
                        CanvasGraphics.DrawLine(myPen, XM_1, -kW, XP_1, -kW)
                    End If
505:
                    If oldPen IsNot myPen Then oldPen.Dispose()
                    h = h + 1
                Loop Until h > 200

            ElseIf mh.GridBunkatu = 3 Or mh.GridBunkatu = 6 Then

                ' Thirds grid: spacing is two thirds of GRID. f cycles 1, 2, 0, so only every
                ' third line (h = 3, 6, ...) is solid. With GRID 910, lines fall at 606, 1213 and
                ' 1820, and the solid one at 1820 equals 2 × GRID.
                f = 1
                h = 1
                Do
                    oldPen = myPen
                    ' Int is applied to h × GRID × 2 / 3 as a whole, so rounding does not build up
                    ' from one line to the next.
                    kW = Int(h * Val(mh.GRID) * 2 / 3)
                    If -kW < XM_1 And kW > XP_1 Then Exit Do
                    If f = 0 Then
                        f = 1

                        If mh.GRIDColorUpCHK = True Then
                            Select Case mh.GridColor
                                Case 0
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(206, 206, 206)))
                                Case 1
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(170, 170, 170)))
                                Case 2
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(122, 122, 122)))
                                Case 3
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(122, 122, 122)))
                            End Select
                        Else
                            Select Case mh.GridColor
                                Case 0
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(230, 230, 230)))
                                Case 1
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(206, 206, 206)))
                                Case 2
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(170, 170, 170)))
                                Case 3
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(122, 122, 122)))
                            End Select
                        End If


                        myPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                    Else
                        Select Case mh.GridColor
                            Case 0
                                myPen = New Pen(ColorTranslator.FromOle(RGB(230, 230, 230)))
                            Case 1
                                myPen = New Pen(ColorTranslator.FromOle(RGB(206, 206, 206)))
                            Case 2
                                myPen = New Pen(ColorTranslator.FromOle(RGB(170, 170, 170)))
                            Case 3
                                myPen = New Pen(ColorTranslator.FromOle(RGB(122, 122, 122)))
                        End Select
                        myPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                        f = f + 1
                        If f = 3 Then f = 0
                        ' f has already advanced before this jump, so at low zoom the solid lines
                        ' stay on every third multiple.
                        If mh.scaleFactor < 0.025 Then GoTo 510
                    End If
                    If kW < XP_1 Then
                        CanvasGraphics.DrawLine(myPen, kW, YM, kW, YP)
                    End If
                    If -kW > XM_1 Then
                        CanvasGraphics.DrawLine(myPen, -kW, YM, -kW, YP)
                    End If
510:
                    If oldPen IsNot myPen Then oldPen.Dispose()
                    h = h + 1
                Loop Until h > 200

                ' Horizontal lines of the thirds grid follow the same three-step pattern over the
                ' Y range.
                f = 1
                h = 1
                Do
                    oldPen = myPen
                    kW = Int(h * Val(mh.GRID) * 2 / 3)
                    If -kW < YM And kW > YP Then Exit Do
                    If f = 0 Then

                        f = 1

                        If mh.GRIDColorUpCHK = True Then
                            Select Case mh.GridColor
                                Case 0
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(206, 206, 206)))
                                Case 1
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(170, 170, 170)))
                                Case 2
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(122, 122, 122)))
                                Case 3
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(122, 122, 122)))
                            End Select
                        Else
                            Select Case mh.GridColor
                                Case 0
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(230, 230, 230)))
                                Case 1
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(206, 206, 206)))
                                Case 2
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(170, 170, 170)))
                                Case 3
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(122, 122, 122)))
                            End Select
                        End If


                        myPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                    Else
                        Select Case mh.GridColor
                            Case 0
                                myPen = New Pen(ColorTranslator.FromOle(RGB(230, 230, 230)))
                            Case 1
                                myPen = New Pen(ColorTranslator.FromOle(RGB(206, 206, 206)))
                            Case 2
                                myPen = New Pen(ColorTranslator.FromOle(RGB(170, 170, 170)))
                            Case 3
                                myPen = New Pen(ColorTranslator.FromOle(RGB(122, 122, 122)))
                        End Select
                        myPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                        f = f + 1
                        If f = 3 Then f = 0
                        If mh.scaleFactor < 0.025 Then GoTo 515
                    End If
                    If kW < YP Then
                        CanvasGraphics.DrawLine(myPen, XM_1, kW, XP_1, kW)
                    End If
                    If -kW > YM Then
                        CanvasGraphics.DrawLine(myPen, XM_1, -kW, XP_1, -kW)
                    End If
515:
                    If oldPen IsNot myPen Then oldPen.Dispose()
                    h = h + 1
                Loop Until h > 200
            End If
        End If

        ' The axes are drawn after the grid so they lie on top of it, and they span exactly the
        ' visible model range.
        CanvasGraphics.DrawLine(Pens.Orange, XM_1, 0, XP_1, 0)
        CanvasGraphics.DrawLine(Pens.Orange, 0, YM, 0, YP)

        ' These modes skip the frame block drawn by CalcYukaMensekiPerStorey to CalcJuntaiKabeRyo.
        If mh.WorkSentakuSyile = 2 Or mh.WorkSentakuSyile = 5 _
            Or mh.WorkSentakuSyile = 7 Or mh.WorkSentakuSyile = 8 _
            Or mh.WorkSentakuSyile = 11 Then
            GoTo L1
        End If

        '耐力壁区画枠表示
        If iqd = False Then
            ' These calculations run on every repaint unless iqd is True. iqd is set back to False
            ' at the end of this method, so setting it suppresses the recalculation for one
            ' repaint only.
            CalcYukaMensekiPerStorey()
            RecalcSinseiMenseki()
            CalcTairyokuKabeRyo()
            CalcJuntaiKabeRyo()
        End If

L1:
        If mh.WorkSentakuSyile = 1 Or mh.WorkSentakuSyile = 3 Then
            '壁量計算【在来】
            If バックデータ表示ToolStripMenuItem.Checked = True Then
                DrawDxfChosenFloor()
                DrawDxfCurrentFloor()
            Else
                ' Applies only above storey 1 with 直下壁柱ToolStripMenuItem checked; in that case the
                ' grey floor, the auxiliary dotted edges and the iqi overlays of the other branch
                ' are not drawn.
                If mh.Kaisu > 1 And 直下壁柱ToolStripMenuItem.Checked = True Then
                    '壁柱表示
                    If iqi = True Then
                        DrawYukaOutlinesOnMainBord()
                    End If
                    DrawRoomNamesChosenStorey()
                    DrawJogaiKeijoOfChosenStorey()
                    '屋根側
                    DrawTyokkaSupportCheck()
                Else
                    If 一般バックデータ表示ToolStripMenuItem.Checked = True Then
                        DrawDxfChosenFloor()
                        DrawDxfCurrentFloor()
                    Else
                        DrawChosenFloorGrey()
                        '壁柱表示
                        If iqi = True Then
                            DrawYukaOutlinesOnMainBord()
                        End If
                        DrawRoomNamesChosenStorey()
                        ' When iqj is 2 and iqi is False, neither DrawJogaiKeijoOfChosenStorey nor
                        ' tob runs.
                        If iqj = 2 And iqi = False Then

                        Else
                            DrawJogaiKeijoOfChosenStorey()
                            '耐力壁下地材描画
                            tob()
                        End If
                        '補助線
                        DrawFloorAreaEdgesDotted()
                    End If
                    ' The iqi overlays come after the floor drawing, so walls, braces and damper
                    ' marks sit on top of it.
                    If iqi = True Then
                        CadHyojiHanteiKeky2()
                        '床倍率計算【一般】
                        DrawFloorOutlinesAllStoreys()
                        ImgTypeCAD()
                        DrawKabeAndSujikai()
                        DrawDamperMarkers()
                    End If
                End If
                ' tht runs for every non-back-data case of modes 1 and 3, after the floor and
                ' overlay drawing.
                tht()
            End If
            '壁倍率
            If iqi = True Then
                ' The centre markers need floor area and wall quantity in at least one direction;
                ' the tolerance rectangle below needs wall quantity in both directions.
                If (mh.SumKabeRyoX(mh.Kaisu) > 0 Or mh.SumKabeRyoY(mh.Kaisu) > 0) And _
                mh.SumYukaMenseki(mh.Kaisu) > 0 Then
                    If 許容偏心距離表示ToolStripMenuItem.Checked = True And mh.SumKabeRyoX(mh.Kaisu) > 0 And mh.SumKabeRyoY(mh.Kaisu) > 0 Then
                        myPen = New Pen(ColorTranslator.FromOle(RGB(102, 153, 102)))
                        ' The rectangle is centred on JusinX, JusinY. Its half-width along X is
                        ' KyoyoHensinKyoriY and its half-height along Y is KyoyoHensinKyoriX.
                        ' Centre (3000, 2000) with X distance 500 and Y distance 800 spans X 2200
                        ' to 3800 and Y 1500 to 2500.
                        kabizahyou(1) = Int(mh.JusinX(mh.Kaisu))
                        kabizahyou(2) = Int(mh.JusinY(mh.Kaisu))
                        kabizahyou(3) = Int(mh.KyoyoHensinKyoriX(mh.Kaisu))
                        kabizahyou(4) = Int(mh.KyoyoHensinKyoriY(mh.Kaisu))
                        CanvasGraphics.DrawLine(myPen, kabizahyou(1) - kabizahyou(4), kabizahyou(2) - kabizahyou(3), kabizahyou(1) + kabizahyou(4), kabizahyou(2) - kabizahyou(3))
                        CanvasGraphics.DrawLine(myPen, kabizahyou(1) - kabizahyou(4), kabizahyou(2) + kabizahyou(3), kabizahyou(1) + kabizahyou(4), kabizahyou(2) + kabizahyou(3))
                        CanvasGraphics.DrawLine(myPen, kabizahyou(1) - kabizahyou(4), kabizahyou(2) - kabizahyou(3), kabizahyou(1) - kabizahyou(4), kabizahyou(2) + kabizahyou(3))
                        CanvasGraphics.DrawLine(myPen, kabizahyou(1) + kabizahyou(4), kabizahyou(2) - kabizahyou(3), kabizahyou(1) + kabizahyou(4), kabizahyou(2) + kabizahyou(3))
                    End If
                    kabizahyou(1) = Int(mh.JusinX(mh.Kaisu))
                    kabizahyou(2) = Int(mh.JusinY(mh.Kaisu))
                    ' Red marker: a 200-unit circle with a 400-unit cross at JusinX, JusinY, drawn
                    ' in model units so it scales with zoom.
                    CanvasGraphics.DrawEllipse(Pens.Red, kabizahyou(1) - 100, kabizahyou(2) - 100, 200, 200)
                    CanvasGraphics.DrawLine(Pens.Red, kabizahyou(1), kabizahyou(2) - 200, kabizahyou(1), kabizahyou(2) + 200)
                    CanvasGraphics.DrawLine(Pens.Red, kabizahyou(1) - 200, kabizahyou(2), kabizahyou(1) + 200, kabizahyou(2))

                    ' Both divisors must be non-zero, which rules out a division by zero in the
                    ' blue marker position.
                    If mh.Seino_SumKabeRyoX(mh.Kaisu) <> 0 And mh.Seino_SumKabeRyoY(mh.Kaisu) <> 0 Then
                        ' The blue X comes from the Y-direction totals and the blue Y from the
                        ' X-direction ones; for example, 1,500,000 / 500 gives 3000.
                        kabizahyou(1) = Int(mh.SumKabeKryoriY(mh.Kaisu) / mh.Seino_SumKabeRyoY(mh.Kaisu))
                        kabizahyou(2) = Int(mh.SumKabeKryoriX(mh.Kaisu) / mh.Seino_SumKabeRyoX(mh.Kaisu))
                        CanvasGraphics.DrawEllipse(Pens.Blue, kabizahyou(1) - 100, kabizahyou(2) - 100, 200, 200)
                        CanvasGraphics.DrawLine(Pens.Blue, kabizahyou(1), kabizahyou(2) - 200, kabizahyou(1), kabizahyou(2) + 200)
                        CanvasGraphics.DrawLine(Pens.Blue, kabizahyou(1) - 200, kabizahyou(2), kabizahyou(1) + 200, kabizahyou(2))
                    End If
                End If
            End If
        ElseIf mh.WorkSentakuSyile = 0 Then
            '平面
            If バックデータ表示ToolStripMenuItem.Checked = True Then
                DrawDxfChosenFloor()
                DrawDxfCurrentFloor()
            Else
                If 一般バックデータ表示ToolStripMenuItem.Checked = True Then
                    DrawDxfChosenFloor()
                    DrawDxfCurrentFloor()
                Else
                    DrawChosenFloorGrey()
                End If
                ' In mode 0 these floor fills and outlines are drawn only when neither back-data
                ' menu is checked, and they sit over the grey floor.
                DrawRectTriFloorAreas()
                DrawKaku4Rooms()
                FillSankakuYuka()
                '建物建軸線
                DrawTakakuYukaAreas()
                DrawJogaiKeijoPale()
                tob()
                '補助線
                DrawFloorAreaEdgesDotted()
                If 床小屋裏床剛性入力時柱壁表示ToolStripMenuItem.Checked = True Then
                    DrawCurrentFloorGrey()
                End If
            End If
            '平面表示
            If 小屋裏面積含床面積ToolStripMenuItem.Checked = True Then
                ' The label shows SumYukaMenseki when 小屋裏面積含床面積ToolStripMenuItem is checked and
                ' 重床面積 otherwise, both formatted with ml.kfa.
                Label壁量Ｘ.Text = Format(mh.SumYukaMenseki(mh.Kaisu), ml.kfa)
            Else
                Label壁量Ｘ.Text = Format(mh.重床面積(mh.Kaisu), ml.kfa)
            End If
            tht()
            ' The red marker needs a positive floor area; mode 0 draws no tolerance rectangle and
            ' no blue marker.
            If mh.SumYukaMenseki(mh.Kaisu) > 0 Then
                kabizahyou(1) = Int(mh.JusinX(mh.Kaisu))
                kabizahyou(2) = Int(mh.JusinY(mh.Kaisu))
                CanvasGraphics.DrawEllipse(Pens.Red, kabizahyou(1) - 100, kabizahyou(2) - 100, 200, 200)
                CanvasGraphics.DrawLine(Pens.Red, kabizahyou(1), kabizahyou(2) - 200, kabizahyou(1), kabizahyou(2) + 200)
                CanvasGraphics.DrawLine(Pens.Red, kabizahyou(1) - 200, kabizahyou(2), kabizahyou(1) + 200, kabizahyou(2))
            End If

        ElseIf mh.WorkSentakuSyile = 2 Then
            '小屋平面
            DrawFloorOutlinesAllStoreys()
            ' Mode 2 skipped the calculation block above; its remaining lines,
            ' DrawToorisinAndEditedLine and DrawNanameSinNumbers, are drawn after the auxiliary
            ' lines further down.
            DrawFloorAreaEdgesDotted()
            DrawKoyaOtherLines()
        ElseIf mh.WorkSentakuSyile = 4 Then
            '基礎【布基礎】
            DrawYukaOutlinesOnMainBord()
            DrawJogaiKeijoWhite()
            DrawRoomNamesCurrentStorey()
            DrawFloorAreaEdgesDotted()
            DrawCurrentFloorGrey()
            DrawToorisinAndEditedLine()
            DrawBeamRects()
        ElseIf mh.WorkSentakuSyile = 5 Then
            DrawYukaOutlinesOnMainBord()
            DrawJogaiKeijoWhite()
            DrawRoomNamesCurrentStorey()
            tob()
            DrawFloorAreaEdgesDotted()
            DrawCurrentFloorGrey()
            tht()
            DrawJusokuQuarterLines()
        ElseIf mh.WorkSentakuSyile = 6 Then
            '浴室ユニット
            If バックデータ表示ToolStripMenuItem.Checked = True Then
                DrawDxfChosenFloor()
                DrawDxfCurrentFloor()
            Else
                DrawYukaOutlinesOnMainBord()
                DrawJogaiKeijoWhite()
                DrawRoomNamesCurrentStorey()
                tob()
                DrawFloorAreaEdgesDotted()
            End If
            ' These three run in mode 6 whether or not back data is shown.
            tht()
            tnh()
            tpm()
            '改造時を除く
            If mh.KeisanHoho = 11 And mh.建物重量選択Chk = True Then
                ' Runs only when KeisanHoho is 11 and 建物重量選択Chk is True;
                ' DrawTaiyoPanelRoomsOnMainBord and thj then draw in that order.
                DrawTaiyoPanelRoomsOnMainBord()
                thj()
            End If
            If 床小屋裏床剛性入力時柱壁表示ToolStripMenuItem.Checked = True Then
                DrawCurrentFloorGrey()
            End If
            ' In mode 6 the wall-quantity label shows KoyauraMenseki of the current storey.
            Label壁量Ｘ.Text = Format(mh.KoyauraMenseki(mh.Kaisu), ml.kfa)
        ElseIf mh.WorkSentakuSyile = 7 Then
            'バルコニ部
            DrawYukaOutlinesOnMainBord()
            DrawRoomNamesCurrentStorey()
            DrawCurrentFloorGrey()
            tht()
            DrawJogaiKeijoRed()
        ElseIf mh.WorkSentakuSyile = 8 Then
            '床倍率半面
            If 床剛性範囲下地塗ToolStripMenuItem.Checked = True Then
                FillYukaGoseiZones()
            End If
            DrawYukaOutlinesOnMainBord()
            DrawJogaiKeijoWhite()

            ' WorkStyle 33 takes precedence over irm. With irm 0 or 1 the floor outlines and
            ' section lines are drawn, and irm 1 adds braces and zones. irm 2 draws only braces
            ' and zones; any other irm value adds nothing beyond the two calls above.
            If mh.WorkStyle = 33 Then
                DrawFloorOutlinesAllStoreys()
                DrawCurrentFloorGrey()
                thu()
                DrawNanameSinNumbers()
            Else
                If irm = 0 Then
                    DrawFloorOutlinesAllStoreys()
                    DrawCurrentFloorGrey()
                    thu()
                    DrawYukaKukakuLines()
                ElseIf irm = 1 Then
                    DrawFloorOutlinesAllStoreys()
                    DrawCurrentFloorGrey()
                    thu()
                    DrawYukaKukakuLines()
                    DrawHiutiBracesGrey()
                    DrawYukaGoseiZones()
                ElseIf irm = 2 Then
                    ' With irm 2 only the braces and stiffness zones are drawn over the outlines,
                    ' without the storey outlines or grey current floor.
                    DrawHiutiBracesGrey()
                    DrawYukaGoseiZones()
                End If
            End If
        ElseIf mh.WorkSentakuSyile = 9 Then
            '小屋根伏図
            If バックデータ表示ToolStripMenuItem.Checked = True Then
                DrawDxfChosenFloor()
                DrawDxfCurrentFloor()
            Else
                DrawYukaOutlinesOnMainBord()
                DrawRoomNamesCurrentStorey()
                DrawJogaiKeijoWhite()
                tob()
                DrawFloorAreaEdgesDotted()
            End If
            DrawCurrentFloorGrey()
            tht()
            DrawKabeAndSujikai()
            ' Mode 9 uses the same marker rules as modes 1 and 3.
            If (mh.SumKabeRyoX(mh.Kaisu) > 0 Or mh.SumKabeRyoY(mh.Kaisu) > 0) And _
            mh.SumYukaMenseki(mh.Kaisu) > 0 Then
                If 許容偏心距離表示ToolStripMenuItem.Checked = True And mh.SumKabeRyoX(mh.Kaisu) > 0 And mh.SumKabeRyoY(mh.Kaisu) > 0 Then
                    myPen = New Pen(ColorTranslator.FromOle(RGB(102, 153, 102)))
                    kabizahyou(1) = Int(mh.JusinX(mh.Kaisu))
                    kabizahyou(2) = Int(mh.JusinY(mh.Kaisu))
                    ' Unlike modes 1 and 3, the rectangle here takes its half sizes from
                    ' Seino_KyoyoHensinKyoriX and Seino_KyoyoHensinKyoriY.
                    kabizahyou(3) = Int(mh.Seino_KyoyoHensinKyoriX(mh.Kaisu))
                    kabizahyou(4) = Int(mh.Seino_KyoyoHensinKyoriY(mh.Kaisu))
                    CanvasGraphics.DrawLine(myPen, kabizahyou(1) - kabizahyou(4), kabizahyou(2) - kabizahyou(3), kabizahyou(1) + kabizahyou(4), kabizahyou(2) - kabizahyou(3))
                    CanvasGraphics.DrawLine(myPen, kabizahyou(1) - kabizahyou(4), kabizahyou(2) + kabizahyou(3), kabizahyou(1) + kabizahyou(4), kabizahyou(2) + kabizahyou(3))
                    CanvasGraphics.DrawLine(myPen, kabizahyou(1) - kabizahyou(4), kabizahyou(2) - kabizahyou(3), kabizahyou(1) - kabizahyou(4), kabizahyou(2) + kabizahyou(3))
                    CanvasGraphics.DrawLine(myPen, kabizahyou(1) + kabizahyou(4), kabizahyou(2) - kabizahyou(3), kabizahyou(1) + kabizahyou(4), kabizahyou(2) + kabizahyou(3))
                End If
                kabizahyou(1) = Int(mh.JusinX(mh.Kaisu))
                kabizahyou(2) = Int(mh.JusinY(mh.Kaisu))
                CanvasGraphics.DrawEllipse(Pens.Red, kabizahyou(1) - 100, kabizahyou(2) - 100, 200, 200)
                CanvasGraphics.DrawLine(Pens.Red, kabizahyou(1), kabizahyou(2) - 200, kabizahyou(1), kabizahyou(2) + 200)
                CanvasGraphics.DrawLine(Pens.Red, kabizahyou(1) - 200, kabizahyou(2), kabizahyou(1) + 200, kabizahyou(2))

                If mh.Seino_SumKabeRyoX(mh.Kaisu) <> 0 And mh.Seino_SumKabeRyoY(mh.Kaisu) <> 0 Then
                    kabizahyou(1) = Int(mh.SumKabeKryoriY(mh.Kaisu) / mh.Seino_SumKabeRyoY(mh.Kaisu))
                    kabizahyou(2) = Int(mh.SumKabeKryoriX(mh.Kaisu) / mh.Seino_SumKabeRyoX(mh.Kaisu))
                    CanvasGraphics.DrawEllipse(Pens.Blue, kabizahyou(1) - 100, kabizahyou(2) - 100, 200, 200)
                    CanvasGraphics.DrawLine(Pens.Blue, kabizahyou(1), kabizahyou(2) - 200, kabizahyou(1), kabizahyou(2) + 200)
                    CanvasGraphics.DrawLine(Pens.Blue, kabizahyou(1) - 200, kabizahyou(2), kabizahyou(1) + 200, kabizahyou(2))
                End If


            End If
        ElseIf mh.WorkSentakuSyile = 11 Then

            ' The zone fill comes first, so the outlines and zones drawn afterwards stay visible
            ' on top of it.
            If 床剛性範囲下地塗ToolStripMenuItem.Checked = True Then
                FillYukaGoseiZones()
            End If
            DrawYukaOutlinesOnMainBord()
            DrawJogaiKeijoWhite()

            If 床小屋裏床剛性入力時柱壁表示ToolStripMenuItem.Checked = True Then
                DrawFloorOutlinesAllStoreys()
                DrawCurrentFloorGrey()
            Else
                ' Without the menu item, only DrawStorey2FloorOutlines draws the outlines, and the
                ' grey current floor is left out.
                DrawStorey2FloorOutlines()
            End If

            '耐力壁下地材描画
            tob()
            '補助線
            DrawFloorAreaEdgesDotted()

            '屋根取付け部
            thu()
            DrawHiutiBraces()
            DrawYukaGoseiZones()
            ' The floor-section lines for stiffness input are added only while irl is above 0.
            If irl > 0 Then
                DrawYukaKukakuForYukaGoseiInput()
            End If
        ElseIf mh.WorkSentakuSyile = 12 Then
            ' Modes 12 and 13 both start with tnx; mode 12 then draws the area-section lines on
            ' the board.
            tnx()
            DrawMensekiKukakuOnMainBord()
        ElseIf mh.WorkSentakuSyile = 13 Then
            tnx()
            DrawKabetyoLines()
            ' The wall values are drawn only for storey 1 with Check布基礎概算 checked.
            If Check布基礎概算.Checked = True Then
                If mh.Kaisu = 1 Then
                    DrawKabetyoValues()
                End If
            End If
        ElseIf mh.WorkSentakuSyile = 20 Then
            DrawHasiraHutanAreaOnMainBord()
            ' The order matters here. DrawKobetuHasiraHutanAreas is drawn once with the flag False and, for iiu 1, 7 and
            ' 8, again with it True. The flag is left False afterwards.
            mh.柱負担面積作図Chk = False
            If iiu = 1 Or iiu = 7 Or iiu = 8 Then
                DrawKobetuHasiraHutanAreas()
            End If
            ' iiu 1, 4, 5 and 8 draw both double and single lines; 2 and 3 draw only double lines;
            ' 6 and 7 only single lines.
            If iiu = 1 Or iiu = 2 Or iiu = 3 Or iiu = 4 Or iiu = 5 Or iiu = 8 Then
                DrawKabetyoDoubleLines()
            End If
            If iiu = 1 Or iiu = 4 Or iiu = 5 Or iiu = 6 Or iiu = 7 Or iiu = 8 Then
                DrawKabetyoSingleLines()
            End If
            mh.柱負担面積作図Chk = True
            If iiu = 1 Or iiu = 7 Or iiu = 8 Then
                DrawKobetuHasiraHutanAreas()
            End If
            mh.柱負担面積作図Chk = False
            DrawHasiraTukaMarks()
        End If
        '座標値線表示
        If 表示座標範囲線表示ToolStripMenuItem.Checked = True Then
            ' A value of 1000 in KyokaiData(1, 0) selects four explicit segments. Rows 1 to 4 each
            ' hold x1, y1, x2, y2 in columns 1 to 4, drawn 50 model units wide.
            If mh.KyokaiData(1, 0) = 1000 Then
                myPen = New Pen(Color.Red)
                myPen.DashStyle = Drawing2D.DashStyle.Solid
                myPen.Width = 50
                For h = 1 To 4
                    For f = 1 To 4
                        kabizahyou(f) = Int(Val(mh.KyokaiData(h, f)))
                    Next f
                    CanvasGraphics.DrawLine(myPen, kabizahyou(1), kabizahyou(2), kabizahyou(3), kabizahyou(4))
                Next h
            Else
                myPen = New Pen(Color.Red)
                myPen.DashStyle = Drawing2D.DashStyle.Dot
                ' Otherwise a dotted square of half side HyojiZahyo is drawn around the origin;
                ' for example, 10000 gives a square from -10000 to 10000 on both axes.
                kabizahyou(1) = Int(mh.HyojiZahyo)
                CanvasGraphics.DrawLine(myPen, -kabizahyou(1), -kabizahyou(1), kabizahyou(1), -kabizahyou(1))
                CanvasGraphics.DrawLine(myPen, -kabizahyou(1), kabizahyou(1), kabizahyou(1), kabizahyou(1))
                CanvasGraphics.DrawLine(myPen, -kabizahyou(1), -kabizahyou(1), -kabizahyou(1), kabizahyou(1))
                CanvasGraphics.DrawLine(myPen, kabizahyou(1), -kabizahyou(1), kabizahyou(1), kabizahyou(1))
            End If
        End If

        If 建物外周３ｍ線表示ToolStripMenuItem.Checked = True Then
            ' Kaidate 0 uses storey 1 extents only. 1 takes the smaller minimum and larger maximum
            ' of storeys 1 and 2, and 2 also brings in storey 3. Any other Kaidate leaves all four
            ' extents empty, so nothing is drawn.
            If mh.Kaidate = 0 Then
                setpointd(0) = mh.MaxWidthX1(1)
                setpointd(1) = mh.MaxWidthX2(1)
                setpointd(2) = mh.MaxWidthY1(1)
                setpointd(3) = mh.MaxWidthY2(1)
            ElseIf mh.Kaidate = 1 Then
                ' For example, storey minimum X values of -500 and -1200 give -1200, so the
                ' outline covers both storeys.
                If mh.MaxWidthX1(1) < mh.MaxWidthX1(2) Then
                    setpointd(0) = mh.MaxWidthX1(1)
                Else
                    setpointd(0) = mh.MaxWidthX1(2)
                End If
                If mh.MaxWidthX2(1) > mh.MaxWidthX2(2) Then
                    setpointd(1) = mh.MaxWidthX2(1)
                Else
                    setpointd(1) = mh.MaxWidthX2(2)
                End If
                If mh.MaxWidthY1(1) < mh.MaxWidthY1(2) Then
                    setpointd(2) = mh.MaxWidthY1(1)
                Else
                    setpointd(2) = mh.MaxWidthY1(2)
                End If
                If mh.MaxWidthY2(1) > mh.MaxWidthY2(2) Then
                    setpointd(3) = mh.MaxWidthY2(1)
                Else
                    setpointd(3) = mh.MaxWidthY2(2)
                End If
            ElseIf mh.Kaidate = 2 Then
                If mh.MaxWidthX1(1) < mh.MaxWidthX1(2) Then
                    setpointd(0) = mh.MaxWidthX1(1)
                Else
                    setpointd(0) = mh.MaxWidthX1(2)
                End If
                ' The two-storey result is then widened by storey 3 where storey 3 reaches
                ' further.
                If setpointd(0) > mh.MaxWidthX1(3) Then setpointd(0) = mh.MaxWidthX1(3)
                If mh.MaxWidthX2(1) > mh.MaxWidthX2(2) Then
                    setpointd(1) = mh.MaxWidthX2(1)
                Else
                    setpointd(1) = mh.MaxWidthX2(2)
                End If
                If setpointd(1) < mh.MaxWidthX2(3) Then setpointd(1) = mh.MaxWidthX2(3)

                If mh.MaxWidthY1(1) < mh.MaxWidthY1(2) Then
                    setpointd(2) = mh.MaxWidthY1(1)
                Else
                    setpointd(2) = mh.MaxWidthY1(2)
                End If
                If setpointd(2) > mh.MaxWidthY1(3) Then setpointd(2) = mh.MaxWidthY1(3)

                If mh.MaxWidthY2(1) > mh.MaxWidthY2(2) Then
                    setpointd(3) = mh.MaxWidthY2(1)
                Else
                    setpointd(3) = mh.MaxWidthY2(2)
                End If
                If setpointd(3) < mh.MaxWidthY2(3) Then setpointd(3) = mh.MaxWidthY2(3)
            End If
            ' Each of the four extents must be non-zero, so an extent lying exactly at 0 also
            ' suppresses the outline.
            If setpointd(0) <> 0 And setpointd(1) <> 0 And setpointd(2) <> 0 And setpointd(3) <> 0 Then
                myPen = New Pen(Color.Purple)
                myPen.DashStyle = Drawing2D.DashStyle.Dot
                For f = 1 To 4
                    kabizahyou(f) = Int(Val(setpointd(f - 1)))
                Next f
                ' kabizahyou(1) and (2) are the X bounds and (3) and (4) the Y bounds, giving the
                ' bottom, top, left and right sides in turn.
                CanvasGraphics.DrawLine(myPen, kabizahyou(1), kabizahyou(3), kabizahyou(2), kabizahyou(3))
                CanvasGraphics.DrawLine(myPen, kabizahyou(1), kabizahyou(4), kabizahyou(2), kabizahyou(4))
                CanvasGraphics.DrawLine(myPen, kabizahyou(1), kabizahyou(3), kabizahyou(1), kabizahyou(4))
                CanvasGraphics.DrawLine(myPen, kabizahyou(2), kabizahyou(3), kabizahyou(2), kabizahyou(4))
            End If
        End If


        ' Auxiliary lines are drawn only without back data, with 補助線表示ToolStripMenuItem checked,
        ' and only for rows of type 1 in column 0.
        If バックデータ表示ToolStripMenuItem.Checked = False Then
            '補助線
            If 補助線表示ToolStripMenuItem.Checked = True Then
                If mh.LineCount <> 0 Then
                    For h = 1 To mh.LineCount
                        '帳壁線
                        If mh.WorkSentakuSyile = 2 Then
                            ' Mode 2 draws type-1 rows of every storey in grey and writes 3 into
                            ' column 7 of each. The repaint therefore changes CadData as well as
                            ' the picture.
                            If mh.CadData(h, 0) = 1 Then
                                mh.CadData(h, 7) = 3
                                myPen = New Pen(ColorTranslator.FromOle(RGB(100, 100, 100)))
                                For f = 1 To 4
                                    kabizahyou(f) = Int(Val(mh.CadData(h, f)))
                                Next f
                                CanvasGraphics.DrawLine(myPen, kabizahyou(1), kabizahyou(2), kabizahyou(3), kabizahyou(4))
                            End If
                        Else
                            ' Other modes draw only rows on the current storey (column 8 equal to
                            ' Kaisu) and normally write 6 into column 7.
                            If mh.CadData(h, 8) = mh.Kaisu And mh.CadData(h, 0) = 1 Then
                                ' In modes 0, 1 and 12 with WorkStyle 6, a row already marked 5 in
                                ' column 7 keeps that mark and is drawn magenta, 80 units wide;
                                ' any other row is marked 6 and drawn blue.
                                If (mh.WorkSentakuSyile = 0 Or mh.WorkSentakuSyile = 1 Or mh.WorkSentakuSyile = 12) And mh.WorkStyle = 6 Then
                                    If mh.CadData(h, 7) = 5 Then
                                        myPen = New Pen(ColorTranslator.FromOle(RGB(255, 0, 255)))
                                        myPen.Width = 80
                                    Else
                                        mh.CadData(h, 7) = 6
                                        myPen = New Pen(ColorTranslator.FromOle(RGB(51, 153, 255)))
                                    End If

                                Else
                                    mh.CadData(h, 7) = 6
                                    myPen = New Pen(ColorTranslator.FromOle(RGB(51, 153, 255)))
                                End If

                                For f = 1 To 4
                                    kabizahyou(f) = Int(Val(mh.CadData(h, f)))
                                Next f
                                CanvasGraphics.DrawLine(myPen, kabizahyou(1), kabizahyou(2), kabizahyou(3), kabizahyou(4))
                            End If
                        End If
                    Next h
                End If
            End If
        End If
        ' Drawn after the auxiliary lines so they lie on top of them.
        If mh.WorkSentakuSyile = 2 Then
            DrawToorisinAndEditedLine()
            DrawNanameSinNumbers()
        End If
        '最初に元に戻すのを禁止する
        If mh.HozonCHK = True Then
            ' When HozonCHK is True its value is copied into these six flags; when it is False
            ' they keep whatever they held.
            mh.stuvwxy = mh.HozonCHK
            mh.stuuwxy = mh.HozonCHK
            mh.stuvvxy = mh.HozonCHK
            mh.stuvxxy = mh.HozonCHK
            mh.sttvwxy = mh.HozonCHK
            mh.stuwwxy = mh.HozonCHK
        End If

        '図面寸法表示
        If mh.ScaleHyoji = 0 And mh.scaleFactor > 0.04 Then

        ElseIf mh.ScaleHyoji = 1 And mh.scaleFactor > 0.045 Then

        ElseIf mh.ScaleHyoji = 2 And mh.scaleFactor > 0.05 Then

        ElseIf mh.ScaleHyoji = 3 And mh.scaleFactor > 0.055 Then

        ElseIf mh.ScaleHyoji = 4 And mh.scaleFactor > 0.06 Then

        Else

            ' The ruler font is 300 units up to scale 0.04. Above that it shrinks so that size ×
            ' scale stays at 12; at scale 0.08 it is 150. Math.Max keeps it at least 1.
            chk = 300
            If mh.scaleFactor > 0.04 Then
                chk = Math.Max(1, Fix((chk * 0.04 / mh.scaleFactor)))
            End If
            font = New Font(ml.Ό, chk, FontStyle.Regular)
            stft = New StringFormat

            ' Margins are 45 pixels (left and bottom) and 25 pixels (right and top), converted to
            ' model units; at scale 0.05 these are 900 and 500.
            keta = Int(45 / mh.scaleFactor)
            ksuc = Int(25 / mh.scaleFactor)
            ' White bands cover the top, bottom, left and right edges, painting over whatever was
            ' drawn beneath them.
            CanvasGraphics.FillRectangle(Brushes.White, XM_1, YP - ksuc, XP_1 - XM_1, ksuc)
            CanvasGraphics.FillRectangle(Brushes.White, XM_1, YM, XP_1 - XM_1, keta)
            CanvasGraphics.FillRectangle(Brushes.White, XM_1, YM, keta, YP - YM)
            CanvasGraphics.FillRectangle(Brushes.White, XP_1 - ksuc, YM, ksuc, YP - YM)
            ' The orange frame marks the inner edge of the four bands; the labels are placed
            ' relative to this edge.
            CanvasGraphics.DrawRectangle(Pens.Orange, XM_1 + keta, YM + keta, XP_1 - XM_1 - keta - ksuc, YP - YM - keta - ksuc)

            ' Flipping Y back makes text read upright. From here on a model Y value v is drawn at
            ' -v, which is why the label positions below are negated. The second flip further down
            ' restores the model transform.
            CanvasGraphics.ScaleTransform(1, -1)

            '上下寸法
            chk = 250
            If mh.scaleFactor > 0.04 Then
                chk = Math.Max(1, Fix(chk * 0.04 / mh.scaleFactor))
            End If
            font.Dispose()
            font = New Font(ml.kty, chk, FontStyle.Regular)
            ' ml.nrl is drawn only when the X axis lies inside the frame. It ends at the left
            ' frame edge and is centred on model Y = 0.
            If YM + keta < 0 And YP - ksuc > 0 Then
                texts = ml.nrl
                sizef = CanvasGraphics.MeasureString(texts, font, 3000, stft)
                sx = XM_1 + keta - Math.Round(sizef.Width, 0)
                sy = 0 - sizef.Height / 2
                sy = Math.Round(sy, 0)
                CanvasGraphics.DrawString(texts, font, Brushes.Red, sx, sy)
            End If

            '左右寸法
            If XM_1 + keta < 0 And XP_1 - ksuc > 0 Then
                ' This text sits on the Y axis, 3 pixels inside the bottom band: -YM is the bottom
                ' of the view in the flipped frame, and keta moves it up to the frame edge.
                texts = ml.nrk
                sizef = CanvasGraphics.MeasureString(texts, font, 3000, stft)
                sx = 0 - sizef.Width / 2
                sx = Math.Round(sx, 0)
                sy = 0 - YM - keta + Int(3 / mh.scaleFactor)
                CanvasGraphics.DrawString(texts, font, Brushes.Red, sx, sy)
                chk = 350
                If mh.scaleFactor > 0.04 Then
                    chk = Math.Max(1, Fix(chk * 0.04 / mh.scaleFactor))
                End If
                font.Dispose()
                font = New Font(ml.kty, chk, FontStyle.Regular)
                ' Storey label: Kaisu 1 gives ml.lhq and 2 gives ml.lhr, and iik 4 overrides both
                ' with ml.opv, since storey 4 was remapped to 2 above. For other Kaisu values,
                ' texts keeps its previous value.
                If mh.Kaisu = 1 Then
                    texts = ml.lhq
                End If
                If mh.Kaisu = 2 Then
                    texts = ml.lhr
                End If
                If iik = 4 Then
                    texts = ml.opv
                End If
                sizef = CanvasGraphics.MeasureString(texts, font, 3000, stft)
                sx = 0 - sizef.Width / 2
                sx = Math.Round(sx, 0)
                ' Placed in the top band: -YP is the top of the view, ksuc moves down to the frame
                ' edge, and the text height plus 3 pixels lifts it back above the frame.
                sy = 0 - YP + ksuc - Int(3 / mh.scaleFactor + sizef.Height)
                CanvasGraphics.DrawString(texts, font, Brushes.Red, sx, sy)
            End If

            ' Tick labels use a base size of 200, scaled down above 0.04 in the same way as the
            ' other fonts.
            chk = 200
            If mh.scaleFactor > 0.04 Then
                chk = Math.Max(1, Fix(chk * 0.04 / mh.scaleFactor))
            End If
            font.Dispose()
            font = New Font(ml.kty, chk, FontStyle.Regular)

            ' Labels fall at each multiple of 2 × GRID (1820, 3640, ... for GRID 910), up to 100
            ' per side, matching the solid lines of both grid patterns.
            For h = 1 To 100
                kW = Int(Val(h * mh.GRID * 2))
                ' Stops only when both mirrored positions are outside the frame, the same rule the
                ' grid loops use.
                If -kW < XM_1 + keta And kW > XP_1 - ksuc Then
                    Exit For
                End If
                If kW < XP_1 - ksuc And kW > XM_1 + keta Then
                    ' The Integer is converted to its decimal text. Only positions strictly inside
                    ' the frame get a label, centred under the tick in the bottom band.
                    texts = kW
                    sizef = CanvasGraphics.MeasureString(texts, font, 4000, stft)
                    sx = kW - Math.Round(sizef.Width / 2, 0)
                    sy = 0 - YM - keta + Int(3 / mh.scaleFactor)
                    CanvasGraphics.DrawString(texts, font, Brushes.Black, sx, sy)
                End If

                If -kW > XM_1 + keta And -kW < XP_1 - ksuc Then
                    ' Negative positions show the positive distance prefixed with ml.kfs.
                    texts = ml.kfs & kW
                    sizef = CanvasGraphics.MeasureString(texts, font, 4000, stft)
                    sx = -kW - Math.Round(sizef.Width / 2, 0)
                    sy = 0 - YM - keta + Int(3 / mh.scaleFactor)
                    CanvasGraphics.DrawString(texts, font, Brushes.Black, sx, sy)
                End If

            Next

            ' The Y-axis labels go in the left band, right-aligned 3 pixels left of the frame.
            For h = 1 To 100
                kW = Int(Val(h * mh.GRID * 2))
                If -kW < YM + keta And kW > YP - ksuc Then Exit For

                If kW < YP - ksuc And kW > YM + keta Then
                    texts = kW
                    sizef = CanvasGraphics.MeasureString(texts, font, 4000, stft)
                    sx = XM_1 + keta - Math.Round(sizef.Width, 0) - Int(3 / mh.scaleFactor)
                    ' Because Y is flipped, positive model Y kW is drawn at -kW, centred
                    ' vertically on it.
                    sy = -kW - Math.Round(sizef.Height / 2, 0)
                    CanvasGraphics.DrawString(texts, font, Brushes.Black, sx, sy)
                End If

                If -kW > YM + keta And -kW < YP - ksuc Then
                    texts = ml.kfs & kW
                    sizef = CanvasGraphics.MeasureString(texts, font, 4000, stft)
                    sx = XM_1 + keta - Math.Round(sizef.Width, 0) - Int(3 / mh.scaleFactor)
                    ' The negative side -kW is therefore drawn at +kW.
                    sy = kW - Math.Round(sizef.Height / 2, 0)
                    CanvasGraphics.DrawString(texts, font, Brushes.Black, sx, sy)
                End If
            Next h
            ' Both the font and the StringFormat are created inside this block and disposed here,
            ' so neither lasts past the ruler drawing.
            font.Dispose()
            stft.Dispose()

            ' Restores the model transform, so CanvasGraphics is left with the scale set at the
            ' top for any later drawing.
            CanvasGraphics.ScaleTransform(1, -1)

        End If
        ' Clears iqd whichever branch ran, so the next repaint recalculates again.
        iqd = False
    End Sub


    ''' <summary>
    ''' Draws the floor outlines (CadData types 2, 5 and 500) of the current storey on the main
    ''' board through linePrint, which styles them by WorkSentakuSyile and draws on myG.
    ''' </summary>
    Private Sub DrawYukaOutlinesOnMainBord()
        ' myG is not reset after the call, so it keeps referring to this repaint's Graphics until
        ' someone reassigns it.
        myG = CanvasGraphics
        linePrint()
    End Sub

    ''' <summary>
    ''' Draws the solar-panel rooms (type 10, column 11 = 0, column 15 = 1) of the current storey
    ''' on the main board through shinchikuPrint, which draws on myG. thj draws the ones with
    ''' column 11 set.
    ''' </summary>
    Private Sub DrawTaiyoPanelRoomsOnMainBord()
        myG = CanvasGraphics
        shinchikuPrint()
    End Sub

    ''' <summary>
    ''' Draws the area lines of MensekiData for the current storey on the main board through
    ''' 面積区画枠描画, which draws on 描画Graphics.
    ''' </summary>
    Private Sub DrawMensekiKukakuOnMainBord()
        描画Graphics = CanvasGraphics
        面積区画枠描画()
    End Sub

    ''' <summary>
    ''' Draws the column-load areas on the main board through DrawHasiraHutanArea, which draws on
    ''' cadGraphics.
    ''' </summary>
    Private Sub DrawHasiraHutanAreaOnMainBord()
        ' cadGraphics likewise keeps this repaint's Graphics after the call.
        cadGraphics = CanvasGraphics
        DrawHasiraHutanArea()
    End Sub

    ''' <summary>
    ''' Fills and outlines each triangle floor (type 5, number 1 to Kaku3Count in column 9) of the
    ''' current storey in the colours DrawTakakuYukaAreas uses for the polygon floors. A triangle needs its three
    ''' rows; the start point of each row is a corner.
    ''' </summary>
    Private Sub FillSankakuYuka()
        ' pp holds exactly three corners; a fourth matching row is ignored by the n < 3 guard.
        Dim i, j, n As Integer
        Dim pp(2) As Point
        Dim sBrush As New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))
        Dim sPen As New Pen(ColorTranslator.FromOle(RGB(150, 150, 150)))
        ' Nothing is drawn when there are no CAD rows or no triangle floors.
        If mh.LineCount = 0 Or mh.Kaku3Count = 0 Then Exit Sub
        For i = 1 To mh.Kaku3Count
            n = 0
            For j = 1 To mh.LineCount
                ' A row belongs to triangle i when column 9 equals i, column 8 is the current
                ' storey and column 0 is 5. Its start point (columns 1 and 2) is used as a corner.
                If mh.CadData(j, 9) = i And mh.CadData(j, 8) = mh.Kaisu And mh.CadData(j, 0) = 5 And n < 3 Then
                    pp(n) = New Point(Int(Val(mh.CadData(j, 1))), Int(Val(mh.CadData(j, 2))))
                    n = n + 1
                End If
            Next j
            ' A triangle with fewer than three rows on this storey is skipped. For rows starting
            ' at (0,0), (1820,0) and (0,910), the fill comes first and the grey outline is drawn
            ' over it.
            If n = 3 Then
                CanvasGraphics.FillPolygon(sBrush, pp)
                CanvasGraphics.DrawPolygon(sPen, pp)
            End If
        Next i
    End Sub
End Class
