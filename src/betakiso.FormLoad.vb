' Builds the mat-foundation form when it opens: it sizes and places the window, tab control and
' panels, fills the combo boxes and radio captions from the module-level tables, then puts saved
' horizontal-load values back on screen. After restoring, it checks the saved data against the
' main window (`maincad`). It offers to clear earthquake results whose inputs no longer match,
' resets a weight total that does not equal its parts, and warns when stored ground-pressure
' weights or the wind base value differ from the current settings. `Kaidate`, `KeisanHoho` and
' `TaiHuTokyu` choose which of these checks run.
Imports System.Drawing.Printing
Imports ma.mh
Imports ma.ml
Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created in Load around `TabControl1`, so it is only usable once Load has run.
    ''' </summary>
    Private TabVisibility As TabPageVisibility

    ''' <summary>
    ''' Set to 4 each time the form loads.
    ''' </summary>
    Private ActiveTabKind As Integer
    ''' <summary>
    ''' Sets up the form once, when it loads.
    ''' </summary>
    Private Sub 基礎_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sum of the individual horizontal-load weights, compared below with the stored total in
        ' slot 14; it stays 0 when `Kaidate` is neither 0 nor 1.
        Dim partSum As Single = 0
        Dim total As Single = 0
        ' This 900 is the width used to centre the tab control below, before the window bounds are
        ' copied from `maincad` or the settings; for example Int((900 - 850) / 2 - 7) = 18.
        Me.Width = 900
        Me.Height = 680
        ベタ基礎FormChk = True
        ToolTip1.ShowAlways = True                 'ToolTipを表示
        TabVisibility = New TabPageVisibility(TabControl1)
        TabControl1.Top = 29
        TabControl1.Width = 850
        TabControl1.Height = 600
        TabControl1.Left = Int((Me.Width - TabControl1.Width) / 2 - 7)
        ActiveTabKind = 4
        並替ToolStripMenuItem.Enabled = False
        複写ToolStripMenuItem.Enabled = False
        ' A normal main window is matched exactly. Otherwise the bounds come from
        ' `KankyoSettei(0..3)` and are set before maximizing, so they become the size the form
        ' returns to when un-maximized.
        If maincad.WindowState = FormWindowState.Normal Then
            Me.Width = maincad.Width
            Me.Height = maincad.Height
            Me.Left = maincad.Left
            Me.Top = maincad.Top
        Else
            Me.Left = KankyoSettei(0)
            Me.Top = KankyoSettei(1)
            Me.Width = KankyoSettei(2)
            Me.Height = KankyoSettei(3)
            Me.WindowState = FormWindowState.Maximized
        End If
        Panel並替.Top = 30
        Panel並替.Left = 40
        ' Centres the print panel using its width before it is set to 380 two lines below, and
        ' uses the window width just chosen above.
        Panel印刷.Left = (Me.Width - Panel印刷.Width) / 2
        Panel印刷.Top = 200
        Panel印刷.Width = 380
        Panel印刷.Height = 340
        ' All the calculation panels sit at the origin of their parent, so they overlap and only
        ' the one made visible shows.
        Panel接地圧.Top = 0
        Panel水平荷重.Top = 0
        Panelスラブ.Top = 0
        Panel基礎梁.Top = 0
        Panel接地圧.Left = 0
        Panel水平荷重.Left = 0
        Panelスラブ.Left = 0
        Panel基礎梁.Left = 0
        Panel各種計算式.Top = 0
        Panel各種計算式.Left = 0
        Panel人通口.Top = 0
        Panel人通口.Left = 0
        Panel接地圧.BackColor = Color.Transparent
        Panel水平荷重.BackColor = Color.Transparent
        Panelスラブ.BackColor = Color.Transparent
        Panel基礎梁.BackColor = Color.Transparent
        Panel各種計算式.BackColor = Color.Transparent
        Panel人通口.BackColor = Color.Transparent
        ' All five support pictures share the position (60, 30), so whichever one is visible
        ' appears in the same spot; only the first is shown at load.
        Picture基礎梁支持10.Visible = True
        Picture基礎梁支持10.Top = 60
        Picture基礎梁支持10.Left = 30
        Picture基礎梁支持20.Top = 60
        Picture基礎梁支持20.Left = 30
        Picture基礎梁支持30.Top = 60
        Picture基礎梁支持30.Left = 30
        Picture基礎梁支持40.Top = 60
        Picture基礎梁支持40.Left = 30
        Picture基礎梁支持50.Top = 60
        Picture基礎梁支持50.Left = 30
        ' Each `Items.Add` call appends in order, so the list order here is the order the user
        ' sees.
        Combo風圧粗度風速.Items.Add(ΥΧ)
        Combo風圧粗度風速.Items.Add(ml.ΥН)
        Combo風圧粗度風速.Items.Add(ml.ΥО)
        Combo風圧粗度風速.Items.Add(ml.ΥП)
        Combo風圧粗度風速.Items.Add(ml.ΥР)
        Combo風圧粗度風速.Items.Add(ml.ΥС)
        Combo風圧粗度風速.Items.Add(ml.ΥТ)
        Combo風圧粗度風速.Items.Add(ml.ΥУ)
        Combo風圧粗度風速.Items.Add(ml.ΥФ)
        Comboスラブ断面鉄筋強度.Items.Add(Τҗ)
        Comboスラブ断面鉄筋強度.Items.Add(ΤӘ)
        Comboスラブ断面鉄筋強度.Items.Add(Τә)
        Combo基礎梁主筋強度.Items.Add(Τҗ)
        Combo基礎梁主筋強度.Items.Add(ΤӘ)
        Combo基礎梁主筋強度.Items.Add(Τә)
        Combo基礎梁STP筋強度.Items.Add(Τҗ)
        Combo基礎梁STP筋強度.Items.Add(ΤӘ)
        Combo基礎梁STP筋強度.Items.Add(Τә)
        Comboあばら筋フック.Items.Add(ssj)
        Comboあばら筋フック.Items.Add(ssm)
        Comboあばら筋フック.Items.Add(ΣҢ)
        ' Each of the three strength combos starts on the first item added to it.
        Comboスラブ断面鉄筋強度.Text = Τҗ()
        Combo基礎梁主筋強度.Text = Τҗ()
        Combo基礎梁STP筋強度.Text = Τҗ()
        Comboスラブ断面鉄筋1.Items.Add(ΤҚ)
        Comboスラブ断面鉄筋1.Items.Add(ΥЧ)
        Comboスラブ断面鉄筋1.Items.Add(ΣΞ)
        Comboスラブ断面鉄筋1.Items.Add(ΥЦ)
        Comboスラブ断面鉄筋1.Items.Add(ttz)
        Comboスラブ断面鉄筋1.Items.Add(ΥШ)
        Comboスラブ断面鉄筋1.Items.Add(ΥЩ)

        Comboスラブ断面鉄筋2.Items.Add(ΤҚ)
        Comboスラブ断面鉄筋2.Items.Add(ΥЧ)
        Comboスラブ断面鉄筋2.Items.Add(ΣΞ)
        Comboスラブ断面鉄筋2.Items.Add(ΥЦ)
        Comboスラブ断面鉄筋2.Items.Add(ttz)
        Comboスラブ断面鉄筋2.Items.Add(ΥШ)
        Comboスラブ断面鉄筋2.Items.Add(ΥЩ)
        '----------------------------------------------------------------------
        Comboスラブ断面鉄筋3.Items.Add(ΤҚ)
        Comboスラブ断面鉄筋3.Items.Add(ΥЧ)
        Comboスラブ断面鉄筋3.Items.Add(ΣΞ)
        Comboスラブ断面鉄筋3.Items.Add(ΥЦ)
        Comboスラブ断面鉄筋3.Items.Add(ttz)
        Comboスラブ断面鉄筋3.Items.Add(ΥШ)
        Comboスラブ断面鉄筋3.Items.Add(ΥЩ)

        Comboスラブ断面鉄筋4.Items.Add(ΤҚ)
        Comboスラブ断面鉄筋4.Items.Add(ΥЧ)
        Comboスラブ断面鉄筋4.Items.Add(ΣΞ)
        Comboスラブ断面鉄筋4.Items.Add(ΥЦ)
        Comboスラブ断面鉄筋4.Items.Add(ttz)
        Comboスラブ断面鉄筋4.Items.Add(ΥШ)
        Comboスラブ断面鉄筋4.Items.Add(ΥЩ)
        ' Each of the four slab bar combos starts on the third entry of its list.
        Comboスラブ断面鉄筋1.Text = ΣΞ()
        Comboスラブ断面鉄筋2.Text = ΣΞ()
        Comboスラブ断面鉄筋3.Text = ΣΞ()
        Comboスラブ断面鉄筋4.Text = ΣΞ()
        Combo基礎梁主筋.Items.Add(ΤҚ)
        Combo基礎梁主筋.Items.Add(ΣΞ)
        Combo基礎梁主筋.Items.Add(ttz)
        Combo基礎梁主筋.Items.Add(ΥЩ)
        Combo基礎梁主筋.Items.Add(ml.ΥЪ)
        Combo基礎梁主筋.Text = ΣΞ()
        Combo基礎梁STP.Items.Add(ΤҚ)
        Combo基礎梁STP.Items.Add(ΣΞ)
        Combo基礎梁STP.Items.Add(ttz)
        Combo基礎梁STP.Items.Add(ΥЩ)
        ' The stirrup combo starts on its first entry, while the main-bar combo above starts on
        ' its second.
        Combo基礎梁STP.Text = ΤҚ()
        Comboスラブ断面Fc.Items.Add(ΤҺ)
        Comboスラブ断面Fc.Items.Add(ΤҖ)
        Comboスラブ断面Fc.Items.Add(Τһ)
        ' Both Fc combos start on the middle of their three entries.
        Comboスラブ断面Fc.Text = ΤҖ()
        Combo基礎梁Fc.Items.Add(ΤҺ)
        Combo基礎梁Fc.Items.Add(ΤҖ)
        Combo基礎梁Fc.Items.Add(Τһ)
        Combo基礎梁Fc.Text = ΤҖ()
        ' The two pairs of judgment labels start blank, so nothing is shown until a calculation
        ' fills them.
        Label基礎梁周長判定a.Text = ""
        Label基礎梁周長判定b.Text = ""
        Label基礎梁せん断判a.Text = ""
        Label基礎梁せん断判b.Text = ""
        ' Radio captions come from column 0 of each stored table, which holds the row names: 6
        ' rows for ground pressure and 10 each for slab, beam and opening.
        Radio接地圧1.Text = Beta接地圧(0, 0)
        Radio接地圧2.Text = Beta接地圧(1, 0)
        Radio接地圧3.Text = Beta接地圧(2, 0)
        Radio接地圧4.Text = Beta接地圧(3, 0)
        Radio接地圧5.Text = Beta接地圧(4, 0)
        Radio接地圧6.Text = Beta接地圧(5, 0)
        Radioスラブ断面1.Text = Betaスラブ(0, 0)
        Radioスラブ断面2.Text = Betaスラブ(1, 0)
        Radioスラブ断面3.Text = Betaスラブ(2, 0)
        Radioスラブ断面4.Text = Betaスラブ(3, 0)
        Radioスラブ断面5.Text = Betaスラブ(4, 0)
        Radioスラブ断面6.Text = Betaスラブ(5, 0)
        Radioスラブ断面7.Text = Betaスラブ(6, 0)
        Radioスラブ断面8.Text = Betaスラブ(7, 0)
        Radioスラブ断面9.Text = Betaスラブ(8, 0)
        Radioスラブ断面10.Text = Betaスラブ(9, 0)
        Radio基礎梁符号1.Text = Beta基礎梁(0, 0)
        Radio基礎梁符号2.Text = Beta基礎梁(1, 0)
        Radio基礎梁符号3.Text = Beta基礎梁(2, 0)
        Radio基礎梁符号4.Text = Beta基礎梁(3, 0)
        Radio基礎梁符号5.Text = Beta基礎梁(4, 0)
        Radio基礎梁符号6.Text = Beta基礎梁(5, 0)
        Radio基礎梁符号7.Text = Beta基礎梁(6, 0)
        Radio基礎梁符号8.Text = Beta基礎梁(7, 0)
        Radio基礎梁符号9.Text = Beta基礎梁(8, 0)
        Radio基礎梁符号10.Text = Beta基礎梁(9, 0)
        Radio人通口符号1.Text = Beta人通口(0, 0)
        Radio人通口符号2.Text = Beta人通口(1, 0)
        Radio人通口符号3.Text = Beta人通口(2, 0)
        Radio人通口符号4.Text = Beta人通口(3, 0)
        Radio人通口符号5.Text = Beta人通口(4, 0)
        Radio人通口符号6.Text = Beta人通口(5, 0)
        Radio人通口符号7.Text = Beta人通口(6, 0)
        Radio人通口符号8.Text = Beta人通口(7, 0)
        Radio人通口符号9.Text = Beta人通口(8, 0)
        Radio人通口符号10.Text = Beta人通口(9, 0)
        'デフォルトの「Combo人通口基礎梁上径」のテキスト設定
        Combo人通口基礎梁上径.Items.Add(ΣΞ)
        Combo人通口基礎梁上径.Items.Add(ttz)
        Combo人通口基礎梁上径.Items.Add(ΥЩ)

        Combo人通口基礎梁下径.Items.Add(ΣΞ)
        Combo人通口基礎梁下径.Items.Add(ttz)
        Combo人通口基礎梁下径.Items.Add(ΥЩ)

        'デフォルトの「Combo人通口配筋径」のテキスト設定
        Combo人通口配筋径1.Items.Add(ΣΞ)
        Combo人通口配筋径1.Items.Add(ttz)
        Combo人通口配筋径1.Items.Add(ΥЩ)

        Combo人通口配筋径2.Items.Add(ΣΞ)
        Combo人通口配筋径2.Items.Add(ttz)
        Combo人通口配筋径2.Items.Add(ΥЩ)

        bil = True     'エラー防止の対策

        bil = False      'エラー防止の対策
        ' Z-order: the tab control goes to the back so the sort and print panels can float over
        ' it.
        TabControl1.SendToBack()
        Panel並替.BringToFront()
        Panel印刷.BringToFront()

        ' The wind/earthquake button shows when `TaiHuTokyu` is 2 or `TaiSinTokyu` is above 1, and
        ' is hidden otherwise.
        If TaiHuTokyu = 2 Or TaiSinTokyu > 1 Then
            Button耐風耐震時計算.Visible = True
        Else
            Button耐風耐震時計算.Visible = False
        End If
        ' The caption is a fixed prefix followed by either `Komoku(0)` or `FileName`, depending on
        ' `FormNameChk`.
        If FormNameChk = False Then
            Me.Text = ml.ΥЫ() & Komoku(0)
        Else
            Me.Text = ml.ΥЫ() & FileName
        End If
        ' 水平荷重Filling stays True while saved values are put back on screen, and is cleared once restoring
        ' ends.
        水平荷重Filling = True       'エラー防止の対策
        ' Slot 63 being empty or zero means no saved horizontal-load data, since Val of a blank
        ' string is 0, so defaults are used; otherwise the saved fields are loaded and then
        ' checked.
        If Val(Beta水平荷重(63)) = 0 Then
            Call Set水平荷重Defaults()
        Else
            Call Load水平荷重Fields()
            ' For `Kaidate` = 1, both slot 56 and slot 58 must match the two `maincad` labels to
            ' skip the prompt; a mismatch in either one asks the user. For `Kaidate` = 0, only
            ' slot 56 is compared. Any other `Kaidate` skips the prompt.
            If Kaidate = 1 Then
                If Val(Beta水平荷重(56)) <> Val(maincad.LabelＰeR層.Text) Or Val(Beta水平荷重(58)) <> Val(maincad.LabelＰe2層.Text) Then
                Else
                    GoTo L1
                End If
            Else
                If Kaidate <> 0 Then
                    GoTo L1
                Else
                    If Val(Beta水平荷重(56)) <> Val(maincad.LabelＰeR層.Text) Then
                    Else
                        GoTo L1
                    End If
                End If
            End If
            ' On OK the earthquake results on screen and slots 56–63 are blanked. Because slot 63
            ' is then empty, the next load takes the defaults path. On Cancel the old values are
            ' kept as they are.
            If MessageBox.Show(ml.ΥЬ(), ª(), MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.OK Then
                Text地震軒Qe.Text = ""
                Label地震軒M.Text = ""
                Text地震2FQe.Text = ""
                Label地震2FM.Text = ""
                Label地震ΣM.Text = ""
                Label地震張Whe1.Text = ""
                Label地震桁Whe2.Text = ""
                Label水平採用Whe1.Text = ""
                Label水平採用Whe2.Text = ""
                Label水平採用Wh.Text = ""
                Beta水平荷重(56) = ""
                Beta水平荷重(57) = ""
                Beta水平荷重(58) = ""
                Beta水平荷重(59) = ""
                Beta水平荷重(60) = ""
                Beta水平荷重(61) = ""
                Beta水平荷重(62) = ""
                Beta水平荷重(63) = ""
            End If
L1:
            ' The stored total in slot 14 is checked only when it is positive. With `Kaidate` = 0
            ' the parts are slots 9, 10, 11 and 13; with `Kaidate` = 1, slot 12 is added as well.
            ' For example, parts 10 + 20 + 5 + 15 = 50 must equal slot 14 = 50; any other total is
            ' warned about and blanked.
            If Val(Beta水平荷重(14)) > 0 Then
                If Kaidate = 0 Then
                    partSum = Val(Beta水平荷重(9)) + Val(Beta水平荷重(10)) + Val(Beta水平荷重(11)) + Val(Beta水平荷重(13))
                ElseIf Kaidate = 1 Then
                    partSum = Val(Beta水平荷重(9)) + Val(Beta水平荷重(10)) + Val(Beta水平荷重(11)) + Val(Beta水平荷重(12)) + Val(Beta水平荷重(13))
                End If
                total = Val(Beta水平荷重(14))
                If total = partSum Then
                Else
                    MessageBox.Show(ml.ΥЭ(), ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Beta水平荷重(14) = "" '合計 Ｗh(Ｗh15)にエラーがある場合、一旦、リセットする
                    Label水平建物Σh.Text = "" '合計 Ｗh(Ｗh15)にエラーがある場合、一旦、リセットする
                End If
            End If
        End If
        水平荷重Filling = False    '初期画面表示以降の画面操作の時点に「基礎_Load」から抜ける
        ' With one storey, the second-storey weight inputs are hidden and group 30 is disabled.
        ' With two storeys, the same is done only when the main window's two floor-area boxes hold
        ' the same text. Which pair of boxes is compared depends on `KeisanHoho` = 11 with
        ' `建物重量選択Chk`.
        If Kaidate = 0 Then
            Radio水平階数1.Checked = True
            Label57.Visible = False
            Text接地圧上屋重量2.Visible = False
            Label59.Visible = False
            Label接地圧重量合計2.Visible = False
            GroupBox30.Enabled = False
            Label229.Text = ml.ΥЮ()
            Label236.Text = ml.ΥЯ()
        ElseIf Kaidate = 1 Then
            Radio水平階数2.Checked = True
            GroupBox22.Text = ml.Υа()
            If KeisanHoho = 11 And 建物重量選択Chk = True Then        '学会N&S比較　KeisanHoho=11
                If maincad.Text地耐力床面1.Text = maincad.Text地耐力床面2.Text Then
                    Label57.Visible = False
                    Text接地圧上屋重量2.Visible = False
                    Label59.Visible = False
                    Label接地圧重量合計2.Visible = False
                    GroupBox30.Enabled = False
                End If
            Else
                If maincad.Text簡地耐力床面1.Text = maincad.Text簡地耐力床面2.Text Then
                    Label57.Visible = False
                    Text接地圧上屋重量2.Visible = False
                    Label59.Visible = False
                    Label接地圧重量合計2.Visible = False
                    GroupBox30.Enabled = False
                End If
            End If
        Else
            ' A `Kaidate` other than 0 or 1 only shows a message, and loading continues.
            MessageBox.Show(ml.Υб(), ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If
        ' Each of the six ground-pressure rows is compared with the main window's building-weight
        ' fields. The `KeisanHoho` = 11 case reads the 地耐力 boxes; otherwise the 簡 boxes are read.
        ' Column 3 is always checked, and column 4 only for two storeys. A pair is skipped if
        ' either value is 0 or blank.
        If KeisanHoho = 11 And 建物重量選択Chk = True Then
            If Kaidate = 0 Then
                For i As Integer = 0 To 5
                    '建物重量を採用する場合は地耐力の地耐力床面2と地耐力上屋・平家を入力
                    If Val(Beta接地圧(i, 3)) > 0 And Val(maincad.Text地耐力上屋平家.Text) > 0 Then
                        If Val(Beta接地圧(i, 3)) = Val(maincad.Text地耐力上屋平家.Text) Then
                        Else
                            MessageBox.Show(ml.Υв(), ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            ' Jumping to L8 on the first mismatch shows one warning at most,
                            ' whichever row or column differs.
                            GoTo L8
                        End If
                    End If
                Next
            ElseIf Kaidate = 1 Then
                For i As Integer = 0 To 5
                    '建物重量を採用する場合は地耐力の地耐力床面2と地耐力上屋・その他を入力
                    If Val(Beta接地圧(i, 3)) > 0 And Val(maincad.Text地耐力上屋その他.Text) > 0 Then
                        If Val(Beta接地圧(i, 3)) = Val(maincad.Text地耐力上屋その他.Text) Then
                        Else
                            MessageBox.Show(ml.Υв(), ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            GoTo L8
                        End If
                    End If
                    If Val(Beta接地圧(i, 4)) > 0 And Val(maincad.Text地耐力上屋平家.Text) > 0 Then
                        If Val(Beta接地圧(i, 4)) = Val(maincad.Text地耐力上屋平家.Text) Then
                        Else
                            MessageBox.Show(ml.Υв(), ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            GoTo L8
                        End If
                    End If
                Next
            End If
        Else
            If Kaidate = 0 Then
                For i As Integer = 0 To 5
                    '建物重量を採用する場合は地耐力の地耐力床面2と地耐力上屋・平家を入力
                    If Val(Beta接地圧(i, 3)) > 0 And Val(maincad.Text簡地耐力上屋平家.Text) > 0 Then
                        If Val(Beta接地圧(i, 3)) = Val(maincad.Text簡地耐力上屋平家.Text) Then
                        Else
                            MessageBox.Show(ml.Υг(), ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            GoTo L8
                        End If
                    End If
                Next
            ElseIf Kaidate = 1 Then
                For i As Integer = 0 To 5
                    If Val(Beta接地圧(i, 3)) > 0 And Val(maincad.Text簡地耐力上屋その他.Text) > 0 Then
                        If Val(Beta接地圧(i, 3)) = Val(maincad.Text簡地耐力上屋その他.Text) Then
                        Else
                            MessageBox.Show(ml.Υг(), ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            GoTo L8
                        End If
                    End If
                    If Val(Beta接地圧(i, 4)) > 0 And Val(maincad.Text簡地耐力上屋平家.Text) > 0 Then
                        If Val(Beta接地圧(i, 4)) = Val(maincad.Text簡地耐力上屋平家.Text) Then
                        Else
                            MessageBox.Show(ml.Υг(), ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            GoTo L8
                        End If
                    End If
                Next
            End If
        End If
L8:
        ' The wind check runs only when `TaiHuTokyu` is 2 and slot 17 holds a positive value that
        ' differs from `WKijunHusoku`. It only warns and changes no data.
        If TaiHuTokyu = 2 And Val(Beta水平荷重(17)) > 0 And WKijunHusoku <> Val(Beta水平荷重(17)) Then
            MessageBox.Show(ml.Υд(), ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If
    End Sub

End Class
