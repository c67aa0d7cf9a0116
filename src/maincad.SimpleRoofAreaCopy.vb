' Refreshes the simplified input sheet after the snow depth, snow unit load or floor plan changes.
' The snow section runs first and writes roof and balcony snow loads from the depth and unit-load
' text boxes. Then all previously computed weight, foundation and bearing results are cleared, and
' floor, attic and balcony areas are copied from mh according to mh.Kaidate. Last, unfinished
' groups are tinted when Check簡未計算 is on. AutoCalcRunning stays True from just before the snow
' section until the final line, and every path reaches that line because the jumps only go
' forward.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub Button簡屋根面積複写_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button簡屋根面積複写.Click
        Dim w4 As Single
        Dim f4 As Single = 1.365                'LVL積雪圧密
        Dim f5 As Single = Val(Text積雪厚.Text) '積雪量   
        Dim bi1 As Single
        Dim bi As Single
        Dim L4 As Integer
        Dim j4 As Integer
        Dim kcnt5 As Integer
        Dim ksw5 As Integer
        Dim kcnt4 As Integer
        Dim ksw4 As Integer
        Dim n1 As Single
        Dim mn As Single
        Dim n3 As Single
        Dim m3 As Single
        Dim [to] As Single
        Dim ts As Single

        bi1 = 0
        bi = 0
        n1 = 0
        n3 = 0
        mn = 0
        m3 = 0
        [to] = 0
        ts = 0
        w4 = 0
        L4 = 0
        j4 = 0
        kcnt5 = 0
        ksw5 = 0
        kcnt4 = 0
        ksw4 = 0

        '間口取得
        If mh.MaxWidthX1(2) < mh.MaxWidthX2(2) Then
            ' n1 and mn hold the smaller and larger X bound, so the attic range test further down
            ' works whichever of MaxWidthX1 and MaxWidthX2 is bigger.
            n1 = mh.MaxWidthX1(2)
            mn = mh.MaxWidthX2(2)
        Else
            n1 = mh.MaxWidthX2(2)
            mn = mh.MaxWidthX1(2)
        End If

        ' n3 and m3 do the same for the Y bounds.
        If mh.MaxWidthY1(2) < mh.MaxWidthY2(2) Then
            n3 = mh.MaxWidthY1(2)
            m3 = mh.MaxWidthY2(2)
        Else
            n3 = mh.MaxWidthY2(2)
            m3 = mh.MaxWidthY1(2)
        End If

        ' AutoCalcRunning stays True through every field write below and is set back to False only at the end
        ' of this method.
        AutoCalcRunning = True  '起動中

        ' When the depth is zero and snow is selected, the load and amount fields get ml.lmt and
        ' ml.kfa as text, the same members used elsewhere as format patterns. Either way the jump
        ' to lp0 skips all snow arithmetic.
        If Val(Text積雪厚.Text) = 0 Then
            If Radio積雪有.Checked = True Then
                Text簡Ｒ積雪荷重.Text = ml.lmt
                Text簡１積雪荷重.Text = ml.lmt
                Label簡Ｒ積雪元荷重.Text = ""
                Label簡１積雪元荷重.Text = ""
                Text簡２バ積雪荷重1.Text = ml.lmt
                Text簡２バ積雪荷重2.Text = ml.lmt
                Text簡Ｒ積雪量.Text = ml.kfa
                Text簡１積雪量.Text = ml.kfa
                Text簡２バ積雪量.Text = ml.kfa
            End If
            GoTo lp0
        End If
        ' A zero unit load also jumps to lp0, so the snow fields keep whatever they held before.
        If Val(Text積雪単位荷重.Text) = 0 Then GoTo lp0
        ' [to] and ts come from the correction labels when Check簡易屋根面積割増補正 is on, otherwise from
        ' the coefficient labels. The framing radio button picks [to] and any other setting picks
        ' ts.
        If mh.簡易屋根軒勾配Chk = True Then
            If Check簡易屋根面積割増補正.Checked = True Then
                [to] = Val(Label簡易屋根面積割増補正1.Text)
                ts = Val(Label簡易屋根面積割増補正2.Text)
            Else
                [to] = Val(Label簡易屋根面積割増係数.Text)
                ts = Val(Label簡易屋根軒出係数2.Text)
            End If
            ' Fix(x + 0.9) / 1000 rounds up whenever the fraction of x is at least 0.1. For
            ' example, depth 1, unit load 20 and factor 1.1 give 770, then 770.9, Fix gives 770,
            ' and the result is 0.77.
            If Val(Text積雪厚.Text) = 1 Then
                If Radio枠組壁工法.Checked = True Then
                    w4 = (Fix(100 * Val(Text積雪単位荷重.Text) * 0.35 * [to] + 0.9)) / 1000

                Else
                    w4 = (Fix(100 * Val(Text積雪単位荷重.Text) * 0.35 * ts + 0.9)) / 1000

                End If
                Text簡Ｒ積雪荷重.Text = Format(w4, ml.lmt)
                Text簡１積雪荷重.Text = Format(w4, ml.lmt)
                ' w4 is recomputed without the factor, so the base-load labels and both 2nd-floor
                ' balcony fields show the unadjusted load.
                w4 = (Fix(100 * Val(Text積雪単位荷重.Text) * 0.35 + 0.9)) / 1000
                Label簡Ｒ積雪元荷重.Text = ml.lpv & Format(w4, ml.lmt) & ml.lpw
                Label簡１積雪元荷重.Text = ml.lpv & Format(w4, ml.lmt) & ml.lpw
                Text簡２バ積雪荷重1.Text = Format(w4, ml.lmt)
                Text簡２バ積雪荷重2.Text = Format(w4, ml.lmt)
            ElseIf Val(Text積雪厚.Text) = 2 Then
                If Radio枠組壁工法.Checked = True Then
                    w4 = (Fix(200 * Val(Text積雪単位荷重.Text) * 0.35 * [to] + 0.9)) / 1000

                Else
                    w4 = (Fix(200 * Val(Text積雪単位荷重.Text) * 0.35 * ts + 0.9)) / 1000

                End If
                Text簡Ｒ積雪荷重.Text = Format(w4, ml.lmt)
                Text簡１積雪荷重.Text = Format(w4, ml.lmt)
                w4 = (Fix(200 * Val(Text積雪単位荷重.Text) * 0.35 + 0.9)) / 1000
                Label簡Ｒ積雪元荷重.Text = ml.lpv & Format(w4, ml.lmt) & ml.lpw
                Label簡１積雪元荷重.Text = ml.lpv & Format(w4, ml.lmt) & ml.lpw
                Text簡２バ積雪荷重1.Text = Format(w4, ml.lmt)
                Text簡２バ積雪荷重2.Text = Format(w4, ml.lmt)
            Else
                ' The depth 1 and depth 2 branches match this general formula with the depth
                ' substituted.
                If Radio枠組壁工法.Checked = True Then
                    w4 = (Fix(Val(Text積雪厚.Text) * 100 * Val(Text積雪単位荷重.Text) * 0.35 * [to] + 0.9)) / 1000

                Else
                    w4 = (Fix(Val(Text積雪厚.Text) * 100 * Val(Text積雪単位荷重.Text) * 0.35 * ts + 0.9)) / 1000

                End If
                Text簡Ｒ積雪荷重.Text = Format(w4, ml.lmt)
                Text簡１積雪荷重.Text = Format(w4, ml.lmt)
                w4 = (Fix(Val(Text積雪厚.Text) * 100 * Val(Text積雪単位荷重.Text) * 0.35 + 0.9)) / 1000
                Label簡Ｒ積雪元荷重.Text = ml.lpv & Format(w4, ml.lmt) & ml.lpw
                Label簡１積雪元荷重.Text = ml.lpv & Format(w4, ml.lmt) & ml.lpw
                Text簡２バ積雪荷重1.Text = Format(w4, ml.lmt)
                Text簡２バ積雪荷重2.Text = Format(w4, ml.lmt)
            End If
            ' The amount fields are filled only when snow is selected and blanked otherwise,
            ' independent of the load values above.
            If Radio積雪有.Checked = True Then
                Text簡Ｒ積雪量.Text = Format(Val(Text積雪厚.Text), ml.kfa)
                Text簡１積雪量.Text = Format(Val(Text積雪厚.Text), ml.kfa)
                Text簡２バ積雪量.Text = Format(Val(Text積雪厚.Text), ml.kfa)
            Else
                Text簡Ｒ積雪量.Text = ""
                Text簡１積雪量.Text = ""
                Text簡２バ積雪量.Text = ""
            End If
        Else
            ' Without the eave check, depths 1 and 2 are not rounded and the roof gets a fixed
            ' factor of 1.3. For example, depth 2 and unit load 20 give 1400 / 1000 = 1.4 as the
            ' base load and 1.82 as the roof load.
            If Val(Text積雪厚.Text) = 1 Then
                w4 = (100 * Val(Text積雪単位荷重.Text) * 0.35) / 1000
                Label簡Ｒ積雪元荷重.Text = ml.lpv & Format(w4, ml.lmt) & ml.lpw
                Label簡１積雪元荷重.Text = ml.lpv & Format(w4, ml.lmt) & ml.lpw
                Text簡２バ積雪荷重1.Text = Format(w4, ml.lmt)
                Text簡２バ積雪荷重2.Text = Format(w4, ml.lmt)

                w4 = (100 * Val(Text積雪単位荷重.Text) * 0.35 * 1.3) / 1000
                Text簡Ｒ積雪荷重.Text = Format(w4, ml.lmt)
                Text簡１積雪荷重.Text = Format(w4, ml.lmt)

            ElseIf Val(Text積雪厚.Text) = 2 Then
                w4 = (200 * Val(Text積雪単位荷重.Text) * 0.35) / 1000
                Label簡Ｒ積雪元荷重.Text = ml.lpv & Format(w4, ml.lmt) & ml.lpw
                Label簡１積雪元荷重.Text = ml.lpv & Format(w4, ml.lmt) & ml.lpw
                Text簡２バ積雪荷重1.Text = Format(w4, ml.lmt)
                Text簡２バ積雪荷重2.Text = Format(w4, ml.lmt)

                w4 = (200 * Val(Text積雪単位荷重.Text) * 0.35 * 1.3) / 1000
                Text簡Ｒ積雪荷重.Text = Format(w4, ml.lmt)
                Text簡１積雪荷重.Text = Format(w4, ml.lmt)

            Else
                ' Other depths use the same 1.3 factor but round up through Fix(x + 0.9), as in
                ' the eave branch.
                w4 = (Fix(Val(Text積雪厚.Text) * 100 * Val(Text積雪単位荷重.Text) * 0.35 + 0.9)) / 1000
                Label簡Ｒ積雪元荷重.Text = ml.lpv & Format(w4, ml.lmt) & ml.lpw
                Label簡１積雪元荷重.Text = ml.lpv & Format(w4, ml.lmt) & ml.lpw
                Text簡２バ積雪荷重1.Text = Format(w4, ml.lmt)
                Text簡２バ積雪荷重2.Text = Format(w4, ml.lmt)

                w4 = (Fix(Val(Text積雪厚.Text) * 100 * Val(Text積雪単位荷重.Text) * 0.35 * 1.3 + 0.9)) / 1000
                Text簡Ｒ積雪荷重.Text = Format(w4, ml.lmt)
                Text簡１積雪荷重.Text = Format(w4, ml.lmt)

            End If
            If Radio積雪有.Checked = True Then
                Text簡Ｒ積雪量.Text = Format(Val(Text積雪厚.Text), ml.kfa)
                Text簡１積雪量.Text = Format(Val(Text積雪厚.Text), ml.kfa)
                Text簡２バ積雪量.Text = Format(Val(Text積雪厚.Text), ml.kfa)
            Else
                Text簡Ｒ積雪量.Text = ""
                Text簡１積雪量.Text = ""
                Text簡２バ積雪量.Text = ""
            End If
        End If
' Every path reaches lp0, so weights derived from old areas never survive a recopy. Later steps
' read these cleared labels.
lp0:
        Label簡Ｒ屋根重量.Text = ""
        Label簡Ｒ小屋長重量.Text = ""
        Label簡Ｒ小屋地重量.Text = ""
        Label簡２壁重量.Text = ""
        Label簡２床長重量.Text = ""
        Label簡２床地重量.Text = ""
        Label簡２バ長重量.Text = ""
        Label簡２バ地重量.Text = ""
        Label簡１屋根重量.Text = ""
        Label簡１小屋長重量.Text = ""
        Label簡１小屋地重量.Text = ""
        Label簡１壁重量.Text = ""
        Label簡１床長重量.Text = ""
        Label簡１床地重量.Text = ""
        Text簡ベタ基礎外立長.Text = ""
        Text簡ベタ基礎内立長.Text = ""
        Text簡ベタ基礎面.Text = ""
        Text簡ベタ基礎外立重.Text = ""
        Text簡ベタ基礎外立重下.Text = ""
        Text簡ベタ基礎内立重.Text = ""
        Text簡ベタ基礎重.Text = ""
        Text簡ベタ基礎立上り重量計.Text = ""
        Text簡ベタ基礎合計重量.Text = ""

        ' A Kaidate of 0 uses the single-floor area. Rounding up to 0.01 turns 35.234 into 3524.3
        ' after scaling, which Fix and the division make 35.24. The jump to lp3 leaves the balcony
        ' area untouched.
        If mh.Kaidate = 0 Then
            '屋根
            bi = mh.重床面積(1)
            bi = Fix(bi * 100 + 0.9) / 100
            Text簡Ｒ屋根面積.Text = Format(bi, ml.kfa)
            Text簡２壁床面積.Text = Format(bi, ml.kfa)
            Text簡２床面積.Text = Format(bi, ml.kfa)
            Text簡ベタ基礎面.Text = Format(bi, ml.kfa)
            Text簡地耐力床面1.Text = Format(bi, ml.kfa)

            '小屋長
            bi = mh.重小屋裏面積(1)
            bi = Fix(bi * 100 + 0.9) / 100
            Text簡Ｒ小屋面積.Text = Format(bi, ml.kfa)
            GoTo lp3
        End If

        ' For a Kaidate of 1, the roof and 2nd floor use index 2 and the 1st floor uses index 1.
        ' The 1st-floor roof is the part of the 1st floor not covered by the 2nd. A value other
        ' than 0 or 1 skips both area blocks.
        If mh.Kaidate = 1 Then
            '屋根
            bi1 = mh.重床面積(2)
            bi1 = Fix(bi1 * 100 + 0.9) / 100
            Text簡Ｒ屋根面積.Text = Format(bi1, ml.kfa)
            Text簡２壁床面積.Text = Format(bi1, ml.kfa)
            Text簡２床面積.Text = Format(bi1, ml.kfa)
            Text簡地耐力床面2.Text = Format(bi1, ml.kfa)
            '１階面積
            bi = mh.重床面積(1)
            bi = Fix(bi * 100 + 0.9) / 100
            Text簡１壁床面積.Text = Format(bi, ml.kfa)
            Text簡１床面積.Text = Format(bi, ml.kfa)
            Text簡ベタ基礎面.Text = Format(bi, ml.kfa)
            Text簡地耐力床面1.Text = Format(bi, ml.kfa)
            If bi - bi1 > 0 Then
                Text簡１屋根面積.Text = Format(bi - bi1, ml.kfa)
            Else
                ' When the 2nd floor is as large as the 1st or larger, the field gets ml.kfa as
                ' text instead of a number.
                Text簡１屋根面積.Text = ml.kfa
            End If
            '小屋長
            bi = mh.重小屋裏面積(2)
            bi = Fix(bi * 100 + 0.9) / 100
            Text簡Ｒ小屋面積.Text = Format(bi, ml.kfa)
            '小屋地
            If mh.重小屋裏面積(1) > 0 Then
                ksw4 = 0
                ksw5 = 0
                Dim max As Integer = mh.Kaku4Count
                ' For each group j4, lines with column 0 = 10, column 8 = 1, column 9 = j4 and
                ' column 15 not 1 are counted. ksw4 rises once for each group reaching four such
                ' lines. ksw5 rises once for each group reaching four whose both endpoints lie
                ' inside the bounds. Testing for exactly 4 keeps a group from being counted twice.
                ' Each kcnt5 step comes with a kcnt4 step, so ksw5 never exceeds ksw4.
                For j4 = 1 To max
                    kcnt5 = 0
                    kcnt4 = 0
                    For L4 = 1 To mh.LineCount
                        If mh.CadData(L4, 0) = 10 And mh.CadData(L4, 8) = 1 And mh.CadData(L4, 9) = j4 Then
                            If mh.CadData(L4, 15) <> 1 Then
                                kcnt4 = kcnt4 + 1
                                If kcnt4 = 4 Then
                                    ksw4 = ksw4 + 1
                                End If
                                If n1 <= mh.CadData(L4, 1) And mh.CadData(L4, 1) <= mn And n1 <= mh.CadData(L4, 3) And mh.CadData(L4, 3) <= mn Then
                                    If n3 <= mh.CadData(L4, 2) And mh.CadData(L4, 2) <= m3 And n3 <= mh.CadData(L4, 4) And mh.CadData(L4, 4) <= m3 Then
                                        kcnt5 = kcnt5 + 1
                                        If kcnt5 = 4 Then
                                            ksw5 = ksw5 + 1
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                Next
                ' Both attic fields are blanked first, so at most one of them holds the area after
                ' the branches below.
                Text簡１小屋面積.Text = ""
                Text簡１小屋面積2.Text = ""
                ' Equal counts, including both zero, send the area to Text簡１小屋面積2. Unequal counts
                ' send it to Text簡１小屋面積, with a different message depending on whether ksw5 is
                ' positive.
                If ksw4 = ksw5 Then
                    MessageBox.Show(ml.nfs, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    bi = mh.重小屋裏面積(1)
                    bi = Fix(bi * 100 + 0.9) / 100
                    Text簡１小屋面積2.Text = Format(bi, ml.kfa)
                ElseIf ksw4 > 0 And ksw5 > 0 Then
                    MessageBox.Show(ml.nft, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    bi = mh.重小屋裏面積(1)
                    bi = Fix(bi * 100 + 0.9) / 100
                    Text簡１小屋面積.Text = Format(bi, ml.kfa)
                ElseIf ksw4 > 0 And ksw5 = 0 Then
                    MessageBox.Show(ml.nfu, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    bi = mh.重小屋裏面積(1)
                    bi = Fix(bi * 100 + 0.9) / 100
                    Text簡１小屋面積.Text = Format(bi, ml.kfa)
                ElseIf ksw4 = 0 AndAlso mh.重小屋裏面積(1) = 0 Then
                    MessageBox.Show(ml.nfv, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If
            End If
            ' Only the Kaidate 1 path sets the balcony area, taken from index 1.
            bi = mh.重ＢＡＬ面積(1)
            bi = Fix(bi * 100 + 0.9) / 100
            Text簡２バ面積.Text = Format(bi, ml.kfa)
        End If

' lp3 clears all bearing-capacity outputs on both area paths, so they must be recalculated after
' any copy.
lp3:
        Text簡地耐力重量1.Text = ""
        Text簡地耐力重量2.Text = ""
        Text簡地耐力重量4.Text = ""
        Text簡地耐力重量0.Text = ""
        Text簡地耐力重量計.Text = ""
        Text簡地耐力平家.Text = ""
        Text簡地耐力その他.Text = ""
        Text簡地耐力上屋平家.Text = ""
        Text簡地耐力上屋その他.Text = ""
        Text簡地耐力上屋平家無.Text = ""
        Text簡地耐力上屋その他無.Text = ""

lp4:
        ' Every label and text box tested here was cleared earlier in this method, so Val returns
        ' 0 for each. Whenever Check簡未計算 is on, each group below is therefore tinted.
        If Check簡未計算.Checked = True Then
            If Val(Label簡Ｒ屋根重量.Text) = 0 Then
                Group簡Ｒ階屋根.BackColor = Color.FromArgb(230, 255, 230)    '連続時に必要
            End If
            If Val(Label簡２壁重量.Text) = 0 Then
                Group簡２壁.BackColor = Color.FromArgb(230, 255, 230)    '連続時に必要
            End If
            If Val(Label簡２床長重量.Text) = 0 Then
                Group簡２床.BackColor = Color.FromArgb(230, 255, 230)    '連続時に必要
            End If
            If Val(Label簡２バ長重量.Text) = 0 Then
                Group簡２バ.BackColor = Color.FromArgb(230, 255, 230)    '連続時に必要
            End If
            If Val(Label簡１屋根重量.Text) = 0 Then
                Group簡１屋根.BackColor = Color.FromArgb(230, 255, 230)    '連続時に必要
            End If
            If Val(Label簡１壁重量.Text) = 0 Then
                Group簡１壁.BackColor = Color.FromArgb(230, 255, 230)    '連続時に必要
            End If
            If Val(Label簡１床長重量.Text) = 0 Then
                Group簡１床.BackColor = Color.FromArgb(230, 255, 230)    '連続時に必要
            End If
            If Val(Text簡ベタ基礎合計重量.Text) = 0 Then
                Group簡ベタ基礎.BackColor = Color.FromArgb(230, 255, 230)    '連続時に必要
            End If
            ' GroupBox95 is tinted when either of its two totals is zero.
            If Val(Text簡地耐力上屋平家無.Text) = 0 Or Val(Text簡地耐力上屋その他無.Text) = 0 Then
                GroupBox95.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If
        ' Clearing the flag here ends the run on every path, because no branch returns early.
        AutoCalcRunning = False  '起動中終了
    End Sub

End Class
