' Fills the kankyo form from shared program state when it loads, and KankyoChk picks one of two
' layouts. When KankyoChk is True, the tabbed settings page is sized to 580 by 450 and each
' control is set from global flags, arrays and numbered KankyoSettei entries. A few values also go
' back into shared state, such as WakuKabeSiyoList and KankyoSettei(103). Otherwise the form is
' 292 high, hides the tabs and both buttons, and shows GroupBox75, whose labels come from
' KanaITIRAN and one of the two Kanamono arrays. All of these shared values are only read here, so
' they must hold their current settings before the form is shown.
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic
Partial Public Class kankyo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The Checked and Text assignments below raise the controls' change events while the form is
    ''' still loading. FormLoading is True for the whole fill and goes back to False only at the end of the
    ''' settings branch. In the read-only branch it stays True.
    ''' </summary>
    Private Sub kankyo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Used only as the counter of the loop that fills Combo風圧.
        Dim i As Integer
        ' Receives each installed printer name in the For Each loop that fills Comboプリンター.
        Dim zz As String = ""

        KankyoFormChk = True    'フォームが開いている時はTrue


        FormLoading = True
        ' HyojiNoteShown goes back to 0 on every load, in both layouts.
        HyojiNoteShown = 0
        ' Places the dialog at a fixed offset from the main window, 130 to the right and 70 down.
        ' For example, maincad at Left 200 and Top 100 puts this form at 330 and 170.
        Me.Left = maincad.Left + 130
        Me.Top = maincad.Top + 70
        ' True selects the editable settings layout. False selects the compact listing that only
        ' shows the symbol and hardware tables.
        If KankyoChk = True Then
            Me.Width = 580
            Me.Height = 450
            Me.Text = ML.Ιδ()

            ' GroupBox75 holds the listing labels and appears only in the other branch. Here it is
            ' hidden so that it does not overlap the tab control.
            GroupBox75.Visible = False

            ' KaberyoSaiKeisanChk is cleared every time the settings page opens, so any earlier
            ' True value does not carry over into this session.
            KaberyoSaiKeisanChk = False

            ' Timer2 on the main form is stopped while the settings page is filled. This handler
            ' does not start it again.
            maincad.Timer2.Enabled = False


            TabControl1.Left = 0
            TabControl1.Top = 0

            Check室名リスト行間.Checked = GyokanChk

            ' SitumeiHyoHaba is expected to be 3 to 6. Any other value leaves all four radios as
            ' the designer set them.
            If SitumeiHyoHaba = 3 Then
                Radio文字3.Checked = True
            ElseIf SitumeiHyoHaba = 4 Then
                Radio文字4.Checked = True
            ElseIf SitumeiHyoHaba = 5 Then
                Radio文字5.Checked = True
            ElseIf SitumeiHyoHaba = 6 Then
                Radio文字6.Checked = True
            End If

            ' Adds the 26 integers 50 through 75 as items. Combo風圧.Text is then set from setting
            ' 90, which may hold text that is not one of these items.
            For i = 50 To 75
                Combo風圧.Items.Add(i)
            Next i
            Combo風圧.Text = KankyoSettei(90)


            ' Kanamono indices 0 to 10 fill the eleven 仕様１ boxes, in order.
            Text仕様１金物１.Text = Kanamono(0)
            Text仕様１金物２.Text = Kanamono(1)
            Text仕様１金物３.Text = Kanamono(2)
            Text仕様１金物４.Text = Kanamono(3)
            Text仕様１金物５.Text = Kanamono(4)
            Text仕様１金物６.Text = Kanamono(5)
            Text仕様１金物７.Text = Kanamono(6)
            Text仕様１金物８.Text = Kanamono(7)
            Text仕様１金物９.Text = Kanamono(8)
            Text仕様１金物１０.Text = Kanamono(9)
            Text仕様１金物１１.Text = Kanamono(10)

            ' Kanamono1 fills the matching eleven 仕様２ boxes, using the same index order as
            ' Kanamono.
            Text仕様２金物１.Text = Kanamono1(0)
            Text仕様２金物２.Text = Kanamono1(1)
            Text仕様２金物３.Text = Kanamono1(2)
            Text仕様２金物４.Text = Kanamono1(3)
            Text仕様２金物５.Text = Kanamono1(4)
            Text仕様２金物６.Text = Kanamono1(5)
            Text仕様２金物７.Text = Kanamono1(6)
            Text仕様２金物８.Text = Kanamono1(7)
            Text仕様２金物９.Text = Kanamono1(8)
            Text仕様２金物１０.Text = Kanamono1(9)
            Text仕様２金物１１.Text = Kanamono1(10)

            ' Row 3 of KanaITIRAN feeds the 仕様２ symbol boxes. Rows 0 to 2 are used only by the
            ' listing layout further down.
            Text仕様２金符1.Text = KanaITIRAN(3, 0)
            Text仕様２金符2.Text = KanaITIRAN(3, 1)
            Text仕様２金符3.Text = KanaITIRAN(3, 2)
            Text仕様２金符4.Text = KanaITIRAN(3, 3)
            Text仕様２金符5.Text = KanaITIRAN(3, 4)
            Text仕様２金符6.Text = KanaITIRAN(3, 5)
            Text仕様２金符7.Text = KanaITIRAN(3, 6)
            Text仕様２金符8.Text = KanaITIRAN(3, 7)
            Text仕様２金符9.Text = KanaITIRAN(3, 8)
            Text仕様２金符10.Text = KanaITIRAN(3, 9)
            Text仕様２金符11.Text = KanaITIRAN(3, 10)

            ' Settings 470 to 479 fill ten boxes, one box for each step from 05 to 50.
            Text枠組仕様05.Text = KankyoSettei(470)
            Text枠組仕様10.Text = KankyoSettei(471)
            Text枠組仕様15.Text = KankyoSettei(472)
            Text枠組仕様20.Text = KankyoSettei(473)
            Text枠組仕様25.Text = KankyoSettei(474)
            Text枠組仕様30.Text = KankyoSettei(475)
            Text枠組仕様35.Text = KankyoSettei(476)
            Text枠組仕様40.Text = KankyoSettei(477)
            Text枠組仕様45.Text = KankyoSettei(478)
            Text枠組仕様50.Text = KankyoSettei(479)

            ' Copies the same ten settings into WakuKabeSiyoList, so the list index equals the
            ' setting number minus 470. For example, setting 474 goes to entry 4, which matches
            ' the 25 box.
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

            Textグリッド寸法.Text = KankyoSettei(20)
            ' GridColor 0 to 3 picks one of the four shade radios. Each value is tested
            ' separately, so a value outside 0 to 3 checks none of them.
            If GridColor = 0 Then
                Radioグリッド淡.Checked = True
            End If
            If GridColor = 1 Then
                Radioグリッドやや淡.Checked = True
            End If
            If GridColor = 2 Then
                Radioグリッドやや濃.Checked = True
            End If
            If GridColor = 3 Then
                Radioグリッド濃.Checked = True
            End If

            ' When the grid is off, the shade radios are disabled. Their BackColor is also reset
            ' to the system Control color, so they look inactive as well as being disabled.
            If GRIDONCHK = True Then
                Checkグリッド表示.Checked = True
            Else
                Checkグリッド表示.Checked = False
                Radioグリッド淡.Enabled = False
                Radioグリッドやや淡.Enabled = False
                Radioグリッド濃.Enabled = False
                Radioグリッドやや濃.Enabled = False
                Radioグリッド淡.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radioグリッドやや淡.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radioグリッドやや濃.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radioグリッド濃.BackColor = Color.FromKnownColor(KnownColor.Control)
            End If

            Check部屋中グリッド印刷.Checked = GRIDinsatuCHK
            Check視認性向上.Checked = GRIDColorUpCHK

            If YaneYukaJuryoChk = True Then
                Radio重み新基準.Checked = True
            Else
                Radio重み旧基準.Checked = True
            End If

            ' With weighting on, only one of the two value groups stays enabled. The old standard,
            ' YaneYukaJuryoChk False, disables GroupBox28, and the new standard disables
            ' GroupBox27. With weighting off, both groups and both standard radios are disabled.
            If OmomiChk = True Then
                Check重付け採用.Checked = True
                If YaneYukaJuryoChk = False Then
                    GroupBox28.Enabled = False
                ElseIf YaneYukaJuryoChk = True Then
                    GroupBox27.Enabled = False
                End If
            Else
                Check重付け採用.Checked = False
                Label25.Enabled = False
                Label26.Enabled = False
                Label27.Enabled = False
                Label28.Enabled = False
                Radio重み旧基準.Enabled = False
                Radio重み新基準.Enabled = False
                Radio重み旧基準.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radio重み新基準.BackColor = Color.FromKnownColor(KnownColor.Control)
                GroupBox27.Enabled = False
                GroupBox28.Enabled = False
            End If

            ' The old-standard entries 1 to 3 are shown as they are stored. The new-standard
            ' entries below are passed through Format with the pattern from ML.kfa().
            Text旧基準軽い屋根.Text = YaneYukaJuryo(1)
            Text旧基準重い屋根.Text = YaneYukaJuryo(2)
            Text旧基準一般床.Text = YaneYukaJuryo(3)
            Text新基準軽い屋根.Text = Format(YaneYukaJuryo(4), ML.kfa())
            Text新基準軽い階床.Text = Format(YaneYukaJuryo(5), ML.kfa())
            Text新基準重い屋根.Text = Format(YaneYukaJuryo(6), ML.kfa())
            Text新基準重い階床.Text = Format(YaneYukaJuryo(7), ML.kfa())
            Text新基準非常重い屋根.Text = Format(YaneYukaJuryo(9), ML.kfa())
            Text新基準非常重い階床.Text = Format(YaneYukaJuryo(10), ML.kfa())
            ' Val gives 0 for empty or non-numeric text as well as for a true zero. In all of
            ' these cases the box shows the ML.lwf() text instead of a number.
            If Val(KankyoSettei(85)) = 0 Then
                Text地震係数.Text = ML.lwf()
            Else
                Text地震係数.Text = Format(Val(KankyoSettei(85)), ML.kfa())
            End If


            ' Settings 292 to 294 are read with Val and formatted with the ML.җ() pattern, so text
            ' that is not numeric shows as a formatted zero.
            Text第１種地盤係数.Text = Format(Val(KankyoSettei(292)), ML.җ())
            Text第２種地盤係数.Text = Format(Val(KankyoSettei(293)), ML.җ())
            Text第３種地盤係数.Text = Format(Val(KankyoSettei(294)), ML.җ())

            ' Setting 291 is compared with three ML values. If it matches none of them, no
            ' soil-type radio is checked.
            If KankyoSettei(291) = ML.Γ() Then
                Radio第１種地盤.Checked = True
            ElseIf KankyoSettei(291) = ML.Α() Then
                Radio第２種地盤.Checked = True
            ElseIf KankyoSettei(291) = ML.Λ() Then
                Radio第３種地盤.Checked = True
            End If

            ' ToriSinXIndex and ToriSinYIndex index the seven X and Y grid-line radios from 0 to 6, and GentenCornerIndex indexes
            ' the four origin corners from 0 to 3. Values outside these ranges check nothing.
            ToriSinXIndex = Val(KankyoSettei(300))
            ToriSinYIndex = Val(KankyoSettei(301))
            GentenCornerIndex = Val(KankyoSettei(302))

            ' X, Y and corner are each checked by a separate run of If tests on the index values
            ' read above.
            If ToriSinXIndex = 0 Then
                Radio通り芯Ｘ1.Checked = True
            End If
            If ToriSinXIndex = 1 Then
                Radio通り芯Ｘ2.Checked = True
            End If
            If ToriSinXIndex = 2 Then
                Radio通り芯Ｘ3.Checked = True
            End If
            If ToriSinXIndex = 3 Then
                Radio通り芯Ｘ4.Checked = True
            End If
            If ToriSinXIndex = 4 Then
                Radio通り芯Ｘ5.Checked = True
            End If
            If ToriSinXIndex = 5 Then
                Radio通り芯Ｘ6.Checked = True
            End If
            If ToriSinXIndex = 6 Then
                Radio通り芯Ｘ7.Checked = True
            End If

            If ToriSinYIndex = 0 Then
                Radio通り芯Ｙ1.Checked = True
            End If
            If ToriSinYIndex = 1 Then
                Radio通り芯Ｙ2.Checked = True
            End If
            If ToriSinYIndex = 2 Then
                Radio通り芯Ｙ3.Checked = True
            End If
            If ToriSinYIndex = 3 Then
                Radio通り芯Ｙ4.Checked = True
            End If
            If ToriSinYIndex = 4 Then
                Radio通り芯Ｙ5.Checked = True
            End If
            If ToriSinYIndex = 5 Then
                Radio通り芯Ｙ6.Checked = True
            End If
            If ToriSinYIndex = 6 Then
                Radio通り芯Ｙ7.Checked = True
            End If

            If GentenCornerIndex = 0 Then
                Radio原点左下.Checked = True
            End If
            If GentenCornerIndex = 1 Then
                Radio原点左上.Checked = True
            End If
            If GentenCornerIndex = 2 Then
                Radio原点右上.Checked = True
            End If
            If GentenCornerIndex = 3 Then
                Radio原点右下.Checked = True
            End If

            ' The settings from here to 271 are plain values copied straight into their controls,
            ' with no range checks.
            Check許容偏心距離表示.Checked = KyoyoHensinChk

            Text斜め壁誤差.Text = NanameGosa
            Text吸着距離.Text = Gosa
            Text制震基点.Text = Ykiten
            Text制震高.Text = Ytaka
            Text制震幅.Text = Yhaba
            Text制震分割.Text = Ybunkatu
            Text作図誤差.Text = SakuzuGosa

            ' HyojunBairitu 1 to 5 maps one-to-one to the five standard-scale radios.
            If HyojunBairitu = 1 Then
                Radio画面標準１.Checked = True
            End If
            If HyojunBairitu = 2 Then
                Radio画面標準２.Checked = True
            End If
            If HyojunBairitu = 3 Then
                Radio画面標準３.Checked = True
            End If
            If HyojunBairitu = 4 Then
                Radio画面標準４.Checked = True
            End If
            If HyojunBairitu = 5 Then
                Radio画面標準５.Checked = True
            End If

            Check矢印操作.Checked = IdoKakuninCHK
            Check自動保存.Checked = JidoHozonChk

            ' With auto-save on, the interval box shows JidoHozonTime and is enabled together with
            ' its two labels. With auto-save off, the box is cleared and disabled.
            If JidoHozonChk = True Then
                Label16.Enabled = True
                Label17.Enabled = True
                Text自動保存時間.Text = JidoHozonTime
                Text自動保存時間.Enabled = True
            Else
                Label16.Enabled = False
                Label17.Enabled = False
                Text自動保存時間.Text = ""
                Text自動保存時間.Enabled = False
            End If

            ' InitialJidoHozonChecked records the auto-save box as it stands once filled from JidoHozonChk.
            InitialJidoHozonChecked = Check自動保存.Checked

            Check床重複.Checked = JuhukuUMUChk
            Text表示座標.Text = HyojiZahyo
            ' Only ZoomBaiRitu values 2 to 6 have a radio, and any other value leaves the group as
            ' the designer set it.
            If ZoomBaiRitu = 2 Then
                Radio拡大倍率２.Checked = True
            ElseIf ZoomBaiRitu = 3 Then
                Radio拡大倍率３.Checked = True
            ElseIf ZoomBaiRitu = 4 Then
                Radio拡大倍率４.Checked = True
            ElseIf ZoomBaiRitu = 5 Then
                Radio拡大倍率５.Checked = True
            ElseIf ZoomBaiRitu = 6 Then
                Radio拡大倍率６.Checked = True
            End If

            ' ScaleHyoji 0 to 4 maps to the radio with the same digit.
            If ScaleHyoji = 0 Then
                Radioスケール０.Checked = True
            End If
            If ScaleHyoji = 1 Then
                Radioスケール１.Checked = True
            End If
            If ScaleHyoji = 2 Then
                Radioスケール２.Checked = True
            End If
            If ScaleHyoji = 3 Then
                Radioスケール３.Checked = True
            End If
            If ScaleHyoji = 4 Then
                Radioスケール４.Checked = True
            End If

            ' Each If/Else pair from here to the sub-panel check copies one Boolean into one check
            ' box.
            If NanameMojiHyojiChk = True Then
                Check斜め表示.Checked = True
            Else
                Check斜め表示.Checked = False
            End If
            If YkabeMojiHyojiChk = True Then
                CheckＹ方向表示.Checked = True
            Else
                CheckＹ方向表示.Checked = False
            End If

            If SubPaneiHyoji = True Then
                サブパネル表示Check.Checked = True
            Else
                サブパネル表示Check.Checked = False
            End If

            ' HyojiKakudairitu 1 to 5 selects Radio表示1 to Radio表示5.
            If HyojiKakudairitu = 1 Then
                Radio表示1.Checked = True
            ElseIf HyojiKakudairitu = 2 Then
                Radio表示2.Checked = True
            ElseIf HyojiKakudairitu = 3 Then
                Radio表示3.Checked = True
            ElseIf HyojiKakudairitu = 4 Then
                Radio表示4.Checked = True
            ElseIf HyojiKakudairitu = 5 Then
                Radio表示5.Checked = True

            End If

            ' DxfLineHaba entries 0 to 5 drive one color check box each. Only the exact value 1
            ' checks a box, and any other number, such as 0 or 2, clears it.
            If DxfLineHaba(0) = 1 Then
                Check線幅青.Checked = True
            Else
                Check線幅青.Checked = False
            End If
            If DxfLineHaba(1) = 1 Then
                Check線幅緑.Checked = True
            Else
                Check線幅緑.Checked = False
            End If
            If DxfLineHaba(2) = 1 Then
                Check線幅水.Checked = True
            Else
                Check線幅水.Checked = False
            End If
            If DxfLineHaba(3) = 1 Then
                Check線幅赤.Checked = True
            Else
                Check線幅赤.Checked = False
            End If
            If DxfLineHaba(4) = 1 Then
                Check線幅紫.Checked = True
            Else
                Check線幅紫.Checked = False
            End If
            If DxfLineHaba(5) = 1 Then
                Check線幅黄.Checked = True
            Else
                Check線幅黄.Checked = False
            End If

            ' The three DXF size values are assigned to Text directly, with no formatting.
            TextＤＸＦ柱幅.Text = DxfHasiraHaba
            TextＤＸＦ筋かい底辺.Text = DxfSankakuTeihen
            TextＤＸＦ筋かい高.Text = DxfSankakuTakasa

            ' DxfCADType 0 and 1 each have a radio. Other values check neither.
            If DxfCADType = 0 Then
                RadioDXFＣＡＤ一般.Checked = True
            End If
            If DxfCADType = 1 Then
                RadioDXFＤＲＡＣＡＤ.Checked = True
            End If

            TextＤＸＦ文字制限.Text = DxfMojiSu

            ' These flags are Integers rather than Booleans, and only 1 counts as on.
            If FugoPrn1Chk = 1 Then
                Check金物符号前1.Checked = True
            Else
                Check金物符号前1.Checked = False
            End If

            If FugoPrn2Chk = 1 Then
                Check金物符号前2.Checked = True
            Else
                Check金物符号前2.Checked = False
            End If

            If SetugoDXFChk = 1 Then
                CheckＤＸＦい出力無.Checked = True
            Else
                CheckＤＸＦい出力無.Checked = False
            End If

            Checkプリンター設定.Checked = PrinetSetteiChk

            CheckＢａｌ印刷方法.Checked = BalPriChk
            Check壁厚太く.Checked = KabeHotomeChk
            Check壁色黒.Checked = KabeIroChk


            ' DATEinsatu picks the date-and-time or date-only format. DATEinsatuCHK, tested next,
            ' decides whether that choice is enabled.
            If DATEinsatu = 0 Then
                Radio日時印刷.Checked = True
            ElseIf DATEinsatu = 1 Then
                Radio日付印刷.Checked = True
            End If


            ' When printing of the date is off, both format radios are disabled and given the
            ' Control background, but the one checked above stays checked.
            If DATEinsatuCHK = 1 Then
                Check日時印刷.Checked = True
            Else
                Check日時印刷.Checked = False
                Radio日時印刷.Enabled = False
                Radio日付印刷.Enabled = False
                Radio日時印刷.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radio日付印刷.BackColor = Color.FromKnownColor(KnownColor.Control)
            End If

            ' FozonHenkoChk2 takes precedence. When it is True, Check保存方法変更 is disabled and
            ' unchecked whatever FozonHenkoChk holds. FozonHenkoChk is consulted only when
            ' FozonHenkoChk2 is False.
            If FozonHenkoChk2 = True Then
                Check保存方式変更.Checked = True
                Check保存方法変更.Enabled = False
                Check保存方法変更.Checked = False
                Label23.Enabled = False
            Else
                Check保存方式変更.Checked = False
                If FozonHenkoChk = True Then
                    Check保存方法変更.Checked = True
                    Label23.Enabled = True
                Else
                    Check保存方法変更.Checked = False
                    Label23.Enabled = False
                End If
            End If

            ' Exactly one font radio is always checked. A match with ML.Ό() selects the first
            ' radio, and any other InsatuFont, including an empty one, selects RadioＭＳ明朝.
            If InsatuFont = ML.Ό() Then
                RadioＭＳゴシック.Checked = True
            Else
                RadioＭＳ明朝.Checked = True
            End If


            ' KanaKanriCHK chooses between the two hardware specification tables. The listing
            ' layout uses the same flag to choose between Kanamono and Kanamono1.
            If KanaKanriCHK = True Then
                Radio仕様１.Checked = True
            Else
                Radio仕様２.Checked = True
            End If

            ' TutiKabeBairituSetting holds the ML.mxc() comparison for setting 281 and is also assigned to
            ' Check土塗壁倍率.
            If KankyoSettei(281) = ML.mxc() Then
                TutiKabeBairituSetting = True
            Else
                TutiKabeBairituSetting = False
            End If

            Check土塗壁倍率.Checked = TutiKabeBairituSetting

            ' Settings 100, 282 and 287 use the same test as setting 281. The box is checked only
            ' when the stored text equals ML.mxc().
            If KankyoSettei(100) = ML.mxc() Then
                Check９００未満連続壁.Checked = True
            Else
                Check９００未満連続壁.Checked = False
            End If

            If KabeNyuryokujiSiyouChk = True Then
                Check壁仕様表示.Checked = True
            Else
                Check壁仕様表示.Checked = False
            End If

            If 壁100誤差通知Chk = True Then
                Check壁100誤差通知.Checked = True
            Else
                Check壁100誤差通知.Checked = False
            End If

            If KankyoSettei(282) = ML.mxc() Then
                Check土木摺切替.Checked = True
            Else
                Check土木摺切替.Checked = False
            End If

            If KankyoSettei(287) = ML.mxc() Then
                Check鉄筋9φ切替.Checked = True
            Else
                Check鉄筋9φ切替.Checked = False
            End If

            Check特殊壁Ｎ値計算.Checked = TokusyuKabeNkeisanChk
            Check特殊壁偏心率計算.Checked = TokusyuKabeHkeisanChk
            Check特殊壁充足率計算.Checked = TokusyuKabeJkeisanChk

            ' The three labels of the N-value condition follow the check box's state.
            If NSUJIKAICHK = True Then
                CheckＮ値計算条件.Checked = True
                Label45.Enabled = True
                Label46.Enabled = True
                Label47.Enabled = True
            Else
                CheckＮ値計算条件.Checked = False
                Label45.Enabled = False
                Label46.Enabled = False
                Label47.Enabled = False
            End If

            ' KabeNyoryokuNO 8 to 17 maps to the ten wall radios, and the radio suffix is
            ' (KabeNyoryokuNO - 7) * 5. For example, 8 selects Radio壁05 and 12 selects Radio壁25.
            ' Values outside 8 to 17 check none of them.
            If KabeNyoryokuNO = 8 Then
                Radio壁05.Checked = True
            End If
            If KabeNyoryokuNO = 9 Then
                Radio壁10.Checked = True
            End If
            If KabeNyoryokuNO = 10 Then
                Radio壁15.Checked = True
            End If
            If KabeNyoryokuNO = 11 Then
                Radio壁20.Checked = True
            End If
            If KabeNyoryokuNO = 12 Then
                Radio壁25.Checked = True
            End If
            If KabeNyoryokuNO = 13 Then
                Radio壁30.Checked = True
            End If
            If KabeNyoryokuNO = 14 Then
                Radio壁35.Checked = True
            End If
            If KabeNyoryokuNO = 15 Then
                Radio壁40.Checked = True
            End If
            If KabeNyoryokuNO = 16 Then
                Radio壁45.Checked = True
            End If
            If KabeNyoryokuNO = 17 Then
                Radio壁50.Checked = True
            End If

            ' NchiKeisan1Chk is shared state and is overwritten from setting 280 on every load,
            ' before it is used to pick the radio below.
            If KankyoSettei(280) = ML.mxc() Then
                NchiKeisan1Chk = True
            Else
                NchiKeisan1Chk = False
            End If

            ' NchiKeisan1Chk is True only when setting 280 equals the ML.mxc() value. Any other content,
            ' including a missing value, selects method 2.
            If NchiKeisan1Chk = True Then
                RadioＮ値計算１.Checked = True
            Else
                RadioＮ値計算２.Checked = True
            End If

            Checkフォームタイトル.Checked = FormNameChk

            ' InstalledPrinters yields the name of each printer installed on the machine, and each
            ' name is added as an item.
            For Each zz In PrinterSettings.InstalledPrinters
                Comboプリンター.Items.Add(zz)
            Next

            ' Pinsatu is shown as text after the list is built, so a saved printer that is no
            ' longer installed still appears in the box.
            Comboプリンター.Text = Pinsatu

            ' Val converts setting 350 to a Double, which is then compared with the literals 1.0,
            ' 0.9, 0.8, 0.7 and 1.2. For example, text "0.9" gives 0.9 and checks Radio性能地域係数09.
            ' Any other value checks none of the five radios.
            If Val(KankyoSettei(350)) = 1.0 Then
                Radio性能地域係数10.Checked = True
            ElseIf Val(KankyoSettei(350)) = 0.9 Then
                Radio性能地域係数09.Checked = True
            ElseIf Val(KankyoSettei(350)) = 0.8 Then
                Radio性能地域係数08.Checked = True
            ElseIf Val(KankyoSettei(350)) = 0.7 Then
                Radio性能地域係数07.Checked = True
            ElseIf Val(KankyoSettei(350)) = 1.2 Then
                Radio性能地域係数12.Checked = True
            End If

            ' Setting 352 selects a radio only when it is 1, 1.5 or 2.
            If Val(KankyoSettei(352)) = 1 Then
                Radio性能積雪10.Checked = True
            ElseIf Val(KankyoSettei(352)) = 1.5 Then
                Radio性能積雪15.Checked = True
            ElseIf Val(KankyoSettei(352)) = 2 Then
                Radio性能積雪20.Checked = True
            End If

            ' Value 1 checks the general radio and also disables GroupBox47. Value 2 checks the
            ' other radio and leaves GroupBox47 as it was.
            If Val(KankyoSettei(351)) = 1 Then
                Radio性能積雪一般.Checked = True
                GroupBox47.Enabled = False
            ElseIf Val(KankyoSettei(351)) = 2 Then
                Radio性能積雪多雪.Checked = True
            End If

            ' HiutiMensekiChk 1 to 3 selects the matching radio, and each value is tested on its
            ' own.
            If HiutiMensekiChk = 1 Then
                Radio火打面積1.Checked = True
            End If

            If HiutiMensekiChk = 2 Then
                Radio火打面積2.Checked = True
            End If

            If HiutiMensekiChk = 3 Then
                Radio火打面積3.Checked = True
            End If

            ' Setting 353 is tested against the even numbers from 30 to 46, and the radio suffix
            ' equals the value. For example, 38 checks Radio性能風速38, while an odd value such as 31
            ' checks none of them.
            If Val(KankyoSettei(353)) = 30 Then
                Radio性能風速30.Checked = True
            ElseIf Val(KankyoSettei(353)) = 32 Then
                Radio性能風速32.Checked = True
            ElseIf Val(KankyoSettei(353)) = 34 Then
                Radio性能風速34.Checked = True
            ElseIf Val(KankyoSettei(353)) = 36 Then
                Radio性能風速36.Checked = True
            ElseIf Val(KankyoSettei(353)) = 38 Then
                Radio性能風速38.Checked = True
            ElseIf Val(KankyoSettei(353)) = 40 Then
                Radio性能風速40.Checked = True
            ElseIf Val(KankyoSettei(353)) = 42 Then
                Radio性能風速42.Checked = True
            ElseIf Val(KankyoSettei(353)) = 44 Then
                Radio性能風速44.Checked = True
            ElseIf Val(KankyoSettei(353)) = 46 Then
                Radio性能風速46.Checked = True
            End If

            If 床倍率吹抜等Chk = 1 Then
                Check床倍率吹抜等.Checked = True
            Else
                Check床倍率吹抜等.Checked = False
            End If

            ' Text receives the Double from Val, so only the leading number of each setting is
            ' shown. For example, "2900mm" shows as 2900, and empty or non-numeric text shows as
            ' 0.
            Text階高平家.Text = Val(KankyoSettei(310))
            Text階高１階.Text = Val(KankyoSettei(311))
            Text階高２階.Text = Val(KankyoSettei(312))
            Text横架平家.Text = Val(KankyoSettei(315))
            Text横架１階.Text = Val(KankyoSettei(316))
            Text横架２階.Text = Val(KankyoSettei(317))
            Text天井平家.Text = Val(KankyoSettei(320))
            Text天井１階.Text = Val(KankyoSettei(321))
            Text天井２階.Text = Val(KankyoSettei(322))
            Text掃出高.Text = Val(KankyoSettei(323))
            Text腰窓大.Text = Val(KankyoSettei(324))
            Text腰窓中.Text = Val(KankyoSettei(325))
            Text小窓高.Text = Val(KankyoSettei(326))


            ' Settings 330 to 339 come in pairs. The even number holds material text, shown as
            ' stored, and the next odd number holds a value formatted with ML.җ(). For example,
            ' 332 and 333 fill the 準２ boxes.
            Text準１材質.Text = KankyoSettei(330)
            Text準１倍率.Text = Format(Val(KankyoSettei(331)), ML.җ())
            Text準２材質.Text = KankyoSettei(332)
            Text準２倍率.Text = Format(Val(KankyoSettei(333)), ML.җ())
            Text準３材質.Text = KankyoSettei(334)
            Text準３倍率.Text = Format(Val(KankyoSettei(335)), ML.җ())
            Text準４材質.Text = KankyoSettei(336)
            Text準４倍率.Text = Format(Val(KankyoSettei(337)), ML.җ())
            Text準５材質.Text = KankyoSettei(338)
            Text準５倍率.Text = Format(Val(KankyoSettei(339)), ML.җ())

            ' The first character of setting 340 picks between two radios, and its last character
            ' picks among three others. One string therefore drives two separate choices, and an
            ' unmatched character leaves its group unchecked.
            If VB.Left(KankyoSettei(340), 1) = ML.Γ() Then
                Radio準６１.Checked = True
            ElseIf VB.Left(KankyoSettei(340), 1) = ML.Α() Then
                Radio準６２.Checked = True
            End If

            If VB.Right(KankyoSettei(340), 1) = ML.Λ() Then
                Radio準６３.Checked = True
            ElseIf VB.Right(KankyoSettei(340), 1) = ML.Ι() Then
                Radio準６４.Checked = True
            ElseIf VB.Right(KankyoSettei(340), 1) = ML.τ() Then
                Radio準６５.Checked = True
            End If

            ' Setting 342 is split the same way for the 準７ radios.
            If VB.Left(KankyoSettei(342), 1) = ML.Γ() Then
                Radio準７１.Checked = True
            ElseIf VB.Left(KankyoSettei(342), 1) = ML.Α() Then
                Radio準７２.Checked = True
            End If

            If VB.Right(KankyoSettei(342), 1) = ML.Λ() Then
                Radio準７３.Checked = True
            ElseIf VB.Right(KankyoSettei(342), 1) = ML.Ι() Then
                Radio準７４.Checked = True
            ElseIf VB.Right(KankyoSettei(342), 1) = ML.τ() Then
                Radio準７５.Checked = True
            End If

            ' Setting 103 is overwritten with ML.kjj() each time the settings page opens, and
            ' Radio性能床倍率1 is checked whatever was stored before.
            KankyoSettei(103) = ML.kjj()
            Radio性能床倍率1.Checked = True
            ' This is the last step of the settings branch. Anything that must still run with FormLoading
            ' True has to be placed above this line.
            FormLoading = False
        Else

            ' The listing layout is 292 high. The tabs and both buttons are hidden, and GroupBox75
            ' is moved to the top-left corner and shown.
            Me.Width = 580
            Me.Height = 292
            Me.Text = ML.Ιε()
            GroupBox75.Left = 7
            GroupBox75.Top = 0
            GroupBox75.Visible = True
            Me.TabControl1.Visible = False
            Me.Button設定.Visible = False
            Me.Buttonキャンセル.Visible = False
            ' Row 0 of KanaITIRAN fills the eleven symbol labels, using the same index order as
            ' the hardware labels below.
            Label符号1.Text = KanaITIRAN(0, 0)
            Label符号2.Text = KanaITIRAN(0, 1)
            Label符号3.Text = KanaITIRAN(0, 2)
            Label符号4.Text = KanaITIRAN(0, 3)
            Label符号5.Text = KanaITIRAN(0, 4)
            Label符号6.Text = KanaITIRAN(0, 5)
            Label符号7.Text = KanaITIRAN(0, 6)
            Label符号8.Text = KanaITIRAN(0, 7)
            Label符号9.Text = KanaITIRAN(0, 8)
            Label符号10.Text = KanaITIRAN(0, 9)
            Label符号11.Text = KanaITIRAN(0, 10)

            ' Only one hardware table is listed. The first one is used when KanaKanriCHK is True,
            ' and Kanamono1 is used otherwise.
            If KanaKanriCHK = True Then
                Label金物1.Text = Kanamono(0)
                Label金物2.Text = Kanamono(1)
                Label金物3.Text = Kanamono(2)
                Label金物4.Text = Kanamono(3)
                Label金物5.Text = Kanamono(4)
                Label金物6.Text = Kanamono(5)
                Label金物7.Text = Kanamono(6)
                Label金物8.Text = Kanamono(7)
                Label金物9.Text = Kanamono(8)
                Label金物10.Text = Kanamono(9)
                Label金物11.Text = Kanamono(10)
            Else
                Label金物1.Text = Kanamono1(0)
                Label金物2.Text = Kanamono1(1)
                Label金物3.Text = Kanamono1(2)
                Label金物4.Text = Kanamono1(3)
                Label金物5.Text = Kanamono1(4)
                Label金物6.Text = Kanamono1(5)
                Label金物7.Text = Kanamono1(6)
                Label金物8.Text = Kanamono1(7)
                Label金物9.Text = Kanamono1(8)
                Label金物10.Text = Kanamono1(9)
                Label金物11.Text = Kanamono1(10)
            End If

            ' Row 1 of KanaITIRAN fills the first-floor column.
            Label１階1.Text = KanaITIRAN(1, 0)
            Label１階2.Text = KanaITIRAN(1, 1)
            Label１階3.Text = KanaITIRAN(1, 2)
            Label１階4.Text = KanaITIRAN(1, 3)
            Label１階5.Text = KanaITIRAN(1, 4)
            Label１階6.Text = KanaITIRAN(1, 5)
            Label１階7.Text = KanaITIRAN(1, 6)
            Label１階8.Text = KanaITIRAN(1, 7)
            Label１階9.Text = KanaITIRAN(1, 8)
            Label１階10.Text = KanaITIRAN(1, 9)
            Label１階11.Text = KanaITIRAN(1, 10)

            ' Row 2 fills the second-floor column. FormLoading is not set back to False anywhere
            ' in this branch.
            Label２階1.Text = KanaITIRAN(2, 0)
            Label２階2.Text = KanaITIRAN(2, 1)
            Label２階3.Text = KanaITIRAN(2, 2)
            Label２階4.Text = KanaITIRAN(2, 3)
            Label２階5.Text = KanaITIRAN(2, 4)
            Label２階6.Text = KanaITIRAN(2, 5)
            Label２階7.Text = KanaITIRAN(2, 6)
            Label２階8.Text = KanaITIRAN(2, 7)
            Label２階9.Text = KanaITIRAN(2, 8)
            Label２階10.Text = KanaITIRAN(2, 9)
            Label２階11.Text = KanaITIRAN(2, 10)
        End If
    End Sub

End Class
