Imports KabeChk6
Namespace Global.ma
Partial Module mh
    ''' <summary>
    ''' Resets the column-load check on maincad to blank: inputs, selections, results, option and
    ''' print boxes, and result colours. It reads nothing and computes nothing, so running it twice
    ''' leaves the same state. Assigning Text or Checked raises TextChanged or CheckedChanged
    ''' whenever the value actually changes. Any handler on these controls therefore runs mid-reset
    ''' and sees some fields already cleared and others still holding old values.
    ''' </summary>
    Sub 柱負担検討()

        'クリア
        maincad.Label詳細柱負担Ｒ階屋根重量.Text = ""
        ' Each load row on the detailed sheet is a triple of 重量, 面積 and 荷重 labels. The three are
        ' cleared together, so no 荷重 is left beside an empty 重量 or 面積. Only R階 has a 屋根 row here,
        ' and only 2階 has a 床 row. A row added to the sheet needs all three of its labels added to
        ' this list.
        maincad.Label詳細柱負担Ｒ階屋根面積.Text = ""
        maincad.Label詳細柱負担Ｒ階屋根荷重.Text = ""
        maincad.Label詳細柱負担２階外壁重量.Text = ""
        maincad.Label詳細柱負担２階外壁面積.Text = ""
        maincad.Label詳細柱負担２階外壁荷重.Text = ""
        ' 2階 has three rows here, 外壁, 内壁 and 床 in that order, nine labels in all. The 1階 rows
        ' below keep the same 外壁-then-内壁 order but have no 床 row.
        maincad.Label詳細柱負担２階内壁重量.Text = ""
        maincad.Label詳細柱負担２階内壁面積.Text = ""
        maincad.Label詳細柱負担２階内壁荷重.Text = ""
        maincad.Label詳細柱負担２階床重量.Text = ""
        maincad.Label詳細柱負担２階床面積.Text = ""
        maincad.Label詳細柱負担２階床荷重.Text = ""
        ' The 1階 rows carry a fourth label, 荷重2, after each triple. Their 2階 counterparts are
        ' cleared further down, after the 支持荷重 labels. All four 荷重2 labels still end up empty even
        ' though they are not listed together.
        maincad.Label詳細柱負担１階外壁重量.Text = ""
        maincad.Label詳細柱負担１階外壁面積.Text = ""
        maincad.Label詳細柱負担１階外壁荷重.Text = ""
        maincad.Label詳細柱負担１階外壁荷重2.Text = ""
        maincad.Label詳細柱負担１階内壁重量.Text = ""
        maincad.Label詳細柱負担１階内壁面積.Text = ""
        maincad.Label詳細柱負担１階内壁荷重.Text = ""
        maincad.Label詳細柱負担１階内壁荷重2.Text = ""
        ' Input boxes are emptied, not set to 0. Code that reads them afterwards must accept an
        ' empty string: Val("") gives 0, while CDbl("") and Double.Parse("") throw.
        maincad.Text詳細柱負担１階階高.Text = ""
        maincad.Text詳細柱負担１階床面積.Text = ""
        ' The 2階 階高 and 床面積 follow the 1階 pair, then the 横架 boxes for both storeys. All six
        ' detailed-sheet inputs are therefore empty before any result label below them is touched.
        maincad.Text詳細柱負担２階階高.Text = ""
        maincad.Text詳細柱負担２階床面積.Text = ""
        maincad.Text詳細柱負担１階横架.Text = ""
        maincad.Text詳細柱負担２階横架.Text = ""
        ' 支持荷重 and 支持荷重2 are cleared for both storeys. So are the 2階 荷重2 labels that pair with the
        ' 1階 ones above. Leaving any of these out would show a result from before the reset beside
        ' blank inputs.
        maincad.Label詳細柱負担２階支持荷重.Text = ""
        maincad.Label詳細柱負担１階支持荷重.Text = ""
        maincad.Label詳細柱負担２階支持荷重2.Text = ""
        maincad.Label詳細柱負担１階支持荷重2.Text = ""
        maincad.Label詳細柱負担２階外壁荷重2.Text = ""
        maincad.Label詳細柱負担２階内壁荷重2.Text = ""
        ' The 柱小径 inputs for each storey come next, then four result labels per storey: 有効細, 横架材間,
        ' 二次半径 and 柱小径比率. For each kind 1階 comes before 2階, giving 2 inputs and 8 labels, all left
        ' as empty strings.
        maincad.Text詳細柱負担１階柱小径.Text = ""
        maincad.Text詳細柱負担２階柱小径.Text = ""
        maincad.Label詳細柱負担１階有効細.Text = ""
        maincad.Label詳細柱負担２階有効細.Text = ""
        maincad.Label詳細柱負担１階横架材間.Text = ""
        maincad.Label詳細柱負担２階横架材間.Text = ""
        maincad.Label詳細柱負担１階二次半径.Text = ""
        maincad.Label詳細柱負担２階二次半径.Text = ""
        maincad.Label詳細柱負担１階柱小径比率.Text = ""
        maincad.Label詳細柱負担２階柱小径比率.Text = ""
        ' Setting Text on a combo clears only the shown text. Its Items list stays loaded, so the
        ' same choices are still offered after the reset.
        maincad.Combo詳細柱負担２階JAS.Text = ""
        ' Sixteen combos follow: four kinds (JAS, 樹種等, 等級等, 断面寸法) × 2 storeys × two sets, one set
        ' with the 詳細 prefix and one without. Within each kind the 2階 combo is cleared before the
        ' 1階 one, the reverse of the input boxes above.
        maincad.Combo詳細柱負担１階JAS.Text = ""
        maincad.Combo詳細柱負担２階樹種等.Text = ""
        maincad.Combo詳細柱負担１階樹種等.Text = ""
        maincad.Combo詳細柱負担２階等級等.Text = ""
        maincad.Combo詳細柱負担１階等級等.Text = ""
        maincad.Combo詳細柱負担２階断面寸法.Text = ""
        maincad.Combo詳細柱負担１階断面寸法.Text = ""
        maincad.Combo柱負担２階JAS.Text = ""
        maincad.Combo柱負担１階JAS.Text = ""
        maincad.Combo柱負担２階樹種等.Text = ""
        maincad.Combo柱負担１階樹種等.Text = ""
        maincad.Combo柱負担２階等級等.Text = ""
        maincad.Combo柱負担１階等級等.Text = ""
        maincad.Combo柱負担２階断面寸法.Text = ""
        maincad.Combo柱負担１階断面寸法.Text = ""
        ' Both 補足事項 boxes, one for each set, are emptied as well, so no note typed before the
        ' reset survives it. Like the other text boxes they end as "", not Nothing.
        maincad.Text詳細柱負担補足事項.Text = ""
        maincad.Text柱負担補足事項.Text = ""

        '追加
        maincad.Text柱負担２階壁量.Text = ""
        ' 壁量 inputs exist for both storeys, but only 1階 has a 壁量2 label in this list. Ai is
        ' cleared for both storeys and 建物高 only for 2階. The 一般元重量 labels lack the 柱負担 prefix in
        ' their names yet are part of this reset.
        maincad.Text柱負担１階壁量.Text = ""
        maincad.Label柱負担１階壁量2.Text = ""
        maincad.Label柱負担２階Ai.Text = ""
        maincad.Label柱負担１階Ai.Text = ""
        maincad.Label柱負担２階建物高.Text = ""
        maincad.Label一般元重量２階.Text = ""
        maincad.Label一般元重量１階.Text = ""
        ' These eight labels repeat the 有効細, 横架材間, 二次半径 and 柱小径比率 pairs cleared earlier, this time
        ' for the set without the 詳細 prefix. The two sets are separate controls, so a label added
        ' to one set's results needs its own line here too.
        maincad.Label柱負担１階有効細.Text = ""
        maincad.Label柱負担２階有効細.Text = ""
        maincad.Label柱負担１階横架材間.Text = ""
        maincad.Label柱負担２階横架材間.Text = ""
        maincad.Label柱負担１階二次半径.Text = ""
        maincad.Label柱負担２階二次半径.Text = ""
        maincad.Label柱負担１階柱小径比率.Text = ""
        maincad.Label柱負担２階柱小径比率.Text = ""
        ' Two parallel groups of result labels follow. The first has 屋根, 壁, 床, 下屋根 and 支荷重 under
        ' Label柱負担; the second adds 柱 after that prefix. The second group has no 下屋根 label, so it
        ' clears six labels against the first group's seven.
        maincad.Label柱負担２階屋根.Text = ""
        maincad.Label柱負担２階壁.Text = ""
        maincad.Label柱負担２階床.Text = ""
        maincad.Label柱負担１階壁.Text = ""
        maincad.Label柱負担１階下屋根.Text = ""
        maincad.Label柱負担２階支荷重.Text = ""
        maincad.Label柱負担１階支荷重.Text = ""
        ' In this 柱 group 2階 has 屋根, 壁, 床 and 支荷重, while 1階 has only 壁 and 支荷重.
        maincad.Label柱負担柱２階屋根.Text = ""
        maincad.Label柱負担柱２階壁.Text = ""
        maincad.Label柱負担柱２階床.Text = ""
        maincad.Label柱負担柱１階壁.Text = ""
        maincad.Label柱負担柱２階支荷重.Text = ""
        maincad.Label柱負担柱１階支荷重.Text = ""
        ' dcl and dc are TextBox controls, unlike the labels around them. Both storeys of each are
        ' emptied, four boxes in all, and the empty-string rule for inputs noted earlier applies
        ' to them as well.
        maincad.Text柱負担１階dcl.Text = ""
        maincad.Text柱負担２階dcl.Text = ""
        maincad.Text柱負担１階dc.Text = ""
        maincad.Text柱負担２階dc.Text = ""

        ' The 1径 results are cleared for both storeys, together with the one species combo in this
        ' group.
        maincad.Label柱負担１径１階外周.Text = ""
        maincad.Label柱負担１径２階外周.Text = ""
        maincad.Label柱負担１径１階内部.Text = ""
        maincad.Label柱負担１径２階内部.Text = ""
        ' 下外周 and 下内部 exist only for 1階, so unlike 外周, 内部 and 横架材簡 they have no 2階 partner here.
        ' 横架材簡 is a separate control from the 横架材間 labels cleared earlier, despite the similar
        ' name.
        maincad.Label柱負担１径１階下外周.Text = ""
        maincad.Label柱負担１径１階下内部.Text = ""
        maincad.Label柱負担１径１階横架材簡.Text = ""
        maincad.Label柱負担１径２階横架材簡.Text = ""
        ' Combo柱負担樹種 has no storey in its name, unlike the 基準強度 labels after it, which come as a
        ' 1階/2階 pair. 負担面積 is likewise a single label. Every 1径 label after it comes as a pair:
        ' l5270, l866, WdAe, 座屈 and 細長比.
        maincad.Combo柱負担樹種.Text = ""
        maincad.Label柱負担１径１階基準強度.Text = ""
        maincad.Label柱負担１径２階基準強度.Text = ""
        maincad.Label柱負担１径負担面積.Text = ""
        maincad.Label柱負担１径１階l5270.Text = ""
        ' l5270, l866 and WdAe are cleared with 1階 first in each pair, the same order as the rest
        ' of the 1径 group.
        maincad.Label柱負担１径２階l5270.Text = ""
        maincad.Label柱負担１径１階l866.Text = ""
        maincad.Label柱負担１径２階l866.Text = ""
        maincad.Label柱負担１径１階WdAe.Text = ""
        maincad.Label柱負担１径２階WdAe.Text = ""
        ' 座屈 and 細長比 close the 1径 group. Labels with the same words reappear per entry in the 2径
        ' results further down. Those are separate controls and are cleared there, not here.
        maincad.Label柱負担１径１階座屈.Text = ""
        maincad.Label柱負担１径２階座屈.Text = ""
        maincad.Label柱負担１径１階細長比.Text = ""
        maincad.Label柱負担１径２階細長比.Text = ""
        ' The 2径 group has three numbered entries per storey. Each entry is a 規格, 樹種 and 等級 choice
        ' with 強度 and 小径 results. All three are cleared together, so no entry keeps a result
        ' beside blank inputs.
        maincad.Combo柱負担２径１階規格1.Text = ""
        maincad.Combo柱負担２径１階規格2.Text = ""
        maincad.Combo柱負担２径１階規格3.Text = ""
        maincad.Combo柱負担２径１階樹種1.Text = ""
        maincad.Combo柱負担２径１階樹種2.Text = ""
        maincad.Combo柱負担２径１階樹種3.Text = ""
        maincad.Combo柱負担２径１階等級1.Text = ""
        maincad.Combo柱負担２径１階等級2.Text = ""
        maincad.Combo柱負担２径１階等級3.Text = ""
        ' In each storey the results come after all nine combos: 強度 for entries 1 to 3, then 小径
        ' for entries 1 to 3.
        maincad.Label柱負担２径１階強度1.Text = ""
        maincad.Label柱負担２径１階強度2.Text = ""
        maincad.Label柱負担２径１階強度3.Text = ""
        maincad.Label柱負担２径１階小径1.Text = ""
        maincad.Label柱負担２径１階小径2.Text = ""
        maincad.Label柱負担２径１階小径3.Text = ""
        ' The 2階 block repeats the 1階 block in the same order: 規格, 樹種 and 等級 for entries 1 to 3,
        ' then 強度 and 小径. That is 15 controls per storey, 30 in all.
        maincad.Combo柱負担２径２階規格1.Text = ""
        maincad.Combo柱負担２径２階規格2.Text = ""
        maincad.Combo柱負担２径２階規格3.Text = ""
        maincad.Combo柱負担２径２階樹種1.Text = ""
        maincad.Combo柱負担２径２階樹種2.Text = ""
        maincad.Combo柱負担２径２階樹種3.Text = ""
        maincad.Combo柱負担２径２階等級1.Text = ""
        maincad.Combo柱負担２径２階等級2.Text = ""
        maincad.Combo柱負担２径２階等級3.Text = ""
        maincad.Label柱負担２径２階強度1.Text = ""
        maincad.Label柱負担２径２階強度2.Text = ""
        maincad.Label柱負担２径２階強度3.Text = ""
        maincad.Label柱負担２径２階小径1.Text = ""
        maincad.Label柱負担２径２階小径2.Text = ""
        maincad.Label柱負担２径２階小径3.Text = ""

        '追加
        maincad.Combo詳細柱負担２階JAS.Text = ""
        ' This run sets the same 16 combos and two 補足事項 boxes as the earlier run, in the same
        ' order. If a handler wrote to any of them during the steps in between, it is emptied
        ' again here, so these controls still end the reset blank.
        maincad.Combo詳細柱負担１階JAS.Text = ""
        maincad.Combo詳細柱負担２階樹種等.Text = ""
        maincad.Combo詳細柱負担１階樹種等.Text = ""
        maincad.Combo詳細柱負担２階等級等.Text = ""
        maincad.Combo詳細柱負担１階等級等.Text = ""
        maincad.Combo詳細柱負担２階断面寸法.Text = ""
        maincad.Combo詳細柱負担１階断面寸法.Text = ""
        maincad.Combo柱負担２階JAS.Text = ""
        maincad.Combo柱負担１階JAS.Text = ""
        maincad.Combo柱負担２階樹種等.Text = ""
        maincad.Combo柱負担１階樹種等.Text = ""
        maincad.Combo柱負担２階等級等.Text = ""
        maincad.Combo柱負担１階等級等.Text = ""
        maincad.Combo柱負担２階断面寸法.Text = ""
        maincad.Combo柱負担１階断面寸法.Text = ""
        maincad.Text詳細柱負担補足事項.Text = ""
        maincad.Text柱負担補足事項.Text = ""

        ' These result labels use the same entry numbering 1 to 3 as the combos above: 5 labels ×
        ' 3 entries × 2 storeys gives 30.
        maincad.Label柱負担２径１階l52701.Text = ""
        maincad.Label柱負担２径１階l8661.Text = ""
        maincad.Label柱負担２径１階WdAe1.Text = ""
        maincad.Label柱負担２径１階座屈1.Text = ""
        maincad.Label柱負担２径１階細長比1.Text = ""
        ' Entry 2 starts here. These labels run entry by entry, five per entry, while the 2径
        ' combos above run kind by kind. To keep that pattern, a new result kind goes into each
        ' entry's group of five.
        maincad.Label柱負担２径１階l52702.Text = ""
        maincad.Label柱負担２径１階l8662.Text = ""
        maincad.Label柱負担２径１階WdAe2.Text = ""
        maincad.Label柱負担２径１階座屈2.Text = ""
        maincad.Label柱負担２径１階細長比2.Text = ""
        maincad.Label柱負担２径１階l52703.Text = ""
        maincad.Label柱負担２径１階l8663.Text = ""
        maincad.Label柱負担２径１階WdAe3.Text = ""
        maincad.Label柱負担２径１階座屈3.Text = ""
        maincad.Label柱負担２径１階細長比3.Text = ""
        ' The 2階 half repeats the 1階 half exactly: entries 1 to 3, each with l5270, l866, WdAe, 座屈
        ' and 細長比.
        maincad.Label柱負担２径２階l52701.Text = ""
        maincad.Label柱負担２径２階l8661.Text = ""
        maincad.Label柱負担２径２階WdAe1.Text = ""
        maincad.Label柱負担２径２階座屈1.Text = ""
        maincad.Label柱負担２径２階細長比1.Text = ""
        maincad.Label柱負担２径２階l52702.Text = ""
        maincad.Label柱負担２径２階l8662.Text = ""
        maincad.Label柱負担２径２階WdAe2.Text = ""
        maincad.Label柱負担２径２階座屈2.Text = ""
        maincad.Label柱負担２径２階細長比2.Text = ""
        maincad.Label柱負担２径２階l52703.Text = ""
        maincad.Label柱負担２径２階l8663.Text = ""
        maincad.Label柱負担２径２階WdAe3.Text = ""
        maincad.Label柱負担２径２階座屈3.Text = ""
        maincad.Label柱負担２径２階細長比3.Text = ""
        ' The six 小径 result labels also get their background back to Window; their text was
        ' already cleared above.
        maincad.Label柱負担２径２階小径1.BackColor = Color.FromKnownColor(KnownColor.Window)
        ' In the 2径 group only the 小径 labels get their colour reset. The 強度 labels and the l5270
        ' to 細長比 labels keep whatever BackColor they have. 2階 is recoloured before 1階 here, the
        ' reverse of the order their text was cleared in.
        maincad.Label柱負担２径２階小径2.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担２径２階小径3.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担２径１階小径1.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担２径１階小径2.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担２径１階小径3.BackColor = Color.FromKnownColor(KnownColor.Window)


        ' The 3径 group repeats the entry pattern for 外 and 内. With 2 storeys × 2 sides × 3
        ' entries, there are 12 combos each for 規格, 樹種 and 等級, 36 in all.
        maincad.Combo柱負担３径２階外規格1.Text = ""
        maincad.Combo柱負担３径２階外規格2.Text = ""
        maincad.Combo柱負担３径２階外規格3.Text = ""
        maincad.Combo柱負担３径２階外樹種1.Text = ""
        maincad.Combo柱負担３径２階外樹種2.Text = ""
        maincad.Combo柱負担３径２階外樹種3.Text = ""
        maincad.Combo柱負担３径２階外等級1.Text = ""
        maincad.Combo柱負担３径２階外等級2.Text = ""
        maincad.Combo柱負担３径２階外等級3.Text = ""
        ' Within each storey 内 follows 外 with the same nine combos: 規格, 樹種 and 等級, each for
        ' entries 1 to 3.
        maincad.Combo柱負担３径２階内規格1.Text = ""
        maincad.Combo柱負担３径２階内規格2.Text = ""
        maincad.Combo柱負担３径２階内規格3.Text = ""
        maincad.Combo柱負担３径２階内樹種1.Text = ""
        maincad.Combo柱負担３径２階内樹種2.Text = ""
        maincad.Combo柱負担３径２階内樹種3.Text = ""
        maincad.Combo柱負担３径２階内等級1.Text = ""
        maincad.Combo柱負担３径２階内等級2.Text = ""
        maincad.Combo柱負担３径２階内等級3.Text = ""
        ' The 1階 half repeats the 2階 half, 外 then 内, in the same order. Here 2階 comes first,
        ' unlike the 2径 combos, which start with 1階.
        maincad.Combo柱負担３径１階外規格1.Text = ""
        maincad.Combo柱負担３径１階外規格2.Text = ""
        maincad.Combo柱負担３径１階外規格3.Text = ""
        maincad.Combo柱負担３径１階外樹種1.Text = ""
        maincad.Combo柱負担３径１階外樹種2.Text = ""
        maincad.Combo柱負担３径１階外樹種3.Text = ""
        maincad.Combo柱負担３径１階外等級1.Text = ""
        maincad.Combo柱負担３径１階外等級2.Text = ""
        maincad.Combo柱負担３径１階外等級3.Text = ""
        maincad.Combo柱負担３径１階内規格1.Text = ""
        maincad.Combo柱負担３径１階内規格2.Text = ""
        maincad.Combo柱負担３径１階内規格3.Text = ""
        maincad.Combo柱負担３径１階内樹種1.Text = ""
        maincad.Combo柱負担３径１階内樹種2.Text = ""
        maincad.Combo柱負担３径１階内樹種3.Text = ""
        maincad.Combo柱負担３径１階内等級1.Text = ""
        maincad.Combo柱負担３径１階内等級2.Text = ""
        maincad.Combo柱負担３径１階内等級3.Text = ""
        ' Unticking raises CheckedChanged only on boxes that were ticked. Any handler on these
        ' boxes runs at this point, before its entry boxes below are cleared and disabled.
        maincad.Check柱負担３径２階外任1.Checked = False
        maincad.Check柱負担３径２階外任2.Checked = False
        maincad.Check柱負担３径２階内任1.Checked = False
        maincad.Check柱負担３径２階内任2.Checked = False
        maincad.Check柱負担３径１階外任1.Checked = False
        maincad.Check柱負担３径１階外任2.Checked = False
        maincad.Check柱負担３径１階内任1.Checked = False
        maincad.Check柱負担３径１階内任2.Checked = False
        ' By name, each option box has two entry boxes: 外任1 with 外任11 and 外任12, and 外任2 with 外任21
        ' and 外任22. The same holds for 内 and for each storey. 8 option boxes × 2 gives the 16
        ' boxes cleared here and disabled below.
        maincad.Text柱負担３径２階外任11.Text = ""
        maincad.Text柱負担３径２階外任12.Text = ""
        maincad.Text柱負担３径２階外任21.Text = ""
        maincad.Text柱負担３径２階外任22.Text = ""
        maincad.Text柱負担３径２階内任11.Text = ""
        maincad.Text柱負担３径２階内任12.Text = ""
        maincad.Text柱負担３径２階内任21.Text = ""
        maincad.Text柱負担３径２階内任22.Text = ""
        maincad.Text柱負担３径１階外任11.Text = ""
        maincad.Text柱負担３径１階外任12.Text = ""
        maincad.Text柱負担３径１階外任21.Text = ""
        maincad.Text柱負担３径１階外任22.Text = ""
        maincad.Text柱負担３径１階内任11.Text = ""
        maincad.Text柱負担３径１階内任12.Text = ""
        maincad.Text柱負担３径１階内任21.Text = ""
        maincad.Text柱負担３径１階内任22.Text = ""
        ' A disabled TextBox still accepts Text, so clearing before disabling is not required. The
        ' end state is the rule: all 16 entry boxes are empty and disabled, in line with the 8
        ' option boxes unticked above (2 storeys × 外/内 × 2 options).
        maincad.Text柱負担３径２階外任11.Enabled = False
        maincad.Text柱負担３径２階外任12.Enabled = False
        maincad.Text柱負担３径２階外任21.Enabled = False
        maincad.Text柱負担３径２階外任22.Enabled = False
        maincad.Text柱負担３径２階内任11.Enabled = False
        maincad.Text柱負担３径２階内任12.Enabled = False
        maincad.Text柱負担３径２階内任21.Enabled = False
        maincad.Text柱負担３径２階内任22.Enabled = False
        ' The 1階 boxes are disabled in the same 外/内 and 任1/任2 order as the 2階 ones, matching the
        ' order their text was cleared in.
        maincad.Text柱負担３径１階外任11.Enabled = False
        maincad.Text柱負担３径１階外任12.Enabled = False
        maincad.Text柱負担３径１階外任21.Enabled = False
        maincad.Text柱負担３径１階外任22.Enabled = False
        maincad.Text柱負担３径１階内任11.Enabled = False
        maincad.Text柱負担３径１階内任12.Enabled = False
        maincad.Text柱負担３径１階内任21.Enabled = False
        maincad.Text柱負担３径１階内任22.Enabled = False
        ' For each storey and side there are 15 labels: 強度 for entries 1 to 3, plus three each of
        ' 105, 120, 任1x and 任2x. Over 2 storeys and 2 sides this makes 60 labels.
        maincad.Label柱負担３径２階外強度1.Text = ""
        maincad.Label柱負担３径２階外強度2.Text = ""
        maincad.Label柱負担３径２階外強度3.Text = ""
        maincad.Label柱負担３径２階外1051.Text = ""
        maincad.Label柱負担３径２階外1052.Text = ""
        maincad.Label柱負担３径２階外1053.Text = ""
        maincad.Label柱負担３径２階外1201.Text = ""
        maincad.Label柱負担３径２階外1202.Text = ""
        maincad.Label柱負担３径２階外1203.Text = ""
        ' 任11 to 任13 and 任21 to 任23 here are Label controls with their own entry numbering 1 to 3.
        ' They are not the 任11, 任12, 任21 and 任22 text boxes cleared above, even where the names
        ' share a suffix.
        maincad.Label柱負担３径２階外任11.Text = ""
        maincad.Label柱負担３径２階外任12.Text = ""
        maincad.Label柱負担３径２階外任13.Text = ""
        maincad.Label柱負担３径２階外任21.Text = ""
        maincad.Label柱負担３径２階外任22.Text = ""
        maincad.Label柱負担３径２階外任23.Text = ""
        maincad.Label柱負担３径２階内強度1.Text = ""
        maincad.Label柱負担３径２階内強度2.Text = ""
        maincad.Label柱負担３径２階内強度3.Text = ""
        maincad.Label柱負担３径２階内1051.Text = ""
        maincad.Label柱負担３径２階内1052.Text = ""
        maincad.Label柱負担３径２階内1053.Text = ""
        maincad.Label柱負担３径２階内1201.Text = ""
        maincad.Label柱負担３径２階内1202.Text = ""
        maincad.Label柱負担３径２階内1203.Text = ""
        maincad.Label柱負担３径２階内任11.Text = ""
        maincad.Label柱負担３径２階内任12.Text = ""
        maincad.Label柱負担３径２階内任13.Text = ""
        maincad.Label柱負担３径２階内任21.Text = ""
        maincad.Label柱負担３径２階内任22.Text = ""
        maincad.Label柱負担３径２階内任23.Text = ""
        ' The 1階 blocks follow the same layout as the 2階 ones, 外 first and then 内, fifteen labels
        ' each.
        maincad.Label柱負担３径１階外強度1.Text = ""
        maincad.Label柱負担３径１階外強度2.Text = ""
        maincad.Label柱負担３径１階外強度3.Text = ""
        maincad.Label柱負担３径１階外1051.Text = ""
        maincad.Label柱負担３径１階外1052.Text = ""
        maincad.Label柱負担３径１階外1053.Text = ""
        maincad.Label柱負担３径１階外1201.Text = ""
        maincad.Label柱負担３径１階外1202.Text = ""
        maincad.Label柱負担３径１階外1203.Text = ""
        maincad.Label柱負担３径１階外任11.Text = ""
        maincad.Label柱負担３径１階外任12.Text = ""
        maincad.Label柱負担３径１階外任13.Text = ""
        maincad.Label柱負担３径１階外任21.Text = ""
        maincad.Label柱負担３径１階外任22.Text = ""
        maincad.Label柱負担３径１階外任23.Text = ""
        maincad.Label柱負担３径１階内強度1.Text = ""
        maincad.Label柱負担３径１階内強度2.Text = ""
        maincad.Label柱負担３径１階内強度3.Text = ""
        maincad.Label柱負担３径１階内1051.Text = ""
        maincad.Label柱負担３径１階内1052.Text = ""
        maincad.Label柱負担３径１階内1053.Text = ""
        maincad.Label柱負担３径１階内1201.Text = ""
        maincad.Label柱負担３径１階内1202.Text = ""
        maincad.Label柱負担３径１階内1203.Text = ""
        maincad.Label柱負担３径１階内任11.Text = ""
        maincad.Label柱負担３径１階内任12.Text = ""
        maincad.Label柱負担３径１階内任13.Text = ""
        maincad.Label柱負担３径１階内任21.Text = ""
        maincad.Label柱負担３径１階内任22.Text = ""
        maincad.Label柱負担３径１階内任23.Text = ""

        ' Only the labels listed here get their background back to the system Window colour, which
        ' follows the user's colour scheme rather than a fixed white. The 座背, 細長, 低減, 有効 and 負担
        ' labels only lose their text. A result label that is coloured anywhere else must be added
        ' to this list, or it keeps its colour after a reset.
        maincad.Label柱負担３径２階外1051.BackColor = Color.FromKnownColor(KnownColor.Window)
        ' 強度 labels are not in this list, so only 12 of the 15 labels per storey and side are
        ' recoloured: the 105, 120, 任1x and 任2x triples. Over the 4 storey-and-side blocks that
        ' makes 48 labels.
        maincad.Label柱負担３径２階外1052.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階外1053.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階外1201.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階外1202.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階外1203.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階外任11.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階外任12.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階外任13.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階外任21.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階外任22.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階外任23.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階内1051.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階内1052.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階内1053.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階内1201.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階内1202.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階内1203.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階内任11.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階内任12.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階内任13.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階内任21.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階内任22.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径２階内任23.BackColor = Color.FromKnownColor(KnownColor.Window)
        ' The 1階 labels are recoloured in the same order their text was cleared: 外 before 内, and
        ' 105, 120, 任1x, 任2x within each side.
        maincad.Label柱負担３径１階外1051.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階外1052.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階外1053.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階外1201.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階外1202.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階外1203.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階外任11.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階外任12.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階外任13.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階外任21.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階外任22.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階外任23.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階内1051.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階内1052.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階内1053.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階内1201.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階内1202.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階内1203.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階内任11.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階内任12.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階内任13.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階内任21.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階内任22.BackColor = Color.FromKnownColor(KnownColor.Window)
        maincad.Label柱負担３径１階内任23.BackColor = Color.FromKnownColor(KnownColor.Window)

        '追加
        maincad.Combo柱負担３径２階外規格1.Text = ""
        ' The same 36 3径 combos are set to empty again, in the same order as before. Unticking the
        ' option boxes above can raise CheckedChanged. If a handler on them, or on any control
        ' cleared since, filled one of these combos, this run empties it again.
        maincad.Combo柱負担３径２階外規格2.Text = ""
        maincad.Combo柱負担３径２階外規格3.Text = ""
        maincad.Combo柱負担３径２階外樹種1.Text = ""
        maincad.Combo柱負担３径２階外樹種2.Text = ""
        maincad.Combo柱負担３径２階外樹種3.Text = ""
        maincad.Combo柱負担３径２階外等級1.Text = ""
        maincad.Combo柱負担３径２階外等級2.Text = ""
        maincad.Combo柱負担３径２階外等級3.Text = ""
        maincad.Combo柱負担３径２階内規格1.Text = ""
        maincad.Combo柱負担３径２階内規格2.Text = ""
        maincad.Combo柱負担３径２階内規格3.Text = ""
        maincad.Combo柱負担３径２階内樹種1.Text = ""
        maincad.Combo柱負担３径２階内樹種2.Text = ""
        maincad.Combo柱負担３径２階内樹種3.Text = ""
        maincad.Combo柱負担３径２階内等級1.Text = ""
        maincad.Combo柱負担３径２階内等級2.Text = ""
        maincad.Combo柱負担３径２階内等級3.Text = ""
        maincad.Combo柱負担３径１階外規格1.Text = ""
        maincad.Combo柱負担３径１階外規格2.Text = ""
        maincad.Combo柱負担３径１階外規格3.Text = ""
        maincad.Combo柱負担３径１階外樹種1.Text = ""
        maincad.Combo柱負担３径１階外樹種2.Text = ""
        maincad.Combo柱負担３径１階外樹種3.Text = ""
        maincad.Combo柱負担３径１階外等級1.Text = ""
        maincad.Combo柱負担３径１階外等級2.Text = ""
        maincad.Combo柱負担３径１階外等級3.Text = ""
        maincad.Combo柱負担３径１階内規格1.Text = ""
        maincad.Combo柱負担３径１階内規格2.Text = ""
        maincad.Combo柱負担３径１階内規格3.Text = ""
        maincad.Combo柱負担３径１階内樹種1.Text = ""
        maincad.Combo柱負担３径１階内樹種2.Text = ""
        maincad.Combo柱負担３径１階内樹種3.Text = ""
        maincad.Combo柱負担３径１階内等級1.Text = ""
        maincad.Combo柱負担３径１階内等級2.Text = ""
        maincad.Combo柱負担３径１階内等級3.Text = ""

        '追加
        maincad.Label柱負担３径２階外105座背1.Text = ""
        ' From here each block holds 15 labels for one storey, side and column: 座背, 細長, 低減, 有効 and
        ' 負担, each for entries 1 to 3. Columns run 105, 120, 任1, 任2, so 2 storeys × 2 sides × 4
        ' columns gives 16 blocks and 240 labels.
        maincad.Label柱負担３径２階外105座背2.Text = ""
        maincad.Label柱負担３径２階外105座背3.Text = ""
        maincad.Label柱負担３径２階外105細長1.Text = ""
        maincad.Label柱負担３径２階外105細長2.Text = ""
        maincad.Label柱負担３径２階外105細長3.Text = ""
        maincad.Label柱負担３径２階外105低減1.Text = ""
        maincad.Label柱負担３径２階外105低減2.Text = ""
        maincad.Label柱負担３径２階外105低減3.Text = ""
        maincad.Label柱負担３径２階外105有効1.Text = ""
        maincad.Label柱負担３径２階外105有効2.Text = ""
        maincad.Label柱負担３径２階外105有効3.Text = ""
        maincad.Label柱負担３径２階外105負担1.Text = ""
        maincad.Label柱負担３径２階外105負担2.Text = ""
        maincad.Label柱負担３径２階外105負担3.Text = ""

        ' The 120 column for 2階 外 has the same five kinds × three entries as the 105 block above.
        maincad.Label柱負担３径２階外120座背1.Text = ""
        maincad.Label柱負担３径２階外120座背2.Text = ""
        maincad.Label柱負担３径２階外120座背3.Text = ""
        maincad.Label柱負担３径２階外120細長1.Text = ""
        maincad.Label柱負担３径２階外120細長2.Text = ""
        maincad.Label柱負担３径２階外120細長3.Text = ""
        maincad.Label柱負担３径２階外120低減1.Text = ""
        maincad.Label柱負担３径２階外120低減2.Text = ""
        maincad.Label柱負担３径２階外120低減3.Text = ""
        maincad.Label柱負担３径２階外120有効1.Text = ""
        maincad.Label柱負担３径２階外120有効2.Text = ""
        maincad.Label柱負担３径２階外120有効3.Text = ""
        maincad.Label柱負担３径２階外120負担1.Text = ""
        maincad.Label柱負担３径２階外120負担2.Text = ""
        maincad.Label柱負担３径２階外120負担3.Text = ""

        ' The 任1 column is cleared whatever state its option box was in, so no result from a
        ' ticked option survives the unticking done above.
        maincad.Label柱負担３径２階外任1座背1.Text = ""
        maincad.Label柱負担３径２階外任1座背2.Text = ""
        maincad.Label柱負担３径２階外任1座背3.Text = ""
        maincad.Label柱負担３径２階外任1細長1.Text = ""
        maincad.Label柱負担３径２階外任1細長2.Text = ""
        maincad.Label柱負担３径２階外任1細長3.Text = ""
        maincad.Label柱負担３径２階外任1低減1.Text = ""
        maincad.Label柱負担３径２階外任1低減2.Text = ""
        maincad.Label柱負担３径２階外任1低減3.Text = ""
        maincad.Label柱負担３径２階外任1有効1.Text = ""
        maincad.Label柱負担３径２階外任1有効2.Text = ""
        maincad.Label柱負担３径２階外任1有効3.Text = ""
        maincad.Label柱負担３径２階外任1負担1.Text = ""
        maincad.Label柱負担３径２階外任1負担2.Text = ""
        maincad.Label柱負担３径２階外任1負担3.Text = ""

        ' The 任2 column completes 2階 外: four blocks and 60 labels for this side.
        maincad.Label柱負担３径２階外任2座背1.Text = ""
        maincad.Label柱負担３径２階外任2座背2.Text = ""
        maincad.Label柱負担３径２階外任2座背3.Text = ""
        maincad.Label柱負担３径２階外任2細長1.Text = ""
        maincad.Label柱負担３径２階外任2細長2.Text = ""
        maincad.Label柱負担３径２階外任2細長3.Text = ""
        maincad.Label柱負担３径２階外任2低減1.Text = ""
        maincad.Label柱負担３径２階外任2低減2.Text = ""
        maincad.Label柱負担３径２階外任2低減3.Text = ""
        maincad.Label柱負担３径２階外任2有効1.Text = ""
        maincad.Label柱負担３径２階外任2有効2.Text = ""
        maincad.Label柱負担３径２階外任2有効3.Text = ""
        maincad.Label柱負担３径２階外任2負担1.Text = ""
        maincad.Label柱負担３径２階外任2負担2.Text = ""
        maincad.Label柱負担３径２階外任2負担3.Text = ""

        ' 2階 内 starts here and repeats the 外 order: 105, 120, 任1, 任2.
        maincad.Label柱負担３径２階内105座背1.Text = ""
        maincad.Label柱負担３径２階内105座背2.Text = ""
        maincad.Label柱負担３径２階内105座背3.Text = ""
        maincad.Label柱負担３径２階内105細長1.Text = ""
        maincad.Label柱負担３径２階内105細長2.Text = ""
        maincad.Label柱負担３径２階内105細長3.Text = ""
        maincad.Label柱負担３径２階内105低減1.Text = ""
        maincad.Label柱負担３径２階内105低減2.Text = ""
        maincad.Label柱負担３径２階内105低減3.Text = ""
        maincad.Label柱負担３径２階内105有効1.Text = ""
        maincad.Label柱負担３径２階内105有効2.Text = ""
        maincad.Label柱負担３径２階内105有効3.Text = ""
        maincad.Label柱負担３径２階内105負担1.Text = ""
        maincad.Label柱負担３径２階内105負担2.Text = ""
        maincad.Label柱負担３径２階内105負担3.Text = ""

        maincad.Label柱負担３径２階内120座背1.Text = ""
        maincad.Label柱負担３径２階内120座背2.Text = ""
        maincad.Label柱負担３径２階内120座背3.Text = ""
        maincad.Label柱負担３径２階内120細長1.Text = ""
        maincad.Label柱負担３径２階内120細長2.Text = ""
        maincad.Label柱負担３径２階内120細長3.Text = ""
        maincad.Label柱負担３径２階内120低減1.Text = ""
        maincad.Label柱負担３径２階内120低減2.Text = ""
        maincad.Label柱負担３径２階内120低減3.Text = ""
        maincad.Label柱負担３径２階内120有効1.Text = ""
        maincad.Label柱負担３径２階内120有効2.Text = ""
        maincad.Label柱負担３径２階内120有効3.Text = ""
        maincad.Label柱負担３径２階内120負担1.Text = ""
        maincad.Label柱負担３径２階内120負担2.Text = ""
        maincad.Label柱負担３径２階内120負担3.Text = ""

        ' 内任1 results are cleared regardless of the 内任1 option box, as on the 外 side.
        maincad.Label柱負担３径２階内任1座背1.Text = ""
        maincad.Label柱負担３径２階内任1座背2.Text = ""
        maincad.Label柱負担３径２階内任1座背3.Text = ""
        maincad.Label柱負担３径２階内任1細長1.Text = ""
        maincad.Label柱負担３径２階内任1細長2.Text = ""
        maincad.Label柱負担３径２階内任1細長3.Text = ""
        maincad.Label柱負担３径２階内任1低減1.Text = ""
        maincad.Label柱負担３径２階内任1低減2.Text = ""
        maincad.Label柱負担３径２階内任1低減3.Text = ""
        maincad.Label柱負担３径２階内任1有効1.Text = ""
        maincad.Label柱負担３径２階内任1有効2.Text = ""
        maincad.Label柱負担３径２階内任1有効3.Text = ""
        maincad.Label柱負担３径２階内任1負担1.Text = ""
        maincad.Label柱負担３径２階内任1負担2.Text = ""
        maincad.Label柱負担３径２階内任1負担3.Text = ""

        maincad.Label柱負担３径２階内任2座背1.Text = ""
        maincad.Label柱負担３径２階内任2座背2.Text = ""
        maincad.Label柱負担３径２階内任2座背3.Text = ""
        maincad.Label柱負担３径２階内任2細長1.Text = ""
        maincad.Label柱負担３径２階内任2細長2.Text = ""
        maincad.Label柱負担３径２階内任2細長3.Text = ""
        maincad.Label柱負担３径２階内任2低減1.Text = ""
        maincad.Label柱負担３径２階内任2低減2.Text = ""
        maincad.Label柱負担３径２階内任2低減3.Text = ""
        maincad.Label柱負担３径２階内任2有効1.Text = ""
        maincad.Label柱負担３径２階内任2有効2.Text = ""
        maincad.Label柱負担３径２階内任2有効3.Text = ""
        maincad.Label柱負担３径２階内任2負担1.Text = ""
        maincad.Label柱負担３径２階内任2負担2.Text = ""
        maincad.Label柱負担３径２階内任2負担3.Text = ""

        ' 1階 外 starts here. The 1階 half repeats the 2階 half block for block, so a label added to
        ' one storey's blocks needs its partner in the other.
        maincad.Label柱負担３径１階外105座背1.Text = ""
        maincad.Label柱負担３径１階外105座背2.Text = ""
        maincad.Label柱負担３径１階外105座背3.Text = ""
        maincad.Label柱負担３径１階外105細長1.Text = ""
        maincad.Label柱負担３径１階外105細長2.Text = ""
        maincad.Label柱負担３径１階外105細長3.Text = ""
        maincad.Label柱負担３径１階外105低減1.Text = ""
        maincad.Label柱負担３径１階外105低減2.Text = ""
        maincad.Label柱負担３径１階外105低減3.Text = ""
        maincad.Label柱負担３径１階外105有効1.Text = ""
        maincad.Label柱負担３径１階外105有効2.Text = ""
        maincad.Label柱負担３径１階外105有効3.Text = ""
        maincad.Label柱負担３径１階外105負担1.Text = ""
        maincad.Label柱負担３径１階外105負担2.Text = ""
        maincad.Label柱負担３径１階外105負担3.Text = ""

        maincad.Label柱負担３径１階外120座背1.Text = ""
        maincad.Label柱負担３径１階外120座背2.Text = ""
        maincad.Label柱負担３径１階外120座背3.Text = ""
        maincad.Label柱負担３径１階外120細長1.Text = ""
        maincad.Label柱負担３径１階外120細長2.Text = ""
        maincad.Label柱負担３径１階外120細長3.Text = ""
        maincad.Label柱負担３径１階外120低減1.Text = ""
        maincad.Label柱負担３径１階外120低減2.Text = ""
        maincad.Label柱負担３径１階外120低減3.Text = ""
        maincad.Label柱負担３径１階外120有効1.Text = ""
        maincad.Label柱負担３径１階外120有効2.Text = ""
        maincad.Label柱負担３径１階外120有効3.Text = ""
        maincad.Label柱負担３径１階外120負担1.Text = ""
        maincad.Label柱負担３径１階外120負担2.Text = ""
        maincad.Label柱負担３径１階外120負担3.Text = ""

        ' 1階 外 任1 and 任2 blocks follow 105 and 120, as on 2階.
        maincad.Label柱負担３径１階外任1座背1.Text = ""
        maincad.Label柱負担３径１階外任1座背2.Text = ""
        maincad.Label柱負担３径１階外任1座背3.Text = ""
        maincad.Label柱負担３径１階外任1細長1.Text = ""
        maincad.Label柱負担３径１階外任1細長2.Text = ""
        maincad.Label柱負担３径１階外任1細長3.Text = ""
        maincad.Label柱負担３径１階外任1低減1.Text = ""
        maincad.Label柱負担３径１階外任1低減2.Text = ""
        maincad.Label柱負担３径１階外任1低減3.Text = ""
        maincad.Label柱負担３径１階外任1有効1.Text = ""
        maincad.Label柱負担３径１階外任1有効2.Text = ""
        maincad.Label柱負担３径１階外任1有効3.Text = ""
        maincad.Label柱負担３径１階外任1負担1.Text = ""
        maincad.Label柱負担３径１階外任1負担2.Text = ""
        maincad.Label柱負担３径１階外任1負担3.Text = ""

        maincad.Label柱負担３径１階外任2座背1.Text = ""
        maincad.Label柱負担３径１階外任2座背2.Text = ""
        maincad.Label柱負担３径１階外任2座背3.Text = ""
        maincad.Label柱負担３径１階外任2細長1.Text = ""
        maincad.Label柱負担３径１階外任2細長2.Text = ""
        maincad.Label柱負担３径１階外任2細長3.Text = ""
        maincad.Label柱負担３径１階外任2低減1.Text = ""
        maincad.Label柱負担３径１階外任2低減2.Text = ""
        maincad.Label柱負担３径１階外任2低減3.Text = ""
        maincad.Label柱負担３径１階外任2有効1.Text = ""
        maincad.Label柱負担３径１階外任2有効2.Text = ""
        maincad.Label柱負担３径１階外任2有効3.Text = ""
        maincad.Label柱負担３径１階外任2負担1.Text = ""
        maincad.Label柱負担３径１階外任2負担2.Text = ""
        maincad.Label柱負担３径１階外任2負担3.Text = ""

        ' 1階 内 is the last side, and again runs 105, 120, 任1 and 任2.
        maincad.Label柱負担３径１階内105座背1.Text = ""
        maincad.Label柱負担３径１階内105座背2.Text = ""
        maincad.Label柱負担３径１階内105座背3.Text = ""
        maincad.Label柱負担３径１階内105細長1.Text = ""
        maincad.Label柱負担３径１階内105細長2.Text = ""
        maincad.Label柱負担３径１階内105細長3.Text = ""
        maincad.Label柱負担３径１階内105低減1.Text = ""
        maincad.Label柱負担３径１階内105低減2.Text = ""
        maincad.Label柱負担３径１階内105低減3.Text = ""
        maincad.Label柱負担３径１階内105有効1.Text = ""
        maincad.Label柱負担３径１階内105有効2.Text = ""
        maincad.Label柱負担３径１階内105有効3.Text = ""
        maincad.Label柱負担３径１階内105負担1.Text = ""
        maincad.Label柱負担３径１階内105負担2.Text = ""
        maincad.Label柱負担３径１階内105負担3.Text = ""

        maincad.Label柱負担３径１階内120座背1.Text = ""
        maincad.Label柱負担３径１階内120座背2.Text = ""
        maincad.Label柱負担３径１階内120座背3.Text = ""
        maincad.Label柱負担３径１階内120細長1.Text = ""
        maincad.Label柱負担３径１階内120細長2.Text = ""
        maincad.Label柱負担３径１階内120細長3.Text = ""
        maincad.Label柱負担３径１階内120低減1.Text = ""
        maincad.Label柱負担３径１階内120低減2.Text = ""
        maincad.Label柱負担３径１階内120低減3.Text = ""
        maincad.Label柱負担３径１階内120有効1.Text = ""
        maincad.Label柱負担３径１階内120有効2.Text = ""
        maincad.Label柱負担３径１階内120有効3.Text = ""
        maincad.Label柱負担３径１階内120負担1.Text = ""
        maincad.Label柱負担３径１階内120負担2.Text = ""
        maincad.Label柱負担３径１階内120負担3.Text = ""

        maincad.Label柱負担３径１階内任1座背1.Text = ""
        maincad.Label柱負担３径１階内任1座背2.Text = ""
        maincad.Label柱負担３径１階内任1座背3.Text = ""
        maincad.Label柱負担３径１階内任1細長1.Text = ""
        maincad.Label柱負担３径１階内任1細長2.Text = ""
        maincad.Label柱負担３径１階内任1細長3.Text = ""
        maincad.Label柱負担３径１階内任1低減1.Text = ""
        maincad.Label柱負担３径１階内任1低減2.Text = ""
        maincad.Label柱負担３径１階内任1低減3.Text = ""
        maincad.Label柱負担３径１階内任1有効1.Text = ""
        maincad.Label柱負担３径１階内任1有効2.Text = ""
        maincad.Label柱負担３径１階内任1有効3.Text = ""
        maincad.Label柱負担３径１階内任1負担1.Text = ""
        maincad.Label柱負担３径１階内任1負担2.Text = ""
        maincad.Label柱負担３径１階内任1負担3.Text = ""

        ' This is the last of the 16 blocks. After it, every 3径 combo, entry box and result label
        ' this method touches is empty.
        maincad.Label柱負担３径１階内任2座背1.Text = ""
        maincad.Label柱負担３径１階内任2座背2.Text = ""
        maincad.Label柱負担３径１階内任2座背3.Text = ""
        maincad.Label柱負担３径１階内任2細長1.Text = ""
        maincad.Label柱負担３径１階内任2細長2.Text = ""
        maincad.Label柱負担３径１階内任2細長3.Text = ""
        maincad.Label柱負担３径１階内任2低減1.Text = ""
        maincad.Label柱負担３径１階内任2低減2.Text = ""
        maincad.Label柱負担３径１階内任2低減3.Text = ""
        maincad.Label柱負担３径１階内任2有効1.Text = ""
        maincad.Label柱負担３径１階内任2有効2.Text = ""
        maincad.Label柱負担３径１階内任2有効3.Text = ""
        maincad.Label柱負担３径１階内任2負担1.Text = ""
        maincad.Label柱負担３径１階内任2負担2.Text = ""
        maincad.Label柱負担３径１階内任2負担3.Text = ""

        ' Only print boxes 3 to 5 are unticked here. Any other print box on the form keeps its
        ' state across this reset.
        maincad.Check柱負担3印刷.Checked = False
        ' These print boxes are unticked last, after every other control is cleared. Any
        ' CheckedChanged handler on them therefore sees every field above already empty.
        maincad.Check柱負担4印刷.Checked = False
        maincad.Check柱負担5印刷.Checked = False


    End Sub


End Module
End Namespace
