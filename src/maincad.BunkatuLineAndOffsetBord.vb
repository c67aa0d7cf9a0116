Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' The segment goes into row BunkatuCount, with columns 1-2 as the start and 3-4 as the end.
    ''' BunkatuCount is not advanced here.
    ''' </summary>
    Private Sub StoreBunkatuLine()
        '入力データによる図面の書きだし
        If Int(DragStartY * 10) / 10 = Int(DragEndY * 10) / 10 Then
            ' Horizontal rows store DragStartY as both y values and put the smaller x first.
            If DragStartX < DragEndX Then
                ' Stored values use Int(v*10+0.1)/10, so a value within 0.01 below the next tenth
                ' rounds up. For example, 12.395 gives 12.4 and 12.35 gives 12.3. Int floors, so
                ' negative values move toward the lower tenth.
                BunkatuData(BunkatuCount, 1) = Int(DragStartX * 10 + 0.1) / 10
                BunkatuData(BunkatuCount, 2) = Int(DragStartY * 10 + 0.1) / 10
                BunkatuData(BunkatuCount, 3) = Int(DragEndX * 10 + 0.1) / 10
                BunkatuData(BunkatuCount, 4) = Int(DragStartY * 10 + 0.1) / 10
            Else
                ' Reversed drags swap the x values so each horizontal row runs from smaller to
                ' larger x; dragging from x 50.0 to 20.0 stores 20.0 then 50.0, both at
                ' DragStartY.
                BunkatuData(BunkatuCount, 1) = Int(DragEndX * 10 + 0.1) / 10
                BunkatuData(BunkatuCount, 2) = Int(DragStartY * 10 + 0.1) / 10
                BunkatuData(BunkatuCount, 3) = Int(DragStartX * 10 + 0.1) / 10
                BunkatuData(BunkatuCount, 4) = Int(DragStartY * 10 + 0.1) / 10
            End If
        ElseIf Int(DragStartX * 10) / 10 = Int(DragEndX * 10) / 10 Then
            ' Vertical rows store DragStartX as both x values and put the smaller y first.
            If DragStartY < DragEndY Then
                BunkatuData(BunkatuCount, 1) = Int(DragStartX * 10 + 0.1) / 10
                BunkatuData(BunkatuCount, 2) = Int(DragStartY * 10 + 0.1) / 10
                BunkatuData(BunkatuCount, 3) = Int(DragStartX * 10 + 0.1) / 10
                BunkatuData(BunkatuCount, 4) = Int(DragEndY * 10 + 0.1) / 10
            Else
                ' An upward drag stores DragEndY first, so the vertical row still runs from
                ' smaller to larger y, with both x values taken from DragStartX.
                BunkatuData(BunkatuCount, 1) = Int(DragStartX * 10 + 0.1) / 10
                BunkatuData(BunkatuCount, 2) = Int(DragEndY * 10 + 0.1) / 10
                BunkatuData(BunkatuCount, 3) = Int(DragStartX * 10 + 0.1) / 10
                BunkatuData(BunkatuCount, 4) = Int(DragStartY * 10 + 0.1) / 10
            End If
        Else
            '入力データによる図面の書きだし
            If Math.Abs(DragStartX - DragEndX) >= Math.Abs(DragStartY - DragEndY) Then
                ' For a sloped drag the longer axis picks the order: when the x span is at least
                ' the y span, the point with the smaller x comes first. Each point keeps its own x
                ' and y, so for start (10, 0) and end (4, 3) the x span of 6 beats 3 and the row
                ' becomes 4, 3, 10, 0.
                If DragStartX < DragEndX Then
                    BunkatuData(BunkatuCount, 1) = Int(DragStartX * 10 + 0.1) / 10
                    BunkatuData(BunkatuCount, 2) = Int(DragStartY * 10 + 0.1) / 10
                    BunkatuData(BunkatuCount, 3) = Int(DragEndX * 10 + 0.1) / 10
                    BunkatuData(BunkatuCount, 4) = Int(DragEndY * 10 + 0.1) / 10
                Else
                    BunkatuData(BunkatuCount, 1) = Int(DragEndX * 10 + 0.1) / 10
                    BunkatuData(BunkatuCount, 2) = Int(DragEndY * 10 + 0.1) / 10
                    BunkatuData(BunkatuCount, 3) = Int(DragStartX * 10 + 0.1) / 10
                    BunkatuData(BunkatuCount, 4) = Int(DragStartY * 10 + 0.1) / 10
                End If
            Else
                ' When the y span is larger, the point with the smaller y comes first instead,
                ' again moving each point's x and y together.
                If DragStartY < DragEndY Then
                    BunkatuData(BunkatuCount, 1) = Int(DragStartX * 10 + 0.1) / 10
                    BunkatuData(BunkatuCount, 2) = Int(DragStartY * 10 + 0.1) / 10
                    BunkatuData(BunkatuCount, 3) = Int(DragEndX * 10 + 0.1) / 10
                    BunkatuData(BunkatuCount, 4) = Int(DragEndY * 10 + 0.1) / 10
                Else
                    BunkatuData(BunkatuCount, 1) = Int(DragEndX * 10 + 0.1) / 10
                    BunkatuData(BunkatuCount, 2) = Int(DragEndY * 10 + 0.1) / 10
                    BunkatuData(BunkatuCount, 3) = Int(DragStartX * 10 + 0.1) / 10
                    BunkatuData(BunkatuCount, 4) = Int(DragStartY * 10 + 0.1) / 10
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' With HeikoHukusyaChk off, this disables the main controls through DisableMainMenusAndBoard
    ''' and opens OffsetBord. With it on, it re-enables the panel, both group boxes, the tool strip
    ''' and main_bord, then closes OffsetBord.
    ''' </summary>
    Private Sub ToggleOffsetBordDialog()
        ' The flag is cleared before closing, so the next call opens the dialog again.
        If HeikoHukusyaChk Then

            ' Pending window messages are processed before the controls are re-enabled and the
            ' dialog is closed.
            Application.DoEvents()

            Panel入力状態.Enabled = True
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
            ToolStrip1.Enabled = True
            main_bord.Enabled = True
            HeikoHukusyaChk = False

            ' Checking RadioButton選択 returns the input-mode choice to that button once the dialog
            ' closes.
            RadioButton選択.Checked = True

            OffsetBord.Close()
        Else
            DisableMainMenusAndBoard()
            ' HiutiChk is set before Show, so it already holds 2 when OffsetBord opens;
            ' ToggleOffsetBordMenuLock uses 3 instead.
            HiutiChk = 2
            OffsetBord.Show()

        End If
    End Sub
    ''' <summary>
    ''' Works as the same toggle as ToggleOffsetBordDialog. Its lock path disables each top-level
    ''' menu item and the groups directly, writes a status message, and opens OffsetBord with
    ''' HiutiChk 3.
    ''' </summary>
    Private Sub ToggleOffsetBordMenuLock()
        '処理中のメニュー使用不可
        If HeikoHukusyaChk = False Then

            ファイルToolStripMenuItem.Enabled = False
            読込履歴ToolStripMenuItem.Enabled = False
            編集ToolStripMenuItem.Enabled = False
            通り芯編集ToolStripMenuItem.Enabled = False
            表示ToolStripMenuItem.Enabled = False
            印刷ToolStripMenuItem.Enabled = False
            環境設定ToolStripMenuItem.Enabled = False
            ヘルプToolStripMenuItem.Enabled = False

            GroupBox1.Enabled = False
            GroupBox2.Enabled = False
            ToolStrip1.Enabled = False
            main_bord.Enabled = False

            ToolStripStatusLabel1.Text = "処理を中止します"
            HiutiChk = 3
            OffsetBord.Show()

        Else
            ' The unlock path matches ToggleOffsetBordDialog's: pending messages are processed,
            ' the controls re-enabled, the flag cleared, RadioButton選択 checked and OffsetBord
            ' closed.
            Application.DoEvents()

            Panel入力状態.Enabled = True
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
            ToolStrip1.Enabled = True
            main_bord.Enabled = True
            HeikoHukusyaChk = False

            RadioButton選択.Checked = True

            OffsetBord.Close()

        End If

    End Sub

End Class
