' Renders the frame elevation view into the bitmap of sub_bord. DrawJikugumiView builds a fresh
' bitmap and a Y-up world transform from mh.scaleFactor and the GentenX/GentenY offsets. It then
' draws the grid, storey guide lines, margins and labels, plus either the frame line chosen by
' mh.JikuHyoji or the DXF elevation data. For a frame line, CollectJikugumiCellsOnSin or
' CollectJikugumiCellsOnNanameSin refills the cell table imz, counted by ina, and 軸組セル追加 draws
' each cell as soon as it is added, onto the same ZOOMG. ZOOMG and ZOOMWidth/ZOOMHeight are
' class-level fields, so they outlive each redraw, and the redraw clears iqd near its end.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Graphics bound to the current bitmap of sub_bord. Each redraw replaces it and disposes the
    ''' previous one; after a redraw it maps world units with Y pointing up.
    ''' </summary>
    Dim ZOOMG As Graphics
    ''' <summary>
    ''' Board width, first in pixels and then, from the scaling step on, in world units (pixels
    ''' divided by mh.scaleFactor).
    ''' </summary>
    Dim ZOOMWidth As Integer
    Dim ZOOMHeight As Integer

    ''' <summary>
    ''' Builds the view in a fixed order: the transform, the grid and guide lines, the frame or DXF
    ''' content, the white margins that mask the grid at the edges, and then the labels drawn in a
    ''' Y-flipped space.
    ''' </summary>
    Private Sub DrawJikugumiView()
        On Error Resume Next
        ' A board under 10 pixels in either direction is left untouched, including its old image.
        If sub_bord.Width < 10 Then Exit Sub
        If sub_bord.Height < 10 Then Exit Sub

        ' The old Graphics is released before a new one is bound to the new bitmap.
        If ZOOMG IsNot Nothing Then ZOOMG.Dispose()
        Dim oldImage As Image = sub_bord.Image
        Dim bm As New Bitmap(sub_bord.Width, sub_bord.Height)
        '画用紙を作る
        sub_bord.Image = bm
        ' The new bitmap is assigned before the old image is disposed, so the picture box never
        ' holds a disposed image.
        If oldImage IsNot Nothing Then oldImage.Dispose()
        '描画先とするImageオブジェクトを作成する
        ZOOMG = Graphics.FromImage(sub_bord.Image)
        ZOOMG.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
        '座標記憶
        ZOOMWidth = sub_bord.Width
        ZOOMHeight = sub_bord.Height

        ' Places world 0,0 at the horizontal centre and 4/5 of the way down, shifted by the Genten
        ' fractions of the board size. With an 800×500 board and zero offsets, the origin sits at
        ' pixel 400,400.
        ZOOMG.TranslateTransform(CSng(ZOOMWidth / 2.0 + ZOOMWidth * mh.GentenX), CSng(ZOOMHeight * 4 / 5.0 + ZOOMHeight * mh.GentenY))
        ' The negative Y scale makes world Y grow upward, so storey heights such as 3300 lie above
        ' the origin.
        ZOOMG.ScaleTransform(CSng(mh.scaleFactor), CSng(-mh.scaleFactor))
        ' Converts the board size to world units. For example, 800 pixels at scaleFactor 0.1 gives
        ' 8000.
        ZOOMWidth = Int(ZOOMWidth / mh.scaleFactor)
        ZOOMHeight = Int(ZOOMHeight / mh.scaleFactor)


        ' Visible world edges. With 8000×5000 world units and zero offsets: left -4000, right
        ' 4000, top 4000, bottom -1000.
        Dim ZOOMXPSET As Integer = Int(-ZOOMWidth / 2.0 - ZOOMWidth * mh.GentenX)
        Dim ZOOMXPSET2 As Integer = Int(ZOOMWidth / 2.0 - ZOOMWidth * mh.GentenX)
        Dim ZOOMYPSET As Integer = Int(ZOOMHeight * 4 / 5.0 + ZOOMHeight * mh.GentenY)
        Dim ZOOMYPSET2 As Integer = Int(-ZOOMHeight / 5.0 + ZOOMHeight * mh.GentenY)
        ' Starting pen. The grid loop replaces it on its first pass.
        Dim GridColor1 As Pen = New Pen(ColorTranslator.FromOle(RGB(240, 240, 240)))
        Dim ZOOMXPSET3 As Integer

        If mh.DXF_HyojiChk = False Then

            ' The vertical orange axis is drawn only when x = 0 lies between the left and right
            ' edges.
            If ZOOMXPSET < 0 And ZOOMXPSET2 > 0 Then
                ZOOMG.DrawLine(Pens.Orange, CInt(0), CInt(ZOOMYPSET2), CInt(0), CInt(ZOOMYPSET))
            End If
            ' ggs alternates each step. Starting at 1 makes odd multiples of GRID dashed and even
            ' multiples solid.
            Dim ggs As Integer = 1
            Dim prevPen As Pen
            ' The loop stops once both +x and -x fall outside the view, or after 200 steps.
            For i = 1 To 200

                ZOOMXPSET3 = Int(i * Val(mh.GRID))
                If -ZOOMXPSET3 < ZOOMXPSET And ZOOMXPSET3 > ZOOMXPSET2 Then Exit For
                ' The old pen is kept so it can be disposed after a replacement. If GridColor is
                ' outside 0 to 3, no new pen is made, and the identity check keeps the pen in use
                ' from being disposed.
                prevPen = GridColor1
                If ggs = 0 Then
                    ggs = 1
                    ' With GRIDColorUpCHK set, solid lines use the next darker grey than the
                    ' dashed ones.
                    If mh.GRIDColorUpCHK = True Then
                        Select Case mh.GridColor
                            Case 0
                                GridColor1 = New Pen(ColorTranslator.FromOle(RGB(206, 206, 206)))
                            Case 1
                                GridColor1 = New Pen(ColorTranslator.FromOle(RGB(170, 170, 170)))
                            Case 2
                                GridColor1 = New Pen(ColorTranslator.FromOle(RGB(122, 122, 122)))
                            Case 3
                                GridColor1 = New Pen(ColorTranslator.FromOle(RGB(122, 122, 122)))
                        End Select
                    Else
                        Select Case mh.GridColor
                            Case 0
                                GridColor1 = New Pen(ColorTranslator.FromOle(RGB(230, 230, 230)))
                            Case 1
                                GridColor1 = New Pen(ColorTranslator.FromOle(RGB(206, 206, 206)))
                            Case 2
                                GridColor1 = New Pen(ColorTranslator.FromOle(RGB(170, 170, 170)))
                            Case 3
                                GridColor1 = New Pen(ColorTranslator.FromOle(RGB(122, 122, 122)))
                        End Select
                    End If
                    If prevPen IsNot GridColor1 Then prevPen.Dispose()
                    GridColor1.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                Else
                    ggs = 0
                    Select Case mh.GridColor
                        Case 0
                            GridColor1 = New Pen(ColorTranslator.FromOle(RGB(230, 230, 230)))
                        Case 1
                            GridColor1 = New Pen(ColorTranslator.FromOle(RGB(206, 206, 206)))
                        Case 2
                            GridColor1 = New Pen(ColorTranslator.FromOle(RGB(170, 170, 170)))
                        Case 3
                            GridColor1 = New Pen(ColorTranslator.FromOle(RGB(122, 122, 122)))
                    End Select
                    If prevPen IsNot GridColor1 Then prevPen.Dispose()
                    GridColor1.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash '点線

                    ' Below scaleFactor 0.025, dashed lines are skipped; the jump lands on Next
                    ' and continues the loop.
                    If mh.scaleFactor < 0.025 Then GoTo 805
                End If

                ' Each grid value is drawn on both sides of the origin, each side only while it is
                ' inside the view.
                If ZOOMXPSET3 < ZOOMXPSET2 Then ZOOMG.DrawLine(GridColor1, CInt(ZOOMXPSET3), CInt(ZOOMYPSET2), CInt(ZOOMXPSET3), CInt(ZOOMYPSET))
                If -ZOOMXPSET3 > ZOOMXPSET Then ZOOMG.DrawLine(GridColor1, CInt(-ZOOMXPSET3), CInt(ZOOMYPSET2), CInt(-ZOOMXPSET3), CInt(ZOOMYPSET))
805:        Next
            If ZOOMYPSET2 < 0 And ZOOMYPSET > 0 Then
                ZOOMG.DrawLine(Pens.Orange, CInt(ZOOMXPSET), CInt(0), CInt(ZOOMXPSET2), CInt(0))
            End If
            ' Builds a dashed pen in the same grey as the dashed grid, for the horizontal storey
            ' guide lines.
            prevPen = GridColor1
            Select Case mh.GridColor
                Case 0
                    GridColor1 = New Pen(ColorTranslator.FromOle(RGB(230, 230, 230)))
                Case 1
                    GridColor1 = New Pen(ColorTranslator.FromOle(RGB(206, 206, 206)))
                Case 2
                    GridColor1 = New Pen(ColorTranslator.FromOle(RGB(170, 170, 170)))
                Case 3
                    GridColor1 = New Pen(ColorTranslator.FromOle(RGB(122, 122, 122)))
            End Select
            If prevPen IsNot GridColor1 Then prevPen.Dispose()
            GridColor1.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash '点線

            ' Guide lines at 500 and 3300, the same heights that 軸組セル追加 uses for storey sills.
            ZOOMG.DrawLine(GridColor1, ZOOMXPSET, 500, ZOOMXPSET2, 500)
            ZOOMG.DrawLine(GridColor1, ZOOMXPSET, 3300, ZOOMXPSET2, 3300)
            ' Kaidate 0 draws two guide lines, Kaidate 1 adds 6300, and any other value also adds
            ' 9300.
            If mh.Kaidate = 0 Then
            Else
                ZOOMG.DrawLine(GridColor1, ZOOMXPSET, 6300, ZOOMXPSET2, 6300)
                If mh.Kaidate = 1 Then
                Else
                    ZOOMG.DrawLine(GridColor1, ZOOMXPSET, 9300, ZOOMXPSET2, 9300)
                End If
            End If
            ' The wall ratios are recalculated before either frame path runs.
            Call RecalcJunKabeBairitu()
            ' For views 1 and 2 the wall amounts are updated after the cells are collected; for
            ' view 3 they are updated before the slanted line is drawn.
            If mh.JikuHyoji = 1 Or mh.JikuHyoji = 2 Then
                Call DrawJikugumiXYLine()
                Call CollectJikugumiCellsOnSin()
                ' iqd is cleared at the end of every redraw, so setting it suppresses UpdateKabeRyoForJikugumi
                ' for the next redraw only.
                If iqd = False Then
                    Call UpdateKabeRyoForJikugumi()
                End If
                Call DrawJikugumiSetugoLabels()
                Call UpdateSujikaiCounts()
            ElseIf mh.JikuHyoji = 3 Then
                If iqd = False Then
                    Call UpdateKabeRyoForJikugumi()
                End If
                Call DrawJikugumiNanameLine()
                Call CollectJikugumiCellsOnNanameSin()
                Call DrawJikugumiSetugoLabels()
            End If
        Else
            '図面の座標の線
            If ZOOMYPSET2 < 0 And ZOOMYPSET > 0 Then
                ZOOMG.DrawLine(Pens.Orange, CInt(ZOOMXPSET), CInt(0), CInt(ZOOMXPSET2), CInt(0))
            End If
            Call DrawRitumenDxfData()
        End If
        ' When HozonCHK is True, six mh flags are set to True; nothing here resets them when it is
        ' False.
        If mh.HozonCHK = True Then
            mh.stuvwxy = mh.HozonCHK
            mh.stuuwxy = mh.HozonCHK
            mh.stuvvxy = mh.HozonCHK
            mh.stuvxxy = mh.HozonCHK
            mh.sttvwxy = mh.HozonCHK
            mh.stuwwxy = mh.HozonCHK
        End If
        ' Margins are given in pixels and converted to world units: 30 and 20 pixels, so at
        ' scaleFactor 0.1 they are 300 and 200.
        Dim Grayblack20 As Integer = Int(30 / mh.scaleFactor)
        Dim Grayblack10 As Integer = Int(20 / mh.scaleFactor)
        ' White strips, 20 pixels at the top and 30 at the bottom, left and right, hide the grid
        ' under the margins.
        ZOOMG.FillRectangle(Brushes.White, CInt(ZOOMXPSET), CInt(ZOOMYPSET - Grayblack10), CInt(ZOOMXPSET2 - ZOOMXPSET), Grayblack10)
        ZOOMG.FillRectangle(Brushes.White, CInt(ZOOMXPSET), CInt(ZOOMYPSET2), CInt(ZOOMXPSET2 - ZOOMXPSET), Grayblack20)
        ZOOMG.FillRectangle(Brushes.White, CInt(ZOOMXPSET), CInt(ZOOMYPSET2), CInt(Grayblack20), CInt(ZOOMYPSET - ZOOMYPSET2))
        ZOOMG.FillRectangle(Brushes.White, CInt(ZOOMXPSET2 - Grayblack20), CInt(ZOOMYPSET2), CInt(Grayblack20), CInt(ZOOMYPSET - ZOOMYPSET2))

        GridColor1.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        ' Orange border along the inner edge of the margins.
        ZOOMG.DrawRectangle(Pens.Orange, CInt(ZOOMXPSET + Grayblack20), CInt(ZOOMYPSET2 + Grayblack20), CInt(ZOOMXPSET2 - ZOOMXPSET - Grayblack20 * 2), CInt(ZOOMYPSET - ZOOMYPSET2 - Grayblack20 - Grayblack10))
        Dim gyoumongrr As String = ""
        Dim Foeyl As Integer = 300
        ' Text size is 300 world units, shrunk above scaleFactor 0.04 so its screen size stays at
        ' its 0.04 size. For example, at 0.1 it becomes Fix(300·0.04/0.1) = 120.
        If mh.scaleFactor > 0.04 Then
            Foeyl = Math.Max(1, Fix(Foeyl * 0.04 / mh.scaleFactor))
        End If

        Dim drawFont As Font = New Font(ml.Ό(), Foeyl, System.Drawing.FontStyle.Regular)
        Dim drawvt As New StringFormat()
        ' Flips Y back so text is drawn upright. From here, a world height h is reached with a y
        ' of -h.
        ZOOMG.ScaleTransform(1.0F, -1.0F)
        Foeyl = 250
        If mh.scaleFactor > 0.04 Then
            Foeyl = Math.Max(1, Fix(Foeyl * 0.04 / mh.scaleFactor))
        End If
        drawFont.Dispose()
        drawFont = New Font(ml.kty(), Foeyl, System.Drawing.FontStyle.Regular)

        ' The red label is drawn only when world y 0 is inside the border. It is vertically
        ' centred on y 0 and ends at the border's left edge.
        If ZOOMYPSET2 + Grayblack20 < 0 And ZOOMYPSET - Grayblack10 > 0 Then
            gyoumongrr = ml.ouh()
            Dim sz3 As SizeF = ZOOMG.MeasureString(gyoumongrr, drawFont, 3000, drawvt)
            Dim drawX3 As Single = ZOOMXPSET + Grayblack20 - CSng(Math.Round(sz3.Width, 0))
            Dim drawY3 As Single = -CSng(Math.Round(sz3.Height / 2, 0))
            ZOOMG.DrawString(gyoumongrr, drawFont, Brushes.Red, drawX3, drawY3)
        End If
        Dim sz As SizeF
        Dim drawX As Single
        Dim drawY As Single
        If mh.DXF_HyojiChk Then
        Else
            If ZOOMXPSET + Grayblack20 < 0 And ZOOMXPSET2 - Grayblack20 > 0 Then

                ' The view title is chosen by the view type. For slanted lines, the type is taken
                ' from column 0 of NanameSinData.
                If mh.JikuHyoji = 2 Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 4) Then
                    gyoumongrr = ml.nrl()
                ElseIf mh.JikuHyoji = 1 Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 3) Then

                    gyoumongrr = ml.nrk()
                End If
                Dim sz3 As SizeF = ZOOMG.MeasureString(gyoumongrr, drawFont, 3000, drawvt)
                Dim drawX3 As Single = CSng(Math.Round(-sz3.Width / 2, 0))
                ' The title starts 3 pixels below the lower border edge, in the bottom margin,
                ' centred on x = 0.
                Dim drawY3 As Single = -ZOOMYPSET2 - Grayblack20 + Int(3 / mh.scaleFactor)
                ZOOMG.DrawString(gyoumongrr, drawFont, Brushes.Red, drawX3, drawY3)
            End If

            ' Storey labels are centred vertically on the guide lines at 500, 3300, 6300 and 9300,
            ' and end at the border's left edge.
            gyoumongrr = ml.oui()
            sz = ZOOMG.MeasureString(gyoumongrr, drawFont, 3000, drawvt)
            drawX = ZOOMXPSET + Grayblack20 - CSng(Math.Round(sz.Width, 0))
            drawY = -CSng(Math.Round(sz.Height / 2, 0)) - 500.0
            ZOOMG.DrawString(gyoumongrr, drawFont, Brushes.Black, drawX, drawY)
            ' The label from ouj always marks the highest guide line for the given Kaidate.
            If mh.Kaidate = 0 Then
                gyoumongrr = ml.ouj()
                sz = ZOOMG.MeasureString(gyoumongrr, drawFont, 3000, drawvt)
                drawX = ZOOMXPSET + Grayblack20 - CSng(Math.Round(sz.Width, 0))
                drawY = -CSng(Math.Round(sz.Height / 2, 0)) - 3300.0
                ZOOMG.DrawString(gyoumongrr, drawFont, Brushes.Black, drawX, drawY)
            Else
                gyoumongrr = ml.ouk()
                sz = ZOOMG.MeasureString(gyoumongrr, drawFont, 3000, drawvt)
                drawX = ZOOMXPSET + Grayblack20 - CSng(Math.Round(sz.Width, 0))
                drawY = -CSng(Math.Round(sz.Height / 2, 0)) - 3300.0
                ZOOMG.DrawString(gyoumongrr, drawFont, Brushes.Black, drawX, drawY)
                If mh.Kaidate = 1 Then
                    gyoumongrr = ml.ouj()
                    sz = ZOOMG.MeasureString(gyoumongrr, drawFont, 3000, drawvt)
                    drawX = ZOOMXPSET + Grayblack20 - CSng(Math.Round(sz.Width, 0))
                    drawY = -CSng(Math.Round(sz.Height / 2, 0)) - 6300.0
                    ZOOMG.DrawString(gyoumongrr, drawFont, Brushes.Black, drawX, drawY)

                Else
                    gyoumongrr = ml.oul()
                    sz = ZOOMG.MeasureString(gyoumongrr, drawFont, 3000, drawvt)
                    drawX = ZOOMXPSET + Grayblack20 - CSng(Math.Round(sz.Width, 0))
                    drawY = -CSng(Math.Round(sz.Height / 2, 0)) - 6300.0
                    ZOOMG.DrawString(gyoumongrr, drawFont, Brushes.Black, drawX, drawY)
                    gyoumongrr = ml.ouj()
                    sz = ZOOMG.MeasureString(gyoumongrr, drawFont, 3000, drawvt)
                    drawX = ZOOMXPSET + Grayblack20 - CSng(Math.Round(sz.Width, 0))
                    drawY = -CSng(Math.Round(sz.Height / 2, 0)) - 9300.0
                    ZOOMG.DrawString(gyoumongrr, drawFont, Brushes.Black, drawX, drawY)
                End If
            End If
        End If
        ' Cleared on every redraw, so a set iqd skips the wall amount update only once.
        iqd = False

        If mh.DXF_HyojiChk Then
            Dim zms As New SolidBrush(ColorTranslator.FromOle(RGB(0, 125, 0)))

            ' 14 divided by scaleFactor keeps the bold text at a fixed screen size, with a minimum
            ' of 1.
            Dim ms As Integer = 14
            ms = Math.Max(1, Int(ms / mh.scaleFactor))
            drawFont.Dispose()
            drawFont = New Font(ml.kty(), ms, System.Drawing.FontStyle.Bold)
            If mh.JikuHyoji = 1 Then
                gyoumongrr = ml.oum()
                ' Per-storey areas are appended only when storey 1 is positive. Storeys 2 and 3
                ' follow the same Kaidate rule as the guide lines.
                If mh.MitukeMensekiX(1) > 0 Then
                    gyoumongrr &= ml.oun() & Format(mh.MitukeMensekiX(1), ml.kfa()) & ml.nuy()
                    If mh.Kaidate = 0 Then
                    Else
                        gyoumongrr &= ml.ouo() & Format(mh.MitukeMensekiX(2), ml.kfa()) & ml.nuy()
                        If mh.Kaidate = 1 Then
                        Else
                            gyoumongrr &= ml.oup() & Format(mh.MitukeMensekiX(3), ml.kfa()) & ml.nuy()
                        End If
                    End If
                End If
            ElseIf mh.JikuHyoji = 2 Then
                gyoumongrr = ml.ouq()
                If mh.MitukeMensekiY(1) > 0 Then
                    gyoumongrr &= ml.oun() & Format(mh.MitukeMensekiY(1), ml.kfa()) & ml.nuy()
                    If mh.Kaidate = 0 Then
                    Else
                        gyoumongrr &= ml.ouo() & Format(mh.MitukeMensekiY(2), ml.kfa()) & ml.nuy()
                        If mh.Kaidate = 1 Then
                        Else
                            gyoumongrr &= ml.oup() & Format(mh.MitukeMensekiY(3), ml.kfa()) & ml.nuy()
                        End If
                    End If
                End If
            End If

            sz = ZOOMG.MeasureString(gyoumongrr, drawFont, 10000, drawvt)

            ' Placed 1000 world units right of the border's left edge, starting at world y -600.
            drawX = ZOOMXPSET + Grayblack20 + 1000
            drawY = 600.0
            ZOOMG.DrawString(gyoumongrr, drawFont, zms, drawX, drawY)
            zms.Dispose()
            ' Flips Y again, so the ZOOMG field is left in the Y-up world space.
            ZOOMG.ScaleTransform(1.0F, -1.0F)
        Else
            ' Axis numbers use a 200-unit base size, scaled the same way as the labels above.
            Foeyl = 200
            If mh.scaleFactor > 0.04 Then
                Foeyl = Math.Max(1, Fix(Foeyl * 0.04 / mh.scaleFactor))
            End If

            drawFont.Dispose()
            drawFont = New Font(ml.kty(), Foeyl, System.Drawing.FontStyle.Regular)
            For i = 1 To 100

                ' Numbers mark every second grid step, which matches the solid lines of the first
                ' loop. With GRID 910, the marks are 1820, 3640, and so on.
                ZOOMXPSET3 = Int(i * Val(mh.GRID) * 2)
                If -ZOOMXPSET3 < ZOOMXPSET + Grayblack20 And ZOOMXPSET3 > ZOOMXPSET2 - Grayblack20 Then Exit For
                ' A positive value is printed, centred on its line, only when it lies strictly
                ' inside the border.
                If ZOOMXPSET3 < ZOOMXPSET2 - Grayblack20 And ZOOMXPSET3 > ZOOMXPSET + Grayblack20 Then
                    gyoumongrr = ZOOMXPSET3
                    sz = ZOOMG.MeasureString(gyoumongrr, drawFont, 4000, drawvt)
                    drawX = ZOOMXPSET3 - CSng(Math.Round(sz.Width / 2, 0))
                    drawY = -ZOOMYPSET2 - Grayblack20 + Int(3 / mh.scaleFactor)
                    ZOOMG.DrawString(gyoumongrr, drawFont, Brushes.Black, drawX, drawY)
                End If

                If -ZOOMXPSET3 > ZOOMXPSET + Grayblack20 And -ZOOMXPSET3 < ZOOMXPSET2 - Grayblack20 Then
                    ' The mirrored value gets the prefix from kfs before its magnitude.
                    gyoumongrr = ml.kfs() & ZOOMXPSET3
                    sz = ZOOMG.MeasureString(gyoumongrr, drawFont, 4000, drawvt)
                    drawX = -ZOOMXPSET3 - CSng(Math.Round(sz.Width / 2, 0))
                    drawY = -ZOOMYPSET2 - Grayblack20 + Int(3 / mh.scaleFactor)
                    ZOOMG.DrawString(gyoumongrr, drawFont, Brushes.Black, drawX, drawY)
                End If
            Next
            ZOOMG.ScaleTransform(1.0F, -1.0F)
        End If
        ' Releases the last grid pen, the font and the string format created in this redraw.
        GridColor1.Dispose()
        drawFont.Dispose()
        drawvt.Dispose()
    End Sub


    ''' <summary>
    ''' Rebuilds the frame cells in imz for the grid line that JikuHyoji 1 (the X line chosen by
    ''' YTori) or 2 (the Y line chosen by XTori) shows, and draws each through DrawJikugumiCell. A cell is a
    ''' bearing wall (type 4) or partial wall (type 41) of storey 1 to 3 whose two ends lie within
    ''' SakuzuGosa of the line. Only the first matching grid line is used, as in DrawJikugumiXYLine.
    ''' </summary>
    Private Sub CollectJikugumiCellsOnSin()
        Dim i, j, k As Integer
        Dim p As Double
        ' Resets the count, so the table is refilled from row 1.
        ina = 0
        For i = 1 To mh.SinCount
            ' View 1 looks for a type 2 line whose column 9 equals YTori. Its Y position comes
            ' from column 2; walls are matched on their Y ends (columns 2 and 4) and placed by
            ' their X ends.
            If mh.JikuHyoji = 1 And mh.SinData(i, 0) = 2 And mh.SinData(i, 9) = mh.YTori Then
                p = Val(mh.SinData(i, 2))
                For j = 1 To mh.LineCount
                    k = Val(mh.CadData(j, 8))
                    ' The count is checked before each add, so at most 1000 cells are stored.
                    If (mh.CadData(j, 0) = 4 Or mh.CadData(j, 0) = 41) And k >= 1 And k <= 3 And ina < 1000 Then
                        ' Both ends must be within tolerance. For example, with p 3640 and
                        ' SakuzuGosa 10, ends at 3635 and 3645 qualify.
                        If Math.Abs(Val(mh.CadData(j, 2)) - p) <= mh.SakuzuGosa And Math.Abs(Val(mh.CadData(j, 4)) - p) <= mh.SakuzuGosa Then
                            軸組セル追加(j, k, Val(mh.CadData(j, 1)), Val(mh.CadData(j, 3)))
                        End If
                    End If
                Next j
                ' Only the first matching line is used.
                Exit For
            ElseIf mh.JikuHyoji = 2 And mh.SinData(i, 0) = 1 And mh.SinData(i, 9) = mh.XTori Then
                p = Val(mh.SinData(i, 1))
                For j = 1 To mh.LineCount
                    k = Val(mh.CadData(j, 8))
                    If (mh.CadData(j, 0) = 4 Or mh.CadData(j, 0) = 41) And k >= 1 And k <= 3 And ina < 1000 Then
                        If Math.Abs(Val(mh.CadData(j, 1)) - p) <= mh.SakuzuGosa And Math.Abs(Val(mh.CadData(j, 3)) - p) <= mh.SakuzuGosa Then
                            軸組セル追加(j, k, Val(mh.CadData(j, 2)), Val(mh.CadData(j, 4)))
                        End If
                    End If
                Next j
                Exit For
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Same as CollectJikugumiCellsOnSin for the slanted frame line NTori: the walls whose two ends lie within
    ''' SakuzuGosa of the line through NanameSinData(NTori, 1..4) become cells, placed along X
    ''' (column 1) when NanameSinData(NTori, 0) is 3 and along Y (column 2) when it is 4, as DrawJikugumiNanameLine
    ''' places the frame.
    ''' </summary>
    Private Sub CollectJikugumiCellsOnNanameSin()
        Dim j, k, c As Integer
        Dim x1, y1, x2, y2, L As Double
        ina = 0
        ' c selects the coordinate that places cells along the elevation: column 1 (X) for type 3,
        ' column 2 (Y) for type 4. Any other type adds no cells.
        If mh.NanameSinData(mh.NTori, 0) = 3 Then
            c = 1
        ElseIf mh.NanameSinData(mh.NTori, 0) = 4 Then
            c = 2
        Else
            Exit Sub
        End If
        x1 = Val(mh.NanameSinData(mh.NTori, 1)) : y1 = Val(mh.NanameSinData(mh.NTori, 2))
        x2 = Val(mh.NanameSinData(mh.NTori, 3)) : y2 = Val(mh.NanameSinData(mh.NTori, 4))
        L = Math.Sqrt((x2 - x1) ^ 2 + (y2 - y1) ^ 2)
        ' A zero-length line would divide by zero in the distance test, so it yields no cells.
        If L = 0 Then Exit Sub
        For j = 1 To mh.LineCount
            k = Val(mh.CadData(j, 8))
            ' For example, a line from 0,0 to 3000,4000 has L 5000. The point 300,400 is at
            ' distance 0; the point 400,300 is at |3000·300 − 4000·300 − 4000·100|... i.e. |900000
            ' − 1600000| / 5000 = 140.
            If (mh.CadData(j, 0) = 4 Or mh.CadData(j, 0) = 41) And k >= 1 And k <= 3 And ina < 1000 Then
                ' Distance of each end from the line, by the cross product over the line length.
                If Math.Abs((x2 - x1) * (Val(mh.CadData(j, 2)) - y1) - (y2 - y1) * (Val(mh.CadData(j, 1)) - x1)) / L <= mh.SakuzuGosa And _
                   Math.Abs((x2 - x1) * (Val(mh.CadData(j, 4)) - y1) - (y2 - y1) * (Val(mh.CadData(j, 3)) - x1)) / L <= mh.SakuzuGosa Then
                    軸組セル追加(j, k, Val(mh.CadData(j, c)), Val(mh.CadData(j, c + 2)))
                End If
            End If
        Next j
    End Sub

    ''' <summary>
    ''' Adds CadData row j of storey k as the next frame cell in imz and draws it with DrawJikugumiCell. Column
    ''' 0 keeps the row, columns 1 to 4 the box in the elevation (a1 to a2 along the line, and up
    ''' from the sill at 500, 3300 or 6300 to the beam at 3000, 6000 or 9000 where the frame view
    ''' draws the storeys), and columns 5 to 15 are copied from the row, so that sub_bord_MouseUp
    ''' finds the wall under a click and DrawJikugumiCell draws its specification.
    ''' </summary>
    Private Sub 軸組セル追加(ByVal j As Integer, ByVal k As Integer, ByVal a1 As Double, ByVal a2 As Double)
        Dim c As Integer
        ' The count is incremented first, so cells occupy rows 1 to ina.
        ina = ina + 1
        imz(ina, 0) = j
        ' Min and max make a1 the left end whatever the wall's drawing direction.
        imz(ina, 1) = Math.Min(a1, a2)
        imz(ina, 3) = Math.Max(a1, a2)
        ' Storey 1 starts at 500; storey k from 2 on starts at (k−1)·3000+300, so storey 2 gives
        ' 3300 and storey 3 gives 6300.
        If k = 1 Then
            imz(ina, 2) = 500
        Else
            imz(ina, 2) = (k - 1) * 3000 + 300
        End If
        imz(ina, 4) = k * 3000
        For c = 5 To 15
            imz(ina, c) = mh.CadData(j, c)
        Next c
        ' Points JikugumiCellIndex at the new row just before DrawJikugumiCell runs.
        JikugumiCellIndex = ina
        DrawJikugumiCell()
    End Sub

    ''' <summary>
    ''' Brings the wall amounts up to date when the frame view is redrawn, as the main redraw does
    ''' for the plan: CalcTairyokuKabeRyo for the bearing walls, then CalcJuntaiKabeRyo for the partial walls and the totals.
    ''' </summary>
    Private Sub UpdateKabeRyoForJikugumi()
        CalcTairyokuKabeRyo()
        CalcJuntaiKabeRyo()
    End Sub
End Class
