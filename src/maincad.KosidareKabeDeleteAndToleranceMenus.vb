' Menu handlers that remove line records from the shared mh.CadData table, where each row has
' sixteen numeric columns: the record kind in column 0, end points in columns 1 to 4 and the floor
' number in column 8. Two handlers deal with kind-41 records, one on the current floor mh.Kaisu
' and one on every floor. They remove a record whose column 9 exceeds 1 when its truncated length
' falls outside 899 to 2001, or when mh.KaikokabeTairyokuChk rejects it. A third handler removes
' kind-4 records on the current floor that are nearly, but not exactly, axis-aligned, using a 50
' or 100 unit tolerance. A record is removed by zeroing its whole row. After the loop each handler
' calls CompactDrawingTables, then GamenSaihyoji, sets mh.HozonCHK and disables both undo
' controls.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the current floor only. The row filter requires kind 41 and column 8 equal to
    ''' mh.Kaisu.
    ''' </summary>
    Private Sub 腰垂壁削除各階ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 腰垂壁削除各階ToolStripMenuItem.Click

        ' The second button, No, is the default, so pressing Enter on the prompt cancels without
        ' touching any row.
        If MessageBox.Show(ml.Panel壁倍率1_Click_3, ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub

        If mh.LineCount = 0 Then Exit Sub


        Dim i As Integer
        Dim j As Integer
        ' Rows are scanned from index 1 to mh.LineCount inclusive, and a removed row is zeroed in
        ' place, so indexes stay stable during the loop.
        For i = 1 To mh.LineCount
            If mh.CadData(i, 0) = 41 And mh.CadData(i, 8) = mh.Kaisu Then

                ' The vertical, horizontal and sloped branches run the same length and check
                ' steps, so a change to the rules must be made in all three.
                If mh.CadData(i, 1) = mh.CadData(i, 3) Then

                    ' The length is the Euclidean distance truncated by Fix, so a row from (0,0)
                    ' to (1,899) gives 899.0005… and then 899, which is kept for checking.
                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(i, 3) - mh.CadData(i, 1)) ^ 2 + (mh.CadData(i, 4) - mh.CadData(i, 2)) ^ 2))

                    ' A row whose column 9 is 1 or less is never removed, whatever its length.
                    If mh.CadData(i, 9) > 1 Then
                        ' The band is exclusive at both ends in truncated units. Lengths 899 and
                        ' 2001 pass, while 898 or 2002 zero the whole row.
                        If mh.SumSyahen < 899 Or mh.SumSyahen > 2001 Then
                            For j = 0 To 15
                                mh.CadData(i, j) = 0
                            Next
                        Else
                            If mh.CadData(i, 9) > 1 Then
                                ' The check reads its input from a shared buffer. Slots 0 to 4
                                ' take the kind and end points, slot 5 the floor, slot 6 column 12
                                ' and slot 7 column 9.
                                mh.JunkabeDATAChk(0) = mh.CadData(i, 0)
                                mh.JunkabeDATAChk(1) = mh.CadData(i, 1)
                                mh.JunkabeDATAChk(2) = mh.CadData(i, 2)
                                mh.JunkabeDATAChk(3) = mh.CadData(i, 3)
                                mh.JunkabeDATAChk(4) = mh.CadData(i, 4)
                                mh.JunkabeDATAChk(5) = mh.CadData(i, 8)
                                mh.JunkabeDATAChk(6) = mh.CadData(i, 12)
                                mh.JunkabeDATAChk(7) = mh.CadData(i, 9)
                                Call mh.KaikokabeTairyokuChk()
                                ' The check returns its verdict through mh.KaikokabeKeisanChk.
                                ' False zeroes all sixteen columns, and True leaves the row
                                ' unchanged.
                                If mh.KaikokabeKeisanChk = False Then
                                    For j = 0 To 15
                                        mh.CadData(i, j) = 0
                                    Next
                                End If

                            End If

                        End If

                    End If

                ElseIf mh.CadData(i, 2) = mh.CadData(i, 4) Then
                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(i, 3) - mh.CadData(i, 1)) ^ 2 + (mh.CadData(i, 4) - mh.CadData(i, 2)) ^ 2))

                    If mh.CadData(i, 9) > 1 Then
                        If mh.SumSyahen < 899 Or mh.SumSyahen > 2001 Then
                            For j = 0 To 15
                                mh.CadData(i, j) = 0
                            Next
                        Else

                            If mh.CadData(i, 9) > 1 Then
                                mh.JunkabeDATAChk(0) = mh.CadData(i, 0)
                                mh.JunkabeDATAChk(1) = mh.CadData(i, 1)
                                mh.JunkabeDATAChk(2) = mh.CadData(i, 2)
                                mh.JunkabeDATAChk(3) = mh.CadData(i, 3)
                                mh.JunkabeDATAChk(4) = mh.CadData(i, 4)
                                mh.JunkabeDATAChk(5) = mh.CadData(i, 8)
                                mh.JunkabeDATAChk(6) = mh.CadData(i, 12)
                                mh.JunkabeDATAChk(7) = mh.CadData(i, 9)

                                Call mh.KaikokabeTairyokuChk()
                                If mh.KaikokabeKeisanChk = False Then
                                    For j = 0 To 15
                                        mh.CadData(i, j) = 0
                                    Next
                                End If
                            End If


                        End If

                    End If
                Else
                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(i, 3) - mh.CadData(i, 1)) ^ 2 + (mh.CadData(i, 4) - mh.CadData(i, 2)) ^ 2))
                    If mh.CadData(i, 9) > 1 Then
                        If mh.SumSyahen < 899 Or mh.SumSyahen > 2001 Then
                            For j = 0 To 15
                                mh.CadData(i, j) = 0
                            Next
                        Else
                            If mh.CadData(i, 9) > 1 Then
                                mh.JunkabeDATAChk(0) = mh.CadData(i, 0)
                                mh.JunkabeDATAChk(1) = mh.CadData(i, 1)
                                mh.JunkabeDATAChk(2) = mh.CadData(i, 2)
                                mh.JunkabeDATAChk(3) = mh.CadData(i, 3)
                                mh.JunkabeDATAChk(4) = mh.CadData(i, 4)
                                mh.JunkabeDATAChk(5) = mh.CadData(i, 8)
                                mh.JunkabeDATAChk(6) = mh.CadData(i, 12)
                                mh.JunkabeDATAChk(7) = mh.CadData(i, 9)

                                Call mh.KaikokabeTairyokuChk()
                                If mh.KaikokabeKeisanChk = False Then
                                    For j = 0 To 15
                                        mh.CadData(i, j) = 0
                                    Next
                                End If
                            End If

                        End If
                    End If
                End If
            End If
        Next

        ' The drawing is marked as changed even when the loop removed nothing.
        mh.HozonCHK = True

        ' The tables are compacted before GamenSaihyoji redraws the screen.
        Call CompactDrawingTables()
        Call GamenSaihyoji()
        戻るToolStripMenuItem.Enabled = False
        ' Both the menu item and the toolbar button for undo are turned off after the removal.
        ToolStrip戻る.Enabled = False
    End Sub


    ''' <summary>
    ''' This handler matches the current-floor version except that the row filter omits the floor
    ''' test, so kind-41 rows on every floor go through the same length band and capacity check.
    ''' </summary>
    Private Sub 腰垂壁削除全階ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 腰垂壁削除全階ToolStripMenuItem.Click

        ' The default No button again means Enter cancels the whole run.
        If MessageBox.Show(ml.Panel壁倍率1_Click_3, ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub

        If mh.LineCount = 0 Then Exit Sub

        Dim i As Integer
        Dim j As Integer
        For i = 1 To mh.LineCount
            ' Only the kind is tested here, so column 8 has no effect on which rows are examined.
            If mh.CadData(i, 0) = 41 Then


                If mh.CadData(i, 1) = mh.CadData(i, 3) Then


                    ' The length is truncated as in the current-floor handler; a row from (0,0) to
                    ' (2001,1) gives 2001.0002… and then 2001, so it stays in the band.
                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(i, 3) - mh.CadData(i, 1)) ^ 2 + (mh.CadData(i, 4) - mh.CadData(i, 2)) ^ 2))

                    If mh.CadData(i, 9) > 1 Then
                        If mh.SumSyahen < 899 Or mh.SumSyahen > 2001 Then
                            For j = 0 To 15
                                mh.CadData(i, j) = 0
                            Next
                        Else
                            If mh.CadData(i, 9) > 1 Then
                                mh.JunkabeDATAChk(0) = mh.CadData(i, 0)
                                mh.JunkabeDATAChk(1) = mh.CadData(i, 1)
                                mh.JunkabeDATAChk(2) = mh.CadData(i, 2)
                                mh.JunkabeDATAChk(3) = mh.CadData(i, 3)
                                mh.JunkabeDATAChk(4) = mh.CadData(i, 4)
                                mh.JunkabeDATAChk(5) = mh.CadData(i, 8)
                                mh.JunkabeDATAChk(6) = mh.CadData(i, 12)
                                mh.JunkabeDATAChk(7) = mh.CadData(i, 9)

                                ' The buffer must be filled just before this call, because the
                                ' same buffer slots are overwritten for each row.
                                Call mh.KaikokabeTairyokuChk()
                                If mh.KaikokabeKeisanChk = False Then
                                    For j = 0 To 15
                                        mh.CadData(i, j) = 0
                                    Next
                                End If

                            End If

                        End If
                    End If

                ElseIf mh.CadData(i, 2) = mh.CadData(i, 4) Then

                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(i, 3) - mh.CadData(i, 1)) ^ 2 + (mh.CadData(i, 4) - mh.CadData(i, 2)) ^ 2))
                    If mh.CadData(i, 9) > 1 Then
                        If mh.SumSyahen < 899 Or mh.SumSyahen > 2001 Then
                            For j = 0 To 15
                                mh.CadData(i, j) = 0
                            Next
                        Else
                            If mh.CadData(i, 9) > 1 Then
                                mh.JunkabeDATAChk(0) = mh.CadData(i, 0)
                                mh.JunkabeDATAChk(1) = mh.CadData(i, 1)
                                mh.JunkabeDATAChk(2) = mh.CadData(i, 2)
                                mh.JunkabeDATAChk(3) = mh.CadData(i, 3)
                                mh.JunkabeDATAChk(4) = mh.CadData(i, 4)
                                mh.JunkabeDATAChk(5) = mh.CadData(i, 8)
                                mh.JunkabeDATAChk(6) = mh.CadData(i, 12)
                                mh.JunkabeDATAChk(7) = mh.CadData(i, 9)

                                Call mh.KaikokabeTairyokuChk()
                                If mh.KaikokabeKeisanChk = False Then
                                    For j = 0 To 15
                                        mh.CadData(i, j) = 0
                                    Next
                                End If
                            End If


                        End If

                    End If
                Else

                    mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(i, 3) - mh.CadData(i, 1)) ^ 2 + (mh.CadData(i, 4) - mh.CadData(i, 2)) ^ 2))
                    If mh.CadData(i, 9) > 1 Then
                        If mh.SumSyahen < 899 Or mh.SumSyahen > 2001 Then
                            For j = 0 To 15
                                mh.CadData(i, j) = 0
                            Next
                        Else
                            If mh.CadData(i, 9) > 1 Then
                                mh.JunkabeDATAChk(0) = mh.CadData(i, 0)
                                mh.JunkabeDATAChk(1) = mh.CadData(i, 1)
                                mh.JunkabeDATAChk(2) = mh.CadData(i, 2)
                                mh.JunkabeDATAChk(3) = mh.CadData(i, 3)
                                mh.JunkabeDATAChk(4) = mh.CadData(i, 4)
                                mh.JunkabeDATAChk(5) = mh.CadData(i, 8)
                                mh.JunkabeDATAChk(6) = mh.CadData(i, 12)
                                mh.JunkabeDATAChk(7) = mh.CadData(i, 9)

                                Call mh.KaikokabeTairyokuChk()
                                If mh.KaikokabeKeisanChk = False Then
                                    For j = 0 To 15
                                        mh.CadData(i, j) = 0
                                    Next
                                End If
                            End If


                        End If
                    End If
                End If
            End If
        Next

        ' The change flag, compaction, redraw and undo shutdown follow in the same order as in the
        ' current-floor handler.
        mh.HozonCHK = True
        Call CompactDrawingTables()
        Call GamenSaihyoji()

        戻るToolStripMenuItem.Enabled = False
        ToolStrip戻る.Enabled = False
    End Sub

    ''' <summary>
    ''' One handler serves both tolerance menu items. It removes kind-4 rows on the current floor
    ''' whose end points differ by less than the tolerance along one axis but are not exactly equal
    ''' along either axis.
    ''' </summary>
    Private Sub 誤差100mm未満ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 誤差50mm未満ToolStripMenuItem.Click, 誤差100mm未満ToolStripMenuItem.Click

        ' Nothing happens unless mh.WorkSentakuSyile is 1, and nothing happens when the table is
        ' empty.
        If mh.WorkSentakuSyile <> 1 Then Exit Sub

        If mh.LineCount = 0 Then Exit Sub

        Dim i As Integer
        Dim j As Integer
        ' The menu item's Tag picks the rule: 1 runs the 50 mm rule and 2 the 100 mm rule; any
        ' other value matches neither case and only turns undo off.
        Select Case sender.Tag
            ' The 50 unit rule: the legend panel is laid out and shown, and the screen is redrawn
            ' with mh.KabeSiyoHyoji set to 1 before the user is asked to confirm.
            Case 1
                mh.KabeSiyoHyoji = 1
                Call LayoutSujikaiLegendPanel()
                Panel筋かい表.Visible = True
                Call GamenSaihyoji()
                ' Any answer other than No runs the removal. A No still falls through to the
                ' redisplay, compaction and change flag below.
                If MessageBox.Show(ml.Panel壁倍率1_Click_22, ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.No Then

                    ' This loop starts at row 0, unlike the removal handlers above, which start at
                    ' 1.
                    For i = 0 To mh.LineCount
                        If mh.CadData(i, 0) = 4 And mh.CadData(i, 8) = mh.Kaisu Then
                            ' An exactly vertical or horizontal row is skipped. For example,
                            ' (1000,2000) to (1000,4000) is kept.
                            If mh.CadData(i, 1) = mh.CadData(i, 3) Or mh.CadData(i, 2) = mh.CadData(i, 4) Then
                                '0距離の場合
                                Continue For
                            Else


                                '0度の時の線と判断 距離判断基準50mm 目線を揃える


                                If Math.Abs(mh.CadData(i, 1) - mh.CadData(i, 3)) < 50 Or Math.Abs(mh.CadData(i, 2) - mh.CadData(i, 4)) < 50 Then

                                    '梁と判定される
                                    For j = 0 To 15
                                        ' Example: (1000,2000) to (1030,4000) has an x difference
                                        ' of 30, below 50, so the row is zeroed. With a difference
                                        ' of 70 it survives this rule but not the 100 unit one.
                                        mh.CadData(i, j) = 0
                                    Next

                                End If


                            End If
                        End If
                    Next
                End If

                ' Display mode 1 is reset to 0 and the tables are compacted whether or not the
                ' user confirmed.
                mh.KabeSiyoHyoji = 0
                Call CompactDrawingTables()

                標準壁表示ToolStripMenuItem.Checked = True
                斜め壁表示ToolStripMenuItem.Checked = False

                ' The panel is hidden while LayoutSujikaiCountPanel runs, then its visibility is set from the
                ' sub-panel menu check.
                Panel筋かい表.Visible = False
                Call LayoutSujikaiCountPanel()
                ' After the count panel is laid out, the sub-panel menu check decides whether the
                ' panel stays visible.
                If サブパネルToolStripMenuItem.Checked Then
                    Panel筋かい表.Visible = True
                Else
                    Panel筋かい表.Visible = False
                End If


                ' The change flag is set even if the user answered No and no row was removed.
                mh.HozonCHK = True

                Call GamenSaihyoji()
            ' The 100 unit rule follows the same steps as case 1, with only the prompt text and
            ' the threshold different.
            Case 2
                mh.KabeSiyoHyoji = 1
                Call LayoutSujikaiLegendPanel()
                Panel筋かい表.Visible = True
                Call GamenSaihyoji()
                If MessageBox.Show(ml.Panel壁倍率1_Click_23, ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.No Then

                    For i = 0 To mh.LineCount
                        If mh.CadData(i, 0) = 4 And mh.CadData(i, 8) = mh.Kaisu Then
                            ' Exactly axis-aligned rows are skipped here too, so a zero difference
                            ' on either axis never triggers removal.
                            If mh.CadData(i, 1) = mh.CadData(i, 3) Or mh.CadData(i, 2) = mh.CadData(i, 4) Then
                                '0距離の場合
                                Continue For
                            Else


                                '0度の時の線と判断 距離判断基準100mm 目線を揃える


                                If Math.Abs(mh.CadData(i, 1) - mh.CadData(i, 3)) < 100 Or Math.Abs(mh.CadData(i, 2) - mh.CadData(i, 4)) < 100 Then

                                    '梁と判定される
                                    For j = 0 To 15
                                        ' Example: an x difference of 70 is below 100, so the row
                                        ' is zeroed under this rule.
                                        mh.CadData(i, j) = 0
                                    Next

                                End If


                            End If
                        End If
                    Next
                End If

                ' As in case 1, display mode and compaction run after the prompt regardless of the
                ' answer.
                mh.KabeSiyoHyoji = 0
                Call CompactDrawingTables()

                標準壁表示ToolStripMenuItem.Checked = True
                斜め壁表示ToolStripMenuItem.Checked = False

                Panel筋かい表.Visible = False
                Call LayoutSujikaiCountPanel()
                If サブパネルToolStripMenuItem.Checked Then
                    Panel筋かい表.Visible = True
                Else
                    Panel筋かい表.Visible = False
                End If


                ' The change flag is set here without checking whether any row was zeroed.
                mh.HozonCHK = True

                Call GamenSaihyoji()

        End Select
        戻るToolStripMenuItem.Enabled = False
        ' Undo is disabled on every path that passes the two early exits, including a Tag that
        ' matches neither case.
        ToolStrip戻る.Enabled = False
    End Sub


End Class
