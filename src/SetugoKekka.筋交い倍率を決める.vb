' Builds the X and Y coordinate axes of a grid from grid-line records in SinData, diagonal grid
' lines in NanameSinData and CAD elements in CadData, then places certain CAD elements into cells
' of that grid. ListBox1 and ListBox2 act as working sets of distinct X and Y coordinates: each
' stage appends a coordinate only when no stored one lies within SakuzuGosa of it, so the order of
' the stages decides list order. The collected coordinates become the row headers (column 0) and
' column headers (row 0) of SetugoKekka1, SetugoKekka2, Hyo3Kekka1 and Hyo3Kekka2, capped at 50
' each and padded with 999999. The final passes match CAD points against SetugoKekka1's headers
' and write into ToshiHasira, SumiHashira1/2, KanaNyuroku1/2 and NchiNyuroku1/2, so the headers
' must be filled before those passes run.
Partial Public Class SetugoKekka
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the shared SinCount, LineCount, NanameSinCount, YSinCount and XSinCount and their
    ''' arrays, so these must be loaded first. The result arrays are written at row and column
    ''' indexes up to 52, because items 0 to 50 are offset by 2.
    ''' </summary>
    Private Sub 筋交い倍率を決める()
        Dim xhanni As Integer
        Dim setugoari As Integer
        Dim yhanni As Integer
        Dim setugoariy As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim j2 As Integer
        Dim hanniX As Integer
        Dim hanniY As Integer
        Dim dnaname As Object

        ' Both lists hold coordinates encoded as coordinate * 10 + 500000 and are decoded by Val,
        ' minus 500000, divided by 10. For example, 1820 is stored as 518200 and read back as
        ' 1820.
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()

        '基点設定の色違い基線を１つ目とみなす
        'シンからX一番上の「Ｘ通り芯番号」をみつけ、その座標納まりから「Ｙ通り芯座標」を拾う
        JikuHyoji = 1
        ' Finds the smallest grid number in column 9 among records with column 0 = 2 and column 7
        ' = 2. A YTori of 0 means nothing has been found yet, so the first match is taken
        ' unconditionally.
        YTori = 0
        For i = 1 To SinCount
            If SinData(i, 0) = 2 And SinData(i, 7) = 2 Then  'Ｙ方向通り芯
                If YTori = 0 Then
                    YTori = SinData(i, 9)
                ElseIf YTori > SinData(i, 9) Then
                    YTori = SinData(i, 9)
                End If
            End If
        Next i
' Re-entered by the GoTo below once for each successive grid number. Each pass handles every
' column 0 = 2 record carrying the current number, whatever its column 7.
Label_Y_Jiku_Kanou:
        For i = 1 To SinCount
            If SinData(i, 0) = 2 And SinData(i, 9) = YTori Then
                For j = 1 To LineCount
                    If CadData(j, 0) = 4 Or CadData(j, 0) = 41 Or CadData(j, 0) = 6 Then
                        ' A CAD element of category 4, 41 or 6 qualifies when its start Y (column
                        ' 2) is within SakuzuGosa of this grid line's Y (column 2). Its start X
                        ' (column 1) is then a candidate for ListBox1.
                        If CadData(j, 2) >= SinData(i, 2) - SakuzuGosa And _
                           CadData(j, 2) <= SinData(i, 2) + SakuzuGosa Then
                            setugoari = 0
                            For k = 0 To ListBox1.Items.Count - 1
                                ' Duplicate test: a stored value counts as the same coordinate
                                ' when it lies within SakuzuGosa either side. With a tolerance of
                                ' 1, 1820.5 is treated as already present if 1820 is stored.
                                If (Val(ListBox1.Items(k).ToString) - 500000) / 10 >= CadData(j, 1) - SakuzuGosa And _
                                   (Val(ListBox1.Items(k).ToString) - 500000) / 10 <= CadData(j, 1) + SakuzuGosa Then
                                    setugoari = 1
                                End If
                            Next
                            If setugoari = 0 Then
                                ' Added only after the whole list has been scanned without a near
                                ' match, so ListBox1 never holds two coordinates closer than
                                ' SakuzuGosa from this path.
                                ListBox1.Items.Add(CadData(j, 1) * 10 + 500000)
                            End If
                        End If

                        ' Only categories 4 and 41 have their end point (columns 3 and 4) checked.
                        ' Category 6 contributes its start point alone.
                        If (CadData(j, 0) = 4 Or CadData(j, 0) = 41) And CadData(j, 4) >= SinData(i, 2) - SakuzuGosa And _
                           CadData(j, 4) <= SinData(i, 2) + SakuzuGosa Then
                            setugoari = 0
                            For k = 0 To ListBox1.Items.Count - 1
                                If (Val(ListBox1.Items(k).ToString) - 500000) / 10 >= CadData(j, 3) - SakuzuGosa And _
                                   (Val(ListBox1.Items(k).ToString) - 500000) / 10 <= CadData(j, 3) + SakuzuGosa Then
                                    setugoari = 1
                                End If
                            Next
                            If setugoari = 0 Then
                                ListBox1.Items.Add(CadData(j, 3) * 10 + 500000)
                            End If
                        End If
                    End If
                Next j
            End If
        Next i
        'X最小隣の通り芯が存在していれば、Y通り芯を１つ上げる
        If YTori < YSinCount Then
            ' Moves to the next existing grid number above the current one, skipping gaps, and
            ' restarts the scan. With numbers 1, 2 and 4 and YSinCount 4, the passes run for 1,
            ' then 2, then 4. They stop when YTori reaches YSinCount or no higher number up to it
            ' exists.
            For j = 1 To YSinCount - YTori
                For i = 1 To SinCount
                    If SinData(i, 0) = 2 And SinData(i, 7) = 2 And YTori + j = SinData(i, 9) Then  'Ｙ方向通り芯
                        YTori = SinData(i, 9)
                        GoTo Label_Y_Jiku_Kanou
                    End If
                Next i
            Next j
        End If

        'y軸基本セットは残りのX芯を0で登録するので、不要
        '基点設定線無し画面において
        'Ｘ芯一番上0テン通り座標 ～Ｘ芯一番上最大テン通り座標＋ロス１ミリ＝最大テン通り座標
        '同じくＸ芯一番下0テン通り座標～最大テン通り座標
        'がXテンを分割



        maincad.ProgressBar進捗.Value = 12
        'Y軸_独立柱通り芯
        For i = 1 To SinCount
            ' Adds the X coordinate (column 1) of every column 0 = 1, column 7 = 2 record
            ' directly, even when no CAD element touches it.
            If SinData(i, 0) = 1 And SinData(i, 7) = 2 Then  'x方向独立柱
                setugoari = 0
                For k = 0 To ListBox1.Items.Count - 1
                    If (Val(ListBox1.Items(k).ToString) - 500000) / 10 >= SinData(i, 1) - SakuzuGosa And _
                       (Val(ListBox1.Items(k).ToString) - 500000) / 10 <= SinData(i, 1) + SakuzuGosa Then
                        setugoari = 1
                    End If
                Next
                If setugoari = 0 Then
                    ListBox1.Items.Add(SinData(i, 1) * 10 + 500000)
                End If

            End If
        Next i


        ' JikuHyoji stays 2 for the rest of the method, so the JikuHyoji = 2 tests below always
        ' pass.
        JikuHyoji = 2
        ' Mirror of the Y search above: picks the smallest column 9 number among records with
        ' column 0 = 1 and column 7 = 2.
        XTori = 0
        For i = 1 To SinCount
            If SinData(i, 0) = 1 And SinData(i, 7) = 2 Then  'Ｘ方向通り芯
                If XTori = 0 Then
                    XTori = SinData(i, 9)
                ElseIf XTori > SinData(i, 9) Then
                    XTori = SinData(i, 9)
                End If
            End If
        Next i
Label_X_Jiku_Kanou:
        For i = 1 To SinCount
            If JikuHyoji = 2 And SinData(i, 0) = 1 And SinData(i, 9) = XTori Then

                'Xシンの座標１つにでＹシンの射影点はあわせて２つ。
                '２番目の判定はY軸のforに対する同じ処理を適用すればよい。
                For j = 1 To LineCount
                    If CadData(j, 0) = 4 Or CadData(j, 0) = 41 Or CadData(j, 0) = 6 Then
                        ' For X grid lines the roles swap. A CAD point whose X is within
                        ' SakuzuGosa of the line's X (column 1) supplies its Y to ListBox2.
                        If CadData(j, 1) >= SinData(i, 1) - SakuzuGosa And _
                           CadData(j, 1) <= SinData(i, 1) + SakuzuGosa Then
                            setugoariy = 0
                            For k = 0 To ListBox2.Items.Count - 1   '圧縮ポイント不要。最大５０回か逆方向ループ１０回。
                                If (Val(ListBox2.Items(k).ToString) - 500000) / 10 >= CadData(j, 2) - SakuzuGosa And _
                                   (Val(ListBox2.Items(k).ToString) - 500000) / 10 <= CadData(j, 2) + SakuzuGosa Then
                                    setugoariy = 1
                                End If
                            Next
                            If setugoariy = 0 Then
                                ListBox2.Items.Add(CadData(j, 2) * 10 + 500000)
                            End If
                        End If

                        If (CadData(j, 0) = 4 Or CadData(j, 0) = 41) And CadData(j, 3) >= SinData(i, 1) - SakuzuGosa And _
                           CadData(j, 3) <= SinData(i, 1) + SakuzuGosa Then
                            setugoariy = 0
                            For k = 0 To ListBox2.Items.Count - 1   '圧縮ポイント不要。最大５０回か逆方向ループ１０回。
                                If (Val(ListBox2.Items(k).ToString) - 500000) / 10 >= CadData(j, 4) - SakuzuGosa And _
                                   (Val(ListBox2.Items(k).ToString) - 500000) / 10 <= CadData(j, 4) + SakuzuGosa Then
                                    setugoariy = 1
                                End If
                            Next
                            If setugoariy = 0 Then
                                ListBox2.Items.Add(CadData(j, 4) * 10 + 500000)
                            End If
                        End If
                    End If

                Next j
            End If
        Next i
        'X最小隣の通り芯が存在していれば、X通り芯を１つ上げる
        If XTori < XSinCount Then
            ' Same stepping as on the Y side: it advances XTori to the next existing number up to
            ' XSinCount and re-runs the X scan.
            For j = 1 To XSinCount - XTori
                For i = 1 To SinCount
                    If SinData(i, 0) = 1 And SinData(i, 7) = 2 And XTori + j = SinData(i, 9) Then  'Ｘ方向通り芯
                        XTori = SinData(i, 9)
                        GoTo Label_X_Jiku_Kanou
                    End If
                Next i
            Next j
        End If
        maincad.ProgressBar進捗.Value = 14
        'X軸_独立壁と独立柱
        For i = 1 To SinCount
            ' Adds the Y coordinate (column 2) of every column 0 = 2, column 7 = 2 record to
            ' ListBox2 unconditionally.
            If JikuHyoji = 2 And SinData(i, 0) = 2 And SinData(i, 7) = 2 Then  'y方向独立柱
                setugoariy = 0
                For k = 0 To ListBox2.Items.Count - 1   '圧縮ポイント不要。最大５０回か逆方向ループ１０回。
                    If (Val(ListBox2.Items(k).ToString) - 500000) / 10 >= SinData(i, 2) - SakuzuGosa And _
                       (Val(ListBox2.Items(k).ToString) - 500000) / 10 <= SinData(i, 2) + SakuzuGosa Then
                        setugoariy = 1
                    End If
                Next
                If setugoariy = 0 Then
                    ListBox2.Items.Add(SinData(i, 2) * 10 + 500000)
                End If
            End If
        Next i


        ' With no diagonal lines, the diagonal stage is skipped and control goes straight to
        ' filling the headers.
        If NanameSinCount = 0 Then GoTo Label_nanamenashi

        'X軸_ななめ
        '斜め基点用シン座標のX軸通り芯数繰り返し
        For i = 1 To NanameSinCount
            If NanameSinData(i, 0) = 3 Then 'ななめX方向のななめシンなら
                ' For a type 3 diagonal, columns 1 to 4 are used as x1, y1, x2, y2, and this is
                ' dy/dx. For a line from (0,0) to (1000,500) the slope is 0.5.
                dnaname = (NanameSinData(i, 4) - NanameSinData(i, 2)) / (NanameSinData(i, 3) - NanameSinData(i, 1))
                ' A point matches when its X lies between x1 and x2 (with tolerance) and its Y is
                ' within SakuzuGosa of y1 + (X - x1) * slope. The range test needs x1 not greater
                ' than x2. Using the example slope, the point (400,200) matches because the
                ' expected Y is 200. A matching point supplies both its X and its Y.
                For j = 1 To LineCount
                    '斜め基点用シンが射影するＣＡＤデータセットを７本以上に
                    If (CadData(j, 0) = 4 Or CadData(j, 0) = 41 Or CadData(j, 0) = 6) And _
                       CadData(j, 1) >= NanameSinData(i, 1) - SakuzuGosa And _
                       CadData(j, 1) <= NanameSinData(i, 3) + SakuzuGosa AndAlso _
                       (CadData(j, 2) >= ((CadData(j, 1) - NanameSinData(i, 1)) * dnaname) + NanameSinData(i, 2) - SakuzuGosa And _
                       CadData(j, 2) <= ((CadData(j, 1) - NanameSinData(i, 1)) * dnaname) + NanameSinData(i, 2) + SakuzuGosa) Then
                        setugoari = 0
                        For k = 0 To ListBox1.Items.Count - 1   '圧縮ポイント不要。最大５０回か逆方向ループ１０回。
                            If (Val(ListBox1.Items(k).ToString) - 500000) / 10 >= CadData(j, 1) - SakuzuGosa And _
                               (Val(ListBox1.Items(k).ToString) - 500000) / 10 <= CadData(j, 1) + SakuzuGosa Then
                                setugoari = 1
                            End If
                        Next
                        If setugoari = 0 Then
                            ListBox1.Items.Add(CadData(j, 1) * 10 + 500000)
                        End If
                        ' The Y of the same matched point is de-duplicated into ListBox2
                        ' independently of the X result.
                        setugoariy = 0
                        For k = 0 To ListBox2.Items.Count - 1   '圧縮ポイント不要。最大５０回か逆方向ループ１０回。
                            If (Val(ListBox2.Items(k).ToString) - 500000) / 10 >= CadData(j, 2) - SakuzuGosa And _
                               (Val(ListBox2.Items(k).ToString) - 500000) / 10 <= CadData(j, 2) + SakuzuGosa Then
                                setugoariy = 1
                            End If
                        Next
                        If setugoariy = 0 Then
                            ListBox2.Items.Add(CadData(j, 2) * 10 + 500000)
                        End If

                        'y軸基本セットは残りのX芯を0で登録するので、不要
                    End If
                    ' Repeats the diagonal test for the end point of category 4 and 41 elements
                    ' only.
                    If (CadData(j, 0) = 4 Or CadData(j, 0) = 41) And _
                       CadData(j, 3) >= NanameSinData(i, 1) - SakuzuGosa And _
                       CadData(j, 3) <= NanameSinData(i, 3) + SakuzuGosa AndAlso _
                       (CadData(j, 4) >= ((CadData(j, 3) - NanameSinData(i, 1)) * dnaname) + NanameSinData(i, 2) - SakuzuGosa And _
                       CadData(j, 4) <= ((CadData(j, 3) - NanameSinData(i, 1)) * dnaname) + NanameSinData(i, 2) + SakuzuGosa) Then
                        setugoari = 0
                        For k = 0 To ListBox1.Items.Count - 1   '圧縮ポイント不要。最大５０回か逆方向ループ１０回。
                            If (Val(ListBox1.Items(k).ToString) - 500000) / 10 >= CadData(j, 3) - SakuzuGosa And _
                               (Val(ListBox1.Items(k).ToString) - 500000) / 10 <= CadData(j, 3) + SakuzuGosa Then
                                setugoari = 1
                            End If
                        Next
                        If setugoari = 0 Then
                            ListBox1.Items.Add(CadData(j, 3) * 10 + 500000)
                        End If
                        setugoariy = 0
                        For k = 0 To ListBox2.Items.Count - 1   '圧縮ポイント不要。最大５０回か逆方向ループ１０回。
                            If (Val(ListBox2.Items(k).ToString) - 500000) / 10 >= CadData(j, 4) - SakuzuGosa And _
                               (Val(ListBox2.Items(k).ToString) - 500000) / 10 <= CadData(j, 4) + SakuzuGosa Then
                                setugoariy = 1
                            End If
                        Next
                        If setugoariy = 0 Then
                            ListBox2.Items.Add(CadData(j, 4) * 10 + 500000)
                        End If

                        'y軸基本セットは残りのX芯を0で登録するので、不要

                    End If
                Next j
            ElseIf NanameSinData(i, 0) = 4 Then 'ななめy方向のななめシンなら
                ' For a type 4 diagonal the axes swap: the slope is dx/dy, the range test runs on
                ' Y between y1 and y2, and X is compared with x1 + (Y - y1) * slope.
                dnaname = (NanameSinData(i, 3) - NanameSinData(i, 1)) / (NanameSinData(i, 4) - NanameSinData(i, 2))
                ' Same point handling as the type 3 branch. Records with any other column 0 value
                ' are ignored.
                For j = 1 To LineCount
                    '斜め基点用シンが射影するＣＡＤデータセットを７本以上に
                    If (CadData(j, 0) = 4 Or CadData(j, 0) = 41 Or CadData(j, 0) = 6) And _
                       CadData(j, 2) >= NanameSinData(i, 2) - SakuzuGosa And _
                       CadData(j, 2) <= NanameSinData(i, 4) + SakuzuGosa AndAlso _
                       (CadData(j, 1) >= ((CadData(j, 2) - NanameSinData(i, 2)) * dnaname) + NanameSinData(i, 1) - SakuzuGosa And _
                       CadData(j, 1) <= ((CadData(j, 2) - NanameSinData(i, 2)) * dnaname) + NanameSinData(i, 1) + SakuzuGosa) Then
                        setugoari = 0
                        For k = 0 To ListBox1.Items.Count - 1   '圧縮ポイント不要。最大５０回か逆方向ループ１０回。
                            If (Val(ListBox1.Items(k).ToString) - 500000) / 10 >= CadData(j, 1) - SakuzuGosa And _
                               (Val(ListBox1.Items(k).ToString) - 500000) / 10 <= CadData(j, 1) + SakuzuGosa Then
                                setugoari = 1
                            End If
                        Next
                        If setugoari = 0 Then
                            ListBox1.Items.Add(CadData(j, 1) * 10 + 500000)
                        End If
                        setugoariy = 0
                        For k = 0 To ListBox2.Items.Count - 1   '圧縮ポイント不要。最大５０回か逆方向ループ１０回。
                            If (Val(ListBox2.Items(k).ToString) - 500000) / 10 >= CadData(j, 2) - SakuzuGosa And _
                               (Val(ListBox2.Items(k).ToString) - 500000) / 10 <= CadData(j, 2) + SakuzuGosa Then
                                setugoariy = 1
                            End If
                        Next
                        If setugoariy = 0 Then
                            ListBox2.Items.Add(CadData(j, 2) * 10 + 500000)
                        End If

                        'y軸基本セットは残りのX芯を0で登録するので、不要
                    End If
                    If (CadData(j, 0) = 4 Or CadData(j, 0) = 41) And _
                       CadData(j, 4) >= NanameSinData(i, 2) - SakuzuGosa And _
                       CadData(j, 4) <= NanameSinData(i, 4) + SakuzuGosa AndAlso _
                       (CadData(j, 3) >= ((CadData(j, 4) - NanameSinData(i, 2)) * dnaname) + NanameSinData(i, 1) - SakuzuGosa And _
                       CadData(j, 3) <= ((CadData(j, 4) - NanameSinData(i, 2)) * dnaname) + NanameSinData(i, 1) + SakuzuGosa) Then
                        setugoari = 0
                        For k = 0 To ListBox1.Items.Count - 1   '圧縮ポイント不要。最大５０回か逆方向ループ１０回。
                            If (Val(ListBox1.Items(k).ToString) - 500000) / 10 >= CadData(j, 3) - SakuzuGosa And _
                               (Val(ListBox1.Items(k).ToString) - 500000) / 10 <= CadData(j, 3) + SakuzuGosa Then
                                setugoari = 1
                            End If
                        Next
                        If setugoari = 0 Then
                            ListBox1.Items.Add(CadData(j, 3) * 10 + 500000)
                        End If
                        setugoariy = 0
                        For k = 0 To ListBox2.Items.Count - 1   '圧縮ポイント不要。最大５０回か逆方向ループ１０回。
                            If (Val(ListBox2.Items(k).ToString) - 500000) / 10 >= CadData(j, 4) - SakuzuGosa And _
                               (Val(ListBox2.Items(k).ToString) - 500000) / 10 <= CadData(j, 4) + SakuzuGosa Then
                                setugoariy = 1
                            End If
                        Next
                        If setugoariy = 0 Then
                            ListBox2.Items.Add(CadData(j, 4) * 10 + 500000)
                        End If

                        'y軸基本セットは残りのX芯を0で登録するので、不要

                    End If
                Next j
            End If
        Next i
Label_nanamenashi:

        '統合テンシートに転記
        maincad.ProgressBar進捗.Value = 16

        '配列にポイントをECEL行列展開
        'ECEL行列展開する統合航数を計算。
        '統合Xテン航、列
        If ListBox1.Items.Count < 51 Then
            ' At most 50 X headers are used. When ListBox1 holds more, only its first 50 items are
            ' used.
            SetugoTenX = ListBox1.Items.Count
        Else
            SetugoTenX = 50
        End If

        ' Item i becomes row i + 2. Rows 0 and 1 are left for the column headers and their labels.
        For i = 0 To SetugoTenX - 1
            SetugoKekka1(i + 2, 0) = (Val(ListBox1.Items(i).ToString) - 500000) / 10
            SetugoKekka2(i + 2, 0) = (Val(ListBox1.Items(i).ToString) - 500000) / 10
            Hyo3Kekka1(i + 2, 0) = (Val(ListBox1.Items(i).ToString) - 500000) / 10
            Hyo3Kekka2(i + 2, 0) = (Val(ListBox1.Items(i).ToString) - 500000) / 10
            For j = 1 To SinCount
                ' Labels the row with ml.kjh() followed by the grid number of any column 0 = 1
                ' record whose X matches within tolerance. If several match, the last one wins.
                ' Rows with no match keep whatever label they already held.
                If SinData(j, 0) = 1 And _
                   SinData(j, 1) >= ((Val(ListBox1.Items(i).ToString) - 500000) / 10) - SakuzuGosa And _
                   SinData(j, 1) <= ((Val(ListBox1.Items(i).ToString) - 500000) / 10) + SakuzuGosa Then
                    SetugoKekka1(i + 2, 1) = ml.kjh() & SinData(j, 9)
                    SetugoKekka2(i + 2, 1) = ml.kjh() & SinData(j, 9)
                    Hyo3Kekka1(i + 2, 1) = ml.kjh() & SinData(j, 9)
                    Hyo3Kekka2(i + 2, 1) = ml.kjh() & SinData(j, 9)
                End If
            Next j
        Next i
        ' Pads rows SetugoTenX + 2 through 52 with 999999, so the lookups below do not match a
        ' padded row against normal coordinates. When 50 items are used, only row 52 is padded.
        For i = SetugoTenX To 50
            SetugoKekka1(i + 2, 0) = 999999
            SetugoKekka2(i + 2, 0) = 999999
            Hyo3Kekka1(i + 2, 0) = 999999
            Hyo3Kekka2(i + 2, 0) = 999999
        Next i

        '統合Ｙテン航、列
        If ListBox2.Items.Count < 51 Then
            ' Same cap of 50 for the Y headers.
            SetugoTenY = ListBox2.Items.Count
        Else
            SetugoTenY = 50
        End If

        For i = 0 To SetugoTenY - 1
            ' Y headers are taken from the end of ListBox2 backwards: column 2 gets the last item.
            ' With more than 50 items, the last 50 are used and the earliest ones are dropped,
            ' which is the opposite of the X side.
            SetugoKekka1(0, i + 2) = (Val(ListBox2.Items(ListBox2.Items.Count - 1 - i).ToString) - 500000) / 10
            SetugoKekka2(0, i + 2) = (Val(ListBox2.Items(ListBox2.Items.Count - 1 - i).ToString) - 500000) / 10
            Hyo3Kekka1(0, i + 2) = (Val(ListBox2.Items(ListBox2.Items.Count - 1 - i).ToString) - 500000) / 10
            Hyo3Kekka2(0, i + 2) = (Val(ListBox2.Items(ListBox2.Items.Count - 1 - i).ToString) - 500000) / 10
            For j = 1 To SinCount
                If SinData(j, 0) = 2 And _
                   SinData(j, 2) >= ((Val(ListBox2.Items(ListBox2.Items.Count - 1 - i).ToString) - 500000) / 10) - SakuzuGosa And _
                   SinData(j, 2) <= ((Val(ListBox2.Items(ListBox2.Items.Count - 1 - i).ToString) - 500000) / 10) + SakuzuGosa Then
                    ' Labels the column with ml.kji() followed by the grid number of a column 0 =
                    ' 2 record whose Y matches. As with the rows, the last match wins.
                    SetugoKekka1(1, i + 2) = ml.kji() & SinData(j, 9)
                    SetugoKekka2(1, i + 2) = ml.kji() & SinData(j, 9)
                    Hyo3Kekka1(1, i + 2) = ml.kji() & SinData(j, 9)
                    Hyo3Kekka2(1, i + 2) = ml.kji() & SinData(j, 9)
                End If
            Next j
        Next i
        ' Pads the unused Y header columns with 999999, in the same way as the rows.
        For i = SetugoTenY To 50
            SetugoKekka1(0, i + 2) = 999999
            SetugoKekka2(0, i + 2) = 999999
            Hyo3Kekka1(0, i + 2) = 999999
            Hyo3Kekka2(0, i + 2) = 999999
        Next i

        'ECELP柱入力

        maincad.ProgressBar進捗.Value = 18

        '"8"で中空間に入力したECELP集中砂数量を集計する
        For i = 1 To LineCount
            ' For each category 8 element, finds the header row matching its X and the header
            ' column matching its Y within SakuzuGosa.
            If CadData(i, 0) = 8 Then
                xhanni = 0
                yhanni = 0
                ' Scans header positions 2 to 51 only. Index j2 + 1 converts header position j2 +
                ' 2 into a 1-based cell index.
                For j2 = 0 To 49
                    If CadData(i, 1) >= Val(SetugoKekka1(j2 + 2, 0)) - SakuzuGosa And _
                       CadData(i, 1) <= Val(SetugoKekka1(j2 + 2, 0)) + SakuzuGosa Then
                        ' A later row match overwrites an earlier one until both axes have
                        ' matched. For example, X matching row 4 (j2 = 2) gives hanniX 3, and Y
                        ' matching column 7 (j2 = 5) gives hanniY 6.
                        hanniX = j2 + 1
                        xhanni = 1
                    End If

                    If CadData(i, 2) >= Val(SetugoKekka1(0, j2 + 2)) - SakuzuGosa And _
                       CadData(i, 2) <= Val(SetugoKekka1(0, j2 + 2)) + SakuzuGosa Then
                        hanniY = j2 + 1
                        yhanni = 1
                    End If
                    ' The jump happens at the first j2 where both axes have matched, even if they
                    ' matched at different j2 values.
                    If xhanni = 1 And yhanni = 1 Then
                        GoTo Label_ChkEcelSumiY
                    End If
                Next
                ' An element whose X or Y matches no header is skipped, and nothing is written for
                ' it.
                GoTo Label_ChkNextToshiHasira
Label_ChkEcelSumiY:
                ' Continuing the example, the value goes to ToshiHasira(3,6). Only elements that
                ' matched on both axes reach this line.
                ToshiHasira(hanniX, hanniY) = ml.lnv()
            End If
Label_ChkNextToshiHasira:
        Next i

        '"9"で中空間に入力したECELP集中砂数量を集計する
        For i = 1 To LineCount
            ' Category 9 uses the same header lookup as category 8.
            If CadData(i, 0) = 9 Then
                xhanni = 0
                yhanni = 0
                For j2 = 0 To 49

                    If CadData(i, 1) >= Val(SetugoKekka1(j2 + 2, 0)) - SakuzuGosa And _
                       CadData(i, 1) <= Val(SetugoKekka1(j2 + 2, 0)) + SakuzuGosa Then
                        hanniX = j2 + 1
                        xhanni = 1
                    End If

                    If CadData(i, 2) >= Val(SetugoKekka1(0, j2 + 2)) - SakuzuGosa And _
                       CadData(i, 2) <= Val(SetugoKekka1(0, j2 + 2)) + SakuzuGosa Then
                        hanniY = j2 + 1
                        yhanni = 1
                    End If
                    If xhanni = 1 And yhanni = 1 Then
                        GoTo Label_ChkEcelSumiYY
                    End If
                Next
                GoTo Label_ChkNextToshiHasiraYY
Label_ChkEcelSumiYY:
                ' Column 8 selects the target array. A value of 1 writes SumiHashira1 and 2 writes
                ' SumiHashira2; any other value writes nothing.
                If CadData(i, 8) = 1 Then
                    SumiHashira1(hanniX, hanniY) = ml.lnv()
                ElseIf CadData(i, 8) = 2 Then
                    SumiHashira2(hanniX, hanniY) = ml.lnv()
                End If
            End If
Label_ChkNextToshiHasiraYY:
        Next i

        'ECELP間仕切入力

        '"400"で中空間に入力したECELP集中砂数量を集計する
        For i = 1 To LineCount
            ' Category 400 uses the same lookup but stores values taken from the element itself
            ' rather than from ml.
            If CadData(i, 0) = 400 Then
                xhanni = 0
                yhanni = 0
                For j2 = 0 To 49
                    If CadData(i, 1) >= Val(SetugoKekka1(j2 + 2, 0)) - SakuzuGosa And _
                       CadData(i, 1) <= Val(SetugoKekka1(j2 + 2, 0)) + SakuzuGosa Then
                        hanniX = j2 + 1
                        xhanni = 1
                    End If

                    If CadData(i, 2) >= Val(SetugoKekka1(0, j2 + 2)) - SakuzuGosa And _
                       CadData(i, 2) <= Val(SetugoKekka1(0, j2 + 2)) + SakuzuGosa Then
                        hanniY = j2 + 1
                        yhanni = 1
                    End If
                    If xhanni = 1 And yhanni = 1 Then
                        GoTo Label_ChkEcelSumiYYY
                    End If
                Next
                GoTo Label_ChkNextKanaYYY
Label_ChkEcelSumiYYY:
                ' Columns 10 and 11 of the element are copied into the cell. Column 8 chooses
                ' between the 1 and 2 arrays, as for category 9.
                If CadData(i, 8) = 1 Then
                    KanaNyuroku1(hanniX, hanniY) = CadData(i, 10)
                    NchiNyuroku1(hanniX, hanniY) = CadData(i, 11)
                ElseIf CadData(i, 8) = 2 Then
                    KanaNyuroku2(hanniX, hanniY) = CadData(i, 10)
                    NchiNyuroku2(hanniX, hanniY) = CadData(i, 11)
                End If
            End If
Label_ChkNextKanaYYY:
        Next i

    End Sub


End Class
