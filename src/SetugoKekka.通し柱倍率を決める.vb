' Steps through the vertical axis lines in ascending order of their index in column 9 of
' mh.SinData, taking only rows whose columns 0 and 7 are both 2, and fills one result column per
' line. For each line it clears the two KenkokuSetugo tables and calls mh.WidthSantei, N and
' SetugoKeisanAll in turn. It then finds the column k whose header in row 1 of mh.SetugoKekka1
' matches the line and copies matching rows into column k of the SetugoKekka and Hyo3Kekka tables.
' mh.YTori is the cursor shared by the GoTo labels, which loop until no higher index remains or
' YTori reaches mh.YSinCount.
Partial Public Class SetugoKekka
    Inherits System.Windows.Forms.Form


    '縦ラインセット
    Private Sub 通し柱倍率を決める()
        Dim i, j, k As Integer
        Dim NendoM1, NendoM2 As Object
        Dim Setugo As String = ""
        Dim SetugoK As String = ""

        mh.JikuHyoji = 1

        '指定位置から始める(一番上に来る要素を出す)
        mh.YTori = 0
        ' A YTori of 0 means nothing found yet, so the first qualifying row sets it and later rows
        ' can only lower it.
        For i = 1 To mh.SinCount
            If mh.SinData(i, 0) = 2 And mh.SinData(i, 7) = 2 Then
                If mh.YTori = 0 Then
                    mh.YTori = mh.SinData(i, 9)
                ElseIf mh.YTori > mh.SinData(i, 9) Then
                    mh.YTori = mh.SinData(i, 9)
                End If
            End If
        Next i
        GoTo Loop2

Loop1:
        If mh.YTori >= mh.YSinCount Then Exit Sub
        ' Probes YTori+1, YTori+2 and so on, so the next line is the nearest higher index rather
        ' than the next in array order, and gaps are skipped.
        For j = 1 To mh.YSinCount - mh.YTori
            For i = 1 To mh.SinCount
                If mh.SinData(i, 0) = 2 And mh.SinData(i, 7) = 2 And (mh.YTori + j) = mh.SinData(i, 9) Then
                    mh.YTori = mh.SinData(i, 9)
                    maincad.ProgressBar進捗.Value = maincad.ProgressBar進捗.Value + (20 / mh.YSinCount)
                    GoTo Loop2
                End If
            Next i
        Next j

        Exit Sub
Loop2:

        '耐力壁接合部の表から内部線配列クリア
        For j = 0 To 53
            ' Cleared first so that rows left over from the previous line cannot match in the copy
            ' loop below.
            For i = 0 To 30
                mh.KenkokuSetugo1(j, i) = 0
                mh.KenkokuSetugo2(j, i) = 0
            Next i
        Next j

        'ソートされた接合部と耐力壁を対応させる
        mh.WidthSantei()
        Call N()

        Call SetugoKeisanAll()

        If ListBox2.Items.Count < 51 Then
            NendoM2 = ListBox2.Items.Count - 1
        Else
            NendoM2 = 50
        End If

        '表示位置検索
        For i = 0 To NendoM2
            ' Val reads the header after its first character, so a one-character prefix followed
            ' by 3 gives 3; k counts the two leading columns, and a line with no matching header
            ' is skipped through Loop1.
            If mh.YTori = Val(Mid(mh.SetugoKekka1(1, i + 2), 2)) Then
                k = i + 2
                GoTo Loop3
            End If
        Next i
        GoTo Loop1
Loop3:

        If ListBox1.Items.Count < 51 Then
            NendoM1 = ListBox1.Items.Count - 1
        Else
            NendoM1 = 49
        End If

        For i = 0 To NendoM1
            For j = 0 To NendoM1
                Setugo = ""
                ' Setugo stays empty unless Val of column 15 is 0, so only such rows can pass the
                ' lnv comparison.
                If Val(mh.KenkokuSetugo1(j + 1, 15)) = 0 Then
                    Setugo = mh.KenkokuSetugo1(j + 1, 15)
                End If
                SetugoK = ""
                If Val(mh.KenkokuSetugo2(j + 1, 15)) = 0 Then
                    SetugoK = mh.KenkokuSetugo2(j + 1, 15)
                End If

                If mh.SetugoKekka1(i + 2, 0) = mh.KenkokuSetugo1(j + 1, 1) And Setugo = ml.lnv() Then
                    If Val(mh.KenkokuSetugo1(j + 1, 23)) = 0 Then
                        If mh.KenkokuSetugo1(j + 1, 11) < 0 Then
                            ' Rounds to two decimals with halves going away from zero: 1.235 gives
                            ' Fix(124.0)/100 = 1.24, 1.234 gives Fix(123.9)/100 = 1.23, and -1.235
                            ' gives -1.24.
                            mh.SetugoKekka1(i + 2, k) = Fix(mh.KenkokuSetugo1(j + 1, 11) * 100 - 0.5) / 100
                        Else
                            mh.SetugoKekka1(i + 2, k) = Fix(mh.KenkokuSetugo1(j + 1, 11) * 100 + 0.5) / 100
                        End If

                        ' The input tables sit one row and one column before the result table; a
                        ' positive input larger than the computed value replaces the text with
                        ' mao() and the KanaNyuroku1 entry.
                        If Val(mh.SetugoKekka1(i + 2, k)) < Val(mh.NchiNyuroku1(i + 1, k - 1)) And Val(mh.NchiNyuroku1(i + 1, k - 1)) > 0 Then
                            mh.Hyo3Kekka1(i + 2, k) = ml.mao() & mh.KanaNyuroku1(i + 1, k - 1)
                        Else
                            mh.Hyo3Kekka1(i + 2, k) = mh.KenkokuSetugo1(j + 1, 13)
                        End If


                    Else  '告示で接合部位置を固定している場合
                        ' A nonzero column 23 is used unrounded, and its text comes from column 26
                        ' instead of 13.
                        mh.SetugoKekka1(i + 2, k) = mh.KenkokuSetugo1(j + 1, 23)
                        If Val(mh.SetugoKekka1(i + 2, k)) < Val(mh.NchiNyuroku1(i + 1, k - 1)) And Val(mh.NchiNyuroku1(i + 1, k - 1)) > 0 Then
                            mh.Hyo3Kekka1(i + 2, k) = ml.mao() & mh.KanaNyuroku1(i + 1, k - 1)
                        Else
                            mh.Hyo3Kekka1(i + 2, k) = mh.KenkokuSetugo1(j + 1, 26)
                        End If
                    End If

                End If

                ' The second table takes its value from column 10 and has no column-23 branch.
                If mh.SetugoKekka2(i + 2, 0) = mh.KenkokuSetugo2(j + 1, 1) And SetugoK = ml.lnv() Then
                    If mh.KenkokuSetugo2(j + 1, 10) < 0 Then
                        mh.SetugoKekka2(i + 2, k) = Fix(mh.KenkokuSetugo2(j + 1, 10) * 100 - 0.5) / 100
                    Else
                        mh.SetugoKekka2(i + 2, k) = Fix(mh.KenkokuSetugo2(j + 1, 10) * 100 + 0.5) / 100
                    End If

                    If Val(mh.SetugoKekka2(i + 2, k)) < Val(mh.NchiNyuroku2(i + 1, k - 1)) And Val(mh.NchiNyuroku2(i + 1, k - 1)) > 0 Then
                        mh.Hyo3Kekka2(i + 2, k) = ml.mao() & mh.KanaNyuroku2(i + 1, k - 1)
                    Else
                        mh.Hyo3Kekka2(i + 2, k) = mh.KenkokuSetugo2(j + 1, 13)
                    End If

                End If

            Next j
        Next i

        ' Goes back to look for the next line, because the procedure only exits from Loop1.
        GoTo Loop1

    End Sub

End Class
