''' <summary>
''' Shows the version window centred over maincad, sets VersionFormChk and stops maincad.Timer2
''' while open, then on closing clears the flag, re-enables maincad and restarts Timer2 only when
''' JidoHozonChk is True.
''' </summary>
Public Class Versionaa
    Dim TempFolder As String = System.IO.Path.GetTempPath
    Dim MailAddressDataCount As Integer

    Private Sub Versionaa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '幅高さ
        Me.Width = 362
        Me.Height = 251
        'Form位置 メニューウィンドウセンター
        Me.Left = Int(maincad.Left + (maincad.Width - Me.Width) / 2)
        Me.Top = maincad.Top + 100
        '新規作成時
        Dim CADname As String = ""
        'バージョン名
        Me.Labelバージョン.Text = mh.VERSION & VERSIONSUB

        'Versionaa 開いてる時は
        VersionFormChk = True
        'タイマーストップ
        maincad.Timer2.Enabled = False

        Me.Label仕様２.Text = "a"
        ' The link spans label characters 0 through 32; its LinkData is what the click handler
        ' opens.
        Me.LinkLabel1.Links.Add(0, 33, "http://wall-layout.example")
        Me.TextBox1.Text = "info@wall-layout.example"

    End Sub
    Private Sub Versionaa_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


        VersionFormChk = False

        maincad.Enabled = True
        ' Without this check Timer2 would restart even when JidoHozonChk is off.
        If JidoHozonChk = True Then
            maincad.Timer2.Enabled = True
        Else
            maincad.Timer2.Enabled = False
        End If


    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        Dim tgtName As String = LinkLabel1.Links.Item(0).LinkData.ToString()
        System.Diagnostics.Process.Start(tgtName)

    End Sub

End Class
