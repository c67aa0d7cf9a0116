' Draws four-cornered areas onto CanvasGraphics from tabular row data. Each method takes one area
' id at a time and scans the rows in index order for rows that carry that id in column 9, match
' mh.Kaisu in column 8, have the wanted type in column 0 and are nonzero in column 11. The first
' four such rows become the corners, in that order. The area is then filled and/or outlined, and a
' label is centred on the midpoint of the corner 0 to corner 2 diagonal. The corner buffers ios,
' iot and imh are shared by all three methods and overwritten on every call, as are RoomLabelText,
' mh.SitumeiHyoji and mh.Situmei.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub DrawKaku4Rooms()
        Dim i, ife, iff, ifg, igy As Integer
        Dim prePt() As Integer
        Dim prePtY() As Integer
        Dim ff As Font
        Dim fs As Integer = 250
        ' The font shrinks as mh.scaleFactor grows past 0.04. For example, 0.08 gives
        ' Fix(250*0.04/0.08) = 125, and 20 gives Fix(0.5) = 0, which Max lifts to 1. At or below
        ' 0.04 the size stays 250.
        If mh.scaleFactor > 0.04 Then fs = Math.Max(1, Fix(fs * 0.04 / mh.scaleFactor))
        ff = New Font(ml.Ό(), fs, FontStyle.Regular)
        Dim b As SolidBrush
        Dim p As Pen
        Dim pts() As Point
        Dim ipx As Single
        Dim ipy As Single
        Dim sf As New StringFormat
        Dim sz As SizeF
        Dim p0, p1, p2, p3 As Point
        Dim ifc, ifd As Integer
        Dim p4 As Point
        ReDim pts(2)
        pts(0) = New Point(-3000, -3000)
        pts(1) = New Point(-1000, -3000)
        pts(2) = New Point(-2500, -500)
        p = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
        ' The brush b is replaced several times per area, and each replacement disposes the brush
        ' it drops. That leaves exactly one live brush to dispose at the end.
        b = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))
        ReDim prePt(3)
        ReDim prePtY(3)
        ' Font, brush and pen already exist at this point, so the early exit must dispose them
        ' before returning.
        If mh.LineCount = 0 Or mh.Kaku4Count = 0 Then ff.Dispose() : b.Dispose() : p.Dispose() : Return
        ' Area ids run from 1 to Kaku4Count and are matched against column 9. An id that has fewer
        ' than four matching rows is never drawn.
        For ife = 1 To mh.Kaku4Count
            iff = 0
            For ifc = 1 To mh.LineCount
                ' Only rows of type 2 on the current Kaisu with a nonzero column 11 count toward a
                ' corner. Because rows are taken in index order, the row order fixes the polygon's
                ' vertex order.
                If mh.CadData(ifc, 9) = ife And mh.CadData(ifc, 8) = mh.Kaisu And mh.CadData(ifc, 0) = 2 And mh.CadData(ifc, 11) <> 0 Then
                    iff = iff + 1
                    If iff = 1 Then
                        ios(0) = mh.CadData(ifc, 1)
                        iot(0) = mh.CadData(ifc, 2)
                        ' Slot 4 repeats the first corner to close the ring. This method converts
                        ' only slots 0 to 3, while tpm also converts slot 4.
                        ios(4) = mh.CadData(ifc, 1)
                        iot(4) = mh.CadData(ifc, 2)
                        ' imh keeps its own copy of the corners because the label centre is
                        ' computed from it after prePt has been reused.
                        imh(0, 0) = mh.CadData(ifc, 1)
                        imh(0, 1) = mh.CadData(ifc, 2)
                        ' Marks every row used as a corner by writing columns 7 and 10. This
                        ' changes CadData as a side effect of drawing, and only DrawKaku4Rooms does it.
                        mh.CadData(ifc, 7) = 7
                        mh.CadData(ifc, 10) = 8
                    ElseIf iff = 2 Then
                        ios(1) = mh.CadData(ifc, 1)
                        iot(1) = mh.CadData(ifc, 2)
                        imh(1, 0) = mh.CadData(ifc, 1)
                        imh(1, 1) = mh.CadData(ifc, 2)
                        mh.CadData(ifc, 7) = 7
                        mh.CadData(ifc, 10) = 8
                    ElseIf iff = 3 Then
                        ios(2) = mh.CadData(ifc, 1)
                        iot(2) = mh.CadData(ifc, 2)
                        imh(2, 0) = mh.CadData(ifc, 1)
                        imh(2, 1) = mh.CadData(ifc, 2)
                        mh.CadData(ifc, 7) = 7
                        mh.CadData(ifc, 10) = 8
                    Else
                        ' Drawing happens on the fourth match. The Exit For at the end of this
                        ' branch stops the scan, so iff never passes 4 and any further rows with
                        ' this id are ignored.
                        If iff = 4 Then
                            ios(3) = mh.CadData(ifc, 1)
                            iot(3) = mh.CadData(ifc, 2)
                            imh(3, 0) = mh.CadData(ifc, 1)
                            imh(3, 1) = mh.CadData(ifc, 2)
                            mh.CadData(ifc, 7) = 7
                            mh.CadData(ifc, 10) = 8
                        End If
                        For ifg = 0 To 3
                            ' Val reads the leading number and Int floors it. For example,
                            ' "1234.7" becomes 1234 and "-1.5" becomes -2, not -1.
                            prePt(ifg) = Int(Val(ios(ifg)))
                            prePtY(ifg) = Int(Val(iot(ifg)))
                        Next ifg
                        ReDim pts(3)
                        pts(0) = New Point(prePt(0), prePtY(0))
                        pts(1) = New Point(prePt(1), prePtY(1))
                        pts(2) = New Point(prePt(2), prePtY(2))
                        pts(3) = New Point(prePt(3), prePtY(3))
                        ' When the floor-fill menu item is unchecked the Then branch is empty, so
                        ' the area gets only the outline drawn below.
                        If Me.床入力時塗床表示ToolStripMenuItem.Checked = False Then
                        Else
                            b.Dispose()
                            ' The fill colour comes from column 15 of the fourth corner row. A
                            ' value of 1 gives a light violet, 2 gives light gray, and anything
                            ' else gives the pale cyan used as the default.
                            If mh.CadData(ifc, 15) = 1 Then
                                b = New SolidBrush(ColorTranslator.FromOle(RGB(215, 215, 255)))
                            ElseIf mh.CadData(ifc, 15) = 2 Then
                                b = New SolidBrush(ColorTranslator.FromOle(RGB(235, 235, 235)))
                            Else
                                b = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))
                            End If
                            CanvasGraphics.FillPolygon(b, pts, Drawing2D.FillMode.Winding)
                        End If
                        CanvasGraphics.DrawPolygon(p, pts)
                        ' Both the label text and its display flag come from the fourth corner
                        ' row.
                        RoomLabelText = mh.CadData(ifc, 5)
                        mh.SitumeiHyoji = mh.CadData(ifc, 14)
                        If Me.部屋名表示ToolStripMenuItem.Checked = True Then
                            ' A label is drawn only when the room-name menu item is checked, the
                            ' flag in column 14 is not 1, and the text differs from the value
                            ' returned by ml.kfb().
                            If mh.SitumeiHyoji <> 1 Then
                                If RoomLabelText <> ml.kfb() Then
                                    ' This mirrors the vertical axis for the text, which is why
                                    ' the anchor y is negated below. The second ScaleTransform(1,
                                    ' -1) undoes the mirror, because two flips cancel.
                                    CanvasGraphics.ScaleTransform(1, -1)
                                    b.Dispose()
                                    b = New SolidBrush(ColorTranslator.FromOle(RGB(51, 0, 204)))
                                    ' The centre is the midpoint of corners 0 and 2. For example,
                                    ' (0, 0) and (4000, 3000) give (2000, 1500).
                                    prePt(0) = Int((Val(imh(0, 0)) + Val(imh(2, 0))) / 2)
                                    prePtY(0) = Int((Val(imh(0, 1)) + Val(imh(2, 1))) / 2)
                                    ' Text is measured with a layout width of 3000, so longer
                                    ' labels wrap before centring.
                                    sz = CanvasGraphics.MeasureString(RoomLabelText, ff, 3000, sf)
                                    ' Subtracting half the measured size centres the text on the
                                    ' point. For example, a 800 by 200 label at (2000, 1500) is
                                    ' drawn from (1600, -1600) in the flipped space. Math.Round
                                    ' uses banker's rounding, so a half width of 2.5 rounds to 2.
                                    ipx = prePt(0) - Math.Round(sz.Width / 2, 0)
                                    ipy = -(prePtY(0)) - Math.Round(sz.Height / 2, 0)
                                    CanvasGraphics.DrawString(RoomLabelText, ff, b, ipx, ipy)
                                    CanvasGraphics.ScaleTransform(1, -1)
                                End If
                            End If
                        End If
                        ' Ends the row scan for this id and moves on to the next area id.
                        Exit For
                    End If
                End If
            Next ifc
        Next ife
        ' Releases the font, the current brush and the pen, none of which are used after drawing.
        ff.Dispose()
        b.Dispose()
        p.Dispose()
    End Sub
    ''' <summary>
    ''' Same drawing as DrawKaku4Rooms for provisional areas, reading imz rows 1 to ina instead of CadData, in
    ''' pink. It leaves the row data unchanged.
    ''' </summary>
    Private Sub DrawItijiKaku4Polygons()
        Dim i, ife, iff, ifg, igy As Integer
        Dim prePt() As Integer
        Dim prePtY() As Integer
        Dim ff As Font
        Dim fs As Integer = 250
        If mh.scaleFactor > 0.04 Then fs = Math.Max(1, Fix(fs * 0.04 / mh.scaleFactor))
        ff = New Font(ml.Ό(), fs, FontStyle.Regular)
        Dim b As SolidBrush
        Dim p As Pen
        Dim pts() As Point
        Dim ipx As Single
        Dim ipy As Single
        Dim sf As New StringFormat
        Dim sz As SizeF
        Dim p0, p1, p2, p3 As Point
        Dim ifc, ifd As Integer
        Dim p4 As Point
        ReDim pts(2)
        pts(0) = New Point(-3000, -3000)
        pts(1) = New Point(-1000, -3000)
        pts(2) = New Point(-2500, -500)
        b = New SolidBrush(ColorTranslator.FromOle(RGB(255, 204, 255)))
        p = New Pen(ColorTranslator.FromOle(RGB(255, 0, 255)))
        ReDim prePt(3)
        ReDim prePtY(3)
        ' All three counts must be positive, so no provisional area is drawn while Kaku4Count is
        ' 0, even when provisional areas exist.
        If mh.LineCount > 0 And mh.Kaku4Count > 0 And mh.ItijiKaku4Count > 0 Then
            For ife = 1 To mh.ItijiKaku4Count
                iff = 0
                ' The rows come from imz, indexed 1 to ina, with ids compared against 1 to
                ' ItijiKaku4Count. The same type, Kaisu and column 11 filter applies as for
                ' CadData.
                For ifc = 1 To ina
                    If imz(ifc, 9) = ife And imz(ifc, 8) = mh.Kaisu And imz(ifc, 0) = 2 And imz(ifc, 11) <> 0 Then
                        iff = iff + 1
                        If iff = 1 Then
                            ios(0) = imz(ifc, 1)
                            iot(0) = imz(ifc, 2)
                            ios(4) = imz(ifc, 1)
                            iot(4) = imz(ifc, 2)
                            imh(0, 0) = imz(ifc, 1)
                            imh(0, 1) = imz(ifc, 2)
                        ElseIf iff = 2 Then
                            ios(1) = imz(ifc, 1)
                            iot(1) = imz(ifc, 2)
                            imh(1, 0) = imz(ifc, 1)
                            imh(1, 1) = imz(ifc, 2)
                        ElseIf iff = 3 Then
                            ios(2) = imz(ifc, 1)
                            iot(2) = imz(ifc, 2)
                            imh(2, 0) = imz(ifc, 1)
                            imh(2, 1) = imz(ifc, 2)
                        Else
                            If iff = 4 Then
                                ios(3) = imz(ifc, 1)
                                iot(3) = imz(ifc, 2)
                                imh(3, 0) = imz(ifc, 1)
                                imh(3, 1) = imz(ifc, 2)
                            End If
                            For ifg = 0 To 3
                                prePt(ifg) = Int(Val(ios(ifg)))
                                prePtY(ifg) = Int(Val(iot(ifg)))
                            Next ifg
                            ReDim pts(3)
                            pts(0) = New Point(prePt(0), prePtY(0))
                            pts(1) = New Point(prePt(1), prePtY(1))
                            pts(2) = New Point(prePt(2), prePtY(2))
                            pts(3) = New Point(prePt(3), prePtY(3))
                            ' The pink fill brush is rebuilt for every area because the label step
                            ' below swaps b for a magenta text brush. Unlike DrawKaku4Rooms, the
                            ' fill does not depend on the floor-fill menu item.
                            b.Dispose()
                            b = New SolidBrush(ColorTranslator.FromOle(RGB(255, 204, 255)))
                            CanvasGraphics.FillPolygon(b, pts, Drawing2D.FillMode.Winding)
                            CanvasGraphics.DrawPolygon(p, pts)
                            RoomLabelText = imz(ifc, 5)
                            mh.SitumeiHyoji = imz(ifc, 14)
                            If Me.部屋名表示ToolStripMenuItem.Checked = True Then
                                If mh.SitumeiHyoji <> 1 Then
                                    If RoomLabelText <> ml.kfb() Then
                                        CanvasGraphics.ScaleTransform(1, -1)
                                        b.Dispose()
                                        b = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 255)))
                                        ' The label centre is again the midpoint of corners 0 and
                                        ' 2, taken from imh.
                                        prePt(0) = Int((Val(imh(0, 0)) + Val(imh(2, 0))) / 2)
                                        prePtY(0) = Int((Val(imh(0, 1)) + Val(imh(2, 1))) / 2)
                                        sz = CanvasGraphics.MeasureString(RoomLabelText, ff, 3000, sf)
                                        ipx = prePt(0) - Math.Round(sz.Width / 2, 0)
                                        ipy = -(prePtY(0)) - Math.Round(sz.Height / 2, 0)
                                        CanvasGraphics.DrawString(RoomLabelText, ff, b, ipx, ipy)
                                        CanvasGraphics.ScaleTransform(1, -1)
                                    End If
                                End If
                            End If
                            ' The scan stops at the fourth matching row, so later rows with the
                            ' same id are not used.
                            Exit For
                        End If
                    End If
                Next ifc
            Next ife
        End If
        ff.Dispose()
        b.Dispose()
        p.Dispose()
    End Sub

    ''' <summary>
    ''' Draws red areas built from type-10 rows, following the same grouping pattern as
    ''' DrawKaku4Rooms. Each area's label is built by formatting column 5.
    ''' </summary>
    Private Sub tpm()
        Dim i, ife, iff, ifg, igy As Integer
        Dim prePt() As Integer
        Dim prePtY() As Integer
        Dim ff As Font
        Dim fs As Integer = 250
        If mh.scaleFactor > 0.04 Then fs = Math.Max(1, Fix(fs * 0.04 / mh.scaleFactor))
        ff = New Font(ml.Ό(), fs, FontStyle.Regular)
        Dim b As SolidBrush
        Dim p As Pen
        Dim pts() As Point
        Dim ipx As Single
        Dim ipy As Single
        Dim sf As New StringFormat
        Dim sz As SizeF
        Dim p0, p1, p2, p3 As Point
        Dim ifc, ifd As Integer
        Dim p4 As Point
        ReDim pts(2)
        pts(0) = New Point(-3000, -3000)
        pts(1) = New Point(-1000, -3000)
        pts(2) = New Point(-2500, -500)
        p = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
        b = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))
        ' The arrays hold five entries because the conversion loop below also reads the closing
        ' slot 4.
        ReDim prePt(4)
        ReDim prePtY(4)
        ' Nothing is drawn while the Radio太陽Ｐ option is checked. The GDI objects are still
        ' disposed before returning.
        If Me.Radio太陽Ｐ.Checked = True Then ff.Dispose() : b.Dispose() : p.Dispose() : Return

        If mh.LineCount = 0 Or mh.Kaku4Count = 0 Then ff.Dispose() : b.Dispose() : p.Dispose() : Return
        For ife = 1 To mh.Kaku4Count
            iff = 0
            For ifc = 1 To mh.LineCount
                If mh.CadData(ifc, 9) = ife And mh.CadData(ifc, 8) = mh.Kaisu And mh.CadData(ifc, 0) = 10 And mh.CadData(ifc, 11) <> 0 Then
                    ' Rows with column 15 equal to 1 are skipped before counting, so they never
                    ' take a corner slot. The next qualifying row fills that corner instead.
                    If mh.CadData(ifc, 15) = 1 Then
                        Continue For
                    End If

                    iff = iff + 1
                    If iff = 1 Then
                        ios(0) = mh.CadData(ifc, 1)
                        iot(0) = mh.CadData(ifc, 2)
                        ios(4) = mh.CadData(ifc, 1)
                        iot(4) = mh.CadData(ifc, 2)
                        imh(0, 0) = mh.CadData(ifc, 1)
                        imh(0, 1) = mh.CadData(ifc, 2)
                    ElseIf iff = 2 Then
                        ios(1) = mh.CadData(ifc, 1)
                        iot(1) = mh.CadData(ifc, 2)
                        imh(1, 0) = mh.CadData(ifc, 1)
                        imh(1, 1) = mh.CadData(ifc, 2)
                    ElseIf iff = 3 Then
                        ios(2) = mh.CadData(ifc, 1)
                        iot(2) = mh.CadData(ifc, 2)
                        imh(2, 0) = mh.CadData(ifc, 1)
                        imh(2, 1) = mh.CadData(ifc, 2)
                    Else
                        If iff = 4 Then
                            ios(3) = mh.CadData(ifc, 1)
                            iot(3) = mh.CadData(ifc, 2)
                            imh(3, 0) = mh.CadData(ifc, 1)
                            imh(3, 1) = mh.CadData(ifc, 2)
                            ' The label text is column 5 of the fourth row, formatted with the
                            ' pattern returned by ml.lmt(). It is stored in mh.Situmei, which this
                            ' method overwrites for every area drawn.
                            mh.Situmei = Format(mh.CadData(ifc, 5), ml.lmt())
                        End If
                        ' Slot 4, the copy of the first corner, is converted too, but only slots 0
                        ' to 3 go into the polygon.
                        For ifg = 0 To 4
                            prePt(ifg) = Int(Val(ios(ifg)))
                            prePtY(ifg) = Int(Val(iot(ifg)))
                        Next ifg
                        ReDim pts(3)
                        pts(0) = New Point(prePt(0), prePtY(0))
                        pts(1) = New Point(prePt(1), prePtY(1))
                        pts(2) = New Point(prePt(2), prePtY(2))
                        pts(3) = New Point(prePt(3), prePtY(3))
                        ' With the floor-fill menu item checked the area gets a pale cyan fill.
                        ' Otherwise it is marked by a dashed red cross, drawn as two 30-wide lines
                        ' from corner 0 to 2 and from 1 to 3.
                        If Me.床入力時塗床表示ToolStripMenuItem.Checked = True Then
                            b.Dispose()
                            b = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))
                            CanvasGraphics.FillPolygon(b, pts, Drawing2D.FillMode.Winding)
                        Else
                            p.Dispose()
                            p = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                            p.DashStyle = Drawing2D.DashStyle.Dash
                            p.Width = 30
                            CanvasGraphics.DrawLine(p, prePt(0), prePtY(0), prePt(2), prePtY(2))
                            CanvasGraphics.DrawLine(p, prePt(1), prePtY(1), prePt(3), prePtY(3))

                        End If
                        ' The outline is always a solid red pen of width 30, replacing whichever
                        ' pen the previous step left.
                        p.Dispose()
                        p = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        p.DashStyle = Drawing2D.DashStyle.Solid
                        p.Width = 30
                        CanvasGraphics.DrawPolygon(p, pts)
                        CanvasGraphics.ScaleTransform(1, -1)
                        b.Dispose()
                        b = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        prePt(0) = Int((Val(imh(0, 0)) + Val(imh(2, 0))) / 2)
                        prePtY(0) = Int((Val(imh(0, 1)) + Val(imh(2, 1))) / 2)
                        ' The ml.oux() value is prefixed to the formatted text. This label is
                        ' drawn regardless of the room-name menu item and the column 14 flag.
                        mh.Situmei = ml.oux() & mh.Situmei
                        sz = CanvasGraphics.MeasureString(mh.Situmei, ff, 3000, sf)
                        ipx = prePt(0) - Math.Round(sz.Width / 2, 0)
                        ipy = -(prePtY(0)) - Math.Round(sz.Height / 2, 0)
                        CanvasGraphics.DrawString(mh.Situmei, ff, b, ipx, ipy)
                        CanvasGraphics.ScaleTransform(1, -1)
                        ' Only the first four qualifying rows of each id are drawn, and the scan
                        ' for that id ends here.
                        Exit For
                    End If
                End If
            Next ifc
        Next ife
        ff.Dispose()
        b.Dispose()
        p.Dispose()
    End Sub

End Class
