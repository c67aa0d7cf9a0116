' Draws the drawing's area shapes onto GG and writes each area's name inside it, in four passes
' over the shared line table ma.mh.CadData. The passes handle ordinary walls as bounding
' rectangles, selected walls as quadrilaterals, 柱 groups as triangles and 高さ床 groups as polygons
' of up to 30 vertices. In each pass a group number q is matched against column 9 of every line
' and bpn against column 8. SuV counts the matches, and its value decides which corner slot a line
' fills and when the shape is drawn. Corners and label text pass through shared fields
' (ma.mh.wxx1…wyy2, bsl, bsm, bqa, btv, ma.mh.SitumeiHyoji), and the 柱 pass also writes back into
' CadData. The brush, pen, hatch brush and font are each disposed before being replaced, and all
' four are disposed at the end.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    '★室名表示(５種壁)
    Private Sub 図要素描画01(ByVal GG As System.Drawing.Graphics)

        ' Label position of the current 高さ床 group, read from columns 12 and 13 of its first
        ' matching line rather than computed from the vertices.
        Dim MOJIx As Single, MOJIy As Single
        ' Rectangle for one ordinary wall group. It is filled only when the fourth matching line
        ' of that group is reached, from the bounding box gathered over lines one to four.
        Dim sRect As Rectangle
        ' Hatch brush that overlays areas whose name equals ma.ml.ҹ(). It is disposed and rebuilt
        ' just before each use and disposed once more at the end of the method.
        Dim BBRSh As System.Drawing.Drawing2D.HatchBrush
        ' Font used for the area names. The 9-point font made below is always replaced by a
        ' scale-dependent font before any text is measured, so it exists only to be disposed.
        Dim MOJIfont As System.Drawing.Font
        ' Name of the current 高さ床 group, taken from column 5 of its first matching line. It is
        ' used both for the label and for the hatch test of that group.
        Dim MojiData As String
        ' SuV counts the lines matched so far for group q and restarts at 0 for each group. K
        ' indexes CadData rows, q the group number, and M the corner slot or coordinate column.
        Dim SuV, K, q, M As Integer

        ' The pen and text brush start black, but every pass disposes and recreates them before
        ' drawing. The colour a label ends up with therefore depends on the branch that ran last.
        Dim pn As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim brs As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        ' Each hatch use creates the same ForwardDiagonal black-on-white brush anew, so its
        ' appearance never varies between areas.
        BBRSh = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.ForwardDiagonal, Color.Black, Color.White)

        ' Starting size only; every label recomputes FontSizeX from PlanScale and YousiBairitu
        ' before creating its font.
        Dim FontSizeX As Single = 9
        MOJIfont = New Font(ma.mh.InsatuFont, FontSizeX, FontStyle.Regular)
        ' Points is ReDim'ed to the exact vertex count before each polygon is filled or outlined.
        ' FillPolygon and DrawPolygon therefore never see stale extra vertices from an earlier,
        ' larger shape.
        Dim Points(2) As Point '　点のデータ格納用
        Dim pointa As Point = New Point(-3000, -3000) '　分類番号４のデータ格納用
        Dim pointb As Point = New Point(-1000, -3000) '　分類番号４のデータ格納用
        Dim pointc As Point = New Point(-2500, -500) '　分類番号4のデータ格納用
        Points(0) = pointa
        Points(1) = pointb
        Points(2) = pointc
        '四角・三角描画  座標({ X, Y}, { X, Y}・・・)
        Dim stringformat As New StringFormat
        ' Size of the current label as measured with MOJIfont. Half of its width and height is
        ' subtracted from the anchor point so the text is centred on it.
        Dim stringsize As SizeF
        Dim x, y As Single
        ' Integer-truncated corners for the selected-wall quadrilateral (slots 0 to 3) and the 柱
        ' triangle (slots 0 to 2).
        Dim POx(3), POy(3) As Single
        ' Rows 1 to 30, columns 1 and 2, receive the X and Y of each 高さ床 vertex. The array is not
        ' cleared between groups, but only the first SuV rows are read, so rows left over from a
        ' larger earlier group are never used.
        Dim data(30, 4) As Object

        ' Starts empty. It is only read after a 高さ床 group with three or more lines has set it from
        ' that group's first line.
        MojiData = ""

        '●壁パターンハッチング（第4分類）
        If ma.mh.LineCount <> 0 And ma.mh.Kaku4Count <> 0 Then   '線データ(mh.LineCount),壁データ(mh.Kaku4Count)数ゼロでない
            ' Every group scans the whole line table, so this pass costs Kaku4Count × LineCount
            ' comparisons. A group's lines need not be adjacent in CadData, only in scan order.
            For q = 1 To ma.mh.Kaku4Count               '壁 
                ' Resetting SuV makes the first matching line of each group seed a fresh bounding
                ' box instead of extending the previous group's box.
                SuV = 0
                For K = 1 To ma.mh.LineCount            '線 
                    ' Lines whose column 11 is nonzero are skipped here and drawn by the second
                    ' loop as a polygon instead of a rectangle.
                    If ma.mh.CadData(K, 9) = q And ma.mh.CadData(K, 8) = bpn And ma.mh.CadData(K, 0) = 2 And ma.mh.CadData(K, 11) = 0 Then '線種=通常壁 
                        SuV = SuV + 1
                        ' The first matching line seeds the box. Its endpoints are ordered so that
                        ' wxx1 ≤ wxx2 and wyy1 ≤ wyy2 from the start, and the later widening steps
                        ' rely on that ordering.
                        If SuV = 1 Then  '1個目  X座標
                            ' Columns 1 and 2 hold one endpoint and columns 3 and 4 the other. The
                            ' smaller X is kept in wxx1 and the larger in wxx2.
                            If ma.mh.CadData(K, 1) <= ma.mh.CadData(K, 3) Then
                                ma.mh.wxx1 = Val(ma.mh.CadData(K, 1))
                                ma.mh.wxx2 = Val(ma.mh.CadData(K, 3))
                            Else
                                ma.mh.wxx2 = Val(ma.mh.CadData(K, 1))
                                ma.mh.wxx1 = Val(ma.mh.CadData(K, 3))
                            End If
                            ' Same ordering for Y: the smaller of columns 2 and 4 goes to wyy1 and
                            ' the larger to wyy2.
                            If ma.mh.CadData(K, 2) <= ma.mh.CadData(K, 4) Then  '1個目 Y座標
                                ma.mh.wyy1 = Val(ma.mh.CadData(K, 2))
                                ma.mh.wyy2 = Val(ma.mh.CadData(K, 4))
                            Else
                                ma.mh.wyy2 = Val(ma.mh.CadData(K, 2))
                                ma.mh.wyy1 = Val(ma.mh.CadData(K, 4))
                            End If

                        ElseIf SuV = 2 Or SuV = 3 Or SuV = 4 Then
                            ' The lower endpoint of the segment can only lower wxx1 and the higher
                            ' one can only raise wxx2, so the box never shrinks.
                            If ma.mh.CadData(K, 1) <= ma.mh.CadData(K, 3) Then  'X座標
                                If ma.mh.wxx1 > Val(ma.mh.CadData(K, 1)) Then
                                    ma.mh.wxx1 = Val(ma.mh.CadData(K, 1))
                                End If
                                If ma.mh.wxx2 < Val(ma.mh.CadData(K, 3)) Then
                                    ma.mh.wxx2 = Val(ma.mh.CadData(K, 3))
                                End If
                            Else
                                ' Reversed segment: column 3 is the smaller X, so it is tested
                                ' against wxx1 and column 1 against wxx2.
                                If ma.mh.wxx1 > Val(ma.mh.CadData(K, 3)) Then
                                    ma.mh.wxx1 = Val(ma.mh.CadData(K, 3))
                                End If
                                If ma.mh.wxx2 < Val(ma.mh.CadData(K, 1)) Then
                                    ma.mh.wxx2 = Val(ma.mh.CadData(K, 1))
                                End If
                            End If

                            ' Y is widened the same way, using columns 2 and 4.
                            If ma.mh.CadData(K, 2) <= ma.mh.CadData(K, 4) Then  'Y座標
                                If ma.mh.wyy1 > Val(ma.mh.CadData(K, 2)) Then
                                    ma.mh.wyy1 = Val(ma.mh.CadData(K, 2))
                                End If
                                If ma.mh.wyy2 < Val(ma.mh.CadData(K, 4)) Then
                                    ma.mh.wyy2 = Val(ma.mh.CadData(K, 4))
                                End If
                            Else
                                If ma.mh.wyy1 > Val(ma.mh.CadData(K, 4)) Then
                                    ma.mh.wyy1 = Val(ma.mh.CadData(K, 4))
                                End If
                                If ma.mh.wyy2 < Val(ma.mh.CadData(K, 2)) Then
                                    ma.mh.wyy2 = Val(ma.mh.CadData(K, 2))
                                End If
                            End If

                            '四角形の描画
                            If SuV = 4 Then '4個目（以降繰り返し）
                                ' Int rounds down toward negative infinity. The width is truncated
                                ' from the unrounded difference: with wxx1 = 0.6 and wxx2 = 100.4,
                                ' X is 0 and Width is Int(99.8) = 99.
                                sRect.X = Int(Val(ma.mh.wxx1))
                                sRect.Y = Int(Val(ma.mh.wyy1))
                                ' Because wxx1 ≤ wxx2 is already kept, Math.Abs only guards the
                                ' subtraction order. Width and Height come out zero for a group
                                ' whose four lines share one X or one Y.
                                sRect.Width = Int(Math.Abs(Val(ma.mh.wxx1) - Val(ma.mh.wxx2)))
                                sRect.Height = Int(Math.Abs(Val(ma.mh.wyy1) - Val(ma.mh.wyy2)))

                                ' White fill that blanks out whatever lies under the area. It is
                                ' skipped when GRIDinsatuCHK is True, leaving GG's existing
                                ' content visible inside the rectangle.
                                brs.Dispose()
                                brs = New SolidBrush(Color.White)
                                If ma.mh.GRIDinsatuCHK = False Then
                                    GG.FillRectangle(brs, sRect)
                                End If

                                ' Colour printing outlines the area and writes its name in
                                ' RGB(51,0,204). Otherwise both are black. In both modes the order
                                ' is fill, then hatch, then outline, so the outline stays on top
                                ' of the hatch.
                                If Checkカラー印刷.Checked = True Then
                                    ' Only an area whose name in column 5 equals ma.ml.ҹ() is
                                    ' hatched, and only while BalPriChk is False.
                                    If ma.mh.CadData(K, 5) = ma.ml.ҹ() And ma.mh.BalPriChk = False Then
                                        BBRSh.Dispose()
                                        BBRSh = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.ForwardDiagonal, Color.Black, Color.White)
                                        GG.FillRectangle(BBRSh, sRect)
                                    End If
                                    brs.Dispose() : pn.Dispose()
                                    ' RGB builds an OLE colour value and ColorTranslator.FromOle
                                    ' turns it into a Color. The text brush is replaced as well,
                                    ' so the name later uses the outline colour.
                                    brs = New SolidBrush(ColorTranslator.FromOle(RGB(51, 0, 204)))
                                    pn = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
                                    ' The width of 20 is in GG's current units. The stroke is
                                    ' centred on the rectangle edges, so half of it falls outside
                                    ' the filled area.
                                    pn.Width = 20
                                    GG.DrawRectangle(pn, sRect)
                                Else
                                    If ma.mh.CadData(K, 5) = ma.ml.ҹ() And ma.mh.BalPriChk = False Then
                                        BBRSh.Dispose()
                                        BBRSh = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.ForwardDiagonal, Color.Black, Color.White)
                                        GG.FillRectangle(BBRSh, sRect)
                                    End If
                                    brs.Dispose() : pn.Dispose()
                                    brs = New SolidBrush(Color.Black)
                                    pn = New Pen(Brushes.Black)
                                    pn.Width = 20
                                    GG.DrawRectangle(pn, sRect)
                                End If

                                ' Text size shrinks as PlanScale grows. PlanScale 0 gives 800 and PlanScale 1 gives
                                ' 400; with YousiBairitu 1.4 the 400 becomes Fix(285.7) = 285. 1 + PlanScale must
                                ' be positive, because the Font constructor rejects a size that is
                                ' zero, negative or infinite.
                                FontSizeX = 800 / (1 + PlanScale)
                                If YousiBairitu = 1.4 Then : FontSizeX = Fix(FontSizeX / 1.4) : End If
                                ' The previous font is disposed before the replacement is created,
                                ' so only one font object is alive at any time.
                                MOJIfont.Dispose()
                                ' The family name passed to the Font constructor is chosen by
                                ' comparing ma.mh.InsatuFont with ma.ml.Ό().
                                If ma.mh.InsatuFont = ma.ml.Ό() Then
                                    MOJIfont = New Font(ma.ml.kty(), FontSizeX, FontStyle.Regular)
                                Else
                                    MOJIfont = New Font(ma.ml.nri(), FontSizeX, FontStyle.Regular)
                                End If

                                ' The name is written only when bta is False, or bta is True with
                                ' 性能室名表示Flg 1, and column 14 of this line is not 1. The check box is
                                ' tested only after that.
                                If (bta = False Or (bta = True And 性能室名表示Flg = 1)) And ma.mh.CadData(K, 14) <> 1 Then
                                    ' The Y axis is flipped so the name is drawn with negated y,
                                    ' and the call at the end of this block flips it back. Both
                                    ' calls sit inside the same If, so the transform always
                                    ' returns to its previous state before the next shape.
                                    GG.ScaleTransform(1, -1)
                                    If Check室名表示.Checked = True Then
                                        ' btv is a shared field that every label overwrites. The
                                        ' layout width of 2000 limits how wide the measured text
                                        ' box can be.
                                        btv = ma.mh.CadData(K, 5) : stringsize = GG.MeasureString(btv, MOJIfont, 2000, stringformat)
                                        ' The name is centred on the box centre. For a box of
                                        ' 0..100 by 0..50 and a 40×12 text, x = 50 − 20 = 30 and y
                                        ' = −25 − 6 = −31, so after the flip the text spans 19 to
                                        ' 31 in the original Y, centred on 25.
                                        x = Int((Val(ma.mh.wxx1) + Val(ma.mh.wxx2)) / 2) - stringsize.Width / 2
                                        y = -Int((Val(ma.mh.wyy1) + Val(ma.mh.wyy2)) / 2) - stringsize.Height / 2
                                        GG.DrawString(btv, MOJIfont, brs, x, y)
                                    End If
                                    GG.ScaleTransform(1, -1)
                                End If

                            End If
                        End If
                    End If
                Next
            Next

            ' The second wall loop handles lines whose column 11 is nonzero. They are drawn as a
            ' polygon through their start points, so a shape that is not axis-aligned keeps its
            ' corners.
            For q = 1 To ma.mh.Kaku4Count               '壁 
                ' Corner slots restart for each group, so a group's first matching line always
                ' fills slot 0.
                SuV = 0
                For K = 1 To ma.mh.LineCount            '線 
                    If ma.mh.CadData(K, 9) = q And ma.mh.CadData(K, 8) = bpn And ma.mh.CadData(K, 0) = 2 And ma.mh.CadData(K, 11) <> 0 Then '線種=選択壁 
                        SuV = SuV + 1
                        ' Matching lines one to four store their start point (columns 1 and 2) in
                        ' slot SuV − 1 of bsl/bsm and bqa. The first point is also copied into
                        ' slot 4 of bsl/bsm.
                        If SuV = 1 Then 'X座標
                            bsl(0) = ma.mh.CadData(K, 1)
                            bsm(0) = ma.mh.CadData(K, 2)
                            bsl(4) = ma.mh.CadData(K, 1)
                            bsm(4) = ma.mh.CadData(K, 2)

                            bqa(0, 0) = ma.mh.CadData(K, 1)
                            bqa(0, 1) = ma.mh.CadData(K, 2)
                        ElseIf SuV = 2 Then
                            bsl(1) = ma.mh.CadData(K, 1)
                            bsm(1) = ma.mh.CadData(K, 2)

                            bqa(1, 0) = ma.mh.CadData(K, 1)
                            bqa(1, 1) = ma.mh.CadData(K, 2)
                        ElseIf SuV = 3 Then
                            bsl(2) = ma.mh.CadData(K, 1)
                            bsm(2) = ma.mh.CadData(K, 2)

                            bqa(2, 0) = ma.mh.CadData(K, 1)
                            bqa(2, 1) = ma.mh.CadData(K, 2)
                        Else
                            If SuV = 4 Then
                                bsl(3) = ma.mh.CadData(K, 1)
                                bsm(3) = ma.mh.CadData(K, 2)

                                bqa(3, 0) = ma.mh.CadData(K, 1)
                                bqa(3, 1) = ma.mh.CadData(K, 2)
                            End If

                            ' Only slots 0 to 3 become polygon corners, each truncated with Int.
                            For M = 0 To 3
                                POx(M) = Int(Val(bsl(M)))
                                POy(M) = Int(Val(bsm(M)))
                            Next

                            ' Both modes use a white fill brush and differ only in the pen colour.
                            ' brs stays white here, so the name below is written with this white
                            ' brush.
                            brs.Dispose() : pn.Dispose()
                            If Checkカラー印刷.Checked = True Then
                                brs = New SolidBrush(Color.White)
                                pn = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
                            Else
                                brs = New SolidBrush(Color.White)
                                pn = New Pen(Brushes.Black)
                            End If

                            pn.Width = 20
                            pn.DashStyle = Drawing2D.DashStyle.Solid
                            '▼ 座標({ X, Y}, { X, Y}・・・)
                            ReDim Points(3)
                            Points(0) = New Point(POx(0), POy(0))
                            Points(1) = New Point(POx(1), POy(1))
                            Points(2) = New Point(POx(2), POy(2))
                            Points(3) = New Point(POx(3), POy(3))
                            '▲ 座標({ X, Y}, { X, Y}・・・)
                            If ma.mh.GRIDinsatuCHK = False Then
                                ' Fill, hatch and outline follow the same order as in the
                                ' rectangle pass.
                                GG.FillPolygon(brs, Points)
                            End If
                            ' The hatch test reads the name of the line that triggered the draw,
                            ' which is the fourth matching line on the first draw.
                            If ma.mh.CadData(K, 5) = ma.ml.ҹ() And ma.mh.BalPriChk = False Then
                                BBRSh.Dispose()
                                BBRSh = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.ForwardDiagonal, Color.Black, Color.White)
                                GG.FillPolygon(BBRSh, Points)
                            End If
                            GG.DrawPolygon(pn, Points)

                            ' The font is rebuilt for every draw with the same size rule as the
                            ' rectangle pass.
                            FontSizeX = 800 / (1 + PlanScale)
                            If YousiBairitu = 1.4 Then : FontSizeX = Fix(FontSizeX / 1.4) : End If
                            MOJIfont.Dispose()
                            If ma.mh.InsatuFont = ma.ml.Ό() Then
                                MOJIfont = New Font(ma.ml.kty(), FontSizeX, FontStyle.Regular)
                            Else
                                MOJIfont = New Font(ma.ml.nri(), FontSizeX, FontStyle.Regular)
                            End If

                            ' Same gate as the rectangle pass, applied to column 14 of the current
                            ' line K.
                            If (bta = False Or (bta = True And 性能室名表示Flg = 1)) And ma.mh.CadData(K, 14) <> 1 Then
                                GG.ScaleTransform(1, -1)
                                If Check室名表示.Checked = True Then
                                    btv = ma.mh.CadData(K, 5) : stringsize = GG.MeasureString(btv, MOJIfont, 2000, stringformat)
                                    ' The label is centred on the midpoint of slots 0 and 2, which
                                    ' are opposite corners when the lines run around the shape.
                                    ' For (0,0), (120,0), (120,80), (0,80) the anchor is (60,40).
                                    x = Int((Val(bqa(0, 0)) + Val(bqa(2, 0))) / 2) - stringsize.Width / 2
                                    y = -Int((Val(bqa(0, 1)) + Val(bqa(2, 1))) / 2) - stringsize.Height / 2
                                    GG.DrawString(btv, MOJIfont, brs, x, y)
                                End If
                                GG.ScaleTransform(1, -1)
                            End If
                        End If

                    End If
                Next
            Next
        End If

        '●柱室名表示
        If ma.mh.LineCount > 0 And ma.mh.Kaku3Count > 0 Then   '線データ(mh.LineCount),柱データ(mh.Kaku3Count)数ゼロでない
            For q = 1 To ma.mh.Kaku3Count               '柱
                SuV = 0
                For K = 1 To ma.mh.LineCount
                    ' Column 11 is not tested here, so every line with column 0 equal to 5 in
                    ' group q takes part, whatever its column 11 holds.
                    If ma.mh.CadData(K, 9) = q And ma.mh.CadData(K, 8) = bpn And ma.mh.CadData(K, 0) = 5 Then '線種=通常柱or部分柱
                        SuV = SuV + 1
                        ' Slot 3 of bsl/bsm receives a copy of the first point, but only slots 0
                        ' to 2 become triangle corners.
                        If SuV = 1 Then
                            bsl(0) = ma.mh.CadData(K, 1)
                            bsm(0) = ma.mh.CadData(K, 2)
                            bsl(3) = ma.mh.CadData(K, 1)
                            bsm(3) = ma.mh.CadData(K, 2)

                            ' Every matching 柱 line gets 7 written into column 7 and 8 into column
                            ' 10 of CadData. This drawing pass therefore changes the shared line
                            ' table, and any later reader of those columns sees the new values.
                            ma.mh.CadData(K, 7) = 7
                            ma.mh.CadData(K, 10) = 8
                        ElseIf SuV = 2 Then
                            bsl(1) = ma.mh.CadData(K, 1)
                            bsm(1) = ma.mh.CadData(K, 2)

                            ma.mh.CadData(K, 7) = 7
                            ma.mh.CadData(K, 10) = 8
                        Else
                            If SuV = 3 Then
                                bsl(2) = ma.mh.CadData(K, 1)
                                bsm(2) = ma.mh.CadData(K, 2)
                            End If

                            ma.mh.CadData(K, 7) = 7
                            ma.mh.CadData(K, 10) = 8
                            btv = ma.mh.CadData(K, 5)
                            ' The shared field receives this line's column 14 and is what the
                            ' label gate below tests.
                            ma.mh.SitumeiHyoji = ma.mh.CadData(K, 14)

                            For M = 0 To 2
                                POx(M) = Int(Val(bsl(M)))
                                POy(M) = Int(Val(bsm(M)))
                            Next

                            ' As in the selected-wall pass, the fill and text brush are white in
                            ' both modes and only the pen colour changes.
                            brs.Dispose() : pn.Dispose()
                            If Checkカラー印刷.Checked = True Then
                                brs = New SolidBrush(Color.White)
                                pn = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
                            Else
                                brs = New SolidBrush(Color.White)
                                pn = New Pen(Brushes.Black)
                            End If

                            pn.Width = 20
                            pn.DashStyle = Drawing2D.DashStyle.Solid
                            ' Three vertices in the order the lines appear in CadData.
                            ReDim Points(2)
                            Points(0) = New Point(POx(0), POy(0))
                            Points(1) = New Point(POx(1), POy(1))
                            Points(2) = New Point(POx(2), POy(2))
                            If ma.mh.GRIDinsatuCHK = False Then
                                GG.FillPolygon(brs, Points)
                            End If
                            ' The hatch test reads column 5 of the current line.
                            If ma.mh.CadData(K, 5) = ma.ml.ҹ() And ma.mh.BalPriChk = False Then
                                BBRSh.Dispose()
                                BBRSh = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.ForwardDiagonal, Color.Black, Color.White)
                                GG.FillPolygon(BBRSh, Points)
                            End If
                            GG.DrawPolygon(pn, Points)
                            ' The font size follows the same PlanScale and YousiBairitu rule as
                            ' the wall passes.
                            FontSizeX = 800 / (1 + PlanScale)
                            If YousiBairitu = 1.4 Then : FontSizeX = Fix(FontSizeX / 1.4) : End If
                            MOJIfont.Dispose()
                            If ma.mh.InsatuFont = ma.ml.Ό() Then
                                MOJIfont = New Font(ma.ml.kty(), FontSizeX, FontStyle.Regular)
                            Else
                                MOJIfont = New Font(ma.ml.nri(), FontSizeX, FontStyle.Regular)
                            End If
                            ' SitumeiHyoji was just loaded from column 14 of this same line, so
                            ' the test matches the one used by the wall passes.
                            If (bta = False Or (bta = True And 性能室名表示Flg = 1)) And ma.mh.SitumeiHyoji <> 1 Then
                                GG.ScaleTransform(1, -1)
                                If Check室名表示.Checked = True Then
                                    btv = ma.mh.CadData(K, 5) : stringsize = GG.MeasureString(btv, MOJIfont, 2000, stringformat)
                                    ' The label is centred on the triangle's centroid. For (0,0),
                                    ' (90,0), (0,60) the anchor is (Int(30), Int(20)) = (30,20),
                                    ' and then half the text size is subtracted.
                                    x = Int((Val(bsl(0)) + Val(bsl(1)) + Val(bsl(2))) / 3) - stringsize.Width / 2
                                    y = -Int((Val(bsm(0)) + Val(bsm(1)) + Val(bsm(2))) / 3) - stringsize.Height / 2
                                    GG.DrawString(btv, MOJIfont, brs, x, y)
                                End If
                                GG.ScaleTransform(1, -1)
                            End If
                        End If

                    End If
                Next
            Next
        End If

        ' 高さ床 groups are drawn as polygons through the start points of up to 30 matching lines,
        ' with the label placed at a stored position.
        If ma.mh.LineCount > 0 And ma.mh.TakakuYukaCount > 0 Then   '線データ(mh.LineCount),高さ床データ(mh.TakakuYukaCount)数ゼロでない
            For q = 1 To ma.mh.TakakuYukaCount               '高さ床
                SuV = 0
                For K = 1 To ma.mh.LineCount
                    ' Column 0 equal to 500 marks a 高さ床 line. Column 11 is not tested.
                    If ma.mh.CadData(K, 9) = q And ma.mh.CadData(K, 8) = bpn And ma.mh.CadData(K, 0) = 500 Then  '線種=高さ床
                        SuV = SuV + 1
                        ' A 31st matching line jumps to 次の高さ床, which skips both the drawing and
                        ' the label for this group. A 高さ床 group with more than 30 lines is
                        ' therefore not drawn at all, and data is never indexed beyond row 30.
                        If SuV = 31 Then GoTo 次の高さ床
                        ' Columns 1 and 2 (the start point), truncated with Int, become row SuV of
                        ' data.
                        For M = 1 To 2
                            data(SuV, M) = Int(Val(ma.mh.CadData(K, M)))
                        Next

                        ' Only the first matching line supplies the name, the column 14 flag and
                        ' the label position from columns 12 and 13. Later lines contribute
                        ' vertices only.
                        If SuV = 1 Then
                            MojiData = ma.mh.CadData(K, 5)
                            ma.mh.SitumeiHyoji = ma.mh.CadData(K, 14)
                            MOJIx = ma.mh.CadData(K, 12)
                            MOJIy = ma.mh.CadData(K, 13)
                        End If
                    End If
                Next
                ' With fewer than three lines no polygon can be formed, so the group is skipped
                ' with no fill and no label. SuV here is between 3 and 30, and each of those
                ' counts has a matching Case.
                If SuV > 2 Then
                    ' Each Case resizes Points to SuV elements and copies data rows 1 to SuV in
                    ' order. The Object values in data are converted to Integer by the Point
                    ' constructor.
                    Select Case SuV
                        ' Three lines give a triangle.
                        Case 3 : ReDim Points(2)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                        ' Four lines give a quadrilateral, with corners in the order of the lines
                        ' in CadData.
                        Case 4 : ReDim Points(3)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                        Case 5 : ReDim Points(4)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                        Case 6 : ReDim Points(5)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                        Case 7 : ReDim Points(6)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                        Case 8 : ReDim Points(7)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                        Case 9 : ReDim Points(8)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                        Case 10 : ReDim Points(9)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                            Points(9) = New Point(data(10, 1), data(10, 2))
                        Case 11 : ReDim Points(10)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                            Points(9) = New Point(data(10, 1), data(10, 2))
                            Points(10) = New Point(data(11, 1), data(11, 2))
                        Case 12 : ReDim Points(11)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                            Points(9) = New Point(data(10, 1), data(10, 2))
                            Points(10) = New Point(data(11, 1), data(11, 2))
                            Points(11) = New Point(data(12, 1), data(12, 2))
                        Case 13 : ReDim Points(12)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                            Points(9) = New Point(data(10, 1), data(10, 2))
                            Points(10) = New Point(data(11, 1), data(11, 2))
                            Points(11) = New Point(data(12, 1), data(12, 2))
                            Points(12) = New Point(data(13, 1), data(13, 2))
                        Case 14 : ReDim Points(13)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                            Points(9) = New Point(data(10, 1), data(10, 2))
                            Points(10) = New Point(data(11, 1), data(11, 2))
                            Points(11) = New Point(data(12, 1), data(12, 2))
                            Points(12) = New Point(data(13, 1), data(13, 2))
                            Points(13) = New Point(data(14, 1), data(14, 2))
                        Case 15 : ReDim Points(14)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                            Points(9) = New Point(data(10, 1), data(10, 2))
                            Points(10) = New Point(data(11, 1), data(11, 2))
                            Points(11) = New Point(data(12, 1), data(12, 2))
                            Points(12) = New Point(data(13, 1), data(13, 2))
                            Points(13) = New Point(data(14, 1), data(14, 2))
                            Points(14) = New Point(data(15, 1), data(15, 2))
                        Case 16 : ReDim Points(15)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                            Points(9) = New Point(data(10, 1), data(10, 2))
                            Points(10) = New Point(data(11, 1), data(11, 2))
                            Points(11) = New Point(data(12, 1), data(12, 2))
                            Points(12) = New Point(data(13, 1), data(13, 2))
                            Points(13) = New Point(data(14, 1), data(14, 2))
                            Points(14) = New Point(data(15, 1), data(15, 2))
                            Points(15) = New Point(data(16, 1), data(16, 2))
                        Case 17 : ReDim Points(16)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                            Points(9) = New Point(data(10, 1), data(10, 2))
                            Points(10) = New Point(data(11, 1), data(11, 2))
                            Points(11) = New Point(data(12, 1), data(12, 2))
                            Points(12) = New Point(data(13, 1), data(13, 2))
                            Points(13) = New Point(data(14, 1), data(14, 2))
                            Points(14) = New Point(data(15, 1), data(15, 2))
                            Points(15) = New Point(data(16, 1), data(16, 2))
                            Points(16) = New Point(data(17, 1), data(17, 2))
                        Case 18 : ReDim Points(17)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                            Points(9) = New Point(data(10, 1), data(10, 2))
                            Points(10) = New Point(data(11, 1), data(11, 2))
                            Points(11) = New Point(data(12, 1), data(12, 2))
                            Points(12) = New Point(data(13, 1), data(13, 2))
                            Points(13) = New Point(data(14, 1), data(14, 2))
                            Points(14) = New Point(data(15, 1), data(15, 2))
                            Points(15) = New Point(data(16, 1), data(16, 2))
                            Points(16) = New Point(data(17, 1), data(17, 2))
                            Points(17) = New Point(data(18, 1), data(18, 2))
                        Case 19 : ReDim Points(18)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                            Points(9) = New Point(data(10, 1), data(10, 2))
                            Points(10) = New Point(data(11, 1), data(11, 2))
                            Points(11) = New Point(data(12, 1), data(12, 2))
                            Points(12) = New Point(data(13, 1), data(13, 2))
                            Points(13) = New Point(data(14, 1), data(14, 2))
                            Points(14) = New Point(data(15, 1), data(15, 2))
                            Points(15) = New Point(data(16, 1), data(16, 2))
                            Points(16) = New Point(data(17, 1), data(17, 2))
                            Points(17) = New Point(data(18, 1), data(18, 2))
                            Points(18) = New Point(data(19, 1), data(19, 2))
                        Case 20 : ReDim Points(19)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                            Points(9) = New Point(data(10, 1), data(10, 2))
                            Points(10) = New Point(data(11, 1), data(11, 2))
                            Points(11) = New Point(data(12, 1), data(12, 2))
                            Points(12) = New Point(data(13, 1), data(13, 2))
                            Points(13) = New Point(data(14, 1), data(14, 2))
                            Points(14) = New Point(data(15, 1), data(15, 2))
                            Points(15) = New Point(data(16, 1), data(16, 2))
                            Points(16) = New Point(data(17, 1), data(17, 2))
                            Points(17) = New Point(data(18, 1), data(18, 2))
                            Points(18) = New Point(data(19, 1), data(19, 2))
                            Points(19) = New Point(data(20, 1), data(20, 2))
                        Case 21 : ReDim Points(20)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                            Points(9) = New Point(data(10, 1), data(10, 2))
                            Points(10) = New Point(data(11, 1), data(11, 2))
                            Points(11) = New Point(data(12, 1), data(12, 2))
                            Points(12) = New Point(data(13, 1), data(13, 2))
                            Points(13) = New Point(data(14, 1), data(14, 2))
                            Points(14) = New Point(data(15, 1), data(15, 2))
                            Points(15) = New Point(data(16, 1), data(16, 2))
                            Points(16) = New Point(data(17, 1), data(17, 2))
                            Points(17) = New Point(data(18, 1), data(18, 2))
                            Points(18) = New Point(data(19, 1), data(19, 2))
                            Points(19) = New Point(data(20, 1), data(20, 2))
                            Points(20) = New Point(data(21, 1), data(21, 2))
                        Case 22 : ReDim Points(21)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                            Points(9) = New Point(data(10, 1), data(10, 2))
                            Points(10) = New Point(data(11, 1), data(11, 2))
                            Points(11) = New Point(data(12, 1), data(12, 2))
                            Points(12) = New Point(data(13, 1), data(13, 2))
                            Points(13) = New Point(data(14, 1), data(14, 2))
                            Points(14) = New Point(data(15, 1), data(15, 2))
                            Points(15) = New Point(data(16, 1), data(16, 2))
                            Points(16) = New Point(data(17, 1), data(17, 2))
                            Points(17) = New Point(data(18, 1), data(18, 2))
                            Points(18) = New Point(data(19, 1), data(19, 2))
                            Points(19) = New Point(data(20, 1), data(20, 2))
                            Points(20) = New Point(data(21, 1), data(21, 2))
                            Points(21) = New Point(data(22, 1), data(22, 2))
                        Case 23 : ReDim Points(22)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                            Points(9) = New Point(data(10, 1), data(10, 2))
                            Points(10) = New Point(data(11, 1), data(11, 2))
                            Points(11) = New Point(data(12, 1), data(12, 2))
                            Points(12) = New Point(data(13, 1), data(13, 2))
                            Points(13) = New Point(data(14, 1), data(14, 2))
                            Points(14) = New Point(data(15, 1), data(15, 2))
                            Points(15) = New Point(data(16, 1), data(16, 2))
                            Points(16) = New Point(data(17, 1), data(17, 2))
                            Points(17) = New Point(data(18, 1), data(18, 2))
                            Points(18) = New Point(data(19, 1), data(19, 2))
                            Points(19) = New Point(data(20, 1), data(20, 2))
                            Points(20) = New Point(data(21, 1), data(21, 2))
                            Points(21) = New Point(data(22, 1), data(22, 2))
                            Points(22) = New Point(data(23, 1), data(23, 2))
                        Case 24 : ReDim Points(23)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                            Points(9) = New Point(data(10, 1), data(10, 2))
                            Points(10) = New Point(data(11, 1), data(11, 2))
                            Points(11) = New Point(data(12, 1), data(12, 2))
                            Points(12) = New Point(data(13, 1), data(13, 2))
                            Points(13) = New Point(data(14, 1), data(14, 2))
                            Points(14) = New Point(data(15, 1), data(15, 2))
                            Points(15) = New Point(data(16, 1), data(16, 2))
                            Points(16) = New Point(data(17, 1), data(17, 2))
                            Points(17) = New Point(data(18, 1), data(18, 2))
                            Points(18) = New Point(data(19, 1), data(19, 2))
                            Points(19) = New Point(data(20, 1), data(20, 2))
                            Points(20) = New Point(data(21, 1), data(21, 2))
                            Points(21) = New Point(data(22, 1), data(22, 2))
                            Points(22) = New Point(data(23, 1), data(23, 2))
                            Points(23) = New Point(data(24, 1), data(24, 2))
                        Case 25 : ReDim Points(24)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                            Points(9) = New Point(data(10, 1), data(10, 2))
                            Points(10) = New Point(data(11, 1), data(11, 2))
                            Points(11) = New Point(data(12, 1), data(12, 2))
                            Points(12) = New Point(data(13, 1), data(13, 2))
                            Points(13) = New Point(data(14, 1), data(14, 2))
                            Points(14) = New Point(data(15, 1), data(15, 2))
                            Points(15) = New Point(data(16, 1), data(16, 2))
                            Points(16) = New Point(data(17, 1), data(17, 2))
                            Points(17) = New Point(data(18, 1), data(18, 2))
                            Points(18) = New Point(data(19, 1), data(19, 2))
                            Points(19) = New Point(data(20, 1), data(20, 2))
                            Points(20) = New Point(data(21, 1), data(21, 2))
                            Points(21) = New Point(data(22, 1), data(22, 2))
                            Points(22) = New Point(data(23, 1), data(23, 2))
                            Points(23) = New Point(data(24, 1), data(24, 2))
                            Points(24) = New Point(data(25, 1), data(25, 2))
                        Case 26 : ReDim Points(25)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                            Points(9) = New Point(data(10, 1), data(10, 2))
                            Points(10) = New Point(data(11, 1), data(11, 2))
                            Points(11) = New Point(data(12, 1), data(12, 2))
                            Points(12) = New Point(data(13, 1), data(13, 2))
                            Points(13) = New Point(data(14, 1), data(14, 2))
                            Points(14) = New Point(data(15, 1), data(15, 2))
                            Points(15) = New Point(data(16, 1), data(16, 2))
                            Points(16) = New Point(data(17, 1), data(17, 2))
                            Points(17) = New Point(data(18, 1), data(18, 2))
                            Points(18) = New Point(data(19, 1), data(19, 2))
                            Points(19) = New Point(data(20, 1), data(20, 2))
                            Points(20) = New Point(data(21, 1), data(21, 2))
                            Points(21) = New Point(data(22, 1), data(22, 2))
                            Points(22) = New Point(data(23, 1), data(23, 2))
                            Points(23) = New Point(data(24, 1), data(24, 2))
                            Points(24) = New Point(data(25, 1), data(25, 2))
                            Points(25) = New Point(data(26, 1), data(26, 2))
                        Case 27 : ReDim Points(26)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                            Points(9) = New Point(data(10, 1), data(10, 2))
                            Points(10) = New Point(data(11, 1), data(11, 2))
                            Points(11) = New Point(data(12, 1), data(12, 2))
                            Points(12) = New Point(data(13, 1), data(13, 2))
                            Points(13) = New Point(data(14, 1), data(14, 2))
                            Points(14) = New Point(data(15, 1), data(15, 2))
                            Points(15) = New Point(data(16, 1), data(16, 2))
                            Points(16) = New Point(data(17, 1), data(17, 2))
                            Points(17) = New Point(data(18, 1), data(18, 2))
                            Points(18) = New Point(data(19, 1), data(19, 2))
                            Points(19) = New Point(data(20, 1), data(20, 2))
                            Points(20) = New Point(data(21, 1), data(21, 2))
                            Points(21) = New Point(data(22, 1), data(22, 2))
                            Points(22) = New Point(data(23, 1), data(23, 2))
                            Points(23) = New Point(data(24, 1), data(24, 2))
                            Points(24) = New Point(data(25, 1), data(25, 2))
                            Points(25) = New Point(data(26, 1), data(26, 2))
                            Points(26) = New Point(data(27, 1), data(27, 2))
                        Case 28 : ReDim Points(27)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                            Points(9) = New Point(data(10, 1), data(10, 2))
                            Points(10) = New Point(data(11, 1), data(11, 2))
                            Points(11) = New Point(data(12, 1), data(12, 2))
                            Points(12) = New Point(data(13, 1), data(13, 2))
                            Points(13) = New Point(data(14, 1), data(14, 2))
                            Points(14) = New Point(data(15, 1), data(15, 2))
                            Points(15) = New Point(data(16, 1), data(16, 2))
                            Points(16) = New Point(data(17, 1), data(17, 2))
                            Points(17) = New Point(data(18, 1), data(18, 2))
                            Points(18) = New Point(data(19, 1), data(19, 2))
                            Points(19) = New Point(data(20, 1), data(20, 2))
                            Points(20) = New Point(data(21, 1), data(21, 2))
                            Points(21) = New Point(data(22, 1), data(22, 2))
                            Points(22) = New Point(data(23, 1), data(23, 2))
                            Points(23) = New Point(data(24, 1), data(24, 2))
                            Points(24) = New Point(data(25, 1), data(25, 2))
                            Points(25) = New Point(data(26, 1), data(26, 2))
                            Points(26) = New Point(data(27, 1), data(27, 2))
                            Points(27) = New Point(data(28, 1), data(28, 2))
                        Case 29 : ReDim Points(28)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                            Points(9) = New Point(data(10, 1), data(10, 2))
                            Points(10) = New Point(data(11, 1), data(11, 2))
                            Points(11) = New Point(data(12, 1), data(12, 2))
                            Points(12) = New Point(data(13, 1), data(13, 2))
                            Points(13) = New Point(data(14, 1), data(14, 2))
                            Points(14) = New Point(data(15, 1), data(15, 2))
                            Points(15) = New Point(data(16, 1), data(16, 2))
                            Points(16) = New Point(data(17, 1), data(17, 2))
                            Points(17) = New Point(data(18, 1), data(18, 2))
                            Points(18) = New Point(data(19, 1), data(19, 2))
                            Points(19) = New Point(data(20, 1), data(20, 2))
                            Points(20) = New Point(data(21, 1), data(21, 2))
                            Points(21) = New Point(data(22, 1), data(22, 2))
                            Points(22) = New Point(data(23, 1), data(23, 2))
                            Points(23) = New Point(data(24, 1), data(24, 2))
                            Points(24) = New Point(data(25, 1), data(25, 2))
                            Points(25) = New Point(data(26, 1), data(26, 2))
                            Points(26) = New Point(data(27, 1), data(27, 2))
                            Points(27) = New Point(data(28, 1), data(28, 2))
                            Points(28) = New Point(data(29, 1), data(29, 2))
                        ' Thirty lines is the largest count that can reach this Select, because a
                        ' 31st line leaves through 次の高さ床.
                        Case 30 : ReDim Points(29)
                            Points(0) = New Point(data(1, 1), data(1, 2))
                            Points(1) = New Point(data(2, 1), data(2, 2))
                            Points(2) = New Point(data(3, 1), data(3, 2))
                            Points(3) = New Point(data(4, 1), data(4, 2))
                            Points(4) = New Point(data(5, 1), data(5, 2))
                            Points(5) = New Point(data(6, 1), data(6, 2))
                            Points(6) = New Point(data(7, 1), data(7, 2))
                            Points(7) = New Point(data(8, 1), data(8, 2))
                            Points(8) = New Point(data(9, 1), data(9, 2))
                            Points(9) = New Point(data(10, 1), data(10, 2))
                            Points(10) = New Point(data(11, 1), data(11, 2))
                            Points(11) = New Point(data(12, 1), data(12, 2))
                            Points(12) = New Point(data(13, 1), data(13, 2))
                            Points(13) = New Point(data(14, 1), data(14, 2))
                            Points(14) = New Point(data(15, 1), data(15, 2))
                            Points(15) = New Point(data(16, 1), data(16, 2))
                            Points(16) = New Point(data(17, 1), data(17, 2))
                            Points(17) = New Point(data(18, 1), data(18, 2))
                            Points(18) = New Point(data(19, 1), data(19, 2))
                            Points(19) = New Point(data(20, 1), data(20, 2))
                            Points(20) = New Point(data(21, 1), data(21, 2))
                            Points(21) = New Point(data(22, 1), data(22, 2))
                            Points(22) = New Point(data(23, 1), data(23, 2))
                            Points(23) = New Point(data(24, 1), data(24, 2))
                            Points(24) = New Point(data(25, 1), data(25, 2))
                            Points(25) = New Point(data(26, 1), data(26, 2))
                            Points(26) = New Point(data(27, 1), data(27, 2))
                            Points(27) = New Point(data(28, 1), data(28, 2))
                            Points(28) = New Point(data(29, 1), data(29, 2))
                            Points(29) = New Point(data(30, 1), data(30, 2))
                    End Select


                    ' Fill and text brush are white in both modes. Only the outline pen follows
                    ' the colour-print setting.
                    brs.Dispose() : pn.Dispose()
                    If Checkカラー印刷.Checked = True Then
                        brs = New SolidBrush(Color.White)
                        pn = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
                    Else
                        brs = New SolidBrush(Color.White)
                        pn = New Pen(Brushes.Black)
                    End If
                    pn.Width = 20
                    pn.DashStyle = Drawing2D.DashStyle.Solid
                    ' The fill is skipped when GRIDinsatuCHK is True, as in the other passes.
                    If ma.mh.GRIDinsatuCHK = False Then
                        GG.FillPolygon(brs, Points)
                    End If
                    ' By this point K has moved past the group, so the hatch test uses MojiData,
                    ' the name read from the group's first line.
                    If MojiData = ma.ml.ҹ() And ma.mh.BalPriChk = False Then
                        BBRSh.Dispose()
                        BBRSh = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.ForwardDiagonal, Color.Black, Color.White)
                        GG.FillPolygon(BBRSh, Points)
                    End If
                    GG.DrawPolygon(pn, Points)

                    ' The font is rebuilt once per drawn group with the same size rule as the
                    ' other passes.
                    FontSizeX = 800 / (1 + PlanScale)
                    If YousiBairitu = 1.4 Then : FontSizeX = Fix(FontSizeX / 1.4) : End If
                    MOJIfont.Dispose()
                    If ma.mh.InsatuFont = ma.ml.Ό() Then
                        MOJIfont = New Font(ma.ml.kty(), FontSizeX, FontStyle.Regular)
                    Else
                        MOJIfont = New Font(ma.ml.nri(), FontSizeX, FontStyle.Regular)
                    End If

                    ' This label is not gated by Check室名表示. Only bta, 性能室名表示Flg and the first line's
                    ' column 14 decide it.
                    If (bta = False Or (bta = True And 性能室名表示Flg = 1)) And ma.mh.SitumeiHyoji <> 1 Then
                        GG.ScaleTransform(1, -1)
                        ' The layout width here is 3000 instead of the 2000 used by the other
                        ' passes.
                        stringsize = GG.MeasureString(MojiData, MOJIfont, 3000, stringformat)
                        ' The label is centred on the stored point from columns 12 and 13, not on
                        ' the polygon. Math.Round with 0 digits rounds halves to the even integer,
                        ' so a half width of 20.5 becomes 20 and 21.5 becomes 22.
                        x = MOJIx - Math.Round(stringsize.Width / 2, 0)
                        y = -MOJIy - Math.Round(stringsize.Height / 2, 0)
                        ' brs is still the white brush created above for the fill.
                        GG.DrawString(MojiData, MOJIfont, brs, x, y)
                        GG.ScaleTransform(1, -1)
                    End If
                End If
次の高さ床:
            Next
        End If
        ' Every earlier replacement disposed the instance it replaced, so these four calls release
        ' the last brush, pen, hatch brush and font still alive.
        BBRSh.Dispose() : pn.Dispose() : brs.Dispose() : MOJIfont.Dispose()

    End Sub


End Class
