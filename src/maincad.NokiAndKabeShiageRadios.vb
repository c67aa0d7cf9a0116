' Event handlers on the main form that keep the roof-eaves and finish-material inputs in step with
' their dependent results. The eaves radios for floors 1 and 2 show or hide a detail panel and
' fill its short and long side boxes from the drawn building extents in MaxWidthX1/X2/Y1/Y2.
' Button詳細建物辺長計算2 turns those side lengths and the overhang into an area coefficient. The wall and
' floor finish radios copy unit weights from ChitairyokuKankyo (indexes 40–65) into display boxes.
' After any change, each handler blanks or marks as "未計算" the weight and bearing-capacity results
' that depend on it, and when Check未計算 is on it tints those groups light green. AutoCalcRunning,
' Kaidate and the counter iip are shared state read by the handlers.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    '詳細建物辺長計算ボタン  ************************************************************************************
    Private Sub Button詳細建物辺長計算2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button詳細建物辺長計算2.Click
        ' Holds twice the overhang, because the overhang is added on both sides of each building
        ' dimension.
        Dim 加算長 As Single = 0
        Dim 係数 As Single = 0
        Dim 短辺長 As Single = 0
        Dim 長辺長 As Single = 0

        ' Val returns 0 for blank or non-numeric text, so an empty, zero or unparsable side length
        ' stops here before it can reach the division below.
        If Val(Text詳細建物短辺長2.Text) = 0 Or Val(Text詳細建物長辺長2.Text) = 0 Then
            MessageBox.Show("何も入力されていません", "見落としは無いかな", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' A zero overhang would make the enlarged area equal to the plan area, so it is rejected
        ' as not entered.
        If Val(Text軒の出2.Text) = 0 Then
            MessageBox.Show("軒の出が入力されていません", "見落としは無いかな", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        '面積(Ｅ)　/　(ｆ)外周長×軒の出
        短辺長 = Val(Text詳細建物短辺長2.Text)
        長辺長 = Val(Text詳細建物長辺長2.Text)
        加算長 = Val(Text軒の出2.Text) * 2
        係数 = Fix((短辺長 + 加算長) * (長辺長 + 加算長) * 100! / (短辺長 * 長辺長) + 0.9) / 100
        ' The result goes to the second-floor coefficient box in exponential notation with two
        ' decimals.
        Text軒の出係数2.Text = Format(係数, "e2")

    End Sub

    '建物１階
    Private Sub Radio軒の出10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio軒の出10.CheckedChanged, Radio軒の出11.CheckedChanged
        Dim xme As Single = 0
        Dim yme As Single = 0
        Dim max1 As Single = 0
        Dim max11 As Single = 0
        Dim max2 As Single = 0
        Dim max21 As Single = 0

        ' While AutoCalcRunning is set, the handler returns at once, so radio changes made during
        ' that run leave the panels and results untouched.
        If AutoCalcRunning = True Then Exit Sub

        '建物短辺・長辺寸法換算(mm->m)　
        If Kaidate = 0 Then
            xme = Math.Abs(MaxWidthX1(1) - MaxWidthX2(1)) / 1000
            yme = Math.Abs(MaxWidthY1(1) - MaxWidthY2(1)) / 1000
        ElseIf Kaidate = 1 Then
            xme = Math.Abs(MaxWidthX1(2) - MaxWidthX2(2)) / 1000
            yme = Math.Abs(MaxWidthY1(2) - MaxWidthY2(2)) / 1000
        End If

        ' The first radio means no detailed entry. The panel is hidden and its boxes are cleared
        ' so stale lengths cannot feed the coefficient button.
        If Radio軒の出10.Checked = True Then
            Text軒の出係数1.Text = "未入力 / 仮入力"
            Group詳細建物辺長1.Visible = False
            Text詳細建物短辺長1.Text = ""
            Text詳細建物長辺長1.Text = ""
            Text軒の出1.Text = ""
            Text軒の出1.Visible = False
            Button詳細建物辺長計算1.Visible = False
            Label816.Visible = False
        Else
            Group詳細建物辺長1.Visible = True
            Text軒の出1.Visible = True
            Button詳細建物辺長計算1.Visible = True
            Label816.Visible = True
            ' A zero X extent means no building outline exists for the chosen floor.
            If xme = 0 Then
                ' iip is shared with the second-floor handler. The first entry warns and exits.
                ' The next entry resets it to 0 and only clears the coefficient, so repeated runs
                ' alternate between the two outcomes.
                iip += 1
                If iip = 1 Then
                    If Kaidate = 0 Then
                        MessageBox.Show("建物が作成されていません", "見落としは無いかな", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    ElseIf Kaidate = 1 Then
                        MessageBox.Show("２階建用のCADをご使用ください", "見落としは無いかな", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                    ' This exit skips the result resets below, so earlier results stay as they
                    ' were.
                    Exit Sub
                Else
                    iip = 0
                    Text軒の出係数1.Text = ""
                End If
            ElseIf xme <= yme Then
                Text詳細建物短辺長1.Text = Format(xme, "f4")
                Text詳細建物長辺長1.Text = Format(yme, "f4")
            Else
                Text詳細建物短辺長1.Text = Format(yme, "f4")
                Text詳細建物長辺長1.Text = Format(xme, "f4")
            End If
        End If
        ' On every path except the warning exit, roof results are marked "未計算" because a change in
        ' eaves changes the roof area they were based on.
        Label屋根重量1.Text = "未計算"
        Text屋根重量1.Text = "未計算"
        Text屋根採用重量1.Text = "未計算"
        Text屋根地震時重量1.Text = "未計算"
        Text屋根面積1.Text = "未計算"

        ' Check布基礎概算 chooses which foundation estimate is in use, and only that estimate's
        ' bearing-capacity boxes are reset.
        If Check布基礎概算.Checked = True Then
            Text布地耐力平家均.Text = "未計算"
            Text布地耐力その他均.Text = "未計算"
            Text布地耐力平家重.Text = "未計算"
            Text布地耐力その他重.Text = "未計算"
            Text布地耐力平家長.Text = "未計算"
            Text布地耐力その他長.Text = "未計算"
            Text布必要地耐力平家.Text = "未計算"
            Text布必要地耐力その他.Text = "未計算"
        Else
            Text地耐力平家.Text = "未計算"
            Text地耐力その他.Text = "未計算"
            Text地耐力上屋平家.Text = "未計算"
            Text地耐力上屋その他.Text = "未計算"
            Text地耐力上屋平家無.Text = "未計算"
            Text地耐力上屋その他無.Text = "未計算"
        End If

        ' The light green tint (230, 255, 230) flags the groups whose figures must be
        ' recalculated. For floor 1, GroupBox64 is tinted as well.
        If Check未計算.Checked = True Then
            Group屋根重量1.BackColor = Color.FromArgb(230, 255, 230)
            GroupBox64.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If

    End Sub

    '建物２階
    Private Sub Radio軒の出20_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio軒の出20.CheckedChanged, Radio軒の出21.CheckedChanged
        Dim xme As Single = 0
        Dim yme As Single = 0
        Dim max1 As Single = 0
        Dim max11 As Single = 0
        Dim max2 As Single = 0
        Dim max21 As Single = 0

        If AutoCalcRunning = True Then Exit Sub


        '建物短辺・長辺寸法換算(mm->m)　
        xme = Math.Abs(MaxWidthX1(1) - MaxWidthX2(1)) / 1000
        yme = Math.Abs(MaxWidthY1(1) - MaxWidthY2(1)) / 1000

        If Radio軒の出20.Checked = True Then
            Text軒の出係数2.Text = "未入力 / 仮入力"
            Group詳細建物辺長2.Visible = False
            Text詳細建物短辺長2.Text = ""
            Text詳細建物長辺長2.Text = ""
            Text軒の出2.Text = ""
            Text軒の出2.Visible = False
            Button詳細建物辺長計算2.Visible = False
            Label818.Visible = False
        Else
            Group詳細建物辺長2.Visible = True
            Text軒の出2.Visible = True
            Button詳細建物辺長計算2.Visible = True
            Label818.Visible = True
            ' A zero extent here brings up the two-storey warning, and it shares the same iip
            ' alternation as floor 1.
            If xme = 0 Then
                iip += 1
                If iip = 1 Then
                    MessageBox.Show("２階建用のCADをご使用ください", "見落としは無いかな", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                Else
                    iip = 0
                    Text軒の出係数2.Text = ""
                End If
            ElseIf xme <= yme Then
                Text詳細建物短辺長2.Text = Format(xme, "f4")
                Text詳細建物長辺長2.Text = Format(yme, "f4")
            Else
                Text詳細建物短辺長2.Text = Format(yme, "f4")
                Text詳細建物長辺長2.Text = Format(xme, "f4")
            End If
        End If
        ' Floor 2 roof results are reset to "未計算" on every path except the warning exit.
        Label屋根重量2.Text = "未計算"
        Text屋根重量2.Text = "未計算"
        Text屋根採用重量2.Text = "未計算"
        Text屋根地震時重量2.Text = "未計算"
        Text屋根面積2.Text = "未計算"

        If Check布基礎概算.Checked = True Then
            Text布地耐力平家均.Text = "未計算"
            Text布地耐力その他均.Text = "未計算"
            Text布地耐力平家重.Text = "未計算"
            Text布地耐力その他重.Text = "未計算"
            Text布地耐力平家長.Text = "未計算"
            Text布地耐力その他長.Text = "未計算"
            Text布必要地耐力平家.Text = "未計算"
            Text布必要地耐力その他.Text = "未計算"
        Else
            Text地耐力平家.Text = "未計算"
            Text地耐力その他.Text = "未計算"
            Text地耐力上屋平家.Text = "未計算"
            Text地耐力上屋その他.Text = "未計算"
            Text地耐力上屋平家無.Text = "未計算"
            Text地耐力上屋その他無.Text = "未計算"
        End If

        ' Only Group屋根重量2 and the active foundation group are tinted. No second group is tinted
        ' here as on floor 1.
        If Check未計算.Checked = True Then
            Group屋根重量2.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If

    End Sub

    '外壁コンボ １階
    Private Sub Radio外壁仕上10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio外壁仕上10.CheckedChanged, Radio外壁仕上11.CheckedChanged, _
                Radio外壁仕上12.CheckedChanged, Radio外壁仕上13.CheckedChanged

        ' Each finish option copies three consecutive ChitairyokuKankyo entries, starting at 40 +
        ' 3·(option − 1). Option 1 reads 40–42, option 2 reads 43–45 and option 3 reads 46–48.
        ' Option 0 clears all three.
        If Radio外壁仕上11.Checked = True Then
            Text外壁仕上重量11.Text = Format(ChitairyokuKankyo(40), "e2")
            Text外壁仕上重量12.Text = Format(ChitairyokuKankyo(41), "e2")
            Text外壁仕上重量13.Text = Format(ChitairyokuKankyo(42), "e2")
            Text外壁仕上Ｒ層.Text = "住戸外壁屋内乾式工法無"
        ElseIf Radio外壁仕上12.Checked = True Then
            Text外壁仕上重量11.Text = Format(ChitairyokuKankyo(43), "e2")
            Text外壁仕上重量12.Text = Format(ChitairyokuKankyo(44), "e2")
            Text外壁仕上重量13.Text = Format(ChitairyokuKankyo(45), "e2")
            Text外壁仕上Ｒ層.Text = "住戸外壁屋内乾式工法有"
        ElseIf Radio外壁仕上13.Checked = True Then
            Text外壁仕上重量11.Text = Format(ChitairyokuKankyo(46), "e2")
            Text外壁仕上重量12.Text = Format(ChitairyokuKankyo(47), "e2")
            Text外壁仕上重量13.Text = Format(ChitairyokuKankyo(48), "e2")
            Text外壁仕上Ｒ層.Text = "住戸外壁屋内湿式工法"
        ElseIf Radio外壁仕上10.Checked = True Then
            Text外壁仕上重量11.Text = ""
            Text外壁仕上重量12.Text = ""
            Text外壁仕上重量13.Text = ""
            Text外壁仕上Ｒ層.Text = ""
        End If

        ' Wall results are blanked here rather than marked "未計算" as the eaves and floor handlers
        ' do.
        Text外壁重量1.Text = ""
        Text外壁採用重量1.Text = ""

        ' Only the bearing-capacity boxes of the foundation estimate in use are cleared, matching
        ' the eaves handlers.
        If Check布基礎概算.Checked = True Then
            Text布地耐力平家均.Text = ""
            Text布地耐力その他均.Text = ""
            Text布地耐力平家重.Text = ""
            Text布地耐力その他重.Text = ""
            Text布地耐力平家長.Text = ""
            Text布地耐力その他長.Text = ""
            Text布必要地耐力平家.Text = ""
            Text布必要地耐力その他.Text = ""
        Else
            Text地耐力平家.Text = ""
            Text地耐力その他.Text = ""
            Text地耐力上屋平家.Text = ""
            Text地耐力上屋その他.Text = ""
            Text地耐力上屋平家無.Text = ""
            Text地耐力上屋その他無.Text = ""
        End If

        ' The tint is applied only when Check未計算 is on. Otherwise the boxes are just cleared.
        If Check未計算.Checked = True Then
            Group外壁重量1.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If

    End Sub

    '外壁コンボ ２階
    Private Sub Radio外壁仕上20_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio外壁仕上20.CheckedChanged, Radio外壁仕上21.CheckedChanged, _
                Radio外壁仕上22.CheckedChanged, Radio外壁仕上23.CheckedChanged

        ' Floor 2 reads the same table entries 40–48 as floor 1, so both floors share one set of
        ' exterior finish weights and differ only in the boxes written.
        If Radio外壁仕上21.Checked = True Then
            Text外壁仕上重量21.Text = Format(ChitairyokuKankyo(40), "e2")
            Text外壁仕上重量22.Text = Format(ChitairyokuKankyo(41), "e2")
            Text外壁仕上重量23.Text = Format(ChitairyokuKankyo(42), "e2")
            Text外壁仕上２層.Text = "住戸外壁屋内乾式工法無"
        ElseIf Radio外壁仕上22.Checked = True Then
            Text外壁仕上重量21.Text = Format(ChitairyokuKankyo(43), "e2")
            Text外壁仕上重量22.Text = Format(ChitairyokuKankyo(44), "e2")
            Text外壁仕上重量23.Text = Format(ChitairyokuKankyo(45), "e2")
            Text外壁仕上２層.Text = "住戸外壁屋内乾式工法有"
        ElseIf Radio外壁仕上23.Checked = True Then
            Text外壁仕上重量21.Text = Format(ChitairyokuKankyo(46), "e2")
            Text外壁仕上重量22.Text = Format(ChitairyokuKankyo(47), "e2")
            Text外壁仕上重量23.Text = Format(ChitairyokuKankyo(48), "e2")
            Text外壁仕上２層.Text = "住戸外壁屋内湿式工法"
        ElseIf Radio外壁仕上20.Checked = True Then
            Text外壁仕上重量21.Text = ""
            Text外壁仕上重量22.Text = ""
            Text外壁仕上重量23.Text = ""
            Text外壁仕上２層.Text = ""
        End If

        ' Floor 2 wall results are blanked so they cannot stand next to the new finish weights.
        Text外壁重量2.Text = ""
        Text外壁採用重量2.Text = ""

        If Check布基礎概算.Checked = True Then
            Text布地耐力平家均.Text = ""
            Text布地耐力その他均.Text = ""
            Text布地耐力平家重.Text = ""
            Text布地耐力その他重.Text = ""
            Text布地耐力平家長.Text = ""
            Text布地耐力その他長.Text = ""
            Text布必要地耐力平家.Text = ""
            Text布必要地耐力その他.Text = ""
        Else
            Text地耐力平家.Text = ""
            Text地耐力その他.Text = ""
            Text地耐力上屋平家.Text = ""
            Text地耐力上屋その他.Text = ""
            Text地耐力上屋平家無.Text = ""
            Text地耐力上屋その他無.Text = ""
        End If

        ' Only the floor 2 wall group and the active foundation group are flagged.
        If Check未計算.Checked = True Then
            Group外壁重量2.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If

    End Sub

    '内壁コンボ １階
    Private Sub Radio内壁仕上10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio内壁仕上10.CheckedChanged, Radio内壁仕上11.CheckedChanged, _
                Radio内壁仕上12.CheckedChanged

        ' The interior options read ChitairyokuKankyo 50–52 for option 1 and 53–55 for option 2.
        ' Option 0 clears all three.
        If Radio内壁仕上11.Checked = True Then
            Text内壁仕上重量11.Text = Format(ChitairyokuKankyo(50), "e2")
            Text内壁仕上重量12.Text = Format(ChitairyokuKankyo(51), "e2")
            Text内壁仕上重量13.Text = Format(ChitairyokuKankyo(52), "e2")
            Text内壁仕上Ｒ層.Text = "住戸内壁仕上Ｒ乾式"
        ElseIf Radio内壁仕上12.Checked = True Then
            Text内壁仕上重量11.Text = Format(ChitairyokuKankyo(53), "e2")
            Text内壁仕上重量12.Text = Format(ChitairyokuKankyo(54), "e2")
            Text内壁仕上重量13.Text = Format(ChitairyokuKankyo(55), "e2")
            Text内壁仕上Ｒ層.Text = "住戸外壁屋内湿式工法"
        ElseIf Radio内壁仕上10.Checked = True Then
            Text内壁仕上重量11.Text = ""
            Text内壁仕上重量12.Text = ""
            Text内壁仕上重量13.Text = ""
            Text内壁仕上Ｒ層.Text = ""
        End If

        ' The floor 1 interior wall results are emptied because they were worked out from the
        ' previous finish weights.
        Text内壁重量1.Text = ""
        Text内壁採用重量1.Text = ""

        If Check布基礎概算.Checked = True Then
            Text布地耐力平家均.Text = ""
            Text布地耐力その他均.Text = ""
            Text布地耐力平家重.Text = ""
            Text布地耐力その他重.Text = ""
            Text布地耐力平家長.Text = ""
            Text布地耐力その他長.Text = ""
            Text布必要地耐力平家.Text = ""
            Text布必要地耐力その他.Text = ""
        Else
            Text地耐力平家.Text = ""
            Text地耐力その他.Text = ""
            Text地耐力上屋平家.Text = ""
            Text地耐力上屋その他.Text = ""
            Text地耐力上屋平家無.Text = ""
            Text地耐力上屋その他無.Text = ""
        End If

        ' The floor 1 interior wall group and the active foundation group are tinted only when
        ' Check未計算 is on.
        If Check未計算.Checked = True Then
            Group内壁重量1.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If

    End Sub

    '内壁コンボ ２階
    Private Sub Radio内壁仕上20_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio内壁仕上20.CheckedChanged, Radio内壁仕上21.CheckedChanged, _
                Radio内壁仕上22.CheckedChanged

        ' Floor 2 interior finishes share entries 50–55 with floor 1 and write to the *2x boxes.
        If Radio内壁仕上21.Checked = True Then
            Text内壁仕上重量21.Text = Format(ChitairyokuKankyo(50), "e2")
            Text内壁仕上重量22.Text = Format(ChitairyokuKankyo(51), "e2")
            Text内壁仕上重量23.Text = Format(ChitairyokuKankyo(52), "e2")
            Text内壁仕上２層.Text = "住戸内壁仕上Ｒ乾式"
        ElseIf Radio内壁仕上22.Checked = True Then
            Text内壁仕上重量21.Text = Format(ChitairyokuKankyo(53), "e2")
            Text内壁仕上重量22.Text = Format(ChitairyokuKankyo(54), "e2")
            Text内壁仕上重量23.Text = Format(ChitairyokuKankyo(55), "e2")
            Text内壁仕上２層.Text = "住戸外壁屋内湿式工法"
        ElseIf Radio内壁仕上20.Checked = True Then
            Text内壁仕上重量21.Text = ""
            Text内壁仕上重量22.Text = ""
            Text内壁仕上重量23.Text = ""
            Text内壁仕上２層.Text = ""
        End If

        ' The floor 2 interior wall results are emptied so they have to be recalculated from the
        ' new weights.
        Text内壁重量2.Text = ""
        Text内壁採用重量2.Text = ""

        If Check布基礎概算.Checked = True Then
            Text布地耐力平家均.Text = ""
            Text布地耐力その他均.Text = ""
            Text布地耐力平家重.Text = ""
            Text布地耐力その他重.Text = ""
            Text布地耐力平家長.Text = ""
            Text布地耐力その他長.Text = ""
            Text布必要地耐力平家.Text = ""
            Text布必要地耐力その他.Text = ""
        Else
            Text地耐力平家.Text = ""
            Text地耐力その他.Text = ""
            Text地耐力上屋平家.Text = ""
            Text地耐力上屋その他.Text = ""
            Text地耐力上屋平家無.Text = ""
            Text地耐力上屋その他無.Text = ""
        End If

        ' The floor 2 interior wall group and the active foundation group are flagged for
        ' recalculation.
        If Check未計算.Checked = True Then
            Group内壁重量2.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If

    End Sub

    '１階床仕上げラジオボタン
    Private Sub Radio床仕上10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio床仕上10.CheckedChanged, Radio床仕上11.CheckedChanged, _
                Radio床仕上12.CheckedChanged

        ' Floor finish option 1 reads entries 60–62 and option 2 reads 63–65.
        If Radio床仕上11.Checked = True Then
            Text床仕上重量11.Text = Format(ChitairyokuKankyo(60), "e2")
            Text床仕上重量12.Text = Format(ChitairyokuKankyo(61), "e2")
            ' The third weight is filled only when Kaidate is not 0. With Kaidate 0 it stays
            ' blank.
            If Kaidate = 0 Then
                Text床仕上重量13.Text = ""
            Else
                Text床仕上重量13.Text = Format(ChitairyokuKankyo(62), "e2")
            End If
            Text住居床仕上２層.Text = "住戸床仕上俗１F湿式"
        ElseIf Radio床仕上12.Checked = True Then
            Text床仕上重量11.Text = Format(ChitairyokuKankyo(63), "e2")
            Text床仕上重量12.Text = Format(ChitairyokuKankyo(64), "e2")
            If Kaidate = 0 Then
                Text床仕上重量13.Text = ""
            Else
                Text床仕上重量13.Text = Format(ChitairyokuKankyo(65), "e2")
            End If
            Text住居床仕上２層.Text = "床根太等方式"
        ElseIf Radio床仕上10.Checked = True Then
            ' Option 0 marks the weights "未計算" instead of blanking them, so the boxes show they
            ' still await a selection.
            Text床仕上重量11.Text = "未計算"
            Text床仕上重量12.Text = "未計算"
            If Kaidate = 0 Then
                Text床仕上重量13.Text = ""
            Else
                Text床仕上重量13.Text = "未計算"
            End If
            Text住居床仕上２層.Text = ""
        End If
        ' Floor results are marked "未計算" on every path because each one depends on the finish
        ' weights just changed.
        Text床重量1.Text = "未計算"
        Text床地震時重量1.Text = "未計算"
        Text床採用重量1.Text = "未計算"

        ' As in the other handlers, only the bearing-capacity boxes of the foundation estimate in
        ' use are marked.
        If Check布基礎概算.Checked = True Then
            Text布地耐力平家均.Text = "未計算"
            Text布地耐力その他均.Text = "未計算"
            Text布地耐力平家重.Text = "未計算"
            Text布地耐力その他重.Text = "未計算"
            Text布地耐力平家長.Text = "未計算"
            Text布地耐力その他長.Text = "未計算"
            Text布必要地耐力平家.Text = "未計算"
            Text布必要地耐力その他.Text = "未計算"
        Else
            Text地耐力平家.Text = "未計算"
            Text地耐力その他.Text = "未計算"
            Text地耐力上屋平家.Text = "未計算"
            Text地耐力上屋その他.Text = "未計算"
            Text地耐力上屋平家無.Text = "未計算"
            Text地耐力上屋その他無.Text = "未計算"
        End If

        ' Group床重量1 and the active foundation group are tinted light green to show they need
        ' recalculation.
        If Check未計算.Checked = True Then
            Group床重量1.BackColor = Color.FromArgb(230, 255, 230)
            If Check布基礎概算.Checked = True Then
                Group布基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            Else
                Groupベタ基礎概算.BackColor = Color.FromArgb(230, 255, 230)
            End If
        End If

    End Sub

End Class
