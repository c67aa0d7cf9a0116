' Two button handlers turn weights and floor areas typed into text boxes into per-area values.
' Each divides a weight, sometimes plus a foundation weight read from another box, by an area and
' writes the quotient back as formatted text. ma.mh.Kaidate is read on every click and decides
' which inputs are checked and which result boxes are shown; message texts, captions and format
' strings all come from ma.ml. Data passes only through controls: each handler reads values
' already placed in other boxes and leaves results whose non-zero content resets a group box's
' color.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Computes first-level results from weight 1 and area 1, then for Kaidate 1 or 2 adds a
    ''' second-level quotient to each. Inputs go through Val, so empty or non-numeric text counts as
    ''' 0 and the zero checks catch it before any division. Val reads only a leading number with a
    ''' period decimal, so "1,200" gives 1. Val's Double results are narrowed into Single locals. A
    ''' Kaidate other than 0, 1 or 2 skips every branch, and only the final color check runs.
    ''' </summary>
    Private Sub Button地耐力算定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button地耐力算定.Click
        Dim press1 As Single = 0
        Dim press2 As Single = 0
        Dim pressRise As Single = 0
        Dim pressNone As Single = 0
        If ma.mh.Kaidate = 0 Then
            ' Each failed check shows its own ma.ml message and returns before any result box is
            ' written, so earlier results stay on screen.
            If Val(Text地耐力重量1.Text) = 0 Then
                MessageBox.Show(ma.ml.oec(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Val(Text地耐力床面1.Text) = 0 Then
                MessageBox.Show(ma.ml.oed(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' Example: weight 60, foundation total 40 and area 50 give (60 + 40) / 50 = 2.
            press1 = ((Val(Text地耐力重量1.Text)) + (Val(Textベタ基礎合計重量.Text))) / (Val(Text地耐力床面1.Text))
            Text地耐力平家.Text = Format(press1, ma.ml.kfa())
            ' When the box is unchecked, these two results are not recomputed and keep whatever
            ' text they already had.
            If Checkベタ基礎立上り含.Checked Then
                press1 = ((Val(Text地耐力重量1.Text)) + (Val(Textベタ基礎立上り重量計.Text))) / (Val(Text地耐力床面1.Text))
                Text地耐力上屋平家.Text = Format(press1, ma.ml.kfa())
                press1 = ((Val(Text地耐力重量1.Text)) / (Val(Text地耐力床面1.Text)))
                Text地耐力上屋平家無.Text = Format(press1, ma.ml.kfa())
            End If
            ' A single-level case has no second-level results, so those boxes are hidden and
            ' emptied to keep figures from an earlier click out of view.
            Label289.Visible = False
            Text地耐力その他.Visible = False
            Text地耐力上屋その他.Visible = False
            Text地耐力上屋その他無.Visible = False
            Text地耐力その他.Text = ""
            Text地耐力上屋その他.Text = ""
            Text地耐力上屋その他無.Text = ""
        ElseIf ma.mh.Kaidate = 1 Then
            If Val(Text地耐力重量1.Text) = 0 Then
                MessageBox.Show(ma.ml.oec(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Val(Text地耐力床面1.Text) = 0 Then
                MessageBox.Show(ma.ml.oed(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Val(Text地耐力重量2.Text) = 0 Then
                MessageBox.Show(ma.ml.oee(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Val(Text地耐力床面2.Text) = 0 Then
                MessageBox.Show(ma.ml.oef(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            press1 = ((Val(Text地耐力重量1.Text)) + (Val(Textベタ基礎合計重量.Text))) / (Val(Text地耐力床面1.Text))
            ' Equal areas leave the first-level total blank, but press1 is still kept for the sums
            ' below.
            If (Val(Text地耐力床面1.Text)) = (Val(Text地耐力床面2.Text)) Then
                Text地耐力平家.Text = ""
            Else
                Text地耐力平家.Text = Format(press1, ma.ml.kfa())
            End If
            ' Unchecked leaves pressRise and pressNone at 0, so the two matching sums further down
            ' reduce to press2 alone.
            If Checkベタ基礎立上り含.Checked Then
                pressRise = ((Val(Text地耐力重量1.Text)) + (Val(Textベタ基礎立上り重量計.Text))) / (Val(Text地耐力床面1.Text))
                Text地耐力上屋平家.Text = Format(pressRise, ma.ml.kfa())
                pressNone = ((Val(Text地耐力重量1.Text)) / (Val(Text地耐力床面1.Text)))
                Text地耐力上屋平家無.Text = Format(pressNone, ma.ml.kfa())
            End If
            ' Example: with press1 = 2, weight 2 of 30 over area 2 of 50 gives press2 = 0.6 and a
            ' combined value of 2.6.
            press2 = ((Val(Text地耐力重量2.Text)) / (Val(Text地耐力床面2.Text)))
            Text地耐力その他.Text = Format(press2 + press1, ma.ml.kfa())
            Text地耐力上屋その他.Text = Format(press2 + pressRise, ma.ml.kfa())
            Text地耐力上屋その他無.Text = Format(press2 + pressNone, ma.ml.kfa())
            ' A zero in this box replaces the summed results. The first-level boxes are hidden and
            ' cleared, and the second-level boxes are refilled from quotients over area 1, which
            ' the earlier check keeps non-zero.
            If Val(Text屋根採用重量2.Text) = 0 Then
                ' The warning appears only when the two areas differ; equal areas pass silently.
                If (Val(Text地耐力床面2.Text)) <> (Val(Text地耐力床面1.Text)) Then
                    MessageBox.Show(ma.ml.oeh(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
                Label290.Visible = False
                Text地耐力平家.Visible = False
                Text地耐力上屋平家.Visible = False
                Text地耐力上屋平家無.Visible = False
                Text地耐力平家.Text = ""
                Text地耐力上屋平家.Text = ""
                Text地耐力上屋平家無.Text = ""

                press2 = ((Val(Text地耐力重量計.Text)) / (Val(Text地耐力床面1.Text)))
                ' This value is formatted with ma.ml.oei() rather than ma.ml.kfa().
                Text地耐力その他.Text = Format(press2, ma.ml.oei())

                ' Unchecked leaves both boxes holding the sums written above, not quotients of
                ' weight 4.
                If Checkベタ基礎立上り含.Checked Then
                    pressRise = ((Val(Text地耐力重量4.Text)) + (Val(Textベタ基礎立上り重量計.Text))) / (Val(Text地耐力床面1.Text))
                    Text地耐力上屋その他.Text = Format(pressRise, ma.ml.oei())
                    pressNone = ((Val(Text地耐力重量4.Text)) / (Val(Text地耐力床面1.Text)))
                    Text地耐力上屋その他無.Text = Format(pressNone, ma.ml.kfa())
                End If
            Else
                Label290.Visible = True
                Text地耐力平家.Visible = True
                Text地耐力上屋平家.Visible = True
                Text地耐力上屋平家無.Visible = True
            End If
            ' Both multi-level branches end by showing the second-level boxes and captioning
            ' Label289 from ma.ml: oaz for Kaidate 1, oba for Kaidate 2.
            Label289.Visible = True
            Text地耐力その他.Visible = True
            Label289.Text = ma.ml.oaz()
            Text地耐力上屋その他.Visible = True
            Text地耐力上屋その他無.Visible = True

        ElseIf ma.mh.Kaidate = 2 Then
            ' Same four checks as Kaidate 1 plus weight 3; weights 2 and 3 are later both divided
            ' by area 2.
            If Val(Text地耐力重量1.Text) = 0 Then
                MessageBox.Show(ma.ml.oec(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Val(Text地耐力床面1.Text) = 0 Then
                MessageBox.Show(ma.ml.oed(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Val(Text地耐力重量2.Text) = 0 Then
                MessageBox.Show(ma.ml.oee(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Val(Text地耐力床面2.Text) = 0 Then
                MessageBox.Show(ma.ml.oef(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Val(Text地耐力重量3.Text) = 0 Then
                MessageBox.Show(ma.ml.oej(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            press1 = ((Val(Text地耐力重量1.Text)) + (Val(Textベタ基礎合計重量.Text))) / (Val(Text地耐力床面1.Text))
            If (Val(Text地耐力床面1.Text)) = (Val(Text地耐力床面2.Text)) Then
                Text地耐力平家.Text = ""
            Else
                Text地耐力平家.Text = Format(press1, ma.ml.kfa())
            End If
            If Checkベタ基礎立上り含.Checked Then
                pressRise = ((Val(Text地耐力重量1.Text)) + (Val(Textベタ基礎立上り重量計.Text))) / (Val(Text地耐力床面1.Text))
                Text地耐力上屋平家.Text = Format(pressRise, ma.ml.kfa())
                pressNone = ((Val(Text地耐力重量1.Text)) / (Val(Text地耐力床面1.Text)))
                Text地耐力上屋平家無.Text = Format(pressNone, ma.ml.kfa())
            End If
            ' Example: weights 30 and 20 over area 50 give press2 = 1, which is then added to each
            ' first-level value.
            press2 = (Val(Text地耐力重量2.Text) + Val(Text地耐力重量3.Text)) / (Val(Text地耐力床面2.Text))
            Text地耐力その他.Text = Format(press2 + press1, ma.ml.kfa())
            Text地耐力上屋その他.Text = Format(press2 + pressRise, ma.ml.kfa())
            Text地耐力上屋その他無.Text = Format(press2 + pressNone, ma.ml.kfa())

            ' Same replacement as the Kaidate 1 branch, keyed on the third roof box, but with no
            ' warning and every value formatted with ma.ml.kfa().
            If Val(Text屋根採用重量3.Text) = 0 Then
                Label290.Visible = False
                Text地耐力平家.Visible = False
                Text地耐力上屋平家.Visible = False
                Text地耐力上屋平家無.Visible = False
                Text地耐力平家.Text = ""
                Text地耐力上屋平家.Text = ""
                Text地耐力上屋平家無.Text = ""

                press2 = ((Val(Text地耐力重量計.Text)) / (Val(Text地耐力床面1.Text)))
                Text地耐力その他.Text = Format(press2, ma.ml.kfa())
                If Checkベタ基礎立上り含.Checked Then
                    pressRise = ((Val(Text地耐力重量4.Text)) + (Val(Textベタ基礎立上り重量計.Text))) / (Val(Text地耐力床面1.Text))
                    Text地耐力上屋その他.Text = Format(pressRise, ma.ml.kfa())
                    pressNone = ((Val(Text地耐力重量4.Text)) / (Val(Text地耐力床面1.Text)))
                    Text地耐力上屋その他無.Text = Format(pressNone, ma.ml.kfa())
                End If
            Else
                Label290.Visible = True
                Text地耐力平家.Visible = True
                Text地耐力上屋平家.Visible = True
                Text地耐力上屋平家無.Visible = True
            End If
            Label289.Visible = True
            Text地耐力その他.Visible = True
            Label289.Text = ma.ml.oba()
            Text地耐力上屋その他.Visible = True
            Text地耐力上屋その他無.Visible = True
        End If
        ' The decision reads the displayed text through Val, so figures left from earlier clicks
        ' also count; blank boxes read as 0 and leave the color unchanged.
        If Val(Text地耐力上屋平家無.Text) > 0 Or Val(Text地耐力上屋その他無.Text) > 0 Then
            Groupベタ基礎概算.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If
    End Sub

    ''' <summary>
    ''' Simplified counterpart working on the 簡 controls. It has no checkbox, so the values with and
    ''' without the rise weight are always computed. Only Kaidate 0 and 1 have branches; Kaidate 2
    ''' reaches the final color check alone.
    ''' </summary>
    Private Sub Button簡地耐力算定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button簡地耐力算定.Click
        Dim press1 As Single = 0
        Dim press2 As Single = 0
        Dim pressRise As Single = 0
        Dim pressNone As Single = 0
        If ma.mh.Kaidate = 0 Then
            If Val(Text簡地耐力重量1.Text) = 0 Then
                MessageBox.Show(ma.ml.oec(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Val(Text簡地耐力床面1.Text) = 0 Then
                MessageBox.Show(ma.ml.oed(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' press1 is reused three times, each over area 1: weight alone, weight plus the rise
            ' weight, then weight plus the foundation total. Example: weight 60, rise 10, total 40
            ' and area 50 give 1.2, 1.4 and 2.
            press1 = ((Val(Text簡地耐力重量1.Text))) / (Val(Text簡地耐力床面1.Text))
            Text簡地耐力上屋平家無.Text = Format(press1, ma.ml.kfa())
            press1 = ((Val(Text簡地耐力重量1.Text)) + (Val(Text簡ベタ基礎立上り重量計.Text))) / (Val(Text簡地耐力床面1.Text))
            Text簡地耐力上屋平家.Text = Format(press1, ma.ml.kfa())
            press1 = ((Val(Text簡地耐力重量1.Text)) + (Val(Text簡ベタ基礎合計重量.Text))) / (Val(Text簡地耐力床面1.Text))
            Text簡地耐力平家.Text = Format(press1, ma.ml.kfa())

            Label580.Visible = False
            Text簡地耐力その他.Visible = False
            Text簡地耐力上屋その他.Visible = False
            Text簡地耐力上屋その他無.Visible = False
            Text簡地耐力その他.Text = ""
            Text簡地耐力上屋その他.Text = ""
            Text簡地耐力上屋その他無.Text = ""
        ElseIf ma.mh.Kaidate = 1 Then
            If Val(Text簡地耐力重量1.Text) = 0 Then
                MessageBox.Show(ma.ml.oec(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Val(Text簡地耐力床面1.Text) = 0 Then
                MessageBox.Show(ma.ml.oed(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Val(Text簡地耐力重量2.Text) = 0 Then
                MessageBox.Show(ma.ml.oee(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Val(Text簡地耐力床面2.Text) = 0 Then
                MessageBox.Show(ma.ml.oef(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            press1 = ((Val(Text簡地耐力重量1.Text)) + (Val(Text簡ベタ基礎合計重量.Text))) / (Val(Text簡地耐力床面1.Text))
            ' Equal areas blank the first-level total, but press1 still feeds the sums.
            If (Val(Text簡地耐力床面1.Text)) = (Val(Text簡地耐力床面2.Text)) Then
                Text簡地耐力平家.Text = ""
            Else
                Text簡地耐力平家.Text = Format(press1, ma.ml.kfa())
            End If

            pressNone = ((Val(Text簡地耐力重量1.Text)) / (Val(Text簡地耐力床面1.Text)))
            Text簡地耐力上屋平家無.Text = Format(pressNone, ma.ml.kfa())
            pressRise = ((Val(Text簡地耐力重量1.Text)) + (Val(Text簡ベタ基礎立上り重量計.Text))) / (Val(Text簡地耐力床面1.Text))
            Text簡地耐力上屋平家.Text = Format(pressRise, ma.ml.kfa())

            ' Each sum adds press2 to the matching first-level quotient, so the three second-level
            ' boxes differ only by the foundation term.
            press2 = ((Val(Text簡地耐力重量2.Text)) / (Val(Text簡地耐力床面2.Text)))
            Text簡地耐力その他.Text = Format(press2 + press1, ma.ml.kfa())
            Text簡地耐力上屋その他.Text = Format(press2 + pressRise, ma.ml.kfa())
            Text簡地耐力上屋その他無.Text = Format(press2 + pressNone, ma.ml.kfa())

            ' Unlike the full handler, the warning here appears every time this label reads 0,
            ' with no comparison of areas.
            If Val(Label簡１床長重量.Text) = 0 Then
                MessageBox.Show(ma.ml.oeg(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                Label581.Visible = False
                Text簡地耐力平家.Visible = False
                Text簡地耐力上屋平家.Visible = False
                Text簡地耐力上屋平家無.Visible = False
                Text簡地耐力平家.Text = ""
                Text簡地耐力上屋平家.Text = ""
                Text簡地耐力上屋平家無.Text = ""

                press2 = ((Val(Text簡地耐力重量計.Text)) / (Val(Text簡地耐力床面1.Text)))
                Text簡地耐力その他.Text = Format(press2, ma.ml.kfa())

                ' Weight 4 takes the place of weight 1 here and is divided by area 1.
                pressRise = ((Val(Text簡地耐力重量4.Text)) + (Val(Text簡ベタ基礎立上り重量計.Text))) / (Val(Text簡地耐力床面1.Text))
                Text簡地耐力上屋その他.Text = Format(pressRise, ma.ml.kfa())
                ' pressRise is reused to hold the quotient without the rise weight.
                pressRise = ((Val(Text簡地耐力重量4.Text)) / (Val(Text簡地耐力床面1.Text)))
                Text簡地耐力上屋その他無.Text = Format(pressRise, ma.ml.kfa())
            Else
                Label581.Visible = True
                Text簡地耐力平家.Visible = True
                Text簡地耐力上屋平家.Visible = True
                Text簡地耐力上屋平家無.Visible = True
            End If

            Label580.Visible = True
            Text簡地耐力その他.Visible = True
            Label580.Text = ma.ml.oaz()
            Text簡地耐力上屋その他.Visible = True
            Text簡地耐力上屋その他無.Visible = True

        End If
        ' Same color rule as the full handler, applied to GroupBox95.
        If Val(Text簡地耐力上屋平家無.Text) > 0 Or Val(Text簡地耐力上屋その他無.Text) > 0 Then
            GroupBox95.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If
    End Sub

End Class
