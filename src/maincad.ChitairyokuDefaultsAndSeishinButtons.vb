' Menu and button handlers on the main form that read and write settings held in the shared arrays
' under ma.mh. One path resets ChitairyokuKankyo to fixed defaults and writes it, with
' ChitairyokuSiyo, to a binary file in KihonFolder. Another moves three 制震 entries between text
' boxes and KankyoSettei, and writes the whole array when saving. The rest copy stored heights and
' materials into the form, or disable the menus and panels before showing a secondary form without
' waiting for it. The final handlers save to the folder chosen from the clicked menu item and
' close the form.
Imports System.IO

Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Cleared after each folder save, together with the HozonTime reset.
    ''' </summary>
    Private AutoSaveRunning As Boolean
    ''' <summary>
    ''' Holds the value read from the clicked folder menu item's property (the one named by
    ''' ma.ml.kff), stored before savefileALL runs.
    ''' </summary>
    Private SaveFolderKind As Integer
    Private Sub 建物重量環境設定削除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 建物重量環境設定削除ToolStripMenuItem.Click
        SaveDefaultChitairyokuKankyo()
    End Sub
    ''' <summary>
    ''' Overwrites only the indices assigned below, so gaps such as 4–9, 28–29 or 33–39 keep
    ''' whatever they held before. It then writes ChitairyokuKankyo followed by ChitairyokuSiyo as
    ''' one binary file, so anything reading the file must read the two arrays in that same order.
    ''' </summary>
    Private Sub SaveDefaultChitairyokuKankyo()
        ma.mh.ChitairyokuKankyo(1) = 3.0#
        ma.mh.ChitairyokuKankyo(2) = 2.9#
        ma.mh.ChitairyokuKankyo(3) = 2.85

        ma.mh.ChitairyokuKankyo(10) = 0.2#
        ma.mh.ChitairyokuKankyo(11) = 0.2#
        ma.mh.ChitairyokuKankyo(12) = 0.15
        ma.mh.ChitairyokuKankyo(13) = 0.4#
        ma.mh.ChitairyokuKankyo(14) = 0.2#
        ma.mh.ChitairyokuKankyo(15) = 0.15
        ma.mh.ChitairyokuKankyo(16) = 0.64#
        ma.mh.ChitairyokuKankyo(17) = 0.2#
        ma.mh.ChitairyokuKankyo(18) = 0.15
        ma.mh.ChitairyokuKankyo(19) = 0.98#
        ma.mh.ChitairyokuKankyo(20) = 0.25#
        ma.mh.ChitairyokuKankyo(21) = 0.15
        ma.mh.ChitairyokuKankyo(22) = 0.0#
        ma.mh.ChitairyokuKankyo(23) = 0.0#
        ma.mh.ChitairyokuKankyo(24) = 0.1#
        ma.mh.ChitairyokuKankyo(25) = 0.07
        ma.mh.ChitairyokuKankyo(26) = 0.2#
        ma.mh.ChitairyokuKankyo(27) = 0.4#

        ma.mh.ChitairyokuKankyo(30) = 0.32
        ma.mh.ChitairyokuKankyo(31) = 1.3#
        ma.mh.ChitairyokuKankyo(32) = 0.6#

        ma.mh.ChitairyokuKankyo(40) = 0.35
        ma.mh.ChitairyokuKankyo(41) = 0.1#
        ma.mh.ChitairyokuKankyo(42) = 0.15
        ma.mh.ChitairyokuKankyo(43) = 0.64#
        ma.mh.ChitairyokuKankyo(44) = 0.1#
        ma.mh.ChitairyokuKankyo(45) = 0.15
        ma.mh.ChitairyokuKankyo(46) = 0.85#
        ma.mh.ChitairyokuKankyo(47) = 0.0#
        ma.mh.ChitairyokuKankyo(48) = 0.15
        ma.mh.ChitairyokuKankyo(49) = 0.09#
        ma.mh.ChitairyokuKankyo(50) = 0.1#
        ma.mh.ChitairyokuKankyo(51) = 0.1#
        ma.mh.ChitairyokuKankyo(52) = 0.15
        ma.mh.ChitairyokuKankyo(53) = 0.85#
        ma.mh.ChitairyokuKankyo(54) = 0.0#
        ma.mh.ChitairyokuKankyo(55) = 0.15
        ma.mh.ChitairyokuKankyo(56) = 0.6#

        ma.mh.ChitairyokuKankyo(60) = 0.15
        ma.mh.ChitairyokuKankyo(61) = 0.17
        ma.mh.ChitairyokuKankyo(62) = 0.15
        ma.mh.ChitairyokuKankyo(63) = 0.34
        ma.mh.ChitairyokuKankyo(64) = 0.17
        ma.mh.ChitairyokuKankyo(65) = 0.1#
        ma.mh.ChitairyokuKankyo(66) = 1.3#
        ma.mh.ChitairyokuKankyo(67) = 0.6#

        ma.mh.ChitairyokuKankyo(70) = 0.57
        ma.mh.ChitairyokuKankyo(71) = 1.3#
        ma.mh.ChitairyokuKankyo(72) = 0.6#
        ma.mh.ChitairyokuKankyo(73) = 0.1#

        ma.mh.ChitairyokuKankyo(80) = 0.15
        ma.mh.ChitairyokuKankyo(81) = 0.4#
        ma.mh.ChitairyokuKankyo(82) = 0.15
        ma.mh.ChitairyokuKankyo(83) = 0.35
        ma.mh.ChitairyokuKankyo(84) = 0.15
        ma.mh.ChitairyokuKankyo(85) = 24.0#
        ma.mh.ChitairyokuKankyo(86) = 0.3#
        ma.mh.ChitairyokuKankyo(87) = 0.25#

        ma.mh.ChitairyokuKankyo(90) = 0.15
        ma.mh.ChitairyokuKankyo(91) = 0.4#
        ma.mh.ChitairyokuKankyo(92) = 0.25#
        ma.mh.ChitairyokuKankyo(93) = 0.5#
        ma.mh.ChitairyokuKankyo(94) = 24.0#
        ma.mh.ChitairyokuKankyo(95) = 20.0#
        ma.mh.ChitairyokuKankyo(96) = 3.94
        ma.mh.ChitairyokuKankyo(97) = 20.0#
        ma.mh.ChitairyokuKankyo(98) = 15.0#
        ma.mh.ChitairyokuKankyo(99) = 10.0#


        ' ChitairyokuSiyo takes only these two entries before the write, so the file always holds
        ' these values alongside the defaults.
        ma.mh.ChitairyokuSiyo(1) = ma.ml.trf
        ma.mh.ChitairyokuSiyo(2) = ma.ml.µш

        ' Binary mode does not truncate an existing file, so the old file is removed first;
        ' otherwise a shorter write would leave stale trailing bytes after the new arrays.
        If Dir(ma.mh.KihonFolder & ma.ml.nhb) <> "" Then
            File.Delete(ma.mh.KihonFolder & ma.ml.nhb)
        End If

        ' FreeFile returns an unused file number; FilePut writes each array element in order with
        ' no separator.
        iqa = FreeFile()
        FileOpen(iqa, ma.mh.KihonFolder & ma.ml.nhb, OpenMode.Binary, OpenAccess.Write)
        FilePut(iqa, ma.mh.ChitairyokuKankyo)
        FilePut(iqa, ma.mh.ChitairyokuSiyo)
        FileClose(iqa)
    End Sub

    Private Sub tgd()

    End Sub

    Private Sub tge()
        If ma.mh.WTaiSinTokyu = 2 Then
            If Radio積雪10.Checked Then
            ElseIf Radio積雪15.Checked Then
            ElseIf Radio積雪20.Checked Then
            End If
        ElseIf ma.mh.WTaiSinTokyu = 3 Then
            If Radio積雪10.Checked Then
            ElseIf Radio積雪15.Checked Then
            ElseIf Radio積雪20.Checked Then
            End If
        End If

    End Sub

    ''' <summary>
    ''' Refuses to load only when all three stored slots are blank or zero; otherwise it asks for
    ''' confirmation, defaulting to Yes.
    ''' </summary>
    Private Sub Button制震読込_Click(sender As System.Object, e As System.EventArgs) Handles Button制震読込.Click

        ' Val turns blank or non-numeric text into 0, so a stored "abc" in 361 counts as zero
        ' here. And evaluates every operand, not just the first.
        If ma.mh.KankyoSettei(360) = "" And Val(ma.mh.KankyoSettei(361)) = 0 And Val(ma.mh.KankyoSettei(362)) = 0 Then
            MessageBox.Show(ma.ml.µч, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If MessageBox.Show(ma.ml.µц, ma.ml.kfm, MessageBoxButtons.YesNo,
         MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then
            Exit Sub
        End If
        Text制震金具名.Text = ma.mh.KankyoSettei(360)
        ' The stored wall amounts are shown through the ma.ml.җ format pattern. The name in 360 is
        ' copied as is.
        Text制震壁量１.Text = Format(Val(ma.mh.KankyoSettei(361)), ma.ml.җ)
        Text制震壁量２.Text = Format(Val(ma.mh.KankyoSettei(362)), ma.ml.җ)
    End Sub

    ''' <summary>
    ''' Stores the three 制震 text boxes into KankyoSettei 360–362 and rewrites the file with the
    ''' entire KankyoSettei array. Any other pending changes in that array are therefore saved too.
    ''' </summary>
    Private Sub Button制震登録_Click(sender As System.Object, e As System.EventArgs) Handles Button制震登録.Click
        Dim fpath As String = ""

        Dim fName As String = ""

        ' Saving is refused only when all three boxes are empty; a single filled box is enough to
        ' proceed.
        If Text制震金具名.Text = "" And Text制震壁量１.Text = "" And Text制震壁量２.Text = "" Then
            MessageBox.Show(ma.ml.µу, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Button2 makes No the default answer, so pressing Enter cancels the save.
        If MessageBox.Show(ma.ml.µф, ma.ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
            Exit Sub
        End If
        ma.mh.KankyoSettei(360) = Text制震金具名.Text

        ' The raw text is stored unformatted; the load handler applies Val and the format pattern
        ' when reading it back.
        ma.mh.KankyoSettei(361) = Text制震壁量１.Text
        ma.mh.KankyoSettei(362) = Text制震壁量２.Text

        fName = ma.mh.KihonFolder & ma.ml.µЭ

        fpath = Dir(fName)

        ' Both branches remove the existing file so the Binary-mode write starts from an empty
        ' file.
        If fpath <> "" Then
            If ma.mh.FozonHenkoChk2 Then
                File.Delete(fName)
            Else
                Kill(fName)
            End If

        End If

        iqa = FreeFile()
        FileOpen(iqa, fName, OpenMode.Binary, OpenAccess.Write)

        FilePut(iqa, ma.mh.KankyoSettei)
        FileClose(iqa)

    End Sub

    ''' <summary>
    ''' After confirmation, copies stored slots 310–326 into the height text boxes and 330–339 into
    ''' five material/multiplier pairs. It then sets the radio buttons from slot 340 and highlights
    ''' the chosen ones.
    ''' </summary>
    Private Sub Button準耐壁環境_Click(sender As System.Object, e As System.EventArgs) Handles Button準耐壁環境.Click
        If MessageBox.Show(ma.ml.µт, ma.ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then
            Exit Sub
        End If
        ' Set before any field is copied, so the flag is raised even if a later assignment fails.
        ma.mh.GaiyoSetteiCHK = True

        ' Val keeps only a leading number, which is then shown as text: a stored "2.8m" becomes
        ' "2.8" and a blank slot becomes "0".
        Text階高平家.Text = Val(ma.mh.KankyoSettei(310))
        Text階高１階.Text = Val(ma.mh.KankyoSettei(311))
        Text階高２階.Text = Val(ma.mh.KankyoSettei(312))
        Text横架平家.Text = Val(ma.mh.KankyoSettei(315))
        Text横架１階.Text = Val(ma.mh.KankyoSettei(316))
        Text横架２階.Text = Val(ma.mh.KankyoSettei(317))
        Text天井平家.Text = Val(ma.mh.KankyoSettei(320))
        Text天井１階.Text = Val(ma.mh.KankyoSettei(321))
        Text天井２階.Text = Val(ma.mh.KankyoSettei(322))
        Text掃出高.Text = Val(ma.mh.KankyoSettei(323))
        Text腰窓大.Text = Val(ma.mh.KankyoSettei(324))
        Text腰窓中.Text = Val(ma.mh.KankyoSettei(325))
        Text小窓高.Text = Val(ma.mh.KankyoSettei(326))

        ' Even slots 330–338 hold material text copied verbatim; the following odd slot holds its
        ' multiplier, shown through the ma.ml.җ pattern.
        Text準１材質.Text = ma.mh.KankyoSettei(330)
        Text準１倍率.Text = Format(Val(ma.mh.KankyoSettei(331)), ma.ml.җ)
        Text準２材質.Text = ma.mh.KankyoSettei(332)
        Text準２倍率.Text = Format(Val(ma.mh.KankyoSettei(333)), ma.ml.җ)
        Text準３材質.Text = ma.mh.KankyoSettei(334)
        Text準３倍率.Text = Format(Val(ma.mh.KankyoSettei(335)), ma.ml.җ)
        Text準４材質.Text = ma.mh.KankyoSettei(336)
        Text準４倍率.Text = Format(Val(ma.mh.KankyoSettei(337)), ma.ml.җ)
        Text準５材質.Text = ma.mh.KankyoSettei(338)
        Text準５倍率.Text = Format(Val(ma.mh.KankyoSettei(339)), ma.ml.җ)

        ' The first character of slot 340 chooses between Radio準６１ and ６２, and its last character
        ' chooses among ６３–６５. A one-character value drives both choices. An unmatched character
        ' leaves the existing checks untouched.
        If Strings.Left(ma.mh.KankyoSettei(340), 1) = ma.ml.Γ() Then
            Radio準６１.Checked = True
            Radio準６２.Checked = False
        ElseIf Strings.Left(ma.mh.KankyoSettei(340), 1) = ma.ml.Α() Then
            Radio準６１.Checked = False
            Radio準６２.Checked = True
        End If


        If Strings.Right(ma.mh.KankyoSettei(340), 1) = ma.ml.Λ() Then
            Radio準６３.Checked = True
            Radio準６４.Checked = False
            Radio準６５.Checked = False


        ElseIf Strings.Right(ma.mh.KankyoSettei(340), 1) = ma.ml.Ι() Then
            Radio準６３.Checked = False
            Radio準６４.Checked = True
            Radio準６５.Checked = False

        ElseIf Strings.Right(ma.mh.KankyoSettei(340), 1) = ma.ml.τ() Then
            Radio準６３.Checked = False
            Radio準６４.Checked = False
            Radio準６５.Checked = True

        End If
        ' Colours follow the final Checked state, so the existing selection is highlighted even
        ' when slot 340 matched nothing.
        If Radio準６１.Checked = True Then
            Radio準６１.BackColor = Color.FromArgb(192, 255, 255)
            Radio準６２.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio準６２.Checked = True Then
            Radio準６１.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio準６２.BackColor = Color.FromArgb(192, 255, 255)
        End If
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

    Private Sub 金物数量一覧ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 金物数量一覧ToolStripMenuItem.Click


        ' The list opens only after SetugoKekkaKeisanCHK is True; otherwise the click does
        ' nothing.
        If ma.mh.SetugoKekkaKeisanCHK = False Then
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
        ' DoEvents lets the disabled menus repaint before the panels are disabled and the form is
        ' opened.
        Application.DoEvents()

        Panel入力状態.Enabled = False
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        ToolStrip1.Enabled = False
        Panel座標面積.Enabled = False
        main_bord.Enabled = False
        ma.mh.KankyoChk = False


        ' Show is non-modal, so this handler returns at once while the main form's controls stay
        ' disabled.
        kankyo.Show()

    End Sub

    Private Sub Button接合金物一覧_Click(sender As System.Object, e As System.EventArgs) Handles Button接合金物一覧.Click

        ' Blocked with a warning while HozonCHK or ベタ基礎登録Chk is set; the later guards then check
        ' the file name and 体験版Chk, and 枠組壁工法 exits silently.
        If ma.mh.HozonCHK Or ma.mh.ベタ基礎登録Chk = True Then
            MessageBox.Show(ma.ml.µн, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The empty Then branch means a match passes. FileName must equal one of thirteen ma.ml
        ' values, or the handler warns and exits.
        If ma.mh.FileName = ma.ml.npf Or ma.mh.FileName = ma.ml.npg Or ma.mh.FileName = ma.ml.tqu Or
         ma.mh.FileName = ma.ml.nph Or ma.mh.FileName = ma.ml.npi Or ma.mh.FileName = ma.ml.npj Or
         ma.mh.FileName = ma.ml.npk Or ma.mh.FileName = ma.ml.npl Or ma.mh.FileName = ma.ml.npm Or
         ma.mh.FileName = ma.ml.npn Or ma.mh.FileName = ma.ml.npo Or ma.mh.FileName = ma.ml.npp Or
            ma.mh.FileName = ma.ml.npq Then

        Else
            MessageBox.Show(ma.ml.µо, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If


        If ma.mh.体験版Chk = False Then

            MessageBox.Show(ma.ml.µп, ma.ml.µр, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If Radio枠組壁工法.Checked = True Then Exit Sub

        Dim ik As Integer

        ' Rows of SinData start at 1. The first row with column 0 = 2 and column 7 = 2 supplies
        ' YTori from column 9, and a later loop does the same for XTori with column 0 = 1. If
        ' SinCount is 0 or either search finds nothing, control reaches jp2 and the message.
        For ik = 1 To ma.mh.SinCount
            If ma.mh.SinData(ik, 0) = 2 And ma.mh.SinData(ik, 7) = 2 Then
                ma.mh.YTori = ma.mh.SinData(ik, 9)
                GoTo jp1
            End If
        Next
        GoTo jp2

jp1:
        For ik = 1 To ma.mh.SinCount
            If ma.mh.SinData(ik, 0) = 1 And ma.mh.SinData(ik, 7) = 2 Then
                ma.mh.XTori = ma.mh.SinData(ik, 9)
                GoTo jp3
            End If
        Next


jp2:
        MessageBox.Show(ma.ml.µС, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Exit Sub

jp3:

        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        編集ToolStripMenuItem.Enabled = False
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False


        ' tca runs after the menus are disabled; DoEvents then repaints before the rest of the
        ' form is locked.
        tca()

        Application.DoEvents()

        Panel入力状態.Enabled = False
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        Panel上下階枠.Enabled = False
        Button接合金物一覧.Enabled = False

        ToolStrip1.Enabled = False
        Panel座標面積.Enabled = False
        main_bord.Enabled = False
        TabControl1.Enabled = False
        ma.mh.DXF_HyojiChk = False

        tet()

        ToolStrip概要.Checked = False
        ToolStrip１階.Checked = False
        ToolStrip２階.Checked = False
        ToolStrip３階.Checked = False
        ToolStrip計算結果.Checked = False
        ToolStripＸ方向軸組.Checked = False
        ToolStripＹ方向軸組.Checked = False
        ToolStrip斜め軸組.Checked = False

        ' Resets the result-form state and clears the calculation flag before SetugoKekka is
        ' shown.
        ma.mh.KekkaFormChk = 0

        ma.mh.SetugoKekkaKeisanCHK = False


        ' Because the flag was just cleared, the progress panel is shown and reset to 0 on every
        ' run.
        If ma.mh.SetugoKekkaKeisanCHK = False Then
            Panel進捗.Visible = True
            Label進捗.Text = ma.ml.µс
            ProgressBar進捗.Value = 0
            Application.DoEvents()

        End If

        SetugoKekka.Show()


    End Sub

    ''' <summary>
    ''' Shared by both folder menu items. The late-bound CallByName reads the sender's property
    ''' named by ma.ml.kff, and the value 1 or 2 picks the message. Any other value shows no message
    ''' but still saves.
    ''' </summary>
    Private Sub フォルダ確認１ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles フォルダ確認１ToolStripMenuItem.Click, フォルダ確認２ToolStripMenuItem.Click
        Dim folderNo As Object

        folderNo = CallByName(sender, ma.ml.kff, CallType.Get)
        If folderNo = 1 Then
            MessageBox.Show(ma.ml.µл, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf folderNo = 2 Then
            MessageBox.Show(ma.ml.µм, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' CInt raises an error if the property value cannot be converted to an integer.
        SaveFolderKind = CInt(CallByName(sender, ma.ml.kff, CallType.Get))
        ' The timer stays off while savefileALL runs and is turned back on only when automatic saving is
        ' enabled; HozonTime restarts from 0 either way.
        Timer2.Enabled = False

        savefileALL()

        If ma.mh.JidoHozonChk = True Then
            Timer2.Enabled = True
        Else
            Timer2.Enabled = False
        End If
        AutoSaveRunning = False
        ma.mh.HozonTime = 0

        ' Returns focus to the design panel after saving.
        Panel設計概要.Select()

    End Sub

    ''' <summary>
    ''' Close raises the form's closing events rather than ending the application directly.
    ''' </summary>
    Private Sub 終了ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 終了ToolStripMenuItem.Click
        Close()

    End Sub

End Class
