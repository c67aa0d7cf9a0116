' Holds form handlers that edit shared drawing tables: saving five floor-multiplier text pairs to
' settings, generating grid lines in bulk from drawn lines, deleting floor-partition rows at three
' scopes, and drawing area-partition segments. Bulk grid creation scans CadData once per axis,
' clusters coordinates within SakuzuGosa using ListBox1 as scratch storage, then rewrites SinData
' and the SinCount, YSinCount and XSinCount counters. It then calls CompactDrawingTables,
' CalcYukaMensekiPerStorey and GamenSaihyoji in that order. The deletion handlers zero CadData
' rows of type 14, set HozonCHK, compact, redraw and disable undo. The outline drawer reads
' MensekiData rows for the current storey and paints them through 描画Graphics in a fixed colour
' order.
Imports ma

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When this holds 4, 面積区画枠描画 sets mh.Kaisu to 4 before it filters rows by storey.
    ''' </summary>
    Private 表示階数 As Integer 'Kaisu

    ''' <summary>
    ''' Target surface for 面積区画枠描画; it is not created in this code, so it must be assigned before
    ''' that method runs.
    ''' </summary>
    Private 描画Graphics As Graphics

    ''' <summary>
    ''' Nothing is written unless the user answers Yes. Text床倍率仕様n is stored at KankyoSettei(369 +
    ''' n) and Text床倍率n at KankyoSettei(374 + n), so entry 3 goes to 372 and 377. Values are copied
    ''' as raw text with no validation here.
    ''' </summary>
    Private Sub Button特殊床倍率保存_Click(sender As System.Object, e As System.EventArgs) Handles Button特殊床倍率保存.Click
        If System.Windows.Forms.MessageBox.Show(ml.ofj, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            mh.KankyoSettei(370) = Text床倍率仕様1.Text
            mh.KankyoSettei(371) = Text床倍率仕様2.Text
            mh.KankyoSettei(372) = Text床倍率仕様3.Text
            mh.KankyoSettei(373) = Text床倍率仕様4.Text
            mh.KankyoSettei(374) = Text床倍率仕様5.Text
            mh.KankyoSettei(375) = Text床倍率1.Text
            mh.KankyoSettei(376) = Text床倍率2.Text
            mh.KankyoSettei(377) = Text床倍率3.Text
            mh.KankyoSettei(378) = Text床倍率4.Text
            mh.KankyoSettei(379) = Text床倍率5.Text
        End If
    End Sub

    Private Sub 通り芯一括作成ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 通り芯一括作成ToolStripMenuItem.Click
        Call 通り芯一括作成処理()
    End Sub
    ''' <summary>
    ''' Rebuilds the whole grid-line table from lines in CadData, replacing every previous SinData
    ''' entry rather than adding to it.
    ''' </summary>
    Private Sub 通り芯一括作成処理()
        Dim i As Integer
        Dim k As Integer
        Dim j As Integer
        Dim rn As String '連結してから比較するので、文字列型に変換
        Dim rn2 As String '連結してから比較するので、文字列型に変換
        ' Exit For leaves i on the first type-41 row, so after the loop i equals LineCount + 1
        ' only when no such row exists.
        For i = 1 To mh.LineCount
            If mh.CadData(i, 0) = 41 Then
                Exit For
            End If
        Next
        If i <> mh.LineCount + 1 Then
            ' With type-41 rows present, the prompt defaults to Yes. Otherwise it defaults to No
            ' (Button2), so pressing Enter cancels.
            If System.Windows.Forms.MessageBox.Show(ml.ofh, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            Else
            End If
        Else
            If System.Windows.Forms.MessageBox.Show(ml.ofi, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        ' Counters are reset before the rebuild so that the counts set below reflect only the new
        ' grid.
        mh.DFSinCount = 0
        mh.SinCount = 0
        mh.XSinCount = 0
        mh.YSinCount = 0

        'ここで、線を消しておかないと２重の線ができてしまう
        For i = 0 To 100
            For j = 0 To 29
                mh.SinData(i, j) = 0
            Next
        Next
        ' ListBox1 is scratch storage for distinct coordinates. Each one is stored as a string
        ' offset by +50000 and decoded with Val(...) - 50000.
        ListBox1.Items.Clear()
        'x軸あて
        For i = 1 To mh.LineCount
            ' Rows of both type 4 and type 41 whose columns 2 and 4 are equal contribute a
            ' coordinate to this pass.
            If ((mh.CadData(i, 0) = 4 Or mh.CadData(i, 0) = 41) And (mh.CadData(i, 2) = mh.CadData(i, 4))) Then
                If ListBox1.Items.Count = 0 Then
                    rn = (Val(mh.CadData(i, 2)) + 50000)
                    ListBox1.Items.Add(rn)
                Else
                    '第１リストボックスの値の数だけループ
                    For j = 0 To ListBox1.Items.Count - 1
                        '第２リストボックスを含んで比較のためVal化
                        rn2 = Val(ListBox1.Items(j).ToString) - 50000
                        ' The tolerance window is inclusive. With SakuzuGosa = 10 and a stored
                        ' 1000, lines at 1008 or 1010 join that entry but 1011 starts a new one.
                        ' The first value seen in a cluster is the one kept.
                        If (Val(rn2) - mh.SakuzuGosa <= Val(mh.CadData(i, 2)) And Val(rn2) + mh.SakuzuGosa >= Val(mh.CadData(i, 2))) Then
                            Exit For
                        End If
                    Next
                    ' j reaches Items.Count only when the inner loop ran to the end without a
                    ' match, which marks a new coordinate.
                    If j = ListBox1.Items.Count Then
                        rn = (Val(mh.CadData(i, 2)) + 50000)
                        ListBox1.Items.Add(rn)
                    End If
                End If
            End If
        Next i

        ' This pass classifies each collected coordinate. It checks only type-4 rows, so a
        ' coordinate backed solely by type-41 rows gets column 7 = 9 instead of 2.
        For j = 0 To ListBox1.Items.Count - 1

            rn2 = Val(ListBox1.Items(j).ToString) - 50000
            For i = 1 To mh.LineCount
                If ((mh.CadData(i, 0) = 4) And (mh.CadData(i, 2) = mh.CadData(i, 4))) Then

                    If (Val(rn2) - mh.SakuzuGosa <= Val(mh.CadData(i, 2)) And Val(rn2) + mh.SakuzuGosa >= Val(mh.CadData(i, 2))) Then
                        Exit For
                    End If
                End If
            Next i
            ' As in the earlier scan, i = LineCount + 1 means no type-4 line matched this
            ' coordinate.
            If i <> mh.LineCount + 1 Then
                '通り芯を１本登録。MH.SINDATA(2)及び(4)を同じ値に。
                '(3)を描線データとして使用する。
                mh.SinData(j + 1, 0) = 2
                ' Rows start at index 1 and row 0 stays cleared. Columns 1 and 3 span -100000 to
                ' 100000, and columns 2 and 4 hold the decoded coordinate.
                mh.SinData(j + 1, 1) = -100000
                mh.SinData(j + 1, 3) = 100000
                mh.SinData(j + 1, 2) = Val(ListBox1.Items(j).ToString) - 50000
                mh.SinData(j + 1, 4) = Val(ListBox1.Items(j).ToString) - 50000
                '２－４－１min Z軸２－１－９であれば－９を除去
                mh.SinData(j + 1, 7) = 2
                mh.SinData(j + 1, 9) = j + 1    'うこすことがある通芯は必ず実施します
            Else
                mh.SinData(j + 1, 0) = 2
                mh.SinData(j + 1, 1) = -100000
                mh.SinData(j + 1, 3) = 100000
                mh.SinData(j + 1, 2) = Val(ListBox1.Items(j).ToString) - 50000
                mh.SinData(j + 1, 4) = Val(ListBox1.Items(j).ToString) - 50000
                mh.SinData(j + 1, 7) = 9
                mh.SinData(j + 1, 9) = j + 1
            End If
        Next j
        ' These rows occupy SinData(1 .. YSinCount). The next pass appends after them, using
        ' SinCount as its base.
        mh.SinCount = ListBox1.Items.Count
        mh.YSinCount = ListBox1.Items.Count
        ListBox1.Items.Clear()

        ' Same clustering as above, applied to rows whose columns 1 and 3 are equal, reusing the
        ' cleared ListBox1.
        For i = 1 To mh.LineCount
            If ((mh.CadData(i, 0) = 4 Or mh.CadData(i, 0) = 41) And ((mh.CadData(i, 1) = mh.CadData(i, 3)))) Then

                If ListBox1.Items.Count = 0 Then
                    rn = (Val(mh.CadData(i, 1)) + 50000)
                    ListBox1.Items.Add(rn)
                Else
                    '第１リストボックスの値の数だけループ
                    For j = 0 To ListBox1.Items.Count - 1
                        '第２リストボックスを含んで比較のためVal化
                        rn2 = Val(ListBox1.Items(j).ToString) - 50000
                        If (Val(rn2) - mh.SakuzuGosa <= Val(mh.CadData(i, 1)) And Val(rn2) + mh.SakuzuGosa >= Val(mh.CadData(i, 1))) Then
                            Exit For
                        End If
                    Next
                    If j = ListBox1.Items.Count Then
                        rn = (Val(mh.CadData(i, 1)) + 50000)
                        ListBox1.Items.Add(rn)
                    End If
                End If
            End If
        Next i

        For j = 0 To ListBox1.Items.Count - 1
            rn2 = Val(ListBox1.Items(j).ToString) - 50000
            For i = 1 To mh.LineCount
                If ((mh.CadData(i, 0) = 4) And (mh.CadData(i, 1) = mh.CadData(i, 3))) Then

                    If (Val(rn2) - mh.SakuzuGosa <= Val(mh.CadData(i, 1)) And Val(rn2) + mh.SakuzuGosa >= Val(mh.CadData(i, 1))) Then
                        Exit For
                    End If
                End If
            Next i
            If i <> mh.LineCount + 1 Then
                ' Column 0 = 1, and the long span moves to columns 2 and 4. For example, with
                ' SinCount = 3 the first vertical line lands in row 4.
                mh.SinData(mh.SinCount + j + 1, 0) = 1
                mh.SinData(mh.SinCount + j + 1, 1) = Val(ListBox1.Items(j).ToString) - 50000
                mh.SinData(mh.SinCount + j + 1, 3) = Val(ListBox1.Items(j).ToString) - 50000
                mh.SinData(mh.SinCount + j + 1, 2) = -100000
                mh.SinData(mh.SinCount + j + 1, 4) = 100000
                '２－４－１min Z軸２－１－９であれば－９を除去
                mh.SinData(mh.SinCount + j + 1, 7) = 2
                ' As in the horizontal pass, column 9 receives the list position, so vertical lines
                ' are numbered 1 to XSinCount.
                mh.SinData(mh.SinCount + j + 1, 9) = j + 1
            Else
                mh.SinData(mh.SinCount + j + 1, 0) = 1
                mh.SinData(mh.SinCount + j + 1, 1) = Val(ListBox1.Items(j).ToString) - 50000
                mh.SinData(mh.SinCount + j + 1, 3) = Val(ListBox1.Items(j).ToString) - 50000
                mh.SinData(mh.SinCount + j + 1, 2) = -100000
                mh.SinData(mh.SinCount + j + 1, 4) = 100000
                mh.SinData(mh.SinCount + j + 1, 7) = 9
                mh.SinData(mh.SinCount + j + 1, 9) = j + 1
            End If
        Next j
        ' SinCount becomes the total of both passes, while YSinCount and XSinCount each keep one
        ' pass's count.
        mh.SinCount = mh.SinCount + ListBox1.Items.Count
        mh.XSinCount = ListBox1.Items.Count
        ' Compaction, the per-storey area recalculation and the redraw run only after both passes
        ' have filled SinData.
        Call CompactDrawingTables()
        Call CalcYukaMensekiPerStorey()
        Call GamenSaihyoji()
        Exit Sub

    End Sub

    Private Sub 倒壊解析用ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 倒壊解析用ToolStripMenuItem.Click
        ' Only shows a warning message; no data is changed.
        MessageBox.Show(ml.ofg, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

    End Sub

    ''' <summary>
    ''' Narrowest of the three deletions: it removes type-14 rows on storey mh.Kaisu whose column 6
    ''' equals mh.YukaKukakuHoko. Its prompt defaults to No, unlike the other two.
    ''' </summary>
    Private Sub 現在の方向床区画削除ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 現在の方向床区画削除ToolStripMenuItem.Click
        Dim j As Integer
        Dim i As Integer
        If System.Windows.Forms.MessageBox.Show(ml.off, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        ' With no lines there is nothing to delete, and HozonCHK and the undo controls are left
        ' unchanged.
        If mh.LineCount = 0 Then
            Exit Sub
        End If

        ' The scan includes row 0. Matching rows have all 16 columns zeroed rather than being
        ' removed, which sets their type to 0, and CompactDrawingTables runs afterward.
        For i = 0 To mh.LineCount
            If (mh.CadData(i, 0) = 14) And (mh.CadData(i, 8) = mh.Kaisu) _
               And (mh.CadData(i, 6) = mh.YukaKukakuHoko) Then
                For j = 0 To 15
                    mh.CadData(i, j) = 0
                Next
            End If
        Next

        ' HozonCHK is set even when no row matched the filter.
        mh.HozonCHK = True
        Call CompactDrawingTables()
        Call GamenSaihyoji()

        戻るToolStripMenuItem.Enabled = False '戻るを出来なくする
        ToolStrip戻る.Enabled = False '戻るを出来なくする

        Exit Sub

    End Sub

    ''' <summary>
    ''' Removes type-14 rows on the current storey regardless of column 6.
    ''' </summary>
    Private Sub 階別床区画削除ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 階別床区画削除ToolStripMenuItem.Click
        Dim j As Integer
        Dim i As Integer
        If System.Windows.Forms.MessageBox.Show(ml.ofe, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        If mh.LineCount = 0 Then
            Exit Sub
        End If

        For i = 0 To mh.LineCount
            If (mh.CadData(i, 0) = 14) And (mh.CadData(i, 8) = mh.Kaisu) Then
                For j = 0 To 15
                    mh.CadData(i, j) = 0
                Next
            End If
        Next

        mh.HozonCHK = True
        Call CompactDrawingTables()
        Call GamenSaihyoji()

        戻るToolStripMenuItem.Enabled = False '戻るを出来なくする
        ToolStrip戻る.Enabled = False '戻るを出来なくする

        Exit Sub

    End Sub

    ''' <summary>
    ''' Removes every type-14 row on every storey.
    ''' </summary>
    Private Sub 全階床区画削除ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 全階床区画削除ToolStripMenuItem.Click
        Dim j As Integer
        Dim i As Integer
        If System.Windows.Forms.MessageBox.Show(ml.ofd, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        If mh.LineCount = 0 Then
            Exit Sub
        End If

        For i = 0 To mh.LineCount
            If (mh.CadData(i, 0) = 14) Then
                For j = 0 To 15
                    mh.CadData(i, j) = 0
                Next
            End If
        Next

        mh.HozonCHK = True
        Call CompactDrawingTables()
        Call GamenSaihyoji()
        戻るToolStripMenuItem.Enabled = False '戻るを出来なくする
        ToolStrip戻る.Enabled = False '戻るを出来なくする

        Exit Sub

    End Sub

    ''' <summary>
    ''' Draws each MensekiData row of the current storey as one segment. Each pen is disposed before
    ''' it is replaced, and the last pen is disposed at the end.
    ''' </summary>
    Private Sub 面積区画枠描画()
        Dim mypen As New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 255)))
        Dim M(4) As Integer
        Dim i As Integer
        '面積実体区画の黒枠をかく
        If mh.MensekiCount = 0 Then
            mypen.Dispose()
            Exit Sub
        End If
        ' This assigns the shared mh.Kaisu, so the change outlives this method.
        If 表示階数 = 4 Then
            mh.Kaisu = 4
        End If

        '黒枠を描画
        For i = 0 To mh.MensekiCount - 1
            If Val(mh.MensekiData(i, 0)) = mh.Kaisu Then
                mypen.Dispose()
                If Val(mh.MensekiData(i, 7)) = 2 Then
                    mypen = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(153, 51, 204)))
                ElseIf Val(mh.MensekiData(i, 7)) = 3 Then
                    mypen = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(204, 153, 102)))
                Else
                    ' Rows whose column 7 is neither 2 nor 3 jump to k300 without drawing.
                    GoTo k300
                End If
                ' The width of 120 is in the units of 描画Graphics' current transform.
                mypen.Width = 120
                ' Int floors the parsed value, so -12.5 becomes -13. Columns 1 and 2 are the start
                ' point, columns 4 and 5 the end point, and column 3 is not read.
                M(1) = Int(Val(mh.MensekiData(i, 1)))
                M(2) = Int(Val(mh.MensekiData(i, 2)))
                M(3) = Int(Val(mh.MensekiData(i, 4)))
                M(4) = Int(Val(mh.MensekiData(i, 5)))
                描画Graphics.DrawLine(mypen, M(1), M(2), M(3), M(4))
k300:
            End If
        Next
        '表示は緑色
        For i = 0 To mh.MensekiCount - 1
            If Val(mh.MensekiData(i, 0)) = mh.Kaisu Then
                If Val(mh.MensekiData(i, 7)) = 4 Then
                    mypen.Dispose()
                    mypen = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 128, 0)))
                    mypen.Width = 120
                    M(1) = Int(Val(mh.MensekiData(i, 1)))
                    M(2) = Int(Val(mh.MensekiData(i, 2)))
                    M(3) = Int(Val(mh.MensekiData(i, 4)))
                    M(4) = Int(Val(mh.MensekiData(i, 5)))
                    描画Graphics.DrawLine(mypen, M(1), M(2), M(3), M(4))
                End If
            End If
        Next
        '青色
        For i = 0 To mh.MensekiCount - 1
            If Val(mh.MensekiData(i, 0)) = mh.Kaisu Then
                If Val(mh.MensekiData(i, 7)) = 1 Then
                    mypen.Dispose()
                    mypen = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 255)))
                    mypen.Width = 120
                    M(1) = Int(Val(mh.MensekiData(i, 1)))
                    M(2) = Int(Val(mh.MensekiData(i, 2)))
                    M(3) = Int(Val(mh.MensekiData(i, 4)))
                    M(4) = Int(Val(mh.MensekiData(i, 5)))
                    描画Graphics.DrawLine(mypen, M(1), M(2), M(3), M(4))
                End If
            End If
        Next
        For i = 0 To mh.MensekiCount - 1
            If Val(mh.MensekiData(i, 0)) = mh.Kaisu Then
                ' This pass tests column 9 rather than column 7, so a row already drawn by an
                ' earlier pass can be drawn again on top.
                If Val(mh.MensekiData(i, 9)) = 5 Then
                    mypen.Dispose()
                    mypen = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 255)))
                    mypen.Width = 120
                    M(1) = Int(Val(mh.MensekiData(i, 1)))
                    M(2) = Int(Val(mh.MensekiData(i, 2)))
                    M(3) = Int(Val(mh.MensekiData(i, 4)))
                    M(4) = Int(Val(mh.MensekiData(i, 5)))
                    描画Graphics.DrawLine(mypen, M(1), M(2), M(3), M(4))
                End If
            End If
        Next
        ' Releases whichever pen the last drawing pass left in mypen.
        mypen.Dispose()
        Exit Sub
    End Sub
End Class
