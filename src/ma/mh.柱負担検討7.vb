Imports KabeChk6
Namespace Global.ma
Partial Module mh
    ''' <summary>
    ''' Resets the column load check screen before a new calculation. It reads nothing and has no
    ''' conditions, so running it twice leaves the same state. It only touches controls on maincad,
    ''' so it must run on the thread that created that form. Every input or result field on the
    ''' screen needs a line here; a field left out keeps the previous calculation's value.
    ''' </summary>
    Public Sub 柱負担検討7()
        ' Each statement reaches the form through My.Forms.maincad, the default instance. A
        ' maincad created elsewhere with New is a separate instance and is not cleared by this
        ' routine. The My.Forms getter also builds a fresh instance when none exists or the last
        ' one was disposed. Calling this after the form has closed therefore empties a new, unseen
        ' form instead of failing. The first run of labels covers the roof and the second floor:
        ' four rows of 重量, 面積 and 荷重, twelve labels.
        My.Forms.maincad.Label詳細柱負担Ｒ階屋根重量.Text = ""
        My.Forms.maincad.Label詳細柱負担Ｒ階屋根面積.Text = ""
        My.Forms.maincad.Label詳細柱負担Ｒ階屋根荷重.Text = ""
        ' Each row's three labels are cleared side by side. A label added to a row on the form
        ' needs its own line here, or it keeps the previous result next to blank neighbours.
        My.Forms.maincad.Label詳細柱負担２階外壁重量.Text = ""
        My.Forms.maincad.Label詳細柱負担２階外壁面積.Text = ""
        My.Forms.maincad.Label詳細柱負担２階外壁荷重.Text = ""
        My.Forms.maincad.Label詳細柱負担２階内壁重量.Text = ""
        My.Forms.maincad.Label詳細柱負担２階内壁面積.Text = ""
        My.Forms.maincad.Label詳細柱負担２階内壁荷重.Text = ""
        My.Forms.maincad.Label詳細柱負担２階床重量.Text = ""
        My.Forms.maincad.Label詳細柱負担２階床面積.Text = ""
        My.Forms.maincad.Label詳細柱負担２階床荷重.Text = ""
        ' The first floor wall rows carry a fourth label, 荷重2. Each first floor row therefore
        ' takes four lines against three for the rows above, and this opening block clears 20
        ' labels in all.
        My.Forms.maincad.Label詳細柱負担１階外壁重量.Text = ""
        My.Forms.maincad.Label詳細柱負担１階外壁面積.Text = ""
        My.Forms.maincad.Label詳細柱負担１階外壁荷重.Text = ""
        My.Forms.maincad.Label詳細柱負担１階外壁荷重2.Text = ""
        My.Forms.maincad.Label詳細柱負担１階内壁重量.Text = ""
        My.Forms.maincad.Label詳細柱負担１階内壁面積.Text = ""
        My.Forms.maincad.Label詳細柱負担１階内壁荷重.Text = ""
        ' These result labels are cleared before the input fields that follow, and nothing later
        ' in this routine clears them again. Suppose a change handler on one of those inputs
        ' writes a result back into one of these labels. That label would then stay filled in when
        ' the routine returns.
        My.Forms.maincad.Label詳細柱負担１階内壁荷重2.Text = ""
        ' These are user inputs, not results, so floor heights and areas have to be entered again
        ' after a reset. Code that later converts this text must cope with an empty string:
        ' CDbl("") throws, while Val("") returns 0.
        My.Forms.maincad.Text詳細柱負担１階階高.Text = ""
        ' Setting Text on a text box raises TextChanged when the value really changes, and the
        ' handler runs before the next statement here. A handler that reads several of these
        ' inputs together can see some already empty and others still holding old values. Clearing
        ' a box that is already empty raises no event.
        My.Forms.maincad.Text詳細柱負担１階床面積.Text = ""

        ' The second floor pair mirrors the first floor pair above. Height and area for a floor
        ' are emptied together, so neither floor keeps one of the two while losing the other.
        My.Forms.maincad.Text詳細柱負担２階階高.Text = ""
        My.Forms.maincad.Text詳細柱負担２階床面積.Text = ""

        ' The two 横架 boxes, one per floor, bring this input block to six fields: height, area and
        ' 横架 for each floor.
        My.Forms.maincad.Text詳細柱負担１階横架.Text = ""
        My.Forms.maincad.Text詳細柱負担２階横架.Text = ""

        ' Each floor has a plain 支持荷重 label and one with a 2 suffix. All four are cleared in a
        ' row, so no floor shows one value while its partner is blank.
        My.Forms.maincad.Label詳細柱負担２階支持荷重.Text = ""   '２階用－－－－－－－－－－－－－－－－－－－－－－－－－－
        My.Forms.maincad.Label詳細柱負担１階支持荷重.Text = ""   '１階用
        My.Forms.maincad.Label詳細柱負担２階支持荷重2.Text = ""   '２階用－－－－－－－－－－－－－－－－－－－－－－－－－－
        My.Forms.maincad.Label詳細柱負担１階支持荷重2.Text = ""   '１階用
        ' The second floor 荷重2 labels sit here, apart from the first floor 荷重2 labels in the
        ' opening block. A change that touches every 荷重2 label has to cover both places.
        My.Forms.maincad.Label詳細柱負担２階外壁荷重2.Text = ""   'Ｒ寄棟用
        My.Forms.maincad.Label詳細柱負担２階内壁荷重2.Text = ""   '和室増築用
        ' 壁量 has one field per floor, plus a 壁量2 label for the first floor only, three fields in
        ' all.
        My.Forms.maincad.Text柱負担２階壁量.Text = ""
        My.Forms.maincad.Text柱負担１階壁量.Text = ""
        My.Forms.maincad.Label柱負担１階壁量2.Text = ""   '和室増築用
        ' There is an Ai label for each floor but a 建物高 label only for the second floor, so
        ' building height has a single field to clear.
        My.Forms.maincad.Label柱負担２階Ai.Text = ""
        My.Forms.maincad.Label柱負担１階Ai.Text = ""
        My.Forms.maincad.Label柱負担２階建物高.Text = ""
        ' The 一般元重量 pair holds one value per floor.
        My.Forms.maincad.Label一般元重量２階.Text = ""    '一般入力用
        My.Forms.maincad.Label一般元重量１階.Text = ""    '一般入力用
        ' The second floor takes 屋根, 壁 and 床 here, and the first floor takes 壁 and 下屋根. That is
        ' five labels, and 下屋根 appears for the first floor only.
        My.Forms.maincad.Label柱負担２階屋根.Text = ""    '構造計算用
        My.Forms.maincad.Label柱負担２階壁.Text = ""      '構造計算用
        My.Forms.maincad.Label柱負担２階床.Text = ""      '構造計算用
        My.Forms.maincad.Label柱負担１階壁.Text = ""      '構造計算用
        My.Forms.maincad.Label柱負担１階下屋根.Text = ""      '構造計算用
        ' The 支荷重 labels are different controls from the 支持荷重 labels cleared above, even though
        ' their names are close. Both sets must stay in this routine.
        My.Forms.maincad.Label柱負担２階支荷重.Text = ""
        My.Forms.maincad.Label柱負担１階支荷重.Text = ""
        ' The 柱 set repeats part of the list above: second floor 屋根, 壁 and 床, first floor 壁, and
        ' 支荷重 for both floors, six labels. It has no 下屋根 entry. Each must be cleared on its own,
        ' or one set shows stale numbers while the other is blank.
        My.Forms.maincad.Label柱負担柱２階屋根.Text = ""
        My.Forms.maincad.Label柱負担柱２階壁.Text = ""
        My.Forms.maincad.Label柱負担柱２階床.Text = ""
        My.Forms.maincad.Label柱負担柱１階壁.Text = ""
        My.Forms.maincad.Label柱負担柱２階支荷重.Text = ""
        My.Forms.maincad.Label柱負担柱１階支荷重.Text = ""
        ' The dcl and dc fields are cleared for both floors, four fields. Any code that later
        ' turns them into numbers meets the same empty string as the floor inputs.
        My.Forms.maincad.Text柱負担１階dcl.Text = ""
        My.Forms.maincad.Text柱負担２階dcl.Text = ""
        My.Forms.maincad.Text柱負担１階dc.Text = ""
        My.Forms.maincad.Text柱負担２階dc.Text = ""
        ' This begins the １径 group, with one value per floor rather than per row. 外周 and 内部 come
        ' for both floors, 下外周 and 下内部 for the first floor only, and then 横架材簡 for each floor,
        ' eight labels before the 樹種 combo.
        My.Forms.maincad.Label柱負担１径１階外周.Text = ""
        My.Forms.maincad.Label柱負担１径２階外周.Text = ""
        My.Forms.maincad.Label柱負担１径１階内部.Text = ""
        My.Forms.maincad.Label柱負担１径２階内部.Text = ""
        My.Forms.maincad.Label柱負担１径１階下外周.Text = ""
        My.Forms.maincad.Label柱負担１径１階下内部.Text = ""
        My.Forms.maincad.Label柱負担１径１階横架材簡.Text = ""
        My.Forms.maincad.Label柱負担１径２階横架材簡.Text = ""
        ' Setting Text empties only the shown text; the combo's item list stays as it is.
        My.Forms.maincad.Combo柱負担樹種.Text = ""
        ' Each result kind here has one label per floor: 基準強度, l5270, l866, WdAe, 座屈 and 細長比,
        ' twelve labels. 負担面積 is a single label, so the block after the combo clears 13.
        My.Forms.maincad.Label柱負担１径１階基準強度.Text = ""
        My.Forms.maincad.Label柱負担１径２階基準強度.Text = ""
        My.Forms.maincad.Label柱負担１径負担面積.Text = ""
        ' l5270 and l866 keep their names as written. Each has its own first and second floor
        ' label, cleared as a pair.
        My.Forms.maincad.Label柱負担１径１階l5270.Text = ""
        My.Forms.maincad.Label柱負担１径２階l5270.Text = ""
        My.Forms.maincad.Label柱負担１径１階l866.Text = ""
        My.Forms.maincad.Label柱負担１径２階l866.Text = ""
        My.Forms.maincad.Label柱負担１径１階WdAe.Text = ""
        My.Forms.maincad.Label柱負担１径２階WdAe.Text = ""
        My.Forms.maincad.Label柱負担１径１階座屈.Text = ""
        My.Forms.maincad.Label柱負担１径２階座屈.Text = ""
        ' 細長比 closes the １径 group. The ２径 group below holds three rows per floor instead of one
        ' value per floor.
        My.Forms.maincad.Label柱負担１径１階細長比.Text = ""
        My.Forms.maincad.Label柱負担１径２階細長比.Text = ""

        ' Each floor has three rows, numbered 1 to 3. A row has three combos and two labels, and
        ' all five are cleared together, so a new row needs all five lines here.
        My.Forms.maincad.Combo柱負担２径１階規格1.Text = ""
        My.Forms.maincad.Combo柱負担２径１階規格2.Text = ""
        My.Forms.maincad.Combo柱負担２径１階規格3.Text = ""
        My.Forms.maincad.Combo柱負担２径１階樹種1.Text = ""
        My.Forms.maincad.Combo柱負担２径１階樹種2.Text = ""
        My.Forms.maincad.Combo柱負担２径１階樹種3.Text = ""
        My.Forms.maincad.Combo柱負担２径１階等級1.Text = ""
        My.Forms.maincad.Combo柱負担２径１階等級2.Text = ""
        My.Forms.maincad.Combo柱負担２径１階等級3.Text = ""
        ' The trailing digit ties each label to its combos. Row 2's 規格2, 樹種2 and 等級2 belong with
        ' 強度2 and 小径2, and nothing else in this routine groups a row's controls together.
        My.Forms.maincad.Label柱負担２径１階強度1.Text = ""
        My.Forms.maincad.Label柱負担２径１階強度2.Text = ""
        My.Forms.maincad.Label柱負担２径１階強度3.Text = ""
        My.Forms.maincad.Label柱負担２径１階小径1.Text = ""
        My.Forms.maincad.Label柱負担２径１階小径2.Text = ""
        My.Forms.maincad.Label柱負担２径１階小径3.Text = ""

        ' The second floor rows repeat the first floor layout exactly, 15 controls. The ２径 input
        ' part therefore clears 30 controls.
        My.Forms.maincad.Combo柱負担２径２階規格1.Text = ""
        My.Forms.maincad.Combo柱負担２径２階規格2.Text = ""
        My.Forms.maincad.Combo柱負担２径２階規格3.Text = ""
        My.Forms.maincad.Combo柱負担２径２階樹種1.Text = ""
        My.Forms.maincad.Combo柱負担２径２階樹種2.Text = ""
        My.Forms.maincad.Combo柱負担２径２階樹種3.Text = ""
        My.Forms.maincad.Combo柱負担２径２階等級1.Text = ""
        My.Forms.maincad.Combo柱負担２径２階等級2.Text = ""
        My.Forms.maincad.Combo柱負担２径２階等級3.Text = ""
        My.Forms.maincad.Label柱負担２径２階強度1.Text = ""
        My.Forms.maincad.Label柱負担２径２階強度2.Text = ""
        My.Forms.maincad.Label柱負担２径２階強度3.Text = ""
        My.Forms.maincad.Label柱負担２径２階小径1.Text = ""
        My.Forms.maincad.Label柱負担２径２階小径2.Text = ""
        My.Forms.maincad.Label柱負担２径２階小径3.Text = ""

        ' These are the results for rows 1 to 3 on the first floor, five labels per row, matching
        ' the combo rows cleared above.
        My.Forms.maincad.Label柱負担２径１階l52701.Text = ""
        My.Forms.maincad.Label柱負担２径１階l8661.Text = ""
        My.Forms.maincad.Label柱負担２径１階WdAe1.Text = ""
        My.Forms.maincad.Label柱負担２径１階座屈1.Text = ""
        My.Forms.maincad.Label柱負担２径１階細長比1.Text = ""
        ' Row 2's results begin here. The row digit is appended to the label name, so l52702 is
        ' the l5270 label of row 2, and l52703 below is row 3.
        My.Forms.maincad.Label柱負担２径１階l52702.Text = ""
        My.Forms.maincad.Label柱負担２径１階l8662.Text = ""
        My.Forms.maincad.Label柱負担２径１階WdAe2.Text = ""
        My.Forms.maincad.Label柱負担２径１階座屈2.Text = ""
        My.Forms.maincad.Label柱負担２径１階細長比2.Text = ""
        My.Forms.maincad.Label柱負担２径１階l52703.Text = ""
        My.Forms.maincad.Label柱負担２径１階l8663.Text = ""
        My.Forms.maincad.Label柱負担２径１階WdAe3.Text = ""
        My.Forms.maincad.Label柱負担２径１階座屈3.Text = ""
        My.Forms.maincad.Label柱負担２径１階細長比3.Text = ""

        ' The second floor results mirror the first floor, another 15 labels. That gives 30 result
        ' labels for the ２径 group beside its 30 inputs.
        My.Forms.maincad.Label柱負担２径２階l52701.Text = ""
        My.Forms.maincad.Label柱負担２径２階l8661.Text = ""
        My.Forms.maincad.Label柱負担２径２階WdAe1.Text = ""
        My.Forms.maincad.Label柱負担２径２階座屈1.Text = ""
        My.Forms.maincad.Label柱負担２径２階細長比1.Text = ""
        My.Forms.maincad.Label柱負担２径２階l52702.Text = ""
        My.Forms.maincad.Label柱負担２径２階l8662.Text = ""
        My.Forms.maincad.Label柱負担２径２階WdAe2.Text = ""
        My.Forms.maincad.Label柱負担２径２階座屈2.Text = ""
        My.Forms.maincad.Label柱負担２径２階細長比2.Text = ""
        My.Forms.maincad.Label柱負担２径２階l52703.Text = ""
        My.Forms.maincad.Label柱負担２径２階l8663.Text = ""
        My.Forms.maincad.Label柱負担２径２階WdAe3.Text = ""
        My.Forms.maincad.Label柱負担２径２階座屈3.Text = ""
        My.Forms.maincad.Label柱負担２径２階細長比3.Text = ""



        ' KnownColor.Window follows the Windows colour scheme instead of a fixed white. In the
        ' second group only these six diameter labels get their colour reset, so a label that can
        ' be highlighted must be listed here or it keeps its highlight.
        My.Forms.maincad.Label柱負担２径２階小径1.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担２径２階小径2.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担２径２階小径3.BackColor = Color.FromKnownColor(KnownColor.Window)
        ' The first floor colour resets follow the second floor ones, the reverse of the text
        ' order above. Each statement sets only its own control's colour, so the order between
        ' them does not change the end state. The 強度 labels and the l5270 to 細長比 results of this
        ' group get no colour reset here.
        My.Forms.maincad.Label柱負担２径１階小径1.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担２径１階小径2.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担２径１階小径3.BackColor = Color.FromKnownColor(KnownColor.Window)

        ' This begins the ３径 group. Its inputs are split by floor and by 外 and 内, four groups of
        ' nine combos: 規格, 樹種 and 等級 for rows 1 to 3. That makes 36 combos, and the same 36 are
        ' emptied a second time further down.
        My.Forms.maincad.Combo柱負担３径２階外規格1.Text = ""
        My.Forms.maincad.Combo柱負担３径２階外規格2.Text = ""
        My.Forms.maincad.Combo柱負担３径２階外規格3.Text = ""
        My.Forms.maincad.Combo柱負担３径２階外樹種1.Text = ""
        My.Forms.maincad.Combo柱負担３径２階外樹種2.Text = ""
        My.Forms.maincad.Combo柱負担３径２階外樹種3.Text = ""
        My.Forms.maincad.Combo柱負担３径２階外等級1.Text = ""
        My.Forms.maincad.Combo柱負担３径２階外等級2.Text = ""
        My.Forms.maincad.Combo柱負担３径２階外等級3.Text = ""

        ' The 内 side of the second floor uses the same nine names as the 外 side, with 内 in place
        ' of 外.
        My.Forms.maincad.Combo柱負担３径２階内規格1.Text = ""
        My.Forms.maincad.Combo柱負担３径２階内規格2.Text = ""
        My.Forms.maincad.Combo柱負担３径２階内規格3.Text = ""
        My.Forms.maincad.Combo柱負担３径２階内樹種1.Text = ""
        My.Forms.maincad.Combo柱負担３径２階内樹種2.Text = ""
        My.Forms.maincad.Combo柱負担３径２階内樹種3.Text = ""
        My.Forms.maincad.Combo柱負担３径２階内等級1.Text = ""
        My.Forms.maincad.Combo柱負担３径２階内等級2.Text = ""
        My.Forms.maincad.Combo柱負担３径２階内等級3.Text = ""

        ' The first floor names differ from the second floor ones only in the floor digit. A
        ' search by name for one combo kind has to include both floors and both sides to find all
        ' four.
        My.Forms.maincad.Combo柱負担３径１階外規格1.Text = ""
        My.Forms.maincad.Combo柱負担３径１階外規格2.Text = ""
        My.Forms.maincad.Combo柱負担３径１階外規格3.Text = ""
        My.Forms.maincad.Combo柱負担３径１階外樹種1.Text = ""
        My.Forms.maincad.Combo柱負担３径１階外樹種2.Text = ""
        My.Forms.maincad.Combo柱負担３径１階外樹種3.Text = ""
        My.Forms.maincad.Combo柱負担３径１階外等級1.Text = ""
        My.Forms.maincad.Combo柱負担３径１階外等級2.Text = ""
        My.Forms.maincad.Combo柱負担３径１階外等級3.Text = ""

        My.Forms.maincad.Combo柱負担３径１階内規格1.Text = ""
        My.Forms.maincad.Combo柱負担３径１階内規格2.Text = ""
        My.Forms.maincad.Combo柱負担３径１階内規格3.Text = ""
        My.Forms.maincad.Combo柱負担３径１階内樹種1.Text = ""
        My.Forms.maincad.Combo柱負担３径１階内樹種2.Text = ""
        My.Forms.maincad.Combo柱負担３径１階内樹種3.Text = ""
        My.Forms.maincad.Combo柱負担３径１階内等級1.Text = ""
        My.Forms.maincad.Combo柱負担３径１階内等級2.Text = ""
        My.Forms.maincad.Combo柱負担３径１階内等級3.Text = ""


        ' Setting Checked to False raises CheckedChanged only on a box that was ticked, so which
        ' handlers run here depends on the state left by the previous calculation.
        My.Forms.maincad.Check柱負担３径２階外任1.Checked = False
        ' Each floor and side has two checkboxes, 任1 and 任2, which lines up with the 任1 and 任2
        ' columns of the result labels below. Four groups give eight checkboxes.
        My.Forms.maincad.Check柱負担３径２階外任2.Checked = False
        My.Forms.maincad.Check柱負担３径２階内任1.Checked = False
        My.Forms.maincad.Check柱負担３径２階内任2.Checked = False
        My.Forms.maincad.Check柱負担３径１階外任1.Checked = False
        My.Forms.maincad.Check柱負担３径１階外任2.Checked = False
        My.Forms.maincad.Check柱負担３径１階内任1.Checked = False
        My.Forms.maincad.Check柱負担３径１階内任2.Checked = False

        ' The eight optional checkboxes each have two text boxes, 16 in all. They are emptied
        ' before they are disabled, so a disabled box never shows an old value.
        My.Forms.maincad.Text柱負担３径２階外任11.Text = ""
        ' The two digits after 任 name the checkbox first and its box second. 任12 is the second box
        ' of checkbox 任1, and 任21 is the first box of 任2.
        My.Forms.maincad.Text柱負担３径２階外任12.Text = ""
        My.Forms.maincad.Text柱負担３径２階外任21.Text = ""
        My.Forms.maincad.Text柱負担３径２階外任22.Text = ""
        My.Forms.maincad.Text柱負担３径２階内任11.Text = ""
        My.Forms.maincad.Text柱負担３径２階内任12.Text = ""
        My.Forms.maincad.Text柱負担３径２階内任21.Text = ""
        My.Forms.maincad.Text柱負担３径２階内任22.Text = ""
        My.Forms.maincad.Text柱負担３径１階外任11.Text = ""
        My.Forms.maincad.Text柱負担３径１階外任12.Text = ""
        My.Forms.maincad.Text柱負担３径１階外任21.Text = ""
        My.Forms.maincad.Text柱負担３径１階外任22.Text = ""
        My.Forms.maincad.Text柱負担３径１階内任11.Text = ""
        My.Forms.maincad.Text柱負担３径１階内任12.Text = ""
        My.Forms.maincad.Text柱負担３径１階内任21.Text = ""
        My.Forms.maincad.Text柱負担３径１階内任22.Text = ""


        ' This runs after the checkboxes above are cleared, so these boxes end disabled even if a
        ' CheckedChanged handler on those checkboxes enabled them in between. Nothing in this
        ' routine enables them again.
        My.Forms.maincad.Text柱負担３径２階外任11.Enabled = False
        My.Forms.maincad.Text柱負担３径２階外任12.Enabled = False
        My.Forms.maincad.Text柱負担３径２階外任21.Enabled = False
        My.Forms.maincad.Text柱負担３径２階外任22.Enabled = False
        My.Forms.maincad.Text柱負担３径２階内任11.Enabled = False
        My.Forms.maincad.Text柱負担３径２階内任12.Enabled = False
        My.Forms.maincad.Text柱負担３径２階内任21.Enabled = False
        My.Forms.maincad.Text柱負担３径２階内任22.Enabled = False
        ' The first floor eight follow the second floor eight, in the same order as the text
        ' clearing above, so each box is emptied before it is disabled.
        My.Forms.maincad.Text柱負担３径１階外任11.Enabled = False
        My.Forms.maincad.Text柱負担３径１階外任12.Enabled = False
        My.Forms.maincad.Text柱負担３径１階外任21.Enabled = False
        My.Forms.maincad.Text柱負担３径１階外任22.Enabled = False
        My.Forms.maincad.Text柱負担３径１階内任11.Enabled = False
        My.Forms.maincad.Text柱負担３径１階内任12.Enabled = False
        My.Forms.maincad.Text柱負担３径１階内任21.Enabled = False
        My.Forms.maincad.Text柱負担３径１階内任22.Enabled = False


        ' Each floor and side has 15 labels: three strength labels plus three each for 105, 120,
        ' 任1 and 任2. The four floor and side groups make 60.
        My.Forms.maincad.Label柱負担３径２階外強度1.Text = ""
        My.Forms.maincad.Label柱負担３径２階外強度2.Text = ""
        My.Forms.maincad.Label柱負担３径２階外強度3.Text = ""
        ' The last digit of these labels is the row. 1051 to 1053 are rows 1 to 3 of the 105
        ' column, 1201 to 1203 of the 120 column, and 強度1 to 強度3 follow the same rule.
        My.Forms.maincad.Label柱負担３径２階外1051.Text = ""
        My.Forms.maincad.Label柱負担３径２階外1052.Text = ""
        My.Forms.maincad.Label柱負担３径２階外1053.Text = ""
        My.Forms.maincad.Label柱負担３径２階外1201.Text = ""
        My.Forms.maincad.Label柱負担３径２階外1202.Text = ""
        My.Forms.maincad.Label柱負担３径２階外1203.Text = ""
        ' 任11 here is a label, a different control from the text box with the same suffix cleared
        ' earlier. For these labels the second digit is the row, so 任11 to 任13 are rows 1 to 3 of
        ' 任1. For the text boxes the second digit is the box, so the same suffix means different
        ' things in the two sets.
        My.Forms.maincad.Label柱負担３径２階外任11.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任12.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任13.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任21.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任22.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任23.Text = ""
        My.Forms.maincad.Label柱負担３径２階内強度1.Text = ""
        My.Forms.maincad.Label柱負担３径２階内強度2.Text = ""
        My.Forms.maincad.Label柱負担３径２階内強度3.Text = ""
        My.Forms.maincad.Label柱負担３径２階内1051.Text = ""
        My.Forms.maincad.Label柱負担３径２階内1052.Text = ""
        My.Forms.maincad.Label柱負担３径２階内1053.Text = ""
        My.Forms.maincad.Label柱負担３径２階内1201.Text = ""
        My.Forms.maincad.Label柱負担３径２階内1202.Text = ""
        My.Forms.maincad.Label柱負担３径２階内1203.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任11.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任12.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任13.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任21.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任22.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任23.Text = ""

        ' The first floor 外 and 内 labels follow in the same order as the second floor, 30 labels,
        ' completing the 60 of this block.
        My.Forms.maincad.Label柱負担３径１階外強度1.Text = ""
        My.Forms.maincad.Label柱負担３径１階外強度2.Text = ""
        My.Forms.maincad.Label柱負担３径１階外強度3.Text = ""
        My.Forms.maincad.Label柱負担３径１階外1051.Text = ""
        My.Forms.maincad.Label柱負担３径１階外1052.Text = ""
        My.Forms.maincad.Label柱負担３径１階外1053.Text = ""
        My.Forms.maincad.Label柱負担３径１階外1201.Text = ""
        My.Forms.maincad.Label柱負担３径１階外1202.Text = ""
        My.Forms.maincad.Label柱負担３径１階外1203.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任11.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任12.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任13.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任21.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任22.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任23.Text = ""
        My.Forms.maincad.Label柱負担３径１階内強度1.Text = ""
        My.Forms.maincad.Label柱負担３径１階内強度2.Text = ""
        My.Forms.maincad.Label柱負担３径１階内強度3.Text = ""
        My.Forms.maincad.Label柱負担３径１階内1051.Text = ""
        My.Forms.maincad.Label柱負担３径１階内1052.Text = ""
        My.Forms.maincad.Label柱負担３径１階内1053.Text = ""
        My.Forms.maincad.Label柱負担３径１階内1201.Text = ""
        My.Forms.maincad.Label柱負担３径１階内1202.Text = ""
        My.Forms.maincad.Label柱負担３径１階内1203.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任11.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任12.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任13.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任21.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任22.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任23.Text = ""

        ' Colour reset for the third group. Each floor and side has 12 labels (three each for 105,
        ' 120, 任1 and 任2), so the four groups make 48.
        My.Forms.maincad.Label柱負担３径２階外1051.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径２階外1052.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径２階外1053.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径２階外1201.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径２階外1202.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径２階外1203.BackColor = Color.FromKnownColor(KnownColor.Window)
        ' Only the 105, 120, 任1 and 任2 columns are listed in this colour block. The 強度 labels of
        ' this group have their text cleared above but keep whatever BackColor they had.
        My.Forms.maincad.Label柱負担３径２階外任11.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径２階外任12.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径２階外任13.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径２階外任21.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径２階外任22.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径２階外任23.BackColor = Color.FromKnownColor(KnownColor.Window)

        My.Forms.maincad.Label柱負担３径２階内1051.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径２階内1052.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径２階内1053.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径２階内1201.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径２階内1202.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径２階内1203.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径２階内任11.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径２階内任12.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径２階内任13.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径２階内任21.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径２階内任22.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径２階内任23.BackColor = Color.FromKnownColor(KnownColor.Window)

        ' The first floor colour reset matches the second floor one, 24 labels in the same order.
        My.Forms.maincad.Label柱負担３径１階外1051.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階外1052.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階外1053.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階外1201.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階外1202.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階外1203.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階外任11.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階外任12.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階外任13.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階外任21.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階外任22.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階外任23.BackColor = Color.FromKnownColor(KnownColor.Window)

        My.Forms.maincad.Label柱負担３径１階内1051.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階内1052.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階内1053.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階内1201.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階内1202.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階内1203.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階内任11.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階内任12.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階内任13.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階内任21.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階内任22.BackColor = Color.FromKnownColor(KnownColor.Window)
        My.Forms.maincad.Label柱負担３径１階内任23.BackColor = Color.FromKnownColor(KnownColor.Window)

        ' These combos were already emptied above. Because this block runs after the label resets,
        ' the combos still end empty even if a change handler on a control cleared in between
        ' wrote text into them.
        My.Forms.maincad.Combo柱負担３径２階外規格1.Text = ""
        My.Forms.maincad.Combo柱負担３径２階外規格2.Text = ""
        My.Forms.maincad.Combo柱負担３径２階外規格3.Text = ""
        My.Forms.maincad.Combo柱負担３径２階外樹種1.Text = ""
        My.Forms.maincad.Combo柱負担３径２階外樹種2.Text = ""
        My.Forms.maincad.Combo柱負担３径２階外樹種3.Text = ""
        My.Forms.maincad.Combo柱負担３径２階外等級1.Text = ""
        My.Forms.maincad.Combo柱負担３径２階外等級2.Text = ""
        My.Forms.maincad.Combo柱負担３径２階外等級3.Text = ""

        ' The second floor 内 combos are emptied here for the second time, after every label of the
        ' group has already been reset.
        My.Forms.maincad.Combo柱負担３径２階内規格1.Text = ""
        My.Forms.maincad.Combo柱負担３径２階内規格2.Text = ""
        My.Forms.maincad.Combo柱負担３径２階内規格3.Text = ""
        My.Forms.maincad.Combo柱負担３径２階内樹種1.Text = ""
        My.Forms.maincad.Combo柱負担３径２階内樹種2.Text = ""
        My.Forms.maincad.Combo柱負担３径２階内樹種3.Text = ""
        My.Forms.maincad.Combo柱負担３径２階内等級1.Text = ""
        My.Forms.maincad.Combo柱負担３径２階内等級2.Text = ""
        My.Forms.maincad.Combo柱負担３径２階内等級3.Text = ""

        ' The first floor 外 combos are emptied again, in the same order as the first pass.
        My.Forms.maincad.Combo柱負担３径１階外規格1.Text = ""
        My.Forms.maincad.Combo柱負担３径１階外規格2.Text = ""
        My.Forms.maincad.Combo柱負担３径１階外規格3.Text = ""
        My.Forms.maincad.Combo柱負担３径１階外樹種1.Text = ""
        My.Forms.maincad.Combo柱負担３径１階外樹種2.Text = ""
        My.Forms.maincad.Combo柱負担３径１階外樹種3.Text = ""
        My.Forms.maincad.Combo柱負担３径１階外等級1.Text = ""
        My.Forms.maincad.Combo柱負担３径１階外等級2.Text = ""
        My.Forms.maincad.Combo柱負担３径１階外等級3.Text = ""

        My.Forms.maincad.Combo柱負担３径１階内規格1.Text = ""
        My.Forms.maincad.Combo柱負担３径１階内規格2.Text = ""
        My.Forms.maincad.Combo柱負担３径１階内規格3.Text = ""
        My.Forms.maincad.Combo柱負担３径１階内樹種1.Text = ""
        My.Forms.maincad.Combo柱負担３径１階内樹種2.Text = ""
        My.Forms.maincad.Combo柱負担３径１階内樹種3.Text = ""
        My.Forms.maincad.Combo柱負担３径１階内等級1.Text = ""
        My.Forms.maincad.Combo柱負担３径１階内等級2.Text = ""
        My.Forms.maincad.Combo柱負担３径１階内等級3.Text = ""

        ' Each floor and side has five result kinds (座背, 細長, 低減, 有効, 負担) times three rows for each
        ' of four columns (105, 120, 任1, 任2), which gives 60 labels. The four groups make 240.
        My.Forms.maincad.Label柱負担３径２階外105座背1.Text = ""
        My.Forms.maincad.Label柱負担３径２階外105座背2.Text = ""
        My.Forms.maincad.Label柱負担３径２階外105座背3.Text = ""
        My.Forms.maincad.Label柱負担３径２階外105細長1.Text = ""
        My.Forms.maincad.Label柱負担３径２階外105細長2.Text = ""
        My.Forms.maincad.Label柱負担３径２階外105細長3.Text = ""
        My.Forms.maincad.Label柱負担３径２階外105低減1.Text = ""
        My.Forms.maincad.Label柱負担３径２階外105低減2.Text = ""
        My.Forms.maincad.Label柱負担３径２階外105低減3.Text = ""
        My.Forms.maincad.Label柱負担３径２階外105有効1.Text = ""
        My.Forms.maincad.Label柱負担３径２階外105有効2.Text = ""
        My.Forms.maincad.Label柱負担３径２階外105有効3.Text = ""
        My.Forms.maincad.Label柱負担３径２階外105負担1.Text = ""
        My.Forms.maincad.Label柱負担３径２階外105負担2.Text = ""
        My.Forms.maincad.Label柱負担３径２階外105負担3.Text = ""
        ' The 120 column follows the 105 column with the same five kinds, 座背, 細長, 低減, 有効 and 負担,
        ' each for rows 1 to 3. The last digit is again the row.
        My.Forms.maincad.Label柱負担３径２階外120座背1.Text = ""
        My.Forms.maincad.Label柱負担３径２階外120座背2.Text = ""
        My.Forms.maincad.Label柱負担３径２階外120座背3.Text = ""
        My.Forms.maincad.Label柱負担３径２階外120細長1.Text = ""
        My.Forms.maincad.Label柱負担３径２階外120細長2.Text = ""
        My.Forms.maincad.Label柱負担３径２階外120細長3.Text = ""
        My.Forms.maincad.Label柱負担３径２階外120低減1.Text = ""
        My.Forms.maincad.Label柱負担３径２階外120低減2.Text = ""
        My.Forms.maincad.Label柱負担３径２階外120低減3.Text = ""
        My.Forms.maincad.Label柱負担３径２階外120有効1.Text = ""
        My.Forms.maincad.Label柱負担３径２階外120有効2.Text = ""
        My.Forms.maincad.Label柱負担３径２階外120有効3.Text = ""
        My.Forms.maincad.Label柱負担３径２階外120負担1.Text = ""
        My.Forms.maincad.Label柱負担３径２階外120負担2.Text = ""
        My.Forms.maincad.Label柱負担３径２階外120負担3.Text = ""
        ' The 任1 results are cleared whatever state the 任1 checkbox was in before the reset. This
        ' block clears every column, so an optional column never carries numbers from a previous
        ' calculation.
        My.Forms.maincad.Label柱負担３径２階外任1座背1.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任1座背2.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任1座背3.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任1細長1.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任1細長2.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任1細長3.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任1低減1.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任1低減2.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任1低減3.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任1有効1.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任1有効2.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任1有効3.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任1負担1.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任1負担2.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任1負担3.Text = ""
        ' The 任2 column completes the second floor 外 side: 15 labels for each of the four columns,
        ' 60 in all.
        My.Forms.maincad.Label柱負担３径２階外任2座背1.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任2座背2.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任2座背3.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任2細長1.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任2細長2.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任2細長3.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任2低減1.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任2低減2.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任2低減3.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任2有効1.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任2有効2.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任2有効3.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任2負担1.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任2負担2.Text = ""
        My.Forms.maincad.Label柱負担３径２階外任2負担3.Text = ""

        ' The second floor 内 side repeats the 外 layout with 内 in each name, another 60 labels in
        ' the same column and row order.
        My.Forms.maincad.Label柱負担３径２階内105座背1.Text = ""
        My.Forms.maincad.Label柱負担３径２階内105座背2.Text = ""
        My.Forms.maincad.Label柱負担３径２階内105座背3.Text = ""
        My.Forms.maincad.Label柱負担３径２階内105細長1.Text = ""
        My.Forms.maincad.Label柱負担３径２階内105細長2.Text = ""
        My.Forms.maincad.Label柱負担３径２階内105細長3.Text = ""
        My.Forms.maincad.Label柱負担３径２階内105低減1.Text = ""
        My.Forms.maincad.Label柱負担３径２階内105低減2.Text = ""
        My.Forms.maincad.Label柱負担３径２階内105低減3.Text = ""
        My.Forms.maincad.Label柱負担３径２階内105有効1.Text = ""
        My.Forms.maincad.Label柱負担３径２階内105有効2.Text = ""
        My.Forms.maincad.Label柱負担３径２階内105有効3.Text = ""
        My.Forms.maincad.Label柱負担３径２階内105負担1.Text = ""
        My.Forms.maincad.Label柱負担３径２階内105負担2.Text = ""
        My.Forms.maincad.Label柱負担３径２階内105負担3.Text = ""
        My.Forms.maincad.Label柱負担３径２階内120座背1.Text = ""
        My.Forms.maincad.Label柱負担３径２階内120座背2.Text = ""
        My.Forms.maincad.Label柱負担３径２階内120座背3.Text = ""
        My.Forms.maincad.Label柱負担３径２階内120細長1.Text = ""
        My.Forms.maincad.Label柱負担３径２階内120細長2.Text = ""
        My.Forms.maincad.Label柱負担３径２階内120細長3.Text = ""
        My.Forms.maincad.Label柱負担３径２階内120低減1.Text = ""
        My.Forms.maincad.Label柱負担３径２階内120低減2.Text = ""
        My.Forms.maincad.Label柱負担３径２階内120低減3.Text = ""
        My.Forms.maincad.Label柱負担３径２階内120有効1.Text = ""
        My.Forms.maincad.Label柱負担３径２階内120有効2.Text = ""
        My.Forms.maincad.Label柱負担３径２階内120有効3.Text = ""
        My.Forms.maincad.Label柱負担３径２階内120負担1.Text = ""
        My.Forms.maincad.Label柱負担３径２階内120負担2.Text = ""
        My.Forms.maincad.Label柱負担３径２階内120負担3.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任1座背1.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任1座背2.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任1座背3.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任1細長1.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任1細長2.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任1細長3.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任1低減1.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任1低減2.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任1低減3.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任1有効1.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任1有効2.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任1有効3.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任1負担1.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任1負担2.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任1負担3.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任2座背1.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任2座背2.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任2座背3.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任2細長1.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任2細長2.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任2細長3.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任2低減1.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任2低減2.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任2低減3.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任2有効1.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任2有効2.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任2有効3.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任2負担1.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任2負担2.Text = ""
        My.Forms.maincad.Label柱負担３径２階内任2負担3.Text = ""

        ' The first floor 外 side follows the same pattern, 105, 120, 任1 and 任2, each with 15
        ' labels.
        My.Forms.maincad.Label柱負担３径１階外105座背1.Text = ""
        My.Forms.maincad.Label柱負担３径１階外105座背2.Text = ""
        My.Forms.maincad.Label柱負担３径１階外105座背3.Text = ""
        My.Forms.maincad.Label柱負担３径１階外105細長1.Text = ""
        My.Forms.maincad.Label柱負担３径１階外105細長2.Text = ""
        My.Forms.maincad.Label柱負担３径１階外105細長3.Text = ""
        My.Forms.maincad.Label柱負担３径１階外105低減1.Text = ""
        My.Forms.maincad.Label柱負担３径１階外105低減2.Text = ""
        My.Forms.maincad.Label柱負担３径１階外105低減3.Text = ""
        My.Forms.maincad.Label柱負担３径１階外105有効1.Text = ""
        My.Forms.maincad.Label柱負担３径１階外105有効2.Text = ""
        My.Forms.maincad.Label柱負担３径１階外105有効3.Text = ""
        My.Forms.maincad.Label柱負担３径１階外105負担1.Text = ""
        My.Forms.maincad.Label柱負担３径１階外105負担2.Text = ""
        My.Forms.maincad.Label柱負担３径１階外105負担3.Text = ""
        My.Forms.maincad.Label柱負担３径１階外120座背1.Text = ""
        My.Forms.maincad.Label柱負担３径１階外120座背2.Text = ""
        My.Forms.maincad.Label柱負担３径１階外120座背3.Text = ""
        My.Forms.maincad.Label柱負担３径１階外120細長1.Text = ""
        My.Forms.maincad.Label柱負担３径１階外120細長2.Text = ""
        My.Forms.maincad.Label柱負担３径１階外120細長3.Text = ""
        My.Forms.maincad.Label柱負担３径１階外120低減1.Text = ""
        My.Forms.maincad.Label柱負担３径１階外120低減2.Text = ""
        My.Forms.maincad.Label柱負担３径１階外120低減3.Text = ""
        My.Forms.maincad.Label柱負担３径１階外120有効1.Text = ""
        My.Forms.maincad.Label柱負担３径１階外120有効2.Text = ""
        My.Forms.maincad.Label柱負担３径１階外120有効3.Text = ""
        My.Forms.maincad.Label柱負担３径１階外120負担1.Text = ""
        My.Forms.maincad.Label柱負担３径１階外120負担2.Text = ""
        My.Forms.maincad.Label柱負担３径１階外120負担3.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任1座背1.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任1座背2.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任1座背3.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任1細長1.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任1細長2.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任1細長3.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任1低減1.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任1低減2.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任1低減3.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任1有効1.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任1有効2.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任1有効3.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任1負担1.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任1負担2.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任1負担3.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任2座背1.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任2座背2.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任2座背3.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任2細長1.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任2細長2.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任2細長3.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任2低減1.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任2低減2.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任2低減3.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任2有効1.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任2有効2.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任2有効3.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任2負担1.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任2負担2.Text = ""
        My.Forms.maincad.Label柱負担３径１階外任2負担3.Text = ""

        ' The first floor 内 side is the last of the four groups. After it, all 240 result labels
        ' of the ３径 group are empty.
        My.Forms.maincad.Label柱負担３径１階内105座背1.Text = ""
        My.Forms.maincad.Label柱負担３径１階内105座背2.Text = ""
        My.Forms.maincad.Label柱負担３径１階内105座背3.Text = ""
        My.Forms.maincad.Label柱負担３径１階内105細長1.Text = ""
        My.Forms.maincad.Label柱負担３径１階内105細長2.Text = ""
        My.Forms.maincad.Label柱負担３径１階内105細長3.Text = ""
        My.Forms.maincad.Label柱負担３径１階内105低減1.Text = ""
        My.Forms.maincad.Label柱負担３径１階内105低減2.Text = ""
        My.Forms.maincad.Label柱負担３径１階内105低減3.Text = ""
        My.Forms.maincad.Label柱負担３径１階内105有効1.Text = ""
        My.Forms.maincad.Label柱負担３径１階内105有効2.Text = ""
        My.Forms.maincad.Label柱負担３径１階内105有効3.Text = ""
        My.Forms.maincad.Label柱負担３径１階内105負担1.Text = ""
        My.Forms.maincad.Label柱負担３径１階内105負担2.Text = ""
        My.Forms.maincad.Label柱負担３径１階内105負担3.Text = ""
        My.Forms.maincad.Label柱負担３径１階内120座背1.Text = ""
        My.Forms.maincad.Label柱負担３径１階内120座背2.Text = ""
        My.Forms.maincad.Label柱負担３径１階内120座背3.Text = ""
        My.Forms.maincad.Label柱負担３径１階内120細長1.Text = ""
        My.Forms.maincad.Label柱負担３径１階内120細長2.Text = ""
        My.Forms.maincad.Label柱負担３径１階内120細長3.Text = ""
        My.Forms.maincad.Label柱負担３径１階内120低減1.Text = ""
        My.Forms.maincad.Label柱負担３径１階内120低減2.Text = ""
        My.Forms.maincad.Label柱負担３径１階内120低減3.Text = ""
        My.Forms.maincad.Label柱負担３径１階内120有効1.Text = ""
        My.Forms.maincad.Label柱負担３径１階内120有効2.Text = ""
        My.Forms.maincad.Label柱負担３径１階内120有効3.Text = ""
        My.Forms.maincad.Label柱負担３径１階内120負担1.Text = ""
        My.Forms.maincad.Label柱負担３径１階内120負担2.Text = ""
        My.Forms.maincad.Label柱負担３径１階内120負担3.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任1座背1.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任1座背2.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任1座背3.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任1細長1.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任1細長2.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任1細長3.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任1低減1.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任1低減2.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任1低減3.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任1有効1.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任1有効2.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任1有効3.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任1負担1.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任1負担2.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任1負担3.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任2座背1.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任2座背2.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任2座背3.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任2細長1.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任2細長2.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任2細長3.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任2低減1.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任2低減2.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任2低減3.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任2有効1.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任2有効2.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任2有効3.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任2負担1.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任2負担2.Text = ""
        My.Forms.maincad.Label柱負担３径１階内任2負担3.Text = ""



        ' These are cleared last, after all the values, so no print option stays ticked on a
        ' screen that now holds no results.
        My.Forms.maincad.Check柱負担3印刷.Checked = False        'チェックボックスを戻す
        ' The print checkboxes are numbered 3 to 5 and carry no floor or side in their names, so
        ' these three lines cover all of them.
        My.Forms.maincad.Check柱負担4印刷.Checked = False        'チェックボックスを戻す
        ' This is the final statement of the routine. A handler raised by any of these print
        ' checkboxes therefore runs on a screen where every text, colour, combo and optional box
        ' above has already been reset.
        My.Forms.maincad.Check柱負担5印刷.Checked = False        'チェックボックスを戻す

    End Sub

End Module
End Namespace
