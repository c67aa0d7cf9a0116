' Handles two overlay panels on the main form: one for editing a wall spec and one for copying a
' spec row, together with the brace-option controls and the radios for special walls A to T.
' Picking a special-wall radio stores its index, 0 to 19, in BtnPttＮo. The copy button then copies
' that KabeYoso row into row 複写列数, and Kabecopy rewrites every wall in CadData that uses the
' target row and redraws. The edit panel checks its inputs before calling ApplyWallSpec. Closing
' either panel turns the menus, toolbar and tabs back on and keeps the scroll position of
' TabPage4.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Dim SgKab複写予定 As Object
    ''' <summary>
    ''' Set only by 特殊壁Radio_CheckedChanged, to 0 for A up to 19 for T. It is the source row when
    ''' KabeYoso is copied. It is declared As Object, so the comparisons on it are late-bound.
    ''' </summary>
    Dim BtnPttＮo As Object

    ''' <summary>
    ''' One handler for three buttons, chosen by Tag. Tag 1 checks the inputs and applies the spec.
    ''' Tag 2 clears the form and returns with the panel still open. Any other Tag, and a Tag 1 that
    ''' passes its checks, falls through to close the panel.
    ''' </summary>
    Private Sub Button35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button壁仕様設定.Click, Button壁仕様戻る.Click, Button壁仕様クリア.Click

        If sender.Tag = 1 Then
            ' And binds tighter than Or, so this reads (no element but a positive rate) or (an
            ' element but a zero rate). Val gives 0 for text that is not a number, so a rate of
            ' "abc" counts as zero. Rows 2 and 3 below only reject the first case.
            If Text壁仕要素１.Text = "" And Val(Text壁仕倍率１.Text) > 0 Or Text壁仕要素１.Text <> "" And Val(Text壁仕倍率１.Text) = 0 Then
                MessageBox.Show(ml.Msg2000, ml.METHOD_NAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Text壁仕要素２.Text = "" And Val(Text壁仕倍率２.Text) > 0 Then
                MessageBox.Show(ml.Msg2001, ml.METHOD_NAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Text壁仕要素３.Text = "" And Val(Text壁仕倍率３.Text) > 0 Then
                MessageBox.Show(ml.Msg2001, ml.METHOD_NAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Reached only when all three checks pass. After ApplyWallSpec returns, control falls
            ' through to the panel-closing code.
            wallSpecIndex = TokusyuKabeIndex : Call ApplyWallSpec()

        ElseIf sender.Tag = 2 Then

            Text壁仕要素１.Text = ""
            Text壁仕要素２.Text = ""
            Text壁仕要素３.Text = ""
            Text壁仕倍率１.Text = ""
            Text壁仕倍率２.Text = ""
            Text壁仕倍率３.Text = ""
            Text壁仕メモ.Text = ""
            TextＮ値倍率１.Text = ""
            TextＮ値倍率２.Text = ""
            TextＮ値倍率３.Text = ""
            LabelＮ値倍率計.Text = ""
            ' The order of these resets matters. Unchecking Check筋かい切替 raises its CheckedChanged
            ' only when it was checked before, so the unchecked state is also set out in full here
            ' to cover the case where it was already unchecked.
            TextＮ値倍率１.Enabled = False
            TextＮ値倍率２.Enabled = False
            TextＮ値倍率３.Enabled = False
            CheckＮ値用倍率.Checked = False
            Check高壁倍率.Checked = False
            Check筋かい切替.Checked = False
            Check筋かい切替.BackColor = Color.FromKnownColor(KnownColor.Control)
            GroupBox55.Enabled = False
            Radio壁仕筋なし.Checked = True
            Label壁仕倍率４.Text = ""
            Label壁仕倍率４.Enabled = False
            Label壁仕倍率４.BackColor = Color.Gainsboro
            Text壁仕要素３.Enabled = True
            Text壁仕倍率３.Enabled = True
            ' Returning here keeps the edit panel open after a clear.
            Exit Sub
        End If

        ファイルToolStripMenuItem.Enabled = True
        ' The load-history menu is turned on again only when KOJIFOLDACount is above zero;
        ' otherwise it keeps its current state.
        If KOJIFOLDACount > 0 Then
            読込履歴ToolStripMenuItem.Enabled = True
        End If
        環境設定ToolStripMenuItem.Enabled = True
        ヘルプToolStripMenuItem.Enabled = True
        ToolStrip1.Enabled = True
        TabControl1.Enabled = True
        Panel壁仕様設定.Visible = False
        ' Select() on a control inside an auto-scrolling container can scroll it into view, so the
        ' vertical position is read first and put back afterward.
        Dim scr As Single = TabPage4.VerticalScroll.Value        'スクロールバーの位置を保存
        Panel特殊壁.Select()
        TabPage4.AutoScrollPosition = New System.Drawing.Point(0, scr)

    End Sub

    ''' <summary>
    ''' Tag 1 copies a row. Tag 2 and any other Tag skip the copy and only close the panel. An early
    ''' Exit Sub in the Tag 1 branch leaves the panel open.
    ''' </summary>
    Private Sub Button壁仕複写追加_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button壁番号複写.Click, Button壁番号戻る.Click

        Dim str As String = ""

        If sender.Tag = 1 Then
            ' When the value is 1000, a warning is shown before the confirmation prompt and
            ' nothing is copied.
            If BtnPttＮo = 1000 Then
                MsgBox(ml.Msg2002, vbExclamation + vbOKOnly, ml.MSG99)
                Exit Sub
            ElseIf MessageBox.Show(ml.Msg2003, ml.METHOD_NAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                Exit Sub
            End If
            ' When the source radio is disabled, the handler leaves quietly with the panel open.
            ' If BtnPttＮo matches none of 0 to 19, no branch is taken and the copy goes ahead.
            If BtnPttＮo = 0 And Radio仕様特壁A.Enabled = False Then
                Exit Sub
            ElseIf BtnPttＮo = 1 And Radio仕様特壁B.Enabled = False Then
                Exit Sub
            ElseIf BtnPttＮo = 2 And Radio仕様特壁C.Enabled = False Then
                Exit Sub
            ElseIf BtnPttＮo = 3 And Radio仕様特壁D.Enabled = False Then
                Exit Sub
            ElseIf BtnPttＮo = 4 And Radio仕様特壁E.Enabled = False Then
                Exit Sub
            ElseIf BtnPttＮo = 5 And Radio仕様特壁F.Enabled = False Then
                Exit Sub
            ElseIf BtnPttＮo = 6 And Radio仕様特壁G.Enabled = False Then
                Exit Sub
            ElseIf BtnPttＮo = 7 And Radio仕様特壁H.Enabled = False Then
                Exit Sub
            ElseIf BtnPttＮo = 8 And Radio仕様特壁I.Enabled = False Then
                Exit Sub
            ElseIf BtnPttＮo = 9 And Radio仕様特壁J.Enabled = False Then
                Exit Sub
            ElseIf BtnPttＮo = 10 And Radio仕様特壁K.Enabled = False Then
                Exit Sub
            ElseIf BtnPttＮo = 11 And Radio仕様特壁L.Enabled = False Then
                Exit Sub
            ElseIf BtnPttＮo = 12 And Radio仕様特壁M.Enabled = False Then
                Exit Sub
            ElseIf BtnPttＮo = 13 And Radio仕様特壁N.Enabled = False Then
                Exit Sub
            ElseIf BtnPttＮo = 14 And Radio仕様特壁O.Enabled = False Then
                Exit Sub
            ElseIf BtnPttＮo = 15 And Radio仕様特壁P.Enabled = False Then
                Exit Sub
            ElseIf BtnPttＮo = 16 And Radio仕様特壁Q.Enabled = False Then
                Exit Sub
            ElseIf BtnPttＮo = 17 And Radio仕様特壁R.Enabled = False Then
                Exit Sub
            ElseIf BtnPttＮo = 18 And Radio仕様特壁S.Enabled = False Then
                Exit Sub
            ElseIf BtnPttＮo = 19 And Radio仕様特壁T.Enabled = False Then
                Exit Sub
            End If

            HozonCHK = True
            ' Copies all 20 columns, 0 to 19. For example, source 3 and target 5 sets
            ' KabeYoso(5,0..19) from KabeYoso(3,0..19). When source and target are the same row,
            ' the table does not change.
            For i As Integer = 0 To 19
                KabeYoso(複写列数, i) = KabeYoso(BtnPttＮo, i)
            Next

            ' Walls already placed still hold values taken from the old row, so they are
            ' recalculated from the new one.
            Call Kabecopy()

        ElseIf sender.Tag = 2 Then

        End If

        ファイルToolStripMenuItem.Enabled = True
        If KOJIFOLDACount > 0 Then
            読込履歴ToolStripMenuItem.Enabled = True
        End If
        環境設定ToolStripMenuItem.Enabled = True
        ヘルプToolStripMenuItem.Enabled = True
        ToolStrip1.Enabled = True
        TabControl1.Enabled = True
        Panel壁仕様複写.Visible = False
        Dim scr As Single = TabPage4.VerticalScroll.Value        'スクロールバーの位置を保存
        Panel特殊壁.Select()
        TabPage4.AutoScrollPosition = New System.Drawing.Point(0, scr)

    End Sub

    ''' <summary>
    ''' After a spec row has been copied into row 複写列数, the special walls that use that row
    ''' take its values again by the plain recalculation of ApplyWallSpec, and the spec table and
    ''' the plan are redrawn.
    ''' </summary>
    Private Sub Kabecopy()
        Dim i As Integer
        ' Val turns 複写列数 into the row index that is compared below.
        Dim t As Integer = Val(複写列数)

        For i = 1 To LineCount
            ' Selects walls with column 0 = 4 and column 10 = 30 whose column 15 is the row number
            ' counted from 1. For example, column 15 = "6" matches t = 5. The loop starts at 1, so
            ' CadData row 0 is never visited.
            If CadData(i, 0) = 4 AndAlso (CadData(i, 10) = 30 And Val(CadData(i, 15)) - 1 = t) Then
                CadData(i, 5) = 0
                CadData(i, 6) = 0
                CadData(i, 9) = Val(KabeYoso(t, 6))
                ' Column 13 goes back to 0 and stays 0 unless one of the two rules below gives it
                ' a value.
                CadData(i, 13) = 0
                ' For example, if the flag is True, column 8 is "7" and column 9 is "0", column 13
                ' becomes 7. If column 9 is "1", column 6 is "2.5" and column 13 is "4", it
                ' becomes 4 instead. VB's And does not short-circuit, so every Val call runs.
                If TokusyuKabeNkeisanChk = True And Val(KabeYoso(t, 8)) > 5 And Val(KabeYoso(t, 9)) = 0 Then
                    CadData(i, 13) = Val(KabeYoso(t, 8))
                ElseIf Val(KabeYoso(t, 9)) = 1 And Val(KabeYoso(t, 6)) < Val(KabeYoso(t, 13)) Then
                    CadData(i, 13) = Val(KabeYoso(t, 13))
                End If
                ' Brace codes 2, 5 and 8 pair with spec codes 1, 4 and 7, as in ApplyWallSpec.
                If KabeYoso(t, 7) = 1 And (CadData(i, 11) = 2 Or CadData(i, 11) = 5 Or CadData(i, 11) = 8) Then
                    CadData(i, 11) = 2
                ElseIf KabeYoso(t, 7) = 4 And (CadData(i, 11) = 2 Or CadData(i, 11) = 5 Or CadData(i, 11) = 8) Then
                    CadData(i, 11) = 5
                ElseIf KabeYoso(t, 7) = 7 And (CadData(i, 11) = 2 Or CadData(i, 11) = 5 Or CadData(i, 11) = 8) Then
                    CadData(i, 11) = 8
                Else
                    ' For example, a wall with code 5 and spec code 1 becomes 2, while a wall with
                    ' code 3 and spec code 1 simply becomes 1.
                    CadData(i, 11) = KabeYoso(t, 7)
                End If
            End If
        Next
        ' The table and the plan are redrawn once, after all matching walls have been updated.
        DrawTokusyuKabeTable()
        GamenSaihyoji()
    End Sub

    Private Sub Check筋かい切替_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check筋かい切替.CheckedChanged
        ' When checked, the brace group takes the place of element 3: its fields are disabled and
        ' emptied, and Label壁仕倍率４ becomes active.
        If Check筋かい切替.Checked = True Then
            Check筋かい切替.BackColor = Color.FromArgb(192, 255, 255)
            GroupBox55.Enabled = True
            Label壁仕倍率４.Enabled = True
            Label壁仕倍率４.BackColor = System.Drawing.Color.White
            Text壁仕要素３.Enabled = False
            Text壁仕倍率３.Enabled = False
            Text壁仕要素３.Text = ""
            Text壁仕倍率３.Text = ""
        Else
            Check筋かい切替.BackColor = Color.FromKnownColor(KnownColor.Control)
            GroupBox55.Enabled = False
            Radio壁仕筋なし.Checked = True
            Label壁仕倍率４.Text = ""
            Label壁仕倍率４.Enabled = False
            Label壁仕倍率４.BackColor = Color.Gainsboro
            Text壁仕要素３.Enabled = True
            Text壁仕倍率３.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' CheckedChanged fires both for the radio that loses the check and the one that gains it.
    ''' Because this chain reads the current Checked states, both calls leave the same text.
    ''' Radio壁仕筋302 and Radio壁仕筋90 show the same text, kabeshiyou3.
    ''' </summary>
    Private Sub Radio壁仕筋なし_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio壁仕筋なし.CheckedChanged, Radio壁仕筋45.CheckedChanged, Radio壁仕筋902.CheckedChanged, Radio壁仕筋452.CheckedChanged, Radio壁仕筋30.CheckedChanged, Radio壁仕筋302.CheckedChanged, Radio壁仕筋90.CheckedChanged
        If Radio壁仕筋なし.Checked Then
            Label壁仕倍率４.Text = ml.kabeshiyou1
        ElseIf Radio壁仕筋30.Checked Then
            Label壁仕倍率４.Text = ml.kabeshiyou2
        ElseIf Radio壁仕筋302.Checked Then
            Label壁仕倍率４.Text = ml.kabeshiyou3
        ElseIf Radio壁仕筋45.Checked Then
            Label壁仕倍率４.Text = ml.kabeshiyou4
        ElseIf Radio壁仕筋452.Checked Then
            Label壁仕倍率４.Text = ml.kabeshiyou5
        ElseIf Radio壁仕筋90.Checked Then
            Label壁仕倍率４.Text = ml.kabeshiyou3
        ElseIf Radio壁仕筋902.Checked Then
            Label壁仕倍率４.Text = ml.kaabeshiyou
        End If
    End Sub



    Private Sub 特殊壁Radio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio仕様特壁D.CheckedChanged, Radio仕様特壁C.CheckedChanged, Radio仕様特壁B.CheckedChanged, Radio仕様特壁A.CheckedChanged, Radio仕様特壁F.CheckedChanged, Radio仕様特壁E.CheckedChanged, Radio仕様特壁G.CheckedChanged, Radio仕様特壁H.CheckedChanged, Radio仕様特壁K.CheckedChanged, Radio仕様特壁J.CheckedChanged, Radio仕様特壁I.CheckedChanged, Radio仕様特壁N.CheckedChanged, Radio仕様特壁M.CheckedChanged, Radio仕様特壁L.CheckedChanged, Radio仕様特壁O.CheckedChanged, Radio仕様特壁T.CheckedChanged, Radio仕様特壁S.CheckedChanged, Radio仕様特壁R.CheckedChanged, Radio仕様特壁Q.CheckedChanged, Radio仕様特壁P.CheckedChanged

        ' Every radio is set back to Standard first, so only the radio that is checked ends up
        ' with Popup.
        Radio仕様特壁A.FlatStyle = FlatStyle.Standard
        Radio仕様特壁B.FlatStyle = FlatStyle.Standard
        Radio仕様特壁C.FlatStyle = FlatStyle.Standard
        Radio仕様特壁D.FlatStyle = FlatStyle.Standard
        Radio仕様特壁E.FlatStyle = FlatStyle.Standard
        Radio仕様特壁F.FlatStyle = FlatStyle.Standard
        Radio仕様特壁G.FlatStyle = FlatStyle.Standard
        Radio仕様特壁H.FlatStyle = FlatStyle.Standard
        Radio仕様特壁I.FlatStyle = FlatStyle.Standard
        Radio仕様特壁J.FlatStyle = FlatStyle.Standard
        Radio仕様特壁K.FlatStyle = FlatStyle.Standard
        Radio仕様特壁L.FlatStyle = FlatStyle.Standard
        Radio仕様特壁M.FlatStyle = FlatStyle.Standard
        Radio仕様特壁N.FlatStyle = FlatStyle.Standard
        Radio仕様特壁O.FlatStyle = FlatStyle.Standard
        Radio仕様特壁P.FlatStyle = FlatStyle.Standard
        Radio仕様特壁Q.FlatStyle = FlatStyle.Standard
        Radio仕様特壁R.FlatStyle = FlatStyle.Standard
        Radio仕様特壁S.FlatStyle = FlatStyle.Standard
        Radio仕様特壁T.FlatStyle = FlatStyle.Standard

        ' If no radio is checked, BtnPttＮo keeps its earlier value, and the copy handler would use
        ' that row.
        If Radio仕様特壁A.Checked Then
            Radio仕様特壁A.FlatStyle = FlatStyle.Popup
            BtnPttＮo = 0
        ElseIf Radio仕様特壁B.Checked Then
            Radio仕様特壁B.FlatStyle = FlatStyle.Popup
            BtnPttＮo = 1
        ElseIf Radio仕様特壁C.Checked Then
            Radio仕様特壁C.FlatStyle = FlatStyle.Popup
            BtnPttＮo = 2
        ElseIf Radio仕様特壁D.Checked Then
            Radio仕様特壁D.FlatStyle = FlatStyle.Popup
            BtnPttＮo = 3
        ElseIf Radio仕様特壁E.Checked Then
            Radio仕様特壁E.FlatStyle = FlatStyle.Popup
            BtnPttＮo = 4
        ElseIf Radio仕様特壁F.Checked Then
            Radio仕様特壁F.FlatStyle = FlatStyle.Popup
            BtnPttＮo = 5
        ElseIf Radio仕様特壁G.Checked Then
            Radio仕様特壁G.FlatStyle = FlatStyle.Popup
            BtnPttＮo = 6
        ElseIf Radio仕様特壁H.Checked Then
            Radio仕様特壁H.FlatStyle = FlatStyle.Popup
            BtnPttＮo = 7
        ElseIf Radio仕様特壁I.Checked Then
            Radio仕様特壁I.FlatStyle = FlatStyle.Popup
            BtnPttＮo = 8
        ElseIf Radio仕様特壁J.Checked Then
            Radio仕様特壁J.FlatStyle = FlatStyle.Popup
            BtnPttＮo = 9
        ElseIf Radio仕様特壁K.Checked Then
            Radio仕様特壁K.FlatStyle = FlatStyle.Popup
            BtnPttＮo = 10
        ElseIf Radio仕様特壁L.Checked Then
            Radio仕様特壁L.FlatStyle = FlatStyle.Popup
            BtnPttＮo = 11
        ElseIf Radio仕様特壁M.Checked Then
            Radio仕様特壁M.FlatStyle = FlatStyle.Popup
            BtnPttＮo = 12
        ElseIf Radio仕様特壁N.Checked Then
            Radio仕様特壁N.FlatStyle = FlatStyle.Popup
            BtnPttＮo = 13
        ElseIf Radio仕様特壁O.Checked Then
            Radio仕様特壁O.FlatStyle = FlatStyle.Popup
            BtnPttＮo = 14
        ElseIf Radio仕様特壁P.Checked Then
            Radio仕様特壁P.FlatStyle = FlatStyle.Popup
            BtnPttＮo = 15
        ElseIf Radio仕様特壁Q.Checked Then
            Radio仕様特壁Q.FlatStyle = FlatStyle.Popup
            BtnPttＮo = 16
        ElseIf Radio仕様特壁R.Checked Then
            Radio仕様特壁R.FlatStyle = FlatStyle.Popup
            BtnPttＮo = 17
        ElseIf Radio仕様特壁S.Checked Then
            Radio仕様特壁S.FlatStyle = FlatStyle.Popup
            BtnPttＮo = 18
        ElseIf Radio仕様特壁T.Checked Then
            Radio仕様特壁T.FlatStyle = FlatStyle.Popup
            BtnPttＮo = 19
        End If

    End Sub

    Private Sub 設計者選択Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button設計者選択.Click
        ' Show opens sekeisya without blocking, so disabling Me is what keeps the main form from
        ' taking input while it is open.
        SekeiFormChk = False
        Me.Enabled = False
        sekeisya.Show()
    End Sub

End Class
