''' <summary>
''' Modeless dialog of the parallel copy (mh.HiutiChk 1), 火打 (2) and 制震金具 (3) tools. While it
''' is open mh.HeikoHukusyaChk is True. 決定 takes the offset into mh.Oset and gives the drawing
''' board back for picking; closing gives the whole main window back and returns to 選択.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class OffsetBord
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Owned components are released only on an explicit Dispose (disposing True); the
            ' Finally makes sure the base form is disposed even if that release throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Labelオフセット = New System.Windows.Forms.Label
        Me.Textオフセット = New System.Windows.Forms.TextBox
        Me.Button決定 = New System.Windows.Forms.Button
        Me.Button閉じる = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Labelオフセット
        '
        Me.Labelオフセット.AutoSize = True
        Me.Labelオフセット.Location = New System.Drawing.Point(12, 15)
        Me.Labelオフセット.Name = "Labelオフセット"
        Me.Labelオフセット.Size = New System.Drawing.Size(60, 12)
        Me.Labelオフセット.TabIndex = 0
        Me.Labelオフセット.Text = "オフセット"
        '
        'Textオフセット
        '
        Me.Textオフセット.Location = New System.Drawing.Point(90, 12)
        Me.Textオフセット.Name = "Textオフセット"
        Me.Textオフセット.Size = New System.Drawing.Size(100, 19)
        Me.Textオフセット.TabIndex = 1
        '
        'Button決定
        '
        Me.Button決定.Location = New System.Drawing.Point(14, 45)
        Me.Button決定.Name = "Button決定"
        Me.Button決定.Size = New System.Drawing.Size(85, 25)
        Me.Button決定.TabIndex = 2
        Me.Button決定.Text = "決定"
        Me.Button決定.UseVisualStyleBackColor = True
        '
        'Button閉じる
        '
        Me.Button閉じる.Location = New System.Drawing.Point(105, 45)
        Me.Button閉じる.Name = "Button閉じる"
        Me.Button閉じる.Size = New System.Drawing.Size(85, 25)
        Me.Button閉じる.TabIndex = 3
        Me.Button閉じる.Text = "閉じる"
        Me.Button閉じる.UseVisualStyleBackColor = True
        '
        'OffsetBord
        '
        Me.AcceptButton = Me.Button決定
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(204, 82)
        Me.Controls.Add(Me.Labelオフセット)
        Me.Controls.Add(Me.Textオフセット)
        Me.Controls.Add(Me.Button決定)
        Me.Controls.Add(Me.Button閉じる)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "OffsetBord"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "OffsetBord"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Labelオフセット As System.Windows.Forms.Label
    Friend WithEvents Textオフセット As System.Windows.Forms.TextBox
    Friend WithEvents Button決定 As System.Windows.Forms.Button
    Friend WithEvents Button閉じる As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub OffsetBord_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mh.HeikoHukusyaChk = True
        ' Val reads the stored offset, so a zero or blank offset leaves the box empty instead of
        ' showing 0.
        If Val(mh.Oset) <> 0 Then Textオフセット.Text = CStr(mh.Oset)
    End Sub

    Private Sub Button決定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button決定.Click
        ' Val reads empty or non-numeric text as 0 and stops at the first non-numeric character,
        ' so "12.5mm" stores 12.5 and a blank box stores 0.
        mh.Oset = Val(Textオフセット.Text)
        mh.HeikoHukusyaChk = True
        ' Only the drawing area and its panels come back here. The menus and the single tool strip
        ' buttons stay as they are until the form closes.
        maincad.Panel入力状態.Enabled = True
        maincad.GroupBox1.Enabled = True
        maincad.GroupBox2.Enabled = True
        maincad.ToolStrip1.Enabled = True
        maincad.main_bord.Enabled = True
    End Sub

    Private Sub Button閉じる_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button閉じる.Click
        ' Close raises FormClosed, which clears the flag and restores the main window. The
        ' title-bar close button of the tool window takes the same path.
        Close()
    End Sub

    Private Sub OffsetBord_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        mh.HeikoHukusyaChk = False
        With maincad
            .ファイルToolStripMenuItem.Enabled = True
            .編集ToolStripMenuItem.Enabled = True
            .通り芯編集ToolStripMenuItem.Enabled = True
            .表示ToolStripMenuItem.Enabled = True
            .印刷ToolStripMenuItem.Enabled = True
            .環境設定ToolStripMenuItem.Enabled = True
            .ヘルプToolStripMenuItem.Enabled = True
            ' The history menu is switched on only when there are entries. With none, it keeps its
            ' current state.
            If mh.KOJIFOLDACount > 0 Then .読込履歴ToolStripMenuItem.Enabled = True
            .ToolStrip新規作成.Enabled = True
            .ToolStrip開く.Enabled = True
            .ToolStrip保存.Enabled = True
            .ToolStrip印刷.Enabled = True
            .ToolStrip再表示.Enabled = True
            .ToolStrip標準.Enabled = True
            .ToolStrip拡大１.Enabled = True
            .ToolStrip縮小.Enabled = True
            .ToolStrip拡大２.Enabled = True
            .ToolStrip上移動.Enabled = True
            .ToolStrip下移動.Enabled = True
            .ToolStrip左移動.Enabled = True
            .ToolStrip右移動.Enabled = True
            .ToolStrip概要.Enabled = True
            .ToolStrip１階.Enabled = True
            .ToolStrip２階.Enabled = True
            .ToolStrip３階.Enabled = True
            .ToolStrip計算結果.Enabled = True
            .ToolStripヘルプ.Enabled = True
            .ToolStrip戻る.Enabled = True
            .戻るToolStripMenuItem.Enabled = True
            .Panel入力状態.Enabled = True
            .GroupBox1.Enabled = True
            .GroupBox2.Enabled = True
            .ToolStrip1.Enabled = True
            .main_bord.Enabled = True
            ' The radio button is set only while maincad is not yet disposed.
            If Not .IsDisposed Then .RadioButton選択.Checked = True
        End With
    End Sub

End Class
