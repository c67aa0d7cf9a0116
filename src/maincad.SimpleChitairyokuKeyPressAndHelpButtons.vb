' Limits which characters can be typed into a set of TextBoxes on the main form and wires the
' buttons that open the SankozuSansyo form. Each KeyPress handler runs the same Select: a carriage
' return is consumed and focus stays on the box; a character from ma.ml.kfb to ma.ml.kfc passes
' untouched; any other character is blocked unless it equals ma.ml.kfd or, in most boxes,
' ma.ml.kfe. The two button handlers share one sequence: test ma.mh.SankoFormChk, disable the menu
' items, panels, tool strip and main_bord, set ma.mh.Sankozu, and only then show SankozuSansyo.
' Check方法2性能 cannot stay checked by a user click unless AutoCalcRunning is True.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This handler's filter is repeated below with only the box name changed, so a change to the
    ''' accepted characters has to be made in every handler.
    ''' </summary>
    Private Sub Text簡ベタ基礎合計重量_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡ベタ基礎合計重量.KeyPress
        ' Cases are tested in order, so a carriage return takes the first branch and never reaches
        ' the range test.
        Select Case e.KeyChar
            Case ControlChars.Cr
                ' Focus goes back to the same box, and Handled = True stops the TextBox from
                ' processing the carriage return itself.
                Text簡ベタ基礎合計重量.Focus()
                e.Handled = True
            ' The two Is tests joined by a comma match a character outside the inclusive range kfb
            ' to kfc. A character inside the range matches no Case, so Handled stays False and the
            ' TextBox accepts it.
            Case Is < ma.ml.kfb, Is > ma.ml.kfc
                ' For example, a key equal to kfd matches the range case but leaves here with
                ' Handled still False, so it is typed. The next line exempts kfe the same way.
                If e.KeyChar = ma.ml.kfd Then Exit Sub
                If e.KeyChar = ma.ml.kfe Then Exit Sub
                ' Every other out-of-range key is swallowed, so it never appears in the box.
                e.Handled = True
        End Select
    End Sub

    Private Sub Text簡地耐力床面1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡地耐力床面1.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                Text簡地耐力床面1.Focus()
                e.Handled = True
            Case Is < ma.ml.kfb, Is > ma.ml.kfc
                If e.KeyChar = ma.ml.kfd Then Exit Sub
                If e.KeyChar = ma.ml.kfe Then Exit Sub
                e.Handled = True
        End Select
    End Sub

    Private Sub Text簡地耐力床面2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡地耐力床面2.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                Text簡地耐力床面2.Focus()
                e.Handled = True
            Case Is < ma.ml.kfb, Is > ma.ml.kfc
                If e.KeyChar = ma.ml.kfd Then Exit Sub
                If e.KeyChar = ma.ml.kfe Then Exit Sub
                e.Handled = True
        End Select
    End Sub

    Private Sub Text簡地耐力重量1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡地耐力重量1.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                Text簡地耐力重量1.Focus()
                e.Handled = True
            Case Is < ma.ml.kfb, Is > ma.ml.kfc
                If e.KeyChar = ma.ml.kfd Then Exit Sub
                If e.KeyChar = ma.ml.kfe Then Exit Sub
                e.Handled = True
        End Select
    End Sub

    Private Sub Text簡地耐力重量2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡地耐力重量2.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                Text簡地耐力重量2.Focus()
                e.Handled = True
            Case Is < ma.ml.kfb, Is > ma.ml.kfc
                If e.KeyChar = ma.ml.kfd Then Exit Sub
                If e.KeyChar = ma.ml.kfe Then Exit Sub
                e.Handled = True
        End Select
    End Sub

    Private Sub Text簡地耐力重量4_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡地耐力重量4.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                Text簡地耐力重量4.Focus()
                e.Handled = True
            Case Is < ma.ml.kfb, Is > ma.ml.kfc
                If e.KeyChar = ma.ml.kfd Then Exit Sub
                If e.KeyChar = ma.ml.kfe Then Exit Sub
                e.Handled = True
        End Select
    End Sub

    Private Sub Text簡地耐力重量0_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡地耐力重量0.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                Text簡地耐力重量0.Focus()
                e.Handled = True
            Case Is < ma.ml.kfb, Is > ma.ml.kfc
                If e.KeyChar = ma.ml.kfd Then Exit Sub
                If e.KeyChar = ma.ml.kfe Then Exit Sub
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' The total box gets the same filter as the entry boxes, so keys typed into it are limited to
    ''' the same characters.
    ''' </summary>
    Private Sub Text簡地耐力重量計_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡地耐力重量計.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                Text簡地耐力重量計.Focus()
                e.Handled = True
            Case Is < ma.ml.kfb, Is > ma.ml.kfc
                If e.KeyChar = ma.ml.kfd Then Exit Sub
                If e.KeyChar = ma.ml.kfe Then Exit Sub
                e.Handled = True
        End Select
    End Sub

    Private Sub Text簡地耐力上屋平家無_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡地耐力上屋平家無.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                Text簡地耐力上屋平家無.Focus()
                e.Handled = True
            Case Is < ma.ml.kfb, Is > ma.ml.kfc
                If e.KeyChar = ma.ml.kfd Then Exit Sub
                If e.KeyChar = ma.ml.kfe Then Exit Sub
                e.Handled = True
        End Select
    End Sub

    Private Sub Text簡地耐力上屋その他無_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡地耐力上屋その他無.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                Text簡地耐力上屋その他無.Focus()
                e.Handled = True
            Case Is < ma.ml.kfb, Is > ma.ml.kfc
                If e.KeyChar = ma.ml.kfd Then Exit Sub
                If e.KeyChar = ma.ml.kfe Then Exit Sub
                e.Handled = True
        End Select
    End Sub

    Private Sub Text簡地耐力上屋平家_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡地耐力上屋平家.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                Text簡地耐力上屋平家.Focus()
                e.Handled = True
            Case Is < ma.ml.kfb, Is > ma.ml.kfc
                If e.KeyChar = ma.ml.kfd Then Exit Sub
                If e.KeyChar = ma.ml.kfe Then Exit Sub
                e.Handled = True
        End Select
    End Sub

    Private Sub Text簡地耐力上屋その他_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡地耐力上屋その他.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                Text簡地耐力上屋その他.Focus()
                e.Handled = True
            Case Is < ma.ml.kfb, Is > ma.ml.kfc
                If e.KeyChar = ma.ml.kfd Then Exit Sub
                If e.KeyChar = ma.ml.kfe Then Exit Sub
                e.Handled = True
        End Select
    End Sub

    Private Sub Text簡地耐力平家_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡地耐力平家.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                Text簡地耐力平家.Focus()
                e.Handled = True
            Case Is < ma.ml.kfb, Is > ma.ml.kfc
                If e.KeyChar = ma.ml.kfd Then Exit Sub
                If e.KeyChar = ma.ml.kfe Then Exit Sub
                e.Handled = True
        End Select
    End Sub

    Private Sub Text簡地耐力その他_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text簡地耐力その他.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                Text簡地耐力その他.Focus()
                e.Handled = True
            Case Is < ma.ml.kfb, Is > ma.ml.kfc
                If e.KeyChar = ma.ml.kfd Then Exit Sub
                If e.KeyChar = ma.ml.kfe Then Exit Sub
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Unlike the 簡 boxes, this filter has no kfe exemption. A kfe key is therefore blocked here,
    ''' and only the range kfb to kfc plus kfd get through.
    ''' </summary>
    Private Sub Text早見２階柱小径_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text早見２階柱小径.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                Text早見２階柱小径.Focus()
                e.Handled = True
            Case Is < ma.ml.kfb, Is > ma.ml.kfc
                If e.KeyChar = ma.ml.kfd Then Exit Sub
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' The same narrower rule as Text早見２階柱小径 applies, so kfe is rejected here too.
    ''' </summary>
    Private Sub Text早見１階柱小径_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Text早見１階柱小径.KeyPress
        Select Case e.KeyChar
            Case ControlChars.Cr
                Text早見１階柱小径.Focus()
                e.Handled = True
            Case Is < ma.ml.kfb, Is > ma.ml.kfc
                If e.KeyChar = ma.ml.kfd Then Exit Sub
                e.Handled = True
        End Select
    End Sub

    Private Sub Check方法2性能_CheckedChanged(sender As Object, e As EventArgs) _
    Handles Check方法2性能.CheckedChanged
        ' While AutoCalcRunning is True the handler returns at once, so the box can be changed from code
        ' without showing the warning.
        If AutoCalcRunning Then Exit Sub
        ' Setting Checked back to False raises CheckedChanged again. On that second pass Checked
        ' is False, so the handler ends without a second message, and the box is unchecked again
        ' after each user click.
        If Check方法2性能.Checked = True Then
            ' The message is shown before the box is unchecked, so the check mark stays visible
            ' while the modal message is open.
            MessageBox.Show(ma.ml.myd(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Check方法2性能.Checked = False
        End If
    End Sub

    '----------------------------------------------------------------------


    '===============================================================================================================
    '　操作
    '===============================================================================================================

    Private Sub Button外壁補助説明_Click(sender As Object, e As System.EventArgs) _
       Handles Button外壁補助説明2.Click, Button外壁補助説明1.Click, _
                Button簡外壁補助説明1.Click, Button簡外壁補助説明2.Click
        ' Only a Yes answer goes on; No leaves the form unchanged. All four wall-help buttons
        ' share this handler, so each one opens SankozuSansyo with Sankozu 230.
        If MessageBox.Show(ma.ml.myc(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            ' The SankoFormChk test comes after the question, so the question is still asked even
            ' when this test then stops the handler.
            If ma.mh.SankoFormChk = True Then Exit Sub
            ファイルToolStripMenuItem.Enabled = False
            読込履歴ToolStripMenuItem.Enabled = False
            編集ToolStripMenuItem.Enabled = False
            通り芯編集ToolStripMenuItem.Enabled = False
            表示ToolStripMenuItem.Enabled = False
            印刷ToolStripMenuItem.Enabled = False
            環境設定ToolStripMenuItem.Enabled = False
            ヘルプToolStripMenuItem.Enabled = False

            ' Show is modeless, so without disabling these controls the main form would keep
            ' taking input once SankozuSansyo is shown.
            Panel入力状態.Enabled = False
            GroupBox1.Enabled = False
            GroupBox2.Enabled = False
            ToolStrip1.Enabled = False

            main_bord.Enabled = False
            ' Sankozu is set before Show so the value is already in place when the form is shown.
            ma.mh.Sankozu = 230
            My.Forms.SankozuSansyo.Show()
        End If

    End Sub

    ''' <summary>
    ''' Opens SankozuSansyo on the quick table (Sankozu 200) or on the spreadsheet tool that sets
    ''' the wall quantities (220), locking the main screen as Button外壁補助説明_Click does for 230.
    ''' </summary>
    Private Sub Button早見表呼出_Click(sender As Object, e As System.EventArgs) Handles Button早見表呼出.Click, Button壁量係数入力.Click
        ' When SankoFormChk is True, the handler returns before anything is disabled, so the main
        ' form stays usable.
        If ma.mh.SankoFormChk = True Then Exit Sub
        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        編集ToolStripMenuItem.Enabled = False
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        Panel入力状態.Enabled = False
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        ToolStrip1.Enabled = False
        main_bord.Enabled = False
        ' Is compares object references. The handler serves only two buttons, so any sender other
        ' than Button早見表呼出 is Button壁量係数入力 and gets 220.
        If sender Is Button早見表呼出 Then
            ma.mh.Sankozu = 200
        Else
            ma.mh.Sankozu = 220
        End If
        ' Show is called last, after every lock and the Sankozu value are in place.
        My.Forms.SankozuSansyo.Show()
    End Sub

    ''' <summary>
    ''' Declares a callback signature: an Integer code, a pointer-sized wParam and an Integer
    ''' lParam, returning an Integer. A method passed as this delegate must match these types
    ''' exactly.
    ''' </summary>
    Public Delegate Function tagCBTProc(ByVal nCode As Integer, ByVal wParam As IntPtr, ByVal lParam As Integer) As Integer

End Class
