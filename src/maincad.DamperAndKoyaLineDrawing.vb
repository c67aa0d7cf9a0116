' Draws overlays onto CanvasGraphics from the shared mh.CadData rows 1 to mh.LineCount, using
' column 0 as the row type and columns 1–4 as coordinates parsed with Val and floored by Int.
' DrawDamperMarkers fills triangles for type-200 rows whose column 8 equals mh.Kaisu, shaped and
' coloured by column 10. DrawKoyaOtherLines draws grey outlines, squares, circles and boxes for
' types 4, 6, 8, 9 and 41, with a different layout when Radio枠組壁工法 is checked. Each method creates
' its own pen and brush and disposes them on each exit path.
Partial Public Class maincad
    Inherits Form

    Private Sub DrawDamperMarkers()

        Dim i As Integer
        Dim ax(3) As Integer
        Dim ay(3) As Integer
        Dim br As SolidBrush
        Dim pen As Pen
        ' These starting points are never drawn, because every drawing branch ReDims myPts to
        ' three points and overwrites them.
        Dim myPts() As Point =
        {
            New Point(-3000, -3000),
            New Point(-1000, -3000),
            New Point(-2500, -500)
        }

        pen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
        br = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(245, 255, 255)))


        ' The pen and brush already exist, so each early exit disposes them before leaving.
        If Not mh.DanperUMUchk Then
            pen.Dispose()
            br.Dispose()
            Exit Sub
        End If

        If mh.LineCount = 0 Then
            pen.Dispose()
            br.Dispose()
            Exit Sub
        End If

        ' Column 10 picks the triangle's direction and its colour. Values 0–3 are green and 4–7
        ' yellow, and n and n+4 share the same geometry. Any other value draws nothing.
        For i = 1 To mh.LineCount
            If mh.CadData(i, 8) = mh.Kaisu And mh.CadData(i, 0) = 200 Then
                If mh.CadData(i, 10) = 0 Or mh.CadData(i, 10) = 4 Then

                    ' The previous brush is disposed before it is replaced, so only one brush is
                    ' live at a time and the final Dispose covers the last one.
                    br.Dispose()
                    If mh.CadData(i, 10) = 0 Then
                        br = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 255, 0)))
                    Else
                        br = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 0)))
                    End If

                    ' For 0/4 the apex is Ykiten beyond the point in +y, and the base lies Ytaka
                    ' further along, spanning x±Yhaba. With x=1000, y=2000, Yhaba=100, Ykiten=50,
                    ' Ytaka=200 the points are (900,2250), (1100,2250) and (1000,2050).
                    ax(0) = Int(Val(mh.CadData(i, 1)) - mh.Yhaba)
                    ay(0) = Int(Val(mh.CadData(i, 2)) + mh.Ykiten + mh.Ytaka)

                    ax(1) = Int(Val(mh.CadData(i, 1)) + mh.Yhaba)
                    ay(1) = Int(Val(mh.CadData(i, 2)) + mh.Ykiten + mh.Ytaka)

                    ax(2) = Int(Val(mh.CadData(i, 1)))
                    ay(2) = Int(Val(mh.CadData(i, 2)) + mh.Ykiten)
                    ReDim myPts(2)
                    myPts(0) = New Point(ax(0), ay(0))
                    myPts(1) = New Point(ax(1), ay(1))
                    myPts(2) = New Point(ax(2), ay(2))
                    ' The fill comes first so that the black outline is drawn on top of it.
                    CanvasGraphics.FillPolygon(br, myPts, Drawing2D.FillMode.Winding)
                    CanvasGraphics.DrawPolygon(Pens.Black, myPts)

                ElseIf mh.CadData(i, 10) = 1 Or mh.CadData(i, 10) = 5 Then

                    br.Dispose()
                    If mh.CadData(i, 10) = 1 Then
                        br = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 255, 0)))
                    Else
                        br = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 0)))
                    End If

                    ' For 1/5 the 0/4 triangle is turned so the offsets run along +x: the base
                    ' sits at x+Ykiten+Ytaka spanning y±Yhaba, and the apex at x+Ykiten.
                    ax(0) = Int(Val(mh.CadData(i, 1)) + mh.Ykiten + mh.Ytaka)
                    ay(0) = Int(Val(mh.CadData(i, 2)) - mh.Yhaba)

                    ax(1) = Int(Val(mh.CadData(i, 1)) + mh.Ykiten + mh.Ytaka)
                    ay(1) = Int(Val(mh.CadData(i, 2)) + mh.Yhaba)

                    ax(2) = Int(Val(mh.CadData(i, 1)) + mh.Ykiten)
                    ay(2) = Int(Val(mh.CadData(i, 2)))

                    ReDim myPts(2)
                    myPts(0) = New Point(ax(0), ay(0))
                    myPts(1) = New Point(ax(1), ay(1))
                    myPts(2) = New Point(ax(2), ay(2))
                    CanvasGraphics.FillPolygon(br, myPts, Drawing2D.FillMode.Winding)
                    CanvasGraphics.DrawPolygon(Pens.Black, myPts)

                ElseIf mh.CadData(i, 10) = 2 Or mh.CadData(i, 10) = 6 Then

                    br.Dispose()
                    If mh.CadData(i, 10) = 2 Then
                        br = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 255, 0)))
                    Else
                        br = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 0)))
                    End If

                    ' For 2/6 the 0/4 triangle is mirrored, with the offsets subtracted from y.
                    ax(0) = Int(Val(mh.CadData(i, 1)) - mh.Yhaba)
                    ay(0) = Int(Val(mh.CadData(i, 2)) - mh.Ykiten - mh.Ytaka)

                    ax(1) = Int(Val(mh.CadData(i, 1)) + mh.Yhaba)
                    ay(1) = Int(Val(mh.CadData(i, 2)) - mh.Ykiten - mh.Ytaka)

                    ax(2) = Int(Val(mh.CadData(i, 1)))
                    ay(2) = Int(Val(mh.CadData(i, 2)) - mh.Ykiten)
                    ReDim myPts(2)
                    myPts(0) = New Point(ax(0), ay(0))
                    myPts(1) = New Point(ax(1), ay(1))
                    myPts(2) = New Point(ax(2), ay(2))
                    CanvasGraphics.FillPolygon(br, myPts, Drawing2D.FillMode.Winding)
                    CanvasGraphics.DrawPolygon(Pens.Black, myPts)

                ElseIf mh.CadData(i, 10) = 3 Or mh.CadData(i, 10) = 7 Then

                    br.Dispose()
                    If mh.CadData(i, 10) = 3 Then
                        br = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 255, 0)))
                    Else
                        br = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 0)))
                    End If

                    ' For 3/7 the 1/5 triangle is mirrored, with the offsets subtracted from x.
                    ax(0) = Int(Val(mh.CadData(i, 1)) - mh.Ykiten - mh.Ytaka)
                    ay(0) = Int(Val(mh.CadData(i, 2)) - mh.Yhaba)

                    ax(1) = Int(Val(mh.CadData(i, 1)) - mh.Ykiten - mh.Ytaka)
                    ay(1) = Int(Val(mh.CadData(i, 2)) + mh.Yhaba)

                    ax(2) = Int(Val(mh.CadData(i, 1)) - mh.Ykiten)
                    ay(2) = Int(Val(mh.CadData(i, 2)))
                    ReDim myPts(2)
                    myPts(0) = New Point(ax(0), ay(0))
                    myPts(1) = New Point(ax(1), ay(1))
                    myPts(2) = New Point(ax(2), ay(2))
                    CanvasGraphics.FillPolygon(br, myPts, Drawing2D.FillMode.Winding)
                    CanvasGraphics.DrawPolygon(Pens.Black, myPts)

                End If
            End If
        Next

        pen.Dispose()
        br.Dispose()

    End Sub

    ''' <summary>その他の線を描写する</summary>

    Private Sub DrawKoyaOtherLines()
        ' These have no type, so they hold Object values and the diagonal arithmetic below is
        ' late-bound.
        Dim lx
        Dim ly
        Dim ln
        Dim i As Integer, ax(6) As Integer
        Dim pen As Pen
        Dim br As SolidBrush
        Dim Myrec As Rectangle

        ' The pen and brush share one grey. The pen width is set inside each branch that draws
        ' with the pen, so a width left from an earlier row never carries over.
        pen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(100, 100, 100)))
        br = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(100, 100, 100)))

        If mh.LineCount = 0 Then
            pen.Dispose()
            br.Dispose()
            Exit Sub
        End If

        For k = 1 To mh.LineCount

            ' When checked, only type-4 rows are drawn, each as an outline 150 units wide centred
            ' on the segment. Otherwise types 4, 6, 41, 8 and 9 each get their own marks.
            If Radio枠組壁工法.Checked Then
                If mh.CadData(k, 0) = 4 Then
                    pen.Width = 40
                    ' Equal x means a vertical segment, so a rectangle from x−75 to x+75 is drawn,
                    ' starting at the smaller y. The test compares the raw column values, not
                    ' their Val results. A zero-length segment also lands here, which keeps the
                    ' division below from seeing zero.
                    If mh.CadData(k, 1) = mh.CadData(k, 3) Then
                        Myrec.X = Int(Val(mh.CadData(k, 1))) - 75
                        Myrec.Y = Int(Math.Min(Val(mh.CadData(k, 2)), Val(mh.CadData(k, 4))))
                        Myrec.Width = 150
                        Myrec.Height = Int(Math.Abs(Val(mh.CadData(k, 2)) - Val(mh.CadData(k, 4))))
                        CanvasGraphics.DrawRectangle(pen, Myrec)
                    Else
                        ' Equal y means a horizontal segment, so the same 150-unit band is drawn
                        ' around it.
                        If mh.CadData(k, 2) = mh.CadData(k, 4) Then
                            Myrec.X = Int(Math.Min(Val(mh.CadData(k, 1)), Val(mh.CadData(k, 3))))
                            Myrec.Y = Int(Val(mh.CadData(k, 2))) - 75
                            Myrec.Width = Int(Math.Abs(Val(mh.CadData(k, 1)) - Val(mh.CadData(k, 3))))
                            Myrec.Height = 150
                            CanvasGraphics.DrawRectangle(pen, Myrec)
                        Else
                            ' ln scales the vector (lx, ly) to length 75, and (ly·ln, −lx·ln) is
                            ' perpendicular to it. For (0,0)–(300,400): lx=−300, ly=−400, ln=0.15,
                            ' ax(5)=−45, ax(6)=−60. The first side then runs from (−60,45) to
                            ' (240,445), offset 75 from the segment.
                            lx = (Val(mh.CadData(k, 1)) - Val(mh.CadData(k, 3)))
                            ly = (Val(mh.CadData(k, 2)) - Val(mh.CadData(k, 4)))
                            ln = 75 / Math.Sqrt(lx ^ 2 + ly ^ 2)
                            For i = 1 To 4
                                ax(i) = Int(Val(mh.CadData(k, i)))
                            Next
                            ax(5) = Int(lx * ln)
                            ax(6) = Int(ly * ln)
                            ' The two long sides of the box come first, followed by the two end
                            ' caps joining them.
                            CanvasGraphics.DrawLine(pen, ax(1) + ax(6), ax(2) - ax(5), ax(3) + ax(6), ax(4) - ax(5))
                            CanvasGraphics.DrawLine(pen, ax(1) - ax(6), ax(2) + ax(5), ax(3) - ax(6), ax(4) + ax(5))
                            CanvasGraphics.DrawLine(pen, ax(1) + ax(6), ax(2) - ax(5), ax(1) - ax(6), ax(2) + ax(5))
                            CanvasGraphics.DrawLine(pen, ax(3) + ax(6), ax(4) - ax(5), ax(3) - ax(6), ax(4) + ax(5))
                        End If
                    End If
                End If
            Else
                If mh.CadData(k, 0) = 4 Then

                    ' In the other layout, a type-4 row is a thick 80-unit line with a 160×160
                    ' square centred on each end.
                    pen.Width = 80

                    For i = 1 To 4
                        ax(i) = Int(Val(mh.CadData(k, i)))
                    Next
                    CanvasGraphics.DrawLine(pen, ax(1), ax(2), ax(3), ax(4))
                    CanvasGraphics.FillRectangle(br, ax(1) - 80, ax(2) - 80, 160, 160)
                    CanvasGraphics.FillRectangle(br, ax(3) - 80, ax(4) - 80, 160, 160)
                ElseIf mh.CadData(k, 0) = 6 Then
                    ' A type-6 row uses only columns 1–2 and marks that single point with a
                    ' square.
                    For i = 1 To 2
                        ax(i) = Int(Val(mh.CadData(k, i)))
                    Next
                    CanvasGraphics.FillRectangle(br, ax(1) - 80, ax(2) - 80, 160, 160)
                ElseIf mh.CadData(k, 0) = 41 Then
                    ' A type-41 row draws the two end squares but no connecting line.
                    For i = 1 To 4
                        ax(i) = Int(Val(mh.CadData(k, i)))
                    Next
                    CanvasGraphics.FillRectangle(br, ax(1) - 80, ax(2) - 80, 160, 160)
                    CanvasGraphics.FillRectangle(br, ax(3) - 80, ax(4) - 80, 160, 160)
                ElseIf mh.CadData(k, 0) = 8 Then
                    pen.Width = 1
                    For i = 1 To 2
                        ax(i) = Int(Val(mh.CadData(k, i)))
                    Next
                    ' A type-8 row draws a thin circle of diameter 500 centred on the point.
                    CanvasGraphics.DrawEllipse(pen, ax(1) - 250, ax(2) - 250, 500, 500)
                ElseIf mh.CadData(k, 0) = 9 Then
                    pen.Width = 1
                    For i = 1 To 2
                        ax(i) = Int(Val(mh.CadData(k, i)))
                    Next
                    ' A type-9 row draws a thin square outline 560 units on each side, centred on
                    ' the point.
                    CanvasGraphics.DrawRectangle(pen, ax(1) - 280, ax(2) - 280, 560, 560)
                End If
            End If
        Next

        pen.Dispose()
        br.Dispose()

    End Sub

End Class
