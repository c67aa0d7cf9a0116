' Draws two overlays on CanvasGraphics for the maincad form. The first is a thick green trace of
' selected mh.CadData lines, drawn only while mh.Kaisu is below 2. The second draws the lines,
' circles and text in whichever DxfData1, DxfData2 or DxfData3 table matches mh.Kaisu. Both read
' shared state in mh and draw through whatever transform CanvasGraphics already carries. Text
' entries briefly flip the y axis so glyphs come out upright, then flip it back before the next
' entry.
Imports System.Math
Imports KabeChk6.ma
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    Private Sub DrawStorey2FloorOutlines()
        Using pn As New Pen(ColorTranslator.FromOle(RGB(0, 208, 0)))
        Dim p(4) As Integer
        Dim i, j As Integer
        ' Any mh.Kaisu of 2 or more exits here, so the outline appears only for lower values such
        ' as 1.
        If mh.Kaisu >= 2 Then Exit Sub
        If mh.LineCount = 0 Then Exit Sub
        For i = 1 To mh.LineCount
            ' A row qualifies only when column 8 is 2 and column 0 is 2, 5 or 500; every other row
            ' is skipped.
            If mh.CadData(i, 8) = 2 And (mh.CadData(i, 0) = 2 Or mh.CadData(i, 0) = 5 Or mh.CadData(i, 0) = 500) Then
                ' The width is in canvas units, so the current transform scales it along with the
                ' coordinates.
                pn.Width = 50
                For j = 1 To 4
                    ' Val then Int turns "123.7" into 123 and "-2.5" into -3 (Int rounds down),
                    ' and non-numeric text into 0.
                    p(j) = Int(Val(mh.CadData(i, j)))
                Next
                CanvasGraphics.DrawLine(pn, p(1), p(2), p(3), p(4))
            End If
        Next
        End Using
    End Sub
    Private Sub DrawDxfCurrentFloor()
        Dim pn As New Pen(ColorTranslator.FromOle(RGB(&H33, &H99, &HFF)))
        Dim sb As New SolidBrush(ColorTranslator.FromOle(RGB(&H33, &H99, &HFF)))
        Dim p(4) As Integer
        Dim i, j, nm As Integer
        Dim ss As String = ""
        ' 250 is the default size; above scale 0.04 it shrinks in proportion, e.g. 0.08 gives
        ' Fix(250*0.04/0.08) = 125.
        nm = 250
        If mh.scaleFactor > 0.04 Then
            nm = Fix(nm * 0.04 / mh.scaleFactor)
        End If
        Dim fn As New Font(ml.kty, nm, FontStyle.Regular)
        Dim fmt = New StringFormat
        Dim ddd, eee As Single
        Dim sizex As SizeF

        ' A Kaisu other than 1, 2 or 3 draws nothing, but the objects are still disposed at the
        ' end.
        If mh.Kaisu = 1 Then
            If mh.DxfData1count > 0 Then
                For i = 1 To mh.DxfData1count
                    ' For lines and circles, column 6 picks the dash style, from 0 = solid to 4 =
                    ' dash-dot-dot. Any other value keeps the style left by an earlier entry. Text
                    ' rows skip this because their column 6 holds the string.
                    If mh.DxfData1(i, 0) <> 3 Then
                    If mh.DxfData1(i, 6) = 0 Then pn.DashStyle = Drawing2D.DashStyle.Solid
                    If mh.DxfData1(i, 6) = 1 Then pn.DashStyle = Drawing2D.DashStyle.Dash
                    If mh.DxfData1(i, 6) = 2 Then pn.DashStyle = Drawing2D.DashStyle.Dot
                    If mh.DxfData1(i, 6) = 3 Then pn.DashStyle = Drawing2D.DashStyle.DashDot
                    If mh.DxfData1(i, 6) = 4 Then pn.DashStyle = Drawing2D.DashStyle.DashDotDot
                    End If
                    If mh.DxfData1(i, 0) = 1 Then
                        For j = 1 To 4
                            p(j) = Int(Val(mh.DxfData1(i, j)))
                        Next
                        CanvasGraphics.DrawLine(pn, p(1), p(2), p(3), p(4))
                    ElseIf mh.DxfData1(i, 0) = 2 Then
                        For j = 1 To 3
                            p(j) = Int(Val(mh.DxfData1(i, j)))
                        Next

                        ' Columns 1 and 2 are the centre and column 3 the radius. The bounding box
                        ' is centre minus radius, sized 2r, so centre (100,200) with r = 50 gives
                        ' the box (50,150,100,100).
                        CanvasGraphics.DrawEllipse(pn, p(1) - p(3), p(2) - p(3), p(3) * 2, p(3) * 2)
                    ElseIf mh.DxfData1(i, 0) = 3 Then
                        ' Flipping y before drawing text keeps glyphs from showing mirrored under
                        ' the canvas transform. The second flip after drawing must run, or every
                        ' later entry would be drawn flipped.
                        CanvasGraphics.ScaleTransform(1, -1)
                        nm = Int(mh.DxfData1(i, 3))
                        If mh.scaleFactor > 0.04 Then
                            ' The stored height is scaled like the default size: 500 at scale 0.08
                            ' becomes 250. Max keeps it at least 1, since a zero-size Font cannot
                            ' be created.
                            nm = Max(1, Fix(nm * 0.04 / mh.scaleFactor))
                        End If
                        ' The previous font is disposed before each replacement so that only one
                        ' Font is held at a time.
                        fn.Dispose()
                        fn = New Font(ml.kty, nm, FontStyle.Regular)
                        ss = mh.DxfData1(i, 6)
                        For j = 1 To 2
                            p(j) = Int(Val(mh.DxfData1(i, j)))
                        Next
                        ' The layout width of 10000 lets long strings measure as a single line for
                        ' the height used below.
                        sizex = CanvasGraphics.MeasureString(ss, fn, 10000, fmt)
                        ddd = p(1)
                        ' In flipped space the text box starts at -y minus its height, so its
                        ' lower edge sits on the insertion point's y.
                        eee = -p(2) - Round(sizex.Height, 0)
                        ' Strings of DxfMojiSu characters or more are skipped, though the axis is
                        ' still restored below.
                        If Len(ss) < mh.DxfMojiSu Then CanvasGraphics.DrawString(ss, fn, sb, ddd, eee)
                        CanvasGraphics.ScaleTransform(1, -1)
                    End If
                Next
            End If
        ElseIf mh.Kaisu = 2 Then
            If mh.DxfData2count > 0 Then
                For i = 1 To mh.DxfData2count
                    ' This branch repeats the floor-1 logic on DxfData2.
                    If mh.DxfData2(i, 0) <> 3 Then
                    If mh.DxfData2(i, 6) = 0 Then pn.DashStyle = Drawing2D.DashStyle.Solid
                    If mh.DxfData2(i, 6) = 1 Then pn.DashStyle = Drawing2D.DashStyle.Dash
                    If mh.DxfData2(i, 6) = 2 Then pn.DashStyle = Drawing2D.DashStyle.Dot
                    If mh.DxfData2(i, 6) = 3 Then pn.DashStyle = Drawing2D.DashStyle.DashDot
                    If mh.DxfData2(i, 6) = 4 Then pn.DashStyle = Drawing2D.DashStyle.DashDotDot
                    End If
                    If mh.DxfData2(i, 0) = 1 Then
                        For j = 1 To 4
                            p(j) = Int(Val(mh.DxfData2(i, j)))
                        Next
                        CanvasGraphics.DrawLine(pn, p(1), p(2), p(3), p(4))
                    ElseIf mh.DxfData2(i, 0) = 2 Then
                        For j = 1 To 3
                            p(j) = Int(Val(mh.DxfData2(i, j)))
                        Next

                        CanvasGraphics.DrawEllipse(pn, p(1) - p(3), p(2) - p(3), p(3) * 2, p(3) * 2)
                    ElseIf mh.DxfData2(i, 0) = 3 Then
                        CanvasGraphics.ScaleTransform(1, -1)
                        nm = mh.DxfData2(i, 3)
                        If mh.scaleFactor > 0.04 Then
                            nm = Max(1, Fix(nm * 0.04 / mh.scaleFactor))
                        End If
                        fn.Dispose()
                        fn = New Font(ml.kty, nm, FontStyle.Regular)
                        ss = mh.DxfData2(i, 6)
                        For j = 1 To 2
                            p(j) = Int(Val(mh.DxfData2(i, j)))
                        Next
                        sizex = CanvasGraphics.MeasureString(ss, fn, 10000, fmt)
                        ddd = p(1)
                        eee = -p(2) - Round(sizex.Height, 0)
                        If Len(ss) < mh.DxfMojiSu Then CanvasGraphics.DrawString(ss, fn, sb, ddd, eee)
                        CanvasGraphics.ScaleTransform(1, -1)
                    End If
                Next
            End If
        ElseIf mh.Kaisu = 3 Then
            If mh.DxfData3count > 0 Then
                For i = 1 To mh.DxfData3count
                    ' This branch repeats the floor-1 logic on DxfData3.
                    If mh.DxfData3(i, 0) <> 3 Then
                    If mh.DxfData3(i, 6) = 0 Then pn.DashStyle = Drawing2D.DashStyle.Solid
                    If mh.DxfData3(i, 6) = 1 Then pn.DashStyle = Drawing2D.DashStyle.Dash
                    If mh.DxfData3(i, 6) = 2 Then pn.DashStyle = Drawing2D.DashStyle.Dot
                    If mh.DxfData3(i, 6) = 3 Then pn.DashStyle = Drawing2D.DashStyle.DashDot
                    If mh.DxfData3(i, 6) = 4 Then pn.DashStyle = Drawing2D.DashStyle.DashDotDot
                    End If
                    If mh.DxfData3(i, 0) = 1 Then
                        For j = 1 To 4
                            p(j) = Int(Val(mh.DxfData3(i, j)))
                        Next
                        CanvasGraphics.DrawLine(pn, p(1), p(2), p(3), p(4))
                    ElseIf mh.DxfData3(i, 0) = 2 Then
                        For j = 1 To 3
                            p(j) = Int(Val(mh.DxfData3(i, j)))
                        Next

                        CanvasGraphics.DrawEllipse(pn, p(1) - p(3), p(2) - p(3), p(3) * 2, p(3) * 2)
                    ElseIf mh.DxfData3(i, 0) = 3 Then
                        CanvasGraphics.ScaleTransform(1, -1)
                        nm = mh.DxfData3(i, 3)
                        If mh.scaleFactor > 0.04 Then
                            nm = Max(1, Fix(nm * 0.04 / mh.scaleFactor))
                        End If
                        fn.Dispose()
                        fn = New Font(ml.kty, nm, FontStyle.Regular)
                        ss = mh.DxfData3(i, 6)
                        For j = 1 To 2
                            p(j) = Int(Val(mh.DxfData3(i, j)))
                        Next
                        sizex = CanvasGraphics.MeasureString(ss, fn, 10000, fmt)
                        ddd = p(1)
                        eee = -p(2) - Round(sizex.Height, 0)
                        If Len(ss) < mh.DxfMojiSu Then CanvasGraphics.DrawString(ss, fn, sb, ddd, eee)
                        CanvasGraphics.ScaleTransform(1, -1)
                    End If
                Next
            End If

        End If
        ' The pen, brush, format and the last font created are all released here, whichever branch
        ' ran.
        fn.Dispose()
        fmt.Dispose()
        sb.Dispose()
        pn.Dispose()
       
    End Sub

End Class
