' CheckYukaJuhuku sets mh.YukaJuhukuUMU to True when a candidate rectangle or triangle meets boxes
' built from mh.CadData under the tests below. When ijx is 0, it first builds the candidate from
' one of three inputs: the drag points, the click point plus typed or WWxx/WWyy offsets, or the
' three-point arrays ino/inp. mh.WorkStyle and mh.SutiNyurokuData(16)/(17) choose the input. Each
' coordinate is cut to 0.1, and a test point is stored in YukaJuhukuTestX/YukaJuhukuTestY. A
' nonzero ijx reuses the values those shared fields already hold. Rows are then grouped by column
' 9 into bounding boxes and tested, and the first hit jumps to sukipu0. Otherwise
' CheckYukaJuhukuInSankaku, CheckYukaJuhukuEdgeCross, tdm, YukaJuhuku_Kaku3, YukaJuhuku_Kaku4 and
' tdp run in that order, each only while the flag is still False.
Option Strict Off
Option Explicit On

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads and writes the form-level fields ijn, ijo, ijp, ijq, ijr, ijs, ijt, iju, ino, inp, ijx
    ''' and ijy. ino and inp must have indexes 0 to 2, and mh.CadData must have rows 1 to
    ''' mh.LineCount with columns 0 to 11.
    ''' </summary>
    Private Sub CheckYukaJuhuku()
        Dim i_tdj, k_tdj As Integer
        ' Upper bound of the column 9 group numbers scanned by the first box loop. It stays 0 when
        ' ijx is 0 and WorkStyle is not 3, 7 or 35, and then that loop does nothing.
        Dim cnt_tdj_1 As Integer = 0        ' 軸組芯用
        ' Counts the matching rows of the current group. Only the first four shape the box, and
        ' the tests fire on the fourth.
        Dim cnt_tdj_2 As Integer            ' 床・天井・軸組芯材用
        ' Holds the midpoint of vertices 1 and 2 of the triangle, used first for x and then for y.
        Dim bf_tdj As Object    ''2015.01
        ' In the first loop, left/right hold the min and max of the current group's box. In the
        ' later loops, they and the _2 variables hold raw start points instead.
        Dim left_x_tdj As Integer = 0
        Dim right_x_tdj As Integer = 0
        Dim left_x_tdj_2 As Integer = 0
        Dim right_x_tdj_2 As Integer = 0
        Dim left_y_tdj As Integer = 0
        Dim right_y_tdj As Integer = 0
        Dim left_y_tdj_2 As Integer = 0
        Dim right_y_tdj_2 As Integer = 0

        ' Set on every call. Corner tests shrink either the box or the candidate by this amount on
        ' each side.
        YukaJuhukuMargin = 1     '' 全ての不可視長さ
        ' Cleared first so that a True left by an earlier call cannot end this one. Every later
        ' check reads it.
        mh.YukaJuhukuUMU = False

        ' When ijx is 0, the candidate is rebuilt from the current input. Any other value takes
        ' the reuse branch at the end.
        If ijx = 0 Then

            '' 軸組芯線・床天井投影線の数
            If mh.WorkStyle = 3 Then  'H17.05
                ' In this mode the loop stops one short of mh.Kaku4Count, so the highest group
                ' number is not boxed.
                cnt_tdj_1 = mh.Kaku4Count - 1

                If DragStartX < DragEndX Then
                    ' Fix(v * 10) / 10 cuts v to one decimal toward zero, so 12.37 becomes 12.3
                    ' and -12.37 becomes -12.3. The ends are sorted so that ijn <= ijp, whichever
                    ' way the drag went.
                    ijn = Fix(DragStartX * 10) / 10

                    ijp = Fix(DragEndX * 10) / 10

                Else
                    ijp = Fix(DragStartX * 10) / 10

                    ijn = Fix(DragEndX * 10) / 10

                End If

                If DragStartY < DragEndY Then
                    ' Same ordering for y: ijr gets the smaller value and ijt the larger.
                    ijr = Fix(DragStartY * 10) / 10

                    ijt = Fix(DragEndY * 10) / 10

                Else
                    ijt = Fix(DragStartY * 10) / 10

                    ijr = Fix(DragEndY * 10) / 10

                End If
                ' The centre is also cut to 0.1 after halving. For example, ijn 100 and ijp 200.5
                ' give Fix(1502.5) / 10 = 150.2.
                YukaJuhukuTestX = (Fix((ijn + ijp) * 10 / 2)) / 10

                YukaJuhukuTestY = (Fix((ijr + ijt) * 10 / 2)) / 10

            ElseIf mh.WorkStyle = 7 Then
                ' Triangle input: ino holds the three x values and inp the three y values. Here
                ' the full group range up to mh.Kaku4Count is scanned.
                cnt_tdj_1 = mh.Kaku4Count

                ' Truncates the shared arrays in place, so the caller sees the 0.1 values after
                ' this call.
                ino(0) = Fix(ino(0) * 10) / 10
                ino(1) = Fix(ino(1) * 10) / 10
                ino(2) = Fix(ino(2) * 10) / 10

                inp(0) = Fix(inp(0) * 10) / 10
                inp(1) = Fix(inp(1) * 10) / 10
                inp(2) = Fix(inp(2) * 10) / 10

                bf_tdj = (ino(1) + ino(2)) / 2

                ' Both branches give m + (ino(0) - m) / 3, where m is the midpoint of ino(1) and
                ' ino(2). That is the x of the triangle's centroid. For example, ino 0, 30, 60
                ' gives m = 45 and 45 - 45 / 3 = 30 = (0 + 30 + 60) / 3.
                If ino(0) < bf_tdj Then

                    YukaJuhukuTestX = (Fix((bf_tdj - ((bf_tdj - ino(0)) / 3)) * 10)) / 10

                Else

                    YukaJuhukuTestX = (Fix((bf_tdj + ((ino(0) - bf_tdj) / 3)) * 10)) / 10

                End If

                ' The same centroid rule applies to the y values in inp.
                bf_tdj = (inp(1) + inp(2)) / 2

                If inp(0) < bf_tdj Then

                    YukaJuhukuTestY = (Fix((bf_tdj - ((bf_tdj - inp(0)) / 3)) * 10)) / 10

                Else

                    YukaJuhukuTestY = (Fix((bf_tdj + ((inp(0) - bf_tdj) / 3)) * 10)) / 10

                End If


            ElseIf mh.WorkStyle = 35 Then        ''2015

                ' A value of 0 builds a rectangle in ijn..iju, and 1 to 4 build a triangle in
                ' ino/inp. When SutiNyurokuData(17) is nonzero, the points come from
                ' SutiNyurokuZahyo; otherwise they come from WWxx/WWyy.
                If mh.SutiNyurokuData(16) = 0 Then
                    cnt_tdj_1 = mh.Kaku4Count - 1

                    If mh.SutiNyurokuData(17) <> 0 Then
                        ' Four explicit corners, offset from ClickX/ClickY, are kept in input order and
                        ' are not sorted. The centre below is the midpoint of corners 0 and 2, so
                        ' those two must be opposite corners.
                        ijn = Fix((ClickX + Val(mh.SutiNyurokuZahyo(0, 0))) * 10) / 10
                        ijr = Fix((ClickY + Val(mh.SutiNyurokuZahyo(0, 1))) * 10) / 10
                        ijo = Fix((ClickX + Val(mh.SutiNyurokuZahyo(1, 0))) * 10) / 10
                        ijs = Fix((ClickY + Val(mh.SutiNyurokuZahyo(1, 1))) * 10) / 10

                        ijp = Fix((ClickX + Val(mh.SutiNyurokuZahyo(2, 0))) * 10) / 10
                        ijt = Fix((ClickY + Val(mh.SutiNyurokuZahyo(2, 1))) * 10) / 10
                        ijq = Fix((ClickX + Val(mh.SutiNyurokuZahyo(3, 0))) * 10) / 10
                        iju = Fix((ClickY + Val(mh.SutiNyurokuZahyo(3, 1))) * 10) / 10

                        YukaJuhukuTestX = (Fix((ijn + ijp) * 10 / 2)) / 10
                        YukaJuhukuTestY = (Fix((ijr + ijt) * 10 / 2)) / 10
                    Else
                        ' Each branch puts the smaller value in ijn/ijr. The offsets are added to ClickX/ClickY
                        ' and truncated, and ijn/ijp follow from the comparison.
                        If ClickX + mh.WWxx1 < ClickX + mh.WWxx2 Then
                            ijn = Fix((ClickX + mh.WWxx1) * 10) / 10
                            ijp = Fix((ClickX + mh.WWxx2) * 10) / 10
                        Else
                            ijp = Fix((ClickX + mh.WWxx1) * 10) / 10
                            ijn = Fix((ClickX + mh.WWxx2) * 10) / 10
                        End If
                        ' ClickY is added on both sides, so it cannot change the comparison. Only
                        ' WWyy1 and WWyy2 decide which becomes ijr, just as WWxx1 and WWxx2 decide
                        ' ijn above.
                        If ClickY + mh.WWyy1 < ClickY + mh.WWyy2 Then
                            ijr = Fix((ClickY + mh.WWyy1) * 10) / 10
                            ijt = Fix((ClickY + mh.WWyy2) * 10) / 10
                        Else
                            ijt = Fix((ClickY + mh.WWyy1) * 10) / 10
                            ijr = Fix((ClickY + mh.WWyy2) * 10) / 10
                        End If
                    End If
                    YukaJuhukuTestX = (Fix((ijn + ijp) * 10 / 2)) / 10
                    YukaJuhukuTestY = (Fix((ijr + ijt) * 10 / 2)) / 10
                Else
                    If mh.SutiNyurokuData(16) = 1 Then
                        ' Explicit corners give vertices from corners 0, 1 and 3, leaving corner 2
                        ' out.
                        cnt_tdj_1 = mh.Kaku4Count
                        If mh.SutiNyurokuData(17) <> 0 Then
                            ino(0) = Fix((ClickX + mh.SutiNyurokuZahyo(0, 0)) * 10) / 10
                            ino(1) = Fix((ClickX + mh.SutiNyurokuZahyo(1, 0)) * 10) / 10
                            ino(2) = Fix((ClickX + mh.SutiNyurokuZahyo(3, 0)) * 10) / 10

                            inp(0) = Fix((ClickY + mh.SutiNyurokuZahyo(0, 1)) * 10) / 10
                            inp(1) = Fix((ClickY + mh.SutiNyurokuZahyo(1, 1)) * 10) / 10
                            inp(2) = Fix((ClickY + mh.SutiNyurokuZahyo(3, 1)) * 10) / 10

                        Else
                            ' Here x1 = ClickX + WWxx1, x2 = ClickX + WWxx2, and likewise for y.
                            ' The vertices are (x1,y2), (x2,y2) and (x1,y1). The right angle is at
                            ' vertex 0, and corner (x2,y1) of the offset rectangle is left out.
                            ino(0) = Fix((ClickX + mh.WWxx1) * 10) / 10
                            ino(1) = Fix((ClickX + mh.WWxx2) * 10) / 10
                            ino(2) = Fix((ClickX + mh.WWxx1) * 10) / 10

                            inp(0) = Fix((ClickY + mh.WWyy2) * 10) / 10
                            inp(1) = Fix((ClickY + mh.WWyy2) * 10) / 10
                            inp(2) = Fix((ClickY + mh.WWyy1) * 10) / 10

                        End If

                    ElseIf mh.SutiNyurokuData(16) = 2 Then
                        cnt_tdj_1 = mh.Kaku4Count
                        If mh.SutiNyurokuData(17) <> 0 Then
                            ' Explicit corners give vertices from corners 0, 2 and 3, leaving
                            ' corner 1 out.
                            ino(0) = Fix((ClickX + mh.SutiNyurokuZahyo(0, 0)) * 10) / 10
                            ino(1) = Fix((ClickX + mh.SutiNyurokuZahyo(2, 0)) * 10) / 10
                            ino(2) = Fix((ClickX + mh.SutiNyurokuZahyo(3, 0)) * 10) / 10

                            inp(0) = Fix((ClickY + mh.SutiNyurokuZahyo(0, 1)) * 10) / 10
                            inp(1) = Fix((ClickY + mh.SutiNyurokuZahyo(2, 1)) * 10) / 10
                            inp(2) = Fix((ClickY + mh.SutiNyurokuZahyo(3, 1)) * 10) / 10

                        Else
                            ' The vertices are (x1,y1), (x2,y1) and (x1,y2). The right angle is at
                            ' vertex 0, and (x2,y2) is left out.
                            ino(0) = Fix((ClickX + mh.WWxx1) * 10) / 10
                            ino(1) = Fix((ClickX + mh.WWxx2) * 10) / 10
                            ino(2) = Fix((ClickX + mh.WWxx1) * 10) / 10

                            inp(0) = Fix((ClickY + mh.WWyy1) * 10) / 10
                            inp(1) = Fix((ClickY + mh.WWyy1) * 10) / 10
                            inp(2) = Fix((ClickY + mh.WWyy2) * 10) / 10

                        End If

                    ElseIf mh.SutiNyurokuData(16) = 3 Then
                        cnt_tdj_1 = mh.Kaku4Count
                        If mh.SutiNyurokuData(17) <> 0 Then
                            ' Explicit corners give vertices from corners 0, 1 and 2, leaving
                            ' corner 3 out.
                            ino(0) = Fix((ClickX + mh.SutiNyurokuZahyo(0, 0)) * 10) / 10
                            ino(1) = Fix((ClickX + mh.SutiNyurokuZahyo(1, 0)) * 10) / 10
                            ino(2) = Fix((ClickX + mh.SutiNyurokuZahyo(2, 0)) * 10) / 10

                            inp(0) = Fix((ClickY + mh.SutiNyurokuZahyo(0, 1)) * 10) / 10
                            inp(1) = Fix((ClickY + mh.SutiNyurokuZahyo(1, 1)) * 10) / 10
                            inp(2) = Fix((ClickY + mh.SutiNyurokuZahyo(2, 1)) * 10) / 10

                        Else
                            ' The vertices are (x1,y2), (x2,y2) and (x2,y1). The right angle is at
                            ' vertex 1, and (x1,y1) is left out.
                            ino(0) = Fix((ClickX + mh.WWxx1) * 10) / 10
                            ino(1) = Fix((ClickX + mh.WWxx2) * 10) / 10
                            ino(2) = Fix((ClickX + mh.WWxx2) * 10) / 10

                            inp(0) = Fix((ClickY + mh.WWyy2) * 10) / 10
                            inp(1) = Fix((ClickY + mh.WWyy2) * 10) / 10
                            inp(2) = Fix((ClickY + mh.WWyy1) * 10) / 10

                        End If
                    ElseIf mh.SutiNyurokuData(16) = 4 Then
                        cnt_tdj_1 = mh.Kaku4Count
                        If mh.SutiNyurokuData(17) <> 0 Then
                            ' Explicit corners give vertices from corners 1, 2 and 3, leaving
                            ' corner 0 out.
                            ino(0) = Fix((ClickX + mh.SutiNyurokuZahyo(1, 0)) * 10) / 10
                            ino(1) = Fix((ClickX + mh.SutiNyurokuZahyo(2, 0)) * 10) / 10
                            ino(2) = Fix((ClickX + mh.SutiNyurokuZahyo(3, 0)) * 10) / 10

                            inp(0) = Fix((ClickY + mh.SutiNyurokuZahyo(1, 1)) * 10) / 10
                            inp(1) = Fix((ClickY + mh.SutiNyurokuZahyo(2, 1)) * 10) / 10
                            inp(2) = Fix((ClickY + mh.SutiNyurokuZahyo(3, 1)) * 10) / 10

                        Else
                            ' The vertices are (x1,y1), (x2,y1) and (x2,y2). The right angle is at
                            ' vertex 1, and (x1,y2) is left out.
                            ino(0) = Fix((ClickX + mh.WWxx1) * 10) / 10
                            ino(1) = Fix((ClickX + mh.WWxx2) * 10) / 10
                            ino(2) = Fix((ClickX + mh.WWxx2) * 10) / 10

                            inp(0) = Fix((ClickY + mh.WWyy1) * 10) / 10
                            inp(1) = Fix((ClickY + mh.WWyy1) * 10) / 10
                            inp(2) = Fix((ClickY + mh.WWyy2) * 10) / 10

                        End If
                    End If
                    ' For SutiNyurokuData(16) outside 0 to 4, nothing above assigns ino/inp, so
                    ' this centroid uses whatever they already hold. In that case cnt_tdj_1 also
                    ' stays 0, so the group loop does not run.
                    bf_tdj = (ino(1) + ino(2)) / 2
                    If ino(0) < bf_tdj Then
                        YukaJuhukuTestX = (Fix((bf_tdj - ((bf_tdj - ino(0)) / 3)) * 10)) / 10
                    Else
                        YukaJuhukuTestX = (Fix((bf_tdj + ((ino(0) - bf_tdj) / 3)) * 10)) / 10
                    End If
                    bf_tdj = (inp(1) + inp(2)) / 2
                    If inp(0) < bf_tdj Then
                        YukaJuhukuTestY = (Fix((bf_tdj - ((bf_tdj - inp(0)) / 3)) * 10)) / 10
                    Else
                        YukaJuhukuTestY = (Fix((bf_tdj + ((inp(0) - bf_tdj) / 3)) * 10)) / 10
                    End If
                End If
            End If
        Else
            ' When ijx is nonzero, ijn..iju, ino/inp and YukaJuhukuTestX/YukaJuhukuTestY are not computed here. The values
            ' already held in these fields are used.
            cnt_tdj_1 = mh.Kaku4Count
        End If

        ' VB And evaluates both sides. With no lines or no Kaku4 groups, neither the box loop nor
        ' the later column 5/51 and column 11 loops run. The calls after this block still run.
        If mh.LineCount > 0 And mh.Kaku4Count > 0 Then

            ' Loops over group numbers 1 to cnt_tdj_1. The loop is empty when that count is 0 or
            ' less, for example when mh.Kaku4Count is 1 in a mode that subtracts one.
            For k_tdj = 1 To cnt_tdj_1

                ' Restarted for each group, so each box is built only from its own rows.
                cnt_tdj_2 = 0

                For i_tdj = 1 To mh.LineCount
                    ' A row belongs to group k when column 9 equals k, column 8 equals mh.Kaisu,
                    ' column 0 is 2 or 21, and column 11 is 0.
                    If mh.CadData(i_tdj, 9) = k_tdj And mh.CadData(i_tdj, 8) = mh.Kaisu And (mh.CadData(i_tdj, 0) = 2 Or mh.CadData(i_tdj, 0) = 21) And mh.CadData(i_tdj, 11) = 0 Then
                        ' When ijx is 41 or 42 and ijy equals k, leaving the row loop means group
                        ' k never reaches four rows and is never tested.
                        If (ijx = 41 Or ijx = 42) And ijy = k_tdj Then Exit For

                        cnt_tdj_2 = cnt_tdj_2 + 1

                        ' The first row sets the box from its two endpoints (columns 1,2 and 3,4),
                        ' with each axis ordered so that left <= right.
                        If cnt_tdj_2 = 1 Then
                            If mh.CadData(i_tdj, 1) <= mh.CadData(i_tdj, 3) Then
                                left_x_tdj = mh.CadData(i_tdj, 1)
                                right_x_tdj = mh.CadData(i_tdj, 3)
                            Else
                                right_x_tdj = mh.CadData(i_tdj, 1)
                                left_x_tdj = mh.CadData(i_tdj, 3)
                            End If

                            If mh.CadData(i_tdj, 2) <= mh.CadData(i_tdj, 4) Then
                                left_y_tdj = mh.CadData(i_tdj, 2)
                                right_y_tdj = mh.CadData(i_tdj, 4)
                            Else
                                right_y_tdj = mh.CadData(i_tdj, 2)
                                left_y_tdj = mh.CadData(i_tdj, 4)
                            End If
                        ElseIf cnt_tdj_2 = 2 Or cnt_tdj_2 = 3 Or cnt_tdj_2 = 4 Then
                            If mh.CadData(i_tdj, 1) <= mh.CadData(i_tdj, 3) Then
                                If left_x_tdj > mh.CadData(i_tdj, 1) Then left_x_tdj = mh.CadData(i_tdj, 1)
                                If right_x_tdj < mh.CadData(i_tdj, 3) Then right_x_tdj = mh.CadData(i_tdj, 3)
                            Else
                                If left_x_tdj > mh.CadData(i_tdj, 3) Then left_x_tdj = mh.CadData(i_tdj, 3)
                                If right_x_tdj < mh.CadData(i_tdj, 1) Then right_x_tdj = mh.CadData(i_tdj, 1)
                            End If

                            If mh.CadData(i_tdj, 2) <= mh.CadData(i_tdj, 4) Then
                                If left_y_tdj > mh.CadData(i_tdj, 2) Then left_y_tdj = mh.CadData(i_tdj, 2)
                                If right_y_tdj < mh.CadData(i_tdj, 4) Then right_y_tdj = mh.CadData(i_tdj, 4)
                            Else
                                If left_y_tdj > mh.CadData(i_tdj, 4) Then left_y_tdj = mh.CadData(i_tdj, 4)
                                If right_y_tdj < mh.CadData(i_tdj, 2) Then right_y_tdj = mh.CadData(i_tdj, 2)
                            End If

                            ' The box is complete only at the fourth row, so every test for this
                            ' group runs here, once.
                            If cnt_tdj_2 = 4 Then

                                ' 梁との取り合いチェック
                                If (ijx = 0 And (mh.WorkStyle = 3 Or (mh.WorkStyle = 35 And mh.SutiNyurokuData(16) = 0 And mh.SutiNyurokuData(17) = 0))) Or ijx = 41 Then      ''2015.01
                                    ' A one-unit margin (YukaJuhukuMargin) shrinks the box, so a corner lying
                                    ' exactly on an edge, or within one unit of it, is not a
                                    ' conflict. Example: box x 100..200 gives 101 < x < 199, so x
                                    ' = 101 passes and 101.1 conflicts.
                                    If (ijn > (left_x_tdj + YukaJuhukuMargin)) And (ijn < (right_x_tdj - YukaJuhukuMargin)) And (ijp > (left_x_tdj + YukaJuhukuMargin)) And (ijp < (right_x_tdj - YukaJuhukuMargin)) And (ijr > (left_y_tdj + YukaJuhukuMargin)) And (ijr < (right_y_tdj - YukaJuhukuMargin)) And (ijt > (left_y_tdj + YukaJuhukuMargin)) And (ijt < (right_y_tdj - YukaJuhukuMargin)) Then
                                        mh.YukaJuhukuUMU = True
                                        ' The first conflict found ends the whole method, so the
                                        ' later checks (CheckYukaJuhukuInSankaku..tdp) do not run.
                                        GoTo sukipu0
                                    End If
                                    ' The centre is tested strictly, with no margin. For a box
                                    ' 100..200 on both axes, a candidate 50..250 has no corner
                                    ' inside the box, but its centre 150,150 hits.
                                    If (YukaJuhukuTestX > left_x_tdj) And (YukaJuhukuTestX < right_x_tdj) And (YukaJuhukuTestY > left_y_tdj) And (YukaJuhukuTestY < right_y_tdj) Then
                                        mh.YukaJuhukuUMU = True
                                        GoTo sukipu0
                                    End If

                                    ' Any single candidate corner inside the shrunk box is a hit.
                                    ' This catches partial overlaps that the all-corners test
                                    ' above misses.
                                    If (ijn > (left_x_tdj + YukaJuhukuMargin)) And (ijn < (right_x_tdj - YukaJuhukuMargin)) And (ijr > (left_y_tdj + YukaJuhukuMargin)) And (ijr < (right_y_tdj - YukaJuhukuMargin)) Then
                                        mh.YukaJuhukuUMU = True
                                        GoTo sukipu0
                                    End If
                                    If (ijn > (left_x_tdj + YukaJuhukuMargin)) And (ijn < (right_x_tdj - YukaJuhukuMargin)) And (ijt > (left_y_tdj + YukaJuhukuMargin)) And (ijt < (right_y_tdj - YukaJuhukuMargin)) Then
                                        mh.YukaJuhukuUMU = True
                                        GoTo sukipu0
                                    End If
                                    If (ijp > (left_x_tdj + YukaJuhukuMargin)) And (ijp < (right_x_tdj - YukaJuhukuMargin)) And (ijr > (left_y_tdj + YukaJuhukuMargin)) And (ijr < (right_y_tdj - YukaJuhukuMargin)) Then
                                        mh.YukaJuhukuUMU = True
                                        GoTo sukipu0
                                    End If
                                    If (ijp > (left_x_tdj + YukaJuhukuMargin)) And (ijp < (right_x_tdj - YukaJuhukuMargin)) And (ijt > (left_y_tdj + YukaJuhukuMargin)) And (ijt < (right_y_tdj - YukaJuhukuMargin)) Then
                                        mh.YukaJuhukuUMU = True
                                        GoTo sukipu0
                                    End If


                                    ' A box lying wholly inside the candidate, with edges included
                                    ' and no margin, is a hit. For example, box 100..200 inside
                                    ' candidate 100..300 hits even though their edges touch.
                                    If (left_x_tdj >= ijn) And (left_x_tdj <= ijp) And (right_x_tdj >= ijn) And (right_x_tdj <= ijp) And (left_y_tdj >= ijr) And (left_y_tdj <= ijt) And (right_y_tdj >= ijr) And (right_y_tdj <= ijt) Then
                                        mh.YukaJuhukuUMU = True
                                        GoTo sukipu0
                                    End If

                                    ' Each box corner is tested against the candidate shrunk by
                                    ' YukaJuhukuMargin on every side.
                                    If (left_x_tdj > (ijn + YukaJuhukuMargin)) And (left_x_tdj < (ijp - YukaJuhukuMargin)) And (left_y_tdj > (ijr + YukaJuhukuMargin)) And (left_y_tdj < (ijt - YukaJuhukuMargin)) Then
                                        mh.YukaJuhukuUMU = True
                                        GoTo sukipu0
                                    End If
                                    If (left_x_tdj > (ijn + YukaJuhukuMargin)) And (left_x_tdj < (ijp - YukaJuhukuMargin)) And (right_y_tdj > (ijr + YukaJuhukuMargin)) And (right_y_tdj < (ijt - YukaJuhukuMargin)) Then
                                        mh.YukaJuhukuUMU = True
                                        GoTo sukipu0
                                    End If
                                    If (right_x_tdj > (ijn + YukaJuhukuMargin)) And (right_x_tdj < (ijp - YukaJuhukuMargin)) And (left_y_tdj > (ijr + YukaJuhukuMargin)) And (left_y_tdj < (ijt - YukaJuhukuMargin)) Then
                                        mh.YukaJuhukuUMU = True
                                        GoTo sukipu0
                                    End If
                                    If (right_x_tdj > (ijn + YukaJuhukuMargin)) And (right_x_tdj < (ijp - YukaJuhukuMargin)) And (right_y_tdj > (ijr + YukaJuhukuMargin)) And (right_y_tdj < (ijt - YukaJuhukuMargin)) Then
                                        mh.YukaJuhukuUMU = True
                                        GoTo sukipu0
                                    End If

                                ElseIf (ijx = 0 And mh.WorkStyle = 35 And mh.SutiNyurokuData(16) = 0 And mh.SutiNyurokuData(17) <> 0) Or ijx = 42 Then

                                    ' Explicit-corner rectangle: each of the four corners is
                                    ' tested inclusively against the box shrunk by YukaJuhukuMargin, so a
                                    ' corner exactly one unit inside an edge conflicts.
                                    If (ijn >= left_x_tdj + YukaJuhukuMargin) And (ijn <= right_x_tdj - YukaJuhukuMargin) And (ijr >= left_y_tdj + YukaJuhukuMargin) And (ijr <= right_y_tdj - YukaJuhukuMargin) Then
                                        mh.YukaJuhukuUMU = True
                                        GoTo sukipu0
                                    End If
                                    ' The centre is the midpoint of corners 0 and 2 computed
                                    ' earlier, tested strictly against the box with no margin.
                                    If (YukaJuhukuTestX > left_x_tdj) And (YukaJuhukuTestX < right_x_tdj) And (YukaJuhukuTestY > left_y_tdj) And (YukaJuhukuTestY < right_y_tdj) Then
                                        mh.YukaJuhukuUMU = True
                                        GoTo sukipu0
                                    End If

                                    ' Corners 1 and 3 are held in ijo/ijs and ijq/iju, which only
                                    ' the explicit-corner input in this method assigns.
                                    If (ijo >= left_x_tdj + YukaJuhukuMargin) And (ijo <= right_x_tdj - YukaJuhukuMargin) And (ijs >= left_y_tdj + YukaJuhukuMargin) And (ijs <= right_y_tdj - YukaJuhukuMargin) Then
                                        mh.YukaJuhukuUMU = True
                                        GoTo sukipu0
                                    End If

                                    If (ijp >= left_x_tdj + YukaJuhukuMargin) And (ijp <= right_x_tdj - YukaJuhukuMargin) And (ijt >= left_y_tdj + YukaJuhukuMargin) And (ijt <= right_y_tdj - YukaJuhukuMargin) Then
                                        mh.YukaJuhukuUMU = True
                                        GoTo sukipu0
                                    End If

                                    If (ijq >= left_x_tdj + YukaJuhukuMargin) And (ijq <= right_x_tdj - YukaJuhukuMargin) And (iju >= left_y_tdj + YukaJuhukuMargin) And (iju <= right_y_tdj - YukaJuhukuMargin) Then
                                        mh.YukaJuhukuUMU = True
                                        GoTo sukipu0
                                    End If

                                ElseIf (ijx = 0 And (mh.WorkStyle = 7 Or (mh.WorkStyle = 35 And mh.SutiNyurokuData(16) > 0))) Or ijx = 30 Then

                                    ' A triangle whose three vertices all lie within the box, with
                                    ' edges included and no margin, is a hit.
                                    If (ino(0) >= left_x_tdj) And (ino(0) <= right_x_tdj) And (ino(1) >= left_x_tdj) And (ino(1) <= right_x_tdj) And (ino(2) >= left_x_tdj) And (ino(2) <= right_x_tdj) And (inp(0) >= left_y_tdj) And (inp(0) <= right_y_tdj) And (inp(1) >= left_y_tdj) And (inp(1) <= right_y_tdj) And (inp(2) >= left_y_tdj) And (inp(2) <= right_y_tdj) Then
                                        mh.YukaJuhukuUMU = True
                                        GoTo sukipu0
                                    End If

                                    ' The centroid is tested strictly against the box with no
                                    ' margin.
                                    If (YukaJuhukuTestX > left_x_tdj) And (YukaJuhukuTestX < right_x_tdj) And (YukaJuhukuTestY > left_y_tdj) And (YukaJuhukuTestY < right_y_tdj) Then
                                        mh.YukaJuhukuUMU = True
                                        GoTo sukipu0
                                    End If

                                    ' Each vertex is then tested strictly against the box shrunk
                                    ' by YukaJuhukuMargin.
                                    If (ino(0) > (left_x_tdj + YukaJuhukuMargin)) And (ino(0) < (right_x_tdj - YukaJuhukuMargin)) And (inp(0) > (left_y_tdj + YukaJuhukuMargin)) And (inp(0) < (right_y_tdj - YukaJuhukuMargin)) Then
                                        mh.YukaJuhukuUMU = True
                                        GoTo sukipu0
                                    End If

                                    If (ino(1) > (left_x_tdj + YukaJuhukuMargin)) And (ino(1) < (right_x_tdj - YukaJuhukuMargin)) And (inp(1) > (left_y_tdj + YukaJuhukuMargin)) And (inp(1) < (right_y_tdj - YukaJuhukuMargin)) Then
                                        mh.YukaJuhukuUMU = True
                                        GoTo sukipu0
                                    End If

                                    If (ino(2) > (left_x_tdj + YukaJuhukuMargin)) And (ino(2) < (right_x_tdj - YukaJuhukuMargin)) And (inp(2) > (left_y_tdj + YukaJuhukuMargin)) And (inp(2) < (right_y_tdj - YukaJuhukuMargin)) Then
                                        mh.YukaJuhukuUMU = True
                                        GoTo sukipu0
                                    End If

                                End If

                            End If
                        End If
                    End If
                Next
            Next

            ' These extra loops run only for drag input in WorkStyle 3 or for ijx = 41. They use
            ' the ordered ijn..ijt rectangle as the container.
            If (ijx = 0 And mh.WorkStyle = 3) Or ijx = 41 Then

                '' 欠損 間柱
                If mh.Kaku3Count > 0 Then
                    ' Groups here are numbered 1 to mh.Kaku3Count and come from rows whose column
                    ' 0 is 5 or 51. Column 11 is not tested.
                    For k_tdj = 1 To mh.Kaku3Count

                        cnt_tdj_2 = 0
                        For i_tdj = 1 To mh.LineCount
                            If mh.CadData(i_tdj, 9) = k_tdj And mh.CadData(i_tdj, 8) = mh.Kaisu And (mh.CadData(i_tdj, 0) = 5 Or mh.CadData(i_tdj, 0) = 51) Then
                                cnt_tdj_2 = cnt_tdj_2 + 1

                                ' Only columns 1 and 2 are read, so the left/right variables hold
                                ' three start points here, not a min/max box.
                                If cnt_tdj_2 = 1 Then
                                    left_x_tdj = mh.CadData(i_tdj, 1)       ''欠損 間柱 寸法
                                    left_y_tdj = mh.CadData(i_tdj, 2)

                                ElseIf cnt_tdj_2 = 2 Then
                                    right_x_tdj = mh.CadData(i_tdj, 1)
                                    right_y_tdj = mh.CadData(i_tdj, 2)

                                ElseIf cnt_tdj_2 = 3 Then
                                    left_x_tdj_2 = mh.CadData(i_tdj, 1)
                                    left_y_tdj_2 = mh.CadData(i_tdj, 2)

                                    ' All three points inside the candidate, with edges included,
                                    ' is a hit. A fourth or later row is ignored, and a group with
                                    ' fewer than three rows is never checked.
                                    If (ijn <= left_x_tdj) And (ijp >= left_x_tdj) And (ijr <= left_y_tdj) And (ijt >= left_y_tdj) And (ijn <= right_x_tdj) And (ijp >= right_x_tdj) And (ijr <= right_y_tdj) And (ijt >= right_y_tdj) And (ijn <= left_x_tdj_2) And (ijp >= left_x_tdj_2) And (ijr <= left_y_tdj_2) And (ijt >= left_y_tdj_2) Then
                                        mh.YukaJuhukuUMU = True
                                        GoTo sukipu0
                                    End If

                                End If

                            End If
                        Next
                    Next
                End If

                ''欠損 管柱
                For k_tdj = 1 To mh.Kaku4Count

                    cnt_tdj_2 = 0
                    For i_tdj = 1 To mh.LineCount
                        ' This selects the column 11 nonzero rows, which the first loop skipped.
                        ' It runs over the full mh.Kaku4Count and does not apply the ijy
                        ' exclusion.
                        If mh.CadData(i_tdj, 9) = k_tdj And mh.CadData(i_tdj, 8) = mh.Kaisu And (mh.CadData(i_tdj, 0) = 2 Or mh.CadData(i_tdj, 0) = 21) And mh.CadData(i_tdj, 11) <> 0 Then
                            cnt_tdj_2 = cnt_tdj_2 + 1

                            If cnt_tdj_2 = 1 Then
                                left_x_tdj = mh.CadData(i_tdj, 1)       ''欠損 管柱 寸法
                                left_y_tdj = mh.CadData(i_tdj, 2)

                            ElseIf cnt_tdj_2 = 2 Then
                                right_x_tdj = mh.CadData(i_tdj, 1)
                                right_y_tdj = mh.CadData(i_tdj, 2)

                            ElseIf cnt_tdj_2 = 3 Then
                                left_x_tdj_2 = mh.CadData(i_tdj, 1)
                                left_y_tdj_2 = mh.CadData(i_tdj, 2)

                            ElseIf cnt_tdj_2 = 4 Then
                                right_x_tdj_2 = mh.CadData(i_tdj, 1)
                                right_y_tdj_2 = mh.CadData(i_tdj, 2)

                                ' All four start points inside the candidate, with edges included,
                                ' is a hit. Rows past the fourth are ignored.
                                If (ijn <= left_x_tdj) And (ijp >= left_x_tdj) And (ijr <= left_y_tdj) And (ijt >= left_y_tdj) And (ijn <= right_x_tdj) And (ijp >= right_x_tdj) And (ijr <= right_y_tdj) And (ijt >= right_y_tdj) And (ijn <= left_x_tdj_2) And (ijp >= left_x_tdj_2) And (ijr <= left_y_tdj_2) And (ijt >= left_y_tdj_2) And (ijn <= right_x_tdj_2) And (ijp >= right_x_tdj_2) And (ijr <= right_y_tdj_2) And (ijt >= right_y_tdj_2) Then
                                    mh.YukaJuhukuUMU = True
                                    GoTo sukipu0
                                End If

                            End If
                        End If
                    Next
                Next
            End If
        End If

        ' Reached only when no test above hit. Each following call runs only while
        ' mh.YukaJuhukuUMU is still False, in this fixed order.
        Call CheckYukaJuhukuInSankaku()
        If mh.YukaJuhukuUMU Then
            GoTo sukipu0
        End If

        Call CheckYukaJuhukuEdgeCross()      ''二点の位置の床欠損根太設定
        If mh.YukaJuhukuUMU Then
            GoTo sukipu0
        End If

        Call tdm()      ''床根太の欠損
        If mh.YukaJuhukuUMU Then
            GoTo sukipu0
        End If

        Call YukaJuhuku_Kaku3()      ''天井根太の欠損
        If mh.YukaJuhukuUMU Then
            GoTo sukipu0
        End If

        Call YukaJuhuku_Kaku4()      ''軒樋
        If mh.YukaJuhukuUMU Then
            GoTo sukipu0
        End If

        ' tdp runs last, and whatever flag it leaves is the method's result.
        Call tdp()      ''屋根垂木
sukipu0:
    End Sub
End Class
