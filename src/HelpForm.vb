''' <summary>
''' Shows a help window over maincad, turning off maincad.Timer2 while it is open, and opens the
''' label's link data with Process.Start when the link is clicked.
''' </summary>
Public Class HelpForm

    Private Sub HelpForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '親フォームの中央に表示
        Me.Left = Int(maincad.Left + (maincad.Width - Me.Width) / 2)
        Me.Top = maincad.Top + 100

        HelpFormChk = True

        LinkLabel1.Links.Add(0, 33, ma.ml.lki())
        maincad.Timer2.Enabled = False
    End Sub

    Private Sub HelpForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        HelpFormChk = False
        maincad.Enabled = True
        If JidoHozonChk Then
            maincad.Timer2.Enabled = True
        Else
            maincad.Timer2.Enabled = False
        End If
    End Sub


    Private Sub LinkLabelJun_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim target As String = LinkLabel1.Links(0).LinkData.ToString
        System.Diagnostics.Process.Start(target)
    End Sub


End Class
