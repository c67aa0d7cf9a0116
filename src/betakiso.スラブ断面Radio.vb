' Loads one of ten slab section entries from the shared ma.mh.Betaスラブ table into the form whenever
' any of the ten slab radio buttons changes. The handler first may offer to save edits of the
' entry being left through Settejia2L. It then sets スラブRow from the checked radio and copies that
' row's columns 0 to 57 into text boxes, labels, combos and radio groups, choosing between two
' line layouts and label sets. スラブ断面Filling is held True during the load. RadioEventParity,
' SkipNextSavePrompt, スラブ断面RadioFirstDone and bil decide which calls prompt and which run the
' span-to-thickness, WL and Wh checks that can clear stored values.
Imports KabeChk6.mdCALW
Imports KabeChk6.mdPublic
Imports System.Runtime.InteropServices
Partial Public Class betakiso

    ''' <summary>
    ''' One handler serves all ten buttons. When one radio in a group replaces another, WinForms
    ''' raises CheckedChanged for both, so a single click normally reaches this method twice.
    ''' </summary>
    Private Sub Radioスラブ断面1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radioスラブ断面3.CheckedChanged, Radioスラブ断面2.CheckedChanged, Radioスラブ断面1.CheckedChanged, Radioスラブ断面4.CheckedChanged, Radioスラブ断面5.CheckedChanged, Radioスラブ断面6.CheckedChanged, Radioスラブ断面7.CheckedChanged, Radioスラブ断面8.CheckedChanged, Radioスラブ断面9.CheckedChanged, Radioスラブ断面10.CheckedChanged
        ' All ten highlights are reset first, so that only the checked button gets the light cyan
        ' (192, 255, 255) further down.
        Radioスラブ断面1.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radioスラブ断面2.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radioスラブ断面3.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radioスラブ断面4.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radioスラブ断面5.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radioスラブ断面6.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radioスラブ断面7.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radioスラブ断面8.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radioスラブ断面9.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radioスラブ断面10.BackColor = Color.FromKnownColor(KnownColor.Control)
        ' SkipNextSavePrompt is a one-shot flag. When it is set, this call clears it and skips the unsaved-edit
        ' prompt.
        If SkipNextSavePrompt = True Then
            SkipNextSavePrompt = False
        Else
            ' On the first call after スラブ断面RadioFirstDone is zero, the prompt is skipped and スラブ断面RadioFirstDone is set to 1.
            ' After that, every call may prompt.
            If スラブ断面RadioFirstDone = 0 Then
                スラブ断面RadioFirstDone = 1
            Else
                ' While bil is True, no prompt is offered here and the checks at the end are
                ' skipped.
                If bil = False Then
                    ' RadioEventParity is flipped only near the end of this method, so the value
                    ' tested here is the one the previous call left.
                    If RadioEventParity = 1 Then
                        ' スラブRow still holds the entry being left, so columns 48 to 55 are compared
                        ' with what the screen now shows. Val makes "1.0" equal to "1" and a blank
                        ' equal to 0.
                        If Val(ma.mh.Betaスラブ(スラブRow, 48)) <> Val(Labelスラブ断面計算1.Text) _
                        Or Val(ma.mh.Betaスラブ(スラブRow, 49)) <> Val(Labelスラブ断面計算2.Text) _
                        Or Val(ma.mh.Betaスラブ(スラブRow, 50)) <> Val(Labelスラブ断面計算3.Text) _
                        Or Val(ma.mh.Betaスラブ(スラブRow, 51)) <> Val(Labelスラブ断面計算4.Text) _
                        Or Val(ma.mh.Betaスラブ(スラブRow, 52)) <> Val(Textスラブ断面設計1.Text) _
                        Or Val(ma.mh.Betaスラブ(スラブRow, 53)) <> Val(Textスラブ断面設計2.Text) _
                        Or Val(ma.mh.Betaスラブ(スラブRow, 54)) <> Val(Textスラブ断面設計3.Text) _
                        Or Val(ma.mh.Betaスラブ(スラブRow, 55)) <> Val(Textスラブ断面設計4.Text) Then
                            Dim button As MessageBoxButtons = System.Windows.Forms.MessageBoxButtons.YesNo
                            Dim icon As MessageBoxIcon = MessageBoxIcon.Question
                            Dim defButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1
                            ' Button1 (Yes) is the default. Settejia2L() runs before スラブRow changes, so it
                            ' still sees the entry being left.
                            If MessageBox.Show(ma.ml.Τє(), ma.ml.kfm(), button, icon, defButton) = DialogResult.Yes Then
                                Call Settejia2L()
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' スラブ断面Filling stays True for the whole load and is cleared only on the last line. An exception in
        ' between leaves it set.
        スラブ断面Filling = True
        スラブWLCopyその他Next = True
        ' Maps entries 1 to 10 to row 0 to 9. If no radio is checked, スラブRow keeps its previous row.
        If Radioスラブ断面1.Checked = True Then
            Radioスラブ断面1.BackColor = Color.FromArgb(192, 255, 255)
            スラブRow = 0
        ElseIf Radioスラブ断面2.Checked = True Then
            Radioスラブ断面2.BackColor = Color.FromArgb(192, 255, 255)
            スラブRow = 1
        ElseIf Radioスラブ断面3.Checked = True Then
            Radioスラブ断面3.BackColor = Color.FromArgb(192, 255, 255)
            スラブRow = 2
        ElseIf Radioスラブ断面4.Checked = True Then
            Radioスラブ断面4.BackColor = Color.FromArgb(192, 255, 255)
            スラブRow = 3
        ElseIf Radioスラブ断面5.Checked = True Then
            Radioスラブ断面5.BackColor = Color.FromArgb(192, 255, 255)
            スラブRow = 4
        ElseIf Radioスラブ断面6.Checked = True Then
            Radioスラブ断面6.BackColor = Color.FromArgb(192, 255, 255)
            スラブRow = 5
        ElseIf Radioスラブ断面7.Checked = True Then
            Radioスラブ断面7.BackColor = Color.FromArgb(192, 255, 255)
            スラブRow = 6
        ElseIf Radioスラブ断面8.Checked = True Then
            Radioスラブ断面8.BackColor = Color.FromArgb(192, 255, 255)
            スラブRow = 7
        ElseIf Radioスラブ断面9.Checked = True Then
            Radioスラブ断面9.BackColor = Color.FromArgb(192, 255, 255)
            スラブRow = 8
        ElseIf Radioスラブ断面10.Checked = True Then
            Radioスラブ断面10.BackColor = Color.FromArgb(192, 255, 255)
            スラブRow = 9
        End If
        ' Column 56 holding 2 selects the second reinforcement radio. Any other value, including
        ' blank (Val gives 0), selects the first.
        If Val(ma.mh.Betaスラブ(スラブRow, 56)) = 2 Then
            Radioスラブ配筋2.Checked = True
        Else
            Radioスラブ配筋1.Checked = True
        End If
        ' Column 57 is compared as a string with ma.ml.mxc. When they match, the coefficient boxes
        ' are emptied, their labels are replaced and GroupBox26 is disabled. The horizontal lines
        ' then stop at x=460 and the vertical lines start at y=220 and y=310, so the lines join at
        ' the corners.
        If ma.mh.Betaスラブ(スラブRow, 57) = ma.ml.mxc Then
            スラブ公式図表Switched = True
            Text係数Mx1.Text = ""
            Text係数Mx2.Text = ""
            Text係数My1.Text = ""
            Text係数My2.Text = ""
            Label係数Mx1.Text = ma.ml.Υύ
            Label係数Mx2.Text = ma.ml.Υώ
            Label係数My1.Text = ma.ml.ΥЁ
            Label係数My2.Text = ma.ml.ΥЂ
            GroupBox26.Enabled = False
            LineShape44.StartPoint = New Point(90, 220)
            LineShape44.EndPoint = New Point(460, 220)
            LineShape88.StartPoint = New Point(460, 220)
            LineShape88.EndPoint = New Point(460, 280)

            LineShape84.StartPoint = New Point(90, 310)
            LineShape84.EndPoint = New Point(460, 310)
            LineShape56.StartPoint = New Point(460, 310)
            LineShape56.EndPoint = New Point(460, 490)
        Else
            スラブ公式図表Switched = False
            ' A stored coefficient of 0, "0.0" or blank shows as an empty box. Any other value is
            ' reformatted with ma.ml.lmt, so the box may not show the stored text exactly.
            If Val(ma.mh.Betaスラブ(スラブRow, 12)) = 0 Then
                Text係数Mx1.Text = ""
            Else
                Text係数Mx1.Text = Format(Val(ma.mh.Betaスラブ(スラブRow, 12)), ma.ml.lmt)
            End If
            If Val(ma.mh.Betaスラブ(スラブRow, 13)) = 0 Then
                Text係数Mx2.Text = ""
            Else
                Text係数Mx2.Text = Format(Val(ma.mh.Betaスラブ(スラブRow, 13)), ma.ml.lmt)
            End If
            If Val(ma.mh.Betaスラブ(スラブRow, 14)) = 0 Then
                Text係数My1.Text = ""
            Else
                Text係数My1.Text = Format(Val(ma.mh.Betaスラブ(スラブRow, 14)), ma.ml.lmt)
            End If
            If Val(ma.mh.Betaスラブ(スラブRow, 15)) = 0 Then
                Text係数My2.Text = ""
            Else
                Text係数My2.Text = Format(Val(ma.mh.Betaスラブ(スラブRow, 15)), ma.ml.lmt)
            End If
            ' In this layout the horizontal lines run out to x=740. The vertical segments start 30
            ' pixels lower, at 250 and 340, so they do not meet the horizontal lines. GroupBox26
            ' is not re-enabled here; only conditions 1, 2, 4 and 5 below enable it.
            LineShape44.StartPoint = New Point(90, 220)
            LineShape44.EndPoint = New Point(740, 220)
            LineShape88.StartPoint = New Point(460, 250)
            LineShape88.EndPoint = New Point(460, 280)
            LineShape84.StartPoint = New Point(90, 310)
            LineShape84.EndPoint = New Point(740, 310)
            LineShape56.StartPoint = New Point(460, 340)
            LineShape56.EndPoint = New Point(460, 490)
        End If

        Textスラブ断面符号.Text = ma.mh.Betaスラブ(スラブRow, 0)
        Labelスラブ断面符号.Text = Textスラブ断面符号.Text
        ' A concrete strength that is blank or zero falls back to the default ma.ml.ΤҖ; otherwise
        ' the stored text is shown as is. The steel strength on the next lines follows the same
        ' rule with ma.ml.Τҗ.
        If Val(ma.mh.Betaスラブ(スラブRow, 1)) = 0 Then
            Comboスラブ断面Fc.Text = ma.ml.ΤҖ
        Else
            Comboスラブ断面Fc.Text = ma.mh.Betaスラブ(スラブRow, 1)
        End If
        If Val(ma.mh.Betaスラブ(スラブRow, 2)) = 0 Then
            Comboスラブ断面鉄筋強度.Text = ma.ml.Τҗ
        Else
            Comboスラブ断面鉄筋強度.Text = ma.mh.Betaスラブ(スラブRow, 2)
        End If
        スラブ計算条件 = Val(ma.mh.Betaスラブ(スラブRow, 3))
        Labelスラブ断面支持.Text = ma.mh.Betaスラブ(スラブRow, 4)

        ' Condition 0 forces スラブ公式図表Switched to True even when column 57 did not. It redraws the short line
        ' layout and overrides the support label loaded from column 4.
        If スラブ計算条件 = 0 Then
            ' A condition value outside 0 to 9 matches no branch, so the condition radios keep
            ' whatever was checked before.
            Radioスラブ条件1.Checked = True
            スラブ公式図表Switched = True
            Labelスラブ断面支持.Text = ma.ml.ΥΑ
            Labelスラブ断面長Wx1.Visible = False
            Labelスラブ断面長Wx3.Visible = False
            Labelスラブ断面長Wx4.Visible = False
            LineShape44.StartPoint = New Point(90, 220)
            LineShape44.EndPoint = New Point(460, 220)
            LineShape88.StartPoint = New Point(460, 220)
            LineShape88.EndPoint = New Point(460, 280)

            LineShape84.StartPoint = New Point(90, 310)
            LineShape84.EndPoint = New Point(460, 310)
            LineShape56.StartPoint = New Point(460, 310)
            LineShape56.EndPoint = New Point(460, 490)
        ElseIf スラブ計算条件 = 1 Then
            ' Conditions 1, 2 and 5 also relabel a My coefficient, but only in the full layout. In
            ' the switched layout those labels keep the texts set from column 57.
            Radioスラブ条件2.Checked = True
            If スラブ公式図表Switched = False Then
                GroupBox26.Enabled = True
                Label係数My1.Text = ma.ml.ΥЄ
            End If
        ElseIf スラブ計算条件 = 2 Then
            Radioスラブ条件3.Checked = True
            If スラブ公式図表Switched = False Then
                GroupBox26.Enabled = True
                Label係数My2.Text = ma.ml.ΥЄ
            End If
        ElseIf スラブ計算条件 = 3 Then
            Radioスラブ条件4.Checked = True
        ElseIf スラブ計算条件 = 4 Then
            Radioスラブ条件5.Checked = True
            If スラブ公式図表Switched = False Then
                GroupBox26.Enabled = True
            End If
        ElseIf スラブ計算条件 = 5 Then
            Radioスラブ条件6.Checked = True
            If スラブ公式図表Switched = False Then
                GroupBox26.Enabled = True
                Label係数My2.Text = ma.ml.ΥІ
            End If
        ElseIf スラブ計算条件 = 6 Then
            Radioスラブ条件7.Checked = True
        ElseIf スラブ計算条件 = 7 Then
            Radioスラブ条件8.Checked = True
        ElseIf スラブ計算条件 = 8 Then
            Radioスラブ条件9.Checked = True
        ElseIf スラブ計算条件 = 9 Then
            Radioスラブ条件10.Checked = True
        End If
        ' The text boxes get the stored strings unconverted, and the labels copy the boxes, so
        ' both show exactly what is stored.
        Textスラブ断面短辺長.Text = ma.mh.Betaスラブ(スラブRow, 5)
        Textスラブ断面長辺長.Text = ma.mh.Betaスラブ(スラブRow, 6)
        Textスラブ断面厚.Text = ma.mh.Betaスラブ(スラブRow, 7)
        Labelスラブ断面短辺長.Text = Textスラブ断面短辺長.Text
        Labelスラブ断面長辺長.Text = Textスラブ断面長辺長.Text
        Labelスラブ断面厚.Text = Textスラブ断面厚.Text
        ' Any column-8 value other than ma.ml.mxc, including blank, leaves short-term calculation
        ' unchecked.
        If ma.mh.Betaスラブ(スラブRow, 8) = ma.ml.mxc Then
            Checkスラブ断面短期計算.Checked = True
        Else
            Checkスラブ断面短期計算.Checked = False
        End If
        If Val(ma.mh.Betaスラブ(スラブRow, 9)) = 0 Then
            Textスラブ断面WL.Text = ""
        Else
            Textスラブ断面WL.Text = Format(Val(ma.mh.Betaスラブ(スラブRow, 9)), ma.ml.kfa)
        End If
        If Val(ma.mh.Betaスラブ(スラブRow, 10)) = 0 Then
            Textスラブ断面Wh.Text = ""
        Else
            Textスラブ断面Wh.Text = Format(Val(ma.mh.Betaスラブ(スラブRow, 10)), ma.ml.kfa)
        End If
        If Val(ma.mh.Betaスラブ(スラブRow, 11)) = 0 Then
            Labelスラブ断面WWS.Text = ""
        Else
            Labelスラブ断面WWS.Text = Format(Val(ma.mh.Betaスラブ(スラブRow, 11)), ma.ml.kfa)
        End If
        ' This check only runs when WL is positive, and one of the two judgement labels is then
        ' always shown. For example, with WL 10 and column 11 at 15, 15 >= 15 shows label 1; with
        ' column 11 at 16, label 2 is shown. A blank column 11 counts as 0, so it shows label 1.
        If Val(ma.mh.Betaスラブ(スラブRow, 9)) > 0 Then
            If Val(ma.mh.Betaスラブ(スラブRow, 9)) * 1.5 >= Val(ma.mh.Betaスラブ(スラブRow, 11)) Then
                Label計算判定1.Visible = True
                Label計算判定2.Visible = False
            ElseIf Val(ma.mh.Betaスラブ(スラブRow, 9)) * 1.5 < Val(ma.mh.Betaスラブ(スラブRow, 11)) Then
                Label計算判定1.Visible = False
                Label計算判定2.Visible = True
            End If
        Else
            Label計算判定1.Visible = False
            Label計算判定2.Visible = False
        End If

        ' The d and j values come from columns 16 to 23 in pairs, and the WL and long-side Wx
        ' values from columns 24 to 28. All are copied raw.
        Textスラブ断面d1.Text = ma.mh.Betaスラブ(スラブRow, 16)
        Labelスラブ断面j1.Text = ma.mh.Betaスラブ(スラブRow, 17)
        Textスラブ断面d2.Text = ma.mh.Betaスラブ(スラブRow, 18)
        Labelスラブ断面j2.Text = ma.mh.Betaスラブ(スラブRow, 19)
        Textスラブ断面d3.Text = ma.mh.Betaスラブ(スラブRow, 20)
        Labelスラブ断面j3.Text = ma.mh.Betaスラブ(スラブRow, 21)
        Textスラブ断面d4.Text = ma.mh.Betaスラブ(スラブRow, 22)
        Labelスラブ断面j4.Text = ma.mh.Betaスラブ(スラブRow, 23)
        Labelスラブ断面WL.Text = ma.mh.Betaスラブ(スラブRow, 24)
        Labelスラブ断面長Wx1.Text = ma.mh.Betaスラブ(スラブRow, 25)
        Labelスラブ断面長Wx2.Text = ma.mh.Betaスラブ(スラブRow, 26)
        Labelスラブ断面長Wx3.Text = ma.mh.Betaスラブ(スラブRow, 27)
        Labelスラブ断面長Wx4.Text = ma.mh.Betaスラブ(スラブRow, 28)


        ' This uses スラブ公式図表Switched after the condition-0 override, so condition 0 always gets the reduced
        ' layout.
        If スラブ公式図表Switched = True Then
            Labelスラブ断面長Wx1.Visible = False
            Labelスラブ断面長Wx3.Visible = False
            Labelスラブ断面長Wx4.Visible = False
            Label168.Text = ma.ml.ΥЊ
            ' In the switched layout, the short-side Wx label and its caption appear only when
            ' short-term calculation is checked. The full layout always hides them.
            If Checkスラブ断面短期計算.Checked = True Then
                Label341.Visible = True
                Labelスラブ断面短Wx.Visible = True
            Else
                Label341.Visible = False
                Labelスラブ断面短Wx.Visible = False
            End If
        Else
            Labelスラブ断面長Wx1.Visible = True
            Labelスラブ断面長Wx3.Visible = True
            Labelスラブ断面長Wx4.Visible = True
            Label168.Text = ma.ml.ΥЋ
            Label341.Visible = False
            Labelスラブ断面短Wx.Visible = False
        End If

        ' Columns 29 to 43 hold computed results and are shown as stored strings, without
        ' formatting.
        Labelスラブ断面長M1.Text = ma.mh.Betaスラブ(スラブRow, 29)
        Labelスラブ断面長M2.Text = ma.mh.Betaスラブ(スラブRow, 30)
        Labelスラブ断面長M3.Text = ma.mh.Betaスラブ(スラブRow, 31)
        Labelスラブ断面長M4.Text = ma.mh.Betaスラブ(スラブRow, 32)
        Labelスラブ断面WS.Text = ma.mh.Betaスラブ(スラブRow, 33)
        Labelスラブ断面Wh.Text = ma.mh.Betaスラブ(スラブRow, 34)
        Labelスラブ断面短Wx.Text = ma.mh.Betaスラブ(スラブRow, 35)
        Labelスラブ断面短M1.Text = ma.mh.Betaスラブ(スラブRow, 36)
        Labelスラブ断面短M2.Text = ma.mh.Betaスラブ(スラブRow, 37)
        Labelスラブ断面短M3.Text = ma.mh.Betaスラブ(スラブRow, 38)
        Labelスラブ断面短M4.Text = ma.mh.Betaスラブ(スラブRow, 39)
        Labelスラブ断面at1.Text = ma.mh.Betaスラブ(スラブRow, 40)
        Labelスラブ断面at2.Text = ma.mh.Betaスラブ(スラブRow, 41)
        Labelスラブ断面at3.Text = ma.mh.Betaスラブ(スラブRow, 42)
        Labelスラブ断面at4.Text = ma.mh.Betaスラブ(スラブRow, 43)

        ' Each rebar combo is paired with one of columns 33 to 36. If that column is exactly
        ' blank, the combo gets the default ma.ml.ΣΞ; otherwise it gets its stored choice from
        ' column 44 to 47 in the same order.
        If ma.mh.Betaスラブ(スラブRow, 33) = "" Then
            Comboスラブ断面鉄筋1.Text = ma.ml.ΣΞ
        Else
            Comboスラブ断面鉄筋1.Text = ma.mh.Betaスラブ(スラブRow, 44)
        End If

        If ma.mh.Betaスラブ(スラブRow, 34) = "" Then
            Comboスラブ断面鉄筋2.Text = ma.ml.ΣΞ
        Else
            Comboスラブ断面鉄筋2.Text = ma.mh.Betaスラブ(スラブRow, 45)
        End If
        If ma.mh.Betaスラブ(スラブRow, 35) = "" Then
            Comboスラブ断面鉄筋3.Text = ma.ml.ΣΞ
        Else
            Comboスラブ断面鉄筋3.Text = ma.mh.Betaスラブ(スラブRow, 46)
        End If
        If ma.mh.Betaスラブ(スラブRow, 36) = "" Then
            Comboスラブ断面鉄筋4.Text = ma.ml.ΣΞ
        Else
            Comboスラブ断面鉄筋4.Text = ma.mh.Betaスラブ(スラブRow, 47)
        End If
        ' These controls are filled last, from the new row. The next switch away then compares
        ' columns 48 to 55 against values that started equal, and prompts only if the user edited
        ' them.
        Labelスラブ断面計算1.Text = ma.mh.Betaスラブ(スラブRow, 48)
        Labelスラブ断面計算2.Text = ma.mh.Betaスラブ(スラブRow, 49)
        Labelスラブ断面計算3.Text = ma.mh.Betaスラブ(スラブRow, 50)
        Labelスラブ断面計算4.Text = ma.mh.Betaスラブ(スラブRow, 51)
        Textスラブ断面設計1.Text = ma.mh.Betaスラブ(スラブRow, 52)
        Textスラブ断面設計2.Text = ma.mh.Betaスラブ(スラブRow, 53)
        Textスラブ断面設計3.Text = ma.mh.Betaスラブ(スラブRow, 54)
        Textスラブ断面設計4.Text = ma.mh.Betaスラブ(スラブRow, 55)
        ' While bil is True, the checks below are skipped and RadioEventParity is not flipped at
        ' all.
        If bil = True Then
        Else
            ' RadioEventParity toggles on each call, so the checks run on every other call. RadioEventParity is 1 right
            ' after a run, and that is when the save prompt is active.
            If RadioEventParity = 0 Then
                RadioEventParity = 1
                ' If the short span or thickness is blank or zero, the ratio is skipped and both
                ' judgement labels are emptied, which also avoids dividing by zero.
                If Val(Textスラブ断面短辺長.Text) = 0 Or Val(Textスラブ断面厚.Text) = 0 Then
                    Labelスラブ厚判定1.Text = ""
                    Labelスラブ厚判定2.Text = ""
                Else
                    ' Adding 0.9 before Fix rounds the ratio up unless its fraction is 0.1 or
                    ' less. For example, 3650/150 = 24.33 gives 25, 3600/150 = 24.0 gives 24, and
                    ' 4510/150 = 30.07 gives 30, which reaches the limit.
                    Dim ba As Integer = Fix(Val(Textスラブ断面短辺長.Text) / Val(Textスラブ断面厚.Text) + 0.9)
                    Labelスラブ厚判定1.Text = ma.ml.nbc() & ba
                    If ba < 30 Then
                        Labelスラブ厚判定2.Text = ma.ml.ssr
                    Else
                        Labelスラブ厚判定2.Text = ma.ml.sss
                        ' A ratio of 30 or more raises this warning on every checking call for the
                        ' entry, not just the first.
                        Call MessageBox.Show(ma.ml.Σº, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                End If
                ' The WL value must equal one of two reference fields on maincad. When KeisanHoho
                ' is 11 and 建物重量選択Chk is set, those are the 地耐力上屋 fields; otherwise they are the
                ' 簡地耐力上屋 fields. A reference field counts only when it is positive, so if both are
                ' zero, any positive WL fails.
                If ma.mh.KeisanHoho = 11 And ma.mh.建物重量選択Chk = True Then
                    If Val(Textスラブ断面WL.Text) > 0 Then
                        If Val(maincad.Text地耐力上屋その他.Text) > 0 And Val(Textスラブ断面WL.Text) = Val(maincad.Text地耐力上屋その他.Text) Then

                        ElseIf Val(maincad.Text地耐力上屋平家.Text) > 0 And Val(Textスラブ断面WL.Text) = Val(maincad.Text地耐力上屋平家.Text) Then

                        Else
                            ' On a mismatch, both the text box and stored column 9 are cleared, so
                            ' the entry holds no WL until one is entered again.
                            MessageBox.Show(ma.ml.ΥЌ, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            Textスラブ断面WL.Text = ""
                            ma.mh.Betaスラブ(スラブRow, 9) = ""
                        End If
                    End If
                Else
                    If Val(Textスラブ断面WL.Text) > 0 Then
                        If Val(maincad.Text簡地耐力上屋その他.Text) > 0 And Val(Textスラブ断面WL.Text) = Val(maincad.Text簡地耐力上屋その他.Text) Then
                        ElseIf Val(maincad.Text簡地耐力上屋平家.Text) > 0 And Val(Textスラブ断面WL.Text) = Val(maincad.Text簡地耐力上屋平家.Text) Then
                        Else
                            MessageBox.Show(ma.ml.ΥЎ, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            Textスラブ断面WL.Text = ""
                            ma.mh.Betaスラブ(スラブRow, 9) = ""
                        End If
                    End If
                End If

                ' Wh is checked against Beta水平荷重(63) only when the stored column 8 marks
                ' short-term calculation and both values are positive. A blank on either side
                ' skips the check, and only a real difference clears the box and column 10.
                If ma.mh.Betaスラブ(スラブRow, 8) = ma.ml.mxc And Val(ma.mh.Beta水平荷重(63)) > 0 And Val(Textスラブ断面Wh.Text) > 0 And Val(ma.mh.Beta水平荷重(63)) <> Val(Textスラブ断面Wh.Text) Then
                    MessageBox.Show(ma.ml.ΥЏ, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Textスラブ断面Wh.Text = ""
                    ma.mh.Betaスラブ(スラブRow, 10) = ""
                End If


            Else
                ' This resets the parity, so the next call, typically the other half of the same
                ' click, is the one that runs the checks.
                RadioEventParity = 0
            End If
        End If
        スラブ断面Filling = False
    End Sub
End Class
