' Totals, for each diagonal entry in NanameSinData, the column-14 values of CadData segments of
' types 4 and 41 that lie along that diagonal, and writes four sums back into columns 6 to 9 of
' the entry. Entries of kind 3 treat the diagonal as y in terms of x, entries of kind 4 as x in
' terms of y, and any other kind keeps its zeroed totals. A segment counts only if it falls within
' the diagonal's span, has both endpoints within SakuzuGosa of the line and passes a length rule.
' Under that rule some short segments are passed to RenkabeChk or RenkabeChk2 through the shared
' RenkabeDATAChk array, and the Renkabe flag then decides whether they count.
Option Strict Off
Option Explicit On
Imports KabeChk6
Imports Microsoft.VisualBasic.PowerPacks
Namespace Global.ma
Partial Module mh
    ''' <summary>
    ''' Takes no arguments and returns nothing; all input and output goes through module-level
    ''' arrays and flags. Because each entry's totals are zeroed first, calling it again recomputes
    ''' them rather than adding to the old values.
    ''' </summary>
    Public Sub NanameKabeTairyoku()
Dim I As Object
Dim J As Integer
' Slope of the current diagonal, recomputed for each kind 3 or kind 4 entry: rise over run for
' kind 3 and run over rise for kind 4.
Dim w_Naname As Object
' Each entry is handled on its own. Totals from one entry never feed another, so the order of
' entries does not matter.
For I = 1 To NanameSinCount
    '
    NanameSinData(I, 6) = 0
    NanameSinData(I, 7) = 0
    '
    NanameSinData(I, 8) = 0
    NanameSinData(I, 9) = 0

    ' Kind 3 predicts y from x. Columns 1 to 4 of both arrays are read as two endpoints, (column
    ' 1, column 2) and (column 3, column 4).
    If NanameSinData(I, 0) = 3 Then
        ' For a diagonal from (1000, 0) to (3000, 1000) this gives 1000 / 2000 = 0.5, so the
        ' line's y at any x is (x - 1000) * 0.5 + 0.
        w_Naname = (NanameSinData(I, 4) - NanameSinData(I, 2)) / _
            (NanameSinData(I, 3) - NanameSinData(I, 1))
        '
        For J = 1 To LineCount
            ' And binds tighter than Or, so this reads as (type 4 or 41 and first x in span) or
            ' (second x in span). The type is tested again in every inner branch, so only types 4
            ' and 41 reach the totals. The span is widened by SakuzuGosa on both sides and is
            ' empty unless column 1 of the entry is not greater than column 3.
            If (CadData(J, 0) = 4 Or CadData(J, 0) = 41) And _
                (CadData(J, 1) >= NanameSinData(I, 1) - SakuzuGosa And _
                CadData(J, 1) <= NanameSinData(I, 3) + SakuzuGosa) Or _
                (CadData(J, 3) >= NanameSinData(I, 1) - SakuzuGosa And _
                CadData(J, 3) <= NanameSinData(I, 3) + SakuzuGosa) Then
                '
                If CadData(J, 8) = 1 Then
                    ' Both endpoints must sit within SakuzuGosa of the line. With the 0.5 example
                    ' and a tolerance of 2, a segment (1200, 101) to (2200, 600) passes: the
                    ' predicted values are 100 and 600. Its truncated length is Fix(Sqrt(1000^2 +
                    ' 499^2)) = 1117, which is 899 or more, so its column 14 is added to column 6.
                    If CadData(J, 0) = 4 And _
                        CadData(J, 2) >= ((CadData(J, 1) - NanameSinData(I, 1)) * w_Naname + NanameSinData(I, 2)) - SakuzuGosa And _
                        CadData(J, 2) <= ((CadData(J, 1) - NanameSinData(I, 1)) * w_Naname + NanameSinData(I, 2)) + SakuzuGosa And _
                        CadData(J, 4) >= ((CadData(J, 3) - NanameSinData(I, 1)) * w_Naname + NanameSinData(I, 2)) - SakuzuGosa And _
                        CadData(J, 4) <= ((CadData(J, 3) - NanameSinData(I, 1)) * w_Naname + NanameSinData(I, 2)) + SakuzuGosa Then
                        '
                        SumSyahen = Fix(Math.Sqrt((CadData(J, 3) - CadData(J, 1)) ^ 2 + (CadData(J, 4) - CadData(J, 2)) ^ 2))
                        '
                        If Miman900Chk AndAlso SumSyahen >= 599 Then
                        ElseIf SumSyahen < 899 Then
                            ' Reached only when the length is under 899 and the Miman900Chk case
                            ' did not apply. With Miman900Chk set, lengths from 599 up count
                            ' directly. For example, 600 counts, while 598 lands here. Without it,
                            ' every length under 899 lands here.
                            If DFRenkabe Then
                                ' The seven slots hold the segment's type, both endpoints, column
                                ' 8 and column 12 in that order. The check routine called next
                                ' reads them from this shared array.
                                RenkabeDATAChk(0) = CadData(J, 0)
                                RenkabeDATAChk(1) = CadData(J, 1)
                                RenkabeDATAChk(2) = CadData(J, 2)
                                RenkabeDATAChk(3) = CadData(J, 3)
                                RenkabeDATAChk(4) = CadData(J, 4)
                                RenkabeDATAChk(5) = CadData(J, 8)
                                RenkabeDATAChk(6) = CadData(J, 12)
                                ' The routine's result is read from the module-level Renkabe flag
                                ' right after the call, so the flag must be set by it before this
                                ' line looks at it.
                                RenkabeChk()
                                If Not Renkabe Then GoTo Nanname1_a
                            Else
                                ' When DFRenkabe is off, a short segment is never counted.
                                GoTo Nanname1_a
                            End If
                        End If
                        '
                        NanameSinData(I, 6) = NanameSinData(I, 6) + CadData(J, 14)
                    ElseIf CadData(J, 0) = 41 And _
                        CadData(J, 2) >= ((CadData(J, 1) - NanameSinData(I, 1)) * w_Naname + NanameSinData(I, 2)) - SakuzuGosa And _
                        CadData(J, 2) <= ((CadData(J, 1) - NanameSinData(I, 1)) * w_Naname + NanameSinData(I, 2)) + SakuzuGosa And _
                        CadData(J, 4) >= ((CadData(J, 3) - NanameSinData(I, 1)) * w_Naname + NanameSinData(I, 2)) - SakuzuGosa And _
                        CadData(J, 4) <= ((CadData(J, 3) - NanameSinData(I, 1)) * w_Naname + NanameSinData(I, 2)) + SakuzuGosa Then
                        '
                        SumSyahen = Fix(Math.Sqrt((CadData(J, 3) - CadData(J, 1)) ^ 2 + (CadData(J, 4) - CadData(J, 2)) ^ 2))
                        '
                        If CadData(J, 9) > 1 Then
                            ' A type 41 segment with column 9 above 1 skips the short-segment rule
                            ' entirely. It counts only when its truncated length lies between 899
                            ' and 2001 inclusive.
                            If SumSyahen < 899 Then GoTo Nanname1_a
                            ' 2000 + 1 makes 2001 the largest accepted length: 2001 counts and
                            ' 2002 is skipped.
                            If SumSyahen > 2000 + 1 Then GoTo Nanname1_a
                        Else
                            ' A type 41 segment with column 9 of 1 or less follows the same length
                            ' rule as type 4, but its short-segment check goes through
                            ' RenkabeChk2.
                            If Miman900Chk AndAlso SumSyahen >= 599 Then
                            ElseIf SumSyahen < 899 Then
                                If DFRenkabe Then
                                    RenkabeDATAChk(0) = CadData(J, 0)
                                    RenkabeDATAChk(1) = CadData(J, 1)
                                    RenkabeDATAChk(2) = CadData(J, 2)
                                    RenkabeDATAChk(3) = CadData(J, 3)
                                    RenkabeDATAChk(4) = CadData(J, 4)
                                    RenkabeDATAChk(5) = CadData(J, 8)
                                    RenkabeDATAChk(6) = CadData(J, 12)
                                    ' RenkabeChk2 reads the same RenkabeDATAChk slots, and its
                                    ' outcome is likewise taken from Renkabe.
                                    RenkabeChk2()
                                    If Not Renkabe Then GoTo Nanname1_a
                                Else
                                    GoTo Nanname1_a
                                End If
                            End If
                        End If
                        '
                        NanameSinData(I, 7) = NanameSinData(I, 7) + CadData(J, 14)
                    End If
' Every rejected segment in the column-8-equals-1 branch jumps here, so nothing is added for it. A
' segment that fails both endpoint tests also falls through here without being counted.
Nanname1_a:
                    '
                ElseIf CadData(J, 8) = 2 Then
                    ' Same tests as the column-8-equals-1 branch, but accepted lengths go to
                    ' column 8 for type 4 and column 9 for type 41. A segment whose column 8 is
                    ' neither 1 nor 2 is never counted.
                    If CadData(J, 0) = 4 And _
                        CadData(J, 2) >= ((CadData(J, 1) - NanameSinData(I, 1)) * w_Naname + NanameSinData(I, 2)) - SakuzuGosa And _
                        CadData(J, 2) <= ((CadData(J, 1) - NanameSinData(I, 1)) * w_Naname + NanameSinData(I, 2)) + SakuzuGosa And _
                        CadData(J, 4) >= ((CadData(J, 3) - NanameSinData(I, 1)) * w_Naname + NanameSinData(I, 2)) - SakuzuGosa And _
                        CadData(J, 4) <= ((CadData(J, 3) - NanameSinData(I, 1)) * w_Naname + NanameSinData(I, 2)) + SakuzuGosa Then
                        '
                        SumSyahen = Fix(Math.Sqrt((CadData(J, 3) - CadData(J, 1)) ^ 2 + (CadData(J, 4) - CadData(J, 2)) ^ 2))
                        '
                        If Miman900Chk AndAlso SumSyahen >= 599 Then
                        ElseIf SumSyahen < 899 Then
                            If DFRenkabe Then
                                RenkabeDATAChk(0) = CadData(J, 0)
                                RenkabeDATAChk(1) = CadData(J, 1)
                                RenkabeDATAChk(2) = CadData(J, 2)
                                RenkabeDATAChk(3) = CadData(J, 3)
                                RenkabeDATAChk(4) = CadData(J, 4)
                                RenkabeDATAChk(5) = CadData(J, 8)
                                RenkabeDATAChk(6) = CadData(J, 12)
                                RenkabeChk()
                                If Not Renkabe Then GoTo Nanname2_a
                            Else
                                GoTo Nanname2_a
                            End If
                        End If
                        '
                        NanameSinData(I, 8) = NanameSinData(I, 8) + CadData(J, 14)
                    ElseIf CadData(J, 0) = 41 And _
                        CadData(J, 2) >= ((CadData(J, 1) - NanameSinData(I, 1)) * w_Naname + NanameSinData(I, 2)) - SakuzuGosa And _
                        CadData(J, 2) <= ((CadData(J, 1) - NanameSinData(I, 1)) * w_Naname + NanameSinData(I, 2)) + SakuzuGosa And _
                        CadData(J, 4) >= ((CadData(J, 3) - NanameSinData(I, 1)) * w_Naname + NanameSinData(I, 2)) - SakuzuGosa And _
                        CadData(J, 4) <= ((CadData(J, 3) - NanameSinData(I, 1)) * w_Naname + NanameSinData(I, 2)) + SakuzuGosa Then
                        '
                        SumSyahen = Fix(Math.Sqrt((CadData(J, 3) - CadData(J, 1)) ^ 2 + (CadData(J, 4) - CadData(J, 2)) ^ 2))
                        '
                        If CadData(J, 9) > 1 Then
                            If SumSyahen < 899 Then GoTo Nanname2_a
                            If SumSyahen > 2000 + 1 Then GoTo Nanname2_a
                        Else
                            If Miman900Chk AndAlso SumSyahen >= 599 Then
                            ElseIf SumSyahen < 899 Then
                                If DFRenkabe Then
                                    RenkabeDATAChk(0) = CadData(J, 0)
                                    RenkabeDATAChk(1) = CadData(J, 1)
                                    RenkabeDATAChk(2) = CadData(J, 2)
                                    RenkabeDATAChk(3) = CadData(J, 3)
                                    RenkabeDATAChk(4) = CadData(J, 4)
                                    RenkabeDATAChk(5) = CadData(J, 8)
                                    RenkabeDATAChk(6) = CadData(J, 12)
                                    ' SumSyahen is not local, so after this method returns it
                                    ' still holds the length of the last segment measured.
                                    RenkabeChk2()
                                    If Not Renkabe Then GoTo Nanname2_a
                                Else
                                    GoTo Nanname2_a
                                End If
                            End If
                        End If
                        '
                        NanameSinData(I, 9) = NanameSinData(I, 9) + CadData(J, 14)
                    End If
' Skip target for rejected segments whose column 8 is 2.
Nanname2_a:
                    '
                End If
                '
            End If
        Next J
        '
    ElseIf NanameSinData(I, 0) = 4 Then
        ' Kind 4 swaps the roles of the axes: x is predicted from y. This fits diagonals closer to
        ' vertical. For a diagonal from (0, 1000) to (500, 3000) the slope is 500 / 2000 = 0.25,
        ' and the predicted x at y = 1800 is (1800 - 1000) * 0.25 + 0 = 200.
        w_Naname = (NanameSinData(I, 3) - NanameSinData(I, 1)) / _
            (NanameSinData(I, 4) - NanameSinData(I, 2))
        '
        For J = 1 To LineCount
            ' The span test uses columns 2 and 4 here. The same And/Or grouping applies as in the
            ' kind 3 loop, and the entry's column 2 must not exceed column 4 for the span to be
            ' non-empty.
            If (CadData(J, 0) = 4 Or CadData(J, 0) = 41) And _
                (CadData(J, 2) >= NanameSinData(I, 2) - SakuzuGosa And _
                CadData(J, 2) <= NanameSinData(I, 4) + SakuzuGosa) Or _
                (CadData(J, 4) >= NanameSinData(I, 2) - SakuzuGosa And _
                CadData(J, 4) <= NanameSinData(I, 4) + SakuzuGosa) Then
                '
                If CadData(J, 8) = 1 Then
                    ' Checks each endpoint's column 1 against the x predicted from its column 2.
                    ' The length and check-routine rules after this match the kind 3 branch
                    ' exactly.
                    If CadData(J, 0) = 4 And _
                        CadData(J, 1) >= ((CadData(J, 2) - NanameSinData(I, 2)) * w_Naname + NanameSinData(I, 1)) - SakuzuGosa And _
                        CadData(J, 1) <= ((CadData(J, 2) - NanameSinData(I, 2)) * w_Naname + NanameSinData(I, 1)) + SakuzuGosa And _
                        CadData(J, 3) >= ((CadData(J, 4) - NanameSinData(I, 2)) * w_Naname + NanameSinData(I, 1)) - SakuzuGosa And _
                        CadData(J, 3) <= ((CadData(J, 4) - NanameSinData(I, 2)) * w_Naname + NanameSinData(I, 1)) + SakuzuGosa Then
                        '
                        SumSyahen = Fix(Math.Sqrt((CadData(J, 3) - CadData(J, 1)) ^ 2 + (CadData(J, 4) - CadData(J, 2)) ^ 2))
                        '
                        If Miman900Chk AndAlso SumSyahen >= 599 Then
                        ElseIf SumSyahen < 899 Then
                            If DFRenkabe Then
                                RenkabeDATAChk(0) = CadData(J, 0)
                                RenkabeDATAChk(1) = CadData(J, 1)
                                RenkabeDATAChk(2) = CadData(J, 2)
                                RenkabeDATAChk(3) = CadData(J, 3)
                                RenkabeDATAChk(4) = CadData(J, 4)
                                RenkabeDATAChk(5) = CadData(J, 8)
                                RenkabeDATAChk(6) = CadData(J, 12)
                                RenkabeChk()
                                If Not Renkabe Then GoTo Nanname3_a
                            Else
                                GoTo Nanname3_a
                            End If
                        End If
                        '
                        NanameSinData(I, 6) = NanameSinData(I, 6) + CadData(J, 14)
                    ElseIf CadData(J, 0) = 41 And _
                        CadData(J, 1) >= ((CadData(J, 2) - NanameSinData(I, 2)) * w_Naname + NanameSinData(I, 1)) - SakuzuGosa And _
                        CadData(J, 1) <= ((CadData(J, 2) - NanameSinData(I, 2)) * w_Naname + NanameSinData(I, 1)) + SakuzuGosa And _
                        CadData(J, 3) >= ((CadData(J, 4) - NanameSinData(I, 2)) * w_Naname + NanameSinData(I, 1)) - SakuzuGosa And _
                        CadData(J, 3) <= ((CadData(J, 4) - NanameSinData(I, 2)) * w_Naname + NanameSinData(I, 1)) + SakuzuGosa Then
                        '
                        SumSyahen = Fix(Math.Sqrt((CadData(J, 3) - CadData(J, 1)) ^ 2 + (CadData(J, 4) - CadData(J, 2)) ^ 2))
                        '
                        If CadData(J, 9) > 1 Then
                            ' Same 899 to 2001 inclusive window as in the kind 3 loop for type 41
                            ' segments with column 9 above 1.
                            If SumSyahen < 899 Then GoTo Nanname3_a
                            If SumSyahen > 2000 + 1 Then GoTo Nanname3_a
                        Else
                            If Miman900Chk AndAlso SumSyahen >= 599 Then
                            ElseIf SumSyahen < 899 Then
                                If DFRenkabe Then
                                    RenkabeDATAChk(0) = CadData(J, 0)
                                    RenkabeDATAChk(1) = CadData(J, 1)
                                    RenkabeDATAChk(2) = CadData(J, 2)
                                    RenkabeDATAChk(3) = CadData(J, 3)
                                    RenkabeDATAChk(4) = CadData(J, 4)
                                    RenkabeDATAChk(5) = CadData(J, 8)
                                    RenkabeDATAChk(6) = CadData(J, 12)
                                    RenkabeChk2()
                                    If Not Renkabe Then GoTo Nanname3_a
                                Else
                                    GoTo Nanname3_a
                                End If
                            End If
                        End If
                        '
                        NanameSinData(I, 7) = NanameSinData(I, 7) + CadData(J, 14)
                    End If
' Skip target for rejected kind 4 segments whose column 8 is 1.
Nanname3_a:
                    '
                ElseIf CadData(J, 8) = 2 Then
                    ' Kind 4 counterpart of the column-8-equals-2 branch, adding to columns 8 and
                    ' 9.
                    If CadData(J, 0) = 4 And _
                        CadData(J, 1) >= ((CadData(J, 2) - NanameSinData(I, 2)) * w_Naname + NanameSinData(I, 1)) - SakuzuGosa And _
                        CadData(J, 1) <= ((CadData(J, 2) - NanameSinData(I, 2)) * w_Naname + NanameSinData(I, 1)) + SakuzuGosa And _
                        CadData(J, 3) >= ((CadData(J, 4) - NanameSinData(I, 2)) * w_Naname + NanameSinData(I, 1)) - SakuzuGosa And _
                        CadData(J, 3) <= ((CadData(J, 4) - NanameSinData(I, 2)) * w_Naname + NanameSinData(I, 1)) + SakuzuGosa Then
                        '
                        SumSyahen = Fix(Math.Sqrt((CadData(J, 3) - CadData(J, 1)) ^ 2 + (CadData(J, 4) - CadData(J, 2)) ^ 2))
                        '
                        If Miman900Chk AndAlso SumSyahen >= 599 Then
                        ElseIf SumSyahen < 899 Then
                            If DFRenkabe Then
                                RenkabeDATAChk(0) = CadData(J, 0)
                                RenkabeDATAChk(1) = CadData(J, 1)
                                RenkabeDATAChk(2) = CadData(J, 2)
                                RenkabeDATAChk(3) = CadData(J, 3)
                                RenkabeDATAChk(4) = CadData(J, 4)
                                RenkabeDATAChk(5) = CadData(J, 8)
                                RenkabeDATAChk(6) = CadData(J, 12)
                                RenkabeChk()
                                If Not Renkabe Then GoTo Nanname4_a
                            Else
                                GoTo Nanname4_a
                            End If
                        End If
                        '
                        NanameSinData(I, 8) = NanameSinData(I, 8) + CadData(J, 14)
                    ElseIf CadData(J, 0) = 41 And _
                        CadData(J, 1) >= ((CadData(J, 2) - NanameSinData(I, 2)) * w_Naname + NanameSinData(I, 1)) - SakuzuGosa And _
                        CadData(J, 1) <= ((CadData(J, 2) - NanameSinData(I, 2)) * w_Naname + NanameSinData(I, 1)) + SakuzuGosa And _
                        CadData(J, 3) >= ((CadData(J, 4) - NanameSinData(I, 2)) * w_Naname + NanameSinData(I, 1)) - SakuzuGosa And _
                        CadData(J, 3) <= ((CadData(J, 4) - NanameSinData(I, 2)) * w_Naname + NanameSinData(I, 1)) + SakuzuGosa Then
                        '
                        SumSyahen = Fix(Math.Sqrt((CadData(J, 3) - CadData(J, 1)) ^ 2 + (CadData(J, 4) - CadData(J, 2)) ^ 2))
                        '
                        If CadData(J, 9) > 1 Then
                            ' Same 899 to 2001 window, feeding column 9 when it passes.
                            If SumSyahen < 899 Then GoTo Nanname4_a
                            If SumSyahen > 2000 + 1 Then GoTo Nanname4_a
                        Else
                            If Miman900Chk AndAlso SumSyahen >= 599 Then
                            ElseIf SumSyahen < 899 Then
                                If DFRenkabe Then
                                    RenkabeDATAChk(0) = CadData(J, 0)
                                    RenkabeDATAChk(1) = CadData(J, 1)
                                    RenkabeDATAChk(2) = CadData(J, 2)
                                    RenkabeDATAChk(3) = CadData(J, 3)
                                    RenkabeDATAChk(4) = CadData(J, 4)
                                    RenkabeDATAChk(5) = CadData(J, 8)
                                    RenkabeDATAChk(6) = CadData(J, 12)
                                    RenkabeChk2()
                                    ' A short type 41 segment is counted in column 9 only when
                                    ' Renkabe is true after RenkabeChk2.
                                    If Not Renkabe Then GoTo Nanname4_a
                                Else
                                    GoTo Nanname4_a
                                End If
                            End If
                        End If
                        '
                        NanameSinData(I, 9) = NanameSinData(I, 9) + CadData(J, 14)
                    End If
' Skip target for rejected kind 4 segments whose column 8 is 2. After the last J, the entry's four
' totals are final.
Nanname4_a:
                    '
                End If
            End If
        Next J
    End If
Next I
    End Sub
End Module
End Namespace
