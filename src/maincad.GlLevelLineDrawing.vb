' Draws the plan held in ma.mh.CadData onto CanvasGraphics: segment lines first, then one text
' label per block. When ma.mh.Kaisu is not 1, it first draws a lower reference floor, wkaisu, with
' gray and purple lines and purple labels, then thick green or red kind-10 segments with their own
' labels. It then draws the selected floor's lines and labels in teal. Each row is a record:
' column 0 holds a kind code (2, 5, 500 or 10), columns 1–4 two endpoints, column 5 text, column 8
' a floor number and column 9 a block index. Blocks are labelled at a bounding-box centre, a
' diagonal midpoint, a triangle centroid or a stored point. The routine writes shared scratch
' state (ma.mh.wxx1..wyy2, imh, ios, iot, RoomLabelText, ma.mh.SituMeiHyoji) and disposes its
' font, format, pen and brush on each of its three return paths.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects CanvasGraphics to be a live Graphics whose transform already maps CadData
    ''' coordinates to the screen, because every coordinate below is passed through unchanged apart
    ''' from the label y flip.
    ''' </summary>
    Private Sub tnx()

        ' i walks CadData rows 1..LineCount, j walks block indexes 1..count, n counts rows already
        ' matched in the current block, and m walks endpoint columns 1–4.
        Dim i, n, j, m As Integer
        Dim f As System.Drawing.Font
        Dim fs1, fs2 As Single
        Dim wkaisu As Integer

        Dim myBrush As System.Drawing.SolidBrush
        Dim myPen As System.Drawing.Pen
        Dim fsrt As System.Drawing.StringFormat
        ' KOsrt receives the column-5 text only when Val of that text is 0, and is otherwise "".
        ' For example, "abc", "0" and "" are copied, while "12" leaves KOsrt as "". Every pass
        ' classifies a row by comparing KOsrt with ma.ml.ҹ().
        Dim KOsrt As String = ""
        ' The starting pen and brush are always disposed and replaced before they are first used,
        ' so only the later colours matter.
        myPen = New System.Drawing.Pen _
                (System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
        myBrush = New System.Drawing.SolidBrush _
                (System.Drawing.ColorTranslator.FromOle(RGB(0, 102, 50)))


        ' Only indexes 1–4 are used, so k(m) lines up with CadData column m; k(1) and k(2) are
        ' also reused as a label centre.
        Dim k(4) As Integer
        Dim kx, ky As Single
        Dim fsize As Integer
        ' Label size is 250 at a scale factor of 0.04 or below and shrinks in inverse proportion
        ' above it. For example, 0.08 gives Fix(250*0.04/0.08) = 125, while 20 gives Fix(0.5) = 0,
        ' which Math.Max lifts to 1 so the Font constructor never receives zero.
        fsize = 250

        If ma.mh.scaleFactor > 0.04 Then
            fsize = Math.Max(1, Fix(fsize * 0.04 / ma.mh.scaleFactor))
        End If

        ' The font is created once and shared by every MeasureString and DrawString below, so
        ' measured size and drawn size always agree.
        f = New System.Drawing.Font(ma.ml.Ό(), fsize, FontStyle.Regular)

        fsrt = New Drawing.StringFormat

        ' With no rows there is nothing to draw, so the GDI objects are released before the early
        ' return.
        If ma.mh.LineCount = 0 Then
            f.Dispose() : fsrt.Dispose() : myPen.Dispose() : myBrush.Dispose()
            Exit Sub
        End If

        ' Floor 1 has no reference floor, so it skips straight to the selected-floor pass.
        ' Otherwise wkaisu picks the floor drawn underneath.
        If ma.mh.Kaisu <> 1 Then
            ' When iik is 4, Kaidate 0, 1 and 2 map to floors 1, 2 and 3. Any other Kaidate leaves
            ' wkaisu at its default 0, so only rows whose column 8 is 0 match.
            If iik = 4 Then
                If ma.mh.Kaidate = 0 Then wkaisu = 1
                If ma.mh.Kaidate = 1 Then wkaisu = 2
                If ma.mh.Kaidate = 2 Then wkaisu = 3

            Else
                ' For example, Kaisu 3 gives 2, the floor directly below.
                wkaisu = ma.mh.Kaisu - 1
            End If

            'GL=0レベルの線分を描く
            For i = 1 To ma.mh.LineCount
                If ma.mh.CadData(i, 8) = wkaisu Then
                    ' Only kinds 2, 5 and 500 draw lines here; kind 10 gets its own thicker pass
                    ' further down.
                    If ma.mh.CadData(i, 0) = 2 Or ma.mh.CadData(i, 0) = 5 Or ma.mh.CadData(i, 0) = 500 Then
                        'GL = 0なのか調べる
                        KOsrt = ""
                        ' Val reads only a leading number, so any text without one counts as zero
                        ' and is kept for the comparison.
                        If Val(ma.mh.CadData(i, 5)) = 0 Then
                            KOsrt = ma.mh.CadData(i, 5)
                        End If


                        ' One pen is created per matching row and disposed at the next row or at
                        ' exit. Disposing here is what keeps repeated replacements from leaking
                        ' handles.
                        myPen.Dispose()
                        ' The reference floor draws both groups and only the colour differs: gray
                        ' when KOsrt differs from ma.ml.ҹ(), purple when it matches. The
                        ' selected-floor pass skips the matching group entirely.
                        If (KOsrt <> ma.ml.ҹ()) Then

                            myPen = New System.Drawing.Pen _
                                (System.Drawing.ColorTranslator.FromOle(RGB(100, 100, 100)))
                            myPen.DashStyle = Drawing2D.DashStyle.Solid

                            For m = 1 To 4
                                ' Int rounds down, not toward zero, so "-12.5" becomes -13 and
                                ' "12.5" becomes 12; the integer DrawLine overload then takes the
                                ' values as they are.
                                k(m) = Int(Val(ma.mh.CadData(i, m)))
                            Next
                            CanvasGraphics.DrawLine(myPen, k(1), k(2), k(3), k(4))
                        Else
                            myPen = New System.Drawing.Pen _
                                (System.Drawing.ColorTranslator.FromOle(RGB(153, 0, 204)))

                            myPen.DashStyle = Drawing2D.DashStyle.Solid
                            For m = 1 To 4
                                k(m) = Int(Val(ma.mh.CadData(i, m)))
                            Next
                            CanvasGraphics.DrawLine(myPen, k(1), k(2), k(3), k(4))
                        End If
                    End If
                End If
            Next

            '色々な可変ブロックを描く

            myBrush.Dispose()
            ' Every reference-floor label for kinds 2, 5 and 500 uses this purple brush; the
            ' kind-10 pass replaces it with its own colour later.
            myBrush = New System.Drawing.SolidBrush _
                (System.Drawing.ColorTranslator.FromOle(RGB(153, 0, 204)))
            ' First four-sided pass: kind-2 rows whose column 11 is 0 are labelled at the centre
            ' of the bounding box of their first four segments.
            If (ma.mh.Kaku4Count > 0) Then
                For j = 1 To ma.mh.Kaku4Count
                    ' n restarts per block, so only a block's own rows, taken in CadData row
                    ' order, count toward the four.
                    n = 0
                    'GL=0の範囲を調べる
                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 8) = wkaisu And ma.mh.CadData(i, 0) = 2 And ma.mh.CadData(i, 11) = 0 Then
                            'GL = 0なのか調べる
                            KOsrt = ""
                            If Val(ma.mh.CadData(i, 5)) = 0 Then
                                KOsrt = ma.mh.CadData(i, 5)
                            End If
                            ' The first row of the block whose KOsrt differs from ma.ml.ҹ() ends
                            ' the search for that block, so no label is drawn even if later rows
                            ' would qualify.
                            If KOsrt <> ma.ml.ҹ() Then Exit For
                            n = n + 1
                            ' The first segment seeds the box with its endpoints ordered so that
                            ' wxx1 ≤ wxx2 and wyy1 ≤ wyy2; segments 2–4 only widen it. For
                            ' example, (0,0)-(100,0), (100,0)-(100,50), (100,50)-(0,50) and
                            ' (0,50)-(0,0) give x 0..100 and y 0..50.
                            If n = 1 Then
                                If Val(ma.mh.CadData(i, 1)) <= Val(ma.mh.CadData(i, 3)) Then
                                    ma.mh.wxx1 = Val(ma.mh.CadData(i, 1)) : ma.mh.wxx2 = Val(ma.mh.CadData(i, 3))
                                Else
                                    ma.mh.wxx2 = Val(ma.mh.CadData(i, 1)) : ma.mh.wxx1 = Val(ma.mh.CadData(i, 3))
                                End If
                                If Val(ma.mh.CadData(i, 2)) <= Val(ma.mh.CadData(i, 4)) Then
                                    ma.mh.wyy1 = Val(ma.mh.CadData(i, 2)) : ma.mh.wyy2 = Val(ma.mh.CadData(i, 4))
                                Else
                                    ma.mh.wyy2 = Val(ma.mh.CadData(i, 2)) : ma.mh.wyy1 = Val(ma.mh.CadData(i, 4))
                                End If
                            ElseIf n = 2 Or n = 3 Or n = 4 Then 'ふつう3つで充分だが、、
                                If Val(ma.mh.CadData(i, 1)) <= Val(ma.mh.CadData(i, 3)) Then
                                    If ma.mh.wxx1 > Val(ma.mh.CadData(i, 1)) Then ma.mh.wxx1 = Val(ma.mh.CadData(i, 1))
                                    If ma.mh.wxx2 < Val(ma.mh.CadData(i, 3)) Then ma.mh.wxx2 = Val(ma.mh.CadData(i, 3))
                                Else
                                    If ma.mh.wxx1 > Val(ma.mh.CadData(i, 3)) Then ma.mh.wxx1 = Val(ma.mh.CadData(i, 3))
                                    If ma.mh.wxx2 < Val(ma.mh.CadData(i, 1)) Then ma.mh.wxx2 = Val(ma.mh.CadData(i, 1))
                                End If
                                If Val(ma.mh.CadData(i, 2)) <= Val(ma.mh.CadData(i, 4)) Then
                                    If ma.mh.wyy1 > Val(ma.mh.CadData(i, 2)) Then ma.mh.wyy1 = Val(ma.mh.CadData(i, 2))
                                    If ma.mh.wyy2 < Val(ma.mh.CadData(i, 4)) Then ma.mh.wyy2 = Val(ma.mh.CadData(i, 4))
                                Else
                                    If ma.mh.wyy1 > Val(ma.mh.CadData(i, 4)) Then ma.mh.wyy1 = Val(ma.mh.CadData(i, 4))
                                    If ma.mh.wyy2 < Val(ma.mh.CadData(i, 2)) Then ma.mh.wyy2 = Val(ma.mh.CadData(i, 2))
                                End If
                                ' The label is placed only on the fourth matching row, so a block
                                ' with fewer than four qualifying rows gets no label. The Exit For
                                ' below stops any fifth row from being counted.
                                If n = 4 Then
                                    'ブロックの絵を書く
                                    RoomLabelText = ma.ml.ҹ()

                                    ' Leaving before ScaleTransform keeps the flip and unflip
                                    ' paired: nothing is flipped when labels are hidden.
                                    If 部屋名表示ToolStripMenuItem.Checked = False Then Exit For
                                    ' The y axis is flipped only around the label so text reads
                                    ' upright while the lines keep their own y direction. The
                                    ' label y is negated to match, and the second ScaleTransform
                                    ' undoes the flip. Every path between the two calls must reach
                                    ' the second one, or CanvasGraphics stays flipped for all later drawing.
                                    CanvasGraphics.ScaleTransform(1, -1)

                                    ' Continuing the example above, the centre is (Int(50),
                                    ' Int(25)) = (50, 25).
                                    k(1) = Int((Val(ma.mh.wxx1) + Val(ma.mh.wxx2)) / 2)
                                    k(2) = Int((Val(ma.mh.wyy1) + Val(ma.mh.wyy2)) / 2)

                                    ' Measuring with a 3000-wide layout width lets long text wrap
                                    ' at that width, and the returned size is what centres the
                                    ' text.
                                    Dim ressl As SizeF = CanvasGraphics.MeasureString(RoomLabelText, f, 3000, fsrt)
                                    ' The text box is shifted by half its measured size so that it
                                    ' is centred on k. For example, a 400×120 size at (50,25)
                                    ' gives fs1 = -150 and fs2 = -25 - 60 = -85, in the flipped
                                    ' space where y = -25 sits at the original +25. Math.Round
                                    ' uses banker's rounding, so a half width of 100.5 becomes
                                    ' 100.
                                    fs1 = k(1) - Math.Round(ressl.Width / 2, 0)
                                    fs2 = -k(2) - Math.Round((ressl.Height / 2), 0)
                                    CanvasGraphics.DrawString(RoomLabelText, f, myBrush, fs1, fs2)
                                    CanvasGraphics.ScaleTransform(1, -1)
                                    ' Only one label is drawn per block.
                                    Exit For
                                End If
                            End If
                        End If
                    Next '* i
                Next
                '可変ブロックでもGL=0レベルじゃないブロックを描く
                For j = 1 To ma.mh.Kaku4Count
                    ' Second four-sided pass, for kind-2 rows whose column 11 is not 0. It records
                    ' the start point of each of the first four segments and labels the midpoint
                    ' of starts 1 and 3. When the segments chain around a quadrilateral these are
                    ' opposite corners: starts (0,0), (100,0), (100,50), (0,50) give (50,25).
                    n = 0
                    'GL=0の範囲を調べる
                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 8) = wkaisu And ma.mh.CadData(i, 0) = 2 And ma.mh.CadData(i, 11) <> 0 Then 'GL=0じゃない標示
                            'GL = 0なのか調べる
                            KOsrt = ""
                            If Val(ma.mh.CadData(i, 5)) = 0 Then
                                KOsrt = ma.mh.CadData(i, 5)
                            End If
                            ' As in the first pass, one non-matching row abandons the whole block.
                            If KOsrt <> ma.ml.ҹ() Then Exit For

                            n = n + 1
                            If n = 1 Then
                                imh(0, 0) = ma.mh.CadData(i, 1)
                                imh(0, 1) = ma.mh.CadData(i, 2)
                            ElseIf n = 2 Then
                                imh(1, 0) = ma.mh.CadData(i, 1)
                                imh(1, 1) = ma.mh.CadData(i, 2)
                            ElseIf n = 3 Then
                                imh(2, 0) = ma.mh.CadData(i, 1)
                                imh(2, 1) = ma.mh.CadData(i, 2)
                            Else
                                ' This Else is reached only at n = 4, because every path through
                                ' it leaves the loop; so the label is drawn exactly when the
                                ' fourth row arrives.
                                If n = 4 Then
                                    imh(3, 0) = ma.mh.CadData(i, 1)
                                    imh(3, 1) = ma.mh.CadData(i, 2)
                                End If
                                'ブロックの絵を書く
                                RoomLabelText = ma.ml.ҹ()

                                If 部屋名表示ToolStripMenuItem.Checked = False Then Exit For
                                CanvasGraphics.ScaleTransform(1, -1)


                                ' Only imh rows 0 and 2 feed the centre, and Val turns them back
                                ' into numbers, since imh holds whatever CadData stores.
                                k(1) = Int((Val(imh(0, 0)) + Val(imh(2, 0))) / 2)
                                k(2) = Int((Val(imh(0, 1)) + Val(imh(2, 1))) / 2)

                                Dim ressl As SizeF = CanvasGraphics.MeasureString(RoomLabelText, f, 3000, fsrt)
                                fs1 = k(1) - Math.Round(ressl.Width / 2, 0)
                                fs2 = -k(2) - Math.Round((ressl.Height / 2), 0)
                                CanvasGraphics.DrawString(RoomLabelText, f, myBrush, fs1, fs2)
                                CanvasGraphics.ScaleTransform(1, -1)
                                Exit For
                            End If
                        End If
                    Next '* i
                Next

            End If

            ' Triangle pass, kind 5: the label goes at the centroid of the first three start
            ' points. For example, (0,0), (90,0), (0,60) give (Int(90/3), Int(60/3)) = (30, 20).
            If ma.mh.Kaku3Count > 0 Then
                For j = 1 To ma.mh.Kaku3Count
                    n = 0
                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 8) = wkaisu And ma.mh.CadData(i, 0) = 5 Then
                            'GL = 0なのか調べる
                            KOsrt = ""
                            If Val(ma.mh.CadData(i, 5)) = 0 Then
                                KOsrt = ma.mh.CadData(i, 5)
                            End If
                            ' A non-matching row ends the block's search before n counts it, so
                            ' the three points must all come from matching rows.
                            If KOsrt <> ma.ml.ҹ() Then Exit For
                            n = n + 1
                            If n = 1 Then
                                ios(0) = ma.mh.CadData(i, 1)
                                iot(0) = ma.mh.CadData(i, 2)
                                ios(3) = ma.mh.CadData(i, 1)
                                iot(3) = ma.mh.CadData(i, 2)
                            ElseIf n = 2 Then
                                ios(1) = ma.mh.CadData(i, 1)
                                iot(1) = ma.mh.CadData(i, 2)
                            Else
                                ' As with the quadrilaterals, the Else runs only at n = 3, because
                                ' both of its paths exit the loop.
                                If n = 3 Then
                                    ios(2) = ma.mh.CadData(i, 1)
                                    iot(2) = ma.mh.CadData(i, 2)
                                End If
                                'ブロックの絵を書く
                                RoomLabelText = ma.ml.ҹ()

                                If 部屋名表示ToolStripMenuItem.Checked = False Then Exit For
                                CanvasGraphics.ScaleTransform(1, -1)

                                k(1) = Int((Val(ios(0)) + Val(ios(1)) + Val(ios(2))) / 3)
                                k(2) = Int((Val(iot(0)) + Val(iot(1)) + Val(iot(2))) / 3)

                                Dim ressl As SizeF = CanvasGraphics.MeasureString(RoomLabelText, f, 3000, fsrt)
                                fs1 = k(1) - Math.Round(ressl.Width / 2, 0)
                                fs2 = -k(2) - Math.Round((ressl.Height / 2), 0)
                                CanvasGraphics.DrawString(RoomLabelText, f, myBrush, fs1, fs2)
                                CanvasGraphics.ScaleTransform(1, -1)
                                Exit For
                            End If
                        End If
                    Next '* i
                Next
            End If

            ' Kind-500 blocks use no geometry. The first matching row of each block supplies a
            ' stored label point from columns 12 and 13, and only that row is considered.
            If ma.mh.TakakuYukaCount > 0 Then
                For j = 1 To ma.mh.TakakuYukaCount
                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 8) = wkaisu And ma.mh.CadData(i, 0) = 500 Then
                            'GL = 0なのか調べる
                            KOsrt = ""
                            If Val(ma.mh.CadData(i, 5)) = 0 Then
                                KOsrt = ma.mh.CadData(i, 5)
                            End If
                            If KOsrt <> ma.ml.ҹ() Then Exit For
                            ' CSng, unlike Val, throws on text that is not numeric, so columns 12
                            ' and 13 of a matching kind-500 row must hold numbers.
                            kx = CSng(ma.mh.CadData(i, 12))
                            ky = CSng(ma.mh.CadData(i, 13))

                            RoomLabelText = ma.ml.ҹ()
                            '***** SS10.2  20170513  文字標示はするチェックを入れてからで！
                            If 部屋名表示ToolStripMenuItem.Checked = False Then Exit For
                            CanvasGraphics.ScaleTransform(1, -1)

                            Dim ressl As SizeF = CanvasGraphics.MeasureString(RoomLabelText, f, 3000, fsrt)
                            ' The label is centred on the stored point exactly as for the other
                            ' kinds, with y negated for the flipped space.
                            fs1 = kx - Math.Round(ressl.Width / 2, 0)
                            fs2 = -ky - Math.Round((ressl.Height / 2), 0)
                            CanvasGraphics.DrawString(RoomLabelText, f, myBrush, fs1, fs2)
                            CanvasGraphics.ScaleTransform(1, -1)
                            Exit For
                        End If
                    Next '* i
                Next
            End If

            'GL=0レベルの可変ブロックを着色
            For i = 1 To ma.mh.LineCount
                ' Kind-10 rows on the reference floor are drawn with a 40-wide pen, green when
                ' column 15 is 1 and red otherwise. They are drawn after the labels above, so
                ' these thick lines paint over any label they cross.
                If ma.mh.CadData(i, 8) = wkaisu Then
                    If ma.mh.CadData(i, 0) = 10 Then
                        ' The disposed pen is the last one created in the line pass or by the
                        ' previous kind-10 row.
                        myPen.Dispose()

                        If ma.mh.CadData(i, 15) = 1 Then
                            myPen = New System.Drawing.Pen _
                            (System.Drawing.ColorTranslator.FromOle(RGB(4, 124, 32)))
                            myPen.DashStyle = Drawing2D.DashStyle.Solid
                            myPen.Width = 40
                        Else
                            myPen = New System.Drawing.Pen _
                            (System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0)))
                            myPen.DashStyle = Drawing2D.DashStyle.Solid
                            myPen.Width = 40
                        End If
                        For m = 1 To 4
                            k(m) = Int(Val(ma.mh.CadData(i, m)))
                        Next
                        CanvasGraphics.DrawLine(myPen, k(1), k(2), k(3), k(4))

                    End If
                End If
            Next

            '色々な可変ブロックを描く

            If ma.mh.Kaku4Count > 0 Then
                ' Bounding-box labelling again, for kind-10 rows whose column 11 is 0. There is no
                ' KOsrt check here, so every row of the block counts.
                For j = 1 To ma.mh.Kaku4Count
                    n = 0
                    'GL=0の範囲を調べる
                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 8) = wkaisu And ma.mh.CadData(i, 0) = 10 And ma.mh.CadData(i, 11) = 0 Then
                            n = n + 1
                            If n = 1 Then
                                If Val(ma.mh.CadData(i, 1)) <= Val(ma.mh.CadData(i, 3)) Then
                                    ma.mh.wxx1 = Val(ma.mh.CadData(i, 1)) : ma.mh.wxx2 = Val(ma.mh.CadData(i, 3))
                                Else
                                    ma.mh.wxx2 = Val(ma.mh.CadData(i, 1)) : ma.mh.wxx1 = Val(ma.mh.CadData(i, 3))
                                End If
                                If Val(ma.mh.CadData(i, 2)) <= Val(ma.mh.CadData(i, 4)) Then
                                    ma.mh.wyy1 = Val(ma.mh.CadData(i, 2)) : ma.mh.wyy2 = Val(ma.mh.CadData(i, 4))
                                Else
                                    ma.mh.wyy2 = Val(ma.mh.CadData(i, 2)) : ma.mh.wyy1 = Val(ma.mh.CadData(i, 4))
                                End If
                            ElseIf n = 2 Or n = 3 Or n = 4 Then 'ふつう3つで充分だが、、
                                If Val(ma.mh.CadData(i, 1)) <= Val(ma.mh.CadData(i, 3)) Then
                                    If ma.mh.wxx1 > Val(ma.mh.CadData(i, 1)) Then ma.mh.wxx1 = Val(ma.mh.CadData(i, 1))
                                    If ma.mh.wxx2 < Val(ma.mh.CadData(i, 3)) Then ma.mh.wxx2 = Val(ma.mh.CadData(i, 3))
                                Else
                                    If ma.mh.wxx1 > Val(ma.mh.CadData(i, 3)) Then ma.mh.wxx1 = Val(ma.mh.CadData(i, 3))
                                    If ma.mh.wxx2 < Val(ma.mh.CadData(i, 1)) Then ma.mh.wxx2 = Val(ma.mh.CadData(i, 1))
                                End If
                                If Val(ma.mh.CadData(i, 2)) <= Val(ma.mh.CadData(i, 4)) Then
                                    If ma.mh.wyy1 > Val(ma.mh.CadData(i, 2)) Then ma.mh.wyy1 = Val(ma.mh.CadData(i, 2))
                                    If ma.mh.wyy2 < Val(ma.mh.CadData(i, 4)) Then ma.mh.wyy2 = Val(ma.mh.CadData(i, 4))
                                Else
                                    If ma.mh.wyy1 > Val(ma.mh.CadData(i, 4)) Then ma.mh.wyy1 = Val(ma.mh.CadData(i, 4))
                                    If ma.mh.wyy2 < Val(ma.mh.CadData(i, 2)) Then ma.mh.wyy2 = Val(ma.mh.CadData(i, 2))
                                End If
                                If n = 4 Then
                                    ' The brush and label text are chosen per block from column 15
                                    ' of the fourth row: green with ma.ml.mrc() when it is 1, red
                                    ' with ma.ml.nrj() otherwise. The old brush is disposed first
                                    ' because each block may replace it.
                                    myBrush.Dispose()
                                    If ma.mh.CadData(i, 15) = 1 Then
                                        myBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(4, 124, 32)))
                                        RoomLabelText = ma.ml.mrc()
                                    Else
                                        myBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(200, 0, 0)))
                                        RoomLabelText = ma.ml.nrj()
                                    End If

                                    If 部屋名表示ToolStripMenuItem.Checked = False Then Exit For
                                    CanvasGraphics.ScaleTransform(1, -1)

                                    ' The centre comes from the shared box fields, which the n = 1
                                    ' branch reseeds for each block, so leftovers from the earlier
                                    ' pass do not leak in.
                                    k(1) = Int((Val(ma.mh.wxx1) + Val(ma.mh.wxx2)) / 2)
                                    k(2) = Int((Val(ma.mh.wyy1) + Val(ma.mh.wyy2)) / 2)

                                    Dim ressl As SizeF = CanvasGraphics.MeasureString(RoomLabelText, f, 3000, fsrt)
                                    fs1 = k(1) - Math.Round(ressl.Width / 2, 0)
                                    fs2 = -k(2) - Math.Round((ressl.Height / 2), 0)
                                    CanvasGraphics.DrawString(RoomLabelText, f, myBrush, fs1, fs2)
                                    CanvasGraphics.ScaleTransform(1, -1)
                                    Exit For
                                End If
                            End If
                        End If
                    Next '* i
                Next
                '可変ブロックでもGL=0レベルじゃないブロックを描く
                For j = 1 To ma.mh.Kaku4Count
                    ' Start-point variant for kind-10 rows whose column 11 is not 0, centred on
                    ' the midpoint of starts 1 and 3 like the kind-2 version.
                    n = 0
                    'GL=0の範囲を調べる
                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 8) = wkaisu And ma.mh.CadData(i, 0) = 10 And ma.mh.CadData(i, 11) <> 0 Then 'GL=0じゃない標示
                            n = n + 1
                            If n = 1 Then
                                imh(0, 0) = ma.mh.CadData(i, 1)
                                imh(0, 1) = ma.mh.CadData(i, 2)
                            ElseIf n = 2 Then
                                imh(1, 0) = ma.mh.CadData(i, 1)
                                imh(1, 1) = ma.mh.CadData(i, 2)
                            ElseIf n = 3 Then
                                imh(2, 0) = ma.mh.CadData(i, 1)
                                imh(2, 1) = ma.mh.CadData(i, 2)
                            Else
                                If n = 4 Then
                                    imh(3, 0) = ma.mh.CadData(i, 1)
                                    imh(3, 1) = ma.mh.CadData(i, 2)
                                End If
                                'ブロックの絵を書く
                                myBrush.Dispose()
                                If ma.mh.CadData(i, 15) = 1 Then
                                    myBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(4, 124, 32)))
                                    RoomLabelText = ma.ml.mrc()
                                Else
                                    myBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(200, 0, 0)))
                                    RoomLabelText = ma.ml.nrj()
                                End If

                                If 部屋名表示ToolStripMenuItem.Checked = False Then Exit For
                                CanvasGraphics.ScaleTransform(1, -1)


                                k(1) = Int((Val(imh(0, 0)) + Val(imh(2, 0))) / 2)
                                k(2) = Int((Val(imh(0, 1)) + Val(imh(2, 1))) / 2)

                                Dim ressl As SizeF = CanvasGraphics.MeasureString(RoomLabelText, f, 3000, fsrt)
                                fs1 = k(1) - Math.Round(ressl.Width / 2, 0)
                                fs2 = -k(2) - Math.Round((ressl.Height / 2), 0)
                                CanvasGraphics.DrawString(RoomLabelText, f, myBrush, fs1, fs2)
                                CanvasGraphics.ScaleTransform(1, -1)
                                Exit For
                            End If
                        End If
                    Next '* i
                Next

            End If

            ' On floor 4 only the reference floor is drawn, and the routine returns here without
            ' running the selected-floor pass.
            If ma.mh.Kaisu = 4 Then
                f.Dispose() : fsrt.Dispose() : myPen.Dispose() : myBrush.Dispose()
                Exit Sub
            End If
        End If

        'ここでは選択された階の描画をする
        myPen.Dispose()
        myPen = New System.Drawing.Pen _
                (System.Drawing.ColorTranslator.FromOle(RGB(0, 128, 128)))
        myPen.Width = 50
        myPen.DashStyle = Drawing2D.DashStyle.Solid

        'line 描く
        For i = 1 To ma.mh.LineCount
            ' Rows now match on the selected floor number itself rather than wkaisu.
            If ma.mh.CadData(i, 8) = ma.mh.Kaisu Then
                If ma.mh.CadData(i, 0) = 2 Or ma.mh.CadData(i, 0) = 5 Or ma.mh.CadData(i, 0) = 500 Then
                    'GL = 0なのか調べる
                    KOsrt = ""
                    If Val(ma.mh.CadData(i, 5)) = 0 Then
                        KOsrt = ma.mh.CadData(i, 5)
                    End If


                    ' This inverts the reference-floor choice: rows whose KOsrt equals ma.ml.ҹ()
                    ' are skipped, so only the other group is drawn.
                    If (KOsrt = ma.ml.ҹ()) Then Continue For

                    For m = 1 To 4
                        k(m) = Int(Val(ma.mh.CadData(i, m)))
                    Next
                    CanvasGraphics.DrawLine(myPen, k(1), k(2), k(3), k(4))
                End If
            End If
        Next
        ' The reset is needed because the kind-10 pass can leave the brush green or red.
        myBrush.Dispose()
        myBrush = New System.Drawing.SolidBrush _
                (System.Drawing.ColorTranslator.FromOle(RGB(0, 128, 128)))
        If ma.mh.Kaku4Count > 0 Then
            For j = 1 To ma.mh.Kaku4Count
                n = 0
                'GL=0の範囲を調べる
                For i = 1 To ma.mh.LineCount
                    If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 2 And ma.mh.CadData(i, 11) = 0 Then
                        'GL = 0なのか調べる
                        KOsrt = ""
                        If Val(ma.mh.CadData(i, 5)) = 0 Then
                            KOsrt = ma.mh.CadData(i, 5)
                        End If
                        ' The test is inverted from the reference pass: the first row whose KOsrt
                        ' equals ma.ml.ҹ() abandons the block.
                        If KOsrt = ma.ml.ҹ() Then Exit For
                        n = n + 1
                        If n = 1 Then
                            If Val(ma.mh.CadData(i, 1)) <= Val(ma.mh.CadData(i, 3)) Then
                                ma.mh.wxx1 = Val(ma.mh.CadData(i, 1)) : ma.mh.wxx2 = Val(ma.mh.CadData(i, 3))
                            Else
                                ma.mh.wxx2 = Val(ma.mh.CadData(i, 1)) : ma.mh.wxx1 = Val(ma.mh.CadData(i, 3))
                            End If
                            If Val(ma.mh.CadData(i, 2)) <= Val(ma.mh.CadData(i, 4)) Then
                                ma.mh.wyy1 = Val(ma.mh.CadData(i, 2)) : ma.mh.wyy2 = Val(ma.mh.CadData(i, 4))
                            Else
                                ma.mh.wyy2 = Val(ma.mh.CadData(i, 2)) : ma.mh.wyy1 = Val(ma.mh.CadData(i, 4))
                            End If
                        ElseIf n = 2 Or n = 3 Or n = 4 Then 'ふつう3つで充分だが、、
                            If Val(ma.mh.CadData(i, 1)) <= Val(ma.mh.CadData(i, 3)) Then
                                If ma.mh.wxx1 > Val(ma.mh.CadData(i, 1)) Then ma.mh.wxx1 = Val(ma.mh.CadData(i, 1))
                                If ma.mh.wxx2 < Val(ma.mh.CadData(i, 3)) Then ma.mh.wxx2 = Val(ma.mh.CadData(i, 3))
                            Else
                                If ma.mh.wxx1 > Val(ma.mh.CadData(i, 3)) Then ma.mh.wxx1 = Val(ma.mh.CadData(i, 3))
                                If ma.mh.wxx2 < Val(ma.mh.CadData(i, 1)) Then ma.mh.wxx2 = Val(ma.mh.CadData(i, 1))
                            End If
                            If Val(ma.mh.CadData(i, 2)) <= Val(ma.mh.CadData(i, 4)) Then
                                If ma.mh.wyy1 > Val(ma.mh.CadData(i, 2)) Then ma.mh.wyy1 = Val(ma.mh.CadData(i, 2))
                                If ma.mh.wyy2 < Val(ma.mh.CadData(i, 4)) Then ma.mh.wyy2 = Val(ma.mh.CadData(i, 4))
                            Else
                                If ma.mh.wyy1 > Val(ma.mh.CadData(i, 4)) Then ma.mh.wyy1 = Val(ma.mh.CadData(i, 4))
                                If ma.mh.wyy2 < Val(ma.mh.CadData(i, 2)) Then ma.mh.wyy2 = Val(ma.mh.CadData(i, 2))
                            End If
                            If n = 4 Then
                                'ブロックの絵を書く
                                RoomLabelText = ma.mh.CadData(i, 5)
                                ma.mh.SituMeiHyoji = ma.mh.CadData(i, 14)

                                ' Both checks run before the flip, so a suppressed label leaves
                                ' the transform untouched.
                                If 部屋名表示ToolStripMenuItem.Checked = False Then Exit For
                                If ma.mh.SituMeiHyoji = 1 Then Exit For

                                CanvasGraphics.ScaleTransform(1, -1)

                                k(1) = Int((Val(ma.mh.wxx1) + Val(ma.mh.wxx2)) / 2)
                                k(2) = Int((Val(ma.mh.wyy1) + Val(ma.mh.wyy2)) / 2)

                                Dim ressl As SizeF = CanvasGraphics.MeasureString(RoomLabelText, f, 3000, fsrt)
                                fs1 = k(1) - Math.Round(ressl.Width / 2, 0)
                                fs2 = -k(2) - Math.Round((ressl.Height / 2), 0)
                                CanvasGraphics.DrawString(RoomLabelText, f, myBrush, fs1, fs2)
                                CanvasGraphics.ScaleTransform(1, -1)
                                Exit For
                            End If
                        End If
                    End If
                Next '* i
            Next

            '可変ブロックでもGL=0レベルじゃないブロックを描く
            For j = 1 To ma.mh.Kaku4Count
                n = 0
                'GL=0の範囲を調べる
                For i = 1 To ma.mh.LineCount
                    If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 2 And ma.mh.CadData(i, 11) <> 0 Then 'GL=0じゃない標示
                        'GL = 0なのか調べる
                        KOsrt = ""
                        If Val(ma.mh.CadData(i, 5)) = 0 Then
                            KOsrt = ma.mh.CadData(i, 5)
                        End If
                        ' As above, a row matching ma.ml.ҹ() ends the block's search before it is
                        ' counted.
                        If KOsrt = ma.ml.ҹ() Then Exit For

                        n = n + 1
                        If n = 1 Then
                            imh(0, 0) = ma.mh.CadData(i, 1)
                            imh(0, 1) = ma.mh.CadData(i, 2)
                        ElseIf n = 2 Then
                            imh(1, 0) = ma.mh.CadData(i, 1)
                            imh(1, 1) = ma.mh.CadData(i, 2)
                        ElseIf n = 3 Then
                            imh(2, 0) = ma.mh.CadData(i, 1)
                            imh(2, 1) = ma.mh.CadData(i, 2)
                        Else
                            If n = 4 Then
                                imh(3, 0) = ma.mh.CadData(i, 1)
                                imh(3, 1) = ma.mh.CadData(i, 2)
                            End If
                            'ブロックの絵を書く
                            RoomLabelText = ma.mh.CadData(i, 5)
                            ma.mh.SituMeiHyoji = ma.mh.CadData(i, 14)

                            If 部屋名表示ToolStripMenuItem.Checked = False Then Exit For
                            If ma.mh.SituMeiHyoji = 1 Then Exit For

                            ' Besides the menu and column-14 checks, a label whose text equals
                            ' ma.ml.kfb() is not drawn. This check exists only in the start-point,
                            ' triangle and kind-500 passes on this floor.
                            If RoomLabelText = ma.ml.kfb() Then Exit For
                            CanvasGraphics.ScaleTransform(1, -1)

                            k(1) = Int((Val(imh(0, 0)) + Val(imh(2, 0))) / 2)
                            k(2) = Int((Val(imh(0, 1)) + Val(imh(2, 1))) / 2)

                            Dim ressl As SizeF = CanvasGraphics.MeasureString(RoomLabelText, f, 3000, fsrt)
                            fs1 = k(1) - Math.Round(ressl.Width / 2, 0)
                            fs2 = -k(2) - Math.Round((ressl.Height / 2), 0)
                            CanvasGraphics.DrawString(RoomLabelText, f, myBrush, fs1, fs2)
                            CanvasGraphics.ScaleTransform(1, -1)
                            Exit For
                        End If
                    End If
                Next '* i
            Next

        End If


        ' The selected-floor triangle pass mirrors the reference one, but takes its label from
        ' column 5 and applies the column-14 and ma.ml.kfb() checks.
        If ma.mh.Kaku3Count > 0 Then
            For j = 1 To ma.mh.Kaku3Count

                n = 0
                For i = 1 To ma.mh.LineCount
                    If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 5 Then
                        'GL = 0なのか調べる
                        KOsrt = ""
                        If Val(ma.mh.CadData(i, 5)) = 0 Then
                            KOsrt = ma.mh.CadData(i, 5)
                        End If
                        If KOsrt = ma.ml.ҹ() Then Exit For

                        n = n + 1
                        If n = 1 Then
                            ios(0) = ma.mh.CadData(i, 1)
                            iot(0) = ma.mh.CadData(i, 2)
                            ios(3) = ma.mh.CadData(i, 1)
                            iot(3) = ma.mh.CadData(i, 2)
                        ElseIf n = 2 Then
                            ios(1) = ma.mh.CadData(i, 1)
                            iot(1) = ma.mh.CadData(i, 2)
                        Else
                            If n = 3 Then
                                ios(2) = ma.mh.CadData(i, 1)
                                iot(2) = ma.mh.CadData(i, 2)
                            End If
                            'ブロックの絵を書く
                            RoomLabelText = ma.mh.CadData(i, 5)
                            ma.mh.SituMeiHyoji = ma.mh.CadData(i, 14)

                            If 部屋名表示ToolStripMenuItem.Checked = False Then Exit For
                            If ma.mh.SituMeiHyoji = 1 Then Exit For

                            ' Every skip happens before ScaleTransform, keeping the flip and
                            ' unflip paired.
                            If RoomLabelText = ma.ml.kfb() Then Exit For
                            CanvasGraphics.ScaleTransform(1, -1)

                            k(1) = Int((Val(ios(0)) + Val(ios(1)) + Val(ios(2))) / 3)
                            k(2) = Int((Val(iot(0)) + Val(iot(1)) + Val(iot(2))) / 3)

                            Dim ressl As SizeF = CanvasGraphics.MeasureString(RoomLabelText, f, 3000, fsrt)
                            fs1 = k(1) - Math.Round(ressl.Width / 2, 0)
                            fs2 = -k(2) - Math.Round((ressl.Height / 2), 0)
                            CanvasGraphics.DrawString(RoomLabelText, f, myBrush, fs1, fs2)
                            CanvasGraphics.ScaleTransform(1, -1)
                            Exit For
                        End If
                    End If
                Next '* i
            Next
        End If

        ' The first row of each kind-500 block decides its label, taken from column 5 and drawn at
        ' columns 12 and 13.
        If ma.mh.TakakuYukaCount > 0 Then
            For j = 1 To ma.mh.TakakuYukaCount
                n = 0
                For i = 1 To ma.mh.LineCount
                    If ma.mh.CadData(i, 9) = j And ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 500 Then
                        'GL = 0なのか調べる
                        KOsrt = ""
                        If Val(ma.mh.CadData(i, 5)) = 0 Then
                            KOsrt = ma.mh.CadData(i, 5)
                        End If
                        If KOsrt = ma.ml.ҹ() Then Exit For

                        RoomLabelText = ma.mh.CadData(i, 5)
                        ma.mh.SituMeiHyoji = ma.mh.CadData(i, 14)
                        ' These CSng reads come before the menu and column-14 checks, so
                        ' non-numeric columns 12 and 13 throw even when the label would be hidden.
                        kx = CSng(ma.mh.CadData(i, 12))
                        ky = CSng(ma.mh.CadData(i, 13))

                        If 部屋名表示ToolStripMenuItem.Checked = False Then Exit For
                        If ma.mh.SituMeiHyoji = 1 Then Exit For

                        If RoomLabelText = ma.ml.kfb() Then Exit For

                        CanvasGraphics.ScaleTransform(1, -1)

                        'SS10.2
                        Dim ressl As SizeF = CanvasGraphics.MeasureString(RoomLabelText, f, 3000, fsrt)
                        fs1 = kx - Math.Round(ressl.Width / 2, 0)
                        fs2 = -ky - Math.Round((ressl.Height / 2), 0)
                        CanvasGraphics.DrawString(RoomLabelText, f, myBrush, fs1, fs2)
                        CanvasGraphics.ScaleTransform(1, -1)
                        Exit For
                    End If
                Next '* i
            Next
        End If
        ' Normal exit: all four GDI objects created or replaced in this routine are released here.
        f.Dispose() : fsrt.Dispose() : myPen.Dispose() : myBrush.Dispose()

    End Sub

End Class
