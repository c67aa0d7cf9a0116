' Checks the CAD and SinData arrays before running CreateYukaKukakuFromGrid, then tidies up
' afterwards. At least one type 13 line and one qualifying SinData row are required, otherwise a
' message is shown and nothing changes. The confirmation prompt depends on whether type 14 lines
' already exist. After creation it reports completion, selects the X-direction radio button, runs
' CheckYukaKukakuKabeGHWidths and sets mh.JikuHyoji to 0.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub 床区画一括作成ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 床区画一括作成ToolStripMenuItem.Click
        Dim i As Integer
        Dim f As Integer

        '状態チェック
        For i = 1 To mh.LineCount
            ' If nothing matches, the loop ends with i = LineCount + 1, which the test below
            ' relies on.
            If mh.CadData(i, 0) = 13 Then
                Exit For
            End If
        Next i
        If i > mh.LineCount Then
            MessageBox.Show(ml.µΫ(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' f is an Integer, so False and True are stored as 0 and -1 under Option Strict Off.
        f = False
        For i = 1 To mh.SinCount
            ' Mode 5 passes on either flag, so it qualifies through column 10 or column 11. A row
            ' with mode 2, column 10 = 1 and column 11 = 0 does not qualify.
            If (mh.SinData(i, 8) = 1 Or mh.SinData(i, 8) = 5) And mh.SinData(i, 10) = 1 Then
                f = True
                Exit For
            End If
            If (mh.SinData(i, 8) = 2 Or mh.SinData(i, 8) = 5) And mh.SinData(i, 11) = 1 Then
                f = True
                Exit For
            End If
        Next i

        If f = False Then
            MessageBox.Show(ml.µά(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        For i = 1 To mh.LineCount
            If mh.CadData(i, 0) = 14 Then
                Exit For
            End If
        Next i
        ' Existing type 14 lines pick a different question; answering No to either returns before
        ' CreateYukaKukakuFromGrid runs.
        If i <= mh.LineCount Then
            If MessageBox.Show(ml.µή(), ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        Else
            If MessageBox.Show(ml.µέ(), ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        Call CreateYukaKukakuFromGrid()

        MessageBox.Show(ml.µί(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information)
        RadioButtonＸ方向.Checked = True
        Call CheckYukaKukakuKabeGHWidths()
        mh.JikuHyoji = 0


    End Sub
End Class
