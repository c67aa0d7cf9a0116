' Keeps a most-recent-first list of up to twenty folder names in mh.KOJIFOLDA, with
' mh.KOJIFOLDACount giving how many slots are in use, and mirrors it in a file at mh.KihonFolder
' plus ml.nos() and in twenty fixed menu items. LoadYomikomiRirekiFile fills the array from that
' file, PushRirekiNameToTop moves mh.RirekiName into slot 0, SaveYomikomiRirekiFile writes the
' array back, and BuildYomikomiRirekiMenu shows one item per used slot. The clear handler empties
' the file, the array and the menu together. Other changes to the array reach the menu only when
' BuildYomikomiRirekiMenu runs.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    '履歴編集

    'メニュー作成
    Private Sub BuildYomikomiRirekiMenu()
        読込履歴ToolStripMenuItem.Enabled = False
        読込履歴01ToolStripMenuItem.Visible = False
        読込履歴02ToolStripMenuItem.Visible = False
        読込履歴03ToolStripMenuItem.Visible = False
        読込履歴04ToolStripMenuItem.Visible = False
        読込履歴05ToolStripMenuItem.Visible = False
        読込履歴06ToolStripMenuItem.Visible = False
        読込履歴07ToolStripMenuItem.Visible = False
        読込履歴08ToolStripMenuItem.Visible = False
        読込履歴09ToolStripMenuItem.Visible = False
        読込履歴10ToolStripMenuItem.Visible = False
        読込履歴11ToolStripMenuItem.Visible = False
        読込履歴12ToolStripMenuItem.Visible = False
        読込履歴13ToolStripMenuItem.Visible = False
        読込履歴14ToolStripMenuItem.Visible = False
        読込履歴15ToolStripMenuItem.Visible = False
        読込履歴16ToolStripMenuItem.Visible = False
        読込履歴17ToolStripMenuItem.Visible = False
        読込履歴18ToolStripMenuItem.Visible = False
        読込履歴19ToolStripMenuItem.Visible = False
        読込履歴20ToolStripMenuItem.Visible = False
        読込履歴クリアToolStripMenuItem.Visible = False

        ' With an empty list every item stays hidden and the parent menu stays disabled, so the
        ' history menu cannot be opened.
        If mh.KOJIFOLDACount <= 0 Then Exit Sub

        ' Slot i goes to item i+1, so KOJIFOLDA(0) goes to item 01 and KOJIFOLDA(19) to item 20.
        ' With a count above 20, indices past 19 match no branch and are skipped without touching
        ' the array. Trim changes only the shown text; the array keeps the raw entry.
        For i As Integer = 0 To mh.KOJIFOLDACount - 1
            If i = 0 Then
                読込履歴01ToolStripMenuItem.Visible = True
                読込履歴01ToolStripMenuItem.Text = Trim(mh.KOJIFOLDA(0))
            ElseIf i = 1 Then
                読込履歴02ToolStripMenuItem.Visible = True
                読込履歴02ToolStripMenuItem.Text = Trim(mh.KOJIFOLDA(1))
            ElseIf i = 2 Then
                読込履歴03ToolStripMenuItem.Visible = True
                読込履歴03ToolStripMenuItem.Text = Trim(mh.KOJIFOLDA(2))
            ElseIf i = 3 Then
                読込履歴04ToolStripMenuItem.Visible = True
                読込履歴04ToolStripMenuItem.Text = Trim(mh.KOJIFOLDA(3))
            ElseIf i = 4 Then
                読込履歴05ToolStripMenuItem.Visible = True
                読込履歴05ToolStripMenuItem.Text = Trim(mh.KOJIFOLDA(4))
            ElseIf i = 5 Then
                読込履歴06ToolStripMenuItem.Visible = True
                読込履歴06ToolStripMenuItem.Text = Trim(mh.KOJIFOLDA(5))
            ElseIf i = 6 Then
                読込履歴07ToolStripMenuItem.Visible = True
                読込履歴07ToolStripMenuItem.Text = Trim(mh.KOJIFOLDA(6))
            ElseIf i = 7 Then
                読込履歴08ToolStripMenuItem.Visible = True
                読込履歴08ToolStripMenuItem.Text = Trim(mh.KOJIFOLDA(7))
            ElseIf i = 8 Then
                読込履歴09ToolStripMenuItem.Visible = True
                読込履歴09ToolStripMenuItem.Text = Trim(mh.KOJIFOLDA(8))
            ElseIf i = 9 Then
                読込履歴10ToolStripMenuItem.Visible = True
                読込履歴10ToolStripMenuItem.Text = Trim(mh.KOJIFOLDA(9))
            ElseIf i = 10 Then
                読込履歴11ToolStripMenuItem.Visible = True
                読込履歴11ToolStripMenuItem.Text = Trim(mh.KOJIFOLDA(10))
            ElseIf i = 11 Then
                読込履歴12ToolStripMenuItem.Visible = True
                読込履歴12ToolStripMenuItem.Text = Trim(mh.KOJIFOLDA(11))
            ElseIf i = 12 Then
                読込履歴13ToolStripMenuItem.Visible = True
                読込履歴13ToolStripMenuItem.Text = Trim(mh.KOJIFOLDA(12))
            ElseIf i = 13 Then
                読込履歴14ToolStripMenuItem.Visible = True
                読込履歴14ToolStripMenuItem.Text = Trim(mh.KOJIFOLDA(13))
            ElseIf i = 14 Then
                読込履歴15ToolStripMenuItem.Visible = True
                読込履歴15ToolStripMenuItem.Text = Trim(mh.KOJIFOLDA(14))
            ElseIf i = 15 Then
                読込履歴16ToolStripMenuItem.Visible = True
                読込履歴16ToolStripMenuItem.Text = Trim(mh.KOJIFOLDA(15))
            ElseIf i = 16 Then
                読込履歴17ToolStripMenuItem.Visible = True
                読込履歴17ToolStripMenuItem.Text = Trim(mh.KOJIFOLDA(16))
            ElseIf i = 17 Then
                読込履歴18ToolStripMenuItem.Visible = True
                読込履歴18ToolStripMenuItem.Text = Trim(mh.KOJIFOLDA(17))
            ElseIf i = 18 Then
                読込履歴19ToolStripMenuItem.Visible = True
                読込履歴19ToolStripMenuItem.Text = Trim(mh.KOJIFOLDA(18))
            ElseIf i = 19 Then
                読込履歴20ToolStripMenuItem.Visible = True
                読込履歴20ToolStripMenuItem.Text = Trim(mh.KOJIFOLDA(19))
            End If
        Next

        読込履歴クリアToolStripMenuItem.Visible = True
        読込履歴ToolStripMenuItem.Enabled = True
    End Sub

    '読込履歴の全クリア
    Private Sub 読込履歴クリアToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 読込履歴クリアToolStripMenuItem.Click

        ' Answering No leaves the file, the array and the menu untouched.
        If MessageBox.Show(ml.npv, ml.kfm(), MessageBoxButtons.YesNo, _
                              MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Dir returns an empty string when no file exists at that path, so deletion is tried only
        ' for an existing file. Both branches remove the same file.
        Dim a1 As String = Dir(mh.KihonFolder & ml.nos(), FileAttribute.Normal)
        If a1 <> "" Then
            If mh.FozonHenkoChk2 = True Then
                System.IO.File.Delete(mh.KihonFolder & ml.nos())
            Else
                Kill(mh.KihonFolder & ml.nos())
            End If
        End If

        ' All twenty slots are blanked, not just the used ones, so old names cannot come back if
        ' the count is raised later.
        For i As Integer = 0 To 19
            mh.KOJIFOLDA(i) = ""
        Next
        ' Together with hiding every item below, this leaves the menu in the same state
        ' BuildYomikomiRirekiMenu produces for a count of zero.
        mh.KOJIFOLDACount = 0

        読込履歴ToolStripMenuItem.Enabled = False
        読込履歴01ToolStripMenuItem.Visible = False
        読込履歴02ToolStripMenuItem.Visible = False
        読込履歴03ToolStripMenuItem.Visible = False
        読込履歴04ToolStripMenuItem.Visible = False
        読込履歴05ToolStripMenuItem.Visible = False
        読込履歴06ToolStripMenuItem.Visible = False
        読込履歴07ToolStripMenuItem.Visible = False
        読込履歴08ToolStripMenuItem.Visible = False
        読込履歴09ToolStripMenuItem.Visible = False
        読込履歴10ToolStripMenuItem.Visible = False
        読込履歴11ToolStripMenuItem.Visible = False
        読込履歴12ToolStripMenuItem.Visible = False
        読込履歴13ToolStripMenuItem.Visible = False
        読込履歴14ToolStripMenuItem.Visible = False
        読込履歴15ToolStripMenuItem.Visible = False
        読込履歴16ToolStripMenuItem.Visible = False
        読込履歴17ToolStripMenuItem.Visible = False
        読込履歴18ToolStripMenuItem.Visible = False
        読込履歴19ToolStripMenuItem.Visible = False
        読込履歴20ToolStripMenuItem.Visible = False
        読込履歴クリアToolStripMenuItem.Visible = False

    End Sub

    '新規フォルダが追加された時（歴名と一致する場合を除いて）
    Private Sub PushRirekiNameToTop()

        Dim i, j As Integer

        Dim wTP As String = ""
        ' This is a scratch copy whose slot 0 is left empty. The remaining names go into slots 1
        ' to 19, and the new name is placed at 0 afterwards.
        Dim wkr1(19) As String

        For i = 0 To 19
            wkr1(i) = ""
        Next

        j = 1

        For i = 0 To mh.KOJIFOLDACount - 1
            ' The entry equal to mh.RirekiName is dropped so the name appears only once, and blank
            ' entries are dropped too. For example, list A,B,C with RirekiName B gives wkr1(1)=A,
            ' wkr1(2)=C and j=3, so the final list is B,A,C with count 3.
            If mh.KOJIFOLDA(i) = mh.RirekiName Or mh.KOJIFOLDA(i) = "" Then
                Continue For
            End If
            wkr1(j) = mh.KOJIFOLDA(i)
            j += 1
            ' Stopping at 20 keeps at most nineteen older names, so the oldest one falls off when
            ' a full list gets a new name.
            If j = 20 Then
                Exit For
            End If
        Next

        For i = 0 To 19
            mh.KOJIFOLDA(i) = ""
        Next

        ' j started at 1, so it already counts the new top slot. The count is therefore at least
        ' 1, even when no older names remain.
        mh.KOJIFOLDACount = j

        For i = 1 To mh.KOJIFOLDACount - 1
            mh.KOJIFOLDA(i) = wkr1(i)
        Next

        ' This is written last because the loop above fills only from index 1 upward.
        mh.KOJIFOLDA(0) = mh.RirekiName

    End Sub


    '読込履歴ファイルを読込む
    Private Sub LoadYomikomiRirekiFile()

        Dim i, j As Integer

        Dim ファイル名 As String = ""
        Dim wTP As String = ""

        Dim i1 As Integer = 0
        Dim i2 As Integer = 0

        ' Any failure while reading jumps to ERR_, which throws away both the array contents and
        ' the file.
        On Error GoTo ERR_

        ' Clearing first means a missing file gives an empty list with count 0.
        For i = 0 To 19
            mh.KOJIFOLDA(i) = ""
        Next
        mh.KOJIFOLDACount = 0

        ファイル名 = mh.KihonFolder & ml.nos()

        wTP = Dir(ファイル名, FileAttribute.Normal)


        j = 0
        If wTP <> "" Then
            iqa = FreeFile()
            FileOpen(iqa, ファイル名, OpenMode.Input)
            ' Each line fills one slot, in order, and reading stops after twenty lines, so any
            ' extra lines are ignored. Blank lines are kept as blank entries;
            ' BuildYomikomiRirekiMenu shows them, and PushRirekiNameToTop later drops them.
            Do While EOF(iqa) = False
                mh.KOJIFOLDA(j) = LineInput(iqa)
                j += 1
                If j = 20 Then
                    Exit Do
                End If
            Loop
            FileClose(iqa)
            ' The count equals the number of lines read, at most 20.
            mh.KOJIFOLDACount = j
        Else
            読込履歴ToolStripMenuItem.Enabled = False
        End If

        Exit Sub

ERR_:
        FileClose(iqa)
        MessageBox.Show(ml.npu, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

        ' Deleting the file means the next load starts from an empty list instead of hitting the
        ' same failure again.
        System.IO.File.Delete(ファイル名)

        For i1 = 0 To 19
            mh.KOJIFOLDA(i1) = ""
        Next
        mh.KOJIFOLDACount = 0

        読込履歴ToolStripMenuItem.Enabled = False
        Exit Sub

    End Sub


    ''' <summary>
    ''' Rewrites the file with the first KOJIFOLDACount entries, one per line from index 0. LoadYomikomiRirekiFile
    ''' reads them back in the same order.
    ''' </summary>
    Private Sub SaveYomikomiRirekiFile()

        Dim a1 As String = ""
        Dim a2 As String = ""

        Dim i1 As Integer = 0
        Dim return_value As Integer = 0

        ' On any failure the partly written file is removed, so LoadYomikomiRirekiFile never reads a half-written
        ' list.
        On Error GoTo ERR_

        ' This is the same path that LoadYomikomiRirekiFile reads and the clear handler deletes.
        a2 = mh.KihonFolder & ml.nos()

        a1 = Dir(a2, FileAttribute.Normal)

        ' Any existing file is removed before the path is opened for output.
        If a1 <> "" Then
            If mh.FozonHenkoChk2 = True Then
                System.IO.File.Delete(a2)
            Else
                Kill(a2)
            End If
        End If

        iqa = FreeFile()
        FileOpen(iqa, a2, OpenMode.Output)

        ' A count of zero writes an empty file, which LoadYomikomiRirekiFile reads back as count
        ' 0.
        For i1 = 0 To mh.KOJIFOLDACount - 1
            PrintLine(iqa, mh.KOJIFOLDA(i1))
        Next
        FileClose(iqa)
        Exit Sub

ERR_:
        FileClose(iqa)
        MessageBox.Show(ml.npu, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        ' Dir is checked again because the failure may have come before the file was created.
        a1 = Dir(a2, FileAttribute.Normal)
        If a1 <> "" Then
            If mh.FozonHenkoChk2 = True Then
                System.IO.File.Delete(a2)
            Else
                Kill(a2)
            End If
        End If
    End Sub

End Class
