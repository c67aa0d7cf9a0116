' Clears the drawing once the user confirms. When a DXF view is shown, it empties only the DXF
' data for the current axis direction and redraws. Otherwise it starts a new empty project: it
' removes the hidden file named by KanriPCname, resets the view, the status bar and the menu
' checks, and calls FileNew.
Imports System.Math
Imports System.IO
Imports vb = Microsoft.VisualBasic

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub tlw()
    End Sub

    Private Sub tmj()
    End Sub

    Private Sub ConfirmNewProjectOrDxfClear()
        Dim FileExitChk As String = ""      '2016/12/06
        If ma.mh.DXF_HyojiChk Then
            ' JikuHyoji 1 selects the X data and 2 the Y data; any other value returns without
            ' asking.
            If ma.mh.JikuHyoji = 1 Then
                ' With no data to clear, no prompt is shown.
                If ma.mh.DxfDataXcount = 0 Then
                    Exit Sub
                End If
            ElseIf ma.mh.JikuHyoji = 2 Then
                If ma.mh.DxfDataYcount = 0 Then
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
            ' Button2 is the default, so pressing Enter answers No and nothing is cleared.
            If MessageBox.Show(ma.ml.oid(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
            Panel床選択.Visible = False
            If ma.mh.JikuHyoji = 1 Then
                ma.mh.DxfDataXcount = 0
            ElseIf ma.mh.JikuHyoji = 2 Then
                ma.mh.DxfDataYcount = 0
            End If
            RedrawRitumenView()
        Else
            If MessageBox.Show(ma.ml.oie(), ma.ml.ғ(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
            Panel床選択.Visible = False
            If ma.mh.HAYAIMONOGATI = True Then
                'ファイルロック
                FileExitChk = Dir(ma.mh.KanriPCname, FileAttribute.Hidden)
                If FileExitChk <> "" Then
                    ' Resetting the attributes to Normal keeps a read-only flag from making
                    ' File.Delete fail.
                    SetAttr(ma.mh.KanriPCname, FileAttribute.Normal)
                    File.Delete(ma.mh.KanriPCname)
                End If
            End If
            ma.mh.HAYAIMONOGATI = False
            ma.mh.KanriPCname = ""
            ma.mh.YomikomiFileName = ""
            StatusStrip1.Visible = False
            属性編集ToolStripMenuItem.Enabled = False
            ma.mh.SentakuZumiChk = False
            ' For example, HyojunBairitu 100 gives 100 * 0.005 + 0.023 = 0.523.
            ma.mh.scaleFactor = ma.mh.HyojunBairitu * 0.005 + 0.023
            ma.mh.GentenX = 0
            ma.mh.GentenY = 0
            ToolStrip概要.Checked = False
            ToolStrip１階.Checked = False
            ToolStrip２階.Checked = False
            ToolStrip３階.Checked = False
            ToolStrip計算結果.Checked = False
            ToolStripＸ方向軸組.Checked = False
            ToolStripＹ方向軸組.Checked = False
            ToolStrip斜め軸組.Checked = False
            ' ioj stays True only while FileNew runs.
            ioj = True
            ma.mh.FileNew()
            ioj = False
            ' As after every FileNew on the load paths, the name goes, so a save asks for one.
            ma.mh.FileName = ""
        End If
    End Sub

    Private Sub Button属性移動設定_Click(sender As Object, e As EventArgs) Handles Button属性移動設定.Click
        MoveByTypedOffset()
    End Sub
End Class
