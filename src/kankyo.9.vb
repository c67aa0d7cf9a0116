Partial Public Class kankyo
    Inherits System.Windows.Forms.Form

    Private cuc As Integer

    ''' <summary>
    ''' All five are reset first so that only the chosen option stays highlighted.
    ''' </summary>
    Private Sub Radio表示_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Radio表示1.BackColor = Color.FromKnownColor(KnownColor.Control)
        Me.Radio表示2.BackColor = Color.FromKnownColor(KnownColor.Control)
        Me.Radio表示3.BackColor = Color.FromKnownColor(KnownColor.Control)
        Me.Radio表示4.BackColor = Color.FromKnownColor(KnownColor.Control)
        Me.Radio表示5.BackColor = Color.FromKnownColor(KnownColor.Control)

        ' The value read from the sender picks the option to highlight; any value outside 1 to 5
        ' leaves all five in the default colour.
        Select Case CallByName(sender, ma.ml.kff(), CallType.Get)
            Case 1
                Me.Radio表示1.BackColor = Color.FromArgb(192, 255, 255)
            Case 2
                Me.Radio表示2.BackColor = Color.FromArgb(192, 255, 255)
            Case 3
                Me.Radio表示3.BackColor = Color.FromArgb(192, 255, 255)
            Case 4
                Me.Radio表示4.BackColor = Color.FromArgb(192, 255, 255)
            Case 5
                Me.Radio表示5.BackColor = Color.FromArgb(192, 255, 255)
        End Select

        ' While cub is True, only the highlighting changes and cuc keeps its value.
        If cub Then
            Exit Sub
        End If

        If Me.Radio表示1.Checked Then
            Exit Sub
        End If

        ' The note shows only when cuc is 0, and any later click resets cuc to 0, so the note
        ' appears at most every other click. Both sides of And are always evaluated.
        If cuc = 0 And CallByName(sender, ma.ml.kff(), CallType.Get) > 1 Then
            MessageBox.Show(ma.ml.ΙΘ(), _
                                        ma.ml.ғ(), _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Information, _
                                        MessageBoxDefaultButton.Button1)
            cuc = 1
        Else
            cuc = 0
        End If


    End Sub

    Private Sub Radio地盤種類_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Radio第１種地盤.BackColor = Color.FromKnownColor(KnownColor.Control)
        Me.Radio第２種地盤.BackColor = Color.FromKnownColor(KnownColor.Control)
        Me.Radio第３種地盤.BackColor = Color.FromKnownColor(KnownColor.Control)

        Select Case CallByName(sender, ma.ml.kff(), CallType.Get)
            Case 1
                Me.Radio第１種地盤.BackColor = Color.FromArgb(192, 255, 255)
            Case 2
                Me.Radio第２種地盤.BackColor = Color.FromArgb(192, 255, 255)
            Case 3
                Me.Radio第３種地盤.BackColor = Color.FromArgb(192, 255, 255)
        End Select

    End Sub


    Private Sub Button地盤種類説明_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MessageBox.Show(ma.ml.ΙΗ(), _
                                ma.ml.ғ(), _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information, _
                                MessageBoxDefaultButton.Button1)
    End Sub

    Private Sub Button階高変更_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MessageBox.Show(ma.ml.mye(), _
                        ma.ml.ғ(), _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Information, _
                        MessageBoxDefaultButton.Button1)
        ' Val gives 0 for non-numeric text, so an empty field yields -105. For example, 2800
        ' becomes 2695 here, and 2900 becomes 2780 for the first floor.
        Me.Text横架平家.Text = Val(Me.Text階高平家.Text) - 105
        Me.Text横架１階.Text = Val(Me.Text階高１階.Text) - 120
        Me.Text横架２階.Text = Val(Me.Text階高２階.Text) - 105

    End Sub

    Private Sub Check床倍率吹抜等_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.Check床倍率吹抜等.Checked Then
            Me.Check床倍率吹抜等.BackColor = Color.FromArgb(192, 255, 255)
            Me.Check床倍率吹抜等.Text = ma.ml.ΙΕ()
        Else
            'デフォルト
            Me.Check床倍率吹抜等.BackColor = Color.FromKnownColor(KnownColor.Control)
            Me.Check床倍率吹抜等.Text = ma.ml.ΙΖ()
        End If
    End Sub

    Private Sub Button金物設定_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Choosing No leaves every hardware field as it was.
        If MessageBox.Show(ma.ml.ΙΔ(), _
                ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

            Text仕様１金物１.Text = ma.ml.µҮ()
            Text仕様１金物２.Text = ma.ml.µү()
            Text仕様１金物３.Text = ma.ml.µҰ()
            Text仕様１金物４.Text = ma.ml.µұ()
            Text仕様１金物５.Text = ma.ml.µҲ()
            Text仕様１金物６.Text = ma.ml.µҳ()
            Text仕様１金物７.Text = ma.ml.µҸ()
            Text仕様１金物８.Text = ma.ml.µҹ()
            Text仕様１金物９.Text = ma.ml.µҺ()
            Text仕様１金物１０.Text = ma.ml.µһ()
            ' The eleventh field is cleared so no earlier entry remains beside the standard set.
            Text仕様１金物１１.Text = ""

        End If
    End Sub

End Class
