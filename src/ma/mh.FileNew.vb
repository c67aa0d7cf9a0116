Imports KabeChk6
Namespace Global.ma
Partial Module mh
    ''' <summary>
    ''' Puts every project value, data array, counter and main-window control back to a new-project
    ''' state. Defaults are taken from KankyoSettei and the Def variables.
    ''' </summary>
    Public Sub FileNew()

        ' DFSinCount is zeroed before the Saisyo1Chk test, so it is cleared on every call, whether
        ' or not the guard below fires.
        DFSinCount = 0
        ' Saisyo1Chk stays True while this method runs and is only set back to False near the end.
        ' Anything reached while the controls below change sees it True. FromLoadChk is cleared
        ' here and cleared again near the end.
        If Saisyo1Chk = False Then
            ' When Saisyo1Chk is already True on entry, neither assignment in this block runs, so
            ' FromLoadChk keeps whatever value it had until the unconditional clear later in the
            ' method.
            Saisyo1Chk = True
            FromLoadChk = False
        End If

        ' The previous drawing is removed from the board before anything else is cleared.
        maincad.main_bord.Image = Nothing
        ' The caption is replaced right after the board image is dropped and before any data is
        ' touched, so the title bar no longer shows the previous caption while the rest of the
        ' reset runs.
        maincad.Text = lkn()

        基礎形式Chk = False
        採用応力度表示Chk = False
        出隅柱１階２階Chk = False
        出隅柱１階２階Chk2 = False
        ' A WinForms CheckBox raises CheckedChanged when Checked actually changes value, so any
        ' handler attached to this box runs here, in the middle of the reset.
        maincad.Check見上見下.Checked = False
        maincad.Label辺長判定.Text = kfb()
        ' i and j are shared by every loop in the method. Each For statement reloads its counter
        ' from the lower bound, so no value carries from one loop into the next.
        Dim i, j As Integer
        ' Loop bounds must match the declared sizes of these arrays. A smaller array throws
        ' IndexOutOfRangeException, and a larger one keeps old entries beyond the loop.
        For i = 0 To 100
            ' Each pass of the outer loop clears 26 cells in both arrays, so the nest writes 101 ×
            ' 26 = 2626 empty strings into each of the two arrays.
            For j = 0 To 25
                KabeTeigen1(i, j) = ""
                KabeTeigen2(i, j) = ""
            Next
        Next
        ' Counts mark how much of each data array is in use. They are zeroed together with the
        ' arrays they index.
        KabeTeigen1Count = 0
        KabeTeigen2Count = 0
        計算ツールChk = False
        簡易計算ツールChk = False
        表計算MChk = False
        軒上Ｒ層外壁説明 = ""
        軒上２層外壁説明 = ""
        ' Disabling a GroupBox makes every child control behave as disabled whatever the child's
        ' own Enabled property holds, so this one line locks the whole group until it is enabled
        ' again.
        maincad.Group耐震壁量係数.Enabled = False

        maincad.Check性能準耐力壁割合.Enabled = False

        TaikenbanChk = False
        Hoho1JurypChk = False
        体験版Chk = False
        ' Kaisu11, Kaisu21, Kaisu31, Kaisu32 and Kaisu33 are zeroed here. Kaisu12 and Kaisu22 are
        ' zeroed further down, so all seven of these counters start a new project at 0.
        Kaisu11 = 0
        Kaisu21 = 0
        Kaisu31 = 0
        Kaisu32 = 0
        Kaisu33 = 0
        早見地域係数 = 0.0
        ' Only Def地震地域係数 is zeroed. The seismic coefficient applied further down comes from
        ' DefJisinTiikiChk and DefJisinTiikiKeisu, which this method reads but never resets, so
        ' those defaults carry over into the new project.
        Def地震地域係数 = 0.0
        TaiyoPUmuChk = False
        UtiwakeYukaSiyoChk = False
        KaberituSiyoChk = False
        ' Indexes 0 to 2 are written, one per storey slot. Any higher index these arrays may have
        ' keeps its previous value.
        Def建物高さ(0) = 0.0
        Def建物高さ(1) = 0.0
        Def建物高さ(2) = 0.0
        Def階高(0) = 0.0
        Def階高(1) = 0.0
        Def階高(2) = 0.0

        ' Only this one cell of SetugoKekkaGamen is reset. The rest of the array keeps its values.
        KabeBaiHyoji = 0
        SetugoKekkaGamen(1, 5) = 0
        GentenIDOChk = False
        ' KabeSiyoNo restarts at 1, while the counters and flags around it go to 0 or False.
        KabeSiyoNo = 1
        YukaZokuSei = 0
        KaitenChk = False
        HooiKaiten = 0
        bDown = False
        ' The FormChk flags are only set to False. Nothing in this method closes, hides or
        ' disposes a form.
        ZokuseiHensyuFormChk = False
        KeisanKekkaFormChk = False
        InsatuFormChk = False
        YomikomiFormChk = False
        KankyoFormChk = False
        DriveFormChk = False
        VersionFormChk = False
        UserFormChk = False
        SekeiFormChk = False
        OffsetFormChk = False
        ベタ基礎FormChk = False
        SetugoKekkaFormChk = False
        SetugoKekkaKeisanCHK = False
        JusokuChk = False
        KanaHyojiCHK = 1
        GenTenSousaCHK = False
        ' Until the reassignment near the end, any handler fired by the control changes in this
        ' method reads TaisinTaihuKeisanChk as True.
        TaisinTaihuKeisanChk = True
        PrintSentakuChk = False
        TatamiMai = 0
        ZoGenChi(0) = 0
        ZoGenChi(1) = 0
        ZoGenChi(2) = 0
        SiyoYomikomiChk = False
        ベタ基礎登録Chk = False
        Kaisu12 = 0
        Kaisu22 = 0
        KabeRyoSanteiCHK = False
        JUNKabeRyoSanteiCHK = False
        YukaMensekiSanteiCHK = False
        ' These two display options start checked in a new project. Most of the menu items handled
        ' further down start unchecked or disabled instead.
        maincad.補助線表示ToolStripMenuItem.Checked = True
        maincad.小屋裏面積含床面積ToolStripMenuItem.Checked = True
        TansenSakujoChk = False
        EriaSerchChk = False
        ShiftDownChk = False
        IdoHukusyaChk = False
        WorkSentakuSyile = 0
        SaisyoChk = False
        HeikoHukusyaChk = False
        CopyMoveChk = 0
        DanperNo = 0
        SankakuChk = 0
        ' FileNew never turns this menu item back on, so attribute editing stays off until other
        ' code enables it.
        maincad.属性編集ToolStripMenuItem.Enabled = False

        ' Both labels receive the same text, from one call to mxb() each.
        maincad.Label282.Text = mxb()
        maincad.Label150.Text = mxb()
        ' Zeroing the counts makes every drawing list empty, even where the backing arrays are not
        ' cleared in this method.
        LineCount = 0
        TakakuYukaCount = 0
        YukaGoseiCount = 0
        YukaKukakuCount = 0
        Kaku4Count = 0
        SentakuKaku4Count = 0
        Kaku3Count = 0
        SentakuKaku3Count = 0
        Sankaku = 0
        SinCount = 0
        XSinCount = 0
        YSinCount = 0
        NanameSinCount = 0
        JusokuCount = 0
        DXF_HyojiChk = False
        DXF_YomikomiChk = False
        DXF_IdoChk = False

        ' HiutiNO, HiutiSyurui, GentenIDOX, GentenIDOY, Oset and the two OsetHiuti slots all
        ' return to 0. GentenIDOChk was already cleared above, so that flag is off and its two
        ' coordinates are zero.
        HiutiNO = 0
        HiutiSyurui = 0
        GentenIDOX = 0
        GentenIDOY = 0
        Oset = 0
        OsetHiuti(0) = 0
        OsetHiuti(1) = 0

        SujikaiSyurui3 = 0

        ' Columns 0 to 2 of each of the 20 rows hold text and columns 3 to 13 hold numbers.
        For i = 0 To 19
            KabeYoso(i, 0) = ""
            KabeYoso(i, 1) = ""
            KabeYoso(i, 2) = ""
            KabeYoso(i, 3) = 0
            KabeYoso(i, 4) = 0
            KabeYoso(i, 5) = 0
            KabeYoso(i, 6) = 0
            KabeYoso(i, 7) = 0
            KabeYoso(i, 8) = 0
            KabeYoso(i, 9) = 0
            KabeYoso(i, 10) = 0
            KabeYoso(i, 11) = 0
            KabeYoso(i, 12) = 0
            KabeYoso(i, 13) = 0
        Next
        ' The four 4 × 4 tables are cleared in the inner loop and the ten one-dimensional arrays
        ' once per i in the outer loop. All use indexes 0 to 3, so each table gets 16 zeros and
        ' each list gets 4.
        For i = 0 To 3
            For j = 0 To 3
                TakakuMenseki(i, j) = 0
                MaxTakakuMenseki(i, j) = 0
                MaxKaberituMenseki(i, j) = 0
                JusikuKoyaMenseki(i, j) = 0
            Next
            ' Each Seino_ array is zeroed in the same pass as the unprefixed array of the same
            ' name, so both sets of five arrays start from zero together.
            HituyoKabeRyoX(i) = 0
            HituyoKabeRyoY(i) = 0
            JisinjiKabeRyo(i) = 0
            HuatujiKabeRyoX(i) = 0
            HuatujiKabeRyoY(i) = 0
            Seino_HituyoKabeRyoX(i) = 0
            Seino_HituyoKabeRyoY(i) = 0
            Seino_JisinjiKabeRyo(i) = 0
            Seino_HuatujiKabeRyoX(i) = 0
            Seino_HuatujiKabeRyoY(i) = 0
        Next
        ' Seven 4 × 2 tables are zeroed here, 8 cells each.
        For i = 0 To 3
            For j = 0 To 1
                JusokuRituX(i, j) = 0
                JusokuRituY(i, j) = 0
                SumKabe1P4X(i, j) = 0
                SumKabe1P4Y(i, j) = 0
                HituyoKabe1P4X(i, j) = 0
                HituyoKabe1P4Y(i, j) = 0
                JusokuKabeRitu(i, j) = 0
            Next
        Next
        ' Eleven 53 × 53 string tables are blanked in one nest. That is 2809 cells each and 30,899
        ' assignments in total.
        For i = 0 To 52
            For j = 0 To 52
                SetugoKekka1(i, j) = ""
                SetugoKekka2(i, j) = ""
                Hyo3Kekka1(i, j) = ""
                Hyo3Kekka2(i, j) = ""
                ToshiHasira(i, j) = ""
                SumiHashira1(i, j) = ""
                SumiHashira2(i, j) = ""
                KanaNyuroku1(i, j) = ""
                KanaNyuroku2(i, j) = ""
                NchiNyuroku1(i, j) = ""
                NchiNyuroku2(i, j) = ""
            Next
        Next

        For i = 0 To 3
            内訳YukaMenseki(i) = 0
        Next
        maincad.Label筋かい階１.Visible = False
        maincad.Label筋かい階２.Visible = False
        maincad.Label筋かい階３.Visible = False
        maincad.Label筋かい階４.Visible = False

        ' A RadioButton also raises CheckedChanged when its state changes, so handlers for the
        ' radios set in this method run while the reset is still in progress.
        maincad.Radio軸組工法.Checked = True
        maincad.GroupBox3.Visible = False

        maincad.Group特筋かい.Visible = False

        maincad.Group特壁倍率.Visible = False
        maincad.Text特壁倍率.Text = ""

        maincad.Radio性能軽い屋根.Checked = False

        ' No third wind-grade radio is touched in this method. Only the second and third seismic
        ' grades and the second wind grade are enabled here.
        maincad.Radio耐震等級２.Enabled = True
        maincad.Radio耐震等級３.Enabled = True
        maincad.Radio耐風等級２.Enabled = True

        maincad.Radio単選択.Checked = True
        maincad.Radio柱負担分割1.Checked = True

        ' The DXF import counts and their five 1001 x 10 buffers are cleared together.
        DxfDataXcount = 0
        DxfDataYcount = 0
        DxfData1count = 0
        DxfData2count = 0
        DxfData3count = 0
        ' The nest writes 1001 rows × 10 columns × 5 buffers = 50,050 zeros on every call.
        For i = 0 To 1000
            For j = 0 To 9
                DxfDataX(i, j) = 0
                DxfDataY(i, j) = 0
                DxfData1(i, j) = 0
                DxfData2(i, j) = 0
                DxfData3(i, j) = 0
            Next
        Next
        ' Setting 203 holds a flag as text. OmomiChk is True only when the setting equals mxc()
        ' exactly, and an empty or different value gives False. Settings 237, 240, 280 to 284 and
        ' 287 are decoded the same way below.
        If KankyoSettei(203) = mxc() Then
            OmomiChk = True
        Else
            OmomiChk = False
        End If


        ' Val returns 0 for an empty or non-numeric setting and stops at the first character it
        ' cannot parse. A missing entry therefore becomes 0 rather than an error.
        YaneYukaJuryo(1) = Val(KankyoSettei(230))
        ' Slots 1 to 7 of YaneYukaJuryo take settings 230 to 236, so slot n reads setting 229 + n;
        ' for example, slot 6 reads setting 235. Slot 0 is not written here.
        YaneYukaJuryo(2) = Val(KankyoSettei(231))
        YaneYukaJuryo(3) = Val(KankyoSettei(232))
        YaneYukaJuryo(4) = Val(KankyoSettei(233))
        YaneYukaJuryo(5) = Val(KankyoSettei(234))
        YaneYukaJuryo(6) = Val(KankyoSettei(235))
        YaneYukaJuryo(7) = Val(KankyoSettei(236))
        If KankyoSettei(237) = mxc() Then
            YaneYukaJuryoChk = True
        Else
            YaneYukaJuryoChk = False
        End If
        If KankyoSettei(240) = mxc() Then
            KanaKanriCHK = True
        Else
            KanaKanriCHK = False
        End If

        ' Taken after KanaKanriCHK is read from setting 240, so both flags start the project
        ' equal.
        DfKanaKanriCHK = KanaKanriCHK

        ' Row 3 of KanaITIRAN always holds the stored defaults, whichever branch below fills row
        ' 0.
        KanaITIRAN(3, 0) = KankyoSettei(241)
        ' Column n of row 3 reads setting 241 + n, so column 0 reads 241 and column 10 reads 251.
        KanaITIRAN(3, 1) = KankyoSettei(242)
        KanaITIRAN(3, 2) = KankyoSettei(243)
        KanaITIRAN(3, 3) = KankyoSettei(244)
        KanaITIRAN(3, 4) = KankyoSettei(245)
        KanaITIRAN(3, 5) = KankyoSettei(246)
        KanaITIRAN(3, 6) = KankyoSettei(247)
        KanaITIRAN(3, 7) = KankyoSettei(248)
        KanaITIRAN(3, 8) = KankyoSettei(249)
        KanaITIRAN(3, 9) = KankyoSettei(250)
        KanaITIRAN(3, 10) = KankyoSettei(251)

        ' Kanamono takes settings 252 to 262, and Kanamono1 the next eleven, 263 to 273.
        Kanamono(0) = KankyoSettei(252)
        Kanamono(1) = KankyoSettei(253)
        Kanamono(2) = KankyoSettei(254)
        Kanamono(3) = KankyoSettei(255)
        Kanamono(4) = KankyoSettei(256)
        Kanamono(5) = KankyoSettei(257)
        Kanamono(6) = KankyoSettei(258)
        Kanamono(7) = KankyoSettei(259)
        Kanamono(8) = KankyoSettei(260)
        Kanamono(9) = KankyoSettei(261)
        Kanamono(10) = KankyoSettei(262)

        Kanamono1(0) = KankyoSettei(263)
        Kanamono1(1) = KankyoSettei(264)
        Kanamono1(2) = KankyoSettei(265)
        Kanamono1(3) = KankyoSettei(266)
        Kanamono1(4) = KankyoSettei(267)
        Kanamono1(5) = KankyoSettei(268)
        Kanamono1(6) = KankyoSettei(269)
        Kanamono1(7) = KankyoSettei(270)
        Kanamono1(8) = KankyoSettei(271)
        Kanamono1(9) = KankyoSettei(272)
        Kanamono1(10) = KankyoSettei(273)
        ' When the flag is True, row 0 is filled by eleven calls, one per column from 0 to 10, and
        ' row 3 is not consulted. Rows 0 and 3 can then hold different values.
        If KanaKanriCHK = True Then

            KanaITIRAN(0, 0) = ml.mxd()
            KanaITIRAN(0, 1) = ml.mxe()
            KanaITIRAN(0, 2) = ml.mxf()
            KanaITIRAN(0, 3) = ml.mxg()
            KanaITIRAN(0, 4) = ml.mxh()
            KanaITIRAN(0, 5) = ml.mxi()
            KanaITIRAN(0, 6) = ml.mxj()
            KanaITIRAN(0, 7) = ml.mxk()
            KanaITIRAN(0, 8) = ml.mxl()
            KanaITIRAN(0, 9) = ml.mxm()
            KanaITIRAN(0, 10) = man()

        ElseIf KanaKanriCHK = False Then
            Dim L As Integer
            ' L is local to this branch and covers columns 0 to 10, the same eleven columns that
            ' row 3 was filled with above.
            For L = 0 To 10
                ' Row 3 must already hold settings 241 to 251 (filled above) before this copy
                ' runs. Otherwise row 0 would receive stale or empty entries.
                KanaITIRAN(0, L) = KanaITIRAN(3, L)
            Next
        End If

        ' Setting 280 drives both L1HasiraCHK and, just below, which of the two menu items carries
        ' the check mark.
        If KankyoSettei(280) = mxc() Then
            L1HasiraCHK = True
        Else
            L1HasiraCHK = False
        End If
        ' Exactly one of the two menu items is checked, chosen by setting 280.
        If L1HasiraCHK = True Then
            maincad.Ｌ１１０ToolStripMenuItem.Checked = True
            maincad.Ｌ１１２ToolStripMenuItem.Checked = False
        Else
            maincad.Ｌ１１０ToolStripMenuItem.Checked = False
            maincad.Ｌ１１２ToolStripMenuItem.Checked = True
        End If
        ' Settings 281 to 284 and 287 follow the same text-match pattern. Settings 285 and 286 are
        ' not read in this method.
        If KankyoSettei(281) = mxc() Then
            TutiKABEBairituChk = True
        Else
            TutiKABEBairituChk = False
        End If
        If KankyoSettei(282) = mxc() Then
            TutinuriKABEChk = True
        Else
            TutinuriKABEChk = False
        End If
        If KankyoSettei(283) = mxc() Then
            NSUJIKAICHK = True
        Else
            NSUJIKAICHK = False
        End If
        If KankyoSettei(284) = mxc() Then
            TantyuKeisanCHK = True
        Else
            TantyuKeisanCHK = False
        End If

        If KankyoSettei(287) = mxc() Then
            Tekkin9Chk = True
        Else
            Tekkin9Chk = False
        End If

        ' SaisinSekisetu feeds the JisinBairitu cells near the end of the method. If setting 296
        ' is empty, Val gives 0 and each cell falls below its base; for example, Fix(39 + 14 × (0
        ' − 1) + 0.9) = Fix(25.9) = 25.
        SaisinSekisetu = Val(KankyoSettei(296))
        ' These three settings pass through Val, unlike the six HDhyojiChk settings that follow.
        ' XJikumei, YJikumei and SinGenten therefore receive numbers, and a blank setting becomes
        ' 0.
        XJikumei = Val(KankyoSettei(300))
        YJikumei = Val(KankyoSettei(301))
        SinGenten = Val(KankyoSettei(302))


        ' These six settings are stored as read, with no Val conversion.
        HDhyojiChk(0) = KankyoSettei(304)
        HDhyojiChk(1) = KankyoSettei(305)
        HDhyojiChk(2) = KankyoSettei(306)
        HDhyojiChk(3) = KankyoSettei(307)
        HDhyojiChk(4) = KankyoSettei(308)
        HDhyojiChk(5) = KankyoSettei(309)

        ' The flag and its check box are cleared together, so the stored setting and the control
        ' agree.
        YukaBairituChk = False
        maincad.Check2008床倍率.Checked = False
        maincad.ベタ基礎ToolStripMenuItem.Enabled = False
        ' Beta水平荷重 has slots 0 to 79 blanked here. The four Beta tables below each have 10 rows,
        ' with 30, 70, 90 and 70 columns.
        For i = 0 To 79
            Beta水平荷重(i) = ""
        Next
        For i = 0 To 9
            For j = 0 To 29
                Beta接地圧(i, j) = ""
            Next
        Next
        For i = 0 To 9
            For j = 0 To 69
                Betaスラブ(i, j) = ""
            Next
        Next

        For i = 0 To 9
            For j = 0 To 89
                Beta基礎梁(i, j) = ""
            Next
        Next
        For i = 0 To 9
            For j = 0 To 69
                Beta人通口(i, j) = ""
            Next
        Next

        maincad.RadioButton床入力.Checked = True
        maincad.RadioButtonグリッド.Checked = True
        ' The grid-division panel is disabled here and again after the first DoEvents below. It
        ' therefore stays disabled even if a handler run during that pump enabled it.
        maincad.Panelグリッド分割.Enabled = False
        maincad.RadioButton２分割.Checked = True
        ' Matches the two-division radio checked just above, so the setting and the control agree.
        GridBunkatu = 2
        ' The current-floor option is selected, and all three floor radios are made visible.
        maincad.RadioButton当階.Checked = True
        maincad.RadioButton当階.Visible = True
        maincad.RadioButton上階.Visible = True
        maincad.RadioButton下階.Visible = True
        ' The check box and Miman900Chk are cleared together, so the control and the flag agree.
        maincad.Check９００未満算定.Checked = False
        Miman900Chk = False
        maincad.ToolStrip概要.Checked = True

        ' Each toolbar image is set back to its first variant.
        maincad.ToolStrip概要.Image = My.Resources.Settei2

        maincad.ToolStrip１階.Image = My.Resources.K1f1

        maincad.ToolStrip２階.Image = My.Resources.K2f1
        maincad.ToolStrip３階.Image = My.Resources.K3f1

        maincad.ToolStrip計算結果.Image = My.Resources.keisan01
        maincad.ToolStripＸ方向軸組.Image = My.Resources.Xjiku1
        maincad.ToolStripＹ方向軸組.Image = My.Resources.Yjiku1
        maincad.ToolStrip斜め軸組.Image = My.Resources.Njiku1

        ' The drawing boards, the coordinate panel and the hardware list button are hidden before
        ' the message pump below runs.
        maincad.GroupBox1.Visible = False
        maincad.GroupBox2.Visible = False
        maincad.Panel座標面積.Visible = False
        maincad.main_bord.Visible = False
        maincad.sub_bord.Visible = False
        maincad.ShigutiMainBord.Visible = False
        maincad.Button接合金物一覧.Visible = False

        ' DoEvents lets queued paint and input messages run, so the hidden boards disappear before
        ' the panels below are disabled. Any event handler already queued also runs here, in the
        ' middle of the reset.
        Application.DoEvents()

        maincad.Panel入力状態.Enabled = False
        maincad.Panelグリッド分割.Enabled = False
        maincad.Panel上下階枠.Enabled = False
        ' Second message pump, after the input panels are disabled.
        Application.DoEvents()

        ' GroupBox3 was already hidden near the top. Hiding it again after the two DoEvents pumps
        ' undoes any change a handler made to it during them.
        maincad.GroupBox3.Visible = False

        ' The tab control is shown on its first page. Setting SelectedTab raises
        ' SelectedIndexChanged only when the selection moves to a different page.
        maincad.TabControl1.Visible = True
        maincad.TabControl1.SelectedTab = maincad.TabControl1.TabPages(0)

        ' StatusStrip1 is hidden here and again after its labels are blanked, and this method
        ' never makes it visible.
        maincad.StatusStrip1.Visible = False
        maincad.List室名一覧.Visible = False

        ' Only the first-floor toolbar button starts enabled. Every view and edit command stays
        ' disabled until input unlocks it.
        maincad.ToolStrip１階.Enabled = True
        maincad.ToolStrip２階.Enabled = False
        maincad.ToolStrip３階.Enabled = False
        maincad.ToolStrip計算結果.Enabled = False
        maincad.ToolStripＸ方向軸組.Enabled = False
        maincad.ToolStripＹ方向軸組.Enabled = False
        maincad.ToolStrip斜め軸組.Enabled = False
        maincad.ToolStrip印刷.Enabled = False
        maincad.ToolStrip戻る.Enabled = False
        maincad.戻るToolStripMenuItem.Enabled = False
        maincad.ToolStrip再表示.Enabled = False
        maincad.ToolStrip標準.Enabled = False
        maincad.ToolStrip拡大１.Enabled = False
        maincad.ToolStrip縮小.Enabled = False
        maincad.ToolStrip拡大２.Enabled = False
        maincad.ToolStrip上移動.Enabled = False
        maincad.ToolStrip下移動.Enabled = False
        maincad.ToolStrip左移動.Enabled = False
        maincad.ToolStrip右移動.Enabled = False
        maincad.編集ToolStripMenuItem.Enabled = False
        maincad.通り芯編集ToolStripMenuItem.Enabled = False
        maincad.表示ToolStripMenuItem.Enabled = False
        maincad.印刷ToolStripMenuItem.Enabled = False
        maincad.バックＤＡＴＡ読込ToolStripMenuItem.Enabled = False
        maincad.接合金物再計算ToolStripMenuItem.Enabled = False
        maincad.壁重複整理ToolStripMenuItem.Enabled = False
        maincad.部屋整理ToolStripMenuItem.Enabled = False
        maincad.ＤＸＦ出力ToolStripMenuItem.Enabled = False
        maincad.倒壊解析用ToolStripMenuItem.Enabled = False
        maincad.読込バックデータ保存ToolStripMenuItem.Enabled = False
        maincad.読込バックデータ破棄ToolStripMenuItem.Enabled = False
        ' The four status labels are blanked here and given new text near the end of the method,
        ' after the reset values are in place.
        maincad.ToolStripStatusLabel1.Text = ""
        maincad.ToolStripStatusLabel2.Text = ""
        maincad.ToolStripStatusLabel3.Text = ""
        maincad.ToolStripStatusLabel4.Text = ""
        maincad.StatusStrip1.Visible = False
        ' The sub-panel check follows SubPaneiHyoji, which this method does not reset, so it
        ' carries over between projects.
        If SubPaneiHyoji = True Then
            maincad.サブパネルToolStripMenuItem.Checked = True
        Else
            maincad.サブパネルToolStripMenuItem.Checked = False
        End If
        maincad.制震金具箇所数ToolStripMenuItem.Enabled = False
        maincad.制震金具箇所数ToolStripMenuItem.Checked = False
        maincad.金物平面表示ToolStripMenuItem.Enabled = False
        maincad.金物Ｎ値平面表示ToolStripMenuItem.Enabled = False
        maincad.金物い平面表示無ToolStripMenuItem.Enabled = False
        maincad.金物平面表示ToolStripMenuItem.Checked = False
        maincad.金物Ｎ値平面表示ToolStripMenuItem.Checked = False
        maincad.金物い平面表示無ToolStripMenuItem.Checked = False
        ' SetugoHeimenChk is zeroed together with all three 平面表示 menu items being unchecked just
        ' above.
        SetugoHeimenChk = 0
        maincad.金物数量一覧ToolStripMenuItem.Enabled = False

        ' These view options get fixed starting states. Three of the items set here, 一般表示,
        ' 一般バックデータ表示 and バックデータ表示, are then hidden together with ToolStripSeparator30, so their
        ' check state is kept but cannot be seen.
        maincad.床小屋裏床剛性入力時柱壁表示ToolStripMenuItem.Checked = True
        maincad.一般表示ToolStripMenuItem.Checked = True
        maincad.一般バックデータ表示ToolStripMenuItem.Checked = False
        maincad.バックデータ表示ToolStripMenuItem.Checked = False
        maincad.ToolStripSeparator30.Visible = False
        maincad.一般表示ToolStripMenuItem.Visible = False
        maincad.一般バックデータ表示ToolStripMenuItem.Visible = False
        maincad.バックデータ表示ToolStripMenuItem.Visible = False
        maincad.環境設定内容ToolStripMenuItem.Checked = True
        maincad.任意軸名ToolStripMenuItem.Checked = False
        maincad.デフォルトToolStripMenuItem.Checked = False
        maincad.床区画床剛性表示ToolStripMenuItem.Checked = False
        maincad.床剛性認識番号表示ToolStripMenuItem.Checked = False
        maincad.床剛性範囲下地塗ToolStripMenuItem.Checked = True
        ' The デフォルト item is enabled but unchecked, while 環境設定内容 is the item that starts checked.
        maincad.デフォルトToolStripMenuItem.Enabled = True

        maincad.表示座標範囲線表示ToolStripMenuItem.Checked = False
        maincad.建物外周３ｍ線表示ToolStripMenuItem.Checked = False


        maincad.直下壁柱ToolStripMenuItem.Enabled = False
        maincad.直下壁柱ToolStripMenuItem.Checked = False

        ' The check mark and enabled state both follow KyoyoHensinChk, which carries over between
        ' projects.
        If KyoyoHensinChk = False Then
            maincad.許容偏心距離表示ToolStripMenuItem.Checked = False
            maincad.許容偏心距離表示ToolStripMenuItem.Enabled = False
        Else
            maincad.許容偏心距離表示ToolStripMenuItem.Checked = True
            maincad.許容偏心距離表示ToolStripMenuItem.Enabled = True
        End If


        maincad.表示座標範囲線削除ToolStripMenuItem.Enabled = False

        ' The use radio, 建物用途Chk and both use labels are set together, so the full and simplified
        ' screens start with the same ªΦ() value.
        maincad.Radio建物用途1.Checked = True
        建物用途Chk = True
        maincad.Label建物用途.Text = ªΦ()
        maincad.Label簡易建物用途.Text = ªΦ()
        ' The roof-slope check box and 屋根軒勾配Chk are cleared together. The slope group is hidden
        ' and the extra-area inputs are emptied, while the two 柱負担屋根割増係数 labels stay visible.
        maincad.Check建物軒勾配.Checked = False
        屋根軒勾配Chk = False
        maincad.Group建物軒勾配.Visible = False
        maincad.Label柱負担屋根割増係数.Visible = True
        maincad.Label柱負担屋根割増係数説明.Visible = True
        maincad.Check屋根面積割増補正.Checked = False
        maincad.Text屋根面積割増補正.Text = ""
        maincad.Label屋根面積割増補正1.Visible = False
        maincad.Label屋根面積割増補正2.Visible = False
        maincad.Label屋根面積割増補正1.Text = ""
        maincad.Label屋根面積割増補正2.Text = ""
        maincad.Label929.Visible = False
        maincad.Label931.Visible = False
        maincad.Label932.Visible = False

        ' The simplified screen's roof controls are reset to the same states, in the same order,
        ' as the full-screen block above.
        maincad.Check簡易建物軒勾配.Checked = False
        簡易屋根軒勾配Chk = False
        maincad.Group簡易建物軒勾配.Visible = False
        maincad.Label屋根荷重割増.Visible = True
        maincad.Label屋根荷重割増説明.Visible = True
        maincad.Check簡易屋根面積割増補正.Checked = False
        maincad.Text簡易屋根面積割増補正.Text = ""
        maincad.Label簡易屋根面積割増補正1.Visible = False
        maincad.Label簡易屋根面積割増補正2.Visible = False
        maincad.Label簡易屋根面積割増補正1.Text = ""
        maincad.Label簡易屋根面積割増補正2.Text = ""

        maincad.Label930.Visible = False
        maincad.Label933.Visible = False
        maincad.Label934.Visible = False

        ' The first-type ground radio is paired with type 0 and rate 1 in both the W and the plain
        ' variables.
        maincad.Radio１種地盤.Checked = True
        WJibanSyurui = 0
        WJibanBairitu = 1
        JibanSyurui = 0
        JibanBairitu = 1

        ' Each ground value passes through Val before being formatted with kfa(), so a blank or
        ' non-numeric setting shows as 0 in that format.
        maincad.Text１種地盤.Text = Format(Val(KankyoSettei(292)), kfa())
        maincad.Text２種地盤.Text = Format(Val(KankyoSettei(293)), kfa())
        maincad.Text３種地盤.Text = Format(Val(KankyoSettei(294)), kfa())

        ' If setting 291 matches none of the three values, the first-type radio checked just above
        ' stays selected. JibanSyurui and JibanBairitu are not changed by this branch.
        If KankyoSettei(291) = Γ() Then
            maincad.Radio１種地盤.Checked = True
        ElseIf KankyoSettei(291) = Α() Then
            maincad.Radio２種地盤.Checked = True
        ElseIf KankyoSettei(291) = Λ() Then
            maincad.Radio３種地盤.Checked = True
        End If

        maincad.Radio計算方法12.Checked = True

        ' 建物重量選択3Chk is set to 2 here and again near the end, after 建物重量デフォルト値() has run.
        maincad.Radio建物重量4.Checked = True
        建物重量選択3Chk = 2
        maincad.RadioButton床剛性.Enabled = False
        maincad.RadioButton耐力壁線.Enabled = False
        建物重量選択Chk = False

        ' The no-snow radio is checked and the snow radio unchecked explicitly. State 1 of the
        ' four snow-state radios is selected the same way.
        maincad.Radio積雪無.Checked = True
        maincad.Radio積雪有.Checked = False

        maincad.Radio積雪状態1.Checked = True
        maincad.Radio積雪状態2.Checked = False
        maincad.Radio積雪状態3.Checked = False
        maincad.Radio積雪状態4.Checked = False

        maincad.Text積雪厚.Text = ""
        maincad.Text積雪単位荷重.Text = ""
        maincad.Group多雪区域.Enabled = True
        maincad.Text積雪状態屋根勾配寸.Text = ""
        maincad.Text積雪状態量.Text = ""
        maincad.Label積雪状態計算量.Text = ""
        maincad.Label積雪状態屋根形状係数.Text = ""
        maincad.Label積雪状態.Text = ""
        maincad.Label簡易屋根軒出係数2.Text = ""
        maincad.Label積雪荷重.Text = ""

        maincad.Text屋根仕上重量15.Text = ""
        maincad.Text屋根仕上重量25.Text = ""
        maincad.Text屋根仕上重量35.Text = ""

        ' The three roof-finish weight boxes are emptied and then disabled together with their
        ' three calculate buttons. They stay unusable until other code enables them.
        maincad.Text屋根仕上重量15.Enabled = False
        maincad.Text屋根仕上重量25.Enabled = False
        maincad.Text屋根仕上重量35.Enabled = False
        maincad.Button屋根積雪計算1.Enabled = False
        maincad.Button屋根積雪計算2.Enabled = False
        maincad.Button屋根積雪計算3.Enabled = False

        maincad.Textバル積雪荷重1.Text = ""
        maincad.Textバル積雪荷重2.Text = ""
        maincad.Textバル積雪荷重1.Enabled = False
        maincad.Textバル積雪荷重2.Enabled = False
        maincad.Buttonバル積雪計算1.Enabled = False
        maincad.Buttonバル積雪計算2.Enabled = False

        ' The single-storey radio is paired with Kaidate, WKaidate and Koya3kaiChk all set to 0.
        maincad.Radio平家建.Checked = True
        Koya3kaiChk = 0
        WKaidate = 0
        Kaidate = 0
        maincad.Radio偏心３０.Checked = True
        ' Matches the 0.30 eccentricity radio checked just above.
        KyoyoHensinRitu = 0.3
        maincad.Radio簡易計算.Checked = True
        maincad.GroupBox19.Visible = False
        maincad.GroupBox20.Visible = False
        maincad.Label地震１階.Text = ""
        maincad.Label地震２階.Text = ""
        maincad.Label地震３階.Text = ""
        ' Indexes 0 to 2 of the four result arrays are zeroed. JisinRyoku(1) is zeroed once more
        ' further down, next to the same label being cleared again.
        For i = 0 To 2
            JisinRyoku(i) = 0
            Hoho1Kaberyo(i) = 0
            Hoho1Kaberyo性能(i) = 0
            Hoho12Kaberyo(i) = 0
        Next
        ' The flag is copied from its default before the test below, so the branch is chosen by
        ' DefJisinTiikiChk, which this method does not reset.
        JisinTiikiChk = DefJisinTiikiChk

        ' A zero flag forces the coefficient to 1, locks the text box and greys the group.
        ' Otherwise the stored default coefficient is shown and editable.
        If JisinTiikiChk = 0 Then

            JisinTiikiKeisu = 1
            ' The locked field shows the text from lwf() rather than a conversion of
            ' JisinTiikiKeisu.
            maincad.Text地震地域係数.Text = lwf()
            maincad.Text地震地域係数.Enabled = False
            maincad.GroupBox9.ForeColor = Color.Gray
        Else

            JisinTiikiKeisu = DefJisinTiikiKeisu
            ' Assigning a number to Text converts it with the current culture. The box therefore
            ' shows the default coefficient as the system formats numbers; for example, 0.9 shows
            ' as "0.9" where the decimal separator is a period.
            maincad.Text地震地域係数.Text = JisinTiikiKeisu
            maincad.Text地震地域係数.Enabled = True
            maincad.GroupBox9.ForeColor = Color.Black
        End If

        TaisinBaratukiChk = DefTaisinBaratukiChk
        ' Same pattern as the seismic zone coefficient: zero forces 1 and locks the field,
        ' anything else restores the stored default.
        If TaisinBaratukiChk = 0 Then

            TaisinSeinoBaratuki = 1
            maincad.Textばらつき.Text = lwf()
            maincad.Textばらつき.Enabled = False
            maincad.GroupBox10.ForeColor = Color.Gray
        Else

            TaisinSeinoBaratuki = DefTaisinSeinoBaratuki
            maincad.Textばらつき.Text = TaisinSeinoBaratuki
            maincad.Textばらつき.Enabled = True
            maincad.GroupBox10.ForeColor = Color.Black
        End If

        ' Only the flag is copied for this third default. No control is updated for it here,
        ' unlike the two blocks above.
        SeinoTaisinBaratukiChk = DefSeinoTaisinBaratukiChk

        ' The project header boxes are emptied, and the twelve Komoku slots, 0 to 11, are blanked
        ' right after them.
        maincad.Text工事名称.Text = ""
        maincad.Text設計郵便.Text = ""
        maincad.Text設計住所１.Text = ""
        maincad.Text設計事名１.Text = ""
        maincad.Text設計氏名.Text = ""
        maincad.Text設計電話.Text = ""
        maincad.Text設計事登録.Text = ""
        maincad.Text設計資格.Text = ""
        maincad.Text工事場所.Text = ""
        maincad.Text提出年月日.Text = ""
        maincad.Text設計住所２.Text = ""
        maincad.Text設計事名２.Text = ""
        For i = 0 To 11
            Komoku(i) = ""
        Next
        maincad.Text筋かい面Ｘ１.Text = ""
        maincad.Text筋かい面Ｘ２.Text = ""
        maincad.Text筋かい面Ｘ３.Text = ""
        maincad.Text筋かい面Ｙ１.Text = ""
        maincad.Text筋かい面Ｙ２.Text = ""
        maincad.Text筋かい面Ｙ３.Text = ""

        maincad.Radio耐震等級１.Checked = True
        maincad.Radio耐風等級１.Checked = True

        maincad.Check性能準耐力壁割合.Checked = False
        ' Each value passes through Val and is then converted back to text. A setting of "2900"
        ' shows as "2900", and a blank setting shows as "0".
        maincad.Text階高平家.Text = Val(KankyoSettei(310))
        maincad.Text階高１階.Text = Val(KankyoSettei(311))
        maincad.Text階高２階.Text = Val(KankyoSettei(312))

        ' KaiTakasa keeps the same three heights that the text boxes above display.
        KaiTakasa(0) = Val(KankyoSettei(310))
        KaiTakasa(1) = Val(KankyoSettei(311))
        KaiTakasa(2) = Val(KankyoSettei(312))
        ' Each storey is tested against its own setting, 310 to 312, and the result is stored at
        ' the matching index 0 to 2 in NchiHosei. A height of 2900, for example, gives a factor of
        ' 1.
        If Val(KankyoSettei(310)) <= 3200 Then
            NchiHosei(0) = 1
        Else
            ' Storeys up to 3200 get a factor of 1. Taller ones get height / 2700, cut (not
            ' rounded) to two decimals. For example 3500 gives Fix(350000 / 2700) / 100 =
            ' Fix(129.6) / 100 = 1.29. The factor therefore jumps from 1 at 3200 to about 1.18 at
            ' 3201.
            NchiHosei(0) = Fix((Val(KankyoSettei(310)) * 100) / 2700) / 100
        End If
        If Val(KankyoSettei(311)) <= 3200 Then
            NchiHosei(1) = 1
        Else
            NchiHosei(1) = Fix((Val(KankyoSettei(311)) * 100) / 2700) / 100
        End If
        If Val(KankyoSettei(312)) <= 3200 Then
            NchiHosei(2) = 1
        Else
            NchiHosei(2) = Fix((Val(KankyoSettei(312)) * 100) / 2700) / 100
        End If

        ' Only the display uses the kfa() format. NchiHosei keeps the truncated two-decimal value,
        ' so a height of 3500 stores 1.29 whatever kfa() shows.
        maincad.TextＮ補平家.Text = Format(Val(NchiHosei(0)), kfa())
        maincad.TextＮ補１階.Text = Format(Val(NchiHosei(1)), kfa())
        maincad.TextＮ補２階.Text = Format(Val(NchiHosei(2)), kfa())

        maincad.Text横架平家.Text = Val(KankyoSettei(315))
        maincad.Text横架１階.Text = Val(KankyoSettei(316))
        maincad.Text横架２階.Text = Val(KankyoSettei(317))

        ' UtinoriTakasa holds the same three numbers that the 横架 boxes display, read from settings
        ' 315 to 317.
        UtinoriTakasa(0) = Val(KankyoSettei(315))
        UtinoriTakasa(1) = Val(KankyoSettei(316))
        UtinoriTakasa(2) = Val(KankyoSettei(317))
        maincad.Text天井平家.Text = Val(KankyoSettei(320))
        maincad.Text天井１階.Text = Val(KankyoSettei(321))
        maincad.Text天井２階.Text = Val(KankyoSettei(322))
        maincad.Text掃出高.Text = Val(KankyoSettei(323))
        maincad.Text腰窓大.Text = Val(KankyoSettei(324))
        maincad.Text腰窓中.Text = Val(KankyoSettei(325))
        maincad.Text小窓高.Text = Val(KankyoSettei(326))
        ' Indexes 0 to 2 hold per-storey values from settings 320 to 322. Indexes 3 to 6 hold the
        ' four window values from settings 323 to 326.
        JUNTAITakasa(0) = Val(KankyoSettei(320))
        JUNTAITakasa(1) = Val(KankyoSettei(321))
        JUNTAITakasa(2) = Val(KankyoSettei(322))
        JUNTAITakasa(3) = Val(KankyoSettei(323))
        JUNTAITakasa(4) = Val(KankyoSettei(324))
        JUNTAITakasa(5) = Val(KankyoSettei(325))
        JUNTAITakasa(6) = Val(KankyoSettei(326))

        ' The five material names go to the boxes as stored text. Their rates pass through Val and
        ' the җ() format, so a blank rate shows as 0 in that format.
        maincad.Text準１材質.Text = KankyoSettei(330)
        maincad.Text準１倍率.Text = Format(Val(KankyoSettei(331)), җ())
        maincad.Text準２材質.Text = KankyoSettei(332)
        maincad.Text準２倍率.Text = Format(Val(KankyoSettei(333)), җ())
        maincad.Text準３材質.Text = KankyoSettei(334)
        maincad.Text準３倍率.Text = Format(Val(KankyoSettei(335)), җ())
        maincad.Text準４材質.Text = KankyoSettei(336)
        maincad.Text準４倍率.Text = Format(Val(KankyoSettei(337)), җ())
        maincad.Text準５材質.Text = KankyoSettei(338)
        maincad.Text準５倍率.Text = Format(Val(KankyoSettei(339)), җ())

        ' Column 0 holds the material name as text and column 1 holds its rate through Val. Rows 5
        ' and 6 come from settings 340 to 343 and have no text box among the five shown above.
        MenZaiSeino(0, 0) = KankyoSettei(330)
        MenZaiSeino(0, 1) = Val(KankyoSettei(331))
        MenZaiSeino(1, 0) = KankyoSettei(332)
        MenZaiSeino(1, 1) = Val(KankyoSettei(333))
        MenZaiSeino(2, 0) = KankyoSettei(334)
        MenZaiSeino(2, 1) = Val(KankyoSettei(335))
        MenZaiSeino(3, 0) = KankyoSettei(336)
        MenZaiSeino(3, 1) = Val(KankyoSettei(337))
        MenZaiSeino(4, 0) = KankyoSettei(338)
        MenZaiSeino(4, 1) = Val(KankyoSettei(339))
        MenZaiSeino(5, 0) = KankyoSettei(340)
        MenZaiSeino(5, 1) = Val(KankyoSettei(341))
        MenZaiSeino(6, 0) = KankyoSettei(342)
        MenZaiSeino(6, 1) = Val(KankyoSettei(343))

        ' Setting 340 is read two ways. Its first character picks radio 61 or 62, and its last
        ' character picks radio 63, 64 or 65. A character matching nothing leaves that radio group
        ' as it was.
        If Left(KankyoSettei(340), 1) = Γ() Then
            ' For a two-character setting such as 13, Left gives its first character and Right its
            ' last, and the two are tested independently. An empty setting yields "" from both, so
            ' neither radio group changes.
            maincad.Radio準６１.Checked = True
        ElseIf Left(KankyoSettei(340), 1) = Α() Then
            maincad.Radio準６２.Checked = True
        End If
        If Right(KankyoSettei(340), 1) = Λ() Then
            maincad.Radio準６３.Checked = True
        ElseIf Right(KankyoSettei(340), 1) = Ι() Then
            maincad.Radio準６４.Checked = True
        ElseIf Right(KankyoSettei(340), 1) = τ() Then
            maincad.Radio準６５.Checked = True
        End If
        ' Setting 342 drives the seventh-row radios through the same first-character and
        ' last-character tests applied to setting 340 above.
        If Left(KankyoSettei(342), 1) = Γ() Then
            maincad.Radio準７１.Checked = True
        ElseIf Left(KankyoSettei(342), 1) = Α() Then
            maincad.Radio準７２.Checked = True
        End If
        If Right(KankyoSettei(342), 1) = Λ() Then
            maincad.Radio準７３.Checked = True
        ElseIf Right(KankyoSettei(342), 1) = Ι() Then
            maincad.Radio準７４.Checked = True
        ElseIf Right(KankyoSettei(342), 1) = τ() Then
            maincad.Radio準７５.Checked = True
        End If

        ' An empty material name disables the matching radio button and blanks its tooltip. A
        ' non-empty name enables it and shows the name as the tooltip.
        If MenZaiSeino(0, 0) = "" Then
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁1, "")
            maincad.RadioButton準壁1.Enabled = False
        Else
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁1, MenZaiSeino(0, 0))
            maincad.RadioButton準壁1.Enabled = True
        End If
        If MenZaiSeino(1, 0) = "" Then
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁2, "")
            maincad.RadioButton準壁2.Enabled = False
        Else
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁2, MenZaiSeino(1, 0))
            maincad.RadioButton準壁2.Enabled = True
        End If
        If MenZaiSeino(2, 0) = "" Then
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁3, "")
            maincad.RadioButton準壁3.Enabled = False
        Else
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁3, MenZaiSeino(2, 0))
            maincad.RadioButton準壁3.Enabled = True
        End If
        If MenZaiSeino(3, 0) = "" Then
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁4, "")
            maincad.RadioButton準壁4.Enabled = False
        Else
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁4, MenZaiSeino(3, 0))
            maincad.RadioButton準壁4.Enabled = True
        End If
        If MenZaiSeino(4, 0) = "" Then
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁5, "")
            maincad.RadioButton準壁5.Enabled = False
        Else
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁5, MenZaiSeino(4, 0))
            maincad.RadioButton準壁5.Enabled = True
        End If
        ' This compares the whole value of setting 340 with 13, 14, 15, 23, 24 and 25. Any other
        ' value leaves the tooltip unchanged rather than clearing it, so an earlier project's text
        ' can remain.
        If MenZaiSeino(5, 0) = 13 Then
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁6, kju())
        ElseIf MenZaiSeino(5, 0) = 14 Then
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁6, kjv())
        ElseIf MenZaiSeino(5, 0) = 15 Then
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁6, kjw())
        ElseIf MenZaiSeino(5, 0) = 23 Then
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁6, kjx())
        ElseIf MenZaiSeino(5, 0) = 24 Then
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁6, kjy())
        ElseIf MenZaiSeino(5, 0) = 25 Then
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁6, kjz())
        End If

        ' Same rule as the sixth radio, applied to setting 342. Unmatched values keep the existing
        ' tooltip.
        If MenZaiSeino(6, 0) = 13 Then
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁7, kju())
        ElseIf MenZaiSeino(6, 0) = 14 Then
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁7, kjv())
        ElseIf MenZaiSeino(6, 0) = 15 Then
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁7, kjw())
        ElseIf MenZaiSeino(6, 0) = 23 Then
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁7, kjx())
        ElseIf MenZaiSeino(6, 0) = 24 Then
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁7, kjy())
        ElseIf MenZaiSeino(6, 0) = 25 Then
            maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁7, kjz())
        End If
        ' The five floor-rate specification boxes and their five rate boxes are emptied. No
        ' variable is reset alongside them here.
        maincad.Text床倍率仕様1.Text = ""
        maincad.Text床倍率仕様2.Text = ""
        maincad.Text床倍率仕様3.Text = ""
        maincad.Text床倍率仕様4.Text = ""
        maincad.Text床倍率仕様5.Text = ""
        maincad.Text床倍率1.Text = ""
        maincad.Text床倍率2.Text = ""
        maincad.Text床倍率3.Text = ""
        maincad.Text床倍率4.Text = ""
        maincad.Text床倍率5.Text = ""

        ' The working copies are taken after the base values are set, so each W value starts equal
        ' to its source.
        TiikiKeisu = 1
        TasetuTiku = 1
        SekisetuHukasa = 1
        ' Among these base values, only KijunHusoku comes from a setting, 353 through Val. The
        ' others are fixed at 1 or 0.
        KijunHusoku = Val(KankyoSettei(353))
        TaiSinTokyu = 1
        WTaiSinTokyu = 1
        ' TaiSinKabeRyo has indexes 0 to 2 zeroed, while TaiHuKabeRyo is a single value.
        For i = 0 To 2
            TaiSinKabeRyo(i) = 0
        Next
        TaiHuTokyu = 1
        WTaiHuTokyu = 1
        TaiHuKabeRyo = 0
        WTiikiKeisu = TiikiKeisu
        WTasetuTiku = TasetuTiku
        WSekisetuHukasa = SekisetuHukasa
        WKijunHusoku = KijunHusoku
        maincad.Text内訳Af1.Text = ""
        maincad.Text内訳Af2.Text = ""
        maincad.Label内訳Af1.Text = ""
        maincad.Label内訳Af2.Text = ""
        ' These area inputs are disabled first. The blocks below then give each one a 0 to 1000
        ' range and a value of 0.
        maincad.Numeric３階床面積.Enabled = False
        maincad.Numeric１階小屋裏.Enabled = False
        maincad.Numeric２階小屋裏.Enabled = False
        maincad.Numeric３階小屋裏.Enabled = False
        maincad.Numeric１階ＢＡＬ.Enabled = False
        maincad.Numeric１階ＯＨ.Enabled = False
        maincad.Label２階ＢＡＬ.Enabled = False
        maincad.Label２階ＯＨ.Enabled = False
        maincad.Numeric１階ポーチ.Enabled = False
        maincad.Numeric２階吹抜.Enabled = False
        maincad.Numeric３階吹抜.Enabled = False
        maincad.Numeric２階考無床.Enabled = False
        maincad.Numeric３階考無床.Enabled = False
        maincad.Numeric１階考無置換床.Enabled = False
        maincad.Numeric２階考無置換床.Enabled = False
        maincad.Numeric１階申請床.Enabled = False
        maincad.Numeric２階申請床.Enabled = False
        maincad.CheckＤＦ床面積.Enabled = False
        maincad.CheckＤＦ床面積.Checked = False
        maincad.ButtonＤＦ元.Enabled = False
        maincad.Label算定方法１.Text = ""
        maincad.Label算定方法２.Text = ""
        maincad.Label算定方法３.Text = ""
        maincad.Label算定方法４.Text = ""
        maincad.Label算定方法５.Text = ""
        maincad.Check考慮無床面有.Enabled = False
        maincad.Label１階床面積.Text = ""
        maincad.LabelＤＦ１階床面積.Text = ""

        ' A NumericUpDown throws ArgumentOutOfRangeException when Value lies outside
        ' Minimum..Maximum. Setting the range first keeps Value = 0 legal whatever range the
        ' previous project left.
        maincad.Numeric１階小屋裏.Maximum = 1000
        maincad.Numeric１階小屋裏.Minimum = 0
        maincad.Numeric１階小屋裏.Value = 0
        maincad.LabelＤＦ１階小屋裏.Text = ""

        maincad.Numeric１階ＢＡＬ.Maximum = 1000
        maincad.Numeric１階ＢＡＬ.Minimum = 0
        maincad.Numeric１階ＢＡＬ.Value = 0
        maincad.LabelＤＦ１階ＢＡＬ.Text = ""

        maincad.Numeric１階ＯＨ.Maximum = 1000
        maincad.Numeric１階ＯＨ.Minimum = 0
        maincad.Numeric１階ＯＨ.Value = 0
        maincad.LabelＤＦ１階ＯＨ.Text = ""

        maincad.Numeric１階ポーチ.Maximum = 1000
        maincad.Numeric１階ポーチ.Minimum = 0
        maincad.Numeric１階ポーチ.Value = 0
        maincad.LabelＤＦ１階ポーチ.Text = ""

        maincad.Numeric１階考無置換床.Maximum = 1000
        maincad.Numeric１階考無置換床.Minimum = 0
        maincad.Numeric１階考無置換床.Value = 0
        maincad.LabelＤＦ１階考無置換床.Text = ""

        maincad.Numeric１階申請床.Maximum = 1000
        maincad.Numeric１階申請床.Minimum = 0
        maincad.Numeric１階申請床.Value = 0
        maincad.LabelＤＦ１階申請床.Text = ""

        ' The second-floor BAL and OH entries and the third-floor 申請床 entry are labels, not
        ' NumericUpDown controls, so only their text is cleared below.
        maincad.Label２階床面積.Text = ""
        maincad.LabelＤＦ２階床面積.Text = ""

        maincad.Numeric２階小屋裏.Maximum = 1000
        maincad.Numeric２階小屋裏.Minimum = 0
        maincad.Numeric２階小屋裏.Value = 0
        maincad.LabelＤＦ２階小屋裏.Text = ""

        maincad.Label２階ＢＡＬ.Text = ""
        maincad.LabelＤＦ２階ＢＡＬ.Text = ""

        maincad.Label２階ＯＨ.Text = ""
        maincad.LabelＤＦ２階ＯＨ.Text = ""


        maincad.Numeric２階吹抜.Maximum = 1000
        maincad.Numeric２階吹抜.Minimum = 0
        maincad.Numeric２階吹抜.Value = 0
        maincad.LabelＤＦ２階吹抜.Text = ""

        maincad.Numeric２階考無床.Maximum = 1000
        maincad.Numeric２階考無床.Minimum = 0
        maincad.Numeric２階考無床.Value = 0
        maincad.LabelＤＦ２階考無床.Text = ""

        maincad.Numeric２階考無置換床.Maximum = 1000
        maincad.Numeric２階考無置換床.Minimum = 0
        maincad.Numeric２階考無置換床.Value = 0
        maincad.LabelＤＦ２階考無置換床.Text = ""

        maincad.Numeric２階申請床.Maximum = 1000
        maincad.Numeric２階申請床.Minimum = 0
        maincad.Numeric２階申請床.Value = 0
        maincad.LabelＤＦ２階申請床.Text = ""

        maincad.Numeric３階床面積.Maximum = 1000
        maincad.Numeric３階床面積.Minimum = 0
        maincad.Numeric３階床面積.Value = 0
        maincad.LabelＤＦ３階床面積.Text = ""

        maincad.Numeric３階小屋裏.Maximum = 1000
        maincad.Numeric３階小屋裏.Minimum = 0
        maincad.Numeric３階小屋裏.Value = 0
        maincad.LabelＤＦ３階小屋裏.Text = ""

        maincad.Numeric３階吹抜.Maximum = 1000
        maincad.Numeric３階吹抜.Minimum = 0
        maincad.Numeric３階吹抜.Value = 0
        maincad.LabelＤＦ３階吹抜.Text = ""

        maincad.Numeric３階考無床.Maximum = 1000
        maincad.Numeric３階考無床.Minimum = 0
        maincad.Numeric３階考無床.Value = 0
        maincad.LabelＤＦ３階考無床.Text = ""

        maincad.Label３階申請床.Text = ""
        maincad.LabelＤＦ３階申請床.Text = ""

        TyokuYukaMensekiChk = False
        TyokuKaberituMensekiChk = False
        maincad.CheckＤＦ壁率比面積.Checked = False
        maincad.Group壁率比面積.Enabled = False
        maincad.Group壁率比面積１階.Enabled = False
        maincad.Group壁率比面積２階.Enabled = False
        maincad.Group壁率比面積３階.Enabled = False
        ' All twelve numeric boxes and their twelve labels get the system Control colour back, so
        ' any other back colour set on them earlier is removed.
        maincad.Numeric１階壁率面積上.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Numeric１階壁率面積下.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Numeric１階壁率面積左.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Numeric１階壁率面積右.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Numeric２階壁率面積上.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Numeric２階壁率面積下.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Numeric２階壁率面積左.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Numeric２階壁率面積右.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Numeric３階壁率面積上.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Numeric３階壁率面積下.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Numeric３階壁率面積左.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Numeric３階壁率面積右.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Label１階壁率面積上.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Label１階壁率面積下.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Label１階壁率面積左.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Label１階壁率面積右.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Label２階壁率面積上.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Label２階壁率面積下.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Label２階壁率面積左.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Label２階壁率面積右.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Label３階壁率面積上.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Label３階壁率面積下.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Label３階壁率面積左.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Label３階壁率面積右.BackColor = Color.FromKnownColor(KnownColor.Control)

        ' Ranges are reset before the Value = 0 assignments below, so zero is inside the range
        ' when it is set.
        maincad.Numeric１階壁率面積上.Minimum = 0
        maincad.Numeric１階壁率面積下.Minimum = 0
        maincad.Numeric１階壁率面積左.Minimum = 0
        maincad.Numeric１階壁率面積右.Minimum = 0
        maincad.Numeric２階壁率面積上.Minimum = 0
        maincad.Numeric２階壁率面積下.Minimum = 0
        maincad.Numeric２階壁率面積左.Minimum = 0
        maincad.Numeric２階壁率面積右.Minimum = 0
        maincad.Numeric３階壁率面積上.Minimum = 0
        maincad.Numeric３階壁率面積下.Minimum = 0
        maincad.Numeric３階壁率面積左.Minimum = 0
        maincad.Numeric３階壁率面積右.Minimum = 0

        ' Here Maximum is set after Minimum, the reverse of the floor-area blocks above. Both
        ' orders leave 0 inside 0 to 1000 before Value is assigned.
        maincad.Numeric１階壁率面積上.Maximum = 1000
        maincad.Numeric１階壁率面積下.Maximum = 1000
        maincad.Numeric１階壁率面積左.Maximum = 1000
        maincad.Numeric１階壁率面積右.Maximum = 1000
        maincad.Numeric２階壁率面積上.Maximum = 1000
        maincad.Numeric２階壁率面積下.Maximum = 1000
        maincad.Numeric２階壁率面積左.Maximum = 1000
        maincad.Numeric２階壁率面積右.Maximum = 1000
        maincad.Numeric３階壁率面積上.Maximum = 1000
        maincad.Numeric３階壁率面積下.Maximum = 1000
        maincad.Numeric３階壁率面積左.Maximum = 1000
        maincad.Numeric３階壁率面積右.Maximum = 1000

        maincad.Numeric１階壁率面積上.Value = 0
        maincad.Numeric１階壁率面積下.Value = 0
        maincad.Numeric１階壁率面積左.Value = 0
        maincad.Numeric１階壁率面積右.Value = 0
        maincad.Numeric２階壁率面積上.Value = 0
        maincad.Numeric２階壁率面積下.Value = 0
        maincad.Numeric２階壁率面積左.Value = 0
        maincad.Numeric２階壁率面積右.Value = 0
        maincad.Numeric３階壁率面積上.Value = 0
        maincad.Numeric３階壁率面積下.Value = 0
        maincad.Numeric３階壁率面積左.Value = 0
        maincad.Numeric３階壁率面積右.Value = 0

        maincad.Label１階壁率面積上.Text = ""
        maincad.Label１階壁率面積下.Text = ""
        maincad.Label１階壁率面積左.Text = ""
        maincad.Label１階壁率面積右.Text = ""
        maincad.Label２階壁率面積上.Text = ""
        maincad.Label２階壁率面積下.Text = ""
        maincad.Label２階壁率面積左.Text = ""
        maincad.Label２階壁率面積右.Text = ""
        maincad.Label３階壁率面積上.Text = ""
        maincad.Label３階壁率面積下.Text = ""
        maincad.Label３階壁率面積左.Text = ""
        maincad.Label３階壁率面積右.Text = ""

        ' Twenty-four per-storey area arrays are zeroed for indexes 0 to 3 in this single loop.
        For i = 0 To 3
            TyokuYukaMenseki(i) = 0
            TyokuBalMenseki(i) = 0
            TyokuKoyaMenseki(i) = 0

            TyokuOHMenseki(i) = 0
            TyokuPochMenseki(i) = 0
            TyokuHukiMenseki(i) = 0
            TyokuKoryoMenseki(i) = 0
            TyokuKoryoHoseiMenseki(i) = 0
            TyokuSinseiMenseki(i) = 0

            SumYukaMensekiB(i) = 0
            SumHukiMenseki(i) = 0
            SumBalMenseki(i) = 0
            SumOHMenseki(i) = 0
            SumPochMenseki(i) = 0

            SumKoyauraMenseki(i) = 0
            SumKoyauraSakujoMenseki(i) = 0
            SumKoryoMenseki(i) = 0
            SumKoryoHoseiMenseki(i) = 0
            SumSinseiMenseki(i) = 0

            SumYukaMenseki(i) = 0

            重床面積(i) = 0
            重ＢＡＬ面積(i) = 0
            重小屋裏面積(i) = 0
            Af用床面積(i) = 0
        Next

        ' The damper check box is cleared, and every damper input, button and label is disabled.
        ' The two buttons are also greyed by fore and back colour, the same pattern used later for
        ' the special floor-rate and snow buttons.
        maincad.Check制震使用.Checked = False
        maincad.Button制震登録.Enabled = False
        maincad.Button制震読込.Enabled = False
        maincad.Button制震登録.ForeColor = Color.LightGray
        maincad.Button制震読込.ForeColor = Color.LightGray
        maincad.Button制震登録.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Button制震読込.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Text制震金具名.Enabled = False
        maincad.Text制震壁量１.Enabled = False
        maincad.Text制震壁量２.Enabled = False
        maincad.Text制震金具名.Text = ""
        maincad.Text制震壁量１.Text = ""
        maincad.Text制震壁量２.Text = ""
        maincad.Button制震登録.Enabled = False
        maincad.Button制震読込.Enabled = False
        maincad.Label制震01.Enabled = False
        maincad.Label制震02.Enabled = False
        maincad.Label制震03.Enabled = False
        maincad.Label制震04.Enabled = False
        maincad.Label制震05.Enabled = False

        ' The grid unit comes from setting 20. Through Val, an empty setting yields 0.
        GRID = Val(KankyoSettei(20))
        ' GRID is shown through implicit conversion to text, so a blank setting 20 shows as "0" in
        ' the box.
        maincad.Text単位グリッド.Text = GRID
        ' Fix truncates toward zero, so adding 0.9 rounds up any fractional part of 0.1 or more.
        ' With SaisinSekisetu = 2 this gives Fix(39 + 14 + 0.9) = 53. With 1.55 it gives Fix(39 +
        ' 7.7 + 0.9) = 47. SaisinSekisetu is read from setting 296 further up, so these six cells
        ' must be filled after that read.
        JisinBairitu(1, 0) = Fix(39 + 14 * (SaisinSekisetu - 1) + 0.9)
        ' With SaisinSekisetu = 1 the added term is zero and each cell equals its base; for
        ' example, Fix(67 + 0.9) = 67.
        JisinBairitu(1, 3) = Fix(67 + 14 * (SaisinSekisetu - 1) + 0.9)
        JisinBairitu(1, 4) = Fix(46 + 14 * (SaisinSekisetu - 1) + 0.9)
        JisinBairitu(1, 6) = Fix(95 + 14 * (SaisinSekisetu - 1) + 0.9)
        ' Columns 7 and 8 grow by 15 and 16 per unit instead of 14. With SaisinSekisetu = 2 they
        ' give Fix(86.9) = 86 and Fix(68.9) = 68. Columns 1, 2 and 5 of row 1 are not written
        ' here.
        JisinBairitu(1, 7) = Fix(71 + 15 * (SaisinSekisetu - 1) + 0.9)
        JisinBairitu(1, 8) = Fix(52 + 16 * (SaisinSekisetu - 1) + 0.9)
        ' The label and JisinRyoku(1) were both cleared earlier in the method and are cleared
        ' again here, right after the JisinBairitu cells are recomputed.
        maincad.Label地震１階.Text = ""
        JisinRyoku(1) = 0

        ' KakuSunpo rows 0 to 2 take four values each from settings 210 to 221, in order. The text
        ' boxes below show column n of rows 0, 1 and 2 as Text10n, Text20n and Text30n.
        KakuSunpo(0, 0) = Val(KankyoSettei(210))
        KakuSunpo(0, 1) = Val(KankyoSettei(211))
        KakuSunpo(0, 2) = Val(KankyoSettei(212))
        KakuSunpo(0, 3) = Val(KankyoSettei(213))
        KakuSunpo(1, 0) = Val(KankyoSettei(214))
        KakuSunpo(1, 1) = Val(KankyoSettei(215))
        KakuSunpo(1, 2) = Val(KankyoSettei(216))
        KakuSunpo(1, 3) = Val(KankyoSettei(217))
        KakuSunpo(2, 0) = Val(KankyoSettei(218))
        KakuSunpo(2, 1) = Val(KankyoSettei(219))
        KakuSunpo(2, 2) = Val(KankyoSettei(220))
        KakuSunpo(2, 3) = Val(KankyoSettei(221))

        ' Eight per-storey arrays, indexes 0 to 3, are zeroed between loading KakuSunpo and
        ' showing it in the boxes.
        For i = 0 To 3
            MitukeMensekiX(i) = 0
            MitukeMensekiY(i) = 0
            KaniMitukeMensekiX(i) = 0
            KaniMitukeMensekiY(i) = 0
            MaxWidthX1(i) = 0
            MaxWidthX2(i) = 0
            MaxWidthY1(i) = 0
            MaxWidthY2(i) = 0
        Next

        ' Must follow the KakuSunpo load so the boxes show the new defaults.
        maincad.Text100.Text = KakuSunpo(0, 0)
        maincad.Text200.Text = KakuSunpo(1, 0)
        maincad.Text300.Text = KakuSunpo(2, 0)
        maincad.Text101.Text = KakuSunpo(0, 1)
        maincad.Text201.Text = KakuSunpo(1, 1)
        maincad.Text301.Text = KakuSunpo(2, 1)
        maincad.Text102.Text = KakuSunpo(0, 2)
        maincad.Text202.Text = KakuSunpo(1, 2)
        maincad.Text302.Text = KakuSunpo(2, 2)
        maincad.Text103.Text = KakuSunpo(0, 3)
        maincad.Text203.Text = KakuSunpo(1, 3)
        maincad.Text303.Text = KakuSunpo(2, 3)
        ' Setting 90 is kept as raw text. FindStringExact compares it with the whole text of each
        ' list item, without regard to case.
        HuatuRyoku = KankyoSettei(90)
        ' FindStringExact returns -1 when no item matches the stored text. A -1 index leaves the
        ' list with no selection.
        maincad.List風圧.SelectedIndex = maincad.List風圧.FindStringExact(HuatuRyoku)
        ' Kaisu starts at 1, while the other Kaisu counters were zeroed earlier.
        Kaisu = 1
        ' The six coordinate and wall-amount labels all get kfb(), the same text given to
        ' Label辺長判定 at the start of the method.
        maincad.LabelＸ座標.Text = kfb()
        maincad.LabelＹ座標.Text = kfb()
        maincad.LabelＸ座標D.Text = kfb()
        maincad.LabelＹ座標D.Text = kfb()
        maincad.Label壁量Ｘ.Text = kfb()
        maincad.Label壁量Ｙ.Text = kfb()

        ' Drawing, boundary, axis and diagonal-axis buffers are all zeroed. Their counts were
        ' reset earlier in the method.
        For i = 0 To 1000
            ' CadData has 1001 × 16 = 16,016 cells. The other buffers below are JusokuData at 201
            ' × 11 = 2211, SinData at 101 × 30 = 3030, NanameSinData at 21 × 10 = 210 and
            ' KyokaiData at 5 × 5 = 25.
            For j = 0 To 15
                CadData(i, j) = 0
            Next
        Next
        For i = 0 To 4
            For j = 0 To 4
                KyokaiData(i, j) = 0
            Next
        Next
        For i = 0 To 200
            For j = 0 To 10
                JusokuData(i, j) = 0
            Next
        Next
        For i = 0 To 100
            For j = 0 To 29
                SinData(i, j) = 0
            Next
        Next
        For i = 0 To 20
            For j = 0 To 9
                NanameSinData(i, j) = 0
            Next
        Next
        bbChk = 0
        ' Index 0 of both arrays is never touched here. Only 1 to 3 are reset.
        For i = 1 To 3

            SaisyoHyoji(i) = False
            SaisyoHyoji1(i) = False
        Next
        For i = 0 To 22

            SutiNyurokuData(i) = 0
        Next
        ' The loop above zeroes every slot first. These assignments must come after it, or the
        ' defaults for slots 1, 2, 5 and 9 would be overwritten.
        SutiNyurokuData(1) = 3
        SutiNyurokuData(2) = 1
        SutiNyurokuData(9) = ""
        SutiNyurokuData(5) = 100
        ' The three 101 × 10 tables here and BunkatuData, 201 × 10, are zeroed, and their six
        ' counts are zeroed right after.
        For i = 0 To 100
            For j = 0 To 9
                MensekiData(i, j) = 0
                KabetyoData(i, j) = 0
                HasiraHutanData(i, j) = 0
            Next
        Next
        For i = 0 To 200
            For j = 0 To 9
                BunkatuData(i, j) = 0
            Next
        Next
        MensekiCount = 0
        KabetyoCount = 0
        KobetuMensekiCount = 0
        HasiraHutanCount = 0
        KobetuHasiraHutanCount = 0
        BunkatuCount = 0

        HozonCHK = False
        ' All six flags copy HozonCHK, so they all start False.
        stuvwxy = HozonCHK
        stuuwxy = HozonCHK
        stuvvxy = HozonCHK
        stuvxxy = HozonCHK
        sttvwxy = HozonCHK
        stuwwxy = HozonCHK
        ' GaiyoSetteiCHK is one of the few flags this method leaves True.
        GaiyoSetteiCHK = True
        JUNKabeSetteiCHK = False
        FromLoadChk = False
        SutiNyurokuData(16) = 0
        KabeSiyoHyoji = 0

        ' This overrides the True set earlier in the method, so the value a new project starts
        ' with is False.
        TaisinTaihuKeisanChk = False

        maincad.Panel筋かい表.Visible = False
        ' All four KataSujiHonsu slots, 0 to 3, are zeroed.
        KataSujiHonsu(0) = 0
        KataSujiHonsu(1) = 0
        KataSujiHonsu(2) = 0
        KataSujiHonsu(3) = 0
        ' The standard wall view starts checked and the diagonal wall view unchecked.
        maincad.標準壁表示ToolStripMenuItem.Checked = True
        maincad.斜め壁表示ToolStripMenuItem.Checked = False

        maincad.Text属性移動Ｘ.Text = ""
        maincad.Text属性移動Ｙ.Text = ""
        maincad.Panel属性移動.Visible = False
        ' JikuHyoji is set to 4 just before Saisyo1Chk is cleared.
        JikuHyoji = 4
        ' Closes the window opened at the top of the method, where Saisyo1Chk was set True. After
        ' a reset it is always False.
        Saisyo1Chk = False
        ' The status labels were blanked and the strip hidden earlier. These texts are filled now
        ' but stay hidden until the strip is shown.
        maincad.ToolStripStatusLabel1.Text = mxn()
        maincad.ToolStripStatusLabel2.Text = mxo()
        maincad.ToolStripStatusLabel3.Text = kte()
        maincad.ToolStripStatusLabel4.Text = mxp()

        ' Both uncalculated check boxes are cleared just before 建物重量デフォルト値() runs.
        maincad.Check未計算.Checked = False
        maincad.Check簡未計算.Checked = False
        建物重量デフォルト値()

        ' This menu item was disabled earlier as well. Disabling it again after 建物重量デフォルト値() means
        ' it ends disabled whatever that call set.
        maincad.ベタ基礎ToolStripMenuItem.Enabled = False
        maincad.RadioButton補助線.Enabled = True
        maincad.RadioButton三角編集.Enabled = True

        ' HayamiZeh slots 0 to 10 are blanked. HayamiKaidaka restarts at 1 rather than 0.
        For i = 0 To 10
            HayamiZeh(i) = ""
        Next
        HayamiTaiyo = False

        HayamiKaidaka = 1
        HayamiMensekiHi = 0

        HayamiHyoChk = False
        ListBoxSelectNo = 0

        ' All twelve 早見表要素 labels are hidden. Eleven of them also get empty text, while
        ' Label早見表要素9 is hidden with its text unchanged, and Label早見表要素10 also has its colour set
        ' back to black.
        maincad.Label早見表要素.Visible = False
        maincad.Label早見表要素2.Visible = False
        maincad.Label早見表要素3.Visible = False
        maincad.Label早見表要素4.Visible = False
        maincad.Label早見表要素5.Visible = False
        maincad.Label早見表要素6.Visible = False
        maincad.Label早見表要素7.Visible = False
        maincad.Label早見表要素8.Visible = False
        maincad.Label早見表要素9.Visible = False
        maincad.Label早見表要素10.Visible = False
        maincad.Label早見表要素11.Visible = False
        maincad.Label早見表要素12.Visible = False
        maincad.Label早見表要素.Text = ""
        maincad.Label早見表要素2.Text = ""
        maincad.Label早見表要素3.Text = ""
        maincad.Label早見表要素4.Text = ""
        maincad.Label早見表要素5.Text = ""
        maincad.Label早見表要素6.Text = ""
        maincad.Label早見表要素7.Text = ""
        maincad.Label早見表要素8.Text = ""
        maincad.Label早見表要素10.Text = ""
        maincad.Label早見表要素10.ForeColor = Color.Black
        maincad.Label早見表要素11.Text = ""
        maincad.Label早見表要素12.Text = ""
        maincad.Button早見表有効細長比.Visible = False
        maincad.Label811.Visible = False
        maincad.Label810.Visible = False
        maincad.Label812.Visible = False
        maincad.Text早見１階柱小径.Visible = False
        maincad.Label早見１階有効細.Visible = False
        maincad.Label早見１階横架材.Visible = False
        maincad.Label800.Visible = False
        maincad.Label801.Visible = False
        maincad.Text早見２階柱小径.Visible = False
        maincad.Label早見２階有効細.Visible = False
        maincad.Label早見２階横架材.Visible = False
        maincad.Label839.Visible = False
        maincad.Label840.Visible = False
        maincad.Label早見１階二次半径.Visible = False
        maincad.Label早見２階二次半径.Visible = False
        maincad.Label早見１階柱小径比率.Visible = False
        maincad.Label早見２階柱小径比率.Visible = False
        maincad.Text早見１階柱小径.Text = ""
        maincad.Label早見１階有効細.Text = ""
        maincad.Label早見１階横架材.Text = ""
        maincad.Text早見２階柱小径.Text = ""
        maincad.Label早見２階有効細.Text = ""
        maincad.Label早見２階横架材.Text = ""
        maincad.Label早見１階二次半径.Text = ""
        maincad.Label早見２階二次半径.Text = ""
        maincad.Label早見１階柱小径比率.Text = ""
        maincad.Label早見２階柱小径比率.Text = ""
        ' These six values are zeroed again after 建物重量デフォルト値() has run, so they leave the method
        ' at 0 whatever that call wrote.
        Hoho1Kaberyo(0) = 0
        Hoho1Kaberyo(1) = 0
        Hoho1Kaberyo(2) = 0
        Hoho1Kaberyo性能(0) = 0
        Hoho1Kaberyo性能(1) = 0
        Hoho1Kaberyo性能(2) = 0
        ' Matches the Radio計算方法12 choice made earlier.
        KeisanHoho = 12
        建物重量選択3Chk = 2
        ' The grid menu follows GRIDONCHK, which this method does not reset.
        If GRIDONCHK = True Then
            maincad.グリッド表示ToolStripMenuItem.Checked = True
        Else
            maincad.グリッド表示ToolStripMenuItem.Checked = False
        End If

        ' Four roof-type variables, in their plain, W and Seino_ forms, are all set to 1 together
        ' with the heavy-roof radio.
        Seino_YaneSyurui = 1
        Seino_WYaneSyurui = 1
        WYaneSyurui = 1
        YaneSyurui = 1
        maincad.Radio重い屋根建物.Checked = True
        ' Picks slots 6 and 7 or slots 1 and 3 of YaneYukaJuryo, depending on setting 237. Both
        ' must be loaded from settings 230 to 237 before this point.
        If YaneYukaJuryoChk = True Then
            YukaJuryo(1) = YaneYukaJuryo(6)
            YukaJuryo(0) = YaneYukaJuryo(7)
        Else
            ' When the flag is True, slot 1 comes from setting 235 and slot 0 from setting 236.
            ' Otherwise slot 1 comes from setting 230 and slot 0 from setting 232.
            YukaJuryo(1) = YaneYukaJuryo(1)
            YukaJuryo(0) = YaneYukaJuryo(3)
        End If


        柱負担検討()
        柱負担検討2()

        ' Full and simplified foundation fields are filled from the same ChitairyokuKankyo slots
        ' 80 to 87, so both start identical.
        maincad.Textベタ基礎外立厚.Text = Format(ChitairyokuKankyo(80), kfa())
        maincad.Textベタ基礎外立高.Text = Format(ChitairyokuKankyo(81), kfa())
        maincad.Textベタ基礎内立厚.Text = Format(ChitairyokuKankyo(82), kfa())
        maincad.Textベタ基礎内立高.Text = Format(ChitairyokuKankyo(83), kfa())
        maincad.Textベタ基礎厚.Text = Format(ChitairyokuKankyo(84), kfa())
        maincad.Textベタ基礎コン重.Text = Format(ChitairyokuKankyo(85), kfa())
        maincad.Textベタ基礎外立厚下.Text = Format(ChitairyokuKankyo(86), kfa())
        maincad.Textベタ基礎外立高下.Text = Format(ChitairyokuKankyo(87), kfa())

        maincad.Text簡ベタ基礎外立厚.Text = Format(ChitairyokuKankyo(80), kfa())
        maincad.Text簡ベタ基礎外立高.Text = Format(ChitairyokuKankyo(81), kfa())
        maincad.Text簡ベタ基礎内立厚.Text = Format(ChitairyokuKankyo(82), kfa())
        maincad.Text簡ベタ基礎内立高.Text = Format(ChitairyokuKankyo(83), kfa())
        maincad.Text簡ベタ基礎厚.Text = Format(ChitairyokuKankyo(84), kfa())
        maincad.Text簡ベタ基礎コン重.Text = Format(ChitairyokuKankyo(85), kfa())
        maincad.Text簡ベタ基礎外立厚下.Text = Format(ChitairyokuKankyo(86), kfa())
        maincad.Text簡ベタ基礎外立高下.Text = Format(ChitairyokuKankyo(87), kfa())

        ' The grade radios were enabled individually earlier, but disabling their groups here
        ' leaves them unusable. The W and non-W grade values are set to 1 again so they match the
        ' re-checked radios.
        maincad.Group耐震等級.Enabled = False
        maincad.Radio耐震等級１.Checked = True
        maincad.Group耐風等級.Enabled = False
        maincad.Radio耐風等級１.Checked = True
        WTaiSinTokyu = 1
        WTaiHuTokyu = 1
        TaiSinTokyu = 1
        TaiHuTokyu = 1
        ' The special floor-rate group and its two buttons are disabled and greyed in the same way
        ' as the damper buttons.
        maincad.Group特殊床倍率.Enabled = False
        maincad.Button特殊床倍率読込.Enabled = False
        maincad.Button特殊床倍率保存.Enabled = False
        maincad.Button特殊床倍率読込.ForeColor = Color.LightGray
        maincad.Button特殊床倍率保存.ForeColor = Color.LightGray
        maincad.Button特殊床倍率読込.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Button特殊床倍率保存.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Labelせん断力C0.Text = ml.mxq()

        ' The three building-height boxes are emptied. No matching variable is reset here.
        maincad.Text建物高h.Text = ""
        maincad.Text建物最高高.Text = ""
        maincad.Text建物軒高.Text = ""

        maincad.Label必要地盤種別考慮.Visible = False
        ' This overrides the Enabled = True set earlier, so the heavy-snow group ends the reset
        ' disabled.
        maincad.Group多雪区域.Enabled = False
        ' The two snow buttons are disabled and greyed with the same colour pair as the other
        ' locked buttons.
        maincad.Button積雪単位荷重.Enabled = False
        maincad.Button積雪状態呼出.Enabled = False
        maincad.Button積雪単位荷重.ForeColor = Color.LightGray
        maincad.Button積雪単位荷重.BackColor = Color.FromKnownColor(KnownColor.Control)
        maincad.Button積雪状態呼出.ForeColor = Color.LightGray
        maincad.Button積雪状態呼出.BackColor = Color.FromKnownColor(KnownColor.Control)
        ' Re-checked after the snow controls are disabled, so the no-snow option is selected at
        ' the end.
        maincad.Radio積雪無.Checked = True
        高壁倍率繰返 = 0

        ' The two column-size boxes for the first and second floors are emptied just before the
        ' WakuKabeSiyoList load.
        maincad.Text柱負担１階柱小径.Text = ""
        maincad.Text柱負担２階柱小径.Text = ""

        ' Ten consecutive settings, 470 to 479, fill WakuKabeSiyoList in order.
        WakuKabeSiyoList(0) = KankyoSettei(470)
        WakuKabeSiyoList(1) = KankyoSettei(471)
        WakuKabeSiyoList(2) = KankyoSettei(472)
        WakuKabeSiyoList(3) = KankyoSettei(473)
        WakuKabeSiyoList(4) = KankyoSettei(474)
        WakuKabeSiyoList(5) = KankyoSettei(475)
        WakuKabeSiyoList(6) = KankyoSettei(476)
        WakuKabeSiyoList(7) = KankyoSettei(477)
        WakuKabeSiyoList(8) = KankyoSettei(478)
        WakuKabeSiyoList(9) = KankyoSettei(479)

    End Sub
End Module
End Namespace
