' Finds what the user clicked on the drawing board at (ClickX, ClickY) on the current storey
' Kaisu. The ray pick copies each numbered outline's vertices into ios and iot and counts how
' often a horizontal ray running right from the click crosses its edges. The first outline tested
' with an odd count is reported through PickedCadRow or other ma.mh fields, depending on
' WorkSentakuSyile. The beam delete finds a type 7 line whose padded box holds the click, moves it
' into imz row 1, zeroes its CadData row and calls CompactDrawingTables. In both, imz holds the
' moved rows and ina their count before DrawSelectedTakakuYuka or CompactDrawingTables runs.
Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Set at the start of each ray pick to the board's pixel width divided by scaleFactor, rounded
    ''' down by Int. A 900-pixel board with scaleFactor 3 gives 300.
    ''' </summary>
    Dim BoardPlanWidth As Integer

    ''' <summary>
    ''' Hit-tests the clicked point (ClickX, ClickY) against the shapes of the current storey (Kaisu).
    ''' WorkSentakuSyile picks the shape set. A ray is cast from the click toward x = 100000, and
    ''' its crossings with each closed outline are counted; an odd count means the click is inside.
    ''' </summary>
    Private Sub PickClosedShapeByRay()

        ' i is the shape number being tested and k a table row or edge index. j is the next free
        ' vertex slot, which ends as the vertex count. ns keeps the row, or in modes 12 and 20 the
        ' shape number, of the last vertex found.
        Dim i As Integer, j As Integer, k As Integer, ns As Integer
        Dim zz As Double, zzx As Double, zzy As Double, rr As Double, minrr As Double
        Dim jjx As Double, jjy As Double, jjz As Double

        Dim kx2 As Double, kx1 As Double, kx4 As Double, kx3 As Double
        Dim ky2 As Double, ky1 As Double, ky4 As Double, ky3 As Double
        Dim kdx1 As Double, kdx2 As Double, kdy1 As Double, kdy2 As Double
        Dim kc1 As Double

        Dim ny As Integer, nn As Integer, rx As Double, kz As Double
        Dim ii1 As Integer, ii2 As Integer

        Dim tensu As Integer, idx As Double
        Dim cpx As Double

        Dim ketten_x1 As Double = 0, ketten_y1 As Double = 0
        Dim ketten_x2 As Double = 0, ketten_y2 As Double = 0

        Dim hasi_x1 As Double = 0, hasi_y1 As Double = 0
        Dim hasi_x2 As Double = 0, hasi_y2 As Double = 0

        Dim jc1 As Double = 0, jc2 As Double = 0
        Dim dx1 As Double = 0, dx2 As Double = 0
        Dim dy1 As Double = 0, dy2 As Double = 0

        Dim Ctest As Double = 0
        Dim tbx As Double = 0, tby As Double = 0
        Dim saisyo As Boolean

        ' Determinants below this size count as parallel lines and are skipped. The ray is
        ' horizontal, so the determinant equals the edge's rise times (100000 - ClickX). Every
        ' horizontal edge therefore gives 0 and never adds a crossing.
        minrr = 0.000001
        Dim nn1 As Integer
        Dim nn2 As Integer

        BoardPlanWidth = Int(main_bord.Width / ma.mh.scaleFactor)
        nn1 = Int(-BoardPlanWidth / 2 - BoardPlanWidth * ma.mh.GentenX)
        nn2 = Int(BoardPlanWidth / 2 - BoardPlanWidth * ma.mh.GentenX)

        ketten_x1 = 0
        ketten_x2 = 0
        ketten_y1 = 0
        ketten_y2 = 0

        ' Each branch reads its own rows: mode 11 uses type 13 CadData rows, 8 type 14 rows, 0
        ' type 500 rows, 12 MensekiData and 20 HasiraHutanData. Any other value leaves every
        ' result field as it was.
        If ma.mh.WorkSentakuSyile = 11 Then

            If ma.mh.LineCount > 0 And ma.mh.YukaGoseiCount > 0 Then

                ' Shapes are tried in ascending number and the first that contains the click wins,
                ' so where two outlines overlap the lower number is picked.
                For i = 1 To ma.mh.YukaGoseiCount
                    j = 0
                    For k = 1 To ma.mh.LineCount
                        ' Column 0 is the row type, 8 the storey, 9 the shape number, and 1 and 2
                        ' the vertex x and y. Matching rows become vertices in row order, and
                        ' consecutive rows are joined as edges, so a shape's rows must be stored
                        ' in outline order.
                        If ma.mh.CadData(k, 9) = i And ma.mh.CadData(k, 8) = ma.mh.Kaisu And ma.mh.CadData(k, 0) = 13 Then
                            ios(j) = Val(ma.mh.CadData(k, 1))
                            iot(j) = Val(ma.mh.CadData(k, 2))
                            ns = k
                            j = j + 1
                        End If
                    Next

                    ' Copying the first vertex into slot j closes the outline, so edge j-1 runs
                    ' from the last vertex back to the first. Slot 30 holds each crossing point,
                    ' so a shape's vertices plus this copy must fit in slots 0 to 29. With no rows
                    ' for shape i, j is 0, the edge loop does not run, tensu stays 0 and the shape
                    ' is passed over.
                    ios(j) = ios(0)
                    iot(j) = iot(0)

                    ' The ray runs from the click to x 100000 at the click's height. A click at or
                    ' right of x 100000 can never be inside, because no crossing can then lie
                    ' strictly between its two ends.
                    ketten_x1 = ClickX
                    ketten_y1 = ClickY
                    ketten_x2 = 100000
                    ketten_y2 = ClickY

                    jjx = ketten_x2 - ketten_x1
                    jjy = ketten_y2 - ketten_y1

                    ' Lines are held as a*x + b*y + c = 0, with (a, b) = (-dy, dx) and c = x1*y2 -
                    ' x2*y1. For this ray a is 0 and b is 100000 - ClickX.
                    kx1 = -jjy
                    ky1 = jjx
                    kc1 = ketten_x1 * ketten_y2 - ketten_x2 * ketten_y1

                    tensu = 0
                    For k = 0 To j - 1

                        hasi_x1 = ios(k)
                        hasi_y1 = iot(k)
                        hasi_x2 = ios(k + 1)
                        ' Edge k joins vertex k to vertex k+1; the closing copy in slot j makes
                        ' the last edge wrap around.
                        hasi_y2 = iot(k + 1)

                        jjx = hasi_x2 - hasi_x1
                        jjy = hasi_y2 - hasi_y1

                        kx2 = -jjy
                        ky2 = jjx
                        Ctest = kx1 * ky2 - kx2 * ky1

                        If Math.Abs(Ctest) >= minrr Then

                            dx1 = hasi_x1 * hasi_y2 - hasi_x2 * hasi_y1

                            ' Cramer's rule gives the crossing, then Fix truncates it toward zero
                            ' to one decimal place. For a click at (200, 50) and the edge (300,
                            ' 0)-(300, 100), the determinant is 100 * 99800 = 9980000 and the
                            ' edge's c is 30000. That gives x = 99800 * 30000 / 9980000 = 300 and
                            ' y = 100 * 4990000 / 9980000 = 50.
                            ios(30) = Fix((ky1 * dx1 - ky2 * kc1) / Ctest * 10) / 10
                            iot(30) = Fix((kx2 * kc1 - kx1 * dx1) / Ctest * 10) / 10

                            saisyo = False

                            ' A vertical edge is checked on y alone. Its truncated crossing x can
                            ' differ from the edge's own x, as 300.25 becomes 300.2, so a closed x
                            ' check would drop it. Other edges need the crossing inside their x
                            ' range, ends included, and inside the same half-open y range.
                            If ios(k) = ios(k + 1) Then
                                ' Each edge includes its lower end point and excludes its upper
                                ' one, so a crossing exactly at a shared vertex is counted once
                                ' where the outline passes through it, and an even number of
                                ' times at a peak or a dip.
                                If (iot(k) <= iot(k + 1) And iot(k) <= iot(30) And iot(30) < iot(k + 1)) _
                                    OrElse (iot(k) > iot(k + 1) And iot(k) > iot(30) And iot(30) >= iot(k + 1)) Then
                                Else
                                    GoTo loop1
                                End If
                            ElseIf ((ios(k) <= ios(k + 1) And ios(k) <= ios(30) And ios(30) <= ios(k + 1)) _
                                OrElse (ios(k) > ios(k + 1) And ios(k) >= ios(30) And ios(30) >= ios(k + 1))) _
                                AndAlso ((iot(k) <= iot(k + 1) And iot(k) <= iot(30) And iot(30) < iot(k + 1)) _
                                OrElse (iot(k) > iot(k + 1) And iot(k) > iot(30) And iot(30) >= iot(k + 1))) Then
                            Else
                                GoTo loop2
                            End If

                            ' Only crossings strictly right of the click count, so a click lying
                            ' exactly on an edge does not count that edge. In the example, x 300
                            ' lies between 200 and 100000, so tensu becomes 1.
                            If ios(30) > ketten_x1 And ios(30) < ketten_x2 Then
                                tensu = tensu + 1
                            End If

loop1:
loop2:
                        End If
                    Next
                    ' Counts of 1 to 19 that are odd mark the click as inside. A ray crossing 21
                    ' or more edges is treated as outside. The single crossing in the example
                    ' picks shape i, and Exit For stops the search at it.
                    If tensu = 1 Or tensu = 3 Or tensu = 5 Or tensu = 7 Or tensu = 9 _
                        Or tensu = 11 Or tensu = 13 Or tensu = 15 Or tensu = 17 Or tensu = 19 Then
                        ' PickedCadRow gets the CadData row of the shape's last vertex, not the
                        ' shape number.
                        PickedCadRow = ns

                        Exit For
                    End If

                Next
            End If

        ElseIf ma.mh.WorkSentakuSyile = 8 Then

            ' The test is the same as mode 11 over type 14 rows, but column 6 must also equal
            ' YukaKukakuHoko, so only outlines of the current direction are tried.
            If ma.mh.LineCount > 0 And ma.mh.YukaKukakuCount > 0 Then

                For i = 1 To ma.mh.YukaKukakuCount
                    j = 0
                    For k = 1 To ma.mh.LineCount
                        If ma.mh.CadData(k, 9) = i And ma.mh.CadData(k, 8) = ma.mh.Kaisu _
                            And ma.mh.CadData(k, 6) = ma.mh.YukaKukakuHoko And ma.mh.CadData(k, 0) = 14 Then

                            ios(j) = Val(ma.mh.CadData(k, 1))
                            iot(j) = Val(ma.mh.CadData(k, 2))
                            ns = k
                            j = j + 1
                        End If
                    Next

                    ios(j) = ios(0)
                    iot(j) = iot(0)


                    ketten_x1 = ClickX
                    ketten_y1 = ClickY
                    ketten_x2 = 100000
                    ketten_y2 = ClickY

                    jjx = ketten_x2 - ketten_x1
                    jjy = ketten_y2 - ketten_y1

                    kx1 = -jjy
                    ky1 = jjx
                    kc1 = ketten_x1 * ketten_y2 - ketten_x2 * ketten_y1

                    tensu = 0
                    For k = 0 To j - 1

                        hasi_x1 = ios(k)
                        hasi_y1 = iot(k)
                        hasi_x2 = ios(k + 1)
                        hasi_y2 = iot(k + 1)

                        jjx = hasi_x2 - hasi_x1
                        jjy = hasi_y2 - hasi_y1

                        kx2 = -jjy
                        ky2 = jjx
                        Ctest = kx1 * ky2 - kx2 * ky1

                        If Math.Abs(Ctest) >= minrr Then

                            dx1 = hasi_x1 * hasi_y2 - hasi_x2 * hasi_y1

                            ios(30) = Fix((ky1 * dx1 - ky2 * kc1) / Ctest * 10) / 10
                            iot(30) = Fix((kx2 * kc1 - kx1 * dx1) / Ctest * 10) / 10

                            saisyo = False

                            If ios(k) = ios(k + 1) Then
                                If (iot(k) <= iot(k + 1) And iot(k) <= iot(30) And iot(30) < iot(k + 1)) _
                                    OrElse (iot(k) > iot(k + 1) And iot(k) > iot(30) And iot(30) >= iot(k + 1)) Then
                                Else
                                    GoTo loop11
                                End If
                            ElseIf ((ios(k) <= ios(k + 1) And ios(k) <= ios(30) And ios(30) <= ios(k + 1)) _
                                OrElse (ios(k) > ios(k + 1) And ios(k) >= ios(30) And ios(30) >= ios(k + 1))) _
                                AndAlso ((iot(k) <= iot(k + 1) And iot(k) <= iot(30) And iot(30) < iot(k + 1)) _
                                OrElse (iot(k) > iot(k + 1) And iot(k) > iot(30) And iot(30) >= iot(k + 1))) Then
                            Else
                                GoTo loop12
                            End If

                            If ios(30) > ketten_x1 And ios(30) < ketten_x2 Then
                                tensu = tensu + 1
                            End If

loop11:
loop12:
                        End If
                    Next

                    If tensu = 1 Or tensu = 3 Or tensu = 5 Or tensu = 7 Or tensu = 9 _
                    Or tensu = 11 Or tensu = 13 Or tensu = 15 Or tensu = 17 Or tensu = 19 Then

                        PickedCadRow = ns
                        Exit For
                    End If

                Next
            End If

        ElseIf ma.mh.WorkSentakuSyile = 0 Then

            If ma.mh.LineCount > 0 And ma.mh.TakakuYukaCount > 0 Then

                ' Shapes are tried from the highest number down, so where outlines overlap, the
                ' highest-numbered one containing the click wins.
                For i = ma.mh.TakakuYukaCount To 1 Step -1
                    j = 0

                    For k = 1 To ma.mh.LineCount

                        If ma.mh.CadData(k, 9) = i And ma.mh.CadData(k, 8) = ma.mh.Kaisu _
                            And ma.mh.CadData(k, 0) = 500 Then

                            ios(j) = Val(ma.mh.CadData(k, 1))
                            iot(j) = Val(ma.mh.CadData(k, 2))
                            ns = k
                            j = j + 1
                        End If
                    Next

                    ios(j) = ios(0)
                    iot(j) = iot(0)

                    ' These take the first edge of every shape tried. After the loop they hold
                    ' that edge for the picked shape, or for shape 1 when the loop ends without a
                    ' hit.
                    ma.mh.wxx1 = ios(0)
                    ma.mh.wyy1 = iot(0)
                    ma.mh.wxx2 = ios(1)
                    ma.mh.wyy2 = iot(1)

                    ketten_x1 = ClickX
                    ketten_y1 = ClickY
                    ketten_x2 = 100000
                    ketten_y2 = ClickY

                    jjx = ketten_x2 - ketten_x1
                    jjy = ketten_y2 - ketten_y1

                    kx1 = -jjy
                    ky1 = jjx
                    kc1 = ketten_x1 * ketten_y2 - ketten_x2 * ketten_y1

                    tensu = 0
                    For k = 0 To j - 1

                        hasi_x1 = ios(k)
                        hasi_y1 = iot(k)
                        hasi_x2 = ios(k + 1)
                        hasi_y2 = iot(k + 1)

                        jjx = hasi_x2 - hasi_x1
                        jjy = hasi_y2 - hasi_y1

                        kx2 = -jjy
                        ky2 = jjx
                        Ctest = kx1 * ky2 - kx2 * ky1

                        If Math.Abs(Ctest) >= minrr Then

                            dx1 = hasi_x1 * hasi_y2 - hasi_x2 * hasi_y1

                            ios(30) = Fix((ky1 * dx1 - ky2 * kc1) / Ctest * 10) / 10
                            iot(30) = Fix((kx2 * kc1 - kx1 * dx1) / Ctest * 10) / 10

                            saisyo = False

                            If ios(k) = ios(k + 1) Then
                                If (iot(k) <= iot(k + 1) And iot(k) <= iot(30) And iot(30) < iot(k + 1)) _
                                    OrElse (iot(k) > iot(k + 1) And iot(k) > iot(30) And iot(30) >= iot(k + 1)) Then
                                Else
                                    GoTo loop3
                                End If
                            ElseIf ((ios(k) <= ios(k + 1) And ios(k) <= ios(30) And ios(30) <= ios(k + 1)) _
                                OrElse (ios(k) > ios(k + 1) And ios(k) >= ios(30) And ios(30) >= ios(k + 1))) _
                                AndAlso ((iot(k) <= iot(k + 1) And iot(k) <= iot(30) And iot(30) < iot(k + 1)) _
                                OrElse (iot(k) > iot(k + 1) And iot(k) > iot(30) And iot(30) >= iot(k + 1))) Then
                            Else
                                GoTo loop4
                            End If

                            If ios(30) > ketten_x1 And ios(30) < ketten_x2 Then
                                tensu = tensu + 1
                            End If

loop3:
loop4:
                        End If
                    Next

                    If tensu = 1 Or tensu = 3 Or tensu = 5 Or tensu = 7 Or tensu = 9 _
                    Or tensu = 11 Or tensu = 13 Or tensu = 15 Or tensu = 17 Or tensu = 19 Then

                        PickedCadRow = ns
                        ' The shape number is kept in SentakuTakakuYukaCount and SentakuZumiChk is
                        ' raised; the move below selects rows by this number.
                        ma.mh.SentakuTakakuYukaCount = i
                        ma.mh.SentakuZumiChk = True
                        Exit For
                    End If

                Next
            End If

            ' In work styles 4 and 5 the selected floor's rows are moved into imz from row 1.
            ' Zeroing the whole row, including type column 0, stops the gather loops above from
            ' matching it. ina is left as the number of rows moved before DrawSelectedTakakuYuka runs.
            If (ma.mh.WorkStyle = 4 Or ma.mh.WorkStyle = 5) And ma.mh.SentakuTakakuYukaCount > 0 Then

                j = 0
                For k = 1 To ma.mh.LineCount

                    If ma.mh.CadData(k, 9) = ma.mh.SentakuTakakuYukaCount And ma.mh.CadData(k, 8) = ma.mh.Kaisu _
                        And ma.mh.CadData(k, 0) = 500 Then

                        j = j + 1

                        ' Only columns 0 to 15 are copied into imz and zeroed in CadData.
                        For i = 0 To 15
                            imz(j, i) = ma.mh.CadData(k, i)
                            ma.mh.CadData(k, i) = 0
                        Next
                    End If
                Next
                ina = j


                Call DrawSelectedTakakuYuka()

            End If

        ElseIf ma.mh.WorkSentakuSyile = 12 Then

            ' MensekiData is read from row 0 to MensekiCount - 1. Its layout differs from CadData:
            ' column 8 holds the shape number, column 0 the storey, and no type column is checked.
            If ma.mh.MensekiCount > 0 And ma.mh.KobetuMensekiCount > 0 Then

                For i = 1 To ma.mh.KobetuMensekiCount
                    j = 0
                    For k = 0 To ma.mh.MensekiCount - 1

                        If ma.mh.MensekiData(k, 8) = i And ma.mh.MensekiData(k, 0) = ma.mh.Kaisu Then
                            ios(j) = Val(ma.mh.MensekiData(k, 1))
                            iot(j) = Val(ma.mh.MensekiData(k, 2))
                            ns = i
                            j = j + 1
                        End If
                    Next

                    ios(j) = ios(0)
                    iot(j) = iot(0)

                    ketten_x1 = ClickX
                    ketten_y1 = ClickY
                    ketten_x2 = 100000
                    ketten_y2 = ClickY

                    jjx = ketten_x2 - ketten_x1
                    jjy = ketten_y2 - ketten_y1

                    kx1 = -jjy
                    ky1 = jjx
                    kc1 = ketten_x1 * ketten_y2 - ketten_x2 * ketten_y1

                    tensu = 0
                    For k = 0 To j - 1

                        hasi_x1 = ios(k)
                        hasi_y1 = iot(k)
                        hasi_x2 = ios(k + 1)
                        hasi_y2 = iot(k + 1)

                        jjx = hasi_x2 - hasi_x1
                        jjy = hasi_y2 - hasi_y1

                        kx2 = -jjy
                        ky2 = jjx
                        Ctest = kx1 * ky2 - kx2 * ky1

                        If Math.Abs(Ctest) >= minrr Then

                            dx1 = hasi_x1 * hasi_y2 - hasi_x2 * hasi_y1

                            ios(30) = Fix((ky1 * dx1 - ky2 * kc1) / Ctest * 10) / 10
                            iot(30) = Fix((kx2 * kc1 - kx1 * dx1) / Ctest * 10) / 10

                            saisyo = False

                            If ios(k) = ios(k + 1) Then
                                If (iot(k) <= iot(k + 1) And iot(k) <= iot(30) And iot(30) < iot(k + 1)) _
                                    OrElse (iot(k) > iot(k + 1) And iot(k) > iot(30) And iot(30) >= iot(k + 1)) Then
                                Else
                                    GoTo loop5
                                End If
                            ElseIf ((ios(k) <= ios(k + 1) And ios(k) <= ios(30) And ios(30) <= ios(k + 1)) _
                                OrElse (ios(k) > ios(k + 1) And ios(k) >= ios(30) And ios(30) >= ios(k + 1))) _
                                AndAlso ((iot(k) <= iot(k + 1) And iot(k) <= iot(30) And iot(30) < iot(k + 1)) _
                                OrElse (iot(k) > iot(k + 1) And iot(k) > iot(30) And iot(30) >= iot(k + 1))) Then
                            Else
                                GoTo loop6
                            End If

                            If ios(30) > ketten_x1 And ios(30) < ketten_x2 Then
                                tensu = tensu + 1
                            End If

loop5:
loop6:
                        End If
                    Next
                    If tensu = 1 Or tensu = 3 Or tensu = 5 Or tensu = 7 Or tensu = 9 _
                    Or tensu = 11 Or tensu = 13 Or tensu = 15 Or tensu = 17 Or tensu = 19 Then

                        ' In this mode PickedCadRow holds the shape number i, not a table row.
                        PickedCadRow = i

                        Exit For
                    End If

                Next
            End If

        ElseIf ma.mh.WorkSentakuSyile = 20 Then

            ' HasiraHutanData has the same layout as MensekiData: rows start at 0, column 8 holds
            ' the shape number and column 0 the storey.
            If ma.mh.HasiraHutanCount > 0 And ma.mh.KobetuHasiraHutanCount > 0 Then

                For i = 1 To ma.mh.KobetuHasiraHutanCount
                    j = 0
                    For k = 0 To ma.mh.HasiraHutanCount - 1

                        If ma.mh.HasiraHutanData(k, 8) = i And ma.mh.HasiraHutanData(k, 0) = ma.mh.Kaisu Then
                            ios(j) = Val(ma.mh.HasiraHutanData(k, 1))
                            iot(j) = Val(ma.mh.HasiraHutanData(k, 2))
                            ns = i
                            j = j + 1
                        End If
                    Next

                    ios(j) = ios(0)
                    iot(j) = iot(0)

                    ketten_x1 = ClickX
                    ketten_y1 = ClickY
                    ketten_x2 = 100000
                    ketten_y2 = ClickY

                    jjx = ketten_x2 - ketten_x1
                    jjy = ketten_y2 - ketten_y1

                    kx1 = -jjy
                    ky1 = jjx
                    kc1 = ketten_x1 * ketten_y2 - ketten_x2 * ketten_y1

                    tensu = 0
                    For k = 0 To j - 1

                        hasi_x1 = ios(k)
                        hasi_y1 = iot(k)
                        hasi_x2 = ios(k + 1)
                        hasi_y2 = iot(k + 1)

                        jjx = hasi_x2 - hasi_x1
                        jjy = hasi_y2 - hasi_y1

                        kx2 = -jjy
                        ky2 = jjx
                        Ctest = kx1 * ky2 - kx2 * ky1

                        If Math.Abs(Ctest) >= minrr Then

                            dx1 = hasi_x1 * hasi_y2 - hasi_x2 * hasi_y1

                            ios(30) = Fix((ky1 * dx1 - ky2 * kc1) / Ctest * 10) / 10
                            iot(30) = Fix((kx2 * kc1 - kx1 * dx1) / Ctest * 10) / 10

                            saisyo = False

                            If ios(k) = ios(k + 1) Then
                                If (iot(k) <= iot(k + 1) And iot(k) <= iot(30) And iot(30) < iot(k + 1)) _
                                    OrElse (iot(k) > iot(k + 1) And iot(k) > iot(30) And iot(30) >= iot(k + 1)) Then
                                Else
                                    GoTo loop15
                                End If
                            ElseIf ((ios(k) <= ios(k + 1) And ios(k) <= ios(30) And ios(30) <= ios(k + 1)) _
                                OrElse (ios(k) > ios(k + 1) And ios(k) >= ios(30) And ios(30) >= ios(k + 1))) _
                                AndAlso ((iot(k) <= iot(k + 1) And iot(k) <= iot(30) And iot(30) < iot(k + 1)) _
                                OrElse (iot(k) > iot(k + 1) And iot(k) > iot(30) And iot(30) >= iot(k + 1))) Then
                            Else
                                GoTo loop16
                            End If

                            If ios(30) > ketten_x1 And ios(30) < ketten_x2 Then
                                tensu = tensu + 1
                            End If

loop15:
loop16:
                        End If
                    Next
                    If tensu = 1 Or tensu = 3 Or tensu = 5 Or tensu = 7 Or tensu = 9 _
                    Or tensu = 11 Or tensu = 13 Or tensu = 15 Or tensu = 17 Or tensu = 19 Then

                        ' A hit is reported by setting WWorkLine to the shape number and
                        ' HasiraHutanChk to 3; PickedCadRow is left unchanged in this mode.
                        ma.mh.WWorkLine = i
                        ma.mh.HasiraHutanChk = 3

                        Exit For
                    End If

                Next
            End If

        End If

    End Sub

    ''' <summary>
    ''' Picks the first type 7 line on the current storey whose box, padded by 60, strictly contains
    ''' the click. The line is moved into imz row 1 and its CadData row is zeroed, then CompactDrawingTables runs.
    ''' With no match, ina is set to 0 and a beep sounds.
    ''' </summary>
    Private Sub DeleteBeamLine()


        Dim aa As Integer, bb As Integer
        Dim axx1, ayy1, axx2, ayy2


        ' Rows are scanned from 1, and the first type 7 line on this storey whose padded box holds
        ' the click is taken; any later line under the same click is left alone.
        For aa = 1 To ma.mh.LineCount

            If ma.mh.CadData(aa, 8) = ma.mh.Kaisu And ma.mh.CadData(aa, 0) = 7 Then
                ' The margin is added before the corners are ordered, and the ordering moves it to
                ' the outer side, so the box is widened either way. With x1 = 500 and x2 = 100 the
                ' box runs from 40 to 560. wxx1 to wyy2 are left holding these padded values.
                ma.mh.wxx1 = ma.mh.CadData(aa, 1) - 60
                ma.mh.wyy1 = ma.mh.CadData(aa, 2) - 60
                ma.mh.wxx2 = ma.mh.CadData(aa, 3) + 60
                ma.mh.wyy2 = ma.mh.CadData(aa, 4) + 60

                ' The test x1 + 60 < x2 - 60 reduces to x1 < x2. When x1 equals x2, as for a
                ' vertical line at x 300, the else branch gives 240 to 360, so the box is 120 wide
                ' even along a zero-length side.
                If ma.mh.wxx1 + 60 < ma.mh.wxx2 - 60 Then
                    axx1 = ma.mh.wxx1
                    axx2 = ma.mh.wxx2
                Else
                    axx2 = ma.mh.wxx1 + 120
                    axx1 = ma.mh.wxx2 - 120
                End If
                If ma.mh.wyy1 + 60 < ma.mh.wyy2 - 60 Then
                    ayy1 = ma.mh.wyy1
                    ayy2 = ma.mh.wyy2
                Else
                    ayy2 = ma.mh.wyy1 + 120
                    ayy1 = ma.mh.wyy2 - 120
                End If

                ' All four comparisons are strict, so a click exactly on the padded border misses.
                ' With the box running from 40 to 560, ClickX 40 misses and 41 passes the x test.
                If axx1 < ClickX And ClickX < axx2 _
                    And ayy1 < ClickY And ClickY < ayy2 Then

                    ' Zeroing all 16 columns sets type column 0 to 0, so the line no longer
                    ' matches type 7 on later scans. TansenSakujoChk and ina = 1 are set before
                    ' CompactDrawingTables runs.
                    For bb = 0 To 15
                        imz(1, bb) = ma.mh.CadData(aa, bb)
                        ma.mh.CadData(aa, bb) = 0
                    Next

                    ma.mh.TansenSakujoChk = True

                    ina = 1
                    CompactDrawingTables()
                    ' Leaving here means one click removes at most one line, and the miss handling
                    ' below is skipped.
                    Exit Sub
                End If
            End If
        Next
        ' This is reached only when no row matched, so ina is 0 after a miss and 1 after a hit.
        ina = 0
        Console.Beep()


    End Sub

End Class
