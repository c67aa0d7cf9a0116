' Draws the text layer of a plan onto a Graphics surface: first a row of header captions chosen by
' mh.Kaidate and bpn, then name labels for shape groups stored in mh.CadData. The captions are
' drawn with the y axis flipped by a pair of ScaleTransform(1, -1) calls, and each label is drawn
' inside its own flip pair, so the transform is restored after it. Labels are found by scanning
' CadData rows 1 to mh.LineCount once per group. Four-sided groups are labelled at a bounding-box
' centre or a diagonal midpoint, three-sided groups at their vertex average, and groups of kind
' 500 at a stored point. The scan also writes marker values into CadData columns 7 and 10 and box
' values into mh.wxx1..wyy2, so drawing changes shared state.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws onto aa starting from the transform it arrives with. Every ScaleTransform(1, -1) here
    ''' is paired with a second one, and two flips cancel, so the transform ends as it began.
    ''' </summary>
    Private Sub 図要素描画06(ByVal aa As System.Drawing.Graphics)
        Dim L, i As Integer  '作画用補助変数
        ' Corner coordinates of the current group, kept as read from CadData; Val converts them to
        ' numbers only when they are used.
        Dim Mukix(4) As Object
        Dim Mukiy(4) As Object
        ' Lx(1) and Lx(2) hold a bounding-box centre. Mx and My hold corners, and then a label
        ' point in index 0.
        Dim Lx(4), Mx(3), My(3) As Integer

        Dim MojiFont As System.Drawing.Font
        Dim wMoji As String
        Dim j As Integer
        ' Label position for kind-500 groups, read from CadData columns 12 and 13.
        Dim Memoory_x1, Memoory_y1 As Single
        Dim k As Integer
        Dim MojiPoint As Integer

        k = 0
        j = 0

        MojiPoint = 800
        MojiFont = New System.Drawing.Font(ml.Ό, MojiPoint, System.Drawing.FontStyle.Regular)

        ' Black brush; each caption below replaces it with red, black or grey before drawing.
        Dim myBrush As New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))) '線色の設定

        ' Default StringFormat, used only for measuring; the 3000 width passed with it lets long
        ' text wrap in the measured size.
        Dim aa1 As System.Drawing.StringFormat = New System.Drawing.StringFormat()

        '平面図部分の描画-------------------------------------------------------------
        Dim aa2 As System.Drawing.SizeF
        Dim pointX, pointY As Single


        ' MojiPoint is an Integer, so the quotient is rounded. For example, PlanScale = 1 gives 450, and
        ' PlanScale = 3 gives 225.
        MojiPoint = 900 / (1 + PlanScale)

        ' The body font family depends on mh.InsatuFont: ml.kty when it equals ml.Ό, and ml.nri
        ' otherwise. The same choice recurs for every black caption and for the labels.
        If mh.InsatuFont = ml.Ό Then
            MojiFont = New System.Drawing.Font(ml.kty, MojiPoint, System.Drawing.FontStyle.Regular)
        Else
            MojiFont = New System.Drawing.Font(ml.nri, MojiPoint, System.Drawing.FontStyle.Regular)
        End If

        ' From here on, any runtime error, for example while creating a font or reading CadData,
        ' skips to the next statement instead of leaving the method.
        On Error Resume Next


        ' Flips the y axis for the captions; the matching call after the Kaidate branches undoes
        ' it. In this flipped space a point (x, y) lands where (x, -y) did before.
        aa.ScaleTransform(1, -1)

        ' Kaidate 0 draws two captions. Kaidate 1 draws four when bpn is 1 and two when bpn is 2.
        ' Any other value of either draws none.
        If mh.Kaidate = 0 Then '回転無の場合
            myBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))) '線色の設定

            ' Larger first caption: with PlanScale 1, 1500 / 2 gives 750, against 450 for the
            ' black captions.
            MojiPoint = 1500 / (1 + PlanScale)
            MojiFont = New System.Drawing.Font(ml.kty, MojiPoint, System.Drawing.FontStyle.Regular)

            btv = ml.lqk

            ' Only the height of the measured size is used, to centre the caption vertically on
            ' its row.
            aa2 = aa.MeasureString(btv, MojiFont, 3000, aa1)

            ' All captions share one row, and x steps from -PlanFrameHalfWidth by 200, 800, 2400
            ' or 3000. The y of -PlanFrameHalfHeight - 400 - half the height corresponds, after
            ' the flip, to PlanFrameHalfHeight + 400 + half the height in the incoming
            ' coordinates.
            pointX = (-PlanFrameHalfWidth + 200)
            pointY = (-PlanFrameHalfHeight - 400 - aa2.Height / 2)

            aa.DrawString(btv, MojiFont, myBrush, pointX, pointY)

            MojiPoint = 900 / (1 + PlanScale)

            If mh.InsatuFont = ml.Ό Then
                MojiFont = New System.Drawing.Font(ml.kty, MojiPoint, System.Drawing.FontStyle.Regular)
            Else
                MojiFont = New System.Drawing.Font(ml.nri, MojiPoint, System.Drawing.FontStyle.Regular)
            End If

            myBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))) '線色の設定

            btv = ml.Λр

            aa2 = aa.MeasureString(btv, MojiFont, 3000, aa1)

            pointX = (-PlanFrameHalfWidth + 800)
            pointY = (-PlanFrameHalfHeight - 400 - aa2.Height / 2)

            aa.DrawString(btv, MojiFont, myBrush, pointX, pointY)


        ElseIf mh.Kaidate = 1 Then
            ' bpn 1 repeats the Kaidate 0 pair of captions, then adds a grey one and another black
            ' one further along the row.
            If bpn = 1 Then
                myBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))) '線色の設定

                MojiPoint = 1500 / (1 + PlanScale)
                MojiFont = New System.Drawing.Font(ml.kty, MojiPoint, System.Drawing.FontStyle.Regular)

                btv = ml.lqk

                aa2 = aa.MeasureString(btv, MojiFont, 3000, aa1)

                pointX = (-PlanFrameHalfWidth + 200)
                pointY = (-PlanFrameHalfHeight - 400 - aa2.Height / 2)

                aa.DrawString(btv, MojiFont, myBrush, pointX, pointY)

                myBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))) '線色の設定
                MojiPoint = 900 / (1 + PlanScale)
                If mh.InsatuFont = ml.Ό Then
                    MojiFont = New System.Drawing.Font(ml.kty, MojiPoint, System.Drawing.FontStyle.Regular)
                Else
                    MojiFont = New System.Drawing.Font(ml.nri, MojiPoint, System.Drawing.FontStyle.Regular)
                End If
                btv = ml.Λр
                aa2 = aa.MeasureString(btv, MojiFont, 3000, aa1)

                pointX = (-PlanFrameHalfWidth + 800)
                pointY = (-PlanFrameHalfHeight - 400 - aa2.Height / 2)

                aa.DrawString(btv, MojiFont, myBrush, pointX, pointY)

                ' Grey, large caption at offset 2400, always in ml.kty like the red one.
                myBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(100, 100, 100))) '線色の設定
                MojiPoint = 1500 / (1 + PlanScale)
                MojiFont = New System.Drawing.Font(ml.kty, MojiPoint, System.Drawing.FontStyle.Regular)
                btv = ml.Λс
                aa2 = aa.MeasureString(btv, MojiFont, 3000, aa1)

                pointX = (-PlanFrameHalfWidth + 2400)
                pointY = (-PlanFrameHalfHeight - 400 - aa2.Height / 2)

                aa.DrawString(btv, MojiFont, myBrush, pointX, pointY)

                myBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))) '線色の設定
                MojiPoint = 900 / (1 + PlanScale)
                If mh.InsatuFont = ml.Ό Then
                    MojiFont = New System.Drawing.Font(ml.kty, MojiPoint, System.Drawing.FontStyle.Regular)
                Else
                    MojiFont = New System.Drawing.Font(ml.nri, MojiPoint, System.Drawing.FontStyle.Regular)
                End If
                btv = ml.Λт

                aa2 = aa.MeasureString(btv, MojiFont, 3000, aa1)

                pointX = (-PlanFrameHalfWidth + 3000)
                pointY = (-PlanFrameHalfHeight - 400 - aa2.Height / 2)

                aa.DrawString(btv, MojiFont, myBrush, pointX, pointY)


            ElseIf bpn = 2 Then

                ' Same two captions as Kaidate 0, except that the large red one here also follows
                ' the InsatuFont choice instead of always using ml.kty.
                myBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))) '線色の設定

                MojiPoint = 1500 / (1 + PlanScale)
                If mh.InsatuFont = ml.Ό Then
                    MojiFont = New System.Drawing.Font(ml.kty, MojiPoint, System.Drawing.FontStyle.Regular)
                Else
                    MojiFont = New System.Drawing.Font(ml.nri, MojiPoint, System.Drawing.FontStyle.Regular)
                End If

                btv = ml.lqk

                aa2 = aa.MeasureString(btv, MojiFont, 3000, aa1)

                pointX = (-PlanFrameHalfWidth + 200)
                pointY = (-PlanFrameHalfHeight - 400 - aa2.Height / 2)

                aa.DrawString(btv, MojiFont, myBrush, pointX, pointY)

                MojiPoint = 900 / (1 + PlanScale)

                If mh.InsatuFont = ml.Ό Then
                    MojiFont = New System.Drawing.Font(ml.kty, MojiPoint, System.Drawing.FontStyle.Regular)
                Else
                    MojiFont = New System.Drawing.Font(ml.nri, MojiPoint, System.Drawing.FontStyle.Regular)
                End If

                myBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))) '線色の設定

                btv = ml.Λр

                aa2 = aa.MeasureString(btv, MojiFont, 3000, aa1)

                pointX = (-PlanFrameHalfWidth + 800)
                pointY = (-PlanFrameHalfHeight - 400 - aa2.Height / 2)

                aa.DrawString(btv, MojiFont, myBrush, pointX, pointY)

            End If
        End If

        ' Undoes the flip made before the captions, so the labels start from the incoming
        ' transform.
        aa.ScaleTransform(1, -1)

        ' Every name below uses this grey brush and the fixed 800 size, not PlanScale.
        myBrush = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(100, 100, 100))) '線色の設定

        MojiPoint = 800

        If mh.InsatuFont = ml.Ό Then
            MojiFont = New System.Drawing.Font(ml.kty, MojiPoint, System.Drawing.FontStyle.Regular)
        Else
            MojiFont = New System.Drawing.Font(ml.nri, MojiPoint, System.Drawing.FontStyle.Regular)
        End If


        ' With no rows in mh.CadData nothing is labelled. Each group count below is checked on its
        ' own, so a zero count skips only that kind.
        If mh.LineCount <> 0 Then

            If mh.Kaku4Count <> 0 Then

                ' First pass over four-sided groups. For group k, the first four rows with column
                ' 9 = k, column 8 = bpn, column 0 = 2 and column 11 = 0 are merged into a bounding
                ' box, and the label is drawn at its centre. A group with fewer than four such
                ' rows gets no label from this pass.
                For k = 1 To mh.Kaku4Count

                    ' j counts matching rows for the current k and restarts for each k, so rows of
                    ' one group never feed another group's box.
                    j = 0

                    For i = 1 To mh.LineCount

                        If mh.CadData(i, 9) = k And mh.CadData(i, 8) = bpn And mh.CadData(i, 0) = 2 And mh.CadData(i, 11) = 0 Then
                            j = j + 1

                            ' The first row sets the box from its own end points, ordered so that
                            ' wxx1 <= wxx2 and wyy1 <= wyy2; later rows only widen it. Example:
                            ' rows (0,0)-(100,0), (100,0)-(100,50), (100,50)-(0,50) and
                            ' (0,50)-(0,0) give x 0..100 and y 0..50.
                            If j = 1 Then
                                If Val(mh.CadData(i, 1)) <= Val(mh.CadData(i, 3)) Then
                                    mh.wxx1 = Val(mh.CadData(i, 1))
                                    mh.wxx2 = Val(mh.CadData(i, 3))
                                Else
                                    mh.wxx2 = Val(mh.CadData(i, 1))
                                    mh.wxx1 = Val(mh.CadData(i, 3))
                                End If


                                If Val(mh.CadData(i, 2)) <= Val(mh.CadData(i, 4)) Then
                                    mh.wyy1 = Val(mh.CadData(i, 2))
                                    mh.wyy2 = Val(mh.CadData(i, 4))
                                Else
                                    mh.wyy2 = Val(mh.CadData(i, 2))
                                    mh.wyy1 = Val(mh.CadData(i, 4))
                                End If


                            ElseIf j = 2 Or j = 3 Or j = 4 Then

                                ' Each Val reads the leading number of a CadData entry, so an
                                ' entry with no number counts as 0 in the box.
                                If Val(mh.CadData(i, 1)) <= Val(mh.CadData(i, 3)) Then
                                    If mh.wxx1 > Val(mh.CadData(i, 1)) Then
                                        mh.wxx1 = Val(mh.CadData(i, 1))
                                    End If

                                    If mh.wxx2 < Val(mh.CadData(i, 3)) Then
                                        mh.wxx2 = Val(mh.CadData(i, 3))
                                    End If
                                Else
                                    If mh.wxx1 > Val(mh.CadData(i, 3)) Then
                                        mh.wxx1 = Val(mh.CadData(i, 3))
                                    End If

                                    If mh.wxx2 < Val(mh.CadData(i, 1)) Then
                                        mh.wxx2 = Val(mh.CadData(i, 1))
                                    End If
                                End If


                                If Val(mh.CadData(i, 2)) <= Val(mh.CadData(i, 4)) Then
                                    If mh.wyy1 > Val(mh.CadData(i, 2)) Then
                                        mh.wyy1 = Val(mh.CadData(i, 2))
                                    End If

                                    If mh.wyy2 < Val(mh.CadData(i, 4)) Then
                                        mh.wyy2 = Val(mh.CadData(i, 4))
                                    End If
                                Else
                                    If mh.wyy1 > Val(mh.CadData(i, 4)) Then
                                        mh.wyy1 = Val(mh.CadData(i, 4))
                                    End If

                                    If mh.wyy2 < Val(mh.CadData(i, 2)) Then
                                        mh.wyy2 = Val(mh.CadData(i, 2))
                                    End If
                                End If

                                If j = 4 Then

                                    wMoji = mh.CadData(i, 5)

                                    ' The label text and the show flag come from the fourth row. A
                                    ' flag of 1 ends the search for this group without drawing,
                                    ' and the box values stay in mh.wxx1..wyy2.
                                    mh.SitumeiHyoji = mh.CadData(i, 14)
                                    If mh.SitumeiHyoji = 1 Then
                                        Exit For
                                    End If

                                    aa.ScaleTransform(1, -1)
                                    ' Centre of the box, truncated by Int: the example box gives
                                    ' (50, 25), and x 0..101 would give 50.5, stored as 50.
                                    Lx(1) = Int((Val(mh.wxx1) + Val(mh.wxx2)) / 2)

                                    Lx(2) = Int((Val(mh.wyy1) + Val(mh.wyy2)) / 2)
                                    aa2 = aa.MeasureString(wMoji, MojiFont, 3000, aa1)

                                    ' The text is centred on the point by half its measured size,
                                    ' rounded by Math.Round's default round-half-to-even rule, so
                                    ' a width of 61 shifts it by 30. y is negated because the text
                                    ' is drawn in the flipped space, which puts it at data point y
                                    ' in the incoming coordinates.
                                    pointX = (Lx(1) - Math.Round(aa2.Width / 2, 0))
                                    pointY = (0 - Lx(2) - Math.Round(aa2.Height / 2, 0))

                                    aa.DrawString(wMoji, MojiFont, myBrush, pointX, pointY)

                                    aa.ScaleTransform(1, -1)
                                    Exit For

                                End If

                            End If

                        End If

                    Next i
                Next k

                ' Second pass over four-sided groups, for rows whose column 11 is not 0. The start
                ' point (columns 1 and 2) of each of the first four matching rows is stored as a
                ' corner, and the label goes at the midpoint of corners 0 and 2.
                For k = 1 To mh.Kaku4Count
                    j = 0

                    For i = 1 To mh.LineCount

                        If mh.CadData(i, 9) = k And mh.CadData(i, 8) = bpn And mh.CadData(i, 0) = 2 And mh.CadData(i, 11) <> 0 Then
                            j = j + 1

                            If j = 1 Then

                                Mukix(0) = mh.CadData(i, 1)
                                Mukiy(0) = mh.CadData(i, 2)
                                Mukix(4) = mh.CadData(i, 1)
                                Mukiy(4) = mh.CadData(i, 2)

                                ' bqa keeps the same corners as Mukix and Mukiy; the midpoint
                                ' below reads bqa.
                                bqa(0, 0) = mh.CadData(i, 1)
                                bqa(0, 1) = mh.CadData(i, 2)

                                ' Each matched row is marked by setting column 7 to 7 and column
                                ' 10 to 8 before the show flag is checked, so rows are marked even
                                ' when no label is drawn.
                                mh.CadData(i, 7) = 7
                                mh.CadData(i, 10) = 8


                            ElseIf j = 2 Then

                                Mukix(1) = mh.CadData(i, 1)
                                Mukiy(1) = mh.CadData(i, 2)

                                bqa(1, 0) = mh.CadData(i, 1)
                                bqa(1, 1) = mh.CadData(i, 2)

                                mh.CadData(i, 7) = 7
                                mh.CadData(i, 10) = 8

                            ElseIf j = 3 Then

                                Mukix(2) = mh.CadData(i, 1)
                                Mukiy(2) = mh.CadData(i, 2)

                                bqa(2, 0) = mh.CadData(i, 1)
                                bqa(2, 1) = mh.CadData(i, 2)

                                mh.CadData(i, 7) = 7
                                mh.CadData(i, 10) = 8

                            Else
                                ' Reached for j of 4 or more, but every path through it ends with
                                ' Exit For, so at most four rows per group are read.
                                If j = 4 Then

                                    Mukix(3) = mh.CadData(i, 1)
                                    Mukiy(3) = mh.CadData(i, 2)

                                    bqa(3, 0) = mh.CadData(i, 1)
                                    bqa(3, 1) = mh.CadData(i, 2)

                                    mh.CadData(i, 7) = 7
                                    mh.CadData(i, 10) = 8
                                End If

                                ' Mx and My are filled from the corners here; Mx(0) and My(0) are
                                ' then replaced by the midpoint before they are used.
                                For L = 0 To 3
                                    '中心座標の算出---------------------------------------------------------------
                                    Mx(L) = Int(Val(Mukix(L)))

                                    My(L) = Int(Val(Mukiy(L)))
                                Next L

                                wMoji = mh.CadData(i, 5)

                                mh.SitumeiHyoji = mh.CadData(i, 14)
                                If mh.SitumeiHyoji = 1 Then
                                    Exit For
                                End If

                                ' A label equal to ml.kfb is not drawn, and the search moves on to
                                ' the next group.
                                If wMoji = ml.kfb Then
                                    Exit For
                                End If

                                aa.ScaleTransform(1, -1)

                                ' Midpoint of the diagonal from corner 0 to corner 2: corners
                                ' (0,0), (100,0), (100,50) and (0,50) give (50, 25). This needs
                                ' the rows to give their corners in order around the shape.
                                Mx(0) = Int((Val(bqa(0, 0)) + Val(bqa(2, 0))) / 2)
                                My(0) = Int((Val(bqa(0, 1)) + Val(bqa(2, 1))) / 2)

                                aa2 = aa.MeasureString(wMoji, MojiFont, 3000, aa1)

                                pointX = (Mx(0) - Math.Round(aa2.Width / 2, 0))
                                pointY = (0 - My(0) - Math.Round(aa2.Height / 2, 0))

                                aa.DrawString(wMoji, MojiFont, myBrush, pointX, pointY)

                                aa.ScaleTransform(1, -1)
                                Exit For
                            End If
                        End If

                    Next i
                Next k

            End If


            ' Three-sided groups: the first three rows with column 9 = k, column 8 = bpn and
            ' column 0 = 5 give the vertices, and the label goes at their average.
            If mh.Kaku3Count <> 0 Then

                For k = 1 To mh.Kaku3Count

                    j = 0

                    For i = 1 To mh.LineCount

                        If mh.CadData(i, 9) = k And mh.CadData(i, 8) = bpn And mh.CadData(i, 0) = 5 Then
                            j = j + 1

                            If j = 1 Then

                                ' Mukix(3) repeats the first vertex, but the average below reads
                                ' only indices 0 to 2.
                                Mukix(0) = mh.CadData(i, 1)
                                Mukiy(0) = mh.CadData(i, 2)

                                Mukix(3) = mh.CadData(i, 1)
                                Mukiy(3) = mh.CadData(i, 2)


                                ' When mh.WorkStyle is 6 and mh.SankakuChk is not 0, Continue For
                                ' moves to the next row and skips only the marking of this row.
                                ' The vertex is already stored, so the label is still placed.
                                If mh.WorkStyle = 6 And mh.SankakuChk <> 0 Then
                                    '区画部屋の場合は中央マークは表示しない
                                    Continue For
                                End If

                                mh.CadData(i, 7) = 7
                                mh.CadData(i, 10) = 8

                            ElseIf j = 2 Then

                                Mukix(1) = mh.CadData(i, 1)
                                Mukiy(1) = mh.CadData(i, 2)

                                If mh.WorkStyle = 6 And mh.SankakuChk <> 0 Then
                                    '区画部屋の場合は中央マークは表示しない
                                    Continue For
                                End If


                                mh.CadData(i, 7) = 7
                                mh.CadData(i, 10) = 8

                            Else
                                If j = 3 Then

                                    Mukix(2) = mh.CadData(i, 1)
                                    Mukiy(2) = mh.CadData(i, 2)

                                    ' For the third row the same case jumps to WW01, which skips
                                    ' the marking but still draws the label.
                                    If mh.WorkStyle = 6 And mh.SankakuChk <> 0 Then
                                        '区画部屋の場合は中央マークは表示しない
                                        GoTo WW01
                                    End If

                                    mh.CadData(i, 7) = 7
                                    mh.CadData(i, 10) = 8

                                End If
WW01:
                                For L = 0 To 3
                                    '中心座標の算出---------------------------------------------------------------
                                    Mx(L) = Int(Val(Mukix(L)))

                                    My(L) = Int(Val(Mukiy(L)))
                                Next


                                wMoji = mh.CadData(i, 5)

                                mh.SitumeiHyoji = mh.CadData(i, 14)
                                If mh.SitumeiHyoji = 1 Then
                                    Exit For
                                End If

                                If wMoji = ml.kfb Then
                                    Exit For
                                End If


                                aa.ScaleTransform(1, -1)

                                ' Vertex average, truncated by Int: (0,0), (90,0) and (0,60) give
                                ' (30, 20), while (0,0), (100,0) and (0,50) give 33.3 and 16.7,
                                ' stored as 33 and 16.
                                Mx(0) = Int((Val(Mukix(0)) + Val(Mukix(1)) + Val(Mukix(2))) / 3)
                                My(0) = Int((Val(Mukiy(0)) + Val(Mukiy(1)) + Val(Mukiy(2))) / 3)

                                aa2 = aa.MeasureString(wMoji, MojiFont, 3000, aa1)

                                pointX = (Mx(0) - Math.Round(aa2.Width / 2, 0))
                                pointY = (0 - My(0) - Math.Round(aa2.Height / 2, 0))


                                '文字の出力
                                aa.DrawString(wMoji, MojiFont, myBrush, pointX, pointY)

                                aa.ScaleTransform(1, -1)
                                Exit For
                            End If
                        End If

                    Next i
                Next k

            End If

            ' Groups of kind 500 carry their own label position in columns 12 and 13, so no
            ' geometry is gathered. Only the first row with column 9 = k, column 8 = bpn and
            ' column 0 = 500 is used.
            If mh.TakakuYukaCount > 0 Then

                For k = 1 To mh.TakakuYukaCount

                    For i = 1 To mh.LineCount

                        If mh.CadData(i, 9) = k And mh.CadData(i, 8) = bpn And mh.CadData(i, 0) = 500 Then
                            wMoji = mh.CadData(i, 5)
                            mh.SitumeiHyoji = mh.CadData(i, 14)
                            Memoory_x1 = mh.CadData(i, 12)
                            Memoory_y1 = mh.CadData(i, 13)
                            ' Jumps out of the row loop to draw. When no row matches, the Continue
                            ' For below moves straight on to the next k.
                            GoTo hyoji
                        End If

                    Next i

                    Continue For

hyoji:
                    ' A show flag of 1 skips the drawing but still reaches the next k through
                    ' nexyy.
                    If mh.SitumeiHyoji = 1 Then
                        GoTo nexyy
                    End If

                    aa.ScaleTransform(1, -1)

                    aa2 = aa.MeasureString(wMoji, MojiFont, 3000, aa1)

                    ' Centred on the stored point the same way as the other labels, with y negated
                    ' for the flipped space.
                    pointX = (Memoory_x1 - Math.Round(aa2.Width / 2, 0))
                    pointY = (-Memoory_y1 - Math.Round(aa2.Height / 2, 0))

                    aa.DrawString(wMoji, MojiFont, myBrush, pointX, pointY)

                    aa.ScaleTransform(1, -1)

nexyy:

                Next k
            End If

        End If

    End Sub
End Class
