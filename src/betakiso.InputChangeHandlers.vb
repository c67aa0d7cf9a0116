' Keeps the form's computed results in step with its inputs and saves confirmed settings into
' shared state. Text and combo change handlers blank stale result labels through the Clear…
' routines, but skip this while the matching …Filling flag is set. Preset buttons write fixed
' texts into design fields, and those writes fire the change handlers in turn. Confirmation
' buttons copy field text into mh.KankyoSettei slots 130 to 134 only after a Yes or OK answer. The
' grade checkboxes and the recalculation button scale base horizontal loads by a factor and round
' them up to hundredths.
Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads Radio表示印刷 rather than the sender, so the copy-count controls follow the print choice
    ''' whenever the preview radio changes. Leaving print mode also resets the count to 1.
    ''' </summary>
    Private Sub Radio表示プレビュー_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio表示プレビュー.CheckedChanged
        If Radio表示印刷.Checked = True Then
            Label331.Enabled = True
            Numeric部数.Enabled = True
            Label334.Enabled = True
        Else
            Label331.Enabled = False
            Numeric部数.Enabled = False
            Numeric部数.Value = 1
            Label334.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the checkbox into mh.ベタ基礎印刷頁有. The select-all button also sets this box, so the flag
    ''' follows that button too.
    ''' </summary>
    Private Sub Checkベタ基礎頁印刷_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Checkベタ基礎頁印刷.CheckedChanged
        If Checkベタ基礎頁印刷.Checked = True Then
            mh.ベタ基礎印刷頁有 = True
        Else
            mh.ベタ基礎印刷頁有 = False
        End If
    End Sub
    Private Sub Button風圧粗度内容登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button風圧粗度内容登録.Click
        ' Nothing is stored unless the user answers Yes. If none of the four roughness radios is
        ' checked, slot 130 keeps its earlier value while slot 131 is still overwritten with the
        ' combo text.
        If MessageBox.Show(ml.ΣΥ(), ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            If Radio風圧粗度1.Checked = True Then
                mh.KankyoSettei(130) = 1
            ElseIf Radio風圧粗度2.Checked = True Then
                mh.KankyoSettei(130) = 2
            ElseIf Radio風圧粗度3.Checked = True Then
                mh.KankyoSettei(130) = 3
            ElseIf Radio風圧粗度4.Checked = True Then
                mh.KankyoSettei(130) = 4
            End If
            mh.KankyoSettei(131) = Combo風圧粗度風速.Text
        End If
    End Sub
    Private Sub Buttonベタ基礎支持力_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonベタ基礎支持力.Click
        If MessageBox.Show(ml.ΣΤ(), ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            ' Text許容支持力度 is also one of the inputs whose edits clear the ground-pressure results.
            ' Storing it here only saves the text and recomputes nothing.
            mh.KankyoSettei(134) = Text許容支持力度.Text
        End If
    End Sub
    Private Sub Button建物高h0h1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button建物高h0h1.Click
        ' The warning shows only when both heights are empty. With just one filled in, the
        ' confirmation still appears and the empty text is stored into its slot.
        If Text水平建物h0.Text = "" And Text水平建物h1.Text = "" Then
            MessageBox.Show(ml.ΣΡ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        Else
            If MessageBox.Show(ml.ΣΣ(), ml.kfm(), MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.OK Then
                mh.KankyoSettei(132) = Text水平建物h0.Text
                mh.KankyoSettei(133) = Text水平建物h1.Text
            End If
        End If
    End Sub
    ''' <summary>
    ''' All three beam material combos share this handler. While 基礎梁Filling is set, changes leave
    ''' existing results untouched.
    ''' </summary>
    Private Sub Combo基礎梁主筋強度_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo基礎梁主筋強度.SelectedIndexChanged, Combo基礎梁STP筋強度.SelectedIndexChanged, Combo基礎梁Fc.SelectedIndexChanged
        If 基礎梁Filling = False Then Clear基礎梁AllResults()
    End Sub
    ''' <summary>
    ''' Dimension and load edits clear every beam result, whereas main-bar design edits clear only
    ''' the shear results (see Text基礎梁主筋設計_TextChanged).
    ''' </summary>
    Private Sub Text基礎梁寸法_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text基礎梁寸法.TextChanged, Text基礎梁寸法a1.TextChanged, Text基礎梁寸法a2.TextChanged, Text基礎梁寸法a3.TextChanged, Text基礎梁寸法L3.TextChanged, Text基礎梁高.TextChanged, Text基礎梁巾.TextChanged, Text基礎梁荷重w3.TextChanged, Text基礎梁荷重w2.TextChanged, Text基礎梁荷重w1.TextChanged
        If 基礎梁Filling = False Then Clear基礎梁AllResults()
    End Sub
    Private Sub Text接地圧_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text接地圧上屋重量1.TextChanged, Text接地圧上屋重量2.TextChanged, Text接地圧スラブ厚.TextChanged, Text許容支持力度.TextChanged
        If 接地圧Filling = False Then Clear接地圧Results()
    End Sub
    ''' <summary>
    ''' Slab dimension edits clear all slab results, whereas the coefficient, load and material
    ''' handlers below clear only from the moment stage onward.
    ''' </summary>
    Private Sub Textスラブ断面三_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Textスラブ断面短辺長.TextChanged, Textスラブ断面長辺長.TextChanged, Textスラブ断面厚.TextChanged
        If スラブ断面Filling = False Then ClearスラブAllResults()
    End Sub
    Private Sub Text係数_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text係数My2.TextChanged, Text係数My1.TextChanged, Text係数Mx2.TextChanged, Text係数Mx1.TextChanged, Textスラブ断面WL.TextChanged, Textスラブ断面Wh.TextChanged
        If スラブ断面Filling = False Then ClearスラブMomentOnward()
    End Sub
    Private Sub Comboスラブ断面鉄筋強度_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Comboスラブ断面鉄筋強度.SelectedIndexChanged, Comboスラブ断面Fc.SelectedIndexChanged
        If スラブ断面Filling = False Then ClearスラブMomentOnward()
    End Sub
    Private Sub Text水平スラブL2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text水平スラブL21.TextChanged, Text水平スラブL22.TextChanged
        If 水平荷重Filling = False Then
            ' These Z results are blanked before 風圧地震クリア() runs on the new span.
            Label水平スラブZ1.Text = ""
            Label水平スラブZ2.Text = ""
            風圧地震クリア()
        End If
    End Sub
    ''' <summary>
    ''' Covers H, h0, h1, h3 and h4, with the same 水平荷重Filling gate as the slab-span handler above.
    ''' </summary>
    Private Sub Text建物h0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text水平建物H.TextChanged, Text水平建物h0.TextChanged, Text水平建物h1.TextChanged, Text水平建物h4.TextChanged, Text水平建物h3.TextChanged
        If 水平荷重Filling = False Then
            Label水平建物Σh.Text = ""
            風圧地震クリア()
        End If
    End Sub
    Private Sub Buttonベタ基礎印刷全選択_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonベタ基礎印刷全選択.Click
        ' The button caption doubles as the toggle state. A caption equal to ml.mzl() checks the
        ' boxes and switches the caption to ml.mzm(), and the reverse happens for ml.mzm(). A
        ' caption matching neither does nothing.
        If Buttonベタ基礎印刷全選択.Text = ml.mzl() Then
            Buttonベタ基礎印刷全選択.Text = ml.mzm()
            ' Disabled boxes are skipped, so they keep whatever state they had before the click.
            If Checkベタ基礎表紙.Enabled = True Then Checkベタ基礎表紙.Checked = True
            If Checkベタ基礎面積長さ.Enabled = True Then Checkベタ基礎面積長さ.Checked = True
            If Checkベタ基礎建物重量.Enabled = True Then Checkベタ基礎建物重量.Checked = True
            If Checkベタ基礎層せん断力.Enabled = True Then Checkベタ基礎層せん断力.Checked = True
            If Checkベタ基礎水平荷重算定.Enabled = True Then Checkベタ基礎水平荷重算定.Checked = True
            If Checkベタ基礎接地圧算定.Enabled = True Then Checkベタ基礎接地圧算定.Checked = True
            If Checkベタ基礎基礎スラブ算定.Enabled = True Then Checkベタ基礎基礎スラブ算定.Checked = True
            If Checkベタ基礎基礎梁算定.Enabled = True Then Checkベタ基礎基礎梁算定.Checked = True
            If Checkベタ基礎人通口算定.Enabled = True Then Checkベタ基礎人通口算定.Checked = True
            ' Set without an Enabled test. The change fires Checkベタ基礎頁印刷_CheckedChanged, which
            ' updates mh.ベタ基礎印刷頁有.
            Checkベタ基礎頁印刷.Checked = True
        ElseIf Buttonベタ基礎印刷全選択.Text = ml.mzm() Then
            Buttonベタ基礎印刷全選択.Text = ml.mzl()
            If Checkベタ基礎表紙.Enabled = True Then Checkベタ基礎表紙.Checked = False
            If Checkベタ基礎面積長さ.Enabled = True Then Checkベタ基礎面積長さ.Checked = False
            If Checkベタ基礎建物重量.Enabled = True Then Checkベタ基礎建物重量.Checked = False
            If Checkベタ基礎層せん断力.Enabled = True Then Checkベタ基礎層せん断力.Checked = False
            If Checkベタ基礎水平荷重算定.Enabled = True Then Checkベタ基礎水平荷重算定.Checked = False
            If Checkベタ基礎接地圧算定.Enabled = True Then Checkベタ基礎接地圧算定.Checked = False
            If Checkベタ基礎基礎スラブ算定.Enabled = True Then Checkベタ基礎基礎スラブ算定.Checked = False
            If Checkベタ基礎基礎梁算定.Enabled = True Then Checkベタ基礎基礎梁算定.Checked = False
            If Checkベタ基礎人通口算定.Enabled = True Then Checkベタ基礎人通口算定.Checked = False
            Checkベタ基礎頁印刷.Checked = False
        End If
    End Sub
    Private Sub Text基礎梁主筋設計_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text基礎梁主筋設計c.TextChanged, Text基礎梁主筋設計b.TextChanged, Text基礎梁主筋設計a.TextChanged
        ' Not gated by 基礎梁Filling, so this recalculates even while the other beam handlers are
        ' suppressed.
        Clear基礎梁せん断Results()
    End Sub
    'スラブ短辺P1-4
    Private Sub Buttonスラブ短辺P1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonスラブ短辺P1.Click, Buttonスラブ短辺P2.Click, Buttonスラブ短辺P3.Click, Buttonスラブ短辺P4.Click
        ' The sender's property named by ml.kff() is read late-bound, once for each branch tested,
        ' and compared with 10 to 13. Each value selects one preset text, which is written to both
        ' short-side design boxes. Any other value leaves them unchanged.
        If CallByName(sender, ml.kff(), CallType.Get) = 10 Then
            Textスラブ断面設計1.Text = ml.ndj() : Textスラブ断面設計2.Text = ml.ndj()
        ElseIf CallByName(sender, ml.kff(), CallType.Get) = 11 Then
            Textスラブ断面設計1.Text = ml.myo() : Textスラブ断面設計2.Text = ml.myo()
        ElseIf CallByName(sender, ml.kff(), CallType.Get) = 12 Then
            Textスラブ断面設計1.Text = ml.nfh() : Textスラブ断面設計2.Text = ml.nfh()
        ElseIf CallByName(sender, ml.kff(), CallType.Get) = 13 Then
            Textスラブ断面設計1.Text = ml.ΣΠ() : Textスラブ断面設計2.Text = ml.ΣΠ()
        End If
    End Sub
    'スラブ長辺P1-4
    Private Sub Buttonスラブ長辺P1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonスラブ長辺P1.Click, Buttonスラブ長辺P2.Click, Buttonスラブ長辺P3.Click, Buttonスラブ長辺P4.Click
        ' Uses the same mapping as the short-side buttons but writes design boxes 3 and 4.
        If CallByName(sender, ml.kff(), CallType.Get) = 10 Then
            Textスラブ断面設計3.Text = ml.ndj() : Textスラブ断面設計4.Text = ml.ndj()
        ElseIf CallByName(sender, ml.kff(), CallType.Get) = 11 Then
            Textスラブ断面設計3.Text = ml.myo() : Textスラブ断面設計4.Text = ml.myo()
        ElseIf CallByName(sender, ml.kff(), CallType.Get) = 12 Then
            Textスラブ断面設計3.Text = ml.nfh() : Textスラブ断面設計4.Text = ml.nfh()
        ElseIf CallByName(sender, ml.kff(), CallType.Get) = 13 Then
            Textスラブ断面設計3.Text = ml.ΣΠ() : Textスラブ断面設計4.Text = ml.ΣΠ()
        End If
    End Sub
    'STP支
    Private Sub Button基礎梁STP1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button基礎梁STP1.Click, Button基礎梁STP2.Click, Button基礎梁STP3.Click
        ' Only the values 10 to 12 are handled, one for each stirrup button. Any other value
        ' changes nothing.
        If CallByName(sender, ml.kff(), CallType.Get) = 10 Then
            Text基礎梁あばら筋設計.Text = ml.ndj()
        ElseIf CallByName(sender, ml.kff(), CallType.Get) = 11 Then
            Text基礎梁あばら筋設計.Text = ml.myo()
        ElseIf CallByName(sender, ml.kff(), CallType.Get) = 12 Then
            Text基礎梁あばら筋設計.Text = ml.nfh()
        End If
    End Sub
    Private Sub Button基礎梁主筋_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button基礎梁主筋1.Click, Button基礎梁主筋2.Click, Button基礎梁主筋3.Click, Button基礎梁主筋4.Click
        ' Each assignment to a, b or c fires Text基礎梁主筋設計_TextChanged, so one click clears the
        ' shear results up to three times.
        If CallByName(sender, ml.kff(), CallType.Get) = 10 Then
            Text基礎梁主筋設計a.Text = ml.Γ() : Text基礎梁主筋設計b.Text = ml.Γ() : Text基礎梁主筋設計c.Text = ml.Γ()
        ElseIf CallByName(sender, ml.kff(), CallType.Get) = 11 Then
            Text基礎梁主筋設計a.Text = ml.Α() : Text基礎梁主筋設計b.Text = ml.Α() : Text基礎梁主筋設計c.Text = ml.Α()
        ElseIf CallByName(sender, ml.kff(), CallType.Get) = 12 Then
            Text基礎梁主筋設計a.Text = ml.Λ() : Text基礎梁主筋設計b.Text = ml.Λ() : Text基礎梁主筋設計c.Text = ml.Λ()
        ElseIf CallByName(sender, ml.kff(), CallType.Get) = 13 Then
            Text基礎梁主筋設計a.Text = ml.Ι() : Text基礎梁主筋設計b.Text = ml.Ι() : Text基礎梁主筋設計c.Text = ml.Ι()
        End If
    End Sub
    Private Sub Button基礎梁階高複写_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button基礎梁階高複写.Click
        ' The message only informs. It offers OK alone, so the copy always proceeds once it is
        ' dismissed.
        MessageBox.Show(ml.ΣΟ(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        ' Floor heights are read from the maincad form and divided by 1000, so 2900 becomes 2.9
        ' before it is formatted with ml.lmt(). Val turns non-numeric text into 0. With Radio水平階数2
        ' off, only wall height 1 is written and wall height 2 keeps its old text.
        If Radio水平階数2.Checked = True Then
            Text基礎梁壁高1.Text = Format(Val(maincad.Text階高１階.Text) / 1000, ml.lmt())
            Text基礎梁壁高2.Text = Format(Val(maincad.Text階高２階.Text) / 1000, ml.lmt())
        Else
            Text基礎梁壁高1.Text = Format(Val(maincad.Text階高平家.Text) / 1000, ml.lmt())
        End If
        ' This copy blanks Label基礎梁検討荷重2 and no other beam result.
        Label基礎梁検討荷重2.Text = ""
    End Sub
    Private Sub Check耐風等級2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check耐風等級2.CheckedChanged
        ' The adopted total Wh is blanked whenever a grade option changes, here and in the two
        ' handlers below.
        Label水平採用Wh.Text = ""
        If Check耐風等級2.Checked = True Then
            Label水平採用Whw11.Visible = True : Label水平採用Whw21.Visible = True : Label404.Visible = True
            ' Scales the base by 1.2 and rounds up to hundredths by adding 0.9 before Fix. For
            ' example, 2.31 gives 2.772, then 277.2 + 0.9 = 278.1, which truncates to 278 and so
            ' 2.78. A zero or empty base is skipped, and the label keeps its current text.
            If Val(Label水平採用Whw1.Text) > 0 Then Label水平採用Whw11.Text = Format((Fix(Val(Label水平採用Whw1.Text) * 1.2 * 100 + 0.9) / 100), ml.kfa())
            If Val(Label水平採用Whw2.Text) > 0 Then Label水平採用Whw21.Text = Format((Fix(Val(Label水平採用Whw2.Text) * 1.2 * 100 + 0.9) / 100), ml.kfa())
        Else
            Label水平採用Whw11.Text = "" : Label水平採用Whw21.Text = ""
            Label水平採用Whw11.Visible = False : Label水平採用Whw21.Visible = False : Label404.Visible = False
        End If
    End Sub
    Private Sub Check耐震等級3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check耐震等級3.CheckedChanged
        Label水平採用Wh.Text = ""
        If Check耐震等級3.Checked = True Then
            Label水平採用Whe11.Visible = True : Label水平採用Whe21.Visible = True : Label405.Visible = True
            If Val(Label水平採用Whe1.Text) > 0 Then
                ' The factor depends on mh.TaiSinTokyu: 2 uses 1.25, 3 uses 1.5, and any other
                ' value writes nothing. For example, a base of 4.00 at value 3 gives 600 + 0.9,
                ' which truncates to 600 and so 6.00.
                If mh.TaiSinTokyu = 2 Then
                    Label水平採用Whe11.Text = Format((Fix(Val(Label水平採用Whe1.Text) * 1.25 * 100 + 0.9) / 100), ml.kfa())
                ElseIf mh.TaiSinTokyu = 3 Then
                    Label水平採用Whe11.Text = Format((Fix(Val(Label水平採用Whe1.Text) * 1.5 * 100 + 0.9) / 100), ml.kfa())
                End If
            End If
            If Val(Label水平採用Whe2.Text) > 0 Then
                If mh.TaiSinTokyu = 2 Then
                    Label水平採用Whe21.Text = Format((Fix(Val(Label水平採用Whe2.Text) * 1.25 * 100 + 0.9) / 100), ml.kfa())
                ElseIf mh.TaiSinTokyu = 3 Then
                    Label水平採用Whe21.Text = Format((Fix(Val(Label水平採用Whe2.Text) * 1.5 * 100 + 0.9) / 100), ml.kfa())
                End If
            End If
        Else
            Label水平採用Whe11.Text = "" : Label水平採用Whe21.Text = ""
            Label水平採用Whe11.Visible = False : Label水平採用Whe21.Visible = False : Label405.Visible = False
        End If
    End Sub
    Private Sub Button耐風耐震時計算_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button耐風耐震時計算.Click
        Label水平採用Wh.Text = ""
        ' Unlike the checkbox handlers, this has no positive-value test. An empty base label
        ' therefore yields Fix(0.9) = 0 and a formatted zero. Options left unchecked leave their
        ' labels alone.
        If Check耐風等級2.Checked = True Then
            Label水平採用Whw11.Text = Format((Fix(Val(Label水平採用Whw1.Text) * 1.2 * 100 + 0.9) / 100), ml.kfa())
            Label水平採用Whw21.Text = Format((Fix(Val(Label水平採用Whw2.Text) * 1.2 * 100 + 0.9) / 100), ml.kfa())
        End If
        If Check耐震等級3.Checked = True Then
            If mh.TaiSinTokyu = 2 Then
                Label水平採用Whe11.Text = Format((Fix(Val(Label水平採用Whe1.Text) * 1.25 * 100 + 0.9) / 100), ml.kfa())
                Label水平採用Whe21.Text = Format((Fix(Val(Label水平採用Whe2.Text) * 1.25 * 100 + 0.9) / 100), ml.kfa())
            ElseIf mh.TaiSinTokyu = 3 Then
                Label水平採用Whe11.Text = Format((Fix(Val(Label水平採用Whe1.Text) * 1.5 * 100 + 0.9) / 100), ml.kfa())
                Label水平採用Whe21.Text = Format((Fix(Val(Label水平採用Whe2.Text) * 1.5 * 100 + 0.9) / 100), ml.kfa())
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the ground-pressure results, which no longer match the changed inputs.
    ''' </summary>
    Private Sub Clear接地圧Results()
        ' Blanks both load cases, 1 and 2, including their long-term and short-term σ and check
        ' labels, as well as the shared foundation weight.
        Label接地圧基礎重量.Text = ""
        Label接地圧重量合計1.Text = ""
        Label接地圧重量合計2.Text = ""
        Label接地圧長期σ1.Text = ""
        Label接地圧短期σ1.Text = ""
        Label長期接地圧検討1.Text = ""
        Label短期接地圧検討1.Text = ""
        Label接地圧長期σ2.Text = ""
        Label接地圧短期σ2.Text = ""
        Label長期接地圧検討2.Text = ""
        Label短期接地圧検討2.Text = ""
    End Sub
End Class
