' Resets the building-weight screen on maincad so a new weight and ground-bearing calculation can
' start from scratch. It empties every measured or computed field and refills the unit-weight,
' opening-ratio and live-load inputs from the ChitairyokuKankyo defaults, formatted with kfa. Some
' inputs of the simplified (簡) method take their text from the mwr, mws and ml helpers instead.
' Floor heights come from KankyoSettei according to Kaidate, and checkboxes and radio buttons go
' back to fixed choices. It reads only module-level settings and writes only to maincad, so those
' settings must be loaded before it runs.
Imports KabeChk6
Namespace Global.ma
Partial Module mh


    ''' <summary>
    ''' Blocks suffixed 1 and 2 receive only opening ratios, floor live load and roof live load as
    ''' defaults; block 3 also receives the finish unit weights. Every other field in these blocks
    ''' is emptied.
    ''' </summary>
    Sub 建物重量デフォルト値２()


        ' Side lengths and seismic weights for both levels are blanked first, before the
        ' per-category blocks.
        maincad.Text詳細建物短辺長1.Text = ""
        maincad.Text詳細建物長辺長1.Text = ""
        maincad.Text詳細建物短辺長2.Text = ""
        maincad.Text詳細建物長辺長2.Text = ""
        maincad.Text屋根地震時重量1.Text = ""
        maincad.Text床地震時重量1.Text = ""
        maincad.Textバル地震時重量1.Text = ""
        maincad.Text屋根地震時重量2.Text = ""
        maincad.Text床地震時重量2.Text = ""
        maincad.Textバル地震時重量2.Text = ""

        maincad.Text屋根面積1.Text = ""
        maincad.Text屋根面積01.Text = ""
        maincad.Label屋根重量1.Text = ""
        maincad.Text屋根重量1.Text = ""
        maincad.Text屋根採用重量1.Text = ""
        maincad.Text屋根単位重量11.Text = ""
        maincad.Text屋根床面積1.Text = ""
        maincad.Text小屋裏面積11.Text = ""
        maincad.Text小屋裏面積1.Text = ""
        maincad.Text小屋裏重量1.Text = ""
        maincad.Text外壁長1.Text = ""
        ' The opening-area-ratio option is switched on and paired with the default ratio from
        ' ChitairyokuKankyo(49). Blocks 2 and 3 repeat the same pairing, so all three blocks start
        ' from one shared ratio.
        maincad.Check外壁開口面積率1.Checked = True

        maincad.Text外壁開口率1.Text = Format(ChitairyokuKankyo(49), kfa)
        maincad.Text外壁開口面積1.Text = ""
        maincad.Text外壁面積1.Text = ""
        maincad.Text外壁重量1.Text = ""
        maincad.Text外壁採用重量1.Text = ""
        maincad.Text内壁長1.Text = ""
        ' The interior-wall opening ratio defaults to element 56 and floor live load to element
        ' 66. Blocks 2 and 3 reuse both indices, so changing a default in the table moves all
        ' three blocks together.
        maincad.Text内壁開口率1.Text = Format(ChitairyokuKankyo(56), kfa)
        maincad.Text内壁面積1.Text = ""
        maincad.Text内壁重量1.Text = ""
        maincad.Text内壁採用重量1.Text = ""
        maincad.Text床面積1.Text = ""
        maincad.Text床積載荷重1.Text = Format(ChitairyokuKankyo(66), kfa)
        maincad.Text床重量1.Text = ""
        maincad.Text床採用重量1.Text = ""
        maincad.Textバル面積1.Text = ""
        maincad.Textバル重量1.Text = ""
        maincad.Textバル採用重量1.Text = ""
        maincad.Text太陽Ｐ面積1.Text = ""
        maincad.Text太陽Ｐ重量1.Text = ""

        maincad.Text屋根面積2.Text = ""
        maincad.Text屋根面積02.Text = ""
        maincad.Label屋根重量2.Text = ""
        maincad.Text屋根重量2.Text = ""
        maincad.Text屋根採用重量2.Text = ""
        maincad.Text屋根単位重量21.Text = ""
        maincad.Text屋根床面積2.Text = ""
        maincad.Text小屋裏面積2.Text = ""
        maincad.Text小屋裏重量2.Text = ""
        maincad.Text外壁長2.Text = ""
        maincad.Check外壁開口面積率2.Checked = True

        maincad.Text外壁開口率2.Text = Format(ChitairyokuKankyo(49), kfa)
        maincad.Text外壁開口面積2.Text = ""
        maincad.Text外壁面積2.Text = ""
        maincad.Text外壁重量2.Text = ""
        maincad.Text外壁採用重量2.Text = ""
        maincad.Text内壁長2.Text = ""
        maincad.Text内壁開口率2.Text = Format(ChitairyokuKankyo(56), kfa)
        maincad.Text内壁面積2.Text = ""
        maincad.Text内壁重量2.Text = ""
        maincad.Text内壁採用重量2.Text = ""
        maincad.Text床面積2.Text = ""
        maincad.Text床積載荷重2.Text = Format(ChitairyokuKankyo(66), kfa)

        maincad.Text床重量2.Text = ""
        maincad.Text床採用重量2.Text = ""
        maincad.Textバル面積2.Text = ""
        maincad.Textバル重量2.Text = ""
        maincad.Textバル採用重量2.Text = ""
        maincad.Text太陽Ｐ面積2.Text = ""
        maincad.Text太陽Ｐ重量2.Text = ""


        ' Block 3 gets four roof finish weights from elements 10, 11, 12 and 24. Its pitch and
        ' eave-overhang factors come from ml.mwq and lwk rather than from the defaults table.
        maincad.Text屋根仕上重量31.Text = Format(ChitairyokuKankyo(10), kfa)
        maincad.Text屋根仕上重量32.Text = Format(ChitairyokuKankyo(11), kfa)
        maincad.Text屋根仕上重量33.Text = Format(ChitairyokuKankyo(12), kfa)
        maincad.Text屋根仕上重量34.Text = Format(ChitairyokuKankyo(24), kfa)
        maincad.Text屋根勾配係数3.Text = ml.mwq()
        maincad.Text軒の出係数3.Text = lwk()

        maincad.Text屋根単位重量3.Text = ""
        maincad.Text屋根面積3.Text = ""
        maincad.Text屋根面積03.Text = ""

        maincad.Label屋根重量3.Text = ""
        maincad.Text屋根重量3.Text = ""
        maincad.Text屋根採用重量3.Text = ""

        ' Attic load and attic live load default to elements 30 and 31, while the attic area and
        ' weight start empty.
        maincad.Text小屋裏荷重3.Text = Format(ChitairyokuKankyo(30), kfa)
        maincad.Text小屋裏積載3.Text = Format(ChitairyokuKankyo(31), kfa)
        maincad.Text小屋裏面積3.Text = ""
        maincad.Text小屋裏重量3.Text = ""


        ' Exterior-wall finish weights fill five slots, from elements 40, 41 and 42, then 25 and
        ' 27. Table indices are therefore not contiguous within one category.
        maincad.Text外壁仕上重量31.Text = Format(ChitairyokuKankyo(40), kfa)
        maincad.Text外壁仕上重量32.Text = Format(ChitairyokuKankyo(41), kfa)
        maincad.Text外壁仕上重量33.Text = Format(ChitairyokuKankyo(42), kfa)
        maincad.Text外壁仕上重量34.Text = Format(ChitairyokuKankyo(25), kfa)
        maincad.Text外壁仕上重量35.Text = Format(ChitairyokuKankyo(27), kfa)
        maincad.Text外壁長3.Text = ""
        maincad.Check外壁開口面積率3.Checked = True
        maincad.Text外壁開口率3.Text = Format(ChitairyokuKankyo(49), kfa)
        maincad.Text外壁開口面積3.Text = ""
        maincad.Text外壁面積3.Text = ""
        maincad.Text外壁重量3.Text = ""
        maincad.Text外壁採用重量3.Text = ""

        maincad.Text内壁仕上重量31.Text = Format(ChitairyokuKankyo(50), kfa)
        maincad.Text内壁仕上重量32.Text = Format(ChitairyokuKankyo(51), kfa)
        maincad.Text内壁仕上重量33.Text = Format(ChitairyokuKankyo(52), kfa)
        maincad.Text内壁長3.Text = ""
        maincad.Text内壁開口率3.Text = Format(ChitairyokuKankyo(56), kfa)
        maincad.Text内壁面積3.Text = ""
        maincad.Text内壁重量3.Text = ""
        maincad.Text内壁採用重量3.Text = ""

        maincad.Text床仕上重量31.Text = Format(ChitairyokuKankyo(60), kfa)
        maincad.Text床仕上重量32.Text = Format(ChitairyokuKankyo(61), kfa)
        maincad.Text床仕上重量33.Text = Format(ChitairyokuKankyo(62), kfa)
        maincad.Text床面積3.Text = ""
        maincad.Text床積載荷重3.Text = Format(ChitairyokuKankyo(66), kfa)
        maincad.Text床重量3.Text = ""
        maincad.Text床採用重量3.Text = ""


        ' The solar-panel unit load defaults to element 26; its area and resulting weight stay
        ' blank until entered.
        maincad.Text太陽Ｐ荷重3.Text = Format(ChitairyokuKankyo(26), kfa)
        maincad.Text太陽Ｐ面積3.Text = ""
        maincad.Text太陽Ｐ重量3.Text = ""

        maincad.Text屋根面積01.Text = ""
        maincad.Text屋根面積02.Text = ""
        maincad.Text屋根面積03.Text = ""

        ' The mat-foundation rise lengths, weights and totals of the detailed method are all
        ' emptied.
        maincad.Textベタ基礎外立長.Text = ""
        maincad.Textベタ基礎外立重.Text = ""
        maincad.Textベタ基礎外立重下.Text = ""
        maincad.Textベタ基礎内立長.Text = ""
        maincad.Textベタ基礎内立重.Text = ""
        maincad.Textベタ基礎面.Text = ""
        maincad.Textベタ基礎重.Text = ""
        maincad.Textベタ基礎採用重量.Text = ""
        maincad.Textベタ基礎合計重量.Text = ""

        maincad.Text地耐力重量0.Text = ""
        maincad.Text地耐力重量1.Text = ""
        maincad.Text地耐力重量2.Text = ""
        maincad.Text地耐力重量3.Text = ""
        maincad.Text地耐力床面1.Text = ""
        maincad.Text地耐力床面2.Text = ""
        maincad.Text地耐力床面3.Text = ""
        maincad.Text地耐力平家.Text = ""
        maincad.Text地耐力その他.Text = ""
        maincad.Text地耐力重量計.Text = ""
        ' The single-storey and other bearing inputs, with Label290 and Label289, are made visible
        ' whatever their prior state, so both entry paths are offered after a reset.
        maincad.Label290.Visible = True
        maincad.Text地耐力平家.Visible = True
        maincad.Label289.Visible = True
        maincad.Text地耐力その他.Visible = True

        maincad.Text布基礎平家長.Text = ""
        maincad.Text布基礎２階長.Text = ""
        maincad.Text布基礎無し長.Text = ""
        maincad.Text布基礎平家重.Text = ""

        maincad.Text布基礎２階重.Text = ""

        maincad.Text布基礎無し重.Text = ""

        maincad.Text布基礎合計重.Text = ""
        maincad.Text布地耐力平家均.Text = ""
        maincad.Text布地耐力平家重.Text = ""
        maincad.Text布地耐力平家長.Text = ""
        maincad.Text布必要地耐力平家.Text = ""
        maincad.Text布地耐力その他均.Text = ""
        maincad.Text布地耐力その他重.Text = ""
        maincad.Text布地耐力その他長.Text = ""
        maincad.Text布必要地耐力その他.Text = ""
        ' Heights are divided by 1000 before Val and then formatted with lmt; for example, 2900 at
        ' index 310 becomes 2.9 before formatting. Kaidate 0 fills only the first-floor height
        ' from 310, and Kaidate 1 fills the first and second from 311 and 312. The third-floor
        ' field is blank in both branches, and any other Kaidate leaves all three untouched.
        If Kaidate = 0 Then
            maincad.Text地耐力階高１階.Text = Format(Val(KankyoSettei(310) / 1000), lmt)
            maincad.Text地耐力階高２階.Text = ""
            maincad.Text地耐力階高３階.Text = ""
        ElseIf Kaidate = 1 Then
            maincad.Text地耐力階高１階.Text = Format(Val(KankyoSettei(311) / 1000), lmt)
            maincad.Text地耐力階高２階.Text = Format(Val(KankyoSettei(312) / 1000), lmt)
            maincad.Text地耐力階高３階.Text = ""
        End If

        ' Roof live load for all three blocks uses the single default element 22.
        maincad.Text屋根積載1.Text = Format(ChitairyokuKankyo(22), kfa)
        maincad.Text屋根積載2.Text = Format(ChitairyokuKankyo(22), kfa)
        maincad.Text屋根積載3.Text = Format(ChitairyokuKankyo(22), kfa)


        ' Setting True and then False changes Checked at least once whatever the starting value,
        ' so CheckedChanged fires for the strip-foundation estimate box, and the box ends
        ' unchecked.
        maincad.Check布基礎概算.Checked = True
        maincad.Check布基礎概算.Checked = False
        ' The mat-foundation option that includes the rise starts checked.
        maincad.Checkベタ基礎立上り含.Checked = True

        maincad.Textベタ基礎立上り重量計.Text = ""
        maincad.Text地耐力重量4.Text = ""
        maincad.Text地耐力上屋平家.Text = ""
        maincad.Text地耐力上屋その他.Text = ""
        maincad.Text地耐力上屋平家無.Text = ""
        maincad.Text地耐力上屋その他無.Text = ""

        ' The simplified method repeats roof, attic, wall, floor and balcony groups per level.
        ' Fields that keep a default take it from the same helper wherever the field role matches.
        maincad.Text簡Ｒ太陽荷重.Text = ""
        maincad.Text簡Ｒ断熱荷重.Text = ""
        maincad.Text簡Ｒ荷重合計.Text = ""
        maincad.Label簡Ｒ屋根重量.Text = ""
        maincad.Text簡Ｒ屋根面積.Text = ""
        maincad.Text簡Ｒ積雪量.Text = ""
        maincad.Text簡Ｒ積雪荷重.Text = ""
        maincad.Text簡Ｒ小屋面積.Text = ""
        ' Attic load gets mwr, 長積載 gets mws and 地積載 gets ml.mwt. This trio is reused for the
        ' level-1 attic, and mws with ml.mwt recur for the balcony and the level-1 floor.
        maincad.Text簡Ｒ小屋荷重.Text = mwr()
        maincad.Text簡Ｒ小屋長積載.Text = mws()
        maincad.Text簡Ｒ小屋長荷重計.Text = ""
        maincad.Label簡Ｒ小屋長重量.Text = ""
        maincad.Text簡Ｒ小屋地積載.Text = ml.mwt()
        maincad.Text簡Ｒ小屋地荷重計.Text = ""
        maincad.Label簡Ｒ小屋地重量.Text = ""

        maincad.Text簡１太陽荷重.Text = ""
        maincad.Text簡１断熱荷重.Text = ""
        maincad.Text簡１荷重合計.Text = ""
        maincad.Label簡１屋根重量.Text = ""
        maincad.Text簡１屋根面積.Text = ""
        maincad.Text簡１積雪量.Text = ""
        maincad.Text簡１積雪荷重.Text = ""
        maincad.Text簡１小屋面積.Text = ""
        maincad.Text簡１小屋荷重.Text = mwr()
        maincad.Text簡１小屋長積載.Text = mws()
        maincad.Text簡１小屋長荷重計.Text = ""
        maincad.Label簡１小屋長重量.Text = ""
        maincad.Text簡１小屋地積載.Text = ml.mwt()
        maincad.Text簡１小屋地荷重計.Text = ""
        maincad.Label簡１小屋地重量.Text = ""
        maincad.Text簡２内荷重.Text = ""
        maincad.Text簡２壁断荷重.Text = ""
        maincad.Text簡２壁荷重計.Text = ""
        maincad.Label簡２壁重量.Text = ""
        maincad.Text簡２壁床面積.Text = ""
        maincad.Text簡２壁開荷重.Text = ""
        maincad.Text簡２壁内壁単位.Text = ml.mwu()
        maincad.Text簡２壁外壁単位.Text = ""
        maincad.Text簡１小屋荷重2.Text = mwr()
        maincad.Text簡１小屋面積2.Text = ""
        ' The level-2 floor load and both of its loadings start empty, unlike level 1, where floor
        ' load, 長積載 and 地積載 get ml.mww, mws and ml.mwt.
        maincad.Text簡２床荷重.Text = ""
        maincad.Text簡２床長積載.Text = ""
        maincad.Text簡２床長荷重計.Text = ""
        maincad.Label簡２床長重量.Text = ""
        maincad.Text簡２床面積.Text = ""
        maincad.Text簡２床地積載.Text = ""
        maincad.Text簡２床地荷重計.Text = ""
        maincad.Label簡２床地重量.Text = ""
        ' The balcony load comes from ml.mwv, with its two loadings from mws and ml.mwt as
        ' elsewhere.
        maincad.Text簡２バ荷重.Text = ml.mwv()

        maincad.Text簡２バ長積載.Text = mws()

        maincad.Text簡２バ長積荷重計.Text = ""
        maincad.Label簡２バ長重量.Text = ""
        maincad.Text簡２バ面積.Text = ""

        maincad.Text簡２バ地積載.Text = ml.mwt()
        maincad.Text簡２バ地積荷重計.Text = ""
        maincad.Label簡２バ地重量.Text = ""

        maincad.Text簡１内荷重.Text = ""
        maincad.Text簡１壁断荷重.Text = ""
        maincad.Text簡１壁荷重計.Text = ""
        maincad.Label簡１壁重量.Text = ""
        maincad.Text簡１壁床面積.Text = ""
        maincad.Text簡１壁開荷重.Text = ""
        maincad.Text簡１壁内壁単位.Text = ml.mwu()
        maincad.Text簡１壁外壁単位.Text = ""
        maincad.Text簡１床荷重.Text = ml.mww()
        maincad.Text簡１床長積載.Text = mws()
        maincad.Text簡１床長荷重計.Text = ""
        maincad.Label簡１床長重量.Text = ""
        maincad.Text簡１床面積.Text = ""
        maincad.Text簡１床地積載.Text = ml.mwt()
        maincad.Text簡１床地荷重計.Text = ""
        maincad.Label簡１床地重量.Text = ""
        ' Checking the first radio button of each group selects that option. With WinForms radio
        ' buttons sharing a container, the others clear automatically, so every group restarts on
        ' option 1.
        maincad.Radio簡Ｒ階屋根1.Checked = True
        maincad.Radio簡２階外壁1.Checked = True
        maincad.Radio簡１階屋根1.Checked = True
        maincad.Radio簡１階外壁1.Checked = True
        maincad.Text簡Ｒ屋根荷重.Text = ""
        maincad.Text簡１屋根荷重.Text = ""
        maincad.Text簡２外荷重.Text = ""
        maincad.Text簡１外荷重.Text = ""
        ' Simplified mat-foundation, bearing-weight and balcony snow fields are blanked, matching
        ' the detailed-method reset above.
        maincad.Text簡ベタ基礎外立長.Text = ""
        maincad.Text簡ベタ基礎外立重.Text = ""
        maincad.Text簡ベタ基礎外立重下.Text = ""
        maincad.Text簡ベタ基礎立上り重量計.Text = ""
        maincad.Text簡ベタ基礎内立長.Text = ""
        maincad.Text簡ベタ基礎内立重.Text = ""
        maincad.Text簡ベタ基礎面.Text = ""
        maincad.Text簡ベタ基礎重.Text = ""
        maincad.Text簡ベタ基礎合計重量.Text = ""
        maincad.Text簡地耐力重量1.Text = ""
        maincad.Text簡地耐力重量2.Text = ""
        maincad.Text簡地耐力重量4.Text = ""
        maincad.Text簡地耐力重量0.Text = ""
        maincad.Text簡地耐力重量計.Text = ""
        maincad.Text簡地耐力上屋平家.Text = ""
        maincad.Text簡地耐力上屋その他.Text = ""
        maincad.Text簡地耐力上屋平家無.Text = ""
        maincad.Text簡地耐力上屋その他無.Text = ""
        maincad.Text簡地耐力平家.Text = ""
        maincad.Text簡地耐力その他.Text = ""
        maincad.Text簡地耐力床面1.Text = ""
        maincad.Text簡地耐力床面2.Text = ""
        maincad.Text簡２バ積雪量.Text = ""
        maincad.Text簡２バ積雪荷重1.Text = ""
        maincad.Text簡２バ積雪荷重2.Text = ""

        ' The simplified-weight dimensions, floor heights, floor areas and derived wall and
        ' opening load labels for both levels keep no default. They must be re-entered or
        ' recomputed after a reset.
        maincad.Text簡易重量２階短辺.Text = ""
        maincad.Text簡易重量２階長辺.Text = ""
        maincad.Text簡易重量１階短辺.Text = ""
        maincad.Text簡易重量１階長辺.Text = ""
        maincad.Text簡易重量１階階高.Text = ""
        maincad.Text簡易重量２階階高.Text = ""
        maincad.Text簡易重量１階床面積.Text = ""
        maincad.Text簡易重量２階床面積.Text = ""
        maincad.Label簡易重量外壁荷重１階.Text = ""
        maincad.Label簡易重量外壁荷重２階.Text = ""
        maincad.Label簡易重量壁断熱荷重１階.Text = ""
        maincad.Label簡易重量壁断熱荷重２階.Text = ""
        maincad.Label簡易重量開口部荷重１階.Text = ""
        maincad.Label簡易重量開口部荷重２階.Text = ""
        maincad.Label簡易重量内壁荷重１階.Text = ""
        maincad.Label簡易重量内壁荷重２階.Text = ""

    End Sub

End Module
End Namespace
