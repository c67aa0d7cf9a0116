Imports System.Math

Partial Public Class SankozuSansyo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates the chosen row, region factor, storey heights and floor-area ratio, then reads the
    ''' table file and finds the section for the current HayamiTaiyo, HayamiKaidaka and
    ''' HayamiMensekiHi. It takes the row at ListBoxSelectNo within that section and writes its
    ''' fields into maincad's labels, radios and seismic values. A failure or a No answer before
    ''' a213 can have changed only Text地域係数, 早見地域係数 and Def階高, depending on how far it got. Kaidate,
    ''' WKaidate, WJibanBairitu and ListBoxSelectNo are read here, never set.
    ''' </summary>
    Private Sub Button早見表設定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button早見表設定.Click, Button早見表戻る.Click
        ' FilePath is scratch text with three uses: first the ratio number cut from Label床面積比,
        ' then the table path, then the field shown in the first result line.
        Dim FilePath As String = ""
        ' Moji first receives the matched table row. It is shortened field by field while the row
        ' is split, and for two-storey use it finally holds field 10 for the second result line.
        Dim Moji As String = ""
        ' 951 entries, indices 0 to 950. FileGet fills the whole array in one call, so the file's
        ' layout must match this array.
        Dim ListBox(950) As String
        ' Holds the number returned by FreeFile, so that FileOpen, FileGet and FileClose all act
        ' on the same file.
        Dim FilNo As Integer
        ' p is the scan index over ListBox during the marker search, and then the slot index into
        ' HayamiZeh during the split. It is reset to 0 between the two uses.
        Dim p As Integer
        ' The case number, 1 to 42, is set by the matching branch and shown in Label早見表要素4. It
        ' stays 0 only on paths that never reach the display.
        Dim HayamiNo As Integer
        ' The floor-area ratio parsed from Label床面積比. Only the two-storey path sets it.
        Dim Ritu1 As Single

        p = 0
        HayamiNo = 0
        Ritu1 = 0

        ' Both buttons share this handler. Only the Case 1 branch does any work. Close() at the
        ' end runs for either button unless an Exit Sub returns first.
        Select Case sender.Tag
            ' Tag is compared late-bound, so a Tag holding the number 1 or the text "1" selects
            ' this branch either way.
            Case 1              '早見表
                ' -1 means no row is selected. The selection is later used as an offset into the
                ' table, so it must be 0 or more.
                If ListBoxSelectNo = -1 Then
                    ' Shown when no row is selected. Returning here keeps the dialog open so a row
                    ' can still be picked.
                    MessageBox.Show(ml.msg_262, ml.msg_84, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                ' Val returns 0 for blank or non-numeric text, so such input stops here with the
                ' dialog open. Values below 1, negatives included, are raised to 1 with a notice.
                ' 早見地域係数 then takes the corrected value.
                If Val(Text地域係数.Text) = 0 Then
                    ' Val reads only the leading number, so text such as 1.2 followed by letters
                    ' still gives 1.2. Text that starts with a letter gives 0 and stops here.
                    MessageBox.Show(ml.msg_275, ml.msg_84, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                Else
                    If (Val(Text地域係数.Text) < 1) Then
                        MessageBox.Show(ml.msg_325, ml.Msg_13, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        ' Only the text box is reset here. The value stored next is read back from
                        ' it. Example: 0.8 becomes "1", and 早見地域係数 is then 1.
                        Text地域係数.Text = "1"
                    End If
                    早見地域係数 = Val(Text地域係数.Text)
                End If
                ' Kaidate 0 tests the single-storey height and Kaidate 1 tests both storeys. Any
                ' other value skips every height and ratio check and goes straight to loading the
                ' table.
                If Kaidate = 0 Then
                    ' The limit is inclusive: 3200 passes and 3200.5 returns. Val stops at the
                    ' first character it cannot read, so "3,200" counts as 3 and passes.
                    If (Val(maincad.Text階高平家.Text) > 3200) Then
                        ' The same msg_276 is used for all three height limits, so the message
                        ' does not say which field is too high.
                        MessageBox.Show(ml.msg_276, ml.msg_84, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                End If
                If Kaidate = 1 Then
                    ' If both storeys exceed 3200, only one message appears, because the
                    ' first-storey check returns before the second is tested.
                    If (Val(maincad.Text階高１階.Text) > 3200) Then
                        MessageBox.Show(ml.msg_276, ml.msg_84, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                    If (Val(maincad.Text階高２階.Text) > 3200) Then
                        MessageBox.Show(ml.msg_276, ml.msg_84, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                End If
                ' All three heights are stored whatever Kaidate is, and before the class prompts.
                ' Answering No below still leaves Def階高 updated.
                Def階高(0) = Val(maincad.Text階高平家.Text)
                ' The Def階高 indices follow the fields: 0 for one storey, 1 for the first storey, 2
                ' for the second storey. A blank field stores 0.
                Def階高(1) = Val(maincad.Text階高１階.Text)
                Def階高(2) = Val(maincad.Text階高２階.Text)

                If Kaidate = 0 Then
                    ' A blank or zero height skips the class check.
                    If (Val(maincad.Text階高平家.Text) > 0) Then
                        ' Heights above 3200 have already returned, so the 3201 upper limits here
                        ' never decide a case. Only the lower edges and the 3001 and 2901 limits
                        ' matter.
                        If Radio階高1.Checked Then
                            ' One-storey height classes: class 1 is above 2999 up to 3201, class 2
                            ' above 2899 up to 3001, and class 3 up to 2901. The bands overlap at
                            ' their edges, so 3000 fits both class 1 and class 2.
                            If (Val(maincad.Text階高平家.Text) > 2999) And (Val(maincad.Text階高平家.Text) <= 3201) Then
                            Else
                                ' Example: 2950 with class 1 checked fails the lower edge and
                                ' jumps to the prompt. The same height with class 2 checked
                                ' passes.
                                GoTo a111
                            End If
                        ElseIf Radio階高2.Checked Then
                            ' Example: 3000 passes class 2 as well as class 1. 2899 fails class 2
                            ' and passes only class 3.
                            If (Val(maincad.Text階高平家.Text) > 2899) And (Val(maincad.Text階高平家.Text) <= 3001) Then
                            Else
                                GoTo a111
                            End If

                        ElseIf Radio階高3.Checked Then
                            ' Class 3 has no lower edge of its own. Any height from just above 0
                            ' up to 2901 passes.
                            If (Val(maincad.Text階高平家.Text) <= 2901) Then
                            Else
                                GoTo a111
                            End If
                        Else
                            ' No height-class radio checked counts as a mismatch, just as in the
                            ' two-storey case.
                            GoTo a111
                        End If
                        ' A match jumps past the floor-area ratio check, which applies only to
                        ' two-storey houses.
                        GoTo a213
' Only the one-storey branch jumps here. Yes falls out of both If blocks and lands on a213, so the
' ratio check is skipped.
a111:
                        ' Yes accepts the mismatch and goes on to load the table. No returns with
                        ' the dialog still open.
                        If MessageBox.Show(ml.msg_264, ml.msg_59, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                            '処理なし
                        Else
                            Exit Sub
                        End If
                    End If
                ElseIf Kaidate = 1 Then
                    ' The class check runs only when both storeys have a height above 0. A blank
                    ' or zero height skips it without a prompt.
                    If (Val(maincad.Text階高１階.Text) > 0) And (Val(maincad.Text階高２階.Text) > 0) Then
                        ' Example for class 1: a first storey of 2800 over a second of 3000 passes
                        ' by the second clause. 2800 over 2800 fails both clauses and leads to the
                        ' prompt.
                        If Radio階高1.Checked Then
                            ' And binds tighter than Or. This passes when the first storey is
                            ' above 2999 up to 3201 with the second at most 3201, or when the
                            ' first storey is at most 3201 with the second above 2899 up to 3201.
                            If (Val(maincad.Text階高１階.Text) > 2999) And (Val(maincad.Text階高１階.Text) <= 3201) And (Val(maincad.Text階高２階.Text) <= 3201) _
                            Or (Val(maincad.Text階高１階.Text) <= 3201) And (Val(maincad.Text階高２階.Text) > 2899) And (Val(maincad.Text階高２階.Text) <= 3201) Then

                            Else
                                ' Both storeys are judged together, so the prompt does not say
                                ' which storey fell outside the class.
                                GoTo a112
                            End If

                        ElseIf Radio階高2.Checked Then
                            ' Same shape as above: the first storey above 2899 up to 3001 with the
                            ' second up to 2901, or the first up to 3001 with the second above
                            ' 2799 up to 2901.
                            If (Val(maincad.Text階高１階.Text) > 2899) And (Val(maincad.Text階高１階.Text) <= 3001) And (Val(maincad.Text階高２階.Text) <= 2901) _
                            Or (Val(maincad.Text階高１階.Text) <= 3001) And (Val(maincad.Text階高２階.Text) > 2799) And (Val(maincad.Text階高２階.Text) <= 2901) Then

                            Else
                                ' Example for class 2: 2950 over 2850 passes the first clause.
                                ' 2950 over 2950 fails both clauses, because the second storey
                                ' exceeds 2901.
                                GoTo a112
                            End If
                        ElseIf Radio階高3.Checked Then
                            ' Both storeys must be low here: the first up to 2901 and the second
                            ' up to 2801.
                            If (Val(maincad.Text階高１階.Text) <= 2901) And (Val(maincad.Text階高２階.Text) <= 2801) Then
                            Else
                                ' Example: 2900 over 2800 passes. 2900 over 2850 leads to the
                                ' prompt.
                                GoTo a112
                            End If
                        Else
                            ' No height-class radio checked counts as a mismatch and leads to the
                            ' prompt.
                            GoTo a112
                        End If
                        ' Matching heights and accepted mismatches both go on to the floor-area
                        ' ratio check.
                        GoTo a222
a112:
                        ' This uses the same confirmation text as the one-storey prompt. Yes falls
                        ' through to the ratio check below.
                        If MessageBox.Show(ml.msg_264, ml.msg_59, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                            '処理なし
                        Else
                            Exit Sub
                        End If
                    End If
' a222 is reached by a match, by Yes at the prompt, or directly when either storey height is 0 or
' blank.
a222:
                    ' Only two-storey houses reach this check. An empty label skips it.
                    If Not Label床面積比.Text = "" Then
                        ' Takes the number in front of Msg_40 in the label. A non-empty label must
                        ' contain Msg_40. If InStr returned 0, Strings.Left would get a length of
                        ' -1 and throw.
                        FilePath = Trim(Strings.Left(Label床面積比.Text, InStr(Label床面積比.Text, ml.Msg_40) - 1))
                        ' Example: for the label text " 45 " followed by Msg_40, InStr finds
                        ' Msg_40 at position 5 and Left keeps the first 4 characters. Trim leaves
                        ' "45", and Ritu1 = 45 falls in band 06.
                        Ritu1 = Val(FilePath)
                        ' Each radio accepts one band of the ratio: 02 below 20, 04 from 20 to
                        ' below 40, 06 from 40 to below 60, 08 from 60 to below 80, 09 from 80 to
                        ' below 100, 10 exactly 100, and 12 above 100 up to 120. A ratio above 120
                        ' fits no band, so it always leads to the confirmation prompt.
                        If Radio床面積比02.Checked = True Then
                            ' Ritu1 below 0, which Val returns for text such as -5, also passes
                            ' band 02, since only the upper edge is tested.
                            If Not Ritu1 < 20 Then
                                GoTo a212
                            End If
                        ElseIf Radio床面積比04.Checked = True Then
                            ' Lower edges are inclusive, so exactly 40 belongs to band 06, not 04.
                            If Not ((Ritu1 >= 20) And (Ritu1 < 40)) Then
                                GoTo a212
                            End If
                        ElseIf Radio床面積比06.Checked = True Then
                            If Not ((Ritu1 >= 40) And (Ritu1 < 60)) Then
                                GoTo a212
                            End If
                        ElseIf Radio床面積比08.Checked = True Then
                            ' Example: 59.99 stays in band 06, and 60 moves to band 08.
                            If Not ((Ritu1 >= 60) And (Ritu1 < 80)) Then
                                GoTo a212
                            End If
                        ElseIf Radio床面積比09.Checked = True Then
                            ' 99.9 fits band 09. Exactly 100 leaves it and fits only band 10.
                            If Not ((Ritu1 >= 80) And (Ritu1 < 100)) Then
                                GoTo a212
                            End If
                        ElseIf Radio床面積比10.Checked = True Then
                            ' This is an exact comparison on a Single, so 99.9 and 100.1 both fail
                            ' band 10.
                            If Not Ritu1 = 100 Then
                                GoTo a212
                            End If
                        ElseIf Radio床面積比12.Checked = True Then
                            ' 100.1 fits band 12, and exactly 120 still fits. 120.1 fits no band.
                            If Not ((Ritu1 > 100) And (Ritu1 <= 120)) Then
                                GoTo a212
                            End If
                        Else
                            ' No floor-area ratio radio checked leads to the prompt as well.
                            GoTo a212
                        End If
                        ' A match goes straight to the table load without the ratio prompt.
                        GoTo a213
a212:
                        ' This prompt can follow the height prompt, so a two-storey house can see
                        ' both questions before the table loads.
                        If MessageBox.Show(ml.msg_290, ml.msg_59, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                            '処理なし
                        Else
                            Exit Sub
                        End If

                    End If
                End If
' Besides the jumps, a213 is reached by falling through after any Yes answer or after a blank
' ratio label. It is also reached whenever Kaidate is neither 0 nor 1.
a213:
                ' These results are cleared before the file is checked, so they are blank even
                ' when the table file is missing.
                maincad.Label早見１階有効細.Text = ""
                maincad.Label早見１階横架材.Text = ""
                maincad.Label早見２階有効細.Text = ""
                maincad.Label早見２階横架材.Text = ""
                maincad.Label早見１階二次半径.Text = ""
                maincad.Label早見２階二次半径.Text = ""
                maincad.Label早見１階柱小径比率.Text = ""
                maincad.Label早見２階柱小径比率.Text = ""
                ' The path is KihonFolder joined directly to Msg_291, with no separator added
                ' between them.
                FilePath = KihonFolder & ml.Msg_291
                ' Dir$ returns an empty string when the file is not found. In that case a notice
                ' is shown and the dialog still closes.
                If Dir$(FilePath) <> "" Then
                    ' FreeFile returns a file number not already in use, so this read does not
                    ' collide with other files the program has open.
                    FilNo = FreeFile()
                    ' The file is opened read-only and closed right after the single read.
                    FileOpen(FilNo, FilePath, OpenMode.Binary, OpenAccess.Read)
                    ' After this call ListBox holds the whole table. The file is not read again
                    ' during the lookup.
                    FileGet(FilNo, ListBox)
                    ' The file is closed before the lookup, so the lookup and every later Exit Sub
                    ' leave no file open.
                    FileClose(FilNo)
                    ' These flags are set as soon as the file is read, before the row is found.
                    ' They stay True even when the lookup below fails.
                    HozonCHK = True
                    HayamiHyoChk = True

                    ' All twelve heading and result labels are shown, although some of them get
                    ' empty text below for one-storey houses.
                    maincad.Label早見表要素.Visible = True
                    maincad.Label早見表要素2.Visible = True
                    maincad.Label早見表要素3.Visible = True
                    maincad.Label早見表要素4.Visible = True
                    maincad.Label早見表要素5.Visible = True
                    maincad.Label早見表要素6.Visible = True
                    maincad.Label早見表要素7.Visible = True
                    maincad.Label早見表要素8.Visible = True
                    maincad.Label早見表要素9.Visible = True
                    maincad.Label早見表要素10.Visible = True
                    maincad.Label早見表要素11.Visible = True
                    maincad.Label早見表要素12.Visible = True


                    ' These first-storey controls are shown for every storey count.
                    maincad.Button早見表有効細長比.Visible = True
                    maincad.Label811.Visible = True
                    maincad.Label812.Visible = True
                    maincad.Label801.Visible = True
                    maincad.Label839.Visible = True
                    maincad.Label840.Visible = True
                    maincad.Text早見１階柱小径.Visible = True

                    maincad.Label早見１階有効細.Visible = True
                    maincad.Label早見１階横架材.Visible = True
                    maincad.Label早見１階二次半径.Visible = True
                    maincad.Label早見１階柱小径比率.Visible = True
                    ' Label800 is hidden here and shown again only when Kaidate is not 0. Label799
                    ' stays visible in both cases.
                    maincad.Label800.Visible = False
                    maincad.Label799.Visible = True

                    ' The second-storey controls start hidden and are shown again below only when
                    ' Kaidate is not 0. ToolStrip２階 is only ever enabled here, never disabled.
                    maincad.Text早見２階柱小径.Visible = False
                    maincad.Label早見２階有効細.Visible = False
                    maincad.Label早見２階横架材.Visible = False
                    maincad.Label早見２階二次半径.Visible = False
                    maincad.Label早見２階柱小径比率.Visible = False
                    ' The first-storey tool strip is enabled whenever the file is read, whatever
                    ' the storey count.
                    maincad.ToolStrip１階.Enabled = True

                    ' Any Kaidate other than 0, not only 1, shows the second-storey controls.
                    If Kaidate = 0 Then
                    Else
                        maincad.Label800.Visible = True
                        maincad.Text早見２階柱小径.Visible = True
                        maincad.Label早見２階有効細.Visible = True
                        maincad.Label早見２階横架材.Visible = True
                        maincad.Label早見２階二次半径.Visible = True
                        maincad.Label早見２階柱小径比率.Visible = True
                        maincad.ToolStrip２階.Enabled = True
                        If Kaidate = 1 Then
                        End If
                    End If
                    ' Each of the 42 branches below is one combination of HayamiTaiyo
                    ' (True/False), HayamiKaidaka (1 to 3) and HayamiMensekiHi (0 to 6). HayamiNo
                    ' is 0 for True or 21 for False, plus (HayamiKaidaka - 1) * 7 +
                    ' HayamiMensekiHi + 1. Example: False, 2, 0 gives 21 + 7 + 0 + 1 = 29. A
                    ' branch sets the heading labels, HayamiNo and the section marker together.
                    ' Changing one without the others makes the shown case number disagree with
                    ' the row that is read.
                    If HayamiTaiyo = True And HayamiKaidaka = 1 And HayamiMensekiHi = 0 Then
                        ' Headings follow one pattern across all 42 branches. The first is Msg_329
                        ' or Msg_330, by HayamiTaiyo. The second is Msg_332 or Msg_333 for
                        ' HayamiKaidaka 1, Msg_341 or Msg_342 for 2, and Msg_306 or Msg_307 for 3,
                        ' the first of each pair being for Kaidate 0. The third is empty for
                        ' Kaidate 0; otherwise it is Msg_334 to Msg_340, by HayamiMensekiHi 0 to
                        ' 6.
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_332
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_333
                            maincad.Label早見表要素3.Text = ml.Msg_334
                        End If
                        ' Case 1 reads the section under marker Msg_292. The HayamiTaiyo = True
                        ' cases use Msg_292 to Msg_305 and then Msg_308 to Msg_314, in case order.
                        HayamiNo = 1
                        p = 0
                        ' The first marker match wins. GoTo leaves the loop at once, so a later
                        ' duplicate of the same marker is never used.
                        For p = 0 To 950
                            ' Markers are compared as whole entries, so an entry with extra spaces
                            ' around the marker text does not match.
                            If ListBox(p) = ml.Msg_292 Then
                                ' The row sits at the marker's index + ListBoxSelectNo + 2. Each
                                ' section is therefore its marker, one entry that is skipped, then
                                ' the rows in list order. Example: a marker found at 100 with
                                ' ListBoxSelectNo = 3 gives row 105. That sum must stay at or
                                ' below 950, the array's last index.
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                ' The jump leaves both the loop and the whole If chain and goes
                                ' straight to the split.
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = True And HayamiKaidaka = 1 And HayamiMensekiHi = 1 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_332
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_333
                            maincad.Label早見表要素3.Text = ml.Msg_335
                        End If
                        ' Each following True branch differs only in HayamiMensekiHi, the third
                        ' heading and the marker, which advances by one per case.
                        HayamiNo = 2
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_293 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = True And HayamiKaidaka = 1 And HayamiMensekiHi = 2 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_332
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_333
                            maincad.Label早見表要素3.Text = ml.Msg_336
                        End If
                        ' Case 3 = 0 + 0 + 2 + 1. It reads under Msg_294, and for two storeys its
                        ' third heading is Msg_336.
                        HayamiNo = 3
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_294 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = True And HayamiKaidaka = 1 And HayamiMensekiHi = 3 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_332
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_333
                            maincad.Label早見表要素3.Text = ml.Msg_337
                        End If
                        ' Case 4 = 0 + 0 + 3 + 1, with marker Msg_295 and third heading Msg_337.
                        HayamiNo = 4
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_295 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = True And HayamiKaidaka = 1 And HayamiMensekiHi = 4 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_332
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_333
                            maincad.Label早見表要素3.Text = ml.Msg_338
                        End If
                        ' Case 5 = 0 + 0 + 4 + 1, with marker Msg_296.
                        HayamiNo = 5
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_296 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = True And HayamiKaidaka = 1 And HayamiMensekiHi = 5 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_332
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_333
                            maincad.Label早見表要素3.Text = ml.Msg_339
                        End If
                        ' Case 6 = 0 + 0 + 5 + 1, with marker Msg_297 and third heading Msg_339.
                        HayamiNo = 6
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_297 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = True And HayamiKaidaka = 1 And HayamiMensekiHi = 6 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_332
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_333
                            maincad.Label早見表要素3.Text = ml.Msg_340
                        End If
                        ' Case 7 = 0 + 0 + 6 + 1 is the last HayamiKaidaka 1 case with HayamiTaiyo
                        ' True. It reads under Msg_298.
                        HayamiNo = 7
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_298 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = True And HayamiKaidaka = 2 And HayamiMensekiHi = 0 Then
                        ' HayamiKaidaka 2 switches the second heading to Msg_341 or Msg_342. The
                        ' case number becomes 0 + 7 + 0 + 1 = 8.
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_341
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_342
                            maincad.Label早見表要素3.Text = ml.Msg_334
                        End If
                        HayamiNo = 8
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_299 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = True And HayamiKaidaka = 2 And HayamiMensekiHi = 1 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_341
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_342
                            maincad.Label早見表要素3.Text = ml.Msg_335
                        End If
                        ' Case 9 = 0 + 7 + 1 + 1, read under Msg_300.
                        HayamiNo = 9
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_300 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = True And HayamiKaidaka = 2 And HayamiMensekiHi = 2 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_341
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_342
                            maincad.Label早見表要素3.Text = ml.Msg_336
                        End If
                        ' Case 10 = 0 + 7 + 2 + 1, read under Msg_301.
                        HayamiNo = 10
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_301 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = True And HayamiKaidaka = 2 And HayamiMensekiHi = 3 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_341
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_342
                            maincad.Label早見表要素3.Text = ml.Msg_337
                        End If
                        ' Case 11 = 0 + 7 + 3 + 1, read under Msg_302.
                        HayamiNo = 11
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_302 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = True And HayamiKaidaka = 2 And HayamiMensekiHi = 4 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_341
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_342
                            maincad.Label早見表要素3.Text = ml.Msg_338
                        End If
                        ' Case 12 = 0 + 7 + 4 + 1, read under Msg_303.
                        HayamiNo = 12
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_303 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = True And HayamiKaidaka = 2 And HayamiMensekiHi = 5 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_341
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_342
                            maincad.Label早見表要素3.Text = ml.Msg_339
                        End If
                        ' Case 13 = 0 + 7 + 5 + 1, read under Msg_304.
                        HayamiNo = 13
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_304 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = True And HayamiKaidaka = 2 And HayamiMensekiHi = 6 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_341
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_342
                            maincad.Label早見表要素3.Text = ml.Msg_340
                        End If
                        ' Case 14 = 0 + 7 + 6 + 1, read under Msg_305. It closes the HayamiKaidaka
                        ' 2 group.
                        HayamiNo = 14
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_305 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = True And HayamiKaidaka = 3 And HayamiMensekiHi = 0 Then
                        ' HayamiKaidaka 3 uses Msg_306 or Msg_307 for the second heading. Case 15
                        ' = 0 + 14 + 0 + 1, and its marker skips from Msg_305 to Msg_308.
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_306
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_307
                            maincad.Label早見表要素3.Text = ml.Msg_334
                        End If
                        HayamiNo = 15
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_308 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = True And HayamiKaidaka = 3 And HayamiMensekiHi = 1 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_306
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_307
                            maincad.Label早見表要素3.Text = ml.Msg_335
                        End If
                        ' Case 16 = 0 + 14 + 1 + 1, read under Msg_309.
                        HayamiNo = 16
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_309 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = True And HayamiKaidaka = 3 And HayamiMensekiHi = 2 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_306
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_307
                            maincad.Label早見表要素3.Text = ml.Msg_336
                        End If
                        ' Case 17 = 0 + 14 + 2 + 1, read under Msg_310.
                        HayamiNo = 17
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_310 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = True And HayamiKaidaka = 3 And HayamiMensekiHi = 3 Then

                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_306
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_307
                            maincad.Label早見表要素3.Text = ml.Msg_337
                        End If
                        ' Case 18 = 0 + 14 + 3 + 1, read under Msg_311.
                        HayamiNo = 18
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_311 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = True And HayamiKaidaka = 3 And HayamiMensekiHi = 4 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_306
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_307
                            maincad.Label早見表要素3.Text = ml.Msg_338
                        End If
                        ' Case 19 = 0 + 14 + 4 + 1, read under Msg_312.
                        HayamiNo = 19
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_312 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = True And HayamiKaidaka = 3 And HayamiMensekiHi = 5 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_306
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_307
                            maincad.Label早見表要素3.Text = ml.Msg_339
                        End If
                        ' Case 20 = 0 + 14 + 5 + 1, read under Msg_313.
                        HayamiNo = 20
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_313 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = True And HayamiKaidaka = 3 And HayamiMensekiHi = 6 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_306
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_329
                            maincad.Label早見表要素2.Text = ml.Msg_307
                            maincad.Label早見表要素3.Text = ml.Msg_340
                        End If
                        ' Case 21 is the last HayamiTaiyo = True case. The False cases start at 21
                        ' + 0 + 0 + 1 = 22.
                        HayamiNo = 21
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_314 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p


                    ElseIf HayamiTaiyo = False And HayamiKaidaka = 1 And HayamiMensekiHi = 0 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_332
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_333
                            maincad.Label早見表要素3.Text = ml.Msg_334
                        End If
                        ' From here on, the 21 HayamiTaiyo = False cases use Msg_330 as the first
                        ' heading. Their markers run from Msg_315 to Msg_328 and then from Msg_344
                        ' to Msg_350.
                        HayamiNo = 22
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_315 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = False And HayamiKaidaka = 1 And HayamiMensekiHi = 1 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_332
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_333
                            maincad.Label早見表要素3.Text = ml.Msg_335
                        End If
                        ' Case 23 = 21 + 0 + 1 + 1, read under Msg_316.
                        HayamiNo = 23
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_316 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = False And HayamiKaidaka = 1 And HayamiMensekiHi = 2 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_332
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_333
                            maincad.Label早見表要素3.Text = ml.Msg_336
                        End If
                        ' Case 24 = 21 + 0 + 2 + 1, read under Msg_317.
                        HayamiNo = 24
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_317 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = False And HayamiKaidaka = 1 And HayamiMensekiHi = 3 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_332
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_333
                            maincad.Label早見表要素3.Text = ml.Msg_337
                        End If
                        ' Case 25 = 21 + 0 + 3 + 1, read under Msg_318.
                        HayamiNo = 25
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_318 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = False And HayamiKaidaka = 1 And HayamiMensekiHi = 4 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_332
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_333
                            maincad.Label早見表要素3.Text = ml.Msg_338
                        End If
                        ' Case 26 = 21 + 0 + 4 + 1, read under Msg_319.
                        HayamiNo = 26
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_319 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = False And HayamiKaidaka = 1 And HayamiMensekiHi = 5 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_332
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_333
                            maincad.Label早見表要素3.Text = ml.Msg_339
                        End If
                        ' Case 27 = 21 + 0 + 5 + 1, read under Msg_320.
                        HayamiNo = 27
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_320 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = False And HayamiKaidaka = 1 And HayamiMensekiHi = 6 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_332
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_333
                            maincad.Label早見表要素3.Text = ml.Msg_340
                        End If
                        ' Case 28 = 21 + 0 + 6 + 1, read under Msg_321. It ends the HayamiKaidaka
                        ' 1 group with HayamiTaiyo False.
                        HayamiNo = 28
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_321 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = False And HayamiKaidaka = 2 And HayamiMensekiHi = 0 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_341
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_342
                            maincad.Label早見表要素3.Text = ml.Msg_334
                        End If
                        ' Case 29 reads under Msg_322 and takes Msg_341 or Msg_342 as its second
                        ' heading.
                        HayamiNo = 29
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_322 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = False And HayamiKaidaka = 2 And HayamiMensekiHi = 1 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_341
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_342
                            maincad.Label早見表要素3.Text = ml.Msg_335
                        End If
                        ' Case 30 = 21 + 7 + 1 + 1, read under Msg_323.
                        HayamiNo = 30
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_323 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = False And HayamiKaidaka = 2 And HayamiMensekiHi = 2 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_341
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_342
                            maincad.Label早見表要素3.Text = ml.Msg_336
                        End If
                        ' Case 31 = 21 + 7 + 2 + 1, read under Msg_324.
                        HayamiNo = 31
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_324 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = False And HayamiKaidaka = 2 And HayamiMensekiHi = 3 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_341
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_342
                            maincad.Label早見表要素3.Text = ml.Msg_337
                        End If
                        ' Case 32 = 21 + 7 + 3 + 1, read under Msg_325.
                        HayamiNo = 32
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_325 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = False And HayamiKaidaka = 2 And HayamiMensekiHi = 4 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_341
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_342
                            maincad.Label早見表要素3.Text = ml.Msg_338
                        End If
                        ' Case 33 = 21 + 7 + 4 + 1, read under Msg_326.
                        HayamiNo = 33
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_326 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = False And HayamiKaidaka = 2 And HayamiMensekiHi = 5 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_341
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_342
                            maincad.Label早見表要素3.Text = ml.Msg_339
                        End If
                        ' Case 34 = 21 + 7 + 5 + 1, read under Msg_327.
                        HayamiNo = 34
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_327 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = False And HayamiKaidaka = 2 And HayamiMensekiHi = 6 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_341
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_342
                            maincad.Label早見表要素3.Text = ml.Msg_340
                        End If
                        ' Case 35 = 21 + 7 + 6 + 1, read under Msg_328.
                        HayamiNo = 35
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_328 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = False And HayamiKaidaka = 3 And HayamiMensekiHi = 0 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_306
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_307
                            maincad.Label早見表要素3.Text = ml.Msg_334
                        End If
                        ' Case 36 = 21 + 14 + 0 + 1. Its marker jumps from Msg_328 to Msg_344.
                        HayamiNo = 36
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_344 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = False And HayamiKaidaka = 3 And HayamiMensekiHi = 1 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_306
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_307
                            maincad.Label早見表要素3.Text = ml.Msg_335
                        End If
                        ' Case 37 = 21 + 14 + 1 + 1, read under Msg_345.
                        HayamiNo = 37
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_345 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = False And HayamiKaidaka = 3 And HayamiMensekiHi = 2 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_306
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_307
                            maincad.Label早見表要素3.Text = ml.Msg_336
                        End If
                        ' Case 38 = 21 + 14 + 2 + 1, read under Msg_346.
                        HayamiNo = 38
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_346 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = False And HayamiKaidaka = 3 And HayamiMensekiHi = 3 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_306
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_307
                            maincad.Label早見表要素3.Text = ml.Msg_337
                        End If
                        ' Case 39 = 21 + 14 + 3 + 1, read under Msg_347.
                        HayamiNo = 39
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_347 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = False And HayamiKaidaka = 3 And HayamiMensekiHi = 4 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_306
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_307
                            maincad.Label早見表要素3.Text = ml.Msg_338
                        End If
                        ' Case 40 = 21 + 14 + 4 + 1, read under Msg_348.
                        HayamiNo = 40
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_348 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = False And HayamiKaidaka = 3 And HayamiMensekiHi = 5 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_306
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_307
                            maincad.Label早見表要素3.Text = ml.Msg_339
                        End If
                        ' Case 41 = 21 + 14 + 5 + 1, read under Msg_349.
                        HayamiNo = 41
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_349 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p
                    ElseIf HayamiTaiyo = False And HayamiKaidaka = 3 And HayamiMensekiHi = 6 Then
                        If Kaidate = 0 Then
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_306
                            maincad.Label早見表要素3.Text = ""
                        Else
                            maincad.Label早見表要素.Text = ml.Msg_330
                            maincad.Label早見表要素2.Text = ml.Msg_307
                            maincad.Label早見表要素3.Text = ml.Msg_340
                        End If
                        ' Case 42 = 21 + 14 + 6 + 1 is the highest case number. It reads under
                        ' Msg_350.
                        HayamiNo = 42
                        p = 0
                        For p = 0 To 950
                            If ListBox(p) = ml.Msg_350 Then
                                Moji = ListBox(p + ListBoxSelectNo + 2)
                                GoTo AAA01
                            End If
                        Next p

                    End If
                    ' Reached when no branch matches the three settings or the chosen marker is
                    ' not in the file. The dialog stays open, but the labels made visible above
                    ' and HozonCHK / HayamiHyoChk have already changed.
                    MessageBox.Show(ml.Msg_331, ml.Msg_13, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    ' Returning here discards ListBox. Nothing from the file reaches HayamiZeh or
                    ' JisinBairitu.
                    Exit Sub
AAA01:
                    ' The split starts from slot 0, whatever value p had after the marker search.
                    p = 0

                    ' Splits the row on Msg_258 into HayamiZeh(0) to HayamiZeh(9), and whatever is
                    ' left goes to HayamiZeh(10). Mid skips exactly one character past the
                    ' separator, so the separator must be one character long. The loop also stops
                    ' at a field that starts with the separator, because InStr must be greater
                    ' than 1. Slots not reached keep their previous values. Example: a row with
                    ' three fields fills slots 0 and 1, and slot 10 takes the third. With more
                    ' than eleven fields, the rest, separators included, lands in slot 10.
                    Do
                        ' InStr gives the 1-based position of the separator. It gives 0 when the
                        ' separator is absent and 1 when the text starts with it, and both end the
                        ' loop.
                        If InStr(Moji, ml.Msg_258) > 1 Then
                            ' Example: a first field of four characters puts the separator at
                            ' position 5. Left keeps 4 characters, and Mid resumes at position 6.
                            HayamiZeh(p) = Strings.Left(Moji, InStr(Moji, ml.Msg_258) - 1)
                            Moji = Mid(Moji, InStr(Moji, ml.Msg_258) + 1)
                        Else
                            Exit Do
                        End If
                        ' p advances only after a field is stored, so the Until test stops the
                        ' loop once slot 9 is filled.
                        p = p + 1

                    Loop Until p = 10

                    ' A row with no separator at all leaves slots 0 to 9 untouched and puts the
                    ' whole row here.
                    HayamiZeh(10) = Moji
                    ' Fields 2, 3 and 4 feed JisinBairitu(0, 0), (0, 3) and (0, 4). Slot (0, 1) is
                    ' not written here, so with WKaidate = 0 the second-storey value read below is
                    ' whatever it held before.
                    JisinBairitu(0, 0) = Val(HayamiZeh(2))
                    ' Val of a blank or non-numeric field gives 0. That 0 is then shown and
                    ' multiplied in the seismic labels.
                    JisinBairitu(0, 3) = Val(HayamiZeh(3))
                    JisinBairitu(0, 4) = Val(HayamiZeh(4))

                    ' The Msg_268 prefix becomes part of this label's text, and the roof-weight
                    ' test further down searches the whole label, prefix included.
                    maincad.Label早見表要素5.Text = ml.Msg_268 & HayamiZeh(0)
                    maincad.Label早見表要素6.Text = ml.Msg_269 & HayamiZeh(1)
                    ' HayamiNo is appended as a number, so the case number 1 to 42 follows the
                    ' prefix.
                    maincad.Label早見表要素4.Text = ml.Msg_270 & HayamiNo
                    ' Msg_109 is the format pattern applied to the region factor, which is re-read
                    ' from the text box.
                    maincad.Label早見表要素10.Text = ml.Msg_271 & Format(Val(Text地域係数.Text), ml.Msg_109)
                    ' A factor above 1 is shown in red and exactly 1 in black.
                    If Val(Text地域係数.Text) > 1 Then
                        maincad.Label早見表要素10.ForeColor = Color.Red

                    ElseIf Val(Text地域係数.Text) < 1 Then
                        maincad.Label早見表要素10.ForeColor = Color.Blue
                    Else
                        ' Exactly 1, the value forced on smaller inputs, shows in black.
                        maincad.Label早見表要素10.ForeColor = Color.Black


                    End If

                    ' A one-storey row takes its values from fields 5 and 6. A two-storey row
                    ' takes them from fields 7 to 10.
                    If Kaidate = 0 Then
                        ' Fields 5 and 6 make up the single result line. Fields 7 onward are not
                        ' shown for one-storey use.
                        FilePath = HayamiZeh(6)
                        ' A two-character value gets Msg_53 in front. Values of any other length
                        ' are shown unchanged.
                        If Len(FilePath) = 2 Then
                            FilePath = ml.Msg_53 & FilePath
                        End If
                        maincad.Label早見表要素7.Text = ml.Msg_266 & HayamiZeh(5) & ml.Msg_267 & FilePath & ml.Msg_278
                        ' Clearing the second line and Label早見表要素12 removes two-storey text left
                        ' from an earlier lookup.
                        maincad.Label早見表要素8.Text = ""
                        ' WKaidate * 3 picks column 0 or 3 of JisinBairitu, and + 1 picks the
                        ' column next to it.
                        maincad.Label早見表要素11.Text = ml.Msg_262 & JisinBairitu(0, WKaidate * 3)
                        maincad.Label早見表要素12.Text = ""
                    ElseIf Kaidate = 1 Then
                        ' Fields 7 and 8 form the first-storey line and fields 9 and 10 the
                        ' second-storey line. Each uses the same two-character rule.
                        FilePath = HayamiZeh(8)
                        If Len(FilePath) = 2 Then
                            FilePath = ml.Msg_53 & FilePath
                        End If
                        ' Moji is reused here as scratch text for field 10.
                        Moji = HayamiZeh(10)
                        If Len(Moji) = 2 Then
                            Moji = ml.Msg_53 & Moji
                        End If
                        maincad.Label早見表要素7.Text = ml.Msg_266 & HayamiZeh(7) & ml.Msg_267 & FilePath & ml.Msg_278
                        ' Label早見表要素8 is built the same way as the first line, from fields 9 and
                        ' 10, with Msg_279 in front.
                        maincad.Label早見表要素8.Text = ml.Msg_279 & HayamiZeh(9) & ml.Msg_267 & Moji & ml.Msg_278
                        ' This line shows both the selected column and the one next to it, with
                        ' Msg_282 between them.
                        maincad.Label早見表要素11.Text = ml.Msg_262 & JisinBairitu(0, WKaidate * 3) & ml.Msg_282 & JisinBairitu(0, WKaidate * 3 + 1)
                        ' Label早見表要素12 always shows column 0, whatever WKaidate is.
                        maincad.Label早見表要素12.Text = ml.Msg_316 & JisinBairitu(0, 0)
                    End If
                    ' The roof weight is decided from the text of field 0. Msg_283 anywhere in it
                    ' selects the heavy roof; anything else selects the light roof.
                    If InStr(maincad.Label早見表要素5.Text, ml.Msg_283) > 0 Then
                        maincad.Radio重い屋根建物.Checked = True
                    Else
                        ' Every successful lookup checks one of the two roof radios, so the
                        ' earlier choice never survives a load.
                        maincad.Radio軽い屋根建物.Checked = True
                    End If
                    ' The seismic labels are recalculated only when Radio積雪無 is checked. Otherwise
                    ' they keep their earlier text.
                    If maincad.Radio積雪無.Checked = True Then
                        ' The region factor is at least 1 here, because values below 1 were reset
                        ' to 1 before this point.
                        If 早見地域係数 = 1 Then
                            ' With a ground factor of 1 and a region factor of 1, the table values
                            ' are shown as read, without the Fix rounding used below.
                            If WJibanBairitu = 1 Then
                                ' The numeric value is converted to text when it is assigned to
                                ' the label.
                                maincad.Label地震１階.Text = JisinBairitu(0, WKaidate * 3)
                                maincad.Label地震２階.Text = JisinBairitu(0, WKaidate * 3 + 1)
                            Else
                                ' Fix(x + 0.9) rounds up unless the fraction is below 0.1.
                                ' Examples: 1.5 * 14 = 21 stays 21; 1.5 * 15 = 22.5 becomes
                                ' Fix(23.4) = 23; 22.05 would give Fix(22.95) = 22.
                                maincad.Label地震１階.Text = Fix(WJibanBairitu * JisinBairitu(0, WKaidate * 3) + 0.9)
                                maincad.Label地震２階.Text = Fix(WJibanBairitu * JisinBairitu(0, WKaidate * 3 + 1) + 0.9)
                            End If
                        Else
                            If WJibanBairitu = 1 Then
                                ' Example: JisinBairitu(0, 0) = 21 with a region factor of 1.2
                                ' gives 25.2, and Fix(26.1) = 26.
                                maincad.Label地震１階.Text = Fix(JisinBairitu(0, WKaidate * 3) * 早見地域係数 + 0.9)
                                maincad.Label地震２階.Text = Fix(JisinBairitu(0, WKaidate * 3 + 1) * 早見地域係数 + 0.9)
                            Else
                                ' Example: 1.5 * 21 * 1.2 = 37.8, and Fix(38.7) = 38.
                                maincad.Label地震１階.Text = Fix(WJibanBairitu * JisinBairitu(0, WKaidate * 3) * 早見地域係数 + 0.9)
                                maincad.Label地震２階.Text = Fix(WJibanBairitu * JisinBairitu(0, WKaidate * 3 + 1) * 早見地域係数 + 0.9)
                            End If
                        End If
                    End If
                    ' Label早見表要素 holds Msg_329 in every HayamiTaiyo = True branch. The total and
                    ' roof-weight fields are cleared either way.
                    If InStr(maincad.Label早見表要素.Text, ml.Msg_329) > 0 Then
                        ' Msg_450 goes into both load fields only when the first heading contains
                        ' Msg_329.
                        maincad.Text簡Ｒ太陽荷重.Text = ml.Msg_450
                        maincad.Text簡１太陽荷重.Text = ml.Msg_450
                    Else
                        maincad.Text簡Ｒ太陽荷重.Text = ""
                        ' Without Msg_329 in the first heading, both load fields are emptied
                        ' rather than left as they were.
                        maincad.Text簡１太陽荷重.Text = ""
                    End If
                    maincad.Text簡Ｒ荷重合計.Text = ""
                    maincad.Label簡Ｒ屋根重量.Text = ""
                    maincad.Text簡１荷重合計.Text = ""
                    maincad.Label簡１屋根重量.Text = ""
                    ' The tests run in order, so the first of Msg_283, Msg_284 and Msg_285 found
                    ' in the roof heading wins. If none is found, the roof radios keep their
                    ' state.
                    If InStr(maincad.Label早見表要素2.Text, ml.Msg_283) > 0 Then
                        ' Each match checks the same choice on the roof-level and first-storey
                        ' radios together.
                        maincad.Radio簡Ｒ階屋根1.Checked = True
                        maincad.Radio簡１階屋根1.Checked = True

                    ElseIf InStr(maincad.Label早見表要素2.Text, ml.Msg_284) > 0 Then
                        ' Msg_284 is tested only when Msg_283 is absent, so a heading holding both
                        ' selects roof choice 1.
                        maincad.Radio簡Ｒ階屋根2.Checked = True
                        maincad.Radio簡１階屋根2.Checked = True
                    ElseIf InStr(maincad.Label早見表要素2.Text, ml.Msg_285) > 0 Then
                        maincad.Radio簡Ｒ階屋根3.Checked = True
                        maincad.Radio簡１階屋根3.Checked = True
                    End If

                    ' For a one-storey house Label早見表要素3 is empty, so no wall radio changes.
                    ' Otherwise the first match among Msg_286 to Msg_289 and then Msg_59 decides.
                    If InStr(maincad.Label早見表要素3.Text, ml.Msg_286) > 0 Then
                        ' As with the roof, the second-storey and first-storey wall radios are set
                        ' as a pair.
                        maincad.Radio簡２階外壁1.Checked = True
                        maincad.Radio簡１階外壁1.Checked = True
                    ElseIf InStr(maincad.Label早見表要素3.Text, ml.Msg_287) > 0 Then
                        maincad.Radio簡２階外壁2.Checked = True
                        maincad.Radio簡１階外壁2.Checked = True
                    ElseIf InStr(maincad.Label早見表要素3.Text, ml.Msg_288) > 0 Then
                        maincad.Radio簡２階外壁3.Checked = True
                        maincad.Radio簡１階外壁3.Checked = True

                    ElseIf InStr(maincad.Label早見表要素3.Text, ml.Msg_289) > 0 Then
                        maincad.Radio簡２階外壁4.Checked = True
                        maincad.Radio簡１階外壁4.Checked = True
                    ElseIf InStr(maincad.Label早見表要素3.Text, ml.Msg_59) > 0 Then
                        ' Msg_59 is the last wall test. A third heading with none of the five
                        ' texts leaves the wall radios as they were.
                        maincad.Radio簡２階外壁5.Checked = True
                        maincad.Radio簡１階外壁5.Checked = True
                    End If


                Else        'テーブルファイルが存在しない
                    ' Shown when Dir$ finds no table file. The eight result labels were already
                    ' emptied, and Close still runs afterwards.
                    MessageBox.Show(ml.msg_326, ml.Msg_13, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If
            ' Case 2, and any Tag that is neither 1 nor 2, does nothing inside the Select and
            ' reaches Close directly.
            Case 2
        End Select


        ' Reached after a successful load, after the missing-file notice, and from Case 2. Every
        ' Exit Sub above skips it and leaves the dialog open.
        Close()
    End Sub

End Class
