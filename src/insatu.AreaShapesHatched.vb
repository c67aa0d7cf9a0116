Partial Public Class insatu
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Read only by the label-size steps in this method. When it compares equal to 1.4, each
    ''' computed size is divided by 1.4 and truncated; no other value of it changes anything here.
    ''' </summary>
    Private brotak As Single
    ''' <summary>
    ''' Together with situmei_hyoji this gates every label in all four passes. While it is False,
    ''' labels depend only on each area's own flag; while True, they also need situmei_hyoji to
    ''' equal 1.
    ''' </summary>
    Private myhyoji As Boolean
    ''' <summary>
    ''' Compared only with 1, and only while myhyoji is True. Any other value then suppresses every
    ''' label, though fills, hatches and outlines are still drawn.
    ''' </summary>
    Private situmei_hyoji As Single

    ''' <summary>
    ''' Draws every area of the floor selected by bpn onto aa in four passes: axis-aligned
    ''' rectangles, four-point areas, triangles, then multi-sided areas of up to 30 points. Each
    ''' area is blanked white, optionally hatched, outlined, then labelled. Later areas and later
    ''' passes therefore cover earlier ones where they overlap. Rows of ma.mh.CadData are numbered 1
    ''' to LineCount; columns 1 to 4 hold a line's two end points and column 5 its area text.
    ''' </summary>
    Private Sub 図要素描画17(ByVal aa As Graphics)
        ' Label anchor of the current multi-sided area, taken from its first line. The other three
        ' passes compute their label position from vertices instead and never read these.
        Dim xx, yy As Single
        ' Label text of the line that triggers drawing, taken from column 5 in the rectangle,
        ' four-point and triangle passes.
        Dim hyozi As String
        ' These Object arrays keep each CadData cell as read, and Val turns a cell into a number
        ' only where it is floored into a point or averaged for a label. tenzure4 holds the x and
        ' hissu4 the y of one vertex per slot. The four-point and triangle passes share them, so a
        ' triangle overwrites slots left over from the last four-point area.
        Dim tenzure4(4) As Object
        Dim hissu4(4) As Object
        ' Row n holds vertex n of a four-point area, with column 0 its x and column 1 its y. Only
        ' rows 0 and 2 are read back, to place the label.
        Dim kaitenXY(3, 1) As Object
        ' Rows 1 to 30 hold one vertex each and row 0 stays unused. Columns 1 and 2 hold x and y;
        ' the other columns are not used.
        Dim kaiten4(30, 4) As Object
        ' There are four slots, 0 to 3, for the four-point areas; triangles use slots 0 to 2.
        Dim ptX(3) As Single
        Dim ptY(3) As Single
        ' Integer rectangle for the rectangle pass. X, Y, Width and Height are all set before each
        ' fill, so nothing carries over from an earlier area.
        Dim waku As Rectangle
        ' i is the group number, k the CadData row, j the count of rows matched so far in the
        ' group, and n a small vertex or column index.
        Dim i, j, k, n As Integer
        ' The label size is recomputed from insatuScale before every label font is built, so the
        ' starting value 9 is only used for the first font object.
        Dim ssa As Single
        ' Top-left corner, in the flipped coordinates, that DrawString receives for the current
        ' label.
        Dim cx, cy As Single
        ' The pen and both brushes made here are disposed by the first release call of whichever
        ' area draws first, or by the final release if nothing is drawn. Each area then builds its
        ' own objects.
        Dim kaitenPen As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim GaijiBrush1 As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim GaijiBrush2 As System.Drawing.Drawing2D.HatchBrush = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.ForwardDiagonal, Color.Black, Color.White)
        Dim myFont As Font
        ssa = 9
        ' This first font is disposed before any label is drawn, because every label path builds a
        ' new font with the computed size.
        myFont = New Font(ma.mh.InsatuFont, ssa, FontStyle.Regular)
        ' A default StringFormat shared by every MeasureString call. It is disposed only by the
        ' release call at the very end of the method.
        Dim mystringformat As New StringFormat()
        Dim textSize As SizeF
        ' Each polygon path assigns a new array before filling or outlining, so these initial
        ' points are never drawn. The rectangle pass does not use this array at all.
        Dim myPoint4() As Point = {New Point(-3000, -3000), New Point(-1000, -3000), New Point(-2500, -500)}
        Dim kaitenStr As String
        ' Set from the first line of each multi-sided area. Drawing needs j above 2, and j must
        ' pass 1 to get there, so any area that is drawn has already refreshed this text.
        kaitenStr = ""
        ' Both kind-2 passes sit inside this test. When either LineCount or Kaku4Count is zero, no
        ' rectangle and no four-point area is drawn, while the triangle and multi-sided passes
        ' below still run on their own counts.
        If ma.mh.LineCount <> 0 And ma.mh.Kaku4Count <> 0 Then
            ' Group numbers run from 1 to Kaku4Count and are matched against column 9. A group
            ' with no matching rows on floor bpn leaves j at 0 and draws nothing.
            For i = 1 To ma.mh.Kaku4Count
                ' j must restart at zero for each group, because its value decides whether a line
                ' starts the bounding box, widens it or triggers drawing.
                j = 0
                For k = 1 To ma.mh.LineCount
                    ' A line belongs to group i on the current floor when column 9 is i and column
                    ' 8 is bpn. Kind 2 with column 11 zero marks an axis-aligned rectangle.
                    ' Every group rescans all LineCount rows, so the cost is groups times lines.
                    If ma.mh.CadData(k, 9) = i And ma.mh.CadData(k, 8) = bpn And ma.mh.CadData(k, 0) = 2 And ma.mh.CadData(k, 11) = 0 Then
                        ' j counts only rows that pass all four tests, so unrelated rows lying
                        ' between a group's lines do not disturb the count.
                        j = j + 1
                        If j = 1 Then
                            ' Each end point pair is ordered so that wxx1 and wyy1 hold the
                            ' smaller coordinate and wxx2 and wyy2 the larger. These are fields of
                            ' ma.mh, so they keep the last rectangle's bounds after the loop.
                            If ma.mh.CadData(k, 1) <= ma.mh.CadData(k, 3) Then
                                ma.mh.wxx1 = Val(ma.mh.CadData(k, 1))
                                ma.mh.wxx2 = Val(ma.mh.CadData(k, 3))
                            Else
                                ' End points arrive in either direction, so the larger x goes to
                                ' wxx2 whichever column holds it.
                                ma.mh.wxx2 = Val(ma.mh.CadData(k, 1))
                                ma.mh.wxx1 = Val(ma.mh.CadData(k, 3))
                            End If
                            ' The y order is settled independently of x, so a line running right
                            ' and downward still leaves wyy1 as the smaller y.
                            If ma.mh.CadData(k, 2) <= ma.mh.CadData(k, 4) Then
                                ma.mh.wyy1 = Val(ma.mh.CadData(k, 2))
                                ma.mh.wyy2 = Val(ma.mh.CadData(k, 4))
                            Else
                                ma.mh.wyy2 = Val(ma.mh.CadData(k, 2))
                                ma.mh.wyy1 = Val(ma.mh.CadData(k, 4))
                            End If
                        ElseIf j = 2 Or j = 3 Or j = 4 Then
                            If ma.mh.CadData(k, 1) <= ma.mh.CadData(k, 3) Then
                                If ma.mh.wxx1 > Val(ma.mh.CadData(k, 1)) Then ma.mh.wxx1 = Val(ma.mh.CadData(k, 1))
                                If ma.mh.wxx2 < Val(ma.mh.CadData(k, 3)) Then ma.mh.wxx2 = Val(ma.mh.CadData(k, 3))
                            Else
                                If ma.mh.wxx1 > Val(ma.mh.CadData(k, 3)) Then ma.mh.wxx1 = Val(ma.mh.CadData(k, 3))
                                If ma.mh.wxx2 < Val(ma.mh.CadData(k, 1)) Then ma.mh.wxx2 = Val(ma.mh.CadData(k, 1))
                            End If
                            If ma.mh.CadData(k, 2) <= ma.mh.CadData(k, 4) Then
                                If ma.mh.wyy1 > Val(ma.mh.CadData(k, 2)) Then ma.mh.wyy1 = Val(ma.mh.CadData(k, 2))
                                If ma.mh.wyy2 < Val(ma.mh.CadData(k, 4)) Then ma.mh.wyy2 = Val(ma.mh.CadData(k, 4))
                            Else
                                If ma.mh.wyy1 > Val(ma.mh.CadData(k, 4)) Then ma.mh.wyy1 = Val(ma.mh.CadData(k, 4))
                                If ma.mh.wyy2 < Val(ma.mh.CadData(k, 2)) Then ma.mh.wyy2 = Val(ma.mh.CadData(k, 2))
                            End If
                            ' Drawing happens only when the fourth matching line arrives. With
                            ' fewer than four lines nothing is drawn for the group. Lines after
                            ' the fourth match neither j branch and are ignored.
                            If j = 4 Then
                                ' The rectangle starts at the minimum corner, and Abs keeps Width
                                ' and Height non-negative. Int floors each value, so 1000.7
                                ' becomes 1000 and -0.5 becomes -1.
                                waku.X = Int(Val(ma.mh.wxx1))
                                waku.Y = Int(Val(ma.mh.wyy1))
                                ' Example: wxx1 1000.7 and wxx2 3000.2 give X 1000 and Width
                                ' Int(1999.5) = 1999, so the right edge lands at 2999.
                                waku.Width = Int(Math.Abs(Val(ma.mh.wxx1) - Val(ma.mh.wxx2)))
                                waku.Height = Int(Math.Abs(Val(ma.mh.wyy1) - Val(ma.mh.wyy2)))
                                ' The brush starts white to blank the area. It is replaced by the
                                ' outline colour before the label, so the text comes out blue or
                                ' black, never white.
                                ReleaseDrawObjects(GaijiBrush1, GaijiBrush2, kaitenPen, myFont)
                                ' The white brush is made only after the old objects are released,
                                ' so the fill never goes through a disposed brush.
                                GaijiBrush1 = New System.Drawing.SolidBrush(System.Drawing.Color.White)
                                ' With GRIDinsatuCHK set, the area is not blanked, so whatever was
                                ' drawn underneath stays visible through it.
                                If ma.mh.GRIDinsatuCHK = False Then
                                    aa.FillRectangle(GaijiBrush1, waku)
                                End If
                                ' Disposed straight after the fill, because both branches below
                                ' assign the brush that the label text will use.
                                GaijiBrush1.Dispose()
                                ' The hatch is applied only when the area text equals ma.ml.ҹ()
                                ' and BalPriChk is off. It goes over the white fill and under the
                                ' outline, so the outline is never hidden by it.
                                If Checkカラー印刷.Checked = True Then
                                    ' The hatch brush has an opaque white background, so when it
                                    ' is applied it hides what lies underneath even if the white
                                    ' fill above was skipped.
                                    If ma.mh.CadData(k, 5) = ma.ml.ҹ() And ma.mh.BalPriChk = False Then
                                        GaijiBrush2 = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.ForwardDiagonal, Color.Black, Color.White)
                                        aa.FillRectangle(GaijiBrush2, waku)
                                    End If
                                    ' RGB packs red into the low byte and FromOle reads that same
                                    ' order, so this colour is red 51, green 0, blue 204. The
                                    ' brush is kept for the label text.
                                    GaijiBrush1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
                                    kaitenPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
                                    ' Pen width 20 is in the Graphics world units, so it scales
                                    ' with whatever transform aa carries.
                                    kaitenPen.Width = 20
                                    ' DrawRectangle centres the 20-unit stroke on the edge, so
                                    ' about half of it falls outside the area and over anything
                                    ' drawn earlier next to it.
                                    aa.DrawRectangle(kaitenPen, waku)
                                Else
                                    If ma.mh.CadData(k, 5) = ma.ml.ҹ() And ma.mh.BalPriChk = False Then
                                        GaijiBrush2 = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.ForwardDiagonal, Color.Black, Color.White)
                                        aa.FillRectangle(GaijiBrush2, waku)
                                    End If
                                    GaijiBrush1 = New System.Drawing.SolidBrush(Color.Black)
                                    ' A pen built from Brushes.Black takes that brush's colour.
                                    ' Apart from colour, this branch matches the colour branch
                                    ' step for step.
                                    kaitenPen = New System.Drawing.Pen(Brushes.Black)
                                    kaitenPen.Width = 20
                                    aa.DrawRectangle(kaitenPen, waku)
                                End If
                                ' The label size falls as insatuScale grows: 800 / (1 +
                                ' insatuScale), so insatuScale 1 gives 400 and 3 gives 200.
                                ' insatuScale must stay above -1; at -1 the divisor is zero, below
                                ' it the size is negative, and Font rejects both.
                                ssa = 800 / (1 + insatuScale)
                                ' When brotak is exactly 1.4, the size is divided by 1.4 and Fix
                                ' drops the fraction. For example, 400 becomes 285, truncated from
                                ' 285.71.
                                If brotak = 1.4 Then
                                    ssa = Fix(ssa / 1.4)
                                End If
                                ' The label font is ma.ml.kty() when InsatuFont equals ma.ml.Ό(),
                                ' otherwise ma.ml.nri(). The size computed above is used in both
                                ' cases.
                                If ma.mh.InsatuFont = ma.ml.Ό() Then
                                    ' Each area builds its own Font, because the one from the
                                    ' previous area was disposed by the release call above.
                                    myFont = New Font(ma.ml.kty(), ssa, FontStyle.Regular)
                                Else
                                    myFont = New Font(ma.ml.nri(), ssa, FontStyle.Regular)
                                End If
                                ' Labels are printed when myhyoji is off, or when it is on and
                                ' situmei_hyoji is 1. In both cases the area's own column 14 must
                                ' not be 1.
                                If (Not myhyoji Or (myhyoji And situmei_hyoji = 1)) And ma.mh.CadData(k, 14) <> 1 Then
                                    ' Flipping y makes the glyphs read upright in this drawing's
                                    ' coordinates, so every y must be negated; this is why cy
                                    ' starts from minus the centre. The second flip below undoes
                                    ' this one. The pair must stay balanced, or every later area
                                    ' and label draws mirrored.
                                    aa.ScaleTransform(1, -1)
                                    ' The text comes from the fourth matching line, the one that
                                    ' triggers drawing, not from the first line of the group.
                                    hyozi = ma.mh.CadData(k, 5)
                                    ' MeasureString is limited to a layout width of 2000, so a
                                    ' label wider than that is measured as wrapped onto more
                                    ' lines.
                                    textSize = aa.MeasureString(hyozi, myFont, 2000, mystringformat)
                                    ' The label is centred on the box. For x 1000 to 3000 and text
                                    ' 300 wide, cx = 2000 - 150 = 1850. cy is built the same way
                                    ' from the negated centre because of the flip.
                                    cx = Int((Val(ma.mh.wxx1) + Val(ma.mh.wxx2)) / 2) - textSize.Width / 2
                                    cy = -Int((Val(ma.mh.wyy1) + Val(ma.mh.wyy2)) / 2) - textSize.Height / 2
                                    ' DrawString gets no StringFormat here, so cx and cy are the
                                    ' top-left of the text's layout box in the flipped space.
                                    aa.DrawString(hyozi, myFont, GaijiBrush1, cx, cy)
                                    aa.ScaleTransform(1, -1)
                                End If
                            End If
                        End If
                    End If
                Next
            Next
            ' This second pass walks the same groups for kind-2 areas whose column 11 is non-zero.
            ' They are drawn from four vertices rather than a bounding box. Because they come
            ' after every rectangle, their white fill covers any rectangle they overlap.
            For i = 1 To ma.mh.Kaku4Count
                ' j restarts per group so that slots 0 to 3 fill in line order.
                j = 0
                For k = 1 To ma.mh.LineCount
                    ' These are the same group, floor and kind tests as the rectangle pass, with
                    ' the column 11 test reversed. Each kind-2 line is therefore handled by
                    ' exactly one of the two passes.
                    If ma.mh.CadData(k, 9) = i And ma.mh.CadData(k, 8) = bpn And ma.mh.CadData(k, 0) = 2 And ma.mh.CadData(k, 11) <> 0 Then
                        j = j + 1
                        If j = 1 Then
                            ' Each line supplies its start point (columns 1 and 2) as one vertex,
                            ' in line order. The lines must run head to tail around the area, or
                            ' the polygon crosses itself. Slot 4 repeats the first point, but only
                            ' slots 0 to 3 are drawn.
                            tenzure4(0) = ma.mh.CadData(k, 1)
                            hissu4(0) = ma.mh.CadData(k, 2)
                            tenzure4(4) = ma.mh.CadData(k, 1)
                            hissu4(4) = ma.mh.CadData(k, 2)
                            ' tenzure4, hissu4 and kaitenXY are not local, so they keep the last
                            ' area's points after printing. kaitenXY feeds only the label
                            ' position.
                            kaitenXY(0, 0) = ma.mh.CadData(k, 1)
                            kaitenXY(0, 1) = ma.mh.CadData(k, 2)
                        ElseIf j = 2 Then
                            tenzure4(1) = ma.mh.CadData(k, 1)
                            hissu4(1) = ma.mh.CadData(k, 2)
                            kaitenXY(1, 0) = ma.mh.CadData(k, 1)
                            kaitenXY(1, 1) = ma.mh.CadData(k, 2)
                        ElseIf j = 3 Then
                            ' This third vertex is the one paired with vertex 0 for the label
                            ' centre.
                            tenzure4(2) = ma.mh.CadData(k, 1)
                            hissu4(2) = ma.mh.CadData(k, 2)
                            kaitenXY(2, 0) = ma.mh.CadData(k, 1)
                            kaitenXY(2, 1) = ma.mh.CadData(k, 2)
                        Else
                            ' The Else branch is taken for the fourth matching line and every
                            ' later one. Only the fourth stores a vertex, so a fifth or later line
                            ' repeats the fill, hatch, outline and label with the same four
                            ' points.
                            If j = 4 Then
                                tenzure4(3) = ma.mh.CadData(k, 1)
                                hissu4(3) = ma.mh.CadData(k, 2)
                                kaitenXY(3, 0) = ma.mh.CadData(k, 1)
                                kaitenXY(3, 1) = ma.mh.CadData(k, 2)
                            End If
                            ' Coordinates are floored with Int before becoming integer Points.
                            For n = 0 To 3
                                ' Point takes Integer coordinates, so these Single values are
                                ' converted again when the array is built. Int has already made
                                ' them whole, so that conversion loses nothing.
                                ptX(n) = Int(Val(tenzure4(n)))
                                ptY(n) = Int(Val(hissu4(n)))
                            Next
                            ' All four drawing objects are released before new ones are made,
                            ' including the font and hatch brush left by the previous area.
                            ReleaseDrawObjects(GaijiBrush1, GaijiBrush2, kaitenPen, myFont)
                            If Checkカラー印刷.Checked = True Then
                                ' The fill brush is white in both colour modes; only the pen
                                ' colour depends on the check box.
                                GaijiBrush1 = New System.Drawing.SolidBrush(System.Drawing.Color.White)
                                kaitenPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
                            Else
                                GaijiBrush1 = New System.Drawing.SolidBrush(System.Drawing.Color.White)
                                kaitenPen = New System.Drawing.Pen(Brushes.Black)
                            End If
                            ' A newly built pen starts at width 1, so the width and dash style are
                            ' set on every new pen.
                            kaitenPen.Width = 20
                            kaitenPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                            ' Vertex order follows line order, slot 0 to slot 3. FillPolygon and
                            ' DrawPolygon close the shape from the last point back to the first
                            ' themselves, so slot 4 is not needed.
                            myPoint4 = New Point() {New Point(ptX(0), ptY(0)), New Point(ptX(1), ptY(1)), New Point(ptX(2), ptY(2)), New Point(ptX(3), ptY(3))}
                            If ma.mh.GRIDinsatuCHK = False Then
                                aa.FillPolygon(GaijiBrush1, myPoint4)
                            End If
                            ' The hatch test reads the text of the line that triggered this
                            ' drawing, not the first line of the area.
                            If ma.mh.CadData(k, 5) = ma.ml.ҹ() And ma.mh.BalPriChk = False Then
                                GaijiBrush2 = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.ForwardDiagonal, Color.Black, Color.White)
                                aa.FillPolygon(GaijiBrush2, myPoint4)
                            End If
                            aa.DrawPolygon(kaitenPen, myPoint4)
                            ' This call disposes the white fill brush and the outline pen. The
                            ' hatch brush and the font stay until the next area's release or the
                            ' final one.
                            ReleaseDrawObjects(GaijiBrush1, kaitenPen)
                            ' The brush becomes the outline colour only after the polygon is
                            ' filled and outlined. Moving this above the fill would paint the
                            ' whole area blue or black.
                            If Checkカラー印刷.Checked = True Then
                                GaijiBrush1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
                                kaitenPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
                            Else
                                GaijiBrush1 = New System.Drawing.SolidBrush(Color.Black)
                                kaitenPen = New System.Drawing.Pen(Brushes.Black)
                            End If
                            ' Label size and font choice repeat the rectangle pass exactly, so a
                            ' change to one should be carried into all four passes.
                            ssa = 800 / (1 + insatuScale)
                            If brotak = 1.4 Then
                                ssa = Fix(ssa / 1.4)
                            End If
                            If ma.mh.InsatuFont = ma.ml.Ό() Then
                                myFont = New Font(ma.ml.kty(), ssa, FontStyle.Regular)
                            Else
                                myFont = New Font(ma.ml.nri(), ssa, FontStyle.Regular)
                            End If
                            ' Column 14 of the triggering line decides here, as in the rectangle
                            ' pass. The triangle and multi-sided passes read the copy held in
                            ' ma.mh.SitumeiHyoji instead.
                            If (Not myhyoji Or (myhyoji And situmei_hyoji = 1)) And ma.mh.CadData(k, 14) <> 1 Then
                                aa.ScaleTransform(1, -1)
                                hyozi = ma.mh.CadData(k, 5)
                                textSize = aa.MeasureString(hyozi, myFont, 2000, mystringformat)
                                ' The label sits at the midpoint of the diagonal from vertex 0 to
                                ' vertex 2, which is the centre of any parallelogram. Example:
                                ' (0,0) and (2000,1000) give (1000,500), before half the text size
                                ' is subtracted.
                                cx = Int((Val(kaitenXY(0, 0)) + Val(kaitenXY(2, 0))) / 2) - textSize.Width / 2
                                ' Only the y of the centre is negated, matching ScaleTransform(1,
                                ' -1), which leaves x untouched.
                                cy = -Int((Val(kaitenXY(0, 1)) + Val(kaitenXY(2, 1))) / 2) - textSize.Height / 2
                                aa.DrawString(hyozi, myFont, GaijiBrush1, cx, cy)
                                aa.ScaleTransform(1, -1)
                            End If
                        End If
                    End If
                Next
            Next

        End If
        '-------- 三角形 ----------
        If ma.mh.LineCount > 0 And ma.mh.Kaku3Count > 0 Then
            ' Triangles are kind 5 and have no column 11 test. They are drawn after all four-sided
            ' areas, so their fill covers those where they overlap.
            For i = 1 To ma.mh.Kaku3Count
                ' j restarts per triangle group; three matching lines supply the three vertices.
                j = 0
                For k = 1 To ma.mh.LineCount
                    ' These are kind-5 rows of group i on floor bpn. Every such row counts as a
                    ' triangle edge whatever column 11 holds.
                    If ma.mh.CadData(k, 9) = i And ma.mh.CadData(k, 8) = bpn And ma.mh.CadData(k, 0) = 5 Then
                        j = j + 1
                        If j = 1 Then
                            ' The first start point is also stored in slot 3 to close the ring.
                            ' The drawn triangle uses only slots 0 to 2.
                            tenzure4(0) = ma.mh.CadData(k, 1)
                            hissu4(0) = ma.mh.CadData(k, 2)
                            ' Writing slot 3 means a triangle overwrites the fourth slot of any
                            ' earlier four-point area, since both passes share tenzure4 and
                            ' hissu4.
                            tenzure4(3) = ma.mh.CadData(k, 1)
                            hissu4(3) = ma.mh.CadData(k, 2)
                            ' Each triangle line read here has columns 7 and 10 rewritten in the
                            ' shared CadData, so printing changes the data and these values remain
                            ' afterwards.
                            ma.mh.CadData(k, 7) = 7 : ma.mh.CadData(k, 10) = 8
                        ElseIf j = 2 Then
                            tenzure4(1) = ma.mh.CadData(k, 1)
                            hissu4(1) = ma.mh.CadData(k, 2)
                            ' The second line gets the same two column values as the first.
                            ma.mh.CadData(k, 7) = 7 : ma.mh.CadData(k, 10) = 8
                        Else
                            ' The Else branch is reached for the third matching line and every
                            ' later one. Only the third stores a vertex, while each further line
                            ' sets its columns 7 and 10 and repeats the drawing with the same
                            ' three points.
                            If j = 3 Then
                                tenzure4(2) = ma.mh.CadData(k, 1)
                                hissu4(2) = ma.mh.CadData(k, 2)
                            End If
                            ' This write happens before any drawing and does not depend on the
                            ' label flags, the grid setting or the colour setting.
                            ma.mh.CadData(k, 7) = 7 : ma.mh.CadData(k, 10) = 8
                            hyozi = ma.mh.CadData(k, 5)
                            ' SitumeiHyoji is a field of ma.mh, so it keeps the flag of the last
                            ' triangle or multi-sided area printed after this method returns. The
                            ' label test below reads it instead of column 14.
                            ma.mh.SitumeiHyoji = ma.mh.CadData(k, 14)
                            ' Only slots 0 to 2 are refreshed here, so slot 3 of ptX and ptY keeps
                            ' whatever the four-point pass left there. The three-point array below
                            ' never reads it.
                            For n = 0 To 2
                                ptX(n) = Int(Val(tenzure4(n)))
                                ptY(n) = Int(Val(hissu4(n)))
                            Next n
                            ' Released before new objects are made, as in the four-point pass, so
                            ' the previous area's font and hatch brush do not stay alive.
                            ReleaseDrawObjects(GaijiBrush1, GaijiBrush2, kaitenPen, myFont)
                            If Checkカラー印刷.Checked = True Then
                                GaijiBrush1 = New System.Drawing.SolidBrush(System.Drawing.Color.White)
                                kaitenPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
                            Else
                                GaijiBrush1 = New System.Drawing.SolidBrush(System.Drawing.Color.White)
                                kaitenPen = New System.Drawing.Pen(Brushes.Black)
                            End If
                            kaitenPen.Width = 20
                            kaitenPen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                            ' The array has three points, so FillPolygon and DrawPolygon draw only
                            ' the triangle, closing the edge back to vertex 0 themselves.
                            myPoint4 = New Point() {New Point(ptX(0), ptY(0)), New Point(ptX(1), ptY(1)), New Point(ptX(2), ptY(2))}
                            If ma.mh.GRIDinsatuCHK = False Then
                                aa.FillPolygon(GaijiBrush1, myPoint4)
                            End If
                            ' The hatch test reads column 5 of the line that triggers drawing,
                            ' which is the third matching line or a later one.
                            If ma.mh.CadData(k, 5) = ma.ml.ҹ() And ma.mh.BalPriChk = False Then
                                GaijiBrush2 = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.ForwardDiagonal, Color.Black, Color.White)
                                aa.FillPolygon(GaijiBrush2, myPoint4)
                            End If
                            aa.DrawPolygon(kaitenPen, myPoint4)
                            ' Disposes the white fill brush and outline pen; the next two
                            ' assignments give the text its blue or black brush.
                            ReleaseDrawObjects(GaijiBrush1, kaitenPen)
                            If Checkカラー印刷.Checked = True Then
                                GaijiBrush1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
                                kaitenPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
                            Else
                                GaijiBrush1 = New System.Drawing.SolidBrush(Color.Black)
                                kaitenPen = New System.Drawing.Pen(Brushes.Black)
                            End If
                            ' The same size rule as the other passes. With insatuScale 0 the size
                            ' is 800, and Fix(800 / 1.4) gives 571 when the brotak test holds.
                            ssa = 800 / (1 + insatuScale)
                            If brotak = 1.4 Then
                                ssa = Fix(ssa / 1.4)
                            End If
                            If ma.mh.InsatuFont = ma.ml.Ό() Then
                                myFont = New Font(ma.ml.kty(), ssa, FontStyle.Regular)
                            Else
                                myFont = New Font(ma.ml.nri(), ssa, FontStyle.Regular)
                            End If
                            ' Column 14 of the current line reaches this test through
                            ' SitumeiHyoji, set a few steps above, so the result matches reading
                            ' the column directly.
                            If (Not myhyoji Or (myhyoji And situmei_hyoji = 1)) And ma.mh.SitumeiHyoji <> 1 Then
                                aa.ScaleTransform(1, -1)
                                hyozi = ma.mh.CadData(k, 5)
                                textSize = aa.MeasureString(hyozi, myFont, 2000, mystringformat)
                                ' The label goes at the centroid, the mean of the three vertices.
                                ' For example, (0,0), (3000,0) and (0,1500) give (1000,500), each
                                ' coordinate floored before the text is centred.
                                cx = Int((Val(tenzure4(0)) + Val(tenzure4(1)) + Val(tenzure4(2))) / 3) - textSize.Width / 2
                                cy = -Int((Val(hissu4(0)) + Val(hissu4(1)) + Val(hissu4(2))) / 3) - textSize.Height / 2
                                ' The label brush is the blue or black one made after the outline,
                                ' never the white fill brush.
                                aa.DrawString(hyozi, myFont, GaijiBrush1, cx, cy)
                                aa.ScaleTransform(1, -1)
                            End If
                        End If
                    End If
                Next
            Next
        End If

        '----------------- 高区関連 -------------------------
        If ma.mh.LineCount > 0 And ma.mh.TakakuYukaCount > 0 Then
            ' Kind-500 areas have one vertex per matching line, taken from the start points in
            ' line order. Three to 30 lines give a polygon.
            For i = 1 To ma.mh.TakakuYukaCount
                ' j restarts per group and doubles as the row index into kaiten4, so row j
                ' receives the start point of the j-th matching line.
                j = 0
                For k = 1 To ma.mh.LineCount
                    ' These are kind-500 rows of group i on floor bpn. As with triangles, column
                    ' 11 is not tested.
                    If ma.mh.CadData(k, 9) = i And ma.mh.CadData(k, 8) = bpn And ma.mh.CadData(k, 0) = 500 Then
                        j = j + 1
                        ' A multi-sided area has room for only 30 vertices in kaiten4. The 31st
                        ' matching line jumps to 100, the end of the area loop, so an area with
                        ' more than 30 lines draws nothing at all, neither fill, outline nor
                        ' label, and its remaining lines are not read.
                        If j = 31 Then
                            GoTo 100
                        End If
                        For n = 1 To 2
                            ' With n at 1 and 2, this floors columns 1 and 2, the start x and y,
                            ' into kaiten4 columns 1 and 2. Example: a start point of (1234.9,
                            ' -10.5) is stored as 1234 and -11.
                            kaiten4(j, n) = Int(Val(ma.mh.CadData(k, n)))
                        Next n
                        ' Text, label flag and label position come from the first line of the area
                        ' only. The other lines contribute only vertices.
                        If j = 1 Then
                            ' kaitenStr is written only here, so it holds the first line's text of
                            ' the group being drawn.
                            kaitenStr = ma.mh.CadData(k, 5)
                            ' The first line's column 14 is copied here and tested later by the
                            ' label gate, after all of the group's lines have been read.
                            ma.mh.SitumeiHyoji = ma.mh.CadData(k, 14)
                            ' The label point is read from columns 12 and 13, not derived from the
                            ' vertices.
                            xx = ma.mh.CadData(k, 12)
                            yy = ma.mh.CadData(k, 13)
                        End If
                    End If
                Next k
                ' With two or fewer lines there is no polygon, so neither outline nor label is
                ' drawn for the area.
                If j > 2 Then
                    ' Each branch lists vertices 1 to j in line order. kaiten4 is not cleared
                    ' between areas, so only its first j rows belong to the current one.
                    If j = 3 Then
                        ' Three vertices give a triangle. Each later branch lists one more row of
                        ' kaiten4 in order, up to 30.
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2))
                        }
                    ElseIf j = 4 Then
                        ' The Object cells are converted to Integer when passed to Point. They
                        ' already hold whole numbers from Int, so nothing is lost.
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2))
                        }
                    ElseIf j = 5 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2))
                        }
                    ElseIf j = 6 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2))
                        }
                    ElseIf j = 7 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2))
                        }
                    ElseIf j = 8 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2))
                        }
                    ElseIf j = 9 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2))
                        }
                    ElseIf j = 10 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2)),
                            New Point(kaiten4(10, 1), kaiten4(10, 2))
                        }
                    ElseIf j = 11 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2)),
                            New Point(kaiten4(10, 1), kaiten4(10, 2)),
                            New Point(kaiten4(11, 1), kaiten4(11, 2))
                        }
                    ElseIf j = 12 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2)),
                            New Point(kaiten4(10, 1), kaiten4(10, 2)),
                            New Point(kaiten4(11, 1), kaiten4(11, 2)),
                            New Point(kaiten4(12, 1), kaiten4(12, 2))
                        }
                    ElseIf j = 13 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2)),
                            New Point(kaiten4(10, 1), kaiten4(10, 2)),
                            New Point(kaiten4(11, 1), kaiten4(11, 2)),
                            New Point(kaiten4(12, 1), kaiten4(12, 2)),
                            New Point(kaiten4(13, 1), kaiten4(13, 2))
                        }
                    ElseIf j = 14 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2)),
                            New Point(kaiten4(10, 1), kaiten4(10, 2)),
                            New Point(kaiten4(11, 1), kaiten4(11, 2)),
                            New Point(kaiten4(12, 1), kaiten4(12, 2)),
                            New Point(kaiten4(13, 1), kaiten4(13, 2)),
                            New Point(kaiten4(14, 1), kaiten4(14, 2))
                        }
                    ElseIf j = 15 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2)),
                            New Point(kaiten4(10, 1), kaiten4(10, 2)),
                            New Point(kaiten4(11, 1), kaiten4(11, 2)),
                            New Point(kaiten4(12, 1), kaiten4(12, 2)),
                            New Point(kaiten4(13, 1), kaiten4(13, 2)),
                            New Point(kaiten4(14, 1), kaiten4(14, 2)),
                            New Point(kaiten4(15, 1), kaiten4(15, 2))
                        }
                    ElseIf j = 16 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2)),
                            New Point(kaiten4(10, 1), kaiten4(10, 2)),
                            New Point(kaiten4(11, 1), kaiten4(11, 2)),
                            New Point(kaiten4(12, 1), kaiten4(12, 2)),
                            New Point(kaiten4(13, 1), kaiten4(13, 2)),
                            New Point(kaiten4(14, 1), kaiten4(14, 2)),
                            New Point(kaiten4(15, 1), kaiten4(15, 2)),
                            New Point(kaiten4(16, 1), kaiten4(16, 2))
                        }
                    ElseIf j = 17 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2)),
                            New Point(kaiten4(10, 1), kaiten4(10, 2)),
                            New Point(kaiten4(11, 1), kaiten4(11, 2)),
                            New Point(kaiten4(12, 1), kaiten4(12, 2)),
                            New Point(kaiten4(13, 1), kaiten4(13, 2)),
                            New Point(kaiten4(14, 1), kaiten4(14, 2)),
                            New Point(kaiten4(15, 1), kaiten4(15, 2)),
                            New Point(kaiten4(16, 1), kaiten4(16, 2)),
                            New Point(kaiten4(17, 1), kaiten4(17, 2))
                        }
                    ElseIf j = 18 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2)),
                            New Point(kaiten4(10, 1), kaiten4(10, 2)),
                            New Point(kaiten4(11, 1), kaiten4(11, 2)),
                            New Point(kaiten4(12, 1), kaiten4(12, 2)),
                            New Point(kaiten4(13, 1), kaiten4(13, 2)),
                            New Point(kaiten4(14, 1), kaiten4(14, 2)),
                            New Point(kaiten4(15, 1), kaiten4(15, 2)),
                            New Point(kaiten4(16, 1), kaiten4(16, 2)),
                            New Point(kaiten4(17, 1), kaiten4(17, 2)),
                            New Point(kaiten4(18, 1), kaiten4(18, 2))
                        }
                    ElseIf j = 19 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2)),
                            New Point(kaiten4(10, 1), kaiten4(10, 2)),
                            New Point(kaiten4(11, 1), kaiten4(11, 2)),
                            New Point(kaiten4(12, 1), kaiten4(12, 2)),
                            New Point(kaiten4(13, 1), kaiten4(13, 2)),
                            New Point(kaiten4(14, 1), kaiten4(14, 2)),
                            New Point(kaiten4(15, 1), kaiten4(15, 2)),
                            New Point(kaiten4(16, 1), kaiten4(16, 2)),
                            New Point(kaiten4(17, 1), kaiten4(17, 2)),
                            New Point(kaiten4(18, 1), kaiten4(18, 2)),
                            New Point(kaiten4(19, 1), kaiten4(19, 2))
                        }
                    ElseIf j = 20 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2)),
                            New Point(kaiten4(10, 1), kaiten4(10, 2)),
                            New Point(kaiten4(11, 1), kaiten4(11, 2)),
                            New Point(kaiten4(12, 1), kaiten4(12, 2)),
                            New Point(kaiten4(13, 1), kaiten4(13, 2)),
                            New Point(kaiten4(14, 1), kaiten4(14, 2)),
                            New Point(kaiten4(15, 1), kaiten4(15, 2)),
                            New Point(kaiten4(16, 1), kaiten4(16, 2)),
                            New Point(kaiten4(17, 1), kaiten4(17, 2)),
                            New Point(kaiten4(18, 1), kaiten4(18, 2)),
                            New Point(kaiten4(19, 1), kaiten4(19, 2)),
                            New Point(kaiten4(20, 1), kaiten4(20, 2))
                        }
                    ElseIf j = 21 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2)),
                            New Point(kaiten4(10, 1), kaiten4(10, 2)),
                            New Point(kaiten4(11, 1), kaiten4(11, 2)),
                            New Point(kaiten4(12, 1), kaiten4(12, 2)),
                            New Point(kaiten4(13, 1), kaiten4(13, 2)),
                            New Point(kaiten4(14, 1), kaiten4(14, 2)),
                            New Point(kaiten4(15, 1), kaiten4(15, 2)),
                            New Point(kaiten4(16, 1), kaiten4(16, 2)),
                            New Point(kaiten4(17, 1), kaiten4(17, 2)),
                            New Point(kaiten4(18, 1), kaiten4(18, 2)),
                            New Point(kaiten4(19, 1), kaiten4(19, 2)),
                            New Point(kaiten4(20, 1), kaiten4(20, 2)),
                            New Point(kaiten4(21, 1), kaiten4(21, 2))
                        }
                    ElseIf j = 22 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2)),
                            New Point(kaiten4(10, 1), kaiten4(10, 2)),
                            New Point(kaiten4(11, 1), kaiten4(11, 2)),
                            New Point(kaiten4(12, 1), kaiten4(12, 2)),
                            New Point(kaiten4(13, 1), kaiten4(13, 2)),
                            New Point(kaiten4(14, 1), kaiten4(14, 2)),
                            New Point(kaiten4(15, 1), kaiten4(15, 2)),
                            New Point(kaiten4(16, 1), kaiten4(16, 2)),
                            New Point(kaiten4(17, 1), kaiten4(17, 2)),
                            New Point(kaiten4(18, 1), kaiten4(18, 2)),
                            New Point(kaiten4(19, 1), kaiten4(19, 2)),
                            New Point(kaiten4(20, 1), kaiten4(20, 2)),
                            New Point(kaiten4(21, 1), kaiten4(21, 2)),
                            New Point(kaiten4(22, 1), kaiten4(22, 2))
                        }
                    ElseIf j = 23 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2)),
                            New Point(kaiten4(10, 1), kaiten4(10, 2)),
                            New Point(kaiten4(11, 1), kaiten4(11, 2)),
                            New Point(kaiten4(12, 1), kaiten4(12, 2)),
                            New Point(kaiten4(13, 1), kaiten4(13, 2)),
                            New Point(kaiten4(14, 1), kaiten4(14, 2)),
                            New Point(kaiten4(15, 1), kaiten4(15, 2)),
                            New Point(kaiten4(16, 1), kaiten4(16, 2)),
                            New Point(kaiten4(17, 1), kaiten4(17, 2)),
                            New Point(kaiten4(18, 1), kaiten4(18, 2)),
                            New Point(kaiten4(19, 1), kaiten4(19, 2)),
                            New Point(kaiten4(20, 1), kaiten4(20, 2)),
                            New Point(kaiten4(21, 1), kaiten4(21, 2)),
                            New Point(kaiten4(22, 1), kaiten4(22, 2)),
                            New Point(kaiten4(23, 1), kaiten4(23, 2))
                        }
                    ElseIf j = 24 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2)),
                            New Point(kaiten4(10, 1), kaiten4(10, 2)),
                            New Point(kaiten4(11, 1), kaiten4(11, 2)),
                            New Point(kaiten4(12, 1), kaiten4(12, 2)),
                            New Point(kaiten4(13, 1), kaiten4(13, 2)),
                            New Point(kaiten4(14, 1), kaiten4(14, 2)),
                            New Point(kaiten4(15, 1), kaiten4(15, 2)),
                            New Point(kaiten4(16, 1), kaiten4(16, 2)),
                            New Point(kaiten4(17, 1), kaiten4(17, 2)),
                            New Point(kaiten4(18, 1), kaiten4(18, 2)),
                            New Point(kaiten4(19, 1), kaiten4(19, 2)),
                            New Point(kaiten4(20, 1), kaiten4(20, 2)),
                            New Point(kaiten4(21, 1), kaiten4(21, 2)),
                            New Point(kaiten4(22, 1), kaiten4(22, 2)),
                            New Point(kaiten4(23, 1), kaiten4(23, 2)),
                            New Point(kaiten4(24, 1), kaiten4(24, 2))
                        }
                    ElseIf j = 25 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2)),
                            New Point(kaiten4(10, 1), kaiten4(10, 2)),
                            New Point(kaiten4(11, 1), kaiten4(11, 2)),
                            New Point(kaiten4(12, 1), kaiten4(12, 2)),
                            New Point(kaiten4(13, 1), kaiten4(13, 2)),
                            New Point(kaiten4(14, 1), kaiten4(14, 2)),
                            New Point(kaiten4(15, 1), kaiten4(15, 2)),
                            New Point(kaiten4(16, 1), kaiten4(16, 2)),
                            New Point(kaiten4(17, 1), kaiten4(17, 2)),
                            New Point(kaiten4(18, 1), kaiten4(18, 2)),
                            New Point(kaiten4(19, 1), kaiten4(19, 2)),
                            New Point(kaiten4(20, 1), kaiten4(20, 2)),
                            New Point(kaiten4(21, 1), kaiten4(21, 2)),
                            New Point(kaiten4(22, 1), kaiten4(22, 2)),
                            New Point(kaiten4(23, 1), kaiten4(23, 2)),
                            New Point(kaiten4(24, 1), kaiten4(24, 2)),
                            New Point(kaiten4(25, 1), kaiten4(25, 2))
                        }
                    ElseIf j = 26 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2)),
                            New Point(kaiten4(10, 1), kaiten4(10, 2)),
                            New Point(kaiten4(11, 1), kaiten4(11, 2)),
                            New Point(kaiten4(12, 1), kaiten4(12, 2)),
                            New Point(kaiten4(13, 1), kaiten4(13, 2)),
                            New Point(kaiten4(14, 1), kaiten4(14, 2)),
                            New Point(kaiten4(15, 1), kaiten4(15, 2)),
                            New Point(kaiten4(16, 1), kaiten4(16, 2)),
                            New Point(kaiten4(17, 1), kaiten4(17, 2)),
                            New Point(kaiten4(18, 1), kaiten4(18, 2)),
                            New Point(kaiten4(19, 1), kaiten4(19, 2)),
                            New Point(kaiten4(20, 1), kaiten4(20, 2)),
                            New Point(kaiten4(21, 1), kaiten4(21, 2)),
                            New Point(kaiten4(22, 1), kaiten4(22, 2)),
                            New Point(kaiten4(23, 1), kaiten4(23, 2)),
                            New Point(kaiten4(24, 1), kaiten4(24, 2)),
                            New Point(kaiten4(25, 1), kaiten4(25, 2)),
                            New Point(kaiten4(26, 1), kaiten4(26, 2))
                        }
                    ElseIf j = 27 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2)),
                            New Point(kaiten4(10, 1), kaiten4(10, 2)),
                            New Point(kaiten4(11, 1), kaiten4(11, 2)),
                            New Point(kaiten4(12, 1), kaiten4(12, 2)),
                            New Point(kaiten4(13, 1), kaiten4(13, 2)),
                            New Point(kaiten4(14, 1), kaiten4(14, 2)),
                            New Point(kaiten4(15, 1), kaiten4(15, 2)),
                            New Point(kaiten4(16, 1), kaiten4(16, 2)),
                            New Point(kaiten4(17, 1), kaiten4(17, 2)),
                            New Point(kaiten4(18, 1), kaiten4(18, 2)),
                            New Point(kaiten4(19, 1), kaiten4(19, 2)),
                            New Point(kaiten4(20, 1), kaiten4(20, 2)),
                            New Point(kaiten4(21, 1), kaiten4(21, 2)),
                            New Point(kaiten4(22, 1), kaiten4(22, 2)),
                            New Point(kaiten4(23, 1), kaiten4(23, 2)),
                            New Point(kaiten4(24, 1), kaiten4(24, 2)),
                            New Point(kaiten4(25, 1), kaiten4(25, 2)),
                            New Point(kaiten4(26, 1), kaiten4(26, 2)),
                            New Point(kaiten4(27, 1), kaiten4(27, 2))
                        }
                    ElseIf j = 28 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2)),
                            New Point(kaiten4(10, 1), kaiten4(10, 2)),
                            New Point(kaiten4(11, 1), kaiten4(11, 2)),
                            New Point(kaiten4(12, 1), kaiten4(12, 2)),
                            New Point(kaiten4(13, 1), kaiten4(13, 2)),
                            New Point(kaiten4(14, 1), kaiten4(14, 2)),
                            New Point(kaiten4(15, 1), kaiten4(15, 2)),
                            New Point(kaiten4(16, 1), kaiten4(16, 2)),
                            New Point(kaiten4(17, 1), kaiten4(17, 2)),
                            New Point(kaiten4(18, 1), kaiten4(18, 2)),
                            New Point(kaiten4(19, 1), kaiten4(19, 2)),
                            New Point(kaiten4(20, 1), kaiten4(20, 2)),
                            New Point(kaiten4(21, 1), kaiten4(21, 2)),
                            New Point(kaiten4(22, 1), kaiten4(22, 2)),
                            New Point(kaiten4(23, 1), kaiten4(23, 2)),
                            New Point(kaiten4(24, 1), kaiten4(24, 2)),
                            New Point(kaiten4(25, 1), kaiten4(25, 2)),
                            New Point(kaiten4(26, 1), kaiten4(26, 2)),
                            New Point(kaiten4(27, 1), kaiten4(27, 2)),
                            New Point(kaiten4(28, 1), kaiten4(28, 2))
                        }
                    ElseIf j = 29 Then
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2)),
                            New Point(kaiten4(10, 1), kaiten4(10, 2)),
                            New Point(kaiten4(11, 1), kaiten4(11, 2)),
                            New Point(kaiten4(12, 1), kaiten4(12, 2)),
                            New Point(kaiten4(13, 1), kaiten4(13, 2)),
                            New Point(kaiten4(14, 1), kaiten4(14, 2)),
                            New Point(kaiten4(15, 1), kaiten4(15, 2)),
                            New Point(kaiten4(16, 1), kaiten4(16, 2)),
                            New Point(kaiten4(17, 1), kaiten4(17, 2)),
                            New Point(kaiten4(18, 1), kaiten4(18, 2)),
                            New Point(kaiten4(19, 1), kaiten4(19, 2)),
                            New Point(kaiten4(20, 1), kaiten4(20, 2)),
                            New Point(kaiten4(21, 1), kaiten4(21, 2)),
                            New Point(kaiten4(22, 1), kaiten4(22, 2)),
                            New Point(kaiten4(23, 1), kaiten4(23, 2)),
                            New Point(kaiten4(24, 1), kaiten4(24, 2)),
                            New Point(kaiten4(25, 1), kaiten4(25, 2)),
                            New Point(kaiten4(26, 1), kaiten4(26, 2)),
                            New Point(kaiten4(27, 1), kaiten4(27, 2)),
                            New Point(kaiten4(28, 1), kaiten4(28, 2)),
                            New Point(kaiten4(29, 1), kaiten4(29, 2))
                        }
                    ElseIf j = 30 Then
                        ' Thirty is the largest count that reaches this chain, because the 31st
                        ' line leaves the group before drawing. Every j from 3 to 30 has a branch,
                        ' so myPoint4 is always rebuilt for the current area.
                        myPoint4 = New Point() {
                            New Point(kaiten4(1, 1), kaiten4(1, 2)),
                            New Point(kaiten4(2, 1), kaiten4(2, 2)),
                            New Point(kaiten4(3, 1), kaiten4(3, 2)),
                            New Point(kaiten4(4, 1), kaiten4(4, 2)),
                            New Point(kaiten4(5, 1), kaiten4(5, 2)),
                            New Point(kaiten4(6, 1), kaiten4(6, 2)),
                            New Point(kaiten4(7, 1), kaiten4(7, 2)),
                            New Point(kaiten4(8, 1), kaiten4(8, 2)),
                            New Point(kaiten4(9, 1), kaiten4(9, 2)),
                            New Point(kaiten4(10, 1), kaiten4(10, 2)),
                            New Point(kaiten4(11, 1), kaiten4(11, 2)),
                            New Point(kaiten4(12, 1), kaiten4(12, 2)),
                            New Point(kaiten4(13, 1), kaiten4(13, 2)),
                            New Point(kaiten4(14, 1), kaiten4(14, 2)),
                            New Point(kaiten4(15, 1), kaiten4(15, 2)),
                            New Point(kaiten4(16, 1), kaiten4(16, 2)),
                            New Point(kaiten4(17, 1), kaiten4(17, 2)),
                            New Point(kaiten4(18, 1), kaiten4(18, 2)),
                            New Point(kaiten4(19, 1), kaiten4(19, 2)),
                            New Point(kaiten4(20, 1), kaiten4(20, 2)),
                            New Point(kaiten4(21, 1), kaiten4(21, 2)),
                            New Point(kaiten4(22, 1), kaiten4(22, 2)),
                            New Point(kaiten4(23, 1), kaiten4(23, 2)),
                            New Point(kaiten4(24, 1), kaiten4(24, 2)),
                            New Point(kaiten4(25, 1), kaiten4(25, 2)),
                            New Point(kaiten4(26, 1), kaiten4(26, 2)),
                            New Point(kaiten4(27, 1), kaiten4(27, 2)),
                            New Point(kaiten4(28, 1), kaiten4(28, 2)),
                            New Point(kaiten4(29, 1), kaiten4(29, 2)),
                            New Point(kaiten4(30, 1), kaiten4(30, 2))
                        }
                    End If
                    ' Blanking uses white regardless of the colour setting; only the outline and
                    ' text take blue or black.
                    ReleaseDrawObjects(GaijiBrush1, GaijiBrush2, kaitenPen, myFont)
                    ' The previous area's objects are released above before this white brush is
                    ' made, as in the other passes.
                    GaijiBrush1 = New System.Drawing.SolidBrush(System.Drawing.Color.White)
                    If ma.mh.GRIDinsatuCHK = False Then
                        ' FillPolygon receives between 3 and 30 points here, depending on how many
                        ' lines the area had.
                        aa.FillPolygon(GaijiBrush1, myPoint4)
                    End If
                    ' Disposed right after the fill; each colour branch then assigns the brush
                    ' used for the label text.
                    GaijiBrush1.Dispose()
                    If Checkカラー印刷.Checked = True Then

                        ' The hatch test uses the first line's text held in kaitenStr.
                        If kaitenStr = ma.ml.ҹ() And ma.mh.BalPriChk = False Then
                            GaijiBrush2 = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.ForwardDiagonal, Color.Black, Color.White)
                            aa.FillPolygon(GaijiBrush2, myPoint4)
                        End If
                        ' The blue brush is kept for the label; the pen below uses the same colour
                        ' for the outline.
                        GaijiBrush1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
                        kaitenPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(51, 0, 204)))
                        kaitenPen.Width = 20
                        ' The outline is drawn after the fill and the optional hatch, in the same
                        ' order as the other passes, so the border stays on top.
                        aa.DrawPolygon(kaitenPen, myPoint4)
                    Else
                        If kaitenStr = ma.ml.ҹ() And ma.mh.BalPriChk = False Then
                            GaijiBrush2 = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.ForwardDiagonal, Color.Black, Color.White)
                            aa.FillPolygon(GaijiBrush2, myPoint4)
                        End If
                        GaijiBrush1 = New System.Drawing.SolidBrush(Color.Black)
                        kaitenPen = New System.Drawing.Pen(Brushes.Black)
                        kaitenPen.Width = 20
                        aa.DrawPolygon(kaitenPen, myPoint4)
                    End If


                    ' The label size follows the same rule as the other passes; only the anchor
                    ' and the measuring width differ in this pass.
                    ssa = 800 / (1 + insatuScale)
                    If brotak = 1.4 Then
                        ssa = Fix(ssa / 1.4)
                    End If
                    If ma.mh.InsatuFont = ma.ml.Ό() Then
                        myFont = New Font(ma.ml.kty(), ssa, FontStyle.Regular)
                    Else
                        ' Same font choice as the other passes, by comparing InsatuFont with
                        ' ma.ml.Ό().
                        myFont = New Font(ma.ml.nri(), ssa, FontStyle.Regular)
                    End If
                    ' This reads the column 14 value of the area's first line, copied into
                    ' SitumeiHyoji above.
                    If (Not myhyoji Or (myhyoji And situmei_hyoji = 1)) And ma.mh.SitumeiHyoji <> 1 Then
                        aa.ScaleTransform(1, -1)
                        ' Multi-sided labels are measured with a layout width of 3000, wider than
                        ' the 2000 used for the other shapes.
                        textSize = aa.MeasureString(kaitenStr, myFont, 3000, mystringformat)
                        ' Math.Round rounds halves to the even number. A width of 301 gives 150.5,
                        ' which rounds to 150, while 303 gives 151.5, which rounds to 152.
                        cx = xx - Math.Round(textSize.Width / 2, 0)
                        ' yy is negated for the flip like the other centres, but it is taken
                        ' straight from column 13 without flooring. Example: anchor (2000, 1000)
                        ' with text 400 wide and 120 high gives cx 1800 and cy -1060.
                        cy = -yy - Math.Round(textSize.Height / 2, 0)
                        ' The text drawn is kaitenStr, the first line's text, not column 5 of the
                        ' last matching line.
                        aa.DrawString(kaitenStr, myFont, GaijiBrush1, cx, cy)
                        aa.ScaleTransform(1, -1)
                    End If
                End If
100:
            Next i
        End If
        ' Disposes the objects left by the last area drawn, or the initial ones if no pass drew
        ' anything, together with the shared StringFormat.
        ReleaseDrawObjects(GaijiBrush1, GaijiBrush2, kaitenPen, myFont, mystringformat)
    End Sub

    ''' <summary>
    ''' Disposes each argument in turn and skips Nothing, so several pens, brushes, fonts or formats
    ''' can be released in one call. It cannot clear the caller's variables, so each caller assigns
    ''' new objects before using them again.
    ''' </summary>
    Private Sub ReleaseDrawObjects(ByVal ParamArray items() As IDisposable)
        For Each item As IDisposable In items
            ' A call with no arguments leaves the loop empty and does nothing.
            If item IsNot Nothing Then item.Dispose()
        Next
    End Sub

End Class
