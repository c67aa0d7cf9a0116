' Draws the outer frame, centre axes, axis labels and numbered grid of a floor-area plan onto a
' Graphics in millimetre page units. 床面積算定図描画1 sizes the frame from the mh.MaxWidth extents, sets
' a Y-up plan transform centred on the page, and leaves that transform active so later drawing in
' plan units lands inside the frame. PlanScale, PlanFrameHalfWidth and PlanFrameHalfHeight are
' kept in class fields. 床面積算定図描画3 must run afterwards, with PlanScale, PrintableWidth and
' PrintableHeight unchanged, to restore the original transform.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    Private Sub 床面積算定図描画1(gr As System.Drawing.Graphics)
        Dim coords() As Single
        Dim labelFont As Font
        Dim gridPos As Single
        Dim i, skipLabel As Integer
        Dim fontSize As Single
        Dim textBrush As SolidBrush
        Dim linePen As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        textBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        fontSize = 9
        labelFont = New Font(mh.InsatuFont, fontSize, FontStyle.Regular)
        Dim x, y As Single
        Dim strFormat As New StringFormat()
        Dim textSize As SizeF
        Dim labelText As String
        ' Only indexes 1 to 3 are used, and only to hold the frame half-sizes and the current grid
        ' position.
        ReDim coords(4)
        ' From here on, the transform offsets, such as the 33 below, are in millimetres.
        gr.PageUnit = GraphicsUnit.Millimeter
        ' A scale of 1 is kept when every extent lies strictly inside ±9000.
        PlanScale = 1

        ' The test compares signed values, while the else branch measures the overshoot with
        ' Math.Abs.
        If mh.MaxWidthX1(1) > -9000 And mh.MaxWidthX2(1) < 9000 And mh.MaxWidthY1(1) > -9000 And mh.MaxWidthY2(1) < 9000 Then
            PlanFrameHalfWidth = 10000
            PlanFrameHalfHeight = 10000
        Else
            ' PlanExtentOverflow ends as the largest overshoot past 9000 on any of the four sides.
            PlanExtentOverflow = Math.Abs(mh.MaxWidthX1(1)) - 9000
            If PlanExtentOverflow < (Math.Abs(mh.MaxWidthX2(1)) - 9000) Then
                PlanExtentOverflow = Math.Abs(mh.MaxWidthX2(1)) - 9000
            End If
            If PlanExtentOverflow < (Math.Abs(mh.MaxWidthY1(1)) - 9000) Then
                PlanExtentOverflow = Math.Abs(mh.MaxWidthY1(1)) - 9000
            End If
            If PlanExtentOverflow < (Math.Abs(mh.MaxWidthY2(1)) - 9000) Then
                PlanExtentOverflow = Math.Abs(mh.MaxWidthY2(1)) - 9000
            End If
            ' The overshoot is cut to whole thousands and one thousand is added. For example, an
            ' extent of 12500 gives PlanExtentOverflow 3500, so PlanFrameHalfWidth is 14000 and PlanScale is 10000/14000, about 0.714.
            PlanFrameHalfWidth = 10000 + Fix(PlanExtentOverflow / 1000) * 1000 + 1000
            PlanFrameHalfHeight = 10000 + Fix(PlanExtentOverflow / 1000) * 1000 + 1000
            PlanScale = 10000 / PlanFrameHalfWidth
        End If

        ' The frame half-width always comes out at 85 mm. At scale 1 this is 10000 × 0.0085. For a
        ' 14000 frame it is 14000 × (10000/14000) × 0.0085.
        PlanScale = PlanScale * 0.0085

        ' The origin moves to the centre of the printable area, raised 33 mm. The negative Y scale
        ' makes plan Y grow upward.
        gr.TranslateTransform(PrintableWidth / 2, PrintableHeight / 2 - 33)
        gr.ScaleTransform(PlanScale, -PlanScale)
        ' Blocks for 100 ms and processes pending window messages before any drawing.
        System.Threading.Thread.Sleep(100)
        Application.DoEvents()

        ' The half-sizes are truncated to whole plan units for the frame lines.
        coords(1) = Int(PlanFrameHalfWidth)
        coords(2) = Int(PlanFrameHalfHeight)
        linePen = New Pen(Brushes.Black)
        ' The width is in plan units, so it scales with the plan. At scale 1 it prints about 0.26
        ' mm wide.
        linePen.Width = 30
        linePen.DashStyle = Drawing2D.DashStyle.Solid
        gr.DrawLine(linePen, -coords(1), coords(2), -coords(1), -coords(2))
        gr.DrawLine(linePen, coords(1), coords(2), coords(1), -coords(2))
        gr.DrawLine(linePen, -coords(1), -coords(2), coords(1), -coords(2))
        gr.DrawLine(linePen, -coords(1), coords(2), coords(1), coords(2))

        linePen.Width = 10
        linePen.DashStyle = Drawing2D.DashStyle.DashDot
        ' Dash-dot centre axes through the plan origin, spanning the full frame.
        gr.DrawLine(linePen, 0, coords(2), 0, -coords(2))
        gr.DrawLine(linePen, -coords(1), 0, coords(1), 0)

        'yoko jiku

        textBrush = New SolidBrush(System.Drawing.Color.Black)
        ' Y is flipped back so the text is not mirrored. Y values are then negated, so y = PlanFrameHalfHeight
        ' lies on the bottom frame edge. This must be paired with the flip at the end of the
        ' block.
        gr.ScaleTransform(1, -1)
        ' The divisor stays near 1 because PlanScale here is at most 0.0085, so the size is close
        ' to 900 scaled units.
        fontSize = 900 / (1 + PlanScale)
        If mh.InsatuFont = ml.Ό() Then
            labelFont = New Font(ml.kty(), fontSize, FontStyle.Regular)
        Else
            labelFont = New Font(ml.nri(), fontSize, FontStyle.Regular)
        End If
        labelText = ml.nrk
        textSize = gr.MeasureString(labelText, labelFont, 2000, strFormat)
        x = mh.PLeft - textSize.Width / 2
        ' Places the label half a text height below the bottom frame edge, centred on mh.PLeft.
        y = PlanFrameHalfHeight + textSize.Height / 2
        gr.DrawString(labelText, labelFont, textBrush, x, y)
        labelText = ml.nrl
        textSize = gr.MeasureString(labelText, labelFont, 2000, strFormat)
        ' Puts the label 100 units right of the frame, centred vertically on the horizontal axis.
        x = (mh.PLeft + PlanFrameHalfWidth + 100)
        y = -textSize.Height / 2
        gr.DrawString(labelText, labelFont, textBrush, x, y)
        gr.ScaleTransform(1, -1)

        'tate 

        textBrush = New SolidBrush(System.Drawing.Color.Black)
        fontSize = 600 / (1 + PlanScale)
        If mh.InsatuFont = ml.Ό() Then
            labelFont = New Font(ml.kty(), fontSize, FontStyle.Regular)
        Else
            labelFont = New Font(ml.nri(), fontSize, FontStyle.Regular)
        End If
        ' Starting at 1 makes the first pass set skipLabel to 0 and skip, so only even multiples
        ' of GRID get labels and lines. For example, a GRID of 1000 gives 2000, 4000 and so on.
        skipLabel = 1
        For i = 1 To 100
            ' If Val returns 0, gridPos stays 0 and the Exit For never fires, so the loop ends
            ' only after 100 passes.
            gridPos = Int(i * Val(mh.GRID))
            If gridPos > PlanFrameHalfWidth Then Exit For
            If skipLabel = 0 Then
                skipLabel = 1
                gr.ScaleTransform(1, -1)
                ' The Single converts implicitly to its text form, and the negative label below
                ' mirrors it.
                labelText = gridPos
                textSize = gr.MeasureString(labelText, labelFont, 2000, strFormat)
                x = mh.PLeft + gridPos - textSize.Width / 2
                y = PlanFrameHalfHeight + textSize.Height / 2
                gr.DrawString(labelText, labelFont, textBrush, x, y)
                labelText = -gridPos
                textSize = gr.MeasureString(labelText, labelFont, 2000, strFormat)
                x = mh.PLeft - gridPos - textSize.Width / 2
                y = PlanFrameHalfHeight + textSize.Height / 2
                gr.DrawString(labelText, labelFont, textBrush, x, y)
                gr.ScaleTransform(1, -1)
            Else
                skipLabel = 0
                Continue For
            End If
            ' Grid lines are drawn only at labelled positions, because skipped passes hit Continue
            ' For first. Each line spans the full frame height at ±gridPos.
            If Checkグリッド印刷.Checked Then
                linePen = New Pen(Brushes.Black)
                linePen.DashStyle = Drawing2D.DashStyle.Dot
                linePen.Width = 10
                coords(1) = PlanFrameHalfWidth
                coords(2) = PlanFrameHalfHeight
                coords(3) = gridPos
                gr.DrawLine(linePen, coords(3), -coords(2), coords(3), coords(2))
                gr.DrawLine(linePen, -coords(3), -coords(2), -coords(3), coords(2))
            End If
        Next

        skipLabel = 1
        For i = 1 To 100
            gridPos = Int(i * Val(mh.GRID))
            ' This loop follows the same pattern as the horizontal one, but is bounded by the
            ' frame half-height and places its labels at the right of the frame.
            If gridPos > PlanFrameHalfHeight Then Exit For
            If skipLabel = 0 Then
                skipLabel = 1
                gr.ScaleTransform(1, -1)
                labelText = gridPos
                textSize = gr.MeasureString(labelText, labelFont, 2000, strFormat)
                x = (mh.PLeft + PlanFrameHalfWidth + 100)
                ' Under the temporary flip, -gridPos is above the axis, so the positive label sits
                ' at plan +gridPos.
                y = -gridPos - textSize.Height / 2
                gr.DrawString(labelText, labelFont, textBrush, x, y)
                labelText = -gridPos
                textSize = gr.MeasureString(labelText, labelFont, 2000, strFormat)
                x = (mh.PLeft + PlanFrameHalfWidth + 100)
                y = +gridPos - textSize.Height / 2
                gr.DrawString(labelText, labelFont, textBrush, x, y)
                gr.ScaleTransform(1, -1)
            Else
                skipLabel = 0
                Continue For
            End If
            If Checkグリッド印刷.Checked Then
                linePen = New Pen(Brushes.Black)
                linePen.DashStyle = Drawing2D.DashStyle.Dot
                linePen.Width = 10
                coords(1) = PlanFrameHalfWidth
                coords(2) = PlanFrameHalfHeight
                coords(3) = gridPos
                gr.DrawLine(linePen, -coords(1), coords(3), coords(1), coords(3))
                gr.DrawLine(linePen, -coords(1), -coords(3), coords(1), -coords(3))
            End If
        Next
    End Sub
    Private Sub 床面積算定図描画3(gr As System.Drawing.Graphics)
        ' This undoes the transform of 床面積算定図描画1 or 柱負担面積図描画1 in reverse order. It needs
        ' the same PlanScale, PrintableWidth and PrintableHeight that they used.
        gr.ScaleTransform(1 / PlanScale, -1 / PlanScale)
        ' The translation is reversed last because it was applied first.
        gr.TranslateTransform(PrintableWidth / -2, PrintableHeight / -2 + 33)
        System.Threading.Thread.Sleep(100)
        Application.DoEvents()
    End Sub

End Class
