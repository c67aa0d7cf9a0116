Partial Public Class kankyo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays 0 until the note is shown, then 1. Only Radio表示_Click reads or writes it, so it
    ''' carries over from one click on the five display options to the next.
    ''' </summary>
    Private HyojiNoteShown As Integer

    ''' <summary>
    ''' All five are reset first so that only the chosen option stays highlighted.
    ''' </summary>
    Private Sub Radio表示_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio表示1.Click, Radio表示2.Click, Radio表示3.Click, Radio表示4.Click, Radio表示5.Click
        Me.Radio表示1.BackColor = Color.FromKnownColor(KnownColor.Control)
        Me.Radio表示2.BackColor = Color.FromKnownColor(KnownColor.Control)
        Me.Radio表示3.BackColor = Color.FromKnownColor(KnownColor.Control)
        Me.Radio表示4.BackColor = Color.FromKnownColor(KnownColor.Control)
        Me.Radio表示5.BackColor = Color.FromKnownColor(KnownColor.Control)

        ' The value read from the sender picks the option to highlight; any value outside 1 to 5
        ' leaves all five in the default colour.
        Select Case CallByName(sender, ma.ml.kff(), CallType.Get)
            Case 1
                ' 192, 255, 255 is the highlight colour used throughout this form for a chosen
                ' radio button or a ticked box. KnownColor.Control is the plain background it
                ' returns to.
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

        ' While FormLoading is True, only the highlighting changes and HyojiNoteShown keeps its value.
        If FormLoading Then
            Exit Sub
        End If

        ' This test runs after the highlight is applied, so the first option still gets its
        ' colour. Exiting here also leaves HyojiNoteShown untouched, so the next click on another
        ' option still sees the same flag value.
        If Me.Radio表示1.Checked Then
            Exit Sub
        End If

        ' The note shows only when HyojiNoteShown is 0, and any later click resets HyojiNoteShown to 0, so the note
        ' appears at most every other click. Both sides of And are always evaluated.
        If HyojiNoteShown = 0 And CallByName(sender, ma.ml.kff(), CallType.Get) > 1 Then
            ' Trace: the flag is 0 and a sender reads 3, so the note shows and the flag becomes 1.
            ' The next sender reads 4, so the flag drops to 0 with no note. A sender reading 2
            ' after that shows the note again. A sender reading 1 never shows it, and resets the
            ' flag if it gets this far.
            MessageBox.Show(ma.ml.ΙΘ(), _
                                        ma.ml.ғ(), _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Information, _
                                        MessageBoxDefaultButton.Button1)
            HyojiNoteShown = 1
        Else
            HyojiNoteShown = 0
        End If


    End Sub

    ''' <summary>
    ''' Uses the same reset-then-highlight pattern for the three ground types. There is no
    ''' FormLoading test or note here, so this handler only changes colours. A value outside 1 to 3
    ''' leaves all three in the default colour.
    ''' </summary>
    Private Sub Radio地盤種類_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio第１種地盤.Click, Radio第２種地盤.Click, Radio第３種地盤.Click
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


    ''' <summary>
    ''' Shows an information box with a single OK button and changes no state on the form.
    ''' </summary>
    Private Sub Button地盤種類説明_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MessageBox.Show(ma.ml.ΙΗ(), _
                                ma.ml.ғ(), _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information, _
                                MessageBoxDefaultButton.Button1)
    End Sub

    Private Sub Button階高変更_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button横架材間計算.Click
        ' The box is modal, so the three fields below change only after the user closes it.
        MessageBox.Show(ma.ml.mye(), _
                        ma.ml.ғ(), _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Information, _
                        MessageBoxDefaultButton.Button1)
        ' Val gives 0 for non-numeric text, so an empty field yields -105. For example, 2800
        ' becomes 2695 here, and 2900 becomes 2780 for the first floor.
        Me.Text横架平家.Text = Val(Me.Text階高平家.Text) - 105
        ' The first floor subtracts 120, while the single-storey and second-floor fields subtract
        ' 105. Val stops at the first character it cannot read, so "3,000" becomes 3 and gives
        ' -117 here. The numeric result is turned into text on assignment.
        Me.Text横架１階.Text = Val(Me.Text階高１階.Text) - 120
        Me.Text横架２階.Text = Val(Me.Text階高２階.Text) - 105

    End Sub

    ''' <summary>
    ''' This handles Click rather than CheckedChanged. A user click has already toggled Checked when
    ''' this runs, but setting Checked from code does not raise Click, so the colour and caption are
    ''' left unchanged in that case.
    ''' </summary>
    Private Sub Check床倍率吹抜等_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check床倍率吹抜等.Click
        If Me.Check床倍率吹抜等.Checked Then
            Me.Check床倍率吹抜等.BackColor = Color.FromArgb(192, 255, 255)
            Me.Check床倍率吹抜等.Text = ma.ml.ΙΕ()
        Else
            'デフォルト
            Me.Check床倍率吹抜等.BackColor = Color.FromKnownColor(KnownColor.Control)
            Me.Check床倍率吹抜等.Text = ma.ml.ΙΖ()
        End If
    End Sub

    Private Sub Button金物等Def_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button金物等Def.Click
        ' Choosing No leaves every hardware field as it was.
        If MessageBox.Show(ma.ml.ΙΔ(), _
                ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

            ' Only the ten specification-1 hardware fields receive ma.ml values. The
            ' specification-2 fields and their 金符 companions are left untouched by this button.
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

    ''' <summary>
    ''' Set by テキスト選択処理 when a mouse click gave the box focus, so that テキスト選択_MouseDown
    ''' selects the text once more after the click has placed the caret.
    ''' </summary>
    Private MustSelectAll As Boolean = False

    ''' <summary>
    ''' The same handler covers the Enter event of every listed box. Entering a box with Tab selects
    ''' its whole text and leaves MustSelectAll False, because no mouse button is down at that
    ''' moment.
    ''' </summary>
    Private Sub テキスト選択処理(ByVal msender As Object, ByVal e As EventArgs) Handles _
            Textグリッド寸法.Enter, Text仕様１金物１.Enter, Text仕様１金物１０.Enter, Text仕様１金物１１.Enter, _
            Text仕様１金物２.Enter, Text仕様１金物３.Enter, Text仕様１金物４.Enter, Text仕様１金物５.Enter, _
            Text仕様１金物６.Enter, Text仕様１金物７.Enter, Text仕様１金物８.Enter, Text仕様１金物９.Enter, _
            Text仕様２金物１.Enter, Text仕様２金物１０.Enter, Text仕様２金物１１.Enter, Text仕様２金物２.Enter, _
            Text仕様２金物３.Enter, Text仕様２金物４.Enter, Text仕様２金物５.Enter, Text仕様２金物６.Enter, _
            Text仕様２金物７.Enter, Text仕様２金物８.Enter, Text仕様２金物９.Enter, Text仕様２金符1.Enter, _
            Text仕様２金符10.Enter, Text仕様２金符11.Enter, Text仕様２金符2.Enter, Text仕様２金符3.Enter, _
            Text仕様２金符4.Enter, Text仕様２金符5.Enter, Text仕様２金符6.Enter, Text仕様２金符7.Enter, _
            Text仕様２金符8.Enter, Text仕様２金符9.Enter, Text作図誤差.Enter, Text制震分割.Enter, _
            Text制震基点.Enter, Text制震幅.Enter, Text制震高.Enter, Text吸着距離.Enter, _
            Text地震係数.Enter, Text多雪最深積雪.Enter, Text天井平家.Enter, Text天井１階.Enter, _
            Text天井２階.Enter, Text小窓高.Enter, Text掃出高.Enter, Text斜め壁誤差.Enter, _
            Text新基準軽い屋根.Enter, Text新基準軽い階床.Enter, Text新基準重い屋根.Enter, Text新基準重い階床.Enter, _
            Text旧基準一般床.Enter, Text旧基準軽い屋根.Enter, Text旧基準重い屋根.Enter, Text横架平家.Enter, _
            Text横架１階.Enter, Text横架２階.Enter, Text準１倍率.Enter, Text準１材質.Enter, _
            Text準２倍率.Enter, Text準３倍率.Enter, Text準３材質.Enter, Text準４倍率.Enter, _
            Text準４材質.Enter, Text準５倍率.Enter, Text準５材質.Enter, Text第１種地盤係数.Enter, _
            Text第２種地盤係数.Enter, Text第３種地盤係数.Enter, Text腰窓中.Enter, Text腰窓大.Enter, _
            Text自動保存時間.Enter, Text表示座標.Enter, Text階高平家.Enter, Text階高１階.Enter, _
            Text階高２階.Enter, Text静岡性能ばらつき.Enter, TextＤＸＦ文字制限.Enter, TextＤＸＦ柱幅.Enter, _
            TextＤＸＦ筋かい底辺.Enter, TextＤＸＦ筋かい高.Enter
        DirectCast(msender, TextBox).SelectAll()
        ' A mouse click that gave focus places the caret right after Enter and undoes the
        ' SelectAll. The flag lets MouseDown select the text once more.
        If Control.MouseButtons <> Windows.Forms.MouseButtons.None Then
            MustSelectAll = True
        End If
    End Sub

    ''' <summary>
    ''' The MouseDown list matches the boxes that set the flag in テキスト選択処理. There is one flag for
    ''' the whole form, and it is consumed by the MouseDown that follows a mouse-driven Enter.
    ''' </summary>
    Private Sub テキスト選択_MouseDown(ByVal msender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
            Text制震分割.MouseDown, Text制震幅.MouseDown, Text制震高.MouseDown, Text制震基点.MouseDown, _
            Text作図誤差.MouseDown, Text吸着距離.MouseDown, Textグリッド寸法.MouseDown, Text表示座標.MouseDown, _
            Text自動保存時間.MouseDown, Text静岡性能ばらつき.MouseDown, Text地震係数.MouseDown, Text多雪最深積雪.MouseDown, _
            Text第３種地盤係数.MouseDown, Text第２種地盤係数.MouseDown, Text第１種地盤係数.MouseDown, Text新基準重い階床.MouseDown, _
            Text新基準軽い階床.MouseDown, Text新基準重い屋根.MouseDown, Text新基準軽い屋根.MouseDown, Text旧基準一般床.MouseDown, _
            Text旧基準重い屋根.MouseDown, Text旧基準軽い屋根.MouseDown, Text斜め壁誤差.MouseDown, Text仕様１金物１１.MouseDown, _
            Text仕様１金物１０.MouseDown, Text仕様１金物９.MouseDown, Text仕様１金物８.MouseDown, Text仕様１金物７.MouseDown, _
            Text仕様１金物６.MouseDown, Text仕様１金物５.MouseDown, Text仕様１金物４.MouseDown, Text仕様１金物３.MouseDown, _
            Text仕様１金物２.MouseDown, Text仕様１金物１.MouseDown, Text仕様２金符11.MouseDown, Text仕様２金符10.MouseDown, _
            Text仕様２金符9.MouseDown, Text仕様２金符8.MouseDown, Text仕様２金符7.MouseDown, Text仕様２金符6.MouseDown, _
            Text仕様２金符5.MouseDown, Text仕様２金符4.MouseDown, Text仕様２金符3.MouseDown, Text仕様２金符2.MouseDown, _
            Text仕様２金符1.MouseDown, Text仕様２金物１１.MouseDown, Text仕様２金物１０.MouseDown, Text仕様２金物９.MouseDown, _
            Text仕様２金物８.MouseDown, Text仕様２金物７.MouseDown, Text仕様２金物６.MouseDown, Text仕様２金物５.MouseDown, _
            Text仕様２金物４.MouseDown, Text仕様２金物３.MouseDown, Text仕様２金物２.MouseDown, Text仕様２金物１.MouseDown, _
            Text準５倍率.MouseDown, Text準５材質.MouseDown, Text準４材質.MouseDown, Text準３材質.MouseDown, _
            Text準４倍率.MouseDown, Text準３倍率.MouseDown, Text準２倍率.MouseDown, Text準１倍率.MouseDown, _
            Text準１材質.MouseDown, Text階高平家.MouseDown, Text階高２階.MouseDown, Text階高１階.MouseDown, _
            Text横架平家.MouseDown, Text横架２階.MouseDown, Text横架１階.MouseDown, Text天井平家.MouseDown, _
            Text天井２階.MouseDown, Text天井１階.MouseDown, Text小窓高.MouseDown, Text腰窓中.MouseDown, _
            Text腰窓大.MouseDown, Text掃出高.MouseDown, TextＤＸＦ筋かい高.MouseDown, TextＤＸＦ筋かい底辺.MouseDown, _
            TextＤＸＦ柱幅.MouseDown, TextＤＸＦ文字制限.MouseDown
        ' Runs only once after a mouse-driven Enter. The flag is cleared so later clicks place the
        ' caret normally.
        If MustSelectAll = True Then
            DirectCast(msender, TextBox).SelectAll()
            MustSelectAll = False
        End If
    End Sub

    ''' <summary>
    ''' Unlike Check床倍率吹抜等, this uses CheckedChanged. The colour therefore follows the box whether
    ''' it is ticked by the user or set from code.
    ''' </summary>
    Private Sub Check土塗壁倍率_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check土塗壁倍率.CheckedChanged
        If Check土塗壁倍率.Checked = True Then
            Check土塗壁倍率.BackColor = Color.FromArgb(192, 255, 255)
        Else
            Check土塗壁倍率.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If
    End Sub

    ''' <summary>
    ''' Like the other help buttons, this only shows an information box and changes nothing on the
    ''' form.
    ''' </summary>
    Private Sub Button横架材間寸法説明_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button横架材間寸法説明.Click
        MessageBox.Show(ma.ml.nai(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Sub

End Class
