' Finds where two edges of a four-cornered shape cross one grid line and stores the two crossing
' points. The corner X values are read from ios(0..3) and the Y values from iot(0..3). ipk selects
' the grid line, either X or Y equal to QuarterLineLow or QuarterLineHigh. A two-pass loop takes
' one straddling edge per pass from the corner layout, solves its line against the grid line, and
' writes the point to ioq(vy) and ior(vy), using ios(5) and iot(5) as scratch. A corner lying
' exactly on the line is copied instead of solved.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------
    '  線分（部材・壁芯等も）と指示線（四角部の１辺と同じ）の交点計算
    '-----------------------------------------------------
    Private Sub CalcSijisenCrossPoint()

        ' a, c and e hold the grid line as a*x + c*y + e = 0, and b, d and f hold the chosen edge
        ' as b*x + d*y + f = 0.
        Dim a As Double                          ' 係数
        Dim b As Double
        Dim c As Double
        Dim d As Double
        Dim e As Double
        Dim f As Double

        Dim d1, d2, d3, d4, d5, d6 As Double
        Dim dx(1), dy(1) As Double
        ' pay and jby are the X and Y of the edge's first corner, and pbx and pax are the X and Y
        ' of its second. As ordinary locals they are 0 at the start of each call, and they stay 0
        ' on a pass where no layout matches.
        Dim pax As Double
        Dim pbx As Double
        Dim pay As Double
        Dim jby As Double
        Dim vx, vy As Integer

        ' The four limits are two points far apart on the grid line. This lets the grid line's
        ' equation come from the same two-point formula that is later used for the edge.
        Dim qxMin, qyMin, qxMax, qyMax As Double

        ' ipk 1 to 3 and 11 to 13 give a vertical line at X = QuarterLineLow or X = QuarterLineHigh, and ipk 21 to 23 and
        ' 31 to 33 give a horizontal line at Y = QuarterLineLow or Y = QuarterLineHigh. Any other ipk leaves all four
        ' limits at 0, so a and c are 0 and no point is stored.
        If ipk = 1 Or ipk = 2 Or ipk = 3 Then   '　左の座標グリッド線の場合
            qxMin = QuarterLineLow         '　最小Ｘ座標
            ' The ±100000 ends only fix the line's direction and offset. The solve meets the two
            ' unbounded lines, so where the crossing falls depends on which edge the layout tests
            ' pick, not on these limits.
            qyMin = -100000    '　最小Ｙ座標
            qxMax = QuarterLineLow         '　最大Ｘ座標
            qyMax = 100000     '　最大Ｙ座標
        ElseIf ipk = 11 Or ipk = 12 Or ipk = 13 Then   '　正面の座標グリッド線の場合
            qxMin = QuarterLineHigh
            qyMin = -100000
            qxMax = QuarterLineHigh
            qyMax = 100000
        ElseIf ipk = 21 Or ipk = 22 Or ipk = 23 Then   '　右の座標グリッド線の場合
            qxMin = -100000
            qyMin = QuarterLineLow
            qxMax = 100000
            qyMax = QuarterLineLow
        ElseIf ipk = 31 Or ipk = 32 Or ipk = 33 Then   '　背面の座標グリッド線の場合
            qxMin = -100000
            qyMin = QuarterLineHigh
            qxMax = 100000
            qyMax = QuarterLineHigh
        End If

        ' d1 and d2 are the run and rise from the first limit point to the second. For a vertical
        ' line d1 is 0 and d2 is 200000, and for a horizontal line it is the other way round.
        d1 = qxMax - qxMin                  '2010
        d2 = qyMax - qyMin
        ' Setting a to minus the rise and c to the run gives a normal to the line. e then makes
        ' both limit points satisfy the equation. For Y = 50, a = 0, c = 200000 and e = -100000*50
        ' - 100000*50 = -10000000, which reduces to y = 50.
        a = -d2
        c = d1
        e = qxMin * qyMax - qxMax * qyMin

        vx = 0
        ' vy counts the two passes and is the slot of ioq and ior that each pass fills. ios(0..3)
        ' and iot(0..3) are not changed inside the loop, so both passes match the same layout
        ' branch and take its two different edges.
        vy = 0
        ' Each pass fixes the edge endpoints through one branch of the ipk ladder. It then either
        ' jumps to D_50 with a corner already in ios(5) and iot(5), or falls through to the
        ' intersection solve.
        Do
            ' For ipk 1 to 13 the tests compare corner X values with the vertical line. The first
            ' layout in the ElseIf chain that matches decides which two edges straddle the line:
            ' pass 0 takes one of them and pass 1 the other.
            If ipk = 1 Then
                ' Corner 0 is the only corner strictly left of X = QuarterLineLow, so edges 0-1 (pass 0) and
                ' 3-0 (pass 1) cross the line. The <= lets the line run through the other end of
                ' either edge, which is handled next.
                If ios(0) < QuarterLineLow And QuarterLineLow <= ios(1) And QuarterLineLow < ios(2) And QuarterLineLow <= ios(3) Then           ' 前面背面
                    ' If corner 1 has X exactly equal to QuarterLineLow, the solve is skipped and
                    ' corner 1 itself becomes the pass-0 point. It is not truncated the way a
                    ' solved point is. Pass 1 does the same with corner 3.
                    If vy = 0 Then
                        If QuarterLineLow = ios(1) Then
                            ios(5) = ios(1)
                            iot(5) = iot(1)
                            GoTo D_50
                        End If
                        ' The order of the two corners does not change the result. Swapping them
                        ' negates b, d, f and d4 together, so the solved ratios stay the same.
                        pay = ios(0)
                        jby = iot(0)
                        pbx = ios(1)
                        pax = iot(1)
                    ElseIf vy = 1 Then
                        If QuarterLineLow = ios(3) Then
                            ios(5) = ios(3)
                            iot(5) = iot(3)
                            GoTo D_50
                        End If
                        pay = ios(3)
                        jby = iot(3)
                        pbx = ios(0)
                        pax = iot(0)
                    End If
                ElseIf ios(3) < QuarterLineLow And QuarterLineLow <= ios(0) And QuarterLineLow < ios(1) And QuarterLineLow <= ios(2) Then
                    If vy = 0 Then
                        If QuarterLineLow = ios(0) Then
                            ios(5) = ios(0)
                            iot(5) = iot(0)
                            GoTo D_50
                        End If
                        pay = ios(3)
                        jby = iot(3)
                        pbx = ios(0)
                        pax = iot(0)
                    ElseIf vy = 1 Then
                        If QuarterLineLow = ios(2) Then
                            ios(5) = ios(2)
                            iot(5) = iot(2)
                            GoTo D_50
                        End If
                        pay = ios(2)
                        jby = iot(2)
                        pbx = ios(3)
                        pax = iot(3)
                    End If
                End If
            ElseIf ipk = 2 Then
                ' Corner 1 is alone right of X = QuarterLineLow, giving edges 0-1 and 1-2. Every
                ' comparison in ipk 2 is strict, so a corner lying on the line matches neither
                ' layout. The endpoints then stay 0, d4 becomes 0, and nothing is stored.
                If ios(0) < QuarterLineLow And ios(2) < QuarterLineLow And ios(3) < QuarterLineLow And QuarterLineLow < ios(1) Then            ' 右左
                    If vy = 0 Then
                        pay = ios(0)
                        jby = iot(0)
                        pbx = ios(1)
                        pax = iot(1)
                    ElseIf vy = 1 Then
                        pay = ios(1)
                        jby = iot(1)
                        pbx = ios(2)
                        pax = iot(2)
                    End If
                ElseIf ios(0) < QuarterLineLow And ios(1) < QuarterLineLow And ios(3) < QuarterLineLow And QuarterLineLow < ios(2) Then
                    If vy = 0 Then
                        pay = ios(1)
                        jby = iot(1)
                        pbx = ios(2)
                        pax = iot(2)
                    ElseIf vy = 1 Then
                        pay = ios(2)
                        jby = iot(2)
                        pbx = ios(3)
                        pax = iot(3)
                    End If
                End If
            ElseIf ipk = 3 Then
                ' Corners 0 and 3 are left and corners 1 and 2 are right of or on the line, so
                ' edges 0-1 and 2-3 cross it. Pass 0 copies corner 1 and pass 1 copies corner 2
                ' when that corner lies exactly on the line.
                If ios(0) < QuarterLineLow And ios(3) < QuarterLineLow And QuarterLineLow <= ios(1) And QuarterLineLow <= ios(2) Then            ' 左左

                    If vy = 0 Then
                        If QuarterLineLow = ios(1) Then
                            ios(5) = ios(1)
                            iot(5) = iot(1)
                            GoTo D_50
                        End If
                        pay = ios(0)
                        jby = iot(0)
                        pbx = ios(1)
                        pax = iot(1)

                    ElseIf vy = 1 Then
                        If QuarterLineLow = ios(2) Then
                            ios(5) = ios(2)
                            iot(5) = iot(2)
                            GoTo D_50
                        End If
                        pay = ios(2)
                        jby = iot(2)
                        pbx = ios(3)
                        pax = iot(3)
                    End If
                ElseIf ios(0) < QuarterLineLow And ios(1) < QuarterLineLow And QuarterLineLow <= ios(2) And QuarterLineLow <= ios(3) Then
                    If vy = 0 Then
                        If QuarterLineLow = ios(2) Then
                            ios(5) = ios(2)
                            iot(5) = iot(2)
                            GoTo D_50
                        End If
                        pay = ios(1)
                        jby = iot(1)
                        pbx = ios(2)
                        pax = iot(2)

                    ElseIf vy = 1 Then
                        If QuarterLineLow = ios(3) Then
                            ios(5) = ios(3)
                            iot(5) = iot(3)
                            GoTo D_50
                        End If
                        pay = ios(3)
                        jby = iot(3)
                        pbx = ios(0)
                        pax = iot(0)
                    End If
                ElseIf ios(2) < QuarterLineLow And ios(3) < QuarterLineLow And QuarterLineLow <= ios(0) And QuarterLineLow <= ios(1) Then
                    If vy = 0 Then
                        If QuarterLineLow = ios(0) Then
                            ios(5) = ios(0)
                            iot(5) = iot(0)
                            GoTo D_50
                        End If
                        pay = ios(3)
                        jby = iot(3)
                        pbx = ios(0)
                        pax = iot(0)

                    ElseIf vy = 1 Then
                        If QuarterLineLow = ios(1) Then
                            ios(5) = ios(1)
                            iot(5) = iot(1)
                            GoTo D_50
                        End If
                        pay = ios(1)
                        jby = iot(1)
                        pbx = ios(2)
                        pax = iot(2)
                    End If
                End If


            ' ....................................
            ElseIf ipk = 11 Then
                ' Corner 1 is alone strictly right of X = QuarterLineHigh, so the edges are 0-1 and 1-2.
                ' Corners 0 and 2 may lie on the line.
                If ios(0) <= QuarterLineHigh And ios(2) <= QuarterLineHigh And ios(3) < QuarterLineHigh And QuarterLineHigh < ios(1) Then            '　前面背面
                    ' On the QuarterLineHigh side, the corners allowed to equal the line are on
                    ' the near, lower side, mirroring ipk 1. Here pass 0 checks corner 0 on edge
                    ' 0-1 and pass 1 checks corner 2 on edge 1-2.
                    If vy = 0 Then
                        If QuarterLineHigh = ios(0) Then
                            ios(5) = ios(0)
                            iot(5) = iot(0)
                            GoTo D_50
                        End If
                        pay = ios(0)
                        jby = iot(0)
                        pbx = ios(1)
                        pax = iot(1)
                    ElseIf vy = 1 Then
                        If QuarterLineHigh = ios(2) Then
                            ios(5) = ios(2)
                            iot(5) = iot(2)
                            GoTo D_50
                        End If
                        pay = ios(1)
                        jby = iot(1)
                        pbx = ios(2)
                        pax = iot(2)
                    End If
                ElseIf ios(0) < QuarterLineHigh And ios(1) <= QuarterLineHigh And ios(3) <= QuarterLineHigh And QuarterLineHigh < ios(2) Then
                    If vy = 0 Then
                        If QuarterLineHigh = ios(1) Then
                            ios(5) = ios(1)
                            iot(5) = iot(1)
                            GoTo D_50
                        End If
                        pay = ios(1)
                        jby = iot(1)
                        pbx = ios(2)
                        pax = iot(2)
                    ElseIf vy = 1 Then
                        If QuarterLineHigh = ios(3) Then
                            ios(5) = ios(3)
                            iot(5) = iot(3)
                            GoTo D_50
                        End If
                        pay = ios(2)
                        jby = iot(2)
                        pbx = ios(3)
                        pax = iot(3)
                    End If
                End If
            ElseIf ipk = 12 Then
                ' Corner 0 is alone left of X = QuarterLineHigh, giving edges 0-1 and 3-0. As in
                ' ipk 2, every test is strict, so a corner on the line leads to no stored point.
                If ios(0) < QuarterLineHigh And QuarterLineHigh < ios(1) And QuarterLineHigh < ios(2) And QuarterLineHigh < ios(3) Then            ' 右左

                    If vy = 0 Then
                        pay = ios(0)
                        jby = iot(0)
                        pbx = ios(1)
                        pax = iot(1)
                    ElseIf vy = 1 Then
                        pay = ios(3)
                        jby = iot(3)
                        pbx = ios(0)
                        pax = iot(0)
                    End If
                ElseIf ios(3) < QuarterLineHigh And QuarterLineHigh < ios(0) And QuarterLineHigh < ios(1) And QuarterLineHigh < ios(2) Then
                    If vy = 0 Then
                        pay = ios(3)
                        jby = iot(3)
                        pbx = ios(0)
                        pax = iot(0)
                    ElseIf vy = 1 Then
                        pay = ios(2)
                        jby = iot(2)
                        pbx = ios(3)
                        pax = iot(3)
                    End If
                End If
            ElseIf ipk = 13 Then
                ' Two corners lie on each side of X = QuarterLineHigh, in the same three layouts as ipk 3.
                If ios(0) <= QuarterLineHigh And ios(3) <= QuarterLineHigh And QuarterLineHigh < ios(1) And QuarterLineHigh < ios(2) Then            ' 左左

                    ' Pass 0 copies corner 0 if it lies on the line, and pass 1 copies corner 3,
                    ' since those are the corners the layout lets equal QuarterLineHigh.
                    If vy = 0 Then
                        If QuarterLineHigh = ios(0) Then
                            ios(5) = ios(0)
                            iot(5) = iot(0)
                            GoTo D_50
                        End If
                        pay = ios(0)
                        jby = iot(0)
                        pbx = ios(1)
                        pax = iot(1)

                    ElseIf vy = 1 Then
                        If QuarterLineHigh = ios(3) Then
                            ios(5) = ios(3)
                            iot(5) = iot(3)
                            GoTo D_50
                        End If
                        pay = ios(2)
                        jby = iot(2)
                        pbx = ios(3)
                        pax = iot(3)
                    End If
                ElseIf ios(0) <= QuarterLineHigh And ios(1) <= QuarterLineHigh And QuarterLineHigh < ios(2) And QuarterLineHigh < ios(3) Then
                    If vy = 0 Then
                        If QuarterLineHigh = ios(1) Then
                            ios(5) = ios(1)
                            iot(5) = iot(1)
                            GoTo D_50
                        End If
                        pay = ios(1)
                        jby = iot(1)
                        pbx = ios(2)
                        pax = iot(2)

                    ElseIf vy = 1 Then
                        If QuarterLineHigh = ios(0) Then
                            ios(5) = ios(0)
                            iot(5) = iot(0)
                            GoTo D_50
                        End If
                        pay = ios(3)
                        jby = iot(3)
                        pbx = ios(0)
                        pax = iot(0)
                    End If
                ElseIf ios(2) <= QuarterLineHigh And ios(3) <= QuarterLineHigh And QuarterLineHigh < ios(0) And QuarterLineHigh < ios(1) Then
                    If vy = 0 Then
                        If QuarterLineHigh = ios(3) Then
                            ios(5) = ios(3)
                            iot(5) = iot(3)
                            GoTo D_50
                        End If
                        pay = ios(3)
                        jby = iot(3)
                        pbx = ios(0)
                        pax = iot(0)

                    ElseIf vy = 1 Then
                        If QuarterLineHigh = ios(2) Then
                            ios(5) = ios(2)
                            iot(5) = iot(2)
                            GoTo D_50
                        End If
                        pay = ios(1)
                        jby = iot(1)
                        pbx = ios(2)
                        pax = iot(2)
                    End If
                End If
            ElseIf ipk = 21 Then
                ' From ipk 21 on, the tests compare the Y values in iot with the line. Corner 2 is
                ' alone below Y = QuarterLineLow, so the edges are 2-3 and 1-2.
                If iot(2) < QuarterLineLow And QuarterLineLow < iot(0) And QuarterLineLow <= iot(1) And QuarterLineLow <= iot(3) Then            '　上下
                    ' Pass 0 copies corner 3 and pass 1 copies corner 1 when its Y is exactly
                    ' QuarterLineLow. The copied point keeps the corner's full X and Y.
                    If vy = 0 Then
                        If QuarterLineLow = iot(3) Then
                            ios(5) = ios(3)
                            iot(5) = iot(3)
                            GoTo D_50
                        End If
                        pay = ios(2)
                        jby = iot(2)
                        pbx = ios(3)
                        pax = iot(3)
                    ElseIf vy = 1 Then
                        If QuarterLineLow = iot(1) Then
                            ios(5) = ios(1)
                            iot(5) = iot(1)
                            GoTo D_50
                        End If
                        pay = ios(1)
                        jby = iot(1)
                        pbx = ios(2)
                        pax = iot(2)
                    End If
                ElseIf iot(3) < QuarterLineLow And QuarterLineLow <= iot(0) And QuarterLineLow < iot(1) And QuarterLineLow <= iot(2) Then
                    If vy = 0 Then
                        If QuarterLineLow = iot(0) Then
                            ios(5) = ios(0)
                            iot(5) = iot(0)
                            GoTo D_50
                        End If
                        pay = ios(3)
                        jby = iot(3)
                        pbx = ios(0)
                        pax = iot(0)
                    ElseIf vy = 1 Then
                        If QuarterLineLow = iot(2) Then
                            ios(5) = ios(2)
                            iot(5) = iot(2)
                            GoTo D_50
                        End If
                        pay = ios(2)
                        jby = iot(2)
                        pbx = ios(3)
                        pax = iot(3)
                    End If
                End If
            ElseIf ipk = 22 Then
                ' Corner 0 is alone above Y = QuarterLineLow, giving edges 3-0 and 0-1. The tests
                ' are strict, so a corner lying on the line matches nothing and the passes store
                ' no point.
                If iot(1) < QuarterLineLow And iot(2) < QuarterLineLow And iot(3) < QuarterLineLow And QuarterLineLow < iot(0) Then            '　上下
                    If vy = 0 Then
                        pay = ios(3)
                        jby = iot(3)
                        pbx = ios(0)
                        pax = iot(0)
                    ElseIf vy = 1 Then
                        pay = ios(0)
                        jby = iot(0)
                        pbx = ios(1)
                        pax = iot(1)
                    End If
                ElseIf iot(0) < QuarterLineLow And iot(2) < QuarterLineLow And iot(3) < QuarterLineLow And QuarterLineLow < iot(1) Then
                    If vy = 0 Then
                        pay = ios(0)
                        jby = iot(0)
                        pbx = ios(1)
                        pax = iot(1)
                    ElseIf vy = 1 Then
                        pay = ios(1)
                        jby = iot(1)
                        pbx = ios(2)
                        pax = iot(2)
                    End If
                End If
            ElseIf ipk = 23 Then
                ' Two corners lie on each side of Y = QuarterLineLow. With 1 and 2 below the edges are 2-3
                ' and 0-1, with 0 and 3 below they are 0-1 and 2-3, and with 2 and 3 below they
                ' are 3-0 and 1-2.
                If iot(1) < QuarterLineLow And iot(2) < QuarterLineLow And QuarterLineLow <= iot(0) And QuarterLineLow <= iot(3) Then            '　上下
                    ' In this layout, pass 0 checks corner 3 and pass 1 checks corner 0 for lying
                    ' on the line.
                    If vy = 0 Then
                        If QuarterLineLow = iot(3) Then
                            ios(5) = ios(3)
                            iot(5) = iot(3)
                            GoTo D_50
                        End If
                        pay = ios(2)
                        jby = iot(2)
                        pbx = ios(3)
                        pax = iot(3)
                    ElseIf vy = 1 Then
                        If QuarterLineLow = iot(0) Then
                            ios(5) = ios(0)
                            iot(5) = iot(0)
                            GoTo D_50
                        End If
                        pay = ios(0)
                        jby = iot(0)
                        pbx = ios(1)
                        pax = iot(1)
                    End If
                ElseIf iot(0) < QuarterLineLow And iot(3) < QuarterLineLow And QuarterLineLow <= iot(1) And QuarterLineLow <= iot(2) Then
                    ' In this layout, pass 0 checks corner 1 and pass 1 checks corner 2 for lying
                    ' on the line.
                    If vy = 0 Then
                        If QuarterLineLow = iot(1) Then
                            ios(5) = ios(1)
                            iot(5) = iot(1)
                            GoTo D_50
                        End If
                        pay = ios(0)
                        jby = iot(0)
                        pbx = ios(1)
                        pax = iot(1)
                    ElseIf vy = 1 Then
                        If QuarterLineLow = iot(2) Then
                            ios(5) = ios(2)
                            iot(5) = iot(2)
                            GoTo D_50
                        End If
                        pay = ios(2)
                        jby = iot(2)
                        pbx = ios(3)
                        pax = iot(3)
                    End If
                ElseIf iot(2) < QuarterLineLow And iot(3) < QuarterLineLow And QuarterLineLow <= iot(0) And QuarterLineLow <= iot(1) Then
                    ' In this layout, pass 0 checks corner 0 and pass 1 checks corner 1 for lying
                    ' on the line.
                    If vy = 0 Then
                        If QuarterLineLow = iot(0) Then
                            ios(5) = ios(0)
                            iot(5) = iot(0)
                            GoTo D_50
                        End If
                        pay = ios(3)
                        jby = iot(3)
                        pbx = ios(0)
                        pax = iot(0)
                    ElseIf vy = 1 Then
                        If QuarterLineLow = iot(1) Then
                            ios(5) = ios(1)
                            iot(5) = iot(1)
                            GoTo D_50
                        End If
                        pay = ios(1)
                        jby = iot(1)
                        pbx = ios(2)
                        pax = iot(2)
                    End If
                End If

                ' ....................................
            ElseIf ipk = 31 Then
                ' Corner 0 is alone above Y = QuarterLineHigh, so the edges are 3-0 and 0-1.
                If iot(1) <= QuarterLineHigh And iot(2) < QuarterLineHigh And iot(3) <= QuarterLineHigh And QuarterLineHigh < iot(0) Then            '　上下
                    ' Pass 0 copies corner 3 and pass 1 copies corner 1 when that corner's Y
                    ' equals QuarterLineHigh.
                    If vy = 0 Then
                        If QuarterLineHigh = iot(3) Then
                            ios(5) = ios(3)
                            iot(5) = iot(3)
                            GoTo D_50
                        End If
                        pay = ios(3)
                        jby = iot(3)
                        pbx = ios(0)
                        pax = iot(0)
                    ElseIf vy = 1 Then
                        If QuarterLineHigh = iot(1) Then
                            ios(5) = ios(1)
                            iot(5) = iot(1)
                            GoTo D_50
                        End If
                        pay = ios(0)
                        jby = iot(0)
                        pbx = ios(1)
                        pax = iot(1)
                    End If
                ElseIf iot(0) <= QuarterLineHigh And iot(2) <= QuarterLineHigh And iot(3) < QuarterLineHigh And QuarterLineHigh < iot(1) Then
                    If vy = 0 Then
                        If QuarterLineHigh = iot(0) Then
                            ios(5) = ios(0)
                            iot(5) = iot(0)
                            GoTo D_50
                        End If
                        pay = ios(0)
                        jby = iot(0)
                        pbx = ios(1)
                        pax = iot(1)
                    ElseIf vy = 1 Then
                        If QuarterLineHigh = iot(2) Then
                            ios(5) = ios(2)
                            iot(5) = iot(2)
                            GoTo D_50
                        End If
                        pay = ios(1)
                        jby = iot(1)
                        pbx = ios(2)
                        pax = iot(2)
                    End If
                End If
            ElseIf ipk = 32 Then
                ' Corner 2 is alone below Y = QuarterLineHigh, giving edges 2-3 and 1-2. The tests
                ' are strict, so a corner on the line leads to no stored point.
                If iot(2) < QuarterLineHigh And QuarterLineHigh < iot(0) And QuarterLineHigh < iot(1) And QuarterLineHigh < iot(3) Then            '　上下
                    If vy = 0 Then
                        pay = ios(2)
                        jby = iot(2)
                        pbx = ios(3)
                        pax = iot(3)
                    ElseIf vy = 1 Then
                        pay = ios(1)
                        jby = iot(1)
                        pbx = ios(2)
                        pax = iot(2)
                    End If
                ElseIf iot(3) < QuarterLineHigh And QuarterLineHigh < iot(0) And QuarterLineHigh < iot(1) And QuarterLineHigh < iot(2) Then
                    If vy = 0 Then
                        pay = ios(3)
                        jby = iot(3)
                        pbx = ios(0)
                        pax = iot(0)
                    ElseIf vy = 1 Then
                        pay = ios(2)
                        jby = iot(2)
                        pbx = ios(3)
                        pax = iot(3)
                    End If
                End If
            ElseIf ipk = 33 Then
                ' Two corners lie on each side of Y = QuarterLineHigh, in the same three layouts as ipk 23.
                If iot(1) <= QuarterLineHigh And iot(2) <= QuarterLineHigh And QuarterLineHigh < iot(0) And QuarterLineHigh < iot(3) Then            '　上下
                    ' With corners 1 and 2 on or below the line and corners 0 and 3 above, the
                    ' edges are 2-3, where corner 2 may lie on the line, and 0-1, where corner 1
                    ' may.
                    If vy = 0 Then
                        If QuarterLineHigh = iot(2) Then
                            ios(5) = ios(2)
                            iot(5) = iot(2)
                            GoTo D_50
                        End If
                        pay = ios(2)
                        jby = iot(2)
                        pbx = ios(3)
                        pax = iot(3)
                    ElseIf vy = 1 Then
                        If QuarterLineHigh = iot(1) Then
                            ios(5) = ios(1)
                            iot(5) = iot(1)
                            GoTo D_50
                        End If
                        pay = ios(0)
                        jby = iot(0)
                        pbx = ios(1)
                        pax = iot(1)
                    End If
                ElseIf iot(0) <= QuarterLineHigh And iot(3) <= QuarterLineHigh And QuarterLineHigh < iot(1) And QuarterLineHigh < iot(2) Then
                    ' With corners 0 and 3 on or below the line, the edges are 0-1, where corner 0
                    ' may lie on the line, and 2-3, where corner 3 may.
                    If vy = 0 Then
                        If QuarterLineHigh = iot(0) Then
                            ios(5) = ios(0)
                            iot(5) = iot(0)
                            GoTo D_50
                        End If
                        pay = ios(0)
                        jby = iot(0)
                        pbx = ios(1)
                        pax = iot(1)
                    ElseIf vy = 1 Then
                        If QuarterLineHigh = iot(3) Then
                            ios(5) = ios(3)
                            iot(5) = iot(3)
                            GoTo D_50
                        End If
                        pay = ios(2)
                        jby = iot(2)
                        pbx = ios(3)
                        pax = iot(3)
                    End If
                ElseIf iot(2) <= QuarterLineHigh And iot(3) <= QuarterLineHigh And QuarterLineHigh < iot(0) And QuarterLineHigh < iot(1) Then
                    ' With corners 2 and 3 on or below the line, the edges are 3-0, where corner 3
                    ' may lie on the line, and 1-2, where corner 2 may.
                    If vy = 0 Then
                        If QuarterLineHigh = iot(3) Then
                            ios(5) = ios(3)
                            iot(5) = iot(3)
                            GoTo D_50
                        End If
                        pay = ios(3)
                        jby = iot(3)
                        pbx = ios(0)
                        pax = iot(0)
                    ElseIf vy = 1 Then
                        If QuarterLineHigh = iot(2) Then
                            ios(5) = ios(2)
                            iot(5) = iot(2)
                            GoTo D_50
                        End If
                        pay = ios(1)
                        jby = iot(1)
                        pbx = ios(2)
                        pax = iot(2)
                    End If
                End If
            End If

            ' 2010

            d3 = pbx - pay
            ' The edge equation is built from its endpoints the same way as the grid line's. b is
            ' minus the rise pax - jby, d is the run pbx - pay, and f makes both (pay, jby) and
            ' (pbx, pax) satisfy b*x + d*y + f = 0.
            d5 = pax - jby
            b = -d5
            d = d3
            f = pay * pax - pbx * jby
            ' d4 is the determinant of the two equations. It is near 0 when the edge runs parallel
            ' to the grid line. It is exactly 0 when no layout matched, because b and d are then
            ' both 0.
            d4 = a * d - b * c
            d6 = 0.000001
            ' Below the 0.000001 threshold the pass stores nothing, so ioq(vy) and ior(vy) keep
            ' whatever values they held before the call.
            If Math.Abs(d4) < d6 Then
                ' 平行
            Else
                ' This solves a*x + c*y + e = 0 (the grid line) together with b*x + d*y + f = 0
                ' (the edge) by Cramer's rule. Take QuarterLineLow = 50 and an edge from (40,10) to (60,30).
                ' Then a = -200000, c = 0, e = 10000000, b = -20, d = 20, f = 600 and d4 =
                ' -4000000, which gives x = 50 and y = 20. Fix truncates toward zero rather than
                ' rounding, so 12.37 becomes 12.3 and -12.37 becomes -12.3.
                ios(5) = Fix((c * f - d * e) / d4 * 10) / 10
                iot(5) = Fix((b * e - a * f) / d4 * 10) / 10
D_50:

                ' Both a solved point and a copied on-line corner reach this point through ios(5)
                ' and iot(5). A solved point has been truncated to one decimal, while a copied
                ' corner keeps its full value. The next pass overwrites the scratch slot.
                ioq(vy) = ios(5)
                ior(vy) = iot(5)

            End If

            ' vy starts at 0 and rises by one per pass, so the loop runs exactly twice, filling
            ' slots 0 and 1, whatever layout was found.
            vy = vy + 1

        Loop While vy <= 1

    End Sub

End Class
