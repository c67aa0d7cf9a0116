' Fills and edits the grid-line data held in the shared SinData table, and switches the floor
' shown on the SankozuSansyo form. In SinData, kind 1 rows feed the X grid and kind 2 rows feed
' the Y grid. DGV_Write_Xsyoki builds one grid row per distinct line number at each coordinate.
' Button通芯変更 writes the edited names back into column 18, matching lines by number. Button設定 moves
' lines to new coordinates and recomputes column 7 through Ippan_TorisinChk. The floor radios
' either grade the selected floor's ratios and corner counts into labels, or set HyojiKaiNo and
' rebuild the grid.
Option Strict Off
Option Explicit On

Partial Public Class SankozuSansyo
    Inherits System.Windows.Forms.Form

    Private SansyoKaiNO As Object

    ''' <summary>
    ''' Runs for all three floor radios, and the Tag (0, 1, 2) picks the floor. All three styles are
    ''' reset first, so at most the checked radio keeps Popup. An event for a radio being unchecked
    ''' exits after the reset and leaves the labels and the grid untouched.
    ''' </summary>
    Private Sub Radio１階_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio１階.CheckedChanged, Radio２階.CheckedChanged, Radio３階.CheckedChanged
        Radio１階.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Radio２階.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Radio３階.FlatStyle = System.Windows.Forms.FlatStyle.Standard

        Select Case sender.Tag()
            Case 0
                '１階が選択された時
                If Radio１階.Checked = False Then Exit Sub
                Radio１階.FlatStyle = System.Windows.Forms.FlatStyle.Popup
            Case 1
                '２階が選択された時
                If Radio２階.Checked = False Then Exit Sub
                Radio２階.FlatStyle = System.Windows.Forms.FlatStyle.Popup
            Case 2
                '３階が選択された時
                If Radio３階.Checked = False Then Exit Sub
                Radio３階.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        End Select

        ' When results are not shown, the floor number is stored 1-based, so Tag 0 is stored as
        ' 1.
        If SetugoKekkaHyoji = 1 Then

            If sender.Tag() = 0 Then
                '１階の場合
                LabelＸ直下率.Text = ml.mjh
                LabelＹ直下率.Text = ml.mjh
                LabelＸ直下率判定.Text = ""
                LabelＹ直下率判定.Text = ""

                Label柱直下率.Text = ml.mjh
                Label柱直下率判定.Text = ""
            Else

                LabelＸ直下率.Text = Format(TyokaKabeRituX(sender.Tag()), ml.kfa)
                LabelＹ直下率.Text = Format(TyokaKabeRituY(sender.Tag()), ml.kfa)

                ' The grading bands are 0.6 and above Up, 0.5 up to below 0.6 Middle, 0.4 up to
                ' below 0.5 Low, and below 0.4 NG. For example, 0.55 fails the first test and
                ' passes the second, giving Middle.
                If TyokaKabeRituX(sender.Tag()) >= 0.6 Then
                    LabelＸ直下率判定.Text = ml.Strings_Up()
                ElseIf TyokaKabeRituX(sender.Tag()) >= 0.5 Then
                    LabelＸ直下率判定.Text = ml.Strings_Middle()
                ElseIf TyokaKabeRituX(sender.Tag()) >= 0.4 Then
                    LabelＸ直下率判定.Text = ml.Strings_Low()
                Else
                    LabelＸ直下率判定.Text = ml.Strings_NG()
                End If

                If TyokaKabeRituY(sender.Tag()) >= 0.6 Then
                    LabelＹ直下率判定.Text = ml.Strings_Up()
                ElseIf TyokaKabeRituY(sender.Tag()) >= 0.5 Then
                    LabelＹ直下率判定.Text = ml.Strings_Middle()
                ElseIf TyokaKabeRituY(sender.Tag()) >= 0.4 Then
                    LabelＹ直下率判定.Text = ml.Strings_Low()
                Else
                    LabelＹ直下率判定.Text = ml.Strings_NG()
                End If

                '軸組工法の時
                If My.Forms.maincad.Radio軸組工法.Checked Then
                    Label柱直下率.Text = Format(TyokaHasiraRitu(sender.Tag()), ml.kfa)
                    If TyokaHasiraRitu(sender.Tag()) >= 0.6 Then
                        Label柱直下率判定.Text = ml.Strings_Up()
                    ElseIf TyokaHasiraRitu(sender.Tag()) >= 0.5 Then
                        Label柱直下率判定.Text = ml.Strings_Middle()
                    ElseIf TyokaHasiraRitu(sender.Tag()) >= 0.4 Then
                        Label柱直下率判定.Text = ml.Strings_Low()
                    Else
                        Label柱直下率判定.Text = ml.Strings_NG()
                    End If
                Else
                    Label柱直下率.Text = ml.mjh
                    Label柱直下率判定.Text = ""
                End If

            End If

            ' The corner arrays are indexed by floor number (Tag + 1), while the ratio arrays
            ' use Tag itself. The labels show counts, not ratios.
            Label隅両率.Text = SumiKadoKasyo0(sender.Tag() + 1)
            Label隅片率.Text = SumiKadoKasyo1(sender.Tag() + 1)

            ' This count is graded on exact values: 0 gives Up, 1 Middle, 2 Low, and 3 or more NG.
            If SumiKadoKasyo0(sender.Tag() + 1) = 0 Then
                Label隅両率判定.Text = ml.Strings_Up()
            ElseIf SumiKadoKasyo0(sender.Tag() + 1) = 1 Then
                Label隅両率判定.Text = ml.Strings_Middle()
            ElseIf SumiKadoKasyo0(sender.Tag() + 1) = 2 Then
                Label隅両率判定.Text = ml.Strings_Low()
            Else
                Label隅両率判定.Text = ml.Strings_NG()
            End If

            ' These bands differ from the previous count's: 0 gives Up, 1 or 2 Middle through the
            ' <= 2 test, 3 Low, and 4 or more NG. A count of 2 therefore gives Middle here but Low
            ' above.
            If SumiKadoKasyo1(sender.Tag() + 1) = 0 Then
                Label隅片率判定.Text = ml.Strings_Up()
            ElseIf SumiKadoKasyo1(sender.Tag() + 1) <= 2 Then
                Label隅片率判定.Text = ml.Strings_Middle()
            ElseIf SumiKadoKasyo1(sender.Tag() + 1) = 3 Then
                Label隅片率判定.Text = ml.Strings_Low()
            Else
                Label隅片率判定.Text = ml.Strings_NG()
            End If

        Else
            ' Stores the floor number first, then rebuilds the grid through DataGrid_setup; Tag 1
            ' stores 2.
            HyojiKaiNo = sender.Tag() + 1
            DataGrid_setup()
        End If

    End Sub

    ' Button通芯変更 の Click イベント プロシージャ
    Private Sub Button通芯変更_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button通芯変更.Click
        Dim KeyeCount As Integer
        Dim KeyeName As String
        Dim i As Integer
        Dim MojiName As String = ""
        Dim KeyeStrMoji As String
        Dim WorkStrMoji As String = ""
        Dim SinStrMoji As String = ""
        Dim SinNO As Integer

        On Error GoTo ErrIPPAN

        'X方向
        Dim WorkCount As Integer = 0
        If DataGridView任意Ｘ.Rows.Count > 0 Then
            WorkCount = 0
            For i = 0 To DataGridView任意Ｘ.Rows.Count - 1
                If DataGridView任意Ｘ.Rows(i).Cells(1).Value.ToString() = ml.kfb Then
                    WorkCount = 1
                End If
            Next
        End If

        ' The rename is refused as a whole if any X row still carries ml.kfb, and this
        ' check runs before any SinData change.
        If WorkCount = 1 Then
            MessageBox.Show(ml.MsgJAN2032, ml.MsgTitleInfo, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        'Ｙ方向
        If DataGridView任意Ｙ.Rows.Count > 0 Then
            ' WorkCount is reset so the Y check stands on its own and shows its own message.
            WorkCount = 0
            For i = 0 To DataGridView任意Ｙ.Rows.Count - 1
                KeyeName = Mid(DataGridView任意Ｙ.Rows(i).Cells(0).Value.ToString(), 2)
                If DataGridView任意Ｙ.Rows(i).Cells(1).Value.ToString() = ml.kfb Then
                    WorkCount = 1
                End If
            Next
        End If

        If WorkCount = 1 Then
            MessageBox.Show(ml.MsgJAN2033, ml.MsgTitleInfo, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        If DataGridView任意Ｘ.Rows.Count > 0 Then
            For i = 0 To DataGridView任意Ｘ.Rows.Count - 1
                ' Mid from position 2 drops the first character of the row label, leaving the text
                ' compared with the line number in SinData(SinNO, 9).
                KeyeName = Mid(DataGridView任意Ｘ.Rows(i).Cells(0).Value.ToString(), 2)
                WorkStrMoji = DataGridView任意Ｘ.Rows(i).Cells(1).Value.ToString()

                ' Every kind 1 line with this number gets the new name. Lines that share a number,
                ' and so appear as one grid row, are therefore renamed together.
                For SinNO = 1 To SinCount
                    SinStrMoji = SinData(SinNO, 9)
                    If SinData(SinNO, 0) = 1 And KeyeName = SinStrMoji Then
                        SinData(SinNO, 18) = WorkStrMoji
                    End If
                Next
            Next
        End If

        If DataGridView任意Ｙ.Rows.Count > 0 Then
            For i = 0 To DataGridView任意Ｙ.Rows.Count - 1
                KeyeName = Mid(DataGridView任意Ｙ.Rows(i).Cells(0).Value.ToString(), 2)
                WorkStrMoji = DataGridView任意Ｙ.Rows(i).Cells(1).Value.ToString()

                For SinNO = 1 To SinCount
                    SinStrMoji = SinData(SinNO, 9)
                    If SinData(SinNO, 0) = 2 And KeyeName = SinStrMoji Then
                        SinData(SinNO, 18) = WorkStrMoji
                    End If
                Next
            Next
        End If

        ' MMM is set to 3 only on this successful path; Button戻る closes without setting it.
        MMM = 3

        Me.Close()

        Exit Sub
ErrIPPAN:

        MessageBox.Show(ml.MsgJAN2034, ml.MsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Exit Sub

    End Sub

    ''' <summary>
    ''' Each grid row is paired by index with the item at the same position in ListBox1 (X) or
    ''' ListBox2 (Y), which gives the coordinate to search for. If a list has fewer items than its
    ''' grid has rows, the lookup raises an error that lands in ErrIPPAN.
    ''' </summary>
    Private Sub Button設定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button設定.Click
        Dim ArrCount2 As Integer
        Dim ArrCount As Integer
        Dim BunmenNO As Integer = 0
        Dim KeyeStrMoji As String
        Dim ErrCount As Integer
        Dim WorkStrMoji As String = ""
        Dim SinNO As Integer
        Dim SinStrMoji As String = ""

        On Error GoTo ErrIPPAN

        ErrCount = 0
        If DataGridView任意Ｘ.Rows.Count > 0 Then


            For ArrCount = 0 To DataGridView任意Ｘ.Rows.Count - 1
                KeyeStrMoji = ListBox1.Items.Item(ArrCount).ToString()
                WorkStrMoji = DataGridView任意Ｘ.Rows(ArrCount).Cells(1).Value.ToString()

                For SinNO = 1 To SinCount
                    ' A match needs kind 1, column 1 within plus or minus SakuzuGosa of the key,
                    ' and a move of at most 100. Example: with key 3000, SakuzuGosa 5 and new
                    ' value 3050, a line at 2998 matches and columns 1 and 3 both become 3050. A
                    ' new value of 3150 is a move of 150, so nothing matches and ErrCount is set.
                    If SinData(SinNO, 0) = 1 And _
                       Val(SinData(SinNO, 1)) >= (Val(KeyeStrMoji) - Val(SakuzuGosa)) And _
                       Val(SinData(SinNO, 1)) <= (Val(KeyeStrMoji) + Val(SakuzuGosa)) And Math.Abs(Val(KeyeStrMoji) - Val(WorkStrMoji)) <= 100.0# Then

                        SinData(SinNO, 1) = Val(WorkStrMoji)
                        SinData(SinNO, 3) = Val(WorkStrMoji)
                        ' The GoTo ends the search at the first match and skips ErrCount = 1. So
                        ' each row moves one line, and a second line in the same range keeps its
                        ' old coordinate.
                        GoTo ippan_error01
                    End If
                Next

                ' Reached only when no line matched this row; the remaining rows are still
                ' processed.
                ErrCount = 1

ippan_error01:
            Next
        End If

        Dim ErrCountY As Integer = 0
        If DataGridView任意Ｙ.Rows.Count > 0 Then

            For ArrCount = 0 To DataGridView任意Ｙ.Rows.Count - 1
                KeyeStrMoji = ListBox2.Items.Item(ArrCount).ToString()
                WorkStrMoji = DataGridView任意Ｙ.Rows(ArrCount).Cells(1).Value.ToString()

                For SinNO = 1 To SinCount
                    If SinData(SinNO, 0) = 2 And _
                       Val(SinData(SinNO, 2)) >= (Val(KeyeStrMoji) - Val(SakuzuGosa)) And _
                       Val(SinData(SinNO, 2)) <= (Val(KeyeStrMoji) + Val(SakuzuGosa)) And Math.Abs(Val(KeyeStrMoji) - Val(WorkStrMoji)) <= 100.0# Then
                        ' Y lines are moved in columns 2 and 4 under the same tolerance and the
                        ' same 100 limit.
                        SinData(SinNO, 2) = Val(WorkStrMoji)
                        SinData(SinNO, 4) = Val(WorkStrMoji)
                        GoTo ippan_error02
                    End If
                Next

                ErrCountY = 1

ippan_error02:
            Next
        End If

        ' The warnings come after both passes, so the moves that did match are kept even when a
        ' warning is shown.
        If ErrCount = 1 Then
            MessageBox.Show(ml.MsgJAN2035, ml.MsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        If ErrCountY = 1 Then
            MessageBox.Show(ml.MsgJAN2043, ml.MsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        ' Ippan_TorisinChk receives the line index through the shared TorisinHenNO and answers
        ' through it. A value of 1000 after the call sets column 7 to 2, and anything else sets it
        ' to 9. This runs for every line, not just the moved ones.
        Dim HenNO As Integer
        For HenNO = 1 To SinCount
            TorisinHenNO = HenNO
            Ippan_TorisinChk()
            If TorisinHenNO = 1000 Then
                SinData(HenNO, 7) = 2
            Else
                SinData(HenNO, 7) = 9
            End If
        Next HenNO

        Me.Close()

        Exit Sub
ErrIPPAN:

        MessageBox.Show(ml.MsgJAN2036, ml.MsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Exit Sub

    End Sub

    ''' <summary>
    ''' Closes without writing to SinData or setting MMM.
    ''' </summary>
    Private Sub Button戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button戻る.Click

        Me.Close()


    End Sub
    ''' <summary>
    ''' The main form's ListBox2 serves as a scratch set of distinct coordinates, each encoded as
    ''' coordinate * 10 + 500000 in a Double. Rows follow the list's item order and are appended;
    ''' the grids are not cleared here, so a second call adds the rows again.
    ''' </summary>
    Private Sub DGV_Write_Xsyoki()
        Dim Ni As Integer
        Dim KeyeStrMoji As String
        Dim ErrCount As Integer
        Dim WorkStrMoji As String = ""
        Dim SinNO As Integer
        Dim SinStrMoji As String = ""

        If SinCount = 0 Then Exit Sub

        My.Forms.maincad.ListBox2.Items.Clear()

        For Ni = 1 To SinCount
            If SinData(Ni, 0) = 1 Then
                ' Example: an X line at 1234.5 gives key 512345. A second line at the same
                ' coordinate finds that key already present and adds nothing.
                If Not My.Forms.maincad.ListBox2.Items.Contains(CDbl(SinData(Ni, 1) * 10 + 500000)) Then
                    My.Forms.maincad.ListBox2.Items.Add(CDbl(SinData(Ni, 1) * 10 + 500000))
                End If
            End If
        Next Ni

        Dim Ii As Integer

        If My.Forms.maincad.ListBox2.Items.Count <> 0 Then


            For Ii = 0 To My.Forms.maincad.ListBox2.Items.Count - 1
                For Ni = 1 To SinCount
                    ' If two X lines share a coordinate, they share one key, and that key matches
                    ' both lines. A line whose number an earlier line at that coordinate already
                    ' has gets no second row, since Button通芯変更 renames by number.
                    If SinData(Ni, 0) = 1 And SinData(Ni, 1) = (Val(My.Forms.maincad.ListBox2.Items(Ii).ToString()) - 500000) / 10 Then
                        For SinNO = 1 To Ni - 1
                            If SinData(SinNO, 0) = 1 And SinData(SinNO, 1) = SinData(Ni, 1) And SinData(SinNO, 9) = SinData(Ni, 9) Then Exit For
                        Next SinNO

                        ' A name equal to ml.kfb is shown as an empty cell rather than
                        ' that value.
                        If SinNO < Ni Then
                        ElseIf SinData(Ni, 18) = ml.kfb Then
                            DataGridView任意Ｘ.Rows.Add(ml.kjh & SinData(Ni, 9), "")
                        Else
                            DataGridView任意Ｘ.Rows.Add(ml.kjh & SinData(Ni, 9), SinData(Ni, 18))
                        End If
                    End If
                Next Ni
            Next Ii
        End If

        ' The same list is cleared and reused for Y, and it still holds the Y keys after the
        ' method returns.
        My.Forms.maincad.ListBox2.Items.Clear()

        For Ni = 1 To SinCount
            If SinData(Ni, 0) = 2 Then
                If Not My.Forms.maincad.ListBox2.Items.Contains(CDbl(SinData(Ni, 2) * 10 + 500000)) Then
                    My.Forms.maincad.ListBox2.Items.Add(CDbl(SinData(Ni, 2) * 10 + 500000))
                End If
            End If
        Next Ni

        ' With no Y lines, the method returns here with the X grid already filled.
        If My.Forms.maincad.ListBox2.Items.Count = 0 Then Exit Sub

        For Ii = 0 To My.Forms.maincad.ListBox2.Items.Count - 1
            For Ni = 1 To SinCount
                If SinData(Ni, 0) = 2 And SinData(Ni, 2) = (Val(My.Forms.maincad.ListBox2.Items(Ii).ToString()) - 500000) / 10 Then
                    For SinNO = 1 To Ni - 1
                        If SinData(SinNO, 0) = 2 And SinData(SinNO, 2) = SinData(Ni, 2) And SinData(SinNO, 9) = SinData(Ni, 9) Then Exit For
                    Next SinNO
                    If SinNO < Ni Then
                    ElseIf SinData(Ni, 18) = ml.kfb Then
                        DataGridView任意Ｙ.Rows.Add(ml.kji & SinData(Ni, 9), "")
                    Else
                        DataGridView任意Ｙ.Rows.Add(ml.kji & SinData(Ni, 9), SinData(Ni, 18))
                    End If
                End If
            Next Ni
        Next Ii

    End Sub
End Class
