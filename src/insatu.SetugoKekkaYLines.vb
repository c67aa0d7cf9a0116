' Fills two result tables, SetugoKekka1 and SetugoKekka2, and their label tables, Hyo3Kekka1 and
' Hyo3Kekka2. It takes each qualifying SinData line in ascending order of column 9. For each line
' it clears the kenkokusetugo work arrays and runs WidthSantei, FillKenkokuSetugoYLine and
' RunSetugoKeisanAll. It then merges the work rows into the table row that names that line.
' Control moves by GoTo: Contsinn processes the current line and Nextsinn picks the next. Sinowari
' runs once no line remains and re-labels cells where the first table falls short of the second.
Imports KabeChk6.ma

Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' xtori holds the column 9 value of the line in progress. Table cell (Row, j+2) pairs with
    ''' NchiNyuroku and KanaNyuroku cell (Row-1, j+1).
    ''' </summary>
    Private Sub CalcSetugoKekkaYLines()
        '断面水平力表設定
        Dim i, j, k, Row As Integer
        Dim UNch2 As Object
        Dim jun7 As String = ""
        Dim jun8 As String = ""
        jikuhyoji = 2
        ' Starts at the smallest column 9 value among rows whose columns 0 and 7 are 1 and 2.
        ' While xtori is still zero, the first match is taken as it stands.
        xtori = 0
        For i = 1 To SinCount
            If SinData(i, 0) = 1 And SinData(i, 7) = 2 Then
                If xtori = 0 Then
                    xtori = SinData(i, 9)
                ElseIf xtori > SinData(i, 9) Then
                    xtori = SinData(i, 9)
                End If
            End If
        Next
        GoTo Contsinn
Nextsinn:
        ' Tries xtori+1, xtori+2 and so on up to xsincount, so the smallest larger value wins:
        ' from 3, with 5 and 7 present, xtori becomes 5. If none is found, or xtori already
        ' reaches xsincount, control goes to Sinowari.
        Do While xtori < xsincount
            For k = 1 To xsincount - xtori
                For i = 1 To SinCount
                    If SinData(i, 0) = 1 And SinData(i, 7) = 2 And xtori + k = SinData(i, 9) Then
                        xtori = SinData(i, 9)
                        GoTo Contsinn
                    End If
                Next
            Next
            Exit Do
        Loop
        GoTo Sinowari
Contsinn:
        ' VB names ignore case, so these are the same KenkokuSetugo1 and KenkokuSetugo2 arrays
        ' read below, zeroed before each line's calculation.
        For i = 0 To 53
            For j = 0 To 30
                kenkokusetugo1(i, j) = 0
                kenkokusetugo2(i, j) = 0
            Next
        Next
        Call WidthSantei()
        Call FillKenkokuSetugoYLine()
        Call RunSetugoKeisanAll()
        ' The row search covers ListBox1's items, at most 51 rows (table rows 2 to 52).
        If ListBox1.Items.Count < 51 Then
            UNch2 = ListBox1.Items.Count - 1
        Else
            UNch2 = 50          'kahen suu no haniteiru
        End If
        '通しNo4に入力されているRTK 2の番号を読み込み
        For i = 0 To UNch2
            ' Mid(..., 2) drops the first character of column 1 before comparing its number with
            ' xtori. A line with no matching row is skipped through Nextsinn.
            If xtori = Val(Mid(SetugoKekka1(i + 2, 1), 2)) Then
                Row = i + 2
                GoTo RowFound
            End If
        Next
        GoTo Nextsinn
RowFound:
        '基準深さでのスパイラル名を入力
        If ListBox2.Items.Count < 51 Then
            UNch2 = ListBox2.Items.Count - 1
        Else
            UNch2 = 50          'kahen suu no haniteiru
        End If
        For j = 0 To UNch2
            For i = 0 To UNch2
                jun7 = ""
                ' Val gives 0 for non-numeric text, so jun7 keeps column 15 only when it is zero
                ' or not a number. The match below needs it to equal ml.lnv().
                If Val(KenkokuSetugo1(i + 1, 15)) = 0 Then
                    jun7 = KenkokuSetugo1(i + 1, 15)
                End If
                jun8 = ""
                If Val(KenkokuSetugo2(i + 1, 15)) = 0 Then
                    jun8 = KenkokuSetugo2(i + 1, 15)
                End If
                ' A work row applies to column j when its column 1 equals the heading held in
                ' table row 0.
                If SetugoKekka1(0, j + 2) = KenkokuSetugo1(i + 1, 1) And jun7 = ml.lnv() Then
                    'no.14=0.kaihuku kabe nara
                    If Val(KenkokuSetugo1(i + 1, 23)) = 0 Then
                        'zure suu < zure suuyouryou
                        'dai1 kokusentei wo suruto
                        If Val(SetugoKekka1(Row, j + 2)) = 0 Or Val(SetugoKekka1(Row, j + 2)) < Val(KenkokuSetugo1(i + 1, 11)) Then
                            ' A cell takes a new value only when it is zero or smaller, so the
                            ' largest is kept. Values round to two decimals, halves away from
                            ' zero: 1.234 gives Fix(123.9)/100 = 1.23, and -1.236 gives
                            ' Fix(-124.1)/100 = -1.24.
                            If KenkokuSetugo1(i + 1, 11) < 0 Then
                                SetugoKekka1(Row, j + 2) = Fix(KenkokuSetugo1(i + 1, 11) * 100 - 0.5) / 100
                            Else
                                SetugoKekka1(Row, j + 2) = Fix(KenkokuSetugo1(i + 1, 11) * 100 + 0.5) / 100
                            End If
                            ' If the stored value is below a positive entered value, the label is
                            ' ml.mao() plus the entered name; otherwise it is column 13.
                            If Val(SetugoKekka1(Row, j + 2)) < Val(NchiNyuroku1(Row - 1, j + 1)) And Val(NchiNyuroku1(Row - 1, j + 1)) > 0 Then
                                Hyo3Kekka1(Row, j + 2) = ml.mao() & KanaNyuroku1(Row - 1, j + 1)
                            Else
                                Hyo3Kekka1(Row, j + 2) = KenkokuSetugo1(i + 1, 13)
                            End If
                        End If
                        'no.14=1.hizuke wo hano keikan ni suru baai
                    Else
                        ' Here column 23 takes the place of column 11 as the value, and column 26
                        ' the place of column 13 as the label.
                        If (Val(SetugoKekka1(Row, j + 2)) = 0) Or (Val(SetugoKekka1(Row, j + 2)) < Val(KenkokuSetugo1(i + 1, 23))) Then
                            ' A nonzero column 23 is stored as it is, without rounding.
                            SetugoKekka1(Row, j + 2) = KenkokuSetugo1(i + 1, 23)    '表２の計算結果にno.23 = 設定値６の値を入力
                            If Val(SetugoKekka1(Row, j + 2)) < Val(NchiNyuroku1(Row - 1, j + 1)) And Val(NchiNyuroku1(Row - 1, j + 1)) > 0 Then
                                Hyo3Kekka1(Row, j + 2) = ml.mao() & KanaNyuroku1(Row - 1, j + 1)
                            Else
                                Hyo3Kekka1(Row, j + 2) = KenkokuSetugo1(i + 1, 26)  '表２の計算結果にno.26 = 設定値９の値を入力
                            End If
                        End If
                    End If
                End If
                ' The second table follows the same rules, using column 10 and with no column 23
                ' branch.
                If SetugoKekka2(0, j + 2) = KenkokuSetugo2(i + 1, 1) And jun8 = ml.lnv() Then
                    If Val(SetugoKekka2(Row, j + 2)) = 0 Or Val(SetugoKekka2(Row, j + 2)) < Val(KenkokuSetugo2(i + 1, 10)) Then
                        If KenkokuSetugo2(i + 1, 10) < 0 Then
                            SetugoKekka2(Row, j + 2) = Fix(KenkokuSetugo2(i + 1, 10) * 100 - 0.5) / 100
                        Else
                            SetugoKekka2(Row, j + 2) = Fix(KenkokuSetugo2(i + 1, 10) * 100 + 0.5) / 100
                        End If
                        If Val(SetugoKekka2(Row, j + 2)) < Val(NchiNyuroku2(Row - 1, j + 1)) And Val(NchiNyuroku2(Row - 1, j + 1)) > 0 Then
                            Hyo3Kekka2(Row, j + 2) = ml.mao() & KanaNyuroku2(Row - 1, j + 1)
                        Else
                            Hyo3Kekka2(Row, j + 2) = KenkokuSetugo2(i + 1, 13)
                        End If
                    End If
                End If
            Next
        Next
        ' After all columns are merged, the next line is taken.
        GoTo Nextsinn
Sinowari:
        For j = 1 To 52
            For i = 1 To 52
                ' A cell is re-labelled when both tables are nonzero and the first is below the
                ' second, or below the second table's entered value.
                If Not Val(SetugoKekka1(j, i)) = 0 And Not Val(SetugoKekka2(j, i)) = 0 And (Val(SetugoKekka1(j, i)) < Val(SetugoKekka2(j, i)) Or Val(SetugoKekka1(j, i)) < Val(NchiNyuroku2(j - 1, i - 1))) Then
                    ' If the first table has a positive entered value, that value must also be
                    ' below the second table's value or entered value.
                    If Val(NchiNyuroku1(j - 1, i - 1)) > 0 Then
                        If Val(NchiNyuroku1(j - 1, i - 1)) < Val(SetugoKekka2(j, i)) Or Val(NchiNyuroku1(j - 1, i - 1)) < Val(NchiNyuroku2(j - 1, i - 1)) Then

                            If Hyo3Kekka1(j, i) <> Hyo3Kekka2(j, i) Then
                                ' The second table's label is copied without a leading ml.mao()
                                ' character and prefixed with ml.luy(), which the pass below
                                ' checks.
                                btv = Hyo3Kekka2(j, i)
                                If Strings.Left(btv, 1) = ml.mao() Then
                                    btv = Mid(btv, 2)
                                End If
                                Hyo3Kekka1(j, i) = ml.luy() & btv
                            End If
                        End If
                    Else
                        If Hyo3Kekka1(j, i) <> Hyo3Kekka2(j, i) Then
                            btv = Hyo3Kekka2(j, i)
                            If Strings.Left(btv, 1) = ml.mao() Then
                                btv = Mid(btv, 2)
                            End If
                            Hyo3Kekka1(j, i) = ml.luy() & btv
                        End If
                    End If
                    'ノンスパの途中の開き許容時に、設定値も許容する時は次段値も
                End If
            Next
        Next
        ' When NanameSinCount is zero, each first-table value whose label starts with ml.luy() is
        ' blanked, while the label itself stays.
        If NanameSinCount = 0 Then
            'スパイラル解析-1 では表３を未入力にしておく
            For j = 1 To 52
                For i = 1 To 52
                    If Strings.Left(Hyo3Kekka1(j, i), 1) = ml.luy() Then
                        SetugoKekka1(j, i) = ""
                    End If
                Next
            Next
        End If

    End Sub
End Class
