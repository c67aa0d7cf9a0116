' Runs when the SetugoKekka form closes. It saves this window's placement, and in one mode its
' option choices, into shared arrays, then puts the maincad form back into an editable state. The
' value of mh.KekkaFormChk picks both the row of mh.SetugoKekkaGamen that is written and which of
' three restore branches runs. In the 2-or-3 branch that value is itself rewritten at the end, so
' the next reader sees 0 or 1. The restore steps re-select maincad's tool buttons from the shared
' PointStyle, WorkSentakuSyile and WorkStyle values, re-enable menus and toolstrips, set the
' autosave timer, and finally redraw and focus main_bord.
Imports System
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Drawing.Drawing2D
Imports ma
Partial Public Class SetugoKekka
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles Me.FormClosing, so it runs while this form's radio buttons and window bounds can
    ''' still be read. It never sets e.Cancel, so nothing here stops the close.
    ''' </summary>
    Private Sub SetugoKekka_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim FileName As String = ""

        ' Row 0 of mh.SetugoKekkaGamen belongs to mode 0 and row 1 to mode 1. Modes 2 and 3, and
        ' any other value, save no window placement at all.
        If mh.KekkaFormChk = 0 Then

            ' Bounds are stored only from the Normal state, because while maximized or minimized
            ' Width, Height, Left and Top describe that state instead. Example: a window closed
            ' maximized keeps its earlier columns 1 to 4 and only column 0 changes, so the last
            ' normal-size placement survives in the array.
            If Me.WindowState = FormWindowState.Normal Then

                mh.SetugoKekkaGamen(0, 1) = Me.Width
                mh.SetugoKekkaGamen(0, 2) = Me.Height
                mh.SetugoKekkaGamen(0, 3) = Me.Left       '現在の座標
                mh.SetugoKekkaGamen(0, 4) = Me.Top
                mh.SetugoKekkaGamen(0, 0) = Me.WindowState
            Else

                ' Column 0 holds the FormWindowState as a number.
                mh.SetugoKekkaGamen(0, 0) = Me.WindowState

            End If

        ElseIf mh.KekkaFormChk = 1 Then

            ' Same placement rule as row 0, applied to row 1.
            If Me.WindowState = FormWindowState.Normal Then

                mh.SetugoKekkaGamen(1, 1) = Me.Width
                mh.SetugoKekkaGamen(1, 2) = Me.Height
                mh.SetugoKekkaGamen(1, 3) = Me.Left       '現在の座標
                mh.SetugoKekkaGamen(1, 4) = Me.Top
                mh.SetugoKekkaGamen(1, 0) = Me.WindowState
            Else

                mh.SetugoKekkaGamen(1, 0) = Me.WindowState

            End If
            ' Column 5 records which of the four option buttons is checked, as 0 to 3. Each test
            ' is independent. If none is checked the old value stays, and if several were checked
            ' the later test wins, so Radio胴差柱 would give 3.
            If Radio耐力壁線.Checked = True Then

                mh.SetugoKekkaGamen(1, 5) = 0

            End If
            If Radio火打梁.Checked = True Then

                mh.SetugoKekkaGamen(1, 5) = 1

            End If
            If Radio床倍率.Checked = True Then

                mh.SetugoKekkaGamen(1, 5) = 2

            End If
            If Radio胴差柱.Checked = True Then

                mh.SetugoKekkaGamen(1, 5) = 3

            End If
            ' Column 6 records Radio１階 as 0 and Radio２階 as 1, with the same keep-old-value rule
            ' when neither is checked.
            If Radio１階.Checked = True Then

                mh.SetugoKekkaGamen(1, 6) = 0

            End If
            If Radio２階.Checked = True Then

                mh.SetugoKekkaGamen(1, 6) = 1

            End If
            ' The flag is cleared before zokuseihensyu1.Close(), so any code reading it during
            ' that close already sees False. This close happens only in mode 1.
            If mh.ZokuseiHensyu1FormChk = True Then

                mh.ZokuseiHensyu1FormChk = False
                zokuseihensyu1.Close()

            End If
        End If


        ' Cursor.Current shows the wait cursor for the restore work below. It is set back to
        ' Default just before the redraw at the end.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        mh.SetugoKekkaFormChk = False
        ' Every floor and view toolstrip button first gets its unselected image. The mode branches
        ' below then swap in the selected image only for the floor button they check.
        maincad.ToolStrip概要.Image = My.Resources.Settei1
        maincad.ToolStrip１階.Image = My.Resources.K1f1
        maincad.ToolStrip２階.Image = My.Resources.K2f1
        maincad.ToolStrip３階.Image = My.Resources.K3f1
        maincad.ToolStrip計算結果.Image = My.Resources.keisan01
        maincad.ToolStripＸ方向軸組.Image = My.Resources.Xjiku1
        maincad.ToolStripＹ方向軸組.Image = My.Resources.Yjiku1
        maincad.ToolStrip斜め軸組.Image = My.Resources.Njiku1

        ' Mode 0 restores the full plan-editing state of maincad. The selected floor and tool
        ' buttons are rebuilt from shared values rather than from what maincad last showed.
        If mh.KekkaFormChk = 0 Then
            ' Only when bolCopy is False are the hardware plan display menus reset: plain hardware
            ' display is checked (KanaHyojiCHK 1, SetugoHeimenChk 0) and all three display menus
            ' and the quantity list menu are enabled.
            If bolCopy = False Then
                mh.KanaHyojiCHK = 1
                mh.SetugoHeimenChk = 0
                maincad.金物平面表示ToolStripMenuItem.Checked = True
                maincad.金物Ｎ値平面表示ToolStripMenuItem.Checked = False
                maincad.金物い平面表示無ToolStripMenuItem.Checked = False
                maincad.金物平面表示ToolStripMenuItem.Enabled = True
                maincad.金物Ｎ値平面表示ToolStripMenuItem.Enabled = True
                maincad.金物い平面表示無ToolStripMenuItem.Enabled = True
                maincad.金物数量一覧ToolStripMenuItem.Enabled = True
            End If
            ' mh.KaiHyoji 0 selects floor 1, and any other value selects floor 2. mh.Kaisu is set
            ' to match, and how the three floor radio buttons are set depends on mh.Kaidate.
            If mh.KaiHyoji = 0 Then
                maincad.ToolStrip１階.Checked = True
                maincad.ToolStrip１階.Image = My.Resources.K1f2
                mh.Kaisu = 1

                ' With mh.Kaidate 0 the three floor radio buttons are hidden. Any other value
                ' shows them, with RadioButton下階 disabled and RadioButton当階 checked.
                If mh.Kaidate = 0 Then
                    maincad.RadioButton下階.Visible = False
                    maincad.RadioButton当階.Visible = False
                    maincad.RadioButton上階.Visible = False
                Else
                    maincad.RadioButton下階.Visible = True
                    maincad.RadioButton当階.Visible = True
                    maincad.RadioButton上階.Visible = True
                    maincad.RadioButton下階.Enabled = False
                    maincad.RadioButton当階.Enabled = True
                    maincad.RadioButton上階.Enabled = True
                    maincad.RadioButton当階.Checked = True
                End If

            Else

                ' Any nonzero KaiHyoji, not only 1, lands here with mh.Kaisu 2.
                maincad.ToolStrip２階.Checked = True
                maincad.ToolStrip２階.Image = My.Resources.K2f2
                mh.Kaisu = 2

                ' On floor 2, Kaidate 1 leaves only RadioButton当階 enabled, and Kaidate 2 also
                ' enables RadioButton上階. Other Kaidate values, including 0, leave the buttons as
                ' they were, and this branch never changes their visibility.
                If mh.Kaidate = 1 Then
                    maincad.RadioButton下階.Enabled = False
                    maincad.RadioButton当階.Enabled = True
                    maincad.RadioButton上階.Enabled = False
                    maincad.RadioButton当階.Checked = True
                ElseIf mh.Kaidate = 2 Then
                    maincad.RadioButton下階.Enabled = False
                    maincad.RadioButton当階.Enabled = True
                    maincad.RadioButton上階.Enabled = True
                    maincad.RadioButton当階.Checked = True

                End If


            End If
            ' JikuHyoji is reset to 0 here and in mode 1, but not in modes 2 and 3.
            mh.JikuHyoji = 0
            mh.SaihyijiTyuoChk = True
            maincad.main_bord.Visible = True

            ' Each button matching a stored value is first unchecked here and then checked again
            ' further down. A RadioButton raises CheckedChanged only when Checked actually
            ' changes, so this False-then-True pair makes the True assignment raise it even if the
            ' button was already checked. Example: with mh.PointStyle 3, RadioButtonグリッド goes
            ' False here and True at its matching line below.
            If mh.PointStyle = 3 Then maincad.RadioButtonグリッド.Checked = False
            If mh.PointStyle = 0 Then maincad.RadioButtonフリー.Checked = False
            If mh.PointStyle = 1 Then maincad.RadioButton端点.Checked = False
            If mh.PointStyle = 2 Then maincad.RadioButton交点.Checked = False
            If mh.PointStyle = 5 Then maincad.RadioButton線上点.Checked = False
            If mh.PointStyle = 6 Then maincad.RadioButton直角点.Checked = False
            If mh.PointStyle = 4 Then maincad.RadioButton中点.Checked = False

            ' WorkSentakuSyile has buttons for 0 to 9 and 11. A value of 10, or anything outside
            ' that set, matches no line and leaves every button in this group as it was.
            If mh.WorkSentakuSyile = 0 Then maincad.RadioButton床入力.Checked = False
            If mh.WorkSentakuSyile = 1 Then maincad.RadioButton壁入力.Checked = False
            If mh.WorkSentakuSyile = 3 Then maincad.RadioButton柱入力.Checked = False
            If mh.WorkSentakuSyile = 4 Then maincad.RadioButton梁入力.Checked = False
            If mh.WorkSentakuSyile = 6 Then maincad.RadioButton小屋裏物置.Checked = False
            If mh.WorkSentakuSyile = 7 Then maincad.RadioButton部屋線消去.Checked = False

            If mh.WorkSentakuSyile = 2 Then maincad.RadioButton通り芯入力.Checked = False
            If mh.WorkSentakuSyile = 5 Then maincad.RadioButton床面積入力.Checked = False
            If mh.WorkSentakuSyile = 9 Then maincad.RadioButton準耐力壁.Checked = False
            If mh.WorkSentakuSyile = 11 Then maincad.RadioButton床剛性.Checked = False
            If mh.WorkSentakuSyile = 8 Then maincad.RadioButton耐力壁線.Checked = False

            ' WorkStyle covers 0 to 36 and 40 to 59. Values 37 to 39, or anything outside those
            ' ranges, touch no button in either half of the pair.
            If mh.WorkStyle = 0 Then maincad.RadioButton補助線.Checked = False
            If mh.WorkStyle = 1 Then maincad.RadioButton単線削除.Checked = False
            If mh.WorkStyle = 2 Then maincad.RadioButtonエリア削除.Checked = False
            If mh.WorkStyle = 3 Then maincad.RadioButton四角床.Checked = False
            If mh.WorkStyle = 4 Then maincad.RadioButton移動.Checked = False
            If mh.WorkStyle = 5 Then maincad.RadioButton複写.Checked = False
            If mh.WorkStyle = 6 Then maincad.RadioButton選択.Checked = False
            If mh.WorkStyle = 7 Then maincad.RadioButton三角床.Checked = False
            If mh.WorkStyle = 8 Then maincad.RadioButton壁05.Checked = False
            If mh.WorkStyle = 9 Then maincad.RadioButton壁10.Checked = False
            If mh.WorkStyle = 10 Then maincad.RadioButton壁15.Checked = False
            If mh.WorkStyle = 11 Then maincad.RadioButton壁20.Checked = False
            If mh.WorkStyle = 12 Then maincad.RadioButton壁25.Checked = False
            If mh.WorkStyle = 13 Then maincad.RadioButton壁30.Checked = False
            If mh.WorkStyle = 14 Then maincad.RadioButton壁35.Checked = False
            If mh.WorkStyle = 15 Then maincad.RadioButton壁40.Checked = False
            If mh.WorkStyle = 16 Then maincad.RadioButton壁45.Checked = False
            If mh.WorkStyle = 17 Then maincad.RadioButton壁50.Checked = False
            If mh.WorkStyle = 18 Then maincad.RadioButton平行複写.Checked = False
            If mh.WorkStyle = 19 Then maincad.RadioButton単柱.Checked = False
            If mh.WorkStyle = 20 Then maincad.RadioButton梁配置.Checked = False
            If mh.WorkStyle = 21 Then maincad.RadioButtonＸ方向.Checked = False
            If mh.WorkStyle = 22 Then maincad.RadioButtonＹ方向.Checked = False
            If mh.WorkStyle = 23 Then maincad.RadioButton通し柱.Checked = False
            If mh.WorkStyle = 24 Then maincad.RadioButton出隅柱.Checked = False
            If mh.WorkStyle = 25 Then maincad.RadioButton準壁1.Checked = False
            If mh.WorkStyle = 26 Then maincad.RadioButton準壁2.Checked = False
            If mh.WorkStyle = 27 Then maincad.RadioButton準壁3.Checked = False
            If mh.WorkStyle = 28 Then maincad.RadioButton準壁4.Checked = False
            If mh.WorkStyle = 29 Then maincad.RadioButton準壁5.Checked = False
            If mh.WorkStyle = 30 Then maincad.RadioButton準壁6.Checked = False
            If mh.WorkStyle = 31 Then maincad.RadioButton多角入力.Checked = False
            If mh.WorkStyle = 32 Then maincad.RadioButton火打.Checked = False
            If mh.WorkStyle = 33 Then maincad.RadioButton耐壁線.Checked = False
            If mh.WorkStyle = 34 Then maincad.RadioButton特殊壁.Checked = False
            If mh.WorkStyle = 35 Then maincad.RadioButton数値入力.Checked = False
            If mh.WorkStyle = 36 Then maincad.RadioButton制震金具.Checked = False
            If mh.WorkStyle = 40 Then maincad.RadioButton特殊A.Checked = False
            If mh.WorkStyle = 41 Then maincad.RadioButton特殊B.Checked = False
            If mh.WorkStyle = 42 Then maincad.RadioButton特殊C.Checked = False
            If mh.WorkStyle = 43 Then maincad.RadioButton特殊D.Checked = False
            If mh.WorkStyle = 44 Then maincad.RadioButton特殊E.Checked = False
            If mh.WorkStyle = 45 Then maincad.RadioButton特殊F.Checked = False
            If mh.WorkStyle = 46 Then maincad.RadioButton特殊G.Checked = False
            If mh.WorkStyle = 47 Then maincad.RadioButton特殊H.Checked = False
            If mh.WorkStyle = 48 Then maincad.RadioButton特殊I.Checked = False
            If mh.WorkStyle = 49 Then maincad.RadioButton特殊J.Checked = False
            If mh.WorkStyle = 50 Then maincad.RadioButton特殊K.Checked = False
            If mh.WorkStyle = 51 Then maincad.RadioButton特殊L.Checked = False
            If mh.WorkStyle = 52 Then maincad.RadioButton特殊M.Checked = False
            If mh.WorkStyle = 53 Then maincad.RadioButton特殊N.Checked = False
            If mh.WorkStyle = 54 Then maincad.RadioButton特殊O.Checked = False
            If mh.WorkStyle = 55 Then maincad.RadioButton特殊P.Checked = False
            If mh.WorkStyle = 56 Then maincad.RadioButton特殊Q.Checked = False
            If mh.WorkStyle = 57 Then maincad.RadioButton特殊R.Checked = False
            If mh.WorkStyle = 58 Then maincad.RadioButton特殊S.Checked = False
            If mh.WorkStyle = 59 Then maincad.RadioButton特殊T.Checked = False

            ' Second half of the pair: the same stored value now sets its button to True. This
            ' comes after all the False lines, so the restored button is the last one changed in
            ' each group.
            If mh.PointStyle = 3 Then maincad.RadioButtonグリッド.Checked = True
            If mh.PointStyle = 0 Then maincad.RadioButtonフリー.Checked = True
            If mh.PointStyle = 1 Then maincad.RadioButton端点.Checked = True
            If mh.PointStyle = 2 Then maincad.RadioButton交点.Checked = True
            If mh.PointStyle = 5 Then maincad.RadioButton線上点.Checked = True
            If mh.PointStyle = 6 Then maincad.RadioButton直角点.Checked = True
            If mh.PointStyle = 4 Then maincad.RadioButton中点.Checked = True

            If mh.WorkSentakuSyile = 0 Then maincad.RadioButton床入力.Checked = True
            If mh.WorkSentakuSyile = 1 Then maincad.RadioButton壁入力.Checked = True
            If mh.WorkSentakuSyile = 3 Then maincad.RadioButton柱入力.Checked = True
            If mh.WorkSentakuSyile = 4 Then maincad.RadioButton梁入力.Checked = True
            If mh.WorkSentakuSyile = 6 Then maincad.RadioButton小屋裏物置.Checked = True
            If mh.WorkSentakuSyile = 7 Then maincad.RadioButton部屋線消去.Checked = True

            If mh.WorkSentakuSyile = 2 Then maincad.RadioButton通り芯入力.Checked = True
            If mh.WorkSentakuSyile = 5 Then maincad.RadioButton床面積入力.Checked = True
            If mh.WorkSentakuSyile = 9 Then maincad.RadioButton準耐力壁.Checked = True
            If mh.WorkSentakuSyile = 11 Then maincad.RadioButton床剛性.Checked = True
            If mh.WorkSentakuSyile = 8 Then maincad.RadioButton耐力壁線.Checked = True

            If mh.WorkStyle = 0 Then maincad.RadioButton補助線.Checked = True
            If mh.WorkStyle = 1 Then maincad.RadioButton単線削除.Checked = True
            If mh.WorkStyle = 2 Then maincad.RadioButtonエリア削除.Checked = True
            If mh.WorkStyle = 3 Then maincad.RadioButton四角床.Checked = True
            If mh.WorkStyle = 4 Then maincad.RadioButton移動.Checked = True
            If mh.WorkStyle = 5 Then maincad.RadioButton複写.Checked = True
            If mh.WorkStyle = 6 Then maincad.RadioButton選択.Checked = True
            If mh.WorkStyle = 7 Then maincad.RadioButton三角床.Checked = True
            If mh.WorkStyle = 8 Then maincad.RadioButton壁05.Checked = True
            If mh.WorkStyle = 9 Then maincad.RadioButton壁10.Checked = True
            If mh.WorkStyle = 10 Then maincad.RadioButton壁15.Checked = True
            If mh.WorkStyle = 11 Then maincad.RadioButton壁20.Checked = True
            If mh.WorkStyle = 12 Then maincad.RadioButton壁25.Checked = True
            If mh.WorkStyle = 13 Then maincad.RadioButton壁30.Checked = True
            If mh.WorkStyle = 14 Then maincad.RadioButton壁35.Checked = True
            If mh.WorkStyle = 15 Then maincad.RadioButton壁40.Checked = True
            If mh.WorkStyle = 16 Then maincad.RadioButton壁45.Checked = True
            If mh.WorkStyle = 17 Then maincad.RadioButton壁50.Checked = True
            If mh.WorkStyle = 18 Then maincad.RadioButton平行複写.Checked = True
            If mh.WorkStyle = 19 Then maincad.RadioButton単柱.Checked = True
            If mh.WorkStyle = 20 Then maincad.RadioButton梁配置.Checked = True
            If mh.WorkStyle = 21 Then maincad.RadioButtonＸ方向.Checked = True
            If mh.WorkStyle = 22 Then maincad.RadioButtonＹ方向.Checked = True
            If mh.WorkStyle = 23 Then maincad.RadioButton通し柱.Checked = True
            If mh.WorkStyle = 24 Then maincad.RadioButton出隅柱.Checked = True
            If mh.WorkStyle = 25 Then maincad.RadioButton準壁1.Checked = True
            If mh.WorkStyle = 26 Then maincad.RadioButton準壁2.Checked = True
            If mh.WorkStyle = 27 Then maincad.RadioButton準壁3.Checked = True
            If mh.WorkStyle = 28 Then maincad.RadioButton準壁4.Checked = True
            If mh.WorkStyle = 29 Then maincad.RadioButton準壁5.Checked = True
            If mh.WorkStyle = 30 Then maincad.RadioButton準壁6.Checked = True
            If mh.WorkStyle = 31 Then maincad.RadioButton多角入力.Checked = True
            If mh.WorkStyle = 32 Then maincad.RadioButton火打.Checked = True
            If mh.WorkStyle = 33 Then maincad.RadioButton耐壁線.Checked = True
            If mh.WorkStyle = 34 Then maincad.RadioButton特殊壁.Checked = True
            If mh.WorkStyle = 35 Then maincad.RadioButton数値入力.Checked = True
            If mh.WorkStyle = 36 Then maincad.RadioButton制震金具.Checked = True
            If mh.WorkStyle = 40 Then maincad.RadioButton特殊A.Checked = True
            If mh.WorkStyle = 41 Then maincad.RadioButton特殊B.Checked = True
            If mh.WorkStyle = 42 Then maincad.RadioButton特殊C.Checked = True
            If mh.WorkStyle = 43 Then maincad.RadioButton特殊D.Checked = True
            If mh.WorkStyle = 44 Then maincad.RadioButton特殊E.Checked = True
            If mh.WorkStyle = 45 Then maincad.RadioButton特殊F.Checked = True
            If mh.WorkStyle = 46 Then maincad.RadioButton特殊G.Checked = True
            If mh.WorkStyle = 47 Then maincad.RadioButton特殊H.Checked = True
            If mh.WorkStyle = 48 Then maincad.RadioButton特殊I.Checked = True
            If mh.WorkStyle = 49 Then maincad.RadioButton特殊J.Checked = True
            If mh.WorkStyle = 50 Then maincad.RadioButton特殊K.Checked = True
            If mh.WorkStyle = 51 Then maincad.RadioButton特殊L.Checked = True
            If mh.WorkStyle = 52 Then maincad.RadioButton特殊M.Checked = True
            If mh.WorkStyle = 53 Then maincad.RadioButton特殊N.Checked = True
            If mh.WorkStyle = 54 Then maincad.RadioButton特殊O.Checked = True
            If mh.WorkStyle = 55 Then maincad.RadioButton特殊P.Checked = True
            If mh.WorkStyle = 56 Then maincad.RadioButton特殊Q.Checked = True
            If mh.WorkStyle = 57 Then maincad.RadioButton特殊R.Checked = True
            If mh.WorkStyle = 58 Then maincad.RadioButton特殊S.Checked = True
            If mh.WorkStyle = 59 Then maincad.RadioButton特殊T.Checked = True

            ' From here maincad's menus, panels and toolstrips are re-enabled and shown.
            ' GroupBox3, sub_bord and ShigutiMainBord are hidden, leaving main_bord, made visible
            ' above, as the board shown among these.
            maincad.編集ToolStripMenuItem.Enabled = True
            maincad.通り芯編集ToolStripMenuItem.Enabled = True
            maincad.Panel座標面積.Visible = True
            maincad.Panel座標面積.Enabled = True
            maincad.GroupBox3.Visible = False
            maincad.sub_bord.Visible = False
            maincad.ShigutiMainBord.Visible = False
            maincad.ファイルToolStripMenuItem.Enabled = True
            ' The history menu item is enabled only when mh.KOJIFOLDACount is above zero;
            ' otherwise its Enabled state is left as it was.
            If mh.KOJIFOLDACount > 0 Then maincad.読込履歴ToolStripMenuItem.Enabled = True
            maincad.読込バックデータ保存ToolStripMenuItem.Enabled = True
            maincad.ＤＸＦ出力ToolStripMenuItem.Enabled = True
            maincad.バックＤＡＴＡ読込ToolStripMenuItem.Enabled = True
            maincad.表示ToolStripMenuItem.Enabled = True
            maincad.印刷ToolStripMenuItem.Enabled = True
            maincad.環境設定ToolStripMenuItem.Enabled = True
            maincad.ヘルプToolStripMenuItem.Enabled = True
            maincad.GroupBox1.Visible = True
            ' DoEvents lets pending window messages, such as repaints caused by the visibility
            ' changes just made, run before the remaining controls are enabled.
            System.Windows.Forms.Application.DoEvents()
            maincad.Panel入力状態.Enabled = True
            maincad.GroupBox1.Enabled = True
            maincad.GroupBox2.Enabled = True
            maincad.ToolStrip保存.Enabled = True
            maincad.ToolStrip印刷.Enabled = True
            maincad.ToolStrip再表示.Enabled = True
            maincad.ToolStrip戻る.Enabled = True
            maincad.ToolStrip標準.Enabled = True
            maincad.ToolStrip拡大１.Enabled = True
            maincad.ToolStrip縮小.Enabled = True
            maincad.ToolStrip拡大２.Enabled = True
            maincad.ToolStrip上移動.Enabled = True
            maincad.ToolStrip下移動.Enabled = True
            maincad.ToolStrip左移動.Enabled = True
            maincad.ToolStrip右移動.Enabled = True
            maincad.ToolStrip計算結果.Enabled = True
            maincad.ToolStripＸ方向軸組.Enabled = True
            maincad.ToolStripＹ方向軸組.Enabled = True
            maincad.ToolStrip斜め軸組.Enabled = True

            maincad.TabControl1.Enabled = True
            maincad.Button接合金物一覧.Enabled = True
            maincad.ToolStrip1.Enabled = True
            maincad.ToolStrip保存.Enabled = True
            maincad.上書き保存ToolStripMenuItem.Enabled = True
            maincad.名前を付けて保存ToolStripMenuItem.Enabled = True
            maincad.main_bord.Enabled = True
        ElseIf mh.KekkaFormChk = 1 Then

            maincad.ToolStrip概要.Checked = False
            maincad.ToolStrip１階.Checked = False
            maincad.ToolStrip２階.Checked = False
            maincad.ToolStrip３階.Checked = False
            maincad.ToolStrip計算結果.Checked = False
            maincad.ToolStripＸ方向軸組.Checked = False
            maincad.ToolStripＹ方向軸組.Checked = False
            maincad.ToolStrip斜め軸組.Checked = False

            maincad.ToolStrip概要.Image = My.Resources.Settei1
            maincad.ToolStrip１階.Image = My.Resources.K1f1
            maincad.ToolStrip２階.Image = My.Resources.K2f1
            maincad.ToolStrip３階.Image = My.Resources.K3f1
            maincad.ToolStrip計算結果.Image = My.Resources.keisan01
            maincad.ToolStripＸ方向軸組.Image = My.Resources.Xjiku1
            maincad.ToolStripＹ方向軸組.Image = My.Resources.Yjiku1
            maincad.ToolStrip斜め軸組.Image = My.Resources.Njiku1


            ' mh.TairyokuKabekaisu 1 or 2 checks that floor's button and gives it its selected
            ' image. Any other value leaves every floor button unchecked.
            If mh.TairyokuKabekaisu = 1 Then
                maincad.ToolStrip１階.Checked = True
                maincad.ToolStrip１階.Image = My.Resources.K1f2
            ElseIf mh.TairyokuKabekaisu = 2 Then
                maincad.ToolStrip２階.Checked = True
                maincad.ToolStrip２階.Image = My.Resources.K2f2
            End If
            ' Unlike mode 0, this branch does not touch the tool radio buttons or the save menu
            ' items. It only re-enables the input areas, the drawing board and the top-level
            ' menus.
            System.Windows.Forms.Application.DoEvents()
            maincad.Panel入力状態.Enabled = True
            maincad.GroupBox1.Enabled = True
            maincad.GroupBox2.Enabled = True
            maincad.ToolStrip1.Enabled = True
            maincad.main_bord.Enabled = True
            maincad.Panel座標面積.Enabled = True
            maincad.ファイルToolStripMenuItem.Enabled = True
            If mh.KOJIFOLDACount > 0 Then maincad.読込履歴ToolStripMenuItem.Enabled = True
            maincad.編集ToolStripMenuItem.Enabled = True
            maincad.通り芯編集ToolStripMenuItem.Enabled = True
            maincad.表示ToolStripMenuItem.Enabled = True
            maincad.印刷ToolStripMenuItem.Enabled = True
            maincad.環境設定ToolStripMenuItem.Enabled = True
            maincad.ヘルプToolStripMenuItem.Enabled = True
            maincad.Button接合金物一覧.Enabled = True
            mh.JikuHyoji = 0

        ElseIf mh.KekkaFormChk = 2 Or mh.KekkaFormChk = 3 Then

            maincad.ファイルToolStripMenuItem.Enabled = True
            If mh.KOJIFOLDACount > 0 Then maincad.読込履歴ToolStripMenuItem.Enabled = True
            maincad.編集ToolStripMenuItem.Enabled = True
            maincad.通り芯編集ToolStripMenuItem.Enabled = True
            maincad.表示ToolStripMenuItem.Enabled = True
            maincad.印刷ToolStripMenuItem.Enabled = True
            maincad.環境設定ToolStripMenuItem.Enabled = True
            maincad.ヘルプToolStripMenuItem.Enabled = True
            maincad.GroupBox2.Visible = True
            System.Windows.Forms.Application.DoEvents()
            maincad.Panel入力状態.Enabled = True
            maincad.GroupBox1.Enabled = True
            maincad.GroupBox2.Enabled = True
            maincad.ToolStrip1.Enabled = True
            maincad.main_bord.Enabled = True
            maincad.GroupBox1.Visible = True
            ' The 100 ms sleep is followed by a second DoEvents, so the messages queued by the
            ' visibility and enable changes above are processed before maincad's radio buttons are
            ' read below.
            System.Threading.Thread.Sleep(100)
            System.Windows.Forms.Application.DoEvents()
            ' mh.KekkaFormChk is rewritten after the branch was chosen, so this close is
            ' unaffected and only later readers see the new value. It becomes 1 when maincad's
            ' RadioButton床剛性 or RadioButton耐力壁線 is checked, and 0 otherwise. Those are the same
            ' two buttons mode 0 restores for WorkSentakuSyile 11 and 8.
            If maincad.RadioButton床剛性.Checked = True Or maincad.RadioButton耐力壁線.Checked = True Then
                mh.KekkaFormChk = 1
            Else
                mh.KekkaFormChk = 0
            End If
        End If

        ' Timer2 follows mh.JidoHozonChk in every mode, including KekkaFormChk values outside 0 to
        ' 3, because this block sits outside all the branches.
        If mh.JidoHozonChk = True Then
            maincad.Timer2.Enabled = True
        Else
            maincad.Timer2.Enabled = False
        End If
        ' The cursor returns to Default before maincad.GamenSaihyoji() is called, so the redraw
        ' runs under the normal cursor.
        System.Windows.Forms.Cursor.Current = Cursors.Default
        maincad.GamenSaihyoji()

        ' Focus is requested for main_bord last, after the redraw, and this call is made in every
        ' mode.
        maincad.main_bord.Focus()

    End Sub

End Class
