' Decides whether a floor piece being placed overlaps the existing floor lines on the current
' storey (ma.mh.Kaisu), and sets ma.mh.YukaJuhukuUMU to True when it does.
' CheckYukaJuhukuInSankaku tests whether the point (YukaJuhukuTestX, YukaJuhukuTestY) falls inside
' a triangle. CheckYukaJuhukuEdgeCross tests whether an edge of the new shape crosses a stored
' line. Both read the same form-level state: ijx and ijy, ma.mh.WorkStyle, SutiNyurokuData(16) and
' (17), the corner values ijn to iju and ino/inp, and YukaJuhukuMargin. Both find crossings by
' solving two line equations with Cramer's rule and truncate the result to 0.1. Neither routine
' ever sets the flag back to False.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

#Region "床重なりチェック関数（梁なし）"
    ''' <summary>
    ''' Tests whether the point (YukaJuhukuTestX, YukaJuhukuTestY) lies inside any triangle drawn with type 5 or 51 lines on
    ''' the current storey, by crossing each triangle with a horizontal line through that point. In
    ''' WorkStyle 3 it also tests whether a triangle vertex lies inside the rectangle.
    ''' </summary>
    Private Sub CheckYukaJuhukuInSankaku()

        Dim i, k, kcnt, kmin, kmax, kint, kx, jp, ju As Integer
        Dim ks, kw As Object

        ' X1 and Y1 hold the first and second crossing of the scan line with the current triangle,
        ' in the order the edges are visited.
        Dim X1(1) As Double, Y1(1) As Double
        Dim ss, ys, ew, ye As Double
        Dim XA, XB, XC, XD, XE As Double
        Dim YB, YC, YD, YN As Double

        Dim dele1, dele2 As Double 'LineのX,Y方向の差分
        Dim tiisaix As Double = 0      '小さいX2の水平座標
        Dim tiisaiy As Double = 0      '小さいX2の水平座標
        Dim deltaix As Double = 0      'X変化量
        Dim deltaiy As Double = 0      'Y変化量
        ' A determinant smaller than this in magnitude counts as zero, so the two lines are
        ' treated as parallel and no crossing is taken.
        Dim ilimit As Double = 0.000001 '分母=0チェック用
        jp = 0
        ju = 0

        ' With no lines or no triangle groups there is nothing to scan, and the flag is left
        ' unchanged.
        If ma.mh.LineCount = 0 Or ma.mh.Kaku3Count = 0 Then
            Exit Sub
        End If

        'X方向チェック数：オプションバーのチェック数
        BoardPlanWidth = Int(main_bord.Width / ma.mh.scaleFactor)

        'YUKA用
        kmin = -100000
        kmax = 100000

        '面の数のループ
        If (ijx = 0 And ma.mh.WorkStyle = 3) Or ijx = 41 Or ijx = 42 Or ijx = 30 Then
            ' ju is how many triangle groups are scanned. For WorkStyle 7, and for WorkStyle 35
            ' when SutiNyurokuData(16) is positive, the last group (Kaku3Count) is left out. If no
            ' branch matches, ju stays 0 and no triangle is tested.
            ju = ma.mh.Kaku3Count
        ElseIf (ijx = 0 And ma.mh.WorkStyle = 7) Then
            ju = ma.mh.Kaku3Count - 1
        ElseIf (ijx = 0 And ma.mh.WorkStyle = 35) And ma.mh.SutiNyurokuData(16) = 0 Then
            ju = ma.mh.Kaku3Count
        ElseIf (ijx = 0 And ma.mh.WorkStyle = 35) And ma.mh.SutiNyurokuData(16) > 0 Then
            ju = ma.mh.Kaku3Count - 1
        End If

        '多角形の数（通常１）のループ
        For k = 1 To ju
            ' kcnt counts the lines found so far for group k, and it decides which vertex slot the
            ' next line fills.
            kcnt = 0

            For i = 1 To ma.mh.LineCount
                ' A line belongs to triangle k when column 9 equals k, column 8 is the current
                ' storey and its type is 5 or 51.
                If ma.mh.CadData(i, 9) = k And ma.mh.CadData(i, 8) = ma.mh.Kaisu _
                And (ma.mh.CadData(i, 0) = 5 Or ma.mh.CadData(i, 0) = 51) Then
                    ' When ijx is 30, group ijy is skipped: leaving the line loop moves straight
                    ' on to the next k.
                    If ijx = 30 And ijy = k Then
                        Exit For
                    End If

                    kcnt = kcnt + 1

                    ' The vertices are the start points (columns 1 and 2) of the first three
                    ' matching lines, in stored order. Slot 3 repeats vertex 0, so edge kx always
                    ' runs from slot kx to slot kx+1, and edge 2 closes the triangle.
                    If kcnt = 1 Then
                        ios(0) = ma.mh.CadData(i, 1)
                        iot(0) = ma.mh.CadData(i, 2)
                        ios(3) = ma.mh.CadData(i, 1)
                        iot(3) = ma.mh.CadData(i, 2)

                    ElseIf kcnt = 2 Then
                        ios(1) = ma.mh.CadData(i, 1)
                        iot(1) = ma.mh.CadData(i, 2)

                    Else
                        ' Slots 0 to 2 are filled only for kcnt 1 to 3. Each later line of the
                        ' same group repeats the scan on the same three vertices.
                        If (kcnt = 3) Then
                            ios(2) = ma.mh.CadData(i, 1)
                            iot(2) = ma.mh.CadData(i, 2)
                        End If

                        ks = iot(0)
                        If ks < iot(1) Then
                            ks = iot(1)
                        End If

                        If ks < iot(2) Then
                            ks = iot(2)
                        End If

                        kw = iot(0)
                        If kw > iot(1) Then
                            kw = iot(1)
                        End If

                        If kw > iot(2) Then
                            kw = iot(2)
                        End If

                        tiisaix = kmin '仮想的に、無限の長さの線分との交点チェック
                        tiisaiy = YukaJuhukuTestY
                        deltaix = kmax
                        deltaiy = YukaJuhukuTestY

                        dele1 = deltaix - tiisaix
                        dele2 = deltaiy - tiisaiy

                        ' The scan line runs from (-100000, YukaJuhukuTestY) to (100000, YukaJuhukuTestY), so XA is 0, XB
                        ' is 200000 and XC is -200000 × YukaJuhukuTestY. The line is therefore y = YukaJuhukuTestY, and
                        ' its end points only fix its direction.
                        XA = -dele2
                        XB = dele1
                        XC = tiisaix * deltaiy - deltaix * tiisaiy
                        ' kint counts the distinct crossings found in this scan and starts again
                        ' at zero for every scan.
                        kint = 0
                        For kx = 0 To 2
                            ss = ios(kx)
                            ys = iot(kx)

                            ew = ios(kx + 1)
                            ye = iot(kx + 1)

                            ' In WorkStyle 3, a vertex strictly inside the rectangle from ijn to
                            ' ijp and from ijr to ijt is an overlap. This test only covers the
                            ' start vertices of the edges that are reached before the edge loop
                            ' ends.
                            If ma.mh.WorkStyle = 3 Then
                                If ss > ijn And ss < ijp And ys > ijr And ys < ijt Then
                                    ma.mh.YukaJuhukuUMU = True

                                    Exit Sub
                                End If
                            End If

                            ' These are the coefficients of the edge line XD·x + YB·y + XE = 0
                            ' through (ss, ys) and (ew, ye).
                            YC = ew - ss
                            YD = ye - ys

                            XD = -YD
                            YB = YC
                            XE = ss * ye - ew * ys
                            '
                            YN = XA * YB - XB * XD

                            ' YN works out to 200000 × (ye − ys), so it drops below ilimit only
                            ' for a horizontal edge. Such an edge runs parallel to the scan line
                            ' and is skipped.
                            If Math.Abs(YN) < ilimit Then  '零の代りにW= 10 ^(-6)を使用.
                                GoTo Nextkc
                            Else
                                ' Cramer's rule gives the crossing, which is stored in slot 4 and
                                ' truncated toward zero to one decimal: 12.37 becomes 12.3 and
                                ' −12.37 becomes −12.3.
                                ios(4) = Fix(((XB * XE - YB * XC) / YN * 10)) / 10
                                iot(4) = Fix(((XD * XC - XA * XE) / YN * 10)) / 10
                                ' The crossing is kept only if it lies within the edge's extent.
                                ' For a vertical edge only y is checked. Ascending bounds are
                                ' inclusive and descending bounds are strict.
                                If ios(kx) = ios(kx + 1) Then
                                    If iot(kx) <= iot(kx + 1) And iot(kx) <= iot(4) And iot(4) <= iot(kx + 1) Then
                                        GoTo NextFunc1
                                    ElseIf iot(kx) > iot(kx + 1) And iot(kx) > iot(4) And iot(4) > iot(kx + 1) Then
                                        GoTo NextFunc1
                                    Else
                                        GoTo Nextkc
                                    End If
                                ElseIf ios(kx) <= ios(kx + 1) And ios(kx) <= ios(4) And ios(4) <= ios(kx + 1) Then
                                    If iot(kx) <= iot(kx + 1) And iot(kx) <= iot(4) And iot(4) <= iot(kx + 1) Then
                                        GoTo NextFunc1
                                    ElseIf iot(kx) > iot(kx + 1) And iot(kx) > iot(4) And iot(4) > iot(kx + 1) Then
                                        GoTo NextFunc1
                                    Else
                                        GoTo Nextkc
                                    End If
                                ElseIf ios(kx) > ios(kx + 1) And ios(kx) > ios(4) And ios(4) > ios(kx + 1) Then
                                    If iot(kx) <= iot(kx + 1) And iot(kx) <= iot(4) And iot(4) <= iot(kx + 1) Then
                                        GoTo NextFunc1
                                    ElseIf iot(kx) > iot(kx + 1) And iot(kx) > iot(4) And iot(4) > iot(kx + 1) Then
                                        GoTo NextFunc1
                                    Else
                                        GoTo Nextkc
                                    End If
                                Else
                                    GoTo Nextkc
                                End If

NextFunc1:
                                ' Two edges meeting at a vertex on the scan line give the same
                                ' crossing, which is counted once.
                                If kint = 1 And ios(4) = X1(0) And iot(4) = Y1(0) Then GoTo Nextkc
                                ' The crossing is recorded and kint moves to the next of the two
                                ' slots.
                                X1(kint) = ios(4)
                                Y1(kint) = iot(4)
                                kint = kint + 1
                                ' The second crossing settles the question for this triangle. Exit
                                ' For leaves only the edge loop, so the scan goes on with the next
                                ' line and the next group.
                                If (kint = 2) Then
                                    If (X1(0) < X1(1)) Then

                                        ' The two crossings bound the triangle's span on the scan
                                        ' line, and YukaJuhukuTestX must lie strictly inside that span with
                                        ' YukaJuhukuMargin cleared at both ends. With crossings at 10 and 50
                                        ' and YukaJuhukuMargin 2, YukaJuhukuTestX must be in (12, 48).
                                        If YukaJuhukuTestX > (X1(0) + YukaJuhukuMargin) And _
                                            YukaJuhukuTestX < (X1(1) - YukaJuhukuMargin) Then
                                            ma.mh.YukaJuhukuUMU = True
                                            Exit Sub
                                        Else
                                            Exit For
                                        End If
                                    Else
                                        ' The crossings arrived right to left, so the span is
                                        ' tested in reverse. Take the triangle (0,0), (100,0),
                                        ' (0,100) with the test point (20, 30). Edge 0 is
                                        ' horizontal and is skipped. Edge 1 gives X1(0) = 70 and
                                        ' edge 2 gives X1(1) = 0. With YukaJuhukuMargin 2, the
                                        ' check 20 < 68 and 20 > 2 holds, so an overlap is
                                        ' flagged.
                                        If YukaJuhukuTestX < (X1(0) - YukaJuhukuMargin) And _
                                            YukaJuhukuTestX > (X1(1) + YukaJuhukuMargin) Then
                                            ma.mh.YukaJuhukuUMU = True
                                            Exit Sub

                                        End If


                                    End If


                                    Exit For
                                End If

                            End If
Nextkc:
                        Next kx
                    End If
                End If
900:
            Next i
        Next k

    End Sub
#End Region
#Region "床重なりチェック関数（梁あり）"
    ''' <summary>
    ''' Tests whether any edge of the new shape crosses a type 2, 21, 5 or 51 line on the current
    ''' storey at a point clear of both segments' ends by YukaJuhukuMargin. It does this by
    ''' intersecting the two infinite lines and then range-checking the crossing.
    ''' </summary>
    Private Sub CheckYukaJuhukuEdgeCross()

        Dim i, j As Integer
        Dim L1p, L1q, L2p, L2q As Double   'LineのPoint
        Dim deltax, deltay As Double 'LineのX,Y方向の差分
        Dim XA, XB, XC, XD As Double 'Lineの仮想的に、無限の長さの線分を求めるための係数
        Dim YA, YB, YC, YD, YN As Double 'Lineの仮想的に、無限の長さの線分を求めるための係数
        Dim XC2 As Double = 0      '交点のＸ座標
        Dim YYC As Double           '交点のＹ座標
        Dim ilimit As Double = 0.000001 '分母=0チェック用

        Dim insetX, insetY As Double
        Dim outsetX, outsetY As Double

        ' Each pass takes one edge of the new shape, running from (outsetX, outsetY) to (insetX,
        ' insetY).
        For j = 1 To 4 'XからY方向に計算
            If (ijx = 0 And (ma.mh.WorkStyle = 3 Or _
            (ma.mh.WorkStyle = 35 And ma.mh.SutiNyurokuData(16) = 0 And ma.mh.SutiNyurokuData(17) = 0))) _
            Or ijx = 41 Then
                ' For a rectangle, j = 1 and 2 are the vertical sides at ijn and ijp, and j = 3
                ' and 4 are the horizontal sides at ijr and ijt.
                If j = 1 Then
                    outsetX = ijn
                    outsetY = ijr

                    insetX = ijn
                    insetY = ijt

                ElseIf j = 2 Then
                    outsetX = ijp
                    outsetY = ijr

                    insetX = ijp
                    insetY = ijt

                ElseIf j = 3 Then
                    outsetX = ijn
                    outsetY = ijr

                    insetX = ijp
                    insetY = ijr

                ElseIf j = 4 Then
                    outsetX = ijn
                    outsetY = ijt

                    insetX = ijp
                    insetY = ijt
                End If
            ElseIf (ijx = 0 And ma.mh.WorkStyle = 35 _
            And ma.mh.SutiNyurokuData(16) = 0 And ma.mh.SutiNyurokuData(17) <> 0) _
            Or ijx = 42 Then
                ' Here the shape is a quadrilateral with corners (ijn,ijr), (ijo,ijs), (ijp,ijt)
                ' and (ijq,iju), taken in that order, and edge 4 closes it back to the first
                ' corner.
                If j = 1 Then
                    outsetX = ijn
                    outsetY = ijr

                    insetX = ijo
                    insetY = ijs

                ElseIf j = 2 Then
                    outsetX = ijo
                    outsetY = ijs

                    insetX = ijp
                    insetY = ijt

                ElseIf j = 3 Then
                    outsetX = ijp
                    outsetY = ijt

                    insetX = ijq
                    insetY = iju

                ElseIf j = 4 Then
                    outsetX = ijq
                    outsetY = iju

                    insetX = ijn
                    insetY = ijr
                End If
            ElseIf (ijx = 0 And (ma.mh.WorkStyle = 7 Or (ma.mh.WorkStyle = 35 _
                   And ma.mh.SutiNyurokuData(16) > 0))) _
            Or ijx = 30 Then
                ' Here the shape is a triangle with edges 0–1, 1–2 and 0–2. It has only three
                ' edges, so j = 4 returns.
                If j = 1 Then
                    outsetX = ino(0)
                    outsetY = inp(0)

                    insetX = ino(1)
                    insetY = inp(1)

                ElseIf j = 2 Then
                    outsetX = ino(1)
                    outsetY = inp(1)

                    insetX = ino(2)
                    insetY = inp(2)

                ElseIf j = 3 Then
                    outsetX = ino(0)
                    outsetY = inp(0)

                    insetX = ino(2)
                    insetY = inp(2)

                ElseIf j = 4 Then
                    Exit Sub
                End If
            End If


            ' The branch conditions do not depend on j. If none of them matches, every edge stays
            ' (0,0)–(0,0), YN is 0 for every line, and nothing is flagged.
            deltax = insetX - outsetX        'X方向の差分
            deltay = insetY - outsetY         'Y方向の差分

            ' These are the coefficients of the new edge's line XA·x + XB·y + XC = 0.
            XA = -deltay
            XB = deltax
            XC = outsetX * insetY - insetX * outsetY

            For i = 1 To ma.mh.LineCount
                '同じ階でＥＲはやめた'完全に内外では無い、交点チェックのため、五角形を検討する必要有り
                If ma.mh.CadData(i, 8) = ma.mh.Kaisu _
                And (ma.mh.CadData(i, 0) = 2 Or ma.mh.CadData(i, 0) = 21 _
                Or ma.mh.CadData(i, 0) = 5 _
                Or ma.mh.CadData(i, 0) = 51) Then
                    ' Lines of the group that makes up the shape being placed are left out, so the
                    ' shape is never tested against itself. That group is Kaku4Count or ijy for
                    ' type 2/21 lines, and Kaku3Count or ijy for type 5/51 lines.
                    If (ijx = 0 _
                    And (ma.mh.WorkStyle = 3 _
                    Or (ma.mh.WorkStyle = 35 And ma.mh.SutiNyurokuData(16) = 0))) _
                    And (ma.mh.CadData(i, 0) = 2 Or ma.mh.CadData(i, 0) = 21) _
                    And ma.mh.CadData(i, 9) = ma.mh.Kaku4Count Then
                        GoTo Nextxy     '挿入物以外除外

                    ElseIf (ijx = 41 Or ijx = 42) _
                    And (ma.mh.CadData(i, 0) = 2 Or ma.mh.CadData(i, 0) = 21) _
                    And ma.mh.CadData(i, 9) = ijy Then
                        GoTo Nextxy     '挿入物以外除外

                    ElseIf (ijx = 0 _
                    And (ma.mh.WorkStyle = 7 Or (ma.mh.WorkStyle = 35 _
                    And ma.mh.SutiNyurokuData(16) > 0))) _
                    And (ma.mh.CadData(i, 0) = 5 Or ma.mh.CadData(i, 0) = 51) _
                    And ma.mh.CadData(i, 9) = ma.mh.Kaku3Count Then
                        GoTo Nextxy     '挿入物以外除外

                    ElseIf ijx = 30 _
                    And (ma.mh.CadData(i, 0) = 5 Or ma.mh.CadData(i, 0) = 51) _
                    And ma.mh.CadData(i, 9) = ijy Then
                        GoTo Nextxy     '挿入物以外除外

                    End If

                    ' Column pairs 1–2 and 3–4 are the stored line's two end points.
                    L2p = ma.mh.CadData(i, 1)  ' X軸よりセット
                    L2q = ma.mh.CadData(i, 2)
                    L1p = ma.mh.CadData(i, 3)         ' X軸よりセット
                    L1q = ma.mh.CadData(i, 4)
                    XC2 = 0             '仮想的に、無限の長さの線分との交点チェック
                    YYC = 0             '仮想的に、無限の長さの線分との交点チェック
                    YD = L1q - L2q         'Y方向の差分
                    XD = L1p - L2p        'X方向の差分

                    YA = -YD
                    YB = XD
                    YC = L2p * L1q - L1p * L2q


                    ' A near-zero determinant means the lines are parallel. Such a line is
                    ' skipped, even if it lies along the new edge.
                    YN = XA * YB - YA * XB
                    If (Math.Abs(YN) < ilimit) Then  '零の代りにW= 10 ^(-6)を使用.
                        GoTo Nextxy
                    End If

                    '仮想的に、無限の長さの線分との交点チェック
                    XC2 = Fix(((XB * YC - YB * XC) / YN * 10)) / 10
                    ' Like XC2, YYC is truncated toward zero to one decimal before the range
                    ' tests.
                    YYC = Fix(((YA * XC - XA * YC) / YN * 10)) / 10

                    ' The crossing must fall strictly inside each segment with YukaJuhukuMargin trimmed from
                    ' both ends. For an edge from x = 0 to 100 and YukaJuhukuMargin 5, XC2 must be in (5, 95).
                    ' An axis along which a segment has no extent is not tested.
                    If outsetX < insetX Then
                        '外処理
                        If (XC2 <= (outsetX + YukaJuhukuMargin)) Or ((insetX - YukaJuhukuMargin) <= XC2) Then
                            GoTo Nextxy
                        End If
                    ElseIf outsetX > insetX Then
                        If (XC2 <= (insetX + YukaJuhukuMargin)) Or _
                        ((outsetX - YukaJuhukuMargin) <= XC2) Then
                            GoTo Nextxy
                        End If
                    End If
NextX:

                    If (outsetY < insetY) Then
                        '外処理
                        If (YYC <= (outsetY + YukaJuhukuMargin)) Or _
                           ((insetY - YukaJuhukuMargin) <= YYC) Then
                            GoTo Nextxy
                        End If
                    ElseIf outsetY > insetY Then
                        If (YYC <= (insetY + YukaJuhukuMargin)) Or _
                          ((outsetY - YukaJuhukuMargin) <= YYC) Then
                            GoTo Nextxy
                        End If
                    End If
NextY:

                    ' The same strict, margin-trimmed range test is applied to the stored line,
                    ' first in x and then in y.
                    If (L2p < L1p) Then
                        '外処理
                        If (XC2 <= (L2p + YukaJuhukuMargin)) Or _
                            ((L1p - YukaJuhukuMargin) <= XC2) Then
                            GoTo Nextxy
                        End If
                    ElseIf L2p > L1p Then
                        If (XC2 <= (L1p + YukaJuhukuMargin)) Or _
                           ((L2p - YukaJuhukuMargin) <= XC2) Then
                            GoTo Nextxy
                        End If
                    End If
NextL2p:

                    If L2q < L1q Then
                        '外処理
                        If (YYC <= (L2q + YukaJuhukuMargin)) Or _
                            ((L1q - YukaJuhukuMargin) <= YYC) Then
                            GoTo Nextxy
                        End If
                    ElseIf L2q > L1q Then
                        If (YYC <= (L1q + YukaJuhukuMargin)) Or _
                           ((L2q - YukaJuhukuMargin) <= YYC) Then
                            GoTo Nextxy
                        End If
                    End If
NextL2q:

                    ' The crossing passed all four tests. Take the edge (0,0)–(100,0) against the
                    ' line (50,−10)–(50,10): YN = 2000, the crossing is (50, 0), and with
                    ' YukaJuhukuMargin 5 it lies in (5, 95) and in (−5, 5), so an overlap is
                    ' flagged.
                    ma.mh.YukaJuhukuUMU = True
                    Exit Sub

NextXY:
                End If
            Next i
        Next j

    End Sub
#End Region
End Class
