Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Zero until the first CheckedChanged run, which sets it to 1. That makes only the very first
    ''' run skip the unsaved-changes prompt.
    ''' </summary>
    Private 人通口起動行 As Integer
    Private 小選択行Chk As Boolean 'True:小選択行チェックを開始する
    ''' <summary>
    ''' True only while the CheckedChanged handler refills the form from the stored row. The handler
    ''' sets it before the reload and clears it after.
    ''' </summary>
    Private 小選択行 As Boolean 'True:小選択行を変更しようとしている
    ''' <summary>
    ''' Row index into Beta人通口, from 0 to 9, one per radio button, so Radio人通口符号N maps to row N - 1.
    ''' Save, delete and the unsaved-changes check all act on this row.
    ''' </summary>
    Private 選択行 As Integer
    ''' <summary>
    ''' While False, CheckedChanged may run the unsaved-changes check and flips 基礎形状選択行. While True,
    ''' both are skipped.
    ''' </summary>
    Private 人通口小選択行 As Boolean
    ''' <summary>
    ''' One-shot flag. When it is set, the next CheckedChanged run skips the unsaved-changes check
    ''' and clears the flag.
    ''' </summary>
    Private 人通口小選択行Chk As Boolean
    ''' <summary>
    ''' Flips between 0 and 1 on each CheckedChanged run while 人通口小選択行 is False, and the
    ''' unsaved-changes check runs only when it is 1. Starting from 0, the first run is the initial
    ''' start and leaves it at 1. The second run checks and sets it to 0, and the third skips and
    ''' sets it back to 1. So the check happens on every other run.
    ''' </summary>
    Private 基礎形状選択行 As Integer

#Region "人通口フォーム"
    ''' <summary>
    ''' Shared by all ten row buttons. Each run first offers to save edits of the row still shown,
    ''' then moves 選択行 to the checked button, highlights it and refills the fields from that row of
    ''' Beta人通口. The order matters: the comparison and any save must use the old 選択行, before it is
    ''' reassigned below.
    ''' </summary>
    Private Sub Radio人通口符号_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio人通口符号10.CheckedChanged, Radio人通口符号9.CheckedChanged, Radio人通口符号8.CheckedChanged, Radio人通口符号7.CheckedChanged, Radio人通口符号4.CheckedChanged, Radio人通口符号5.CheckedChanged, Radio人通口符号6.CheckedChanged, Radio人通口符号3.CheckedChanged, Radio人通口符号2.CheckedChanged, Radio人通口符号1.CheckedChanged

        ' All ten backgrounds go back to the control colour, so only the button checked below ends
        ' up highlighted.
        Radio人通口符号1.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)
        Radio人通口符号2.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)
        Radio人通口符号3.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)
        Radio人通口符号4.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)
        Radio人通口符号5.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)
        Radio人通口符号6.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)
        Radio人通口符号7.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)
        Radio人通口符号8.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)
        Radio人通口符号9.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)
        Radio人通口符号10.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)

        ' When this flag is set, the unsaved-changes check is skipped for exactly one run, and the
        ' flag is cleared here.
        If Me.人通口小選択行Chk = True Then               '小選択行チェック開始
            Me.人通口小選択行Chk = False

        ElseIf 人通口起動行 = 0 Then      '初期起動
            人通口起動行 = 1

        ElseIf Me.人通口小選択行 = False AndAlso 基礎形状選択行 = 1 AndAlso (Text人通口符号.Text <> ma.mh.Beta人通口(Me.選択行, 0) Or Val(Text人通口配筋距離1.Text) <> Val(ma.mh.Beta人通口(Me.選択行, 7)) Or Val(Text人通口配筋本数1.Text) <> Val(ma.mh.Beta人通口(Me.選択行, 9)) Or Val(Label人通口配筋断面積1.Text) <> Val(ma.mh.Beta人通口(Me.選択行, 13)) Or Val(Label人通口配筋必要断面積1.Text) <> Val(ma.mh.Beta人通口(Me.選択行, 15)) Or Label人通口配筋断面積検討1.Text <> ma.mh.Beta人通口(Me.選択行, 17)) Then
            ' Only six fields are compared with the stored row, so an edit to any other field
            ' alone raises no prompt. Numeric fields go through Val, so 100 and 100.0 count as
            ' equal. Yes saves into the row still held in 選択行, while No leaves the edits to be
            ' overwritten by the reload below.
            If MessageBox.Show(ma.ml.ΣΜ, ma.ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                Call 人通口データ保存処理()
            End If
        End If

        ' 小選択行 stays True until the reload below finishes.
        Me.小選択行 = True
        Me.小選択行Chk = True

        ' If no button is checked, 選択行 keeps its old value and that row is reloaded.
        If Radio人通口符号1.Checked = True Then                       '選択行変更行（枠表示）
            ' The checked button gets the highlight colour and its zero-based row index, so button
            ' 1 is row 0 and button 10 is row 9.
            Radio人通口符号1.BackColor = Drawing.Color.FromArgb(192, 255, 255)
            Me.選択行 = 0
        ElseIf Radio人通口符号2.Checked = True Then
            Radio人通口符号2.BackColor = Drawing.Color.FromArgb(192, 255, 255)
            Me.選択行 = 1
        ElseIf Radio人通口符号3.Checked = True Then
            Radio人通口符号3.BackColor = Drawing.Color.FromArgb(192, 255, 255)
            Me.選択行 = 2
        ElseIf Radio人通口符号4.Checked = True Then
            Radio人通口符号4.BackColor = Drawing.Color.FromArgb(192, 255, 255)
            Me.選択行 = 3
        ElseIf Radio人通口符号5.Checked = True Then
            Radio人通口符号5.BackColor = Drawing.Color.FromArgb(192, 255, 255)
            Me.選択行 = 4
        ElseIf Radio人通口符号6.Checked = True Then
            Radio人通口符号6.BackColor = Drawing.Color.FromArgb(192, 255, 255)
            Me.選択行 = 5
        ElseIf Radio人通口符号7.Checked = True Then
            Radio人通口符号7.BackColor = Drawing.Color.FromArgb(192, 255, 255)
            Me.選択行 = 6
        ElseIf Radio人通口符号8.Checked = True Then
            Radio人通口符号8.BackColor = Drawing.Color.FromArgb(192, 255, 255)
            Me.選択行 = 7
        ElseIf Radio人通口符号9.Checked = True Then
            Radio人通口符号9.BackColor = Drawing.Color.FromArgb(192, 255, 255)
            Me.選択行 = 8
        ElseIf Radio人通口符号10.Checked = True Then
            Radio人通口符号10.BackColor = Drawing.Color.FromArgb(192, 255, 255)
            Me.選択行 = 9
        End If

        ' Columns 3, 24, 26, 28 and 30 are neither shown here nor written by save, so they keep
        ' whatever the row already held.
        Text人通口符号.Text = ma.mh.Beta人通口(Me.選択行, 0)
        Text人通口開口部幅.Text = ma.mh.Beta人通口(Me.選択行, 1)
        Text人通口開口部高.Text = ma.mh.Beta人通口(Me.選択行, 2)
        Text人通口地中梁深.Text = ma.mh.Beta人通口(Me.選択行, 4)
        Text人通口地中梁底幅.Text = ma.mh.Beta人通口(Me.選択行, 5)
        Text人通口地中梁斜め幅.Text = ma.mh.Beta人通口(Me.選択行, 6)
        Text人通口配筋距離1.Text = ma.mh.Beta人通口(Me.選択行, 7)
        Text人通口配筋距離2.Text = ma.mh.Beta人通口(Me.選択行, 8)
        Text人通口配筋本数1.Text = ma.mh.Beta人通口(Me.選択行, 9)
        Text人通口配筋本数2.Text = ma.mh.Beta人通口(Me.選択行, 10)

        ' An empty stored diameter shows ma.ml.ΣΞ, and a later save writes that value back, so the
        ' column no longer reads empty.
        If ma.mh.Beta人通口(Me.選択行, 11) = "" Then
            Combo人通口配筋径1.Text = ma.ml.ΣΞ
        Else
            Combo人通口配筋径1.Text = ma.mh.Beta人通口(Me.選択行, 11)
        End If

        If ma.mh.Beta人通口(Me.選択行, 12) = "" Then
            Combo人通口配筋径2.Text = ma.ml.ΣΞ
        Else
            Combo人通口配筋径2.Text = ma.mh.Beta人通口(Me.選択行, 12)
        End If

        ' Computed results are loaded as stored text and not recalculated here. They show what the
        ' last save wrote, even if the inputs above no longer match them.
        Label人通口配筋断面積1.Text = ma.mh.Beta人通口(Me.選択行, 13)
        Label人通口配筋断面積2.Text = ma.mh.Beta人通口(Me.選択行, 14)
        Label人通口配筋必要断面積1.Text = ma.mh.Beta人通口(Me.選択行, 15)
        Label人通口配筋必要断面積2.Text = ma.mh.Beta人通口(Me.選択行, 16)
        Label人通口配筋断面積検討1.Text = ma.mh.Beta人通口(Me.選択行, 17)
        Label人通口配筋断面積検討2.Text = ma.mh.Beta人通口(Me.選択行, 18)
        Text人通口配筋定着長1.Text = ma.mh.Beta人通口(Me.選択行, 19)
        Text人通口配筋定着長2.Text = ma.mh.Beta人通口(Me.選択行, 20)
        Label人通口配筋定着長検討1.Text = ma.mh.Beta人通口(Me.選択行, 21)
        Label人通口配筋定着長検討2.Text = ma.mh.Beta人通口(Me.選択行, 22)
        Text人通口斜め配筋径1.Text = ma.mh.Beta人通口(Me.選択行, 23)
        Text人通口斜め配筋径検討1.Text = ma.mh.Beta人通口(Me.選択行, 25)
        Text人通口せん断配筋ピッチ1.Text = ma.mh.Beta人通口(Me.選択行, 27)
        Label人通口せん断配筋ピッチ検討1.Text = ma.mh.Beta人通口(Me.選択行, 29)
        ' Columns 31 to 47 are the inputs and results of the ground beam calculation button.
        ' Loading them does not rerun that calculation.
        Text人通口基礎符号.Text = ma.mh.Beta人通口(Me.選択行, 31)
        Text人通口基礎梁地上高.Text = ma.mh.Beta人通口(Me.選択行, 32)
        Text人通口基礎梁根入深.Text = ma.mh.Beta人通口(Me.選択行, 33)
        ' Save stores the Boolean Checked of Radio基礎梁配置位置1 in this column. Any value other than
        ' ma.ml.mxc, including the empty value of a deleted row, selects position 2.
        If ma.mh.Beta人通口(Me.選択行, 34) = ma.ml.mxc Then
            Radio基礎梁配置位置1.Checked = True
        Else
            Radio基礎梁配置位置2.Checked = True
        End If
        Text人通口基礎梁上本数.Text = ma.mh.Beta人通口(Me.選択行, 35)
        Text人通口基礎梁下本数.Text = ma.mh.Beta人通口(Me.選択行, 36)

        If ma.mh.Beta人通口(Me.選択行, 37) = "" Then
            Combo人通口基礎梁上径.Text = ma.ml.ΣΞ
        Else
            Combo人通口基礎梁上径.Text = ma.mh.Beta人通口(Me.選択行, 37)
        End If

        If ma.mh.Beta人通口(Me.選択行, 38) = "" Then
            Combo人通口基礎梁下径.Text = ma.ml.ΣΞ
        Else
            Combo人通口基礎梁下径.Text = ma.mh.Beta人通口(Me.選択行, 38)
        End If

        Label人通口基礎梁上鉄筋断面.Text = ma.mh.Beta人通口(Me.選択行, 39)
        Label人通口基礎梁下鉄筋断面.Text = ma.mh.Beta人通口(Me.選択行, 40)
        Text人通口基礎梁上DD1.Text = ma.mh.Beta人通口(Me.選択行, 41)
        Text人通口基礎梁上DD2.Text = ma.mh.Beta人通口(Me.選択行, 42)
        Text人通口基礎梁上d1.Text = ma.mh.Beta人通口(Me.選択行, 43)
        Text人通口基礎梁上d2.Text = ma.mh.Beta人通口(Me.選択行, 44)
        Text人通口スラブ厚.Text = ma.mh.Beta人通口(Me.選択行, 45)
        Text人通口基礎梁地上高2.Text = ma.mh.Beta人通口(Me.選択行, 46)
        Text人通口せん断配筋径.Text = ma.mh.Beta人通口(Me.選択行, 47)

        ' A run with 人通口小選択行 True neither checks nor flips, so the alternation continues from
        ' where it stood.
        If Me.人通口小選択行 = False Then
            If Me.基礎形状選択行 = 0 Then
                Me.基礎形状選択行 = 1
            Else
                Me.基礎形状選択行 = 0
            End If
        End If

        Me.小選択行 = False
    End Sub

    ''' <summary>
    ''' Writes the form into row 選択行 only after one or two confirmations, and a No at either one
    ''' cancels without writing anything.
    ''' </summary>
    Private Sub Button人通口保存_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button人通口保存.Click

        ' If either check label differs from ma.ml.lva, a warning appears and must be answered Yes
        ' before the normal save confirmation.
        If Label人通口配筋断面積検討1.Text <> ma.ml.lva Or Label人通口配筋断面積検討2.Text <> ma.ml.lva Then
            ' Or evaluates both sides, so the warning appears when either label differs from the
            ' expected value, an empty label included.
            If MessageBox.Show(ma.ml.ΣΚ, ma.ml.ª, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        End If

        If MessageBox.Show(ma.ml.ΣΛ, ma.ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            Call 人通口データ保存処理()
        End If

    End Sub

    ''' <summary>
    ''' Copies the form into row 選択行 column by column, mirroring the load in the CheckedChanged
    ''' handler. Computed labels are stored as shown, not recalculated. The column numbers here and
    ''' in the load must stay in step.
    ''' </summary>
    Private Sub 人通口データ保存処理()

        ' Both save and delete raise this flag.
        ma.mh.ベタ基礎登録Chk = True

        ' Keeps the button caption equal to stored column 0.
        If Me.選択行 = 0 Then
            ' Only the button for the current row gets the new caption, the same text written to
            ' column 0 just below.
            Radio人通口符号1.Text = Text人通口符号.Text
        ElseIf Me.選択行 = 1 Then
            Radio人通口符号2.Text = Text人通口符号.Text
        ElseIf Me.選択行 = 2 Then
            Radio人通口符号3.Text = Text人通口符号.Text
        ElseIf Me.選択行 = 3 Then
            Radio人通口符号4.Text = Text人通口符号.Text
        ElseIf Me.選択行 = 4 Then
            Radio人通口符号5.Text = Text人通口符号.Text
        ElseIf Me.選択行 = 5 Then
            Radio人通口符号6.Text = Text人通口符号.Text
        ElseIf Me.選択行 = 6 Then
            Radio人通口符号7.Text = Text人通口符号.Text
        ElseIf Me.選択行 = 7 Then
            Radio人通口符号8.Text = Text人通口符号.Text
        ElseIf Me.選択行 = 8 Then
            Radio人通口符号9.Text = Text人通口符号.Text
        ElseIf Me.選択行 = 9 Then
            Radio人通口符号10.Text = Text人通口符号.Text
        End If

        ' Each control goes back to the column it was loaded from. Text is stored as shown, with
        ' no trimming or Val, so a blank field stores an empty value.
        ma.mh.Beta人通口(Me.選択行, 0) = Text人通口符号.Text
        ma.mh.Beta人通口(Me.選択行, 1) = Text人通口開口部幅.Text
        ma.mh.Beta人通口(Me.選択行, 2) = Text人通口開口部高.Text
        ma.mh.Beta人通口(Me.選択行, 4) = Text人通口地中梁深.Text
        ma.mh.Beta人通口(Me.選択行, 5) = Text人通口地中梁底幅.Text
        ma.mh.Beta人通口(Me.選択行, 6) = Text人通口地中梁斜め幅.Text
        ma.mh.Beta人通口(Me.選択行, 7) = Text人通口配筋距離1.Text
        ma.mh.Beta人通口(Me.選択行, 8) = Text人通口配筋距離2.Text
        ma.mh.Beta人通口(Me.選択行, 9) = Text人通口配筋本数1.Text
        ma.mh.Beta人通口(Me.選択行, 10) = Text人通口配筋本数2.Text
        ma.mh.Beta人通口(Me.選択行, 11) = Combo人通口配筋径1.Text
        ma.mh.Beta人通口(Me.選択行, 12) = Combo人通口配筋径2.Text
        ma.mh.Beta人通口(Me.選択行, 13) = Label人通口配筋断面積1.Text
        ma.mh.Beta人通口(Me.選択行, 14) = Label人通口配筋断面積2.Text
        ma.mh.Beta人通口(Me.選択行, 15) = Label人通口配筋必要断面積1.Text
        ma.mh.Beta人通口(Me.選択行, 16) = Label人通口配筋必要断面積2.Text
        ma.mh.Beta人通口(Me.選択行, 17) = Label人通口配筋断面積検討1.Text
        ma.mh.Beta人通口(Me.選択行, 18) = Label人通口配筋断面積検討2.Text
        ma.mh.Beta人通口(Me.選択行, 19) = Text人通口配筋定着長1.Text
        ma.mh.Beta人通口(Me.選択行, 20) = Text人通口配筋定着長2.Text
        ma.mh.Beta人通口(Me.選択行, 21) = Label人通口配筋定着長検討1.Text
        ma.mh.Beta人通口(Me.選択行, 22) = Label人通口配筋定着長検討2.Text
        ma.mh.Beta人通口(Me.選択行, 23) = Text人通口斜め配筋径1.Text
        ma.mh.Beta人通口(Me.選択行, 25) = Text人通口斜め配筋径検討1.Text
        ma.mh.Beta人通口(Me.選択行, 27) = Text人通口せん断配筋ピッチ1.Text
        ma.mh.Beta人通口(Me.選択行, 29) = Label人通口せん断配筋ピッチ検討1.Text
        ma.mh.Beta人通口(Me.選択行, 31) = Text人通口基礎符号.Text
        ma.mh.Beta人通口(Me.選択行, 32) = Text人通口基礎梁地上高.Text
        ma.mh.Beta人通口(Me.選択行, 33) = Text人通口基礎梁根入深.Text
        ma.mh.Beta人通口(Me.選択行, 34) = Radio基礎梁配置位置1.Checked
        ma.mh.Beta人通口(Me.選択行, 35) = Text人通口基礎梁上本数.Text
        ma.mh.Beta人通口(Me.選択行, 36) = Text人通口基礎梁下本数.Text
        ma.mh.Beta人通口(Me.選択行, 37) = Combo人通口基礎梁上径.Text
        ma.mh.Beta人通口(Me.選択行, 38) = Combo人通口基礎梁下径.Text
        ma.mh.Beta人通口(Me.選択行, 39) = Label人通口基礎梁上鉄筋断面.Text
        ma.mh.Beta人通口(Me.選択行, 40) = Label人通口基礎梁下鉄筋断面.Text
        ma.mh.Beta人通口(Me.選択行, 41) = Text人通口基礎梁上DD1.Text
        ma.mh.Beta人通口(Me.選択行, 42) = Text人通口基礎梁上DD2.Text
        ma.mh.Beta人通口(Me.選択行, 43) = Text人通口基礎梁上d1.Text
        ma.mh.Beta人通口(Me.選択行, 44) = Text人通口基礎梁上d2.Text
        ma.mh.Beta人通口(Me.選択行, 45) = Text人通口スラブ厚.Text
        ma.mh.Beta人通口(Me.選択行, 46) = Text人通口基礎梁地上高2.Text
        ' Column 47 is the last column written, so columns 48 to 69, which delete clears, are left
        ' untouched by save.
        ma.mh.Beta人通口(Me.選択行, 47) = Text人通口せん断配筋径.Text

    End Sub

    ''' <summary>
    ''' Clears the button caption, the stored row and the form fields. 選択行 and the checked button
    ''' stay as they are.
    ''' </summary>
    Private Sub Button人通口削除_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button人通口削除.Click

        ' Nothing is changed unless the user answers Yes.
        If MessageBox.Show(ma.ml.ΣΙ, ma.ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then Exit Sub

        ' Raised before anything is cleared, in the same way as save.
        ma.mh.ベタ基礎登録Chk = True

        If Me.選択行 = 0 Then
            ' Changing the caption does not change Checked, so CheckedChanged does not fire and
            ' the form is cleared below instead of being reloaded.
            Radio人通口符号1.Text = ""
        ElseIf Me.選択行 = 1 Then
            Radio人通口符号2.Text = ""
        ElseIf Me.選択行 = 2 Then
            Radio人通口符号3.Text = ""
        ElseIf Me.選択行 = 3 Then
            Radio人通口符号4.Text = ""
        ElseIf Me.選択行 = 4 Then
            Radio人通口符号5.Text = ""
        ElseIf Me.選択行 = 5 Then
            Radio人通口符号6.Text = ""
        ElseIf Me.選択行 = 6 Then
            Radio人通口符号7.Text = ""
        ElseIf Me.選択行 = 7 Then
            Radio人通口符号8.Text = ""
        ElseIf Me.選択行 = 8 Then
            Radio人通口符号9.Text = ""
        ElseIf Me.選択行 = 9 Then
            Radio人通口符号10.Text = ""
        End If

        ' Clears columns 0 through 69, beyond the 0 to 47 the form uses, so the second dimension
        ' of Beta人通口 must hold at least 70 columns.
        For i As Integer = 0 To 69
            ma.mh.Beta人通口(Me.選択行, i) = ""
        Next

        Text人通口符号.Text = ""
        Text人通口開口部幅.Text = ""
        Text人通口開口部高.Text = ""
        Text人通口地中梁深.Text = ""
        Text人通口地中梁底幅.Text = ""
        Text人通口地中梁斜め幅.Text = ""
        Text人通口配筋距離1.Text = ""
        Text人通口配筋距離2.Text = ""
        Text人通口配筋本数1.Text = ""
        Text人通口配筋本数2.Text = ""
        ' The combos are left empty here, whereas reloading this now-empty row later shows
        ' ma.ml.ΣΞ in them.
        Combo人通口配筋径1.Text = ""
        Combo人通口配筋径2.Text = ""
        Label人通口配筋断面積1.Text = ""
        Label人通口配筋断面積2.Text = ""
        Label人通口配筋必要断面積1.Text = ""
        Label人通口配筋必要断面積2.Text = ""
        Label人通口配筋断面積検討1.Text = ""
        Label人通口配筋断面積検討2.Text = ""
        Text人通口配筋定着長1.Text = ""
        Text人通口配筋定着長2.Text = ""
        Label人通口配筋定着長検討1.Text = ""
        Label人通口配筋定着長検討2.Text = ""
        Text人通口斜め配筋径1.Text = ""
        Text人通口斜め配筋径検討1.Text = ""
        Text人通口せん断配筋ピッチ1.Text = ""
        Label人通口せん断配筋ピッチ検討1.Text = ""
        Text人通口せん断配筋径.Text = ""
        Text人通口基礎符号.Text = ""
        Text人通口基礎梁地上高.Text = ""
        Text人通口基礎梁根入深.Text = ""
        Text人通口基礎梁上本数.Text = ""
        Text人通口基礎梁下本数.Text = ""
        Combo人通口基礎梁上径.Text = ""
        Combo人通口基礎梁下径.Text = ""
        Label人通口基礎梁上鉄筋断面.Text = ""
        Label人通口基礎梁下鉄筋断面.Text = ""
        Text人通口基礎梁上DD1.Text = ""
        Text人通口基礎梁上DD2.Text = ""
        Text人通口基礎梁上d1.Text = ""
        Text人通口基礎梁上d2.Text = ""
        Text人通口スラブ厚.Text = ""
        Text人通口基礎梁地上高2.Text = ""
        ' Matches the load, where an empty column 34 selects position 2.
        Radio基礎梁配置位置2.Checked = True

    End Sub

    ''' <summary>
    ''' Results only go to the form; nothing is stored until save.
    ''' </summary>
    Private Sub Button人通口基礎梁仕様計算_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button人通口基礎梁仕様計算.Click

        ' The checks run in this order and stop at the first failure, each with its own message.
        ' On a failure, no label or field below is changed.
        If Text人通口基礎符号.Text = "" Then
            MessageBox.Show(ma.ml.ΣΔ, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Val gives 0 for empty or non-numeric text, so blank entries fail these checks just like
        ' a typed 0.
        If Val(Text人通口基礎梁地上高.Text) = 0 Then
            MessageBox.Show(ma.ml.ΣΕ, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If Val(Text人通口基礎梁根入深.Text) = 0 Then
            MessageBox.Show(ma.ml.ΣΖ, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If Val(Text人通口基礎梁上本数.Text) = 0 Or Val(Text人通口基礎梁下本数.Text) = 0 Then
            MessageBox.Show(ma.ml.ΣΗ, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Only emptiness is checked, so a diameter that is not empty but matches none of the three
        ' compared below still passes.
        If Combo人通口基礎梁上径.Text = "" Or Combo人通口基礎梁下径.Text = "" Then
            MessageBox.Show(ma.ml.ΣΘ, ma.ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Area is the bar count times a fixed per-bar area for each of three diameters. For
        ' example, 3 bars at 198 gives 594. A diameter matching none of the three leaves the label
        ' at its previous value.
        If Trim(Combo人通口基礎梁上径.Text) = ma.ml.µџ Then
            Label人通口基礎梁上鉄筋断面.Text = Val(Text人通口基礎梁上本数.Text) * 127
        ElseIf Trim(Combo人通口基礎梁上径.Text) = ma.ml.Σΐ Then
            Label人通口基礎梁上鉄筋断面.Text = Val(Text人通口基礎梁上本数.Text) * 198
        ElseIf Trim(Combo人通口基礎梁上径.Text) = ma.ml.ΣΒ Then
            Label人通口基礎梁上鉄筋断面.Text = Val(Text人通口基礎梁上本数.Text) * 285
        End If

        ' Same mapping for the lower bars, using the lower bar count.
        If Trim(Combo人通口基礎梁下径.Text) = ma.ml.µџ Then
            Label人通口基礎梁下鉄筋断面.Text = Val(Text人通口基礎梁下本数.Text) * 127
        ElseIf Trim(Combo人通口基礎梁下径.Text) = ma.ml.Σΐ Then
            Label人通口基礎梁下鉄筋断面.Text = Val(Text人通口基礎梁下本数.Text) * 198
        ElseIf Trim(Combo人通口基礎梁下径.Text) = ma.ml.ΣΒ Then
            Label人通口基礎梁下鉄筋断面.Text = Val(Text人通口基礎梁下本数.Text) * 285
        End If

        ' A blank or zero DD1 is filled from KankyoSettei(135), falling back to ma.ml.tqb when
        ' that setting is empty, while a non-zero entry is kept as typed. The filled value then
        ' feeds the d1 formula on the next line.
        If Val(Text人通口基礎梁上DD1.Text) = 0 Then
            If ma.mh.KankyoSettei(135) = "" Then
                Text人通口基礎梁上DD1.Text = ma.ml.tqb
            Else
                Text人通口基礎梁上DD1.Text = ma.mh.KankyoSettei(135)
            End If
        End If

        ' Effective depth is height above ground plus embedment minus DD1. For example, 300 + 240
        ' - 60 = 480.
        Text人通口基礎梁上d1.Text = Val(Text人通口基礎梁地上高.Text) + Val(Text人通口基礎梁根入深.Text) - Val(Text人通口基礎梁上DD1.Text)

        ' Same defaulting as DD1, but from KankyoSettei(136).
        If Val(Text人通口基礎梁上DD2.Text) = 0 Then
            If ma.mh.KankyoSettei(136) = "" Then
                Text人通口基礎梁上DD2.Text = ma.ml.tqb
            Else
                Text人通口基礎梁上DD2.Text = ma.mh.KankyoSettei(136)
            End If
        End If

        ' Same formula with DD2, so 300 above ground, 240 embedment and a DD2 of 80 give 460.
        ' Every run that passes the checks recomputes both d1 and d2, even when DD1 and DD2 were
        ' typed by hand.
        Text人通口基礎梁上d2.Text = Val(Text人通口基礎梁地上高.Text) + Val(Text人通口基礎梁根入深.Text) - Val(Text人通口基礎梁上DD2.Text)

    End Sub
#End Region

End Class
