' Runs when the foundation form closes and reacts to its radio-button groups. The closing handler
' returns at once when AP終了Chk is set. Otherwise it asks for confirmation in up to two preliminary
' cases, then compares the stored row of the tab chosen by ActiveTabKind with what the form shows
' and offers to push the shown values. A final OK/Cancel decides whether the form closes and the
' main window is re-enabled. Each radio handler resets every radio in its group, highlights the
' checked one, swaps pictures, controls or line shapes, and for the beam groups records an index
' and clears results unless 基礎梁Filling is set.
Option Explicit On

Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 人通口Row, 接地圧Row, スラブRow and 基礎梁Row are the row indexes into Beta人通口, Beta接地圧, Betaスラブ and Beta基礎梁 that
    ''' the closing handler compares against.
    ''' </summary>
    Dim 人通口Row As Integer
    ''' <summary>
    ''' ActiveTabKind selects which calculation the closing handler offers to update: 1 接地圧, 2 スラブ, 3 基礎梁, 4
    ''' 荷重, 5 人通口. Any other value skips straight to the final prompt.
    ''' </summary>
    Dim 接地圧Row As Integer
    Dim スラブRow As Integer
    Dim 基礎梁Row As Integer
    ''' <summary>
    ''' 基礎梁支持No is 0 to 3 for Radio基礎梁支持1 to 4. It keeps its last value while no support radio is
    ''' checked.
    ''' </summary>
    Dim 基礎梁支持No As Integer
    ''' <summary>
    ''' 基礎梁状態No is 0 for state A and 1 to 5 for states B to F.
    ''' </summary>
    Dim 基礎梁状態No As Integer
    ''' <summary>
    ''' Any answer other than OK to one of the three OK/Cancel prompts sets e.Cancel and returns, so
    ''' the form stays open. A Yes to a tab prompt runs that tab's update routine before the final
    ''' prompt, so the pushed data persists even if the user then cancels the close.
    ''' </summary>
    Private Sub betakiso_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Const PreCaption As String = "情報を追加しない場合、ベタ基礎登録は解除されます"

        ' When AP終了Chk is set the form closes with no prompts at all, and the main window's menu,
        ' toolbar and tab control are not re-enabled here.
        If AP終了Chk Then
            Exit Sub
        End If

        ' VB's And does not short-circuit, so all three tests are always evaluated. For example,
        ' with TaiHuTokyu = 2, Beta水平荷重(17) = "12.5" and WKijunHusoku = 10, the prompt appears. If
        ' element 17 is empty or non-numeric, Val gives 0 and there is no prompt.
        If TaiHuTokyu = 2 And Val(Beta水平荷重(17)) > 0 And WKijunHusoku <> Val(Beta水平荷重(17)) Then
            If MessageBox.Show(PreCaption & vbCrLf & "続けてもよろしいですか？", "ベタ基礎登録", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then
                e.Cancel = True : Exit Sub
            End If
        End If

        ' This check is independent of the one above, so the same warning can be shown twice in a
        ' row when both conditions hold.
        If 採用応力度表示Chk = True Then
            If MessageBox.Show(PreCaption & vbCrLf & "続けてもよろしいですか？", "ベタ基礎登録", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then
                e.Cancel = True : Exit Sub
            End If
        End If

        ' Every comparison goes through Val, so "1.50" and "1.5" match and an empty cell equals 0.
        ' The prompt appears if any one of the four σ values differs; Or evaluates all four.
        If ActiveTabKind = 1 Then '接地圧計算で登録された場合
            If Val(Beta接地圧(接地圧Row, 12)) <> Val(Label接地圧長期σ1.Text) Or
               Val(Beta接地圧(接地圧Row, 13)) <> Val(Label接地圧短期σ1.Text) Or
               Val(Beta接地圧(接地圧Row, 16)) <> Val(Label接地圧長期σ2.Text) Or
               Val(Beta接地圧(接地圧Row, 17)) <> Val(Label接地圧短期σ2.Text) Then
                ' Answering No skips the update and falls through to the final close prompt;
                ' nothing is cancelled.
                If MessageBox.Show("接地圧計算で登録しました。" & vbCrLf & "接地圧計算に内容を反映しますか？", "ベタ基礎登録", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    Settejia1()
                End If
            End If
        ElseIf ActiveTabKind = 2 Then '床組検討 床スラブ断面計算
            ' Columns 48 to 51 are compared with the four calculation labels and columns 52 to 55
            ' with the four design text boxes, in that order. One mismatch among the eight is
            ' enough to prompt.
            If Val(Betaスラブ(スラブRow, 48)) <> Val(Labelスラブ断面計算1.Text) Or
                Val(Betaスラブ(スラブRow, 49)) <> Val(Labelスラブ断面計算2.Text) Or
                Val(Betaスラブ(スラブRow, 50)) <> Val(Labelスラブ断面計算3.Text) Or
                Val(Betaスラブ(スラブRow, 51)) <> Val(Labelスラブ断面計算4.Text) Or
                Val(Betaスラブ(スラブRow, 52)) <> Val(Textスラブ断面設計1.Text) Or
                Val(Betaスラブ(スラブRow, 53)) <> Val(Textスラブ断面設計2.Text) Or
                Val(Betaスラブ(スラブRow, 54)) <> Val(Textスラブ断面設計3.Text) Or
                Val(Betaスラブ(スラブRow, 55)) <> Val(Textスラブ断面設計4.Text) Then
                If MessageBox.Show("床組検討のスラブ断面計算で登録しました。" & vbCrLf & "スラブ断面計算に内容を反映しますか？", "ベタ基礎登録", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    Settejia2L()
                End If
            End If
        ElseIf ActiveTabKind = 3 Then '基礎梁断面計算
            ' Columns 44, 45 and 46 are paired with boxes a, c and b respectively, and column 60
            ' with the stirrup design box. Keep this pairing in step with whatever tal writes
            ' back.
            If Val(Beta基礎梁(基礎梁Row, 44)) <> Val(Text基礎梁主筋設計a.Text) Or
                Val(Beta基礎梁(基礎梁Row, 45)) <> Val(Text基礎梁主筋設計c.Text) Or
                Val(Beta基礎梁(基礎梁Row, 46)) <> Val(Text基礎梁主筋設計b.Text) Or
                Val(Beta基礎梁(基礎梁Row, 60)) <> Val(Text基礎梁あばら筋設計.Text) Then
                If MessageBox.Show("基礎梁断面計算で登録しました。" & vbCrLf & "基礎梁断面計算に内容を反映しますか？", "ベタ基礎登録", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    tal()
                End If
            End If
        ElseIf ActiveTabKind = 4 Then '荷重計算
            ' Only the adopted horizontal load in element 63 is compared, so other load edits
            ' alone never trigger this prompt.
            If Val(Beta水平荷重(63)) <> Val(Label水平採用Wh.Text) Then
                If MessageBox.Show("採用荷重で登録しました。" & vbCrLf & "荷重計算に内容を反映しますか？", "ベタ基礎登録", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    ベタ基礎登録Chk = True
                    ' ベタ基礎登録Chk is set to True only on Yes, just before tab runs.
                    tab()
                End If
            End If
        ElseIf ActiveTabKind = 5 Then '人通口
            ' The mark in column 0 and the check result in column 17 are compared as raw strings,
            ' so a difference in spacing or case counts as a change. The other four fields are
            ' compared numerically through Val.
            If (Text人通口符号.Text <> Beta人通口(人通口Row, 0)) _
                Or (Val(Text人通口配筋距離1.Text) <> Val(Beta人通口(人通口Row, 7))) _
                Or (Val(Text人通口配筋本数1.Text) <> Val(Beta人通口(人通口Row, 9))) _
                Or (Val(Label人通口配筋断面積1.Text) <> Val(Beta人通口(人通口Row, 13))) _
                Or (Val(Label人通口配筋必要断面積1.Text) <> Val(Beta人通口(人通口Row, 15))) _
                Or (Label人通口配筋断面積検討1.Text <> Beta人通口(人通口Row, 17)) Then
                If MessageBox.Show("人通口開口部補強で登録しました。" & vbCrLf & "人通口開口部補強に内容を反映しますか？", "ベタ基礎登録", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    人通口データ保存処理()
                End If
            End If
        End If

        ' This prompt is shown on every path that reaches it, whatever was answered to the tab
        ' prompt above.
        If MessageBox.Show(PreCaption & vbCrLf & "閉じてもよろしいですか？", "ベタ基礎登録", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then
            e.Cancel = True : Exit Sub
        End If
        ベタ基礎FormChk = False
        ' The main window's menu, toolbar and tab control are re-enabled only after the close is
        ' confirmed, just after ベタ基礎FormChk is cleared.
        maincad.MenuStrip1.Enabled = True
        maincad.ToolStrip1.Enabled = True
        maincad.TabControl1.Enabled = True
        ' Focus moves back to the main window last, after its controls are usable again.
        maincad.Activate()
    End Sub
    ''' <summary>
    ''' Shared by the four support radios. It ignores sender and re-derives everything from the
    ''' current Checked states, so repeated calls during one switch give the same display.
    ''' </summary>
    Private Sub Radio基礎梁支持1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio基礎梁支持4.CheckedChanged, Radio基礎梁支持3.CheckedChanged, Radio基礎梁支持2.CheckedChanged, Radio基礎梁支持1.CheckedChanged
        ' Picture基礎梁支持50 is hidden here as well. The state-A branch of the state handler relies on
        ' showing it again only after the support radios are unchecked.
        Picture基礎梁支持10.Visible = False
        Picture基礎梁支持20.Visible = False
        Picture基礎梁支持30.Visible = False
        Picture基礎梁支持40.Visible = False
        Picture基礎梁支持50.Visible = False
        Radio基礎梁支持1.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio基礎梁支持2.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio基礎梁支持3.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio基礎梁支持4.BackColor = Color.FromKnownColor(KnownColor.Control)
        ' Only the first checked radio in the order 1 to 4 wins. If none is checked, every picture
        ' stays hidden and 基礎梁支持No is not changed.
        If Radio基礎梁支持1.Checked = True Then
            Radio基礎梁支持1.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Picture基礎梁支持10.Visible = True
            基礎梁支持No = 0
        ElseIf Radio基礎梁支持2.Checked = True Then
            Radio基礎梁支持2.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Picture基礎梁支持20.Visible = True
            基礎梁支持No = 1
        ElseIf Radio基礎梁支持3.Checked = True Then
            Radio基礎梁支持3.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Picture基礎梁支持30.Visible = True
            基礎梁支持No = 2
        ElseIf Radio基礎梁支持4.Checked = True Then
            Radio基礎梁支持4.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Picture基礎梁支持40.Visible = True
            基礎梁支持No = 3
        End If
        ' While the form is being filled from stored data (基礎梁Filling = True), results are kept.
        ' Otherwise any support change wipes the beam results so stale values are not shown.
        If 基礎梁Filling = False Then
            Clear基礎梁AllResults()
        End If
    End Sub
    ''' <summary>
    ''' Shared by states A to F. It first puts every dependent control into a baseline layout, then
    ''' adjusts that layout for the checked state. Changing the baseline affects all six states.
    ''' </summary>
    Private Sub Radio基礎梁状態E_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio基礎梁状態E.CheckedChanged, Radio基礎梁状態D.CheckedChanged, Radio基礎梁状態C.CheckedChanged, Radio基礎梁状態B.CheckedChanged, Radio基礎梁状態A.CheckedChanged, Radio基礎梁状態F.CheckedChanged
        Radio基礎梁状態A.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio基礎梁状態B.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio基礎梁状態C.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio基礎梁状態D.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio基礎梁状態E.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio基礎梁状態F.BackColor = Color.FromKnownColor(KnownColor.Control)
        ' State A leaves GroupBox16 disabled with no support radio checked. Re-checking radio 1
        ' fires the support handler, so 基礎梁支持No becomes 0 before Clear基礎梁AllResults runs below.
        If GroupBox16.Enabled = False Then
            Radio基礎梁支持1.Checked = True
            GroupBox16.Enabled = True
        End If
        ' Baseline: the detailed-load group is disabled and the same-load check box is hidden and
        ' unchecked. States B to D turn the check box back on below.
        GroupBox24.Enabled = False
        Check基礎梁同荷重.Visible = False
        Check基礎梁同荷重.Checked = False
        Label247.Visible = False
        Label41.Visible = False
        Text基礎梁荷重w2.Visible = False
        Text基礎梁寸法a2.Visible = False
        Text基礎梁寸法a3.Visible = False
        Text基礎梁寸法L3.Visible = False
        ' These two boxes are emptied on every state change, so values typed for state A are lost
        ' when another state is picked and then A again.
        Text基礎梁寸法a3.Text = ""
        Text基礎梁寸法L3.Text = ""
        Label238.Visible = False
        Label232.Visible = False
        ' Although Label247, Label41, w2 and a2 are hidden a few steps earlier, they are shown
        ' again from here on. The baseline therefore ends with both load rows (w1/a1 and w2/a2)
        ' and the copy button visible.
        Label94.Visible = True
        Text基礎梁寸法.Visible = True
        Label246.Visible = True
        Label40.Visible = True
        Label247.Visible = True
        Label41.Visible = True
        Text基礎梁荷重w1.Visible = True
        Text基礎梁寸法a1.Visible = True
        Text基礎梁荷重w2.Visible = True
        Text基礎梁寸法a2.Visible = True
        Button基礎梁W1複写.Visible = True
        Label238.Visible = False
        Label232.Visible = False
        ' Baseline hides the third load row and every detailed roof, wall and floor load input;
        ' only state A brings them back.
        Label330.Visible = False
        Text基礎梁荷重w3.Visible = False
        Text基礎梁寸法a3.Visible = False
        Text基礎梁寸法L3.Visible = False
        Label356.Visible = False
        Label361.Visible = False
        Label362.Visible = False
        Label363.Visible = False
        Label364.Visible = False
        Label365.Visible = False
        Label366.Visible = False
        Label367.Visible = False
        Label368.Visible = False
        Label369.Visible = False
        Label370.Visible = False
        Label371.Visible = False
        Label375.Visible = False
        Label248.Visible = False
        Label355.Visible = False
        Label376.Visible = False
        Label377.Visible = False
        Label58.Visible = False
        Label240.Visible = False
        Label241.Visible = False
        Text基礎梁屋根荷重.Visible = False
        Text基礎梁屋根負担巾.Visible = False
        Text基礎梁壁荷重1.Visible = False
        Text基礎梁壁高1.Visible = False
        Text基礎梁床荷重1.Visible = False
        Text基礎梁床負担巾1.Visible = False
        Label基礎梁検討荷重1.Visible = False
        Text基礎梁壁荷重2.Visible = False
        Text基礎梁壁高2.Visible = False
        Text基礎梁床荷重2.Visible = False
        Text基礎梁床負担巾2.Visible = False
        Label基礎梁検討荷重2.Visible = False
        Button基礎梁階高複写.Visible = False
        Radio基礎外壁複写.Visible = False
        Radio基礎内壁複写.Visible = False
        Radio基礎直接入力.Visible = False
        Button基礎梁荷重計算.Visible = False
        ' Label456 is visible in the baseline and hidden only in state A.
        Label456.Visible = True

        ' States B, C and D show the same controls and tick the same-load check box; they differ
        ' only in the caption and in 基礎梁状態No.
        If Radio基礎梁状態B.Checked = True Then
            Radio基礎梁状態B.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Label基礎梁状態.Text = "外周囲及び隣りに建物あり"
            基礎梁状態No = 1
            Check基礎梁同荷重.Visible = True
            Check基礎梁同荷重.Checked = True
            Label41.Visible = True
            Text基礎梁寸法a2.Visible = True
        ElseIf Radio基礎梁状態C.Checked = True Then
            Radio基礎梁状態C.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Label基礎梁状態.Text = "両側に建物あり"
            基礎梁状態No = 2
            Check基礎梁同荷重.Visible = True
            Check基礎梁同荷重.Checked = True
            Label41.Visible = True
            Text基礎梁寸法a2.Visible = True
        ElseIf Radio基礎梁状態D.Checked = True Then
            Radio基礎梁状態D.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Label基礎梁状態.Text = "片側に建物あり"
            基礎梁状態No = 3
            Check基礎梁同荷重.Visible = True
            Check基礎梁同荷重.Checked = True
            Label41.Visible = True
            Text基礎梁寸法a2.Visible = True
        ElseIf Radio基礎梁状態E.Checked = True Then
            Radio基礎梁状態E.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Label基礎梁状態.Text = "隣りに建物あり"
            基礎梁状態No = 4
            ' States E and F drop the second load row, leaving only w1/a1.
            Text基礎梁荷重w2.Visible = False
            Text基礎梁寸法a2.Visible = False
            Label247.Visible = False
            Label41.Visible = False
        ElseIf Radio基礎梁状態F.Checked = True Then
            Radio基礎梁状態F.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Label基礎梁状態.Text = "建物なし"
            基礎梁状態No = 5
            Text基礎梁荷重w2.Visible = False
            Text基礎梁寸法a2.Visible = False
            Label247.Visible = False
            Label41.Visible = False
        ElseIf Radio基礎梁状態A.Checked = True Then
            Radio基礎梁状態A.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Label基礎梁状態.Text = "条件1"
            ' Direct input is chosen as the starting load source each time state A is selected.
            Radio基礎直接入力.Checked = True
            GroupBox24.Enabled = True
            Label456.Visible = False
            基礎梁状態No = 0
            Label238.Visible = True
            Label232.Visible = True
            Label330.Visible = True
            Text基礎梁荷重w3.Visible = True
            Text基礎梁寸法a3.Visible = True
            Text基礎梁寸法L3.Visible = True
            Label356.Visible = True
            Label361.Visible = True
            Label362.Visible = True
            Label363.Visible = True
            Label367.Visible = True
            Label368.Visible = True
            Label369.Visible = True
            Label375.Visible = True
            Label248.Visible = True
            Label355.Visible = True
            Label377.Visible = True
            Label58.Visible = True
            Label240.Visible = True
            Label241.Visible = True
            Text基礎梁屋根荷重.Visible = True
            Text基礎梁屋根負担巾.Visible = True
            Text基礎梁壁荷重1.Visible = True
            Text基礎梁壁高1.Visible = True
            Text基礎梁床荷重1.Visible = True
            Text基礎梁床負担巾1.Visible = True
            Label基礎梁検討荷重1.Visible = True
            ' The second set of wall and floor inputs appears only when Kaidate = 1.
            If Kaidate = 1 Then
                Label364.Visible = True
                Label365.Visible = True
                Label366.Visible = True
                Label370.Visible = True
                Label371.Visible = True
                Label376.Visible = True
                Text基礎梁壁荷重2.Visible = True
                Text基礎梁壁高2.Visible = True
                Text基礎梁床荷重2.Visible = True
                Text基礎梁床負担巾2.Visible = True
                Label基礎梁検討荷重2.Visible = True
            End If
            Button基礎梁階高複写.Visible = True
            Radio基礎外壁複写.Visible = True
            Radio基礎内壁複写.Visible = True
            Radio基礎直接入力.Visible = True
            Button基礎梁荷重計算.Visible = True
            ' Unchecking the support radios fires the support handler, which hides every support
            ' picture and can clear results. Picture基礎梁支持50 is therefore set visible only after
            ' these unchecks, or it would be hidden again.
            GroupBox16.Enabled = False
            Label94.Visible = False
            Text基礎梁寸法.Visible = False
            Radio基礎梁支持1.Checked = False
            Radio基礎梁支持2.Checked = False
            Radio基礎梁支持3.Checked = False
            Radio基礎梁支持4.Checked = False
            Label246.Visible = False
            Label40.Visible = False
            Label247.Visible = False
            Label41.Visible = False
            Text基礎梁荷重w1.Visible = False
            Text基礎梁寸法a1.Visible = False
            Text基礎梁荷重w2.Visible = False
            Text基礎梁寸法a2.Visible = False
            Button基礎梁W1複写.Visible = False
            Picture基礎梁支持10.Visible = False
            Picture基礎梁支持20.Visible = False
            Picture基礎梁支持30.Visible = False
            Picture基礎梁支持40.Visible = False
            Picture基礎梁支持50.Visible = True
            Label296.Visible = True
            Label295.Visible = True
        End If
        ' Because the handler runs for both the old and the new radio, Clear基礎梁AllResults can be called
        ' twice per switch.
        If 基礎梁Filling = False Then
            Clear基礎梁AllResults()
        End If
    End Sub
    ''' <summary>
    ''' Only the highlight changes here; no result is cleared and no other control is touched.
    ''' </summary>
    Private Sub Radio水平建物形式1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio水平建物形式2.CheckedChanged, Radio水平建物形式1.CheckedChanged
        Radio水平建物形式1.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio水平建物形式2.BackColor = Color.FromKnownColor(KnownColor.Control)

        If Radio水平建物形式1.Checked = True Then
            Radio水平建物形式1.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
        ElseIf Radio水平建物形式2.Checked = True Then
            Radio水平建物形式2.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
        End If
    End Sub
    ''' <summary>
    ''' Redraws the roof sketch for the chosen form. In form 1, LineShape1/2 meet at x = 90, midway
    ''' between 60 and 120, giving two equal slopes. In form 2 they rise from (60,40) to (120,20)
    ''' and then drop vertically. In form 3 the top is flat at y = 20. LineShape6/4 repeat the same
    ''' shape on the second sketch between x = 230 and 330.
    ''' </summary>
    Private Sub Radio水平屋根形式1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio水平屋根形式1.CheckedChanged, Radio水平屋根形式2.CheckedChanged, Radio水平屋根形式3.CheckedChanged
        Radio水平屋根形式1.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio水平屋根形式2.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio水平屋根形式3.BackColor = Color.FromKnownColor(KnownColor.Control)

        If Radio水平屋根形式1.Checked = True Then
            Radio水平屋根形式1.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Label24.Text = "■屋根伏図(吹き上げ時)"
            Label13.Text = "■屋根伏図(吹き下ろし時)"
            ' Each branch sets every one of LineShape3, 5, 27, 58, 59 and 60 explicitly, so the
            ' visibility never depends on the previous form.
            LineShape3.Visible = True
            LineShape5.Visible = True
            LineShape58.Visible = False
            LineShape59.Visible = False
            LineShape60.Visible = False
            LineShape27.Visible = True
            LineShape1.StartPoint = New System.Drawing.Point(60, 40)
            LineShape1.EndPoint = New System.Drawing.Point(90, 20)
            LineShape2.StartPoint = New System.Drawing.Point(90, 20)
            LineShape2.EndPoint = New System.Drawing.Point(120, 40)
            LineShape6.StartPoint = New System.Drawing.Point(230, 70)
            LineShape6.EndPoint = New System.Drawing.Point(280, 50)
            LineShape4.StartPoint = New System.Drawing.Point(280, 50)
            LineShape4.EndPoint = New System.Drawing.Point(330, 70)
            LineShape26.StartPoint = New System.Drawing.Point(110, 45)
            LineShape26.EndPoint = New System.Drawing.Point(190, 15)
        ElseIf Radio水平屋根形式2.Checked = True Then
            Radio水平屋根形式2.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Label24.Text = "■屋根伏図(吹き上げ時)"
            Label13.Text = "(吹き下ろし時)"
            LineShape3.Visible = False
            LineShape5.Visible = False
            LineShape58.Visible = False
            LineShape59.Visible = False
            LineShape60.Visible = False
            LineShape27.Visible = False
            LineShape1.StartPoint = New System.Drawing.Point(60, 40)
            LineShape1.EndPoint = New System.Drawing.Point(120, 20)
            LineShape2.StartPoint = New System.Drawing.Point(120, 20)
            LineShape2.EndPoint = New System.Drawing.Point(120, 40)
            LineShape6.StartPoint = New System.Drawing.Point(230, 70)
            LineShape6.EndPoint = New System.Drawing.Point(330, 50)
            LineShape4.StartPoint = New System.Drawing.Point(330, 50)
            LineShape4.EndPoint = New System.Drawing.Point(330, 70)
            LineShape26.StartPoint = New System.Drawing.Point(110, 45)
            LineShape26.EndPoint = New System.Drawing.Point(210, 15)
        ElseIf Radio水平屋根形式3.Checked = True Then
            Radio水平屋根形式3.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Label24.Text = "特殊水平構面図"
            Label13.Text = "■特殊水平構面図"
            LineShape3.Visible = False
            LineShape5.Visible = False
            LineShape58.Visible = True
            LineShape59.Visible = True
            LineShape60.Visible = True
            LineShape27.Visible = False
            LineShape1.StartPoint = New System.Drawing.Point(60, 20)
            LineShape1.EndPoint = New System.Drawing.Point(120, 20)
            LineShape2.StartPoint = New System.Drawing.Point(120, 20)
            LineShape2.EndPoint = New System.Drawing.Point(120, 40)
            LineShape6.StartPoint = New System.Drawing.Point(230, 50)
            LineShape6.EndPoint = New System.Drawing.Point(330, 50)
            LineShape4.StartPoint = New System.Drawing.Point(330, 50)
            LineShape4.EndPoint = New System.Drawing.Point(330, 70)
            LineShape26.StartPoint = New System.Drawing.Point(110, 15)
            LineShape26.EndPoint = New System.Drawing.Point(210, 15)
        End If
        ' Clearing runs on every change, including the call for the radio being unchecked. Height
        ' values entered for one roof form therefore never carry over to another.
        Text水平建物H.Text = ""
        Label水平建物Σh.Text = ""
    End Sub
End Class
