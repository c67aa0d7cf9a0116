' Handles a line-joining mode, the switch between calculation methods, a six-byte text cut and an
' optional clearing of eave data. The join click handler saves the status text, shows one of two
' messages and disables the menus and input panels. 計算方法12_CheckedChanged first resets the
' controls and values the methods share. It then branches on Radio計算方法11 or Radio計算方法12, sets
' ma.mh.KeisanHoho to 11 or 12, shows or hides tab pages through MainTabPageSwitcher, and ends
' with ApplySettingsTabs. The method-12 branch calls AskClearNokiData, which may zero rows in
' ma.mh.CadData and ma.mh.MensekiData and then compact those tables.
Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Tab pages are shown or hidden by index through this field; it is not created in this class
    ''' part, so it must be assigned before 計算方法12_CheckedChanged runs.
    ''' </summary>
    Private MainTabPageSwitcher As ma.mh.TabPageVisibility
    ''' <summary>
    ''' Both the input and the output of CutToSixBytes, which overwrites it in place; set it before
    ''' the call and read it afterwards.
    ''' </summary>
    Private SixByteCutText As String

    ''' <summary>
    ''' Runs for both the menu item and Button分割角連結, so the two entry points behave the same.
    ''' </summary>
    Private Sub 補助線連結ToolStripMenuItem_Click(ja As Object, jb As EventArgs) Handles 補助線連結ToolStripMenuItem.Click, Button分割角連結.Click

        ' The saved text is restored before it is saved again. On the first click SavedStatusText
        ' is empty, so the current label text is saved. On a later click the label already shows
        ' the mode message, so restoring it first keeps the text from before the mode as the saved
        ' value.
        If SavedStatusText <> "" Then ToolStripStatusLabel1.Text = SavedStatusText
        SavedStatusText = ToolStripStatusLabel1.Text

        ' Only a WorkSentakuSyile of 20 selects the njg message; every other value selects njh.
        If ma.mh.WorkSentakuSyile = 20 Then
            ToolStripStatusLabel1.Text = ma.ml.njg()
        Else
            ToolStripStatusLabel1.Text = ma.ml.njh()
        End If

        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        編集ToolStripMenuItem.Enabled = False
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False

        ' The menu items, input groups and undo controls are disabled; nothing in this handler
        ' enables them again.
        GroupBox1.Enabled = False

        GroupBox2.Enabled = False
        Panel属性移動.Enabled = False
        ListBox8.Enabled = False
        List室名一覧.Enabled = False
        Button接合金物一覧.Enabled = False
        Group壁種類.Enabled = False
        Group小屋太陽Ｐ.Enabled = False
        Group特筋かい.Enabled = False
        Group壁仕様.Enabled = False
        Panel筋かい表.Enabled = False

        戻るToolStripMenuItem.Enabled = False
        ToolStrip戻る.Enabled = False

        ijb = 2

    End Sub
    ''' <summary>
    ''' Text of six bytes or fewer in Encoding.Default is left unchanged, and an empty text returns
    ''' at once.
    ''' </summary>
    Private Sub CutToSixBytes()
        Dim Retrunsin As String
        Retrunsin = ""

        If SixByteCutText = "" Then Exit Sub

        Dim newstringbyte As Object
        ' The limit is held in an Object, so the comparisons below are late-bound numeric
        ' comparisons against 6.
        newstringbyte = 6
        If System.Text.Encoding.Default.GetByteCount(SixByteCutText) > newstringbyte Then
            Dim Disp_i2 As Object, Byte_start2 As Object
            Byte_start2 = 0
            ' Cuts SixByteCutText to at most six bytes in Encoding.Default without splitting a character.
            ' With characters of 1, 2, 2 and 2 bytes the running sums are 1, 3, 5, 7, so the cut
            ' falls before the fourth character and keeps 5 bytes. With four 2-byte characters the
            ' sum hits 6 exactly at the third, which is kept.
            For Disp_i2 = 1 To Len(SixByteCutText) Step 1
                ' Mid is 1-based, so each character's byte count is added in order from the first
                ' character.
                Byte_start2 = Byte_start2 + System.Text.Encoding.Default.GetByteCount(Mid(SixByteCutText, Disp_i2, 1))
                If Byte_start2 = newstringbyte Then
                    Retrunsin = Strings.Left(SixByteCutText, Disp_i2)
                    Exit For
                ElseIf Byte_start2 > newstringbyte Then
                    Retrunsin = Strings.Left(SixByteCutText, Disp_i2 - 1)
                    Exit For
                End If
            Next
            SixByteCutText = Retrunsin
        End If
    End Sub
    ''' <summary>
    ''' CheckedChanged fires both for the radio being cleared and for the one being checked, so a
    ''' single switch usually calls this handler twice. The iiv and iiw counters below depend on
    ''' this pairing.
    ''' </summary>
    Private Sub 計算方法12_CheckedChanged(ja As Object, jb As EventArgs) Handles _
        Radio計算方法11.CheckedChanged, Radio計算方法12.CheckedChanged, Radio計算方法21.CheckedChanged

        Dim hantei As Integer
        Dim b As String
        b = ""
        hantei = 0



        ' It is re-enabled before the branch, but both the method-11 and method-12 branches
        ' disable it again. It stays enabled only when neither of those radios is checked, for
        ' example after Radio計算方法21 is chosen.
        Radio３階建.Enabled = True

        Label早見表要素.Visible = False
        Label早見表要素2.Visible = False
        Label早見表要素3.Visible = False
        Label早見表要素4.Visible = False
        Label早見表要素5.Visible = False
        Label早見表要素6.Visible = False
        Label早見表要素7.Visible = False
        Label早見表要素8.Visible = False
        Label早見表要素9.Visible = False
        Label早見表要素10.Visible = False
        Label早見表要素11.Visible = False
        Label早見表要素12.Visible = False
        Button早見表呼出.Enabled = False
        Button早見表呼出.ForeColor = Color.LightGray
        Button早見表呼出.BackColor = Color.FromKnownColor(KnownColor.Control)

        ma.mh.早見地域係数 = 0       ''軟弱地盤情報をクリア（早見表）

        Button早見表有効細長比.Visible = False
        Label811.Visible = False
        Label810.Visible = False
        Label812.Visible = False
        Label839.Visible = False
        Text早見１階柱小径.Visible = False
        Label早見１階有効細.Visible = False

        Label早見１階横架材.Visible = False
        Label800.Visible = False
        Label801.Visible = False
        Text早見２階柱小径.Visible = False
        Label早見２階有効細.Visible = False

        Label早見２階横架材.Visible = False
        Label840.Visible = False
        Label早見１階二次半径.Visible = False
        Label早見２階二次半径.Visible = False
        Label早見１階柱小径比率.Visible = False
        Label早見２階柱小径比率.Visible = False
        ' The quick-table size fields are blanked as well as hidden, so stale values cannot appear
        ' when they are shown again.
        Text早見１階柱小径.Text = ""
        Label早見１階有効細.Text = ""
        Label早見１階横架材.Text = ""
        Text早見２階柱小径.Text = ""
        Label早見２階有効細.Text = ""
        Label早見２階横架材.Text = ""
        Label早見１階二次半径.Text = ""
        Label早見２階二次半径.Text = ""
        Label早見１階柱小径比率.Text = ""
        Label早見２階柱小径比率.Text = ""

        Label415.Visible = True
        Text内訳Af1.Visible = True
        Text内訳Af2.Visible = True
        Text内訳Af3.Visible = False
        Label内訳Af1.Visible = True
        Label内訳Af2.Visible = True
        Label内訳Af3.Visible = False

        GroupBox83.Enabled = False
        GroupBox115.Enabled = False

        ' All five building-weight radios are cleared here; each branch then checks at most one of
        ' them.
        Radio建物重量1.Checked = False
        Radio建物重量2.Checked = False
        Radio建物重量1.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio建物重量2.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio建物重量3.Checked = False
        Radio建物重量4.Checked = False
        Radio建物重量5.Checked = False
        Radio建物重量3.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio建物重量4.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio建物重量5.BackColor = Color.FromKnownColor(KnownColor.Control)
        Button壁量係数入力.Enabled = False
        Button壁量係数入力.BackColor = Color.FromKnownColor(KnownColor.Control)
        Button壁量係数入力.ForeColor = Color.LightGray

        Label地震２階.Text = ""
        Label地震１階.Text = ""

        If Radio計算方法11.Checked = True Then


            TabPage8.Text = ma.ml.niv()
            TabPage6.Text = ma.ml.niw()
            ma.mh.KeisanHoho = 11
            Radio計算方法11.BackColor = Color.FromArgb(192, 255, 255)
            Radio計算方法12.BackColor = Color.FromKnownColor(KnownColor.Control)
            ' Tab 6 is hidden and tab 7 shown here; tab 6 is shown again further down in this
            ' branch.
            MainTabPageSwitcher.ChangeTabPageVisible(6, False)
            MainTabPageSwitcher.ChangeTabPageVisible(7, True)


            GroupBox83.Enabled = True
            Check方法2性能.Enabled = False
            Check方法2性能.Checked = False
            RadioButton負担.Enabled = True

            ' Only RadioButton床剛性 depends on the grade test, because RadioButton耐力壁線 is enabled on
            ' the next line in every case.
            If ma.mh.TaiSinTokyu > 1 Or ma.mh.TaiHuTokyu > 1 Then
                RadioButton床剛性.Enabled = True
                RadioButton耐力壁線.Enabled = True
            End If
            RadioButton耐力壁線.Enabled = True

            If ma.mh.建物重量選択Chk = True Then
                Radio建物重量1.Checked = True
                RadioButton面積ライン.Enabled = True
            Else
                Radio建物重量2.Checked = True
                ToolStripＲ階.Enabled = False
                RadioButton面積ライン.Enabled = False
            End If


            ' A seismic label is filled only when every floor up to the current storey count has a
            ' positive wall value. Fix(x + 0.9) rounds up unless the fraction is below 0.1. With
            ' WJibanBairitu 1.5 and a value of 20 the result is Fix(30.9) = 30; with 20.2 it is
            ' 30.3 + 0.9, so Fix(31.2) = 31.
            If ma.mh.Hoho1Kaberyo(0) = 0 Then
                Label地震１階.Text = ""
                Label地震２階.Text = ""
                Label地震３階.Text = ""
            ElseIf ma.mh.Kaidate = 0 Then
                If ma.mh.Hoho1Kaberyo(0) > 0 Then
                    Label地震１階.Text = Fix(ma.mh.WJibanBairitu * ma.mh.Hoho1Kaberyo(0) + 0.9)
                Else
                    Label地震１階.Text = ""
                End If
            ElseIf ma.mh.Kaidate = 1 Then
                If ma.mh.Hoho1Kaberyo(0) > 0 And ma.mh.Hoho1Kaberyo(1) > 0 Then
                    Label地震２階.Text = Fix(ma.mh.WJibanBairitu * ma.mh.Hoho1Kaberyo(1) + 0.9)
                    Label地震１階.Text = Fix(ma.mh.WJibanBairitu * ma.mh.Hoho1Kaberyo(0) + 0.9)
                Else
                    Label地震２階.Text = ""
                    Label地震１階.Text = ""
                End If
            ElseIf ma.mh.Kaidate = 2 Then
                If ma.mh.Hoho1Kaberyo(0) > 0 And ma.mh.Hoho1Kaberyo(1) > 0 And ma.mh.Hoho1Kaberyo(2) > 0 Then
                    Label地震３階.Text = Fix(ma.mh.WJibanBairitu * ma.mh.Hoho1Kaberyo(2) + 0.9)
                    Label地震２階.Text = Fix(ma.mh.WJibanBairitu * ma.mh.Hoho1Kaberyo(1) + 0.9)
                    Label地震１階.Text = Fix(ma.mh.WJibanBairitu * ma.mh.Hoho1Kaberyo(0) + 0.9)
                Else
                    Label地震３階.Text = ""
                    Label地震２階.Text = ""
                    Label地震１階.Text = ""
                End If
            End If


            ''計算方法（壁量計算）
            ベタ基礎ToolStripMenuItem.Enabled = True

            '1\性能項目表示ＯＮ
            Group耐震等級.Enabled = True
            Group耐風等級.Enabled = True
            Group特殊床倍率.Enabled = True
            Button特殊床倍率読込.Enabled = True
            Button特殊床倍率保存.Enabled = True
            Button特殊床倍率読込.ForeColor = Color.Black
            Button特殊床倍率保存.ForeColor = Color.Black
            Button特殊床倍率読込.BackColor = Color.FromArgb(224, 224, 224)
            Button特殊床倍率保存.BackColor = Color.FromArgb(224, 224, 224)


            '1\性能負担入力部分
            Group柱負担5.Visible = True
            Group詳細柱負担1.Visible = True
            Group柱負担1.Visible = False
            Group柱負担2.Visible = False
            Group柱負担3.Visible = False
            Group柱負担4.Left = 6
            Group柱負担5.Left = 6
            ' The groups are stacked with 10-pixel gaps: group 4 below Group詳細柱負担1 and group 5
            ' below group 4. Panel制震太陽 then grows to the bottom of group 5 plus 15.
            Group柱負担4.Top = Group詳細柱負担1.Top + Group詳細柱負担1.Height + 10
            Group柱負担5.Top = Group柱負担4.Top + Group柱負担4.Height + 10

            Panel制震太陽.Height = Group柱負担5.Top + Group柱負担5.Height + 15


            '21\フォントの色を戻す
            Label415.Text = ma.ml.nix()
            Label67.Text = ma.ml.niy()
            Label67.BackColor = Color.FromKnownColor(KnownColor.Control)

            MainTabPageSwitcher.ChangeTabPageVisible(6, True)   '軸組の場合のタブ
            ' Three storeys are not offered for this method, so a checked Radio３階建 is moved to
            ' Radio２階建.
            Radio３階建.Enabled = False
            If Radio３階建.Checked = True Then
                Radio３階建.Checked = False
                Radio２階建.Checked = True
            End If
            出隅柱１階２階確認()  '金物チェック

            '2階建て２階床面積=0の時
            If AutoCalcRunning = False And ((ma.mh.Kaidate = 0 And ma.mh.SumYukaMenseki(1) = 0) Or ((ma.mh.Kaidate = 1 And ma.mh.SumYukaMenseki(1) = 0) And ma.mh.SumYukaMenseki(2) = 0)) Then
                iiv = iiv + 1
                If iiv = 2 Then
                    iiv = 0
                End If
            Else

                ' In this path iiv goes 0 to 1 on the first call and goes on. On the second call
                ' it reaches 2, is reset to 0 and the handler exits. The paired second event
                ' therefore skips the checks below, Check見上見下 and ApplySettingsTabs.
                iiv = iiv + 1
                If iiv = 2 Then
                    iiv = 0
                    Exit Sub
                End If

                ' When Hoho1JurypChk is False and KabetyoCount is 0, the message is shown and the
                ' handler exits before ApplySettingsTabs. When the flag is True and no automatic
                ' run is active, the required-wall-length button handler is invoked directly.
                If ma.mh.Hoho1JurypChk = False Then
                    If ma.mh.KabetyoCount = 0 Then
                        MessageBox.Show(ma.ml.niz(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                Else
                    If AutoCalcRunning = False Then
                        Button必要壁量計算_Click(Button必要壁量計算, EventArgs.Empty) '必要壁量をクリア
                    End If
                End If

                ''未入力を忘れる
                If Val(LabelＡfR層.Text) > 0 And LabelＣR層.Text = "" And Text必要壁量係数R層.Text = "" Then
                    MessageBox.Show(ma.ml.nja(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If

            End If

            If Check見上見下.Checked = False Then Check見上見下.Checked = True


            '計算方法（構造計算）
        ElseIf Radio計算方法12.Checked = True Then

            If Radio軸組工法.Checked = True Then
                TabPage6.Text = ma.ml.njb()
            ElseIf Radio枠組壁工法.Checked = True Then
                TabPage6.Text = ma.ml.njc()
            End If

            ma.mh.KeisanHoho = 12
            Radio計算方法11.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio計算方法12.BackColor = Color.FromArgb(192, 255, 255)
            ' Tab 6 is hidden here and again below, together with tabs 4 and 5, so none of the
            ' three is visible for method 12.
            MainTabPageSwitcher.ChangeTabPageVisible(6, False)

            GroupBox115.Enabled = True
            RadioButton負担.Enabled = False
            RadioButton面積ライン.Enabled = False
            RadioButton壁長ライン.Enabled = False
            ToolStripＲ階.Enabled = False

            ' A value of 1, 2 or 3 checks Radio建物重量3, 4 or 5; any other value leaves all of them
            ' unchecked after the reset above.
            If ma.mh.建物重量選択3Chk = 1 Then
                Radio建物重量3.Checked = True
            ElseIf ma.mh.建物重量選択3Chk = 2 Then
                Radio建物重量4.Checked = True
            ElseIf ma.mh.建物重量選択3Chk = 3 Then
                Radio建物重量5.Checked = True
            End If
            Radio太陽光Ｐ無視.Checked = True
            ' Method 12 always forces the solar-panel choice to the ignore option and stores 4 as
            ' its number.
            ma.mh.TaiyoPsentakuNo = 4

            '2\性能項目表示調整
            Group柱負担2.Top = Group柱負担1.Top + Group柱負担1.Height + 10
            Group柱負担3.Top = Group柱負担2.Top + Group柱負担2.Height + 10
            Group柱負担4.Top = Group柱負担3.Top + Group柱負担3.Height + 10
            Panel制震太陽.Height = Group柱負担4.Top + Group柱負担4.Height + 15

            '3\フォントの色を戻す
            Label415.Text = ma.ml.njd()
            Label67.Text = ma.ml.nje()
            Label67.BackColor = Color.Cyan

            ''計算方法（構造）の場合タブを使用しない
            MainTabPageSwitcher.ChangeTabPageVisible(4, False)
            MainTabPageSwitcher.ChangeTabPageVisible(5, False)
            MainTabPageSwitcher.ChangeTabPageVisible(6, False)


            '2階建て２階床面積=0の時リターンさせる
            If AutoCalcRunning = False And ((ma.mh.Kaidate = 0 And ma.mh.SumYukaMenseki(1) = 0) Or ((ma.mh.Kaidate = 1 And ma.mh.SumYukaMenseki(1) = 0) And ma.mh.SumYukaMenseki(2) = 0)) Then
                iiw = iiw + 1
                If iiw = 2 Then
                    iiw = 0
                    Exit Sub
                End If
            End If

            ''性能項目をクリア
            ベタ基礎ToolStripMenuItem.Enabled = False
            Group耐震等級.Enabled = False
            Radio耐震等級１.Checked = True
            Group耐風等級.Enabled = False
            Radio耐風等級１.Checked = True
            ma.mh.WTaiSinTokyu = 1
            ma.mh.WTaiHuTokyu = 1
            ma.mh.TaiSinTokyu = 1
            ma.mh.TaiHuTokyu = 1
            Check性能準耐力壁割合.Checked = False

            ' The special floor controls are disabled only for weight choice 2; for other choices
            ' they keep the state they had before.
            If ma.mh.建物重量選択3Chk = 2 Then
                Group特殊床倍率.Enabled = False
                Button特殊床倍率読込.Enabled = False
                Button特殊床倍率保存.Enabled = False
                Button特殊床倍率読込.ForeColor = Color.LightGray
                Button特殊床倍率保存.ForeColor = Color.LightGray
                Button特殊床倍率読込.BackColor = Color.FromKnownColor(KnownColor.Control)
                Button特殊床倍率保存.BackColor = Color.FromKnownColor(KnownColor.Control)

            End If
            Radio３階建.Enabled = False
            If Radio３階建.Checked = True Then
                Radio３階建.Checked = False
                Radio２階建.Checked = True
            End If
            Dim Fillpath As String
            Fillpath = ma.mh.KihonFolder & ma.ml.mfq()
            ' Dir returns an empty string when the file under KihonFolder is not found; the
            ' message is informational only, and the branch goes on.
            If Dir(Fillpath, FileAttribute.Normal) = "" Then
                MessageBox.Show(ma.ml.njf(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
            AskClearNokiData()  '//軒の出チェック
            If Check見上見下.Checked = True Then Check見上見下.Checked = False

        End If

        ' Reached at the end of every pass that does not exit early, including passes where
        ' neither method radio is checked.
        ApplySettingsTabs()

    End Sub
    ''' <summary>
    ''' The user is asked only when at least one CadData row has type 10 in column 0 and 1 in column
    ''' 15. With no such row, or while AutoCalcRunning is set, the method returns without a prompt.
    ''' </summary>
    Private Sub AskClearNokiData() '//軒の出チェック

        Dim aj, bj, ck As Integer
        aj = 0 : bj = 0 : ck = 0

        ' The eave check is skipped whenever AutoCalcRunning is set.
        If AutoCalcRunning = True Then Exit Sub

        ' Rows are scanned from index 1, so row 0 is never tested; with a LineCount of 0 the loop
        ' does not run and the method returns.
        For aj = 1 To ma.mh.LineCount
            If ma.mh.CadData(aj, 0) = 10 AndAlso ma.mh.CadData(aj, 15) = 1 Then
                GoTo NokiDataC
            End If
        Next
        Exit Sub

' Reached only through the GoTo, after a matching row is found.
NokiDataC:
        Dim teststring As String

        teststring = ma.ml.niu()
        If MessageBox.Show(teststring, ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then

            If ma.mh.LineCount = 0 Then Exit Sub

            For aj = 1 To ma.mh.LineCount
                If ma.mh.CadData(aj, 0) = 10 AndAlso ma.mh.CadData(aj, 15) = 1 Then
                    ' ck records whether any row was cleared, so CompactDrawingTables runs once and only after a
                    ' change. Rows are zeroed in columns 0 to 15, not removed, and LineCount stays
                    ' the same.
                    ck = 1
                    For bj = 0 To 15
                        ma.mh.CadData(aj, bj) = 0
                    Next
                End If
            Next
            If ck = 1 Then CompactDrawingTables()

            ' ck is reused for the area table. Rows whose column 7 is 5 are zeroed in columns 0 to
            ' 9, and PackMensekiLineTables runs only if one was cleared.
            ck = 0
            ' The drawing rows are already cleared and compacted at this point, so an empty area
            ' table ends the method without touching MensekiData.
            If ma.mh.MensekiCount = 0 Then Exit Sub

            For aj = 1 To ma.mh.MensekiCount
                If ma.mh.MensekiData(aj, 7) = 5 Then
                    ck = 1
                    For bj = 0 To 9
                        ma.mh.MensekiData(aj, bj) = 0
                    Next
                End If
            Next
            If ck = 1 Then PackMensekiLineTables()


        End If

    End Sub

End Class
