' Menu handlers here delete rows from two tables in ma.mh. HasiraHutanData is counted by
' HasiraHutanCount and BunkatuData by BunkatuCount; in both, column 0 holds a floor number that is
' compared with ma.mh.Kaisu, and in BunkatuData column 7 holds a kind code of 1 or 2. Deletion
' zeroes all ten columns of each matching row in place, then calls PackMensekiLineTables and
' GamenSaihyoji only if a row was cleared; the delete-everything path instead resets the counts
' and only redraws. Radio handlers keep one tinted button per group and write the chosen mode into
' ma.mh flags, and two routines blank the seismic and wall-weight results.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The first Yes/No/Cancel dialog picks the scope. Yes leads to clearing every row on all
    ''' floors, No to clearing only the rows of floor ma.mh.Kaisu, and Cancel changes nothing. Both
    ''' Yes and No still need a second Yes before any row is touched.
    ''' </summary>
    Private Sub 柱負担面削除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 柱負担面削除ToolStripMenuItem.Click

        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim k As Integer = 0

        ' With no rows there is nothing to delete, so no dialog appears at all.
        If ma.mh.HasiraHutanCount = 0 Then Exit Sub

        Select Case MessageBox.Show(ma.ml.ngv, ma.ml.kfm,
                                    MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

            Case vbYes
                If MessageBox.Show(ma.ml.ngw, ma.ml.kfm,
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbYes Then

                    If ma.mh.HasiraHutanCount > 0 Then
                        ' Every row below the count is zeroed across columns 0 to 9.
                        ' PackMensekiLineTables is not called on this path; the counts are set to
                        ' zero directly instead.
                        For i = 0 To ma.mh.HasiraHutanCount - 1
                            For j = 0 To 9
                                ma.mh.HasiraHutanData(i, j) = 0
                            Next
                        Next
                        ma.mh.HasiraHutanCount = 0
                        ' Both counters end at zero after a full delete, while the floor-only path
                        ' below leaves both unchanged.
                        ma.mh.KobetuHasiraHutanCount = 0
                        GamenSaihyoji()
                    End If
                End If
            Case vbNo
                If MessageBox.Show(ma.ml.ngx, ma.ml.kfm,
                            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbYes Then

                    If ma.mh.HasiraHutanCount > 0 Then

                        ' A row matches when Val of its column 0 equals the current floor. For
                        ' example, with Kaisu = 2 a row whose column 0 holds 2 is zeroed and a row
                        ' holding 1 is kept. HasiraHutanCount is not changed in this loop.
                        For i = 0 To ma.mh.HasiraHutanCount - 1
                            If Val(ma.mh.HasiraHutanData(i, 0)) = ma.mh.Kaisu Then
                                k = k + 1
                                For j = 0 To 9
                                    ma.mh.HasiraHutanData(i, j) = 0
                                Next
                            End If
                        Next

                    End If

                    ' k counts cleared rows. PackMensekiLineTables() and the redraw run only when at least one row
                    ' was cleared; otherwise an information message is shown instead.
                    If k > 0 Then
                        PackMensekiLineTables()
                        GamenSaihyoji()
                    Else
                        MessageBox.Show(ma.ml.ngy, ma.ml.ғ,
                                    MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    End If
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Clears BunkatuData rows that are on the current floor and carry kind code 1 in column 7,
    ''' after a single Yes/No confirmation.
    ''' </summary>
    Private Sub 分割ライン削除表示階ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 分割ライン削除表示階ToolStripMenuItem.Click

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer = 0

        If ma.mh.BunkatuCount = 0 Then Exit Sub

        If MessageBox.Show(ma.ml.ngt, ma.ml.kfm,
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbYes Then

            For i = 0 To ma.mh.BunkatuCount - 1
                ' Both tests must hold. With Kaisu = 1, a row with column 0 = 1 and column 7 = 1
                ' is cleared, but a row on the same floor with column 7 = 2 is kept.
                If Val(ma.mh.BunkatuData(i, 0)) = ma.mh.Kaisu And Val(ma.mh.BunkatuData(i, 7)) = 1 Then
                    ' k counts the cleared rows; BunkatuCount itself is not reduced here.
                    k = k + 1
                    For j = 0 To 9
                        ma.mh.BunkatuData(i, j) = 0
                    Next
                End If
            Next
            ' The pack and the redraw run only when at least one row was cleared. With no match
            ' the table is untouched and the ngu message is shown.
            If k > 0 Then
                PackMensekiLineTables()
                GamenSaihyoji()
            Else
                System.Windows.Forms.MessageBox.Show(ma.ml.ngu, ma.ml.ғ,
                                                     MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Works like the current-floor version but never looks at column 0, so kind-1 rows on every
    ''' floor are cleared.
    ''' </summary>
    Private Sub 分割ライン削除全階ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 分割ライン削除全階ToolStripMenuItem.Click

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer = 0

        If ma.mh.BunkatuCount = 0 Then Exit Sub

        If MessageBox.Show(ma.ml.ngr, ma.ml.kfm,
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbYes Then
            For i = 0 To ma.mh.BunkatuCount - 1
                ' Only the kind code decides; rows with code 2, or any other value, survive.
                If Val(ma.mh.BunkatuData(i, 7)) = 1 Then
                    k = k + 1
                    For j = 0 To 9
                        ma.mh.BunkatuData(i, j) = 0
                    Next
                End If
            Next
            If k > 0 Then
                PackMensekiLineTables()
                GamenSaihyoji()
            Else
                System.Windows.Forms.MessageBox.Show(ma.ml.ngs, ma.ml.ғ,
                                                     MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Both buttons share this handler, so switching between them raises it twice: once for the
    ''' button losing its check and once for the one gaining it. Each run first restores both to the
    ''' Control colour and then tints only the checked one light cyan (192, 255, 255), so the
    ''' outcome is the same whichever event comes last.
    ''' </summary>
    Private Sub Radio大梁_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio大梁.CheckedChanged, Radio小梁.CheckedChanged

        Radio大梁.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio小梁.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

        If Radio大梁.Checked = True Then
            Radio大梁.BackColor = Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(255, Byte))
        ElseIf Radio小梁.Checked = True Then
            Radio小梁.BackColor = Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(255, Byte))
        End If

    End Sub

    ''' <summary>
    ''' Besides the tint, the checked button sets ma.mh.床複数選択Chk to False for 単選択 or True for 複選択
    ''' and shows the matching hint in the status bar. If neither is checked, the flag and the
    ''' status text keep their previous values.
    ''' </summary>
    Private Sub Radio単選択_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio単選択.CheckedChanged, Radio複選択.CheckedChanged

        Radio単選択.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio複選択.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

        If Radio単選択.Checked = True Then
            ma.mh.床複数選択Chk = False
            ToolStripStatusLabel1.Text = ma.ml.ngp
            Radio単選択.BackColor = Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(255, Byte))
        ElseIf Radio複選択.Checked = True Then
            ma.mh.床複数選択Chk = True
            ToolStripStatusLabel1.Text = ma.ml.ngq
            Radio複選択.BackColor = Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(255, Byte))
        End If

    End Sub

    ''' <summary>
    ''' Maps the three buttons to ma.mh.HasiraHutanChk values 1, 2 and 3. It also gives
    ''' RadioButton単線削除 the matching tooltip text, setting the same text in both ToolTip1 and
    ''' ToolTip2.
    ''' </summary>
    Private Sub Radio柱負担分割1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio柱負担分割1.CheckedChanged, Radio柱負担分割2.CheckedChanged, Radio柱負担分割3.CheckedChanged

        Radio柱負担分割1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio柱負担分割2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio柱負担分割3.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

        If Radio柱負担分割1.Checked = True Then
            ma.mh.HasiraHutanChk = 1
            Radio柱負担分割1.BackColor = Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(255, Byte))
            ToolTip1.SetToolTip(RadioButton単線削除, ma.ml.ngm)
            ToolTip2.SetToolTip(RadioButton単線削除, ma.ml.ngm)

        ElseIf Radio柱負担分割2.Checked = True Then
            ma.mh.HasiraHutanChk = 2
            Radio柱負担分割2.BackColor = Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(255, Byte))
            ToolTip1.SetToolTip(RadioButton単線削除, ma.ml.ngn)
            ToolTip2.SetToolTip(RadioButton単線削除, ma.ml.ngn)
        ElseIf Radio柱負担分割3.Checked = True Then
            ma.mh.HasiraHutanChk = 3
            Radio柱負担分割3.BackColor = Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(255, Byte))
            ToolTip1.SetToolTip(RadioButton単線削除, ma.ml.ngo)
            ToolTip2.SetToolTip(RadioButton単線削除, ma.ml.ngo)
        End If

    End Sub

    ''' <summary>
    ''' Follows the same pattern as the current-floor split-line deletion but selects BunkatuData
    ''' rows whose column 7 holds 2, so kind-1 rows on this floor survive.
    ''' </summary>
    Private Sub 柱負担梁表示階ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 柱負担梁表示階ToolStripMenuItem.Click

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer = 0

        If ma.mh.BunkatuCount = 0 Then Exit Sub

        If MessageBox.Show(ma.ml.ngk, ma.ml.kfm,
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbYes Then

            For i = 0 To ma.mh.BunkatuCount - 1
                ' Example: with Kaisu = 3, only rows having column 0 = 3 and column 7 = 2 are
                ' zeroed.
                If Val(ma.mh.BunkatuData(i, 0)) = ma.mh.Kaisu And Val(ma.mh.BunkatuData(i, 7)) = 2 Then
                    k = k + 1
                    For j = 0 To 9
                        ma.mh.BunkatuData(i, j) = 0
                    Next
                End If
            Next
            If k > 0 Then
                PackMensekiLineTables()
                GamenSaihyoji()
            Else
                System.Windows.Forms.MessageBox.Show(ma.ml.ngl, ma.ml.ғ,
                                                     MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The all-floor counterpart clears every BunkatuData row with kind code 2, whatever its column
    ''' 0 holds.
    ''' </summary>
    Private Sub 柱負担梁全階ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 柱負担梁全階ToolStripMenuItem.Click

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer = 0

        If ma.mh.BunkatuCount = 0 Then Exit Sub

        If MessageBox.Show(ma.ml.ngi, ma.ml.kfm,
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbYes Then
            For i = 0 To ma.mh.BunkatuCount - 1
                If Val(ma.mh.BunkatuData(i, 7)) = 2 Then
                    k = k + 1
                    For j = 0 To 9
                        ma.mh.BunkatuData(i, j) = 0
                    Next
                End If
            Next
            If k > 0 Then
                PackMensekiLineTables()
                GamenSaihyoji()
            Else
                System.Windows.Forms.MessageBox.Show(ma.ml.ngj, ma.ml.ғ,
                                                     MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        End If

    End Sub

#Region "フォーム関連イベント"

    '登録データセット
    Private Sub ResetJisinResultsAndChiikiKeisu()

        ' Clears every seismic and wall-weight result shown, zeroes Hoho1Kaberyo for all three
        ' floors and reloads the seismic zone factor from KankyoSettei(85). Label固有周期 and the
        ' building height boxes are cleared only here, not in ClearJisinResultsForRecalc.
        LabelＰeR層.Text = ""
        LabelＰe2層.Text = ""

        Label地震３階.Text = ""
        Label地震２階.Text = ""
        Label地震１階.Text = ""

        ' Indices 0, 1 and 2 are all zeroed, so no earlier value survives the reset.
        ma.mh.Hoho1Kaberyo(2) = 0.0!
        ma.mh.Hoho1Kaberyo(1) = 0.0!
        ma.mh.Hoho1Kaberyo(0) = 0.0!

        Label固有周期.Text = ""
        Text建物高h.Text = ""
        Text建物最高高.Text = ""
        Text建物軒高.Text = ""

        ' The zone factor box shows ma.ml.lwf when KankyoSettei(85) is zero or below 1.0. Only a
        ' value of 1.0 or more is shown, formatted with ma.ml.kfa. For example, 0.8 gives lwf
        ' here, while 1.2 is shown formatted.
        If Val(ma.mh.KankyoSettei(85)) = 0 Then
            Text建物地震地域係数.Text = ma.ml.lwf
        ElseIf Val(ma.mh.KankyoSettei(85)) < 1.0# Then
            Text建物地震地域係数.Text = ma.ml.lwf
        Else
            Text建物地震地域係数.Text = Format(Val(ma.mh.KankyoSettei(85)), ma.ml.kfa)
        End If
        ' The colour follows the text now in the box, not KankyoSettei(85): above 1.0 is red,
        ' below 1.0 blue and exactly 1.0 black, with Label437 coloured the same way.
        If Val(Text建物地震地域係数.Text) > 1.0# Then
            Text建物地震地域係数.ForeColor = Color.Red
            Label437.ForeColor = Color.Red
        ElseIf Val(Text建物地震地域係数.Text) < 1.0# Then
            Text建物地震地域係数.ForeColor = Color.Blue
            Label437.ForeColor = Color.Blue
        Else
            Text建物地震地域係数.ForeColor = Color.Black
            Label437.ForeColor = Color.Black
        End If

        ' The 性能 box uses a different rule: any nonzero value is formatted, including values below
        ' 1.0, and only zero gives lwf.
        If Val(ma.mh.KankyoSettei(85)) = 0 Then
            Text建物地震地域係数性能.Text = ma.ml.lwf
        Else
            Text建物地震地域係数性能.Text = Format(Val(ma.mh.KankyoSettei(85)), ma.ml.kfa)
        End If
        ' A value above 1.0 is then replaced with lwf and drawn black. So with KankyoSettei(85) =
        ' 1.2 the first box shows 1.2 in red while this box shows lwf, and with 0.8 this box shows
        ' 0.8 in blue.
        If Val(Text建物地震地域係数性能.Text) > 1.0# Then
            Text建物地震地域係数性能.Text = ma.ml.lwf
            Text建物地震地域係数性能.ForeColor = Color.Black
            Label地震地域係数性能.ForeColor = Color.Black
        ElseIf Val(Text建物地震地域係数性能.Text) < 1.0# Then
            Text建物地震地域係数性能.ForeColor = Color.Blue
            Label地震地域係数性能.ForeColor = Color.Blue
        Else
            Text建物地震地域係数性能.ForeColor = Color.Black
            Label地震地域係数性能.ForeColor = Color.Black
        End If

        ' Def地震地域係数 is read back from the displayed text rather than from KankyoSettei(85). It
        ' therefore takes whatever the box ended with, including the lwf substitution.
        ma.mh.Def地震地域係数 = CSng(Val(Text建物地震地域係数.Text))

        ' From here on, the per-storey weight, shear and required-wall labels for the R, 3 and 2
        ' storeys and the secondary 2-storey boxes are only blanked; nothing is recomputed.
        Label屋根重量R層.Text = ""
        Label太陽Ｐ重量R層.Text = ""
        Label小屋裏重量R層.Text = ""
        Label外壁重量R層.Text = ""
        Label内壁重量R層.Text = ""
        Label小計重量R層.Text = ""

        LabelΣＷR層.Text = ""
        LabelαR層.Text = ""
        LabelＡR層.Text = ""
        LabelＣR層.Text = ""
        LabelＱR層.Text = ""
        Label必要壁量R層.Text = ""
        LabelＡfR層.Text = ""

        Label屋根重量3層.Text = ""
        Label太陽Ｐ重量3層.Text = ""
        Label小屋裏重量3層.Text = ""
        Label床重量3層.Text = ""
        Labelバル重量3層.Text = ""
        Label上外壁重量3層.Text = ""
        Label上内壁重量3層.Text = ""
        Label下外壁重量3層.Text = ""
        Label下内壁重量3層.Text = ""
        Label小計重量3層.Text = ""

        LabelΣＷ3層.Text = ""
        Labelα3層.Text = ""
        LabelＡ3層.Text = ""
        LabelＣ3層.Text = ""
        LabelＱ3層.Text = ""
        Label必要壁量3層.Text = ""
        LabelＡf3層.Text = ""
        Label必要壁量係数3層.Text = ""

        Label屋根重量2層.Text = ""
        Label太陽Ｐ重量2層.Text = ""
        Label小屋裏重量2層.Text = ""
        Label床重量2層.Text = ""
        Labelバル重量2層.Text = ""
        Label上外壁重量2層.Text = ""
        Label上内壁重量2層.Text = ""
        Label下外壁重量2層.Text = ""
        Label下内壁重量2層.Text = ""
        Label小計重量2層.Text = ""

        LabelΣＷ2層.Text = ""
        Labelα2層.Text = ""
        LabelＡ2層.Text = ""
        LabelＣ2層.Text = ""
        LabelＱ2層.Text = ""
        Label必要壁量2層.Text = ""
        LabelＡf2層.Text = ""

        Text必要壁量係数R層.Text = ""
        Text必要壁量係数性能R層.Text = ""
        Text必要壁量係数2層.Text = ""
        Text必要壁量係数性能2層.Text = ""
        Label必要壁量係数R層元.Text = ""
        Label必要壁量係数性能R層元.Text = ""
        Label必要壁量係数2層元.Text = ""
        Label必要壁量係数性能2層元.Text = ""

        Text屋根重量R層2.Text = ""
        Text屋根重量2層2.Text = ""
        Text太陽Ｐ重量2層2.Text = ""
        Text小屋裏重量2層2.Text = ""

        Text下外壁重量2層2.Text = ""
        Text下内壁重量2層2.Text = ""
        Label小計重量2層2.Text = ""
        LabelＱ2層2.Text = ""
        Label必要壁量2層2.Text = ""
        Label必要壁量係数2層2.Text = ""

        Label外壁重量R層軒上.Text = ""
        Label下外壁重量2層軒上.Text = ""
        Text2層軒上重量.Text = ""

    End Sub

    '再計算データセット
    Private Sub ClearJisinResultsForRecalc()

        ' Same clearing as ResetJisinResultsAndChiikiKeisu, but the zone factor box keeps what is entered and is only
        ' recoloured. Def地震地域係数, the height boxes and the 性能 factor box are left as they are.
        LabelＰeR層.Text = ""
        LabelＰe2層.Text = ""

        Label地震３階.Text = ""
        Label地震２階.Text = ""
        Label地震１階.Text = ""

        ma.mh.Hoho1Kaberyo(2) = 0.0!
        ma.mh.Hoho1Kaberyo(1) = 0.0!
        ma.mh.Hoho1Kaberyo(0) = 0.0!

        ' Only recolours, using whatever the user has typed, and never rewrites the text. An empty
        ' box reads as 0 through Val and therefore turns blue.
        If Val(Text建物地震地域係数.Text) > 1.0# Then
            Text建物地震地域係数.ForeColor = Color.Red
            Label437.ForeColor = Color.Red
        ElseIf Val(Text建物地震地域係数.Text) < 1.0# Then
            Text建物地震地域係数.ForeColor = Color.Blue
            Label437.ForeColor = Color.Blue
        Else
            Text建物地震地域係数.ForeColor = Color.Black
            Label437.ForeColor = Color.Black
        End If

        ' The labels and boxes cleared from here down match the reset routine one for one, so a
        ' change to either list may need the same change in the other.
        Label屋根重量R層.Text = ""
        Label太陽Ｐ重量R層.Text = ""
        Label小屋裏重量R層.Text = ""
        Label外壁重量R層.Text = ""
        Label内壁重量R層.Text = ""
        Label小計重量R層.Text = ""

        LabelΣＷR層.Text = ""
        LabelαR層.Text = ""
        LabelＡR層.Text = ""
        LabelＣR層.Text = ""
        LabelＱR層.Text = ""
        Label必要壁量R層.Text = ""
        LabelＡfR層.Text = ""

        Label屋根重量3層.Text = ""
        Label太陽Ｐ重量3層.Text = ""
        Label小屋裏重量3層.Text = ""
        Label床重量3層.Text = ""
        Labelバル重量3層.Text = ""
        Label上外壁重量3層.Text = ""
        Label上内壁重量3層.Text = ""
        Label下外壁重量3層.Text = ""
        Label下内壁重量3層.Text = ""
        Label小計重量3層.Text = ""

        LabelΣＷ3層.Text = ""
        Labelα3層.Text = ""
        LabelＡ3層.Text = ""
        LabelＣ3層.Text = ""
        LabelＱ3層.Text = ""
        Label必要壁量3層.Text = ""
        LabelＡf3層.Text = ""
        Label必要壁量係数3層.Text = ""

        Label屋根重量2層.Text = ""
        Label太陽Ｐ重量2層.Text = ""
        Label小屋裏重量2層.Text = ""
        Label床重量2層.Text = ""
        Labelバル重量2層.Text = ""
        Label上外壁重量2層.Text = ""
        Label上内壁重量2層.Text = ""
        Label下外壁重量2層.Text = ""
        Label下内壁重量2層.Text = ""
        Label小計重量2層.Text = ""

        LabelΣＷ2層.Text = ""
        Labelα2層.Text = ""
        LabelＡ2層.Text = ""
        LabelＣ2層.Text = ""
        LabelＱ2層.Text = ""
        Label必要壁量2層.Text = ""
        LabelＡf2層.Text = ""

        Text必要壁量係数R層.Text = ""
        Text必要壁量係数性能R層.Text = ""
        Text必要壁量係数2層.Text = ""
        Text必要壁量係数性能2層.Text = ""
        Label必要壁量係数R層元.Text = ""
        Label必要壁量係数性能R層元.Text = ""
        Label必要壁量係数2層元.Text = ""
        Label必要壁量係数性能2層元.Text = ""

        Text屋根重量R層2.Text = ""
        Text屋根重量2層2.Text = ""
        Text太陽Ｐ重量2層2.Text = ""
        Text小屋裏重量2層2.Text = ""

        Text下外壁重量2層2.Text = ""
        Text下内壁重量2層2.Text = ""
        Label小計重量2層2.Text = ""
        LabelＱ2層2.Text = ""
        Label必要壁量2層2.Text = ""
        Label必要壁量係数2層2.Text = ""

        Label外壁重量R層軒上.Text = ""
        Label下外壁重量2層軒上.Text = ""
        Text2層軒上重量.Text = ""

    End Sub

    '地耐力重量クリア
    Private Sub Button地耐力壁重量クリア_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button地耐力壁重量クリア.Click

        ' Clears wall areas and weights for all three floors, then runs ResetJisinResultsAndChiikiKeisu, so the zone factor is
        ' also reset from KankyoSettei(85).
        Text外壁面積1.Text = ""
        Text外壁重量1.Text = ""
        Text外壁採用重量1.Text = ""
        Text内壁面積1.Text = ""
        Text内壁重量1.Text = ""
        Text内壁採用重量1.Text = ""

        Text外壁面積2.Text = ""
        Text外壁重量2.Text = ""
        Text外壁採用重量2.Text = ""
        Text内壁面積2.Text = ""
        Text内壁重量2.Text = ""
        Text内壁採用重量2.Text = ""

        Text外壁面積3.Text = ""
        Text外壁重量3.Text = ""
        Text外壁採用重量3.Text = ""
        Text内壁面積3.Text = ""
        Text内壁重量3.Text = ""
        Text内壁採用重量3.Text = ""

        ' ResetJisinResultsAndChiikiKeisu reads none of the wall boxes cleared above, so its place
        ' in this sequence does not change its result.
        ResetJisinResultsAndChiikiKeisu()
        Text地耐力平家.Text = ""
        Text地耐力その他.Text = ""

        ' With Check未計算 ticked, all six wall group boxes are tinted pale green (230, 255, 230).
        ' When it is unticked, their colours are left as they were, not restored.
        If Check未計算.Checked Then
            Group外壁重量1.BackColor = Color.FromArgb(CType(230, Byte), CType(255, Byte), CType(230, Byte))
            Group内壁重量1.BackColor = Color.FromArgb(CType(230, Byte), CType(255, Byte), CType(230, Byte))
            Group外壁重量2.BackColor = Color.FromArgb(CType(230, Byte), CType(255, Byte), CType(230, Byte))
            Group内壁重量2.BackColor = Color.FromArgb(CType(230, Byte), CType(255, Byte), CType(230, Byte))
            Group外壁重量3.BackColor = Color.FromArgb(CType(230, Byte), CType(255, Byte), CType(230, Byte))
            Group内壁重量3.BackColor = Color.FromArgb(CType(230, Byte), CType(255, Byte), CType(230, Byte))
        End If

        ' This exclamation box appears on every click, once all the clearing is done.
        System.Windows.Forms.MessageBox.Show(ma.ml.ngh, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

    End Sub

#End Region

    Private Sub Button簡地耐力壁重量クリア_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button簡地耐力壁重量クリア.Click
    End Sub
End Class
