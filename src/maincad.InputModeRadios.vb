' Reconfigures the main form each time one of fourteen mode radio buttons changes, all through one
' handler. The handler first returns the form to a baseline: it hides every sub-tool radio, mode
' menu item and side panel, restores default positions, tooltips and label texts, and resets
' shared flags. A numeric property read from the sender then selects one of fourteen Case
' branches, which runs only if its own button is now checked; it re-shows and lays out that mode's
' sub-tools, sets WorkSentakuSyile and picks a default sub-tool. The baseline must come first,
' since branches mostly turn things on, not off.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs for every CheckedChanged of the fourteen buttons, so one click can raise it twice: once
    ''' for the button being unchecked and once for the one being checked. Both calls run the whole
    ''' baseline reset below. Only the call whose button now reads Checked = True gets past its Case
    ''' guard. The other call leaves through that guard's Exit Sub, which also skips the closing
    ''' block after L9, so for that call GroupBox2 stays hidden and the wait cursor stays set.
    ''' </summary>
    Private Sub RadioButtonKido_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton床入力.CheckedChanged, RadioButton壁入力.CheckedChanged, RadioButton柱入力.CheckedChanged, RadioButton梁入力.CheckedChanged, RadioButton小屋裏物置.CheckedChanged, RadioButton部屋線消去.CheckedChanged, RadioButton通り芯入力.CheckedChanged, RadioButton床面積入力.CheckedChanged, RadioButton負担.CheckedChanged, RadioButton準耐力壁.CheckedChanged, RadioButton床剛性.CheckedChanged, RadioButton耐力壁線.CheckedChanged, RadioButton面積ライン.CheckedChanged, RadioButton壁長ライン.CheckedChanged
        ' While ToolStrip概要 is checked the handler does nothing at all: no state is reset and the
        ' cursor is not changed.
        If ToolStrip概要.Checked = True Then Exit Sub
        ' The wait cursor is put back only in the closing block at the end; calls that leave
        ' through a branch's Exit Sub never reach that line.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Default tooltip for RadioButton交点. The 面積ライン and 壁長ライン branches replace it with their
        ' own text (Ml.prb, Ml.pre), and this line restores the default on the next mode change.
        ' ToolTip1 and ToolTip2 are kept in step throughout the handler, with each control given
        ' the same text on both.
        ToolTip1.SetToolTip(RadioButton交点, Ml.pix)
        ToolTip2.SetToolTip(RadioButton交点, Ml.pix)
        ' GroupBox2 holds the sub-tool buttons. It stays hidden while they are moved, hidden and
        ' re-shown, and only the closing block after L9 makes it visible again, and then only when
        ' Saisyo1Chk is False.
        GroupBox2.Visible = False

        ' These flags are reset on every mode change. WorkLineCount takes a snapshot of LineCount
        ' here, and the 部屋線消去 branch takes it again after its default sub-tool has been chosen.
        SiyoYomikomiChk = False
        iro = False
        WorkLineCount = LineCount
        ' ToolStripＲ階 is turned back on only by the 面積ライン branch, so it stays off in the other
        ' thirteen modes.
        ToolStripＲ階.Enabled = False

        ' Enables the results and framing buttons by mode group. Example: with 床剛性 checked, 計算結果
        ' is on and the three 軸組 buttons are off. With 柱入力 checked and Radio軸組工法 checked, all four
        ' are on. When neither of the first two groups matches and Radio軸組工法 is not checked, the
        ' three 軸組 buttons keep whatever state they had before, because no line here changes them.
        If RadioButton面積ライン.Checked = True Or RadioButton壁長ライン.Checked = True Or RadioButton負担.Checked = True Then
            ToolStrip計算結果.Enabled = False
            ToolStripＸ方向軸組.Enabled = False
            ToolStripＹ方向軸組.Enabled = False
            ToolStrip斜め軸組.Enabled = False
        Else
            If RadioButton床剛性.Checked = True Or RadioButton耐力壁線.Checked = True Then
                ToolStrip計算結果.Enabled = True
                ToolStripＸ方向軸組.Enabled = False
                ToolStripＹ方向軸組.Enabled = False
                ToolStrip斜め軸組.Enabled = False
            Else
                ToolStrip計算結果.Enabled = True
                If Radio軸組工法.Checked = True Then
                    ToolStripＸ方向軸組.Enabled = True
                    ToolStripＹ方向軸組.Enabled = True
                    ToolStrip斜め軸組.Enabled = True
                End If
            End If
        End If
        ' Undo is disabled on every mode change, together with 前に戻す further down, and nothing in
        ' this handler enables either of them again.
        ToolStrip戻る.Enabled = False
        戻るToolStripMenuItem.Enabled = False

        ' The four coordinate labels and their titles are shown by default. 柱入力, 通り芯入力, 床剛性 and
        ' 耐力壁線 hide the whole D pair again, and 床面積入力 hides only the X side of the D pair.
        LabelＸ座標題.Visible = True
        LabelＹ座標題.Visible = True
        LabelＸ座標D題.Visible = True
        LabelＹ座標D題.Visible = True
        LabelＸ座標.Visible = True
        LabelＹ座標.Visible = True
        LabelＸ座標D.Visible = True
        LabelＹ座標D.Visible = True

        ' Hides the wall-amount labels for the eight modes listed and shows them for the other
        ' six: 床入力, 壁入力, 小屋裏物置, 床面積入力, 準耐力壁 and 床剛性. Of those six, the 床入力, 小屋裏物置 and 床剛性 branches
        ' hide the Y title and value again, leaving only the X pair.
        If RadioButton面積ライン.Checked = True Or RadioButton壁長ライン.Checked = True Or RadioButton負担.Checked = True Or RadioButton柱入力.Checked = True Or RadioButton梁入力.Checked = True Or RadioButton部屋線消去.Checked = True Or RadioButton通り芯入力.Checked = True Or RadioButton耐力壁線.Checked = True Then
            Label壁量Ｘ題.Visible = False
            Label壁量Ｙ題.Visible = False
            Label壁量Ｘ.Visible = False
            Label壁量Ｙ.Visible = False
        Else
            Label壁量Ｘ題.Visible = True
            Label壁量Ｙ題.Visible = True
            Label壁量Ｘ.Visible = True
            Label壁量Ｙ.Visible = True
        End If

        ' All seven snap-mode radios are enabled on every mode change, and no branch below
        ' disables any of them.
        RadioButtonグリッド.Enabled = True
        RadioButtonフリー.Enabled = True
        RadioButton端点.Enabled = True
        RadioButton交点.Enabled = True
        RadioButton線上点.Enabled = True
        RadioButton直角点.Enabled = True
        RadioButton中点.Enabled = True

        ' SankozuSansyo is closed only when Sankozu is 100 and SankoFormChk is True. In every
        ' other case it is left open across the mode change.
        If Sankozu = 100 And SankoFormChk = True Then
            SankozuSansyo.Close()
        End If

        ' i is the counter reused by every loop in this handler. Code receives the result of Dir
        ' in the 床入力 branch.
        Dim i As Integer
        Dim Code As String
        ' Decides whether Button接合金物一覧 becomes visible. The check runs only when Kaidate < 2, at
        ' least one SinData row exists and the button is currently hidden. If the button is
        ' already visible it stays visible here, and only the 準耐力壁, 床剛性, 耐力壁線, 面積ライン and 壁長ライン
        ' branches hide it later. VB's And does not short-circuit, so all three conditions are
        ' evaluated every time.
        If Kaidate < 2 And SinCount > 0 And Button接合金物一覧.Visible = False Then
            ' Looks for any SinData row whose column 7 equals 2. The first match jumps to L10, and
            ' no match skips to L20, leaving the button untouched. Example: SinCount = 3 with
            ' column 7 values 0, 2, 0 stops at i = 2.
            For i = 1 To SinCount
                If SinData(i, 7) = 2 Then GoTo L10
            Next
            GoTo L20
L10:
            ' When a matching row exists, the button is forced hidden in the five modes listed and
            ' shown under Radio軸組工法 otherwise. When neither condition holds, it stays hidden.
            If RadioButton耐力壁線.Checked = True Or RadioButton準耐力壁.Checked = True Or RadioButton床剛性.Checked = True Or RadioButton面積ライン.Checked = True Or RadioButton壁長ライン.Checked = True Then
                Button接合金物一覧.Visible = False
            ElseIf Radio軸組工法.Checked = True Then
                Button接合金物一覧.Visible = True
            End If
        End If
L20:
        ' Anchors Panel分割梁編集 to the bottom-left of main_bord's area. Example: main_bord at Top 40
        ' with Height 600 and a panel 80 high gives Top = 40 + 600 - 80 = 560. The panel is then
        ' hidden, and only the 負担 branch shows it.
        Panel分割梁編集.Left = main_bord.Left
        Panel分割梁編集.Top = main_bord.Top + main_bord.Height - Panel分割梁編集.Height

        Panel分割梁編集.Visible = False

        補助線全削除ToolStripMenuItem.Text = Ml.pof

        補助線延長ToolStripMenuItem.Text = Ml.pog
        補助線連結ToolStripMenuItem.Text = Ml.poh

        ' Default tooltips for the floor-switch buttons. The 負担 branch replaces them with Ml.pqe
        ' and Ml.pqf.
        ToolTip1.SetToolTip(RadioButton下階, Ml.poi)
        ToolTip1.SetToolTip(RadioButton上階, Ml.poj)
        ToolTip2.SetToolTip(RadioButton下階, Ml.poi)
        ToolTip2.SetToolTip(RadioButton上階, Ml.poj)
        ' Default texts for the D coordinate labels. The 床面積入力 branch overwrites LabelＹ座標D題 and
        ' LabelＹ座標D and recolours the latter, so the black colour set here is what every other
        ' mode starts with.
        LabelＸ座標D題.Text = Ml.pok
        LabelＹ座標D題.Text = Ml.pol
        LabelＸ座標D.Text = Ml.kfb
        LabelＹ座標D.Text = Ml.kfb
        LabelＹ座標D.ForeColor = Color.Black
        ' Default tooltip for ToolStrip計算結果. The 床剛性 and 耐力壁線 branches replace it with Ml.pqk.
        ToolStrip計算結果.ToolTipText = Ml.pom
        ' Runs CommitCopiedLines and closes Panel属性移動 only when WorkStyle is 4 or 5 and
        ' ToolStripStatusLabel1 shows exactly Ml.pho. With any other status text, or any other
        ' WorkStyle, neither step runs, and the state they act on is carried into the new mode
        ' unchanged.
        If (WorkStyle = 4 Or WorkStyle = 5) And ToolStripStatusLabel1.Text = Ml.pho Then
            CommitCopiedLines()
            Panel属性移動.Visible = False
        End If

        ' Panel計測 is hidden on each mode change, and no branch in this handler shows it again.
        Panel計測.Visible = False
        階高変更低減ToolStripMenuItem.Visible = False
        階高変更低減一覧ToolStripMenuItem.Visible = False
        階高低減内容クリアToolStripMenuItem.Visible = False

        全床壁柱上階複写ToolStripMenuItem.Enabled = True
        補助線延長ToolStripMenuItem.Enabled = True
        補助線連結ToolStripMenuItem.Enabled = True

        ' Resets the context menu to its minimal form. Most mode-specific items and separators are
        ' hidden here, and each branch below re-shows only its own subset. Separator 13 is left
        ' visible. Separator 33 is not reset here at all, so in the 壁入力 and 床面積入力 modes, which
        ' never set it, it keeps whatever state the previous mode left.
        ToolStripSeparator13.Visible = True
        ToolStripSeparator14.Visible = False
        全床壁柱上階複写ToolStripMenuItem.Visible = False
        ' Separator 15 and the delete items after it are re-shown per mode. 床入力 re-shows the floor
        ' deletes, 壁入力 the wall deletes, and 柱入力 the column and hardware deletes.
        ToolStripSeparator15.Visible = False
        四角床全削除ToolStripMenuItem.Visible = False
        三角床全削除ToolStripMenuItem.Visible = False
        多角床全削除ToolStripMenuItem.Visible = False
        床削除ToolStripMenuItem.Visible = False
        小屋裏物置全削除ToolStripMenuItem.Visible = False
        単柱全削除ToolStripMenuItem.Visible = False
        通し柱全削除ToolStripMenuItem.Visible = False
        出隅柱全削除ToolStripMenuItem.Visible = False
        入力接合金物削除ToolStripMenuItem.Visible = False
        梁全削除ToolStripMenuItem.Visible = False
        耐力壁全削除ToolStripMenuItem.Visible = False
        斜め壁削除ToolStripMenuItem.Visible = False
        通り芯編集ToolStripMenuItem.Visible = False
        部屋線消去全削除ToolStripMenuItem.Visible = False
        バルコニーその他床全削除ToolStripMenuItem.Visible = False
        準耐力壁全削除ToolStripMenuItem.Visible = False
        腰垂壁削除ToolStripMenuItem.Visible = False
        床剛性全削除ToolStripMenuItem.Visible = False
        火打全削除ToolStripMenuItem.Visible = False
        火打一括変換ToolStripMenuItem.Visible = False
        床区画削除ToolStripMenuItem.Visible = False
        耐力壁線設定ToolStripMenuItem.Visible = False
        床区画一括作成ToolStripMenuItem.Visible = False

        原点移動ToolStripMenuItem.Enabled = True
        データ２点移動ToolStripMenuItem.Enabled = True
        前に戻すToolStripMenuItem.Enabled = False
        補助線全削除ToolStripMenuItem.Visible = False
        補助線延長ToolStripMenuItem.Visible = False
        補助線連結ToolStripMenuItem.Visible = False
        面積ライン削除ToolStripMenuItem.Visible = False
        壁長ライン削除ToolStripMenuItem.Visible = False
        筋かい方向表示ToolStripMenuItem.Enabled = False
        仕様番号表示ToolStripMenuItem.Enabled = False
        仕様番号表示ToolStripMenuItem.Checked = False
        耐力壁仕様一覧ToolStripMenuItem.Enabled = False
        室名リストの修正ToolStripMenuItem.Visible = False
        Ｌ１１階中柱２階出隅柱ToolStripMenuItem.Visible = False
        土塗壁倍率を１０以上ToolStripMenuItem.Visible = False
        壁倍率05を土塗壁ToolStripMenuItem.Visible = False
        ' The items after each separator below are re-shown by the branches that use them. The
        ' 準耐壁倍率 group belongs to 準耐力壁. The floor display group belongs to 床入力, 小屋裏物置 and 床剛性. The
        ' wall display, hardware and placement-check groups belong to 壁入力.
        ToolStripSeparator17.Visible = False
        準耐壁倍率ToolStripMenuItem.Visible = False
        ToolStripSeparator31.Visible = False
        床小屋裏床剛性入力時柱壁表示ToolStripMenuItem.Visible = False
        床入力時塗床表示ToolStripMenuItem.Visible = False
        小屋裏面積含床面積ToolStripMenuItem.Visible = False
        ToolStripSeparator27.Visible = False
        標準壁表示ToolStripMenuItem.Visible = False
        斜め壁表示ToolStripMenuItem.Visible = False
        ToolStripSeparator28.Visible = False
        筋かい方向表示ToolStripMenuItem.Visible = False
        仕様番号表示ToolStripMenuItem.Visible = False
        耐力壁仕様一覧ToolStripMenuItem.Visible = False
        階高変更低減一覧ToolStripMenuItem.Visible = False
        制震金具箇所数ToolStripMenuItem.Visible = False
        サブパネルToolStripMenuItem.Visible = False
        ToolStripSeparator46.Visible = False
        耐力壁配置確認ToolStripMenuItem.Visible = False
        直下壁柱ToolStripMenuItem.Visible = False
        ToolStripSeparator29.Visible = False
        金物平面表示ToolStripMenuItem.Visible = False
        金物Ｎ値平面表示ToolStripMenuItem.Visible = False
        金物い平面表示無ToolStripMenuItem.Visible = False
        金物数量一覧ToolStripMenuItem.Visible = False
        ' Separator 16 and the three 柱負担 delete items after it are shown again only by the 負担
        ' branch.
        ToolStripSeparator16.Visible = False
        柱負担面削除ToolStripMenuItem.Visible = False
        分割ライン削除ToolStripMenuItem.Visible = False
        柱負担梁ライン削除ToolStripMenuItem.Visible = False
        ' Panel柱負担 is hidden on every mode change, and no branch in this handler shows it.
        Panel柱負担.Visible = False
        ' The floor-stiffness items are both hidden and disabled here. The 床剛性 branch enables and
        ' shows three of them. The 耐力壁線 branch shows two and enables 床剛性範囲下地塗 and 床剛性認識番号表示, but
        ' keeps 床剛性一覧表 disabled.
        ToolStripSeparator32.Visible = False
        床剛性一覧表ToolStripMenuItem.Visible = False
        床剛性範囲下地塗ToolStripMenuItem.Visible = False
        床区画床剛性表示ToolStripMenuItem.Visible = False
        床剛性認識番号表示ToolStripMenuItem.Visible = False
        床区画床剛性表示ToolStripMenuItem.Enabled = False
        床剛性認識番号表示ToolStripMenuItem.Enabled = False
        床剛性範囲下地塗ToolStripMenuItem.Enabled = False
        床剛性一覧表ToolStripMenuItem.Enabled = False
        ' Default tooltips for 補助線 and 選択. 部屋線消去 and 通り芯入力 replace the 補助線 one, and 通り芯入力 also
        ' replaces the 選択 one.
        ToolTip1.SetToolTip(RadioButton補助線, Ml.lnw)
        ToolTip1.SetToolTip(RadioButton選択, Ml.pon)
        ToolTip2.SetToolTip(RadioButton補助線, Ml.lnw)
        ToolTip2.SetToolTip(RadioButton選択, Ml.pon)
        ToolStrip1.Enabled = True

        ' Puts three shared sub-tool buttons back in their default slots, because several branches
        ' move them; for example, 負担 moves 平行複写 to Left 27, Top 10. Slots sit on a grid with
        ' columns at Left 4 and 27 and rows 23 pixels apart starting at Top 10: 10, 33, 56, 79,
        ' 102, 125 and so on.
        RadioButtonエリア削除.Top = 33
        RadioButton平行複写.Left = 4
        RadioButton平行複写.Top = 79
        RadioButton単線削除.Left = 4
        RadioButton単線削除.Top = 33
        ' 選択 and 選択2 are re-enabled here because the 壁長ライン branch can disable both.
        RadioButton選択.Enabled = True
        RadioButton選択2.Enabled = True

        ' KekkaFormChk is 0 after every mode change except 床剛性 and 耐力壁線, whose branches set it
        ' back to 1. CompactDrawingTables runs on every call that gets past the ToolStrip概要 check,
        ' including the call for the button being unchecked.
        KekkaFormChk = 0
        CompactDrawingTables()

        ' SkipNextToolRedraw is set to True before any sub-tool is checked below, and this handler
        ' never sets it back to False.
        SkipNextToolRedraw = True
        ' Every mode button is drawn Standard here. The branch that runs switches only its own
        ' button to Popup, so the popup style marks the active mode.
        RadioButton床入力.FlatStyle = FlatStyle.Standard
        RadioButton壁入力.FlatStyle = FlatStyle.Standard
        RadioButton柱入力.FlatStyle = FlatStyle.Standard
        RadioButton梁入力.FlatStyle = FlatStyle.Standard
        RadioButton小屋裏物置.FlatStyle = FlatStyle.Standard
        RadioButton部屋線消去.FlatStyle = FlatStyle.Standard
        RadioButton通り芯入力.FlatStyle = FlatStyle.Standard
        RadioButton床面積入力.FlatStyle = FlatStyle.Standard
        RadioButton負担.FlatStyle = FlatStyle.Standard
        RadioButton準耐力壁.FlatStyle = FlatStyle.Standard
        RadioButton床剛性.FlatStyle = FlatStyle.Standard
        RadioButton耐力壁線.FlatStyle = FlatStyle.Standard
        RadioButton面積ライン.FlatStyle = FlatStyle.Standard
        RadioButton壁長ライン.FlatStyle = FlatStyle.Standard
        ' Hides every sub-tool radio and mode-specific button. Each branch then makes visible only
        ' the ones it uses and gives them positions and tooltips.
        RadioButton選択.Visible = False
        RadioButton補助線.Visible = False
        RadioButton単線削除.Visible = False
        RadioButtonエリア削除.Visible = False
        RadioButton移動.Visible = False
        RadioButton複写.Visible = False
        RadioButton平行複写.Visible = False
        RadioButton耐壁線.Visible = False
        RadioButton三角床.Visible = False
        RadioButton四角床.Visible = False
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
        RadioButton単柱.Visible = False
        RadioButton梁配置.Visible = False
        RadioButtonＸ方向.Visible = False
        RadioButtonＹ方向.Visible = False
        RadioButton通し柱.Visible = False
        RadioButton出隅柱.Visible = False
        RadioButton多角入力.Visible = False
        RadioButton火打.Visible = False
        RadioButton準壁1.Visible = False
        RadioButton準壁2.Visible = False
        RadioButton準壁3.Visible = False
        RadioButton準壁4.Visible = False
        RadioButton準壁5.Visible = False
        RadioButton準壁6.Visible = False
        RadioButton特殊壁.Visible = False
        RadioButton数値入力.Visible = False
        RadioButton入接金物.Visible = False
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
        Button通り芯一括.Visible = False
        Button床区画表示.Visible = False
        Button水平構面床倍率一覧.Visible = False

        ' Repeats the default positions of 平行複写 and エリア削除 after all sub-tools are hidden, so each
        ' branch starts from the same layout.
        RadioButton平行複写.Left = 4
        RadioButton平行複写.Top = 79
        RadioButtonエリア削除.Top = 33

        ' The room-name list is hidden and its selection cleared. Only the 床入力 branch can show it
        ' again.
        List室名一覧.Visible = False
        List室名一覧.ClearSelected()
        ' DoEvents lets queued window messages run before the handler goes on, so the controls
        ' hidden above repaint now. Any queued user input is also processed at this point, in the
        ' middle of the reset.
        Application.DoEvents()
        ' Panel上下階枠 is disabled by default. 床入力 enables it when バックデータ表示 is checked, 壁入力 when
        ' Kaidate > 0, and 負担 in every case.
        Panel上下階枠.Enabled = False
        Group原点.Visible = False

        ' Panel筋かい表 is shown again only by 壁入力, and only under Radio軸組工法 with the サブパネル item
        ' checked.
        Panel筋かい表.Visible = False

        サブパネルToolStripMenuItem.Enabled = False
        直下壁柱ToolStripMenuItem.Checked = False
        直下壁柱ToolStripMenuItem.Enabled = False
        ' KabeSiyoHyoji = 0 goes with 標準壁表示 checked and 斜め壁表示 unchecked. Both items then stay
        ' disabled until the 壁入力 branch enables them.
        KabeSiyoHyoji = 0
        標準壁表示ToolStripMenuItem.Checked = True
        斜め壁表示ToolStripMenuItem.Checked = False
        標準壁表示ToolStripMenuItem.Enabled = False
        斜め壁表示ToolStripMenuItem.Enabled = False
        土塗壁倍率を１０以上ToolStripMenuItem.Enabled = False
        ' iru is True only while RadioButton当階 is being checked, so code run by that button's
        ' change during this assignment sees iru = True. If 当階 is already checked, the assignment
        ' raises no change event. The 負担 branch checks 当階 again without setting iru.
        iru = True
        RadioButton当階.Checked = True
        iru = False
        ' Group小屋太陽Ｐ is shown again only by 小屋裏物置, and by 壁長ライン when Check布基礎概算 is checked and
        ' Kaisu = 1.
        Group小屋太陽Ｐ.Visible = False


        ' Default move and copy tooltips. 壁入力 and 準耐力壁 replace them with Ml.poy and Ml.poz.
        ToolTip1.SetToolTip(RadioButton移動, Ml.ªэ)
        ToolTip1.SetToolTip(RadioButton複写, Ml.ªя)
        ToolTip2.SetToolTip(RadioButton移動, Ml.ªэ)
        ToolTip2.SetToolTip(RadioButton複写, Ml.ªя)

        ' Picks the branch from a property of the sender, read late-bound by the name held in
        ' Ml.kff. Each value from 1 to 14 belongs to the button tested in that branch's first
        ' line. A value outside 1 to 14 runs no branch, and control falls straight to the closing
        ' block.
        Select Case CallByName(sender, Ml.kff, CallType.Get)
            '-----------------------------------------　床入力　--------------------------------------------
            Case 1
                ' Every branch opens with this guard. On the call for the button being unchecked,
                ' the handler stops here, after the baseline reset but before the closing block.
                If RadioButton床入力.Checked = False Then Exit Sub
                ' WorkSentakuSyile is set once per mode: 0 here, then 1, 3, 4, 6, 7, 2, 5, 20, 9,
                ' 11, 8, 12 and 13 in the following branches, in order.
                WorkSentakuSyile = 0
                ToolStripStatusLabel2.Text = Ml.mxo
                RadioButtonエリア削除.Visible = True
                RadioButton選択.Visible = True
                RadioButton補助線.Visible = True
                RadioButton単線削除.Visible = True
                RadioButton移動.Visible = True
                RadioButton複写.Visible = True
                RadioButton平行複写.Visible = True
                RadioButton三角床.Visible = True
                RadioButton四角床.Visible = True
                RadioButton数値入力.Visible = True
                RadioButton三角編集.Visible = True
                RadioButton計測.Visible = True
                RadioButton境界線.Visible = True
                RadioButton多角入力.Visible = True
                RadioButton多角入力.Enabled = True
                多角床全削除ToolStripMenuItem.Enabled = True
                ' 床入力 layout: two columns at Left 4 and 27, with rows from 33 to 148.
                ' GroupBox2.Height 176 is the lowest row, 148, plus 28, the same margin most
                ' branches use.
                RadioButtonエリア削除.Top = 33
                RadioButtonエリア削除.Left = 27
                RadioButton多角入力.Top = 125
                RadioButton四角床.Top = 148
                RadioButton三角床.Top = 148
                RadioButton数値入力.Top = 125
                RadioButton三角編集.Top = 102
                RadioButton三角編集.Left = 27
                RadioButton計測.Top = 79
                RadioButton計測.Left = 27
                RadioButton境界線.Top = 102
                RadioButton境界線.Left = 4

                GroupBox2.Width = 55
                GroupBox2.Height = 176
                ' Panel床選択 is anchored at main_bord's top-left corner, but its visibility is not
                ' changed here.
                Panel床選択.Left = main_bord.Left
                Panel床選択.Top = main_bord.Top

                ToolTip1.SetToolTip(RadioButton三角編集, Ml.poo)
                ToolTip1.SetToolTip(RadioButtonエリア削除, Ml.pop)
                ToolTip1.SetToolTip(RadioButton単線削除, Ml.poq)
                ToolTip1.SetToolTip(RadioButton数値入力, Ml.kkd)
                ToolTip1.SetToolTip(RadioButton四角床, Ml.kte)
                ToolTip1.SetToolTip(RadioButton多角入力, Ml.owm)
                ToolTip2.SetToolTip(RadioButton三角編集, Ml.poo)
                ToolTip2.SetToolTip(RadioButtonエリア削除, Ml.pop)
                ToolTip2.SetToolTip(RadioButton単線削除, Ml.poq)
                ToolTip2.SetToolTip(RadioButton数値入力, Ml.kkd)
                ToolTip2.SetToolTip(RadioButton四角床, Ml.kte)
                ToolTip2.SetToolTip(RadioButton多角入力, Ml.owm)

                ' The room-name list sits 2 pixels under GroupBox2. Example: GroupBox2 at Top 100
                ' with the height of 176 set above gives List室名一覧.Top = 278.
                List室名一覧.Top = GroupBox2.Top + GroupBox2.Height + 2
                RadioButton床入力.FlatStyle = FlatStyle.Popup
                ' If 四角床 is already checked, setting Checked = True again would raise no
                ' CheckedChanged, so GamenSaihyoji is called directly. Otherwise, checking it
                ' hands control to that button's own change handling. Only the first path can show
                ' List室名一覧.
                If RadioButton四角床.Checked = True Then
                    GamenSaihyoji()

                    ' Dir returns an empty string when no file in KihonFolder matches Ml.ұ. The
                    ' list is therefore shown only when such a file exists, Saisyo1Chk is False
                    ' and WorkSentakuSyile is 0, which the branch set on entry.
                    Code = Dir(KihonFolder & Ml.ұ)

                    If Saisyo1Chk = False And Code <> "" Then
                        If WorkSentakuSyile = 0 Then
                            List室名一覧.Visible = True
                        Else
                            List室名一覧.Visible = False
                        End If
                    End If
                Else
                    RadioButton四角床.Checked = True
                End If
                ToolStripStatusLabel3.Text = Ml.kte
                ToolStripSeparator14.Visible = True
                全床壁柱上階複写ToolStripMenuItem.Visible = True
                ' The copy-to-upper-floor item is enabled only for Kaidate = 1 with Kaisu = 1, or
                ' Kaidate = 2 with Kaisu 1 or 2. Example: Kaidate = 2 and Kaisu = 3 leaves it
                ' disabled. The same rule appears in 壁入力.
                If (Kaidate = 1 And Kaisu = 1) Or (Kaidate = 2 And (Kaisu = 1 Or Kaisu = 2)) Then
                    全床壁柱上階複写ToolStripMenuItem.Enabled = True
                Else
                    全床壁柱上階複写ToolStripMenuItem.Enabled = False
                End If
                ToolStripSeparator15.Visible = True

                四角床全削除ToolStripMenuItem.Visible = True
                三角床全削除ToolStripMenuItem.Visible = True
                多角床全削除ToolStripMenuItem.Visible = True
                室名リストの修正ToolStripMenuItem.Visible = True
                ToolStripSeparator31.Visible = True
                床小屋裏床剛性入力時柱壁表示ToolStripMenuItem.Visible = True
                床入力時塗床表示ToolStripMenuItem.Visible = True
                小屋裏面積含床面積ToolStripMenuItem.Visible = True
                ToolStripSeparator32.Visible = True
                ToolStripSeparator33.Visible = False

                ToolStripSeparator13.Visible = True
                補助線全削除ToolStripMenuItem.Visible = True
                補助線延長ToolStripMenuItem.Visible = True
                補助線連結ToolStripMenuItem.Visible = True
                ' Only the X wall-amount label is kept in this mode, retitled with Ml.por. Its
                ' value text is left as it was.
                Label壁量Ｘ題.Text = Ml.por
                Label壁量Ｙ題.Visible = False
                Label壁量Ｙ.Visible = False
                Application.DoEvents()
                ' Here the floor-frame panel follows the バックデータ表示 check, not Kaidate as in 壁入力.
                If バックデータ表示ToolStripMenuItem.Checked = True Then
                    Panel上下階枠.Enabled = True
                End If

                ' The 補助線 sub-tool is usable only while the 補助線表示 menu item is checked. Most
                ' branches repeat this rule.
                If 補助線表示ToolStripMenuItem.Checked = False Then
                    RadioButton補助線.Enabled = False
                Else
                    RadioButton補助線.Enabled = True
                End If
                RadioButton三角編集.Enabled = True
            Case 2
                '-----------------------------------------　壁入力　--------------------------------------------
                If RadioButton壁入力.Checked = False Then Exit Sub

                WorkSentakuSyile = 1
                ToolStripStatusLabel2.Text = Ml.pos
                ' 壁入力 layout: the ten rating buttons fill rows 125 to 217 in pairs, and 制震金具 and
                ' 計測 share row 240, so GroupBox2.Height 268 is 240 + 28. When special buttons are
                ' present, the box is widened from 55 to 100 further down.
                RadioButton数値入力.Top = 102
                RadioButton壁05.Top = 125
                RadioButton壁10.Top = 125
                RadioButton壁15.Top = 148
                RadioButton壁20.Top = 148
                RadioButton壁25.Top = 171
                RadioButton壁30.Top = 171
                RadioButton壁35.Top = 194
                RadioButton壁40.Top = 194
                RadioButton壁45.Top = 217
                RadioButton壁50.Top = 217
                RadioButton制震金具.Top = 240
                RadioButton制震金具.Left = 27
                RadioButton三角編集.Top = 79
                RadioButton三角編集.Left = 27
                RadioButton計測.Top = 240
                RadioButton計測.Left = 4
                RadioButton選択2.Top = 102
                RadioButton選択2.Left = 4
                RadioButton選択.Visible = True
                RadioButton補助線.Visible = True
                RadioButton単線削除.Visible = True
                RadioButtonエリア削除.Visible = True
                RadioButton移動.Visible = True
                RadioButton複写.Visible = True
                RadioButton平行複写.Visible = True
                RadioButton数値入力.Visible = True
                RadioButton計測.Visible = True
                RadioButton選択2.Visible = True
                RadioButton三角編集.Visible = True

                RadioButton壁05.Visible = True
                RadioButton壁10.Visible = True
                RadioButton壁15.Visible = True
                RadioButton壁20.Visible = True
                RadioButton壁25.Visible = True
                RadioButton壁30.Visible = True
                RadioButton壁35.Visible = True
                RadioButton壁40.Visible = True
                RadioButton壁45.Visible = True
                RadioButton壁50.Visible = True

                ' DoEvents is called several times in this branch, letting pending repaints and
                ' queued input run between steps.
                Application.DoEvents()
                ' Unlike 床入力, this mode enables the floor-frame panel on Kaidate > 0 rather than
                ' on the バックデータ表示 check.
                If Kaidate > 0 Then
                    Panel上下階枠.Enabled = True
                End If
                GroupBox2.Width = 55
                ' 制震金具 is shown only when DanperUMUchk is True. Otherwise it stays hidden from the
                ' reset.
                If DanperUMUchk = True Then
                    RadioButton制震金具.Visible = True
                End If
                GroupBox2.Height = 268
                RadioButton壁入力.FlatStyle = FlatStyle.Popup
                ToolStripSeparator14.Visible = True
                全床壁柱上階複写ToolStripMenuItem.Visible = True
                If (Kaidate = 1 And Kaisu = 1) Or (Kaidate = 2 And (Kaisu = 1 Or Kaisu = 2)) Then
                    全床壁柱上階複写ToolStripMenuItem.Enabled = True
                Else
                    全床壁柱上階複写ToolStripMenuItem.Enabled = False
                End If
                ToolStripSeparator15.Visible = True

                耐力壁全削除ToolStripMenuItem.Visible = True
                斜め壁削除ToolStripMenuItem.Visible = True
                Ｌ１１階中柱２階出隅柱ToolStripMenuItem.Visible = True
                土塗壁倍率を１０以上ToolStripMenuItem.Visible = True
                壁倍率05を土塗壁ToolStripMenuItem.Visible = True
                土塗壁倍率を１０以上ToolStripMenuItem.Enabled = True
                ' The three 階高 items appear only under Radio軸組工法, and the same setting gates
                ' enabling 仕様番号表示 below.
                If Radio軸組工法.Checked = True Then
                    階高変更低減ToolStripMenuItem.Visible = True
                    階高変更低減一覧ToolStripMenuItem.Visible = True
                    階高低減内容クリアToolStripMenuItem.Visible = True
                End If
                ToolStripSeparator27.Visible = True
                標準壁表示ToolStripMenuItem.Visible = True
                斜め壁表示ToolStripMenuItem.Visible = True
                ToolStripSeparator28.Visible = True
                筋かい方向表示ToolStripMenuItem.Visible = True
                仕様番号表示ToolStripMenuItem.Visible = True
                耐力壁仕様一覧ToolStripMenuItem.Visible = True
                制震金具箇所数ToolStripMenuItem.Visible = True
                サブパネルToolStripMenuItem.Visible = True
                ToolStripSeparator46.Visible = True
                耐力壁配置確認ToolStripMenuItem.Visible = True
                直下壁柱ToolStripMenuItem.Visible = True
                ToolStripSeparator29.Visible = True
                金物平面表示ToolStripMenuItem.Visible = True
                金物Ｎ値平面表示ToolStripMenuItem.Visible = True
                金物い平面表示無ToolStripMenuItem.Visible = True
                金物数量一覧ToolStripMenuItem.Visible = True
                ToolStripSeparator13.Visible = True
                補助線全削除ToolStripMenuItem.Visible = True
                補助線延長ToolStripMenuItem.Visible = True
                補助線連結ToolStripMenuItem.Visible = True
                If Radio軸組工法.Checked = True Then
                    仕様番号表示ToolStripMenuItem.Enabled = True
                End If
                耐力壁仕様一覧ToolStripMenuItem.Enabled = True
                筋かい方向表示ToolStripMenuItem.Enabled = True

                ' 直下壁柱 is enabled only for Kaisu 2 or 3. The reset has already disabled and
                ' unchecked it.
                If Kaisu = 2 Or Kaisu = 3 Then
                    直下壁柱ToolStripMenuItem.Enabled = True
                End If
                ToolTip1.SetToolTip(RadioButton三角編集, Ml.pot)
                ToolTip2.SetToolTip(RadioButton三角編集, Ml.pot)
                ToolTip1.SetToolTip(RadioButton単線削除, Ml.pou)
                ToolTip2.SetToolTip(RadioButton単線削除, Ml.pou)

                ToolTip1.SetToolTip(RadioButtonエリア削除, Ml.pov)
                ToolTip2.SetToolTip(RadioButtonエリア削除, Ml.pov)
                ToolTip1.SetToolTip(RadioButton数値入力, Ml.pow)
                ToolTip2.SetToolTip(RadioButton数値入力, Ml.pow)
                ToolTip1.SetToolTip(RadioButton選択2, Ml.pox)
                ToolTip2.SetToolTip(RadioButton選択2, Ml.pox)
                ToolTip1.SetToolTip(RadioButton移動, Ml.poy)
                ToolTip2.SetToolTip(RadioButton移動, Ml.poy)
                ToolTip1.SetToolTip(RadioButton複写, Ml.poz)
                ToolTip2.SetToolTip(RadioButton複写, Ml.poz)
                Label壁量Ｘ題.Text = Ml.ppa
                Label壁量Ｙ題.Text = Ml.ppb
                Application.DoEvents()
                ' Q becomes 1 if any of the 20 KabeYoso rows, 0 to 19, has a positive numeric
                ' value in column 6. Val turns non-numeric text into 0, so such rows count as
                ' empty. Example: only row 4 holding "1.5" gives Q = 1. Twenty rows are scanned,
                ' and there are twenty buttons from 特殊A to 特殊T, which are shown or hidden
                ' together.
                Dim Q As Object = 0
                For i = 0 To 19
                    If Val(KabeYoso(i, 6)) > 0 Then Q = 1
                Next i
                Application.DoEvents()

                ' Q is declared Object, so this comparison is late-bound. With no positive row,
                ' all special buttons stay hidden and GroupBox2 keeps width 55. Otherwise it
                ' widens to 100 and all twenty are shown.
                If Q = 0 Then
                    GroupBox2.Width = 55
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
                Else
                    GroupBox2.Width = 100
                    RadioButton特殊A.Visible = True
                    RadioButton特殊B.Visible = True
                    RadioButton特殊C.Visible = True
                    RadioButton特殊D.Visible = True
                    RadioButton特殊E.Visible = True
                    RadioButton特殊F.Visible = True
                    RadioButton特殊G.Visible = True
                    RadioButton特殊H.Visible = True
                    RadioButton特殊I.Visible = True
                    RadioButton特殊J.Visible = True
                    RadioButton特殊K.Visible = True
                    RadioButton特殊L.Visible = True
                    RadioButton特殊M.Visible = True
                    RadioButton特殊N.Visible = True
                    RadioButton特殊O.Visible = True
                    RadioButton特殊P.Visible = True
                    RadioButton特殊Q.Visible = True
                    RadioButton特殊R.Visible = True
                    RadioButton特殊S.Visible = True
                    RadioButton特殊T.Visible = True
                End If
                ' LayoutSujikaiCountPanel runs only after GroupBox2's width for this mode has been
                ' decided.
                LayoutSujikaiCountPanel()

                Application.DoEvents()
                ' Maps KabeNyoryokuNO 8 to 17 onto the ten rating buttons in order. Example:
                ' KabeNyoryokuNO = 12 checks 壁25. Any other value checks none of them. This branch
                ' has no direct GamenSaihyoji call, so an already-checked rating triggers no
                ' redraw here.
                If KabeNyoryokuNO = 8 Then RadioButton壁05.Checked = True
                If KabeNyoryokuNO = 9 Then RadioButton壁10.Checked = True
                If KabeNyoryokuNO = 10 Then RadioButton壁15.Checked = True
                If KabeNyoryokuNO = 11 Then RadioButton壁20.Checked = True
                If KabeNyoryokuNO = 12 Then RadioButton壁25.Checked = True
                If KabeNyoryokuNO = 13 Then RadioButton壁30.Checked = True
                If KabeNyoryokuNO = 14 Then RadioButton壁35.Checked = True
                If KabeNyoryokuNO = 15 Then RadioButton壁40.Checked = True
                If KabeNyoryokuNO = 16 Then RadioButton壁45.Checked = True
                If KabeNyoryokuNO = 17 Then RadioButton壁50.Checked = True
                ' サブパネル is enabled only under Radio軸組工法, and Panel筋かい表 is shown only when that
                ' item is also checked.
                If Radio軸組工法.Checked = True Then
                    サブパネルToolStripMenuItem.Enabled = True
                    If サブパネルToolStripMenuItem.Checked = True Then
                        Panel筋かい表.Visible = True
                    End If
                End If

                標準壁表示ToolStripMenuItem.Enabled = True
                斜め壁表示ToolStripMenuItem.Enabled = True
                If 補助線表示ToolStripMenuItem.Checked = False Then
                    RadioButton補助線.Enabled = False
                Else
                    RadioButton補助線.Enabled = True
                End If
                RadioButton三角編集.Enabled = True
                '-----------------------------------------　柱入力　--------------------------------------------
            Case 3
                If RadioButton柱入力.Checked = False Then Exit Sub
                WorkSentakuSyile = 3
                ToolStripStatusLabel2.Text = Ml.ppc
                ' 柱入力 layout uses rows 33 to 79, so GroupBox2.Height 107 is 79 + 28.
                RadioButton単柱.Top = 33
                RadioButtonエリア削除.Top = 33
                RadioButton通し柱.Top = 56
                RadioButton出隅柱.Top = 56
                RadioButton入接金物.Top = 79
                RadioButton三角編集.Top = 79
                RadioButton三角編集.Left = 27
                RadioButton選択.Visible = True
                RadioButton補助線.Visible = True

                RadioButton単柱.Visible = True
                RadioButtonエリア削除.Visible = True
                RadioButton三角編集.Visible = True
                ' 通し柱 is offered only when Kaidate > 0.
                If Kaidate > 0 Then
                    RadioButton通し柱.Visible = True
                End If
                RadioButton出隅柱.Visible = True
                RadioButton入接金物.Visible = True
                ToolTip1.SetToolTip(RadioButton三角編集, Ml.pnm)
                ToolTip1.SetToolTip(RadioButtonエリア削除, Ml.ppd)
                ToolTip2.SetToolTip(RadioButton三角編集, Ml.pnm)
                ToolTip2.SetToolTip(RadioButtonエリア削除, Ml.ppd)
                GroupBox2.Width = 55
                GroupBox2.Height = 107
                RadioButton柱入力.FlatStyle = FlatStyle.Popup
                ' Same pattern as 床入力: an already-checked 補助線 gets a direct redraw, because
                ' re-checking it raises no event.
                If RadioButton補助線.Checked = True Then
                    GamenSaihyoji()
                Else
                    RadioButton補助線.Checked = True
                End If
                ToolStripSeparator14.Visible = True
                単柱全削除ToolStripMenuItem.Visible = True

                通し柱全削除ToolStripMenuItem.Visible = True
                出隅柱全削除ToolStripMenuItem.Visible = True

                入力接合金物削除ToolStripMenuItem.Visible = True
                ToolStripSeparator13.Visible = True
                補助線全削除ToolStripMenuItem.Visible = True

                補助線延長ToolStripMenuItem.Visible = True

                補助線連結ToolStripMenuItem.Visible = True
                ToolStripSeparator33.Visible = True
                ' This mode hides both the D coordinate labels and the wall-amount labels.
                LabelＸ座標D題.Visible = False
                LabelＹ座標D題.Visible = False
                Label壁量Ｘ題.Visible = False
                Label壁量Ｙ題.Visible = False
                LabelＸ座標D.Visible = False
                LabelＹ座標D.Visible = False
                Label壁量Ｘ.Visible = False
                Label壁量Ｙ.Visible = False
                ' Here 三角編集 also follows the 補助線表示 check, unlike in 床入力 and 壁入力, where it is
                ' always enabled.
                If 補助線表示ToolStripMenuItem.Checked = False Then
                    RadioButton補助線.Enabled = False
                    RadioButton三角編集.Enabled = False
                Else
                    RadioButton補助線.Enabled = True
                    RadioButton三角編集.Enabled = True
                End If
                '-----------------------------------------　梁入力　--------------------------------------------
            Case 4
                If RadioButton梁入力.Checked = False Then Exit Sub
                WorkSentakuSyile = 4
                ToolStripStatusLabel2.Text = Ml.ppe
                ' 梁入力 layout uses rows 33 and 56, giving a height of 84 = 56 + 28.
                RadioButton梁配置.Top = 56
                RadioButton三角編集.Top = 33
                RadioButton三角編集.Left = 27
                RadioButton選択.Visible = True
                RadioButton補助線.Visible = True
                RadioButton単線削除.Visible = True
                RadioButton梁配置.Visible = True
                RadioButton三角編集.Visible = True
                ToolTip1.SetToolTip(RadioButton三角編集, Ml.pnm)
                ToolTip1.SetToolTip(RadioButton単線削除, Ml.ppf)
                ToolTip1.SetToolTip(RadioButton梁配置, Ml.loi)
                ToolTip2.SetToolTip(RadioButton三角編集, Ml.pnm)
                ToolTip2.SetToolTip(RadioButton単線削除, Ml.ppf)
                ToolTip2.SetToolTip(RadioButton梁配置, Ml.loi)
                GroupBox2.Width = 55
                GroupBox2.Height = 84
                RadioButton梁入力.FlatStyle = FlatStyle.Popup
                If RadioButton梁配置.Checked = True Then
                    GamenSaihyoji()
                Else
                    RadioButton梁配置.Checked = True
                End If
                ' This mode, like 部屋線消去, 通り芯入力, 床剛性 and 耐力壁線, forces the display menu to 一般表示 and
                ' unchecks both back-data items.
                ToolStripSeparator14.Visible = True
                梁全削除ToolStripMenuItem.Visible = True
                一般表示ToolStripMenuItem.Checked = True
                一般バックデータ表示ToolStripMenuItem.Checked = False
                バックデータ表示ToolStripMenuItem.Checked = False
                ToolStripSeparator13.Visible = True
                補助線全削除ToolStripMenuItem.Visible = True
                補助線延長ToolStripMenuItem.Visible = True
                補助線連結ToolStripMenuItem.Visible = True
                ToolStripSeparator33.Visible = True
                Label壁量Ｘ題.Visible = False
                Label壁量Ｙ題.Visible = False
                Label壁量Ｘ.Visible = False
                Label壁量Ｙ.Visible = False
                If 補助線表示ToolStripMenuItem.Checked = False Then
                    RadioButton補助線.Enabled = False
                    RadioButton三角編集.Enabled = False
                Else
                    RadioButton補助線.Enabled = True
                    RadioButton三角編集.Enabled = True
                End If
                '-----------------------------------------　小屋裏物置　--------------------------------------------
            Case 5
                If RadioButton小屋裏物置.Checked = False Then Exit Sub
                WorkSentakuSyile = 6
                ToolStripStatusLabel2.Text = Ml.ppg
                ' 小屋裏物置 layout puts 三角編集 on row 33, 数値入力 on 79 and 四角床 on 102, so the height is
                ' 130 = 102 + 28.
                RadioButton数値入力.Top = 79
                RadioButton三角編集.Top = 33
                RadioButton三角編集.Left = 27
                RadioButton選択.Visible = True
                RadioButton補助線.Visible = True
                RadioButton単線削除.Visible = True
                RadioButton移動.Visible = True
                RadioButton複写.Visible = True
                RadioButton平行複写.Visible = True
                RadioButton四角床.Visible = True
                RadioButton数値入力.Visible = True
                RadioButton三角編集.Visible = True
                RadioButton四角床.Top = 102
                ToolTip1.SetToolTip(RadioButton三角編集, Ml.pnm)
                ToolTip1.SetToolTip(RadioButton単線削除, Ml.pph)
                ToolTip1.SetToolTip(RadioButton数値入力, Ml.ppi)
                ToolTip1.SetToolTip(RadioButton四角床, Ml.pkt)
                ToolTip2.SetToolTip(RadioButton三角編集, Ml.pnm)
                ToolTip2.SetToolTip(RadioButton単線削除, Ml.pph)
                ToolTip2.SetToolTip(RadioButton数値入力, Ml.ppi)
                ToolTip2.SetToolTip(RadioButton四角床, Ml.pkt)
                GroupBox2.Width = 55
                GroupBox2.Height = 130
                RadioButton小屋裏物置.FlatStyle = FlatStyle.Popup
                If RadioButton四角床.Checked = True Then
                    GamenSaihyoji()
                Else
                    RadioButton四角床.Checked = True
                End If
                ToolStripStatusLabel3.Text = Ml.pkt
                ToolStripSeparator14.Visible = True
                小屋裏物置全削除ToolStripMenuItem.Visible = True
                ToolStripSeparator31.Visible = True
                床小屋裏床剛性入力時柱壁表示ToolStripMenuItem.Visible = True
                床入力時塗床表示ToolStripMenuItem.Visible = True
                ' Separator 32 is hidden and 33 shown when Radio耐風等級１ is checked together with
                ' 耐震等級２ or ３, or when Radio耐風等級２ is checked. Every other combination shows 32 and
                ' hides 33. Example: 耐風1 with 耐震1 shows 32.
                If Radio耐風等級１.Checked = True And (Radio耐震等級２.Checked = True Or Radio耐震等級３.Checked = True) Then
                    ToolStripSeparator32.Visible = False
                    ToolStripSeparator33.Visible = True
                ElseIf Radio耐風等級２.Checked = True Then
                    ToolStripSeparator32.Visible = False
                    ToolStripSeparator33.Visible = True
                Else
                    ToolStripSeparator32.Visible = True
                    ToolStripSeparator33.Visible = False
                End If
                ToolStripSeparator13.Visible = True
                補助線全削除ToolStripMenuItem.Visible = True
                補助線延長ToolStripMenuItem.Visible = True
                補助線連結ToolStripMenuItem.Visible = True
                Label壁量Ｘ題.Text = Ml.por
                Label壁量Ｙ題.Visible = False
                Label壁量Ｙ.Visible = False

                ' All three options in Group小屋太陽Ｐ are offered only when KeisanHoho = 11 and
                ' 建物重量選択Chk is True, with Radio両方 preselected. Otherwise Radio小屋裏 is forced on and
                ' the other two are disabled.
                If KeisanHoho = 11 And 建物重量選択Chk = True Then
                    Radio両方.Checked = True
                    Radio両方.Enabled = True
                    Radio太陽Ｐ.Enabled = True
                Else
                    Radio小屋裏.Checked = True
                    Radio両方.Enabled = False
                    Radio太陽Ｐ.Enabled = False
                End If
                Radio両方.Text = Ml.ppj
                Radio小屋裏.Text = Ml.ppk
                Radio太陽Ｐ.Text = Ml.ppl
                ' The group is placed 5 pixels under GroupBox2. Example: GroupBox2.Top 100 with
                ' the height of 130 set above gives Top = 235.
                Group小屋太陽Ｐ.Left = GroupBox2.Left
                Group小屋太陽Ｐ.Top = GroupBox2.Top + GroupBox2.Height + 5
                Group小屋太陽Ｐ.Visible = True
                If 補助線表示ToolStripMenuItem.Checked = False Then
                    RadioButton補助線.Enabled = False
                    RadioButton三角編集.Enabled = False
                Else
                    RadioButton補助線.Enabled = True
                    RadioButton三角編集.Enabled = True
                End If
                '-----------------------------------------　部屋線消去　--------------------------------------------
            Case 6
                If RadioButton部屋線消去.Checked = False Then Exit Sub
                WorkSentakuSyile = 7
                ' This branch also sets ToolStripStatusLabel1, as do 通り芯入力 and 床面積入力. The other
                ' modes leave that label unchanged.
                ToolStripStatusLabel1.Text = Ml.ppm
                ToolStripStatusLabel2.Text = Ml.loa
                ToolTip1.SetToolTip(RadioButton補助線, Ml.ppn)
                ToolTip1.SetToolTip(RadioButtonエリア削除, Ml.ppo)
                ToolTip2.SetToolTip(RadioButton補助線, Ml.ppn)
                ToolTip2.SetToolTip(RadioButtonエリア削除, Ml.ppo)
                RadioButton補助線.Visible = True
                RadioButtonエリア削除.Visible = True
                GroupBox2.Width = 55
                ' 部屋線消去 uses only 補助線 and エリア削除, with エリア削除 on row 33, so the height is 61 = 33 +
                ' 28.
                GroupBox2.Height = 61
                RadioButton部屋線消去.FlatStyle = FlatStyle.Popup
                If RadioButton補助線.Checked = True Then
                    GamenSaihyoji()
                Else
                    RadioButton補助線.Checked = True
                End If
                ToolStripStatusLabel3.Text = Ml.pjw
                WorkLineCount = LineCount
                部屋線消去全削除ToolStripMenuItem.Visible = True
                一般表示ToolStripMenuItem.Checked = True
                一般バックデータ表示ToolStripMenuItem.Checked = False
                バックデータ表示ToolStripMenuItem.Checked = False
                Label壁量Ｘ題.Visible = False
                Label壁量Ｙ題.Visible = False
                Label壁量Ｘ.Visible = False
                Label壁量Ｙ.Visible = False
                ' Here 補助線 is enabled regardless of the 補助線表示 check.
                RadioButton補助線.Enabled = True
                ToolStripSeparator33.Visible = True
                '-----------------------------------------　通り芯入力　--------------------------------------------
            Case 7
                If RadioButton通り芯入力.Checked = False Then Exit Sub
                WorkSentakuSyile = 2
                ToolStripStatusLabel2.Text = Ml.ppp
                ' 通り芯入力 layout puts the direction pair on row 56, so the height is 84 = 56 + 28.
                RadioButtonＸ方向.Top = 56
                RadioButtonＹ方向.Top = 56
                RadioButton選択.Visible = True
                RadioButton補助線.Visible = True
                RadioButton単線削除.Visible = True
                RadioButtonＸ方向.Visible = True
                RadioButtonＹ方向.Visible = True
                Button通り芯一括.Visible = True
                GroupBox2.Width = 55
                GroupBox2.Height = 84
                RadioButton通り芯入力.FlatStyle = FlatStyle.Popup
                If RadioButtonＸ方向.Checked = True Then
                    GamenSaihyoji()
                Else
                    RadioButtonＸ方向.Checked = True
                End If
                ToolStripStatusLabel1.Text = Ml.plp
                ' Group原点 goes 3 pixels under GroupBox2 (Top = GroupBox2.Top + 84 + 3), but takes
                ' its Left from GroupBox1.
                Group原点.Left = GroupBox1.Left
                Group原点.Top = GroupBox2.Top + GroupBox2.Height + 3
                ToolStripSeparator13.Visible = False
                通り芯編集ToolStripMenuItem.Visible = True
                一般表示ToolStripMenuItem.Checked = True
                一般バックデータ表示ToolStripMenuItem.Checked = False
                バックデータ表示ToolStripMenuItem.Checked = False
                ToolStripSeparator33.Visible = True
                LabelＸ座標D題.Visible = False
                LabelＹ座標D題.Visible = False
                Label壁量Ｘ題.Visible = False
                Label壁量Ｙ題.Visible = False
                LabelＸ座標D.Visible = False
                LabelＹ座標D.Visible = False
                Label壁量Ｘ.Visible = False
                Label壁量Ｙ.Visible = False
                ' Unless Ｙ方向 holds the check, Ｘ方向 is checked again, so one of the two ends up
                ' checked before the tooltips are set.
                If RadioButtonＹ方向.Checked = False Then
                    RadioButtonＸ方向.Checked = True
                End If
                ToolTip1.SetToolTip(RadioButtonＸ方向, Ml.ppq)
                ToolTip1.SetToolTip(RadioButtonＹ方向, Ml.ppr)
                ToolTip1.SetToolTip(RadioButton補助線, Ml.pjx)
                ToolTip1.SetToolTip(RadioButton単線削除, Ml.pps)
                ToolTip1.SetToolTip(RadioButtonエリア削除, Ml.ppt)
                ToolTip1.SetToolTip(RadioButton選択, Ml.kke)
                ToolTip2.SetToolTip(RadioButtonＸ方向, Ml.ppq)
                ToolTip2.SetToolTip(RadioButtonＹ方向, Ml.ppr)
                ToolTip2.SetToolTip(RadioButton補助線, Ml.pjx)
                ToolTip2.SetToolTip(RadioButton単線削除, Ml.pps)
                ToolTip2.SetToolTip(RadioButtonエリア削除, Ml.ppt)
                ToolTip2.SetToolTip(RadioButton選択, Ml.kke)
                ' SinGenten values 0 to 3 select the origin-corner radio. Any other value leaves
                ' the current choice.
                If SinGenten = 0 Then Radio原点左下.Checked = True
                If SinGenten = 1 Then Radio原点左上.Checked = True
                If SinGenten = 2 Then Radio原点右上.Checked = True
                If SinGenten = 3 Then Radio原点右下.Checked = True
                ' Group原点 is visible unless 任意軸名 is checked.
                If 任意軸名ToolStripMenuItem.Checked = True Then
                    Group原点.Visible = False
                Else
                    Group原点.Visible = True
                End If

                ' The scan below looks for any drawing line of type 4. 通り芯一括作成処理 runs only when such a
                ' line exists and no axis lines exist yet.
                iqc = False
                ' With LineCount = 0 the scan is skipped, and control drops directly to L2.
                If LineCount <> 0 Then
                    For i = 1 To LineCount
                        If CadData(i, 0) = 4 Then GoTo L1
                    Next
                    GoTo L2
L1:
                    ' With a type-4 line present, 通り芯一括作成処理 runs only while SinCount is still 0.
                    If SinCount = 0 Then
                        通り芯一括作成処理()
                        Button通り芯一括.ForeColor = Color.FromArgb(255, 0, 125, 0)
                        ToolTip1.SetToolTip(Button通り芯一括, Ml.ofq)
                        ToolTip2.SetToolTip(Button通り芯一括, Ml.ofq)
                    End If

                End If
L2:
                ' From L2 on, the button colour and tooltip are settled regardless of the steps
                ' above: first red with Ml.ofs, then green with Ml.ofq only when SinCount > 0 and
                ' some SinData row has 2 in column 7. Example: rows with column 7 values 0 and 2
                ' end green.
                Button通り芯一括.ForeColor = Color.FromArgb(255, 255, 0, 0)
                ToolTip1.SetToolTip(Button通り芯一括, Ml.ofs)
                ToolTip2.SetToolTip(Button通り芯一括, Ml.ofs)
                If SinCount > 0 Then
                    Dim Q As Integer = 0
                    For i = 1 To SinCount
                        If SinData(i, 7) = 2 Then Q = 1
                    Next
                    If Q = 1 Then
                        Button通り芯一括.ForeColor = Color.FromArgb(255, 0, 125, 0)
                        ToolTip1.SetToolTip(Button通り芯一括, Ml.ofq)
                        ToolTip2.SetToolTip(Button通り芯一括, Ml.ofq)
                    End If

                End If

                ' 補助線 is enabled here regardless of the 補助線表示 check.
                RadioButton補助線.Enabled = True
            Case 8
                '-----------------------------------------　床面積入力　--------------------------------------------
                If RadioButton床面積入力.Checked = False Then Exit Sub
                WorkSentakuSyile = 5

                ToolStripStatusLabel2.Text = Ml.ppu

                RadioButtonＸ方向.Top = 56
                RadioButtonＹ方向.Top = 56
                RadioButton単線削除.Visible = True
                RadioButtonＸ方向.Visible = True
                RadioButtonＹ方向.Visible = True
                GroupBox2.Width = 55
                GroupBox2.Height = 84
                RadioButton床面積入力.FlatStyle = FlatStyle.Popup
                ' inr is set to 22 before the default direction radio is checked, so anything that
                ' radio's change runs already sees the new value.
                inr = 22
                If RadioButtonＸ方向.Checked = True Then
                    GamenSaihyoji()
                Else
                    RadioButtonＸ方向.Checked = True
                End If

                ToolStripStatusLabel1.Text = Ml.pln

                ' JusokuChk is True exactly when JusokuCount is above zero.
                If JusokuCount > 0 Then
                    JusokuChk = True
                Else
                    JusokuChk = False
                End If
                床削除ToolStripMenuItem.Visible = True

                LabelＸ座標D題.Visible = False
                LabelＸ座標D.Visible = False
                Label壁量Ｘ題.ForeColor = Color.Black
                Label壁量Ｙ題.ForeColor = Color.Black
                ' The value labels are cleared first and then refilled with the ratios computed
                ' below.
                Label壁量Ｘ.Text = ""
                Label壁量Ｙ.Text = ""
                ToolTip1.SetToolTip(RadioButtonＸ方向, Ml.ppv)
                ToolTip1.SetToolTip(RadioButtonＹ方向, Ml.ppw)
                ToolTip1.SetToolTip(RadioButton単線削除, Ml.ppx)
                ToolTip2.SetToolTip(RadioButtonＸ方向, Ml.ppv)
                ToolTip2.SetToolTip(RadioButtonＹ方向, Ml.ppw)
                ToolTip2.SetToolTip(RadioButton単線削除, Ml.ppx)
                LabelＹ座標D題.Text = Ml.plj
                Label壁量Ｘ題.Text = Ml.plk
                Label壁量Ｙ題.Text = Ml.pll
                ' The three area routines run before the ratio step below, which reads SumKabe1P4X
                ' and HituyoKabe1P4X for the current Kaisu.
                CalcJusikuKoyaMenseki()
                CalcJusikuBalMenseki()
                AddJusikuBalKaku3Menseki()
                ' Each ratio is the sum divided by the required value for the current Kaisu,
                ' truncated (not rounded) to two decimals. It is 0 when the required value is 0,
                ' so no division by zero occurs. Example: 13.7 over 12.0 is 1.1416…, Fix(114.16) =
                ' 114, giving 1.14.
                If HituyoKabe1P4X(Kaisu, 1) = 0 Then
                    JusokuRituX(Kaisu, 1) = 0
                Else
                    JusokuRituX(Kaisu, 1) = Fix((SumKabe1P4X(Kaisu, 1) / HituyoKabe1P4X(Kaisu, 1)) * 100) / 100
                End If
                If HituyoKabe1P4X(Kaisu, 0) = 0 Then
                    JusokuRituX(Kaisu, 0) = 0
                Else
                    JusokuRituX(Kaisu, 0) = Fix((SumKabe1P4X(Kaisu, 0) / HituyoKabe1P4X(Kaisu, 0)) * 100) / 100
                End If
                ' JusokuKabeRitu(Kaisu, 1) is Ml.okp when both ratios reach 1. Otherwise it is the
                ' smaller ratio divided by the larger, again truncated to two decimals. Example:
                ' 0.80 and 1.14 give 0.80 / 1.14 = 0.7017…, stored as 0.70.
                If JusokuRituX(Kaisu, 0) >= 1 And JusokuRituX(Kaisu, 1) >= 1 Then
                    JusokuKabeRitu(Kaisu, 1) = Ml.okp
                ElseIf JusokuRituX(Kaisu, 0) <= JusokuRituX(Kaisu, 1) Then
                    JusokuKabeRitu(Kaisu, 1) = Fix((JusokuRituX(Kaisu, 0) / JusokuRituX(Kaisu, 1)) * 100) / 100
                ElseIf JusokuRituX(Kaisu, 0) > JusokuRituX(Kaisu, 1) Then
                    JusokuKabeRitu(Kaisu, 1) = Fix((JusokuRituX(Kaisu, 1) / JusokuRituX(Kaisu, 0)) * 100) / 100
                End If
                ' The first test reads the stored value as text, comparing its last two characters
                ' and its first character. Otherwise the label turns blue with the Ml.pil suffix
                ' above 0.5, and red with the Ml.pim suffix at 0.5 or below, so 0.5 itself is red.
                ' A value that passes neither comparison falls through to black, unsuffixed text.
                If Strings.Right(JusokuKabeRitu(Kaisu, 1), 2) = Ml.lva And Strings.Left(JusokuKabeRitu(Kaisu, 1), 1) = Ml.plm Then
                    LabelＹ座標D.ForeColor = Color.Blue
                    LabelＹ座標D.Text = Ml.lva
                ElseIf JusokuKabeRitu(Kaisu, 1) > 0.5 Then
                    LabelＹ座標D.ForeColor = Color.Blue
                    LabelＹ座標D.Text = Format(JusokuKabeRitu(Kaisu, 1), Ml.kfa) & Ml.pil
                ElseIf JusokuKabeRitu(Kaisu, 1) <= 0.5 Then
                    LabelＹ座標D.ForeColor = Color.Red
                    LabelＹ座標D.Text = Format(JusokuKabeRitu(Kaisu, 1), Ml.kfa) & Ml.pim
                Else
                    LabelＹ座標D.ForeColor = Color.Black
                    LabelＹ座標D.Text = Format(JusokuKabeRitu(Kaisu, 1), Ml.kfa)
                End If
                Label壁量Ｘ.ForeColor = Color.Black
                Label壁量Ｙ.ForeColor = Color.Black
                ' The two per-direction ratios appear in the wall-amount labels, using the same
                ' Ml.kfa format.
                Label壁量Ｘ.Text = Format(JusokuRituX(Kaisu, 0), Ml.kfa)
                Label壁量Ｙ.Text = Format(JusokuRituX(Kaisu, 1), Ml.kfa)
                ' LabelＹ座標D is blanked when its text equals Ml.pin.
                If LabelＹ座標D.Text = Ml.pin Then LabelＹ座標D.Text = ""

                ' The information message appears only when JusokuCount is 0, and only after the
                ' labels have been filled.
                If JusokuCount = 0 Then
                    MessageBox.Show(Ml.ppy, Ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If


            Case 9
                '-----------------------------------------　負担入力　--------------------------------------------
                If RadioButton負担.Checked = False Then Exit Sub
                WorkSentakuSyile = 20

                ToolStripStatusLabel2.Text = Ml.ppz

                RadioButton選択.Visible = True
                RadioButton平行複写.Visible = True
                RadioButton単線削除.Visible = True
                RadioButton梁配置.Visible = True
                RadioButton外壁ライン.Visible = True
                RadioButton屋根ライン.Visible = True
                RadioButton床面積ライン.Visible = True
                RadioButton計測.Visible = True
                RadioButton外壁ライン.Enabled = True
                RadioButton屋根ライン.Enabled = True
                RadioButton床面積ライン.Enabled = True
                ' 負担 layout moves 平行複写 to row 10 of the right column and 計測 to row 33, away from
                ' their defaults. The lowest row is 79, so the height is 107.
                RadioButton梁配置.Left = 4
                RadioButton梁配置.Top = 56
                RadioButton計測.Left = 27
                RadioButton計測.Top = 33
                RadioButton外壁ライン.Left = 27
                RadioButton外壁ライン.Top = 56
                RadioButton屋根ライン.Left = 4
                RadioButton屋根ライン.Top = 79
                RadioButton床面積ライン.Left = 27
                RadioButton床面積ライン.Top = 79
                RadioButton平行複写.Left = 27
                RadioButton平行複写.Top = 10
                ToolTip1.SetToolTip(RadioButton梁配置, Ml.plf)
                ToolTip1.SetToolTip(RadioButton屋根ライン, Ml.pqa)
                ToolTip1.SetToolTip(RadioButton床面積ライン, Ml.pqb)
                ToolTip1.SetToolTip(RadioButton単線削除, Ml.pou)
                ToolTip1.SetToolTip(RadioButton外壁ライン, Ml.pob)
                ToolTip2.SetToolTip(RadioButton梁配置, Ml.plf)
                ToolTip2.SetToolTip(RadioButton屋根ライン, Ml.pqa)
                ToolTip2.SetToolTip(RadioButton床面積ライン, Ml.pqb)
                ToolTip2.SetToolTip(RadioButton単線削除, Ml.pou)
                ToolTip2.SetToolTip(RadioButton外壁ライン, Ml.pob)
                GroupBox2.Width = 55
                GroupBox2.Height = 107
                ' Panel梁種類 is placed 2 pixels in and 5 pixels below GroupBox2. Its visibility is
                ' not changed here.
                Panel梁種類.Left = GroupBox2.Left + 2
                Panel梁種類.Top = GroupBox2.Top + GroupBox2.Height + 5
                RadioButton負担.FlatStyle = FlatStyle.Popup
                ' Radio大梁 is checked only when 梁配置 had to be checked here. If 梁配置 was already
                ' checked, the current beam type is kept.
                If RadioButton梁配置.Checked = True Then
                    GamenSaihyoji()
                Else
                    RadioButton梁配置.Checked = True
                    Radio大梁.Checked = True
                End If
                ' The two 補助線 menu items get the texts Ml.pqc and Ml.pqd in this mode. The reset
                ' near the top restores Ml.pog and Ml.poh on the next change.
                ToolStripStatusLabel3.Text = Ml.plf
                補助線延長ToolStripMenuItem.Text = Ml.pqc
                補助線連結ToolStripMenuItem.Text = Ml.pqd
                補助線延長ToolStripMenuItem.Visible = True
                補助線連結ToolStripMenuItem.Visible = True
                ToolStripSeparator16.Visible = True
                柱負担面削除ToolStripMenuItem.Visible = True
                分割ライン削除ToolStripMenuItem.Visible = True
                柱負担梁ライン削除ToolStripMenuItem.Visible = True
                ' Checking 分割2 and then 分割1 leaves 分割1 checked. When both sit in one container,
                ' the second assignment is a real change even if 分割1 was already checked, so its
                ' change handling runs.
                Radio柱負担分割2.Checked = True
                Radio柱負担分割1.Checked = True

                ' In this mode the floor-frame panel and 下階 are enabled in every case, and 当階 is
                ' checked without the iru flag used in the reset.
                Panel上下階枠.Enabled = True
                RadioButton下階.Enabled = True
                ToolStripSeparator33.Visible = True
                RadioButton当階.Checked = True
                ToolTip1.SetToolTip(RadioButton下階, Ml.pqe)
                ToolTip1.SetToolTip(RadioButton上階, Ml.pqf)
                ToolTip2.SetToolTip(RadioButton下階, Ml.pqe)
                ToolTip2.SetToolTip(RadioButton上階, Ml.pqf)

                ' The panel anchored to main_bord at the start of the handler is made visible only
                ' here.
                Panel分割梁編集.Visible = True
            Case 10
                '-----------------------------------------　準耐力壁入力　--------------------------------------------
                If RadioButton準耐力壁.Checked = False Then Exit Sub
                WorkSentakuSyile = 9
                ToolStripStatusLabel2.Text = Ml.kyx
                ' 準耐力壁 layout places six 準壁 buttons on rows 102 to 148 and 計測 on row 171, so the
                ' height is 199 = 171 + 28.
                RadioButton準壁1.Top = 102
                RadioButton準壁2.Top = 102
                RadioButton準壁3.Top = 125
                RadioButton準壁4.Top = 125
                RadioButton準壁5.Top = 148
                RadioButton準壁6.Top = 148
                RadioButton準壁7.Top = 171
                RadioButton準壁7.Left = 4
                RadioButton数値入力.Top = 10
                RadioButton選択2.Top = 79
                RadioButton選択2.Left = 4
                RadioButton三角編集.Top = 79
                RadioButton三角編集.Left = 27
                RadioButton計測.Top = 171
                RadioButton計測.Left = 27
                RadioButton選択.Visible = True
                RadioButton数値入力.Visible = True
                RadioButton単線削除.Visible = True
                RadioButtonエリア削除.Visible = True
                RadioButton準壁1.Visible = True
                RadioButton準壁2.Visible = True
                RadioButton準壁3.Visible = True
                RadioButton準壁4.Visible = True
                RadioButton準壁5.Visible = True
                RadioButton準壁6.Visible = True
                RadioButton選択2.Visible = True
                RadioButton計測.Visible = True
                RadioButton三角編集.Visible = True
                RadioButton移動.Visible = True
                RadioButton複写.Visible = True
                ' 準耐壁倍率 is shown and unchecked each time this mode is entered.
                ToolStripSeparator17.Visible = True
                準耐壁倍率ToolStripMenuItem.Visible = True
                準耐壁倍率ToolStripMenuItem.Checked = False
                Button接合金物一覧.Visible = False
                ToolTip1.SetToolTip(RadioButton三角編集, Ml.pqg)
                ToolTip1.SetToolTip(RadioButton選択2, Ml.pqh)
                ToolTip1.SetToolTip(RadioButton単線削除, Ml.pou)
                ToolTip1.SetToolTip(RadioButtonエリア削除, Ml.pqi)
                ToolTip1.SetToolTip(RadioButton数値入力, Ml.pqj)
                ToolTip1.SetToolTip(RadioButton移動, Ml.poy)
                ToolTip1.SetToolTip(RadioButton複写, Ml.poz)

                ToolTip2.SetToolTip(RadioButton三角編集, Ml.pqg)
                ToolTip2.SetToolTip(RadioButton選択2, Ml.pqh)
                ToolTip2.SetToolTip(RadioButton単線削除, Ml.pou)
                ToolTip2.SetToolTip(RadioButtonエリア削除, Ml.pqi)
                ToolTip2.SetToolTip(RadioButton数値入力, Ml.pqj)
                ToolTip2.SetToolTip(RadioButton移動, Ml.poy)
                ToolTip2.SetToolTip(RadioButton複写, Ml.poz)

                GroupBox2.Width = 55
                GroupBox2.Height = 199
                RadioButton準耐力壁.FlatStyle = FlatStyle.Popup
                If RadioButton準壁1.Checked = True Then
                    GamenSaihyoji()
                Else
                    RadioButton準壁1.Checked = True
                End If
                準耐力壁全削除ToolStripMenuItem.Visible = True
                腰垂壁削除ToolStripMenuItem.Visible = True
                ToolStripSeparator13.Visible = True
                ToolStripSeparator33.Visible = True
                Label壁量Ｘ題.Text = Ml.ppa
                Label壁量Ｙ題.Text = Ml.ppb
                ' The wall-amount labels show Seino_SumKabeRyoX and Seino_SumKabeRyoY for the
                ' current Kaisu, formatted with Ml.kfa.
                Label壁量Ｘ.Text = Format(Seino_SumKabeRyoX(Kaisu), Ml.kfa)
                Label壁量Ｙ.Text = Format(Seino_SumKabeRyoY(Kaisu), Ml.kfa)
                RadioButton三角編集.Enabled = True
            Case 11
                '-----------------------------------------　床剛性入力　--------------------------------------------
                If RadioButton床剛性.Checked = False Then Exit Sub
                WorkSentakuSyile = 11
                ToolStripStatusLabel2.Text = Ml.loq
                ' SuiheiyukaNo and, further down, irl are zeroed each time 床剛性 is entered.
                SuiheiyukaNo = 0
                床剛性認識番号表示ToolStripMenuItem.Checked = False
                ToolTip1.SetToolTip(RadioButton多角入力, Ml.loq)
                ToolTip2.SetToolTip(RadioButton多角入力, Ml.loq)

                ToolStrip計算結果.ToolTipText = Ml.pqk
                RadioButton平行複写.Left = 27
                RadioButton平行複写.Top = 33
                RadioButton多角入力.Top = 56
                RadioButton火打.Top = 56
                RadioButton選択2.Left = 4
                RadioButton選択2.Top = 79
                RadioButton三角編集.Top = 79
                RadioButton三角編集.Left = 27
                RadioButton選択.Visible = True
                RadioButton補助線.Visible = True
                RadioButton単線削除.Visible = True
                RadioButton平行複写.Visible = True
                RadioButton多角入力.Visible = True
                RadioButton多角入力.Enabled = True
                RadioButton火打.Visible = True
                RadioButton選択2.Visible = True
                RadioButton三角編集.Visible = True
                Button床区画表示.Visible = True
                Button床区画表示.Enabled = True
                Button水平構面床倍率一覧.Visible = True
                ' The two buttons sit under the radio rows, at Top 102 and 121 in the left column,
                ' which is why GroupBox2 is 145 high here.
                Button水平構面床倍率一覧.Top = 102
                Button水平構面床倍率一覧.Left = 4
                Button床区画表示.Top = 121
                Button床区画表示.Left = 4
                ' The 床区画表示 tooltip depends on whether YukaKukakuCount is above zero.
                If YukaKukakuCount > 0 Then
                    ToolTip1.SetToolTip(Button床区画表示, Ml.pql)
                    ToolTip2.SetToolTip(Button床区画表示, Ml.pql)
                Else
                    ToolTip1.SetToolTip(Button床区画表示, Ml.pqm)
                    ToolTip2.SetToolTip(Button床区画表示, Ml.pqm)
                End If
                irl = 0
                Button接合金物一覧.Visible = False
                ToolTip1.SetToolTip(RadioButton三角編集, Ml.pqn)
                ToolTip1.SetToolTip(RadioButton選択2, Ml.pqo)
                ToolTip1.SetToolTip(RadioButton単線削除, Ml.pqp)
                ToolTip2.SetToolTip(RadioButton三角編集, Ml.pqn)
                ToolTip2.SetToolTip(RadioButton選択2, Ml.pqo)
                ToolTip2.SetToolTip(RadioButton単線削除, Ml.pqp)
                GroupBox2.Width = 55
                GroupBox2.Height = 145

                RadioButton床剛性.FlatStyle = FlatStyle.Popup

                LabelＸ座標D題.Visible = False
                LabelＸ座標D.Visible = False
                LabelＹ座標D題.Visible = False
                LabelＹ座標D.Visible = False
                Label壁量Ｘ題.Text = Ml.ªѓ
                Label壁量Ｘ.Text = ""
                Label壁量Ｙ題.Visible = False
                Label壁量Ｙ.Visible = False

                If RadioButton多角入力.Checked = True Then
                    GamenSaihyoji()
                Else
                    RadioButton多角入力.Checked = True
                End If
                ToolStripSeparator14.Visible = True
                床剛性全削除ToolStripMenuItem.Visible = True
                火打全削除ToolStripMenuItem.Visible = True
                火打一括変換ToolStripMenuItem.Visible = True
                ToolStripSeparator31.Visible = True
                床小屋裏床剛性入力時柱壁表示ToolStripMenuItem.Visible = True
                一般表示ToolStripMenuItem.Checked = True
                一般バックデータ表示ToolStripMenuItem.Checked = False
                バックデータ表示ToolStripMenuItem.Checked = False
                床剛性認識番号表示ToolStripMenuItem.Enabled = True
                床剛性範囲下地塗ToolStripMenuItem.Enabled = True
                床剛性一覧表ToolStripMenuItem.Enabled = True
                ToolStripSeparator13.Visible = True
                補助線全削除ToolStripMenuItem.Visible = True
                補助線延長ToolStripMenuItem.Visible = True
                補助線連結ToolStripMenuItem.Visible = True
                If 補助線表示ToolStripMenuItem.Checked = False Then
                    RadioButton補助線.Enabled = False
                Else
                    RadioButton補助線.Enabled = True
                End If
                RadioButton三角編集.Enabled = True
                ' KekkaFormChk = 1 replaces the 0 set during the reset.
                KekkaFormChk = 1
                ToolStripSeparator32.Visible = True
                床剛性一覧表ToolStripMenuItem.Visible = True
                床剛性範囲下地塗ToolStripMenuItem.Visible = True
                床剛性認識番号表示ToolStripMenuItem.Visible = True
                ToolStripSeparator33.Visible = True
            Case 12
                '-----------------------------------------　耐力壁線入力　--------------------------------------------
                If RadioButton耐力壁線.Checked = False Then Exit Sub
                WorkSentakuSyile = 8
                ToolStripStatusLabel2.Text = Ml.ΰ
                ToolStrip計算結果.ToolTipText = Ml.pqk
                ' 耐力壁線 layout moves エリア削除 to row 10 and puts 床区画表示 on row 102, so the height is
                ' 127.
                RadioButtonエリア削除.Top = 10
                RadioButton耐壁線.Top = 33
                RadioButtonＸ方向.Top = 56
                RadioButtonＹ方向.Top = 56
                RadioButton三角編集.Top = 79
                RadioButton三角編集.Left = 27
                Button床区画表示.Visible = True
                Button床区画表示.Top = 102
                Button床区画表示.Left = 4
                irm = 0
                RadioButton選択.Visible = True
                RadioButton単線削除.Visible = True
                RadioButtonエリア削除.Visible = True
                RadioButtonＸ方向.Visible = True
                RadioButtonＹ方向.Visible = True
                RadioButton耐壁線.Visible = True
                RadioButton三角編集.Visible = True
                Button接合金物一覧.Visible = False
                ' 床区画表示 is shown but disabled in this mode. 床剛性 shows it enabled.
                Button床区画表示.Enabled = False
                GroupBox2.Width = 55
                GroupBox2.Height = 127

                床区画削除ToolStripMenuItem.Visible = True
                耐力壁線設定ToolStripMenuItem.Visible = True
                床区画一括作成ToolStripMenuItem.Visible = True
                原点移動ToolStripMenuItem.Enabled = False
                データ２点移動ToolStripMenuItem.Enabled = False

                一般表示ToolStripMenuItem.Checked = True
                一般バックデータ表示ToolStripMenuItem.Checked = False
                バックデータ表示ToolStripMenuItem.Checked = False
                床剛性認識番号表示ToolStripMenuItem.Enabled = True
                床剛性認識番号表示ToolStripMenuItem.Checked = False
                床剛性範囲下地塗ToolStripMenuItem.Enabled = True
                床剛性一覧表ToolStripMenuItem.Enabled = False
                ToolStripSeparator33.Visible = True
                LabelＸ座標D題.Visible = False
                LabelＹ座標D題.Visible = False
                Label壁量Ｘ題.Visible = False
                Label壁量Ｙ題.Visible = False
                LabelＸ座標D.Visible = False
                LabelＹ座標D.Visible = False
                Label壁量Ｘ.Visible = False
                Label壁量Ｙ.Visible = False
                ToolTip1.SetToolTip(RadioButtonＸ方向, Ml.pqq)
                ToolTip1.SetToolTip(RadioButtonＹ方向, Ml.pqr)
                ToolTip1.SetToolTip(RadioButton単線削除, Ml.pqs)
                ToolTip1.SetToolTip(RadioButtonエリア削除, Ml.pqt)
                ToolTip1.SetToolTip(RadioButton三角編集, Ml.pqu)
                ToolTip1.SetToolTip(Button床区画表示, Ml.pkr)
                ToolTip2.SetToolTip(RadioButtonＸ方向, Ml.pqq)
                ToolTip2.SetToolTip(RadioButtonＹ方向, Ml.pqr)
                ToolTip2.SetToolTip(RadioButton単線削除, Ml.pqs)
                ToolTip2.SetToolTip(RadioButtonエリア削除, Ml.pqt)
                ToolTip2.SetToolTip(RadioButton三角編集, Ml.pqu)
                ToolTip2.SetToolTip(Button床区画表示, Ml.pkr)
                床区画床剛性表示ToolStripMenuItem.Checked = False
                ToolStripSeparator32.Visible = True
                床剛性範囲下地塗ToolStripMenuItem.Visible = True
                床剛性認識番号表示ToolStripMenuItem.Visible = True

                RadioButton耐力壁線.FlatStyle = FlatStyle.Popup

                YukaKukakuHoko = 0
                ' WorkStyle is set to 33, and YukaKukakuHoko reset, before the default sub-tool is
                ' checked, so that button's change handling and the redraw see the new values.
                WorkStyle = 33
                If RadioButton耐壁線.Checked = True Then
                    GamenSaihyoji()
                Else
                    RadioButton耐壁線.Checked = True
                End If
                KekkaFormChk = 1
                ' The prompts below appear only when both SinData rows and drawing lines exist. If
                ' any SinData row has a positive column 8 value, control jumps to L9, past the end
                ' of the Select, which skips the prompts but still runs the closing block.
                ' Example: SinCount = 5 with column 8 all 0 reaches the first question.
                If SinCount <> 0 Then
                    If LineCount <> 0 Then
                        For i = 1 To SinCount
                            If Val(SinData(i, 8)) > 0 Then GoTo L9
                        Next
                        ' On No, nothing more happens in this case. On Yes, MarkTorisinWithKabe and
                        ' TairyokukabeSantei run first, and the CadData checks below see their
                        ' result.
                        If MessageBox.Show(Ml.pqv, Ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                            MarkTorisinWithKabe()
                            TairyokukabeSantei()
                            ' After Yes, if type-13 lines exist and no type-14 line exists, a
                            ' second question follows. Either a type-14 line or the absence of
                            ' type-13 lines leads instead to the information message at L7.
                            For i = 1 To LineCount
                                If CadData(i, 0) = 13 Then GoTo L6
                            Next
                            GoTo L7
L6:
                            For i = 1 To LineCount
                                If CadData(i, 0) = 14 Then GoTo L7
                            Next
                            ' On Yes, CreateYukaKukakuFromGrid runs, then Ｘ方向 is checked, then
                            ' CheckYukaKukakuKabeGHWidths runs; on No nothing is created. Either
                            ' way control goes to L8 and skips the L7 message.
                            If MessageBox.Show(Ml.pqw, Ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                                CreateYukaKukakuFromGrid()
                                RadioButtonＸ方向.Checked = True
                                CheckYukaKukakuKabeGHWidths()
                            End If
                            GoTo L8
L7:
                            MessageBox.Show(Ml.pqx, Ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
L8:
                            ' Every path through the first Yes ends here, with JikuHyoji reset to
                            ' 0 and a full redraw.
                            JikuHyoji = 0
                            GamenSaihyoji()
                        End If
                    End If
                End If


            Case 13
                '-----------------------------------------　面積ライン入力　--------------------------------------------
                If RadioButton面積ライン.Checked = False Then Exit Sub
                WorkSentakuSyile = 12
                ToolStripStatusLabel2.Text = Ml.pqy
                RadioButton面積ライン.FlatStyle = FlatStyle.Popup
                ToolStripSeparator14.Visible = True
                面積ライン削除ToolStripMenuItem.Visible = True
                ToolStripSeparator13.Visible = True
                補助線全削除ToolStripMenuItem.Visible = True
                補助線延長ToolStripMenuItem.Visible = True
                補助線連結ToolStripMenuItem.Visible = True
                ToolStripSeparator33.Visible = True
                ToolTip1.SetToolTip(RadioButton単線削除, Ml.pqz)
                ToolTip1.SetToolTip(RadioButton屋根ライン, Ml.pnw)
                ToolTip2.SetToolTip(RadioButton単線削除, Ml.pqz)
                ToolTip2.SetToolTip(RadioButton屋根ライン, Ml.pnw)
                ' ToolStripＲ階 is enabled only in this mode.
                ToolStripＲ階.Enabled = True
                RadioButton選択.Visible = True
                RadioButton補助線.Visible = True
                RadioButton床面積ライン.Visible = True
                RadioButton屋根ライン.Visible = True
                RadioButtonバルライン.Visible = True
                RadioButton小屋裏ライン.Visible = True
                RadioButton単線削除.Visible = True
                RadioButton平行複写.Visible = True
                RadioButton三角編集.Visible = True
                ToolTip1.SetToolTip(RadioButton三角編集, Ml.pra)
                ToolTip2.SetToolTip(RadioButton三角編集, Ml.pra)
                RadioButton計測.Visible = True
                Button接合金物一覧.Visible = False
                Label壁量Ｘ題.Visible = False
                Label壁量Ｘ.Visible = False
                Label壁量Ｙ題.Visible = False
                Label壁量Ｙ.Visible = False
                ' 面積ライン layout fills rows 33 to 102 in both columns, giving a height of 131.
                RadioButton床面積ライン.Top = 33
                RadioButton床面積ライン.Left = 4
                RadioButton屋根ライン.Top = 33
                RadioButton屋根ライン.Left = 27
                RadioButtonバルライン.Top = 56
                RadioButtonバルライン.Left = 4
                RadioButton小屋裏ライン.Top = 56
                RadioButton小屋裏ライン.Left = 27
                RadioButton単線削除.Top = 79
                RadioButton単線削除.Left = 4
                RadioButton平行複写.Top = 79
                RadioButton平行複写.Left = 27
                RadioButton三角編集.Top = 102
                RadioButton三角編集.Left = 27
                RadioButton計測.Top = 102
                RadioButton計測.Left = 4

                ToolTip1.SetToolTip(RadioButton交点, Ml.prb)
                ToolTip2.SetToolTip(RadioButton交点, Ml.prb)

                ' The line types that can be drawn depend on Kaisu. Kaisu 1 allows only 床面積ライン.
                ' Kaisu 2 or 3 allows all four. Kaisu 4 allows only 屋根 and 小屋裏, with 屋根
                ' preselected. Any other Kaisu leaves both the enabled states and the checked
                ' button as they were.
                If Kaisu = 1 Then
                    RadioButton床面積ライン.Enabled = True
                    RadioButton屋根ライン.Enabled = False
                    RadioButtonバルライン.Enabled = False
                    RadioButton小屋裏ライン.Enabled = False
                    RadioButton床面積ライン.Checked = True
                ElseIf Kaisu = 2 Or Kaisu = 3 Then
                    RadioButton床面積ライン.Enabled = True
                    RadioButton屋根ライン.Enabled = True
                    RadioButtonバルライン.Enabled = True
                    RadioButton小屋裏ライン.Enabled = True
                    RadioButton床面積ライン.Checked = True
                ElseIf Kaisu = 4 Then
                    RadioButton床面積ライン.Enabled = False
                    RadioButton屋根ライン.Enabled = True
                    RadioButtonバルライン.Enabled = False
                    RadioButton小屋裏ライン.Enabled = True
                    RadioButton屋根ライン.Checked = True
                End If
                GroupBox2.Width = 55
                GroupBox2.Height = 131
                If 補助線表示ToolStripMenuItem.Checked = False Then
                    RadioButton補助線.Enabled = False
                Else
                    RadioButton補助線.Enabled = True
                End If
                RadioButton三角編集.Enabled = True
                '-----------------------------------------　壁長ライン入力　--------------------------------------------
            Case 14
                If RadioButton壁長ライン.Checked = False Then Exit Sub
                WorkSentakuSyile = 13
                ToolStripStatusLabel2.Text = Ml.prc
                RadioButton壁長ライン.FlatStyle = FlatStyle.Popup
                壁長ライン削除ToolStripMenuItem.Visible = True
                ToolStripSeparator33.Visible = True
                ToolTip1.SetToolTip(RadioButton単線削除, Ml.prd)
                ToolTip1.SetToolTip(RadioButton外壁ライン, Ml.poa)
                ToolTip1.SetToolTip(RadioButton内壁ライン, Ml.poc)
                ToolTip2.SetToolTip(RadioButton単線削除, Ml.prd)
                ToolTip2.SetToolTip(RadioButton外壁ライン, Ml.poa)
                ToolTip2.SetToolTip(RadioButton内壁ライン, Ml.poc)
                RadioButton選択.Visible = True
                RadioButton選択2.Visible = True
                RadioButton外壁ライン.Visible = True
                RadioButton内壁ライン.Visible = True
                RadioButton単線削除.Visible = True
                Button接合金物一覧.Visible = False
                Label壁量Ｘ題.Visible = False
                Label壁量Ｘ.Visible = False
                Label壁量Ｙ題.Visible = False
                Label壁量Ｙ.Visible = False
                ' 選択 and 選択2 are enabled only when Check布基礎概算 is checked and Kaisu is 1. The reset
                ' re-enables both on the next mode change.
                If Check布基礎概算.Checked = True And Kaisu = 1 Then
                    RadioButton選択.Enabled = True
                    RadioButton選択2.Enabled = True
                Else
                    RadioButton選択.Enabled = False
                    RadioButton選択2.Enabled = False
                End If
                RadioButton選択.Top = 10
                RadioButton選択.Left = 4
                RadioButton単線削除.Top = 10
                RadioButton単線削除.Left = 27
                RadioButton選択2.Top = 33
                RadioButton選択2.Left = 4
                RadioButton外壁ライン.Top = 56
                RadioButton外壁ライン.Left = 4
                RadioButton内壁ライン.Top = 56
                RadioButton内壁ライン.Left = 27
                ' 外壁ライン is checked without the direct-redraw fallback the other branches use, so
                ' nothing is redrawn here when it is already checked.
                RadioButton外壁ライン.Checked = True
                GroupBox2.Width = 55
                GroupBox2.Height = 84

                ToolTip1.SetToolTip(RadioButton交点, Ml.pre)
                ToolTip2.SetToolTip(RadioButton交点, Ml.pre)

                ' Under the same condition, Group小屋太陽Ｐ is reused with the texts Ml.prf, Ml.lhq and
                ' Ml.lhr. 太陽Ｐ is enabled only when Kaidate is not 0, and the group is placed 5
                ' pixels under GroupBox2 (Top = GroupBox2.Top + 84 + 5).
                If Check布基礎概算.Checked = True And Kaisu = 1 Then
                    Radio両方.Text = Ml.prf
                    Radio小屋裏.Text = Ml.lhq
                    Radio太陽Ｐ.Text = Ml.lhr
                    If Kaidate = 0 Then
                        Radio太陽Ｐ.Enabled = False
                    Else
                        Radio太陽Ｐ.Enabled = True
                    End If
                    Radio小屋裏.Checked = True
                    Group小屋太陽Ｐ.Left = GroupBox2.Left
                    Group小屋太陽Ｐ.Top = GroupBox2.Top + GroupBox2.Height + 5
                    Group小屋太陽Ｐ.Visible = True
                End If
        End Select
' This closing block is reached by every branch that passes its guard, by the jump from 耐力壁線, and
' when no branch matches. GroupBox2 becomes visible only when Saisyo1Chk is False. main_bord then
' takes the focus, and the wait cursor is cleared.
L9:
        If Saisyo1Chk = False Then
            GroupBox2.Visible = True
        End If

        main_bord.Focus()
        Cursor.Current = Cursors.Default
    End Sub


End Class
