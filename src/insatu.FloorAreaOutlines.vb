Partial Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the floor areas onto g in four passes: rectangles built from the bounding box of four
    ''' lines, four-corner polygons, three-corner polygons, and outlines of 3 to 30 points. Each
    ''' shape is filled white unless GRIDinsatuCHK is set, then outlined with a 20-unit pen, blue
    ''' when colour printing is ticked and black otherwise. A group with too few lines draws
    ''' nothing. Besides drawing, it writes the rectangle bounds, SitumeiHyoji, btv, and columns 7
    ''' and 10 of three-corner lines back to shared state.
    ''' </summary>
    Private Sub 図要素描画20(ByVal g As System.Drawing.Graphics)
        ' d holds outline vertices at rows 1 to 30, with x in column 1 and y in column 2. Row 0
        ' and columns 0, 3 and 4 are never written. It is not cleared between groups, but only the
        ' first wCD rows are read for a group.
        Dim d(30, 4) As Object
        ' x1 and y1 receive the floored corner coordinates for the four-corner and three-corner
        ' passes. The three-corner pass fills only indices 0 to 2, so index 3 may still hold a
        ' value from the four-corner pass, which that pass does not read.
        Dim x1(3) As Single
        Dim y1(3) As Single
        ' yuka is a value-type Rectangle reused by every rectangle group. All four of its fields
        ' are overwritten at a group's fourth line before anything is drawn, so no earlier group's
        ' size carries into a later one.
        Dim yuka As System.Drawing.Rectangle

        ' Every drawing tool here follows the same cycle: the held object is disposed, a new one
        ' is created for the next shape, and whatever is held at the end is disposed once after
        ' the last pass. This first black pen, and the black brush below, only start that cycle
        ' and are replaced before any shape is drawn.
        Dim wPen As System.Drawing.Pen 'Pen.Dispose(変数名)
        wPen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim wBrush As System.Drawing.SolidBrush 'Brush.Dispose(変数名)
        wBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        ' The hatch brush paints black forward-diagonal lines on a white background, so an area it
        ' covers shows stripes rather than plain white.
        Dim wHb As System.Drawing.Drawing2D.HatchBrush '面塗りつぶし用
        ' wCD counts the matching lines seen so far in the current group. Its value decides which
        ' corner a line supplies and when the shape is drawn.
        Dim wCD As Integer
        wHb = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.ForwardDiagonal, Color.Black, Color.White)

        Dim wパス(2) As System.Drawing.Point '移動先・始点1・始点2
        wパス(0) = New System.Drawing.Point(-3000, -3000)
        wパス(1) = New System.Drawing.Point(-1000, -3000)
        wパス(2) = New System.Drawing.Point(-2500, -500)
        Dim aryPoint() As System.Drawing.Point = wパス

        Dim wKAKU As String = ""

        ' The rectangle pass and the four-corner pass share this guard. With And, both counts are
        ' evaluated. A negative count passes the test but leaves the For loops empty, so nothing
        ' is drawn.
        If mh.LineCount <> 0 And mh.Kaku4Count <> 0 Then '軸芯群が１以上で且つ作図データが１以上の時
            ' Each group number is matched by scanning the whole line table, so the work grows as
            ' group count times line count. Lines whose column 9 is outside 1 to Kaku4Count are
            ' never drawn by this pass.
            For dd1 = 1 To mh.Kaku4Count
                ' Resetting before each scan makes every group count its own lines from 1. Without
                ' the reset, a group would continue the previous group's count, and its lines
                ' would be taken as the wrong corners or skipped.
                wCD = 0
                ' Each scan runs over rows 1 to LineCount, and no pass in this method reads row 0
                ' of CadData.
                For cnt1 = 1 To mh.LineCount
                    ' A line joins group dd1 only when column 9 equals the loop counter exactly. A
                    ' line whose group number is 0, or is not a whole number, is matched by no
                    ' group in this pass.
                    If mh.CadData(cnt1, 9) = dd1 And mh.CadData(cnt1, 0) = 2 And mh.CadData(cnt1, 11) = 0 Then '作図データなら
                        '柱長さ指定なしの場合
                        wCD = wCD + 1
                        ' The first line of a group starts the bounding box, and lines two to four
                        ' widen it. Only the endpoints matter, not their order. Any line past the
                        ' fourth is ignored, and a group with fewer than four lines never reaches
                        ' the draw.
                        If wCD = 1 Then
                            ' The first line seeds the box, and its two x ends are stored smaller
                            ' first whatever order they were entered in. For example, x values of
                            ' 500 and 100 give wxx1 100 and wxx2 500.
                            If mh.CadData(cnt1, 1) <= mh.CadData(cnt1, 3) Then '未入力だったらx座標は大小
                                ' The running box lives in mh's fields rather than locals, so the
                                ' bounds of the last completed group stay there after this method
                                ' returns.
                                mh.wxx1 = Val(mh.CadData(cnt1, 1))
                                ' A group with only one to three lines still writes these fields
                                ' but is never drawn. After the call they hold the box of the last
                                ' group, in loop order, that had any rectangle line, and that
                                ' group may be incomplete.
                                mh.wxx2 = Val(mh.CadData(cnt1, 3))
                            Else
                                mh.wxx2 = Val(mh.CadData(cnt1, 1))
                                mh.wxx1 = Val(mh.CadData(cnt1, 3))
                            End If
                            ' The y ends are ordered the same way but separately from x, so the
                            ' box corners need not come from one endpoint. A line from (500, 100)
                            ' to (100, 900) gives x 100 to 500 and y 100 to 900.
                            If mh.CadData(cnt1, 2) <= mh.CadData(cnt1, 4) Then 'y座標も大小
                                mh.wyy1 = Val(mh.CadData(cnt1, 2))
                                mh.wyy2 = Val(mh.CadData(cnt1, 4))

                            Else
                                mh.wyy2 = Val(mh.CadData(cnt1, 2))
                                mh.wyy1 = Val(mh.CadData(cnt1, 4))

                            End If
                        ElseIf wCD = 2 Or wCD = 3 Or wCD = 4 Then
                            ' The ordering test compares the raw cell values, while the stored
                            ' values go through Val. Val reads leading digits and gives 0 for text
                            ' with none, so a non-numeric cell becomes 0 here without raising an
                            ' error.
                            If mh.CadData(cnt1, 1) <= mh.CadData(cnt1, 3) Then 'x座標
                                ' From the second line on, the box only grows. Each endpoint is
                                ' checked against the current minimum and maximum, so a line lying
                                ' inside the box changes nothing.
                                If mh.wxx1 > Val(mh.CadData(cnt1, 1)) Then
                                    ' The smaller end can only lower the minimum and the larger
                                    ' end can only raise the maximum, so each end is checked
                                    ' against a single bound. For example, a box of 100 to 500 and
                                    ' a line from 50 to 300 lower wxx1 to 50 and leave wxx2 at
                                    ' 500.
                                    mh.wxx1 = Val(mh.CadData(cnt1, 1))
                                End If
                                If mh.wxx2 < Val(mh.CadData(cnt1, 3)) Then
                                    mh.wxx2 = Val(mh.CadData(cnt1, 3))
                                End If
                            Else
                                ' This line was entered from right to left, so column 3 is the
                                ' smaller end and column 1 the larger. The branch mirrors the one
                                ' above.
                                If mh.wxx1 > Val(mh.CadData(cnt1, 3)) Then
                                    mh.wxx1 = Val(mh.CadData(cnt1, 3))
                                End If
                                If mh.wxx2 < Val(mh.CadData(cnt1, 1)) Then
                                    mh.wxx2 = Val(mh.CadData(cnt1, 1))
                                End If
                            End If
                            ' The y bounds grow by the same rule, checked independently of x.
                            If mh.CadData(cnt1, 2) <= mh.CadData(cnt1, 4) Then 'y座標
                                If mh.wyy1 > Val(mh.CadData(cnt1, 2)) Then
                                    mh.wyy1 = Val(mh.CadData(cnt1, 2))
                                End If
                                If mh.wyy2 < Val(mh.CadData(cnt1, 4)) Then
                                    mh.wyy2 = Val(mh.CadData(cnt1, 4))
                                End If
                            Else
                                ' Mirror case for y, where column 4 holds the lower end.
                                If mh.wyy1 > Val(mh.CadData(cnt1, 4)) Then
                                    mh.wyy1 = Val(mh.CadData(cnt1, 4))
                                End If
                                If mh.wyy2 < Val(mh.CadData(cnt1, 2)) Then
                                    mh.wyy2 = Val(mh.CadData(cnt1, 2))
                                End If
                            End If

                            ' The rectangle is drawn as soon as the fourth line is met, while the
                            ' scan over the remaining rows goes on. Later matching lines only push
                            ' wCD past 4 and reach neither branch.
                            If wCD = 4 Then '最後にxywdhの決定
                                ' The origin is the floored minimum corner. For example, wxx1
                                ' -100.5 and wyy1 200.9 give X -101 and Y 200.
                                yuka.X = Int(Val(mh.wxx1)) : yuka.Y = Int(Val(mh.wyy1))
                                ' X uses the floored left edge, but Width floors the unrounded
                                ' span, so the right edge can fall one unit short. For example,
                                ' 100.7 to 500.2 gives X 100 and Width Int(399.5) = 399, a right
                                ' edge of 499 rather than 500. The min/max ordering above already
                                ' keeps the spans non-negative, and Abs keeps them so.
                                yuka.Width = Int(Math.Abs(Val(mh.wxx1) - Val(mh.wxx2)))
                                ' For a box from the four lines spanning 0 to 1000 in x and 0 to
                                ' 600 in y, the rectangle is X 0, Y 0, Width 1000, Height 600.
                                yuka.Height = Int(Math.Abs(Val(mh.wyy1) - Val(mh.wyy2)))

                                ' The previous brush is released before a new white one replaces
                                ' it, so only one brush object is held at a time.
                                wBrush.Dispose()
                                wBrush = New SolidBrush(Color.White)        '塗りつぶしブラシのクリア
                                ' The white fill covers anything drawn earlier in the same area.
                                ' The passes run rectangles, four-corner, three-corner, then
                                ' outlines, so where shapes overlap a later one hides the earlier
                                ' one. The fill has to come before the outline, or it would cover
                                ' the inner half of the stroke.
                                If mh.GRIDinsatuCHK = False Then
                                    ' In grid-only mode the fill is skipped, so shapes drawn
                                    ' earlier stay visible inside this rectangle.
                                    g.FillRectangle(wBrush, yuka)          'お絵描き
                                End If
                                ' Both branches take the same steps, an optional hatch and then a
                                ' 20-unit outline. They differ only in the outline colour.
                                If Checkカラー印刷.Checked Then
                                    ' Only the fourth line's column 5 decides the hatching; the
                                    ' first three lines' attributes are not looked at. The hatch
                                    ' does not test the grid-only flag, so it is still printed
                                    ' when the white fill is skipped.
                                    If mh.CadData(cnt1, 5) = ml.ҹ() And mh.BalPriChk = False Then '202234
                                        ' The brush is rebuilt with the same style and colours it
                                        ' was created with, so every hatched rectangle looks the
                                        ' same.
                                        wHb.Dispose()
                                        wHb = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.ForwardDiagonal, Color.Black, Color.White)
                                        ' The hatch goes on after the white fill, so the fill does
                                        ' not erase it, and before the outline, so the outline
                                        ' stays on top.
                                        g.FillRectangle(wHb, yuka)
                                    End If
                                    ' RGB packs red in the low byte: 51 + 204 × 65536 = 13369395.
                                    ' FromOle reads it back the same way, giving red 51, green 0,
                                    ' blue 204.
                                    wBrush.Dispose() : wPen.Dispose()
                                    wBrush = New SolidBrush(ColorTranslator.FromOle(RGB(51, 0, 204)))
                                    wPen = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
                                    ' The pen width is in the same world units as the coordinates
                                    ' and is scaled by the Graphics transform along with them.
                                    ' DrawRectangle centres the stroke on the edge, so 10 units
                                    ' fall inside the area and 10 outside.
                                    wPen.Width = 20.0F
                                    g.DrawRectangle(wPen, yuka)            'お絵描き
                                Else
                                    ' The hatch test is the same as in the colour branch, so a
                                    ' hatched area is striped whether or not colour printing is
                                    ' on. Only the outline turns black.
                                    If mh.CadData(cnt1, 5) = ml.ҹ() And mh.BalPriChk = False Then
                                        wHb.Dispose()
                                        wHb = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.ForwardDiagonal, Color.Black, Color.White)
                                        g.FillRectangle(wHb, yuka)
                                    End If
                                    wBrush.Dispose() : wPen.Dispose()
                                    wBrush = New SolidBrush(Color.Black)
                                    ' Width 20 matches the colour branch, so the two print modes
                                    ' give the same line weight.
                                    wPen = New Pen(Brushes.Black)
                                    wPen.Width = 20.0F
                                    g.DrawRectangle(wPen, yuka)            'お絵描き
                                End If
                            End If
                        End If
                    End If
                Next cnt1
            Next dd1

            '============================================================

            For dd1 = 1 To mh.Kaku4Count
                ' This is the same reset as in the rectangle pass, so each four-corner group
                ' counts from 1.
                wCD = 0
                For cnt1 = 1 To mh.LineCount
                    ' The same group numbers 1 to Kaku4Count are read again. Column 11 decides the
                    ' kind: 0 gives the bounding rectangle above, any other value gives a polygon
                    ' through the lines' start points here.
                    If mh.CadData(cnt1, 9) = dd1 And mh.CadData(cnt1, 0) = 2 And mh.CadData(cnt1, 11) <> 0 Then 'てきとう
                        ' Lines are counted only when all three tests hold. A rectangle-kind line
                        ' with the same group number does not shift this count.
                        wCD = wCD + 1
                        ' Corners come from the matching lines in table order: the first match
                        ' gives corner 0, the second corner 1, and so on.
                        If wCD = 1 Then
                            ' Only each line's start point (columns 1 and 2) is used; end points
                            ' are not read. CDbl throws InvalidCastException on text that is not a
                            ' number, unlike the Val calls elsewhere, which return 0.
                            bsl(0) = CDbl(mh.CadData(cnt1, 1))
                            ' bsl and bsm are not declared in this method, so the corners written
                            ' here remain after the call. The three-corner pass below writes the
                            ' same slots.
                            bsm(0) = CDbl(mh.CadData(cnt1, 2))
                            ' Slot 4 repeats the first corner. The drawing below uses only slots 0
                            ' to 3.
                            bsl(4) = CDbl(mh.CadData(cnt1, 1))
                            bsm(4) = CDbl(mh.CadData(cnt1, 2))

                            ' bqa rows 0 to 3 keep the corners as the raw cells, unconverted,
                            ' alongside the Double copies in bsl and bsm. Like those arrays, they
                            ' persist after the call.
                            bqa(0, 0) = mh.CadData(cnt1, 1)
                            bqa(0, 1) = mh.CadData(cnt1, 2)

                        ElseIf wCD = 2 Then
                            ' A group of only two lines stops after this branch and is not drawn.
                            ' bsl and bsm still keep its first two corners.
                            bsl(1) = CDbl(mh.CadData(cnt1, 1))
                            bsm(1) = CDbl(mh.CadData(cnt1, 2))

                            bqa(1, 0) = mh.CadData(cnt1, 1)
                            bqa(1, 1) = mh.CadData(cnt1, 2)

                        ElseIf wCD = 3 Then
                            ' A group of exactly three lines also ends without drawing, because
                            ' the draw sits in the branch for the fourth line onward.
                            bsl(2) = CDbl(mh.CadData(cnt1, 1))
                            bsm(2) = CDbl(mh.CadData(cnt1, 2))

                            bqa(2, 0) = mh.CadData(cnt1, 1)
                            bqa(2, 1) = mh.CadData(cnt1, 2)

                        Else
                            ' Every line from the fourth on reaches this branch, but only the
                            ' fourth stores a corner. Each later line in the group draws the same
                            ' four corners again.
                            If wCD = 4 Then
                                ' The fourth line completes the corners, and the shape is drawn in
                                ' the same step.
                                bsl(3) = CDbl(mh.CadData(cnt1, 1))
                                bsm(3) = CDbl(mh.CadData(cnt1, 2))

                                ' bqa row 3 completes the raw copy of this group's four corners.
                                bqa(3, 0) = mh.CadData(cnt1, 1)
                                bqa(3, 1) = mh.CadData(cnt1, 2)
                            End If

                            ' Int floors toward negative infinity, so −0.5 becomes −1, not 0. The
                            ' result is kept in a Single, which holds whole numbers exactly only
                            ' up to 16,777,216.
                            For ys1 = 0 To 3
                                ' For example, 1200.75 gives 1200 and -0.25 gives -1.
                                x1(ys1) = Int(Val(bsl(ys1)))
                                y1(ys1) = Int(Val(bsm(ys1)))
                            Next ys1
                            ' The fill is always white; only the outline colour depends on colour
                            ' printing.
                            wBrush.Dispose() : wPen.Dispose()
                            If Checkカラー印刷.Checked Then
                                wBrush = New SolidBrush(Color.White)
                                ' With colour printing on, the four-corner outline uses the same
                                ' RGB(51, 0, 204) as the rectangle outlines.
                                wPen = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
                                wPen.Width = 20.0F
                            Else
                                wBrush = New SolidBrush(Color.White)
                                wPen = New Pen(Brushes.Black)
                                wPen.Width = 20.0F
                            End If
                            ' Solid is already a new pen's dash style, so this line restates it.
                            ' The setting applies in both colour branches.
                            wPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid

                            ' A new four-element array is allocated each time this branch runs, so
                            ' a later group never shares points with an earlier one.
                            Dim wパス2(3) As System.Drawing.Point
                            ' Corners are taken in table order, so a group's lines must be stored
                            ' going around the shape. Otherwise the outline crosses itself. CInt
                            ' throws OverflowException for a coordinate outside the Integer range.
                            wパス2(0) = New System.Drawing.Point(CInt(x1(0)), CInt(y1(0)))
                            wパス2(1) = New System.Drawing.Point(CInt(x1(1)), CInt(y1(1)))
                            wパス2(2) = New System.Drawing.Point(CInt(x1(2)), CInt(y1(2)))
                            wパス2(3) = New System.Drawing.Point(CInt(x1(3)), CInt(y1(3)))
                            ' aryPoint2 is a second reference to the same array, not a copy.
                            Dim aryPoint2() As System.Drawing.Point = wパス2    'wパス2をaryPoint（ポイントの配列へ代入）
                            If mh.GRIDinsatuCHK = False Then
                                ' FillPolygon here uses the alternate fill mode by default. That
                                ' mode leaves unfilled any region enclosed an even number of
                                ' times, such as the centre of a five-point star given in star
                                ' order.
                                g.FillPolygon(wBrush, aryPoint2)               'お絵描き
                            End If
                            ' The outline is drawn even in grid-only mode; only the fill is
                            ' skipped.
                            g.DrawPolygon(wPen, aryPoint2)                 'お絵描き

                        End If
                    End If
                Next cnt1

            Next dd1

        End If

        ' This pass stands apart from the one above. It runs whenever there are three-corner
        ' groups, even if Kaku4Count is 0, and it draws after every four-corner shape.
        If mh.LineCount > 0 And mh.Kaku3Count > 0 Then '軸芯群が1以上で且つ作図データが１以上の時
            ' Group numbers 1 to Kaku3Count are matched against column 9 again, so a four-corner
            ' group and a three-corner group may share a number. Column 0 keeps them apart.
            For dd1 = 1 To mh.Kaku3Count '量ループ
                wCD = 0
                For cnt1 = 1 To mh.LineCount

                    ' Three-corner groups are type 5 in column 0 and numbered 1 to Kaku3Count in
                    ' column 9. Unlike the four-corner pass, there is no column 11 test here.
                    If mh.CadData(cnt1, 9) = dd1 And mh.CadData(cnt1, 0) = 5 Then
                        wCD = wCD + 1
                        ' The first matching line gives corner 0 of the triangle.
                        If wCD = 1 Then
                            bsl(0) = CDbl(mh.CadData(cnt1, 1))
                            bsm(0) = CDbl(mh.CadData(cnt1, 2))
                            ' Slot 3 repeats the first corner. Only slots 0 to 2 are drawn.
                            bsl(3) = CDbl(mh.CadData(cnt1, 1))
                            bsm(3) = CDbl(mh.CadData(cnt1, 2))

                            ' Printing writes back into the shared table. Every line of a
                            ' three-corner group, including those after the third, gets 7 in
                            ' column 7 and 8 in column 10. These values outlive this call, so the
                            ' table is not left as it was found.
                            mh.CadData(cnt1, 7) = 7 : mh.CadData(cnt1, 10) = 8

                        ElseIf wCD = 2 Then
                            ' The second line gives corner 1. A group that stops at two lines is
                            ' still marked in columns 7 and 10 but is never drawn.
                            bsl(1) = CDbl(mh.CadData(cnt1, 1))
                            bsm(1) = CDbl(mh.CadData(cnt1, 2))

                            mh.CadData(cnt1, 7) = 7 : mh.CadData(cnt1, 10) = 8

                        Else
                            ' Every line from the third on reaches this branch, but only the third
                            ' stores a corner. Later lines in the group repeat the same triangle
                            ' and are marked in columns 7 and 10 like the rest.
                            If wCD = 3 Then
                                ' The third line completes the triangle, and the draw below runs
                                ' in the same step.
                                bsl(2) = CDbl(mh.CadData(cnt1, 1))
                                bsm(2) = CDbl(mh.CadData(cnt1, 2))
                            End If

                            mh.CadData(cnt1, 7) = 7 : mh.CadData(cnt1, 10) = 8 '2122

                            ' btv and SitumeiHyoji are overwritten by every line that reaches this
                            ' point. After the loops they hold the values of the last such line in
                            ' table order.
                            btv = mh.CadData(cnt1, 5) '文字列（属性）
                            ' Column 14 goes to SitumeiHyoji in the same way. The outline pass
                            ' further down also writes this field from each group's first line, so
                            ' when any outline group has a line, its value replaces the one left
                            ' here.
                            mh.SitumeiHyoji = mh.CadData(cnt1, 14)

                            ' Only corners 0 to 2 are floored. x1(3) and y1(3) keep whatever the
                            ' four-corner pass left and are not read here.
                            For ys1 = 0 To 2
                                x1(ys1) = Int(Val(bsl(ys1)))
                                y1(ys1) = Int(Val(bsm(ys1)))
                            Next ys1

                            ' The fill and outline tools are rebuilt for every triangle drawn,
                            ' including the repeats drawn for lines after the third.
                            wBrush.Dispose() : wPen.Dispose()
                            If Checkカラー印刷.Checked Then
                                wBrush = New SolidBrush(Color.White)
                                ' With colour printing on, the triangle gets the same RGB(51, 0,
                                ' 204) outline as the other passes.
                                wPen = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
                                wPen.Width = 20.0F
                            Else
                                wBrush = New SolidBrush(Color.White)
                                wPen = New Pen(Brushes.Black)
                                wPen.Width = 20.0F
                            End If
                            wPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid

                            ' Triangle corners are built exactly like the four-corner ones, from
                            ' the floored Singles in x1 and y1.
                            Dim wパス2(2) As System.Drawing.Point
                            wパス2(0) = New System.Drawing.Point(CInt(x1(0)), CInt(y1(0)))
                            wパス2(1) = New System.Drawing.Point(CInt(x1(1)), CInt(y1(1)))
                            wパス2(2) = New System.Drawing.Point(CInt(x1(2)), CInt(y1(2)))
                            Dim aryPoint2() As System.Drawing.Point = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                            ' Grid-only mode skips the white fill here too, so shapes beneath the
                            ' triangle stay visible.
                            If mh.GRIDinsatuCHK = False Then
                                g.FillPolygon(wBrush, aryPoint2)              'お絵描き
                            End If
                            g.DrawPolygon(wPen, aryPoint2)               'お絵描き

                        End If
                    End If
                Next cnt1
            Next dd1
        End If
        '============================================================

        Dim dx12 As Single, dy12 As Single
        ' This pass is guarded only by LineCount and TakakuYukaCount, so it runs whether or not
        ' the earlier passes found anything.
        If mh.LineCount > 0 And mh.TakakuYukaCount > 0 Then '線が１以上で且つ高line群（高さ上限)が１以上で
            ' Outline groups are numbered 1 to TakakuYukaCount in column 9, the same column the
            ' other passes use.
            For dd1 = 1 To mh.TakakuYukaCount
                ' Reset per group. A group whose lines all fail the tests leaves wCD at 0 and
                ' draws nothing.
                wCD = 0
                For cnt1 = 1 To mh.LineCount '総ライン回数　7-15

                    ' Outline points are type 500. Each matching line gives one vertex from its
                    ' columns 1 and 2, floored with Int.
                    If mh.CadData(cnt1, 9) = dd1 And mh.CadData(cnt1, 0) = 500 Then
                        ' wCD is both the point count and the row of d that receives this point,
                        ' so the first point goes to row 1, never row 0.
                        wCD = wCD + 1
                        ' This jump has to come before the store below, because d's first index
                        ' stops at 30 and a 31st point would land outside the array. Taking it
                        ' skips the whole outline, so a group of 31 or more points prints nothing
                        ' at all rather than a clipped shape, and the group's remaining lines are
                        ' not read.
                        If wCD = 31 Then
                            GoTo NextYuka
                        End If
                        ' cnt3 is the column on both sides, so CadData column 1 goes to d column 1
                        ' and column 2 to d column 2. For example, values of 1200.6 and -300.2
                        ' store 1200 and -301.
                        For cnt3 = 1 To 2
                            d(wCD, cnt3) = Int(Val(mh.CadData(cnt1, cnt3)))
                        Next cnt3

                        ' Columns 5, 14, 12 and 13 are taken from the group's first line only, and
                        ' later lines' values in those columns are ignored. If a group has no
                        ' lines, these keep the values from the previous group.
                        If wCD = 1 Then '屋根高さ、紙のタイプ、描画切替
                            wKAKU = mh.CadData(cnt1, 5)
                            ' SitumeiHyoji is a shared field, so each outline group's first line
                            ' overwrites the value left by the three-corner pass or by the
                            ' previous outline group.
                            mh.SitumeiHyoji = mh.CadData(cnt1, 14)
                            ' Assigning a cell to a Single converts it implicitly, so text that is
                            ' not a number throws InvalidCastException here.
                            dx12 = mh.CadData(cnt1, 12) : dy12 = mh.CadData(cnt1, 13)
                        End If
                    End If
                Next cnt1 '16-24

                ' Groups of one or two points are not drawn, because a polygon needs at least
                ' three. Every count from 3 to 30 has its own branch below, so aryPoint is always
                ' replaced before drawing. Vertices follow the table order of the lines, and
                ' DrawPolygon closes the shape from the last point back to the first, so the table
                ' need not repeat the start point.
                If wCD >= 3 Then
                    ' Each branch copies rows 1 to wCD of d into a new array of exactly wCD
                    ' points, shifted down by one: d row 1 goes to index 0 and d row wCD to index
                    ' wCD - 1.
                    If wCD = 3 Then
                        Dim wパス2(2) As System.Drawing.Point
                        ' d holds boxed Double results of Int, and they are converted to Integer
                        ' late-bound. A value outside the Integer range throws OverflowException
                        ' here.
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        ' aryPoint now refers to this new array. The next group replaces it again
                        ' before drawing.
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 4 Then
                        ' For a square entered as (0, 0), (1000, 0), (1000, 1000), (0, 1000), this
                        ' branch yields those four points in that order.
                        Dim wパス2(3) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 5 Then
                        ' From here on, each branch differs from the one before only by one more
                        ' point, taken from the next row of d.
                        Dim wパス2(4) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 6 Then

                        Dim wパス2(5) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 7 Then
                        Dim wパス2(6) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 8 Then
                        Dim wパス2(7) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 9 Then
                        Dim wパス2(8) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 10 Then
                        Dim wパス2(9) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        wパス2(9) = New System.Drawing.Point(d(10, 1), d(10, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 11 Then
                        Dim wパス2(10) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        wパス2(9) = New System.Drawing.Point(d(10, 1), d(10, 2))
                        wパス2(10) = New System.Drawing.Point(d(11, 1), d(11, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 12 Then
                        Dim wパス2(11) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        wパス2(9) = New System.Drawing.Point(d(10, 1), d(10, 2))
                        wパス2(10) = New System.Drawing.Point(d(11, 1), d(11, 2))
                        wパス2(11) = New System.Drawing.Point(d(12, 1), d(12, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 13 Then
                        Dim wパス2(12) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        wパス2(9) = New System.Drawing.Point(d(10, 1), d(10, 2))
                        wパス2(10) = New System.Drawing.Point(d(11, 1), d(11, 2))
                        wパス2(11) = New System.Drawing.Point(d(12, 1), d(12, 2))
                        wパス2(12) = New System.Drawing.Point(d(13, 1), d(13, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 14 Then
                        Dim wパス2(13) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        wパス2(9) = New System.Drawing.Point(d(10, 1), d(10, 2))
                        wパス2(10) = New System.Drawing.Point(d(11, 1), d(11, 2))
                        wパス2(11) = New System.Drawing.Point(d(12, 1), d(12, 2))
                        wパス2(12) = New System.Drawing.Point(d(13, 1), d(13, 2))
                        wパス2(13) = New System.Drawing.Point(d(14, 1), d(14, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 15 Then
                        Dim wパス2(14) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        wパス2(9) = New System.Drawing.Point(d(10, 1), d(10, 2))
                        wパス2(10) = New System.Drawing.Point(d(11, 1), d(11, 2))
                        wパス2(11) = New System.Drawing.Point(d(12, 1), d(12, 2))
                        wパス2(12) = New System.Drawing.Point(d(13, 1), d(13, 2))
                        wパス2(13) = New System.Drawing.Point(d(14, 1), d(14, 2))
                        wパス2(14) = New System.Drawing.Point(d(15, 1), d(15, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 16 Then
                        Dim wパス2(15) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        wパス2(9) = New System.Drawing.Point(d(10, 1), d(10, 2))
                        wパス2(10) = New System.Drawing.Point(d(11, 1), d(11, 2))
                        wパス2(11) = New System.Drawing.Point(d(12, 1), d(12, 2))
                        wパス2(12) = New System.Drawing.Point(d(13, 1), d(13, 2))
                        wパス2(13) = New System.Drawing.Point(d(14, 1), d(14, 2))
                        wパス2(14) = New System.Drawing.Point(d(15, 1), d(15, 2))
                        wパス2(15) = New System.Drawing.Point(d(16, 1), d(16, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 17 Then
                        Dim wパス2(16) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        wパス2(9) = New System.Drawing.Point(d(10, 1), d(10, 2))
                        wパス2(10) = New System.Drawing.Point(d(11, 1), d(11, 2))
                        wパス2(11) = New System.Drawing.Point(d(12, 1), d(12, 2))
                        wパス2(12) = New System.Drawing.Point(d(13, 1), d(13, 2))
                        wパス2(13) = New System.Drawing.Point(d(14, 1), d(14, 2))
                        wパス2(14) = New System.Drawing.Point(d(15, 1), d(15, 2))
                        wパス2(15) = New System.Drawing.Point(d(16, 1), d(16, 2))
                        wパス2(16) = New System.Drawing.Point(d(17, 1), d(17, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 18 Then
                        Dim wパス2(17) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        wパス2(9) = New System.Drawing.Point(d(10, 1), d(10, 2))
                        wパス2(10) = New System.Drawing.Point(d(11, 1), d(11, 2))
                        wパス2(11) = New System.Drawing.Point(d(12, 1), d(12, 2))
                        wパス2(12) = New System.Drawing.Point(d(13, 1), d(13, 2))
                        wパス2(13) = New System.Drawing.Point(d(14, 1), d(14, 2))
                        wパス2(14) = New System.Drawing.Point(d(15, 1), d(15, 2))
                        wパス2(15) = New System.Drawing.Point(d(16, 1), d(16, 2))
                        wパス2(16) = New System.Drawing.Point(d(17, 1), d(17, 2))
                        wパス2(17) = New System.Drawing.Point(d(18, 1), d(18, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 19 Then
                        Dim wパス2(18) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        wパス2(9) = New System.Drawing.Point(d(10, 1), d(10, 2))
                        wパス2(10) = New System.Drawing.Point(d(11, 1), d(11, 2))
                        wパス2(11) = New System.Drawing.Point(d(12, 1), d(12, 2))
                        wパス2(12) = New System.Drawing.Point(d(13, 1), d(13, 2))
                        wパス2(13) = New System.Drawing.Point(d(14, 1), d(14, 2))
                        wパス2(14) = New System.Drawing.Point(d(15, 1), d(15, 2))
                        wパス2(15) = New System.Drawing.Point(d(16, 1), d(16, 2))
                        wパス2(16) = New System.Drawing.Point(d(17, 1), d(17, 2))
                        wパス2(17) = New System.Drawing.Point(d(18, 1), d(18, 2))
                        wパス2(18) = New System.Drawing.Point(d(19, 1), d(19, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 20 Then
                        ' The upper bound in each Dim is wCD - 1, because a VB array is sized by
                        ' its last index. Here 19 gives 20 points.
                        Dim wパス2(19) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        wパス2(9) = New System.Drawing.Point(d(10, 1), d(10, 2))
                        wパス2(10) = New System.Drawing.Point(d(11, 1), d(11, 2))
                        wパス2(11) = New System.Drawing.Point(d(12, 1), d(12, 2))
                        wパス2(12) = New System.Drawing.Point(d(13, 1), d(13, 2))
                        wパス2(13) = New System.Drawing.Point(d(14, 1), d(14, 2))
                        wパス2(14) = New System.Drawing.Point(d(15, 1), d(15, 2))
                        wパス2(15) = New System.Drawing.Point(d(16, 1), d(16, 2))
                        wパス2(16) = New System.Drawing.Point(d(17, 1), d(17, 2))
                        wパス2(17) = New System.Drawing.Point(d(18, 1), d(18, 2))
                        wパス2(18) = New System.Drawing.Point(d(19, 1), d(19, 2))
                        wパス2(19) = New System.Drawing.Point(d(20, 1), d(20, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 21 Then
                        Dim wパス2(20) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        wパス2(9) = New System.Drawing.Point(d(10, 1), d(10, 2))
                        wパス2(10) = New System.Drawing.Point(d(11, 1), d(11, 2))
                        wパス2(11) = New System.Drawing.Point(d(12, 1), d(12, 2))
                        wパス2(12) = New System.Drawing.Point(d(13, 1), d(13, 2))
                        wパス2(13) = New System.Drawing.Point(d(14, 1), d(14, 2))
                        wパス2(14) = New System.Drawing.Point(d(15, 1), d(15, 2))
                        wパス2(15) = New System.Drawing.Point(d(16, 1), d(16, 2))
                        wパス2(16) = New System.Drawing.Point(d(17, 1), d(17, 2))
                        wパス2(17) = New System.Drawing.Point(d(18, 1), d(18, 2))
                        wパス2(18) = New System.Drawing.Point(d(19, 1), d(19, 2))
                        wパス2(19) = New System.Drawing.Point(d(20, 1), d(20, 2))
                        wパス2(20) = New System.Drawing.Point(d(21, 1), d(21, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 22 Then
                        Dim wパス2(21) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        wパス2(9) = New System.Drawing.Point(d(10, 1), d(10, 2))
                        wパス2(10) = New System.Drawing.Point(d(11, 1), d(11, 2))
                        wパス2(11) = New System.Drawing.Point(d(12, 1), d(12, 2))
                        wパス2(12) = New System.Drawing.Point(d(13, 1), d(13, 2))
                        wパス2(13) = New System.Drawing.Point(d(14, 1), d(14, 2))
                        wパス2(14) = New System.Drawing.Point(d(15, 1), d(15, 2))
                        wパス2(15) = New System.Drawing.Point(d(16, 1), d(16, 2))
                        wパス2(16) = New System.Drawing.Point(d(17, 1), d(17, 2))
                        wパス2(17) = New System.Drawing.Point(d(18, 1), d(18, 2))
                        wパス2(18) = New System.Drawing.Point(d(19, 1), d(19, 2))
                        wパス2(19) = New System.Drawing.Point(d(20, 1), d(20, 2))
                        wパス2(20) = New System.Drawing.Point(d(21, 1), d(21, 2))
                        wパス2(21) = New System.Drawing.Point(d(22, 1), d(22, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 23 Then
                        Dim wパス2(22) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        wパス2(9) = New System.Drawing.Point(d(10, 1), d(10, 2))
                        wパス2(10) = New System.Drawing.Point(d(11, 1), d(11, 2))
                        wパス2(11) = New System.Drawing.Point(d(12, 1), d(12, 2))
                        wパス2(12) = New System.Drawing.Point(d(13, 1), d(13, 2))
                        wパス2(13) = New System.Drawing.Point(d(14, 1), d(14, 2))
                        wパス2(14) = New System.Drawing.Point(d(15, 1), d(15, 2))
                        wパス2(15) = New System.Drawing.Point(d(16, 1), d(16, 2))
                        wパス2(16) = New System.Drawing.Point(d(17, 1), d(17, 2))
                        wパス2(17) = New System.Drawing.Point(d(18, 1), d(18, 2))
                        wパス2(18) = New System.Drawing.Point(d(19, 1), d(19, 2))
                        wパス2(19) = New System.Drawing.Point(d(20, 1), d(20, 2))
                        wパス2(20) = New System.Drawing.Point(d(21, 1), d(21, 2))
                        wパス2(21) = New System.Drawing.Point(d(22, 1), d(22, 2))
                        wパス2(22) = New System.Drawing.Point(d(23, 1), d(23, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 24 Then
                        Dim wパス2(23) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        wパス2(9) = New System.Drawing.Point(d(10, 1), d(10, 2))
                        wパス2(10) = New System.Drawing.Point(d(11, 1), d(11, 2))
                        wパス2(11) = New System.Drawing.Point(d(12, 1), d(12, 2))
                        wパス2(12) = New System.Drawing.Point(d(13, 1), d(13, 2))
                        wパス2(13) = New System.Drawing.Point(d(14, 1), d(14, 2))
                        wパス2(14) = New System.Drawing.Point(d(15, 1), d(15, 2))
                        wパス2(15) = New System.Drawing.Point(d(16, 1), d(16, 2))
                        wパス2(16) = New System.Drawing.Point(d(17, 1), d(17, 2))
                        wパス2(17) = New System.Drawing.Point(d(18, 1), d(18, 2))
                        wパス2(18) = New System.Drawing.Point(d(19, 1), d(19, 2))
                        wパス2(19) = New System.Drawing.Point(d(20, 1), d(20, 2))
                        wパス2(20) = New System.Drawing.Point(d(21, 1), d(21, 2))
                        wパス2(21) = New System.Drawing.Point(d(22, 1), d(22, 2))
                        wパス2(22) = New System.Drawing.Point(d(23, 1), d(23, 2))
                        wパス2(23) = New System.Drawing.Point(d(24, 1), d(24, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 25 Then
                        Dim wパス2(24) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        wパス2(9) = New System.Drawing.Point(d(10, 1), d(10, 2))
                        wパス2(10) = New System.Drawing.Point(d(11, 1), d(11, 2))
                        wパス2(11) = New System.Drawing.Point(d(12, 1), d(12, 2))
                        wパス2(12) = New System.Drawing.Point(d(13, 1), d(13, 2))
                        wパス2(13) = New System.Drawing.Point(d(14, 1), d(14, 2))
                        wパス2(14) = New System.Drawing.Point(d(15, 1), d(15, 2))
                        wパス2(15) = New System.Drawing.Point(d(16, 1), d(16, 2))
                        wパス2(16) = New System.Drawing.Point(d(17, 1), d(17, 2))
                        wパス2(17) = New System.Drawing.Point(d(18, 1), d(18, 2))
                        wパス2(18) = New System.Drawing.Point(d(19, 1), d(19, 2))
                        wパス2(19) = New System.Drawing.Point(d(20, 1), d(20, 2))
                        wパス2(20) = New System.Drawing.Point(d(21, 1), d(21, 2))
                        wパス2(21) = New System.Drawing.Point(d(22, 1), d(22, 2))
                        wパス2(22) = New System.Drawing.Point(d(23, 1), d(23, 2))
                        wパス2(23) = New System.Drawing.Point(d(24, 1), d(24, 2))
                        wパス2(24) = New System.Drawing.Point(d(25, 1), d(25, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 26 Then
                        Dim wパス2(25) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        wパス2(9) = New System.Drawing.Point(d(10, 1), d(10, 2))
                        wパス2(10) = New System.Drawing.Point(d(11, 1), d(11, 2))
                        wパス2(11) = New System.Drawing.Point(d(12, 1), d(12, 2))
                        wパス2(12) = New System.Drawing.Point(d(13, 1), d(13, 2))
                        wパス2(13) = New System.Drawing.Point(d(14, 1), d(14, 2))
                        wパス2(14) = New System.Drawing.Point(d(15, 1), d(15, 2))
                        wパス2(15) = New System.Drawing.Point(d(16, 1), d(16, 2))
                        wパス2(16) = New System.Drawing.Point(d(17, 1), d(17, 2))
                        wパス2(17) = New System.Drawing.Point(d(18, 1), d(18, 2))
                        wパス2(18) = New System.Drawing.Point(d(19, 1), d(19, 2))
                        wパス2(19) = New System.Drawing.Point(d(20, 1), d(20, 2))
                        wパス2(20) = New System.Drawing.Point(d(21, 1), d(21, 2))
                        wパス2(21) = New System.Drawing.Point(d(22, 1), d(22, 2))
                        wパス2(22) = New System.Drawing.Point(d(23, 1), d(23, 2))
                        wパス2(23) = New System.Drawing.Point(d(24, 1), d(24, 2))
                        wパス2(24) = New System.Drawing.Point(d(25, 1), d(25, 2))
                        wパス2(25) = New System.Drawing.Point(d(26, 1), d(26, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 27 Then
                        Dim wパス2(26) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        wパス2(9) = New System.Drawing.Point(d(10, 1), d(10, 2))
                        wパス2(10) = New System.Drawing.Point(d(11, 1), d(11, 2))
                        wパス2(11) = New System.Drawing.Point(d(12, 1), d(12, 2))
                        wパス2(12) = New System.Drawing.Point(d(13, 1), d(13, 2))
                        wパス2(13) = New System.Drawing.Point(d(14, 1), d(14, 2))
                        wパス2(14) = New System.Drawing.Point(d(15, 1), d(15, 2))
                        wパス2(15) = New System.Drawing.Point(d(16, 1), d(16, 2))
                        wパス2(16) = New System.Drawing.Point(d(17, 1), d(17, 2))
                        wパス2(17) = New System.Drawing.Point(d(18, 1), d(18, 2))
                        wパス2(18) = New System.Drawing.Point(d(19, 1), d(19, 2))
                        wパス2(19) = New System.Drawing.Point(d(20, 1), d(20, 2))
                        wパス2(20) = New System.Drawing.Point(d(21, 1), d(21, 2))
                        wパス2(21) = New System.Drawing.Point(d(22, 1), d(22, 2))
                        wパス2(22) = New System.Drawing.Point(d(23, 1), d(23, 2))
                        wパス2(23) = New System.Drawing.Point(d(24, 1), d(24, 2))
                        wパス2(24) = New System.Drawing.Point(d(25, 1), d(25, 2))
                        wパス2(25) = New System.Drawing.Point(d(26, 1), d(26, 2))
                        wパス2(26) = New System.Drawing.Point(d(27, 1), d(27, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 28 Then
                        Dim wパス2(27) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        wパス2(9) = New System.Drawing.Point(d(10, 1), d(10, 2))
                        wパス2(10) = New System.Drawing.Point(d(11, 1), d(11, 2))
                        wパス2(11) = New System.Drawing.Point(d(12, 1), d(12, 2))
                        wパス2(12) = New System.Drawing.Point(d(13, 1), d(13, 2))
                        wパス2(13) = New System.Drawing.Point(d(14, 1), d(14, 2))
                        wパス2(14) = New System.Drawing.Point(d(15, 1), d(15, 2))
                        wパス2(15) = New System.Drawing.Point(d(16, 1), d(16, 2))
                        wパス2(16) = New System.Drawing.Point(d(17, 1), d(17, 2))
                        wパス2(17) = New System.Drawing.Point(d(18, 1), d(18, 2))
                        wパス2(18) = New System.Drawing.Point(d(19, 1), d(19, 2))
                        wパス2(19) = New System.Drawing.Point(d(20, 1), d(20, 2))
                        wパス2(20) = New System.Drawing.Point(d(21, 1), d(21, 2))
                        wパス2(21) = New System.Drawing.Point(d(22, 1), d(22, 2))
                        wパス2(22) = New System.Drawing.Point(d(23, 1), d(23, 2))
                        wパス2(23) = New System.Drawing.Point(d(24, 1), d(24, 2))
                        wパス2(24) = New System.Drawing.Point(d(25, 1), d(25, 2))
                        wパス2(25) = New System.Drawing.Point(d(26, 1), d(26, 2))
                        wパス2(26) = New System.Drawing.Point(d(27, 1), d(27, 2))
                        wパス2(27) = New System.Drawing.Point(d(28, 1), d(28, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 29 Then
                        Dim wパス2(28) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        wパス2(9) = New System.Drawing.Point(d(10, 1), d(10, 2))
                        wパス2(10) = New System.Drawing.Point(d(11, 1), d(11, 2))
                        wパス2(11) = New System.Drawing.Point(d(12, 1), d(12, 2))
                        wパス2(12) = New System.Drawing.Point(d(13, 1), d(13, 2))
                        wパス2(13) = New System.Drawing.Point(d(14, 1), d(14, 2))
                        wパス2(14) = New System.Drawing.Point(d(15, 1), d(15, 2))
                        wパス2(15) = New System.Drawing.Point(d(16, 1), d(16, 2))
                        wパス2(16) = New System.Drawing.Point(d(17, 1), d(17, 2))
                        wパス2(17) = New System.Drawing.Point(d(18, 1), d(18, 2))
                        wパス2(18) = New System.Drawing.Point(d(19, 1), d(19, 2))
                        wパス2(19) = New System.Drawing.Point(d(20, 1), d(20, 2))
                        wパス2(20) = New System.Drawing.Point(d(21, 1), d(21, 2))
                        wパス2(21) = New System.Drawing.Point(d(22, 1), d(22, 2))
                        wパス2(22) = New System.Drawing.Point(d(23, 1), d(23, 2))
                        wパス2(23) = New System.Drawing.Point(d(24, 1), d(24, 2))
                        wパス2(24) = New System.Drawing.Point(d(25, 1), d(25, 2))
                        wパス2(25) = New System.Drawing.Point(d(26, 1), d(26, 2))
                        wパス2(26) = New System.Drawing.Point(d(27, 1), d(27, 2))
                        wパス2(27) = New System.Drawing.Point(d(28, 1), d(28, 2))
                        wパス2(28) = New System.Drawing.Point(d(29, 1), d(29, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    ElseIf wCD = 30 Then
                        ' 30 points is the most any group can reach here, because a 31st point
                        ' jumps to NextYuka before it is stored. The bound 29 gives 30 points.
                        Dim wパス2(29) As System.Drawing.Point
                        wパス2(0) = New System.Drawing.Point(d(1, 1), d(1, 2))
                        wパス2(1) = New System.Drawing.Point(d(2, 1), d(2, 2))
                        wパス2(2) = New System.Drawing.Point(d(3, 1), d(3, 2))
                        wパス2(3) = New System.Drawing.Point(d(4, 1), d(4, 2))
                        wパス2(4) = New System.Drawing.Point(d(5, 1), d(5, 2))
                        wパス2(5) = New System.Drawing.Point(d(6, 1), d(6, 2))
                        wパス2(6) = New System.Drawing.Point(d(7, 1), d(7, 2))
                        wパス2(7) = New System.Drawing.Point(d(8, 1), d(8, 2))
                        wパス2(8) = New System.Drawing.Point(d(9, 1), d(9, 2))
                        wパス2(9) = New System.Drawing.Point(d(10, 1), d(10, 2))
                        wパス2(10) = New System.Drawing.Point(d(11, 1), d(11, 2))
                        wパス2(11) = New System.Drawing.Point(d(12, 1), d(12, 2))
                        wパス2(12) = New System.Drawing.Point(d(13, 1), d(13, 2))
                        wパス2(13) = New System.Drawing.Point(d(14, 1), d(14, 2))
                        wパス2(14) = New System.Drawing.Point(d(15, 1), d(15, 2))
                        wパス2(15) = New System.Drawing.Point(d(16, 1), d(16, 2))
                        wパス2(16) = New System.Drawing.Point(d(17, 1), d(17, 2))
                        wパス2(17) = New System.Drawing.Point(d(18, 1), d(18, 2))
                        wパス2(18) = New System.Drawing.Point(d(19, 1), d(19, 2))
                        wパス2(19) = New System.Drawing.Point(d(20, 1), d(20, 2))
                        wパス2(20) = New System.Drawing.Point(d(21, 1), d(21, 2))
                        wパス2(21) = New System.Drawing.Point(d(22, 1), d(22, 2))
                        wパス2(22) = New System.Drawing.Point(d(23, 1), d(23, 2))
                        wパス2(23) = New System.Drawing.Point(d(24, 1), d(24, 2))
                        wパス2(24) = New System.Drawing.Point(d(25, 1), d(25, 2))
                        wパス2(25) = New System.Drawing.Point(d(26, 1), d(26, 2))
                        wパス2(26) = New System.Drawing.Point(d(27, 1), d(27, 2))
                        wパス2(27) = New System.Drawing.Point(d(28, 1), d(28, 2))
                        wパス2(28) = New System.Drawing.Point(d(29, 1), d(29, 2))
                        wパス2(29) = New System.Drawing.Point(d(30, 1), d(30, 2))
                        aryPoint = wパス2   'wパスをaryPoint（ポイントの配列へ代入）
                    End If
                    ' The tools left from the previous shape, in whichever pass, are released
                    ' before this polygon's pen and brush are made.
                    wBrush.Dispose() : wPen.Dispose()
                    If Checkカラー印刷.Checked Then
                        wBrush = New SolidBrush(Color.White)        '塗りつぶしブラシのクリア
                        ' The outline colour follows the colour-printing box exactly as in the
                        ' other passes.
                        wPen = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
                    Else
                        wBrush = New SolidBrush(Color.White)        '塗りつぶしブラシのクリア
                        wPen = New Pen(Brushes.Black)
                    End If
                    ' The width and dash style are set once after the colour choice, so both
                    ' colours get the same 20-unit solid stroke.
                    wPen.Width = 20.0F
                    wPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                    ' As in the other passes, grid-only mode drops the white fill and keeps the
                    ' outline.
                    If mh.GRIDinsatuCHK = False Then
                        g.FillPolygon(wBrush, aryPoint)                'お絵描き
                    End If
                    ' DrawPolygon takes the array built by whichever branch matched wCD, so its
                    ' point count always equals the group's vertex count.
                    g.DrawPolygon(wPen, aryPoint)                 'お絵描き
                End If
' This point is reached both after a normal draw and by the jump on a 31st point. Either way the
' next group starts with wCD reset to 0.
NextYuka:
            Next dd1
        End If
        ' Only the last pen, brush and hatch brush are still held here. Every earlier one was
        ' disposed when it was replaced.
        wPen.Dispose() : wBrush.Dispose() : wHb.Dispose()
    End Sub

End Class
