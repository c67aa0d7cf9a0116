' Event handlers for the betakiso form that fill its slab, ground-pressure (接地圧) and
' horizontal-load (水平) fields. The results pass from one step to the next through the labels, not
' through variables. Button接地圧上屋重量複写 fills the upper-structure weights from maincad.
' Button接地圧単位重量計算 turns the slab thickness into totals. Button接地圧計算 reads those totals and the
' Label接地圧Wh value written by Button接地圧Wh複写. Running 接地圧計算 before the earlier steps compares empty
' labels, which Val reads as 0.
Imports KabeChk6.ma.mh
Imports KabeChk6.ma.ml
Imports KabeChk6.lz.md.Forms

Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 1 or 2 by the slab radio handler. It stays at the Integer default of 0 until that
    ''' handler first runs.
    ''' </summary>
    Dim スラブ配筋No As Integer

    ''' <summary>
    ''' One handler serves both radios, so a single user switch can run it twice: once for the radio
    ''' that turns off and once for the one that turns on. Both backgrounds are reset first, so only
    ''' the checked radio keeps the highlight.
    ''' </summary>
    Private Sub スラブ配筋1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radioスラブ配筋1.CheckedChanged, Radioスラブ配筋2.CheckedChanged
        Radioスラブ配筋1.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radioスラブ配筋2.BackColor = Color.FromKnownColor(KnownColor.Control)
        If Radioスラブ配筋1.Checked = True Then
            Radioスラブ配筋1.BackColor = Color.FromArgb(192, 255, 255)
            スラブ配筋No = 1
        ElseIf Radioスラブ配筋2.Checked = True Then
            ' Option 2 is refused when Textスラブ断面厚 is 15 or less. An empty box also counts, because
            ' Val("") is 0.
            If Val(Textスラブ断面厚.Text) <= 15 Then
                ' Setting Checked here raises CheckedChanged again, so this handler runs nested
                ' with option 1 checked before the rest of this branch finishes.
                Radioスラブ配筋1.Checked = True
                Radioスラブ配筋1.BackColor = Color.FromArgb(192, 255, 255)
                スラブ配筋No = 1
                MessageBox.Show(ml.Υψ(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            Else
                Radioスラブ配筋2.BackColor = Color.FromArgb(192, 255, 255)
                スラブ配筋No = 2
            End If
        End If
        ' Runs on every call, including the nested one, so a change of option always clears the
        ' results that depend on it.
        ClearスラブDjAndMomentOnward()
    End Sub

    ''' <summary>
    ''' Wired only to Radio基礎梁あばら筋1's event, but it repaints both radios so that the checked one is
    ''' highlighted.
    ''' </summary>
    Private Sub 基礎梁あばら筋_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio基礎梁あばら筋1.CheckedChanged
        Radio基礎梁あばら筋1.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio基礎梁あばら筋2.BackColor = Color.FromKnownColor(KnownColor.Control)
        If Radio基礎梁あばら筋1.Checked = True Then
            Radio基礎梁あばら筋1.BackColor = Color.FromArgb(192, 255, 255)
        ElseIf Radio基礎梁あばら筋2.Checked = True Then
            Radio基礎梁あばら筋2.BackColor = Color.FromArgb(192, 255, 255)
        End If
    End Sub

    ''' <summary>
    ''' Element 63 of Beta水平荷重 must be nonzero, or the handler stops before touching any label.
    ''' </summary>
    Private Sub 接地圧Wh複写_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button接地圧Wh複写.Click
        Dim Wh1 As Single
        Dim Wh2 As Single
        If Val(Beta水平荷重(63)) = 0 Then
            MessageBox.Show(ml.Τқ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) : Exit Sub
        End If
        If Val(Beta接地圧(接地圧Row, 11)) = 0 Then
        ElseIf Val(Beta水平荷重(63)) <> Val(Beta接地圧(接地圧Row, 11)) Then
            If MessageBox.Show(ml.Υχ(), ml.ª(), MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.OK Then
            End If
        End If


        ' Old σ values and check texts are cleared only when 接地圧Filling is False.
        If 接地圧Filling = False Then
            すべて消去()
        End If

        ' Label接地圧Whw gets the larger of elements 43 and 55. For example, 1.2 and 1.5 give 1.5.
        If Val(Beta水平荷重(43)) < Val(Beta水平荷重(55)) Then
            Wh1 = Val(Beta水平荷重(55))
        Else
            Wh1 = Val(Beta水平荷重(43))
        End If
        Label接地圧Whw.Text = Format(Wh1, ml.kfa)
        ' When element 66 equals ml.mxc(), the larger of elements 67 and 68 competes with that
        ' value. With 67 = 1.8 and 68 = 1.6, Wh2 is 1.8 and beats 1.5.
        If Beta水平荷重(66) = ml.mxc() Then
            If Val(Beta水平荷重(67)) < Val(Beta水平荷重(68)) Then
                Wh2 = Val(Beta水平荷重(68))
            Else
                Wh2 = Val(Beta水平荷重(67))
            End If
            If Wh1 < Wh2 Then
                Label接地圧Whw.Text = Format(Wh2, ml.kfa)
            Else
                Label接地圧Whw.Text = Format(Wh1, ml.kfa) 'ノーマルに戻す
            End If

        End If '耐風に添加荷重による増し

        ' Wh1 and Wh2 swap roles here: Wh2 holds the larger of elements 61 and 62, and Wh1 holds
        ' the larger of elements 70 and 71.
        If Val(Beta水平荷重(61)) < Val(Beta水平荷重(62)) Then
            Wh2 = Val(Beta水平荷重(62))
        Else
            Wh2 = Val(Beta水平荷重(61))
        End If
        Label接地圧Whe.Text = Format(Wh2, ml.kfa)
        If Beta水平荷重(69) = ml.mxc() Then '耐震に添加荷重による増し
            If Val(Beta水平荷重(70)) < Val(Beta水平荷重(71)) Then
                Wh1 = Val(Beta水平荷重(71))
            Else
                Wh1 = Val(Beta水平荷重(70))
            End If
            If Wh1 < Wh2 Then
                Label接地圧Whe.Text = Format(Wh2, ml.kfa)
            Else
                Label接地圧Whe.Text = Format(Wh1, ml.kfa) 'ノーマルに戻す
            End If
        End If
        ' Label接地圧Wh is element 63 alone, whatever values the Whw and Whe labels show.
        Label接地圧Wh.Text = Format(Val(Beta水平荷重(63)), ml.kfa)
    End Sub

    ''' <summary>
    ''' Blanks the long-term and short-term σ labels and the check texts for both rows.
    ''' </summary>
    Private Sub すべて消去()
        Label接地圧長期σ1.Text = ""
        Label接地圧短期σ1.Text = ""
        Label長期接地圧検討1.Text = ""
        Label短期接地圧検討1.Text = ""

        Label接地圧長期σ2.Text = ""
        Label接地圧短期σ2.Text = ""
        Label長期接地圧検討2.Text = ""
        Label短期接地圧検討2.Text = ""
    End Sub

    ''' <summary>
    ''' Adopts one horizontal load from the wind pair (Whw) and the seismic pair (Whe).
    ''' </summary>
    Private Sub 水平採用複写_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button水平採用複写.Click
        Dim Wh1, Wh2 As Single
        Wh1 = 0 : Wh2 = 0
        ' Each pair needs at least one nonzero label, or no result is written.
        If Val(Label水平採用Whw1.Text) = 0 And Val(Label水平採用Whw2.Text) = 0 Then
            MessageBox.Show(ml.Υυ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) : Exit Sub
        End If
        If Val(Label水平採用Whe1.Text) = 0 And Val(Label水平採用Whe2.Text) = 0 Then
            MessageBox.Show(ml.Υφ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) : Exit Sub
        End If
        ' Wh1 is the larger wind value and Wh2 the larger seismic value.
        If Val(Label水平採用Whw1.Text) < Val(Label水平採用Whw2.Text) Then
            Wh1 = Val(Label水平採用Whw2.Text)
        Else
            Wh1 = Val(Label水平採用Whw1.Text)
        End If
        If Val(Label水平採用Whe1.Text) < Val(Label水平採用Whe2.Text) Then
            Wh2 = Val(Label水平採用Whe2.Text)
        Else
            Wh2 = Val(Label水平採用Whe1.Text)
        End If
        ' With neither grade box checked, the larger of Wh1 and Wh2 is shown. On a tie both
        ' branches show the same number.
        If Check耐風等級2.Checked = False And Check耐震等級3.Checked = False Then
            If Wh1 > Wh2 Then
                Label水平採用Wh.Text = Format(Wh1, ml.kfa)
            Else
                Label水平採用Wh.Text = Format(Wh2, ml.kfa)
            End If
        Else
            ' A checked box can only raise its side: Wh1 rises to the largest of itself, Whw11 and
            ' Whw21, and Wh2 likewise with Whe11 and Whe21.
            If Check耐風等級2.Checked Then 'チェックがある場合
                If Wh1 < Val(Label水平採用Whw11.Text) Then
                    Wh1 = Val(Label水平採用Whw11.Text)
                End If
                If Wh1 < Val(Label水平採用Whw21.Text) Then
                    Wh1 = Val(Label水平採用Whw21.Text)
                End If
            End If
            If Check耐震等級3.Checked Then
                If Wh2 < Val(Label水平採用Whe11.Text) Then
                    Wh2 = Val(Label水平採用Whe11.Text)
                End If
                If Wh2 < Val(Label水平採用Whe21.Text) Then
                    Wh2 = Val(Label水平採用Whe21.Text)
                End If
            End If
            ' Example: Wh1 = 2.0 raised by Whw21 = 2.6, and Wh2 = 2.4 left as it is, gives 2.6.
            If Wh1 < Wh2 Then
                Label水平採用Wh.Text = Format(Wh2, ml.kfa)
            Else
                Label水平採用Wh.Text = Format(Wh1, ml.kfa)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The information message shows before any check, so it still appears when the copy then stops
    ''' for an empty source.
    ''' </summary>
    Private Sub 接地圧上屋重量複写_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button接地圧上屋重量複写.Click
        ' Reads the maincad Text地耐力 fields only when KeisanHoho is 11 and 建物重量選択Chk is True.
        ' Otherwise it reads the Text簡地耐力 fields.
        If KeisanHoho = 11 And 建物重量選択Chk = True Then
            MessageBox.Show(ml.Υσ(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            ' For Kaidate 0 only row 1 is filled, from the 平家 field. For any Kaidate other than 0
            ' or 1 nothing is copied.
            If Kaidate = 0 Then
                If maincad.Text地耐力上屋平家.Text = "" Then
                    MessageBox.Show(ml.suu(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) : Exit Sub
                End If
                Text接地圧上屋重量1.Text = Format(Val(maincad.Text地耐力上屋平家.Text), ml.kfa)
            ElseIf Kaidate = 1 Then
                If maincad.Text地耐力上屋その他.Text = "" Then
                    MessageBox.Show(ml.suu(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) : Exit Sub
                End If
                Text接地圧上屋重量1.Text = Format(Val(maincad.Text地耐力上屋その他.Text), ml.kfa)
                ' Only the その他 source is checked for emptiness. An empty 平家 source becomes 0
                ' through Val and Format.
                Text接地圧上屋重量2.Text = Format(Val(maincad.Text地耐力上屋平家.Text), ml.kfa)
            End If
        Else
            MessageBox.Show(ml.Υτ(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            If Kaidate = 0 Then
                If maincad.Text簡地耐力上屋平家.Text = "" Then
                    MessageBox.Show(ml.suv(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) : Exit Sub
                End If
                Text接地圧上屋重量1.Text = Format(Val(maincad.Text簡地耐力上屋平家.Text), ml.kfa)
            ElseIf Kaidate = 1 Then
                If maincad.Text簡地耐力上屋その他.Text = "" Then
                    MessageBox.Show(ml.suv(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) : Exit Sub
                End If
                Text接地圧上屋重量1.Text = Format(Val(maincad.Text簡地耐力上屋その他.Text), ml.kfa)
                Text接地圧上屋重量2.Text = Format(Val(maincad.Text簡地耐力上屋平家.Text), ml.kfa)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Stops at the first missing input, so at most one message appears.
    ''' </summary>
    Private Sub 接地圧単位重量計算_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button接地圧単位重量計算.Click
        Dim Slb重量 As Single
        Dim Ks As Integer
        If Text接地圧スラブ符号.Text = "" Then
            MessageBox.Show(ml.Υν(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) : Exit Sub
        End If
        If Text許容支持力度.Text = "" Then
            MessageBox.Show(ml.Υξ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) : Exit Sub
        End If
        If Kaidate = 0 Then
            If Val(Text接地圧上屋重量1.Text) = 0 Then
                MessageBox.Show(ml.Υο(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) : Exit Sub
            End If
        ElseIf Kaidate = 1 Then
            ' The second weight is required only when its textbox is visible.
            If Val(Text接地圧上屋重量1.Text) = 0 Then
                MessageBox.Show(ml.Υπ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) : Exit Sub
            ElseIf Val(Text接地圧上屋重量2.Text) = 0 And Text接地圧上屋重量2.Visible = True Then
                MessageBox.Show(ml.Υρ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) : Exit Sub
            End If
        End If
        If Val(Text接地圧スラブ厚.Text) = 0 Then
            MessageBox.Show(ml.Υς(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) : Exit Sub
        End If
        ' Fix drops the fraction, and the box is rewritten with the whole number. For example,
        ' "15.7" becomes 15.
        Ks = Fix(Val(Text接地圧スラブ厚.Text))
        Text接地圧スラブ厚.Text = Ks
        ' Rounds Ks * 0.24 to the nearest hundredth. For example, Ks = 15 gives Fix(360 + 0.5) /
        ' 100 = 3.6.
        Slb重量 = Fix(Ks * 0.24 * 100 + 0.5) / 100
        Label接地圧基礎重量.Text = Format(Slb重量, ml.kfa)
        ' The sums reread the formatted label text, so they add the displayed value. Row 2 is
        ' summed even when its weight box is empty (Val gives 0).
        Label接地圧重量合計1.Text = Format(Val(Text接地圧上屋重量1.Text) + Val(Label接地圧基礎重量.Text), ml.kfa)
        Label接地圧重量合計2.Text = Format(Val(Text接地圧上屋重量2.Text) + Val(Label接地圧基礎重量.Text), ml.kfa)
    End Sub

    ''' <summary>
    ''' Long-term σ is compared with Text許容支持力度, and short-term σ with twice that value. Example:
    ''' allowable 20, total 18 and Wh 3 give long-term 18 ≤ 20 and short-term 21 ≤ 40.
    ''' </summary>
    Private Sub 接地圧計算_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button接地圧計算.Click
        ' Long-term σ is the weight total copied unchanged from the label filled by 接地圧単位重量計算.
        Label接地圧長期σ1.Text = Label接地圧重量合計1.Text
        Label接地圧長期σ2.Text = Label接地圧重量合計2.Text
        If Val(Label接地圧長期σ1.Text) <= Val(Text許容支持力度.Text) Then
            Label長期接地圧検討1.Text = ml.Υι() & Val(Text許容支持力度.Text) & ml.Υκ()
        Else
            Label長期接地圧検討1.Text = ml.Υλ() & Val(Text許容支持力度.Text) & ml.Υμ()
        End If
        If Val(Label接地圧長期σ2.Text) <= Val(Text許容支持力度.Text) Then
            Label長期接地圧検討2.Text = ml.Υι() & Val(Text許容支持力度.Text) & ml.Υκ()
        Else
            Label長期接地圧検討2.Text = ml.Υλ() & Val(Text許容支持力度.Text) & ml.Υμ()
        End If

        ' When unchecked, the short-term σ and check labels for both rows are blanked.
        If Check短期接地圧検討.Checked = True Then
            Label接地圧短期σ1.Text = Format(Val(Label接地圧重量合計1.Text) + Val(Label接地圧Wh.Text), ml.kfa)
            Label接地圧短期σ2.Text = Format(Val(Label接地圧重量合計2.Text) + Val(Label接地圧Wh.Text), ml.kfa)
            ' The text is built as ml.Υι, the doubled value, then ml.Υκ when σ is within the
            ' limit, and as ml.Υλ/ml.Υμ around the doubled value otherwise.
            If Val(Label接地圧短期σ1.Text) <= Val(Text許容支持力度.Text) * 2 Then
                Label短期接地圧検討1.Text = ml.Υι() & Val(Text許容支持力度.Text) * 2 & ml.Υκ()
            Else
                Label短期接地圧検討1.Text = ml.Υλ() & Val(Text許容支持力度.Text) * 2 & ml.Υμ()
            End If
            If Val(Label接地圧短期σ2.Text) <= Val(Text許容支持力度.Text) * 2 Then
                Label短期接地圧検討2.Text = ml.Υι() & Val(Text許容支持力度.Text) * 2 & ml.Υκ()
            Else
                Label短期接地圧検討2.Text = ml.Υλ() & Val(Text許容支持力度.Text) * 2 & ml.Υμ()
            End If
        Else
            Label接地圧短期σ1.Text = ""
            Label短期接地圧検討1.Text = ""

            Label接地圧短期σ2.Text = ""
            Label短期接地圧検討2.Text = ""
        End If
        ' Row 2's σ labels are blanked here, after the checks have already been written.
        If Kaidate = 0 Then
            Label接地圧長期σ2.Text = ""
            Label接地圧短期σ2.Text = ""
        ElseIf Kaidate = 1 Then
            ' Chooses the same maincad source set as 接地圧上屋重量複写. When its two 床面 fields hold equal
            ' text, row 2 is blanked.
            If KeisanHoho = 11 And 建物重量選択Chk = True Then
                If maincad.Text地耐力床面1.Text = maincad.Text地耐力床面2.Text Then
                    Label接地圧長期σ2.Text = ""
                    Label接地圧短期σ2.Text = ""
                End If
            Else
                If maincad.Text簡地耐力床面1.Text = maincad.Text簡地耐力床面2.Text Then
                    Label接地圧長期σ2.Text = ""
                    Label接地圧短期σ2.Text = ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Z values use only L11 and L12. L21 and L22 are validated only when Radio水平階数2 is
    ''' checked.
    ''' </summary>
    Private Sub 水平スラブZ計算_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button水平スラブZ計算.Click
        Dim S1, S2 As Single
        ' If neither storey radio is checked, no validation runs and empty boxes compute as 0.
        If Radio水平階数1.Checked = True Then
            If Text水平スラブL11.Text = "" Or Text水平スラブL12.Text = "" Then
                MessageBox.Show(ml.Υη(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) : Exit Sub
            ElseIf Val(Text水平スラブL11.Text) > 50 Or Val(Text水平スラブL12.Text) > 50 Then
                MessageBox.Show(ml.Υθ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) : Exit Sub
            End If
        ElseIf Radio水平階数2.Checked = True Then
            If Text水平スラブL11.Text = "" Or Text水平スラブL12.Text = "" Or Text水平スラブL21.Text = "" Or Text水平スラブL22.Text = "" Then
                MessageBox.Show(ml.Υη(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) : Exit Sub
            ElseIf Val(Text水平スラブL11.Text) > 50 Or Val(Text水平スラブL12.Text) > 50 Or Val(Text水平スラブL21.Text) > 50 Or Val(Text水平スラブL22.Text) > 50 Then
                MessageBox.Show(ml.Υθ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) : Exit Sub
            End If
        End If

        ' Each side length must be at most 50.
        S1 = Val(Text水平スラブL11.Text) : S2 = Val(Text水平スラブL12.Text)
        ' Adding 0.9 hundredths before Fix rounds up any remainder of 0.1 hundredths or more. For
        ' example, S1 = S2 = 1 gives 1/6 * 100 + 0.9 = 17.57, so Z1 is 0.17.
        Label水平スラブZ1.Text = Format(Fix(S1 * S2 ^ 2 / 6 * 100 + 0.9) / 100, ml.kfa)
        Label水平スラブZ2.Text = Format(Fix(S2 * S1 ^ 2 / 6 * 100 + 0.9) / 100, ml.kfa)
    End Sub
End Class
