' Handles the option controls of the main form: a nine-button group stores a number from 30 to 46
' in ma.mh and fills three labels, two smaller radio groups only repaint a highlight, a checkbox
' switches the 制震 inputs on or off, and a menu item locks the form and opens kankyo. Every option
' handler first sets ma.mh.GaiyoSetteiCHK to True. Highlighting follows one pattern: the checked
' button gets colour 192,255,255, its siblings return to the system Control colour, and this step
' is skipped while the enclosing group box is disabled.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves all nine buttons and ignores sender. It reads which button is checked at
    ''' the moment it runs, so the result is the same whichever button raised the event.
    ''' </summary>
    Private Sub Radio耐風基準30_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio耐風基準46.CheckedChanged, Radio耐風基準44.CheckedChanged, Radio耐風基準42.CheckedChanged, Radio耐風基準40.CheckedChanged, Radio耐風基準38.CheckedChanged, Radio耐風基準36.CheckedChanged, Radio耐風基準34.CheckedChanged, Radio耐風基準32.CheckedChanged, Radio耐風基準30.CheckedChanged

        ' Set on every event, including the one raised by the button that is losing its check.
        ma.mh.GaiyoSetteiCHK = True
        ' The chosen button's number (30, 32 and so on up to 46) goes into WKijunHusoku, and the
        ' three labels get the ma.ml members paired with that button. If no button is checked,
        ' nothing in this chain runs and the previous value is kept.
        If Radio耐風基準30.Checked = True Then
            ma.mh.WKijunHusoku = 30
            Label耐風壁量係数.Text = ma.ml.kny
            Label風圧力係数２階.Text = ma.ml.pea
            Label風圧力係数１階.Text = ma.ml.peb
        ElseIf Radio耐風基準32.Checked = True Then
            ma.mh.WKijunHusoku = 32
            Label耐風壁量係数.Text = ma.ml.knd
            Label風圧力係数２階.Text = ma.ml.pec
            Label風圧力係数１階.Text = ma.ml.ped
        ElseIf Radio耐風基準34.Checked = True Then
            ma.mh.WKijunHusoku = 34
            Label耐風壁量係数.Text = ma.ml.pee
            Label風圧力係数２階.Text = ma.ml.pef
            Label風圧力係数１階.Text = ma.ml.peg
        ElseIf Radio耐風基準36.Checked = True Then
            ma.mh.WKijunHusoku = 36
            Label耐風壁量係数.Text = ma.ml.peh
            Label風圧力係数２階.Text = ma.ml.nfw
            Label風圧力係数１階.Text = ma.ml.pei
        ElseIf Radio耐風基準38.Checked = True Then
            ma.mh.WKijunHusoku = 38
            Label耐風壁量係数.Text = ma.ml.pej
            Label風圧力係数２階.Text = ma.ml.pek
            Label風圧力係数１階.Text = ma.ml.pel
        ElseIf Radio耐風基準40.Checked = True Then
            ma.mh.WKijunHusoku = 40
            Label耐風壁量係数.Text = ma.ml.pem
            Label風圧力係数２階.Text = ma.ml.pen
            Label風圧力係数１階.Text = ma.ml.peo
        ElseIf Radio耐風基準42.Checked = True Then
            ma.mh.WKijunHusoku = 42
            Label耐風壁量係数.Text = ma.ml.pep
            Label風圧力係数２階.Text = ma.ml.peq
            Label風圧力係数１階.Text = ma.ml.per
        ElseIf Radio耐風基準44.Checked = True Then
            ma.mh.WKijunHusoku = 44
            Label耐風壁量係数.Text = ma.ml.pes
            Label風圧力係数２階.Text = ma.ml.pet
            Label風圧力係数１階.Text = ma.ml.peu
        ElseIf Radio耐風基準46.Checked = True Then
            ma.mh.WKijunHusoku = 46
            Label耐風壁量係数.Text = ma.ml.pev
            Label風圧力係数２階.Text = ma.ml.trg
            Label風圧力係数１階.Text = ma.ml.pew
        End If
        ' Copied after the branch, so both fields hold the same value on exit, even when no branch
        ' ran.
        ma.mh.KijunHusoku = ma.mh.WKijunHusoku

        ' Warns only when TaiHuTokyu is 2, element 17 of Beta水平荷重 reads through Val as a positive
        ' number, and that number differs from the new selection. Example: element 17 holds "34"
        ' and the user picks 38, so Val gives 34, 38 <> 34 and the block runs. Picking 34, or a
        ' non-numeric element that Val reads as 0, skips it.
        If ma.mh.TaiHuTokyu = 2 And Val(ma.mh.Beta水平荷重(17)) > 0 And ma.mh.WKijunHusoku <> Val(ma.mh.Beta水平荷重(17)) Then
            ' iin alternates across qualifying events. The first raises it to 1 and may show the
            ' message; the next raises it to 2 and is reset to 0 below. At most every other
            ' qualifying event therefore shows the message.
            iin += 1
            If iin = 1 Then
                ' The message also needs element 69 of Beta水平荷重 to equal ma.ml.mxc and Check布基礎概算
                ' to be unchecked. It shows ma.ml.pex with a single OK button, so the user is only
                ' told and the new value stays in place.
                If ma.mh.Beta水平荷重(69) = ma.ml.mxc Then
                    If Check布基礎概算.Checked = False Then MessageBox.Show(ma.ml.pex, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            Else
                ' Reached only on a qualifying event while iin is above 0. Events that fail the
                ' outer test leave iin untouched.
                iin = 0
            End If
        End If

        ' The values and labels above are already set, so a disabled group still records the
        ' selection. Only the highlight is skipped, and the colours stay as they were.
        If Group耐風基準風速.Enabled = False Then Exit Sub

        ' Exactly one button gets the highlight colour and the other eight are reset, so the old
        ' highlight is cleared whichever button held it.
        If Radio耐風基準30.Checked = True Then
            Radio耐風基準30.BackColor = Color.FromArgb(192, 255, 255)
            Radio耐風基準32.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準34.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準36.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準38.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準40.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準42.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準44.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準46.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio耐風基準32.Checked = True Then
            Radio耐風基準30.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準32.BackColor = Color.FromArgb(192, 255, 255)
            Radio耐風基準34.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準36.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準38.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準40.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準42.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準44.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準46.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio耐風基準34.Checked = True Then
            Radio耐風基準30.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準32.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準34.BackColor = Color.FromArgb(192, 255, 255)
            Radio耐風基準36.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準38.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準40.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準42.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準44.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準46.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio耐風基準36.Checked = True Then
            Radio耐風基準30.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準32.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準34.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準36.BackColor = Color.FromArgb(192, 255, 255)
            Radio耐風基準38.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準40.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準42.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準44.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準46.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio耐風基準38.Checked = True Then
            Radio耐風基準30.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準32.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準34.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準36.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準38.BackColor = Color.FromArgb(192, 255, 255)
            Radio耐風基準40.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準42.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準44.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準46.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio耐風基準40.Checked = True Then
            Radio耐風基準30.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準32.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準34.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準36.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準38.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準40.BackColor = Color.FromArgb(192, 255, 255)
            Radio耐風基準42.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準44.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準46.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio耐風基準42.Checked = True Then
            Radio耐風基準30.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準32.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準34.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準36.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準38.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準40.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準42.BackColor = Color.FromArgb(192, 255, 255)
            Radio耐風基準44.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準46.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio耐風基準44.Checked = True Then
            Radio耐風基準30.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準32.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準34.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準36.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準38.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準40.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準42.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準44.BackColor = Color.FromArgb(192, 255, 255)
            Radio耐風基準46.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio耐風基準46.Checked = True Then
            Radio耐風基準30.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準32.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準34.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準36.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準38.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準40.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準42.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準44.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐風基準46.BackColor = Color.FromArgb(192, 255, 255)
        End If

    End Sub
    ''' <summary>
    ''' A two-button group with the same highlight pattern. The state of these buttons is not stored
    ''' anywhere here.
    ''' </summary>
    Private Sub Radio準６１_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio準６２.CheckedChanged, Radio準６１.CheckedChanged

        ma.mh.GaiyoSetteiCHK = True

        ' The highlight needs both GroupBox46 and GroupBox47 enabled. The flag above is set even
        ' when either one is disabled.
        If GroupBox46.Enabled = False Then Exit Sub
        If GroupBox47.Enabled = False Then Exit Sub

        If Radio準６１.Checked = True Then
            Radio準６１.BackColor = Color.FromArgb(192, 255, 255)
            Radio準６２.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio準６２.Checked = True Then
            Radio準６１.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio準６２.BackColor = Color.FromArgb(192, 255, 255)
        End If
    End Sub
    ''' <summary>
    ''' A three-button group handled like the pair above, but gated on GroupBox46 and GroupBox48.
    ''' </summary>
    Private Sub Radio準６３_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio準６５.CheckedChanged, Radio準６４.CheckedChanged, Radio準６３.CheckedChanged

        ma.mh.GaiyoSetteiCHK = True

        ' Either disabled box stops the repaint, so the buttons keep whatever colours they had.
        If GroupBox46.Enabled = False Then Exit Sub
        If GroupBox48.Enabled = False Then Exit Sub

        If Radio準６３.Checked = True Then
            Radio準６３.BackColor = Color.FromArgb(192, 255, 255)
            Radio準６４.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio準６５.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio準６４.Checked = True Then
            Radio準６３.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio準６４.BackColor = Color.FromArgb(192, 255, 255)
            Radio準６５.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio準６５.Checked = True Then
            Radio準６３.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio準６４.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio準６５.BackColor = Color.FromArgb(192, 255, 255)
        End If
    End Sub
    ''' <summary>
    ''' Switches the name field, the two 壁量 fields, the two buttons and the five labels together, so
    ''' after this runs they all share the checkbox's state.
    ''' </summary>
    Private Sub Check制震使用_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check制震使用.CheckedChanged

        ma.mh.GaiyoSetteiCHK = True

        ' Enabling restores black text and a 224,224,224 button face. The text boxes stay empty if
        ' an earlier uncheck cleared them.
        If Check制震使用.Checked = True Then
            Text制震金具名.Enabled = True
            Text制震壁量１.Enabled = True
            Text制震壁量２.Enabled = True
            Button制震登録.Enabled = True
            Button制震読込.Enabled = True
            Button制震登録.ForeColor = Color.Black
            Button制震読込.ForeColor = Color.Black
            Button制震登録.BackColor = Color.FromArgb(224, 224, 224)
            Button制震読込.BackColor = Color.FromArgb(224, 224, 224)
            Label制震01.Enabled = True
            Label制震02.Enabled = True
            Label制震03.Enabled = True
            Label制震04.Enabled = True
            Label制震05.Enabled = True
        Else
            Text制震金具名.Enabled = False
            Text制震壁量１.Enabled = False
            Text制震壁量２.Enabled = False
            ' Unchecking erases the three text boxes, so checking the box again does not bring
            ' back the earlier entries.
            Text制震金具名.Text = ""
            Text制震壁量１.Text = ""
            Text制震壁量２.Text = ""
            Button制震登録.Enabled = False
            Button制震読込.Enabled = False
            ' The buttons are greyed by colour as well as by Enabled, and their face returns to
            ' the Control colour that the checked branch replaced.
            Button制震登録.ForeColor = Color.LightGray
            Button制震読込.ForeColor = Color.LightGray
            Button制震登録.BackColor = Color.FromKnownColor(KnownColor.Control)
            Button制震読込.BackColor = Color.FromKnownColor(KnownColor.Control)
            Label制震01.Enabled = False
            Label制震02.Enabled = False
            Label制震03.Enabled = False
            Label制震04.Enabled = False
            Label制震05.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Locks the main form before opening kankyo. Every top-level menu is disabled, including the
    ''' one that raised this click, and then the panels, group boxes, toolbar, main_bord and tab
    ''' control are disabled too.
    ''' </summary>
    Private Sub Kankyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 環境設定ToolStripMenuItem.Click
        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        編集ToolStripMenuItem.Enabled = False
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        ' DoEvents lets pending window messages run before the rest of the form is locked, such as
        ' repaints of the menu items just disabled.
        Application.DoEvents()
        Panel入力状態.Enabled = False
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        ToolStrip1.Enabled = False
        Panel座標面積.Enabled = False
        main_bord.Enabled = False
        TabControl1.Enabled = False
        ' Set to True before the form is shown, and nothing in this method sets it back.
        ma.mh.KankyoChk = True
        ' Show returns at once without waiting, so this method ends with the main form still
        ' locked. Nothing here enables those controls again.
        My.Forms.kankyo.Show()
    End Sub

End Class
