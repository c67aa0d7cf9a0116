' Event handlers for a dialog that checks its inputs and copies them onto the form held in
' maincad. The setting button checks the three combo boxes and the wall-quantity fields in order,
' and stops at the first failure with a warning. Otherwise it scales the wall quantities by the Z
' text, copies the results to maincad and closes. Kaidate decides whether only first-floor
' quantities (0) or the second-floor quantity plus both first-floor quantities (1) are handled.
' Radio handlers keep the highlight colour on the selected option and drive TaiSinTokyu and the
' enabled state of the performance fields, which the building-use radios and Check方法2性能 also
' reset.
Partial Public Class SankozuSansyo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the last selected index survives the loop, stored as a string in ListBoxSelectNo; with
    ''' nothing selected the loop body never runs and the previous value stays.
    ''' </summary>
    Private Sub ListBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox3.SelectedIndexChanged
        Dim i As Integer
        For i = 0 To ListBox3.SelectedItems.Count - 1
            ListBoxSelectNo = ListBox3.SelectedIndices(i).ToString
        Next i
    End Sub

    Private Sub Button表計算ツール設定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button表計算ツール設定.Click
        Dim w As Single = 0
        Dim w2 As Single = 0
        Dim w3 As Single = 0
        Dim FlagW As Integer = 0


        ' HozonCHK is set before any check, so it stays True even when a later check exits early.
        HozonCHK = True

        ' When Check方法2性能 is disabled here, maincad's matching check box is unchecked, its grade
        ' group disabled and its grade 1 radio chosen.
        If Check方法2性能.Enabled = True Then

        Else
            '方法2性能を設定してから次に進まないと
            '　　CSVデータにレコードを書き込んでタイトルにしていた値が
            '　　書き込まれないので、計算書の内容が表示されない
            ' ～　本来は、KabeChekにて初期設定すればよいのですが・・・　～
            '■建物設定タブの性能評価　初期チェック
            maincad.Check方法2性能.Checked = False
            maincad.Group耐震等級.Enabled = False
            maincad.Radio耐震等級１.Checked = True
        End If

        '////////////////////////////////////////////////////////////
        '初期入力データから反映(基本四項目)　　I=2  2017/03/02
        If Combo柱負担屋根仕様.Text <> "" Then
            ' The three combo checks run in sequence, and each copies its text to maincad before
            ' the next is tested, so an empty later combo leaves the earlier copies already on
            ' maincad.
            maincad.Combo柱負担屋根仕様.Text = Combo柱負担屋根仕様.Text
        Else
            MessageBox.Show(ml.ErM470, ml.ErT910, _
              MessageBoxButtons.OK, MessageBoxIcon.Warning, _
              MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If Combo柱負担外壁仕様.Text <> "" Then
            maincad.Combo柱負担外壁仕様.Text = Combo柱負担外壁仕様.Text
        Else
            MessageBox.Show(ml.ErM471, ml.ErT910, _
              MessageBoxButtons.OK, MessageBoxIcon.Warning, _
              MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If Combo柱負担太陽光.Text <> "" Then
            maincad.Combo柱負担太陽光.Text = Combo柱負担太陽光.Text
        Else
            MessageBox.Show(ml.ErM472, ml.ErT910, _
              MessageBoxButtons.OK, MessageBoxIcon.Warning, _
              MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Building use is copied as a two-way choice: anything other than option 1 being checked
        ' sets option 2 on maincad.
        If Radio建物用途1.Checked = True Then
            maincad.Radio建物用途1.Checked = True
        Else
            maincad.Radio建物用途2.Checked = True
        End If

        ' Ground kinds are copied one by one; if none is checked here, maincad's ground selection
        ' is left as it was.
        If Radio１種地盤.Checked = True Then
            maincad.Radio１種地盤.Checked = True
        End If
        If Radio２種地盤.Checked = True Then
            maincad.Radio２種地盤.Checked = True
        End If
        If Radio３種地盤.Checked = True Then
            maincad.Radio３種地盤.Checked = True
        End If

        '////////////////////////////////////////////////////////////
        '１階の偏心率確認
        If Val(Text柱負担１階壁量.Text) <= 0 Then
            MessageBox.Show(ml.ErM473, ml.ErT910, _
               MessageBoxButtons.OK, MessageBoxIcon.Warning, _
               MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        '２階の偏心率確認
        If Kaidate = 1 Then
            If Val(Text柱負担２階壁量.Text) <= 0 Then
                MessageBox.Show(ml.ErM474, ml.ErT910, _
                  MessageBoxButtons.OK, MessageBoxIcon.Warning, _
                  MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            If Text柱負担１階壁量2.Enabled = True Then
                If Val(Text柱負担１階壁量2.Text) <= 0 Then
                    Text柱負担１階壁量12.Text = ""
                    MessageBox.Show(ml.ErM475, ml.ErT910, _
                      MessageBoxButtons.OK, MessageBoxIcon.Warning, _
                      MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            End If
        End If

        ' Below 1, the notice is shown, the Z text is replaced with ml.MzC476, and the three
        ' scaled fields take the unscaled values, just as at exactly 1.
        If Val(Text柱負担Z.Text) < 1 Then
            '質問がないようなら本当は確認がない方がよいのだからなくしてもよい
            MessageBox.Show(ml.ErM476, ml.ErT601, _
                     MessageBoxButtons.OK, MessageBoxIcon.Information, _
                     MessageBoxDefaultButton.Button1)
            Text柱負担Z.Text = ml.MzC476
            Text柱負担２階壁量21.Text = Text柱負担２階壁量.Text
            Text柱負担１階壁量11.Text = Text柱負担１階壁量.Text
            Text柱負担１階壁量12.Text = Text柱負担１階壁量2.Text
        ElseIf Val(Text柱負担Z.Text) = 1 Then
            '1.0の場合、壁量表現はそのままとする
            Text柱負担２階壁量21.Text = Text柱負担２階壁量.Text
            Text柱負担１階壁量11.Text = Text柱負担１階壁量.Text
            Text柱負担１階壁量12.Text = Text柱負担１階壁量2.Text
        ElseIf Val(Text柱負担Z.Text) > 1 Then
            'Zが１より大きい場合、壁量を決める必要あり
            'CSVデータに一旦取り入れてそれをメインに再転記で書き込んだ方が容易
            '安全に切り上げ
            If Kaidate = 0 Then
                ' Adding 0.999 before Fix rounds a positive product up to a whole number: 10 ×
                ' 1.15 = 11.5 gives 12.499, and Fix gives 12, while 10 × 1.2 = 12.0 gives 12.999
                ' and stays 12. The field and the message change only when the result differs from
                ' what is shown.
                w = Fix(Val(Text柱負担１階壁量.Text) * Val(Text柱負担Z.Text) + 0.999)
                If Val(Text柱負担１階壁量11.Text) = w Then
                Else
                    Text柱負担１階壁量11.Text = w
                    MessageBox.Show(ml.ErM477 + Text柱負担１階壁量11.Text, ml.ErT601, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information, _
                                    MessageBoxDefaultButton.Button1)
                End If
            ElseIf Kaidate = 1 Then
                ' With two floors all three quantities are recomputed the same way, and FlagW
                ' gathers any change so that one combined message lists all three values.
                w = Fix(Val(Text柱負担２階壁量.Text) * Val(Text柱負担Z.Text) + 0.999)
                If Val(Text柱負担２階壁量21.Text) = w Then
                Else
                    Text柱負担２階壁量21.Text = w
                    FlagW = 1
                End If
                w = Fix(Val(Text柱負担１階壁量.Text) * Val(Text柱負担Z.Text) + 0.999)
                If Val(Text柱負担１階壁量11.Text) = w Then
                Else
                    Text柱負担１階壁量11.Text = w
                    FlagW = 1
                End If
                ' A change here also sets FlagW, and the message includes this value.
                w = Fix(Val(Text柱負担１階壁量2.Text) * Val(Text柱負担Z.Text) + 0.999)
                If Val(Text柱負担１階壁量12.Text) = w Then
                Else
                    Text柱負担１階壁量12.Text = w
                    FlagW = 1
                End If
                If FlagW = 1 Then
                    MessageBox.Show(ml.ErM478 + Text柱負担２階壁量21.Text + _
                                    ml.ErM479 + Text柱負担１階壁量11.Text + _
                                    ml.ErM47A + Text柱負担１階壁量12.Text, ml.ErT601, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information, _
                                    MessageBoxDefaultButton.Button1)
                End If
            End If
        End If

        '元帳に転記　ｓｗ=0にて
        maincad.Text柱負担Z.Text = Format(Val(Text柱負担Z.Text), ml.KS032)               'Ｚ
        ' Z (above) and Rt pass through Val before being formatted with ml.KS032, so non-numeric
        ' text reaches maincad as a formatted 0.
        maincad.Text柱負担Rt.Text = Format(Val(Text柱負担Rt.Text), ml.KS032)             'Rt
        ' The scaled first-floor value goes to maincad's wall field and seismic label, while the
        ' unscaled input goes to the general weight label; a zero or blank scaled value leaves
        ' maincad untouched.
        If Val(Text柱負担１階壁量11.Text) > 0 Then
            maincad.Text柱負担１階壁量.Text = Text柱負担１階壁量11.Text
            maincad.Label地震１階.Text = Text柱負担１階壁量11.Text
            maincad.Label一般元重量１階.Text = Text柱負担１階壁量.Text
        End If
        ' For Kaidate 0 nothing for the second floor is transferred; otherwise each remaining pair
        ' is copied only when its scaled value is positive.
        If Kaidate = 0 Then
        Else
            If Val(Text柱負担２階壁量21.Text) > 0 Then
                '２階の地震と壁量
                maincad.Text柱負担２階壁量.Text = Text柱負担２階壁量21.Text     '壁量２階
                maincad.Label地震２階.Text = Text柱負担２階壁量21.Text
                maincad.Label一般元重量２階.Text = Text柱負担２階壁量.Text
            End If
            If Val(Text柱負担１階壁量12.Text) > 0 Then
                '２階の時の１階（平家と同様）
                maincad.Label柱負担１階壁量2.Text = Text柱負担１階壁量12.Text
                maincad.Label一般元重量平屋.Text = Text柱負担１階壁量2.Text
            End If
        End If

        ' The dialog closes only after every check has passed; each early Exit Sub keeps it open
        ' for correction.
        Me.Close()
    End Sub

    Private Sub Button表計算ツール戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button表計算ツール戻る.Click
        ' Closes without checking or copying anything to maincad.
        Me.Close()
    End Sub

    Private Sub Button軒上外壁説明設定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button軒上外壁説明設定.Click
        ' The question joins the same three messages used as warnings for the empty combos. Yes
        ' stores the two text boxes in 軒上Ｒ層外壁説明 and 軒上２層外壁説明 and closes; No leaves the dialog open
        ' with nothing stored.
        If MessageBox.Show(ml.ErM470 & vbLf & _
                            ml.ErM471 & vbLf & _
                            ml.ErM472, _
                                ml.ErT530, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            '上記Ｙｅｓの場合のメインの処理　＜＝＜＜
            軒上Ｒ層外壁説明 = Text軒上外壁説明R.Text
            軒上２層外壁説明 = Text軒上外壁説明2.Text
            Me.Close()
        Else
            '各入力項目へ戻る処理
        End If
    End Sub

    Private Sub Button軒上外壁説明戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button軒上外壁説明戻る.Click
        Me.Close()
    End Sub


    Private Sub Check方法2性能_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check方法2性能.CheckedChanged

        ' Checking the box is always undone: after the notice it is set back to False, which
        ' raises this event again with Checked False and does nothing more.
        If Check方法2性能.Checked = True Then
            MessageBox.Show(ml.ErM47C, ml.ErT601, _
                    MessageBoxButtons.OK, MessageBoxIcon.Information, _
                    MessageBoxDefaultButton.Button1)
            Check方法2性能.Checked = False
        End If

    End Sub

    Private Sub Radio建物用途_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        Radio建物用途1.CheckedChanged, _
        Radio建物用途2.CheckedChanged

        ' Reads the current Checked state rather than sender, so the same code serves both radios.
        ' Choosing option 2 unchecks and disables Check方法2性能 and forces grade 1; if grade 1 was
        ' not already checked, the grade handler then sets TaiSinTokyu to 1 and disables the
        ' performance fields.
        If Radio建物用途1.Checked = True Then
            Check方法2性能.Enabled = True
            ' The selected option is highlighted with RGB 192,255,255 and the other reset to the
            ' system Control colour; the ground and grade handlers use the same scheme.
            Radio建物用途1.BackColor = Color.FromArgb(192, 255, 255)
            Radio建物用途2.BackColor = Color.FromKnownColor(KnownColor.Control)
        Else
            Check方法2性能.Checked = False
            Check方法2性能.Enabled = False
            Radio耐震等級１.Checked = True
            Text性能屋根壁量２階.Text = ""
            Text性能屋根壁量１階.Text = ""
            Radio建物用途1.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio建物用途2.BackColor = Color.FromArgb(192, 255, 255)
        End If
    End Sub

    Private Sub Radio地盤_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles Radio１種地盤.CheckedChanged, _
    Radio２種地盤.CheckedChanged, _
    Radio３種地盤.CheckedChanged

        ' If no ground radio is checked, no branch runs and the colours stay as they were.
        If Radio１種地盤.Checked = True Then
            '１種
            Radio１種地盤.BackColor = Color.FromArgb(192, 255, 255)
            Radio２種地盤.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio３種地盤.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio２種地盤.Checked = True Then
            '２種
            Radio１種地盤.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio２種地盤.BackColor = Color.FromArgb(192, 255, 255)
            Radio３種地盤.BackColor = Color.FromKnownColor(KnownColor.Control)
        ElseIf Radio３種地盤.Checked = True Then
            '３種
            Radio１種地盤.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio２種地盤.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio３種地盤.BackColor = Color.FromArgb(192, 255, 255)
        End If

    End Sub

    Private Sub Radio耐震等級_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    Radio耐震等級１.CheckedChanged, _
    Radio耐震等級２.CheckedChanged, _
    Radio耐震等級３.CheckedChanged

        ' TaiSinTokyu mirrors the selected grade as 1, 2 or 3. Grade 1 disables and clears both
        ' performance fields; grades 2 and 3 enable them but keep any text already entered.
        If Radio耐震等級１.Checked = True Then
            '１の場合建物設定にもどし壁量計算に反映
            TaiSinTokyu = 1
            Radio耐震等級１.BackColor = Color.FromArgb(192, 255, 255)
            Radio耐震等級２.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐震等級３.BackColor = Color.FromKnownColor(KnownColor.Control)
            Text性能屋根壁量２階.Enabled = False
            Text性能屋根壁量１階.Enabled = False
            Text性能屋根壁量２階.Text = ""
            Text性能屋根壁量１階.Text = ""
        ElseIf Radio耐震等級２.Checked = True Then
            TaiSinTokyu = 2
            Radio耐震等級１.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐震等級２.BackColor = Color.FromArgb(192, 255, 255)
            Radio耐震等級３.BackColor = Color.FromKnownColor(KnownColor.Control)
            Text性能屋根壁量２階.Enabled = True
            Text性能屋根壁量１階.Enabled = True
        ElseIf Radio耐震等級３.Checked = True Then
            TaiSinTokyu = 3
            Radio耐震等級１.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐震等級２.BackColor = Color.FromKnownColor(KnownColor.Control)
            Radio耐震等級３.BackColor = Color.FromArgb(192, 255, 255)
            Text性能屋根壁量２階.Enabled = True
            Text性能屋根壁量１階.Enabled = True
        End If

    End Sub
End Class
