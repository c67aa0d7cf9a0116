' Keeps the form's two groups of 仕様 controls mutually exclusive and color-coded.
' Radio仕様_CheckedChanged reads a property from the radio that raised the event; the property's
' name comes from ma.ml.kff(). For a value of 1 or 2 it enables one group, disables and clears the
' other, and restores the enabled group's check boxes and radio choice from ma.mh.HDhyojiChk and
' ma.mh.NyuryokuKanamonoChk. The two smaller handlers only repaint: one highlights the Radio仕様１Ｎ
' button that matches the sender's value, and the other syncs each Check仕様１有 box's color and Text
' with its Checked state. Setting Checked inside the first handler raises the other two, so their
' effects run in the middle of it.
Partial Public Class kankyo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles both Radio仕様１ and Radio仕様２. The branch depends only on the sender's property value,
    ''' not on whether the sender is now checked. When one change raises the event on both buttons,
    ''' both branches run in turn, and the later call leaves the final enabled and checked state.
    ''' </summary>
    Private Sub Radio仕様_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio仕様２.CheckedChanged, Radio仕様１.CheckedChanged
        '仕様区分チェック

        Radio仕様１.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio仕様２.BackColor = Color.FromKnownColor(KnownColor.Control)
        ' CallByName reads, late-bound, the property of the sender whose name ma.ml.kff() returns.
        ' The result is compared to 1 and 2 under Visual Basic's loose conversion rules. A name
        ' the sender lacks raises MissingMemberException at runtime.
        Select Case CallByName(sender, ma.ml.kff(), CallType.Get)
            Case 1
                ' Case 1 highlights Radio仕様１, enables every 仕様１ control and restores its saved
                ' choices. It then disables the 仕様２ group, unchecks it and repaints it plain.
                Radio仕様１.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
                ' The 仕様１ text boxes are only re-enabled. Their contents are neither cleared nor
                ' reloaded, so whatever they held before the switch shows again.
                Text仕様１金物１.Enabled = True
                Text仕様１金物２.Enabled = True
                Text仕様１金物３.Enabled = True
                Text仕様１金物４.Enabled = True
                Text仕様１金物５.Enabled = True
                Text仕様１金物６.Enabled = True
                Text仕様１金物７.Enabled = True
                Text仕様１金物８.Enabled = True
                Text仕様１金物９.Enabled = True
                Text仕様１金物１０.Enabled = True
                Text仕様１金物１１.Enabled = True

                Check仕様１有18.Enabled = True
                Check仕様１有28.Enabled = True
                Check仕様１有37.Enabled = True
                Check仕様１有47.Enabled = True
                Check仕様１有56.Enabled = True
                Check仕様１有56超.Enabled = True
                ' HDhyojiChk indices 0 to 5 map in order to the boxes 18, 28, 37, 47, 56 and 56超;
                ' for example, HDhyojiChk(2) = 1 checks Check仕様１有37. A value other than 1 does not
                ' uncheck the box; it keeps its current Checked state. Setting Checked to True
                ' raises Check仕様１有_CheckedChanged when the state changes. That handler applies the
                ' same color and Text, so the explicit lines give the same result whether or not
                ' the event fires.
                If ma.mh.HDhyojiChk(0) = 1 Then
                    Check仕様１有18.Checked = True
                    Check仕様１有18.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)

                    Check仕様１有18.Text = ma.ml.lnv()
                End If
                If ma.mh.HDhyojiChk(1) = 1 Then
                    Check仕様１有28.Checked = True
                    Check仕様１有28.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
                    Check仕様１有28.Text = ma.ml.lnv()
                End If
                If ma.mh.HDhyojiChk(2) = 1 Then
                    Check仕様１有37.Checked = True
                    Check仕様１有37.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
                    Check仕様１有37.Text = ma.ml.lnv()
                End If
                If ma.mh.HDhyojiChk(3) = 1 Then
                    Check仕様１有47.Checked = True
                    Check仕様１有47.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
                    Check仕様１有47.Text = ma.ml.lnv()
                End If
                If ma.mh.HDhyojiChk(4) = 1 Then
                    Check仕様１有56.Checked = True
                    Check仕様１有56.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
                    Check仕様１有56.Text = ma.ml.lnv()
                End If
                If ma.mh.HDhyojiChk(5) = 1 Then
                    Check仕様１有56超.Checked = True
                    Check仕様１有56超.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
                    Check仕様１有56超.Text = ma.ml.lnv()
                End If

                Radio仕様１Ｎ065.Enabled = True
                Radio仕様１Ｎ10.Enabled = True
                Radio仕様１Ｎ14.Enabled = True
                Radio仕様１Ｎ16.Enabled = True
                Radio仕様１Ｎ18.Enabled = True
                Radio仕様１Ｎ28.Enabled = True
                Radio仕様１Ｎ37.Enabled = True
                Radio仕様１Ｎ47.Enabled = True
                Radio仕様１Ｎ56.Enabled = True
                ' NyuryokuKanamonoChk values 1 to 9 select Ｎ065, Ｎ10, Ｎ14, Ｎ16, Ｎ18, Ｎ28, Ｎ37, Ｎ47
                ' and Ｎ56 in that order; for example, 4 checks Radio仕様１Ｎ16. The tests are
                ' exclusive, so at most one radio is checked. Any other value checks none and
                ' leaves the previous selection in place. Checking a radio raises
                ' Radio仕様１Ｎ_CheckedChanged, which repaints the highlight.
                If ma.mh.NyuryokuKanamonoChk = 1 Then
                    Radio仕様１Ｎ065.Checked = True
                End If
                If ma.mh.NyuryokuKanamonoChk = 2 Then
                    Radio仕様１Ｎ10.Checked = True
                End If
                If ma.mh.NyuryokuKanamonoChk = 3 Then
                    Radio仕様１Ｎ14.Checked = True
                End If
                If ma.mh.NyuryokuKanamonoChk = 4 Then
                    Radio仕様１Ｎ16.Checked = True
                End If
                If ma.mh.NyuryokuKanamonoChk = 5 Then
                    Radio仕様１Ｎ18.Checked = True
                End If
                If ma.mh.NyuryokuKanamonoChk = 6 Then
                    Radio仕様１Ｎ28.Checked = True
                End If
                If ma.mh.NyuryokuKanamonoChk = 7 Then
                    Radio仕様１Ｎ37.Checked = True
                End If
                If ma.mh.NyuryokuKanamonoChk = 8 Then
                    Radio仕様１Ｎ47.Checked = True
                End If
                If ma.mh.NyuryokuKanamonoChk = 9 Then
                    Radio仕様１Ｎ56.Checked = True
                End If

                ' Labels 49 to 76 follow the 仕様１ group's enabled state. Labels 77 and 78 are
                ' toggled through Visible instead, so they vanish entirely while 仕様２ is chosen.
                Label49.Enabled = True
                Label50.Enabled = True
                Label51.Enabled = True
                Label52.Enabled = True
                Label53.Enabled = True
                Label54.Enabled = True
                Label55.Enabled = True
                Label56.Enabled = True
                Label57.Enabled = True
                Label58.Enabled = True
                Label59.Enabled = True
                Label60.Enabled = True
                Label61.Enabled = True
                Label62.Enabled = True
                Label63.Enabled = True
                Label64.Enabled = True
                Label65.Enabled = True
                Label66.Enabled = True
                Label67.Enabled = True
                Label68.Enabled = True
                Label69.Enabled = True
                Label70.Enabled = True
                Label71.Enabled = True
                Label72.Enabled = True
                Label73.Enabled = True
                Label74.Enabled = True
                Label75.Enabled = True
                Label76.Enabled = True
                Label77.Visible = True
                Label78.Visible = True

                ' The 仕様２ text boxes are only disabled, not emptied, so their values survive and
                ' reappear when Case 2 enables them again.
                Text仕様２金物１.Enabled = False
                Text仕様２金物２.Enabled = False
                Text仕様２金物３.Enabled = False
                Text仕様２金物４.Enabled = False
                Text仕様２金物５.Enabled = False
                Text仕様２金物６.Enabled = False
                Text仕様２金物７.Enabled = False
                Text仕様２金物８.Enabled = False
                Text仕様２金物９.Enabled = False
                Text仕様２金物１０.Enabled = False
                Text仕様２金物１１.Enabled = False


                ' The 金符 boxes have no 仕様１ counterpart. They are switched only together with the
                ' rest of the 仕様２ group.
                Text仕様２金符1.Enabled = False
                Text仕様２金符2.Enabled = False
                Text仕様２金符3.Enabled = False
                Text仕様２金符4.Enabled = False
                Text仕様２金符5.Enabled = False
                Text仕様２金符6.Enabled = False
                Text仕様２金符7.Enabled = False
                Text仕様２金符8.Enabled = False
                Text仕様２金符9.Enabled = False
                Text仕様２金符10.Enabled = False
                Text仕様２金符11.Enabled = False

                ' The inactive group is disabled, unchecked and then repainted plain, so it shows
                ' no selection while 仕様１ is active. When 仕様２ is chosen again, its checks are
                ' rebuilt from ma.mh, not from these cleared controls.
                Check仕様２有18.Enabled = False
                Check仕様２有28.Enabled = False
                Check仕様２有37.Enabled = False
                Check仕様２有47.Enabled = False
                Check仕様２有56.Enabled = False
                Check仕様２有56超.Enabled = False
                Check仕様２有18.Checked = False
                Check仕様２有28.Checked = False
                Check仕様２有37.Checked = False
                Check仕様２有47.Checked = False
                Check仕様２有56.Checked = False
                Check仕様２有56超.Checked = False
                Check仕様２有18.BackColor = Color.FromKnownColor(KnownColor.Control)
                Check仕様２有28.BackColor = Color.FromKnownColor(KnownColor.Control)
                Check仕様２有37.BackColor = Color.FromKnownColor(KnownColor.Control)
                Check仕様２有47.BackColor = Color.FromKnownColor(KnownColor.Control)
                Check仕様２有56.BackColor = Color.FromKnownColor(KnownColor.Control)
                Check仕様２有56超.BackColor = Color.FromKnownColor(KnownColor.Control)


                ' The 仕様２ radios are unchecked as well as disabled. Because of that, Case 2 starts
                ' from no selection before it applies NyuryokuKanamonoChk.
                Radio仕様２Ｎ065.Enabled = False
                Radio仕様２Ｎ10.Enabled = False
                Radio仕様２Ｎ14.Enabled = False
                Radio仕様２Ｎ16.Enabled = False
                Radio仕様２Ｎ18.Enabled = False
                Radio仕様２Ｎ28.Enabled = False
                Radio仕様２Ｎ37.Enabled = False
                Radio仕様２Ｎ47.Enabled = False
                Radio仕様２Ｎ56.Enabled = False
                Radio仕様２Ｎ065.Checked = False
                Radio仕様２Ｎ10.Checked = False
                Radio仕様２Ｎ14.Checked = False
                Radio仕様２Ｎ16.Checked = False
                Radio仕様２Ｎ18.Checked = False
                Radio仕様２Ｎ28.Checked = False
                Radio仕様２Ｎ37.Checked = False
                Radio仕様２Ｎ47.Checked = False
                Radio仕様２Ｎ56.Checked = False
                ' The radio colors are reset after the Checked = False lines, so each button ends
                ' plain no matter what its own CheckedChanged handling did while it was being
                ' unchecked.
                Radio仕様２Ｎ065.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radio仕様２Ｎ10.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radio仕様２Ｎ14.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radio仕様２Ｎ16.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radio仕様２Ｎ18.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radio仕様２Ｎ28.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radio仕様２Ｎ37.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radio仕様２Ｎ47.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radio仕様２Ｎ56.BackColor = Color.FromKnownColor(KnownColor.Control)

                ' These labels are the ones Case 2 turns back on: 79 and 80 through Visible, and
                ' the rest through Enabled.
                Label79.Visible = False
                Label80.Visible = False
                Label81.Enabled = False
                Label82.Enabled = False
                Label83.Enabled = False
                Label84.Enabled = False
                Label85.Enabled = False
                Label86.Enabled = False
                Label87.Enabled = False
                Label88.Enabled = False
                Label89.Enabled = False
                Label90.Enabled = False
                Label91.Enabled = False
                Label92.Enabled = False
                Label104.Enabled = False
                Label105.Enabled = False
                Label106.Enabled = False
                Label107.Enabled = False
                Label108.Enabled = False

            ' Case 2 mirrors Case 1 with the groups swapped, and it also enables the 仕様２ 金符 text
            ' boxes.
            Case 2
                Radio仕様２.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)

                Text仕様１金物１.Enabled = False
                Text仕様１金物２.Enabled = False
                Text仕様１金物３.Enabled = False
                Text仕様１金物４.Enabled = False
                Text仕様１金物５.Enabled = False
                Text仕様１金物６.Enabled = False
                Text仕様１金物７.Enabled = False
                Text仕様１金物８.Enabled = False
                Text仕様１金物９.Enabled = False
                Text仕様１金物１０.Enabled = False
                Text仕様１金物１１.Enabled = False

                Check仕様１有18.Enabled = False
                Check仕様１有28.Enabled = False
                Check仕様１有37.Enabled = False
                Check仕様１有47.Enabled = False
                Check仕様１有56.Enabled = False
                Check仕様１有56超.Enabled = False
                ' Unchecking each 仕様１ box whose state changes raises Check仕様１有_CheckedChanged,
                ' which sets that box's Text to "" and repaints it. The following color lines also
                ' cover boxes that were already unchecked and raised no event.
                Check仕様１有18.Checked = False
                Check仕様１有28.Checked = False
                Check仕様１有37.Checked = False
                Check仕様１有47.Checked = False
                Check仕様１有56.Checked = False
                Check仕様１有56超.Checked = False
                Check仕様１有18.BackColor = Color.FromKnownColor(KnownColor.Control)
                Check仕様１有28.BackColor = Color.FromKnownColor(KnownColor.Control)
                Check仕様１有37.BackColor = Color.FromKnownColor(KnownColor.Control)
                Check仕様１有47.BackColor = Color.FromKnownColor(KnownColor.Control)
                Check仕様１有56.BackColor = Color.FromKnownColor(KnownColor.Control)
                Check仕様１有56超.BackColor = Color.FromKnownColor(KnownColor.Control)

                Radio仕様１Ｎ065.Enabled = False
                Radio仕様１Ｎ10.Enabled = False
                Radio仕様１Ｎ14.Enabled = False
                Radio仕様１Ｎ16.Enabled = False
                Radio仕様１Ｎ18.Enabled = False
                Radio仕様１Ｎ28.Enabled = False
                Radio仕様１Ｎ37.Enabled = False
                Radio仕様１Ｎ47.Enabled = False
                Radio仕様１Ｎ56.Enabled = False
                ' Unchecking a checked 仕様１ radio raises Radio仕様１Ｎ_CheckedChanged. That handler
                ' highlights by the sender's property value regardless of Checked, so it can color
                ' the button just turned off. The reset below must stay after these lines to
                ' remove that color.
                Radio仕様１Ｎ065.Checked = False
                Radio仕様１Ｎ10.Checked = False
                Radio仕様１Ｎ14.Checked = False
                Radio仕様１Ｎ16.Checked = False
                Radio仕様１Ｎ18.Checked = False
                Radio仕様１Ｎ28.Checked = False
                Radio仕様１Ｎ37.Checked = False
                Radio仕様１Ｎ47.Checked = False
                Radio仕様１Ｎ56.Checked = False
                ' This runs last for the 仕様１ radios so that all nine end in the default color
                ' while the group is disabled.
                Radio仕様１Ｎ065.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radio仕様１Ｎ10.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radio仕様１Ｎ14.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radio仕様１Ｎ16.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radio仕様１Ｎ18.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radio仕様１Ｎ28.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radio仕様１Ｎ37.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radio仕様１Ｎ47.BackColor = Color.FromKnownColor(KnownColor.Control)
                Radio仕様１Ｎ56.BackColor = Color.FromKnownColor(KnownColor.Control)

                Label49.Enabled = False
                Label50.Enabled = False
                Label51.Enabled = False
                Label52.Enabled = False
                Label53.Enabled = False
                Label54.Enabled = False
                Label55.Enabled = False
                Label56.Enabled = False
                Label57.Enabled = False
                Label58.Enabled = False
                Label59.Enabled = False
                Label60.Enabled = False
                Label61.Enabled = False
                Label62.Enabled = False
                Label63.Enabled = False
                Label64.Enabled = False
                Label65.Enabled = False
                Label66.Enabled = False
                Label67.Enabled = False
                Label68.Enabled = False
                Label69.Enabled = False
                Label70.Enabled = False
                Label71.Enabled = False
                Label72.Enabled = False
                Label73.Enabled = False
                Label74.Enabled = False
                Label75.Enabled = False
                Label76.Enabled = False
                Label77.Visible = False
                Label78.Visible = False

                ' The 仕様２ text boxes are re-enabled with the values they kept while disabled.
                Text仕様２金物１.Enabled = True
                Text仕様２金物２.Enabled = True
                Text仕様２金物３.Enabled = True
                Text仕様２金物４.Enabled = True
                Text仕様２金物５.Enabled = True
                Text仕様２金物６.Enabled = True
                Text仕様２金物７.Enabled = True
                Text仕様２金物８.Enabled = True
                Text仕様２金物９.Enabled = True
                Text仕様２金物１０.Enabled = True
                Text仕様２金物１１.Enabled = True

                Text仕様２金符1.Enabled = True
                Text仕様２金符2.Enabled = True
                Text仕様２金符3.Enabled = True
                Text仕様２金符4.Enabled = True
                Text仕様２金符5.Enabled = True
                Text仕様２金符6.Enabled = True
                Text仕様２金符7.Enabled = True
                Text仕様２金符8.Enabled = True
                Text仕様２金符9.Enabled = True
                Text仕様２金符10.Enabled = True
                Text仕様２金符11.Enabled = True


                Check仕様２有18.Enabled = True
                Check仕様２有28.Enabled = True
                Check仕様２有37.Enabled = True
                Check仕様２有47.Enabled = True
                Check仕様２有56.Enabled = True
                Check仕様２有56超.Enabled = True
                ' The same index mapping as in Case 1 applies: HDhyojiChk(0) to (5) set the boxes
                ' 18, 28, 37, 47, 56 and 56超 of group ２. Boxes whose entry is not 1 keep their
                ' current state, which the Case 1 branch left unchecked.
                If ma.mh.HDhyojiChk(0) = 1 Then
                    Check仕様２有18.Checked = True
                    Check仕様２有18.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
                    Check仕様２有18.Text = ma.ml.lnv()
                End If
                If ma.mh.HDhyojiChk(1) = 1 Then
                    Check仕様２有28.Checked = True
                    Check仕様２有28.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
                    Check仕様２有28.Text = ma.ml.lnv()
                End If
                If ma.mh.HDhyojiChk(2) = 1 Then
                    Check仕様２有37.Checked = True
                    Check仕様２有37.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
                    Check仕様２有37.Text = ma.ml.lnv()
                End If
                If ma.mh.HDhyojiChk(3) = 1 Then
                    Check仕様２有47.Checked = True
                    Check仕様２有47.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
                    Check仕様２有47.Text = ma.ml.lnv()
                End If
                If ma.mh.HDhyojiChk(4) = 1 Then
                    Check仕様２有56.Checked = True
                    Check仕様２有56.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
                    Check仕様２有56.Text = ma.ml.lnv()
                End If
                If ma.mh.HDhyojiChk(5) = 1 Then
                    Check仕様２有56超.Checked = True
                    Check仕様２有56超.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
                    Check仕様２有56超.Text = ma.ml.lnv()
                End If

                Radio仕様２Ｎ065.Enabled = True
                Radio仕様２Ｎ10.Enabled = True
                Radio仕様２Ｎ14.Enabled = True
                Radio仕様２Ｎ16.Enabled = True
                Radio仕様２Ｎ18.Enabled = True
                Radio仕様２Ｎ28.Enabled = True
                Radio仕様２Ｎ37.Enabled = True
                Radio仕様２Ｎ47.Enabled = True
                Radio仕様２Ｎ56.Enabled = True
                ' The same 1 to 9 mapping selects one 仕様２ radio; for example, 9 checks
                ' Radio仕様２Ｎ56. Any other value leaves all nine unchecked, since Case 1 cleared
                ' them.
                If ma.mh.NyuryokuKanamonoChk = 1 Then
                    Radio仕様２Ｎ065.Checked = True
                End If
                If ma.mh.NyuryokuKanamonoChk = 2 Then
                    Radio仕様２Ｎ10.Checked = True
                End If
                If ma.mh.NyuryokuKanamonoChk = 3 Then
                    Radio仕様２Ｎ14.Checked = True
                End If
                If ma.mh.NyuryokuKanamonoChk = 4 Then
                    Radio仕様２Ｎ16.Checked = True
                End If
                If ma.mh.NyuryokuKanamonoChk = 5 Then
                    Radio仕様２Ｎ18.Checked = True
                End If
                If ma.mh.NyuryokuKanamonoChk = 6 Then
                    Radio仕様２Ｎ28.Checked = True
                End If
                If ma.mh.NyuryokuKanamonoChk = 7 Then
                    Radio仕様２Ｎ37.Checked = True
                End If
                If ma.mh.NyuryokuKanamonoChk = 8 Then
                    Radio仕様２Ｎ47.Checked = True
                End If
                If ma.mh.NyuryokuKanamonoChk = 9 Then
                    Radio仕様２Ｎ56.Checked = True
                End If

                ' The labels that Case 1 hid or disabled are restored here: 79 and 80 become
                ' visible, and the rest are enabled.
                Label79.Visible = True
                Label80.Visible = True
                Label81.Enabled = True
                Label82.Enabled = True
                Label83.Enabled = True
                Label84.Enabled = True
                Label85.Enabled = True
                Label86.Enabled = True
                Label87.Enabled = True
                Label88.Enabled = True
                Label89.Enabled = True
                Label90.Enabled = True
                Label91.Enabled = True
                Label92.Enabled = True
                Label104.Enabled = True
                Label105.Enabled = True
                Label106.Enabled = True
                Label107.Enabled = True
                Label108.Enabled = True
        End Select

    End Sub

    ''' <summary>
    ''' Repaints the nine 仕様１ radios. All nine are reset first and then at most one is highlighted,
    ''' so a stale highlight never remains. The button to color is picked by position from the
    ''' sender's property value, not by the sender itself or by its Checked state; for example, a
    ''' sender whose value is 3 lights Radio仕様１Ｎ14.
    ''' </summary>
    Private Sub Radio仕様１Ｎ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio仕様１Ｎ065.CheckedChanged, Radio仕様１Ｎ10.CheckedChanged, Radio仕様１Ｎ14.CheckedChanged, Radio仕様１Ｎ16.CheckedChanged, Radio仕様１Ｎ18.CheckedChanged, Radio仕様１Ｎ28.CheckedChanged, Radio仕様１Ｎ37.CheckedChanged, Radio仕様１Ｎ47.CheckedChanged, Radio仕様１Ｎ56.CheckedChanged
        '入力金物チェック
        Radio仕様１Ｎ065.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio仕様１Ｎ10.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio仕様１Ｎ14.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio仕様１Ｎ16.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio仕様１Ｎ18.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio仕様１Ｎ28.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio仕様１Ｎ37.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio仕様１Ｎ47.BackColor = Color.FromKnownColor(KnownColor.Control)
        Radio仕様１Ｎ56.BackColor = Color.FromKnownColor(KnownColor.Control)

        ' The values 1 to 9 follow the same button order that Radio仕様_CheckedChanged uses with
        ' NyuryokuKanamonoChk. Any other value matches no Case and leaves all nine plain.
        Select Case CallByName(sender, ma.ml.kff(), CallType.Get)
            Case 1
                Radio仕様１Ｎ065.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Case 2
                Radio仕様１Ｎ10.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Case 3
                Radio仕様１Ｎ14.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Case 4
                Radio仕様１Ｎ16.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Case 5
                Radio仕様１Ｎ18.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Case 6
                Radio仕様１Ｎ28.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Case 7
                Radio仕様１Ｎ37.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Case 8
                Radio仕様１Ｎ47.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Case 9
                Radio仕様１Ｎ56.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
        End Select

    End Sub


    ''' <summary>
    ''' Recomputes all six 仕様１ boxes on any change, not only the sender, so afterwards every box's
    ''' color and Text match its own Checked state. For example, with 18 checked and 28 unchecked,
    ''' 18 is highlighted and shows the text from ma.ml.lnv(), while 28 is plain with empty Text.
    ''' Radio仕様_CheckedChanged relies on this when it checks or unchecks these boxes.
    ''' </summary>
    Private Sub Check仕様１有_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check仕様１有18.CheckedChanged, Check仕様１有28.CheckedChanged, Check仕様１有37.CheckedChanged, Check仕様１有47.CheckedChanged, Check仕様１有56.CheckedChanged, Check仕様１有56超.CheckedChanged

        ' A checked box gets the highlight color and the text returned by ma.ml.lnv(). That text
        ' is read again on every call rather than kept.
        If Check仕様１有18.Checked Then
            Check仕様１有18.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Check仕様１有18.Text = ma.ml.lnv()
        Else
            Check仕様１有18.BackColor = Color.FromKnownColor(KnownColor.Control)
            ' Clearing Text on uncheck means a box shows its label only while checked. The same
            ' holds for the other five boxes below.
            Check仕様１有18.Text = ""
        End If
        If Check仕様１有28.Checked Then
            Check仕様１有28.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Check仕様１有28.Text = ma.ml.lnv()
        Else
            Check仕様１有28.BackColor = Color.FromKnownColor(KnownColor.Control)
            Check仕様１有28.Text = ""
        End If

        If Check仕様１有37.Checked Then
            Check仕様１有37.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Check仕様１有37.Text = ma.ml.lnv()
        Else
            Check仕様１有37.BackColor = Color.FromKnownColor(KnownColor.Control)
            Check仕様１有37.Text = ""
        End If

        ' Box 47 is handled the same way as the boxes above, independently of which control raised
        ' the event.
        If Check仕様１有47.Checked Then
            Check仕様１有47.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Check仕様１有47.Text = ma.ml.lnv()
        Else
            Check仕様１有47.BackColor = Color.FromKnownColor(KnownColor.Control)
            Check仕様１有47.Text = ""
        End If

        If Check仕様１有56.Checked Then
            Check仕様１有56.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Check仕様１有56.Text = ma.ml.lnv()
        Else
            Check仕様１有56.BackColor = Color.FromKnownColor(KnownColor.Control)
            Check仕様１有56.Text = ""
        End If

        ' Box 56超 is the sixth and last box. It matches HDhyojiChk(5) in Radio仕様_CheckedChanged.
        If Check仕様１有56超.Checked Then
            Check仕様１有56超.BackColor = Color.FromArgb(&HC0, &HFF, &HFF)
            Check仕様１有56超.Text = ma.ml.lnv()
        Else
            Check仕様１有56超.BackColor = Color.FromKnownColor(KnownColor.Control)
            Check仕様１有56超.Text = ""
        End If

    End Sub


End Class
