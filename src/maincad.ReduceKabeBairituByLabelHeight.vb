Option Strict Off
Option Explicit On

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks every label row of CadData, reduces its strength value for the cut-out ratio, writes
    ''' the result back into CadData and adds one row to KabeTeigen1 or KabeTeigen2. It then reports
    ''' the counts and offers the results form. A label that hits any skip leaves the loop through
    ''' Jump1 with no row added.
    ''' </summary>
    Private Sub ReduceKabeBairituByLabelHeight()

        Dim Kakunin As Integer = 0
        Dim yosou As String
        Dim IkanasyoK As Single
        Dim jurouK As Single
        Dim jurouK2 As Single
        Dim tempIchiK As Single
        Dim KabeZumi As Integer
        Dim Ks As Single
        Dim Ksugosa As Single
        Dim yicho As String
        Dim sakuzugosa As Single = 0.0
        Dim Ichi As Integer
        Dim Ichi2 As Integer
        Dim MojiCount As Integer
        Dim TempHd1 As Single
        Dim TempHd2 As Single
        Dim TempHd3 As Single
        Dim TempHd4 As Single
        Dim tempichiTY As Single
        Dim Miji As Integer
        Dim Tempchi As Single
        ' CtmCount counts labels whose CadData values were rewritten, and CtmCount2 counts code-30
        ' labels that had no wall index. Both are read only by the messages shown after the loop.
        Dim CtmCount As Integer = 0
        Dim CtmCount2 As Integer = 0

        TempHd2 = 0
        MojiCount = 0

        ' MachiCount is set again for each code-30 label before it is read, so this starting 0
        ' matters only for a run with no code-30 label.
        Dim Max2 As Integer
        Max2 = 0
        Dim MachiCount As Single = 0

        ' These are reset once, before the loop. Each label's path assigns the values it reads,
        ' such as Ks, Ksugosa, yosou and tempichiTY, before it uses them.
        Ks = 0
        Ksugosa = 0
        yosou = ""
        KabeZumi = 0
        IkanasyoK = 0
        jurouK = 0
        jurouK2 = 0
        tempIchiK = 0
        TempHd1 = 0
        TempHd2 = 0
        TempHd3 = 0
        TempHd4 = 0
        tempichiTY = 0
        yicho = ""
        Miji = 0
        Tempchi = 0

        ' With no lines, the method returns before clearing, so both tables and their counts keep
        ' the results of any earlier run.
        If mh.LineCount = 0 Then
            Exit Sub
        End If

        ' Every cell is emptied first, so columns a later row does not fill read as an empty
        ' string rather than data left from an earlier run.
        For Ichi = 0 To 100
            For Ichi2 = 0 To 25
                ' Both tables are cleared together, even though each label adds a row to at most
                ' one of them.
                mh.KabeTeigen1(Ichi, Ichi2) = ""
                mh.KabeTeigen2(Ichi, Ichi2) = ""
            Next Ichi2
        Next Ichi

        ' The counts are raised before each write, so rows start at index 1 and row 0 stays empty.
        mh.KabeTeigen1Count = 0
        mh.KabeTeigen2Count = 0

        ' Only rows with 4 in column 0 enter the body. Any other row falls through to Jump1 and
        ' the next row.
        For Ichi = 1 To mh.LineCount
            If mh.CadData(Ichi, 0) = 4 Then '文字列の場合
                MojiCount = 0

                ' Miji is an Integer, so the value times 1000 is rounded to a whole number. For
                ' example, Val("2.73") gives 2730, and non-numeric text gives 0.
                Miji = Val(mh.CadData(Ichi, 5)) * 1000
                ' The 0.01 keeps a length such as 4999.9999 from truncating to 4999. Start (0,0)
                ' and end (3000,4000) give 5000.
                mh.SumSyahen = Fix(Math.Sqrt(((mh.CadData(Ichi, 3) - mh.CadData(Ichi, 1)) ^ 2 + (mh.CadData(Ichi, 4) - mh.CadData(Ichi, 2)) ^ 2)) + 0.01)

                ' The ratio is truncated, not rounded, to two decimals. For example, SumSyahen
                ' 3000 and Miji 14000 give 3.5 * 3000 / 14000 = 0.75.
                Tempchi = (Fix((3.5 * mh.SumSyahen) / Miji * 100) / 100)

                ' A label whose ratio is above 1 is not changed, not counted and gets no row.
                If Tempchi > 1 Then
                    GoTo Jump1
                End If
                ' Of these copies, only item 0, the code from column 10, and item 5, from column
                ' 11, are read in this method, by the code checks below.
                mh.SujikaiZusi(0) = mh.CadData(Ichi, 10)
                mh.SujikaiZusi(1) = mh.CadData(Ichi, 1)
                mh.SujikaiZusi(2) = mh.CadData(Ichi, 2)
                mh.SujikaiZusi(3) = mh.CadData(Ichi, 3)
                mh.SujikaiZusi(4) = mh.CadData(Ichi, 4)
                mh.SujikaiZusi(5) = mh.CadData(Ichi, 11)
                mh.SujikaiZusi(6) = mh.CadData(Ichi, 12)

                ' The empty branches only act as a list of accepted codes in column 10. Any other
                ' code skips the label. The inner test on column 11 for code 30 changes nothing.
                If mh.SujikaiZusi(0) = 1 Or mh.SujikaiZusi(0) = 5 Or mh.SujikaiZusi(0) = 9 Or mh.SujikaiZusi(0) = 12 Or mh.SujikaiZusi(0) = 14 Or mh.SujikaiZusi(0) = 16 Then
                ElseIf mh.SujikaiZusi(0) = 2 Or mh.SujikaiZusi(0) = 6 Or mh.SujikaiZusi(0) = 10 Or mh.SujikaiZusi(0) = 13 Or mh.SujikaiZusi(0) = 15 Or mh.SujikaiZusi(0) = 17 Then
                ElseIf mh.SujikaiZusi(0) = 3 Or mh.SujikaiZusi(0) = 7 Or mh.SujikaiZusi(0) = 11 Or mh.SujikaiZusi(0) = 18 Then
                ElseIf mh.SujikaiZusi(0) = 30 Then
                    If mh.SujikaiZusi(5) = 1 Or mh.SujikaiZusi(5) = 4 Or mh.SujikaiZusi(5) = 7 Then
                    ElseIf mh.SujikaiZusi(5) = 2 Or mh.SujikaiZusi(5) = 5 Or mh.SujikaiZusi(5) = 8 Then
                    ElseIf mh.SujikaiZusi(5) = 3 Or mh.SujikaiZusi(5) = 6 Or mh.SujikaiZusi(5) = 9 Then
                    End If
                Else
                    GoTo Jump1
                End If

                ' The list is emptied for each label so that entries from the previous label
                ' cannot match the search.
                ListBox6.Items.Clear()

                ' Code 30 takes its search entries from the KabeYoso row named by column 15. Every
                ' other accepted code builds them from the fixed cases in the Else branch, keyed
                ' by columns 9 and 10.
                If mh.SujikaiZusi(0) = 30 Then
                    ' Column 15 is stored 1-based. An empty or zero value gives -1 and counts the
                    ' label as having no wall data, and nothing else is done for it.
                    MachiCount = Val(mh.CadData(Ichi, 15)) - 1
                    If MachiCount < 0 Then
                        CtmCount2 += 1
                    Else
                        ' jurouK is used here only to build the entry text. It is overwritten by
                        ' the later column-13 read before any calculation uses it.
                        jurouK = Val(mh.KabeYoso(MachiCount, 6))
                        ' jurouK2 is reset for each label, so a value from the previous wall row
                        ' cannot add a second number to this entry.
                        jurouK2 = 0

                        ' Column 8 is chosen first when the special-wall flag is set, it is above
                        ' 5 and column 9 is 0. Otherwise column 13 is used when column 9 is 1 and
                        ' column 13 exceeds column 6.
                        If Val(mh.KabeYoso(MachiCount, 6)) > 0 Then
                            ' Val of an empty KabeYoso cell is 0, so an empty column 8 never
                            ' passes the above-5 test and an empty column 9 counts as 0.
                            If mh.TokusyuKabeNkeisanChk And Val(mh.KabeYoso(MachiCount, 8)) > 5 And Val(mh.KabeYoso(MachiCount, 9)) = 0 Then
                                jurouK2 = Val(mh.KabeYoso(MachiCount, 8))
                            ElseIf Val(mh.KabeYoso(MachiCount, 9)) = 1 And Val(mh.KabeYoso(MachiCount, 6)) < Val(mh.KabeYoso(MachiCount, 13)) Then
                                ' This choice is tried only when the special-wall test fails. For
                                ' example, column 6 of 2, column 9 of 1 and column 13 of 2.5 give
                                ' jurouK2 = 2.5.
                                jurouK2 = Val(mh.KabeYoso(MachiCount, 13))
                            End If

                            ' The entry carries one value, or two when a second value was found.
                            If jurouK2 = 0 Then
                                ' These entries are only searched as text. The numbers in them are
                                ' never read back, since Ks later comes from CadData column 9.
                                ListBox6.Items.Add(ml.ф & Format(jurouK, ml.kfa) & ml.ч)
                            Else
                                ListBox6.Items.Add(ml.ф & Format(jurouK, ml.kfa) & ml.ч & Format(jurouK2, ml.kfa))
                            End If
                        End If
                        ' Columns 0 to 2 are added after the strength entry, so that entry is
                        ' searched first.
                        If mh.KabeYoso(MachiCount, 0) <> "" Then
                            ' Each non-empty cell of columns 0 to 2 becomes its own entry prefixed
                            ' by ml.ц, so one KabeYoso row gives at most four entries.
                            ListBox6.Items.Add(ml.ц & mh.KabeYoso(MachiCount, 0))
                        End If

                        If mh.KabeYoso(MachiCount, 1) <> "" Then
                            ListBox6.Items.Add(ml.ц & mh.KabeYoso(MachiCount, 1))
                        End If

                        If mh.KabeYoso(MachiCount, 2) <> "" Then
                            ListBox6.Items.Add(ml.ц & mh.KabeYoso(MachiCount, 2))
                        End If

                        ' The loop is left by GoTo while yosou still holds the matching entry.
                        ' Only the first entry containing kgl or kgm is used, so the order of the
                        ' Add calls above decides which entry wins. If the loop were allowed to
                        ' run to the end, yosou would hold the last entry instead.
                        For Ichi2 = 0 To ListBox6.Items.Count - 1
                            ' Trim strips surrounding spaces before the InStr tests, which use
                            ' binary comparison and so are case-sensitive.
                            yosou = Trim(ListBox6.Items(Ichi2).ToString)
                            If InStr(yosou, ml.kgl, vbBinaryCompare) > 0 Or InStr(yosou, ml.kgm, vbBinaryCompare) > 0 Then
                                GoTo line1
                            End If
                        Next Ichi2
                        ' When no entry contains kgl or kgm, the label is left unchanged and
                        ' uncounted.
                        GoTo Jump1
line1:
                        ' Ks starts from the label's own value in column 9 and not from KabeYoso.
                        Ks = Val(mh.CadData(Ichi, 9))
                        Ksugosa = 0

                        ' Only the matched entry is checked. kgr in it skips the label. The first
                        ' of kgs, kgt, kgu or kgv found sets the deduction, and the kgm amounts
                        ' are higher than the kgq ones.
                        If InStr(yosou, ml.kgq, vbBinaryCompare) > 0 Then
                            ' The kgr test comes before the amount tests, so kgr skips the label
                            ' even when kgs to kgv also appear in the same entry.
                            If InStr(yosou, ml.kgr, vbBinaryCompare) > 0 Then
                                GoTo Jump1
                            End If

                            ' The tests run in the order kgs, kgt, kgu, kgv and stop at the first
                            ' hit. An entry holding both kgs and kgv therefore gets 1, not 3.
                            If InStr(yosou, ml.kgs, vbBinaryCompare) > 0 Then
                                Ksugosa = 1
                            ElseIf InStr(yosou, ml.kgt, vbBinaryCompare) > 0 Then
                                Ksugosa = 1.5
                            ElseIf InStr(yosou, ml.kgu, vbBinaryCompare) > 0 Then
                                Ksugosa = 2
                            ElseIf InStr(yosou, ml.kgv, vbBinaryCompare) > 0 Then
                                Ksugosa = 3
                            End If
                        ElseIf InStr(yosou, ml.kgm, vbBinaryCompare) > 0 Then
                            If InStr(yosou, ml.kgr, vbBinaryCompare) > 0 Then
                                GoTo Jump1
                            End If
                            ' Under kgm, kgs, kgt and kgu give 2, 3 and 4, double their kgq
                            ' amounts, while kgv gives 5 rather than 6.
                            If InStr(yosou, ml.kgs, vbBinaryCompare) > 0 Then
                                Ksugosa = 2
                            ElseIf InStr(yosou, ml.kgt, vbBinaryCompare) > 0 Then
                                Ksugosa = 3
                            ElseIf InStr(yosou, ml.kgu, vbBinaryCompare) > 0 Then
                                Ksugosa = 4
                            ElseIf InStr(yosou, ml.kgv, vbBinaryCompare) > 0 Then
                                Ksugosa = 5
                            End If
                        End If
                        ' These keep the unscaled deduction before Ksugosa is replaced by its
                        ' scaled value. Columns 9 and 10 of the row get the unscaled amount and
                        ' columns 11 and 12 get the scaled one.
                        tempIchiK = Ksugosa
                        tempichiTY = Ksugosa
                        ' The unscaled deduction must not exceed Ks. A smaller Ks, including 0,
                        ' skips the label before anything is written.
                        If Ks = Ksugosa Then
                            ' An exact match leaves only the scaled share. For example, Ks 1.5,
                            ' deduction 1.5 and Tempchi 0.5 give 0 + Fix(7.51) / 10 = 0.7.
                            Ks = 0
                        ElseIf Ks > Ksugosa Then
                            Ks = Ks - Ksugosa
                        Else
                            GoTo Jump1
                        End If
                        ' The deduction is scaled by the ratio and cut to one decimal, then added
                        ' back, so only that share of the full deduction applies. With Ks 2.5,
                        ' Ksugosa 1.5 and Tempchi 0.75: Ks becomes 1.0, then 1.5 * 0.75 * 10 =
                        ' 11.25 truncates to 11, giving 1.1, so Ks ends at 2.1.
                        Ksugosa = Fix(Ksugosa * Tempchi * 10 + 0.01) / 10
                        ' Ks is now the original value minus the unscaled deduction plus its
                        ' scaled share. A ratio of 1 restores Ks exactly, and a ratio of 0 leaves
                        ' the full deduction, because Fix(0.01) is 0.
                        Ks = Ks + Ksugosa
                        ' CadData is updated here, and the count below is raised, before the later
                        ' checks. A skip further down therefore still leaves this label changed
                        ' and counted, but with no table row.
                        mh.CadData(Ichi, 6) = Ks
                        ' Column 5 is rewritten from the Integer Miji, so an original 2.7304 is
                        ' stored back as 2.73.
                        mh.CadData(Ichi, 5) = Miji / 1000

                        ' Labels whose column 8 is neither 1 nor 2 are still counted here, so this
                        ' count can exceed the number of table rows.
                        CtmCount += 1

                        ' This uses the same index as MachiCount, which is column 15 minus one.
                        jurouK = Val(mh.KabeYoso(mh.CadData(Ichi, 15) - 1, 13))
                        ' When KabeYoso column 13 is 0, column 13 of CadData takes the reduced Ks.
                        ' Otherwise the same subtract-and-scale rule is applied to that value. For
                        ' example, 3 with a deduction of 2 and Tempchi 0.75 gives 1 + 1.5 = 2.5.
                        If jurouK = 0 And Ks > 0 Then
                            ' Column 13 here takes the final Ks, including the scaled share
                            ' already added back.
                            mh.CadData(Ichi, 13) = Ks
                        Else
                            ' tempIchiK still holds the unscaled deduction at this point, so the
                            ' KabeYoso value loses the same amount that Ks lost.
                            If jurouK = tempIchiK Then
                                jurouK = 0
                            ElseIf jurouK > tempIchiK Then
                                jurouK = jurouK - tempIchiK
                            ElseIf jurouK = 0 And tempIchiK > 0 Then
                            Else
                                ' This skip comes after columns 5 and 6 were rewritten and the
                                ' label was counted, so column 13 keeps its old value and no row
                                ' is added.
                                GoTo Jump1
                            End If
                            ' tempIchiK is scaled in place, so from here it no longer holds the
                            ' unscaled amount. The table rows take that amount from tempichiTY
                            ' instead.
                            tempIchiK = Fix(tempIchiK * Tempchi * 10 + 0.01) / 10
                            jurouK = jurouK + tempIchiK
                            mh.CadData(Ichi, 13) = jurouK
                        End If

                        ' Column 15 values from 1 to 20 each add one suffix. Any other value
                        ' leaves only the prefix.
                        yicho = ml.mzn
                        ' These are separate If tests, but column 15 holds a single value, so at
                        ' most one suffix is appended.
                        If mh.CadData(Ichi, 15) = 1 Then
                            yicho = yicho & ml.lpb
                        End If
                        If mh.CadData(Ichi, 15) = 2 Then
                            yicho = yicho & ml.lpc
                        End If
                        If mh.CadData(Ichi, 15) = 3 Then
                            yicho = yicho & ml.lpd
                        End If
                        If mh.CadData(Ichi, 15) = 4 Then
                            yicho = yicho & ml.lpe
                        End If
                        If mh.CadData(Ichi, 15) = 5 Then
                            yicho = yicho & ml.lpf
                        End If
                        If mh.CadData(Ichi, 15) = 6 Then
                            yicho = yicho & ml.lpg
                        End If
                        If mh.CadData(Ichi, 15) = 7 Then
                            yicho = yicho & ml.lph
                        End If
                        If mh.CadData(Ichi, 15) = 8 Then
                            yicho = yicho & ml.lpi
                        End If
                        If mh.CadData(Ichi, 15) = 9 Then
                            yicho = yicho & ml.lpj
                        End If
                        If mh.CadData(Ichi, 15) = 10 Then
                            yicho = yicho & ml.lpk
                        End If
                        If mh.CadData(Ichi, 15) = 11 Then
                            yicho = yicho & ml.lpl
                        End If
                        If mh.CadData(Ichi, 15) = 12 Then
                            yicho = yicho & ml.lpm
                        End If
                        If mh.CadData(Ichi, 15) = 13 Then
                            yicho = yicho & ml.lpn
                        End If
                        If mh.CadData(Ichi, 15) = 14 Then
                            yicho = yicho & ml.lpo
                        End If
                        If mh.CadData(Ichi, 15) = 15 Then
                            yicho = yicho & ml.lpp
                        End If
                        If mh.CadData(Ichi, 15) = 16 Then
                            yicho = yicho & ml.lpq
                        End If
                        If mh.CadData(Ichi, 15) = 17 Then
                            yicho = yicho & ml.lpr
                        End If
                        If mh.CadData(Ichi, 15) = 18 Then
                            yicho = yicho & ml.lps
                        End If
                        If mh.CadData(Ichi, 15) = 19 Then
                            yicho = yicho & ml.lpt
                        End If
                        If mh.CadData(Ichi, 15) = 20 Then
                            yicho = yicho & ml.lpu
                        End If

                        ' Column 8 picks the table. Rows are added only for 1 or 2.
                        If mh.CadData(Ichi, 8) = 1 Then
                            ' The count is raised first, and the new count is the row index for
                            ' every column written below.
                            mh.KabeTeigen1Count += 1
                            ' For these codes the start point is stored as drawn. Otherwise each
                            ' axis takes the smaller of the two coordinates, which can mix the
                            ' start and end points.
                            If mh.CadData(Ichi, 12) = 3 Or mh.CadData(Ichi, 12) = 4 Then  '地方
                                ' In the rows, column 1 takes CadData column 2 and column 2 takes
                                ' CadData column 1, each divided by 1000. The sorted branch keeps
                                ' the same swap.
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 1) = Val(mh.CadData(Ichi, 2)) / 1000
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 2) = Val(mh.CadData(Ichi, 1)) / 1000
                            Else
                                ' For example, start (4000, 1000) and end (2000, 3000) give column
                                ' 1 = 1 and column 2 = 2, a pair that is neither endpoint.
                                If Val(mh.CadData(Ichi, 2)) <= Val(mh.CadData(Ichi, 4)) Then
                                    mh.KabeTeigen1(mh.KabeTeigen1Count, 1) = Val(mh.CadData(Ichi, 2)) / 1000
                                Else
                                    mh.KabeTeigen1(mh.KabeTeigen1Count, 1) = Val(mh.CadData(Ichi, 4)) / 1000
                                End If
                                If Val(mh.CadData(Ichi, 1)) <= Val(mh.CadData(Ichi, 3)) Then
                                    mh.KabeTeigen1(mh.KabeTeigen1Count, 2) = Val(mh.CadData(Ichi, 1)) / 1000
                                Else
                                    mh.KabeTeigen1(mh.KabeTeigen1Count, 2) = Val(mh.CadData(Ichi, 3)) / 1000
                                End If
                            End If
                            ' Table 1 rows take ml.moy in column 3, and table 2 rows take ml.mzp
                            ' in the same place.
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 3) = ml.moy
                            ' A line counts as vertical or horizontal when the two coordinates on
                            ' that axis differ by no more than SakuzuGosa, with both ends of the
                            ' range included. A line that passes neither test is stored as
                            ' slanted.
                            If mh.CadData(Ichi, 1) >= (mh.CadData(Ichi, 3) - mh.SakuzuGosa) And mh.CadData(Ichi, 1) <= (mh.CadData(Ichi, 3) + mh.SakuzuGosa) Then
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 4) = ml.lvb
                                ' The run is truncated to whole units after the 0.01 guard and
                                ' then divided by 1000. A run of 2999.999 gives 3000.009, then
                                ' 3000, then 3.
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 6) = Fix(Math.Abs((mh.CadData(Ichi, 4) - mh.CadData(Ichi, 2))) + 0.01) / 1000
                            ElseIf mh.CadData(Ichi, 2) >= (mh.CadData(Ichi, 4) - mh.SakuzuGosa) And mh.CadData(Ichi, 2) <= (mh.CadData(Ichi, 4) + mh.SakuzuGosa) Then
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 4) = ml.luw
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 6) = Fix(Math.Abs((mh.CadData(Ichi, 3) - mh.CadData(Ichi, 1))) + 0.01) / 1000
                            Else
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 4) = ml.mzo '斜め
                                ' SumSyahen was already truncated at the top, so all three cases
                                ' store a whole number of units divided by 1000.
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 6) = mh.SumSyahen / 1000
                            End If
                            ' Column 5 gets the prefix-plus-suffix text built above, column 7 the
                            ' label value and column 8 the truncated ratio.
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 5) = yicho
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 7) = Miji / 1000
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 8) = Tempchi
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 9) = tempichiTY
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 10) = tempichiTY
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 11) = Ksugosa
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 12) = Ksugosa
                            ' Odd columns from 13 to 19 are based on column 9 of CadData. The even
                            ' column after each one uses KabeYoso column 13 instead whenever that
                            ' value is not 0.
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 13) = Val(mh.CadData(Ichi, 9)) - tempichiTY
                            If Val(mh.KabeYoso(mh.CadData(Ichi, 15) - 1, 13)) = 0 Then
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 14) = Val(mh.CadData(Ichi, 9)) - tempichiTY
                            Else
                                ' For example, CadData column 9 of 3, KabeYoso column 13 of 4 and
                                ' a deduction of 1 give columns 13 to 18 as 2, 3, 2, 3, 3, 4.
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 14) = Val(mh.KabeYoso(mh.CadData(Ichi, 15) - 1, 13)) - tempichiTY
                            End If
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 15) = Val(mh.CadData(Ichi, 9)) - tempichiTY
                            If Val(mh.KabeYoso(mh.CadData(Ichi, 15) - 1, 13)) = 0 Then
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 16) = Val(mh.CadData(Ichi, 9)) - tempichiTY
                            Else
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 16) = Val(mh.KabeYoso(mh.CadData(Ichi, 15) - 1, 13)) - tempichiTY
                            End If
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 17) = Val(mh.CadData(Ichi, 9))
                            If Val(mh.KabeYoso(mh.CadData(Ichi, 15) - 1, 13)) = 0 Then
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 18) = Val(mh.CadData(Ichi, 9))
                            Else
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 18) = Val(mh.KabeYoso(mh.CadData(Ichi, 15) - 1, 13))
                            End If
                            ' Column 20 takes the adjusted KabeYoso value when one was computed,
                            ' and Ks otherwise.
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 19) = Ks
                            If jurouK = 0 Then
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 20) = Ks
                            Else
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 20) = jurouK
                            End If
                        ElseIf mh.CadData(Ichi, 8) = 2 Then
                            ' This row mirrors the table-1 row, except that column 3 takes ml.mzp
                            ' and column 6 takes SumSyahen for every direction.
                            mh.KabeTeigen2Count += 1
                            If mh.CadData(Ichi, 12) = 3 Or mh.CadData(Ichi, 12) = 4 Then  '地方
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 1) = Val(mh.CadData(Ichi, 2)) / 1000
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 2) = Val(mh.CadData(Ichi, 1)) / 1000
                            Else
                                If Val(mh.CadData(Ichi, 2)) <= Val(mh.CadData(Ichi, 4)) Then
                                    mh.KabeTeigen2(mh.KabeTeigen2Count, 1) = Val(mh.CadData(Ichi, 2)) / 1000
                                Else
                                    mh.KabeTeigen2(mh.KabeTeigen2Count, 1) = Val(mh.CadData(Ichi, 4)) / 1000
                                End If
                                If Val(mh.CadData(Ichi, 1)) <= Val(mh.CadData(Ichi, 3)) Then
                                    mh.KabeTeigen2(mh.KabeTeigen2Count, 2) = Val(mh.CadData(Ichi, 1)) / 1000
                                Else
                                    mh.KabeTeigen2(mh.KabeTeigen2Count, 2) = Val(mh.CadData(Ichi, 3)) / 1000
                                End If
                            End If
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 3) = ml.mzp
                            ' In table 2 this test sets only the direction text. The length in
                            ' column 6 does not depend on it.
                            If mh.CadData(Ichi, 1) >= (mh.CadData(Ichi, 3) - mh.SakuzuGosa) And mh.CadData(Ichi, 1) <= (mh.CadData(Ichi, 3) + mh.SakuzuGosa) Then
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 4) = ml.lvb
                            ElseIf mh.CadData(Ichi, 2) >= (mh.CadData(Ichi, 4) - mh.SakuzuGosa) And mh.CadData(Ichi, 2) <= (mh.CadData(Ichi, 4) + mh.SakuzuGosa) Then
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 4) = ml.luw
                            Else
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 4) = ml.mzo '斜め
                            End If
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 5) = yicho
                            ' Here the true line length is stored even for vertical and horizontal
                            ' lines, where table 1 stores the single-axis run.
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 6) = mh.SumSyahen / 1000
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 7) = Miji / 1000
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 8) = Tempchi
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 9) = tempichiTY
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 10) = tempichiTY
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 11) = Ksugosa
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 12) = Ksugosa
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 13) = Val(mh.CadData(Ichi, 9)) - tempichiTY
                            If Val(mh.KabeYoso(mh.CadData(Ichi, 15) - 1, 13)) = 0 Then
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 14) = Val(mh.CadData(Ichi, 9)) - tempichiTY
                            Else
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 14) = Val(mh.KabeYoso(mh.CadData(Ichi, 15) - 1, 13)) - tempichiTY
                            End If
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 15) = Val(mh.CadData(Ichi, 9)) - tempichiTY
                            If Val(mh.KabeYoso(mh.CadData(Ichi, 15) - 1, 13)) = 0 Then
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 16) = Val(mh.CadData(Ichi, 9)) - tempichiTY
                            Else
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 16) = Val(mh.KabeYoso(mh.CadData(Ichi, 15) - 1, 13)) - tempichiTY
                            End If
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 17) = Val(mh.CadData(Ichi, 9))
                            If Val(mh.KabeYoso(mh.CadData(Ichi, 15) - 1, 13)) = 0 Then
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 18) = Val(mh.CadData(Ichi, 9))
                            Else
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 18) = Val(mh.KabeYoso(mh.CadData(Ichi, 15) - 1, 13))
                            End If
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 19) = Ks
                            If jurouK = 0 Then
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 20) = Ks
                            Else
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 20) = jurouK
                            End If
                        End If
                    End If

                Else

                    ' Column 9 must be a multiple of 0.5 from 0.5 to 5, which maps it to 0 to 9.
                    ' For example, 2.5 gives 4. Any other value adds no entry, so the search below
                    ' finds nothing and the label is skipped.
                    If mh.CadData(Ichi, 9) * 2 - 1 = 0 Then
                        ' The first entry of each case depends only on column 9. Any entries after
                        ' it depend on column 10 and on the flags TutinuriKABEChk and Tekkin9Chk.
                        ListBox6.Items.Add(ml.к)

                        ' Here the flag chooses between ml.ш and ml.щ. In most other cases the
                        ' same flag chooses between ml.ю and ml.щ, while code 8 keeps ml.ш against
                        ' ml.щ.
                        If mh.TutinuriKABEChk = True Then
                            ListBox6.Items.Add(ml.ш)
                        Else
                            ListBox6.Items.Add(ml.щ)
                        End If

                    ElseIf mh.CadData(Ichi, 9) * 2 - 1 = 1 Then
                        ListBox6.Items.Add(ml.л)
                        ' A column-10 code that no branch lists adds nothing more, so only the
                        ' first entry is searched for that label.
                        If mh.CadData(Ichi, 10) = 1 Or mh.CadData(Ichi, 10) = 2 Then
                            If mh.Tekkin9Chk = True Then
                                ListBox6.Items.Add(ml.ъ)
                            Else
                                ListBox6.Items.Add(ml.ы)
                            End If
                        ElseIf mh.CadData(Ichi, 10) = 4 Then
                            ListBox6.Items.Add(ml.ь)
                        End If

                    ElseIf mh.CadData(Ichi, 9) * 2 - 1 = 2 Then
                        ListBox6.Items.Add(ml.м)
                        If mh.CadData(Ichi, 10) = 1 Or mh.CadData(Ichi, 10) = 2 Then
                            ListBox6.Items.Add(ml.э)
                        ElseIf mh.CadData(Ichi, 10) = 4 Then
                            ListBox6.Items.Add(ml.ь)
                        ElseIf mh.CadData(Ichi, 10) = 5 Or mh.CadData(Ichi, 10) = 6 Then
                            ' Both flag settings add the same Tekkin9Chk entry first. Only the
                            ' second entry differs between them.
                            If mh.TutinuriKABEChk Then
                                If mh.Tekkin9Chk Then
                                    ListBox6.Items.Add(ml.ъ)
                                Else
                                    ListBox6.Items.Add(ml.ы)
                                End If
                                ListBox6.Items.Add(ml.ю)
                            Else
                                If mh.Tekkin9Chk Then
                                    ListBox6.Items.Add(ml.ъ)
                                Else
                                    ListBox6.Items.Add(ml.ы)
                                End If
                                ListBox6.Items.Add(ml.щ)
                            End If
                        ElseIf mh.CadData(Ichi, 10) = 8 Then
                            If mh.TutinuriKABEChk Then
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.ш)
                            Else
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.щ)
                            End If
                        End If

                    ElseIf mh.CadData(Ichi, 9) * 2 - 1 = 3 Then
                        ListBox6.Items.Add(ml.н)
                        If mh.CadData(Ichi, 10) = 1 Or mh.CadData(Ichi, 10) = 2 Then
                            ListBox6.Items.Add(ml.я)
                        ElseIf mh.CadData(Ichi, 10) = 3 Then
                            If mh.Tekkin9Chk = True Then
                                ListBox6.Items.Add(ml.ё)
                            Else
                                ListBox6.Items.Add(ml.ђ)
                            End If
                        ElseIf mh.CadData(Ichi, 10) = 4 Then
                            ListBox6.Items.Add(ml.ь)
                        ElseIf mh.CadData(Ichi, 10) = 5 Or mh.CadData(Ichi, 10) = 6 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.э)
                                ListBox6.Items.Add(ml.ю)
                            Else
                                ListBox6.Items.Add(ml.э)
                                ListBox6.Items.Add(ml.щ)
                            End If
                        ElseIf mh.CadData(Ichi, 10) = 8 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.ш)
                            Else
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.щ)
                            End If
                        End If

                    ElseIf mh.CadData(Ichi, 9) * 2 - 1 = 4 Then
                        ListBox6.Items.Add(ml.о)

                        If mh.CadData(Ichi, 10) = 4 Then
                            ListBox6.Items.Add(ml.ь)
                        ElseIf mh.CadData(Ichi, 10) = 5 Or mh.CadData(Ichi, 10) = 6 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.я)
                                ListBox6.Items.Add(ml.ю)
                            Else
                                ListBox6.Items.Add(ml.я)
                                ListBox6.Items.Add(ml.щ)
                            End If
                        ElseIf mh.CadData(Ichi, 10) = 7 Then
                            If mh.TutinuriKABEChk = True Then
                                If mh.Tekkin9Chk = True Then
                                    ListBox6.Items.Add(ml.ё)
                                Else
                                    ListBox6.Items.Add(ml.ђ)
                                End If
                                ListBox6.Items.Add(ml.ю)
                            Else
                                If mh.Tekkin9Chk = True Then
                                    ListBox6.Items.Add(ml.ё)
                                Else
                                    ListBox6.Items.Add(ml.ђ)
                                End If
                                ListBox6.Items.Add(ml.щ)
                            End If
                        ElseIf mh.CadData(Ichi, 10) = 8 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.ш)
                            Else
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.щ)
                            End If
                        ElseIf mh.CadData(Ichi, 10) = 9 Or mh.CadData(Ichi, 10) = 10 Then
                            ListBox6.Items.Add(ml.э)
                            ListBox6.Items.Add(ml.ь)
                        End If

                    ElseIf mh.CadData(Ichi, 9) * 2 - 1 = 5 Then
                        ListBox6.Items.Add(ml.п)

                        If mh.CadData(Ichi, 10) = 1 Or mh.CadData(Ichi, 10) = 2 Then
                            ListBox6.Items.Add(ml.ѓ)
                        ElseIf mh.CadData(Ichi, 10) = 3 Then
                            ListBox6.Items.Add(ml.є)
                        ElseIf mh.CadData(Ichi, 10) = 4 Then
                            ListBox6.Items.Add(ml.ь)
                        ElseIf mh.CadData(Ichi, 10) = 8 Then
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.ш)
                            Else
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.щ)
                            End If
                        ElseIf mh.CadData(Ichi, 10) = 9 Or mh.CadData(Ichi, 10) = 10 Then
                            ListBox6.Items.Add(ml.я)
                            ListBox6.Items.Add(ml.ь)
                        ElseIf mh.CadData(Ichi, 10) = 12 Or mh.CadData(Ichi, 10) = 13 Then
                            ' Three entries are added here, and the search below still stops at
                            ' the first of them that contains ml.kgl or ml.kgm.
                            If mh.TutinuriKABEChk = True Then
                                ListBox6.Items.Add(ml.э)
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.ю)
                            Else
                                ListBox6.Items.Add(ml.э)
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.щ)
                            End If
                        ElseIf mh.CadData(Ichi, 10) = 14 Or mh.CadData(Ichi, 10) = 15 Then
                            ListBox6.Items.Add(ml.э)
                            ListBox6.Items.Add(ml.ь)
                        End If

                    ElseIf mh.CadData(Ichi, 9) * 2 - 1 = 6 Then
                        ListBox6.Items.Add(ml.р)
                        If mh.CadData(Ichi, 10) = 5 Or mh.CadData(Ichi, 10) = 6 Then
                            If mh.TutinuriKABEChk Then
                                ListBox6.Items.Add(ml.ѓ)
                                ListBox6.Items.Add(ml.ю)
                            Else
                                ListBox6.Items.Add(ml.ѓ)
                                ListBox6.Items.Add(ml.щ)
                            End If
                        ElseIf mh.CadData(Ichi, 10) = 7 Then
                            If mh.TutinuriKABEChk Then
                                ListBox6.Items.Add(ml.є)
                                ListBox6.Items.Add(ml.ю)
                            Else
                                ListBox6.Items.Add(ml.є)
                                ListBox6.Items.Add(ml.щ)
                            End If
                        ElseIf mh.CadData(Ichi, 10) = 8 Then
                            If mh.TutinuriKABEChk Then
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.ш)
                            Else
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.щ)
                            End If
                        ElseIf mh.CadData(Ichi, 10) = 9 Or mh.CadData(Ichi, 10) = 10 Then
                            If mh.TutinuriKABEChk Then
                                ListBox6.Items.Add(ml.я)
                                ListBox6.Items.Add(ml.ю)
                            Else
                                ' Here the two flag settings differ in both entries, ml.я with
                                ' ml.ю against ml.ѕ with ml.щ.
                                ListBox6.Items.Add(ml.ѕ)
                                ListBox6.Items.Add(ml.щ)
                            End If
                        ElseIf mh.CadData(Ichi, 10) = 12 Or mh.CadData(Ichi, 10) = 13 Then
                            If mh.TutinuriKABEChk Then
                                ListBox6.Items.Add(ml.э)
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.ю)
                            Else
                                ListBox6.Items.Add(ml.э)
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.щ)
                            End If
                        ElseIf mh.CadData(Ichi, 10) = 14 Or mh.CadData(Ichi, 10) = 15 Then
                            ListBox6.Items.Add(ml.э)
                            ListBox6.Items.Add(ml.ь)
                        ElseIf mh.CadData(Ichi, 10) = 16 Or mh.CadData(Ichi, 10) = 17 Then
                            If mh.TutinuriKABEChk Then
                                ListBox6.Items.Add(ml.я)
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.ю)
                            Else
                                ListBox6.Items.Add(ml.я)
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.щ)
                            End If
                        ElseIf mh.CadData(Ichi, 10) = 4 Then
                            ListBox6.Items.Add(ml.ь)
                        End If

                    ElseIf mh.CadData(Ichi, 9) * 2 - 1 = 7 Then
                        ' For code 3 this case adds ml.і, the entry that the 4.5 case adds for
                        ' code 7 and the 5 case adds for code 18.
                        ListBox6.Items.Add(ml.с)
                        If mh.CadData(Ichi, 10) = 3 Then
                            ListBox6.Items.Add(ml.і)
                        ElseIf mh.CadData(Ichi, 10) = 4 Then
                            ListBox6.Items.Add(ml.ь)
                        ElseIf mh.CadData(Ichi, 10) = 8 Then
                            If mh.TutinuriKABEChk Then
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.ш)
                            Else
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.щ)
                            End If
                        ElseIf mh.CadData(Ichi, 10) = 9 Or mh.CadData(Ichi, 10) = 10 Then
                            ListBox6.Items.Add(ml.э)
                            ListBox6.Items.Add(ml.ь)
                        ElseIf mh.CadData(Ichi, 10) = 11 Then
                            ListBox6.Items.Add(ml.є)
                            ListBox6.Items.Add(ml.ь)
                        ElseIf mh.CadData(Ichi, 10) = 12 Or mh.CadData(Ichi, 10) = 13 Then
                            If mh.TutinuriKABEChk Then
                                ListBox6.Items.Add(ml.э)
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.ю)
                            Else
                                ListBox6.Items.Add(ml.э)
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.щ)
                            End If
                        ElseIf mh.CadData(Ichi, 10) = 14 Or mh.CadData(Ichi, 10) = 15 Then
                            ListBox6.Items.Add(ml.я)
                            ListBox6.Items.Add(ml.ь)
                        ElseIf mh.CadData(Ichi, 10) = 16 Or mh.CadData(Ichi, 10) = 17 Then
                            If mh.TutinuriKABEChk Then
                                ListBox6.Items.Add(ml.я)
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.ю)
                            Else
                                ListBox6.Items.Add(ml.я)
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.щ)
                            End If
                        End If
                    ElseIf mh.CadData(Ichi, 9) * 2 - 1 = 8 Then

                        ListBox6.Items.Add(ml.т)
                        If mh.CadData(Ichi, 10) = 7 Then
                            If mh.TutinuriKABEChk Then
                                ListBox6.Items.Add(ml.і)
                                ListBox6.Items.Add(ml.ю)
                            Else
                                ListBox6.Items.Add(ml.і)
                                ListBox6.Items.Add(ml.щ)
                            End If
                        ElseIf mh.CadData(Ichi, 10) = 8 Then
                            If mh.TutinuriKABEChk Then
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.ш)
                            Else
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.щ)
                            End If
                        ElseIf mh.CadData(Ichi, 10) = 9 Or mh.CadData(Ichi, 10) = 10 Then
                            ListBox6.Items.Add(ml.я)
                            ListBox6.Items.Add(ml.ь)
                        ElseIf mh.CadData(Ichi, 10) = 11 Then
                            ListBox6.Items.Add(ml.є)
                            ListBox6.Items.Add(ml.ь)
                        ElseIf mh.CadData(Ichi, 10) = 12 Or mh.CadData(Ichi, 10) = 13 Then
                            If mh.TutinuriKABEChk Then
                                ListBox6.Items.Add(ml.э)
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.ю)
                            Else
                                ListBox6.Items.Add(ml.э)
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.щ)
                            End If
                        End If

                    ElseIf mh.CadData(Ichi, 9) * 2 - 1 = 9 Then

                        ' For code 4 this case adds ml.ј, where every other case that handles code
                        ' 4 adds ml.ь.
                        ListBox6.Items.Add(ml.у)
                        If mh.CadData(Ichi, 10) = 3 Then
                            ListBox6.Items.Add(ml.ї)
                        ElseIf mh.CadData(Ichi, 10) = 4 Then
                            ListBox6.Items.Add(ml.ј)
                        ElseIf mh.CadData(Ichi, 10) = 8 Then
                            If mh.TutinuriKABEChk Then
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.ш)
                            Else
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.щ)
                            End If
                        ElseIf mh.CadData(Ichi, 10) = 9 Or mh.CadData(Ichi, 10) = 10 Then
                            ListBox6.Items.Add(ml.ѓ)
                            ListBox6.Items.Add(ml.ь)
                        ElseIf mh.CadData(Ichi, 10) = 11 Then
                            ListBox6.Items.Add(ml.є)
                            ListBox6.Items.Add(ml.ь)
                        ElseIf mh.CadData(Ichi, 10) = 12 Or mh.CadData(Ichi, 10) = 13 Then
                            If mh.TutinuriKABEChk Then
                                ListBox6.Items.Add(ml.я)
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.ю)
                            Else
                                ListBox6.Items.Add(ml.я)
                                ListBox6.Items.Add(ml.ь)
                                ListBox6.Items.Add(ml.щ)
                            End If
                        ElseIf mh.CadData(Ichi, 10) = 14 Or mh.CadData(Ichi, 10) = 15 Then
                            ListBox6.Items.Add(ml.я)
                            ListBox6.Items.Add(ml.ь)
                        ElseIf mh.CadData(Ichi, 10) = 18 Then
                            ListBox6.Items.Add(ml.і)
                            ListBox6.Items.Add(ml.ь)
                        End If
                    End If

                    ' This is the same first-match search as the code-30 path, over the entries
                    ' added above.
                    For Ichi2 = 0 To ListBox6.Items.Count - 1
                        yosou = Trim(ListBox6.Items(Ichi2).ToString)
                        If InStr(yosou, ml.kgl, vbBinaryCompare) > 0 Or InStr(yosou, ml.kgm, vbBinaryCompare) > 0 Then
                            GoTo line2
                        End If
                    Next Ichi2
                    ' With no match the label is skipped before Ks is read, so its CadData values
                    ' stay as they were.
                    GoTo Jump1
line2:
                    ' As in the code-30 path, Ks starts from column 9, which here is also the
                    ' value that chose the entries above.
                    Ks = Val(mh.CadData(Ichi, 9))
                    Ksugosa = 0

                    If InStr(yosou, ml.kgq, vbBinaryCompare) > 0 Then
                        If InStr(yosou, ml.kgr, vbBinaryCompare) > 0 Then
                            GoTo Jump1
                        End If

                        If InStr(yosou, ml.kgs, vbBinaryCompare) > 0 Then
                            Ksugosa = 1
                        ElseIf InStr(yosou, ml.kgt, vbBinaryCompare) > 0 Then
                            Ksugosa = 1.5
                        ElseIf InStr(yosou, ml.kgu, vbBinaryCompare) > 0 Then
                            Ksugosa = 2
                        ElseIf InStr(yosou, ml.kgv, vbBinaryCompare) > 0 Then
                            Ksugosa = 3
                        End If
                    ElseIf InStr(yosou, ml.kgm, vbBinaryCompare) > 0 Then
                        If InStr(yosou, ml.kgr, vbBinaryCompare) > 0 Then
                            GoTo Jump1
                        End If
                        If InStr(yosou, ml.kgs, vbBinaryCompare) > 0 Then
                            Ksugosa = 2
                        ElseIf InStr(yosou, ml.kgt, vbBinaryCompare) > 0 Then
                            Ksugosa = 3
                        ElseIf InStr(yosou, ml.kgu, vbBinaryCompare) > 0 Then
                            Ksugosa = 4
                        ElseIf InStr(yosou, ml.kgv, vbBinaryCompare) > 0 Then
                            Ksugosa = 5
                        End If
                    End If

                    tempichiTY = Ksugosa
                    ' Unlike the code-30 path, a zero Ks with a positive deduction is kept here.
                    ' Ks stays 0 and then gains only the scaled amount. A deduction larger than a
                    ' non-zero Ks still skips the label.
                    If Ks = Ksugosa Then
                        Ks = 0
                    ElseIf Ks > Ksugosa Then
                        Ks = Ks - Ksugosa
                    ElseIf Ks = 0 And Ksugosa > 0 Then
                    Else
                        GoTo Jump1
                    End If

                    ' For example, Ks 0 with a deduction of 1 and Tempchi 0.6 keeps Ks at 0, then
                    ' adds Fix(6.01) / 10 = 0.6, so the label ends higher than it started.
                    Ksugosa = Fix(Ksugosa * Tempchi * 10 + 0.01) / 10
                    Ks = Ks + Ksugosa
                    ' Only columns 5 and 6 are rewritten in this path. Column 13 is left as it
                    ' was.
                    mh.CadData(Ichi, 6) = Ks
                    mh.CadData(Ichi, 5) = Miji / 1000

                    CtmCount += 1

                    ' Rows from this path fill only the odd columns from 9 to 19. The even columns
                    ' stay empty from the clearing at the start.
                    If mh.CadData(Ichi, 8) = 1 Then
                        mh.KabeTeigen1Count += 1
                        If mh.CadData(Ichi, 12) = 3 Or mh.CadData(Ichi, 12) = 4 Then  '地方
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 1) = Val(mh.CadData(Ichi, 2)) / 1000
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 2) = Val(mh.CadData(Ichi, 1)) / 1000
                        Else
                            If Val(mh.CadData(Ichi, 2)) <= Val(mh.CadData(Ichi, 4)) Then
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 1) = Val(mh.CadData(Ichi, 2)) / 1000
                            Else
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 1) = Val(mh.CadData(Ichi, 4)) / 1000
                            End If
                            If Val(mh.CadData(Ichi, 1)) <= Val(mh.CadData(Ichi, 3)) Then
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 2) = Val(mh.CadData(Ichi, 1)) / 1000
                            Else
                                mh.KabeTeigen1(mh.KabeTeigen1Count, 2) = Val(mh.CadData(Ichi, 3)) / 1000
                            End If
                        End If
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 3) = ml.moy
                        If mh.CadData(Ichi, 1) >= (mh.CadData(Ichi, 3) - mh.SakuzuGosa) And mh.CadData(Ichi, 1) <= (mh.CadData(Ichi, 3) + mh.SakuzuGosa) Then
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 4) = ml.lvb
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 6) = Fix(Math.Abs((mh.CadData(Ichi, 4) - mh.CadData(Ichi, 2))) + 0.01) / 1000
                        ElseIf mh.CadData(Ichi, 2) >= (mh.CadData(Ichi, 4) - mh.SakuzuGosa) And mh.CadData(Ichi, 2) <= (mh.CadData(Ichi, 4) + mh.SakuzuGosa) Then
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 4) = ml.luw
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 6) = Fix(Math.Abs((mh.CadData(Ichi, 3) - mh.CadData(Ichi, 1))) + 0.01) / 1000
                        Else
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 4) = ml.mzo '斜め
                            mh.KabeTeigen1(mh.KabeTeigen1Count, 6) = mh.SumSyahen / 1000
                        End If
                        ' The label text here is the prefix plus the original column 9 value, in
                        ' place of the per-index suffix.
                        yicho = ml.mzq & Format(Val(mh.CadData(Ichi, 9)), ml.kfa)
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 5) = yicho
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 7) = Miji / 1000
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 8) = Tempchi
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 9) = tempichiTY
                        ' Column 17 keeps the original column 9 and column 19 the final Ks. For
                        ' example, 3 with a deduction of 1 at Tempchi 0.5 gives 3 and 2.5.
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 11) = Ksugosa
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 13) = Val(mh.CadData(Ichi, 9)) - tempichiTY
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 15) = Val(mh.CadData(Ichi, 9)) - tempichiTY
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 17) = Val(mh.CadData(Ichi, 9))
                        mh.KabeTeigen1(mh.KabeTeigen1Count, 19) = Ks
                    ElseIf mh.CadData(Ichi, 8) = 2 Then
                        mh.KabeTeigen2Count += 1
                        If mh.CadData(Ichi, 12) = 3 Or mh.CadData(Ichi, 12) = 4 Then  '地方
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 1) = Val(mh.CadData(Ichi, 2)) / 1000
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 2) = Val(mh.CadData(Ichi, 1)) / 1000
                        Else
                            If Val(mh.CadData(Ichi, 2)) <= Val(mh.CadData(Ichi, 4)) Then
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 1) = Val(mh.CadData(Ichi, 2)) / 1000
                            Else
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 1) = Val(mh.CadData(Ichi, 4)) / 1000
                            End If
                            If Val(mh.CadData(Ichi, 1)) <= Val(mh.CadData(Ichi, 3)) Then
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 2) = Val(mh.CadData(Ichi, 1)) / 1000
                            Else
                                mh.KabeTeigen2(mh.KabeTeigen2Count, 2) = Val(mh.CadData(Ichi, 3)) / 1000
                            End If
                        End If
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 3) = ml.mzp
                        If mh.CadData(Ichi, 1) >= (mh.CadData(Ichi, 3) - mh.SakuzuGosa) And mh.CadData(Ichi, 1) <= (mh.CadData(Ichi, 3) + mh.SakuzuGosa) Then
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 4) = ml.lvb
                        ElseIf mh.CadData(Ichi, 2) >= (mh.CadData(Ichi, 4) - mh.SakuzuGosa) And mh.CadData(Ichi, 2) <= (mh.CadData(Ichi, 4) + mh.SakuzuGosa) Then
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 4) = ml.luw
                        Else
                            mh.KabeTeigen2(mh.KabeTeigen2Count, 4) = ml.mzo '斜め
                        End If
                        yicho = ml.mzq & Format(Val(mh.CadData(Ichi, 9)), ml.kfa)
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 5) = yicho
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 6) = mh.SumSyahen / 1000
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 7) = Miji / 1000
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 8) = Tempchi
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 9) = tempichiTY
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 11) = Ksugosa
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 13) = Val(mh.CadData(Ichi, 9)) - tempichiTY
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 15) = Val(mh.CadData(Ichi, 9)) - tempichiTY
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 17) = Val(mh.CadData(Ichi, 9))
                        mh.KabeTeigen2(mh.KabeTeigen2Count, 19) = Ks
                    End If

                End If

            End If
' Jump1 sits just before Next, so every GoTo to it ends only the current label and the scan goes
' on with the next row.
Jump1:
        Next Ichi

        ' ReorderKabeTeigenTables runs only when at least one row was added to either table.
        If mh.KabeTeigen1Count > 0 Or mh.KabeTeigen2Count > 0 Then

            ReorderKabeTeigenTables()

        End If

        ' The count includes labels that were changed but got no table row.
        If CtmCount = 0 Then

            MessageBox.Show(ml.mzr, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            ' The count is placed before ml.mzs, so the message text starts with the number.
            MessageBox.Show(CtmCount & ml.mzs, ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        End If

        ' This lists how many code-30 labels had no wall index in column 15.
        If CtmCount2 > 0 Then
            ' This warning is shown separately from the count message, so one run can show both
            ' before the question below.
            MessageBox.Show(ml.mzt & CtmCount2 & ml.mzu, ml.ª, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

        End If


        ' The question appears only when a row was added. A run where every changed label had
        ' column 8 other than 1 or 2 reports a count but offers no form.
        If mh.KabeTeigen1Count > 0 Or mh.KabeTeigen2Count > 0 Then
            ' Button1, which is Yes, is the default, so pressing Enter opens the form.
            If MessageBox.Show(ml.mzv, ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then

                ' This is set before Show, so anything the form reads while it loads already sees
                ' 10.
                mh.KekkaFormChk = 10

                ' Show opens the form without blocking, so this method returns while the form is
                ' still open.
                My.Forms.SetugoKekka.Show()
            End If
        End If


    End Sub


End Class
