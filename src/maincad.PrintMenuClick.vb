' Handles the print command from the toolbar button and the menu item. It first checks that the
' loaded job may be printed, then recalculates wall multipliers and takes one of two paths. When
' PrintSentakuChk is True, it fills the printer lists, sets the default page check boxes, locks
' the menus and shows Panel印刷 inside this form. Otherwise it runs a chain of input checks and
' warnings, rewrites stale wall multipliers on request, runs the area and wall-amount calculations
' behind a progress bar, and finally shows the insatu form. Both paths read and write the shared
' CadData rows: column 0 is a row type, and for walls column 8 is the storey.
Option Strict Off
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Runtime.InteropServices
Imports ma

Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    Private FillingPrinterLists As Boolean

    ''' <summary>
    ''' Returns early at many points, and most of them show a message. A return on an early check
    ''' leaves the UI unchanged. A return after the menus are disabled, near the end, leaves them
    ''' disabled, because this method never re-enables them on that path.
    ''' </summary>
    Private Sub 印刷ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStrip印刷.Click, 印刷ToolStripMenuItem.Click
        ' KojiBanngouX, KojiBanngouX2 and Shindo are used only as 0/1 flags. Each records that
        ' storey 1, 2 or 3 has at least one wall row of type 2, 5 or 500. wKabe1 to wKabe4 hold
        ' the rounded ratios for storey 1 X, storey 1 Y, storey 2 X and storey 2 Y.
        Dim KojiBanngouX As Integer = 0
        Dim KojiBanngouX2 As Integer = 0
        Dim Shindo As Integer = 0
        Dim Kaus As String = ""
        Dim wKabe1 As Single = 0
        Dim wKabe2 As Single = 0
        Dim wKabe3 As Single = 0
        Dim wKabe4 As Single = 0
        Dim objs As PrintDocument
        Dim defprinter2 As String

        ' Set by the first CadData scan below and read only in the KeisanHoho 11 hint logic. That
        ' keeps the result of the scan done straight after tcp().
        Dim TaiyoPFLG As Boolean = False
        Dim z As Integer

        ' FileName must match one of thirteen values returned by ml. Any other value shows a
        ' warning and leaves before any state is touched.
        If mh.FileName = ml.npf() _
            Or mh.FileName = ml.npg() _
            Or mh.FileName = ml.tqu() _
            Or mh.FileName = ml.nph() _
            Or mh.FileName = ml.npi() _
            Or mh.FileName = ml.npj() _
            Or mh.FileName = ml.npk() _
            Or mh.FileName = ml.npl() _
            Or mh.FileName = ml.npm() _
            Or mh.FileName = ml.npn() _
            Or mh.FileName = ml.npo() _
            Or mh.FileName = ml.npp() _
            Or mh.FileName = ml.npq() _
            Then
        Else
            '本体が見つからない
            MessageBox.Show(ml.pbu, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            Exit Sub
        End If

        '体験版が起動されたとき
        If mh.体験版Chk = False Then
            MessageBox.Show(ml.pbv, ml.µр, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Either flag blocks both print paths here. HozonCHK is tested again on the calculation
        ' path and once more after AP終了チェック, so a change made by the calls in between is also
        ' caught.
        If mh.HozonCHK = True Or mh.ベタ基礎登録Chk = True Then
            MessageBox.Show(ml.pbw, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub
        End If

        ' tcp() runs before the scan, so the scan sees CadData as tcp leaves it. Rows are read
        ' from 1 to LineCount, and the first row with type 10 and column 15 equal to 1 stops the
        ' loop.
        tcp()
        For z = 1 To mh.LineCount
            If mh.CadData(z, 0) = 10 AndAlso mh.CadData(z, 15) = 1 Then
                TaiyoPFLG = True
                Exit For
            End If
        Next

        '工事名未入力対応
        If Me.Text工事名称.Text = "" Then
            MessageBox.Show(ml.pbx, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        '必要地耐力が建物重量から計算されているか確認する　重量データがあるかないか
        If mh.KeisanHoho = 12 And mh.建物重量選択3Chk = 1 Then
            If mh.Kaidate = 1 And Val(Me.Text柱負担Z.Text) > 1 And Me.Label一般元重量平屋.Text = "" Then
                MessageBox.Show(ml.opm, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        ' Runs on both paths, before any branch, so the print settings panel and the calculation
        ' chain both see freshly computed multipliers.
        RecalcJunKabeBairitu()


        ' True opens the in-form print settings panel and always leaves at one of the two Exit Sub
        ' statements in this block. False runs the checks and calculations that end by showing
        ' insatu.
        If mh.PrintSentakuChk = True Then
            ' From here to the end of this block, any runtime error jumps to PrintNAGE. That label
            ' hides the panel and re-enables the controls disabled here.
            On Error GoTo PrintNAGE
            If irq = True Then
                WarnSaiyoJuryoChanged()
            End If

            Radio表示印刷.Checked = True
            Me.PrintPreviewDialog1.Icon = Me.Icon

            tca()

            Radio表示プレビュー.Checked = True
            Radio単頁印刷.Checked = True
            Me.GroupBox103.Visible = False

            tnl()

            ' The lists are cleared first, so reopening the panel does not duplicate printer
            ' names.
            Me.Numeric部数.Text = ml.Γ
            Me.プリンター列挙List.Items.Clear()
            Me.プリンター選択Combo.Items.Clear()

            'インストールされているプリンタの一覧は、System.Drawing.Printing.PrinterSettings.InstalledPrinters 
            'コレクションから取得できる。
            Dim prt As String
            ' プリンター列挙List is only a staging area. Its names are copied into the combo, and the
            ' list is cleared again once the saved selections are applied.
            Dim instPrtr As Object
            For Each prt In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                Me.プリンター列挙List.Items.Add(prt)
            Next
            '自動配置
            If Me.プリンター列挙List.Items.Count > 0 Then
                For i = 0 To Me.プリンター列挙List.Items.Count - 1
                    instPrtr = Me.プリンター列挙List.Items(i).ToString
                    Me.プリンター選択Combo.Items.Add(instPrtr)
                Next
            End If

            ' FillingPrinterLists is True only while the printer lists are filled and the saved printer and tray
            ' are applied.
            FillingPrinterLists = True

            ' Entry 60 supplies the printer name and entry 401 supplies the tray name for the
            ' combos below.
            mh.Pinsatu = mh.KankyoSettei(60)
            mh.Pinsatu2 = mh.KankyoSettei(401)


            ' A new PrintDocument starts with the system default printer, so its PrinterName gives
            ' the fallback name. It is empty when no default printer is set.
            objs = New PrintDocument()
            defprinter2 = objs.PrinterSettings.PrinterName


            ' A saved name wins over the default. The default is used only when nothing is saved
            ' and it is not empty. The tray combo is always set from entry 401, even when that
            ' entry is empty.
            If mh.Pinsatu = "" Then
                If defprinter2 <> "" Then
                    Me.プリンター選択Combo.Text = defprinter2
                End If
            Else
                Me.プリンター選択Combo.Text = mh.Pinsatu
            End If
            Me.給紙選択Combo.Text = mh.Pinsatu2

            FillingPrinterLists = False
            Me.プリンター列挙List.Items.Clear()

            ' ベタ基礎印刷Chk is True only while the page check boxes below are given their initial
            ' states, and is cleared once the panel is ready.
            mh.ベタ基礎印刷Chk = True

            Me.Checkベタ基礎表紙.Checked = True

            ' The length page is preselected only when KabetyoCount is above zero. For example, 0
            ' leaves it unchecked.
            If mh.KabetyoCount > 0 Then
                Me.Checkベタ基礎長さ.Checked = True
            Else
                Me.Checkベタ基礎長さ.Checked = False
            End If

            ' The weight page depends on the pair of bearing capacity boxes in use. 布基礎概算 selects
            ' the 布 pair; otherwise the plain pair is used. If both values of the pair give 0
            ' through Val, for example "" and "0", the box is unchecked and disabled. A value such
            ' as "12.5" checks it. Enabled is never set back to True in this method.
            If mh.KeisanHoho = 11 And mh.建物重量選択Chk = True Then
                If mh.KabetyoCount > 0 Then
                    Me.Checkベタ基礎面積.Checked = True
                Else
                    Me.Checkベタ基礎面積.Checked = False
                End If

                If Me.Check布基礎概算.Checked = True Then
                    If Val(Me.Text布必要地耐力平家.Text) = 0 And Val(Me.Text布必要地耐力その他.Text) = 0 Then
                        Me.Checkベタ基礎建物重量.Checked = False
                        Me.Checkベタ基礎建物重量.Enabled = False
                    Else
                        Me.Checkベタ基礎建物重量.Checked = True
                    End If

                Else

                    If Val(Me.Text地耐力平家.Text) = 0 And Val(Me.Text地耐力その他.Text) = 0 Then
                        Me.Checkベタ基礎建物重量.Checked = False
                        Me.Checkベタ基礎建物重量.Enabled = False
                    Else
                        Me.Checkベタ基礎建物重量.Checked = True
                    End If

                End If

            ElseIf mh.KeisanHoho = 11 Or mh.KeisanHoho = 12 Then
                Me.Checkベタ基礎面積.Checked = False
                Me.Checkベタ基礎面積.Enabled = False

                If Val(Me.Text簡地耐力平家.Text) = 0 And Val(Me.Text簡地耐力その他.Text) = 0 Then
                    Me.Checkベタ基礎建物重量.Checked = False
                    Me.Checkベタ基礎建物重量.Enabled = False
                Else
                    Me.Checkベタ基礎建物重量.Checked = True
                End If

            Else
                Me.Checkベタ基礎建物重量.Checked = False
                Me.Checkベタ基礎建物重量.Enabled = False
            End If

            Me.GroupBox68.Select()


            ' The menus and toolbar stay disabled while the panel is shown. PrintNAGE turns them
            ' back on if setup fails.
            Me.ファイルToolStripMenuItem.Enabled = False
            Me.読込履歴ToolStripMenuItem.Enabled = False
            Me.印刷ToolStripMenuItem.Enabled = False
            Me.ベタ基礎ToolStripMenuItem.Enabled = False

            Me.環境設定ToolStripMenuItem.Enabled = False
            Me.ヘルプToolStripMenuItem.Enabled = False
            Me.ToolStrip1.Enabled = False

            tnl()
            ' The single-page option is checked and ベタ基礎印刷頁有 is set together, so the two stay in
            ' agreement when the panel opens.
            Me.Checkベタ基礎頁印刷.Checked = True
            mh.ベタ基礎印刷頁有 = True
            Me.Buttonベタ基礎印刷全選択.Text = ml.mzm
            mh.ベタ基礎印刷Chk = False

            Me.TabControl1.Enabled = False
            Me.Panel印刷.Visible = True

            AP終了チェック()

            Exit Sub
' Recovery target for any error raised after On Error was set. It restores the menus, the tab
' control and the toolbar, hides the panel and resets ikg and the single-page option. 読込履歴 comes
' back only when KOJIFOLDACount is above zero.
PrintNAGE:
            MessageBox.Show(ml.pby, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Panel印刷.Visible = False
            ファイルToolStripMenuItem.Enabled = True
            If mh.KOJIFOLDACount > 0 Then
                読込履歴ToolStripMenuItem.Enabled = True
            End If
            印刷ToolStripMenuItem.Enabled = True

            環境設定ToolStripMenuItem.Enabled = True
            ヘルプToolStripMenuItem.Enabled = True
            TabControl1.Enabled = True
            ToolStrip1.Enabled = True
            Panel詳細建物重量.Select()
            ikg = False
            Radio単頁印刷.Checked = True
            Exit Sub


        Else

            '保存データCHK
            If mh.HozonCHK = True Then
                MessageBox.Show(ml.pbw, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Kaidate 0 needs the storey 1 seismic label, and Kaidate 1 needs the labels for both
            ' storeys. Other Kaidate values pass this check.
            If mh.Kaidate = 0 And Me.Label地震１階.Text = "" Then
                MessageBox.Show(ml.pbz, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            ElseIf mh.Kaidate = 1 And (Me.Label地震１階.Text = "" Or Me.Label地震２階.Text = "") Then
                MessageBox.Show(ml.pbz, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' Each ratio is rounded up to hundredths, except for fractional parts under 0.1 of a
            ' hundredth. For example, 3/10 gives 30 + 0.9, so Fix yields 30 and the ratio is 0.30.
            ' A ratio of 0.5012 gives 50.12 + 0.9 = 51.02, so Fix yields 51 and the ratio is 0.51.
            ' A ratio of 0.5005 gives 50.95, so Fix yields 50 and the ratio is 0.50. Unchecked
            ' uses HituyoKabeRyo as the divisor; checked uses Seino_HituyoKabeRyo.
            If Check性能準耐力壁割合.Checked = False Then
                wKabe1 = Fix((mh.Seino_JUNKabeRyoX(1) / mh.HituyoKabeRyoX(1)) * 100 + 0.9) / 100
                wKabe2 = Fix((mh.Seino_JUNKabeRyoY(1) / mh.HituyoKabeRyoY(1)) * 100 + 0.9) / 100

                If mh.Kaidate = 0 Then
                Else
                    wKabe3 = Fix((mh.Seino_JUNKabeRyoX(2) / mh.HituyoKabeRyoX(2)) * 100 + 0.9) / 100
                    wKabe4 = Fix((mh.Seino_JUNKabeRyoY(2) / mh.HituyoKabeRyoY(2)) * 100 + 0.9) / 100
                End If
            Else
                wKabe1 = Fix((mh.Seino_JUNKabeRyoX(1) / mh.Seino_HituyoKabeRyoX(1)) * 100 + 0.9) / 100
                wKabe2 = Fix((mh.Seino_JUNKabeRyoY(1) / mh.Seino_HituyoKabeRyoY(1)) * 100 + 0.9) / 100
                If mh.Kaidate = 0 Then
                Else
                    wKabe3 = Fix((mh.Seino_JUNKabeRyoX(2) / mh.Seino_HituyoKabeRyoX(2)) * 100 + 0.9) / 100
                    wKabe4 = Fix((mh.Seino_JUNKabeRyoY(2) / mh.Seino_HituyoKabeRyoY(2)) * 100 + 0.9) / 100
                End If

            End If

            ' A ratio strictly above 0.5 always ends the method. Unchecked shows pca; checked
            ' shows pcb or pcc for TaiSinTokyu 2 or 3 first. At or below 0.5, the checked case
            ' only shows an information message and printing continues. Kaidate 2 skips this
            ' comparison, even though wKabe3 and wKabe4 are computed for it.
            If mh.Kaidate = 0 Then
                If wKabe1 > 0.5 Or wKabe2 > 0.5 Then


                    If Check性能準耐力壁割合.Checked = False Then
                        MessageBox.Show(ml.pca, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                    If mh.TaiSinTokyu = 2 Then
                        MessageBox.Show(ml.pcb, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    ElseIf mh.TaiSinTokyu = 3 Then
                        MessageBox.Show(ml.pcc, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If

                    Exit Sub
                Else
                    If mh.TaiSinTokyu = 2 Then
                        If Check性能準耐力壁割合.Checked = True Then
                            MessageBox.Show(ml.pcd, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        End If
                    ElseIf mh.TaiSinTokyu = 3 Then
                        If Check性能準耐力壁割合.Checked = True Then
                            MessageBox.Show(ml.pce, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        End If
                    End If

                End If
            ElseIf mh.Kaidate = 1 Then
                ' For a two-storey job, any one of the four ratios above 0.5 is enough to stop.
                If wKabe1 > 0.5 Or wKabe2 > 0.5 Or wKabe3 > 0.5 Or wKabe4 > 0.5 Then
                    If Check性能準耐力壁割合.Checked = False Then
                        MessageBox.Show(ml.pca, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                        Exit Sub
                    End If
                    If mh.TaiSinTokyu = 2 Then
                        MessageBox.Show(ml.pcb, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    ElseIf mh.TaiSinTokyu = 3 Then
                        MessageBox.Show(ml.pcc, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                    Exit Sub
                Else
                    If mh.TaiSinTokyu = 2 Then
                        If Check性能準耐力壁割合.Checked = True Then
                            MessageBox.Show(ml.pcd, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        End If
                    ElseIf mh.TaiSinTokyu = 3 Then
                        If Check性能準耐力壁割合.Checked = True Then
                            MessageBox.Show(ml.pce, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        End If
                    End If
                End If
            End If

            ' The framing-wall method skips tld() and the storey height prompts and goes straight
            ' to the ijb check.
            If Radio枠組壁工法.Checked = True Then
                GoTo aaa
            End If

            tld()

            ' A height over 3500 asks Yes/No, and No ends the method. For example, 3600 prompts,
            ' while 3300 does not prompt but still reaches CheckKaidakaTeigenNeeded. A height over
            ' 3500 reaches it only after Yes.
            If iim = True Then
                If mh.Kaidate = 0 And Val(Me.Text階高平家.Text) > 3500 Then
                    If MessageBox.Show(ml.mzy, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    Else
                        Exit Sub
                    End If
                ElseIf mh.Kaidate = 1 And (Val(Me.Text階高１階.Text) > 3500 Or Val(Me.Text階高２階.Text) > 3500) Then
                    If MessageBox.Show(ml.mzy, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    Else
                        Exit Sub
                    End If
                End If

                ' CheckKaidakaTeigenNeeded() runs unless every storey height is 3200 or less. Kaidate values other than
                ' 0 and 1 always run it.
                If mh.Kaidate = 0 And Val(Me.Text階高平家.Text) <= 3200 Then
                ElseIf mh.Kaidate = 1 And Val(Me.Text階高１階.Text) <= 3200 And Val(Me.Text階高２階.Text) <= 3200 Then
                Else
                    CheckKaidakaTeigenNeeded()
                End If
            End If
        End If

' Both the framing-wall jump and the normal flow meet here. Any positive ijb stops printing
' without a message.
aaa:
        If Me.ijb > 0 Then
            Exit Sub
        End If

        'ヒント
        mh.太陽光Ｐ図示無視Chk = False
        Kaus = ""
        ' Same condition as the first scan. Kaus is set only when a matching row exists, which
        ' sends control to the hint block; otherwise TaiyoSkip skips it.
        For z = 1 To mh.LineCount
            If mh.CadData(z, 0) = 10 AndAlso mh.CadData(z, 15) = 1 Then
                Kaus = ml.lnv
                GoTo TaiyoGoto
            End If
        Next

        GoTo TaiyoSkip
TaiyoGoto:
        ' KeisanHoho 12 always shows pcf and sets the flag. KeisanHoho 11 with 建物重量選択Chk checks
        ' the three panel area boxes. If TaiyoPFLG is set and all three are empty, it shows pcg
        ' and sets the flag; if some are filled and TaiyoPsentakuNo is 4, it shows pch. If
        ' TaiyoPFLG is not set but an area is entered, it shows pci. Other KeisanHoho values show
        ' nothing.
        If mh.KeisanHoho = 12 Then
            If Kaus = ml.lnv Then
                MessageBox.Show(ml.pcf, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                mh.太陽光Ｐ図示無視Chk = True
            End If

        ElseIf mh.KeisanHoho = 11 Then
            If mh.建物重量選択Chk = True Then
                If TaiyoPFLG = True Then
                    If Me.Text太陽Ｐ面積1.Text = "" And Me.Text太陽Ｐ面積2.Text = "" And Me.Text太陽Ｐ面積3.Text = "" Then
                        MessageBox.Show(ml.pcg, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                        mh.太陽光Ｐ図示無視Chk = True
                    Else
                        If mh.TaiyoPsentakuNo = 4 Then
                            MessageBox.Show(ml.pch, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        End If
                    End If
                ElseIf Me.Text太陽Ｐ面積1.Text = "" And Me.Text太陽Ｐ面積2.Text = "" And Me.Text太陽Ｐ面積3.Text = "" Then
                Else
                    MessageBox.Show(ml.pci, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If
            Else
                ' Without 建物重量選択Chk, the flag is set when the combo is empty or contains the
                ' ml.kum text.
                If TaiyoPFLG = True Then
                    If InStr(Me.Combo簡易重量太陽光.Text, ml.kum) > 0 Or Me.Combo簡易重量太陽光.Text = "" Then
                        MessageBox.Show(ml.pcj, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        mh.太陽光Ｐ図示無視Chk = True
                    End If
                End If
            End If


        End If

TaiyoSkip:
        ' The wall-amount button handler is called directly with EventArgs.Empty, after the weight
        ' labels are checked, so the required amounts are current before the checks below.
        If mh.Hoho1JurypChk = True Then
            CheckSoJuryoLabelsBeforeCalc()
            Button必要壁量計算_Click(Button必要壁量計算, EventArgs.Empty)
        End If


        ' These checks run in a fixed order, and tic() stores the summary after the area checks.
        CheckAfAndRoofInputs()

        tet()       '面積等チェック

        CheckShortKabeAndRenkabe()

        tic()   '集計表格納
        'DF面積CHK
        If CheckＤＦ床面積.Checked = True Then
            If MessageBox.Show(ml.pck, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        ' Set to 1 when any type 41 row holds a multiplier that differs from a fresh calculation.
        Dim xx0 As Integer = 0


        ' This loop starts at row 0, unlike the other scans. JUNKabeBairituKeisan2 takes no
        ' arguments, so Kaiko, MenZai and MMM are filled from columns 9, 10 and 8 before the call,
        ' and KabeBairitu is read after it. The first mismatch with column 5 stops the scan.
        If mh.LineCount > 0 Then
            For i = 0 To mh.LineCount

                If mh.CadData(i, 0) = 41 Then
                    mh.Kaiko = mh.CadData(i, 9)
                    mh.MenZai = mh.CadData(i, 10)
                    mh.MMM = mh.CadData(i, 8)
                    mh.JUNKabeBairituKeisan2()
                    If mh.CadData(i, 5) <> mh.KabeBairitu Then
                        xx0 = 1
                        Exit For
                    End If

                End If
            Next
        End If


        ' On Yes, every type 41 row gets column 5 rewritten with the freshly calculated value. On
        ' No, the stored values stay and printing continues.
        If xx0 = 1 Then
            '警告
            If MessageBox.Show(ml.opk, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                For i = 0 To mh.LineCount
                    If mh.CadData(i, 0) = 41 Then
                        mh.Kaiko = mh.CadData(i, 9)
                        mh.MenZai = mh.CadData(i, 10)
                        mh.MMM = mh.CadData(i, 8)
                        mh.JUNKabeBairituKeisan2()
                        mh.CadData(i, 5) = mh.KabeBairitu
                    End If
                Next

            End If
        End If

        AP終了チェック()

        ' After this check HozonCHK is False, so the comparison that follows ends the method
        ' without a message whenever stuvwxy is True.
        If mh.HozonCHK = True Then
            '保存データCHK
            MessageBox.Show(ml.pbw, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If mh.stuvwxy <> mh.HozonCHK Then
            Exit Sub
        End If

        ' Always shown at this point, before the remaining flag comparisons.
        MessageBox.Show(ml.pcl, ml.µр, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        If mh.stuvvxy <> mh.HozonCHK Then
            Exit Sub
        End If

        If mh.stuvxxy <> mh.HozonCHK Then
            Exit Sub
        End If

        ' Repeats the opening trial check, so this path cannot continue with 体験版Chk False.
        If mh.体験版Chk = False Then
            MessageBox.Show(ml.pbv, ml.µр, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Flags type 4 rows whose two X values, or failing that their two Y values, differ by 1 to
        ' 100. For example, 1000 and 1080 differ by 80 and match, while differences of 0 or 150 do
        ' not. The first match shows onq once, and printing continues in both cases.
        For j = 1 To mh.LineCount
            If mh.CadData(j, 0) = 4 Then
                If (System.Math.Abs(mh.CadData(j, 1) - mh.CadData(j, 3)) <> 0) And (System.Math.Abs(mh.CadData(j, 1) - mh.CadData(j, 3)) <= 100) Then
                    GoTo goki3000
                ElseIf (System.Math.Abs(mh.CadData(j, 2) - mh.CadData(j, 4)) <> 0) And (System.Math.Abs(mh.CadData(j, 2) - mh.CadData(j, 4)) <= 100) Then
                    GoTo goki3000
                End If
            End If
        Next


        GoTo OsigoeZumi2000
goki3000:
        MessageBox.Show(ml.onq, ml.onr, MessageBoxButtons.OK, MessageBoxIcon.Information)

OsigoeZumi2000:
        If mh.sttvwxy <> mh.HozonCHK Then
            Exit Sub
        End If

        '各階に壁があるか確認
        KojiBanngouX = 0
        KojiBanngouX2 = 0
        Shindo = 0

        If mh.stuwwxy <> mh.HozonCHK Then
            Exit Sub
        End If

        ' A storey counts as having walls when some row with that storey in column 8 has type 2, 5
        ' or 500. Kaidate 0 needs storey 1, Kaidate 1 needs storeys 1 and 2, and Kaidate 2 needs
        ' storeys 1 to 3. Having no rows at all counts as missing. Other Kaidate values fall
        ' through without a check.
        If mh.Kaidate = 0 Then
            If mh.LineCount > 0 Then
                For i = 1 To mh.LineCount
                    If mh.CadData(i, 8) = 1 And (mh.CadData(i, 0) = 2 Or mh.CadData(i, 0) = 5 Or mh.CadData(i, 0) = 500) Then
                        GoTo Shindogoto
                    End If
                Next
            End If

            MessageBox.Show(ml.pcm, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        ElseIf mh.Kaidate = 1 Then
            If mh.LineCount > 0 Then
                For i = 1 To mh.LineCount
                    If mh.CadData(i, 8) = 1 And (mh.CadData(i, 0) = 2 Or mh.CadData(i, 0) = 5 Or mh.CadData(i, 0) = 500) Then
                        KojiBanngouX = 1
                    End If

                    If mh.CadData(i, 8) = 2 And (mh.CadData(i, 0) = 2 Or mh.CadData(i, 0) = 5 Or mh.CadData(i, 0) = 500) Then
                        KojiBanngouX2 = 1
                    End If


                    ' The loop is left as soon as both storeys are found. If it ends without that,
                    ' the message below is shown.
                    If KojiBanngouX = 1 And KojiBanngouX2 = 1 Then
                        GoTo Shindogoto
                    End If
                Next
            End If
            MessageBox.Show(ml.pcn, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf mh.Kaidate = 2 Then
            If mh.LineCount > 0 Then
                For i = 1 To mh.LineCount
                    If mh.CadData(i, 8) = 1 And (mh.CadData(i, 0) = 2 Or mh.CadData(i, 0) = 5 Or mh.CadData(i, 0) = 500) Then
                        KojiBanngouX = 1
                    End If

                    If mh.CadData(i, 8) = 2 And (mh.CadData(i, 0) = 2 Or mh.CadData(i, 0) = 5 Or mh.CadData(i, 0) = 500) Then
                        KojiBanngouX2 = 1
                    End If

                    If mh.CadData(i, 8) = 3 And (mh.CadData(i, 0) = 2 Or mh.CadData(i, 0) = 5 Or mh.CadData(i, 0) = 500) Then
                        Shindo = 1
                    End If

                    If KojiBanngouX = 1 And KojiBanngouX2 = 1 And Shindo = 1 Then
                        GoTo Shindogoto
                    End If
                Next
            End If

            MessageBox.Show(ml.pcn, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
' Only reached when every required storey has a wall, or when Kaidate is outside 0 to 2.
Shindogoto:

        If mh.stuuwxy <> mh.HozonCHK Then
            Exit Sub
        End If

        '900mm未満壁チェック
        CheckSujikai900MimanX()
        CheckSujikai900MimanY()
        CheckSujikai900MimanN()

        If mh.Sujikai900MimanChkX1 = True Then
            MessageBox.Show(ml.pco, ml.pcp, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        If mh.sttvwxy <> mh.HozonCHK Then
            Exit Sub
        End If

        If mh.Sujikai900MimanChkX2 = True Then
            MessageBox.Show(ml.pcq, ml.pcp, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        If mh.Sujikai900MimanChkX3 = True Then
            MessageBox.Show(ml.pcr, ml.pcp, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        If mh.stuvwxy <> mh.HozonCHK Then
            Exit Sub
        End If

        If mh.Sujikai900MimanChkY1 = True Then
            MessageBox.Show(ml.pcs, ml.pcp, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        If mh.stuvwxy <> mh.HozonCHK Then
            Exit Sub
        End If

        If mh.Sujikai900MimanChkY2 = True Then
            MessageBox.Show(ml.pct, ml.pcp, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        If mh.Sujikai900MimanChkY3 = True Then
            MessageBox.Show(ml.pcu, ml.pcp, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        If mh.stuvxxy <> mh.HozonCHK Then
            Exit Sub
        End If

        If mh.Sujikai900MimanChkN1 = True Then
            MessageBox.Show(ml.pcv, ml.pcp, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        If mh.stuvvxy <> mh.HozonCHK Then
            Exit Sub
        End If

        If mh.Sujikai900MimanChkN2 = True Then
            MessageBox.Show(ml.pcw, ml.pcp, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        If mh.stuwwxy <> mh.HozonCHK Then
            Exit Sub
        End If

        If mh.Sujikai900MimanChkN3 = True Then
            MessageBox.Show(ml.pcx, ml.pcp, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        ' Only storey 1 widths are tested. The average of the two widths in each direction is
        ' compared with 2000. For example, X widths of 1800 and 2400 average 2100, so X qualifies.
        ' Both directions show pcy, and a single direction shows pcz or pda.
        If Math.Abs((mh.MaxWidthX1(1) + mh.MaxWidthX2(1)) / 2) >= 2000 And Math.Abs((mh.MaxWidthY1(1) + mh.MaxWidthY2(1)) / 2) >= 2000 Then
            MessageBox.Show(ml.pcy, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)

        ElseIf Math.Abs((mh.MaxWidthX1(1) + mh.MaxWidthX2(1)) / 2) >= 2000 Then
            MessageBox.Show(ml.pcz, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)

        ElseIf Math.Abs((mh.MaxWidthY1(1) + mh.MaxWidthY2(1)) / 2) >= 2000 Then
            MessageBox.Show(ml.pda, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If


        If mh.stuuwxy <> mh.HozonCHK Then
            Exit Sub
        End If

        '印刷に必要な計算を行う
        CheckDrawingExtents()

        Me.ファイルToolStripMenuItem.Enabled = False
        Me.読込履歴ToolStripMenuItem.Enabled = False
        Me.編集ToolStripMenuItem.Enabled = False

        Me.通り芯編集ToolStripMenuItem.Enabled = False
        Me.表示ToolStripMenuItem.Enabled = False
        Me.印刷ToolStripMenuItem.Enabled = False

        Me.環境設定ToolStripMenuItem.Enabled = False
        Me.ヘルプToolStripMenuItem.Enabled = False
        Me.ToolStrip1.Enabled = False

        tca()

        ' The framing-wall method skips all eighteen flag warnings. Otherwise every flag that is
        ' True shows its own message, and none of them stops printing.
        If Radio枠組壁工法.Checked = True Then

        Else

            If mh.JunTairyokukabe1XChk = True Then
                MessageBox.Show(ml.pdb, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If mh.JunTairyokukabe2XChk = True Then
                MessageBox.Show(ml.pdc, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If mh.JunTairyokukabe1YChk = True Then
                MessageBox.Show(ml.pdd, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If mh.JunTairyokukabe2YChk = True Then
                MessageBox.Show(ml.pde, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If


            If mh.JunTairyokukabe1NChk = True Then
                MessageBox.Show(ml.pdf, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If mh.JunTairyokukabe2NChk = True Then
                MessageBox.Show(ml.pdg, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If mh.KosiTarekabe1XChk = True Then
                MessageBox.Show(ml.pdh, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If mh.KosiTarekabe2XChk = True Then
                MessageBox.Show(ml.pdi, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If mh.KosiTarekabe1YChk = True Then
                MessageBox.Show(ml.pdj, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If mh.KosiTarekabe2YChk = True Then
                MessageBox.Show(ml.pdk, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If


            If mh.KosiTarekabe1NChk = True Then
                MessageBox.Show(ml.pdl, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If mh.KosiTarekabe2NChk = True Then
                MessageBox.Show(ml.pdm, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If mh.KoTaRen1XChk = True Then
                MessageBox.Show(ml.pdn, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If mh.KoTaRen2XChk = True Then
                MessageBox.Show(ml.pdo, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If mh.KoTaRen1YChk = True Then
                MessageBox.Show(ml.pdp, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If mh.KoTaRen2YChk = True Then
                MessageBox.Show(ml.pdq, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If mh.KoTaRen1NChk = True Then
                MessageBox.Show(ml.pdr, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If mh.KoTaRen2NChk = True Then
                MessageBox.Show(ml.pds, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

        ' DoEvents lets the disabled controls repaint before the long calculation chain. The later
        ' call does the same for the progress bar and label.
        System.Windows.Forms.Application.DoEvents()

        Panel入力状態.Enabled = False
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False

        AP終了チェック()

        main_bord.Enabled = False
        ' The bar steps through 10, 20, 30, 50, 60, 70, 80 and 90. Steps 30 and 50 are set only
        ' when their calculations run. When both are skipped, the bar jumps from 20 to 60.
        ProgressBar進捗.Value = 0
        Panel進捗.Visible = True
        tcp()
        ProgressBar進捗.Value = 10
        Label進捗.Text = ml.pdt
        System.Windows.Forms.Application.DoEvents()

        ' This and the next two calculations run only when their "already computed" flag is False.
        ' The other calculations run every time.
        If mh.YukaMensekiSanteiCHK = False Then
            CalcYukaMensekiPerStorey()

        End If

        RecalcSinseiMenseki()
        ProgressBar進捗.Value = 20

        ' Application.Exit does not leave this handler. The calculations below still run and
        ' insatu.Show() is still reached, while AP終了Chk records the exit.
        If mh.stuvwxy Then
            mh.AP終了Chk = True
            System.Windows.Forms.Application.[Exit]() '完全中止
        End If


        If mh.KabeRyoSanteiCHK = False Then
            CalcTairyokuKabeRyo()
            ProgressBar進捗.Value = 30
        End If


        If mh.stuuwxy Then
            mh.AP終了Chk = True
            System.Windows.Forms.Application.[Exit]() '完全中止
        End If


        If mh.JUNKabeRyoSanteiCHK = False Then
            CalcJuntaiKabeRyo()
            ProgressBar進捗.Value = 50
        End If


        If mh.stuvvxy Then
            mh.AP終了Chk = True
            System.Windows.Forms.Application.[Exit]() '完全中止
        End If


        ' The roof area, balcony areas and floor area rebuild must run in this order, before the
        ' wall and column ratios are computed.
        CalcJusikuKoyaMenseki()
        ProgressBar進捗.Value = 60

        If mh.stuvxxy Then
            mh.AP終了Chk = True
            System.Windows.Forms.Application.[Exit]() '完全中止
        End If

        CalcJusikuBalMenseki()
        AddJusikuBalKaku3Menseki()

        ProgressBar進捗.Value = 70

        If mh.sttvwxy Then
            mh.AP終了Chk = True
            System.Windows.Forms.Application.[Exit]() '完全中止
        End If

        RebuildJusokuMenseki()
        ProgressBar進捗.Value = 80


        If mh.stuwwxy Then
            mh.AP終了Chk = True
            System.Windows.Forms.Application.[Exit]() '完全中止
        End If

        CalcTyokaKabeRitu()
        CalcTyokaHasiraRitu()

        ProgressBar進捗.Value = 90


        If mh.stuvwxy Then
            mh.AP終了Chk = True
            System.Windows.Forms.Application.[Exit]() '完全中止
        End If

        CalcSumiKadoData()

        '床面詳細の作成
        If mh.Kaidate = 1 Then
            BuildSeinoYukaRows()
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default


        ' Each storey count from 1 to 3 is tested on its own, whatever Kaidate is. For example, 61
        ' sheets on storey 2 shows one warning that includes the number 61. The warnings do not
        ' stop the preview.
        If mh.YukaMaisu(1) > 60 Then
            System.Windows.Forms.MessageBox.Show(ml.pdu() & mh.YukaMaisu(1) & ml.pdv() & ml.pdw() & "" & ml.pdw() & ml.pdx(), ml.ª(), _
                System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)

        End If
        If mh.YukaMaisu(2) > 60 Then
            System.Windows.Forms.MessageBox.Show(ml.pdy() & mh.YukaMaisu(2) & ml.pdv() & ml.pdw() & "" & ml.pdw() & ml.pdx(), ml.ª(), _
                System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        End If
        If mh.YukaMaisu(3) > 60 Then
            System.Windows.Forms.MessageBox.Show(ml.pdz() & mh.YukaMaisu(3) & ml.pdv() & ml.pdw() & "" & ml.pdw() & ml.pdx(), ml.ª(), _
                System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' The last flag test comes before the preview form is shown.
        If mh.stuuwxy Then
            mh.AP終了Chk = True
            System.Windows.Forms.Application.[Exit]() '完全中止
        End If

        '印刷プレビュー画面へ遷移
        insatu.Show()

    End Sub
End Class
