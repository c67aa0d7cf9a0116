' Loads a saved project from a binary file into this form. Two Object arrays, cad8 and then
' TSdata, are read in that order from one file and unpacked by fixed offsets into the shared
' tables Komoku, CadData, SinData and NanameSinData and into the form's controls. A local table
' Sword of forty wall-type rows is built first: each row may get a derived column 11, a code in
' column 13 and a score in column 14 capped at 5. Type-4 rows of CadData then take their code and
' value from that table, or from their own field 14. After that, type-5/51 rows are renumbered in
' threes, fixed calculation defaults are applied and a set of notice dialogs ends the load. Any
' runtime error jumps to a handler that closes the file and resets the form through FileNew.
Option Strict Off
Option Explicit On

Partial Public Class maincad
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' File number of the open project file, kept at class level so the Err0 handler in tha can
    ''' close the same channel the read used.
    ''' </summary>
    Private TSfreeFile As Integer
    ''' <summary>
    ''' Runs the whole load in one pass: it picks the file, reads it, rebuilds the wall-type table,
    ''' fills CadData and the axis tables, renumbers, and updates the UI. Missing-file and error
    ''' paths still end in the shared YoteiIn or Err0 tails.
    ''' </summary>
    Private Sub tha()
        Dim Preaded As Boolean
        Dim onse As Boolean
        Dim TSxflag As Integer

        Dim i As Integer
        Dim j As Integer
        Dim chk8 As Integer
        Dim chk9 As Integer
        Dim chkQP As Boolean
        ' Receives the file's first block; 36001 slots, of which offsets 20 to 29015 are read
        ' below. FileGet fills it in place, so its size fixes how much of the stream it takes.
        Dim cad8(36000) As Object
        ' Second block, read straight after cad8 from the same stream; holds the extra CadData
        ' rows, three more groups of wall types and the axis data.
        Dim TSdata(36000) As Object

        Dim s(10) As Object
        ' Forty wall-type rows by 18 columns: rows 0-9 come from cad8 and rows 10-39 from TSdata.
        ' Columns 0-2 hold text, 3-11 numbers, 12 a value copied from cad8, 13 a code and 14 a
        ' score.
        Dim Sword(39, 17) As Object
        TSxflag = 1
        ' From here on, any runtime error (unreadable file, bad conversion, array index out of
        ' range) transfers to Err0 instead of propagating.
        On Error GoTo Err0
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        'PC全体の管理によりファイルを呼び出す方法に変更

        Dim YomiFN As String
        ' FileChk selects where the path comes from: 110 takes the first ListBox1 entry, 111 takes
        ' RirekiName, and any other value takes the dialog's file. Each branch does the same
        ' existence check and read.
        If FileChk = 110 Then
            YomiFN = ListBox1.Items.Item(0).ToString
            ' Dir returns an empty string when no file matches, so a missing file shows a warning
            ' and jumps to YoteiIn. That path skips all unpacking but still shows the closing
            ' dialogs.
            If Dir(YomiFN) = "" Then
                Cursor.Current = System.Windows.Forms.Cursors.Default
                MessageBox.Show(ml.olt, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                GoTo YoteiIn
            End If
            TSfreeFile = FreeFile()
            ' The two FileGet calls must stay in this order: cad8 is read first and TSdata
            ' continues from where it stopped, so swapping them would misalign both arrays.
            FileOpen(TSfreeFile, YomiFN, OpenMode.Binary, OpenAccess.Read)
            FileGet(TSfreeFile, cad8)
            FileGet(TSfreeFile, TSdata)
            FileClose(TSfreeFile)
        ElseIf FileChk = 111 Then
            YomiFN = RirekiName
            If Dir(YomiFN) = "" Then
                Cursor.Current = System.Windows.Forms.Cursors.Default
                MessageBox.Show(ml.olt, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                GoTo YoteiIn
            End If
            TSfreeFile = FreeFile()
            FileOpen(TSfreeFile, YomiFN, OpenMode.Binary, OpenAccess.Read)
            FileGet(TSfreeFile, cad8)
            FileGet(TSfreeFile, TSdata)
            FileClose(TSfreeFile)
        Else
            YomiFN = OpenFileDialog1.FileName
            If Dir(YomiFN) = "" Then
                Cursor.Current = System.Windows.Forms.Cursors.Default
                MessageBox.Show(ml.olt, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                GoTo YoteiIn
            End If
            TSfreeFile = FreeFile()
            ' Opens OpenFileDialog1.FileName directly rather than YomiFN; the two hold the same
            ' value at this point.
            FileOpen(TSfreeFile, OpenFileDialog1.FileName, OpenMode.Binary, OpenAccess.Read)
            FileGet(TSfreeFile, cad8)
            FileGet(TSfreeFile, TSdata)
            FileClose(TSfreeFile)
        End If
        'PC全体の管理に合わせバイナリフライト読込に変更

        GroupBox49.Visible = False
        ' The panels are hidden while the fields are rewritten and Panel設計概要 is shown again near
        ' the end, so the user does not see half-loaded values.
        Group壁率比面積.Visible = False

        Panel設計概要.Visible = False
        Preaded = True

        ' Twelve header strings live at cad8 offsets 20-31 and are copied to the text boxes
        ' further down.
        For i = 0 To 11
            Komoku(i) = cad8(i + 20)
        Next
        Kaidate = cad8(101)

        ' LineCount bounds the renumbering and span-check loops below; CadData rows 1-1000 are
        ' still filled regardless of it.
        LineCount = cad8(200)
        Kaku4Count = cad8(201)

        ' The stored grid value is divided by 4 before it is shown, e.g. a stored 3640 becomes
        ' 910.
        GRID = cad8(202) / 4
        Text単位グリッド.Text = GRID

        ' Wall-type records for rows 0-9 sit at cad8(300 + i*11), eleven slots each. Slots 0-2 go
        ' to text columns 0-2 and are skipped when equal to ml.kfb, leaving the cell Nothing.
        ' Slots 3-6 go to columns 3-6 and slots 7-10 go to columns 8-11. Column 7 comes from a
        ' separate block at cad8(410 + i).
        For i = 0 To 9
            If cad8(300 + i * 11) <> ml.kfb Then Sword(i, 0) = cad8(300 + i * 11)
            If cad8(301 + i * 11) <> ml.kfb Then Sword(i, 1) = cad8(301 + i * 11)
            If cad8(302 + i * 11) <> ml.kfb Then Sword(i, 2) = cad8(302 + i * 11)
            Sword(i, 3) = Val(cad8(303 + i * 11))
            Sword(i, 4) = Val(cad8(304 + i * 11))
            Sword(i, 5) = Val(cad8(305 + i * 11))
            Sword(i, 6) = Val(cad8(306 + i * 11))
            Sword(i, 8) = Val(cad8(307 + i * 11))
            Sword(i, 9) = Val(cad8(308 + i * 11))
            Sword(i, 10) = Val(cad8(309 + i * 11))
            Sword(i, 11) = Val(cad8(310 + i * 11))
            Sword(i, 7) = Val(cad8(410 + i))

            ' Column 11 is recomputed only when the factor in column 7 lies strictly between 0 and
            ' 1; otherwise it keeps the value read from the file. The first ml marker found in the
            ' column 1 text picks the base (260, 400, 640 or 700), and without a marker the base
            ' is 0.
            If Val(Sword(i, 7)) > 0# And Val(Sword(i, 7)) < 1# Then
                If InStr(Sword(i, 1), ml.omy) > 0 Then
                    ' Formula: col8 + base + (col9 − base) × col7 + col10. Example with base 260,
                    ' col8 = 10, col9 = 300, col7 = 0.5 and col10 = 5: 10 + 260 + 40 × 0.5 + 5 =
                    ' 295. The no-marker branch gives 10 + 300 × 0.5 + 5 = 165.
                    Sword(i, 11) = Val(Sword(i, 8)) _
                                 + 260 + (Val(Sword(i, 9)) - 260) _
                                 * Val(Sword(i, 7)) _
                                 + Val(Sword(i, 10))
                ElseIf InStr(Sword(i, 1), ml.omz) > 0 Then
                    Sword(i, 11) = Val(Sword(i, 8)) _
                                 + 400 + (Val(Sword(i, 9)) - 400) _
                                 * Val(Sword(i, 7)) _
                                 + Val(Sword(i, 10))
                ElseIf InStr(Sword(i, 1), ml.ona) > 0 Then
                    Sword(i, 11) = Val(Sword(i, 8)) _
                                 + 640 + (Val(Sword(i, 9)) - 640) _
                                 * Val(Sword(i, 7)) _
                                 + Val(Sword(i, 10))
                ElseIf InStr(Sword(i, 1), ml.onb) > 0 Then
                    Sword(i, 11) = Val(Sword(i, 8)) _
                                 + 700 + (Val(Sword(i, 9)) - 700) _
                                 * Val(Sword(i, 7)) _
                                 + Val(Sword(i, 10))
                Else
                    Sword(i, 11) = Val(Sword(i, 8)) _
                                 + Val(Sword(i, 9)) _
                                 * Val(Sword(i, 7)) _
                                 + Val(Sword(i, 10))
                End If
                ' Fix truncates toward zero, so 165.9 becomes 165 and −2.7 becomes −2.
                Sword(i, 11) = Fix(Sword(i, 11))
            End If
        Next

        ' Rows 10-19 come from TSdata: records at 13700 + i*11 and factors at 13810 + i, with the
        ' same slot-to-column mapping and recomputation as rows 0-9.
        For i = 0 To 9

            If TSdata(13700 + i * 11) <> ml.kfb Then Sword(i + 10, 0) = TSdata(13700 + i * 11)
            If TSdata(13701 + i * 11) <> ml.kfb Then Sword(i + 10, 1) = TSdata(13701 + i * 11)
            If TSdata(13702 + i * 11) <> ml.kfb Then Sword(i + 10, 2) = TSdata(13702 + i * 11)

            Sword(i + 10, 3) = Val(TSdata(13703 + i * 11))
            Sword(i + 10, 4) = Val(TSdata(13704 + i * 11))
            Sword(i + 10, 5) = Val(TSdata(13705 + i * 11))
            Sword(i + 10, 6) = Val(TSdata(13706 + i * 11))
            Sword(i + 10, 8) = Val(TSdata(13707 + i * 11))
            Sword(i + 10, 9) = Val(TSdata(13708 + i * 11))
            Sword(i + 10, 10) = Val(TSdata(13709 + i * 11))
            Sword(i + 10, 11) = Val(TSdata(13710 + i * 11))

            Sword(i + 10, 7) = Val(TSdata(13810 + i))

            If Val(Sword(i + 10, 7)) > 0# And Val(Sword(i + 10, 7)) < 1# Then
                If InStr(Sword(i + 10, 1), ml.omy) > 0 Then
                    Sword(i + 10, 11) = Val(Sword(i + 10, 8)) _
                    + 260 + (Val(Sword(i + 10, 9)) - 260) _
                    * Val(Sword(i + 10, 7)) _
                    + Val(Sword(i + 10, 10))
                ElseIf InStr(Sword(i + 10, 1), ml.omz) > 0 Then
                    Sword(i + 10, 11) = Val(Sword(i + 10, 8)) _
                    + 400 + (Val(Sword(i + 10, 9)) - 400) _
                    * Val(Sword(i + 10, 7)) _
                    + Val(Sword(i + 10, 10))
                ElseIf InStr(Sword(i + 10, 1), ml.ona) > 0 Then
                    Sword(i + 10, 11) = Val(Sword(i + 10, 8)) _
                    + 640 + (Val(Sword(i + 10, 9)) - 640) _
                    * Val(Sword(i + 10, 7)) _
                    + Val(Sword(i + 10, 10))
                ElseIf InStr(Sword(i + 10, 1), ml.onb) > 0 Then
                    Sword(i + 10, 11) = Val(Sword(i + 10, 8)) _
                    + 700 + (Val(Sword(i + 10, 9)) - 700) _
                    * Val(Sword(i + 10, 7)) _
                    + Val(Sword(i + 10, 10))
                Else
                    Sword(i + 10, 11) = Val(Sword(i + 10, 8)) _
                    + Val(Sword(i + 10, 9)) _
                    * Val(Sword(i + 10, 7)) _
                    + Val(Sword(i + 10, 10))
                End If
                Sword(i + 10, 11) = Fix(Sword(i + 10, 11))
            End If
        Next

        ' Rows 20-29: records at TSdata 13900 + i*11 and factors at 14010 + i, handled like the
        ' groups above.
        For i = 0 To 9
            If TSdata(13900 + i * 11) <> ml.kfb Then Sword(i + 20, 0) = TSdata(13900 + i * 11)
            If TSdata(13901 + i * 11) <> ml.kfb Then Sword(i + 20, 1) = TSdata(13901 + i * 11)
            If TSdata(13902 + i * 11) <> ml.kfb Then Sword(i + 20, 2) = TSdata(13902 + i * 11)

            Sword(i + 20, 3) = Val(TSdata(13903 + i * 11))
            Sword(i + 20, 4) = Val(TSdata(13904 + i * 11))
            Sword(i + 20, 5) = Val(TSdata(13905 + i * 11))
            Sword(i + 20, 6) = Val(TSdata(13906 + i * 11))
            Sword(i + 20, 8) = Val(TSdata(13907 + i * 11))
            Sword(i + 20, 9) = Val(TSdata(13908 + i * 11))
            Sword(i + 20, 10) = Val(TSdata(13909 + i * 11))
            Sword(i + 20, 11) = Val(TSdata(13910 + i * 11))

            Sword(i + 20, 7) = Val(TSdata(14010 + i))

            If Val(Sword(i + 20, 7)) > 0# And Val(Sword(i + 20, 7)) < 1# Then
                If InStr(Sword(i + 20, 1), ml.omy) > 0 Then
                    Sword(i + 20, 11) = Val(Sword(i + 20, 8)) _
                    + 260 + (Val(Sword(i + 20, 9)) - 260) _
                    * Val(Sword(i + 20, 7)) _
                    + Val(Sword(i + 20, 10))
                ElseIf InStr(Sword(i + 20, 1), ml.omz) > 0 Then
                    Sword(i + 20, 11) = Val(Sword(i + 20, 8)) _
                    + 400 + (Val(Sword(i + 20, 9)) - 400) _
                    * Val(Sword(i + 20, 7)) _
                    + Val(Sword(i + 20, 10))
                ElseIf InStr(Sword(i + 20, 1), ml.ona) > 0 Then
                    Sword(i + 20, 11) = Val(Sword(i + 20, 8)) _
                    + 640 + (Val(Sword(i + 20, 9)) - 640) _
                    * Val(Sword(i + 20, 7)) _
                    + Val(Sword(i + 20, 10))
                ElseIf InStr(Sword(i + 20, 1), ml.onb) > 0 Then
                    Sword(i + 20, 11) = Val(Sword(i + 20, 8)) _
                    + 700 + (Val(Sword(i + 20, 9)) - 700) _
                    * Val(Sword(i + 20, 7)) _
                    + Val(Sword(i + 20, 10))
                Else
                    Sword(i + 20, 11) = Val(Sword(i + 20, 8)) _
                    + Val(Sword(i + 20, 9)) _
                    * Val(Sword(i + 20, 7)) _
                    + Val(Sword(i + 20, 10))
                End If
                Sword(i + 20, 11) = Fix(Sword(i + 20, 11))
            End If
        Next

        ' Rows 30-39: records at TSdata 14100 + i*11 and factors at 14210 + i, completing the
        ' forty rows that the type-4 lookups below index into.
        For i = 0 To 9
            If TSdata(14100 + i * 11) <> ml.kfb Then Sword(i + 30, 0) = TSdata(14100 + i * 11)
            If TSdata(14101 + i * 11) <> ml.kfb Then Sword(i + 30, 1) = TSdata(14101 + i * 11)
            If TSdata(14102 + i * 11) <> ml.kfb Then Sword(i + 30, 2) = TSdata(14102 + i * 11)

            Sword(i + 30, 3) = Val(TSdata(14103 + i * 11))
            Sword(i + 30, 4) = Val(TSdata(14104 + i * 11))
            Sword(i + 30, 5) = Val(TSdata(14105 + i * 11))
            Sword(i + 30, 6) = Val(TSdata(14106 + i * 11))
            Sword(i + 30, 8) = Val(TSdata(14107 + i * 11))
            Sword(i + 30, 9) = Val(TSdata(14108 + i * 11))
            Sword(i + 30, 10) = Val(TSdata(14109 + i * 11))
            Sword(i + 30, 11) = Val(TSdata(14110 + i * 11))

            Sword(i + 30, 7) = Val(TSdata(14210 + i))

            If Val(Sword(i + 30, 7)) > 0# And Val(Sword(i + 30, 7)) < 1# Then
                If InStr(Sword(i + 30, 1), ml.omy) > 0 Then
                    Sword(i + 30, 11) = Val(Sword(i + 30, 8)) _
                    + 260 + (Val(Sword(i + 30, 9)) - 260) _
                    * Val(Sword(i + 30, 7)) _
                    + Val(Sword(i + 30, 10))
                ElseIf InStr(Sword(i + 30, 1), ml.omz) > 0 Then
                    Sword(i + 30, 11) = Val(Sword(i + 30, 8)) _
                    + 400 + (Val(Sword(i + 30, 9)) - 400) _
                    * Val(Sword(i + 30, 7)) _
                    + Val(Sword(i + 30, 10))
                ElseIf InStr(Sword(i + 30, 1), ml.ona) > 0 Then
                    Sword(i + 30, 11) = Val(Sword(i + 30, 8)) _
                    + 640 + (Val(Sword(i + 30, 9)) - 640) _
                    * Val(Sword(i + 30, 7)) _
                    + Val(Sword(i + 30, 10))
                ElseIf InStr(Sword(i + 30, 1), ml.onb) > 0 Then
                    Sword(i + 30, 11) = Val(Sword(i + 30, 8)) _
                    + 700 + (Val(Sword(i + 30, 9)) - 700) _
                    * Val(Sword(i + 30, 7)) _
                    + Val(Sword(i + 30, 10))
                Else
                    Sword(i + 30, 11) = Val(Sword(i + 30, 8)) _
                    + Val(Sword(i + 30, 9)) _
                    * Val(Sword(i + 30, 7)) _
                    + Val(Sword(i + 30, 10))
                End If
                Sword(i + 30, 11) = Fix(Sword(i + 30, 11))
            End If
        Next

        ' The flag at cad8(110) chooses between two scoring tables. They share the column 1 code
        ' rules and the mwa rule; they differ in the extra ml.one rule and in which markers count
        ' under TSdataChk1 and TSdataChk2.
        If Val(cad8(110)) = 1 Then

            For chk8 = 0 To 39

                ' The score starts at 0 for every row and only accumulates below, so its final
                ' value is the sum of all matching rules, capped at 5.
                Sword(chk8, 14) = 0

                ' Column 12 comes from cad8(440 + row) for all forty rows, including rows whose
                ' other data came from TSdata.
                Sword(chk8, 12) = cad8(440 + chk8)

                ' Only the first matching marker in this chain counts. Column 13 is set to 1/3,
                ' 4/6 or 7/9 (the higher value when ml.onc is also present), or to 0 when no
                ' marker matches. The ond, kgs and one branches add to the score but leave column
                ' 13 unassigned, so it stays Nothing.
                If InStr(Sword(chk8, 1), ml.kgt) <> 0 Then
                    If InStr(Sword(chk8, 1), ml.onc) <> 0 Then
                        Sword(chk8, 13) = 3
                        Sword(chk8, 14) = Sword(chk8, 14) + 3
                    Else
                        Sword(chk8, 13) = 1
                        Sword(chk8, 14) = Sword(chk8, 14) + 1.5
                    End If

                ElseIf InStr(Sword(chk8, 1), ml.kgu) <> 0 Then
                    If InStr(Sword(chk8, 1), ml.onc) <> 0 Then
                        Sword(chk8, 13) = 6
                        Sword(chk8, 14) = Sword(chk8, 14) + 4
                    Else
                        Sword(chk8, 13) = 4
                        Sword(chk8, 14) = Sword(chk8, 14) + 2
                    End If

                ElseIf InStr(Sword(chk8, 1), ml.kgv) <> 0 Then
                    If InStr(Sword(chk8, 1), ml.onc) <> 0 Then
                        Sword(chk8, 13) = 9
                        Sword(chk8, 14) = Sword(chk8, 14) + 5
                    Else
                        Sword(chk8, 13) = 7
                        Sword(chk8, 14) = Sword(chk8, 14) + 3
                    End If

                ElseIf InStr(Sword(chk8, 1), ml.ond) <> 0 Then
                    If InStr(Sword(chk8, 1), ml.onc) <> 0 Then
                        Sword(chk8, 14) = Sword(chk8, 14) + 2
                    Else
                        Sword(chk8, 14) = Sword(chk8, 14) + 1
                    End If

                ElseIf InStr(Sword(chk8, 1), ml.kgs) <> 0 Then

                    If InStr(Sword(chk8, 1), ml.onc) <> 0 Then
                        Sword(chk8, 14) = Sword(chk8, 14) + 2
                    Else
                        Sword(chk8, 14) = Sword(chk8, 14) + 1
                    End If

                ElseIf InStr(Sword(chk8, 1), ml.one) <> 0 Then
                    Sword(chk8, 14) = Sword(chk8, 14) + 1

                Else
                    Sword(chk8, 13) = 0
                End If

                ' An ml.mwa marker adds 1.5 when ml.onf or ml.ong is also present and 0.5
                ' otherwise, on top of the score from the chain above.
                If InStr(Sword(chk8, 1), ml.mwa) <> 0 Then
                    If InStr(Sword(chk8, 1), ml.onf) <> 0 Or InStr(Sword(chk8, 1), ml.ong) <> 0 Then
                        Sword(chk8, 14) = Sword(chk8, 14) + 1.5
                    Else
                        Sword(chk8, 14) = Sword(chk8, 14) + 0.5
                    End If
                End If

                ' j*2 visits text columns 0 and 2, so both fields are scored and each can add its
                ' own amounts.
                For j = 0 To 1
                    If InStr(Sword(chk8, j * 2), ml.onh) <> 0 Then
                        Sword(chk8, 14) = Sword(chk8, 14) + 0.5
                    ElseIf InStr(Sword(chk8, j * 2), ml.njo) <> 0 Then
                        If InStr(Sword(chk8, j * 2), ml.oni) <> 0 Then
                            Sword(chk8, 14) = Sword(chk8, 14) + 0.5
                        Else
                            Sword(chk8, 14) = Sword(chk8, 14) + 2.5
                        End If
                    End If

                    ' The TSdataChk1 and TSdataChk2 flags switch extra markers on. Inside the
                    ' TSdataChk2 block each If stands alone, so one text holding several markers
                    ' collects several additions.
                    If TSdataChk1 = 1 Then
                        If InStr(Sword(chk8, j * 2), ml.onj) <> 0 Then
                            If InStr(Sword(chk8, j * 2), ml.oni) <> 0 Then
                                Sword(chk8, 14) = Sword(chk8, 14) + 0.5
                            Else
                                Sword(chk8, 14) = Sword(chk8, 14) + 1.0
                            End If
                        End If
                    End If

                    If TSdataChk2 = 1 Then
                        If InStr(Sword(chk8, j * 2), ml.onk) <> 0 Then
                            If InStr(Sword(chk8, j * 2), ml.oni) <> 0 Then
                                Sword(chk8, 14) = Sword(chk8, 14) + 0.5
                            Else
                                Sword(chk8, 14) = Sword(chk8, 14) + 2.5
                            End If
                        End If
                        If InStr(Sword(chk8, j * 2), ml.nka) <> 0 Then
                            If InStr(Sword(chk8, j * 2), ml.oni) <> 0 Then
                                Sword(chk8, 14) = Sword(chk8, 14) + 0.5
                            Else
                                Sword(chk8, 14) = Sword(chk8, 14) + 2.0
                            End If
                        End If
                        If InStr(Sword(chk8, j * 2), ml.onl) <> 0 Then
                            If InStr(Sword(chk8, j * 2), ml.oni) <> 0 Then
                                Sword(chk8, 14) = Sword(chk8, 14) + 0.5
                            Else
                                Sword(chk8, 14) = Sword(chk8, 14) + 2.0
                            End If
                        End If
                        If InStr(Sword(chk8, j * 2), ml.onm) <> 0 Then
                            If InStr(Sword(chk8, j * 2), ml.oni) <> 0 Then
                                Sword(chk8, 14) = Sword(chk8, 14) + 0.5
                            Else
                                Sword(chk8, 14) = Sword(chk8, 14) + 1.5
                            End If
                        End If
                        If InStr(Sword(chk8, j * 2), ml.nkn) <> 0 Then
                            If InStr(Sword(chk8, j * 2), ml.oni) <> 0 Then
                                Sword(chk8, 14) = Sword(chk8, 14) + 0.5
                            Else
                                Sword(chk8, 14) = Sword(chk8, 14) + 1.0
                            End If
                        End If
                        If InStr(Sword(chk8, j * 2), ml.nkl) <> 0 Then
                            If InStr(Sword(chk8, j * 2), ml.oni) <> 0 Then
                                Sword(chk8, 14) = Sword(chk8, 14) + 0.5
                            Else
                                Sword(chk8, 14) = Sword(chk8, 14) + 1.0
                            End If
                        End If
                    End If
                Next

                ' Cap example: ml.kgt with ml.onc gives 3, ml.mwa with ml.onf adds 1.5 for 4.5,
                ' ml.onh in column 0 adds 0.5 for 5.0, and ml.njo without ml.oni in column 2 adds
                ' 2.5 for 7.5, which is cut to 5.
                If Sword(chk8, 14) > 5 Then
                    Sword(chk8, 14) = 5
                End If
            Next
        Else
            ' Second table: it has no ml.one rule. TSdataChk1 tests ml.nkk, and TSdataChk2 tests
            ' ml.nka or ml.onn (2.0), ml.njw (2.5), ml.onl, ml.onm, ml.ono and ml.nkl; otherwise
            ' it matches the first table.
            For chk8 = 0 To 39

                Sword(chk8, 14) = 0

                Sword(chk8, 12) = cad8(440 + chk8)

                If InStr(Sword(chk8, 1), ml.kgt) <> 0 Then
                    If InStr(Sword(chk8, 1), ml.onc) <> 0 Then
                        Sword(chk8, 13) = 3
                        Sword(chk8, 14) = Sword(chk8, 14) + 3
                    Else
                        Sword(chk8, 13) = 1
                        Sword(chk8, 14) = Sword(chk8, 14) + 1.5
                    End If

                ElseIf InStr(Sword(chk8, 1), ml.kgu) <> 0 Then
                    If InStr(Sword(chk8, 1), ml.onc) <> 0 Then
                        Sword(chk8, 13) = 6
                        Sword(chk8, 14) = Sword(chk8, 14) + 4
                    Else
                        Sword(chk8, 13) = 4
                        Sword(chk8, 14) = Sword(chk8, 14) + 2
                    End If

                ElseIf InStr(Sword(chk8, 1), ml.kgv) <> 0 Then
                    If InStr(Sword(chk8, 1), ml.onc) <> 0 Then
                        Sword(chk8, 13) = 9
                        Sword(chk8, 14) = Sword(chk8, 14) + 5
                    Else
                        Sword(chk8, 13) = 7
                        Sword(chk8, 14) = Sword(chk8, 14) + 3
                    End If

                ElseIf InStr(Sword(chk8, 1), ml.ond) <> 0 Then
                    If InStr(Sword(chk8, 1), ml.onc) <> 0 Then
                        Sword(chk8, 14) = Sword(chk8, 14) + 2
                    Else
                        Sword(chk8, 14) = Sword(chk8, 14) + 1
                    End If

                ElseIf InStr(Sword(chk8, 1), ml.kgs) <> 0 Then

                    If InStr(Sword(chk8, 1), ml.onc) <> 0 Then
                        Sword(chk8, 14) = Sword(chk8, 14) + 2
                    Else
                        Sword(chk8, 14) = Sword(chk8, 14) + 1
                    End If
                Else
                    Sword(chk8, 13) = 0
                End If

                If InStr(Sword(chk8, 1), ml.mwa) <> 0 Then
                    If InStr(Sword(chk8, 1), ml.onf) <> 0 Or InStr(Sword(chk8, 1), ml.ong) <> 0 Then
                        Sword(chk8, 14) = Sword(chk8, 14) + 1.5
                    Else
                        Sword(chk8, 14) = Sword(chk8, 14) + 0.5
                    End If
                End If

                For j = 0 To 1
                    If InStr(Sword(chk8, j * 2), ml.onh) <> 0 Then
                        Sword(chk8, 14) = Sword(chk8, 14) + 0.5
                    ElseIf InStr(Sword(chk8, j * 2), ml.njo) <> 0 Then
                        If InStr(Sword(chk8, j * 2), ml.oni) <> 0 Then
                            Sword(chk8, 14) = Sword(chk8, 14) + 0.5
                        Else
                            Sword(chk8, 14) = Sword(chk8, 14) + 2.5
                        End If

                    End If

                    If TSdataChk1 = 1 Then
                        If InStr(Sword(chk8, j * 2), ml.nkk) <> 0 Then
                            If InStr(Sword(chk8, j * 2), ml.oni) <> 0 Then
                                Sword(chk8, 14) = Sword(chk8, 14) + 0.5
                            Else
                                Sword(chk8, 14) = Sword(chk8, 14) + 1.0
                            End If
                        End If
                    End If

                    If TSdataChk2 = 1 Then
                        If InStr(Sword(chk8, j * 2), ml.nka) <> 0 Or InStr(Sword(chk8, j * 2), ml.onn) <> 0 Then
                            If InStr(Sword(chk8, j * 2), ml.oni) <> 0 Then
                                Sword(chk8, 14) = Sword(chk8, 14) + 0.5
                            Else
                                Sword(chk8, 14) = Sword(chk8, 14) + 2.0
                            End If
                        End If
                        If InStr(Sword(chk8, j * 2), ml.njw) <> 0 Then
                            If InStr(Sword(chk8, j * 2), ml.oni) <> 0 Then
                                Sword(chk8, 14) = Sword(chk8, 14) + 0.5
                            Else
                                Sword(chk8, 14) = Sword(chk8, 14) + 2.5
                            End If
                        End If
                        If InStr(Sword(chk8, j * 2), ml.onl) <> 0 Then
                            If InStr(Sword(chk8, j * 2), ml.oni) <> 0 Then
                                Sword(chk8, 14) = Sword(chk8, 14) + 0.5
                            Else
                                Sword(chk8, 14) = Sword(chk8, 14) + 2.0
                            End If
                        End If
                        If InStr(Sword(chk8, j * 2), ml.onm) <> 0 Then
                            If InStr(Sword(chk8, j * 2), ml.oni) <> 0 Then
                                Sword(chk8, 14) = Sword(chk8, 14) + 0.5
                            Else
                                Sword(chk8, 14) = Sword(chk8, 14) + 1.5
                            End If
                        End If
                        If InStr(Sword(chk8, j * 2), ml.ono) <> 0 Then
                            If InStr(Sword(chk8, j * 2), ml.oni) <> 0 Then
                                Sword(chk8, 14) = Sword(chk8, 14) + 0.5
                            Else
                                Sword(chk8, 14) = Sword(chk8, 14) + 1.0
                            End If
                        End If
                        If InStr(Sword(chk8, j * 2), ml.nkl) <> 0 Then
                            If InStr(Sword(chk8, j * 2), ml.oni) <> 0 Then
                                Sword(chk8, 14) = Sword(chk8, 14) + 0.5
                            Else
                                Sword(chk8, 14) = Sword(chk8, 14) + 1.0
                            End If
                        End If
                    End If
                Next

                If Sword(chk8, 14) > 5 Then
                    Sword(chk8, 14) = 5
                End If
            Next
        End If

        ' Yes leaves chkQP False, so type-4 rows take the Sword score. No sets it True, so they
        ' derive their value from their own field 14.
        If MessageBox.Show(ml.onp, ml.tra, _
                   MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                   MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            chkQP = False
        Else
            chkQP = True
        End If

        chk8 = 0
        ' CAD records 1-700 occupy 40 slots each from cad8(1000 + i*40). Slot 0 is the type code,
        ' slots 0-15 are copied and slot 20 is checked for type 4. Records with a listed type code
        ' are not copied, so their CadData row keeps whatever it held before this load.
        For i = 1 To 700

            '' リストから非読込データを探し選択された設定４（内角）以外の場合
            If cad8(1000 + i * 40) = 200 _
                Or cad8(1000 + i * 40) = 201 _
                Or cad8(1000 + i * 40) = 7 _
                Or cad8(1000 + i * 40) = 9 _
                Or cad8(1000 + i * 40) = 12 _
                Or cad8(1000 + i * 40) = 13 _
                Or cad8(1000 + i * 40) = 14 _
                Or cad8(1000 + i * 40) = 41 _
                Or cad8(1000 + i * 40) = 71 _
                Or cad8(1000 + i * 40) = 72 _
                Or cad8(1000 + i * 40) = 73 Then
            Else
                For j = 0 To 15
                    CadData(i, j) = cad8(1000 + i * 40 + j)
                Next

                ' For type 4, field 9 arrives as a 1-based Sword row number. Column 11 must be
                ' read through it before field 9 is overwritten, and it must be 1-40, otherwise
                ' the index raises an error and control goes to Err0.
                If CadData(i, 0) = 4 Then
                    ' A positive slot 20 clears the whole row instead of converting it.
                    If Val(cad8(1000 + i * 40 + 20)) > 0# Then
                        For j = 0 To 15
                            CadData(i, j) = 0
                        Next
                    Else
                        CadData(i, 11) = Sword(CadData(i, 9) - 1, 13)
                        CadData(i, 5) = 0
                        CadData(i, 6) = 2
                        CadData(i, 7) = 20
                        If chkQP = True Then
                            ' Field 14 divided by 1.96, truncated to two decimals. Example: 3.92 →
                            ' 392/1.96 = 200 → +0.01 → Fix gives 200 → 2.00. Another: 12 gives
                            ' 6.12, which the next check caps at 5.
                            CadData(i, 9) = Fix(((CadData(i, 14) * 100) / 1.96) + 0.01) / 100
                            If CadData(i, 9) > 5 Then
                                CadData(i, 9) = 5
                            End If
                        Else
                            ' Here field 9 still holds the original row number, so it reads that
                            ' wall type's capped score.
                            CadData(i, 9) = Sword(CadData(i, 9) - 1, 14)
                        End If
                        CadData(i, 10) = 30
                        CadData(i, 13) = 0
                        CadData(i, 14) = 0
                        CadData(i, 15) = 0

                        ' A resulting value of 0 clears the row, so rows with no score do not
                        ' survive the load.
                        If CadData(i, 9) = 0 Then
                            For j = 0 To 15
                                CadData(i, j) = 0
                            Next
                        End If
                    End If
                End If
            End If
        Next

        ' TSdata records 1-300 sit at i*40 with no base offset and fill CadData rows 701-1000,
        ' using the same skip list and type-4 rules as the cad8 records.
        For i = 1 To 300
            '' リストから非読込データを探し選択された設定４（内角）以外の場合
            If TSdata(i * 40) = 200 _
                Or TSdata(i * 40) = 201 _
                Or TSdata(i * 40) = 7 _
                Or TSdata(i * 40) = 9 _
                Or TSdata(i * 40) = 12 _
                Or TSdata(i * 40) = 13 _
                Or TSdata(i * 40) = 14 _
                Or TSdata(i * 40) = 41 _
                Or TSdata(i * 40) = 71 _
                Or TSdata(i * 40) = 72 _
                Or TSdata(i * 40) = 73 Then
            Else
                For j = 0 To 15
                    CadData(i + 700, j) = TSdata(i * 40 + j)
                Next

                If CadData(i + 700, 0) = 4 Then
                    If Val(TSdata(i * 40 + 20)) > 0# Then
                        For j = 0 To 15
                            CadData(i + 700, j) = 0
                        Next
                    Else
                        CadData(i + 700, 11) = Sword(CadData(i + 700, 9) - 1, 13)

                        CadData(i + 700, 5) = 0
                        CadData(i + 700, 6) = 2
                        CadData(i + 700, 7) = 20
                        If chkQP = True Then
                            CadData(i + 700, 9) = Fix(((CadData(i + 700, 14) * 100) / 1.96) + 0.01) / 100
                            If CadData(i + 700, 9) > 5 Then
                                CadData(i + 700, 9) = 5
                            End If
                        Else
                            CadData(i + 700, 9) = Sword(CadData(i + 700, 9) - 1, 14)
                        End If
                        CadData(i + 700, 10) = 30
                        CadData(i + 700, 13) = 0
                        CadData(i + 700, 14) = 0
                        CadData(i + 700, 15) = 0

                        If CadData(i + 700, 9) = 0 Then
                            For j = 0 To 15
                                CadData(i + 700, j) = 0
                            Next
                        End If
                    End If
                End If
            End If
        Next

        ' Axis data is loaded only when TSdata(35324) is 1; otherwise SinData, NanameSinData and
        ' the axis counts keep their current values.
        If Val(TSdata(35324)) = 1 Then
            ' SinData rows 1-100 take 19 slots each from 33000 + i*20, i.e. slots 33020-35018.
            For i = 1 To 100
                For j = 0 To 18
                    SinData(i, j) = TSdata(33000 + i * 20 + j)
                Next
            Next
            NanameSinCount = TSdata(35099)
            ' NanameSinData rows 1-20 take 10 slots each from 35100 + i*10; the count for them is
            ' at 35099.
            For i = 1 To 20
                For j = 0 To 9
                    NanameSinData(i, j) = TSdata(35100 + i * 10 + j)
                Next
            Next
            XJikumei = Val(TSdata(35320))
            YJikumei = Val(TSdata(35321))
            SinGenten = Val(TSdata(35322))

            ' The menu state is applied only when slot 35325 equals ml.mxc or ml.kjj. The default
            ' item is always unchecked, and the environment-settings item takes the opposite state
            ' of the arbitrary-name item.
            If TSdata(35325) = ml.mxc Or TSdata(35325) = ml.kjj Then
                任意軸名ToolStripMenuItem.Checked = TSdata(35325)
                If 任意軸名ToolStripMenuItem.Checked = True Then
                    環境設定内容ToolStripMenuItem.Checked = False
                    デフォルトToolStripMenuItem.Checked = False
                Else
                    環境設定内容ToolStripMenuItem.Checked = True
                    デフォルトToolStripMenuItem.Checked = False
                End If
            End If
            ' DFSinCount starts equal to SinCount after a load.
            SinCount = TSdata(35330)
            XSinCount = TSdata(35331)
            YSinCount = TSdata(35332)
            DFSinCount = SinCount
        End If


        ' Type-5/51 rows are renumbered in groups of three, ordered by their old field 9 value
        ' (1-50). Each match takes the current group number, and after the third match the group
        ' number rises and the inner loop exits, so at most three rows are taken per old value.
        ' Example: old values 1,1,1,2,2 become groups 1,1,1,2,2. Kaku3Count ends as the last group
        ' number assigned.
        chk8 = 0
        chk9 = 0
        For j = 1 To 50
            For i = 1 To LineCount
                If (CadData(i, 0) = 5 Or CadData(i, 0) = 51) And CadData(i, 9) = j Then
                    If chk9 = 0 And chk8 = 0 Then
                        chk8 = 1
                    End If
                    chk9 = chk9 + 1
                    CadData(i, 9) = chk8
                    Kaku3Count = chk8
                    If chk9 = 3 Then
                        chk8 = chk8 + 1
                        chk9 = 0
                        Exit For
                    End If

                End If
            Next
        Next

        ' The title is ml.nps followed by either mh.Komoku(0) or FileName, depending on
        ' FormNameChk.
        If FormNameChk = False Then
            Me.Text = ml.nps & mh.Komoku(0)
        Else
            Me.Text = ml.nps & FileName
        End If

        Text工事名称.Text = Komoku(0)
        Text設計郵便.Text = Komoku(1)
        Text設計住所１.Text = Komoku(2)
        Text設計事名１.Text = Komoku(3)
        Text設計氏名.Text = Komoku(4)
        Text設計電話.Text = Komoku(5)
        Text設計事登録.Text = Komoku(6)
        Text設計資格.Text = Komoku(7)
        Text工事場所.Text = Komoku(8)
        Text提出年月日.Text = Komoku(9)
        Text設計住所２.Text = Komoku(10)
        Text設計事名２.Text = Komoku(11)

        ' Kaidate 0, 1 or 2 selects one, two or three storeys; any other value leaves the radio
        ' buttons unchanged.
        If Kaidate = 0 Then Radio平家建.Checked = True
        If Kaidate = 1 Then Radio２階建.Checked = True
        If Kaidate = 2 Then Radio３階建.Checked = True

        ' These calculation settings are fixed on every load and replace any saved choice: method
        ' 12, weight option 4, no snow, 50, and an eccentricity limit of 0.3.
        KeisanHoho = 12
        建物重量選択3Chk = 2

        Radio計算方法12.Checked = True
        Radio建物重量4.Checked = True
        Radio積雪無.Checked = True

        WKaidate = Val(Kaidate)

        HuatuRyoku = 50
        KyoyoHensinRitu = 0.3
        If KyoyoHensinRitu = 0.3 Then
            Radio偏心３０.Checked = True
        Else
            Radio偏心１５.Checked = True
        End If

        TabControl1.Visible = True
        TabControl1.SelectedTab = TabControl1.TabPages(0)
        ToolStrip概要.Checked = True
        ToolStrip概要.Image = My.Resources.Resources.Settei2

        ToolStrip１階.Image = My.Resources.Resources.K1f1
        ToolStrip２階.Image = My.Resources.Resources.K2f1
        ToolStrip３階.Image = My.Resources.Resources.K3f1
        ToolStrip計算結果.Image = My.Resources.Resources.keisan01

        ToolStripＸ方向軸組.Image = My.Resources.Resources.Xjiku1
        ToolStripＹ方向軸組.Image = My.Resources.Resources.Yjiku1
        ToolStrip斜め軸組.Image = My.Resources.Resources.Njiku1

        ' Only the floor buttons up to the stored storey count are enabled. A value outside 0-2
        ' leaves their Enabled states as they were.
        Select Case WKaidate
            Case 0
                ToolStrip１階.Enabled = True
                ToolStrip２階.Enabled = False
                ToolStrip３階.Enabled = False
            Case 1
                ToolStrip１階.Enabled = True
                ToolStrip２階.Enabled = True
                ToolStrip３階.Enabled = False
            Case 2
                ToolStrip１階.Enabled = True
                ToolStrip２階.Enabled = True
                ToolStrip３階.Enabled = True
        End Select

        Panel設計概要.Visible = True
        Preaded = False

        Cursor.Current = System.Windows.Forms.Cursors.Default

        '再計算やり直し等対応 2011.11.18

        HozonCHK = False

        ' All six flags mirror HozonCHK, so a fresh load starts with every one of them False.
        stuvwxy = HozonCHK
        stuuwxy = HozonCHK
        stuvvxy = HozonCHK
        stuvxxy = HozonCHK
        sttvwxy = HozonCHK
        stuwwxy = HozonCHK

        GaiyoSetteiCHK = False
        JUNKabeSetteiCHK = False

        ' Warns when any type-4 row has an x span or a y span that is nonzero but at most 100. The
        ' first such row jumps to the message, and the message is shown only once.
        For i = 1 To LineCount
            If CadData(i, 0) = 4 Then
                If (Math.Abs(CadData(i, 1) - CadData(i, 3)) <> 0 And _
                    Math.Abs(CadData(i, 1) - CadData(i, 3)) <= 100) OrElse _
                    (Math.Abs(CadData(i, 2) - CadData(i, 4)) <> 0 And _
                    Math.Abs(CadData(i, 2) - CadData(i, 4)) <= 100) Then
                    GoTo YoteiWaru
                End If
            End If
        Next
        ' With no short span, the warning is skipped and control goes straight to the shared tail.
        GoTo YoteiIn

YoteiWaru:
        MessageBox.Show(ml.onq, ml.onr, _
                  MessageBoxButtons.OK, MessageBoxIcon.Information)

' Reached after a missing file, after the span check, or after its warning. The steps below
' therefore run on every path that does not raise an error.
YoteiIn:
        ' When 体験版Chk is False, the npr notice is shown and HozonCHK plus the six mirror flags are
        ' set True, reversing the False set during the load.
        If 体験版Chk = False Then

            MessageBox.Show(ml.npr, _
               ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, _
               MessageBoxDefaultButton.Button1)
            HozonCHK = True

            stuvwxy = True
            stuuwxy = True
            stuvvxy = True
            stuvxxy = True
            sttvwxy = True
            stuwwxy = True
        End If

        ' Any earlier calculation result is marked as not done, so a new calculation is needed
        ' after each load.
        TaisinTaihuKeisanChk = False

        MessageBox.Show(ml.ons, ml.ª, _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation, _
            MessageBoxDefaultButton.Button1)

        MessageBox.Show(ml.ont, ml.ª, _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation, _
            MessageBoxDefaultButton.Button1)

        ' Stops the normal path from falling into the error handler below.
        Exit Sub
Err0:
        ' Closes the file number kept in TSfreeFile, so a failed read does not leave the channel
        ' open.
        FileClose(TSfreeFile)
        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' The failure message is suppressed when SaisyoYomiChk is True.
        If SaisyoYomiChk = False Then
            MessageBox.Show(ml.onu, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Preaded = False
        onse = True
        ' FileNew resets the form after a failed load, so no partly unpacked data is left in use.
        Call FileNew()
        onse = False
        Panel設計概要.Visible = True

    End Sub

End Class
