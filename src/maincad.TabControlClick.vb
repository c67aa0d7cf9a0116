' Reacts to a click on TabControl1 by resetting print availability and two group boxes, refreshing
' floor-area and weight checks, and then running one branch picked by comparing the selected tab's
' caption with values from ma.ml. The branches recalculate floor areas only when the breakdown and
' sum arrays in ma.mh disagree, and lay out the wall-specification panels. They also clear weight
' and pillar-load fields when the storey heights saved in ma.mh.Def階高 no longer match the height
' text boxes, and show or hide ground-bearing controls by ma.mh.Kaidate. State shared across
' visits lives in ma.mh and in the form fields irq, AutoCalcRunning and ikb, ikc, ikd and ike.
' HozonCHK is copied into six ma.mh flags both before and after the branch runs.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This one handler is wired to tab clicks and key events on two text boxes, and it returns at
    ''' once for the key events in those boxes. The branch taken depends only on the caption of the
    ''' selected tab.
    ''' </summary>
    Private Sub Y(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click, Text筋かい面Ｙ３.KeyPress, Text筋かい面Ｘ３.KeyDown
        If sender IsNot TabControl1 Then Exit Sub
        ' Holders for the snow-load check in the weight branch. roofWeight must equal
        ' compareWeight exactly as a Single, so any difference in the parsed label text counts as
        ' a mismatch.
        Dim roofWeight As Single = 0, compareWeight As Single = 0, otherWeight As Single = 0
        ' Printing is switched off on every tab click. Only the pgv and pgx branches switch it
        ' back on, so selecting any other tab leaves printing disabled.
        ma.mh.PrintSentakuChk = False
        印刷ToolStripMenuItem.Enabled = False
        ToolStrip印刷.Enabled = False
        ' Both groups are hidden here and made visible again only in the pgk branch, so they show
        ' only while that tab is selected.
        GroupBox49.Visible = False
        Group壁率比面積.Visible = False
        ' Runs in calculation mode 11 before any branch. The first two checks are skipped when
        ' their label parses to zero, which is also the result Val gives for empty or non-numeric
        ' text.
        If ma.mh.KeisanHoho = 11 Then

            If Val(Label小計重量R層.Text) > 0 Then CheckSyokeiJuryoLabels()
            If Val(Label詳細柱負担Ｒ階屋根重量.Text) > 0 Then CheckSyosaiHasiraHutanJuryo()
            CheckHasiraHutanMensekiLabels()
        End If
        ' The flags are only ever set to True here, never cleared. When HozonCHK is False the six
        ' flags keep whatever values they had. The same block runs again at the end so that a
        ' HozonCHK set during a branch is also copied.
        If ma.mh.HozonCHK Then
            ma.mh.stuvwxy = ma.mh.HozonCHK
            ma.mh.stuuwxy = ma.mh.HozonCHK
            ma.mh.stuvvxy = ma.mh.HozonCHK
            ma.mh.stuvxxy = ma.mh.HozonCHK
            ma.mh.sttvwxy = ma.mh.HozonCHK
            ma.mh.stuwwxy = ma.mh.HozonCHK
        End If
        ' A caption that matches none of the compared values runs no branch, and only the trailing
        ' flag copy runs.
        If Me.TabControl1.SelectedTab.Text = ma.ml.pgi Then
            ' CheckJisinKaberyoKeisuCopied runs in every branch except the niw/njb/njc branch and
            ' the niv branch. In the pgx branch it runs twice.
            CheckJisinKaberyoKeisuCopied()
            ' Select followed by Focus moves keyboard focus onto this panel, so key input after
            ' the tab switch goes to its page.
            Panel設計概要.Select()
            Panel設計概要.Focus()

        ElseIf Me.TabControl1.SelectedTab.Text = ma.ml.pgj Then
            CheckJisinKaberyoKeisuCopied()
            Panel性能表示.Focus()

        ElseIf Me.TabControl1.SelectedTab.Text = ma.ml.pgk Then
            Dim i As Integer
            ' The two four-element arrays act as a change check. Any index from 0 to 3 that
            ' differs jumps to the recalculation. When all four are equal the whole recalculation
            ' block is skipped and control goes straight to the display step.
            For i = 0 To 3
                If ma.mh.内訳YukaMenseki(i) <> ma.mh.SumYukaMenseki(i) Then GoTo RecalcFloorArea
            Next i

            GoTo ShowFloorArea
RecalcFloorArea:
            ' The progress panel is shown and DoEvents lets it paint before the long synchronous
            ' calls below. DoEvents also lets other queued window messages run at this point.
            ProgressBar進捗.Value = 0
            Panel進捗.Visible = True
            Label進捗.Text = ma.ml.pgl
            Application.DoEvents()
            ' The progress values are fixed step markers set between calls, not measured work. The
            ' last three calls all leave the bar at 100.
            ProgressBar進捗.Value = 10
            CalcYukaMensekiPerStorey()
            ProgressBar進捗.Value = 20
            RecalcSinseiMenseki()
            ProgressBar進捗.Value = 50
            CalcJusikuKoyaMenseki()
            ProgressBar進捗.Value = 60
            CalcJusikuBalMenseki()
            ProgressBar進捗.Value = 80
            AddJusikuBalKaku3Menseki()
            ProgressBar進捗.Value = 100
            RebuildJusokuMenseki()
            ProgressBar進捗.Value = 100
            FillKaberituMenseki()
            ProgressBar進捗.Value = 100

            Panel進捗.Visible = False

            ' Copying the sums into the breakdown array after the recalculation means the next
            ' visit skips the recalculation until SumYukaMenseki changes again.
            For i = 0 To 3
                ma.mh.内訳YukaMenseki(i) = ma.mh.SumYukaMenseki(i)
            Next i

ShowFloorArea:
            ' The caption uses pgm only when the mode is 11 and TaiyoPUmuChk is set together.
            ' Every other case gets ljr.
            If ma.mh.KeisanHoho = 11 And ma.mh.TaiyoPUmuChk Then
                Label68.Text = ma.ml.pgm
            Else
                Label68.Text = ma.ml.ljr
            End If
            ' Only indexes 1 to 3 are tested, and index 0 is ignored. When all three are zero, the
            ' ratio group is disabled and its checkbox is unchecked, so a tick cannot stay on
            ' while the group cannot be used.
            If ma.mh.SumYukaMenseki(1) = 0 And ma.mh.SumYukaMenseki(2) = 0 And ma.mh.SumYukaMenseki(3) = 0 Then
                Group壁率比面積.Enabled = False
                CheckＤＦ壁率比面積.Checked = False
            Else
                Group壁率比面積.Enabled = True
            End If
            If CheckＤＦ床面積.Checked Then
                ' The spinner value is truncated to two decimals, and the label value has 0.009
                ' added before truncation. For example, a spinner of 120.456 gives 120.45 and a
                ' label of 120.451 gives 120.46, a difference of 0.01 that keeps the box checked.
                ' A label of 121.0 gives a difference of 0.55, which exceeds 0.4, so both the flag
                ' and the checkbox are cleared.
                If Math.Abs(Fix(Numeric１階申請床.Value * 100) / 100 - (Fix(Val(LabelＤＦ１階申請床.Text) * 100 + 0.9) / 100)) > 0.4 Then
                    ma.mh.TyokuYukaMensekiChk = False
                    CheckＤＦ床面積.Checked = False
                ElseIf ma.mh.Kaidate <> 0 Then '>2階あり>
                    If Math.Abs(Fix(Numeric２階申請床.Value * 100) / 100 - (Fix(Val(LabelＤＦ２階申請床.Text) * 100 + 0.9) / 100)) > 0.4 Then
                        ma.mh.TyokuYukaMensekiChk = False
                        CheckＤＦ床面積.Checked = False
                    ElseIf ma.mh.Kaidate = 1 Then
                    End If
                End If
            End If
            CheckJisinKaberyoKeisuCopied()
            GroupBox49.Visible = True
            Group壁率比面積.Visible = True
            Panel床面積.Focus()

        ElseIf Me.TabControl1.SelectedTab.Text = ma.ml.mwc Then
            ' The panel gets a fixed height and top. Left centres it in the form with a 3-pixel
            ' shift. For example, a form 1000 wide and a panel 600 wide give Int(400 / 2 - 3) =
            ' 197.
            Panel壁仕様設定.Height = 394
            Label333.Visible = True
            List告示壁倍率.Visible = True
            CheckＮ値用倍率.Enabled = True
            Check高壁倍率.Enabled = True
            TextＮ値倍率１.Enabled = True
            TextＮ値倍率２.Enabled = True
            ' The third N-value box is enabled only while Check筋かい切替 is unchecked. When it is
            ' checked, the box keeps the Enabled state it already had.
            If Check筋かい切替.Checked = False Then
                TextＮ値倍率３.Enabled = True
            End If
            LabelＮ値倍率計.Enabled = True
            Label336.Enabled = True
            DrawTokusyuKabeTable()
            Panel壁仕様設定.Top = 70
            Panel壁仕様設定.Left = CInt(Int((Me.Width - Panel壁仕様設定.Width) / 2 - 3))
            Panel壁仕様複写.Top = 70
            Panel壁仕様複写.Left = CInt(Int((Me.Width - Panel壁仕様複写.Width) / 2 - 3))
            ' The Radio枠組壁工法 option picks the caption from pgn() or pgo(). When the option is
            ' checked, it also hides the three brace and N-value controls, which are otherwise
            ' shown.
            If Radio枠組壁工法.Checked Then
                Label333.Text = ma.ml.pgn()
                Check筋かい切替.Visible = False
                GroupBox55.Visible = False
                CheckＮ値用倍率.Visible = False
            Else
                Label333.Text = ma.ml.pgo()
                Check筋かい切替.Visible = True
                GroupBox55.Visible = True
                CheckＮ値用倍率.Visible = True
            End If
            壁仕様禁止文字確認()
            CheckJisinKaberyoKeisuCopied()
            Picture特殊壁.Focus()
        ElseIf Me.TabControl1.SelectedTab.Text = ma.ml.pgp Then
            CheckJisinKaberyoKeisuCopied()
        ElseIf Me.TabControl1.SelectedTab.Text = ma.ml.niw Or Me.TabControl1.SelectedTab.Text = ma.ml.njb Or Me.TabControl1.SelectedTab.Text = ma.ml.njc Then
            ' A zero, empty or non-numeric Af1 value only shows a warning. The rest of the branch
            ' still runs.
            If Val(Text内訳Af1.Text) = 0 Then
                MessageBox.Show(ma.ml.pgq, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
            If ma.mh.KeisanHoho = 11 Then

                ' This path applies when the mode is 11 and 建物重量選択Chk is False. The interior-wall
                ' labels are blanked, tooltip pgr is set on both tooltips, and the snow notice
                ' appears only when the roof weight equals the sum of the two roof labels. For
                ' example, 1.25 against 1.00 + 0.25 matches, so the notice label and message are
                ' shown.
                If ma.mh.建物重量選択Chk = False Then

                    Label詳細柱負担２階内壁重量.Text = ""
                    Label詳細柱負担２階内壁面積.Text = ""
                    Label詳細柱負担１階内壁重量.Text = ""
                    Label詳細柱負担１階内壁面積.Text = ""

                    ToolTip1.SetToolTip(Button詳細柱負担計算1, ma.ml.pgr)
                    ToolTip2.SetToolTip(Button詳細柱負担計算1, ma.ml.pgr)
                    Label積雪荷重説明.Visible = False
                    If Val(Text簡Ｒ積雪荷重.Text) > 0 Then
                        roofWeight = Val(Label詳細柱負担Ｒ階屋根重量.Text)
                        compareWeight = Val(Label簡Ｒ屋根重量.Text) + Val(Label簡Ｒ小屋長重量.Text) '屋根重量とスラブの重量が計算された場合、積雪荷重自動は表示しない
                        If roofWeight > 0 And roofWeight = compareWeight Then

                            Label積雪荷重説明.Visible = True
                            MessageBox.Show(ma.ml.pgs, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        End If
                    End If
                Else
                    ' In the other weight mode, the snow notice is gated by Text屋根仕上重量15 and
                    ' compares the roof weight with Text屋根採用重量1 instead. A zero finish weight just
                    ' hides the notice.
                    ToolTip1.SetToolTip(Button詳細柱負担計算1, ma.ml.pgt)
                    ToolTip2.SetToolTip(Button詳細柱負担計算1, ma.ml.pgt)
                    If Val(Text屋根仕上重量15.Text) > 0 Then
                        roofWeight = Val(Label詳細柱負担Ｒ階屋根重量.Text)
                        compareWeight = Val(Text屋根採用重量1.Text)
                        If roofWeight > 0 And roofWeight = compareWeight Then
                            Label積雪荷重説明.Visible = True
                            MessageBox.Show(ma.ml.pgs, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        End If
                    Else
                        Label積雪荷重説明.Visible = False
                    End If
                End If
                Label795.Visible = True
            ElseIf ma.mh.KeisanHoho = 12 Then
                Label795.Visible = False
                If ma.mh.建物重量選択3Chk = 1 Then
                    ' When all three saved heights are zero, the current heights are only
                    ' recorded. Otherwise Kaidate 0 compares index 0, Kaidate 1 compares indexes 1
                    ' and 2, and any other Kaidate skips the comparison. Fields are cleared only
                    ' when a height changed and Label地震１階 is positive. For example, saved 2.9
                    ' against a text of 3.0 with the label at 12.3 clears the fields and shows
                    ' pgu.
                    If ma.mh.Def階高(0) = 0 And ma.mh.Def階高(1) = 0 And ma.mh.Def階高(2) = 0 Then
                        ma.mh.Def階高(0) = Val(Text階高平家.Text)
                        ma.mh.Def階高(1) = Val(Text階高１階.Text)
                        ma.mh.Def階高(2) = Val(Text階高２階.Text)
                    Else
                        If ma.mh.Kaidate = 0 Then
                            If ma.mh.Def階高(0) <> Val(Text階高平家.Text) And Val(Label地震１階.Text) > 0 Then
                                GoTo ClearPillarLoad
                            Else
                                GoTo KeepPillarHeights
                            End If
                        ElseIf ma.mh.Kaidate = 1 Then
                            If ma.mh.Def階高(1) <> Val(Text階高１階.Text) Or ma.mh.Def階高(2) <> Val(Text階高２階.Text) Then
                                If Val(Label地震１階.Text) > 0 Then
' The Kaidate 0 path jumps here as well. All pillar-load labels, text boxes and combos are blanked
' so that values computed from the old heights cannot remain on screen.
ClearPillarLoad:
                                    Label地震２階.Text = ""
                                    Label地震１階.Text = ""
                                    Text柱負担１階階高.Text = ""
                                    Text柱負担２階階高.Text = ""
                                    Label柱負担外壁荷重１階.Text = ""
                                    Label柱負担壁断熱荷重１階.Text = ""
                                    Label柱負担開口部荷重１階.Text = ""
                                    Label柱負担内壁荷重１階.Text = ""
                                    Label柱負担外壁荷重２階.Text = ""
                                    Label柱負担壁断熱荷重２階.Text = ""
                                    Label柱負担開口部荷重２階.Text = ""
                                    Label柱負担内壁荷重２階.Text = ""

                                    Text柱負担２階柱小径.Text = ""
                                    Text柱負担１階柱小径.Text = ""

                                    Text柱負担２階壁量.Text = ""
                                    Text柱負担１階壁量.Text = ""
                                    Label柱負担１階壁量2.Text = ""

                                    Combo柱負担２階断面寸法.Text = ""
                                    Combo柱負担１階断面寸法.Text = ""

                                    MessageBox.Show(ma.ml.pgu, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                End If
                            End If
                        End If
' Every path after a comparison ends here, so Def階高 always ends up holding the current text-box
' heights. A changed height is therefore reported only once.
KeepPillarHeights:
                        ma.mh.Def階高(0) = Val(Text階高平家.Text)
                        ma.mh.Def階高(1) = Val(Text階高１階.Text)
                        ma.mh.Def階高(2) = Val(Text階高２階.Text)
                    End If
                    ' Both values must match exactly. Any other pair leaves the second-floor side
                    ' boxes as they are, including disabled if an earlier visit disabled them.
                    If Val(Text柱負担１階短辺.Text) = 6 And Val(Text柱負担１階長辺.Text) = 16.5 Then '錣葺の初期設定のとき
                        Text柱負担２階短辺.Enabled = False
                        Text柱負担２階長辺.Enabled = False
                        Text柱負担２階短辺.Text = ""
                        Text柱負担２階長辺.Text = ""
                    End If
                End If
            End If
            ' The snow-load caption follows Check建物軒勾配 on every visit to these tabs.
            If Check建物軒勾配.Checked Then
                Label屋根積雪荷重1.Text = ma.ml.nav
            Else
                Label屋根積雪荷重1.Text = ma.ml.naw
            End If

            床面積確認柱負担()
            Panel制震太陽.Focus()
        ElseIf Me.TabControl1.SelectedTab.Text = ma.ml.pgv Then
            If Val(Text内訳Af1.Text) = 0 Then
                MessageBox.Show(ma.ml.pgq, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
            ' Check未計算 is unchecked and greyed, and every weight and foundation group is returned
            ' to the default Control back colour.
            Check未計算.Checked = False
            Check未計算.BackColor = Color.Gray
            Group屋根重量1.BackColor = Color.FromKnownColor(KnownColor.Control)
            GroupBox64.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group外壁重量1.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group内壁重量1.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group床重量1.BackColor = Color.FromKnownColor(KnownColor.Control)
            Groupバルコニー重量1.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group屋根重量2.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group外壁重量2.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group内壁重量2.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group床重量2.BackColor = Color.FromKnownColor(KnownColor.Control)
            Groupバルコニー重量2.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group屋根重量3.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group外壁重量3.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group内壁重量3.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group床重量3.BackColor = Color.FromKnownColor(KnownColor.Control)
            Groupベタ基礎.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group布基礎重量.BackColor = Color.FromKnownColor(KnownColor.Control)
            ' Unlike the pgk branch, these two calls run on every visit to this tab without
            ' checking whether anything changed.
            CalcYukaMensekiPerStorey()
            RecalcSinseiMenseki()
            ' The form arrays ikb to ike are compared with four ma.mh area arrays at indexes 1 to
            ' 3. Index 0 is never compared. Any difference shows pgw once and then copies all four
            ' arrays, so the same change is not reported again on the next visit.
            If Val(Text地耐力床面1.Text) > 0 And Val(ma.mh.重床面積(1)) > 0 Then
                Dim changed As Integer = 0
                For i As Integer = 1 To 3
                    If Val(ikb(i)) <> Val(ma.mh.重床面積(i)) Then
                        changed = 1
                    End If
                    If Val(ikc(i)) <> Val(ma.mh.重ＢＡＬ面積(i)) Then
                        changed = 1
                    End If
                    If Val(ikd(i)) <> Val(ma.mh.重小屋裏面積(i)) Then
                        changed = 1
                    End If
                    If Val(ike(i)) <> Val(ma.mh.重太陽Ｐ面積(i)) Then
                        changed = 1
                    End If
                Next i
                If changed = 1 Then
                    MessageBox.Show(ma.ml.pgw, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    For i As Integer = 1 To 3
                        ikb(i) = ma.mh.重床面積(i)
                        ikc(i) = ma.mh.重ＢＡＬ面積(i)
                        ikd(i) = ma.mh.重小屋裏面積(i)
                        ike(i) = ma.mh.重太陽Ｐ面積(i)
                    Next
                End If
            End If
            Button小屋裏面積計算1.Enabled = True
            Text小屋裏面積1.Enabled = True
            Button屋根面積計算1.Enabled = True
            Text屋根面積1.Enabled = True
            Button外壁長計算1.Enabled = True
            Text外壁長1.Enabled = True
            Button内壁長計算1.Enabled = True
            Text内壁長1.Enabled = True
            Button床面積計算1.Enabled = True
            Text床面積1.Enabled = True

            Textベタ基礎外立長.Enabled = True
            Textベタ基礎内立長.Enabled = True
            Textベタ基礎面.Enabled = True

            Text布基礎平家長.Enabled = True
            Text布基礎２階長.Enabled = True
            Text布基礎無し長.Enabled = True
            Button布基礎壁長計算.Enabled = True
            ' SnapshotJsZyuryo runs on the first visit only. irq is set right after and is never reset in this
            ' handler.
            If irq = False Then SnapshotJsZyuryo()

            irq = True
            ' The ground-bearing rows follow the storey count. For Kaidate 0, the other-storey
            ' rows are hidden and the second- and third-storey height boxes are blanked. For
            ' Kaidate 1 and 2, those rows are shown with caption oaz or oba. Kaidate values other
            ' than 0 to 2 leave all of them unchanged.
            If ma.mh.Kaidate = 0 Then
                Label289.Visible = False
                Text地耐力その他.Visible = False
                Text地耐力上屋その他.Visible = False
                Text地耐力上屋その他無.Visible = False
                Label287.Visible = False
                Text布地耐力その他均.Visible = False
                Text布地耐力その他重.Visible = False
                Text布地耐力その他長.Visible = False
                Text布必要地耐力その他.Visible = False
                Text地耐力階高２階.Text = "" '地耐力計算では平家と二階でlabelの位置が異なる為
                Text地耐力階高３階.Text = ""
            ElseIf ma.mh.Kaidate = 1 Then
                Label289.Visible = True
                Label289.Text = ma.ml.oaz
                Text地耐力その他.Visible = True
                Text地耐力上屋その他.Visible = True
                Text地耐力上屋その他無.Visible = True
                Label287.Visible = True
                Label287.Text = ma.ml.oaz
                Text布地耐力その他均.Visible = True
                Text布地耐力その他重.Visible = True
                Text布地耐力その他長.Visible = True
                Text布必要地耐力その他.Visible = True
                Text地耐力階高３階.Text = ""
                ' The single-storey rows are hidden only when the top storey's adopted roof weight
                ' is zero and a lower one is not. For example, roof 1 at 0.9 and roof 2 at 0 hides
                ' them, while both at zero or roof 2 nonzero shows them.
                If Val(Text屋根採用重量1.Text) = 0 And Val(Text屋根採用重量2.Text) = 0 Then
                    Label290.Visible = True
                    Text地耐力平家.Visible = True
                    Label285.Visible = True
                    Text布地耐力平家均.Visible = True
                    Text布地耐力平家重.Visible = True
                    Text布地耐力平家長.Visible = True
                    Text布必要地耐力平家.Visible = True
                ElseIf Val(Text屋根採用重量2.Text) = 0 Then
                    Label290.Visible = False
                    Text地耐力平家.Visible = False
                    Label285.Visible = False
                    Text布地耐力平家均.Visible = False
                    Text布地耐力平家重.Visible = False
                    Text布地耐力平家長.Visible = False
                    Text布必要地耐力平家.Visible = False
                Else
                    Label290.Visible = True
                    Text地耐力平家.Visible = True
                    Label285.Visible = True
                    Text布地耐力平家均.Visible = True
                    Text布地耐力平家重.Visible = True
                    Text布地耐力平家長.Visible = True
                    Text布必要地耐力平家.Visible = True
                End If
            ElseIf ma.mh.Kaidate = 2 Then
                ' For Kaidate 2, the two 上屋 boxes are not touched and keep the visibility they
                ' already had.
                Label289.Visible = True
                Label289.Text = ma.ml.oba
                Text地耐力その他.Visible = True
                Label287.Visible = True
                Label287.Text = ma.ml.oba
                Text布地耐力その他均.Visible = True
                Text布地耐力その他重.Visible = True
                Text布地耐力その他長.Visible = True
                Text布必要地耐力その他.Visible = True
                If Val(Text屋根採用重量1.Text) = 0 And Val(Text屋根採用重量2.Text) = 0 And Val(Text屋根採用重量3.Text) = 0 Then
                    Label290.Visible = True
                    Text地耐力平家.Visible = True
                    Label285.Visible = True
                    Text布地耐力平家均.Visible = True
                    Text布地耐力平家重.Visible = True
                    Text布地耐力平家長.Visible = True
                    Text布必要地耐力平家.Visible = True
                ElseIf Val(Text屋根採用重量3.Text) = 0 Then
                    Label290.Visible = False
                    Text地耐力平家.Visible = False
                    Label285.Visible = False
                    Text布地耐力平家均.Visible = False
                    Text布地耐力平家重.Visible = False
                    Text布地耐力平家長.Visible = False
                    Text布必要地耐力平家.Visible = False
                Else
                    Label290.Visible = True
                    Text地耐力平家.Visible = True
                    Label285.Visible = True
                    Text布地耐力平家均.Visible = True
                    Text布地耐力平家重.Visible = True
                    Text布地耐力平家長.Visible = True
                    Text布必要地耐力平家.Visible = True
                End If
            End If
            ' 基礎形式Chk is set True right after this test, so the foundation checkbox can be cleared
            ' here only on a pass where the flag was still False. That pass also needs a zero
            ' total weight and PTypeChk above 1.
            If ma.mh.基礎形式Chk = False And Val(Text地耐力重量計.Text) = 0 And ma.mh.PTypeChk > 1 Then 'モデルプランを反映した場合にベタ基礎から布に変更する
                Check布基礎概算.Checked = False
            End If
            ma.mh.基礎形式Chk = True
            ' Leaving this tab through here re-enables printing and clears AutoCalcRunning.
            AutoCalcRunning = False
            ma.mh.PrintSentakuChk = True
            印刷ToolStripMenuItem.Enabled = True
            ToolStrip印刷.Enabled = True
            CheckJisinKaberyoKeisuCopied()
            ' This tracking follows the same pattern as the mode 12 pillar-load block but runs
            ' only when 建物重量選択Chk is True, and it clears the detailed-weight fields. Def階高 is
            ' shared with the pillar-load and pgx branches, so a height change recorded in one of
            ' them is no longer seen as a change by the others.
            If ma.mh.建物重量選択Chk Then
                If ma.mh.Def階高(0) = 0 And ma.mh.Def階高(1) = 0 And ma.mh.Def階高(2) = 0 Then
                    ma.mh.Def階高(0) = Val(Text階高平家.Text)
                    ma.mh.Def階高(1) = Val(Text階高１階.Text)
                    ma.mh.Def階高(2) = Val(Text階高２階.Text)
                Else
                    If ma.mh.Kaidate = 0 Then
                        If ma.mh.Def階高(0) <> Val(Text階高平家.Text) And Val(Label地震１階.Text) > 0 Then
                            GoTo ClearDetailWeight
                        Else
                            GoTo KeepDetailHeights
                        End If
                    ElseIf ma.mh.Kaidate = 1 Then
                        If ma.mh.Def階高(1) <> Val(Text階高１階.Text) Or ma.mh.Def階高(2) <> Val(Text階高２階.Text) Then
                            If Val(Label地震１階.Text) > 0 Then
' The Kaidate 0 path jumps here as well. Wall areas, ground-bearing values, detailed pillar-load
' inputs and the required-wall-amount results for both storeys are blanked together.
ClearDetailWeight:
                                Label地震２階.Text = ""
                                Label地震１階.Text = ""
                                Text外壁面積1.Text = ""
                                Text外壁重量1.Text = ""
                                Text外壁採用重量1.Text = ""
                                Text内壁面積1.Text = ""
                                Text内壁重量1.Text = ""
                                Text内壁採用重量1.Text = ""
                                Text外壁面積2.Text = ""
                                Text外壁重量2.Text = ""
                                Text外壁採用重量2.Text = ""
                                Text内壁面積2.Text = ""
                                Text内壁重量2.Text = ""
                                Text内壁採用重量2.Text = ""
                                Text地耐力上屋平家無.Text = ""
                                Text地耐力上屋平家.Text = ""
                                Text地耐力平家.Text = ""
                                Text地耐力上屋その他無.Text = ""
                                Text地耐力上屋その他.Text = ""
                                Text地耐力その他.Text = ""
                                Text布地耐力平家均.Text = ""
                                Text布地耐力平家重.Text = ""
                                Text布地耐力平家長.Text = ""
                                Text布必要地耐力平家.Text = ""
                                Text布地耐力その他均.Text = ""
                                Text布地耐力その他重.Text = ""
                                Text布地耐力その他長.Text = ""
                                Text布必要地耐力その他.Text = ""
                                Text詳細柱負担１階階高.Text = ""
                                Text詳細柱負担２階階高.Text = ""
                                Text詳細柱負担１階横架.Text = ""
                                Text詳細柱負担２階横架.Text = ""
                                Text詳細柱負担１階床面積.Text = ""
                                Text詳細柱負担２階床面積.Text = ""
                                Combo詳細柱負担２階断面寸法.Text = ""
                                Combo詳細柱負担１階断面寸法.Text = ""
                                Text詳細柱負担２階柱小径.Text = ""
                                Text詳細柱負担１階柱小径.Text = ""
                                LabelΣＷR層.Text = ""
                                LabelαR層.Text = ""
                                LabelＡR層.Text = ""
                                LabelＣR層.Text = ""
                                LabelＱR層.Text = ""
                                Label必要壁量R層.Text = ""
                                LabelＡfR層.Text = ""
                                Text必要壁量係数R層.Text = ""
                                Text必要壁量係数性能R層.Text = ""
                                Label必要壁量係数R層元.Text = ""
                                Label必要壁量係数性能R層元.Text = ""
                                LabelＰeR層.Text = ""
                                Text建物最高高.Text = ""
                                Text建物軒高.Text = ""
                                Text建物高h.Text = ""
                                LabelΣＷ2層.Text = ""
                                Labelα2層.Text = ""
                                LabelＡ2層.Text = ""
                                LabelＣ2層.Text = ""
                                LabelＱ2層.Text = ""
                                Label必要壁量2層.Text = ""
                                LabelＡf2層.Text = ""
                                Text必要壁量係数2層.Text = ""
                                Text必要壁量係数性能2層.Text = ""
                                Label必要壁量係数2層元.Text = ""
                                Label必要壁量係数性能2層元.Text = ""
                                LabelＰe2層.Text = ""
                                LabelＱ2層2.Text = ""
                                Label必要壁量2層2.Text = ""
                                Label必要壁量係数2層2.Text = ""
                                MessageBox.Show(ma.ml.pgu, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            End If
                        End If
                    End If
' Reached after every comparison, so the current heights are saved whether or not anything was
' cleared.
KeepDetailHeights:
                    ma.mh.Def階高(0) = Val(Text階高平家.Text)
                    ma.mh.Def階高(1) = Val(Text階高１階.Text)
                    ma.mh.Def階高(2) = Val(Text階高２階.Text)
                End If
            End If
            Panel詳細建物重量.Focus()
        ElseIf Me.TabControl1.SelectedTab.Text = ma.ml.pgx Then
            If Val(Text内訳Af1.Text) = 0 Then
                MessageBox.Show(ma.ml.pgq, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
            CheckJisinKaberyoKeisuCopied()
            Check簡未計算.Checked = False
            Check簡未計算.BackColor = Color.Gray
            ' Kaidate 0 hides the second-storey rows of the simple ground-bearing table and
            ' Kaidate 1 shows them. Any other Kaidate value leaves their visibility unchanged.
            If ma.mh.Kaidate = 0 Then '平屋建ての場合
                Label589.Visible = False
                Text簡地耐力重量2.Visible = False
                Label580.Visible = False
                Text簡地耐力上屋その他.Visible = False
                Text簡地耐力上屋その他無.Visible = False
                Text簡地耐力その他.Visible = False
                Label583.Visible = False
                Text簡地耐力床面2.Visible = False
            ElseIf ma.mh.Kaidate = 1 Then
                Label589.Visible = True
                Text簡地耐力重量2.Visible = True
                Label580.Visible = True
                Text簡地耐力上屋その他.Visible = True
                Text簡地耐力上屋その他無.Visible = True
                Text簡地耐力その他.Visible = True
                Label583.Visible = True
                Text簡地耐力床面2.Visible = True
            End If
            床面積確認簡易重量()
            AutoCalcRunning = False
            ma.mh.PrintSentakuChk = True
            印刷ToolStripMenuItem.Enabled = True
            ToolStrip印刷.Enabled = True
            CheckJisinKaberyoKeisuCopied()
            ' The simple-weight height tracking runs only when 建物重量選択Chk is False, which is the
            ' opposite of the check in the pgv branch. It uses the same Def階高 comparison and the
            ' same Label地震１階 condition.
            If ma.mh.建物重量選択Chk = False Then
                If ma.mh.Def階高(0) = 0 And ma.mh.Def階高(1) = 0 And ma.mh.Def階高(2) = 0 Then
                    ma.mh.Def階高(0) = Val(Text階高平家.Text)
                    ma.mh.Def階高(1) = Val(Text階高１階.Text)
                    ma.mh.Def階高(2) = Val(Text階高２階.Text)
                Else
                    If ma.mh.Kaidate = 0 Then
                        If ma.mh.Def階高(0) <> Val(Text階高平家.Text) And Val(Label地震１階.Text) > 0 Then
                            GoTo ClearSimpleWeight
                        Else
                            GoTo KeepSimpleHeights
                        End If
                    ElseIf ma.mh.Kaidate = 1 Then
                        If ma.mh.Def階高(1) <> Val(Text階高１階.Text) Or ma.mh.Def階高(2) <> Val(Text階高２階.Text) Then
                            If Val(Label地震１階.Text) > 0 Then
' The Kaidate 0 path jumps here as well. The simple-weight load labels are cleared along with the
' same detailed pillar-load and wall-amount fields that the pgv branch blanks.
ClearSimpleWeight:
                                Label地震２階.Text = ""
                                Label地震１階.Text = ""
                                Text簡易重量１階階高.Text = ""
                                Text簡易重量２階階高.Text = ""
                                Label簡易重量外壁荷重１階.Text = ""
                                Label簡易重量壁断熱荷重１階.Text = ""
                                Label簡易重量開口部荷重１階.Text = ""
                                Label簡易重量内壁荷重１階.Text = ""
                                Label簡易重量外壁荷重２階.Text = ""
                                Label簡易重量壁断熱荷重２階.Text = ""
                                Label簡易重量開口部荷重２階.Text = ""
                                Label簡易重量内壁荷重２階.Text = ""
                                Text詳細柱負担１階階高.Text = ""
                                Text詳細柱負担２階階高.Text = ""
                                Text詳細柱負担１階横架.Text = ""
                                Text詳細柱負担２階横架.Text = ""
                                Text詳細柱負担１階床面積.Text = ""
                                Text詳細柱負担２階床面積.Text = ""
                                Combo詳細柱負担２階断面寸法.Text = ""
                                Combo詳細柱負担１階断面寸法.Text = ""
                                Text詳細柱負担２階柱小径.Text = ""
                                Text詳細柱負担１階柱小径.Text = ""
                                LabelΣＷR層.Text = ""
                                LabelαR層.Text = ""
                                LabelＡR層.Text = ""
                                LabelＣR層.Text = ""
                                LabelＱR層.Text = ""
                                Label必要壁量R層.Text = ""
                                LabelＡfR層.Text = ""
                                Text必要壁量係数R層.Text = ""
                                Text必要壁量係数性能R層.Text = ""
                                Label必要壁量係数R層元.Text = ""
                                Label必要壁量係数性能R層元.Text = ""
                                LabelＰeR層.Text = ""
                                Text建物最高高.Text = ""
                                Text建物軒高.Text = ""
                                Text建物高h.Text = ""
                                LabelΣＷ2層.Text = ""
                                Labelα2層.Text = ""
                                LabelＡ2層.Text = ""
                                LabelＣ2層.Text = ""
                                LabelＱ2層.Text = ""
                                Label必要壁量2層.Text = ""
                                LabelＡf2層.Text = ""
                                Text必要壁量係数2層.Text = ""
                                Text必要壁量係数性能2層.Text = ""
                                Label必要壁量係数2層元.Text = ""
                                Label必要壁量係数性能2層元.Text = ""
                                LabelＰe2層.Text = ""
                                LabelＱ2層2.Text = ""
                                Label必要壁量2層2.Text = ""
                                Label必要壁量係数2層2.Text = ""
                                MessageBox.Show(ma.ml.pgu, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            End If
                        End If
                    End If
' All paths save the current heights here, so the next visit compares against these values.
KeepSimpleHeights:
                    ma.mh.Def階高(0) = Val(Text階高平家.Text)
                    ma.mh.Def階高(1) = Val(Text階高１階.Text)
                    ma.mh.Def階高(2) = Val(Text階高２階.Text)
                End If
            End If
            Panel簡易建物重量.Focus()
        ElseIf Me.TabControl1.SelectedTab.Text = ma.ml.niv Then
            If Val(Text内訳Af1.Text) = 0 Then
                MessageBox.Show(ma.ml.pgq, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If

            ' When 建物重量選択Chk is set, the two groups are stacked below the storey-shear group for
            ' the selected storey count with 10-pixel gaps. For example, a top of 100 and a height
            ' of 200 give 310, and a first group 150 high puts the second at 470.
            If Radio平家建.Checked Then
                If ma.mh.建物重量選択Chk Then
                    Group建物重量算出諸元.Top = Group層せん断力1.Top + Group層せん断力1.Height + 10
                    Group太陽光Ｐ面積係数.Top = Group層せん断力1.Top + Group層せん断力1.Height + 10 + Group建物重量算出諸元.Height + 10
                End If
            ElseIf Radio２階建.Checked Then
                If ma.mh.建物重量選択Chk Then
                    Group建物重量算出諸元.Top = Group層せん断力2.Top + Group層せん断力2.Height + 10
                    Group太陽光Ｐ面積係数.Top = Group層せん断力2.Top + Group層せん断力2.Height + 10 + Group建物重量算出諸元.Height + 10
                End If
            End If
            床面積確認壁量()
            Panel必要壁量.Focus()
        End If
        ' This repeats the opening copy so that a HozonCHK set to True by any branch also reaches
        ' the six flags.
        If ma.mh.HozonCHK Then
            ma.mh.stuvwxy = ma.mh.HozonCHK
            ma.mh.stuuwxy = ma.mh.HozonCHK
            ma.mh.stuvvxy = ma.mh.HozonCHK
            ma.mh.stuvxxy = ma.mh.HozonCHK
            ma.mh.sttvwxy = ma.mh.HozonCHK
            ma.mh.stuwwxy = ma.mh.HozonCHK
        End If
    End Sub

End Class
