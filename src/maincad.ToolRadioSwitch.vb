' Switches the drawing form from one input tool to another. Every tool radio button's
' CheckedChanged event goes to one handler. That handler first returns the form to a neutral
' state: it resets button styles, hides tool panels and option groups, re-enables menus, calls
' CommitCopiedLines() for WorkStyle 4 or 5 and clears marks. A Select on a property read by name
' from the sender then sets ma.mh.WorkStyle, status texts, tooltips and the controls for that
' tool. Most cases end in one of two redraw paths: the plain end of the Select, or the HyoujiSkip
' label, which first fills a side list for wall tools. The flag iro, ma.mh.WorkLineCount and
' SkipNextToolRedraw carry state from one switch to the next.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Printing
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Nothing in this handler sets this to True. It is only tested and reset, at the end of the
    ''' Select and again after HyoujiSkip, so whichever of those two points a switch reaches
    ''' consumes it. Cases that leave through Exit Sub before either point leave it untouched.
    ''' </summary>
    Private SkipNextToolRedraw As Boolean
    ''' <summary>
    ''' Set to False when the copy tool (case 25) or RadioButton三角編集 (case 110) is chosen. This
    ''' handler never reads it.
    ''' </summary>
    Private ine As Boolean
    ''' <summary>
    ''' Set to 22 by the X direction tool and to 21 by the Y direction tool in mode 5, each time
    ''' just before that tool calls GamenSaihyoji() itself. This handler never reads it.
    ''' </summary>
    Private inr As Integer
    ''' <summary>
    ''' Put back to 0 on every switch that passes the ToolStrip概要 test. That includes the pass for
    ''' the button that is losing its check.
    ''' </summary>
    Private iol As Integer

    ''' <summary>
    ''' Runs for each listed tool button, both when it gains its check and when it loses it. The
    ''' shared reset therefore runs for both buttons of a user switch, and each case opens with a
    ''' Checked = False test, so only the newly checked button sets up its tool. A case that sets
    ''' another button's Checked to True (cases 20 and 23) raises this handler again, in full,
    ''' before its own next line runs. That is why those assignments are followed by Exit Sub or by
    ''' nothing else that depends on the earlier state.
    ''' </summary>
    Private Sub RadioButton等分割_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton特殊H.CheckedChanged, RadioButton特殊G.CheckedChanged, RadioButton特殊F.CheckedChanged, RadioButton特殊E.CheckedChanged, RadioButton特殊D.CheckedChanged, RadioButton特殊C.CheckedChanged, RadioButton特殊B.CheckedChanged, RadioButton特殊A.CheckedChanged, RadioButton制震金具.CheckedChanged, RadioButton数値入力.CheckedChanged, RadioButton特殊壁.CheckedChanged, RadioButton耐壁線.CheckedChanged, RadioButton火打.CheckedChanged, RadioButton多角入力.CheckedChanged, RadioButton準壁6.CheckedChanged, RadioButton準壁5.CheckedChanged, RadioButton準壁4.CheckedChanged, RadioButton準壁3.CheckedChanged, RadioButton準壁2.CheckedChanged, RadioButton出隅柱.CheckedChanged, RadioButton準壁1.CheckedChanged, RadioButton通し柱.CheckedChanged, RadioButtonＹ方向.CheckedChanged, RadioButtonＸ方向.CheckedChanged, RadioButton梁配置.CheckedChanged, RadioButton単柱.CheckedChanged, RadioButton平行複写.CheckedChanged, RadioButton壁50.CheckedChanged, RadioButton壁45.CheckedChanged, RadioButton壁40.CheckedChanged, RadioButton壁35.CheckedChanged, RadioButton壁30.CheckedChanged, RadioButton壁25.CheckedChanged, RadioButton壁20.CheckedChanged, RadioButton壁15.CheckedChanged, RadioButton壁10.CheckedChanged, RadioButton壁05.CheckedChanged, RadioButton三角床.CheckedChanged, RadioButton複写.CheckedChanged, RadioButton選択.CheckedChanged, RadioButton移動.CheckedChanged, RadioButton四角床.CheckedChanged, RadioButtonエリア削除.CheckedChanged, RadioButton単線削除.CheckedChanged, RadioButton補助線.CheckedChanged, RadioButton入接金物.CheckedChanged, RadioButton特殊T.CheckedChanged, RadioButton特殊S.CheckedChanged, RadioButton特殊R.CheckedChanged, RadioButton特殊Q.CheckedChanged, RadioButton特殊P.CheckedChanged, RadioButton特殊O.CheckedChanged, RadioButton特殊N.CheckedChanged, RadioButton特殊M.CheckedChanged, RadioButton特殊L.CheckedChanged, RadioButton特殊K.CheckedChanged, RadioButton特殊J.CheckedChanged, RadioButton特殊I.CheckedChanged, RadioButton三角編集.CheckedChanged, RadioButton計測.CheckedChanged, RadioButton選択2.CheckedChanged, RadioButton内壁ライン.CheckedChanged, RadioButton外壁ライン.CheckedChanged, RadioButton小屋裏ライン.CheckedChanged, RadioButtonバルライン.CheckedChanged, RadioButton屋根ライン.CheckedChanged, RadioButton床面積ライン.CheckedChanged, RadioButton境界線.CheckedChanged, RadioButton等分割.CheckedChanged, RadioButton準壁7.CheckedChanged

        ' Display factor taken from ma.mh.HyojiKakudairitu: 1, 2, 3, 4 and 5 give 1, 1.25, 1.5,
        ' 1.75 and 2, and any other value leaves 0. Only the single-column tool (case 40) uses it,
        ' to scale the two typed offsets into drawing units.
        Dim workDakenritu As Single = 0
        ' Loop counters. workCount walks SinData rows and CadData rows; workCount2 walks SinData
        ' columns in the area-delete clearing loop.
        Dim workCount As Integer = 0
        Dim workCount2 As Integer = 0
        If ma.mh.HyojiKakudairitu = 1 Then
            workDakenritu = 1
        ElseIf ma.mh.HyojiKakudairitu = 2 Then
            workDakenritu = 1.25
        ElseIf ma.mh.HyojiKakudairitu = 3 Then
            workDakenritu = 1.5
        ElseIf ma.mh.HyojiKakudairitu = 4 Then
            workDakenritu = 1.75
        ElseIf ma.mh.HyojiKakudairitu = 5 Then
            workDakenritu = 2
        End If

        ' While ToolStrip概要 is checked, switching tools does nothing. The test comes before the
        ' wait cursor is set, so this exit leaves the cursor untouched.
        If ToolStrip概要.Checked Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        ' Every tool button goes back to FlatStyle.Standard here. The case for the checked button
        ' then sets just its own button to Popup, so a tool added to the Handles list also needs a
        ' line in this block.
        RadioButton選択.FlatStyle = FlatStyle.Standard
        RadioButton補助線.FlatStyle = FlatStyle.Standard
        RadioButton単線削除.FlatStyle = FlatStyle.Standard
        RadioButtonエリア削除.FlatStyle = FlatStyle.Standard
        RadioButton移動.FlatStyle = FlatStyle.Standard
        RadioButton複写.FlatStyle = FlatStyle.Standard
        RadioButton平行複写.FlatStyle = FlatStyle.Standard
        RadioButton耐壁線.FlatStyle = FlatStyle.Standard
        RadioButton三角床.FlatStyle = FlatStyle.Standard
        RadioButton四角床.FlatStyle = FlatStyle.Standard
        RadioButton壁05.FlatStyle = FlatStyle.Standard
        RadioButton壁10.FlatStyle = FlatStyle.Standard
        RadioButton壁15.FlatStyle = FlatStyle.Standard
        RadioButton壁20.FlatStyle = FlatStyle.Standard
        RadioButton壁25.FlatStyle = FlatStyle.Standard
        RadioButton壁30.FlatStyle = FlatStyle.Standard
        RadioButton壁35.FlatStyle = FlatStyle.Standard
        RadioButton壁40.FlatStyle = FlatStyle.Standard
        RadioButton壁45.FlatStyle = FlatStyle.Standard
        RadioButton壁50.FlatStyle = FlatStyle.Standard
        RadioButton単柱.FlatStyle = FlatStyle.Standard
        RadioButton梁配置.FlatStyle = FlatStyle.Standard
        RadioButtonＸ方向.FlatStyle = FlatStyle.Standard
        RadioButtonＹ方向.FlatStyle = FlatStyle.Standard
        RadioButton通し柱.FlatStyle = FlatStyle.Standard
        RadioButton出隅柱.FlatStyle = FlatStyle.Standard
        RadioButton多角入力.FlatStyle = FlatStyle.Standard
        RadioButton火打.FlatStyle = FlatStyle.Standard
        RadioButton準壁1.FlatStyle = FlatStyle.Standard
        RadioButton準壁2.FlatStyle = FlatStyle.Standard
        RadioButton準壁3.FlatStyle = FlatStyle.Standard
        RadioButton準壁4.FlatStyle = FlatStyle.Standard
        RadioButton準壁5.FlatStyle = FlatStyle.Standard
        RadioButton準壁6.FlatStyle = FlatStyle.Standard
        RadioButton準壁7.FlatStyle = FlatStyle.Standard
        RadioButton特殊壁.FlatStyle = FlatStyle.Standard
        RadioButton数値入力.FlatStyle = FlatStyle.Standard
        RadioButton入接金物.FlatStyle = FlatStyle.Standard
        RadioButton制震金具.FlatStyle = FlatStyle.Standard
        RadioButton特殊A.FlatStyle = FlatStyle.Standard
        RadioButton特殊B.FlatStyle = FlatStyle.Standard
        RadioButton特殊C.FlatStyle = FlatStyle.Standard
        RadioButton特殊D.FlatStyle = FlatStyle.Standard
        RadioButton特殊E.FlatStyle = FlatStyle.Standard
        RadioButton特殊F.FlatStyle = FlatStyle.Standard
        RadioButton特殊G.FlatStyle = FlatStyle.Standard
        RadioButton特殊H.FlatStyle = FlatStyle.Standard
        RadioButton特殊I.FlatStyle = FlatStyle.Standard
        RadioButton特殊J.FlatStyle = FlatStyle.Standard
        RadioButton特殊K.FlatStyle = FlatStyle.Standard
        RadioButton特殊L.FlatStyle = FlatStyle.Standard
        RadioButton特殊M.FlatStyle = FlatStyle.Standard
        RadioButton特殊N.FlatStyle = FlatStyle.Standard
        RadioButton特殊O.FlatStyle = FlatStyle.Standard
        RadioButton特殊P.FlatStyle = FlatStyle.Standard
        RadioButton特殊Q.FlatStyle = FlatStyle.Standard
        RadioButton特殊R.FlatStyle = FlatStyle.Standard
        RadioButton特殊S.FlatStyle = FlatStyle.Standard
        RadioButton特殊T.FlatStyle = FlatStyle.Standard
        RadioButton三角編集.FlatStyle = FlatStyle.Standard
        RadioButton計測.FlatStyle = FlatStyle.Standard
        RadioButton選択2.FlatStyle = FlatStyle.Standard
        RadioButton床面積ライン.FlatStyle = FlatStyle.Standard
        RadioButton屋根ライン.FlatStyle = FlatStyle.Standard
        RadioButtonバルライン.FlatStyle = FlatStyle.Standard
        RadioButton小屋裏ライン.FlatStyle = FlatStyle.Standard
        RadioButton外壁ライン.FlatStyle = FlatStyle.Standard
        RadioButton内壁ライン.FlatStyle = FlatStyle.Standard
        RadioButton境界線.FlatStyle = FlatStyle.Standard
        RadioButton等分割.FlatStyle = FlatStyle.Standard

        ' The side list is hidden and set to width 200 on every switch. In this handler only the
        ' HyoujiSkip path touches it again, emptying it for WorkStyle 34 or when
        ' TutiKABEBairituChk is set.
        ListBox8.Visible = False
        ListBox8.Width = 200

        ' Case 27 disables RadioButton単線削除 and RadioButton三角編集, and these lines re-enable both.
        ' RadioButton選択, which case 27 also disables, is not turned back on here; only the
        ' direction tools in mode 8 enable it again.
        RadioButton単線削除.Enabled = True
        ' Case 40 shows Panel属性移動 and hides Button属性移動設定. These two lines undo that on every
        ' switch, so the panel layout set in case 40 never outlives its tool.
        Panel属性移動.Visible = False
        Button属性移動設定.Visible = True
        ' Cases 20 (mode 2) and 26 disable ToolStrip1, and this line turns it back on. The menu
        ' bar items those cases disable are not re-enabled anywhere in this handler.
        ToolStrip1.Enabled = True
        ma.mh.SiyoYomikomiChk = False
        Panel柱負担.Visible = False
        Panel梁種類.Visible = False
        Panel床選択.Visible = False
        RadioButton三角編集.Enabled = True
        ' Both coordinate labels get the ma.ml.kfb text in black. The direction tools in mode 5
        ' then reuse LabelＹ座標D for a ratio shown in blue or red.
        LabelＸ座標D.Text = ma.ml.kfb
        LabelＹ座標D.Text = ma.ml.kfb()
        LabelＹ座標D.ForeColor = Color.Black
        ' The room list keeps its current visibility only while RadioButton三角床 or RadioButton四角床
        ' is checked, or RadioButton多角入力 while WorkSentakuSyile is 0. The empty Then branch is
        ' what keeps it; every other tool hides it here.
        If RadioButton三角床.Checked = True Or RadioButton四角床.Checked = True Or (ma.mh.WorkSentakuSyile = 0 And RadioButton多角入力.Checked = True) Then
        Else
            List室名一覧.Visible = False
        End If

        ' This test reads the WorkStyle and status text left by the outgoing tool. It therefore
        ' has to stay ahead of the Select, which overwrites WorkStyle for the incoming one.
        If (ma.mh.WorkStyle = 4 Or ma.mh.WorkStyle = 5) And ToolStripStatusLabel1.Text = ma.ml.pho Then
            CommitCopiedLines()
            Panel属性移動.Visible = False
        End If
        ' drawFlag is cleared on every switch. In this handler only the single-column tool (case
        ' 40) sets it back to True.
        ma.mh.drawFlag = False
        ' ina and iol go back to 0, and the move, parallel-copy and triangle flags are cleared. No
        ' state from a half-finished operation of the previous tool survives into the next.
        ina = 0
        ma.mh.IdoHukusyaChk = False
        ma.mh.HeikoHukusyaChk = False
        ma.mh.SankakuChk = 0
        iol = 0
        ' main_bord's own cursor is reset to the default arrow. This is separate from
        ' Cursor.Current, which the handler switches to the wait cursor for its duration.
        main_bord.Cursor = Cursors.Default
        ' Panel属性移動 and Panel計測 are pinned to main_bord's top-left corner before any case decides
        ' to show them. Case 40 shows the first and case 111 the second, at this position.
        Panel属性移動.Left = main_bord.Left
        Panel属性移動.Top = main_bord.Top
        Panel計測.Left = main_bord.Left
        Panel計測.Top = main_bord.Top
        Panel計測.Visible = False
        属性編集ToolStripMenuItem.Enabled = False
        ' ToolStrip再表示 is re-enabled because the selection tool (case 20) and the brace tool (case
        ' 47) disable it. The three 前に戻す items are disabled on every switch, and nothing in this
        ' handler enables them.
        Me.ToolStrip再表示.Enabled = True
        Me.前に戻すToolStripMenuItem.Enabled = False
        Me.前に戻す２ToolStripMenuItem.Enabled = False
        Me.前に戻す３ToolStripMenuItem.Enabled = False
        Me.表示座標範囲線表示ToolStripMenuItem.Enabled = True
        ' The four option groups are hidden together. Cases 31 to 39 may show Group壁仕様 again, the
        ' 準壁 tools show Group壁種類, and case 54 shows Group特壁倍率 with Group特筋かい. A tool therefore
        ' never inherits another tool's group.
        Group特壁倍率.Visible = False
        Group特筋かい.Visible = False
        Group壁種類.Visible = False
        Group壁仕様.Visible = False
        補助線表示ToolStripMenuItem.Enabled = True
        ' Button接合金物一覧 is shown only when all of these hold: mode 1, Kaidate below 2, at least one
        ' SinData row, the button still hidden, and some row in 1..SinCount with 2 in column 7.
        ' The first matching row jumps to SkipLoop5, which also requires Radio軸組工法 to be checked.
        ' If no row matches, the loop runs out and InhibitLoop5 skips the reveal. Nothing here
        ' hides the button again, and its visibility drives the layout of Group壁仕様 and the room
        ' list further down.
        If ma.mh.WorkSentakuSyile = 1 And ma.mh.Kaidate < 2 And ma.mh.SinCount > 0 And Button接合金物一覧.Visible = False Then
            For workCount = 1 To ma.mh.SinCount
                If ma.mh.SinData(workCount, 7) = 2 Then GoTo SkipLoop5
            Next
            GoTo InhibitLoop5
SkipLoop5:
            If Radio軸組工法.Checked Then Button接合金物一覧.Visible = True
InhibitLoop5:
        End If
        ' These four calls run on every switch that passes the ToolStrip概要 test, including the
        ' pass for the button losing its check. They run before the case changes WorkStyle.
        CompactDrawingTables()
        ClearSelectionMarks()
        ClearPointMarks()
        ClearBeamMarks()

        ' SaisyoChk is set by the selection tool (case 20). From then on each switch moves focus
        ' before the case runs: to sub_bord while DXF_HyojiChk is set, otherwise to main_bord when
        ' FocusCHK is set. The normal ends of the handler focus main_bord in any case.
        If ma.mh.SaisyoChk Then
            If ma.mh.DXF_HyojiChk Then
                sub_bord.Focus()
            ElseIf ma.mh.FocusCHK Then
                main_bord.Focus()
            End If
        End If
        ' Group壁仕様 goes below GroupBox2 with a 5-pixel gap when it fits above the limit, and
        ' otherwise to the right of GroupBox2 at the same top. The limit is 5 pixels above
        ' Button接合金物一覧 when that button is visible. Example: GroupBox2 Top 100 and Height 200,
        ' group Height 150, button Top 500. Then 100 + 200 + 5 + 150 = 455, which is within 495,
        ' so the group sits at Top 305 under GroupBox2.
        If Button接合金物一覧.Visible Then
            If GroupBox2.Top + GroupBox2.Height + 5 + Group壁仕様.Height <= Button接合金物一覧.Top - 5 Then
                Group壁仕様.Left = Me.GroupBox2.Left
                Group壁仕様.Top = Me.GroupBox2.Top + Me.GroupBox2.Height + 5
            Else
                Group壁仕様.Left = Me.GroupBox2.Left + Me.GroupBox2.Width
                Group壁仕様.Top = Me.GroupBox2.Top
            End If
        Else
            ' Without the joint-hardware button, the limit is the bottom edge of main_bord. With
            ' main_bord ending at 400, the same 455-pixel need fails, and the group moves beside
            ' GroupBox2 at Top 100.
            If GroupBox2.Top + GroupBox2.Height + 5 + Group壁仕様.Height <= main_bord.Top + main_bord.Height Then
                Group壁仕様.Left = Me.GroupBox2.Left
                Group壁仕様.Top = Me.GroupBox2.Top + Me.GroupBox2.Height + 5
            Else
                Group壁仕様.Left = Me.GroupBox2.Left + Me.GroupBox2.Width
                Group壁仕様.Top = Me.GroupBox2.Top
            End If
        End If
        ' The case value is read by late binding through CallByName. It is the sender property
        ' whose name ma.ml.kff() returns, and each tool button carries its own value. The guard at
        ' the head of each case names the button that value belongs to. A value with no case skips
        ' straight to the redraw after End Select.
        Select Case CallByName(sender, ma.ml.kff(), CallType.Get)
            ' Selection tool. Like every case, it does nothing when its button is the one losing
            ' the check.
            Case 20
                'RadioButton選択(選択/解除)
                If RadioButton選択.Checked = False Then Exit Sub
                ' Sets WorkStyle 6 and sets SaisyoChk, which turns on the focus step above for
                ' every later switch. ToolStrip再表示 stays disabled until the next switch re-enables
                ' it.
                ma.mh.WorkStyle = 6
                iro = False
                RadioButton選択.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.pjp
                ma.mh.SaisyoChk = True
                Me.ToolStrip再表示.Enabled = False
                ' The status text depends on WorkSentakuSyile. Modes without a branch (for example
                ' 5, 7 or 10) leave ToolStripStatusLabel1 as the outgoing tool set it.
                If ma.mh.WorkSentakuSyile = 1 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.kjm
                ElseIf ma.mh.WorkSentakuSyile = 0 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.kjn
                ElseIf ma.mh.WorkSentakuSyile = 2 Then
                    ' Mode 2 needs at least one SinData row. ToriSinHen takes the menu state as it
                    ' was before the prompt, so it stays False even when the user then accepts.
                    If ma.mh.SinCount > 0 Then
                        Me.ToolStripStatusLabel1.Text = ma.ml.pjq
                        ma.mh.ToriSinHen = 任意軸名ToolStripMenuItem.Checked
                        If 任意軸名ToolStripMenuItem.Checked = False Then
                            ' Declining checks RadioButtonＸ方向, which runs this handler again for
                            ' the X direction tool before the Exit Sub. Accepting checks 任意軸名 and
                            ' clears 環境設定内容 and デフォルト, so the three menu items act as a single
                            ' choice.
                            If MessageBox.Show(ma.ml.pjr, ma.ml.pjs, MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                                RadioButtonＸ方向.Checked = True
                                Exit Sub
                            End If
                            任意軸名ToolStripMenuItem.Checked = True
                            環境設定内容ToolStripMenuItem.Checked = False
                            デフォルトToolStripMenuItem.Checked = False
                        End If

                        ファイルToolStripMenuItem.Enabled = False
                        読込履歴ToolStripMenuItem.Enabled = False
                        編集ToolStripMenuItem.Enabled = False
                        通り芯編集ToolStripMenuItem.Enabled = False
                        表示ToolStripMenuItem.Enabled = False
                        印刷ToolStripMenuItem.Enabled = False
                        環境設定ToolStripMenuItem.Enabled = False
                        ヘルプToolStripMenuItem.Enabled = False
                        ' Processes the window messages already queued, so the menu bar repaints
                        ' as disabled before the input groups are locked and the next form opens.
                        ' Other queued input can also be handled at this point.
                        Application.DoEvents()
                        Panel入力状態.Enabled = False
                        GroupBox1.Enabled = False
                        GroupBox2.Enabled = False
                        Group原点.Enabled = False
                        ToolStrip1.Enabled = False
                        ' Timer1 is started with a 500 ms interval, and zokuseihensyu is opened
                        ' without a modal wait. The Exit-free path still falls through to the
                        ' redraw after End Select. Only ToolStrip1 and ToolStrip再表示, of everything
                        ' disabled above, are restored by the next switch's reset.
                        Timer1.Enabled = True
                        Timer1.Interval = 500

                        zokuseihensyu.Show()
                    Else
                        ' With no SinData rows, an information box is shown and RadioButtonＸ方向 is
                        ' checked, re-entering this handler. Unlike the decline path, this one has
                        ' no Exit Sub, so the redraw after End Select still runs when control
                        ' returns.
                        MessageBox.Show(ma.ml.pjt, ma.ml.kke, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        RadioButtonＸ方向.Checked = True
                    End If
                ElseIf ma.mh.WorkSentakuSyile = 3 Then
                    ' Mode 3 uses different status text for Kaidate 1 and for any other Kaidate
                    ' value.
                    If ma.mh.Kaidate = 1 Then
                        Me.ToolStripStatusLabel1.Text = ma.ml.kjs
                    Else
                        Me.ToolStripStatusLabel1.Text = ma.ml.kjt
                    End If
                ElseIf ma.mh.WorkSentakuSyile = 4 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.kjo
                ElseIf ma.mh.WorkSentakuSyile = 6 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.kjn
                ElseIf ma.mh.WorkSentakuSyile = 8 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.kjp
                ElseIf ma.mh.WorkSentakuSyile = 9 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.kjq
                ElseIf ma.mh.WorkSentakuSyile = 11 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.kjr
                ElseIf ma.mh.WorkSentakuSyile = 12 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.pht
                ElseIf ma.mh.WorkSentakuSyile = 13 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.pju
                ElseIf ma.mh.WorkSentakuSyile = 20 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.pjv
                End If
            ' Auxiliary line tool, WorkStyle 0. WorkStyle 0 matches none of the list branches
            ' after HyoujiSkip, so there it only redraws and resets the flags.
            Case 21
                'RadioButton補助線
                If RadioButton補助線.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 0
                ' iro records that WorkLineCount already holds a snapshot of LineCount. The tools
                ' that test it take a fresh snapshot only when the previous tool cleared iro: this
                ' tool, the wall multipliers, the 準壁 tools, the special wall tools and 数値入力 in
                ' mode 1. Moving among them keeps the count from when the first of them was
                ' chosen. The other tools set iro False, so the next testing tool snapshots again.
                If iro = False Then
                    ma.mh.WorkLineCount = ma.mh.LineCount
                End If
                iro = True
                RadioButton補助線.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.lnw

                ' In modes 7 and 2 the tool only sets status texts and returns, with no redraw and
                ' no focus change. Other modes check and lock 補助線表示 and then take the HyoujiSkip
                ' path. The next switch unlocks that menu item at the top but leaves it checked.
                If ma.mh.WorkSentakuSyile = 7 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.phe
                    Me.ToolStripStatusLabel2.Text = ma.ml.loa
                    ToolStripStatusLabel3.Text = ma.ml.pjw
                    Exit Sub
                ElseIf ma.mh.WorkSentakuSyile = 2 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.phf
                    ToolStripStatusLabel3.Text = ma.ml.pjx
                    Exit Sub
                Else
                    補助線表示ToolStripMenuItem.Checked = True
                    補助線表示ToolStripMenuItem.Enabled = False
                    GoTo HyoujiSkip
                End If
            ' Single-line delete, WorkStyle 1. Undo is disabled while it is active. In mode 20 the
            ' status text differs, and Panel柱負担 is shown at main_bord's top-left corner; the reset
            ' at the top hides it again on the next switch.
            Case 22
                'RadioButton単線削除
                If RadioButton単線削除.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 1
                iro = False
                RadioButton単線削除.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.kto
                ToolStrip戻る.Enabled = False
                戻るToolStripMenuItem.Enabled = False
                Panel柱負担.Visible = False
                If ma.mh.WorkSentakuSyile = 0 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.pjy
                ElseIf ma.mh.WorkSentakuSyile = 2 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.pjz
                ElseIf ma.mh.WorkSentakuSyile = 4 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.pka
                ElseIf ma.mh.WorkSentakuSyile = 5 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.pkb
                ElseIf ma.mh.WorkSentakuSyile = 6 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.pkc
                ElseIf ma.mh.WorkSentakuSyile = 8 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.pkd
                ElseIf ma.mh.WorkSentakuSyile = 11 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.pke
                ElseIf ma.mh.WorkSentakuSyile = 12 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.pkf
                ElseIf ma.mh.WorkSentakuSyile = 13 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.pkg
                ElseIf ma.mh.WorkSentakuSyile = 20 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.pkh
                    Panel柱負担.Left = main_bord.Left
                    Panel柱負担.Top = main_bord.Top
                    Panel柱負担.Visible = True
                Else
                    Me.ToolStripStatusLabel1.Text = ma.ml.pki
                End If
            ' Area delete, WorkStyle 2. In mode 8 the tool never stays active: it offers to clear
            ' data and then hands over to RadioButton耐壁線.
            Case 23
                'RadioButtonエリア削除
                If RadioButtonエリア削除.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 2
                iro = False
                RadioButtonエリア削除.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.kto
                ' The question defaults to the second button, No, so pressing Enter keeps the
                ' data. Only an explicit Yes runs the clearing loop.
                If ma.mh.WorkSentakuSyile = 8 Then
                    If MessageBox.Show(ma.ml.pkj, ma.ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                        MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

                        ' For each row 1..SinCount, 22 columns are zeroed: 5, 6, 8, 10 to 17 and
                        ' 19 to 29. Columns 0 to 4, 7, 9 and 18 keep their values. Column 7 is
                        ' what the Button接合金物一覧 test at the top reads, so that test gives the same
                        ' result after clearing. With SinCount 0 the loop body never runs.
                        For workCount = 1 To ma.mh.SinCount
                            ma.mh.SinData(workCount, 5) = 0
                            ma.mh.SinData(workCount, 6) = 0
                            ma.mh.SinData(workCount, 8) = 0
                            For workCount2 = 10 To 17
                                ma.mh.SinData(workCount, workCount2) = 0
                            Next
                            For workCount2 = 19 To 29
                                ma.mh.SinData(workCount, workCount2) = 0
                            Next
                        Next
                    End If
                    ' Checking RadioButton耐壁線 re-enters this handler, which sets WorkStyle 33 and
                    ' redraws. Exit Sub then stops this outer call before it redraws a second
                    ' time.
                    RadioButton耐壁線.Checked = True
                    Exit Sub
                Else
                    ' Outside mode 8, undo is disabled. Mode 2 gets its own status text, and every
                    ' other mode shares ma.ml.pkl.
                    ToolStrip戻る.Enabled = False
                    戻るToolStripMenuItem.Enabled = False
                    If ma.mh.WorkSentakuSyile = 2 Then
                        Me.ToolStripStatusLabel1.Text = ma.ml.pkk
                    Else
                        Me.ToolStripStatusLabel1.Text = ma.ml.pkl
                    End If
                End If

            Case 24
                'RadioButton移動
                If RadioButton移動.Checked = False Then Exit Sub
                ' Move keeps WorkStyle 4, which the check ahead of the Select reads to call CommitCopiedLines()
                ' when this tool is left with the pho prompt still showing.
                ma.mh.WorkStyle = 4
                ' Move clears iro and always takes a fresh WorkLineCount from LineCount. Changes
                ' made during the move therefore count from this point.
                iro = False
                ma.mh.WorkLineCount = ma.mh.LineCount
                RadioButton移動.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.ªэ
                ToolStrip戻る.Enabled = False
                戻るToolStripMenuItem.Enabled = False

                ' In mode 0, Panel床選択 is shown, and the status text follows 床複数選択Chk. Mode 6
                ' shares ma.ml.opw with the copy tool, while the remaining modes get move-specific
                ' text.
                If ma.mh.WorkSentakuSyile = 0 Then
                    Panel床選択.Visible = True
                    If ma.mh.床複数選択Chk = False Then
                        Me.ToolStripStatusLabel1.Text = ma.ml.ngp
                    Else
                        Me.ToolStripStatusLabel1.Text = ma.ml.ngq
                    End If
                ElseIf ma.mh.WorkSentakuSyile = 6 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.opw
                Else
                    Me.ToolStripStatusLabel1.Text = ma.ml.opx
                End If
            ' Copy tool, WorkStyle 5. Together with WorkStyle 4 it triggers the
            ' CommitCopiedLines() check ahead of the Select when the tool is left.
            Case 25
                'RadioButton複写
                If RadioButton複写.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 5
                iro = False
                ma.mh.WorkLineCount = ma.mh.LineCount
                RadioButton複写.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.ªя
                ' ine is cleared when copying starts. Case 110 clears it too.
                ine = False
                ToolStrip戻る.Enabled = False
                戻るToolStripMenuItem.Enabled = False

                ' Mirrors the move tool's status choice. Only the fallback text ma.ml.opy differs
                ' from move's ma.ml.opx.
                If ma.mh.WorkSentakuSyile = 0 Then
                    Panel床選択.Visible = True
                    If ma.mh.床複数選択Chk = False Then
                        Me.ToolStripStatusLabel1.Text = ma.ml.ngp
                    Else
                        Me.ToolStripStatusLabel1.Text = ma.ml.ngq
                    End If
                ElseIf ma.mh.WorkSentakuSyile = 6 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.opw
                Else
                    Me.ToolStripStatusLabel1.Text = ma.ml.opy
                End If
            ' Parallel copy, WorkStyle 18. It locks the menus, input groups, ToolStrip1 and
            ' main_bord, then opens OffsetBord and returns without a redraw.
            Case 26
                'RadioButton平行複写
                If RadioButton平行複写.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 18
                iro = False
                ma.mh.WorkLineCount = ma.mh.LineCount
                RadioButton平行複写.FlatStyle = FlatStyle.Popup

                ' Modes 0, 6 and 11 share one prompt, mode 20 has its own, and every other mode
                ' uses ma.ml.pko.
                If ma.mh.WorkSentakuSyile = 0 Or ma.mh.WorkSentakuSyile = 6 Or ma.mh.WorkSentakuSyile = 11 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.pkm
                ElseIf ma.mh.WorkSentakuSyile = 20 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.pkn
                Else
                    Me.ToolStripStatusLabel1.Text = ma.ml.pko
                End If
                ToolStripStatusLabel3.Text = ma.ml.pkp
                ToolStrip戻る.Enabled = False
                戻るToolStripMenuItem.Enabled = False

                ファイルToolStripMenuItem.Enabled = False
                読込履歴ToolStripMenuItem.Enabled = False
                編集ToolStripMenuItem.Enabled = False
                通り芯編集ToolStripMenuItem.Enabled = False
                表示ToolStripMenuItem.Enabled = False
                印刷ToolStripMenuItem.Enabled = False
                環境設定ToolStripMenuItem.Enabled = False
                ヘルプToolStripMenuItem.Enabled = False

                ' Processes the queued window messages after the menu bar is disabled, so the
                ' disabled state is painted before OffsetBord opens.
                Application.DoEvents()
                Panel入力状態.Enabled = False
                GroupBox1.Enabled = False
                GroupBox2.Enabled = False
                ToolStrip1.Enabled = False
                ' main_bord is disabled here. The reset at the top of this handler never
                ' re-enables it, and neither does anything else in this handler.
                main_bord.Enabled = False
                ' Three tools open OffsetBord, and each sets a different HiutiChk first: 1 here, 2
                ' in case 47 and 3 in case 57.
                ma.mh.HiutiChk = 1
                OffsetBord.Show()
                Exit Sub
            ' Load-bearing wall line tool, WorkStyle 33. The area-delete tool also lands here in
            ' mode 8.
            Case 27
                'RadioButton耐壁線
                If RadioButton耐壁線.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 33
                iro = False
                ma.mh.WorkLineCount = ma.mh.LineCount
                RadioButton耐壁線.FlatStyle = FlatStyle.Popup
                Me.ToolStripStatusLabel1.Text = ma.ml.pkq
                ' The tooltip on Button床区画表示 is set while the button is being disabled. The
                ' direction tools in mode 8 later replace it with ma.ml.lhk or ma.ml.plr when they
                ' enable the button.
                ToolStripStatusLabel3.Text = ma.ml.ΰ
                ToolTip1.SetToolTip(Button床区画表示, ma.ml.pkr)
                ToolTip2.SetToolTip(Button床区画表示, ma.ml.pkr)
                ' YukaKukakuHoko 0 here. The X and Y direction tools in mode 8 set it to 1 and 2.
                ma.mh.YukaKukakuHoko = 0
                ToolStrip戻る.Enabled = False
                戻るToolStripMenuItem.Enabled = False
                ' Selection, single-line delete, triangle edit and Button床区画表示 are locked while
                ' this tool is active. The direction tools in mode 8 unlock all of them except
                ' triangle edit, which the reset at the top unlocks.
                RadioButton選択.Enabled = False
                RadioButton単線削除.Enabled = False
                RadioButton三角編集.Enabled = False
                Button床区画表示.Enabled = False
            ' Triangle floor, WorkStyle 7. Sankaku is reset to 0 here, in addition to SankakuChk,
            ' which the reset at the top clears.
            Case 28
                'RadioButton三角床
                If RadioButton三角床.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 7
                iro = False
                ma.mh.WorkLineCount = ma.mh.LineCount
                ma.mh.Sankaku = 0
                RadioButton三角床.FlatStyle = FlatStyle.Popup

                Me.ToolStripStatusLabel1.Text = ma.ml.phg
                ' The room list is placed 2 pixels below GroupBox2 before its visibility and
                ' height are decided.
                List室名一覧.Top = GroupBox2.Top + GroupBox2.Height + 2
                If ma.mh.WorkSentakuSyile = 0 Then
                    ma.mh.Situmei1 = ""
                    ' When Dir finds no file named by KihonFolder plus ma.ml.ұ, the list stays
                    ' hidden and Situmei1 stays as set on the line above. Otherwise the list is
                    ' shown and Situmei1 takes the selected room name, if one is selected.
                    If Dir(ma.mh.KihonFolder & ma.ml.ұ, FileAttribute.Normal) = "" Then
                        List室名一覧.Visible = False
                    Else
                        If ma.mh.WorkSentakuSyile = 0 Then
                            List室名一覧.Visible = True
                        Else
                            List室名一覧.Visible = False
                        End If
                        If List室名一覧.SelectedItems.Count > 0 Then
                            ma.mh.Situmei1 = List室名一覧.SelectedItem.ToString
                        Else
                            ma.mh.Situmei1 = ""
                        End If
                    End If
                    ' A visible list stretches to 2 pixels above Button接合金物一覧 when that button
                    ' shows, and otherwise to the bottom of main_bord. Example: GroupBox2 Top 100
                    ' and Height 200 give list Top 302. With the button at Top 600, the height is
                    ' 600 − 302 − 2 = 296.
                    If List室名一覧.Visible Then
                        If Button接合金物一覧.Visible Then
                            List室名一覧.Height = Button接合金物一覧.Top - List室名一覧.Top - 2
                        Else
                            List室名一覧.Height = (main_bord.Top + main_bord.Height) - List室名一覧.Top
                        End If
                    End If
                    ToolStripStatusLabel3.Text = ma.ml.lny
                ElseIf ma.mh.WorkSentakuSyile = 6 Then
                    ' Mode 6 gets its own hint text. Other modes keep the list hidden by the reset
                    ' and leave ToolStripStatusLabel3 unchanged.
                    ToolStripStatusLabel3.Text = ma.ml.pks
                End If
            ' Rectangle floor, WorkStyle 3. It follows the triangle floor flow, with two
            ' differences listed below.
            Case 29
                'RadioButton四角床
                If RadioButton四角床.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 3
                iro = False
                ma.mh.WorkLineCount = ma.mh.LineCount
                RadioButton四角床.FlatStyle = FlatStyle.Popup

                Me.ToolStripStatusLabel1.Text = ma.ml.mxn
                List室名一覧.Top = GroupBox2.Top + GroupBox2.Height + 2

                ' Clears the same two flags that the HyoujiSkip path clears. This tool ends
                ' through the normal end, which does not clear them.
                ma.mh.TansenSakujoChk = False
                ma.mh.EriaSerchChk = False
                If ma.mh.WorkSentakuSyile = 0 Then
                    ma.mh.Situmei1 = ""
                    If Dir(ma.mh.KihonFolder & ma.ml.ұ, FileAttribute.Normal) = "" Then
                        List室名一覧.Visible = False
                    ElseIf ma.mh.Saisyo1Chk = False Then
                        If ma.mh.WorkSentakuSyile = 0 Then
                            List室名一覧.Visible = True
                        Else
                            List室名一覧.Visible = False
                        End If
                        If List室名一覧.SelectedItems.Count > 0 Then
                            ma.mh.Situmei1 = List室名一覧.SelectedItem.ToString
                        Else
                            ma.mh.Situmei1 = ""
                        End If
                    End If
                    If List室名一覧.Visible Then
                        If Button接合金物一覧.Visible Then
                            List室名一覧.Height = Button接合金物一覧.Top - List室名一覧.Top - 2
                        Else
                            List室名一覧.Height = (main_bord.Top + main_bord.Height) - List室名一覧.Top
                        End If
                    End If
                    ToolStripStatusLabel3.Text = ma.ml.kte
                ElseIf ma.mh.WorkSentakuSyile = 6 Then
                    ToolStripStatusLabel3.Text = ma.ml.pkt
                End If
            ' Multiplier 0.5, WorkStyle 8. No Radio壁仕様 button is enabled and Group壁仕様 stays
            ' hidden, but WorkStyle 8 still falls in the 8..17 range that HyoujiSkip handles.
            Case 30
                'RadioButton壁05選択
                If RadioButton壁05.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 8
                ma.mh.KabeBairitu = 0.5

                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton壁05.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.pku
                GoTo HyoujiSkip
            ' Cases 31 to 39 share one pattern. Enable the first N Radio壁仕様 buttons: 2, 4, 5, 5,
            ' 7, 8, 8, 5 and 8 for multipliers 1.0 to 5.0. Give each button the same tooltip on
            ' ToolTip1 and ToolTip2. Check one button from a stored index: iqw, iqx, iqy, iqz,
            ' ira, irb, irc, ird and ire in that order. Then store the multiplier in KabeBairitu.
            ' WorkStyle runs from 9 for 1.0 to 17 for 5.0.
            Case 31
                'RadioButton壁10選択
                If RadioButton壁10.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 9

                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                Radio壁仕様1.Enabled = True
                Radio壁仕様2.Enabled = True
                Radio壁仕様3.Enabled = False
                Radio壁仕様4.Enabled = False
                Radio壁仕様5.Enabled = False
                Radio壁仕様6.Enabled = False
                Radio壁仕様7.Enabled = False
                Radio壁仕様8.Enabled = False
                ' Tekkin9Chk decides the tooltip of the first option only. The second option's
                ' text ma.ml.kho recurs as one option in every multiplier from 1.0 to 5.0.
                If ma.mh.Tekkin9Chk Then
                    ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.khm)
                    ToolTip2.SetToolTip(Radio壁仕様1, ma.ml.khm)
                Else
                    ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.khn)
                    ToolTip2.SetToolTip(Radio壁仕様1, ma.ml.khn)
                End If
                ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.kho)
                ToolTip2.SetToolTip(Radio壁仕様2, ma.ml.kho)
                ' For 1.0 and 1.5, Group壁仕様 appears only with Radio軸組工法 checked,
                ' TutiKABEBairituChk False and KabeNyuryokujiSiyouChk set. The stored index is
                ' applied whenever the first two conditions hold. In any other state, option 1 is
                ' checked.
                If Radio軸組工法.Checked And (ma.mh.TutiKABEBairituChk = False) Then
                    If ma.mh.KabeNyuryokujiSiyouChk Then Group壁仕様.Visible = True
                    ' Index values 0 and 1 both check option 1. An index with no branch (here
                    ' anything other than 0, 1 or 2) checks nothing, so whichever option was
                    ' checked before stays checked.
                    If iqw = 0 Then
                        Radio壁仕様1.Checked = True
                    ElseIf iqw = 1 Then
                        Radio壁仕様1.Checked = True
                    ElseIf iqw = 2 Then
                        Radio壁仕様2.Checked = True
                    End If
                Else
                    Radio壁仕様1.Checked = True
                End If
                ' KabeBairitu is assigned after the option check, so the multiplier from the
                ' outgoing tool is still in place while the option buttons change.
                ma.mh.KabeBairitu = 1
                RadioButton壁10.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.pkv
                GoTo HyoujiSkip
            ' Multiplier 1.5, WorkStyle 10, with options 1 to 4 enabled.
            Case 32
                'RadioButton壁15
                If RadioButton壁15.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 10
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                Radio壁仕様1.Enabled = True
                Radio壁仕様2.Enabled = True
                Radio壁仕様3.Enabled = True
                Radio壁仕様4.Enabled = True
                Radio壁仕様5.Enabled = False
                Radio壁仕様6.Enabled = False
                Radio壁仕様7.Enabled = False
                Radio壁仕様8.Enabled = False

                ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.khp)
                ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.kho)
                ToolTip2.SetToolTip(Radio壁仕様1, ma.ml.khp)
                ToolTip2.SetToolTip(Radio壁仕様2, ma.ml.kho)
                ' TutinuriKABEChk selects one of two tooltip sets for options 3 and 4, and
                ' Tekkin9Chk further splits the option 3 text.
                If ma.mh.TutinuriKABEChk Then
                    If ma.mh.Tekkin9Chk Then
                        ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.khq)
                        ToolTip2.SetToolTip(Radio壁仕様3, ma.ml.khq)
                    Else
                        ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.khr)
                        ToolTip2.SetToolTip(Radio壁仕様3, ma.ml.khr)
                    End If

                    ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.khs)
                    ToolTip2.SetToolTip(Radio壁仕様4, ma.ml.khs)
                Else
                    If ma.mh.Tekkin9Chk Then
                        ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.kht)
                        ToolTip2.SetToolTip(Radio壁仕様3, ma.ml.kht)
                    Else
                        ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.khu)
                        ToolTip2.SetToolTip(Radio壁仕様3, ma.ml.khu)
                    End If
                    ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.khv)
                    ToolTip2.SetToolTip(Radio壁仕様4, ma.ml.khv)
                End If
                If Radio軸組工法.Checked And (ma.mh.TutiKABEBairituChk = False) Then
                    If ma.mh.KabeNyuryokujiSiyouChk Then Group壁仕様.Visible = True
                    ' The stored index iqx maps 0 and 1 to option 1 and 2 to 4 to the matching
                    ' option. For example, iqx 3 checks Radio壁仕様3.
                    If iqx = 0 Then
                        Radio壁仕様1.Checked = True
                    ElseIf iqx = 1 Then
                        Radio壁仕様1.Checked = True
                    ElseIf iqx = 2 Then
                        Radio壁仕様2.Checked = True
                    ElseIf iqx = 3 Then
                        Radio壁仕様3.Checked = True
                    ElseIf iqx = 4 Then
                        Radio壁仕様4.Checked = True
                    End If
                Else
                    Radio壁仕様1.Checked = True
                End If
                ma.mh.KabeBairitu = 1.5

                RadioButton壁15.FlatStyle = FlatStyle.Popup


                ToolStripStatusLabel3.Text = ma.ml.pkw
                GoTo HyoujiSkip
            ' Multiplier 2.0, WorkStyle 11, with options 1 to 5 enabled. Tekkin9Chk here affects
            ' option 2 rather than option 1.
            Case 33
                'RadioButton壁20
                If RadioButton壁20.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 11
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                Radio壁仕様1.Enabled = True
                Radio壁仕様2.Enabled = True
                Radio壁仕様3.Enabled = True
                Radio壁仕様4.Enabled = True
                Radio壁仕様5.Enabled = True
                Radio壁仕様6.Enabled = False
                Radio壁仕様7.Enabled = False
                Radio壁仕様8.Enabled = False
                ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.khw)
                ToolTip2.SetToolTip(Radio壁仕様1, ma.ml.khw)
                If ma.mh.Tekkin9Chk Then
                    ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.khx)
                    ToolTip2.SetToolTip(Radio壁仕様2, ma.ml.khx)
                Else
                    ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.khy)
                    ToolTip2.SetToolTip(Radio壁仕様2, ma.ml.khy)
                End If
                ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.kho)
                ToolTip2.SetToolTip(Radio壁仕様3, ma.ml.kho)
                If ma.mh.TutinuriKABEChk Then
                    ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.khz)
                    ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.khs)
                    ToolTip2.SetToolTip(Radio壁仕様4, ma.ml.khz)
                    ToolTip2.SetToolTip(Radio壁仕様5, ma.ml.khs)
                Else
                    ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.kia)
                    ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.khv)
                    ToolTip2.SetToolTip(Radio壁仕様4, ma.ml.kia)
                    ToolTip2.SetToolTip(Radio壁仕様5, ma.ml.khv)
                End If

                ' From 2.0 upward the test is inverted. Radio枠組壁工法 checked forces option 1 and
                ' keeps Group壁仕様 hidden. Any other framing choice with TutiKABEBairituChk False
                ' applies the stored index, without requiring Radio軸組工法 to be checked.
                If Radio枠組壁工法.Checked Then
                    Radio壁仕様1.Checked = True
                ElseIf ma.mh.TutiKABEBairituChk = False Then
                    If ma.mh.KabeNyuryokujiSiyouChk Then Group壁仕様.Visible = True
                    If iqy = 0 Then
                        Radio壁仕様1.Checked = True
                    ElseIf iqy = 1 Then
                        Radio壁仕様1.Checked = True
                    ElseIf iqy = 2 Then
                        Radio壁仕様2.Checked = True
                    ElseIf iqy = 3 Then
                        Radio壁仕様3.Checked = True
                    ElseIf iqy = 4 Then
                        Radio壁仕様4.Checked = True
                    ElseIf iqy = 5 Then
                        Radio壁仕様5.Checked = True
                    End If
                Else
                    Radio壁仕様1.Checked = True
                End If
                ma.mh.KabeBairitu = 2
                RadioButton壁20.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.pkx
                GoTo HyoujiSkip
            ' Multiplier 2.5, WorkStyle 12, with options 1 to 5. Option 5 always gets ma.ml.kih,
            ' and TutinuriKABEChk chooses the texts for options 2 to 4.
            Case 34
                'RadioButton壁25選択
                If RadioButton壁25.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 12
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True
                Radio壁仕様1.Enabled = True
                Radio壁仕様2.Enabled = True
                Radio壁仕様3.Enabled = True
                Radio壁仕様4.Enabled = True
                Radio壁仕様5.Enabled = True
                Radio壁仕様6.Enabled = False
                Radio壁仕様7.Enabled = False
                Radio壁仕様8.Enabled = False
                ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.kho)
                ToolTip2.SetToolTip(Radio壁仕様1, ma.ml.kho)
                If ma.mh.TutinuriKABEChk Then
                    ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.kib)
                    ToolTip2.SetToolTip(Radio壁仕様2, ma.ml.kib)
                    If ma.mh.Tekkin9Chk Then
                        ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.kic)
                        ToolTip2.SetToolTip(Radio壁仕様3, ma.ml.kic)
                    Else
                        ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.kid)
                        ToolTip2.SetToolTip(Radio壁仕様3, ma.ml.kid)
                    End If
                    ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.khs)
                    ToolTip2.SetToolTip(Radio壁仕様4, ma.ml.khs)
                Else
                    ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.kie)
                    ToolTip2.SetToolTip(Radio壁仕様2, ma.ml.kie)
                    If ma.mh.Tekkin9Chk Then
                        ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.kif)
                        ToolTip2.SetToolTip(Radio壁仕様3, ma.ml.kif)
                    Else
                        ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.kig)
                        ToolTip2.SetToolTip(Radio壁仕様3, ma.ml.kig)
                    End If
                    ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.khv)
                    ToolTip2.SetToolTip(Radio壁仕様4, ma.ml.khv)
                End If
                ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kih)
                ToolTip2.SetToolTip(Radio壁仕様5, ma.ml.kih)
                ' Same selection rule as 2.0, with iqz as the stored index; index values 0 to 5
                ' each have a branch.
                If Radio枠組壁工法.Checked Then
                    Radio壁仕様1.Checked = True
                ElseIf ma.mh.TutiKABEBairituChk = False Then
                    If ma.mh.KabeNyuryokujiSiyouChk Then Group壁仕様.Visible = True
                    If iqz = 0 Then
                        Radio壁仕様1.Checked = True
                    ElseIf iqz = 1 Then
                        Radio壁仕様1.Checked = True
                    ElseIf iqz = 2 Then
                        Radio壁仕様2.Checked = True
                    ElseIf iqz = 3 Then
                        Radio壁仕様3.Checked = True
                    ElseIf iqz = 4 Then
                        Radio壁仕様4.Checked = True
                    ElseIf iqz = 5 Then
                        Radio壁仕様5.Checked = True
                    End If
                Else
                    Radio壁仕様1.Checked = True
                End If
                ma.mh.KabeBairitu = 2.5
                RadioButton壁25.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.pky
                GoTo HyoujiSkip
            ' Multiplier 3.0, WorkStyle 13, with options 1 to 7 enabled and option 8 disabled.
            ' Options 1 to 3 and 7 have fixed tooltips, and TutinuriKABEChk chooses the texts for
            ' 4 to 6.
            Case 35
                'RadioButton壁30選択
                If RadioButton壁30.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 13
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                Radio壁仕様1.Enabled = True
                Radio壁仕様2.Enabled = True
                Radio壁仕様3.Enabled = True
                Radio壁仕様4.Enabled = True
                Radio壁仕様5.Enabled = True
                Radio壁仕様6.Enabled = True
                Radio壁仕様7.Enabled = True
                Radio壁仕様8.Enabled = False

                ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.kii)
                ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.kij)
                ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.kho)
                ToolTip2.SetToolTip(Radio壁仕様1, ma.ml.kii)
                ToolTip2.SetToolTip(Radio壁仕様2, ma.ml.kij)
                ToolTip2.SetToolTip(Radio壁仕様3, ma.ml.kho)
                If ma.mh.TutinuriKABEChk Then
                    ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.khs)
                    ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kik)
                    ToolTip1.SetToolTip(Radio壁仕様6, ma.ml.kil)
                    ToolTip2.SetToolTip(Radio壁仕様4, ma.ml.khs)
                    ToolTip2.SetToolTip(Radio壁仕様5, ma.ml.kik)
                    ToolTip2.SetToolTip(Radio壁仕様6, ma.ml.kil)
                Else
                    ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.khv)
                    ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kik)
                    ToolTip1.SetToolTip(Radio壁仕様6, ma.ml.kim)
                    ToolTip2.SetToolTip(Radio壁仕様4, ma.ml.khv)
                    ToolTip2.SetToolTip(Radio壁仕様5, ma.ml.kik)
                    ToolTip2.SetToolTip(Radio壁仕様6, ma.ml.kim)
                End If
                ToolTip1.SetToolTip(Radio壁仕様7, ma.ml.kih)
                ToolTip2.SetToolTip(Radio壁仕様7, ma.ml.kih)
                ' The stored index ira covers 0 to 7. For example, ira 6 checks Radio壁仕様6 when
                ' Radio枠組壁工法 is not checked and TutiKABEBairituChk is False.
                If Radio枠組壁工法.Checked Then
                    Radio壁仕様1.Checked = True
                ElseIf ma.mh.TutiKABEBairituChk = False Then
                    If ma.mh.KabeNyuryokujiSiyouChk Then Group壁仕様.Visible = True
                    If ira = 0 Then
                        Radio壁仕様1.Checked = True
                    ElseIf ira = 1 Then
                        Radio壁仕様1.Checked = True
                    ElseIf ira = 2 Then
                        Radio壁仕様2.Checked = True
                    ElseIf ira = 3 Then
                        Radio壁仕様3.Checked = True
                    ElseIf ira = 4 Then
                        Radio壁仕様4.Checked = True
                    ElseIf ira = 5 Then
                        Radio壁仕様5.Checked = True
                    ElseIf ira = 6 Then
                        Radio壁仕様6.Checked = True
                    ElseIf ira = 7 Then
                        Radio壁仕様7.Checked = True
                    End If
                Else
                    Radio壁仕様1.Checked = True
                End If
                ma.mh.KabeBairitu = 3

                RadioButton壁30.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.pkz
                GoTo HyoujiSkip

            ' Multiplier 3.5, WorkStyle 14, with all eight options enabled. TutinuriKABEChk
            ' switches the tooltips of options 1 to 7, while option 8 always shows ma.ml.kho.
            Case 36
                'RadioButton壁35選択
                If RadioButton壁35.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 14
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                Radio壁仕様1.Enabled = True
                Radio壁仕様2.Enabled = True
                Radio壁仕様3.Enabled = True
                Radio壁仕様4.Enabled = True
                Radio壁仕様5.Enabled = True
                Radio壁仕様6.Enabled = True
                Radio壁仕様7.Enabled = True
                Radio壁仕様8.Enabled = True
                If ma.mh.TutinuriKABEChk Then
                    ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.kin)
                    ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.kio)
                    ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.khs)
                    ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.kik)
                    ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kil)
                    ToolTip1.SetToolTip(Radio壁仕様6, ma.ml.kih)
                    ToolTip1.SetToolTip(Radio壁仕様7, ma.ml.kip)
                    ToolTip2.SetToolTip(Radio壁仕様1, ma.ml.kin)
                    ToolTip2.SetToolTip(Radio壁仕様2, ma.ml.kio)
                    ToolTip2.SetToolTip(Radio壁仕様3, ma.ml.khs)
                    ToolTip2.SetToolTip(Radio壁仕様4, ma.ml.kik)
                    ToolTip2.SetToolTip(Radio壁仕様5, ma.ml.kil)
                    ToolTip2.SetToolTip(Radio壁仕様6, ma.ml.kih)
                    ToolTip2.SetToolTip(Radio壁仕様7, ma.ml.kip)
                Else
                    ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.kiq)
                    ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.kir)
                    ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.khv)
                    ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.kik)
                    ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kim)
                    ToolTip1.SetToolTip(Radio壁仕様6, ma.ml.kih)
                    ToolTip1.SetToolTip(Radio壁仕様7, ma.ml.kis)
                    ToolTip2.SetToolTip(Radio壁仕様1, ma.ml.kiq)
                    ToolTip2.SetToolTip(Radio壁仕様2, ma.ml.kir)
                    ToolTip2.SetToolTip(Radio壁仕様3, ma.ml.khv)
                    ToolTip2.SetToolTip(Radio壁仕様4, ma.ml.kik)
                    ToolTip2.SetToolTip(Radio壁仕様5, ma.ml.kim)
                    ToolTip2.SetToolTip(Radio壁仕様6, ma.ml.kih)
                    ToolTip2.SetToolTip(Radio壁仕様7, ma.ml.kis)
                End If
                ToolTip1.SetToolTip(Radio壁仕様8, ma.ml.kho)
                ToolTip2.SetToolTip(Radio壁仕様8, ma.ml.kho)

                ' The stored index irb covers 0 to 8. Index 8 reaches Radio壁仕様8, which only the
                ' 3.5, 4.0 and 5.0 multipliers enable.
                If Radio枠組壁工法.Checked Then
                    Radio壁仕様1.Checked = True
                ElseIf ma.mh.TutiKABEBairituChk = False Then
                    If ma.mh.KabeNyuryokujiSiyouChk Then Group壁仕様.Visible = True
                    If irb = 0 Then
                        Radio壁仕様1.Checked = True
                    ElseIf irb = 1 Then
                        Radio壁仕様1.Checked = True
                    ElseIf irb = 2 Then
                        Radio壁仕様2.Checked = True
                    ElseIf irb = 3 Then
                        Radio壁仕様3.Checked = True
                    ElseIf irb = 4 Then
                        Radio壁仕様4.Checked = True
                    ElseIf irb = 5 Then
                        Radio壁仕様5.Checked = True
                    ElseIf irb = 6 Then
                        Radio壁仕様6.Checked = True
                    ElseIf irb = 7 Then
                        Radio壁仕様7.Checked = True
                    ElseIf irb = 8 Then
                        Radio壁仕様8.Checked = True
                    End If
                Else
                    Radio壁仕様1.Checked = True
                End If
                ma.mh.KabeBairitu = 3.5

                RadioButton壁35.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.pla
                GoTo HyoujiSkip
            ' Multiplier 4.0, WorkStyle 15, with all eight options enabled. Options 1 and 2 have
            ' fixed tooltips, and options 3 to 8 depend on TutinuriKABEChk.
            Case 37
                'RadioButton壁40選択
                If RadioButton壁40.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 15
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True
                Radio壁仕様1.Enabled = True
                Radio壁仕様2.Enabled = True
                Radio壁仕様3.Enabled = True
                Radio壁仕様4.Enabled = True
                Radio壁仕様5.Enabled = True
                Radio壁仕様6.Enabled = True
                Radio壁仕様7.Enabled = True
                Radio壁仕様8.Enabled = True
                ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.kit)
                ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.kho)
                ToolTip2.SetToolTip(Radio壁仕様1, ma.ml.kit)
                ToolTip2.SetToolTip(Radio壁仕様2, ma.ml.kho)

                If ma.mh.TutinuriKABEChk Then
                    ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.khs)
                    ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.kih)
                    ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kiu)
                    ToolTip1.SetToolTip(Radio壁仕様6, ma.ml.kil)
                    ToolTip1.SetToolTip(Radio壁仕様7, ma.ml.kik)
                    ToolTip1.SetToolTip(Radio壁仕様8, ma.ml.kip)
                    ToolTip2.SetToolTip(Radio壁仕様3, ma.ml.khs)
                    ToolTip2.SetToolTip(Radio壁仕様4, ma.ml.kih)
                    ToolTip2.SetToolTip(Radio壁仕様5, ma.ml.kiu)
                    ToolTip2.SetToolTip(Radio壁仕様6, ma.ml.kil)
                    ToolTip2.SetToolTip(Radio壁仕様7, ma.ml.kik)
                    ToolTip2.SetToolTip(Radio壁仕様8, ma.ml.kip)
                Else
                    ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.khv)
                    ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.kih)
                    ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kiu)
                    ToolTip1.SetToolTip(Radio壁仕様6, ma.ml.kim)
                    ToolTip1.SetToolTip(Radio壁仕様7, ma.ml.kik)
                    ToolTip1.SetToolTip(Radio壁仕様8, ma.ml.kis)
                    ToolTip2.SetToolTip(Radio壁仕様3, ma.ml.khv)
                    ToolTip2.SetToolTip(Radio壁仕様4, ma.ml.kih)
                    ToolTip2.SetToolTip(Radio壁仕様5, ma.ml.kiu)
                    ToolTip2.SetToolTip(Radio壁仕様6, ma.ml.kim)
                    ToolTip2.SetToolTip(Radio壁仕様7, ma.ml.kik)
                    ToolTip2.SetToolTip(Radio壁仕様8, ma.ml.kis)
                End If
                ' Same selection rule, with irc as the stored index covering 0 to 8.
                If Radio枠組壁工法.Checked Then
                    Radio壁仕様1.Checked = True
                ElseIf ma.mh.TutiKABEBairituChk = False Then
                    If ma.mh.KabeNyuryokujiSiyouChk Then Group壁仕様.Visible = True
                    If irc = 0 Then
                        Radio壁仕様1.Checked = True
                    ElseIf irc = 1 Then
                        Radio壁仕様1.Checked = True
                    ElseIf irc = 2 Then
                        Radio壁仕様2.Checked = True
                    ElseIf irc = 3 Then
                        Radio壁仕様3.Checked = True
                    ElseIf irc = 4 Then
                        Radio壁仕様4.Checked = True
                    ElseIf irc = 5 Then
                        Radio壁仕様5.Checked = True
                    ElseIf irc = 6 Then
                        Radio壁仕様6.Checked = True
                    ElseIf irc = 7 Then
                        Radio壁仕様7.Checked = True
                    ElseIf irc = 8 Then
                        Radio壁仕様8.Checked = True
                    End If
                Else
                    Radio壁仕様1.Checked = True
                End If
                ma.mh.KabeBairitu = 4
                RadioButton壁40.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.plb
                GoTo HyoujiSkip
            ' Multiplier 4.5, WorkStyle 16, with only options 1 to 5 enabled, and all five
            ' tooltips chosen by TutinuriKABEChk.
            Case 38
                'RadioButton壁45選択
                If RadioButton壁45.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 16
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                Radio壁仕様1.Enabled = True
                Radio壁仕様2.Enabled = True
                Radio壁仕様3.Enabled = True
                Radio壁仕様4.Enabled = True
                Radio壁仕様5.Enabled = True
                Radio壁仕様6.Enabled = False
                Radio壁仕様7.Enabled = False
                Radio壁仕様8.Enabled = False

                If ma.mh.TutinuriKABEChk Then
                    ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.kiv)
                    ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.khs)
                    ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.kik)
                    ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.kiu)
                    ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kil)
                    ToolTip2.SetToolTip(Radio壁仕様1, ma.ml.kiv)
                    ToolTip2.SetToolTip(Radio壁仕様2, ma.ml.khs)
                    ToolTip2.SetToolTip(Radio壁仕様3, ma.ml.kik)
                    ToolTip2.SetToolTip(Radio壁仕様4, ma.ml.kiu)
                    ToolTip2.SetToolTip(Radio壁仕様5, ma.ml.kil)
                Else
                    ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.kiw)
                    ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.khv)
                    ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.kik)
                    ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.kiu)
                    ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kim)
                    ToolTip2.SetToolTip(Radio壁仕様1, ma.ml.kiw)
                    ToolTip2.SetToolTip(Radio壁仕様2, ma.ml.khv)
                    ToolTip2.SetToolTip(Radio壁仕様3, ma.ml.kik)
                    ToolTip2.SetToolTip(Radio壁仕様4, ma.ml.kiu)
                    ToolTip2.SetToolTip(Radio壁仕様5, ma.ml.kim)
                End If
                ' Same selection rule, with ird as the stored index covering 0 to 5.
                If Radio枠組壁工法.Checked Then
                    Radio壁仕様1.Checked = True
                ElseIf ma.mh.TutiKABEBairituChk = False Then
                    If ma.mh.KabeNyuryokujiSiyouChk Then Group壁仕様.Visible = True
                    If ird = 0 Then
                        Radio壁仕様1.Checked = True
                    ElseIf ird = 1 Then
                        Radio壁仕様1.Checked = True
                    ElseIf ird = 2 Then
                        Radio壁仕様2.Checked = True
                    ElseIf ird = 3 Then
                        Radio壁仕様3.Checked = True
                    ElseIf ird = 4 Then
                        Radio壁仕様4.Checked = True
                    ElseIf ird = 5 Then
                        Radio壁仕様5.Checked = True
                    End If
                Else
                    Radio壁仕様1.Checked = True
                End If
                ma.mh.KabeBairitu = 4.5
                RadioButton壁45.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.plc
                GoTo HyoujiSkip
            ' Multiplier 5.0, WorkStyle 17, with all eight options enabled. Options 1, 2, 7 and 8
            ' have fixed tooltips, and options 3 to 6 depend on TutinuriKABEChk.
            Case 39
                'RadioButton壁50選択
                If RadioButton壁50.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 17
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True
                Radio壁仕様1.Enabled = True
                Radio壁仕様2.Enabled = True
                Radio壁仕様3.Enabled = True
                Radio壁仕様4.Enabled = True
                Radio壁仕様5.Enabled = True
                Radio壁仕様6.Enabled = True
                Radio壁仕様7.Enabled = True
                Radio壁仕様8.Enabled = True

                ToolTip1.SetToolTip(Radio壁仕様1, ma.ml.kix)
                ToolTip1.SetToolTip(Radio壁仕様2, ma.ml.kiy)

                ToolTip2.SetToolTip(Radio壁仕様1, ma.ml.kix)
                ToolTip2.SetToolTip(Radio壁仕様2, ma.ml.kiy)
                If ma.mh.TutinuriKABEChk Then
                    ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.khs)
                    ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.kiz)
                    ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kiu)
                    ToolTip1.SetToolTip(Radio壁仕様6, ma.ml.kip)
                    ToolTip2.SetToolTip(Radio壁仕様3, ma.ml.khs)
                    ToolTip2.SetToolTip(Radio壁仕様4, ma.ml.kiz)
                    ToolTip2.SetToolTip(Radio壁仕様5, ma.ml.kiu)
                    ToolTip2.SetToolTip(Radio壁仕様6, ma.ml.kip)
                Else
                    ToolTip1.SetToolTip(Radio壁仕様3, ma.ml.khv)
                    ToolTip1.SetToolTip(Radio壁仕様4, ma.ml.kiz)
                    ToolTip1.SetToolTip(Radio壁仕様5, ma.ml.kiu)
                    ToolTip1.SetToolTip(Radio壁仕様6, ma.ml.kis)
                    ToolTip2.SetToolTip(Radio壁仕様3, ma.ml.khv)
                    ToolTip2.SetToolTip(Radio壁仕様4, ma.ml.kiz)
                    ToolTip2.SetToolTip(Radio壁仕様5, ma.ml.kiu)
                    ToolTip2.SetToolTip(Radio壁仕様6, ma.ml.kis)
                End If
                ToolTip1.SetToolTip(Radio壁仕様7, ma.ml.kik)
                ToolTip1.SetToolTip(Radio壁仕様8, ma.ml.kja)
                ToolTip2.SetToolTip(Radio壁仕様7, ma.ml.kik)
                ToolTip2.SetToolTip(Radio壁仕様8, ma.ml.kja)
                ' Same selection rule, with ire as the stored index covering 0 to 8.
                If Radio枠組壁工法.Checked Then
                    Radio壁仕様1.Checked = True
                ElseIf ma.mh.TutiKABEBairituChk = False Then
                    If ma.mh.KabeNyuryokujiSiyouChk Then Group壁仕様.Visible = True
                    If ire = 0 Then
                        Radio壁仕様1.Checked = True
                    ElseIf ire = 1 Then
                        Radio壁仕様1.Checked = True
                    ElseIf ire = 2 Then
                        Radio壁仕様2.Checked = True
                    ElseIf ire = 3 Then
                        Radio壁仕様3.Checked = True
                    ElseIf ire = 4 Then
                        Radio壁仕様4.Checked = True
                    ElseIf ire = 5 Then
                        Radio壁仕様5.Checked = True
                    ElseIf ire = 6 Then
                        Radio壁仕様6.Checked = True
                    ElseIf ire = 7 Then
                        Radio壁仕様7.Checked = True
                    ElseIf ire = 8 Then
                        Radio壁仕様8.Checked = True
                    End If
                Else
                    Radio壁仕様1.Checked = True
                End If
                ma.mh.KabeBairitu = 5
                RadioButton壁50.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.pld
                GoTo HyoujiSkip
            ' Single column, WorkStyle 19. It turns Panel属性移動 into a compact 135 × 60 panel
            ' holding only the two offset boxes and their labels.
            Case 40
                'RadioButton単柱
                If RadioButton単柱.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 19
                iro = False
                ma.mh.WorkLineCount = ma.mh.LineCount
                RadioButton単柱.FlatStyle = FlatStyle.Popup

                Me.ToolStripStatusLabel1.Text = ma.ml.ple
                ToolStripStatusLabel3.Text = ma.ml.lof
                ' The fixed positions place the X row at Top 4 to 7 and the Y row at Top 27 to 30,
                ' with the text boxes at Left 61 and the unit labels at Left 114. Any control
                ' added to this panel needs its place set here as well.
                Panel属性移動.Width = 135
                Panel属性移動.Height = 60
                Text属性移動Ｘ.Text = ""
                Text属性移動Ｙ.Text = ""
                LabelＸ方向.Left = 12
                LabelＸ方向.Top = 7
                LabelＹ方向.Left = 12
                LabelＹ方向.Top = 30
                Text属性移動Ｘ.Left = 61
                Text属性移動Ｘ.Top = 4
                Text属性移動Ｙ.Left = 61
                Text属性移動Ｙ.Top = 27
                Label97.Left = 114
                Label97.Top = 7
                Label98.Left = 114
                Label98.Top = 30
                ' The coordinate label, the offset label, the two coordinate boxes and the
                ' settings button are hidden for this tool. The reset at the top makes the
                ' settings button visible again on the next switch.
                Label座標.Visible = False
                Labelオフセット.Visible = False
                Text属性移動座標Ｘ.Visible = False
                Text属性移動座標Ｙ.Visible = False
                Button属性移動設定.Visible = False
                Panel属性移動.Visible = True

                ' Each offset becomes Int(value × scaleFactor × workDakenritu), with Y negated.
                ' Example: a box value of 10, scaleFactor 2 and HyojiKakudairitu 3 (factor 1.5)
                ' give X = 30 and Y = −30. A HyojiKakudairitu outside 1 to 5 gives factor 0 and so
                ' 0 for both.
                ma.mh.ptSakuzu(0).X = Int(Val(Text属性移動Ｘ.Text) * ma.mh.scaleFactor * workDakenritu)
                ma.mh.ptSakuzu(0).Y = -Int(Val(Text属性移動Ｙ.Text) * ma.mh.scaleFactor * workDakenritu)
                ' drawFlag is raised only by this tool, and ptEnd is moved to −500000 on both
                ' axes. The next switch's reset clears drawFlag again.
                ma.mh.drawFlag = True
                ma.mh.ptEnd.X = -500000
                ma.mh.ptEnd.Y = -500000
            ' Beam placement, WorkStyle 20. In mode 20 it shows Panel梁種類 and counts from
            ' BunkatuCount instead of LineCount.
            Case 41
                'RadioButton梁配置
                If RadioButton梁配置.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 20
                iro = False
                RadioButton梁配置.FlatStyle = FlatStyle.Popup

                Me.ToolStripStatusLabel1.Text = ma.ml.ohz
                If ma.mh.WorkSentakuSyile = 20 Then
                    ToolStripStatusLabel3.Text = ma.ml.plf
                    ma.mh.WorkLineCount = ma.mh.BunkatuCount
                    Panel梁種類.Visible = True
                Else
                    ToolStripStatusLabel3.Text = ma.ml.plg
                    ma.mh.WorkLineCount = ma.mh.LineCount
                End If
            ' X direction, WorkStyle 21. irm goes back to 0, and the Y tool does the same.
            Case 42
                'RadioButtonＸ方向
                If RadioButtonＸ方向.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 21

                iro = False
                irm = 0
                ' WorkLineCount is refreshed from LineCount in mode 8 and from JusokuCount in mode
                ' 5. Other modes keep the previous value even though iro is cleared.
                If ma.mh.WorkSentakuSyile = 8 Then
                    ma.mh.WorkLineCount = ma.mh.LineCount
                    Button床区画表示.Enabled = True
                ElseIf ma.mh.WorkSentakuSyile = 5 Then
                    ma.mh.WorkLineCount = ma.mh.JusokuCount
                End If
                RadioButtonＸ方向.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.ksb

                ' In DXF display, the direction tools only pick the axis (JikuHyoji 1 for X, 2 for
                ' Y) and hand over to RedrawRitumenView(). The Exit Sub skips the redraw.
                If ma.mh.DXF_HyojiChk Then
                    ' ToolStripStatusLabel2 gets ma.ml.pli for both directions in DXF display.
                    ' Only ToolStripStatusLabel1 and JikuHyoji differ between X and Y.
                    Me.ToolStripStatusLabel1.Text = ma.ml.plh
                    ToolStripStatusLabel2.Text = ma.ml.pli
                    ma.mh.JikuHyoji = 1
                    RedrawRitumenView()
                    Exit Sub
                End If

                ' Mode 5 shows two ratios and their balance for the current floor, Kaisu. For X,
                ' the upper and lower delete menu items are enabled and the left and right ones
                ' disabled; the Y tool does the reverse.
                If ma.mh.WorkSentakuSyile = 5 Then
                    ToolStrip戻る.Enabled = True
                    戻るToolStripMenuItem.Enabled = True
                    上削除ToolStripMenuItem.Enabled = True
                    下削除ToolStripMenuItem.Enabled = True
                    左削除ToolStripMenuItem.Enabled = False
                    右削除ToolStripMenuItem.Enabled = False
                    LabelＹ座標D題.Visible = True
                    Label壁量Ｘ題.Visible = True
                    Label壁量Ｙ題.Visible = True
                    LabelＹ座標D.Visible = True
                    Label壁量Ｘ.Visible = True
                    Label壁量Ｙ.Visible = True
                    LabelＹ座標D題.Text = ma.ml.plj
                    Label壁量Ｘ題.Text = ma.ml.plk
                    Label壁量Ｙ題.Text = ma.ml.pll

                    ' Each ratio is SumKabe1P4X ÷ HituyoKabe1P4X, truncated to two decimals.
                    ' Example: 2.0 ÷ 3.0 = 0.6666…, × 100 = 66.66, Fix gives 66, so the ratio is
                    ' 0.66. A required amount of 0 gives a ratio of 0 instead of dividing.
                    If ma.mh.HituyoKabe1P4X(ma.mh.Kaisu, 1) = 0 Then
                        ma.mh.JusokuRituX(ma.mh.Kaisu, 1) = 0
                    Else
                        ma.mh.JusokuRituX(ma.mh.Kaisu, 1) = Fix((ma.mh.SumKabe1P4X(ma.mh.Kaisu, 1) / ma.mh.HituyoKabe1P4X(ma.mh.Kaisu, 1)) * 100) / 100
                    End If
                    If ma.mh.HituyoKabe1P4X(ma.mh.Kaisu, 0) = 0 Then
                        ma.mh.JusokuRituX(ma.mh.Kaisu, 0) = 0
                    Else
                        ma.mh.JusokuRituX(ma.mh.Kaisu, 0) = Fix((ma.mh.SumKabe1P4X(ma.mh.Kaisu, 0) / ma.mh.HituyoKabe1P4X(ma.mh.Kaisu, 0)) * 100) / 100
                    End If
                    ' When both sides reach 1, the balance becomes the ma.ml.okp string. Otherwise
                    ' it is the smaller ratio over the larger, truncated the same way. Example:
                    ' 0.66 and 1.20 give 0.55. The X tool stores its result at column 1 and the Y
                    ' tool at column 0.
                    If ma.mh.JusokuRituX(ma.mh.Kaisu, 0) >= 1 And ma.mh.JusokuRituX(ma.mh.Kaisu, 1) >= 1 Then
                        ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 1) = ma.ml.okp
                    ElseIf ma.mh.JusokuRituX(ma.mh.Kaisu, 0) <= ma.mh.JusokuRituX(ma.mh.Kaisu, 1) Then
                        ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 1) = Fix((ma.mh.JusokuRituX(ma.mh.Kaisu, 0) / ma.mh.JusokuRituX(ma.mh.Kaisu, 1)) * 100) / 100
                    ElseIf ma.mh.JusokuRituX(ma.mh.Kaisu, 0) > ma.mh.JusokuRituX(ma.mh.Kaisu, 1) Then
                        ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 1) = Fix((ma.mh.JusokuRituX(ma.mh.Kaisu, 1) / ma.mh.JusokuRituX(ma.mh.Kaisu, 0)) * 100) / 100
                    End If
                    ' The first branch compares the stored value's last two characters with
                    ' ma.ml.lva and its first character with ma.ml.plm. Numeric balances follow:
                    ' above 0.5 are shown in blue with the ma.ml.pil suffix, and at or below 0.5
                    ' in red with ma.ml.pim. For example, 0.55 is blue and 0.45 is red.
                    If Strings.Right(ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 1), 2) = ma.ml.lva And Strings.Left(ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 1), 1) = ma.ml.plm Then
                        LabelＹ座標D.ForeColor = Color.Blue
                        LabelＹ座標D.Text = ma.ml.lva
                    ElseIf ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 1) > 0.5 Then
                        LabelＹ座標D.ForeColor = Color.Blue
                        LabelＹ座標D.Text = Format(ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 1), ma.ml.kfa) & ma.ml.pil
                    ElseIf ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 1) <= 0.5 Then
                        LabelＹ座標D.ForeColor = Color.Red
                        LabelＹ座標D.Text = Format(ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 1), ma.ml.kfa) & ma.ml.pim
                    Else
                        LabelＹ座標D.ForeColor = Color.Black
                        LabelＹ座標D.Text = Format(ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 1), ma.ml.kfa)
                    End If
                    ' Label壁量Ｘ shows column 0 and Label壁量Ｙ column 1 of the X ratios, always in
                    ' black, formatted with ma.ml.kfa.
                    Label壁量Ｘ.ForeColor = Color.Black
                    Label壁量Ｙ.ForeColor = Color.Black
                    Label壁量Ｘ.Text = Format(ma.mh.JusokuRituX(ma.mh.Kaisu, 0), ma.ml.kfa)
                    Label壁量Ｙ.Text = Format(ma.mh.JusokuRituX(ma.mh.Kaisu, 1), ma.ml.kfa)
                    If LabelＹ座標D.Text = ma.ml.pin() Then LabelＹ座標D.Text = ""
                    Me.ToolStripStatusLabel1.Text = ma.ml.pln
                    ToolStripStatusLabel2.Text = ma.ml.plo
                    ' This redraws directly without the SkipNextToolRedraw test, so a pending SkipNextToolRedraw stays set until
                    ' a later switch reaches the normal end.
                    inr = 22
                    ' The mode-5 redraw happens here, followed by Exit Sub. The normal end, with
                    ' its focus change and cursor reset, does not run for this mode.
                    GamenSaihyoji()
                    Exit Sub
                End If
                ' In mode 2, undo is enabled only when SinCount exceeds DFSinCount; otherwise it
                ' is disabled.
                If ma.mh.WorkSentakuSyile = 2 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.plp
                    ToolStripStatusLabel2.Text = ma.ml.loj
                    If ma.mh.SinCount > ma.mh.DFSinCount Then
                        ToolStrip戻る.Enabled = True
                        戻るToolStripMenuItem.Enabled = True
                    Else
                        ToolStrip戻る.Enabled = False
                        戻るToolStripMenuItem.Enabled = False
                    End If
                ElseIf ma.mh.WorkSentakuSyile = 8 Then
                    ' In mode 8 this tool sets YukaKukakuHoko to 1. It re-enables the selection,
                    ' single-line delete and Button床区画表示 controls that the load-bearing wall tool
                    ' locked.
                    ma.mh.YukaKukakuHoko = 1
                    ToolStrip戻る.Enabled = True
                    戻るToolStripMenuItem.Enabled = True
                    Me.ToolStripStatusLabel1.Text = ma.ml.plq
                    ToolStripStatusLabel2.Text = ma.ml.lbi
                    RadioButton選択.Enabled = True
                    RadioButton単線削除.Enabled = True
                    Button床区画表示.Enabled = True
                    ' The button's tooltip becomes ma.ml.lhk once YukaGoseiCount is above 0, and
                    ' ma.ml.plr before that.
                    If ma.mh.YukaGoseiCount > 0 Then
                        ToolTip1.SetToolTip(Button床区画表示, ma.ml.lhk)
                        ToolTip2.SetToolTip(Button床区画表示, ma.ml.lhk)
                    Else
                        ToolTip1.SetToolTip(Button床区画表示, ma.ml.plr)
                        ToolTip2.SetToolTip(Button床区画表示, ma.ml.plr)
                    End If
                End If

            ' Y direction, WorkStyle 22. It mirrors the X tool but uses the Y arrays and stores
            ' its balance at JusokuKabeRitu column 0.
            Case 43
                'RadioButtonＹ方向
                If RadioButtonＹ方向.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 22

                iro = False
                irm = 0
                If ma.mh.WorkSentakuSyile = 8 Then
                    ma.mh.WorkLineCount = ma.mh.LineCount
                    Button床区画表示.Enabled = True
                ElseIf ma.mh.WorkSentakuSyile = 5 Then
                    ma.mh.WorkLineCount = ma.mh.JusokuCount
                End If
                RadioButtonＹ方向.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.ksa
                ' In DXF display JikuHyoji becomes 2, and the side view is redrawn in place of the
                ' normal redraw.
                If ma.mh.DXF_HyojiChk Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.pls
                    ToolStripStatusLabel2.Text = ma.ml.pli
                    ma.mh.JikuHyoji = 2
                    RedrawRitumenView()
                    Exit Sub
                End If
                If ma.mh.WorkSentakuSyile = 5 Then
                    Label壁量Ｘ.ForeColor = Color.Black
                    Label壁量Ｙ.ForeColor = Color.Black
                    ToolStrip戻る.Enabled = True
                    戻るToolStripMenuItem.Enabled = True
                    上削除ToolStripMenuItem.Enabled = False
                    下削除ToolStripMenuItem.Enabled = False
                    左削除ToolStripMenuItem.Enabled = True
                    右削除ToolStripMenuItem.Enabled = True
                    LabelＹ座標D題.Visible = True
                    Label壁量Ｘ題.Visible = True
                    Label壁量Ｙ題.Visible = True
                    LabelＹ座標D.Visible = True
                    Label壁量Ｘ.Visible = True
                    Label壁量Ｙ.Visible = True
                    LabelＹ座標D題.Text = ma.ml.plj
                    Label壁量Ｘ題.Text = ma.ml.plt
                    Label壁量Ｙ題.Text = ma.ml.plu
                    ' Same truncation as for X. For example, SumKabe1P4Y 4.5 over HituyoKabe1P4Y
                    ' 3.0 is 1.5, which stays 1.5 after Fix(150) / 100.
                    If ma.mh.HituyoKabe1P4Y(ma.mh.Kaisu, 0) = 0 Then
                        ma.mh.JusokuRituY(ma.mh.Kaisu, 0) = 0
                    Else
                        ma.mh.JusokuRituY(ma.mh.Kaisu, 0) = Fix((ma.mh.SumKabe1P4Y(ma.mh.Kaisu, 0) / ma.mh.HituyoKabe1P4Y(ma.mh.Kaisu, 0)) * 100) / 100
                    End If
                    If ma.mh.HituyoKabe1P4Y(ma.mh.Kaisu, 1) = 0 Then
                        ma.mh.JusokuRituY(ma.mh.Kaisu, 1) = 0
                    Else
                        ma.mh.JusokuRituY(ma.mh.Kaisu, 1) = Fix((ma.mh.SumKabe1P4Y(ma.mh.Kaisu, 1) / ma.mh.HituyoKabe1P4Y(ma.mh.Kaisu, 1)) * 100) / 100
                    End If
                    ' Same balance rule as for X, written to column 0. A Y ratio of 1.2 and 0.9
                    ' gives 0.9 ÷ 1.2 = 0.75, which is shown in blue.
                    If ma.mh.JusokuRituY(ma.mh.Kaisu, 0) >= 1 And ma.mh.JusokuRituY(ma.mh.Kaisu, 1) >= 1 Then
                        ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 0) = ma.ml.okp
                    ElseIf ma.mh.JusokuRituY(ma.mh.Kaisu, 0) <= ma.mh.JusokuRituY(ma.mh.Kaisu, 1) Then
                        ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 0) = Fix((ma.mh.JusokuRituY(ma.mh.Kaisu, 0) / ma.mh.JusokuRituY(ma.mh.Kaisu, 1)) * 100) / 100
                    ElseIf ma.mh.JusokuRituY(ma.mh.Kaisu, 0) > ma.mh.JusokuRituY(ma.mh.Kaisu, 1) Then
                        ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 0) = Fix((ma.mh.JusokuRituY(ma.mh.Kaisu, 1) / ma.mh.JusokuRituY(ma.mh.Kaisu, 0)) * 100) / 100
                    End If
                    If Strings.Right(ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 0), 2) = ma.ml.lva And Strings.Left(ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 0), 1) = ma.ml.plm Then
                        LabelＹ座標D.ForeColor = Color.Blue
                        LabelＹ座標D.Text = ma.ml.lva
                    ElseIf ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 0) > 0.5 Then
                        LabelＹ座標D.ForeColor = Color.Blue
                        LabelＹ座標D.Text = Format(ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 0), ma.ml.kfa) & ma.ml.pil
                    ElseIf ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 0) <= 0.5 Then
                        LabelＹ座標D.ForeColor = Color.Red
                        LabelＹ座標D.Text = Format(ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 0), ma.ml.kfa) & ma.ml.pim
                    Else
                        LabelＹ座標D.ForeColor = Color.Black
                        LabelＹ座標D.Text = Format(ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 0), ma.ml.kfa)
                    End If

                    ' The two labels show the Y ratios, columns 0 and 1. Their colors were set to
                    ' black at the start of this block.
                    Label壁量Ｘ.Text = Format(ma.mh.JusokuRituY(ma.mh.Kaisu, 0), ma.ml.kfa)
                    Label壁量Ｙ.Text = Format(ma.mh.JusokuRituY(ma.mh.Kaisu, 1), ma.ml.kfa)
                    Me.ToolStripStatusLabel1.Text = ma.ml.pln
                    ToolStripStatusLabel2.Text = ma.ml.plo
                    ' inr becomes 21 before the direct redraw, where the X tool used 22.
                    inr = 21
                    GamenSaihyoji()
                    Exit Sub
                End If
                ' In mode 2 the Y tool enables undo without comparing SinCount and DFSinCount.
                If ma.mh.WorkSentakuSyile = 2 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.plv
                    ToolStripStatusLabel2.Text = ma.ml.loj
                    ToolStrip戻る.Enabled = True
                    戻るToolStripMenuItem.Enabled = True
                ElseIf ma.mh.WorkSentakuSyile = 8 Then
                    ' YukaKukakuHoko 2 for the Y direction in mode 8. The rest matches the X
                    ' tool's mode 8 block.
                    ma.mh.YukaKukakuHoko = 2
                    ToolStrip戻る.Enabled = True
                    戻るToolStripMenuItem.Enabled = True
                    Me.ToolStripStatusLabel1.Text = ma.ml.plw
                    ToolStripStatusLabel2.Text = ma.ml.lbi
                    RadioButton選択.Enabled = True
                    RadioButton単線削除.Enabled = True
                    Button床区画表示.Enabled = True

                    If ma.mh.YukaGoseiCount > 0 Then
                        ToolTip1.SetToolTip(Button床区画表示, ma.ml.lhk)
                        ToolTip2.SetToolTip(Button床区画表示, ma.ml.lhk)
                    Else
                        ToolTip1.SetToolTip(Button床区画表示, ma.ml.plr)
                        ToolTip2.SetToolTip(Button床区画表示, ma.ml.plr)
                    End If
                End If
            ' Through-column tool, WorkStyle 23, which shares status text ma.ml.plx with the
            ' corner-column tool and the joint-hardware tool.
            Case 44
                'RadioButton通し柱
                If RadioButton通し柱.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 23
                iro = False
                ma.mh.WorkLineCount = ma.mh.LineCount
                RadioButton通し柱.FlatStyle = FlatStyle.Popup
                Me.ToolStripStatusLabel1.Text = ma.ml.plx
                ToolStripStatusLabel3.Text = ma.ml.log

            ' Corner-column tool, WorkStyle 24, which differs from the through-column tool only in
            ' WorkStyle, button and hint text.
            Case 45
                'RadioButton出隅柱
                If RadioButton出隅柱.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 24
                iro = False
                ma.mh.WorkLineCount = ma.mh.LineCount
                RadioButton出隅柱.FlatStyle = FlatStyle.Popup
                Me.ToolStripStatusLabel1.Text = ma.ml.plx
                ToolStripStatusLabel3.Text = ma.ml.kjb()
            ' Polygon input, WorkStyle 31. In mode 0 it handles the room list the same way as the
            ' triangle floor tool, and enables undo.
            Case 46
                'RadioButton多角入力
                If RadioButton多角入力.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 31
                iro = False
                ma.mh.WorkLineCount = ma.mh.LineCount
                RadioButton多角入力.FlatStyle = FlatStyle.Popup
                Me.ToolStripStatusLabel1.Text = ma.ml.ply
                List室名一覧.Top = GroupBox2.Top + GroupBox2.Height + 2
                If ma.mh.WorkSentakuSyile = 0 Then
                    ma.mh.Situmei1 = ""
                    If Dir(ma.mh.KihonFolder & ma.ml.ұ, FileAttribute.Normal) = "" Then
                        List室名一覧.Visible = False
                    Else
                        If ma.mh.WorkSentakuSyile = 0 Then
                            List室名一覧.Visible = True
                        Else
                            List室名一覧.Visible = False
                        End If
                        If List室名一覧.SelectedItems.Count > 0 Then
                            ma.mh.Situmei1 = List室名一覧.SelectedItem.ToString
                        Else
                            ma.mh.Situmei1 = ""
                        End If
                    End If
                    If List室名一覧.Visible Then
                        If Button接合金物一覧.Visible Then
                            List室名一覧.Height = Button接合金物一覧.Top - List室名一覧.Top - 2
                        Else
                            List室名一覧.Height = (main_bord.Top + main_bord.Height) - List室名一覧.Top
                        End If
                    End If
                    ToolStripStatusLabel3.Text = ma.ml.owm
                    ToolStrip戻る.Enabled = True
                    戻るToolStripMenuItem.Enabled = True
                ElseIf ma.mh.WorkSentakuSyile = 11 Then
                    ToolStripStatusLabel3.Text = ma.ml.plz
                    ' In mode 11 the reference-drawing prompt is skipped when SankoFormChk is
                    ' already set. It is also skipped when LineCount is 0.
                    If ma.mh.SankoFormChk Then GoTo HasiraFormSkip

                    If ma.mh.LineCount <> 0 Then


                        ' A single CadData row with 13 in column 0 and the current floor Kaisu in
                        ' column 8 skips the prompt. The question is asked only when no row in
                        ' 1..LineCount matches.
                        For workCount = 1 To ma.mh.LineCount
                            If ma.mh.CadData(workCount, 0) = 13 And ma.mh.CadData(workCount, 8) = ma.mh.Kaisu Then GoTo HasiraFormSkip
                        Next workCount
                        ' The prompt defaults to Yes. A Yes with SankoFormChk still False sets
                        ' Sankozu to 100 and then opens SankozuSansyo without a modal wait.
                        If MessageBox.Show(ma.ml.pir, _
                                           ma.ml.kfm, _
                                           MessageBoxButtons.YesNo, _
                                           MessageBoxIcon.Question, _
                                           MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                            If ma.mh.SankoFormChk = False Then
                                ma.mh.Sankozu = 100
                                SankozuSansyo.Show()
                            End If
                        End If
                    End If
' Every mode-11 path meets here and continues to the redraw after End Select.
HasiraFormSkip:
                Else
                    ToolStripStatusLabel3.Text = ma.ml.plz
                End If
            ' Brace tool, WorkStyle 32. It locks more than the other OffsetBord tools: menus, both
            ' groups, main_bord and the individual toolbar items listed below.
            Case 47
                '"RadioButton火打"
                If RadioButton火打.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 32
                iro = False
                ma.mh.WorkLineCount = ma.mh.LineCount
                RadioButton火打.FlatStyle = FlatStyle.Popup

                Me.ToolStripStatusLabel1.Text = ma.ml.pma
                ToolStripStatusLabel3.Text = ma.ml.pmb
                ToolStrip戻る.Enabled = False
                戻るToolStripMenuItem.Enabled = False

                ファイルToolStripMenuItem.Enabled = False
                読込履歴ToolStripMenuItem.Enabled = False
                編集ToolStripMenuItem.Enabled = False
                通り芯編集ToolStripMenuItem.Enabled = False
                表示ToolStripMenuItem.Enabled = False
                印刷ToolStripMenuItem.Enabled = False
                環境設定ToolStripMenuItem.Enabled = False
                ヘルプToolStripMenuItem.Enabled = False
                ' The reset at the top of this handler re-enables ToolStrip1 and ToolStrip再表示 but
                ' none of the other toolbar items disabled here.
                GroupBox1.Enabled = False
                GroupBox2.Enabled = False
                ToolStrip新規作成.Enabled = False
                ToolStrip開く.Enabled = False
                ToolStrip保存.Enabled = False
                ToolStrip印刷.Enabled = False
                ToolStrip再表示.Enabled = False
                ToolStrip標準.Enabled = False
                ToolStrip拡大１.Enabled = False
                ToolStrip縮小.Enabled = False
                ToolStrip拡大２.Enabled = False
                ToolStrip上移動.Enabled = False
                ToolStrip下移動.Enabled = False
                ToolStrip左移動.Enabled = False
                ToolStrip右移動.Enabled = False
                ' Disabling ToolStrip概要 does not affect the test at the top of this handler, which
                ' reads its Checked state, not Enabled.
                ToolStrip概要.Enabled = False
                ToolStrip１階.Enabled = False
                ToolStrip２階.Enabled = False
                ToolStrip３階.Enabled = False
                ToolStrip計算結果.Enabled = False
                ToolStripヘルプ.Enabled = False
                main_bord.Enabled = False
                ' HiutiChk 2 is set before OffsetBord opens. Exit Sub skips the redraw, the focus
                ' change and the cursor reset.
                ma.mh.HiutiChk = 2
                OffsetBord.Show()
                Exit Sub

            ' 準壁 tools, WorkStyle 25 to 30 and 78. Each places Group壁種類 5 pixels below GroupBox2
            ' and presets the wall kind.
            Case 48
                'RadioButton準壁1
                If RadioButton準壁1.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 25
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True
                RadioButton準壁1.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.pmc

                Group壁種類.Left = Me.GroupBox2.Left
                Group壁種類.Top = Me.GroupBox2.Top + Me.GroupBox2.Height + 5
                Group壁種類.Visible = True
                ' 準壁1, 2, 6 and 7 lock Radio性能壁準耐 and check Radio性能壁掃出, so only the other kind can
                ' be chosen.
                Radio性能壁準耐.Enabled = False
                Radio性能壁掃出.Checked = True
                GoTo HyoujiSkip
            Case 49
                'RadioButton準壁2
                If RadioButton準壁2.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 26
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton準壁2.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.pmd

                Group壁種類.Left = Me.GroupBox2.Left
                Group壁種類.Top = Me.GroupBox2.Top + Me.GroupBox2.Height + 5
                Group壁種類.Visible = True
                Radio性能壁準耐.Enabled = False
                Radio性能壁掃出.Checked = True
                GoTo HyoujiSkip
            Case 50
                'RadioButton準壁3
                If RadioButton準壁3.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 27
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True
                RadioButton準壁3.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.pme

                Group壁種類.Left = Me.GroupBox2.Left
                Group壁種類.Top = Me.GroupBox2.Top + Me.GroupBox2.Height + 5
                Group壁種類.Visible = True
                ' 準壁3, 4 and 5 enable Radio性能壁準耐 and check it as the default.
                Radio性能壁準耐.Enabled = True
                Radio性能壁準耐.Checked = True
                GoTo HyoujiSkip
            Case 51
                'RadioButton準壁4
                If RadioButton準壁4.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 28
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True
                RadioButton準壁4.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.pmf
                Group壁種類.Left = Me.GroupBox2.Left
                Group壁種類.Top = Me.GroupBox2.Top + Me.GroupBox2.Height + 5
                Group壁種類.Visible = True
                Radio性能壁準耐.Enabled = True
                Radio性能壁準耐.Checked = True
                GoTo HyoujiSkip
            Case 52
                'RadioButton準壁5
                If RadioButton準壁5.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 29
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton準壁5.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.pmg
                Radio性能壁準耐.Enabled = False
                Group壁種類.Left = Me.GroupBox2.Left
                Group壁種類.Top = Me.GroupBox2.Top + Me.GroupBox2.Height + 5
                Group壁種類.Visible = True
                Radio性能壁準耐.Enabled = True
                Radio性能壁準耐.Checked = True
                GoTo HyoujiSkip
            Case 53
                'RadioButton準壁6
                If RadioButton準壁6.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 30
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton準壁6.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.pmh

                Group壁種類.Left = Me.GroupBox2.Left
                Group壁種類.Top = Me.GroupBox2.Top + Me.GroupBox2.Height + 5
                Group壁種類.Visible = True
                Radio性能壁準耐.Enabled = False
                Radio性能壁掃出.Checked = True
                GoTo HyoujiSkip
            ' Special wall, WorkStyle 34. HyoujiSkip empties and hides the side list for it
            ' instead of filling it.
            Case 54
                '"RadioButton特殊壁"
                If RadioButton特殊壁.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 34
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton特殊壁.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.mwc

                ' Group特壁倍率 sits directly under GroupBox2 with no gap, and Group特筋かい sits to its
                ' right at the same top. For example, with GroupBox2 at Left 10, Top 100 and
                ' Height 200, and a 120-pixel-wide first group, the groups sit at (10, 300) and
                ' (130, 300).
                Group特壁倍率.Left = Me.GroupBox2.Left
                Group特筋かい.Left = Group特壁倍率.Left + Group特壁倍率.Width
                Group特壁倍率.Top = Me.GroupBox2.Top + Me.GroupBox2.Height
                Group特筋かい.Top = Group特壁倍率.Top
                Group特壁倍率.Visible = True
                Group特筋かい.Visible = True
                ' Each time this tool is chosen, the brace choice is reset to Radio特壁筋なし.
                Radio特壁筋なし.Checked = True
                GoTo HyoujiSkip
            ' Numeric input, WorkStyle 35. Only in mode 1 does it keep an existing WorkLineCount
            ' snapshot like the wall tools. Every other mode takes a fresh snapshot and clears
            ' iro.
            Case 55
                'RadioButton数値入力
                If RadioButton数値入力.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 35
                If ma.mh.WorkSentakuSyile = 1 Then
                    If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                    iro = True
                Else
                    iro = False
                    ma.mh.WorkLineCount = ma.mh.LineCount
                End If
                RadioButton数値入力.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.pmi

                ' Status text is ma.ml.pmj in mode 0, ma.ml.pmk in mode 6, and ma.ml.pml in any
                ' other mode.
                If ma.mh.WorkSentakuSyile = 0 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.pmj
                ElseIf ma.mh.WorkSentakuSyile = 6 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.pmk
                Else
                    Me.ToolStripStatusLabel1.Text = ma.ml.pml
                End If
                ' OpenZokuseiHensyuForSelection() takes over, and the Exit Sub skips the redraw.
                OpenZokuseiHensyuForSelection()
                Exit Sub
            ' Joint-hardware tool. Its WorkStyle is 200, which differs from its case number 56,
            ' unlike the case-value-equals-WorkStyle pattern of cases 110 to 300.
            Case 56
                'RadioButton入接金物
                If RadioButton入接金物.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 200
                iro = False
                ma.mh.WorkLineCount = ma.mh.LineCount
                RadioButton入接金物.FlatStyle = FlatStyle.Popup

                Me.ToolStripStatusLabel1.Text = ma.ml.plx
                ToolStripStatusLabel3.Text = ma.ml.pmm
            ' Damper tool, WorkStyle 36. It locks the menus, both groups and main_bord, but not
            ' ToolStrip1.
            Case 57
                'RadioButton制震金具
                If RadioButton制震金具.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 36
                iro = False
                ma.mh.WorkLineCount = ma.mh.LineCount
                RadioButton制震金具.FlatStyle = FlatStyle.Popup

                Me.ToolStripStatusLabel1.Text = ma.ml.pmn
                ToolStripStatusLabel3.Text = ma.ml.pmo

                ファイルToolStripMenuItem.Enabled = False
                読込履歴ToolStripMenuItem.Enabled = False
                編集ToolStripMenuItem.Enabled = False
                通り芯編集ToolStripMenuItem.Enabled = False
                表示ToolStripMenuItem.Enabled = False
                印刷ToolStripMenuItem.Enabled = False
                環境設定ToolStripMenuItem.Enabled = False
                ヘルプToolStripMenuItem.Enabled = False
                GroupBox1.Enabled = False
                GroupBox2.Enabled = False

                main_bord.Enabled = False
                ' HiutiChk 3 is set before OffsetBord opens. As with cases 26 and 47, the handler
                ' ends without a redraw.
                ma.mh.HiutiChk = 3
                OffsetBord.Show()
                Exit Sub

            Case 58
                '"RadioButton特殊A"
                If RadioButton特殊A.Checked = False Then Exit Sub
                ' RadioButton特殊A to 特殊T map in order to WorkStyle 40 to 59, the range the
                ' HyoujiSkip path sends to ListTokusyuKabeYoso(). A further special tool needs that range widened.
                ma.mh.WorkStyle = 40
                ' Like the wall tools, each special tool takes a fresh WorkLineCount snapshot only
                ' when iro is clear, and then sets it.
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton特殊A.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.pmp
                GoTo HyoujiSkip
            Case 59
                '"RadioButton特殊B"
                If RadioButton特殊B.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 41
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton特殊B.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.pmq
                GoTo HyoujiSkip
            Case 60
                '"RadioButton特殊C"
                If RadioButton特殊C.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 42
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True
                RadioButton特殊C.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.pmr
                GoTo HyoujiSkip
            Case 61
                '"RadioButton特殊D"
                If RadioButton特殊D.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 43
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton特殊D.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.pms
                GoTo HyoujiSkip
            Case 62
                '"RadioButton特殊E"
                If RadioButton特殊E.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 44
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton特殊E.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.pmt
                GoTo HyoujiSkip
            Case 63
                '"RadioButton特殊F"
                If RadioButton特殊F.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 45
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton特殊F.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.pmu
                GoTo HyoujiSkip
            Case 64
                '"RadioButton特殊G"
                If RadioButton特殊G.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 46
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton特殊G.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.pmv
                GoTo HyoujiSkip
            Case 65
                '"RadioButton特殊H"
                If RadioButton特殊H.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 47
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton特殊H.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.pmw
                GoTo HyoujiSkip
            Case 66
                '"RadioButton特殊I"
                If RadioButton特殊I.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 48
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton特殊I.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.pmx
                GoTo HyoujiSkip
            Case 67
                '"RadioButton特殊J"
                If RadioButton特殊J.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 49
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton特殊J.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.pmy
                GoTo HyoujiSkip
            Case 68
                '"RadioButton特殊K"
                If RadioButton特殊K.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 50
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton特殊K.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.tri
                GoTo HyoujiSkip

            Case 69
                '"RadioButton特殊L"
                If RadioButton特殊L.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 51
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton特殊L.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.pmz
                GoTo HyoujiSkip
            Case 70
                '"RadioButton特殊M"
                If RadioButton特殊M.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 52
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton特殊M.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.pna
                GoTo HyoujiSkip
            Case 71
                '"RadioButton特殊N"
                If RadioButton特殊N.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 53
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton特殊N.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.pnb
                GoTo HyoujiSkip
            Case 72
                '"RadioButton特殊O"
                If RadioButton特殊O.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 54
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton特殊O.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.pnc
                GoTo HyoujiSkip
            Case 73
                '"RadioButton特殊P"
                If RadioButton特殊P.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 55
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton特殊P.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.pnd
                GoTo HyoujiSkip
            Case 74
                '"RadioButton特殊Q"
                If RadioButton特殊Q.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 56
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton特殊Q.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.pne
                GoTo HyoujiSkip
            Case 75
                '"RadioButton特殊R"
                If RadioButton特殊R.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 57
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton特殊R.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.pnf
                GoTo HyoujiSkip

            Case 76
                '"RadioButton特殊S"
                If RadioButton特殊S.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 58
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton特殊S.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.png
                GoTo HyoujiSkip
            Case 77
                '"RadioButton特殊T"
                If RadioButton特殊T.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 59
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True

                RadioButton特殊T.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.pnh
                GoTo HyoujiSkip
            ' 準壁7 uses WorkStyle 78, outside the 25..30 block of the other 準壁 tools. HyoujiSkip
            ' therefore tests 78 on its own.
            Case 78
                '"RadioButton準壁7"
                If RadioButton準壁7.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 78
                If iro = False Then ma.mh.WorkLineCount = ma.mh.LineCount
                iro = True
                RadioButton準壁7.FlatStyle = FlatStyle.Popup

                ToolStripStatusLabel3.Text = ma.ml.pni

                Group壁種類.Left = Me.GroupBox2.Left
                Group壁種類.Top = Me.GroupBox2.Top + Me.GroupBox2.Height + 5
                Group壁種類.Visible = True
                Radio性能壁準耐.Enabled = False
                Radio性能壁掃出.Checked = True
                GoTo HyoujiSkip


            ' Triangle edit, WorkStyle 110. SentakuZumiChk is cleared, so any earlier selection is
            ' not reused.
            Case 110
                'RadioButton三角編集
                If RadioButton三角編集.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 110
                iro = False
                RadioButton三角編集.FlatStyle = FlatStyle.Popup
                ma.mh.SentakuZumiChk = False

                ' Modes 0 and 1 each have their own texts. Modes 9, 3, 4, 6, 8, 11 and 12 share
                ' ToolStripStatusLabel1 text ma.ml.ohw but differ in the hint. In modes without a
                ' branch, both labels keep the outgoing tool's text.
                If ma.mh.WorkSentakuSyile = 0 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.ohv
                    ToolStripStatusLabel3.Text = ma.ml.pnj
                ElseIf ma.mh.WorkSentakuSyile = 1 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.ohw
                    ToolStripStatusLabel3.Text = ma.ml.pnk
                ElseIf ma.mh.WorkSentakuSyile = 9 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.ohw
                    ToolStripStatusLabel3.Text = ma.ml.pnl
                ElseIf ma.mh.WorkSentakuSyile = 3 Or ma.mh.WorkSentakuSyile = 4 Or ma.mh.WorkSentakuSyile = 6 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.ohw
                    ToolStripStatusLabel3.Text = ma.ml.pnm
                ElseIf ma.mh.WorkSentakuSyile = 8 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.ohw
                    ToolStripStatusLabel3.Text = ma.ml.pnn
                ElseIf ma.mh.WorkSentakuSyile = 11 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.ohw
                    ToolStripStatusLabel3.Text = ma.ml.pno
                ElseIf ma.mh.WorkSentakuSyile = 12 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.ohw
                    ToolStripStatusLabel3.Text = ma.ml.pnp
                End If
                ' ine is cleared and undo is disabled for triangle editing in every mode.
                ine = False
                ToolStrip戻る.Enabled = False
                戻るToolStripMenuItem.Enabled = False
            ' Measurement tool, WorkStyle 111. It shows Panel計測, already pinned to main_bord's
            ' corner by the reset, and clears its readout.
            Case 111
                'RadioButton計測
                If RadioButton計測.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 111
                iro = False
                RadioButton計測.FlatStyle = FlatStyle.Popup
                Me.ToolStripStatusLabel1.Text = ma.ml.pnq
                ToolStripStatusLabel3.Text = ma.ml.pnr

                ToolStrip戻る.Enabled = False
                戻るToolStripMenuItem.Enabled = False
                Panel計測.Visible = True
                Label計測表示.Text = ""
            ' Second selection tool, WorkStyle 112. Modes 11 and 13 have their own status text,
            ' and every other mode uses ma.ml.pik.
            Case 112
                'RadioButton選択2
                If RadioButton選択2.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 112
                iro = False
                RadioButton選択2.FlatStyle = FlatStyle.Popup
                If ma.mh.WorkSentakuSyile = 11 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.pii
                ElseIf ma.mh.WorkSentakuSyile = 13 Then
                    Me.ToolStripStatusLabel1.Text = ma.ml.pns
                Else
                    Me.ToolStripStatusLabel1.Text = ma.ml.pik
                End If
                ToolStripStatusLabel3.Text = ma.ml.pnt

            ' Floor-area line tool, WorkStyle 120. In modes 12 and 20 it rewrites its own button's
            ' tooltip, so the tooltip reflects the last of those modes the tool was chosen in.
            Case 120
                '"RadioButton床面積ライン"
                If RadioButton床面積ライン.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 120
                iro = False
                RadioButton床面積ライン.FlatStyle = FlatStyle.Popup
                If ma.mh.WorkSentakuSyile = 12 Then
                    ToolTip1.SetToolTip(RadioButton床面積ライン, ma.ml.pnu)
                    ToolTip2.SetToolTip(RadioButton床面積ライン, ma.ml.pnu)
                    ToolStripStatusLabel3.Text = ma.ml.pnu
                    Me.ToolStripStatusLabel1.Text = ma.ml.ply
                ElseIf ma.mh.WorkSentakuSyile = 20 Then
                    ToolTip1.SetToolTip(RadioButton床面積ライン, ma.ml.pnv)
                    ToolTip2.SetToolTip(RadioButton床面積ライン, ma.ml.pnv)
                    ToolStripStatusLabel3.Text = ma.ml.pnv
                    Me.ToolStripStatusLabel1.Text = ma.ml.ply
                    ' In mode 20 the working count comes from KobetuHasiraHutanCount instead of
                    ' LineCount. The roof-line tool does the same.
                    ma.mh.WorkLineCount = ma.mh.KobetuHasiraHutanCount
                End If
            ' Roof-line tool, WorkStyle 121, with the same structure as the floor-area line tool
            ' and its own texts.
            Case 121
                '"RadioButton屋根ライン"
                If RadioButton屋根ライン.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 121
                iro = False
                RadioButton屋根ライン.FlatStyle = FlatStyle.Popup
                If ma.mh.WorkSentakuSyile = 12 Then
                    ToolTip1.SetToolTip(RadioButton屋根ライン, ma.ml.pnw)
                    ToolTip2.SetToolTip(RadioButton屋根ライン, ma.ml.pnw)
                    ToolStripStatusLabel3.Text = ma.ml.pnw
                    Me.ToolStripStatusLabel1.Text = ma.ml.ply
                ElseIf ma.mh.WorkSentakuSyile = 20 Then
                    ToolTip1.SetToolTip(RadioButton屋根ライン, ma.ml.pnx)
                    ToolTip2.SetToolTip(RadioButton屋根ライン, ma.ml.pnx)
                    ToolStripStatusLabel3.Text = ma.ml.pnx
                    Me.ToolStripStatusLabel1.Text = ma.ml.ply
                    ma.mh.WorkLineCount = ma.mh.KobetuHasiraHutanCount
                End If

            ' バルライン and 小屋裏ライン tools, WorkStyle 122 and 123. They set texts only, in every mode.
            Case 122
                '"RadioButtonバルライン"
                If RadioButtonバルライン.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 122
                iro = False
                RadioButtonバルライン.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.pny
                Me.ToolStripStatusLabel1.Text = ma.ml.ply
            Case 123
                '"RadioButton小屋裏ライン"
                If RadioButton小屋裏ライン.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 123
                iro = False
                RadioButton小屋裏ライン.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.pnz
                Me.ToolStripStatusLabel1.Text = ma.ml.ply

            ' Outer wall line, WorkStyle 124. Only in mode 20 does it switch the working count to
            ' BunkatuCount.
            Case 124
                '"RadioButton外壁ライン"
                If RadioButton外壁ライン.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 124
                iro = False
                RadioButton外壁ライン.FlatStyle = FlatStyle.Popup
                If ma.mh.WorkSentakuSyile = 13 Then
                    ToolStripStatusLabel3.Text = ma.ml.poa
                    Me.ToolStripStatusLabel1.Text = ma.ml.ohz
                ElseIf ma.mh.WorkSentakuSyile = 20 Then
                    ToolStripStatusLabel3.Text = ma.ml.pob
                    Me.ToolStripStatusLabel1.Text = ma.ml.ohz
                    ma.mh.WorkLineCount = ma.mh.BunkatuCount
                End If
            ' Inner wall line, WorkStyle 125. In mode 20 it uses the same hint as the outer wall
            ' line but keeps the previous WorkLineCount.
            Case 125
                '"RadioButton内壁ライン"
                If RadioButton内壁ライン.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 125
                iro = False
                RadioButton内壁ライン.FlatStyle = FlatStyle.Popup

                If ma.mh.WorkSentakuSyile = 13 Then
                    ToolStripStatusLabel3.Text = ma.ml.poc
                    Me.ToolStripStatusLabel1.Text = ma.ml.ohz
                ElseIf ma.mh.WorkSentakuSyile = 20 Then
                    ToolStripStatusLabel3.Text = ma.ml.pob
                    Me.ToolStripStatusLabel1.Text = ma.ml.ohz
                End If
            ' Equal-division tool, WorkStyle 126. It sets WorkStyle, the button style and two
            ' status texts.
            Case 126
                '"RadioButton等分割"
                If RadioButton等分割.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 126
                iro = False
                RadioButton等分割.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.pod
                Me.ToolStripStatusLabel1.Text = ma.ml.trj
            ' Boundary line tool, WorkStyle 300. It checks and locks the 表示座標範囲線表示 menu item. The
            ' next switch re-enables that item but leaves it checked.
            Case 300
                '"RadioButton境界線"
                If RadioButton境界線.Checked = False Then Exit Sub
                ma.mh.WorkStyle = 300
                iro = False
                RadioButton境界線.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel3.Text = ma.ml.poe
                Me.ToolStripStatusLabel1.Text = ma.ml.ohz
                表示座標範囲線表示ToolStripMenuItem.Checked = True
                表示座標範囲線表示ToolStripMenuItem.Enabled = False
        End Select

        ' SkipNextToolRedraw suppresses one redraw and is cleared here, so it affects only the next switch that
        ' reaches this point.
        If SkipNextToolRedraw Then
            SkipNextToolRedraw = False
        Else
            GamenSaihyoji()
        End If
        ' Normal end for cases without their own Exit Sub or GoTo. Focus returns to main_bord even
        ' when the earlier focus step picked sub_bord.
        main_bord.Focus()
        Cursor.Current = Cursors.Default
        ' Exit Sub keeps these cases from also running the HyoujiSkip block below.
        Exit Sub

' Reached by GoTo from the auxiliary line tool, the wall multipliers, the 準壁 tools, the special
' wall and the special tools A to T. The jump bypasses the normal end, so these tools are redrawn
' once, here.
HyoujiSkip:
        ' For the multiplier tools, ListJikugumiKabeMemo() runs with Radio軸組工法 checked and ListWakugumiKabeMemo() otherwise. Either
        ' runs only when TutiKABEBairituChk is False and KabeNyuryokujiSiyouChk is set. With
        ' TutiKABEBairituChk set, ListBox8 is emptied and hidden instead.
        If ma.mh.WorkStyle >= 8 And ma.mh.WorkStyle <= 17 Then
            ' For WorkStyle 8 to 17, the side list is refreshed only when the layout option allows
            ' it. With KabeNyuryokujiSiyouChk off, the list stays hidden from the reset.
            If ma.mh.TutiKABEBairituChk = False Then
                If ma.mh.KabeNyuryokujiSiyouChk Then
                    If Radio軸組工法.Checked Then
                        ListJikugumiKabeMemo()
                    Else
                        ListWakugumiKabeMemo()
                    End If
                End If
            Else
                ListBox8.Items.Clear()
                ListBox8.Visible = False
            End If
        ElseIf ma.mh.WorkStyle = 34 Then
            ' The special wall tool never shows the side list; its items are cleared as well.
            ListBox8.Items.Clear()
            ListBox8.Visible = False
        ElseIf ma.mh.WorkStyle >= 25 And ma.mh.WorkStyle <= 30 Or ma.mh.WorkStyle = 78 Then
            ' VB's And binds tighter than Or, so this reads (25 to 30) or exactly 78. That covers
            ' 準壁1 to 準壁6 and 準壁7.
            ListSpanBunkatuPositions()
        ElseIf ma.mh.WorkStyle >= 40 And ma.mh.WorkStyle <= 59 Then
            ' WorkStyle 40 to 59 covers exactly the twenty special tools A to T.
            ListTokusyuKabeYoso()
        End If

        ' Same one-shot redraw test as at the normal end, so a pending SkipNextToolRedraw is
        ' consumed by whichever path runs first.
        If SkipNextToolRedraw Then
            SkipNextToolRedraw = False
        Else
            GamenSaihyoji()
        End If
        ' Both flags are cleared on this path, and ToolStripStatusLabel1 is set here to ma.ml.ohz
        ' after every tool that jumps here. That is why those cases set only
        ' ToolStripStatusLabel3.
        ma.mh.TansenSakujoChk = False
        ma.mh.EriaSerchChk = False
        Me.ToolStripStatusLabel1.Text = ma.ml.ohz
        main_bord.Focus()
        Cursor.Current = Cursors.Default

    End Sub
End Class
