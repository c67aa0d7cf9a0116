''' <summary>
''' Runs a single dialog that serves six modes chosen by the global FromZokuseiHensyu1 before it
''' opens: 0 moves one point of selected CadData rows, 1 shifts the drawing origin, 2 edits one row
''' of SinData (the row WWorkLine, for the floor in Kaisu), 3 is a five-box adding calculator, and 4
''' and 5 are a two-box ratio calculator. Load sizes the form, places the buttons, shows the right
''' group and fills the boxes from globals. The shared button handler checks the input, writes it
''' back to the globals and closes the form. FormClosing then either re-enables maincad's menus and
''' panels or hands focus back to the parent calculator form. ZokuseiHensyu1FormChk is True from
''' Load to FormClosing, and maincad.Timer2 is stopped for that whole time. KoFormSettei slots 11
''' and 12 carry the last position of modes 1 and 2 from one opening to the next.
''' </summary>
Public Class zokuseihensyu1

    ''' <summary>
    ''' Set to True by 原点ID each time an origin shift is applied; nothing in this form sets it back
    ''' to False.
    ''' </summary>
    Dim GentenCheck As Boolean    '原点移動のコントロールボックス押されたときのチェック
    '------------------------------------------------------------------------------------------------------------------
    'マウス押されたときのチェック
    Private MustSelectAll As Boolean = False
    '------------------------------------------------------------------------------------------------------------------

    Private Sub zokuseihensyu1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' The form sees a key before its controls only when KeyPreview is on, as Load turns it on
        ' for modes 3 to 5; there Enter is turned into Tab so it moves on to the next box.
        If e.KeyChar = ControlChars.Cr Then
            ' Marking the key handled keeps the carriage return out of the focused box; SendKeys
            ' then sends Tab to the form.
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

    End Sub

    ''' <summary>
    ''' Nothing but the code below changes the layout per mode. A FromZokuseiHensyu1 value outside 0
    ''' to 5 matches no branch, so the designer layout shows with only TopMost changed.
    ''' </summary>
    Private Sub zokuseihensyu1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.TopMost = True

        ' This open flag is cleared again on every path through FormClosing.
        ZokuseiHensyu1FormChk = True
        ' The timer stays stopped while the dialog is up. FormClosing restarts it from
        ' JidoHozonChk only in modes 0 to 2, and not when WorkSentakuSyile is 8 with WorkStyle 21
        ' or 22.
        maincad.Timer2.Enabled = False
        ' Mode 0 shows both the base-point group and the offset group, with the base point taken
        ' from wxx1/wyy1.
        If FromZokuseiHensyu1 = 0 Then

            Me.Text = My.Resources.Form各パーツ86
            Me.Width = 271
            Me.Height = 206
            ButtonＯＫ.Left = 172
            ButtonＯＫ.Top = 2
            Buttonキャンセル.Left = 172
            Buttonキャンセル.Top = 35
            Button図示.Left = 172
            Button図示.Top = 60
            Group基準点.Visible = True
            Group移動量.Visible = True

            Group基準点.Left = 8
            Group基準点.Top = 4
            Group移動量.Left = 8
            Group移動量.Top = 91

            ' The OK branch compares CadData endpoints with these same wxx1/wyy1 globals, so they
            ' must not change between Load and OK.
            Text基準Ｘ.Text = wxx1
            Text基準Ｙ.Text = wyy1
            Text移動Ｘ.Text = My.Resources.FormCAD50
            Text移動Ｙ.Text = My.Resources.FormCAD50

        ElseIf FromZokuseiHensyu1 = 1 Then

            ' A stored 0 in slot 11 means no saved position, so the form opens 75 pixels right and
            ' down from maincad. A saved coordinate of exactly 0 is therefore also treated as
            ' unset.
            If KoFormSettei(11, 0) = 0 Then
                Me.Left = maincad.Left + 75

            Else
                Me.Left = KoFormSettei(11, 0)
            End If
            If KoFormSettei(11, 1) = 0 Then
                Me.Top = maincad.Top + 75
            Else
                Me.Top = KoFormSettei(11, 1)
            End If

            Me.Text = My.Resources.StrWindowText98
            Me.Width = 271
            Me.Height = 120
            ' Example: with HyojiGamenW 1920, a saved Left of 1700 and Width 271, the right edge
            ' would be 1971, beyond the screen. Both saved values are then zeroed and the form
            ' goes back to the default offset, even if only one axis was off-screen.
            If HyojiGamenW < (Me.Width + Me.Left) Or _
               HyojiGamenH < (Me.Height + Me.Top) Or _
               Me.Left < 0 Or Me.Top < 0 Then
                KoFormSettei(11, 0) = 0
                Me.Left = maincad.Left + 75

                KoFormSettei(11, 1) = 0
                Me.Top = maincad.Top + 75
            End If

            ButtonＯＫ.Left = 172
            ButtonＯＫ.Top = 2
            Buttonキャンセル.Left = 172
            Buttonキャンセル.Top = 35
            Button図示.Left = 172
            Button図示.Top = 60
            Button図示.Text = My.Resources.StrWindowText99

            Group移動量.Left = 8
            Group移動量.Top = 4
            Group移動量.Visible = True

            ' This leaves the manual-pick flag off at every mode-1 opening; only the Tag 2 button
            ' in the click handler turns it on.
            If GenTenSousaCHK Then
                GenTenSousaCHK = False
            End If

            ' The offset boxes start from GenTenSousaX/Y rather than from a fixed value.
            Text移動Ｘ.Text = GenTenSousaX
            Text移動Ｙ.Text = GenTenSousaY

        ElseIf FromZokuseiHensyu1 = 2 Then
            ' Mode 2 uses its own position slot 12 and a 30-pixel default offset, with the same
            ' fallback and off-screen reset as mode 1.
            If KoFormSettei(12, 0) = 0 Then
                Me.Left = maincad.Left + 30
            Else
                Me.Left = KoFormSettei(12, 0)
            End If
            If KoFormSettei(12, 1) = 0 Then
                Me.Top = maincad.Top + 30
            Else
                Me.Top = KoFormSettei(12, 1)
            End If

            Me.Text = My.Resources.StrWindowText135
            Me.Width = 269
            Me.Height = 395
            If HyojiGamenW < (Me.Width + Me.Left) Or _
               HyojiGamenH < (Me.Height + Me.Top) Or _
               Me.Left < 0 Or Me.Top < 0 Then
                KoFormSettei(12, 0) = 0
                Me.Left = maincad.Left + 30
                KoFormSettei(12, 1) = 0
                Me.Top = maincad.Top + 30
            End If
            ButtonＯＫ.Left = 38        'ＯＫボタンの位置
            ButtonＯＫ.Top = 333
            Buttonキャンセル.Left = 138     'ｷｬﾝｾﾙボタンの位置
            Buttonキャンセル.Top = 333
            ' With the third button hidden, a mode-2 click can only come from OK or Cancel.
            Button図示.Visible = False
            Group耐力壁.Left = 8
            Group耐力壁.Top = 4
            Group耐力壁.Visible = True '--------------------------------------------------------

            '--------------------------------------------------------------
            If Not GaisyuSinChk Then

                ' In this non-diagonal case the boxes come from the floor's own columns of the
                ' row: 5, 12 and 16 for floor 1, and 6, 13 and 17 for floor 2. The OK handler
                ' writes back to the same columns.
                GroupBox6.Enabled = False       '斜め配置時の軸番号のグループを使用不可に設定

                If Kaisu = 1 Then   '壁配置時の軸番号・耐力壁起座標 

                    Text耐力壁通.Text = SinData(WWorkLine, 5)
                    Text耐力壁奥行長.Text = SinData(WWorkLine, 12)
                    Text耐力壁起座標.Text = SinData(WWorkLine, 16)
                    Text斜め軸番号１.Text = ""
                    Text斜め軸番号２.Text = ""
                    '二方向・斜め
                    If SinData(WWorkLine, 14) = 1 Then
                        ' Flag 1 disables GroupBox3 and ticks the checkbox, and flag 0 unticks it.
                        ' Any other value leaves both as designed.
                        GroupBox3.Enabled = False
                    End If
                    If SinData(WWorkLine, 14) = 0 Then
                        Check外周設定.Checked = False
                    End If
                    If SinData(WWorkLine, 14) = 1 Then
                        Check外周設定.Checked = True
                    End If

                ElseIf Kaisu = 2 Then
                    Text耐力壁通.Text = SinData(WWorkLine, 6)
                    Text耐力壁奥行長.Text = SinData(WWorkLine, 13)
                    Text耐力壁起座標.Text = SinData(WWorkLine, 17)
                    Text斜め軸番号１.Text = ""
                    Text斜め軸番号２.Text = ""
                    '二方向・斜め
                    If SinData(WWorkLine, 15) = 1 Then
                        GroupBox3.Enabled = False
                    End If
                    If SinData(WWorkLine, 15) = 0 Then
                        Check外周設定.Checked = False
                    End If
                    If SinData(WWorkLine, 15) = 1 Then
                        Check外周設定.Checked = True
                    End If
                End If

                ' Column 10 equal to 1 disables GroupBox3 for either floor, on top of the
                ' per-floor flag above.
                If SinData(WWorkLine, 10) = 1 Then
                    GroupBox3.Enabled = False
                End If

            Else

                ' In the diagonal case 耐力壁通 is left blank and the two diagonal axis numbers are
                ' loaded from columns 20/21 (floor 1) or 22/23 (floor 2).
                GroupBox3.Enabled = False  '壁配置時の軸番号のグループを使用不可に設定
                Me.Check外周設定.Enabled = False

                If Kaisu = 1 Then
                    Text耐力壁通.Text = ""
                    Text耐力壁奥行長.Text = SinData(WWorkLine, 12)
                    Text耐力壁起座標.Text = SinData(WWorkLine, 16)
                    Text斜め軸番号１.Text = SinData(WWorkLine, 20)
                    Text斜め軸番号２.Text = SinData(WWorkLine, 21)

                ElseIf Kaisu = 2 Then

                    Text耐力壁通.Text = ""
                    Text耐力壁奥行長.Text = SinData(WWorkLine, 13)
                    Text耐力壁起座標.Text = SinData(WWorkLine, 17)
                    Text斜め軸番号１.Text = SinData(WWorkLine, 22)
                    Text斜め軸番号２.Text = SinData(WWorkLine, 23)

                End If

            End If
            '--------------------------------------------------------------

            If SinData(WWorkLine, 0) = 1 Then
                ' Column 0 decides which coordinate is shown and edited: 1 uses column 1, and 2
                ' uses column 2. Any other value leaves the label and box as designed. The OK
                ' handler uses the same split when it checks the length against MaxWidthY2 or
                ' MaxWidthX2.
                Label15.Text = My.Resources.Form各パーツ7

                Text通り芯座標.Text = SinData(WWorkLine, 1)

            ElseIf SinData(WWorkLine, 0) = 2 Then
                Label15.Text = My.Resources.Form各パーツ5

                Text通り芯座標.Text = SinData(WWorkLine, 2)
            End If


        ElseIf FromZokuseiHensyu1 = 3 Then  '計算機呼び出し
            '******************************************
            'キー入力プレビュー
            KeyPreview = True
            '******************************************

            Me.Text = My.Resources.CADspecificationOTHER9
            ' The position comes from zokuseihensyu's bounds, 10 pixels to its right, so that form
            ' decides where this calculator opens.
            Me.Width = 175
            Me.Height = 185
            Me.Left = zokuseihensyu.Left + zokuseihensyu.Width + 10
            Me.Top = zokuseihensyu.Top

            Group計算.Visible = True

            Group計算.Left = 8
            Group計算.Top = 4

            '****************
            Me.TopMost = True
            '****************

        ElseIf FromZokuseiHensyu1 = 4 Then  '火打計算機呼び出し
            '******************************************
            'キー入力プレビュー
            KeyPreview = True
            '******************************************

            Me.Text = My.Resources.CADspecificationOTHER9
            ' Right-aligns the form inside SetugoKekka. Example: with SetugoKekka at Left 100 and
            ' Width 600, Left = 100 + 600 - 285 - 10 = 405.
            Me.Width = 285
            Me.Height = 130
            Me.Left = SetugoKekka.Left + SetugoKekka.Width - Me.Width - 10
            Me.Top = SetugoKekka.Top + 20
            Group火打ち計算.Visible = True

            Group火打ち計算.Left = 8
            Group火打ち計算.Top = 4

            '****************
            Me.TopMost = True
            '****************

        ElseIf FromZokuseiHensyu1 = 5 Then  '火打計算機呼び出し
            '******************************************
            'キー入力プレビュー
            KeyPreview = True
            '******************************************

            Me.Text = My.Resources.CADspecificationOTHER9

            ' Same ratio group as mode 4, but placed beside zokuseihensyu like mode 3, and
            ' FormClosing returns focus there too.
            Me.Width = 285
            Me.Height = 130
            Me.Left = zokuseihensyu.Left + zokuseihensyu.Width + 10
            Me.Top = zokuseihensyu.Top
            Group火打ち計算.Visible = True

            Group火打ち計算.Left = 8
            Group火打ち計算.Top = 4

            '****************
            Me.TopMost = True
            '****************
        End If

    End Sub

    ''' <summary>
    ''' Runs on every close, both the Close() at the end of the button handler and a close from the
    ''' title bar.
    ''' </summary>
    Private Sub zokuseihensyu1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim tyuushutu_bangou2 As String = ""
        ' Modes 3, 4 and 5 return focus to their parent form instead of re-enabling maincad. Timer2
        ' stays disabled for them.
        If FromZokuseiHensyu1 = 3 Or FromZokuseiHensyu1 = 5 Then  '計算機呼び出し
            ' The parent calculator host gets its own open flag set back to True as this one is
            ' cleared.
            ZokuseiHensyu1FormChk = False
            ZokuseiHensyuFormChk = True
            zokuseihensyu.BringToFront()
        ElseIf FromZokuseiHensyu1 = 4 Then  '火打計算機呼び出し
            ZokuseiHensyu1FormChk = False
            SetugoKekkaFormChk = True
            SetugoKekka.BringToFront()
        Else
            ' In this work state nothing on maincad is re-enabled, no position is saved, Timer2
            ' stays stopped and the board is not redrawn.
            If WorkSentakuSyile = 8 And (WorkStyle = 21 Or WorkStyle = 22) Then

            Else

                ' The read-history menu is re-enabled only when KOJIFOLDACount is above 0, so an
                ' empty history stays greyed. DoEvents lets the menus repaint before the panels
                ' come back.
                maincad.ファイルToolStripMenuItem.Enabled = True
                If KOJIFOLDACount > 0 Then
                    maincad.読込履歴ToolStripMenuItem.Enabled = True
                End If
                maincad.編集ToolStripMenuItem.Enabled = True
                maincad.通り芯編集ToolStripMenuItem.Enabled = True
                maincad.表示ToolStripMenuItem.Enabled = True
                maincad.印刷ToolStripMenuItem.Enabled = True
                maincad.環境設定ToolStripMenuItem.Enabled = True
                maincad.ヘルプToolStripMenuItem.Enabled = True
                Application.DoEvents()

                maincad.Panel入力状態.Enabled = True
                maincad.GroupBox1.Enabled = True
                maincad.GroupBox2.Enabled = True
                maincad.ToolStrip1.Enabled = True
                maincad.main_bord.Enabled = True

                If FromZokuseiHensyu1 = 1 And GenTenSousaCHK Then
                End If
                ' Only modes 1 and 2 save their position, into the slots that Load reads. A form
                ' closed with Left or Top at exactly 0 will open at the default offset next time.
                If FromZokuseiHensyu1 = 1 Then
                    KoFormSettei(11, 0) = Me.Left
                    KoFormSettei(11, 1) = Me.Top
                ElseIf FromZokuseiHensyu1 = 2 Then
                    KoFormSettei(12, 0) = Me.Left
                    KoFormSettei(12, 1) = Me.Top
                Else

                End If


                ' Timer2 is restarted only when JidoHozonChk is True.
                If JidoHozonChk = True Then
                    maincad.Timer2.Enabled = True
                Else
                    maincad.Timer2.Enabled = False
                End If

                ' Redraws the main board so that changes made to CadData or SinData by the OK
                ' button become visible.
                maincad.GamenSaihyoji()

            End If

        End If
        ' Cleared on every path, including the calculator modes, so the open flag never outlives
        ' the form.
        ZokuseiHensyu1FormChk = False


    End Sub

    ''' <summary>
    ''' Called only from the mode-1 OK branch when a truncated offset is nonzero, after
    ''' GentenIDOX/GentenIDOY have been set. HozonCHK is raised before the coordinates are moved.
    ''' </summary>
    Private Sub 原点ID()
        HozonCHK = True

        GentenCheck = True   '原点移動の動作のコントロールボックス押されたとき

        '原点の座標データをすべて動かす
        Call GentenIDOALL()

        ' The undo menu becomes available once the origin shift has been applied.
        maincad.前に戻すToolStripMenuItem.Enabled = True
    End Sub
    Private Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text合計.KeyPress, _
        Text耐力壁奥行長.KeyPress, Text耐力壁起座標.KeyPress, Text斜め軸番号１.KeyPress, Text斜め軸番号２.KeyPress, _
        Text耐力壁通.KeyPress, Text基準Ｘ.KeyPress, Text基準Ｙ.KeyPress, Text移動Ｘ.KeyPress, Text移動Ｙ.KeyPress, _
        Text計算1.KeyPress, Text計算2.KeyPress, Text計算3.KeyPress, Text計算4.KeyPress, Text計算5.KeyPress
        ' A character below the first resource bound or above the second is blocked unless it
        ' equals one of the three resource exceptions. Text通り芯座標 is not in the Handles list, so
        ' its input is not filtered.
        If e.KeyChar < My.Resources.FormCAD50 Or e.KeyChar > My.Resources.Form各パーツ30 Then
            If e.KeyChar <> My.Resources.StrTAB13 And _
            e.KeyChar <> My.Resources.StrTAB14 And _
            e.KeyChar <> My.Resources.FormCAD55 Then
                e.Handled = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Branches first on the mode and then on the clicked button's Tag. Every path that does not
    ''' hit an Exit Sub ends in Close, including any button in modes 3 to 5, which have no branch
    ''' here.
    ''' </summary>
    Private Sub ButtonＯＫ_Buttonキャンセル_Button図示_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonＯＫ.Click, Buttonキャンセル.Click, Button図示.Click
        Dim i As Integer
        ' Set to 1 when the typed grid-line coordinate is out of tolerance, which only raises a
        ' warning.
        Dim WWIHou As Integer = 0
        If FromZokuseiHensyu1 = 0 Then
            Select Case sender.Tag
                Case 0
                    ' Scans CadData rows 1 to LineCount with type 5 in column 0 and column 9 equal
                    ' to SentakuKaku3Count. Each endpoint exactly equal to (wxx1, wyy1) moves to
                    ' the base point plus the offset, both read from the boxes. Example: base
                    ' (1000, 2000) with offset (50, -20) gives (1050, 1980). Editing the base
                    ' boxes changes the target but not which endpoints match.
                    For i = 1 To LineCount
                        If CadData(i, 9) = SentakuKaku3Count And CadData(i, 0) = 5 Then
                            If CadData(i, 1) = wxx1 And CadData(i, 2) = wyy1 Then
                                CadData(i, 1) = Val(Text基準Ｘ.Text) + Val(Text移動Ｘ.Text)
                                CadData(i, 2) = Val(Text基準Ｙ.Text) + Val(Text移動Ｙ.Text)
                            End If

                            If CadData(i, 3) = wxx1 And CadData(i, 4) = wyy1 Then
                                CadData(i, 3) = Val(Text基準Ｘ.Text) + Val(Text移動Ｘ.Text)
                                CadData(i, 4) = Val(Text基準Ｙ.Text) + Val(Text移動Ｙ.Text)
                            End If
                        End If

                    Next

                    ' OK, Cancel and the third button each leave their own SankakuChk value (1, 1
                    ' and 2) for maincad to read after the form closes; only OK also clears
                    ' drawFlag.
                    drawFlag = False
                    SankakuChk = 1
                Case 1
                    SankakuChk = 1
                Case 2
                    SankakuChk = 2

            End Select

        ElseIf FromZokuseiHensyu1 = 1 Then

            '「選択種図示」・「取消し」ボタンにより判断する
            If sender.Tag = 1 Then    '取消し
                ' Cancel stops the origin timer and clears GentenIDOChk, then the form closes.
                GentenIDOChk = False
                maincad.Timer1.Enabled = False

            ElseIf sender.Tag = 2 Then '図示処理

                ' The third button only raises the manual flag and sets the status text before
                ' closing. The next mode-1 Load clears the flag again.
                GenTenSousaCHK = True       '原点移動手動・自動のフラッグ
                maincad.ToolStripStatusLabel1.Text = My.Resources.StrLabel52
                maincad.ToolStripStatusLabel2.Text = My.Resources.StrLabel94
            ElseIf sender.Tag = 0 Then

                '実数チェック
                If Math.Abs(CDbl(Val(Text移動Ｘ.Text))) > 15000 _
                   Or Math.Abs(CDbl(Val(Text移動Ｙ.Text))) > 15000 Then
                    ' Either offset beyond ±15000 is rejected and the form stays open. Val reads a
                    ' non-numeric box as 0, which passes.
                    MessageBox.Show(My.Resources.FormCAD38, My.Resources.ShindataSentaku18, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                ' Truncates toward zero to one decimal: 12.37 becomes 123.7, Fix gives 123, so
                ' 12.3 is stored. -12.37 gives -12.3, not -12.4.
                GentenIDOX = Fix(Val(Text移動Ｘ.Text) * 10) / 10
                GentenIDOY = Fix(Val(Text移動Ｙ.Text) * 10) / 10

                ' The question shows the raw box text, not the truncated value, and defaults to
                ' No. Choosing No returns without closing, so the user can correct the offsets.
                If MessageBox.Show(My.Resources.StrZokusei37 & Text移動Ｘ.Text & My.Resources.StrZokusei38 & Text移動Ｙ.Text & My.Resources.StrZokusei39, My.Resources.StrWindownText59, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then

                    Exit Sub

                Else
                    '二つとも０だったら何もない
                    If GentenIDOX = 0 And GentenIDOY = 0 Then

                    Else
                        'タイマー起動(以降)
                        maincad.Timer1.Enabled = True
                        ' Reached only when a truncated offset is nonzero. An entry of (0.05, 0)
                        ' truncates to (0, 0), so nothing moves and the form just closes.
                        maincad.Timer1.Interval = 500  '0.5秒
                        Call 原点ID()
                        GentenIDOChk = True
                    End If

                End If

            End If

        ElseIf FromZokuseiHensyu1 = 2 Then

            ' Cancel writes nothing to SinData and falls through to Close.
            If sender.Tag = 1 Then
                'ｷｬﾝｾﾙ

            ElseIf sender.Tag = 0 Then
                'ＯＫ
                If Kaisu = 1 Then
                    ' The absolute length plus the signed start must not exceed the floor-1
                    ' maximum plus 500. Example: MaxWidthY2(1) 9100, length 4000 and start 5700
                    ' give 9700 > 9600, so the entry is rejected before anything is written.
                    If SinData(WWorkLine, 0) = 1 Then
                        If Math.Abs(CDbl(Val(Text耐力壁奥行長.Text))) + Val(Text耐力壁起座標.Text) > MaxWidthY2(1) + 500 Then
                            MessageBox.Show(My.Resources.ShinFormCAD26, My.Resources.ShindataSentaku18, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                    ElseIf SinData(WWorkLine, 0) = 2 Then
                        If Math.Abs(CDbl(Val(Text耐力壁奥行長.Text))) + Val(Text耐力壁起座標.Text) > MaxWidthX2(1) + 500 Then
                            MessageBox.Show(My.Resources.ShinFormCAD26, My.Resources.ShindataSentaku18, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                    End If
                    '重複チェック
                    If SinData(WWorkLine, 9) = Val(Text耐力壁通.Text) Then
                        ' Rejected when the typed axis equals column 9 of the same row. This runs
                        ' before any write, so the row stays untouched. Val reads a blank box as
                        ' 0, so in the diagonal case a blank 耐力壁通 is written as 0, or rejected
                        ' when column 9 is 0.
                        MessageBox.Show(My.Resources.ShinFormCAD27, My.Resources.ShindataSentaku18, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    Else
                        SinData(WWorkLine, 5) = Val(Text耐力壁通.Text)
                    End If
                    ' The length is stored as a magnitude, so a typed -4000 is saved as 4000; the
                    ' start keeps its sign.
                    SinData(WWorkLine, 12) = Math.Abs(CDbl(Val(Text耐力壁奥行長.Text)))
                    SinData(WWorkLine, 16) = Val(Text耐力壁起座標.Text)

                    '耐力壁芯線座標
                    WWIHou = 0
                    If SinData(WWorkLine, 0) = 1 Then
                        ' The coordinate is accepted only within ±100 of the current value, and
                        ' both ends are set. With the current value at 3000, typing 3080 is stored
                        ' in columns 1 and 3, while 3150 sets WWIHou and leaves them unchanged.
                        If SinData(WWorkLine, 1) - 100 <= Val(Text通り芯座標.Text) And SinData(WWorkLine, 1) + 100 >= Val(Text通り芯座標.Text) Then
                            SinData(WWorkLine, 1) = Val(Text通り芯座標.Text)
                            SinData(WWorkLine, 3) = Val(Text通り芯座標.Text)
                            '追加---------------------------------
                            TorisinHenNO = WWorkLine

                            ' TorisinHenNO carries the row into the check and is read back
                            ' afterwards: 200 stores 2 in column 7, and any other value stores 9.
                            Call Ippan_TorisinChk()

                            If TorisinHenNO = 200 Then
                                SinData(WWorkLine, 7) = 2

                            Else
                                SinData(WWorkLine, 7) = 9
                            End If
                            '-------------------------------------

                        Else
                            WWIHou = 1
                        End If
                    ElseIf SinData(WWorkLine, 0) = 2 Then
                        ' The same ±100 rule for column-0 type 2, on columns 2 and 4.
                        If SinData(WWorkLine, 2) - 100 <= Val(Text通り芯座標.Text) And SinData(WWorkLine, 2) + 100 >= Val(Text通り芯座標.Text) Then
                            SinData(WWorkLine, 2) = Val(Text通り芯座標.Text)
                            SinData(WWorkLine, 4) = Val(Text通り芯座標.Text)
                            '追加---------------------------------
                            TorisinHenNO = WWorkLine

                            Call Ippan_TorisinChk()

                            If TorisinHenNO = 200 Then
                                SinData(WWorkLine, 7) = 2
                            Else
                                SinData(WWorkLine, 7) = 9
                            End If
                            '-------------------------------------
                        Else
                            WWIHou = 1
                        End If
                    End If

                    ' This is only a warning. The columns already written above stay changed, and
                    ' the form still closes.
                    If WWIHou = 1 Then
                        MessageBox.Show(My.Resources.ShinFormCAD28, My.Resources.ShindataSentaku18, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If

                    ' Column 14 is the same floor-1 flag that Load uses to tick the box and
                    ' disable GroupBox3.
                    If Check外周設定.Checked Then
                        SinData(WWorkLine, 14) = 1
                    Else
                        SinData(WWorkLine, 14) = 0
                    End If

                    ' A diagonal number is stored only if it is within NanameSinData's first bound
                    ' and its type there is 4 (for column-0 type 1) or 3 (for type 2). Otherwise 0
                    ' is stored, with an information message when the typed number was positive.
                    If GaisyuSinChk = True Then
                        If SinData(WWorkLine, 0) = 1 AndAlso Val(Text斜め軸番号１.Text) <= NanameSinData.GetUpperBound(0) AndAlso NanameSinData(Val(Text斜め軸番号１.Text), 0) = 4 Then
                            SinData(WWorkLine, 20) = Val(Text斜め軸番号１.Text)
                        ElseIf SinData(WWorkLine, 0) = 2 AndAlso Val(Text斜め軸番号１.Text) <= NanameSinData.GetUpperBound(0) AndAlso NanameSinData(Val(Text斜め軸番号１.Text), 0) = 3 Then
                            SinData(WWorkLine, 20) = Val(Text斜め軸番号１.Text)
                        Else
                            If Val(Text斜め軸番号１.Text) > 0 Then
                                MessageBox.Show(My.Resources.ShinFormCAD38 & _
                                    CStr(Val(Text斜め軸番号１.Text)) & My.Resources.ShinFormCAD39, My.Resources.ShinFormCAD40, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                            SinData(WWorkLine, 20) = 0
                        End If
                        '-----------------------------------------------------------------------------------
                        If SinData(WWorkLine, 0) = 1 AndAlso Val(Text斜め軸番号２.Text) <= NanameSinData.GetUpperBound(0) AndAlso NanameSinData(Val(Text斜め軸番号２.Text), 0) = 4 Then
                            SinData(WWorkLine, 21) = Val(Text斜め軸番号２.Text)
                        ElseIf SinData(WWorkLine, 0) = 2 AndAlso Val(Text斜め軸番号２.Text) <= NanameSinData.GetUpperBound(0) AndAlso NanameSinData(Val(Text斜め軸番号２.Text), 0) = 3 Then
                            SinData(WWorkLine, 21) = Val(Text斜め軸番号２.Text)
                        Else
                            If Val(Text斜め軸番号２.Text) > 0 Then
                                MessageBox.Show(My.Resources.ShinFormCAD38 & _
                                    CStr(Val(Text斜め軸番号２.Text)) & My.Resources.ShinFormCAD39, My.Resources.ShinFormCAD40, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                            SinData(WWorkLine, 21) = 0
                        End If
                    End If
                ElseIf Kaisu = 2 Then

                    If SinData(WWorkLine, 0) = 1 Then
                        ' The floor-2 branch mirrors floor 1 with columns 6, 13, 15, 17 and 22/23.
                        ' It never reads Text通り芯座標, so a coordinate typed on floor 2 is not saved.
                        If Math.Abs(CDbl(Val(Text耐力壁奥行長.Text))) + Val(Text耐力壁起座標.Text) > MaxWidthY2(2) + 500 Then
                            MessageBox.Show(My.Resources.ShinFormCAD26, My.Resources.ShindataSentaku18, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                    ElseIf SinData(WWorkLine, 0) = 2 Then
                        If Math.Abs(CDbl(Val(Text耐力壁奥行長.Text))) + Val(Text耐力壁起座標.Text) > MaxWidthX2(2) + 500 Then
                            MessageBox.Show(My.Resources.ShinFormCAD26, My.Resources.ShindataSentaku18, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                    End If
                    '重複チェック
                    If SinData(WWorkLine, 9) = Val(Text耐力壁通.Text) Then
                        MessageBox.Show(My.Resources.ShinFormCAD27, My.Resources.ShindataSentaku18, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    Else
                        SinData(WWorkLine, 6) = Val(Text耐力壁通.Text)

                    End If

                    SinData(WWorkLine, 13) = Math.Abs(CDbl(Val(Text耐力壁奥行長.Text)))
                    SinData(WWorkLine, 17) = Val(Text耐力壁起座標.Text)

                    '-----------------------------------------------------------------------
                    If Check外周設定.Checked Then
                        SinData(WWorkLine, 15) = 1
                    Else
                        SinData(WWorkLine, 15) = 0
                    End If

                    If GaisyuSinChk = True Then
                        '-----------------------------------------------------------------------
                        If SinData(WWorkLine, 0) = 1 AndAlso Val(Text斜め軸番号１.Text) <= NanameSinData.GetUpperBound(0) AndAlso NanameSinData(Val(Text斜め軸番号１.Text), 0) = 4 Then
                            SinData(WWorkLine, 22) = Val(Text斜め軸番号１.Text)
                        ElseIf SinData(WWorkLine, 0) = 2 AndAlso Val(Text斜め軸番号１.Text) <= NanameSinData.GetUpperBound(0) AndAlso NanameSinData(Val(Text斜め軸番号１.Text), 0) = 3 Then
                            SinData(WWorkLine, 22) = Val(Text斜め軸番号１.Text)
                        Else
                            If Val(Text斜め軸番号１.Text) > 0 Then
                                MessageBox.Show(My.Resources.ShinFormCAD38 & _
                                    CStr(Val(Text斜め軸番号１.Text)) & My.Resources.ShinFormCAD39, My.Resources.ShinFormCAD40, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                            SinData(WWorkLine, 22) = 0
                        End If
                        '-----------------------------------------------------------------------
                        If SinData(WWorkLine, 0) = 1 AndAlso Val(Text斜め軸番号２.Text) <= NanameSinData.GetUpperBound(0) AndAlso NanameSinData(Val(Text斜め軸番号２.Text), 0) = 4 Then
                            SinData(WWorkLine, 23) = Val(Text斜め軸番号２.Text)
                        ElseIf SinData(WWorkLine, 0) = 2 AndAlso Val(Text斜め軸番号２.Text) <= NanameSinData.GetUpperBound(0) AndAlso NanameSinData(Val(Text斜め軸番号２.Text), 0) = 3 Then
                            SinData(WWorkLine, 23) = Val(Text斜め軸番号２.Text)
                        Else
                            If Val(Text斜め軸番号２.Text) > 0 Then
                                MessageBox.Show(My.Resources.ShinFormCAD38 & _
                                    CStr(Val(Text斜め軸番号２.Text)) & My.Resources.ShinFormCAD39, My.Resources.ShinFormCAD40, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                            SinData(WWorkLine, 23) = 0
                        End If
                    End If
                End If

            End If


        End If
        ' DoEvents lets pending paints finish before Close triggers FormClosing and the maincad
        ' redraw.
        System.Windows.Forms.Application.DoEvents()
        Close()

    End Sub

    ''' <summary>
    ''' Each box's Tag (1 to 10 and 21 to 26) picks which box gets its text selected. A box with a
    ''' missing or duplicate Tag selects nothing or the wrong box.
    ''' </summary>
    Private Sub テキスト選択処理(ByVal msender As Object, ByVal e As EventArgs) Handles Text通り芯座標.Enter, Text合計.Enter, _
                                                                            Text耐力壁奥行長.Enter, Text耐力壁起座標.Enter, _
                                                                            Text斜め軸番号１.Enter, Text斜め軸番号２.Enter, _
                                                                            Text耐力壁通.Enter, Text基準Ｘ.Enter, Text基準Ｙ.Enter, _
                                                                            Text移動Ｘ.Enter, Text移動Ｙ.Enter, _
                                                                            Text計算1.Enter, Text計算2.Enter, _
                                                                            Text計算3.Enter, Text計算4.Enter, Text計算5.Enter
        If msender.Tag = 1 Then
            '基準X
            Text基準Ｘ.SelectAll()
        ElseIf msender.Tag = 2 Then
            '基準Y
            Text基準Ｙ.SelectAll()
        ElseIf msender.Tag = 3 Then
            '移動X
            Text移動Ｘ.SelectAll()
        ElseIf msender.Tag = 4 Then
            '移動Y
            Text移動Ｙ.SelectAll()
        ElseIf msender.Tag = 5 Then
            '耐力壁通
            Text耐力壁通.SelectAll()
        ElseIf msender.Tag = 6 Then
            '耐力壁奥行長
            Text耐力壁奥行長.SelectAll()
        ElseIf msender.Tag = 7 Then
            Text耐力壁起座標.SelectAll()
        ElseIf msender.Tag = 8 Then
            Text斜め軸番号１.SelectAll()
        ElseIf msender.Tag = 9 Then
            Text斜め軸番号２.SelectAll()
        ElseIf msender.Tag = 10 Then
            '通り芯座標
            Text通り芯座標.SelectAll()
        ElseIf msender.Tag = 21 Then
            Text計算1.SelectAll()
        ElseIf msender.Tag = 22 Then
            Text計算2.SelectAll()
        ElseIf msender.Tag = 23 Then
            Text計算3.SelectAll()
        ElseIf msender.Tag = 24 Then
            Text計算4.SelectAll()
        ElseIf msender.Tag = 25 Then
            Text計算5.SelectAll()
        ElseIf msender.Tag = 26 Then
            Text合計.SelectAll()
        End If

        ' When focus arrives by a mouse click, the click that follows would place the caret and
        ' undo the selection. The flag asks MouseDown to select everything once more.
        If Control.MouseButtons <> Windows.Forms.MouseButtons.None Then
            MustSelectAll = True
        End If

    End Sub

    Private Sub テキスト選択_MouseDown(ByVal msender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Text通り芯座標.MouseDown, Text合計.MouseDown, Text耐力壁奥行長.MouseDown, _
                                                                             Text耐力壁起座標.MouseDown, Text斜め軸番号１.MouseDown, Text斜め軸番号２.MouseDown, _
                                                                             Text耐力壁通.MouseDown, Text基準Ｘ.MouseDown, Text基準Ｙ.MouseDown, Text移動Ｘ.MouseDown, Text移動Ｙ.MouseDown, _
                                                                             Text計算1.MouseDown, Text計算2.MouseDown, Text計算3.MouseDown, Text計算4.MouseDown, Text計算5.MouseDown
        ' The flag is used up by one MouseDown, so later clicks in a box that already has focus
        ' place the caret as usual.
        If MustSelectAll = True Then

            If msender.Tag = 1 Then
                '基準X
                Text基準Ｘ.SelectAll()
            ElseIf msender.Tag = 2 Then
                '基準Y
                Text基準Ｙ.SelectAll()
            ElseIf msender.Tag = 3 Then
                '移動X
                Text移動Ｘ.SelectAll()
            ElseIf msender.Tag = 4 Then
                '移動Y
                Text移動Ｙ.SelectAll()
            ElseIf msender.Tag = 5 Then
                '耐力壁通
                Text耐力壁通.SelectAll()
            ElseIf msender.Tag = 6 Then
                '耐力壁奥行長
                Text耐力壁奥行長.SelectAll()
            ElseIf msender.Tag = 7 Then
                Text耐力壁起座標.SelectAll()
            ElseIf msender.Tag = 8 Then
                Text斜め軸番号１.SelectAll()
            ElseIf msender.Tag = 9 Then
                Text斜め軸番号２.SelectAll()
            ElseIf msender.Tag = 10 Then
                '通り芯座標
                Text通り芯座標.SelectAll()
            ElseIf msender.Tag = 21 Then
                Text計算1.SelectAll()
            ElseIf msender.Tag = 22 Then
                Text計算2.SelectAll()
            ElseIf msender.Tag = 23 Then
                Text計算3.SelectAll()
            ElseIf msender.Tag = 24 Then
                Text計算4.SelectAll()
            ElseIf msender.Tag = 25 Then
                Text計算5.SelectAll()
            ElseIf msender.Tag = 26 Then
                Text合計.SelectAll()
            End If
            MustSelectAll = False
        End If
    End Sub

    ''' <summary>
    ''' Recomputed on every change in any of the five boxes. Val reads a blank box as 0: 12, 3.5 and
    ''' a blank give 15.5.
    ''' </summary>
    Private Sub txt_計算機_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text計算5.TextChanged, Text計算4.TextChanged, _
                                                                  Text計算3.TextChanged, Text計算2.TextChanged, Text計算1.TextChanged


        Text合計.Text = CStr(Val(Text計算1.Text) + Val(Text計算2.Text) + Val(Text計算3.Text) + Val(Text計算4.Text) + Val(Text計算5.Text))

        ' A sum of exactly 0 is shown as a blank total rather than "0".
        If Val(Text合計.Text) = 0 Then
            Text合計.Text = ""
        End If

    End Sub
    '-----------------------------------------------------------------------------------------------
    '計算機クリア処理
    '-----------------------------------------------------------------------------------------------
    Private Sub Buttonクリア_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonクリア.Click
        ' Each cleared box raises TextChanged, so the total goes blank by itself once all five are
        ' empty.
        Text計算1.Text = ""
        Text計算2.Text = ""
        Text計算3.Text = ""
        Text計算4.Text = ""
        Text計算5.Text = ""

    End Sub
    '-----------------------------------------------------------------------------------------------
    '火打計算機のテキストボックスはすべて0〜9の半角数字
    '-----------------------------------------------------------------------------------------------

    Private Sub Text火打計算1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text火打計算1.KeyPress, Text火打計算2.KeyPress, Text火打計算3.KeyPress
        ' The same range check as TextBox_KeyPress, but with only two exception characters.
        If e.KeyChar < My.Resources.FormCAD50 Or e.KeyChar > My.Resources.Form各パーツ30 Then
            If e.KeyChar <> My.Resources.StrTAB13 And _
            e.KeyChar <> My.Resources.StrTAB14 Then
                e.Handled = True
            End If


        End If    '数字入力確認チェック操作--------------------------------------------------------------
        '0〜9

    End Sub


    Private Sub Text火打計算1_Text火打計算2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text火打計算1.TextChanged, Text火打計算2.TextChanged
        ' Computes 1 ÷ 2, truncated to two decimals: 7 and 3 give Fix(700 / 3) = 233, which
        ' becomes 2.33 before formatting. A divisor of 0 or blank clears both boxes, so a divisor
        ' typed starting with 0 is wiped at once.
        If Val(Text火打計算2.Text) > 0 Then
            Text火打計算3.Text = Format(Fix((Val(Text火打計算1.Text) * 100) / Val(Text火打計算2.Text)) / 100, My.Resources.StrFormatS10)
        Else
            Text火打計算2.Text = ""
            Text火打計算3.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Box 1 is cleared first while box 2 still holds its value, so the result briefly
    ''' recalculates. Clearing box 2 then blanks the result through the else branch.
    ''' </summary>
    Private Sub Button火打クリア_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button火打クリア.Click
        Text火打計算1.Text = ""
        Text火打計算2.Text = ""
        Text火打計算3.Text = ""

    End Sub
End Class
