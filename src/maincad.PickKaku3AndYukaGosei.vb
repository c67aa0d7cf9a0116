' Turns a click at ClickX, ClickY into a selection of either a triangle or a YukaGosei zone on the
' current storey mh.Kaisu. It reads rows of the shared mh.CadData table, where column 0 is the row
' type, column 8 the storey, column 9 the shape number and columns 1 and 2 (for type 13 also 3 and
' 4) coordinates. PickKaku3Triangle takes three type 5 rows per triangle number and casts a
' horizontal line through the click. It accepts the triangle when the click lies strictly between
' the two edge crossings, then acts according to mh.WorkStyle: it outlines the triangle, moves its
' rows into imz, or passes its vertices to DrawSelectedKaku3Room. PickYukaGoseiZone instead boxes
' all type 13 rows of each zone number and tests the click against that box. Both report through
' shared state: a selected-number field in mh, ina, mh.SentakuZumiChk and the corner values
' mh.wxx1, mh.wyy1, mh.wxx2 and mh.wyy2, which either method can overwrite.
Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Hit-tests the click point (ClickX, ClickY) against the triangles of the current storey (Kaisu). On
    ''' a hit it stores the room name and attributes, sets SentakuKaku3Count, outlines or hands the
    ''' triangle on depending on WorkStyle, sets ina to 3 and SentakuZumiChk to True.
    ''' </summary>
    Private Sub PickKaku3Triangle()
        '3角形の当たり判定
        Dim den, bnxg, bnyg, gx, gy, kax, kay, kbx, kby, r, r2 As Double
        ' xx11, yy11 and xx12, yy12 hold the start and end vertex of the edge being tested, while
        ' the hantei values below hold the two ends of the horizontal click line.
        Dim yy11, xx11, yy12, xx12 As Double
        Dim hanteix1 As Double
        Dim hanteix2 As Double
        Dim hanteiy1 As Double
        Dim hanteiy2 As Double
        Dim mix As Double
        hanteix1 = 0
        hanteix2 = 0
        hanteiy1 = 0
        hanteiy2 = 0
        yy11 = 0
        xx11 = 0
        yy12 = 0
        xx12 = 0
        ' Tolerance for den: an edge whose determinant with the click line is smaller in size than
        ' this is treated as parallel and gives no crossing.
        mix = 0.000001

        Dim i, j, ii, iii, kosuu, sority, sorittx, syoki As Integer
        Dim sority2
        Dim wpoint3(2) As Point

        ' Placeholder vertices; wpoint3 is only drawn after it is redimensioned and refilled from
        ' the picked triangle's vertices.
        wpoint3(0) = New Point(-3000, -3000)
        wpoint3(1) = New Point(-1000, -3000)
        wpoint3(2) = New Point(-2500, -500)
        Dim points() As Point = wpoint3
        Dim fromTime As Single = DateAndTime.Timer
        Dim hx(1) As Double
        Dim hy(1) As Double
        hanteix1 = 0
        hanteix2 = 0
        hanteiy1 = 0
        hanteiy2 = 0
        ' Nothing is tested unless the table has rows and at least one triangle number exists;
        ' otherwise control falls straight to the miss path that clears SentakuKaku3Count and ina.
        If mh.LineCount > 0 And mh.Kaku3Count > 0 Then
            ' Triangles are tried from the highest number down, so where triangles overlap, the
            ' highest-numbered one containing the click wins.
            For sority = mh.Kaku3Count To 1 Step -1
                ' sorittx counts the rows found for this triangle number; the first three become
                ' vertices 0, 1 and 2.
                sorittx = 0
                For i = 1 To mh.LineCount
                    ' A row belongs to the triangle when it is type 5, lies on the current storey
                    ' and carries this number in column 9; no row counts while WorkSentakuSyile is
                    ' not 0.
                    If mh.WorkSentakuSyile = 0 And mh.CadData(i, 9) = sority And mh.CadData(i, 8) = mh.Kaisu And mh.CadData(i, 0) = 5 Then
                        sorittx = sorittx + 1
                        If sorittx = 1 Then
                            ios(0) = Val(mh.CadData(i, 1))
                            iot(0) = Val(mh.CadData(i, 2))
                            ' Vertex 0 is copied into slot 3 so that edge ii = 2 runs from vertex
                            ' 2 back to vertex 0 and the three edges close the triangle.
                            ios(3) = Val(mh.CadData(i, 1))
                            iot(3) = Val(mh.CadData(i, 2))
                            ' Continue For moves to the next row, so the hit test below only runs
                            ' once a third vertex is in place.
                            Continue For
                        ElseIf sorittx = 2 Then
                            ios(1) = Val(mh.CadData(i, 1))
                            iot(1) = Val(mh.CadData(i, 2))
                            Continue For
                        ElseIf sorittx = 3 Then
                            ios(2) = Val(mh.CadData(i, 1))
                            iot(2) = Val(mh.CadData(i, 2))
                        End If
                        ' These room values are written for every complete triangle examined,
                        ' before its hit test, so after a miss they keep the values of the last
                        ' triangle examined.
                        mh.Situmei = mh.CadData(i, 5)
                        mh.SitumeiHyoji = mh.CadData(i, 14)
                        mh.YukaZokuSei = mh.CadData(i, 15)
                        mh.Situmei2 = mh.CadData(i, 5)
                        ' Only the direction and the y of the click line matter below, because
                        ' crossings are checked against the edge's bounds alone.
                        hanteix1 = 0 - 100000
                        hanteiy1 = ClickY
                        hanteix2 = 0 + 100000
                        hanteiy2 = ClickY

                        gx = hanteix2 - hanteix1
                        gy = hanteiy2 - hanteiy1
                        ' (kax, kay) is the normal of the click line and (kbx, kby) below is the
                        ' normal of the edge; with the line horizontal, kax is 0 and kay is
                        ' 200000.
                        kax = -gy
                        kay = gx
                        ' Because hanteiy1 = hanteiy2 = ClickY, this is -200000 * ClickY.
                        r = hanteix1 * hanteiy2 - hanteix2 * hanteiy1

                        ' kosuu counts distinct crossings found on this triangle's edges, and ii
                        ' walks edges 0 to 2.
                        kosuu = 0
                        ii = 0
                        Do
                            xx11 = ios(ii)
                            yy11 = iot(ii)
                            xx12 = ios(ii + 1)
                            yy12 = iot(ii + 1)
                            bnxg = xx12 - xx11
                            bnyg = yy12 - yy11
                            kbx = -bnyg
                            kby = bnxg
                            ' r2 is the cross product of the edge's two end points, the edge's
                            ' counterpart of r.
                            r2 = xx11 * yy12 - xx12 * yy11
                            ' den works out to 200000 times the edge's change in y, so it is zero
                            ' exactly for horizontal edges, which run parallel to the click line
                            ' and are skipped by the next test.
                            den = kax * kby - kbx * kay
                            If Math.Abs(den) < mix Then GoTo jik

                            ' This gives the crossing of the two lines, truncated toward zero to
                            ' 0.1, so 2.57 becomes 2.5 and -2.57 becomes -2.5. For an edge from
                            ' (0,0) to (10,20) with ClickY = 5: r = -1000000 and den = 4000000, so x
                            ' = 10 * 1000000 / 4000000 = 2.5 and y = 5.
                            ios(4) = Fix((kay * r2 - kby * r) / den * 10) / 10
                            iot(4) = Fix((kbx * r - kax * r2) / den * 10) / 10

                            '2直線の交点が2直線の線分上にある場合に交差している

                            If ios(ii) = ios(ii + 1) Then
                                ' For a vertical edge only y is compared: the crossing may sit on
                                ' an end point when y increases along the edge, but must lie
                                ' strictly inside when y decreases.
                                If iot(ii) <= iot(ii + 1) And
                                        iot(ii) <= iot(4) And
                                        iot(4) <= iot(ii + 1) Then
                                    'OK
                                ElseIf iot(ii) > iot(ii + 1) And
                                        iot(ii) > iot(4) And
                                        iot(4) > iot(ii + 1) Then
                                    'OK
                                Else
                                    GoTo jik
                                End If
                            Else
                                ' Otherwise the crossing must fall within both the x range and the
                                ' y range of the edge, with the same rule of inclusive bounds for
                                ' increasing and strict bounds for decreasing. For example,
                                ' crossing (2.5, 5) on edge (0,0) to (10,20) passes, since 0 <=
                                ' 2.5 <= 10 and 0 <= 5 <= 20.
                                If ios(ii) <= ios(ii + 1) And
                                        ios(ii) <= ios(4) And
                                        ios(4) <= ios(ii + 1) Then
                                    'OK
                                    If iot(ii) <= iot(ii + 1) And
                                        iot(ii) <= iot(4) And
                                        iot(4) <= iot(ii + 1) Then
                                        'OK
                                    ElseIf iot(ii) > iot(ii + 1) And
                                            iot(ii) > iot(4) And
                                            iot(4) > iot(ii + 1) Then
                                        'OK
                                    Else
                                        GoTo jik
                                    End If
                                ElseIf ios(ii) > ios(ii + 1) And
                                        ios(ii) > ios(4) And
                                        ios(4) > ios(ii + 1) Then
                                    'OK
                                    If iot(ii) <= iot(ii + 1) And
                                        iot(ii) <= iot(4) And
                                        iot(4) <= iot(ii + 1) Then
                                        'OK
                                    ElseIf iot(ii) > iot(ii + 1) And
                                            iot(ii) > iot(4) And
                                            iot(4) > iot(ii + 1) Then
                                        'OK
                                    Else
                                        GoTo jik
                                    End If
                                Else
                                    ' Reached when the crossing lies outside the edge's x range,
                                    ' including an x exactly at an end of an edge whose x
                                    ' decreases.
                                    GoTo jik
                                End If
                            End If
                            ' At most two crossings are stored, because reaching two always leaves
                            ' this triangle. hx and hy therefore need only two slots.
                            ' Two edges meeting at a vertex on the click line give the same
                            ' crossing, which is counted once.
                            If kosuu = 1 And ios(4) = hx(0) And iot(4) = hy(0) Then GoTo jik
                            hx(kosuu) = ios(4)
                            hy(kosuu) = iot(4)
                            kosuu = kosuu + 1
                            If kosuu = 2 Then
                                ' Accept only when ClickX lies strictly between the two crossings,
                                ' in either order. With crossings at x = 2.5 and 7.5, ClickX = 5
                                ' is a hit, while ClickX = 2.5 or 8 skips to the next triangle
                                ' number.
                                If (hx(0) <= hx(1) And hx(0) < ClickX And ClickX < hx(1)) Then

                                ElseIf Not (hx(0) > hx(1) And hx(0) > ClickX And ClickX > hx(1)) Then
                                    ' This jump leaves both inner loops, so no further rows with
                                    ' this number are looked at.
                                    GoTo nextsority
                                End If
                                ' With WorkStyle 6 or 110 the triangle's rows stay in CadData and
                                ' only its number is recorded.
                                If mh.WorkStyle = 6 Or mh.WorkStyle = 110 Then
                                    mh.SentakuKaku3Count = sority
                                    ' Number 1 stays 1 when some row of type 5 or 51 on this
                                    ' storey carries number 1; if none does, the selection becomes
                                    ' Kaku3Count instead.
                                    If mh.SentakuKaku3Count = 1 Then
                                        syoki = 0
                                        For j = 1 To mh.LineCount
                                            If mh.CadData(j, 9) = 1 And mh.CadData(j, 8) = mh.Kaisu And
                                                (mh.CadData(j, 0) = 5 Or mh.CadData(j, 0) = 51) Then
                                                syoki = 1
                                            End If
                                        Next
                                        If syoki = 1 Then
                                            mh.SentakuKaku3Count = 1
                                        Else
                                            mh.SentakuKaku3Count = mh.Kaku3Count
                                        End If
                                    End If
                                Else
                                    ' For every other WorkStyle the same number rule picks
                                    ' sority2, and then all rows with that number on this storey
                                    ' and type 5 or 51 are lifted out of CadData.
                                    sority2 = sority
                                    Select Case sority2
                                        Case 1
                                            syoki = 0
                                            For j = 1 To mh.LineCount
                                                If mh.CadData(j, 9) = 1 And mh.CadData(j, 8) = mh.Kaisu And
                                                    (mh.CadData(j, 0) = 5 Or mh.CadData(j, 0) = 51) Then
                                                    syoki = 1
                                                End If
                                            Next
                                            If syoki = 1 Then
                                                sority2 = 1
                                            Else
                                                sority2 = mh.Kaku3Count
                                            End If
                                    End Select
                                    syoki = 0
                                    For j = 1 To mh.LineCount
                                        If mh.CadData(j, 9) = sority2 And mh.CadData(j, 8) = mh.Kaisu And
                                            (mh.CadData(j, 0) = 5 Or mh.CadData(j, 0) = 51) Then
                                            ' syoki numbers the lifted rows from 1, so imz row k
                                            ' receives columns 0 to 15 of the k-th matching table
                                            ' row. Each of those table columns is then set to 0,
                                            ' so the row no longer matches type 5, 51 or 13 in
                                            ' these searches.
                                            syoki = syoki + 1
                                            iii = 0
                                            Do
                                                imz(syoki, iii) = mh.CadData(j, iii)
                                                mh.CadData(j, iii) = 0
                                                iii = iii + 1
                                            Loop Until iii > 15
                                        End If
                                    Next
                                End If
                                ' WorkStyle 1 outlines the triangle in white on CanvasGraphics,
                                ' using vertices that were read into ios and iot before any rows
                                ' were cleared, floored to whole units with Int.
                                If mh.WorkStyle = 1 Then
                                    ReDim wpoint3(2)
                                    wpoint3(0) = New Point(Int(Val(ios(0))), Int(Val(iot(0))))
                                    wpoint3(1) = New Point(Int(Val(ios(1))), Int(Val(iot(1))))
                                    wpoint3(2) = New Point(Int(Val(ios(2))), Int(Val(iot(2))))

                                    points = wpoint3
                                    CanvasGraphics.DrawPolygon(System.Drawing.Pens.White, points)
                                ElseIf mh.WorkStyle = 4 Or mh.WorkStyle = 5 Or
                                        mh.WorkStyle = 6 Or mh.WorkStyle = 110 Then
                                    ' Vertex slots 0 to 3, including the closing copy, go to ino
                                    ' and inp, and the first edge's end points go to wxx1, wyy1,
                                    ' wxx2 and wyy2, replacing any box PickYukaGoseiZone left
                                    ' there.
                                    ino(0) = ios(0)
                                    inp(0) = iot(0)
                                    ino(1) = ios(1)
                                    inp(1) = iot(1)
                                    ino(2) = ios(2)
                                    inp(2) = iot(2)
                                    ino(3) = ios(3)
                                    inp(3) = iot(3)
                                    mh.wxx1 = ios(0)
                                    mh.wyy1 = iot(0)
                                    mh.wxx2 = ios(1)
                                    mh.wyy2 = iot(1)
                                    ' DrawSelectedKaku3Room runs after ino, inp and the wxx and wyy values are set
                                    ' from this triangle.
                                    DrawSelectedKaku3Room()
                                End If
                                ' ina = 3 marks a triangle pick; the jump skips the miss path,
                                ' which would reset it to 0.
                                ina = 3
                                GoTo Exit3kaku
                            End If
' Every rejected edge lands here; the loop goes on to the next edge until all three have been
' tried.
jik:
                            ii = ii + 1

                        Loop Until ii > 2
                    End If
                Next
nextsority:
            Next sority
        End If
        ' Miss path: no triangle contained the click, so the selected number and ina are cleared,
        ' while SentakuZumiChk is left as it was.
        mh.SentakuKaku3Count = 0
        ina = 0
        Exit Sub
Exit3kaku:
        If (ina = 3) Then
            mh.SentakuZumiChk = True
        Else
            mh.SentakuZumiChk = False
        End If
    End Sub

    ''' <summary>
    ''' Finds the first zone, in ascending number order, whose bounding box on the current storey
    ''' strictly contains the click, records its number in SentakuYukaGoseiCount and enables
    ''' attribute editing.
    ''' </summary>
    Private Sub PickYukaGoseiZone()
        ' Previous selection marks are cleared first, even when the click then hits nothing.
        ClearSelectionMarks()
        Dim i, kkk, kosuuyuka As Integer
        Dim Cadnosyurui As String
        For kosuuyuka = 1 To mh.YukaGoseiCount
            ' kkk stays 0 until the first type 13 row of this zone seeds the box; later rows only
            ' widen it.
            kkk = 0
            For i = 1 To mh.LineCount
                If mh.CadData(i, 9) = kosuuyuka And mh.CadData(i, 8) = mh.Kaisu And mh.CadData(i, 0) = 13 Then
                    If kkk = 0 Then
                        ' Columns 1, 2 and 3, 4 are the two ends of a segment, and each pair is
                        ' ordered so that wxx1 <= wxx2 and wyy1 <= wyy2. For example, a row from
                        ' (10, 8) to (0, 0) seeds x 0 to 10 and y 0 to 8.
                        If mh.CadData(i, 1) <= mh.CadData(i, 3) Then
                            mh.wxx1 = mh.CadData(i, 1)
                            mh.wxx2 = mh.CadData(i, 3)
                        Else
                            mh.wxx2 = mh.CadData(i, 1)
                            mh.wxx1 = mh.CadData(i, 3)
                        End If
                        If mh.CadData(i, 2) <= mh.CadData(i, 4) Then
                            mh.wyy1 = mh.CadData(i, 2)
                            mh.wyy2 = mh.CadData(i, 4)
                        Else
                            mh.wyy2 = mh.CadData(i, 2)
                            mh.wyy1 = mh.CadData(i, 4)
                        End If
                        kkk = 1
                    Else
                        ' Each further segment extends the box to cover both of its ends; adding
                        ' (10, 0) to (10, 12) to the box above raises wyy2 to 12 and leaves the
                        ' rest unchanged.
                        If mh.CadData(i, 1) <= mh.CadData(i, 3) Then
                            If mh.wxx1 > mh.CadData(i, 1) Then
                                mh.wxx1 = mh.CadData(i, 1)
                            End If
                            If mh.wxx2 < mh.CadData(i, 3) Then
                                mh.wxx2 = mh.CadData(i, 3)
                            End If
                        Else
                            If mh.wxx1 > mh.CadData(i, 3) Then
                                mh.wxx1 = mh.CadData(i, 3)
                            End If
                            If mh.wxx2 < mh.CadData(i, 1) Then
                                mh.wxx2 = mh.CadData(i, 1)
                            End If
                        End If
                        If mh.CadData(i, 2) <= mh.CadData(i, 4) Then
                            If mh.wyy1 > mh.CadData(i, 2) Then
                                mh.wyy1 = mh.CadData(i, 2)
                            End If
                            If mh.wyy2 < mh.CadData(i, 4) Then
                                mh.wyy2 = mh.CadData(i, 4)
                            End If
                        Else
                            If mh.wyy1 > mh.CadData(i, 4) Then
                                mh.wyy1 = mh.CadData(i, 4)
                            End If
                            If mh.wyy2 < mh.CadData(i, 2) Then
                                mh.wyy2 = mh.CadData(i, 2)
                            End If
                        End If
                    End If
                End If
            Next
            ' A zone number with no rows on this storey is skipped, but wxx1 to wyy2 still hold
            ' the previous zone's box.
            If (kkk <> 0) Then
                ' The test is strict, so a click on the box border misses: with x 0 to 10 and y 0
                ' to 12, (5, 4) hits and (10, 4) does not. Only the box is tested, so a click
                ' inside it but outside the zone's own outline still selects the zone.
                If (mh.wxx1 < ClickX) And (ClickX < mh.wxx2) And (mh.wyy1 < ClickY) And (ClickY < mh.wyy2) Then
                    mh.SentakuYukaGoseiCount = kosuuyuka
                    For i = 1 To mh.LineCount
                        If mh.WorkSentakuSyile = 11 And
                            mh.CadData(i, 9) = mh.SentakuYukaGoseiCount And mh.CadData(i, 8) = mh.Kaisu And
                            mh.CadData(i, 0) = 13 Then
                        End If
                    Next
                    ' Column 10 of row WWorkLine, a value from 1 to 26, picks a text from ml into
                    ' Cadnosyurui; value 21 gives an empty string and any other value leaves it
                    ' unassigned.
                    If mh.CadData(mh.WWorkLine, 10) = 1 Then
                        Cadnosyurui = ml.liy
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 2 Then
                        Cadnosyurui = ml.liw
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 3 Then
                        Cadnosyurui = ml.liu
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 4 Then
                        Cadnosyurui = ml.lis
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 5 Then
                        Cadnosyurui = ml.liq
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 6 Then
                        Cadnosyurui = ml.lio
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 7 Then
                        Cadnosyurui = ml.lim
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 8 Then
                        Cadnosyurui = ml.lik
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 9 Then
                        Cadnosyurui = ml.miq
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 10 Then
                        Cadnosyurui = ml.mir
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 11 Then
                        Cadnosyurui = ml.mis
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 12 Then
                        Cadnosyurui = ml.mit
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 13 Then
                        Cadnosyurui = ml.miu
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 14 Then
                        Cadnosyurui = ml.miv
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 15 Then
                        Cadnosyurui = ml.miw
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 16 Then
                        Cadnosyurui = ml.mix
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 17 Then
                        Cadnosyurui = ml.miy
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 18 Then
                        Cadnosyurui = ml.tql
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 19 Then
                        Cadnosyurui = ml.miz
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 20 Then
                        Cadnosyurui = ml.mja
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 21 Then
                        Cadnosyurui = ""
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 22 Then
                        Cadnosyurui = ml.kpi
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 23 Then
                        Cadnosyurui = ml.kpf
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 24 Then
                        Cadnosyurui = ml.kpc
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 25 Then
                        Cadnosyurui = ml.koz
                    End If
                    If mh.CadData(mh.WWorkLine, 10) = 26 Then
                        Cadnosyurui = ml.kow
                    End If

                    '属性の変更設定
                    属性編集ToolStripMenuItem.Enabled = True
                    ' A hit leaves wxx1 to wyy2 holding the chosen zone's box and returns before
                    ' the miss reset.
                    mh.SentakuZumiChk = True
                    Exit Sub
                End If
            End If
        Next kosuuyuka
        ' Miss path: SentakuYukaGoseiCount and ina are cleared and SentakuZumiChk is not changed,
        ' while the box values keep whatever the last zone with rows left in them.
        mh.SentakuYukaGoseiCount = 0
        ina = 0
    End Sub
End Class
