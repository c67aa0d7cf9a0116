' Blanks the text of each 柱負担 text box and result label listed here on maincad, and returns some
' of those labels to the system Window background color. The only member, the Public Sub 柱負担検討6,
' reads nothing and computes nothing. It is a flat run of independent property assignments, so the
' order of the statements does not change the outcome. The controls fall into a 2径 block, a set of
' 詳細柱負担 load labels, and a much larger 3径 block split by 階 and by 外 or 内. Only controls named here
' are reset, and anything else on maincad keeps its current Text and BackColor.
Imports KabeChk6
Namespace Global.ma
Partial Module mh
    ''' <summary>
    ''' Takes no arguments and keeps no state of its own, because everything it touches lives on
    ''' maincad, so maincad and its controls must exist before the call or the first assignment
    ''' fails with a null reference. Calling it twice in a row leaves the same result as calling it
    ''' once. As a member of Partial Module mh it is shared and can be called from anywhere in
    ''' namespace ma without an instance.
    ''' </summary>
    Public Sub 柱負担検討6()


        ' The six Text-prefixed controls are 階高, 床面積 and 横架, once for 1階 and once for 2階. They are
        ' only cleared and never read back here, so whatever value they held before the call is
        ' lost.
        maincad.Text詳細柱負担１階階高.Text = ""
        maincad.Text詳細柱負担１階床面積.Text = ""
        maincad.Text詳細柱負担２階階高.Text = ""
        maincad.Text詳細柱負担２階床面積.Text = ""
        maincad.Text詳細柱負担１階横架.Text = ""
        maincad.Text詳細柱負担２階横架.Text = ""
        '2径
        maincad.Label柱負担２径１階小径1.Text = ""
        ' The 小径 labels for each 階 end in 1 to 3, the same suffix used by the l5270, l866, WdAe,
        ' 座屈 and 細長比 labels below. A fourth index would need one Text line per kind here and a
        ' BackColor line further down, or the new labels would keep their old content.
        maincad.Label柱負担２径１階小径2.Text = ""
        maincad.Label柱負担２径１階小径3.Text = ""
        maincad.Label柱負担２径２階小径1.Text = ""
        maincad.Label柱負担２径２階小径2.Text = ""
        maincad.Label柱負担２径２階小径3.Text = ""
        ' Each index has five labels per 階: l5270, l866, WdAe, 座屈 and 細長比. Across both 階 that
        ' makes 30 text-only resets. None of these five kinds has its background reset anywhere in
        ' this Sub, so a color assigned to them earlier stays as it was.
        maincad.Label柱負担２径１階l52701.Text = ""
        maincad.Label柱負担２径１階l8661.Text = ""
        maincad.Label柱負担２径１階WdAe1.Text = ""
        maincad.Label柱負担２径１階座屈1.Text = ""
        maincad.Label柱負担２径１階細長比1.Text = ""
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
        ' The 2階 list mirrors the 1階 list name for name, with ２階 in place of １階. Keeping the two
        ' lists in step is what makes both 階 end up blank alike.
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
        ' Color.FromKnownColor(KnownColor.Window) yields the system window background rather than
        ' a fixed ARGB value, so these labels follow the user's color scheme. Among the 2径
        ' controls only the six 小径 labels get this reset. The 2階 labels come first and then the 1階
        ' labels, which is harmless because each assignment stands alone.
        maincad.Label柱負担２径２階小径1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担２径２階小径2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担２径２階小径3.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担２径１階小径1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担２径１階小径2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担２径１階小径3.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)

        ' The 詳細柱負担 labels come in 重量, 面積 and 荷重 triples for each source. The order is Ｒ階屋根, then
        ' 外壁, 内壁 and 床 for 2階, then 外壁 and 内壁 for 1階. All of them get text only, with no color
        ' reset.
        maincad.Label詳細柱負担Ｒ階屋根重量.Text = ""
        maincad.Label詳細柱負担Ｒ階屋根面積.Text = ""
        maincad.Label詳細柱負担Ｒ階屋根荷重.Text = ""
        maincad.Label詳細柱負担２階外壁重量.Text = ""
        maincad.Label詳細柱負担２階外壁面積.Text = ""
        maincad.Label詳細柱負担２階外壁荷重.Text = ""
        maincad.Label詳細柱負担２階内壁重量.Text = ""
        maincad.Label詳細柱負担２階内壁面積.Text = ""
        maincad.Label詳細柱負担２階内壁荷重.Text = ""
        maincad.Label詳細柱負担２階床重量.Text = ""
        maincad.Label詳細柱負担２階床面積.Text = ""
        maincad.Label詳細柱負担２階床荷重.Text = ""
        maincad.Label詳細柱負担１階外壁重量.Text = ""
        maincad.Label詳細柱負担１階外壁面積.Text = ""
        maincad.Label詳細柱負担１階外壁荷重.Text = ""
        ' 外壁荷重2, and 内壁荷重2 a few lines down, are extra labels beside the 1階 triples. Their 2階
        ' counterparts are cleared separately further below, so all four 荷重2 labels are blank once
        ' the Sub returns.
        maincad.Label詳細柱負担１階外壁荷重2.Text = ""
        maincad.Label詳細柱負担１階内壁重量.Text = ""
        maincad.Label詳細柱負担１階内壁面積.Text = ""
        maincad.Label詳細柱負担１階内壁荷重.Text = ""
        maincad.Label詳細柱負担１階内壁荷重2.Text = ""

        ' The four 支持荷重 labels, with and without the 2 suffix for each 階, are cleared together
        ' here rather than beside their 階's other labels. Their place in the list makes no
        ' difference to the result.
        maincad.Label詳細柱負担２階支持荷重.Text = ""
        maincad.Label詳細柱負担１階支持荷重.Text = ""
        maincad.Label詳細柱負担２階支持荷重2.Text = ""
        maincad.Label詳細柱負担１階支持荷重2.Text = ""

        ' These two complete the 荷重2 set begun with the 1階 labels above. Without them, 2階 values
        ' would stay visible while 1階 is blank.
        maincad.Label詳細柱負担２階外壁荷重2.Text = ""
        maincad.Label詳細柱負担２階内壁荷重2.Text = ""

        '3径
        maincad.Label柱負担３径２階外1051.Text = ""
        ' The 3径 block has four groups, 2階外, 2階内, 1階外 and 1階内, with twelve labels each. The labels
        ' are named for 105, 120, 任1 and 任2, each followed by an index from 1 to 3. For example,
        ' 1052 is variant 105 with index 2, and 任23 is variant 任2 with index 3. This first pass
        ' clears their text, and the BackColor pass and the detail labels follow in the same group
        ' order.
        maincad.Label柱負担３径２階外1052.Text = ""
        maincad.Label柱負担３径２階外1053.Text = ""
        maincad.Label柱負担３径２階外1201.Text = ""
        maincad.Label柱負担３径２階外1202.Text = ""
        maincad.Label柱負担３径２階外1203.Text = ""
        maincad.Label柱負担３径２階外任11.Text = ""
        maincad.Label柱負担３径２階外任12.Text = ""
        maincad.Label柱負担３径２階外任13.Text = ""
        maincad.Label柱負担３径２階外任21.Text = ""
        maincad.Label柱負担３径２階外任22.Text = ""
        maincad.Label柱負担３径２階外任23.Text = ""

        ' The 2階内 group uses the same twelve names as 2階外 with 内 in place of 外. A label added to
        ' one group would normally need its twin in the others to keep the four groups uniform.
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

        ' The 1階 groups repeat the 2階 pattern, so each of the four groups clears exactly twelve
        ' labels in this pass, 48 in all.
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

        ' This second pass runs over the same 48 labels and restores the system Window background.
        ' Unlike the 2径 block, every 105, 120 and 任 label in all four groups gets its color reset,
        ' not just one kind. A label added to a group needs both a Text line above and a line
        ' here, or it is blanked but keeps any color it had.
        maincad.Label柱負担３径２階外1051.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階外1052.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階外1053.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階外1201.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階外1202.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階外1203.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階外任11.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階外任12.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階外任13.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階外任21.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階外任22.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階外任23.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)

        ' Same twelve 2階内 names as in the text pass, so each label that was cleared above also
        ' gets its background back.
        maincad.Label柱負担３径２階内1051.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階内1052.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階内1053.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階内1201.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階内1202.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階内1203.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階内任11.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階内任12.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階内任13.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階内任21.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階内任22.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径２階内任23.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)

        ' 1階外 colors are reset in the same order as its text was, which makes a missing line easy
        ' to spot by comparing the two lists.
        maincad.Label柱負担３径１階外1051.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階外1052.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階外1053.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階外1201.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階外1202.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階外1203.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階外任11.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階外任12.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階外任13.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階外任21.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階外任22.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階外任23.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)

        ' After this group, all 48 variant labels have both empty text and the Window background.
        maincad.Label柱負担３径１階内1051.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階内1052.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階内1053.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階内1201.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階内1202.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階内1203.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階内任11.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階内任12.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階内任13.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階内任21.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階内任22.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担３径１階内任23.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)

        ' In this third pass, each variant label from the first pass has five detail labels: 座背,
        ' 細長, 低減, 有効 and 負担. They carry the same variant and the same index from 1 to 3, so
        ' 外105座背1 shares variant 105 and index 1 with 外1051. That gives 60 text-only resets per
        ' group and 240 across the four groups.
        maincad.Label柱負担３径２階外105座背1.Text = ""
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
        ' The 120 details follow the same five kinds and three indexes as the 105 details, 15
        ' labels per variant.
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
        ' For 任1 and 任2 the detail names put the variant digit before the kind and the index after
        ' it. So 外任1座背2 shares its variant and index with 外任12 from the first pass, not with 外任21.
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
        ' The 任2 details close the 2階外 group, which ends with 負担3 as the last of its 60 detail
        ' labels.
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

        ' The 2階内 details repeat the 2階外 list with 内 in place of 外. Like every detail kind, they
        ' are cleared as text only, so this Sub never touches their background colors.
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

        ' 1階外 follows the same 60-label layout. Comparing the length of each group's block is a
        ' quick way to catch a label that was left out of one group.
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

        ' 1階内 is the last group, and once it finishes every control listed in this Sub shows empty
        ' text.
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
        ' This is the final reset. A new detail kind added to the 3径 block would need twelve lines
        ' in each of the four groups, 48 in all, to keep the groups uniform.
        maincad.Label柱負担３径１階内任2負担3.Text = ""

    End Sub
End Module
End Namespace
