' Lets the user pick which wall-spec column to copy from, saves the wall-spec memo text to a file,
' and scans the wall-spec table for disallowed text. A copy-button click records the clicked
' column in 複写列数 and 複写行, shows that column's name, and locks the menus, toolbar and tab control.
' It then prepares one radio button per column as a possible copy target and shows Panel壁仕様複写. The
' memo save and the text scan work on their own, sharing only the form's fields and KabeYoso.
Imports System.IO

Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Zero-based column index of the copy button last clicked. Left as Object, so it holds
    ''' whatever type late-bound Tag minus 1 yields.
    ''' </summary>
    Dim 複写列数 As Object
    ''' <summary>
    ''' Assigned 1000 on every copy-button click, replacing any earlier value.
    ''' </summary>
    Dim 複写行 As Object
    ''' <summary>
    ''' File number from FreeFile, kept only between FileOpen and FileClose in the memo save.
    ''' </summary>
    Dim KabeMemoFileNo As Integer

    ''' <summary>
    ''' Shared by the twenty copy buttons. sender.Tag is read through late binding and used as a
    ''' number from 1 to 20, the button's column. 複写列数 is then zero-based, e.g. Tag 3 gives 2,
    ''' the row of column C in KabeYoso.
    ''' </summary>
    Private Sub 特殊複写Ｃ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button特殊複写Ａ.Click, Button特殊複写Ｂ.Click, Button特殊複写Ｃ.Click, Button特殊複写Ｄ.Click, Button特殊複写Ｅ.Click, Button特殊複写Ｆ.Click, Button特殊複写Ｇ.Click, Button特殊複写Ｈ.Click, Button特殊複写Ｉ.Click, Button特殊複写Ｊ.Click, Button特殊複写Ｋ.Click, Button特殊複写Ｌ.Click, Button特殊複写Ｍ.Click, Button特殊複写Ｎ.Click, Button特殊複写Ｏ.Click, Button特殊複写Ｐ.Click, Button特殊複写Ｑ.Click, Button特殊複写Ｒ.Click, Button特殊複写Ｓ.Click, Button特殊複写Ｔ.Click
        複写列数 = sender.Tag - 1
        複写行 = 1000
        ' The twenty Tag checks are independent Ifs, not a chain. A Tag outside 1 to 20 matches
        ' none, so the label keeps its earlier text while 複写列数 still changes.
        If sender.Tag = 1 Then
            Label特殊壁仕様2.Text = ml.Ａ列
        End If
        If sender.Tag = 2 Then
            Label特殊壁仕様2.Text = ml.Ｂ列
        End If
        If sender.Tag = 3 Then
            Label特殊壁仕様2.Text = ml.Ｃ列
        End If
        If sender.Tag = 4 Then
            Label特殊壁仕様2.Text = ml.Ｄ列
        End If
        If sender.Tag = 5 Then
            Label特殊壁仕様2.Text = ml.Ｅ列
        End If
        If sender.Tag = 6 Then
            Label特殊壁仕様2.Text = ml.Ｆ列
        End If
        If sender.Tag = 7 Then
            Label特殊壁仕様2.Text = ml.Ｇ列
        End If
        If sender.Tag = 8 Then
            Label特殊壁仕様2.Text = ml.Ｈ列
        End If
        If sender.Tag = 9 Then
            Label特殊壁仕様2.Text = ml.Ｉ列
        End If
        If sender.Tag = 10 Then
            Label特殊壁仕様2.Text = ml.Ｊ列
        End If
        If sender.Tag = 11 Then
            Label特殊壁仕様2.Text = ml.Ｋ列
        End If
        If sender.Tag = 12 Then
            Label特殊壁仕様2.Text = ml.Ｌ列
        End If
        If sender.Tag = 13 Then
            Label特殊壁仕様2.Text = ml.Ｍ列
        End If
        If sender.Tag = 14 Then
            Label特殊壁仕様2.Text = ml.Ｎ列
        End If
        If sender.Tag = 15 Then
            Label特殊壁仕様2.Text = ml.Ｏ列
        End If
        If sender.Tag = 16 Then
            Label特殊壁仕様2.Text = ml.Ｐ列
        End If
        If sender.Tag = 17 Then
            Label特殊壁仕様2.Text = ml.Ｑ列
        End If
        If sender.Tag = 18 Then
            Label特殊壁仕様2.Text = ml.Ｒ列
        End If
        If sender.Tag = 19 Then
            Label特殊壁仕様2.Text = ml.Ｓ列
        End If
        If sender.Tag = 20 Then
            Label特殊壁仕様2.Text = ml.Ｔ列
        End If
        'ファイルの設定は無効にする
        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        ' With the toolbar and tabs disabled, only the copy panel stays usable until other code
        ' turns them back on.
        ToolStrip1.Enabled = False
        TabControl1.Enabled = False
        '前段取り
        If Val(KabeYoso(0, 6)) > 0 Then
            ' Val reads only a leading number and gives 0 for text that starts with none, so "12"
            ' enables the button while "", "0" or "abc" disables it. Column 6 of each KabeYoso row
            ' therefore decides whether that column can be a copy target.
            Radio仕様特壁A.Enabled = True
        Else
            Radio仕様特壁A.Enabled = False
        End If
        ' Every button is unchecked each time the panel opens, so no target carries over from an
        ' earlier copy.
        Radio仕様特壁A.Checked = False
        If Val(KabeYoso(1, 6)) > 0 Then
            Radio仕様特壁B.Enabled = True
        Else
            Radio仕様特壁B.Enabled = False
        End If
        Radio仕様特壁B.Checked = False
        If Val(KabeYoso(2, 6)) > 0 Then
            Radio仕様特壁C.Enabled = True
        Else
            Radio仕様特壁C.Enabled = False
        End If
        Radio仕様特壁C.Checked = False
        If Val(KabeYoso(3, 6)) > 0 Then
            Radio仕様特壁D.Enabled = True
        Else
            Radio仕様特壁D.Enabled = False
        End If
        Radio仕様特壁D.Checked = False
        If Val(KabeYoso(4, 6)) > 0 Then
            Radio仕様特壁E.Enabled = True
        Else
            Radio仕様特壁E.Enabled = False
        End If
        Radio仕様特壁E.Checked = False
        If Val(KabeYoso(5, 6)) > 0 Then
            Radio仕様特壁F.Enabled = True
        Else
            Radio仕様特壁F.Enabled = False
        End If
        Radio仕様特壁F.Checked = False
        If Val(KabeYoso(6, 6)) > 0 Then
            Radio仕様特壁G.Enabled = True
        Else
            Radio仕様特壁G.Enabled = False
        End If
        Radio仕様特壁G.Checked = False
        If Val(KabeYoso(7, 6)) > 0 Then
            Radio仕様特壁H.Enabled = True
        Else
            Radio仕様特壁H.Enabled = False
        End If
        Radio仕様特壁H.Checked = False
        If Val(KabeYoso(8, 6)) > 0 Then
            Radio仕様特壁I.Enabled = True
        Else
            Radio仕様特壁I.Enabled = False
        End If
        Radio仕様特壁I.Checked = False
        If Val(KabeYoso(9, 6)) > 0 Then
            Radio仕様特壁J.Enabled = True
        Else
            Radio仕様特壁J.Enabled = False
        End If
        Radio仕様特壁J.Checked = False
        If Val(KabeYoso(10, 6)) > 0 Then
            Radio仕様特壁K.Enabled = True
        Else
            Radio仕様特壁K.Enabled = False
        End If
        Radio仕様特壁K.Checked = False
        If Val(KabeYoso(11, 6)) > 0 Then
            Radio仕様特壁L.Enabled = True
        Else
            Radio仕様特壁L.Enabled = False
        End If
        Radio仕様特壁L.Checked = False
        If Val(KabeYoso(12, 6)) > 0 Then
            Radio仕様特壁M.Enabled = True
        Else
            Radio仕様特壁M.Enabled = False
        End If
        Radio仕様特壁M.Checked = False
        If Val(KabeYoso(13, 6)) > 0 Then
            Radio仕様特壁N.Enabled = True
        Else
            Radio仕様特壁N.Enabled = False
        End If
        Radio仕様特壁N.Checked = False
        If Val(KabeYoso(14, 6)) > 0 Then
            Radio仕様特壁O.Enabled = True
        Else
            Radio仕様特壁O.Enabled = False
        End If
        Radio仕様特壁O.Checked = False
        If Val(KabeYoso(15, 6)) > 0 Then
            Radio仕様特壁P.Enabled = True
        Else
            Radio仕様特壁P.Enabled = False
        End If
        Radio仕様特壁P.Checked = False
        If Val(KabeYoso(16, 6)) > 0 Then
            Radio仕様特壁Q.Enabled = True
        Else
            Radio仕様特壁Q.Enabled = False
        End If
        Radio仕様特壁Q.Checked = False
        If Val(KabeYoso(17, 6)) > 0 Then
            Radio仕様特壁R.Enabled = True
        Else
            Radio仕様特壁R.Enabled = False
        End If
        Radio仕様特壁R.Checked = False
        If Val(KabeYoso(18, 6)) > 0 Then
            Radio仕様特壁S.Enabled = True
        Else
            Radio仕様特壁S.Enabled = False
        End If
        Radio仕様特壁S.Checked = False
        If Val(KabeYoso(19, 6)) > 0 Then
            Radio仕様特壁T.Enabled = True
        Else
            Radio仕様特壁T.Enabled = False
        End If
        Radio仕様特壁T.Checked = False
        ' This must come after the Val checks above. Moved ahead of them, the clicked column's
        ' button could be enabled again, letting a column be copied onto itself. For example, Tag
        ' 3 disables C even if KabeYoso(2, 6) is positive.
        If sender.Tag = 1 Then
            Radio仕様特壁A.Enabled = False
        End If
        If sender.Tag = 2 Then
            Radio仕様特壁B.Enabled = False
        End If
        If sender.Tag = 3 Then
            Radio仕様特壁C.Enabled = False
        End If
        If sender.Tag = 4 Then
            Radio仕様特壁D.Enabled = False
        End If
        If sender.Tag = 5 Then
            Radio仕様特壁E.Enabled = False
        End If
        If sender.Tag = 6 Then
            Radio仕様特壁F.Enabled = False
        End If
        If sender.Tag = 7 Then
            Radio仕様特壁G.Enabled = False
        End If
        If sender.Tag = 8 Then
            Radio仕様特壁H.Enabled = False
        End If
        If sender.Tag = 9 Then
            Radio仕様特壁I.Enabled = False
        End If
        If sender.Tag = 10 Then
            Radio仕様特壁J.Enabled = False
        End If
        If sender.Tag = 11 Then
            Radio仕様特壁K.Enabled = False
        End If
        If sender.Tag = 12 Then
            Radio仕様特壁L.Enabled = False
        End If
        If sender.Tag = 13 Then
            Radio仕様特壁M.Enabled = False
        End If
        If sender.Tag = 14 Then
            Radio仕様特壁N.Enabled = False
        End If
        If sender.Tag = 15 Then
            Radio仕様特壁O.Enabled = False
        End If
        If sender.Tag = 16 Then
            Radio仕様特壁P.Enabled = False
        End If
        If sender.Tag = 17 Then
            Radio仕様特壁Q.Enabled = False
        End If
        If sender.Tag = 18 Then
            Radio仕様特壁R.Enabled = False
        End If
        If sender.Tag = 19 Then
            Radio仕様特壁S.Enabled = False
        End If
        If sender.Tag = 20 Then
            Radio仕様特壁T.Enabled = False
        End If

        ' Resets the look of all twenty buttons to Standard, whatever style they had before.
        Radio仕様特壁A.FlatStyle = FlatStyle.Standard
        Radio仕様特壁B.FlatStyle = FlatStyle.Standard
        Radio仕様特壁C.FlatStyle = FlatStyle.Standard
        Radio仕様特壁D.FlatStyle = FlatStyle.Standard
        Radio仕様特壁E.FlatStyle = FlatStyle.Standard
        Radio仕様特壁F.FlatStyle = FlatStyle.Standard
        Radio仕様特壁G.FlatStyle = FlatStyle.Standard
        Radio仕様特壁H.FlatStyle = FlatStyle.Standard
        Radio仕様特壁I.FlatStyle = FlatStyle.Standard
        Radio仕様特壁J.FlatStyle = FlatStyle.Standard
        Radio仕様特壁K.FlatStyle = FlatStyle.Standard
        Radio仕様特壁L.FlatStyle = FlatStyle.Standard
        Radio仕様特壁M.FlatStyle = FlatStyle.Standard
        Radio仕様特壁N.FlatStyle = FlatStyle.Standard
        Radio仕様特壁O.FlatStyle = FlatStyle.Standard
        Radio仕様特壁P.FlatStyle = FlatStyle.Standard
        Radio仕様特壁Q.FlatStyle = FlatStyle.Standard
        Radio仕様特壁R.FlatStyle = FlatStyle.Standard
        Radio仕様特壁S.FlatStyle = FlatStyle.Standard
        Radio仕様特壁T.FlatStyle = FlatStyle.Standard

        ' Shown last, after every target button is set, so the panel never appears with stale
        ' choices.
        Panel壁仕様複写.Visible = True

    End Sub

    ''' <summary>
    ''' The default button is No, so pressing Enter does not save.
    ''' </summary>
    Private Sub Button壁仕メモ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button壁仕メモ.Click
        If MessageBox.Show(ml.壁仕メモ保存確認一, ml.画面中央メッセージ, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            ' Bounds of 1 give a two-slot array. Only slot 1 is filled, so slot 0 stays Nothing
            ' and FilePut writes both slots.
            Dim tnomemo(1) As Object
            KabeMemoFileNo = FreeFile()
            ' Dir returns "" when no file matches. A file opened in Binary mode is not truncated,
            ' so the old file is deleted first. Otherwise bytes from a longer earlier memo would
            ' remain after the new data.
            If Dir(KihonFolder & ml.壁仕メモ保存名) <> "" Then
                System.IO.File.Delete(KihonFolder & ml.壁仕メモ保存名)
            End If
            tnomemo(1) = Text壁仕メモ.Text
            ' Both paths join KihonFolder and the file name directly, so KihonFolder must already
            ' end with a separator.
            FileOpen(KabeMemoFileNo, KihonFolder & ml.壁仕メモ保存名, OpenMode.Binary, OpenAccess.Write)
            FilePut(KabeMemoFileNo, tnomemo)
            ' The file is closed before the success message, so the data is written even if the
            ' dialog is left open.
            FileClose(KabeMemoFileNo)
            MessageBox.Show(ml.壁仕メモ保存確認二, ml.格納, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If


    End Sub

    ''' <summary>
    ''' Scans rows 0 to 19 and only columns 0 to 2 of KabeYoso for either of two disallowed strings.
    ''' It shows at most one warning and returns nothing to the caller.
    ''' </summary>
    Private Sub 壁仕様禁止文字確認()
        Dim i As Integer
        Dim j As Integer
        For i = 0 To 19
            For j = 0 To 2
                ' InStr gives a 1-based position or 0 when absent: finding "b" in "ab" gives 2,
                ' which counts as a hit. OrElse skips the second search once the first has
                ' matched.
                If InStr(CStr(KabeYoso(i, j)), ml.禁止文字一) > 0 OrElse InStr(CStr(KabeYoso(i, j)), ml.禁止文字二) > 0 Then
                    MessageBox.Show(ml.禁止文字警告, ml.警告, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    ' Exit Sub ends both loops at the first bad cell, so later cells are not
                    ' checked.
                    Exit Sub
                End If
            Next
        Next
    End Sub

End Class
