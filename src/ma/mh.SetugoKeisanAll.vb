' Computes the per-row joint results held in KenkokuSetugo2 (the T side) and KenkokuSetugo1 (the C
' side) in fixed stages, where each stage reads columns written by earlier ones. Column 6 widths
' are set first, then a SetugoKeisanAllahosei routine runs. Column 8 shares and column 9 ratios
' are then chosen by matching each row's column 1 position against CadData entries that lie on the
' current SinData grid line within SakuzuGosa. Columns 10 and 11 combine these into rounded
' values, T and C rows up to five rows apart are paired through N1N2Keisan, and the final loops
' map the results to stepped values and KanaITIRAN labels.
Imports KabeChk6
Namespace Global.ma
    Partial Module mh
        ''' <summary>
        ''' Takes no arguments and returns nothing. Every input and result passes through
        ''' module-level state (the KenkokuSetugo arrays, CadData, SinData, the XWidth/YWidth pairs,
        ''' JikuHyoji, YTori, XTori, SakuzuGosa and others), so that state must be filled before the
        ''' call. Every GoTo in the body jumps forward, either to a later stage or to a loop's Next,
        ''' so no stage runs twice in one call.
        ''' </summary>
        Public Sub SetugoKeisanAll()

            ' EsigmaX1 is scratch shared by two stages. It first holds the rounded C-plus-T sum
            ' that becomes column 11, and later the T-to-C distance that is written to column 24
            ' of a paired row.
            Dim EsigmaX1, EsigmaX2, EsigmaY As Single
            Dim n, k, i, i2, j As Integer
            ' MMM2$ to MMM5$ take the text of column 15 or 17 only when Val reads that cell as
            ' zero. A cell holding a nonzero number therefore never equals ml.lnv(), and the row
            ' is treated as not flagged.
            Dim MMM1$, MMM2$, MMM3$, MMM4$, MMM5$, MMM6$, MMM7$
            MMM1$ = ""
            MMM2$ = ""
            MMM3$ = ""
            MMM4$ = ""
            MMM5$ = ""
            MMM6$ = ""
            MMM7$ = ""
            EsigmaX1 = 0 : EsigmaX2 = 0 : EsigmaY = 0
            Dim MSChk As Boolean
            Dim MSChk2 As Boolean
            ' KKX1/KKY1 and KKX2/KKY2 hold the C and T widths of the current row while column 6 is
            ' computed; every pass of the first loop overwrites them.
            Dim KKX1, KKX2, KKY1, KKY2 As Single
            MSChk = False
            MSChk2 = False
            KKX1 = 0 : KKX2 = 0 : KKY1 = 0 : KKY2 = 0

            ' This loop runs over every row before anything else, because the later column 10
            ' stage reads column 6 on both sides.
            For n = 1 To KenkokuSetugoCount
                '****等価節点幅の計算*******
                If Val(KenkokuSetugo2(n, 29)) > 0 Then
                    KKY2 = Val(KenkokuSetugo2(n, 2)) + Val(KenkokuSetugo2(n, 29))
                Else
                    KKY2 = Val(KenkokuSetugo2(n, 2))
                End If
                If Val(KenkokuSetugo2(n, 30)) > 0 Then
                    KKX2 = Val(KenkokuSetugo2(n, 4)) + Val(KenkokuSetugo2(n, 30))
                Else
                    KKX2 = Val(KenkokuSetugo2(n, 4))
                End If
                '***************************

                '****等価節点幅の計算*******
                If Val(KenkokuSetugo1(n, 29)) > 0 Then
                    KKY1 = Val(KenkokuSetugo1(n, 2)) + Val(KenkokuSetugo1(n, 29))
                Else
                    KKY1 = Val(KenkokuSetugo1(n, 2))
                End If
                If Val(KenkokuSetugo1(n, 30)) > 0 Then
                    KKX1 = Val(KenkokuSetugo1(n, 4)) + Val(KenkokuSetugo1(n, 30))
                Else
                    KKX1 = Val(KenkokuSetugo1(n, 4))
                End If
                '***************************

                KenkokuSetugo1(n, 6) = Math.Abs(KKY1 - KKX1)
                ' Column 6 is the absolute gap between the adjusted column 2 and column 4 values,
                ' so their order does not matter. Example: column 2 = 120, column 29 = 30, column
                ' 4 = 100 and column 30 blank give KKY = 150, KKX = 100 and column 6 = 50.
                KenkokuSetugo2(n, 6) = Math.Abs(KKY2 - KKX2)

            Next n

            ' The chosen SetugoKeisanAllahosei routine runs only after column 6 is filled for all
            ' rows, and before columns 6 and 7 are read at label 1212. NSUJIKAICHK alone decides
            ' which routine is called.
            If NSUJIKAICHK = True Then
                SetugoKeisanAllahosei1()
            Else
                SetugoKeisanAllahosei2()

            End If

            ' SumiKakuChk becomes True when at least one CadData entry in 1..LineCount has column
            ' 0 equal to 9 (called type-9 below). For the whole call it then decides whether
            ' matching uses type-9 entries or type-7 entries, whose two endpoints are both
            ' checked.
            SumiKakuChk = False

            For i = 1 To LineCount
                If CadData(i, 0) = 9 Then
                    SumiKakuChk = True
                    Exit For
                End If
            Next

            If SumiKakuChk = True Then

                ' With JikuHyoji = 3, the NanameDesumiARI and NanameL calls replace the column 8
                ' and column 9 loops entirely. Because of the jump to 1212, this routine sets
                ' neither column in that case.
                If JikuHyoji = 3 Then
                    NanameDesumiARI()
                    NanameL()
                    GoTo 1212
                End If

                ' Column 8 pass used when type-9 entries exist. Each row starts at 0.5 on both
                ' sides and is raised to 0.8 on the side whose position coincides with a matching
                ' entry.
                For n = 1 To KenkokuSetugoCount


                    ' LLL is module-level, so it is cleared for every row. It becomes 1 once any
                    ' type-9 entry with CadData column 8 of 1 or 2 lies on a matching grid line,
                    ' whether or not the row's position matched that entry.
                    LLL = 0
                    KenkokuSetugo2(n, 8) = 0.5 '荷重の分担率（T）
                    KenkokuSetugo1(n, 8) = 0.5 '荷重の分担率（C）

                    If JikuHyoji = 1 Then '切り板
                        For k = 1 To SinCount
                            ' A grid line matches when its SinData column 0 is 2 and its column 9
                            ' equals YTori. A type-9 entry lies on that line when the entry's
                            ' column 2 is within SakuzuGosa of the line's column 2. CadData column
                            ' 8 picks the side: 1 compares the C position, 2 the T position, each
                            ' against the entry's column 1.
                            If SinData(k, 0) = 2 And SinData(k, 9) = YTori Then
                                For i = 1 To LineCount
                                    If CadData(i, 0) = 9 And CadData(i, 8) = 1 _
                                  And CadData(i, 2) >= SinData(k, 2) - SakuzuGosa And CadData(i, 2) <= SinData(k, 2) + SakuzuGosa Then '条件にあてはまる格子梁が存在した時の処理
                                        ' Both ends of the band are inclusive. Example: with
                                        ' SakuzuGosa = 5 and CadData column 1 = 1000, C positions
                                        ' 995 through 1005 match; 1005.1 does not match and keeps
                                        ' 0.5.
                                        If KenkokuSetugo1(n, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 1) + SakuzuGosa Then
                                            KenkokuSetugo1(n, 8) = 0.8
                                        End If
                                        LLL = 1
                                    ElseIf CadData(i, 0) = 9 And CadData(i, 8) = 2 _
                                        And CadData(i, 2) >= SinData(k, 2) - SakuzuGosa And CadData(i, 2) <= SinData(k, 2) + SakuzuGosa Then
                                        If KenkokuSetugo2(n, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo2(n, 1) <= CadData(i, 1) + SakuzuGosa Then
                                            KenkokuSetugo2(n, 8) = 0.8
                                        End If
                                        LLL = 1
                                    End If
                                Next i

                                ' Only the first matching grid line that carries a qualifying
                                ' type-9 entry is used; later lines with the same YTori are not
                                ' examined for this row.
                                If LLL = 1 Then Exit For
                            End If
                        Next k

                    ElseIf JikuHyoji = 2 Then '縦板

                        ' Same as the JikuHyoji = 1 case with the axes swapped. The grid line is a
                        ' SinData type 1 row whose column 9 equals XTori, entries lie on it
                        ' through CadData column 1, and positions are compared with CadData column
                        ' 2.
                        For k = 1 To SinCount

                            If SinData(k, 0) = 1 And SinData(k, 9) = XTori Then

                                For i = 1 To LineCount

                                    If CadData(i, 0) = 9 And CadData(i, 8) = 1 _
                                      And CadData(i, 1) >= SinData(k, 1) - SakuzuGosa And CadData(i, 1) <= SinData(k, 1) + SakuzuGosa Then
                                        If KenkokuSetugo1(n, 1) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 2) + SakuzuGosa Then
                                            KenkokuSetugo1(n, 8) = 0.8
                                        End If
                                        LLL = 1
                                    ElseIf CadData(i, 0) = 9 And CadData(i, 8) = 2 _
                                      And CadData(i, 1) >= SinData(k, 1) - SakuzuGosa And CadData(i, 1) <= SinData(k, 1) + SakuzuGosa Then
                                        If KenkokuSetugo2(n, 1) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo2(n, 1) <= CadData(i, 2) + SakuzuGosa Then
                                            KenkokuSetugo2(n, 8) = 0.8
                                        End If
                                        LLL = 1
                                    End If

                                Next i

                                If LLL = 1 Then Exit For

                            End If

                        Next k

                    End If


                Next n

                ' Skips the type-7 column 8 pass, so exactly one of the two column 8 passes runs,
                ' selected by SumiKakuChk.
                GoTo 2322


            End If

            ' Reached only when no type-9 entry exists; in the JikuHyoji = 3 case,
            ' NanameDesumiNASHI is called here instead of NanameDesumiARI.
            If JikuHyoji = 3 Then
                NanameDesumiNASHI()
                NanameL()
                GoTo 1212
            End If

            ' Column 8 pass for drawings without type-9 entries. It matches type-7 entries and,
            ' failing that, falls back to the end-of-width check below.
            For n = 1 To KenkokuSetugoCount

                LLL = 0
                KenkokuSetugo2(n, 8) = 0.5 '荷重の分担率（T）
                KenkokuSetugo1(n, 8) = 0.5 '荷重の分担率（C）

                If JikuHyoji = 1 Then '切り板

                    For k = 1 To SinCount

                        If SinData(k, 0) = 2 And SinData(k, 9) = YTori Then

                            For i = 1 To LineCount

                                ' A type-7 entry counts only when both its column 2 and column 4
                                ' coordinates lie within SakuzuGosa of the line, so that it runs
                                ' along the line. The row matches when its position is near either
                                ' endpoint coordinate, column 1 or column 3. Example: endpoints at
                                ' 0 and 3000 with tolerance 5 raise rows at 2 or 2998, but not a
                                ' row at 1500.
                                If CadData(i, 0) = 7 And CadData(i, 8) = 1 _
                              And CadData(i, 2) >= SinData(k, 2) - SakuzuGosa And CadData(i, 2) <= SinData(k, 2) + SakuzuGosa _
                              And CadData(i, 4) >= SinData(k, 2) - SakuzuGosa And CadData(i, 4) <= SinData(k, 2) + SakuzuGosa Then
                                    If KenkokuSetugo1(n, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 1) + SakuzuGosa Or _
                                      KenkokuSetugo1(n, 1) >= CadData(i, 3) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 3) + SakuzuGosa Then
                                        KenkokuSetugo1(n, 8) = 0.8
                                    End If
                                    LLL = 1

                                ElseIf CadData(i, 0) = 7 And CadData(i, 8) = 2 _
                                And CadData(i, 2) >= SinData(k, 2) - SakuzuGosa And CadData(i, 2) <= SinData(k, 2) + SakuzuGosa _
                                And CadData(i, 4) >= SinData(k, 2) - SakuzuGosa And CadData(i, 4) <= SinData(k, 2) + SakuzuGosa Then
                                    If KenkokuSetugo2(n, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo2(n, 1) <= CadData(i, 1) + SakuzuGosa Or _
                                    KenkokuSetugo2(n, 1) >= CadData(i, 3) - SakuzuGosa And KenkokuSetugo2(n, 1) <= CadData(i, 3) + SakuzuGosa Then
                                        KenkokuSetugo2(n, 8) = 0.8
                                    End If
                                    LLL = 1
                                End If
                            Next i

                            ' The jump to 3383 lands on Next n, so a line carrying any qualifying
                            ' type-7 entry skips the end-of-width handling for this row.
                            If LLL = 1 Then GoTo 3383

                        End If

                    Next k

                    '端数処理
                    If XWidth1(0) <> XWidth1(1) Then

                        ' Reached only when no qualifying entry was found on any matching line,
                        ' and only when the two XWidth1 values differ. T rows are compared with
                        ' the XWidth2 pair and C rows with the XWidth1 pair, using exact equality
                        ' without the SakuzuGosa band; a match gives 0.8.
                        If KenkokuSetugo2(n, 1) = XWidth2(0) Or KenkokuSetugo2(n, 1) = XWidth2(1) Then
                            KenkokuSetugo2(n, 8) = 0.8
                        End If

                        If KenkokuSetugo1(n, 1) = XWidth1(0) Or KenkokuSetugo1(n, 1) = XWidth1(1) Then
                            KenkokuSetugo1(n, 8) = 0.8
                        End If

                    End If
                    '**********


                ElseIf JikuHyoji = 2 Then '縦板

                    ' Mirror of the JikuHyoji = 1 type-7 search with columns 1/3 and 2/4 swapped;
                    ' a change to one copy needs the same change in the other.
                    For k = 1 To SinCount

                        If SinData(k, 0) = 1 And SinData(k, 9) = XTori Then

                            For i = 1 To LineCount

                                If CadData(i, 0) = 7 And CadData(i, 8) = 1 _
                                And CadData(i, 1) >= SinData(k, 1) - SakuzuGosa And CadData(i, 1) <= SinData(k, 1) + SakuzuGosa _
                                And CadData(i, 3) >= SinData(k, 1) - SakuzuGosa And CadData(i, 3) <= SinData(k, 1) + SakuzuGosa Then
                                    If KenkokuSetugo1(n, 1) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 2) + SakuzuGosa Or _
                                    KenkokuSetugo1(n, 1) >= CadData(i, 4) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 4) + SakuzuGosa Then
                                        KenkokuSetugo1(n, 8) = 0.8
                                    End If
                                    LLL = 1

                                ElseIf CadData(i, 0) = 7 And CadData(i, 8) = 2 _
                                And CadData(i, 1) >= SinData(k, 1) - SakuzuGosa And CadData(i, 1) <= SinData(k, 1) + SakuzuGosa _
                                And CadData(i, 3) >= SinData(k, 1) - SakuzuGosa And CadData(i, 3) <= SinData(k, 1) + SakuzuGosa Then
                                    If KenkokuSetugo2(n, 1) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo2(n, 1) <= CadData(i, 2) + SakuzuGosa Or _
                                    KenkokuSetugo2(n, 1) >= CadData(i, 4) - SakuzuGosa And KenkokuSetugo2(n, 1) <= CadData(i, 4) + SakuzuGosa Then
                                        KenkokuSetugo2(n, 8) = 0.8
                                    End If
                                    LLL = 1

                                End If

                            Next i

                            If LLL = 1 Then GoTo 3383

                        End If

                    Next k


                    '端数処理
                    If YWidth1(0) <> YWidth1(1) Then

                        ' Mirror of the XWidth fallback using the YWidth pairs, again with exact
                        ' equality.
                        If KenkokuSetugo2(n, 1) = YWidth2(0) Or KenkokuSetugo2(n, 1) = YWidth2(1) Then
                            KenkokuSetugo2(n, 8) = 0.8
                        End If

                        If KenkokuSetugo1(n, 1) = YWidth1(0) Or KenkokuSetugo1(n, 1) = YWidth1(1) Then
                            KenkokuSetugo1(n, 8) = 0.8
                        End If

                    End If
                    '**********

                End If
3383:
            Next n

2322:

            ' Column 9 stage. Every row starts with T at 0.6 and C at 1, and the branches below
            ' only overwrite these values. GoTo 9987 and an Exit For out of the k loop both end
            ' work on the row, because nothing follows the k loop before Next n.
            For n = 1 To KenkokuSetugoCount

                LLL = 0
                ' j becomes 1 when a type-7 C entry runs along the line in the general branches.
                ' It then prevents the later 1.2 assignments, which test for j = 0.
                j = 0
                KenkokuSetugo2(n, 9) = 0.6 'T座屈長さ比
                KenkokuSetugo1(n, 9) = 1 '圧縮ボルト孔による有効断面比
                MMM2$ = ""
                ' MMM2$ is taken from the T side's column 15. Throughout this stage it is compared
                ' with ml.lnv() to choose between two rule sets for the C value.
                If Val(KenkokuSetugo2(n, 15)) = 0 Then MMM2$ = KenkokuSetugo2(n, 15)


                ' Special branch for JikuHyoji = 1 when both XWidth2 values are equal and
                ' HariXWidth2 is zero. Any other JikuHyoji = 1 case falls to the general branch
                ' further down.
                If JikuHyoji = 1 And XWidth2(0) = XWidth2(1) And HariXWidth2 = 0 Then

                    For k = 1 To SinCount

                        If SinData(k, 0) = 2 And SinData(k, 9) = YTori Then

                            ' For a flagged T row with type-9 entries, C becomes 0.6 when a type-9
                            ' C entry on the line sits at the C position. Failing that, C becomes
                            ' 1.2 when a type-9 T entry sits at the T position, unless L1HasiraCHK
                            ' holds. In every path the first matching grid line ends the row, and
                            ' otherwise C stays 1.
                            If MMM2$ = ml.lnv() Then
                                If SumiKakuChk = True Then
                                    For i = 1 To LineCount
                                        If CadData(i, 0) = 9 And CadData(i, 8) = 1 Then
                                            If KenkokuSetugo1(n, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 1) + SakuzuGosa _
                                  And CadData(i, 2) >= SinData(k, 2) - SakuzuGosa And CadData(i, 2) <= SinData(k, 2) + SakuzuGosa Then
                                                KenkokuSetugo1(n, 9) = 0.6
                                                GoTo 9987
                                            End If
                                        End If
                                    Next i
                                    ' When no type-9 C entry matched and L1HasiraCHK is set, the T
                                    ' entry search is skipped and C keeps 1.
                                    If L1HasiraCHK = True Then Exit For
                                    For i = 1 To LineCount
                                        If CadData(i, 0) = 9 And CadData(i, 8) = 2 Then
                                            If KenkokuSetugo2(n, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo2(n, 1) <= CadData(i, 1) + SakuzuGosa _
                                  And CadData(i, 2) >= SinData(k, 2) - SakuzuGosa And CadData(i, 2) <= SinData(k, 2) + SakuzuGosa Then
                                                KenkokuSetugo1(n, 9) = 1.2
                                                GoTo 9987
                                            End If
                                        End If
                                    Next i
                                    Exit For
                                Else '柱が存在しない時の座屈長さ比の算定
                                    ' Without type-9 entries, a type-7 C entry along the line that
                                    ' ends at the C position gives 0.6. Otherwise C becomes 1.2
                                    ' unless L1HasiraCHK holds; a C position within SakuzuGosa of
                                    ' either XWidth1 end then goes back to 0.6. Example: with
                                    ' L1HasiraCHK False and C at XWidth1(1), C becomes 1.2 and
                                    ' then 0.6.
                                    For i = 1 To LineCount
                                        If CadData(i, 0) = 7 And CadData(i, 8) = 1 _
                                  And CadData(i, 2) >= SinData(k, 2) - SakuzuGosa And CadData(i, 2) <= SinData(k, 2) + SakuzuGosa _
                                  And CadData(i, 4) >= SinData(k, 2) - SakuzuGosa And CadData(i, 4) <= SinData(k, 2) + SakuzuGosa Then
                                            If KenkokuSetugo1(n, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 1) + SakuzuGosa _
                                  Or KenkokuSetugo1(n, 1) >= CadData(i, 3) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 3) + SakuzuGosa Then
                                                KenkokuSetugo1(n, 9) = 0.6
                                                GoTo 9987
                                            End If
                                        End If
                                    Next i
                                    If L1HasiraCHK = False Then KenkokuSetugo1(n, 9) = 1.2

                                    If KenkokuSetugo1(n, 1) >= XWidth1(0) - SakuzuGosa And KenkokuSetugo1(n, 1) <= XWidth1(0) + SakuzuGosa Or _
                                            KenkokuSetugo1(n, 1) >= XWidth1(1) - SakuzuGosa And KenkokuSetugo1(n, 1) <= XWidth1(1) + SakuzuGosa Then
                                        KenkokuSetugo1(n, 9) = 0.6
                                    End If

                                    Exit For
                                End If
                            End If

                            ' Non-flagged T row with type-9 entries: C is 0.4 when a type-9 C
                            ' entry on the line sits at the C position, otherwise 0.6. LLL stays 0
                            ' here, so the end-of-width check below still runs for this line.
                            If SumiKakuChk = True Then
                                For i = 1 To LineCount
                                    If CadData(i, 0) = 9 And CadData(i, 8) = 1 _
                          And KenkokuSetugo1(n, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 1) + SakuzuGosa _
                          And CadData(i, 2) >= SinData(k, 2) - SakuzuGosa And CadData(i, 2) <= SinData(k, 2) + SakuzuGosa Then
                                        KenkokuSetugo1(n, 9) = 0.4
                                        GoTo 9987
                                    End If
                                Next i
                                KenkokuSetugo1(n, 9) = 0.6
                            Else
                                ' Without type-9 entries, each type-7 C entry along the line
                                ' either ends the row with 0.4, when an endpoint matches the C
                                ' position, or sets 0.6. LLL = 1 then means the line carried at
                                ' least one such entry, and the end-of-width check is skipped.
                                For i = 1 To LineCount
                                    If CadData(i, 0) = 7 And CadData(i, 8) = 1 _
                          And CadData(i, 2) >= SinData(k, 2) - SakuzuGosa And CadData(i, 2) <= SinData(k, 2) + SakuzuGosa _
                          And CadData(i, 4) >= SinData(k, 2) - SakuzuGosa And CadData(i, 4) <= SinData(k, 2) + SakuzuGosa Then

                                        If KenkokuSetugo1(n, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 1) + SakuzuGosa Or _
                            KenkokuSetugo1(n, 1) >= CadData(i, 3) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 3) + SakuzuGosa Then

                                            KenkokuSetugo1(n, 9) = 0.4
                                            GoTo 9987
                                        Else
                                            KenkokuSetugo1(n, 9) = 0.6

                                        End If
                                        LLL = 1
                                    End If
                                Next i
                            End If
                            If LLL = 1 Then Exit For

                            ' Reached while LLL is 0: always when type-9 entries exist, otherwise
                            ' only when no type-7 C entry lay on the line. A C position at either
                            ' XWidth1 end gets 0.4, but with type-9 entries a type-9 C entry must
                            ' also be there, otherwise 0.6. All other positions get 0.6, and a
                            ' later matching line may overwrite the result.
                            If KenkokuSetugo1(n, 1) >= XWidth1(0) - SakuzuGosa And KenkokuSetugo1(n, 1) <= XWidth1(0) + SakuzuGosa _
                           Or KenkokuSetugo1(n, 1) >= XWidth1(1) - SakuzuGosa And KenkokuSetugo1(n, 1) <= XWidth1(1) + SakuzuGosa Then

                                If SumiKakuChk = True Then
                                    For i = 1 To LineCount
                                        If CadData(i, 0) = 9 And CadData(i, 8) = 1 _
                          And KenkokuSetugo1(n, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 1) + SakuzuGosa _
                          And CadData(i, 2) >= SinData(k, 2) - SakuzuGosa And CadData(i, 2) <= SinData(k, 2) + SakuzuGosa Then
                                            KenkokuSetugo1(n, 9) = 0.4
                                            GoTo 9987
                                        End If
                                    Next i

                                    KenkokuSetugo1(n, 9) = 0.6

                                Else
                                    KenkokuSetugo1(n, 9) = 0.4
                                End If

                            Else
                                KenkokuSetugo1(n, 9) = 0.6
                            End If

                        End If

                    Next k


                ElseIf JikuHyoji = 1 Then '切り板

                    ' General JikuHyoji = 1 branch. It first settles the T value, which is 0.4
                    ' when the T position meets a T entry. It then settles the C value, whose rule
                    ' depends on whether the T row is flagged, on L1HasiraCHK and on j. Finally it
                    ' applies end-of-width checks when nothing on the line set LLL.
                    For k = 1 To SinCount

                        If SinData(k, 0) = 2 And SinData(k, 9) = YTori Then

                            If SumiKakuChk = True Then

                                ' A type-9 T entry on the line at the T position gives T 0.4 and
                                ' sets LLL, which later ends the k loop for this row.
                                For i = 1 To LineCount

                                    If CadData(i, 0) = 9 And CadData(i, 8) = 2 _
                                          And KenkokuSetugo2(n, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo2(n, 1) <= CadData(i, 1) + SakuzuGosa _
                                          And CadData(i, 2) >= SinData(k, 2) - SakuzuGosa And CadData(i, 2) <= SinData(k, 2) + SakuzuGosa Then

                                        KenkokuSetugo2(n, 9) = 0.4
                                        LLL = 1
                                        Exit For

                                    End If
                                Next


                                ' Flagged T row: a type-9 C entry at the C position gives 0.6 and
                                ' ends the row. Otherwise C becomes 1.2 only when L1HasiraCHK is
                                ' False and the T value is 0.4.
                                If MMM2$ = ml.lnv() Then

                                    For i = 1 To LineCount

                                        If CadData(i, 0) = 9 And CadData(i, 8) = 1 _
                                          And KenkokuSetugo1(n, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 1) + SakuzuGosa _
                                          And CadData(i, 2) >= SinData(k, 2) - SakuzuGosa And CadData(i, 2) <= SinData(k, 2) + SakuzuGosa Then

                                            KenkokuSetugo1(n, 9) = 0.6

                                            GoTo 9987

                                        End If
                                    Next

                                    If L1HasiraCHK = False And KenkokuSetugo2(n, 9) = 0.4 Then
                                        KenkokuSetugo1(n, 9) = 1.2

                                    End If

                                Else
                                    ' Non-flagged T row: a type-9 C entry at the C position gives
                                    ' 0.4 and ends the row. Otherwise a C position outside the
                                    ' XWidth2 span widened by SakuzuGosa gives 0.6, and one inside
                                    ' keeps its value. Example: with XWidth2 = (500, 2500) and
                                    ' tolerance 5, C at 300 gives 0.6 and C at 1200 keeps 1.
                                    For i = 1 To LineCount

                                        If CadData(i, 0) = 9 And CadData(i, 8) = 1 _
                                        And KenkokuSetugo1(n, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 1) + SakuzuGosa _
                                        And CadData(i, 2) >= SinData(k, 2) - SakuzuGosa And CadData(i, 2) <= SinData(k, 2) + SakuzuGosa Then

                                            KenkokuSetugo1(n, 9) = 0.4

                                            GoTo 9987

                                        End If
                                    Next
                                    If KenkokuSetugo1(n, 1) < XWidth2(0) - SakuzuGosa Or KenkokuSetugo1(n, 1) > XWidth2(1) + SakuzuGosa Then
                                        KenkokuSetugo1(n, 9) = 0.6
                                    End If

                                End If

                            Else

                                ' Single pass over all type-7 entries that checks T and C entries
                                ' together with no early exit, so a later entry can overwrite a
                                ' value set by an earlier one.
                                For i = 1 To LineCount

                                    If CadData(i, 0) = 7 And CadData(i, 8) = 2 _
                                      And CadData(i, 2) >= SinData(k, 2) - SakuzuGosa And CadData(i, 2) <= SinData(k, 2) + SakuzuGosa _
                                      And CadData(i, 4) >= SinData(k, 2) - SakuzuGosa And CadData(i, 4) <= SinData(k, 2) + SakuzuGosa Then
                                        ' T becomes 0.4 when the T position is near either
                                        ' endpoint of a T entry lying along the line.
                                        If KenkokuSetugo2(n, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo2(n, 1) <= CadData(i, 1) + SakuzuGosa _
                                          Or KenkokuSetugo2(n, 1) >= CadData(i, 3) - SakuzuGosa And KenkokuSetugo2(n, 1) <= CadData(i, 3) + SakuzuGosa Then
                                            KenkokuSetugo2(n, 9) = 0.4
                                            LLL = 1
                                        End If
                                    End If

                                    If CadData(i, 0) = 7 And CadData(i, 8) = 1 _
                                      And CadData(i, 2) >= SinData(k, 2) - SakuzuGosa And CadData(i, 2) <= SinData(k, 2) + SakuzuGosa _
                                      And CadData(i, 4) >= SinData(k, 2) - SakuzuGosa And CadData(i, 4) <= SinData(k, 2) + SakuzuGosa Then
                                        If KenkokuSetugo1(n, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 1) + SakuzuGosa _
                                          Or KenkokuSetugo1(n, 1) >= CadData(i, 3) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 3) + SakuzuGosa Then
                                            ' A C position at an endpoint of a C entry along the
                                            ' line gets 0.6 for a flagged T row and 0.4 otherwise.
                                            If MMM2$ = ml.lnv() Then
                                                KenkokuSetugo1(n, 9) = 0.6
                                            Else
                                                KenkokuSetugo1(n, 9) = 0.4
                                            End If
                                        ElseIf (CadData(i, 1) < CadData(i, 3) And KenkokuSetugo1(n, 1) > CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(n, 1) < CadData(i, 3) + SakuzuGosa _
                                          Or CadData(i, 3) < CadData(i, 1) And KenkokuSetugo1(n, 1) > CadData(i, 3) - SakuzuGosa And KenkokuSetugo1(n, 1) < CadData(i, 1) + SakuzuGosa) _
                                          AndAlso MMM2$ <> ml.lnv() Then
                                            ' For a non-flagged T row whose C position falls
                                            ' inside a C entry's span (either endpoint order,
                                            ' widened by SakuzuGosa), C drops to 0.6 unless some T
                                            ' entry along the same line also spans it. MMM records
                                            ' whether such a T entry was found. Example: C entry
                                            ' 1000 to 3000, C at 2000 and T entry 1500 to 2500
                                            ' give MMM = 1, so C is unchanged.
                                            MMM = 0
                                            For i2 = 1 To LineCount
                                                If CadData(i2, 0) = 7 And CadData(i2, 8) = 2 _
                                                  And CadData(i2, 2) >= SinData(k, 2) - SakuzuGosa And CadData(i2, 2) <= SinData(k, 2) + SakuzuGosa _
                                                  And CadData(i2, 4) >= SinData(k, 2) - SakuzuGosa And CadData(i2, 4) <= SinData(k, 2) + SakuzuGosa Then
                                                    If KenkokuSetugo1(n, 1) > CadData(i2, 1) - SakuzuGosa And KenkokuSetugo1(n, 1) < CadData(i2, 3) + SakuzuGosa Then
                                                        MMM = 1
                                                        Exit For
                                                    End If
                                                End If
                                            Next i2
                                            If MMM = 0 Then KenkokuSetugo1(n, 9) = 0.6
                                        End If
                                        ' LLL and j are set for every C entry lying along the
                                        ' line, whether or not the C position related to it, so j
                                        ' = 1 means the line carries a C entry.
                                        LLL = 1
                                        j = 1
                                    End If

                                Next i

                            End If

                            ' Flagged T row whose T value is 0.4: with type-9 entries, a type-9 C
                            ' entry at the C position gives 0.6 and ends the row. Without them, a
                            ' C position at either XWidth1 end gives 0.6 and ends the k loop.
                            ' Otherwise C becomes 1.2 when L1HasiraCHK is False and no C entry ran
                            ' along the line.
                            If MMM2$ = ml.lnv() And KenkokuSetugo2(n, 9) = 0.4 Then
                                If SumiKakuChk = True Then
                                    For i = 1 To LineCount
                                        If CadData(i, 0) = 9 And CadData(i, 8) = 1 _
                                  And KenkokuSetugo1(n, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 1) + SakuzuGosa _
                                  And CadData(i, 2) >= SinData(k, 2) - SakuzuGosa And CadData(i, 2) <= SinData(k, 2) + SakuzuGosa Then
                                            KenkokuSetugo1(n, 9) = 0.6
                                            GoTo 9987
                                        End If
                                    Next
                                ElseIf KenkokuSetugo1(n, 1) >= XWidth1(0) - SakuzuGosa And KenkokuSetugo1(n, 1) <= XWidth1(0) + SakuzuGosa _
                                  Or KenkokuSetugo1(n, 1) >= XWidth1(1) - SakuzuGosa And KenkokuSetugo1(n, 1) <= XWidth1(1) + SakuzuGosa Then
                                    KenkokuSetugo1(n, 9) = 0.6
                                    Exit For
                                End If
                                If L1HasiraCHK = False And j = 0 Then KenkokuSetugo1(n, 9) = 1.2
                            End If

                            ' Once anything on this line has set LLL, the row is finished and the
                            ' end-of-width checks below are skipped.
                            If LLL = 1 Then Exit For

                            ' A T position at either XWidth2 end (within SakuzuGosa) gets 0.4;
                            ' when type-9 entries exist, a type-9 T entry must also be there.
                            If KenkokuSetugo2(n, 1) >= XWidth2(0) - SakuzuGosa And KenkokuSetugo2(n, 1) <= XWidth2(0) + SakuzuGosa _
                        Or KenkokuSetugo2(n, 1) >= XWidth2(1) - SakuzuGosa And KenkokuSetugo2(n, 1) <= XWidth2(1) + SakuzuGosa Then
                                If SumiKakuChk = True Then
                                    For i = 1 To LineCount
                                        If CadData(i, 0) = 9 And CadData(i, 8) = 2 _
                                  And KenkokuSetugo2(n, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo2(n, 1) <= CadData(i, 1) + SakuzuGosa _
                                  And CadData(i, 2) >= SinData(k, 2) - SakuzuGosa And CadData(i, 2) <= SinData(k, 2) + SakuzuGosa Then
                                            KenkokuSetugo2(n, 9) = 0.4
                                            Exit For
                                        End If
                                    Next
                                Else
                                    KenkokuSetugo2(n, 9) = 0.4
                                End If
                            End If

                            ' C at either XWidth1 end, flagged T row: a type-9 C entry there gives
                            ' 0.6, otherwise the L1HasiraCHK and T = 0.4 rule gives 1.2, and
                            ' without type-9 entries C is 0.6. Non-flagged row: a type-9 C entry
                            ' gives 0.4, otherwise a position outside the widened XWidth2 span
                            ' gives 0.6, and without type-9 entries C is 0.4.
                            If KenkokuSetugo1(n, 1) >= XWidth1(0) - SakuzuGosa And KenkokuSetugo1(n, 1) <= XWidth1(0) + SakuzuGosa _
                        Or KenkokuSetugo1(n, 1) >= XWidth1(1) - SakuzuGosa And KenkokuSetugo1(n, 1) <= XWidth1(1) + SakuzuGosa Then

                                If MMM2$ = ml.lnv() Then

                                    If SumiKakuChk = True Then
                                        For i = 1 To LineCount
                                            If CadData(i, 0) = 9 And CadData(i, 8) = 1 _
                                      And KenkokuSetugo1(n, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 1) + SakuzuGosa _
                                      And CadData(i, 2) >= SinData(k, 2) - SakuzuGosa And CadData(i, 2) <= SinData(k, 2) + SakuzuGosa Then
                                                KenkokuSetugo1(n, 9) = 0.6
                                                GoTo 9987
                                            End If
                                        Next

                                        If L1HasiraCHK = False And KenkokuSetugo2(n, 9) = 0.4 Then KenkokuSetugo1(n, 9) = 1.2

                                    Else
                                        KenkokuSetugo1(n, 9) = 0.6
                                    End If

                                ElseIf SumiKakuChk = True Then

                                    For i = 1 To LineCount
                                        If CadData(i, 0) = 9 And CadData(i, 8) = 1 _
                                  And KenkokuSetugo1(n, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 1) + SakuzuGosa _
                                  And CadData(i, 2) >= SinData(k, 2) - SakuzuGosa And CadData(i, 2) <= SinData(k, 2) + SakuzuGosa Then
                                            KenkokuSetugo1(n, 9) = 0.4
                                            GoTo 9987
                                        End If
                                    Next

                                    ' Like the check in the other branch, this range test allows a
                                    ' SakuzuGosa margin.
                                    If KenkokuSetugo1(n, 1) < XWidth2(0) - SakuzuGosa Or KenkokuSetugo1(n, 1) > XWidth2(1) + SakuzuGosa Then KenkokuSetugo1(n, 9) = 0.6

                                Else
                                    KenkokuSetugo1(n, 9) = 0.4

                                End If

                            ElseIf MMM2$ <> ml.lnv() And (KenkokuSetugo1(n, 1) < XWidth2(0) - SakuzuGosa Or KenkokuSetugo1(n, 1) > XWidth2(1) + SakuzuGosa) Then
                                ' C not at an XWidth1 end: a non-flagged T row outside the widened
                                ' XWidth2 span gets 0.6. A flagged T row with T at 0.4 gets 1.2
                                ' when L1HasiraCHK is False. Anything else keeps its value.
                                KenkokuSetugo1(n, 9) = 0.6

                            ElseIf L1HasiraCHK = False And MMM2$ = ml.lnv() And KenkokuSetugo2(n, 9) = 0.4 Then
                                KenkokuSetugo1(n, 9) = 1.2

                            End If

                        End If

                    Next k

                ElseIf JikuHyoji = 2 And YWidth2(0) = YWidth2(1) And HariYWidth2 = 0 Then

                    ' Special branch for JikuHyoji = 2 with equal YWidth2 values and zero
                    ' HariYWidth2, mirroring the JikuHyoji = 1 special branch. Grid lines are
                    ' SinData type 1 rows at XTori, entries lie on them through CadData columns 1
                    ' and 3, positions are compared with columns 2 and 4, and YWidth pairs replace
                    ' XWidth pairs. Keep both copies in step.
                    For k = 1 To SinCount

                        If SinData(k, 0) = 1 And SinData(k, 9) = XTori Then

                            If MMM2$ = ml.lnv() Then
                                If SumiKakuChk = True Then
                                    For i = 1 To LineCount
                                        If CadData(i, 0) = 9 And CadData(i, 8) = 1 Then
                                            If KenkokuSetugo1(n, 1) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 2) + SakuzuGosa _
                                              And CadData(i, 1) >= SinData(k, 1) - SakuzuGosa And CadData(i, 1) <= SinData(k, 1) + SakuzuGosa Then
                                                KenkokuSetugo1(n, 9) = 0.6
                                                GoTo 9987
                                            End If
                                        End If
                                    Next i

                                    ' As in the X copy, when no type-9 C entry matched,
                                    ' L1HasiraCHK leaves C at 1 and ends the row.
                                    If L1HasiraCHK = True Then Exit For

                                    For i = 1 To LineCount
                                        If CadData(i, 0) = 9 And CadData(i, 8) = 2 Then
                                            If KenkokuSetugo2(n, 1) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo2(n, 1) <= CadData(i, 2) + SakuzuGosa _
                                              And CadData(i, 1) >= SinData(k, 1) - SakuzuGosa And CadData(i, 1) <= SinData(k, 1) + SakuzuGosa Then
                                                KenkokuSetugo1(n, 9) = 1.2
                                                GoTo 9987
                                            End If
                                        End If
                                    Next i
                                    Exit For
                                Else '柱が存在しない時の座屈長さ比の算定

                                    For i = 1 To LineCount
                                        If CadData(i, 0) = 7 And CadData(i, 8) = 1 _
                                          And CadData(i, 1) >= SinData(k, 1) - SakuzuGosa And CadData(i, 1) <= SinData(k, 1) + SakuzuGosa _
                                          And CadData(i, 3) >= SinData(k, 1) - SakuzuGosa And CadData(i, 3) <= SinData(k, 1) + SakuzuGosa Then
                                            If KenkokuSetugo1(n, 1) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 2) + SakuzuGosa _
                                          Or KenkokuSetugo1(n, 1) >= CadData(i, 4) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 4) + SakuzuGosa Then
                                                KenkokuSetugo1(n, 9) = 0.6
                                                GoTo 9987
                                            End If
                                        End If
                                    Next i

                                    ' Same fallback as the X copy: C becomes 1.2 unless
                                    ' L1HasiraCHK holds, then 0.6 for a C position near either
                                    ' YWidth1 end.
                                    If L1HasiraCHK = False Then KenkokuSetugo1(n, 9) = 1.2

                                    If KenkokuSetugo1(n, 1) >= YWidth1(0) - SakuzuGosa And KenkokuSetugo1(n, 1) <= YWidth1(0) + SakuzuGosa _
                                  Or KenkokuSetugo1(n, 1) >= YWidth1(1) - SakuzuGosa And KenkokuSetugo1(n, 1) <= YWidth1(1) + SakuzuGosa Then
                                        KenkokuSetugo1(n, 9) = 0.6

                                    End If
                                    Exit For

                                End If
                            End If

                            ' Non-flagged T row: 0.4 at a type-9 C entry, otherwise 0.6 followed
                            ' by the end-of-width check. Without type-9 entries, the type-7 scan
                            ' decides and sets LLL.
                            If SumiKakuChk = True Then
                                For i = 1 To LineCount
                                    If CadData(i, 0) = 9 And CadData(i, 8) = 1 _
                              And KenkokuSetugo1(n, 1) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 2) + SakuzuGosa _
                              And CadData(i, 1) >= SinData(k, 1) - SakuzuGosa And CadData(i, 1) <= SinData(k, 1) + SakuzuGosa Then
                                        KenkokuSetugo1(n, 9) = 0.4
                                        GoTo 9987
                                    End If
                                Next i
                                KenkokuSetugo1(n, 9) = 0.6
                            Else
                                For i = 1 To LineCount
                                    If CadData(i, 0) = 7 And CadData(i, 8) = 1 _
                              And CadData(i, 1) >= SinData(k, 1) - SakuzuGosa And CadData(i, 1) <= SinData(k, 1) + SakuzuGosa _
                              And CadData(i, 3) >= SinData(k, 1) - SakuzuGosa And CadData(i, 3) <= SinData(k, 1) + SakuzuGosa Then
                                        If KenkokuSetugo1(n, 1) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 2) + SakuzuGosa Or _
                                KenkokuSetugo1(n, 1) >= CadData(i, 4) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 4) + SakuzuGosa Then
                                            KenkokuSetugo1(n, 9) = 0.4
                                            GoTo 9987
                                        Else
                                            KenkokuSetugo1(n, 9) = 0.6
                                        End If
                                        LLL = 1
                                    End If
                                Next i
                            End If

                            If LLL = 1 Then Exit For

                            ' End-of-width check using YWidth1, reached while LLL is 0, as in the
                            ' X copy.
                            If KenkokuSetugo1(n, 1) >= YWidth1(0) - SakuzuGosa And KenkokuSetugo1(n, 1) <= YWidth1(0) + SakuzuGosa _
                          Or KenkokuSetugo1(n, 1) >= YWidth1(1) - SakuzuGosa And KenkokuSetugo1(n, 1) <= YWidth1(1) + SakuzuGosa Then

                                If SumiKakuChk = True Then
                                    For i = 1 To LineCount
                                        If CadData(i, 0) = 9 And CadData(i, 8) = 1 _
                                  And KenkokuSetugo1(n, 1) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 2) + SakuzuGosa _
                                  And CadData(i, 1) >= SinData(k, 1) - SakuzuGosa And CadData(i, 1) <= SinData(k, 1) + SakuzuGosa Then
                                            KenkokuSetugo1(n, 9) = 0.4
                                            GoTo 9987
                                        End If
                                    Next i
                                    KenkokuSetugo1(n, 9) = 0.6
                                Else
                                    KenkokuSetugo1(n, 9) = 0.4
                                End If

                            Else
                                KenkokuSetugo1(n, 9) = 0.6
                            End If

                        End If

                    Next k

                ElseIf JikuHyoji = 2 Then '縦板

                    ' General JikuHyoji = 2 branch: the axis-swapped copy of the general JikuHyoji
                    ' = 1 branch, with the same order of T, C and end-of-width decisions.
                    For k = 1 To SinCount

                        If SinData(k, 0) = 1 And SinData(k, 9) = XTori Then

                            If SumiKakuChk = True Then

                                For i = 1 To LineCount
                                    If CadData(i, 0) = 9 And CadData(i, 8) = 2 _
                                  And KenkokuSetugo2(n, 1) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo2(n, 1) <= CadData(i, 2) + SakuzuGosa _
                                  And CadData(i, 1) >= SinData(k, 1) - SakuzuGosa And CadData(i, 1) <= SinData(k, 1) + SakuzuGosa Then
                                        KenkokuSetugo2(n, 9) = 0.4
                                        LLL = 1
                                        Exit For
                                    End If
                                Next i

                                ' Flagged T row: 0.6 at a type-9 C entry, otherwise 1.2 only when
                                ' L1HasiraCHK is False and T is 0.4.
                                If MMM2$ = ml.lnv() Then
                                    For i = 1 To LineCount
                                        If CadData(i, 0) = 9 And CadData(i, 8) = 1 _
                                      And KenkokuSetugo1(n, 1) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 2) + SakuzuGosa _
                                      And CadData(i, 1) >= SinData(k, 1) - SakuzuGosa And CadData(i, 1) <= SinData(k, 1) + SakuzuGosa Then
                                            KenkokuSetugo1(n, 9) = 0.6
                                            GoTo 9987
                                        End If
                                    Next i

                                    If L1HasiraCHK = False And KenkokuSetugo2(n, 9) = 0.4 Then KenkokuSetugo1(n, 9) = 1.2

                                Else

                                    For i = 1 To LineCount
                                        If CadData(i, 0) = 9 And CadData(i, 8) = 1 _
                                      And KenkokuSetugo1(n, 1) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 2) + SakuzuGosa _
                                      And CadData(i, 1) >= SinData(k, 1) - SakuzuGosa And CadData(i, 1) <= SinData(k, 1) + SakuzuGosa Then
                                            KenkokuSetugo1(n, 9) = 0.4
                                            GoTo 9987
                                        End If
                                    Next i

                                    ' A non-flagged T row whose C position lies outside the
                                    ' YWidth2 span widened by SakuzuGosa gets 0.6; a position
                                    ' inside keeps its value.
                                    If KenkokuSetugo1(n, 1) < YWidth2(0) - SakuzuGosa Or KenkokuSetugo1(n, 1) > YWidth2(1) + SakuzuGosa Then KenkokuSetugo1(n, 9) = 0.6

                                End If

                            Else

                                ' Combined T and C scan over type-7 entries, as in the X copy,
                                ' with no early exit.
                                For i = 1 To LineCount

                                    If CadData(i, 0) = 7 And CadData(i, 8) = 2 _
                                      And CadData(i, 1) >= SinData(k, 1) - SakuzuGosa And CadData(i, 1) <= SinData(k, 1) + SakuzuGosa _
                                      And CadData(i, 3) >= SinData(k, 1) - SakuzuGosa And CadData(i, 3) <= SinData(k, 1) + SakuzuGosa Then
                                        If KenkokuSetugo2(n, 1) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo2(n, 1) <= CadData(i, 2) + SakuzuGosa _
                                          Or KenkokuSetugo2(n, 1) >= CadData(i, 4) - SakuzuGosa And KenkokuSetugo2(n, 1) <= CadData(i, 4) + SakuzuGosa Then
                                            KenkokuSetugo2(n, 9) = 0.4
                                            LLL = 1
                                        End If
                                    End If

                                    If CadData(i, 0) = 7 And CadData(i, 8) = 1 _
                                      And CadData(i, 1) >= SinData(k, 1) - SakuzuGosa And CadData(i, 1) <= SinData(k, 1) + SakuzuGosa _
                                      And CadData(i, 3) >= SinData(k, 1) - SakuzuGosa And CadData(i, 3) <= SinData(k, 1) + SakuzuGosa Then
                                        If KenkokuSetugo1(n, 1) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 2) + SakuzuGosa _
                                          Or KenkokuSetugo1(n, 1) >= CadData(i, 4) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 4) + SakuzuGosa Then
                                            If MMM2$ = ml.lnv() Then
                                                KenkokuSetugo1(n, 9) = 0.6
                                            Else
                                                KenkokuSetugo1(n, 9) = 0.4
                                            End If
                                        ElseIf (CadData(i, 2) < CadData(i, 4) And KenkokuSetugo1(n, 1) > CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(n, 1) < CadData(i, 4) + SakuzuGosa _
                                          Or CadData(i, 4) < CadData(i, 2) And KenkokuSetugo1(n, 1) > CadData(i, 4) - SakuzuGosa And KenkokuSetugo1(n, 1) < CadData(i, 2) + SakuzuGosa) _
                                          AndAlso MMM2$ <> ml.lnv() Then
                                            MMM = 0
                                            For i2 = 1 To LineCount
                                                ' The i2 test here mirrors the X-direction copy,
                                                ' with coordinates 1/3 in place of 2/4.
                                                If CadData(i2, 0) = 7 And CadData(i2, 8) = 2 _
                                                  And CadData(i2, 1) >= SinData(k, 1) - SakuzuGosa And CadData(i2, 1) <= SinData(k, 1) + SakuzuGosa _
                                                  And CadData(i2, 3) >= SinData(k, 1) - SakuzuGosa And CadData(i2, 3) <= SinData(k, 1) + SakuzuGosa Then
                                                    If KenkokuSetugo1(n, 1) > CadData(i2, 2) - SakuzuGosa And KenkokuSetugo1(n, 1) < CadData(i2, 4) + SakuzuGosa Then
                                                        MMM = 1
                                                        Exit For
                                                    End If
                                                End If
                                            Next i2
                                            If MMM = 0 Then KenkokuSetugo1(n, 9) = 0.6
                                        End If
                                        LLL = 1
                                        ' As in the X copy, j = 1 marks that a C entry runs along
                                        ' this line, which blocks the 1.2 at the check below.
                                        j = 1
                                    End If

                                Next i

                            End If

                            ' Same rule as the X copy: for a flagged row with T at 0.4, a type-9
                            ' match or a YWidth1 end match gives 0.6. Otherwise C becomes 1.2 when
                            ' L1HasiraCHK is False and j is 0.
                            If MMM2$ = ml.lnv() And KenkokuSetugo2(n, 9) = 0.4 Then
                                If SumiKakuChk = True Then
                                    For i = 1 To LineCount
                                        If CadData(i, 0) = 9 And CadData(i, 8) = 1 _
                                  And KenkokuSetugo1(n, 1) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 2) + SakuzuGosa _
                                  And CadData(i, 1) >= SinData(k, 1) - SakuzuGosa And CadData(i, 1) <= SinData(k, 1) + SakuzuGosa Then
                                            KenkokuSetugo1(n, 9) = 0.6
                                            GoTo 9987
                                        End If
                                    Next i
                                ElseIf KenkokuSetugo1(n, 1) >= YWidth1(0) - SakuzuGosa And KenkokuSetugo1(n, 1) <= YWidth1(0) + SakuzuGosa _
                                  Or KenkokuSetugo1(n, 1) >= YWidth1(1) - SakuzuGosa And KenkokuSetugo1(n, 1) <= YWidth1(1) + SakuzuGosa Then
                                    KenkokuSetugo1(n, 9) = 0.6
                                    Exit For
                                End If
                                If L1HasiraCHK = False And j = 0 Then KenkokuSetugo1(n, 9) = 1.2
                            End If

                            If LLL = 1 Then Exit For

                            ' A T position at either YWidth2 end gets 0.4, with the type-9
                            ' requirement when type-9 entries exist.
                            If KenkokuSetugo2(n, 1) >= YWidth2(0) - SakuzuGosa And KenkokuSetugo2(n, 1) <= YWidth2(0) + SakuzuGosa _
                          Or KenkokuSetugo2(n, 1) >= YWidth2(1) - SakuzuGosa And KenkokuSetugo2(n, 1) <= YWidth2(1) + SakuzuGosa Then
                                If SumiKakuChk = True Then
                                    For i = 1 To LineCount
                                        If CadData(i, 0) = 9 And CadData(i, 8) = 2 _
                                  And KenkokuSetugo2(n, 1) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo2(n, 1) <= CadData(i, 2) + SakuzuGosa _
                                  And CadData(i, 1) >= SinData(k, 1) - SakuzuGosa And CadData(i, 1) <= SinData(k, 1) + SakuzuGosa Then
                                            KenkokuSetugo2(n, 9) = 0.4
                                            Exit For
                                        End If
                                    Next i
                                Else
                                    KenkokuSetugo2(n, 9) = 0.4
                                End If
                            End If

                            ' A C position at either YWidth1 end follows the same flagged and
                            ' non-flagged rules as the X copy.
                            If KenkokuSetugo1(n, 1) >= YWidth1(0) - SakuzuGosa And KenkokuSetugo1(n, 1) <= YWidth1(0) + SakuzuGosa _
                          Or KenkokuSetugo1(n, 1) >= YWidth1(1) - SakuzuGosa And KenkokuSetugo1(n, 1) <= YWidth1(1) + SakuzuGosa Then

                                If MMM2$ = ml.lnv() Then

                                    If SumiKakuChk = True Then
                                        For i = 1 To LineCount
                                            If CadData(i, 0) = 9 And CadData(i, 8) = 1 _
                                      And KenkokuSetugo1(n, 1) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 2) + SakuzuGosa _
                                      And CadData(i, 1) >= SinData(k, 1) - SakuzuGosa And CadData(i, 1) <= SinData(k, 1) + SakuzuGosa Then
                                                KenkokuSetugo1(n, 9) = 0.6
                                                GoTo 9987
                                            End If
                                        Next i

                                        If L1HasiraCHK = False And KenkokuSetugo2(n, 9) = 0.4 Then KenkokuSetugo1(n, 9) = 1.2

                                    Else
                                        KenkokuSetugo1(n, 9) = 0.6
                                    End If

                                ElseIf SumiKakuChk = True Then

                                    For i = 1 To LineCount
                                        If CadData(i, 0) = 9 And CadData(i, 8) = 1 _
                                  And KenkokuSetugo1(n, 1) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(n, 1) <= CadData(i, 2) + SakuzuGosa _
                                  And CadData(i, 1) >= SinData(k, 1) - SakuzuGosa And CadData(i, 1) <= SinData(k, 1) + SakuzuGosa Then
                                            KenkokuSetugo1(n, 9) = 0.4
                                            GoTo 9987
                                        End If
                                    Next i

                                    If KenkokuSetugo1(n, 1) < YWidth2(0) - SakuzuGosa Or KenkokuSetugo1(n, 1) > YWidth2(1) + SakuzuGosa Then KenkokuSetugo1(n, 9) = 0.6

                                Else
                                    KenkokuSetugo1(n, 9) = 0.4
                                End If

                            ElseIf MMM2$ <> ml.lnv() And (KenkokuSetugo1(n, 1) < YWidth2(0) - SakuzuGosa Or KenkokuSetugo1(n, 1) > YWidth2(1) + SakuzuGosa) Then
                                ' C not at a YWidth1 end: the same two fallbacks as the X copy,
                                ' using the YWidth2 span.
                                KenkokuSetugo1(n, 9) = 0.6

                            ElseIf L1HasiraCHK = False And MMM2$ = ml.lnv() And KenkokuSetugo2(n, 9) = 0.4 Then
                                KenkokuSetugo1(n, 9) = 1.2

                            End If

                        End If

                    Next k

                End If
9987:
            Next n


1212:
            ' Column 10 stage, which is also where the JikuHyoji = 3 case rejoins. For each
            ' flagged side, column 10 becomes (column 6 + column 7) × column 8, rounded to 0.01.
            ' The result is scaled by a NchiHosei factor, reduced by column 9, then truncated to
            ' 0.01.
            For n = 1 To KenkokuSetugoCount

                MMM2$ = ""
                If Val(KenkokuSetugo2(n, 15)) = 0 Then MMM2$ = KenkokuSetugo2(n, 15)

                MMM3$ = ""
                If Val(KenkokuSetugo1(n, 15)) = 0 Then MMM3$ = KenkokuSetugo1(n, 15)

                If MMM2$ = ml.lnv() Then

                    ' With no width at all, column 10 is simply the negated column 9, and neither
                    ' share nor factor applies. Example: column 9 = 0.6 gives −0.6.
                    If KenkokuSetugo2(n, 6) + KenkokuSetugo2(n, 7) = 0 Then
                        KenkokuSetugo2(n, 10) = -KenkokuSetugo2(n, 9)
                    Else
                        ' Adding 0.501 before Fix rounds to 0.01, with the break at 0.499 of a
                        ' hundredth. Example: width 0.5 and share 0.8 give 40 + 0.501 → 40, so
                        ' 0.40; a product of 0.3449 gives 34.49 + 0.501 = 34.991 → 0.34.
                        KenkokuSetugo2(n, 10) = Fix(((KenkokuSetugo2(n, 6) + KenkokuSetugo2(n, 7)) * KenkokuSetugo2(n, 8)) * 100 + 0.501) / 100
                        ' The T side uses NchiHosei(2); a factor of exactly 1 only subtracts
                        ' column 9. Example: 0.40 with factor 1.2 and column 9 = 0.6 gives 0.48 −
                        ' 0.6 = −0.12.
                        If NchiHosei(2) = 1 Then '端数のなし値引き
                            KenkokuSetugo2(n, 10) = KenkokuSetugo2(n, 10) - KenkokuSetugo2(n, 9)
                        Else
                            KenkokuSetugo2(n, 10) = KenkokuSetugo2(n, 10) * NchiHosei(2) - KenkokuSetugo2(n, 9)
                        End If

                    End If

                    ' Fix truncates toward zero, so a nudge of 0.1 hundredth in the value's own
                    ' direction keeps Single error from dropping a digit. Example: −0.19999 × 100
                    ' − 0.1 = −20.0999 → −20, giving −0.20 instead of −0.19.
                    If KenkokuSetugo2(n, 10) < 0 Then
                        KenkokuSetugo2(n, 10) = Fix((KenkokuSetugo2(n, 10) * 100 - 0.1)) / 100

                    Else

                        KenkokuSetugo2(n, 10) = Fix((KenkokuSetugo2(n, 10) * 100 + 0.1)) / 100

                    End If

                End If

                If MMM3$ = ml.lnv() Then

                    If KenkokuSetugo1(n, 6) + KenkokuSetugo1(n, 7) = 0 Then
                        KenkokuSetugo1(n, 10) = -KenkokuSetugo1(n, 9)

                    Else
                        ' The C side applies the same rounding, taking NchiHosei(0) when Kaidate
                        ' is 0 and NchiHosei(1) when Kaidate is 1.
                        KenkokuSetugo1(n, 10) = Fix(((KenkokuSetugo1(n, 6) + KenkokuSetugo1(n, 7)) * KenkokuSetugo1(n, 8)) * 100 + 0.501) / 100
                        If Kaidate = 0 Then
                            If NchiHosei(0) = 1 Then
                                KenkokuSetugo1(n, 10) = KenkokuSetugo1(n, 10) - KenkokuSetugo1(n, 9)

                            Else
                                KenkokuSetugo1(n, 10) = KenkokuSetugo1(n, 10) * NchiHosei(0) - KenkokuSetugo1(n, 9)

                            End If
                        ElseIf Kaidate = 1 Then

                            If NchiHosei(1) = 1 Then
                                KenkokuSetugo1(n, 10) = KenkokuSetugo1(n, 10) - KenkokuSetugo1(n, 9)

                            Else
                                KenkokuSetugo1(n, 10) = KenkokuSetugo1(n, 10) * NchiHosei(1) - KenkokuSetugo1(n, 9)

                            End If
                        End If

                    End If

                    ' Same directional truncation to 0.01 as on the T side.
                    If KenkokuSetugo1(n, 10) < 0 Then
                        KenkokuSetugo1(n, 10) = Fix((KenkokuSetugo1(n, 10) * 100 - 0.1)) / 100

                    Else

                        KenkokuSetugo1(n, 10) = Fix((KenkokuSetugo1(n, 10) * 100 + 0.1)) / 100

                    End If

                End If


            Next n

            ' Column 11 stage for C rows. In the C-type cases column 11 equals column 10;
            ' otherwise it combines the C and T column 10 values of the same row.
            For n = 1 To KenkokuSetugoCount

                MMM3$ = ""
                If Val(KenkokuSetugo1(n, 15)) = 0 Then MMM3$ = KenkokuSetugo1(n, 15)

                ' And binds tighter than Or, so the group reads as (JikuHyoji 1 with zero
                ' HariXWidth2) or (JikuHyoji 3 with NanameSinData(NTori, 0) = 3). Either one also
                ' needs equal XWidth2 values.
                If (JikuHyoji = 1 And HariXWidth2 = 0 Or JikuHyoji = 3 And NanameSinData(NTori, 0) = 3) And XWidth2(0) = XWidth2(1) Then 'Cタイプ（梁）

                    If MMM3$ = ml.lnv() Then

                        KenkokuSetugo1(n, 11) = KenkokuSetugo1(n, 10)
                    End If

                ElseIf (JikuHyoji = 2 And HariYWidth2 = 0 Or JikuHyoji = 3 And NanameSinData(NTori, 0) = 4) And YWidth2(0) = YWidth2(1) Then 'Cタイプ（梁）

                    If MMM3$ = ml.lnv() Then

                        KenkokuSetugo1(n, 11) = KenkokuSetugo1(n, 10)
                    End If

                Else 'Cタイプ以外（梁なし）

                    If MMM3$ = ml.lnv() Then


                        ' When either side's column 10 reads as zero, column 11 takes the other
                        ' side's value unchanged; this includes a blank T cell on an unflagged T
                        ' row.
                        If Val(KenkokuSetugo2(n, 10)) = 0 Then


                            KenkokuSetugo1(n, 11) = KenkokuSetugo1(n, 10)

                        ElseIf Val(KenkokuSetugo1(n, 10)) = 0 Then

                            KenkokuSetugo1(n, 11) = KenkokuSetugo2(n, 10)

                        Else

                            ' Each value is truncated to 0.01, with a nudge of 0.001 hundredth
                            ' away from zero, before the two are summed. Example: C = 0.4 and T =
                            ' −0.2 give Fix(40.001) = 40 and Fix(−20.001) = −20, so EsigmaX1 =
                            ' 0.2.
                            If Val(KenkokuSetugo1(n, 10)) > 0 Then
                                If Val(KenkokuSetugo2(n, 10)) > 0 Then
                                    EsigmaX1 = Fix(KenkokuSetugo1(n, 10) * 100 + 0.001) / 100 + Fix(KenkokuSetugo2(n, 10) * 100 + 0.001) / 100

                                Else
                                    EsigmaX1 = Fix(KenkokuSetugo1(n, 10) * 100 + 0.001) / 100 + Fix(KenkokuSetugo2(n, 10) * 100 - 0.001) / 100

                                End If

                            ElseIf Val(KenkokuSetugo1(n, 10)) < 0 Then
                                If Val(KenkokuSetugo2(n, 10)) > 0 Then
                                    EsigmaX1 = Fix(KenkokuSetugo1(n, 10) * 100 - 0.001) / 100 + Fix(KenkokuSetugo2(n, 10) * 100 + 0.001) / 100

                                Else
                                    EsigmaX1 = Fix(KenkokuSetugo1(n, 10) * 100 - 0.001) / 100 + Fix(KenkokuSetugo2(n, 10) * 100 - 0.001) / 100

                                End If
                            End If


                            ' A sum inside the 0.01 band at or just below one of −0.15, −0.6, 1.05
                            ' or 4.2 is set to exactly that value. Example: 4.195 becomes 4.2,
                            ' while 4.185 passes through unchanged.
                            If EsigmaX1 > -0.16 And EsigmaX1 <= -0.15 Then
                                KenkokuSetugo1(n, 11) = -0.15
                                GoTo 1446

                            End If
                            If EsigmaX1 > -0.61 And EsigmaX1 <= -0.6 Then
                                KenkokuSetugo1(n, 11) = -0.6
                                GoTo 1446

                            End If
                            If EsigmaX1 > 1.04 And EsigmaX1 <= 1.05 Then
                                KenkokuSetugo1(n, 11) = 1.05
                                GoTo 1446

                            End If

                            If EsigmaX1 > 4.19 And EsigmaX1 <= 4.2 Then
                                KenkokuSetugo1(n, 11) = 4.2
                                GoTo 1446

                            End If
                            ' Any sum outside the four bands is stored as computed.
                            KenkokuSetugo1(n, 11) = EsigmaX1
                        End If

                    End If

                End If
1446:
            Next n

            ' MSChk records whether the backward pairing pass paired any rows. Together with
            ' MSChk2, it decides whether the wider fallback passes run.
            MSChk = False

            ' Columns 14 and 17 are cleared for every row first, so within this call a C row
            ' counts as already paired only if a pairing pass of this call marked it.
            For n = 1 To KenkokuSetugoCount
                KenkokuSetugo1(n, 14) = ""
                KenkokuSetugo1(n, 17) = ""

            Next n

            ' Backward pairing pass. Each flagged T row that lacks a flagged C side looks up to
            ' five rows back for the nearest row whose C side is flagged. It pairs with that row
            ' when the two positions are at most 300 apart.
            For n = 1 To KenkokuSetugoCount


                MMM2$ = ""
                If Val(KenkokuSetugo2(n, 15)) = 0 Then MMM2$ = KenkokuSetugo2(n, 15)
                MMM3$ = ""
                If Val(KenkokuSetugo1(n, 15)) = 0 Then MMM3$ = KenkokuSetugo1(n, 15)

                If MMM2$ = ml.lnv() And MMM3$ <> ml.lnv() Then

                    For k = 1 To 5

                        ' Running before row 1 ends the search for this point only, and the
                        ' point is then left unpaired.
                        If n - k < 1 Then Exit For

                        ' MMM3$ changes only when the earlier row's column 15 reads as zero. A
                        ' numeric cell leaves the previous, unflagged text in place, so that row
                        ' is passed over.
                        If Val(KenkokuSetugo1(n - k, 15)) = 0 Then MMM3$ = KenkokuSetugo1(n - k, 15)

                        If MMM3$ = ml.lnv() Then GoTo 877

                    Next k

                    ' With no flagged C row within five rows back, this T row is not paired in
                    ' this pass.
                    Continue For

877:
                    MMM4$ = ""
                    If Val(KenkokuSetugo1(n - k, 15)) = 0 Then MMM4$ = KenkokuSetugo1(n - k, 15)

                    MMM5$ = ""
                    If Val(KenkokuSetugo1(n - k, 17)) = 0 Then MMM5$ = KenkokuSetugo1(n - k, 17)


                    ' Pairing needs the two positions within 300 of each other. Example: C at 1200
                    ' and T at 1450 (distance 250) qualify; T at 1600 (distance 400) does not
                    ' qualify here but can pair in the fallback passes.
                    If MMM4$ = ml.lnv() And System.Math.Abs(KenkokuSetugo1(n - k, 1) - KenkokuSetugo2(n, 1)) <= 300 Then
                        ' A C row already marked in column 17 is paired again only if its column
                        ' 10 plus this T row's column 10 exceeds its column 11 by more than 0.001.
                        If MMM5$ = ml.lnv() And KenkokuSetugo1(n - k, 10) + KenkokuSetugo2(n, 10) > KenkokuSetugo1(n - k, 11) + 0.001 Then


                            ' Column 24 keeps the distance, and column 25 keeps the column 11
                            ' value as it stood before N1N2Keisan is called.
                            EsigmaX1 = Math.Abs(KenkokuSetugo1(n - k, 1) - KenkokuSetugo2(n, 1))
                            KenkokuSetugo1(n - k, 24) = EsigmaX1
                            KenkokuSetugo1(n - k, 25) = KenkokuSetugo1(n - k, 11)

                            ' In every pairing pass, KeisanNo1 and KeisanNo2 are set to the C row
                            ' and the T row just before each N1N2Keisan call.
                            KeisanNo1 = n - k
                            KeisanNo2 = n

                            N1N2Keisan()

                            ' Column 23 is read after N1N2Keisan, against the column 11 left by
                            ' the call. While column 11 is below the T value, column 23 keeps the
                            ' largest such T value; otherwise it is reset to 0. Example: column 11
                            ' = 0.5, T = 0.8 and column 23 = 0 give column 23 = 0.8.
                            If KenkokuSetugo1(n - k, 11) < KenkokuSetugo2(n, 10) Then

                                If KenkokuSetugo1(n - k, 23) < KenkokuSetugo2(n, 10) Then

                                    KenkokuSetugo1(n - k, 23) = KenkokuSetugo2(n, 10)
                                End If
                            Else
                                KenkokuSetugo1(n - k, 23) = 0
                            End If

                            MSChk = True

                        ElseIf MMM5$ = "" And KenkokuSetugo1(n - k, 10) + KenkokuSetugo2(n, 10) > KenkokuSetugo1(n - k, 11) + 0.001 Then

                            ' First pairing of this C row. Besides the same calculation, column 14
                            ' gets ml.mvs() and column 17 gets ml.lnv(), so later T rows in this
                            ' pass or in the forward pass see the C row as already paired.
                            EsigmaX1 = Math.Abs(KenkokuSetugo1(n - k, 1) - KenkokuSetugo2(n, 1))
                            KenkokuSetugo1(n - k, 24) = EsigmaX1
                            KenkokuSetugo1(n - k, 25) = KenkokuSetugo1(n - k, 11)

                            KeisanNo1 = n - k
                            KeisanNo2 = n
                            N1N2Keisan()
                            KenkokuSetugo1(n - k, 14) = ml.mvs()
                            KenkokuSetugo1(n - k, 17) = ml.lnv()

                            If KenkokuSetugo1(n - k, 11) < KenkokuSetugo2(n, 10) Then

                                If KenkokuSetugo1(n - k, 23) < KenkokuSetugo2(n, 10) Then

                                    KenkokuSetugo1(n - k, 23) = KenkokuSetugo2(n, 10)

                                End If
                            Else
                                KenkokuSetugo1(n - k, 23) = 0

                            End If

                            MSChk = True

                        End If

                    End If

                End If

            Next n
878:

            MSChk2 = False

            ' Forward pairing pass, the mirror of the backward one, looking up to five rows ahead;
            ' MSChk2 records whether it paired anything.
            For n = 1 To KenkokuSetugoCount

                MMM2$ = ""
                If Val(KenkokuSetugo2(n, 15)) = 0 Then MMM2$ = KenkokuSetugo2(n, 15)
                MMM3$ = ""
                If Val(KenkokuSetugo1(n, 15)) = 0 Then MMM3$ = KenkokuSetugo1(n, 15)

                If MMM2$ = ml.lnv() And MMM3$ <> ml.lnv() Then

                    For k = 1 To 5
                        ' Running past the last row jumps to 880, which ends the whole forward
                        ' pass, not just this row.
                        If n + k > KenkokuSetugoCount Then GoTo 880
                        If Val(KenkokuSetugo1(n + k, 15)) = 0 Then MMM3$ = KenkokuSetugo1(n + k, 15)
                        If MMM3$ = ml.lnv() Then GoTo 879
                    Next k
                    Continue For
879:
                    MMM4$ = ""
                    If Val(KenkokuSetugo1(n + k, 15)) = 0 Then MMM4$ = KenkokuSetugo1(n + k, 15)
                    MMM5$ = ""
                    If Val(KenkokuSetugo1(n + k, 17)) = 0 Then MMM5$ = KenkokuSetugo1(n + k, 17)

                    If MMM4$ = ml.lnv() And System.Math.Abs(KenkokuSetugo1(n + k, 1) - KenkokuSetugo2(n, 1)) <= 300 Then

                        If MMM5$ = ml.lnv() And KenkokuSetugo1(n + k, 10) + KenkokuSetugo2(n, 10) > KenkokuSetugo1(n + k, 11) + 0.001 Then
                            EsigmaX1 = Math.Abs(KenkokuSetugo1(n + k, 1) - KenkokuSetugo2(n, 1))
                            KenkokuSetugo1(n + k, 24) = EsigmaX1
                            KenkokuSetugo1(n + k, 25) = KenkokuSetugo1(n + k, 11)

                            KeisanNo1 = n + k
                            KeisanNo2 = n
                            N1N2Keisan()
                            If KenkokuSetugo1(n + k, 11) < KenkokuSetugo2(n, 10) Then

                                If KenkokuSetugo1(n + k, 23) < KenkokuSetugo2(n, 10) Then

                                    KenkokuSetugo1(n + k, 23) = KenkokuSetugo2(n, 10)
                                End If
                            Else
                                KenkokuSetugo1(n + k, 23) = 0
                            End If

                            MSChk2 = True

                        ElseIf MMM5$ = "" And KenkokuSetugo1(n + k, 10) + KenkokuSetugo2(n, 10) > KenkokuSetugo1(n + k, 11) + 0.001 Then
                            EsigmaX1 = Math.Abs(KenkokuSetugo1(n + k, 1) - KenkokuSetugo2(n, 1))
                            KenkokuSetugo1(n + k, 24) = EsigmaX1
                            KenkokuSetugo1(n + k, 25) = KenkokuSetugo1(n + k, 11)

                            KeisanNo1 = n + k
                            KeisanNo2 = n
                            N1N2Keisan()

                            KenkokuSetugo1(n + k, 14) = ml.mvs()
                            KenkokuSetugo1(n + k, 17) = ml.lnv()


                            If KenkokuSetugo1(n + k, 11) < KenkokuSetugo2(n, 10) Then

                                If KenkokuSetugo1(n + k, 23) < KenkokuSetugo2(n, 10) Then
                                    KenkokuSetugo1(n + k, 23) = KenkokuSetugo2(n, 10)
                                End If
                            Else
                                KenkokuSetugo1(n + k, 23) = 0

                            End If

                            MSChk2 = True

                        End If

                    End If
                End If

            Next n
880:

            ' The Then branch is empty, so the wider fallback passes run only when neither
            ' 300-unit pass paired any row.
            If MSChk = True Or MSChk2 = True Then


            Else

                ' Backward fallback. It pairs only C rows not marked in column 17, at a distance
                ' above 300 and at most 1000. It marks column 14 with ml.lnv() but sets neither
                ' column 17 nor column 23, so another T row in this stage can pair the same C row
                ' again. Example: a distance of 600 qualifies; 1200 does not.
                For n = 1 To KenkokuSetugoCount

                    MMM2$ = ""
                    If Val(KenkokuSetugo2(n, 15)) = 0 Then MMM2$ = KenkokuSetugo2(n, 15)
                    MMM3$ = ""
                    If Val(KenkokuSetugo1(n, 15)) = 0 Then MMM3$ = KenkokuSetugo1(n, 15)

                    If MMM2$ = ml.lnv() And MMM3$ <> ml.lnv() Then


                        For k = 1 To 5

                            If n - k < 1 Then Exit For

                            If Val(KenkokuSetugo1(n - k, 15)) = 0 Then MMM3$ = KenkokuSetugo1(n - k, 15)


                            If MMM3$ = ml.lnv() Then GoTo 875

                        Next k

                        Continue For

875:
                        MMM4$ = ""
                        If Val(KenkokuSetugo1(n - k, 15)) = 0 Then MMM4$ = KenkokuSetugo1(n - k, 15)
                        MMM5$ = ""
                        If Val(KenkokuSetugo1(n - k, 17)) = 0 Then MMM5$ = KenkokuSetugo1(n - k, 17)

                        ' Unlike the 300-unit passes, positions and values here go through Val
                        ' before they are compared.
                        If MMM5$ = "" And MMM4$ = ml.lnv() And Math.Abs(Val(KenkokuSetugo1(n - k, 1)) - Val(KenkokuSetugo2(n, 1))) > 300 And Math.Abs(Val(KenkokuSetugo1(n - k, 1)) - Val(KenkokuSetugo2(n, 1))) <= 1000 Then
                            If Val(KenkokuSetugo1(n - k, 10)) + Val(KenkokuSetugo2(n, 10)) > Val(KenkokuSetugo1(n - k, 11)) + 0.001 Then


                                EsigmaX1 = Math.Abs(Val(KenkokuSetugo1(n - k, 1)) - Val(KenkokuSetugo2(n, 1)))
                                KenkokuSetugo1(n - k, 24) = EsigmaX1
                                KenkokuSetugo1(n - k, 25) = KenkokuSetugo1(n - k, 11)

                                KeisanNo1 = n - k
                                KeisanNo2 = n
                                N1N2Keisan()
                                KenkokuSetugo1(n - k, 14) = ml.lnv()

                            End If

                        End If


                    End If

                Next n
874:

                ' Forward fallback, the mirror of the backward fallback, with the same 300-to-1000
                ' distance window.
                For n = 1 To KenkokuSetugoCount
                    MMM2$ = ""
                    If Val(KenkokuSetugo2(n, 15)) = 0 Then MMM2$ = KenkokuSetugo2(n, 15)
                    MMM3$ = ""
                    If Val(KenkokuSetugo1(n, 15)) = 0 Then MMM3$ = KenkokuSetugo1(n, 15)

                    If MMM2$ = ml.lnv() And MMM3$ <> ml.lnv() Then
                        For k = 1 To 5
                            ' Running past the last row ends this forward pass early: no row
                            ' after n has a matching C side, so none after it can pair either.
                            If n + k > KenkokuSetugoCount Then GoTo 876
                            If Val(KenkokuSetugo1(n + k, 15)) = 0 Then MMM3$ = KenkokuSetugo1(n + k, 15)
                            If MMM3$ = ml.lnv() Then GoTo 873
                        Next k
                        Continue For
873:
                        MMM4$ = ""
                        If Val(KenkokuSetugo1(n + k, 15)) = 0 Then MMM4$ = KenkokuSetugo1(n + k, 15)
                        MMM5$ = ""
                        If Val(KenkokuSetugo1(n + k, 17)) = 0 Then MMM5$ = KenkokuSetugo1(n + k, 17)

                        If MMM5$ = "" And MMM4$ = ml.lnv() And Math.Abs(Val(KenkokuSetugo1(n + k, 1)) - Val(KenkokuSetugo2(n, 1))) > 300 And Math.Abs(Val(KenkokuSetugo1(n + k, 1)) - Val(KenkokuSetugo2(n, 1))) <= 1000 Then
                            If Val(KenkokuSetugo1(n + k, 10)) + Val(KenkokuSetugo2(n, 10)) > Val(KenkokuSetugo1(n + k, 11)) + 0.001 Then


                                EsigmaX1 = Math.Abs(Val(KenkokuSetugo1(n + k, 1)) - Val(KenkokuSetugo2(n, 1)))
                                KenkokuSetugo1(n + k, 24) = EsigmaX1
                                KenkokuSetugo1(n + k, 25) = KenkokuSetugo1(n + k, 11)

                                KeisanNo1 = n + k
                                KeisanNo2 = n
                                N1N2Keisan()
                                KenkokuSetugo1(n + k, 14) = ml.lnv()

                            End If

                        End If

                    End If
                Next n

            End If

876:
            ' Stepped value stage. For each flagged side, column 12 is taken from a table on
            ' column 10 (T) or column 11 (C), and then that value is truncated to 0.01.
            For n = 1 To KenkokuSetugoCount
                MMM2$ = ""
                If Val(KenkokuSetugo2(n, 15)) = 0 Then MMM2$ = KenkokuSetugo2(n, 15)
                If MMM2$ = ml.lnv() Then

                    ' Each threshold sits 0.005 above a two-decimal value; for example, 0.655
                    ' separates 0.65 from 0.66. Example: 1.2 gives 7.5 and 0.65 gives 3.4. From
                    ' 5.605 upward the step becomes linear, so 6.0 gives 31.8.
                    If KenkokuSetugo2(n, 10) < 0.005 Then
                        KenkokuSetugo2(n, 12) = 0
                    ElseIf KenkokuSetugo2(n, 10) < 0.655 Then
                        KenkokuSetugo2(n, 12) = 3.4
                    ElseIf KenkokuSetugo2(n, 10) < 1.005 Then
                        KenkokuSetugo2(n, 12) = 5.1

                    ElseIf KenkokuSetugo2(n, 10) < 1.405 Then
                        KenkokuSetugo2(n, 12) = 7.5

                    ElseIf KenkokuSetugo2(n, 10) < 1.605 Then
                        KenkokuSetugo2(n, 12) = 8.5

                    ElseIf KenkokuSetugo2(n, 10) < 1.805 Then
                        KenkokuSetugo2(n, 12) = 10

                    ElseIf KenkokuSetugo2(n, 10) < 2.805 Then
                        KenkokuSetugo2(n, 12) = 15

                    ElseIf KenkokuSetugo2(n, 10) < 3.705 Then
                        KenkokuSetugo2(n, 12) = 20

                    ElseIf KenkokuSetugo2(n, 10) < 4.705 Then
                        KenkokuSetugo2(n, 12) = 25

                    ElseIf KenkokuSetugo2(n, 10) < 5.605 Then
                        KenkokuSetugo2(n, 12) = 30

                    Else
                        KenkokuSetugo2(n, 12) = KenkokuSetugo2(n, 10) * 5.3

                    End If

                    ' Int floors, so negative values move away from zero. The label stage below
                    ' classifies the truncated value.
                    KenkokuSetugo2(n, 10) = Int(KenkokuSetugo2(n, 10) * 100) / 100
                End If
                MMM3$ = ""
                If Val(KenkokuSetugo1(n, 15)) = 0 Then MMM3$ = KenkokuSetugo1(n, 15)
                If MMM3$ = ml.lnv() Then

                    ' The C side is classified on column 11, the combined value, not on column 10.
                    If KenkokuSetugo1(n, 11) < 0.005 Then
                        KenkokuSetugo1(n, 12) = 0
                    ElseIf KenkokuSetugo1(n, 11) < 0.655 Then
                        KenkokuSetugo1(n, 12) = 3.4
                    ElseIf KenkokuSetugo1(n, 11) < 1.005 Then
                        KenkokuSetugo1(n, 12) = 5.1

                    ElseIf KenkokuSetugo1(n, 11) < 1.405 Then
                        KenkokuSetugo1(n, 12) = 7.5

                    ElseIf KenkokuSetugo1(n, 11) < 1.605 Then
                        KenkokuSetugo1(n, 12) = 8.5

                    ElseIf KenkokuSetugo1(n, 11) < 1.805 Then
                        KenkokuSetugo1(n, 12) = 10

                    ElseIf KenkokuSetugo1(n, 11) < 2.805 Then
                        KenkokuSetugo1(n, 12) = 15

                    ElseIf KenkokuSetugo1(n, 11) < 3.705 Then
                        KenkokuSetugo1(n, 12) = 20

                    ElseIf KenkokuSetugo1(n, 11) < 4.705 Then
                        KenkokuSetugo1(n, 12) = 25

                    ElseIf KenkokuSetugo1(n, 11) < 5.605 Then
                        KenkokuSetugo1(n, 12) = 30

                    Else
                        KenkokuSetugo1(n, 12) = KenkokuSetugo1(n, 11) * 5.3

                    End If

                    KenkokuSetugo1(n, 11) = Int(KenkokuSetugo1(n, 11) * 100) / 100
                End If

            Next n

            ' Label stage. Column 13 takes KanaITIRAN(0, 0) to KanaITIRAN(0, 10) using the same
            ' thresholds as column 12, so index i matches the i-th step of the column 12 table.
            ' Changing a threshold in one table needs the same change in the other.
            For n = 1 To KenkokuSetugoCount

                MMM2$ = ""
                If Val(KenkokuSetugo2(n, 15)) = 0 Then MMM2$ = KenkokuSetugo2(n, 15)
                If MMM2$ = ml.lnv() Then
                    If KenkokuSetugo2(n, 10) < 0.005 Then
                        KenkokuSetugo2(n, 13) = KanaITIRAN(0, 0)
                    ElseIf KenkokuSetugo2(n, 10) < 0.655 Then
                        KenkokuSetugo2(n, 13) = KanaITIRAN(0, 1)
                    ElseIf KenkokuSetugo2(n, 10) < 1.005 Then
                        KenkokuSetugo2(n, 13) = KanaITIRAN(0, 2)

                    ElseIf KenkokuSetugo2(n, 10) < 1.405 Then
                        KenkokuSetugo2(n, 13) = KanaITIRAN(0, 3)

                    ElseIf KenkokuSetugo2(n, 10) < 1.605 Then
                        KenkokuSetugo2(n, 13) = KanaITIRAN(0, 4)

                    ElseIf KenkokuSetugo2(n, 10) < 1.805 Then
                        KenkokuSetugo2(n, 13) = KanaITIRAN(0, 5)

                    ElseIf KenkokuSetugo2(n, 10) < 2.805 Then
                        KenkokuSetugo2(n, 13) = KanaITIRAN(0, 6)

                    ElseIf KenkokuSetugo2(n, 10) < 3.705 Then
                        KenkokuSetugo2(n, 13) = KanaITIRAN(0, 7)

                    ElseIf KenkokuSetugo2(n, 10) < 4.705 Then
                        KenkokuSetugo2(n, 13) = KanaITIRAN(0, 8)

                    ElseIf KenkokuSetugo2(n, 10) < 5.605 Then
                        KenkokuSetugo2(n, 13) = KanaITIRAN(0, 9)

                    Else
                        KenkokuSetugo2(n, 13) = KanaITIRAN(0, 10)

                    End If

                    ' Truncation is applied again after labelling.
                    KenkokuSetugo2(n, 10) = Int(KenkokuSetugo2(n, 10) * 100) / 100

                End If
                MMM3$ = ""
                If Val(KenkokuSetugo1(n, 15)) = 0 Then MMM3$ = KenkokuSetugo1(n, 15)
                If MMM3$ = ml.lnv() Then
                    If KenkokuSetugo1(n, 11) < 0.005 Then
                        KenkokuSetugo1(n, 13) = KanaITIRAN(0, 0)
                    ElseIf KenkokuSetugo1(n, 11) < 0.655 Then
                        KenkokuSetugo1(n, 13) = KanaITIRAN(0, 1)
                    ElseIf KenkokuSetugo1(n, 11) < 1.005 Then
                        KenkokuSetugo1(n, 13) = KanaITIRAN(0, 2)

                    ElseIf KenkokuSetugo1(n, 11) < 1.405 Then
                        KenkokuSetugo1(n, 13) = KanaITIRAN(0, 3)

                    ElseIf KenkokuSetugo1(n, 11) < 1.605 Then
                        KenkokuSetugo1(n, 13) = KanaITIRAN(0, 4)

                    ElseIf KenkokuSetugo1(n, 11) < 1.805 Then
                        KenkokuSetugo1(n, 13) = KanaITIRAN(0, 5)

                    ElseIf KenkokuSetugo1(n, 11) < 2.805 Then
                        KenkokuSetugo1(n, 13) = KanaITIRAN(0, 6)

                    ElseIf KenkokuSetugo1(n, 11) < 3.705 Then
                        KenkokuSetugo1(n, 13) = KanaITIRAN(0, 7)

                    ElseIf KenkokuSetugo1(n, 11) < 4.705 Then
                        KenkokuSetugo1(n, 13) = KanaITIRAN(0, 8)

                    ElseIf KenkokuSetugo1(n, 11) < 5.605 Then
                        KenkokuSetugo1(n, 13) = KanaITIRAN(0, 9)

                    Else

                        KenkokuSetugo1(n, 13) = KanaITIRAN(0, 10)

                    End If

                    KenkokuSetugo1(n, 11) = Int(KenkokuSetugo1(n, 11) * 100) / 100

                    ' Only a positive column 23, set during pairing, gets a column 26 label:
                    ' ml.luy() followed by a KanaITIRAN entry chosen by the same thresholds, with
                    ' no index 0 step. Example: column 23 = 0.8 selects KanaITIRAN(0, 2).
                    If KenkokuSetugo1(n, 23) > 0 Then
                        If KenkokuSetugo1(n, 23) < 0.655 Then
                            KenkokuSetugo1(n, 26) = ml.luy() & KanaITIRAN(0, 1)
                        ElseIf KenkokuSetugo1(n, 23) < 1.005 Then
                            KenkokuSetugo1(n, 26) = ml.luy() & KanaITIRAN(0, 2)
                        ElseIf KenkokuSetugo1(n, 23) < 1.405 Then
                            KenkokuSetugo1(n, 26) = ml.luy() & KanaITIRAN(0, 3)
                        ElseIf KenkokuSetugo1(n, 23) < 1.605 Then
                            KenkokuSetugo1(n, 26) = ml.luy() & KanaITIRAN(0, 4)
                        ElseIf KenkokuSetugo1(n, 23) < 1.805 Then
                            KenkokuSetugo1(n, 26) = ml.luy() & KanaITIRAN(0, 5)
                        ElseIf KenkokuSetugo1(n, 23) < 2.805 Then
                            KenkokuSetugo1(n, 26) = ml.luy() & KanaITIRAN(0, 6)
                        ElseIf KenkokuSetugo1(n, 23) < 3.705 Then
                            KenkokuSetugo1(n, 26) = ml.luy() & KanaITIRAN(0, 7)
                        ElseIf KenkokuSetugo1(n, 23) < 4.705 Then
                            KenkokuSetugo1(n, 26) = ml.luy() & KanaITIRAN(0, 8)
                        ElseIf KenkokuSetugo1(n, 23) < 5.605 Then
                            KenkokuSetugo1(n, 26) = ml.luy() & KanaITIRAN(0, 9)
                        Else
                            KenkokuSetugo1(n, 26) = ml.luy() & KanaITIRAN(0, 10)
                        End If
                        ' Column 23 is truncated to 0.01 only after its label is chosen.
                        KenkokuSetugo1(n, 23) = Int(KenkokuSetugo1(n, 23) * 100) / 100
                    End If

                End If

            Next n

        End Sub

    End Module
End Namespace
