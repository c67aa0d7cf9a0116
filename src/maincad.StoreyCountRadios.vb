' Reconfigures the form whenever the storey count changes. It first clears the ground-bearing,
' footing and column-load inputs and hides the upper-storey weight groups. Then, for Radio平家建 or
' Radio２階建, it shows, hides, enables, retitles and repositions the storey-dependent controls, and
' writes a storey index into ma.mh.WKaidate and ma.mh.Kaidate. After that it refreshes the seismic
' labels for calculation methods 21 and 12; for method 12 it fills mh.JisinBairitu from
' mh.HayamiZeh and Text積雪厚. It ends by locking or unlocking the seismic and wind grade radios and
' calling the grade routine chosen either by the lock or by mh.WTaiSinTokyu and mh.WTaiHuTokyu.
' Layout comes from fixed Top values or from stacking groups with 10-pixel gaps, so panel heights
' follow from the groups that are shown.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs once for each storey radio whose Checked state changes, so a switch normally raises it
    ''' twice. sender is never consulted: the branch
    ''' is chosen from which radio is checked at the time, so every step must give the same result
    ''' when repeated. With Radio３階建 checked neither layout branch runs; only the shared resets and
    ''' the grade lock at the end apply.
    ''' </summary>
    Private Sub Radio階建_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio３階建.CheckedChanged, Radio２階建.CheckedChanged, Radio平家建.CheckedChanged
        ' Set on every run.
        ma.mh.GaiyoSetteiCHK = True
        ' These groups are re-enabled on every run, so if something else disabled them earlier,
        ' that does not survive a storey change.
        Me.Group耐震等級.Enabled = True : Me.Group耐風等級.Enabled = True : Me.Group特殊床倍率.Enabled = True
        Me.Button特殊床倍率読込.Enabled = True : Me.Button特殊床倍率保存.Enabled = True
        Me.Button特殊床倍率読込.ForeColor = Color.Black : Me.Button特殊床倍率保存.ForeColor = Color.Black
        ' Each nested CType turns 224 into a Byte and back into an Integer, so FromArgb receives
        ' (224, 224, 224), an opaque light grey. The same colour is given to both special floor
        ' ratio buttons.
        Me.Button特殊床倍率読込.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))


        Me.Button特殊床倍率保存.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        ' The attic-use checkbox is cleared and disabled for every storey count, and no branch
        ' below enables it again.
        Me.Check小屋裏利用.Enabled = False : Me.Check小屋裏利用.Checked = False


        ' CalcKaniMitukeMenseki runs before the storey branch, so any form state it reads still
        ' shows the previous storey layout, apart from the resets just above.
        Me.Panel制震太陽.Visible = True : Call CalcKaniMitukeMenseki()
        ' The Radio２階建 branch shows Groupバルコニー重量1 and the roof, outer-wall, inner-wall and floor
        ' groups numbered 2 again. Groupバルコニー重量2 and every group numbered 3 stay hidden for any
        ' storey count in this handler.
        Me.Groupバルコニー重量1.Visible = False : Me.Group屋根重量2.Visible = False
        Me.Group外壁重量2.Visible = False : Me.Group内壁重量2.Visible = False
        Me.Group床重量2.Visible = False : Me.Groupバルコニー重量2.Visible = False
        Me.Group屋根重量3.Visible = False : Me.Group外壁重量3.Visible = False
        Me.Group内壁重量3.Visible = False : Me.Group床重量3.Visible = False


        ' All ground-bearing inputs and results are wiped on every run. Values typed before a
        ' storey change are lost.
        Me.Text地耐力重量0.Text = "" : Me.Text地耐力重量1.Text = "" : Me.Text地耐力重量2.Text = ""
        Me.Text地耐力重量3.Text = "" : Me.Text地耐力床面1.Text = "" : Me.Text地耐力床面2.Text = ""
        Me.Text地耐力床面3.Text = "" : Me.Text地耐力平家.Text = "" : Me.Text地耐力その他.Text = ""
        Me.Text地耐力重量計.Text = ""
        Me.Text布地耐力平家均.Text = "" : Me.Text布地耐力平家重.Text = "" : Me.Text布地耐力平家長.Text = ""
        Me.Text布必要地耐力平家.Text = ""
        Me.Text布地耐力その他均.Text = "" : Me.Text布地耐力その他重.Text = "" : Me.Text布地耐力その他長.Text = ""
        Me.Text布必要地耐力その他.Text = ""
        ' The 平家 strip-footing fields are emptied but left enabled. The その他 ones are also
        ' disabled, and only the Radio２階建 branch re-enables them, and only when Check布基礎概算 is
        ' checked.
        Me.Text布地耐力その他均.Enabled = False : Me.Text布地耐力その他重.Enabled = False : Me.Text布地耐力その他長.Enabled = False
        Me.Text布必要地耐力その他.Enabled = False


        ' The storey-2 strip-footing pair is emptied and disabled for every storey count. The
        ' Radio２階建 branch re-enables it at its end but does not refill it.
        Me.Text布基礎２階長.Text = "" : Me.Text布基礎２階重.Text = ""
        Me.Text布基礎２階長.Enabled = False : Me.Text布基礎２階重.Enabled = False
        Me.Label柱負担床面積比.Text = ""
        ' Called on every run, before the storey branch and before the calculation-method blocks
        ' that may refill Label地震１階 and its siblings.
        Call ResetJisinResultsAndChiikiKeisu()


        ' Both calculation-method radios are enabled on every run, and nothing in this handler
        ' disables them.
        Me.Radio計算方法11.Enabled = True : Me.Radio計算方法12.Enabled = True
        ' Both column-load routines run before the branch touches any column-load control, so
        ' whatever they read is taken from the layout as the previous run left it.
        Call mh.柱負担検討() : Call mh.柱負担検討2()
        ' Single-storey layout. Storey-2 controls are hidden, disabled or emptied, and the groups
        ' below are moved up to close the gap.
        If Me.Radio平家建.Checked = True Then '平家建
            Me.Text屋根仕上２層.Visible = False : Me.Text小屋裏仕上２層.Visible = False
            Me.Text外壁仕上２層.Visible = False : Me.Text内壁仕上２層.Visible = False
            Me.Text住居床仕上２層.Visible = False : Me.Textバル仕上２層.Visible = False
            Me.Label394.Visible = False : Me.Label399.Visible = False
            Me.Label400.Visible = False


            ' The checked storey radio gets the (192, 255, 255) highlight and the other two go
            ' back to the system Control colour. The Radio２階建 branch does the same for its own
            ' radio.
            Me.Radio平家建.BackColor = Color.FromArgb(192, 255, 255)
            Me.Radio２階建.BackColor = Color.FromKnownColor(KnownColor.Control)
            Me.Radio３階建.BackColor = Color.FromKnownColor(KnownColor.Control)
            Me.Check小屋裏利用.Enabled = False : Me.Check小屋裏利用.Checked = False
            ' Only the storey-1 tool strip stays usable. The Radio２階建 branch enables strips 1 and
            ' 2, and neither branch enables strip 3.
            Me.ToolStrip１階.Enabled = True : Me.ToolStrip２階.Enabled = False : Me.ToolStrip３階.Enabled = False


            Me.Group柱負担入力２階.Enabled = False
            Me.Text建物最高高軒高.Visible = False
            Me.Label建物最高高軒高.Visible = False
            Me.Label建物計算高.Visible = False
            ' Hidden fields are also emptied, so no value typed for a taller building stays behind
            ' a hidden control.
            Me.Text建物最高高軒高.Text = "" : Me.Label建物計算高.Text = ""
            Me.Label柱負担２階建物h.Visible = False : Me.Label柱負担２階建物高.Visible = False


            Me.Label柱負担２階建物高.Text = ""


            Me.Label456.Visible = False : Me.Text柱負担２階壁量.Visible = False : Me.Label柱負担１階壁量2.Visible = False


            Me.Label柱負担２階Ai.Visible = False
            Me.Label一般元重量２階.Visible = False
            ' Label柱負担１階Ai is emptied but stays visible, while the storey-2 Ai label above is
            ' hidden.
            Me.Label柱負担１階Ai.Text = ""
            Me.Label柱負担１階壁量2.Visible = False
            Me.Label一般元重量平屋.Visible = False
            ' These three are disabled rather than hidden, and the Radio２階建 branch enables the
            ' same three.
            Me.Label592.Enabled = False : Me.Text柱負担２階dcl.Enabled = False : Me.Text柱負担２階dc.Enabled = False
            Me.Label751.Visible = False
            Me.Text詳細柱負担２階柱小径.Visible = False
            Me.Label詳細柱負担２階横架材間.Visible = False
            Me.Label詳細柱負担２階二次半径.Visible = False
            Me.Label詳細柱負担２階有効細.Visible = False
            Me.Label詳細柱負担２階柱小径比率.Visible = False
            Me.Label詳細確定柱２階.Visible = False
            Me.Combo詳細柱負担２階JAS.Visible = False
            Me.Combo詳細柱負担２階樹種等.Visible = False
            Me.Combo詳細柱負担２階等級等.Visible = False
            Me.Combo詳細柱負担２階断面寸法.Visible = False
            Me.Label760.Visible = False
            Me.Text柱負担２階柱小径.Visible = False
            Me.Label柱負担２階横架材間.Visible = False
            Me.Label柱負担２階有効細.Visible = False
            Me.Label柱負担２階二次半径.Visible = False
            Me.Label柱負担２階柱小径比率.Visible = False
            Me.Label確定柱２階.Visible = False
            Me.Combo柱負担２階JAS.Visible = False
            Me.Combo柱負担２階樹種等.Visible = False
            Me.Combo柱負担２階等級等.Visible = False
            Me.Combo柱負担２階断面寸法.Visible = False
            ' After hiding, each storey-2 column selection field is emptied. The Radio２階建 branch
            ' only shows them again and does not refill them itself.
            Me.Text詳細柱負担２階柱小径.Text = ""
            Me.Label詳細柱負担２階有効細.Text = ""
            Me.Label詳細柱負担２階横架材間.Text = ""
            Me.Label詳細柱負担２階二次半径.Text = ""
            Me.Label詳細柱負担２階柱小径比率.Text = ""
            Me.Combo詳細柱負担２階JAS.Text = ""
            Me.Combo詳細柱負担２階樹種等.Text = ""
            Me.Combo詳細柱負担２階等級等.Text = ""
            Me.Combo詳細柱負担２階断面寸法.Text = ""
            Me.Text柱負担２階柱小径.Text = ""
            Me.Label柱負担２階有効細.Text = ""
            Me.Label柱負担２階横架材間.Text = ""
            Me.Label柱負担２階二次半径.Text = ""
            Me.Label柱負担２階柱小径比率.Text = ""
            Me.Combo柱負担２階JAS.Text = ""
            Me.Combo柱負担２階樹種等.Text = ""
            Me.Combo柱負担２階等級等.Text = ""
            Me.Combo柱負担２階断面寸法.Text = ""
            ' These three group boxes are disabled here and enabled again in the Radio２階建 branch.
            Me.GroupBox78.Enabled = False
            Me.GroupBox82.Enabled = False
            Me.GroupBox86.Enabled = False
            ' Label457 and Label459 take their text from ma.ml.pfc() and ma.ml.pfd() here, and
            ' from pfk() and pfl() in the Radio２階建 branch, so their wording follows the storey
            ' count.
            Me.Label457.Text = ma.ml.pfc() : Me.Label459.Text = ma.ml.pfd()
            Me.Label464.Visible = False : Me.Label465.Visible = False : Me.Label513.Visible = False
            Me.Label520.Visible = False : Me.Label柱負担２階床.Visible = False : Me.Label柱負担１階壁.Visible = False
            Me.Label柱負担１階下屋根.Visible = False : Me.Label柱負担２階支荷重.Visible = False
            Me.Label柱負担柱２階床.Visible = False : Me.Label柱負担柱１階壁.Visible = False
            Me.Label柱負担柱２階支荷重.Visible = False : Me.Label468.Visible = False
            Me.GroupBox73.Visible = False
            ' Storey-2 load labels are emptied so no storey-2 load stays on screen for a
            ' single-storey building.
            Me.Label柱負担外壁荷重２階.Text = "" : Me.Label柱負担壁断熱荷重２階.Text = "" : Me.Label柱負担開口部荷重２階.Text = ""
            Me.Label柱負担内壁荷重２階.Text = ""
            Me.Label柱負担１径２階基準強度.Text = ""
            Me.Label530.Visible = False : Me.Label柱負担１径２階外周.Visible = False
            Me.Label柱負担１径２階内部.Visible = False : Me.Label柱負担１径１階下外周.Visible = False
            Me.Label柱負担１径１階下内部.Visible = False : Me.Label柱負担１径２階横架材簡.Visible = False
            Me.Label柱負担１径２階基準強度.Visible = False : Me.Label608.Visible = False
            Me.Label柱負担１径２階l5270.Visible = False : Me.Label柱負担１径２階l866.Visible = False
            Me.Label柱負担１径２階WdAe.Visible = False : Me.Label柱負担１径２階座屈.Visible = False
            Me.Label柱負担１径２階細長比.Visible = False : Me.Label352.Visible = False
            Me.Label柱負担３径２階外面積.Visible = False : Me.Label柱負担３径２階内面積.Visible = False
            ' GroupBox81 and GroupBox89 to GroupBox99 are hidden here; the Radio２階建 branch shows
            ' all of them.
            Me.GroupBox81.Visible = False
            Me.GroupBox89.Visible = False


            Me.GroupBox90.Visible = False
            Me.GroupBox91.Visible = False
            Me.GroupBox94.Visible = False
            Me.GroupBox98.Visible = False
            Me.GroupBox99.Visible = False


            ' The three pairs sit at 730, 875 and 1020, which are 145 pixels apart, and Group柱負担5
            ' ends at 1020 + 145 = 1165. The Radio２階建 branch uses 1165, 1310, 1455 and a height of
            ' 1600, the same pattern moved down by 435 pixels to make room for the storey-2 group
            ' boxes hidden above.
            Me.GroupBox100.Top = 730 : Me.GroupBox101.Top = 875 : Me.GroupBox102.Top = 1020
            Me.GroupBox104.Top = 730 : Me.GroupBox105.Top = 875 : Me.GroupBox106.Top = 1020
            Me.Group柱負担5.Height = 1165


            ' Both branches empty the storey-1 and storey-2 side lengths in the column-load and
            ' simplified-weight inputs, so side lengths never carry over a storey change.
            Me.Text柱負担２階短辺.Text = "" : Me.Text柱負担２階長辺.Text = "" : Me.Text柱負担１階短辺.Text = ""
            Me.Text柱負担１階長辺.Text = ""
            Me.Label819.Text = ma.ml.nyg()
            Me.Text簡易重量２階短辺.Text = "" : Me.Text簡易重量２階長辺.Text = "" : Me.Text簡易重量１階短辺.Text = ""
            Me.Text簡易重量１階長辺.Text = ""
            ' GroupBox109 and GroupBox107 are disabled along with the storey-2 height, floor-area
            ' and load values; the Radio２階建 branch enables both groups again.
            Me.GroupBox109.Enabled = False : Me.Text簡易重量２階階高.Text = "" : Me.Text簡易重量２階床面積.Text = ""
            Me.Text簡易重量２階短辺.Text = "" : Me.Text簡易重量２階長辺.Text = ""
            Me.GroupBox107.Enabled = False
            Me.Label簡易重量外壁荷重２階.Text = "" : Me.Label簡易重量壁断熱荷重２階.Text = ""
            Me.Label簡易重量開口部荷重２階.Text = "" : Me.Label簡易重量内壁荷重２階.Text = ""


            Me.Label463.Enabled = False
            ' The Control colour marks the floor-area ratio label as inactive; the Radio２階建 branch
            ' gives it the (192, 255, 255) highlight instead.
            Me.Label柱負担床面積比.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)


            Me.GroupBox126.Visible = False
            Me.Label763.Visible = False : Me.Label771.Visible = False : Me.Label717.Visible = False


            Me.Label651.Visible = False


            ' Storey-2 detailed column-load labels are disabled and painted in the Control colour.
            ' The Radio２階建 branch enables them and uses the Window colour, so the colour tracks
            ' the Enabled state.
            Me.Label詳細柱負担２階外壁重量.Enabled = False : Me.Label詳細柱負担２階外壁面積.Enabled = False
            Me.Label詳細柱負担２階外壁荷重.Enabled = False : Me.Label詳細柱負担２階内壁重量.Enabled = False
            Me.Label詳細柱負担２階内壁面積.Enabled = False : Me.Label詳細柱負担２階床重量.Enabled = False
            Me.Label詳細柱負担２階床面積.Enabled = False : Me.Label詳細柱負担２階床荷重.Enabled = False
            Me.Label詳細柱負担２階外壁荷重2.Enabled = False


            Me.Label詳細柱負担２階外壁重量.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Me.Label詳細柱負担２階外壁面積.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Me.Label詳細柱負担２階外壁荷重.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Me.Label詳細柱負担２階内壁重量.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Me.Label詳細柱負担２階内壁面積.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Me.Label詳細柱負担２階床重量.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Me.Label詳細柱負担２階床面積.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Me.Label詳細柱負担２階床荷重.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Me.Label詳細柱負担２階外壁荷重2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)


            Me.Label769.Visible = False


            ' The storey-2 内壁荷重 pair gets the same disable-and-Control treatment. The Radio２階建
            ' branch enables it whichever way ma.mh.建物重量選択Chk is set.
            Me.Label詳細柱負担２階内壁荷重.Enabled = False
            Me.Label詳細柱負担２階内壁荷重2.Enabled = False
            Me.Label詳細柱負担２階内壁荷重.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Me.Label詳細柱負担２階内壁荷重2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)


            Me.Label652.Visible = False


            ' The storey-2 支持荷重 pair is handled the same way, and the Radio２階建 branch enables it
            ' without any condition.
            Me.Label詳細柱負担２階支持荷重.Enabled = False
            Me.Label詳細柱負担２階支持荷重2.Enabled = False
            Me.Label詳細柱負担２階支持荷重.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Me.Label詳細柱負担２階支持荷重2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            ' When ma.mh.建物重量選択Chk is False, the storey-1 inner-wall weight and area labels are
            ' disabled and greyed, and Label762 gets nis(). When it is True, those labels and the
            ' storey-1 内壁荷重 pair are enabled in the Window colour, Label762 gets niq(), and
            ' Label722 and Label650 are shown. The False case leaves Label722, Label650 and the
            ' 内壁荷重 pair as they were.
            If ma.mh.建物重量選択Chk = False Then
                Me.Label詳細柱負担１階内壁重量.Enabled = False
                Me.Label詳細柱負担１階内壁面積.Enabled = False
                Me.Label詳細柱負担１階内壁重量.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
                Me.Label詳細柱負担１階内壁面積.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
                Me.Label762.Text = ma.ml.nis()
            Else
                Me.Label762.Text = ma.ml.niq()
                Me.Label詳細柱負担１階内壁重量.Enabled = True
                Me.Label詳細柱負担１階内壁面積.Enabled = True
                Me.Label詳細柱負担１階内壁荷重.Enabled = True
                Me.Label詳細柱負担１階内壁荷重2.Enabled = True
                Me.Label詳細柱負担１階内壁重量.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
                Me.Label詳細柱負担１階内壁面積.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
                Me.Label詳細柱負担１階内壁荷重.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
                Me.Label詳細柱負担１階内壁荷重2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
                Me.Label722.Visible = True : Me.Label650.Visible = True
            End If


            ' Label地壁係 and Label地震 for storeys 2 and 3 are hidden. The Radio２階建 branch shows the
            ' storey-2 pair, and neither branch shows the storey-3 pair.
            Me.Label地壁係２階.Visible = False : Me.Label地震２階.Visible = False : Me.Label地壁係３階.Visible = False : Me.Label地震３階.Visible = False


            ' Both shape sets are hidden: Rectangle30/31 with the 300-numbered lines, texts and
            ' labels, and Rectangle20/21 with the 200-numbered ones. The Radio２階建 branch shows
            ' only the 200 set.
            Me.Rectangle30.Visible = False : Me.Rectangle31.Visible = False
            Me.Line301.Visible = False : Me.Line302.Visible = False : Me.Line303.Visible = False : Me.Line304.Visible = False
            Me.Line305.Visible = False : Me.Line306.Visible = False : Me.Line307.Visible = False : Me.Line308.Visible = False
            Me.Line309.Visible = False : Me.Line310.Visible = False : Me.Line311.Visible = False : Me.Line312.Visible = False
            Me.Line313.Visible = False
            Me.Text301.Visible = False : Me.Text302.Visible = False : Me.Text303.Visible = False : Me.Text300.Visible = False
            Me.Label301.Visible = False : Me.Label302.Visible = False : Me.Label303.Visible = False


            Me.Rectangle20.Visible = False : Me.Rectangle21.Visible = False
            Me.Line201.Visible = False : Me.Line202.Visible = False : Me.Line203.Visible = False : Me.Line204.Visible = False
            Me.Line205.Visible = False : Me.Line206.Visible = False : Me.Line207.Visible = False : Me.Line208.Visible = False
            Me.Line209.Visible = False : Me.Line210.Visible = False : Me.Line211.Visible = False : Me.Line212.Visible = False
            Me.Line213.Visible = False
            Me.Text201.Visible = False : Me.Text202.Visible = False : Me.Text203.Visible = False : Me.Text200.Visible = False
            Me.Label201.Visible = False : Me.Label202.Visible = False : Me.Label203.Visible = False


            ' The simplified X and Y area labels for storeys 2 and 3 are hidden; the Radio２階建
            ' branch shows only the storey-2 ones.
            Me.Label簡易３階Ｘ.Visible = False : Me.Label簡易３階Ｘ面積.Visible = False
            Me.Label簡易２階Ｘ.Visible = False : Me.Label簡易２階Ｘ面積.Visible = False


            Me.Label簡易３階Ｙ.Visible = False : Me.Label簡易３階Ｙ面積.Visible = False
            Me.Label簡易２階Ｙ.Visible = False : Me.Label簡易２階Ｙ面積.Visible = False


            ' Bracing-area inputs for storeys 2 and 3 are hidden and emptied. The Radio２階建 branch
            ' shows the storey-2 pair and only hides the storey-3 pair without clearing it, so the
            ' storey-3 texts keep whatever they held.
            Me.Label筋かい面Ｘ３.Visible = False : Me.Text筋かい面Ｘ３.Visible = False
            Me.Label筋かい面Ｘ２.Visible = False : Me.Text筋かい面Ｘ２.Visible = False
            Me.Text筋かい面Ｘ３.Text = "" : Me.Text筋かい面Ｘ２.Text = ""


            Me.Label筋かい面Ｙ３.Visible = False : Me.Text筋かい面Ｙ３.Visible = False
            Me.Label筋かい面Ｙ２.Visible = False : Me.Text筋かい面Ｙ２.Visible = False
            Me.Text筋かい面Ｙ３.Text = "" : Me.Text筋かい面Ｙ２.Text = ""


            ' Both counters take 0 here and 1 in the Radio２階建 branch. With Radio３階建 checked, this
            ' handler leaves them unchanged, so they keep their earlier value.
            ma.mh.WKaidate = 0 : ma.mh.Kaidate = 0

            ' The storey-1 group captions come from pfe(), pff() and pfg(). The Radio２階建 branch
            ' moves those three captions to the storey-2 groups and gives the storey-1 groups
            ' pfm(), pfn() and pfo().
            Me.Group外壁重量1.Text = ma.ml.pfe() : Me.Group内壁重量1.Text = ma.ml.pff() : Me.Group床重量1.Text = ma.ml.pfg()


            ' The detailed weight panel is 1190 tall here, with the three foundation groups at
            ' 540, 750 and 895. The Radio２階建 branch uses 1930 with 1280, 1490 and 1635; each group
            ' is 740 pixels lower, matching 1930 − 1190 = 740, which leaves room for GroupBox120
            ' and Group２階床物置.
            Me.Panel詳細建物重量.Height = 1190 : Me.GroupBox120.Visible = False : Me.Group２階床物置.Visible = False
            Me.Groupベタ基礎.Top = 540
            Me.Group布基礎重量.Top = 750
            Me.Groupベタ基礎概算必要地耐力.Top = 895
            ' For one storey, only weight 0 and 1, floor area 1 and the 平家 field accept input. The
            ' fields for storeys 2 and 3 and the その他 field stay disabled.
            Me.Text地耐力重量0.Enabled = True : Me.Text地耐力重量1.Enabled = True


            Me.Text地耐力重量2.Enabled = False
            Me.Text地耐力重量3.Enabled = False
            Me.Text地耐力床面1.Enabled = True
            Me.Text地耐力床面2.Enabled = False : Me.Text地耐力床面3.Enabled = False
            Me.Text地耐力平家.Enabled = True
            Me.Text地耐力その他.Enabled = False


            ' The tooltip for Text地耐力重量1 depends on Check布基礎概算. ToolTip1 and ToolTip2 receive
            ' identical text throughout this handler, so a tooltip changed on one must also be
            ' changed on the other to keep them in step.
            If Check布基礎概算.Checked = True Then
                ToolTip1.SetToolTip(Me.Text地耐力重量1, ma.ml.oes()) : ToolTip2.SetToolTip(Me.Text地耐力重量1, ma.ml.oes())
            Else
                ToolTip1.SetToolTip(Me.Text地耐力重量1, ma.ml.ofb()) : ToolTip2.SetToolTip(Me.Text地耐力重量1, ma.ml.ofb())
            End If
            ' An empty string clears the tooltip on the storey-2, storey-3 and その他 inputs, which
            ' are disabled in this layout.
            ToolTip1.SetToolTip(Me.Text地耐力重量2, "") : ToolTip1.SetToolTip(Me.Text地耐力重量3, "")
            ToolTip2.SetToolTip(Me.Text地耐力重量2, "") : ToolTip2.SetToolTip(Me.Text地耐力重量3, "")
            ToolTip1.SetToolTip(Me.Text地耐力平家, ma.ml.pfh())
            ToolTip1.SetToolTip(Me.Text地耐力その他, "")
            ToolTip1.SetToolTip(Me.Text布地耐力平家均, ma.ml.oeo())
            ToolTip1.SetToolTip(Me.Text布地耐力その他均, "")
            ToolTip1.SetToolTip(Me.Text布地耐力平家重, ma.ml.oep())
            ToolTip1.SetToolTip(Me.Text布地耐力その他重, "")
            ToolTip1.SetToolTip(Me.Text布地耐力平家長, ma.ml.oeq())
            ToolTip1.SetToolTip(Me.Text布地耐力その他長, "")
            ToolTip1.SetToolTip(Me.Text布必要地耐力平家, ma.ml.oer())
            ToolTip1.SetToolTip(Me.Text布必要地耐力その他, "")


            ToolTip2.SetToolTip(Me.Text地耐力平家, ma.ml.pfh())
            ToolTip2.SetToolTip(Me.Text地耐力その他, "")
            ToolTip2.SetToolTip(Me.Text布地耐力平家均, ma.ml.oeo())
            ToolTip2.SetToolTip(Me.Text布地耐力その他均, "")
            ToolTip2.SetToolTip(Me.Text布地耐力平家重, ma.ml.oep())
            ToolTip2.SetToolTip(Me.Text布地耐力その他重, "")
            ToolTip2.SetToolTip(Me.Text布地耐力平家長, ma.ml.oeq())
            ToolTip2.SetToolTip(Me.Text布地耐力その他長, "")
            ToolTip2.SetToolTip(Me.Text布必要地耐力平家, ma.ml.oer())
            ToolTip2.SetToolTip(Me.Text布必要地耐力その他, "")


            ' Groupベタ基礎概算 is disabled in both branches when Check布基礎概算 is checked. No line in this
            ' handler enables it, so when the box is unchecked its Enabled state is left as it
            ' was.
            If Me.Check布基礎概算.Checked = True Then
                Me.Groupベタ基礎概算.Enabled = False
            End If


            ' Groups are stacked 10 pixels apart. For example, Group層せん断力1 at Top 20 with Height
            ' 300 gives a panel height of 330. With ma.mh.建物重量選択Chk True and heights of 200 and
            ' 100 for the next two groups, they land at 330 and 540, and the panel grows to 650,
            ' which is the last group's bottom plus 10.
            If ma.mh.建物重量選択Chk = False Then
                Me.Panel必要壁量.Height = Me.Group層せん断力1.Top + Me.Group層せん断力1.Height + 10
            Else
                Me.Group建物重量算出諸元.Top = Me.Group層せん断力1.Top + Me.Group層せん断力1.Height + 10
                Me.Group太陽光Ｐ面積係数.Top = Me.Group建物重量算出諸元.Top + Me.Group建物重量算出諸元.Height + 10
                Me.Panel必要壁量.Height = Me.Group層せん断力1.Top + Me.Group層せん断力1.Height + 10 + Me.Group建物重量算出諸元.Height + 10 + Me.Group太陽光Ｐ面積係数.Height + 10
            End If


            ' Only Group層せん断力1 stays visible. The Label地震 texts are cleared here only for method
            ' 11; for method 12, the quick-table block after the branch decides them.
            Me.Group層せん断力2.Visible = False : Me.Group層せん断力3.Visible = False
            If Me.Radio計算方法11.Checked = True Then
                Me.Label地震３階.Text = "" : Me.Label地震２階.Text = "" : Me.Label地震１階.Text = ""
            End If


            ' The storey height is mh.KankyoSettei(310) divided by 1000 and formatted with
            ' ma.ml.lmt(), so a stored 2900 becomes 2.9 before formatting. The Radio２階建 branch
            ' reads indices 311 and 312 instead.
            Me.Text地耐力階高１階.Text = Format(mh.KankyoSettei(310) / 1000, ma.ml.lmt())
            Me.Text地耐力階高２階.Text = ""
            Me.Text地耐力階高３階.Text = ""


            ' The storey-2 and storey-3 height inputs, emptied just above, are also disabled; the
            ' Radio２階建 branch enables only the storey-2 one.
            Me.Text地耐力階高２階.Enabled = False
            Me.Text地耐力階高３階.Enabled = False


            ' This replaces the Label819 text set from nyg() earlier in this branch, so the text
            ' from nyh() is the one shown.
            Me.Label819.Text = ma.ml.nyh()
            Me.Group簡２壁.Text = ma.ml.pfi()
            Me.Group簡２床.Text = ma.ml.nvj()


            ' With the storey-1 and balcony groups hidden, the remaining simplified groups are
            ' restacked under GroupBox85 with 10-pixel gaps.
            Me.Group簡２バ.Visible = False : Me.Group簡１屋根.Visible = False : Me.Group簡１壁.Visible = False
            Me.Group簡１床.Visible = False


            Me.Group簡Ｒ階屋根.Top = Me.GroupBox85.Top + Me.GroupBox85.Height + 10
            Me.Group簡２壁.Top = Me.Group簡Ｒ階屋根.Top + Me.Group簡Ｒ階屋根.Height + 10


            Me.Group簡２床.Top = Me.Group簡２壁.Top + Me.Group簡２壁.Height + 10
            ' Group簡ベタ基礎 gets the same Top as Group簡２床. The panel height follows the Group簡ベタ基礎
            ' chain and ends 15 pixels below Group概算必要地耐力, so Group簡２床's height does not affect
            ' it.
            Me.Group簡ベタ基礎.Top = Me.Group簡２壁.Top + Me.Group簡２壁.Height + 10
            Me.Group概算必要地耐力.Top = Me.Group簡ベタ基礎.Top + Me.Group簡ベタ基礎.Height + 10
            Me.Panel簡易建物重量.Height = Me.Group概算必要地耐力.Top + Me.Group概算必要地耐力.Height + 15


            Me.Label228.Visible = False : Me.Label151.Visible = False : Me.Label198.Visible = False
            ' The third-column floor-finish fields are hidden and emptied here. The Radio２階建
            ' branch shows Text床仕上重量13 and empties only 23 and 33, so 13 keeps its value.
            Me.Text床仕上重量13.Visible = False : Me.Text床仕上重量23.Visible = False : Me.Text床仕上重量33.Visible = False


            Me.Text床仕上重量13.Text = "" : Me.Text床仕上重量23.Text = "" : Me.Text床仕上重量33.Text = ""

            ' Text簡２床荷重 is filled only in this branch; the Radio２階建 branch leaves it as it is.
            Me.Text簡２床荷重.Text = ma.ml.pfj()
            Me.Text地耐力上屋平家無.Text = ""
            Me.Text地耐力上屋平家.Text = ""
            ' Group床重量1 is shown and then hidden again when Check布基礎概算 is checked. In the Radio２階建
            ' branch, Group床重量1 stays shown and Group床重量2 is the one hidden.
            Me.Group床重量1.Visible = True


            If Me.Check布基礎概算.Checked = True Then Me.Group床重量1.Visible = False


            ' Building-height inputs and their labels are emptied and hidden. The Radio２階建 branch
            ' shows them again without clearing them, so they reappear empty.
            Me.Text建物高h.Text = "" : Me.Text建物最高高.Text = "" : Me.Text建物軒高.Text = ""


            Me.Text建物高h.Visible = False : Me.Text建物最高高.Visible = False : Me.Text建物軒高.Visible = False
            Me.Label445.Visible = False : Me.Label324.Visible = False : Me.Label434.Visible = False
            Me.Label449.Visible = False : Me.Label450.Visible = False : Me.Label444.Visible = False
            Me.Label443.Visible = False : Me.Label442.Visible = False : Me.Label固有周期.Visible = False


        ElseIf Me.Radio２階建.Checked = True Then '２階建


            ' Two-storey layout. It shows, enables and highlights the storey-2 controls that the
            ' single-storey branch turns off, while storey-3 controls stay hidden or disabled.
            Me.Text屋根仕上２層.Visible = True : Me.Text小屋裏仕上２層.Visible = True
            Me.Text外壁仕上２層.Visible = True : Me.Text内壁仕上２層.Visible = True
            Me.Text住居床仕上２層.Visible = True : Me.Textバル仕上２層.Visible = True


            Me.Label394.Visible = True : Me.Label399.Visible = True : Me.Label400.Visible = True
            Me.Radio平家建.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Me.Radio２階建.BackColor = Color.FromArgb(192, 255, 255)
            Me.Radio３階建.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)


            Me.ToolStrip１階.Enabled = True : Me.ToolStrip２階.Enabled = True : Me.ToolStrip３階.Enabled = False


            Me.Group柱負担入力２階.Enabled = True
            Me.Text建物最高高軒高.Visible = True
            Me.Label建物最高高軒高.Visible = True
            Me.Label建物計算高.Visible = True
            Me.Label柱負担２階建物h.Visible = True
            Me.Label柱負担２階建物高.Visible = True
            Me.Label456.Visible = True : Me.Text柱負担２階壁量.Visible = True : Me.Label柱負担２階Ai.Visible = True


            Me.Label一般元重量２階.Visible = True : Me.Label柱負担１階壁量2.Visible = True
            Me.Label一般元重量平屋.Visible = True
            Me.Label592.Enabled = True : Me.Text柱負担２階dcl.Enabled = True : Me.Text柱負担２階dc.Enabled = True
            Me.Label751.Visible = True
            Me.Text詳細柱負担２階柱小径.Visible = True
            Me.Label詳細柱負担２階横架材間.Visible = True
            Me.Label詳細柱負担２階二次半径.Visible = True
            Me.Label詳細柱負担２階有効細.Visible = True
            Me.Label詳細柱負担２階柱小径比率.Visible = True
            Me.Label詳細確定柱２階.Visible = True
            Me.Combo詳細柱負担２階JAS.Visible = True
            Me.Combo詳細柱負担２階樹種等.Visible = True
            Me.Combo詳細柱負担２階等級等.Visible = True
            Me.Combo詳細柱負担２階断面寸法.Visible = True
            Me.Label760.Visible = True
            Me.Text柱負担２階柱小径.Visible = True
            Me.Label柱負担２階横架材間.Visible = True
            Me.Label柱負担２階有効細.Visible = True
            Me.Label柱負担２階二次半径.Visible = True
            Me.Label柱負担２階柱小径比率.Visible = True
            Me.Label確定柱２階.Visible = True
            Me.Combo柱負担２階JAS.Visible = True
            Me.Combo柱負担２階樹種等.Visible = True
            Me.Combo柱負担２階等級等.Visible = True
            Me.Combo柱負担２階断面寸法.Visible = True
            Me.GroupBox78.Enabled = True
            Me.GroupBox82.Enabled = True : Me.GroupBox86.Enabled = True
            Me.Label457.Text = ma.ml.pfk()
            Me.Label459.Text = ma.ml.pfl()
            Me.Label464.Visible = True : Me.Label465.Visible = True : Me.Label513.Visible = True
            Me.Label520.Visible = True : Me.Label柱負担２階床.Visible = True : Me.Label柱負担１階壁.Visible = True


            Me.Label柱負担１階下屋根.Visible = True : Me.Label柱負担２階支荷重.Visible = True
            Me.Label柱負担柱２階床.Visible = True : Me.Label柱負担柱１階壁.Visible = True
            Me.Label柱負担柱２階支荷重.Visible = True : Me.Label468.Visible = True
            Me.GroupBox73.Visible = True
            ' The storey-2 基準強度 label is emptied before the labels below are shown.
            Me.Label柱負担１径２階基準強度.Text = ""


            Me.Label530.Visible = True : Me.Label柱負担１径２階外周.Visible = True
            Me.Label柱負担１径２階内部.Visible = True : Me.Label柱負担１径１階下外周.Visible = True
            Me.Label柱負担１径１階下内部.Visible = True : Me.Label柱負担１径２階横架材簡.Visible = True
            Me.Label柱負担１径２階基準強度.Visible = True
            Me.Label608.Visible = True : Me.Label柱負担１径２階l5270.Visible = True
            Me.Label柱負担１径２階l866.Visible = True : Me.Label柱負担１径２階WdAe.Visible = True


            Me.Label柱負担１径２階座屈.Visible = True : Me.Label柱負担１径２階細長比.Visible = True
            Me.Label352.Visible = True : Me.Label柱負担３径２階外面積.Visible = True
            Me.Label柱負担３径２階内面積.Visible = True
            Me.GroupBox81.Visible = True


            Me.GroupBox89.Visible = True : Me.GroupBox90.Visible = True : Me.GroupBox91.Visible = True
            Me.GroupBox94.Visible = True : Me.GroupBox98.Visible = True : Me.GroupBox99.Visible = True


            Me.GroupBox100.Top = 1165 : Me.GroupBox101.Top = 1310 : Me.GroupBox102.Top = 1455
            Me.GroupBox104.Top = 1165 : Me.GroupBox105.Top = 1310 : Me.GroupBox106.Top = 1455
            Me.Group柱負担5.Height = 1600


            Me.Text柱負担２階短辺.Text = "" : Me.Text柱負担２階長辺.Text = "" : Me.Text柱負担１階短辺.Text = ""


            Me.Text柱負担１階長辺.Text = ""
            Me.Text簡易重量２階短辺.Text = "" : Me.Text簡易重量２階長辺.Text = "" : Me.Text簡易重量１階短辺.Text = ""
            Me.Text簡易重量１階長辺.Text = ""
            Me.GroupBox109.Enabled = True : Me.GroupBox107.Enabled = True
            Me.Label463.Enabled = True
            Me.Label柱負担床面積比.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))


            Me.GroupBox126.Visible = True
            ' Label769 and Label652 are shown here without any condition, so the ma.mh.建物重量選択Chk
            ' test below cannot leave them hidden.
            Me.Label763.Visible = True : Me.Label769.Visible = True : Me.Label771.Visible = True : Me.Label717.Visible = True


            Me.Label651.Visible = True : Me.Label652.Visible = True


            ' Storey-2 detailed labels are enabled in the Window colour, the opposite of the
            ' single-storey branch. The inner-wall weight and area labels are left to the
            ' ma.mh.建物重量選択Chk test below.
            Me.Label詳細柱負担２階外壁重量.Enabled = True : Me.Label詳細柱負担２階外壁面積.Enabled = True
            Me.Label詳細柱負担２階外壁荷重.Enabled = True
            Me.Label詳細柱負担２階床重量.Enabled = True : Me.Label詳細柱負担２階床面積.Enabled = True
            Me.Label詳細柱負担２階床荷重.Enabled = True : Me.Label詳細柱負担２階支持荷重.Enabled = True
            Me.Label詳細柱負担２階支持荷重2.Enabled = True : Me.Label詳細柱負担２階外壁荷重2.Enabled = True
            Me.Label詳細柱負担２階外壁重量.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)


            Me.Label詳細柱負担２階外壁面積.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Me.Label詳細柱負担２階外壁荷重.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Me.Label詳細柱負担２階床重量.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Me.Label詳細柱負担２階床面積.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)

            Me.Label詳細柱負担２階床荷重.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Me.Label詳細柱負担２階支持荷重.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Me.Label詳細柱負担２階支持荷重2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Me.Label詳細柱負担２階外壁荷重2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)


            ' When False, the inner-wall weight and area labels for both storeys are disabled and
            ' greyed, yet the storey-2 内壁荷重 pair is enabled, and Label762 and Label763 get nis()
            ' and nit(). When True, all of them are enabled in the Window colour with niq() and
            ' nir(). The False case does not touch the storey-1 内壁荷重 pair.
            If ma.mh.建物重量選択Chk = False Then
                Me.Label762.Text = ma.ml.nis() : Me.Label763.Text = ma.ml.nit()


                Me.Label詳細柱負担２階内壁重量.Enabled = False : Me.Label詳細柱負担２階内壁面積.Enabled = False
                Me.Label詳細柱負担１階内壁重量.Enabled = False : Me.Label詳細柱負担１階内壁面積.Enabled = False
                Me.Label詳細柱負担２階内壁重量.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
                Me.Label詳細柱負担２階内壁面積.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
                Me.Label詳細柱負担１階内壁重量.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
                Me.Label詳細柱負担１階内壁面積.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)


                Me.Label詳細柱負担２階内壁荷重.Enabled = True : Me.Label詳細柱負担２階内壁荷重2.Enabled = True
                Me.Label詳細柱負担２階内壁荷重.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
                Me.Label詳細柱負担２階内壁荷重2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
            Else
                Me.Label762.Text = ma.ml.niq() : Me.Label763.Text = ma.ml.nir()
                Me.Label詳細柱負担２階内壁重量.Enabled = True : Me.Label詳細柱負担２階内壁面積.Enabled = True
                Me.Label詳細柱負担２階内壁荷重.Enabled = True : Me.Label詳細柱負担２階内壁荷重2.Enabled = True
                Me.Label詳細柱負担１階内壁重量.Enabled = True : Me.Label詳細柱負担１階内壁面積.Enabled = True
                Me.Label詳細柱負担１階内壁荷重.Enabled = True : Me.Label詳細柱負担１階内壁荷重2.Enabled = True
                Me.Label詳細柱負担２階内壁重量.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
                Me.Label詳細柱負担２階内壁面積.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
                Me.Label詳細柱負担２階内壁荷重.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
                Me.Label詳細柱負担２階内壁荷重2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
                Me.Label詳細柱負担１階内壁重量.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
                Me.Label詳細柱負担１階内壁面積.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
                Me.Label詳細柱負担１階内壁荷重.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
                Me.Label詳細柱負担１階内壁荷重2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
                Me.Label722.Visible = True : Me.Label650.Visible = True : Me.Label769.Visible = True : Me.Label652.Visible = True
            End If


            Me.Label地壁係２階.Visible = True : Me.Label地震２階.Visible = True : Me.Label地壁係３階.Visible = False : Me.Label地震３階.Visible = False


            ' The 300-numbered shapes stay hidden and the 200-numbered shapes are shown for two
            ' storeys.
            Me.Rectangle30.Visible = False : Me.Rectangle31.Visible = False
            Me.Line301.Visible = False : Me.Line302.Visible = False : Me.Line303.Visible = False : Me.Line304.Visible = False
            Me.Line305.Visible = False : Me.Line306.Visible = False : Me.Line307.Visible = False : Me.Line308.Visible = False
            Me.Line309.Visible = False : Me.Line310.Visible = False : Me.Line311.Visible = False : Me.Line312.Visible = False
            Me.Line313.Visible = False
            Me.Text301.Visible = False : Me.Text302.Visible = False : Me.Text303.Visible = False : Me.Text300.Visible = False
            Me.Label301.Visible = False : Me.Label302.Visible = False : Me.Label303.Visible = False


            Me.Rectangle20.Visible = True : Me.Rectangle21.Visible = True
            Me.Line201.Visible = True : Me.Line202.Visible = True : Me.Line203.Visible = True : Me.Line204.Visible = True
            Me.Line205.Visible = True : Me.Line206.Visible = True : Me.Line207.Visible = True : Me.Line208.Visible = True
            Me.Line209.Visible = True : Me.Line210.Visible = True : Me.Line211.Visible = True : Me.Line212.Visible = True
            Me.Line213.Visible = True
            Me.Text201.Visible = True : Me.Text202.Visible = True : Me.Text203.Visible = True : Me.Text200.Visible = True
            Me.Label201.Visible = True : Me.Label202.Visible = True : Me.Label203.Visible = True


            Me.Label簡易３階Ｘ.Visible = False : Me.Label簡易３階Ｘ面積.Visible = False


            Me.Label簡易２階Ｘ.Visible = True : Me.Label簡易２階Ｘ面積.Visible = True


            Me.Label簡易３階Ｙ.Visible = False : Me.Label簡易３階Ｙ面積.Visible = False


            Me.Label簡易２階Ｙ.Visible = True : Me.Label簡易２階Ｙ面積.Visible = True


            ' Only the storey-2 bracing-area pair is shown. The storey-3 pair is hidden but keeps
            ' its text.
            Me.Label筋かい面Ｘ３.Visible = False : Me.Text筋かい面Ｘ３.Visible = False
            Me.Label筋かい面Ｘ２.Visible = True : Me.Text筋かい面Ｘ２.Visible = True


            Me.Label筋かい面Ｙ３.Visible = False : Me.Text筋かい面Ｙ３.Visible = False
            Me.Label筋かい面Ｙ２.Visible = True : Me.Text筋かい面Ｙ２.Visible = True


            ' The storey index is 1 for two storeys; the single-storey branch writes 0.
            ma.mh.WKaidate = 1 : ma.mh.Kaidate = 1


            ' All storey-1 and storey-2 weight groups except Groupバルコニー重量2 are shown, and their
            ' captions swap with the single-storey layout.
            Me.Group床重量1.Visible = True
            Me.Groupバルコニー重量1.Visible = True : Me.Group屋根重量2.Visible = True
            Me.Group外壁重量2.Visible = True : Me.Group内壁重量2.Visible = True
            Me.Group床重量2.Visible = True
            Me.Group外壁重量1.Text = ma.ml.pfm() : Me.Group内壁重量1.Text = ma.ml.pfn()


            Me.Group床重量1.Text = ma.ml.pfo()


            Me.Groupバルコニー重量1.Text = ma.ml.pfp()
            Me.Group屋根重量2.Text = ma.ml.pfq() : Me.Group外壁重量2.Text = ma.ml.pfe() : Me.Group内壁重量2.Text = ma.ml.pff()
            Me.Group床重量2.Text = ma.ml.pfg()
            Me.Panel詳細建物重量.Height = 1930 : Me.GroupBox120.Visible = True : Me.Group２階床物置.Visible = True
            Me.Groupベタ基礎.Top = 1280
            Me.Group布基礎重量.Top = 1490
            Me.Groupベタ基礎概算必要地耐力.Top = 1635


            ' Every ground-bearing input except those for storey 3 is enabled, including the その他
            ' field and the storey-2 strip-footing pair that were disabled at the top.
            Me.Text地耐力重量0.Enabled = True : Me.Text地耐力重量1.Enabled = True
            Me.Text地耐力重量2.Enabled = True


            Me.Text地耐力重量3.Enabled = False
            Me.Text地耐力床面1.Enabled = True
            Me.Text地耐力床面2.Enabled = True : Me.Text地耐力床面3.Enabled = False
            Me.Text地耐力平家.Enabled = True : Me.Text地耐力その他.Enabled = True : Me.Text布基礎２階長.Enabled = True
            Me.Text布基礎２階重.Enabled = True


            If Check布基礎概算.Checked = True Then
                ToolTip1.SetToolTip(Me.Text地耐力重量1, ma.ml.oex()) : ToolTip2.SetToolTip(Me.Text地耐力重量1, ma.ml.oex())
            Else
                ToolTip1.SetToolTip(Me.Text地耐力重量1, ma.ml.ofc()) : ToolTip2.SetToolTip(Me.Text地耐力重量1, ma.ml.ofc())
            End If


            ' The storey-2 and その他 inputs get tooltips from pfr(), pfs() and oet() to oew(), and
            ' the storey-3 tooltip is cleared.
            ToolTip1.SetToolTip(Me.Text地耐力重量2, ma.ml.pfr())
            ToolTip1.SetToolTip(Me.Text地耐力重量3, "") : ToolTip1.SetToolTip(Me.Text地耐力平家, ma.ml.pfh())


            ToolTip1.SetToolTip(Me.Text地耐力その他, ma.ml.pfs())
            ToolTip1.SetToolTip(Me.Text布地耐力平家均, ma.ml.oeo())


            ToolTip1.SetToolTip(Me.Text布地耐力その他均, ma.ml.oet())


            ToolTip1.SetToolTip(Me.Text布地耐力平家重, ma.ml.oep())


            ToolTip1.SetToolTip(Me.Text布地耐力その他重, ma.ml.oeu())


            ToolTip1.SetToolTip(Me.Text布地耐力平家長, ma.ml.oeq())


            ToolTip1.SetToolTip(Me.Text布地耐力その他長, ma.ml.oev())


            ToolTip1.SetToolTip(Me.Text布必要地耐力平家, ma.ml.oer())


            ToolTip1.SetToolTip(Me.Text布必要地耐力その他, ma.ml.oew())
            ToolTip2.SetToolTip(Me.Text地耐力重量2, ma.ml.pfr())
            ToolTip2.SetToolTip(Me.Text地耐力重量3, "") : ToolTip2.SetToolTip(Me.Text地耐力平家, ma.ml.pfh())
            ToolTip2.SetToolTip(Me.Text地耐力その他, ma.ml.pfs()) : ToolTip2.SetToolTip(Me.Text布地耐力平家均, ma.ml.oeo())
            ToolTip2.SetToolTip(Me.Text布地耐力その他均, ma.ml.oet()) : ToolTip2.SetToolTip(Me.Text布地耐力平家重, ma.ml.oep())


            ToolTip2.SetToolTip(Me.Text布地耐力その他重, ma.ml.oeu())
            ToolTip2.SetToolTip(Me.Text布地耐力平家長, ma.ml.oeq())
            ToolTip2.SetToolTip(Me.Text布地耐力その他長, ma.ml.oev())
            ToolTip2.SetToolTip(Me.Text布必要地耐力平家, ma.ml.oer())
            ToolTip2.SetToolTip(Me.Text布必要地耐力その他, ma.ml.oew())
            ' With Check布基礎概算 checked, the その他 footing inputs disabled at the top of this handler
            ' become usable; when it is unchecked, they stay disabled.
            If Me.Check布基礎概算.Checked = True Then
                Me.Text布地耐力その他均.Enabled = True : Me.Text布地耐力その他重.Enabled = True : Me.Text布地耐力その他長.Enabled = True : Me.Text布必要地耐力その他.Enabled = True
                Me.Groupベタ基礎概算.Enabled = False
            End If


            ' Group層せん断力2 is placed 10 pixels under group 1 before any heights are summed, so in
            ' the True case Group建物重量算出諸元 stacks below it. The panel height adds group 2's height
            ' and its gap to the single-storey sum.
            Me.Group層せん断力2.Top = Me.Group層せん断力1.Top + Me.Group層せん断力1.Height + 10
            If ma.mh.建物重量選択Chk = False Then
                Me.Panel必要壁量.Height = Me.Group層せん断力1.Top + Me.Group層せん断力1.Height + 10 + Me.Group層せん断力2.Height + 10


            Else
                Me.Group建物重量算出諸元.Top = Me.Group層せん断力2.Top + Me.Group層せん断力2.Height + 10
                Me.Group太陽光Ｐ面積係数.Top = Me.Group建物重量算出諸元.Top + Me.Group建物重量算出諸元.Height + 10
                Me.Panel必要壁量.Height = Me.Group層せん断力1.Top + Me.Group層せん断力1.Height + 10 + Me.Group層せん断力2.Height + 10 + Me.Group建物重量算出諸元.Height + 10 + Me.Group太陽光Ｐ面積係数.Height + 10
            End If


            ' Only Group層せん断力3 stays hidden. The simplified wall and floor captions switch to
            ' pft() and nvk(), and the storey-1 simplified groups and balcony group are shown.
            Me.Group層せん断力2.Visible = True : Me.Group層せん断力3.Visible = False
            Me.Group簡２壁.Text = ma.ml.pft() : Me.Group簡２床.Text = ma.ml.nvk()
            Me.Group簡２バ.Visible = True : Me.Group簡１屋根.Visible = True
            Me.Group簡１壁.Visible = True : Me.Group簡１床.Visible = True


            ' This uses the same stacking as the single-storey branch with the storey-1 groups
            ' inserted. Group簡１屋根 follows Group簡２床, Group簡１壁 follows the roof, and Group簡１床 and
            ' Group簡ベタ基礎 both start 10 pixels below Group簡１壁.
            Me.Group簡Ｒ階屋根.Top = Me.GroupBox85.Top + Me.GroupBox85.Height + 10
            Me.Group簡２壁.Top = Me.Group簡Ｒ階屋根.Top + Me.Group簡Ｒ階屋根.Height + 10


            Me.Group簡２床.Top = Me.Group簡２壁.Top + Me.Group簡２壁.Height + 10
            Me.Group簡２バ.Top = Me.Group簡２壁.Top + Me.Group簡２壁.Height + 10
            Me.Group簡１屋根.Top = Me.Group簡２床.Top + Me.Group簡２床.Height + 10
            Me.Group簡１壁.Top = Me.Group簡１屋根.Top + Me.Group簡１屋根.Height + 10


            Me.Group簡１床.Top = Me.Group簡１壁.Top + Me.Group簡１壁.Height + 10


            Me.Group簡ベタ基礎.Top = Me.Group簡１壁.Top + Me.Group簡１壁.Height + 10


            Me.Group概算必要地耐力.Top = Me.Group簡ベタ基礎.Top + Me.Group簡ベタ基礎.Height + 10
            Me.Panel簡易建物重量.Height = Me.Group概算必要地耐力.Top + Me.Group概算必要地耐力.Height + 15


            ' The seismic labels are cleared here only for method 11, as in the single-storey
            ' branch.
            If Me.Radio計算方法11.Checked = True Then
                Me.Label地震３階.Text = "" : Me.Label地震２階.Text = "" : Me.Label地震１階.Text = ""
            End If


            ' Two storeys read stored heights 311 and 312, each divided by 1000 like index 310 for
            ' one storey.
            Me.Text地耐力階高１階.Text = Format(mh.KankyoSettei(311) / 1000, ma.ml.lmt())

            Me.Text地耐力階高２階.Text = Format(mh.KankyoSettei(312) / 1000, ma.ml.lmt())


            Me.Text地耐力階高３階.Text = ""


            Me.Text地耐力階高２階.Enabled = True : Me.Text地耐力階高３階.Enabled = False


            Me.Label228.Visible = True : Me.Label151.Visible = False : Me.Label198.Visible = False


            Me.Text床仕上重量13.Visible = True : Me.Text床仕上重量23.Visible = False : Me.Text床仕上重量33.Visible = False


            Me.Text床仕上重量23.Text = "" : Me.Text床仕上重量33.Text = ""
            ' The two その他 fields are emptied only in this branch; the 平家 pair is emptied in both.
            Me.Text地耐力上屋平家無.Text = ""
            Me.Text地耐力上屋その他無.Text = ""
            Me.Text地耐力上屋平家.Text = ""
            Me.Text地耐力上屋その他.Text = ""
            If Me.Check布基礎概算.Checked = True Then
                Me.Group床重量2.Visible = False
            End If
            ' The building-height inputs and their labels are shown again, still empty from the
            ' single-storey branch if that ran before.
            Me.Text建物高h.Visible = True : Me.Text建物最高高.Visible = True : Me.Text建物軒高.Visible = True
            Me.Label445.Visible = True : Me.Label324.Visible = True : Me.Label434.Visible = True
            Me.Label449.Visible = True : Me.Label450.Visible = True : Me.Label444.Visible = True
            Me.Label443.Visible = True : Me.Label442.Visible = True : Me.Label固有周期.Visible = True
        End If


        ''''''''''柱負担'''''''''''
        If Me.Radio計算方法21.Checked = True Then
            ' UpdateJisinLabelsFromHayamiHyo runs here for calculation method 21. For method 12 it runs only from the
            ' quick-table block below.
            Call UpdateJisinLabelsFromHayamiHyo()
        End If


        ' For method 12: if mh.HayamiHyoChk is False, the twelve Label早見表要素 labels are hidden and
        ' the storey seismic labels are cleared. If it is True and Val(Text内訳Af1.Text) is above 0,
        ' the labels are shown and the coefficients recomputed. Otherwise, including an empty or
        ' non-numeric Af1, which Val reads as 0, the labels keep their previous visibility and
        ' text.
        If Me.Radio計算方法12.Checked = True Then
            If mh.HayamiHyoChk = False Then
                Me.Label早見表要素.Visible = False : Me.Label早見表要素2.Visible = False
                Me.Label早見表要素3.Visible = False : Me.Label早見表要素4.Visible = False
                Me.Label早見表要素5.Visible = False : Me.Label早見表要素6.Visible = False
                Me.Label早見表要素7.Visible = False : Me.Label早見表要素8.Visible = False
                Me.Label早見表要素9.Visible = False : Me.Label早見表要素10.Visible = False
                Me.Label早見表要素11.Visible = False : Me.Label早見表要素12.Visible = False


                Me.Label地震１階.Text = ""
                Me.Label地震２階.Text = ""
                Me.Label地震３階.Text = ""


            ElseIf Val(Text内訳Af1.Text) > 0 Then


                Me.Label早見表要素.Visible = True : Me.Label早見表要素2.Visible = True
                Me.Label早見表要素3.Visible = True : Me.Label早見表要素4.Visible = True
                Me.Label早見表要素5.Visible = True : Me.Label早見表要素6.Visible = True
                Me.Label早見表要素7.Visible = True : Me.Label早見表要素8.Visible = True
                Me.Label早見表要素9.Visible = True : Me.Label早見表要素10.Visible = True
                Me.Label早見表要素11.Visible = True : Me.Label早見表要素12.Visible = True
                ' Row 0, columns 0, 3 and 4, are copied from mh.HayamiZeh(2) to (4) through Val,
                ' so a non-numeric entry becomes 0. Columns 1 and 2 are not written here.
                mh.JisinBairitu(0, 0) = Val(mh.HayamiZeh(2)) : mh.JisinBairitu(0, 3) = Val(mh.HayamiZeh(3)) : mh.JisinBairitu(0, 4) = Val(mh.HayamiZeh(4))
                ' Row 1 interpolates linearly on Text積雪厚: at a depth of 1 the value is
                ' HayamiZeh(5), and each extra unit adds HayamiZeh(8) − HayamiZeh(5). Fix(x + 0.9)
                ' rounds a positive x up unless its fraction is below 0.1. With 20 and 30, a depth
                ' of 1.5 gives x = 25 and Fix(25.9) = 25, while 1.55 gives x = 25.5 and Fix(26.4)
                ' = 26. An empty depth reads as 0, giving 10.
                mh.JisinBairitu(1, 0) = Fix(Val(mh.HayamiZeh(5)) + (Val(mh.HayamiZeh(8)) - Val(mh.HayamiZeh(5))) * (Val(Text積雪厚.Text) - 1) + 0.9)
                mh.JisinBairitu(1, 3) = Fix(Val(mh.HayamiZeh(6)) + (Val(mh.HayamiZeh(9)) - Val(mh.HayamiZeh(6))) * (Val(Text積雪厚.Text) - 1) + 0.9)
                mh.JisinBairitu(1, 4) = Fix(Val(mh.HayamiZeh(7)) + (Val(mh.HayamiZeh(10)) - Val(mh.HayamiZeh(7))) * (Val(Text積雪厚.Text) - 1) + 0.9)
                ' Called only after both rows are filled, so anything UpdateJisinLabelsFromHayamiHyo reads from JisinBairitu
                ' is current.
                Call UpdateJisinLabelsFromHayamiHyo()
            End If
        End If


        ' Three storeys force seismic and wind grade 1, lock the radios, and run the grade-1
        ' routines SetTaiSinTokyu1 and SetTaiHuTokyu1. Setting Checked raises CheckedChanged on any grade radio whose
        ' state changes.
        If Me.Radio３階建.Checked = True Then
            Me.Radio耐震等級１.Checked = True : Me.Radio耐風等級１.Checked = True
            ' All grade radios are disabled after grade 1 is checked, so no other grade can be
            ' picked while three storeys are selected.
            Me.Radio耐震等級１.Enabled = False : Me.Radio耐震等級２.Enabled = False : Me.Radio耐震等級３.Enabled = False
            Me.Radio耐風等級１.Enabled = False : Me.Radio耐風等級２.Enabled = False
            ' These are called directly, so they run even when grade 1 was already checked and no
            ' CheckedChanged was raised.
            Call SetTaiSinTokyu1() : Call SetTaiHuTokyu1()
            ' While the radios are locked they all get the Control colour, with no highlight on
            ' the checked grade 1.
            Me.Radio耐震等級１.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Me.Radio耐震等級２.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)


            Me.Radio耐震等級３.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Me.Radio耐風等級１.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Me.Radio耐風等級２.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Else
            ' The radios are re-enabled, and the checked one in each group gets the highlight.
            ' Unchecked radios keep their current BackColor, which after a three-storey run is
            ' already Control.
            Me.Radio耐震等級１.Enabled = True : Me.Radio耐震等級２.Enabled = True : Me.Radio耐震等級３.Enabled = True
            Me.Radio耐風等級１.Enabled = True : Me.Radio耐風等級２.Enabled = True
            If Me.Radio耐震等級１.Checked = True Then Me.Radio耐震等級１.BackColor = Color.FromArgb(192, 255, 255)
            If Me.Radio耐震等級２.Checked = True Then Me.Radio耐震等級２.BackColor = Color.FromArgb(192, 255, 255)
            If Me.Radio耐震等級３.Checked = True Then Me.Radio耐震等級３.BackColor = Color.FromArgb(192, 255, 255)
            If Me.Radio耐風等級１.Checked = True Then Me.Radio耐風等級１.BackColor = Color.FromArgb(192, 255, 255)
            If Me.Radio耐風等級２.Checked = True Then Me.Radio耐風等級２.BackColor = Color.FromArgb(192, 255, 255)
            ' The grade routines are chosen from mh.WTaiSinTokyu (1 to 3) and mh.WTaiHuTokyu (1 or
            ' 2), not from the radios. Any other value calls no routine.
            If mh.WTaiSinTokyu = 1 Then
                Call SetTaiSinTokyu1()
            ElseIf mh.WTaiSinTokyu = 2 Then
                Call SetTaiSinTokyu2()
            ElseIf mh.WTaiSinTokyu = 3 Then
                Call SetTaiSinTokyu3()
            End If
            If mh.WTaiHuTokyu = 1 Then
                Call SetTaiHuTokyu1()
            ElseIf mh.WTaiHuTokyu = 2 Then
                Call SetTaiHuTokyu2()
            End If
        End If
    End Sub


End Class
