' Draws one bpn layer of a printed plan onto the Graphics passed in. From mh.CadData it draws
' segment and point markers, then the outline and centred label of each floor section; from
' mh.SinData it draws grid-axis labels and dash-dot axis lines. Only CadData rows whose column 8
' equals bpn are drawn, and the section pass leaves the last drawn section's bounding box in
' mh.wxx1, wxx2, wyy1 and wyy2. mh.YukaKukakuHoko picks one direction throughout: which section
' segments are drawn (column 6) and whether vertical or horizontal axis lines appear. Text is
' drawn between paired ScaleTransform(1,-1) calls, so each pair hands the caller's transform back
' unchanged.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    Private Sub 床区画記号描画(ByVal aa As Graphics)
        '所有物画
        Dim i, aE, bqu As Integer
        Dim p1, p0() As Single
        Dim line1 As System.Drawing.Pen
        Dim b As System.Drawing.SolidBrush
        ' The black pen and brush are only defaults. The section pass disposes and replaces them,
        ' so later code must use whatever line1 and b currently hold, not these first objects.
        line1 = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        b = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))

        p1 = 9
        Dim font1 As New System.Drawing.Font(mh.InsatuFont, p1, System.Drawing.FontStyle.Regular)

        Dim x As Single
        Dim y As Single
        Dim sf = New System.Drawing.StringFormat
        Dim sz As SizeF

        ' Slots 1 to 4 hold x1, y1, x2, y2, and slot 0 is never used. The same array is reused for
        ' every segment, marker, label centre and axis line below.
        ReDim p0(4)
        ' With no CadData rows, the marker and section passes are both skipped, and the axis pass
        ' further down still runs.
        If mh.LineCount <> 0 Then
            For i = 1 To mh.LineCount
                ' Column 0 is a type code and columns 1 to 4 hold endpoint coordinates as text.
                ' Val then Int turns them into whole numbers, so a blank or non-numeric cell
                ' becomes 0.
                If mh.CadData(i, 8) = bpn And mh.CadData(i, 0) = 4 Then
                    ' The width of 80 is only set here, so a type-41 or type-6 row before any
                    ' type-4 row leaves the pen at its default width. Those rows draw no line,
                    ' though, so it has no effect.
                    line1.Width = (40 * 2)
                    For j = 1 To 4
                        p0(j) = Int(Val(mh.CadData(i, j)))
                    Next
                    aa.DrawLine(line1, p0(1), p0(2), p0(3), p0(4))
                    ' Each marker is a filled 160 by 160 square centred on the point. For an
                    ' endpoint (1000, 2000), it spans x 920 to 1080 and y 1920 to 2080.
                    aa.FillRectangle(Brushes.Black, p0(1) - (40 * 2), p0(2) - (40 * 2), (40 * 2) * 2, (40 * 2) * 2)
                    aa.FillRectangle(Brushes.Black, p0(3) - (40 * 2), p0(4) - (40 * 2), (40 * 2) * 2, (40 * 2) * 2)
                ElseIf mh.CadData(i, 8) = bpn And mh.CadData(i, 0) = 41 Then
                    For j = 1 To 4
                        p0(j) = Int(Val(mh.CadData(i, j)))
                    Next
                    aa.FillRectangle(Brushes.Black, p0(1) - (40 * 2), p0(2) - (40 * 2), (40 * 2) * 2, (40 * 2) * 2)
                    aa.FillRectangle(Brushes.Black, p0(3) - (40 * 2), p0(4) - (40 * 2), (40 * 2) * 2, (40 * 2) * 2)
                ElseIf mh.CadData(i, 8) = bpn And mh.CadData(i, 0) = 6 Then
                    For j = 1 To 2
                        p0(j) = Int(Val(mh.CadData(i, j)))
                    Next
                    aa.FillRectangle(Brushes.Black, p0(1) - (40 * 2), p0(2) - (40 * 2), (40 * 2) * 2, (40 * 2) * 2)
                End If
            Next

            ' Sections are numbered 1 to YukaKukakuCount and matched against column 9. A section
            ' with no matching rows draws nothing, and bqu stays 0.
            For aE = 1 To mh.YukaKukakuCount
                ' btv collects the section label and bqu records whether the bounding box has been
                ' started. Both must be reset for each section, or a previous section's text or
                ' extents would leak in.
                btv = ""
                bqu = 0
                For i = 1 To mh.LineCount
                    ' A type-14 row is drawn only when its column 6 equals YukaKukakuHoko. This
                    ' branch and the one for 2 are identical apart from that test, so a change to
                    ' one must be copied to the other.
                    If mh.YukaKukakuHoko = 1 And mh.CadData(i, 9) = aE And mh.CadData(i, 8) = bpn And mh.CadData(i, 0) = 14 And mh.CadData(i, 6) = 1 Then
                        ' The pen and brush are rebuilt for every matching row. The first time
                        ' round, this disposes the black defaults from the top of the method.
                        line1.Dispose() : b.Dispose()
                        ' In colour printing, line and label share the blue. Otherwise the line is
                        ' grey and the label text is black.
                        If Checkカラー印刷.Checked = True Then
                            line1 = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 153, 255)))
                            b = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(51, 153, 255)))
                        Else
                            line1 = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(128, 128, 128)))
                            b = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))

                        End If
                        line1.Width = 100
                        For j = 1 To 4
                            p0(j) = Int(Val(mh.CadData(i, j)))
                        Next
                        aa.DrawLine(line1, p0(1), p0(2), p0(3), p0(4))

                        ' The first matching row seeds the box with its own endpoints in sorted
                        ' order. Later rows only widen it.
                        If bqu = 0 Then
                            If Val(mh.CadData(i, 1)) <= Val(mh.CadData(i, 3)) Then
                                mh.wxx1 = mh.CadData(i, 1) : mh.wxx2 = mh.CadData(i, 3)
                            Else
                                mh.wxx2 = mh.CadData(i, 1) : mh.wxx1 = mh.CadData(i, 3)
                            End If
                            If Val(mh.CadData(i, 2)) <= Val(mh.CadData(i, 4)) Then
                                mh.wyy1 = mh.CadData(i, 2) : mh.wyy2 = mh.CadData(i, 4)
                            Else
                                mh.wyy2 = mh.CadData(i, 2) : mh.wyy1 = mh.CadData(i, 4)
                            End If
                            bqu = 1
                        Else
                            ' Each later segment's low end is compared with wxx1 and its high end
                            ' with wxx2, and the y values are handled the same way. For example,
                            ' (500, 200)-(100, 900) seeds x 100..500, y 200..900; (300,
                            ' 1000)-(700, 50) then widens this to x 100..700, y 50..1000.
                            If Val(mh.CadData(i, 1)) <= Val(mh.CadData(i, 3)) Then
                                If Val(mh.wxx1) > Val(mh.CadData(i, 1)) Then
                                    mh.wxx1 = mh.CadData(i, 1)
                                End If
                                If Val(mh.wxx2) < Val(mh.CadData(i, 3)) Then
                                    mh.wxx2 = mh.CadData(i, 3)
                                End If
                            Else
                                If Val(mh.wxx1) > Val(mh.CadData(i, 3)) Then
                                    mh.wxx1 = mh.CadData(i, 3)
                                End If
                                If Val(mh.wxx2) < Val(mh.CadData(i, 1)) Then
                                    mh.wxx2 = mh.CadData(i, 1)
                                End If
                            End If
                            If Val(mh.CadData(i, 2)) <= Val(mh.CadData(i, 4)) Then
                                If Val(mh.wyy1) > Val(mh.CadData(i, 2)) Then
                                    mh.wyy1 = mh.CadData(i, 2)
                                End If
                                If Val(mh.wyy2) < Val(mh.CadData(i, 4)) Then
                                    mh.wyy2 = mh.CadData(i, 4)
                                End If
                            Else
                                If Val(mh.wyy1) > Val(mh.CadData(i, 4)) Then
                                    mh.wyy1 = mh.CadData(i, 4)
                                End If
                                If Val(mh.wyy2) < Val(mh.CadData(i, 2)) Then
                                    mh.wyy2 = mh.CadData(i, 2)
                                End If
                            End If
                        End If
                        ' The label comes from column 5, and the last matching row wins, so rows
                        ' of one section are expected to share it.
                        btv = mh.CadData(i, 5)
                    ElseIf mh.YukaKukakuHoko = 2 And mh.CadData(i, 9) = aE And mh.CadData(i, 8) = bpn And mh.CadData(i, 0) = 14 And mh.CadData(i, 6) = 2 Then
                        line1.Dispose() : b.Dispose()
                        If Checkカラー印刷.Checked = True Then
                            line1 = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 153, 255)))
                            b = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(51, 153, 255)))
                        Else
                            line1 = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(128, 128, 128)))
                            b = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
                        End If
                        line1.Width = 100
                        For j = 1 To 4
                            p0(j) = Int(Val(mh.CadData(i, j)))
                        Next
                        aa.DrawLine(line1, p0(1), p0(2), p0(3), p0(4))

                        If bqu = 0 Then
                            If Val(mh.CadData(i, 1)) <= Val(mh.CadData(i, 3)) Then
                                mh.wxx1 = mh.CadData(i, 1) : mh.wxx2 = mh.CadData(i, 3)
                            Else
                                mh.wxx2 = mh.CadData(i, 1) : mh.wxx1 = mh.CadData(i, 3)
                            End If
                            If Val(mh.CadData(i, 2)) <= Val(mh.CadData(i, 4)) Then
                                mh.wyy1 = mh.CadData(i, 2) : mh.wyy2 = mh.CadData(i, 4)
                            Else
                                mh.wyy2 = mh.CadData(i, 2) : mh.wyy1 = mh.CadData(i, 4)
                            End If
                            bqu = 1
                        Else
                            If Val(mh.CadData(i, 1)) <= Val(mh.CadData(i, 3)) Then
                                If Val(mh.wxx1) > Val(mh.CadData(i, 1)) Then
                                    mh.wxx1 = mh.CadData(i, 1)
                                End If
                                If Val(mh.wxx2) < Val(mh.CadData(i, 3)) Then
                                    mh.wxx2 = mh.CadData(i, 3)
                                End If
                            Else
                                If Val(mh.wxx1) > Val(mh.CadData(i, 3)) Then
                                    mh.wxx1 = mh.CadData(i, 3)
                                End If
                                If Val(mh.wxx2) < Val(mh.CadData(i, 1)) Then
                                    mh.wxx2 = mh.CadData(i, 1)
                                End If
                            End If
                            If Val(mh.CadData(i, 2)) <= Val(mh.CadData(i, 4)) Then
                                If Val(mh.wyy1) > Val(mh.CadData(i, 2)) Then
                                    mh.wyy1 = mh.CadData(i, 2)
                                End If
                                If Val(mh.wyy2) < Val(mh.CadData(i, 4)) Then
                                    mh.wyy2 = mh.CadData(i, 4)
                                End If
                            Else
                                If Val(mh.wyy1) > Val(mh.CadData(i, 4)) Then
                                    mh.wyy1 = mh.CadData(i, 4)
                                End If
                                If Val(mh.wyy2) < Val(mh.CadData(i, 2)) Then
                                    mh.wyy2 = mh.CadData(i, 2)
                                End If
                            End If
                        End If
                        btv = mh.CadData(i, 5)
                    End If
                Next
                ' A label is drawn only for a section that had at least one drawn segment. An
                ' empty btv still runs the measure and draw calls but shows nothing.
                If bqu <> 0 Then
                    ' In the mirrored space a plan point (px, py) sits at (px, -py), which is why
                    ' the y value below is negated. The second ScaleTransform restores the
                    ' transform; the two calls must stay paired, or everything drawn afterwards is
                    ' mirrored.
                    aa.ScaleTransform(1, -1)
                    ' The label size is 2500 in the Graphics' units, so it scales with the plan
                    ' rather than with the 9-point default font.
                    p1 = (500 * 5)
                    font1.Dispose()
                    font1 = New System.Drawing.Font(mh.InsatuFont, p1, System.Drawing.FontStyle.Bold)
                    ' The label is centred on the middle of the bounding box. For x 100..700 and y
                    ' 50..1000, the centre is (400, 525), with Int dropping the half.
                    p0(1) = Int((Val(mh.wxx1) + Val(mh.wxx2)) / 2)
                    p0(2) = Int((Val(mh.wyy1) + Val(mh.wyy2)) / 2)
                    ' A layout width of 3000 makes longer labels wrap onto more lines. The
                    ' measured height then grows and the centring still holds.
                    sz = aa.MeasureString(btv, font1, 3000, sf)
                    x = p0(1) - CInt(sz.Width / 2)
                    y = -p0(2) - CInt(sz.Height / 2)
                    aa.DrawString(btv, font1, b, x, y)
                    aa.ScaleTransform(1, -1)
                End If
            Next
        End If

        ' Axis rows in SinData are processed whether or not any CadData rows exist. Column 0 is 1
        ' for an axis placed by x (column 1) and 2 for one placed by y (column 2).
        If mh.SinCount <> 0 Then
            p1 = (200 * 5)
            font1.Dispose()
            ' The axis font face is chosen from ml.kty or ml.nri according to whether the print
            ' font equals ml.Ό.
            If mh.InsatuFont = ml.Ό Then
                font1 = New System.Drawing.Font(ml.kty, p1, System.Drawing.FontStyle.Regular)
            Else
                font1 = New System.Drawing.Font(ml.nri, p1, System.Drawing.FontStyle.Regular)
            End If
            For i = 1 To mh.SinCount
                If mh.SinData(i, 0) = 1 Then
                    '寸法線
                    b.Dispose()
                    b = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    ' Label text has a fixed precedence. A checked 任意軸名 menu item uses the free
                    ' comment in column 18, blank when it equals ml.kfb; a checked デフォルト item uses
                    ' ml.kjh plus the axis number in column 9; otherwise mh.XJikumei chooses the
                    ' form.
                    If maincad.任意軸名ToolStripMenuItem.Checked = True Then
                        If mh.SinData(i, 18) = ml.kfb Then 'コメントが空白の場合
                            btv = ""
                        Else '随意位置のコメント印刷
                            btv = mh.SinData(i, 18)
                        End If
                    ElseIf maincad.デフォルトToolStripMenuItem.Checked = True Then
                        btv = ml.kjh & mh.SinData(i, 9)
                    Else
                        ' XJikumei 0 gives the prefixed number and 3 gives the bare number. Any
                        ' other value is converted by JikumeiHenko.
                        If mh.XJikumei = 0 Then
                            btv = ml.kjh & mh.SinData(i, 9)
                        ElseIf mh.XJikumei = 3 Then
                            btv = mh.SinData(i, 9)
                        Else
                            ' These three must stay in this order. JikumeiHoko and JikumeiSuji are
                            ' set as inputs before JikumeiHenko runs, and the converted name is
                            ' then read from JikuNameHen.
                            mh.JikumeiHoko = 1 : mh.JikumeiSuji = mh.SinData(i, 9) : mh.JikumeiHenko()
                            btv = mh.JikuNameHen
                        End If
                    End If
                    aa.ScaleTransform(1, -1)
                    sz = aa.MeasureString(btv, font1, 4000, sf)
                    ' The label is centred horizontally on the axis x position.
                    x = Int(Val(mh.SinData(i, 1))) - CInt(sz.Width / 2)
                    ' In the flipped space the text ends 50 units before PlanFrameHalfHeight. In plan coordinates
                    ' that puts it just past -PlanFrameHalfHeight, inside the 800-unit gap where the axis line
                    ' starts. For example, PlanFrameHalfHeight = 10000 and a text height of 300 place it from y =
                    ' -9950 to -9650, while the line begins at -9200.
                    y = Int(PlanFrameHalfHeight) - CInt(sz.Height) - 50
                    aa.DrawString(btv, font1, b, x, y)
                    aa.ScaleTransform(1, -1)

                    ' The colour is reset because the pen may still be blue or grey from the
                    ' section pass. The dash style set here stays on the pen until it is disposed.
                    line1.Color = System.Drawing.Color.Black

                    line1.Width = 50
                    line1.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
                    ' Vertical axis lines appear only in direction 2, the direction whose section
                    ' segments were drawn above. Labels are drawn in either direction.
                    If mh.YukaKukakuHoko = 2 Then
                        If bpn = 1 And mh.SinData(i, 10) = 1 Then
                            p0(1) = Int(Val(mh.SinData(i, 1)))
                            ' The line runs from 800 units inside -PlanFrameHalfHeight up to PlanFrameHalfHeight, leaving room for
                            ' the label at the -PlanFrameHalfHeight end. It is drawn only for storey 1 with column
                            ' 10 set, or storey 2 with column 11 set.
                            p0(2) = Int(-PlanFrameHalfHeight + (400 * 2))
                            p0(3) = Int(Val(mh.SinData(i, 1)))
                            p0(4) = Int(PlanFrameHalfHeight)
                            aa.DrawLine(line1, p0(1), p0(2), p0(3), p0(4))
                        ElseIf bpn = 2 And mh.SinData(i, 11) = 1 Then
                            p0(1) = Int(Val(mh.SinData(i, 1)))
                            p0(2) = Int(-PlanFrameHalfHeight + (400 * 2))
                            p0(3) = Int(Val(mh.SinData(i, 1)))
                            p0(4) = Int(PlanFrameHalfHeight)
                            aa.DrawLine(line1, p0(1), p0(2), p0(3), p0(4))
                        End If
                    End If
                ElseIf mh.SinData(i, 0) = 2 Then
                    '寸法線
                    b.Dispose()
                    b = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    ' Type 2 uses the same text precedence as type 1, with the ml.kji prefix,
                    ' mh.YJikumei, and JikumeiHoko set to 2.
                    If maincad.任意軸名ToolStripMenuItem.Checked = True Then
                        If mh.SinData(i, 18) = ml.kfb Then 'コメントが空白の場合
                            btv = ""
                        Else '随意位置のコメント印刷
                            btv = mh.SinData(i, 18)
                        End If
                    ElseIf maincad.デフォルトToolStripMenuItem.Checked = True Then
                        btv = ml.kji & mh.SinData(i, 9)
                    Else
                        If mh.YJikumei = 0 Then
                            btv = ml.kji & mh.SinData(i, 9)
                        ElseIf mh.YJikumei = 3 Then
                            btv = mh.SinData(i, 9)
                        Else
                            mh.JikumeiHoko = 2 : mh.JikumeiSuji = mh.SinData(i, 9) : mh.JikumeiHenko()
                            btv = mh.JikuNameHen
                        End If
                    End If
                    aa.ScaleTransform(1, -1)
                    sz = aa.MeasureString(btv, font1, 4000, sf)
                    ' The label is right-aligned 150 units short of PlanFrameHalfWidth. That places it in the gap
                    ' left by the axis line, which stops 800 units before PlanFrameHalfWidth.
                    x = Int(PlanFrameHalfWidth) - 150 - CInt(sz.Width)
                    ' The label is centred vertically on the axis y position, negated for the
                    ' mirrored space.
                    y = -Int(Val(mh.SinData(i, 2))) - CInt(sz.Height / 2)
                    aa.DrawString(btv, font1, b, x, y)
                    aa.ScaleTransform(1, -1)

                    line1.Color = System.Drawing.Color.Black
                    line1.Width = 50
                    line1.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
                    ' Horizontal axis lines appear only in direction 1. They run from
                    ' -PlanFrameHalfWidth and stop 800 units short of PlanFrameHalfWidth, and are
                    ' drawn for bpn 1 with column 10 set or bpn 2 with column 11 set.
                    If mh.YukaKukakuHoko = 1 Then
                        If bpn = 1 And mh.SinData(i, 10) = 1 Then
                            p0(1) = Int(-PlanFrameHalfWidth)
                            p0(2) = Int(Val(mh.SinData(i, 2)))
                            p0(3) = Int(PlanFrameHalfWidth - (400 * 2))
                            p0(4) = Int(Val(mh.SinData(i, 2)))
                            aa.DrawLine(line1, p0(1), p0(2), p0(3), p0(4))
                        ElseIf bpn = 2 And mh.SinData(i, 11) = 1 Then
                            p0(1) = Int(-PlanFrameHalfWidth)
                            p0(2) = Int(Val(mh.SinData(i, 2)))
                            p0(3) = Int(PlanFrameHalfWidth - (400 * 2))
                            p0(4) = Int(Val(mh.SinData(i, 2)))
                            aa.DrawLine(line1, p0(1), p0(2), p0(3), p0(4))
                        End If
                    End If
                End If
            Next
        End If
        ' Whichever pen, brush and font objects are current at this point are released here. Every
        ' earlier replacement disposed its predecessor first.
        font1.Dispose()
        b.Dispose()
        line1.Dispose()

    End Sub

End Class
