' Handles settings and menu actions on the main form. The settings button copies the form's input
' controls into ma.mh fields and switches the screen to the two-button X/Y frame view. Two folder
' menu items swap ma.mh.DATADRIVE and ma.mh.TaihiDRIVE and write the settings file straight away.
' After a folder change or an auto-open, Timer2 is stopped and restarted only if JidoHozonChk is
' set, and TimerStart and HozonTime are reset so the save count starts over. Other handlers clear
' the DxfDataX/DxfDataY tables, write the project fields to a text file, highlight one opening
' radio button and map brace radio buttons to a code.
Imports System.IO

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True only while ma.mh.FileNew runs from the auto-open handler below; it is False at every
    ''' other moment in this file.
    ''' </summary>
    Dim Shokika As Boolean
    ''' <summary>
    ''' Set False, together with ma.mh.HozonTime = 0, after each folder change and after an
    ''' auto-open.
    ''' </summary>
    Dim TimerStart As Boolean
    ''' <summary>
    ''' Holds the file number from FreeFile while KojiJohoHozon writes its file, from FileOpen to
    ''' FileClose.
    ''' </summary>
    Dim FileNo19 As Integer

    Private Sub Check考慮無床面有_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check考慮無床面有.CheckedChanged
        ' Checking the box is refused when Label地震１階 reads zero. Val also gives 0 for empty or
        ' non-numeric text. The message shown depends on KeisanHoho and the weight selection: 11
        ' with 建物重量選択Chk True or False, or 12 with 建物重量選択3Chk 1 or 2. For 12 with selection 3, or
        ' any other KeisanHoho such as 10, no message appears but the box is still cleared.
        If Val(Label地震１階.Text) = 0 And Check考慮無床面有.Checked = True Then
            If ma.mh.KeisanHoho = 11 And ma.mh.建物重量選択Chk = True Then
                MessageBox.Show(ma.ml.ohr(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            ElseIf ma.mh.KeisanHoho = 11 And ma.mh.建物重量選択Chk = False Then
                MessageBox.Show(ma.ml.ohs(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            ElseIf ma.mh.KeisanHoho = 12 And ma.mh.建物重量選択3Chk = 1 Then
                MessageBox.Show(ma.ml.oht(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            ElseIf ma.mh.KeisanHoho = 12 And ma.mh.建物重量選択3Chk = 2 Then
                MessageBox.Show(ma.ml.ohu(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            ElseIf ma.mh.KeisanHoho = 12 And ma.mh.建物重量選択3Chk = 3 Then
            End If
            ' Clearing the box fires this handler again. That second pass takes the normal path
            ' below, stores False and redraws, so this pass can exit without calling GamenSaihyoji.
            Check考慮無床面有.Checked = False
            ma.mh.YukamensekiKoryoChk = False
            Exit Sub
        End If

        ' On the normal path the flag mirrors the box state exactly.
        If Check考慮無床面有.Checked = True Then
            ma.mh.YukamensekiKoryoChk = True
        Else
            ma.mh.YukamensekiKoryoChk = False
        End If

        ' Redraws first, then StatusHyoji rewrites the snap-mode text in status label 4.
        GamenSaihyoji() : StatusHyoji()
    End Sub

    ''' <summary>
    ''' Shows the current snap mode in status label 4, as entering a floor does. Mode 3 names the
    ''' selected division count. A PointStyle outside 0 to 6 leaves the label unchanged.
    ''' </summary>
    Private Sub StatusHyoji()
        Select Case ma.mh.PointStyle
            Case 3
                ' If none of the four division buttons is checked, the label keeps its earlier
                ' text.
                If RadioButton２分割.Checked = True Then
                    ToolStripStatusLabel4.Text = ma.ml.mxp()
                ElseIf RadioButton３分割.Checked = True Then
                    ToolStripStatusLabel4.Text = ma.ml.pis()
                ElseIf RadioButton４分割.Checked = True Then
                    ToolStripStatusLabel4.Text = ma.ml.pit()
                ElseIf RadioButton６分割.Checked = True Then
                    ToolStripStatusLabel4.Text = ma.ml.piu()
                End If
            Case 0
                ToolStripStatusLabel4.Text = ma.ml.piv()
            Case 1
                ToolStripStatusLabel4.Text = ma.ml.piw()
            Case 2
                ToolStripStatusLabel4.Text = ma.ml.pix()
            Case 5
                ToolStripStatusLabel4.Text = ma.ml.piy()
            Case 6
                ToolStripStatusLabel4.Text = ma.ml.piz()
            Case 4
                ToolStripStatusLabel4.Text = ma.ml.pja()
        End Select
    End Sub

    Private Sub ButtonＤＸＦ図面_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonＤＸＦ図面.Click
        ' Empty or non-numeric text gives Val = 0, so nothing is stored and the view does not
        ' change.
        If Val(Text単位グリッド.Text) = 0 Then
            MessageBox.Show(ma.ml.oho(), ma.ml.kfm(), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Truncates the grid toward zero at one decimal. For example, 0.96 gives 9.6, then Fix
        ' gives 9, then 0.9. Likewise -0.96 gives -0.9.
        ma.mh.GRID = Fix(Val(Text単位グリッド.Text) * 10) / 10
        ma.mh.GaiyoSetteiCHK = False

        If ma.mh.FormNameChk = False Then
            Me.Text = ma.ml.nps() & ma.mh.Komoku(0)
        Else
            Me.Text = ma.ml.nps() & ma.mh.FileName
        End If
        ma.mh.JisinRyoku(1) = Val(Label地震１階.Text)
        ma.mh.JisinRyoku(2) = Val(Label地震２階.Text)
        ma.mh.JisinRyoku(3) = Val(Label地震３階.Text)
        ' Needs an item selected in List風圧. With none, SelectedItem is Nothing and ToString
        ' throws.
        ma.mh.HuatuRyoku = Val(List風圧.SelectedItem.ToString)
        ma.mh.Komoku(0) = Text工事名称.Text
        ma.mh.Komoku(1) = Text設計郵便.Text
        ma.mh.Komoku(2) = Text設計住所１.Text
        ma.mh.Komoku(3) = Text設計事名１.Text
        ma.mh.Komoku(4) = Text設計氏名.Text
        ma.mh.Komoku(5) = Text設計電話.Text

        ma.mh.Komoku(6) = Text設計事登録.Text
        ma.mh.Komoku(7) = Text設計資格.Text
        ma.mh.Komoku(8) = Text工事場所.Text
        ma.mh.Komoku(9) = Text提出年月日.Text
        ma.mh.Komoku(10) = Text設計住所２.Text
        ma.mh.Komoku(11) = Text設計事名２.Text
        ' The W-prefixed values are copied into the fields without the prefix only at this point.
        ma.mh.Kaidate = ma.mh.WKaidate
        ma.mh.JibanSyurui = ma.mh.WJibanSyurui
        ma.mh.JibanBairitu = ma.mh.WJibanBairitu
        ma.mh.JisinTiikiKeisu = ma.mh.WJisinTiikiKeisu
        ma.mh.TaisinSeinoBaratuki = ma.mh.WTaisinSeinoBaratuki
        ma.mh.Koya3kaiChk = Check小屋裏利用.Checked
        ' Row index is the first digit of the text box name minus one, and column is the last
        ' digit. For example, Text203 goes to KakuSunpo(1, 3).
        ma.mh.KakuSunpo(0, 0) = Val(Text100.Text)
        ma.mh.KakuSunpo(0, 1) = Val(Text101.Text)
        ma.mh.KakuSunpo(0, 2) = Val(Text102.Text)
        ma.mh.KakuSunpo(0, 3) = Val(Text103.Text)
        ma.mh.KakuSunpo(1, 0) = Val(Text200.Text)
        ma.mh.KakuSunpo(1, 1) = Val(Text201.Text)
        ma.mh.KakuSunpo(1, 2) = Val(Text202.Text)
        ma.mh.KakuSunpo(1, 3) = Val(Text203.Text)
        ma.mh.KakuSunpo(2, 0) = Val(Text300.Text)
        ma.mh.KakuSunpo(2, 1) = Val(Text301.Text)
        ma.mh.KakuSunpo(2, 2) = Val(Text302.Text)
        ma.mh.KakuSunpo(2, 3) = Val(Text303.Text)
        ' Only indexes 1 to 3 are filled; index 0 of both arrays is left as it was.
        ma.mh.MitukeMensekiX(1) = Val(Text筋かい面Ｘ１.Text)
        ma.mh.MitukeMensekiX(2) = Val(Text筋かい面Ｘ２.Text)
        ma.mh.MitukeMensekiX(3) = Val(Text筋かい面Ｘ３.Text)
        ma.mh.MitukeMensekiY(1) = Val(Text筋かい面Ｙ１.Text)
        ma.mh.MitukeMensekiY(2) = Val(Text筋かい面Ｙ２.Text)
        ma.mh.MitukeMensekiY(3) = Val(Text筋かい面Ｙ３.Text)

        ' If neither radio button is checked, MensekiCHK keeps its previous value. The
        ' KyoyoHensinRitu pair below works the same way.
        If Radio簡易計算.Checked = True Then
            ma.mh.MensekiCHK = 0
        ElseIf Radio精算面積.Checked = True Then
            ma.mh.MensekiCHK = 1
        End If

        If Radio偏心３０.Checked = True Then
            ma.mh.KyoyoHensinRitu = 0.3
        ElseIf Radio偏心１５.Checked = True Then
            ma.mh.KyoyoHensinRitu = 0.15
        End If


        ' From here every drawing-tool radio button is hidden, leaving only the X/Y direction
        ' pair.
        ma.mh.DXF_HyojiChk = True
        ritumen_bord.Visible = True
        RadioButton補助線.Visible = False
        RadioButton単線削除.Visible = False
        RadioButtonエリア削除.Visible = False
        RadioButton四角床.Visible = False

        RadioButton移動.Visible = False
        RadioButton複写.Visible = False
        RadioButton選択.Visible = False
        RadioButton三角床.Visible = False

        RadioButton壁05.Visible = False
        RadioButton壁10.Visible = False
        RadioButton壁15.Visible = False
        RadioButton壁20.Visible = False
        RadioButton壁25.Visible = False
        RadioButton壁30.Visible = False
        RadioButton壁35.Visible = False
        RadioButton壁40.Visible = False
        RadioButton壁45.Visible = False
        RadioButton壁50.Visible = False
        RadioButton平行複写.Visible = False

        RadioButton単柱.Visible = False
        RadioButton梁配置.Visible = False
        RadioButton通し柱.Visible = False
        RadioButton出隅柱.Visible = False

        RadioButton準壁1.Visible = False
        RadioButton準壁2.Visible = False
        RadioButton準壁3.Visible = False
        RadioButton準壁4.Visible = False
        RadioButton準壁5.Visible = False
        RadioButton準壁6.Visible = False
        RadioButton多角入力.Visible = False

        RadioButton火打.Visible = False
        RadioButton耐壁線.Visible = False
        RadioButton特殊壁.Visible = False

        RadioButton数値入力.Visible = False
        RadioButton制震金具.Visible = False
        RadioButton特殊A.Visible = False
        RadioButton特殊B.Visible = False
        RadioButton特殊C.Visible = False
        RadioButton特殊D.Visible = False
        RadioButton特殊E.Visible = False
        RadioButton特殊F.Visible = False
        RadioButton特殊G.Visible = False
        RadioButton特殊H.Visible = False
        RadioButton特殊I.Visible = False
        RadioButton特殊J.Visible = False
        RadioButton特殊K.Visible = False
        RadioButton特殊L.Visible = False
        RadioButton特殊M.Visible = False
        RadioButton特殊N.Visible = False
        RadioButton特殊O.Visible = False
        RadioButton特殊P.Visible = False
        RadioButton特殊Q.Visible = False
        RadioButton特殊R.Visible = False
        RadioButton特殊S.Visible = False
        RadioButton特殊T.Visible = False

        RadioButton三角編集.Visible = False
        RadioButton計測.Visible = False
        RadioButton選択2.Visible = False
        RadioButton床面積ライン.Visible = False
        RadioButton屋根ライン.Visible = False
        RadioButtonバルライン.Visible = False
        RadioButton小屋裏ライン.Visible = False
        RadioButton外壁ライン.Visible = False
        RadioButton内壁ライン.Visible = False
        RadioButton境界線.Visible = False
        RadioButton等分割.Visible = False

        RadioButtonＸ方向.Visible = True
        RadioButtonＹ方向.Visible = True
        ToolTip1.SetToolTip(RadioButtonＸ方向, ma.ml.ohp)
        ToolTip1.SetToolTip(RadioButtonＹ方向, ma.ml.ohq)

        ToolTip2.SetToolTip(RadioButtonＸ方向, ma.ml.ohp)
        ToolTip2.SetToolTip(RadioButtonＹ方向, ma.ml.ohq)

        ' Both buttons sit on one row, and GroupBox2 is shrunk to 38 by 55 to hold just that pair.
        RadioButtonＸ方向.Top = 10
        RadioButtonＹ方向.Top = 10
        ToolStripStatusLabel4.Text = ""

        GroupBox2.Height = 38
        GroupBox2.Width = 55

        TabControl1.Visible = False
        ' Lets the hidden tab control repaint before the remaining layout changes and the redraw
        ' in DrawJikugumiView.
        Application.DoEvents()
        Panelグリッド分割.Enabled = False
        Panel上下階枠.Enabled = False
        GroupBox1.Visible = False
        StatusStrip1.Visible = True


        ' Clears the check on ToolStrip概要 and resets its image, so that button no longer shows as
        ' the active view.
        ToolStrip概要.Checked = False
        ToolStrip概要.Image = My.Resources.Settei1
        RadioButtonＸ方向.Checked = True
        ' Set before DrawJikugumiView so the redraw uses this axis setting.
        ma.mh.JikuHyoji = 1
        DrawJikugumiView()

        GroupBox2.Visible = True

        Button接合金物一覧.Visible = False
        ' Moves input focus to sub_bord once the frame view is shown.
        sub_bord.Focus()
    End Sub

    Private Sub ButtonＤＸＦ図面削除_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonＤＸＦ図面削除.Click
        ' Both counts at zero means there is nothing to clear, so the user is told and nothing
        ' changes.
        If ma.mh.DxfDataXcount = 0 And ma.mh.DxfDataYcount = 0 Then
            MessageBox.Show(ma.ml.ohl(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Set before the confirmation, so the flag stays True even if the user answers No.
        ma.mh.HozonCHK = True

        If MessageBox.Show(ma.ml.ohm(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            ma.mh.DxfDataXcount = 0
            ma.mh.DxfDataYcount = 0

            Dim i As Integer, k As Integer
            ' Clears indexes 0 to 1000 by 0 to 9 in both tables, whatever the counts were. Both
            ' arrays must be at least that size, or the loop throws.
            For i = 0 To 1000
                For k = 0 To 9
                    ma.mh.DxfDataX(i, k) = 0
                    ma.mh.DxfDataY(i, k) = 0
                Next
            Next

            MessageBox.Show(ma.ml.ohn(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all five origin menu items. It only shows a message and changes no origin
    ''' setting.
    ''' </summary>
    Private Sub 原点中央ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 原点中央ToolStripMenuItem.Click, 原点左上ToolStripMenuItem.Click, 原点右上ToolStripMenuItem.Click, 原点左下ToolStripMenuItem.Click, 原点右下ToolStripMenuItem.Click
        MessageBox.Show(ma.ml.ofg(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
    End Sub

    ''' <summary>
    ''' Writes the twelve project text boxes, one value per line, to a file whose path is the
    ''' Templates folder path joined to ma.ml.ohk(). The line order is not the Komoku index order;
    ''' for example, Text工事場所 is the second line but Komoku(8).
    ''' </summary>
    Private Sub KojiJohoHozon()
        Dim FName As String = ""
        Dim FName2 As String = ""

        FName2 = ""
        FName = ""

        FName2 = Environment.GetFolderPath(Environment.SpecialFolder.Templates)

        ' When the Templates folder does not exist, nothing is written and no message is shown.
        If Directory.Exists(FName2) Then
            FName2 = Environment.GetFolderPath(Environment.SpecialFolder.Templates) & ma.ml.ohk()

            ' Dir returns an empty string when no matching file exists, so the delete runs only
            ' for an existing file.
            FName = Dir(FName2, FileAttribute.Normal)
            If FName <> "" Then
                File.Delete(FName2)
            End If

            FileNo19 = FreeFile()
            FileOpen(FileNo19, FName2, OpenMode.Output)

            ' Text is written as plain lines with PrintLine, so a value holding a line break
            ' spreads over several lines of the file.
            PrintLine(FileNo19, Text工事名称.Text)
            PrintLine(FileNo19, Text工事場所.Text)
            PrintLine(FileNo19, Text提出年月日.Text)
            PrintLine(FileNo19, Text設計郵便.Text)
            PrintLine(FileNo19, Text設計住所１.Text)
            PrintLine(FileNo19, Text設計住所２.Text)
            PrintLine(FileNo19, Text設計事登録.Text)
            PrintLine(FileNo19, Text設計事名１.Text)
            PrintLine(FileNo19, Text設計事名２.Text)
            PrintLine(FileNo19, Text設計資格.Text)
            PrintLine(FileNo19, Text設計氏名.Text)
            PrintLine(FileNo19, Text設計電話.Text)

            FileClose(FileNo19)

        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the panel, its group box or any of its eight labels closes the panel and
    ''' clears the matching menu check.
    ''' </summary>
    Private Sub Panel筋かい表_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox54.DoubleClick, Panel筋かい表.DoubleClick, Label筋かい階４.DoubleClick, Label筋かい階３.DoubleClick, Label筋かい階１.DoubleClick, Label筋かい階２.DoubleClick, Label筋かい数４.DoubleClick, Label筋かい数３.DoubleClick, Label筋かい数２.DoubleClick, Label筋かい数１.DoubleClick
        サブパネルToolStripMenuItem.Checked = False
        Panel筋かい表.Visible = False

    End Sub

    Private Sub Radio壁準耐_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio性能壁準耐.CheckedChanged, Radio性能壁掃出.CheckedChanged, Radio性能壁腰中.CheckedChanged, Radio性能壁小窓.CheckedChanged, Radio性能壁腰大.CheckedChanged

        ' Reads the property of the sender whose name ma.ml.kff() returns. HMKaiko stores that
        ' value plus one, so 0 to 4 become 1 to 5.
        ma.mh.HMKaiko = CallByName(sender, ma.ml.kff(), CallType.Get) + 1

        ' All five are reset first so that at most one keeps the highlight.
        Radio性能壁準耐.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio性能壁掃出.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio性能壁腰大.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio性能壁腰中.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio性能壁小窓.BackColor = Color.FromKnownColor(KnownColor.Control)

        ' Property value 0 highlights 準耐, 1 掃出, 2 腰大, 3 腰中 and 4 小窓. Note that 2 and 3 map in the
        ' opposite order to the Handles list. For example, 2 gives HMKaiko 3 and highlights
        ' Radio性能壁腰大. A value outside 0 to 4 leaves none highlighted. The handler runs both for
        ' the button being cleared and for the one being set, and the results of whichever runs
        ' last remain.
        If CallByName(sender, ma.ml.kff(), CallType.Get) = 0 Then
            Radio性能壁準耐.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End If
        If CallByName(sender, ma.ml.kff(), CallType.Get) = 1 Then
            Radio性能壁掃出.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End If
        If CallByName(sender, ma.ml.kff(), CallType.Get) = 2 Then
            Radio性能壁腰大.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End If
        If CallByName(sender, ma.ml.kff(), CallType.Get) = 3 Then
            Radio性能壁腰中.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End If
        If CallByName(sender, ma.ml.kff(), CallType.Get) = 4 Then
            Radio性能壁小窓.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End If
    End Sub

    Private Sub フォルダ変更ToolStripMenuItem_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles フォルダ変更ToolStripMenuItem.MouseEnter
        ' Runs when the pointer enters the parent item, so the submenu's enabled state follows the
        ' current TaihiDRIVE each time it opens.
        If ma.mh.TaihiDRIVE = "" Then
            退避フォルダToolStripMenuItem.Enabled = False
        Else
            退避フォルダToolStripMenuItem.Enabled = True
        End If

    End Sub

    Private Sub デフォルトフォルダToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles デフォルトフォルダToolStripMenuItem.Click
        Dim ATenpuStr As String = ""
        Dim buf2 As String = ""

        ' The dialog is never shown here; its InitialDirectory only passes KihonFolder into
        ' ATenpuStr.
        OpenFileDialog1.InitialDirectory = ma.mh.KihonFolder
        ATenpuStr = OpenFileDialog1.InitialDirectory

        ' If the data folder already is the default folder, only a notice appears. The settings
        ' file is still rewritten below.
        If ma.mh.DATADRIVE = ATenpuStr Then
            MessageBox.Show(ma.ml.ohi(), ma.ml.ohb(), MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf MessageBox.Show(ma.ml.ohd() & ma.mh.DATADRIVE & ma.ml.ohe() & ATenpuStr & ma.ml.ohf() & ma.mh.TaihiDRIVE & ma.ml.ohj(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then

            ' Call the data folder A, the backup folder B and the default folder K. If A equals B,
            ' the data folder becomes K and B stays. Otherwise a Yes on the second question makes
            ' data K and backup A, while No makes data K and leaves backup B.
            If ma.mh.DATADRIVE = ma.mh.TaihiDRIVE Then
                ma.mh.DATADRIVE = ATenpuStr
            Else
                If MessageBox.Show(ma.ml.ohh(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                    buf2 = ma.mh.DATADRIVE
                    ma.mh.DATADRIVE = ATenpuStr
                    ma.mh.TaihiDRIVE = buf2
                Else
                    ma.mh.DATADRIVE = ATenpuStr
                End If
            End If
        End If

        ' The timer is stopped while the file is written, then restarted only if JidoHozonChk is
        ' set. This runs on every path, including refusal and No.
        Timer2.Enabled = False
        FolderSetteiHozon()
        If ma.mh.JidoHozonChk = True Then
            Timer2.Enabled = True
        Else
            Timer2.Enabled = False
        End If

        ' Restarts the save count after the folder change.
        TimerStart = False
        ma.mh.HozonTime = 0
        Panel設計概要.Select()

    End Sub

    ''' <summary>
    ''' Stores the folder settings in their KankyoSettei slots (45 to 49, as on closing) and writes
    ''' the settings file at once, so a folder change survives without a normal exit.
    ''' </summary>
    Private Sub FolderSetteiHozon()
        Dim fName As String = ""
        Dim fn As Integer

        ma.mh.KankyoSettei(45) = ma.mh.DATADRIVE
        ma.mh.KankyoSettei(46) = ma.mh.DXFDRIVE
        ma.mh.KankyoSettei(47) = ma.mh.TaihiDRIVE
        ma.mh.KankyoSettei(48) = ma.mh.K2DATADRIVE
        ma.mh.KankyoSettei(49) = ma.mh.WallstatDRIVE

        fName = ma.mh.KihonFolder & ma.ml.µЭ()
        ' Binary writes do not shorten a file, so the old one goes first.
        If Dir(fName) <> "" Then
            ' Both branches remove the old file; FozonHenkoChk2 only chooses File.Delete or Kill.
            If ma.mh.FozonHenkoChk2 Then
                File.Delete(fName)
            Else
                Kill(fName)
            End If
        End If
        fn = FreeFile()
        FileOpen(fn, fName, OpenMode.Binary, OpenAccess.Write)
        ' Writes the whole KankyoSettei array in one call, so the slots outside 45 to 49 are saved
        ' with their current values too.
        FilePut(fn, ma.mh.KankyoSettei)
        FileClose(fn)
    End Sub

    Private Sub 退避フォルダToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 退避フォルダToolStripMenuItem.Click
        Dim ATenpuStr As String = ""
        Dim buf2 As String = ""

        OpenFileDialog1.InitialDirectory = ma.mh.KihonFolder
        ATenpuStr = OpenFileDialog1.InitialDirectory

        ' Already working in the backup folder: only a notice is shown.
        If ma.mh.DATADRIVE = ma.mh.TaihiDRIVE Then
            MessageBox.Show(ma.ml.ogz() & ma.mh.TaihiDRIVE & ma.ml.oha(), ma.ml.ohb(), MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf ma.mh.TaihiDRIVE = "" Then
            MessageBox.Show(ma.ml.ohc(), ma.ml.kfm(), MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf MessageBox.Show(ma.ml.ohd() & ma.mh.DATADRIVE & ma.ml.ohe() & ATenpuStr & ma.ml.ohf() & ma.mh.TaihiDRIVE & ma.ml.ohg(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then

            ' If the data folder is the default folder, the data folder becomes the backup folder
            ' without a second question. Otherwise, with data A and backup B, Yes gives data B and
            ' backup A, while No gives data B and leaves backup B.
            If ma.mh.DATADRIVE = ATenpuStr Then
                ma.mh.DATADRIVE = ma.mh.TaihiDRIVE
            Else
                If MessageBox.Show(ma.ml.ohh(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                    buf2 = ma.mh.DATADRIVE
                    ma.mh.DATADRIVE = ma.mh.TaihiDRIVE
                    ma.mh.TaihiDRIVE = buf2
                Else
                    ma.mh.DATADRIVE = ma.mh.TaihiDRIVE
                End If
            End If
        End If

        Timer2.Enabled = False
        FolderSetteiHozon()
        If ma.mh.JidoHozonChk = True Then
            Timer2.Enabled = True
        Else
            Timer2.Enabled = False
        End If

        TimerStart = False
        ma.mh.HozonTime = 0
        Panel設計概要.Select()

    End Sub

    Private Sub フォルダクリップToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles フォルダクリップToolStripMenuItem.Click
        ' Does nothing when no data folder is set.
        If ma.mh.DATADRIVE = "" Then Exit Sub
        If MessageBox.Show(ma.ml.ogy(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            ' The second argument True keeps the copied path on the clipboard after the program
            ' exits.
            Clipboard.SetDataObject(ma.mh.DATADRIVE, True)
        End If

    End Sub
    Private Sub 筋１つ選択_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio特壁筋90.CheckedChanged, Radio特壁筋902.CheckedChanged, Radio特壁筋なし.CheckedChanged, Radio特壁筋45.CheckedChanged, Radio特壁筋452.CheckedChanged, Radio特壁筋30.CheckedChanged, Radio特壁筋302.CheckedChanged
        ' Maps the checked button to codes 0, 1, 3, 4, 6, 7 or 9; codes 2, 5 and 8 are never set
        ' here. The handler also runs when a button is cleared, but because it reads every Checked
        ' state the result is the same.
        If Radio特壁筋なし.Checked = True Then
            ma.mh.SujikaiSyurui = 0
        ElseIf Radio特壁筋30.Checked = True Then
            ma.mh.SujikaiSyurui = 1
        ElseIf Radio特壁筋302.Checked = True Then
            ma.mh.SujikaiSyurui = 3
        ElseIf Radio特壁筋45.Checked = True Then
            ma.mh.SujikaiSyurui = 4
        ElseIf Radio特壁筋452.Checked = True Then
            ma.mh.SujikaiSyurui = 6
        ElseIf Radio特壁筋90.Checked = True Then
            ma.mh.SujikaiSyurui = 7
        ElseIf Radio特壁筋902.Checked = True Then
            ma.mh.SujikaiSyurui = 9
        End If

    End Sub

    Private Sub AUTO開くToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AUTO開くToolStripMenuItem.Click
        Dim buf As String = ""
        Dim ATenpuStr2 As String = ""
        Dim ATenpuStr3 As String = ""

        ListBox8.Visible = False
        ' Marks the file state with code 100 before the reset.
        ma.mh.FileChk = 100

        Timer2.Enabled = False

        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        編集ToolStripMenuItem.Enabled = False
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        ' Lets the disabled menus repaint before the remaining controls are disabled.
        Application.DoEvents()

        Panel入力状態.Enabled = False
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        Application.DoEvents()

        ToolStrip1.Enabled = False
        main_bord.Enabled = False
        TabControl1.Enabled = False


        ' Resets zoom and origin. For example, HyojunBairitu 10 gives 10 × 0.005 + 0.023 = 0.073.
        ma.mh.scaleFactor = ma.mh.HyojunBairitu * 0.005 + 0.023
        ma.mh.GentenX = 0
        ma.mh.GentenY = 0

        ' Clears every view button's check, so none shows as active after the reset.
        ToolStrip概要.Checked = False
        ToolStrip１階.Checked = False
        ToolStrip２階.Checked = False

        ToolStrip３階.Checked = False
        ToolStrip計算結果.Checked = False
        ToolStripＸ方向軸組.Checked = False
        ToolStripＹ方向軸組.Checked = False
        ToolStrip斜め軸組.Checked = False

        ' Shokika is raised only for the duration of FileNew.
        Shokika = True
        ma.mh.FileNew()
        Shokika = False

        tgy()

        ' Set after tgy, so this name is the one that remains.
        ma.mh.FileName = ma.ml.ogx()

        ファイルToolStripMenuItem.Enabled = True

        ' The read-history menu is re-enabled only when KOJIFOLDACount is above zero.
        If ma.mh.KOJIFOLDACount > 0 Then 読込履歴ToolStripMenuItem.Enabled = True
        環境設定ToolStripMenuItem.Enabled = True
        ヘルプToolStripMenuItem.Enabled = True
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        ToolStrip1.Enabled = True
        main_bord.Enabled = True
        TabControl1.Enabled = True

        ' Restores the timer in the same way as the folder handlers and restarts the save count.
        If ma.mh.JidoHozonChk = True Then
            Timer2.Enabled = True
        Else
            Timer2.Enabled = False
        End If
        TimerStart = False
        ma.mh.HozonTime = 0

        ' Gives focus to Panel設計概要 once the form is usable again.
        Panel設計概要.Focus()

    End Sub

End Class
