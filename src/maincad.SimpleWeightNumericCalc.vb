' Computes load figures on the maincad form when Button簡易重量数値計算 is clicked. It reads numbers from
' text boxes with Val and writes the results back into labels, text boxes and radio buttons. It
' first derives a roof area factor from the plan sides, an eaves value and a roof pitch, and uses
' that factor to scale a base roof load. It then derives per-storey wall, insulation and opening
' loads from storey heights, plan sides and an opening percentage. Later blocks read the labels
' and text boxes that earlier blocks wrote, so the order of the blocks must be kept.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs top to bottom with early Exit Sub on failed checks or a cancelled confirmation.
    ''' Anything written before such an exit stays on the form, and later blocks are not refreshed.
    ''' </summary>
    Private Sub Button簡易重量数値計算_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button簡易重量数値計算.Click
        ' These Singles are reused for unrelated quantities from block to block. Each one starts
        ' at 0. ratio is set from the opening percentage before the wall blocks, and the
        ' insulation and opening blocks still rely on that value.
        Dim inputValue, heightOrPitch, loadValue, workValue, shortSide1, longSide1, shortSide2, longSide2, ratio As Single

        ' The flag is set before any validation, so it is already True even when the method exits
        ' early.
        ma.mh.HozonCHK = True
        ' When the flag is True, roof loads are computed from geometry. Otherwise the Else branch
        ' only copies preset strings from ma.ml into the load boxes.
        If ma.mh.簡易屋根軒勾配Chk Then
            ' Val returns 0 for blank or non-numeric text, so an empty side counts as missing.
            ' Requiring both sides to be nonzero also keeps the divisions by shortSide1 *
            ' longSide1 below from dividing by zero.
            If Val(Text簡易重量１階短辺.Text) = 0 Or Val(Text簡易重量１階長辺.Text) = 0 Then
                MessageBox.Show(ma.ml.ncq(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            ' With both the eaves and pitch values at zero, the user must confirm with OK. Cancel
            ' or close ends the calculation.
            If Val(Text簡易建物軒出.Text) = 0 And Val(Text簡易建物屋根勾配.Text) = 0 Then
                If MessageBox.Show(ma.ml.ncr(), ma.ml.kfm(), MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            End If
            ' An eaves value above 1 is allowed only after an OK confirmation.
            If Val(Text簡易建物軒出.Text) > 1 Then
                If MessageBox.Show(ma.ml.ncs(), ma.ml.kfm(), MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            End If
            ' A pitch strictly between 0 and 1 also needs an OK confirmation. 0 itself and values
            ' of 1 or more pass silently.
            If Val(Text簡易建物屋根勾配.Text) > 0 And Val(Text簡易建物屋根勾配.Text) < 1 Then
                If MessageBox.Show(ma.ml.nct(), ma.ml.kfm(), MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            End If
            If Check簡易屋根面積割増補正.Checked Then
                If Val(Text簡易重量１階床面積.Text) = 0 Then
                    MessageBox.Show(ma.ml.ncu(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                If Val(Text簡易屋根面積割増補正.Text) = 0 Then
                    MessageBox.Show(ma.ml.ncv(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            End If
            shortSide1 = CSng(Val(Text簡易重量１階短辺.Text))
            longSide1 = CSng(Val(Text簡易重量１階長辺.Text))
            inputValue = CSng(Val(Text簡易建物軒出.Text))
            heightOrPitch = CSng(Val(Text簡易建物屋根勾配.Text))
            If heightOrPitch > 0 Then
                ' Slope factor sqrt(h² + 100) / 10. For example, h = 4 gives sqrt(116) / 10 ≈
                ' 1.0770, and h = 0 would give exactly 1.
                workValue = CSng(Math.Sqrt(heightOrPitch ^ 2 + 100) / 10)
                If inputValue > 0 Then
                    ' Area of the plan with each side widened by twice the eaves value, divided by
                    ' the bare plan area. For example, 6 × 8 with eaves 0.5 gives 7 × 9 / 48 =
                    ' 1.3125.
                    ratio = (shortSide1 + inputValue * 2) * (longSide1 + inputValue * 2) / (shortSide1 * longSide1)
                    ' Fix(x * 1000 + 0.9) / 1000 keeps three decimals and rounds up unless the
                    ' fourth-place remainder is below 0.1. So 1.3125 becomes Fix(1313.4) / 1000 =
                    ' 1.313.
                    Label簡易屋根軒出係数2.Text = Format(Fix(ratio * 1000 + 0.9) / 1000, ma.ml.lmt())
                    ratio = (shortSide1 + inputValue * 2) * (longSide1 + inputValue * 2) * workValue / (shortSide1 * longSide1)
                Else
                    ' Without eaves, the combined factor is the slope factor alone.
                    ratio = workValue
                    Label簡易屋根軒出係数2.Text = ma.ml.ncw()
                End If
                Label簡易屋根面積割増係数.Text = Format(Fix(ratio * 1000 + 0.9) / 1000, ma.ml.lmt())
            Else
                ' With zero pitch, only the eaves ratio can change the area. With neither value
                ' set, both labels show the ma.ml.ncw() text instead of a number.
                If inputValue > 0 Then
                    ratio = (shortSide1 + inputValue * 2) * (longSide1 + inputValue * 2) / (shortSide1 * longSide1)
                    Label簡易屋根面積割増係数.Text = Format(Fix(ratio * 1000 + 0.9) / 1000, ma.ml.lmt())
                Else
                    Label簡易屋根面積割増係数.Text = ma.ml.ncw()
                End If
                Label簡易屋根軒出係数2.Text = ma.ml.ncw()
            End If
            If Check簡易屋根面積割増補正.Checked Then
                If heightOrPitch > 0 Then
                    ratio = CSng(Val(Text簡易屋根面積割増補正.Text) * workValue / Val(Text簡易重量１階床面積.Text))
                    Label簡易屋根面積割増補正1.Text = Format(Fix(ratio * 1000 + 0.9) / 1000, ma.ml.lmt())
                    ratio = CSng(Val(Text簡易屋根面積割増補正.Text) / Val(Text簡易重量１階床面積.Text))
                    Label簡易屋根面積割増補正2.Text = Format(Fix(ratio * 1000 + 0.9) / 1000, ma.ml.lmt())
                Else
                    Label簡易屋根面積割増補正1.Text = ma.ml.ncw()
                    Label簡易屋根面積割増補正2.Text = ma.ml.ncw()
                End If
            End If
            ' An empty roof selection aborts here. The factor labels written above keep their new
            ' values, but the roof load is left unchanged.
            If Combo簡易重量屋根仕様.Text = "" Then
                MessageBox.Show(ma.ml.ncx(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                loadValue = 0
                Exit Sub
            End If
            ' The base roof load is picked by matching the combo text against three ma.ml strings.
            ' If none matches, loadValue stays 0.
            If Combo簡易重量屋根仕様.Text = ma.ml.mlu() Then
                loadValue = 990
            ElseIf Combo簡易重量屋根仕様.Text = ma.ml.mlv() Then
                loadValue = 740
            ElseIf Combo簡易重量屋根仕様.Text = ma.ml.mlw() Then
                loadValue = 500
            End If
            ' The factor is read back from the rounded label text, not the unrounded ratio. The
            ' load therefore uses the three-decimal value the user sees.
            If Check簡易屋根面積割増補正.Checked Then
                ratio = CSng(Val(Label簡易屋根面積割増補正1.Text))
            Else
                ratio = CSng(Val(Label簡易屋根面積割増係数.Text))
            End If
            ' A factor of exactly 1 shows the base load unchanged. Otherwise Fix(load * ratio / 10
            ' + 0.9) * 10 rounds up to tens. For example, 990 × 1.414 = 1399.86 gives Fix(140.886)
            ' * 10 = 1400.
            If ratio = 1 Then
                Text簡易重量屋根荷重.Text = CStr(loadValue)
            Else
                workValue = CSng(Fix(loadValue * ratio / 10 + 0.9) * 10)
                Text簡易重量屋根荷重.Text = CStr(workValue)
            End If
            ' Only the ma.ml.mma() option gets an added load: 200, scaled and rounded like the
            ' roof load. For other options the box keeps its previous text.
            If Combo簡易重量太陽光.Text = ma.ml.mma() Then
                loadValue = 200
                If ratio = 1 Then
                    Text簡易重量太陽Ｐ荷重.Text = CStr(loadValue)
                Else
                    workValue = CSng(Fix(loadValue * ratio / 10 + 0.9) * 10)
                    Text簡易重量太陽Ｐ荷重.Text = CStr(workValue)
                End If
            End If
        Else
            ' In this branch no arithmetic happens. Each recognised option copies a fixed string
            ' into the load box. An empty solar selection, and the ma.ml.mmb() branch, leave the
            ' solar box untouched.
            If Combo簡易重量屋根仕様.Text = "" Then
                Text簡易重量屋根荷重.Text = ""
            ElseIf Combo簡易重量屋根仕様.Text = ma.ml.mlu() Then
                Text簡易重量屋根荷重.Text = ma.ml.nar()
            ElseIf Combo簡易重量屋根仕様.Text = ma.ml.mlv() Then
                Text簡易重量屋根荷重.Text = ma.ml.nas()
            ElseIf Combo簡易重量屋根仕様.Text = ma.ml.mlw() Then
                Text簡易重量屋根荷重.Text = ma.ml.nat()
            End If
            If Combo簡易重量太陽光.Text = "" Then
            ElseIf Combo簡易重量太陽光.Text = ma.ml.mlz() Then
                Text簡易重量太陽Ｐ荷重.Text = ma.ml.kfb()
            ElseIf Combo簡易重量太陽光.Text = ma.ml.mma() Then
                Text簡易重量太陽Ｐ荷重.Text = ma.ml.nau()
            ElseIf Combo簡易重量太陽光.Text = ma.ml.mmb() Then
            End If
        End If

        ' Both floor live-load boxes are filled from one of two pairs of ma.ml strings, chosen by
        ' the flag.
        If ma.mh.建物用途Chk Then
            Text簡易重量床積載1.Text = ma.ml.ncy()
            Text簡易重量床積載2.Text = ma.ml.nar()
        Else
            Text簡易重量床積載1.Text = ma.ml.ncz()
            Text簡易重量床積載2.Text = ma.ml.nda()
        End If
        ' Each input is passed through Val and reformatted, so non-numeric text becomes a
        ' formatted zero. The checks below read these normalised values.
        If Check簡易屋根面積割増補正.Checked Then
            Text簡易屋根面積割増補正.Text = Format(Val(Text簡易屋根面積割増補正.Text), ma.ml.kfa())
        End If
        Text簡易重量１階階高.Text = Format(Val(Text簡易重量１階階高.Text), ma.ml.lmt())
        Text簡易重量１階床面積.Text = Format(Val(Text簡易重量１階床面積.Text), ma.ml.kfa())
        Text簡易重量１階短辺.Text = Format(Val(Text簡易重量１階短辺.Text), ma.ml.lmt())
        Text簡易重量１階長辺.Text = Format(Val(Text簡易重量１階長辺.Text), ma.ml.lmt())
        ' Second-floor inputs survive only when Kaidate is 1. In every other case they are
        ' blanked, so Val reads them as 0 and the second-floor wall labels below come out empty.
        If ma.mh.Kaidate = 1 Then
            Text簡易重量２階階高.Text = Format(Val(Text簡易重量２階階高.Text), ma.ml.lmt())
            Text簡易重量２階床面積.Text = Format(Val(Text簡易重量２階床面積.Text), ma.ml.kfa())
            ' In tool mode the second-floor sides are cleared, because the tool-mode formulas
            ' below use the first-floor sides for both storeys.
            If ma.mh.簡易計算ツールChk Then
                Text簡易重量２階短辺.Text = ""
                Text簡易重量２階長辺.Text = ""
            Else
                Text簡易重量２階短辺.Text = Format(Val(Text簡易重量２階短辺.Text), ma.ml.lmt())
                Text簡易重量２階長辺.Text = Format(Val(Text簡易重量２階長辺.Text), ma.ml.lmt())
            End If
        Else
            Text簡易重量２階階高.Text = ""
            Text簡易重量２階床面積.Text = ""
            Text簡易重量２階短辺.Text = ""
            Text簡易重量２階長辺.Text = ""
        End If

        ' Converts the opening percentage to a fraction, for example 20 to 0.2. The wall and
        ' insulation loads use 1 - ratio, and the opening load uses ratio.
        ratio = CSng(Val(Text簡易重量外壁開口率.Text) / 100)
        ' A zero wall load blanks both storey labels.
        If Val(Text簡易重量外壁荷重.Text) = 0 Then
            Label簡易重量外壁荷重１階.Text = ""
            Label簡易重量外壁荷重２階.Text = ""
        Else
            ' In tool mode the floor area is not needed, because the divisor becomes short × long
            ' instead.
            If Val(Text簡易重量１階階高.Text) = 0 Or (Not ma.mh.簡易計算ツールChk And Val(Text簡易重量１階床面積.Text) = 0) Then
                Label簡易重量外壁荷重１階.Text = ""
            Else
                inputValue = CSng(Val(Text簡易重量外壁荷重.Text))
                heightOrPitch = CSng(Val(Text簡易重量１階階高.Text))
                workValue = CSng(Val(Text簡易重量１階床面積.Text))
                shortSide1 = CSng(Val(Text簡易重量１階短辺.Text))
                longSide1 = CSng(Val(Text簡易重量１階長辺.Text))
                If ma.mh.簡易計算ツールChk Then
                    ' Load × perimeter × height × solid-wall fraction, divided by the plan area.
                    ' For example, load 600 on a 6 × 8 plan with height 2.8 and 20% openings: 600
                    ' × 28 × 2.8 × 0.8 / 48 = 784.
                    loadValue = inputValue * (shortSide1 * 2 * heightOrPitch + longSide1 * 2 * heightOrPitch) * (1 - ratio) / (shortSide1 * longSide1)
                Else
                    loadValue = inputValue * (shortSide1 * 2 * heightOrPitch + longSide1 * 2 * heightOrPitch) * (1 - ratio) / workValue
                End If
                ' Fix(x / 10 + 0.99) * 10 rounds up to tens unless the remainder is tiny. So 784
                ' becomes Fix(79.39) * 10 = 790.
                Label簡易重量外壁荷重１階.Text = CStr(Fix(loadValue / 10 + 0.99) * 10)
            End If
            ' The second floor uses its own height. Outside tool mode it also uses its own sides
            ' and floor area. In tool mode it reuses the first-floor sides and divides by the
            ' first-floor plan area.
            If Val(Text簡易重量２階階高.Text) = 0 Or (Not ma.mh.簡易計算ツールChk And Val(Text簡易重量２階床面積.Text) = 0) Then
                Label簡易重量外壁荷重２階.Text = ""
            Else
                inputValue = CSng(Val(Text簡易重量外壁荷重.Text))
                heightOrPitch = CSng(Val(Text簡易重量２階階高.Text))
                workValue = CSng(Val(Text簡易重量２階床面積.Text))
                shortSide1 = CSng(Val(Text簡易重量１階短辺.Text))
                longSide1 = CSng(Val(Text簡易重量１階長辺.Text))
                shortSide2 = CSng(Val(Text簡易重量２階短辺.Text))
                longSide2 = CSng(Val(Text簡易重量２階長辺.Text))
                If ma.mh.簡易計算ツールChk Then
                    loadValue = inputValue * (shortSide1 * 2 * heightOrPitch + longSide1 * 2 * heightOrPitch) * (1 - ratio) / (shortSide1 * longSide1)
                Else
                    loadValue = inputValue * (shortSide2 * 2 * heightOrPitch + longSide2 * 2 * heightOrPitch) * (1 - ratio) / workValue
                End If
                Label簡易重量外壁荷重２階.Text = CStr(Fix(loadValue / 10 + 0.99) * 10)
            End If
        End If

        If Val(Text簡易重量壁断熱荷重.Text) = 0 Then
            Label簡易重量壁断熱荷重１階.Text = ""
            Label簡易重量壁断熱荷重２階.Text = ""
        Else
            If Val(Text簡易重量１階階高.Text) = 0 Or (Not ma.mh.簡易計算ツールChk And Val(Text簡易重量１階床面積.Text) = 0) Then
                Label簡易重量壁断熱荷重１階.Text = ""
            Else
                inputValue = CSng(Val(Text簡易重量壁断熱荷重.Text))
                heightOrPitch = CSng(Val(Text簡易重量１階階高.Text))
                workValue = CSng(Val(Text簡易重量１階床面積.Text))
                shortSide1 = CSng(Val(Text簡易重量１階短辺.Text))
                longSide1 = CSng(Val(Text簡易重量１階長辺.Text))
                If ma.mh.簡易計算ツールChk Then
                    loadValue = inputValue * (shortSide1 * 2 * heightOrPitch + longSide1 * 2 * heightOrPitch) * (1 - ratio) / (shortSide1 * longSide1)
                Else
                    loadValue = inputValue * (shortSide1 * 2 * heightOrPitch + longSide1 * 2 * heightOrPitch) * (1 - ratio) / workValue
                End If
                Label簡易重量壁断熱荷重１階.Text = CStr(Fix(loadValue / 10 + 0.99) * 10)
            End If
            If Val(Text簡易重量２階階高.Text) = 0 Or (Not ma.mh.簡易計算ツールChk And Val(Text簡易重量２階床面積.Text) = 0) Then
                Label簡易重量壁断熱荷重２階.Text = ""
            Else
                inputValue = CSng(Val(Text簡易重量壁断熱荷重.Text))
                heightOrPitch = CSng(Val(Text簡易重量２階階高.Text))
                workValue = CSng(Val(Text簡易重量２階床面積.Text))
                shortSide1 = CSng(Val(Text簡易重量１階短辺.Text))
                longSide1 = CSng(Val(Text簡易重量１階長辺.Text))
                shortSide2 = CSng(Val(Text簡易重量２階短辺.Text))
                longSide2 = CSng(Val(Text簡易重量２階長辺.Text))
                If ma.mh.簡易計算ツールChk Then
                    loadValue = inputValue * (shortSide1 * 2 * heightOrPitch + longSide1 * 2 * heightOrPitch) * (1 - ratio) / (shortSide1 * longSide1)
                Else
                    loadValue = inputValue * (shortSide2 * 2 * heightOrPitch + longSide2 * 2 * heightOrPitch) * (1 - ratio) / workValue
                End If
                Label簡易重量壁断熱荷重２階.Text = CStr(Fix(loadValue / 10 + 0.99) * 10)
            End If
        End If

        ' Opening loads apply the load only to the opening share of the wall, so they multiply by
        ' ratio rather than 1 - ratio. For example, the 6 × 8 case with 20% openings uses 0.2 in
        ' place of 0.8.
        If Val(Text簡易重量開口部荷重.Text) = 0 Then
            Label簡易重量開口部荷重１階.Text = ""
            Label簡易重量開口部荷重２階.Text = ""
        Else
            If Val(Text簡易重量１階階高.Text) = 0 Or (Not ma.mh.簡易計算ツールChk And Val(Text簡易重量１階床面積.Text) = 0) Then
                Label簡易重量開口部荷重１階.Text = ""
            Else
                inputValue = CSng(Val(Text簡易重量開口部荷重.Text))
                heightOrPitch = CSng(Val(Text簡易重量１階階高.Text))
                workValue = CSng(Val(Text簡易重量１階床面積.Text))
                shortSide1 = CSng(Val(Text簡易重量１階短辺.Text))
                longSide1 = CSng(Val(Text簡易重量１階長辺.Text))
                If ma.mh.簡易計算ツールChk Then
                    loadValue = inputValue * (shortSide1 * 2 * heightOrPitch + longSide1 * 2 * heightOrPitch) * ratio / (shortSide1 * longSide1)
                Else
                    loadValue = inputValue * (shortSide1 * 2 * heightOrPitch + longSide1 * 2 * heightOrPitch) * ratio / workValue
                End If
                Label簡易重量開口部荷重１階.Text = CStr(Fix(loadValue / 10 + 0.99) * 10)
            End If
            If Val(Text簡易重量２階階高.Text) = 0 Or (Not ma.mh.簡易計算ツールChk And Val(Text簡易重量２階床面積.Text) = 0) Then
                Label簡易重量開口部荷重２階.Text = ""
            Else
                inputValue = CSng(Val(Text簡易重量開口部荷重.Text))
                heightOrPitch = CSng(Val(Text簡易重量２階階高.Text))
                workValue = CSng(Val(Text簡易重量２階床面積.Text))
                shortSide1 = CSng(Val(Text簡易重量１階短辺.Text))
                longSide1 = CSng(Val(Text簡易重量１階長辺.Text))
                shortSide2 = CSng(Val(Text簡易重量２階短辺.Text))
                longSide2 = CSng(Val(Text簡易重量２階長辺.Text))
                If ma.mh.簡易計算ツールChk Then
                    loadValue = inputValue * (shortSide1 * 2 * heightOrPitch + longSide1 * 2 * heightOrPitch) * ratio / (shortSide1 * longSide1)
                Else
                    loadValue = inputValue * (shortSide2 * 2 * heightOrPitch + longSide2 * 2 * heightOrPitch) * ratio / workValue
                End If
                Label簡易重量開口部荷重２階.Text = CStr(Fix(loadValue / 10 + 0.99) * 10)
            End If
        End If

        ' An empty roof finish label clears the roof target boxes and radios. The first-floor set
        ' is cleared too whenever Kaidate is not 0.
        If Label簡易重量屋根仕上.Text = "" Then
            Text簡Ｒ屋根荷重.Text = ""
            Text簡Ｒ太陽荷重.Text = ""
            Text簡Ｒ断熱荷重.Text = ""
            Radio簡Ｒ階屋根1.Checked = False
            Radio簡Ｒ階屋根2.Checked = False
            Radio簡Ｒ階屋根3.Checked = False
            If ma.mh.Kaidate <> 0 Then
                Text簡１屋根荷重.Text = ""
                Text簡１太陽荷重.Text = ""
                Text簡１断熱荷重.Text = ""
                Radio簡１階屋根1.Checked = False
                Radio簡１階屋根2.Checked = False
                Radio簡１階屋根3.Checked = False
            End If
        Else
            ' The finish label is matched against the same three ma.ml strings as the roof combo
            ' to choose a radio. First-floor radios are set only when Kaidate is 1.
            If Label簡易重量屋根仕上.Text = ma.ml.mlu() Then
                Radio簡Ｒ階屋根1.Checked = True
                If ma.mh.Kaidate = 1 Then
                    Radio簡１階屋根1.Checked = True
                End If
            ElseIf Label簡易重量屋根仕上.Text = ma.ml.mlv() Then
                Radio簡Ｒ階屋根2.Checked = True
                If ma.mh.Kaidate = 1 Then
                    Radio簡１階屋根2.Checked = True
                End If
            ElseIf Label簡易重量屋根仕上.Text = ma.ml.mlw() Then
                Radio簡Ｒ階屋根3.Checked = True
                If ma.mh.Kaidate = 1 Then
                    Radio簡１階屋根3.Checked = True
                End If
            End If
            ' Roof, solar and ceiling insulation loads are divided by 1000 before formatting. A
            ' zero or blank solar load leaves the solar box empty rather than showing zero.
            Text簡Ｒ屋根荷重.Text = Format(Val(Text簡易重量屋根荷重.Text) / 1000, ma.ml.lmt())
            If Val(Text簡易重量太陽Ｐ荷重.Text) > 0 Then
                Text簡Ｒ太陽荷重.Text = Format(Val(Text簡易重量太陽Ｐ荷重.Text) / 1000, ma.ml.lmt())
            Else
                Text簡Ｒ太陽荷重.Text = ""
            End If
            Text簡Ｒ断熱荷重.Text = Format(Val(Text簡易重量天井断熱荷重.Text) / 1000, ma.ml.lmt())
            If ma.mh.Kaidate <> 0 Then
                Text簡１屋根荷重.Text = Format(Val(Text簡易重量屋根荷重.Text) / 1000, ma.ml.lmt())
                If Val(Text簡易重量太陽Ｐ荷重.Text) > 0 Then
                    Text簡１太陽荷重.Text = Format(Val(Text簡易重量太陽Ｐ荷重.Text) / 1000, ma.ml.lmt())
                Else
                    Text簡１太陽荷重.Text = ""
                End If
                Text簡１断熱荷重.Text = Format(Val(Text簡易重量天井断熱荷重.Text) / 1000, ma.ml.lmt())
            End If
        End If

        ' An empty wall finish label clears the second-floor wall boxes and radios, and also the
        ' first-floor ones unless Kaidate is 0.
        If Label簡易重量外壁仕上.Text = "" Then
            Text簡２外荷重.Text = ""
            Text簡２内荷重.Text = ""
            Text簡２壁断荷重.Text = ""
            Text簡２壁開荷重.Text = ""
            Radio簡２階外壁1.Checked = False
            Radio簡２階外壁2.Checked = False
            Radio簡２階外壁3.Checked = False
            Radio簡２階外壁4.Checked = False
            Radio簡２階外壁5.Checked = False
            If ma.mh.Kaidate <> 0 Then
                Text簡１外荷重.Text = ""
                Text簡１内荷重.Text = ""
                Text簡１壁断荷重.Text = ""
                Text簡１壁開荷重.Text = ""
                Radio簡１階外壁1.Checked = False
                Radio簡１階外壁2.Checked = False
                Radio簡１階外壁3.Checked = False
                Radio簡１階外壁4.Checked = False
                Radio簡１階外壁5.Checked = False
            End If
        Else
            ' All ten wall radios are cleared before one is set, so a stale choice cannot remain
            ' checked. The first-floor radios are cleared even when Kaidate is 0.
            Radio簡２階外壁1.Checked = False
            Radio簡２階外壁2.Checked = False
            Radio簡２階外壁3.Checked = False
            Radio簡２階外壁4.Checked = False
            Radio簡２階外壁5.Checked = False
            Radio簡１階外壁1.Checked = False
            Radio簡１階外壁2.Checked = False
            Radio簡１階外壁3.Checked = False
            Radio簡１階外壁4.Checked = False
            Radio簡１階外壁5.Checked = False
            If Label簡易重量外壁仕上.Text = ma.ml.mlx() Then
                Radio簡２階外壁1.Checked = True
                Text簡２壁外壁単位.Text = ma.ml.ndb()
                If ma.mh.Kaidate = 1 Then
                    Radio簡１階外壁1.Checked = True
                    Text簡１壁外壁単位.Text = ma.ml.ndb()
                End If
            ElseIf Label簡易重量外壁仕上.Text = ma.ml.mly() Then
                Radio簡２階外壁2.Checked = True
                Text簡２壁外壁単位.Text = ma.ml.ndc()
                If ma.mh.Kaidate = 1 Then
                    Radio簡１階外壁2.Checked = True
                    Text簡１壁外壁単位.Text = ma.ml.ndc()
                End If
            ElseIf Label簡易重量外壁仕上.Text = ma.ml.mim() Then
                Radio簡２階外壁3.Checked = True
                Text簡２壁外壁単位.Text = ma.ml.ndd()
                If ma.mh.Kaidate = 1 Then
                    Radio簡１階外壁3.Checked = True
                    Text簡１壁外壁単位.Text = ma.ml.ndd()
                End If
            ElseIf Label簡易重量外壁仕上.Text = ma.ml.min() Then
                Radio簡２階外壁4.Checked = True
                Text簡２壁外壁単位.Text = ma.ml.nde()
                If ma.mh.Kaidate = 1 Then
                    Radio簡１階外壁4.Checked = True
                    Text簡１壁外壁単位.Text = ma.ml.nde()
                End If
            ElseIf Label簡易重量外壁仕上.Text = ma.ml.mio() Then
                Radio簡２階外壁5.Checked = True
                Text簡２壁外壁単位.Text = ma.ml.mwr()
                If ma.mh.Kaidate = 1 Then
                    Radio簡１階外壁5.Checked = True
                    Text簡１壁外壁単位.Text = ma.ml.mwr()
                End If
            End If
            ' For Kaidate 0 the first-floor results go into the 簡２ boxes. For Kaidate 1 the
            ' second-floor results fill the 簡２ boxes and the first-floor results fill the 簡１
            ' boxes. Any other Kaidate value writes no wall loads here.
            If ma.mh.Kaidate = 0 Then
                Text簡２外荷重.Text = Format(Val(Label簡易重量外壁荷重１階.Text) / 1000, ma.ml.lmt())
                Text簡２壁断荷重.Text = Format(Val(Label簡易重量壁断熱荷重１階.Text) / 1000, ma.ml.lmt())
                Text簡２壁開荷重.Text = Format(Val(Label簡易重量開口部荷重１階.Text) / 1000, ma.ml.lmt())
            ElseIf ma.mh.Kaidate = 1 Then
                Text簡２外荷重.Text = Format(Val(Label簡易重量外壁荷重２階.Text) / 1000, ma.ml.lmt())
                Text簡２壁断荷重.Text = Format(Val(Label簡易重量壁断熱荷重２階.Text) / 1000, ma.ml.lmt())
                Text簡２壁開荷重.Text = Format(Val(Label簡易重量開口部荷重２階.Text) / 1000, ma.ml.lmt())
                Text簡１外荷重.Text = Format(Val(Label簡易重量外壁荷重１階.Text) / 1000, ma.ml.lmt())
                Text簡１壁断荷重.Text = Format(Val(Label簡易重量壁断熱荷重１階.Text) / 1000, ma.ml.lmt())
                Text簡１壁開荷重.Text = Format(Val(Label簡易重量開口部荷重１階.Text) / 1000, ma.ml.lmt())
            End If
        End If
        ' The interior wall load is scaled by height / 2.8, rounded up via Fix(+0.9), and divided
        ' by 1000. For example, 300 at height 3.0 gives Fix(322.33) = 322, shown as 0.322. The
        ' label is then rebuilt from the formatted text × 1000, so it matches the precision of the
        ' display.
        If Label簡易重量外壁仕上.Text <> "" OrElse ma.mh.Kaidate <> 0 Then
            If ma.mh.Kaidate = 0 And Val(Text簡易重量１階階高.Text) > 0 Then
                Text簡２内荷重.Text = Format(Fix(Val(Text簡易重量内壁荷重.Text) * Val(Text簡易重量１階階高.Text) / 2.8 + 0.9) / 1000, ma.ml.lmt())
                Label簡易重量内壁荷重１階.Text = CStr(Val(Text簡２内荷重.Text) * 1000)
            ElseIf ma.mh.Kaidate = 1 And Val(Text簡易重量１階階高.Text) > 0 And Val(Text簡易重量２階階高.Text) > 0 Then
                Text簡２内荷重.Text = Format(Fix(Val(Text簡易重量内壁荷重.Text) * Val(Text簡易重量２階階高.Text) / 2.8 + 0.9) / 1000, ma.ml.lmt())
                Label簡易重量内壁荷重２階.Text = CStr(Val(Text簡２内荷重.Text) * 1000)
                Text簡１内荷重.Text = Format(Fix(Val(Text簡易重量内壁荷重.Text) * Val(Text簡易重量１階階高.Text) / 2.8 + 0.9) / 1000, ma.ml.lmt())
                Label簡易重量内壁荷重１階.Text = CStr(Val(Text簡１内荷重.Text) * 1000)
            End If
        End If

        ' The floor live loads always go to the 簡２ boxes. The floor load and the 簡１ live loads are
        ' written only when Kaidate is not 0.
        Text簡２床長積載.Text = Format(Val(Text簡易重量床積載2.Text) / 1000, ma.ml.lmt())
        Text簡２床地積載.Text = Format(Val(Text簡易重量床積載1.Text) / 1000, ma.ml.lmt())
        If ma.mh.Kaidate = 0 Then
        Else
            Text簡２床荷重.Text = Format(Val(Text簡易重量床荷重.Text) / 1000, ma.ml.lmt())
            Text簡１床長積載.Text = Format(Val(Text簡易重量床積載2.Text) / 1000, ma.ml.lmt())
            Text簡１床地積載.Text = Format(Val(Text簡易重量床積載1.Text) / 1000, ma.ml.lmt())
        End If
        ' If the roof combo text contains the ma.ml.mih() substring anywhere, Radio重い屋根建物 is
        ' checked. Otherwise Radio軽い屋根建物 is checked.
        If InStr(Combo簡易重量屋根仕様.Text, ma.ml.mih()) > 0 Then
            Radio重い屋根建物.Checked = True
        Else
            Radio軽い屋根建物.Checked = True
        End If
    End Sub
End Class
