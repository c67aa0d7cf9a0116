' Each handler computes one simplified weight entry on the form from its text boxes and then has
' the form totals re-summed. A typical weight is the area times a per-area load sum. Results go
' through Fix(x * 100 + 0.9) / 100, which rounds up to the next hundredth unless the part below it
' is under a thousandth. The weight handlers first check that the area is non-zero, write the
' formatted results, and reset their group's back color once the weight is positive. The member
' handlers then call ClearJisinResultsForRecalc before SumKanJitairyokuWeights, while the
' foundation handler calls only SumKanJitairyokuWeights.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub Button簡Ｒ屋根重量計算_Click(sender As Object, e As EventArgs) Handles Button簡Ｒ屋根重量計算.Click
        Dim w As Single
        Dim kensu As Single

        ' Val returns 0 for blank or non-numeric text, so an empty area box counts as zero and
        ' stops the calculation below.
        kensu = Val(Text簡Ｒ屋根面積.Text)
        If (Val(Text簡Ｒ屋根面積.Text) = 0) Then
            ' The warning text depends on Kaidate: 0 and 1 each pick a message, and any other
            ' value shows nothing but still exits.
            If (Kaidate = 0) Then
                MessageBox.Show(ml.MSG簡易重量１, ml.CAPTION_ALL, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            ElseIf (Kaidate = 1) Then
                MessageBox.Show(ml.MSG簡易重量２, ml.CAPTION_ALL, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
            Exit Sub
        End If

        If (Val(Text簡Ｒ小屋面積.Text) = 0) Then
            ' Choosing OK continues with a zero area; the second-area block below then blanks its
            ' two labels instead of computing them.
            If (MessageBox.Show(ml.MSG簡易重量３, ml.CAPTION_ALL, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
        End If

        ' For example, loads of 0.6, 0.2, 0.1 and 0.3 sum to 1.2, and an area of 50.5 gives 60.6 *
        ' 100 + 0.9 = 6060.9, so Fix leaves 6060 and the weight shows as 60.60.
        w = Val(Text簡Ｒ屋根荷重.Text) + Val(Text簡Ｒ太陽荷重.Text) + Val(Text簡Ｒ断熱荷重.Text) + Val(Text簡Ｒ積雪荷重.Text)
        Text簡Ｒ荷重合計.Text = Format(w, ml.FORMAT_kN_m2)
        Label簡Ｒ屋根重量.Text = Format(Fix(w * kensu * 100.0! + 0.9) / 100.0!, ml.FORMAT_kN)

        kensu = Val(Text簡Ｒ小屋面積.Text)
        If (Val(Text簡Ｒ小屋面積.Text) > 0) Then
            Text簡Ｒ小屋長荷重計.Text = Format(Val(Text簡Ｒ小屋荷重.Text) + Val(Text簡Ｒ小屋長積載.Text), ml.FORMAT_kN_m2)
            Text簡Ｒ小屋地荷重計.Text = Format(Val(Text簡Ｒ小屋荷重.Text) + Val(Text簡Ｒ小屋地積載.Text), ml.FORMAT_kN_m2)
            ' The combined load is read back from the text box it was just formatted into, so any
            ' rounding applied by ml.FORMAT_kN_m2 carries into the weight.
            Label簡Ｒ小屋長重量.Text = Format(Fix(Val(Text簡Ｒ小屋長荷重計.Text) * kensu * 100.0! + 0.9) / 100.0!, ml.FORMAT_kN)
            Label簡Ｒ小屋地重量.Text = Format(Fix(Val(Text簡Ｒ小屋地荷重計.Text) * kensu * 100.0! + 0.9) / 100.0!, ml.FORMAT_kN)
        Else
            Label簡Ｒ小屋長重量.Text = ""
            Label簡Ｒ小屋地重量.Text = ""
        End If

        ' The group's back color is only ever reset here, never set, and only when the parsed
        ' weight is positive.
        If (Val(Label簡Ｒ屋根重量.Text) > 0) Then Group簡Ｒ階屋根.BackColor = Color.FromKnownColor(KnownColor.Control)

        ' Any stored results are cleared before the weights are summed again.
        Call ClearJisinResultsForRecalc()
        Call SumKanJitairyokuWeights()
    End Sub

    Private Sub Button簡１屋根重量計_Click(sender As Object, e As EventArgs) Handles Button簡１屋根重量計.Click
        Dim w As Single
        Dim kensu As Single

        kensu = Val(Text簡１屋根面積.Text)
        ' The same checks as the handler above, except that a zero area always shows the first
        ' message, whatever Kaidate is.
        If (Val(Text簡１屋根面積.Text) = 0) Then
            MessageBox.Show(ml.MSG簡易重量１, ml.CAPTION_ALL, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Cancel aborts here; OK continues with a zero area, and the area test below then blanks
        ' the two result labels.
        If (Val(Text簡１小屋面積.Text) = 0) Then
            If (MessageBox.Show(ml.MSG簡易重量４, ml.CAPTION_ALL, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
        End If

        w = Val(Text簡１屋根荷重.Text) + Val(Text簡１太陽荷重.Text) + Val(Text簡１断熱荷重.Text) + Val(Text簡１積雪荷重.Text)
        Text簡１荷重合計.Text = Format(w, ml.FORMAT_kN_m2)
        Label簡１屋根重量.Text = Format(Fix(w * kensu * 100.0! + 0.9) / 100.0!, ml.FORMAT_kN)

        kensu = Val(Text簡１小屋面積.Text)
        If (Val(Text簡１小屋面積.Text) > 0) Then
            Text簡１小屋長荷重計.Text = Format(Val(Text簡１小屋荷重.Text) + Val(Text簡１小屋長積載.Text), ml.FORMAT_kN_m2)
            Text簡１小屋地荷重計.Text = Format(Val(Text簡１小屋荷重.Text) + Val(Text簡１小屋地積載.Text), ml.FORMAT_kN_m2)
            Label簡１小屋長重量.Text = Format(Fix(Val(Text簡１小屋長荷重計.Text) * kensu * 100.0! + 0.9) / 100.0!, ml.FORMAT_kN)
            Label簡１小屋地重量.Text = Format(Fix(Val(Text簡１小屋地荷重計.Text) * kensu * 100.0! + 0.9) / 100.0!, ml.FORMAT_kN)
        Else
            Label簡１小屋長重量.Text = ""
            Label簡１小屋地重量.Text = ""
        End If

        If (Val(Label簡１屋根重量.Text) > 0) Then Group簡１屋根.BackColor = Color.FromKnownColor(KnownColor.Control)

        Call ClearJisinResultsForRecalc()
        Call SumKanJitairyokuWeights()
    End Sub

    Private Sub Button簡２壁重量計_Click(sender As Object, e As EventArgs) Handles Button簡２壁重量計.Click
        Dim w1 As Single
        Dim w2 As Single
        Dim kensu As Single

        Dim w3 As Single

        ' w2 is initialised but takes no part in the result.
        kensu = Val(Text簡２壁床面積.Text)
        w1 = 0.0
        w2 = 0.0
        w3 = 0.0

        If (Val(Text簡２壁床面積.Text) = 0) Then
            If (Kaidate = 0) Then
                MessageBox.Show(ml.MSG簡易重量１, ml.CAPTION_ALL, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            ElseIf (Kaidate = 1) Then
                MessageBox.Show(ml.MSG簡易重量２, ml.CAPTION_ALL, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
            Exit Sub
        Else
            ' The two loads are divided by 1000 and the Single is written to the text box by
            ' implicit conversion, without the format used elsewhere. For example, 700 + 150 gives
            ' 0.85.
            w1 = (Val(Text簡易重量外壁荷重.Text) + Val(Text簡易重量壁断熱荷重.Text)) / 1000.0!
            Text簡軒上壁面積10.Text = w1
            ' A positive value in the second box produces a separate weight. For example, 0.85 *
            ' 12 = 10.2 and Fix(1020.9) / 100 = 10.20. That weight is only displayed and is not
            ' added into the wall weight.
            If (Val(Text簡軒上壁面積11.Text) > 0) Then
                MessageBox.Show(ml.MSG簡易重量１１, ml.MSG簡易重量１２, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                w3 = w1 * Val(Text簡軒上壁面積11.Text)
                w3 = Fix(w3 * 100.0! + 0.9) / 100.0!
                ' The entered value is reformatted in place with the kN format.
                Text簡軒上壁面積11.Text = Format(Val(Text簡軒上壁面積11.Text), ml.FORMAT_kN)
                Text簡軒上壁面積12.Text = Format(w3, ml.FORMAT_kN)
            Else
                Text簡軒上壁面積11.Text = ""
                Text簡軒上壁面積12.Text = ""
            End If

            ' The four per-area wall loads are summed, and the formatted total is parsed back on
            ' the next line to multiply by the area in kensu.
            Text簡２壁荷重計.Text = Format(Val(Text簡２外荷重.Text) + Val(Text簡２内荷重.Text) + Val(Text簡２壁断荷重.Text) + Val(Text簡２壁開荷重.Text), ml.FORMAT_kN_m2)
            Label簡２壁重量.Text = Format(Fix(Val(Text簡２壁荷重計.Text) * kensu * 100.0! + 0.9) / 100.0!, ml.FORMAT_kN)

            If (Val(Label簡２壁重量.Text) > 0) Then Group簡２壁.BackColor = Color.FromKnownColor(KnownColor.Control)

            Call ClearJisinResultsForRecalc()
            Call SumKanJitairyokuWeights()
        End If
    End Sub

    Private Sub Button簡１壁重量計_Click(sender As Object, e As EventArgs) Handles Button簡１壁重量計.Click
        Dim w1 As Single
        Dim w2 As Single
        Dim kensu As Single
        Dim w3 As Single

        kensu = Val(Text簡１壁床面積.Text)
        w1 = 0.0
        w2 = 0.0
        w3 = 0.0

        If (Val(Text簡１壁床面積.Text) = 0) Then
            MessageBox.Show(ml.MSG簡易重量１, ml.CAPTION_ALL, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' This repeats the first wall handler for the second set of boxes, 20 to 22. The zero-area
        ' check is not branched on Kaidate, and the whole calculation runs outside an Else.
        w1 = (Val(Text簡易重量外壁荷重.Text) + Val(Text簡易重量壁断熱荷重.Text)) / 1000.0!
        Text簡軒上壁面積20.Text = w1
        If (Val(Text簡軒上壁面積21.Text) > 0) Then
            MessageBox.Show(ml.MSG簡易重量１１, ml.MSG簡易重量１２, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            w3 = w1 * Val(Text簡軒上壁面積21.Text)
            w3 = Fix(w3 * 100.0! + 0.9) / 100.0!
            Text簡軒上壁面積21.Text = Format(Val(Text簡軒上壁面積21.Text), ml.FORMAT_kN)
            Text簡軒上壁面積22.Text = Format(w3, ml.FORMAT_kN)
        Else
            Text簡軒上壁面積21.Text = ""
            Text簡軒上壁面積22.Text = ""
        End If

        Text簡１壁荷重計.Text = Format(Val(Text簡１外荷重.Text) + Val(Text簡１内荷重.Text) + Val(Text簡１壁断荷重.Text) + Val(Text簡１壁開荷重.Text), ml.FORMAT_kN_m2)
        Label簡１壁重量.Text = Format(Fix(Val(Text簡１壁荷重計.Text) * kensu * 100.0! + 0.9) / 100.0!, ml.FORMAT_kN)

        If (Val(Label簡１壁重量.Text) > 0) Then Group簡１壁.BackColor = Color.FromKnownColor(KnownColor.Control)

        Call ClearJisinResultsForRecalc()
        Call SumKanJitairyokuWeights()
    End Sub

    Private Sub Button簡２床重量計_Click(sender As Object, e As EventArgs) Handles Button簡２床重量計.Click
        Dim menseki As Single
        Dim kensu As Single

        ' Here kensu holds an extra weight term, not an area; menseki holds the area.
        menseki = Val(Text簡２床面積.Text)
        kensu = 0.0

        If (Val(Text簡２床面積.Text) = 0) Then
            If (Kaidate = 0) Then
                MessageBox.Show(ml.MSG簡易重量１, ml.CAPTION_ALL, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            ElseIf (Kaidate = 1) Then
                MessageBox.Show(ml.MSG簡易重量２, ml.CAPTION_ALL, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
            Exit Sub
        Else
            ' The floor load is combined with each of the two load values into the two total
            ' boxes, and each total is later parsed back and multiplied by menseki.
            Text簡２床長荷重計.Text = Format(Val(Text簡２床荷重.Text) + Val(Text簡２床長積載.Text), ml.FORMAT_kN_m2)
            Text簡２床地荷重計.Text = Format(Val(Text簡２床荷重.Text) + Val(Text簡２床地積載.Text), ml.FORMAT_kN_m2)

            ' A positive Text簡１小屋面積2 adds a second area term to both weights, made from its own
            ' load plus the same two load values. For example, (0.5 + 1.8) * 10 = 23 is added
            ' before the rounding step.
            If (Val(Text簡１小屋面積2.Text) > 0) Then
                kensu = (Val(Text簡１小屋荷重2.Text) + Val(Text簡２床長積載.Text)) * Val(Text簡１小屋面積2.Text)
                Label簡２床長重量.Text = Format(Fix((Val(Text簡２床長荷重計.Text) * menseki + kensu) * 100.0! + 0.9) / 100.0!, ml.FORMAT_kN)
                kensu = (Val(Text簡１小屋荷重2.Text) + Val(Text簡２床地積載.Text)) * Val(Text簡１小屋面積2.Text)
                Label簡２床地重量.Text = Format(Fix((Val(Text簡２床地荷重計.Text) * menseki + kensu) * 100.0! + 0.9) / 100.0!, ml.FORMAT_kN)
            Else
                Label簡２床長重量.Text = Format(Fix(Val(Text簡２床長荷重計.Text) * menseki * 100.0! + 0.9) / 100.0!, ml.FORMAT_kN)
                Label簡２床地重量.Text = Format(Fix(Val(Text簡２床地荷重計.Text) * menseki * 100.0! + 0.9) / 100.0!, ml.FORMAT_kN)
            End If

            ' Only the 地 weight decides whether the group color is reset.
            If (Val(Label簡２床地重量.Text) > 0) Then Group簡２床.BackColor = Color.FromKnownColor(KnownColor.Control)

            Call ClearJisinResultsForRecalc()
            Call SumKanJitairyokuWeights()
        End If
    End Sub

    Private Sub Button簡１床重量計_Click(sender As Object, e As EventArgs) Handles Button簡１床重量計.Click
        Dim menseki As Single

        menseki = Val(Text簡１床面積.Text)

        ' A zero area always shows the first message here; no Kaidate branch is made.
        If (Val(Text簡１床面積.Text) = 0) Then
            MessageBox.Show(ml.MSG簡易重量１, ml.CAPTION_ALL, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        Else
            Text簡１床長荷重計.Text = Format(Val(Text簡１床荷重.Text) + Val(Text簡１床長積載.Text), ml.FORMAT_kN_m2)
            Text簡１床地荷重計.Text = Format(Val(Text簡１床荷重.Text) + Val(Text簡１床地積載.Text), ml.FORMAT_kN_m2)

            Label簡１床長重量.Text = Format(Fix(Val(Text簡１床長荷重計.Text) * menseki * 100.0! + 0.9) / 100.0!, ml.FORMAT_kN)
            Label簡１床地重量.Text = Format(Fix(Val(Text簡１床地荷重計.Text) * menseki * 100.0! + 0.9) / 100.0!, ml.FORMAT_kN)

            If (Val(Label簡１床地重量.Text) > 0) Then Group簡１床.BackColor = Color.FromKnownColor(KnownColor.Control)

            Call ClearJisinResultsForRecalc()
            Call SumKanJitairyokuWeights()
        End If
    End Sub

    Private Sub Button簡２バル重量計_Click(sender As Object, e As EventArgs) Handles Button簡２バル重量計.Click
        Dim menseki As Single

        ' A zero area shows a message specific to this entry and stops.
        menseki = Val(Text簡２バ面積.Text)

        If (Val(Text簡２バ面積.Text) = 0) Then
            MessageBox.Show(ml.MSG簡易重量１３, ml.CAPTION_ALL, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        Else
            ' Each of the two totals adds its own snow load field as a third term, unlike the
            ' floor totals.
            Text簡２バ長積荷重計.Text = Format(Val(Text簡２バ荷重.Text) + Val(Text簡２バ長積載.Text) + Val(Text簡２バ積雪荷重1.Text), ml.FORMAT_kN_m2)
            Text簡２バ地積荷重計.Text = Format(Val(Text簡２バ荷重.Text) + Val(Text簡２バ地積載.Text) + Val(Text簡２バ積雪荷重2.Text), ml.FORMAT_kN_m2)

            Label簡２バ長重量.Text = Format(Fix(Val(Text簡２バ長積荷重計.Text) * menseki * 100.0! + 0.9) / 100.0!, ml.FORMAT_kN)
            Label簡２バ地重量.Text = Format(Fix(Val(Text簡２バ地積荷重計.Text) * menseki * 100.0! + 0.9) / 100.0!, ml.FORMAT_kN)

            If (Val(Label簡２バ地重量.Text) > 0) Then Group簡２バ.BackColor = Color.FromKnownColor(KnownColor.Control)

            Call ClearJisinResultsForRecalc()
            Call SumKanJitairyokuWeights()
        End If
    End Sub

    Private Sub Button簡ベタ基礎重量計算_Click(sender As Object, e As EventArgs) Handles Button簡ベタ基礎重量計算.Click
        Dim w As Single

        w = 0.0

        ' Zero outer or inner lengths only ask Yes/No, and answering No aborts. A zero value in
        ' the base area box is the only hard stop, because it has no confirmation.
        If (Val(Text簡ベタ基礎外立長.Text) = 0) Then
            If (MessageBox.Show(ml.MSG簡易重量１４, ml.CAPTION_ALL1, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No) Then Exit Sub
        End If

        If (Val(Text簡ベタ基礎内立長.Text) = 0) Then
            If (MessageBox.Show(ml.MSG簡易重量１５, ml.CAPTION_ALL1, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No) Then Exit Sub
        End If

        If (Val(Text簡ベタ基礎面.Text) = 0) Then
            MessageBox.Show(ml.MSG簡易重量１６, ml.CAPTION_ALL, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The weight is thickness * height * length * unit weight, rounded up to hundredths. For
        ' example, 0.15 * 0.4 * 40 * 24 = 57.6. A zero product leaves the box blank instead of
        ' showing 0.
        w = Val(Text簡ベタ基礎外立厚.Text) * Val(Text簡ベタ基礎外立高.Text) * Val(Text簡ベタ基礎外立長.Text) * Val(Text簡ベタ基礎コン重.Text)
        w = Fix(w * 100.0! + 0.9) / 100.0!
        If (w > 0) Then
            Text簡ベタ基礎外立重.Text = Format(w, ml.FORMAT_kN)
        Else
            Text簡ベタ基礎外立重.Text = ""
        End If

        ' The lower part reuses the outer length field, with its own thickness and height.
        w = Val(Text簡ベタ基礎外立厚下.Text) * Val(Text簡ベタ基礎外立高下.Text) * Val(Text簡ベタ基礎外立長.Text) * Val(Text簡ベタ基礎コン重.Text)
        w = Fix(w * 100.0! + 0.9) / 100.0!
        If (w > 0) Then
            Text簡ベタ基礎外立重下.Text = Format(w, ml.FORMAT_kN)
        Else
            Text簡ベタ基礎外立重下.Text = ""
        End If

        w = Val(Text簡ベタ基礎内立厚.Text) * Val(Text簡ベタ基礎内立高.Text) * Val(Text簡ベタ基礎内立長.Text) * Val(Text簡ベタ基礎コン重.Text)
        w = Fix(w * 100.0! + 0.9) / 100.0!
        If (w > 0) Then
            Text簡ベタ基礎内立重.Text = Format(w, ml.FORMAT_kN)
        Else
            Text簡ベタ基礎内立重.Text = ""
        End If

        ' The slab weight is thickness * area * unit weight, with the same rounding and blanking.
        w = Val(Text簡ベタ基礎厚.Text) * Val(Text簡ベタ基礎面.Text) * Val(Text簡ベタ基礎コン重.Text)
        w = Fix(w * 100.0! + 0.9) / 100.0!
        If (w > 0) Then
            Text簡ベタ基礎重.Text = Format(w, ml.FORMAT_kN)
        Else
            Text簡ベタ基礎重.Text = ""
        End If

        ' The subtotal adds the outer and inner parts but not the lower outer part. It reads the
        ' boxes back, so a blank box counts as 0.
        w = Val(Text簡ベタ基礎外立重.Text) + Val(Text簡ベタ基礎内立重.Text)
        If (w > 0) Then
            Text簡ベタ基礎立上り重量計.Text = Format(w, ml.FORMAT_kN)
        Else
            Text簡ベタ基礎立上り重量計.Text = ""
        End If

        ' The grand total includes all four parts. The same w then controls whether the group's
        ' back color is reset.
        w = Val(Text簡ベタ基礎外立重.Text) + Val(Text簡ベタ基礎外立重下.Text) + Val(Text簡ベタ基礎内立重.Text) + Val(Text簡ベタ基礎重.Text)
        If (w > 0) Then
            Text簡ベタ基礎合計重量.Text = Format(w, ml.FORMAT_kN)
        Else
            Text簡ベタ基礎合計重量.Text = ""
        End If

        If (w > 0) Then Group簡ベタ基礎.BackColor = Color.FromKnownColor(KnownColor.Control)

        ' Unlike the other handlers, no ClearJisinResultsForRecalc call comes before the re-sum
        ' here.
        Call SumKanJitairyokuWeights()
    End Sub

End Class
