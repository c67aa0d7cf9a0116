' Works a foundation-beam design sheet step by step. Each button reads earlier results back from
' labels and text boxes with Val and writes formatted results that the next button uses. The depth
' buttons derive dd and j from Label基礎梁D, and the short-term button adds the Text基礎梁Mh/Qh inputs
' to the long-term moments and shears. When Radio基礎梁短期計算1 is checked, it also sets Label長期短期,
' which then picks the long-term (ML/QL) or short-term (MS/QS) loads and stress values in the
' main-bar and bond/shear steps. The bar count from the main-bar step feeds the perimeter check,
' and the Pw label from the shear step feeds the stirrup spacing, so after an input changes the
' buttons must be run again in that order.
Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    Private Sub Button基礎梁１段計算_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button基礎梁１段計算.Click

        ' A zero or non-numeric depth blanks both dd and j rather than showing negative values.
        If Val(Label基礎梁D.Text) = 0 Then
            Text基礎梁dd.Text = "" : Label基礎梁j.Text = ""
        Else
            ' dd is D less 7, and j is 0.875 of dd; for example D = 60 gives dd = 53 and j =
            ' 46.375 before formatting.
            Text基礎梁dd.Text = Val(Label基礎梁D.Text) - 7
            Label基礎梁j.Text = Format(Val(Text基礎梁dd.Text) * 0.875, ma.ml.җ)
        End If

        ' Every change to dd or j is followed by this call, so results based on the old j are not
        ' left in place.
        Clear基礎梁主筋Results()

    End Sub

    Private Sub Button基礎梁２段計算_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button基礎梁２段計算.Click

        If Val(Label基礎梁D.Text) = 0 Then
            Text基礎梁dd.Text = "" : Label基礎梁j.Text = ""
        Else
            ' Same as the one-layer button but with an offset of 10; D = 60 gives dd = 50 and j =
            ' 43.75.
            Text基礎梁dd.Text = Val(Label基礎梁D.Text) - 10
            Label基礎梁j.Text = Format(Val(Text基礎梁dd.Text) * 0.875, ma.ml.җ)
        End If

        Clear基礎梁主筋Results()

    End Sub

    Private Sub Button基礎梁ｊ再計算_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button基礎梁ｊ再計算.Click

        ' Recomputes j from a dd the user typed; a zero, negative or non-numeric dd shows a
        ' warning and blanks both fields.
        If Val(Text基礎梁dd.Text) > 0 Then
            Label基礎梁j.Text = Format(Val(Text基礎梁dd.Text) * 0.875, ma.ml.җ)
        Else
            System.Windows.Forms.MessageBox.Show(ma.ml.stx, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Text基礎梁dd.Text = ""
            Label基礎梁j.Text = ""
        End If

        Clear基礎梁主筋Results()

    End Sub

    Private Sub Button基礎梁短期合計_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button基礎梁短期合計.Click


        ' Only in this mode are the five seismic inputs checked; if any is zero, the user may
        ' still go on (Yes) or stop with nothing changed (No).
        If Radio基礎梁短期計算1.Checked Then
            If (Val(Text基礎梁Mha.Text) = 0 Or Val(Text基礎梁Mhc.Text) = 0 Or Val(Text基礎梁Mhb.Text) = 0 Or Val(Text基礎梁Qha.Text) = 0 Or Val(Text基礎梁Qhb.Text) = 0) Then
                If System.Windows.Forms.MessageBox.Show(ma.ml.Τө, ma.ml.ª, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    GoTo 計算
                Else
                    Exit Sub
                End If
            End If
        End If
計算:
        ' Each short-term value is the long-term label plus the matching additional input.
        Label基礎梁MSa.Text = Format(Val(Label基礎梁MLa.Text) + Val(Text基礎梁Mha.Text), ma.ml.kfa)
        Label基礎梁MSc.Text = Format(Val(Label基礎梁MLc.Text) + Val(Text基礎梁Mhc.Text), ma.ml.kfa)
        Label基礎梁MSb.Text = Format(Val(Label基礎梁MLb.Text) + Val(Text基礎梁Mhb.Text), ma.ml.kfa)
        Label基礎梁QSa.Text = Format(Val(Label基礎梁QLa.Text) + Val(Text基礎梁Qha.Text), ma.ml.kfa)
        Label基礎梁QSb.Text = Format(Val(Label基礎梁QLb.Text) + Val(Text基礎梁Qhb.Text), ma.ml.kfa)

        If Radio基礎梁短期計算1.Checked Then
            ' If any additional moment is more than half its long-term moment, Label長期短期 gets
            ' ma.ml.Σј, otherwise ma.ml.Σє. When the radio is unchecked the label keeps whatever
            ' it held before.
            If Val(Text基礎梁Mha.Text) / Val(Label基礎梁MLa.Text) > 0.5 Or Val(Text基礎梁Mhc.Text) / Val(Label基礎梁MLc.Text) > 0.5 Or Val(Text基礎梁Mhb.Text) / Val(Label基礎梁MLb.Text) > 0.5 Then
                Label長期短期.Text = ma.ml.Σј
            Else
                Label長期短期.Text = ma.ml.Σє
            End If
        End If


    End Sub

    Private Sub Button基礎梁主筋計算_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button基礎梁主筋計算.Click

        Dim Fs, J, Pt, At1, At2 As Single
        Pt = 0 : At1 = 0 : At2 = 0
        ' J is j divided by 100 and is used as the lever arm in each M / (Fs·J) below.
        J = Val(Label基礎梁j.Text) / 100 : Pt = 0 : At1 = 0 : At2 = 0

        If Val(Label基礎梁j.Text) = 0 Then
            System.Windows.Forms.MessageBox.Show(ma.ml.ΤӨ, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' ma.ml.Σє selects the long-term moments and the lower stress for each steel choice; any
        ' other label text selects the short-term moments and higher stresses.
        If Label長期短期.Text = ma.ml.Σє Then
            If Trim(Combo基礎梁主筋強度.Text) = ma.ml.ΣҸ Then
                Fs = 195 / 10
            ElseIf Trim(Combo基礎梁主筋強度.Text) = ma.ml.Σҹ Then
                Fs = 215 / 10
            ElseIf Trim(Combo基礎梁主筋強度.Text) = ma.ml.ΣҺ Then
                Fs = 215 / 10
            End If

            If Val(Label基礎梁MLa.Text) = 0 Then
                Pt = 0
            Else
                ' A zero moment gives a zero area instead of dividing, and a zero area later shows
                ' the empty result.
                Pt = Val(Label基礎梁MLa.Text) / (Fs * J)
            End If
            If Val(Label基礎梁MLc.Text) = 0 Then
                At2 = 0
            Else
                At2 = Val(Label基礎梁MLc.Text) / (Fs * J)
            End If
            If Val(Label基礎梁MLb.Text) = 0 Then
                At1 = 0
            Else
                At1 = Val(Label基礎梁MLb.Text) / (Fs * J)
            End If

        Else
            If Trim(Combo基礎梁主筋強度.Text) = ma.ml.ΣҸ Then
                Fs = 295 / 10
            ElseIf Trim(Combo基礎梁主筋強度.Text) = ma.ml.Σҹ Then
                Fs = 345 / 10
            ElseIf Trim(Combo基礎梁主筋強度.Text) = ma.ml.ΣҺ Then
                Fs = 390 / 10
            End If

            If Val(Label基礎梁MSa.Text) = 0 Then
                Pt = 0
            Else
                Pt = Val(Label基礎梁MSa.Text) / (Fs * J)
            End If
            If Val(Label基礎梁MSc.Text) = 0 Then
                At2 = 0
            Else
                At2 = Val(Label基礎梁MSc.Text) / (Fs * J)
            End If
            If Val(Label基礎梁MSb.Text) = 0 Then
                At1 = 0
            Else
                At1 = Val(Label基礎梁MSb.Text) / (Fs * J)
            End If
        End If

        If Pt = 0 Then
            Label基礎梁主筋ata.Text = ma.ml.kfa
        Else
            ' Rounds up to 0.01 unless the excess is under 0.001; 2.341 gives 235.0 and shows
            ' 2.35, while 2.3405 gives 234.95 and shows 2.34.
            Label基礎梁主筋ata.Text = Format(Fix(Pt * 100 + 0.9) / 100, ma.ml.kfa)
        End If

        If At2 = 0 Then
            Label基礎梁主筋atc.Text = ma.ml.kfa
        Else
            Label基礎梁主筋atc.Text = Format(Fix(At2 * 100 + 0.9) / 100, ma.ml.kfa)
        End If
        If At1 = 0 Then
            Label基礎梁主筋atb.Text = ma.ml.kfa
        Else
            Label基礎梁主筋atb.Text = Format(Fix(At1 * 100 + 0.9) / 100, ma.ml.kfa)
        End If

        ' sa is the area per bar for the chosen Combo基礎梁主筋 entry; an entry matching none of the
        ' five leaves sa at 0.
        Dim sa As Single = 0
        If Trim(Combo基礎梁主筋.Text) = ma.ml.µґ Then
            sa = 0.713
        ElseIf Trim(Combo基礎梁主筋.Text) = ma.ml.µџ Then
            sa = 1.27
        ElseIf Trim(Combo基礎梁主筋.Text) = ma.ml.Σΐ Then
            sa = 1.98
        ElseIf Trim(Combo基礎梁主筋.Text) = ma.ml.ΣΒ Then
            sa = 2.85
        ElseIf Trim(Combo基礎梁主筋.Text) = ma.ml.Τҹ Then
            sa = 3.88
        End If


        ' Bars needed at each position are the rounded area read back from its label divided by
        ' the area of one bar.
        If Pt = 0 Then
            Label基礎梁主筋計算a.Text = ma.ml.kfa
        Else
            Label基礎梁主筋計算a.Text = Format(Val(Label基礎梁主筋ata.Text) / sa, ma.ml.kfa)
        End If
        If At2 = 0 Then
            Label基礎梁主筋計算c.Text = ma.ml.kfa
        Else
            Label基礎梁主筋計算c.Text = Format(Val(Label基礎梁主筋atc.Text) / sa, ma.ml.kfa)
        End If
        If At1 = 0 Then
            Label基礎梁主筋計算b.Text = ma.ml.kfa
        Else
            Label基礎梁主筋計算b.Text = Format(Val(Label基礎梁主筋atb.Text) / sa, ma.ml.kfa)
        End If

        ' The largest of the three counts is used, so all three positions get the same design
        ' count.
        Dim Tenkyori As Single = Val(Label基礎梁主筋計算a.Text)
        If Tenkyori < Val(Label基礎梁主筋計算b.Text) Then Tenkyori = Val(Label基礎梁主筋計算b.Text)
        If Tenkyori < Val(Label基礎梁主筋計算c.Text) Then Tenkyori = Val(Label基礎梁主筋計算c.Text)

        ' Rounds up unless the fraction is under 0.01; 3.2 becomes 4, while 3.005 gives 3.995 and
        ' stays 3.
        Tenkyori = Fix(Tenkyori + 0.99)

        Text基礎梁主筋設計a.Text = Tenkyori
        Text基礎梁主筋設計b.Text = Tenkyori
        Text基礎梁主筋設計c.Text = Tenkyori

    End Sub

    Private Sub Button基礎梁主筋付着計算_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button基礎梁主筋付着計算.Click

        Dim J, Fs, Qa, Qb, Fa, TpAb, TpAa As Single
        J = 0 : Fs = 0 : Qa = 0 : Qb = 0 : Fa = 0 : TpAb = 0 : TpAa = 0

        ' Runs only if at least one design count from the main-bar step is present.
        If Text基礎梁主筋設計a.Text = "" And Text基礎梁主筋設計c.Text = "" And Text基礎梁主筋設計b.Text = "" Then
            System.Windows.Forms.MessageBox.Show(ma.ml.ΤҸ, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Sigma_i is a per-bar factor for the same bar choices as sa; multiplied by the bar count
        ' it gives the design perimeter.
        Dim Sigma_i As Single = 0
        If Trim(Combo基礎梁主筋.Text) = ma.ml.µґ Then
            Sigma_i = 3
        ElseIf Trim(Combo基礎梁主筋.Text) = ma.ml.µџ Then
            Sigma_i = 4
        ElseIf Trim(Combo基礎梁主筋.Text) = ma.ml.Σΐ Then
            Sigma_i = 5
        ElseIf Trim(Combo基礎梁主筋.Text) = ma.ml.ΣΒ Then
            Sigma_i = 6
        ElseIf Trim(Combo基礎梁主筋.Text) = ma.ml.Τҹ Then
            Sigma_i = 7
        End If

        Dim x, y As Integer
        ' The a and b counts are truncated to whole numbers and written back; only those two are
        ' used in the bond check.
        x = Fix(Val(Text基礎梁主筋設計a.Text))
        y = Fix(Val(Text基礎梁主筋設計b.Text))
        Text基礎梁主筋設計a.Text = x : Text基礎梁主筋設計b.Text = y

        Label基礎梁周長設計a.Text = x * Sigma_i
        Label基礎梁周長設計b.Text = y * Sigma_i

        ' Label長期短期 again picks the long-term or short-term case for the bond coefficient J, the
        ' shear coefficient Fs, the shear forces and the stirrup stress Fa.
        If Label長期短期.Text = ma.ml.Σє Then
            If Combo基礎梁Fc.Text = ma.ml.ΤҺ Then
                J = 0.12 : Fs = 0.06
            ElseIf Combo基礎梁Fc.Text = ma.ml.ΤҖ Then
                J = 0.14 : Fs = 0.07
            ElseIf Combo基礎梁Fc.Text = ma.ml.Τһ Then
                J = 0.154 : Fs = 0.073
            End If
            Qa = Val(Label基礎梁QLa.Text)
            Qb = Val(Label基礎梁QLb.Text)

            If Combo基礎梁STP筋強度.Text = ma.ml.Τҗ Then
                Fa = 195 / 10
            ElseIf Combo基礎梁STP筋強度.Text = ma.ml.ΤӘ Then
                Fa = 215 / 10
            ElseIf Combo基礎梁STP筋強度.Text = ma.ml.Τә Then
                Fa = 215 / 10
            End If
        Else
            If Combo基礎梁Fc.Text = ma.ml.ΤҺ Then
                J = 0.18 : Fs = 0.09
            ElseIf Combo基礎梁Fc.Text = ma.ml.ΤҖ Then
                J = 0.21 : Fs = 0.105
            ElseIf Combo基礎梁Fc.Text = ma.ml.Τһ Then
                J = 0.231 : Fs = 0.109
            End If
            Qa = Val(Label基礎梁QSa.Text)
            Qb = Val(Label基礎梁QSb.Text)

            If Combo基礎梁STP筋強度.Text = ma.ml.Τҗ Then
                Fa = 295 / 10
            ElseIf Combo基礎梁STP筋強度.Text = ma.ml.ΤӘ Then
                Fa = 345 / 10
            ElseIf Combo基礎梁STP筋強度.Text = ma.ml.Τә Then
                Fa = 390 / 10
            End If
        End If

        ' Required perimeter is Q / (J·j), where J here is the bond coefficient from the Fc
        ' choice, not the lever arm used in the main-bar step.
        Label基礎梁周長a.Text = Format(Qa / (J * Val(Label基礎梁j.Text)), ma.ml.kfa)
        Label基礎梁周長b.Text = Format(Qb / (J * Val(Label基礎梁j.Text)), ma.ml.kfa)

        ' The design perimeter must be strictly greater than the required one to get ma.ml.lva.
        If Val(Label基礎梁周長設計a.Text) > Val(Label基礎梁周長a.Text) Then
            Label基礎梁周長判定a.Text = ma.ml.lva
        Else
            Label基礎梁周長判定a.Text = ma.ml.mac
        End If
        If Val(Label基礎梁周長設計b.Text) > Val(Label基礎梁周長b.Text) Then
            Label基礎梁周長判定b.Text = ma.ml.lva
        Else
            Label基礎梁周長判定b.Text = ma.ml.mac
        End If

        ' Concrete shear capacity is Fs·b·j, and both ends share one value.
        Label基礎梁せん断a.Text = Format(Fs * Val(Label基礎梁b.Text) * Val(Label基礎梁j.Text), ma.ml.kfa)
        Label基礎梁せん断b.Text = Label基礎梁せん断a.Text

        If Val(Label基礎梁せん断a.Text) >= Qa Then
            Label基礎梁せん断判a.Text = ma.ml.lva
        Else
            Label基礎梁せん断判a.Text = ma.ml.mac
            ' When capacity falls short, the stirrup ratio is the excess shear over 0.5·Fa·b·j
            ' plus 0.002; an end that passes keeps 0.
            TpAa = ((Qa - Val(Label基礎梁せん断a.Text)) / (0.5 * Fa * Val(Label基礎梁b.Text) * Val(Label基礎梁j.Text))) + 0.002
        End If
        If Val(Label基礎梁せん断b.Text) >= Qb Then
            Label基礎梁せん断判b.Text = ma.ml.lva
        Else
            Label基礎梁せん断判b.Text = ma.ml.mac
            TpAb = ((Qb - Val(Label基礎梁せん断b.Text)) / (0.5 * Fa * Val(Label基礎梁b.Text) * Val(Label基礎梁j.Text))) + 0.002
        End If

        If TpAa > 0.002 And TpAb > 0.002 Then
            If TpAa > TpAb Then
                ' Turns the ratio into a percentage rounded up to 0.01; 0.00345 gives 34.5 + 0.9 =
                ' 35.4, truncated to 35, shown as 0.35.
                Label基礎梁せん断Pw.Text = Format(Fix(TpAa * 10000 + 0.9) / 100, ma.ml.kfa)
            Else
                Label基礎梁せん断Pw.Text = Format(Fix(TpAb * 10000 + 0.9) / 100, ma.ml.kfa)
            End If
        ElseIf TpAa > 0.002 Then
            Label基礎梁せん断Pw.Text = Format(Fix(TpAa * 10000 + 0.9) / 100, ma.ml.kfa)
        ElseIf TpAb > 0.002 Then
            Label基礎梁せん断Pw.Text = Format(Fix(TpAb * 10000 + 0.9) / 100, ma.ml.kfa)
        Else
            ' If neither end needs more than the 0.002 base ratio, Pw shows ma.ml.lwn, and the
            ' stirrup step then stops with its message.
            Label基礎梁せん断Pw.Text = ma.ml.lwn
        End If

        ' J and Fs are reloaded from the long-term coefficients so both long-term and short-term
        ' capacities are shown whichever case was checked above.
        If Combo基礎梁Fc.Text = ma.ml.ΤҺ Then
            J = 0.12 : Fs = 0.06
        ElseIf Combo基礎梁Fc.Text = ma.ml.ΤҖ Then
            J = 0.14 : Fs = 0.07
        ElseIf Combo基礎梁Fc.Text = ma.ml.Τһ Then
            J = 0.154 : Fs = 0.073
        End If

        Label基礎梁長せん断a.Text = Format(Fs * Val(Label基礎梁b.Text) * Val(Label基礎梁j.Text), ma.ml.kfa)
        Label基礎梁長せん断b.Text = Label基礎梁長せん断a.Text

        If Combo基礎梁Fc.Text = ma.ml.ΤҺ Then
            J = 0.18 : Fs = 0.09
        ElseIf Combo基礎梁Fc.Text = ma.ml.ΤҖ Then
            J = 0.21 : Fs = 0.105
        ElseIf Combo基礎梁Fc.Text = ma.ml.Τһ Then
            J = 0.231 : Fs = 0.109
        End If

        Label基礎梁短せん断a.Text = Format(Fs * Val(Label基礎梁b.Text) * Val(Label基礎梁j.Text), ma.ml.kfa)
        Label基礎梁短せん断b.Text = Label基礎梁短せん断a.Text

    End Sub

    Private Sub Button基礎梁STP計算_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button基礎梁STP計算.Click

        Dim Pw, Sata As Single
        Pw = 0 : Sata = 0

        ' Pw here first holds one bar's area for the chosen stirrup entry, then the area of the
        ' pair when the two-leg radio is checked.
        If Trim(Combo基礎梁STP.Text) = ma.ml.µґ Then
            Pw = 0.713
        ElseIf Trim(Combo基礎梁STP.Text) = ma.ml.µџ Then
            Pw = 1.27
        ElseIf Trim(Combo基礎梁STP.Text) = ma.ml.Σΐ Then
            Pw = 1.98
        ElseIf Trim(Combo基礎梁STP.Text) = ma.ml.ΣΒ Then
            Pw = 2.85
        End If

        If Radio基礎梁あばら筋2.Checked Then Pw = Pw * 2

        If Val(Label基礎梁せん断Pw.Text) > 0 Then
            ' Spacing is area·1000 / (Pw% · b), truncated; for example 1.426 with Pw 0.35 and b 40
            ' gives 101.857, shown as 101.
            Label基礎梁あばら筋計算.Text = Fix(Pw * 1000 / (Val(Label基礎梁せん断Pw.Text) * Val(Label基礎梁b.Text)))
        Else
            System.Windows.Forms.MessageBox.Show(ma.ml.Τҳ, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Sata = Val(Label基礎梁あばら筋計算.Text)
        ' A zero spacing leaves the design text unchanged; otherwise the spacing falls into one of
        ' four bands, with 100, 150 and 200 as the bounds.
        If Sata = 0 Then
        ElseIf Sata < 100 Then
            Text基礎梁あばら筋設計.Text = ma.ml.man
        ElseIf Sata < 150 Then
            Text基礎梁あばら筋設計.Text = ma.ml.ndj
        ElseIf Sata < 200 Then
            Text基礎梁あばら筋設計.Text = ma.ml.myo
        Else
            Text基礎梁あばら筋設計.Text = ma.ml.nfh
        End If


    End Sub

    Private Sub Button接地圧保存_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button接地圧保存.Click

        ' Saving is refused until the long-term σ1 result has been filled in.
        If Label接地圧長期σ1.Text = "" Then
            System.Windows.Forms.MessageBox.Show(ma.ml.ΤҲ, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Settejia1 runs only after the user confirms with Yes; No leaves everything as it was.
        If System.Windows.Forms.MessageBox.Show(ma.ml.ΣΛ, ma.ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            GoTo Line1
        Else
            Exit Sub
        End If

Line1:
        Call Settejia1()

    End Sub

End Class
