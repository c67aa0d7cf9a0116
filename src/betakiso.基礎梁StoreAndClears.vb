' Keeps the entry and result controls of one foundation beam in step with row 基礎梁Row of
' ma.mh.Beta基礎梁. tal copies the controls into that row's fixed columns, and the delete handler
' blanks the same row and puts the controls back to their defaults. Three beam clear methods of
' narrowing width blank computed results, and the horizontal load copy button uses the widest of
' them before it writes a new Wh. Two handlers decide which short-term fields can be typed in and
' whether load w2 is shown, and tan and taq end the application on a string or flag test. Every
' beam method reads the shared index 基礎梁Row, so it must point at the beam being edited before any
' of them runs.
Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves every entry and result of the current beam into row 基礎梁Row of Beta基礎梁, using a fixed
    ''' column per field, and marks the data as registered.
    ''' </summary>
    Private Sub tal()
        'ｸﾞﾘｯﾄﾞ保存処理
        ma.mh.ベタ基礎登録Chk = True
        ' Only indices 0 to 9 have a radio button. Any other 基礎梁Row updates no label but still writes
        ' the row.
        If 基礎梁Row = 0 Then
            Me.Radio基礎梁符号1.Text = Me.Text基礎梁符号.Text
        ElseIf 基礎梁Row = 1 Then
            Me.Radio基礎梁符号2.Text = Me.Text基礎梁符号.Text
        ElseIf 基礎梁Row = 2 Then
            Me.Radio基礎梁符号3.Text = Me.Text基礎梁符号.Text
        ElseIf 基礎梁Row = 3 Then
            Me.Radio基礎梁符号4.Text = Me.Text基礎梁符号.Text
        ElseIf 基礎梁Row = 4 Then
            Me.Radio基礎梁符号5.Text = Me.Text基礎梁符号.Text
        ElseIf 基礎梁Row = 5 Then
            Me.Radio基礎梁符号6.Text = Me.Text基礎梁符号.Text
        ElseIf 基礎梁Row = 6 Then
            Me.Radio基礎梁符号7.Text = Me.Text基礎梁符号.Text
        ElseIf 基礎梁Row = 7 Then
            Me.Radio基礎梁符号8.Text = Me.Text基礎梁符号.Text
        ElseIf 基礎梁Row = 8 Then
            Me.Radio基礎梁符号9.Text = Me.Text基礎梁符号.Text
        ElseIf 基礎梁Row = 9 Then
            Me.Radio基礎梁符号10.Text = Me.Text基礎梁符号.Text
        End If
        ' Columns 0 to 83 follow a fixed order, and the delete handler blanks the same row. Any
        ' change of position here must be matched wherever these columns are read by index.
        ma.mh.Beta基礎梁(基礎梁Row, 0) = Me.Text基礎梁符号.Text
        ma.mh.Beta基礎梁(基礎梁Row, 1) = Me.Text基礎梁巾.Text
        ma.mh.Beta基礎梁(基礎梁Row, 2) = Me.Text基礎梁高.Text
        ' Columns 3 and 4 take the numbers held in 基礎梁支持No and 基礎梁状態No, not the radio buttons
        ' themselves, so those fields must be current before tal runs.
        ma.mh.Beta基礎梁(基礎梁Row, 3) = 基礎梁支持No
        ma.mh.Beta基礎梁(基礎梁Row, 4) = 基礎梁状態No
        ma.mh.Beta基礎梁(基礎梁Row, 5) = Me.Text基礎梁寸法.Text
        ma.mh.Beta基礎梁(基礎梁Row, 6) = Me.Text基礎梁寸法L3.Text
        ma.mh.Beta基礎梁(基礎梁Row, 7) = Me.Text基礎梁荷重w1.Text
        ma.mh.Beta基礎梁(基礎梁Row, 8) = Me.Text基礎梁荷重w2.Text
        ma.mh.Beta基礎梁(基礎梁Row, 9) = Me.Text基礎梁寸法a1.Text
        ma.mh.Beta基礎梁(基礎梁Row, 10) = Me.Text基礎梁寸法a2.Text
        ma.mh.Beta基礎梁(基礎梁Row, 11) = Me.Text基礎梁寸法a3.Text
        ' Columns 12, 13, 63 and 80 store Checked Boolean values rather than control text.
        ma.mh.Beta基礎梁(基礎梁Row, 12) = Me.Check基礎梁短期計算.Checked
        ma.mh.Beta基礎梁(基礎梁Row, 13) = Me.Radio基礎梁短期計算1.Checked
        ma.mh.Beta基礎梁(基礎梁Row, 14) = Me.Text基礎梁短期計算Wh.Text
        ma.mh.Beta基礎梁(基礎梁Row, 15) = Me.Text基礎梁A端.Text
        ma.mh.Beta基礎梁(基礎梁Row, 16) = Me.Text基礎梁B端.Text
        ' Result labels are saved as displayed text, so a cleared label is stored as an empty
        ' string. For example, after Clear基礎梁主筋Results, columns 38 to 46 save as "".
        ma.mh.Beta基礎梁(基礎梁Row, 17) = Me.Label基礎梁MLa.Text
        ma.mh.Beta基礎梁(基礎梁Row, 18) = Me.Label基礎梁MLc.Text
        ma.mh.Beta基礎梁(基礎梁Row, 19) = Me.Label基礎梁MLb.Text
        ma.mh.Beta基礎梁(基礎梁Row, 20) = Me.Text基礎梁Mha.Text
        ma.mh.Beta基礎梁(基礎梁Row, 21) = Me.Text基礎梁Mhc.Text
        ma.mh.Beta基礎梁(基礎梁Row, 22) = Me.Text基礎梁Mhb.Text
        ma.mh.Beta基礎梁(基礎梁Row, 23) = Me.Label基礎梁MSa.Text
        ma.mh.Beta基礎梁(基礎梁Row, 24) = Me.Label基礎梁MSc.Text
        ma.mh.Beta基礎梁(基礎梁Row, 25) = Me.Label基礎梁MSb.Text
        ma.mh.Beta基礎梁(基礎梁Row, 26) = Me.Label基礎梁QLa.Text
        ma.mh.Beta基礎梁(基礎梁Row, 27) = Me.Label基礎梁QLb.Text
        ma.mh.Beta基礎梁(基礎梁Row, 28) = Me.Text基礎梁Qha.Text
        ma.mh.Beta基礎梁(基礎梁Row, 29) = Me.Text基礎梁Qhb.Text
        ma.mh.Beta基礎梁(基礎梁Row, 30) = Me.Label基礎梁QSa.Text
        ma.mh.Beta基礎梁(基礎梁Row, 31) = Me.Label基礎梁QSb.Text
        ma.mh.Beta基礎梁(基礎梁Row, 32) = Me.Combo基礎梁Fc.Text
        ma.mh.Beta基礎梁(基礎梁Row, 33) = Me.Combo基礎梁主筋強度.Text
        ma.mh.Beta基礎梁(基礎梁Row, 34) = Me.Combo基礎梁STP筋強度.Text
        ma.mh.Beta基礎梁(基礎梁Row, 35) = Me.Combo基礎梁主筋.Text
        ma.mh.Beta基礎梁(基礎梁Row, 36) = Me.Text基礎梁dd.Text
        ma.mh.Beta基礎梁(基礎梁Row, 37) = Me.Label基礎梁j.Text
        ma.mh.Beta基礎梁(基礎梁Row, 38) = Me.Label基礎梁主筋ata.Text
        ma.mh.Beta基礎梁(基礎梁Row, 39) = Me.Label基礎梁主筋atc.Text
        ma.mh.Beta基礎梁(基礎梁Row, 40) = Me.Label基礎梁主筋atb.Text
        ma.mh.Beta基礎梁(基礎梁Row, 41) = Me.Label基礎梁主筋計算a.Text
        ma.mh.Beta基礎梁(基礎梁Row, 42) = Me.Label基礎梁主筋計算c.Text
        ma.mh.Beta基礎梁(基礎梁Row, 43) = Me.Label基礎梁主筋計算b.Text
        ma.mh.Beta基礎梁(基礎梁Row, 44) = Me.Text基礎梁主筋設計a.Text
        ma.mh.Beta基礎梁(基礎梁Row, 45) = Me.Text基礎梁主筋設計c.Text
        ma.mh.Beta基礎梁(基礎梁Row, 46) = Me.Text基礎梁主筋設計b.Text
        ma.mh.Beta基礎梁(基礎梁Row, 47) = Me.Label基礎梁周長設計a.Text
        ma.mh.Beta基礎梁(基礎梁Row, 48) = Me.Label基礎梁周長設計b.Text
        ma.mh.Beta基礎梁(基礎梁Row, 49) = Me.Label基礎梁周長a.Text
        ma.mh.Beta基礎梁(基礎梁Row, 50) = Me.Label基礎梁周長b.Text
        ma.mh.Beta基礎梁(基礎梁Row, 51) = Me.Label基礎梁周長判定a.Text
        ma.mh.Beta基礎梁(基礎梁Row, 52) = Me.Label基礎梁周長判定b.Text
        ma.mh.Beta基礎梁(基礎梁Row, 53) = Me.Label基礎梁せん断a.Text
        ma.mh.Beta基礎梁(基礎梁Row, 54) = Me.Label基礎梁せん断b.Text
        ma.mh.Beta基礎梁(基礎梁Row, 55) = Me.Label基礎梁せん断判a.Text
        ma.mh.Beta基礎梁(基礎梁Row, 56) = Me.Label基礎梁せん断判b.Text
        ma.mh.Beta基礎梁(基礎梁Row, 57) = Me.Label基礎梁せん断Pw.Text
        ma.mh.Beta基礎梁(基礎梁Row, 58) = Me.Combo基礎梁STP.Text
        ma.mh.Beta基礎梁(基礎梁Row, 59) = Me.Label基礎梁あばら筋計算.Text
        ma.mh.Beta基礎梁(基礎梁Row, 60) = Me.Text基礎梁あばら筋設計.Text
        ma.mh.Beta基礎梁(基礎梁Row, 61) = Me.Label長期短期.Text
        ma.mh.Beta基礎梁(基礎梁Row, 62) = Me.Text基礎梁荷重w3.Text
        ma.mh.Beta基礎梁(基礎梁Row, 63) = Me.Check基礎梁同荷重.Checked
        ma.mh.Beta基礎梁(基礎梁Row, 64) = Me.Label基礎梁長せん断a.Text
        ma.mh.Beta基礎梁(基礎梁Row, 65) = Me.Label基礎梁長せん断b.Text
        ma.mh.Beta基礎梁(基礎梁Row, 66) = Me.Label基礎梁短せん断a.Text
        ma.mh.Beta基礎梁(基礎梁Row, 67) = Me.Label基礎梁短せん断b.Text
        ma.mh.Beta基礎梁(基礎梁Row, 68) = Me.Text基礎梁屋根荷重.Text
        ma.mh.Beta基礎梁(基礎梁Row, 69) = Me.Text基礎梁屋根負担巾.Text
        ma.mh.Beta基礎梁(基礎梁Row, 70) = Me.Text基礎梁壁荷重1.Text
        ma.mh.Beta基礎梁(基礎梁Row, 71) = Me.Text基礎梁壁高1.Text
        ma.mh.Beta基礎梁(基礎梁Row, 72) = Me.Text基礎梁床荷重1.Text
        ma.mh.Beta基礎梁(基礎梁Row, 73) = Me.Text基礎梁床負担巾1.Text
        ma.mh.Beta基礎梁(基礎梁Row, 74) = Me.Label基礎梁検討荷重1.Text
        ma.mh.Beta基礎梁(基礎梁Row, 75) = Me.Text基礎梁壁荷重2.Text
        ma.mh.Beta基礎梁(基礎梁Row, 76) = Me.Text基礎梁壁高2.Text
        ma.mh.Beta基礎梁(基礎梁Row, 77) = Me.Text基礎梁床荷重2.Text
        ma.mh.Beta基礎梁(基礎梁Row, 78) = Me.Text基礎梁床負担巾2.Text
        ma.mh.Beta基礎梁(基礎梁Row, 79) = Me.Label基礎梁検討荷重2.Text
        ma.mh.Beta基礎梁(基礎梁Row, 80) = Me.Radio基礎梁あばら筋2.Checked
        ' Column 81 depends on the beam state. With 状態A checked it takes the value from Γ, Α or Λ,
        ' matching the checked copy option; otherwise it takes kfb(). If 状態A is checked but none
        ' of the three options is, column 81 keeps its previous value.
        If Me.Radio基礎梁状態A.Checked Then
            If Me.Radio基礎外壁複写.Checked Then
                ma.mh.Beta基礎梁(基礎梁Row, 81) = ma.ml.Γ()
            ElseIf Me.Radio基礎内壁複写.Checked Then
                ma.mh.Beta基礎梁(基礎梁Row, 81) = ma.ml.Α()
            ElseIf Me.Radio基礎直接入力.Checked Then
                ma.mh.Beta基礎梁(基礎梁Row, 81) = ma.ml.Λ()
            End If
        Else
            ma.mh.Beta基礎梁(基礎梁Row, 81) = ma.ml.kfb()
        End If
        ma.mh.Beta基礎梁(基礎梁Row, 82) = Me.Comboあばら筋フック.Text
        ma.mh.Beta基礎梁(基礎梁Row, 83) = Me.Labelフック有無.Text

        ' These six fields copy the registration flag that was set at the top of tal, so they hold
        ' its value as it stands when tal ends.
        ma.mh.stuvwxy = ma.mh.ベタ基礎登録Chk
        ma.mh.stuuwxy = ma.mh.ベタ基礎登録Chk
        ma.mh.stuvvxy = ma.mh.ベタ基礎登録Chk
        ma.mh.stuvxxy = ma.mh.ベタ基礎登録Chk
        ma.mh.sttvwxy = ma.mh.ベタ基礎登録Chk
        ma.mh.stuwwxy = ma.mh.ベタ基礎登録Chk
    End Sub
    ''' <summary>
    ''' One handler serves both radios. It first resets both backgrounds so that only the checked
    ''' option stays highlighted. If neither is checked, as after a delete, only that colour reset
    ''' happens, and ReadOnly, Enabled and Visible keep their last state.
    ''' </summary>
    Private Sub Radio基礎梁短期計算_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio基礎梁短期計算2.CheckedChanged, Radio基礎梁短期計算1.CheckedChanged
        'ｶﾗｰ設定
        Me.Radio基礎梁短期計算1.BackColor = Color.FromKnownColor(KnownColor.Control)
        Me.Radio基礎梁短期計算2.BackColor = Color.FromKnownColor(KnownColor.Control)
        ' Option 1 opens the five Mh/Qh boxes for direct entry on a green background. It also
        ' blanks Wh, disables the Wh box and the copy button, and shows the sum button.
        If Radio基礎梁短期計算1.Checked = True Then
            Radio基礎梁短期計算1.BackColor = Color.FromArgb(192, 255, 255)
            Me.Text基礎梁Mha.ReadOnly = False
            Me.Text基礎梁Mhc.ReadOnly = False
            Me.Text基礎梁Mhb.ReadOnly = False
            Me.Text基礎梁Qha.ReadOnly = False
            Me.Text基礎梁Qhb.ReadOnly = False
            Me.Text基礎梁Mha.BackColor = Color.FromArgb(192, 255, 192)
            Me.Text基礎梁Mhc.BackColor = Color.FromArgb(192, 255, 192)
            Me.Text基礎梁Mhb.BackColor = Color.FromArgb(192, 255, 192)
            Me.Text基礎梁Qha.BackColor = Color.FromArgb(192, 255, 192)
            Me.Text基礎梁Qhb.BackColor = Color.FromArgb(192, 255, 192)
            Me.Text基礎梁短期計算Wh.Text = ""
            Me.Label242.Enabled = False
            Me.Text基礎梁短期計算Wh.Enabled = False
            Me.Button基礎梁水平荷重複写.Enabled = False
            Me.Button基礎梁短期合計.Visible = True
        ElseIf Radio基礎梁短期計算2.Checked = True Then
            Radio基礎梁短期計算2.BackColor = Color.FromArgb(192, 255, 255)
            Me.Text基礎梁Mha.ReadOnly = True
            Me.Text基礎梁Mhc.ReadOnly = True
            Me.Text基礎梁Mhb.ReadOnly = True
            Me.Text基礎梁Qha.ReadOnly = True
            Me.Text基礎梁Qhb.ReadOnly = True
            Me.Text基礎梁Mha.BackColor = Color.White
            Me.Text基礎梁Mhc.BackColor = Color.White
            Me.Text基礎梁Mhb.BackColor = Color.White
            Me.Text基礎梁Qha.BackColor = Color.White
            Me.Text基礎梁Qhb.BackColor = Color.White
            Me.Label242.Enabled = True
            Me.Text基礎梁短期計算Wh.Enabled = True
            Me.Button基礎梁水平荷重複写.Enabled = True
            Me.Button基礎梁短期合計.Visible = False
        End If
    End Sub
    Private Sub Button基礎梁水平荷重複写_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button基礎梁水平荷重複写.Click
        ' Val reads a blank or non-numeric start as 0, so an empty index 63 entry only shows the
        ' warning and changes nothing.
        If Val(ma.mh.Beta水平荷重(63)) = 0 Then
            MessageBox.Show(ma.ml.Τқ(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        Else
            ' A zero or blank saved Wh in column 14 skips the confirmation and falls straight
            ' through to clearing and copying. The comparison uses the saved column, not the Wh
            ' text box.
            If Val(ma.mh.Beta基礎梁(基礎梁Row, 14)) = 0 Then
            ElseIf Val(ma.mh.Beta水平荷重(63)) = Val(ma.mh.Beta基礎梁(基礎梁Row, 14)) OrElse MessageBox.Show(ma.ml.ΤҜ(), ma.ml.ª(), MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then
                ' On this path the existing results are kept. Wh is filled in only when the box
                ' reads zero or blank, and the handler returns before Clear基礎梁AllResults can clear anything.
                MessageBox.Show(ma.ml.Τҝ(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                If Val(Me.Text基礎梁短期計算Wh.Text) = 0 Then
                    Me.Text基礎梁短期計算Wh.Text = Format(Val(ma.mh.Beta水平荷重(63)), ma.ml.kfa())
                End If
                Exit Sub
            End If
            ' When 基礎梁Filling is True the copied load replaces Wh but the old results stay on screen.
            ' Example: a load of 12.5 against a saved Wh of 10 asks first, then clears the results
            ' and writes 12.5 formatted with kfa().
            If 基礎梁Filling = False Then Clear基礎梁AllResults()
            Me.Text基礎梁短期計算Wh.Text = Format(Val(ma.mh.Beta水平荷重(63)), ma.ml.kfa())
        End If
    End Sub
    ''' <summary>
    ''' Blanks both sets of wind pressure results (張 and 桁) together with the adopted Whw1, Whw2 and
    ''' Wh labels. No beam control is touched.
    ''' </summary>
    Private Sub Clear風圧Results()
        Me.Label風圧軒張Pw.Text = ""
        Me.Label風圧軒張M.Text = ""
        Me.Label風圧2F張Pw.Text = ""
        Me.Label風圧2F張M.Text = ""
        Me.Label風圧張ΣM.Text = ""
        Me.Label風圧張Whw1.Text = ""
        Me.Label水平採用Whw1.Text = ""

        Me.Label風圧軒桁Pw.Text = ""
        Me.Label風圧軒桁M.Text = ""
        Me.Label風圧2F桁Pw.Text = ""
        Me.Label風圧2F桁M.Text = ""
        Me.Label風圧桁ΣM.Text = ""
        Me.Label風圧桁Whw2.Text = ""
        Me.Label水平採用Whw2.Text = ""

        Me.Label水平採用Wh.Text = ""
    End Sub
    ''' <summary>
    ''' The form stays open only when bio contains the string returned by ml.nsq(), and bio is then
    ''' reset to "". Otherwise the form closes, AP終了Chk is set and the application exits.
    ''' </summary>
    Private Sub tan()
        If InStr(Me.bio, ma.ml.nsq()) > 0 Then
            bio = ""
        Else
            Me.Close()
            ma.mh.AP終了Chk = True
            Application.Exit()
        End If
    End Sub
    ''' <summary>
    ''' Clears all results of the beam, including the manually entered Mh and Qh values and dd. This
    ''' is the widest of the three clears; Clear基礎梁主筋Results and Clear基礎梁せん断Results each clear a subset of it.
    ''' </summary>
    Private Sub Clear基礎梁AllResults()
        ' The result side is blanked, from moments through shear and stirrups. Inputs such as
        ' size, spans, loads, Fc and bar grades are kept. Label基礎梁b and Label基礎梁D are blanked
        ' here, though tal does not save them.
        Me.Label基礎梁MLa.Text = ""
        Me.Label基礎梁MLc.Text = ""
        Me.Label基礎梁MLb.Text = ""
        Me.Text基礎梁Mha.Text = ""
        Me.Text基礎梁Mhc.Text = ""
        Me.Text基礎梁Mhb.Text = ""
        Me.Label基礎梁MSa.Text = ""
        Me.Label基礎梁MSc.Text = ""
        Me.Label基礎梁MSb.Text = ""
        Me.Label基礎梁QLa.Text = ""
        Me.Label基礎梁QLb.Text = ""
        Me.Text基礎梁Qha.Text = ""
        Me.Text基礎梁Qhb.Text = ""
        Me.Label基礎梁QSa.Text = ""
        Me.Label基礎梁QSb.Text = ""
        Me.Label基礎梁b.Text = ""
        Me.Label基礎梁D.Text = ""
        Me.Text基礎梁dd.Text = ""
        Me.Label基礎梁j.Text = ""
        Me.Label基礎梁主筋ata.Text = ""
        Me.Label基礎梁主筋atc.Text = ""
        Me.Label基礎梁主筋atb.Text = ""
        Me.Label基礎梁主筋計算a.Text = ""
        Me.Label基礎梁主筋計算c.Text = ""
        Me.Label基礎梁主筋計算b.Text = ""
        Me.Text基礎梁主筋設計a.Text = ""
        Me.Text基礎梁主筋設計c.Text = ""
        Me.Text基礎梁主筋設計b.Text = ""
        Me.Label基礎梁周長設計a.Text = ""
        Me.Label基礎梁周長設計b.Text = ""
        Me.Label基礎梁周長a.Text = ""
        Me.Label基礎梁周長b.Text = ""
        Me.Label基礎梁周長判定a.Text = ""
        Me.Label基礎梁周長判定b.Text = ""
        Me.Label基礎梁せん断a.Text = ""
        Me.Label基礎梁せん断b.Text = ""
        Me.Label基礎梁せん断判a.Text = ""
        Me.Label基礎梁せん断判b.Text = ""
        Me.Label基礎梁せん断Pw.Text = ""
        Me.Labelフック有無.Text = ""
        ' All three clears reset the hook combo to ma.ml.ΣҢ() rather than blank. A tal run after a
        ' clear therefore saves that value in column 82, while column 83 is empty.
        Me.Comboあばら筋フック.Text = ma.ml.ΣҢ()
        Me.Label基礎梁あばら筋計算.Text = ""
        Me.Text基礎梁あばら筋設計.Text = ""
        Me.Label長期短期.Text = ""
        Me.Label基礎梁長せん断a.Text = ""
        Me.Label基礎梁長せん断b.Text = ""
        Me.Label基礎梁短せん断a.Text = ""
        Me.Label基礎梁短せん断b.Text = ""
    End Sub
    ''' <summary>
    ''' Clears from the main bar results onward, which is everything Clear基礎梁せん断Results clears plus the main bar
    ''' fields.
    ''' </summary>
    Private Sub Clear基礎梁主筋Results()
        ' Moments, shear forces, dd and j are left in place, so only results that follow the main
        ' bar step are lost.
        Me.Label基礎梁主筋ata.Text = ""
        Me.Label基礎梁主筋atc.Text = ""
        Me.Label基礎梁主筋atb.Text = ""
        Me.Label基礎梁主筋計算a.Text = ""
        Me.Label基礎梁主筋計算c.Text = ""
        Me.Label基礎梁主筋計算b.Text = ""
        Me.Text基礎梁主筋設計a.Text = ""
        Me.Text基礎梁主筋設計c.Text = ""
        Me.Text基礎梁主筋設計b.Text = ""
        Me.Label基礎梁周長設計a.Text = ""
        Me.Label基礎梁周長設計b.Text = ""
        Me.Label基礎梁周長a.Text = ""
        Me.Label基礎梁周長b.Text = ""
        Me.Label基礎梁周長判定a.Text = ""
        Me.Label基礎梁周長判定b.Text = ""
        Me.Label基礎梁せん断a.Text = ""
        Me.Label基礎梁せん断b.Text = ""
        Me.Label基礎梁せん断判a.Text = ""
        Me.Label基礎梁せん断判b.Text = ""
        Me.Label基礎梁せん断Pw.Text = ""
        Me.Labelフック有無.Text = ""
        Me.Comboあばら筋フック.Text = ma.ml.ΣҢ()
        Me.Label基礎梁あばら筋計算.Text = ""
        Me.Text基礎梁あばら筋設計.Text = ""
    End Sub
    ''' <summary>
    ''' Ends the application when stuuwxy is True, and does nothing otherwise. tal sets stuuwxy from
    ''' the registration flag.
    ''' </summary>
    Private Sub taq()
        If ma.mh.stuuwxy = True Then
            Me.Close()
            ma.mh.AP終了Chk = True
            Application.Exit()
        End If
    End Sub
    ''' <summary>
    ''' This is the narrowest clear: it blanks only the bond perimeter, shear check and stirrup
    ''' results. The required and design main bar values stay.
    ''' </summary>
    Private Sub Clear基礎梁せん断Results()
        Me.Label基礎梁周長設計a.Text = ""
        Me.Label基礎梁周長設計b.Text = ""
        Me.Label基礎梁周長a.Text = ""
        Me.Label基礎梁周長b.Text = ""
        Me.Label基礎梁周長判定a.Text = ""
        Me.Label基礎梁周長判定b.Text = ""
        Me.Label基礎梁せん断a.Text = ""
        Me.Label基礎梁せん断b.Text = ""
        Me.Label基礎梁せん断判a.Text = ""
        Me.Label基礎梁せん断判b.Text = ""
        Me.Label基礎梁せん断Pw.Text = ""
        Me.Labelフック有無.Text = ""
        Me.Comboあばら筋フック.Text = ma.ml.ΣҢ()
        Me.Label基礎梁あばら筋計算.Text = ""
        Me.Text基礎梁あばら筋設計.Text = ""
    End Sub
    ''' <summary>
    ''' Nothing happens unless the user answers Yes. A delete sets the same registration flag that
    ''' tal sets.
    ''' </summary>
    Private Sub Button基礎梁削除_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button基礎梁削除.Click, Button基礎梁削除2.Click
        Dim Kn As Integer
        If MessageBox.Show(ma.ml.ΣΙ(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            ma.mh.ベタ基礎登録Chk = True

            ' As in tal, only indices 0 to 9 have a radio label to blank, but the row itself is
            ' cleared for any index.
            If 基礎梁Row = 0 Then
                Me.Radio基礎梁符号1.Text = ""
            ElseIf 基礎梁Row = 1 Then
                Me.Radio基礎梁符号2.Text = ""
            ElseIf 基礎梁Row = 2 Then
                Me.Radio基礎梁符号3.Text = ""
            ElseIf 基礎梁Row = 3 Then
                Me.Radio基礎梁符号4.Text = ""
            ElseIf 基礎梁Row = 4 Then
                Me.Radio基礎梁符号5.Text = ""
            ElseIf 基礎梁Row = 5 Then
                Me.Radio基礎梁符号6.Text = ""
            ElseIf 基礎梁Row = 6 Then
                Me.Radio基礎梁符号7.Text = ""
            ElseIf 基礎梁Row = 7 Then
                Me.Radio基礎梁符号8.Text = ""
            ElseIf 基礎梁Row = 8 Then
                Me.Radio基礎梁符号9.Text = ""
            ElseIf 基礎梁Row = 9 Then
                Me.Radio基礎梁符号10.Text = ""
            End If

            ' Blanks columns 0 to 89. This covers all 84 columns tal writes (0 to 83) plus 84 to
            ' 89.
            For Kn = 0 To 89
                ma.mh.Beta基礎梁(基礎梁Row, Kn) = ""
            Next Kn


            Me.Text基礎梁符号.Text = ""
            Me.Text基礎梁巾.Text = ""
            Me.Text基礎梁高.Text = ""

            ' Controls return to their defaults: state A with direct input, and support option 1
            ' unchecked.
            Me.Radio基礎梁状態A.Checked = True
            Me.Radio基礎直接入力.Checked = True
            Me.Radio基礎梁支持1.Checked = False

            Me.Text基礎梁寸法.Text = ""
            Me.Text基礎梁寸法L3.Text = ""
            Me.Text基礎梁荷重w1.Text = ""
            Me.Text基礎梁荷重w2.Text = ""
            Me.Text基礎梁寸法a1.Text = ""
            Me.Text基礎梁寸法a2.Text = ""
            Me.Text基礎梁寸法a3.Text = ""

            ' Unchecking both short-term radios raises their shared handler, which leaves neither
            ' highlighted. The Mh/Qh boxes keep whatever ReadOnly state they had.
            Me.Check基礎梁短期計算.Checked = False
            Me.Radio基礎梁短期計算1.Checked = False
            Me.Radio基礎梁短期計算2.Checked = False
            Me.Text基礎梁短期計算Wh.Text = ""
            Me.Text基礎梁A端.Text = ""
            Me.Text基礎梁B端.Text = ""

            Me.Label基礎梁MLa.Text = ""
            Me.Label基礎梁MLc.Text = ""
            Me.Label基礎梁MLb.Text = ""
            Me.Text基礎梁Mha.Text = ""
            Me.Text基礎梁Mhc.Text = ""
            Me.Text基礎梁Mhb.Text = ""
            Me.Label基礎梁MSa.Text = ""
            Me.Label基礎梁MSc.Text = ""
            Me.Label基礎梁MSb.Text = ""
            Me.Label基礎梁QLa.Text = ""
            Me.Label基礎梁QLb.Text = ""
            Me.Text基礎梁Qha.Text = ""
            Me.Text基礎梁Qhb.Text = ""
            Me.Label基礎梁QSa.Text = ""
            Me.Label基礎梁QSb.Text = ""

            ' Concrete, bar grade, main bar and stirrup combos are reset to values from ma.ml
            ' rather than blanked, so a tal run after a delete saves those defaults, not empty
            ' strings.
            Me.Combo基礎梁Fc.Text = ma.ml.ΤҖ()
            Me.Combo基礎梁主筋強度.Text = ma.ml.Τҗ()
            Me.Combo基礎梁STP筋強度.Text = ma.ml.Τҗ()
            Me.Combo基礎梁主筋.Text = ma.ml.ΣΞ()
            Me.Text基礎梁dd.Text = ""
            Me.Label基礎梁j.Text = ""
            Me.Label基礎梁主筋ata.Text = ""
            Me.Label基礎梁主筋atc.Text = ""
            Me.Label基礎梁主筋atb.Text = ""
            Me.Label基礎梁主筋計算a.Text = ""
            Me.Label基礎梁主筋計算c.Text = ""
            Me.Label基礎梁主筋計算b.Text = ""
            Me.Text基礎梁主筋設計a.Text = ""
            Me.Text基礎梁主筋設計c.Text = ""
            Me.Text基礎梁主筋設計b.Text = ""
            Me.Label基礎梁周長設計a.Text = ""
            Me.Label基礎梁周長設計b.Text = ""
            Me.Label基礎梁周長a.Text = ""
            Me.Label基礎梁周長b.Text = ""
            Me.Label基礎梁周長判定a.Text = ""
            Me.Label基礎梁周長判定b.Text = ""
            Me.Label基礎梁せん断a.Text = ""
            Me.Label基礎梁せん断b.Text = ""
            Me.Label基礎梁せん断判a.Text = ""
            Me.Label基礎梁せん断判b.Text = ""
            Me.Label基礎梁せん断Pw.Text = ""
            Me.Labelフック有無.Text = ""
            Me.Comboあばら筋フック.Text = ma.ml.ΣҢ()
            Me.Combo基礎梁STP.Text = ma.ml.ΤҚ()
            Me.Label基礎梁あばら筋計算.Text = ""
            Me.Text基礎梁あばら筋設計.Text = ""
            Me.Label長期短期.Text = ""
            Me.Text基礎梁荷重w3.Text = ""
            ' Checking the same-load box raises its handler only if it was unchecked; the handler
            ' then hides w2.
            Me.Check基礎梁同荷重.Checked = True
            Me.Label基礎梁長せん断a.Text = ""
            Me.Label基礎梁長せん断b.Text = ""
            Me.Label基礎梁短せん断a.Text = ""
            Me.Label基礎梁短せん断b.Text = ""

            Me.Text基礎梁屋根荷重.Text = ""
            Me.Text基礎梁屋根負担巾.Text = ""
            Me.Text基礎梁壁荷重1.Text = ""
            Me.Text基礎梁壁高1.Text = ""
            Me.Text基礎梁床荷重1.Text = ""
            Me.Text基礎梁床負担巾1.Text = ""
            Me.Label基礎梁検討荷重1.Text = ""
            Me.Text基礎梁壁荷重2.Text = ""
            Me.Text基礎梁壁高2.Text = ""
            Me.Text基礎梁床荷重2.Text = ""
            Me.Text基礎梁床負担巾2.Text = ""
            Me.Label基礎梁検討荷重2.Text = ""
            Me.Radio基礎梁あばら筋1.Checked = True

            Me.Label基礎梁b.Text = ""
            Me.Label基礎梁D.Text = ""

        End If
    End Sub
    ''' <summary>
    ''' When checked, this hides load w2 and Label247; unchecking shows them again. The w2 text is
    ''' not cleared, so tal still saves a hidden w2 in column 8.
    ''' </summary>
    Private Sub Check基礎梁同荷重_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check基礎梁同荷重.CheckedChanged
        If Me.Check基礎梁同荷重.Checked Then
            Me.Label247.Visible = False
            Me.Text基礎梁荷重w2.Visible = False
        Else
            Me.Label247.Visible = True
            Me.Text基礎梁荷重w2.Visible = True
        End If
    End Sub
End Class
