Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws cell JikugumiCellIndex of imz on RitumenGraphics. It paints a pale background, then the hatching, diagonals and
    ''' text chosen by column 10, with the colour taken from column 7. Columns 1 to 4 hold the cell
    ''' corners. Columns 5, 6, 9 and 13 feed the wall-value label, and columns 11 and 15 are read
    ''' only by the title panel. Text is measured on CanvasGraphics but drawn on RitumenGraphics, so centring holds only
    ''' while both measure in the same units.
    ''' </summary>
    Private Sub DrawJikugumiCell()
        ' Draws the diagonals. Its colour follows column 7, and the default matches the background
        ' tint. The Finally block disposes whichever Pen pn holds at the end, so each column 7
        ' branch below disposes the pen it replaces before assigning a new one.
        Dim pn As Pen
        ' Area to fill for the cell, built from the floored corners in kariRec. Every case that
        ' hatches sets it again to the same corner-1 anchor and absolute sizes, so the hatch
        ' always covers the area first painted with the tint.
        Dim labelrec As Rectangle
        ' Integer corners of the cell, used for the fill rectangle and for every diagonal. Text
        ' placement reads columns 1 to 4 again through Val without the floor, so text centres and
        ' line ends can differ by a fraction of a unit.
        Dim kariRec() As Integer
        ' br is used for the backward-hatched fills and br1 for the forward-hatched ones. Both
        ' draw the column 7 colour over the same pale tint that brs paints, so the hatch spaces
        ' show that tint.
        Dim br, br1 As System.Drawing.Drawing2D.HatchBrush
        ' Pale tint painted over the whole cell before anything else. Unlike pn, br and br1 it is
        ' never replaced, so the instance created here is the one the Finally block disposes.
        Dim brs As SolidBrush

        ' RGB packs the colour in OLE order, so ColorTranslator.FromOle, not Color.FromArgb, turns
        ' it into a Color. These defaults stay when column 7 is outside 10 to 20. The pen then has
        ' the background colour, so its diagonals do not stand out from the fill, and br1 keeps
        ' the backward hatch like br.
        pn = New Pen(ColorTranslator.FromOle(RGB(255, 255, 230)))
        brs = New SolidBrush(ColorTranslator.FromOle(RGB(255, 255, 230)))
        ' The default pen and brushes are built before column 10 is checked, so they exist for the
        ' Finally block even on paths that never draw with them, such as a type 0 cell or the
        ' title panel.
        br = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, ColorTranslator.FromOle(RGB(255, 153, 204)), ColorTranslator.FromOle(RGB(255, 255, 230)))
        br1 = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, ColorTranslator.FromOle(RGB(255, 153, 204)), ColorTranslator.FromOle(RGB(255, 255, 230)))

        ' Top-left point of the current text line in the y-flipped space set by ScaleTransform(1,
        ' -1). Each line computes both values again from columns 1 to 4 and its own measured size,
        ' so nothing carries over between lines except the formulas.
        Dim zx, zy As Single
        ' Text of the line being drawn. It is reused for every line, so a lookup that matches no
        ' Case leaves the previous line's text in place, and that text is drawn a second time one
        ' line lower.
        Dim a1 As String = ""
        ' Passed only to MeasureString and never to DrawString. Because it is a default
        ' StringFormat, measuring uses the default layout flags, which DrawString also uses when
        ' it gets no format.
        Dim sf As StringFormat
        Dim ff As Font
        Dim fsize As Integer = 200
        ' Size that MeasureString returns for the current a1. Half its Width centres the line on
        ' the cell, and its Height sets the spacing between lines, so each line is measured again
        ' after a1 changes.
        Dim s As System.Drawing.SizeF
        ' Below 0.04, including zero and negative scale factors, the size stays 200. Above 0.04 it
        ' shrinks in inverse proportion and Fix truncates: 0.08 gives 100, and 0.3 gives
        ' Fix(26.67) = 26. Above 8 Fix yields 0, and Font needs a size above zero, so the size is
        ' raised to at least 1.
        If mh.scaleFactor > 0.04 Then
            fsize = Math.Max(1, Fix(fsize * 0.04 / mh.scaleFactor))
        End If

        ' Font(String, Single, FontStyle) takes its size in points.
        ff = New Font(ml.kty, fsize, FontStyle.Regular)
        sf = New StringFormat
        ' Every later path, including each Exit Sub inside, runs the Finally block that disposes
        ' pn, brs, br, br1, ff and sf. Early returns therefore need no cleanup of their own, but
        ' any new GDI object made in this method has to be added to that block.
        Try
        ' Index 0 stays unused so that kariRec(1) to kariRec(4) line up with columns 1 to 4: x1,
        ' y1, x2, y2.
        ReDim kariRec(4)
        ' Columns 1 to 4 are read once each here. ReDim leaves kariRec(0) at 0, and nothing reads
        ' it.
        For i As Integer = 1 To 4
            ' Val reads only a leading number and gives 0 for text that does not start with one.
            ' Int then floors, so -2.5 becomes -3.
            kariRec(i) = Int(Val(imz(JikugumiCellIndex, i)))
        Next
        ' The rectangle is anchored at corner 1 and sized by absolute differences. It covers the
        ' cell only when columns 1 and 2 hold the smaller x and y.
        labelrec.X = kariRec(1)
        ' The fill uses the floored corners, so fractional coordinates move the painted edge to
        ' whole units. For example, columns 100.6, 50, 300.2 and 150 give X 100, Y 50, Width 200
        ' and Height 100.
        labelrec.Y = kariRec(2)
        labelrec.Width = System.Math.Abs(kariRec(3) - kariRec(1))
        labelrec.Height = System.Math.Abs(kariRec(4) - kariRec(2))
        ' The background is painted before the column 10 check, so a cell of type 0 is still
        ' cleared, just left without marks or text.
        RitumenGraphics.FillRectangle(brs, labelrec)
        ' A type 0 cell leaves with only the tint. Exit Sub inside the Try still runs Finally, so
        ' the default pen and brushes are disposed although they were never drawn with.
        If imz(JikugumiCellIndex, 10) = 0 Then
            Exit Sub
        End If
        ' Column 7 sets the colour of the pen and both hatch brushes. br hatches backward and br1
        ' forward, both over the background tint. The Ifs are separate, but at most one value can
        ' match.
        If imz(JikugumiCellIndex, 7) = 10 Then
            ' Each branch disposes the three current objects before replacing them. Finally
            ' disposes only what the variables hold at the end, so an instance replaced without
            ' this call would never be disposed there.
            pn.Dispose() : br.Dispose() : br1.Dispose()
            pn = New Pen(ColorTranslator.FromOle(RGB(255, 153, 204)))
            br = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, ColorTranslator.FromOle(RGB(255, 153, 204)), ColorTranslator.FromOle(RGB(255, 255, 230)))
            br1 = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, ColorTranslator.FromOle(RGB(255, 153, 204)), ColorTranslator.FromOle(RGB(255, 255, 230)))
        End If
        ' The blocks for 11 to 20 repeat the same three steps with another colour. A new colour
        ' value needs its own block of this shape, including the Dispose calls and the pale
        ' background argument on both brushes.
        If imz(JikugumiCellIndex, 7) = 11 Then
            pn.Dispose() : br.Dispose() : br1.Dispose()
            pn = New Pen(ColorTranslator.FromOle(RGB(153, 102, 50)))
            br = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, ColorTranslator.FromOle(RGB(153, 102, 50)), ColorTranslator.FromOle(RGB(255, 255, 230)))
            br1 = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, ColorTranslator.FromOle(RGB(153, 102, 50)), ColorTranslator.FromOle(RGB(255, 255, 230)))
        End If
        If imz(JikugumiCellIndex, 7) = 12 Then
            pn.Dispose() : br.Dispose() : br1.Dispose()
            pn = New Pen(ColorTranslator.FromOle(RGB(0, 255, 255)))
            br = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, ColorTranslator.FromOle(RGB(0, 255, 255)), ColorTranslator.FromOle(RGB(255, 255, 230)))
            br1 = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, ColorTranslator.FromOle(RGB(0, 255, 255)), ColorTranslator.FromOle(RGB(255, 255, 230)))
        End If
        If imz(JikugumiCellIndex, 7) = 13 Then
            pn.Dispose() : br.Dispose() : br1.Dispose()
            pn = New Pen(ColorTranslator.FromOle(RGB(255, 0, 102)))
            br = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, ColorTranslator.FromOle(RGB(255, 0, 102)), ColorTranslator.FromOle(RGB(255, 255, 230)))
            br1 = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, ColorTranslator.FromOle(RGB(255, 0, 102)), ColorTranslator.FromOle(RGB(255, 255, 230)))
        End If
        If imz(JikugumiCellIndex, 7) = 14 Then
            pn.Dispose() : br.Dispose() : br1.Dispose()
            pn = New Pen(ColorTranslator.FromOle(RGB(51, 255, 51)))
            br = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, ColorTranslator.FromOle(RGB(51, 255, 51)), ColorTranslator.FromOle(RGB(255, 255, 230)))
            br1 = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, ColorTranslator.FromOle(RGB(51, 255, 51)), ColorTranslator.FromOle(RGB(255, 255, 230)))
        End If
        If imz(JikugumiCellIndex, 7) = 15 Then
            pn.Dispose() : br.Dispose() : br1.Dispose()
            pn = New Pen(ColorTranslator.FromOle(RGB(153, 0, 204)))
            br = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, ColorTranslator.FromOle(RGB(153, 0, 204)), ColorTranslator.FromOle(RGB(255, 255, 230)))
            br1 = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, ColorTranslator.FromOle(RGB(153, 0, 204)), ColorTranslator.FromOle(RGB(255, 255, 230)))
        End If
        If imz(JikugumiCellIndex, 7) = 16 Then
            pn.Dispose() : br.Dispose() : br1.Dispose()
            pn = New Pen(ColorTranslator.FromOle(RGB(204, 0, 0)))
            br = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, ColorTranslator.FromOle(RGB(204, 0, 0)), ColorTranslator.FromOle(RGB(255, 255, 230)))
            br1 = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, ColorTranslator.FromOle(RGB(204, 0, 0)), ColorTranslator.FromOle(RGB(255, 255, 230)))
        End If
        If imz(JikugumiCellIndex, 7) = 17 Then
            pn.Dispose() : br.Dispose() : br1.Dispose()
            pn = New Pen(ColorTranslator.FromOle(RGB(0, 102, 50)))
            br = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, ColorTranslator.FromOle(RGB(0, 102, 50)), ColorTranslator.FromOle(RGB(255, 255, 230)))
            br1 = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, ColorTranslator.FromOle(RGB(0, 102, 50)), ColorTranslator.FromOle(RGB(255, 255, 230)))
        End If
        If imz(JikugumiCellIndex, 7) = 18 Then
            pn.Dispose() : br.Dispose() : br1.Dispose()
            pn = New Pen(ColorTranslator.FromOle(RGB(0, 0, 255)))
            br = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, ColorTranslator.FromOle(RGB(0, 0, 255)), ColorTranslator.FromOle(RGB(255, 255, 230)))
            br1 = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, ColorTranslator.FromOle(RGB(0, 0, 255)), ColorTranslator.FromOle(RGB(255, 255, 230)))
        End If
        If imz(JikugumiCellIndex, 7) = 19 Then
            pn.Dispose() : br.Dispose() : br1.Dispose()
            pn = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
            br = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, ColorTranslator.FromOle(RGB(255, 0, 0)), ColorTranslator.FromOle(RGB(255, 255, 230)))
            br1 = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, ColorTranslator.FromOle(RGB(255, 0, 0)), ColorTranslator.FromOle(RGB(255, 255, 230)))
        End If
        If imz(JikugumiCellIndex, 7) = 20 Then
            pn.Dispose() : br.Dispose() : br1.Dispose()
            pn = New Pen(ColorTranslator.FromOle(RGB(119, 119, 119)))
            br = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, ColorTranslator.FromOle(RGB(119, 119, 119)), ColorTranslator.FromOle(RGB(255, 255, 230)))
            br1 = New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, ColorTranslator.FromOle(RGB(119, 119, 119)), ColorTranslator.FromOle(RGB(255, 255, 230)))
        End If

        ' Column 10 picks the pattern. kariRec(1),(2) to (3),(4) is one diagonal, and (1),(4) to
        ' (3),(2) is the other. Cases 1 and 2, and any value without a Case, run on to the
        ' two-line label after End Select. Cases 20 and 30 draw their own text and leave, and
        ' every other Case jumps to a TextN label.
        Select Case imz(JikugumiCellIndex, 10)
            ' Cases 1 and 2 draw a single diagonal with no hatch, then leave the Select and get
            ' the two-line label after End Select, whose second line comes from the column 9
            ' lookup at 1, 1.5, 2 and 3.
            Case 1
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
            Case 2
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
            ' Case 3 draws both diagonals and no hatch. Its label, Text3, uses column 9 steps one
            ' unit higher than the label after End Select.
            Case 3
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
                GoTo Text3
            ' Only a hatch here: a backward hatch over the whole cell, no diagonals, then the
            ' two-line Text4 label.
            Case 4
                ' These four assignments repeat the values set before the background fill, so the
                ' hatch covers exactly the tinted area. Every case that hatches repeats the same
                ' block.
                labelrec.X = kariRec(1)
                labelrec.Y = kariRec(2)
                labelrec.Width = System.Math.Abs(kariRec(3) - kariRec(1))
                labelrec.Height = System.Math.Abs(kariRec(4) - kariRec(2))
                RitumenGraphics.FillRectangle(br, labelrec)
                GoTo Text4
            ' Cases 5 and 6 differ only in which diagonal is drawn and share Text5. Cases 40/41
            ' and 42/43 pair the same way.
            Case 5
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
                GoTo Text5
            Case 6
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
                GoTo Text5
            ' Both diagonals with no hatch, like case 3, but with the three-line Text7 label.
            Case 7
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
                GoTo Text7
            ' Same fill as case 4, a backward hatch with no diagonals, but followed by the
            ' three-line Text8 label.
            Case 8
                labelrec.X = kariRec(1)
                labelrec.Y = kariRec(2)
                labelrec.Width = System.Math.Abs(kariRec(3) - kariRec(1))
                labelrec.Height = System.Math.Abs(kariRec(4) - kariRec(2))
                RitumenGraphics.FillRectangle(br, labelrec)
                GoTo Text8
            ' From here on, cases come in pairs that share one label. The first fills with the
            ' forward hatch br1 and draws the first diagonal. The second fills with the backward
            ' hatch br and draws the other. This holds for 9/10, 12/13, 14/15, 16/17, 48/49 and
            ' 50/51.
            Case 9
                labelrec.X = kariRec(1)
                labelrec.Y = kariRec(2)
                labelrec.Width = System.Math.Abs(kariRec(3) - kariRec(1))
                labelrec.Height = System.Math.Abs(kariRec(4) - kariRec(2))
                ' br1 is forward-hatched only when column 7 is 10 to 20. With the defaults both
                ' brushes hatch backward, so the two cases of a pair then fill alike and differ
                ' only in the diagonal.
                RitumenGraphics.FillRectangle(br1, labelrec)
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
                GoTo Text9
            ' Case 10 fills with br and draws the other diagonal, but it shares Text9 with case 9,
            ' so the two give identical text.
            Case 10
                labelrec.X = kariRec(1)
                labelrec.Y = kariRec(2)
                labelrec.Width = System.Math.Abs(kariRec(3) - kariRec(1))
                labelrec.Height = System.Math.Abs(kariRec(4) - kariRec(2))
                RitumenGraphics.FillRectangle(br, labelrec)
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
                GoTo Text9
            ' Cases 11 and 18 fill with br and draw both diagonals. Their labels use a fixed
            ' middle line instead of a column 9 lookup.
            Case 11
                labelrec.X = kariRec(1)
                labelrec.Y = kariRec(2)
                labelrec.Width = System.Math.Abs(kariRec(3) - kariRec(1))
                labelrec.Height = System.Math.Abs(kariRec(4) - kariRec(2))
                ' Unlike cases 9 and 10, this case always uses br and draws both diagonals, so the
                ' hatch direction does not depend on the diagonals shown.
                RitumenGraphics.FillRectangle(br, labelrec)
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
                ' Text11 has no column 9 lookup. Its middle line is fixed at ml.kgt and its last
                ' line at ml.kho.
                GoTo Text11
            ' Cases 12 and 13 go to Text12, a four-line label that adds the TutinuriKABEChk line
            ' below ml.kho.
            Case 12
                labelrec.X = kariRec(1)
                labelrec.Y = kariRec(2)
                labelrec.Width = System.Math.Abs(kariRec(3) - kariRec(1))
                labelrec.Height = System.Math.Abs(kariRec(4) - kariRec(2))
                RitumenGraphics.FillRectangle(br1, labelrec)
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
                GoTo Text12
            Case 13
                labelrec.X = kariRec(1)
                labelrec.Y = kariRec(2)
                labelrec.Width = System.Math.Abs(kariRec(3) - kariRec(1))
                labelrec.Height = System.Math.Abs(kariRec(4) - kariRec(2))
                RitumenGraphics.FillRectangle(br, labelrec)
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
                GoTo Text12
            ' Cases 14 and 15 go to Text14: three lines, with a column 9 lookup from 3 to 5 and
            ' ml.kho last.
            Case 14
                labelrec.X = kariRec(1)
                labelrec.Y = kariRec(2)
                labelrec.Width = System.Math.Abs(kariRec(3) - kariRec(1))
                labelrec.Height = System.Math.Abs(kariRec(4) - kariRec(2))
                RitumenGraphics.FillRectangle(br1, labelrec)
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
                GoTo Text14
            Case 15
                labelrec.X = kariRec(1)
                labelrec.Y = kariRec(2)
                labelrec.Width = System.Math.Abs(kariRec(3) - kariRec(1))
                labelrec.Height = System.Math.Abs(kariRec(4) - kariRec(2))
                RitumenGraphics.FillRectangle(br, labelrec)
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
                GoTo Text14
            ' Cases 16 and 17 go to Text16, which has four lines like Text12 but a narrower column
            ' 9 lookup.
            Case 16
                labelrec.X = kariRec(1)
                labelrec.Y = kariRec(2)
                labelrec.Width = System.Math.Abs(kariRec(3) - kariRec(1))
                labelrec.Height = System.Math.Abs(kariRec(4) - kariRec(2))
                RitumenGraphics.FillRectangle(br1, labelrec)
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
                GoTo Text16
            Case 17
                labelrec.X = kariRec(1)
                labelrec.Y = kariRec(2)
                labelrec.Width = System.Math.Abs(kariRec(3) - kariRec(1))
                labelrec.Height = System.Math.Abs(kariRec(4) - kariRec(2))
                RitumenGraphics.FillRectangle(br, labelrec)
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
                GoTo Text16
            ' Drawn exactly like case 11. Only the label differs: Text18 fixes its middle line at
            ' ml.kgu instead of ml.kgt.
            Case 18
                labelrec.X = kariRec(1)
                labelrec.Y = kariRec(2)
                labelrec.Width = System.Math.Abs(kariRec(3) - kariRec(1))
                labelrec.Height = System.Math.Abs(kariRec(4) - kariRec(2))
                RitumenGraphics.FillRectangle(br, labelrec)
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
                GoTo Text18
            ' No pattern for Case 20. It prints column 9 formatted with ml.kfa and a second line,
            ' then leaves.
            Case 20
                ' Column 9 is formatted with ml.kfa here, not with ml.җ as in the wall-value
                ' labels, and columns 5, 6 and 13 are not read on this path.
                a1 = Format(imz(JikugumiCellIndex, 9), ml.kfa)
                ' Flips the y axis for text. The second ScaleTransform(1, -1) before Exit Sub
                ' undoes it, because two flips multiply back to the identity. A path that left
                ' after only one flip would leave every later drawing on RitumenGraphics mirrored.
                RitumenGraphics.ScaleTransform(1, -1)
                ' 4000 is the layout width used for measuring. Longer text wraps, and the measured
                ' height then spans several lines.
                s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
                ' Centres the text on the cell. Int floors the midpoint and Math.Round rounds half
                ' the width to even. For example, x 101 and 300 with width 45 give Int(200.5) =
                ' 200 minus Round(22.5) = 22, so zx = 178.
                zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
                ' With y flipped, the cell centre sits at minus its y, and zy is the top of the
                ' text box. The first of two lines starts half a text height before the centre and
                ' the second half a height after it. For example, y 100 and 301 with height 40
                ' give Int(200.5) = 200, so the tops are -220 and -180.
                zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height / 2, 0)
                RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
                ' Exact match on 0.5, unlike the 0.01 ranges used for column 9 elsewhere. Any
                ' other value gives ml.osr whatever TutinuriKABEChk says.
                If imz(JikugumiCellIndex, 9) = 0.5 Then
                    ' TutinuriKABEChk decides the second line only when column 9 is exactly 0.5:
                    ' set gives ml.osr and clear gives ml.oss.
                    If mh.TutinuriKABEChk = True Then
                        a1 = ml.osr
                    Else
                        a1 = ml.oss
                    End If
                Else
                    a1 = ml.osr
                End If
                ' Measured again because the second line is new text with its own width and
                ' height. Reusing the first measurement would centre it by the wrong width.
                s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
                zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
                zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height / 2, 0)
                RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
                RitumenGraphics.ScaleTransform(1, -1)
                ' Leaves without reaching the shared label code below. Finally then disposes pn
                ' and the hatch brushes, which this case never uses.
                Exit Sub
            ' Title panel. It uses a Gainsboro fill instead of a hatch and three text lines: the
            ' wall value, a column 15 label and a column 11 label. Its diagonals are black and
            ' chosen by column 11; pn, br and br1 are not used.
            Case 30
                ' The rectangle matches the tinted area already set, and the Gainsboro fill then
                ' covers that tint completely, so column 7 has no visible effect on this cell.
                labelrec.X = kariRec(1)
                labelrec.Y = kariRec(2)
                labelrec.Width = System.Math.Abs(kariRec(3) - kariRec(1))
                labelrec.Height = System.Math.Abs(kariRec(4) - kariRec(2))
                ' Brushes.Gainsboro, like the other Brushes and Pens members, is a shared system
                ' object and must not be disposed.
                RitumenGraphics.FillRectangle(Brushes.Gainsboro, labelrec)

                ' Wall-value label. When column 5 exceeds 3.2, the larger of columns 13 and 6 is
                ' shown, with ml.ost if 13 wins and ml.osu otherwise. At 3.2 or below it is the
                ' larger of 13 and 9, with ml.luy only when 13 wins. The tests are strict, so ties
                ' go to column 6 or 9. For example, column 5 = 4, 13 = 2.5 and 6 = 3 show column 6
                ' formatted with ml.җ plus ml.osu.
                If Val(imz(JikugumiCellIndex, 5)) > 3.2 Then
                    If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 6) Then
                        a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.ost
                    Else
                        a1 = Format(imz(JikugumiCellIndex, 6), ml.җ) + ml.osu
                    End If
                Else
                    If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 9) Then
                        a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.luy
                    Else
                        a1 = Format(imz(JikugumiCellIndex, 9), ml.җ)
                    End If
                End If
                ' ScaleTransform prepends the flip to the current transform by default, so it acts
                ' in the cell's own coordinates before any existing scale or offset on
                ' RitumenGraphics.
                RitumenGraphics.ScaleTransform(1, -1)
                s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
                zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
                ' Three lines stack one text height apart, with tops at -h, 0 and +h from the
                ' flipped centre. With centre 200 and height 40 that gives -240, -200 and -160.
                zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height, 0)
                RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)

                ' Column 15 values 0 to 20 each pick one label. Any other value leaves a1 holding
                ' the wall-value text, which is then drawn again on this line.
                Select Case imz(JikugumiCellIndex, 15)
                    Case 0
                        a1 = ml.osv
                    Case 1
                        a1 = ml.osw
                    Case 2
                        a1 = ml.osx
                    Case 3
                        a1 = ml.osy
                    Case 4
                        a1 = ml.osz
                    Case 5
                        a1 = ml.ota
                    Case 6
                        a1 = ml.otb
                    Case 7
                        a1 = ml.otc
                    Case 8
                        a1 = ml.otd
                    Case 9
                        a1 = ml.ote
                    Case 10
                        a1 = ml.otf
                    Case 11
                        a1 = ml.otg
                    Case 12
                        a1 = ml.oth
                    Case 13
                        a1 = ml.oti
                    Case 14
                        a1 = ml.otj
                    Case 15
                        a1 = ml.otk
                    Case 16
                        a1 = ml.otl
                    Case 17
                        a1 = ml.otm
                    Case 18
                        a1 = ml.otn
                    Case 19
                        a1 = ml.oto
                    Case 20
                        a1 = ml.otp
                End Select
                ' Middle line: its top is the flipped centre itself with no height offset, so it
                ' sits between the first line above it and the third line below it.
                s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
                zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
                zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2)
                RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
                ' Undoing the flip before the column 11 lines lets them use kariRec in the cell's
                ' own coordinates. Drawn while the transform is flipped, they would land mirrored
                ' across y = 0.
                RitumenGraphics.ScaleTransform(1, -1)

                ' For column 11, 1 to 3 give ml.kgt, 4 to 6 ml.kgu and 7 to 9 ml.kgv. Within each
                ' set the values draw the first diagonal, the second, then both. The lines are
                ' drawn between the two flip pairs, so they are not mirrored. A value outside 0 to
                ' 9 draws no line and repeats the column 15 label.
                Select Case imz(JikugumiCellIndex, 11)
                    Case 0
                        ' The text flip has already been undone, so leaving here keeps RitumenGraphics
                        ' unmirrored and shows only two lines.
                        Exit Sub
                    Case 1
                        ' Column 11 diagonals use the shared black pen, whatever column 7 holds.
                        ' Pens.Black is a shared object, like Brushes.Gainsboro, and is not
                        ' disposed.
                        RitumenGraphics.DrawLine(Pens.Black, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
                        a1 = ml.kgt
                    Case 2
                        RitumenGraphics.DrawLine(Pens.Black, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
                        a1 = ml.kgt
                    Case 3
                        RitumenGraphics.DrawLine(Pens.Black, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
                        RitumenGraphics.DrawLine(Pens.Black, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
                        a1 = ml.kgt
                    Case 4
                        RitumenGraphics.DrawLine(Pens.Black, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
                        a1 = ml.kgu
                    Case 5
                        RitumenGraphics.DrawLine(Pens.Black, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
                        a1 = ml.kgu
                    Case 6
                        RitumenGraphics.DrawLine(Pens.Black, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
                        RitumenGraphics.DrawLine(Pens.Black, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
                        a1 = ml.kgu
                    Case 7
                        RitumenGraphics.DrawLine(Pens.Black, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
                        a1 = ml.kgv
                    Case 8
                        RitumenGraphics.DrawLine(Pens.Black, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
                        a1 = ml.kgv
                    Case 9
                        RitumenGraphics.DrawLine(Pens.Black, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
                        RitumenGraphics.DrawLine(Pens.Black, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
                        a1 = ml.kgv
                End Select
                ' Second flip pair, for the third line. Like the first, it must be undone before
                ' Exit Sub.
                RitumenGraphics.ScaleTransform(1, -1)
                ' Third line: its top is one text height below the flipped centre, and it is
                ' measured on the column 11 label, or on the column 15 text when column 11 matched
                ' no Case.
                s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
                zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
                zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height, 0)
                RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
                RitumenGraphics.ScaleTransform(1, -1)
                ' Leaves after the transform is restored. The Finally block then disposes the
                ' colour objects, which this case did not use.
                Exit Sub
            ' Cases 40 to 45 draw diagonals with no hatch. Cases 40 and 41 share Text40, whose
            ' last line is ml.ots.
            Case 40
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
                GoTo Text40
            Case 41
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
                GoTo Text40
            ' Cases 42 and 43 share Text42, whose last line is ml.ott.
            Case 42
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
                GoTo Text42
            Case 43
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
                GoTo Text42
            ' Cases 44 and 45 draw the same thing, both diagonals, and differ only in their
            ' labels: Text44 ends with ml.ots and Text45 with ml.ott.
            Case 44
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
                GoTo Text44
            Case 45
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
                GoTo Text45
            ' Cases 46 and 47 fill with br only and draw no diagonals. They differ only in the
            ' last text line, ml.ots or ml.ott.
            Case 46
                labelrec.X = kariRec(1)
                labelrec.Y = kariRec(2)
                labelrec.Width = System.Math.Abs(kariRec(3) - kariRec(1))
                labelrec.Height = System.Math.Abs(kariRec(4) - kariRec(2))
                RitumenGraphics.FillRectangle(br, labelrec)
                GoTo Text46
            Case 47
                labelrec.X = kariRec(1)
                labelrec.Y = kariRec(2)
                labelrec.Width = System.Math.Abs(kariRec(3) - kariRec(1))
                labelrec.Height = System.Math.Abs(kariRec(4) - kariRec(2))
                RitumenGraphics.FillRectangle(br, labelrec)
                GoTo Text47
            ' Cases 48/49 and 50/51 follow the 9/10 pairing of fill and diagonal. Their four-line
            ' labels end with ml.ots and ml.ott respectively.
            Case 48
                labelrec.X = kariRec(1)
                labelrec.Y = kariRec(2)
                labelrec.Width = System.Math.Abs(kariRec(3) - kariRec(1))
                labelrec.Height = System.Math.Abs(kariRec(4) - kariRec(2))
                RitumenGraphics.FillRectangle(br1, labelrec)
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
                GoTo Text48
            Case 49
                labelrec.X = kariRec(1)
                labelrec.Y = kariRec(2)
                labelrec.Width = System.Math.Abs(kariRec(3) - kariRec(1))
                labelrec.Height = System.Math.Abs(kariRec(4) - kariRec(2))
                RitumenGraphics.FillRectangle(br, labelrec)
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
                GoTo Text48
            Case 50
                labelrec.X = kariRec(1)
                labelrec.Y = kariRec(2)
                labelrec.Width = System.Math.Abs(kariRec(3) - kariRec(1))
                labelrec.Height = System.Math.Abs(kariRec(4) - kariRec(2))
                RitumenGraphics.FillRectangle(br1, labelrec)
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(2), kariRec(3), kariRec(4))
                GoTo Text50
            Case 51
                labelrec.X = kariRec(1)
                labelrec.Y = kariRec(2)
                labelrec.Width = System.Math.Abs(kariRec(3) - kariRec(1))
                labelrec.Height = System.Math.Abs(kariRec(4) - kariRec(2))
                RitumenGraphics.FillRectangle(br, labelrec)
                RitumenGraphics.DrawLine(pn, kariRec(1), kariRec(4), kariRec(3), kariRec(2))
                GoTo Text50
        End Select

        ' Same wall-value rule as in Case 30. Every TextN block repeats it verbatim, so a change
        ' to it must be made in all of them.
        If Val(imz(JikugumiCellIndex, 5)) > 3.2 Then
            ' Val is applied only to column 5. Columns 6, 9 and 13 are compared as they are
            ' stored, and the test is a plain greater-than.
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 6) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.ost
            Else
                a1 = Format(imz(JikugumiCellIndex, 6), ml.җ) + ml.osu
            End If
        Else
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 9) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.luy
            Else
                a1 = Format(imz(JikugumiCellIndex, 9), ml.җ)
            End If
        End If
        RitumenGraphics.ScaleTransform(1, -1)
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        ' Centre x uses columns 1 and 3 without the floor. With 100.6 and 300.2 the midpoint is
        ' Int(200.4) = 200, while the diagonals run between the floored corners 100 and 300.
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        ' Layout for two lines: the first top is at minus the centre minus half a height. With y
        ' 50 and 150 and height 30, Int(100) = 100 and Round(15) = 15, which gives -115.
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height / 2, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' Column 9 matches within 0.01 of 1, 1.5, 2 and 3 to absorb floating error, and Tekkin9Chk
        ' only matters at 1. Any other value leaves a1 holding the wall-value text, which is then
        ' drawn again on the next line.
        Select Case imz(JikugumiCellIndex, 9)
            Case 0.99 To 1.01
                ' Only the step at 1 depends on Tekkin9Chk, choosing ml.kgr when it is set and
                ' ml.kgs when it is clear. Each other matched step gives a fixed label.
                If mh.Tekkin9Chk = True Then
                    a1 = ml.kgr
                Else
                    a1 = ml.kgs
                End If
            ' Here 1.5 gives ml.kgt, 2 gives ml.kgu and 3 gives ml.kgv. A value such as 2.5
            ' matches nothing and keeps the wall-value text.
            Case 1.49 To 1.51
                a1 = ml.kgt
            Case 1.99 To 2.01
                a1 = ml.kgu
            Case 2.99 To 3.01
                a1 = ml.kgv
        End Select

        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        ' The second line's top is at minus the centre plus half a height, so it starts where the
        ' first line ends when both lines measure the same height. For example, with centre 100
        ' and height 30 the tops are -115 and -85.
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height / 2, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' Undo the flip before leaving. Every text path pairs its flips this way.
        RitumenGraphics.ScaleTransform(1, -1)
        ' This Exit Sub keeps the fall-through path out of the labelled blocks below. Each of them
        ' also ends by leaving, so their order does not matter, and a new block must end the same
        ' way.
        Exit Sub

' Two lines, placed as in the fall-through block. Column 9 steps are 2 (Tekkin9Chk choice), 3, 4
' and 5, mapping to ml.kgt, ml.kgu and ml.kgv after the first.
Text3:
        ' Reached only from case 3. The wall-value rule is the same as in the block after End
        ' Select, so only the column 9 steps below differ.
        If Val(imz(JikugumiCellIndex, 5)) > 3.2 Then
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 6) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.ost
            Else
                a1 = Format(imz(JikugumiCellIndex, 6), ml.җ) + ml.osu
            End If
        Else
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 9) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.luy
            Else
                a1 = Format(imz(JikugumiCellIndex, 9), ml.җ)
            End If
        End If
        RitumenGraphics.ScaleTransform(1, -1)
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height / 2, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' Here the Tekkin9Chk step is 2 instead of 1. Column 9 values of 1, 1.5 or 2.5 match
        ' nothing and keep the wall-value text on the second line.
        Select Case imz(JikugumiCellIndex, 9)
            Case 1.99 To 2.01
                If mh.Tekkin9Chk = True Then
                    a1 = ml.kgr
                Else
                    a1 = ml.kgs
                End If
            Case 2.99 To 3.01
                a1 = ml.kgt
            Case 3.99 To 4.01
                a1 = ml.kgu
            Case 4.99 To 5.01
                a1 = ml.kgv
        End Select

        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height / 2, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        RitumenGraphics.ScaleTransform(1, -1)
        Exit Sub

' Three lines. Column 9 steps are 1.5 (Tekkin9Chk choice), 2, 2.5 and 3.5. The third line is
' ml.otq when TutinuriKABEChk is set, otherwise ml.oss.
Text5:
        ' Reached from cases 5 and 6. The first line sits one full height above the centre,
        ' leaving room for three lines.
        If Val(imz(JikugumiCellIndex, 5)) > 3.2 Then
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 6) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.ost
            Else
                a1 = Format(imz(JikugumiCellIndex, 6), ml.җ) + ml.osu
            End If
        Else
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 9) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.luy
            Else
                a1 = Format(imz(JikugumiCellIndex, 9), ml.җ)
            End If
        End If
        RitumenGraphics.ScaleTransform(1, -1)
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' Here 1.5 gives the Tekkin9Chk choice, 2 gives ml.kgt, 2.5 gives ml.kgu and 3.5 gives
        ' ml.kgv. A value of 3 matches no Case and repeats the wall-value text on the middle line.
        Select Case imz(JikugumiCellIndex, 9)
            Case 1.49 To 1.51
                If mh.Tekkin9Chk = True Then
                    a1 = ml.kgr
                Else
                    a1 = ml.kgs
                End If
            Case 1.99 To 2.01
                a1 = ml.kgt
            Case 2.49 To 2.51
                a1 = ml.kgu
            Case 3.49 To 3.51
                a1 = ml.kgv
        End Select

        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' The third line depends only on TutinuriKABEChk and never on column 9.
        If mh.TutinuriKABEChk = True Then
            a1 = ml.otq
        Else
            a1 = ml.oss
        End If
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        RitumenGraphics.ScaleTransform(1, -1)
        Exit Sub

' Three lines. Column 9 steps are 2.5 (Tekkin9Chk choice), 3.5 and 4.5, with no ml.kgv step. The
' third line follows TutinuriKABEChk as in Text5.
Text7:
        ' Reached only from case 7, which draws both diagonals with no hatch.
        If Val(imz(JikugumiCellIndex, 5)) > 3.2 Then
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 6) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.ost
            Else
                a1 = Format(imz(JikugumiCellIndex, 6), ml.җ) + ml.osu
            End If
        Else
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 9) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.luy
            Else
                a1 = Format(imz(JikugumiCellIndex, 9), ml.җ)
            End If
        End If
        RitumenGraphics.ScaleTransform(1, -1)
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' Only 2.5, 3.5 and 4.5 match. Whole numbers such as 3 or 4 keep the wall-value text on
        ' the middle line.
        Select Case imz(JikugumiCellIndex, 9)
            Case 2.49 To 2.51
                If mh.Tekkin9Chk = True Then
                    a1 = ml.kgr
                Else
                    a1 = ml.kgs
                End If
            Case 3.49 To 3.51
                a1 = ml.kgt
            Case 4.49 To 4.51
                a1 = ml.kgu
        End Select

        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        If mh.TutinuriKABEChk = True Then
            a1 = ml.otq
        Else
            a1 = ml.oss
        End If
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        RitumenGraphics.ScaleTransform(1, -1)
        Exit Sub

' Three lines for cases 9 and 10, with ml.kho always last. Column 9 of 2.5 or 4 gives ml.kgt, 3,
' 3.5 or 4.5 gives ml.kgu, and 5 gives ml.kgv. There is no Tekkin9Chk choice.
Text9:
        If Val(imz(JikugumiCellIndex, 5)) > 3.2 Then
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 6) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.ost
            Else
                a1 = Format(imz(JikugumiCellIndex, 6), ml.җ) + ml.osu
            End If
        Else
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 9) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.luy
            Else
                a1 = Format(imz(JikugumiCellIndex, 9), ml.җ)
            End If
        End If
        RitumenGraphics.ScaleTransform(1, -1)
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' The match ranges are inclusive and 0.02 wide, so 3.005 still counts as 3. None of the
        ' ranges overlap, so their order does not change the result.
        Select Case imz(JikugumiCellIndex, 9)
            Case 2.49 To 2.51
                a1 = ml.kgt
            Case 2.99 To 3.01
                a1 = ml.kgu
            Case 3.49 To 3.51
                a1 = ml.kgu
            Case 3.99 To 4.01
                a1 = ml.kgt
            Case 4.49 To 4.51
                a1 = ml.kgu
            Case 4.99 To 5.01
                a1 = ml.kgv
        End Select
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' ml.kho is the fixed third line here, whatever column 9 holds.
        a1 = ml.kho
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        RitumenGraphics.ScaleTransform(1, -1)
        Exit Sub

' The middle line is fixed at ml.kgt, so column 9 affects only the wall value.
Text11:
        ' Reached only from case 11. Column 9 still feeds the wall-value comparison, in the Else
        ' branch when column 5 is 3.2 or less.
        If Val(imz(JikugumiCellIndex, 5)) > 3.2 Then
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 6) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.ost
            Else
                a1 = Format(imz(JikugumiCellIndex, 6), ml.җ) + ml.osu
            End If
        Else
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 9) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.luy
            Else
                a1 = Format(imz(JikugumiCellIndex, 9), ml.җ)
            End If
        End If
        RitumenGraphics.ScaleTransform(1, -1)
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        a1 = ml.kgt
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        a1 = ml.kho
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        RitumenGraphics.ScaleTransform(1, -1)
        Exit Sub

' Column 9 of 3 or 3.5 gives ml.kgt, and 4 to 5 give ml.kgu. The third line is always ml.kho.
Text14:
        ' Reached from cases 14 and 15. Layout for three lines: tops one height above the centre,
        ' at the centre and one height below it.
        If Val(imz(JikugumiCellIndex, 5)) > 3.2 Then
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 6) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.ost
            Else
                a1 = Format(imz(JikugumiCellIndex, 6), ml.җ) + ml.osu
            End If
        Else
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 9) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.luy
            Else
                a1 = Format(imz(JikugumiCellIndex, 9), ml.җ)
            End If
        End If
        RitumenGraphics.ScaleTransform(1, -1)
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' A column 9 value outside these five steps, for example 2.5, keeps the wall-value text on
        ' the middle line.
        Select Case imz(JikugumiCellIndex, 9)
            Case 2.99 To 3.01
                a1 = ml.kgt
            Case 3.49 To 3.51
                a1 = ml.kgt
            Case 3.99 To 4.01
                a1 = ml.kgu
            Case 4.49 To 4.51
                a1 = ml.kgu
            Case 4.99 To 5.01
                a1 = ml.kgu
        End Select
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        a1 = ml.kho
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        RitumenGraphics.ScaleTransform(1, -1)
        Exit Sub

' The middle line is fixed at ml.kgu.
Text18:
        ' Reached only from case 18. With no lookup, every line but the wall value is fixed.
        If Val(imz(JikugumiCellIndex, 5)) > 3.2 Then
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 6) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.ost
            Else
                a1 = Format(imz(JikugumiCellIndex, 6), ml.җ) + ml.osu
            End If
        Else
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 9) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.luy
            Else
                a1 = Format(imz(JikugumiCellIndex, 9), ml.җ)
            End If
        End If
        RitumenGraphics.ScaleTransform(1, -1)
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        a1 = ml.kgu
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        a1 = ml.kho
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        RitumenGraphics.ScaleTransform(1, -1)
        Exit Sub

' Two lines. The second is ml.otr only when column 9 equals exactly 5, otherwise ml.kho.
Text4:
        ' Reached only from case 4. It uses the same two-line layout as the block after End
        ' Select.
        If Val(imz(JikugumiCellIndex, 5)) > 3.2 Then
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 6) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.ost
            Else
                a1 = Format(imz(JikugumiCellIndex, 6), ml.җ) + ml.osu
            End If
        Else
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 9) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.luy
            Else
                a1 = Format(imz(JikugumiCellIndex, 9), ml.җ)
            End If
        End If
        RitumenGraphics.ScaleTransform(1, -1)
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height / 2, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' An exact comparison: 4.999 or 5.001 gives ml.kho, unlike the 0.01 ranges in the lookups.
        If imz(JikugumiCellIndex, 9) = 5 Then
            a1 = ml.otr
        Else
            a1 = ml.kho
        End If
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height / 2, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        RitumenGraphics.ScaleTransform(1, -1)
        Exit Sub

' Three lines: the wall value, ml.kho, then the TutinuriKABEChk choice. Column 9 is not looked up.
Text8:
        ' Reached only from case 8. The three lines are the wall value, the fixed ml.kho, and the
        ' TutinuriKABEChk choice.
        If Val(imz(JikugumiCellIndex, 5)) > 3.2 Then
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 6) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.ost
            Else
                a1 = Format(imz(JikugumiCellIndex, 6), ml.җ) + ml.osu
            End If
        Else
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 9) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.luy
            Else
                a1 = Format(imz(JikugumiCellIndex, 9), ml.җ)
            End If
        End If
        RitumenGraphics.ScaleTransform(1, -1)
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' The middle line is fixed, so column 9 changes only the wall value on the first line.
        a1 = ml.kho
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        If mh.TutinuriKABEChk = True Then
            a1 = ml.otq
        Else
            a1 = ml.oss
        End If
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        RitumenGraphics.ScaleTransform(1, -1)
        Exit Sub

' Four lines with tops at -1.5h, -0.5h, +0.5h and +1.5h; with centre 200 and height 40 that gives
' -260, -220, -180 and -140. Column 9 from 3 to 4.5 gives ml.kgt, and 5 gives ml.kgu.
Text12:
        ' Reached from cases 12 and 13, the first of the four-line labels.
        If Val(imz(JikugumiCellIndex, 5)) > 3.2 Then
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 6) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.ost
            Else
                a1 = Format(imz(JikugumiCellIndex, 6), ml.җ) + ml.osu
            End If
        Else
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 9) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.luy
            Else
                a1 = Format(imz(JikugumiCellIndex, 9), ml.җ)
            End If
        End If
        RitumenGraphics.ScaleTransform(1, -1)
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        ' Math.Round rounds half to even, so a height of 15 gives Round(22.5) = 22, not 23.
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height * 1.5, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' Column 9 from 3 to 4.5 gives ml.kgt and 5 gives ml.kgu. A value of 2.5 keeps the
        ' wall-value text on the second line.
        Select Case imz(JikugumiCellIndex, 9)
            Case 2.99 To 3.01
                a1 = ml.kgt
            Case 3.49 To 3.51
                a1 = ml.kgt
            Case 3.99 To 4.01
                a1 = ml.kgt
            Case 4.49 To 4.51
                a1 = ml.kgt
            Case 4.99 To 5.01
                a1 = ml.kgu
        End Select
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height / 2, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        a1 = ml.kho
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height / 2, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' The fourth line follows TutinuriKABEChk, as the third line does in Text5, Text7 and
        ' Text8.
        If mh.TutinuriKABEChk = True Then
            a1 = ml.otq
        Else
            a1 = ml.oss
        End If
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height * 1.5, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        RitumenGraphics.ScaleTransform(1, -1)
        Exit Sub

' Four lines. Only column 9 values 3.5, 4 and 4.5 set ml.kgu; the last two lines are ml.kho and
' the TutinuriKABEChk choice.
Text16:
        ' Reached from cases 16 and 17. Same four-line layout as Text12.
        If Val(imz(JikugumiCellIndex, 5)) > 3.2 Then
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 6) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.ost
            Else
                a1 = Format(imz(JikugumiCellIndex, 6), ml.җ) + ml.osu
            End If
        Else
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 9) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.luy
            Else
                a1 = Format(imz(JikugumiCellIndex, 9), ml.җ)
            End If
        End If
        RitumenGraphics.ScaleTransform(1, -1)
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height * 1.5, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' Unlike in Text12, 5 is not matched here, and neither is 3, so either value keeps the
        ' wall-value text on the second line.
        Select Case imz(JikugumiCellIndex, 9)
            Case 3.49 To 3.51
                a1 = ml.kgu
            Case 3.99 To 4.01
                a1 = ml.kgu
            Case 4.49 To 4.51
                a1 = ml.kgu
        End Select
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height / 2, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        a1 = ml.kho
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height / 2, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        If mh.TutinuriKABEChk = True Then
            a1 = ml.otq
        Else
            a1 = ml.oss
        End If
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height * 1.5, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        RitumenGraphics.ScaleTransform(1, -1)
        Exit Sub

' Three lines. Column 9 steps are 2 (Tekkin9Chk choice), 2.5, 3 and 4, and the third line is fixed
' at ml.ots.
Text40:
        ' Reached from cases 40 and 41. Same three-line layout as Text5, but the last line is
        ' fixed.
        If Val(imz(JikugumiCellIndex, 5)) > 3.2 Then
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 6) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.ost
            Else
                a1 = Format(imz(JikugumiCellIndex, 6), ml.җ) + ml.osu
            End If
        Else
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 9) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.luy
            Else
                a1 = Format(imz(JikugumiCellIndex, 9), ml.җ)
            End If
        End If
        RitumenGraphics.ScaleTransform(1, -1)
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' Here 2 gives the Tekkin9Chk choice, 2.5 gives ml.kgt, 3 gives ml.kgu and 4 gives ml.kgv.
        ' A value of 3.5 matches nothing.
        Select Case imz(JikugumiCellIndex, 9)
            Case 1.99 To 2.01
                If mh.Tekkin9Chk = True Then
                    a1 = ml.kgr
                Else
                    a1 = ml.kgs
                End If
            Case 2.49 To 2.51
                a1 = ml.kgt
            Case 2.99 To 3.01
                a1 = ml.kgu
            Case 3.99 To 4.01
                a1 = ml.kgv
        End Select

        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' ml.ots closes the labels of cases 40, 41, 44, 46, 48 and 49.
        a1 = ml.ots
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        RitumenGraphics.ScaleTransform(1, -1)
        Exit Sub

' Three lines. Column 9 steps are 2.5 (Tekkin9Chk choice), 3, 3.5 and 4.5, and the third line is
' fixed at ml.ott.
Text42:
        ' Reached from cases 42 and 43.
        If Val(imz(JikugumiCellIndex, 5)) > 3.2 Then
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 6) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.ost
            Else
                a1 = Format(imz(JikugumiCellIndex, 6), ml.җ) + ml.osu
            End If
        Else
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 9) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.luy
            Else
                a1 = Format(imz(JikugumiCellIndex, 9), ml.җ)
            End If
        End If
        RitumenGraphics.ScaleTransform(1, -1)
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' Here 2.5 gives the Tekkin9Chk choice, 3 gives ml.kgt, 3.5 gives ml.kgu and 4.5 gives
        ' ml.kgv. A value of 4 matches nothing.
        Select Case imz(JikugumiCellIndex, 9)
            Case 2.49 To 2.51
                If mh.Tekkin9Chk = True Then
                    a1 = ml.kgr
                Else
                    a1 = ml.kgs
                End If
            Case 2.99 To 3.01
                a1 = ml.kgt
            Case 3.49 To 3.51
                a1 = ml.kgu
            Case 4.49 To 4.51
                a1 = ml.kgv
        End Select

        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' ml.ott closes the labels of cases 42, 43, 45, 47, 50 and 51.
        a1 = ml.ott
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        RitumenGraphics.ScaleTransform(1, -1)
        Exit Sub

' Three lines. Column 9 steps are 3 (Tekkin9Chk choice), 4 and 5, and the third line is ml.ots.
Text44:
        ' Reached only from case 44.
        If Val(imz(JikugumiCellIndex, 5)) > 3.2 Then
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 6) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.ost
            Else
                a1 = Format(imz(JikugumiCellIndex, 6), ml.җ) + ml.osu
            End If
        Else
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 9) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.luy
            Else
                a1 = Format(imz(JikugumiCellIndex, 9), ml.җ)
            End If
        End If
        RitumenGraphics.ScaleTransform(1, -1)
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' Only whole steps match here: 3, 4 and 5. Half steps such as 3.5 keep the wall-value
        ' text.
        Select Case imz(JikugumiCellIndex, 9)
            Case 2.99 To 3.01
                If mh.Tekkin9Chk = True Then
                    a1 = ml.kgr
                Else
                    a1 = ml.kgs
                End If
            Case 3.99 To 4.01
                a1 = ml.kgt
            Case 4.99 To 5.01
                a1 = ml.kgu
        End Select

        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        a1 = ml.ots
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        RitumenGraphics.ScaleTransform(1, -1)
        Exit Sub

' Three lines. Column 9 steps are 3.5 (Tekkin9Chk choice), 4.5 and 5, and the third line is
' ml.ott.
Text45:
        ' Reached only from case 45, which draws the same diagonals as case 44.
        If Val(imz(JikugumiCellIndex, 5)) > 3.2 Then
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 6) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.ost
            Else
                a1 = Format(imz(JikugumiCellIndex, 6), ml.җ) + ml.osu
            End If
        Else
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 9) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.luy
            Else
                a1 = Format(imz(JikugumiCellIndex, 9), ml.җ)
            End If
        End If
        RitumenGraphics.ScaleTransform(1, -1)
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' Here 3.5 gives the Tekkin9Chk choice, 4.5 gives ml.kgt and 5 gives ml.kgu. A value of 4
        ' matches nothing.
        Select Case imz(JikugumiCellIndex, 9)
            Case 3.49 To 3.51
                If mh.Tekkin9Chk = True Then
                    a1 = ml.kgr
                Else
                    a1 = ml.kgs
                End If
            Case 4.49 To 4.51
                a1 = ml.kgt
            Case 4.99 To 5.01
                a1 = ml.kgu
        End Select

        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        a1 = ml.ott
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        RitumenGraphics.ScaleTransform(1, -1)
        Exit Sub

' Three lines: the wall value, ml.kho, then ml.ots. Column 9 is not looked up.
Text46:
        ' Reached only from case 46. Column 9 affects only the wall value on the first line.
        If Val(imz(JikugumiCellIndex, 5)) > 3.2 Then
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 6) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.ost
            Else
                a1 = Format(imz(JikugumiCellIndex, 6), ml.җ) + ml.osu
            End If
        Else
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 9) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.luy
            Else
                a1 = Format(imz(JikugumiCellIndex, 9), ml.җ)
            End If
        End If
        RitumenGraphics.ScaleTransform(1, -1)
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        a1 = ml.kho
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        a1 = ml.ots
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        RitumenGraphics.ScaleTransform(1, -1)
        Exit Sub

' Same as Text46, ending with ml.ott instead of ml.ots.
Text47:
        ' Reached only from case 47.
        If Val(imz(JikugumiCellIndex, 5)) > 3.2 Then
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 6) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.ost
            Else
                a1 = Format(imz(JikugumiCellIndex, 6), ml.җ) + ml.osu
            End If
        Else
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 9) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.luy
            Else
                a1 = Format(imz(JikugumiCellIndex, 9), ml.җ)
            End If
        End If
        RitumenGraphics.ScaleTransform(1, -1)
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        a1 = ml.kho
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        a1 = ml.ott
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        RitumenGraphics.ScaleTransform(1, -1)
        Exit Sub

' Four lines. Column 9 from 3.5 to 5 gives ml.kgt, followed by ml.kho and ml.ots.
Text48:
        ' Reached from cases 48 and 49. Same four-line layout as Text12.
        If Val(imz(JikugumiCellIndex, 5)) > 3.2 Then
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 6) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.ost
            Else
                a1 = Format(imz(JikugumiCellIndex, 6), ml.җ) + ml.osu
            End If
        Else
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 9) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.luy
            Else
                a1 = Format(imz(JikugumiCellIndex, 9), ml.җ)
            End If
        End If
        RitumenGraphics.ScaleTransform(1, -1)
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height * 1.5, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' Values 3.5 to 5 all give ml.kgt, so the lookup only decides whether the second line
        ' repeats the wall value. A value of 3 or less keeps it.
        Select Case imz(JikugumiCellIndex, 9)
            Case 3.49 To 3.51
                a1 = ml.kgt
            Case 3.99 To 4.01
                a1 = ml.kgt
            Case 4.49 To 4.51
                a1 = ml.kgt
            Case 4.99 To 5.01
                a1 = ml.kgt
        End Select
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height / 2, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        a1 = ml.kho
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height / 2, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        a1 = ml.ots
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height * 1.5, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        RitumenGraphics.ScaleTransform(1, -1)
        Exit Sub

' Four lines. Column 9 from 4 to 5 gives ml.kgt, followed by ml.kho and ml.ott. This is the last
' label, so it ends at End Sub rather than Exit Sub.
Text50:
        ' Reached from cases 50 and 51.
        If Val(imz(JikugumiCellIndex, 5)) > 3.2 Then
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 6) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.ost
            Else
                a1 = Format(imz(JikugumiCellIndex, 6), ml.җ) + ml.osu
            End If
        Else
            If imz(JikugumiCellIndex, 13) > imz(JikugumiCellIndex, 9) Then
                a1 = Format(imz(JikugumiCellIndex, 13), ml.җ) + ml.luy
            Else
                a1 = Format(imz(JikugumiCellIndex, 9), ml.җ)
            End If
        End If
        RitumenGraphics.ScaleTransform(1, -1)
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height * 1.5, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' Values 4 to 5 give ml.kgt. A value of 3.5 matches nothing, unlike in Text48.
        Select Case imz(JikugumiCellIndex, 9)
            Case 3.99 To 4.01
                a1 = ml.kgt
            Case 4.49 To 4.51
                a1 = ml.kgt
            Case 4.99 To 5.01
                a1 = ml.kgt
        End Select
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) - Math.Round(s.Height / 2, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        a1 = ml.kho
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height / 2, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        a1 = ml.ott
        s = CanvasGraphics.MeasureString(a1, ff, 4000, sf)
        zx = Int((Val(imz(JikugumiCellIndex, 1)) + Val(imz(JikugumiCellIndex, 3))) / 2) - Math.Round(s.Width / 2, 0)
        zy = -Int((Val(imz(JikugumiCellIndex, 2)) + Val(imz(JikugumiCellIndex, 4))) / 2) + Math.Round(s.Height * 1.5, 0)
        RitumenGraphics.DrawString(a1, ff, Brushes.Black, zx, zy)
        ' The last flip is undone here, and control then reaches Finally through End Try instead
        ' of an Exit Sub.
        RitumenGraphics.ScaleTransform(1, -1)
        Finally
            ' Finally disposes whatever each variable holds at this point. After a column 7
            ' branch, pn, br and br1 are the replacements, and the defaults were disposed inside
            ' that branch.
            pn.Dispose()
            brs.Dispose()
            br.Dispose()
            br1.Dispose()
            ' ff and sf are created before the Try, so on every path into the Try they already
            ' exist when this block runs.
            ff.Dispose()
            sf.Dispose()
        End Try
    End Sub

End Class
