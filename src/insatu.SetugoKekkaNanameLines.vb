' Builds the joint-result grids for inclined lines before printing, by merging each line's joint
' table into the shared result grids held in mh. For every inclined line it clears the two joint
' tables, fills and calculates them, then copies each joint's value and label into any grid cell
' whose row and column headers match the joint's coordinates within mh.SakuzuGosa. A cell is only
' overwritten by a larger value, so across all lines it keeps the maximum. A final pass merges the
' second grid's label into the first and blanks values carrying the merged marker.
Partial Public Class insatu
    Inherits Form

    Private Sub CalcSetugoKekkaNanameLines()
        Dim Tate As Integer
        Dim Yoko As Integer
        Dim K As Integer
        Dim Kc As Integer
        Dim Aa As Object
        Dim A5 As Object
        Dim NtoriStr As String = ""
        Dim NtoriStr2 As String = ""
        '傾斜線接合情報の印刷	
        If mh.NanameSinCount = 0 Then Exit Sub
        ' Set only when at least one inclined line exists, since the method exits before this
        ' otherwise.
        mh.JikuHyoji = 3 '印刷モードは軸、層更新

        ' Limits the scan to 50 rows and columns: 10 list items give Aa = 9 (result rows 2 to 11),
        ' while 60 items give 49. An empty list gives -1, so the inner loops never run.
        If ListBox1.Items.Count < 51 Then Aa = ListBox1.Items.Count - 1 Else Aa = 49
        If ListBox2.Items.Count < 51 Then A5 = ListBox2.Items.Count - 1 Else A5 = 49

        For K = 1 To mh.NanameSinCount

            ' Clears the previous line's joint rows so stale entries cannot match during this
            ' pass.
            For Yoko = 0 To 53
                For Tate = 0 To 30
                    mh.KenkokuSetugo1(Yoko, Tate) = 0
                    mh.KenkokuSetugo2(Yoko, Tate) = 0
                Next Tate
            Next Yoko
            ' Stores the current line index before the fill and calculation calls below.
            mh.NTori = K

            FillKenkokuSetugoNanameLine() '接合表にデータ入力

            RunSetugoKeisanAll() '交差点の接合耐力と補強筋量の計算

            ' Each joint row is tested against every grid cell in range, so a cost of joints ×
            ' rows × columns per line.
            For Kc = 1 To mh.KenkokuSetugoCount

                For Yoko = 0 To Aa
                    For Tate = 0 To A5

                        ' Column 15 is copied only when its Val is zero. Otherwise the string
                        ' stays empty, and the row matches only if that equals ml.lnv().
                        NtoriStr = ""
                        If Val(mh.KenkokuSetugo1(Kc, 15)) = 0 Then NtoriStr = mh.KenkokuSetugo1(Kc, 15)
                        NtoriStr2 = ""
                        If Val(mh.KenkokuSetugo2(Kc, 15)) = 0 Then NtoriStr2 = mh.KenkokuSetugo2(Kc, 15)

                        ' Result grids carry headers in row 0 and column 0, hence the +2 offset. A
                        ' cell matches when its row header is within ±mh.SakuzuGosa of column 1
                        ' and its column header is within that range of column 16.
                        If (mh.SetugoKekka1(Yoko + 2, 0) >= (mh.KenkokuSetugo1(Kc, 1) - mh.SakuzuGosa)) And
                            (mh.SetugoKekka1(Yoko + 2, 0) <= (mh.KenkokuSetugo1(Kc, 1) + mh.SakuzuGosa)) And
                            (mh.SetugoKekka1(0, Tate + 2) >= (mh.KenkokuSetugo1(Kc, 16) - mh.SakuzuGosa)) And
                            (mh.SetugoKekka1(0, Tate + 2) <= (mh.KenkokuSetugo1(Kc, 16) + mh.SakuzuGosa)) And NtoriStr = ml.lnv() Then
                            ' A zero in column 23 selects the column 11 value, rounded, with label
                            ' column 13. Otherwise column 23 is copied unrounded, with label
                            ' column 26.
                            If Val(mh.KenkokuSetugo1(Kc, 23)) = 0 Then
                                ' Writing only into an empty or smaller cell keeps the maximum
                                ' across all joints and lines.
                                If Val(mh.SetugoKekka1(Yoko + 2, Tate + 2)) = 0 Or Val(mh.SetugoKekka1(Yoko + 2, Tate + 2)) < Val(mh.KenkokuSetugo1(Kc, 11)) Then
                                    If mh.KenkokuSetugo1(Kc, 11) < 0 Then
                                        ' Rounds half away from zero to two decimals: -1.236 gives
                                        ' Fix(-124.1) = -124, which is -1.24.
                                        mh.SetugoKekka1(Yoko + 2, Tate + 2) = Fix((mh.KenkokuSetugo1(Kc, 11) * 100) - 0.5) / 100
                                    Else
                                        mh.SetugoKekka1(Yoko + 2, Tate + 2) = Fix((mh.KenkokuSetugo1(Kc, 11) * 100) + 0.5) / 100
                                    End If
                                    ' Input grids use a +1 offset against the result grids' +2. A
                                    ' positive input value above the result replaces the label
                                    ' with ml.mao() followed by the kana entry.
                                    If Val(mh.SetugoKekka1(Yoko + 2, Tate + 2)) < Val(mh.NchiNyuroku1(Yoko + 1, Tate + 1)) And Val(mh.NchiNyuroku1(Yoko + 1, Tate + 1)) > 0 Then
                                        mh.Hyo3Kekka1(Yoko + 2, Tate + 2) = ml.mao() & mh.KanaNyuroku1(Yoko + 1, Tate + 1)
                                    Else
                                        mh.Hyo3Kekka1(Yoko + 2, Tate + 2) = mh.KenkokuSetugo1(Kc, 13)
                                    End If
                                End If
                            Else
                                If Val(mh.SetugoKekka1(Yoko + 2, Tate + 2)) = 0 Or Val(mh.SetugoKekka1(Yoko + 2, Tate + 2)) < Val(mh.KenkokuSetugo1(Kc, 23)) Then
                                    mh.SetugoKekka1(Yoko + 2, Tate + 2) = mh.KenkokuSetugo1(Kc, 23)
                                    If Val(mh.SetugoKekka1(Yoko + 2, Tate + 2)) < Val(mh.NchiNyuroku1(Yoko + 1, Tate + 1)) And Val(mh.NchiNyuroku1(Yoko + 1, Tate + 1)) > 0 Then
                                        mh.Hyo3Kekka1(Yoko + 2, Tate + 2) = ml.mao() & mh.KanaNyuroku1(Yoko + 1, Tate + 1)
                                    Else
                                        mh.Hyo3Kekka1(Yoko + 2, Tate + 2) = mh.KenkokuSetugo1(Kc, 26)
                                    End If
                                End If
                            End If
                        End If
                        ' The second grid uses column 10 and has no column 23 alternative, so it
                        ' always takes the rounded value with label column 13.
                        If (Val(mh.SetugoKekka2(Yoko + 2, 0)) >= (Val(mh.KenkokuSetugo2(Kc, 1)) - mh.SakuzuGosa)) And
                            (Val(mh.SetugoKekka2(Yoko + 2, 0)) <= (Val(mh.KenkokuSetugo2(Kc, 1)) + mh.SakuzuGosa)) And
                            (Val(mh.SetugoKekka2(0, Tate + 2)) >= (Val(mh.KenkokuSetugo2(Kc, 16)) - mh.SakuzuGosa)) And
                            (Val(mh.SetugoKekka2(0, Tate + 2)) <= (Val(mh.KenkokuSetugo2(Kc, 16)) + mh.SakuzuGosa)) And NtoriStr2 = ml.lnv() Then
                            If Val(mh.SetugoKekka2(Yoko + 2, Tate + 2)) = 0 Or Val(mh.SetugoKekka2(Yoko + 2, Tate + 2)) < Val(mh.KenkokuSetugo2(Kc, 10)) Then
                                If mh.KenkokuSetugo2(Kc, 10) < 0 Then
                                    mh.SetugoKekka2(Yoko + 2, Tate + 2) = Fix((mh.KenkokuSetugo2(Kc, 10) * 100) - 0.5) / 100
                                Else
                                    mh.SetugoKekka2(Yoko + 2, Tate + 2) = Fix((mh.KenkokuSetugo2(Kc, 10) * 100) + 0.5) / 100
                                End If
                                If Val(mh.SetugoKekka2(Yoko + 2, Tate + 2)) < Val(mh.NchiNyuroku2(Yoko + 1, Tate + 1)) And Val(mh.NchiNyuroku2(Yoko + 1, Tate + 1)) > 0 Then
                                    mh.Hyo3Kekka2(Yoko + 2, Tate + 2) = ml.mao() & mh.KanaNyuroku2(Yoko + 1, Tate + 1)
                                Else
                                    mh.Hyo3Kekka2(Yoko + 2, Tate + 2) = mh.KenkokuSetugo2(Kc, 13)
                                End If
                            End If
                        End If
                    Next Tate
                Next Yoko

            Next Kc

        Next K
        '記号組み合わせ	
        For Yoko = 1 To 52
            ' Result cell (Yoko, Tate) corresponds to input cell (Yoko-1, Tate-1), matching the
            ' offsets used above.
            For Tate = 1 To 52
                ' Both grids must hold a nonzero value, and the first must be below the second
                ' grid's value or its input value.
                If Val(mh.SetugoKekka1(Yoko, Tate)) <> 0 And Val(mh.SetugoKekka2(Yoko, Tate)) <> 0 _
                    And (Val(mh.SetugoKekka1(Yoko, Tate)) < Val(mh.SetugoKekka2(Yoko, Tate)) Or
                        Val(mh.SetugoKekka1(Yoko, Tate)) < Val(mh.NchiNyuroku2(Yoko - 1, Tate - 1))) Then
                    ' When the first grid has its own positive input, the merge also requires that
                    ' input to be below the second grid's value or input.
                    If Val(mh.NchiNyuroku1(Yoko - 1, Tate - 1)) > 0 Then
                        If Val(mh.NchiNyuroku1(Yoko - 1, Tate - 1)) < Val(mh.SetugoKekka2(Yoko, Tate)) Or
                            Val(mh.NchiNyuroku1(Yoko - 1, Tate - 1)) < Val(mh.NchiNyuroku2(Yoko - 1, Tate - 1)) Then
                            If mh.Hyo3Kekka1(Yoko, Tate) <> mh.Hyo3Kekka2(Yoko, Tate) Then
                                btv = mh.Hyo3Kekka2(Yoko, Tate)
                                ' Mid drops exactly one leading character, so a prefixed label is
                                ' not double-marked when ml.luy() is prepended.
                                If Strings.Left(btv, 1) = ml.mao() Then btv = Mid(btv, 2)
                                mh.Hyo3Kekka1(Yoko, Tate) = ml.luy() & btv
                            End If
                        End If
                    Else
                        If mh.Hyo3Kekka1(Yoko, Tate) <> mh.Hyo3Kekka2(Yoko, Tate) Then
                            btv = mh.Hyo3Kekka2(Yoko, Tate)
                            If Strings.Left(btv, 1) = ml.mao() Then btv = Mid(btv, 2)
                            mh.Hyo3Kekka1(Yoko, Tate) = ml.luy() & btv
                        End If
                    End If
                End If
            Next Tate
        Next Yoko
        '同一記号消去
        For Yoko = 1 To 52
            For Tate = 1 To 52
                ' Runs after the combination pass, which writes the ml.luy() prefix in this
                ' method. Those cells lose their numeric value but keep the merged label.
                If Strings.Left(mh.Hyo3Kekka1(Yoko, Tate), 1) = ml.luy() Then
                    mh.SetugoKekka1(Yoko, Tate) = ""
                End If
            Next Tate
        Next Yoko
    End Sub
End Class
