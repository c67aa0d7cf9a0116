' Checks the loaded drawing in mh and warns the user in message boxes whose text comes from ml. It
' first builds a box from the MaxWidthX1/X2/Y1/Y2 entries for indices 1 to 3, as many as
' mh.Kaidate selects, and widens it by 3000 on every side. It then reports the first element of
' certain types that reaches outside that box, coded by side or corner. Next it tests every
' element against the KyokaiData box or the ±mh.HyojiZahyo range. It ends with four name scans
' over CadData, each showing at most one message; the guide-line menu items are switched on and
' GamenSaihyoji redraws before a warning, so the lines are visible.
Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Runs its checks strictly in sequence through labels; a warning from one check never stops
    ''' the later ones, and only the final scan decides where the method exits.
    ''' </summary>
    Private Sub CheckDrawingExtents()

        Dim i As Integer
        ' Holds column 8 of the row that triggered the current warning; it picks which of the
        ' three message sets is shown and is reassigned by every check.
        Dim k As Object
        ' Laid out as minimum X, maximum X, minimum Y, maximum Y.
        Dim range() As Object
        Dim ans As String
        ' Position code for an out-of-box element: 10 left, 20 right, 30 below, 40 above; 12, 13,
        ' 22 and 23 are the corners left-below, left-above, right-below and right-above.
        Dim realcells As Object
        Dim cellname As String = ""

        ReDim range(3)

        ' After the KyokaiData scan, X1/Y1 hold the largest coordinates and X2/Y2 the smallest,
        ' despite the similar names.
        Dim KyokaiX1 As Single
        Dim KyokaiX2 As Single
        Dim KyokaiY1 As Single
        Dim KyokaiY2 As Single

        KyokaiX1 = 0
        KyokaiX2 = 0
        KyokaiY1 = 0
        KyokaiY2 = 0

        ans = ""

        ' With no lines there is nothing to check.
        If mh.LineCount = 0 Then
            Exit Sub
        End If

        ' Any zero extent at index 1 means the first set is not filled, so no check runs at all.
        If (mh.MaxWidthX1(1) = 0) Or (mh.MaxWidthX2(1) = 0) Or (mh.MaxWidthY1(1) = 0) Or (mh.MaxWidthY2(1) = 0) Then 'Ver5.0.0㊵
            Exit Sub
        End If


        '計算対象領域の設定
        If mh.Kaidate = 0 Then 'Ver5.0.0⑪

            ' Kaidate 0 uses only index 1 as the box.
            range(0) = mh.MaxWidthX1(1) 'Ver5.0.0㊵
            range(1) = mh.MaxWidthX2(1) 'Ver5.0.0㊵
            range(2) = mh.MaxWidthY1(1) 'Ver5.0.0㊵
            range(3) = mh.MaxWidthY2(1) 'Ver5.0.0㊵

        ElseIf mh.Kaidate = 1 Then

            ' Kaidate 1 takes the smaller minimums and larger maximums of indices 1 and 2, e.g. X1
            ' entries of 1000 and 500 give range(0) = 500.
            If mh.MaxWidthX1(1) < mh.MaxWidthX1(2) Then
                range(0) = mh.MaxWidthX1(1)
            Else
                range(0) = mh.MaxWidthX1(2)
            End If
            If mh.MaxWidthX2(1) > mh.MaxWidthX2(2) Then
                range(1) = mh.MaxWidthX2(1)
            Else
                range(1) = mh.MaxWidthX2(2)
            End If
            If mh.MaxWidthY1(1) < mh.MaxWidthY1(2) Then
                range(2) = mh.MaxWidthY1(1)
            Else
                range(2) = mh.MaxWidthY1(2)
            End If
            If mh.MaxWidthY2(1) > mh.MaxWidthY2(2) Then
                range(3) = mh.MaxWidthY2(1)
            Else
                range(3) = mh.MaxWidthY2(2)
            End If

        ElseIf mh.Kaidate = 2 Then

            ' Kaidate 2 does the same over indices 1 and 2, then widens further with index 3.
            If mh.MaxWidthX1(1) < mh.MaxWidthX1(2) Then
                range(0) = mh.MaxWidthX1(1)
            Else
                range(0) = mh.MaxWidthX1(2)
            End If
            If range(0) > mh.MaxWidthX1(3) Then
                range(0) = mh.MaxWidthX1(3)
            End If
            If mh.MaxWidthX2(1) > mh.MaxWidthX2(2) Then
                range(1) = mh.MaxWidthX2(1)
            Else
                range(1) = mh.MaxWidthX2(2)
            End If
            If range(1) < mh.MaxWidthX2(3) Then
                range(1) = mh.MaxWidthX2(3)
            End If
            If mh.MaxWidthY1(1) < mh.MaxWidthY1(2) Then
                range(2) = mh.MaxWidthY1(1)
            Else
                range(2) = mh.MaxWidthY1(2)
            End If
            If range(2) > mh.MaxWidthY1(3) Then
                range(2) = mh.MaxWidthY1(3)
            End If
            If mh.MaxWidthY2(1) > mh.MaxWidthY2(2) Then
                range(3) = mh.MaxWidthY2(1)
            Else
                range(3) = mh.MaxWidthY2(2)
            End If
            If range(3) < mh.MaxWidthY2(3) Then
                range(3) = mh.MaxWidthY2(3)
            End If
        End If

        ' Margin of 3000 on each side; in the example above range(0) becomes -2500, so only points
        ' left of -2500 count as outside.
        range(0) = range(0) - 3000
        range(1) = range(1) + 3000
        range(2) = range(2) - 3000
        range(3) = range(3) + 3000

        ' Rows run from 0 through LineCount inclusive.
        For i = 0 To mh.LineCount
            ' Only these type codes are tested against the widened box.
            If (mh.CadData(i, 0) = 1) Or (mh.CadData(i, 0) = 2) Or (mh.CadData(i, 0) = 21) Or (mh.CadData(i, 0) = 5) Or (mh.CadData(i, 0) = 51) Or (mh.CadData(i, 0) = 500) Then

                ' Read before any branch jumps, so the message step always sees the column 8 of
                ' the same row.
                k = mh.CadData(i, 8)

                ' An element counts as outside if either endpoint (columns 1,3 for X and 2,4 for
                ' Y) crosses a bound; left is tested first, so an element crossing both left and
                ' right is coded as left.
                If (mh.CadData(i, 1) < range(0)) Or (mh.CadData(i, 3) < range(0)) Then
                    realcells = 10
                    ' range(2) + 3000 is the unwidened minimum Y, so a left element whose endpoint
                    ' lies below it, though inside the margin, is coded as the lower corner 12.
                    If (mh.CadData(i, 2) < range(2) + 3000) Or (mh.CadData(i, 4) < range(2) + 3000) Then
                        realcells = 12
                    ElseIf (mh.CadData(i, 2) > range(3) - 3000) Or (mh.CadData(i, 4) > range(3) - 3000) Then
                        realcells = 13
                    End If
                    GoTo tlm01
                ElseIf (mh.CadData(i, 1) > range(1)) Or (mh.CadData(i, 3) > range(1)) Then
                    realcells = 20
                    If (mh.CadData(i, 2) < range(2) + 3000) Or (mh.CadData(i, 4) < range(2) + 3000) Then
                        realcells = 22
                    ElseIf (mh.CadData(i, 2) > range(3) - 3000) Or (mh.CadData(i, 4) > range(3) - 3000) Then
                        realcells = 23
                    End If
                    GoTo tlm01
                ElseIf (mh.CadData(i, 2) < range(2)) Or (mh.CadData(i, 4) < range(2)) Then
                    realcells = 30
                    If (mh.CadData(i, 1) < range(0) + 3000) Or (mh.CadData(i, 3) < range(0) + 3000) Then
                        realcells = 12
                    ElseIf (mh.CadData(i, 1) > range(1) - 3000) Or (mh.CadData(i, 3) > range(1) - 3000) Then
                        realcells = 22
                    End If
                    GoTo tlm01
                ElseIf (mh.CadData(i, 2) > range(3)) Or (mh.CadData(i, 4) > range(3)) Then
                    realcells = 40
                    If (mh.CadData(i, 1) < range(0) + 3000) Or (mh.CadData(i, 3) < range(0) + 3000) Then
                        realcells = 13
                    ElseIf (mh.CadData(i, 1) > range(1) - 3000) Or (mh.CadData(i, 3) > range(1) - 3000) Then
                        realcells = 23
                    End If
                    GoTo tlm01
                End If
            End If
        Next i
        ' No element was outside, so the position warning is skipped.
        GoTo tlm02
tlm01:
        ' Each column 8 value from 1 to 3 has its own set of eight messages; any other value shows
        ' nothing.
        If k = 1 Then
            If realcells = 10 Then
                ans = ml.oxm
            ElseIf realcells = 12 Then
                ans = ml.oxn
            ElseIf realcells = 13 Then
                ans = ml.oxo
            ElseIf realcells = 20 Then
                ans = ml.oxp
            ElseIf realcells = 22 Then
                ans = ml.oxq
            ElseIf realcells = 23 Then
                ans = ml.oxr
            ElseIf realcells = 30 Then
                ans = ml.oxs
            ElseIf realcells = 40 Then
                ans = ml.oxt
            Else
                GoTo tlm02
            End If

            ' Turns the outline line on and redraws before the message so the offending area is
            ' already shown.
            If 建物外周３ｍ線表示ToolStripMenuItem.Checked = False Then
                建物外周３ｍ線表示ToolStripMenuItem.Checked = True
                GamenSaihyoji()
            End If
            MessageBox.Show(ans & ml.oxu, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        ElseIf k = 2 Then

            If realcells = 10 Then
                ans = ml.oxv
            ElseIf realcells = 12 Then
                ans = ml.oxw
            ElseIf realcells = 13 Then
                ans = ml.oxx
            ElseIf realcells = 20 Then
                ans = ml.oxy
            ElseIf realcells = 22 Then
                ans = ml.oxz
            ElseIf realcells = 23 Then
                ans = ml.oya
            ElseIf realcells = 30 Then
                ans = ml.oyb
            ElseIf realcells = 40 Then
                ans = ml.oyc
            Else
                GoTo tlm02
            End If
            If 建物外周３ｍ線表示ToolStripMenuItem.Checked = False Then 'Ver5.0.0⑧
                建物外周３ｍ線表示ToolStripMenuItem.Checked = True 'Ver5.0.0⑧
                GamenSaihyoji() 'Ver5.0.0⑧
            End If 'Ver5.0.0⑧

            MessageBox.Show(ans & ml.oxu, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        ElseIf k = 3 Then
            If realcells = 10 Then
                ans = ml.oyd
            ElseIf realcells = 12 Then
                ans = ml.oye
            ElseIf realcells = 13 Then
                ans = ml.oyf
            ElseIf realcells = 20 Then
                ans = ml.oyg
            ElseIf realcells = 22 Then
                ans = ml.oyh
            ElseIf realcells = 23 Then
                ans = ml.oyi
            ElseIf realcells = 30 Then
                ans = ml.oyj
            ElseIf realcells = 40 Then
                ans = ml.oyk
            Else
                GoTo tlm02
            End If
            If 建物外周３ｍ線表示ToolStripMenuItem.Checked = False Then 'Ver5.0.0⑧
                建物外周３ｍ線表示ToolStripMenuItem.Checked = True 'Ver5.0.0⑧
                GamenSaihyoji() 'Ver5.0.0⑧
            End If 'Ver5.0.0⑧
            MessageBox.Show(ans & ml.oxu, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
tlm02:

        ' A marker of 1000 in row 1 means KyokaiData holds a boundary; otherwise the fixed display
        ' range is used.
        If mh.KyokaiData(1, 0) = 1000 Then

            ' Builds a box over the endpoints of KyokaiData rows 1 to 4.
            For i = 1 To 4
                If i = 1 Then
                    ' Row 1 seeds both the maximum and the minimum from its first point, so the
                    ' comparisons that follow start from a real coordinate and not from 0.
                    KyokaiX1 = Val(mh.KyokaiData(1, 1))
                    KyokaiX2 = Val(mh.KyokaiData(1, 1))
                    KyokaiY1 = Val(mh.KyokaiData(1, 2))
                    KyokaiY2 = Val(mh.KyokaiData(1, 2))

                    If KyokaiX1 < Val(mh.KyokaiData(1, 3)) Then KyokaiX1 = Val(mh.KyokaiData(1, 3))
                    If KyokaiX2 > Val(mh.KyokaiData(1, 3)) Then KyokaiX2 = Val(mh.KyokaiData(1, 3))
                    If KyokaiY1 < Val(mh.KyokaiData(1, 4)) Then KyokaiY1 = Val(mh.KyokaiData(1, 4))
                    If KyokaiY2 > Val(mh.KyokaiData(1, 4)) Then KyokaiY2 = Val(mh.KyokaiData(1, 4))
                Else
                    If KyokaiX1 < Val(mh.KyokaiData(i, 1)) Then KyokaiX1 = Val(mh.KyokaiData(i, 1))
                    If KyokaiX2 > Val(mh.KyokaiData(i, 1)) Then KyokaiX2 = Val(mh.KyokaiData(i, 1))
                    If KyokaiX1 < Val(mh.KyokaiData(i, 3)) Then KyokaiX1 = Val(mh.KyokaiData(i, 3))
                    If KyokaiX2 > Val(mh.KyokaiData(i, 3)) Then KyokaiX2 = Val(mh.KyokaiData(i, 3))

                    If KyokaiY1 < Val(mh.KyokaiData(i, 2)) Then KyokaiY1 = Val(mh.KyokaiData(i, 2))
                    If KyokaiY2 > Val(mh.KyokaiData(i, 2)) Then KyokaiY2 = Val(mh.KyokaiData(i, 2))
                    If KyokaiY1 < Val(mh.KyokaiData(i, 4)) Then KyokaiY1 = Val(mh.KyokaiData(i, 4))
                    If KyokaiY2 > Val(mh.KyokaiData(i, 4)) Then KyokaiY2 = Val(mh.KyokaiData(i, 4))
                End If
            Next i


            For i = 0 To mh.LineCount
                ' Every row is tested here, of any type, and the first endpoint outside the box
                ' ends the scan.
                If Val(mh.CadData(i, 1)) > KyokaiX1 Or Val(mh.CadData(i, 1)) < KyokaiX2 Then GoTo Saihyoji
                If Val(mh.CadData(i, 3)) > KyokaiX1 Or Val(mh.CadData(i, 3)) < KyokaiX2 Then GoTo Saihyoji
                If Val(mh.CadData(i, 2)) > KyokaiY1 Or Val(mh.CadData(i, 2)) < KyokaiY2 Then GoTo Saihyoji
                If Val(mh.CadData(i, 4)) > KyokaiY1 Or Val(mh.CadData(i, 4)) < KyokaiY2 Then GoTo Saihyoji
            Next i
        Else
            For i = 0 To mh.LineCount
                ' Without a boundary, any coordinate whose absolute value exceeds HyojiZahyo
                ' counts as outside, e.g. x = -5000 with HyojiZahyo 4000.
                If (Math.Abs(mh.CadData(i, 1)) > mh.HyojiZahyo) Or (Math.Abs(mh.CadData(i, 2)) > mh.HyojiZahyo) Or (Math.Abs(mh.CadData(i, 3)) > mh.HyojiZahyo) Or (Math.Abs(mh.CadData(i, 4)) > mh.HyojiZahyo) Then
                    GoTo Saihyoji
                End If
            Next i
        End If
        GoTo tlm03
Saihyoji:
        ' i is reused as a flag here, so the screen is redrawn once even when both menu items
        ' change; the next loop resets it.
        i = 0 'Ver5.0.0㉒
        If 表示座標範囲線表示ToolStripMenuItem.Checked = False Then 'Ver5.0.0⑧
            表示座標範囲線表示ToolStripMenuItem.Checked = True 'Ver5.0.0⑧
            i = 1 'Ver5.0.0㉒
        End If 'Ver5.0.0⑧
        If 建物外周３ｍ線表示ToolStripMenuItem.Checked = False Then 'Ver5.0.0㉒
            建物外周３ｍ線表示ToolStripMenuItem.Checked = True 'Ver5.0.0㉒
            i = 1 'Ver5.0.0㉒
        End If 'Ver5.0.0㉒
        If i = 1 Then GamenSaihyoji() 'Ver5.0.0㉒
        MessageBox.Show(ml.oyl, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
tlm03:

        '隔壁線は無いかのチェック
        For i = 0 To mh.LineCount
            ' Cleared for each row so a name from an earlier row cannot match.
            cellname = ""
            ' Val returns 0 for text that does not start with a number, so only text entries (or a
            ' literal 0) are copied as names.
            If ((mh.CadData(i, 0) = 2) Or (mh.CadData(i, 0) = 5) Or (mh.CadData(i, 0) = 500)) And Val(mh.CadData(i, 5)) = 0 Then cellname = mh.CadData(i, 5)
            ' Matches only rows whose column 8 equals Kaidate + 1, the highest index used in the
            ' box, so k here equals that value.
            If ((mh.CadData(i, 0) = 2) Or (mh.CadData(i, 0) = 5) Or (mh.CadData(i, 0) = 500)) And (cellname = ml.ҹ) And (mh.CadData(i, 8) = mh.Kaidate + 1) Then
                k = mh.CadData(i, 8)
                GoTo tlm05
            End If
        Next i
        GoTo tlm10
tlm05:
        If k = 1 Then
            MessageBox.Show(ml.oym, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf k = 2 Then
            MessageBox.Show(ml.oyn, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf k = 3 Then
            MessageBox.Show(ml.oyo, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
tlm10:

        '階段の第一踏面は無いかのチェック
        For i = 0 To mh.LineCount
            cellname = ""
            If ((mh.CadData(i, 0) = 2) Or (mh.CadData(i, 0) = 5) Or (mh.CadData(i, 0) = 500)) And Val(mh.CadData(i, 5)) = 0 Then cellname = mh.CadData(i, 5)
            ' Same filter as the previous scan, but with six accepted names.
            If ((mh.CadData(i, 0) = 2) Or (mh.CadData(i, 0) = 5) Or (mh.CadData(i, 0) = 500)) And ((cellname = ml.ө) Or _
                                             (cellname = ml.lnk) Or _
                                             (cellname = ml.lnl) Or _
                                             (cellname = ml.lnm) Or _
                                             (cellname = ml.lnn) Or _
                                             (cellname = ml.lno)) And _
                                             (mh.CadData(i, 8) = mh.Kaidate + 1) Then
                k = mh.CadData(i, 8)
                GoTo tlm15
            End If
        Next i
        GoTo tlm20
tlm15:
        If k = 1 Then
            MessageBox.Show(ml.oyp, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf k = 2 Then
            MessageBox.Show(ml.oyq, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf k = 3 Then
            MessageBox.Show(ml.oyr, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
tlm20:

        For i = 0 To mh.LineCount
            cellname = ""
            If ((mh.CadData(i, 0) = 2) Or (mh.CadData(i, 0) = 5) Or (mh.CadData(i, 0) = 500)) And Val(mh.CadData(i, 5)) = 0 Then cellname = mh.CadData(i, 5)
            ' Only rows with column 8 above 1 qualify, so k is at least 2 when the messages below
            ' are chosen.
            If ((mh.CadData(i, 0) = 2) Or (mh.CadData(i, 0) = 5) Or (mh.CadData(i, 0) = 500)) And _
                                            ((cellname = ml.lnp) Or (cellname = ml.lnq)) And _
                                            (mh.CadData(i, 8) > 1) Then
                k = mh.CadData(i, 8)
                GoTo tlm25
            End If
        Next i
        GoTo tlm30
tlm25:
        ' With k above 1 this empty branch is never taken.
        If k = 1 Then
        ElseIf k = 2 Then
            MessageBox.Show(ml.oys, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf k = 3 Then
            MessageBox.Show(ml.oyt, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
tlm30:

        '換気口があるかのチェック
        For i = 0 To mh.LineCount
            cellname = ""
            If ((mh.CadData(i, 0) = 2) Or (mh.CadData(i, 0) = 5) Or (mh.CadData(i, 0) = 500)) And Val(mh.CadData(i, 5)) = 0 Then cellname = mh.CadData(i, 5)
            ' This scan accepts only rows with column 8 equal to 1, so only the k = 1 message can
            ' follow.
            If ((mh.CadData(i, 0) = 2) Or (mh.CadData(i, 0) = 5) Or (mh.CadData(i, 0) = 500)) And _
                                            (cellname = ml.kfz) And _
                                            (mh.CadData(i, 8) = 1) Then
                k = mh.CadData(i, 8)
                GoTo tlm40
            End If
        Next i
        ' Nothing matched, so the method ends without the last warning.
        Exit Sub
tlm40:
        If k = 1 Then
            MessageBox.Show(ml.oyu, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

End Class
