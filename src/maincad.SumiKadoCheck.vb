' Finds and grades grid points for each storey in turn, with iqn running from 1 to 3. Y values
' come from ListBox3 and X values from ListBox4, and four probes are placed 300 units off each
' grid point. Each probe is tested against rectangles built from type 2 CadData records and
' triangles built from type 5 records. Points with one or three probes inside are stored in
' ma.mh.SumiKadoData, then graded against type 4 records that end at them with a length of at
' least 900. The grades are tallied in SumiKadoKasyo0 and SumiKadoKasyo1, and ma.mh.Kaidate
' decides after which storey the scan stops.
Imports Microsoft.VisualBasic.CompilerServices

Partial Public Class maincad
    Inherits Form
    ''' <summary>
    ''' X coordinate of the grid point under test, decoded from the current ListBox4 item; it pairs
    ''' with KadoPointY, set from ListBox3, and as a field it keeps the last point's value after the
    ''' method returns.
    ''' </summary>
    Private KadoPointX As Single

    ''' <summary>
    ''' Rebuilds SumiKadoData, SumiKadoCount and the two tally arrays from CadData on each call, and
    ''' uses the class arrays ios and iot (indexes 0 to 4) as scratch space for triangle vertices
    ''' and crossings.
    ''' </summary>
    Private Sub CalcSumiKadoData()
        ' kado, chkOk, chkOk2 and kadoMuki are Object, so their tests and the Str call on kado are
        ' resolved at run time, as are the comparisons on the Object bounds RectX1 to RectY2.
        Dim kado, chkOk, chkOk2, kadoMuki As Object
        Dim a, b, c, d, e, f, g, det, dx1, dx2, dy1, dy2 As Double
        Dim saiki As Integer
        Dim i, j, PrevCount, k, n, tCount, tCount2 As Integer
        Dim kadoStr, cadStr, widthStr As String
        ' tmpX1 and tmpY1 hold the first two distinct crossings of the scan line with one
        ' triangle's edges.
        Dim tmpX1(1), tmpY1(1) As Double
        Dim RectX1, RectX2, RectY1, RectY2 As Object
        Dim LineX1, LineX2, LineY1, LineY2, kx1, ky1, kx2, ky2 As Double
        ' x0 and y0 are Integer, so a probe such as KadoPointX - 300 = 700.5 is rounded half to
        ' even, to 700, before any shape test; xq3 and xq4 are the ends of the scan line.
        Dim x0, y0, xq3, xq4, m As Integer

        LineX1 = 0 : LineY1 = 0 : LineX2 = 0 : LineY2 = 0
        kx1 = 0 : ky1 = 0 : kx2 = 0 : ky2 = 0
        ' det is the limit under which the determinant g counts as zero, so a triangle edge
        ' parallel to the scan line yields no crossing instead of a division by zero.
        det = 0.000001

        ' With no records the method returns before the reset below, so SumiKadoKasyo0 and
        ' SumiKadoKasyo1 keep whatever values they already held.
        If ma.mh.LineCount = 0 Then Exit Sub

        ' Indexes 1 to 3 of the tallies are filled by iqn; storeys skipped by the Kaidate exit at
        ' the end stay at zero from this reset.
        For i = 0 To 3
            ma.mh.SumiKadoKasyo0(i) = 0
            ma.mh.SumiKadoKasyo1(i) = 0
        Next i

        iqn = 0
        For saiki = 1 To 3

            ' iqn picks which CadData rows take part (column 8 must equal it) and which tally
            ' index receives this storey's counts.
            iqn = saiki

            ' Rows up to 101 are cleared because the cap test runs before the increment: a count
            ' of 100 still passes and writes row 101 before the next point trims the count back.
            ' Only columns 0 to 5 are written later.
            For i = 0 To 101
                For j = 0 To 10
                    ma.mh.SumiKadoData(i, j) = 0
                Next j
            Next i

            ' SumiKadoCount is the last filled row; rows start at 1, so row 0 stays zero.
            ma.mh.SumiKadoCount = 0

            ' S座標選択処理() runs once per storey, after iqn already holds that storey and before ListBox3
            ' is read.
            S座標選択処理()

            For tCount = 0 To ListBox3.Items.Count - 1
                ' Each item is decoded as (value - 500000) / 10, with Val reading the leading
                ' number, so "512345" gives 1234.5.
                KadoPointY = (Val(ListBox3.Items(tCount).ToString) - 500000) / 10
                ' ListBox4 is read only after S座標選択処理2() has run for this row.
                S座標選択処理2()
                For tCount2 = 0 To ListBox4.Items.Count - 1

                    ' Decoded the same way as Y, so "497000" gives -300.
                    KadoPointX = (Val(ListBox4.Items(tCount2).ToString) - 500000) / 10

                    ' kadoStr gathers the numbers of the probes that fall inside a shape, appended
                    ' in probe order and at most once each, so it is always ascending, for example
                    ' "134".
                    kadoStr = ""

                    For kado = 1 To 4

                        ' The probes run round the point: 1 at (-300,-300), 2 at (-300,+300), 3 at
                        ' (+300,+300) and 4 at (+300,-300) relative to (KadoPointX, KadoPointY).
                        If kado = 1 Then
                            x0 = KadoPointX - 300
                            y0 = KadoPointY - 300
                        ElseIf kado = 2 Then
                            x0 = KadoPointX - 300
                            y0 = KadoPointY + 300
                        ElseIf kado = 3 Then
                            x0 = KadoPointX + 300
                            y0 = KadoPointY + 300
                        ElseIf kado = 4 Then
                            x0 = KadoPointX + 300
                            y0 = KadoPointY - 300
                        End If
                        ' The bounds are rebuilt only for a group j that yields two matching
                        ' records; a group with fewer is skipped without testing.
                        RectX1 = 0 : RectX2 = 0 : RectY1 = 0 : RectY2 = 0

                        ' Each group j from 1 to Kaku4Count forms one rectangle from its first two
                        ' type 2 records on this storey: x from column 1 of the first and column 3
                        ' of the second, y from columns 2 and 4 of the first.
                        For j = 1 To ma.mh.Kaku4Count
                            PrevCount = 0
                            For k = 1 To ma.mh.LineCount
                                cadStr = ""

                                ' When column 5 is zero by Val, its text is kept in cadStr so the
                                ' next test can compare it with ma.ml.ҹ(); any other value leaves
                                ' cadStr as reset above.
                                If ma.mh.CadData(k, 9) = j And ma.mh.CadData(k, 8) = iqn And ma.mh.CadData(k, 0) = 2 And Val(ma.mh.CadData(k, 5)) = 0 Then
                                    cadStr = ma.mh.CadData(k, 5)
                                End If
                                ' A record is excluded only when its column 5 text, kept at the
                                ' step above, equals ma.ml.ҹ(). Records after the second are never
                                ' read, because the loop exits once the second is taken.
                                If ma.mh.CadData(k, 9) = j And ma.mh.CadData(k, 8) = iqn And ma.mh.CadData(k, 0) = 2 And cadStr <> ma.ml.ҹ() Then
                                    If PrevCount = 0 Then
                                        ma.mh.wxx1 = ma.mh.CadData(k, 1)
                                        ma.mh.wyy1 = ma.mh.CadData(k, 2)
                                        ma.mh.wyy2 = ma.mh.CadData(k, 4)
                                        PrevCount = 1
                                    ElseIf PrevCount = 1 Then
                                        PrevCount = 2
                                        ma.mh.wxx2 = ma.mh.CadData(k, 3)
                                        Exit For
                                    End If
                                End If
                            Next k
                            ' Sorting each pair gives RectX1 <= RectX2 and RectY1 <= RectY2
                            ' whatever order the records list their ends in.
                            If PrevCount = 2 Then
                                If ma.mh.wxx1 < ma.mh.wxx2 Then
                                    RectX1 = ma.mh.wxx1 : RectX2 = ma.mh.wxx2
                                Else
                                    RectX2 = ma.mh.wxx1 : RectX1 = ma.mh.wxx2
                                End If
                                If ma.mh.wyy1 < ma.mh.wyy2 Then
                                    RectY1 = ma.mh.wyy1 : RectY2 = ma.mh.wyy2
                                Else
                                    RectY2 = ma.mh.wyy1 : RectY1 = ma.mh.wyy2
                                End If

                                ' Strict bounds put a probe lying on an edge outside. With x from
                                ' 0 to 3000 and y from 0 to 2000, the point (300, 1000) has probe
                                ' 1 at x0 = 0, which fails, while probe 3 at (600, 1300) passes. A
                                ' hit ends the search for this probe.
                                If RectX1 < x0 And x0 < RectX2 And RectY1 < y0 And y0 < RectY2 Then
                                    kadoStr = kadoStr & Trim(Str(kado))
                                    GoTo LOOP1
                                End If
                            End If
                        Next j

                        ' Triangles are reached only when no rectangle held the probe, since a
                        ' rectangle hit jumps straight to LOOP1.
                        If ma.mh.Kaku3Count > 0 Then
                            ' widthStr holds the board width in drawing units as integer text; for
                            ' example, a width of 800 and a scaleFactor of 0.1 give "8000".
                            widthStr = Int(main_bord.Width / ma.mh.scaleFactor)
                            ' xq3 and xq4 are the board's ends shifted by GentenX widths: 8000
                            ' with GentenX = 0.25 gives -6000 and 2000. They only fix the
                            ' horizontal scan line through y0, because crossings are checked
                            ' against the triangle edge, not this span. A width of 0 makes every g
                            ' zero, so no triangle can hit.
                            xq3 = Int((-CDbl(widthStr) / 2) - CDbl(widthStr) * ma.mh.GentenX)
                            xq4 = Int((CDbl(widthStr) / 2) - CDbl(widthStr) * ma.mh.GentenX)

                            ' Each group j from 1 to Kaku3Count is a triangle whose vertices are
                            ' its first three type 5 records on this storey.
                            For j = 1 To ma.mh.Kaku3Count


                                PrevCount = 0
                                For k = 1 To ma.mh.LineCount
                                    If ma.mh.CadData(k, 9) = j And ma.mh.CadData(k, 8) = iqn And ma.mh.CadData(k, 0) = 5 Then
                                        PrevCount = PrevCount + 1
                                        ' The first vertex is copied to index 3 as well, so edge m
                                        ' runs from vertex m to vertex m + 1 for m = 0 to 2 and
                                        ' closes the triangle.
                                        If PrevCount = 1 Then
                                            ios(0) = ma.mh.CadData(k, 1) : iot(0) = ma.mh.CadData(k, 2)
                                            ios(3) = ma.mh.CadData(k, 1) : iot(3) = ma.mh.CadData(k, 2)
                                        ElseIf PrevCount = 2 Then
                                            ios(1) = ma.mh.CadData(k, 1) : iot(1) = ma.mh.CadData(k, 2)
                                        Else
                                            ' From the third record on the crossing test runs;
                                            ' later records leave the vertices unchanged but reach
                                            ' the same test again.
                                            If PrevCount = 3 Then
                                                ios(2) = ma.mh.CadData(k, 1) : iot(2) = ma.mh.CadData(k, 2)
                                            End If

                                            '三角形内にあるかを検査
                                            LineX1 = xq3 : LineY1 = y0 : LineX2 = xq4 : LineY2 = y0
                                            ' The scan line is written as a x + c y = -e, with a =
                                            ' -(y2 - y1), c = x2 - x1 and e = x1 y2 - x2 y1; for
                                            ' this horizontal line a is 0.
                                            dx1 = LineX2 - LineX1
                                            dy1 = LineY2 - LineY1
                                            a = -dy1
                                            c = dx1
                                            e = LineX1 * LineY2 - LineX2 * LineY1

                                            ' n counts the crossings found for this triangle and
                                            ' restarts at zero on each test.
                                            n = 0
                                            For m = 0 To 2
                                                kx1 = ios(m) : ky1 = iot(m)
                                                kx2 = ios(m + 1) : ky2 = iot(m + 1)
                                                dx2 = kx2 - kx1
                                                dy2 = ky2 - ky1
                                                ' Each edge takes the same form b x + d y = -f. The
                                                ' determinant g = a d - b c reduces here to the
                                                ' edge's y2 - y1 times (xq4 - xq3), so only
                                                ' horizontal edges count as parallel.
                                                b = -dy2
                                                d = dx2
                                                f = kx1 * ky2 - kx2 * ky1
                                                g = a * d - b * c
                                                ' A parallel edge adds no crossing, and the loop
                                                ' falls through to the next edge.
                                                If Math.Abs(g) < det Then
                                                Else
                                                    ' Cramer's rule gives the crossing, which Fix
                                                    ' truncates toward zero to one decimal. For y0 =
                                                    ' 1300, xq3 = -4000, xq4 = 4000 and the edge
                                                    ' (0,0)-(1000,2000), g = 16000000 and the crossing
                                                    ' is (650, 1300).
                                                    ios(4) = Fix((c * f - d * e) / g * 10) / 10
                                                    iot(4) = Fix((b * e - a * f) / g * 10) / 10
                                                    ' The crossing must lie on the edge segment. A
                                                    ' vertical edge is checked on y only; otherwise x
                                                    ' and then y must lie between the ends, inclusively
                                                    ' when the edge runs in increasing order and
                                                    ' strictly when it runs in decreasing order.
                                                    If ios(m) = ios(m + 1) Then
                                                        If iot(m) <= iot(m + 1) And iot(m) <= iot(4) And iot(4) <= iot(m + 1) Then
                                                            GoTo MANDARA1
                                                        ElseIf iot(m) > iot(m + 1) And iot(m) > iot(4) And iot(4) > iot(m + 1) Then
                                                            GoTo MANDARA1
                                                        Else
                                                            GoTo MANDARA2
                                                        End If
                                                    ElseIf ios(m) <= ios(m + 1) And ios(m) <= ios(4) And ios(4) <= ios(m + 1) Then
                                                        If iot(m) <= iot(m + 1) And iot(m) <= iot(4) And iot(4) <= iot(m + 1) Then
                                                            GoTo MANDARA1
                                                        ElseIf iot(m) > iot(m + 1) And iot(m) > iot(4) And iot(4) > iot(m + 1) Then
                                                            GoTo MANDARA1
                                                        Else
                                                            GoTo MANDARA2
                                                        End If
                                                    ElseIf ios(m) > ios(m + 1) And ios(m) > ios(4) And ios(4) > ios(m + 1) Then
                                                        If iot(m) <= iot(m + 1) And iot(m) <= iot(4) And iot(4) <= iot(m + 1) Then
                                                            GoTo MANDARA1
                                                        ElseIf iot(m) > iot(m + 1) And iot(m) > iot(4) And iot(4) > iot(m + 1) Then
                                                            GoTo MANDARA1
                                                        Else
                                                            GoTo MANDARA2
                                                        End If
                                                    Else
                                                        GoTo MANDARA2
                                                    End If
MANDARA1:
                                                    ' Two edges meeting at a vertex on the line give the same
                                                    ' crossing, which is counted once.
                                                    If n = 1 And ios(4) = tmpX1(0) And iot(4) = tmpY1(0) Then GoTo MANDARA2
                                                    ' Each crossing is stored at index n, which is 0 or
                                                    ' 1 here because the test leaves as soon as n
                                                    ' reaches 2.
                                                    tmpX1(n) = ios(4)
                                                    tmpY1(n) = iot(4)

                                                    n = n + 1
                                                    If n = 2 Then
                                                        ' The probe is inside when x0 lies strictly between
                                                        ' the two crossings, in either order. The triangle
                                                        ' (0,0), (1000,2000), (2000,0) at y0 = 1300 gives
                                                        ' crossings 650 and 1350, which accept x0 = 900 and
                                                        ' reject x0 = 1350.
                                                        If tmpX1(0) <= tmpX1(1) And tmpX1(0) < x0 And x0 < tmpX1(1) Then
                                                            kadoStr = kadoStr & Trim(Str(kado))
                                                            GoTo LOOP1
                                                        ElseIf tmpX1(0) > tmpX1(1) And tmpX1(0) > x0 And x0 > tmpX1(1) Then
                                                            kadoStr = kadoStr & Trim(Str(kado))
                                                            GoTo LOOP1
                                                        Else
                                                            ' Two crossings that do not enclose x0 end this
                                                            ' triangle at once; LOOP2 moves on to the next group
                                                            ' j and skips the group's remaining records.
                                                            GoTo LOOP2
                                                        End If
                                                    End If
                                                End If
MANDARA2:
                                            Next m

                                        End If
                                    End If

                                Next k
LOOP2:
                            Next j
                        End If
LOOP1:

                    Next kado

                    ' The cap trips only once the count has passed 100. The count is then set back
                    ' to 100, a message built from ma.ml.ord() and ma.ml.ore() is shown, and both
                    ' grid loops are left for grading at ERROR1 with the rows gathered so far.
                    If ma.mh.SumiKadoCount > 100 Then
                        ma.mh.SumiKadoCount = 100
                        MessageBox.Show(ma.ml.ord(), ma.ml.ore(), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo ERROR1
                    End If
                    ' Only points with one or three probes inside are kept, and 0, 2 or 4 hits are
                    ' dropped. Row layout is X in column 0, Y in column 1 and the hit count in
                    ' column 2, then one probe digit per column from 3, so "134" fills columns 3
                    ' to 5.
                    If Len(kadoStr) = 1 Or Len(kadoStr) = 3 Then
                        ma.mh.SumiKadoCount = ma.mh.SumiKadoCount + 1
                        ma.mh.SumiKadoData(ma.mh.SumiKadoCount, 0) = KadoPointX : ma.mh.SumiKadoData(ma.mh.SumiKadoCount, 1) = KadoPointY
                        ma.mh.SumiKadoData(ma.mh.SumiKadoCount, 2) = Len(kadoStr)
                        For i = 1 To Len(kadoStr)
                            ma.mh.SumiKadoData(ma.mh.SumiKadoCount, i + 2) = Mid(kadoStr, i, 1)
                        Next i
                    End If
                Next tCount2
            Next tCount
ERROR1:
            ' Grading sets chkOk when a qualifying horizontal-type record ends at the point and
            ' chkOk2 for a vertical-type one. Only type 4 records on this storey count, and each
            ' scan stops once both flags are set.
            If ma.mh.SumiKadoCount > 0 Then
                For i = 1 To ma.mh.SumiKadoCount
                    chkOk = 0
                    chkOk2 = 0
                    ' With one probe inside there is no direction test. A horizontal record
                    ' qualifies when the point has its y, matches either end's x, and the Math
                    ' member whose name ma.ml.Ґ() returns gives at least 900 for x1 - x2.
                    If ma.mh.SumiKadoData(i, 2) = 1 Then
                        For k = 1 To ma.mh.LineCount
                            If ma.mh.CadData(k, 8) = iqn And ma.mh.CadData(k, 0) = 4 Then
                                If ma.mh.CadData(k, 2) = ma.mh.CadData(k, 4) And ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 2) Then
                                    If chkOk = 0 And (ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 1) Or _
                                       ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 3)) And _
                                       NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)}, Nothing, Nothing, Nothing) >= 900 Then
                                        chkOk = 1
                                    End If
                                ElseIf ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 2) Or _
                                       ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 4) Then
                                    If chkOk = 0 And (ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 1) Or _
                                       ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 3)) And _
                                       NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)}, Nothing, Nothing, Nothing) > _
                                       NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)}, Nothing, Nothing, Nothing) And _
                                       Math.Sqrt((ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)) ^ 2 + (ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)) ^ 2) >= 900 Then
                                        chkOk = 1
                                    End If
                                End If

                                ' The vertical check mirrors the horizontal one with x and y
                                ' swapped, and a sloped record needs the member result for x1 - x2
                                ' below that for y1 - y2.
                                If ma.mh.CadData(k, 1) = ma.mh.CadData(k, 3) And ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 1) Then
                                    If chkOk2 = 0 And (ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 2) Or _
                                       ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 4)) And _
                                       NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)}, Nothing, Nothing, Nothing) >= 900 Then
                                        chkOk2 = 1
                                    End If
                                ElseIf ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 1) Or _
                                       ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 3) Then
                                    If chkOk2 = 0 And (ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 2) Or _
                                       ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 4)) And _
                                       NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)}, Nothing, Nothing, Nothing) < _
                                       NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)}, Nothing, Nothing, Nothing) And _
                                       Math.Sqrt((ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)) ^ 2 + (ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)) ^ 2) >= 900 Then
                                        chkOk2 = 1
                                    End If
                                End If

                                If chkOk = 1 And chkOk2 = 1 Then
                                    Exit For
                                End If
                            End If
                        Next k
                    ElseIf ma.mh.SumiKadoData(i, 2) = 3 Then
                        ' With three probes inside, kadoMuki becomes the number of the probe that
                        ' is outside. Because kadoStr is ascending, "234" gives 1, "134" gives 2,
                        ' "124" gives 3, and "123" keeps the default of 4.
                        kadoMuki = 4
                        For j = 3 To 5
                            If j = 3 And ma.mh.SumiKadoData(i, j) = 2 Then
                                kadoMuki = 1
                                Exit For
                            ElseIf j = 4 And ma.mh.SumiKadoData(i, j) = 3 Then
                                kadoMuki = 2
                                Exit For
                            ElseIf j = 5 And ma.mh.SumiKadoData(i, j) = 4 Then
                                kadoMuki = 3
                                Exit For
                            End If
                        Next j
                        ' For each kadoMuki the record must also run from the point toward the
                        ' outside probe's side. For 1, with that probe at (-300,-300), a
                        ' horizontal record's other end must have smaller x and a vertical
                        ' record's other end smaller y.
                        If kadoMuki = 1 Then
                            For k = 1 To ma.mh.LineCount
                                If ma.mh.CadData(k, 8) = iqn And ma.mh.CadData(k, 0) = 4 Then
                                    If ma.mh.CadData(k, 2) = ma.mh.CadData(k, 4) And ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 2) Then
                                        If chkOk = 0 And ((ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 1) And ma.mh.SumiKadoData(i, 0) > ma.mh.CadData(k, 3)) Or _
                                           (ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 3) And ma.mh.SumiKadoData(i, 0) > ma.mh.CadData(k, 1))) And _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)}, Nothing, Nothing, Nothing) >= 900 Then
                                            chkOk = 1
                                        End If
                                    ElseIf ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 2) Or _
                                           ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 4) Then
                                        If chkOk = 0 And ((ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 1) And ma.mh.SumiKadoData(i, 0) > ma.mh.CadData(k, 3)) Or _
                                           (ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 3) And ma.mh.SumiKadoData(i, 0) > ma.mh.CadData(k, 1))) And _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)}, Nothing, Nothing, Nothing) > _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)}, Nothing, Nothing, Nothing) And _
                                           Math.Sqrt((ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)) ^ 2 + (ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)) ^ 2) >= 900 Then
                                            chkOk = 1
                                        End If
                                    End If

                                    If ma.mh.CadData(k, 1) = ma.mh.CadData(k, 3) And ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 1) Then
                                        If chkOk2 = 0 And ((ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 2) And ma.mh.SumiKadoData(i, 1) > ma.mh.CadData(k, 4)) Or _
                                           (ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 4) And ma.mh.SumiKadoData(i, 1) > ma.mh.CadData(k, 2))) And _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)}, Nothing, Nothing, Nothing) >= 900 Then
                                            chkOk2 = 1
                                        End If
                                    ElseIf ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 1) Or _
                                           ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 3) Then
                                        If chkOk2 = 0 And ((ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 2) And ma.mh.SumiKadoData(i, 1) > ma.mh.CadData(k, 4)) Or _
                                           (ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 4) And ma.mh.SumiKadoData(i, 1) > ma.mh.CadData(k, 2))) And _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)}, Nothing, Nothing, Nothing) < _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)}, Nothing, Nothing, Nothing) And _
                                           Math.Sqrt((ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)) ^ 2 + (ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)) ^ 2) >= 900 Then
                                            chkOk2 = 1
                                        End If
                                    End If

                                    If chkOk = 1 And chkOk2 = 1 Then
                                        Exit For
                                    End If
                                End If
                            Next k
                        ElseIf kadoMuki = 2 Then
                            For k = 1 To ma.mh.LineCount
                                If ma.mh.CadData(k, 8) = iqn And ma.mh.CadData(k, 0) = 4 Then
                                    If ma.mh.CadData(k, 2) = ma.mh.CadData(k, 4) And ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 2) Then
                                        If chkOk = 0 And ((ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 1) And ma.mh.SumiKadoData(i, 0) > ma.mh.CadData(k, 3)) Or _
                                           (ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 3) And ma.mh.SumiKadoData(i, 0) > ma.mh.CadData(k, 1))) And _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)}, Nothing, Nothing, Nothing) >= 900 Then
                                            chkOk = 1
                                        End If
                                    ElseIf ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 2) Or _
                                           ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 4) Then
                                        If chkOk = 0 And ((ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 1) And ma.mh.SumiKadoData(i, 0) > ma.mh.CadData(k, 3)) Or _
                                           (ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 3) And ma.mh.SumiKadoData(i, 0) > ma.mh.CadData(k, 1))) And _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)}, Nothing, Nothing, Nothing) > _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)}, Nothing, Nothing, Nothing) And _
                                           Math.Sqrt((ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)) ^ 2 + (ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)) ^ 2) >= 900 Then
                                            chkOk = 1
                                        End If
                                    End If

                                    If ma.mh.CadData(k, 1) = ma.mh.CadData(k, 3) And ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 1) Then
                                        If chkOk2 = 0 And ((ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 2) And ma.mh.SumiKadoData(i, 1) < ma.mh.CadData(k, 4)) Or _
                                           (ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 4) And ma.mh.SumiKadoData(i, 1) < ma.mh.CadData(k, 2))) And _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)}, Nothing, Nothing, Nothing) >= 900 Then
                                            chkOk2 = 1
                                        End If
                                    ElseIf ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 1) Or _
                                           ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 3) Then
                                        If chkOk2 = 0 And ((ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 2) And ma.mh.SumiKadoData(i, 1) < ma.mh.CadData(k, 4)) Or _
                                           (ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 4) And ma.mh.SumiKadoData(i, 1) < ma.mh.CadData(k, 2))) And _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)}, Nothing, Nothing, Nothing) < _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)}, Nothing, Nothing, Nothing) And _
                                           Math.Sqrt((ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)) ^ 2 + (ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)) ^ 2) >= 900 Then
                                            chkOk2 = 1
                                        End If
                                    End If

                                    If chkOk = 1 And chkOk2 = 1 Then
                                        Exit For
                                    End If
                                End If
                            Next k
                        ElseIf kadoMuki = 3 Then
                            For k = 1 To ma.mh.LineCount
                                If ma.mh.CadData(k, 8) = iqn And ma.mh.CadData(k, 0) = 4 Then
                                    If ma.mh.CadData(k, 2) = ma.mh.CadData(k, 4) And ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 2) Then
                                        If chkOk = 0 And ((ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 1) And ma.mh.SumiKadoData(i, 0) < ma.mh.CadData(k, 3)) Or _
                                           (ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 3) And ma.mh.SumiKadoData(i, 0) < ma.mh.CadData(k, 1))) And _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)}, Nothing, Nothing, Nothing) >= 900 Then
                                            chkOk = 1
                                        End If
                                    ElseIf ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 2) Or _
                                           ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 4) Then
                                        If chkOk = 0 And ((ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 1) And ma.mh.SumiKadoData(i, 0) < ma.mh.CadData(k, 3)) Or _
                                           (ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 3) And ma.mh.SumiKadoData(i, 0) < ma.mh.CadData(k, 1))) And _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)}, Nothing, Nothing, Nothing) > _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)}, Nothing, Nothing, Nothing) And _
                                           Math.Sqrt((ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)) ^ 2 + (ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)) ^ 2) >= 900 Then
                                            chkOk = 1
                                        End If
                                    End If

                                    If ma.mh.CadData(k, 1) = ma.mh.CadData(k, 3) And ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 1) Then
                                        If chkOk2 = 0 And ((ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 2) And ma.mh.SumiKadoData(i, 1) < ma.mh.CadData(k, 4)) Or _
                                           (ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 4) And ma.mh.SumiKadoData(i, 1) < ma.mh.CadData(k, 2))) And _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)}, Nothing, Nothing, Nothing) >= 900 Then
                                            chkOk2 = 1
                                        End If
                                    ElseIf ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 1) Or _
                                           ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 3) Then
                                        If chkOk2 = 0 And ((ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 2) And ma.mh.SumiKadoData(i, 1) < ma.mh.CadData(k, 4)) Or _
                                           (ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 4) And ma.mh.SumiKadoData(i, 1) < ma.mh.CadData(k, 2))) And _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)}, Nothing, Nothing, Nothing) < _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)}, Nothing, Nothing, Nothing) And _
                                           Math.Sqrt((ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)) ^ 2 + (ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)) ^ 2) >= 900 Then
                                            chkOk2 = 1
                                        End If
                                    End If

                                    If chkOk = 1 And chkOk2 = 1 Then
                                        Exit For
                                    End If
                                End If
                            Next k
                        ElseIf kadoMuki = 4 Then
                            For k = 1 To ma.mh.LineCount
                                If ma.mh.CadData(k, 8) = iqn And ma.mh.CadData(k, 0) = 4 Then
                                    If ma.mh.CadData(k, 2) = ma.mh.CadData(k, 4) And ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 2) Then
                                        If chkOk = 0 And ((ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 1) And ma.mh.SumiKadoData(i, 0) < ma.mh.CadData(k, 3)) Or _
                                           (ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 3) And ma.mh.SumiKadoData(i, 0) < ma.mh.CadData(k, 1))) And _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)}, Nothing, Nothing, Nothing) >= 900 Then
                                            chkOk = 1
                                        End If
                                    ElseIf ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 2) Or _
                                           ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 4) Then
                                        If chkOk = 0 And ((ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 1) And ma.mh.SumiKadoData(i, 0) < ma.mh.CadData(k, 3)) Or _
                                           (ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 3) And ma.mh.SumiKadoData(i, 0) < ma.mh.CadData(k, 1))) And _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)}, Nothing, Nothing, Nothing) > _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)}, Nothing, Nothing, Nothing) And _
                                           Math.Sqrt((ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)) ^ 2 + (ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)) ^ 2) >= 900 Then
                                            chkOk = 1
                                        End If
                                    End If

                                    If ma.mh.CadData(k, 1) = ma.mh.CadData(k, 3) And ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 1) Then
                                        If chkOk2 = 0 And ((ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 2) And ma.mh.SumiKadoData(i, 1) > ma.mh.CadData(k, 4)) Or _
                                           (ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 4) And ma.mh.SumiKadoData(i, 1) > ma.mh.CadData(k, 2))) And _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)}, Nothing, Nothing, Nothing) >= 900 Then
                                            chkOk2 = 1
                                        End If
                                    ElseIf ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 1) Or _
                                           ma.mh.SumiKadoData(i, 0) = ma.mh.CadData(k, 3) Then
                                        If chkOk2 = 0 And ((ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 2) And ma.mh.SumiKadoData(i, 1) > ma.mh.CadData(k, 4)) Or _
                                           (ma.mh.SumiKadoData(i, 1) = ma.mh.CadData(k, 4) And ma.mh.SumiKadoData(i, 1) > ma.mh.CadData(k, 2))) And _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)}, Nothing, Nothing, Nothing) < _
                                           NewLateBinding.LateGet(Nothing, GetType(Math), ma.ml.Ґ(), New Object() {ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)}, Nothing, Nothing, Nothing) And _
                                           Math.Sqrt((ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3)) ^ 2 + (ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)) ^ 2) >= 900 Then
                                            chkOk2 = 1
                                        End If
                                    End If

                                    If chkOk = 1 And chkOk2 = 1 Then
                                        Exit For
                                    End If
                                End If
                            Next k
                        End If
                    End If

                    ' Finding both adds nothing. Finding neither adds one to SumiKadoKasyo0, and
                    ' finding exactly one adds one to SumiKadoKasyo1, both at this storey's index.
                    If chkOk = 1 And chkOk2 = 1 Then
                    ElseIf chkOk = 0 And chkOk2 = 0 Then
                        ma.mh.SumiKadoKasyo0(iqn) = ma.mh.SumiKadoKasyo0(iqn) + 1
                    ElseIf chkOk = 1 Or chkOk2 = 1 Then
                        ma.mh.SumiKadoKasyo1(iqn) = ma.mh.SumiKadoKasyo1(iqn) + 1
                    End If
                Next i

            End If


            ' Kaidate 0 stops after storey 1 and Kaidate 1 after storey 2, while other values run
            ' all three. SumiKadoData and SumiKadoCount are cleared per storey, so on return they
            ' hold the last storey scanned.
            If ma.mh.Kaidate = 0 Then
                Exit Sub
            ElseIf ma.mh.Kaidate = 1 And iqn = 2 Then
                Exit Sub
            End If
        Next saiki


    End Sub

End Class
