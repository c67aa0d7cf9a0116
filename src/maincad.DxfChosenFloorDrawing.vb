' Draws two overlays onto CanvasGraphics using data held in mh: the DXF lines, circles and text
' imported for the floor next to the current one, and the walls of the current floor picked out in
' colour. Both methods draw through whatever transform CanvasGraphics already has. Neither one
' sets up the canvas. The text path negates the Y axis for each string and then negates it again,
' so the caller's transform is the same after the call. Coordinates come from mh's 2-D arrays, one
' row per entity starting at row 1, and are parsed with Val and truncated with Int before drawing.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Overlays the DXF entities imported for the floor below or above onto CanvasGraphics, using whatever
    ''' transform CanvasGraphics already holds. If no floor radio button is checked, nn stays 0 and nothing is
    ''' drawn.
    ''' </summary>
    Private Sub DrawDxfChosenFloor()
        Dim x As System.Drawing.Font
        Dim i, nn, j, k As Integer
        Dim mybrush As System.Drawing.SolidBrush
        ' The pen and brush share one colour. The pen's DashStyle is changed per entity and kept
        ' for the next one, so a style code outside 0 to 4 reuses the previous entity's style.
        Dim b As New Pen(ColorTranslator.FromOle(RGB(51, 51, 0)))
        mybrush = New SolidBrush(ColorTranslator.FromOle(RGB(51, 51, 0)))

        Dim cor(4) As Integer
        Dim xx, yy As Single
        Dim sf As StringFormat
        Dim canvasSize As SizeF
        Dim memo As String
        memo = ""
        ' The base font size is 250, shrunk in inverse proportion once scaleFactor passes 0.04.
        ' For example, scaleFactor 0.08 gives Fix(250 * 0.04 / 0.08) = 125.
        k = 250
        If mh.scaleFactor > 0.04 Then
            k = Fix(k * 0.04 / mh.scaleFactor)
        End If
        ' This font only has to exist so that the final Dispose and the first text entity's
        ' Dispose have something to release. Each text entity replaces it with a font of its own
        ' size.
        x = New System.Drawing.Font(ml.kty, k, FontStyle.Regular)
        sf = New StringFormat()

        ' nn is the floor to show, one below or one above Kaisu. Only floors 1 to 3 have DXF
        ' arrays, so nn of 0 or 4 and up matches no branch and draws nothing. For example,
        ' choosing the floor below while Kaisu = 1 gives nn = 0.
        If RadioButton下階.Checked = True Then
            nn = mh.Kaisu - 1
        ElseIf RadioButton当階.Checked = True Then
            Exit Sub
        ElseIf RadioButton上階.Checked = True Then
            nn = mh.Kaisu + 1
        End If
        ' The three branches are the same except for the array and count they read: DxfData1,
        ' DxfData2 or DxfData3.
        If nn = 1 Then
            If mh.DxfData1count > 0 Then
                For i = 1 To mh.DxfData1count
                    ' Column 0 is the entity kind: 1 is a line, 2 is a circle and 3 is text, and
                    ' any other kind is skipped. For lines and circles, column 6 is a line-style
                    ' code. Text uses column 6 for its string, so the pen style is left alone for
                    ' it.
                    If mh.DxfData1(i, 0) <> 3 Then
                    If mh.DxfData1(i, 6) = 0 Then
                        b.DashStyle = Drawing2D.DashStyle.Solid
                    End If
                    If mh.DxfData1(i, 6) = 1 Then
                        b.DashStyle = Drawing2D.DashStyle.Dash
                    End If
                    If mh.DxfData1(i, 6) = 2 Then
                        b.DashStyle = Drawing2D.DashStyle.Dot
                    End If
                    If mh.DxfData1(i, 6) = 3 Then
                        b.DashStyle = Drawing2D.DashStyle.DashDot
                    End If
                    If mh.DxfData1(i, 6) = 4 Then
                        b.DashStyle = Drawing2D.DashStyle.DashDotDot
                    End If
                    End If
                    If mh.DxfData1(i, 0) = 1 Then
                        For j = 1 To 4
                            ' Columns 1 to 4 hold the start and end points. Val reads the leading
                            ' number, giving 0 if there is none, and Int rounds down, so "12.7"
                            ' becomes 12 and "-3.2" becomes -4.
                            cor(j) = Int(Val(mh.DxfData1(i, j)))
                        Next
                        CanvasGraphics.DrawLine(b, cor(1), cor(2), cor(3), cor(4))

                    ElseIf mh.DxfData1(i, 0) = 2 Then
                        For j = 1 To 3
                            cor(j) = Int(Val(mh.DxfData1(i, j)))
                        Next
                        ' Columns 1 and 2 are the centre and column 3 is the radius. The bounding
                        ' box starts at the centre minus the radius, so centre (100, 50) with
                        ' radius 20 draws in rectangle (80, 30, 40, 40).
                        CanvasGraphics.DrawEllipse(b, cor(1) - cor(3), cor(2) - cor(3), cor(3) * 2, cor(3) * 2)
                    ElseIf mh.DxfData1(i, 0) = 3 Then
                        ' The text is drawn in a Y-negated space, so a point (x, y) is placed at
                        ' (x, -y). The second ScaleTransform(1, -1) after drawing cancels this one
                        ' and restores the caller's transform, whether or not the string was
                        ' drawn.
                        CanvasGraphics.ScaleTransform(1.0F, -1.0F)
                        ' Column 3 is the text height. It is scaled like the base size but kept at
                        ' least 1, because a zero font size is rejected. Height 100 at scaleFactor
                        ' 10 gives Fix(0.4) = 0, which becomes 1.
                        k = mh.DxfData1(i, 3)
                        If mh.scaleFactor > 0.04 Then
                            k = Math.Max(1, Fix(k * 0.04 / mh.scaleFactor))
                        End If
                        ' The previous font is released before it is replaced, so only one font
                        ' object is live at a time.
                        x.Dispose()
                        x = New System.Drawing.Font(ml.kty, k, FontStyle.Regular)
                        memo = mh.DxfData1(i, 6)
                        For j = 1 To 2
                            cor(j) = Int(Val(mh.DxfData1(i, j)))
                        Next
                        ' The very wide layout width of 10000 keeps the string from wrapping, so
                        ' the measured height is a single line's height.
                        canvasSize = CanvasGraphics.MeasureString(memo, x, 10000, sf)
                        xx = cor(1)
                        ' The text box's top is set one rounded text height above the point, so
                        ' the point marks the bottom-left of the text. For example, y = 500 and
                        ' height 37.6 give yy = -500 - 38 = -538.
                        yy = -cor(2) - Math.Round(canvasSize.Height, 0)
                        ' Strings with DxfMojiSu characters or more are measured but not drawn.
                        If Len(memo) < mh.DxfMojiSu Then
                            CanvasGraphics.DrawString(memo, x, mybrush, xx, yy)
                        End If
                        CanvasGraphics.ScaleTransform(1.0F, -1.0F)
                    End If
                Next
            End If
        ElseIf nn = 2 Then
            ' This is the floor-2 copy of the floor-1 branch.
            If mh.DxfData2count > 0 Then
                For i = 1 To mh.DxfData2count
                    If mh.DxfData2(i, 0) <> 3 Then
                    If mh.DxfData2(i, 6) = 0 Then
                        b.DashStyle = Drawing2D.DashStyle.Solid
                    End If
                    If mh.DxfData2(i, 6) = 1 Then
                        b.DashStyle = Drawing2D.DashStyle.Dash
                    End If
                    If mh.DxfData2(i, 6) = 2 Then
                        b.DashStyle = Drawing2D.DashStyle.Dot
                    End If
                    If mh.DxfData2(i, 6) = 3 Then
                        b.DashStyle = Drawing2D.DashStyle.DashDot
                    End If
                    If mh.DxfData2(i, 6) = 4 Then
                        b.DashStyle = Drawing2D.DashStyle.DashDotDot
                    End If
                    End If
                    If mh.DxfData2(i, 0) = 1 Then
                        For j = 1 To 4
                            cor(j) = Int(Val(mh.DxfData2(i, j)))
                        Next
                        CanvasGraphics.DrawLine(b, cor(1), cor(2), cor(3), cor(4))

                    ElseIf mh.DxfData2(i, 0) = 2 Then
                        For j = 1 To 3
                            cor(j) = Int(Val(mh.DxfData2(i, j)))
                        Next
                        CanvasGraphics.DrawEllipse(b, cor(1) - cor(3), cor(2) - cor(3), cor(3) * 2, cor(3) * 2)
                    ElseIf mh.DxfData2(i, 0) = 3 Then
                        CanvasGraphics.ScaleTransform(1.0F, -1.0F)
                        k = mh.DxfData2(i, 3)
                        If mh.scaleFactor > 0.04 Then
                            k = Math.Max(1, Fix(k * 0.04 / mh.scaleFactor))
                        End If
                        x.Dispose()
                        x = New System.Drawing.Font(ml.kty, k, FontStyle.Regular)
                        memo = mh.DxfData2(i, 6)
                        For j = 1 To 2
                            cor(j) = Int(Val(mh.DxfData2(i, j)))
                        Next
                        canvasSize = CanvasGraphics.MeasureString(memo, x, 10000, sf)
                        xx = cor(1)
                        yy = -cor(2) - Math.Round(canvasSize.Height, 0)
                        If Len(memo) < mh.DxfMojiSu Then
                            CanvasGraphics.DrawString(memo, x, mybrush, xx, yy)
                        End If
                        CanvasGraphics.ScaleTransform(1.0F, -1.0F)
                    End If
                Next
            End If
        ElseIf nn = 3 Then
            ' This is the floor-3 copy of the floor-1 branch.
            If mh.DxfData3count > 0 Then
                For i = 1 To mh.DxfData3count
                    If mh.DxfData3(i, 0) <> 3 Then
                    If mh.DxfData3(i, 6) = 0 Then
                        b.DashStyle = Drawing2D.DashStyle.Solid
                    End If
                    If mh.DxfData3(i, 6) = 1 Then
                        b.DashStyle = Drawing2D.DashStyle.Dash
                    End If
                    If mh.DxfData3(i, 6) = 2 Then
                        b.DashStyle = Drawing2D.DashStyle.Dot
                    End If
                    If mh.DxfData3(i, 6) = 3 Then
                        b.DashStyle = Drawing2D.DashStyle.DashDot
                    End If
                    If mh.DxfData3(i, 6) = 4 Then
                        b.DashStyle = Drawing2D.DashStyle.DashDotDot
                    End If
                    End If
                    If mh.DxfData3(i, 0) = 1 Then
                        For j = 1 To 4
                            cor(j) = Int(Val(mh.DxfData3(i, j)))
                        Next
                        CanvasGraphics.DrawLine(b, cor(1), cor(2), cor(3), cor(4))

                    ElseIf mh.DxfData3(i, 0) = 2 Then
                        For j = 1 To 3
                            cor(j) = Int(Val(mh.DxfData3(i, j)))
                        Next
                        CanvasGraphics.DrawEllipse(b, cor(1) - cor(3), cor(2) - cor(3), cor(3) * 2, cor(3) * 2)
                    ElseIf mh.DxfData3(i, 0) = 3 Then
                        CanvasGraphics.ScaleTransform(1.0F, -1.0F)
                        k = mh.DxfData3(i, 3)
                        If mh.scaleFactor > 0.04 Then
                            k = Math.Max(1, Fix(k * 0.04 / mh.scaleFactor))
                        End If
                        x.Dispose()
                        x = New System.Drawing.Font(ml.kty, k, FontStyle.Regular)
                        memo = mh.DxfData3(i, 6)
                        For j = 1 To 2
                            cor(j) = Int(Val(mh.DxfData3(i, j)))
                        Next
                        canvasSize = CanvasGraphics.MeasureString(memo, x, 10000, sf)
                        xx = cor(1)
                        yy = -cor(2) - Math.Round(canvasSize.Height, 0)
                        If Len(memo) < mh.DxfMojiSu Then
                            CanvasGraphics.DrawString(memo, x, mybrush, xx, yy)
                        End If
                        CanvasGraphics.ScaleTransform(1.0F, -1.0F)
                    End If
                Next
            End If
        End If
        ' This releases whichever font is current, either the last text entity's font or the base
        ' font.
        x.Dispose()

    End Sub
    ''' <summary>
    ''' Marks wall lines of the current floor (column 8 = Kaisu, column 0 = 10) as 30-unit-wide
    ''' dashed lines. The width is in drawing units, so it scales with CanvasGraphics's transform.
    ''' </summary>
    Private Sub tob()
        Dim cor(4) As Integer
        Dim i, j As Integer
        ' This red pen is the default. For drawn lines it is replaced each time, and it is
        ' disposed at the end.
        Dim hpen As New Drawing.Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
        hpen.DashStyle = Drawing.Drawing2D.DashStyle.Dash
        hpen.Width = 30
        If mh.LineCount <> 0 Then
            For i = 1 To mh.LineCount
                ' Only rows whose column 8 equals the current floor Kaisu are considered.
                If mh.CadData(i, 8) = mh.Kaisu Then
                    If mh.CadData(i, 0) = 10 Then
                        ' With KeisanHoho = 11 and 建物重量選択Chk set, every wall is drawn: green when
                        ' column 15 is 1 and red otherwise. In any other mode, walls with column
                        ' 15 equal to 1 are skipped and the rest are drawn red.
                        If mh.KeisanHoho = 11 And mh.建物重量選択Chk Then
                            If mh.CadData(i, 15) = 1 Then
                                ' A new pen is built rather than recoloured. Its dash style and
                                ' width are therefore set again here, and the old pen is disposed
                                ' first so only one is held.
                                hpen.Dispose()
                                hpen = New Drawing.Pen(ColorTranslator.FromOle(RGB(4, 124, 32)))  'GREEN
                                hpen.DashStyle = Drawing.Drawing2D.DashStyle.Dash
                                hpen.Width = 30

                            Else
                                hpen.Dispose()
                                hpen = New Drawing.Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))  'RED
                                hpen.DashStyle = Drawing.Drawing2D.DashStyle.Dash
                                hpen.Width = 30
                            End If

                            For j = 1 To 4
                                ' Columns 1 to 4 are the wall's two end points, truncated as in
                                ' the DXF drawing.
                                cor(j) = Int(Val(mh.CadData(i, j)))
                            Next
                            CanvasGraphics.DrawLine(hpen, cor(1), cor(2), cor(3), cor(4))
                        ElseIf mh.CadData(i, 15) <> 1 Then
                            hpen.Dispose()
                            hpen = New Drawing.Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))  'RED
                            hpen.DashStyle = Drawing.Drawing2D.DashStyle.Dash
                            hpen.Width = 30
                            For j = 1 To 4
                                cor(j) = Int(Val(mh.CadData(i, j)))
                            Next
                            CanvasGraphics.DrawLine(hpen, cor(1), cor(2), cor(3), cor(4))
                        End If
                    End If
                End If
            Next
        End If
        ' This releases the last pen created: the default red one if no wall was drawn, otherwise
        ' the one used for the last wall.
        hpen.Dispose()
    End Sub

End Class
