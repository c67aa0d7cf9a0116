' Reads a saved project file into the form's shared state, converts it for the current layout, and
' then resets the form's controls to match. Two Object arrays, f and g, are read one after the
' other from a single binary file. Their fixed slot ranges are unpacked into a local 40-row table
' j, which holds per-row scores, and into mh.CadData, mh.SinData and the related mh fields. The j
' scores must be built before the CadData pass, because type-4 lines look up their row in j. Any
' runtime error after On Error jumps to kaisu1, which closes the file and resets the project
' through mh.FileNew.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub tgz()

        Dim cl As Integer
        Dim L, m As Integer
        Dim KD As Boolean
        Dim f(36000) As Object  '配列番号と型番変更の必要がある場合は、REDIMで順次変更
        Dim g(36000) As Object  '配列番号と型番変更の必要がある場合は、REDIMで順次変更
        Dim sitei(10) As Object
        Dim j(39, 15) As Object

        ' The first tab is selected before the file is opened, so it is already set on both the
        ' normal path and the error path.
        Tabcel_Load()

        iiu = 1

        ' From here on, any runtime error goes to kaisu1, which closes iqa and starts a new
        ' project. This includes a failed read, a bad cast, or a j index outside 0..39 taken from
        ' the file.
        On Error GoTo kaisu1

        ' The wait cursor is set back to the default on every exit below: each missing-file
        ' branch, the normal end and the error handler.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The file name comes from one of three sources. When mh.FileChk is 110 it is the first
        ' ListBox1 item, when it is 111 it is mh.RirekiName, and otherwise it is the file picked
        ' in OpenFileDialog1. The read itself is the same in all three branches.
        If mh.FileChk = 110 Then
            ' Items.Item(0) raises an error if the list is empty, and that error is sent to kaisu1
            ' rather than to the Dir check.
            Dim ZipFileName As String = ListBox1.Items.Item(0).ToString
            '-- File存在チェック --
            If Dir(ZipFileName) = "" Then
                ' A missing file ends the call before anything on the form or in mh has changed.
                ' The cursor is restored first because Exit Sub skips the reset near the end.
                System.Windows.Forms.Cursor.Current = Cursors.Default
                MessageBox.Show(ml.olt, ml.ª,
                         MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' The file number is kept in iqa so the error handler can close the same handle if a
            ' read fails partway through.
            iqa = FreeFile()

            FileOpen(iqa, (ZipFileName), OpenMode.Binary, OpenAccess.Read)
            ' g is read from where f ended, so these two FileGet calls must stay in this order and
            ' match the order in which the file was written.
            FileGet(iqa, f)
            FileGet(iqa, g)
            FileClose(iqa)

        ElseIf mh.FileChk = 111 Then

            Dim Zip4FileName As String = mh.RirekiName
            '-- File存在チェック --
            If Dir(Zip4FileName) = "" Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                MessageBox.Show(ml.olt, ml.ª,
                         MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            iqa = FreeFile()
            FileOpen(iqa, (Zip4FileName), OpenMode.Binary, OpenAccess.Read)
            FileGet(iqa, f)
            FileGet(iqa, g)
            FileClose(iqa)

        Else

            Dim FileName As String = OpenFileDialog1.FileName
            '-- File存在チェック --
            If Dir(FileName) = "" Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                MessageBox.Show(ml.olt, ml.ª,
                         MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            iqa = FreeFile()

            FileOpen(iqa, (OpenFileDialog1.FileName), OpenMode.Binary, OpenAccess.Read)
            FileGet(iqa, f)
            FileGet(iqa, g)
            FileClose(iqa)

        End If

        'コマンドボタン使用禁止
        GroupBox49.Visible = False
        ' These panels stay hidden while the data is unpacked. Panel設計概要 is shown again at the end
        ' and also in the error handler.
        Group壁率比面積.Visible = False
        Panel設計概要.Visible = False

        ' AutoCalcRunning stays True for the whole unpacking and is set back to False both at the
        ' normal end and in kaisu1.
        AutoCalcRunning = True

        For L = 0 To 11
            ' Slots f(20) to f(31) fill mh.Komoku(0) to mh.Komoku(11), which are later copied into
            ' the twelve text boxes.
            mh.Komoku(L) = f(L + 20)    '１９までが設定値
        Next L
        mh.Kaidate = f(101)     '１００番台に構造設定

        mh.LineCount = f(200)

        mh.Kaku4Count = f(201)
        ' The stored grid value is divided by 4 before use. For example, a stored 3640 gives an
        ' mh.GRID of 910.
        mh.GRID = f(202) / 4
        Text単位グリッド.Text = CStr(mh.GRID)

        ' Rows 0-9 of j come from f in 11-slot records starting at f(300), so record L occupies
        ' f(300+11L) to f(310+11L).
        For L = 0 To 9
            ' Text columns 0-2 are copied only when they differ from ml.kfb. Otherwise they keep
            ' their initial value, which is Nothing because j is a new local array.
            If f(300 + L * 11) <> ml.kfb Then
                j(L, 0) = f(300 + L * 11)
            End If

            If f(301 + L * 11) <> ml.kfb Then
                j(L, 1) = f(301 + L * 11)
            End If

            If f(302 + L * 11) <> ml.kfb Then
                j(L, 2) = f(302 + L * 11)
            End If

            ' Record slots 3-6 go to the same columns, but slots 7-10 are shifted to columns 8-11.
            ' Column 7 is filled separately from the block after the records.
            j(L, 3) = Val(f(303 + L * 11))
            j(L, 4) = Val(f(304 + L * 11))
            j(L, 5) = Val(f(305 + L * 11))
            j(L, 6) = Val(f(306 + L * 11))
            j(L, 8) = Val(f(307 + L * 11))
            j(L, 9) = Val(f(308 + L * 11))
            j(L, 10) = Val(f(309 + L * 11))
            j(L, 11) = Val(f(310 + L * 11))
            ' The value for column 7 of row L is taken from f(410+L), outside the 11-slot record.
            j(L, 7) = Val(f(410 + L))
            ' Column 11 is recomputed only when column 7 lies strictly between 0 and 1. The base
            ' subtracted from column 9 depends on which ml string column 1 contains. For example,
            ' with columns 7-10 at 0.5, 100, 900 and 50 in the ml.onv case, the result is
            ' 100+260+(900-260)×0.5+50 = 730.
            If Val(j(L, 7)) > 0 And Val(j(L, 7)) < 1 Then
                If InStr(j(L, 1), ml.onv) > 0 Then
                    j(L, 11) = Val(j(L, 8)) + 260 + (Val(j(L, 9)) - 260) * Val(j(L, 7)) + Val(j(L, 10))
                ElseIf InStr(j(L, 1), ml.onw) > 0 Then
                    j(L, 11) = Val(j(L, 8)) + 400 + (Val(j(L, 9)) - 400) * Val(j(L, 7)) + Val(j(L, 10))
                ElseIf InStr(j(L, 1), ml.onx) > 0 Then
                    j(L, 11) = Val(j(L, 8)) + 640 + (Val(j(L, 9)) - 640) * Val(j(L, 7)) + Val(j(L, 10))
                ElseIf InStr(j(L, 1), ml.ony) > 0 Then
                    j(L, 11) = Val(j(L, 8)) + 700 + (Val(j(L, 9)) - 700) * Val(j(L, 7)) + Val(j(L, 10))
                Else
                    j(L, 11) = Val(j(L, 8)) + Val(j(L, 9)) * Val(j(L, 7)) + Val(j(L, 10))
                End If
                ' Fix drops the fraction toward zero, so 730.8 becomes 730 and column 11 stays a
                ' whole number.
                j(L, 11) = Fix(j(L, 11))
            End If
        Next L

        ' Rows 10-19 use the same record layout, taken from g starting at g(13700), with column 7
        ' taken from g(13810+L).
        For L = 0 To 9
            If g(13700 + L * 11) <> ml.kfb Then
                j(L + 10, 0) = g(13700 + L * 11)
            End If

            If g(13701 + L * 11) <> ml.kfb Then
                j(L + 10, 1) = g(13701 + L * 11)
            End If

            If g(13702 + L * 11) <> ml.kfb Then
                j(L + 10, 2) = g(13702 + L * 11)
            End If
            j(L + 10, 3) = Val(g(13703 + L * 11))
            j(L + 10, 4) = Val(g(13704 + L * 11))
            j(L + 10, 5) = Val(g(13705 + L * 11))
            j(L + 10, 6) = Val(g(13706 + L * 11))
            j(L + 10, 8) = Val(g(13707 + L * 11))
            j(L + 10, 9) = Val(g(13708 + L * 11))
            j(L + 10, 10) = Val(g(13709 + L * 11))
            j(L + 10, 11) = Val(g(13710 + L * 11))
            j(L + 10, 7) = Val(g(13810 + L))
            If Val(j(L + 10, 7)) > 0 And Val(j(L + 10, 7)) < 1 Then
                If InStr(j(L + 10, 1), ml.onv) > 0 Then
                    j(L + 10, 11) = Val(j(L + 10, 8)) + 260 + (Val(j(L + 10, 9)) - 260) * Val(j(L + 10, 7)) + Val(j(L + 10, 10))
                ElseIf InStr(j(L + 10, 1), ml.onw) > 0 Then
                    j(L + 10, 11) = Val(j(L + 10, 8)) + 400 + (Val(j(L + 10, 9)) - 400) * Val(j(L + 10, 7)) + Val(j(L + 10, 10))
                ElseIf InStr(j(L + 10, 1), ml.onx) > 0 Then
                    j(L + 10, 11) = Val(j(L + 10, 8)) + 640 + (Val(j(L + 10, 9)) - 640) * Val(j(L + 10, 7)) + Val(j(L + 10, 10))
                ElseIf InStr(j(L + 10, 1), ml.ony) > 0 Then
                    j(L + 10, 11) = Val(j(L + 10, 8)) + 700 + (Val(j(L + 10, 9)) - 700) * Val(j(L + 10, 7)) + Val(j(L + 10, 10))
                Else
                    j(L + 10, 11) = Val(j(L + 10, 8)) + Val(j(L + 10, 9)) * Val(j(L + 10, 7)) + Val(j(L + 10, 10))
                End If
                j(L + 10, 11) = Fix(j(L + 10, 11))
            End If
        Next L

        ' Rows 20-29 use the same layout from g(13900), with column 7 taken from g(14010+L).
        For L = 0 To 9
            If g(13900 + L * 11) <> ml.kfb Then
                j(L + 20, 0) = g(13900 + L * 11)
            End If

            If g(13901 + L * 11) <> ml.kfb Then
                j(L + 20, 1) = g(13901 + L * 11)
            End If

            If g(13902 + L * 11) <> ml.kfb Then
                j(L + 20, 2) = g(13902 + L * 11)
            End If
            j(L + 20, 3) = Val(g(13903 + L * 11))
            j(L + 20, 4) = Val(g(13904 + L * 11))
            j(L + 20, 5) = Val(g(13905 + L * 11))
            j(L + 20, 6) = Val(g(13906 + L * 11))
            j(L + 20, 8) = Val(g(13907 + L * 11))
            j(L + 20, 9) = Val(g(13908 + L * 11))
            j(L + 20, 10) = Val(g(13909 + L * 11))
            j(L + 20, 11) = Val(g(13910 + L * 11))
            j(L + 20, 7) = Val(g(14010 + L))
            If Val(j(L + 20, 7)) > 0 And Val(j(L + 20, 7)) < 1 Then
                If InStr(j(L + 20, 1), ml.onv) > 0 Then
                    j(L + 20, 11) = Val(j(L + 20, 8)) + 260 + (Val(j(L + 20, 9)) - 260) * Val(j(L + 20, 7)) + Val(j(L + 20, 10))
                ElseIf InStr(j(L + 20, 1), ml.onw) > 0 Then
                    j(L + 20, 11) = Val(j(L + 20, 8)) + 400 + (Val(j(L + 20, 9)) - 400) * Val(j(L + 20, 7)) + Val(j(L + 20, 10))
                ElseIf InStr(j(L + 20, 1), ml.onx) > 0 Then
                    j(L + 20, 11) = Val(j(L + 20, 8)) + 640 + (Val(j(L + 20, 9)) - 640) * Val(j(L + 20, 7)) + Val(j(L + 20, 10))
                ElseIf InStr(j(L + 20, 1), ml.ony) > 0 Then
                    j(L + 20, 11) = Val(j(L + 20, 8)) + 700 + (Val(j(L + 20, 9)) - 700) * Val(j(L + 20, 7)) + Val(j(L + 20, 10))
                Else
                    j(L + 20, 11) = Val(j(L + 20, 8)) + Val(j(L + 20, 9)) * Val(j(L + 20, 7)) + Val(j(L + 20, 10))
                End If
                j(L + 20, 11) = Fix(j(L + 20, 11))
            End If
        Next L

        ' Rows 30-39 use the same layout from g(14100), with column 7 taken from g(14210+L).
        For L = 0 To 9
            If g(14100 + L * 11) <> ml.kfb Then
                j(L + 30, 0) = g(14100 + L * 11)
            End If

            If g(14101 + L * 11) <> ml.kfb Then
                j(L + 30, 1) = g(14101 + L * 11)
            End If

            If g(14102 + L * 11) <> ml.kfb Then
                j(L + 30, 2) = g(14102 + L * 11)
            End If
            j(L + 30, 3) = Val(g(14103 + L * 11))
            j(L + 30, 4) = Val(g(14104 + L * 11))
            j(L + 30, 5) = Val(g(14105 + L * 11))
            j(L + 30, 6) = Val(g(14106 + L * 11))
            j(L + 30, 8) = Val(g(14107 + L * 11))
            j(L + 30, 9) = Val(g(14108 + L * 11))
            j(L + 30, 10) = Val(g(14109 + L * 11))
            j(L + 30, 11) = Val(g(14110 + L * 11))
            j(L + 30, 7) = Val(g(14210 + L))
            If Val(j(L + 30, 7)) > 0 And Val(j(L + 30, 7)) < 1 Then
                If InStr(j(L + 30, 1), ml.onv) > 0 Then
                    j(L + 30, 11) = Val(j(L + 30, 8)) + 260 + (Val(j(L + 30, 9)) - 260) * Val(j(L + 30, 7)) + Val(j(L + 30, 10))
                ElseIf InStr(j(L + 30, 1), ml.onw) > 0 Then
                    j(L + 30, 11) = Val(j(L + 30, 8)) + 400 + (Val(j(L + 30, 9)) - 400) * Val(j(L + 30, 7)) + Val(j(L + 30, 10))
                ElseIf InStr(j(L + 30, 1), ml.onx) > 0 Then
                    j(L + 30, 11) = Val(j(L + 30, 8)) + 640 + (Val(j(L + 30, 9)) - 640) * Val(j(L + 30, 7)) + Val(j(L + 30, 10))
                ElseIf InStr(j(L + 30, 1), ml.ony) > 0 Then
                    j(L + 30, 11) = Val(j(L + 30, 8)) + 700 + (Val(j(L + 30, 9)) - 700) * Val(j(L + 30, 7)) + Val(j(L + 30, 10))
                Else
                    j(L + 30, 11) = Val(j(L + 30, 8)) + Val(j(L + 30, 9)) * Val(j(L + 30, 7)) + Val(j(L + 30, 10))
                End If
                j(L + 30, 11) = Fix(j(L + 30, 11))
            End If
        Next L


        ' f(110) selects one of two scoring passes over all 40 rows. They differ only in the
        ' ml.one branch, which exists only when f(110) is 1, and in the sixth TSdataChk2 test,
        ' which is ml.oof here and ml.ono in the other pass.
        If Val(f(110)) = 1 Then
            For L = 0 To 39
                j(L, 14) = 0
                ' Column 12 of every row, including rows 10-39, is taken from f(440+L), not from
                ' g.
                j(L, 12) = f(440 + L)

                ' Only the first matching ml string in this If chain applies. Column 13 receives a
                ' code of 1, 3, 4, 6, 7 or 9 only in the first three branches, is set to 0 in the
                ' final Else, and is left unchanged by the ml.ond, ml.kgs and ml.one branches.
                If InStr(j(L, 1), ml.kgt) <> 0 Then
                    If InStr(j(L, 1), ml.onc) <> 0 Then
                        j(L, 13) = 3
                        j(L, 14) = j(L, 14) + 3
                    Else
                        j(L, 13) = 1
                        j(L, 14) = j(L, 14) + 1.5
                    End If
                ElseIf InStr(j(L, 1), ml.kgu) <> 0 Then

                    If InStr(j(L, 1), ml.onc) <> 0 Then
                        j(L, 13) = 6
                        j(L, 14) = j(L, 14) + 4
                    Else
                        j(L, 13) = 4
                        j(L, 14) = j(L, 14) + 2
                    End If
                ElseIf InStr(j(L, 1), ml.kgv) <> 0 Then
                    If InStr(j(L, 1), ml.onc) <> 0 Then
                        j(L, 13) = 9
                        j(L, 14) = j(L, 14) + 5
                    Else
                        j(L, 13) = 7
                        j(L, 14) = j(L, 14) + 3
                    End If
                ElseIf InStr(j(L, 1), ml.ond) <> 0 Then
                    If InStr(j(L, 1), ml.onc) <> 0 Then
                        j(L, 14) = j(L, 14) + 2
                    Else
                        j(L, 14) = j(L, 14) + 1
                    End If
                ElseIf InStr(j(L, 1), ml.kgs) <> 0 Then
                    If InStr(j(L, 1), ml.onc) <> 0 Then
                        j(L, 14) = j(L, 14) + 2
                    Else
                        j(L, 14) = j(L, 14) + 1
                    End If
                ElseIf InStr(j(L, 1), ml.one) <> 0 Then
                    j(L, 14) = j(L, 14) + 1
                Else
                    j(L, 13) = 0
                End If

                ' This bonus is added on top of the chain above, so a row can collect both
                ' amounts.
                If InStr(j(L, 1), ml.mwa) <> 0 Then
                    If InStr(j(L, 1), ml.onz) <> 0 Or InStr(j(L, 1), ml.ooa) <> 0 Then
                        j(L, 14) = j(L, 14) + 1.5
                    Else
                        j(L, 14) = j(L, 14) + 0.5
                    End If

                End If

                ' With m at 0 and then 1, the same tests run on text column 0 and then on text
                ' column 2. Matches in both columns add up.
                For m = 0 To 1
                    If InStr(j(L, m * 2), ml.oob) <> 0 Then
                        j(L, 14) = j(L, 14) + 0.5
                    ElseIf InStr(j(L, m * 2), ml.njo) <> 0 Then
                        If InStr(j(L, m * 2), ml.oni) <> 0 Then
                            j(L, 14) = j(L, 14) + 0.5
                        Else
                            j(L, 14) = j(L, 14) + 2.5
                        End If
                    End If
                    ' The ml.ooc test counts only when mh.TSdataChk1 is 1, and the tests in the
                    ' next block count only when mh.TSdataChk2 is 1.
                    If mh.TSdataChk1 = 1 Then
                        If InStr(j(L, m * 2), ml.ooc) <> 0 Then

                            If InStr(j(L, m * 2), ml.oni) <> 0 Then
                                j(L, 14) = j(L, 14) + 0.5
                            Else
                                j(L, 14) = j(L, 14) + 1
                            End If
                        End If
                    End If

                    If mh.TSdataChk2 = 1 Then
                        If InStr(j(L, m * 2), ml.onk) <> 0 Then
                            If InStr(j(L, m * 2), ml.oni) <> 0 Then
                                j(L, 14) = j(L, 14) + 0.5
                            Else
                                j(L, 14) = j(L, 14) + 2.5
                            End If
                        End If

                        If InStr(j(L, m * 2), ml.ood) <> 0 Or InStr(j(L, m * 2), ml.onn) <> 0 Then
                            If InStr(j(L, m * 2), ml.oni) <> 0 Then
                                j(L, 14) = j(L, 14) + 0.5
                            Else
                                j(L, 14) = j(L, 14) + 2
                            End If
                        End If


                        If InStr(j(L, m * 2), ml.ooe) <> 0 Then
                            If InStr(j(L, m * 2), ml.oni) <> 0 Then
                                j(L, 14) = j(L, 14) + 0.5
                            Else
                                j(L, 14) = j(L, 14) + 2
                            End If
                        End If


                        If InStr(j(L, m * 2), ml.onm) <> 0 Then
                            If InStr(j(L, m * 2), ml.oni) <> 0 Then
                                j(L, 14) = j(L, 14) + 0.5
                            Else
                                j(L, 14) = j(L, 14) + 1.5
                            End If
                        End If

                        If InStr(j(L, m * 2), ml.oof) <> 0 Then
                            If InStr(j(L, m * 2), ml.oni) <> 0 Then
                                j(L, 14) = j(L, 14) + 0.5
                            Else
                                j(L, 14) = j(L, 14) + 1
                            End If
                        End If
                        If InStr(j(L, m * 2), ml.oog) <> 0 Then
                            If InStr(j(L, m * 2), ml.oni) <> 0 Then
                                j(L, 14) = j(L, 14) + 0.5
                            Else
                                j(L, 14) = j(L, 14) + 1
                            End If
                        End If
                    End If
                Next m

                ' The total is capped at 5. For example, the ml.kgv and ml.onc case gives 5, and
                ' the ml.mwa bonus of 0.5 brings it to 5.5, which is stored as 5.
                If j(L, 14) > 5 Then
                    j(L, 14) = 5
                End If

            Next L
        Else
            ' This pass applies the same tables, but without the ml.one branch and with ml.ono in
            ' place of ml.oof. The cap at 5 is the same.
            For L = 0 To 39
                j(L, 14) = 0
                j(L, 12) = f(440 + L)

                If InStr(j(L, 1), ml.kgt) <> 0 Then
                    If InStr(j(L, 1), ml.onc) <> 0 Then
                        j(L, 13) = 3
                        j(L, 14) = j(L, 14) + 3
                    Else
                        j(L, 13) = 1
                        j(L, 14) = j(L, 14) + 1.5
                    End If
                ElseIf InStr(j(L, 1), ml.kgu) <> 0 Then

                    If InStr(j(L, 1), ml.onc) <> 0 Then
                        j(L, 13) = 6
                        j(L, 14) = j(L, 14) + 4
                    Else
                        j(L, 13) = 4
                        j(L, 14) = j(L, 14) + 2
                    End If
                ElseIf InStr(j(L, 1), ml.kgv) <> 0 Then
                    If InStr(j(L, 1), ml.onc) <> 0 Then
                        j(L, 13) = 9
                        j(L, 14) = j(L, 14) + 5
                    Else
                        j(L, 13) = 7
                        j(L, 14) = j(L, 14) + 3
                    End If
                ElseIf InStr(j(L, 1), ml.ond) <> 0 Then
                    If InStr(j(L, 1), ml.onc) <> 0 Then
                        j(L, 14) = j(L, 14) + 2
                    Else
                        j(L, 14) = j(L, 14) + 1
                    End If
                ElseIf InStr(j(L, 1), ml.kgs) <> 0 Then
                    If InStr(j(L, 1), ml.onc) <> 0 Then
                        j(L, 14) = j(L, 14) + 2
                    Else
                        j(L, 14) = j(L, 14) + 1
                    End If
                Else
                    j(L, 13) = 0
                End If

                If InStr(j(L, 1), ml.mwa) <> 0 Then
                    If InStr(j(L, 1), ml.onz) <> 0 Or InStr(j(L, 1), ml.ooa) <> 0 Then
                        j(L, 14) = j(L, 14) + 1.5
                    Else
                        j(L, 14) = j(L, 14) + 0.5
                    End If

                End If

                For m = 0 To 1
                    If InStr(j(L, m * 2), ml.oob) <> 0 Then
                        j(L, 14) = j(L, 14) + 0.5
                    ElseIf InStr(j(L, m * 2), ml.njo) <> 0 Then
                        If InStr(j(L, m * 2), ml.oni) <> 0 Then
                            j(L, 14) = j(L, 14) + 0.5
                        Else
                            j(L, 14) = j(L, 14) + 2.5
                        End If
                    End If
                    If mh.TSdataChk1 = 1 Then
                        If InStr(j(L, m * 2), ml.ooc) <> 0 Then

                            If InStr(j(L, m * 2), ml.oni) <> 0 Then
                                j(L, 14) = j(L, 14) + 0.5
                            Else
                                j(L, 14) = j(L, 14) + 1
                            End If
                        End If
                    End If

                    If mh.TSdataChk2 = 1 Then
                        If InStr(j(L, m * 2), ml.ood) <> 0 Or InStr(j(L, m * 2), ml.onn) <> 0 Then
                            If InStr(j(L, m * 2), ml.oni) <> 0 Then
                                j(L, 14) = j(L, 14) + 0.5
                            Else
                                j(L, 14) = j(L, 14) + 2
                            End If
                        End If


                        If InStr(j(L, m * 2), ml.onk) <> 0 Then
                            If InStr(j(L, m * 2), ml.oni) <> 0 Then
                                j(L, 14) = j(L, 14) + 0.5
                            Else
                                j(L, 14) = j(L, 14) + 2.5
                            End If
                        End If

                        If InStr(j(L, m * 2), ml.ooe) <> 0 Then
                            If InStr(j(L, m * 2), ml.oni) <> 0 Then
                                j(L, 14) = j(L, 14) + 0.5
                            Else
                                j(L, 14) = j(L, 14) + 2
                            End If
                        End If

                        If InStr(j(L, m * 2), ml.onm) <> 0 Then
                            If InStr(j(L, m * 2), ml.oni) <> 0 Then
                                j(L, 14) = j(L, 14) + 0.5
                            Else
                                j(L, 14) = j(L, 14) + 1.5
                            End If
                        End If


                        If InStr(j(L, m * 2), ml.ono) <> 0 Then
                            If InStr(j(L, m * 2), ml.oni) <> 0 Then
                                j(L, 14) = j(L, 14) + 0.5
                            Else
                                j(L, 14) = j(L, 14) + 1
                            End If
                        End If
                        If InStr(j(L, m * 2), ml.oog) <> 0 Then
                            If InStr(j(L, m * 2), ml.oni) <> 0 Then
                                j(L, 14) = j(L, 14) + 0.5
                            Else
                                j(L, 14) = j(L, 14) + 1
                            End If
                        End If
                    End If
                Next m

                If j(L, 14) > 5 Then
                    j(L, 14) = 5
                End If

            Next L

        End If


        ' Answering Yes sets KD to False, so type-4 lines take their value from the j scores.
        ' Answering No derives the value from each line's own slot 14.
        If MessageBox.Show(ml.onp, ml.tra,
            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            KD = False
        Else
            KD = True
        End If

        cl = 0

        ' Records 1-700 come from f as 40-slot blocks starting at f(1040). Records with any listed
        ' code in slot 0 are skipped, and their mh.CadData row is not written here.
        For L = 1 To 700
            If f(1000 + L * 40) = 200 Or f(1000 + L * 40) = 201 Or f(1000 + L * 40) = 7 Or f(1000 + L * 40) = 9 Or
                f(1000 + L * 40) = 12 Or f(1000 + L * 40) = 13 Or f(1000 + L * 40) = 14 Or f(1000 + L * 40) = 41 Or
                f(1000 + L * 40) = 71 Or f(1000 + L * 40) = 72 Or f(1000 + L * 40) = 73 Then
            Else
                ' Only the first 16 slots of each record are copied. Slot 20 is read directly from
                ' f just below.
                For m = 0 To 15
                    mh.CadData(L, m) = f(1000 + L * 40 + m)
                Next m
                ' A type-4 record with a positive slot 20 is cleared entirely. Any other type-4
                ' record is rebuilt with fixed values in slots 5, 6, 7 and 10.
                If mh.CadData(L, 0) = 4 Then
                    If Val(f(1000 + L * 40 + 20)) > 0 Then
                        For m = 0 To 15
                            mh.CadData(L, m) = 0
                        Next m
                    Else
                        ' Slot 9 is used as a 1-based j row, so it must be 1 to 40. A value of 0
                        ' or 41 raises an error and control goes to kaisu1.
                        mh.CadData(L, 11) = j(mh.CadData(L, 9) - 1, 13)
                        mh.CadData(L, 5) = 0
                        mh.CadData(L, 6) = 2
                        mh.CadData(L, 7) = 20
                        If KD = True Then
                            ' Slot 14 is divided by 1.96 and cut to two decimals, with a cap of 5.
                            ' For example, 3.92 gives 2.00. As another example, 11 gives 1100/1.96
                            ' + 0.01 = 561.23, cut to 561, which is 5.61 and is capped to 5.
                            mh.CadData(L, 9) = Fix(mh.CadData(L, 14) * 100 / 1.96 + 0.01) / 100
                            If mh.CadData(L, 9) > 5 Then
                                mh.CadData(L, 9) = 5
                            End If
                        Else
                            ' The j row is looked up with slot 9 before slot 9 is overwritten by
                            ' the result.
                            mh.CadData(L, 9) = j(mh.CadData(L, 9) - 1, 14)
                        End If

                        ' Slot 14 is cleared only after the line above has used it.
                        mh.CadData(L, 10) = 30
                        mh.CadData(L, 13) = 0
                        mh.CadData(L, 14) = 0
                        mh.CadData(L, 15) = 0
                        ' A line whose resulting value is 0 is removed by clearing all 16 slots.
                        If mh.CadData(L, 9) = 0 Then
                            For m = 0 To 15
                                mh.CadData(L, m) = 0
                            Next m
                        End If
                    End If
                End If

            End If
        Next L
        ' Records 1-300 of g start at g(40) and are stored as CadData rows 701-1000, with the same
        ' skip list and the same type-4 rules.
        For L = 1 To 300
            If g(L * 40) = 200 Or g(L * 40) = 201 Or g(L * 40) = 7 Or g(L * 40) = 9 Or
                g(L * 40) = 12 Or g(L * 40) = 13 Or g(L * 40) = 14 Or g(L * 40) = 41 Or
                g(L * 40) = 71 Or g(L * 40) = 72 Or g(L * 40) = 73 Then
            Else
                For m = 0 To 15
                    mh.CadData(L + 700, m) = g(L * 40 + m)
                Next m

                If mh.CadData(L + 700, 0) = 4 Then
                    If Val(g(L * 40 + 20)) > 0 Then
                        For m = 0 To 15
                            mh.CadData(L + 700, m) = 0
                        Next m
                    Else
                        mh.CadData(L + 700, 11) = j(mh.CadData(L + 700, 9) - 1, 13)
                        mh.CadData(L + 700, 5) = 0

                        mh.CadData(L + 700, 6) = 2
                        mh.CadData(L + 700, 7) = 20
                        If KD = True Then
                            mh.CadData(L + 700, 9) = Fix(mh.CadData(L + 700, 14) * 100 / 1.96 + 0.01) / 100
                            If mh.CadData(L + 700, 9) > 5 Then
                                mh.CadData(L + 700, 9) = 5
                            End If
                        Else
                            mh.CadData(L + 700, 9) = j(mh.CadData(L + 700, 9) - 1, 14)
                        End If
                        mh.CadData(L + 700, 10) = 30
                        mh.CadData(L + 700, 13) = 0
                        mh.CadData(L + 700, 14) = 0
                        mh.CadData(L + 700, 15) = 0
                        If mh.CadData(L + 700, 9) = 0 Then
                            For m = 0 To 15
                                mh.CadData(L + 700, m) = 0
                            Next m
                        End If
                    End If
                End If
            End If

        Next L

        ' The SinData block and the related fields are loaded only when g(35324) is 1. Otherwise
        ' the current values in mh stay as they are.
        If Val(g(35324)) = 1 Then
            For L = 1 To 100
                For m = 0 To 18
                    ' mh.SinData takes 100 rows of 19 values each, from 20-slot blocks starting at
                    ' g(33020).
                    mh.SinData(L, m) = g(33000 + L * 20 + m)
                Next m
            Next L


            mh.NanameSinCount = g(35099)
            For L = 1 To 20
                For m = 0 To 9
                    ' mh.NanameSinData takes 20 rows of 10 values each, from g(35110) to g(35309).
                    mh.NanameSinData(L, m) = g(35100 + L * 10 + m)
                Next m
            Next L
            mh.XJikumei = Val(g(35320))
            mh.YJikumei = Val(g(35321))
            mh.SinGenten = Val(g(35322))

            ' The menu checks are changed only when g(35325) matches ml.mxc or ml.kjj. When that
            ' item is unchecked, 環境設定内容 becomes the checked item.
            If g(35325) = ml.mxc Or g(35325) = ml.kjj Then
                任意軸名ToolStripMenuItem.Checked = g(35325)
                If 任意軸名ToolStripMenuItem.Checked = True Then
                    環境設定内容ToolStripMenuItem.Checked = False
                    デフォルトToolStripMenuItem.Checked = False
                Else
                    環境設定内容ToolStripMenuItem.Checked = True
                    デフォルトToolStripMenuItem.Checked = False
                End If
            End If

            mh.SinCount = g(35330)    '斜線数
            mh.XSinCount = g(35331)   'X方向SIN筋の数
            mh.YSinCount = g(35332)   'Y方向SIN筋の数
            ' mh.DFSinCount starts out equal to the loaded count.
            mh.DFSinCount = mh.SinCount
        End If


        ' Lines of type 5 or 51 are renumbered in slot 9 into groups of three, numbered 1, 2, 3
        ' and so on, in order of their stored slot-9 value m from 1 to 50.
        cl = 0
        Dim kk As Integer = 0

        For m = 1 To 50
            With Me
                For L = 1 To mh.LineCount
                    If (mh.CadData(L, 0) = 5 Or mh.CadData(L, 0) = 51) And
                mh.CadData(L, 9) = m Then
                        ' cl becomes 1 at the first match. kk is not reset between m values, so a
                        ' group can hold lines from two different m values.
                        If kk = 0 And cl = 0 Then
                            cl = 1
                        End If
                        kk = kk + 1
                        mh.CadData(L, 9) = cl
                        mh.Kaku3Count = cl
                        ' When a group of three is complete, the inner loop stops. Any further
                        ' lines with the same m are not renumbered in this pass, and mh.Kaku3Count
                        ' ends up as the last group number assigned.
                        If kk = 3 Then
                            cl = cl + 1
                            kk = 0
                            Exit For
                        End If
                    End If

                Next L
            End With
        Next m
        ' mh.FormNameChk decides whether the window title shows the project name from mh.Komoku(0)
        ' or mh.FileName.
        If mh.FormNameChk = False Then
            Me.Text = ml.nps & mh.Komoku(0)
        Else
            Me.Text = ml.nps & mh.FileName
        End If

        Text工事名称.Text = mh.Komoku(0)
        Text設計郵便.Text = mh.Komoku(1)
        Text設計住所１.Text = mh.Komoku(2)
        Text設計事名１.Text = mh.Komoku(3)
        Text設計氏名.Text = mh.Komoku(4)
        Text設計電話.Text = mh.Komoku(5)
        Text設計事登録.Text = mh.Komoku(6)
        Text設計資格.Text = mh.Komoku(7)
        Text工事場所.Text = mh.Komoku(8)
        Text提出年月日.Text = mh.Komoku(9)
        Text設計住所２.Text = mh.Komoku(10)
        Text設計事名２.Text = mh.Komoku(11)

        ' mh.Kaidate values of 0, 1 and 2 select one radio button each. Any other value leaves all
        ' three unchanged.
        If mh.Kaidate = 0 Then
            Radio平家建.Checked = True
        End If
        If mh.Kaidate = 1 Then
            Radio２階建.Checked = True
        End If
        If mh.Kaidate = 2 Then
            Radio３階建.Checked = True
        End If

        ' These calculation settings are set to fixed values on every load, whatever the file
        ' contains.
        mh.KeisanHoho = 12
        mh.建物重量選択3Chk = 2

        Radio計算方法12.Checked = True
        Radio建物重量4.Checked = True
        Radio積雪無.Checked = True
        mh.WKaidate = Val(mh.Kaidate)
        mh.HuatuRyoku = 50
        mh.KyoyoHensinRitu = 0.3

        ' mh.KyoyoHensinRitu has just been set to 0.3, so Radio偏心３０ is the one selected here.
        If mh.KyoyoHensinRitu = 0.3 Then
            Radio偏心３０.Checked = True
        Else
            Radio偏心１５.Checked = True
        End If

        TabControl1.Visible = True
        ' The first tab and the 概要 toolbar button are made current, and each toolbar button gets
        ' its default image.
        TabControl1.SelectedTab = TabControl1.TabPages.Item(0)
        ToolStrip概要.Checked = True
        ToolStrip概要.Image = My.Resources.Settei2
        ToolStrip１階.Image = My.Resources.K1f1
        ToolStrip２階.Image = My.Resources.K2f1
        ToolStrip３階.Image = My.Resources.K3f1
        ToolStrip計算結果.Image = My.Resources.keisan01
        ToolStripＸ方向軸組.Image = My.Resources.Xjiku1
        ToolStripＹ方向軸組.Image = My.Resources.Yjiku1
        ToolStrip斜め軸組.Image = My.Resources.Njiku1

        ' The floor buttons are enabled by floor count: only 1階 for 0, 1階 and 2階 for 1, and all
        ' three for 2.
        Select Case mh.WKaidate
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

        AutoCalcRunning = False

        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' The six flags below all copy mh.HozonCHK, which is False at this point.
        mh.HozonCHK = False

        mh.stuvwxy = mh.HozonCHK
        mh.stuuwxy = mh.HozonCHK
        mh.stuvvxy = mh.HozonCHK
        mh.stuvxxy = mh.HozonCHK
        mh.sttvwxy = mh.HozonCHK
        mh.stuwwxy = mh.HozonCHK
        mh.GaiyoSetteiCHK = False
        mh.JUNKabeSetteiCHK = False

        ' Type-4 lines among the first mh.LineCount rows are checked. When either the x difference
        ' (slots 1 and 3) or the y difference (slots 2 and 4) is between 1 and 100, a message is
        ' shown and the call ends. For example, x values of 0 and 50 trigger this.
        For L = 1 To mh.LineCount
            If mh.CadData(L, 0) = 4 Then  ''''新設機能で編集中を追加
                If (Math.Abs(mh.CadData(L, 1) - mh.CadData(L, 3)) <> 0 And
            Math.Abs(mh.CadData(L, 1) - mh.CadData(L, 3)) <= 100) OrElse
            (Math.Abs(mh.CadData(L, 2) - mh.CadData(L, 4)) <> 0 And
            Math.Abs(mh.CadData(L, 2) - mh.CadData(L, 4)) <= 100) Then

                    MessageBox.Show(ml.onq, ml.onr, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Leaving here skips the flag update and the two closing warnings, but the
                    ' form has already been fully set up.
                    Exit Sub
                End If
            End If
        Next L

        ' When mh.体験版Chk is False, the message is shown and then all seven flags are set to True.
        If mh.体験版Chk = False Then
            MessageBox.Show(ml.npr, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            mh.HozonCHK = True
            mh.stuvwxy = True
            mh.stuuwxy = True
            mh.stuvvxy = True
            mh.stuvxxy = True
            mh.sttvwxy = True
            mh.stuwwxy = True
        End If

        mh.TaisinTaihuKeisanChk = False

        ' These two warnings are shown in this order on every load that passes the check above.
        MessageBox.Show(ml.ons, ml.ª,
MessageBoxButtons.OK, MessageBoxIcon.Warning,
MessageBoxDefaultButton.Button1)

        MessageBox.Show(ml.ont, ml.ª,
MessageBoxButtons.OK, MessageBoxIcon.Warning,
MessageBoxDefaultButton.Button1)

        Exit Sub

' The file is closed and the cursor restored first. The failure message is shown only when
' mh.SaisyoYomiChk is False.
kaisu1:
        FileClose(iqa)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        If mh.SaisyoYomiChk = False Then
            MessageBox.Show(ml.onu, ml.ª,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
        End If

        AutoCalcRunning = False
        ioj = True
        ' ioj is True only while mh.FileNew runs, and is set back to False right after it returns.
        mh.FileNew()
        ioj = False

        Panel設計概要.Visible = True
    End Sub

    ''' <summary>
    ''' Brings the tab control back to its first page before a project is read into it.
    ''' </summary>
    Private Sub Tabcel_Load()
        ' SelectedIndex is set only when the control has at least one page.
        If TabControl1.TabPages.Count > 0 Then TabControl1.SelectedIndex = 0
    End Sub
End Class
