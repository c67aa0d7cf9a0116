' Drives the reorder panel of the form, whose list entries are numbered to stand for rows of one
' of four shared two-dimensional string arrays, chosen by ActiveTabKind. Switching Check並替 on
' opens a mode in which entries move with the up and down buttons or are lifted and dropped by two
' double-clicks, each move carrying the entry's text through the system clipboard. The register
' handler then either rebuilds the array rows in the list's new order or, when 並替CopyMode is True,
' copies the selected row onto one target row. Afterwards it refreshes the radio buttons that show
' each row's column 0. A register or Button並替戻る click that passes its checks ends by re-enabling
' the menu and tabs and hiding the panel.
Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mirrors Check並替, since only Check並替_CheckedChanged sets it. List並替_DoubleClick lifts and
    ''' drops entries only while it is True; otherwise a double-click just resets the check box and
    ''' message.
    ''' </summary>
    Private 並替ModeOn As Boolean
    ''' <summary>
    ''' True between the first and second double-click, while the lifted entry is out of the list
    ''' and its text is held only on the clipboard.
    ''' </summary>
    Private 並替ItemPicked As Boolean

    ''' <summary>
    ''' This turns reorder mode on or off. In both cases 並替ItemPicked is cleared, so a pending double-click
    ''' sequence starts over.
    ''' </summary>
    Private Sub Check並替_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check並替.CheckedChanged
        If Check並替.Checked = True Then

            ' In the mode the panel is 230 high with Label伝言2 shown; outside it, the panel is 210
            ' high with that label hidden.
            Panel並替.Height = 230
            Check並替.BackColor = Color.FromArgb(192, 255, 255)
            Label伝言.Text = ma.ml.Τё
            Label伝言2.Text = ma.ml.Τђ
            Label伝言2.Visible = True
            ' The register and both move buttons are usable only while the mode is on; the else
            ' branch disables the same three.
            Button並替登録.Enabled = True
            Button並替上移動.Enabled = True
            Button並替下移動.Enabled = True
            並替ModeOn = True
            並替ItemPicked = False

        Else
            Panel並替.Height = 210
            Label伝言2.Visible = False
            ' Restores the standard Control system color that the check box loses when the mode is
            ' switched on.
            Check並替.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Label伝言.Text = ma.ml.Τр
            Button並替登録.Enabled = False
            Button並替上移動.Enabled = False
            Button並替下移動.Enabled = False
            並替ModeOn = False
            並替ItemPicked = False

        End If
    End Sub

    ''' <summary>
    ''' Moves the selected entry one place up: a copy of its text is inserted just above it, the
    ''' entry at the current selected index is removed, and the selection is set to selIdx - 1 so
    ''' that it follows the moved entry.
    ''' </summary>
    Private Sub Button並替上移動_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button並替上移動.Click

        Dim selIdx As Integer

        ' Index -1 (nothing selected) and index 0 (already at the top) both end the move here.
        If List並替.SelectedIndex <= 0 Then
            Exit Sub
        End If

        selIdx = List並替.SelectedIndex
        ' The clipboard's earlier content is replaced by the entry's text. The inserted item is
        ' the String from GetText, not the original item object.
        My.Computer.Clipboard.SetText(List並替.SelectedItem.ToString)
        List並替.Items.Insert(List並替.SelectedIndex - 1, My.Computer.Clipboard.GetText)
        List並替.Items.RemoveAt(List並替.SelectedIndex)
        List並替.SelectedIndex = selIdx - 1

    End Sub

    ''' <summary>
    ''' Moves the selected entry one place down the same way. With A, B, C and A selected, inserting
    ''' at 0 + 2 gives A, B, A, C; removing index 0 leaves B, A, C, and the selection moves to 1.
    ''' </summary>
    Private Sub Button並替下移動_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button並替下移動.Click

        Dim selIdx As Integer

        ' No selection means nothing to move.
        If List並替.SelectedIndex = -1 Then
            Exit Sub
        End If

        ' The last entry cannot move further down.
        If List並替.SelectedIndex = List並替.Items.Count - 1 Then
            Exit Sub
        End If

        selIdx = List並替.SelectedIndex
        My.Computer.Clipboard.SetText(List並替.SelectedItem.ToString)
        List並替.Items.Insert(List並替.SelectedIndex + 2, My.Computer.Clipboard.GetText)
        List並替.Items.RemoveAt(List並替.SelectedIndex)
        List並替.SelectedIndex = selIdx + 1

    End Sub

    ''' <summary>
    ''' Serves both Button並替戻る and Button並替登録. The value CallByName reads from the sender decides
    ''' the case: 10 runs the register steps and 11 only the closing steps at the end. An Exit Sub
    ''' on the way skips those closing steps and leaves the panel open.
    ''' </summary>
    Private Sub Button並替登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button並替戻る.Click, Button並替登録.Click

        Dim idx As Integer = 0
        Dim num As Integer = 0
        Dim srcIdx As Integer = 0
        ' copyColN and moveColN count columns in the reorder steps, and colN in the copy steps; N
        ' matches the ActiveTabKind being served.
        Dim copyCol1 As Integer
        Dim moveCol1 As Integer
        Dim copyCol2 As Integer
        Dim moveCol2 As Integer
        Dim copyCol3 As Integer
        Dim moveCol3 As Integer
        Dim copyCol5 As Integer
        Dim moveCol5 As Integer
        Dim col1 As Integer
        Dim col2 As Integer
        Dim col3 As Integer
        Dim col5 As Integer

        ' When 並替CopyMode is False, a new order for the whole list is stored. When it is True, the
        ' selected row is copied onto one target row.
        If 並替CopyMode = False Then

            ' CallByName reads, at run time, the sender's property named by ma.ml.kff. A value
            ' other than 10 or 11 matches neither case and goes straight to the closing steps.
            Select Case CallByName(sender, ma.ml.kff, CallType.Get)
                Case 10                                              '登録
                    ' A selection is required even though the whole order is stored; without one,
                    ' a message appears and the panel stays open.
                    If List並替.SelectedIndex = -1 Then                 '未選択時
                        MessageBox.Show(ma.ml.Τъ, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, _
                                 MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If

                    ' Kinds 2, 3 and 5 read an entry's number from its first two characters with
                    ' spaces trimmed, so two-digit numbers such as 10 parse; the other branch
                    ' reads only the first character, so only numbers 1 to 9 parse there.
                    If (ActiveTabKind = 2) Or (ActiveTabKind = 3) Or (ActiveTabKind = 5) Then

                        ' Every entry of the list is checked; it holds fewer entries than the
                        ' array has rows.
                        For idx = 0 To List並替.Items.Count - 1
                            num = Val(Microsoft.VisualBasic.Trim(Microsoft.VisualBasic.Left(List並替.Items.Item(idx).ToString, 2)))
                            ' Each entry's number must equal its position plus one. With entries
                            ' "1…", "3…", "2…", index 0 passes (1 - 1 = 0), and index 1 jumps to
                            ' zz because 3 - 1 = 2.
                            If idx <> num - 1 Then
                                GoTo zz
                            End If
                        Next
                    Else
                        For idx = 0 To List並替.Items.Count - 1
                            num = Val(Microsoft.VisualBasic.Left(List並替.Items.Item(idx).ToString, 1))
                            If idx <> num - 1 Then
                                GoTo zz
                            End If
                        Next
                    End If
                    ' Reached only when every entry still matches its position, so the order is
                    ' unchanged; the same message as for no selection is shown and nothing is
                    ' stored.
                    MessageBox.Show(ma.ml.Τъ, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, _
                           MessageBoxDefaultButton.Button1)
                    Exit Sub
zz:
                    ' The Yes/No prompt defaults to Button2, which is No. Answering No leaves the
                    ' arrays, the list and the panel as they are.
                    If MessageBox.Show(ma.ml.Τы, ma.ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                        Exit Sub
                    Else
                        ' Both flags are set once the user confirms, before any row is moved, and
                        ' whatever kind is active.
                        ma.mh.ベタ基礎登録Chk = True
                        SkipNextSavePrompt = True
                        If ActiveTabKind = 1 Then

                            ' Every listed row is saved to the buffer and blanked in the shared
                            ' array first. This way rows can be refilled from any former listed row
                            ' without a source being overwritten partway through. Rows past the
                            ' list are left as they are.
                            For idx = 0 To List並替.Items.Count - 1                                 'Beta接地圧

                                ' Kind 1 rows have 30 columns, 0 to 29, and each is buffered and
                                ' then blanked.
                                For copyCol1 = 0 To 29

                                    Print接地圧List(idx, copyCol1) = ""
                                    Print接地圧List(idx, copyCol1) = ma.mh.Beta接地圧(idx, copyCol1)
                                    ma.mh.Beta接地圧(idx, copyCol1) = ""

                                Next copyCol1

                            Next idx

                            For idx = 0 To List並替.Items.Count - 1

                                ' Row idx receives the former row whose number heads list entry
                                ' idx. For example, an entry reading "2..." at position 0 moves
                                ' former row 1 into row 0.
                                srcIdx = Val(Microsoft.VisualBasic.Left(List並替.Items.Item(idx).ToString, 1))

                                For moveCol1 = 0 To 29

                                    ' Reads only from the buffer, never from ma.mh.Beta接地圧 itself,
                                    ' so rows refilled earlier in this loop cannot change later
                                    ' sources.
                                    ma.mh.Beta接地圧(idx, moveCol1) = Print接地圧List(srcIdx - 1, moveCol1)

                                Next moveCol1

                            Next idx

                            ' The six buttons show column 0 of rows 0 to 5. Checking button 6 and
                            ' then button 1 leaves button 1 checked and raises its CheckedChanged
                            ' even if it was checked before, since setting Checked to its current
                            ' value raises no event.
                            Radio接地圧1.Text = ma.mh.Beta接地圧(0, 0)
                            Radio接地圧2.Text = ma.mh.Beta接地圧(1, 0)
                            Radio接地圧3.Text = ma.mh.Beta接地圧(2, 0)
                            Radio接地圧4.Text = ma.mh.Beta接地圧(3, 0)
                            Radio接地圧5.Text = ma.mh.Beta接地圧(4, 0)
                            Radio接地圧6.Text = ma.mh.Beta接地圧(5, 0)
                            Radio接地圧6.Checked = True
                            Radio接地圧1.Checked = True
                        ElseIf ActiveTabKind = 2 Then
                            ' Kind 2 follows the kind 1 steps with 70 columns per row and ten
                            ' radio buttons; the buffering pass again finishes before any row is
                            ' refilled.
                            For idx = 0 To List並替.Items.Count - 1                          'Betaスラブ

                                For copyCol2 = 0 To 69

                                    PrintスラブList(idx, copyCol2) = ""
                                    PrintスラブList(idx, copyCol2) = ma.mh.Betaスラブ(idx, copyCol2)
                                    ma.mh.Betaスラブ(idx, copyCol2) = ""

                                Next copyCol2

                            Next idx

                            For idx = 0 To List並替.Items.Count - 1

                                ' The source number comes from two trimmed characters, as in the
                                ' order check. An entry starting "10" at position 0 fills row 0
                                ' from former row 9.
                                srcIdx = Val(Microsoft.VisualBasic.Trim(Microsoft.VisualBasic.Left(List並替.Items.Item(idx).ToString, 2)))

                                For moveCol2 = 0 To 69

                                    ma.mh.Betaスラブ(idx, moveCol2) = PrintスラブList(srcIdx - 1, moveCol2)

                                Next moveCol2

                            Next idx

                            ' Same refresh as for kind 1, across ten buttons: button 10 is checked
                            ' and then button 1, so that button 1 raises its event.
                            Radioスラブ断面1.Text = ma.mh.Betaスラブ(0, 0)
                            Radioスラブ断面2.Text = ma.mh.Betaスラブ(1, 0)
                            Radioスラブ断面3.Text = ma.mh.Betaスラブ(2, 0)
                            Radioスラブ断面4.Text = ma.mh.Betaスラブ(3, 0)
                            Radioスラブ断面5.Text = ma.mh.Betaスラブ(4, 0)
                            Radioスラブ断面6.Text = ma.mh.Betaスラブ(5, 0)
                            Radioスラブ断面7.Text = ma.mh.Betaスラブ(6, 0)
                            Radioスラブ断面8.Text = ma.mh.Betaスラブ(7, 0)
                            Radioスラブ断面9.Text = ma.mh.Betaスラブ(8, 0)
                            Radioスラブ断面10.Text = ma.mh.Betaスラブ(9, 0)
                            Radioスラブ断面10.Checked = True
                            Radioスラブ断面1.Checked = True
                        ElseIf ActiveTabKind = 3 Then
                            ' Kind 3 follows the same two passes with 90 columns per row.
                            For idx = 0 To List並替.Items.Count - 1                          'Beta基礎梁

                                For copyCol3 = 0 To 89

                                    Print基礎梁List(idx, copyCol3) = ""
                                    Print基礎梁List(idx, copyCol3) = ma.mh.Beta基礎梁(idx, copyCol3)
                                    ma.mh.Beta基礎梁(idx, copyCol3) = ""

                                Next copyCol3

                            Next idx

                            For idx = 0 To List並替.Items.Count - 1

                                srcIdx = Val(Microsoft.VisualBasic.Trim(Microsoft.VisualBasic.Left(List並替.Items.Item(idx).ToString, 2)))

                                For moveCol3 = 0 To 89

                                    ma.mh.Beta基礎梁(idx, moveCol3) = Print基礎梁List(srcIdx - 1, moveCol3)

                                Next moveCol3

                            Next idx


                            ' Ten buttons show column 0 of rows 0 to 9, with the same
                            ' check-10-then-1 step.
                            Radio基礎梁符号1.Text = ma.mh.Beta基礎梁(0, 0)
                            Radio基礎梁符号2.Text = ma.mh.Beta基礎梁(1, 0)
                            Radio基礎梁符号3.Text = ma.mh.Beta基礎梁(2, 0)
                            Radio基礎梁符号4.Text = ma.mh.Beta基礎梁(3, 0)
                            Radio基礎梁符号5.Text = ma.mh.Beta基礎梁(4, 0)
                            Radio基礎梁符号6.Text = ma.mh.Beta基礎梁(5, 0)
                            Radio基礎梁符号7.Text = ma.mh.Beta基礎梁(6, 0)
                            Radio基礎梁符号8.Text = ma.mh.Beta基礎梁(7, 0)
                            Radio基礎梁符号9.Text = ma.mh.Beta基礎梁(8, 0)
                            Radio基礎梁符号10.Text = ma.mh.Beta基礎梁(9, 0)
                            Radio基礎梁符号10.Checked = True
                            Radio基礎梁符号1.Checked = True

                        ElseIf ActiveTabKind = 5 Then

                            ' Kind 5 follows the same two passes with 70 columns per row.
                            For idx = 0 To List並替.Items.Count - 1                             'Beta人通口
                                For copyCol5 = 0 To 69
                                    Print人通口List(idx, copyCol5) = ""
                                    Print人通口List(idx, copyCol5) = ma.mh.Beta人通口(idx, copyCol5)
                                    ma.mh.Beta人通口(idx, copyCol5) = ""
                                Next copyCol5

                            Next idx

                            For idx = 0 To List並替.Items.Count - 1

                                srcIdx = Val(Microsoft.VisualBasic.Trim(Microsoft.VisualBasic.Left(List並替.Items.Item(idx).ToString, 2)))
                                For moveCol5 = 0 To 69
                                    ma.mh.Beta人通口(idx, moveCol5) = Print人通口List(srcIdx - 1, moveCol5)

                                Next moveCol5

                            Next idx

                            ' Same ten-button refresh as for kinds 2 and 3.
                            Radio人通口符号1.Text = ma.mh.Beta人通口(0, 0)
                            Radio人通口符号2.Text = ma.mh.Beta人通口(1, 0)
                            Radio人通口符号3.Text = ma.mh.Beta人通口(2, 0)
                            Radio人通口符号4.Text = ma.mh.Beta人通口(3, 0)
                            Radio人通口符号5.Text = ma.mh.Beta人通口(4, 0)
                            Radio人通口符号6.Text = ma.mh.Beta人通口(5, 0)
                            Radio人通口符号7.Text = ma.mh.Beta人通口(6, 0)
                            Radio人通口符号8.Text = ma.mh.Beta人通口(7, 0)
                            Radio人通口符号9.Text = ma.mh.Beta人通口(8, 0)
                            Radio人通口符号10.Text = ma.mh.Beta人通口(9, 0)
                            Radio人通口符号10.Checked = True
                            Radio人通口符号1.Checked = True

                        End If


                    End If

                ' Nothing happens in this case itself; control reaches the closing steps after End
                ' If.
                Case 11                                  '取消

            End Select
        Else

            ' Copy mode reads the sender the same way, but here register copies one selected row
            ' onto a single target row instead of storing a new order.
            Select Case CallByName(sender, ma.ml.kff, CallType.Get)
                Case 10                                              '登録

                    ' The no-selection message here is ma.ml.paa, not the one the reorder branch
                    ' uses.
                    If List並替.SelectedIndex = -1 Then                 '未選択時
                        MessageBox.Show(ma.ml.paa, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, _
                                 MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If


                    ' An entry whose text contains ma.ml.Τь is refused as a source, and the panel
                    ' stays open.
                    If InStr(List並替.SelectedItem.ToString, ma.ml.Τь) > 0 Then
                        MessageBox.Show(ma.ml.Τэ, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, _
                                 MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If

                    If ActiveTabKind = 1 Then

                        ' For kinds 1 to 3, the selected entry may not be the target row itself;
                        ' 接地圧Row, スラブRow and 基礎梁Row hold those target indexes.
                        If List並替.SelectedIndex = 接地圧Row Then
                            MessageBox.Show(ma.ml.Τю, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, _
                                     MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If

                    ElseIf ActiveTabKind = 2 Then

                        If List並替.SelectedIndex = スラブRow Then
                            MessageBox.Show(ma.ml.Τю, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, _
                                     MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If

                    ElseIf ActiveTabKind = 3 Then

                        If List並替.SelectedIndex = 基礎梁Row Then
                            MessageBox.Show(ma.ml.Τю, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, _
                                     MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If

                    End If

                    ' This confirmation also defaults to No, and No leaves everything as it was.
                    If MessageBox.Show(ma.ml.Τя, ma.ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                     MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                        Exit Sub
                    Else

                        ma.mh.ベタ基礎登録Chk = True


                        SkipNextSavePrompt = True


                        If ActiveTabKind = 1 Then

                            ' The list position is used directly as the array row: selecting the
                            ' third entry copies row 2.
                            srcIdx = List並替.SelectedIndex

                            For col1 = 0 To 29

                                ' All 30 columns overwrite the target row, column 0 included,
                                ' which then becomes the target button's text.
                                ma.mh.Beta接地圧(接地圧Row, col1) = ma.mh.Beta接地圧(srcIdx, col1)

                            Next col1

                            ' Only the target row's button is refreshed. Unchecking and rechecking
                            ' it raises CheckedChanged even when it was already checked; the text
                            ' is set afterwards from column 0.
                            If 接地圧Row = 0 Then
                                Radio接地圧1.Checked = False
                                Radio接地圧1.Checked = True
                                Radio接地圧1.Text = ma.mh.Beta接地圧(0, 0)
                            ElseIf 接地圧Row = 1 Then
                                Radio接地圧2.Checked = False
                                Radio接地圧2.Checked = True
                                Radio接地圧2.Text = ma.mh.Beta接地圧(1, 0)
                            ElseIf 接地圧Row = 2 Then
                                Radio接地圧3.Checked = False
                                Radio接地圧3.Checked = True
                                Radio接地圧3.Text = ma.mh.Beta接地圧(2, 0)

                            ElseIf 接地圧Row = 3 Then
                                Radio接地圧4.Checked = False
                                Radio接地圧4.Checked = True
                                Radio接地圧4.Text = ma.mh.Beta接地圧(3, 0)

                            ElseIf 接地圧Row = 4 Then
                                Radio接地圧5.Checked = False
                                Radio接地圧5.Checked = True
                                Radio接地圧5.Text = ma.mh.Beta接地圧(4, 0)

                            ElseIf 接地圧Row = 5 Then
                                Radio接地圧6.Checked = False
                                Radio接地圧6.Checked = True
                                Radio接地圧6.Text = ma.mh.Beta接地圧(5, 0)

                            End If
                        ElseIf ActiveTabKind = 2 Then

                            ' Same copy for kind 2, over 70 columns onto スラブRow.
                            srcIdx = List並替.SelectedIndex

                            For col2 = 0 To 69

                                ma.mh.Betaスラブ(スラブRow, col2) = ma.mh.Betaスラブ(srcIdx, col2)

                            Next col2

                            ' The target index picks one of ten buttons; an index outside 0 to 9
                            ' copies the data but refreshes no button.
                            If スラブRow = 0 Then
                                Radioスラブ断面1.Checked = False
                                Radioスラブ断面1.Checked = True
                                Radioスラブ断面1.Text = ma.mh.Betaスラブ(0, 0)
                            ElseIf スラブRow = 1 Then
                                Radioスラブ断面2.Checked = False
                                Radioスラブ断面2.Checked = True
                                Radioスラブ断面2.Text = ma.mh.Betaスラブ(1, 0)
                            ElseIf スラブRow = 2 Then
                                Radioスラブ断面3.Checked = False
                                Radioスラブ断面3.Checked = True
                                Radioスラブ断面3.Text = ma.mh.Betaスラブ(2, 0)

                            ElseIf スラブRow = 3 Then
                                Radioスラブ断面4.Checked = False
                                Radioスラブ断面4.Checked = True
                                Radioスラブ断面4.Text = ma.mh.Betaスラブ(3, 0)

                            ElseIf スラブRow = 4 Then
                                Radioスラブ断面5.Checked = False
                                Radioスラブ断面5.Checked = True
                                Radioスラブ断面5.Text = ma.mh.Betaスラブ(4, 0)

                            ElseIf スラブRow = 5 Then
                                Radioスラブ断面6.Checked = False
                                Radioスラブ断面6.Checked = True
                                Radioスラブ断面6.Text = ma.mh.Betaスラブ(5, 0)

                            ElseIf スラブRow = 6 Then
                                Radioスラブ断面7.Checked = False
                                Radioスラブ断面7.Checked = True
                                Radioスラブ断面7.Text = ma.mh.Betaスラブ(6, 0)

                            ElseIf スラブRow = 7 Then
                                Radioスラブ断面8.Checked = False
                                Radioスラブ断面8.Checked = True
                                Radioスラブ断面8.Text = ma.mh.Betaスラブ(7, 0)

                            ElseIf スラブRow = 8 Then
                                Radioスラブ断面9.Checked = False
                                Radioスラブ断面9.Checked = True
                                Radioスラブ断面9.Text = ma.mh.Betaスラブ(8, 0)
                            ElseIf スラブRow = 9 Then
                                Radioスラブ断面10.Checked = False
                                Radioスラブ断面10.Checked = True
                                Radioスラブ断面10.Text = ma.mh.Betaスラブ(9, 0)
                            End If
                        ElseIf ActiveTabKind = 3 Then
                            ' Same copy for kind 3, over 90 columns onto 基礎梁Row.
                            srcIdx = List並替.SelectedIndex

                            For col3 = 0 To 89

                                ma.mh.Beta基礎梁(基礎梁Row, col3) = ma.mh.Beta基礎梁(srcIdx, col3)

                            Next col3

                            If 基礎梁Row = 0 Then
                                Radio基礎梁符号1.Checked = False
                                Radio基礎梁符号1.Checked = True
                                Radio基礎梁符号1.Text = ma.mh.Beta基礎梁(0, 0)
                            ElseIf 基礎梁Row = 1 Then
                                Radio基礎梁符号2.Checked = False
                                Radio基礎梁符号2.Checked = True
                                Radio基礎梁符号2.Text = ma.mh.Beta基礎梁(1, 0)

                            ElseIf 基礎梁Row = 2 Then
                                Radio基礎梁符号3.Checked = False
                                Radio基礎梁符号3.Checked = True
                                Radio基礎梁符号3.Text = ma.mh.Beta基礎梁(2, 0)

                            ElseIf 基礎梁Row = 3 Then
                                Radio基礎梁符号4.Checked = False
                                Radio基礎梁符号4.Checked = True
                                Radio基礎梁符号4.Text = ma.mh.Beta基礎梁(3, 0)

                            ElseIf 基礎梁Row = 4 Then
                                Radio基礎梁符号5.Checked = False
                                Radio基礎梁符号5.Checked = True
                                Radio基礎梁符号5.Text = ma.mh.Beta基礎梁(4, 0)

                            ElseIf 基礎梁Row = 5 Then
                                Radio基礎梁符号6.Checked = False
                                Radio基礎梁符号6.Checked = True
                                Radio基礎梁符号6.Text = ma.mh.Beta基礎梁(5, 0)

                            ElseIf 基礎梁Row = 6 Then
                                Radio基礎梁符号7.Checked = False
                                Radio基礎梁符号7.Checked = True
                                Radio基礎梁符号7.Text = ma.mh.Beta基礎梁(6, 0)

                            ElseIf 基礎梁Row = 7 Then
                                Radio基礎梁符号8.Checked = False
                                Radio基礎梁符号8.Checked = True
                                Radio基礎梁符号8.Text = ma.mh.Beta基礎梁(7, 0)

                            ElseIf 基礎梁Row = 8 Then
                                Radio基礎梁符号9.Checked = False
                                Radio基礎梁符号9.Checked = True
                                Radio基礎梁符号9.Text = ma.mh.Beta基礎梁(8, 0)
                            ElseIf 基礎梁Row = 9 Then
                                Radio基礎梁符号10.Checked = False
                                Radio基礎梁符号10.Checked = True
                                Radio基礎梁符号10.Text = ma.mh.Beta基礎梁(9, 0)
                            End If
                        ElseIf ActiveTabKind = 5 Then


                            ' Same copy for kind 5, over 70 columns onto 人通口Row.
                            srcIdx = List並替.SelectedIndex

                            For col5 = 0 To 69
                                ma.mh.Beta人通口(人通口Row, col5) = ma.mh.Beta人通口(srcIdx, col5)
                            Next col5

                            ' Same uncheck-then-check refresh for the kind 5 target button.
                            If 人通口Row = 0 Then
                                Radio人通口符号1.Checked = False
                                Radio人通口符号1.Checked = True
                                Radio人通口符号1.Text = ma.mh.Beta人通口(0, 0)
                            ElseIf 人通口Row = 1 Then
                                Radio人通口符号2.Checked = False
                                Radio人通口符号2.Checked = True
                                Radio人通口符号2.Text = ma.mh.Beta人通口(1, 0)

                            ElseIf 人通口Row = 2 Then
                                Radio人通口符号3.Checked = False
                                Radio人通口符号3.Checked = True
                                Radio人通口符号3.Text = ma.mh.Beta人通口(2, 0)

                            ElseIf 人通口Row = 3 Then
                                Radio人通口符号4.Checked = False
                                Radio人通口符号4.Checked = True
                                Radio人通口符号4.Text = ma.mh.Beta人通口(3, 0)

                            ElseIf 人通口Row = 4 Then
                                Radio人通口符号5.Checked = False
                                Radio人通口符号5.Checked = True
                                Radio人通口符号5.Text = ma.mh.Beta人通口(4, 0)

                            ElseIf 人通口Row = 5 Then
                                Radio人通口符号6.Checked = False
                                Radio人通口符号6.Checked = True
                                Radio人通口符号6.Text = ma.mh.Beta人通口(5, 0)

                            ElseIf 人通口Row = 6 Then
                                Radio人通口符号7.Checked = False
                                Radio人通口符号7.Checked = True
                                Radio人通口符号7.Text = ma.mh.Beta人通口(6, 0)

                            ElseIf 人通口Row = 7 Then
                                Radio人通口符号8.Checked = False
                                Radio人通口符号8.Checked = True
                                Radio人通口符号8.Text = ma.mh.Beta人通口(7, 0)

                            ElseIf 人通口Row = 8 Then
                                Radio人通口符号9.Checked = False
                                Radio人通口符号9.Checked = True
                                Radio人通口符号9.Text = ma.mh.Beta人通口(8, 0)
                            ElseIf 人通口Row = 9 Then
                                Radio人通口符号10.Checked = False
                                Radio人通口符号10.Checked = True
                                Radio人通口符号10.Text = ma.mh.Beta人通口(9, 0)
                            End If
                        End If

                    End If

                ' As in reorder mode, this case only falls through to the closing steps.
                Case 11                                  '取消

            End Select

        End If


        ' Reached after a completed register, after value 11, or when the value matches neither
        ' case. The menu and tabs are re-enabled and the panel is hidden.
        MenuStrip1.Enabled = True
        TabControl1.Enabled = True
        Panel並替.Visible = False


    End Sub

    ''' <summary>
    ''' Reordering takes two double-clicks. The first lifts an entry out of the list, and the second
    ''' drops it above the entry clicked. Double-clicks are ignored when 並替CopyMode is True.
    ''' </summary>
    Private Sub List並替_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List並替.DoubleClick
        'データ並替はダブルクリックで開始。移設はダブルクリック２度のシーケンス

        If 並替CopyMode Then Exit Sub
        ' In the mode with nothing held, a double-click that leaves no entry selected is ignored.
        If 並替ModeOn = True And 並替ItemPicked = False And List並替.SelectedIndex = -1 Then Exit Sub

        ' Both move buttons stay disabled from here; only Check並替_CheckedChanged enables them
        ' again, the next time the mode is switched on.
        Button並替上移動.Enabled = False
        Button並替下移動.Enabled = False

        If 並替ModeOn = True And 並替ItemPicked = False Then                       'データ並替１回目のダブルクリック
            ' Until the second double-click, the removed entry exists only as clipboard text, so
            ' anything that changes the clipboard in between changes what gets dropped.
            My.Computer.Clipboard.SetText(List並替.SelectedItem.ToString)
            List並替.Items.RemoveAt(List並替.SelectedIndex)
            ' Label伝言 switches to the message for the second double-click, and Label伝言2 stays as
            ' it was.
            Label伝言.Text = ma.ml.Τщ
            並替ItemPicked = True
        ElseIf 並替ModeOn = True And 並替ItemPicked = True Then                    'データ並替２回目のダブルクリック
            ' The held entry goes in at the position of the entry clicked second, which pushes
            ' that entry down, or at the end when no entry is selected.
            If List並替.SelectedIndex = -1 Then
                List並替.Items.Add(My.Computer.Clipboard.GetText)
            Else
                List並替.Items.Insert(List並替.SelectedIndex, My.Computer.Clipboard.GetText)
            End If
            ' Unchecking runs Check並替_CheckedChanged. That ends reorder mode, clears 並替ModeOn and 並替ItemPicked,
            ' and disables the move and register buttons.
            Check並替.Checked = False
            Label伝言.Text = ma.ml.Τр
            並替ItemPicked = False
            並替ItemPicked = False
        Else
            ' Reached when 並替ModeOn is False; the check box is set to unchecked and the message is
            ' reset, with no list entry touched.
            Check並替.Checked = False
            Label伝言.Text = ma.ml.Τр
            並替ItemPicked = False
            並替ItemPicked = False
        End If

    End Sub

End Class
