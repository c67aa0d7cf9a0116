' Works out what a dragged rectangle touches. FindPointItemsInRectangle sorts the drag corners
' into the shared bounds mh.wxx1..mh.wyy2 and sets the flags iqp, iqq, iqr and iqs for four kinds
' of point items inside them, asking the user when several kinds appear.
' FindKabetyoRectangleCrossings reads the same bounds, intersects each of the rectangle's four
' edges with the segments in mh.KabetyoData, and appends each crossed segment to imz, so it
' depends on those bounds being set first.
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Flags left by FindPointItemsInRectangle: 0 means nothing found, 1 means found but declined
    ''' by the user, and 100 means accepted.
    ''' </summary>
    Dim iqp As Integer
    Dim iqq As Integer
    Dim iqr As Integer
    Dim iqs As Integer

    Private Sub FindKabetyoRectangleCrossings()
        Dim cnt As Object, cnt2 As Integer, lopCounter As Integer
        Dim xx1 As Double, xx2 As Double, xx3 As Double, xx4 As Double
        Dim yy1 As Double, yy2 As Double, yy3 As Double, yy4 As Double
        Dim a1 As Double, b1 As Double
        Dim a2 As Double, b2 As Double
        Dim kx As Double, ky As Double, kbaia As Double
        Dim kx2 As Double, ky2 As Double, kbaia2 As Double
        Dim delta As Double
        Dim logx As Double, logy As Double
        Dim minix As Double

        xx1 = 0 : yy1 = 0
        xx2 = 0 : yy2 = 0
        xx3 = 0 : yy3 = 0
        xx4 = 0 : yy4 = 0
        ' Tolerance on the determinant below which an edge and a segment count as parallel and are
        ' skipped.
        minix = 0.000001

        '■壁線と通し壁との交差判定
        xx1 = mh.wxx1 : yy1 = mh.wyy1
        xx2 = mh.wxx1 : yy2 = mh.wyy2
        ' cnt picks the edge under test: 1 is x = wxx1, 2 is x = wxx2, 3 is y = wyy1 and 4 is y =
        ' wyy2. The Select Case at the end advances it and jumps back, and at 4 no case matches,
        ' so the routine ends.
        cnt = 1
CheckLine:
        If mh.LineCount = 0 Then Exit Sub

        ' Both the edge and the segment are written as kx*x + ky*y + kbaia = 0 through their two
        ' endpoints.
        a1 = xx2 - xx1
        b1 = yy2 - yy1
        kx = -b1    'K係数
        ky = a1
        kbaia = xx1 * yy2 - xx2 * yy1

        For lopCounter = 0 To mh.KabetyoCount - 1
            ' Segment endpoints come from columns 1,2 and 4,5, and only rows whose column 0 equals
            ' mh.Kaisu are used.
            If mh.WorkSentakuSyile = 13 Then
                If Val(mh.KabetyoData(lopCounter, 0)) <> mh.Kaisu Then Continue For
                xx3 = Val(mh.KabetyoData(lopCounter, 1)) : yy3 = Val(mh.KabetyoData(lopCounter, 2))
                xx4 = Val(mh.KabetyoData(lopCounter, 4)) : yy4 = Val(mh.KabetyoData(lopCounter, 5))
            End If
            a2 = xx4 - xx3                                      'ax+by=cの式を求める
            b2 = yy4 - yy3
            kx2 = -b2    'K係数
            ky2 = a2
            kbaia2 = xx3 * yy4 - xx4 * yy3

            ' Cramer's rule on the two line equations. Example: edge (0,0)-(10,0) gives kx=0,
            ' ky=10, kbaia=0; segment (5,-2)-(5,8) gives kx2=-10, ky2=0, kbaia2=50; delta=100, so
            ' x=5 and y=0.
            delta = kx * ky2 - kx2 * ky
            If Math.Abs(delta) < minix Then Continue For
            ' Scaling by 10 and truncating toward zero keeps one decimal: 12.37 becomes 12.3,
            ' -12.37 becomes -12.3.
            logx = Fix((ky * kbaia2 - ky2 * kbaia) / delta * 10) / 10     'X座標1と2の交点を求める
            logy = Fix((kx2 * kbaia - kx * kbaia2) / delta * 10) / 10

            ' This range test assumes xx1 <= xx2 and yy1 <= yy2, which holds because FindPointItemsInRectangle sorts
            ' wxx1/wxx2 and wyy1/wyy2. An edge with equal x skips the x test.
            If xx1 <> xx2 Then
                If logx < xx1 Or xx2 < logx Then Continue For
            End If

            If yy1 <> yy2 Then
                If logy < yy1 Or yy2 < logy Then Continue For
            End If

            ' Tests against the segment's stored endpoints in either order. Equal x values skip
            ' the x test, and equal y values skip the y test. In the example, x is 5 at both ends,
            ' and y=0 lies in -2..8, so the point is kept.
            If Val(mh.KabetyoData(lopCounter, 1)) < Val(mh.KabetyoData(lopCounter, 4)) Then
                If logx < Val(mh.KabetyoData(lopCounter, 1)) Or Val(mh.KabetyoData(lopCounter, 4)) < logx Then Continue For
            ElseIf Val(mh.KabetyoData(lopCounter, 1)) > Val(mh.KabetyoData(lopCounter, 4)) Then
                If logx < Val(mh.KabetyoData(lopCounter, 4)) Or Val(mh.KabetyoData(lopCounter, 1)) < logx Then Continue For
            End If

            If Val(mh.KabetyoData(lopCounter, 2)) < Val(mh.KabetyoData(lopCounter, 5)) Then
                If logy < Val(mh.KabetyoData(lopCounter, 2)) Or Val(mh.KabetyoData(lopCounter, 5)) < logy Then Continue For
            ElseIf Val(mh.KabetyoData(lopCounter, 2)) > Val(mh.KabetyoData(lopCounter, 5)) Then
                If logy < Val(mh.KabetyoData(lopCounter, 5)) Or Val(mh.KabetyoData(lopCounter, 2)) < logy Then Continue For
            End If

            ' A segment crossing two edges is appended once per edge. The imz row carries the 5
            ' written to column 9.
            If mh.WorkStyle = 112 Then  '通し壁
                ina = ina + 1
                mh.KabetyoData(lopCounter, 9) = 5
                If mh.WWorkLine = 0 Then mh.WWorkLine = ina
                For cnt2 = 0 To 9
                    imz(ina, cnt2) = mh.KabetyoData(lopCounter, cnt2) '交点フラグ
                Next
            End If
        Next
        Select Case cnt
            Case 1
                xx1 = mh.wxx2 : yy1 = mh.wyy1
                xx2 = mh.wxx2 : yy2 = mh.wyy2
                cnt = 2
                GoTo CheckLine
            Case 2
                xx1 = mh.wxx1 : yy1 = mh.wyy1
                xx2 = mh.wxx2 : yy2 = mh.wyy1
                cnt = 3
                GoTo CheckLine
            Case 3
                xx1 = mh.wxx1 : yy1 = mh.wyy2
                xx2 = mh.wxx2 : yy2 = mh.wyy2
                cnt = 4
                GoTo CheckLine
        End Select
    End Sub

    Private Sub FindPointItemsInRectangle()
        Dim cnt As Integer

        iqp = 0 : iqq = 0 '壁線と窓の重複判定
        iqr = 0 : iqs = 0 '壁線と触るもの

        ' DragStartX..DragEndY are Object, so these comparisons are late-bound.
        If DragStartX < DragEndX Then
            mh.wxx1 = DragStartX : mh.wxx2 = DragEndX
        Else
            mh.wxx1 = DragEndX : mh.wxx2 = DragStartX
        End If

        If DragStartY < DragEndY Then
            mh.wyy1 = DragStartY : mh.wyy2 = DragEndY
        Else
            mh.wyy1 = DragEndY : mh.wyy2 = DragStartY
        End If


        ' Points must lie strictly inside the rectangle, so one on an edge is not counted. Kinds
        ' 6, 9 and 400 also need column 8 to equal mh.Kaisu; kind 8 does not. The ElseIf chain
        ' lets each row set at most one flag.
        For cnt = 1 To mh.LineCount
            If mh.CadData(cnt, 8) = mh.Kaisu And mh.CadData(cnt, 0) = 6 And mh.wxx1 < mh.CadData(cnt, 1) And mh.wxx2 > mh.CadData(cnt, 1) And mh.wyy1 < mh.CadData(cnt, 2) And mh.wyy2 > mh.CadData(cnt, 2) Then
                iqp = 1
            ElseIf mh.CadData(cnt, 0) = 8 And mh.wxx1 < mh.CadData(cnt, 1) And mh.wxx2 > mh.CadData(cnt, 1) And mh.wyy1 < mh.CadData(cnt, 2) And mh.wyy2 > mh.CadData(cnt, 2) Then
                iqq = 1
            ElseIf mh.CadData(cnt, 8) = mh.Kaisu And mh.CadData(cnt, 0) = 9 And mh.wxx1 < mh.CadData(cnt, 1) And mh.wxx2 > mh.CadData(cnt, 1) And mh.wyy1 < mh.CadData(cnt, 2) And mh.wyy2 > mh.CadData(cnt, 2) Then
                iqr = 1
            ElseIf mh.CadData(cnt, 8) = mh.Kaisu And mh.CadData(cnt, 0) = 400 And mh.wxx1 < mh.CadData(cnt, 1) And mh.wxx2 > mh.CadData(cnt, 1) And mh.wyy1 < mh.CadData(cnt, 2) And mh.wyy2 > mh.CadData(cnt, 2) Then 'User Line
                iqs = 1
            End If
        Next

        ' A single kind is accepted as 100 without asking. With two or more kinds, each one found
        ' gets its own Yes/No box and becomes 100 only on Yes.
        If iqp = 0 And iqq = 0 And iqr = 0 And iqs = 0 Then
        ElseIf iqp = 1 And iqq = 0 And iqr = 0 And iqs = 0 Then
            iqp = 100
        ElseIf iqp = 0 And iqq = 1 And iqr = 0 And iqs = 0 Then
            iqq = 100
        ElseIf iqp = 0 And iqq = 0 And iqr = 1 And iqs = 0 Then
            iqr = 100
        ElseIf iqp = 0 And iqq = 0 And iqr = 0 And iqs = 1 Then
            iqs = 100
        Else
            If iqp = 1 Then
                If MessageBox.Show(ml.oyx, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    iqp = 100
                End If
            End If
            If iqq = 1 Then
                If MessageBox.Show(ml.oyy, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    iqq = 100
                End If
            End If
            If iqr = 1 Then
                If MessageBox.Show(ml.oyz, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    iqr = 100
                End If
            End If
            If iqs = 1 Then
                If MessageBox.Show(ml.oza, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    iqs = 100
                End If
            End If
        End If

    End Sub

End Class
