' Handles a menu command that lowers the multiplier of wall rows in mh.CadData (rows whose column
' 0 is 4) when the storey height, or in one mode the wall's own height, is above 3200, scaling one
' brace component by the ratio 3.5 × wall length ÷ height. It first checks the storey heights
' typed into the form's text boxes, and either hands off to ReduceKabeBairituByLabelHeight or
' stops when none is high enough. It then asks Yes/No/Cancel to fix which height each wall uses.
' Each accepted wall has its CadData columns 5 and 6 (and 13 for code 30 walls) rewritten and a
' report row appended to mh.KabeTeigen1 or mh.KabeTeigen2 by storey, with ListBox6 used as a
' scratch list of description strings searched for the brace text. After the loop the tables go
' through ReorderKabeTeigenTables, counts are reported, and the SetugoKekka form may be opened.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads each wall's total from CadData column 9 and writes results only to columns 5, 6 and
    ''' 13, so column 9 stays the source on a repeat run, while column 5 then holds the height used
    ''' last time.
    ''' </summary>
    Private Sub 階高変更低減ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 階高変更低減ToolStripMenuItem.Click

        '壁倍率低減
        '階高チェック
        Dim ii, jj, kk As Integer
        Dim kabeMei, sentaku As String
        Dim teigenRitu As Single
        ' goukei is the wall's working total, sujikai the brace component picked out of the
        ' description text, sujikai2 an unreduced copy of it for the alternate total, and
        ' kabeGoukei that alternate total taken from the wall definition.
        Dim goukei, sujikai, sujikai2, kabeGoukei As Single
        Dim kaidaka As Integer
        ' Zero-based index into mh.KabeYoso, taken from CadData column 15 minus 1 for code 30
        ' walls; a negative value marks a wall with no definition number.
        Dim kabeNo As Single
        Dim kabeBairitu As Single
        Dim tokusyuBairitu As Single
        ' Holds the brace component before reduction so the report tables can show both the old
        ' and the reduced value.
        Dim motoBairitu As Single
        Dim itemText As String
        ' Counts walls whose CadData values were rewritten; zero at the end produces the "nothing
        ' changed" message instead of a count.
        Dim Chk361 As Integer = 0
        ' Counts code 30 walls skipped because column 15 held no definition number (1 or more); a
        ' nonzero count triggers the warning after the summary.
        Dim KabeCnt11 As Integer = 0
        ' Set to 1 by the pre-scan when any wall row has its own height above 3.2, which decides
        ' whether the early exit offers ReduceKabeBairituByLabelHeight.
        Dim hikikae As Integer = 0
        ' In "NO" mode, counts processed walls whose own height replaced the storey height, so the
        ' summary can split the total into the two groups.
        Dim hikikaeCnt As Integer = 0

        goukei = 0
        sujikai = 0
        sujikai2 = 0
        kabeGoukei = 0
        teigenRitu = 0
        kabeNo = 0
        kabeBairitu = 0
        tokusyuBairitu = 0
        motoBairitu = 0
        ii = 0
        jj = 0
        kk = 0
        kaidaka = 0
        kabeMei = ""
        sentaku = ""
        itemText = ""

        ' When Radio枠組壁工法 is checked the handler returns at once, with no message and nothing
        ' cleared.
        If Radio枠組壁工法.Checked = True Then Exit Sub

        ' Pre-scan of all wall rows: column 5 is compared with 3.2, while the storey text boxes
        ' are compared with 3200 further down, so column 5 is in metres and the text boxes in
        ' millimetres. Exit For stops at the first match because only the presence of such a wall
        ' matters.
        For ii = 1 To mh.LineCount
            If mh.CadData(ii, 0) = 4 Then
                If Val(mh.CadData(ii, 5)) > 3.2 Then
                    hikikae = 1
                    Exit For
                End If
            End If
        Next

        ' This whole block exits when no storey is above 3200 mm. If some wall's own height is
        ' above 3.2 m, the user is offered ReduceKabeBairituByLabelHeight instead. Otherwise a warning is
        ' shown. So the main loop only runs when at least one storey box exceeds 3200.
        If mh.Kaidate = 0 And Val(Text階高平家.Text) <= 3200 Then
            ' Both answers end the handler here; with Yes the work is done by
            ' ReduceKabeBairituByLabelHeight and nothing below runs.
            If hikikae = 1 Then
                If MessageBox.Show(ml.qhy59, ml.ue49, _
                      MessageBoxButtons.YesNo, _
                      MessageBoxIcon.Question, _
                      MessageBoxDefaultButton.Button1) = _
                      Windows.Forms.DialogResult.Yes Then
                    '低減
                    ReduceKabeBairituByLabelHeight()
                    Exit Sub
                Else
                    Exit Sub
                End If
            Else
                ' Reached when neither the storey height nor any wall's own height is above the
                ' limit.
                MessageBox.Show(ml.qhz0, "注意", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning, _
                            MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        ElseIf mh.Kaidate = 1 And Val(Text階高１階.Text) <= 3200 And Val(Text階高２階.Text) <= 3200 Then
            If hikikae = 1 Then
                If MessageBox.Show(ml.qhy59, ml.ue49, _
                      MessageBoxButtons.YesNo, _
                      MessageBoxIcon.Question, _
                      MessageBoxDefaultButton.Button1) = _
                      Windows.Forms.DialogResult.Yes Then
                    '低減
                    ReduceKabeBairituByLabelHeight()
                    Exit Sub
                Else
                    Exit Sub
                End If
            Else
                MessageBox.Show(ml.qhz0, "注意", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning, _
                            MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        ' Heights above 3500 need explicit confirmation; any answer other than Yes returns before
        ' the report tables are touched.
        If mh.Kaidate = 0 And Val(Text階高平家.Text) > 3500 Then
            If MessageBox.Show(ml.qhz_, ml.ue49, _
                     MessageBoxButtons.YesNo, _
                     MessageBoxIcon.Question, _
                     MessageBoxDefaultButton.Button1) <> _
                     Windows.Forms.DialogResult.Yes Then Exit Sub
        ElseIf mh.Kaidate = 1 And (Val(Text階高１階.Text) > 3500 Or Val(Text階高２階.Text) > 3500) Then
            If MessageBox.Show(ml.qhz_, ml.ue49, _
                   MessageBoxButtons.YesNo, _
                   MessageBoxIcon.Question, _
                   MessageBoxDefaultButton.Button1) <> _
                   Windows.Forms.DialogResult.Yes Then Exit Sub
        End If

        ' Clears rows 0 to 100 and columns 0 to 25 of both report tables, so any column a branch
        ' below does not write reads as an empty string. This runs before the Yes/No/Cancel
        ' question, so Cancel still leaves both tables empty with zero counts.
        For jj = 0 To 100
            For kk = 0 To 25
                mh.KabeTeigen1(jj, kk) = ""
                mh.KabeTeigen2(jj, kk) = ""
            Next
        Next

        mh.KabeTeigen1Count = 0
        mh.KabeTeigen2Count = 0

        ' Yes makes every wall use its storey height; No lets a wall's own column 5 height replace
        ' it when that is above 3.2; Cancel ends the handler with nothing written to CadData.
        Select Case MessageBox.Show(ml.qiw, ml.ue49, _
                              MessageBoxButtons.YesNoCancel, _
                              MessageBoxIcon.Question, _
                              MessageBoxDefaultButton.Button1)
            Case Windows.Forms.DialogResult.Yes
                sentaku = "YES"
            Case Windows.Forms.DialogResult.No
                sentaku = "NO"
            Case Else
                Exit Sub
        End Select

        ' With no CadData rows the loop and ReorderKabeTeigenTables are skipped, and Chk361 = 0
        ' leads straight to the "nothing changed" message.
        If mh.LineCount = 0 Then GoTo j7

        ' CadData rows are numbered from 1 to mh.LineCount; row 0 is never read here.
        For ii = 1 To mh.LineCount
            If mh.CadData(ii, 0) = 4 Then
                ' The storey height comes from the text box for the wall's storey, where column 8
                ' is 1 or 2. A storey at or below 3200 skips the wall, so in "NO" mode a wall on a
                ' low storey keeps its values even if its own height is above 3.2.
                If mh.Kaidate = 0 Then
                    kaidaka = Val(Text階高平家.Text)
                    If kaidaka <= 3200 Then GoTo j9
                ElseIf mh.Kaidate = 1 Then
                    If mh.CadData(ii, 8) = 1 Then
                        kaidaka = Val(Text階高１階.Text)
                        If kaidaka <= 3200 Then GoTo j9
                    ElseIf mh.CadData(ii, 8) = 2 Then
                        kaidaka = Val(Text階高２階.Text)
                        If kaidaka <= 3200 Then GoTo j9
                    End If
                End If

                ' Example in "NO" mode: column 5 = 3.4 gives kaidaka = 3400, which is used instead
                ' of the storey height for this wall only. A column 5 of 3.2 or less keeps the
                ' storey height.
                If sentaku = "NO" Then
                    If Val(mh.CadData(ii, 5)) > 3.2 Then
                        kaidaka = Val(mh.CadData(ii, 5)) * 1000
                    Else
                        kaidaka = Fix(kaidaka + 0.01)
                    End If
                Else
                    kaidaka = Fix(kaidaka + 0.01)
                End If

                ' SumSyahen is the straight length between the endpoints (columns 1, 2) and (3,
                ' 4), truncated to a whole number. The + 0.01 keeps a value such as 909.9999 from
                ' truncating to 909. Example: (0, 0) to (910, 0) gives 910.
                mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(ii, 3) - mh.CadData(ii, 1)) ^ 2 + (mh.CadData(ii, 4) - mh.CadData(ii, 2)) ^ 2) + 0.01)
                ' Ratio truncated to two decimals. Example: length 910 and height 3400 give 3.5 ×
                ' 910 ÷ 3400 = 0.93676, then × 100 = 93.67, Fix gives 93, so teigenRitu = 0.93.
                teigenRitu = Fix(3.5 * mh.SumSyahen / kaidaka * 100) / 100

                '壁倍率低減1超はスキップ
                If teigenRitu > 1 Then
                    GoTo j9
                Else
                    ' mh.SujikaiZusi receives the wall's code (column 10), both endpoints and
                    ' columns 11 and 12; it is state on mh, so the last accepted wall's values
                    ' remain there after the handler.
                    mh.SujikaiZusi(0) = mh.CadData(ii, 10)
                    mh.SujikaiZusi(1) = mh.CadData(ii, 1)
                    mh.SujikaiZusi(2) = mh.CadData(ii, 2)
                    mh.SujikaiZusi(3) = mh.CadData(ii, 3)
                    mh.SujikaiZusi(4) = mh.CadData(ii, 4)
                    mh.SujikaiZusi(5) = mh.CadData(ii, 11)
                    mh.SujikaiZusi(6) = mh.CadData(ii, 12)

                    ' Column 10 codes 1, 2, 3, 5, 6, 7, 9 to 18 and 30 fall through to the
                    ' processing below; any other code, including 4 and 8, jumps to j9 and the
                    ' wall is left unchanged.
                    If mh.SujikaiZusi(0) = 1 Or mh.SujikaiZusi(0) = 5 Or mh.SujikaiZusi(0) = 9 Or mh.SujikaiZusi(0) = 12 _
                        Or mh.SujikaiZusi(0) = 14 Or mh.SujikaiZusi(0) = 16 Then
                    ElseIf mh.SujikaiZusi(0) = 2 Or mh.SujikaiZusi(0) = 6 Or mh.SujikaiZusi(0) = 10 Or mh.SujikaiZusi(0) = 13 _
                        Or mh.SujikaiZusi(0) = 15 Or mh.SujikaiZusi(0) = 17 Then
                    ElseIf mh.SujikaiZusi(0) = 3 Or mh.SujikaiZusi(0) = 7 Or mh.SujikaiZusi(0) = 11 Or mh.SujikaiZusi(0) = 18 Then
                    ElseIf mh.SujikaiZusi(0) = 30 Then
                        If mh.SujikaiZusi(5) = 1 Or mh.SujikaiZusi(5) = 4 Or mh.SujikaiZusi(5) = 7 Then
                        ElseIf mh.SujikaiZusi(5) = 2 Or mh.SujikaiZusi(5) = 5 Or mh.SujikaiZusi(5) = 8 Then
                        ElseIf mh.SujikaiZusi(5) = 3 Or mh.SujikaiZusi(5) = 6 Or mh.SujikaiZusi(5) = 9 Then
                        Else
                        End If
                    Else
                        GoTo j9
                    End If
                End If

                ' ListBox6 is cleared for each wall and refilled with that wall's description
                ' lines, which are then searched as text; whatever it showed before is lost.
                ListBox6.Items.Clear()

                ' Code 30 walls take their description from the wall definition in mh.KabeYoso
                ' numbered by column 15; every other code builds its lines from column 9 (the
                ' total) and column 10 in the Else branch.
                If mh.SujikaiZusi(0) = 30 Then

                    ' Example: column 15 = 3 gives index 2, the third definition row.
                    kabeNo = Val(mh.CadData(ii, 15)) - 1

                    ' A column 15 of 0 or less means no definition is attached; the wall is
                    ' counted for the warning at the end and skipped without touching CadData.
                    If kabeNo < 0 Then
                        KabeCnt11 += 1
                        GoTo j9
                    End If

                    kabeBairitu = Val(mh.KabeYoso(kabeNo, 6))

                    ' The multiplier line is added only when the definition's multiplier in
                    ' KabeYoso column 6 is positive; tokusyuBairitu, when nonzero, is appended to
                    ' the same line.
                    If Val(mh.KabeYoso(kabeNo, 6)) > 0 Then
                        ' tokusyuBairitu is taken from column 8 when TokusyuKabeNkeisanChk is set,
                        ' column 8 is above 5 and column 9 is 0, or from column 13 when column 9
                        ' is 1 and column 13 exceeds the column 6 multiplier.
                        If mh.TokusyuKabeNkeisanChk = True And Val(mh.KabeYoso(kabeNo, 8)) > 5 And Val(mh.KabeYoso(kabeNo, 9)) = 0 Then
                            tokusyuBairitu = Val(mh.KabeYoso(kabeNo, 8))
                        ElseIf Val(mh.KabeYoso(kabeNo, 9)) = 1 And Val(mh.KabeYoso(kabeNo, 6)) < Val(mh.KabeYoso(kabeNo, 13)) Then
                            tokusyuBairitu = Val(mh.KabeYoso(kabeNo, 13))
                        End If
                        If tokusyuBairitu = 0 Then
                            ListBox6.Items.Add(ml.ue85 & Format(kabeBairitu, ml.ue81) & ml.ue86)
                        Else
                            ListBox6.Items.Add(ml.ue85 & Format(kabeBairitu, ml.ue81) & ml.ue86 & Format(tokusyuBairitu, ml.ue81))
                        End If
                    End If


                    ' KabeYoso columns 0 to 2 hold up to three text parts of the definition; only
                    ' the non-empty ones become lines, each prefixed with ml.ue21.
                    If mh.KabeYoso(kabeNo, 0) <> "" Then ListBox6.Items.Add(ml.ue21 & mh.KabeYoso(kabeNo, 0))
                    If mh.KabeYoso(kabeNo, 1) <> "" Then ListBox6.Items.Add(ml.ue21 & mh.KabeYoso(kabeNo, 1))
                    If mh.KabeYoso(kabeNo, 2) <> "" Then ListBox6.Items.Add(ml.ue21 & mh.KabeYoso(kabeNo, 2))


                    ' The first line containing ml.uew or ml.ue_ wins and is kept in itemText for
                    ' the checks at j1; later lines are not examined, so the order of lines added
                    ' above decides which part is used.
                    For jj = 0 To ListBox6.Items.Count - 1
                        itemText = Trim(ListBox6.Items(jj).ToString)
                        If InStr(itemText, ml.uew, CompareMethod.Binary) > 0 Or InStr(itemText, ml.ue_, CompareMethod.Binary) > 0 Then
                            GoTo j1
                        End If
                    Next

                    ' No line names a brace or board of either kind, so the wall is skipped
                    ' without being counted.
                    GoTo j9

j1:
                    ' goukei starts from the wall's stored total in column 9, not from column 6,
                    ' so an earlier reduction of this wall does not compound.
                    goukei = Val(mh.CadData(ii, 9))

                    ' Text containing ml.uey maps to components 1, 1.5, 2 or 3, and text
                    ' containing ml.ue_ to the larger set 2, 3, 4 or 5; a line containing ml.kgr()
                    ' is skipped. The first matching marker in each chain decides, so a line with
                    ' several markers takes the earliest tested.
                    If InStr(itemText, ml.uey, CompareMethod.Binary) > 0 Then
                        If InStr(itemText, ml.kgr(), CompareMethod.Binary) > 0 Then
                            GoTo j9
                        ElseIf InStr(itemText, ml.ueu, CompareMethod.Binary) > 0 Then
                            sujikai = 1
                        ElseIf InStr(itemText, ml.ueR, CompareMethod.Binary) > 0 Then
                            sujikai = 1.5
                        ElseIf InStr(itemText, ml.ueh, CompareMethod.Binary) > 0 Then
                            sujikai = 2
                        ElseIf InStr(itemText, ml.ueB, CompareMethod.Binary) > 0 Then
                            sujikai = 3
                        End If
                    ElseIf InStr(itemText, ml.ue_, CompareMethod.Binary) > 0 Then
                        If InStr(itemText, ml.kgr(), CompareMethod.Binary) > 0 Then
                            GoTo j9
                        ElseIf InStr(itemText, ml.ueu, CompareMethod.Binary) > 0 Then
                            sujikai = 2
                        ElseIf InStr(itemText, ml.ueR, CompareMethod.Binary) > 0 Then
                            sujikai = 3
                        ElseIf InStr(itemText, ml.ueh, CompareMethod.Binary) > 0 Then
                            sujikai = 4
                        ElseIf InStr(itemText, ml.ueB, CompareMethod.Binary) > 0 Then
                            sujikai = 5
                        End If
                    End If

                    ' Both copies are taken before sujikai is reduced below, because the alternate
                    ' total and the report columns need the original component.
                    sujikai2 = sujikai
                    motoBairitu = sujikai

                    ' The rest of the total, apart from this component, is kept. Example: total
                    ' 2.5 with component 1.5 leaves 1.0; equal values leave 0; a total smaller
                    ' than the component skips the wall with nothing written.
                    If goukei = sujikai Then
                        goukei = 0
                    ElseIf goukei > sujikai Then
                        goukei = goukei - sujikai
                    Else
                        GoTo j9
                    End If

                    ' Only walls whose own height replaced the storey height are counted here.
                    ' The count is taken after the total check above has passed.
                    If sentaku = "NO" Then
                        If Val(mh.CadData(ii, 5)) > 3.2 Then hikikaeCnt += 1
                    End If

                    ' Reduced component truncated to one decimal. Example: 1.5 × 0.93 = 1.395, ×
                    ' 10 = 13.95, + 0.01 = 13.96, Fix gives 13, so 1.3; the 0.01 keeps an exact
                    ' value such as 13.0 from dropping to 12 through rounding error.
                    sujikai = Fix((sujikai * teigenRitu * 10 + 0.01)) / 10

                    ' New total is the rest plus the reduced component; with the numbers above,
                    ' 1.0 + 1.3 = 2.3.
                    goukei = goukei + sujikai

                    ' Column 6 receives the reduced total and column 5 the height actually used,
                    ' in metres (3400 gives 3.4).
                    mh.CadData(ii, 6) = goukei
                    mh.CadData(ii, 5) = kaidaka / 1000

                    ' The wall counts as changed from this point, whatever the alternate total
                    ' check below decides.
                    Chk361 += 1

                    ' The alternate total is read from KabeYoso column 13 of the same definition
                    ' that kabeNo points to (column 15 minus 1).
                    kabeGoukei = Val(mh.KabeYoso(mh.CadData(ii, 15) - 1, 13))

                    ' With no alternate total, column 13 simply mirrors the new total and
                    ' kabeGoukei stays 0, so the report's even-numbered total column later falls
                    ' back to goukei.
                    If kabeGoukei = 0 And goukei > 0 Then
                        mh.CadData(ii, 13) = goukei
                        GoTo j0c
                    ElseIf kabeGoukei = sujikai2 Then
                        kabeGoukei = 0
                    ElseIf kabeGoukei > sujikai2 Then
                        kabeGoukei = kabeGoukei - sujikai2
                    Else
                        ' This skip comes after columns 5 and 6 were written and Chk361 counted,
                        ' so such a wall is changed and counted but gets no report row and keeps
                        ' its old column 13.
                        If Not (kabeGoukei = 0 And sujikai2 > 0) Then
                            GoTo j9
                        End If
                    End If

                    ' Same one-decimal truncation as for sujikai, applied to the unreduced copy,
                    ' so both totals are reduced identically.
                    sujikai2 = Fix((sujikai2 * teigenRitu * 10 + 0.01)) / 10

                    kabeGoukei = kabeGoukei + sujikai2
                    mh.CadData(ii, 13) = kabeGoukei

' Both the normal path and the "no alternate total" path meet here to build the report row.
j0c:


                    ' Example: column 15 = 7 gives " (耐力壁no.7 ". Numbers 1 to 20 get a suffix; any
                    ' other number leaves only " (耐力壁".
                    kabeMei = " (" & "耐力壁"
                    If mh.CadData(ii, 15) = 1 Then
                        kabeMei = kabeMei & "no.1 "
                    End If
                    If mh.CadData(ii, 15) = 2 Then
                        kabeMei = kabeMei & "no.2 "
                    End If
                    If mh.CadData(ii, 15) = 3 Then
                        kabeMei = kabeMei & "no.3 "
                    End If
                    If mh.CadData(ii, 15) = 4 Then
                        kabeMei = kabeMei & "no.4 "
                    End If
                    If mh.CadData(ii, 15) = 5 Then
                        kabeMei = kabeMei & "no.5 "
                    End If
                    If mh.CadData(ii, 15) = 6 Then
                        kabeMei = kabeMei & "no.6 "
                    End If
                    If mh.CadData(ii, 15) = 7 Then
                        kabeMei = kabeMei & "no.7 "
                    End If
                    If mh.CadData(ii, 15) = 8 Then
                        kabeMei = kabeMei & "no.8 "
                    End If
                    If mh.CadData(ii, 15) = 9 Then
                        kabeMei = kabeMei & "no.9 "
                    End If
                    If mh.CadData(ii, 15) = 10 Then
                        kabeMei = kabeMei & "no.10 "
                    End If
                    If mh.CadData(ii, 15) = 11 Then
                        kabeMei = kabeMei & "no.11 "
                    End If
                    If mh.CadData(ii, 15) = 12 Then
                        kabeMei = kabeMei & "no.12 "
                    End If
                    If mh.CadData(ii, 15) = 13 Then
                        kabeMei = kabeMei & "no.13 "
                    End If
                    If mh.CadData(ii, 15) = 14 Then
                        kabeMei = kabeMei & "no.14 "
                    End If
                    If mh.CadData(ii, 15) = 15 Then
                        kabeMei = kabeMei & "no.15 "
                    End If
                    If mh.CadData(ii, 15) = 16 Then
                        kabeMei = kabeMei & "no.16 "
                    End If
                    If mh.CadData(ii, 15) = 17 Then
                        kabeMei = kabeMei & "no.17 "
                    End If
                    If mh.CadData(ii, 15) = 18 Then
                        kabeMei = kabeMei & "no.18 "
                    End If
                    If mh.CadData(ii, 15) = 19 Then
                        kabeMei = kabeMei & "no.19 "
                    End If
                    If mh.CadData(ii, 15) = 20 Then
                        kabeMei = kabeMei & "no.20 "
                    End If

                    ' Column 8 routes the row to the storey 1 or storey 2 table. Each count is
                    ' incremented before it is used, so table rows start at index 1 and row 0
                    ' stays empty.
                    If mh.CadData(ii, 8) = 1 Then
                        mh.KabeTeigen1Count = mh.KabeTeigen1Count + 1
                        ' When column 12 is 3 or 4 the start point is taken as stored; otherwise
                        ' columns 1 and 2 of the table take the smaller of each coordinate pair
                        ' separately, so they may come from different endpoints. The column 2/4
                        ' value goes first and the column 1/3 value second, each divided by 1000.
                        If mh.CadData(ii, 12) = 3 Or mh.CadData(ii, 12) = 4 Then
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 1) = Val(mh.CadData(ii, 2)) / 1000
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 2) = Val(mh.CadData(ii, 1)) / 1000
                        Else
                            If Val(mh.CadData(ii, 2)) <= Val(mh.CadData(ii, 4)) Then
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 1) = Val(mh.CadData(ii, 2)) / 1000
                            Else
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 1) = Val(mh.CadData(ii, 4)) / 1000
                            End If
                            If Val(mh.CadData(ii, 1)) <= Val(mh.CadData(ii, 3)) Then
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 2) = Val(mh.CadData(ii, 1)) / 1000
                            Else
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 2) = Val(mh.CadData(ii, 3)) / 1000
                            End If
                        End If
                        ' Column 3 holds the storey label: ml.r358 for storey 1, ml.r357 for
                        ' storey 2.
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 3) = ml.r358
                        ' Direction test within mh.SakuzuGosa. Example with SakuzuGosa 5: x values
                        ' 1000 and 1003 count as equal and give ml.r370; otherwise nearly equal
                        ' column 2 and 4 values give ml.r388; otherwise ml.r373 is used.
                        If mh.CadData(ii, 1) >= mh.CadData(ii, 3) - mh.SakuzuGosa And mh.CadData(ii, 1) <= mh.CadData(ii, 3) + mh.SakuzuGosa Then
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 4) = ml.r370
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 6) = Fix((Math.Abs(mh.CadData(ii, 4) - mh.CadData(ii, 2)) + 0.01)) / 1000
                        ElseIf mh.CadData(ii, 2) >= mh.CadData(ii, 4) - mh.SakuzuGosa And mh.CadData(ii, 2) <= mh.CadData(ii, 4) + mh.SakuzuGosa Then
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 4) = ml.r388
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 6) = Fix((Math.Abs(mh.CadData(ii, 3) - mh.CadData(ii, 1)) + 0.01)) / 1000
                        Else
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 4) = ml.r373
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 6) = mh.SumSyahen / 1000
                        End If
                        ' Column 5 holds the wall name; column 6 ends up holding SumSyahen in
                        ' metres whatever the direction branch above wrote.
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 5) = kabeMei
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 6) = mh.SumSyahen / 1000
                        ' Columns 7 and 8 hold the height used in metres and the ratio, for
                        ' example 3.4 and 0.93.
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 7) = kaidaka / 1000
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 8) = teigenRitu
                        ' The table columns come in pairs from here on: odd columns come from the
                        ' CadData total in column 9 and even columns from the definition's
                        ' alternate total in KabeYoso column 13 when that is nonzero. Columns 9 to
                        ' 12 hold the component before and after reduction.
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 9) = motoBairitu
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 10) = motoBairitu
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 11) = sujikai
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 12) = sujikai
                        ' Columns 13 to 16 hold the total minus the original component, and
                        ' columns 17 to 20 hold the totals before and after. Example: total 2.5
                        ' and component 1.5 give 1.0 in column 13, 2.5 in column 17 and 2.3 in
                        ' column 19.
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 13) = Val(mh.CadData(ii, 9)) - motoBairitu
                        If Val(mh.KabeYoso(mh.CadData(ii, 15) - 1, 13)) = 0 Then
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 14) = Val(mh.CadData(ii, 9)) - motoBairitu
                        Else
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 14) = Val(mh.KabeYoso(mh.CadData(ii, 15) - 1, 13)) - motoBairitu
                        End If
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 15) = Val(mh.CadData(ii, 9)) - motoBairitu
                        If Val(mh.KabeYoso(mh.CadData(ii, 15) - 1, 13)) = 0 Then
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 16) = Val(mh.CadData(ii, 9)) - motoBairitu
                        Else
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 16) = Val(mh.KabeYoso(mh.CadData(ii, 15) - 1, 13)) - motoBairitu
                        End If
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 17) = Val(mh.CadData(ii, 9))
                        If Val(mh.KabeYoso(mh.CadData(ii, 15) - 1, 13)) = 0 Then
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 18) = Val(mh.CadData(ii, 9))
                        Else
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 18) = Val(mh.KabeYoso(mh.CadData(ii, 15) - 1, 13))
                        End If
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 19) = goukei
                        If kabeGoukei = 0 Then
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 20) = goukei
                        Else
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 20) = kabeGoukei
                        End If
                        ' When the alternate remainder equals the main one, the even-numbered
                        ' columns are blanked, so the row shows a single set of values instead of
                        ' two identical ones.
                        If Val(mh.KabeTeigen1(mh.KabeTeigen1Count, 13)) = Val(mh.KabeTeigen1(mh.KabeTeigen1Count, 14)) Then
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 10) = ""
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 14) = ""
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 18) = ""
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 12) = ""
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 16) = ""
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 20) = ""
                        End If
                    ElseIf mh.CadData(ii, 8) = 2 Then

                        ' Storey 2 mirrors the storey 1 row, except that column 6 is always
                        ' SumSyahen and the direction branch writes only the label.
                        mh.KabeTeigen2Count = mh.KabeTeigen2Count + 1
                        If mh.CadData(ii, 12) = 3 Or mh.CadData(ii, 12) = 4 Then
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 1) = Val(mh.CadData(ii, 2)) / 1000
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 2) = Val(mh.CadData(ii, 1)) / 1000
                        Else
                            If Val(mh.CadData(ii, 2)) <= Val(mh.CadData(ii, 4)) Then
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 1) = Val(mh.CadData(ii, 2)) / 1000
                            Else
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 1) = Val(mh.CadData(ii, 4)) / 1000
                            End If
                            If Val(mh.CadData(ii, 1)) <= Val(mh.CadData(ii, 3)) Then
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 2) = Val(mh.CadData(ii, 1)) / 1000
                            Else
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 2) = Val(mh.CadData(ii, 3)) / 1000
                            End If
                        End If
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 3) = ml.r357
                        If mh.CadData(ii, 1) >= mh.CadData(ii, 3) - mh.SakuzuGosa And mh.CadData(ii, 1) <= mh.CadData(ii, 3) + mh.SakuzuGosa Then
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 4) = ml.r370
                        ElseIf mh.CadData(ii, 2) >= mh.CadData(ii, 4) - mh.SakuzuGosa And mh.CadData(ii, 2) <= mh.CadData(ii, 4) + mh.SakuzuGosa Then
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 4) = ml.r388
                        Else
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 4) = ml.r373
                        End If
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 5) = kabeMei
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 6) = mh.SumSyahen / 1000
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 7) = kaidaka / 1000
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 8) = teigenRitu
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 9) = motoBairitu
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 10) = motoBairitu
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 11) = sujikai
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 12) = sujikai
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 13) = Val(mh.CadData(ii, 9)) - motoBairitu
                        If Val(mh.KabeYoso(mh.CadData(ii, 15) - 1, 13)) = 0 Then
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 14) = Val(mh.CadData(ii, 9)) - motoBairitu
                        Else
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 14) = Val(mh.KabeYoso(mh.CadData(ii, 15) - 1, 13)) - motoBairitu
                        End If
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 15) = Val(mh.CadData(ii, 9)) - motoBairitu
                        If Val(mh.KabeYoso(mh.CadData(ii, 15) - 1, 13)) = 0 Then
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 16) = Val(mh.CadData(ii, 9)) - motoBairitu
                        Else
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 16) = Val(mh.KabeYoso(mh.CadData(ii, 15) - 1, 13)) - motoBairitu
                        End If
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 17) = Val(mh.CadData(ii, 9))
                        If Val(mh.KabeYoso(mh.CadData(ii, 15) - 1, 13)) = 0 Then
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 18) = Val(mh.CadData(ii, 9))
                        Else
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 18) = Val(mh.KabeYoso(mh.CadData(ii, 15) - 1, 13))
                        End If
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 19) = goukei
                        If kabeGoukei = 0 Then
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 20) = goukei
                        Else
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 20) = kabeGoukei
                        End If
                        If Val(mh.KabeTeigen2(mh.KabeTeigen2Count, 13)) = Val(mh.KabeTeigen2(mh.KabeTeigen2Count, 14)) Then
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 10) = ""
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 14) = ""
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 18) = ""
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 12) = ""
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 16) = ""
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 20) = ""
                        End If

                    End If

                Else

                    ' Column 9 × 2 − 1 turns the total into a step number. Example: 0.5 gives 0, 1
                    ' gives 1 and 2.5 gives 4, up to 5 giving 9. A total that is not on a half
                    ' step, or is above 5, matches no branch, so ListBox6 stays empty and the wall
                    ' is skipped at the search below.
                    If (mh.CadData(ii, 9) * 2 - 1) = 0 Then
                        ListBox6.Items.Add(ml.r354)
                        ' TutinuriKABEChk chooses between ml.r360 and ml.r359 as the closing line,
                        ' as it does in the branches below.
                        If mh.TutinuriKABEChk = True Then
                            ListBox6.Items.Add(ml.r360)
                        Else
                            ListBox6.Items.Add(ml.r359)
                        End If

                    ElseIf (mh.CadData(ii, 9) * 2 - 1) = 1 Then

                        ListBox6.Items.Add(ml.r355)

                        ' Within each step, column 10 selects which extra lines are added;
                        ' Tekkin9Chk chooses between paired alternatives such as ml.r381 and
                        ' ml.r380, or ml.r501 and ml.r502.
                        If mh.CadData(ii, 10) = 1 Or mh.CadData(ii, 10) = 2 Then
                            If mh.Tekkin9Chk = True Then
                                ListBox6.Items.Add(ml.r381)
                            Else
                                ListBox6.Items.Add(ml.r380)
                            End If
                        ElseIf mh.CadData(ii, 10) = 4 Then
                            ListBox6.Items.Add(ml.lub)
                        End If

                    ElseIf (mh.CadData(ii, 9) * 2 - 1) = 2 Then
                        ' ml.м() is a method call, unlike the string fields used on the other
                        ' lines.
                        ListBox6.Items.Add(ml.м())
                        If mh.CadData(ii, 10) = 1 Or mh.CadData(ii, 10) = 2 Then
                            ListBox6.Items.Add(ml.ue65)
                        ElseIf mh.CadData(ii, 10) = 4 Then
                            ListBox6.Items.Add(ml.lub)
                        ElseIf mh.CadData(ii, 10) = 5 Or mh.CadData(ii, 10) = 6 Then
                            If mh.TutinuriKABEChk = True Then
                                If mh.Tekkin9Chk = True Then
                                    ListBox6.Items.Add(ml.r381)
                                Else
                                    ListBox6.Items.Add(ml.r380)
                                End If
                                ListBox6.Items.Add(ml.lug)
                            Else
                                If mh.Tekkin9Chk = True Then
                                    ListBox6.Items.Add(ml.r381)
                                Else
                                    ListBox6.Items.Add(ml.r380)
                                End If
                                ListBox6.Items.Add(ml.r359)
                            End If
                        ElseIf mh.CadData(ii, 10) = 8 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r360)
                            Else
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r359)
                            End If
                        End If

                    ElseIf (mh.CadData(ii, 9) * 2 - 1) = 3 Then
                        ListBox6.Items.Add(ml.r361)
                        If mh.CadData(ii, 10) = 1 Or mh.CadData(ii, 10) = 2 Then
                            ListBox6.Items.Add(ml.uex)
                        ElseIf mh.CadData(ii, 10) = 3 Then
                            If mh.Tekkin9Chk = True Then
                                ListBox6.Items.Add(ml.r501)
                            Else
                                ListBox6.Items.Add(ml.r502)
                            End If
                        ElseIf mh.CadData(ii, 10) = 4 Then
                            ListBox6.Items.Add(ml.lub)
                        ElseIf mh.CadData(ii, 10) = 5 Or mh.CadData(ii, 10) = 6 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.ue65)
                                ListBox6.Items.Add(ml.lug)
                            Else
                                ListBox6.Items.Add(ml.ue65)
                                ListBox6.Items.Add(ml.r359)
                            End If
                        ElseIf mh.CadData(ii, 10) = 8 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r360)
                            Else
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r359)
                            End If
                        End If


                    ElseIf (mh.CadData(ii, 9) * 2 - 1) = 4 Then
                        ListBox6.Items.Add(ml.r362)
                        If mh.CadData(ii, 10) = 4 Then
                            ListBox6.Items.Add(ml.lub)
                        ElseIf mh.CadData(ii, 10) = 5 Or mh.CadData(ii, 10) = 6 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.uex)
                                ListBox6.Items.Add(ml.lug)
                            Else
                                ListBox6.Items.Add(ml.uex)
                                ListBox6.Items.Add(ml.r359)
                            End If
                        ElseIf mh.CadData(ii, 10) = 7 Then
                            If mh.TutinuriKABEChk = True Then
                                If mh.Tekkin9Chk = True Then
                                    ListBox6.Items.Add(ml.r501)
                                Else
                                    ListBox6.Items.Add(ml.r502)
                                End If
                                ListBox6.Items.Add(ml.lug)
                            Else
                                If mh.Tekkin9Chk = True Then
                                    ListBox6.Items.Add(ml.r501)
                                Else
                                    ListBox6.Items.Add(ml.r502)
                                End If
                                ListBox6.Items.Add(ml.r359)
                            End If
                        ElseIf mh.CadData(ii, 10) = 8 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r360)
                            Else
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r359)
                            End If
                        ElseIf mh.CadData(ii, 10) = 9 Or mh.CadData(ii, 10) = 10 Then
                            ListBox6.Items.Add(ml.ue65)
                            ListBox6.Items.Add(ml.lub)
                        End If

                    ElseIf (mh.CadData(ii, 9) * 2 - 1) = 5 Then
                        ListBox6.Items.Add(ml.r364)
                        If mh.CadData(ii, 10) = 1 Or mh.CadData(ii, 10) = 2 Then
                            ListBox6.Items.Add(ml.ueq)
                        ElseIf mh.CadData(ii, 10) = 3 Then
                            ListBox6.Items.Add(ml.ur3)
                        ElseIf mh.CadData(ii, 10) = 4 Then
                            ListBox6.Items.Add(ml.lub)
                        ElseIf mh.CadData(ii, 10) = 8 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r360)
                            Else
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r359)
                            End If
                        ElseIf mh.CadData(ii, 10) = 9 Or mh.CadData(ii, 10) = 10 Then
                            ListBox6.Items.Add(ml.uex)
                            ListBox6.Items.Add(ml.lub)
                        ElseIf mh.CadData(ii, 10) = 12 Or mh.CadData(ii, 10) = 13 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.ue65)
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.lug)
                            Else
                                ListBox6.Items.Add(ml.ue65)
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r359)
                            End If
                        ElseIf mh.CadData(ii, 10) = 14 Or mh.CadData(ii, 10) = 15 Then
                            ListBox6.Items.Add(ml.ue65)
                            ListBox6.Items.Add(ml.lub)
                        End If

                    ElseIf (mh.CadData(ii, 9) * 2 - 1) = 6 Then
                        ListBox6.Items.Add(ml.r365)
                        If mh.CadData(ii, 10) = 5 Or mh.CadData(ii, 10) = 6 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.ueq)
                                ListBox6.Items.Add(ml.lug)
                            Else
                                ListBox6.Items.Add(ml.ueq)
                                ListBox6.Items.Add(ml.r359)
                            End If
                        ElseIf mh.CadData(ii, 10) = 7 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.ur3)
                                ListBox6.Items.Add(ml.lug)
                            Else
                                ListBox6.Items.Add(ml.ur3)
                                ListBox6.Items.Add(ml.r359)
                            End If
                        ElseIf mh.CadData(ii, 10) = 8 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r360)
                            Else
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r359)
                            End If
                        ElseIf mh.CadData(ii, 10) = 9 Or mh.CadData(ii, 10) = 10 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.uex)
                                ListBox6.Items.Add(ml.lug)
                            Else
                                ' The non-TutinuriKABEChk case adds ml.ѕ() here, while the checked
                                ' case adds ml.uex.
                                ListBox6.Items.Add(ml.ѕ())
                                ListBox6.Items.Add(ml.r359)
                            End If
                        ElseIf mh.CadData(ii, 10) = 12 Or mh.CadData(ii, 10) = 13 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.ue65)
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.lug)
                            Else
                                ListBox6.Items.Add(ml.ue65)
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r359)
                            End If
                        ElseIf mh.CadData(ii, 10) = 14 Or mh.CadData(ii, 10) = 15 Then
                            ListBox6.Items.Add(ml.ue65)
                            ListBox6.Items.Add(ml.lub)
                        ElseIf mh.CadData(ii, 10) = 16 Or mh.CadData(ii, 10) = 17 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.uex)
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.lug)
                            Else
                                ListBox6.Items.Add(ml.uex)
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r359)
                            End If
                        ElseIf mh.CadData(ii, 10) = 4 Then
                            ListBox6.Items.Add(ml.lub)
                        End If

                    ElseIf (mh.CadData(ii, 9) * 2 - 1) = 7 Then
                        ListBox6.Items.Add(ml.r366)
                        If mh.CadData(ii, 10) = 3 Then
                            ListBox6.Items.Add(ml.ur5)
                        ElseIf mh.CadData(ii, 10) = 4 Then
                            ListBox6.Items.Add(ml.lub)
                        ElseIf mh.CadData(ii, 10) = 8 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r360)
                            Else
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r359)
                            End If
                        ElseIf mh.CadData(ii, 10) = 9 Or mh.CadData(ii, 10) = 10 Then
                            ListBox6.Items.Add(ml.ue65)
                            ListBox6.Items.Add(ml.lub)
                        ElseIf mh.CadData(ii, 10) = 11 Then
                            ListBox6.Items.Add(ml.ur3)
                            ListBox6.Items.Add(ml.lub)
                        ElseIf mh.CadData(ii, 10) = 12 Or mh.CadData(ii, 10) = 13 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.ue65)
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.lug)
                            Else
                                ListBox6.Items.Add(ml.ue65)
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r359)
                            End If
                        ElseIf mh.CadData(ii, 10) = 14 Or mh.CadData(ii, 10) = 15 Then
                            ListBox6.Items.Add(ml.uex)
                            ListBox6.Items.Add(ml.lub)
                        ElseIf mh.CadData(ii, 10) = 16 Or mh.CadData(ii, 10) = 17 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.uex)
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.lug)
                            Else
                                ListBox6.Items.Add(ml.uex)
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r359)
                            End If
                        End If

                    ElseIf (mh.CadData(ii, 9) * 2 - 1) = 8 Then
                        ListBox6.Items.Add(ml.r368)
                        If mh.CadData(ii, 10) = 7 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.ur5)
                                ListBox6.Items.Add(ml.lug)
                            Else
                                ListBox6.Items.Add(ml.ur5)
                                ListBox6.Items.Add(ml.r359)
                            End If
                        ElseIf mh.CadData(ii, 10) = 8 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r360)
                            Else
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r359)
                            End If
                        ElseIf mh.CadData(ii, 10) = 9 Or mh.CadData(ii, 10) = 10 Then
                            ListBox6.Items.Add(ml.uex)
                            ListBox6.Items.Add(ml.lub)
                        ElseIf mh.CadData(ii, 10) = 11 Then
                            ListBox6.Items.Add(ml.ur3)
                            ListBox6.Items.Add(ml.lub)
                        ElseIf mh.CadData(ii, 10) = 12 Or mh.CadData(ii, 10) = 13 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.ue65)
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.lug)
                            Else
                                ListBox6.Items.Add(ml.ue65)
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r359)
                            End If
                        End If

                    ElseIf (mh.CadData(ii, 9) * 2 - 1) = 9 Then
                        ' Step 9 corresponds to a column 9 total of 5, the highest total handled.
                        ListBox6.Items.Add(ml.ue55)
                        If mh.CadData(ii, 10) = 3 Then
                            ListBox6.Items.Add(ml.ue89)
                        ElseIf mh.CadData(ii, 10) = 4 Then
                            ListBox6.Items.Add(ml.ј())
                        ElseIf mh.CadData(ii, 10) = 8 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r360)
                            Else
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r359)
                            End If
                        ElseIf mh.CadData(ii, 10) = 9 Or mh.CadData(ii, 10) = 10 Then
                            ListBox6.Items.Add(ml.ueq)
                            ListBox6.Items.Add(ml.lub)
                        ElseIf mh.CadData(ii, 10) = 11 Then
                            ListBox6.Items.Add(ml.ur3)
                            ListBox6.Items.Add(ml.lub)
                        ElseIf mh.CadData(ii, 10) = 12 Or mh.CadData(ii, 10) = 13 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.uex)
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.lug)
                            Else
                                ListBox6.Items.Add(ml.uex)
                                ListBox6.Items.Add(ml.lub)
                                ListBox6.Items.Add(ml.r359)
                            End If
                        ElseIf mh.CadData(ii, 10) = 14 Or mh.CadData(ii, 10) = 15 Then
                            ListBox6.Items.Add(ml.uex)
                            ListBox6.Items.Add(ml.lub)
                        ElseIf mh.CadData(ii, 10) = 18 Then
                            ListBox6.Items.Add(ml.ur5)
                            ListBox6.Items.Add(ml.lub)
                        End If
                    End If

                    ' Same search as for code 30 walls: the first line containing ml.uew or ml.ue_
                    ' is kept in itemText.
                    For jj = 0 To ListBox6.Items.Count - 1

                        itemText = Trim(ListBox6.Items(jj).ToString)
                        If InStr(itemText, ml.uew, CompareMethod.Binary) > 0 Or InStr(itemText, ml.ue_, CompareMethod.Binary) > 0 Then
                            GoTo j2
                        End If
                    Next

                    ' No matching line means the wall is left unchanged and not counted.
                    GoTo j9

j2:
                    ' The same component scale as at j1 follows, so the two paths give equal
                    ' components for equal text.
                    goukei = Val(mh.CadData(ii, 9))

                    If InStr(itemText, ml.uey, CompareMethod.Binary) > 0 Then
                        If InStr(itemText, ml.kgr(), CompareMethod.Binary) > 0 Then
                            GoTo j9
                        ElseIf InStr(itemText, ml.ueu, CompareMethod.Binary) > 0 Then
                            sujikai = 1
                        ElseIf InStr(itemText, ml.ueR, CompareMethod.Binary) > 0 Then
                            sujikai = 1.5
                        ElseIf InStr(itemText, ml.ueh, CompareMethod.Binary) > 0 Then
                            sujikai = 2
                        ElseIf InStr(itemText, ml.ueB, CompareMethod.Binary) > 0 Then
                            sujikai = 3
                        End If
                    ElseIf InStr(itemText, ml.ue_, CompareMethod.Binary) > 0 Then
                        If InStr(itemText, ml.kgr(), CompareMethod.Binary) > 0 Then
                            GoTo j9
                        ElseIf InStr(itemText, ml.ueu, CompareMethod.Binary) > 0 Then
                            sujikai = 2
                        ElseIf InStr(itemText, ml.ueR, CompareMethod.Binary) > 0 Then
                            sujikai = 3
                        ElseIf InStr(itemText, ml.ueh, CompareMethod.Binary) > 0 Then
                            sujikai = 4
                        ElseIf InStr(itemText, ml.ueB, CompareMethod.Binary) > 0 Then
                            sujikai = 5
                        End If
                    End If

                    ' No sujikai2 copy is needed here because these walls have no alternate total.
                    motoBairitu = sujikai

                    ' Unlike the code 30 path, a total of 0 with a positive component is let
                    ' through, giving a new total equal to the reduced component alone; any other
                    ' smaller total skips the wall.
                    If goukei = sujikai Then
                        goukei = 0
                    ElseIf goukei > sujikai Then
                        goukei = goukei - sujikai
                    Else
                        If Not (goukei = 0 And sujikai > 0) Then
                            GoTo j9
                        End If
                    End If

                    ' The own-height count is taken only for walls that passed the total check
                    ' above, as in the code 30 path.
                    If sentaku = "NO" Then
                        If Val(mh.CadData(ii, 5)) > 3.2 Then hikikaeCnt += 1
                    End If

                    ' Same one-decimal truncation: for example a component of 2 with ratio 0.93
                    ' gives 18.61, truncated to 18, so 1.8.
                    sujikai = Fix((sujikai * teigenRitu * 10 + 0.01)) / 10

                    goukei = goukei + sujikai

                    ' Same write-back as in the code 30 path; column 13 is not touched for these
                    ' walls.
                    mh.CadData(ii, 6) = goukei
                    mh.CadData(ii, 5) = kaidaka / 1000

                    Chk361 += 1

                    ' Only the odd-numbered value columns are written for these walls; the
                    ' even-numbered ones stay as the empty strings left by the clearing loop.
                    If mh.CadData(ii, 8) = 1 Then
                        mh.KabeTeigen1Count = mh.KabeTeigen1Count + 1
                        If mh.CadData(ii, 12) = 3 Or mh.CadData(ii, 12) = 4 Then
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 1) = Val(mh.CadData(ii, 2)) / 1000
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 2) = Val(mh.CadData(ii, 1)) / 1000
                        Else
                            If Val(mh.CadData(ii, 2)) <= Val(mh.CadData(ii, 4)) Then
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 1) = Val(mh.CadData(ii, 2)) / 1000
                            Else
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 1) = Val(mh.CadData(ii, 4)) / 1000
                            End If
                            If Val(mh.CadData(ii, 1)) <= Val(mh.CadData(ii, 3)) Then
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 2) = Val(mh.CadData(ii, 1)) / 1000
                            Else
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 2) = Val(mh.CadData(ii, 3)) / 1000
                            End If
                        End If
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 3) = ml.r358
                        If mh.CadData(ii, 1) >= mh.CadData(ii, 3) - mh.SakuzuGosa And mh.CadData(ii, 1) <= mh.CadData(ii, 3) + mh.SakuzuGosa Then
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 4) = ml.r370
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 6) = Fix((Math.Abs(mh.CadData(ii, 4) - mh.CadData(ii, 2)) + 0.01)) / 1000
                        ElseIf mh.CadData(ii, 2) >= mh.CadData(ii, 4) - mh.SakuzuGosa And mh.CadData(ii, 2) <= mh.CadData(ii, 4) + mh.SakuzuGosa Then
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 4) = ml.r388
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 6) = Fix((Math.Abs(mh.CadData(ii, 3) - mh.CadData(ii, 1)) + 0.01)) / 1000
                        Else
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 4) = ml.r373
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 6) = mh.SumSyahen / 1000
                        End If
                        ' The name is ml.r363 followed by the column 9 total formatted with
                        ' ml.ue81, since these walls carry no definition number.
                        kabeMei = ml.r363 & Format(Val(mh.CadData(ii, 9)), ml.ue81)


                        mh.KabeTeigen1(mh.KabeTeigen1Count, 5) = kabeMei
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 7) = kaidaka / 1000
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 8) = teigenRitu
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 9) = motoBairitu
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 11) = sujikai
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 13) = Val(mh.CadData(ii, 9)) - motoBairitu
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 15) = Val(mh.CadData(ii, 9)) - motoBairitu
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 17) = Val(mh.CadData(ii, 9))
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 19) = goukei
                    ElseIf mh.CadData(ii, 8) = 2 Then
                        ' Storey 2 row, built the same way as the storey 1 row above, with column
                        ' 6 set directly to SumSyahen.
                        mh.KabeTeigen2Count = mh.KabeTeigen2Count + 1
                        If mh.CadData(ii, 12) = 3 Or mh.CadData(ii, 12) = 4 Then
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 1) = Val(mh.CadData(ii, 2)) / 1000
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 2) = Val(mh.CadData(ii, 1)) / 1000
                        Else
                            If Val(mh.CadData(ii, 2)) <= Val(mh.CadData(ii, 4)) Then
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 1) = Val(mh.CadData(ii, 2)) / 1000
                            Else
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 1) = Val(mh.CadData(ii, 4)) / 1000
                            End If
                            If Val(mh.CadData(ii, 1)) <= Val(mh.CadData(ii, 3)) Then
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 2) = Val(mh.CadData(ii, 1)) / 1000
                            Else
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 2) = Val(mh.CadData(ii, 3)) / 1000
                            End If
                        End If
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 3) = ml.r357
                        If mh.CadData(ii, 1) >= mh.CadData(ii, 3) - mh.SakuzuGosa And mh.CadData(ii, 1) <= mh.CadData(ii, 3) + mh.SakuzuGosa Then
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 4) = ml.r370
                        ElseIf mh.CadData(ii, 2) >= mh.CadData(ii, 4) - mh.SakuzuGosa And mh.CadData(ii, 2) <= mh.CadData(ii, 4) + mh.SakuzuGosa Then
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 4) = ml.r388
                        Else
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 4) = ml.r373
                        End If
                        kabeMei = ml.r363 & Format(Val(mh.CadData(ii, 9)), ml.ue81)
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 5) = kabeMei
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 6) = mh.SumSyahen / 1000
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 7) = kaidaka / 1000
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 8) = teigenRitu
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 9) = motoBairitu
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 11) = sujikai
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 13) = Val(mh.CadData(ii, 9)) - motoBairitu
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 15) = Val(mh.CadData(ii, 9)) - motoBairitu
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 17) = Val(mh.CadData(ii, 9))
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 19) = goukei
                    End If

                End If

            End If
' Every skip inside the loop lands here and moves on to the next row.
j9:
        Next

        ' ReorderKabeTeigenTables runs only when at least one row was recorded.
        If mh.KabeTeigen1Count > 0 Or mh.KabeTeigen2Count > 0 Then
            ReorderKabeTeigenTables()
        End If

' Also reached directly when there are no CadData rows, skipping ReorderKabeTeigenTables.
j7:

        ' The summary depends on Chk361, not on the table counts, so a wall counted but skipped
        ' before its row was written still appears in this number.
        If Chk361 = 0 Then
            MessageBox.Show(ml.qhz1, ml.ue48, _
                             MessageBoxButtons.OK, _
                             MessageBoxIcon.Information, _
                             MessageBoxDefaultButton.Button1)
        Else
            If sentaku = "NO" Then
                ' In "NO" mode the count is split when any wall used its own height. Example: 5
                ' walls changed, 2 of them by own height, give 3 and 2 in the message.
                If hikikaeCnt = 0 Then
                    MessageBox.Show(Chk361 & ml.qhz2, ml.ue48, _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Information, _
                        MessageBoxDefaultButton.Button1)
                Else
                    MessageBox.Show(ml.ue45 & Chk361 - hikikaeCnt & ml.ue46 & hikikaeCnt, ml.ue48, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Information, _
                    MessageBoxDefaultButton.Button1)
                End If
            Else

                MessageBox.Show(Chk361 & ml.qhz2, ml.ue48, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Information, _
                    MessageBoxDefaultButton.Button1)
            End If
        End If

        ' Shown in addition to the summary, with the number of code 30 walls that had no
        ' definition number.
        If KabeCnt11 > 0 Then
            MessageBox.Show(ml.ue47 & KabeCnt11 & ml.ue58, "注意", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Warning, _
                    MessageBoxDefaultButton.Button1)
        End If

        ' The results form is offered only when at least one report row exists, and only on Yes.
        If mh.KabeTeigen1Count > 0 Or mh.KabeTeigen2Count > 0 Then
            If MessageBox.Show(ml.qiw2, ml.ue49, _
                     MessageBoxButtons.YesNo, _
                     MessageBoxIcon.Question, _
                     MessageBoxDefaultButton.Button1) = _
                     Windows.Forms.DialogResult.Yes Then
                ' KekkaFormChk is set before SetugoKekka.Show, so anything the form reads from mh
                ' while loading already sees 10.
                mh.KekkaFormChk = 10
                With Me
                    SetugoKekka.Show()
                End With
            End If
        End If

    End Sub
End Class
