' Validates the inputs for an opening in a foundation beam, fills in any bar distances left at
' zero, and computes the provided and required areas and pass/fail labels for two bar groups. The
' same form part also checks a slab's span-to-thickness ratio and picks a hook result for a
' stirrup setting. Two radio buttons choose the layout, which decides which inputs are enabled and
' which formula derives the distances. Slots 135–141 of ma.mh.KankyoSettei are written by the
' register buttons after a Yes answer, and the calculation reads slots 137–141 back as defaults.
' Change handlers blank derived fields because the calculation only fills fields that read as zero
' or empty.
Partial Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in a fixed order: validate, derive any distances left at zero, compute the provided and
    ''' required area for each group, judge each group, then fill empty defaults. A failed check
    ''' shows a warning and exits before any field is written.
    ''' </summary>
    Private Sub ButtonLabel人通口配筋計算_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLabel人通口配筋計算.Click
        Dim 短期 As Single
        ' Checks run top to bottom and stop at the first failure, so only one warning appears per
        ' click. Val turns non-numeric text into 0, so text like "abc" fails the same way a blank
        ' does.
        If Text人通口基礎符号.Text = "" Then
            MessageBox.Show(ma.ml.ssw(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        ElseIf Val(Text人通口開口部幅.Text) = 0 Then
            MessageBox.Show(ma.ml.ssx(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        ElseIf Val(Text人通口開口部高.Text) = 0 Then
            MessageBox.Show(ma.ml.ΣΈ(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        ElseIf Val(Text人通口配筋本数1.Text) = 0 Or Val(Text人通口配筋本数2.Text) = 0 Then
            MessageBox.Show(ma.ml.ΣΉ(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        Else
            ' The four extra beam inputs are checked only in the second layout, because the radio
            ' handler disables and blanks them in the first.
            If Radio基礎梁配置位置2.Checked = True Then
                If Val(Text人通口スラブ厚.Text) = 0 Then
                    MessageBox.Show(ma.ml.ΣΊ(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                ElseIf Val(Text人通口地中梁深.Text) = 0 Then
                    MessageBox.Show(ma.ml.ΣΌ(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                ElseIf Val(Text人通口地中梁底幅.Text) = 0 Then
                    MessageBox.Show(ma.ml.ΣΎ(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                ElseIf Val(Text人通口地中梁斜め幅.Text) = 0 Then
                    MessageBox.Show(ma.ml.ΣΏ(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            ElseIf Radio基礎梁配置位置1.Checked = True Then
            End If
        End If
        ' A distance is derived only when its box reads 0, so a typed value is kept. The change
        ' handlers blank these boxes so that a new height or depth forces the distance to be
        ' derived again. Example: slab 150, depth 600 and DD1 50 give 700.
        If Radio基礎梁配置位置2.Checked = True Then
            If Val(Text人通口配筋距離1.Text) = 0 Then
                Text人通口配筋距離1.Text = Val(Text人通口スラブ厚.Text) + Val(Text人通口地中梁深.Text) - Val(Text人通口基礎梁上DD1.Text)
            End If
            If Val(Text人通口配筋距離2.Text) = 0 Then
                Text人通口配筋距離2.Text = Val(Text人通口スラブ厚.Text) + Val(Text人通口地中梁深.Text) - Val(Text人通口基礎梁上DD2.Text)
            End If
        ElseIf Radio基礎梁配置位置1.Checked = True Then
            ' The second above-ground height is derived first because both distances below use it.
            ' Example: height 900 minus opening 400 gives 500, and with embedment 300 and DD1 50
            ' the distance becomes 750.
            If Val(Text人通口基礎梁地上高2.Text) = 0 Then
                Text人通口基礎梁地上高2.Text = Val(Text人通口基礎梁地上高.Text) - Val(Text人通口開口部高.Text)
            End If
            If Val(Text人通口配筋距離1.Text) = 0 Then
                Text人通口配筋距離1.Text = Val(Text人通口基礎梁地上高2.Text) + Val(Text人通口基礎梁根入深.Text) - Val(Text人通口基礎梁上DD1.Text)
            End If
            If Val(Text人通口配筋距離2.Text) = 0 Then
                Text人通口配筋距離2.Text = Val(Text人通口基礎梁地上高2.Text) + Val(Text人通口基礎梁根入深.Text) - Val(Text人通口基礎梁上DD2.Text)
            End If
        End If
        ' Provided area is the bar count times a fixed per-bar figure chosen by the trimmed size
        ' text; for example, 4 bars at 198 give 792. The anchorage length is filled from the same
        ' choice. An unmatched size leaves both boxes unchanged, but the anchorage judgment below
        ' is still set.
        If Trim(Combo人通口配筋径1.Text) = ma.ml.µџ() Then
            Label人通口配筋断面積1.Text = Val(Text人通口配筋本数1.Text) * 127
            Text人通口配筋定着長1.Text = ma.ml.µҐ()
        ElseIf Trim(Combo人通口配筋径1.Text) = ma.ml.Σΐ() Then
            Label人通口配筋断面積1.Text = Val(Text人通口配筋本数1.Text) * 198
            Text人通口配筋定着長1.Text = ma.ml.ΣΑ()
        ElseIf Trim(Combo人通口配筋径1.Text) = ma.ml.ΣΒ() Then
            Label人通口配筋断面積1.Text = Val(Text人通口配筋本数1.Text) * 285
            Text人通口配筋定着長1.Text = ma.ml.ΣΓ()
        End If
        Label人通口配筋定着長検討1.Text = ma.ml.lva()
        ' Same lookup for the second group, using its own count and size boxes.
        If Trim(Combo人通口配筋径2.Text) = ma.ml.µџ() Then
            Label人通口配筋断面積2.Text = Val(Text人通口配筋本数2.Text) * 127
            Text人通口配筋定着長2.Text = ma.ml.µҐ()
        ElseIf Trim(Combo人通口配筋径2.Text) = ma.ml.Σΐ() Then
            Label人通口配筋断面積2.Text = Val(Text人通口配筋本数2.Text) * 198
            Text人通口配筋定着長2.Text = ma.ml.ΣΑ()
        ElseIf Trim(Combo人通口配筋径2.Text) = ma.ml.ΣΒ() Then
            Label人通口配筋断面積2.Text = Val(Text人通口配筋本数2.Text) * 285
            Text人通口配筋定着長2.Text = ma.ml.ΣΓ()
        End If
        Label人通口配筋定着長検討2.Text = ma.ml.lva()
        短期 = (Val(Text人通口基礎梁上d1.Text) / Val(Text人通口配筋距離1.Text)) * Val(Label人通口基礎梁上鉄筋断面.Text)
        ' The required area scales the beam's bar area by d over the derived distance, held in a
        ' Single. Fix(x + 0.9) rounds up unless the fraction is 0.1 or less. With d 350, distance
        ' 700 and area 401 the result is 200.5, which becomes 201, while an exact 200 stays 200.
        Label人通口配筋必要断面積1.Text = Fix(短期 + 0.9)
        短期 = (Val(Text人通口基礎梁上d2.Text) / Val(Text人通口配筋距離2.Text)) * Val(Label人通口基礎梁下鉄筋断面.Text)
        ' The second group uses d2, distance 2 and the beam's lower bar area.
        Label人通口配筋必要断面積2.Text = Fix(短期 + 0.9)
        ' A zero beam area blanks the judgment instead of passing it, since the required area
        ' would then also be 0. Otherwise the pass text is shown when the provided area is at
        ' least the required area.
        If Val(Label人通口基礎梁上鉄筋断面.Text) = 0 Then
            Label人通口配筋断面積検討1.Text = ""
        ElseIf Val(Label人通口配筋断面積1.Text) >= Val(Label人通口配筋必要断面積1.Text) Then
            Label人通口配筋断面積検討1.Text = ma.ml.lva()
        Else
            Label人通口配筋断面積検討1.Text = ma.ml.mac()
        End If
        If Val(Label人通口基礎梁下鉄筋断面.Text) = 0 Then
            Label人通口配筋断面積検討2.Text = ""
        ElseIf Val(Label人通口配筋断面積2.Text) >= Val(Label人通口配筋必要断面積2.Text) Then
            Label人通口配筋断面積検討2.Text = ma.ml.lva()
        Else
            Label人通口配筋断面積検討2.Text = ma.ml.mac()
        End If
        ' Each of these five fields is filled only when it is empty. A stored setting in slots
        ' 137–141 takes priority, and a built-in default is used otherwise, so values saved by the
        ' register button come back in later calculations.
        If Text人通口斜め配筋径1.Text = "" Then
            If ma.mh.KankyoSettei(137) = "" Then
                Text人通口斜め配筋径1.Text = ma.ml.µџ()
            Else
                Text人通口斜め配筋径1.Text = ma.mh.KankyoSettei(137)
            End If
        End If
        If Text人通口斜め配筋径検討1.Text = "" Then
            If ma.mh.KankyoSettei(138) = "" Then
                Text人通口斜め配筋径検討1.Text = ma.ml.µҐ()
            Else
                Text人通口斜め配筋径検討1.Text = ma.mh.KankyoSettei(138)
            End If
        End If
        If Text人通口せん断配筋ピッチ1.Text = "" Then
            If ma.mh.KankyoSettei(139) = "" Then
                Text人通口せん断配筋ピッチ1.Text = ma.ml.nfh()
            Else
                Text人通口せん断配筋ピッチ1.Text = ma.mh.KankyoSettei(139)
            End If
        End If
        If Label人通口せん断配筋ピッチ検討1.Text = "" Then
            If ma.mh.KankyoSettei(140) = "" Then
                Label人通口せん断配筋ピッチ検討1.Text = ma.ml.lva()
            Else
                Label人通口せん断配筋ピッチ検討1.Text = ma.mh.KankyoSettei(140)
            End If
        End If
        If Text人通口せん断配筋径.Text = "" Then
            If ma.mh.KankyoSettei(141) = "" Then
                Text人通口せん断配筋径.Text = ma.ml.µґ()
            Else
                Text人通口せん断配筋径.Text = ma.mh.KankyoSettei(141)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handles both radios, so one switch runs it twice. The result depends only on which radio is
    ''' checked, so the second run changes nothing. Both backgrounds are reset first so that only
    ''' the checked one ends up highlighted.
    ''' </summary>
    Private Sub Radio基礎梁配置位置_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio基礎梁配置位置2.CheckedChanged, Radio基礎梁配置位置1.CheckedChanged
        Radio基礎梁配置位置1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio基礎梁配置位置2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        ' First layout: hides the second layout's figures and disables and blanks the slab and
        ' underground-beam inputs, so validation and derivation ignore them. It also enables the
        ' second above-ground height.
        If Radio基礎梁配置位置1.Checked = True Then
            Radio基礎梁配置位置1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Label430.Visible = True
            PictureBox41.Visible = True
            Label454.Visible = True
            Label431.Visible = False
            PictureBox40.Visible = False
            PictureBox44.Visible = False
            Label467.Enabled = False
            Label468.Enabled = False
            Label469.Enabled = False
            Label425.Enabled = False
            Text人通口スラブ厚.Enabled = False
            Text人通口地中梁深.Enabled = False
            Text人通口地中梁底幅.Enabled = False
            Text人通口地中梁斜め幅.Enabled = False
            Text人通口スラブ厚.Text = ""
            Text人通口地中梁深.Text = ""
            Text人通口地中梁底幅.Text = ""
            Text人通口地中梁斜め幅.Text = ""
            Text人通口スラブ厚.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Text人通口地中梁深.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Text人通口地中梁底幅.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Text人通口地中梁斜め幅.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Label426.Enabled = True
            Text人通口基礎梁地上高2.Enabled = True
            Text人通口基礎梁地上高2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Label464.Visible = True
            PictureBox42.Visible = True
            Label465.Visible = False
            PictureBox43.Visible = False
        ElseIf Radio基礎梁配置位置2.Checked = True Then
            Radio基礎梁配置位置2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Label430.Visible = False
            PictureBox41.Visible = False
            Label454.Visible = False
            Label431.Visible = True
            PictureBox40.Visible = True
            PictureBox44.Visible = True
            Label467.Enabled = True
            Label468.Enabled = True
            Label469.Enabled = True
            Label425.Enabled = True
            Text人通口スラブ厚.Enabled = True
            Text人通口地中梁深.Enabled = True
            Text人通口地中梁底幅.Enabled = True
            Text人通口地中梁斜め幅.Enabled = True
            Text人通口スラブ厚.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
            Text人通口地中梁深.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
            Text人通口地中梁底幅.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
            Text人通口地中梁斜め幅.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
            Label426.Enabled = False
            Text人通口基礎梁地上高2.Enabled = False
            Text人通口基礎梁地上高2.Text = ""
            Text人通口基礎梁地上高2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Label464.Visible = False
            PictureBox42.Visible = False
            Label465.Visible = True
            PictureBox43.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Both values must be nonzero before the Yes/No prompt appears. On Yes they are stored in
    ''' slots 135 and 136, and nothing is saved on No.
    ''' </summary>
    Private Sub Button人通口DD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button人通口DD.Click
        If Val(Text人通口基礎梁上DD1.Text) = 0 Then
            MessageBox.Show(ma.ml.ssu(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        ElseIf Val(Text人通口基礎梁上DD2.Text) = 0 Then
            MessageBox.Show(ma.ml.ssv(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Else
            If MessageBox.Show(ma.ml.sst(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                ma.mh.KankyoSettei(135) = Text人通口基礎梁上DD1.Text
                ma.mh.KankyoSettei(136) = Text人通口基礎梁上DD2.Text
            End If
        End If
    End Sub
    ''' <summary>
    ''' After confirmation, saves the five fields without validation, blanks included. A blank slot
    ''' makes the calculation fall back to its built-in default.
    ''' </summary>
    Private Sub Button人通口斜めせん断登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button人通口斜めせん断登録.Click
        If MessageBox.Show(ma.ml.sst(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            ma.mh.KankyoSettei(137) = Text人通口斜め配筋径1.Text
            ma.mh.KankyoSettei(138) = Text人通口斜め配筋径検討1.Text
            ma.mh.KankyoSettei(139) = Text人通口せん断配筋ピッチ1.Text
            ma.mh.KankyoSettei(140) = Label人通口せん断配筋ピッチ検討1.Text
            ma.mh.KankyoSettei(141) = Text人通口せん断配筋径.Text
        End If
    End Sub
    ''' <summary>
    ''' Blanking the beam's bar area makes the next calculation compute a required area of 0 and
    ''' leave the area judgment blank until this label is filled again.
    ''' </summary>
    Private Sub Combo人通口基礎梁上径_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo人通口基礎梁上径.SelectedIndexChanged
        Label人通口基礎梁上鉄筋断面.Text = ""
    End Sub
    Private Sub Combo人通口基礎梁下径_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo人通口基礎梁下径.SelectedIndexChanged
        Label人通口基礎梁下鉄筋断面.Text = ""
    End Sub
    ''' <summary>
    ''' Clears the area, the anchorage length and both judgments so results for the old size are not
    ''' shown. The calculation button refills them.
    ''' </summary>
    Private Sub Combo人通口配筋径1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo人通口配筋径1.SelectedIndexChanged
        Label人通口配筋断面積1.Text = ""
        Label人通口配筋断面積検討1.Text = ""
        Text人通口配筋定着長1.Text = ""
        Label人通口配筋定着長検討1.Text = ""
    End Sub
    Private Sub Combo人通口配筋径2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo人通口配筋径2.SelectedIndexChanged
        Label人通口配筋断面積2.Text = ""
        Label人通口配筋断面積検討2.Text = ""
        Text人通口配筋定着長2.Text = ""
        Label人通口配筋定着長検討2.Text = ""
    End Sub
    ''' <summary>
    ''' Blanking the distances and the derived above-ground height makes the next calculation
    ''' derive them from the new height.
    ''' </summary>
    Private Sub Text人通口開口部高_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text人通口開口部高.TextChanged
        Text人通口基礎梁地上高2.Text = ""
        Text人通口配筋距離1.Text = ""
        Text人通口配筋距離2.Text = ""
    End Sub
    ''' <summary>
    ''' Blanking both distances makes the next calculation derive them again with the new depth.
    ''' </summary>
    Private Sub Text人通口地中梁深_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text人通口地中梁深.TextChanged
        Text人通口配筋距離1.Text = ""
        Text人通口配筋距離2.Text = ""
    End Sub
    ''' <summary>
    ''' Checks run in order: mark present, both lengths present, both lengths at least 10, and a
    ''' nonzero thickness. Only the first failure is reported.
    ''' </summary>
    Private Sub ButtondL計算_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtondL計算.Click
        If Textスラブ断面符号.Text = "" Then
            MessageBox.Show(ma.ml.sso(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        ElseIf Textスラブ断面短辺長.Text = "" Or Textスラブ断面長辺長.Text = "" Then
            MessageBox.Show(ma.ml.Σµ(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        ElseIf Val(Textスラブ断面短辺長.Text) < 10 Or Val(Textスラブ断面長辺長.Text) < 10 Then
            MessageBox.Show(ma.ml.ssp(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        ElseIf Val(Textスラブ断面厚.Text) = 0 Then
            MessageBox.Show(ma.ml.ssq(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Else
            ' Divides the short side by the thickness and rounds with Fix(x + 0.9). For example,
            ' 4000 / 150 = 26.67 becomes 27, which is below 30, so the first result text is shown.
            ' At 30 or more the second text is shown along with a warning. The long side is only
            ' validated and is not used in the ratio.
            Dim 短期 As Integer = Fix((Val(Textスラブ断面短辺長.Text) / Val(Textスラブ断面厚.Text)) + 0.9)
            Labelスラブ厚判定1.Text = ma.ml.nbc() & 短期
            If 短期 < 30 Then
                Labelスラブ厚判定2.Text = ma.ml.ssr()
            Else
                Labelスラブ厚判定2.Text = ma.ml.sss()
                MessageBox.Show(ma.ml.Σº(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Both named hook options give the same result when the Pw value exceeds 0.2, and at 0.2 or
    ''' below each option has its own text. Any other selection blanks the result. Pw is read only
    ''' when the selection changes, so a later Pw change does not update this label.
    ''' </summary>
    Private Sub Comboあばら筋フック_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Comboあばら筋フック.SelectedIndexChanged
        If Comboあばら筋フック.Text = ma.ml.ssj() Then
            If Val(Label基礎梁せん断Pw.Text) > 0.2 Then
                Labelフック有無.Text = ma.ml.ssk()
            Else
                Labelフック有無.Text = ma.ml.ssl()
            End If
        ElseIf Comboあばら筋フック.Text = ma.ml.ssm() Then
            If Val(Label基礎梁せん断Pw.Text) > 0.2 Then
                Labelフック有無.Text = ma.ml.ssk()
            Else
                Labelフック有無.Text = ma.ml.ssn()
            End If
        Else
            Labelフック有無.Text = ""
        End If
    End Sub
End Class
