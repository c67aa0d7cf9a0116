' Handles part of the form's foundation-slab page and its snow-load dialog panel. It toggles the
' print check boxes, copies per-storey wall lengths and floor area, and clears derived seismic
' results when their inputs are edited. It also checks that copied seismic coefficients still
' match their source labels. For snow, the pop-up panel is opened by Button積雪状態呼出, which locks the
' rest of the form. Inside it a pitch gives an angle, which picks a snow-state radio and drives
' the shape-coefficient and load calculation. Button積雪状態戻る validates the panel, writes the chosen
' depth back and unlocks the form.
Option Strict Off

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Printing
Imports Microsoft.Win32

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The button text is the toggle state; if it matches neither mzl nor mzm, nothing changes.
    ''' </summary>
    Private Sub Buttonベタ基礎印刷全選択_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonベタ基礎印刷全選択.Click
        If Buttonベタ基礎印刷全選択.Text = ma.ml.mzl Then
            Buttonベタ基礎印刷全選択.Text = ma.ml.mzm
            ' Selecting only ticks boxes that are currently enabled, while clearing unticks every
            ' box. The page box is always set, and changing it raises Checkベタ基礎頁印刷_CheckedChanged,
            ' which updates the shared flag.
            If Checkベタ基礎表紙.Enabled = True Then Checkベタ基礎表紙.Checked = True
            If Checkベタ基礎面積.Enabled = True Then Checkベタ基礎面積.Checked = True
            If Checkベタ基礎長さ.Enabled = True Then Checkベタ基礎長さ.Checked = True
            If Checkベタ基礎建物重量.Enabled = True Then Checkベタ基礎建物重量.Checked = True
            Checkベタ基礎頁印刷.Checked = True
        ElseIf Buttonベタ基礎印刷全選択.Text = ma.ml.mzm Then
            Buttonベタ基礎印刷全選択.Text = ma.ml.mzl
            Checkベタ基礎表紙.Checked = False
            Checkベタ基礎面積.Checked = False
            Checkベタ基礎長さ.Checked = False
            Checkベタ基礎建物重量.Checked = False
            Checkベタ基礎頁印刷.Checked = False
        End If
    End Sub

    Private Sub Checkベタ基礎頁印刷_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Checkベタ基礎頁印刷.CheckedChanged
        ' Mirrors the check box into ma.mh.ベタ基礎印刷頁有 on every change, including changes made by the
        ' select-all button.
        If Checkベタ基礎頁印刷.Checked = True Then
            ma.mh.ベタ基礎印刷頁有 = True
        Else
            ma.mh.ベタ基礎印刷頁有 = False
        End If
    End Sub

    Private Sub Buttonベタ基礎面積立上長計算_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonベタ基礎面積立上長計算.Click
        ' Kaidate 0 takes the storey-1 fields and 1 takes the storey-2 fields; any other value
        ' leaves the three target boxes unchanged.
        If ma.mh.Kaidate = 0 Then
            Textベタ基礎外立長.Text = Text外壁長1.Text
            Textベタ基礎内立長.Text = Text内壁長1.Text
            Textベタ基礎面.Text = Text床面積1.Text
        ElseIf ma.mh.Kaidate = 1 Then
            Textベタ基礎外立長.Text = Text外壁長2.Text
            Textベタ基礎内立長.Text = Text内壁長2.Text
            Textベタ基礎面.Text = Text床面積2.Text
        End If
    End Sub

    Private Sub Text柱負担Z_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text柱負担Z.TextChanged
        ' Skipped while AutoCalcRunning is set, so that filling fields from code does not wipe the
        ' results that run is producing.
        If AutoCalcRunning = True Then Exit Sub
        ' Editing this input invalidates the wall amounts, the weight labels and both seismic
        ' labels, so they are blanked and Hoho12Kaberyo is reset to zero for both entries.
        Text柱負担１階壁量.Text = ""
        Text柱負担２階壁量.Text = ""
        Label柱負担１階壁量2.Text = ""
        Label一般元重量２階.Text = ""
        Label一般元重量１階.Text = ""
        Label一般元重量平屋.Text = ""
        ma.mh.Hoho12Kaberyo(0) = 0
        ma.mh.Hoho12Kaberyo(1) = 0
        Label地震１階.Text = ""
        Label地震２階.Text = ""
    End Sub

    Private Sub Text建物地震地域係数_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text建物地震地域係数.TextChanged
        ' Same guard as the other TextChanged handlers: only edits made outside an automatic
        ' calculation clear the results.
        If AutoCalcRunning = True Then Exit Sub
        LabelＱR層.Text = ""
        LabelＰeR層.Text = ""
        Label必要壁量R層.Text = ""
        LabelＱ2層.Text = ""
        LabelＰe2層.Text = ""
        Label必要壁量2層.Text = ""
        ' Both Hoho1Kaberyo entries go back to zero along with every coefficient text and label
        ' derived from the regional factor.
        ma.mh.Hoho1Kaberyo(1) = 0
        ma.mh.Hoho1Kaberyo(0) = 0
        Label地震１階.Text = ""
        Label地震２階.Text = ""
        Text必要壁量係数R層.Text = ""
        Text必要壁量係数性能R層.Text = ""
        Text必要壁量係数2層.Text = ""
        Text必要壁量係数性能2層.Text = ""
        Label必要壁量係数R層元.Text = ""
        Label必要壁量係数性能R層元.Text = ""
        Label必要壁量係数2層元.Text = ""
        Label必要壁量係数性能2層元.Text = ""
    End Sub

    ''' <summary>
    ''' Shows only the first mismatch it finds and then exits, so the user sees one message per
    ''' call. Val reads an empty text as 0, so blank fields count as zero in every comparison below.
    ''' </summary>
    Private Sub CheckJisinKaberyoKeisuCopied()

        Dim expectedR, expected2 As String
        expectedR = ""
        expected2 = ""
        If ma.mh.KeisanHoho = 11 Then
            ' Warns when the regional factor differs from Def地震地域係数, weight has been computed, but
            ' no R-layer coefficient has been entered yet.
            If ma.mh.Def地震地域係数 <> Val(Text建物地震地域係数.Text) And Val(Label小計重量R層.Text) > 0 And Val(Text必要壁量係数R層.Text) = 0 Then
                MessageBox.Show(ma.ml.mzg, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If ma.mh.Kaidate = 0 Then
                If Val(Text必要壁量係数性能R層.Text) = 0 And ma.mh.TaiSinTokyu >= 2 Then
                    MessageBox.Show(ma.ml.mzh, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                ' For a single storey the storey-1 seismic label must equal the R-layer
                ' coefficient.
                If Val(Label地震１階.Text) <> Val(Text必要壁量係数R層.Text) Then
                    MessageBox.Show(ma.ml.mzi, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                expectedR = Trim(Text必要壁量係数性能R層.Text)
                ' The performance label is expected to hold the trimmed coefficient wrapped
                ' between ma.ml.lpv and ma.ml.lpw, so it is compared as an exact string.
                expectedR = ma.ml.lpv & expectedR & ma.ml.lpw
                If Label性能表示元重量１階.Text <> expectedR And ma.mh.TaiSinTokyu >= 2 Then
                    MessageBox.Show(ma.ml.mzi, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            ElseIf ma.mh.Kaidate = 1 Then
                ' The performance coefficients are required only when TaiSinTokyu is 2 or more.
                If (Val(Text必要壁量係数性能R層.Text) = 0 Or Val(Text必要壁量係数性能2層.Text) = 0) And ma.mh.TaiSinTokyu >= 2 Then
                    MessageBox.Show(ma.ml.mzh, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                ' Layers are crossed for two storeys: the storey-1 label pairs with the 2-layer
                ' coefficient and the storey-2 label pairs with the R layer.
                If Val(Label地震１階.Text) <> Val(Text必要壁量係数2層.Text) Or Val(Label地震２階.Text) <> Val(Text必要壁量係数R層.Text) Then
                    MessageBox.Show(ma.ml.mzi, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                expectedR = Trim(Text必要壁量係数性能R層.Text)
                expectedR = ma.ml.lpv & expectedR & ma.ml.lpw
                expected2 = Trim(Text必要壁量係数性能2層.Text)
                expected2 = ma.ml.lpv & expected2 & ma.ml.lpw
                If (Label性能表示元重量２階.Text <> expectedR Or Label性能表示元重量１階.Text <> expected2) And ma.mh.TaiSinTokyu >= 2 Then
                    MessageBox.Show(ma.ml.mzi, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

            End If
        ElseIf ma.mh.KeisanHoho = 12 Then
            ' For method 12 the check applies only when 建物重量選択3Chk is 1, and it compares against
            ' the column-load wall amounts instead.
            If ma.mh.建物重量選択3Chk = 1 Then
                If ma.mh.Def地震地域係数 <> Val(Text柱負担Z.Text) And Val(Label柱負担１階支荷重.Text) > 0 And Val(Text柱負担１階壁量.Text) = 0 Then
                    MessageBox.Show(ma.ml.mzj, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                    Exit Sub
                End If
                If ma.mh.Kaidate = 0 Then
                    If Val(Label地震１階.Text) <> Val(Text柱負担１階壁量.Text) Then
                        MessageBox.Show(ma.ml.mzk, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                ElseIf ma.mh.Kaidate = 1 Then
                    If Val(Label地震１階.Text) <> Val(Text柱負担１階壁量.Text) Or Val(Label地震２階.Text) <> Val(Text柱負担２階壁量.Text) Then
                        MessageBox.Show(ma.ml.mzk, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                End If

            End If

        End If
    End Sub

    Private Sub Button積雪状態計算_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button積雪状態計算.Click
        Dim shapeCoef, snowCalc, snowDepth, angle, radian As Double
        shapeCoef = 0
        snowCalc = 0
        snowDepth = 0
        angle = 0
        radian = 0


        angle = Val(Label積雪状態屋根勾配角度.Text)
        snowDepth = Val(Text積雪状態量.Text)
        ' Depths above 4.0 need confirmation, and any answer other than Yes aborts the
        ' calculation.
        If snowDepth > 4.0 Then
            If MessageBox.Show(ma.ml.mzc, ma.ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If
        ' The lower angle limit depends on the chosen options: above 30 degrees with Radio枠組壁工法
        ' and Radio耐震等級１, otherwise above 20. The upper limit is 60 for both. These are the same
        ' bounds Button積雪状態勾配角度 uses to pick Radio積雪状態2.
        If Radio枠組壁工法.Checked = True And Radio耐震等級１.Checked = True Then
            If angle <= 30 Then
                MessageBox.Show(ma.ml.mzd, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        Else
            If angle <= 20 Then
                MessageBox.Show(ma.ml.mze, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If
        If angle > 60 Then
            MessageBox.Show(ma.ml.mzf, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' Shape coefficient = sqrt(cos(1.5 × angle)). For example, 30 degrees gives 45 degrees,
        ' cos 0.7071 and sqrt 0.8409, which is truncated to three decimals and shown as 0.84.
        angle = angle * 1.5
        radian = System.Math.PI * angle / 180
        shapeCoef = System.Math.Cos(radian)
        shapeCoef = System.Math.Sqrt(shapeCoef)
        Label積雪状態屋根形状係数.Text = Fix(shapeCoef * 1000) / 1000
        If Radio枠組壁工法.Checked = True And Radio耐震等級１.Checked = True Then
            snowCalc = shapeCoef * snowDepth
        Else
            ' Outside the 枠組壁工法/等級1 case the depth is also divided by 0.93. For example, 0.8409 ×
            ' 1.0 / 0.93 = 0.9042.
            snowCalc = shapeCoef * snowDepth / 0.93
        End If
        ' Adding 0.9 before truncating to hundredths rounds up unless the dropped part is below
        ' 0.1 of a hundredth. 90.42 + 0.9 = 91.32 gives 0.91.
        Label積雪状態計算量.Text = Format(Fix(snowCalc * 100 + 0.9) / 100, ma.ml.kfa)
        If Val(Label積雪状態計算量.Text) > 0 And Val(Text積雪単位荷重.Text) > 0 Then
            ' shapeCoef is reused here to hold the load. The calculated depth × unit load × 0.035
            ' is rounded up to hundredths the same way, so depth 1.0 and unit load 20 give 70 +
            ' 0.9, truncated to 70, which shows as 0.70.
            shapeCoef = Fix(Val(Label積雪状態計算量.Text) * Val(Text積雪単位荷重.Text) * 0.35 * 10 + 0.9) / 100
            Label積雪荷重.Text = Format(shapeCoef, ma.ml.kfa)
        Else
            Label積雪荷重.Text = ""
        End If
    End Sub

    Private Sub Button積雪状態戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button積雪状態戻る.Click
        ' The angle, the depth, the calculated depth in state 2 and the load (unless state 3, and
        ' only when a unit load exists) must all be present before the panel may close.
        If Val(Label積雪状態屋根勾配角度.Text) = 0 Then
            MessageBox.Show(ma.ml.myz, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If Val(Text積雪状態量.Text) = 0 Then
            MessageBox.Show(ma.ml.myq, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If Radio積雪状態2.Checked = True And Val(Label積雪状態計算量.Text) = 0 Then
            MessageBox.Show(ma.ml.mza, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If Radio積雪状態3.Checked = False And Val(Label積雪荷重.Text) = 0 And Val(Text積雪単位荷重.Text) > 0 Then
            MessageBox.Show(ma.ml.mzb, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ファイルToolStripMenuItem.Enabled = True
        ' The history menu is re-enabled only when KOJIFOLDACount is above zero.
        If ma.mh.KOJIFOLDACount > 0 Then 読込履歴ToolStripMenuItem.Enabled = True
        編集ToolStripMenuItem.Enabled = True
        通り芯編集ToolStripMenuItem.Enabled = True
        表示ToolStripMenuItem.Enabled = True
        印刷ToolStripMenuItem.Enabled = True
        環境設定ToolStripMenuItem.Enabled = True
        ヘルプToolStripMenuItem.Enabled = True
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        ' Pending messages are processed after re-enabling the group boxes and before the tool
        ' strip and tabs.
        Application.DoEvents()
        ToolStrip1.Enabled = True
        TabControl1.Enabled = True
        Panel積雪状態.Visible = False
        ' The selected state decides what goes back to Text積雪厚: the entered depth for state 1, the
        ' calculated depth for state 2, and fixed strings for states 3 and 4. The state label text
        ' is also what Button積雪状態呼出 later reads to restore the radio.
        If Radio積雪状態1.Checked = True Then
            Label積雪状態.Text = ma.ml.lrh
            Text積雪厚.Text = Format(Val(Text積雪状態量.Text), ma.ml.kfa)

        ElseIf Radio積雪状態2.Checked = True Then
            Label積雪状態.Text = ma.ml.lri
            Text積雪厚.Text = Format(Val(Label積雪状態計算量.Text), ma.ml.kfa)

        ElseIf Radio積雪状態3.Checked = True Then
            Label積雪状態.Text = ma.ml.lrj
            Text積雪厚.Text = ma.ml.kfb

        ElseIf Radio積雪状態4.Checked = True Then
            Label積雪状態.Text = ma.ml.lrk
            Text積雪厚.Text = ma.ml.lwf
        End If
    End Sub

    Private Sub Button積雪荷重計算_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button積雪荷重計算.Click

        Dim snowLoad As Single
        snowLoad = 0
        ' Each state uses the same depth × unit load × 0.035 formula, rounded up to hundredths.
        ' State 3 never has a load, and state 4 uses the unit load alone.
        If Radio積雪状態1.Checked = True Then
            If Val(Text積雪状態量.Text) > 0 And Val(Text積雪単位荷重.Text) > 0 Then
                snowLoad = Fix(Val(Text積雪状態量.Text) * Val(Text積雪単位荷重.Text) * 0.35 * 10 + 0.9) / 100
                Label積雪荷重.Text = Format(snowLoad, ma.ml.kfa)
            Else
                Label積雪荷重.Text = ""
            End If
        ElseIf Radio積雪状態2.Checked = True Then
            If Val(Label積雪状態計算量.Text) > 0 And Val(Text積雪単位荷重.Text) > 0 Then
                snowLoad = Fix(Val(Label積雪状態計算量.Text) * Val(Text積雪単位荷重.Text) * 0.35 * 10 + 0.9) / 100
                Label積雪荷重.Text = Format(snowLoad, ma.ml.kfa)
            Else
                Label積雪荷重.Text = ""
            End If
        ElseIf Radio積雪状態3.Checked = True Then
            Label積雪荷重.Text = ""
        ElseIf Radio積雪状態4.Checked = True Then
            If Val(Text積雪単位荷重.Text) > 0 Then
                ' With unit load 20 this gives 70.9, truncated to 70 and shown as 0.7. The result
                ' is assigned without Format, unlike the other branches.
                snowLoad = Fix(Val(Text積雪単位荷重.Text) * 0.35 * 10 + 0.9) / 100
                Label積雪荷重.Text = snowLoad
            Else
                Label積雪荷重.Text = ""
            End If
        End If
    End Sub

    Private Sub Button積雪状態呼出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button積雪状態呼出.Click
        ' The panel cannot open without a unit load, which every load calculation needs.
        If Val(Text積雪単位荷重.Text) = 0 Then
            MessageBox.Show(ma.ml.myr, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        編集ToolStripMenuItem.Enabled = False
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        Application.DoEvents()
        Panel入力状態.Enabled = False
        ToolStrip1.Enabled = False
        TabControl1.Enabled = False
        ' The panel is centred horizontally on the form, less 3 pixels, at a fixed top of 150.
        Panel積雪状態.Left = Int((Width - Panel積雪状態.Width) / 2 - 3)
        Panel積雪状態.Top = 150
        Panel積雪状態.Visible = True
        ' The radio is restored by matching the state label against ma.ml.lri, lrj and lrk; any
        ' other text, including a blank label, falls back to state 1. Checking a radio raises
        ' Radio積雪状態_CheckedChanged before the clearing lines below run.
        If Label積雪状態.Text = ma.ml.lri Then
            Radio積雪状態2.Checked = True
        ElseIf Label積雪状態.Text = ma.ml.lrj Then
            Radio積雪状態3.Checked = True
            Label積雪状態計算量.Text = ""
            Label積雪状態屋根形状係数.Text = ""
            Button積雪状態計算.Enabled = False
        ElseIf Label積雪状態.Text = ma.ml.lrk Then
            Radio積雪状態4.Checked = True
            Label積雪状態計算量.Text = ""
            Label積雪状態屋根形状係数.Text = ""
            Button積雪状態計算.Enabled = False
        Else
            Radio積雪状態1.Checked = True
            Label積雪状態計算量.Text = ""
            Label積雪状態屋根形状係数.Text = ""
            Button積雪状態計算.Enabled = False

        End If
        ' The captions change with the same 枠組壁工法/等級1 combination that sets the angle thresholds.
        If Radio枠組壁工法.Checked = True And Radio耐震等級１.Checked = True Then
            Label積雪状態1.Text = ma.ml.mys
            Radio積雪状態1.Text = ma.ml.myt
            Radio積雪状態2.Text = ma.ml.myu
            Label875.Text = ma.ml.myv
        Else
            Label積雪状態1.Text = ma.ml.myw
            Radio積雪状態1.Text = ma.ml.myx
            Radio積雪状態2.Text = ma.ml.myy
            Label875.Text = ma.ml.tqq
        End If
        ' The depth is prefilled from Text積雪厚 only when the depth and pitch are both empty. States
        ' 1 and 4 then overwrite it unconditionally.
        If Val(Text積雪厚.Text) > 0 And Val(Text積雪状態量.Text) = 0 And Val(Text積雪状態屋根勾配寸.Text) = 0 Then
            Text積雪状態量.Text = Format(Val(Text積雪厚.Text), ma.ml.kfa)
        End If
        If Radio積雪状態1.Checked = True Or Radio積雪状態4.Checked = True Then
            Text積雪状態量.Text = Format(Val(Text積雪厚.Text), ma.ml.kfa)
        End If
    End Sub

    Private Sub Radio積雪状態_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio積雪状態1.CheckedChanged, Radio積雪状態2.CheckedChanged, Radio積雪状態3.CheckedChanged, Radio積雪状態4.CheckedChanged
        ' Runs for the radio being unchecked as well as the one being checked, so it fires twice
        ' per change. Each branch reads the final checked state and highlights only that radio.
        If Radio積雪状態1.Checked = True Then
            Radio積雪状態1.BackColor = Color.FromArgb(192, 255, 255)
            Radio積雪状態2.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio積雪状態3.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio積雪状態4.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio積雪状態2.Checked = True Then
            Radio積雪状態1.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio積雪状態2.BackColor = Color.FromArgb(192, 255, 255)
            Radio積雪状態3.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio積雪状態4.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio積雪状態3.Checked = True Then
            Radio積雪状態1.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio積雪状態2.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio積雪状態3.BackColor = Color.FromArgb(192, 255, 255)
            Radio積雪状態4.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio積雪状態4.Checked = True Then
            Radio積雪状態1.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio積雪状態2.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio積雪状態3.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio積雪状態4.BackColor = Color.FromArgb(192, 255, 255)
        End If

        ' Only state 2 uses the angle-based calculation, so leaving it blanks and disables its
        ' outputs and the calculate button.
        If Radio積雪状態2.Checked = True Then
            Text積雪状態量.Enabled = True
            Label積雪状態計算量.Enabled = True
            Label積雪状態屋根形状係数.Enabled = True
            Button積雪状態計算.Enabled = True
        Else
            Label積雪状態計算量.Text = ""
            Label積雪状態屋根形状係数.Text = ""
            Label積雪状態屋根形状係数.Enabled = False
            Label積雪状態計算量.Enabled = False
            Button積雪状態計算.Enabled = False
        End If
        ' Any state change blanks the load, so Button積雪状態戻る blocks closing until it is
        ' recalculated (except in state 3).
        Label積雪荷重.Text = ""

    End Sub

    Private Sub Button積雪状態勾配角度_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button積雪状態勾配角度.Click
        Dim pitch, angle As Double
        pitch = 0
        angle = 0
        If Val(Text積雪状態屋根勾配寸.Text) = 0 Then
            MessageBox.Show(ma.ml.myp, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If Val(Text積雪状態量.Text) = 0 Then
            MessageBox.Show(ma.ml.myq, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        pitch = Val(Text積雪状態屋根勾配寸.Text)
        ' The pitch is taken as a rise per 10 run. For example, 4 gives atan(0.4) = 21.80 degrees;
        ' 218.01 + 0.9 truncates to 218, so 21.8 is shown.
        angle = System.Math.Atan(pitch / 10.0) * 180.0 / System.Math.PI
        angle = Fix(angle * 10 + 0.9) / 10
        Label積雪状態屋根勾配角度.Text = Format(angle, ma.ml.җ)
        ' These bands select state 1 at or below 30 (or 20) degrees, state 2 up to 60 and state 3
        ' above. Checking a radio also blanks the load through the radio handler.
        If Radio枠組壁工法.Checked = True And Radio耐震等級１.Checked = True Then
            If angle <= 30 Then
                Radio積雪状態1.Checked = True
            ElseIf angle <= 60 Then
                Radio積雪状態2.Checked = True
            Else
                Radio積雪状態3.Checked = True
            End If
        Else
            If angle <= 20 Then
                Radio積雪状態1.Checked = True
            ElseIf angle <= 60 Then
                Radio積雪状態2.Checked = True
            Else
                Radio積雪状態3.Checked = True
            End If
        End If
        ' The depth is re-formatted with ma.ml.kfa after the state is chosen.
        Text積雪状態量.Text = Format(Val(Text積雪状態量.Text), ma.ml.kfa)
    End Sub

    Private Sub Text積雪状態屋根勾配寸_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text積雪状態屋根勾配寸.TextChanged
        ' Editing the pitch by hand blanks the derived angle, so Button積雪状態戻る then refuses to
        ' close until the angle is recalculated.
        If AutoCalcRunning = True Then
            Exit Sub
        End If
        Label積雪状態屋根勾配角度.Text = ""
    End Sub

End Class
