' Computes per-storey required wall coefficients for a one- or two-storey building when a button
' is clicked. It first validates the weight, floor-area, height and zone-factor inputs. It then
' sums each storey's weight components and multiplies the total weight by the zone factor and a
' storey coefficient to get a value Q. It divides Q by 0.0196 and by the floor area, rounding up
' to an integer. Intermediate values pass through label text written with Format and read back
' with Val, so the order of writes and the clearing of labels before each run matter. Results are
' also stored in the ma.mh arrays, and a second coefficient set built from the performance zone
' factor feeds the grade labels at the end.
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports System.Drawing.Printing
Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Every early Exit Sub leaves the labels as they stood at that point, so a rejected run can
    ''' leave the previous run's results on screen, or the partly cleared state from the later
    ''' clearing block.
    ''' </summary>
    Private Sub Button必要壁量計算_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button必要壁量計算.Click

        ' WidthAll is reused as a running sum of weights, first for the R層 subtotal, then for the
        ' 2層 subtotal, then for the second 2層 breakdown.
        Dim WidthAll As Single = 0
        Dim Arats As Single = 0
        Dim wari As Single = 0
        Dim AAAAR層Af As Single = 0
        Dim aAf As Single = 0
        Dim AR層AfWari As Single = 0
        Dim AAAAAR層 As Single = 0
        Dim ArAI As Single = 0
        Dim aA As Single = 0
        Dim Rat As Single = 0
        Dim ar2層Af As Single = 0
        Dim ar2層ai As Single = 0
        Dim ar2層a As Single = 0
        Dim ar2層 As Single = 0
        Dim ar2層wari As Single = 0
        Dim mjotai As String = ""

        Dim wa0 As Single
        Dim wa1 As Single
        Dim wa2 As Single

        Dim QR0 As Single
        Dim QR1 As Single
        Dim kQR0 As Single
        Dim kQR1 As Single

        Dim hau As Single
        ' Rc first holds the ground factor, defaulting to 1. From the coefficient step onward it
        ' is overwritten with the rounded-up R層 coefficient, so ground-factor checks must come
        ' before that point.
        Dim Rc As Single
        Dim wari0 As Single
        Dim wari1 As Single
        ' VB names are case-insensitive, so the later uses of wariP and Wari are these same WariP
        ' and wari variables, not new ones.
        Dim WariP As Single

        Dim x0 As Single
        Dim h0 As Single
        Dim Saikin2 As Single
        Dim Saikin1 As Single
        Dim kr0 As Single
        Dim kr1 As Single


        ' A three-storey building with the weight-selection flag off is rejected before any work.
        ' Other three-storey runs continue but are cleared and exited at the Kaidate branch
        ' further down.
        If ma.mh.建物重量選択Chk = False And ma.mh.Kaidate = 2 Then
            Exit Sub
        End If

        ' Both helpers run before any input check, so they take effect even when validation below
        ' exits.
        Call CalcYukaMensekiPerStorey()

        Call RecalcSinseiMenseki()

        ' With KeisanHoho = 11 and the weight-selection flag on, the typed-in seismic weights are
        ' checked. Otherwise the simplified weight labels (Label簡...) are checked. In both paths a
        ' two-storey building is rejected only when roof and floor weight are both zero, but each
        ' Af area must be nonzero. The later Af divisions rely on that.
        If ma.mh.KeisanHoho = 11 And ma.mh.建物重量選択Chk = True Then
            If ma.mh.Kaidate = 0 Then
                If Val(Text屋根地震時重量1.Text) = 0 Then
                    MessageBox.Show(ma.ml.nhf, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                If Val(Text内訳Af1.Text) = 0 Then
                    MessageBox.Show(ma.ml.nhg, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            ElseIf ma.mh.Kaidate = 1 Then
                If Val(Text屋根地震時重量1.Text) = 0 And Val(Text床地震時重量1.Text) = 0 Then
                    MessageBox.Show(ma.ml.nhf, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                If Val(Text内訳Af1.Text) = 0 Or Val(Text内訳Af2.Text) = 0 Then
                    MessageBox.Show(ma.ml.nhg, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            End If
        Else
            If ma.mh.Kaidate = 0 Then
                If Val(Label簡Ｒ屋根重量.Text) = 0 Then
                    MessageBox.Show(ma.ml.nhf, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                If Val(Text内訳Af1.Text) = 0 Then
                    MessageBox.Show(ma.ml.nhg, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            ElseIf ma.mh.Kaidate = 1 Then
                If Val(Label簡Ｒ屋根重量.Text) = 0 And Val(Label簡２床長重量.Text) = 0 Then
                    MessageBox.Show(ma.ml.nhf, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                If Val(Text内訳Af1.Text) = 0 Or Val(Text内訳Af2.Text) = 0 Then
                    MessageBox.Show(ma.ml.nhg, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

            End If

        End If

        ' Building heights are validated and reconciled only for two storeys. A single-storey run
        ' never checks Text建物高h, which matters little because the derived period feeds only the
        ' two-storey formula.
        If ma.mh.Kaidate = 1 Then
            ' A stored height with an empty box triggers a Yes/No prompt. Yes restores the stored
            ' heights into the boxes; the max and eaves boxes are filled only if both are empty
            ' and both stored values are positive. No clears the stored heights and abandons the
            ' run.
            If ma.mh.Def建物高さ(0) > 0 And Val(Text建物高h.Text) = 0 Then
                If MessageBox.Show(ma.ml.nhh, ma.ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    Text建物高h.Text = Format(ma.mh.Def建物高さ(0), ma.ml.lmt)
                    If ma.mh.Def建物高さ(1) > 0 And ma.mh.Def建物高さ(2) > 0 And Val(Text建物最高高.Text) = 0 And Val(Text建物軒高.Text) = 0 Then
                        Text建物最高高.Text = Format(ma.mh.Def建物高さ(1), ma.ml.lmt)
                        Text建物軒高.Text = Format(ma.mh.Def建物高さ(2), ma.ml.lmt)
                    End If
                Else
                    ma.mh.Def建物高さ(0) = 0
                    ma.mh.Def建物高さ(1) = 0
                    ma.mh.Def建物高さ(2) = 0
                    Exit Sub
                End If
            End If

            ' All three heights zero stops the run. So does h being zero with exactly one of
            ' max/eaves given, because no mean can be formed.
            If Val(Text建物高h.Text) = 0 And Val(Text建物最高高.Text) = 0 And Val(Text建物軒高.Text) = 0 Then
                MessageBox.Show(ma.ml.nhi, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            ElseIf Val(Text建物高h.Text) = 0 And (Val(Text建物最高高.Text) > 0 And Val(Text建物軒高.Text) = 0 Or Val(Text建物最高高.Text) = 0 And Val(Text建物軒高.Text) > 0) Then
                MessageBox.Show(ma.ml.nhj, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            ElseIf Val(Text建物高h.Text) > 0 And Val(Text建物最高高.Text) = 0 Or Val(Text建物軒高.Text) = 0 Then
                MessageBox.Show(ma.ml.nhk, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ElseIf Val(Text建物最高高.Text) > 0 And Val(Text建物軒高.Text) > 0 Then
                ' Mean of maximum and eaves height to two decimals, rounded up unless the
                ' hundredths remainder is under 0.1. Example: 7.5 and 5.8 give 13.3 × 100 / 2 =
                ' 665, plus 0.9 is 665.9, truncated to 665, so 6.65.
                WariP = Fix((Val(Text建物最高高.Text) + Val(Text建物軒高.Text)) * 100 / 2 + 0.9) / 100
                If Val(Text建物高h.Text) > 0 Then
                    h0 = CSng(Val(Text建物高h.Text))
                    ' When the typed h differs from the computed mean the user may replace it.
                    ' Declining keeps the typed h, which is what gets stored and used.
                    If h0 <> WariP Then
                        If MessageBox.Show(ma.ml.nhl, ma.ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                            Text建物高h.Text = Format(WariP, ma.ml.lmt)
                        End If
                    End If
                Else
                    Text建物高h.Text = Format(WariP, ma.ml.lmt)
                End If
            End If
            ' Whatever the boxes hold now is written back to Def建物高さ, so the next run's prompt at
            ' the top sees these values.
            ma.mh.Def建物高さ(0) = CSng(Val(Text建物高h.Text))
            ma.mh.Def建物高さ(1) = CSng(Val(Text建物最高高.Text))
            ma.mh.Def建物高さ(2) = CSng(Val(Text建物軒高.Text))
        End If

        ' A zero zone factor is replaced by the default text ma.ml.lwf and read unclamped. For
        ' grade 2 and up, a zero performance factor is replaced the same way. Only the final Else
        ' branch applies the clamping below.
        If Val(Text建物地震地域係数.Text) = 0 Then
            MessageBox.Show(ma.ml.nhm, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Text建物地震地域係数.Text = ma.ml.lwf
            wa0 = Val(Text建物地震地域係数.Text)
            wa1 = Val(Text建物地震地域係数性能.Text)
        ElseIf ma.mh.TaiSinTokyu >= 2 And Val(Text建物地震地域係数性能.Text) = 0 Then
            MessageBox.Show(ma.ml.nhn, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Text建物地震地域係数性能.Text = ma.ml.lwf
            wa0 = Val(Text建物地震地域係数.Text)
            wa1 = Val(Text建物地震地域係数性能.Text)
        Else
            ' AutoCalcRunning is True only while the zone-factor boxes are rewritten from here.
            AutoCalcRunning = True
            wa0 = Val(Text建物地震地域係数.Text)
            wa1 = Val(Text建物地震地域係数性能.Text)
            ' Grade 1 only raises the zone factor to at least 1. Other grades also cap the
            ' performance factor at 1. Each clamp rewrites the box so the user sees the value
            ' actually used.
            If Radio耐震等級１.Checked = True Then
                If wa0 < 1 Then
                    MessageBox.Show(ma.ml.nho, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    If wa0 < 1 Then wa0 = 1
                    Text建物地震地域係数.Text = Format(wa0, ma.ml.kfa)
                End If
            Else
                If wa0 < 1 Then
                    MessageBox.Show(ma.ml.nhp, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    If wa0 < 1 Then wa0 = 1
                    Text建物地震地域係数.Text = Format(wa0, ma.ml.kfa)
                End If
                If wa1 > 1 Then
                    MessageBox.Show(ma.ml.nhq, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    If wa1 > 1 Then wa1 = 1
                    Text建物地震地域係数性能.Text = Format(wa1, ma.ml.kfa)
                End If
            End If
            AutoCalcRunning = False
        End If
        ' Both factors are reformatted even when they were not changed, so the text read back
        ' later by Val has a consistent format.
        Text建物地震地域係数.Text = Format(Val(Text建物地震地域係数.Text), ma.ml.kfa)
        Text建物地震地域係数性能.Text = Format(Val(Text建物地震地域係数性能.Text), ma.ml.kfa)

        ' Colour cue for the zone factor: red above 1, blue below 1, black at exactly 1. The
        ' performance factor below is replaced with the default text when above 1, so it never
        ' shows red.
        If Val(Text建物地震地域係数.Text) > 1 Then
            Text建物地震地域係数.ForeColor = Color.Red
            Label437.ForeColor = Color.Red
        ElseIf Val(Text建物地震地域係数.Text) < 1 Then
            Text建物地震地域係数.ForeColor = Color.Blue
            Label437.ForeColor = Color.Blue
        Else
            Text建物地震地域係数.ForeColor = Color.Black
            Label437.ForeColor = Color.Black
        End If
        If Val(Text建物地震地域係数性能.Text) > 1 Then
            Text建物地震地域係数性能.Text = ma.ml.lwf
            Text建物地震地域係数性能.ForeColor = Color.Black
            Label地震地域係数性能.ForeColor = Color.Black
        ElseIf Val(Text建物地震地域係数性能.Text) < 1 Then
            Text建物地震地域係数性能.ForeColor = Color.Blue
            Label地震地域係数性能.ForeColor = Color.Blue
        Else
            Text建物地震地域係数性能.ForeColor = Color.Black
            Label地震地域係数性能.ForeColor = Color.Black
        End If

        ' Toolstrips are enabled by storey count: the 1F strip always, the 2F strip for Kaidate 1
        ' or more, and the 3F strip only for other values of Kaidate.
        ma.mh.Hoho1JurypChk = True
        ToolStrip１階.Enabled = True
        If ma.mh.Kaidate = 0 Then
        Else
            ToolStrip２階.Enabled = True
            If ma.mh.Kaidate = 1 Then
            Else
                ToolStrip３階.Enabled = True
            End If
        End If
        ' Every result field is blanked before recomputing. The weight sums below read labels back
        ' with Val, and a label is written only when its source is positive, so a blank label
        ' contributes 0 instead of a stale value from an earlier run.
        Label固有周期.Text = ""
        Label屋根重量R層.Text = ""
        Label太陽Ｐ重量R層.Text = ""
        Label小屋裏重量R層.Text = ""
        Label外壁重量R層.Text = ""
        Label外壁重量R層軒上.Text = ""
        Label内壁重量R層.Text = ""
        Label小計重量R層.Text = ""
        LabelΣＷR層.Text = ""
        LabelＰeR層.Text = ""
        Label屋根重量3層.Text = ""
        Label太陽Ｐ重量3層.Text = ""
        Label小屋裏重量3層.Text = ""
        Label床重量3層.Text = ""
        Labelバル重量3層.Text = ""
        Label上外壁重量3層.Text = ""
        Label上内壁重量3層.Text = ""
        Label下外壁重量3層.Text = ""
        Label下内壁重量3層.Text = ""
        Label小計重量3層.Text = ""
        LabelΣＷ3層.Text = ""
        Label屋根重量2層.Text = ""
        Label太陽Ｐ重量2層.Text = ""
        Label小屋裏重量2層.Text = ""
        Label床重量2層.Text = ""
        Labelバル重量2層.Text = ""
        Label上外壁重量2層.Text = ""
        Label上内壁重量2層.Text = ""
        Label下外壁重量2層.Text = ""
        Label下外壁重量2層軒上.Text = ""
        Label下内壁重量2層.Text = ""
        Label小計重量2層.Text = ""
        LabelΣＷ2層.Text = ""
        LabelＰe2層.Text = ""
        Text屋根重量R層2.Text = ""
        Text屋根重量2層2.Text = ""
        Text太陽Ｐ重量2層2.Text = ""
        Text小屋裏重量2層2.Text = ""
        Text下外壁重量2層2.Text = ""
        Text下内壁重量2層2.Text = ""
        Text2層軒上重量.Text = ""
        Label小計重量2層2.Text = ""
        LabelＱ2層2.Text = ""
        Label必要壁量2層2.Text = ""
        Label必要壁量係数2層2.Text = ""

        ' R層 weight in the detailed mode: roof, solar panel and attic weights are copied as they
        ' are, and the eaves-above value is copied from Text軒上壁面積12. Outer and inner wall weights
        ' are halved before summing.
        If ma.mh.KeisanHoho = 11 And ma.mh.建物重量選択Chk = True Then
            If Val(Text屋根地震時重量1.Text) > 0 Then
                Label屋根重量R層.Text = Format(Val(Text屋根地震時重量1.Text), ma.ml.kfa)
            End If
            WidthAll = Val(Label屋根重量R層.Text)
            If Val(Text太陽Ｐ重量1.Text) > 0 Then
                Label太陽Ｐ重量R層.Text = Format(Val(Text太陽Ｐ重量1.Text), ma.ml.kfa)
            End If
            WidthAll = WidthAll + Val(Label太陽Ｐ重量R層.Text)
            If Val(Text小屋裏地震時重量1.Text) > 0 Then
                Label小屋裏重量R層.Text = Format(Val(Text小屋裏地震時重量1.Text), ma.ml.kfa)
            End If
            WidthAll = WidthAll + Val(Label小屋裏重量R層.Text)
            If Val(Text外壁採用重量1.Text) > 0 Then
                ' Halved wall weight to two decimals, rounded up unless the remainder is under
                ' 0.1. Example: 12.35 gives 12.35 × 100 / 2 = 617.5, plus 0.9 is 618.4, truncated
                ' to 618, so 6.18.
                Label外壁重量R層.Text = Format(Fix(Val(Text外壁採用重量1.Text) * 100 / 2 + 0.9) / 100, ma.ml.kfa)
            End If
            WidthAll = WidthAll + Val(Label外壁重量R層.Text)
            If Val(Text軒上壁面積12.Text) > 0 Then
                Label外壁重量R層軒上.Text = Format(Val(Text軒上壁面積12.Text), ma.ml.kfa)
            End If
            WidthAll = WidthAll + Val(Label外壁重量R層軒上.Text)
            If Val(Text内壁採用重量1.Text) > 0 Then
                Label内壁重量R層.Text = Format(Fix(Val(Text内壁採用重量1.Text) * 100 / 2 + 0.9) / 100, ma.ml.kfa)
            End If
            WidthAll = WidthAll + Val(Label内壁重量R層.Text)
            Label小計重量R層.Text = Format(WidthAll, ma.ml.kfa)
        Else
            ' In the simplified mode, roof and attic weights are copied straight from the
            ' simplified labels, and only the upper wall weight (Label簡２壁重量) is halved. Solar and
            ' inner-wall labels stay blank and count as 0.
            Label屋根重量R層.Text = Label簡Ｒ屋根重量.Text
            Label小屋裏重量R層.Text = Label簡Ｒ小屋地重量.Text
            If Val(Label簡２壁重量.Text) > 0 Then
                Label外壁重量R層.Text = Format(Fix(Val(Label簡２壁重量.Text) * 100 / 2 + 0.9) / 100, ma.ml.kfa)
            End If

            WidthAll = Val(Label屋根重量R層.Text) + Val(Label小屋裏重量R層.Text) + Val(Label外壁重量R層.Text)
            If Val(Text簡軒上壁面積12.Text) > 0 Then
                Label外壁重量R層軒上.Text = Format(Val(Text簡軒上壁面積12.Text), ma.ml.kfa)
            End If
            WidthAll = WidthAll + Val(Label外壁重量R層軒上.Text)
            Label小計重量R層.Text = Format(WidthAll, ma.ml.kfa)
        End If

        ' 2層 weight sums the roof, solar, attic, floor and balcony weights, the upper walls, the
        ' halved lower walls and the lower eaves-above value. The upper wall terms added to
        ' WidthAll are read from the R層 labels set above, not from the 2層 labels written just
        ' before them.
        If ma.mh.Kaidate = 1 Then
            If ma.mh.KeisanHoho = 11 And ma.mh.建物重量選択Chk = True Then
                If Val(Text屋根地震時重量2.Text) > 0 Then
                    Label屋根重量2層.Text = Format(Val(Text屋根地震時重量2.Text), ma.ml.kfa)
                End If
                WidthAll = Val(Label屋根重量2層.Text)
                If Val(Text太陽Ｐ重量2.Text) > 0 Then
                    Label太陽Ｐ重量2層.Text = Format(Val(Text太陽Ｐ重量2.Text), ma.ml.kfa)
                End If
                WidthAll = WidthAll + Val(Label太陽Ｐ重量2層.Text)
                If Val(Text小屋裏地震時重量2.Text) > 0 Then
                    Label小屋裏重量2層.Text = Format(Val(Text小屋裏地震時重量2.Text), ma.ml.kfa)
                End If
                WidthAll = WidthAll + Val(Label小屋裏重量2層.Text)
                If Val(Text床地震時重量1.Text) > 0 Then
                    Label床重量2層.Text = Format(Val(Text床地震時重量1.Text), ma.ml.kfa)
                End If
                WidthAll = WidthAll + Val(Label床重量2層.Text)
                If Val(Textバル地震時重量1.Text) > 0 Then
                    Labelバル重量2層.Text = Format(Val(Textバル地震時重量1.Text), ma.ml.kfa)
                End If
                WidthAll = WidthAll + Val(Labelバル重量2層.Text)
                If Val(Text外壁採用重量1.Text) > 0 Then
                    Label上外壁重量2層.Text = Format(Fix(Val(Text外壁採用重量1.Text) * 100 / 2 + 0.9) / 100, ma.ml.kfa)
                End If
                WidthAll = WidthAll + Val(Label外壁重量R層.Text)
                If Val(Text内壁採用重量1.Text) > 0 Then
                    Label上内壁重量2層.Text = Format(Fix(Val(Text内壁採用重量1.Text) * 100 / 2 + 0.9) / 100, ma.ml.kfa)
                End If
                WidthAll = WidthAll + Val(Label内壁重量R層.Text)
                If Val(Text外壁採用重量2.Text) > 0 Then
                    Label下外壁重量2層.Text = Format(Fix(Val(Text外壁採用重量2.Text) * 100 / 2 + 0.9) / 100, ma.ml.kfa)
                End If
                WidthAll = WidthAll + Val(Label下外壁重量2層.Text)
                If Val(Text軒上壁面積22.Text) > 0 Then
                    Label下外壁重量2層軒上.Text = Format(Val(Text軒上壁面積22.Text), ma.ml.kfa)
                End If
                WidthAll = WidthAll + Val(Label下外壁重量2層軒上.Text)
                If Val(Text内壁採用重量2.Text) > 0 Then
                    Label下内壁重量2層.Text = Format(Fix(Val(Text内壁採用重量2.Text) * 100 / 2 + 0.9) / 100, ma.ml.kfa)
                End If
                WidthAll = WidthAll + Val(Label下内壁重量2層.Text)
                Label小計重量2層.Text = Format(WidthAll, ma.ml.kfa)
            Else
                ' The simplified 2層 sum takes roof and attic from the Label簡１ labels and floor and
                ' balcony from the Label簡２ labels. It has no solar or inner-wall terms.
                Label屋根重量2層.Text = Label簡１屋根重量.Text
                Label小屋裏重量2層.Text = Label簡１小屋地重量.Text
                WidthAll = Val(Label屋根重量2層.Text) + Val(Label小屋裏重量2層.Text)
                If Val(Label簡２床地重量.Text) > 0 Then
                    Label床重量2層.Text = Format(Val(Label簡２床地重量.Text), ma.ml.kfa)
                End If
                WidthAll = WidthAll + Val(Label床重量2層.Text)
                If Val(Label簡２バ地重量.Text) > 0 Then
                    Labelバル重量2層.Text = Format(Val(Label簡２バ地重量.Text), ma.ml.kfa)
                End If
                WidthAll = WidthAll + Val(Labelバル重量2層.Text)
                If Val(Label簡２壁重量.Text) > 0 Then
                    Label上外壁重量2層.Text = Format(Fix(Val(Label簡２壁重量.Text) * 100 / 2 + 0.9) / 100, ma.ml.kfa)
                End If
                WidthAll = WidthAll + Val(Label外壁重量R層.Text)
                If Val(Label簡１壁重量.Text) > 0 Then
                    Label下外壁重量2層.Text = Format(Fix(Val(Label簡１壁重量.Text) * 100 / 2 + 0.9) / 100, ma.ml.kfa)
                End If
                WidthAll = WidthAll + Val(Label下外壁重量2層.Text)
                If Val(Text簡軒上壁面積22.Text) > 0 Then
                    Label下外壁重量2層軒上.Text = Format(Val(Text簡軒上壁面積22.Text), ma.ml.kfa)
                End If
                WidthAll = WidthAll + Val(Label下外壁重量2層軒上.Text)
                Label小計重量2層.Text = Format(WidthAll, ma.ml.kfa)
            End If
            ' A second 2層 breakdown copies both roof weights, combines the two solar panel
            ' weights, and adds attic, lower walls and eaves-above into Label小計重量2層2. That
            ' subtotal feeds only the separate 2層軒上 calculation further down.
            Text屋根重量R層2.Text = Label屋根重量R層.Text
            Text屋根重量2層2.Text = Label屋根重量2層.Text
            WidthAll = Val(Label太陽Ｐ重量R層.Text) + Val(Label太陽Ｐ重量2層.Text)
            Text太陽Ｐ重量2層2.Text = Format(WidthAll, ma.ml.kfa)
            Text小屋裏重量2層2.Text = Format(Val(Label小屋裏重量2層.Text), ma.ml.kfa)
            Text下外壁重量2層2.Text = Label下外壁重量2層.Text
            Text下内壁重量2層2.Text = Label下内壁重量2層.Text
            Text2層軒上重量.Text = Format(Val(Label下外壁重量2層軒上.Text), ma.ml.kfa)

            WidthAll = Val(Text屋根重量R層2.Text) + Val(Text屋根重量2層2.Text) + Val(Text太陽Ｐ重量2層2.Text) + Val(Text小屋裏重量2層2.Text) + Val(Text下外壁重量2層2.Text) + Val(Text下内壁重量2層2.Text) + Val(Text2層軒上重量.Text)
            Label小計重量2層2.Text = Format(WidthAll, ma.ml.kfa)
        End If

        ' A zero subtotal on any storey in use blanks every result field again and stops. Any
        ' Kaidate other than 0 or 1 always takes this path, so three-storey buildings get no
        ' result from this method.
        If ma.mh.Kaidate = 0 Then
            If Val(Label小計重量R層.Text) = 0 Then
                Label固有周期.Text = ""
                Label屋根重量R層.Text = ""
                Label太陽Ｐ重量R層.Text = ""
                Label小屋裏重量R層.Text = ""
                Label外壁重量R層.Text = ""
                Label外壁重量R層軒上.Text = ""
                Label内壁重量R層.Text = ""
                Label小計重量R層.Text = ""
                LabelΣＷR層.Text = ""
                LabelＰeR層.Text = ""
                Label屋根重量3層.Text = ""
                Label太陽Ｐ重量3層.Text = ""
                Label小屋裏重量3層.Text = ""
                Label床重量3層.Text = ""
                Labelバル重量3層.Text = ""
                Label上外壁重量3層.Text = ""
                Label上内壁重量3層.Text = ""
                Label下外壁重量3層.Text = ""
                Label下内壁重量3層.Text = ""
                Label小計重量3層.Text = ""
                LabelΣＷ3層.Text = ""
                Label屋根重量2層.Text = ""
                Label太陽Ｐ重量2層.Text = ""
                Label小屋裏重量2層.Text = ""
                Label床重量2層.Text = ""
                Labelバル重量2層.Text = ""
                Label上外壁重量2層.Text = ""
                Label上内壁重量2層.Text = ""
                Label下外壁重量2層.Text = ""
                Label下外壁重量2層軒上.Text = ""
                Label下内壁重量2層.Text = ""
                Label小計重量2層.Text = ""
                LabelΣＷ2層.Text = ""
                LabelＰe2層.Text = ""
                Text屋根重量R層2.Text = ""
                Text屋根重量2層2.Text = ""
                Text太陽Ｐ重量2層2.Text = ""
                Text小屋裏重量2層2.Text = ""
                Text下外壁重量2層2.Text = ""
                Text下内壁重量2層2.Text = ""
                Text2層軒上重量.Text = ""
                Label小計重量2層2.Text = ""
                LabelＱ2層2.Text = ""
                Label必要壁量2層2.Text = ""
                Label必要壁量係数2層2.Text = ""
                Exit Sub
            End If
        ElseIf ma.mh.Kaidate = 1 Then
            If Val(Label小計重量R層.Text) = 0 Or Val(Label小計重量2層.Text) = 0 Then
                Label固有周期.Text = ""
                Label屋根重量R層.Text = ""
                Label太陽Ｐ重量R層.Text = ""
                Label小屋裏重量R層.Text = ""
                Label外壁重量R層.Text = ""
                Label外壁重量R層軒上.Text = ""
                Label内壁重量R層.Text = ""
                Label小計重量R層.Text = ""
                LabelΣＷR層.Text = ""
                LabelＰeR層.Text = ""
                Label屋根重量3層.Text = ""
                Label太陽Ｐ重量3層.Text = ""
                Label小屋裏重量3層.Text = ""
                Label床重量3層.Text = ""
                Labelバル重量3層.Text = ""
                Label上外壁重量3層.Text = ""
                Label上内壁重量3層.Text = ""
                Label下外壁重量3層.Text = ""
                Label下内壁重量3層.Text = ""
                Label小計重量3層.Text = ""
                LabelΣＷ3層.Text = ""
                Label屋根重量2層.Text = ""
                Label太陽Ｐ重量2層.Text = ""
                Label小屋裏重量2層.Text = ""
                Label床重量2層.Text = ""
                Labelバル重量2層.Text = ""
                Label上外壁重量2層.Text = ""
                Label上内壁重量2層.Text = ""
                Label下外壁重量2層.Text = ""
                Label下外壁重量2層軒上.Text = ""
                Label下内壁重量2層.Text = ""
                Label小計重量2層.Text = ""
                LabelΣＷ2層.Text = ""
                LabelＰe2層.Text = ""
                Text屋根重量R層2.Text = ""
                Text屋根重量2層2.Text = ""
                Text太陽Ｐ重量2層2.Text = ""
                Text小屋裏重量2層2.Text = ""
                Text下外壁重量2層2.Text = ""
                Text下内壁重量2層2.Text = ""
                Text2層軒上重量.Text = ""
                Label小計重量2層2.Text = ""
                LabelＱ2層2.Text = ""
                Label必要壁量2層2.Text = ""
                Label必要壁量係数2層2.Text = ""
                Exit Sub
            End If
        Else
            Label固有周期.Text = ""
            Label屋根重量R層.Text = ""
            Label太陽Ｐ重量R層.Text = ""
            Label小屋裏重量R層.Text = ""
            Label外壁重量R層.Text = ""
            Label外壁重量R層軒上.Text = ""
            Label内壁重量R層.Text = ""
            Label小計重量R層.Text = ""
            LabelΣＷR層.Text = ""
            LabelＰeR層.Text = ""
            Label屋根重量3層.Text = ""
            Label太陽Ｐ重量3層.Text = ""
            Label小屋裏重量3層.Text = ""
            Label床重量3層.Text = ""
            Labelバル重量3層.Text = ""
            Label上外壁重量3層.Text = ""
            Label上内壁重量3層.Text = ""
            Label下外壁重量3層.Text = ""
            Label下内壁重量3層.Text = ""
            Label小計重量3層.Text = ""
            LabelΣＷ3層.Text = ""
            Label屋根重量2層.Text = ""
            Label太陽Ｐ重量2層.Text = ""
            Label小屋裏重量2層.Text = ""
            Label床重量2層.Text = ""
            Labelバル重量2層.Text = ""
            Label上外壁重量2層.Text = ""
            Label上内壁重量2層.Text = ""
            Label下外壁重量2層.Text = ""
            Label下外壁重量2層軒上.Text = ""
            Label下内壁重量2層.Text = ""
            Label小計重量2層.Text = ""
            LabelΣＷ2層.Text = ""
            LabelＰe2層.Text = ""
            Text屋根重量R層2.Text = ""
            Text屋根重量2層2.Text = ""
            Text太陽Ｐ重量2層2.Text = ""
            Text小屋裏重量2層2.Text = ""
            Text下外壁重量2層2.Text = ""
            Text下内壁重量2層2.Text = ""
            Text2層軒上重量.Text = ""
            Label小計重量2層2.Text = ""
            LabelＱ2層2.Text = ""
            Label必要壁量2層2.Text = ""
            Label必要壁量係数2層2.Text = ""
            Exit Sub
        End If

        ' Value hau = 0.03 × h to three decimals, rounded up as elsewhere. Example: h = 6.65 gives
        ' 0.1995 × 1000 = 199.5, plus 0.9 is 200.4, truncated to 200, so 0.200. It is used only in
        ' the two-storey Saikin1 formula.
        hau = Fix(0.03 * Val(Text建物高h.Text) * 1000 + 0.9) / 1000
        Label固有周期.Text = Format(hau, ma.ml.lmt)

        ' The checked ground type's box is used only when it exceeds 1; otherwise Rc stays 1. If
        ' no ground radio button is checked, Rc keeps its default of 0 and every Rc = 1 test below
        ' takes the Else branch.
        If Radio１種地盤.Checked = True Then
            If Val(Text１種地盤.Text) > 1 Then
                Rc = CSng(Val(Text１種地盤.Text))
            Else
                Rc = 1
            End If
        ElseIf Radio２種地盤.Checked = True Then
            If Val(Text２種地盤.Text) > 1 Then
                Rc = CSng(Val(Text２種地盤.Text))
            Else
                Rc = 1
            End If
        ElseIf Radio３種地盤.Checked = True Then
            If Val(Text３種地盤.Text) > 1 Then
                Rc = CSng(Val(Text３種地盤.Text))
            Else
                Rc = 1
            End If
        End If

        ' In the single-storey case the weight ratio and distribution factor are both fixed at 1,
        ' so the coefficient is simply 0.2, or 0.2 × Rc rounded up to three decimals.
        If ma.mh.Kaidate = 0 Then
            ma.mh.Af用床面積(1) = CSng(Val(Text内訳Af1.Text))
            x0 = CSng(Val(Text内訳Af1.Text))
            LabelＡfR層.Text = Format(x0, ma.ml.kfa)
            LabelΣＷR層.Text = Label小計重量R層.Text
            ArAI = CSng(Val(LabelΣＷR層.Text))
            Saikin2 = 1
            LabelαR層.Text = Format(Saikin2, ma.ml.lmt)
            Saikin1 = 1
            LabelＡR層.Text = Format(Saikin1, ma.ml.lmt)
            If Rc = 1 Then
                Rat = 0.2
            Else
                Rat = Fix(0.2 * Rc * 1000 + 0.9) / 1000
            End If
            LabelＣR層.Text = Format(Rat, ma.ml.lmt)
            Labelせん断力C0.Text = ma.ml.nhr & Format(Rat, ma.ml.lmt)
            If Rc = 1 Then
                Label必要地盤種別考慮.Visible = False
            Else
                Label必要地盤種別考慮.Visible = True
            End If
            ' Q = zone factor × total weight × coefficient, to two decimals. Example: 1 × 50 × 0.2
            ' = 10, times 100 is 1000, plus 0.9 is 1000.9, truncated to 1000, so 10.00.
            QR0 = Fix(wa0 * ArAI * Rat * 100 + 0.9) / 100
            LabelＱR層.Text = Format(QR0, ma.ml.kfa)
            LabelＰeR層.Text = LabelＱR層.Text

            ' Q is divided by 0.0196 to two decimals. Example: 10 × 100 / 0.0196 = 51020.41, plus
            ' 0.9 is 51021.31, truncated to 51021, so 510.21.
            wari0 = Fix(QR0 * 100 / 0.0196 + 0.9) / 100
            Label必要壁量R層.Text = Format(wari0, ma.ml.kfa)
            ' Required amount per unit floor area, rounded up to an integer unless the fraction is
            ' below 0.001. Example: 510.21 / 100 = 5.1021, plus 0.999 is 6.1011, truncated to 6.
            ' Af is nonzero here because validation rejects a zero Af.
            Rc = Fix(wari0 / Val(LabelＡfR層.Text) + 0.999)
            Text必要壁量係数R層.Text = Rc
            ma.mh.Hoho1Kaberyo(0) = Rc

            '耐震性能等級（１～２）計算
            kQR0 = Fix(wa1 * ArAI * Rat * 100 + 0.9) / 100
            wariP = Fix(kQR0 * 100 / 0.0196 + 0.9) / 100
            Wari = Fix(wariP / Val(LabelＡfR層.Text) + 0.999)
            Text必要壁量係数性能R層.Text = Wari
            ma.mh.Hoho1Kaberyo性能(0) = Wari
            Label必要壁量係数R層元.Text = ma.ml.lpv & Text必要壁量係数R層.Text & ma.ml.lpw
            Label必要壁量係数性能R層元.Text = ma.ml.lpv & Text必要壁量係数性能R層.Text & ma.ml.lpw

        ElseIf ma.mh.Kaidate = 1 Then

            ' For two storeys, Af2 is stored at index 2 and shown as the R層 area, while Af1 is
            ' stored at index 1 and shown as the 2層 area. Each coefficient below divides by the
            ' area in its own label.
            ma.mh.Af用床面積(2) = CSng(Val(Text内訳Af2.Text))
            x0 = CSng(Val(Text内訳Af2.Text))
            LabelＡfR層.Text = Format(x0, ma.ml.kfa)
            ma.mh.Af用床面積(1) = CSng(Val(Text内訳Af1.Text))
            x0 = CSng(Val(Text内訳Af1.Text))
            LabelＡf2層.Text = Format(x0, ma.ml.kfa)
            LabelΣＷ2層.Text = Format(Val(Label小計重量R層.Text) + Val(Label小計重量2層.Text), ma.ml.kfa)
            ar2層 = CSng(Val(LabelΣＷ2層.Text))
            LabelΣＷR層.Text = Label小計重量R層.Text
            ArAI = CSng(Val(LabelΣＷR層.Text))
            ' Weight ratio = R層 weight / combined weight, to three decimals. Example: 30 / 80
            ' gives 375, plus 0.9 is 375.9, truncated to 375, so 0.375. The divisor is nonzero
            ' because both subtotals passed the zero check.
            Saikin2 = Fix(ArAI * 1000 / ar2層 + 0.9) / 1000
            ar2層a = 1
            LabelαR層.Text = Format(Saikin2, ma.ml.lmt)
            Labelα2層.Text = Format(ar2層a, ma.ml.lmt)
            ' Saikin1 = 1 + (1/√α − α) × 2T / (1 + 3T) with T = hau, to three decimals. Example: α
            ' = 0.375 and T = 0.2 give (1.633 − 0.375) × 0.25 = 0.3145, so 1.3145, giving 1314.5 +
            ' 0.9 = 1315.4, truncated to 1315, so 1.315. The 2層 values are fixed at 1.
            Saikin1 = Fix((1 + (1 / Math.Sqrt(Saikin2) - Saikin2) * 2 * hau / (1 + 3 * hau)) * 1000 + 0.9) / 1000
            ar2層ai = 1
            LabelＡR層.Text = Format(Saikin1, ma.ml.lmt)
            LabelＡ2層.Text = Format(ar2層ai, ma.ml.lmt)
            ' The R層 coefficient is the base (0.2, or 0.2 × Rc) times Saikin1, to three decimals.
            ' Example: 0.2 × 1.315 gives 0.263. The 2層 coefficient is the base itself, rounded up
            ' to three decimals only in the Else branch.
            If Rc = 1 Then
                ar2層wari = 0.2
                Rat = Fix(0.2 * Saikin1 * 1000 + 0.9) / 1000
            Else
                ar2層wari = 0.2 * Rc
                Rat = Fix(ar2層wari * Saikin1 * 1000 + 0.9) / 1000
                ar2層wari = Fix(ar2層wari * 1000 + 0.9) / 1000
            End If
            LabelＣR層.Text = Format(Rat, ma.ml.lmt)
            LabelＣ2層.Text = Format(ar2層wari, ma.ml.lmt)
            Labelせん断力C0.Text = ma.ml.nhr & Format(ar2層wari, ma.ml.lmt)

            If Rc = 1 Then
                Label必要地盤種別考慮.Visible = False
            Else
                Label必要地盤種別考慮.Visible = True
            End If
            ' R層 Q uses only the R層 weight, while 2層 Q uses the combined weight. The 2層 Pe label
            ' therefore shows QR1 − QR0, the part added at that storey.
            QR0 = Fix(wa0 * ArAI * Rat * 100 + 0.9) / 100
            QR1 = Fix(wa0 * ar2層 * ar2層wari * 100 + 0.9) / 100
            LabelＱR層.Text = Format(QR0, ma.ml.kfa)
            LabelＱ2層.Text = Format(QR1, ma.ml.kfa)
            LabelＰeR層.Text = Format(QR0, ma.ml.kfa)
            LabelＰe2層.Text = Format(QR1 - QR0, ma.ml.kfa)

            wari0 = Fix(QR0 * 100 / 0.0196 + 0.9) / 100
            wari1 = Fix(QR1 * 100 / 0.0196 + 0.9) / 100

            Label必要壁量R層.Text = Format(wari0, ma.ml.kfa)
            Label必要壁量2層.Text = Format(wari1, ma.ml.kfa)
            ' Index order flips for two storeys: the R層 coefficient goes to Hoho1Kaberyo(1) and
            ' the 2層 coefficient to index 0. The display code below relies on this, showing index
            ' 1 as 2階 and index 0 as 1階.
            Rc = Fix(wari0 / Val(LabelＡfR層.Text) + 0.999)
            Wari = Fix(wari1 / Val(LabelＡf2層.Text) + 0.999)
            Text必要壁量係数R層.Text = Rc
            ma.mh.Hoho1Kaberyo(1) = Rc
            Text必要壁量係数2層.Text = Wari
            ma.mh.Hoho1Kaberyo(0) = Wari

            '性能等級
            kQR0 = Fix(wa1 * ArAI * Rat * 100 + 0.9) / 100
            kQR1 = Fix(wa1 * ar2層 * ar2層wari * 100 + 0.9) / 100
            kr0 = Fix(kQR0 * 100 / 0.0196 + 0.9) / 100
            kr1 = Fix(kQR1 * 100 / 0.0196 + 0.9) / 100

            wariP = Fix(kr0 / Val(LabelＡfR層.Text) + 0.999)
            wari1 = Fix(kr1 / Val(LabelＡf2層.Text) + 0.999)
            Text必要壁量係数性能R層.Text = wariP
            ma.mh.Hoho1Kaberyo性能(1) = wariP
            Text必要壁量係数性能2層.Text = wari1
            ma.mh.Hoho1Kaberyo性能(0) = wari1

            Label必要壁量係数R層元.Text = ma.ml.lpv & Text必要壁量係数R層.Text & ma.ml.lpw
            Label必要壁量係数性能R層元.Text = ma.ml.lpv & Text必要壁量係数性能R層.Text & ma.ml.lpw
            Label必要壁量係数2層元.Text = ma.ml.lpv & Text必要壁量係数2層.Text & ma.ml.lpw
            Label必要壁量係数性能2層元.Text = ma.ml.lpv & Text必要壁量係数性能2層.Text & ma.ml.lpw

            '2層軒上
            QR1 = Fix(wa0 * Val(Label小計重量2層2.Text) * ar2層wari * 100 + 0.9) / 100
            LabelＱ2層2.Text = Format(QR1, ma.ml.kfa)
            Label必要壁量2層2.Text = Format(Fix(QR1 * 100 / 0.0196 + 0.99) / 100, ma.ml.kfa)
            Label必要壁量係数2層2.Text = Fix(Val(Label必要壁量2層2.Text) / Val(LabelＡf2層.Text) + 0.999)
            ' With no 2層 roof weight, the second breakdown is blanked after an information
            ' message. When solar or attic weight is present in it, a different information
            ' message is shown but the values stay.
            If Val(Label屋根重量2層.Text) = 0 Then
                MessageBox.Show(ma.ml.nhe, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Text屋根重量R層2.Text = ""
                Text屋根重量2層2.Text = ""
                Text太陽Ｐ重量2層2.Text = ""
                Text小屋裏重量2層2.Text = ""
                Text下外壁重量2層2.Text = ""
                Text下内壁重量2層2.Text = ""
                Text2層軒上重量.Text = ""
                Label小計重量2層2.Text = ""
                LabelＱ2層2.Text = ""
                Label必要壁量2層2.Text = ""
                Label必要壁量係数2層2.Text = ""
            ElseIf Val(Text太陽Ｐ重量2層2.Text) > 0 Or Val(Text小屋裏重量2層2.Text) > 0 Then
                MessageBox.Show(ma.ml.nhs, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        End If

        ' In KeisanHoho 11 mode, a coefficient that is not positive blanks the 1階/2階 labels and
        ' ends the run before the performance section runs.
        If ma.mh.KeisanHoho = 11 Then
            If ma.mh.Kaidate = 0 Then
                If ma.mh.Hoho1Kaberyo(0) > 0 Then
                    Label地震１階.Text = ma.mh.Hoho1Kaberyo(0)
                Else
                    Label地震１階.Text = ""
                    Exit Sub
                End If
            ElseIf ma.mh.Kaidate = 1 Then
                If ma.mh.Hoho1Kaberyo(0) > 0 And ma.mh.Hoho1Kaberyo(1) > 0 Then
                    Label地震２階.Text = ma.mh.Hoho1Kaberyo(1)
                    Label地震１階.Text = ma.mh.Hoho1Kaberyo(0)
                Else
                    Label地震２階.Text = ""
                    Label地震１階.Text = ""
                    Exit Sub
                End If
            End If
        End If

        '以下　耐震性能７の２～４計算
        ma.mh.Def地震地域係数 = Val(Text建物地震地域係数.Text)

        ' Grade 1 blanks every performance output, including the performance coefficients computed
        ' earlier in this run.
        If ma.mh.TaiSinTokyu = 1 Then
            Label性能屋根壁量２階.Text = ""
            Label性能屋根壁量１階.Text = ""
            Label耐震等級補正係数.Text = ""
            Label性能表示元重量２階.Text = ""
            Label性能表示元重量１階.Text = ""
            Text必要壁量係数性能R層.Text = ""
            Text必要壁量係数性能2層.Text = ""
            Label必要壁量係数性能R層元.Text = ""
            Label必要壁量係数性能2層元.Text = ""
        Else
            mjotai = Trim(Text必要壁量係数性能R層.Text)
            mjotai = ma.ml.lpv & mjotai & ma.ml.lpw
            If ma.mh.Kaidate = 0 Then
                ' wa0, wa1 and wa2 are reused here for the grade step: the performance coefficient
                ' is multiplied by the factor read from Label耐震等級補正係数 and rounded up unless the
                ' fraction is under 0.1. Example: 6 × 1.25 = 7.5, plus 0.9 is 8.4, truncated to 8.
                wa0 = Val(Text必要壁量係数性能R層.Text)
                wa1 = Val(Label耐震等級補正係数.Text)
                wa2 = Fix(wa0 * wa1 + 0.9)
                Label性能屋根壁量２階.Text = ""
                Label性能屋根壁量１階.Text = wa2
                Label性能表示元重量２階.Text = ""
                Label性能表示元重量１階.Text = mjotai
            ElseIf ma.mh.Kaidate = 1 Then
                ' For two storeys, the R層 performance coefficient goes to the 2階 labels and the 2層
                ' one to the 1階 labels. This matches the index order used for Hoho1Kaberyo.
                wa0 = Val(Text必要壁量係数性能R層.Text)
                wa1 = Val(Label耐震等級補正係数.Text)
                wa2 = Fix(wa0 * wa1 + 0.9)
                Label性能屋根壁量２階.Text = wa2
                Label性能表示元重量２階.Text = mjotai
                wa0 = Val(Text必要壁量係数性能2層.Text)
                wa2 = Fix(wa0 * wa1 + 0.9)
                Label性能屋根壁量１階.Text = wa2
                mjotai = Trim(Text必要壁量係数性能2層.Text)
                mjotai = ma.ml.lpv & mjotai & ma.ml.lpw
                Label性能表示元重量１階.Text = mjotai
            End If

        End If

    End Sub

End Class
