''' <summary>
''' Designer selection, opened by maincad's Button設計者選択. It lists the designer kept in the
''' project-information file that maincad writes under the Templates folder (KojiJohoHozon,
''' SAVEFILE_KEI: lines 4 to 12 are the designer fields) and copies the chosen one into maincad's
''' Text設計* fields. While it is open mh.SekeiFormChk is True; closing enables maincad again.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class sekeisya
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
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
        Me.List設計者 = New System.Windows.Forms.ListBox
        Me.Button選択 = New System.Windows.Forms.Button
        Me.Button閉じる = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'List設計者
        '
        Me.List設計者.FormattingEnabled = True
        Me.List設計者.ItemHeight = 12
        Me.List設計者.Location = New System.Drawing.Point(12, 12)
        Me.List設計者.Name = "List設計者"
        Me.List設計者.Size = New System.Drawing.Size(260, 112)
        Me.List設計者.TabIndex = 0
        '
        'Button選択
        '
        Me.Button選択.Location = New System.Drawing.Point(106, 132)
        Me.Button選択.Name = "Button選択"
        Me.Button選択.Size = New System.Drawing.Size(80, 25)
        Me.Button選択.TabIndex = 1
        Me.Button選択.Text = "選択"
        Me.Button選択.UseVisualStyleBackColor = True
        '
        'Button閉じる
        '
        Me.Button閉じる.Location = New System.Drawing.Point(192, 132)
        Me.Button閉じる.Name = "Button閉じる"
        Me.Button閉じる.Size = New System.Drawing.Size(80, 25)
        Me.Button閉じる.TabIndex = 2
        Me.Button閉じる.Text = "閉じる"
        Me.Button閉じる.UseVisualStyleBackColor = True
        '
        'sekeisya
        '
        Me.AcceptButton = Me.Button選択
        Me.CancelButton = Me.Button閉じる
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 167)
        Me.Controls.Add(Me.List設計者)
        Me.Controls.Add(Me.Button選択)
        Me.Controls.Add(Me.Button閉じる)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "sekeisya"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "sekeisya"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents List設計者 As System.Windows.Forms.ListBox
    Friend WithEvents Button選択 As System.Windows.Forms.Button
    Friend WithEvents Button閉じる As System.Windows.Forms.Button

    ' One entry per listed designer: the nine designer fields in the order of maincad's
    ' Text設計郵便 .. Text設計電話.
    Private 設計者 As New System.Collections.Generic.List(Of String())

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub sekeisya_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The flag is set before the file checks, so it is True even when the list ends up empty.
        ' sekeisya_FormClosed clears it.
        mh.SekeiFormChk = True
        Dim FName As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Templates) & ml.ohk()
        If System.IO.File.Exists(FName) = False Then Exit Sub
        Dim lines() As String = System.IO.File.ReadAllLines(FName, System.Text.Encoding.Default)
        ' With fewer than 12 lines nothing is listed, SelectedIndex stays -1, and the select
        ' handler then returns at once.
        If lines.Length < 12 Then Exit Sub
        Dim f(8) As String
        Array.Copy(lines, 3, f, 0, 9)
        設計者.Add(f)
        ' The list shows f(7), the value that is later written to Text設計氏名.
        List設計者.Items.Add(f(7))
        ' Preselecting the only entry lets the accept button copy it straight away.
        List設計者.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Double-clicking a list entry runs the same copy as the button.
    ''' </summary>
    Private Sub Button選択_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button選択.Click, List設計者.DoubleClick
        If List設計者.SelectedIndex < 0 Then Exit Sub
        ' List rows and 設計者 entries are added together, so a list index is also an index into 設計者.
        Dim f() As String = 設計者(List設計者.SelectedIndex)
        maincad.Text設計郵便.Text = f(0)
        maincad.Text設計住所１.Text = f(1)
        maincad.Text設計住所２.Text = f(2)
        maincad.Text設計事登録.Text = f(3)
        maincad.Text設計事名１.Text = f(4)
        maincad.Text設計事名２.Text = f(5)
        maincad.Text設計資格.Text = f(6)
        maincad.Text設計氏名.Text = f(7)
        maincad.Text設計電話.Text = f(8)
        ' Close raises FormClosed, which clears the flag and re-enables maincad.
        Close()
    End Sub

    Private Sub Button閉じる_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button閉じる.Click
        Close()
    End Sub

    Private Sub sekeisya_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        mh.SekeiFormChk = False
        maincad.Enabled = True
    End Sub

End Class
