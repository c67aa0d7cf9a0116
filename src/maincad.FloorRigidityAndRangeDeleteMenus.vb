' Menu handlers on the main form that delete rows from the shared mh.CadData table, clear the
' boundary rectangle held in mh.KyokaiData, and open the batch attribute editor or the room-name
' panel. A deletion handler zeroes matching rows, either whole or only in some columns. It then
' sets mh.HozonCHK, calls CompactDrawingTables() and then GamenSaihyoji(), and disables both undo
' controls. One handler can serve several menu items because the branch comes from a value read
' late-bound from the sender. The two editor handlers disable the menus, panels and toolbar before
' showing their editor.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.CompilerServices

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by two menu items; the branch depends on the sender's property value, and a value
    ''' that matches no Case deletes nothing but still disables undo at the end.
    ''' </summary>
    Private Sub 床剛性全削除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 床剛性全削除ToolStripMenuItem.Click, 火打全削除ToolStripMenuItem.Click
        Dim i, j As Integer

        ' The property name comes from ml.kff() and is read through late binding; with Option
        ' Strict Off, the result is compared with the integer Case values.
        Select Case CallByName(sender, ml.kff(), CallType.Get)
            Case 1
                ' Button2 is the default, so pressing Enter answers No and cancels.
                If MessageBox.Show(ml.µΥ(), ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    Exit Sub
                End If
                ' An empty table stops here; otherwise rows 0 through mh.LineCount inclusive are
                ' scanned.
                If mh.LineCount = 0 Then
                    Exit Sub
                End If
                For i = 0 To mh.LineCount
                    ' Only rows whose column 8 equals mh.Kaisu are touched, so rows with any other
                    ' column-8 value survive.
                    If mh.CadData(i, 0) = 13 And mh.CadData(i, 8) = mh.Kaisu Then
                        For j = 0 To 15
                            mh.CadData(i, j) = 0
                        Next
                    End If
                    ' Type-14 rows are not removed: columns 0–10 (type, coordinates, column 8)
                    ' stay, and only 11–15 are zeroed, so the row still counts as type 14
                    ' afterwards.
                    If mh.CadData(i, 0) = 14 And mh.CadData(i, 8) = mh.Kaisu Then
                        For j = 11 To 15
                            mh.CadData(i, j) = 0
                        Next
                    End If
                Next
                ' HozonCHK marks unsaved changes; the range-delete handler asks for confirmation
                ' when it is True.
                mh.HozonCHK = True
                ' Compaction runs before the redraw so the screen shows the table after the zeroed
                ' rows are handled.
                CompactDrawingTables()
                GamenSaihyoji()

            Case 2
                If MessageBox.Show(ml.µΦ(), ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    Exit Sub
                End If
                If mh.LineCount = 0 Then
                    Exit Sub
                End If
                For i = 0 To mh.LineCount
                    ' Case 2 zeroes whole type-12 rows with column 8 equal to mh.Kaisu.
                    If mh.CadData(i, 0) = 12 And mh.CadData(i, 8) = mh.Kaisu Then
                        For j = 0 To 15
                            mh.CadData(i, j) = 0
                        Next
                    End If
                Next
                mh.HozonCHK = True
                CompactDrawingTables()
                GamenSaihyoji()

            Case 3
                If MessageBox.Show(ml.µΧ(), ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    Exit Sub
                End If
                If mh.LineCount = 0 Then
                    Exit Sub
                End If
                For i = 0 To mh.LineCount
                    ' Unlike Case 1, this zeroes whole type-14 rows, but only those whose column 6
                    ' also matches mh.YukaKukakuHoko.
                    If mh.CadData(i, 0) = 14 And mh.CadData(i, 8) = mh.Kaisu And mh.CadData(i, 6) = mh.YukaKukakuHoko Then
                        For j = 0 To 15
                            mh.CadData(i, j) = 0
                        Next
                    End If
                Next
                mh.HozonCHK = True
                CompactDrawingTables()
                GamenSaihyoji()
        End Select

        戻るToolStripMenuItem.Enabled = False
        ' Reached unless a prompt was declined or the table was empty; undo is turned off after
        ' the in-place deletion.
        ToolStrip戻る.Enabled = False
    End Sub

    ''' <summary>
    ''' Sets mh.ZokuseiHensyuChk to 1 and locks the main window before opening zokuseihensyu;
    ''' nothing in this handler re-enables the controls.
    ''' </summary>
    Private Sub 火打一括変換ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 火打一括変換ToolStripMenuItem.Click
        mh.ZokuseiHensyuChk = 1
        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        編集ToolStripMenuItem.Enabled = False
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        Me.印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        ' Lets pending messages, such as repaints of the just-disabled menus, run before the
        ' panels and toolbar are locked.
        Application.DoEvents()
        Panel入力状態.Enabled = False
        GroupBox1.Enabled = False
        Me.GroupBox2.Enabled = False
        Panelグリッド分割.Enabled = False
        Me.ToolStrip1.Enabled = False
        main_bord.Enabled = False
        ' Show is non-modal, so this handler returns at once while the editor stays open.
        My.Forms.zokuseihensyu.Show()
    End Sub

    ''' <summary>
    ''' Deletes rows that lie outside a display range. When KyokaiData(1,0) is 1000, the range is
    ''' the bounding box of the four boundary rows; otherwise each coordinate, passed through a Math
    ''' method, is compared with mh.HyojiZahyo.
    ''' </summary>
    Private Sub 表示座標範囲外削除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 表示座標範囲外削除ToolStripMenuItem.Click
        Dim i, j, YosoSakujoCount As Integer
        Dim SakujoCount As Integer = 0
        Dim Kaku3Mae As Integer = 0
        Dim Kaku4Mae As Integer = 0
        Dim XMax As Single = 0
        Dim XMin As Single = 0
        Dim YMax As Single = 0
        Dim YMin As Single = 0

        ' Snapshots taken before any change so the messages at the end can report how far each
        ' count dropped.
        Kaku4Mae = mh.Kaku4Count
        Kaku3Mae = mh.Kaku3Count

        If mh.LineCount = 0 Then
            Exit Sub
        End If

        ' With unsaved changes, any answer other than Yes (Button1 is the default) cancels the
        ' whole operation.
        If mh.HozonCHK = True Then
            If MessageBox.Show(ml.µΙ(), ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.Yes Then
                Exit Sub
            End If
        End If

        Select Case CallByName(sender, ml.kff(), CallType.Get)
            Case 1
                ' If the range line is hidden, it is shown and redrawn so the user sees the range
                ' before confirming; declining leaves it checked.
                If 表示座標範囲線表示ToolStripMenuItem.Checked = False Then
                    表示座標範囲線表示ToolStripMenuItem.Checked = True
                    GamenSaihyoji()
                    If MessageBox.Show(ml.µΚ(), ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.Yes Then
                        Exit Sub
                    End If
                End If

                If MessageBox.Show(ml.µΛ(), ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    Exit Sub
                End If

                ' The value 1000 in KyokaiData(1,0) marks a defined boundary and selects the
                ' bounding-box mode.
                If mh.KyokaiData(1, 0) = 1000 Then
                    ' Row 1 seeds the box with its first point (columns 1,2) and widens it with
                    ' its second (3,4); rows 2–4 widen it with both points. With row x values
                    ' 0→5000, 5000→5000, 5000→0 and 0→0, the box gets XMin 0 and XMax 5000.
                    For i = 1 To 4
                        If i = 1 Then
                            XMax = CSng(Val(mh.KyokaiData(1, 1)))
                            XMin = CSng(Val(mh.KyokaiData(1, 1)))
                            YMax = CSng(Val(mh.KyokaiData(1, 2)))
                            YMin = CSng(Val(mh.KyokaiData(1, 2)))
                            If XMax < Val(mh.KyokaiData(1, 3)) Then
                                XMax = CSng(Val(mh.KyokaiData(1, 3)))
                            End If
                            If XMin > Val(mh.KyokaiData(1, 3)) Then
                                XMin = CSng(Val(mh.KyokaiData(1, 3)))
                            End If
                            If YMax < Val(mh.KyokaiData(1, 4)) Then
                                YMax = CSng(Val(mh.KyokaiData(1, 4)))
                            End If
                            If YMin > Val(mh.KyokaiData(1, 4)) Then
                                YMin = CSng(Val(mh.KyokaiData(1, 4)))
                            End If
                        Else
                            If XMax < Val(mh.KyokaiData(i, 1)) Then
                                XMax = CSng(Val(mh.KyokaiData(i, 1)))
                            End If
                            If XMin > Val(mh.KyokaiData(i, 1)) Then
                                XMin = CSng(Val(mh.KyokaiData(i, 1)))
                            End If
                            If XMax < Val(mh.KyokaiData(i, 3)) Then
                                XMax = CSng(Val(mh.KyokaiData(i, 3)))
                            End If
                            If XMin > Val(mh.KyokaiData(i, 3)) Then
                                XMin = CSng(Val(mh.KyokaiData(i, 3)))
                            End If
                            If YMax < Val(mh.KyokaiData(i, 2)) Then
                                YMax = CSng(Val(mh.KyokaiData(i, 2)))
                            End If
                            If YMin > Val(mh.KyokaiData(i, 2)) Then
                                YMin = CSng(Val(mh.KyokaiData(i, 2)))
                            End If
                            If YMax < Val(mh.KyokaiData(i, 4)) Then
                                YMax = CSng(Val(mh.KyokaiData(i, 4)))
                            End If
                            If YMin > Val(mh.KyokaiData(i, 4)) Then
                                YMin = CSng(Val(mh.KyokaiData(i, 4)))
                            End If
                        End If
                    Next

                    SakujoCount = 0
                    YosoSakujoCount = 0
                    ' The empty ElseIf branches fall through to deletion when any endpoint is
                    ' outside the box, and Continue For keeps rows fully inside. Values equal to a
                    ' limit count as inside: with XMax 5000, x=5000 stays and x=5200 deletes.
                    For i = 0 To mh.LineCount
                        If Val(mh.CadData(i, 1)) > XMax Or Val(mh.CadData(i, 1)) < XMin Then
                        ElseIf Val(mh.CadData(i, 3)) > XMax Or Val(mh.CadData(i, 3)) < XMin Then
                        ElseIf Val(mh.CadData(i, 2)) > YMax Or Val(mh.CadData(i, 2)) < YMin Then
                        ElseIf Val(mh.CadData(i, 4)) > YMax Or Val(mh.CadData(i, 4)) < YMin Then
                        Else
                            Continue For
                        End If

                        ' SakujoCount counts every deleted row; YosoSakujoCount skips rows of
                        ' types 2, 10, 21, 5 and 51.
                        SakujoCount = SakujoCount + 1
                        If mh.CadData(i, 0) = 2 Or mh.CadData(i, 0) = 10 Or mh.CadData(i, 0) = 21 Or mh.CadData(i, 0) = 5 Or mh.CadData(i, 0) = 51 Then
                        Else
                            YosoSakujoCount = YosoSakujoCount + 1
                        End If
                        For j = 0 To 15
                            mh.CadData(i, j) = 0
                        Next
                    Next
                Else
                    SakujoCount = 0
                    YosoSakujoCount = 0
                    For i = 0 To mh.LineCount
                        ' The Math method named by ml.Ґ() is called late-bound on each of the four
                        ' coordinates; a row is deleted if any result exceeds mh.HyojiZahyo.
                        If NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.CadData(i, 1)}, Nothing, Nothing, Nothing) > mh.HyojiZahyo _
                            Or NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.CadData(i, 2)}, Nothing, Nothing, Nothing) > mh.HyojiZahyo _
                            Or NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.CadData(i, 3)}, Nothing, Nothing, Nothing) > mh.HyojiZahyo _
                            Or NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.CadData(i, 4)}, Nothing, Nothing, Nothing) > mh.HyojiZahyo Then

                            SakujoCount = SakujoCount + 1
                            If mh.CadData(i, 0) = 2 Or mh.CadData(i, 0) = 10 Or mh.CadData(i, 0) = 21 Or mh.CadData(i, 0) = 5 Or mh.CadData(i, 0) = 51 Then
                            Else
                                YosoSakujoCount = YosoSakujoCount + 1
                            End If
                            For j = 0 To 15
                                mh.CadData(i, j) = 0
                            Next
                        End If
                    Next
                End If

                ' Same order as the other deletions: mark unsaved, compact, then redraw.
                mh.HozonCHK = True
                CompactDrawingTables()
                GamenSaihyoji()

                ' One message if nothing was deleted. Otherwise it reports the counted rows (or
                ' that none were counted), then the change in Kaku4Count and Kaku3Count.
                If SakujoCount = 0 Then
                    MessageBox.Show(ml.µΜ(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Else
                    If YosoSakujoCount = 0 Then
                        MessageBox.Show(ml.µΞ(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Else
                        MessageBox.Show(ml.µΟ() & YosoSakujoCount & ml.orj(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    End If
                    ' The counts are read again after CompactDrawingTables() and GamenSaihyoji(). Any drop from the
                    ' earlier values is reported as removed.
                    If Kaku4Mae = mh.Kaku4Count Then
                        MessageBox.Show(ml.µΠ(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Else
                        MessageBox.Show(ml.µΡ() & (Kaku4Mae - mh.Kaku4Count) & ml.orj(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    End If
                    If Kaku3Mae = mh.Kaku3Count Then
                        MessageBox.Show(ml.µΣ(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Else
                        MessageBox.Show(ml.µΤ() & (Kaku3Mae - mh.Kaku3Count) & ml.orj(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    End If
                End If

            Case 2

        End Select

        戻るToolStripMenuItem.Enabled = False
        ' A sender value of 2 runs no deletion but still reaches these lines.
        ToolStrip戻る.Enabled = False
    End Sub

    ''' <summary>
    ''' Clears the boundary rectangle; it only proceeds when the 1000 marker is present.
    ''' </summary>
    Private Sub 表示座標範囲線削除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 表示座標範囲線削除ToolStripMenuItem.Click
        If mh.KyokaiData(1, 0) <> 1000 Then
            MessageBox.Show(ml.µΗ(), ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The line is made visible first so the user sees what will be cleared before confirming.
        If 表示座標範囲線表示ToolStripMenuItem.Checked = False Then
            表示座標範囲線表示ToolStripMenuItem.Checked = True
            GamenSaihyoji()
        End If

        If MessageBox.Show(ml.µΘ(), ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            ' Zeroing rows 0–4, columns 0–4 also clears the 1000 marker, so range deletion then
            ' falls back to the mh.HyojiZahyo comparison.
            For i As Integer = 0 To 4
                For j As Integer = 0 To 4
                    mh.KyokaiData(i, j) = 0
                Next
            Next
            表示座標範囲線表示ToolStripMenuItem.Checked = True
            表示座標範囲線表示ToolStripMenuItem.Enabled = True
            表示座標範囲線削除ToolStripMenuItem.Enabled = False
            ' Redrawn after the menus are updated so the cleared boundary disappears from the
            ' screen.
            mh.HozonCHK = True
            GamenSaihyoji()
        End If
    End Sub

    ''' <summary>
    ''' Opens the room-name edit panel. It checks that the file under mh.KihonFolder exists, loads
    ''' and trims the text, and appends text depending on which of two marker strings are missing.
    ''' Any runtime error jumps to L0.
    ''' </summary>
    Private Sub 室名リストの修正ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 室名リストの修正ToolStripMenuItem.Click
        Dim Flag1, Flag2 As Integer

        Flag1 = 0
        Flag2 = 0

        On Error GoTo L0

        Text部屋名編集.Text = ""

        ' Dir returns an empty string when no matching file exists, so the panel is never opened
        ' without the file.
        If Dir(mh.KihonFolder & ml.ұ(), FileAttribute.Normal) = "" Then
            MessageBox.Show(ml.µΒ(), ml.Ө(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        SitumeisyouHyouzi_henlyu()

        ' This drops the last two characters of the text loaded by SitumeisyouHyouzi_henlyu(). If the text is shorter
        ' than two characters, Strings.Left gets a negative length and throws, which leads to L0.
        Text部屋名編集.Text = Strings.Left(Text部屋名編集.Text, Len(Text部屋名編集.Text) - 2)

        ' InStr returns 0 when the string is absent, so each flag means its marker is missing.
        If InStr(Text部屋名編集.Text, ml.ө()) = 0 Then
            Flag1 = 1
        End If
        If InStr(Text部屋名編集.Text, ml.lnp()) = 0 Then
            Flag2 = 1
        End If

        ' Both missing appends µΓ; only one missing appends the matching single text; both present
        ' appends nothing.
        If Flag1 = 1 And Flag2 = 1 Then
            Text部屋名編集.Text = Text部屋名編集.Text & ml.µΓ()
        ElseIf Flag1 = 1 Then
            Text部屋名編集.Text = Text部屋名編集.Text & ml.µΔ()
        ElseIf Flag2 = 1 Then
            Text部屋名編集.Text = Text部屋名編集.Text & ml.µΕ()
        End If

        Panel部屋名編集.Top = 70
        ' Centers horizontally: with Me.Width 1200 and panel width 600, Left = (1200−600)/2−3 =
        ' 297.
        Panel部屋名編集.Left = CInt(Int((Me.Width - Panel部屋名編集.Width) / 2 - 3))

        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        編集ToolStripMenuItem.Enabled = False
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        Me.印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        ' Pending messages are processed between disabling the menus and locking the panels, as in
        ' the attribute editor handler.
        Application.DoEvents()
        Panel入力状態.Enabled = False
        GroupBox1.Enabled = False
        Me.GroupBox2.Enabled = False
        Button接合金物一覧.Enabled = False
        Me.ToolStrip1.Enabled = False
        main_bord.Enabled = False

        ' The panel is shown only after everything behind it is locked.
        Panel部屋名編集.Visible = True
        Label99.Text = ml.µΖ()
        Exit Sub
' Any error after On Error, including a text shorter than two characters, ends here with an error
' message.
L0:
        MessageBox.Show(ml.ә(), ml.Ө(), MessageBoxButtons.OK, MessageBoxIcon.Hand)
    End Sub

End Class
