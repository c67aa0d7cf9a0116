' Renders records from mh.CadData onto CanvasGraphics as gray underlay geometry: one routine draws
' the floor equal to mh.Kaisu, and the other draws the floor below or above, picked by radio
' buttons. Both scan rows 1 to mh.LineCount and select rows by the floor number in column 8 and
' the type in column 0. They turn the coordinates in columns 1 to 4 into lines, outlines and
' filled squares. Radio枠組壁工法 switches type 4 records between a 150-wide outline and an 80-wide
' line with squares at its ends. Both routines draw into the shared CanvasGraphics, so later
' drawing paints over earlier output, and each disposes its own pens and brush on both of its
' exits.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the current floor (column 8 equal to mh.Kaisu) in dark gray onto CanvasGraphics. Column 0 holds
    ''' the record type and columns 1 to 4 hold x1, y1, x2, y2.
    ''' </summary>
    Private Sub DrawCurrentFloorGrey()
        ' Pen a is shared by every branch, and each branch that draws with it sets Width first. A
        ' branch that skipped this would inherit whatever width the previous record left.
        Dim a As Pen
        a = New Pen(ColorTranslator.FromOle(RGB(100, 100, 100)))
        Dim is1 As Integer
        Dim m, n, k As Object
        Dim ip As Integer
        ' The brush uses the same gray as the pen, so the endpoint squares blend with the lines.
        Dim novArea As New SolidBrush(ColorTranslator.FromOle(RGB(100, 100, 100)))

        ' Only indexes 1 to 6 are used. Indexes 1 to 4 hold the truncated coordinates, and 5 and 6
        ' hold the perpendicular offset of a diagonal wall.
        Dim v(6) As Integer
        Dim r As Rectangle
        If mh.LineCount <> 0 Then
            For is1 = 1 To mh.LineCount
                ' While Radio枠組壁工法 is checked, only type 4 records are drawn. Types 6, 41, 8 and 9
                ' appear only in the other branch.
                If Radio枠組壁工法.Checked Then
                    a.Width = 40
                    If mh.CadData(is1, 8) = mh.Kaisu And mh.CadData(is1, 0) = 4 Then '線分か？
                        ' Equal x coordinates give a 150-wide outline centered on the line,
                        ' running from the smaller y for the length of the segment.
                        If mh.CadData(is1, 1) = mh.CadData(is1, 3) Then '横
                            ' Int floors the result of Val, so 120.6 becomes 120 and -120.6
                            ' becomes -121. For example, x = 1000 with y running from 400 to 100
                            ' gives a rectangle at (925, 100) sized 150 by 300.
                            r.X = Int(Val(mh.CadData(is1, 1))) - 75
                            r.Y = Int(Math.Min(Val(mh.CadData(is1, 2)), Val(mh.CadData(is1, 4))))
                            r.Width = 150
                            ' A segment whose two ends coincide also lands in this case and yields
                            ' a rectangle of height 0.
                            r.Height = Int(Math.Abs(Val(mh.CadData(is1, 2)) - Val(mh.CadData(is1, 4))))
                            CanvasGraphics.DrawRectangle(a, r)
                        Else
                            ' Equal y coordinates give a 150-tall outline centered on the line,
                            ' running from the smaller x.
                            If mh.CadData(is1, 2) = mh.CadData(is1, 4) Then '縦
                                r.X = Int(Math.Min(Val(mh.CadData(is1, 1)), Val(mh.CadData(is1, 3))))
                                r.Y = Int(Val(mh.CadData(is1, 2))) - 75
                                r.Width = Int(Math.Abs(Val(mh.CadData(is1, 1)) - Val(mh.CadData(is1, 3))))
                                r.Height = 150
                                CanvasGraphics.DrawRectangle(a, r)
                            Else
                                ' Both x and y differ here, so the length under the square root is
                                ' never zero. m and n are the x and y differences, and k scales
                                ' them so that (v(6), -v(5)) is perpendicular to the segment with
                                ' length 75.
                                m = Val(mh.CadData(is1, 1)) - Val(mh.CadData(is1, 3))
                                n = Val(mh.CadData(is1, 2)) - Val(mh.CadData(is1, 4))
                                k = 75 / Math.Sqrt(m ^ 2 + n ^ 2)
                                For ip = 1 To 4
                                    v(ip) = Int(Val(mh.CadData(is1, ip)))
                                Next ip
                                ' For example, (0,0) to (300,400) gives m = -300, n = -400, length
                                ' 500 and k = 0.15. That makes v(5) = -45 and v(6) = -60, so the
                                ' long sides run from (-60,45) to (240,445) and from (60,-45) to
                                ' (360,355), each 75 from the centre line.
                                v(5) = Int(m * k)
                                v(6) = Int(n * k)
                                CanvasGraphics.DrawLine(a, v(1) + v(6), v(2) - v(5), v(3) + v(6), v(4) - v(5))
                                CanvasGraphics.DrawLine(a, v(1) - v(6), v(2) + v(5), v(3) - v(6), v(4) + v(5))
                                ' The two short lines join the long sides at each end. This closes
                                ' the 150-wide outline that the axis-aligned cases draw with
                                ' DrawRectangle.
                                CanvasGraphics.DrawLine(a, v(1) + v(6), v(2) - v(5), v(1) - v(6), v(2) + v(5))
                                CanvasGraphics.DrawLine(a, v(3) + v(6), v(4) - v(5), v(3) - v(6), v(4) + v(5))
                            End If
                        End If
                    End If
                Else
                    If mh.CadData(is1, 8) = mh.Kaisu And mh.CadData(is1, 0) = 4 Then '線分か？
                        ' Width 80 is set inside this branch because a type 8 or 9 record earlier
                        ' in the list may have left the pen at width 1.
                        a.Width = 80
                        For ip = 1 To 4
                            v(ip) = Int(Val(mh.CadData(is1, ip)))
                        Next ip
                        CanvasGraphics.DrawLine(a, v(1), v(2), v(3), v(4))
                        ' Each endpoint gets a 160 by 160 filled square centred on it. For
                        ' example, an endpoint at (500, 200) fills from (420, 120) to (580, 280).
                        CanvasGraphics.FillRectangle(novArea, v(1) - 80, v(2) - 80, 160, 160)
                        CanvasGraphics.FillRectangle(novArea, v(3) - 80, v(4) - 80, 160, 160)
                    Else
                        ' Type 6 reads only columns 1 and 2 and gets a single square at that
                        ' point.
                        If mh.CadData(is1, 8) = mh.Kaisu And mh.CadData(is1, 0) = 6 Then '線分か？
                            For ip = 1 To 2
                                v(ip) = Int(Val(mh.CadData(is1, ip)))
                            Next ip
                            CanvasGraphics.FillRectangle(novArea, v(1) - 80, v(2) - 80, 160, 160)
                        Else
                            ' Type 41 gets squares at both endpoints but no connecting line.
                            If mh.CadData(is1, 8) = mh.Kaisu And mh.CadData(is1, 0) = 41 Then '線分か？
                                For ip = 1 To 4
                                    v(ip) = Int(Val(mh.CadData(is1, ip)))
                                Next ip
                                CanvasGraphics.FillRectangle(novArea, v(1) - 80, v(2) - 80, 160, 160)
                                CanvasGraphics.FillRectangle(novArea, v(3) - 80, v(4) - 80, 160, 160)
                            Else
                                If mh.CadData(is1, 0) = 8 Then '円
                                    a.Width = 1
                                    For ip = 1 To 2
                                        v(ip) = Int(Val(mh.CadData(is1, ip)))
                                    Next ip
                                    ' A 500 by 500 bounding box centred on (x1, y1) gives a circle
                                    ' of radius 250 drawn 1 pixel wide.
                                    CanvasGraphics.DrawEllipse(a, v(1) - 250, v(2) - 250, 500, 500)
                                Else
                                    If mh.CadData(is1, 8) = mh.Kaisu And mh.CadData(is1, 0) = 9 Then '矩形
                                        a.Width = 1
                                        For ip = 1 To 2
                                            v(ip) = Int(Val(mh.CadData(is1, ip)))
                                        Next ip
                                        ' The 560-wide square outline is centred on (x1, y1), so
                                        ' each side lies 280 from the point.
                                        CanvasGraphics.DrawRectangle(a, v(1) - 280, v(2) - 280, 560, 560)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next is1
        End If
        a.Dispose()
        novArea.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the floor below or above in a lighter gray. For the current floor it returns at once,
    ''' because DrawCurrentFloorGrey draws that one. If no radio is checked, kA stays 0.
    ''' </summary>
    Private Sub DrawChosenFloorGrey()
        ' Pen a draws the gray items of the chosen floor. Pen b is white and is used only for type
        ' 11 records.
        Dim a, b As Pen 'ペン及び初期化
        a = New Pen(ColorTranslator.FromOle(RGB(178, 178, 178)))
        b = New Pen(ColorTranslator.FromOle(RGB(255, 255, 255)))
        Dim is1 As Integer
        Dim kA As Integer
        Dim m, n, k As Object
        Dim ip As Integer
        Dim novArea As New SolidBrush(ColorTranslator.FromOle(RGB(178, 178, 178)))
        Dim v(6) As Integer
        If RadioButton下階.Checked = True Then
            ' For example, mh.Kaisu = 2 gives kA = 1 here and kA = 3 for the upper floor. A floor
            ' number that no row carries simply draws nothing.
            kA = mh.Kaisu - 1

        ElseIf RadioButton当階.Checked = True Then
            ' These are disposed here because Exit Sub skips the disposal at the end of the
            ' method.
            a.Dispose()
            b.Dispose()
            novArea.Dispose()
            Exit Sub
        ElseIf RadioButton上階.Checked = True Then
            kA = mh.Kaisu + 1
        End If
        Dim r As Rectangle
        If mh.LineCount <> 0 Then
            a.Width = 30
            ' Three passes over the same rows fix the drawing order. Types 2, 5 and 500 come
            ' first, type 11 in white comes second, and the wall and marker records come last, so
            ' each later pass paints over the earlier ones where they overlap.
            For is1 = 1 To mh.LineCount 'まず前面の壁の開口
                If mh.CadData(is1, 8) = kA Then '開口なら　重複をさけ同じ色で描画
                    If mh.CadData(is1, 0) = 2 Or mh.CadData(is1, 0) = 5 Or mh.CadData(is1, 0) = 500 Then
                        For ip = 1 To 4
                            v(ip) = Int(Val(mh.CadData(is1, ip)))
                        Next ip
                        CanvasGraphics.DrawLine(a, v(1), v(2), v(3), v(4))
                    End If
                End If
            Next is1
            ' The 40-wide white line is wider than the 30-wide gray lines of the first pass. So a
            ' type 11 segment lying exactly on one of them covers it across its full width.
            b.Width = 40
            For is1 = 1 To mh.LineCount
                If mh.CadData(is1, 8) = kA Then '前面の開口
                    If mh.CadData(is1, 0) = 11 Then
                        For ip = 1 To 4
                            v(ip) = Int(Val(mh.CadData(is1, ip)))
                        Next ip
                        CanvasGraphics.DrawLine(b, v(1), v(2), v(3), v(4))
                    End If
                End If
            Next is1
            ' Same drawing as DrawCurrentFloorGrey, but for the records of floor kA.
            For is1 = 1 To mh.LineCount
                ' Each branch of this pass resets a.Width before drawing, so the width of 30 from
                ' the first pass does not carry into the wall drawing.
                If Radio枠組壁工法.Checked Then
                    a.Width = 40
                    If mh.CadData(is1, 8) = kA And mh.CadData(is1, 0) = 4 Then '線分か？
                        If mh.CadData(is1, 1) = mh.CadData(is1, 3) Then '横
                            r.X = Int(Val(mh.CadData(is1, 1))) - 75
                            r.Y = Int(Math.Min(Val(mh.CadData(is1, 2)), Val(mh.CadData(is1, 4))))
                            r.Width = 150
                            r.Height = Int(Math.Abs(Val(mh.CadData(is1, 2)) - Val(mh.CadData(is1, 4))))
                            CanvasGraphics.DrawRectangle(a, r)
                        Else
                            If mh.CadData(is1, 2) = mh.CadData(is1, 4) Then '縦
                                r.X = Int(Math.Min(Val(mh.CadData(is1, 1)), Val(mh.CadData(is1, 3))))
                                r.Y = Int(Val(mh.CadData(is1, 2))) - 75
                                r.Width = Int(Math.Abs(Val(mh.CadData(is1, 1)) - Val(mh.CadData(is1, 3))))
                                r.Height = 150
                                CanvasGraphics.DrawRectangle(a, r)
                            Else
                                m = Val(mh.CadData(is1, 1)) - Val(mh.CadData(is1, 3))
                                n = Val(mh.CadData(is1, 2)) - Val(mh.CadData(is1, 4))
                                ' As in the current-floor routine, this branch is reached only
                                ' when both x and y differ, so k never divides by zero.
                                k = 75 / Math.Sqrt(m ^ 2 + n ^ 2)
                                For ip = 1 To 4
                                    v(ip) = Int(Val(mh.CadData(is1, ip)))
                                Next ip
                                v(5) = Int(m * k)
                                v(6) = Int(n * k)
                                CanvasGraphics.DrawLine(a, v(1) + v(6), v(2) - v(5), v(3) + v(6), v(4) - v(5))
                                CanvasGraphics.DrawLine(a, v(1) - v(6), v(2) + v(5), v(3) - v(6), v(4) + v(5))
                                CanvasGraphics.DrawLine(a, v(1) + v(6), v(2) - v(5), v(1) - v(6), v(2) + v(5))
                                CanvasGraphics.DrawLine(a, v(3) + v(6), v(4) - v(5), v(3) - v(6), v(4) + v(5))
                            End If
                        End If
                    End If
                Else
                    If mh.CadData(is1, 8) = kA And mh.CadData(is1, 0) = 4 Then '線分か？
                        ' This is reset per record because a type 8 or 9 record may have dropped
                        ' the pen to width 1.
                        a.Width = 80
                        For ip = 1 To 4
                            v(ip) = Int(Val(mh.CadData(is1, ip)))
                        Next ip
                        CanvasGraphics.DrawLine(a, v(1), v(2), v(3), v(4))
                        CanvasGraphics.FillRectangle(novArea, v(1) - 80, v(2) - 80, 160, 160)
                        CanvasGraphics.FillRectangle(novArea, v(3) - 80, v(4) - 80, 160, 160)
                    Else
                        If mh.CadData(is1, 8) = kA And mh.CadData(is1, 0) = 6 Then '線分か？
                            For ip = 1 To 2
                                v(ip) = Int(Val(mh.CadData(is1, ip)))
                            Next ip
                            CanvasGraphics.FillRectangle(novArea, v(1) - 80, v(2) - 80, 160, 160)
                        Else
                            If mh.CadData(is1, 8) = kA And mh.CadData(is1, 0) = 41 Then '線分か？
                                For ip = 1 To 4
                                    v(ip) = Int(Val(mh.CadData(is1, ip)))
                                Next ip
                                CanvasGraphics.FillRectangle(novArea, v(1) - 80, v(2) - 80, 160, 160)
                                CanvasGraphics.FillRectangle(novArea, v(3) - 80, v(4) - 80, 160, 160)
                            Else
                                If mh.CadData(is1, 0) = 8 Then '円
                                    a.Width = 1
                                    For ip = 1 To 2
                                        v(ip) = Int(Val(mh.CadData(is1, ip)))
                                    Next ip
                                    CanvasGraphics.DrawEllipse(a, v(1) - 250, v(2) - 250, 500, 500)
                                Else
                                    ' Type 9 draws a 560-wide square outline centred on (x1, y1)
                                    ' with the pen at width 1.
                                    If mh.CadData(is1, 8) = kA And mh.CadData(is1, 0) = 9 Then '矩形
                                        a.Width = 1
                                        For ip = 1 To 2
                                            v(ip) = Int(Val(mh.CadData(is1, ip)))
                                        Next ip
                                        CanvasGraphics.DrawRectangle(a, v(1) - 280, v(2) - 280, 560, 560)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next is1
        End If
        a.Dispose()
        b.Dispose()
        novArea.Dispose()
    End Sub
End Class
