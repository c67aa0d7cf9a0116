' Draws the plan's grid lines and their axis labels onto CanvasGraphics, a canvas whose Y axis
' points up and whose drawing units times ma.mh.scaleFactor give board pixels. Both routines read
' shared rows ma.mh.SinData(1 To SinCount): column 0 gives orientation, 1 or 2 the position, 7 a
' colour code, 9 and 18 the label sources. Each first calls CheckNiniJikumeiSet. Each then derives
' the visible bounds from the board size, zoom and the GentenX/GentenY offsets, and draws row by
' row, choosing label text from the menu checks and XJikumei/YJikumei, sometimes through
' JikumeiHenko. Both overwrite the field BoardPlanHeight, and every DrawString is wrapped in a Y
' flip and its reversal.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Visible board height in drawing units, recomputed by each drawing method before it derives
    ''' the bounds.
    ''' </summary>
    Private BoardPlanHeight As Integer
    ''' <summary>
    ''' Draws every grid line with its axis label, then redraws the line being edited on top in
    ''' magenta. CanvasGraphics must be the canvas Graphics, whose Y axis points up.
    ''' </summary>
    Private Sub DrawToorisinAndEditedLine()
        '標高（寸法入）

        Call CheckNiniJikumeiSet()

        ' Only indices 1 and 2 are used: the X of the current vertical line and the Y of the
        ' current horizontal line.
        Dim MemoriX(4) As Integer    '工事席寸法確定後のメモリ位置
        Dim MyFont As System.Drawing.Font  '  フォントオブジェクトをdimで定義
        Dim myPen As Pen
        Dim pointX, pointY As Single
        Dim LineNumber, logt, logb, logl, logr As Integer
        Dim drawBrush As System.Drawing.SolidBrush
        Dim sf As System.Drawing.StringFormat
        Dim drawSize As System.Drawing.SizeF
        Dim XY_CODE, stTEmp As String
        Dim mojiSize As Integer '文字サイズ

        stTEmp = ""


        ' Label size in drawing units. Up to zoom 0.04 it stays 300. Above that, mojiSize ×
        ' scaleFactor stays near 12: at 0.08 it is Fix(300 × 0.04 / 0.08) = 150. Math.Max keeps it
        ' at least 1 for very large zoom.
        mojiSize = 300
        '文字の大きさ補正
        If ma.mh.scaleFactor > 0.04 Then
            mojiSize = Math.Max(1, Fix(mojiSize * 0.04 / ma.mh.scaleFactor))
        End If

        MyFont = New System.Drawing.Font(ma.ml.kty, mojiSize, System.Drawing.FontStyle.Bold)
        sf = New System.Drawing.StringFormat()
        ' Starting colours. A row whose column 7 is 9 or 2 swaps both pen and brush, and the swap
        ' stays in force for later rows until another such code appears.
        myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
        drawBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(245, 255, 255)))


        ' With no rows there is nothing to draw, so everything created above is disposed here,
        ' since the disposal at the end is skipped.
        If ma.mh.SinCount = 0 Then
            MyFont.Dispose()
            sf.Dispose()
            myPen.Dispose()
            drawBrush.Dispose()
            Exit Sub
        End If

        '選択寸法算定
        XY_CODE = Int(Me.main_bord.Width / ma.mh.scaleFactor)

        ' At this point XY_CODE holds the visible width in drawing units and BoardPlanHeight the height.
        ' XY_CODE is reused for label text in the loop.
        BoardPlanHeight = Int(Me.main_bord.Height / ma.mh.scaleFactor)
        ' Bounds are centred on zero and shifted by the origin offsets. Width 20000 with GentenX
        ' 0.1 gives logl = -12000 and logr = 8000. Height 10000 with GentenY 0 gives logt = 5000
        ' and logb = -5000. XY_CODE is a string here and is converted back to a number implicitly.
        logl = Int(-XY_CODE / 2 - XY_CODE * ma.mh.GentenX)

        logr = Int(XY_CODE / 2 - XY_CODE * ma.mh.GentenX)
        logt = Int(BoardPlanHeight / 2 + BoardPlanHeight * ma.mh.GentenY)

        logb = Int(-BoardPlanHeight / 2 + BoardPlanHeight * ma.mh.GentenY)


        '体寸法の表示切り替えを行うか判別

        '2013/10/22
        If ma.mh.ScaleHyoji = 0 And ma.mh.scaleFactor > 0.04 Then
        ElseIf ma.mh.ScaleHyoji = 1 And ma.mh.scaleFactor > 0.045 Then
        ElseIf ma.mh.ScaleHyoji = 2 And ma.mh.scaleFactor > 0.05 Then
        ElseIf ma.mh.ScaleHyoji = 3 And ma.mh.scaleFactor > 0.055 Then
        ElseIf ma.mh.ScaleHyoji = 4 And ma.mh.scaleFactor > 0.06 Then
        Else
            ' Reached when the zoom is at or below the threshold for ScaleHyoji (0.04 for 0,
            ' rising 0.005 per step to 0.06 for 4), or when ScaleHyoji is outside 0–4. The left
            ' and bottom bounds then move inward by 45 / scaleFactor, e.g. 1500 units at zoom
            ' 0.03, turning logl -12000 into -10500.
            logl = Int(logl + 45 / ma.mh.scaleFactor)
            logb = Int(logb + 45 / ma.mh.scaleFactor)
        End If

        'ここまで2013/10/22

        For LineNumber = 1 To ma.mh.SinCount
            ' Code 9 selects green and code 2 red, for both pen and brush, so each line and its
            ' label match.
            If ma.mh.SinData(LineNumber, 7) = 9 Then
                myPen.Dispose()
                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 125, 0)))
            End If
            If ma.mh.SinData(LineNumber, 7) = 9 Then
                drawBrush.Dispose()
                drawBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 125, 0)))
            End If
            If ma.mh.SinData(LineNumber, 7) = 2 Then
                myPen.Dispose()
                myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0)))
            End If
            If ma.mh.SinData(LineNumber, 7) = 2 Then
                drawBrush.Dispose()
                drawBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0)))
            End If




            ' Set on every pass because the pen may just have been replaced by a new one with the
            ' default solid style.
            myPen.DashStyle = Drawing2D.DashStyle.Dash
            myPen.Width = 1

            ' Column 0 value 1 draws a vertical line at X from column 1, and 2 a horizontal line
            ' at Y from column 2. Any other value draws nothing for that row.
            If ma.mh.SinData(LineNumber, 0) = 1 Then
                MemoriX(1) = Val(ma.mh.SinData(LineNumber, 1))
                ' Runs from 910 above the bottom bound up to the top bound, leaving the strip
                ' below for the label.
                CanvasGraphics.DrawLine(myPen, MemoriX(1), logb + 910, MemoriX(1), logt)

                '寸法設定分岐 20110206 

                If 任意軸名ToolStripMenuItem.Checked = True Then
                    ' In custom-name mode column 18 is the label, but a value equal to ma.ml.kfb
                    ' gives no text.
                    stTEmp = ""
                    stTEmp = ma.mh.SinData(LineNumber, 18)
                    If stTEmp = ma.ml.kfb Then
                        XY_CODE = ""
                    Else
                        XY_CODE = ma.mh.SinData(LineNumber, 18)
                    End If
                ElseIf デフォルトToolStripMenuItem.Checked = True Then
                    ' The default menu, or XJikumei 0, prefixes ma.ml.kjh to column 9. XJikumei 3
                    ' uses column 9 alone.
                    XY_CODE = ma.ml.kjh & ma.mh.SinData(LineNumber, 9)
                ElseIf ma.mh.XJikumei = 0 Then
                    XY_CODE = ma.ml.kjh & ma.mh.SinData(LineNumber, 9)

                ElseIf ma.mh.XJikumei = 3 Then
                    XY_CODE = ma.mh.SinData(LineNumber, 9)
                Else

                    ' JikumeiHenko reads its inputs from the shared JikumeiHoko (1 for X lines)
                    ' and JikumeiSuji and leaves its result in JikuNameHen. So both must be set
                    ' before the call and the result read after it.
                    ma.mh.JikumeiHoko = 1
                    ma.mh.JikumeiSuji = ma.mh.SinData(LineNumber, 9)
                    Call ma.mh.JikumeiHenko()
                    XY_CODE = ma.mh.JikuNameHen
                End If


                ' Flips Y so the text is not mirrored on the up-pointing canvas. Coordinates are
                ' negated until the matching flip, and leaving between the two would keep the
                ' canvas flipped.
                CanvasGraphics.ScaleTransform(1, -1)
                drawSize = CanvasGraphics.MeasureString(XY_CODE, MyFont, 4000, sf)
                ' Centres the label horizontally on the line's X.
                pointX = Int(Val(ma.mh.SinData(LineNumber, 1))) - Math.Round(drawSize.Width / 2, 0)
                ' Puts the label's bottom edge 200 above logb. With logb -5000 and a 300-high
                ' label, pointY = 4500, so the text spans canvas y -4800 to -4500, below the
                ' line's start at -4090.
                pointY = -logb - Math.Round(drawSize.Height, 0) - 200
                CanvasGraphics.DrawString(XY_CODE, MyFont, drawBrush, pointX, pointY)
                ' A second scale by (1, -1) cancels the first, restoring the transform before the
                ' next DrawLine.
                CanvasGraphics.ScaleTransform(1, -1)

            ElseIf ma.mh.SinData(LineNumber, 0) = 2 Then
                MemoriX(2) = Val(ma.mh.SinData(LineNumber, 2))

                ' Starts 910 right of the left bound, leaving that margin for the label drawn at
                ' logl + 100.
                CanvasGraphics.DrawLine(myPen, logl + 910, MemoriX(2), logr, MemoriX(2))

                '寸法設定分岐 20110206
                If 任意軸名ToolStripMenuItem.Checked = True Then
                    stTEmp = ""
                    stTEmp = ma.mh.SinData(LineNumber, 18)
                    If stTEmp = ma.ml.kfb Then
                        XY_CODE = ""
                    Else
                        XY_CODE = ma.mh.SinData(LineNumber, 18)
                    End If
                ElseIf デフォルトToolStripMenuItem.Checked = True Then
                    ' Same naming rules as for vertical lines, but with ma.ml.kji and YJikumei.
                    ' JikumeiHoko 2 marks the Y direction.
                    XY_CODE = ma.ml.kji & ma.mh.SinData(LineNumber, 9)
                ElseIf ma.mh.YJikumei = 0 Then
                    XY_CODE = ma.ml.kji & ma.mh.SinData(LineNumber, 9)

                ElseIf ma.mh.YJikumei = 3 Then
                    XY_CODE = ma.mh.SinData(LineNumber, 9)
                Else

                    ma.mh.JikumeiHoko = 2
                    ma.mh.JikumeiSuji = ma.mh.SinData(LineNumber, 9)
                    Call ma.mh.JikumeiHenko()
                    XY_CODE = ma.mh.JikuNameHen
                End If


                CanvasGraphics.ScaleTransform(1, -1)
                drawSize = CanvasGraphics.MeasureString(XY_CODE, MyFont, 4000, sf)
                pointX = logl + 100
                ' Centres the label vertically on the line's Y, negated for the flipped axis.
                pointY = -Int(Val(ma.mh.SinData(LineNumber, 2))) - Math.Round(drawSize.Height / 2, 0)
                CanvasGraphics.DrawString(XY_CODE, MyFont, drawBrush, pointX, pointY)
                CanvasGraphics.ScaleTransform(1, -1)
            End If

        Next

        '追加 20110221
        If ma.mh.WorkSentakuSyile = 2 And ma.mh.WorkStyle = 6 And ma.mh.SinWorkLine > 0 Then

            ' The edited row is redrawn in magenta after the loop so it lies on top. This happens
            ' only when WorkSentakuSyile is 2, WorkStyle is 6 and SinWorkLine is positive. The old
            ' pen and brush are disposed before replacement.
            myPen.Dispose()
            drawBrush.Dispose()
            myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
            drawBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
            myPen.DashStyle = Drawing2D.DashStyle.Dash
            myPen.Width = 1

            ' Same geometry and naming as the loop, for row SinWorkLine only; a column 0 other
            ' than 1 or 2 gets no redraw.
            If ma.mh.SinData(ma.mh.SinWorkLine, 0) = 1 Then
                MemoriX(1) = Val(ma.mh.SinData(ma.mh.SinWorkLine, 1))
                CanvasGraphics.DrawLine(myPen, MemoriX(1), logb + 910, MemoriX(1), logt)

                '寸法設定分岐 20110206

                If 任意軸名ToolStripMenuItem.Checked = True Then
                    stTEmp = ""
                    stTEmp = ma.mh.SinData(ma.mh.SinWorkLine, 18)
                    If stTEmp = ma.ml.kfb Then
                        XY_CODE = ""
                    Else
                        XY_CODE = ma.mh.SinData(ma.mh.SinWorkLine, 18)
                    End If
                ElseIf デフォルトToolStripMenuItem.Checked = True Then
                    XY_CODE = ma.ml.kjh & ma.mh.SinData(ma.mh.SinWorkLine, 9)
                ElseIf ma.mh.XJikumei = 0 Then
                    XY_CODE = ma.ml.kjh & ma.mh.SinData(ma.mh.SinWorkLine, 9)

                ElseIf ma.mh.XJikumei = 3 Then
                    XY_CODE = ma.mh.SinData(ma.mh.SinWorkLine, 9)
                Else

                    ma.mh.JikumeiHoko = 1
                    ma.mh.JikumeiSuji = ma.mh.SinData(ma.mh.SinWorkLine, 9)
                    Call ma.mh.JikumeiHenko()
                    XY_CODE = ma.mh.JikuNameHen
                End If


                CanvasGraphics.ScaleTransform(1, -1)
                drawSize = CanvasGraphics.MeasureString(XY_CODE, MyFont, 4000, sf)
                pointX = Int(Val(ma.mh.SinData(ma.mh.SinWorkLine, 1))) - Math.Round(drawSize.Width / 2, 0)
                pointY = -logb - Math.Round(drawSize.Height, 0) - 200
                CanvasGraphics.DrawString(XY_CODE, MyFont, drawBrush, pointX, pointY)
                CanvasGraphics.ScaleTransform(1, -1)

            ElseIf ma.mh.SinData(ma.mh.SinWorkLine, 0) = 2 Then
                MemoriX(2) = Val(ma.mh.SinData(ma.mh.SinWorkLine, 2))
                CanvasGraphics.DrawLine(myPen, logl + 910, MemoriX(2), logr, MemoriX(2))

                '寸法設定分岐 20110206
                If 任意軸名ToolStripMenuItem.Checked = True Then
                    stTEmp = ""
                    stTEmp = ma.mh.SinData(ma.mh.SinWorkLine, 18)
                    If stTEmp = ma.ml.kfb Then
                        XY_CODE = ""
                    Else
                        XY_CODE = ma.mh.SinData(ma.mh.SinWorkLine, 18)
                    End If
                ElseIf デフォルトToolStripMenuItem.Checked = True Then
                    XY_CODE = ma.ml.kji & ma.mh.SinData(ma.mh.SinWorkLine, 9)
                ElseIf ma.mh.YJikumei = 0 Then
                    XY_CODE = ma.ml.kji & ma.mh.SinData(ma.mh.SinWorkLine, 9)

                ElseIf ma.mh.YJikumei = 3 Then
                    XY_CODE = ma.mh.SinData(ma.mh.SinWorkLine, 9)
                Else

                    ma.mh.JikumeiHoko = 2
                    ma.mh.JikumeiSuji = ma.mh.SinData(ma.mh.SinWorkLine, 9)
                    Call ma.mh.JikumeiHenko()
                    XY_CODE = ma.mh.JikuNameHen
                End If


                CanvasGraphics.ScaleTransform(1, -1)
                drawSize = CanvasGraphics.MeasureString(XY_CODE, MyFont, 4000, sf)
                pointX = logl + 100
                pointY = -Int(Val(ma.mh.SinData(ma.mh.SinWorkLine, 2))) - Math.Round(drawSize.Height / 2, 0)
                CanvasGraphics.DrawString(XY_CODE, MyFont, drawBrush, pointX, pointY)
                CanvasGraphics.ScaleTransform(1, -1)
            End If

        End If
        '追加ここまで

        MyFont.Dispose()
        ' The pen and brush disposed here are the last ones created; each earlier one was disposed
        ' when it was replaced.
        sf.Dispose()
        myPen.Dispose()
        drawBrush.Dispose()

    End Sub

    ''' <summary>
    ''' Draws the axis labels alone, with the same sizing, bounds, colour and naming rules as DrawToorisinAndEditedLine
    ''' but no lines.
    ''' </summary>
    Private Sub tht()
        '体名


        Call CheckNiniJikumeiSet()

        Dim MyFont As System.Drawing.Font  '  フォントオブジェクトをdimで定義
        Dim logt, logb As Integer
        Dim LineNumber As Integer
        Dim pX, pY As Single
        Dim drawBrush As System.Drawing.SolidBrush
        Dim sf As System.Drawing.StringFormat
        Dim drawSize As System.Drawing.SizeF
        Dim XY_CODE As String
        Dim mojiSize, logl, logr As Integer '文字サイズ


        ' Uses the same zoom-dependent size as DrawToorisinAndEditedLine, so labels drawn by
        ' either method match.
        mojiSize = 300
        '文字の大きさ補正
        If ma.mh.scaleFactor > 0.04 Then
            mojiSize = Math.Max(1, Fix(mojiSize * 0.04 / ma.mh.scaleFactor))

        End If

        MyFont = New System.Drawing.Font(ma.ml.kty, mojiSize, System.Drawing.FontStyle.Bold)
        sf = New System.Drawing.StringFormat()
        ' Only a brush is needed. Its colour carries across rows until a row with code 9 or 2
        ' replaces it.
        drawBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(245, 255, 255)))


        ' An empty row set exits after releasing the font, format and brush.
        If ma.mh.SinCount = 0 Then
            MyFont.Dispose()
            sf.Dispose()
            drawBrush.Dispose()
            Exit Sub
        End If

        '選択寸法算定
        XY_CODE = Int(Me.main_bord.Width / ma.mh.scaleFactor)
        ' Overwrites the shared BoardPlanHeight just as DrawToorisinAndEditedLine does.
        BoardPlanHeight = Int(Me.main_bord.Height / ma.mh.scaleFactor)
        ' The same bounds as in DrawToorisinAndEditedLine. Only logl, logb and the label offsets
        ' are used below, because no lines are drawn.
        logl = Int(-XY_CODE / 2 - XY_CODE * ma.mh.GentenX)

        logr = Int(XY_CODE / 2 - XY_CODE * ma.mh.GentenX)
        logt = Int(BoardPlanHeight / 2 + BoardPlanHeight * ma.mh.GentenY)

        logb = Int(-BoardPlanHeight / 2 + BoardPlanHeight * ma.mh.GentenY)


        '体寸法の表示切り替えを行うか判別
        '2013/10/22
        If ma.mh.ScaleHyoji = 0 And ma.mh.scaleFactor > 0.04 Then
        ElseIf ma.mh.ScaleHyoji = 1 And ma.mh.scaleFactor > 0.045 Then
        ElseIf ma.mh.ScaleHyoji = 2 And ma.mh.scaleFactor > 0.05 Then
        ElseIf ma.mh.ScaleHyoji = 3 And ma.mh.scaleFactor > 0.055 Then
        ElseIf ma.mh.ScaleHyoji = 4 And ma.mh.scaleFactor > 0.06 Then
        Else

            ' The same ScaleHyoji/zoom inset, so labels sit where DrawToorisinAndEditedLine places
            ' them.
            logl = Int(logl + 45 / ma.mh.scaleFactor)
            logb = Int(logb + 45 / ma.mh.scaleFactor)

        End If

        'ここまで2013/10/22

        For LineNumber = 1 To ma.mh.SinCount

            If ma.mh.SinData(LineNumber, 7) = 9 Then

                drawBrush.Dispose()
                drawBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 125, 0)))

            End If

            If ma.mh.SinData(LineNumber, 7) = 2 Then

                drawBrush.Dispose()
                drawBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0)))

            End If
            '文字



            If ma.mh.SinData(LineNumber, 0) = 1 Then

                '寸法設定分岐 20110206
                If 任意軸名ToolStripMenuItem.Checked = True Then
                    ' Compares column 18 with ma.ml.kfb directly; an equal value yields an empty
                    ' label.
                    If ma.mh.SinData(LineNumber, 18) = ma.ml.kfb Then
                        XY_CODE = ""
                    Else
                        XY_CODE = ma.mh.SinData(LineNumber, 18)
                    End If
                ElseIf デフォルトToolStripMenuItem.Checked = True Then
                    XY_CODE = ma.ml.kjh & ma.mh.SinData(LineNumber, 9)
                ElseIf ma.mh.XJikumei = 0 Then
                    XY_CODE = ma.ml.kjh & ma.mh.SinData(LineNumber, 9)
                ElseIf ma.mh.XJikumei = 3 Then
                    XY_CODE = ma.mh.SinData(LineNumber, 9)
                Else
                    ' The shared-field protocol of JikumeiHenko again: set direction and source,
                    ' call, then read JikuNameHen.
                    ma.mh.JikumeiHoko = 1
                    ma.mh.JikumeiSuji = ma.mh.SinData(LineNumber, 9)
                    Call ma.mh.JikumeiHenko()
                    XY_CODE = ma.mh.JikuNameHen
                End If

                ' Flips Y for upright text; the flip at the end of this branch reverses it.
                CanvasGraphics.ScaleTransform(1, -1)

                drawSize = CanvasGraphics.MeasureString(XY_CODE, MyFont, 4000, sf)


                pX = Int(Val(ma.mh.SinData(LineNumber, 1))) - Math.Round(drawSize.Width / 2, 0)

                ' The bottom edge sits 200 above the bottom bound, matching the label position in
                ' DrawToorisinAndEditedLine.
                pY = -logb - Math.Round(drawSize.Height, 0) - 200



                CanvasGraphics.DrawString(XY_CODE, MyFont, drawBrush, pX, pY)


                CanvasGraphics.ScaleTransform(1, -1)
            ElseIf ma.mh.SinData(LineNumber, 0) = 2 Then

                '寸法設定分岐 20110206
                If 任意軸名ToolStripMenuItem.Checked = True Then
                    If ma.mh.SinData(LineNumber, 18) = ma.ml.kfb Then
                        XY_CODE = ""
                    Else
                        XY_CODE = ma.mh.SinData(LineNumber, 18)
                    End If
                ElseIf デフォルトToolStripMenuItem.Checked = True Then
                    XY_CODE = ma.ml.kji & ma.mh.SinData(LineNumber, 9)
                ElseIf ma.mh.YJikumei = 0 Then
                    XY_CODE = ma.ml.kji & ma.mh.SinData(LineNumber, 9)
                ElseIf ma.mh.YJikumei = 3 Then
                    XY_CODE = ma.mh.SinData(LineNumber, 9)
                Else

                    ma.mh.JikumeiHoko = 2
                    ma.mh.JikumeiSuji = ma.mh.SinData(LineNumber, 9)
                    Call ma.mh.JikumeiHenko()
                    XY_CODE = ma.mh.JikuNameHen
                End If

                CanvasGraphics.ScaleTransform(1, -1)

                drawSize = CanvasGraphics.MeasureString(XY_CODE, MyFont, 4000, sf)

                ' X labels sit in the left margin, 100 inside the left bound.
                pX = logl + 100

                pY = -Int(Val(ma.mh.SinData(LineNumber, 2))) - Math.Round(drawSize.Height / 2, 0)


                CanvasGraphics.DrawString(XY_CODE, MyFont, drawBrush, pX, pY)


                CanvasGraphics.ScaleTransform(1, -1)
            End If


        Next

        ' Releases the last brush created, together with the font and format.
        MyFont.Dispose()
        sf.Dispose()
        drawBrush.Dispose()

    End Sub

End Class
