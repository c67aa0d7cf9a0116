' Resets the maincad form's weight, load and column-check panels to a blank state in one
' parameterless routine that computes nothing and only writes control properties. It empties the
' Text of many labels and text fields, unchecks sixteen radio buttons, restores the system Window
' background on the 小径 labels and the 柱負担３径 grid cells, and hides Label712 to Label715. Nothing is
' read back and no statement depends on another, so the order of the assignments has no effect. A
' second call leaves the same state as the first. All access goes through maincad, so the routine
' must run on the thread that owns that form's controls, as WinForms requires.
Imports KabeChk6
Namespace Global.ma
Partial Module mh

    ''' <summary>
    ''' Every statement assigns a constant, so the result does not depend on what the controls held
    ''' before. The routine does not restore earlier values. Code that later fills these controls
    ''' must set Text, Checked, BackColor and Visible again itself.
    ''' </summary>
    Public Sub 柱負担検討5()

        ' The 簡易重量 labels come in １階 and ２階 pairs for 外壁, 壁断熱, 開口部 and 内壁, eight labels in all.
        ' Both floors are cleared together, so neither floor keeps an old figure while the other
        ' is blank.
        maincad.Label簡易重量外壁荷重１階.Text = ""
        maincad.Label簡易重量外壁荷重２階.Text = ""
        maincad.Label簡易重量壁断熱荷重１階.Text = ""
        maincad.Label簡易重量壁断熱荷重２階.Text = ""
        maincad.Label簡易重量開口部荷重１階.Text = ""
        maincad.Label簡易重量開口部荷重２階.Text = ""
        maincad.Label簡易重量内壁荷重１階.Text = ""
        maincad.Label簡易重量内壁荷重２階.Text = ""
        ' The two 地震 labels are cleared with the 簡易重量 labels, so the seismic display goes blank at
        ' the same time as the weight figures.
        maincad.Label地震２階.Text = ""
        maincad.Label地震１階.Text = ""
        ' The Ｒ group has five members: 屋根荷重, 太陽荷重, 断熱荷重, 荷重合計 and the 屋根重量 label. The １ group
        ' below repeats these five names.
        maincad.Text簡Ｒ屋根荷重.Text = ""
        maincad.Text簡Ｒ太陽荷重.Text = ""
        maincad.Text簡Ｒ断熱荷重.Text = ""
        maincad.Text簡Ｒ荷重合計.Text = ""
        maincad.Label簡Ｒ屋根重量.Text = ""
        ' The １ group clears the same five controls as the Ｒ group and then two more, 小屋地荷重計 and
        ' the 小屋地重量 label, so it has seven in all.
        maincad.Text簡１屋根荷重.Text = ""
        maincad.Text簡１太陽荷重.Text = ""
        maincad.Text簡１断熱荷重.Text = ""
        maincad.Text簡１荷重合計.Text = ""
        maincad.Label簡１屋根重量.Text = ""
        maincad.Text簡１小屋地荷重計.Text = ""
        maincad.Label簡１小屋地重量.Text = ""

        ' The ２階 wall group has seven controls: 外, 内, 壁断, 壁荷重計, the 壁重量 label, 壁開 and 壁外壁単位. The
        ' １階 group below clears the same seven names.
        maincad.Text簡２外荷重.Text = ""
        maincad.Text簡２内荷重.Text = ""
        maincad.Text簡２壁断荷重.Text = ""
        maincad.Text簡２壁荷重計.Text = ""
        maincad.Label簡２壁重量.Text = ""
        maincad.Text簡２壁開荷重.Text = ""
        maincad.Text簡２壁外壁単位.Text = ""

        ' The １階 wall group mirrors the ２階 group name for name. A control added to one floor is
        ' not cleared on the other unless its own line is added here.
        maincad.Text簡１外荷重.Text = ""
        maincad.Text簡１内荷重.Text = ""
        maincad.Text簡１壁断荷重.Text = ""
        maincad.Text簡１壁荷重計.Text = ""
        maincad.Label簡１壁重量.Text = ""
        maincad.Text簡１壁開荷重.Text = ""
        maincad.Text簡１壁外壁単位.Text = ""

        ' Setting Checked to False in code does not select another button in the group, unlike a
        ' user click. After these lines, no choice is selected in the Ｒ階屋根, １階屋根, ２階外壁 or １階外壁
        ' groups. CheckedChanged is raised only for a button whose value actually changes, so
        ' buttons that were already unchecked raise nothing.
        maincad.Radio簡Ｒ階屋根1.Checked = False
        maincad.Radio簡Ｒ階屋根2.Checked = False
        maincad.Radio簡Ｒ階屋根3.Checked = False
        maincad.Radio簡１階屋根1.Checked = False
        maincad.Radio簡１階屋根2.Checked = False
        maincad.Radio簡１階屋根3.Checked = False
        ' Each 外壁 group has five buttons, while each 屋根 group has three; 3+3+5+5 gives the sixteen
        ' buttons reset here. A button added to a group keeps its state through this call unless a
        ' line for it is added.
        maincad.Radio簡２階外壁1.Checked = False
        maincad.Radio簡２階外壁2.Checked = False
        maincad.Radio簡２階外壁3.Checked = False
        maincad.Radio簡２階外壁4.Checked = False
        maincad.Radio簡２階外壁5.Checked = False
        maincad.Radio簡１階外壁1.Checked = False
        maincad.Radio簡１階外壁2.Checked = False
        maincad.Radio簡１階外壁3.Checked = False
        maincad.Radio簡１階外壁4.Checked = False
        maincad.Radio簡１階外壁5.Checked = False

        ' The 地耐力 重量 fields emptied here are 1, 2, 4, 0 and 計. The seven 地耐力 fields on the
        ' following lines are emptied after them.
        maincad.Text簡地耐力重量1.Text = ""
        maincad.Text簡地耐力重量2.Text = ""
        maincad.Text簡地耐力重量4.Text = ""
        maincad.Text簡地耐力重量0.Text = ""
        maincad.Text簡地耐力重量計.Text = ""
        ' The 上屋 fields form two pairs, 平家 and その他, each with and without the 無 suffix. All four
        ' are emptied, along with the plain 平家 and その他 fields that follow.
        maincad.Text簡地耐力上屋平家.Text = ""
        maincad.Text簡地耐力上屋その他.Text = ""
        maincad.Text簡地耐力上屋平家無.Text = ""
        maincad.Text簡地耐力上屋その他無.Text = ""
        maincad.Text簡地耐力平家.Text = ""
        maincad.Text簡地耐力その他.Text = ""


        ' The ２径 grid has three 小径 labels per floor, numbered 1 to 3. Their Text is emptied here,
        ' and their BackColor is reset further down.
        maincad.Label柱負担２径１階小径1.Text = ""
        maincad.Label柱負担２径１階小径2.Text = ""
        maincad.Label柱負担２径１階小径3.Text = ""
        maincad.Label柱負担２径２階小径1.Text = ""
        maincad.Label柱負担２径２階小径2.Text = ""
        maincad.Label柱負担２径２階小径3.Text = ""
        ' For each number 1 to 3 on the １階, five labels are emptied: l5270, l866, WdAe, 座屈 and
        ' 細長比. That makes fifteen labels for the floor.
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

        ' The ２階 repeats the same five names for numbers 1 to 3, another fifteen labels. With the
        ' six 小径 labels, 36 ２径 labels are emptied in all.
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

        ' Only the six 小径 labels of the ２径 grid get their BackColor reset. The l5270, l866, WdAe,
        ' 座屈 and 細長比 labels are only emptied, so any color set on them survives this call.
        ' KnownColor.Window is resolved from the current system colors, not a fixed RGB value.
        maincad.Label柱負担２径２階小径1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担２径２階小径2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担２径２階小径3.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担２径１階小径1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担２径１階小径2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
        maincad.Label柱負担２径１階小径3.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)

        ' The 詳細柱負担 block clears 26 labels. Ｒ階屋根, ２階外壁, ２階内壁, ２階床, １階外壁 and １階内壁 each have a 重量,
        ' 面積 and 荷重 triple. The rest are 荷重2 and 支持荷重 labels.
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
        ' On the １階, each 荷重2 label is cleared right after its 荷重 label. On the ２階, the 荷重2 labels
        ' come at the end of the block, which makes no difference because the assignments are
        ' independent.
        maincad.Label詳細柱負担１階外壁荷重2.Text = ""
        maincad.Label詳細柱負担１階内壁重量.Text = ""
        maincad.Label詳細柱負担１階内壁面積.Text = ""
        maincad.Label詳細柱負担１階内壁荷重.Text = ""
        maincad.Label詳細柱負担１階内壁荷重2.Text = ""
        ' Each floor has a 支持荷重 and a 支持荷重2 label, four in total. They are cleared as an
        ' interleaved run: ２階, １階, ２階 2, １階 2.
        maincad.Label詳細柱負担２階支持荷重.Text = ""
        maincad.Label詳細柱負担１階支持荷重.Text = ""
        maincad.Label詳細柱負担２階支持荷重2.Text = ""
        maincad.Label詳細柱負担１階支持荷重2.Text = ""
        maincad.Label詳細柱負担２階外壁荷重2.Text = ""
        maincad.Label詳細柱負担２階内壁荷重2.Text = ""

        '柱負担3径を非表示に
        maincad.Label柱負担３径１階外面積.Text = ""
        ' These four 外面積 and 内面積 labels are emptied but stay visible. Among the ３径 controls, only
        ' Label712 to Label715 have Visible set to False.
        maincad.Label柱負担３径１階内面積.Text = ""

        maincad.Label柱負担３径２階外面積.Text = ""
        maincad.Label柱負担３径２階内面積.Text = ""
        ' The four labels are hidden in the order 713, 712, 714, 715, and the order has no effect.
        ' Their Text is not touched, so any text they held comes back if Visible is later set to
        ' True.
        maincad.Label713.Visible = False
        maincad.Label712.Visible = False
        maincad.Label714.Visible = False
        maincad.Label715.Visible = False

        ' The ３径 grid has four blocks for each floor and side: 105, 120, 任1 and 任2. Each block has
        ' three cells numbered 1 to 3, so each of ２階外, ２階内, １階外 and １階内 has 12 cells. Every cell
        ' is emptied here and recolored below.
        maincad.Label柱負担３径２階外1051.Text = ""
        maincad.Label柱負担３径２階外1052.Text = ""
        maincad.Label柱負担３径２階外1053.Text = ""
        maincad.Label柱負担３径２階外1201.Text = ""
        maincad.Label柱負担３径２階外1202.Text = ""
        maincad.Label柱負担３径２階外1203.Text = ""

        ' The 任 cells are named 任 plus a block digit plus a cell digit. For example, 任23 is cell 3
        ' of the 任2 block.
        maincad.Label柱負担３径２階外任11.Text = ""
        maincad.Label柱負担３径２階外任12.Text = ""
        maincad.Label柱負担３径２階外任13.Text = ""
        maincad.Label柱負担３径２階外任21.Text = ""
        maincad.Label柱負担３径２階外任22.Text = ""
        maincad.Label柱負担３径２階外任23.Text = ""

        ' ２階内 repeats the twelve-cell layout of ２階外: 1051 to 1053, 1201 to 1203, 任11 to 任13 and
        ' 任21 to 任23.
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

        ' The １階 grid uses the same four blocks and cell numbers as the ２階, first for 外 and then
        ' for 内.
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

        ' The １階内 cells are the last twelve of the 48 grid cells emptied before the BackColor
        ' pass.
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


        ' BackColor is reset on exactly the 48 cells emptied above, in the same floor, side and
        ' block order. Any earlier color on a cell is replaced by the system Window color.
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

        ' The ２階内 cells get the same Window color as ２階外, so both sides of a floor share one
        ' background after the call.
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

        ' The １階外 recoloring covers the 105, 120, 任1 and 任2 blocks, the same as the ２階 blocks
        ' above.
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

        ' This is the last recolored side, １階内. No control below this point has its BackColor
        ' changed.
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

        ' Each detail block has five row names, 座背, 細長, 低減, 有効 and 負担, each with columns 1 to 3,
        ' giving 15 labels. Four blocks per side, two sides and two floors make 16 blocks, or 240
        ' labels. None of them is recolored.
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

        ' The 120 block uses the same fifteen names as the 105 block, so its rows line up with the
        ' ones above.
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

        ' The 任1 and 任2 detail blocks use the same row names as the numbered blocks. Their cell
        ' digit comes last, after the row name.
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

        ' The ２階内 detail blocks follow the ２階外 ones in the same order: 105, 120, 任1, 任2.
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

        ' The １階 detail blocks start here with 外. Their order matches the １階 grid cells cleared
        ' earlier.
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

        ' The １階内 detail blocks are the last four of the sixteen.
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

        ' 任2 of １階内 is the final detail block. After it, none of the 240 detail labels holds text.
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
        ' After this last assignment, every listed control is blank. The ３径 detail labels stay
        ' visible, unlike Label712 to Label715.
        maincad.Label柱負担３径１階内任2負担3.Text = ""


    End Sub

End Module
End Namespace
