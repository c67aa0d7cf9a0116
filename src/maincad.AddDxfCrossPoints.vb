' Finds where the line segments of one of three segment tables on mh cross, choosing the table by
' mh.Kaisu, and appends each crossing to the form's imt array through the shared counter
' CrossPointCount. Each unordered pair of segments is tested once. The two infinite lines are
' solved by Cramer's rule, the result is truncated to one decimal, and the point is kept only if
' it lies strictly inside the coordinate span of both segments. The counter is form state that is
' only ever raised here, so a caller wanting a fresh list has to reset it first, and repeated
' calls append after earlier results.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds to imt every point where two segments of the layer chosen by mh.Kaisu cross strictly
    ''' inside both segments. CrossPointCount is not reset here, so new points are appended after whatever imt
    ''' already holds. Rows start at 1; column 0 is x and column 1 is y.
    ''' </summary>
    Private Sub AddDxfCrossPoints()
        ' The first segment lies on the line a2*x + a3*y + a5 = 0 and the second on a4*x + a6*y +
        ' a11 = 0. a7 to a10 are the two direction vectors, a12 is the determinant of the pair,
        ' and a1 is the tolerance for calling them parallel.
        Dim a1 As Double, a2 As Double, a3 As Double, a4 As Double, a5 As Double, a6 As Double, _
        a7 As Double, a8 As Double, a9 As Double, a10 As Double, a11 As Double, a12 As Double
        Dim ii As Integer, jj As Integer
        ' jx and jy hold the crossing after truncation to one decimal, and these truncated values
        ' are both range-checked and stored.
        Dim jx As Double, jy As Double
        Dim x1 As Double = 0, x2 As Double = 0, x3 As Double = 0, x4 As Double = 0
        Dim y1 As Double = 0, y2 As Double = 0, y3 As Double = 0, y4 As Double = 0
        ' The tolerance is compared with the raw determinant, which scales with the product of
        ' both segment lengths. With two segments of length 0.0005 each, |a12| is at most
        ' 0.00000025, so such a pair is always skipped whatever its angle.
        a1 = 0.000001
        ' Only Kaisu values 1, 2 and 3 do anything; any other value returns without touching imt
        ' or CrossPointCount. The three branches run the same algorithm, each on its own table and
        ' count.
        If mh.Kaisu = 1 Then
            ' With fewer than two segments there is no pair to test. Each row holds one segment,
            ' with columns 1 and 2 as start x, y and columns 3 and 4 as end x, y, and row 0 is
            ' never read.
            If mh.DxfData1count = 0 Or mh.DxfData1count = 1 Then
                Exit Sub
            End If
            ' The outer index stops one short of the count because the inner loop pairs row ii
            ' with rows ii+1 through the count. Each unordered pair is therefore tested exactly
            ' once; with a count of 3 the pairs are (1,2), (1,3) and (2,3).
            For ii = 1 To mh.DxfData1count - 1
                x1 = mh.DxfData1(ii, 1)
                y1 = mh.DxfData1(ii, 2)
                x2 = mh.DxfData1(ii, 3)
                y2 = mh.DxfData1(ii, 4)
                ' The normal (a2, a3) = (y1 - y2, x2 - x1) together with a5 = x1*y2 - x2*y1 makes
                ' both endpoints satisfy a2*x + a3*y + a5 = 0. These values depend only on ii, so
                ' they are computed once per outer pass.
                a7 = x2 - x1
                a8 = y2 - y1
                a2 = -a8
                a3 = a7
                a5 = x1 * y2 - x2 * y1
                For jj = 1 To mh.DxfData1count - ii
                    x3 = mh.DxfData1(ii + jj, 1)
                    y3 = mh.DxfData1(ii + jj, 2)
                    x4 = mh.DxfData1(ii + jj, 3)
                    y4 = mh.DxfData1(ii + jj, 4)
                    ' The same construction for the second segment gives a4*x + a6*y + a11 = 0.
                    a9 = x4 - x3
                    a10 = y4 - y3
                    a4 = -a10
                    a6 = a9
                    a11 = x3 * y4 - x4 * y3
                    ' a12 equals a7*a10 - a8*a9, the cross product of the two directions. It is
                    ' zero for parallel or collinear segments, so overlapping collinear segments
                    ' never add a point.
                    a12 = a2 * a6 - a4 * a3
                    If Math.Abs(a12) < a1 Then
                        GoTo jyouhou  '平行
                    End If
                    ' Cramer's rule, then truncation toward zero to one decimal, so 3.47 becomes
                    ' 3.4 and -3.47 becomes -3.4. For (0,0)-(4,4) against (0,4)-(4,0): a2=-4,
                    ' a3=4, a5=0, a4=4, a6=4, a11=-16, a12=-32, which gives jx = (4*-16 - 0)/-32 =
                    ' 2 and jy = (0 - (-4)(-16))/-32 = 2.
                    jx = Fix((a3 * a11 - a6 * a5) / a12 * 10) / 10      '交点座標計算
                    jy = Fix((a4 * a5 - a2 * a11) / a12 * 10) / 10

                    ' The span tests use the truncated point and exclude both ends, so segments
                    ' that only share a corner or meet at an endpoint add nothing. Truncation can
                    ' also move a point out: a crossing at x = 1.05 on a segment spanning x 1.0 to
                    ' 1.08 becomes 1.0 and fails the strict test.
                    If mh.DxfData1(ii, 1) < mh.DxfData1(ii, 3) Then
                        If (jx <= mh.DxfData1(ii, 1)) Or (mh.DxfData1(ii, 3) <= jx) Then
                            GoTo jyouhou  'X座標範囲外ならばなにもしない
                        End If
                    ElseIf mh.DxfData1(ii, 1) > mh.DxfData1(ii, 3) Then
                        If (jx <= mh.DxfData1(ii, 3)) Or (mh.DxfData1(ii, 1) <= jx) Then
                            GoTo jyouhou  'X座標範囲外ならばなにもしない
                        End If
                    End If
                    ' When both x values, or both y values, are equal, neither branch runs. A
                    ' vertical segment is then checked only on y and a horizontal one only on x,
                    ' since solving the line equations already puts the point on the line.
                    If mh.DxfData1(ii, 2) < mh.DxfData1(ii, 4) Then
                        If (jy <= mh.DxfData1(ii, 2)) Or (mh.DxfData1(ii, 4) <= jy) Then
                            GoTo jyouhou  'Y座標範囲外ならばなにもしない
                        End If
                    ElseIf mh.DxfData1(ii, 2) > mh.DxfData1(ii, 4) Then
                        If (jy <= mh.DxfData1(ii, 4)) Or (mh.DxfData1(ii, 2) <= jy) Then
                            GoTo jyouhou  'Y座標範囲外ならばなにもしない
                        End If
                    End If

                    ' The same strict span tests are applied to the second segment of the pair,
                    ' and a point is kept only if it passes all of them.
                    If mh.DxfData1(ii + jj, 1) < mh.DxfData1(ii + jj, 3) Then
                        If (jx <= mh.DxfData1(ii + jj, 1)) Or (mh.DxfData1(ii + jj, 3) <= jx) Then
                            GoTo jyouhou  'X座標範囲外ならばなにもしない
                        End If
                    ElseIf mh.DxfData1(ii + jj, 1) > mh.DxfData1(ii + jj, 3) Then
                        If (jx <= mh.DxfData1(ii + jj, 3)) Or (mh.DxfData1(ii + jj, 1) <= jx) Then
                            GoTo jyouhou  'X座標範囲外ならばなにもしない
                        End If
                    End If
                    If mh.DxfData1(ii + jj, 2) < mh.DxfData1(ii + jj, 4) Then
                        If (jy <= mh.DxfData1(ii + jj, 2)) Or (mh.DxfData1(ii + jj, 4) <= jy) Then
                            GoTo jyouhou  'Y座標範囲外ならばなにもしない
                        End If
                    ElseIf mh.DxfData1(ii + jj, 2) > mh.DxfData1(ii + jj, 4) Then
                        If (jy <= mh.DxfData1(ii + jj, 4)) Or (mh.DxfData1(ii + jj, 2) <= jy) Then
                            GoTo jyouhou  'Y座標範囲外ならばなにもしない
                        End If
                    End If

                    ' The count is raised before the limit check. On the 4001st point CrossPointCount is left
                    ' at 4001 with nothing stored, and the remaining pairs are not examined.
                    CrossPointCount = CrossPointCount + 1
                    If CrossPointCount > 4000 Then
                        Exit Sub
                    End If
                    ' Nothing checks imt for an equal point already stored, so where three
                    ' segments cross at one spot, each of the three pairs appends its own copy.
                    imt(CrossPointCount, 0) = jx
                    imt(CrossPointCount, 1) = jy
' The label sits just before Next, so each GoTo to it moves on to the next jj without storing
' anything.
jyouhou:
                Next
            Next
        ElseIf mh.Kaisu = 2 Then
            ' The same steps as the first branch, applied to DxfData2 and its count.
            If mh.DxfData2count = 0 Or mh.DxfData2count = 1 Then
                Exit Sub
            End If
            For ii = 1 To mh.DxfData2count - 1
                ' Coordinates go through CDbl for the arithmetic, but the span tests below compare
                ' the table entries as they are stored.
                x1 = CDbl(mh.DxfData2(ii, 1))
                y1 = CDbl(mh.DxfData2(ii, 2))
                x2 = CDbl(mh.DxfData2(ii, 3))
                y2 = CDbl(mh.DxfData2(ii, 4))
                a7 = x2 - x1
                a8 = y2 - y1
                a2 = -a8
                a3 = a7
                a5 = x1 * y2 - x2 * y1
                For jj = 1 To mh.DxfData2count - ii
                    x3 = CDbl(mh.DxfData2(ii + jj, 1))
                    y3 = CDbl(mh.DxfData2(ii + jj, 2))
                    x4 = CDbl(mh.DxfData2(ii + jj, 3))
                    y4 = CDbl(mh.DxfData2(ii + jj, 4))
                    a9 = x4 - x3
                    a10 = y4 - y3
                    a4 = -a10
                    a6 = a9
                    a11 = x3 * y4 - x4 * y3
                    a12 = a2 * a6 - a4 * a3
                    If Math.Abs(a12) < a1 Then
                        GoTo jyouhou2  '平行
                    End If
                    ' The same formula and one-decimal truncation as the first branch, so points
                    ' from every table are rounded the same way.
                    jx = Fix((a3 * a11 - a6 * a5) / a12 * 10) / 10             '交点座標計算
                    jy = Fix((a4 * a5 - a2 * a11) / a12 * 10) / 10

                    If mh.DxfData2(ii, 1) < mh.DxfData2(ii, 3) Then
                        If (jx <= mh.DxfData2(ii, 1)) Or (mh.DxfData2(ii, 3) <= jx) Then
                            GoTo jyouhou2  'X座標範囲外ならばなにもしない
                        End If
                    ElseIf mh.DxfData2(ii, 1) > mh.DxfData2(ii, 3) Then
                        If (jx <= mh.DxfData2(ii, 3)) Or (mh.DxfData2(ii, 1) <= jx) Then
                            GoTo jyouhou2  'X座標範囲外ならばなにもしない
                        End If
                    End If
                    If mh.DxfData2(ii, 2) < mh.DxfData2(ii, 4) Then
                        If (jy <= mh.DxfData2(ii, 2)) Or (mh.DxfData2(ii, 4) <= jy) Then
                            GoTo jyouhou2  'Y座標範囲外ならばなにもしない
                        End If
                    ElseIf mh.DxfData2(ii, 2) > mh.DxfData2(ii, 4) Then
                        If (jy <= mh.DxfData2(ii, 4)) Or (mh.DxfData2(ii, 2) <= jy) Then
                            GoTo jyouhou2  'Y座標範囲外ならばなにもしない
                        End If
                    End If

                    If mh.DxfData2(ii + jj, 1) < mh.DxfData2(ii + jj, 3) Then
                        If (jx <= mh.DxfData2(ii + jj, 1)) Or (mh.DxfData2(ii + jj, 3) <= jx) Then
                            GoTo jyouhou2  'X座標範囲外ならばなにもしない
                        End If
                    ElseIf mh.DxfData2(ii + jj, 1) > mh.DxfData2(ii + jj, 3) Then
                        If (jx <= mh.DxfData2(ii + jj, 3)) Or (mh.DxfData2(ii + jj, 1) <= jx) Then
                            GoTo jyouhou2  'X座標範囲外ならばなにもしない
                        End If
                    End If
                    If mh.DxfData2(ii + jj, 2) < mh.DxfData2(ii + jj, 4) Then
                        If (jy <= mh.DxfData2(ii + jj, 2)) Or (mh.DxfData2(ii + jj, 4) <= jy) Then
                            GoTo jyouhou2  'Y座標範囲外ならばなにもしない
                        End If
                    ElseIf mh.DxfData2(ii + jj, 2) > mh.DxfData2(ii + jj, 4) Then
                        If (jy <= mh.DxfData2(ii + jj, 4)) Or (mh.DxfData2(ii + jj, 2) <= jy) Then
                            GoTo jyouhou2  'Y座標範囲外ならばなにもしない
                        End If
                    End If

                    ' All three branches raise the same counter and share the 4000-row limit of
                    ' imt.
                    CrossPointCount = CrossPointCount + 1
                    If CrossPointCount > 4000 Then
                        Exit Sub
                    End If
                    imt(CrossPointCount, 0) = jx
                    imt(CrossPointCount, 1) = jy
jyouhou2:
                Next
            Next
        ElseIf mh.Kaisu = 3 Then
            ' The same steps again, applied to DxfData3 and its count.
            If mh.DxfData3count = 0 Or mh.DxfData3count = 1 Then
                Exit Sub
            End If
            For ii = 1 To mh.DxfData3count - 1
                x1 = CDbl(mh.DxfData3(ii, 1))
                y1 = CDbl(mh.DxfData3(ii, 2))
                x2 = CDbl(mh.DxfData3(ii, 3))
                y2 = CDbl(mh.DxfData3(ii, 4))
                a7 = x2 - x1
                a8 = y2 - y1
                a2 = -a8
                a3 = a7
                a5 = x1 * y2 - x2 * y1
                For jj = 1 To mh.DxfData3count - ii
                    x3 = CDbl(mh.DxfData3(ii + jj, 1))
                    y3 = CDbl(mh.DxfData3(ii + jj, 2))
                    x4 = CDbl(mh.DxfData3(ii + jj, 3))
                    y4 = CDbl(mh.DxfData3(ii + jj, 4))
                    a9 = x4 - x3
                    a10 = y4 - y3
                    a4 = -a10
                    a6 = a9
                    a11 = x3 * y4 - x4 * y3
                    a12 = a2 * a6 - a4 * a3
                    If Math.Abs(a12) < a1 Then
                        GoTo jyouhou3  '平行
                    End If
                    jx = Fix((a3 * a11 - a6 * a5) / a12 * 10) / 10             '交点座標計算
                    jy = Fix((a4 * a5 - a2 * a11) / a12 * 10) / 10

                    If mh.DxfData3(ii, 1) < mh.DxfData3(ii, 3) Then
                        If (jx <= mh.DxfData3(ii, 1)) Or (mh.DxfData3(ii, 3) <= jx) Then
                            GoTo jyouhou3  'X座標範囲外ならばなにもしない
                        End If
                    ElseIf mh.DxfData3(ii, 1) > mh.DxfData3(ii, 3) Then
                        If (jx <= mh.DxfData3(ii, 3)) Or (mh.DxfData3(ii, 1) <= jx) Then
                            GoTo jyouhou3  'X座標範囲外ならばなにもしない
                        End If
                    End If
                    If mh.DxfData3(ii, 2) < mh.DxfData3(ii, 4) Then
                        If (jy <= mh.DxfData3(ii, 2)) Or (mh.DxfData3(ii, 4) <= jy) Then
                            GoTo jyouhou3  'Y座標範囲外ならばなにもしない
                        End If
                    ElseIf mh.DxfData3(ii, 2) > mh.DxfData3(ii, 4) Then
                        If (jy <= mh.DxfData3(ii, 4)) Or (mh.DxfData3(ii, 2) <= jy) Then
                            GoTo jyouhou3  'Y座標範囲外ならばなにもしない
                        End If
                    End If

                    If mh.DxfData3(ii + jj, 1) < mh.DxfData3(ii + jj, 3) Then
                        If (jx <= mh.DxfData3(ii + jj, 1)) Or (mh.DxfData3(ii + jj, 3) <= jx) Then
                            GoTo jyouhou3  'X座標範囲外ならばなにもしない
                        End If
                    ElseIf mh.DxfData3(ii + jj, 1) > mh.DxfData3(ii + jj, 3) Then
                        If (jx <= mh.DxfData3(ii + jj, 3)) Or (mh.DxfData3(ii + jj, 1) <= jx) Then
                            GoTo jyouhou3  'X座標範囲外ならばなにもしない
                        End If
                    End If
                    If mh.DxfData3(ii + jj, 2) < mh.DxfData3(ii + jj, 4) Then
                        If (jy <= mh.DxfData3(ii + jj, 2)) Or (mh.DxfData3(ii + jj, 4) <= jy) Then
                            GoTo jyouhou3  'Y座標範囲外ならばなにもしない
                        End If
                    ElseIf mh.DxfData3(ii + jj, 2) > mh.DxfData3(ii + jj, 4) Then
                        If (jy <= mh.DxfData3(ii + jj, 4)) Or (mh.DxfData3(ii + jj, 2) <= jy) Then
                            GoTo jyouhou3  'Y座標範囲外ならばなにもしない
                        End If
                    End If

                    CrossPointCount = CrossPointCount + 1
                    If CrossPointCount > 4000 Then
                        Exit Sub
                    End If
                    ' Points from every table land in the same imt rows. Running this for several
                    ' Kaisu values without resetting CrossPointCount in between therefore
                    ' concatenates their crossings.
                    imt(CrossPointCount, 0) = jx
                    imt(CrossPointCount, 1) = jy
jyouhou3:
                Next
            Next
        End If
    End Sub

End Class
