' Menu handlers that delete entries from the shared JusokuData and CadData tables, either for the
' current floor held in Kaisu or, in one case, for every floor. Each handler asks a Yes/No
' question, zeroes every matching row in place and then calls a compaction routine before the
' redraw. Rows are picked by the kind code in column 0 and the floor in column 8, and JusokuData
' rows also by column 9. After a deletion, each handler sets HozonCHK, redraws through
' GamenSaihyoji and disables both 戻る controls.
Imports System.Runtime.InteropServices
Imports KabeChk6.CADDeclare_M
Imports KabeChk6.KabeDeclare_M
Imports KabeChk6.MapDeclare_M
Imports KabeChk6.JusokuDeclare_M
Imports KabeChk6.RoofDeclare_M
Imports KabeChk6.DimDeclare_M
Imports KabeChk6.ChikuDeclare_M
Imports KabeChk6.PunchingDeclare_M
Imports VB = Microsoft.VisualBasic
Imports KabeChk6.JIBANDeclare_M
Imports KabeChk6.yagou

Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Seven menu items share this handler, and every case clears a JusokuData row by zeroing its
    ''' columns 0 to 10 in place; only case 7 changes JusokuCount itself.
    ''' </summary>
    Private Sub 上削除ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 上削除ToolStripMenuItem.Click, 下削除ToolStripMenuItem.Click, 左削除ToolStripMenuItem.Click, 右削除ToolStripMenuItem.Click, 全削除ToolStripMenuItem.Click, 各階全削除ToolStripMenuItem.Click, 全階全削除ToolStripMenuItem.Click
        Dim n As Integer
        Dim i As Integer
        Dim j As Integer
        ' The case number comes from the sender's Tag, 1 to 7 for the seven menu items. A Tag
        ' outside that range skips every case but still runs the steps after End Select.
        Select Case sender.Tag
            ' Case 1 clears kind 2 rows on the current floor whose column 9 is 3; with Kaisu = 2,
            ' a row with column 0 = 2, column 8 = 2 and column 9 = 3 is zeroed, while one with
            ' column 9 = 2 is left for case 2.
            Case 1
                ' Button2 is the default, so pressing Enter answers No and leaves the data
                ' untouched.
                If MessageBox.Show(ml.Msg0327, ml.Msg089, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
                ' The empty check comes after the dialog, so the question is still asked when
                ' there is nothing to delete.
                If JusokuCount = 0 Then Exit Sub
                n = 0
                ' The loop runs from row 0 through JusokuCount inclusive, covering JusokuCount + 1
                ' rows.
                For i = 0 To JusokuCount
                    If JusokuData(i, 0) = 2 And JusokuData(i, 8) = Kaisu And JusokuData(i, 9) = 3 Then
                        For j = 0 To 10
                            JusokuData(i, j) = 0
                        Next
                        n = 1
                    End If
                Next
                ' When no row matched, n stays 0 and the handler returns before HozonCHK,
                ' compaction and the redraw.
                If n = 0 Then Exit Sub
            ' Case 2 clears kind 2 rows with column 9 = 2; cases 1 and 2 leave the labels as they
            ' are.
            Case 2
                If MessageBox.Show(ml.Msg0328, ml.Msg089, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
                If JusokuCount = 0 Then Exit Sub
                n = 0
                For i = 0 To JusokuCount
                    If JusokuData(i, 0) = 2 And JusokuData(i, 8) = Kaisu And JusokuData(i, 9) = 2 Then
                        For j = 0 To 10
                            JusokuData(i, j) = 0
                        Next
                        n = 1
                    End If
                Next
                If n = 0 Then Exit Sub
            ' Case 3 clears kind 1 rows with column 9 = 0 and, after a match, blanks LabelＹ座標D and
            ' Label壁量Ｘ.
            Case 3
                If MessageBox.Show(ml.Msg0329, ml.Msg089, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
                If JusokuCount = 0 Then Exit Sub
                n = 0
                For i = 0 To JusokuCount
                    If JusokuData(i, 0) = 1 And JusokuData(i, 8) = Kaisu And JusokuData(i, 9) = 0 Then
                        For j = 0 To 10
                            JusokuData(i, j) = 0
                        Next
                        n = 1
                    End If
                Next
                If n = 0 Then Exit Sub
                LabelＹ座標D.ForeColor = Color.Black
                LabelＹ座標D.Text = ""
                Label壁量Ｘ.Text = ""
            ' Case 4 clears kind 1 rows with column 9 = 1 and blanks Label壁量Ｙ instead of Label壁量Ｘ.
            Case 4
                If MessageBox.Show(ml.Msg0330, ml.Msg089, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
                If JusokuCount = 0 Then Exit Sub
                n = 0
                For i = 0 To JusokuCount
                    If JusokuData(i, 0) = 1 And JusokuData(i, 8) = Kaisu And JusokuData(i, 9) = 1 Then
                        For j = 0 To 10
                            JusokuData(i, j) = 0
                        Next
                        n = 1
                    End If
                Next
                If n = 0 Then Exit Sub
                LabelＹ座標D.ForeColor = Color.Black
                LabelＹ座標D.Text = ""
                Label壁量Ｙ.Text = ""
            Case 5
                If MessageBox.Show(ml.Msg075, ml.Msg089, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
                If JusokuCount = 0 Then Exit Sub
                n = 0
                ' WorkStyle 22 clears kind 1 rows with column 9 of 0 or 1, the union of cases 3
                ' and 4; WorkStyle 21 clears kind 2 rows with column 9 of 2 or 3, the union of
                ' cases 1 and 2.
                If WorkStyle = 22 Then
                    For i = 0 To JusokuCount
                        If JusokuData(i, 0) = 1 And JusokuData(i, 8) = Kaisu And (JusokuData(i, 9) = 0 Or JusokuData(i, 9) = 1) Then
                            For j = 0 To 10
                                JusokuData(i, j) = 0
                            Next
                            n = 1
                        End If
                    Next
                    If n = 0 Then Exit Sub
                ElseIf WorkStyle = 21 Then
                    For i = 0 To JusokuCount
                        If JusokuData(i, 0) = 2 And JusokuData(i, 8) = Kaisu And (JusokuData(i, 9) = 2 Or JusokuData(i, 9) = 3) Then
                            For j = 0 To 10
                                JusokuData(i, j) = 0
                            Next
                            n = 1
                        End If
                    Next
                    If n = 0 Then Exit Sub
                End If
                ' For a WorkStyle other than 21 or 22, no row is cleared and n stays 0, but this
                ' path has no n check, so the labels are reset and the steps after End Select
                ' still run.
                LabelＹ座標D.ForeColor = Color.Black
                LabelＹ座標D.Text = ""
                Label壁量Ｘ.Text = ""
                Label壁量Ｙ.Text = ""
            Case 6
                If MessageBox.Show(ml.Msg076, ml.Msg089, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
                If JusokuCount = 0 Then Exit Sub
                n = 0
                For i = 0 To JusokuCount
                    ' Case 6 ignores column 9 and clears every kind 1 or kind 2 row on the current
                    ' floor; rows of other kinds stay.
                    If (JusokuData(i, 0) = 1 Or JusokuData(i, 0) = 2) And JusokuData(i, 8) = Kaisu Then
                        For j = 0 To 10
                            JusokuData(i, j) = 0
                        Next
                        n = 1
                    End If
                Next
                If n = 0 Then Exit Sub
                LabelＹ座標D.ForeColor = Color.Black
                LabelＹ座標D.Text = ""
                Label壁量Ｘ.Text = ""
                Label壁量Ｙ.Text = ""
            Case 7
                If MessageBox.Show("全階のデータを全て削除しますか？", ml.Msg089, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
                If JusokuCount = 0 Then Exit Sub
                ' Case 7 zeroes every row from 0 to JusokuCount without checking kind or floor.
                For i = 0 To JusokuCount
                    For j = 0 To 10
                        JusokuData(i, j) = 0
                    Next
                    n = 1
                Next
                ' Setting the count to 0 ensures the check after End Select sets JusokuChk to
                ' False.
                JusokuCount = 0
                LabelＹ座標D.ForeColor = Color.Black
                LabelＹ座標D.Text = ""
                Label壁量Ｘ.Text = ""
                Label壁量Ｙ.Text = ""
        End Select
        ' CompactJusokuData runs only for the single-floor cases 1 to 6, never after the all-floor clear.
        If sender.Text < 7 Then CompactJusokuData()
        ' After cases 1 to 6, whether JusokuChk is cleared depends on the JusokuCount left once
        ' CompactJusokuData returns.
        If JusokuCount = 0 Then JusokuChk = False
        HozonCHK = True
        '全体再表示
        Call GamenSaihyoji()
        ' Both 戻る controls are disabled after every deletion that reaches this point.
        Me.戻るToolStripMenuItem.Enabled = False
        Me.ToolStrip戻る.Enabled = False
    End Sub
    ''' <summary>
    ''' Clears CadData rows of kind 21 or 51 on the current floor by zeroing columns 0 to 15.
    ''' </summary>
    Private Sub バルコニーその他床全削除ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles バルコニーその他床全削除ToolStripMenuItem.Click
        Dim i As Integer
        Dim j As Integer
        If MessageBox.Show(ml.Msg0265, ml.Msg089, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
        ' The loop starts at row 1, so CadData row 0 is never examined, unlike the JusokuData
        ' loops, which start at row 0.
        If LineCount = 0 Then Exit Sub
        For i = 1 To LineCount
            If (CadData(i, 0) = 21 Or CadData(i, 0) = 51) And CadData(i, 8) = Kaisu Then
                For j = 0 To 15
                    CadData(i, j) = 0
                Next
            End If
        Next
        ' Unlike the handler above, there is no match check here, so the flag, CompactDrawingTables and the redraw
        ' run after every confirmed deletion even if no row was cleared.
        HozonCHK = True
        ' CompactDrawingTables runs after the rows are zeroed and before the redraw.
        Call CompactDrawingTables()
        Call GamenSaihyoji()
        Me.戻るToolStripMenuItem.Enabled = False
        Me.ToolStrip戻る.Enabled = False
    End Sub
    ''' <summary>
    ''' Same steps as the handler above, but only kind 11 rows on the current floor are zeroed.
    ''' </summary>
    Private Sub 部屋線消去全削除ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 部屋線消去全削除ToolStripMenuItem.Click
        Dim i As Integer
        Dim j As Integer
        If MessageBox.Show(ml.Msg0266, ml.Msg089, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
        If LineCount = 0 Then Exit Sub
        For i = 1 To LineCount
            If CadData(i, 0) = 11 And CadData(i, 8) = Kaisu Then
                For j = 0 To 15
                    CadData(i, j) = 0
                Next
            End If
        Next
        HozonCHK = True
        Call CompactDrawingTables()
        '全体再表示
        Call GamenSaihyoji()
        Me.戻るToolStripMenuItem.Enabled = False
        Me.ToolStrip戻る.Enabled = False
    End Sub
    ''' <summary>
    ''' Only kind 4 rows match here; kind 41 rows are cleared by the handler below and not by this
    ''' one.
    ''' </summary>
    Private Sub 耐力壁全削除ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 耐力壁全削除ToolStripMenuItem.Click
        Dim i As Integer
        Dim j As Integer
        If MessageBox.Show(ml.Msg0107, ml.Msg089, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
        If LineCount = 0 Then Exit Sub
        For i = 1 To LineCount
            If CadData(i, 0) = 4 And CadData(i, 8) = Kaisu Then
                For j = 0 To 15
                    CadData(i, j) = 0
                Next
            End If
        Next
        HozonCHK = True
        Call CompactDrawingTables()
        '全体再表示
        Call GamenSaihyoji()
        Me.戻るToolStripMenuItem.Enabled = False
        Me.ToolStrip戻る.Enabled = False
    End Sub
    ''' <summary>
    ''' Clears kind 41 rows on the current floor with the same confirm, zero, compact and redraw
    ''' order as the handlers above.
    ''' </summary>
    Private Sub 準耐力壁全削除ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 準耐力壁全削除ToolStripMenuItem.Click
        Dim i As Integer
        Dim j As Integer
        If MessageBox.Show(ml.Msg0021, ml.Msg089, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
        If LineCount = 0 Then Exit Sub
        For i = 1 To LineCount
            If CadData(i, 0) = 41 And CadData(i, 8) = Kaisu Then
                For j = 0 To 15
                    CadData(i, j) = 0
                Next
            End If
        Next
        HozonCHK = True
        Call CompactDrawingTables()
        '全体再表示
        Call GamenSaihyoji()
        Me.戻るToolStripMenuItem.Enabled = False
        Me.ToolStrip戻る.Enabled = False
    End Sub
End Class
