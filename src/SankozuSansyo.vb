' Sets up one shared window for several display modes, chosen by the global Sankozu code that the
' caller must set before the form loads. The Load handler first stacks every panel at fixed
' coordinates and places the window. It places it either from saved position arrays or at an
' offset from maincad. Then exactly one mode branch picks the caption, size and visible controls,
' and fills them from globals, CadData and maincad's controls. For mode 200 the handler also works
' out height and floor-ratio indices and warns when the saved choices differ from them.
' SankoFormChk is set True last, after every branch has run.
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.Math

Partial Public Class SankozuSansyo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per load and has no return value. Everything it does is steered by globals
    ''' (Sankozu, Kaidate, Kaisu, Hayami* and others) and by controls on maincad, so those must hold
    ''' current values before Show is called.
    ''' </summary>
    Private Sub SankozuSansyo_Load(ByVal sender As Object,
                   ByVal e As EventArgs) Handles MyBase.Load
        ' maincad.Timer2 is switched off as soon as this form starts loading; nothing in this
        ' handler turns it back on.
        maincad.Timer2.Enabled = False
        Dim fl1 As Single, fl2 As Single
        ' The damper counters are Object, so `+ 1` on them works through late-bound arithmetic
        ' under Option Explicit without Option Strict. Each one starts as a boxed 0 that is set in
        ' the mode 30 loop.
        Dim ij(1) As Object, kj(1) As Object
        ' j1 and jj2 stay 0 unless the mode 200 branch with HayamiHyoChk True finds a matching
        ' band. The final check compares them against the saved choices, so 0 there means no band
        ' qualified.
        Dim k1 As Integer = 0, j1 As Integer, l1 As Integer = 0
        fl1 = 0 : fl2 = 0
        Dim jj2 As Integer
        Dim bb1 As String = ""
        j1 = 0 : jj2 = 0
        ' Every group and panel is pinned to the same top-left area so that they overlap. Each
        ' mode later makes only its own set visible, which is why positions are set here for all
        ' of them and sizes per mode.
        Group重心剛心.Left = 2 : Group重心剛心.Top = 3
        Group直下率.Left = 2 : Group直下率.Top = 3
        Panel隅部判定表.Left = 2 : Panel隅部判定表.Top = 80
        Group隅部両方向.Left = 100 : Group隅部両方向.Top = 3
        Group隅部片方向.Left = 206 : Group隅部片方向.Top = 3
        Group計算.Left = 148 : Group計算.Top = 371
        Group階数.Left = 312 : Group階数.Top = 3
        Panel制震金具表.Left = 2 : Panel制震金具表.Top = 3
        Group水平構面仕様.Left = 4 : Group水平構面仕様.Top = 3 : Group水平構面仕様.Width = 768
        Group早見表ZEH.Left = 4 : Group早見表ZEH.Top = 3
        Group表計算ツール入力.Left = 4 : Group表計算ツール入力.Top = 3
        Group軒上外壁説明.Left = 4 : Group軒上外壁説明.Top = 3
        Text軒上外壁説明R.Text = "" : Text軒上外壁説明2.Text = ""
        Group柱負担面積.Left = 4 : Group柱負担面積.Top = 3
        DataGridView任意Ｘ.Columns(0).ReadOnly = True
        DataGridView任意Ｙ.Columns(0).ReadOnly = True
        Group任意文字Ｘ.Left = 5 : Group任意文字Ｘ.Top = 5
        Group任意文字Ｙ.Left = 304 : Group任意文字Ｙ.Top = 5
        ' These button positions are defaults for the small layouts; modes 10 and 11 move the
        ' buttons they use down to Top 286 to fit their taller window.
        Button設定.Left = 196 : Button設定.Top = 161
        Button戻る.Left = 330 : Button戻る.Top = 161
        Button通芯変更.Left = 196 : Button通芯変更.Top = 161
        ' Both numbers are reset on every load; only mode 100 gives them nonzero values (1 and 2).
        SuiheiyukaNo = 0 : SuiheiyukaNo2 = 0
        ' Modes 1, 10, 11 and 30 share the SankozuGamen position. A stored 0 means nothing was
        ' saved, so the window opens 10 px right of and 30 px below maincad; any other value is
        ' passed through Val and used as the absolute coordinate.
        If Sankozu = 1 Or Sankozu = 10 Or Sankozu = 11 Or Sankozu = 30 Then
            If SankozuGamen(0) = 0 Then
                Left = maincad.Left + 10
            Else
                Left = Val(SankozuGamen(0))
            End If
            If SankozuGamen(1) = 0 Then
                Top = maincad.Top + 30
            Else
                Top = Val(SankozuGamen(1))
            End If
        ElseIf Sankozu = 100 Then '水平構面配置図
            ' Mode 100 takes its position from row 18 of KoFormSettei. Its height comes from
            ' SankozuGamen2(2), with the inner group kept 40 px shorter than the form: a saved 400
            ' gives a group of 360, while no saved value gives 290/250.
            If KoFormSettei(18, 0) = 0 Then
                Left = maincad.Left + 10
            Else
                Left = KoFormSettei(18, 0)
            End If
            If KoFormSettei(18, 1) = 0 Then
                Top = maincad.Top + 30
            Else
                Top = KoFormSettei(18, 1)
            End If
            Width = 785
            If SankozuGamen2(2) = 0 Then
                Height = 290 : Group水平構面仕様.Height = 250
            Else
                Height = Val(SankozuGamen2(2)) : Group水平構面仕様.Height = Height - 40
            End If
        ElseIf Sankozu = 200 Or Sankozu = 220 Or Sankozu = 230 Then '早見表
            ' Modes 200, 220 and 230 share row 19 of KoFormSettei for their position, with the
            ' same zero-means-default rule.
            If KoFormSettei(19, 0) = 0 Then
                Left = maincad.Left + 10
            Else
                Left = KoFormSettei(19, 0)
            End If
            If KoFormSettei(19, 1) = 0 Then
                Top = maincad.Top + 30
            Else
                Top = KoFormSettei(19, 1)
            End If
            ' In mode 200 for a two-storey plan with both maincad floor areas at zero, the user
            ' only gets a notice. Loading goes on, and in that case Button早見表戻る is left enabled
            ' whatever HayamiHyoChk holds.
            If Sankozu = 200 And Kaidate = 1 And Val(maincad.Text内訳Af1.Text) = 0 And Val(maincad.Text内訳Af2.Text) = 0 Then
                MessageBox.Show(ml.mjp, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                If HayamiHyoChk = False Then
                    Button早見表戻る.Enabled = False
                End If
            End If
        End If
        ' Mode 1 has two layouts chosen by SetugoKekkaHyoji. A value of 1 gives the taller 281 px
        ' window with the Group直下率 and Group隅部 panels. Any other value gives the 221 px window
        ' with Group計算 and Group重心剛心.
        If Sankozu = 1 Then
            If SetugoKekkaHyoji = 1 Then
                Text = ml.mjq() : Width = 396 : Height = 281
                Group階数.Visible = True : Group直下率.Visible = True
                Group隅部両方向.Visible = True : Group隅部片方向.Visible = True
                Panel隅部判定表.Visible = True
            Else
                Text = ml.mjr() : Width = 396 : Height = 221
                Group計算.Visible = True : Group階数.Visible = True
                Group重心剛心.Visible = True
                ' Radio性能表示計算 is disabled only when TaiSinTokyu and TaiHuTokyu are both 1.
                If TaiSinTokyu = 1 And TaiHuTokyu = 1 Then
                    Radio性能表示計算.Enabled = False
                End If
                ' A WorkSentakuSyile of 8 through 11 preselects Radio性能表示計算. Any other value only
                ' enables Radio一般計算 and does not check it.
                If WorkSentakuSyile >= 8 And WorkSentakuSyile <= 11 Then
                    Radio性能表示計算.Checked = True
                Else
                    Radio一般計算.Enabled = True
                End If
            End If
            ' Kaidate 0 leaves only Radio１階 usable and 1 blocks Radio３階; any other Kaidate value
            ' leaves all three storey radios enabled.
            If Kaidate = 0 Then
                Radio２階.Enabled = False : Radio３階.Enabled = False
            ElseIf Kaidate = 1 Then
                Radio３階.Enabled = False
            End If
            ' Kaisu is mapped straight onto the storey radios; a value outside 1 to 3 leaves none
            ' of them checked.
            If Kaisu = 1 Then
                Radio１階.Checked = True
            End If
            If Kaisu = 2 Then
                Radio２階.Checked = True
            End If
            If Kaisu = 3 Then
                Radio３階.Checked = True
            End If
            If NanameKabeUMU = True Then
                Label隅部注意書.Visible = True
            End If
        ElseIf Sankozu = 10 Then '通芯名変更
            ' Mode 10 enlarges the window to 612×348 and moves Button戻る and Button通芯変更 down to row
            ' 286. It then hands filling of the X/Y grids to DGV_Write_Xsyoki once the groups are
            ' visible.
            Text = ml.mjs() : Width = 612 : Height = 348
            Button戻る.Left = 330 : Button戻る.Top = 286
            Button通芯変更.Left = 196 : Button通芯変更.Top = 286
            Group任意文字Ｘ.Visible = True : Group任意文字Ｙ.Visible = True : Button戻る.Visible = True : Button通芯変更.Visible = True
            DGV_Write_Xsyoki()
        ElseIf Sankozu = 11 Then '任意軸名変更
            ' Mode 11 uses the same two grids with Button設定 instead of Button通芯変更. Headers and
            ' group captions are set from ml before Fill通芯Grids runs, so the fill sees the final
            ' column setup.
            Text = ml.mjt() : Width = 612 : Height = 348
            Button戻る.Left = 330 : Button戻る.Top = 286
            Button設定.Left = 196 : Button設定.Top = 286

            Group任意文字Ｘ.Visible = True : Group任意文字Ｙ.Visible = True : Button設定.Visible = True : Button戻る.Visible = True
            DataGridView任意Ｘ.Columns(0).HeaderText = ml.kvw()
            DataGridView任意Ｘ.Columns(1).HeaderText = ml.kfw()
            DataGridView任意Ｙ.Columns(0).HeaderText = ml.kvw()
            DataGridView任意Ｙ.Columns(1).HeaderText = ml.kfx()
            Group任意文字Ｘ.Text = ml.mju()
            Group任意文字Ｙ.Text = ml.mjv()
            Fill通芯Grids()
        ElseIf Sankozu = 30 Then '制震表
            Text = ml.lod() : Width = 396 : Height = 109
            Panel制震金具表.Visible = True
            ' Both slots of each counter are reset so that the counts start at zero for this load.
            For k1 = 0 To 1
                ij(k1) = 0 : kj(k1) = 0
            Next
            ' The scan covers CadData rows 1 to LineCount, so row 0 is never counted. Only rows
            ' whose column 8 equals the current Kaisu and whose column 0 is 200 take part.
            For k1 = 1 To LineCount
                If CadData(k1, 8) = Kaisu And CadData(k1, 0) = 200 Then
                    ' Column 10 selects the counter: codes 0/2 feed kj(0), 1/3 feed ij(0), 4/6
                    ' feed kj(1) and 5/7 feed ij(1). Any other code is ignored. For example, a row
                    ' coded 5 adds one to ij(1), which is shown in Label制震Ｘ２箇所.
                    If CadData(k1, 10) = 0 Or CadData(k1, 10) = 2 Then
                        kj(0) = kj(0) + 1
                    ElseIf CadData(k1, 10) = 1 Or CadData(k1, 10) = 3 Then
                        ij(0) = ij(0) + 1
                    ElseIf CadData(k1, 10) = 4 Or CadData(k1, 10) = 6 Then
                        kj(1) = kj(1) + 1
                    ElseIf CadData(k1, 10) = 5 Or CadData(k1, 10) = 7 Then
                        ij(1) = ij(1) + 1
                    End If
                End If
            Next

            ' The rate labels show DanperBairitu divided by 100, with the second label at twice
            ' that. A stored 150 shows 1.5 and 3 in the ml.kfa format.
            Label制震１倍率.Text = Format(DanperBairitu / 100, ml.kfa)
            Label制震２倍率.Text = Format((DanperBairitu * 2) / 100, ml.kfa)
            Label制震Ｘ１箇所.Text = ij(0)
            Label制震Ｙ１箇所.Text = kj(0)
            Label制震Ｘ２箇所.Text = ij(1)
            Label制震Ｙ２箇所.Text = kj(1)
        ElseIf Sankozu = 100 Then '水平構面配置図
            ' Mode 100 opens as a resizable window with its own taskbar entry. Because Group水平構面仕様
            ' is anchored top and bottom, it stretches with the form's height.
            Text = ml.mjw()
            ShowInTaskbar = True
            ShowIcon = True
            FormBorderStyle = FormBorderStyle.Sizable
            Group水平構面仕様.Visible = True
            Check最前面.Checked = True
            Group水平構面仕様.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Bottom
            Label仕様番号.Text = ml.liy()
            ' Label12 shows SuiheiyukaNo2, which was just set to 2.
            SuiheiyukaNo = 1 : SuiheiyukaNo2 = 2
            Label12.Text = Format(SuiheiyukaNo2, ml.kfa)

            ' The 1×26 image list only serves to set ListView3's row height. The 1 px first column
            ' holds the empty item text, so the visible data sits in subitems 1 to 3.
            Dim il1 As New ImageList
            il1.ImageSize = New System.Drawing.Size(1, 26)

            ListView3.SmallImageList = il1
            ListView3.Columns.Add("", 1, HorizontalAlignment.Left)
            ListView3.Columns.Add(ml.lvh, 50, HorizontalAlignment.Center)
            ListView3.Columns.Add(ml.mjx, 610, HorizontalAlignment.Left)
            ListView3.Columns.Add(ml.ldc, 75, HorizontalAlignment.Center)

            ' With YukaBairituChk False, 39 fixed rows (indexes 0 to 38) are added in order. Each
            ' row is then addressed by its absolute index, so adding, removing or reordering rows
            ' shifts every later index, including the 39 to 44 used below.
            If YukaBairituChk = False Then
                ListView3.Items.Add("")
                ListView3.Items(0).SubItems.Add(ml.liy)
                ListView3.Items(0).SubItems.Add(ml.lvj)
                ListView3.Items(0).SubItems.Add(ml.lwd)

                ListView3.Items.Add("")
                ListView3.Items(1).SubItems.Add(ml.liw)
                ListView3.Items(1).SubItems.Add(ml.lvk)
                ListView3.Items(1).SubItems.Add(ml.lwe)

                ListView3.Items.Add("")
                ListView3.Items(2).SubItems.Add(ml.liu)
                ListView3.Items(2).SubItems.Add(ml.lvl)
                ListView3.Items(2).SubItems.Add(ml.lwf)

                ListView3.Items.Add("")
                ListView3.Items(3).SubItems.Add(ml.lis)
                ListView3.Items(3).SubItems.Add(ml.lvm)
                ListView3.Items(3).SubItems.Add(ml.lwg)

                ListView3.Items.Add("")
                ListView3.Items(4).SubItems.Add(ml.liq)
                ListView3.Items(4).SubItems.Add(ml.lvn)
                ListView3.Items(4).SubItems.Add(ml.lwh)

                ListView3.Items.Add("")
                ListView3.Items(5).SubItems.Add(ml.lio)
                ListView3.Items(5).SubItems.Add(ml.lvo)
                ListView3.Items(5).SubItems.Add(ml.lwi)

                ListView3.Items.Add("")
                ListView3.Items(6).SubItems.Add(ml.lim)
                ListView3.Items(6).SubItems.Add(ml.lvp)
                ListView3.Items(6).SubItems.Add(ml.lwj)

                ListView3.Items.Add("")
                ListView3.Items(7).SubItems.Add(ml.lik)
                ListView3.Items(7).SubItems.Add(ml.lvq)
                ListView3.Items(7).SubItems.Add(ml.lwk)

                ListView3.Items.Add("")
                ListView3.Items(8).SubItems.Add(ml.miq)
                ListView3.Items(8).SubItems.Add(ml.lvr)
                ListView3.Items(8).SubItems.Add(ml.lwl)

                ListView3.Items.Add("")
                ListView3.Items(9).SubItems.Add(ml.mir)
                ListView3.Items(9).SubItems.Add(ml.lvs)
                ListView3.Items(9).SubItems.Add(ml.tpw)

                ListView3.Items.Add("")
                ListView3.Items(10).SubItems.Add(ml.mis)
                ListView3.Items(10).SubItems.Add(ml.lvt)
                ListView3.Items(10).SubItems.Add(ml.Ы)

                ListView3.Items.Add("")
                ListView3.Items(11).SubItems.Add(ml.mit)
                ListView3.Items(11).SubItems.Add(ml.lvu)
                ListView3.Items(11).SubItems.Add(ml.lwm)

                ListView3.Items.Add("")
                ListView3.Items(12).SubItems.Add(ml.miu)
                ListView3.Items(12).SubItems.Add(ml.lvv)
                ListView3.Items(12).SubItems.Add(ml.Ф)

                ListView3.Items.Add("")
                ListView3.Items(13).SubItems.Add(ml.miv)
                ListView3.Items(13).SubItems.Add(ml.lvw)
                ListView3.Items(13).SubItems.Add(ml.lwn)

                ListView3.Items.Add("")
                ListView3.Items(14).SubItems.Add(ml.miw)
                ListView3.Items(14).SubItems.Add(ml.lvx)
                ListView3.Items(14).SubItems.Add(ml.lwi)

                ListView3.Items.Add("")
                ListView3.Items(15).SubItems.Add(ml.mix)
                ListView3.Items(15).SubItems.Add(ml.lvy)
                ListView3.Items(15).SubItems.Add(ml.lwi)

                ListView3.Items.Add("")
                ListView3.Items(16).SubItems.Add(ml.miy)
                ListView3.Items(16).SubItems.Add(ml.lvz)
                ListView3.Items(16).SubItems.Add(ml.Ъ)

                ListView3.Items.Add("")
                ListView3.Items(17).SubItems.Add(ml.tql)
                ListView3.Items(17).SubItems.Add(ml.lwa)
                ListView3.Items(17).SubItems.Add(ml.lwn)

                ListView3.Items.Add("")
                ListView3.Items(18).SubItems.Add(ml.miz)
                ListView3.Items(18).SubItems.Add(ml.lwb)
                ListView3.Items(18).SubItems.Add(ml.lwn)

                ListView3.Items.Add("")
                ListView3.Items(19).SubItems.Add(ml.mja)
                ListView3.Items(19).SubItems.Add(ml.lwc)
                ListView3.Items(19).SubItems.Add(ml.lwo)

                ' Row 20 repeats ml.lme in all three columns, the same pattern used for row 39
                ' ahead of the TokuYukaSiyo block.
                ListView3.Items.Add("")
                ListView3.Items(20).SubItems.Add(ml.lme)
                ListView3.Items(20).SubItems.Add(ml.lme)
                ListView3.Items(20).SubItems.Add(ml.lme)

                ListView3.Items.Add("")
                ListView3.Items(21).SubItems.Add(ml.Б)
                ListView3.Items(21).SubItems.Add(ml.mjy)
                ListView3.Items(21).SubItems.Add(ml.Т)

                ListView3.Items.Add("")
                ListView3.Items(22).SubItems.Add(ml.Џ)
                ListView3.Items(22).SubItems.Add(ml.mjz)
                ListView3.Items(22).SubItems.Add(ml.Ц)

                ListView3.Items.Add("")
                ListView3.Items(23).SubItems.Add(ml.Ќ)
                ListView3.Items(23).SubItems.Add(ml.mka)
                ListView3.Items(23).SubItems.Add(ml.Ъ)

                ListView3.Items.Add("")
                ListView3.Items(24).SubItems.Add(ml.Њ)
                ListView3.Items(24).SubItems.Add(ml.mkb)
                ListView3.Items(24).SubItems.Add(ml.У)

                ListView3.Items.Add("")
                ListView3.Items(25).SubItems.Add(ml.Ј)
                ListView3.Items(25).SubItems.Add(ml.mkc)
                ListView3.Items(25).SubItems.Add(ml.tpw)

                ListView3.Items.Add("")
                ListView3.Items(26).SubItems.Add(ml.І)
                ListView3.Items(26).SubItems.Add(ml.mkd)
                ListView3.Items(26).SubItems.Add(ml.Ы)

                ListView3.Items.Add("")
                ListView3.Items(27).SubItems.Add(ml.mke)
                ListView3.Items(27).SubItems.Add(ml.mkf)
                ListView3.Items(27).SubItems.Add(ml.Ф)

                ListView3.Items.Add("")
                ListView3.Items(28).SubItems.Add(ml.mkg)
                ListView3.Items(28).SubItems.Add(ml.mkh)
                ListView3.Items(28).SubItems.Add(ml.Ш)

                ListView3.Items.Add("")
                ListView3.Items(29).SubItems.Add(ml.mki)
                ListView3.Items(29).SubItems.Add(ml.mkj)
                ListView3.Items(29).SubItems.Add(ml.Ь)

                ListView3.Items.Add("")
                ListView3.Items(30).SubItems.Add(ml.kqp)
                ListView3.Items(30).SubItems.Add(ml.mkk)
                ListView3.Items(30).SubItems.Add(ml.Т)

                ListView3.Items.Add("")
                ListView3.Items(31).SubItems.Add(ml.kqm)
                ListView3.Items(31).SubItems.Add(ml.mkl)
                ListView3.Items(31).SubItems.Add(ml.Ц)

                ListView3.Items.Add("")
                ListView3.Items(32).SubItems.Add(ml.kqj)
                ListView3.Items(32).SubItems.Add(ml.mkm)
                ListView3.Items(32).SubItems.Add(ml.Ъ)

                ListView3.Items.Add("")
                ListView3.Items(33).SubItems.Add(ml.kqg)
                ListView3.Items(33).SubItems.Add(ml.mkn)
                ListView3.Items(33).SubItems.Add(ml.У)

                ListView3.Items.Add("")
                ListView3.Items(34).SubItems.Add(ml.kqd)
                ListView3.Items(34).SubItems.Add(ml.mko)
                ListView3.Items(34).SubItems.Add(ml.tpw)

                ListView3.Items.Add("")
                ListView3.Items(35).SubItems.Add(ml.kqa)
                ListView3.Items(35).SubItems.Add(ml.mkp)
                ListView3.Items(35).SubItems.Add(ml.Ы)

                ListView3.Items.Add("")
                ListView3.Items(36).SubItems.Add(ml.kpx)
                ListView3.Items(36).SubItems.Add(ml.mkq)
                ListView3.Items(36).SubItems.Add(ml.Ф)

                ListView3.Items.Add("")
                ListView3.Items(37).SubItems.Add(ml.kpu)
                ListView3.Items(37).SubItems.Add(ml.mkr)
                ListView3.Items(37).SubItems.Add(ml.Ш)

                ListView3.Items.Add("")
                ListView3.Items(38).SubItems.Add(ml.kpr)
                ListView3.Items(38).SubItems.Add(ml.mks)
                ListView3.Items(38).SubItems.Add(ml.Ь)

            End If

            ' The loop only looks for the first of the five TokuYukaSiyo slots that has a name or
            ' a positive value. Once one is found, all five slots are written as rows 40 to 44,
            ' whether or not each is filled, and the loop exits.
            For k1 = 0 To 4
                If TokuYukaSiyo(k1, 0) <> "" Or Val(TokuYukaSiyo(k1, 1)) > 0 Then
                    ListView3.Items.Add("")
                    ListView3.Items(39).SubItems.Add(ml.lme)
                    ListView3.Items(39).SubItems.Add(ml.lme)
                    ListView3.Items(39).SubItems.Add(ml.lme)

                    ListView3.Items.Add("")
                    ListView3.Items(40).SubItems.Add(ml.kpi)
                    ' A late-bound call on the SubItems collection, whose method name comes from
                    ' ml.mkt, with the slot's name text as its argument.
                    CallByName(ListView3.Items(40).SubItems, ml.mkt, CallType.Method, TokuYukaSiyo(0, 0))
                    ' The value column shows the slot's number formatted with ml.kfa only when it
                    ' is positive; zero, blank or non-numeric text shows ml.lme.
                    If Val(TokuYukaSiyo(0, 1)) > 0 Then
                        ListView3.Items(40).SubItems.Add(Format(Val(TokuYukaSiyo(0, 1)), ml.kfa))
                    Else
                        ListView3.Items(40).SubItems.Add(ml.lme)
                    End If

                    ListView3.Items.Add("")
                    ListView3.Items(41).SubItems.Add(ml.kpf)
                    CallByName(ListView3.Items(41).SubItems, ml.mkt, CallType.Method, TokuYukaSiyo(1, 0))
                    If Val(TokuYukaSiyo(1, 1)) > 0 Then
                        ListView3.Items(41).SubItems.Add(Format(Val(TokuYukaSiyo(1, 1)), ml.kfa))
                    Else
                        ListView3.Items(41).SubItems.Add(ml.lme)
                    End If

                    ListView3.Items.Add("")
                    ListView3.Items(42).SubItems.Add(ml.kpc)
                    CallByName(ListView3.Items(42).SubItems, ml.mkt, CallType.Method, TokuYukaSiyo(2, 0))
                    If Val(TokuYukaSiyo(2, 1)) > 0 Then
                        ListView3.Items(42).SubItems.Add(Format(Val(TokuYukaSiyo(2, 1)), ml.kfa))
                    Else
                        ListView3.Items(42).SubItems.Add(ml.lme)
                    End If

                    ListView3.Items.Add("")
                    ListView3.Items(43).SubItems.Add(ml.koz)
                    CallByName(ListView3.Items(43).SubItems, ml.mkt, CallType.Method, TokuYukaSiyo(3, 0))
                    If Val(TokuYukaSiyo(3, 1)) > 0 Then
                        ListView3.Items(43).SubItems.Add(Format(Val(TokuYukaSiyo(3, 1)), ml.kfa))
                    Else
                        ListView3.Items(43).SubItems.Add(ml.lme)
                    End If

                    ListView3.Items.Add("")
                    ListView3.Items(44).SubItems.Add(ml.kow)
                    CallByName(ListView3.Items(44).SubItems, ml.mkt, CallType.Method, TokuYukaSiyo(4, 0))
                    If Val(TokuYukaSiyo(4, 1)) > 0 Then
                        ListView3.Items(44).SubItems.Add(Format(Val(TokuYukaSiyo(4, 1)), ml.kfa))
                    Else
                        ListView3.Items(44).SubItems.Add(ml.lme)
                    End If
                    Exit For
                End If
            Next k1
            ' With the standard rows off and no custom spec the list is empty, and nothing is selected.
            If ListView3.Items.Count > 0 Then ListView3.Items(0).Selected = True

        ElseIf Sankozu = 200 Then '早見表
            ' Mode 200 opens as a resizable 500×345 window with its own taskbar entry.
            Width = 500 : Height = 345
            Group早見表ZEH.Width = 487 : Group早見表ZEH.Height = 310

            Text = ml.mku()
            ShowInTaskbar = True
            ShowIcon = True
            FormBorderStyle = FormBorderStyle.Sizable
            ' The floor-area labels are filled only for a two-storey plan with both areas
            ' positive. The ratio is Fix(fl2*100/fl1 + 0.9), which rounds up unless the fraction
            ' is under 0.1: fl1=80 and fl2=50 give 62.5+0.9=63.4, so 63. fl1=100 and fl2=50 give
            ' 50.9, so 50.
            If Kaidate = 1 Then
                fl1 = Val(maincad.Text内訳Af1.Text)
                fl2 = Val(maincad.Text内訳Af2.Text)
                If fl1 > 0 And fl2 > 0 Then
                    Label１階床.Text = Format(fl1, ml.kfa)
                    Label２階床.Text = Format(fl2, ml.kfa)
                    Label床面積比.Text = Fix(fl2 * 100 / fl1 + 0.9) & ml.mkv()
                End If
            Else
                ' On a single-storey plan all floor-area labels and their captions are hidden, so
                ' Label床面積比 stays empty.
                Label16.Visible = False : Label17.Visible = False : Label18.Visible = False : Label１階床.Visible = False : Label２階床.Visible = False : Label床面積比.Visible = False
            End If

            ' HayamiTaiyo True checks Radio太陽Ｐ2 and False checks Radio太陽Ｐ1, so exactly one solar
            ' radio is always set.
            If HayamiTaiyo = True Then '太陽光発電
                Radio太陽Ｐ2.Checked = True
            Else
                Radio太陽Ｐ1.Checked = True
            End If

            '2011,2,21
            If HayamiHyoChk = False Then
                ' With no saved choice, the height radio is derived from maincad's storey heights.
                ' A single storey uses ≤2900 for 階高3, ≤3000 for 階高2 and ≤3200 for 階高1. A height of
                ' zero, or one above 3200, checks nothing.
                If Kaidate = 0 Then
                    If Val(maincad.Text階高平家.Text) > 0 Then
                        If Val(maincad.Text階高平家.Text) <= 2900 Then
                            Radio階高3.Checked = True
                        ElseIf Val(maincad.Text階高平家.Text) <= 3000 Then
                            Radio階高2.Checked = True
                        ElseIf Val(maincad.Text階高平家.Text) <= 3200 Then
                            Radio階高1.Checked = True
                        End If
                    End If
                ElseIf Kaidate = 1 Then
                    ' For two storeys both limits of a band must hold, tested from the tightest
                    ' band down. 1F 2950 with 2F 2850 fails band 3 on the first floor and passes
                    ' band 2. 1F 2800 with 2F 2950 falls through to band 1.
                    If Val(maincad.Text階高１階.Text) > 0 And Val(maincad.Text階高２階.Text) > 0 Then
                        If Val(maincad.Text階高１階.Text) <= 2900 And Val(maincad.Text階高２階.Text) <= 2800 Then
                            Radio階高3.Checked = True
                        ElseIf Val(maincad.Text階高１階.Text) <= 3000 And Val(maincad.Text階高２階.Text) <= 2900 Then
                            Radio階高2.Checked = True
                        ElseIf Val(maincad.Text階高１階.Text) <= 3200 And Val(maincad.Text階高２階.Text) <= 3200 Then
                            Radio階高1.Checked = True
                        End If
                    End If
                    If Label床面積比.Text <> "" Then
                        bb1 = Trim(Microsoft.VisualBasic.Left(Label床面積比.Text, InStr(Label床面積比.Text, ml.mfo) - 1))
                        fl1 = Val(bb1)
                        ' Bands: under 20, 20–39, 40–59, 60–79, 80–99, exactly 100, and 101–120.
                        ' Above 120 checks nothing. Because the label holds an integer from Fix,
                        ' there is no gap between 99 and 100; a ratio of 63 checks Radio床面積比08.
                        If fl1 < 20 Then
                            Radio床面積比02.Checked = True
                        ElseIf fl1 >= 20 And fl1 < 40 Then
                            Radio床面積比04.Checked = True
                        ElseIf fl1 >= 40 And fl1 < 60 Then
                            Radio床面積比06.Checked = True
                        ElseIf fl1 >= 60 And fl1 < 80 Then
                            Radio床面積比08.Checked = True
                        ElseIf fl1 >= 80 And fl1 < 100 Then
                            Radio床面積比09.Checked = True
                        ElseIf fl1 = 100 Then
                            Radio床面積比10.Checked = True
                        ElseIf fl1 > 100 And fl1 <= 120 Then
                            Radio床面積比12.Checked = True
                        End If
                    End If
                End If
            Else '2011,3,19
                ' With a saved choice, HayamiKaidaka 1 to 3 and HayamiMensekiHi 0 to 6 are
                ' restored onto the radios in the same order as the bands above. Values outside
                ' those ranges leave the group unchecked.
                If HayamiKaidaka = 1 Then
                    Radio階高1.Checked = True
                End If
                If HayamiKaidaka = 2 Then
                    Radio階高2.Checked = True
                End If
                If HayamiKaidaka = 3 Then
                    Radio階高3.Checked = True
                End If
                If Kaidate = 1 Then '2011,2,23
                    If HayamiMensekiHi = 0 Then
                        Radio床面積比02.Checked = True
                    End If
                    If HayamiMensekiHi = 1 Then
                        Radio床面積比04.Checked = True
                    End If
                    If HayamiMensekiHi = 2 Then
                        Radio床面積比06.Checked = True
                    End If
                    If HayamiMensekiHi = 3 Then
                        Radio床面積比08.Checked = True
                    End If
                    If HayamiMensekiHi = 4 Then
                        Radio床面積比09.Checked = True
                    End If
                    If HayamiMensekiHi = 5 Then
                        Radio床面積比10.Checked = True
                    End If
                    If HayamiMensekiHi = 6 Then
                        Radio床面積比12.Checked = True
                    End If
                End If
                ' The same height bands as in the first branch are recomputed here into j1 rather
                ' than onto the radios. The thresholds must be kept identical in both places, or
                ' the final check will warn about differences that do not exist.
                If Kaidate = 0 Then
                    If Val(maincad.Text階高平家.Text) > 0 Then
                        If Val(maincad.Text階高平家.Text) <= 2900 Then
                            j1 = 3
                        ElseIf Val(maincad.Text階高平家.Text) <= 3000 Then
                            j1 = 2
                        ElseIf Val(maincad.Text階高平家.Text) <= 3200 Then
                            j1 = 1
                        End If
                    End If
                ElseIf Kaidate = 1 Then
                    If Val(maincad.Text階高１階.Text) > 0 And Val(maincad.Text階高２階.Text) > 0 Then
                        If Val(maincad.Text階高１階.Text) <= 2900 And Val(maincad.Text階高２階.Text) <= 2800 Then
                            j1 = 3
                        ElseIf Val(maincad.Text階高１階.Text) <= 3000 And Val(maincad.Text階高２階.Text) <= 2900 Then
                            j1 = 2
                        ElseIf Val(maincad.Text階高１階.Text) <= 3200 And Val(maincad.Text階高２階.Text) <= 3200 Then
                            j1 = 1
                        End If
                    End If
                    ' The ratio bands are recomputed into jj2 using the indexes of the saved
                    ' HayamiMensekiHi (0 for under 20 up to 6 for 101–120). If the label is empty,
                    ' jj2 stays 0.
                    If Label床面積比.Text <> "" Then
                        bb1 = Trim(Microsoft.VisualBasic.Left(Label床面積比.Text, InStr(Label床面積比.Text, ml.mfo) - 1))
                        fl1 = Val(bb1)
                        If fl1 < 20 Then
                            jj2 = 0
                        ElseIf fl1 >= 20 And fl1 < 40 Then
                            jj2 = 1
                        ElseIf fl1 >= 40 And fl1 < 60 Then
                            jj2 = 2
                        ElseIf fl1 >= 60 And fl1 < 80 Then
                            jj2 = 3
                        ElseIf fl1 >= 80 And fl1 < 100 Then
                            jj2 = 4
                        ElseIf fl1 = 100 Then
                            jj2 = 5
                        ElseIf fl1 > 100 And fl1 <= 120 Then
                            jj2 = 6
                        End If
                    End If
                End If
            End If
            '201907
            If Kaidate = 0 Then
                ' A single-storey plan relabels the height radios, disables GroupBox1 and
                ' overwrites the global HayamiMensekiHi with 0, which callers will see after the
                ' form loads.
                Label48.Text = ml.mkw()
                Radio階高1.Text = ml.mkx()
                Radio階高2.Text = ml.mky()
                Radio階高3.Text = ml.mkz()
                GroupBox1.Enabled = False : HayamiMensekiHi = 0
            Else
                Label48.Text = ml.mla()
                Radio階高1.Text = ml.mlb()
                Radio階高2.Text = ml.mlc()
                Radio階高3.Text = ml.mld()
            End If

            Group早見表ZEH.Visible = True
            ' ListBox3 receives 15 entries, so ListBoxSelectNo must be -1 to 14 or the
            ' SelectedIndex assignment raises an exception.
            ListBox3.Items.Add(ml.mle)
            ListBox3.Items.Add(ml.mlf)
            ListBox3.Items.Add(ml.mlg)
            ListBox3.Items.Add(ml.mlh)
            ListBox3.Items.Add(ml.mli)
            ListBox3.Items.Add(ml.mlj)
            ListBox3.Items.Add(ml.mlk)
            ListBox3.Items.Add(ml.mll)
            ListBox3.Items.Add(ml.mlm)
            ListBox3.Items.Add(ml.mln)
            ListBox3.Items.Add(ml.mlo)
            ListBox3.Items.Add(ml.mlp)
            ListBox3.Items.Add(ml.mlq)
            ListBox3.Items.Add(ml.mlr)
            ListBox3.Items.Add(ml.mls)
            ListBox3.SelectedIndex = ListBoxSelectNo
            Text地域係数.Text = Format(早見地域係数, ml.kfa) '2011,2,23
        ElseIf Sankozu = 210 Then '太陽光発電設定
        ElseIf Sankozu = 220 Then '表計算ツール用樹種設定
            ' Mode 220 opens as a resizable 615×435 window with its own taskbar entry.
            Width = 615 : Height = 435
            Group表計算ツール入力.Width = 600 : Group表計算ツール入力.Height = 400

            Text = ml.mlt()
            ShowInTaskbar = True
            ShowIcon = True
            FormBorderStyle = FormBorderStyle.Sizable
            ' Each combo ends with an empty item so a blank choice can be picked; the values
            ' copied from maincad below are only applied when they are not empty.
            Combo柱負担屋根仕様.Items.Add(ml.mlu)
            Combo柱負担屋根仕様.Items.Add(ml.mlv)
            Combo柱負担屋根仕様.Items.Add(ml.mlw)
            Combo柱負担屋根仕様.Items.Add("")

            Combo柱負担外壁仕様.Items.Add(ml.mlx)
            Combo柱負担外壁仕様.Items.Add(ml.mly)
            Combo柱負担外壁仕様.Items.Add(ml.mim)
            Combo柱負担外壁仕様.Items.Add(ml.min)
            Combo柱負担外壁仕様.Items.Add(ml.mio)
            Combo柱負担外壁仕様.Items.Add("")

            Combo柱負担太陽光.Items.Add(ml.mlz)
            Combo柱負担太陽光.Items.Add(ml.mma)
            Combo柱負担太陽光.Items.Add(ml.mmb)
            Combo柱負担太陽光.Items.Add("")

            ' When maincad's Text柱負担Z is blank, it is given a default that is written back onto
            ' maincad. A KankyoSettei(85) below 1, including 0 and negatives, gives ml.lwf. A
            ' value of 1 or more is formatted with ml.kfa, so 1.2 gives 1.2 and 0.9 gives ml.lwf.
            If maincad.Text柱負担Z.Text = "" Then
                '2019,4,23
                If Val(KankyoSettei(85)) = 0 Then
                    maincad.Text柱負担Z.Text = ml.lwf()
                ElseIf Val(KankyoSettei(85)) < 1 Then
                    maincad.Text柱負担Z.Text = ml.lwf()
                Else
                    maincad.Text柱負担Z.Text = Format(Val(KankyoSettei(85)), ml.kfa)
                End If
            End If

            Text柱負担Z.Text = maincad.Text柱負担Z.Text '2013,3,28
            Text柱負担Rt.Text = maincad.Text柱負担Rt.Text
            ' The text is converted to a number for this comparison. Above 1, each local box is
            ' filled from its own maincad source; otherwise one maincad value feeds both a box and
            ' its twin (21, 11 or 12). In every case a box is filled only when the source value is
            ' positive and is cleared otherwise.
            If Text柱負担Z.Text > 1 Then
                If Val(maincad.Text柱負担２階壁量.Text) > 0 Then '屋根裏壁量、2階建１階用
                    Text柱負担２階壁量21.Text = maincad.Text柱負担２階壁量.Text
                Else
                    Text柱負担２階壁量21.Text = ""
                End If

                If Val(maincad.Label一般元重量２階.Text) > 0 Then '２階壁量
                    Text柱負担２階壁量.Text = maincad.Label一般元重量２階.Text
                Else
                    Text柱負担２階壁量.Text = ""
                End If

                If Val(maincad.Text柱負担１階壁量.Text) > 0 Then '屋根裏壁量
                    Text柱負担１階壁量11.Text = maincad.Text柱負担１階壁量.Text
                Else
                    Text柱負担１階壁量11.Text = ""
                End If

                If Val(maincad.Label一般元重量１階.Text) > 0 Then '１階壁量
                    Text柱負担１階壁量.Text = maincad.Label一般元重量１階.Text
                Else
                    Text柱負担１階壁量.Text = ""
                End If

                If Val(maincad.Label柱負担１階壁量2.Text) > 0 Then
                    Text柱負担１階壁量12.Text = maincad.Label柱負担１階壁量2.Text
                Else
                    Text柱負担１階壁量12.Text = ""
                End If

                If Val(maincad.Label一般元重量平屋.Text) > 0 Then '平家部分１階壁量
                    Text柱負担１階壁量2.Text = maincad.Label一般元重量平屋.Text
                Else
                    Text柱負担１階壁量2.Text = ""
                End If
            Else
                If Val(maincad.Text柱負担２階壁量.Text) > 0 Then
                    Text柱負担２階壁量.Text = maincad.Text柱負担２階壁量.Text
                    Text柱負担２階壁量21.Text = maincad.Text柱負担２階壁量.Text
                Else
                    Text柱負担２階壁量.Text = ""
                    Text柱負担２階壁量21.Text = ""
                End If

                If Val(maincad.Text柱負担１階壁量.Text) > 0 Then
                    Text柱負担１階壁量.Text = maincad.Text柱負担１階壁量.Text
                    Text柱負担１階壁量11.Text = maincad.Text柱負担１階壁量.Text
                Else
                    Text柱負担１階壁量.Text = ""
                    Text柱負担１階壁量11.Text = ""
                End If

                If Val(maincad.Label柱負担１階壁量2.Text) > 0 Then '平家部分１階壁量
                    Text柱負担１階壁量2.Text = maincad.Label柱負担１階壁量2.Text
                    Text柱負担１階壁量12.Text = maincad.Label柱負担１階壁量2.Text
                Else
                    Text柱負担１階壁量2.Text = ""
                    Text柱負担１階壁量12.Text = ""
                End If
            End If

            ' These two values are copied whatever the branch above, again only when positive.
            If Val(maincad.Label性能屋根壁量２階.Text) > 0 Then '２階壁量
                Text性能屋根壁量２階.Text = maincad.Label性能屋根壁量２階.Text
            Else
                Text性能屋根壁量２階.Text = ""
            End If

            If Val(maincad.Label性能屋根壁量１階.Text) > 0 Then '１階壁量
                Text性能屋根壁量１階.Text = maincad.Label性能屋根壁量１階.Text
            Else
                Text性能屋根壁量１階.Text = ""
            End If

            If maincad.Combo柱負担屋根仕様.Text <> "" Then
                Combo柱負担屋根仕様.Text = maincad.Combo柱負担屋根仕様.Text
            End If
            If maincad.Combo柱負担外壁仕様.Text <> "" Then
                Combo柱負担外壁仕様.Text = maincad.Combo柱負担外壁仕様.Text
            End If
            If maincad.Combo柱負担太陽光.Text <> "" Then
                Combo柱負担太陽光.Text = maincad.Combo柱負担太陽光.Text
            End If
            ' Anything other than Radio建物用途1 on maincad checks Radio建物用途2. The ground-type radios
            ' are copied one by one, so if none is checked on maincad, none is checked here.
            If maincad.Radio建物用途1.Checked = True Then
                Radio建物用途1.Checked = True
            Else
                Radio建物用途2.Checked = True
            End If
            If maincad.Radio１種地盤.Checked = True Then
                Radio１種地盤.Checked = True
            End If
            If maincad.Radio２種地盤.Checked = True Then
                Radio２種地盤.Checked = True
            End If
            If maincad.Radio３種地盤.Checked = True Then
                Radio３種地盤.Checked = True
            End If
            ' Storey heights are divided by 1000 and formatted with ml.lmt, so 2900 shows as 2.9.
            ' The second-floor boxes are filled only when Kaidate is 1.
            If Kaidate = 0 Then
                Text柱負担１階階高.Text = Format(Val(maincad.Text階高平家.Text) / 1000, ml.lmt)
                Text柱負担１階床面積.Text = maincad.Text内訳Af1.Text
            ElseIf Kaidate = 1 Then
                Text柱負担１階階高.Text = Format(Val(maincad.Text階高１階.Text) / 1000, ml.lmt)
                Text柱負担１階床面積.Text = maincad.Text内訳Af1.Text
                Text柱負担２階階高.Text = Format(Val(maincad.Text階高２階.Text) / 1000, ml.lmt)
                Text柱負担２階床面積.Text = maincad.Text内訳Af2.Text
            End If
            ' The Then branch is empty. Only when maincad's Check方法2性能 is unchecked does this form
            ' clear its own copy, disable Group耐震等級, force Radio耐震等級１ and hide the Z input.
            If maincad.Check方法2性能.Checked = True Then
            Else
                Check方法2性能.Checked = False : Group耐震等級.Enabled = False
                Radio耐震等級１.Checked = True
                Label930.Visible = False : Text柱負担性能Z.Visible = False
            End If

            ' A single-storey plan hides every second-floor input and note.
            If Kaidate = 0 Then
                Text柱負担２階壁量.Visible = False : Text柱負担１階壁量2.Visible = False
                Label909.Visible = False : Text性能屋根壁量２階.Visible = False
                Label注意1.Visible = False : Group柱負担入力２階.Visible = False
                Label456.Visible = False : Label性能耐震２階.Visible = False
                Text柱負担２階壁量21.Visible = False : Text柱負担１階壁量12.Visible = False
            ElseIf Kaidate = 1 Then
                ' For two storeys with both floor areas positive, all four JusikuKaiMenseki1(0,
                ' 0..3) must be nonzero before the 12 and 2 wall boxes are cleared and disabled.
                ' If any of them is zero, the boxes and Label注意1 are left as filled above.
                If Val(Text柱負担１階床面積.Text) > 0 And Val(Text柱負担２階床面積.Text) > 0 Then
                    If JusikuKaiMenseki1(0, 0) = 0 Or JusikuKaiMenseki1(0, 1) = 0 Or
                        JusikuKaiMenseki1(0, 2) = 0 Or JusikuKaiMenseki1(0, 3) = 0 Then
                    Else
                        Text柱負担１階壁量12.Enabled = False : Text柱負担１階壁量2.Enabled = False
                        Text柱負担１階壁量12.Text = "" : Text柱負担１階壁量2.Text = ""
                        Label注意1.Visible = False
                    End If
                End If
            End If
            '2010,2,8 積雪有注意書
            If maincad.Radio積雪有.Checked = True Then
                Label注意2.Visible = True
            End If
            Group表計算ツール入力.Visible = True
        ElseIf Sankozu = 230 Then '軒深２層以上の場合の外壁の説明
            ' Mode 230 shows two text panels filled from the 軒上 globals. On a single-storey plan
            ' the second panel is hidden.
            Width = 605 : Height = 425
            Group軒上外壁説明.Width = 590 : Group軒上外壁説明.Height = 390
            Group軒上外壁説明.Visible = True
            Text = ml.mmc()
            ShowInTaskbar = True
            ShowIcon = True
            FormBorderStyle = FormBorderStyle.Sizable
            Text軒上外壁説明R.Text = 軒上Ｒ層外壁説明
            Text軒上外壁説明2.Text = 軒上２層外壁説明
            If Kaidate = 0 Then
                Group軒上外壁説明２.Visible = False
            End If
        End If

        '2011,4,11 最終確認
        If Sankozu = 200 Then
            ' The final check runs only for mode 200 when a saved choice exists. The form is kept
            ' topmost while the message boxes are shown and is released afterwards.
            If HayamiHyoChk = True Then
                TopMost = True
                ' A saved height band that differs from the one derived from maincad (j1) gives a
                ' warning followed by a note for j1. A saved 2 against a derived 3 shows ml.mmd
                ' and then ml.mmg; a j1 of 0 gives only the warning.
                If HayamiKaidaka <> j1 Then
                    MessageBox.Show(ml.mmd(), ml.ª, MessageBoxButtons.OK, _
                           MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    If j1 = 1 Then
                        MessageBox.Show(ml.mme(), ml.ғ, MessageBoxButtons.OK, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    ElseIf j1 = 2 Then
                        MessageBox.Show(ml.mmf(), ml.ғ, MessageBoxButtons.OK, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    ElseIf j1 = 3 Then
                        MessageBox.Show(ml.mmg(), ml.ғ, MessageBoxButtons.OK, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    End If
                End If
                If Kaidate = 1 Then
                    ' The same comparison is made for the floor ratio on two-storey plans. jj2 is
                    ' 0 when the label was empty, so a saved 0 raises no warning in that case.
                    If HayamiMensekiHi <> jj2 Then
                        MessageBox.Show(ml.mmh(), ml.ª, MessageBoxButtons.OK, _
                               MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        If jj2 = 0 Then
                            MessageBox.Show(ml.mmi(), ml.ғ, MessageBoxButtons.OK, _
                                   MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        ElseIf jj2 = 1 Then
                            MessageBox.Show(ml.mmj(), ml.ғ, MessageBoxButtons.OK, _
                                   MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        ElseIf jj2 = 2 Then
                            MessageBox.Show(ml.mmk(), ml.ғ, MessageBoxButtons.OK, _
                                   MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        ElseIf jj2 = 3 Then
                            MessageBox.Show(ml.mml(), ml.ғ, MessageBoxButtons.OK, _
                                   MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        ElseIf jj2 = 4 Then
                            MessageBox.Show(ml.mmm(), ml.ғ, MessageBoxButtons.OK, _
                                   MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        ElseIf jj2 = 5 Then
                            MessageBox.Show(ml.mmn(), ml.ғ, MessageBoxButtons.OK, _
                                   MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        ElseIf jj2 = 6 Then
                            MessageBox.Show(ml.mmo(), ml.ғ, MessageBoxButtons.OK, _
                                   MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        End If
                    End If
                End If
                TopMost = False
            End If
        End If
        '2010,8,20 フォーム表示中チェック
        SankoFormChk = True
    End Sub

End Class
