' Handles the column-load calculation on the maincad form: one button handler checks inputs, works
' out roof-area and slope factors, roof, solar and snow loads, floor live loads, and per-floor
' wall, insulation, opening and inner-wall loads, writing each result into labels and text boxes.
' In the branch taken when ma.mh.屋根軒勾配Chk is true, the factors are written to labels as rounded
' text and later read back from those labels, so the order of steps matters. The two TextChanged
' handlers blank a floor's three wall-based result labels whenever that floor's height text
' changes. Wall results therefore stay blank until the button is pressed again.
Partial Public Class maincad
    Inherits Form

    Private Sub Button柱負担計算1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button柱負担計算1.Click
        Dim valA As Single = 0
        Dim valB As Single = 0
        Dim loadVal As Single = 0
        Dim adjVal As Single = 0
        Dim short1 As Single = 0
        Dim long1 As Single = 0
        Dim short2 As Single = 0
        Dim long2 As Single = 0
        Dim ratio As Single = 0

        ' HozonCHK is set before ma.mh.柱負担検討4 runs, and Text柱負担Z is read only after that call
        ' returns.
        ma.mh.HozonCHK = True
        ma.mh.柱負担検討4()

        ' A value below 1, including empty or non-numeric text, shows a message and is replaced by
        ' "18" before formatting. Any value above 1 is then shown in red.
        If Val(Text柱負担Z.Text) < 1 Then
            MessageBox.Show("柱の径級にそぐわない強度を選択してます", "確認", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Text柱負担Z.Text = "18"
        End If

        Text柱負担Z.Text = Format(Val(Text柱負担Z.Text), "0.0")

        If Val(Text柱負担Z.Text) > 1 Then
            Text柱負担Z.ForeColor = Color.Red
            Label461.ForeColor = Color.Red
        Else
            Text柱負担Z.ForeColor = Color.Black
            Label461.ForeColor = Color.Black
        End If

        ' The factor-based roof path runs only when this flag is set. Otherwise fixed roof and
        ' solar values are written and no factors are computed.
        If ma.mh.屋根軒勾配Chk = True Then
            If Val(Text柱負担１階短辺.Text) = 0 Or Val(Text柱負担１階長辺.Text) = 0 Then
                MessageBox.Show("屋根軒勾配を検討する場合は必ず短辺、長辺両方の入力が必要です", "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' Each OK/Cancel prompt ends the handler on Cancel. Nothing after it runs, and outputs
            ' keep their previous values.
            If Val(Text建物軒出.Text) = 0 And Val(Text建物屋根勾配.Text) = 0 Then
                If MessageBox.Show("軒勾配可を選択されてます、よろしいですか", "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then Exit Sub
            End If
            If Val(Text建物軒出.Text) > 1 Then
                If MessageBox.Show("軒勾配可ではない軒出寸法です、よろしいですか", "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then Exit Sub
            End If
            If Val(Text建物屋根勾配.Text) > 0 And Val(Text建物屋根勾配.Text) < 1 Then
                If MessageBox.Show("軒勾配可ではない屋根勾配です、よろしいですか", "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then Exit Sub
            End If
            If ma.mh.Kaidate = 1 And Val(Text建物最高高軒高.Text) = 0 Then
                If MessageBox.Show("最高高さの軒高が未入力ですが、2/2計算してよろしければ【OK】を押して下さい", "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then Exit Sub
            End If
            If ma.mh.Kaidate = 1 And Val(Text建物最高高軒高.Text) > 5 Then
                If MessageBox.Show("最高高さが5mを超えているようですが、よろしいですか", "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then Exit Sub
            End If

            If Check屋根面積割増補正.Checked = True Then

                If Val(Text柱負担１階床面積.Text) = 0 Then
                    MessageBox.Show("柱負担の１階床面積の入力をしてください", "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                ElseIf Val(Text屋根面積割増補正.Text) = 0 Then
                    MessageBox.Show("屋根面積割増補正にの床面積記入してください", "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

            End If

            ' valA holds half the eave height only for this label. It is overwritten with the eave
            ' projection straight after.
            valA = Val(Text建物最高高軒高.Text) / 2
            Label建物計算高.Text = "躯体計算高さは、軒高の２/２で " & (valA) & " ｍとなります"

            short1 = Val(Text柱負担１階短辺.Text)
            long1 = Val(Text柱負担１階長辺.Text)

            valA = Val(Text建物軒出.Text)
            valB = Val(Text建物屋根勾配.Text)

            ' adjVal is the length of a slope rising valB over a run of 10, divided by 10. For
            ' example, valB = 4 gives √116 / 10 ≈ 1.077. It is set only when valB > 0, and the
            ' code reads it only under the same condition.
            If valB > 0 Then
                adjVal = Math.Sqrt(Math.Pow(valB, 2) + 100) / 10
                If valA > 0 Then
                    ' The area ratio grows both plan sides by two eave projections. For example, 6
                    ' × 8 with valA = 0.6 gives 7.2 × 9.2 / 48 = 1.380.
                    ratio = (((short1) + (valA * 2)) * ((long1) + (valA * 2))) / ((short1) * (long1))
                    ' Fix(x·1000 + 0.9)/1000 rounds up to three decimals unless the fourth-place
                    ' remainder is at most 0.1. For example, 1.48626 becomes 1487.16, then 1487,
                    ' then 1.487.
                    Label屋根軒出係数2.Text = Format(Fix(ratio * 1000 + 0.9) / 1000, "0.000")
                    ' The eave-only ratio has already been shown in Label屋根軒出係数2. ratio is now
                    ' recomputed with the slope factor for Label屋根面積割増係数, for example 1.38 × 1.077
                    ' ≈ 1.487.
                    ratio = (((short1) + (valA * 2)) * ((long1) + (valA * 2))) * adjVal / ((short1) * (long1))
                Else
                    ratio = adjVal
                    Label屋根軒出係数2.Text = "可"
                End If
                Label屋根面積割増係数.Text = Format(Fix(ratio * 1000 + 0.9) / 1000, "0.000")
            Else
                If valA > 0 Then
                    ratio = (((short1) + (valA * 2)) * ((long1) + (valA * 2))) / ((short1) * (long1))
                    Label屋根面積割増係数.Text = Format(Fix(ratio * 1000 + 0.9) / 1000, "0.000")
                Else
                    Label屋根面積割増係数.Text = "可"
                End If
                Label屋根軒出係数2.Text = "可"
            End If

            '屋根面積割増補正を算出する
            If Check屋根面積割増補正.Checked = True Then
                If valB > 0 Then
                    ' Label1 scales the entered correction area by the slope factor and Label2
                    ' uses it unscaled. Both are divided by the first-floor area, which the
                    ' earlier check forced to be non-zero.
                    ratio = (Val(Text屋根面積割増補正.Text) * adjVal) / Val(Text柱負担１階床面積.Text)
                    Label屋根面積割増補正1.Text = Format(Fix(ratio * 1000 + 0.9) / 1000, "0.000")
                    ratio = (Val(Text屋根面積割増補正.Text)) / Val(Text柱負担１階床面積.Text)
                    Label屋根面積割増補正2.Text = Format(Fix(ratio * 1000 + 0.9) / 1000, "0.000")
                Else
                    Label屋根面積割増補正1.Text = "可"
                    Label屋根面積割増補正2.Text = "可"
                End If
            End If

            '雪の屋根荷重是正
            If Radio枠組壁工法.Checked = True And Radio積雪有.Checked = True Then
                ' This reads back the rounded label text, not the unrounded ratio. A label holding
                ' "可" counts as 1.
                ratio = Val(Label屋根面積割増係数.Text)
                If Label屋根面積割増係数.Text = "可" Then ratio = 1
                ' The snow load is thickness × 100 × unit load × 0.35 × ratio, rounded up the same
                ' way. For example, 1 × 100 × 20 × 0.35 × 1 = 700.
                valA = Fix(((Val(Text積雪厚.Text) * 100)) * Val(Text積雪単位荷重.Text) * 0.35 * ratio + 0.9)
                Label屋根積雪荷重2.Text = (valA)
            End If

            ' An empty spec ends the handler here, so no loads below are updated. Spec text
            ' matching none of the three entries leaves loadVal at its initial 0.
            If Combo柱負担屋根仕様.Text = "" Then
                MessageBox.Show("屋根仕様が記入されておりません", "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                loadVal = 0
                Exit Sub
            ElseIf Combo柱負担屋根仕様.Text = "軽い屋根（スレート系）" Then
                loadVal = 990
            ElseIf Combo柱負担屋根仕様.Text = "重い屋根（セメント瓦・陶器瓦類）" Then
                loadVal = 740
            ElseIf Combo柱負担屋根仕様.Text = "軽い屋根（木造瓦）" Then
                loadVal = 500
            End If

            ' With the correction box checked, its first label takes the place of the plan-area
            ' factor. Either way the rounded label text is read back, and "可" counts as 1.
            If Check屋根面積割増補正.Checked = True Then
                ratio = Val(Label屋根面積割増補正1.Text)
                If Label屋根面積割増補正1.Text = "可" Then ratio = 1
            Else
                ratio = Val(Label屋根面積割増係数.Text)
                If Label屋根面積割増係数.Text = "可" Then ratio = 1
            End If

            ' A ratio of exactly 1 writes the base load unchanged. Otherwise the load is scaled
            ' and rounded up to a multiple of 10, for example 990 × 1.487 / 10 = 147.2, which
            ' becomes 148 and then 1480.
            If ratio = 1 Then
                Text柱負担屋根荷重.Text = (loadVal)
            Else
                adjVal = Fix(loadVal * ratio / 10 + 0.9) * 10
                Text柱負担屋根荷重.Text = adjVal
            End If

            ' The solar load uses the same ratio as the roof load. When the combo is not "有り", the
            ' solar box is left untouched on this path.
            If Combo柱負担太陽光.Text = "有り" Then
                loadVal = 200
                If ratio = 1 Then
                    Text柱負担太陽Ｐ荷重.Text = loadVal
                Else
                    adjVal = Fix(loadVal * ratio / 10 + 0.9) * 10
                    Text柱負担太陽Ｐ荷重.Text = adjVal
                End If
            End If

        Else
            ' These are fixed strings in full-width digits, with no factor applied. An empty spec
            ' clears the roof load box.
            If Combo柱負担屋根仕様.Text = "" Then
                Text柱負担屋根荷重.Text = ""
            ElseIf Combo柱負担屋根仕様.Text = "軽い屋根（スレート系）" Then
                Text柱負担屋根荷重.Text = "５００"
            ElseIf Combo柱負担屋根仕様.Text = "重い屋根（セメント瓦・陶器瓦類）" Then
                Text柱負担屋根荷重.Text = "７００"
            ElseIf Combo柱負担屋根仕様.Text = "軽い屋根（木造瓦）" Then
                Text柱負担屋根荷重.Text = "３５０"
            End If

            ' Empty and "無" leave the solar box as it was.
            If Combo柱負担太陽光.Text = "" Then
            ElseIf Combo柱負担太陽光.Text = "無し" Then
                Text柱負担太陽Ｐ荷重.Text = "０"
            ElseIf Combo柱負担太陽光.Text = "有り" Then
                Text柱負担太陽Ｐ荷重.Text = "２００"
            ElseIf Combo柱負担太陽光.Text = "無" Then
            End If

            ' On this path the snow label is always cleared. The message shown depends on the
            ' construction and snow radio buttons and on TaiSinTokyu.
            If Radio枠組壁工法.Checked = True And Radio積雪有.Checked = True Then
                MessageBox.Show("雪対策をした場合は、架構方式ボタンを「軸組構法」" & vbCrLf & "積雪有りボタンを「半成」にしてください", "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Label屋根積雪荷重2.Text = ""
            Else
                If Radio軸組工法.Checked = True And Radio積雪有.Checked = True And ma.mh.TaiSinTokyu > 1 Then
                    MessageBox.Show("雪対策をした場合は、屋根仕様を地震用に設定した後、雪用に切り替えしてください", "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
                Label屋根積雪荷重2.Text = ""
            End If

        End If

        ' The floor live-load boxes get one fixed pair of values or the other, depending only on
        ' this flag.
        If ma.mh.建物用途Chk = True Then
            Text柱負担床積載1.Text = "２００"
            Text柱負担床積載2.Text = "５００"
        Else
            '居室及び準居室以外
            Text柱負担床積載1.Text = "１３０"
            Text柱負担床積載2.Text = "１８０"
        End If

        ' Reformatting the inputs here changes the text the wall calculations below read back.
        ' Reformatting the height boxes also fires their TextChanged handlers, which clear the
        ' wall labels before they are recomputed.
        Text柱負担せん断力.Text = Format(Val(Text柱負担せん断力.Text), "0.000")

        If Check屋根面積割増補正.Checked = True Then
            Text屋根面積割増補正.Text = Format(Val(Text屋根面積割増補正.Text), "0.0")
        End If

        Text柱負担１階階高.Text = Format(Val(Text柱負担１階階高.Text), "0.000")
        Text柱負担１階床面積.Text = Format(Val(Text柱負担１階床面積.Text), "0.0")
        Text柱負担１階短辺.Text = Format(Val(Text柱負担１階短辺.Text), "0.000")
        Text柱負担１階長辺.Text = Format(Val(Text柱負担１階長辺.Text), "0.000")

        ' For other values of Kaidate, the second-floor boxes are emptied. The second-floor wall,
        ' insulation and opening labels then come out blank because their height reads as 0.
        If ma.mh.Kaidate = 1 Then
            Text柱負担２階階高.Text = Format(Val(Text柱負担２階階高.Text), "0.000")
            Text柱負担２階床面積.Text = Format(Val(Text柱負担２階床面積.Text), "0.0")
        Else
            Text柱負担２階階高.Text = ""
            Text柱負担２階床面積.Text = ""
            Text柱負担２階短辺.Text = ""
            Text柱負担２階長辺.Text = ""
        End If

        ' ratio is reused here as the opening fraction, for example 20 becomes 0.2. Wall and
        ' insulation loads use the solid share (1 − ratio), and opening loads use ratio.
        ratio = Val(Text柱負担外壁開口率.Text) / 100
        '外壁の重さ

        If Val(Text柱負担外壁荷重.Text) = 0 Then
            Label柱負担外壁荷重１階.Text = ""
            Label柱負担外壁荷重２階.Text = ""
        Else
            ' With 計算ツールChk set, the divisor is the first-floor plan short × long instead of the
            ' entered floor area, so the floor-area check applies only when it is clear.
            If Val(Text柱負担１階階高.Text) = 0 Or (ma.mh.計算ツールChk = False And Val(Text柱負担１階床面積.Text) = 0) Then
                Label柱負担外壁荷重１階.Text = ""
            Else
                valA = Val(Text柱負担外壁荷重.Text)
                valB = Val(Text柱負担１階階高.Text)
                short1 = Val(Text柱負担１階短辺.Text)
                long1 = Val(Text柱負担１階長辺.Text)
                If ma.mh.計算ツールChk = True Then
                    ' The load per area is unit load × perimeter × height × solid share. For
                    ' example, 600 × (6·2·2.8 + 8·2·2.8) × 0.8 / 48 = 784.
                    loadVal = valA * (((short1) * 2 * valB) + ((long1) * 2 * valB)) * (1 - ratio) / ((short1) * (long1))
                Else
                    loadVal = (valA * (((short1) * 2 * valB) + ((long1) * 2 * valB)) * (1 - ratio)) / Val(Text柱負担１階床面積.Text)
                End If
                ' Fix(x/10 + 0.99) × 10 rounds up to the next multiple of 10 unless the remainder
                ' is under 0.1. For example, 784 gives 79.39, then 79, then 790.
                Label柱負担外壁荷重１階.Text = Fix((loadVal) / 10 + 0.99) * 10
            End If
            If Val(Text柱負担２階階高.Text) = 0 Or (ma.mh.計算ツールChk = False And Val(Text柱負担２階床面積.Text) = 0) Then
                Label柱負担外壁荷重２階.Text = ""
            Else
                valA = Val(Text柱負担外壁荷重.Text)
                valB = Val(Text柱負担２階階高.Text)
                short1 = Val(Text柱負担１階短辺.Text)
                long1 = Val(Text柱負担１階長辺.Text)
                short2 = Val(Text柱負担２階短辺.Text)
                long2 = Val(Text柱負担２階長辺.Text)
                If ma.mh.計算ツールChk = True Then
                    ' With 計算ツールChk set, the second floor also uses the first-floor short and long
                    ' sides for both perimeter and divisor. The second-floor sides are used only
                    ' when it is clear.
                    loadVal = valA * (((short1) * 2 * valB) + ((long1) * 2 * valB)) * (1 - ratio) / ((short1) * (long1))
                Else
                    loadVal = valA * (((short2) * 2 * valB) + ((long2) * 2 * valB)) * (1 - ratio) / Val(Text柱負担２階床面積.Text)
                End If
                Label柱負担外壁荷重２階.Text = Fix((loadVal) / 10 + 0.99) * 10
            End If
        End If

        If Val(Text柱負担壁断熱荷重.Text) = 0 Then
            Label柱負担壁断熱荷重１階.Text = ""
            Label柱負担壁断熱荷重２階.Text = ""
        Else
            ' Insulation loads follow the same per-floor rules and rounding as the exterior wall
            ' loads, including the solid share.
            If Val(Text柱負担１階階高.Text) = 0 Or (ma.mh.計算ツールChk = False And Val(Text柱負担１階床面積.Text) = 0) Then
                Label柱負担壁断熱荷重１階.Text = ""
            Else
                valA = Val(Text柱負担壁断熱荷重.Text)
                valB = Val(Text柱負担１階階高.Text)
                short1 = Val(Text柱負担１階短辺.Text)
                long1 = Val(Text柱負担１階長辺.Text)
                If ma.mh.計算ツールChk = True Then
                    loadVal = valA * (((short1) * 2 * valB) + ((long1) * 2 * valB)) * (1 - ratio) / ((short1) * (long1))
                Else
                    loadVal = (valA * (((short1) * 2 * valB) + ((long1) * 2 * valB)) * (1 - ratio)) / Val(Text柱負担１階床面積.Text)
                End If
                Label柱負担壁断熱荷重１階.Text = Fix((loadVal) / 10 + 0.99) * 10
            End If
            If Val(Text柱負担２階階高.Text) = 0 Or (ma.mh.計算ツールChk = False And Val(Text柱負担２階床面積.Text) = 0) Then
                Label柱負担壁断熱荷重２階.Text = ""
            Else
                valA = Val(Text柱負担壁断熱荷重.Text)
                valB = Val(Text柱負担２階階高.Text)
                short1 = Val(Text柱負担１階短辺.Text)
                long1 = Val(Text柱負担１階長辺.Text)
                short2 = Val(Text柱負担２階短辺.Text)
                long2 = Val(Text柱負担２階長辺.Text)
                If ma.mh.計算ツールChk = True Then
                    loadVal = valA * (((short1) * 2 * valB) + ((long1) * 2 * valB)) * (1 - ratio) / ((short1) * (long1))
                Else
                    loadVal = (valA * (((short2) * 2 * valB) + ((long2) * 2 * valB)) * (1 - ratio)) / Val(Text柱負担２階床面積.Text)
                End If
                Label柱負担壁断熱荷重２階.Text = Fix((loadVal) / 10 + 0.99) * 10
            End If
        End If

        If Val(Text柱負担開口部荷重.Text) = 0 Then
            Label柱負担開口部荷重１階.Text = ""
            Label柱負担開口部荷重２階.Text = ""
        Else
            If Val(Text柱負担１階階高.Text) = 0 Or (ma.mh.計算ツールChk = False And Val(Text柱負担１階床面積.Text) = 0) Then
                Label柱負担開口部荷重１階.Text = ""
            Else
                valA = Val(Text柱負担開口部荷重.Text)
                valB = Val(Text柱負担１階階高.Text)
                short1 = Val(Text柱負担１階短辺.Text)
                long1 = Val(Text柱負担１階長辺.Text)
                If ma.mh.計算ツールChk = True Then
                    ' Opening loads take the opening share ratio rather than the solid share, with
                    ' the same divisor choice and rounding.
                    loadVal = valA * (((short1) * 2 * valB) + ((long1) * 2 * valB)) * ratio / ((short1) * (long1))
                Else
                    loadVal = (valA * (((short1) * 2 * valB) + ((long1) * 2 * valB)) * ratio) / Val(Text柱負担１階床面積.Text)
                End If
                Label柱負担開口部荷重１階.Text = Fix((loadVal) / 10 + 0.99) * 10
            End If
            If Val(Text柱負担２階階高.Text) = 0 Or (ma.mh.計算ツールChk = False And Val(Text柱負担２階床面積.Text) = 0) Then
                Label柱負担開口部荷重２階.Text = ""
            Else
                valA = Val(Text柱負担開口部荷重.Text)
                valB = Val(Text柱負担２階階高.Text)
                short1 = Val(Text柱負担１階短辺.Text)
                long1 = Val(Text柱負担１階長辺.Text)
                short2 = Val(Text柱負担２階短辺.Text)
                long2 = Val(Text柱負担２階長辺.Text)
                If ma.mh.計算ツールChk = True Then
                    loadVal = valA * (((short1) * 2 * valB) + ((long1) * 2 * valB)) * ratio / ((short1) * (long1))
                Else
                    loadVal = (valA * (((short2) * 2 * valB) + ((long2) * 2 * valB)) * ratio) / Val(Text柱負担２階床面積.Text)
                End If
                Label柱負担開口部荷重２階.Text = Fix((loadVal) / 10 + 0.99) * 10
            End If
        End If

        '内壁の重さ
        If Val(Text柱負担１階階高.Text) = 0 Then
            Label柱負担内壁荷重１階.Text = ""
        Else
            ' The inner-wall load is scaled by height / 2.8 and rounded up to a whole number. For
            ' example, 100 at 3.0 gives 107.1 + 0.9, which becomes 108.
            Label柱負担内壁荷重１階.Text = Fix((Val(Text柱負担内壁荷重.Text) * Val(Text柱負担１階階高.Text)) / 2.8 + 0.9)
        End If
        ' When Kaidate is not 1, the second-floor inner-wall label keeps its previous text.
        If ma.mh.Kaidate = 1 Then
            If Val(Text柱負担２階階高.Text) = 0 Then
                Label柱負担内壁荷重２階.Text = ""
            Else
                Label柱負担内壁荷重２階.Text = Fix((Val(Text柱負担内壁荷重.Text) * Val(Text柱負担２階階高.Text)) / 2.8 + 0.9)
            End If
        End If

        ' Any roof spec containing "地震用" selects the heavy-roof radio button, and anything else,
        ' including empty, selects the light one.
        If InStr(Combo柱負担屋根仕様.Text, "地震用") > 0 Then
            Radio重い屋根建物.Checked = True
        Else
            Radio軽い屋根建物.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Editing the first-floor height blanks its wall, insulation and opening results so stale
    ''' values are not shown. The inner-wall label is not cleared.
    ''' </summary>
    Private Sub Text柱負担１階階高_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text柱負担１階階高.TextChanged
        Label柱負担外壁荷重１階.Text = ""
        Label柱負担壁断熱荷重１階.Text = ""
        Label柱負担開口部荷重１階.Text = ""
    End Sub

    ''' <summary>
    ''' This mirrors the first-floor handler for the second-floor labels.
    ''' </summary>
    Private Sub Text柱負担２階階高_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text柱負担２階階高.TextChanged
        Label柱負担外壁荷重２階.Text = ""
        Label柱負担壁断熱荷重２階.Text = ""
        Label柱負担開口部荷重２階.Text = ""
    End Sub

End Class
