' When this form closes, it re-enables the main form's menus and controls, some only under
' conditions on JikuHyoji and KOJIFOLDACount, then resets shared flags and sets Timer2 from
' JidoHozonChk.
Partial Public Class kankyo
    Inherits System.Windows.Forms.Form

    Private Sub kankyo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim str As String = ""

        maincad.ファイルToolStripMenuItem.Enabled = True
        ' Enabled only when KOJIFOLDACount is above zero; otherwise its state is left unchanged.
        If KOJIFOLDACount > 0 Then maincad.読込履歴ToolStripMenuItem.Enabled = True
        If JikuHyoji = 0 Then
            maincad.編集ToolStripMenuItem.Enabled = True
            maincad.通り芯編集ToolStripMenuItem.Enabled = True
            maincad.表示ToolStripMenuItem.Enabled = True
        End If
        ' Any JikuHyoji value except 4 restores printing, so 0 enables both conditional groups and
        ' 4 enables neither.
        If JikuHyoji <> 4 Then maincad.印刷ToolStripMenuItem.Enabled = True
        maincad.環境設定ToolStripMenuItem.Enabled = True
        maincad.ヘルプToolStripMenuItem.Enabled = True
        System.Windows.Forms.Application.DoEvents()

        If JikuHyoji = 0 Then

            maincad.Panel入力状態.Enabled = True
        End If

        maincad.GroupBox1.Enabled = True
        maincad.GroupBox2.Enabled = True

        maincad.ToolStrip1.Enabled = True

        maincad.Panel座標面積.Enabled = True
        maincad.main_bord.Enabled = True
        maincad.TabControl1.Enabled = True
        ' KankyoFormChk is cleared and KaberyoSaiKeisanChk set on every close.
        KankyoFormChk = False
        KaberyoSaiKeisanChk = True

        If JidoHozonChk = True Then
            maincad.Timer2.Enabled = True
        Else
            maincad.Timer2.Enabled = False
        End If

    End Sub


End Class
