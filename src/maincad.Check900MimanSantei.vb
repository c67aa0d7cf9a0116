' Records the state of the Check９００未満算定 box in mh.Miman900Chk, marks the data as needing a save,
' and shows one of four information messages chosen by the new check state and by mh.DFRenkabe.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form


    Private Sub Check9００未満算定_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check９００未満算定.CheckedChanged
        ' While mh.Saisyo1Chk is true the handler returns before anything else, so a change made
        ' then neither sets mh.HozonCHK nor shows a message.
        If mh.Saisyo1Chk = True Then Exit Sub
        mh.HozonCHK = True
        If Check９００未満算定.Checked = True Then
            mh.Miman900Chk = True
            If mh.DFRenkabe = False Then
                MessageBox.Show(ml.HosoKabe4, ml.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                MessageBox.Show(ml.HosoKabe8, ml.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        Else
            mh.Miman900Chk = False
            If mh.DFRenkabe = False Then
                MessageBox.Show(ml.HosoKabe24, ml.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                MessageBox.Show(ml.HosoKabe26, ml.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        End If
    End Sub


End Class
