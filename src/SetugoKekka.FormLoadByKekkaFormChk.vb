' Prepares the results form for whichever mode the shared mh.KekkaFormChk selects (0, 1, 2, 3 or
' 10), and builds the through-column table used by its girder-column view. Nearly all input and
' output is state in module mh, and maincad supplies the reference size and the progress bar. Mode
' 0 rebuilds its result tables only on the first load and reuses them afterward. Mode 1 rescans
' SinData and CadData into per-storey presence flags and warns about missing elements. It then
' computes wall values and, when storey 1 has both floor kinds, floor ratios. Modes 2 and 3 draw a
' fixed-size sheet and mode 10 a paged list.
Imports System.Drawing.Drawing2D
Imports KabeChk6.ma

Partial Public Class SetugoKekka
    Inherits Form

    Private Sub SetugoKekka_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' Stops maincad's Timer2 on every load; this handler never turns it back on.
        My.Forms.maincad.Timer2.Enabled = False
        ToolTip1.ShowAlways = True
        ' This first placement applies to mode 1 only; mode 0 falls through the empty branch and
        ' repeats the same placement later, once its table sizes are known, while modes 2, 3 and
        ' 10 size themselves.
        If mh.KekkaFormChk = 0 Then
        ElseIf mh.KekkaFormChk = 1 Then
            If My.Forms.maincad.WindowState = FormWindowState.Normal Then
                ' SetugoKekkaGamen(1, 1..4) hold width, height, left and top, and 0 means unset
                ' and falls back to maincad's own value; e.g. a stored width of 0 with maincad
                ' 1200 wide gives 1200, a stored 900 gives 900.
                If mh.SetugoKekkaGamen(1, 1) = 0 Then
                    Me.Width = My.Forms.maincad.Width
                Else
                    Me.Width = mh.SetugoKekkaGamen(1, 1)
                End If
                If mh.SetugoKekkaGamen(1, 2) = 0 Then
                    Me.Height = My.Forms.maincad.Height
                Else
                    Me.Height = mh.SetugoKekkaGamen(1, 2)
                End If
                If mh.SetugoKekkaGamen(1, 3) = 0 Then
                    Me.Left = My.Forms.maincad.Left
                Else
                    Me.Left = mh.SetugoKekkaGamen(1, 3)
                End If
                If mh.SetugoKekkaGamen(1, 4) = 0 Then
                    Me.Top = My.Forms.maincad.Top
                Else
                    Me.Top = mh.SetugoKekkaGamen(1, 4)
                End If
            Else
                ' When maincad is not in the normal state, KankyoSettei(0..3) give left, top,
                ' width and height, set before maximizing so they are the bounds the form returns
                ' to when restored.
                Me.Left = mh.KankyoSettei(0)
                Me.Top = mh.KankyoSettei(1)
                Me.Width = mh.KankyoSettei(2)
                Me.Height = mh.KankyoSettei(3)
                WindowState = FormWindowState.Maximized
            End If
        End If


        ' Raised for every mode before branching, including values with no branch below; nothing
        ' here clears it.
        mh.SetugoKekkaFormChk = True

        PictureBox1.BackColor = Color.White
        If mh.KekkaFormChk = 0 Then

            GroupBox1.Visible = False
            Me.Text = ml.mas()
            ' Kaidate 0 disables the storey-2 radio and Kaidate 1 shows the correction button; any
            ' other value does neither.
            If mh.Kaidate = 0 Then
                Radio２階.Enabled = False
            End If
            If mh.Kaidate = 1 Then
                Button２階からの補正.Visible = True
            End If

            Button２階からの補正.Top = 63
            Cursor.Current = Cursors.WaitCursor
            ' The heavy calculation runs only while SetugoKekkaKeisanCHK is False. It is set True
            ' further down, so later openings reuse the tables. bolCopy records False when recomputed
            ' and True when reused.
            If mh.SetugoKekkaKeisanCHK = False Then
                ' Clears all 11 result tables over indices 0..52 in both dimensions, so no text
                ' from an earlier model survives the rebuild.
                Dim j, k As Integer
                For j = 0 To 52
                    For k = 0 To 52
                        mh.SetugoKekka1(j, k) = ""
                        mh.SetugoKekka2(j, k) = ""
                        mh.Hyo3Kekka1(j, k) = ""
                        mh.Hyo3Kekka2(j, k) = ""
                        mh.ToshiHasira(j, k) = ""
                        mh.SumiHashira1(j, k) = ""
                        mh.SumiHashira2(j, k) = ""
                        mh.KanaNyuroku1(j, k) = ""
                        mh.KanaNyuroku2(j, k) = ""
                        mh.NchiNyuroku1(j, k) = ""
                        mh.NchiNyuroku2(j, k) = ""
                    Next
                Next

                ' The five steps run in the order shown, each followed by a label and a progress
                ' bump (10, 20, 40, 60, 80, 100); DoEvents lets maincad repaint the bar between
                ' steps, since this load runs on the UI thread.
                maincad.ProgressBar進捗.Value = 10
                筋交い倍率を決める()
                maincad.Label進捗.Text = ml.mat()
                maincad.ProgressBar進捗.Value = 20
                Application.DoEvents()
                通し柱倍率を決める()
                maincad.Label進捗.Text = ml.mau()
                maincad.ProgressBar進捗.Value = 40
                Application.DoEvents()
                m()
                maincad.Label進捗.Text = ml.mav()
                maincad.ProgressBar進捗.Value = 60
                Application.DoEvents()
                NanameSetugoKeisan()
                maincad.Label進捗.Text = ml.tqj()
                maincad.ProgressBar進捗.Value = 80
                Application.DoEvents()
                ItiranHyoSakusei()
                maincad.ProgressBar進捗.Value = 100
                bolCopy = False
            Else
                bolCopy = True
            End If

            ' Width never falls below 780; the formula reaches exactly 780 at 15 entries (100 + 17
            ' × 40), so from 16 on it grows by 40 per entry, e.g. 16 gives 820.
            If mh.HyoList1Count < 16 Then
                PictureBox1.Width = 780
            Else
                PictureBox1.Width = 100 + (mh.HyoList1Count + 2) * 40
            End If
            ' Height is 124 plus 34 per row including one extra; e.g. HyoList2Count 10 gives 67 +
            ' 374 + 17 + 40 = 498.
            PictureBox1.Height = 67 + (mh.HyoList2Count + 1) * 34 + 17 + 40
            If My.Forms.maincad.WindowState = FormWindowState.Normal Then
                If mh.SetugoKekkaGamen(1, 1) = 0 Then
                    Me.Width = My.Forms.maincad.Width
                Else
                    Me.Width = mh.SetugoKekkaGamen(1, 1)
                End If
                If mh.SetugoKekkaGamen(1, 2) = 0 Then
                    Me.Height = My.Forms.maincad.Height
                Else
                    Me.Height = mh.SetugoKekkaGamen(1, 2)
                End If
                If mh.SetugoKekkaGamen(1, 3) = 0 Then
                    Me.Left = My.Forms.maincad.Left
                Else
                    Me.Left = mh.SetugoKekkaGamen(1, 3)
                End If
                If mh.SetugoKekkaGamen(1, 4) = 0 Then
                    Me.Top = My.Forms.maincad.Top
                Else
                    Me.Top = mh.SetugoKekkaGamen(1, 4)
                End If
            Else
                Me.Left = mh.KankyoSettei(0)
                Me.Top = mh.KankyoSettei(1)
                Me.Width = mh.KankyoSettei(2)
                Me.Height = mh.KankyoSettei(3)
                WindowState = FormWindowState.Maximized
            End If
            ' Hidden even when the tables were reused and the bar never moved.
            My.Forms.maincad.Panel進捗.Visible = False
            mh.SetugoKekkaKeisanCHK = True
            Cursor.Current = Cursors.Default
            ' Mode 0 always opens on storey 1; Popup versus Standard flat style marks which storey
            ' radio is current.
            Radio１階.Checked = True
            Radio１階.FlatStyle = FlatStyle.Popup
            Radio２階.FlatStyle = FlatStyle.Standard
        ElseIf mh.KekkaFormChk = 1 Then
            ' When stuvxxy is set, each mode-1 load increments Kaisu22, and if it then differs
            ' from Kaisu21, AP終了Chk is raised and the application asked to exit; Application.Exit
            ' returns to its caller, so the handler goes on past this point.
            If mh.stuvxxy = True Then
                mh.Kaisu22 = mh.Kaisu22 + 1
                If mh.Kaisu21 <> mh.Kaisu22 Then
                    mh.AP終了Chk = True
                    Application.Exit()
                End If
            End If
            ' The girder-column table is built only for two storeys with TaiSinTokyu of 2 or more;
            ' otherwise its radio is disabled, and other Kaidate values leave the radio as it is.
            If mh.Kaidate = 0 Then
                Radio胴差柱.Enabled = False
            ElseIf mh.Kaidate = 1 Then
                If mh.TaiSinTokyu >= 2 Then
                    二階建の場合の倍率を計算する()
                Else
                    Radio胴差柱.Enabled = False
                End If
            End If

            Dim i As Integer
            ' Index 0 of each flag array is cleared but never set by the scans below, which write
            ' storeys 1 and 2 only.
            For i = 0 To 2
                mh.TairyokuSenUMU(i) = 0
                mh.HiutiUMU(i) = 0
                mh.YukaGoseiUMU(i) = 0
                mh.YukaKukakuUMU(i) = 0
            Next

            For i = 1 To mh.SinCount
                ' A SinData column-8 value of 5 counts for both storeys; e.g. 5 sets
                ' TairyokuSenUMU(1) and (2), while 2 sets only (2).
                If mh.SinData(i, 8) = 1 Or mh.SinData(i, 8) = 5 Then
                    mh.TairyokuSenUMU(1) = 1
                End If

                If mh.SinData(i, 8) = 2 Or mh.SinData(i, 8) = 5 Then
                    mh.TairyokuSenUMU(2) = 1
                End If
            Next

            For i = 1 To mh.LineCount
                ' CadData kinds 12, 13 and 14 set the HiutiUMU, YukaGoseiUMU and YukaKukakuUMU
                ' flags of the storey in column 8; rows whose storey is not 1 or 2 are skipped,
                ' keeping the array index in range.
                If mh.CadData(i, 0) = 12 And (mh.CadData(i, 8) = 1 Or mh.CadData(i, 8) = 2) Then
                    mh.HiutiUMU(mh.CadData(i, 8)) = 1
                End If
                If mh.CadData(i, 0) = 13 And (mh.CadData(i, 8) = 1 Or mh.CadData(i, 8) = 2) Then
                    mh.YukaGoseiUMU(mh.CadData(i, 8)) = 1
                End If
                If mh.CadData(i, 0) = 14 And (mh.CadData(i, 8) = 1 Or mh.CadData(i, 8) = 2) Then
                    mh.YukaKukakuUMU(mh.CadData(i, 8)) = 1
                End If
            Next

            If mh.Kaidate = 0 Then
                Radio２階.Enabled = False
            End If

            ' Without any storey-1 line in SinData, both option groups are disabled and loading
            ' stops before any wall or floor calculation.
            If mh.TairyokuSenUMU(1) = 0 Then
                GroupBox16.Enabled = False
                GroupBox1.Enabled = False
                MessageBox.Show(ml.maw, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Cursor.Current = Cursors.WaitCursor

            ' The sloped-line step runs only when such lines exist, and always before
            ' TairyokukabeSantei.
            If mh.NanameSinCount > 0 Then
                mh.NanameKabeTairyoku()
            End If
            mh.TairyokukabeSantei()

            Cursor.Current = Cursors.Default
            mh.KaiHyoji = 0

            ' Two message chains follow and both can show a box on one load; e.g. single-storey
            ' with neither kind 13 nor 14 on storey 1 shows max, then mbf. This first chain looks
            ' at both storeys, the second at storey 1 and then storey 2 and the kind-12 flags.
            If mh.Kaidate = 0 Then
                If mh.YukaGoseiUMU(1) = 0 And mh.YukaKukakuUMU(1) = 0 Then
                    MessageBox.Show(ml.max, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf mh.YukaGoseiUMU(1) = 0 Then
                    MessageBox.Show(ml.may, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf mh.YukaKukakuUMU(1) = 0 Then
                    MessageBox.Show(ml.maz, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            ElseIf mh.Kaidate = 1 Then
                If mh.YukaKukakuUMU(1) = 0 And mh.YukaKukakuUMU(2) = 0 And mh.YukaGoseiUMU(1) = 0 And mh.YukaGoseiUMU(2) = 0 Then
                    MessageBox.Show(ml.mba, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf mh.YukaKukakuUMU(1) = 1 And mh.YukaKukakuUMU(2) = 0 And mh.YukaGoseiUMU(1) = 0 And mh.YukaGoseiUMU(2) = 0 Then
                    MessageBox.Show(ml.mbb, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf mh.YukaKukakuUMU(1) = 0 And mh.YukaKukakuUMU(2) = 1 And mh.YukaGoseiUMU(1) = 0 And mh.YukaGoseiUMU(2) = 0 Then
                    MessageBox.Show(ml.mbc, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf mh.YukaGoseiUMU(1) = 0 Then
                    MessageBox.Show(ml.mbd, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf mh.YukaKukakuUMU(1) = 0 Then
                    MessageBox.Show(ml.mbe, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            ' Only when storey 1 has both kind 13 and kind 14 does the last branch compute floor
            ' ratios and draw the view; the other three branches only warn and continue to the
            ' reduced setup after this block.
            If mh.YukaGoseiUMU(1) = 0 And mh.YukaKukakuUMU(1) = 0 Then
                If mh.Kaidate = 0 Then
                    MessageBox.Show(ml.mbf, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf mh.Kaidate = 1 Then
                    MessageBox.Show(ml.mbg, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            ElseIf mh.YukaGoseiUMU(1) = 0 Then
                If mh.Kaidate = 0 Then
                    MessageBox.Show(ml.mbd, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf mh.Kaidate = 1 Then
                    MessageBox.Show(ml.mbh, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            ElseIf mh.YukaKukakuUMU(1) = 0 Then
                If mh.Kaidate = 0 Then
                    MessageBox.Show(ml.mbe, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf mh.Kaidate = 1 Then
                    MessageBox.Show(ml.mbi, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                If mh.Kaidate = 0 Then
                    If mh.HiutiUMU(1) = 0 Then
                        MessageBox.Show(ml.mbj, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                ElseIf mh.Kaidate = 1 Then
                    ' For two storeys the message depends on which storey-2 floor kind is missing
                    ' and which storeys lack kind 12; when storey 2 has both floor kinds no
                    ' message is shown.
                    If mh.YukaGoseiUMU(2) = 0 And mh.YukaKukakuUMU(2) = 0 Then
                        If mh.HiutiUMU(1) = 0 And mh.HiutiUMU(2) = 0 Then
                            MessageBox.Show(ml.mbk, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ElseIf mh.HiutiUMU(1) = 0 Then
                            MessageBox.Show(ml.mbl, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ElseIf mh.HiutiUMU(2) = 0 Then
                            MessageBox.Show(ml.mbm, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show(ml.max, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    ElseIf mh.YukaGoseiUMU(2) = 0 Then
                        If mh.HiutiUMU(1) = 0 And mh.HiutiUMU(2) = 0 Then
                            MessageBox.Show(ml.mbn, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ElseIf mh.HiutiUMU(1) = 0 Then
                            MessageBox.Show(ml.mbo, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ElseIf mh.HiutiUMU(2) = 0 Then
                            MessageBox.Show(ml.mbp, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show(ml.may, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    ElseIf mh.YukaKukakuUMU(2) = 0 Then
                        If mh.HiutiUMU(1) = 0 And mh.HiutiUMU(2) = 0 Then
                            MessageBox.Show(ml.mbq, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ElseIf mh.HiutiUMU(1) = 0 Then
                            MessageBox.Show(ml.mbr, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ElseIf mh.HiutiUMU(2) = 0 Then
                            MessageBox.Show(ml.mbs, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show(ml.maz, ml.kfm, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                End If

                Cursor.Current = Cursors.WaitCursor
                mh.YukaBairituSantei()
                mh.YukaBairituHojoSantei()
                mh.YukaBairituHojoChk()
                Cursor.Current = Cursors.Default

                ' SetugoKekkaGamen(1, 5) restores the last chosen view 0..3 into KabeBaiHyoji;
                ' only view 1 enables Button計算, and a value outside 0..3 leaves every view radio
                ' unchecked and KabeBaiHyoji unchanged.
                Button計算.Enabled = False
                If mh.SetugoKekkaGamen(1, 5) = 0 Then
                    Radio耐力壁線.Checked = True
                    Radio耐力壁線.FlatStyle = FlatStyle.Popup
                    mh.KabeBaiHyoji = 0
                ElseIf mh.SetugoKekkaGamen(1, 5) = 1 Then
                    Radio火打梁.Checked = True
                    Radio火打梁.FlatStyle = FlatStyle.Popup
                    mh.KabeBaiHyoji = 1
                    Button計算.Enabled = True
                ElseIf mh.SetugoKekkaGamen(1, 5) = 2 Then
                    Radio床倍率.Checked = True
                    Radio床倍率.FlatStyle = FlatStyle.Popup
                    mh.KabeBaiHyoji = 2
                ElseIf mh.SetugoKekkaGamen(1, 5) = 3 Then
                    Radio胴差柱.Checked = True
                    Radio胴差柱.FlatStyle = FlatStyle.Popup
                    mh.KabeBaiHyoji = 3
                End If

                ' Kaisu picks the storey shown; the Hiuti radio is enabled only when that storey
                ' has a kind-12 element, and storey 2 disables the girder-column radio.
                If mh.Kaisu = 1 Then
                    Radio１階.Checked = True
                    Radio１階.FlatStyle = FlatStyle.Popup
                    Radio２階.FlatStyle = FlatStyle.Standard
                    If mh.HiutiUMU(1) = 0 Then
                        Radio火打梁.Enabled = False
                    Else
                        Radio火打梁.Enabled = True
                    End If
                ElseIf mh.Kaisu = 2 Then
                    Radio２階.Checked = True
                    Radio２階.FlatStyle = FlatStyle.Popup
                    Radio１階.FlatStyle = FlatStyle.Standard
                    If mh.HiutiUMU(2) = 0 Then
                        Radio火打梁.Enabled = False
                    Else
                        Radio火打梁.Enabled = True
                    End If
                    Radio胴差柱.Enabled = False
                End If
                ' Only this path draws the view during load; the reduced path below ends without
                ' drawing it.
                ShowKabeBaiHyojiView()
                Exit Sub
            End If

            ' Reduced setup when storey 1 lacks a floor kind: same view and storey selection as
            ' above, but the floor-ratio radio is disabled at the end, even when it was the one
            ' restored and checked.
            Button計算.Enabled = False
            If mh.SetugoKekkaGamen(1, 5) = 0 Then
                Radio耐力壁線.Checked = True
                Radio耐力壁線.FlatStyle = FlatStyle.Popup
                mh.KabeBaiHyoji = 0
            ElseIf mh.SetugoKekkaGamen(1, 5) = 1 Then
                Radio火打梁.Checked = True
                Radio火打梁.FlatStyle = FlatStyle.Popup
                mh.KabeBaiHyoji = 1
                Button計算.Enabled = True
            ElseIf mh.SetugoKekkaGamen(1, 5) = 2 Then
                Radio床倍率.Checked = True
                Radio床倍率.FlatStyle = FlatStyle.Popup
                mh.KabeBaiHyoji = 2
            ElseIf mh.SetugoKekkaGamen(1, 5) = 3 Then
                Radio胴差柱.Checked = True
                Radio胴差柱.FlatStyle = FlatStyle.Popup
                mh.KabeBaiHyoji = 3
            End If


            If mh.Kaisu = 1 Then
                Radio１階.Checked = True
                Radio１階.FlatStyle = FlatStyle.Popup
                Radio２階.FlatStyle = FlatStyle.Standard
                If mh.HiutiUMU(1) = 0 Then
                    Radio火打梁.Enabled = False
                Else
                    Radio火打梁.Enabled = True
                End If
            ElseIf mh.Kaisu = 2 Then
                Radio２階.Checked = True
                Radio２階.FlatStyle = FlatStyle.Popup
                Radio１階.FlatStyle = FlatStyle.Standard
                If mh.HiutiUMU(2) = 0 Then
                    Radio火打梁.Enabled = False
                Else
                    Radio火打梁.Enabled = True
                End If
                Radio胴差柱.Enabled = False
            End If

            Radio床倍率.Enabled = False
        ElseIf mh.KekkaFormChk = 2 Then

            ' Mode 2 is a fixed 880 × 555 sheet with Panel1 30 narrower than the form, centred
            ' horizontally over maincad; e.g. maincad at Left 100 and Width 1281 gives Int(100 +
            ' 200.5) = 300.
            Me.Width = 880
            Me.Height = 555
            Panel1.Width = 880 - 30

            Me.Left = Int(My.Forms.maincad.Left + (My.Forms.maincad.Width - Me.Width) / 2)
            Me.Top = My.Forms.maincad.Top + 70
            Me.Text = ml.mbt

            GroupBox16.Visible = False
            GroupBox1.Visible = False

            DrawKabeSiyoSheet()
            PictureBox1.Select()
        ElseIf mh.KekkaFormChk = 3 Then

            Me.Width = 605
            Me.Height = 555
            ' 880 - 30 - 275 = 575, the 605 form width less the same 30 margin as in mode 2.
            Panel1.Width = 880 - 30 - 275
            Me.Left = Int(My.Forms.maincad.Left + (My.Forms.maincad.Width - Me.Width) / 2)
            Me.Top = My.Forms.maincad.Top + 70
            Me.Text = ml.mbu

            GroupBox16.Visible = False
            GroupBox1.Visible = False

            DrawUsedElementLegend()
            PictureBox1.Select()

        ElseIf mh.KekkaFormChk = 10 Then

            ' Mode 10 takes maincad's height less 20 and sits 15 and 10 in from its corner;
            ' GroupBox2 takes GroupBox16's left edge in place of GroupBox1.
            Me.Width = 826
            Me.Height = My.Forms.maincad.Height - 20
            Me.Left = My.Forms.maincad.Left + 15
            Me.Top = My.Forms.maincad.Top + 10
            Me.Text = ml.mbv
            ' Unsorted, so entries stay in the order FillKabeTeigenList adds them.
            ListBox4.Sorted = False

            GroupBox1.Visible = False
            GroupBox2.Visible = True
            GroupBox2.Left = GroupBox16.Left
            GroupBox2.Top = 65
            If mh.Kaisu = 1 Then
                Radio１階.Checked = True
                Radio１階.FlatStyle = FlatStyle.Popup
                ' KaiHyoji is zero-based (0 for storey 1, 1 for storey 2) while Kaisu counts from
                ' 1.
                mh.KaiHyoji = 0
            ElseIf mh.Kaisu = 2 Then
                Radio２階.Checked = True
                Radio２階.FlatStyle = FlatStyle.Popup
                mh.KaiHyoji = 1
            End If

            ' Scroll position and page reset before filling, so a reopened form starts at the top
            ' of page 1.
            Panel1.HorizontalScroll.Value = 0
            Panel1.VerticalScroll.Value = 0
            KabeTeigenPageNo = 1
            FillKabeTeigenList()
            ' Paging buttons are enabled only above 20 entries; e.g. 20 leave both disabled, 21
            ' enable both.
            If ListBox4.Items.Count <= 20 Then
                Button前頁.Enabled = False
                Button次頁.Enabled = False
            Else
                Button前頁.Enabled = True
                Button次頁.Enabled = True
            End If
            Panel1.AutoScrollPosition = New Point(0, 0)

            DrawKabeTeigenPage()


            ' Runs after drawing: Kaidate sets the storey-2 radio, then a zero floor area disables
            ' that storey's radio and overrides Kaidate, so the radio checked from Kaisu above can
            ' end up disabled.
            Select Case mh.Kaidate
                Case 0
                    Radio２階.Enabled = False
                Case 1
                    Radio２階.Enabled = True
            End Select
            If mh.SumYukaMenseki(1) = 0 Then
                Radio１階.Enabled = False
            End If
            If mh.SumYukaMenseki(2) = 0 Then
                Radio２階.Enabled = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' The girder-column table of a two-storey house (Radio胴差柱, drawn by DrawDosaHasiraTable): one row per
    ''' through column (CadData kind 8), at most 51, in CadData order. Columns 0 and 1 hold its X and
    ''' Y. Column 2 is 1 when a corner column (kind 9) of storey 2 stands at the same point and
    ''' column 3 is 1 when one of storey 1 does, matched within SakuzuGosa as NanameDesumiARI
    ''' matches corners; otherwise 0. Column 4 is the case of the two-storey joint table: 31 when
    ''' both storeys have the corner there, 32 when only storey 2 has it, 33 when neither has, and
    ''' 0 (shown as no case) when only storey 1 has it. pctWheelDeltaDivision is the row count.
    ''' </summary>
    Private Sub 二階建の場合の倍率を計算する()
        Dim i, j, n As Integer
        Dim ue, sita As Integer
        n = 0
        ' Each kind-8 row is compared with every row, so the work grows with the square of
        ' LineCount.
        For i = 1 To mh.LineCount
            If mh.CadData(i, 0) = 8 Then
                ' The check comes before row n is written, so rows 0..50 are filled and any later
                ' through column is skipped.
                If n > 50 Then Exit For
                ' Reset per through column so a match at one point never carries to the next;
                ' several corners at one point simply leave the flag at 1.
                ue = 0
                sita = 0
                For j = 1 To mh.LineCount
                    ' Bounds are inclusive on both axes; e.g. SakuzuGosa 3 and a column at X 120
                    ' accept corners from X 117 through 123.
                    If mh.CadData(j, 0) = 9 And
                       mh.CadData(j, 1) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(j, 1) <= mh.CadData(i, 1) + mh.SakuzuGosa And
                       mh.CadData(j, 2) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(j, 2) <= mh.CadData(i, 2) + mh.SakuzuGosa Then
                        If mh.CadData(j, 8) = 2 Then ue = 1
                        If mh.CadData(j, 8) = 1 Then sita = 1
                    End If
                Next j
                BunkiJyouken(n, 0) = mh.CadData(i, 1)
                BunkiJyouken(n, 1) = mh.CadData(i, 2)
                BunkiJyouken(n, 2) = ue
                BunkiJyouken(n, 3) = sita
                If ue = 1 And sita = 1 Then
                    BunkiJyouken(n, 4) = 31
                ElseIf ue = 1 Then
                    BunkiJyouken(n, 4) = 32
                ElseIf sita = 0 Then
                    BunkiJyouken(n, 4) = 33
                Else
                    BunkiJyouken(n, 4) = 0
                End If
                n = n + 1
            End If
        Next i
        ' Rows past n keep values from any earlier call; this count, not the array, marks the rows
        ' filled now.
        pctWheelDeltaDivision = n
    End Sub
End Class
