Imports System.Drawing.Printing
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------
    '   寸法の配置
    '-------------------------------------------------------------------------------
    Private JikugumiCellIndex As Integer

    '-------------------------------------------------------------------------------
    Private Sub DrawJikugumiCellLabel()

        Dim fp As System.Drawing.Pen
        fp = New System.Drawing.Pen(ColorTranslator.FromOle(RGB(255, 255, 230)))
        Dim br As SolidBrush
        br = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))

        Dim hb As System.Drawing.Drawing2D.HatchBrush
        hb = New System.Drawing.Drawing2D.HatchBrush( _
                System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal, _
                ColorTranslator.FromOle(RGB(255, 153, 204)), _
                ColorTranslator.FromOle(RGB(255, 255, 230)))

        Dim hb2 As System.Drawing.Drawing2D.HatchBrush
        hb2 = New System.Drawing.Drawing2D.HatchBrush( _
        System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal, _
        ColorTranslator.FromOle(RGB(255, 153, 204)), _
        ColorTranslator.FromOle(RGB(255, 255, 230)))

        Dim rectface As System.Drawing.Rectangle

        Dim datl, datt As Single

        Dim no As Integer
        Dim st As String = ""

        Dim gf As StringFormat
        Dim gs As SizeF
        Dim fnt As Font

        Dim ker(), ci As Integer

        ' Font size is 200 at scaleFactor 0.04 or below and shrinks in proportion above it, e.g.
        ' 0.08 gives Fix(200*0.04/0.08) = 100.
        no = 200
        If ma.mh.scaleFactor > 0.04 Then
            no = Math.Max(1, Fix(no * 0.04 / ma.mh.scaleFactor))   '倍率補正
        End If
        fnt = New System.Drawing.Font(ma.ml.kty, no, FontStyle.Regular)
        gf = New StringFormat()

        ReDim ker(4)
        ci = 1
        Do
            ker(ci) = Int(Val(imz(JikugumiCellIndex, ci)))
            ci = ci + 1
        Loop While ci <= 4

        rectface.X = ker(1)
        rectface.Y = ker(2)
        rectface.Width = Math.Abs(ker(3) - ker(1))
        rectface.Height = Math.Abs(ker(4) - ker(2))
        RitumenGraphics.FillRectangle(br, rectface)

        ' Flip Y so the text is not drawn mirrored; the label's Y position is negated to match.
        RitumenGraphics.ScaleTransform(1, -1)

        ' Column 9 picks one of five prefixes; any other value leaves only the formatted number.
        If imz(JikugumiCellIndex, 9) = 1 Then
            st = ma.ml.osm
        ElseIf imz(JikugumiCellIndex, 9) = 2 Then
            st = ma.ml.osn
        ElseIf imz(JikugumiCellIndex, 9) = 3 Then
            st = ma.ml.oso
        ElseIf imz(JikugumiCellIndex, 9) = 4 Then
            st = ma.ml.osp
        ElseIf imz(JikugumiCellIndex, 9) = 5 Then
            st = ma.ml.osq
        End If

        st = st & Format(Val(imz(JikugumiCellIndex, 6)), ma.ml.kfa)

        gs = CanvasGraphics.MeasureString(st, fnt, 4000, gf)
        ' Centres the text on the X midpoint, e.g. X 100 and 300 with width 50 gives 175.
        datl = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(gs.Width / 2, 0)  '右方向
        datt = -(Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2)) + Math.Round(gs.Height * 2, 0)   '下方向
        RitumenGraphics.DrawString(st, fnt, Brushes.Black, datl, datt)

        ' A second flip cancels the first, leaving RitumenGraphics as it was for later drawing.
        RitumenGraphics.ScaleTransform(1, -1)

        fp.Dispose()
        br.Dispose()
        hb.Dispose()
        hb2.Dispose()
        fnt.Dispose()
        gf.Dispose()

    End Sub
    ''' <summary>
    ''' Hands a left click on the board to the routine of the current tool (WorkStyle within the
    ''' mode WorkSentakuSyile). The release point is turned into plan units in ClickX/ClickY as
    ''' MouseDown turns the press (viewWidth and viewHeight still hold its plan-unit sizes); the
    ''' routines snap it themselves through SnapPointByPointStyle. A band that MouseDown started (bDown) gets its
    ''' press corner StartUserX/Y in DragStartX/DragStartY and is applied by FinishDragBand, or by SelectKabetyoInRectangle for the wall-length
    ''' lines of mode 13; a press and release without a band in WorkStyle 110 is a pick (PickLineOrHiuti).
    ''' Walls, quasi-walls, rectangles and 計測 take two clicks: the first keeps the snapped point in
    ''' DragStartX/DragStartY and starts the rubber band that MouseMove follows, the second hands the figure to
    ''' StoreDrawnFigure as offsets WWxx1..WWyy2 from that point, the form in which StoreDrawnFigure stores a numeric entry
    ''' (計測 shows the length in Label計測表示 instead).
    ''' </summary>
    Private Sub main_bord_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles main_bord.MouseUp
        Dim leftX, topY, mae As Integer
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        ' A DXF move, temporary points (KaritenCount) and the extend/connect modes (ijb) have no
        ' click routine in the files.
        If ma.mh.DXF_IdoChk = True Or KaritenCount > 0 Or ijb > 0 Then Exit Sub
        leftX = Int((-viewWidth) / 2 - viewWidth * ma.mh.GentenX)
        topY = Int(viewHeight / 2 + viewHeight * ma.mh.GentenY)
        ClickX = e.X / ma.mh.scaleFactor + leftX
        ClickY = topY - e.Y / ma.mh.scaleFactor

        If ma.mh.bDown = True Then
            DragStartX = StartUserX : DragStartY = StartUserY
            If ma.mh.WorkStyle = 110 And ma.mh.ptEnd.X = -500000 Then
                ma.mh.bDown = False
                ma.mh.drawFlag = False
                PickLineOrHiuti()
            ElseIf ma.mh.WorkSentakuSyile = 13 Then
                ma.mh.bDown = False
                DragEndX = ClickX : DragEndY = ClickY
                SelectKabetyoInRectangle()
            Else
                FinishDragBand()
            End If
            ' The next press starts a new band.
            ma.mh.drawFlag = False
            Exit Sub
        End If

        Select Case ma.mh.WorkStyle
            Case 1
                '単線削除
                If ma.mh.WorkSentakuSyile = 20 Then
                    DeleteBunkatuLine()
                ElseIf ma.mh.WorkSentakuSyile = 4 Then
                    ' 梁 (type 7)
                    DeleteBeamLine()
                Else
                    DeleteClickedLineOrGroup()
                    ' DeleteClickedLineOrGroup leaves TansenSakujoChk False only when it hit nothing; modes 12 and 13
                    ' then try their area and wall-length lines.
                    If (ma.mh.WorkSentakuSyile = 12 Or ma.mh.WorkSentakuSyile = 13) And ma.mh.TansenSakujoChk = False Then DeleteMensekiKabetyoLine()
                End If
                GamenSaihyoji()
            Case 6
                '選択
                If ma.mh.WorkSentakuSyile = 13 Then
                    SelectKabetyoLine()
                ElseIf ma.mh.WorkSentakuSyile = 20 Then
                    SelectBunkatuLine()
                ElseIf ma.mh.WorkSentakuSyile = 3 Then
                    ' 柱 and 金物 points
                    PickHasiraOrKanamonoPoint()
                ElseIf ma.mh.WorkSentakuSyile = 4 Then
                    ' 梁 (type 7)
                    PickBeamLine()
                ElseIf ma.mh.WorkSentakuSyile = 0 Or ma.mh.WorkSentakuSyile = 6 Then
                    ' A line is picked first; a click on no line picks the floor under it.
                    ma.mh.SentakuZumiChk = False
                    PickLineOrHiuti()
                    If ma.mh.SentakuZumiChk = False Then SelectFloorUnderClick()
                ElseIf ma.mh.WorkSentakuSyile <> 2 Then
                    PickLineOrHiuti()
                End If
            Case 21, 22
                '通り芯入力: a click on a label or beside an axis toggles that label, elsewhere adds an axis
                If ma.mh.WorkSentakuSyile = 2 Then
                    HitTestSinLabel()
                    If iqo = True Then
                        ToggleSinLabelSelection()
                        GamenSaihyoji()
                    Else
                        AddToorisinAtClick()
                    End If
                End If
            Case 35
                '数値入力
                StoreDrawnFigure()
            Case 3, 8 To 17, 25 To 30, 40 To 59, 78, 111
                '四角床・耐力壁・準耐力壁・計測
                If ma.mh.WorkStyle = 3 And ma.mh.WorkSentakuSyile <> 0 And ma.mh.WorkSentakuSyile <> 6 Then Exit Sub
                If ma.mh.drawFlag = False Then
                    SnapPointByPointStyle()
                    DragStartX = ClickX : DragStartY = ClickY
                    ma.mh.ptStart.X = (ClickX - leftX) * ma.mh.scaleFactor
                    ma.mh.ptStart.Y = (topY - ClickY) * ma.mh.scaleFactor
                    ma.mh.drawFlag = True
                    ma.mh.ptEnd.X = -500000
                    ma.mh.ptEnd.Y = -500000
                Else
                    If ma.mh.ptEnd.X <> -500000 Then irx(ma.mh.ptStart, ma.mh.ptEnd)
                    SnapPointByPointStyle()
                    DragEndX = ClickX : DragEndY = ClickY
                    If ma.mh.WorkStyle = 111 Then
                        ' The measured length, cut to 0.1 as the delta labels are.
                        Label計測表示.Text = CStr(Fix(Math.Sqrt((DragEndX - DragStartX) ^ 2 + (DragEndY - DragStartY) ^ 2) * 10) / 10)
                        ma.mh.drawFlag = False
                        Exit Sub
                    End If
                    ' Shift locks the line as MouseMove locks the band.
                    If ma.mh.ShiftDownChk = True And ma.mh.WorkStyle <> 3 Then
                        If Math.Abs(DragStartX - DragEndX) <= Math.Abs(DragStartY - DragEndY) Then
                            DragEndX = DragStartX
                        Else
                            DragEndY = DragStartY
                        End If
                    End If
                    ma.mh.WWxx1 = 0 : ma.mh.WWyy1 = 0
                    ma.mh.WWxx2 = DragEndX - DragStartX : ma.mh.WWyy2 = DragEndY - DragStartY
                    ClickX = DragStartX : ClickY = DragStartY
                    mae = ma.mh.LineCount
                    StoreDrawnFigure()
                    ma.mh.drawFlag = False
                    ' A quasi-wall just added is checked against the earlier ones, and may be taken back.
                    If ma.mh.WorkSentakuSyile = 9 And ma.mh.LineCount > mae Then CheckJunKabeOverlap()
                    If ma.mh.LineCount > mae Then
                        ' Undo is enabled because a line has just been added.
                        ToolStrip戻る.Enabled = True
                        戻るToolStripMenuItem.Enabled = True
                    End If
                End If
        End Select
    End Sub
    Private Sub FinishDragBand()
        ma.mh.bDown = False
        ' The held position becomes the current one before snapping or redrawing.
        DragEndX = ClickX : DragEndY = ClickY
        If ma.mh.drawFlag = True Then   '寸法スナップのみあり

            If ma.mh.WorkSentakuSyile = 3 Then
                If ma.mh.WorkStyle <> 110 Then
                    FindPointItemsInRectangle()
                End If
                SelectInDragRect()

            Else
                ApplyAreaSelection()
            End If
        Else

            RadioButton選択.Checked = True

        End If
        ' Every branch ends with a screen redraw.
        GamenSaihyoji()
    End Sub
End Class
