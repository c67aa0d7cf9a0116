' These are handlers and helpers of the main form. SaveUndoSnapshot writes either MensekiData or
' CadData as a binary file into one of ten slot files under the folder in ipy, chosen by iqg. The
' calculation-method panel is opened by 耐力壁計算方法_Click, toggled by 計内変方法_Click and closed by
' 計内変戻る_Click; the first disables the menus, group boxes, toolbar and tabs, and the close handler
' enables them again. 通り芯一括_Click switches a two-state mode kept only in the button's colour and
' rewrites column 7 of SinData. 開口更新禁止 clears drawing rows after a confirmation, and 一括読込_Click
' copies settings 370–379 into ten text boxes.
Imports System.IO

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks both the array and the file set from one test. When WorkSentakuSyile is 12, WorkStyle
    ''' is 110 and ijb is 0, MensekiData goes to the ofy…ogh files; otherwise CadData goes to
    ''' ogi…ogr. iqg from 1 to 10 selects the slot, and any other iqg writes nothing. For example,
    ''' iqg = 3 outside the first case writes CadData to ipy + ma.ml.ogk.
    ''' </summary>
    Private Sub SaveUndoSnapshot()

        If ma.mh.WorkSentakuSyile = 12 And ma.mh.WorkStyle = 110 And ijb = 0 Then
            If iqg = 1 Then
                ' The old file is deleted first because opening in Binary mode does not truncate.
                ' A snapshot smaller than the previous one would otherwise leave stale trailing
                ' bytes from the earlier write.
                If Dir$(ipy + ma.ml.ofy) <> "" Then
                    File.Delete(ipy + ma.ml.ofy)
                End If
                ' FreeFile returns an unused file number, which is kept in the shared field iqa.
                ' FilePut then writes the whole array from the start of the freshly created file,
                ' and FileClose releases the number.
                iqa = FreeFile()
                FileOpen(iqa, ipy + ma.ml.ofy, OpenMode.Binary, OpenAccess.Write)
                FilePut(iqa, ma.mh.MensekiData)
                FileClose(iqa)
            ElseIf iqg = 2 Then
                If Dir$(ipy + ma.ml.ofz) <> "" Then
                    File.Delete(ipy + ma.ml.ofz)
                End If
                iqa = FreeFile()
                FileOpen(iqa, ipy + ma.ml.ofz, OpenMode.Binary, OpenAccess.Write)
                FilePut(iqa, ma.mh.MensekiData)
                FileClose(iqa)
            ElseIf iqg = 3 Then
                If Dir$(ipy + ma.ml.oga) <> "" Then
                    File.Delete(ipy + ma.ml.oga)
                End If
                iqa = FreeFile()
                FileOpen(iqa, ipy + ma.ml.oga, OpenMode.Binary, OpenAccess.Write)
                FilePut(iqa, ma.mh.MensekiData)
                FileClose(iqa)
            ElseIf iqg = 4 Then
                If Dir$(ipy + ma.ml.ogb) <> "" Then
                    File.Delete(ipy + ma.ml.ogb)
                End If
                iqa = FreeFile()
                FileOpen(iqa, ipy + ma.ml.ogb, OpenMode.Binary, OpenAccess.Write)
                FilePut(iqa, ma.mh.MensekiData)
                FileClose(iqa)
            ElseIf iqg = 5 Then
                If Dir$(ipy + ma.ml.ogc) <> "" Then
                    File.Delete(ipy + ma.ml.ogc)
                End If
                iqa = FreeFile()
                FileOpen(iqa, ipy + ma.ml.ogc, OpenMode.Binary, OpenAccess.Write)
                FilePut(iqa, ma.mh.MensekiData)
                FileClose(iqa)
            ElseIf iqg = 6 Then
                If Dir$(ipy + ma.ml.ogd) <> "" Then
                    File.Delete(ipy + ma.ml.ogd)
                End If
                iqa = FreeFile()
                FileOpen(iqa, ipy + ma.ml.ogd, OpenMode.Binary, OpenAccess.Write)
                FilePut(iqa, ma.mh.MensekiData)
                FileClose(iqa)
            ElseIf iqg = 7 Then
                If Dir$(ipy + ma.ml.oge) <> "" Then
                    File.Delete(ipy + ma.ml.oge)
                End If
                iqa = FreeFile()
                FileOpen(iqa, ipy + ma.ml.oge, OpenMode.Binary, OpenAccess.Write)
                FilePut(iqa, ma.mh.MensekiData)
                FileClose(iqa)
            ElseIf iqg = 8 Then
                If Dir$(ipy + ma.ml.ogf) <> "" Then
                    File.Delete(ipy + ma.ml.ogf)
                End If
                iqa = FreeFile()
                FileOpen(iqa, ipy + ma.ml.ogf, OpenMode.Binary, OpenAccess.Write)
                FilePut(iqa, ma.mh.MensekiData)
                FileClose(iqa)
            ElseIf iqg = 9 Then
                If Dir$(ipy + ma.ml.ogg) <> "" Then
                    File.Delete(ipy + ma.ml.ogg)
                End If
                iqa = FreeFile()
                FileOpen(iqa, ipy + ma.ml.ogg, OpenMode.Binary, OpenAccess.Write)
                FilePut(iqa, ma.mh.MensekiData)
                FileClose(iqa)
            ElseIf iqg = 10 Then
                If Dir$(ipy + ma.ml.ogh) <> "" Then
                    File.Delete(ipy + ma.ml.ogh)
                End If
                iqa = FreeFile()
                FileOpen(iqa, ipy + ma.ml.ogh, OpenMode.Binary, OpenAccess.Write)
                FilePut(iqa, ma.mh.MensekiData)
                FileClose(iqa)
            End If
        Else
            ' This branch repeats the same delete-open-write-close sequence with CadData and a
            ' second, separate set of ten file names. Snapshots of the two arrays therefore never
            ' overwrite each other.
            If iqg = 1 Then
                If Dir$(ipy + ma.ml.ogi) <> "" Then
                    File.Delete(ipy + ma.ml.ogi)
                End If
                iqa = FreeFile()
                FileOpen(iqa, ipy + ma.ml.ogi, OpenMode.Binary, OpenAccess.Write)
                FilePut(iqa, ma.mh.CadData)
                FileClose(iqa)
            ElseIf iqg = 2 Then
                If Dir$(ipy + ma.ml.ogj) <> "" Then
                    File.Delete(ipy + ma.ml.ogj)
                End If
                iqa = FreeFile()
                FileOpen(iqa, ipy + ma.ml.ogj, OpenMode.Binary, OpenAccess.Write)
                FilePut(iqa, ma.mh.CadData)
                FileClose(iqa)
            ElseIf iqg = 3 Then
                If Dir$(ipy + ma.ml.ogk) <> "" Then
                    File.Delete(ipy + ma.ml.ogk)
                End If
                iqa = FreeFile()
                FileOpen(iqa, ipy + ma.ml.ogk, OpenMode.Binary, OpenAccess.Write)
                FilePut(iqa, ma.mh.CadData)
                FileClose(iqa)
            ElseIf iqg = 4 Then
                If Dir$(ipy + ma.ml.ogl) <> "" Then
                    File.Delete(ipy + ma.ml.ogl)
                End If
                iqa = FreeFile()
                FileOpen(iqa, ipy + ma.ml.ogl, OpenMode.Binary, OpenAccess.Write)
                FilePut(iqa, ma.mh.CadData)
                FileClose(iqa)
            ElseIf iqg = 5 Then
                If Dir$(ipy + ma.ml.ogm) <> "" Then
                    File.Delete(ipy + ma.ml.ogm)
                End If
                iqa = FreeFile()
                FileOpen(iqa, ipy + ma.ml.ogm, OpenMode.Binary, OpenAccess.Write)
                FilePut(iqa, ma.mh.CadData)
                FileClose(iqa)
            ElseIf iqg = 6 Then
                If Dir$(ipy + ma.ml.ogn) <> "" Then
                    File.Delete(ipy + ma.ml.ogn)
                End If
                iqa = FreeFile()
                FileOpen(iqa, ipy + ma.ml.ogn, OpenMode.Binary, OpenAccess.Write)
                FilePut(iqa, ma.mh.CadData)
                FileClose(iqa)
            ElseIf iqg = 7 Then
                If Dir$(ipy + ma.ml.ogo) <> "" Then
                    File.Delete(ipy + ma.ml.ogo)
                End If
                iqa = FreeFile()
                FileOpen(iqa, ipy + ma.ml.ogo, OpenMode.Binary, OpenAccess.Write)
                FilePut(iqa, ma.mh.CadData)
                FileClose(iqa)
            ElseIf iqg = 8 Then
                If Dir$(ipy + ma.ml.ogp) <> "" Then
                    File.Delete(ipy + ma.ml.ogp)
                End If
                iqa = FreeFile()
                FileOpen(iqa, ipy + ma.ml.ogp, OpenMode.Binary, OpenAccess.Write)
                FilePut(iqa, ma.mh.CadData)
                FileClose(iqa)
            ElseIf iqg = 9 Then
                If Dir$(ipy + ma.ml.ogq) <> "" Then
                    File.Delete(ipy + ma.ml.ogq)
                End If
                iqa = FreeFile()
                FileOpen(iqa, ipy + ma.ml.ogq, OpenMode.Binary, OpenAccess.Write)
                FilePut(iqa, ma.mh.CadData)
                FileClose(iqa)
            ElseIf iqg = 10 Then
                If Dir$(ipy + ma.ml.ogr) <> "" Then
                    File.Delete(ipy + ma.ml.ogr)
                End If
                iqa = FreeFile()
                FileOpen(iqa, ipy + ma.ml.ogr, OpenMode.Binary, OpenAccess.Write)
                FilePut(iqa, ma.mh.CadData)
                FileClose(iqa)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Disables every menu, both group boxes, the input panel, the toolbar and the tabs so that
    ''' only the centred panel stays usable. Only 計内変戻る_Click turns them back on. The label texts
    ''' are chosen from Miman900Chk and the current DFRenkabe.
    ''' </summary>
    Private Sub 耐力壁計算方法_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button耐力壁計算方法.Click
        ファイルToolStripMenuItem.Enabled() = False
        読込履歴ToolStripMenuItem.Enabled() = False
        編集ToolStripMenuItem.Enabled() = False
        通り芯編集ToolStripMenuItem.Enabled() = False
        表示ToolStripMenuItem.Enabled() = False
        印刷ToolStripMenuItem.Enabled() = False
        環境設定ToolStripMenuItem.Enabled() = False
        ヘルプToolStripMenuItem.Enabled() = False
        GroupBox1.Enabled() = False
        GroupBox2.Enabled() = False
        ' DoEvents lets the form repaint the disabled menus and group boxes before the labels are
        ' filled and the panel is shown.
        System.Windows.Forms.Application.DoEvents()

        Panel入力状態.Enabled = False
        ToolStrip1.Enabled() = False
        TabControl1.Enabled() = False

        ' Label304 is cleared so that it stays empty in the Miman900Chk = False case. In that case
        ' the method text goes into Label245 instead.
        Label304.Text = ""
        If mh.Miman900Chk = True Then
            Label245.Text = ml.ofx()
            If mh.DFRenkabe = True Then
                Label304.Text = ml.oft
            Else
                Label304.Text = ml.ofu
            End If
            Button計内変方法.Visible = True
        Else
            Button計内変方法.Visible = True
            If mh.DFRenkabe = True Then
                Label245.Text = ml.ofv()
            Else
                Label245.Text = ml.ofw()
            End If

        End If
        '-----------------------------------------------------------------------
        Panel計算内容変更.Left = Int((Me.Width - Panel計算内容変更.Width) / 2.0# - 3)
        ' Left above centres the panel and shifts it 3 pixels left. With a form width of 1000 and
        ' a panel width of 600, Left = Int(400 / 2 − 3) = 197. Top is fixed at 150.
        Panel計算内容変更.Top = 150
        Panel計算内容変更.Visible = True
        '-----------------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' Undoes the disabling done in 耐力壁計算方法_Click and hides the panel. The load-history menu is
    ''' re-enabled only when KOJIFOLDACount is above 0, so with no history it stays disabled.
    ''' </summary>
    Private Sub 計内変戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button計内変戻る.Click

        Dim w_000 As String = ""

        ファイルToolStripMenuItem.Enabled() = True
        If mh.KOJIFOLDACount > 0 Then
            読込履歴ToolStripMenuItem.Enabled() = True
        End If
        編集ToolStripMenuItem.Enabled() = True
        通り芯編集ToolStripMenuItem.Enabled() = True
        表示ToolStripMenuItem.Enabled() = True
        印刷ToolStripMenuItem.Enabled() = True
        環境設定ToolStripMenuItem.Enabled() = True
        ヘルプToolStripMenuItem.Enabled() = True
        GroupBox1.Enabled() = True
        GroupBox2.Enabled() = True
        System.Windows.Forms.Application.DoEvents()

        Panel入力状態.Enabled = True
        ToolStrip1.Enabled() = True
        TabControl1.Enabled() = True

        Panel計算内容変更.Visible = False

        ' Moves focus to the design overview panel once the calculation panel is hidden.
        Panel設計概要.Select()
    End Sub
    ''' <summary>
    ''' Flips DFRenkabe and rewrites the same label that 耐力壁計算方法_Click filled for the current
    ''' Miman900Chk. The shown text therefore keeps matching the flag: True shows oft or ofv, False
    ''' shows ofu or ofw.
    ''' </summary>
    Private Sub 計内変方法_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button計内変方法.Click
        If mh.Miman900Chk = True Then
            If mh.DFRenkabe = False Then
                Label304.Text = ml.oft()
                mh.DFRenkabe = True
            Else
                Label304.Text = ml.ofu()
                mh.DFRenkabe = False
            End If
        Else
            If mh.DFRenkabe = False Then
                Label245.Text = ml.ofv()
                mh.DFRenkabe = True
            Else
                Label245.Text = ml.ofw()
                mh.DFRenkabe = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' The button's ForeColor is the only stored state. Red means the next press switches to green
    ''' and re-evaluates every grid line; any other colour means the next press switches to red and
    ''' sets every line's column 7 to 9. Both directions ask first, and a No leaves both the colour
    ''' and SinData unchanged.
    ''' </summary>
    Private Sub 通り芯一括_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button通り芯一括.Click

        Dim w_CNT As Integer

        ' Only an exact red match takes this branch. A green button, or any other colour, falls to
        ' the Else branch.
        If Button通り芯一括.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0)) Then
            If MessageBox.Show(ml.ofo(), ml.ofp(), _
MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If

            Button通り芯一括.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 125, 0))
            ToolTip1.SetToolTip(Button通り芯一括, ml.ofq())
            ToolTip2.SetToolTip(Button通り芯一括, ml.ofq())

            If mh.SinCount > 0 Then
                ' SinData rows are numbered from 1 to SinCount, so row 0 is never touched.
                For w_CNT = 1 To mh.SinCount

                    ' TorisinHenNO serves as both the input and the output of Ippan_TorisinChk. It
                    ' is set to the row number before the call and read back afterwards.
                    mh.TorisinHenNO = w_CNT

                    mh.Ippan_TorisinChk()

                    ' A result of exactly 1000 stores 2 in column 7, and any other result stores
                    ' 9. For example, if row 4 returns 1000 it gets 2, while row 5 returning 5
                    ' gets 9.
                    If mh.TorisinHenNO = 1000 Then
                        mh.SinData(w_CNT, 7) = 2
                    Else
                        mh.SinData(w_CNT, 7) = 9
                    End If

                Next w_CNT
            End If
        Else
            If MessageBox.Show(ml.ofr(), ml.ofp(), _
MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If

            Button通り芯一括.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0))
            ToolTip1.SetToolTip(Button通り芯一括, ml.ofs())
            ToolTip2.SetToolTip(Button通り芯一括, ml.ofs())
            If mh.SinCount > 0 Then
                For w_CNT = 1 To mh.SinCount
                    mh.SinData(w_CNT, 7) = 9
                Next w_CNT
            End If
        End If

        ' Redraws the screen so that the changed column 7 values become visible.
        GamenSaihyoji()
    End Sub

    ''' <summary>
    ''' Only shows an information message; no state changes.
    ''' </summary>
    Private Sub 準耐力壁説明_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button準耐力壁説明.Click
        MessageBox.Show(ml.tqy(), ml.ofn(), _
MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

    End Sub
    ''' <summary>
    ''' Kaidate is first reset from WKaidate. Nothing is asked unless some row among 0 to LineCount
    ''' has a column-8 value of at least Kaidate + 2 and below 4. With Kaidate = 1, only rows
    ''' holding 3 trigger the prompt; with Kaidate = 2 or more, no row can pass both bounds, so the
    ''' routine returns silently.
    ''' </summary>
    Private Sub 開口更新禁止()
        Dim w_CNT As Integer
        Dim w_CNT2 As Integer

        ' With LineCount at 0 the routine returns before Kaidate is updated, so Kaidate keeps its
        ' previous value.
        If mh.LineCount = 0 Then Exit Sub

        mh.Kaidate = mh.WKaidate

        For w_CNT = 0 To mh.LineCount
            If mh.CadData(w_CNT, 8) >= mh.Kaidate + 2 And mh.CadData(w_CNT, 8) < 4 Then
                GoTo GOTOOUT010
            End If
        Next w_CNT
        ' Reached only when the scan found no triggering row, so the prompt and the clearing are
        ' both skipped.
        Exit Sub

GOTOOUT010:

        ' Only a No answer stops here; any other answer continues to the clearing loop.
        If MessageBox.Show(ml.ofm(), ml.kfm(), _
MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        For w_CNT = 0 To mh.LineCount
            ' The clearing test is wider than the trigger above: it has no upper bound of 4 and
            ' also takes any line whose column 0 is 8. Rows are zeroed across columns 0 to 15,
            ' and CompactDrawingTables then packs them out of the table.
            If mh.CadData(w_CNT, 8) >= mh.Kaidate + 2 Or mh.CadData(w_CNT, 0) = 8 Then
                For w_CNT2 = 0 To 15
                    mh.CadData(w_CNT, w_CNT2) = 0
                Next w_CNT2
            End If
        Next w_CNT

        ' HozonCHK is set once rows have been zeroed, before the tables are compacted and the
        ' screen is redrawn.
        mh.HozonCHK = True

        ' Compaction has to follow the zeroing, since it removes the rows that were blanked.
        ' GamenSaihyoji then draws the packed table.
        CompactDrawingTables()

        GamenSaihyoji()

    End Sub

    ''' <summary>
    ''' Returns with a message only when all ten settings 370–379 are empty. Otherwise, after a Yes,
    ''' entries 370–374 go to specification boxes 1–5 and entries 375–379 go to ratio boxes 1–5.
    ''' Empty entries are copied too, so they blank the matching boxes.
    ''' </summary>
    Private Sub 一括読込_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button特殊床倍率読込.Click

        If mh.KankyoSettei(370) = "" And mh.KankyoSettei(371) = "" And mh.KankyoSettei(372) = "" And
            mh.KankyoSettei(373) = "" And mh.KankyoSettei(374) = "" And
            mh.KankyoSettei(375) = "" And mh.KankyoSettei(376) = "" And mh.KankyoSettei(377) = "" And
            mh.KankyoSettei(378) = "" And mh.KankyoSettei(379) = "" Then

            MessageBox.Show(ml.ofk(), ml.ғ(), _
MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Any answer other than Yes leaves the ten text boxes as they were.
        If MessageBox.Show(ml.ofl(), ml.kfm(), _
MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        Text床倍率仕様1.Text = mh.KankyoSettei(370)
        Text床倍率仕様2.Text = mh.KankyoSettei(371)
        Text床倍率仕様3.Text = mh.KankyoSettei(372)
        Text床倍率仕様4.Text = mh.KankyoSettei(373)
        Text床倍率仕様5.Text = mh.KankyoSettei(374)

        Text床倍率1.Text = mh.KankyoSettei(375)
        Text床倍率2.Text = mh.KankyoSettei(376)
        Text床倍率3.Text = mh.KankyoSettei(377)
        Text床倍率4.Text = mh.KankyoSettei(378)
        Text床倍率5.Text = mh.KankyoSettei(379)


    End Sub


End Class
