' Computes, for each floor level, how much slab area lies in the outer quarters of that level's X
' and Y spans, and stores the results in mh.JusikuBalMenseki. Four-cornered slabs become an
' axis-aligned box built from their first four matching lines in mh.CadData, and that box is cut
' against the quarter lines with strip arithmetic. Polygonal slabs are gathered into ios/iot,
' clipped into mh.TakakuX/TakakuY and measured with the shoelace formula. Everything is read from
' mh (span bounds, counts, line table), so those must be filled before the call. The array is
' cleared first, so each call recomputes from scratch.
Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Works out, for floor levels 1 to 3, the slab area in the outer quarters of each level's
    ''' span: column 0 is the low-X quarter, 1 the high-X quarter, 2 the low-Y quarter and 3 the
    ''' high-Y quarter. Four-cornered slabs are summed first, then polygonal slabs; then CalcSideEndArea runs
    ''' and everything is rounded.
    ''' </summary>
    Private Sub CalcJusikuBalMenseki()
        '地階の重複接線方向_塗面積計算
        Dim ka, kb, kc, kd As Integer
        ' Length, dx and kax are scratch values for the crossing interpolation. Length is the
        ' distance from vertex ka to the quarter line along the clip axis. dx first holds the
        ' edge's span on that axis and is then reused for the edge's difference on the other axis.
        ' kax is Length divided by that span.
        Dim Length As Single = 0
        Dim dx As Single = 0
        Dim kax As Single = 0
        ' takasa accumulates twice the signed area of one clipped polygon, with each term already
        ' divided by 1,000,000, and it is reset before each polygon.
        Dim takasa As Single = 0

        ' msg is cleared for every line, so a column-5 value from an earlier line never reaches
        ' the comparison with ml.ҹ.
        Dim msg As String = ""

        '接線方向塗り面積(塗面積計算のclass内で計算)
        For ka = 0 To 3
            ' Both indices run 0 to 3, so row 0 is cleared too even though the passes below only
            ' write rows 1 to 3; the final rounding also covers row 0.
            For kb = 0 To 3
                mh.JusikuBalMenseki(ka, kb) = 0
            Next kb
        Next ka
        ' With neither kind of slab there is nothing to sum. The array stays all zero, and CalcSideEndArea and
        ' the rounding are skipped.
        If mh.Kaku4Count = 0 And mh.TakakuYukaCount = 0 Then
            Exit Sub
        End If

        '---通常壁(水平)に接する床版---
        For kd = 1 To 3
            ' A level whose two X bounds are equal has no span, so both quarter lines would fall
            ' on the same point. The level is skipped, and its columns 0 and 1 stay at the zero
            ' set above.
            If mh.MaxWidthX1(kd) = mh.MaxWidthX2(kd) Then
                Continue For
            End If
            If mh.MaxWidthX1(kd) < mh.MaxWidthX2(kd) Then
                ' QuarterLineLow and QuarterLineHigh are the quarter and three-quarter points of the span, whichever
                ' bound is larger. With MaxWidthX1 = 0 and MaxWidthX2 = 8000, QuarterLineLow = 2000 and QuarterLineHigh =
                ' 6000; swapping the bounds gives the same pair. Only area outside QuarterLineLow..QuarterLineHigh is
                ' counted.
                QuarterLineLow = ((mh.MaxWidthX2(kd) - mh.MaxWidthX1(kd)) / 4) + mh.MaxWidthX1(kd)
                QuarterLineHigh = mh.MaxWidthX2(kd) - ((mh.MaxWidthX2(kd) - mh.MaxWidthX1(kd)) / 4)
            Else
                QuarterLineLow = ((mh.MaxWidthX1(kd) - mh.MaxWidthX2(kd)) / 4) + mh.MaxWidthX2(kd)
                QuarterLineHigh = mh.MaxWidthX1(kd) - ((mh.MaxWidthX1(kd) - mh.MaxWidthX2(kd)) / 4)
            End If
            ' Each four-cornered slab kb is found by rescanning every line in mh.CadData, so the
            ' work grows with the slab count times the line count.
            For kb = 1 To mh.Kaku4Count
                ' kc counts the lines matched for this slab on this level. It restarts at zero for
                ' each slab, so the box below is rebuilt only from that slab's own lines.
                kc = 0
                For ka = 1 To mh.LineCount
                    msg = ""
                    ' Val gives 0 both for a literal zero and for text that does not start with a
                    ' number; only such column-5 values are copied into msg for the test that
                    ' follows.
                    If mh.CadData(ka, 9) = kb And mh.CadData(ka, 0) = 2 And Val(mh.CadData(ka, 5)) = 0 Then
                        msg = mh.CadData(ka, 5)
                    End If
                    ' A line belongs to the slab when column 9 holds the slab number kb, column 0
                    ' is 2, column 11 is 0, column 8 equals the level kd, and msg equals ml.ҹ.
                    If mh.CadData(ka, 9) = kb And mh.CadData(ka, 0) = 2 And msg = ml.ҹ And mh.CadData(ka, 11) = 0 And mh.CadData(ka, 8) = kd Then
                        kc += 1
                        If kc = 1 Then '再初期画
                            ' Columns 1,2 and 3,4 are the line's two endpoints, which may come in
                            ' either order. This comparison puts the smaller X in wxx1 and the
                            ' larger in wxx2.
                            If mh.CadData(ka, 1) <= mh.CadData(ka, 3) Then
                                mh.wxx1 = mh.CadData(ka, 1)
                                mh.wxx2 = mh.CadData(ka, 3)
                            Else
                                mh.wxx2 = mh.CadData(ka, 1)
                                mh.wxx1 = mh.CadData(ka, 3)
                            End If
                            If mh.CadData(ka, 2) <= mh.CadData(ka, 4) Then
                                mh.wyy1 = mh.CadData(ka, 2)
                                mh.wyy2 = mh.CadData(ka, 4)
                            Else
                                mh.wyy2 = mh.CadData(ka, 2)
                                mh.wyy1 = mh.CadData(ka, 4)
                            End If
                        ElseIf kc = 2 Or kc = 3 Or kc = 4 Then
                            ' The second to fourth matching lines only widen the box to take in
                            ' both of their endpoints. A fifth or later matching line changes
                            ' nothing, because only kc values 1 to 4 are handled.
                            If mh.CadData(ka, 1) <= mh.CadData(ka, 3) Then
                                If mh.wxx1 > mh.CadData(ka, 1) Then
                                    mh.wxx1 = mh.CadData(ka, 1)
                                End If
                                If mh.wxx2 < mh.CadData(ka, 3) Then
                                    mh.wxx2 = mh.CadData(ka, 3)
                                End If
                            Else
                                If mh.wxx1 > mh.CadData(ka, 3) Then
                                    mh.wxx1 = mh.CadData(ka, 3)
                                End If
                                If mh.wxx2 < mh.CadData(ka, 1) Then
                                    mh.wxx2 = mh.CadData(ka, 1)
                                End If
                            End If
                            ' Y is merged separately from X, so a line drawn right to left and
                            ' bottom to top still widens the box correctly on both axes.
                            If mh.CadData(ka, 2) <= mh.CadData(ka, 4) Then
                                If mh.wyy1 > mh.CadData(ka, 2) Then
                                    mh.wyy1 = mh.CadData(ka, 2)
                                End If
                                If mh.wyy2 < mh.CadData(ka, 4) Then
                                    mh.wyy2 = mh.CadData(ka, 4)
                                End If
                            Else
                                If mh.wyy1 > mh.CadData(ka, 4) Then
                                    mh.wyy1 = mh.CadData(ka, 4)
                                End If
                                If mh.wyy2 < mh.CadData(ka, 2) Then
                                    mh.wyy2 = mh.CadData(ka, 2)
                                End If
                            End If
                            ' The box is judged only once the fourth line has been merged, so a
                            ' slab with fewer than four matching lines on this level contributes
                            ' nothing. For lines (0,0)-(1000,0), (1000,0)-(1000,500),
                            ' (1000,500)-(0,500) and (0,500)-(0,0), the box is X 0 to 1000 and Y 0
                            ' to 500.
                            If kc = 4 Then '長方形の柱の場合、タイルが90度回転する場合があるため
                                ' A box lying wholly between QuarterLineLow and QuarterLineHigh adds nothing. Exit For
                                ' also stops the scan of this slab's remaining lines.
                                If (QuarterLineLow <= mh.wxx1 And QuarterLineLow <= mh.wxx2 And QuarterLineHigh >= mh.wxx1 And QuarterLineHigh >= mh.wxx2) Then
                                    Exit For
                                ElseIf QuarterLineLow > mh.wxx1 And QuarterLineLow >= mh.wxx2 Then
                                    ' Box wholly at or below QuarterLineLow: its whole area counts. The
                                    ' product is scaled by 0.4, divided by 1,000,000 and truncated
                                    ' to four decimals. A 1234 by 1000 box gives 1,234,000 × 0.4 /
                                    ' 100 = 4936, so 0.4936.
                                    mh.JusikuBalMenseki(kd, 0) += Fix((Math.Abs(mh.wxx2 - mh.wxx1) * Math.Abs(mh.wyy2 - mh.wyy1)) * 0.4 / 100) / 10000
                                ElseIf QuarterLineLow > mh.wxx1 And QuarterLineLow < mh.wxx2 Then
                                    ' Box straddling QuarterLineLow: only the strip from wxx1 up to QuarterLineLow
                                    ' counts. A box crossing both QuarterLineLow and QuarterLineHigh adds one strip to
                                    ' column 0 and one to column 1, so its middle part is left
                                    ' out.
                                    mh.JusikuBalMenseki(kd, 0) += Fix((Math.Abs(QuarterLineLow - mh.wxx1) * Math.Abs(mh.wyy2 - mh.wyy1)) * 0.4 / 100) / 10000
                                End If
                                ' Mirror of the QuarterLineLow test: a box wholly at or above QuarterLineHigh counts in
                                ' full, and a straddling box counts only from QuarterLineHigh up to wxx2.
                                If QuarterLineHigh <= mh.wxx1 And QuarterLineHigh < mh.wxx2 Then
                                    mh.JusikuBalMenseki(kd, 1) += Fix((Math.Abs(mh.wxx2 - mh.wxx1) * Math.Abs(mh.wyy2 - mh.wyy1)) * 0.4 / 100) / 10000
                                ElseIf QuarterLineHigh > mh.wxx1 And QuarterLineHigh < mh.wxx2 Then
                                    ' Example with QuarterLineLow 2000 and QuarterLineHigh 6000: a
                                    ' box from X 5000 to 7000 that is 1000 high fails the inside
                                    ' test and both low branches. It adds only the strip above
                                    ' 6000: 1000 × 1000 × 0.4 / 100 = 4000, so 0.4 goes to column
                                    ' 1.
                                    mh.JusikuBalMenseki(kd, 1) += Fix((Math.Abs(mh.wxx2 - QuarterLineHigh) * Math.Abs(mh.wyy2 - mh.wyy1)) * 0.4 / 100) / 10000
                                End If
                            End If
                        End If
                    End If
                Next ka
            Next kb
        Next kd

        '---通常壁(垂直)に接する床版---
        For kd = 1 To 3
            ' The same zero-span skip, applied to the Y bounds; columns 2 and 3 for that level
            ' stay at zero.
            If mh.MaxWidthY1(kd) = mh.MaxWidthY2(kd) Then
                Continue For
            End If
            If mh.MaxWidthY1(kd) < mh.MaxWidthY2(kd) Then
                ' The quarter lines are recomputed from the Y bounds, overwriting the X values
                ' left by the previous pass. They are not local, so after the method returns they
                ' hold the values from the last level processed.
                QuarterLineLow = ((mh.MaxWidthY2(kd) - mh.MaxWidthY1(kd)) / 4) + mh.MaxWidthY1(kd)
                QuarterLineHigh = mh.MaxWidthY2(kd) - ((mh.MaxWidthY2(kd) - mh.MaxWidthY1(kd)) / 4)
            Else
                QuarterLineLow = ((mh.MaxWidthY1(kd) - mh.MaxWidthY2(kd)) / 4) + mh.MaxWidthY2(kd)
                QuarterLineHigh = mh.MaxWidthY1(kd) - ((mh.MaxWidthY1(kd) - mh.MaxWidthY2(kd)) / 4)
            End If
            ' Slab and line selection and the four-line box repeat the horizontal pass exactly;
            ' only the quarter-line tests below use wyy1 and wyy2 instead of wxx1 and wxx2.
            For kb = 1 To mh.Kaku4Count
                kc = 0
                For ka = 1 To mh.LineCount
                    msg = ""
                    If mh.CadData(ka, 9) = kb And mh.CadData(ka, 0) = 2 And Val(mh.CadData(ka, 5)) = 0 Then
                        msg = mh.CadData(ka, 5)
                    End If
                    If mh.CadData(ka, 9) = kb And mh.CadData(ka, 0) = 2 And msg = ml.ҹ And mh.CadData(ka, 11) = 0 And mh.CadData(ka, 8) = kd Then
                        kc += 1

                        If kc = 1 Then '再初期画
                            If mh.CadData(ka, 1) <= mh.CadData(ka, 3) Then
                                mh.wxx1 = mh.CadData(ka, 1)
                                mh.wxx2 = mh.CadData(ka, 3)
                            Else
                                mh.wxx2 = mh.CadData(ka, 1)
                                mh.wxx1 = mh.CadData(ka, 3)
                            End If
                            If mh.CadData(ka, 2) <= mh.CadData(ka, 4) Then
                                mh.wyy1 = mh.CadData(ka, 2)
                                mh.wyy2 = mh.CadData(ka, 4)
                            Else
                                mh.wyy2 = mh.CadData(ka, 2)
                                mh.wyy1 = mh.CadData(ka, 4)
                            End If
                        ElseIf kc = 2 Or kc = 3 Or kc = 4 Then
                            If mh.CadData(ka, 1) <= mh.CadData(ka, 3) Then
                                If mh.wxx1 > mh.CadData(ka, 1) Then
                                    mh.wxx1 = mh.CadData(ka, 1)
                                End If
                                If mh.wxx2 < mh.CadData(ka, 3) Then
                                    mh.wxx2 = mh.CadData(ka, 3)
                                End If
                            Else
                                If mh.wxx1 > mh.CadData(ka, 3) Then
                                    mh.wxx1 = mh.CadData(ka, 3)
                                End If
                                If mh.wxx2 < mh.CadData(ka, 1) Then
                                    mh.wxx2 = mh.CadData(ka, 1)
                                End If
                            End If
                            If mh.CadData(ka, 2) <= mh.CadData(ka, 4) Then
                                If mh.wyy1 > mh.CadData(ka, 2) Then
                                    mh.wyy1 = mh.CadData(ka, 2)
                                End If
                                If mh.wyy2 < mh.CadData(ka, 4) Then
                                    mh.wyy2 = mh.CadData(ka, 4)
                                End If
                            Else
                                If mh.wyy1 > mh.CadData(ka, 4) Then
                                    mh.wyy1 = mh.CadData(ka, 4)
                                End If
                                If mh.wyy2 < mh.CadData(ka, 2) Then
                                    mh.wyy2 = mh.CadData(ka, 2)
                                End If
                            End If
                            If kc = 4 Then '長方形の柱の場合、タイルが90度回転する場合があるため
                                ' A box lying wholly between the Y quarter lines ends this slab's
                                ' line scan with no contribution, just as in the horizontal pass.
                                If (QuarterLineLow <= mh.wyy1 And QuarterLineLow <= mh.wyy2 And QuarterLineHigh >= mh.wyy1 And QuarterLineHigh >= mh.wyy2) Then
                                    Exit For
                                ElseIf QuarterLineLow > mh.wyy1 And QuarterLineLow >= mh.wyy2 Then
                                    ' A box wholly at or below the low Y quarter line counts in
                                    ' full, scaled as in the horizontal pass, and goes to column
                                    ' 2.
                                    mh.JusikuBalMenseki(kd, 2) += Fix((Math.Abs(mh.wxx2 - mh.wxx1) * Math.Abs(mh.wyy2 - mh.wyy1)) * 0.4 / 100) / 10000
                                ElseIf QuarterLineLow > mh.wyy1 And QuarterLineLow < mh.wyy2 Then
                                    ' A straddling box counts its full X width times only the
                                    ' height from wyy1 up to QuarterLineLow. With wyy1 = 1000,
                                    ' QuarterLineLow = 1500 and a width of 2000: 2000 × 500 × 0.4
                                    ' / 100 = 4000, so 0.4.
                                    mh.JusikuBalMenseki(kd, 2) += Fix((Math.Abs(mh.wxx2 - mh.wxx1) * Math.Abs(QuarterLineLow - mh.wyy1)) * 0.4 / 100) / 10000
                                End If
                                ' Column 3 takes boxes at or above the high Y quarter line in
                                ' full, and straddling boxes only from QuarterLineHigh up to wyy2.
                                If QuarterLineHigh <= mh.wyy1 And QuarterLineHigh < mh.wyy2 Then
                                    mh.JusikuBalMenseki(kd, 3) += Fix((Math.Abs(mh.wxx2 - mh.wxx1) * Math.Abs(mh.wyy2 - mh.wyy1)) * 0.4 / 100) / 10000
                                ElseIf QuarterLineHigh > mh.wyy1 And QuarterLineHigh < mh.wyy2 Then
                                    mh.JusikuBalMenseki(kd, 3) += Fix((Math.Abs(mh.wxx2 - mh.wxx1) * Math.Abs(mh.wyy2 - QuarterLineHigh)) * 0.4 / 100) / 10000
                                End If
                            End If
                        End If
                    End If
                Next ka
            Next kb
        Next kd

        '---高低床版(高低段差部は除く)に接する床版---
        If mh.TakakuYukaCount <> 0 Then
            '---高低床版(水平)に接する床版---
            For kd = 1 To 3
                ' The polygon passes use the same per-level span skip and the same quarter lines
                ' as the box passes.
                If mh.MaxWidthX1(kd) = mh.MaxWidthX2(kd) Then
                    Continue For
                End If
                If mh.MaxWidthX1(kd) < mh.MaxWidthX2(kd) Then
                    QuarterLineLow = ((mh.MaxWidthX2(kd) - mh.MaxWidthX1(kd)) / 4) + mh.MaxWidthX1(kd)
                    QuarterLineHigh = mh.MaxWidthX2(kd) - ((mh.MaxWidthX2(kd) - mh.MaxWidthX1(kd)) / 4)
                Else
                    QuarterLineLow = ((mh.MaxWidthX1(kd) - mh.MaxWidthX2(kd)) / 4) + mh.MaxWidthX2(kd)
                    QuarterLineHigh = mh.MaxWidthX1(kd) - ((mh.MaxWidthX1(kd) - mh.MaxWidthX2(kd)) / 4)
                End If
                ' For each polygonal slab, kc starts at 1 and acts as the next free vertex slot,
                ' so after the scan it is one past the last vertex found.
                For kb = 1 To mh.TakakuYukaCount
                    kc = 1
                    For ka = 1 To mh.LineCount
                        msg = ""
                        If mh.CadData(ka, 9) = kb And mh.CadData(ka, 0) = 500 And Val(mh.CadData(ka, 5)) = 0 Then
                            msg = mh.CadData(ka, 5)
                        End If
                        ' A type-500 line of slab kb on level kd adds its first endpoint (columns
                        ' 1 and 2) as a vertex. Vertices are taken in the order the lines appear
                        ' in mh.CadData, so the polygon's edges follow that order. Unlike the box
                        ' pass, column 11 is not tested here.
                        If mh.CadData(ka, 9) = kb And mh.CadData(ka, 8) = kd And mh.CadData(ka, 0) = 500 And msg = ml.ҹ Then
                            ' ios and iot are shared arrays that each slab overwrites from slot 1.
                            ' Slots past kc keep values from earlier slabs and are not part of the
                            ' current polygon.
                            ios(kc) = mh.CadData(ka, 1)
                            iot(kc) = mh.CadData(ka, 2)
                            kc += 1
                        End If
                    Next ka
                    ' The first vertex is copied into slot kc to close the ring. The clipping loop
                    ' can then handle the edge back to the start without wrap-around index
                    ' arithmetic.
                    ios(kc) = ios(1)
                    iot(kc) = iot(1)

                    ' Clipping at QuarterLineLow is needed only if some vertex lies at or below QuarterLineLow.
                    ' Otherwise the polygon has nothing in the low quarter and control jumps to
                    ' the high-side test.
                    For ka = 1 To kc - 1
                        ' The search stops at the first vertex found at or below QuarterLineLow
                        ' and goes straight to the low-side clip.
                        If Not (QuarterLineLow < ios(ka)) Then
                            GoTo BALL_BINX
                        End If
                    Next ka

                    ' Skips the low-side clip when no vertex reaches QuarterLineLow. The high-side test still
                    ' runs for the same slab.
                    GoTo BALL_BIN2x
BALL_BINX:
                    '通過軌跡を求めるfor文
                    mh.TakakuCount = 0
                    ' Builds the part of the polygon on the low side of QuarterLineLow. Vertices at or below
                    ' QuarterLineLow are kept. A vertex beyond QuarterLineLow is replaced by the points where its edges
                    ' cross QuarterLineLow.
                    For ka = 1 To kc
                        '　点が通過できる軌跡部にある脚点の場合
                        If QuarterLineLow >= ios(ka) Then
                            '　　通過軌跡数を１つ増やし、X座標、Y座標を代入
                            mh.TakakuCount += 1
                            ' A kept vertex is copied unchanged. This includes the closing copy at
                            ' ka = kc when vertex 1 itself is kept.
                            mh.TakakuX(mh.TakakuCount) = ios(ka)
                            mh.TakakuY(mh.TakakuCount) = iot(ka)
                        ElseIf QuarterLineLow < ios(ka) And QuarterLineLow > ios(ka - 1) And ka > 1 Then
                            mh.TakakuCount += 1
                            mh.TakakuX(mh.TakakuCount) = QuarterLineLow
                            ' An edge of constant Y crosses at that same Y, so interpolation is
                            ' skipped.
                            If iot(ka - 1) = iot(ka) Then
                                mh.TakakuY(mh.TakakuCount) = iot(ka)
                            Else
                                dx = Math.Abs(ios(ka - 1) - ios(ka))
                                Length = Math.Abs(QuarterLineLow - ios(ka))
                                ' kax is how far the crossing lies along the edge, measured from
                                ' vertex ka toward vertex ka-1. With ka at X 3000, ka-1 at X 1000
                                ' and QuarterLineLow 2000, kax = 1000 / 2000 = 0.5.
                                kax = Length / dx
                                dx = (iot(ka - 1) - iot(ka))
                                ' Fix truncates toward zero, so the offset is cut off rather than
                                ' rounded: an offset of -333.33 gives Fix(-3333.3) / 10 = -333.3.
                                mh.TakakuY(mh.TakakuCount) = iot(ka) + Fix(dx * kax * 10) / 10
                            End If
                        End If
                        ' Leaving crossing. It is tested after the If above for the same ka. A
                        ' vertex beyond the line with both neighbours below therefore yields two
                        ' crossing points, the one on the previous edge first, which keeps the
                        ' clipped outline in traversal order.
                        If QuarterLineLow < ios(ka) And QuarterLineLow > ios(ka + 1) And ka < kc Then
                            '　点が交点軌跡部にある脚点の場合
                            '　　通過軌跡を１つ増やし、X座標に点のX座標を代入
                            '　　点と点の距離が等しければ現脚点のY座標を代入）
                            '　　等しくなければ距離を等分して０．１刻みに補正した上で現脚点のY座標を代入
                            mh.TakakuCount += 1
                            mh.TakakuX(mh.TakakuCount) = QuarterLineLow
                            If iot(ka + 1) = iot(ka) Then
                                mh.TakakuY(mh.TakakuCount) = iot(ka)
                            Else
                                dx = Math.Abs(ios(ka + 1) - ios(ka))
                                Length = Math.Abs(QuarterLineLow - ios(ka))
                                kax = Length / dx
                                dx = (iot(ka + 1) - iot(ka))
                                ' The crossing's Y is interpolated along the edge, and the offset
                                ' is truncated to 0.1. For an edge from (3000, 500) to (1000, 0)
                                ' with QuarterLineLow = 2000: kax = 1000 / 2000 = 0.5, and Y = 500 + Fix(-500
                                ' × 0.5 × 10) / 10 = 250.
                                mh.TakakuY(mh.TakakuCount) = iot(ka) + Fix(dx * kax * 10) / 10
                            End If
                        End If
                    Next ka

                    '通過軌跡の始点と終点が同じ場合
                    If mh.TakakuX(mh.TakakuCount) = mh.TakakuX(1) And mh.TakakuY(mh.TakakuCount) = mh.TakakuY(1) Then
                    Else
                        ' If the first point was not repeated at the end, it is appended, so the
                        ' shoelace sum below always runs over a closed ring.
                        mh.TakakuCount += 1
                        mh.TakakuX(mh.TakakuCount) = mh.TakakuX(1)
                        mh.TakakuY(mh.TakakuCount) = mh.TakakuY(1)
                    End If
                    ' Counting the closing repeat, more than three points means at least three
                    ' corners; smaller results enclose no area and are dropped.
                    If mh.TakakuCount > 3 Then
                        takasa = 0
                        For ka = 1 To mh.TakakuCount - 1
                            ' Shoelace form: each edge adds (x2 + x1)(y2 - y1), and the total is
                            ' twice the signed area. For a square traced (0,0), (1000,0),
                            ' (1000,1000), (0,1000), only the right edge adds anything: 2000 ×
                            ' 1000 / 1,000,000 = 2.
                            takasa += ((mh.TakakuX(ka + 1) + mh.TakakuX(ka)) * (mh.TakakuY(ka + 1) - mh.TakakuY(ka))) / 1000000
                        Next ka
                        ' Abs removes the effect of winding direction, and halving gives the area,
                        ' truncated to four decimals. The square above adds 1. Unlike the box
                        ' passes, no 0.4 factor is applied here.
                        mh.JusikuBalMenseki(kd, 0) += (Fix(Math.Abs(takasa) * 10000 / 2) / 10000)
                    End If
BALL_BIN2x:
                    ' Searches the vertices for one at or above QuarterLineHigh; finding one jumps
                    ' to the high-side clip.
                    For ka = 0 To kc - 1
                        If Not (QuarterLineHigh > ios(ka)) Then
                            GoTo BALL_BIN
                        End If
                    Next ka
                    ' No vertex reaches QuarterLineHigh, so this slab adds nothing on the high side.
                    Continue For
BALL_BIN:
                    '通過軌跡を求めるfor文
                    mh.TakakuCount = 0
                    ' Mirror of the low side: keeps vertices at or above QuarterLineHigh and clips at QuarterLineHigh
                    ' instead.
                    For ka = 1 To kc
                        '　点が通過できる軌跡部にある脚点の場合
                        If QuarterLineHigh <= ios(ka) Then
                            '　　通過軌跡数を１つ増やし、X座標、Y座標を代入
                            mh.TakakuCount += 1
                            ' On the high side, a vertex is kept when it lies at or above
                            ' QuarterLineHigh.
                            mh.TakakuX(mh.TakakuCount) = ios(ka)
                            mh.TakakuY(mh.TakakuCount) = iot(ka)
                        ElseIf QuarterLineHigh > ios(ka) And QuarterLineHigh < ios(ka - 1) And ka > 1 Then
                            mh.TakakuCount += 1
                            mh.TakakuX(mh.TakakuCount) = QuarterLineHigh
                            If iot(ka - 1) = iot(ka) Then
                                mh.TakakuY(mh.TakakuCount) = iot(ka)
                            Else
                                dx = Math.Abs(ios(ka - 1) - ios(ka))
                                Length = Math.Abs(QuarterLineHigh - ios(ka))
                                kax = Length / dx
                                dx = (iot(ka - 1) - iot(ka))
                                mh.TakakuY(mh.TakakuCount) = iot(ka) + Fix(dx * kax * 10) / 10
                            End If
                        End If
                        ' High-side leaving crossing. It is added after any entering crossing for
                        ' the same vertex, in the same order as on the low side.
                        If QuarterLineHigh > ios(ka) And QuarterLineHigh < ios(ka + 1) And ka < kc Then
                            '　点が交点軌跡部にある脚点の場合
                            '　　通過軌跡を１つ増やし、X座標に点のX座標を代入
                            '　　点と点の距離が等しければ現脚点のY座標を代入）
                            '　　等しくなければ距離を等分して０．１刻みに補正した上で現脚点のY座標を代入
                            mh.TakakuCount += 1
                            mh.TakakuX(mh.TakakuCount) = QuarterLineHigh
                            If iot(ka + 1) = iot(ka) Then
                                mh.TakakuY(mh.TakakuCount) = iot(ka)
                            Else
                                dx = Math.Abs(ios(ka + 1) - ios(ka))
                                Length = Math.Abs(QuarterLineHigh - ios(ka))
                                kax = Length / dx
                                dx = (iot(ka + 1) - iot(ka))
                                mh.TakakuY(mh.TakakuCount) = iot(ka) + Fix(dx * kax * 10) / 10
                            End If
                        End If
                    Next ka

                    '通過軌跡の始点と終点が同じ場合
                    If mh.TakakuX(mh.TakakuCount) = mh.TakakuX(1) And mh.TakakuY(mh.TakakuCount) = mh.TakakuY(1) Then
                    Else
                        ' The ring is closed for the high-side outline, as on the low side.
                        mh.TakakuCount += 1
                        mh.TakakuX(mh.TakakuCount) = mh.TakakuX(1)
                        mh.TakakuY(mh.TakakuCount) = mh.TakakuY(1)
                    End If
                    If mh.TakakuCount > 3 Then
                        takasa = 0
                        For ka = 1 To mh.TakakuCount - 1
                            takasa += ((mh.TakakuX(ka + 1) + mh.TakakuX(ka)) * (mh.TakakuY(ka + 1) - mh.TakakuY(ka))) / 1000000
                        Next ka
                        ' The same shoelace area, credited to column 1 without the 0.4 factor.
                        mh.JusikuBalMenseki(kd, 1) += (Fix(Math.Abs(takasa) * 10000 / 2) / 10000)
                    End If
                Next kb
            Next kd

            '---高低床版(垂直)に接する床版---
            For kd = 1 To 3
                ' Polygon passes along Y skip a level with a zero Y span, just as the X passes do.
                If mh.MaxWidthY1(kd) = mh.MaxWidthY2(kd) Then
                    Continue For
                End If
                If mh.MaxWidthY1(kd) < mh.MaxWidthY2(kd) Then
                    QuarterLineLow = ((mh.MaxWidthY2(kd) - mh.MaxWidthY1(kd)) / 4) + mh.MaxWidthY1(kd)
                    QuarterLineHigh = mh.MaxWidthY2(kd) - ((mh.MaxWidthY2(kd) - mh.MaxWidthY1(kd)) / 4)
                Else
                    QuarterLineLow = ((mh.MaxWidthY1(kd) - mh.MaxWidthY2(kd)) / 4) + mh.MaxWidthY2(kd)
                    QuarterLineHigh = mh.MaxWidthY1(kd) - ((mh.MaxWidthY1(kd) - mh.MaxWidthY2(kd)) / 4)
                End If
                For kb = 1 To mh.TakakuYukaCount
                    kc = 1
                    For ka = 1 To mh.LineCount
                        msg = ""
                        If mh.CadData(ka, 9) = kb And mh.CadData(ka, 0) = 500 And Val(mh.CadData(ka, 5)) = 0 Then
                            msg = mh.CadData(ka, 5)
                        End If
                        ' Vertex collection is identical to the horizontal polygon pass; only the
                        ' quarter lines, now taken from MaxWidthY1 and MaxWidthY2, differ.
                        If mh.CadData(ka, 9) = kb And mh.CadData(ka, 8) = kd And mh.CadData(ka, 0) = 500 And msg = ml.ҹ Then
                            ios(kc) = mh.CadData(ka, 1)
                            iot(kc) = mh.CadData(ka, 2)
                            kc += 1
                        End If
                    Next ka
                    ios(kc) = ios(1)
                    iot(kc) = iot(1)

                    ' Same steps as the horizontal case, with the roles of X and Y swapped. Slabs
                    ' are clipped against QuarterLineLow and QuarterLineHigh along Y, and the crossing's X is
                    ' interpolated.
                    For ka = 1 To kc - 1
                        ' The search stops at the first vertex whose Y is at or below
                        ' QuarterLineLow and goes to the low-Y clip.
                        If Not (QuarterLineLow < iot(ka)) Then
                            GoTo BALL_BINY
                        End If
                    Next ka

                    ' If no vertex reaches the low Y quarter line, column 2 gets nothing from this
                    ' slab, and control goes on to the high-Y test.
                    GoTo BALL_BIN2y
BALL_BINY:
                    '通過軌跡を求めるfor文
                    mh.TakakuCount = 0
                    For ka = 1 To kc
                        '　点が通過できる軌跡部にある脚点の場合
                        If QuarterLineLow >= iot(ka) Then
                            '　　通過軌跡数を１つ増やし、X座標、Y座標を代入
                            mh.TakakuCount += 1
                            ' A vertex is kept when its Y is at or below QuarterLineLow; its X and
                            ' Y are copied unchanged.
                            mh.TakakuX(mh.TakakuCount) = ios(ka)
                            mh.TakakuY(mh.TakakuCount) = iot(ka)
                        ElseIf QuarterLineLow < iot(ka) And QuarterLineLow > iot(ka - 1) And ka > 1 Then
                            mh.TakakuCount += 1
                            ' The crossing point takes Y = QuarterLineLow exactly. Its X is
                            ' interpolated along the edge from the previous vertex unless that
                            ' edge is vertical.
                            mh.TakakuY(mh.TakakuCount) = QuarterLineLow
                            If ios(ka - 1) = ios(ka) Then
                                mh.TakakuX(mh.TakakuCount) = ios(ka)
                            Else
                                dx = Math.Abs(iot(ka - 1) - iot(ka))
                                Length = Math.Abs(QuarterLineLow - iot(ka))
                                kax = Length / dx
                                dx = (ios(ka - 1) - ios(ka))
                                ' Example: previous vertex (0,1000), current vertex (600,3000),
                                ' QuarterLineLow 2000. Then dx = 2000, Length = 1000, kax = 0.5,
                                ' dx becomes -600, and X = 600 + Fix(-3000) / 10 = 300.
                                mh.TakakuX(mh.TakakuCount) = ios(ka) + Fix(dx * kax * 10) / 10
                            End If
                        End If
                        ' Leaving crossing in Y, tested after the entering one so the outline
                        ' keeps its traversal order.
                        If QuarterLineLow < iot(ka) And QuarterLineLow > iot(ka + 1) And ka < kc Then
                            '　点が交点軌跡部にある脚点の場合
                            '　　通過軌跡を１つ増やし、X座標に点のX座標を代入
                            '　　点と点の距離が等しければ現脚点のY座標を代入）
                            '　　等しくなければ距離を等分して０．１刻みに補正した上で現脚点のY座標を代入
                            mh.TakakuCount += 1
                            mh.TakakuY(mh.TakakuCount) = QuarterLineLow
                            If ios(ka + 1) = ios(ka) Then
                                mh.TakakuX(mh.TakakuCount) = ios(ka)
                            Else
                                dx = Math.Abs(iot(ka + 1) - iot(ka))
                                Length = Math.Abs(QuarterLineLow - iot(ka))
                                kax = Length / dx
                                dx = (ios(ka + 1) - ios(ka))
                                ' Interpolates X at the crossing of QuarterLineLow, truncating the offset to
                                ' 0.1, just as Y is found in the horizontal case.
                                mh.TakakuX(mh.TakakuCount) = ios(ka) + Fix(dx * kax * 10) / 10
                            End If
                        End If
                    Next ka

                    '通過軌跡の始点と終点が同じ場合
                    If mh.TakakuX(mh.TakakuCount) = mh.TakakuX(1) And mh.TakakuY(mh.TakakuCount) = mh.TakakuY(1) Then
                    Else
                        ' The ring is closed before measuring, as in the horizontal pass.
                        mh.TakakuCount += 1
                        mh.TakakuX(mh.TakakuCount) = mh.TakakuX(1)
                        mh.TakakuY(mh.TakakuCount) = mh.TakakuY(1)
                    End If
                    If mh.TakakuCount > 3 Then
                        takasa = 0
                        For ka = 1 To mh.TakakuCount - 1
                            takasa += ((mh.TakakuX(ka + 1) + mh.TakakuX(ka)) * (mh.TakakuY(ka + 1) - mh.TakakuY(ka))) / 1000000
                        Next ka
                        ' The low-Y area is credited to column 2, truncated to four decimals.
                        mh.JusikuBalMenseki(kd, 2) += (Fix(Math.Abs(takasa) * 10000 / 2) / 10000)
                    End If
BALL_BIN2y:
                    ' Searches for a vertex whose Y is at or above QuarterLineHigh before clipping
                    ' the high side.
                    For ka = 0 To kc - 1
                        If Not (QuarterLineHigh > iot(ka)) Then
                            GoTo BALL_BINy2
                        End If
                    Next ka
                    ' No vertex reaches the high Y quarter line, so control moves on to the next
                    ' slab.
                    Continue For
BALL_BINy2:
                    '通過軌跡を求めるfor文
                    mh.TakakuCount = 0
                    For ka = 1 To kc
                        '　点が通過できる軌跡部にある脚点の場合
                        If QuarterLineHigh <= iot(ka) Then
                            '　　通過軌跡数を１つ増やし、X座標、Y座標を代入
                            mh.TakakuCount += 1
                            ' A vertex is kept when its Y is at or above QuarterLineHigh.
                            mh.TakakuX(mh.TakakuCount) = ios(ka)
                            mh.TakakuY(mh.TakakuCount) = iot(ka)
                        ElseIf QuarterLineHigh > iot(ka) And QuarterLineHigh < iot(ka - 1) And ka > 1 Then
                            mh.TakakuCount += 1
                            ' The crossing point takes Y = QuarterLineHigh, and its X is
                            ' interpolated toward the previous vertex.
                            mh.TakakuY(mh.TakakuCount) = QuarterLineHigh
                            If ios(ka - 1) = ios(ka) Then
                                mh.TakakuX(mh.TakakuCount) = ios(ka)
                            Else
                                dx = Math.Abs(iot(ka - 1) - iot(ka))
                                Length = Math.Abs(QuarterLineHigh - iot(ka))
                                kax = Length / dx
                                dx = (ios(ka - 1) - ios(ka))
                                mh.TakakuX(mh.TakakuCount) = ios(ka) + Fix(dx * kax * 10) / 10
                            End If
                        End If
                        ' High-Y leaving crossing, interpolated toward the next vertex.
                        If QuarterLineHigh > iot(ka) And QuarterLineHigh < iot(ka + 1) And ka < kc Then
                            '　点が交点軌跡部にある脚点の場合
                            '　　通過軌跡を１つ増やし、X座標に点のX座標を代入
                            '　　点と点の距離が等しければ現脚点のY座標を代入）
                            '　　等しくなければ距離を等分して０．１刻みに補正した上で現脚点のY座標を代入
                            mh.TakakuCount += 1
                            mh.TakakuY(mh.TakakuCount) = QuarterLineHigh
                            If ios(ka + 1) = ios(ka) Then
                                mh.TakakuX(mh.TakakuCount) = ios(ka)
                            Else
                                dx = Math.Abs(iot(ka + 1) - iot(ka))
                                Length = Math.Abs(QuarterLineHigh - iot(ka))
                                kax = Length / dx
                                dx = (ios(ka + 1) - ios(ka))
                                mh.TakakuX(mh.TakakuCount) = ios(ka) + Fix(dx * kax * 10) / 10
                            End If
                        End If
                    Next ka

                    '通過軌跡の始点と終点が同じ場合
                    If mh.TakakuX(mh.TakakuCount) = mh.TakakuX(1) And mh.TakakuY(mh.TakakuCount) = mh.TakakuY(1) Then
                    Else
                        ' The ring is closed for the high-Y outline.
                        mh.TakakuCount += 1
                        mh.TakakuX(mh.TakakuCount) = mh.TakakuX(1)
                        mh.TakakuY(mh.TakakuCount) = mh.TakakuY(1)
                    End If
                    If mh.TakakuCount > 3 Then
                        takasa = 0
                        For ka = 1 To mh.TakakuCount - 1
                            takasa += ((mh.TakakuX(ka + 1) + mh.TakakuX(ka)) * (mh.TakakuY(ka + 1) - mh.TakakuY(ka))) / 1000000
                        Next ka
                        ' The high-Y area is credited to column 3.
                        mh.JusikuBalMenseki(kd, 3) += (Fix(Math.Abs(takasa) * 10000 / 2) / 10000)
                    End If
                Next kb
            Next kd
        End If

        ' Runs after both kinds of slab have been summed and before rounding, so any value it
        ' leaves in mh.JusikuBalMenseki goes through the rounding below.
        CalcSideEndArea()

        '接線方向塗り面積
        For ka = 0 To 3
            For kb = 0 To 3
                ' Each value is kept to hundredths with a 0.9 bias before truncation. For example,
                ' 0.4936 gives 49.36 + 0.9 = 50.26, which truncates to 50, so 0.50. By contrast,
                ' 0.4905 gives 49.95, which truncates to 49, so 0.49. Zero stays zero.
                mh.JusikuBalMenseki(ka, kb) = Fix(mh.JusikuBalMenseki(ka, kb) * 100 + 0.9) / 100
            Next kb
        Next ka

    End Sub

End Class
