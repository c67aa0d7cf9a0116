' Copies a saved settings table, ma.mh.KankyoSettei, into the form's window position and size, a
' few menu check marks and many working fields on ma.mh, in one pass through ApplyKankyoSettei.
' Entries are read by fixed index. Numeric entries go through Val, so an empty or non-numeric
' entry becomes 0. Flags become True or False by comparing the entry with a value held in ma.ml.
' Along the way some entries are defaulted, clamped or forced, and those changes are written back
' into the table, so later readers of the table see them. Any runtime error stops the pass at the
' failing line and shows a single warning.
Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Needs ma.mh.KankyoSettei filled and sized past index 479 before it runs. Apart from img, the
    ''' menu items and the form's own geometry, every value goes into ma.mh, so code that reads
    ''' those fields depends on this having run first.
    ''' </summary>
    Private Sub ApplyKankyoSettei()
        ' If any statement fails, such as an out-of-range index or a rejected window size, control
        ' jumps to the handler at the end. Assignments already made stay in place. Everything
        ' after the failing line keeps its previous value, because the handler does not resume.
        On Error GoTo err

        ' Val turns an empty entry into 0, so a missing geometry places the form at the origin
        ' with zero width until the later checks run.
        Me.Left = Val(ma.mh.KankyoSettei(0))
        Me.Top = Val(ma.mh.KankyoSettei(1))
        Me.Width = Val(ma.mh.KankyoSettei(2))

        ' A stored height of exactly 710 is rewritten as 740 in the table itself, so the change
        ' persists in the table; any other height is used as stored.
        If Val(ma.mh.KankyoSettei(3)) = 710 Then
            ma.mh.KankyoSettei(3) = 740
        End If

        Me.Height = Val(ma.mh.KankyoSettei(3))
        ' Two different stored values both mean a normal window, and a third means maximized. Any
        ' other value leaves WindowState as it already was.
        If ma.mh.KankyoSettei(4) = ma.ml.kfb Then
            Me.WindowState = FormWindowState.Normal
        ElseIf ma.mh.KankyoSettei(4) = ma.ml.Γ Then
            Me.WindowState = FormWindowState.Normal
        ElseIf ma.mh.KankyoSettei(4) = ma.ml.Α Then
            Me.WindowState = FormWindowState.Maximized
        End If
        '画面内に表示をさせる
        If Me.WindowState = FormWindowState.Normal Then
            ' Only a normal window is checked. If its right or bottom edge passes HyojiGamenW or
            ' HyojiGamenH, or it starts at a negative position, it is moved to the top-left
            ' corner. For example, Left 1500 with Width 800 on a HyojiGamenW of 1920 gives 2300 >
            ' 1920, so the form moves to 0,0.
            If ma.mh.HyojiGamenW < Me.Width + Me.Left Or ma.mh.HyojiGamenH < Me.Height + Me.Top Or Me.Left < 0 Or Me.Top < 0 Then

                ' Only the position is reset; Width and Height keep their stored values.
                Me.Left = 0
                Me.Top = 0
            End If
        End If

        ' A zero or unreadable count falls back to 4, so an empty entry gives img = 4 and "6"
        ' gives 6.
        If Val(ma.mh.KankyoSettei(5)) = 0 Then
            img = 4
        Else
            img = Val(ma.mh.KankyoSettei(5))
        End If        'イメージファイル数


        ' Flags tested against ma.ml.mxc are on only for that exact value; an empty entry turns
        ' them off.
        If ma.mh.KankyoSettei(10) = ma.ml.mxc Then
            ma.mh.FormNameChk = True
        Else
            ma.mh.FormNameChk = False
        End If


        ' Flags tested against ma.ml.kjj work the other way: only that value turns them off, and
        ' an empty or unknown entry turns them on.
        If ma.mh.KankyoSettei(11) = ma.ml.kjj Then
            ma.mh.壁100誤差通知Chk = False
        Else
            ma.mh.壁100誤差通知Chk = True
        End If

        If ma.mh.KankyoSettei(19) = ma.ml.kjj Then
            ma.mh.GRIDColorUpCHK = False
        Else
            ma.mh.GRIDColorUpCHK = True
        End If
        ma.mh.GRID = Val(ma.mh.KankyoSettei(20))
        If ma.mh.KankyoSettei(22) = ma.ml.mxc Then
            ma.mh.GRIDONCHK = True
        Else
            ma.mh.GRIDONCHK = False
        End If
        If ma.mh.KankyoSettei(23) = ma.ml.mxc Then
            ma.mh.GRIDinsatuCHK = True
        Else
            ma.mh.GRIDinsatuCHK = False
        End If
        ma.mh.GridColor = Val(ma.mh.KankyoSettei(24))
        If ma.mh.KankyoSettei(25) = ma.ml.kjj Then
            ma.mh.GyokanChk = False
        Else
            ma.mh.GyokanChk = True
        End If

        ' SitumeiHyoHaba has a floor of 3: a stored 2 (or empty) gives 3, a stored 5 gives 5.
        If Val(ma.mh.KankyoSettei(26)) <= 3 Then
            ma.mh.SitumeiHyoHaba = 3
        Else
            ma.mh.SitumeiHyoHaba = Val(ma.mh.KankyoSettei(26))
        End If

        ' HyojiKakudairitu has a floor of 1, so a zero or negative entry cannot produce a zero
        ' value.
        If Val(ma.mh.KankyoSettei(27)) <= 1 Then
            ma.mh.HyojiKakudairitu = 1
        Else
            ma.mh.HyojiKakudairitu = Val(ma.mh.KankyoSettei(27))
        End If

        ' An empty entry counts as on here, unlike the other ma.ml.mxc flags; a non-empty entry is
        ' on only when it equals ma.ml.mxc.
        If ma.mh.KankyoSettei(28) <> "" Then
            If ma.mh.KankyoSettei(28) = ma.ml.mxc Then
                ma.mh.SubPaneiHyoji = True
            Else
                ma.mh.SubPaneiHyoji = False
            End If
        Else
            ma.mh.SubPaneiHyoji = True
        End If

        ma.mh.NanameGosa = Val(ma.mh.KankyoSettei(30))
        ma.mh.Gosa = Val(ma.mh.KankyoSettei(31))
        ma.mh.Ykiten = Val(ma.mh.KankyoSettei(35))
        ma.mh.Ytaka = Val(ma.mh.KankyoSettei(36))
        ma.mh.Yhaba = Val(ma.mh.KankyoSettei(37))

        ma.mh.Ybunkatu = Val(ma.mh.KankyoSettei(38))
        If ma.mh.KankyoSettei(40) = ma.ml.mxc Then
            ma.mh.KyoyoHensinChk = True
        Else
            ma.mh.KyoyoHensinChk = False
        End If
        ma.mh.SakuzuGosa = Val(ma.mh.KankyoSettei(41)) 'CADの作図の誤差（地） 
        ma.mh.HyojiZahyo = Val(ma.mh.KankyoSettei(42))

        ma.mh.HyojunBairitu = Val(ma.mh.KankyoSettei(43))
        If ma.mh.KankyoSettei(44) = ma.ml.mxc Then
            ma.mh.IdoKakuninCHK = True
        Else
            ma.mh.IdoKakuninCHK = False
        End If
        ' These two paths are always overwritten, even with an empty string. The three that follow
        ' keep their current value when the entry is empty.
        ma.mh.DATADRIVE = ma.mh.KankyoSettei(45)
        ma.mh.DXFDRIVE = ma.mh.KankyoSettei(46)
        If ma.mh.KankyoSettei(47) <> "" Then ma.mh.TaihiDRIVE = ma.mh.KankyoSettei(47)
        If ma.mh.KankyoSettei(48) <> "" Then ma.mh.K2DATADRIVE = ma.mh.KankyoSettei(48)
        If ma.mh.KankyoSettei(49) <> "" Then ma.mh.WallstatDRIVE = ma.mh.KankyoSettei(49)

        If ma.mh.KankyoSettei(50) = ma.ml.mxc Then  '自動保存
            ma.mh.JidoHozonChk = True
        Else
            ma.mh.JidoHozonChk = False
        End If
        ' A zero or unreadable interval is replaced by a default from ma.ml and written back, so
        ' the Val on the next line reads that default.
        If Val(ma.mh.KankyoSettei(51)) = 0 Then
            ma.mh.KankyoSettei(51) = ma.ml.Τ
        End If
        ma.mh.JidoHozonTime = Val(ma.mh.KankyoSettei(51))

        If ma.mh.KankyoSettei(52) = ma.ml.mxc Then
            ma.mh.JuhukuUMUChk = True
        Else
            ma.mh.JuhukuUMUChk = False
        End If
        ma.mh.ZoomBaiRitu = Val(ma.mh.KankyoSettei(53))
        ma.mh.ScaleHyoji = Val(ma.mh.KankyoSettei(54))
        ' Both display flags are forced on regardless of anything stored.
        ma.mh.NanameMojiHyojiChk = True
        ma.mh.YkabeMojiHyojiChk = True
        ' Printer and font names are copied as raw strings, without Val.
        ma.mh.Pinsatu = ma.mh.KankyoSettei(60)  '印刷プリンタ
        ' These two print settings are numeric and not compared with ma.ml, so any number stored
        ' is kept as is.
        ma.mh.DATEinsatuCHK = Val(ma.mh.KankyoSettei(61))
        ma.mh.DATEinsatu = Val(ma.mh.KankyoSettei(62))
        If ma.mh.KankyoSettei(63) = ma.ml.mxc Then
            ma.mh.PrinetSetteiChk = True
        Else
            ma.mh.PrinetSetteiChk = False
        End If
        If ma.mh.KankyoSettei(64) = ma.ml.mxc Then
            ma.mh.BalPriChk = True
        Else
            ma.mh.BalPriChk = False
        End If
        If ma.mh.KankyoSettei(65) = ma.ml.mxc Then
            ma.mh.KabeHotomeChk = True
        Else
            ma.mh.KabeHotomeChk = False
        End If
        If ma.mh.KankyoSettei(66) = ma.ml.mxc Then
            ma.mh.KabeIroChk = True
        Else
            ma.mh.KabeIroChk = False
        End If
        ma.mh.InsatuFont = ma.mh.KankyoSettei(67)
        ma.mh.KabeNyoryokuNO = Val(ma.mh.KankyoSettei(68))

        ' Line widths are copied as raw strings, while the pillar and triangle sizes below go
        ' through Val.
        ma.mh.DxfLineHaba(0) = ma.mh.KankyoSettei(70)   'DXF印刷用線の幅
        ma.mh.DxfLineHaba(1) = ma.mh.KankyoSettei(71)   'DXF印刷用線の幅
        ma.mh.DxfLineHaba(2) = ma.mh.KankyoSettei(72)   'DXF印刷用線の幅
        ma.mh.DxfLineHaba(3) = ma.mh.KankyoSettei(73)   'DXF印刷用線の幅
        ma.mh.DxfLineHaba(4) = ma.mh.KankyoSettei(74)   'DXF印刷用線の幅
        ma.mh.DxfLineHaba(5) = ma.mh.KankyoSettei(75)   'DXF印刷用線の幅

        ma.mh.DxfHasiraHaba = Val(ma.mh.KankyoSettei(76))   'DXF印刷用柱の幅
        ma.mh.DxfSankakuTeihen = Val(ma.mh.KankyoSettei(77))    'DXF印刷用柱の△底辺
        ma.mh.DxfSankakuTakasa = Val(ma.mh.KankyoSettei(78))    'DXF印刷用柱の▲の高さ
        ma.mh.DxfCADType = Val(ma.mh.KankyoSettei(79))  'CADの種類
        ma.mh.DxfMojiSu = Val(ma.mh.KankyoSettei(80))
        ma.mh.SetugoDXFChk = Val(ma.mh.KankyoSettei(81))
        ma.mh.HuatuRyoku = ma.mh.KankyoSettei(90)


        If ma.mh.KankyoSettei(95) = ma.ml.mxc Then       '元に戻す
            ma.mh.FozonHenkoChk = True
        Else
            ma.mh.FozonHenkoChk = False
        End If
        If ma.mh.KankyoSettei(96) = ma.ml.kjj Then       '元に戻す
            ma.mh.FozonHenkoChk2 = False
        Else
            ma.mh.FozonHenkoChk2 = True
        End If

        ' Entry 96 overrides entry 95. When FozonHenkoChk2 is on, FozonHenkoChk is turned off and
        ' entry 95 is rewritten to ma.ml.kjj. For example, 95 = mxc with 96 empty gives Chk2 True,
        ' Chk False, and 95 becomes kjj. Entry 95 only takes effect when 96 holds kjj.
        If ma.mh.FozonHenkoChk2 = True Then
            ma.mh.FozonHenkoChk = False
            ma.mh.KankyoSettei(95) = ma.ml.kjj
        End If

        If ma.mh.KankyoSettei(98) = ma.ml.mxc Then
            ma.mh.TextSentakuChk = True
        Else
            ma.mh.TextSentakuChk = False
        End If

        ' Keeps the menu check mark in step with the flag just read.
        If ma.mh.TextSentakuChk = True Then
            テキスト全選択ToolStripMenuItem.Checked = True
        Else
            テキスト全選択ToolStripMenuItem.Checked = False
        End If

        If ma.mh.KankyoSettei(100) = ma.ml.mxc Then
            ma.mh.DFRenkabe = True
        Else
            ma.mh.DFRenkabe = False
        End If

        ma.mh.TSdataChk1 = Val(ma.mh.KankyoSettei(101))       '入力補助

        ma.mh.TSdataChk2 = Val(ma.mh.KankyoSettei(102))      '入力補助
        ' Entry 103 is not loaded into any field here; a stored ma.ml.mxc is only reset to
        ' ma.ml.kjj in the table.
        If ma.mh.KankyoSettei(103) = ma.ml.mxc Then
            ma.mh.KankyoSettei(103) = ma.ml.kjj
        End If
        ' These input and calculation flags are fixed values rather than stored ones.
        ma.mh.YukaBairituChk = False   '入力時の床
        ma.mh.NyuryokuKanamonoChk = Val(ma.mh.KankyoSettei(104))
        ma.mh.FugoPrn1Chk = Val(ma.mh.KankyoSettei(105))       '符号
        ma.mh.FugoPrn2Chk = Val(ma.mh.KankyoSettei(106))       '符号
        ma.mh.TokusyuKabeNkeisanChk = True
        ma.mh.TokusyuKabeHkeisanChk = True
        ma.mh.TokusyuKabeJkeisanChk = True
        ' Entries 107, 120 and 121 are always overwritten with ma.ml.mxc, whatever they held.
        ma.mh.KankyoSettei(107) = ma.ml.mxc

        ma.mh.KankyoSettei(120) = ma.ml.mxc     '風荷重(風圧力)計算

        ma.mh.KankyoSettei(121) = ma.ml.mxc     '風荷重(風圧力)計算

        If ma.mh.KankyoSettei(115) = ma.ml.kjj Then
            ma.mh.KabeNyuryokujiSiyouChk = False
        Else
            ma.mh.KabeNyuryokujiSiyouChk = True
        End If

        ' An empty entry 134 gets a default; a filled one is kept.
        If ma.mh.KankyoSettei(134) = "" Then
            ma.mh.KankyoSettei(134) = ma.ml.kzp
        End If
        ' Entries 200 and 201 are always overwritten with fixed values, and OmomiChk is always on.
        ma.mh.KankyoSettei(200) = ma.ml.µщ     '所信台帳アップロード有無
        ma.mh.KankyoSettei(201) = ma.ml.kfb
        ma.mh.OmomiChk = True
        ' KakuSunpo(r, c) comes from entry 210 + 4r + c for rows 0–2 and columns 0–3. For example,
        ' (2, 1) reads 210 + 8 + 1 = 219.
        ma.mh.KakuSunpo(0, 0) = Val(ma.mh.KankyoSettei(210))
        ma.mh.KakuSunpo(0, 1) = Val(ma.mh.KankyoSettei(211))
        ma.mh.KakuSunpo(0, 2) = Val(ma.mh.KankyoSettei(212))
        ma.mh.KakuSunpo(0, 3) = Val(ma.mh.KankyoSettei(213))


        ma.mh.KakuSunpo(1, 0) = Val(ma.mh.KankyoSettei(214))
        ma.mh.KakuSunpo(1, 1) = Val(ma.mh.KankyoSettei(215))
        ma.mh.KakuSunpo(1, 2) = Val(ma.mh.KankyoSettei(216))
        ma.mh.KakuSunpo(1, 3) = Val(ma.mh.KankyoSettei(217))

        ma.mh.KakuSunpo(2, 0) = Val(ma.mh.KankyoSettei(218))
        ma.mh.KakuSunpo(2, 1) = Val(ma.mh.KankyoSettei(219))
        ma.mh.KakuSunpo(2, 2) = Val(ma.mh.KankyoSettei(220))
        ma.mh.KakuSunpo(2, 3) = Val(ma.mh.KankyoSettei(221))
        ' If entry 230 equals entry 236 numerically, or equals 2.6, element 1 becomes 11 and entry
        ' 230 is rewritten as 11. Two empty entries both read as 0, so they also take this branch.
        If Val(ma.mh.KankyoSettei(230)) = Val(ma.mh.KankyoSettei(236)) Or Val(ma.mh.KankyoSettei(230)) = 2.6 Then
            ma.mh.YaneYukaJuryo(1) = 11
            ma.mh.KankyoSettei(230) = 11
        Else
            ma.mh.YaneYukaJuryo(1) = Val(ma.mh.KankyoSettei(230))
        End If

        ' Element n reads entry 229 + n. Element 8 and entry 237 are skipped, so element 9 reads
        ' 238.
        ma.mh.YaneYukaJuryo(2) = Val(ma.mh.KankyoSettei(231))
        ma.mh.YaneYukaJuryo(3) = Val(ma.mh.KankyoSettei(232))
        ma.mh.YaneYukaJuryo(4) = Val(ma.mh.KankyoSettei(233))
        ma.mh.YaneYukaJuryo(5) = Val(ma.mh.KankyoSettei(234))
        ma.mh.YaneYukaJuryo(6) = Val(ma.mh.KankyoSettei(235))
        ma.mh.YaneYukaJuryo(7) = Val(ma.mh.KankyoSettei(236))
        ma.mh.YaneYukaJuryo(9) = Val(ma.mh.KankyoSettei(238))
        ma.mh.YaneYukaJuryo(10) = Val(ma.mh.KankyoSettei(239))

        ma.mh.YaneYukaJuryoChk = True

        If ma.mh.KankyoSettei(240) = ma.ml.mxc Then
            ma.mh.KanaKanriCHK = True
        Else
            ma.mh.KanaKanriCHK = False
        End If
        '金物の型
        '単金物
        ma.mh.KanaITIRAN(3, 0) = ma.mh.KankyoSettei(241)
        ' Row 3 of KanaITIRAN takes entries 241–251 as strings, column c from 241 + c.
        ma.mh.KanaITIRAN(3, 1) = ma.mh.KankyoSettei(242)
        ma.mh.KanaITIRAN(3, 2) = ma.mh.KankyoSettei(243)
        ma.mh.KanaITIRAN(3, 3) = ma.mh.KankyoSettei(244)
        ma.mh.KanaITIRAN(3, 4) = ma.mh.KankyoSettei(245)
        ma.mh.KanaITIRAN(3, 5) = ma.mh.KankyoSettei(246)
        ma.mh.KanaITIRAN(3, 6) = ma.mh.KankyoSettei(247)
        ma.mh.KanaITIRAN(3, 7) = ma.mh.KankyoSettei(248)
        ma.mh.KanaITIRAN(3, 8) = ma.mh.KankyoSettei(249)
        ma.mh.KanaITIRAN(3, 9) = ma.mh.KankyoSettei(250)
        ma.mh.KanaITIRAN(3, 10) = ma.mh.KankyoSettei(251)

        ' Kanamono(i) reads entry 252 + i and Kanamono1(i) reads entry 263 + i, for i = 0–10, all
        ' as raw strings.
        ma.mh.Kanamono(0) = ma.mh.KankyoSettei(252) '２９金物
        ma.mh.Kanamono(1) = ma.mh.KankyoSettei(253) '２９金物
        ma.mh.Kanamono(2) = ma.mh.KankyoSettei(254)
        ma.mh.Kanamono(3) = ma.mh.KankyoSettei(255)
        ma.mh.Kanamono(4) = ma.mh.KankyoSettei(256)
        ma.mh.Kanamono(5) = ma.mh.KankyoSettei(257) '金物５
        ma.mh.Kanamono(6) = ma.mh.KankyoSettei(258) '金物５
        ma.mh.Kanamono(7) = ma.mh.KankyoSettei(259) '金物５
        ma.mh.Kanamono(8) = ma.mh.KankyoSettei(260) '金物５
        ma.mh.Kanamono(9) = ma.mh.KankyoSettei(261) '金物５
        ma.mh.Kanamono(10) = ma.mh.KankyoSettei(262) '金物５
        ma.mh.Kanamono1(0) = ma.mh.KankyoSettei(263) '金物５
        ma.mh.Kanamono1(1) = ma.mh.KankyoSettei(264) '金物５
        ma.mh.Kanamono1(2) = ma.mh.KankyoSettei(265) '金物５
        ma.mh.Kanamono1(3) = ma.mh.KankyoSettei(266) '金物５
        ma.mh.Kanamono1(4) = ma.mh.KankyoSettei(267) '金物５
        ma.mh.Kanamono1(5) = ma.mh.KankyoSettei(268) '金物５
        ma.mh.Kanamono1(6) = ma.mh.KankyoSettei(269) '金物５
        ma.mh.Kanamono1(7) = ma.mh.KankyoSettei(270) '金物５
        ma.mh.Kanamono1(8) = ma.mh.KankyoSettei(271) '金物５
        ma.mh.Kanamono1(9) = ma.mh.KankyoSettei(272) '金物５
        ma.mh.Kanamono1(10) = ma.mh.KankyoSettei(273) '金物５
        ' Flags from here on follow the ma.ml.mxc rule: only that exact value turns them on.
        If ma.mh.KankyoSettei(280) = ma.ml.mxc Then
            ma.mh.L1HasiraCHK = True
        Else
            ma.mh.L1HasiraCHK = False
        End If

        ' The flag and its menu check mark are set together in both branches, so they always agree
        ' after loading.
        If ma.mh.KankyoSettei(281) = ma.ml.mxc Then     '土を塗った壁の倍率１０以上変チェック()
            ma.mh.TutiKABEBairituChk = True
            土塗壁倍率を１０以上ToolStripMenuItem.Checked = True
        Else
            ma.mh.TutiKABEBairituChk = False
            土塗壁倍率を１０以上ToolStripMenuItem.Checked = False
        End If
        ' Same pairing of flag and menu check mark as the entry above.
        If ma.mh.KankyoSettei(282) = ma.ml.mxc Then      '土を塗った壁の倍率０．５変チェック()
            ma.mh.TutinuriKABEChk = True
            壁倍率05を土塗壁ToolStripMenuItem.Checked = True
        Else
            ma.mh.TutinuriKABEChk = False
            壁倍率05を土塗壁ToolStripMenuItem.Checked = False
        End If

        If ma.mh.KankyoSettei(283) = ma.ml.mxc Then      '二階建て時の中央集計(中の計算を一階の計算と別に行う。)
            ma.mh.NSUJIKAICHK = True
        Else
            ma.mh.NSUJIKAICHK = False
        End If

        If ma.mh.KankyoSettei(284) = ma.ml.mxc Then      '短柱の時の計算
            ma.mh.TantyuKeisanCHK = True
        Else
            ma.mh.TantyuKeisanCHK = False
        End If

        If ma.mh.KankyoSettei(287) = ma.ml.mxc Then      '9x3.5mmの場合のパネルの釘。
            ma.mh.Tekkin9Chk = True
        Else
            ma.mh.Tekkin9Chk = False
        End If

        ' A numeric setting; Val gives 0 when the entry is empty.
        ma.mh.NiigataHekiryoChk = Val(ma.mh.KankyoSettei(290))

        ' Entry 291 is only defaulted in the table here and is not copied to a field.
        If ma.mh.KankyoSettei(291) = "" Then
            ma.mh.KankyoSettei(291) = ma.ml.Γ
        End If

        ma.mh.SaisinSekisetu = Val(ma.mh.KankyoSettei(296))

        ma.mh.XJikumei = Val(ma.mh.KankyoSettei(300))
        ma.mh.YJikumei = Val(ma.mh.KankyoSettei(301))
        ma.mh.SinGenten = Val(ma.mh.KankyoSettei(302))
        ' HDhyojiChk takes the six entries 304–309 as raw strings.
        ma.mh.HDhyojiChk(0) = ma.mh.KankyoSettei(304)
        ma.mh.HDhyojiChk(1) = ma.mh.KankyoSettei(305)
        ma.mh.HDhyojiChk(2) = ma.mh.KankyoSettei(306)
        ma.mh.HDhyojiChk(3) = ma.mh.KankyoSettei(307)
        ma.mh.HDhyojiChk(4) = ma.mh.KankyoSettei(308)
        ma.mh.HDhyojiChk(5) = ma.mh.KankyoSettei(309)
        ' The three height arrays read consecutive entries from 310, 315 and 320.
        ma.mh.KaiTakasa(0) = Val(ma.mh.KankyoSettei(310))
        ma.mh.KaiTakasa(1) = Val(ma.mh.KankyoSettei(311))
        ma.mh.KaiTakasa(2) = Val(ma.mh.KankyoSettei(312))

        ma.mh.UtinoriTakasa(0) = Val(ma.mh.KankyoSettei(315))
        ma.mh.UtinoriTakasa(1) = Val(ma.mh.KankyoSettei(316))
        ma.mh.UtinoriTakasa(2) = Val(ma.mh.KankyoSettei(317))

        ma.mh.JUNTAITakasa(0) = Val(ma.mh.KankyoSettei(320))
        ma.mh.JUNTAITakasa(1) = Val(ma.mh.KankyoSettei(321))
        ma.mh.JUNTAITakasa(2) = Val(ma.mh.KankyoSettei(322))
        ma.mh.JUNTAITakasa(3) = Val(ma.mh.KankyoSettei(323))
        ma.mh.JUNTAITakasa(4) = Val(ma.mh.KankyoSettei(324))
        ma.mh.JUNTAITakasa(5) = Val(ma.mh.KankyoSettei(325))
        ma.mh.JUNTAITakasa(6) = Val(ma.mh.KankyoSettei(326))

        '小屋変更を１の時に面材の釘の間隔20.0.1とする。(横架材の判定3100以上を有効にする)
        If ma.mh.KankyoSettei(332) <> ma.ml.µъ Then
            ' Entry 332 is forced to a fixed value on every load, so MenZaiSeino(1, 0) always
            ' receives that value whatever was saved.
            ma.mh.KankyoSettei(332) = ma.ml.µъ
        End If
        ' MenZaiSeino(r, 0) takes the string in entry 330 + 2r, and (r, 1) takes Val of entry 331
        ' + 2r. For example, row 4 reads 338 and 339.
        ma.mh.MenZaiSeino(0, 0) = ma.mh.KankyoSettei(330)

        ma.mh.MenZaiSeino(0, 1) = Val(ma.mh.KankyoSettei(331))

        ma.mh.MenZaiSeino(1, 0) = ma.mh.KankyoSettei(332)

        ma.mh.MenZaiSeino(1, 1) = Val(ma.mh.KankyoSettei(333))

        ma.mh.MenZaiSeino(2, 0) = ma.mh.KankyoSettei(334)

        ma.mh.MenZaiSeino(2, 1) = Val(ma.mh.KankyoSettei(335))

        ma.mh.MenZaiSeino(3, 0) = ma.mh.KankyoSettei(336)

        ma.mh.MenZaiSeino(3, 1) = Val(ma.mh.KankyoSettei(337))

        ma.mh.MenZaiSeino(4, 0) = ma.mh.KankyoSettei(338)

        ma.mh.MenZaiSeino(4, 1) = Val(ma.mh.KankyoSettei(339))

        ma.mh.MenZaiSeino(5, 0) = ma.mh.KankyoSettei(340)

        ma.mh.MenZaiSeino(5, 1) = Val(ma.mh.KankyoSettei(341))

        ' When entry 342 is empty, row 6 and entries 342–343 all get defaults from ma.ml. In that
        ' branch column 1 receives the ma.ml value directly rather than through Val.
        If ma.mh.KankyoSettei(342) = "" Then
            ma.mh.KankyoSettei(342) = ma.ml.Ќ
            ma.mh.KankyoSettei(343) = ma.ml.ªС
            ma.mh.MenZaiSeino(6, 0) = ma.ml.Ќ

            ma.mh.MenZaiSeino(6, 1) = ma.ml.ªС

        Else
            ma.mh.MenZaiSeino(6, 0) = ma.mh.KankyoSettei(342)

            ma.mh.MenZaiSeino(6, 1) = Val(ma.mh.KankyoSettei(343))
        End If

        '地域係数
        ma.mh.TiikiKeisu = Val(ma.mh.KankyoSettei(350))
        '軟弱地盤指定
        ma.mh.TasetuTiku = Val(ma.mh.KankyoSettei(351))
        '接地面の割り増し
        ma.mh.SekisetuHukasa = Val(ma.mh.KankyoSettei(352))
        ma.mh.KijunHusoku = Val(ma.mh.KankyoSettei(353))

        ' Values below 2 collapse to 1; 2 or more are kept as stored.
        If Val(ma.mh.KankyoSettei(354)) < 2 Then
            ma.mh.HiutiMensekiChk = 1
        Else
            ma.mh.HiutiMensekiChk = Val(ma.mh.KankyoSettei(354))
        End If
        ' Unlike the entry above, any value of 2 or more becomes 10. A stored 3 gives 10, and a
        ' stored 0 or empty gives 1.
        If Val(ma.mh.KankyoSettei(355)) < 2 Then
            ma.mh.床倍率吹抜等Chk = 1
        Else
            ma.mh.床倍率吹抜等Chk = 10
        End If

        ma.mh.DanperName = ma.mh.KankyoSettei(360)
        ma.mh.DanperBairitu = Val(ma.mh.KankyoSettei(361))
        ma.mh.DanperBairitu1 = Val(ma.mh.KankyoSettei(362))

        '。20.0.1すじかい
        If Val(ma.mh.KankyoSettei(380)) = 0 Then

            ma.mh.KankyoSettei(380) = ma.ml.Ь
            ma.mh.KankyoSettei(381) = ma.ml.µы
            ma.mh.KankyoSettei(382) = ma.ml.Ц
            ma.mh.KankyoSettei(384) = ma.ml.и
            ma.mh.KankyoSettei(385) = ma.ml.µь
            ma.mh.KankyoSettei(386) = ma.ml.Ц

            ma.mh.KankyoSettei(388) = ma.ml.kux
        End If

        ' Entry 416 is only defaulted in the table and not read into a field here.
        If ma.mh.KankyoSettei(416) = "" Then
            ma.mh.KankyoSettei(416) = ma.ml.Γ
        End If
        ' KoFormSettei(r, c) reads entry 420 + 2r + c for rows 0–9. For example, (9, 1) reads 439.
        ma.mh.KoFormSettei(0, 0) = Val(ma.mh.KankyoSettei(420))
        ma.mh.KoFormSettei(0, 1) = Val(ma.mh.KankyoSettei(421))

        ma.mh.KoFormSettei(1, 0) = Val(ma.mh.KankyoSettei(422))
        ma.mh.KoFormSettei(1, 1) = Val(ma.mh.KankyoSettei(423))

        ma.mh.KoFormSettei(2, 0) = Val(ma.mh.KankyoSettei(424))
        ma.mh.KoFormSettei(2, 1) = Val(ma.mh.KankyoSettei(425))

        ma.mh.KoFormSettei(3, 0) = Val(ma.mh.KankyoSettei(426))
        ma.mh.KoFormSettei(3, 1) = Val(ma.mh.KankyoSettei(427))

        ma.mh.KoFormSettei(4, 0) = Val(ma.mh.KankyoSettei(428))
        ma.mh.KoFormSettei(4, 1) = Val(ma.mh.KankyoSettei(429))

        ma.mh.KoFormSettei(5, 0) = Val(ma.mh.KankyoSettei(430))
        ma.mh.KoFormSettei(5, 1) = Val(ma.mh.KankyoSettei(431))

        ma.mh.KoFormSettei(6, 0) = Val(ma.mh.KankyoSettei(432))
        ma.mh.KoFormSettei(6, 1) = Val(ma.mh.KankyoSettei(433))

        ma.mh.KoFormSettei(7, 0) = Val(ma.mh.KankyoSettei(434))
        ma.mh.KoFormSettei(7, 1) = Val(ma.mh.KankyoSettei(435))

        ma.mh.KoFormSettei(8, 0) = Val(ma.mh.KankyoSettei(436))
        ma.mh.KoFormSettei(8, 1) = Val(ma.mh.KankyoSettei(437))

        ma.mh.KoFormSettei(9, 0) = Val(ma.mh.KankyoSettei(438))
        ma.mh.KoFormSettei(9, 1) = Val(ma.mh.KankyoSettei(439))
        '管柱の数が１１
        ma.mh.KoFormSettei(11, 0) = Val(ma.mh.KankyoSettei(440))
        ma.mh.KoFormSettei(11, 1) = Val(ma.mh.KankyoSettei(441))

        ma.mh.KoFormSettei(12, 0) = Val(ma.mh.KankyoSettei(442))
        ma.mh.KoFormSettei(12, 1) = Val(ma.mh.KankyoSettei(443))

        ma.mh.KoFormSettei(13, 0) = Val(ma.mh.KankyoSettei(444))
        ma.mh.KoFormSettei(13, 1) = Val(ma.mh.KankyoSettei(445))

        ma.mh.KoFormSettei(14, 0) = Val(ma.mh.KankyoSettei(446))
        ma.mh.KoFormSettei(14, 1) = Val(ma.mh.KankyoSettei(447))

        ma.mh.KoFormSettei(15, 0) = Val(ma.mh.KankyoSettei(448))
        ma.mh.KoFormSettei(15, 1) = Val(ma.mh.KankyoSettei(449))

        ma.mh.KoFormSettei(16, 0) = Val(ma.mh.KankyoSettei(450))
        ma.mh.KoFormSettei(16, 1) = Val(ma.mh.KankyoSettei(451))

        ma.mh.KoFormSettei(17, 0) = Val(ma.mh.KankyoSettei(452))
        ma.mh.KoFormSettei(17, 1) = Val(ma.mh.KankyoSettei(453))

        ma.mh.KoFormSettei(18, 0) = Val(ma.mh.KankyoSettei(454))
        ma.mh.KoFormSettei(18, 1) = Val(ma.mh.KankyoSettei(455))

        ma.mh.KoFormSettei(19, 0) = Val(ma.mh.KankyoSettei(456))
        ma.mh.KoFormSettei(19, 1) = Val(ma.mh.KankyoSettei(457))

        ma.mh.KoFormSettei(20, 0) = Val(ma.mh.KankyoSettei(458))
        ma.mh.KoFormSettei(20, 1) = Val(ma.mh.KankyoSettei(459))

        ' Empty entries 470–479 each get a default from ma.ml. Entries 477 and 479 share the same
        ' default value.
        If ma.mh.KankyoSettei(470) = "" Then
            ma.mh.KankyoSettei(470) = ma.ml.µэ
        End If
        If ma.mh.KankyoSettei(471) = "" Then
            ma.mh.KankyoSettei(471) = ma.ml.µю
        End If
        If ma.mh.KankyoSettei(472) = "" Then
            ma.mh.KankyoSettei(472) = ma.ml.µя
        End If
        If ma.mh.KankyoSettei(473) = "" Then
            ma.mh.KankyoSettei(473) = ma.ml.µё
        End If
        If ma.mh.KankyoSettei(474) = "" Then
            ma.mh.KankyoSettei(474) = ma.ml.µђ
        End If
        If ma.mh.KankyoSettei(475) = "" Then
            ma.mh.KankyoSettei(475) = ma.ml.µѓ
        End If
        If ma.mh.KankyoSettei(476) = "" Then
            ma.mh.KankyoSettei(476) = ma.ml.µє
        End If
        If ma.mh.KankyoSettei(477) = "" Then
            ma.mh.KankyoSettei(477) = ma.ml.µѕ
        End If
        If ma.mh.KankyoSettei(478) = "" Then
            ma.mh.KankyoSettei(478) = ma.ml.µі
        End If
        If ma.mh.KankyoSettei(479) = "" Then
            ma.mh.KankyoSettei(479) = ma.ml.µѕ
        End If


        ' Leaves before the handler so a successful load shows no warning.
        Exit Sub
err:
        ' Shows one warning and ends the procedure. Settings after the failing line are left with
        ' whatever values they had before this call.
        MessageBox.Show(ma.ml.µї, ma.ml.µј, MessageBoxButtons.OK, MessageBoxIcon.Warning)

    End Sub
End Class
