' Paints one storey's floor areas and surrounding lines onto the form's shared CanvasGraphics
' surface. Every shape comes from the CadData table, and only rows whose column 8 equals the
' current Kaisu are used, except in the last method, which can pick a neighbouring storey.
' Rectangles are rebuilt from the bounding box of four matching rows that share a group number in
' column 9. Triangles are built from the first points of three such rows, and both shapes are
' filled, outlined and optionally labelled. The other methods stroke rows whose column 0 is 11,
' using pens that differ in colour and width; since later strokes paint over earlier ones, the
' visible result depends on the order callers run them.
Imports System.Drawing.Drawing2D
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs two passes over CadData: for each rectangle group 1..Kaku4Count it merges rows of type
    ''' 21 into one box, then for each triangle group 1..Kaku3Count it gathers vertices from rows of
    ''' type 51. Every row is rescanned for every group, so the work grows with group count times
    ''' LineCount.
    ''' </summary>
    Private Sub DrawRectTriFloorAreas()
        Dim kaku2X(4) As Integer
        Dim kaku3X(3) As Integer
        Dim kaku3Y(3) As Integer
        Dim Fnt As Font
        Dim jj As Integer
        Dim i As Integer
        Dim j As Integer
        Dim i4y As Integer
        Dim i3y As Integer
        Dim hb As Integer
        Dim hj As Integer
        Dim bu1 As SolidBrush
        Dim hdn1 As Pen
        Dim pnts() As Point
        Dim r1 As Rectangle
        Dim nx As Single
        Dim ny As Single
        Dim ssf As StringFormat
        Dim strr As String
        Dim ss As SizeF
        strr = ""
        ' The label size starts at 250 and shrinks as scaleFactor grows past 0.04. For example,
        ' 0.08 gives Fix(250*0.04/0.08)=125, while 20 gives Fix(0.5)=0, which Math.Max raises to
        ' 1. A scaleFactor of 0.04 or less keeps 250.
        hj = 250

        If mh.scaleFactor > 0.04 Then
            hj = Math.Max(1, Fix(hj * 0.04 / mh.scaleFactor))
        End If
        ' One font serves the labels of both passes and is disposed at the end of the method.
        Fnt = New Font(ml.Ό(), hj, FontStyle.Regular)

        ssf = New StringFormat

        ReDim pnts(2)
        pnts(0) = New Point(-3000, -3000)
        pnts(1) = New Point(-1000, -3000)
        pnts(2) = New Point(-2500, -500)

        ' These first pen and brush objects give each later Dispose-then-replace step something to
        ' release, so every reassignment below disposes the previous object first.
        hdn1 = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
        bu1 = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))

        If mh.LineCount > 0 And mh.Kaku4Count > 0 Then
            For i4y = 1 To mh.Kaku4Count
                hb = 0
                For i = 1 To mh.LineCount
                    ' A row joins rectangle group i4y only when column 9 holds the group number,
                    ' column 8 the current storey, column 0 is 21 and column 11 is 0. hb counts
                    ' how many such rows have been seen for this group.
                    If mh.CadData(i, 9) = i4y And
                        mh.CadData(i, 8) = mh.Kaisu And
                        mh.CadData(i, 0) = 21 And
                        mh.CadData(i, 11) = 0 Then
                        hb = hb + 1
                        ' The first row seeds the box with its endpoints ordered so that
                        ' wxx1<=wxx2 and wyy1<=wyy2. Rows 2 to 4 can only widen it, and a fifth or
                        ' later row still raises hb but changes nothing.
                        If hb = 1 Then
                            If Val((mh.CadData(i, 1))) <= Val((mh.CadData(i, 3))) Then
                                mh.wxx1 = Val((mh.CadData(i, 1)))
                                mh.wxx2 = Val((mh.CadData(i, 3)))
                            Else
                                mh.wxx2 = Val((mh.CadData(i, 1)))
                                mh.wxx1 = Val((mh.CadData(i, 3)))
                            End If
                            If Val((mh.CadData(i, 2))) <= Val((mh.CadData(i, 4))) Then
                                mh.wyy1 = Val((mh.CadData(i, 2)))
                                mh.wyy2 = Val((mh.CadData(i, 4)))
                            Else
                                mh.wyy2 = Val((mh.CadData(i, 2)))
                                mh.wyy1 = Val((mh.CadData(i, 4)))
                            End If
                        ElseIf hb = 2 Or _
                            hb = 3 Or _
                            hb = 4 Then
                            'xxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxx
                            If Val((mh.CadData(i, 1))) <= Val((mh.CadData(i, 3))) Then
                                ' Comparing the row's ordered endpoints lets the box grow by the
                                ' row's lower x on the left and its higher x on the right; the y
                                ' block below does the same.
                                If mh.wxx1 > Val((mh.CadData(i, 1))) Then
                                    mh.wxx1 = Val((mh.CadData(i, 1)))
                                End If
                                If mh.wxx2 < Val((mh.CadData(i, 3))) Then
                                    mh.wxx2 = Val((mh.CadData(i, 3)))
                                End If
                            Else
                                If mh.wxx1 > Val((mh.CadData(i, 3))) Then
                                    mh.wxx1 = Val((mh.CadData(i, 3)))
                                End If
                                If mh.wxx2 < Val((mh.CadData(i, 1))) Then
                                    mh.wxx2 = Val((mh.CadData(i, 1)))
                                End If
                            End If
                            'yyyyyyyyyyyyyyyyyyyyyyyyyyyyyyyyyyyyyyyyyy
                            If Val((mh.CadData(i, 2))) <= Val((mh.CadData(i, 4))) Then
                                If mh.wyy1 > Val((mh.CadData(i, 2))) Then
                                    mh.wyy1 = Val((mh.CadData(i, 2)))
                                End If
                                If mh.wyy2 < Val((mh.CadData(i, 4))) Then
                                    mh.wyy2 = Val((mh.CadData(i, 4)))
                                End If
                            Else
                                If mh.wyy1 > Val((mh.CadData(i, 4))) Then
                                    mh.wyy1 = Val((mh.CadData(i, 4)))
                                End If
                                If mh.wyy2 < Val((mh.CadData(i, 2))) Then
                                    mh.wyy2 = Val((mh.CadData(i, 2)))
                                End If
                            End If
                        End If
                        ' The box is drawn only when the fourth row arrives, so a group with fewer
                        ' than four matching rows never appears. For example, rows spanning x
                        ' 100–600 and y 200–500 give X=100, Y=200, Width=500, Height=300.
                        If hb = 4 Then
                            r1.X = Int((Val((mh.wxx1))))
                            r1.Y = Int((Val((mh.wyy1))))
                            r1.Width = Int(Math.Abs(Val((mh.wxx1)) - Val((mh.wxx2))))
                            r1.Height = Int(Math.Abs(Val((mh.wyy1)) - Val((mh.wyy2))))

                            bu1.Dispose()
                            ' Column 5 equal to 1 selects the yellowish fill; any other value
                            ' selects the greenish fill.
                            If mh.CadData(i, 5) = 1 Then
                                bu1 = New SolidBrush(ColorTranslator.FromOle(RGB(255, 255, 235)))
                            Else
                                bu1 = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 245)))
                            End If
                            ' The fill depends on the menu item, but the outline below is drawn
                            ' whether or not it is checked.
                            If 床入力時塗床表示ToolStripMenuItem.Checked Then
                                Me.CanvasGraphics.FillRectangle(bu1, r1)
                            End If

                            bu1.Dispose()
                            ' The brush is recreated in the outline colour so the label text below
                            ' matches the border.
                            bu1 = New SolidBrush(ColorTranslator.FromOle(RGB(51, 0, 204)))
                            hdn1.Dispose()
                            hdn1 = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
                            Me.CanvasGraphics.DrawRectangle(hdn1, r1)

                            If mh.CadData(i, 5) = 1 Then
                                strr = ml.ҹ()
                                ' The Y axis is flipped so the text is drawn upright, which is why
                                ' the centre y is negated below. The second ScaleTransform(1,-1)
                                ' undoes this, because two flips cancel.
                                Me.CanvasGraphics.ScaleTransform(1, -1)

                                kaku2X(1) = Int(((Val((mh.wxx1)) + Val((mh.wxx2))) / 2))
                                kaku2X(2) = Int(((Val((mh.wyy1)) + Val((mh.wyy2))) / 2))
                                ss = Me.CanvasGraphics.MeasureString(strr, Fnt, 3000, ssf)
                                ' The text is centred on the box. For example, centre (1000,2000)
                                ' with text measuring 400×200 gives nx=800 and ny=-2100.
                                ' Math.Round with 0 digits rounds halves to even.
                                nx = kaku2X(1) - System.Math.Round(ss.Width / 2, 0)
                                ny = -kaku2X(2) - System.Math.Round(ss.Height / 2, 0)
                                Me.CanvasGraphics.DrawString(strr, Fnt, bu1, nx, ny)
                                Me.CanvasGraphics.ScaleTransform(1, -1)
                            End If

                        End If
                    End If
                Next
            Next
        End If

        If mh.LineCount > 0 And mh.Kaku3Count > 0 Then
            For i3y = 1 To mh.Kaku3Count
                hb = 0
                For j = 1 To mh.LineCount
                    ' Triangle rows match on group, storey and type 51 only; column 11 is not
                    ' checked here.
                    If mh.CadData(j, 9) = i3y And _
                        mh.CadData(j, 8) = mh.Kaisu And _
                        mh.CadData(j, 0) = 51 Then
                        hb = hb + 1
                        If hb = 1 Then
                            ' The first row's start point is stored in slot 0 and again in slot 3,
                            ' but only slots 0–2 become polygon points.
                            ios(0) = CSng(mh.CadData(j, 1))
                            iot(0) = CSng(mh.CadData(j, 2))
                            ios(3) = CSng(mh.CadData(j, 1))
                            iot(3) = CSng(mh.CadData(j, 2))
                        ElseIf hb = 2 Then
                            ios(1) = CSng(mh.CadData(j, 1))
                            iot(1) = CSng(mh.CadData(j, 2))
                        Else
                            ' The third matching row supplies the last vertex and triggers drawing
                            ' of the filled triangle.
                            If hb = 3 Then
                                ios(2) = CSng(mh.CadData(j, 1))
                                iot(2) = CSng(mh.CadData(j, 2))
                            End If

                            For jj = 0 To 3
                                ' Int floors rather than truncates, so -2.5 becomes -3.
                                kaku3X(jj) = Int(Val((ios(jj))))
                                kaku3Y(jj) = Int(Val((iot(jj))))
                            Next

                            ReDim pnts(2)
                            pnts(0) = New Point(kaku3X(0), kaku3Y(0))
                            pnts(1) = New Point(kaku3X(1), kaku3Y(1))
                            pnts(2) = New Point(kaku3X(2), kaku3Y(2))

                            hdn1.Dispose()
                            bu1.Dispose()
                            If mh.CadData(j, 5) = 1 Then
                                hdn1 = New Pen(ColorTranslator.FromOle(RGB(255, 255, 235)))
                                bu1 = New SolidBrush(ColorTranslator.FromOle(RGB(255, 255, 235)))
                            Else
                                hdn1 = New Pen(ColorTranslator.FromOle(RGB(245, 255, 245)))
                                bu1 = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 245)))
                            End If
                            ' Unlike rectangles, triangles are filled regardless of the menu item.
                            ' For a simple three-point polygon, Winding and Alternate fill the
                            ' same area.
                            Me.CanvasGraphics.FillPolygon(bu1, pnts, FillMode.Winding)

                            hdn1.Dispose()
                            hdn1 = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
                            Me.CanvasGraphics.DrawPolygon(hdn1, pnts)

                            If mh.CadData(j, 5) = 1 Then
                                strr = ml.ҹ()
                                Me.CanvasGraphics.ScaleTransform(1, -1)

                                bu1.Dispose()
                                bu1 = New SolidBrush(ColorTranslator.FromOle(RGB(51, 0, 204)))

                                ' The label sits at the vertex average. For example, vertices
                                ' (0,0), (300,0) and (0,600) give (100,200).
                                kaku3X(0) = Int(((Val((ios(0))) + Val((ios(1))) + Val((ios(2)))) / 3))
                                kaku3Y(0) = Int(((Val((iot(0))) + Val((iot(1))) + Val((iot(2)))) / 3))
                                ss = Me.CanvasGraphics.MeasureString(strr, Fnt, 3000, ssf)
                                nx = kaku3X(0) - System.Math.Round(ss.Width / 2, 0)
                                ny = -kaku3Y(0) - System.Math.Round(ss.Height / 2, 0)
                                Me.CanvasGraphics.DrawString(strr, Fnt, bu1, nx, ny)
                                Me.CanvasGraphics.ScaleTransform(1, -1)
                            End If

                        End If
                    End If
                Next
            Next
        End If
        ' Releases whichever pen and brush objects were created last, along with the format and
        ' font.
        hdn1.Dispose()
        bu1.Dispose()
        ssf.Dispose()
        Fnt.Dispose()
    End Sub

    ''' <summary>
    ''' Draws every edge of both area types on the current storey with a one-unit grey dotted pen.
    ''' There is no group or column 11 filter, so rows that the fill pass skipped are still
    ''' outlined.
    ''' </summary>
    Private Sub DrawFloorAreaEdgesDotted()
        Dim i As Integer
        Dim j As Integer
        Dim line3(4) As Integer
        Dim dpn As Pen

        dpn = New Pen(ColorTranslator.FromOle(RGB(100, 100, 100)))

        ' Exiting early still disposes the pen before returning.
        If mh.LineCount = 0 Then
            dpn.Dispose()
            Exit Sub
        End If

        For i = 1 To mh.LineCount
            If mh.CadData(i, 8) = mh.Kaisu AndAlso
            (mh.CadData(i, 0) = 21 Or
            mh.CadData(i, 0) = 51) Then
                For j = 1 To 4
                    ' Columns 1–4 hold the x1, y1, x2, y2 endpoints, floored to whole units.
                    line3(j) = Int(Val((mh.CadData(i, j))))
                Next
                dpn.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                Me.CanvasGraphics.DrawLine(dpn, line3(1), line3(2), line3(3), line3(4))
            End If
        Next
        dpn.Dispose()
    End Sub
    ''' <summary>
    ''' Strokes rows of type 11 on the current storey with a red pen 60 units wide.
    ''' </summary>
    Private Sub DrawJogaiKeijoRed()
        Dim i As Integer
        Dim j As Integer
        Dim line3(4) As Integer
        Dim dpn As Pen

        dpn = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
        dpn.Width = 60

        ' The guard uses <=, so a negative LineCount also returns without drawing.
        If mh.LineCount <= 0 Then
            dpn.Dispose()
            Exit Sub
        End If

        For i = 1 To mh.LineCount
            If mh.CadData(i, 8) = mh.Kaisu And
            mh.CadData(i, 0) = 11 Then
                For j = 1 To 4
                    line3(j) = Int(Val((mh.CadData(i, j))))
                Next
                Me.CanvasGraphics.DrawLine(dpn, line3(1), line3(2), line3(3), line3(4))
            End If
        Next
        dpn.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the wall lines of the current storey 40 units wide, in the same pale colour as the
    ''' initial area brush in DrawRectTriFloorAreas.
    ''' </summary>
    Private Sub DrawJogaiKeijoPale()
        Dim i As Integer, ii As Integer
        Dim line3(4) As Integer
        Dim dpn As Pen

        dpn = New Pen(ColorTranslator.FromOle(RGB(245, 255, 255)))
        dpn.Width = 40

        If mh.LineCount <= 0 Then
            dpn.Dispose()
            Exit Sub
        End If

        For i = 1 To mh.LineCount
            If mh.CadData(i, 8) = mh.Kaisu And
            mh.CadData(i, 0) = 11 Then
                For ii = 1 To 4
                    line3(ii) = Int(Val((mh.CadData(i, ii))))
                Next
                Me.CanvasGraphics.DrawLine(dpn, line3(1), line3(2), line3(3), line3(4))
            End If
        Next
        dpn.Dispose()
    End Sub
    ''' <summary>
    ''' Strokes the same type 11 rows in white. The width is 80 when WorkSentakuSyile equals 4 and
    ''' 40 otherwise, so at 80 it fully covers a 60-unit red stroke drawn earlier over the same
    ''' line.
    ''' </summary>
    Private Sub DrawJogaiKeijoWhite()
        Dim i As Integer, ii As Integer
        Dim line3(4) As Integer
        Dim dpn As Pen

        dpn = New Pen(ColorTranslator.FromOle(RGB(255, 255, 255)))
        If mh.WorkSentakuSyile = 4 Then
            dpn.Width = 80
        Else
            dpn.Width = 40
        End If

        If mh.LineCount <= 0 Then
            dpn.Dispose()
            Exit Sub
        End If

        For i = 1 To mh.LineCount
            If mh.CadData(i, 8) = mh.Kaisu And
            mh.CadData(i, 0) = 11 Then
                For ii = 1 To 4
                    line3(ii) = Int(Val((mh.CadData(i, ii))))
                Next
                Me.CanvasGraphics.DrawLine(dpn, line3(1), line3(2), line3(3), line3(4))
            End If
        Next
        dpn.Dispose()
    End Sub

    ''' <summary>
    ''' Strokes type 11 rows in white for storey k, which may be the storey below or above the
    ''' current one instead of Kaisu.
    ''' </summary>
    Private Sub DrawJogaiKeijoOfChosenStorey()
        Dim i As Integer, ii As Integer, k As Integer
        Dim line3(4) As Integer
        Dim dpn As Pen

        dpn = New Pen(ColorTranslator.FromOle(RGB(255, 255, 255)))
        dpn.Width = 40

        ' When iqj is 2 and iqi is False, the radio buttons choose Kaisu-1 or Kaisu+1; in every
        ' other case the current storey is used.
        If iqj = 2 And iqi = False Then
            If RadioButton下階.Checked Then
                k = mh.Kaisu - 1
            ElseIf RadioButton上階.Checked Then
                k = mh.Kaisu + 1
            End If
        Else
            k = mh.Kaisu
        End If


        If mh.LineCount <= 0 Then
            dpn.Dispose()
            Exit Sub
        End If

        For i = 1 To mh.LineCount
            ' Filtering on k instead of Kaisu is the only difference from DrawJogaiKeijoPale's
            ' loop, apart from the pen colour.
            If mh.CadData(i, 8) = k And
            mh.CadData(i, 0) = 11 Then
                For ii = 1 To 4
                    line3(ii) = Int(Val((mh.CadData(i, ii))))
                Next
                Me.CanvasGraphics.DrawLine(dpn, line3(1), line3(2), line3(3), line3(4))
            End If
        Next
        dpn.Dispose()
    End Sub
End Class
