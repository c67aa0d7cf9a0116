' Switches the main drawing form between its overview, storey plans, roof plan, results and
' frame-table views, and runs the floor-area and wall-amount calculation behind the results view.
' One toolbar handler serves every view button. Its first Select Case does the entry work for the
' chosen view: setting the current storey, checking that frame axes exist, or running the
' calculation chain, and it may refuse the view with Exit Sub. A second Select Case then lays out
' the controls shared by storeys 1 to 3 and by the three frame tables. In the calculation chain,
' CalcYukaMensekiPerStorey must run before CalcTairyokuKabeRyo, because the eccentricity figures
' read the floor centres and extents it leaves in the shared mh fields. RebuildJusokuMenseki and
' BuildSeinoYukaRows rebuild their tables from scratch each time they run.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports ma
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set to 1, 2 or 3 when the X, Y or diagonal frame table is entered, and back to 0 on entering
    ''' storey 1 or 2. The roof and storey-3 entries leave it unchanged, so after them it still
    ''' names whatever view set it last.
    ''' </summary>
    Private LastTableView As Integer
    Private SavedSnapStatusText As String
    ''' <summary>
    ''' While this is above 0 the view handler returns before touching any control, so no view
    ''' switch takes place and the checked button stays as it was.
    ''' </summary>
    Private jiPH As Single

    ''' <summary>
    ''' Takes the restore point for the storey being entered: undo goes back no further than the
    ''' rows that exist now, so its buttons start disabled.
    ''' </summary>
    Private Sub 床データ復元取得()
        ' Storeys 1 and 2 call this on entry. The common floor-plan part later sets WorkLineCount
        ' from LineCount again, after tnl has run, so both points leave the same limit.
        mh.WorkLineCount = mh.LineCount
        戻るToolStripMenuItem.Enabled = False
        ToolStrip戻る.Enabled = False
    End Sub

    ''' <summary>
    ''' Handles all nine view buttons. The view is chosen by the sender's property named by kff(),
    ''' read late-bound through CallByName and compared as a number. The second Select Case covers
    ''' only 16 to 18 and 20 to 22, so the overview (15), roof (25) and results (19) cases must
    ''' finish their own set-up. Refusal paths that check the previous button again do so because
    ''' all nine buttons are cleared at the start.
    ''' </summary>
    Private Sub ToolStrip概要_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStrip概要.Click, ToolStrip１階.Click, ToolStrip２階.Click, ToolStrip３階.Click, ToolStripＲ階.Click, ToolStrip計算結果.Click, ToolStripＸ方向軸組.Click, ToolStripＹ方向軸組.Click, ToolStrip斜め軸組.Click
        ' Returning here, before the buttons are cleared, keeps the current view and its checked
        ' button exactly as they were.
        If jiPH > 0 Then Exit Sub
        Dim index As Integer
        Dim Msg1 As String = ""
        Dim 特殊壁有無
        ' Every view button is unchecked and given its first image. The chosen case then checks
        ' one button and swaps in its second image (KRf3 for the roof), so exactly one button
        ' looks active after a normal entry.
        ToolStrip概要.Checked = False
        ToolStrip１階.Checked = False
        ToolStrip２階.Checked = False
        ToolStrip３階.Checked = False
        ToolStripＲ階.Checked = False
        ToolStrip計算結果.Checked = False
        ToolStripＸ方向軸組.Checked = False
        ToolStripＹ方向軸組.Checked = False
        ToolStrip斜め軸組.Checked = False

        ToolStrip概要.Image = My.Resources.Settei1
        ToolStrip１階.Image = My.Resources.K1f1
        ToolStrip２階.Image = My.Resources.K2f1
        ToolStrip３階.Image = My.Resources.K3f1
        ToolStripＲ階.Image = My.Resources.KRf1
        ToolStrip計算結果.Image = My.Resources.keisan01
        ToolStripＸ方向軸組.Image = My.Resources.Xjiku1
        ToolStripＹ方向軸組.Image = My.Resources.Yjiku1
        ToolStrip斜め軸組.Image = My.Resources.Njiku1
        '参考変更対応で追加++++++++++++++++
        RadioButton床入力.Enabled = True
        RadioButton壁入力.Enabled = True
        RadioButton柱入力.Enabled = True
        RadioButton梁入力.Enabled = True
        RadioButton小屋裏物置.Enabled = True
        RadioButton部屋線消去.Enabled = True
        RadioButton通り芯入力.Enabled = True
        RadioButton床面積入力.Enabled = True
        ' With Radio計算方法11 checked, the load and wall-length line modes are on and the area line
        ' depends on 建物重量選択Chk. With any other method these modes, floor stiffness and wall lines
        ' are all off, and the roof button is disabled too.
        If Radio計算方法11.Checked Then
            RadioButton負担.Enabled = True 'PNL対応で追加
            RadioButton壁長ライン.Enabled = True 'PNL対応で追加   2016-04-04
            ' Either grade above 1 is enough when the 軸組 radio is checked. For example,
            ' TaiSinTokyu 2 with TaiHuTokyu 1 enables floor stiffness and wall lines. If the test
            ' fails, these two radios keep whatever state they had.
            If Radio軸組工法.Checked And (mh.TaiSinTokyu > 1 Or mh.TaiHuTokyu > 1) Then
                RadioButton床剛性.Enabled = True   'PNL対応で追加   2016-04-04
                RadioButton耐力壁線.Enabled = True
            End If
            '重量なしを選んで四分割でも面積を選択出来る様にする
            If mh.建物重量選択Chk = True Then
                RadioButton面積ライン.Enabled = True   '重量なしを選んで面積ラインを選択出来る様にする   2016-04-04
            Else
                ToolStripＲ階.Enabled = False
                RadioButton面積ライン.Enabled = False   '重量なしを選んで面積ラインを選択出来る様にする   2016-04-04
            End If
        Else '★参考変更対応で追加
            RadioButton負担.Enabled = False
            RadioButton面積ライン.Enabled = False '計算方法2一段WPで追加   2016-04-04
            RadioButton壁長ライン.Enabled = False 'PNL対応で追加   2016-04-04
            RadioButton床剛性.Enabled = False       '★
            RadioButton耐力壁線.Enabled = False     '★
            '参考変更対応で追加┗
            ToolStripＲ階.Enabled = False '計算方法2一段WPで追加
        End If
        '参考変更対応で追加++++++┗
        RadioButton準耐力壁.Enabled = True

        ベタ基礎ToolStripMenuItem.Enabled = False

        '前のポイント座標記録処理
        mh.stuvwxy = mh.HozonCHK
        ' Together with the line above, six fields receive the current HozonCHK value. The results
        ' entry compares each of them with HozonCHK at a different point of its checks and stops
        ' the calculation at the first one that no longer matches.
        mh.stuuwxy = mh.HozonCHK
        mh.stuvvxy = mh.HozonCHK
        mh.stuvxxy = mh.HozonCHK
        mh.sttvwxy = mh.HozonCHK
        mh.stuwwxy = mh.HozonCHK

        ' First stage. Value 18 has no entry work of its own and relies wholly on the common
        ' floor-plan part below. Values 15, 19 and 25 are finished entirely inside this Select
        ' Case.
        Select Case CallByName(sender, kff(), CallType.Get)
            Case 15 ' 2011/10/27
                '概略入力に入った時の処理
                If mh.DXF_HyojiChk = True And ritumen_bord.Visible = True Then
                    ' With the DXF overlay showing on ritumen_bord, the input mode is moved to 床入力
                    ' by way of 梁入力 and the overlay flag is cleared, so the next plan view opens
                    ' without it.
                    RadioButton梁入力.Checked = True
                    RadioButton床入力.Checked = True
                    mh.DXF_HyojiChk = False
                End If

                ' iij is reset so that the weight message in the common floor-plan part can appear
                ' again. That part shows the message only while iij is 0, then sets it to 1.
                iil = 0 '床入力で1階２階の壁I量を計算するようにフラグを作る
                iij = 0  '従来の重量メッセージを出さないためのフラグ

                ' The storey entries set Sankozu to 100 just before showing SankozuSansyo. Here,
                ' and in the results and frame-table entries, the form is closed only when Sankozu
                ' is 100 and SankoFormChk is true.
                If mh.Sankozu = 100 And mh.SankoFormChk = True Then
                    SankozuSansyo.Close()
                End If
                iro = False
                ' Sets the undo limit to the current row count, as 床データ復元取得 does, but leaves the
                ' undo buttons as they are.
                mh.WorkLineCount = mh.LineCount
                Panel床選択.Visible = False '参考移動床入力から消去するため変更
                直下壁柱ToolStripMenuItem.Checked = False '念のために追加
                Button接合金物一覧.Visible = False
                ToolStrip概要.Checked = True
                ToolStrip概要.Image = My.Resources.Settei2
                mh.JikuHyoji = 4
                TabControl1.SelectedTab = TabPage1
                ' The slab-foundation menu item is offered only with KeisanHoho 11 and the 布基礎
                ' estimate box unchecked. Every other view has it disabled by the reset near the
                ' start of the handler.
                If mh.KeisanHoho = 11 Then
                    If Check布基礎概算.Checked = False Then
                        ベタ基礎ToolStripMenuItem.Enabled = True
                    Else
                        ベタ基礎ToolStripMenuItem.Enabled = False
                    End If
                Else
                    ベタ基礎ToolStripMenuItem.Enabled = False
                End If
                ' The overview shows only TabControl1 on TabPage1. Every drawing board and
                ' floating panel is hidden and the input panels are disabled, with DoEvents
                ' between the batches so pending paint messages are handled before the next group
                ' changes.
                ListBox8.Visible = False '特殊壁一覧非表示
                Group壁種類.Visible = False   '通常壁選択パネルを消す
                Group壁仕様.Visible = False '壁仕様パネルを消す
                GroupBox1.Visible = False
                Me.GroupBox2.Visible = False
                Panel座標面積.Visible = False '表示モード変更
                main_bord.Visible = False '表示モード変更
                Panel計測.Visible = False '表示モード変更
                Group特壁倍率.Visible = False '表示モード変更
                Group特筋かい.Visible = False '表示モード変更
                Group小屋太陽Ｐ.Visible = False
                sub_bord.Visible = False '表示モード変更
                ritumen_bord.Visible = False '表示モード変更
                ShigutiMainBord.Visible = False
                Application.DoEvents()

                Panel入力状態.Enabled = False
                Panelグリッド分割.Enabled = False
                Panel上下階枠.Enabled = False
                Application.DoEvents()

                GroupBox3.Visible = False
                Me.TabControl1.Visible = True
                StatusStrip1.Visible = False
                List室名一覧.Visible = False
                Panel筋かい表.Visible = False  '200603
                Panel属性移動.Visible = False '200603
                ' Results, the frame tables, print, zoom and pan are switched off, and saving is
                ' switched back on a few lines below. The storey buttons 1 to 3 are not touched
                ' here, so they stay usable to leave the overview.
                ToolStrip計算結果.Enabled = False
                ToolStripＸ方向軸組.Enabled = False
                ToolStripＹ方向軸組.Enabled = False
                ToolStrip斜め軸組.Enabled = False
                ToolStrip保存.Enabled = False
                ToolStrip印刷.Enabled = False
                ToolStrip再表示.Enabled = False
                ToolStrip戻る.Enabled = False
                ToolStrip標準.Enabled = False
                ToolStrip拡大１.Enabled = False
                ToolStrip縮小.Enabled = False
                ToolStrip拡大２.Enabled = False
                ToolStrip上移動.Enabled = False
                ToolStrip下移動.Enabled = False
                ToolStrip左移動.Enabled = False
                ToolStrip右移動.Enabled = False

                バックＤＡＴＡ読込ToolStripMenuItem.Enabled = False '200603
                接合金物再計算ToolStripMenuItem.Enabled = False '200603
                壁重複整理ToolStripMenuItem.Enabled = False '200603
                部屋整理ToolStripMenuItem.Enabled = False '200603

                ToolStrip保存.Enabled = True '200603
                上書き保存ToolStripMenuItem.Enabled = True '200603
                名前を付けて保存ToolStripMenuItem.Enabled = True '200603
                ＤＸＦ出力ToolStripMenuItem.Enabled = False '200603
                倒壊解析用ToolStripMenuItem.Enabled = False '200603
                読込バックデータ保存ToolStripMenuItem.Enabled = False '200603
                読込バックデータ破棄ToolStripMenuItem.Enabled = False '200603
                編集ToolStripMenuItem.Enabled = False '200603
                通り芯編集ToolStripMenuItem.Enabled = False '200603
                表示ToolStripMenuItem.Enabled = False '200603
                印刷ToolStripMenuItem.Enabled = False '200603
                Panel分割梁編集.Visible = False '200603
                Panel梁種類.Visible = False '200603

                mh.DXF_HyojiChk = False

                '2行追加
                If ToolStripStatusLabel2.Text = ml.piq() Then
                    '分割入力中の状態は消さない
                Else
                    ' Reached only when status label 2 does not show ml.piq(), the text the
                    ' frame-table entry writes there. While that text is still shown, the status
                    ' texts saved in ikn, iko and ikp are kept so the next floor plan can put them
                    ' back.
                    ikn = ""
                    iko = ""
                    ikp = ""
                End If
                '参考移動・複写しか選択できないようにする
                If RadioButton特殊壁.Checked = True Then RadioButton選択.Checked = True
                If RadioButton準耐力壁.Checked = True Then RadioButton選択.Checked = True

                ' iqc is raised when the axis-input mode had its origin group open. The next
                ' storey or roof entry then shows Group原点 again and lowers iqc, so the group comes
                ' back once.
                If RadioButton通り芯入力.Checked = True And Group原点.Visible = True Then
                    iqc = True '天井高入力後、桁行間隔入力後にコントロール開放する
                End If
                Group原点.Visible = False '20121017追加
            Case 16 '' 2011/10/27
                '伏図図面に入った時の処理

                If mh.DXF_HyojiChk = True Then
                    ritumen_bord.Visible = False
                    RadioButton梁入力.Checked = True
                    RadioButton床入力.Checked = True
                End If
                直下壁柱ToolStripMenuItem.Checked = False '念のために追加
                ' ioj stays True while the storey view is being built. The common floor-plan part
                ' sets it back to False just before the board is redrawn.
                ioj = True
                mh.Kaisu = 1
                Call 床データ復元取得()

                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                '進行状況表示を追加する
                ToolStrip１階.Checked = True
                ToolStrip１階.Image = My.Resources.K1f2
                mh.JikuHyoji = 0
                LastTableView = 0
                mh.Kaisu = 1

                ' On storey 1 the lower-storey radio is enabled only with WorkSentakuSyile 20,
                ' which enables both radios. The upper-storey radio is enabled in every mode.
                If mh.WorkSentakuSyile = 20 Then
                    RadioButton下階.Enabled = True
                    RadioButton上階.Enabled = True
                Else
                    RadioButton下階.Enabled = False
                    RadioButton上階.Enabled = True
                End If

                ' In line mode 12, storey 1 offers only the floor-area line and checks it. Storey
                ' 2 enables all four line kinds and also checks the floor-area line.
                If mh.WorkSentakuSyile = 12 Then
                    RadioButton床面積ライン.Enabled = True
                    RadioButton屋根ライン.Enabled = False
                    RadioButton小屋裏ライン.Enabled = False
                    RadioButtonバルライン.Enabled = False
                    RadioButton床面積ライン.Checked = True
                End If
                If mh.WorkSentakuSyile = 13 And Check布基礎概算.Checked = True Then
                    Group小屋太陽Ｐ.Visible = True '表示モード変更
                End If
                '複写追加
                If mh.Kaidate = 0 Then
                    全床壁柱上階複写ToolStripMenuItem.Enabled = False
                Else
                    全床壁柱上階複写ToolStripMenuItem.Enabled = True
                End If

                ' With WorkSentakuSyile 11, WorkStyle 31 and the reference form not open, the
                ' drawing is searched for a type-13 row on this storey. The first hit jumps to
                ' label 221 and skips the question. An empty drawing is not searched and asks
                ' nothing.
                If mh.WorkSentakuSyile = 11 And mh.WorkStyle = 31 Then  '金物参考図ボタン//201204変更
                    If mh.SankoFormChk = True Then
                    ElseIf mh.LineCount <> 0 Then
                        For index = 1 To mh.LineCount
                            If mh.CadData(index, 0) = 13 And mh.CadData(index, 8) = mh.Kaisu Then
                                GoTo 221
                            End If
                        Next
                        ' pir() and kfm() give the question and its title. On Yes, Sankozu is set
                        ' to 100 before the form is shown, which is the value the other entries
                        ' test before closing it.
                        Dim result As DialogResult = MessageBox.Show(pir(), kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        If result = DialogResult.Yes Then '「はい」が選択された時
                            If mh.SankoFormChk = False Then '2014/03少し前の所
                                mh.Sankozu = 100
                                SankozuSansyo.Show()
                            End If
                        End If
221:
                    End If
                End If
            Case 17 '' 2011/10/27
                '２階伏図図面に入った時の処理

                If mh.DXF_HyojiChk = True Then
                    ritumen_bord.Visible = False
                    RadioButton梁入力.Checked = True
                    RadioButton床入力.Checked = True
                End If
                mh.Kaisu = 2

                Call 床データ復元取得()

                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                '２階伏図図面に入った時の処理
                '進行状況表示を追加する
                ToolStrip２階.Checked = True
                ToolStrip２階.Image = My.Resources.K2f2
                mh.JikuHyoji = 0
                LastTableView = 0
                mh.Kaisu = 2

                ' Storey 2 always enables the lower-storey radio. The upper one follows Kaidate:
                ' on for 2, off for 1. Any other Kaidate leaves it as it was, unless
                ' WorkSentakuSyile 20 turns both on.
                RadioButton下階.Enabled = True
                If mh.WorkSentakuSyile = 20 Then
                    RadioButton下階.Enabled = True
                    RadioButton上階.Enabled = True
                Else
                    If mh.Kaidate = 2 Then RadioButton上階.Enabled = True
                    If mh.Kaidate = 1 Then RadioButton上階.Enabled = False
                End If

                If mh.WorkSentakuSyile = 12 Then
                    RadioButton床面積ライン.Enabled = True
                    RadioButton屋根ライン.Enabled = True
                    RadioButton小屋裏ライン.Enabled = True
                    RadioButtonバルライン.Enabled = True
                    RadioButton床面積ライン.Checked = True
                End If
                If mh.WorkSentakuSyile = 13 Then
                    Group小屋太陽Ｐ.Visible = False '表示モード変更
                End If
                '複写追加
                If mh.Kaidate = 1 Then
                    全床壁柱上階複写ToolStripMenuItem.Enabled = False
                Else
                    全床壁柱上階複写ToolStripMenuItem.Enabled = True
                End If
                ' Same reference-form prompt as on storey 1, now looking for type-13 rows whose
                ' column 8 equals 2 and jumping to label 222 on a hit.
                If mh.WorkSentakuSyile = 11 And mh.WorkStyle = 31 Then  '金物参考図ボタン//201204変更
                    If mh.SankoFormChk = True Then
                    ElseIf mh.LineCount <> 0 Then
                        For index = 1 To mh.LineCount
                            If mh.CadData(index, 0) = 13 And mh.CadData(index, 8) = mh.Kaisu Then
                                GoTo 222
                            End If
                        Next
                        Dim result As DialogResult = MessageBox.Show(pir(), kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        If result = DialogResult.Yes Then '「はい」が選択された時
                            If mh.SankoFormChk = False Then
                                mh.Sankozu = 100
                                SankozuSansyo.Show()
                            End If
                        End If
222:
                    End If
                End If
            Case 18
                '３階伏図図面の表示は下の共通処理で行う
            Case 25
                'Ｒ階伏図図面に入った時の処理
                If mh.DXF_HyojiChk = True Then
                    ritumen_bord.Visible = False
                    RadioButton梁入力.Checked = True
                    RadioButton床入力.Checked = True
                End If
                ' The roof uses Kaisu 4. This is the value the results and table cases map to the
                ' R button when they check the current storey's button again.
                mh.Kaisu = 4
                ToolStripＲ階.Checked = True
                ToolStripＲ階.Image = My.Resources.KRf3
                mh.JikuHyoji = 0
                mh.Kaisu = 4
                ' Only roof and attic lines can be drawn on the roof. Every other input mode is
                ' switched off here and stays off until the next switch enables it again.
                RadioButton床入力.Enabled = False
                RadioButton壁入力.Enabled = False
                RadioButton柱入力.Enabled = False
                RadioButton梁入力.Enabled = False
                RadioButton小屋裏物置.Enabled = False
                RadioButton部屋線消去.Enabled = False
                RadioButton通り芯入力.Enabled = False
                RadioButton床面積入力.Enabled = False
                RadioButton準耐力壁.Enabled = False
                RadioButton床剛性.Enabled = False
                RadioButton耐力壁線.Enabled = False
                RadioButton壁長ライン.Enabled = False
                RadioButton負担.Enabled = False
                Panel上下階枠.Visible = True
                RadioButton上階.Enabled = False
                RadioButton床面積ライン.Enabled = False
                RadioButtonバルライン.Enabled = False
                RadioButton小屋裏ライン.Enabled = True
                RadioButton屋根ライン.Enabled = True
                RadioButton屋根ライン.Checked = True
                mh.DXF_HyojiChk = False
                編集ToolStripMenuItem.Enabled = True
                通り芯編集ToolStripMenuItem.Enabled = True
                表示ToolStripMenuItem.Enabled = True
                印刷ToolStripMenuItem.Enabled = True
                ' Value 25 lies outside both ranges of the second Select Case, so this case
                ' repeats the floor-plan display set-up itself. It does not call tnl or
                ' GamenSaihyoji, and it keeps the 接合金物一覧 button hidden.
                Panel座標面積.Visible = True
                sub_bord.Visible = False
                ShigutiMainBord.Visible = False
                ritumen_bord.Visible = False
                Button接合金物一覧.Visible = False
                Application.DoEvents()
                Panel入力状態.Enabled = True
                If RadioButtonグリッド.Checked = True Then
                    Panelグリッド分割.Enabled = True
                End If
                If RadioButton壁入力.Checked = True Then
                    Panel上下階枠.Enabled = True
                End If
                System.Threading.Thread.Sleep(100)
                Application.DoEvents()
                GroupBox3.Visible = False
                Me.TabControl1.Visible = False
                StatusStrip1.Visible = True
                ToolStrip計算結果.Enabled = False
                ToolStripＸ方向軸組.Enabled = False
                ToolStripＹ方向軸組.Enabled = False
                ToolStrip斜め軸組.Enabled = False
                ToolStrip保存.Enabled = True
                ToolStrip印刷.Enabled = True
                ToolStrip再表示.Enabled = True
                ToolStrip標準.Enabled = True
                ToolStrip拡大１.Enabled = True
                ToolStrip縮小.Enabled = True
                ToolStrip拡大２.Enabled = True
                ToolStrip上移動.Enabled = True
                ToolStrip下移動.Enabled = True
                ToolStrip左移動.Enabled = True
                ToolStrip右移動.Enabled = True
                バックＤＡＴＡ読込ToolStripMenuItem.Enabled = True
                接合金物再計算ToolStripMenuItem.Enabled = True
                壁重複整理ToolStripMenuItem.Enabled = True
                部屋整理ToolStripMenuItem.Enabled = True
                ToolStrip保存.Enabled = True
                上書き保存ToolStripMenuItem.Enabled = True
                名前を付けて保存ToolStripMenuItem.Enabled = True
                ' DXF output is enabled unless Radio計算方法21 is checked. The 倒壊解析用 item is on for
                ' methods 11 and 12 and off for 21. If none of the three is checked, it keeps its
                ' previous state.
                If Radio計算方法21.Checked = False Then
                    ＤＸＦ出力ToolStripMenuItem.Enabled = True
                End If
                If Radio計算方法11.Checked = True Then
                    倒壊解析用ToolStripMenuItem.Enabled = True
                ElseIf Radio計算方法12.Checked = True Then
                    倒壊解析用ToolStripMenuItem.Enabled = True
                ElseIf Radio計算方法21.Checked = True Then
                    倒壊解析用ToolStripMenuItem.Enabled = False
                End If
                If 標準壁表示ToolStripMenuItem.Checked = True Then
                    Call LayoutSujikaiCountPanel()
                End If
                If 斜め壁表示ToolStripMenuItem.Checked = True Then
                    Call LayoutSujikaiLegendPanel()
                End If
                Panel筋かい表.Visible = False
                If RadioButton通り芯入力.Checked = True And iqc = True Then
                    Group原点.Visible = True
                    iqc = False
                End If
                main_bord.Visible = True
                ioj = False
                iqd = False
                GroupBox1.Visible = True
                Me.GroupBox2.Visible = True
                System.Windows.Forms.Cursor.Current = Cursors.Default
                main_bord.Focus()
                ' Status label 4 names the current snap style. Style 3 takes its text from the
                ' checked division radio (2, 3, 4 or 6), and leaves the label unchanged when none
                ' of those is checked.
                Select Case mh.PointStyle
                    Case 3
                        If RadioButton２分割.Checked = True Then
                            ToolStripStatusLabel4.Text = mxp()
                        ElseIf RadioButton３分割.Checked = True Then
                            ToolStripStatusLabel4.Text = pis()
                        ElseIf RadioButton４分割.Checked = True Then
                            ToolStripStatusLabel4.Text = pit()
                        ElseIf RadioButton６分割.Checked = True Then
                            ToolStripStatusLabel4.Text = piu()
                        End If
                    Case 0
                        ToolStripStatusLabel4.Text = piv()
                    Case 1
                        ToolStripStatusLabel4.Text = piw()
                    Case 2
                        ToolStripStatusLabel4.Text = pix()
                    Case 5
                        ToolStripStatusLabel4.Text = piy()
                    Case 6
                        ToolStripStatusLabel4.Text = piz()
                    Case 4
                        ToolStripStatusLabel4.Text = pja()
                End Select
                ' Puts back the status texts saved when a frame table was entered, then empties
                ' the store. The next table entry therefore saves the texts afresh instead of
                ' keeping old ones.
                If ikn <> "" Then
                    ToolStripStatusLabel1.Text = ikn
                    ToolStripStatusLabel2.Text = iko
                    ToolStripStatusLabel3.Text = ikp
                    ikn = ""
                    iko = ""
                    ikp = ""
                End If
                If mh.WorkSentakuSyile = 5 Then
                    RadioButtonＹ方向.Checked = True
                    RadioButtonＸ方向.Checked = True
                End If
                If mh.WorkSentakuSyile = 13 Then
                    Group小屋太陽Ｐ.Visible = False
                End If
            ' RecalcJunKabeBairitu runs before any check can stop the entry, so the ratios are
            ' refreshed even when the calculation is refused further down.
            Case 19  ''' 2011/10/27
                '計算結果表示に入った時の処理  2018
                RecalcJunKabeBairitu()

                ' KekkaFormChk 0 leads to the full calculation and keisan_kekka. 1 leads to the
                ' connection check and SetugoKekka. Any other value does nothing more, since value
                ' 19 has no part in the second Select Case.
                If mh.KekkaFormChk = 0 Then
                    ' A zero in Label地震１階 stops the entry with a message chosen by KeisanHoho and
                    ' the weight choice. Unlike the floor-plan message, this one is not gated by
                    ' iij and appears on every attempt.
                    If Val(Label地震１階.Text) = 0 Then
                        If mh.KeisanHoho = 11 Then
                            If mh.建物重量選択Chk = True Then
                                MessageBox.Show(ml.pjb(), ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            ElseIf mh.建物重量選択Chk = False Then
                                MessageBox.Show(ml.pjc(), ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            End If
                        ElseIf mh.KeisanHoho = 12 Then
                            If mh.建物重量選択3Chk = 1 Then
                                MessageBox.Show(ml.pjd(), ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            ElseIf mh.建物重量選択3Chk = 2 Then
                                MessageBox.Show(ml.pje(), ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            ElseIf mh.建物重量選択3Chk = 3 Then
                                MessageBox.Show(ml.pjf(), ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            End If
                        End If
                        Exit Sub
                    End If
                    ' The 枠組 method jumps past tld, the storey-height warnings and
                    ' CheckKaidakaTeigenNeeded.
                    If Radio枠組壁工法.Checked = True Then GoTo 300  '20030717追加
                    '階高チェック必要 2011/07
                    Call tld()
                    ' When iim is False after tld, the height warnings and CheckKaidakaTeigenNeeded are skipped.
                    If iim = False Then GoTo 300
                    ' The warning fires above 3500, but the extra check CheckKaidakaTeigenNeeded only runs when some
                    ' height exceeds 3200. For example, a two-storey house with heights 3300 and
                    ' 2800 gets no warning but still runs CheckKaidakaTeigenNeeded. With Kaidate 2, neither skip line
                    ' below matches, so CheckKaidakaTeigenNeeded always runs.
                    If mh.Kaidate = 0 And Val(Text階高平家.Text) > 3500 Then
                        MessageBox.Show(ml.pjg(), ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    ElseIf mh.Kaidate = 1 And (Val(Text階高１階.Text) > 3500 Or Val(Text階高２階.Text) > 3500) Then
                        MessageBox.Show(ml.pjg(), ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                    If (mh.Kaidate = 0 And Val(Text階高平家.Text) <= 3200) Then GoTo 300
                    If (mh.Kaidate = 1 And Val(Text階高１階.Text) <= 3200 And Val(Text階高２階.Text) <= 3200) Then GoTo 300
                    Call CheckKaidakaTeigenNeeded()
300:
                    ' When Hoho1JurypChk is set, the weights are computed first. They are then
                    ' spread over the floors by calling the required-wall button's click handler
                    ' directly, before any floor-area step below reads them.
                    If mh.Hoho1JurypChk = True Then
                        Call CheckSoJuryoLabelsBeforeCalc() '計算前に重量計算する
                        Call Button必要壁量計算_Click(Button必要壁量計算, EventArgs.Empty)   '各床に分配する
                    End If

                    If mh.Sankozu = 100 And mh.SankoFormChk = True Then
                        SankozuSansyo.Close()
                    End If
                    iro = False
                    原点移動ToolStripMenuItem.Enabled = False '20071228 追加
                    データ２点移動ToolStripMenuItem.Enabled = False  '20071228 追加
                    バックＤＡＴＡ読込ToolStripMenuItem.Enabled = False  '20071228 追加

                    ' The results button is checked before the remaining checks run. Only the
                    ' empty-drawing exit below checks the storey button again; the other early
                    ' exits return with no view button checked.
                    ToolStrip計算結果.Checked = True
                    ToolStrip計算結果.Image = My.Resources.keisan02

                    ' Each of the six fields must still equal HozonCHK at its own check. sttvwxy
                    ' is tested before CheckAfAndRoofInputs and stuvwxy after it. stuvxxy,
                    ' stuwwxy, stuuwxy and stuvvxy are tested around the short-wall scan,
                    ' CheckDrawingExtents and tcp.
                    If mh.sttvwxy <> mh.HozonCHK Then Exit Sub
                    Call CheckAfAndRoofInputs()
                    If mh.stuvwxy <> mh.HozonCHK Then Exit Sub
                    ' With no rows at all the calculation is abandoned. The results button is
                    ' unchecked and the button for the current Kaisu is checked again: 1 to 3 for
                    ' the storeys, 4 for the roof.
                    If mh.LineCount = 0 Then
                        ToolStrip計算結果.Checked = False
                        ToolStrip計算結果.Image = My.Resources.keisan01
                        Select Case mh.Kaisu
                            Case 1
                                ToolStrip１階.Checked = True
                                ToolStrip１階.Image = My.Resources.K1f2
                            Case 2
                                ToolStrip２階.Checked = True
                                ToolStrip２階.Image = My.Resources.K2f2
                            Case 3
                                ToolStrip３階.Checked = True
                                ToolStrip３階.Image = My.Resources.K3f2
                            Case 4
                                ToolStripＲ階.Checked = True
                                ToolStripＲ階.Image = My.Resources.KRf3
                        End Select
                        Exit Sub
                    End If
                    If mh.stuvxxy <> mh.HozonCHK Then
                        Exit Sub
                    End If
                    ' Each entry with HozonCHK true raises Kaisu11. Counts 1 to 5 show 5 minus the
                    ' count, so the third entry shows 2. The sixth and later entries stop here.
                    ' The connection path and the three frame tables keep their own counters under
                    ' the same rule.
                    If mh.HozonCHK = True Then
                        mh.Kaisu11 = mh.Kaisu11 + 1
                        If mh.Kaisu11 < 6 Then
                            MessageBox.Show(ml.pjh() & (5 - mh.Kaisu11) & ml.pji(), ғ(), _
                            MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Else
                            MessageBox.Show(ml.pjj(), ғ(), _
                            MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                    End If
                    ' Looks for a wall row (type 4) whose ends differ in X, or in Y, by more than
                    ' 0 and at most 100. Examples are ends at (0,0) and (50,3640), or a straight
                    ' wall 90 long. The first hit jumps to 502 for a single notice; no hit jumps
                    ' straight to 503.
                    For index = 1 To mh.LineCount

                        If mh.CadData(index, 0) = 4 Then
                            If (Math.Abs(mh.CadData(index, 1) - mh.CadData(index, 3)) <> 0) _
                            And Math.Abs(mh.CadData(index, 1) - mh.CadData(index, 3)) <= 100 Then
                                GoTo 502
                            End If
                            If (Math.Abs(mh.CadData(index, 2) - mh.CadData(index, 4)) <> 0) _
                            And Math.Abs(mh.CadData(index, 2) - mh.CadData(index, 4)) <= 100 Then
                                GoTo 502
                            End If
                        End If
                    Next
                    GoTo 503
502:
                    ' stuwwxy is checked only on the short-wall path, so a mismatch in it stops
                    ' the calculation only when such a wall was found.
                    If mh.stuwwxy <> mh.HozonCHK Then
                        Exit Sub
                    End If
                    MessageBox.Show(onq(), onr(), _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
503:
                    Call CheckDrawingExtents()
                    If mh.stuuwxy <> mh.HozonCHK Then
                        Exit Sub
                    End If
                    Call tcp()
                    ProgressBar進捗.Minimum = 0
                    ProgressBar進捗.Maximum = 100
                    If mh.stuvvxy <> mh.HozonCHK Then
                        Exit Sub
                    End If
                    ProgressBar進捗.Value = 0
                    Label進捗.Text = ml.pjk()
                    Panel進捗.Visible = True
                    Call CompactDrawingTables()
                    ProgressBar進捗.Value = 10
                    ' CalcYukaMensekiPerStorey has to come before CalcTairyokuKabeRyo. The
                    ' eccentric distances and fallback ratios there read JusinX/Y and
                    ' MaxWidthX1..Y2, which this step fills.
                    Call CalcYukaMensekiPerStorey()

                    '2004.02.11・・・・・・・・
                    Call RecalcSinseiMenseki() '小屋梁、胴差、梁が一致していない点の確認

                    ProgressBar進捗.Value = 20
                    Call CalcTairyokuKabeRyo()

                    ProgressBar進捗.Value = 30

                    Call CalcJuntaiKabeRyo()

                    ProgressBar進捗.Value = 50


                    ' The two labels show the figure that matches the input mode for the current
                    ' Kaisu, formatted with kfa(). Modes 1 and 9 show the Seino_ X and Y sums,
                    ' left unchanged for KeisanHoho 21. Mode 0 shows SumYukaMenseki, which
                    ' includes attic rooms, or 重床面積, which does not. Mode 6 shows the attic area.
                    If mh.WorkSentakuSyile = 1 Then
                        Select Case mh.KeisanHoho
                            Case 21
                            Case Else
                                Label壁量Ｘ.Text = Format(mh.Seino_SumKabeRyoX(mh.Kaisu), kfa())
                                Label壁量Ｙ.Text = Format(mh.Seino_SumKabeRyoY(mh.Kaisu), kfa())
                        End Select
                    ElseIf mh.WorkSentakuSyile = 0 Then
                        If 小屋裏面積含床面積ToolStripMenuItem.Checked = True Then
                            Label壁量Ｘ.Text = Format(mh.SumYukaMenseki(mh.Kaisu), kfa())
                        Else
                            Label壁量Ｘ.Text = Format(mh.重床面積(mh.Kaisu), kfa())
                        End If
                    ElseIf mh.WorkSentakuSyile = 6 Then
                        Label壁量Ｘ.Text = Format(mh.KoyauraMenseki(mh.Kaisu), kfa())
                    ElseIf mh.WorkSentakuSyile = 9 Then 'P.P.Wall
                        Select Case mh.KeisanHoho
                            Case 21
                            Case Else
                                Label壁量Ｘ.Text = Format(mh.Seino_SumKabeRyoX(mh.Kaisu), kfa())
                                Label壁量Ｙ.Text = Format(mh.Seino_SumKabeRyoY(mh.Kaisu), kfa())
                        End Select
                    End If
                    ファイルToolStripMenuItem.Enabled = False '20071229追加 
                    読込履歴ToolStripMenuItem.Enabled = False '20071229追加 
                    編集ToolStripMenuItem.Enabled = False '20071229追加 
                    通り芯編集ToolStripMenuItem.Enabled = False '20071229追加 
                    表示ToolStripMenuItem.Enabled = False '20071229追加 
                    印刷ToolStripMenuItem.Enabled = False '20071229追加 
                    環境設定ToolStripMenuItem.Enabled = False '20071229追加 
                    ヘルプToolStripMenuItem.Enabled = False '20071229追加 
                    ' Menus, panels, the toolbar and the boards are disabled before the long area
                    ' steps, so no input reaches the drawing while they run. This handler does not
                    ' enable them again.
                    Application.DoEvents()
                    Panel入力状態.Enabled = False
                    GroupBox1.Enabled = False
                    Me.GroupBox2.Enabled = False
                    Panel上下階枠.Enabled = False
                    Button接合金物一覧.Enabled = False
                    Me.ToolStrip1.Enabled = False '20080115追加
                    Panel座標面積.Enabled = False
                    main_bord.Enabled = False
                    Me.TabControl1.Enabled = False

                    Call CalcJusikuBalMenseki() '4321  'ここに計算処理開始
                    '        ここに計算処理終了
                    Call AddJusikuBalKaku3Menseki() '6543　少し待つ
                    ProgressBar進捗.Value = 60
                    Call CalcJusikuKoyaMenseki()

                    ProgressBar進捗.Value = 70

                    Call RebuildJusokuMenseki()
                    ProgressBar進捗.Value = 80

                    ' Each storey with more than 60 recorded figures gets its own warning.
                    ' CalcYukaMensekiPerStorey caps the count at 100 per storey.
                    If mh.YukaMaisu(1) > 60 Then
                        MessageBox.Show(pdu() & mh.YukaMaisu(1) & pdv() & pdw() & "" & pdw() & pdx(), ª(), _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    If mh.YukaMaisu(2) > 60 Then
                        MessageBox.Show(pdy() & mh.YukaMaisu(2) & pdv() & pdw() & "" & pdw() & pdx(), ª(), _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    If mh.YukaMaisu(3) > 60 Then
                        MessageBox.Show(pdz() & mh.YukaMaisu(3) & pdv() & pdw() & "" & pdw() & pdx(), ª(), _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If

                    Call CheckSujikai900MimanX()
                    Call CheckSujikai900MimanY()
                    Call CheckSujikai900MimanN()

                    Call CalcTyokaKabeRitu()

                    Call CalcTyokaHasiraRitu() '上代の数字をモデル圧縮時の出力データに合わせる
                    ProgressBar進捗.Value = 100

                    Panel進捗.Visible = False
                    keisan_kekka.Show()
                ElseIf mh.KekkaFormChk = 1 Then
                    '接合部図面に入った時の処理
                    If mh.HozonCHK = True Then
                        ' Same five-entry counter as the results path, kept separately in Kaisu21,
                        ' so the two paths run out independently.
                        mh.Kaisu21 = mh.Kaisu21 + 1
                        If mh.Kaisu21 < 6 Then
                            MessageBox.Show(ml.pjh() & (5 - mh.Kaisu21) & ml.pji(), ғ(), _
                            MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Else
                            MessageBox.Show(ml.pjj(), ғ(), _
                            MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            Exit Sub '上代計算未済ならここで中止
                        End If
                    End If
                    ファイルToolStripMenuItem.Enabled = False '20071229追加 
                    読込履歴ToolStripMenuItem.Enabled = False '20071229追加 
                    編集ToolStripMenuItem.Enabled = False '20071229追加 
                    通り芯編集ToolStripMenuItem.Enabled = False '20071229追加 
                    表示ToolStripMenuItem.Enabled = False '20071229追加 
                    印刷ToolStripMenuItem.Enabled = False '20071229追加 
                    環境設定ToolStripMenuItem.Enabled = False '20071229追加 
                    ヘルプToolStripMenuItem.Enabled = False '20071229追加 
                    Application.DoEvents()
                    Panel入力状態.Enabled = False
                    GroupBox1.Enabled = False
                    Me.GroupBox2.Enabled = False
                    Panel上下階枠.Enabled = False
                    Button接合金物一覧.Enabled = False
                    Me.ToolStrip1.Enabled = False '20080115追加
                    Panel座標面積.Enabled = False
                    main_bord.Enabled = False

                    Application.DoEvents()
                    '2013/12軸組完成外 必要ならWPをP.Wに書き込み
                    mh.TairyokuKabekaisu = mh.Kaisu
                    ' TairyokuKabekaisu is set to the current floor just before CheckToorisinCovered runs.
                    Call CheckToorisinCovered()

                    ' BuildSeinoYukaRows runs only for two-storey buildings. It must stay between CheckToorisinCovered and CalcSeinoHituyoKabeRyo.
                    If mh.Kaidate = 1 Then Call BuildSeinoYukaRows()  'この位置が肝心
                    Call CalcSeinoHituyoKabeRyo()
                    SetugoKekka.Show()
                    Exit Sub
                End If
            Case 20  ''' 2011/10/27
                'X方向軸組表に入った時の処理
                If mh.LineCount <> 0 Then
                    '枠組は入力出来無いので戻らせる 2015/11
                    If Radio枠組壁工法.Checked = True Then
                        Exit Sub
                    End If
                    '2行消し表示する//
                    'X方向軸組表に入る処理
                    mh.YTori = 0
                    For index = 1 To mh.SinCount
                        If mh.SinData(index, 0) = 2 And mh.SinData(index, 7) = 2 Then
                            If mh.YTori = 0 Then
                                mh.YTori = mh.SinData(index, 9)
                            Else
                                If mh.YTori > mh.SinData(index, 9) Then
                                    mh.YTori = mh.SinData(index, 9)
                                End If
                            End If
                        End If
                    Next
                    If mh.YTori > 0 Then GoTo 320
                    MessageBox.Show(µС(), kfm(), _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)
                End If
                '前の表示に戻す
                If LastTableView = 0 Then
                    ' LastTableView holds the last table view, with 0 meaning a floor plan. The button that
                    ' matches it is rechecked because all buttons were cleared at the top.
                    mh.JikuHyoji = 0
                    Select Case mh.Kaisu
                        Case 1
                            ToolStrip１階.Checked = True
                            ToolStrip１階.Image = My.Resources.K1f2
                        Case 2
                            ToolStrip２階.Checked = True
                            ToolStrip２階.Image = My.Resources.K2f2
                        Case 3
                            ToolStrip３階.Checked = True
                            ToolStrip３階.Image = My.Resources.K3f2
                        Case 4
                            ToolStripＲ階.Checked = True
                            ToolStripＲ階.Image = My.Resources.KRf3
                    End Select
                ElseIf LastTableView = 2 Then
                    ToolStripＹ方向軸組.Checked = True
                ElseIf LastTableView = 3 Then
                    ToolStrip斜め軸組.Checked = True
                End If
                Exit Sub
320:
                ' CheckSujikai900MimanX sets up to three flags, each with its own warning. The
                ' warnings only inform; the table is still entered afterwards.
                Call CheckSujikai900MimanX() '壁有り登録をクリアーに変更20070316
                If mh.Sujikai900MimanChkX1 = True Then

                    MessageBox.Show(pco(), pcp(), _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                If mh.Sujikai900MimanChkX2 = True Then

                    MessageBox.Show(pcq(), pcp(), _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                If mh.Sujikai900MimanChkX3 = True Then

                    MessageBox.Show(pcr(), pcp(), _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                Call 出隅柱１階２階確認() '20070209追加
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                ToolStripＸ方向軸組.Checked = True
                ToolStripＸ方向軸組.Image = My.Resources.Xjiku2
                ' LastTableView and JikuHyoji are set before the counter check, so a stop on the sixth entry
                ' still records the X table as current.
                LastTableView = 1
                mh.JikuHyoji = 1
                If mh.HozonCHK = True Then
                    mh.Kaisu31 = mh.Kaisu31 + 1
                    If mh.Kaisu31 < 6 Then
                        MessageBox.Show(ml.pjh() & (5 - mh.Kaisu31) & ml.pji(), ғ(), _
                        MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Else
                        MessageBox.Show(ml.pjj(), ғ(), _
                        MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Sub '計算未済ならここで中止
                    End If
                End If
            Case 21  ''' 2011/10/27
                'Y方向軸組表に入った時の処理
                If mh.LineCount <> 0 Then
                    '枠組は入力出来無いので戻らせる 2015/11
                    If Radio枠組壁工法.Checked = True Then
                        Exit Sub
                    End If
                    ' Same search as for the X table, but over rows with column 0 = 1. The
                    ' smallest column-9 value is kept in XTori, and a zero result refuses the Y
                    ' table with the same message.
                    mh.XTori = 0
                    For index = 1 To mh.SinCount
                        If mh.SinData(index, 0) = 1 And mh.SinData(index, 7) = 2 Then
                            If mh.XTori = 0 Then
                                mh.XTori = mh.SinData(index, 9)
                            Else
                                If mh.XTori > mh.SinData(index, 9) Then
                                    mh.XTori = mh.SinData(index, 9)
                                End If
                            End If
                        End If
                    Next
                    If mh.XTori > 0 Then GoTo 321
                    MessageBox.Show(µС(), kfm(), _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)
                End If
                '前の表示に戻す
                If LastTableView = 0 Then
                    mh.JikuHyoji = 0
                    Select Case mh.Kaisu
                        Case 1
                            ToolStrip１階.Checked = True
                            ToolStrip１階.Image = My.Resources.K1f2
                        Case 2
                            ToolStrip２階.Checked = True
                            ToolStrip２階.Image = My.Resources.K2f2
                        Case 3
                            ToolStrip３階.Checked = True
                            ToolStrip３階.Image = My.Resources.K3f2
                        Case 4
                            ToolStripＲ階.Checked = True
                            ToolStripＲ階.Image = My.Resources.KRf3
                    End Select
                ElseIf LastTableView = 1 Then
                    ToolStripＸ方向軸組.Checked = True
                ElseIf LastTableView = 3 Then
                    ToolStrip斜め軸組.Checked = True
                End If
                Exit Sub
321:
                Call CheckSujikai900MimanY() '壁有り登録20070316
                If mh.Sujikai900MimanChkY1 = True Then

                    MessageBox.Show(pcs(), pcp(), _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                If mh.Sujikai900MimanChkY2 = True Then

                    MessageBox.Show(pct(), pcp(), _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                If mh.Sujikai900MimanChkY3 = True Then

                    MessageBox.Show(pcu(), pcp(), _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                Call 出隅柱１階２階確認() '20070209追加
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                ToolStripＹ方向軸組.Checked = True
                ToolStripＹ方向軸組.Image = My.Resources.Yjiku2
                LastTableView = 2
                mh.JikuHyoji = 2
                If mh.HozonCHK = True Then '計算必要性
                    mh.Kaisu32 = mh.Kaisu32 + 1
                    If mh.Kaisu32 < 6 Then
                        MessageBox.Show(ml.pjh() & (5 - mh.Kaisu32) & ml.pji(), ғ(), _
                        MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Else
                        MessageBox.Show(ml.pjj(), ғ(), _
                        MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Sub '計算未済ならここで中止
                    End If
                End If
            Case 22  ''' 2011/10/27
                '斜め軸組み表に入った時の処理
                If mh.LineCount <> 0 Then
                    '枠組は入力出来無いので戻らせる 2015/11
                    If Radio枠組壁工法.Checked = True Then
                        Exit Sub
                    End If
                    ' The diagonal table needs only a diagonal axis count above 0. It always opens
                    ' at diagonal axis 1, set in NTori before jumping to the checks.
                    If mh.NanameSinCount = 0 Then
                        MessageBox.Show(ml.pjl(), kfm(), _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Exclamation)
                    Else
                        mh.NTori = 1
                        GoTo 322
                    End If
                End If
                '前の表示に戻す
                If LastTableView = 0 Then
                    mh.JikuHyoji = 0
                    Select Case mh.Kaisu
                        Case 1
                            ToolStrip１階.Checked = True
                            ToolStrip１階.Image = My.Resources.K1f2
                        Case 2
                            ToolStrip２階.Checked = True
                            ToolStrip２階.Image = My.Resources.K2f2
                        Case 3
                            ToolStrip３階.Checked = True
                            ToolStrip３階.Image = My.Resources.K3f2
                        Case 4
                            ToolStripＲ階.Checked = True
                            ToolStripＲ階.Image = My.Resources.KRf3
                    End Select
                ElseIf LastTableView = 1 Then
                    ToolStripＸ方向軸組.Checked = True
                ElseIf LastTableView = 2 Then
                    ToolStripＹ方向軸組.Checked = True
                End If
                Exit Sub
322:
                Call CheckSujikai900MimanN() '壁有り登録20070316
                ' All three diagonal flags use the same message text pcv(), so two raised flags
                ' show the same warning twice.
                If mh.Sujikai900MimanChkN1 = True Then

                    MessageBox.Show(pcv(), pcp(), _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                If mh.Sujikai900MimanChkN2 = True Then

                    MessageBox.Show(pcv(), pcp(), _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                If mh.Sujikai900MimanChkN3 = True Then

                    MessageBox.Show(pcv(), pcp(), _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                Call 出隅柱１階２階確認() '20070209追加
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                ToolStrip斜め軸組.Checked = True
                ToolStrip斜め軸組.Image = My.Resources.Njiku2
                LastTableView = 3
                mh.JikuHyoji = 3
                If mh.HozonCHK = True Then '計算必要性
                    mh.Kaisu33 = mh.Kaisu33 + 1
                    If mh.Kaisu33 < 6 Then
                        MessageBox.Show(ml.pjh() & (5 - mh.Kaisu33) & ml.pji(), ғ(), _
                        MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Else
                        MessageBox.Show(ml.pjj(), ғ(), _
                        MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Sub '計算未済ならここで中止
                    End If
                End If
                ' The diagonal table hides the brace panel and disables its button here. The
                ' common table part enables サブパネルButton again only for JikuHyoji 1 and 2, so it
                ' stays off for this table.
                Panel筋かい表.Visible = False '2006/03/13
                サブパネルButton.Enabled = False
        End Select

        Select Case CallByName(sender, kff(), CallType.Get)
            Case 16 To 18
                '伏図図面の共通表示処理
                Call tnl()
                ' iij is set to 1 before the message is shown, so the weight message appears only
                ' once across storey switches until the overview entry resets iij to 0.
                If Val(Label地震１階.Text) = 0 And iij = 0 Then
                    iij = 1
                    If mh.KeisanHoho = 11 Then
                        If mh.建物重量選択Chk = True Then
                            MessageBox.Show(ml.pjb(), ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        ElseIf mh.建物重量選択Chk = False Then
                            MessageBox.Show(ml.pjc(), ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        End If
                    ElseIf mh.KeisanHoho = 12 Then
                        If mh.建物重量選択3Chk = 1 Then
                            MessageBox.Show(ml.pjd(), ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        ElseIf mh.建物重量選択3Chk = 2 Then
                            MessageBox.Show(ml.pje(), ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        ElseIf mh.建物重量選択3Chk = 3 Then
                            MessageBox.Show(ml.pjf(), ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        End If
                    End If
                End If
                Call UpdateTokusyuKabeButtons()
                mh.DXF_HyojiChk = False
                iro = False
                mh.WorkLineCount = mh.LineCount
                編集ToolStripMenuItem.Enabled = True
                通り芯編集ToolStripMenuItem.Enabled = True
                表示ToolStripMenuItem.Enabled = True
                印刷ToolStripMenuItem.Enabled = True
                Panel座標面積.Visible = True
                sub_bord.Visible = False
                ShigutiMainBord.Visible = False
                ritumen_bord.Visible = False
                ' The 接合金物一覧 button appears only for Kaidate 0 or 1, at least one axis row whose
                ' column 7 is 2, and the 軸組 method. The loop jumps to 410 at the first such row.
                ' No such row, or Kaidate 2 or more, hides the button.
                If mh.Kaidate < 2 And mh.SinCount > 0 Then
                    For index = 1 To mh.SinCount
                        If mh.SinData(index, 7) = 2 Then
                            GoTo 410
                        End If
                    Next
                    Button接合金物一覧.Visible = False
                    GoTo 411
410:
                    If Radio軸組工法.Checked = True Then
                        Button接合金物一覧.Visible = True
                    End If
                Else
                    Button接合金物一覧.Visible = False
                End If
411:
                直下壁柱ToolStripMenuItem.Enabled = False
                直下壁柱ToolStripMenuItem.Checked = False
                ' With 軸組 in mode 1, a storey height above 3200 in the relevant boxes shows
                ' 階高変更低減. For Kaidate 1 either storey is enough. This handler only ever shows the
                ' item and never hides it.
                If Radio軸組工法.Checked = True Then
                    筋かい方向表示ToolStripMenuItem.Enabled = True
                    RadioButton柱入力.Enabled = True
                    RadioButton梁入力.Enabled = True
                    耐力壁配置確認ToolStripMenuItem.Enabled = True
                    If mh.WorkSentakuSyile = 1 Then
                        If mh.Kaidate = 0 Then
                            If Val(Text階高平家.Text) > 3200 Then
                                階高変更低減ToolStripMenuItem.Visible = True
                            End If
                        ElseIf mh.Kaidate = 1 Then
                            If Val(Text階高１階.Text) > 3200 Or Val(Text階高２階.Text) > 3200 Then
                                階高変更低減ToolStripMenuItem.Visible = True
                            End If
                        End If
                        ' 直下壁柱 was unchecked and disabled just above. It becomes usable only for
                        ' storeys 2 and 3, in mode 1, with 軸組.
                        If mh.Kaisu = 2 Or mh.Kaisu = 3 Then
                            直下壁柱ToolStripMenuItem.Enabled = True
                        End If
                    End If
                Else
                    筋かい方向表示ToolStripMenuItem.Enabled = False
                    RadioButton柱入力.Enabled = False
                    RadioButton梁入力.Enabled = False
                    耐力壁配置確認ToolStripMenuItem.Enabled = False
                End If
                Application.DoEvents()
                Panel入力状態.Enabled = True
                If RadioButtonグリッド.Checked = True Then
                    Panelグリッド分割.Enabled = True
                End If
                If RadioButton壁入力.Checked = True Then
                    Panel上下階枠.Enabled = True
                End If
                System.Threading.Thread.Sleep(100)
                Application.DoEvents()
                GroupBox3.Visible = False
                Me.TabControl1.Visible = False
                StatusStrip1.Visible = True
                ' With the area or wall-length line mode checked, results and all frame tables are
                ' off. Otherwise results is on, and the tables follow 軸組 when WorkSentakuSyile is
                ' below 8; at 8 or above they keep their state. The 枠組 test after this overrides
                ' both branches.
                If RadioButton面積ライン.Checked Or RadioButton壁長ライン.Checked Then
                    ToolStrip計算結果.Enabled = False
                    ToolStripＸ方向軸組.Enabled = False
                    ToolStripＹ方向軸組.Enabled = False
                    ToolStrip斜め軸組.Enabled = False
                Else
                    ToolStrip計算結果.Enabled = True
                    If mh.WorkSentakuSyile < 8 Then
                        If Radio軸組工法.Checked = True Then
                            ToolStripＸ方向軸組.Enabled = True
                            ToolStripＹ方向軸組.Enabled = True
                            ToolStrip斜め軸組.Enabled = True
                        Else
                            ToolStripＸ方向軸組.Enabled = False
                            ToolStripＹ方向軸組.Enabled = False
                            ToolStrip斜め軸組.Enabled = False
                        End If
                    End If
                End If
                If Radio枠組壁工法.Checked = True Then
                    ToolStripＸ方向軸組.Enabled = False
                    ToolStripＹ方向軸組.Enabled = False
                    ToolStrip斜め軸組.Enabled = False
                End If
                If mh.WorkSentakuSyile = 0 And (RadioButton移動.Checked Or RadioButton複写.Checked) Then
                    Panel床選択.Visible = True
                Else
                    Panel床選択.Visible = False
                End If
                If mh.WorkStyle = 34 Then
                    Group特壁倍率.Visible = True
                    Group特筋かい.Visible = True
                Else
                    Group特壁倍率.Visible = False
                    Group特筋かい.Visible = False
                End If
                ToolStrip保存.Enabled = True
                ToolStrip印刷.Enabled = True
                ToolStrip再表示.Enabled = True
                ToolStrip標準.Enabled = True
                ToolStrip拡大１.Enabled = True
                ToolStrip縮小.Enabled = True
                ToolStrip拡大２.Enabled = True
                ToolStrip上移動.Enabled = True
                ToolStrip下移動.Enabled = True
                ToolStrip左移動.Enabled = True
                ToolStrip右移動.Enabled = True
                バックＤＡＴＡ読込ToolStripMenuItem.Enabled = True
                接合金物再計算ToolStripMenuItem.Enabled = True
                壁重複整理ToolStripMenuItem.Enabled = True
                部屋整理ToolStripMenuItem.Enabled = True
                ToolStrip保存.Enabled = True
                上書き保存ToolStripMenuItem.Enabled = True
                名前を付けて保存ToolStripMenuItem.Enabled = True
                If Radio計算方法21.Checked = False Then
                    ＤＸＦ出力ToolStripMenuItem.Enabled = True
                End If
                If Radio計算方法11.Checked = True Then
                    倒壊解析用ToolStripMenuItem.Enabled = True
                ElseIf Radio計算方法12.Checked = True Then
                    倒壊解析用ToolStripMenuItem.Enabled = True
                ElseIf Radio計算方法21.Checked = True Then
                    倒壊解析用ToolStripMenuItem.Enabled = False
                End If
                If 標準壁表示ToolStripMenuItem.Checked = True Then
                    Call LayoutSujikaiCountPanel()
                End If
                If 斜め壁表示ToolStripMenuItem.Checked = True Then
                    Call LayoutSujikaiLegendPanel()
                End If
                ' The brace table panel is pinned to the top-right corner of main_bord. For
                ' example, a board at left 200 and width 800 with a panel 150 wide gives a panel
                ' left of 850.
                Panel筋かい表.Left = main_bord.Left + main_bord.Width - Panel筋かい表.Width
                Panel筋かい表.Top = main_bord.Top
                ' In wall input, the panel is shown when 標準壁表示 is off. When 標準壁表示 is on, it is
                ' shown only if it was hidden and サブパネル and 軸組 are both checked. Outside wall
                ' input, a visible panel is hidden and the sub-panel item disabled.
                If RadioButton壁入力.Checked = True Then
                    If 標準壁表示ToolStripMenuItem.Checked = True Then
                        If Panel筋かい表.Visible = False And サブパネルToolStripMenuItem.Checked = True Then
                            If Radio軸組工法.Checked = True Then
                                Panel筋かい表.Visible = True
                                サブパネルToolStripMenuItem.Enabled = True
                            End If
                        End If
                    Else
                        Panel筋かい表.Visible = True
                    End If
                ElseIf Panel筋かい表.Visible = True Then
                    Panel筋かい表.Visible = False
                    サブパネルToolStripMenuItem.Enabled = False
                End If
                If RadioButton通り芯入力.Checked = True And iqc = True Then
                    Group原点.Visible = True
                    iqc = False
                End If
                ' The room-name list appears for triangle and quad floor input in mode 0. Situmei1
                ' takes the selected name, or an empty string when nothing is selected.
                If mh.WorkSentakuSyile = 0 And (RadioButton三角床.Checked Or RadioButton四角床.Checked) Then
                    If mh.WorkSentakuSyile = 0 Then
                        List室名一覧.Visible = True
                    Else
                        List室名一覧.Visible = False
                    End If
                    If List室名一覧.SelectedItems.Count > 0 Then
                        mh.Situmei1 = List室名一覧.SelectedItem.ToString()
                    Else
                        mh.Situmei1 = ""
                    End If
                Else
                    List室名一覧.Visible = False
                End If
                ' In beam mode 20 the split-beam panel is shown. The beam-kind panel is shown as
                ' well only when WorkStyle is also 20.
                If mh.WorkSentakuSyile = 20 Then
                    If mh.WorkStyle = 20 Then
                        Panel梁種類.Visible = True
                    End If
                    Panel分割梁編集.Visible = True
                End If
                ' The room list stretches to 2 pixels above the 接合金物一覧 button, or to the bottom of
                ' main_bord when that button is hidden. For example, a list top of 300 and a
                ' button top of 700 give a height of 398.
                If Button接合金物一覧.Visible = True Then
                    List室名一覧.Height = Button接合金物一覧.Top - List室名一覧.Top - 2
                Else
                    List室名一覧.Height = main_bord.Top + main_bord.Height - List室名一覧.Top
                End If
                main_bord.Visible = True
                ioj = False
                iqd = False
                GamenSaihyoji()
                GroupBox1.Visible = True
                Me.GroupBox2.Visible = True
                System.Windows.Forms.Cursor.Current = Cursors.Default
                main_bord.Focus()
                Select Case mh.PointStyle
                    Case 3
                        If RadioButton２分割.Checked = True Then
                            ToolStripStatusLabel4.Text = mxp()
                        ElseIf RadioButton３分割.Checked = True Then
                            ToolStripStatusLabel4.Text = pis()
                        ElseIf RadioButton４分割.Checked = True Then
                            ToolStripStatusLabel4.Text = pit()
                        ElseIf RadioButton６分割.Checked = True Then
                            ToolStripStatusLabel4.Text = piu()
                        End If
                    Case 0
                        ToolStripStatusLabel4.Text = piv()
                    Case 1
                        ToolStripStatusLabel4.Text = piw()
                    Case 2
                        ToolStripStatusLabel4.Text = pix()
                    Case 5
                        ToolStripStatusLabel4.Text = piy()
                    Case 6
                        ToolStripStatusLabel4.Text = piz()
                    Case 4
                        ToolStripStatusLabel4.Text = pja()
                End Select
                If ikn <> "" Then
                    ToolStripStatusLabel1.Text = ikn
                    ToolStripStatusLabel2.Text = iko
                    ToolStripStatusLabel3.Text = ikp
                    ikn = ""
                    iko = ""
                    ikp = ""
                End If
                If mh.WorkSentakuSyile = 5 Then
                    RadioButtonＹ方向.Checked = True
                    RadioButtonＸ方向.Checked = True
                End If
                If mh.WorkSentakuSyile = 1 Then
                    If mh.TutiKABEBairituChk = False Then
                        ' In wall mode with TutiKABEBairituChk off and a standard factor radio
                        ' from 壁10 to 壁50 checked, the 20 special-wall buttons A to T are shown
                        ' only if one of KabeYoso rows 0 to 19 has a positive column 6. GroupBox2
                        ' is then 100 wide instead of 55.
                        If RadioButton壁10.Checked Or RadioButton壁15.Checked Or RadioButton壁20.Checked Or RadioButton壁25.Checked Or RadioButton壁30.Checked Or RadioButton壁35.Checked Or RadioButton壁40.Checked Or RadioButton壁45.Checked Or RadioButton壁50.Checked Then
                            特殊壁有無 = 0
                            For index = 0 To 19
                                If Val(mh.KabeYoso(index, 6)) > 0 Then
                                    特殊壁有無 = 1
                                End If
                            Next
                            If 特殊壁有無 = 0 Then
                                Me.GroupBox2.Width = 55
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
                                Me.GroupBox2.Width = 100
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
                            If Radio軸組工法.Checked = True Then
                                Group壁仕様.Visible = True
                            End If
                            If Button接合金物一覧.Visible = True Then
                                ' Group壁仕様 goes 5 pixels under GroupBox2 if it then ends at least
                                ' 5 pixels above the button; otherwise it sits to the right of
                                ' GroupBox2. Example: top 100, height 400 and a group 200 high end
                                ' at 705, which fails against a button at 700, so the group moves
                                ' right.
                                If Me.GroupBox2.Top + Me.GroupBox2.Height + 5 + Group壁仕様.Height <= Button接合金物一覧.Top - 5 Then
                                    Group壁仕様.Left = Me.GroupBox2.Left
                                    Group壁仕様.Top = Me.GroupBox2.Top + Me.GroupBox2.Height + 5
                                Else
                                    Group壁仕様.Left = Me.GroupBox2.Left + Me.GroupBox2.Width
                                    Group壁仕様.Top = Me.GroupBox2.Top
                                End If
                            ElseIf Me.GroupBox2.Top + Me.GroupBox2.Height + 5 + Group壁仕様.Height <= main_bord.Top + main_bord.Height Then
                                Group壁仕様.Left = Me.GroupBox2.Left
                                Group壁仕様.Top = Me.GroupBox2.Top + Me.GroupBox2.Height + 5
                            Else
                                Group壁仕様.Left = Me.GroupBox2.Left + Me.GroupBox2.Width
                                Group壁仕様.Top = Me.GroupBox2.Top
                            End If
                        End If
                        ' WorkStyle picks the side list. 8 to 17 list wall memos by method when
                        ' KabeNyuryokujiSiyouChk is set. 34 clears and hides ListBox8. 25 to 30,
                        ' or 78, call ListSpanBunkatuPositions, because And binds tighter than Or.
                        ' 40 to 59 call ListTokusyuKabeYoso.
                        If mh.WorkStyle >= 8 And mh.WorkStyle <= 17 Then
                            If mh.KabeNyuryokujiSiyouChk = True Then
                                If Radio軸組工法.Checked = True Then
                                    Call ListJikugumiKabeMemo()
                                Else
                                    Call ListWakugumiKabeMemo()
                                End If
                            End If
                        ElseIf mh.WorkStyle = 34 Then
                            ListBox8.Items.Clear()
                            ListBox8.Visible = False
                        ElseIf mh.WorkStyle >= 25 And mh.WorkStyle <= 30 Or mh.WorkStyle = 78 Then
                            Call ListSpanBunkatuPositions()
                        ElseIf mh.WorkStyle >= 40 And mh.WorkStyle <= 59 Then
                            Call ListTokusyuKabeYoso()
                        End If
                    End If
                ElseIf mh.WorkSentakuSyile = 9 Then
                    If RadioButton準壁1.Checked Or RadioButton準壁2.Checked Or RadioButton準壁3.Checked Or RadioButton準壁4.Checked Or RadioButton準壁5.Checked Or RadioButton準壁6.Checked Then
                        Group壁種類.Visible = True
                    End If
                End If
                If mh.WorkSentakuSyile = 1 Then
                    筋かい方向表示ToolStripMenuItem.Enabled = True
                    仕様番号表示ToolStripMenuItem.Enabled = True
                    耐力壁仕様一覧ToolStripMenuItem.Enabled = True
                Else
                    筋かい方向表示ToolStripMenuItem.Enabled = False
                    仕様番号表示ToolStripMenuItem.Enabled = False
                    耐力壁仕様一覧ToolStripMenuItem.Enabled = False
                    If mh.WorkStyle = 19 Then
                        Panel属性移動.Visible = True
                    End If
                End If
            ' Runs only for table entries that passed their checks and counters. Every refusal in
            ' the first stage has already left the handler with Exit Sub.
            Case 20 To 22
                '軸組表の共通表示処理
                If mh.Sankozu = 100 And mh.SankoFormChk = True Then
                    SankozuSansyo.Close()
                End If
                iro = False
                mh.WorkLineCount = mh.LineCount
                Call tnl()
                Panel筋かい表.Visible = False
                Panel計測.Visible = False
                Panel属性移動.Visible = False
                直下壁柱ToolStripMenuItem.Checked = False
                Panel梁種類.Visible = False
                Panel分割梁編集.Visible = False
                ListBox8.Visible = False
                ' SavedSnapStatusText keeps snap text label 4, which is blanked below while a table is shown.
                SavedSnapStatusText = ToolStripStatusLabel4.Text
                ' Status texts are saved only when none are pending. Going from one table to
                ' another therefore keeps the floor-plan texts rather than saving the table's own
                ' texts over them.
                If ikn = "" Then
                    ikn = ToolStripStatusLabel1.Text
                    iko = ToolStripStatusLabel2.Text
                    ikp = ToolStripStatusLabel3.Text
                End If
                ' With WorkStyle 4 or 5 and pho() shown in status label 1, CommitCopiedLines runs
                ' before the drawing board is replaced by the table.
                If (mh.WorkStyle = 4 Or mh.WorkStyle = 5) And ToolStripStatusLabel1.Text = pho() Then
                    Call CommitCopiedLines()
                    Panel属性移動.Visible = False
                End If
                Group壁仕様.Visible = False
                ' The toolbar stays disabled while the tables are prepared and is enabled again
                ' after DrawJikugumiSetugoLabels.
                Me.ToolStrip1.Enabled = False
                前に戻すToolStripMenuItem.Enabled = False
                前に戻す２ToolStripMenuItem.Enabled = False
                前に戻す３ToolStripMenuItem.Enabled = False
                バックＤＡＴＡ読込ToolStripMenuItem.Enabled = False
                ' Relayout is done only while SplitterMoved is False. The progress panel is centred with a
                ' 3-pixel left shift. For example, a width of 1200 and a panel width of 400 give a
                ' left of 397.
                If SplitterMoved = False Then
                    GamenSaihyoji()
                    Panel進捗.Left = Int((Me.Width - Panel進捗.Width) / 2 - 3)
                    Panel進捗.Top = Int((Me.Height - Panel進捗.Height) / 2)
                    Panel筋かい表.Left = sub_bord.Left + sub_bord.Width - Panel筋かい表.Width
                    Panel筋かい表.Top = sub_bord.Top
                End If
                Application.DoEvents()
                Panel入力状態.Enabled = False
                Panel上下階枠.Enabled = False
                Panelグリッド分割.Enabled = False
                Application.DoEvents()
                GroupBox1.Visible = False
                Me.GroupBox2.Visible = False
                Group特壁倍率.Visible = False
                Group特筋かい.Visible = False
                Group原点.Visible = False
                List室名一覧.Visible = False
                Panel座標面積.Visible = False
                ToolStrip計算結果.Enabled = False
                ShigutiSubBord.Top = 0
                ShigutiSubBord.Left = 0
                ' Here the 接合金物一覧 button depends only on Kaidate being 0 or 1, without the
                ' axis-row and 軸組 tests the floor-plan part applies.
                If mh.Kaidate < 2 Then
                    Button接合金物一覧.Visible = True
                End If
                GroupBox3.Visible = True
                Me.TabControl1.Visible = False
                StatusStrip1.Visible = True
                ' Status label 2 holding ml.piq() is the mark the overview entry tests to keep the
                ' floor-plan texts saved in ikn, iko and ikp.
                ToolStripStatusLabel1.Text = ml.pjm()
                ToolStripStatusLabel2.Text = ml.piq()
                ToolStripStatusLabel3.Text = ""
                ToolStripStatusLabel4.Text = ""
                ＤＸＦ出力ToolStripMenuItem.Enabled = False
                倒壊解析用ToolStripMenuItem.Enabled = False
                壁重複整理ToolStripMenuItem.Enabled = False
                部屋整理ToolStripMenuItem.Enabled = False
                読込バックデータ保存ToolStripMenuItem.Enabled = False
                読込バックデータ破棄ToolStripMenuItem.Enabled = False
                接合金物再計算ToolStripMenuItem.Enabled = False
                編集ToolStripMenuItem.Enabled = False
                通り芯編集ToolStripMenuItem.Enabled = False
                表示ToolStripMenuItem.Enabled = False
                ToolStrip拡大２.Enabled = False
                ToolStrip計算結果.Enabled = False
                ToolStrip保存.Enabled = False
                上書き保存ToolStripMenuItem.Enabled = False
                名前を付けて保存ToolStripMenuItem.Enabled = False
                Panel筋かい表.Left = sub_bord.Left + sub_bord.Width - Panel筋かい表.Width
                Panel筋かい表.Top = sub_bord.Top
                ' The ratios are refreshed and the tables compacted before DrawJikugumiView draws
                ' the table. DrawJikugumiSetugoLabels then labels what that view drew.
                Call RecalcJunKabeBairitu()
                Call CompactDrawingTables()
                Call DrawJikugumiView()
                Call DrawJikugumiSetugoLabels()
                Me.ToolStrip1.Enabled = True
                Call tic()
                Call tej()
                ' Brace counts and their floor panel exist only for the X and Y tables, JikuHyoji
                ' 1 or 2. The diagonal table gets neither, and the sub-panel button stays as the
                ' diagonal case left it.
                If mh.JikuHyoji = 1 Or mh.JikuHyoji = 2 Then
                    Call UpdateSujikaiCounts()
                    Call LayoutSujikaiFloorCountPanel()
                    If サブパネルToolStripMenuItem.Checked = True Then
                        Panel筋かい表.Visible = True
                    End If
                    サブパネルButton.Enabled = True
                End If
                ' The table is drawn on sub_bord inside ShigutiMainBord. Both scroll positions are
                ' reset so every table opens at its top-left corner, whatever the previous table
                ' was scrolled to.
                main_bord.Visible = False
                sub_bord.Visible = True
                ShigutiMainBord.Visible = True
                sub_bord.Focus()
                System.Windows.Forms.Cursor.Current = Cursors.Default
                ShigutiSubBord.Select()
                ShigutiMainBord.AutoScrollPosition = New Point(0, 0)
                ShigutiSubBord.Location = New Point(0, 0)
                If mh.WorkSentakuSyile = 13 Then
                    Group小屋太陽Ｐ.Visible = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Runs the input checks made before a wall calculation: the Af floor areas against the
    ''' storey labels (CheckUchiwakeAfMatchesSoAf), then the roof class against the roof finish (CheckYaneClassMatchesSiage). Each only
    ''' warns, so the calculation goes on either way.
    ''' </summary>
    Private Sub CheckAfAndRoofInputs()
        CheckUchiwakeAfMatchesSoAf()
        CheckYaneClassMatchesSiage()
    End Sub

    ''' <summary>
    ''' Rebuilds the quarter-strip floor areas (JusokuTakakuMenseki, JusikuKaiMenseki1/2) after
    ''' CalcJusikuKoyaMenseki, CalcJusikuBalMenseki and AddJusikuBalKaku3Menseki. CalcJusokuMenseki only adds to these tables, so they are cleared first.
    ''' CalcJusokuKabe then runs the quarter check on them.
    ''' </summary>
    Private Sub RebuildJusokuMenseki()
        Dim i, j As Integer
        ' Clears the 16 cells of JusokuTakakuMenseki and 8 cells of each JusikuKaiMenseki table.
        ' Any other index ranges are left as they are.
        For i = 0 To 3
            For j = 0 To 3
                mh.JusokuTakakuMenseki(i, j) = 0
            Next j
        Next i
        For i = 0 To 1
            For j = 0 To 3
                mh.JusikuKaiMenseki1(i, j) = 0
                mh.JusikuKaiMenseki2(i, j) = 0
            Next j
        Next i
        CalcJusokuMenseki()
        CalcJusokuKabe()
    End Sub

    ''' <summary>
    ''' Floor areas of storeys 1 to 3 from the drawn floors: quads (CadData type 2), triangles
    ''' (type 5) and polygons (type 500), one figure per storey (column 8) and figure number (column
    ''' 9). The attic rooms (type 10 with column 11 = 0, as CalcJusikuKoyaMenseki reads them) go to KoyauraMenseki
    ''' and SumKoyauraMenseki instead of 重床面積, and their highest attic height (column 5) to
    ''' MaxKoyaTakasa. A quad or room takes the box of its edges; a triangle or polygon takes the
    ''' points its rows start at, in row order, as UpdateTakakuYukaData does. Coordinates are in
    ''' mm and areas in m², cut to four decimals. Each figure adds one row to YukaSyuturyokuData1-3
    ''' (0 width, 1 depth, 4 area, 5 type) and its area to SumYukaMensekiB and SumYukaMenseki; a
    ''' floor also adds its first moment (area × centre in m) to SumNX/SumNY. A storey's totals are
    ''' also its share (the Sub arrays) in the storey below. The extent of each storey goes to
    ''' MaxWidthX1..Y2, each storey's own centre of gravity to JusinX/Y, and CalcJusin then places the
    ''' centres of gravity of the lower storeys.
    ''' </summary>
    Private Sub CalcYukaMensekiPerStorey()
        Dim i, n, k, c, kind As Integer
        ' px and py hold up to 30 points of one figure, plus a closing copy of the first point at
        ' index c + 1. That is why the point count stops at 30.
        Dim px(31), py(31) As Double
        Dim a2, a, sx, sy, w, d As Double
        Dim x1, x2, y1, y2 As Double
        Dim first(3) As Boolean
        Dim key As String
        ' Keys of the figures already measured. Each figure is handled once, at its first row, and
        ' its later rows are skipped when the outer loop reaches them.
        Dim done As New System.Collections.Generic.List(Of String)
        Dim tbl(,) As Object
        ' All per-storey totals, counts and extents for storeys 1 to 3 are zeroed, so a repeated
        ' calculation does not add onto the previous run.
        For k = 1 To 3
            mh.SumYukaMenseki(k) = 0 : mh.SumYukaMensekiB(k) = 0 : mh.重床面積(k) = 0
            mh.KoyauraMenseki(k) = 0 : mh.SumKoyauraMenseki(k) = 0 : mh.MaxKoyaTakasa(k) = 0
            mh.SumNX(k) = 0 : mh.SumNY(k) = 0
            mh.SumYukaMensekiSub(k) = 0 : mh.SumNXSub(k) = 0 : mh.SumNYSub(k) = 0
            mh.YukaMaisu(k) = 0
            mh.MaxWidthX1(k) = 0 : mh.MaxWidthX2(k) = 0 : mh.MaxWidthY1(k) = 0 : mh.MaxWidthY2(k) = 0
            first(k) = True
        Next k
        For i = 1 To mh.LineCount
            kind = Val(mh.CadData(i, 0))
            k = Val(mh.CadData(i, 8))
            ' Attic rooms are type 10 with column 11 = 0. Other type-10 rows, and every kind but
            ' 2, 5 and 500, are skipped. A 2, 5 or 500 row on a storey outside 1 to 3 passes this
            ' test but the next one does nothing with it.
            If kind = 10 And mh.CadData(i, 11) = 0 Then
                If k < 1 Or k > 3 Then GoTo NextFigure
            ElseIf kind <> 2 And kind <> 5 And kind <> 500 Then
                GoTo NextFigure
            End If
            If k >= 1 And k <= 3 Then
                ' Figures are identified by kind, storey and figure number. For example, quad
                ' number 7 on storey 2 gives the key "2,2,7", so a triangle numbered 7 there is a
                ' separate figure.
                key = kind & "," & k & "," & mh.CadData(i, 9)
                If done.Contains(key) = False Then
                    done.Add(key)
                    c = 0
                    ' The box starts at this row's start point and grows over every row of the
                    ' figure, including this one, taking in both end points of each row.
                    x1 = Val(mh.CadData(i, 1)) : x2 = x1 : y1 = Val(mh.CadData(i, 2)) : y2 = y1
                    For n = i To mh.LineCount
                        ' Rows after the 30th of a figure are ignored for both points and box.
                        If Val(mh.CadData(n, 0)) = kind And Val(mh.CadData(n, 8)) = k And mh.CadData(n, 9) = mh.CadData(i, 9) And c < 30 Then
                            c = c + 1
                            px(c) = Val(mh.CadData(n, 1)) : py(c) = Val(mh.CadData(n, 2))
                            x1 = Math.Min(x1, Math.Min(px(c), Val(mh.CadData(n, 3))))
                            x2 = Math.Max(x2, Math.Max(px(c), Val(mh.CadData(n, 3))))
                            y1 = Math.Min(y1, Math.Min(py(c), Val(mh.CadData(n, 4))))
                            y2 = Math.Max(y2, Math.Max(py(c), Val(mh.CadData(n, 4))))
                        End If
                    Next n
                    w = x2 - x1 : d = y2 - y1
                    ' Quads and attic rooms take their box. For example, x from 0 to 3640 and y
                    ' from 0 to 2730 give 9,937,200 mm² and a centre of (1820, 1365).
                    If kind = 2 Or kind = 10 Then
                        a = w * d
                        sx = (x1 + x2) / 2 : sy = (y1 + y2) / 2
                    ElseIf c >= 3 Then
                        ' Shoelace sum over the closed ring; the centre follows from the same
                        ' cross products.
                        px(c + 1) = px(1) : py(c + 1) = py(1)
                        ' Example triangle (0,0), (4000,0), (0,3000): the cross products sum to
                        ' 12,000,000, the centre comes out at (1333.3, 1000), and the area is
                        ' 6,000,000 mm². A clockwise ring gives a negative sum; the centre still
                        ' comes out right because it is divided by the signed sum, and Abs gives
                        ' the area.
                        a2 = 0 : sx = 0 : sy = 0
                        For n = 1 To c
                            a = px(n) * py(n + 1) - px(n + 1) * py(n)
                            a2 = a2 + a
                            sx = sx + (px(n) + px(n + 1)) * a
                            sy = sy + (py(n) + py(n + 1)) * a
                        Next n
                        ' Collinear or repeated points sum to 0. Such a figure is dropped
                        ' entirely, which also keeps the centre division from dividing by zero.
                        If a2 = 0 Then GoTo NextFigure
                        sx = sx / (3 * a2) : sy = sy / (3 * a2)
                        a = Math.Abs(a2) / 2
                    Else
                        GoTo NextFigure
                    End If
                    ' Converts mm² to m², cut to four decimals. 9,937,200 gives Fix(99,372) /
                    ' 10,000 = 9.9372, and 12,345,678 gives 12.3456.
                    a = Fix(a / 100) / 10000
                    mh.SumYukaMensekiB(k) = mh.SumYukaMensekiB(k) + a
                    mh.SumYukaMenseki(k) = mh.SumYukaMenseki(k) + a
                    If kind = 10 Then
                        ' An attic room counts in the totals with its attic area, not in the
                        ' floor area 重床面積 nor in the moments.
                        mh.KoyauraMenseki(k) = mh.KoyauraMenseki(k) + a
                        mh.SumKoyauraMenseki(k) = mh.SumKoyauraMenseki(k) + a
                        ' The room's attic height (column 5) sets the storey's highest one.
                        If Val(mh.CadData(i, 5)) > Val(mh.MaxKoyaTakasa(k)) Then mh.MaxKoyaTakasa(k) = Val(mh.CadData(i, 5))
                        GoTo AddRow
                    End If
                    mh.重床面積(k) = mh.重床面積(k) + a
                    ' The moment uses the centre in metres. For example, 9.9372 m² centred at X
                    ' 1820 mm adds about 18.0857 to SumNX.
                    mh.SumNX(k) = mh.SumNX(k) + a * sx / 1000
                    mh.SumNY(k) = mh.SumNY(k) + a * sy / 1000
                    ' The first floor figure of a storey sets the extent outright, so a storey
                    ' drawn away from the origin does not keep 0 as one of its limits.
                    If first(k) Then
                        mh.MaxWidthX1(k) = x1 : mh.MaxWidthX2(k) = x2 : mh.MaxWidthY1(k) = y1 : mh.MaxWidthY2(k) = y2
                        first(k) = False
                    Else
                        If x1 < mh.MaxWidthX1(k) Then mh.MaxWidthX1(k) = x1
                        If x2 > mh.MaxWidthX2(k) Then mh.MaxWidthX2(k) = x2
                        If y1 < mh.MaxWidthY1(k) Then mh.MaxWidthY1(k) = y1
                        If y2 > mh.MaxWidthY2(k) Then mh.MaxWidthY2(k) = y2
                    End If
AddRow:
                    ' At most 100 rows per storey are recorded; later figures still count in all
                    ' sums. Each new row is first cleared in columns 0 to 9 before its values are
                    ' written.
                    If mh.YukaMaisu(k) < 100 Then
                        mh.YukaMaisu(k) = mh.YukaMaisu(k) + 1
                        Select Case k
                            Case 1
                                tbl = mh.YukaSyuturyokuData1
                            Case 2
                                tbl = mh.YukaSyuturyokuData2
                            Case Else
                                tbl = mh.YukaSyuturyokuData3
                        End Select
                        For n = 0 To 9
                            tbl(mh.YukaMaisu(k), n) = 0
                        Next n
                        tbl(mh.YukaMaisu(k), 0) = w
                        tbl(mh.YukaMaisu(k), 1) = d
                        tbl(mh.YukaMaisu(k), 4) = a
                        tbl(mh.YukaMaisu(k), 5) = kind
                        tbl(mh.YukaMaisu(k), 8) = ""
                    End If
                End If
            End If
NextFigure:
        Next i
        For k = 1 To 3
            mh.SumYukaMensekiSub(k) = mh.SumYukaMenseki(k)
            mh.SumNXSub(k) = mh.SumNX(k)
            mh.SumNYSub(k) = mh.SumNY(k)
            ' A storey's own centre of gravity (mm), as CalcJusin forms it; CalcJusin redoes the lower storeys
            ' of a two- or three-storey house with the storeys above.
            mh.JusinX(k) = 0 : mh.JusinY(k) = 0
            ' Centre = moment × 1000 / floor area, cut. The triangle above alone gives SumNX 8.0
            ' and JusinX Fix(8000 / 6) = 1333. A storey with no floor area keeps 0.
            If mh.重床面積(k) > 0 Then
                mh.JusinX(k) = Fix((mh.SumNX(k) * 1000) / mh.重床面積(k))
                mh.JusinY(k) = Fix((mh.SumNY(k) * 1000) / mh.重床面積(k))
            End If
        Next k
        mh.YukaMensekiSanteiCHK = True
        CalcJusin()
    End Sub

    ''' <summary>
    ''' Wall amounts of the bearing walls (CadData type 4) per storey (column 8, 1 to 3). A wall
    ''' whose ends share Y runs in X, one whose ends share X runs in Y; its amount is factor
    ''' (column 9, where the drawing stores KabeBairitu) × length, cut as Fix(factor × length ×
    ''' 10) / 100 as CalcJuntaiKabeRyo does. The sums go to
    ''' SumKabeRyoX/Y and SumKabeRyoX1/Y1, the first moments to SumKabeKryoriX/Y, one row per wall
    ''' to KabeSyuturyokuData1-3X/Y with the columns CalcJuntaiKabeRyo uses, then the centre of rigidity
    ''' (GosinX/Y), the torsion sums, the elastic radii, the eccentric distances and ratios and the
    ''' allowed distances, by the formulas CalcJuntaiKabeRyo applies to its Seino_ arrays. Slanted walls are
    ''' not counted here.
    ''' </summary>
    Private Sub CalcTairyokuKabeRyo()
        Dim i, k, n, m As Integer
        Dim f, L, r As Double
        Dim tbl(,) As Object
        ' Sums for storeys 0 to 3, and all 101 × 11 cells of the six wall tables, are zeroed so a
        ' rerun starts empty.
        For k = 0 To 3
            mh.SumKabeRyoX(k) = 0 : mh.SumKabeRyoY(k) = 0
            mh.SumKabeRyoX1(k) = 0 : mh.SumKabeRyoY1(k) = 0
            mh.SumKabeKryoriX(k) = 0 : mh.SumKabeKryoriY(k) = 0
            mh.SumKabeNejiriX(k) = 0 : mh.SumKabeNejiriY(k) = 0
            mh.KabeMaisuDataX(k) = 0 : mh.KabeMaisuDataY(k) = 0
            mh.GosinX(k) = 0 : mh.GosinY(k) = 0
        Next k
        For n = 0 To 100
            For m = 0 To 10
                mh.KabeSyuturyokuData1X(n, m) = 0 : mh.KabeSyuturyokuData1Y(n, m) = 0
                mh.KabeSyuturyokuData2X(n, m) = 0 : mh.KabeSyuturyokuData2Y(n, m) = 0
                mh.KabeSyuturyokuData3X(n, m) = 0 : mh.KabeSyuturyokuData3Y(n, m) = 0
            Next m
        Next n
        For i = 1 To mh.LineCount
            k = Val(mh.CadData(i, 8))
            ' A wall counts in X when its two Y values match, and in Y when its two X values
            ' match. Any other slope counts in neither direction.
            If mh.CadData(i, 0) = 4 And k >= 1 And k <= 3 Then
                f = Val(mh.CadData(i, 9))
                If Val(mh.CadData(i, 2)) = Val(mh.CadData(i, 4)) Then
                    L = Math.Abs(Val(mh.CadData(i, 3)) - Val(mh.CadData(i, 1)))
                    ' Amount example: factor 2.5 over 1820 gives Fix(45,500) / 100 = 455, and
                    ' factor 1.25 over 455 gives Fix(5,687.5) / 100 = 56.87.
                    r = Fix(f * L * 10) / 100
                    mh.SumKabeRyoX(k) = mh.SumKabeRyoX(k) + r
                    ' An X wall adds amount × its Y, so the centre of rigidity found from X walls
                    ' is a Y value. Y walls do the same with X.
                    mh.SumKabeKryoriX(k) = mh.SumKabeKryoriX(k) + r * Val(mh.CadData(i, 2))
                    ' At most 100 rows per storey and direction are kept. Row numbers start at 1
                    ' and row 0 stays zero. Walls beyond the limit still count in the sums.
                    If mh.KabeMaisuDataX(k) < 100 Then
                        mh.KabeMaisuDataX(k) = mh.KabeMaisuDataX(k) + 1
                        Select Case k
                            Case 1
                                tbl = mh.KabeSyuturyokuData1X
                            Case 2
                                tbl = mh.KabeSyuturyokuData2X
                            Case Else
                                tbl = mh.KabeSyuturyokuData3X
                        End Select
                        n = mh.KabeMaisuDataX(k)
                        ' Row layout: column 0 holds the wall's line (its Y for an X wall), column
                        ' 7 its start along the wall, 1 the factor as drawn, 2 the length and 3
                        ' the amount.
                        tbl(n, 0) = mh.CadData(i, 2)
                        tbl(n, 7) = mh.CadData(i, 1)
                        tbl(n, 1) = mh.CadData(i, 9)
                        tbl(n, 2) = L
                        tbl(n, 3) = r
                        ' ipj is set to this row just before SetJuntaiKabeLabelText is called, and
                        ' JuntaiKabeLabelText is read straight after it into column 4.
                        ipj = i
                        SetJuntaiKabeLabelText()
                        tbl(n, 4) = JuntaiKabeLabelText
                        ' Column 8 is factor × length × start X, divided by 10, cut, then divided
                        ' by 1000. For example, 2.5 × 1820 × 3640 / 10 = 1,656,200, giving 1656.2.
                        tbl(n, 8) = Fix(f * L * Val(mh.CadData(i, 1)) / 10) / 1000
                    End If
                ElseIf Val(mh.CadData(i, 1)) = Val(mh.CadData(i, 3)) Then
                    L = Math.Abs(Val(mh.CadData(i, 4)) - Val(mh.CadData(i, 2)))
                    r = Fix(f * L * 10) / 100
                    mh.SumKabeRyoY(k) = mh.SumKabeRyoY(k) + r
                    mh.SumKabeKryoriY(k) = mh.SumKabeKryoriY(k) + r * Val(mh.CadData(i, 1))
                    If mh.KabeMaisuDataY(k) < 100 Then
                        mh.KabeMaisuDataY(k) = mh.KabeMaisuDataY(k) + 1
                        Select Case k
                            Case 1
                                tbl = mh.KabeSyuturyokuData1Y
                            Case 2
                                tbl = mh.KabeSyuturyokuData2Y
                            Case Else
                                tbl = mh.KabeSyuturyokuData3Y
                        End Select
                        n = mh.KabeMaisuDataY(k)
                        tbl(n, 0) = mh.CadData(i, 1)
                        tbl(n, 7) = mh.CadData(i, 2)
                        tbl(n, 1) = mh.CadData(i, 9)
                        tbl(n, 2) = L
                        tbl(n, 3) = r
                        ipj = i
                        SetJuntaiKabeLabelText()
                        tbl(n, 4) = JuntaiKabeLabelText
                        tbl(n, 8) = Fix(f * L * Val(mh.CadData(i, 1)) / 10) / 1000
                    End If
                End If
            End If
        Next i
        For k = 1 To 3
            ' Sums are rounded half up to two decimals to remove floating drift. For example,
            ' 193.369999 becomes 193.37, and 10.005 becomes 10.01.
            mh.SumKabeRyoX(k) = Fix(mh.SumKabeRyoX(k) * 100 + 0.5) / 100
            mh.SumKabeRyoY(k) = Fix(mh.SumKabeRyoY(k) * 100 + 0.5) / 100
            mh.SumKabeRyoX1(k) = mh.SumKabeRyoX(k)
            mh.SumKabeRyoY1(k) = mh.SumKabeRyoY(k)
            ' GosinY = Σ(amount × Y) / Σ amount over X walls. Two walls of 455 at Y 0 and Y 7280
            ' give 3,312,400 / 910 = 3640. A direction with no walls keeps 0.
            If mh.SumKabeRyoX(k) > 0 Then mh.GosinY(k) = Fix(mh.SumKabeKryoriX(k) / mh.SumKabeRyoX(k))
            If mh.SumKabeRyoY(k) > 0 Then mh.GosinX(k) = Fix(mh.SumKabeKryoriY(k) / mh.SumKabeRyoY(k))
        Next k
        ' Torsion sums: each wall's amount times the square of its distance from the centre of
        ' rigidity across the wall.
        For i = 1 To mh.LineCount
            k = Val(mh.CadData(i, 8))
            If mh.CadData(i, 0) = 4 And k >= 1 And k <= 3 Then
                f = Val(mh.CadData(i, 9))
                If Val(mh.CadData(i, 2)) = Val(mh.CadData(i, 4)) Then
                    r = Fix(f * Math.Abs(Val(mh.CadData(i, 3)) - Val(mh.CadData(i, 1))) * 10) / 100
                    ' Each wall adds amount × (distance across it from the rigidity centre)². With
                    ' the pair above, each wall adds 455 × 3640² = 6,028,568,000.
                    mh.SumKabeNejiriX(k) = mh.SumKabeNejiriX(k) + r * (Val(mh.CadData(i, 2)) - mh.GosinY(k)) ^ 2
                ElseIf Val(mh.CadData(i, 1)) = Val(mh.CadData(i, 3)) Then
                    r = Fix(f * Math.Abs(Val(mh.CadData(i, 4)) - Val(mh.CadData(i, 2))) * 10) / 100
                    mh.SumKabeNejiriY(k) = mh.SumKabeNejiriY(k) + r * (Val(mh.CadData(i, 1)) - mh.GosinX(k)) ^ 2
                End If
            End If
        Next i
        For k = 1 To 3
            ' 5000 stays as the allowed distance for any direction whose elastic radius comes out
            ' 0.
            mh.KyoyoHensinKyoriX(k) = 5000
            mh.KyoyoHensinKyoriY(k) = 5000
            If mh.SumKabeRyoX(k) = 0 Then
                mh.DanryokuHankeiX(k) = 0
            Else
                ' Radius = √((X torsion + Y torsion) / amount in that direction), cut. The pair
                ' above with no Y walls gives √(12,057,136,000 / 910) = 3640.
                mh.DanryokuHankeiX(k) = Fix(Math.Sqrt((mh.SumKabeNejiriX(k) + mh.SumKabeNejiriY(k)) / mh.SumKabeRyoX(k)))
            End If
            If mh.SumKabeRyoY(k) = 0 Then
                mh.DanryokuHankeiY(k) = 0
            Else
                mh.DanryokuHankeiY(k) = Fix(Math.Sqrt((mh.SumKabeNejiriY(k) + mh.SumKabeNejiriX(k)) / mh.SumKabeRyoY(k)))
            End If
            ' Across X walls the eccentric distance compares GosinY with JusinY from the floor
            ' step. 3640 against 3000 gives 640.
            mh.HensinKyoriX(k) = Math.Abs(mh.GosinY(k) - mh.JusinY(k))
            mh.HensinKyoriY(k) = Math.Abs(mh.GosinX(k) - mh.JusinX(k))
            ' Without a radius, the ratio is taken against the storey's Y extent instead, and is 0
            ' when that extent is also 0.
            If mh.DanryokuHankeiX(k) = 0 Then
                If mh.MaxWidthY2(k) - mh.MaxWidthY1(k) = 0 Then
                    mh.HensinRituX(k) = 0
                Else
                    mh.HensinRituX(k) = Fix((mh.HensinKyoriX(k) * 1000) / (mh.MaxWidthY2(k) - mh.MaxWidthY1(k))) / 1000
                End If
            Else
                ' Ratio to three decimals, cut: 640 × 1000 / 3640 = 175.8, giving 0.175. The
                ' allowed distance is KyoyoHensinRitu × radius, cut; a ratio of 0.3 would give
                ' 1092.
                mh.HensinRituX(k) = Fix((mh.HensinKyoriX(k) * 1000) / mh.DanryokuHankeiX(k)) / 1000
                mh.KyoyoHensinKyoriX(k) = Fix(mh.KyoyoHensinRitu * mh.DanryokuHankeiX(k))
            End If
            If mh.DanryokuHankeiY(k) = 0 Then
                If mh.MaxWidthX2(k) - mh.MaxWidthX1(k) = 0 Then
                    mh.HensinRituY(k) = 0
                Else
                    mh.HensinRituY(k) = Fix((mh.HensinKyoriY(k) * 1000) / (mh.MaxWidthX2(k) - mh.MaxWidthX1(k))) / 1000
                End If
            Else
                mh.HensinRituY(k) = Fix((mh.HensinKyoriY(k) * 1000) / mh.DanryokuHankeiY(k)) / 1000
                mh.KyoyoHensinKyoriY(k) = Fix(mh.KyoyoHensinRitu * mh.DanryokuHankeiY(k))
            End If
        Next k
        mh.KabeRyoSanteiCHK = True
    End Sub

    ''' <summary>
    ''' Floor detail rows of storeys 1 and 2 for the performance sheet: each quad floor (Kaku4
    ''' number in column 9) that has dimension helper lines (CadData type 21, column 11 not 0) on
    ''' the storey gets one row of kind 21 in Seino_YukaSyuturyokuData1/2 with the box of those
    ''' lines (0 width, 1 depth in mm), its area in m² (2, cut to four decimals), the kind (3) and
    ''' an empty note (4). Seino_YukaMaisu counts the rows, at most 20, and Seino_JUNYukaMenseki
    ''' sums their areas.
    ''' </summary>
    Private Sub BuildSeinoYukaRows()
        Dim i, k, q, c As Integer
        Dim x1, x2, y1, y2, a As Double
        Dim tbl(,) As Object
        For k = 1 To 2
            mh.Seino_YukaMaisu(k) = 0
            mh.Seino_JUNYukaMenseki(k) = 0
            If k = 1 Then
                tbl = mh.Seino_YukaSyuturyokuData1
            Else
                tbl = mh.Seino_YukaSyuturyokuData2
            End If
            ' Each Kaku4 number from 1 to Kaku4Count is a candidate floor. All rows are scanned
            ' for each number, so the work grows with Kaku4Count × LineCount.
            For q = 1 To mh.Kaku4Count
                c = 0
                For i = 1 To mh.LineCount
                    If mh.CadData(i, 0) = 21 And mh.CadData(i, 8) = k And mh.CadData(i, 9) = q And mh.CadData(i, 11) <> 0 Then
                        c = c + 1
                        ' The first matching line sets the box from its two ends. Later lines only
                        ' widen it.
                        If c = 1 Then
                            x1 = Math.Min(Val(mh.CadData(i, 1)), Val(mh.CadData(i, 3))) : x2 = Math.Max(Val(mh.CadData(i, 1)), Val(mh.CadData(i, 3)))
                            y1 = Math.Min(Val(mh.CadData(i, 2)), Val(mh.CadData(i, 4))) : y2 = Math.Max(Val(mh.CadData(i, 2)), Val(mh.CadData(i, 4)))
                        Else
                            x1 = Math.Min(x1, Math.Min(Val(mh.CadData(i, 1)), Val(mh.CadData(i, 3))))
                            x2 = Math.Max(x2, Math.Max(Val(mh.CadData(i, 1)), Val(mh.CadData(i, 3))))
                            y1 = Math.Min(y1, Math.Min(Val(mh.CadData(i, 2)), Val(mh.CadData(i, 4))))
                            y2 = Math.Max(y2, Math.Max(Val(mh.CadData(i, 2)), Val(mh.CadData(i, 4))))
                        End If
                    End If
                Next i
                ' A floor with no helper lines adds no row. Once 20 rows exist, later floors are
                ' left out of both the rows and Seino_JUNYukaMenseki.
                If c > 0 And mh.Seino_YukaMaisu(k) < 20 Then
                    ' Example: lines spanning 5460 by 3640 give 19,874,400 mm² and Fix(198,744) /
                    ' 10,000 = 19.8744 m².
                    a = Fix((x2 - x1) * (y2 - y1) / 100) / 10000
                    mh.Seino_YukaMaisu(k) = mh.Seino_YukaMaisu(k) + 1
                    tbl(mh.Seino_YukaMaisu(k), 0) = x2 - x1
                    tbl(mh.Seino_YukaMaisu(k), 1) = y2 - y1
                    tbl(mh.Seino_YukaMaisu(k), 2) = a
                    tbl(mh.Seino_YukaMaisu(k), 3) = 21
                    tbl(mh.Seino_YukaMaisu(k), 4) = ""
                    mh.Seino_JUNYukaMenseki(k) = mh.Seino_JUNYukaMenseki(k) + a
                End If
            Next q
        Next k
    End Sub

End Class
