' Fills in joint-calculation results for each storey level that has braced walls (SinData columns
' 0 and 7 both 2, level in column 9), working from the lowest such level upward through mh.YTori.
' For each level it clears and refills the KenkokuSetugo1/2 work arrays, runs the calculation, and
' finds the result column k whose header in SetugoKekka1 row 1 carries that level. Matching rows
' are then copied, rounded, into SetugoKekka1/2 column k, with Hyo3Kekka1/2 marked where the value
' falls below the input value. Control then jumps to nan to pick the next higher level, and the
' routine returns once no higher level is left.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    Private Sub CalcSetugoKekkaXLines()

        '第一段

        Dim ii2, i, j, k As Integer
        Dim wor As String
        Dim wor2 As String

        wor = ""
        wor2 = ""

        ' YTori 0 means no level found yet, so the scan below keeps the smallest braced-wall
        ' level; with levels 3, 1 and 2 it ends at 1.
        mh.JikuHyoji = 1
        mh.YTori = 0

        Dim ii1 As Integer

        '一段目である壁［種類:筋交い］の最上階レベルを算出

        '最上階値= mh.YTori
        '最上階値が同じ２段以上の筋交いにまたがる場合は”0”が入る

        For ii1 = 1 To mh.SinCount
            If mh.SinData(ii1, 0) = 2 And mh.SinData(ii1, 7) = 2 Then
                If mh.YTori = 0 Then
                    mh.YTori = mh.SinData(ii1, 9)
                ElseIf mh.YTori > mh.SinData(ii1, 9) Then
                    mh.YTori = mh.SinData(ii1, 9)
                End If
            End If
        Next

        GoTo fu

        '２段目以降の「最上階＝mh.YTori」は次のロジックで求める

nan:

        ''筋交いが同じ階にある壁だけで無い場合
        If mh.YTori < mh.YSinCount Then
            ' Tries YTori+1, YTori+2, … up to YSinCount and stops at the first level with a braced
            ' wall, so empty levels are skipped. For example, from 1 with only 3 present, it moves
            ' to 3.
            For j = 1 To mh.YSinCount - mh.YTori
                For ii1 = 1 To mh.SinCount
                    If mh.SinData(ii1, 0) = 2 And mh.SinData(ii1, 7) = 2 And mh.YTori + j = mh.SinData(ii1, 9) Then
                        mh.YTori = mh.SinData(ii1, 9)
                        GoTo fu
                    End If
                Next
            Next
            Return
        Else
            Return
        End If
fu:

        ' The work arrays are zeroed for every level, so no values from the previous level remain.
        For i = 0 To 53
            For j = 0 To 30
                mh.KenkokuSetugo1(i, j) = 0
                mh.KenkokuSetugo2(i, j) = 0
            Next
        Next

        mh.WidthSantei()

        Dim maxi

        FillKenkokuSetugoXLine()

        RunSetugoKeisanAll()

        If ListBox2.Items.Count < 51 Then
            maxi = ListBox2.Items.Count - 1
        Else
            maxi = 50
        End If

        For i = 0 To CInt(maxi)
            ' Mid(…, 2) drops the header's first character and Val reads the number that follows.
            ' If no column matches the level, nothing is written and the next level is tried.
            If mh.YTori = Val(Mid(mh.SetugoKekka1(1, i + 2), 2)) Then
                k = i + 2
                GoTo ari
            End If
        Next

        GoTo nan

ari:

        If ListBox1.Items.Count < 51 Then
            maxi = ListBox1.Items.Count - 1
        Else
            maxi = 49
        End If

        For i = 0 To CInt(maxi)
            For j = 0 To CInt(maxi)
                wor = ""
                ' Column 15 is compared only when it is not numeric or is zero; otherwise wor
                ' stays empty and the row is skipped.
                If Val(mh.KenkokuSetugo1(j + 1, 15)) = 0 Then
                    wor = mh.KenkokuSetugo1(j + 1, 15)
                End If

                wor2 = ""
                If Val(mh.KenkokuSetugo2(j + 1, 15)) = 0 Then
                    wor2 = mh.KenkokuSetugo2(j + 1, 15)
                End If


                ' A result row matches a work row by name, from column 0 against column 1. A
                ' nonzero column 23 replaces the computed column 11 value and its label from
                ' column 26.
                If mh.SetugoKekka1(i + 2, 0) = mh.KenkokuSetugo1(j + 1, 1) And wor = ml.lnv Then
                    If Val(mh.KenkokuSetugo1(j + 1, 23)) = 0 Then
                        If mh.KenkokuSetugo1(j + 1, 11) < 0 Then
                            ' Rounds half away from zero to two decimals: 1.235 becomes 1.24, and
                            ' -1.236 gives -124.1, Fix -124, so -1.24.
                            mh.SetugoKekka1(i + 2, k) = Fix(mh.KenkokuSetugo1(j + 1, 11) * 100 - 0.5) / 100
                        Else
                            mh.SetugoKekka1(i + 2, k) = Fix(mh.KenkokuSetugo1(j + 1, 11) * 100 + 0.5) / 100
                        End If
                        '節構法で結べる数値より接合部が下回る場合、筋交い耐力の項目にＮＧをたてる
                        If Val(mh.SetugoKekka1(i + 2, k)) < Val(mh.NchiNyuroku1(i + 1, k - 1)) And _
                            Val(mh.NchiNyuroku1(i + 1, k - 1)) > 0 Then
                            mh.Hyo3Kekka1(i + 2, k) = ml.mao & mh.KanaNyuroku1(i + 1, k - 1)
                        Else
                            mh.Hyo3Kekka1(i + 2, k) = mh.KenkokuSetugo1(j + 1, 13)
                        End If
                    Else
                        mh.SetugoKekka1(i + 2, k) = mh.KenkokuSetugo1(j + 1, 23)
                        '節構法で結べる数値より接合部が下回る場合、筋交い耐力の項目にＮＧをたてる
                        If Val(mh.SetugoKekka1(i + 2, k)) < Val(mh.NchiNyuroku1(i + 1, k - 1)) And _
                             Val(mh.NchiNyuroku1(i + 1, k - 1)) > 0 Then
                            mh.Hyo3Kekka1(i + 2, k) = ml.mao & mh.KanaNyuroku1(i + 1, k - 1)
                        Else
                            mh.Hyo3Kekka1(i + 2, k) = mh.KenkokuSetugo1(j + 1, 26)
                        End If
                    End If
                End If


                If mh.SetugoKekka2(i + 2, 0) = mh.KenkokuSetugo2(j + 1, 1) And wor2 = ml.lnv Then
                    If mh.KenkokuSetugo2(j + 1, 10) < 0 Then
                        mh.SetugoKekka2(i + 2, k) = Fix(mh.KenkokuSetugo2(j + 1, 10) * 100 - 0.5) / 100
                    Else
                        mh.SetugoKekka2(i + 2, k) = Fix(mh.KenkokuSetugo2(j + 1, 10) * 100 + 0.5) / 100
                    End If
                    '節構法で結べる数値より接合部が下回る場合、筋交い耐力の項目にＮＧをたてる
                    If Val(mh.SetugoKekka2(i + 2, k)) < Val(mh.NchiNyuroku2(i + 1, k - 1)) And _
                         Val(mh.NchiNyuroku2(i + 1, k - 1)) > 0 Then
                        mh.Hyo3Kekka2(i + 2, k) = ml.mao & mh.KanaNyuroku2(i + 1, k - 1)
                    Else
                        mh.Hyo3Kekka2(i + 2, k) = mh.KenkokuSetugo2(j + 1, 13)
                    End If

                End If

            Next j

        Next i

        ' After a level is written, the search continues upward from the current YTori.
        GoTo nan

    End Sub

End Class
