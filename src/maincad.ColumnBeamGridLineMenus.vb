' Handles "delete all" commands and grid-line commands on the main CAD form by editing the rows of
' MH.CadData and MH.SinData in place. Each delete handler asks for confirmation, zeroes the
' matching rows, sets MH.HozonCHK, redraws through GamenSaihyoji, and then disables both undo
' controls. Drawing-row deletes call CompactDrawingTables after zeroing. Grid-line deletes repack
' MH.SinData themselves and renumber its column 9. The wall-line command clears earlier marks on
' request, then calls MarkTorisinWithKabe before MH.TairyokukabeSantei, so the calculation reads
' the fresh marks in column 8.
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves four menu items, and each item's Tag (1 to 4) picks the CadData type code
    ''' to remove: 6, 8, 9 or 400.
    ''' </summary>
    Private Sub 単柱全削除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 単柱全削除ToolStripMenuItem.Click, 通し柱全削除ToolStripMenuItem.Click, 出隅柱全削除ToolStripMenuItem.Click, 入力接合金物削除ToolStripMenuItem.Click
        Dim i As Integer
        Dim j As Integer
        ' The Tag is read late-bound from sender. A Tag outside 1 to 4 changes no data, but the
        ' undo controls below are still disabled.
        Select Case DirectCast(sender, Object).Tag
            Case 1
                ' Button2 makes No the default answer. Answering No returns at once, so the undo
                ' controls also stay as they were.
                If MessageBox.Show(ML.µζ, ML.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                ' With no drawing rows there is nothing to clear, and the undo controls are left
                ' unchanged.
                If MH.LineCount = 0 Then Exit Sub
                For i = 0 To MH.LineCount
                    ' A row is cleared only when its type code is 6 and its column 8 equals
                    ' MH.Kaisu, so matching rows with another column 8 value are kept.
                    If MH.CadData(i, 0) = 6 And MH.CadData(i, 8) = MH.Kaisu Then
                        For j = 0 To 15
                            ' Zeroing columns 0 to 15 sets the type code to 0.
                            ' CompactDrawingTables is called right after the loop.
                            MH.CadData(i, j) = 0
                        Next
                    End If
                Next
                MH.HozonCHK = True
                ' The order is zero the rows, then compact, then redraw, so GamenSaihyoji runs
                ' after the table has been compacted.
                Call CompactDrawingTables()
                GamenSaihyoji()


            Case 2
                If MessageBox.Show(ML.µη, ML.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                If MH.LineCount = 0 Then Exit Sub
                For i = 0 To MH.LineCount
                    ' Unlike the other three cases, type 8 rows are removed whatever their column
                    ' 8 value.
                    If MH.CadData(i, 0) = 8 Then
                        For j = 0 To 15
                            MH.CadData(i, j) = 0
                        Next
                    End If
                Next
                MH.HozonCHK = True
                Call CompactDrawingTables()
                GamenSaihyoji()

            Case 3
                If MessageBox.Show(ML.µθ, ML.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                If MH.LineCount = 0 Then Exit Sub
                For i = 0 To MH.LineCount
                    ' Same pattern as case 1, with type code 9 filtered by MH.Kaisu.
                    If MH.CadData(i, 0) = 9 And MH.CadData(i, 8) = MH.Kaisu Then
                        For j = 0 To 15
                            MH.CadData(i, j) = 0
                        Next
                    End If
                Next
                MH.HozonCHK = True
                Call CompactDrawingTables()
                GamenSaihyoji()

            Case 4
                If MessageBox.Show(ML.µι, ML.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                If MH.LineCount = 0 Then Exit Sub
                For i = 0 To MH.LineCount
                    ' Type code 400 rows whose column 8 equals MH.Kaisu are removed.
                    If MH.CadData(i, 0) = 400 And MH.CadData(i, 8) = MH.Kaisu Then
                        For j = 0 To 15
                            MH.CadData(i, j) = 0
                        Next
                    End If
                Next
                MH.HozonCHK = True
                Call CompactDrawingTables()
                GamenSaihyoji()

        End Select
        戻るToolStripMenuItem.Enabled = False
        ToolStrip戻る.Enabled = False

    End Sub

    ''' <summary>
    ''' Removes every type 7 row whose column 8 equals MH.Kaisu. It uses the same confirm, zero,
    ''' compact and redraw sequence as the handler above.
    ''' </summary>
    Private Sub 梁全削除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 梁全削除ToolStripMenuItem.Click
        Dim i As Integer
        Dim j As Integer
        If MessageBox.Show(ML.µε, ML.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        If MH.LineCount = 0 Then Exit Sub
        For i = 0 To MH.LineCount
            If MH.CadData(i, 0) = 7 And MH.CadData(i, 8) = MH.Kaisu Then
                For j = 0 To 15
                    MH.CadData(i, j) = 0
                Next
            End If
        Next
        MH.HozonCHK = True
        Call CompactDrawingTables()
        GamenSaihyoji()
        戻るToolStripMenuItem.Enabled = False
        ToolStrip戻る.Enabled = False

    End Sub

    ''' <summary>
    ''' Tag 1 removes grid lines of type 2, Tag 2 removes type 1, and Tag 3 removes both. The
    ''' single-type cases repack the survivors and renumber them.
    ''' </summary>
    Private Sub Ｘ方向Ｙ軸通り芯全削除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ｘ方向Ｙ軸通り芯全削除ToolStripMenuItem.Click, Ｙ方向Ｘ軸通り芯全削除ToolStripMenuItem.Click, 両方向通り芯全削除ToolStripMenuItem.Click
        Dim i As Integer
        Dim j As Integer
        ' SD is a scratch copy used to repack MH.SinData. Its 30 columns match the row width
        ' copied here, and filling starts at row 1.
        Dim SD(1000, 29) As Object
        Dim SC As Integer
        Select Case DirectCast(sender, Object).Tag
            Case 1
                If MessageBox.Show(ML.µβ, ML.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                ' The check uses the count for the type being removed, so the command does nothing
                ' when none of that type exist.
                If MH.YSinCount = 0 Then Exit Sub
                MH.YSinCount = 0
                '-----------------Ｙ通り芯の削除
                For i = 1 To MH.SinCount
                    If MH.SinData(i, 0) = 2 Then
                        For j = 0 To 29
                            MH.SinData(i, j) = 0
                        Next
                    End If
                Next
                ' Surviving rows, those with a non-zero type in column 0, are copied into SD in
                ' order, and SC counts them.
                SC = 0
                For i = 1 To MH.SinCount
                    If MH.SinData(i, 0) <> 0 Then
                        SC += 1
                        For j = 0 To 29
                            SD(SC, j) = MH.SinData(i, j)
                        Next
                    End If
                Next
                ' The old rows are wiped before the copy back, so leftover rows past SC do not
                ' keep stale values.
                For i = 0 To 100
                    For j = 0 To 29
                        MH.SinData(i, j) = 0
                    Next
                Next
                ' On copy back, column 9 is renumbered per type. For example, if rows of types 1,
                ' 2, 1, 2 lose the type 2 rows, the two type 1 rows land in rows 1 and 2 with
                ' column 9 set to 1 and 2.
                If SC <> 0 Then
                    MH.XSinCount = 0
                    MH.YSinCount = 0
                    For i = 1 To SC
                        For j = 0 To 29
                            MH.SinData(i, j) = SD(i, j)
                        Next
                        If MH.SinData(i, 0) = 1 Then
                            MH.XSinCount += 1
                            MH.SinData(i, 9) = MH.XSinCount
                        ElseIf MH.SinData(i, 0) = 2 Then
                            MH.YSinCount += 1
                            MH.SinData(i, 9) = MH.YSinCount
                        End If
                    Next
                End If
                ' SinCount and DFSinCount are both set to the new packed count.
                MH.SinCount = SC
                MH.DFSinCount = MH.SinCount
                MH.HozonCHK = True
                GamenSaihyoji()


            Case 2
                If MessageBox.Show(ML.µγ, ML.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                ' This mirrors case 1 for type 1 lines and uses the X count for the early exit.
                If MH.XSinCount = 0 Then Exit Sub
                MH.XSinCount = 0
                '-----------------X通り芯の削除
                For i = 1 To MH.SinCount
                    If MH.SinData(i, 0) = 1 Then
                        For j = 0 To 29
                            MH.SinData(i, j) = 0
                        Next
                    End If
                Next
                SC = 0
                For i = 1 To MH.SinCount
                    If MH.SinData(i, 0) <> 0 Then
                        SC += 1
                        For j = 0 To 29
                            SD(SC, j) = MH.SinData(i, j)
                        Next
                    End If
                Next
                For i = 0 To 100
                    For j = 0 To 29
                        MH.SinData(i, j) = 0
                    Next
                Next
                If SC <> 0 Then
                    MH.XSinCount = 0
                    MH.YSinCount = 0
                    For i = 1 To SC
                        For j = 0 To 29
                            MH.SinData(i, j) = SD(i, j)
                        Next
                        If MH.SinData(i, 0) = 1 Then
                            MH.XSinCount += 1
                            MH.SinData(i, 9) = MH.XSinCount
                        ElseIf MH.SinData(i, 0) = 2 Then
                            MH.YSinCount += 1
                            MH.SinData(i, 9) = MH.YSinCount
                        End If
                    Next
                End If
                MH.SinCount = SC
                MH.DFSinCount = MH.SinCount
                MH.HozonCHK = True
                GamenSaihyoji()

            Case 3
                If MessageBox.Show(ML.µδ, ML.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                ' The command exits only when both counts are zero. Otherwise all counters are
                ' reset together.
                If MH.YSinCount = 0 And MH.XSinCount = 0 Then Exit Sub
                MH.YSinCount = 0
                MH.XSinCount = 0
                MH.SinCount = 0
                MH.DFSinCount = 0
                ' Rows 1 to 100 are wiped, with no repack because nothing survives.
                For i = 1 To 100
                    For j = 0 To 29
                        MH.SinData(i, j) = 0
                    Next
                Next
                MH.HozonCHK = True
                GamenSaihyoji()
        End Select
        戻るToolStripMenuItem.Enabled = False
        ToolStrip戻る.Enabled = False

    End Sub

    ''' <summary>
    ''' Opens SankozuSansyo in mode 10 after recording the current axis-name display option in
    ''' MH.MMM. While it is open, the main form's menus and input areas stay disabled.
    ''' </summary>
    Private Sub 通芯任意一括ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 通芯任意一括ToolStripMenuItem.Click
        If MH.SinCount = 0 Then Exit Sub
        MH.Sankozu = 10
        ' The checks run in order, so if more than one item is checked, the later one wins. If
        ' none is checked, MH.MMM keeps its old value.
        If デフォルトToolStripMenuItem.Checked = True Then
            MH.MMM = 1
        End If
        If 環境設定内容ToolStripMenuItem.Checked = True Then
            MH.MMM = 2
        End If
        If 任意軸名ToolStripMenuItem.Checked = True Then
            MH.MMM = 3
        End If
        デフォルトToolStripMenuItem.Checked = True
        環境設定内容ToolStripMenuItem.Checked = False
        任意軸名ToolStripMenuItem.Checked = False
        ' The display option is reset to the default before the redraw, so the screen is shown
        ' with default axis names while the dialog is open.
        Call GamenSaihyoji()
        Cursor.Current = Cursors.WaitCursor
        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        編集ToolStripMenuItem.Enabled = False
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        Me.印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        ' DoEvents handles pending messages, such as repaints of the disabled menus and the wait
        ' cursor, before the panels are disabled and the form is shown.
        Application.DoEvents()
        Me.Panel入力状態.Enabled = False
        Me.GroupBox1.Enabled = False
        Me.GroupBox2.Enabled = False
        Me.ToolStrip1.Enabled = False
        Me.main_bord.Enabled = False
        ' Show is modeless and returns at once, so the menus and panels remain disabled when this
        ' handler ends.
        SankozuSansyo.Show()
    End Sub

    ''' <summary>
    ''' Same as the handler above, but with mode 11 and without touching MH.MMM or the axis-name
    ''' options.
    ''' </summary>
    Private Sub 通芯座標一括ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 通芯座標一括ToolStripMenuItem.Click
        If MH.SinCount = 0 Then Exit Sub
        MH.Sankozu = 11
        Cursor.Current = Cursors.WaitCursor
        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        編集ToolStripMenuItem.Enabled = False
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        Me.印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        Application.DoEvents()

        Me.Panel入力状態.Enabled = False
        Me.GroupBox1.Enabled = False
        Me.GroupBox2.Enabled = False
        Me.ToolStrip1.Enabled = False
        Me.main_bord.Enabled = False
        SankozuSansyo.Show()
    End Sub

    ''' <summary>
    ''' Needs at least one grid line and one drawing row, because the marking compares one against
    ''' the other.
    ''' </summary>
    Private Sub 耐力壁線設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 耐力壁線設定ToolStripMenuItem.Click
        Dim i As Integer
        Dim j As Integer
        If MH.SinCount = 0 Then Exit Sub
        If MH.LineCount = 0 Then Exit Sub

        ' This looks for any grid line that already has a positive mark in column 8. Val treats
        ' text entries as numbers.
        For i = 1 To MH.SinCount
            If Val(MH.SinData(i, 8)) > 0 Then
                Exit For
            End If
        Next i
        ' If the loop ran to the end, i is SinCount + 1, so i <= SinCount means an existing mark
        ' was found.
        If i <= MH.SinCount Then
            ' Yes is the default button. Answering No keeps the existing marks, and MarkTorisinWithKabe then adds
            ' new marks on top of them.
            If MessageBox.Show(ML.µΰ, ML.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                ' Only columns 5, 6, 8, 10 to 17 and 19 to 29 are cleared. Columns 0 to 4, 7, 9
                ' and 18 are kept.
                For i = 1 To MH.SinCount
                    MH.SinData(i, 5) = 0
                    MH.SinData(i, 6) = 0
                    MH.SinData(i, 8) = 0
                    For j = 10 To 17
                        MH.SinData(i, j) = 0
                    Next j
                    For j = 19 To 29
                        MH.SinData(i, j) = 0
                    Next j
                Next i
            End If
        End If

        ' Marking must come before MH.TairyokukabeSantei. JikuHyoji is reset before the redraw.
        Call MarkTorisinWithKabe()
        MH.TairyokukabeSantei()
        MH.JikuHyoji = 0
        GamenSaihyoji()

        MessageBox.Show(ML.µα, ML.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Sets column 8 of each grid line that lies, within MH.SakuzuGosa, on a type 4 or 41 drawing
    ''' row. The first pass checks rows whose column 8 is 1. The second pass runs only when
    ''' MH.Kaidate is not 0 and checks rows whose column 8 is 2.
    ''' </summary>
    Private Sub MarkTorisinWithKabe()

        Dim ic As Integer = 0
        Dim ic2 As Integer = 0

        For ic = 1 To MH.SinCount
            ' A type 2 grid line is compared through column 2, and only against drawing rows whose
            ' columns 2 and 4 are equal.
            If MH.SinData(ic, 0) = 2 Then
                For ic2 = 1 To MH.LineCount
                    If (MH.CadData(ic2, 0) = 4 Or MH.CadData(ic2, 0) = 41) And MH.CadData(ic2, 8) = 1 And MH.CadData(ic2, 2) = MH.CadData(ic2, 4) Then
                        ' The tolerance is inclusive on both sides. For example, with column 2 at
                        ' 910 and SakuzuGosa 5, a drawing row whose column 2 is from 905 to 915
                        ' matches.
                        If Val(MH.SinData(ic, 2)) - MH.SakuzuGosa <= Val(MH.CadData(ic2, 2)) And Val(MH.SinData(ic, 2)) + MH.SakuzuGosa >= Val(MH.CadData(ic2, 2)) Then
                            MH.SinData(ic, 8) = 1
                            ' The first matching drawing row is enough, so later rows are not
                            ' checked for this grid line.
                            Exit For
                        End If
                    End If
                Next ic2
            ElseIf MH.SinData(ic, 0) = 1 Then
                ' A type 1 grid line is compared the same way through column 1, against rows whose
                ' columns 1 and 3 are equal.
                For ic2 = 1 To MH.LineCount
                    If (MH.CadData(ic2, 0) = 4 Or MH.CadData(ic2, 0) = 41) And MH.CadData(ic2, 8) = 1 And MH.CadData(ic2, 1) = MH.CadData(ic2, 3) Then
                        If Val(MH.SinData(ic, 1)) - MH.SakuzuGosa <= Val(MH.CadData(ic2, 1)) And Val(MH.SinData(ic, 1)) + MH.SakuzuGosa >= Val(MH.CadData(ic2, 1)) Then
                            MH.SinData(ic, 8) = 1
                            Exit For
                        End If
                    End If
                Next ic2
            End If
        Next

        ' When MH.Kaidate is 0, only first-pass marks are set.
        If MH.Kaidate = 0 Then Exit Sub

        For ic = 1 To MH.SinCount
            If MH.SinData(ic, 0) = 2 Then
                For ic2 = 1 To MH.LineCount
                    If (MH.CadData(ic2, 0) = 4 Or MH.CadData(ic2, 0) = 41) And MH.CadData(ic2, 8) = 2 And MH.CadData(ic2, 2) = MH.CadData(ic2, 4) Then
                        If Val(MH.SinData(ic, 2)) - MH.SakuzuGosa <= Val(MH.CadData(ic2, 2)) And Val(MH.SinData(ic, 2)) + MH.SakuzuGosa >= Val(MH.CadData(ic2, 2)) Then
                            ' A line already marked 1 becomes 5, meaning matches in both passes.
                            ' Otherwise it becomes 2.
                            If MH.SinData(ic, 8) = 1 Then
                                MH.SinData(ic, 8) = 5
                            Else
                                MH.SinData(ic, 8) = 2
                            End If
                            Exit For
                        End If
                    End If
                Next ic2
            ElseIf MH.SinData(ic, 0) = 1 Then
                For ic2 = 1 To MH.LineCount
                    If (MH.CadData(ic2, 0) = 4 Or MH.CadData(ic2, 0) = 41) And MH.CadData(ic2, 8) = 2 And MH.CadData(ic2, 1) = MH.CadData(ic2, 3) Then
                        If Val(MH.SinData(ic, 1)) - MH.SakuzuGosa <= Val(MH.CadData(ic2, 1)) And Val(MH.SinData(ic, 1)) + MH.SakuzuGosa >= Val(MH.CadData(ic2, 1)) Then
                            If MH.SinData(ic, 8) = 1 Then
                                MH.SinData(ic, 8) = 5
                            Else
                                MH.SinData(ic, 8) = 2
                            End If
                            Exit For
                        End If
                    End If
                Next ic2
            End If
        Next

    End Sub


End Class
