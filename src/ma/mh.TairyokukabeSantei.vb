Imports KabeChk6
Namespace Global.ma
Partial Module mh
    ''' <summary>
    ''' This builds the wall-line tables TairyokuKabeSen1X, 2X, 1Y and 2Y from SinData and CadData,
    ''' classifies each line, and writes flags back into SinData columns 5, 6, 10 and 11. The
    ''' columns of each table row are: 0, the line id from SinData column 9; 1, the truncated
    ''' coordinate; 2 and 3, the bar totals from type 4 and type 41 lines; 4, their sum; 5, the
    ''' width divided by 10; 6, the threshold; 7 and 9, the class; 8, the total combined with a
    ''' referenced line; 10, the distance to the next qualifying line; and 11, the start of the
    ''' width range.
    ''' </summary>
    Public Sub TairyokukabeSantei()

        ' Loop counters. i and k index table rows or SinData rows depending on the pass. j indexes
        ' SinData rows in the collection passes and CadData rows in the bar passes. m indexes
        ' ListBox2 items in the spacing passes at the end.
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim m As Integer

        ' Tmp and Tmp2 hold the lower and upper ends of the current wall line's range along the
        ' line. They are worked out again for each table row before its CadData scan, so nothing
        ' carries over from one line to the next.
        Dim Tmp As Object
        Dim Tmp2 As Object

        Dim StartMessage As Integer
        Dim EndMessage As Integer

        ' Each overlap check sets ChkSeFrom when the referenced line's total is not larger, and
        ' sets ChkSeTo when the two lines are more than 1000 apart. Both are reset to 0 before
        ' each of the four checks, so a flag raised on one axis and side never brings up the
        ' message of another.
        Dim ChkSeFrom As Integer
        Dim ChkSeTo As Integer

        ' KabeSenCount is the next free table row during a collection pass. It starts at 0 for
        ' each of the four passes, and its final value is copied into KabeSenCount1X, 2X, 1Y or
        ' 2Y.
        Dim KabeSenCount As Integer


        ' ** マークデータクリア ***************************

        StartMessage = 0
        EndMessage = 0

        ' Only rows 0 to 50 and columns 0 to 11 are cleared. Columns 2, 3 and 8 are added to
        ' later, and column 8 treats 0 as not set yet. This clear must therefore run before any
        ' pass, or values from an earlier run would carry into the totals.
        For i = 0 To 50
            For j = 0 To 11
                TairyokuKabeSen1X(i, j) = 0
                TairyokuKabeSen1Y(i, j) = 0
                TairyokuKabeSen2X(i, j) = 0
                TairyokuKabeSen2Y(i, j) = 0
            Next
        Next

        ' ListBox2 on maincad is reused as the key list by every pass in this method, so it is
        ' emptied before each rebuild. Without that, keys left from an earlier run or from the
        ' other axis would match unrelated lines.
        With My.Forms.maincad
            .ListBox2.Refresh()
            .ListBox2.Items.Clear()
        End With

        '' 開口部叩きデータ作成（ListBox2)
        For i = 1 To SinCount
            ' Only type 2 rows give keys here, and they are placed by column 2. Type 1 rows,
            ' handled in the Y part, are placed by column 1.
            If SinData(i, 0) = 2 Then
                ' ListBox2 is used as a scratch list of coordinate keys, where key = coordinate *
                ' 10 + 500000 and the value is read back as (key - 500000) / 10. For example,
                ' 1234.5 gives 512345 and decodes back to 1234.5. The offset keeps keys positive
                ' for coordinates above -50000. One item is added per SinData row, so two rows at
                ' the same coordinate give two items.
                My.Forms.maincad.ListBox2.Items.Add(SinData(i, 2) * 10 + 500000)
            End If
        Next

        ' 1X
        If My.Forms.maincad.ListBox2.Items.Count <> 0 Then

            ' JikuHyoji is 1 for the X passes and 2 for the Y passes, and it is set before
            ' WidthSantei is called in each.
            JikuHyoji = 1

            ' The counter restarts so that the 1X table fills from row 0.
            KabeSenCount = 0
            ' Every key comes from a type 2 row, so each qualifying row matches at least its own
            ' key. For example, two side 1 rows both at 1000 give two keys of 510000. Each row
            ' matches both keys, so four table rows are written, two for each id.
            For i = 0 To My.Forms.maincad.ListBox2.Items.Count - 1
                For j = 1 To SinCount
                    ' A row is taken for side 1 when column 8 is 1 or 5, since 5 counts for both
                    ' sides, and its column 2 lies within SakuzuGosa of the key. A row near
                    ' several keys is collected once for each key, so KabeSenCount counts matches
                    ' rather than distinct rows.
                    If SinData(j, 0) = 2 And _
                        (SinData(j, 8) = 1 Or SinData(j, 8) = 5) And _
                       SinData(j, 2) >= ((Val(My.Forms.maincad.ListBox2.Items(i).ToString) - 500000) / 10 - SakuzuGosa) And _
                       SinData(j, 2) <= ((Val(My.Forms.maincad.ListBox2.Items(i).ToString) - 500000) / 10 + SakuzuGosa) Then

                        '********************
                        YTori = SinData(j, 9)
                        ' WidthSantei runs with YTori set to this row's id, and XWidth1 and
                        ' XWidth2 are read just after it. The assignment and the call must
                        ' therefore stay ahead of those reads.
                        WidthSantei()
                        '********************

                        TairyokuKabeSen1X(KabeSenCount, 0) = SinData(j, 9)
                        ' Fix drops the fraction toward zero, so 1234.7 is stored as 1234 and
                        ' -12.7 as -12. The key lists and end-line tests later in the method are
                        ' built from this truncated value.
                        TairyokuKabeSen1X(KabeSenCount, 1) = Fix(SinData(j, 2))
                        ' An explicit width in column 12 takes priority over the computed one, and
                        ' the start of the range then comes from column 16. Otherwise the width is
                        ' the gap between the two XWidth1 values and the start is the smaller one.
                        ' For example, XWidth1 values of 3000 and 1200 give column 5 = 180 and
                        ' column 11 = 1200, so column 5 * 10 restores a range from 1200 to 3000.
                        If SinData(j, 12) > 0 Then
                            ' Dividing the explicit width by 10 puts it on the same scale as the
                            ' computed width. The bar pass multiplies column 5 by 10 again to get
                            ' the length back.
                            TairyokuKabeSen1X(KabeSenCount, 5) = SinData(j, 12) / 10
                            TairyokuKabeSen1X(KabeSenCount, 11) = SinData(j, 16)
                        Else
                            ' The difference is truncated before the division. For example,
                            ' XWidth1 values of 3000.7 and 1200 give Fix(1800.7) = 1800, so column
                            ' 5 is 180.
                            TairyokuKabeSen1X(KabeSenCount, 5) = Fix(Math.Abs(XWidth1(0) - XWidth1(1))) / 10
                            If XWidth1(0) < XWidth1(1) Then
                                TairyokuKabeSen1X(KabeSenCount, 11) = XWidth1(0)
                            Else
                                TairyokuKabeSen1X(KabeSenCount, 11) = XWidth1(1)
                            End If
                        End If

                        ' Column 6 is 60 percent of column 5, truncated to one decimal. For
                        ' example, 123.4 * 6 = 740.4, Fix gives 740, and dividing by 10 gives
                        ' 74.0. The classification compares the bar totals against this value.
                        TairyokuKabeSen1X(KabeSenCount, 6) = Fix(TairyokuKabeSen1X(KabeSenCount, 5) * 6) / 10

                        '片筋控除筋増しカウント
                        If SinData(j, 20) > 0 Or SinData(j, 21) > 0 Then
                            ' Columns 20 and 21 hold NanameSinData row numbers, read with Val.
                            ' Each nonzero one adds that row's columns 6 and 7 into table columns
                            ' 2 and 3 here, before the bar pass adds to the same columns, so these
                            ' extras become part of the totals. If both columns name the same row,
                            ' its values are added twice.
                            If SinData(j, 20) > 0 Then
                                TairyokuKabeSen1X(KabeSenCount, 2) = TairyokuKabeSen1X(KabeSenCount, 2) + NanameSinData(Val(SinData(j, 20)), 6) '主に梁下に拡幅のある開口用
                                TairyokuKabeSen1X(KabeSenCount, 3) = TairyokuKabeSen1X(KabeSenCount, 3) + NanameSinData(Val(SinData(j, 20)), 7) '主に梁下に拡幅のある開口用
                            End If
                            If SinData(j, 21) > 0 Then
                                TairyokuKabeSen1X(KabeSenCount, 2) = TairyokuKabeSen1X(KabeSenCount, 2) + NanameSinData(Val(SinData(j, 21)), 6) '主に梁下に拡幅のある開口用
                                TairyokuKabeSen1X(KabeSenCount, 3) = TairyokuKabeSen1X(KabeSenCount, 3) + NanameSinData(Val(SinData(j, 21)), 7) '主に梁下に拡幅のある開口用
                            End If
                        End If

                        ' The counter moves on only after a match, so the table rows stay packed
                        ' from row 0 with no gaps.
                        KabeSenCount = KabeSenCount + 1

                    End If

                Next
            Next
            ' The later 1X loops run from 0 to KabeSenCount1X - 1, so only rows filled here take
            ' part.
            KabeSenCount1X = KabeSenCount

            ' The side 2 pass takes rows whose column 8 is 2 or 5. The width comes from column 13
            ' with its start in column 17, falling back to XWidth2. Extra bars come from
            ' NanameSinData columns 8 and 9, reached through SinData columns 22 and 23.
            KabeSenCount = 0
            ' The side 2 pass reuses the same X keys, because ListBox2 is not rebuilt between the
            ' side 1 and side 2 passes.
            For i = 0 To My.Forms.maincad.ListBox2.Items.Count - 1
                For j = 1 To SinCount
                    ' A row whose column 8 is 5 passes this test as well as the side 1 test, so it
                    ' appears in both the 1X and the 2X table.
                    If SinData(j, 0) = 2 And _
                        (SinData(j, 8) = 2 Or SinData(j, 8) = 5) And _
                       SinData(j, 2) >= (Val(My.Forms.maincad.ListBox2.Items(i).ToString) - 500000) / 10 - SakuzuGosa And _
                       SinData(j, 2) <= ((Val(My.Forms.maincad.ListBox2.Items(i).ToString) - 500000) / 10 + SakuzuGosa) Then

                        '********************
                        YTori = SinData(j, 9)
                        ' YTori must hold this row's id before the call, and XWidth2 is read only
                        ' after it.
                        WidthSantei()
                        '********************

                        TairyokuKabeSen2X(KabeSenCount, 0) = SinData(j, 9)
                        TairyokuKabeSen2X(KabeSenCount, 1) = Fix(SinData(j, 2))
                        If SinData(j, 13) > 0 Then
                            TairyokuKabeSen2X(KabeSenCount, 5) = SinData(j, 13) / 10
                            TairyokuKabeSen2X(KabeSenCount, 11) = SinData(j, 17)
                        Else
                            TairyokuKabeSen2X(KabeSenCount, 5) = Fix(Math.Abs(XWidth2(0) - XWidth2(1))) / 10
                            If XWidth2(0) < XWidth2(1) Then
                                TairyokuKabeSen2X(KabeSenCount, 11) = XWidth2(0)
                            Else
                                TairyokuKabeSen2X(KabeSenCount, 11) = XWidth2(1)
                            End If
                        End If

                        ' The threshold is 60 percent of the width, as for side 1. For example, a
                        ' width of 180 gives Fix(1080) / 10 = 108.
                        TairyokuKabeSen2X(KabeSenCount, 6) = Fix(TairyokuKabeSen2X(KabeSenCount, 5) * 6) / 10

                        '片筋控除筋増しカウント
                        If SinData(j, 22) > 0 Or SinData(j, 23) > 0 Then
                            If SinData(j, 22) > 0 Then
                                TairyokuKabeSen2X(KabeSenCount, 2) = TairyokuKabeSen2X(KabeSenCount, 2) + NanameSinData(Val(SinData(j, 22)), 8) '主に梁下に拡幅のある開口用
                                TairyokuKabeSen2X(KabeSenCount, 3) = TairyokuKabeSen2X(KabeSenCount, 3) + NanameSinData(Val(SinData(j, 22)), 9) '主に梁下に拡幅のある開口用
                            End If
                            If SinData(j, 23) > 0 Then
                                TairyokuKabeSen2X(KabeSenCount, 2) = TairyokuKabeSen2X(KabeSenCount, 2) + NanameSinData(Val(SinData(j, 23)), 8) '主に梁下に拡幅のある開口用
                                TairyokuKabeSen2X(KabeSenCount, 3) = TairyokuKabeSen2X(KabeSenCount, 3) + NanameSinData(Val(SinData(j, 23)), 9) '主に梁下に拡幅のある開口用
                            End If
                        End If

                        KabeSenCount = KabeSenCount + 1

                    End If

                Next
            Next
            ' KabeSenCount2X bounds every later 2X loop, including the key rebuild, the
            ' classification and the SinData marking.
            KabeSenCount2X = KabeSenCount

        End If

        ' 1Y

        With My.Forms.maincad
            ' The X collection passes have finished with the X keys, so the list is cleared and
            ' filled with Y keys from type 1 rows.
            .ListBox2.Refresh()
            .ListBox2.Items.Clear()
        End With

        '' 開口部叩きデータ作成（ListBox2)
        For i = 1 To SinCount
            If SinData(i, 0) = 1 Then
                ' The Y keys truncate coordinate * 10 before adding the offset. Matching still
                ' allows SakuzuGosa around the decoded value.
                My.Forms.maincad.ListBox2.Items.Add(Fix(SinData(i, 1) * 10) + 500000)
            End If
        Next

        ' 1Y
        If My.Forms.maincad.ListBox2.Items.Count <> 0 Then

            ' JikuHyoji is switched to 2 before the Y calls to WidthSantei. Otherwise it would
            ' still hold the value 1 set for the X passes.
            JikuHyoji = 2

            ' The counter restarts so that the 1Y table fills from row 0.
            KabeSenCount = 0
            For i = 0 To My.Forms.maincad.ListBox2.Items.Count - 1
                ' This is the same scan of every key against every row, now matching type 1 rows
                ' by their column 1.
                For j = 1 To SinCount
                    ' Y lines are SinData rows of type 1 and use column 1 as their coordinate.
                    ' Their width comes from YWidth1 after WidthSantei runs with XTori set.
                    If SinData(j, 0) = 1 And _
                        (SinData(j, 8) = 1 Or SinData(j, 8) = 5) And _
                       SinData(j, 1) >= ((Val(My.Forms.maincad.ListBox2.Items(i).ToString) - 500000) / 10 - SakuzuGosa) And _
                       SinData(j, 1) <= ((Val(My.Forms.maincad.ListBox2.Items(i).ToString) - 500000) / 10 + SakuzuGosa) Then

                        '********************
                        XTori = SinData(j, 9)
                        ' XTori takes this row's id before the call, and YWidth1 is read after it.
                        WidthSantei()
                        '********************

                        TairyokuKabeSen1Y(KabeSenCount, 0) = SinData(j, 9)
                        ' Column 1 is truncated the same way column 2 is for X lines, so the Y
                        ' keys rebuilt later decode back to exactly this value.
                        TairyokuKabeSen1Y(KabeSenCount, 1) = Fix(SinData(j, 1))
                        If SinData(j, 12) > 0 Then
                            TairyokuKabeSen1Y(KabeSenCount, 5) = SinData(j, 12) / 10
                            TairyokuKabeSen1Y(KabeSenCount, 11) = SinData(j, 16)
                        Else
                            ' For example, YWidth1 values of 900.5 and 2720 give Fix(1819.5) =
                            ' 1819, so column 5 is 181.9.
                            TairyokuKabeSen1Y(KabeSenCount, 5) = Fix(Math.Abs(YWidth1(0) - YWidth1(1))) / 10
                            If YWidth1(0) < YWidth1(1) Then
                                TairyokuKabeSen1Y(KabeSenCount, 11) = YWidth1(0)
                            Else
                                TairyokuKabeSen1Y(KabeSenCount, 11) = YWidth1(1)
                            End If
                        End If

                        ' The threshold is 60 percent of column 5, truncated to one decimal. For
                        ' example, 181.9 * 6 = 1091.4, so the threshold is 109.1.
                        TairyokuKabeSen1Y(KabeSenCount, 6) = Fix(TairyokuKabeSen1Y(KabeSenCount, 5) * 6) / 10

                        '片筋控除筋増しカウント
                        If SinData(j, 20) > 0 Or SinData(j, 21) > 0 Then
                            ' Side 1 Y lines take their extra bars from NanameSinData columns 6
                            ' and 7, just as side 1 X lines do.
                            If SinData(j, 20) > 0 Then
                                TairyokuKabeSen1Y(KabeSenCount, 2) = TairyokuKabeSen1Y(KabeSenCount, 2) + NanameSinData(Val(SinData(j, 20)), 6) '主に梁下に拡幅のある開口用
                                TairyokuKabeSen1Y(KabeSenCount, 3) = TairyokuKabeSen1Y(KabeSenCount, 3) + NanameSinData(Val(SinData(j, 20)), 7) '主に梁下に拡幅のある開口用
                            End If
                            If SinData(j, 21) > 0 Then
                                TairyokuKabeSen1Y(KabeSenCount, 2) = TairyokuKabeSen1Y(KabeSenCount, 2) + NanameSinData(Val(SinData(j, 21)), 6) '主に梁下に拡幅のある開口用
                                TairyokuKabeSen1Y(KabeSenCount, 3) = TairyokuKabeSen1Y(KabeSenCount, 3) + NanameSinData(Val(SinData(j, 21)), 7) '主に梁下に拡幅のある開口用
                            End If
                        End If

                        KabeSenCount = KabeSenCount + 1

                    End If

                Next
            Next
            ' KabeSenCount1Y bounds every later 1Y loop.
            KabeSenCount1Y = KabeSenCount

            ' The counter restarts for the side 2 Y pass, which fills the 2Y table.
            KabeSenCount = 0
            For i = 0 To My.Forms.maincad.ListBox2.Items.Count - 1
                For j = 1 To SinCount
                    ' A type 1 row qualifies for side 2 when its column 8 is 2 or 5.
                    If SinData(j, 0) = 1 And _
                        (SinData(j, 8) = 2 Or SinData(j, 8) = 5) And _
                       SinData(j, 1) >= (Val(My.Forms.maincad.ListBox2.Items(i).ToString) - 500000) / 10 - SakuzuGosa And _
                       SinData(j, 1) <= ((Val(My.Forms.maincad.ListBox2.Items(i).ToString) - 500000) / 10 + SakuzuGosa) Then

                        '********************
                        XTori = SinData(j, 9)
                        ' XTori must be set before this call, and YWidth2 is read after it.
                        WidthSantei()
                        '********************

                        TairyokuKabeSen2Y(KabeSenCount, 0) = SinData(j, 9)
                        TairyokuKabeSen2Y(KabeSenCount, 1) = Fix(SinData(j, 1))
                        ' The explicit side 2 width is in column 13 and its start is in column 17.
                        ' These are the same columns the 2X pass uses.
                        If SinData(j, 13) > 0 Then
                            TairyokuKabeSen2Y(KabeSenCount, 5) = SinData(j, 13) / 10
                            TairyokuKabeSen2Y(KabeSenCount, 11) = SinData(j, 17)
                        Else
                            ' Without an explicit width, the range comes from YWidth2, and the
                            ' smaller of its two values is taken as the start.
                            TairyokuKabeSen2Y(KabeSenCount, 5) = Fix(Math.Abs(YWidth2(0) - YWidth2(1))) / 10
                            If YWidth2(0) < YWidth2(1) Then
                                TairyokuKabeSen2Y(KabeSenCount, 11) = YWidth2(0)
                            Else
                                TairyokuKabeSen2Y(KabeSenCount, 11) = YWidth2(1)
                            End If
                        End If

                        ' The threshold is worked out the same way as on every other table.
                        TairyokuKabeSen2Y(KabeSenCount, 6) = Fix(TairyokuKabeSen2Y(KabeSenCount, 5) * 6) / 10

                        '片筋控除筋増しカウント
                        If SinData(j, 22) > 0 Or SinData(j, 23) > 0 Then
                            ' Side 2 extras come from NanameSinData columns 8 and 9, reached
                            ' through SinData columns 22 and 23.
                            If SinData(j, 22) > 0 Then
                                TairyokuKabeSen2Y(KabeSenCount, 2) = TairyokuKabeSen2Y(KabeSenCount, 2) + NanameSinData(Val(SinData(j, 22)), 8) '主に梁下に拡幅のある開口用
                                TairyokuKabeSen2Y(KabeSenCount, 3) = TairyokuKabeSen2Y(KabeSenCount, 3) + NanameSinData(Val(SinData(j, 22)), 9) '主に梁下に拡幅のある開口用
                            End If
                            If SinData(j, 23) > 0 Then
                                TairyokuKabeSen2Y(KabeSenCount, 2) = TairyokuKabeSen2Y(KabeSenCount, 2) + NanameSinData(Val(SinData(j, 23)), 8) '主に梁下に拡幅のある開口用
                                TairyokuKabeSen2Y(KabeSenCount, 3) = TairyokuKabeSen2Y(KabeSenCount, 3) + NanameSinData(Val(SinData(j, 23)), 9) '主に梁下に拡幅のある開口用
                            End If
                        End If

                        KabeSenCount = KabeSenCount + 1

                    End If

                Next
            Next
            ' KabeSenCount2Y bounds every later 2Y loop.
            KabeSenCount2Y = KabeSenCount

        End If

        ' This is the bar pass for side 1 on the X axis. For each wall line it scans every CadData
        ' row and adds horizontal bar lines, where column 2 equals column 4, that lie within
        ' SakuzuGosa of the line's coordinate and inside its range. Type 4 lines add into column 2
        ' and type 41 lines add into column 3.
        For i = 0 To KabeSenCount1X - 1
            ' This orders the range so that Tmp <= Tmp2. Column 5 is never negative here, so the
            ' Else branch only runs for a width of 0. In that case Tmp equals Tmp2 and only
            ' SakuzuGosa widens the range.
            If TairyokuKabeSen1X(i, 11) + (TairyokuKabeSen1X(i, 5) * 10) > TairyokuKabeSen1X(i, 11) Then
                ' For example, a column 11 of 1200 and a column 5 of 180 give Tmp = 1200 and Tmp2
                ' = 1200 + 1800 = 3000.
                Tmp = TairyokuKabeSen1X(i, 11)
                Tmp2 = TairyokuKabeSen1X(i, 11) + (TairyokuKabeSen1X(i, 5) * 10)
            Else
                Tmp2 = TairyokuKabeSen1X(i, 11)
                Tmp = TairyokuKabeSen1X(i, 11) + (TairyokuKabeSen1X(i, 5) * 10)
            End If

            ' CadData rows are numbered from 1 to LineCount.
            For j = 1 To LineCount
                '******************************古い芋筋の処理（片筋 500以上で作成した図面用）******************************
                If CadData(j, 0) = 4 And CadData(j, 8) = 1 And _
                    CadData(j, 2) = CadData(j, 4) And _
                    (CadData(j, 2) >= TairyokuKabeSen1X(i, 1) - SakuzuGosa And CadData(j, 2) <= TairyokuKabeSen1X(i, 1) + SakuzuGosa) Then
                    ' The length is truncated, so 898.9 becomes 898 and falls under the 899 limit
                    ' below.
                    SumSyahen = Fix(Math.Sqrt(((CadData(j, 3) - CadData(j, 1)) ^ 2) + ((CadData(j, 4) - CadData(j, 2)) ^ 2)))
                    ' The empty Then branch means that, with Miman900Chk on, a line of 599 or more
                    ' is counted with no further check. Otherwise lines of 899 or more are
                    ' counted. Shorter lines count only when DFRenkabe is on and Renkabe is True
                    ' after RenkabeChk. All others jump to RETUO1 and add nothing.
                    If Miman900Chk = True AndAlso SumSyahen >= 599 Then
                    ElseIf SumSyahen < 899 Then
                        If DFRenkabe Then '追加
                            ' The buffer is refilled in full for each line. Slots 0 to 4 take the
                            ' type and both end points, slot 5 takes the side from column 8 and
                            ' slot 6 takes column 12, so no value from the previous line remains.
                            RenkabeDATAChk(0) = CadData(j, 0)
                            RenkabeDATAChk(1) = CadData(j, 1)
                            RenkabeDATAChk(2) = CadData(j, 2)
                            RenkabeDATAChk(3) = CadData(j, 3)
                            RenkabeDATAChk(4) = CadData(j, 4)
                            RenkabeDATAChk(5) = CadData(j, 8) '追加
                            RenkabeDATAChk(6) = CadData(j, 12)
                            ' Renkabe is read right after the call. When it is True, the empty
                            ' Then branch lets the line fall through to the range check. When it
                            ' is False, the line is skipped.
                            Call RenkabeChk()
                            If Renkabe Then
                            Else
                                GoTo RETUO1
                            End If
                        Else
                            ' When DFRenkabe is off, a short line is skipped without calling the
                            ' check.
                            GoTo RETUO1
                        End If
                    End If
                    ' Both ends must lie within Tmp - SakuzuGosa to Tmp2 + SakuzuGosa. A line that
                    ' crosses either edge of the range adds nothing.
                    If CadData(j, 1) >= Tmp - SakuzuGosa And CadData(j, 3) >= Tmp - SakuzuGosa And CadData(j, 1) <= Tmp2 + SakuzuGosa And CadData(j, 3) <= Tmp2 + SakuzuGosa Then
                        ' The per-length factor is column 6 when column 5 exceeds 3.2, and column
                        ' 9 otherwise. The amount added is length * factor / 10, truncated to
                        ' 0.01. For example, a length of 1000 with factor 2 gives Fix(20000) / 100
                        ' = 200.
                        If Val(CadData(j, 5)) > 3.2 Then '12.7ØD13をカウントした時の筋数
                            ' Val parses column 5 before the comparison, so a value of exactly 3.2
                            ' still takes the column 9 factor.
                            TairyokuKabeSen1X(i, 2) = TairyokuKabeSen1X(i, 2) + (Fix(Math.Abs(CadData(j, 1) - CadData(j, 3)) * CadData(j, 6) * 10) / 100)
                        Else
                            ' For example, a length of 910 with a column 9 factor of 1 gives
                            ' Fix(9100) / 100 = 91.
                            TairyokuKabeSen1X(i, 2) = TairyokuKabeSen1X(i, 2) + (Fix(Math.Abs(CadData(j, 1) - CadData(j, 3)) * CadData(j, 9) * 10) / 100)
                        End If
                    End If
                '********************************************************芋筋処理**************************************
                ElseIf CadData(j, 0) = 41 And _
                    CadData(j, 8) = 1 And _
                    CadData(j, 2) = CadData(j, 4) And _
                    (CadData(j, 2) >= TairyokuKabeSen1X(i, 1) - SakuzuGosa And CadData(j, 2) <= TairyokuKabeSen1X(i, 1) + SakuzuGosa) Then
                    ' The length is truncated as it is for type 4 lines. For a horizontal line it
                    ' is simply the gap between columns 1 and 3.
                    SumSyahen = Fix(Math.Sqrt(((CadData(j, 3) - CadData(j, 1)) ^ 2) + ((CadData(j, 4) - CadData(j, 2)) ^ 2)))
                    ' For type 41 lines with column 9 above 1, only lengths from 899 to 2001 are
                    ' counted. Shorter and longer ones add nothing, because RETUO3 sits inside the
                    ' Else branch and a length over 2001 leaves the If without reaching it. Lines
                    ' with column 9 of 1 or less follow the same length rules as type 4 lines but
                    ' call RenkabeChk2.
                    If CadData(j, 9) > 1 Then
                        If SumSyahen < 899 Then
                            ' A line under 899 is dropped here whatever Miman900Chk holds.
                            GoTo RETUO1
                        ElseIf SumSyahen <= 2001 Then
                            ' For example, a length of 1820 jumps straight to the range check,
                            ' with no Miman900Chk test and no call to RenkabeChk2.
                            GoTo RETUO3
                        End If
                    Else
                        ' In this branch, a line of 599 or more with Miman900Chk on falls through
                        ' to the range check with no further test.
                        If Miman900Chk = True AndAlso SumSyahen >= 599 Then
                        ElseIf SumSyahen < 899 Then
                            If DFRenkabe Then '追加
                                RenkabeDATAChk(0) = CadData(j, 0)
                                RenkabeDATAChk(1) = CadData(j, 1)
                                RenkabeDATAChk(2) = CadData(j, 2)
                                RenkabeDATAChk(3) = CadData(j, 3)
                                RenkabeDATAChk(4) = CadData(j, 4)
                                RenkabeDATAChk(5) = CadData(j, 8) '追加
                                RenkabeDATAChk(6) = CadData(j, 12)
                                ' Type 41 lines call RenkabeChk2 instead of RenkabeChk, with the
                                ' same buffer layout.
                                Call RenkabeChk2()
                                If Renkabe Then
                                Else
                                    GoTo RETUO1
                                End If
                            Else
                                GoTo RETUO1
                            End If
                        End If
' This point is reached either by falling through the length checks above or by the jump for
' lengths 899 to 2001.
RETUO3:
                        ' For X lines the range test uses the X ends in columns 1 and 3. The Y
                        ' passes use columns 2 and 4.
                        If CadData(j, 1) >= Tmp - SakuzuGosa And CadData(j, 3) >= Tmp - SakuzuGosa And CadData(j, 1) <= Tmp2 + SakuzuGosa And CadData(j, 3) <= Tmp2 + SakuzuGosa Then
                            ' Type 41 lines use column 5 as the factor and add into column 3,
                            ' which keeps them apart from the type 4 total in column 2.
                            TairyokuKabeSen1X(i, 3) = TairyokuKabeSen1X(i, 3) + (Fix(Math.Abs(CadData(j, 1) - CadData(j, 3)) * CadData(j, 5) * 10) / 100)
                        End If
                    End If
                End If
' RETUO1 sits just before Next, so every jump to it ends only the current CadData row, and the
' scan goes on with the next one.
RETUO1:
            Next

            ' Column 4 is the total that the overlap check and the classification compare.
            TairyokuKabeSen1X(i, 4) = TairyokuKabeSen1X(i, 2) + TairyokuKabeSen1X(i, 3)

            '******************************************************************************************************************************************

        Next

        ' 片芋筋重複チェック
        ChkSeFrom = 0
        ' Both flags start at 0 so that only this side 1 X check can raise them.
        ChkSeTo = 0

        ' This checks overlapping single-side bars. A SinData row that points to another line in
        ' column 5 is compared with its own line, the one whose id matches its column 9. The
        ' reference is cleared and a flag is raised when the referenced line's total is not
        ' larger, or when the two lines are more than 1000 apart. Otherwise the referenced line's
        ' column 8 collects its own total plus the total of each line that points to it. This must
        ' run after every column 4 total is final and before the classification reads column 8.
        For i = 1 To SinCount
            If SinData(i, 0) = 2 And (SinData(i, 8) = 1 Or SinData(i, 8) = 5) And SinData(i, 5) <> 0 Then
                ' j finds the line the row points to, and k finds the row's own line. Both loops
                ' cover the whole table, so when the collection pass wrote duplicate rows with the
                ' same id, every pair is compared and column 8 can collect the same total more
                ' than once.
                For j = 0 To KabeSenCount1X - 1

                    If TairyokuKabeSen1X(j, 0) = SinData(i, 5) Then '開口データから芋筋の位置を調べる

                        For k = 0 To KabeSenCount1X - 1

                            If TairyokuKabeSen1X(k, 0) = SinData(i, 9) Then
                                '同じ位置にある開口をチェックする

                                If TairyokuKabeSen1X(j, 4) <= TairyokuKabeSen1X(k, 4) Then
                                    ChkSeFrom = 1
                                    ' Once column 5 is cleared, the later j values in this same
                                    ' scan compare table ids with 0. The row then stops matching
                                    ' unless some line has an id of 0.
                                    SinData(i, 5) = 0
                                Else
                                    ' The distance uses the truncated coordinates in column 1. For
                                    ' example, 1000 and 2500 are 1500 apart, which is over 1000.
                                    If Math.Abs(TairyokuKabeSen1X(j, 1) - TairyokuKabeSen1X(k, 1)) > 1000 Then
                                        ChkSeTo = 1
                                        SinData(i, 5) = 0
                                    Else
                                        ' A column 8 value of 0 means nothing has been collected
                                        ' yet. The first match stores both totals and later
                                        ' matches add only the pointing line's total. For example,
                                        ' totals 500 and 200 give 700, and a further 150 gives
                                        ' 850.
                                        If TairyokuKabeSen1X(j, 8) = 0 Then
                                            TairyokuKabeSen1X(j, 8) = TairyokuKabeSen1X(j, 4) + TairyokuKabeSen1X(k, 4)
                                        Else
                                            TairyokuKabeSen1X(j, 8) = TairyokuKabeSen1X(j, 8) + TairyokuKabeSen1X(k, 4)
                                        End If
                                    End If
                                End If

                            End If
                        Next

                    End If

                Next
            End If
        Next

        ' The flags collect over all rows, so each warning appears at most once per axis and side,
        ' not once per row.
        If ChkSeFrom = 1 Then
            ' The message text comes from ml.mva. It is shown only after the whole loop, by which
            ' time every reference it concerns has already been cleared.
            MessageBox.Show(ml.mva, ғ, MessageBoxButtons.OK, _
                     MessageBoxIcon.Information, _
                     MessageBoxDefaultButton.Button1)
        End If

        If ChkSeTo = 1 Then
            ' The ml.mvb message is shown when the distance was the reason a reference was
            ' cleared.
            MessageBox.Show(ml.mvb, ғ, MessageBoxButtons.OK, _
                     MessageBoxIcon.Information, _
                     MessageBoxDefaultButton.Button1)
        End If

        '***********************************************************************************************************************************************

        ' 1Y（片芋筋）

        For i = 0 To KabeSenCount1Y - 1
            ' This is the bar pass for side 1 on the Y axis. It works like the 1X pass, but it
            ' takes vertical bar lines, where column 1 equals column 3, and measures along columns
            ' 2 and 4.
            If TairyokuKabeSen1Y(i, 11) + (TairyokuKabeSen1Y(i, 5) * 10) > TairyokuKabeSen1Y(i, 11) Then
                Tmp = TairyokuKabeSen1Y(i, 11)
                Tmp2 = TairyokuKabeSen1Y(i, 11) + (TairyokuKabeSen1Y(i, 5) * 10)
            Else
                Tmp2 = TairyokuKabeSen1Y(i, 11)
                Tmp = TairyokuKabeSen1Y(i, 11) + (TairyokuKabeSen1Y(i, 5) * 10)
            End If

            ' Every CadData row is checked again for each Y line.
            For j = 1 To LineCount

                '******************************古い芋筋の処理（片筋 500以上で作成した図面用）******************************
                If CadData(j, 0) = 4 And CadData(j, 8) = 1 And _
                    CadData(j, 1) = CadData(j, 3) And _
                    (CadData(j, 1) >= TairyokuKabeSen1Y(i, 1) - SakuzuGosa And CadData(j, 1) <= TairyokuKabeSen1Y(i, 1) + SakuzuGosa) Then
                    ' For a vertical line, the length is simply the gap between columns 2 and 4,
                    ' truncated.
                    SumSyahen = Fix(Math.Sqrt(((CadData(j, 3) - CadData(j, 1)) ^ 2) + ((CadData(j, 4) - CadData(j, 2)) ^ 2)))
                    If Miman900Chk = True AndAlso SumSyahen >= 599 Then
                    ElseIf SumSyahen < 899 Then
                        If DFRenkabe Then '追加
                            RenkabeDATAChk(0) = CadData(j, 0)
                            RenkabeDATAChk(1) = CadData(j, 1)
                            RenkabeDATAChk(2) = CadData(j, 2)
                            RenkabeDATAChk(3) = CadData(j, 3)
                            RenkabeDATAChk(4) = CadData(j, 4)
                            RenkabeDATAChk(5) = CadData(j, 8) '追加
                            RenkabeDATAChk(6) = CadData(j, 12)
                            ' The buffer and the call are the same as in the X pass. Only the line
                            ' direction differs.
                            Call RenkabeChk()
                            If Renkabe Then
                            Else
                                ' RETUO4 ends only this CadData row.
                                GoTo RETUO4
                            End If
                        Else
                            GoTo RETUO4
                        End If
                    End If
                    ' Both Y ends, in columns 2 and 4, must lie within the range widened by
                    ' SakuzuGosa.
                    If CadData(j, 2) >= Tmp - SakuzuGosa And CadData(j, 4) >= Tmp - SakuzuGosa And CadData(j, 2) <= Tmp2 + SakuzuGosa And CadData(j, 4) <= Tmp2 + SakuzuGosa Then
                        If Val(CadData(j, 5)) > 3.2 Then '12.7ØD13をカウントした時の筋数
                            ' A column 5 value above 3.2 makes column 6 the factor. Otherwise
                            ' column 9 is the factor, as on the X axis.
                            TairyokuKabeSen1Y(i, 2) = TairyokuKabeSen1Y(i, 2) + (Fix(Math.Abs(CadData(j, 2) - CadData(j, 4)) * CadData(j, 6) * 10) / 100)
                        Else
                            TairyokuKabeSen1Y(i, 2) = TairyokuKabeSen1Y(i, 2) + (Fix(Math.Abs(CadData(j, 2) - CadData(j, 4)) * CadData(j, 9) * 10) / 100)
                        End If
                    End If
                '********************************************************芋筋処理**************************************
                ElseIf CadData(j, 0) = 41 And _
                    CadData(j, 8) = 1 And _
                    CadData(j, 1) = CadData(j, 3) And _
                    (CadData(j, 1) >= TairyokuKabeSen1Y(i, 1) - SakuzuGosa And CadData(j, 1) <= TairyokuKabeSen1Y(i, 1) + SakuzuGosa) Then
                    SumSyahen = Fix(Math.Sqrt(((CadData(j, 3) - CadData(j, 1)) ^ 2) + ((CadData(j, 4) - CadData(j, 2)) ^ 2)))
                    ' Type 41 lines with column 9 above 1 follow the 899 to 2001 length window
                    ' here too.
                    If CadData(j, 9) > 1 Then
                        If SumSyahen < 899 Then
                            GoTo RETUO4
                        ElseIf SumSyahen <= 2001 Then
                            ' Lengths from 899 to 2001 skip both the Miman900Chk test and the call
                            ' to RenkabeChk2.
                            GoTo RETUO6
                        End If
                    Else
                        If Miman900Chk = True AndAlso SumSyahen >= 599 Then
                        ElseIf SumSyahen < 899 Then
                            If DFRenkabe Then '追加
                                RenkabeDATAChk(0) = CadData(j, 0)
                                RenkabeDATAChk(1) = CadData(j, 1)
                                RenkabeDATAChk(2) = CadData(j, 2)
                                RenkabeDATAChk(3) = CadData(j, 3)
                                RenkabeDATAChk(4) = CadData(j, 4)
                                RenkabeDATAChk(5) = CadData(j, 8) '追加
                                RenkabeDATAChk(6) = CadData(j, 12)
                                ' Column 9 of 1 or less sends short type 41 lines through
                                ' RenkabeChk2.
                                Call RenkabeChk2()
                                If Renkabe Then
                                Else
                                    GoTo RETUO4
                                End If
                            Else
                                GoTo RETUO4
                            End If
                        End If
' This point is reached either by falling through the length checks or by the jump for lengths 899
' to 2001.
RETUO6:
                        If CadData(j, 2) >= Tmp - SakuzuGosa And CadData(j, 4) >= Tmp - SakuzuGosa And CadData(j, 2) <= Tmp2 + SakuzuGosa And CadData(j, 4) <= Tmp2 + SakuzuGosa Then
                            ' Type 41 amounts go into column 3, separate from the type 4 total in
                            ' column 2.
                            TairyokuKabeSen1Y(i, 3) = TairyokuKabeSen1Y(i, 3) + (Fix(Math.Abs(CadData(j, 2) - CadData(j, 4)) * CadData(j, 5) * 10) / 100)
                        End If
                    End If
                End If
' The jumps land here and move on to the next CadData row.
RETUO4:
            Next

            ' Column 4 must be final before the Y overlap check below reads it.
            TairyokuKabeSen1Y(i, 4) = TairyokuKabeSen1Y(i, 2) + TairyokuKabeSen1Y(i, 3)

            '******************************************************************************************************************************************
        Next

        ' 片芋筋重複チェック
        ChkSeFrom = 0
        ' The flags are reset so that the X warnings do not repeat for the Y check.
        ChkSeTo = 0

        For i = 1 To SinCount
            ' This is the same overlap check for side 1 on the Y axis, using reference column 5.
            If SinData(i, 0) = 1 And (SinData(i, 8) = 1 Or SinData(i, 8) = 5) And SinData(i, 5) <> 0 Then
                ' j finds the referenced Y line and k finds the row's own line, as in the X check.
                For j = 0 To KabeSenCount1Y - 1

                    If TairyokuKabeSen1Y(j, 0) = SinData(i, 5) Then '開口データから芋筋の位置を調べる

                        For k = 0 To KabeSenCount1Y - 1

                            If TairyokuKabeSen1Y(k, 0) = SinData(i, 9) Then '同じ位置にある開口をチェックする

                                ' A referenced line whose total is not larger than the pointing
                                ' line's total loses the reference.
                                If TairyokuKabeSen1Y(j, 4) <= TairyokuKabeSen1Y(k, 4) Then
                                    ChkSeFrom = 1
                                    SinData(i, 5) = 0
                                Else
                                    ' Lines more than 1000 apart in truncated coordinate also lose
                                    ' the reference.
                                    If Math.Abs(TairyokuKabeSen1Y(j, 1) - TairyokuKabeSen1Y(k, 1)) > 1000 Then
                                        ChkSeTo = 1
                                        SinData(i, 5) = 0
                                    Else
                                        ' A column 8 value of 0 marks the first match, so both
                                        ' totals are stored. Later matches add only the pointing
                                        ' line's total.
                                        If TairyokuKabeSen1Y(j, 8) = 0 Then
                                            TairyokuKabeSen1Y(j, 8) = TairyokuKabeSen1Y(j, 4) + TairyokuKabeSen1Y(k, 4)
                                        Else
                                            TairyokuKabeSen1Y(j, 8) = TairyokuKabeSen1Y(j, 8) + TairyokuKabeSen1Y(k, 4)
                                        End If
                                    End If
                                End If

                            End If

                        Next

                    End If

                Next
            End If
        Next

        If ChkSeFrom = 1 Then
            ' The message text comes from ml.mvc.
            MessageBox.Show(ml.mvc, ғ, MessageBoxButtons.OK, _
                     MessageBoxIcon.Information, _
                     MessageBoxDefaultButton.Button1)
        End If

        If ChkSeTo = 1 Then
            ' The message text comes from ml.mvd.
            MessageBox.Show(ml.mvd, ғ, MessageBoxButtons.OK, _
                     MessageBoxIcon.Information, _
                     MessageBoxDefaultButton.Button1)
        End If

        '***********************************************************************************************************************************************

        For i = 0 To KabeSenCount2X - 1
            ' This is the bar pass for side 2 on the X axis. It matches CadData rows whose column
            ' 8 is 2, and it otherwise follows the 1X pass.
            If TairyokuKabeSen2X(i, 11) + (TairyokuKabeSen2X(i, 5) * 10) > TairyokuKabeSen2X(i, 11) Then
                Tmp = TairyokuKabeSen2X(i, 11)
                Tmp2 = TairyokuKabeSen2X(i, 11) + (TairyokuKabeSen2X(i, 5) * 10)
            Else
                Tmp2 = TairyokuKabeSen2X(i, 11)
                Tmp = TairyokuKabeSen2X(i, 11) + (TairyokuKabeSen2X(i, 5) * 10)
            End If

            For j = 1 To LineCount
                '******************************古い芋筋の処理（片筋 500以上で作成した図面用）******************************
                If CadData(j, 0) = 4 And CadData(j, 8) = 2 And _
                    CadData(j, 2) = CadData(j, 4) And _
                    (CadData(j, 2) >= TairyokuKabeSen2X(i, 1) - SakuzuGosa And CadData(j, 2) <= TairyokuKabeSen2X(i, 1) + SakuzuGosa) Then
                    ' The truncated length decides the 599, 899 and 2001 limits, as on side 1.
                    SumSyahen = Fix(Math.Sqrt(((CadData(j, 3) - CadData(j, 1)) ^ 2) + ((CadData(j, 4) - CadData(j, 2)) ^ 2)))
                    If Miman900Chk = True AndAlso SumSyahen >= 599 Then
                    ElseIf SumSyahen < 899 Then
                        If DFRenkabe Then '追加
                            RenkabeDATAChk(0) = CadData(j, 0)
                            RenkabeDATAChk(1) = CadData(j, 1)
                            RenkabeDATAChk(2) = CadData(j, 2)
                            RenkabeDATAChk(3) = CadData(j, 3)
                            RenkabeDATAChk(4) = CadData(j, 4)
                            RenkabeDATAChk(5) = CadData(j, 8) '追加
                            RenkabeDATAChk(6) = CadData(j, 12)
                            ' RenkabeChk gets the same buffer layout here, with slot 5 now holding
                            ' 2.
                            Call RenkabeChk()
                            If Renkabe Then
                            Else
                                GoTo RETUO7
                            End If
                        Else
                            GoTo RETUO7
                        End If
                    End If
                    If CadData(j, 1) >= Tmp - SakuzuGosa And CadData(j, 3) >= Tmp - SakuzuGosa And CadData(j, 1) <= Tmp2 + SakuzuGosa And CadData(j, 3) <= Tmp2 + SakuzuGosa Then
                        If Val(CadData(j, 5)) > 3.2 Then '12.7ØD13をカウントした時の筋数
                            ' Type 4 lines add into column 2, using column 6 as the factor when
                            ' column 5 is above 3.2.
                            TairyokuKabeSen2X(i, 2) = TairyokuKabeSen2X(i, 2) + (Fix(Math.Abs(CadData(j, 1) - CadData(j, 3)) * CadData(j, 6) * 10) / 100)
                        Else
                            ' Otherwise column 9 is the factor.
                            TairyokuKabeSen2X(i, 2) = TairyokuKabeSen2X(i, 2) + (Fix(Math.Abs(CadData(j, 1) - CadData(j, 3)) * CadData(j, 9) * 10) / 100)
                        End If
                    End If
                '********************************************************芋筋処理**************************************
                ElseIf CadData(j, 0) = 41 And _
                    CadData(j, 8) = 2 And _
                    CadData(j, 2) = CadData(j, 4) And _
                    (CadData(j, 2) >= TairyokuKabeSen2X(i, 1) - SakuzuGosa And CadData(j, 2) <= TairyokuKabeSen2X(i, 1) + SakuzuGosa) Then
                    SumSyahen = Fix(Math.Sqrt(((CadData(j, 3) - CadData(j, 1)) ^ 2) + ((CadData(j, 4) - CadData(j, 2)) ^ 2)))
                    If CadData(j, 9) > 1 Then
                        If SumSyahen < 899 Then
                            ' A type 41 line under 899 with column 9 above 1 is dropped.
                            GoTo RETUO7
                        ElseIf SumSyahen <= 2001 Then
                            ' Lengths from 899 to 2001 jump to RETUO9.
                            GoTo RETUO9
                        End If
                    Else
                        If Miman900Chk = True AndAlso SumSyahen >= 599 Then
                        ElseIf SumSyahen < 899 Then
                            If DFRenkabe Then '追加
                                RenkabeDATAChk(0) = CadData(j, 0)
                                RenkabeDATAChk(1) = CadData(j, 1)
                                RenkabeDATAChk(2) = CadData(j, 2)
                                RenkabeDATAChk(3) = CadData(j, 3)
                                RenkabeDATAChk(4) = CadData(j, 4)
                                RenkabeDATAChk(5) = CadData(j, 8) '追加
                                RenkabeDATAChk(6) = CadData(j, 12)
                                Call RenkabeChk2()
                                If Renkabe Then
                                Else
                                    GoTo RETUO7
                                End If
                            Else
                                GoTo RETUO7
                            End If
                        End If
' This point is reached either by falling through or by the jump.
RETUO9:
                        If CadData(j, 1) >= Tmp - SakuzuGosa And CadData(j, 3) >= Tmp - SakuzuGosa And CadData(j, 1) <= Tmp2 + SakuzuGosa And CadData(j, 3) <= Tmp2 + SakuzuGosa Then
                            ' Type 41 amounts go into column 3.
                            TairyokuKabeSen2X(i, 3) = TairyokuKabeSen2X(i, 3) + (Fix(Math.Abs(CadData(j, 1) - CadData(j, 3)) * CadData(j, 5) * 10) / 100)
                        End If
                    End If
                End If
' The jumps land here and move on to the next CadData row.
RETUO7:
            Next

            ' Column 4 must be final before the 2X overlap check below reads it.
            TairyokuKabeSen2X(i, 4) = TairyokuKabeSen2X(i, 2) + TairyokuKabeSen2X(i, 3)

            '******************************************************************************************************************************************

        Next

        ' 片芋筋重複チェック
        ChkSeFrom = 0
        ' Both flags start at 0 for the side 2 X check.
        ChkSeTo = 0

        For i = 1 To SinCount
            ' Side 2 uses reference column 6 instead of column 5.
            If SinData(i, 0) = 2 And (SinData(i, 8) = 2 Or SinData(i, 8) = 5) And SinData(i, 6) <> 0 Then
                ' The check matches ids against column 6, the side 2 reference, instead of column
                ' 5.
                For j = 0 To KabeSenCount2X - 1

                    If TairyokuKabeSen2X(j, 0) = SinData(i, 6) Then '開口データから芋筋の位置を調べる

                        For k = 0 To KabeSenCount2X - 1

                            If TairyokuKabeSen2X(k, 0) = SinData(i, 9) Then
                                '同じ位置にある開口をチェックする

                                If TairyokuKabeSen2X(j, 4) <= TairyokuKabeSen2X(k, 4) Then
                                    ChkSeFrom = 1
                                    ' Clearing column 6 stops further matches for this row within
                                    ' the scan, as column 5 does on side 1.
                                    SinData(i, 6) = 0
                                Else
                                    If Math.Abs(TairyokuKabeSen2X(j, 1) - TairyokuKabeSen2X(k, 1)) > 1000 Then
                                        ChkSeTo = 1
                                        ' Here the distance between the two lines exceeds 1000.
                                        SinData(i, 6) = 0
                                    Else
                                        If TairyokuKabeSen2X(j, 8) = 0 Then
                                            ' The first match stores both totals. For example,
                                            ' totals of 620 and 180 give 800.
                                            TairyokuKabeSen2X(j, 8) = TairyokuKabeSen2X(j, 4) + TairyokuKabeSen2X(k, 4)
                                        Else
                                            TairyokuKabeSen2X(j, 8) = TairyokuKabeSen2X(j, 8) + TairyokuKabeSen2X(k, 4)
                                        End If
                                    End If
                                End If

                            End If
                        Next

                    End If

                Next
            End If
        Next

        If ChkSeFrom = 1 Then
            ' The message text comes from ml.mve.
            MessageBox.Show(ml.mve, ғ, MessageBoxButtons.OK, _
                     MessageBoxIcon.Information, _
                     MessageBoxDefaultButton.Button1)
        End If

        If ChkSeTo = 1 Then
            ' The message text comes from ml.mvf.
            MessageBox.Show(ml.mvf, ғ, MessageBoxButtons.OK, _
                     MessageBoxIcon.Information, _
                     MessageBoxDefaultButton.Button1)
        End If

        '***********************************************************************************************************************************************

        ' 2Y（片芋筋）

        For i = 0 To KabeSenCount2Y - 1
            ' This is the bar pass for side 2 on the Y axis: vertical lines whose column 8 is 2.
            If TairyokuKabeSen2Y(i, 11) + (TairyokuKabeSen2Y(i, 5) * 10) > TairyokuKabeSen2Y(i, 11) Then
                Tmp = TairyokuKabeSen2Y(i, 11)
                Tmp2 = TairyokuKabeSen2Y(i, 11) + (TairyokuKabeSen2Y(i, 5) * 10)
            Else
                Tmp2 = TairyokuKabeSen2Y(i, 11)
                Tmp = TairyokuKabeSen2Y(i, 11) + (TairyokuKabeSen2Y(i, 5) * 10)
            End If

            ' Every CadData row is checked again for each 2Y line.
            For j = 1 To LineCount

                '******************************古い芋筋の処理（片筋 500以上で作成した図面用）******************************
                If CadData(j, 0) = 4 And CadData(j, 8) = 2 And _
                    CadData(j, 1) = CadData(j, 3) And _
                    (CadData(j, 1) >= TairyokuKabeSen2Y(i, 1) - SakuzuGosa And CadData(j, 1) <= TairyokuKabeSen2Y(i, 1) + SakuzuGosa) Then
                    ' For a vertical line, the length is the gap between columns 2 and 4,
                    ' truncated.
                    SumSyahen = Fix(Math.Sqrt(((CadData(j, 3) - CadData(j, 1)) ^ 2) + ((CadData(j, 4) - CadData(j, 2)) ^ 2)))
                    If Miman900Chk = True AndAlso SumSyahen >= 599 Then
                    ElseIf SumSyahen < 899 Then
                        If DFRenkabe Then '追加
                            RenkabeDATAChk(0) = CadData(j, 0)
                            RenkabeDATAChk(1) = CadData(j, 1)
                            RenkabeDATAChk(2) = CadData(j, 2)
                            RenkabeDATAChk(3) = CadData(j, 3)
                            RenkabeDATAChk(4) = CadData(j, 4)
                            RenkabeDATAChk(5) = CadData(j, 8) '追加
                            RenkabeDATAChk(6) = CadData(j, 12)
                            ' A line that fails this check, or is short with DFRenkabe off, jumps
                            ' to RETU1.
                            Call RenkabeChk()
                            If Renkabe Then
                            Else
                                GoTo RETU1
                            End If
                        Else
                            GoTo RETU1
                        End If
                    End If
                    ' Both Y ends must lie inside the widened range.
                    If CadData(j, 2) >= Tmp - SakuzuGosa And CadData(j, 4) >= Tmp - SakuzuGosa And CadData(j, 2) <= Tmp2 + SakuzuGosa And CadData(j, 4) <= Tmp2 + SakuzuGosa Then
                        If Val(CadData(j, 5)) > 3.2 Then '12.7ØD13をカウントした時の筋数
                            TairyokuKabeSen2Y(i, 2) = TairyokuKabeSen2Y(i, 2) + (Fix(Math.Abs(CadData(j, 2) - CadData(j, 4)) * CadData(j, 6) * 10) / 100)
                        Else
                            TairyokuKabeSen2Y(i, 2) = TairyokuKabeSen2Y(i, 2) + (Fix(Math.Abs(CadData(j, 2) - CadData(j, 4)) * CadData(j, 9) * 10) / 100)
                        End If
                    End If
                '********************************************************芋筋処理**************************************
                ElseIf CadData(j, 0) = 41 And _
                    CadData(j, 8) = 2 And _
                    CadData(j, 1) = CadData(j, 3) And _
                    (CadData(j, 1) >= TairyokuKabeSen2Y(i, 1) - SakuzuGosa And CadData(j, 1) <= TairyokuKabeSen2Y(i, 1) + SakuzuGosa) Then
                    SumSyahen = Fix(Math.Sqrt(((CadData(j, 3) - CadData(j, 1)) ^ 2) + ((CadData(j, 4) - CadData(j, 2)) ^ 2)))
                    ' The same 899 to 2001 window applies to type 41 lines with column 9 above 1.
                    If CadData(j, 9) > 1 Then
                        If SumSyahen < 899 Then
                            GoTo RETU1
                        ElseIf SumSyahen <= 2001 Then
                            ' Lengths from 899 to 2001 go straight to the range check.
                            GoTo RETU3
                        End If
                    Else
                        If Miman900Chk = True AndAlso SumSyahen >= 599 Then
                        ElseIf SumSyahen < 899 Then
                            If DFRenkabe Then '追加
                                RenkabeDATAChk(0) = CadData(j, 0)
                                RenkabeDATAChk(1) = CadData(j, 1)
                                RenkabeDATAChk(2) = CadData(j, 2)
                                RenkabeDATAChk(3) = CadData(j, 3)
                                RenkabeDATAChk(4) = CadData(j, 4)
                                RenkabeDATAChk(5) = CadData(j, 8) '追加
                                RenkabeDATAChk(6) = CadData(j, 12)
                                Call RenkabeChk2()
                                If Renkabe Then
                                Else
                                    GoTo RETU1
                                End If
                            Else
                                GoTo RETU1
                            End If
                        End If
' This point is reached either by falling through or by the jump.
RETU3:
                        If CadData(j, 2) >= Tmp - SakuzuGosa And CadData(j, 4) >= Tmp - SakuzuGosa And CadData(j, 2) <= Tmp2 + SakuzuGosa And CadData(j, 4) <= Tmp2 + SakuzuGosa Then
                            ' Type 41 amounts go into column 3.
                            TairyokuKabeSen2Y(i, 3) = TairyokuKabeSen2Y(i, 3) + (Fix(Math.Abs(CadData(j, 2) - CadData(j, 4)) * CadData(j, 5) * 10) / 100)
                        End If
                    End If
                End If
' The jumps land here and move on to the next CadData row.
RETU1:
            Next

            ' The 2Y totals must be final before the overlap check below.
            TairyokuKabeSen2Y(i, 4) = TairyokuKabeSen2Y(i, 2) + TairyokuKabeSen2Y(i, 3)

            '******************************************************************************************************************************************
        Next

        ' 片芋筋重複チェック
        ChkSeFrom = 0
        ' Both flags start at 0 for the side 2 Y check.
        ChkSeTo = 0

        For i = 1 To SinCount
            ' Only type 1 rows with side 2 or both sides and a nonzero column 6 reference take
            ' part.
            If SinData(i, 0) = 1 And (SinData(i, 8) = 2 Or SinData(i, 8) = 5) And SinData(i, 6) <> 0 Then
                For j = 0 To KabeSenCount2Y - 1

                    ' j finds the line named by column 6, and k finds the row's own line.
                    If TairyokuKabeSen2Y(j, 0) = SinData(i, 6) Then '開口データから芋筋の位置を調べる

                        For k = 0 To KabeSenCount2Y - 1

                            If TairyokuKabeSen2Y(k, 0) = SinData(i, 9) Then
                                '同じ位置にある開口をチェックする

                                If TairyokuKabeSen2Y(j, 4) <= TairyokuKabeSen2Y(k, 4) Then
                                    ChkSeFrom = 1
                                    ' Clearing column 6 ends further matching for this row within
                                    ' the scan.
                                    SinData(i, 6) = 0
                                Else
                                    If Math.Abs(TairyokuKabeSen2Y(j, 1) - TairyokuKabeSen2Y(k, 1)) > 1000 Then
                                        ChkSeTo = 1
                                        SinData(i, 6) = 0
                                    Else
                                        If TairyokuKabeSen2Y(j, 8) = 0 Then
                                            ' The first match stores both totals, and later
                                            ' matches add only the pointing line's total.
                                            TairyokuKabeSen2Y(j, 8) = TairyokuKabeSen2Y(j, 4) + TairyokuKabeSen2Y(k, 4)
                                        Else
                                            TairyokuKabeSen2Y(j, 8) = TairyokuKabeSen2Y(j, 8) + TairyokuKabeSen2Y(k, 4)
                                        End If
                                    End If
                                End If

                            End If
                        Next

                    End If

                Next
            End If
        Next

        If ChkSeFrom = 1 Then
            ' The message text comes from ml.mvg.
            MessageBox.Show(ml.mvg, ғ, MessageBoxButtons.OK, _
                     MessageBoxIcon.Information, _
                     MessageBoxDefaultButton.Button1)
        End If

        If ChkSeTo = 1 Then
            ' The message text comes from ml.mvh.
            MessageBox.Show(ml.mvh, ғ, MessageBoxButtons.OK, _
                     MessageBoxIcon.Information, _
                     MessageBoxDefaultButton.Button1)
        End If

        '***********************************************************************************************************************************************

        ' 1X（両筋）

        With My.Forms.maincad
            ' Classification compares against the 1X coordinates, so the key list is rebuilt from
            ' the 1X table itself instead of from SinData.
            .ListBox2.Refresh()
            .ListBox2.Items.Clear()
            ' One key is added per table row, so rows that were collected twice give duplicate
            ' keys.
            For i = 0 To KabeSenCount1X - 1
                ' ListBox2 is rebuilt from the wall lines in row order, one key per row. Items 0
                ' and Count - 1 are the ones treated as end lines below. Column 1 was truncated to
                ' a whole number, so the key round trip gives back the exact value and the
                ' equality tests below can match.
                .ListBox2.Items.Add((TairyokuKabeSen1X(i, 1) * 10) + 500000) '通り芯データ作成（ListBox2)
            Next
        End With

        For i = 0 To KabeSenCount1X - 1

            ' A line is class 1 when its own total reaches both column 6 and 400. When only the
            ' combined total in column 8 does, column 9 becomes 1 and column 7 records 2 for an
            ' end line or 3 for an inner one. Otherwise both columns are 2 for an end line and 3
            ' for the rest. For example, a threshold of 74 with a total of 350 still fails the 400
            ' floor.
            If TairyokuKabeSen1X(i, 4) >= TairyokuKabeSen1X(i, 6) And TairyokuKabeSen1X(i, 4) >= 400 Then
                ' Class 1 depends only on the line's own total. Column 8 is not consulted.
                TairyokuKabeSen1X(i, 7) = 1
                TairyokuKabeSen1X(i, 9) = 1
            ElseIf TairyokuKabeSen1X(i, 8) >= TairyokuKabeSen1X(i, 6) And TairyokuKabeSen1X(i, 8) >= 400 Then
                ' The end-line test compares column 1 with the decoded first and last keys. For
                ' example, a key of 512340 decodes to 1234. When there is a single table row, that
                ' row is both the first and the last, so it counts as an end line.
                If TairyokuKabeSen1X(i, 1) = (Val(My.Forms.maincad.ListBox2.Items(0).ToString) - 500000) / 10 Or _
                    TairyokuKabeSen1X(i, 1) = (Val(My.Forms.maincad.ListBox2.Items(My.Forms.maincad.ListBox2.Items.Count - 1).ToString) - 500000) / 10 Then
                    TairyokuKabeSen1X(i, 7) = 2
                Else
                    TairyokuKabeSen1X(i, 7) = 3
                End If
                ' Column 9 is set to 1 even when column 7 records 2 or 3. The SinData marking
                ' below therefore treats a line that passes only through column 8 the same way as
                ' a class 1 line.
                TairyokuKabeSen1X(i, 9) = 1
            ElseIf TairyokuKabeSen1X(i, 1) = (Val(My.Forms.maincad.ListBox2.Items(0).ToString) - 500000) / 10 Or _
                    TairyokuKabeSen1X(i, 1) = (Val(My.Forms.maincad.ListBox2.Items(My.Forms.maincad.ListBox2.Items.Count - 1).ToString) - 500000) / 10 Then
                ' An end line that fails both total tests gets class 2 in both columns.
                TairyokuKabeSen1X(i, 7) = 2
                TairyokuKabeSen1X(i, 9) = 2
            Else
                ' An inner line that fails both tests gets class 3 in both columns.
                TairyokuKabeSen1X(i, 7) = 3
                TairyokuKabeSen1X(i, 9) = 3
            End If

        Next

        For i = 0 To KabeSenCount1X - 1
            ' A class 1 or 2 line marks every opening row of this axis within SakuzuGosa: column
            ' 10 is set to 1 and the side 1 reference in column 5 is cleared. A class 3 line sets
            ' column 10 to 0 instead. A row near several lines ends up with the value from the
            ' last of them.
            If TairyokuKabeSen1X(i, 9) = 1 Or TairyokuKabeSen1X(i, 9) = 2 Then '両筋の場合
                ' Every type 2 SinData row whose column 2 lies within SakuzuGosa of this line's
                ' truncated coordinate is marked.
                For j = 1 To SinCount
                    If SinData(j, 0) = 2 And TairyokuKabeSen1X(i, 1) >= SinData(j, 2) - SakuzuGosa And TairyokuKabeSen1X(i, 1) <= SinData(j, 2) + SakuzuGosa Then
                        SinData(j, 10) = 1
                        ' Column 5 is cleared after the overlap check has already run, so the
                        ' column 8 totals collected there stay as they are.
                        SinData(j, 5) = 0
                    End If
                Next
            Else
                For j = 1 To SinCount
                    If SinData(j, 0) = 2 And TairyokuKabeSen1X(i, 1) >= SinData(j, 2) - SakuzuGosa And TairyokuKabeSen1X(i, 1) <= SinData(j, 2) + SakuzuGosa Then
                        ' Class 3 lines reset column 10 and leave column 5 as it is.
                        SinData(j, 10) = 0
                    End If
                Next
            End If
        Next

        '' ★片芋筋と 両に挟まれる位置の梁削除
        For m = My.Forms.maincad.ListBox2.Items.Count - 1 To 1 Step -1
            ' For each key m, working from the last item down to item 1, this looks for a class 1
            ' or 2 line at that key. It then searches the items below m, nearest first, for
            ' another such line, and writes the distance between them, divided by 1000, into
            ' column 10.
            For i = 0 To KabeSenCount1X - 1
                If TairyokuKabeSen1X(i, 1) = (Val(My.Forms.maincad.ListBox2.Items(m).ToString) - 500000) / 10 And _
                    (TairyokuKabeSen1X(i, 9) = 1 Or TairyokuKabeSen1X(i, 9) = 2) Then
                    For j = m - 1 To 0 Step -1
                        For k = 0 To KabeSenCount1X - 1
                            If TairyokuKabeSen1X(k, 1) = (Val(My.Forms.maincad.ListBox2.Items(j).ToString) - 500000) / 10 And _
                                (TairyokuKabeSen1X(k, 9) = 1 Or TairyokuKabeSen1X(k, 9) = 2) Then
                                ' For example, lines at 5460 and 1820 give 3640 / 1000 = 3.64.
                                TairyokuKabeSen1X(i, 10) = Math.Abs(TairyokuKabeSen1X(i, 1) - TairyokuKabeSen1X(k, 1)) / 1000
                                ' The jump leaves the k, j and i loops at once. So for each m only
                                ' the first matching line i gets a value, and item 0 never does,
                                ' because m stops at 1.
                                GoTo RE1X
                            End If
                        Next
                    Next
                End If
            Next
' RE1X sits before Next m, so the jump resumes with the next key.
RE1X:
        Next

        '1Y
        With My.Forms.maincad
            ' The key list is rebuilt from the 1Y table for the Y side 1 classification.
            .ListBox2.Refresh()
            .ListBox2.Items.Clear()
            For i = 0 To KabeSenCount1Y - 1
                .ListBox2.Items.Add((TairyokuKabeSen1Y(i, 1) * 10) + 500000) '通り芯データ作成（ListBox2)
            Next
        End With

        For i = 0 To KabeSenCount1Y - 1

            ' This uses the same class rules as the X axis: the own total must reach both column 6
            ' and 400.
            If TairyokuKabeSen1Y(i, 4) >= TairyokuKabeSen1Y(i, 6) And TairyokuKabeSen1Y(i, 4) >= 400 Then
                TairyokuKabeSen1Y(i, 7) = 1
                TairyokuKabeSen1Y(i, 9) = 1
            ElseIf TairyokuKabeSen1Y(i, 8) >= TairyokuKabeSen1Y(i, 6) And TairyokuKabeSen1Y(i, 8) >= 400 Then
                ' The end lines are the Y lines at the decoded first and last keys.
                If TairyokuKabeSen1Y(i, 1) = (Val(My.Forms.maincad.ListBox2.Items(0).ToString) - 500000) / 10 Or _
                    TairyokuKabeSen1Y(i, 1) = (Val(My.Forms.maincad.ListBox2.Items(My.Forms.maincad.ListBox2.Items.Count - 1).ToString) - 500000) / 10 Then
                    TairyokuKabeSen1Y(i, 7) = 2
                Else
                    TairyokuKabeSen1Y(i, 7) = 3
                End If
                ' Column 9 is 1 whenever the column 8 test passes, whatever column 7 records.
                TairyokuKabeSen1Y(i, 9) = 1
            ElseIf TairyokuKabeSen1Y(i, 1) = (Val(My.Forms.maincad.ListBox2.Items(0).ToString) - 500000) / 10 Or _
                    TairyokuKabeSen1Y(i, 1) = (Val(My.Forms.maincad.ListBox2.Items(My.Forms.maincad.ListBox2.Items.Count - 1).ToString) - 500000) / 10 Then
                TairyokuKabeSen1Y(i, 7) = 2
                TairyokuKabeSen1Y(i, 9) = 2
            Else
                TairyokuKabeSen1Y(i, 7) = 3
                TairyokuKabeSen1Y(i, 9) = 3
            End If

        Next

        For i = 0 To KabeSenCount1Y - 1
            ' A class 1 or 2 line marks type 1 rows by their column 1.
            If TairyokuKabeSen1Y(i, 9) = 1 Or TairyokuKabeSen1Y(i, 9) = 2 Then '両筋の場合
                For j = 1 To SinCount
                    ' Only type 1 rows within SakuzuGosa of the line's coordinate are touched.
                    If SinData(j, 0) = 1 And TairyokuKabeSen1Y(i, 1) >= SinData(j, 1) - SakuzuGosa And TairyokuKabeSen1Y(i, 1) <= SinData(j, 1) + SakuzuGosa Then
                        SinData(j, 10) = 1
                        ' The side 1 reference in column 5 is cleared for these rows.
                        SinData(j, 5) = 0
                    End If
                Next
            Else
                For j = 1 To SinCount
                    If SinData(j, 0) = 1 And TairyokuKabeSen1Y(i, 1) >= SinData(j, 1) - SakuzuGosa And TairyokuKabeSen1Y(i, 1) <= SinData(j, 1) + SakuzuGosa Then
                        ' Class 3 lines reset column 10 and leave the reference alone.
                        SinData(j, 10) = 0
                    End If
                Next
            End If
        Next

        '' ★片芋筋と 両に挟まれる位置の梁削除
        For m = 0 To My.Forms.maincad.ListBox2.Items.Count - 2
            ' The Y passes search the other way: m runs up from item 0 and j looks at the items
            ' above it, so here the last item never gets column 10.
            For i = 0 To KabeSenCount1Y - 1
                If TairyokuKabeSen1Y(i, 1) = (Val(My.Forms.maincad.ListBox2.Items(m).ToString) - 500000) / 10 And _
                    (TairyokuKabeSen1Y(i, 9) = 1 Or TairyokuKabeSen1Y(i, 9) = 2) Then
                    For j = m + 1 To My.Forms.maincad.ListBox2.Items.Count - 1
                        For k = 0 To KabeSenCount1Y - 1
                            If TairyokuKabeSen1Y(k, 1) = (Val(My.Forms.maincad.ListBox2.Items(j).ToString) - 500000) / 10 And _
                                (TairyokuKabeSen1Y(k, 9) = 1 Or TairyokuKabeSen1Y(k, 9) = 2) Then
                                ' The nearest class 1 or 2 line above gives the spacing, divided
                                ' by 1000.
                                TairyokuKabeSen1Y(i, 10) = Math.Abs(TairyokuKabeSen1Y(i, 1) - TairyokuKabeSen1Y(k, 1)) / 1000
                                ' The jump ends the search for this key after the first pair is
                                ' found.
                                GoTo RE1Y
                            End If
                        Next
                    Next
                End If
            Next
' The loop then moves on to the next key.
RE1Y:
        Next

        ' 2X（両筋）

        With My.Forms.maincad
            ' The key list is rebuilt from the 2X table for the side 2 X classification.
            .ListBox2.Refresh()
            .ListBox2.Items.Clear()
            For i = 0 To KabeSenCount2X - 1
                .ListBox2.Items.Add((TairyokuKabeSen2X(i, 1) * 10) + 500000) '通り芯データ作成（ListBox2)
            Next
        End With

        For i = 0 To KabeSenCount2X - 1

            ' The class rules are the same as on side 1, applied to the 2X totals.
            If TairyokuKabeSen2X(i, 4) >= TairyokuKabeSen2X(i, 6) And TairyokuKabeSen2X(i, 4) >= 400 Then
                TairyokuKabeSen2X(i, 7) = 1
                TairyokuKabeSen2X(i, 9) = 1
            ElseIf TairyokuKabeSen2X(i, 8) >= TairyokuKabeSen2X(i, 6) And TairyokuKabeSen2X(i, 8) >= 400 Then
                If TairyokuKabeSen2X(i, 1) = (Val(My.Forms.maincad.ListBox2.Items(0).ToString) - 500000) / 10 Or _
                    TairyokuKabeSen2X(i, 1) = (Val(My.Forms.maincad.ListBox2.Items(My.Forms.maincad.ListBox2.Items.Count - 1).ToString) - 500000) / 10 Then
                    TairyokuKabeSen2X(i, 7) = 2
                Else
                    TairyokuKabeSen2X(i, 7) = 3
                End If
                ' Column 9 is 1 for any line that passes the combined-total test.
                TairyokuKabeSen2X(i, 9) = 1
            ElseIf TairyokuKabeSen2X(i, 1) = (Val(My.Forms.maincad.ListBox2.Items(0).ToString) - 500000) / 10 Or _
                    TairyokuKabeSen2X(i, 1) = (Val(My.Forms.maincad.ListBox2.Items(My.Forms.maincad.ListBox2.Items.Count - 1).ToString) - 500000) / 10 Then
                TairyokuKabeSen2X(i, 7) = 2
                TairyokuKabeSen2X(i, 9) = 2
            Else
                TairyokuKabeSen2X(i, 7) = 3
                TairyokuKabeSen2X(i, 9) = 3
            End If

        Next

        ' Side 2 writes column 11 and clears reference column 6, instead of using columns 10 and
        ' 5.
        For i = 0 To KabeSenCount2X - 1
            If TairyokuKabeSen2X(i, 9) = 1 Or TairyokuKabeSen2X(i, 9) = 2 Then '両筋の場合
                For j = 1 To SinCount
                    ' Class 1 or 2 side 2 lines write column 11 on the matching type 2 rows.
                    If SinData(j, 0) = 2 And TairyokuKabeSen2X(i, 1) >= SinData(j, 2) - SakuzuGosa And TairyokuKabeSen2X(i, 1) <= SinData(j, 2) + SakuzuGosa Then
                        SinData(j, 11) = 1
                        ' The side 2 reference in column 6 is cleared.
                        SinData(j, 6) = 0
                    End If
                Next
            Else
                For j = 1 To SinCount
                    If SinData(j, 0) = 2 And TairyokuKabeSen2X(i, 1) >= SinData(j, 2) - SakuzuGosa And TairyokuKabeSen2X(i, 1) <= SinData(j, 2) + SakuzuGosa Then
                        ' Class 3 side 2 lines reset column 11.
                        SinData(j, 11) = 0
                    End If
                Next
            End If
        Next

        '' ★片芋筋と 両に挟まれる位置の梁削除
        For m = My.Forms.maincad.ListBox2.Items.Count - 1 To 1 Step -1
            ' Like 1X, 2X searches downward from the last item, so item 0 never gets column 10.
            For i = 0 To KabeSenCount2X - 1
                If TairyokuKabeSen2X(i, 1) = (Val(My.Forms.maincad.ListBox2.Items(m).ToString) - 500000) / 10 And _
                    (TairyokuKabeSen2X(i, 9) = 1 Or TairyokuKabeSen2X(i, 9) = 2) Then
                    For j = m - 1 To 0 Step -1
                        For k = 0 To KabeSenCount2X - 1
                            If TairyokuKabeSen2X(k, 1) = (Val(My.Forms.maincad.ListBox2.Items(j).ToString) - 500000) / 10 And _
                                (TairyokuKabeSen2X(k, 9) = 1 Or TairyokuKabeSen2X(k, 9) = 2) Then
                                ' The spacing to the nearest class 1 or 2 line below goes into
                                ' column 10, divided by 1000.
                                TairyokuKabeSen2X(i, 10) = Math.Abs(TairyokuKabeSen2X(i, 1) - TairyokuKabeSen2X(k, 1)) / 1000
                                ' The jump ends the search for this key after the first pair is
                                ' found.
                                GoTo RE2X
                            End If
                        Next
                    Next
                End If
            Next
' The loop then moves on to the next key.
RE2X:
        Next

        '2Y
        With My.Forms.maincad
            ' The key list is rebuilt from the 2Y table for the last classification.
            .ListBox2.Refresh()
            .ListBox2.Items.Clear()
            For i = 0 To KabeSenCount2Y - 1
                .ListBox2.Items.Add((TairyokuKabeSen2Y(i, 1) * 10) + 500000) '通り芯データ作成（ListBox2)
            Next
        End With

        For i = 0 To KabeSenCount2Y - 1

            ' The class rules are the same, applied to the 2Y totals.
            If TairyokuKabeSen2Y(i, 4) >= TairyokuKabeSen2Y(i, 6) And TairyokuKabeSen2Y(i, 4) >= 400 Then
                TairyokuKabeSen2Y(i, 7) = 1
                TairyokuKabeSen2Y(i, 9) = 1
            ElseIf TairyokuKabeSen2Y(i, 8) >= TairyokuKabeSen2Y(i, 6) And TairyokuKabeSen2Y(i, 8) >= 400 Then
                If TairyokuKabeSen2Y(i, 1) = (Val(My.Forms.maincad.ListBox2.Items(0).ToString) - 500000) / 10 Or _
                    TairyokuKabeSen2Y(i, 1) = (Val(My.Forms.maincad.ListBox2.Items(My.Forms.maincad.ListBox2.Items.Count - 1).ToString) - 500000) / 10 Then
                    TairyokuKabeSen2Y(i, 7) = 2
                Else
                    TairyokuKabeSen2Y(i, 7) = 3
                End If
                ' Column 9 is 1 for any line that passes the combined-total test.
                TairyokuKabeSen2Y(i, 9) = 1
            ElseIf TairyokuKabeSen2Y(i, 1) = (Val(My.Forms.maincad.ListBox2.Items(0).ToString) - 500000) / 10 Or _
                    TairyokuKabeSen2Y(i, 1) = (Val(My.Forms.maincad.ListBox2.Items(My.Forms.maincad.ListBox2.Items.Count - 1).ToString) - 500000) / 10 Then
                TairyokuKabeSen2Y(i, 7) = 2
                TairyokuKabeSen2Y(i, 9) = 2
            Else
                TairyokuKabeSen2Y(i, 7) = 3
                TairyokuKabeSen2Y(i, 9) = 3
            End If

        Next

        For i = 0 To KabeSenCount2Y - 1
            If TairyokuKabeSen2Y(i, 9) = 1 Or TairyokuKabeSen2Y(i, 9) = 2 Then '両筋の場合
                For j = 1 To SinCount
                    ' Class 1 or 2 lines mark type 1 rows within SakuzuGosa of their coordinate.
                    If SinData(j, 0) = 1 And TairyokuKabeSen2Y(i, 1) >= SinData(j, 1) - SakuzuGosa And TairyokuKabeSen2Y(i, 1) <= SinData(j, 1) + SakuzuGosa Then
                        SinData(j, 11) = 1
                        ' Column 11 is set to 1 and the side 2 reference in column 6 is cleared.
                        SinData(j, 6) = 0
                    End If
                Next
            Else
                For j = 1 To SinCount
                    If SinData(j, 0) = 1 And TairyokuKabeSen2Y(i, 1) >= SinData(j, 1) - SakuzuGosa And TairyokuKabeSen2Y(i, 1) <= SinData(j, 1) + SakuzuGosa Then
                        ' Class 3 lines reset column 11 only.
                        SinData(j, 11) = 0
                    End If
                Next
            End If
        Next

        '' ★片芋筋と 両に挟まれる位置の梁削除
        For m = 0 To My.Forms.maincad.ListBox2.Items.Count - 2
            ' Like 1Y, 2Y searches upward from item 0, so the last item gets no value.
            For i = 0 To KabeSenCount2Y - 1
                If TairyokuKabeSen2Y(i, 1) = (Val(My.Forms.maincad.ListBox2.Items(m).ToString) - 500000) / 10 And _
                    (TairyokuKabeSen2Y(i, 9) = 1 Or TairyokuKabeSen2Y(i, 9) = 2) Then
                    For j = m + 1 To My.Forms.maincad.ListBox2.Items.Count - 1
                        For k = 0 To KabeSenCount2Y - 1
                            If TairyokuKabeSen2Y(k, 1) = (Val(My.Forms.maincad.ListBox2.Items(j).ToString) - 500000) / 10 And _
                                (TairyokuKabeSen2Y(k, 9) = 1 Or TairyokuKabeSen2Y(k, 9) = 2) Then
                                ' The spacing to the nearest class 1 or 2 line above goes into
                                ' column 10, divided by 1000.
                                TairyokuKabeSen2Y(i, 10) = Math.Abs(TairyokuKabeSen2Y(i, 1) - TairyokuKabeSen2Y(k, 1)) / 1000
                                ' The jump ends the search for this key after the first pair is
                                ' found.
                                GoTo RE2Y
                            End If
                        Next
                    Next
                End If
            Next
' This is the last pass, so every table and every SinData flag is final once the loop ends.
RE2Y:
        Next

    End Sub
End Module
End Namespace
