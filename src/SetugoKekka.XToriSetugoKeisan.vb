' For each X grid line in rising coordinate order (SinData column 9), recomputes the joint results
' and merges them into that line's row of the two result tables. Control moves by labels: TuriChk1
' recomputes and finds the row, TuriChk2 merges, and TuriChk0 steps to the next coordinate and
' loops back. TuriChk3 runs once at the end to reconcile labels between the tables and set the
' list counts. All state is shared through mh and the two list boxes.
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks
Imports ma

Partial Public Class SetugoKekka
    Inherits System.Windows.Forms.Form

    Private Sub m()
        Dim ii As Integer
        Dim j As Integer
        Dim k As Integer
        Dim NanameMoyouHenkou2 As String
        Dim HanteiKekka1 As String
        Dim HanteiKekka2 As String
        NanameMoyouHenkou2 = ""
        HanteiKekka1 = ""
        HanteiKekka2 = ""

        mh.JikuHyoji = 2    'X方向に通り芯符号を降順に表示
        mh.XTori = 0
        ' XTori stays 0 until the first matching entry seeds it, and later matches only lower it.
        ' If nothing matches it stays 0.
        For ii = 1 To mh.SinCount
            If mh.SinData(ii, 0) = 1 And mh.SinData(ii, 7) = 2 Then    '通り芯データの通り芯なら
                If mh.XTori = 0 Then
                    mh.XTori = mh.SinData(ii, 9)
                ElseIf mh.XTori > mh.SinData(ii, 9) Then
                    mh.XTori = mh.SinData(ii, 9)
                End If
            End If
        Next ii
        GoTo TuriChk1
TuriChk0:
        ' Tries XTori+1, XTori+2 and so on up to XSinCount, taking the first value held by a
        ' matching line. For example, XTori=3 with lines at 5 and 7 gives j=2 and XTori=5. If
        ' nothing is found, or XTori already reached XSinCount, control goes to TuriChk3.
        If mh.XTori < mh.XSinCount Then    'X方向一番外の通り芯がSetugoKekka1,2の1の場合 通り芯符号が無い場合①
            For j = 1 To mh.XSinCount - mh.XTori
                For ii = 1 To mh.SinCount
                    If mh.SinData(ii, 0) = 1 And mh.SinData(ii, 7) = 2 And mh.XTori + j = mh.SinData(ii, 9) Then    '通り芯データの通り芯でX座標がXTori+jならループを抜ける
                        mh.XTori = mh.SinData(ii, 9)
                        maincad.ProgressBar進捗.Value = maincad.ProgressBar進捗.Value + 20 / mh.XSinCount
                        GoTo TuriChk1
                    End If
                Next ii
            Next j
        End If
        GoTo TuriChk3
TuriChk1:

        ' Zeroed before every recomputation so joints from the previous line's pass cannot reach
        ' the merge below.
        For ii = 0 To 53    '隅の配列を初期化
            For j = 0 To 30
                mh.KenkokuSetugo1(ii, j) = 0
                mh.KenkokuSetugo2(ii, j) = 0
            Next j
        Next ii

        ' Order matters: widths first, then the joint arrays, then the full calculation that fills
        ' the result tables and list boxes read below.
        mh.WidthSantei()
        KenkokuSetugo()
        SetugoKeisanAll()

        Dim Max1 As Object
        Dim Max2 As Object
        If ListBox1.Items.Count < 51 Then
            Max1 = ListBox1.Items.Count - 1
        Else
            Max1 = 50
        End If
        ' Row k is the first SetugoKekka1 row (from index 2) whose column 1, minus its first
        ' character, has value XTori. With no match the line is skipped through TuriChk0.
        For ii = 0 To Max1
            If mh.XTori = Val(Mid(mh.SetugoKekka1(ii + 2, 1), 2)) Then
                k = ii + 2
                GoTo TuriChk2
            End If
        Next ii
        GoTo TuriChk0
TuriChk2:
        If ListBox2.Items.Count < 51 Then
            Max2 = ListBox2.Items.Count - 1
        Else
            Max2 = 50
        End If
        ' Both loops are bounded by Max2. A joint row counts for column j+2 when its column 1
        ' equals that column's header in row 0 and its column 15 text equals ml.lnv(). That text
        ' is kept only when its Val is 0.
        For j = 0 To Max2
            For ii = 0 To Max2
                NanameMoyouHenkou2 = ""
                If Val(mh.KenkokuSetugo1(ii + 1, 15)) = 0 Then
                    NanameMoyouHenkou2 = mh.KenkokuSetugo1(ii + 1, 15)
                End If
                HanteiKekka2 = ""
                If Val(mh.KenkokuSetugo2(ii + 1, 15)) = 0 Then
                    HanteiKekka2 = mh.KenkokuSetugo2(ii + 1, 15)
                End If
                If mh.SetugoKekka1(0, j + 2) = mh.KenkokuSetugo1(ii + 1, 1) And NanameMoyouHenkou2 = ml.lnv() Then
                    If Val(mh.KenkokuSetugo1(ii + 1, 23)) = 0 Then
                        ' The cell keeps the larger value, and a zero cell is always replaced.
                        ' Column 11 is rounded to two decimals away from zero: 1.236 gives
                        ' Fix(124.1)/100 = 1.24, and -1.236 gives -1.24.
                        If Val(mh.SetugoKekka1(k, j + 2)) = 0 Or Val(mh.SetugoKekka1(k, j + 2)) < Val(mh.KenkokuSetugo1(ii + 1, 11)) Then
                            If mh.KenkokuSetugo1(ii + 1, 11) < 0 Then
                                mh.SetugoKekka1(k, j + 2) = Fix(mh.KenkokuSetugo1(ii + 1, 11) * 100 - 0.5) / 100
                            Else
                                mh.SetugoKekka1(k, j + 2) = Fix(mh.KenkokuSetugo1(ii + 1, 11) * 100 + 0.5) / 100
                            End If
                            ' The entered arrays are indexed one less in each dimension than the
                            ' result tables. When a positive entered value exceeds the result, the
                            ' label becomes ml.mao() plus the entered kana; otherwise it is the
                            ' joint's column 13.
                            If Val(mh.SetugoKekka1(k, j + 2)) < Val(mh.NchiNyuroku1(k - 1, j + 1)) And Val(mh.NchiNyuroku1(k - 1, j + 1)) > 0 Then
                                mh.Hyo3Kekka1(k, j + 2) = ml.mao() & mh.KanaNyuroku1(k - 1, j + 1)
                            Else
                                mh.Hyo3Kekka1(k, j + 2) = mh.KenkokuSetugo1(ii + 1, 13)
                            End If
                        End If
                    Else
                        ' A nonzero column 23 is used unrounded, and its label comes from column
                        ' 26.
                        If Val(mh.SetugoKekka1(k, j + 2)) = 0 Or Val(mh.SetugoKekka1(k, j + 2)) < Val(mh.KenkokuSetugo1(ii + 1, 23)) Then
                            mh.SetugoKekka1(k, j + 2) = mh.KenkokuSetugo1(ii + 1, 23)
                            If Val(mh.SetugoKekka1(k, j + 2)) < Val(mh.NchiNyuroku1(k - 1, j + 1)) And Val(mh.NchiNyuroku1(k - 1, j + 1)) > 0 Then
                                mh.Hyo3Kekka1(k, j + 2) = ml.mao() & mh.KanaNyuroku1(k - 1, j + 1)
                            Else
                                mh.Hyo3Kekka1(k, j + 2) = mh.KenkokuSetugo1(ii + 1, 26)
                            End If
                        End If
                    End If
                End If
                ' Table 2 uses column 10 and has no column 23 alternative.
                If mh.SetugoKekka2(0, j + 2) = mh.KenkokuSetugo2(ii + 1, 1) And HanteiKekka2 = ml.lnv() Then
                    If Val(mh.SetugoKekka2(k, j + 2)) = 0 Or Val(mh.SetugoKekka2(k, j + 2)) < Val(mh.KenkokuSetugo2(ii + 1, 10)) Then
                        If mh.KenkokuSetugo2(ii + 1, 10) < 0 Then
                            mh.SetugoKekka2(k, j + 2) = Fix(mh.KenkokuSetugo2(ii + 1, 10) * 100 - 0.5) / 100
                        Else
                            mh.SetugoKekka2(k, j + 2) = Fix(mh.KenkokuSetugo2(ii + 1, 10) * 100 + 0.5) / 100
                        End If
                        If Val(mh.SetugoKekka2(k, j + 2)) < Val(mh.NchiNyuroku2(k - 1, j + 1)) And Val(mh.NchiNyuroku2(k - 1, j + 1)) > 0 Then
                            mh.Hyo3Kekka2(k, j + 2) = ml.mao() & mh.KanaNyuroku2(k - 1, j + 1)
                        Else
                            mh.Hyo3Kekka2(k, j + 2) = mh.KenkokuSetugo2(ii + 1, 13)
                        End If
                    End If
                End If
            Next ii
        Next j
        ' Returns to TuriChk0 to advance to the next line.
        GoTo TuriChk0
TuriChk3:

        For ii = 1 To 52    '両方ゼロなら空白　二通りの内小さい方が整分未満なら、　大きい方がニッチならA'
            For j = 1 To 52    '大きい方がニッチでなければ小さい方がA'　片方ゼロの場合は大きいほう
                ' Applies where both tables are nonzero and table 1 is below table 2's result or
                ' its entered value. If table 1's entered value is positive, it must also be below
                ' one of those before labels change.
                If Not Val(mh.SetugoKekka1(ii, j)) = 0 And
                    Not Val(mh.SetugoKekka2(ii, j)) = 0 And
                    (Val(mh.SetugoKekka1(ii, j)) < Val(mh.SetugoKekka2(ii, j)) Or Val(mh.SetugoKekka1(ii, j)) < Val(mh.NchiNyuroku2(ii - 1, j - 1))) Then
                    If Val(mh.NchiNyuroku1(ii - 1, j - 1)) > 0 Then
                        If Val(mh.NchiNyuroku1(ii - 1, j - 1)) < Val(mh.SetugoKekka2(ii, j)) Or Val(mh.NchiNyuroku1(ii - 1, j - 1)) < Val(mh.NchiNyuroku2(ii - 1, j - 1)) Then
                            ' Table 1's label becomes table 2's label, with any leading ml.mao()
                            ' removed and ml.luy() prefixed. That prefix is what the check below
                            ' looks for.
                            If mh.Hyo3Kekka1(ii, j) <> mh.Hyo3Kekka2(ii, j) Then
                                HanteiKekka1 = mh.Hyo3Kekka2(ii, j)
                                If Strings.Left(HanteiKekka1, 1) = ml.mao() Then
                                    HanteiKekka1 = Mid(HanteiKekka1, 2)
                                End If
                                mh.Hyo3Kekka1(ii, j) = ml.luy() & HanteiKekka1
                            End If
                        End If
                    Else
                        If mh.Hyo3Kekka1(ii, j) <> mh.Hyo3Kekka2(ii, j) Then
                            HanteiKekka1 = mh.Hyo3Kekka2(ii, j)
                            If Strings.Left(HanteiKekka1, 1) = ml.mao() Then
                                HanteiKekka1 = Mid(HanteiKekka1, 2)
                            End If
                            mh.Hyo3Kekka1(ii, j) = ml.luy() & HanteiKekka1
                        End If
                    End If
                End If
            Next j
        Next ii
        ' With no diagonal lines, a table 1 cell whose label starts with ml.luy() loses its value,
        ' but the label stays.
        If mh.NanameSinCount = 0 Then
            For ii = 1 To 52    '斜めが無い場合全ての表記を細班、同寸法だが太字を細字とする。
                For j = 1 To 52
                    If Strings.Left(mh.Hyo3Kekka1(ii, j), 1) = ml.luy() Then
                        mh.SetugoKekka1(ii, j) = ""
                    End If
                Next j
            Next ii
        End If

        ' Counts over 50 are capped at 50, and an information message is shown.
        If ListBox1.Items.Count > 50 Then
            mh.HyoList1Count = 50
            MessageBox.Show(ml.map(), ml.maq(), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            mh.HyoList1Count = ListBox1.Items.Count
        End If

        If ListBox2.Items.Count > 50 Then
            mh.HyoList2Count = 50
            MessageBox.Show(ml.mar(), ml.maq(), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            mh.HyoList2Count = ListBox2.Items.Count
        End If

        Exit Sub
    End Sub
End Class
