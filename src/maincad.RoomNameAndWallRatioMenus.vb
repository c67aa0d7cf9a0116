' Menu and button handlers on the main form switch drawing and wall-rating options and save the
' room-name text. Several handlers serve more than one control and branch on sender.Tag, so each
' control's Tag value chooses what the handler does. The handlers share form-level state: flags
' such as L1HasiraCHK, TutiKABEBairituChk, TutinuriKABEChk and GRIDONCHK, and the CadData table,
' whose rows of kind 4 are rewritten when the high wall-rating option is turned off. The
' input-listing handler disables the menus, panels and drawing board before it shows SetugoKekka.
' The room-name handler enables that same set again and also enables Button接合金物一覧. Display
' handlers finish by redrawing through GamenSaihyoji or DrawJikugumiView.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------------------------------------------
    '部屋名編集設定Click
    '------------------------------------------------------------------------------------------------
    Private Sub Button部屋名編集設定_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button部屋名編集設定.Click, Button部屋名編集戻る.Click
        '------------------------------------------------------------------------------------------------
        Dim A$
        ' Majide holds the MsgBox answer, and DR holds the result of Dir, where an empty string
        ' means no file matched the path.
        Dim Majide$ = "", DR$ = ""
        '------------------------------------------------------------------------------------------------
        A = ""
        ' Tag 100 is the set button; any other tag, such as the back button's, skips saving and
        ' goes straight to restoring the menus and panels below.
        Select Case sender.Tag
            Case 100 '設定Click
                ' DefaultButton2 makes No the default, so pressing Enter cancels; cancelling exits
                ' before the UI is restored, so the room-name panel stays open and the menus stay
                ' as they were.
                Majide = MsgBox(ml.HENKO, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question)
                If Majide = MsgBoxResult.No Then
                    Exit Sub
                End If
                A = KihonFolder & ml.ұ
                '-----------------------------------
                DR = Dir(A)
                ' Deletion runs only when Dir found an earlier file at the path; otherwise the
                ' file is simply created by the open below.
                If DR <> "" Then
                    ' FozonHenkoChk2 picks between File.Delete and VB Kill; either way the old
                    ' file is gone before it is written again.
                    If FozonHenkoChk2 = True Then
                        System.IO.File.Delete(A)
                    Else
                        Kill(A)
                    End If
                End If
                '-----------------------------------
                iqa = FreeFile()
                ' Output mode creates the file fresh, and Print writes the whole text box contents
                ' in one call, without adding a trailing line break.
                FileOpen(iqa, A, OpenMode.Output)
                Print(iqa, Text部屋名編集.Text)
                ' Closing the file frees the number from FreeFile, so later FreeFile calls can
                ' hand it out again.
                FileClose(iqa)

                '-----------------------------------
                List室名一覧.Items.Clear()
                ' The list is cleared before SitumeisyouHyouzi runs, and TITLEKEY plus a blank line are
                ' appended after it.
                Call SitumeisyouHyouzi()  '履歴復元
                List室名一覧.Items.Add(ml.TITLEKEY)
                List室名一覧.Items.Add("")
        End Select
        ファイルToolStripMenuItem.Enabled = True
        ' The reading-history menu is turned back on only when KOJIFOLDACount is above zero; with
        ' zero it keeps whatever state it had.
        If KOJIFOLDACount > 0 Then
            読込履歴ToolStripMenuItem.Enabled = True
        End If
        編集ToolStripMenuItem.Enabled = True
        通り芯編集ToolStripMenuItem.Enabled = True
        表示ToolStripMenuItem.Enabled = True
        印刷ToolStripMenuItem.Enabled = True
        環境設定ToolStripMenuItem.Enabled = True
        ヘルプToolStripMenuItem.Enabled = True
        ' DoEvents processes pending window messages between the menu updates and the panel
        ' updates.
        Application.DoEvents()
        Panel入力状態.Enabled = True
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        Button接合金物一覧.Enabled = True
        ToolStrip1.Enabled = True
        main_bord.Enabled = True
        ' Hiding the panel is the last step on both the set and back paths, after every control
        ' has been enabled again.
        Panel部屋名編集.Visible = False
    End Sub

    '------------------------------------------------------------------------------------------------------------
    '柱倍率の設定
    '------------------------------------------------------------------------------------------------------------
    Private Sub Ｌ１１０ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ｌ１１２ToolStripMenuItem.Click, Ｌ１１０ToolStripMenuItem.Click
        '------------------------------------------------------------------------------------------------------------
        Select Case sender.tag
            ' Tags 1 and 2 make the two menu items act as a radio pair, with exactly one checked;
            ' L1HasiraCHK is True only for tag 1.
            Case 1
                Ｌ１１０ToolStripMenuItem.Checked = True
                Ｌ１１２ToolStripMenuItem.Checked = False
                L1HasiraCHK = True
            Case 2
                Ｌ１１０ToolStripMenuItem.Checked = False
                Ｌ１１２ToolStripMenuItem.Checked = True
                L1HasiraCHK = False
        End Select
    End Sub

    '------------------------------------------------------------------------------------------------------------
    '               土塗壁倍率を１０以上ToolStripMenuItem_Click
    '------------------------------------------------------------------------------------------------------------
    Private Sub 土塗壁倍率を１０以上ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 土塗壁倍率を１０以上ToolStripMenuItem.Click
        '------------------------------------------------------------------------------------------------------------
        Dim I As Integer
        Dim Majide As String
        '------------------------------------------------------------------------------------------------------------
        If 土塗壁倍率を１０以上ToolStripMenuItem.Checked = True Then
            ' The loop looks for any row whose column 0 is 4. If none exists, or LineCount is 0,
            ' control jumps to TUTIKASKIP, and only the flag, the menu and the spec group are
            ' reset.
            If LineCount > 0 Then
                For I = 1 To LineCount
                    If CadData(I, 0) = 4 Then
                        GoTo TUTIKABS
                    End If
                Next
                GoTo TUTIKASKIP
TUTIKABS:
                ' Before the question, the side list for the current WorkStyle range is refreshed
                ' or cleared. The memo lists are rebuilt only when KabeNyuryokujiSiyouChk is set,
                ' and which list is built depends on Radio軸組工法.
                If WorkStyle >= 8 And WorkStyle <= 17 Then '軸組工法
                    If KabeNyuryokujiSiyouChk = True Then
                        If Radio軸組工法.Checked = True Then
                            Call ListJikugumiKabeMemo()
                        Else
                            Call ListWakugumiKabeMemo()
                        End If
                    End If
                ElseIf WorkStyle = 34 Then
                    ListBox8.Items.Clear()
                    ListBox8.Visible = False
                ElseIf WorkStyle >= 25 And WorkStyle <= 30 Or WorkStyle = 78 Then
                    Call ListSpanBunkatuPositions()
                ElseIf WorkStyle >= 40 And WorkStyle <= 59 Then
                    Call ListTokusyuKabeYoso()
                End If
                ' DefaultButton1 makes Yes the default here. Answering No exits with the menu
                ' still checked, TutiKABEBairituChk unchanged and no rows modified.
                Majide = MsgBox(ml.HENKOROOT, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.Question)
                If Majide = vbNo Then
                    Exit Sub
                End If
                ' Each kind-4 row's column 9 selects an allowed set for column 10. A value outside
                ' the set is replaced by the smallest member of that set, and rows whose column 9
                ' matches none of the listed values are left alone.
                For I = 1 To LineCount
                    If CadData(I, 0) = 4 Then
                        If CadData(I, 9) = 1 Then
                            If CadData(I, 10) = 1 Or CadData(I, 10) = 2 Or CadData(I, 10) = 4 Then
                            Else
                                CadData(I, 10) = 1
                            End If
                        ElseIf CadData(I, 9) = 1.5 Then
                            If CadData(I, 10) = 1 Or CadData(I, 10) = 2 Or CadData(I, 10) = 4 Or CadData(I, 10) = 5 Or CadData(I, 10) = 6 Or CadData(I, 10) = 8 Then
                            Else
                                CadData(I, 10) = 1
                            End If
                        ElseIf CadData(I, 9) = 2 Then
                            If CadData(I, 10) = 1 Or CadData(I, 10) = 2 Or CadData(I, 10) = 3 Or CadData(I, 10) = 4 Or CadData(I, 10) = 5 Or CadData(I, 10) = 6 Or CadData(I, 10) = 8 Then
                            Else
                                CadData(I, 10) = 1
                            End If
                        ElseIf CadData(I, 9) = 2.5 Then
                            If CadData(I, 10) = 4 Or CadData(I, 10) = 5 Or CadData(I, 10) = 6 Or CadData(I, 10) = 7 Or CadData(I, 10) = 8 Or CadData(I, 10) = 9 Or CadData(I, 10) = 10 Then
                            Else
                                ' For example, a row with column 9 = 2.5 and column 10 = 3 fails
                                ' the 4 to 10 test and becomes 4, while column 10 = 6 is kept.
                                CadData(I, 10) = 4
                            End If
                        ElseIf CadData(I, 9) = 3 Then
                            If CadData(I, 10) = 1 Or CadData(I, 10) = 2 Or CadData(I, 10) = 3 Or CadData(I, 10) = 4 Or CadData(I, 10) = 8 Or CadData(I, 10) = 9 Or CadData(I, 10) = 10 Or CadData(I, 10) = 12 Or CadData(I, 10) = 13 Or CadData(I, 10) = 14 Or CadData(I, 10) = 15 Then
                            Else
                                CadData(I, 10) = 1
                            End If
                        ElseIf CadData(I, 9) = 3.5 Then
                            If CadData(I, 10) = 5 Or CadData(I, 10) = 6 Or CadData(I, 10) = 7 Or CadData(I, 10) = 8 Or CadData(I, 10) = 9 Or CadData(I, 10) = 10 Or CadData(I, 10) = 12 Or CadData(I, 10) = 13 Or CadData(I, 10) = 14 Or CadData(I, 10) = 15 Or CadData(I, 10) = 16 Or CadData(I, 10) = 17 Then
                            Else
                                ' For example, column 9 = 3.5 with column 10 = 11 falls in the gap
                                ' between 10 and 12, so it becomes 5.
                                CadData(I, 10) = 5
                            End If
                        ElseIf CadData(I, 9) = 4 Then
                            If CadData(I, 10) = 3 Or CadData(I, 10) = 4 Or CadData(I, 10) = 8 Or CadData(I, 10) = 9 Or CadData(I, 10) = 10 Or CadData(I, 10) = 11 Or CadData(I, 10) = 12 Or CadData(I, 10) = 13 Or CadData(I, 10) = 14 Or CadData(I, 10) = 15 Or CadData(I, 10) = 16 Or CadData(I, 10) = 17 Then
                            Else
                                CadData(I, 10) = 3
                            End If
                        ElseIf CadData(I, 9) = 4.5 Then
                            If CadData(I, 10) = 7 Or CadData(I, 10) = 8 Or CadData(I, 10) = 9 Or CadData(I, 10) = 10 Or CadData(I, 10) = 11 Or CadData(I, 10) = 12 Or CadData(I, 10) = 13 Then
                            Else
                                CadData(I, 10) = 7
                            End If
                        ElseIf CadData(I, 9) = 5 Then
                            If CadData(I, 10) = 3 Or CadData(I, 10) = 4 Or CadData(I, 10) = 8 Or CadData(I, 10) = 9 Or CadData(I, 10) = 10 Or CadData(I, 10) = 11 Or CadData(I, 10) = 12 Or CadData(I, 10) = 13 Or CadData(I, 10) = 14 Or CadData(I, 10) = 15 Or CadData(I, 10) = 18 Then
                            Else
                                CadData(I, 10) = 3
                            End If
                        End If

                    End If
                Next
            End If
            '-----------------------------------------------------------------------------
TUTIKASKIP:
            土塗壁倍率を１０以上ToolStripMenuItem.Checked = False
            ' This point is reached both after the rows are normalised and through the jump taken
            ' when no kind-4 row exists.
            TutiKABEBairituChk = False
            ' If any of the nine RadioButton壁 options is checked while the spec group is hidden,
            ' the group is shown again with Radio壁仕様1 selected, so the spec choice never stays
            ' hidden for those options.
            If (RadioButton壁10.Checked Or RadioButton壁15.Checked Or RadioButton壁20.Checked Or RadioButton壁25.Checked Or RadioButton壁30.Checked Or RadioButton壁35.Checked Or RadioButton壁40.Checked Or RadioButton壁45.Checked Or RadioButton壁50.Checked) And Group壁仕様.Visible = False Then
                Group壁仕様.Visible = True
                Radio壁仕様1.Checked = True
            End If
            '-----------------------------------------------------------------------------
        Else
            ' The enabling path asks first, and No leaves everything unchanged. CadData rows are
            ' not touched on this path, only the flag, the menu and the spec group.
            Majide = MsgBox(ml.HENKO_KABE, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.Question)
            If Majide = vbNo Then
                Exit Sub
            End If
            If WorkStyle >= 8 And WorkStyle <= 17 Then '軸組工法
                ListBox8.Items.Clear()
                ListBox8.Visible = False
            End If
            土塗壁倍率を１０以上ToolStripMenuItem.Checked = True
            TutiKABEBairituChk = True
            ' Hiding the spec group also resets it to Radio壁仕様1, so it comes back in a known state
            ' when the option is later turned off.
            If Group壁仕様.Visible = True Then
                Group壁仕様.Visible = False
                Radio壁仕様1.Checked = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' TutinuriKABEChk is toggled together with the menu check mark, with a different message for
    ''' each direction. Nothing is redrawn and no row data changes here.
    ''' </summary>
    Private Sub 壁倍率05を土塗壁ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 壁倍率05を土塗壁ToolStripMenuItem.Click
        If 壁倍率05を土塗壁ToolStripMenuItem.Checked = True Then
            TutinuriKABEChk = False
            壁倍率05を土塗壁ToolStripMenuItem.Checked = False
            Call MsgBox(ml.TutinuriMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, ml.TITLE)
        Else
            TutinuriKABEChk = True
            壁倍率05を土塗壁ToolStripMenuItem.Checked = True
            Call MsgBox(ml.TutinuriMsg2, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, ml.TITLE)
        End If
    End Sub
    '------------------------------------------------------------------------------------------------------------
    '                           入力内容一覧ToolStripMenuItem_Click()
    '------------------------------------------------------------------------------------------------------------
    Private Sub 入力内容一覧ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 入力内容一覧ToolStripMenuItem.Click
        '------------------------------------------------------------------------------------------------------------
        If LineCount = 0 Then
            Exit Sub
        End If
        ファイルToolStripMenuItem.Enabled = False
        読込履歴ToolStripMenuItem.Enabled = False
        編集ToolStripMenuItem.Enabled = False
        通り芯編集ToolStripMenuItem.Enabled = False
        表示ToolStripMenuItem.Enabled = False
        印刷ToolStripMenuItem.Enabled = False
        環境設定ToolStripMenuItem.Enabled = False
        ヘルプToolStripMenuItem.Enabled = False
        Application.DoEvents()
        Panel入力状態.Enabled = False
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        ToolStrip1.Enabled = False
        main_bord.Enabled = False
        ' KekkaFormChk is set to 3 before SetugoKekka is shown. Everything disabled above stays
        ' disabled after this handler returns.
        KekkaFormChk = 3
        SetugoKekka.Show()
    End Sub

    '------------------------------------------------------------------------------------------------------------
    '               環境設定内容ToolStripMenuItem_Click()
    '------------------------------------------------------------------------------------------------------------
    Private Sub 環境設定内容ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 環境設定内容ToolStripMenuItem.Click, 任意軸名ToolStripMenuItem.Click, デフォルトToolStripMenuItem.Click
        '------------------------------------------------------------------------------------------------------------
        Dim A As Object
        '------------------------------------------------------------------------------------------------------------
        A = sender.Tag
        ' Tags 1 to 3 make the three items a radio group. The cases differ only in which item is
        ' checked and in Group原点, which is hidden for tag 2 and shown for the others, and only
        ' when WorkSentakuSyile is 2.
        Select Case A
            Case 1 '環境設定内容ToolStripMenuItem_Click
                環境設定内容ToolStripMenuItem.Checked = True
                任意軸名ToolStripMenuItem.Checked = False
                デフォルトToolStripMenuItem.Checked = False
                If WorkSentakuSyile = 2 Then
                    Group原点.Visible = True
                End If
                ' JikuHyoji chooses the redraw: 0 uses GamenSaihyoji, 1 or 2 uses
                ' DrawJikugumiView, and any other value leaves the screen as it is.
                If JikuHyoji = 0 Then
                    Call GamenSaihyoji()
                ElseIf JikuHyoji = 1 Or JikuHyoji = 2 Then
                    Call DrawJikugumiView()
                End If
            Case 2 '任意軸名ToolStripMenuItem_Click
                環境設定内容ToolStripMenuItem.Checked = False
                任意軸名ToolStripMenuItem.Checked = True
                デフォルトToolStripMenuItem.Checked = False
                If WorkSentakuSyile = 2 Then
                    Group原点.Visible = False
                End If
                If JikuHyoji = 0 Then
                    Call GamenSaihyoji()
                ElseIf JikuHyoji = 1 Or JikuHyoji = 2 Then
                    Call DrawJikugumiView()
                End If
            Case 3 'デフォルトToolStripMenuItem_Click
                環境設定内容ToolStripMenuItem.Checked = False
                任意軸名ToolStripMenuItem.Checked = False
                デフォルトToolStripMenuItem.Checked = True
                If WorkSentakuSyile = 2 Then
                    Group原点.Visible = True
                End If
                If JikuHyoji = 0 Then
                    Call GamenSaihyoji()
                ElseIf JikuHyoji = 1 Or JikuHyoji = 2 Then
                    Call DrawJikugumiView()
                End If
        End Select
    End Sub

    '------------------------------------------------------------------------------------------------------------
    '補助線表示ToolStripMenuItem_Click()
    '------------------------------------------------------------------------------------------------------------
    Private Sub 補助線表示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 補助線表示ToolStripMenuItem.Click
        '------------------------------------------------------------------------------------------------------------

        If 補助線表示ToolStripMenuItem.Checked = True Then
            補助線表示ToolStripMenuItem.Checked = False
            ' When auxiliary lines are turned off, RadioButton補助線 stays enabled only for
            ' WorkSentakuSyile 2 or 7, and RadioButton三角編集 is disabled for 3, 4 or 6.
            If WorkSentakuSyile = 2 Or WorkSentakuSyile = 7 Then
                RadioButton補助線.Enabled = True
            Else
                RadioButton補助線.Enabled = False
            End If
            If WorkSentakuSyile = 3 Or WorkSentakuSyile = 4 Or WorkSentakuSyile = 6 Then
                RadioButton三角編集.Enabled = False
            Else
                RadioButton三角編集.Enabled = True
            End If

        Else
            補助線表示ToolStripMenuItem.Checked = True
            ' Turning auxiliary lines on enables both radio buttons whatever WorkSentakuSyile is.
            RadioButton補助線.Enabled = True
            RadioButton三角編集.Enabled = True
        End If
        ' The screen is redrawn on both paths so the change shows at once.
        GamenSaihyoji()
    End Sub

    '------------------------------------------------------------------------------------------------------------
    'グリッド表示ToolStripMenuItem_Click()
    '------------------------------------------------------------------------------------------------------------
    Private Sub グリッド表示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles グリッド表示ToolStripMenuItem.Click
        '------------------------------------------------------------------------------------------------------------
        If グリッド表示ToolStripMenuItem.Checked = True Then
            グリッド表示ToolStripMenuItem.Checked = False
            GRIDONCHK = False
            RadioButtonグリッド.Enabled = False
            ' If the grid is turned off while the grid radio is selected, the selection moves to
            ' RadioButtonフリー, so no disabled button is left as the active choice.
            If RadioButtonグリッド.Checked = True Then
                RadioButtonフリー.Checked = True
            End If
        Else
            グリッド表示ToolStripMenuItem.Checked = True
            GRIDONCHK = True
            RadioButtonグリッド.Enabled = True
            ' Turning the grid on also selects the grid radio, so snapping to the grid starts
            ' right away along with GRIDONCHK.
            RadioButtonグリッド.Checked = True
        End If
        GamenSaihyoji()
    End Sub

End Class
