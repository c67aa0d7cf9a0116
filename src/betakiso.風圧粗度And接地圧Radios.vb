' Handles the CheckedChanged events of three radio-button groups on the betakiso form. Each
' handler first resets every button in its group to the system Control colour, then paints the
' checked button pale cyan (RGB 192, 255, 255). The 水平階数 pair also shows or hides one fixed set of
' controls, most of whose names carry 2F. The 接地圧 group picks one of six cases, rows 0 to 5 of
' ma.mh.Beta接地圧, may offer to save the case being left, reloads the fields from the new row, and
' on alternate calls checks the loaded weights against maincad fields, clearing stored columns
' that disagree. State kept across calls sits in SkipNextSavePrompt, 接地圧RadioFirstDone,
' RadioEventParity, 接地圧Row and bil.
Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves all four 風圧粗度 buttons, so adding a button to the group means adding it
    ''' both to the Handles list and to the reset and If chain below.
    ''' </summary>
    Private Sub Radio風圧粗度1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio風圧粗度4.CheckedChanged, Radio風圧粗度3.CheckedChanged, Radio風圧粗度2.CheckedChanged, Radio風圧粗度1.CheckedChanged

        ' A change of selection raises CheckedChanged on both the cleared and the newly set
        ' button. Resetting every button first makes either call give the same result, and if none
        ' is checked, all four stay plain.
        Radio風圧粗度1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio風圧粗度2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio風圧粗度3.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio風圧粗度4.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

        If Radio風圧粗度1.Checked = True Then
            Radio風圧粗度1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        ElseIf Radio風圧粗度2.Checked = True Then
            Radio風圧粗度2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        ElseIf Radio風圧粗度3.Checked = True Then
            Radio風圧粗度3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        ElseIf Radio風圧粗度4.Checked = True Then
            Radio風圧粗度4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        End If

    End Sub

    ''' <summary>
    ''' Serves both 水平階数 buttons with the same reset-then-highlight pattern. If neither is checked,
    ''' both colours reset and the visibility of the controls below is left unchanged.
    ''' </summary>
    Private Sub Radio水平階数1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio水平階数1.CheckedChanged, Radio水平階数2.CheckedChanged

        Radio水平階数1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio水平階数2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

        If Radio水平階数1.Checked = True Then
            Radio水平階数1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            ' Option 1 hides, and option 2 shows, the same 34 controls. The two lists must stay
            ' identical, or a control would be left hidden or shown after switching back.
            Label20.Visible = False
            Label26.Visible = False
            LineShape31.Visible = False
            LineShape34.Visible = False
            Label36.Visible = False
            Text水平建物h3.Visible = False
            Label358.Visible = False
            Label359.Visible = False
            Label360.Visible = False
            Text水平スラブL21.Visible = False
            Text水平スラブL22.Visible = False
            Label128.Visible = False
            Label125.Visible = False
            Label風圧2F位置高1.Visible = False
            Label風圧2F位置高2.Visible = False
            Label風圧2Fkz.Visible = False
            Label風圧2FCpeU.Visible = False
            Label風圧2FCpeD.Visible = False
            Label風圧2FCf.Visible = False
            Label風圧2F風圧力.Visible = False
            Text風圧2F張見付縦.Visible = False
            Text風圧2F張見付巾.Visible = False
            Text風圧2F張見付面積.Visible = False
            Label風圧2F張Pw.Visible = False
            Label風圧2F張M.Visible = False
            Text風圧2F桁見付縦.Visible = False
            Text風圧2F桁見付巾.Visible = False
            Text風圧2F桁見付面積.Visible = False
            Label風圧2F桁Pw.Visible = False
            Label風圧2F桁M.Visible = False
            Label47.Visible = False
            Label地震2F位置高.Visible = False
            Text地震2FQe.Visible = False
            Label地震2FM.Visible = False
        ElseIf Radio水平階数2.Checked = True Then
            Radio水平階数2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Label20.Visible = True
            Label26.Visible = True
            LineShape31.Visible = True
            LineShape34.Visible = True
            Label36.Visible = True
            Text水平建物h3.Visible = True
            Label358.Visible = True
            Label359.Visible = True
            Label360.Visible = True
            Text水平スラブL21.Visible = True
            Text水平スラブL22.Visible = True
            Label128.Visible = True
            Label125.Visible = True
            Label風圧2F位置高1.Visible = True
            Label風圧2F位置高2.Visible = True
            Label風圧2Fkz.Visible = True
            Label風圧2FCpeU.Visible = True
            Label風圧2FCpeD.Visible = True
            Label風圧2FCf.Visible = True
            Label風圧2F風圧力.Visible = True
            Text風圧2F張見付縦.Visible = True
            Text風圧2F張見付巾.Visible = True
            Text風圧2F張見付面積.Visible = True
            Label風圧2F張Pw.Visible = True
            Label風圧2F張M.Visible = True
            Text風圧2F桁見付縦.Visible = True
            Text風圧2F桁見付巾.Visible = True
            Text風圧2F桁見付面積.Visible = True
            Label風圧2F桁Pw.Visible = True
            Label風圧2F桁M.Visible = True
            Label47.Visible = True
            Label地震2F位置高.Visible = True
            Text地震2FQe.Visible = True
            Label地震2FM.Visible = True
        End If

    End Sub

    Private Sub Radio接地圧1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio接地圧1.CheckedChanged, Radio接地圧2.CheckedChanged, Radio接地圧3.CheckedChanged, Radio接地圧4.CheckedChanged, Radio接地圧5.CheckedChanged, Radio接地圧6.CheckedChanged

        ' The colours are reset before the save check, so they are cleared even when the prompt is
        ' skipped.
        Radio接地圧1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio接地圧2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio接地圧3.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio接地圧4.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio接地圧5.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio接地圧6.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

        ' When SkipNextSavePrompt is set, this one call skips the save prompt and clears the flag.
        If SkipNextSavePrompt = True Then
            SkipNextSavePrompt = False
        Else
            ' The first call only sets 接地圧RadioFirstDone, so no save prompt appears before any case has been
            ' shown.
            If 接地圧RadioFirstDone = 0 Then
                接地圧RadioFirstDone = 1
            ElseIf bil = False And RadioEventParity = 1 Then
                ' This runs before 接地圧Row and the labels are reloaded below, so it compares the case
                ' being left (its stored columns 12, 13, 16 and 17) with the σ labels still on
                ' screen. Val makes "1.50" equal "1.5" and a blank equal "0", so only a numeric
                ' change prompts a save.
                If (Val(ma.mh.Beta接地圧(接地圧Row, 12)) <> Val(Label接地圧長期σ1.Text)) Or (Val(ma.mh.Beta接地圧(接地圧Row, 13)) <> Val(Label接地圧短期σ1.Text)) Or (Val(ma.mh.Beta接地圧(接地圧Row, 16)) <> Val(Label接地圧長期σ2.Text)) Or (Val(ma.mh.Beta接地圧(接地圧Row, 17)) <> Val(Label接地圧短期σ2.Text)) Then
                    ' Settejia1 runs only on Yes. On No, the row keeps its stored values, and the
                    ' edited σ labels are overwritten by the reload below.
                    If MessageBox.Show(ml.Τѓ(), ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                        Settejia1()
                    End If
                End If
            End If

        End If

        ' 接地圧Filling stays True while the fields are being reloaded and is reset at the end. The GoTo
        ' jumps below all land before that reset.
        接地圧Filling = True

        ' If no radio button is checked, 接地圧Row keeps its previous value and that case is reloaded.
        If Radio接地圧1.Checked = True Then
            Radio接地圧1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            接地圧Row = 0
        ElseIf Radio接地圧2.Checked = True Then
            Radio接地圧2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            接地圧Row = 1
        ElseIf Radio接地圧3.Checked = True Then
            Radio接地圧3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            接地圧Row = 2
        ElseIf Radio接地圧4.Checked = True Then
            Radio接地圧4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            接地圧Row = 3
        ElseIf Radio接地圧5.Checked = True Then
            Radio接地圧5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            接地圧Row = 4
        ElseIf Radio接地圧6.Checked = True Then
            Radio接地圧6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            接地圧Row = 5
        End If

        ' The selected row's columns 0 to 19 fill the controls one to one, apart from the defaults
        ' and blanking handled around them.
        Text接地圧スラブ符号.Text = ma.mh.Beta接地圧(接地圧Row, 0)
        ' Val gives 0 for both a blank and "0", so either falls back to KankyoSettei(134). For
        ' example, "" shows the default while "150" shows 150.
        If Val(ma.mh.Beta接地圧(接地圧Row, 1)) = 0 Then
            Text許容支持力度.Text = ma.mh.KankyoSettei(134)
        Else
            Text許容支持力度.Text = ma.mh.Beta接地圧(接地圧Row, 1)
        End If
        ' The check box is first set to the opposite state, so assigning the final state is always
        ' a change and raises its CheckedChanged event, even when the box already held that state.
        If ma.mh.Beta接地圧(接地圧Row, 2) = ml.mxc() Then
            Check短期接地圧検討.Checked = False
            Check短期接地圧検討.Checked = True
        Else
            Check短期接地圧検討.Checked = True
            Check短期接地圧検討.Checked = False
        End If
        ' Zero or blank weights show as an empty box. Any other value is passed through Val and
        ' formatted with ml.kfa(), so the displayed text can differ from the stored string.
        If Val(ma.mh.Beta接地圧(接地圧Row, 3)) = 0 Then
            Text接地圧上屋重量1.Text = ""
        Else
            Text接地圧上屋重量1.Text = Format(Val(ma.mh.Beta接地圧(接地圧Row, 3)), ml.kfa())
        End If
        If Val(ma.mh.Beta接地圧(接地圧Row, 4)) = 0 Then
            Text接地圧上屋重量2.Text = ""
        Else
            Text接地圧上屋重量2.Text = Format(Val(ma.mh.Beta接地圧(接地圧Row, 4)), ml.kfa())
        End If
        ' These columns are shown as stored text, with no Val conversion or formatting.
        Label接地圧基礎重量.Text = ma.mh.Beta接地圧(接地圧Row, 5)
        Text接地圧スラブ厚.Text = ma.mh.Beta接地圧(接地圧Row, 6)
        Label接地圧重量合計1.Text = ma.mh.Beta接地圧(接地圧Row, 7)
        Label接地圧重量合計2.Text = ma.mh.Beta接地圧(接地圧Row, 8)
        Label接地圧Whe.Text = ma.mh.Beta接地圧(接地圧Row, 9)
        Label接地圧Whw.Text = ma.mh.Beta接地圧(接地圧Row, 10)
        Label接地圧Wh.Text = ma.mh.Beta接地圧(接地圧Row, 11)
        Label接地圧長期σ1.Text = ma.mh.Beta接地圧(接地圧Row, 12)
        Label接地圧短期σ1.Text = ma.mh.Beta接地圧(接地圧Row, 13)
        Label長期接地圧検討1.Text = ma.mh.Beta接地圧(接地圧Row, 14)
        Label短期接地圧検討1.Text = ma.mh.Beta接地圧(接地圧Row, 15)
        Label接地圧長期σ2.Text = ma.mh.Beta接地圧(接地圧Row, 16)
        Label接地圧短期σ2.Text = ma.mh.Beta接地圧(接地圧Row, 17)
        Label長期接地圧検討2.Text = ma.mh.Beta接地圧(接地圧Row, 18)
        Label短期接地圧検討2.Text = ma.mh.Beta接地圧(接地圧Row, 19)
        ' Kaidate 0 always blanks the second σ pair. Kaidate 1 blanks it only when the two maincad
        ' floor fields hold identical text; the 地耐力 pair is used when KeisanHoho is 11 with
        ' 建物重量選択Chk set, and the 簡地耐力 pair otherwise. Because this is a text comparison, "10" and
        ' "10.0" count as different. Any other Kaidate keeps the loaded values.
        If ma.mh.Kaidate = 0 Then
            Label接地圧長期σ2.Text = "" : Label接地圧短期σ2.Text = ""
        ElseIf ma.mh.Kaidate = 1 Then

            If ma.mh.KeisanHoho = 11 And ma.mh.建物重量選択Chk = True Then
                If maincad.Text地耐力床面1.Text = maincad.Text地耐力床面2.Text Then
                    Label接地圧長期σ2.Text = "" : Label接地圧短期σ2.Text = ""
                End If
            Else
                If maincad.Text簡地耐力床面1.Text = maincad.Text簡地耐力床面2.Text Then
                    Label接地圧長期σ2.Text = "" : Label接地圧短期σ2.Text = ""
                End If
            End If

        End If

        ' While bil is False, RadioEventParity alternates between 0 and 1 on each call. The mismatch checks
        ' below run on every other call, and the save prompt above runs only when RadioEventParity is 1.
        If bil = False Then
            ' Only the call that flips the parity from 0 to 1 runs the checks, and that value of 1
            ' is what lets the save prompt run on the following call.
            If RadioEventParity = 0 Then
                RadioEventParity = 1
                ' The same KeisanHoho 11 plus 建物重量選択Chk test used above selects the 地耐力 maincad
                ' fields and message ml.Τј(). Otherwise the 簡地耐力 fields and ml.Τљ() are used.
                If ma.mh.KeisanHoho = 11 And ma.mh.建物重量選択Chk = True Then
                    If ma.mh.Kaidate = 0 Then
                        ' A pair is compared only when both values are positive, so a blank or
                        ' zero on either side never warns. For example, 120 against "120.0"
                        ' passes, but 120 against 118 warns.
                        If Val(Text接地圧上屋重量1.Text) > 0 And Val(maincad.Text地耐力上屋平家.Text) > 0 Then
                            If Val(Text接地圧上屋重量1.Text) <> Val(maincad.Text地耐力上屋平家.Text) Then
                                MessageBox.Show(ml.Τј(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                GoTo label_14
                            End If
                        End If
                    ElseIf ma.mh.Kaidate = 1 Then
                        ' With Kaidate 1, weight 1 is matched with the その他 field and weight 2 with
                        ' the 平家 field. The first mismatch jumps to label_14, so at most one
                        ' weight warning appears per pass.
                        If Val(Text接地圧上屋重量1.Text) > 0 And Val(maincad.Text地耐力上屋その他.Text) > 0 Then
                            If Val(Text接地圧上屋重量1.Text) <> Val(maincad.Text地耐力上屋その他.Text) Then
                                MessageBox.Show(ml.Τј(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                GoTo label_14
                            End If
                        End If
                        If Val(Text接地圧上屋重量2.Text) > 0 And Val(maincad.Text地耐力上屋平家.Text) > 0 Then
                            If Val(Text接地圧上屋重量2.Text) <> Val(maincad.Text地耐力上屋平家.Text) Then
                                MessageBox.Show(ml.Τј(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                GoTo label_14
                            End If
                        End If
                    End If
                Else
                    ' Same checks as the branch above, but against the 簡地耐力 maincad fields.
                    If ma.mh.Kaidate = 0 Then
                        If Val(Text接地圧上屋重量1.Text) > 0 And Val(maincad.Text簡地耐力上屋平家.Text) > 0 Then
                            If Val(Text接地圧上屋重量1.Text) <> Val(maincad.Text簡地耐力上屋平家.Text) Then
                                MessageBox.Show(ml.Τљ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                GoTo label_14
                            End If
                        End If
                    ElseIf ma.mh.Kaidate = 1 Then
                        If Val(Text接地圧上屋重量1.Text) > 0 And Val(maincad.Text簡地耐力上屋その他.Text) > 0 Then
                            If Val(Text接地圧上屋重量1.Text) <> Val(maincad.Text簡地耐力上屋その他.Text) Then
                                MessageBox.Show(ml.Τљ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                GoTo label_14
                            End If
                        End If
                        If Val(Text接地圧上屋重量2.Text) > 0 And Val(maincad.Text簡地耐力上屋平家.Text) > 0 Then
                            If Val(Text接地圧上屋重量2.Text) <> Val(maincad.Text簡地耐力上屋平家.Text) Then
                                MessageBox.Show(ml.Τљ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                GoTo label_14
                            End If
                        End If

                    End If
                End If
                ' Reached only when no weight pair mismatched, so the clearing block below is
                ' skipped.
                GoTo label_15
label_14:
                ' Clears the displayed weights along with columns 3, 4, 5, 7 and 8 of the newly
                ' selected row. The rejected values are discarded from Beta接地圧 itself, not just
                ' from the screen, and a later reload of this case shows them blank.
                Text接地圧上屋重量1.Text = ""
                Text接地圧上屋重量2.Text = ""
                Label接地圧基礎重量.Text = ""
                Label接地圧重量合計1.Text = ""
                Label接地圧重量合計2.Text = ""
                ma.mh.Beta接地圧(接地圧Row, 3) = ""
                ma.mh.Beta接地圧(接地圧Row, 4) = ""
                ma.mh.Beta接地圧(接地圧Row, 5) = ""
                ma.mh.Beta接地圧(接地圧Row, 7) = ""
                ma.mh.Beta接地圧(接地圧Row, 8) = ""
label_15:
                ' Runs after either path above. It applies only when column 2 matches ml.mxc(),
                ' the same test that leaves Check短期接地圧検討 checked, and when both Beta水平荷重(63) and
                ' column 11 are positive. If they differ, it warns with ml.Τњ() and clears columns
                ' 9 to 11 and their labels.
                If (ma.mh.Beta接地圧(接地圧Row, 2) = ml.mxc()) And (Val(ma.mh.Beta水平荷重(63)) > 0) And (Val(ma.mh.Beta接地圧(接地圧Row, 11)) > 0) Then
                    If Val(ma.mh.Beta水平荷重(63)) <> Val(ma.mh.Beta接地圧(接地圧Row, 11)) Then
                        MessageBox.Show(ml.Τњ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Label接地圧Whe.Text = ""
                        Label接地圧Whw.Text = ""
                        Label接地圧Wh.Text = ""
                        ma.mh.Beta接地圧(接地圧Row, 9) = ""
                        ma.mh.Beta接地圧(接地圧Row, 10) = ""
                        ma.mh.Beta接地圧(接地圧Row, 11) = ""
                    End If
                End If
            Else
                ' Resetting to 0 means the next call skips the save prompt but runs the checks
                ' again.
                RadioEventParity = 0
            End If
        End If

        接地圧Filling = False

    End Sub

End Class
