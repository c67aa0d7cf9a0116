' Resets the building-weight and ground-bearing pages of the maincad form to a starting state in
' one Sub, 建物重量デフォルト値, which writes straight to form controls and to a few module-level variables.
' Default loads are read by fixed index from the ChitairyokuKankyo array and formatted with kfa.
' Storey heights come from KankyoSettei, and several text defaults come from helper functions such
' as lwf(), mwx(), mwr() and ml.mwy(). Computed areas, weights and totals are blanked, radio
' buttons and check boxes go to their first options, and detail-only controls are hidden.
' ChitairyokuKankyo, ChitairyokuSiyo, KankyoSettei and Kaidate must already hold their values when
' the Sub is called, because defaults are copied from them at that moment.
Imports KabeChk6
Namespace Global.ma
Partial Module mh

    '初期値設定メソッド
    Public Sub 建物重量デフォルト値()

        '新しい荷重計算へ移植分
        'Form上の重量表示データを灰色にセット
        maincad.Check未計算.BackColor = System.Drawing.Color.Gray
        'Form上の重量表示データを標準色にセット
        maincad.Group屋根重量1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        ' The weight group boxes for the three storeys and both foundation types go back to the
        ' system Control colour, so whatever BackColor they had before is replaced. Only Check未計算,
        ' set just above, is left grey.
        maincad.GroupBox64.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        maincad.Group外壁重量1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        maincad.Group内壁重量1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        maincad.Group床重量1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        maincad.Groupバルコニー重量1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        maincad.Group屋根重量2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        maincad.Group外壁重量2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        maincad.Group内壁重量2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        maincad.Group床重量2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        maincad.Groupバルコニー重量2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        maincad.Group屋根重量3.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        maincad.Group外壁重量3.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        maincad.Group内壁重量3.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        maincad.Group床重量3.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        maincad.Groupベタ基礎.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        maincad.Group布基礎重量.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

        '詳細重量計算分
        'ラジオボタン設定
        maincad.Radio屋根仕上11.Checked = True
        'ラベルクリア・無し
        maincad.Text屋根仕上10.Text = ""
        ' The free-text roof finish box is cleared and then hidden, which matches Radio屋根仕上11
        ' being the selected option. The same clear-and-hide pattern repeats below for roof slope,
        ' eaves and building side lengths, and again for the second set of controls whose names
        ' end in 2.
        maincad.Text屋根仕上10.Visible = False
        'ラジオボタン設定
        maincad.Radio屋根勾配10.Checked = True
        '係数テキストボックスに値設定
        maincad.Text屋根勾配係数1.Text = lwf()
        'ラベルクリア・無し
        maincad.Text屋根勾配1.Text = ""
        'ラベルを隠す
        maincad.Text屋根勾配1.Visible = False
        'ボタンを隠す
        maincad.Button屋根勾配計算1.Visible = False
        'ラベルを隠す
        maincad.Label屋根勾配1.Visible = False
        'ラジオボタン設定
        maincad.Radio軒の出10.Checked = True
        'テキストボックスに係数値設定
        maincad.Text軒の出係数1.Text = lwf()
        '軒の出テキストが計算で変わるらしいので消してしまう
        maincad.Text軒の出1.Text = ""
        '軒の出テキストボックスを不可視に
        maincad.Text軒の出1.Visible = False
        '詳細計算ボタン不可視に
        maincad.Button詳細建物辺長計算1.Visible = False
        '詳細ラベル不可視に()
        maincad.Label816.Visible = False
        '詳細建物短テキストクリア
        maincad.Text詳細建物短辺長1.Text = ""
        '詳細建物長テキストクリア
        maincad.Text詳細建物長辺長1.Text = ""
        '詳細建物辺長グループを不可視に
        maincad.Group詳細建物辺長1.Visible = False
        'ラジオボタン設定
        maincad.Radio外壁仕上11.Checked = True
        'ラジオボタン設定
        maincad.Radio内壁仕上11.Checked = True
        'ラジオボタン設定
        maincad.Radio床仕上11.Checked = True
        '地震時重量計算単位変更分
        'ラジオボタン設定
        maincad.Radio屋根仕上21.Checked = True
        'ラベルクリア・無し
        maincad.Text屋根仕上20.Text = ""
        'ラベルを隠す
        maincad.Text屋根仕上20.Visible = False
        'ラジオボタン設定
        maincad.Radio屋根勾配20.Checked = True
        '係数テキストボックスに値設定
        maincad.Text屋根勾配係数2.Text = lwf()
        'ラベルクリア・無し
        maincad.Text屋根勾配2.Text = ""
        'ラベルを隠す
        maincad.Text屋根勾配2.Visible = False
        'ボタンを隠す
        maincad.Button屋根勾配計算2.Visible = False
        'ラベルを隠す
        maincad.Label屋根勾配2.Visible = False
        'ラジオボタン設定
        maincad.Radio軒の出20.Checked = True
        'テキストボックスに係数値設定
        maincad.Text軒の出係数2.Text = lwf()
        '軒の出テキストが計算で変わるらしいので消してしまう
        maincad.Text軒の出2.Text = ""
        '軒の出テキストボックスを不可視に
        maincad.Text軒の出2.Visible = False
        '詳細計算ボタン不可視に
        maincad.Button詳細建物辺長計算2.Visible = False
        '詳細ラベル不可視に()
        maincad.Label818.Visible = False
        '詳細建物短テキストクリア
        maincad.Text詳細建物短辺長2.Text = ""
        '詳細建物長テキストクリア
        maincad.Text詳細建物長辺長2.Text = ""
        '詳細建物辺長グループを不可視に
        maincad.Group詳細建物辺長2.Visible = False
        'ラジオボタン設定
        maincad.Radio外壁仕上21.Checked = True
        'ラジオボタン設定
        maincad.Radio内壁仕上21.Checked = True
        'ラジオボタン設定
        maincad.Radio床仕上21.Checked = True

        '積載荷重をデフォルト入力から取得し設定
        'Form上の重量表示データをセット
        If ChitairyokuKankyo(23) = 0 Then
            'テキストボックスに表示
            maincad.Text屋根地震時積載1.Text = ""
            'テキストボックスに表示
            maincad.Text屋根地震時積載2.Text = ""
            'テキストボックスに表示
            maincad.Text屋根地震時積載3.Text = ""
        Else
            'テキストボックスに表示
            maincad.Text屋根地震時積載1.Text = Format(ChitairyokuKankyo(23), kfa)
            'テキストボックスに表示
            maincad.Text屋根地震時積載2.Text = Format(ChitairyokuKankyo(23), kfa)
            'テキストボックスに表示
            maincad.Text屋根地震時積載3.Text = Format(ChitairyokuKankyo(23), kfa)
        End If

        'Form上の重量表示データをクリア
        maincad.Text屋根地震時単位重量1.Text = ""
        ' In the first seismic set, unit weight and weight are blanked. The attic, floor and
        ' balcony live loads that follow are formatted from indices 32, 67 and 72 even when those
        ' values are zero. The roof live load above is different: it is left blank when index 23
        ' is zero.
        maincad.Text屋根地震時重量1.Text = ""
        'Form上の重量表示データをセット
        maincad.Text小屋裏地震時積載1.Text = Format(ChitairyokuKankyo(32), kfa)
        maincad.Text小屋裏地震時重量1.Text = ""
        'Form上の重量表示データをセット
        maincad.Text床地震時積載荷重1.Text = Format(ChitairyokuKankyo(67), kfa)
        maincad.Text床地震時重量1.Text = ""
        'Form上の重量表示データをセット
        maincad.Textバル地震時積載1.Text = Format(ChitairyokuKankyo(72), kfa)
        maincad.Textバル地震時重量1.Text = ""

        'Form上の重量表示データをクリア
        maincad.Text屋根地震時単位重量2.Text = ""
        ' The second seismic set repeats the first, index for index, so both sets start with
        ' identical values.
        maincad.Text屋根地震時重量2.Text = ""
        'Form上の重量表示データをセット
        maincad.Text小屋裏地震時積載2.Text = Format(ChitairyokuKankyo(32), kfa)
        maincad.Text小屋裏地震時重量2.Text = ""
        'Form上の重量表示データをセット
        maincad.Text床地震時積載荷重2.Text = Format(ChitairyokuKankyo(67), kfa)
        maincad.Text床地震時重量2.Text = ""
        'Form上の重量表示データをセット
        maincad.Textバル地震時積載2.Text = Format(ChitairyokuKankyo(72), kfa)
        maincad.Textバル地震時重量2.Text = ""

        'Form上の重量表示データをクリア
        maincad.Text屋根地震時単位重量3.Text = ""
        ' The third seismic set has no balcony fields, so index 72 is written only to sets 1 and
        ' 2.
        maincad.Text屋根地震時重量3.Text = ""
        'Form上の重量表示データをセット
        maincad.Text小屋裏地震時積載3.Text = Format(ChitairyokuKankyo(32), kfa)
        maincad.Text小屋裏地震時重量3.Text = ""
        'Form上の重量表示データをセット
        maincad.Text床地震時積載荷重3.Text = Format(ChitairyokuKankyo(67), kfa)
        maincad.Text床地震時重量3.Text = ""

        '積雪荷重の表示をクリア
        'Form上の重量表示データをクリア
        maincad.Text屋根仕上重量15.Text = ""
        'テキストボックスをクリア
        maincad.Text屋根仕上重量25.Text = ""
        'テキストボックスをクリア
        maincad.Text屋根仕上重量35.Text = ""

        'テキストボックスをクリア
        maincad.Textバル積雪荷重1.Text = ""
        'テキストボックスをクリア
        maincad.Textバル積雪荷重2.Text = ""

        '----------------------------------------------------------------------
        '１F
        'Form上の重量表示データをセット
        maincad.Text屋根仕上重量11.Text = Format(ChitairyokuKankyo(10), kfa)
        ' First-storey roof finishes come from indices 10, 11 and 12, and the extra roof entry
        ' comes from index 24. The 2F and 3F blocks read the same indices, so a value stored at
        ' index 10 appears in Text屋根仕上重量11, 21 and 31 in the kfa format.
        maincad.Text屋根仕上重量12.Text = Format(ChitairyokuKankyo(11), kfa)
        maincad.Text屋根仕上重量13.Text = Format(ChitairyokuKankyo(12), kfa)
        'Form上の重量表示データをセット
        maincad.Text屋根仕上重量14.Text = Format(ChitairyokuKankyo(24), kfa)
        '係数テキストボックスにセット
        maincad.Text屋根勾配係数1.Text = lwf()
        'テキストボックスにセット
        maincad.Text軒の出係数1.Text = lwf()
        'Form上の重量表示データをクリア
        maincad.Text屋根単位重量1.Text = ""
        ' Roof area, roof weight and the adopted-weight check box are outputs of a later
        ' calculation, so they start empty for this storey.
        maincad.Text屋根面積1.Text = ""
        'Form上の重量表示データをクリア
        maincad.Text屋根面積01.Text = ""
        maincad.Label屋根重量1.Text = ""
        maincad.Text屋根重量1.Text = ""
        '預りソフト確認欄
        maincad.Text屋根採用重量1.Text = ""

        'Form上の重量表示データをクリア
        maincad.Text屋根単位重量11.Text = ""
        maincad.Text屋根床面積1.Text = ""
        'Form上の重量表示データをセット
        maincad.Text小屋裏荷重11.Text = Format(ChitairyokuKankyo(30), kfa)
        maincad.Text小屋裏面積11.Text = ""
        'Form上の重量表示データをセット
        maincad.Text小屋裏荷重1.Text = Format(ChitairyokuKankyo(30), kfa)
        ' Attic load and attic live load come from indices 30 and 31. Index 30 was also written to
        ' Text小屋裏荷重11 just above, so on the first storey the same attic load appears in two boxes.
        maincad.Text小屋裏積載1.Text = Format(ChitairyokuKankyo(31), kfa)
        'Form上の重量表示データをクリア
        maincad.Text小屋裏面積1.Text = ""
        maincad.Text小屋裏重量1.Text = ""

        'Form上の重量表示データをセット
        maincad.Text外壁仕上重量11.Text = Format(ChitairyokuKankyo(40), kfa)
        ' Outer wall finishes use indices 40 to 42, and the two extra wall entries use 25 and 27.
        ' Each storey uses these five indices in the same slots.
        maincad.Text外壁仕上重量12.Text = Format(ChitairyokuKankyo(41), kfa)
        maincad.Text外壁仕上重量13.Text = Format(ChitairyokuKankyo(42), kfa)
        'Form上の重量表示データをセット
        maincad.Text外壁仕上重量14.Text = Format(ChitairyokuKankyo(25), kfa)
        maincad.Text外壁仕上重量15.Text = Format(ChitairyokuKankyo(27), kfa)
        'Form上の重量表示データをクリア
        maincad.Text外壁長1.Text = ""
        'チェックボックスをオン
        maincad.Check外壁開口面積率1.Checked = True
        'Form上の重量表示データをセット
        maincad.Text外壁開口率1.Text = Format(ChitairyokuKankyo(49), kfa)
        'Form上の重量表示データをクリア
        maincad.Text外壁開口面積1.Text = ""
        ' Check外壁開口面積率1 is ticked and the opening ratio is filled from index 49, while the opening
        ' area, wall area and wall weight stay empty. The storey therefore starts with a ratio and
        ' no area.
        maincad.Text外壁面積1.Text = ""
        maincad.Text外壁重量1.Text = ""
        '預りソフト確認欄
        maincad.Text外壁採用重量1.Text = ""

        'Form上の重量表示データをセット
        maincad.Text内壁仕上重量11.Text = Format(ChitairyokuKankyo(50), kfa)
        ' Inner wall finishes use indices 50 to 52, and the inner opening ratio uses index 56.
        ' Unlike the outer wall, there is no opening check box to set here.
        maincad.Text内壁仕上重量12.Text = Format(ChitairyokuKankyo(51), kfa)
        maincad.Text内壁仕上重量13.Text = Format(ChitairyokuKankyo(52), kfa)
        'Form上の重量表示データをクリア
        maincad.Text内壁長1.Text = ""
        'Form上の重量表示データをセット
        maincad.Text内壁開口率1.Text = Format(ChitairyokuKankyo(56), kfa)
        'Form上の重量表示データをクリア
        maincad.Text内壁面積1.Text = ""
        '預りソフト確認欄
        maincad.Text内壁重量1.Text = ""
        maincad.Text内壁採用重量1.Text = ""

        'Form上の重量表示データをセット
        maincad.Text床仕上重量11.Text = Format(ChitairyokuKankyo(60), kfa)
        ' Floor finishes use indices 60 to 62, and the floor live load uses index 66. The seismic
        ' floor live load set earlier reads index 67, so the two live-load boxes can start with
        ' different numbers.
        maincad.Text床仕上重量12.Text = Format(ChitairyokuKankyo(61), kfa)
        maincad.Text床仕上重量13.Text = Format(ChitairyokuKankyo(62), kfa)
        'Form上の重量表示データをクリア
        maincad.Text床面積1.Text = ""
        'Form上の重量表示データをセット
        maincad.Text床積載荷重1.Text = Format(ChitairyokuKankyo(66), kfa)
        'Form上の重量表示データをクリア
        maincad.Text床重量1.Text = ""
        '預りソフト確認欄
        maincad.Text床採用重量1.Text = ""

        'Form上の重量表示データをセット
        maincad.Textバル荷重1.Text = Format(ChitairyokuKankyo(70), kfa)
        ' Balcony load, live load and insulation load come from indices 70, 71 and 73. Index 72,
        ' skipped here, is the seismic balcony live load written earlier. Only the first and
        ' second storeys have a balcony block.
        maincad.Textバル積載1.Text = Format(ChitairyokuKankyo(71), kfa)
        maincad.Textバル断熱荷重1.Text = Format(ChitairyokuKankyo(73), kfa)
        'Form上の重量表示データをクリア
        maincad.Textバル面積1.Text = ""
        maincad.Textバル重量1.Text = ""
        '預りソフト確認欄
        maincad.Textバル採用重量1.Text = ""

        'Form上の重量表示データをセット
        maincad.Text太陽Ｐ荷重1.Text = Format(ChitairyokuKankyo(26), kfa)
        'Form上の重量表示データをクリア
        maincad.Text太陽Ｐ面積1.Text = ""
        ' The solar panel load is read from index 26 on each storey, and its area and weight start
        ' empty.
        maincad.Text太陽Ｐ重量1.Text = ""

        '----------------------------------------------------------------------
        '２F
        'Form上の重量表示データをセット
        maincad.Text屋根仕上重量21.Text = Format(ChitairyokuKankyo(10), kfa)
        ' Each field of the second storey is filled from the same index as its first-storey
        ' counterpart, across roof, attic, walls, floor, balcony and solar. Both storeys therefore
        ' start identical apart from the extra Text小屋裏荷重11 on the first storey.
        maincad.Text屋根仕上重量22.Text = Format(ChitairyokuKankyo(11), kfa)
        maincad.Text屋根仕上重量23.Text = Format(ChitairyokuKankyo(12), kfa)
        'Form上の重量表示データをセット
        maincad.Text屋根仕上重量24.Text = Format(ChitairyokuKankyo(24), kfa)
        '係数テキストボックスにセット
        maincad.Text屋根勾配係数2.Text = lwf()
        'テキストボックスにセット
        maincad.Text軒の出係数2.Text = lwf()
        'Form上の重量表示データをクリア
        maincad.Text屋根単位重量2.Text = ""
        maincad.Text屋根面積2.Text = ""
        'Form上の重量表示データをクリア
        maincad.Text屋根面積02.Text = ""
        maincad.Label屋根重量2.Text = ""
        maincad.Text屋根重量2.Text = ""
        '預りソフト確認欄
        maincad.Text屋根採用重量2.Text = ""

        'Form上の重量表示データをクリア
        maincad.Text屋根単位重量21.Text = ""
        maincad.Text屋根床面積2.Text = ""
        'Form上の重量表示データをセット
        maincad.Text小屋裏荷重2.Text = Format(ChitairyokuKankyo(30), kfa)
        maincad.Text小屋裏積載2.Text = Format(ChitairyokuKankyo(31), kfa)
        'Form上の重量表示データをクリア
        maincad.Text小屋裏面積2.Text = ""
        maincad.Text小屋裏重量2.Text = ""

        'Form上の重量表示データをセット
        maincad.Text外壁仕上重量21.Text = Format(ChitairyokuKankyo(40), kfa)
        maincad.Text外壁仕上重量22.Text = Format(ChitairyokuKankyo(41), kfa)
        maincad.Text外壁仕上重量23.Text = Format(ChitairyokuKankyo(42), kfa)
        'Form上の重量表示データをセット
        maincad.Text外壁仕上重量24.Text = Format(ChitairyokuKankyo(25), kfa)
        maincad.Text外壁仕上重量25.Text = Format(ChitairyokuKankyo(27), kfa)
        'Form上の重量表示データをクリア
        maincad.Text外壁長2.Text = ""
        'チェックボックスをオン
        maincad.Check外壁開口面積率2.Checked = True
        'Form上の重量表示データをセット
        maincad.Text外壁開口率2.Text = Format(ChitairyokuKankyo(49), kfa)
        'Form上の重量表示データをクリア
        maincad.Text外壁開口面積2.Text = ""
        maincad.Text外壁面積2.Text = ""
        maincad.Text外壁重量2.Text = ""
        '預りソフト確認欄
        maincad.Text外壁採用重量2.Text = ""

        'Form上の重量表示データをセット
        maincad.Text内壁仕上重量21.Text = Format(ChitairyokuKankyo(50), kfa)
        maincad.Text内壁仕上重量22.Text = Format(ChitairyokuKankyo(51), kfa)
        maincad.Text内壁仕上重量23.Text = Format(ChitairyokuKankyo(52), kfa)
        'Form上の重量表示データをクリア
        maincad.Text内壁長2.Text = ""
        'Form上の重量表示データをセット
        maincad.Text内壁開口率2.Text = Format(ChitairyokuKankyo(56), kfa)
        'Form上の重量表示データをクリア
        maincad.Text内壁面積2.Text = ""
        maincad.Text内壁重量2.Text = ""
        '預りソフト確認欄
        maincad.Text内壁採用重量2.Text = ""

        'Form上の重量表示データをセット
        maincad.Text床仕上重量21.Text = Format(ChitairyokuKankyo(60), kfa)
        maincad.Text床仕上重量22.Text = Format(ChitairyokuKankyo(61), kfa)
        maincad.Text床仕上重量23.Text = Format(ChitairyokuKankyo(62), kfa)
        'Form上の重量表示データをクリア
        maincad.Text床面積2.Text = ""
        'Form上の重量表示データをセット
        maincad.Text床積載荷重2.Text = Format(ChitairyokuKankyo(66), kfa)
        'Form上の重量表示データをクリア
        maincad.Text床重量2.Text = ""
        '預りソフト確認欄
        maincad.Text床採用重量2.Text = ""

        'Form上の重量表示データをセット
        maincad.Textバル荷重2.Text = Format(ChitairyokuKankyo(70), kfa)
        maincad.Textバル積載2.Text = Format(ChitairyokuKankyo(71), kfa)
        maincad.Textバル断熱荷重2.Text = Format(ChitairyokuKankyo(73), kfa)
        'Form上の重量表示データをクリア
        maincad.Textバル面積2.Text = ""
        maincad.Textバル重量2.Text = ""
        maincad.Textバル採用重量2.Text = ""

        'Form上の重量表示データをセット
        maincad.Text太陽Ｐ荷重2.Text = Format(ChitairyokuKankyo(26), kfa)
        'Form上の重量表示データをクリア
        maincad.Text太陽Ｐ面積2.Text = ""
        maincad.Text太陽Ｐ重量2.Text = ""

        '----------------------------------------------------------------------
        '３F
        'Form上の重量表示データをセット
        maincad.Text屋根仕上重量31.Text = Format(ChitairyokuKankyo(10), kfa)
        maincad.Text屋根仕上重量32.Text = Format(ChitairyokuKankyo(11), kfa)
        maincad.Text屋根仕上重量33.Text = Format(ChitairyokuKankyo(12), kfa)
        'Form上の重量表示データをセット
        maincad.Text屋根仕上重量34.Text = Format(ChitairyokuKankyo(24), kfa)
        '係数テキストボックスにセット
        maincad.Text屋根勾配係数3.Text = ml.mwq()
        'テキストボックスにセット
        maincad.Text軒の出係数3.Text = lwk()
        'Form上の重量表示データをクリア
        maincad.Text屋根単位重量3.Text = ""
        ' The slope and eaves coefficient boxes of the third storey, set just above, take their
        ' text from ml.mwq() and lwk(). The first and second storeys take both of these from
        ' lwf().
        maincad.Text屋根面積3.Text = ""
        'Form上の重量表示データをクリア
        maincad.Text屋根面積03.Text = ""
        maincad.Label屋根重量3.Text = ""
        maincad.Text屋根重量3.Text = ""
        '預りソフト確認欄
        maincad.Text屋根採用重量3.Text = ""

        'Form上の重量表示データをセット
        maincad.Text小屋裏荷重3.Text = Format(ChitairyokuKankyo(30), kfa)
        maincad.Text小屋裏積載3.Text = Format(ChitairyokuKankyo(31), kfa)
        'Form上の重量表示データをクリア
        maincad.Text小屋裏面積3.Text = ""
        maincad.Text小屋裏重量3.Text = ""

        'Form上の重量表示データをセット
        maincad.Text外壁仕上重量31.Text = Format(ChitairyokuKankyo(40), kfa)
        maincad.Text外壁仕上重量32.Text = Format(ChitairyokuKankyo(41), kfa)
        maincad.Text外壁仕上重量33.Text = Format(ChitairyokuKankyo(42), kfa)
        'Form上の重量表示データをセット
        maincad.Text外壁仕上重量34.Text = Format(ChitairyokuKankyo(25), kfa)
        maincad.Text外壁仕上重量35.Text = Format(ChitairyokuKankyo(27), kfa)
        'Form上の重量表示データをクリア
        maincad.Text外壁長3.Text = ""
        'チェックボックスをオン
        maincad.Check外壁開口面積率3.Checked = True
        'Form上の重量表示データをセット
        maincad.Text外壁開口率3.Text = Format(ChitairyokuKankyo(49), kfa)
        'Form上の重量表示データをクリア
        maincad.Text外壁開口面積3.Text = ""
        maincad.Text外壁面積3.Text = ""
        maincad.Text外壁重量3.Text = ""
        '預りソフト確認欄
        maincad.Text外壁採用重量3.Text = ""

        'Form上の重量表示データをセット
        maincad.Text内壁仕上重量31.Text = Format(ChitairyokuKankyo(50), kfa)
        maincad.Text内壁仕上重量32.Text = Format(ChitairyokuKankyo(51), kfa)
        maincad.Text内壁仕上重量33.Text = Format(ChitairyokuKankyo(52), kfa)
        'Form上の重量表示データをクリア
        maincad.Text内壁長3.Text = ""
        'Form上の重量表示データをセット
        maincad.Text内壁開口率3.Text = Format(ChitairyokuKankyo(56), kfa)
        'Form上の重量表示データをクリア
        maincad.Text内壁面積3.Text = ""
        maincad.Text内壁重量3.Text = ""
        '預りソフト確認欄
        maincad.Text内壁採用重量3.Text = ""

        'Form上の重量表示データをセット
        maincad.Text床仕上重量31.Text = Format(ChitairyokuKankyo(60), kfa)
        maincad.Text床仕上重量32.Text = Format(ChitairyokuKankyo(61), kfa)
        maincad.Text床仕上重量33.Text = Format(ChitairyokuKankyo(62), kfa)
        'Form上の重量表示データをクリア
        maincad.Text床面積3.Text = ""
        'Form上の重量表示データをセット
        maincad.Text床積載荷重3.Text = Format(ChitairyokuKankyo(66), kfa)
        'Form上の重量表示データをクリア
        maincad.Text床重量3.Text = ""
        '預りソフト確認欄
        maincad.Text床採用重量3.Text = ""

        'Form上の重量表示データをセット
        maincad.Text太陽Ｐ荷重3.Text = Format(ChitairyokuKankyo(26), kfa)
        'Form上の重量表示データをクリア
        maincad.Text太陽Ｐ面積3.Text = ""
        ' The third storey ends with its solar block. It has no balcony block, so indices 70, 71
        ' and 73 reach only the first and second storeys.
        maincad.Text太陽Ｐ重量3.Text = ""

        '面積・重量フォームデータをクリア
        maincad.Text屋根面積01.Text = ""
        maincad.Text屋根面積02.Text = ""
        maincad.Text屋根面積03.Text = ""

        'Form上の重量表示データをクリア
        maincad.Textベタ基礎外立長.Text = ""
        ' Mat foundation lengths, weights, area and totals are blanked. Unlike the strip
        ' foundation further down, no mat-foundation parameter is read from ChitairyokuKankyo
        ' here.
        maincad.Textベタ基礎外立重.Text = ""
        maincad.Textベタ基礎外立重下.Text = ""

        maincad.Textベタ基礎内立長.Text = ""
        maincad.Textベタ基礎内立重.Text = ""
        maincad.Textベタ基礎面.Text = ""
        maincad.Textベタ基礎重.Text = ""

        'Form上の重量表示データをクリア
        maincad.Textベタ基礎採用重量.Text = ""
        maincad.Textベタ基礎合計重量.Text = ""

        'フォーム上の地耐力表示をクリア
        maincad.Text地耐力重量0.Text = ""
        ' The bearing-capacity weights for each level, the floor areas and the overall total are
        ' results, so they start empty after a reset.
        maincad.Text地耐力重量1.Text = ""
        maincad.Text地耐力重量2.Text = ""
        maincad.Text地耐力重量3.Text = ""
        maincad.Text地耐力床面1.Text = ""
        maincad.Text地耐力床面2.Text = ""
        maincad.Text地耐力床面3.Text = ""
        maincad.Text地耐力平家.Text = ""
        maincad.Text地耐力その他.Text = ""
        maincad.Text地耐力重量計.Text = ""

        ' These two labels and their boxes are made visible explicitly, so they show after a reset
        ' whatever Visible value they had before.
        maincad.Label290.Visible = True
        maincad.Text地耐力平家.Visible = True
        maincad.Label289.Visible = True
        maincad.Text地耐力その他.Visible = True

        'Form上の重量表示データをセット
        maincad.Text布基礎立壁厚.Text = Format(ChitairyokuKankyo(90), kfa)
        ' The strip foundation inputs take indices 90 to 96 in order, one index per box as listed.
        ' They are the only foundation values pre-filled by this Sub.
        maincad.Text布基礎立壁高1.Text = Format(ChitairyokuKankyo(91), kfa)
        maincad.Text布基礎立壁高2.Text = Format(ChitairyokuKankyo(92), kfa)
        maincad.Text布基礎ベース巾.Text = Format(ChitairyokuKankyo(93), kfa)
        maincad.Text布基礎コン重.Text = Format(ChitairyokuKankyo(94), kfa)
        maincad.Text布基礎土コン重.Text = Format(ChitairyokuKankyo(95), kfa)
        maincad.Text布基礎単位重.Text = Format(ChitairyokuKankyo(96), kfa)

        ' The strip foundation lengths and weights for each case, and their sum, are outputs and
        ' start blank.
        maincad.Text布基礎平家長.Text = ""
        maincad.Text布基礎２階長.Text = ""
        maincad.Text布基礎無し長.Text = ""
        maincad.Text布基礎平家重.Text = ""
        maincad.Text布基礎２階重.Text = ""
        maincad.Text布基礎無し重.Text = ""
        maincad.Text布基礎合計重.Text = ""

        ' The required bearing capacity for the one-storey case and for the other case starts
        ' blank, together with its average, weight and length fields.
        maincad.Text布地耐力平家均.Text = ""
        maincad.Text布地耐力平家重.Text = ""
        maincad.Text布地耐力平家長.Text = ""
        maincad.Text布必要地耐力平家.Text = ""
        maincad.Text布地耐力その他均.Text = ""
        maincad.Text布地耐力その他重.Text = ""
        maincad.Text布地耐力その他長.Text = ""
        maincad.Text布必要地耐力その他.Text = ""

        '階高テキストに初期値を代入
        If Kaidate = 0 Then
            ' Storey heights depend on Kaidate. When Kaidate is 0, only the first storey is
            ' filled, from KankyoSettei(310). When it is 1, the first and second storeys use 311
            ' and 312. Each stored value is divided by 1000 before Val and Format, so a stored
            ' 2900 is shown as 2.9 in the lmt format. The third-storey box is blanked in both
            ' branches. For any other Kaidate value, none of the three boxes is touched.
            maincad.Text地耐力階高１階.Text = Format(Val(KankyoSettei(310) / 1000), lmt)
            maincad.Text地耐力階高２階.Text = ""
            maincad.Text地耐力階高３階.Text = ""
        ElseIf Kaidate = 1 Then
            ' In the Kaidate = 1 branch the first storey reads index 311 instead of 310, so the
            ' two branches can start with different first-storey heights.
            maincad.Text地耐力階高１階.Text = Format(Val(KankyoSettei(311) / 1000), lmt)
            maincad.Text地耐力階高２階.Text = Format(Val(KankyoSettei(312) / 1000), lmt)
            maincad.Text地耐力階高３階.Text = ""
        End If

        'Form上の重量表示データをセット
        If ChitairyokuKankyo(22) = 0 Then
            'テキストボックスに表示
            maincad.Text屋根積載1.Text = ""
            'テキストボックスに表示
            maincad.Text屋根積載2.Text = ""
        Else
            'テキストボックスに表示
            maincad.Text屋根積載1.Text = Format(ChitairyokuKankyo(22), kfa)
            'テキストボックスに表示
            maincad.Text屋根積載2.Text = Format(ChitairyokuKankyo(22), kfa)
        End If

        'Check布基礎概算のクリックイベント発生
        maincad.Check布基礎概算.Checked = True
        ' Setting the box to False right after True makes its Checked value change twice. Its
        ' change handlers therefore run even if the box was already unchecked, and it ends
        ' unchecked. Setting False alone would raise no event when the box was already False.
        maincad.Check布基礎概算.Checked = False

        'テキストボックスに表示
        maincad.Text屋根仕上Ｒ層.Text = mwx()
        'テキストボックスに表示
        maincad.Text外壁仕上Ｒ層.Text = ml.mwy()
        'テキストボックスに表示
        maincad.Text内壁仕上Ｒ層.Text = ml.mwz()
        'テキストボックスに表示
        maincad.Text小屋裏仕上Ｒ層.Text = ChitairyokuSiyo(1)
        'テキストボックスに表示
        maincad.Text屋根仕上２層.Text = mwx()
        'テキストボックスに表示
        maincad.Text外壁仕上２層.Text = ml.mwy()
        'テキストボックスに表示
        maincad.Text内壁仕上２層.Text = ml.mwz()
        'テキストボックスに表示
        maincad.Text住居床仕上２層.Text = ml.mxa()
        'テキストボックスに表示
        maincad.Textバル仕上２層.Text = ChitairyokuSiyo(2)
        'テキストボックスに表示
        maincad.Text小屋裏仕上２層.Text = ChitairyokuSiyo(1)

        '20170709
        maincad.Text太陽Ｐ面積係数1.Enabled = False
        ' The solar area coefficient boxes are disabled and given the raw values at indices 97 to
        ' 99 without the kfa format. Each number is shown in its default text conversion rather
        ' than the format used elsewhere.
        maincad.Text太陽Ｐ面積係数2.Enabled = False
        maincad.Text太陽Ｐ面積係数3.Enabled = False
        maincad.Text太陽Ｐ面積係数1.Text = ChitairyokuKankyo(97)
        maincad.Text太陽Ｐ面積係数2.Text = ChitairyokuKankyo(98)
        maincad.Text太陽Ｐ面積係数3.Text = ChitairyokuKankyo(99)
        'ラジオボタンの初期選択
        maincad.Radio太陽光Ｐ無視.Checked = True
        ' TaiyoPsentakuNo and TaiyoPmenseki are module state set together with Radio太陽光Ｐ無視 above.
        ' This keeps the stored selection and area in step with the form's default option, with
        ' the area at zero.
        TaiyoPsentakuNo = 4
        TaiyoPmenseki = 0
        ' The mat foundation starts with its upstand included, and the upstand weight total
        ' cleared next starts empty.
        maincad.Checkベタ基礎立上り含.Checked = True

        'Form上の表示データをクリア
        maincad.Textベタ基礎立上り重量計.Text = ""

        ' The remaining bearing-capacity outputs, including the variants with and without the
        ' superstructure, start blank.
        maincad.Text地耐力重量4.Text = ""
        maincad.Text地耐力上屋平家.Text = ""
        maincad.Text地耐力上屋その他.Text = ""
        maincad.Text地耐力上屋平家無.Text = ""
        maincad.Text地耐力上屋その他無.Text = ""

        ' In the simplified roof block for the R level, loads, roof area, snow depth, snow load
        ' and totals all start blank.
        maincad.Text簡Ｒ太陽荷重.Text = ""
        maincad.Text簡Ｒ断熱荷重.Text = ""
        maincad.Text簡Ｒ荷重合計.Text = ""
        maincad.Label簡Ｒ屋根重量.Text = ""
        maincad.Text簡Ｒ屋根面積.Text = ""
        maincad.Text簡Ｒ積雪量.Text = ""
        maincad.Text簡Ｒ積雪荷重.Text = ""

        maincad.Text簡Ｒ小屋面積.Text = ""
        ' The only defaults in this attic block are the attic load and the two attic live loads,
        ' taken from mwr(), mws() and ml.mwt(). The first-storey attic block below uses the same
        ' three functions for the matching fields.
        maincad.Text簡Ｒ小屋荷重.Text = mwr()
        maincad.Text簡Ｒ小屋長積載.Text = mws()
        maincad.Text簡Ｒ小屋長荷重計.Text = ""
        maincad.Label簡Ｒ小屋長重量.Text = ""
        maincad.Text簡Ｒ小屋地積載.Text = ml.mwt()
        maincad.Text簡Ｒ小屋地荷重計.Text = ""
        maincad.Label簡Ｒ小屋地重量.Text = ""

        maincad.Text簡１太陽荷重.Text = ""
        maincad.Text簡１断熱荷重.Text = ""
        maincad.Text簡１荷重合計.Text = ""
        maincad.Label簡１屋根重量.Text = ""
        maincad.Text簡１屋根面積.Text = ""
        maincad.Text簡１積雪量.Text = ""
        maincad.Text簡１積雪荷重.Text = ""

        maincad.Text簡１小屋面積.Text = ""
        maincad.Text簡１小屋荷重.Text = mwr()
        maincad.Text簡１小屋長積載.Text = mws()
        maincad.Text簡１小屋長荷重計.Text = ""
        maincad.Label簡１小屋長重量.Text = ""
        maincad.Text簡１小屋地積載.Text = ml.mwt()
        maincad.Text簡１小屋地荷重計.Text = ""
        maincad.Label簡１小屋地重量.Text = ""

        ' In the simplified wall block for the second storey, only the inner wall unit gets a
        ' default, from ml.mwu(). The first-storey wall block further down does the same.
        maincad.Text簡２内荷重.Text = ""
        maincad.Text簡２壁断荷重.Text = ""
        maincad.Text簡２壁荷重計.Text = ""
        maincad.Label簡２壁重量.Text = ""
        maincad.Text簡２壁床面積.Text = ""
        maincad.Text簡２壁開荷重.Text = ""
        maincad.Text簡２壁内壁単位.Text = ml.mwu()
        maincad.Text簡２壁外壁単位.Text = ""

        ' mwr() also fills Text簡１小屋荷重2, so three attic-load boxes share its text. The balcony
        ' defaults in this block come from ml.mwv(), mws() and ml.mwt().
        maincad.Text簡１小屋荷重2.Text = mwr()
        maincad.Text簡１小屋面積2.Text = ""
        maincad.Text簡２床荷重.Text = ""
        maincad.Text簡２床長積載.Text = ""
        maincad.Text簡２床長荷重計.Text = ""
        maincad.Label簡２床長重量.Text = ""
        maincad.Text簡２床面積.Text = ""
        maincad.Text簡２床地積載.Text = ""
        maincad.Text簡２床地荷重計.Text = ""
        maincad.Label簡２床地重量.Text = ""
        maincad.Text簡２バ荷重.Text = ml.mwv()
        maincad.Text簡２バ長積載.Text = mws()
        maincad.Text簡２バ長積荷重計.Text = ""
        maincad.Label簡２バ長重量.Text = ""
        maincad.Text簡２バ面積.Text = ""
        maincad.Text簡２バ地積載.Text = ml.mwt()
        maincad.Text簡２バ地積荷重計.Text = ""
        maincad.Label簡２バ地重量.Text = ""

        maincad.Text簡１内荷重.Text = ""
        maincad.Text簡１壁断荷重.Text = ""
        maincad.Text簡１壁荷重計.Text = ""
        maincad.Label簡１壁重量.Text = ""
        maincad.Text簡１壁床面積.Text = ""
        maincad.Text簡１壁開荷重.Text = ""
        maincad.Text簡１壁内壁単位.Text = ml.mwu()
        maincad.Text簡１壁外壁単位.Text = ""
        ' The first-storey floor load comes from ml.mww(). Its two live loads come from mws() and
        ' ml.mwt(), the same pair used for the attic and balcony live loads.
        maincad.Text簡１床荷重.Text = ml.mww()
        maincad.Text簡１床長積載.Text = mws()
        maincad.Text簡１床長荷重計.Text = ""
        maincad.Label簡１床長重量.Text = ""
        maincad.Text簡１床面積.Text = ""
        maincad.Text簡１床地積載.Text = ml.mwt()
        maincad.Text簡１床地荷重計.Text = ""
        maincad.Label簡１床地重量.Text = ""

        ' Each simplified roof and outer-wall option group starts on its first radio button for
        ' both levels. Checking a radio button clears the others in its container, so each group
        ' ends with exactly this one selected.
        maincad.Radio簡Ｒ階屋根1.Checked = True
        maincad.Radio簡２階外壁1.Checked = True

        maincad.Radio簡１階屋根1.Checked = True
        maincad.Radio簡１階外壁1.Checked = True

        maincad.Text簡Ｒ屋根荷重.Text = ""
        maincad.Text簡１屋根荷重.Text = ""
        maincad.Text簡２外荷重.Text = ""
        maincad.Text簡１外荷重.Text = ""


        ' The simplified mat-foundation fields correspond to the detailed ones cleared earlier and
        ' likewise start blank.
        maincad.Text簡ベタ基礎外立長.Text = ""
        maincad.Text簡ベタ基礎外立重.Text = ""
        maincad.Text簡ベタ基礎外立重下.Text = ""
        maincad.Text簡ベタ基礎立上り重量計.Text = ""
        maincad.Text簡ベタ基礎内立長.Text = ""
        maincad.Text簡ベタ基礎内立重.Text = ""
        maincad.Text簡ベタ基礎面.Text = ""
        maincad.Text簡ベタ基礎重.Text = ""
        maincad.Text簡ベタ基礎合計重量.Text = ""

        maincad.Text簡地耐力重量1.Text = ""
        maincad.Text簡地耐力重量2.Text = ""
        maincad.Text簡地耐力重量4.Text = ""
        maincad.Text簡地耐力重量0.Text = ""
        maincad.Text簡地耐力重量計.Text = ""
        maincad.Text簡地耐力上屋平家.Text = ""
        maincad.Text簡地耐力上屋その他.Text = ""
        maincad.Text簡地耐力上屋平家無.Text = ""
        maincad.Text簡地耐力上屋その他無.Text = ""
        maincad.Text簡地耐力平家.Text = ""
        maincad.Text簡地耐力その他.Text = ""
        maincad.Text簡地耐力床面1.Text = ""
        maincad.Text簡地耐力床面2.Text = ""

        maincad.Text簡２バ積雪量.Text = ""
        maincad.Text簡２バ積雪荷重1.Text = ""
        maincad.Text簡２バ積雪荷重2.Text = ""

        ' In the simplified weight tool, the outer wall opening ratio is the only pre-filled
        ' value, taken from kfc(). The four side lengths start empty and are set editable, so any
        ' earlier ReadOnly state on them is undone.
        maincad.Text簡易重量外壁開口率.Text = kfc()
        maincad.Text簡易重量２階短辺.Text = ""
        maincad.Text簡易重量２階長辺.Text = ""
        maincad.Text簡易重量１階短辺.Text = ""
        maincad.Text簡易重量１階長辺.Text = ""
        maincad.Text簡易重量１階短辺.ReadOnly = False
        maincad.Text簡易重量１階長辺.ReadOnly = False
        maincad.Text簡易重量２階短辺.ReadOnly = False
        maincad.Text簡易重量２階長辺.ReadOnly = False

        簡易計算ツールChk = False

        ' 簡易計算ツールChk was set to False just above. After that, the tool's specification combos,
        ' storey heights and floor areas are blanked through their Text.
        maincad.Combo簡易重量屋根仕様.Text = ""
        maincad.Combo簡易重量外壁仕様.Text = ""
        maincad.Combo簡易重量太陽光.Text = ""
        maincad.Combo簡易重量天井断熱.Text = ""
        maincad.Combo簡易重量外壁断熱.Text = ""
        maincad.Text簡易重量１階階高.Text = ""
        maincad.Text簡易重量２階階高.Text = ""
        maincad.Text簡易重量１階床面積.Text = ""
        maincad.Text簡易重量２階床面積.Text = ""

        maincad.Label簡易重量屋根仕上.Text = ""
        maincad.Label簡易重量外壁仕上.Text = ""
        maincad.Text簡易重量屋根荷重.Text = ""
        maincad.Text簡易重量外壁荷重.Text = ""
        maincad.Text簡易重量太陽Ｐ荷重.Text = ""
        maincad.Text簡易重量天井断熱荷重.Text = ""
        maincad.Text簡易重量壁断熱荷重.Text = ""
        ' The solar, ceiling insulation and wall insulation load boxes are cleared and then set
        ' ReadOnly, the opposite of the side-length boxes above. They start empty and cannot be
        ' typed into.
        maincad.Text簡易重量太陽Ｐ荷重.ReadOnly = True
        maincad.Text簡易重量天井断熱荷重.ReadOnly = True
        maincad.Text簡易重量壁断熱荷重.ReadOnly = True
        ' The per-storey result labels of the simplified tool are blanked last, which completes
        ' the reset.
        maincad.Label簡易重量外壁荷重１階.Text = ""
        maincad.Label簡易重量外壁荷重２階.Text = ""
        maincad.Label簡易重量壁断熱荷重１階.Text = ""
        maincad.Label簡易重量壁断熱荷重２階.Text = ""
        maincad.Label簡易重量開口部荷重１階.Text = ""
        maincad.Label簡易重量開口部荷重２階.Text = ""
        maincad.Label簡易重量内壁荷重１階.Text = ""
        maincad.Label簡易重量内壁荷重２階.Text = ""

    End Sub


End Module
End Namespace
