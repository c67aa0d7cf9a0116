' Menu handlers that copy rows of the shared CadData table from the current Kaisu to Kaisu+1, or
' delete one type of row from the current Kaisu. Each row has 16 numeric columns: column 0 holds a
' type code and column 8 holds the Kaisu value the row is compared against. The copy handler runs
' four confirmation stages in a fixed order: codes 2/5/500, then 4, then 6, then 41. Each stage
' can first zero the rows already on Kaisu+1, then appends copies after LineCount and raises
' LineCount, and calls CompactDrawingTables after zeroing or appending. The delete handlers each
' zero every row with one code on the current Kaisu, then reset the area check box, set HozonCHK,
' compact, redraw and disable the 戻る controls.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The stages are chained by labels: klast starts the code-4 stage, UchnokoL the code-6 stage
    ''' and klast2 the code-41 stage. Answering No at a stage's first prompt skips that stage and
    ''' moves to the next one.
    ''' </summary>
    Private Sub 全床壁柱上階複写ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 全床壁柱上階複写ToolStripMenuItem.Click
        Dim j, kCount, KaisuFull, hantei, k As Integer
        ' The copy is refused when Kaidate is 0, or when Kaisu already equals Kaidate+1 for
        ' Kaidate 1 or 2 (for example Kaidate 2 with Kaisu 3). Any other Kaidate value passes
        ' without a check.
        If ma.mh.Kaidate = 0 Then
            MessageBox.Show(ma.ml.µύ(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        Else
            If ma.mh.Kaidate = 1 Then
                If ma.mh.Kaisu = 2 Then
                    MessageBox.Show(ma.ml.µύ(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            Else
                If ma.mh.Kaidate = 2 Then
                    If ma.mh.Kaisu = 3 Then
                        MessageBox.Show(ma.ml.µύ(), ma.ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' With an empty table the handler leaves silently, before any prompt is shown.
        If ma.mh.LineCount = 0 Then
            Exit Sub
        End If

        If MessageBox.Show(ma.ml.µώ(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            ' This first pass only checks that the current Kaisu has at least one row with code 2,
            ' 5 or 500. If none is found, the user is told and the flow jumps to the code-4 stage.
            For kCount = 1 To ma.mh.LineCount
                If (ma.mh.CadData(kCount, 0) = 2 Or ma.mh.CadData(kCount, 0) = 5 Or ma.mh.CadData(kCount, 0) = 500) And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu Then GoTo KaisuOK
            Next kCount
            MessageBox.Show(ma.ml.µЁ(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            GoTo klast
KaisuOK:
            ' A matching row on Kaisu+1 means the target already holds data, so the overwrite
            ' prompt is needed; otherwise the flow goes straight to copying.
            For kCount = 1 To ma.mh.LineCount
                If (ma.mh.CadData(kCount, 0) = 2 Or ma.mh.CadData(kCount, 0) = 5 Or ma.mh.CadData(kCount, 0) = 500) And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu + 1 Then GoTo KaisuOK2
            Next kCount
            GoTo KaisuOK3
KaisuOK2:
            ' Yes falls through to clearing Kaisu+1. No leaves this stage without copying and
            ' moves to the code-4 stage. Cancel ends the whole handler. hantei holds a dialog
            ' result here and is reused later for a column-9 value.
            hantei = MessageBox.Show(ma.ml.µЂ(), ma.ml.kfm(), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If hantei = Windows.Forms.DialogResult.Yes Then
            ElseIf hantei = Windows.Forms.DialogResult.No Then
                GoTo klast
            Else
                Exit Sub
            End If
            '上階にデータあり  全て消去
            For kCount = 1 To ma.mh.LineCount
                ' Zeroing all 16 columns sets the code to 0, so these rows no longer match any
                ' filter in this handler.
                If (ma.mh.CadData(kCount, 0) = 2 Or ma.mh.CadData(kCount, 0) = 5 Or ma.mh.CadData(kCount, 0) = 500) And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu + 1 Then
                    For j = 0 To 15
                        ma.mh.CadData(kCount, j) = 0
                    Next
                End If
            Next kCount
            CompactDrawingTables()
KaisuOK3:
            ' k counts the matched code-2 rows within the current group of four. KaisuFull is the
            ' last used index, and each copy is written one past it.
            k = 0
            KaisuFull = ma.mh.LineCount
            ' The For bound is evaluated once, so rows appended during the loop lie beyond it and
            ' are never copied a second time.
            For kCount = 1 To ma.mh.LineCount
                If ma.mh.CadData(kCount, 0) = 2 And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu Then
                    If k = 0 Then
                        k = 1
                        ' Kaku4Count advances once per four matched rows, so each four-row group
                        ' on Kaisu+1 gets a new id in column 9. Example: eight code-2 rows with
                        ' Kaku4Count at 10 give copies with ids 11,11,11,11,12,12,12,12. Grouping
                        ' follows table order among the matched rows only.
                        ma.mh.Kaku4Count = ma.mh.Kaku4Count + 1
                    Else
                        k = k + 1
                    End If
                    KaisuFull = KaisuFull + 1
                    For j = 0 To 15
                        ma.mh.CadData(KaisuFull, j) = ma.mh.CadData(kCount, j)
                    Next j
                    ' Each copy keeps every source column except column 8, which moves to Kaisu+1,
                    ' and column 9, which is replaced by the new group id.
                    ma.mh.CadData(KaisuFull, 8) = ma.mh.Kaisu + 1
                    ma.mh.CadData(KaisuFull, 9) = ma.mh.Kaku4Count
                    If k = 4 Then
                        k = 0
                    End If
                End If
            Next kCount
            ' LineCount is updated before the next pass, so the code-5 loop's bound includes the
            ' code-2 copies. Those copies never match, because their code is 2 and column 8 is
            ' Kaisu+1.
            ma.mh.LineCount = KaisuFull
            k = 0
            KaisuFull = ma.mh.LineCount
            For kCount = 1 To ma.mh.LineCount
                ' The same scheme applies to code 5, with groups of three and Kaku3Count. Example:
                ' six rows with Kaku3Count at 4 give copies with ids 5,5,5,6,6,6.
                If ma.mh.CadData(kCount, 0) = 5 And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu Then
                    If k = 0 Then
                        k = 1
                        ma.mh.Kaku3Count = ma.mh.Kaku3Count + 1
                    Else
                        k = k + 1
                    End If
                    KaisuFull = KaisuFull + 1
                    For j = 0 To 15
                        ma.mh.CadData(KaisuFull, j) = ma.mh.CadData(kCount, j)
                    Next j
                    ma.mh.CadData(KaisuFull, 8) = ma.mh.Kaisu + 1
                    ma.mh.CadData(KaisuFull, 9) = ma.mh.Kaku3Count
                    If k = 3 Then
                        k = 0
                    End If
                End If
            Next kCount
            ma.mh.LineCount = KaisuFull
            k = 0
            KaisuFull = ma.mh.LineCount
            For kCount = 1 To ma.mh.LineCount
                ' Code-500 rows are grouped by runs of equal column-9 values instead of by a fixed
                ' size.
                If ma.mh.CadData(kCount, 0) = 500 And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu Then
                    ' On the first matched row, the loop stores that row's column 9 in hantei and
                    ' opens a new id. On later rows it exits if column 9 still equals hantei;
                    ' otherwise it resets k to 0 and loops again, so that row opens the next id.
                    ' Example: column-9 values 7,7,9 with TakakuYukaCount at 3 give copies with
                    ' ids 4,4,5. Only whether k is zero matters here.
                    Do
                        If k = 0 Then
                            hantei = ma.mh.CadData(kCount, 9)
                            k = 1
                            ma.mh.TakakuYukaCount = ma.mh.TakakuYukaCount + 1
                            Exit Do
                        Else
                            k = k + 1
                            If hantei <> ma.mh.CadData(kCount, 9) Then
                                k = 0
                            Else
                                Exit Do
                            End If
                        End If
                    Loop
                    KaisuFull = KaisuFull + 1
                    For j = 0 To 15
                        ma.mh.CadData(KaisuFull, j) = ma.mh.CadData(kCount, j)
                    Next j
                    ma.mh.CadData(KaisuFull, 8) = ma.mh.Kaisu + 1
                    ma.mh.CadData(KaisuFull, 9) = ma.mh.TakakuYukaCount
                End If
            Next kCount
            ma.mh.LineCount = KaisuFull
            ' A single compaction covers the clearing and all three appends of this stage.
            CompactDrawingTables()
        End If
klast:
        ' The code-4 stage repeats the presence and overwrite checks. Cancel at its overwrite
        ' prompt ends the handler, and No moves on to the code-6 stage.
        If MessageBox.Show(ma.ml.µЃ(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            For kCount = 1 To ma.mh.LineCount
                If ma.mh.CadData(kCount, 0) = 4 And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu Then GoTo KaisuOK4
            Next kCount
            MessageBox.Show(ma.ml.µЄ(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            GoTo UchnokoL
KaisuOK4:
            For kCount = 1 To ma.mh.LineCount
                If ma.mh.CadData(kCount, 0) = 4 And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu + 1 Then GoTo KaisuOK5
            Next kCount
            GoTo KaisuOK6
KaisuOK5:
            hantei = MessageBox.Show(ma.ml.µЅ(), ma.ml.kfm(), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If hantei = Windows.Forms.DialogResult.Yes Then
            ElseIf hantei = Windows.Forms.DialogResult.No Then
                GoTo UchnokoL
            Else
                Exit Sub
            End If
            '上階にデータあり  全て消去
            For kCount = 1 To ma.mh.LineCount
                If ma.mh.CadData(kCount, 0) = 4 And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu + 1 Then
                    For j = 0 To 15
                        ma.mh.CadData(kCount, j) = 0
                    Next
                End If
            Next kCount
            CompactDrawingTables()
KaisuOK6:
            ' Here k only fixes the loop bound at the row count before appending.
            k = ma.mh.LineCount
            KaisuFull = ma.mh.LineCount
            For kCount = 1 To k
                If ma.mh.CadData(kCount, 0) = 4 And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu Then
                    KaisuFull = KaisuFull + 1
                    For j = 0 To 15
                        ma.mh.CadData(KaisuFull, j) = ma.mh.CadData(kCount, j)
                    Next j
                    ' Code-4 copies keep their column-9 value; only column 8 moves to Kaisu+1.
                    ma.mh.CadData(KaisuFull, 8) = ma.mh.Kaisu + 1
                End If
            Next kCount
            ma.mh.LineCount = KaisuFull
            CompactDrawingTables()
        End If
UchnokoL:
        ' The klast2 label sits inside this If, so answering No here also skips the code-41 stage.
        ' A missing source or a declined overwrite jumps to klast2 instead, and that still offers
        ' the code-41 stage.
        If MessageBox.Show(ma.ml.µІ(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            For kCount = 1 To ma.mh.LineCount
                If ma.mh.CadData(kCount, 0) = 6 And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu Then GoTo KaisuOK7
            Next kCount
            MessageBox.Show(ma.ml.µЇ(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            GoTo klast2
KaisuOK7:
            For kCount = 1 To ma.mh.LineCount
                If ma.mh.CadData(kCount, 0) = 6 And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu + 1 Then GoTo KaisuOK8
            Next kCount
            GoTo KaisuOK9
KaisuOK8:
            ' This overwrite prompt has no Cancel; any answer other than Yes moves on to the
            ' code-41 stage.
            hantei = MessageBox.Show(ma.ml.µЈ(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If hantei <> Windows.Forms.DialogResult.Yes Then
                GoTo klast2
            End If
            '上階にデータあり  全て消去
            For kCount = 1 To ma.mh.LineCount
                If ma.mh.CadData(kCount, 0) = 6 And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu + 1 Then
                    For j = 0 To 15
                        ma.mh.CadData(kCount, j) = 0
                    Next
                End If
            Next kCount
            CompactDrawingTables()
KaisuOK9:
            k = ma.mh.LineCount
            KaisuFull = ma.mh.LineCount
            For kCount = 1 To k
                If ma.mh.CadData(kCount, 0) = 6 And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu Then
                    KaisuFull = KaisuFull + 1
                    For j = 0 To 15
                        ma.mh.CadData(KaisuFull, j) = ma.mh.CadData(kCount, j)
                    Next j
                    ' As with code 4, column 9 is copied unchanged.
                    ma.mh.CadData(KaisuFull, 8) = ma.mh.Kaisu + 1
                End If
            Next kCount
            ma.mh.LineCount = KaisuFull
            CompactDrawingTables()
klast2:
            ' This is the last stage. If no code-41 rows exist on Kaisu, or the overwrite is
            ' declined, the handler ends without the closing message.
            If MessageBox.Show(ma.ml.µЉ(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                For kCount = 1 To ma.mh.LineCount '小屋裏物置増設ブレース線
                    If ma.mh.CadData(kCount, 0) = 41 And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu Then GoTo KaisuOK10
                Next kCount
                MessageBox.Show(ma.ml.µЊ(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
KaisuOK10:
                For kCount = 1 To ma.mh.LineCount
                    If ma.mh.CadData(kCount, 0) = 41 And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu + 1 Then GoTo KaisuOK11
                Next kCount
                GoTo KaisuOK12
KaisuOK11:
                If MessageBox.Show(ma.ml.µЋ(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
                '上階にデータあり  全て消去
                For kCount = 1 To ma.mh.LineCount
                    If ma.mh.CadData(kCount, 0) = 41 And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu + 1 Then
                        For j = 0 To 15
                            ma.mh.CadData(kCount, j) = 0
                        Next
                    End If
                Next kCount
                CompactDrawingTables()
KaisuOK12:
                k = ma.mh.LineCount
                KaisuFull = ma.mh.LineCount
                For kCount = 1 To k
                    If ma.mh.CadData(kCount, 0) = 41 And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu Then
                        KaisuFull = KaisuFull + 1
                        For j = 0 To 15
                            ma.mh.CadData(KaisuFull, j) = ma.mh.CadData(kCount, j)
                        Next j
                        ma.mh.CadData(KaisuFull, 8) = ma.mh.Kaisu + 1
                    End If
                Next kCount
                ma.mh.LineCount = KaisuFull
                CompactDrawingTables()
                ' The completion message appears only when this last stage actually appends rows.
                MessageBox.Show(ma.ml.µЌ(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears every code-2 row on the current Kaisu. The prompt defaults to No (Button2), and the
    ''' empty-table check runs only after the user confirms.
    ''' </summary>
    Private Sub 四角床全削除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 四角床全削除ToolStripMenuItem.Click
        Dim j, kCount As Integer
        If MessageBox.Show(ma.ml.µό(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        If ma.mh.LineCount = 0 Then Exit Sub
        For kCount = 1 To ma.mh.LineCount
            If ma.mh.CadData(kCount, 0) = 2 And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu Then

                For j = 0 To 15
                    ma.mh.CadData(kCount, j) = 0
                Next j
            End If
        Next kCount
        ' These follow-up steps run even when no row matched. Disabling the 戻る menu item and
        ' toolbar button means no undo is offered after the deletion.
        CheckＤＦ床面積.Checked = False
        ma.mh.HozonCHK = True
        CompactDrawingTables()
        GamenSaihyoji()
        戻るToolStripMenuItem.Enabled = False
        ToolStrip戻る.Enabled = False
    End Sub

    ''' <summary>
    ''' Same pattern as the code-2 delete, applied to code-5 rows on the current Kaisu.
    ''' </summary>
    Private Sub 三角床全削除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 三角床全削除ToolStripMenuItem.Click
        Dim j, kCount As Integer
        If MessageBox.Show(ma.ml.µϋ(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        If ma.mh.LineCount = 0 Then Exit Sub
        For kCount = 1 To ma.mh.LineCount
            If ma.mh.CadData(kCount, 0) = 5 And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu Then
                For j = 0 To 15
                    ma.mh.CadData(kCount, j) = 0
                Next j
            End If
        Next kCount
        CheckＤＦ床面積.Checked = False
        ma.mh.HozonCHK = True
        CompactDrawingTables()
        GamenSaihyoji()
        戻るToolStripMenuItem.Enabled = False
        ToolStrip戻る.Enabled = False

    End Sub

    ''' <summary>
    ''' Same pattern, applied to code-500 rows on the current Kaisu.
    ''' </summary>
    Private Sub 多角床全削除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 多角床全削除ToolStripMenuItem.Click
        Dim j, kCount As Integer
        If MessageBox.Show(ma.ml.µϊ(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        If ma.mh.LineCount = 0 Then Exit Sub

        For kCount = 1 To ma.mh.LineCount
            If ma.mh.CadData(kCount, 0) = 500 And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu Then
                For j = 0 To 15
                    ma.mh.CadData(kCount, j) = 0
                Next j
            End If
        Next kCount
        CheckＤＦ床面積.Checked = False
        ma.mh.HozonCHK = True
        CompactDrawingTables()
        GamenSaihyoji()
        戻るToolStripMenuItem.Enabled = False
        ToolStrip戻る.Enabled = False

    End Sub

    ''' <summary>
    ''' Same pattern, applied to code-10 rows on the current Kaisu; code-41 rows are left untouched.
    ''' </summary>
    Private Sub 小屋裏物置全削除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 小屋裏物置全削除ToolStripMenuItem.Click
        Dim j, kCount As Integer
        If MessageBox.Show(ma.ml.µω(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        If ma.mh.LineCount = 0 Then Exit Sub
        For kCount = 1 To ma.mh.LineCount
            If ma.mh.CadData(kCount, 0) = 10 And ma.mh.CadData(kCount, 8) = ma.mh.Kaisu Then
                For j = 0 To 15
                    ma.mh.CadData(kCount, j) = 0
                Next j
            End If
        Next kCount
        CheckＤＦ床面積.Checked = False
        ma.mh.HozonCHK = True
        CompactDrawingTables()
        GamenSaihyoji()
        戻るToolStripMenuItem.Enabled = False
        ToolStrip戻る.Enabled = False
    End Sub

End Class
