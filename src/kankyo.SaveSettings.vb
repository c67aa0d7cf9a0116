' Applies and saves the settings dialog when its set button is pressed. After a Yes/No
' confirmation, the handler copies each control's value into the shared KankyoSettei array at a
' fixed slot number, clamping or defaulting a few numeric inputs, and copies most slots into the
' program-wide variables the rest of the program reads. It then updates controls, menu items and
' the autosave timer on maincad, so that form must exist when this runs. Finally it replaces the
' settings file under KihonFolder with a binary dump of the whole array and closes this form.
' Order matters: several later steps read slots written earlier in the same handler, such as wall
' material slots 330 to 339, which feed the combined entries at 340 to 343.
Option Explicit On


Imports Microsoft.VisualBasic.PowerPacks
Imports System.Runtime.InteropServices
Imports System.IO
Imports ma


Partial Public Class kankyo
    Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' The confirmation box defaults to its second button, so pressing Enter answers No, and No
  ''' leaves before any slot, variable or file is touched. Past that point nothing can cancel: every
  ''' group below runs in sequence and the file is rewritten at the end.
  ''' </summary>
  Private Sub Button設定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button設定.Click

    '入力可能確認表示
    If MessageBox.Show(ml.Ιί, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub


    '風圧力•地域係数　2013
    KankyoSettei(90) = Combo風圧.Text

    '入力省略金物符号
    KankyoSettei(252) = Text仕様１金物１.Text
    ' Slots 252 to 262 take the eleven spec-1 hardware texts and 263 to 273 the eleven spec-2
    ' texts, stored as typed with no trimming or numeric check.
    KankyoSettei(253) = Text仕様１金物２.Text
    KankyoSettei(254) = Text仕様１金物３.Text
    KankyoSettei(255) = Text仕様１金物４.Text
    KankyoSettei(256) = Text仕様１金物５.Text
    KankyoSettei(257) = Text仕様１金物６.Text
    KankyoSettei(258) = Text仕様１金物７.Text
    KankyoSettei(259) = Text仕様１金物８.Text
    KankyoSettei(260) = Text仕様１金物９.Text
    KankyoSettei(261) = Text仕様１金物１０.Text
    KankyoSettei(262) = Text仕様１金物１１.Text
    KankyoSettei(263) = Text仕様２金物１.Text
    KankyoSettei(264) = Text仕様２金物２.Text
    KankyoSettei(265) = Text仕様２金物３.Text
    KankyoSettei(266) = Text仕様２金物４.Text
    KankyoSettei(267) = Text仕様２金物５.Text
    KankyoSettei(268) = Text仕様２金物６.Text
    KankyoSettei(269) = Text仕様２金物７.Text
    KankyoSettei(270) = Text仕様２金物８.Text
    KankyoSettei(271) = Text仕様２金物９.Text
    KankyoSettei(272) = Text仕様２金物１０.Text
    KankyoSettei(273) = Text仕様２金物１１.Text

    ' The spec-2 code boxes go to slots 241 to 251. This happens before the emptiness check
    ' further down, so an all-empty set is still written to the file even when that check switches
    ' the dialog back to spec 1.
    KankyoSettei(241) = Text仕様２金符1.Text
    KankyoSettei(242) = Text仕様２金符2.Text
    KankyoSettei(243) = Text仕様２金符3.Text
    KankyoSettei(244) = Text仕様２金符4.Text
    KankyoSettei(245) = Text仕様２金符5.Text
    KankyoSettei(246) = Text仕様２金符6.Text
    KankyoSettei(247) = Text仕様２金符7.Text
    KankyoSettei(248) = Text仕様２金符8.Text
    KankyoSettei(249) = Text仕様２金符9.Text
    KankyoSettei(250) = Text仕様２金符10.Text
    KankyoSettei(251) = Text仕様２金符11.Text

    ' Row 3 of KanaITIRAN takes the eleven spec-2 codes in the same order, so column k equals slot
    ' 241 + k; for example, column 4 comes from slot 245.
    KanaITIRAN(3, 0) = KankyoSettei(241)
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

    ' Kanamono index k mirrors slot 252 + k, so index 10 comes from slot 262.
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

    ' Kanamono1 index k mirrors slot 263 + k, so index 0 comes from slot 263 and index 10 from
    ' slot 273.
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

    '枠組壁工法仕様
    KankyoSettei(470) = Text枠組仕様05.Text
    ' Slots 470 to 479 hold the framing spec texts and are only stored and saved here; no variable
    ' in this handler is updated from them.
    KankyoSettei(471) = Text枠組仕様10.Text
    KankyoSettei(472) = Text枠組仕様15.Text
    KankyoSettei(473) = Text枠組仕様20.Text
    KankyoSettei(474) = Text枠組仕様25.Text
    KankyoSettei(475) = Text枠組仕様30.Text
    KankyoSettei(476) = Text枠組仕様35.Text
    KankyoSettei(477) = Text枠組仕様40.Text
    KankyoSettei(478) = Text枠組仕様45.Text
    KankyoSettei(479) = Text枠組仕様50.Text


    '視認性向上
    KankyoSettei(19) = Check視認性向上.Checked
    ' Boolean settings follow one pattern: the Checked value is stored in its slot and then
    ' compared with mxc() to set the matching flag. The same comparison decides the flag when the
    ' saved array is read back, so the slot and the flag stay in step.
    If KankyoSettei(19) = mxc() Then
      GRIDColorUpCHK = True
    Else
      GRIDColorUpCHK = False
    End If


    'グリッド間隔
    KankyoSettei(20) = Textグリッド寸法.Text
    ' Val, as where the setting is read at start, so empty or non-numeric text gives 0.
    GRID = Val(KankyoSettei(20))

    '線の色コントロール
    If Radioグリッド淡.Checked = True Then KankyoSettei(24) = 0
    If Radioグリッドやや淡.Checked = True Then KankyoSettei(24) = 1
    If Radioグリッドやや濃.Checked = True Then KankyoSettei(24) = 2
    If Radioグリッド濃.Checked = True Then KankyoSettei(24) = 3
    ' If none of the four grid color radios is checked, slot 24 keeps its previous value and
    ' GridColor is recomputed from that.
    GridColor = Val(KankyoSettei(24))

    '表示 
    KankyoSettei(22) = Checkグリッド表示.Checked
    If KankyoSettei(22) = mxc() Then
      GRIDONCHK = True
    Else
      GRIDONCHK = False
    End If

    '印刷グリッド表示有 
    KankyoSettei(23) = Check部屋中グリッド印刷.Checked
    If KankyoSettei(23) = mxc() Then
      GRIDinsatuCHK = True
    Else
      GRIDinsatuCHK = False
    End If

    ' Both of these flags are set True on every save, whatever the controls show.
    YaneYukaJuryoChk = True


    OmomiChk = True

    ' The old standard uses slots 230 to 232 and the new one 233 to 236 plus 238 and 239. Slot 237
    ' is not written here.
    KankyoSettei(230) = Text旧基準軽い屋根.Text
    KankyoSettei(231) = Text旧基準重い屋根.Text
    KankyoSettei(232) = Text旧基準一般床.Text

    KankyoSettei(233) = Text新基準軽い屋根.Text
    KankyoSettei(234) = Text新基準軽い階床.Text
    KankyoSettei(235) = Text新基準重い屋根.Text
    KankyoSettei(236) = Text新基準重い階床.Text
    KankyoSettei(238) = Text新基準非常重い屋根.Text
    KankyoSettei(239) = Text新基準非常重い階床.Text

    ' YaneYukaJuryo index i takes Val of slot 229 + i for i from 1 to 7, then indexes 9 and 10
    ' take slots 238 and 239. Index 8 is left as it was, and an empty or non-numeric box becomes
    ' 0.
    YaneYukaJuryo(1) = Val(KankyoSettei(230))
    YaneYukaJuryo(2) = Val(KankyoSettei(231))
    YaneYukaJuryo(3) = Val(KankyoSettei(232))
    YaneYukaJuryo(4) = Val(KankyoSettei(233))
    YaneYukaJuryo(5) = Val(KankyoSettei(234))
    YaneYukaJuryo(6) = Val(KankyoSettei(235))
    YaneYukaJuryo(7) = Val(KankyoSettei(236))
    YaneYukaJuryo(9) = Val(KankyoSettei(238))
    YaneYukaJuryo(10) = Val(KankyoSettei(239))

    '地域係数
    If Val(Text地震係数.Text) = 0 Then
      ' A box that reads as zero, whether empty, "0" or not a number, stores Γ() instead. Any
      ' other input is stored as its number, so "0.9" is saved as 0.9 rather than as text.
      KankyoSettei(85) = Γ()
    Else
      KankyoSettei(85) = Val(Text地震係数.Text)
    End If

    '地盤係数
    KankyoSettei(292) = Val(Text第１種地盤係数.Text)
    ' The three ground coefficients are stored as numbers via Val, so empty text is saved as 0,
    ' and that 0 then appears formatted on maincad.
    KankyoSettei(293) = Val(Text第２種地盤係数.Text)
    KankyoSettei(294) = Val(Text第３種地盤係数.Text)

    'ラジオボタン
    '基線ｘ
    If Radio通り芯Ｘ1.Checked = True Then KankyoSettei(300) = 0
    If Radio通り芯Ｘ2.Checked = True Then KankyoSettei(300) = 1
    If Radio通り芯Ｘ3.Checked = True Then KankyoSettei(300) = 2
    If Radio通り芯Ｘ4.Checked = True Then KankyoSettei(300) = 3
    If Radio通り芯Ｘ5.Checked = True Then KankyoSettei(300) = 4
    If Radio通り芯Ｘ6.Checked = True Then KankyoSettei(300) = 5
    If Radio通り芯Ｘ7.Checked = True Then KankyoSettei(300) = 6

    ' Slot 300 takes 0 to 6 in radio order. If no radio is checked, the previous value stays, and
    ' XJikumei is read back from the slot either way.
    XJikumei = Val(KankyoSettei(300))

    '基線ｙ
    If Radio通り芯Ｙ1.Checked = True Then KankyoSettei(301) = 0
    If Radio通り芯Ｙ2.Checked = True Then KankyoSettei(301) = 1
    If Radio通り芯Ｙ3.Checked = True Then KankyoSettei(301) = 2
    If Radio通り芯Ｙ4.Checked = True Then KankyoSettei(301) = 3
    If Radio通り芯Ｙ5.Checked = True Then KankyoSettei(301) = 4
    If Radio通り芯Ｙ6.Checked = True Then KankyoSettei(301) = 5
    If Radio通り芯Ｙ7.Checked = True Then KankyoSettei(301) = 6

    YJikumei = Val(KankyoSettei(301))

    '原点

    If Radio原点左下.Checked = True Then KankyoSettei(302) = 0
    If Radio原点左上.Checked = True Then KankyoSettei(302) = 1
    If Radio原点右上.Checked = True Then KankyoSettei(302) = 2
    If Radio原点右下.Checked = True Then KankyoSettei(302) = 3
    ' Origin corner codes are 0 to 3 in the radio order above, and SinGenten follows the slot.
    SinGenten = Val(KankyoSettei(302))

    KankyoSettei(40) = Check許容偏心距離表示.Checked
    If KankyoSettei(40) = mxc() Then
      KyoyoHensinChk = True
    Else
      KyoyoHensinChk = False
    End If
    '斜め壁のあり
    KankyoSettei(30) = Text斜め壁誤差.Text
    ' NanameGosa is Val of the raw text, so "12.5" gives 12.5 and an empty box gives 0.
    NanameGosa = Val(KankyoSettei(30))

    '吸着距離
    If Val(Text吸着距離.Text) < 50 Then
      ' The snap distance has a floor of 50: "30", an empty box or non-numeric text all store 50,
      ' while "120" stores 120. There is no upper limit.
      KankyoSettei(31) = 50
    Else
      KankyoSettei(31) = Val(Text吸着距離.Text)
    End If
    ' Gosa is read back from the clamped slot, not from the text box.
    Gosa = Val(KankyoSettei(31))

    '制震基点
    KankyoSettei(35) = Text制震基点.Text
    KankyoSettei(36) = Text制震高.Text
    KankyoSettei(37) = Text制震幅.Text
    KankyoSettei(38) = Text制震分割.Text

    ' Each of the four values is stored as typed text in slots 35 to 38 and converted with Val for
    ' the working variable, so the file keeps the text while the variable keeps the number.
    Ykiten = Val(KankyoSettei(35)) '制震基点
    Ytaka = Val(KankyoSettei(36)) '制震高
    Yhaba = Val(KankyoSettei(37)) '制震幅
    Ybunkatu = Val(KankyoSettei(38)) '制震分割

    '作図誤差
    If Text作図誤差.Text = "" Then
      ' The drawing tolerance ends up between 20 and 50. An empty box gives 20, 50 or more gives
      ' 50, zero or negative gives 20 and anything in between is kept. For example, "60" saves 50,
      ' "-5" saves 20, "abc" reads as 0 and saves 20, and "35" saves 35.
      KankyoSettei(41) = 20
    Else
      If Val(Text作図誤差.Text) >= 50 Then
        KankyoSettei(41) = 50
      Else
        If Val(Text作図誤差.Text) <= 0 Then
          KankyoSettei(41) = 20
        Else
          KankyoSettei(41) = Val(Text作図誤差.Text)
        End If
      End If
    End If

    ' SakuzuGosa takes the clamped value, so it never sees the raw text.
    SakuzuGosa = Val(KankyoSettei(41))


    '画面標準

    If Radio画面標準１.Checked = True Then KankyoSettei(43) = 1
    If Radio画面標準２.Checked = True Then KankyoSettei(43) = 2
    If Radio画面標準３.Checked = True Then KankyoSettei(43) = 3
    If Radio画面標準４.Checked = True Then KankyoSettei(43) = 4
    If Radio画面標準５.Checked = True Then KankyoSettei(43) = 5
    ' Screen standard codes run from 1 to 5, not from 0 like the other radio groups. If none is
    ' checked, HyojunBairitu keeps following the previous slot value.
    HyojunBairitu = Val(KankyoSettei(43))

    '移動許可の有無（アローキーによる）
    KankyoSettei(44) = Check矢印操作.Checked
    ' Here the stored value is converted with CStr before the comparison with mxc(), unlike the
    ' neighbouring flags, which compare the slot directly.
    If CStr(KankyoSettei(44)) = mxc() Then
      IdoKakuninCHK = True
    Else
      IdoKakuninCHK = False
    End If

    '自動保存設定

    KankyoSettei(50) = Check自動保存.Checked
    If KankyoSettei(50) = mxc() Then
      JidoHozonChk = True
    Else
      JidoHozonChk = False
    End If
    KankyoSettei(51) = Text自動保存時間.Text

    ' The autosave interval text is forced into the range 1 to 10, and anything below 1 becomes 10
    ' rather than 1. For example, "0.5" and empty both save 10, "12" saves 10 and "3.7" is kept as
    ' 3.7 in the slot.
    If Val(KankyoSettei(51)) < 1 Then
      KankyoSettei(51) = 10
    End If
    If Val(KankyoSettei(51)) > 10 Then
      KankyoSettei(51) = 10
    End If
    ' Fix drops the fraction, so a stored "3.7" gives JidoHozonTime 3. The timer switched on
    ' further down counts against this value through HozonTime.
    JidoHozonTime = Fix(Val(KankyoSettei(51)))

    KankyoSettei(52) = Check床重複.Checked
    If KankyoSettei(52) = mxc() Then
      JuhukuUMUChk = True
    Else
      JuhukuUMUChk = False
    End If


    '表示座標
    KankyoSettei(42) = Text表示座標.Text
    ' HyojiZahyo is Val of the text, with 0 for an empty box.
    HyojiZahyo = Val(KankyoSettei(42))

    '拡大倍率

    If Radio拡大倍率２.Checked = True Then KankyoSettei(53) = 2
    If Radio拡大倍率３.Checked = True Then KankyoSettei(53) = 3
    If Radio拡大倍率４.Checked = True Then KankyoSettei(53) = 4
    If Radio拡大倍率５.Checked = True Then KankyoSettei(53) = 5
    If Radio拡大倍率６.Checked = True Then KankyoSettei(53) = 6
    ' Zoom codes are 2 to 6. There is no code 1 in this group.
    ZoomBaiRitu = Val(KankyoSettei(53))

    'スケール
    If Radioスケール０.Checked = True Then KankyoSettei(54) = 0
    If Radioスケール１.Checked = True Then KankyoSettei(54) = 1
    If Radioスケール２.Checked = True Then KankyoSettei(54) = 2
    If Radioスケール３.Checked = True Then KankyoSettei(54) = 3
    If Radioスケール４.Checked = True Then KankyoSettei(54) = 4

    ' Scale codes are 0 to 4 in radio order.
    ScaleHyoji = Val(KankyoSettei(54))

    '壁記号斜め表示有無
    If Check斜め表示.Checked = True Then
      ' Unlike most checkboxes here, this one stores Γ() or Α() in its slot rather than the
      ' Checked value, and the flag is set directly from the checkbox.
      NanameMojiHyojiChk = True
      KankyoSettei(59) = Γ()
    Else
      NanameMojiHyojiChk = False
      KankyoSettei(59) = Α()
    End If

    If CheckＹ方向表示.Checked = True Then
      YkabeMojiHyojiChk = True
      KankyoSettei(69) = Γ()
    Else
      YkabeMojiHyojiChk = False
      KankyoSettei(69) = Α()
    End If

    '平面図表示サイズ変更
    If Radio表示1.Checked = True Then
      ' HyojiKakudairitu is set from the radios first and then copied into slot 27. If no radio is
      ' checked, the variable and the slot both keep the earlier value.
      HyojiKakudairitu = 1
    ElseIf Radio表示2.Checked = True Then
      HyojiKakudairitu = 2
    ElseIf Radio表示3.Checked = True Then
      HyojiKakudairitu = 3
    ElseIf Radio表示4.Checked = True Then
      HyojiKakudairitu = 4
    ElseIf Radio表示5.Checked = True Then
      HyojiKakudairitu = 5
    End If
    KankyoSettei(27) = HyojiKakudairitu

    'サブパネル表示有無
    If サブパネル表示Check.Checked = True Then
      ' Turning the sub panel on only ticks the menu item. Turning it off also hides Panel筋かい表,
      ' and nothing here shows that panel again when the option comes back on.
      SubPaneiHyoji = True
      maincad.サブパネルToolStripMenuItem.Checked = True
      KankyoSettei(28) = mxc()
    Else
      SubPaneiHyoji = False
      maincad.サブパネルToolStripMenuItem.Checked = False
      maincad.Panel筋かい表.Visible = False

      KankyoSettei(28) = kjj()
    End If

    'ＤＸＦ線色
    If Check線幅青.Checked = True Then KankyoSettei(70) = 1 Else KankyoSettei(70) = 0
    If Check線幅緑.Checked = True Then KankyoSettei(71) = 1 Else KankyoSettei(71) = 0
    If Check線幅水.Checked = True Then KankyoSettei(72) = 1 Else KankyoSettei(72) = 0
    If Check線幅赤.Checked = True Then KankyoSettei(73) = 1 Else KankyoSettei(73) = 0
    If Check線幅紫.Checked = True Then KankyoSettei(74) = 1 Else KankyoSettei(74) = 0
    If Check線幅黄.Checked = True Then KankyoSettei(75) = 1 Else KankyoSettei(75) = 0

    ' DxfLineHaba(0 to 5) mirrors slots 70 to 75, each 1 when its color box is ticked and 0
    ' otherwise.
    DxfLineHaba(0) = KankyoSettei(70)
    DxfLineHaba(1) = KankyoSettei(71)
    DxfLineHaba(2) = KankyoSettei(72)
    DxfLineHaba(3) = KankyoSettei(73)
    DxfLineHaba(4) = KankyoSettei(74)
    DxfLineHaba(5) = KankyoSettei(75)

    'DXF柱幅
    KankyoSettei(76) = TextＤＸＦ柱幅.Text
    ' The three DXF sizes are saved as typed text and converted with Val for the working
    ' variables, so empty text gives 0.
    DxfHasiraHaba = Val(KankyoSettei(76))

    'DXF筋かい底辺
    KankyoSettei(77) = TextＤＸＦ筋かい底辺.Text
    DxfSankakuTeihen = Val(KankyoSettei(77))

    'DXF筋かい高
    KankyoSettei(78) = TextＤＸＦ筋かい高.Text
    DxfSankakuTakasa = Val(KankyoSettei(78))

    'DXF設定
    If RadioDXFＣＡＤ一般.Checked = True Then KankyoSettei(79) = 0
    If RadioDXFＤＲＡＣＡＤ.Checked = True Then KankyoSettei(79) = 1
    ' DXF CAD type is 0 or 1. If neither radio is checked, the previous slot value stays.
    DxfCADType = Val(KankyoSettei(79))

    'DXF文字制限
    KankyoSettei(80) = TextＤＸＦ文字制限.Text
    ' DxfMojiSu is Val of the text, so "12" gives 12 and an empty box gives 0.
    DxfMojiSu = Val(KankyoSettei(80))


    If Check金物符号前1.Checked = True Then KankyoSettei(105) = 1 Else KankyoSettei(105) = 0
    ' These slots hold 1 or 0, and Val passes that number through to the print flags unchanged.
    FugoPrn1Chk = Val(KankyoSettei(105))
    If Check金物符号前2.Checked = True Then KankyoSettei(106) = 1 Else KankyoSettei(106) = 0
    FugoPrn2Chk = Val(KankyoSettei(106))
    '接合部の出力を無しとする
    If CheckＤＸＦい出力無.Checked = True Then KankyoSettei(81) = 1 Else KankyoSettei(81) = 0
    ' SetugoDXFChk is 1 when DXF output of joints is turned off and 0 otherwise.
    SetugoDXFChk = Val(KankyoSettei(81))

    'プリンター設定確認
    KankyoSettei(63) = Checkプリンター設定.Checked
    If KankyoSettei(63) = mxc() Then
      PrinetSetteiChk = True
    Else
      PrinetSetteiChk = False
    End If

    'BAL印刷方法
    KankyoSettei(64) = CheckＢａｌ印刷方法.Checked
    If KankyoSettei(64) = mxc() Then
      BalPriChk = True
    Else
      BalPriChk = False
    End If

    KankyoSettei(65) = Check壁厚太く.Checked


    KankyoSettei(66) = Check壁色黒.Checked

    ' Both slots were written just above, and each flag is decided from its own slot.
    If KankyoSettei(65) = mxc() Then
      KabeHotomeChk = True
    Else
      KabeHotomeChk = False
    End If

    If KankyoSettei(66) = mxc() Then
      KabeIroChk = True
    Else
      KabeIroChk = False
    End If


    '日期印刷

    If Radio日時印刷.Checked = True Then KankyoSettei(62) = 0
    If Radio日付印刷.Checked = True Then KankyoSettei(62) = 1
    ' Date print mode is 0 or 1, and whether to print at all is a separate 1 or 0 in slot 61.
    DATEinsatu = Val(KankyoSettei(62))

    '日付印刷有無
    If Check日時印刷.Checked = True Then
      KankyoSettei(61) = 1
    Else
      KankyoSettei(61) = 0
    End If
    DATEinsatuCHK = Val(KankyoSettei(61))

    '保存名変更する
    If Check保存方法変更.Checked = True Then
      FozonHenkoChk = True
    Else
      FozonHenkoChk = False
    End If
    ' Slots 95 and 96 take the Boolean flags themselves, which are set from the checkboxes first.
    ' Slot 96 also decides, at the end of this handler, how the old settings file is deleted.
    KankyoSettei(95) = FozonHenkoChk

    '保存方式変更
    If Check保存方式変更.Checked = True Then
      FozonHenkoChk2 = True
    Else
      FozonHenkoChk2 = False
    End If
    KankyoSettei(96) = FozonHenkoChk2

    '文字フォント

    If RadioＭＳゴシック.Checked = True Then KankyoSettei(67) = Ό()
    If RadioＭＳ明朝.Checked = True Then KankyoSettei(67) = ntc()
    ' If neither font radio is checked, slot 67 keeps its previous value and InsatuFont follows
    ' it.
    InsatuFont = KankyoSettei(67)

    '金物記号入力確認

    If Radio仕様２.Checked = True Then
      ' Spec 2 needs at least one of its eleven codes. When all eleven boxes are empty, the dialog
      ' is switched back to spec 1 and a notice is shown, so the branch just below takes the
      ' spec-1 path.
      If Text仕様２金符1.Text = "" And Text仕様２金符2.Text = "" And Text仕様２金符3.Text = "" _
          And Text仕様２金符4.Text = "" And Text仕様２金符5.Text = "" And Text仕様２金符6.Text = "" _
          And Text仕様２金符7.Text = "" And Text仕様２金符8.Text = "" And Text仕様２金符9.Text = "" _
          And Text仕様２金符10.Text = "" And Text仕様２金符11.Text = "" Then
        Radio仕様１.Checked = True
        MessageBox.Show(ml.Ιΰ, ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)
      End If
    End If

    '金物符号使用
    If Radio仕様１.Checked = True Then
      ' Slot 240 records which spec is active with mxc() or kjj(). The number of nails and the six
      ' display flags are read from that spec's own controls. If no nail radio is checked,
      ' NyuryokuKanamonoChk keeps its earlier value.
      KankyoSettei(240) = mxc()
      If Radio仕様１Ｎ065.Checked = True Then NyuryokuKanamonoChk = 1
      If Radio仕様１Ｎ10.Checked = True Then NyuryokuKanamonoChk = 2
      If Radio仕様１Ｎ14.Checked = True Then NyuryokuKanamonoChk = 3
      If Radio仕様１Ｎ16.Checked = True Then NyuryokuKanamonoChk = 4
      If Radio仕様１Ｎ18.Checked = True Then NyuryokuKanamonoChk = 5
      If Radio仕様１Ｎ28.Checked = True Then NyuryokuKanamonoChk = 6
      If Radio仕様１Ｎ37.Checked = True Then NyuryokuKanamonoChk = 7
      If Radio仕様１Ｎ47.Checked = True Then NyuryokuKanamonoChk = 8
      If Radio仕様１Ｎ56.Checked = True Then NyuryokuKanamonoChk = 9
      If Check仕様１有18.Checked = True Then HDhyojiChk(0) = 1 Else HDhyojiChk(0) = 0
      If Check仕様１有28.Checked = True Then HDhyojiChk(1) = 1 Else HDhyojiChk(1) = 0
      If Check仕様１有37.Checked = True Then HDhyojiChk(2) = 1 Else HDhyojiChk(2) = 0
      If Check仕様１有47.Checked = True Then HDhyojiChk(3) = 1 Else HDhyojiChk(3) = 0
      If Check仕様１有56.Checked = True Then HDhyojiChk(4) = 1 Else HDhyojiChk(4) = 0
      If Check仕様１有56超.Checked = True Then HDhyojiChk(5) = 1 Else HDhyojiChk(5) = 0
    Else
      KankyoSettei(240) = kjj()
      If Radio仕様２Ｎ065.Checked = True Then NyuryokuKanamonoChk = 1
      If Radio仕様２Ｎ10.Checked = True Then NyuryokuKanamonoChk = 2
      If Radio仕様２Ｎ14.Checked = True Then NyuryokuKanamonoChk = 3
      If Radio仕様２Ｎ16.Checked = True Then NyuryokuKanamonoChk = 4
      If Radio仕様２Ｎ18.Checked = True Then NyuryokuKanamonoChk = 5
      If Radio仕様２Ｎ28.Checked = True Then NyuryokuKanamonoChk = 6
      If Radio仕様２Ｎ37.Checked = True Then NyuryokuKanamonoChk = 7
      If Radio仕様２Ｎ47.Checked = True Then NyuryokuKanamonoChk = 8
      If Radio仕様２Ｎ56.Checked = True Then NyuryokuKanamonoChk = 9
      If Check仕様２有18.Checked = True Then HDhyojiChk(0) = 1 Else HDhyojiChk(0) = 0
      If Check仕様２有28.Checked = True Then HDhyojiChk(1) = 1 Else HDhyojiChk(1) = 0
      If Check仕様２有37.Checked = True Then HDhyojiChk(2) = 1 Else HDhyojiChk(2) = 0
      If Check仕様２有47.Checked = True Then HDhyojiChk(3) = 1 Else HDhyojiChk(3) = 0
      If Check仕様２有56.Checked = True Then HDhyojiChk(4) = 1 Else HDhyojiChk(4) = 0
      If Check仕様２有56超.Checked = True Then HDhyojiChk(5) = 1 Else HDhyojiChk(5) = 0
    End If

    ' KanaKanriCHK is derived from slot 240, so it follows the spec fallback above.
    If KankyoSettei(240) = mxc() Then
      KanaKanriCHK = True
    Else
      KanaKanriCHK = False
    End If
    ' The chosen nail code is saved in slot 104 and HDhyojiChk(0 to 5) in slots 304 to 309, in the
    ' same order.
    KankyoSettei(104) = NyuryokuKanamonoChk
    KankyoSettei(304) = HDhyojiChk(0)
    KankyoSettei(305) = HDhyojiChk(1)
    KankyoSettei(306) = HDhyojiChk(2)
    KankyoSettei(307) = HDhyojiChk(3)
    KankyoSettei(308) = HDhyojiChk(4)
    KankyoSettei(309) = HDhyojiChk(5)


    ' Both slot 109 and slot 281 take the same checkbox. Only slot 281 drives the flag and the
    ' main menu tick below.
    KankyoSettei(109) = Check土塗壁倍率.Checked

    KankyoSettei(281) = Check土塗壁倍率.Checked
    If KankyoSettei(281) = mxc() Then
      TutiKABEBairituChk = True
      maincad.土塗壁倍率を１０以上ToolStripMenuItem.Checked = True
    Else
      TutiKABEBairituChk = False
      maincad.土塗壁倍率を１０以上ToolStripMenuItem.Checked = False
    End If


    '900未満連続壁を見えやすくする
    KankyoSettei(100) = Check９００未満連続壁.Checked

    ' DFRenkabe follows slot 100 by the usual mxc() comparison.
    If KankyoSettei(100) = mxc() Then DFRenkabe = True Else DFRenkabe = False

    '壁の入力時仕様表示

    If Check壁仕様表示.Checked = True Then
      KabeNyuryokujiSiyouChk = True
      KankyoSettei(115) = mxc()
    Else
      KabeNyuryokujiSiyouChk = False
      KankyoSettei(115) = kjj()
    End If
    '誤差通知を行う

    If Check壁100誤差通知.Checked = True Then
      壁100誤差通知Chk = True
      ' This option and the wall spec display above write mxc() or kjj() into their slots directly
      ' from the checkbox rather than storing the Checked value.
      KankyoSettei(11) = mxc()
    Else
      壁100誤差通知Chk = False
      KankyoSettei(11) = kjj()
    End If


    '土木摺
    KankyoSettei(282) = Check土木摺切替.Checked
    ' The earth plaster switch is stored, turned into a flag and mirrored as a tick on the main
    ' window menu item.
    If KankyoSettei(282) = mxc() Then
      TutinuriKABEChk = True
      maincad.壁倍率05を土塗壁ToolStripMenuItem.Checked = True
    Else
      TutinuriKABEChk = False
      maincad.壁倍率05を土塗壁ToolStripMenuItem.Checked = False
    End If

    '鉄筋９フィー切换え
    KankyoSettei(287) = Check鉄筋9φ切替.Checked
    If KankyoSettei(287) = mxc() Then
      Tekkin9Chk = True
    Else
      Tekkin9Chk = False
    End If


    '特殊壁のＮ値計算
    KankyoSettei(107) = Check特殊壁Ｎ値計算.Checked
    If KankyoSettei(107) = mxc() Then
      TokusyuKabeNkeisanChk = True
    Else
      TokusyuKabeNkeisanChk = False
    End If

    '特殊壁の偏心率計算

    KankyoSettei(120) = Check特殊壁偏心率計算.Checked
    If KankyoSettei(120) = mxc() Then
      TokusyuKabeHkeisanChk = True
    Else
      TokusyuKabeHkeisanChk = False
    End If

    '特殊壁の充足率計算する
    KankyoSettei(121) = Check特殊壁充足率計算.Checked
    If KankyoSettei(121) = mxc() Then
      TokusyuKabeJkeisanChk = True
    Else
      TokusyuKabeJkeisanChk = False
    End If

    'Ｎ値計算基準選択のチェック
    KankyoSettei(283) = CheckＮ値計算条件.Checked
    If KankyoSettei(283) = mxc() Then
      NSUJIKAICHK = True
    Else
      NSUJIKAICHK = False
    End If



    ' The wall radios map to codes 8 to 17 in steps of one. For example, Radio壁05 gives 8 and
    ' Radio壁25 gives 12. If none is checked, the previous code stays.
    If Radio壁05.Checked = True Then KankyoSettei(68) = 8
    If Radio壁10.Checked = True Then KankyoSettei(68) = 9
    If Radio壁15.Checked = True Then KankyoSettei(68) = 10
    If Radio壁20.Checked = True Then KankyoSettei(68) = 11
    If Radio壁25.Checked = True Then KankyoSettei(68) = 12
    If Radio壁30.Checked = True Then KankyoSettei(68) = 13
    If Radio壁35.Checked = True Then KankyoSettei(68) = 14
    If Radio壁40.Checked = True Then KankyoSettei(68) = 15
    If Radio壁45.Checked = True Then KankyoSettei(68) = 16
    If Radio壁50.Checked = True Then KankyoSettei(68) = 17
    KabeNyoryokuNO = Val(KankyoSettei(68))

    If RadioＮ値計算１.Checked = True Then
      KankyoSettei(280) = mxc()
    Else
      KankyoSettei(280) = kjj()
    End If
    ' L1HasiraCHK is true only when the first N-value calculation radio is checked, via the mxc()
    ' marker in slot 280.
    If KankyoSettei(280) = mxc() Then
      L1HasiraCHK = True
    Else
      L1HasiraCHK = False
    End If


    'フォームタイトル表示
    KankyoSettei(10) = Checkフォームタイトル.Checked
    ' The flag takes the raw stored Checked value, with no mxc() comparison.
    FormNameChk = KankyoSettei(10)


    'プリンター
    KankyoSettei(60) = Comboプリンター.Text
    Pinsatu = KankyoSettei(60)



    ' From here the new values are pushed to maincad, starting with the grid size shown as plain
    ' text from GRID.
    maincad.Text単位グリッド.Text = CStr(GRID)

    ' The ground coefficients are shown formatted with җ. A coefficient that was saved as 0 shows
    ' up here as a formatted zero.
    maincad.Text１種地盤.Text = Format(Val(KankyoSettei(292)), җ)
    maincad.Text２種地盤.Text = Format(Val(KankyoSettei(293)), җ)
    maincad.Text３種地盤.Text = Format(Val(KankyoSettei(294)), җ)

    ' The chosen ground type is stored as Γ(), Α() or Λ() and the matching main window radio is
    ' checked. If none is chosen, the slot and the main window are both left as they were.
    If Radio第１種地盤.Checked Then
      KankyoSettei(291) = Γ()
      maincad.Radio１種地盤.Checked = True
    ElseIf Radio第２種地盤.Checked Then
      KankyoSettei(291) = Α()
      maincad.Radio２種地盤.Checked = True
    ElseIf Radio第３種地盤.Checked Then
      KankyoSettei(291) = Λ()
      maincad.Radio３種地盤.Checked = True
    Else
    End If


    ' Autosave runs on maincad.Timer2 with a one-second tick. HozonTime is reset to 0 so counting
    ' starts again from this moment.
    If Check自動保存.Checked = True Then
      maincad.Timer2.Enabled = True
      maincad.Timer2.Interval = 1000
      HozonTime = 0
    Else
      maincad.Timer2.Enabled = False
    End If

    ' These values come from the current variables, not from this dialog. They are copied to their
    ' working copies and shown on maincad formatted with kfa.
    WJisinTiikiKeisu = JisinTiikiKeisu
    maincad.Text地震地域係数.Text = Format(JisinTiikiKeisu, kfa)

    WTaisinSeinoBaratuki = TaisinSeinoBaratuki
    maincad.Textばらつき.Text = Format(TaisinSeinoBaratuki, kfa)

    ' Each flag set to 1 enables its text box and draws its group in black. Any other value
    ' disables the box and draws the group in gray.
    If JisinTiikiChk = 1 Then
      maincad.Text地震地域係数.Enabled = True
      maincad.GroupBox9.ForeColor = System.Drawing.Color.Black
    Else
      maincad.Text地震地域係数.Enabled = False
      maincad.GroupBox9.ForeColor = System.Drawing.Color.Gray
    End If

    If TaisinBaratukiChk = 1 Then
      maincad.Textばらつき.Enabled = True
      maincad.GroupBox10.ForeColor = System.Drawing.Color.Black
    Else
      maincad.Textばらつき.Enabled = False
      maincad.GroupBox10.ForeColor = System.Drawing.Color.Gray
    End If

    ' The flag chooses which of two ml texts becomes the tooltip of that main window radio.
    If NiigataHekiryoChk = 0 Then
      maincad.ToolTip1.SetToolTip(maincad.Radio非常重い屋根建物, ml.Ια)
    Else
      maincad.ToolTip1.SetToolTip(maincad.Radio非常重い屋根建物, ml.Ιβ)
    End If

    ' The main menu item is enabled and ticked exactly when the dialog box is ticked, so turning
    ' the option off also locks the menu item.
    If Check許容偏心距離表示.Checked = False Then
      maincad.許容偏心距離表示ToolStripMenuItem.Checked = False
      maincad.許容偏心距離表示ToolStripMenuItem.Enabled = False
    Else
      maincad.許容偏心距離表示ToolStripMenuItem.Checked = True
      maincad.許容偏心距離表示ToolStripMenuItem.Enabled = True
    End If

    ' Room name width codes 3 to 6 set the list width to 68, 78, 89 or 100 pixels. If none is
    ' checked, the width and slot 26 are unchanged.
    If Radio文字3.Checked = True Then
      SitumeiHyoHaba = 3
      KankyoSettei(26) = Λ()
      '150819
      maincad.List室名一覧.Width = 68

    ElseIf Radio文字4.Checked = True Then
      SitumeiHyoHaba = 4
      KankyoSettei(26) = Ι()
      '150819
      maincad.List室名一覧.Width = 78
    ElseIf Radio文字5.Checked = True Then
      SitumeiHyoHaba = 5
      KankyoSettei(26) = τ()
      '150819
      maincad.List室名一覧.Width = 89
    ElseIf Radio文字6.Checked = True Then
      SitumeiHyoHaba = 6
      KankyoSettei(26) = μ()
      '150819
      maincad.List室名一覧.Width = 100

    End If

    ' Extra line spacing switches the room list to fixed owner drawing with 17-pixel rows. Turning
    ' it off returns it to normal drawing.
    If Check室名リスト行間.Checked = True Then
      GyokanChk = True
      KankyoSettei(25) = mxc()
      maincad.List室名一覧.DrawMode = DrawMode.OwnerDrawFixed
      maincad.List室名一覧.ItemHeight = 17
    Else
      GyokanChk = False
      KankyoSettei(25) = kjj()
      maincad.List室名一覧.DrawMode = DrawMode.Normal
    End If

    '性能地域係数

    If Radio性能地域係数10.Checked = True Then
      ' Each of these radio groups writes a fixed number into its slot only when one of its radios
      ' is checked, and its variable is then read back from the slot. Here the regional
      ' coefficient is one of 1, 0.9, 0.8, 0.7 or 1.2.
      KankyoSettei(350) = 1
    End If

    If Radio性能地域係数09.Checked = True Then
      KankyoSettei(350) = 0.9
    End If

    If Radio性能地域係数08.Checked = True Then
      KankyoSettei(350) = 0.8
    End If

    If Radio性能地域係数07.Checked = True Then
      KankyoSettei(350) = 0.7
    End If

    If Radio性能地域係数12.Checked = True Then
      KankyoSettei(350) = 1.2
    End If

    TiikiKeisu = Val(KankyoSettei(350))

    '積雪地域

    If Radio性能積雪一般.Checked = True Then
      ' Snow region codes are 1 and 2.
      KankyoSettei(351) = 1
    End If

    If Radio性能積雪多雪.Checked = True Then
      KankyoSettei(351) = 2
    End If

    TasetuTiku = Val(KankyoSettei(351))

    '積雪深さ

    If Radio性能積雪10.Checked = True Then
      ' Snow depth is stored as 1, 1.5 or 2.0.
      KankyoSettei(352) = 1
    End If

    If Radio性能積雪15.Checked = True Then
      KankyoSettei(352) = 1.5
    End If

    If Radio性能積雪20.Checked = True Then
      KankyoSettei(352) = 2.0
    End If

    SekisetuHukasa = Val(KankyoSettei(352))

    '耐風基準

    If Radio性能風速30.Checked = True Then
      ' Reference wind speeds are 30 to 46 in steps of 2. KijunHusoku is compared with these exact
      ' numbers when the main window radios are set below.
      KankyoSettei(353) = 30
    End If

    If Radio性能風速32.Checked = True Then
      KankyoSettei(353) = 32
    End If

    If Radio性能風速34.Checked = True Then
      KankyoSettei(353) = 34
    End If

    If Radio性能風速36.Checked = True Then
      KankyoSettei(353) = 36
    End If

    If Radio性能風速38.Checked = True Then
      KankyoSettei(353) = 38
    End If

    If Radio性能風速40.Checked = True Then
      KankyoSettei(353) = 40
    End If

    If Radio性能風速42.Checked = True Then
      KankyoSettei(353) = 42
    End If

    If Radio性能風速44.Checked = True Then
      KankyoSettei(353) = 44
    End If

    If Radio性能風速46.Checked = True Then
      KankyoSettei(353) = 46
    End If

    KijunHusoku = Val(KankyoSettei(353))

    '火打面積

    If Radio火打面積1.Checked = True Then
      ' Horizontal brace area codes are 1 to 3.
      KankyoSettei(354) = 1
    End If

    If Radio火打面積2.Checked = True Then
      KankyoSettei(354) = 2
    End If

    If Radio火打面積3.Checked = True Then
      KankyoSettei(354) = 3
    End If

    HiutiMensekiChk = Val(KankyoSettei(354))


    '床倍率

    If Check床倍率吹抜等.Checked = True Then
      床倍率吹抜等Chk = 1
    Else
      床倍率吹抜等Chk = 10
    End If

    ' The floor ratio option is saved as 1 when ticked and 10 when not, not as a Boolean.
    KankyoSettei(355) = 床倍率吹抜等Chk


    '階高

    KankyoSettei(310) = Text階高平家.Text
    KankyoSettei(311) = Text階高１階.Text
    KankyoSettei(312) = Text階高２階.Text

    ' Storey heights go to KaiTakasa(0 to 2) as numbers, and the same slots then feed the N-value
    ' correction below.
    KaiTakasa(0) = Val(KankyoSettei(310))
    KaiTakasa(1) = Val(KankyoSettei(311))
    KaiTakasa(2) = Val(KankyoSettei(312))


    'Ｎ値補正
    If Val(KankyoSettei(310)) <= 3200 Then
      ' Heights up to 3200 give a factor of 1. Above that, the factor is height / 2700 truncated
      ' to two decimals. For example, 3300 gives Fix(122.2) / 100 = 1.22, and an empty box reads
      ' as 0 and gives 1.
      NchiHosei(0) = 1
    Else
      NchiHosei(0) = Fix(Val(KankyoSettei(310)) * 100 / 2700) / 100
    End If

    ' The first-floor factor uses the same rule on slot 311.
    If Val(KankyoSettei(311)) <= 3200 Then
      NchiHosei(1) = 1
    Else
      NchiHosei(1) = Fix(Val(KankyoSettei(311)) * 100 / 2700) / 100
    End If

    ' The second-floor factor uses the same rule on slot 312.
    If Val(KankyoSettei(312)) <= 3200 Then
      NchiHosei(2) = 1
    Else
      NchiHosei(2) = Fix(Val(KankyoSettei(312)) * 100 / 2700) / 100
    End If

    ' The three factors are shown on maincad formatted with kfa.
    maincad.TextＮ補平家.Text = Format(Val(NchiHosei(0)), kfa)
    maincad.TextＮ補１階.Text = Format(Val(NchiHosei(1)), kfa)
    maincad.TextＮ補２階.Text = Format(Val(NchiHosei(2)), kfa)


    '横架材

    KankyoSettei(315) = Text横架平家.Text
    KankyoSettei(316) = Text横架１階.Text
    KankyoSettei(317) = Text横架２階.Text

    ' Beam top heights for single storey, first and second floor go to UtinoriTakasa(0 to 2).
    UtinoriTakasa(0) = Val(KankyoSettei(315))
    UtinoriTakasa(1) = Val(KankyoSettei(316))
    UtinoriTakasa(2) = Val(KankyoSettei(317))

    '天井高

    KankyoSettei(320) = Text天井平家.Text
    KankyoSettei(321) = Text天井１階.Text
    KankyoSettei(322) = Text天井２階.Text
    KankyoSettei(323) = Text掃出高.Text
    KankyoSettei(324) = Text腰窓大.Text
    KankyoSettei(325) = Text腰窓中.Text
    KankyoSettei(326) = Text小窓高.Text

    ' JUNTAITakasa(0 to 6) mirrors slots 320 to 326 in order, with 0 for an empty box.
    JUNTAITakasa(0) = Val(KankyoSettei(320))
    JUNTAITakasa(1) = Val(KankyoSettei(321))
    JUNTAITakasa(2) = Val(KankyoSettei(322))
    JUNTAITakasa(3) = Val(KankyoSettei(323))
    JUNTAITakasa(4) = Val(KankyoSettei(324))
    JUNTAITakasa(5) = Val(KankyoSettei(325))
    JUNTAITakasa(6) = Val(KankyoSettei(326))

    ' Slots 330 to 339 alternate material name and rating for five materials, stored as typed
    ' text.
    KankyoSettei(330) = Text準１材質.Text
    KankyoSettei(331) = Text準１倍率.Text
    KankyoSettei(332) = Text準２材質.Text
    KankyoSettei(333) = Text準２倍率.Text
    KankyoSettei(334) = Text準３材質.Text
    KankyoSettei(335) = Text準３倍率.Text
    KankyoSettei(336) = Text準４材質.Text
    KankyoSettei(337) = Text準４倍率.Text
    KankyoSettei(338) = Text準５材質.Text
    KankyoSettei(339) = Text準５倍率.Text

    ' MenZaiSeino row r holds the name in column 0 as text and the rating in column 1 as a number,
    ' taken from slots 330 + 2r and 331 + 2r.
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

    If Radio準６１.Checked = True Then
      KankyoSettei(340) = Γ()
      ' Combination 6 is built from two radio groups. The first group stores a marker in slot 340
      ' and copies the rating of material 1 or 2 into slot 341.
      KankyoSettei(341) = Val(KankyoSettei(331))
    ElseIf Radio準６２.Checked = True Then
      KankyoSettei(340) = Α()
      KankyoSettei(341) = Val(KankyoSettei(333))
    End If

    If Radio準６３.Checked = True Then
      KankyoSettei(340) = KankyoSettei(340) & Λ()
      ' The second group appends a marker to slot 340 and adds the rating of material 3, 4 or 5.
      ' For example, ratings 1.0 in slot 331 and 0.5 in slot 335 give 1.5. If no radio in the
      ' first group is checked, slot 340 keeps its old text, and the second group appends to that.
      KankyoSettei(341) = Val(KankyoSettei(341)) + Val(KankyoSettei(335))
    ElseIf Radio準６４.Checked = True Then
      KankyoSettei(340) = KankyoSettei(340) & Ι()
      KankyoSettei(341) = Val(KankyoSettei(341)) + Val(KankyoSettei(337))
    ElseIf Radio準６５.Checked = True Then
      KankyoSettei(340) = KankyoSettei(340) & τ()
      KankyoSettei(341) = Val(KankyoSettei(341)) + Val(KankyoSettei(339))
    End If

    MenZaiSeino(5, 0) = KankyoSettei(340)
    MenZaiSeino(5, 1) = Val(KankyoSettei(341))

    If Radio準７１.Checked = True Then
      KankyoSettei(342) = Γ()
      ' Combination 7 follows the same two-step build in slots 342 and 343 from the 7x radio
      ' groups.
      KankyoSettei(343) = Val(KankyoSettei(331))
    ElseIf Radio準７２.Checked = True Then
      KankyoSettei(342) = Α()
      KankyoSettei(343) = Val(KankyoSettei(333))
    End If

    If Radio準７３.Checked = True Then
      KankyoSettei(342) = KankyoSettei(342) & Λ()
      KankyoSettei(343) = Val(KankyoSettei(343)) + Val(KankyoSettei(335))
    ElseIf Radio準７４.Checked = True Then
      KankyoSettei(342) = KankyoSettei(342) & Ι()
      KankyoSettei(343) = Val(KankyoSettei(343)) + Val(KankyoSettei(337))
    ElseIf Radio準７５.Checked = True Then
      KankyoSettei(342) = KankyoSettei(342) & τ()
      KankyoSettei(343) = Val(KankyoSettei(343)) + Val(KankyoSettei(339))
    End If

    MenZaiSeino(6, 0) = KankyoSettei(342)
    MenZaiSeino(6, 1) = Val(KankyoSettei(343))

    ' Slot 103 and YukaBairituChk are reset on every save, whatever the dialog shows.
    KankyoSettei(103) = kjj()

    YukaBairituChk = False

    '前回風速の読み込み
    HuatuRyoku = KankyoSettei(90)
    ' The main window wind list is set to the item whose text exactly matches the saved combo
    ' text. When no item matches, FindStringExact returns -1, which leaves the list with no
    ' selection.
    maincad.List風圧.SelectedIndex = maincad.List風圧.FindStringExact(HuatuRyoku)

    '耐風基準
    WKijunHusoku = Val(KankyoSettei(353))
    ' The main window wind radios are updated only when WTaiHuTokyu is not 1. In that case all
    ' nine are cleared first, so at most the one equal to KijunHusoku ends up checked.
    If WTaiHuTokyu = 1 Then
    Else

      maincad.Radio耐風基準30.Checked = False
      maincad.Radio耐風基準32.Checked = False
      maincad.Radio耐風基準34.Checked = False
      maincad.Radio耐風基準36.Checked = False
      maincad.Radio耐風基準38.Checked = False
      maincad.Radio耐風基準40.Checked = False
      maincad.Radio耐風基準42.Checked = False
      maincad.Radio耐風基準44.Checked = False
      maincad.Radio耐風基準46.Checked = False

      ' A KijunHusoku outside 30 to 46 in steps of 2, for example 0 from an empty slot, leaves all
      ' nine radios unchecked.
      If KijunHusoku = 30 Then
        maincad.Radio耐風基準30.Checked = True
      ElseIf KijunHusoku = 32 Then
        maincad.Radio耐風基準32.Checked = True
      ElseIf KijunHusoku = 34 Then
        maincad.Radio耐風基準34.Checked = True
      ElseIf KijunHusoku = 36 Then
        maincad.Radio耐風基準36.Checked = True
      ElseIf KijunHusoku = 38 Then
        maincad.Radio耐風基準38.Checked = True
      ElseIf KijunHusoku = 40 Then
        maincad.Radio耐風基準40.Checked = True
      ElseIf KijunHusoku = 42 Then
        maincad.Radio耐風基準42.Checked = True
      ElseIf KijunHusoku = 44 Then
        maincad.Radio耐風基準44.Checked = True
      ElseIf KijunHusoku = 46 Then
        maincad.Radio耐風基準46.Checked = True
      End If


      ' Every radio's background is reset to the normal control color first, so the highlight from
      ' the previous choice does not remain.
      maincad.Radio耐風基準30.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
      maincad.Radio耐風基準32.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
      maincad.Radio耐風基準34.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
      maincad.Radio耐風基準36.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
      maincad.Radio耐風基準38.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
      maincad.Radio耐風基準40.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
      maincad.Radio耐風基準42.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
      maincad.Radio耐風基準44.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
      maincad.Radio耐風基準46.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

      ' The checked radio is then tinted light cyan, RGB 192, 255, 255, the same highlight used
      ' for the material combinations below.
      If maincad.Radio耐風基準30.Checked = True Then maincad.Radio耐風基準30.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
      If maincad.Radio耐風基準32.Checked = True Then maincad.Radio耐風基準32.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
      If maincad.Radio耐風基準34.Checked = True Then maincad.Radio耐風基準34.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
      If maincad.Radio耐風基準36.Checked = True Then maincad.Radio耐風基準36.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
      If maincad.Radio耐風基準38.Checked = True Then maincad.Radio耐風基準38.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
      If maincad.Radio耐風基準40.Checked = True Then maincad.Radio耐風基準40.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
      If maincad.Radio耐風基準42.Checked = True Then maincad.Radio耐風基準42.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
      If maincad.Radio耐風基準44.Checked = True Then maincad.Radio耐風基準44.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
      If maincad.Radio耐風基準46.Checked = True Then maincad.Radio耐風基準46.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
    End If

    '階高  Sab  171108

    maincad.Text階高平家.Text = Val(KankyoSettei(310))
    ' Val turns each slot into a number before it goes into the Text property, so an empty slot
    ' shows as "0" and text such as "2800mm" shows as "2800".
    maincad.Text階高１階.Text = Val(KankyoSettei(311))
    maincad.Text階高２階.Text = Val(KankyoSettei(312))

    '横架材  Sab  171108

    maincad.Text横架平家.Text = Val(KankyoSettei(315))
    maincad.Text横架１階.Text = Val(KankyoSettei(316))
    maincad.Text横架２階.Text = Val(KankyoSettei(317))


    '天井高  Sab  171108

    maincad.Text天井平家.Text = Val(KankyoSettei(320))
    maincad.Text天井１階.Text = Val(KankyoSettei(321))
    maincad.Text天井２階.Text = Val(KankyoSettei(322))
    maincad.Text掃出高.Text = Val(KankyoSettei(323))
    maincad.Text腰窓大.Text = Val(KankyoSettei(324))
    maincad.Text腰窓中.Text = Val(KankyoSettei(325))
    maincad.Text小窓高.Text = Val(KankyoSettei(326))


    '材質  Sab  171108

    maincad.Text準１材質.Text = KankyoSettei(330)
    ' Names are shown as typed, and ratings as numbers formatted with җ.
    maincad.Text準１倍率.Text = Format(Val(KankyoSettei(331)), җ)

    maincad.Text準２材質.Text = KankyoSettei(332)
    maincad.Text準２倍率.Text = Format(Val(KankyoSettei(333)), җ)

    maincad.Text準３材質.Text = KankyoSettei(334)
    maincad.Text準３倍率.Text = Format(Val(KankyoSettei(335)), җ)

    maincad.Text準４材質.Text = KankyoSettei(336)
    maincad.Text準４倍率.Text = Format(Val(KankyoSettei(337)), җ)

    maincad.Text準５材質.Text = KankyoSettei(338)
    maincad.Text準５倍率.Text = Format(Val(KankyoSettei(339)), җ)

    ' An empty material name disables the main window button. A non-empty name sets the
    ' tooltip and enables the button.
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

    ' All five combination-6 radios on maincad are cleared first, so only the pair matched below
    ' ends up checked, or none if the name matches no pattern.
    maincad.Radio準６１.Checked = False
    maincad.Radio準６２.Checked = False
    maincad.Radio準６３.Checked = False
    maincad.Radio準６４.Checked = False
    maincad.Radio準６５.Checked = False

    ' The stored combination name is compared with six fixed markers. Each match sets one tooltip
    ' from kju to kjz and checks one radio from each group: з, и and й select 61 with 63, 64 or
    ' 65, and Ќ, Њ and Ј select 62 with 63, 64 or 65.
    If MenZaiSeino(5, 0) = з() Then
      maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁6, kju)
      maincad.Radio準６１.Checked = True
      maincad.Radio準６３.Checked = True
    ElseIf MenZaiSeino(5, 0) = и() Then
      maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁6, kjv)
      maincad.Radio準６１.Checked = True
      maincad.Radio準６４.Checked = True
    ElseIf MenZaiSeino(5, 0) = й() Then
      maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁6, kjw)
      maincad.Radio準６１.Checked = True
      maincad.Radio準６５.Checked = True
    ElseIf MenZaiSeino(5, 0) = Ќ() Then
      maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁6, kjx)
      maincad.Radio準６２.Checked = True
      maincad.Radio準６３.Checked = True
    ElseIf MenZaiSeino(5, 0) = Њ() Then
      maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁6, kjy)
      maincad.Radio準６２.Checked = True
      maincad.Radio準６４.Checked = True
    ElseIf MenZaiSeino(5, 0) = Ј() Then
      maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁6, kjz)
      maincad.Radio準６２.Checked = True
      maincad.Radio準６５.Checked = True
    End If

    ' The highlight is chosen from this dialog's radios, not from the main window radios set just
    ' above, so the two agree only when the stored name matched a pattern.
    If Radio準６１.Checked = True Then
      maincad.Radio準６１.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
      maincad.Radio準６２.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
    ElseIf Radio準６２.Checked = True Then
      maincad.Radio準６１.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
      maincad.Radio準６２.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
    End If

    If Radio準６３.Checked = True Then
      maincad.Radio準６３.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
      maincad.Radio準６４.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
      maincad.Radio準６５.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
    ElseIf Radio準６４.Checked = True Then
      maincad.Radio準６３.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
      maincad.Radio準６４.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
      maincad.Radio準６５.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
    ElseIf Radio準６５.Checked = True Then
      maincad.Radio準６３.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
      maincad.Radio準６４.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
      maincad.Radio準６５.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
    End If

    ' Combination 7 repeats the same clear, match and highlight steps on the 7x radios, using the
    ' same six markers and tooltip texts.
    maincad.Radio準７１.Checked = False
    maincad.Radio準７２.Checked = False
    maincad.Radio準７３.Checked = False
    maincad.Radio準７４.Checked = False
    maincad.Radio準７５.Checked = False

    If MenZaiSeino(6, 0) = з() Then
      maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁7, kju)
      maincad.Radio準７１.Checked = True
      maincad.Radio準７３.Checked = True
    ElseIf MenZaiSeino(6, 0) = и() Then
      maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁7, kjv)
      maincad.Radio準７１.Checked = True
      maincad.Radio準７４.Checked = True
    ElseIf MenZaiSeino(6, 0) = й() Then
      maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁7, kjw)
      maincad.Radio準７１.Checked = True
      maincad.Radio準７５.Checked = True
    ElseIf MenZaiSeino(6, 0) = Ќ() Then
      maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁7, kjx)
      maincad.Radio準７２.Checked = True
      maincad.Radio準７３.Checked = True
    ElseIf MenZaiSeino(6, 0) = Њ() Then
      maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁7, kjy)
      maincad.Radio準７２.Checked = True
      maincad.Radio準７４.Checked = True
    ElseIf MenZaiSeino(6, 0) = Ј() Then
      maincad.ToolTip1.SetToolTip(maincad.RadioButton準壁7, kjz)
      maincad.Radio準７２.Checked = True
      maincad.Radio準７５.Checked = True
    End If

    ' As with combination 6, the highlight follows this dialog's 7x radios.
    If Radio準７１.Checked = True Then
      maincad.Radio準７１.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
      maincad.Radio準７２.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
    ElseIf Radio準７２.Checked = True Then
      maincad.Radio準７１.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
      maincad.Radio準７２.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
    End If

    If Radio準７３.Checked = True Then
      maincad.Radio準７３.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
      maincad.Radio準７４.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
      maincad.Radio準７５.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
    ElseIf Radio準７４.Checked = True Then
      maincad.Radio準７３.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
      maincad.Radio準７４.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
      maincad.Radio準７５.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
    ElseIf Radio準７５.Checked = True Then
      maincad.Radio準７３.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
      maincad.Radio準７４.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
      maincad.Radio準７５.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
    End If


    '保存します

    Dim n As Integer
    Dim Dname As String
    Dim FolderC As String

    FolderC = "" : Dname = ""
    ' The settings file path is KihonFolder joined with the name returned by ml.µЭ(). Dir returns
    ' an empty string when no file exists there.
    Dname = KihonFolder & ml.µЭ()

    FolderC = Dir(Dname, vbNormal)

    If FolderC <> "" Then
      ' An existing file is removed before writing. Binary mode writes from the start of a file
      ' without shortening it, so removing it first leaves no stale bytes past the new data. Slot
      ' 96 chooses between File.Delete and Kill for the removal.
      If FozonHenkoChk2 = True Then
        System.IO.File.Delete(Dname)
      Else
        Kill(Dname)
      End If
    End If
    ' FreeFile supplies a file number not currently open. FilePut then writes the whole
    ' KankyoSettei array in one call, which is why every slot above must be set before this point.
    n = FreeFile()
    ' The -1 is passed as the record length argument of FileOpen.
    FileOpen(n, Dname, OpenMode.Binary, OpenAccess.Write, , -1)
    FilePut(n, KankyoSettei)
    FileClose(n)

    ' Once settings are saved, the automatic open menu item on maincad is hidden.
    maincad.AUTO開くToolStripMenuItem.Visible = False

    ' Closing the dialog is the last step, so every change to shared variables and to maincad has
    ' already been applied by the time it disappears.
    Me.Close()

  End Sub

End Class
