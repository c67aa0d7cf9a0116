' Event handlers for the general-settings tab: choice of weight method, snow, eccentricity,
' exposed-area method, framing method, seismic and wind grades, zone factor, snow area and snow
' depth, plus the buttons that work out a snow load. Each handler stores the choice in shared
' state in ma.mh, raises ma.mh.GaiyoSetteiCHK, highlights the checked radio, and enables, disables
' or re-lays-out dependent controls. Several handlers check other radios in code, which starts
' further handlers, so order matters. isLoading suppresses the user-edit side effects while values
' are loaded. clickCount pairs up the two CheckedChanged events that one radio switch raises.
Option Strict Off
Option Explicit On
Imports ma.ex
Imports ma.mb1
Imports ma.mb33
Imports ma.mb9
Imports ma.vfex
Imports ma.mf

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by Radio工法_CheckedChanged, Radio耐震等級_CheckedChanged and Radio耐風等級_CheckedChanged. It
    ''' counts up to 1 on one event and resets to 0 on the next, so the once-per-switch work runs on
    ''' alternate events; a switch raises CheckedChanged for both radios of the pair.
    ''' </summary>
    Dim clickCount As Integer
    ''' <summary>
    ''' Same alternating counter, used only by the wind-grade-2 branch, so the base-wind-speed
    ''' prompt is not paired with the seismic and framing events.
    ''' </summary>
    Dim windClickCount As Integer
    ''' <summary>
    ''' While True, the handlers skip work that should follow a user edit: clearing results,
    ''' prompts, counters and ClearZeroEarthquakeLabels.
    ''' </summary>
    Dim isLoading As Boolean
    Dim tabPageHelper As ma.mh.TabPageVisibility

    ''' <summary>
    ''' Blanks each floor's earthquake label whose Val equals ma.ml.kfb. Each floor is tested on its
    ''' own, so labels holding other values are kept.
    ''' </summary>
    Private Sub ClearZeroEarthquakeLabels()
        If Val(Label地震３階.Text) = ma.ml.kfb Then
            Label地震３階.Text = ""
        End If
        If Val(Label地震２階.Text) = ma.ml.kfb Then
            Label地震２階.Text = ""
        End If
        If Val(Label地震１階.Text) = ma.ml.kfb Then
            Label地震１階.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Filters keys typed into the snow depth and unit load boxes. Setting e.Handled drops the
    ''' character before it reaches the text box.
    ''' </summary>
    Private Sub NumericText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text積雪厚.KeyPress, Text積雪単位荷重.KeyPress
        ' Enter is let through untouched. Any other character outside the ma.ml.kfb to ma.ml.kfc
        ' range, and not one of ma.ml.kfd and ma.ml.kfe, is swallowed.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then

        ElseIf (e.KeyChar < ma.ml.kfb Or e.KeyChar > ma.ml.kfc) AndAlso (e.KeyChar <> ma.ml.kfd And e.KeyChar <> ma.ml.kfe) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Any edit to snow depth or snow unit load blanks every value worked out from them: roof,
    ''' balcony, bearing and the simplified-method fields. This keeps old results from standing
    ''' beside new inputs until they are worked out again.
    ''' </summary>
    Private Sub ClearLoadResults(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text積雪厚.TextChanged, Text積雪単位荷重.TextChanged
        If isLoading Then Exit Sub

        Text屋根仕上重量15.Text = ""
        Label屋根重量1.Text = ""
        Text屋根重量1.Text = ""
        Text屋根採用重量1.Text = ""
        Text屋根地震時重量1.Text = ""
        Textバル積雪荷重1.Text = ""
        Textバル重量1.Text = ""
        Textバル地震時重量1.Text = ""
        Textバル採用重量1.Text = ""

        Text屋根仕上重量25.Text = ""
        Label屋根重量2.Text = ""
        Text屋根重量2.Text = ""
        Text屋根採用重量2.Text = ""
        Text屋根地震時重量2.Text = ""
        Textバル積雪荷重2.Text = ""
        Textバル重量2.Text = ""
        Textバル採用重量2.Text = ""

        Text屋根仕上重量35.Text = ""
        Text屋根単位重量3.Text = ""
        Label屋根重量3.Text = ""
        Text屋根重量3.Text = ""
        Text屋根採用重量3.Text = ""
        Text屋根地震時単位重量3.Text = ""
        Text屋根地震時重量3.Text = ""

        Text地耐力重量1.Text = ""
        Text地耐力重量2.Text = ""
        Text地耐力重量3.Text = ""
        Text地耐力重量計.Text = ""

        Text簡Ｒ積雪荷重.Text = ""
        Text簡Ｒ荷重合計.Text = ""
        Label簡Ｒ屋根重量.Text = ""
        Text簡Ｒ積雪量.Text = ""

        Text簡２バ積雪量.Text = ""
        Text簡２バ積雪荷重1.Text = ""

        Text簡１積雪荷重.Text = ""
        Text簡１荷重合計.Text = ""
        Label簡１屋根重量.Text = ""
        Text簡１積雪量.Text = ""

        Text簡地耐力上屋平家無.Text = ""
        Text簡地耐力上屋その他無.Text = ""
        Text簡地耐力上屋平家.Text = ""
        Text簡地耐力上屋その他.Text = ""
        Text簡地耐力平家.Text = ""
        Text簡地耐力その他.Text = ""
    End Sub

    ''' <summary>
    ''' Weight choice. Radio建物重量1 and 2 set 建物重量選択Chk (method 11) and Radio建物重量3 to 5 set
    ''' 建物重量選択3Chk 1 to 3 (method 12), the values the loaders and 計算方法12_CheckedChanged check the
    ''' radios from. Choice 2 of method 12 is the quick table (Button早見表呼出) and choice 3 the
    ''' wall-quantity input (Button壁量係数入力); 計算方法12_CheckedChanged greys both before it checks
    ''' a radio.
    ''' </summary>
    Private Sub Radio建物重量_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio建物重量1.CheckedChanged, Radio建物重量2.CheckedChanged, Radio建物重量3.CheckedChanged, Radio建物重量4.CheckedChanged, Radio建物重量5.CheckedChanged
        ' Ignores the event from the radio being unchecked, so the rest runs once per switch, for
        ' the newly checked radio.
        If DirectCast(sender, RadioButton).Checked = False Then Exit Sub
        ma.mh.GaiyoSetteiCHK = True
        ' All five radios are recoloured together, so only the checked one keeps the highlight,
        ' whichever group it sits in.
        For Each rb As RadioButton In New RadioButton() {Radio建物重量1, Radio建物重量2, Radio建物重量3, Radio建物重量4, Radio建物重量5}
            If rb.Checked Then
                rb.BackColor = Color.FromArgb(192, 255, 255)
            Else
                rb.BackColor = Color.FromKnownColor(KnownColor.Control)
            End If
        Next
        ' Radios 1 and 2 write only 建物重量選択Chk, and radios 3 to 5 write only 建物重量選択3Chk. The
        ' setting of the other method is left as it was.
        If Radio建物重量1.Checked Then ma.mh.建物重量選択Chk = True
        If Radio建物重量2.Checked Then ma.mh.建物重量選択Chk = False
        If Radio建物重量3.Checked Then ma.mh.建物重量選択3Chk = 1
        If Radio建物重量4.Checked Then ma.mh.建物重量選択3Chk = 2
        If Radio建物重量5.Checked Then ma.mh.建物重量選択3Chk = 3
        ' Each of the two buttons is usable only with its own choice. The grey text below follows
        ' Enabled, so it has to come after these two lines.
        Button早見表呼出.Enabled = Radio建物重量4.Checked
        Button壁量係数入力.Enabled = Radio建物重量5.Checked
        For Each bt As Button In New Button() {Button早見表呼出, Button壁量係数入力}
            If bt.Enabled Then
                bt.ForeColor = Color.Black
            Else
                bt.ForeColor = Color.LightGray
            End If
        Next
    End Sub

    ''' <summary>
    ''' The snow inputs are open only with snow; the reset that checks Radio積雪無 (mh.FileNew.vb) leaves
    ''' them disabled.
    ''' </summary>
    Private Sub Radio積雪_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio積雪有.CheckedChanged, Radio積雪無.CheckedChanged
        ' This has no exit for the unchecked radio, so it runs for both events of a switch. Both
        ' runs set the same state.
        ma.mh.GaiyoSetteiCHK = True
        If Radio積雪有.Checked = True Then
            Radio積雪有.BackColor = Color.FromArgb(192, 255, 255)
            Radio積雪無.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio積雪無.Checked = True Then
            Radio積雪有.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio積雪無.BackColor = Color.FromArgb(192, 255, 255)
        End If
        ' Checking Radio積雪無 from code, as several handlers here do, comes through this path and
        ' disables all these snow fields and buttons.
        Text屋根仕上重量15.Enabled = Radio積雪有.Checked
        Text屋根仕上重量35.Enabled = Radio積雪有.Checked
        Button屋根積雪計算1.Enabled = Radio積雪有.Checked
        Button屋根積雪計算3.Enabled = Radio積雪有.Checked
        Textバル積雪荷重1.Enabled = Radio積雪有.Checked
        Textバル積雪荷重2.Enabled = Radio積雪有.Checked
        Buttonバル積雪計算1.Enabled = Radio積雪有.Checked
        Buttonバル積雪計算2.Enabled = Radio積雪有.Checked
    End Sub

    ''' <summary>
    ''' Snow load per unit area from Text積雪厚 (m) and Text積雪単位荷重, worked out as
    ''' Button積雪状態計算 and Button簡屋根面積複写 do (depth × unit load × 0.35, up to 0.01), into the
    ''' snow field of the button's roof or balcony.
    ''' </summary>
    Private Sub Button屋根積雪計算_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button屋根積雪計算1.Click, Button屋根積雪計算3.Click, Buttonバル積雪計算1.Click, Buttonバル積雪計算2.Click
        ' Worked example: depth 1.25 and unit load 20 give 8.75. Times 10 that is 87.5, plus 0.9
        ' is 88.4, Fix gives 88, and /100 gives 0.88. Adding 0.9 before Fix rounds up any
        ' remainder of at least 0.1 of the last step.
        Dim snowLoad As Single = Fix(Val(Text積雪厚.Text) * Val(Text積雪単位荷重.Text) * 0.35 * 10 + 0.9) / 100
        ' The sender picks the target field. Anything not matched above is taken as Buttonバル積雪計算2,
        ' the only other button wired to this handler.
        If sender Is Button屋根積雪計算1 Then
            Text屋根仕上重量15.Text = Format(snowLoad, ma.ml.kfa)
        ElseIf sender Is Button屋根積雪計算3 Then
            Text屋根仕上重量35.Text = Format(snowLoad, ma.ml.kfa)
        ElseIf sender Is Buttonバル積雪計算1 Then
            Textバル積雪荷重1.Text = Format(snowLoad, ma.ml.kfa)
        Else
            Textバル積雪荷重2.Text = Format(snowLoad, ma.ml.kfa)
        End If
    End Sub

    ''' <summary>
    ''' Only highlights the chosen eccentricity radio. No value is stored here beyond the shared
    ''' changed flag.
    ''' </summary>
    Private Sub Radio偏心_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio偏心１５.CheckedChanged, Radio偏心３０.CheckedChanged
        ma.mh.GaiyoSetteiCHK = True
        If Radio偏心３０.Checked = True Then
            Radio偏心３０.BackColor = Color.FromArgb(192, 255, 255)
            Radio偏心１５.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio偏心１５.Checked = True Then
            Radio偏心３０.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio偏心１５.BackColor = Color.FromArgb(192, 255, 255)
        End If
    End Sub

    ''' <summary>
    ''' The two panels are shown one at a time, so only the inputs of the chosen area method are
    ''' visible.
    ''' </summary>
    Private Sub Radio見付面積_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio精算面積.CheckedChanged, Radio簡易計算.CheckedChanged
        ma.mh.GaiyoSetteiCHK = True
        If Radio簡易計算.Checked = True Then
            Radio簡易計算.BackColor = Color.FromArgb(192, 255, 255)
            Radio精算面積.BackColor = Color.FromKnownColor(KnownColor.Control)
            Panel簡易見付面積.Visible = True
            Panel精算見付面積.Visible = False
        ElseIf Radio精算面積.Checked = True Then
            Radio簡易計算.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio精算面積.BackColor = Color.FromArgb(192, 255, 255)
            Panel簡易見付面積.Visible = False
            Panel精算見付面積.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Sets the caption of TabPage6 from ma.ml.njb or ma.ml.njc to match the framing method. The
    ''' caption runs on every event, while the counter below runs KiteiTabPage7 once per switch.
    ''' </summary>
    Private Sub Radio工法_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio枠組壁工法.CheckedChanged, Radio軸組工法.CheckedChanged
        If Radio軸組工法.Checked = True Then
            Radio軸組工法.BackColor = Color.FromArgb(192, 255, 255)
            Radio枠組壁工法.BackColor = Color.FromKnownColor(KnownColor.Control)
            TabPage6.Text = ma.ml.njb
        ElseIf Radio枠組壁工法.Checked = True Then
            Radio軸組工法.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio枠組壁工法.BackColor = Color.FromArgb(192, 255, 255)
            TabPage6.Text = ma.ml.njc
        End If

        clickCount = clickCount + 1
        If clickCount = 1 Then
            ma.mh.GaiyoSetteiCHK = True
            KiteiTabPage7()
        Else
            clickCount = 0
        End If
    End Sub


    ''' <summary>
    ''' Applies the tab, group and layout state that follows from the framing method together with
    ''' ma.mh.KeisanHoho (11 or 12) and the weight choice. It runs only from the framing handler
    ''' shown here, after the radios have been updated.
    ''' </summary>
    Private Sub KiteiTabPage7()
        If Radio枠組壁工法.Checked Then
            If ma.mh.KeisanHoho = 11 Then
                If ma.mh.建物重量選択Chk Then

                End If
                ' Tab visibility goes through MainTabPageSwitcher by index, not through the TabPage
                ' controls.
                MainTabPageSwitcher.ChangeTabPageVisible(7, False)
                Group多雪区域.Enabled = True
            ElseIf ma.mh.KeisanHoho = 12 Then
                ' Choice 2 is not kept here. Checking Radio建物重量3, if it was not checked already,
                ' runs Radio建物重量_CheckedChanged, which sets 建物重量選択3Chk to 1 and greys both weight
                ' buttons.
                If ma.mh.建物重量選択3Chk = 1 Then
                    MainTabPageSwitcher.ChangeTabPageVisible(7, True)
                ElseIf ma.mh.建物重量選択3Chk = 2 Then
                    Radio計算方法12.Checked = True
                    Radio建物重量3.Checked = True
                ElseIf ma.mh.建物重量選択3Chk = 3 Then
                    MainTabPageSwitcher.ChangeTabPageVisible(7, False)
                End If
                ' In method 12 these options and tabs 4 to 6 are turned off. Nothing in this
                ' branch turns them back on; the method 11 branch below re-enables only 負担, and
                ' the other two only when a grade is above 1.
                RadioButton負担.Enabled = False
                RadioButton床剛性.Enabled = False
                RadioButton耐力壁線.Enabled = False
                ToolStripＲ階.Enabled = False
                MainTabPageSwitcher.ChangeTabPageVisible(4, False)
                MainTabPageSwitcher.ChangeTabPageVisible(5, False)
                MainTabPageSwitcher.ChangeTabPageVisible(6, False)
                GroupBox117.Visible = False

                Group柱負担1.Visible = True
                Group柱負担2.Visible = True
                Group柱負担3.Visible = False
                Group柱負担4.Visible = False
                ' The visible groups are stacked from the top. For example, with Group柱負担1.Top at
                ' 5, Group柱負担2 starts at 465 and the panel ends 15 below Group柱負担2.
                Group柱負担1.Height = 450
                Group柱負担2.Top = Group柱負担1.Top + Group柱負担1.Height + 10
                Panel制震太陽.Height = Group柱負担2.Top + Group柱負担2.Height + 15

                ' The snow area stays open only when both the seismic and the wind grade are 1.
                ' Otherwise checking Radio積雪無 runs Radio積雪_CheckedChanged and closes the snow
                ' inputs.
                If Radio耐震等級１.Checked And Radio耐風等級１.Checked Then
                    Group多雪区域.Enabled = True
                Else
                    Radio積雪無.Checked = True
                End If
            End If
            ' The quick-table weight choice is unavailable for this framing method and is enabled
            ' again in the other branch.
            Radio建物重量4.Enabled = False

            Label798.Text = ma.ml.pfa
            Label797.Text = ma.ml.pfa
            ' ClearZeroEarthquakeLabels is skipped during a load, so loaded values stay as they are.
            If isLoading = False Then ClearZeroEarthquakeLabels()

        Else
            ' Method 11 with the other framing method always resets to no snow. It enables 床剛性 and
            ' 耐力壁線 only when a seismic or wind grade is above 1; otherwise they keep their current
            ' state.
            If ma.mh.KeisanHoho = 11 Then
                If ma.mh.建物重量選択Chk Then

                End If
                Group多雪区域.Enabled = True
                Radio積雪無.Checked = True
                RadioButton負担.Enabled = True
                If ma.mh.TaiSinTokyu > 1 Or ma.mh.TaiHuTokyu > 1 Then
                    RadioButton床剛性.Enabled = True
                    RadioButton耐力壁線.Enabled = True
                End If
                Group柱負担4.Visible = True
                Radio建物重量4.Enabled = True
                MainTabPageSwitcher.ChangeTabPageVisible(7, True)
            ElseIf ma.mh.KeisanHoho = 12 Then
                ' Choice 1 closes the snow area and greys its buttons. Choices 2 and 3 only hide
                ' tab 7, and the 方法2性能 check below still decides the snow area.
                If ma.mh.建物重量選択3Chk = 1 Then
                    Group多雪区域.Enabled = False
                    Button積雪単位荷重.Enabled = False
                    Button積雪状態呼出.Enabled = False
                    Button積雪単位荷重.ForeColor = Color.LightGray
                    Button積雪単位荷重.BackColor = Color.FromKnownColor(KnownColor.Control)
                    Button積雪状態呼出.ForeColor = Color.LightGray
                    Button積雪状態呼出.BackColor = Color.FromKnownColor(KnownColor.Control)
                    Radio積雪無.Checked = True
                    MainTabPageSwitcher.ChangeTabPageVisible(7, True)
                ElseIf ma.mh.建物重量選択3Chk = 2 Then
                    MainTabPageSwitcher.ChangeTabPageVisible(7, False)
                ElseIf ma.mh.建物重量選択3Chk = 3 Then
                    MainTabPageSwitcher.ChangeTabPageVisible(7, False)
                End If
                ' Either way Radio積雪無 ends up checked. The check box only decides whether the snow
                ' area can be reopened.
                If Check方法2性能.Checked Then
                    Group多雪区域.Enabled = True
                    Radio積雪無.Checked = True
                Else
                    Group多雪区域.Enabled = False
                    Button積雪単位荷重.Enabled = False
                    Button積雪状態呼出.Enabled = False
                    Button積雪単位荷重.ForeColor = Color.LightGray
                    Button積雪単位荷重.BackColor = Color.FromKnownColor(KnownColor.Control)
                    Button積雪状態呼出.ForeColor = Color.LightGray
                    Button積雪状態呼出.BackColor = Color.FromKnownColor(KnownColor.Control)
                    Radio積雪無.Checked = True
                End If
                Group柱負担1.Visible = True
                Group柱負担2.Visible = True
                Group柱負担3.Visible = True
                Group柱負担4.Visible = True
                ' All four groups are stacked with 10 pixels between them, and the panel grows to
                ' 15 below the last one, as in the framing branch but with the taller first group.
                Group柱負担1.Height = 740
                Group柱負担2.Top = Group柱負担1.Top + Group柱負担1.Height + 10
                Group柱負担3.Top = Group柱負担2.Top + Group柱負担2.Height + 10
                Group柱負担4.Top = Group柱負担3.Top + Group柱負担3.Height + 10
                Panel制震太陽.Height = Group柱負担4.Top + Group柱負担4.Height + 15
            End If
            GroupBox117.Visible = True
            Radio建物重量4.Enabled = True
            Label798.Text = ma.ml.pfb
            Label797.Text = ma.ml.pfb
        End If
    End Sub

    ''' <summary>
    ''' Stores the seismic grade and adjusts the snow controls. A user switch also reacts to
    ''' ma.mh.Beta水平荷重(69) matching ma.ml.mxc.
    ''' </summary>
    Private Sub Radio耐震等級_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio耐震等級３.CheckedChanged, Radio耐震等級２.CheckedChanged, Radio耐震等級１.CheckedChanged
        ma.mh.GaiyoSetteiCHK = True
        If isLoading = False Then
            ' The warning shows at most once per switch because of the shared clickCount. It is
            ' skipped entirely while loading.
            clickCount = clickCount + 1
            If clickCount = 1 Then
                If ma.mh.Beta水平荷重(69) = ma.ml.mxc Then
                    ma.mh.採用応力度表示Chk = True
                    If Check布基礎概算.Checked = False Then
                        MessageBox.Show(ma.ml.pey, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                End If
            Else
                clickCount = 0
            End If
        End If
        ' Grade 1 clears the 性能準耐力壁割合 check. With wind grade 1 as well it closes the snow area,
        ' the same rule the wind handler applies from its side.
        If Radio耐震等級１.Checked = True Then
            Check性能準耐力壁割合.Checked = False
            SetTaiSinTokyu1()
            If Radio耐風等級１.Checked = True Then
                Label17.Enabled = False
                Group多雪区域.Enabled = False
                Button積雪単位荷重.Enabled = False
                Button積雪状態呼出.Enabled = False
                Button積雪単位荷重.ForeColor = Color.LightGray
                Button積雪単位荷重.BackColor = Color.FromKnownColor(KnownColor.Control)
                Button積雪状態呼出.ForeColor = Color.LightGray
                Button積雪状態呼出.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radio積雪無.Checked = True
            End If
            ' Only a user edit resets entry 69 to ma.ml.kjj and clears 70 and 71. A load keeps
            ' them as stored.
            If isLoading = False Then
                If ma.mh.Beta水平荷重(69) = ma.ml.mxc Then
                    ma.mh.Beta水平荷重(69) = ma.ml.kjj
                    ma.mh.Beta水平荷重(70) = ""
                    ma.mh.Beta水平荷重(71) = ""
                End If
            End If

        ElseIf Radio耐震等級２.Checked = True Then
            ' Grades 2 and 3 keep entry 69 but clear 70 and 71. Under method 11 they reopen the
            ' snow buttons and reset the snow choice to none.
            SetTaiSinTokyu2()
            Label17.Enabled = True
            If isLoading = False Then
                If ma.mh.Beta水平荷重(69) = ma.ml.mxc Then
                    ma.mh.Beta水平荷重(70) = ""
                    ma.mh.Beta水平荷重(71) = ""
                End If
            End If
            If ma.mh.KeisanHoho = 11 Then
                Group多雪区域.Enabled = True
                Button積雪単位荷重.Enabled = True
                Button積雪状態呼出.Enabled = True
                Button積雪単位荷重.ForeColor = Color.Black
                Button積雪単位荷重.BackColor = Color.FromArgb(224, 224, 224)
                Button積雪状態呼出.ForeColor = Color.Black
                Button積雪状態呼出.BackColor = Color.FromArgb(224, 224, 224)
                Radio積雪無.Checked = True
            End If

        ElseIf Radio耐震等級３.Checked = True Then
            SetTaiSinTokyu3()
            Label17.Enabled = True
            If isLoading = False Then
                If ma.mh.Beta水平荷重(69) = ma.ml.mxc Then
                    ma.mh.Beta水平荷重(70) = ""
                    ma.mh.Beta水平荷重(71) = ""
                End If
            End If
            If ma.mh.KeisanHoho = 11 Then
                Group多雪区域.Enabled = True
                Button積雪単位荷重.Enabled = True
                Button積雪状態呼出.Enabled = True
                Button積雪単位荷重.ForeColor = Color.Black
                Button積雪単位荷重.BackColor = Color.FromArgb(224, 224, 224)
                Button積雪状態呼出.ForeColor = Color.Black
                Button積雪状態呼出.BackColor = Color.FromArgb(224, 224, 224)
                Radio積雪無.Checked = True

            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the seismic handler for the wind grade, using Beta水平荷重 entries 66 to 68 instead of
    ''' 69 to 71.
    ''' </summary>
    Private Sub Radio耐風等級_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio耐風等級２.CheckedChanged, Radio耐風等級１.CheckedChanged
        ma.mh.GaiyoSetteiCHK = True
        If isLoading = False Then
            clickCount = clickCount + 1
            If clickCount = 1 Then
                If ma.mh.Beta水平荷重(66) = ma.ml.mxc Then
                    ma.mh.採用応力度表示Chk = True
                    If Check布基礎概算.Checked = False Then
                        MessageBox.Show(ma.ml.pey, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                End If
            Else
                clickCount = 0
            End If
        End If
        If Radio耐風等級１.Checked = True Then
            SetTaiHuTokyu1()
            If Radio耐震等級１.Checked = True Then
                Label17.Enabled = False
                Group多雪区域.Enabled = False
                Button積雪単位荷重.Enabled = False
                Button積雪状態呼出.Enabled = False
                Button積雪単位荷重.ForeColor = Color.LightGray
                Button積雪単位荷重.BackColor = Color.FromKnownColor(KnownColor.Control)
                Button積雪状態呼出.ForeColor = Color.LightGray
                Button積雪状態呼出.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radio積雪無.Checked = True
            End If
            If isLoading = False Then
                If ma.mh.Beta水平荷重(66) = ma.ml.mxc Then
                    ma.mh.Beta水平荷重(66) = ma.ml.kjj
                    ma.mh.Beta水平荷重(67) = ""
                    ma.mh.Beta水平荷重(68) = ""
                End If
            End If
        ElseIf Radio耐風等級２.Checked = True Then
            ' On a user switch to grade 2, if ma.mh.KijunHusoku differs from the value read from
            ' KankyoSettei(353), the user is asked whether to adopt it. Only a Yes answer changes
            ' KijunHusoku.
            If isLoading = False Then
                windClickCount = windClickCount + 1
                If windClickCount = 1 Then
                    If ma.mh.KijunHusoku <> Val(ma.mh.KankyoSettei(353)) Then
                        If MessageBox.Show(ma.ml.pez, ma.ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                            ma.mh.KijunHusoku = Val(ma.mh.KankyoSettei(353))
                        End If
                    End If
                Else
                    windClickCount = 0
                End If
            End If
            ' SetTaiHuTokyu2 runs after the prompt, so it sees KijunHusoku as the user left it.
            SetTaiHuTokyu2()
            Label17.Enabled = True
            If isLoading = False Then
                If ma.mh.Beta水平荷重(66) = ma.ml.mxc Then
                    ma.mh.Beta水平荷重(67) = ""
                    ma.mh.Beta水平荷重(68) = ""
                End If
            End If
            If ma.mh.KeisanHoho = 11 Then
                Group多雪区域.Enabled = True
                Button積雪単位荷重.Enabled = True
                Button積雪状態呼出.Enabled = True
                Button積雪単位荷重.ForeColor = Color.Black
                Button積雪単位荷重.BackColor = Color.FromArgb(224, 224, 224)
                Button積雪状態呼出.ForeColor = Color.Black
                Button積雪状態呼出.BackColor = Color.FromArgb(224, 224, 224)
                Radio積雪無.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps the checked zone factor radio to ma.mh.WTiikiKeisu, for example Radio地域係数09 to 0.9.
    ''' </summary>
    Private Sub Radio地域係数_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio地域係数07.CheckedChanged, Radio地域係数08.CheckedChanged, Radio地域係数09.CheckedChanged, Radio地域係数10.CheckedChanged, Radio地域係数12.CheckedChanged
        ' With the group disabled nothing changes, neither colours nor WTiikiKeisu.
        If Group耐震地域係数.Enabled = False Then Exit Sub
        ma.mh.GaiyoSetteiCHK = True
        If Radio地域係数12.Checked = True Then
            Radio地域係数12.BackColor = Color.FromArgb(192, 255, 255)
            Radio地域係数10.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio地域係数09.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio地域係数08.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio地域係数07.BackColor = Color.FromKnownColor(KnownColor.Control)
            ma.mh.WTiikiKeisu = 1.2
        ElseIf Radio地域係数10.Checked = True Then
            Radio地域係数12.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio地域係数10.BackColor = Color.FromArgb(192, 255, 255)
            Radio地域係数09.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio地域係数08.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio地域係数07.BackColor = Color.FromKnownColor(KnownColor.Control)
            ma.mh.WTiikiKeisu = 1
        ElseIf Radio地域係数09.Checked = True Then
            Radio地域係数12.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio地域係数10.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio地域係数09.BackColor = Color.FromArgb(192, 255, 255)
            Radio地域係数08.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio地域係数07.BackColor = Color.FromKnownColor(KnownColor.Control)
            ma.mh.WTiikiKeisu = 0.9
        ElseIf Radio地域係数08.Checked = True Then
            Radio地域係数12.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio地域係数10.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio地域係数09.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio地域係数08.BackColor = Color.FromArgb(192, 255, 255)
            Radio地域係数07.BackColor = Color.FromKnownColor(KnownColor.Control)
            ma.mh.WTiikiKeisu = 0.8
        ElseIf Radio地域係数07.Checked = True Then
            Radio地域係数12.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio地域係数10.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio地域係数09.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio地域係数08.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio地域係数07.BackColor = Color.FromArgb(192, 255, 255)
            ma.mh.WTiikiKeisu = 0.7
        End If
    End Sub

    ''' <summary>
    ''' Stores the snow area, 1 for general and 2 for heavy, and adjusts the depth and roof radios.
    ''' </summary>
    Private Sub Radio積雪区域_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio積雪多雪.CheckedChanged, Radio積雪一般.CheckedChanged
        ma.mh.GaiyoSetteiCHK = True
        ' The four performance wall-amount labels are blanked on every change.
        ' Button性能表示壁量再計算_Click, called below in both branches, fills them again.
        Label性能屋根壁量１階.Text = ""
        Label性能屋根壁量２階.Text = ""
        Label性能積雪壁量１階.Text = ""
        Label性能積雪壁量２階.Text = ""

        ' WTasetuTiku is stored before the enabled check, so it follows the radio even when
        ' Group耐震積雪 is disabled.
        If Radio積雪一般.Checked = True Then
            ma.mh.WTasetuTiku = 1
        End If
        If Radio積雪多雪.Checked = True Then
            ma.mh.WTasetuTiku = 2
        End If
        If Group耐震積雪.Enabled = False Then Exit Sub
        If Radio積雪一般.Checked = True Then
            Radio積雪一般.BackColor = Color.FromArgb(192, 255, 255)
            Radio積雪多雪.BackColor = Color.FromKnownColor(KnownColor.Control)
            Group耐震最深積雪.Enabled = False
            ' Unchecking the depth radios runs Radio積雪深_CheckedChanged. With none checked it
            ' leaves WSekisetuHukasa as it was, and it stops early because Group耐震最深積雪 is now
            ' disabled. So the depth can be restored when heavy snow is chosen again.
            Radio積雪10.Checked = False
            Radio積雪15.Checked = False
            Radio積雪20.Checked = False
            Radio積雪10.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio積雪15.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio積雪20.BackColor = Color.FromKnownColor(KnownColor.Control)

            Group性能屋根.Enabled = False
            Radio性能軽い屋根.Checked = False
            Radio性能重い屋根.Checked = False
            Radio性能軽い屋根.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio性能重い屋根.BackColor = Color.FromKnownColor(KnownColor.Control)
            Call Button性能表示壁量再計算_Click(Nothing, EventArgs.Empty)
        ElseIf Radio積雪多雪.Checked = True Then
            Radio積雪一般.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio積雪多雪.BackColor = Color.FromArgb(192, 255, 255)
            Group耐震最深積雪.Enabled = True
            ' Only the values 1, 1.5 and 2 map to a radio. Any other WSekisetuHukasa leaves no
            ' depth checked.
            If ma.mh.WSekisetuHukasa = 1 Then Radio積雪10.Checked = True
            If ma.mh.WSekisetuHukasa = 1.5 Then Radio積雪15.Checked = True
            If ma.mh.WSekisetuHukasa = 2 Then Radio積雪20.Checked = True
            If Radio積雪10.Checked = True Then Radio積雪10.BackColor = Color.FromArgb(192, 255, 255)
            If Radio積雪15.Checked = True Then Radio積雪15.BackColor = Color.FromArgb(192, 255, 255)
            If Radio積雪20.Checked = True Then Radio積雪20.BackColor = Color.FromArgb(192, 255, 255)
            Group性能屋根.Enabled = True
            ' Heavy snow always starts from the light roof, whatever roof was chosen before.
            Radio性能軽い屋根.Checked = True
            If Radio性能軽い屋根.Checked = True Then Radio性能軽い屋根.BackColor = Color.FromArgb(192, 255, 255)
            ' Checking a depth radio above may already have run Sekisetubaiseki through
            ' Radio積雪深_CheckedChanged. Running it again gives the same values.
            Call Sekisetubaiseki()
        End If
    End Sub

    ''' <summary>
    ''' Stores the chosen depth in metres (1, 1.5 or 2) and, when the depth group is active, passes
    ''' it on to SaisinSekisetu and the snow factors.
    ''' </summary>
    Private Sub Radio積雪深_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio積雪20.CheckedChanged, Radio積雪15.CheckedChanged, Radio積雪10.CheckedChanged
        ma.mh.GaiyoSetteiCHK = True
        ' WSekisetuHukasa is recorded even with the groups disabled, but SaisinSekisetu is copied
        ' only past the two checks below.
        If Radio積雪10.Checked = True Then ma.mh.WSekisetuHukasa = 1
        If Radio積雪15.Checked = True Then ma.mh.WSekisetuHukasa = 1.5
        If Radio積雪20.Checked = True Then ma.mh.WSekisetuHukasa = 2
        If Group耐震積雪.Enabled = False Then Exit Sub
        If Group耐震最深積雪.Enabled = False Then Exit Sub
        If Radio積雪10.Checked = True Then
            Radio積雪10.BackColor = Color.FromArgb(192, 255, 255)
            Radio積雪15.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio積雪20.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio積雪15.Checked = True Then
            Radio積雪10.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio積雪15.BackColor = Color.FromArgb(192, 255, 255)
            Radio積雪20.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio積雪20.Checked = True Then
            Radio積雪10.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio積雪15.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio積雪20.BackColor = Color.FromArgb(192, 255, 255)
        End If
        ma.mh.SaisinSekisetu = ma.mh.WSekisetuHukasa
        Call Sekisetubaiseki()
    End Sub

    ''' <summary>
    ''' Heavy-snow area: the snow rows of JisinBairitu follow the chosen depth SaisinSekisetu with the
    ''' same factors the start-up fill uses (one metre adds 14 to 16), then the grade's wall amounts
    ''' are shown again, since the area handler cleared them.
    ''' </summary>
    Private Sub Sekisetubaiseki()
        ' Each row grows with depth over 1 m, and +0.9 before Fix rounds up. For example,
        ' SaisinSekisetu 1.5 gives 39 + 7 = 46 here, and 71 + 7.5 + 0.9 = 79.4, so 79 in column 7.
        ' At 1 m each entry is its base value.
        ma.mh.JisinBairitu(1, 0) = Fix(39 + 14 * (ma.mh.SaisinSekisetu - 1) + 0.9)
        ma.mh.JisinBairitu(1, 3) = Fix(67 + 14 * (ma.mh.SaisinSekisetu - 1) + 0.9)
        ma.mh.JisinBairitu(1, 4) = Fix(46 + 14 * (ma.mh.SaisinSekisetu - 1) + 0.9)
        ma.mh.JisinBairitu(1, 6) = Fix(95 + 14 * (ma.mh.SaisinSekisetu - 1) + 0.9)
        ma.mh.JisinBairitu(1, 7) = Fix(71 + 15 * (ma.mh.SaisinSekisetu - 1) + 0.9)
        ma.mh.JisinBairitu(1, 8) = Fix(52 + 16 * (ma.mh.SaisinSekisetu - 1) + 0.9)
        ' Shows the wall amounts again from the updated factors.
        Call Button性能表示壁量再計算_Click(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The light-roof radio needs no work here; Radio積雪区域_CheckedChanged sets its check and colour.
    ''' </summary>
    Private Sub Radio性能軽い屋根_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio性能軽い屋根.CheckedChanged

    End Sub
End Class
