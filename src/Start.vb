' Shows the version text and a label from ma.mh and ma.ml on load, and holds the form's closing
' for about four seconds.
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.Win32

Public Class Start
    Dim tmpPath As String = System.IO.Path.GetTempPath()
    '******************************************************************************
    Private Sub Start_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Label1.Text = ma.mh.VERSION & ma.mh.VERSIONSUB
        Label3.Text = ma.ml.lkh

    End Sub
    Private Sub Start_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim sw As System.Diagnostics.Stopwatch = System.Diagnostics.Stopwatch.StartNew()

        ' The empty loop spins on the UI thread until the stopwatch passes 4 seconds, and only
        ' then does the close go on.
        Do

        Loop While sw.Elapsed.TotalSeconds <= 4
    End Sub

End Class
