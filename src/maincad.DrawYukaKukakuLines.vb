' Draws the lines of each numbered group (yukai from 1 to mh.YukaKukakuCount), and then one bold
' label centred on that group's bounds. A row of mh.CadData is drawn only when column 0 is 14,
' column 8 equals mh.Kaisu, column 9 equals the group number and column 6 equals
' mh.YukaKukakuHoko. Each row is drawn as an 80-wide line. The first pass draws every matching
' row, with colours chosen per row. The second pass redraws only the rows whose column 7 is 5, in
' magenta, so they end up on top. The bounds are collected in mh.wxx1/wxx2/wyy1/wyy2 and then used
' to place the label.
Imports System.Math
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub DrawYukaKukakuLines()
        ' Slots 1 to 4 hold the integer x1, y1, x2, y2 of the current row. Slots 1 and 2 are then
        ' reused for the label's centre point; slot 0 is never used.
        Dim ishu(4) As Integer
        Dim ftn As Font
        Dim linei, yukai, hati, hatiwk, FontSize As Integer
        Dim SolidBrush1 As System.Drawing.SolidBrush
        Dim Pen1 As System.Drawing.Pen
        Dim yvv, xvv As Single
        Dim objTextFormat As New System.Drawing.StringFormat()
        Dim txtSize As SizeF
        Dim mojiretu As String = ""

        ' The label size shrinks as mh.scaleFactor grows and is floored at 1. For example, 0.08
        ' gives 500*0.04/0.08 = 250, and 40 gives 0.5, which Fix makes 0 and Max raises to 1. Any
        ' factor of 0.04 or less keeps 500.
        FontSize = 500
        If mh.scaleFactor > 0.04 Then
            FontSize = Math.Max(1, Fix(FontSize * 0.04 / mh.scaleFactor))
        End If
        ftn = New Font(ml.Ό, FontSize, FontStyle.Bold)

        ' These first pen and brush objects exist so that the Dispose calls before each
        ' replacement, and the final one at the end, always have objects to release, even when no
        ' row matches.
        Pen1 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
        SolidBrush1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(245, 255, 255)))           'ΚΆFυ«Έ°
        mh.HekisenNO = 0
        ' With no lines or no groups, nothing is drawn and only the final disposal runs.
        If mh.LineCount > 0 And mh.YukaKukakuCount > 0 Then
            For yukai = 1 To mh.YukaKukakuCount
                mojiretu = ""
                hati = 0
                For linei = 1 To mh.LineCount
                    ' Direction 1 and direction 2 are separate branches that differ only in
                    ' colour. A row whose column 6 does not equal the current mh.YukaKukakuHoko is
                    ' skipped.
                    If mh.YukaKukakuHoko = 1 And mh.CadData(linei, 9) = yukai _
                               And mh.CadData(linei, 8) = mh.Kaisu And mh.CadData(linei, 0) = 14 And mh.CadData(linei, 6) = 1 Then
                        ' The previous row's pen and brush are released before being replaced, so
                        ' only one pair is live at a time. The brush left after the last matching
                        ' row is the one that paints the group label.
                        Pen1.Dispose() : SolidBrush1.Dispose()
                        ' Rows with column 7 equal to 5 get magenta for both the line and the
                        ' label.
                        If mh.CadData(linei, 7) = 5 Then
                            Pen1 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255))) 'ΓόtμCΚΝ
                            SolidBrush1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
                        Else
                            Pen1 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 153, 255)))
                            ' The label brush is magenta in two cases. The first: any of columns
                            ' 11, 14 or 15 contains ml.khh, or column 12 or 13 is numerically
                            ' positive, and in addition column 14 is longer than 1 character or
                            ' column 15 is longer than 3. The second: none of those tests hit and
                            ' column 11 is numerically positive. In every other case the label
                            ' uses the same blue as the line.
                            If InStr(mh.CadData(linei, 11), ml.khh) > 0 Or Val(mh.CadData(linei, 12)) > 0 Or Val(mh.CadData(linei, 13)) > 0 Or InStr(mh.CadData(linei, 14), ml.khh) > 0 Or InStr(mh.CadData(linei, 15), ml.khh) > 0 Then
                                If Len(mh.CadData(linei, 14)) > 1 Or Len(mh.CadData(linei, 15)) > 3 Then
                                    SolidBrush1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
                                Else
                                    SolidBrush1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(51, 153, 255)))
                                End If
                            Else
                                If Val(mh.CadData(linei, 11)) > 0 Then
                                    SolidBrush1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
                                Else
                                    SolidBrush1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(51, 153, 255)))
                                End If
                            End If
                        End If

                        ' The width is in the canvas's current transformed units, so the line
                        ' thickness on screen follows the drawing scale.
                        Pen1.Width = 80
                        For hatiwk = 1 To 4
                            ' Int after Val rounds toward negative infinity, so "12.7" becomes 12
                            ' and "-3.2" becomes -4. Text that is not numeric becomes 0.
                            ishu(hatiwk) = Int(Val(mh.CadData(linei, hatiwk)))
                        Next
                        CanvasGraphics.DrawLine(Pen1, ishu(1), ishu(2), ishu(3), ishu(4))
                        ' The first matching row in a group seeds the bounds, with min and max
                        ' ordered. Later rows only widen them. For example, (100,50)-(20,80) gives
                        ' x 20..100 and y 50..80; a next row (150,60)-(140,10) widens this to x
                        ' 20..150 and y 10..80.
                        If hati = 0 Then
                            If Val(mh.CadData(linei, 1)) <= Val(mh.CadData(linei, 3)) Then
                                mh.wxx1 = Val(mh.CadData(linei, 1)) : mh.wxx2 = Val(mh.CadData(linei, 3)) : Else : mh.wxx2 = Val(mh.CadData(linei, 1)) : mh.wxx1 = Val(mh.CadData(linei, 3))
                            End If
                            If Val(mh.CadData(linei, 2)) <= Val(mh.CadData(linei, 4)) Then
                                mh.wyy1 = Val(mh.CadData(linei, 2)) : mh.wyy2 = Val(mh.CadData(linei, 4)) : Else : mh.wyy2 = Val(mh.CadData(linei, 2)) : mh.wyy1 = Val(mh.CadData(linei, 4))
                            End If
                            hati = 1
                        Else
                            If Val(mh.CadData(linei, 1)) <= Val(mh.CadData(linei, 3)) Then
                                If mh.wxx1 > Val(mh.CadData(linei, 1)) Then : mh.wxx1 = Val(mh.CadData(linei, 1)) : End If
                                If mh.wxx2 < Val(mh.CadData(linei, 3)) Then : mh.wxx2 = Val(mh.CadData(linei, 3)) : End If
                            Else
                                If mh.wxx1 > Val(mh.CadData(linei, 3)) Then : mh.wxx1 = Val(mh.CadData(linei, 3)) : End If
                                If mh.wxx2 < Val(mh.CadData(linei, 1)) Then : mh.wxx2 = Val(mh.CadData(linei, 1)) : End If
                            End If
                            If Val(mh.CadData(linei, 2)) <= Val(mh.CadData(linei, 4)) Then
                                If mh.wyy1 > Val(mh.CadData(linei, 2)) Then : mh.wyy1 = Val(mh.CadData(linei, 2)) : End If
                                If mh.wyy2 < Val(mh.CadData(linei, 4)) Then : mh.wyy2 = Val(mh.CadData(linei, 4)) : End If
                            Else
                                If mh.wyy1 > Val(mh.CadData(linei, 4)) Then : mh.wyy1 = Val(mh.CadData(linei, 4)) : End If
                                If mh.wyy2 < Val(mh.CadData(linei, 2)) Then : mh.wyy2 = Val(mh.CadData(linei, 2)) : End If
                            End If
                        End If
                        ' Only the last matching row's column 5 text is kept as the group label.
                        mojiretu = mh.CadData(linei, 5)


                    ElseIf mh.YukaKukakuHoko = 2 And mh.CadData(linei, 9) = yukai _
                               And mh.CadData(linei, 8) = mh.Kaisu And mh.CadData(linei, 0) = 14 And mh.CadData(linei, 6) = 2 Then
                        ' Same per-row pen and brush replacement as in direction 1. The last brush
                        ' created again colours the label.
                        Pen1.Dispose() : SolidBrush1.Dispose()
                        If mh.CadData(linei, 7) = 5 Then
                            Pen1 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255))) 'ΓόtμCΚΝ('FFλ)
                            SolidBrush1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
                        Else
                            ' Direction 2 lines are green. The label brush follows the same
                            ' magenta rules as direction 1, with green as the fallback.
                            Pen1 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 153, 102)))
                            If InStr(mh.CadData(linei, 11), ml.khh) > 0 Or Val(mh.CadData(linei, 12)) > 0 Or Val(mh.CadData(linei, 13)) > 0 Or InStr(mh.CadData(linei, 14), ml.khh) > 0 Or InStr(mh.CadData(linei, 15), ml.khh) > 0 Then
                                If Len(mh.CadData(linei, 14)) > 1 Or Len(mh.CadData(linei, 15)) > 3 Then
                                    SolidBrush1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
                                Else
                                    SolidBrush1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 153, 102)))
                                End If
                            Else
                                If Val(mh.CadData(linei, 11)) > 0 Then
                                    SolidBrush1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
                                Else
                                    SolidBrush1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 153, 102)))
                                End If
                            End If
                        End If

                        ' The line width, coordinate truncation and bounds tracking below work
                        ' exactly as in the direction 1 branch.
                        Pen1.Width = 80
                        For hatiwk = 1 To 4
                            ishu(hatiwk) = Int(Val(mh.CadData(linei, hatiwk)))
                        Next
                        CanvasGraphics.DrawLine(Pen1, ishu(1), ishu(2), ishu(3), ishu(4))
                        If hati = 0 Then
                            If Val(mh.CadData(linei, 1)) <= Val(mh.CadData(linei, 3)) Then
                                mh.wxx1 = Val(mh.CadData(linei, 1)) : mh.wxx2 = Val(mh.CadData(linei, 3)) : Else : mh.wxx2 = Val(mh.CadData(linei, 1)) : mh.wxx1 = Val(mh.CadData(linei, 3))
                            End If
                            If Val(mh.CadData(linei, 2)) <= Val(mh.CadData(linei, 4)) Then
                                mh.wyy1 = Val(mh.CadData(linei, 2)) : mh.wyy2 = Val(mh.CadData(linei, 4)) : Else : mh.wyy2 = Val(mh.CadData(linei, 2)) : mh.wyy1 = Val(mh.CadData(linei, 4))
                            End If
                            hati = 1
                        Else
                            If Val(mh.CadData(linei, 1)) <= Val(mh.CadData(linei, 3)) Then
                                If mh.wxx1 > Val(mh.CadData(linei, 1)) Then : mh.wxx1 = Val(mh.CadData(linei, 1)) : End If
                                If mh.wxx2 < Val(mh.CadData(linei, 3)) Then : mh.wxx2 = Val(mh.CadData(linei, 3)) : End If
                            Else
                                If mh.wxx1 > Val(mh.CadData(linei, 3)) Then : mh.wxx1 = Val(mh.CadData(linei, 3)) : End If
                                If mh.wxx2 < Val(mh.CadData(linei, 1)) Then : mh.wxx2 = Val(mh.CadData(linei, 1)) : End If
                            End If
                            If Val(mh.CadData(linei, 2)) <= Val(mh.CadData(linei, 4)) Then
                                If mh.wyy1 > Val(mh.CadData(linei, 2)) Then : mh.wyy1 = Val(mh.CadData(linei, 2)) : End If
                                If mh.wyy2 < Val(mh.CadData(linei, 4)) Then : mh.wyy2 = Val(mh.CadData(linei, 4)) : End If
                            Else
                                If mh.wyy1 > Val(mh.CadData(linei, 4)) Then : mh.wyy1 = Val(mh.CadData(linei, 4)) : End If
                                If mh.wyy2 < Val(mh.CadData(linei, 2)) Then : mh.wyy2 = Val(mh.CadData(linei, 2)) : End If
                            End If
                        End If
                        ' As in direction 1, the label is the column 5 text of the last matching
                        ' row.
                        mojiretu = mh.CadData(linei, 5)
                    End If
                Next
                ' The label is drawn only when at least one row of this group matched. Otherwise
                ' the bounds would still hold the previous group's values.
                If hati <> 0 Then
                    ' Flipping Y makes the text draw upright on the flipped canvas. The matching
                    ' flip at the end of this block undoes it, because (-1)*(-1) = 1, so the two
                    ' calls must stay paired.
                    CanvasGraphics.ScaleTransform(1.0F, -1.0F)
                    FontSize = 500
                    If mh.scaleFactor > 0.04 Then
                        FontSize = Math.Max(1, Fix(FontSize * 0.04 / mh.scaleFactor))
                    End If
                    ' The font is rebuilt for each label from the same size rule used at the
                    ' start, and the old one is released first.
                    ftn.Dispose()
                    ftn = New Font(ml.Ό, FontSize, FontStyle.Bold)

                    ' This is the integer midpoint of the bounds. For example, x from 20 to 150
                    ' gives 85.
                    ishu(1) = Int((Val(mh.wxx1) + Val(mh.wxx2)) / 2)
                    ishu(2) = Int((Val(mh.wyy1) + Val(mh.wyy2)) / 2)
                    ' The width limit of 3000 lets long labels wrap, which makes the measured
                    ' height taller.
                    txtSize = CanvasGraphics.MeasureString(mojiretu, ftn, 3000, objTextFormat)
                    ' Half the measured size is subtracted to centre the text on the midpoint. For
                    ' example, a width of 200 at x = 85 gives xvv = -15. Y is negated because the
                    ' canvas is flipped at this point.
                    xvv = ishu(1) - Math.Round(txtSize.Width / 2, 0)
                    yvv = -ishu(2) - Math.Round(txtSize.Height / 2, 0)
                    CanvasGraphics.DrawString(mojiretu, ftn, SolidBrush1, xvv, yvv)
                    CanvasGraphics.ScaleTransform(1.0F, -1.0F)
                End If
            Next

            ' The second pass repeats the group walk but accepts only rows whose column 7 is 5. It
            ' redraws them in magenta over the first pass's lines and labels, so they stay
            ' visible.
            For yukai = 1 To mh.YukaKukakuCount
                mojiretu = ""
                ' The bounds and the label are reset per group, so here they cover only the rows
                ' with column 7 equal to 5.
                hati = 0
                For linei = 1 To mh.LineCount
                    If mh.YukaKukakuHoko = 1 And mh.CadData(linei, 9) = yukai _
                               And mh.CadData(linei, 8) = mh.Kaisu And mh.CadData(linei, 0) = 14 And mh.CadData(linei, 6) = 1 And mh.CadData(linei, 7) = 5 Then
                        ' No per-row colour choice is made in this pass; both pen and brush are
                        ' always magenta.
                        Pen1.Dispose() : SolidBrush1.Dispose()
                        Pen1 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255))) 'ΓόtμCΚΝ
                        SolidBrush1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))


                        Pen1.Width = 80
                        For hatiwk = 1 To 4
                            ishu(hatiwk) = Int(Val(mh.CadData(linei, hatiwk)))
                        Next
                        CanvasGraphics.DrawLine(Pen1, ishu(1), ishu(2), ishu(3), ishu(4))
                        ' The bounds are seeded and widened exactly as in the first pass, but only
                        ' from rows with column 7 equal to 5.
                        If hati = 0 Then
                            If Val(mh.CadData(linei, 1)) <= Val(mh.CadData(linei, 3)) Then
                                mh.wxx1 = Val(mh.CadData(linei, 1)) : mh.wxx2 = Val(mh.CadData(linei, 3)) : Else : mh.wxx2 = Val(mh.CadData(linei, 1)) : mh.wxx1 = Val(mh.CadData(linei, 3))
                            End If
                            If Val(mh.CadData(linei, 2)) <= Val(mh.CadData(linei, 4)) Then
                                mh.wyy1 = Val(mh.CadData(linei, 2)) : mh.wyy2 = Val(mh.CadData(linei, 4)) : Else : mh.wyy2 = Val(mh.CadData(linei, 2)) : mh.wyy1 = Val(mh.CadData(linei, 4))
                            End If
                            hati = 1
                        Else
                            If Val(mh.CadData(linei, 1)) <= Val(mh.CadData(linei, 3)) Then
                                If mh.wxx1 > Val(mh.CadData(linei, 1)) Then : mh.wxx1 = Val(mh.CadData(linei, 1)) : End If
                                If mh.wxx2 < Val(mh.CadData(linei, 3)) Then : mh.wxx2 = Val(mh.CadData(linei, 3)) : End If
                            Else
                                If mh.wxx1 > Val(mh.CadData(linei, 3)) Then : mh.wxx1 = Val(mh.CadData(linei, 3)) : End If
                                If mh.wxx2 < Val(mh.CadData(linei, 1)) Then : mh.wxx2 = Val(mh.CadData(linei, 1)) : End If
                            End If
                            If Val(mh.CadData(linei, 2)) <= Val(mh.CadData(linei, 4)) Then
                                If mh.wyy1 > Val(mh.CadData(linei, 2)) Then : mh.wyy1 = Val(mh.CadData(linei, 2)) : End If
                                If mh.wyy2 < Val(mh.CadData(linei, 4)) Then : mh.wyy2 = Val(mh.CadData(linei, 4)) : End If
                            Else
                                If mh.wyy1 > Val(mh.CadData(linei, 4)) Then : mh.wyy1 = Val(mh.CadData(linei, 4)) : End If
                                If mh.wyy2 < Val(mh.CadData(linei, 2)) Then : mh.wyy2 = Val(mh.CadData(linei, 2)) : End If
                            End If
                        End If
                        ' The label text comes from the last row with column 7 equal to 5, not
                        ' from the group's last row overall.
                        mojiretu = mh.CadData(linei, 5)

                    ElseIf mh.YukaKukakuHoko = 2 And mh.CadData(linei, 9) = yukai _
                               And mh.CadData(linei, 8) = mh.Kaisu And mh.CadData(linei, 0) = 14 And mh.CadData(linei, 6) = 2 And mh.CadData(linei, 7) = 5 Then
                        ' Same magenta redraw as for direction 1, applied to direction 2 rows
                        ' whose column 7 is 5.
                        Pen1.Dispose() : SolidBrush1.Dispose()

                        Pen1 = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255))) 'ΓόtμCΚΝ('FFλ)
                        SolidBrush1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))

                        Pen1.Width = 80
                        For hatiwk = 1 To 4
                            ishu(hatiwk) = Int(Val(mh.CadData(linei, hatiwk)))
                        Next
                        CanvasGraphics.DrawLine(Pen1, ishu(1), ishu(2), ishu(3), ishu(4))
                        ' Bounds handling is identical to the first pass, again limited to rows
                        ' with column 7 equal to 5.
                        If hati = 0 Then
                            If Val(mh.CadData(linei, 1)) <= Val(mh.CadData(linei, 3)) Then
                                mh.wxx1 = Val(mh.CadData(linei, 1)) : mh.wxx2 = Val(mh.CadData(linei, 3)) : Else : mh.wxx2 = Val(mh.CadData(linei, 1)) : mh.wxx1 = Val(mh.CadData(linei, 3))
                            End If
                            If Val(mh.CadData(linei, 2)) <= Val(mh.CadData(linei, 4)) Then
                                mh.wyy1 = Val(mh.CadData(linei, 2)) : mh.wyy2 = Val(mh.CadData(linei, 4)) : Else : mh.wyy2 = Val(mh.CadData(linei, 2)) : mh.wyy1 = Val(mh.CadData(linei, 4))
                            End If
                            hati = 1
                        Else
                            If Val(mh.CadData(linei, 1)) <= Val(mh.CadData(linei, 3)) Then
                                If mh.wxx1 > Val(mh.CadData(linei, 1)) Then : mh.wxx1 = Val(mh.CadData(linei, 1)) : End If
                                If mh.wxx2 < Val(mh.CadData(linei, 3)) Then : mh.wxx2 = Val(mh.CadData(linei, 3)) : End If
                            Else
                                If mh.wxx1 > Val(mh.CadData(linei, 3)) Then : mh.wxx1 = Val(mh.CadData(linei, 3)) : End If
                                If mh.wxx2 < Val(mh.CadData(linei, 1)) Then : mh.wxx2 = Val(mh.CadData(linei, 1)) : End If
                            End If
                            If Val(mh.CadData(linei, 2)) <= Val(mh.CadData(linei, 4)) Then
                                If mh.wyy1 > Val(mh.CadData(linei, 2)) Then : mh.wyy1 = Val(mh.CadData(linei, 2)) : End If
                                If mh.wyy2 < Val(mh.CadData(linei, 4)) Then : mh.wyy2 = Val(mh.CadData(linei, 4)) : End If
                            Else
                                If mh.wyy1 > Val(mh.CadData(linei, 4)) Then : mh.wyy1 = Val(mh.CadData(linei, 4)) : End If
                                If mh.wyy2 < Val(mh.CadData(linei, 2)) Then : mh.wyy2 = Val(mh.CadData(linei, 2)) : End If
                            End If
                        End If
                        mojiretu = mh.CadData(linei, 5)
                    End If
                Next

                ' This redraws the label in magenta, centred on the bounds of only these rows,
                ' when the group has any of them.
                If hati <> 0 Then
                    CanvasGraphics.ScaleTransform(1.0F, -1.0F)
                    FontSize = 500
                    If mh.scaleFactor > 0.04 Then
                        FontSize = Math.Max(1, Fix(FontSize * 0.04 / mh.scaleFactor))
                    End If
                    ftn.Dispose()
                    ftn = New Font(ml.Ό, FontSize, FontStyle.Bold)

                    ishu(1) = Int((Val(mh.wxx1) + Val(mh.wxx2)) / 2)
                    ishu(2) = Int((Val(mh.wyy1) + Val(mh.wyy2)) / 2)
                    ' This is measured with the freshly rebuilt font so the centring matches the
                    ' size drawn.
                    txtSize = CanvasGraphics.MeasureString(mojiretu, ftn, 3000, objTextFormat)
                    xvv = ishu(1) - Math.Round(txtSize.Width / 2, 0)
                    yvv = -ishu(2) - Math.Round(txtSize.Height / 2, 0)
                    ' The brush here is always magenta, because the last matched row in this pass
                    ' created it.
                    CanvasGraphics.DrawString(mojiretu, ftn, SolidBrush1, xvv, yvv)
                    ' This restores the Y axis for the next group and for any drawing after this
                    ' method.
                    CanvasGraphics.ScaleTransform(1.0F, -1.0F)
                End If
            Next
        End If
        ' This releases the last pen, brush and font, whether they are the initial objects or the
        ' last replacements.
        Pen1.Dispose() : SolidBrush1.Dispose() : ftn.Dispose()


    End Sub
End Class
