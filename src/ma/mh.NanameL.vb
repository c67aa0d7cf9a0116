' Sets column 9 of KenkokuSetugo1 and KenkokuSetugo2 for every row from 1 to KenkokuSetugoCount,
' choosing 0.4, 0.6, 1 or 1.2 from where the row's coordinates sit. The value of
' NanameSinData(NTori, 0) picks the branch. With 3, column 1 is compared against XWidth1 and
' XWidth2. With 4, column 16 is compared against YWidth1 and YWidth2. Any other value leaves the
' per-row defaults. Many branches also scan CadData rows whose column 0 is 9, matching side 1
' against rows with column 8 equal to 1 and side 2 against rows with column 8 equal to 2.
' SumiKakuChk, L1HasiraCHK, SakuzuGosa, the CadData table and the XWidth and YWidth arrays are
' module state and must be filled before the call.
Option Strict Off
Option Explicit On
Imports KabeChk6
Imports Microsoft.VisualBasic.PowerPacks
Namespace Global.ma
Partial Module mh
	
    ''' <summary>
    ''' Every coordinate test here is a closed window of plus or minus SakuzuGosa. With SakuzuGosa
    ''' 0.5 and a target of 100, values from 99.5 through 100.5 match, and a tolerance of 0 demands
    ''' exact equality.
    ''' </summary>
    Sub NanameL()
        Dim j As Integer
        Dim i As Integer
		Dim B_Renamed As String
		B_Renamed = ""
        For j = 1 To KenkokuSetugoCount
            LLL = 0
            ' Both defaults are rewritten for each row, so values from an earlier call cannot
            ' carry over. The side-2 default of 0.6 also matters because later tests only raise
            ' side 1 to 1.2 when side 2 was lowered to 0.4 in this same pass.
            KenkokuSetugo2(j, 9) = 0.6
            KenkokuSetugo1(j, 9) = 1

            B_Renamed = ""
            ' Val returns 0 for text that does not start with a number, so "abc" and "0" are kept
            ' for the lnv() comparisons below. Text such as "12" leaves B_Renamed as it was reset
            ' on the line above.
            If Val(KenkokuSetugo2(j, 15)) = 0 Then
                B_Renamed = KenkokuSetugo2(j, 15)
            End If
            ' This is the single-detail-point X case, where both XWidth2 entries are equal. When
            ' B_Renamed matches lnv(), side 1 keeps 1 unless one of the rules below changes it.
            If NanameSinData(NTori, 0) = 3 And XWidth2(0) = XWidth2(1) Then '芯が斜めで詳細点が１点
                If B_Renamed = lnv() Then
                    If SumiKakuChk = True Then  '隅角チェックがＯＮなら
                        ' A side-1 CAD row at the same column 1 and column 16 position wins
                        ' outright: it sets 0.6, and GoTo NextStep skips every remaining rule for
                        ' this row. If LineCount is 0 the scan does nothing and the check below
                        ' decides.
                        For i = 1 To LineCount
                            If CadData(i, 0) = 9 And CadData(i, 8) = 1 Then
                                If KenkokuSetugo1(j, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(j, 1) <= CadData(i, 1) + SakuzuGosa And KenkokuSetugo1(j, 16) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(j, 16) <= CadData(i, 2) + SakuzuGosa Then
                                    KenkokuSetugo1(j, 9) = 0.6
                                    GoTo NextStep
                                End If
                            End If
                        Next i
                        ' This is only reached when no side-1 row matched. A side-2 row at the
                        ' KenkokuSetugo2 coordinates raises side 1 to 1.2, and Exit For stops at
                        ' the first match. Without a match, side 1 stays 1.
                        If L1HasiraCHK = False Then
                            For i = 1 To LineCount
                                If CadData(i, 0) = 9 And CadData(i, 8) = 2 Then
                                    If KenkokuSetugo2(j, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo2(j, 1) <= CadData(i, 1) + SakuzuGosa And KenkokuSetugo2(j, 16) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo2(j, 16) <= CadData(i, 2) + SakuzuGosa Then
                                        KenkokuSetugo1(j, 9) = 1.2
                                        Exit For
                                    End If
                                End If
                            Next i
                        End If
                    Else
                        ' With the corner check off, 1.2 is set first and then overridden to 0.6
                        ' when column 1 lies on either XWidth1 edge. Swapping these two steps
                        ' would change the result at the edges.
                        If L1HasiraCHK = False Then
                            KenkokuSetugo1(j, 9) = 1.2
                        End If
                        If (KenkokuSetugo1(j, 1) >= XWidth1(0) - SakuzuGosa And KenkokuSetugo1(j, 1) <= XWidth1(0) + SakuzuGosa) Or (KenkokuSetugo1(j, 1) >= XWidth1(1) - SakuzuGosa And KenkokuSetugo1(j, 1) <= XWidth1(1) + SakuzuGosa) Then
                            KenkokuSetugo1(j, 9) = 0.6
                        End If
                    End If
                ElseIf (KenkokuSetugo1(j, 1) >= XWidth1(0) - SakuzuGosa And KenkokuSetugo1(j, 1) <= XWidth1(0) + SakuzuGosa) Or (KenkokuSetugo1(j, 1) >= XWidth1(1) - SakuzuGosa And KenkokuSetugo1(j, 1) <= XWidth1(1) + SakuzuGosa) Then

                    If SumiKakuChk = True Then  '隅角チェックがＯＮなら
                        For i = 1 To LineCount
                            If CadData(i, 0) = 9 And CadData(i, 8) = 1 Then
                                If KenkokuSetugo1(j, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(j, 1) <= CadData(i, 1) + SakuzuGosa And KenkokuSetugo1(j, 16) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(j, 16) <= CadData(i, 2) + SakuzuGosa Then
                                    KenkokuSetugo1(j, 9) = 0.4
                                    GoTo NextStep
                                End If
                            End If
                        Next i
                        KenkokuSetugo1(j, 9) = 0.6
                    Else
                        KenkokuSetugo1(j, 9) = 0.4
                    End If
                Else
                    ' With neither an lnv() match nor an XWidth1 edge, the value is 0.6 whatever
                    ' the flags are.
                    KenkokuSetugo1(j, 9) = 0.6
                End If
            ElseIf NanameSinData(NTori, 0) = 3 Then '芯が斜めで

                ' Side 2 drops to 0.4 only on an XWidth2 edge. When the corner check is on, a
                ' matching side-2 CAD row is also required. Otherwise side 2 keeps the 0.6
                ' default.
                If (KenkokuSetugo2(j, 1) >= XWidth2(0) - SakuzuGosa And KenkokuSetugo2(j, 1) <= XWidth2(0) + SakuzuGosa) Or (KenkokuSetugo2(j, 1) >= XWidth2(1) - SakuzuGosa And KenkokuSetugo2(j, 1) <= XWidth2(1) + SakuzuGosa) Then


                    If SumiKakuChk = True Then  '隅角チェックがＯＮなら
                        For i = 1 To LineCount
                            If CadData(i, 0) = 9 And CadData(i, 8) = 2 Then
                                If KenkokuSetugo2(j, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo2(j, 1) <= CadData(i, 1) + SakuzuGosa And KenkokuSetugo2(j, 16) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo2(j, 16) <= CadData(i, 2) + SakuzuGosa Then
                                    KenkokuSetugo2(j, 9) = 0.4
                                    Exit For
                                End If
                            End If
                        Next i
                    Else    'スミカクチェックしてない場合
                        KenkokuSetugo2(j, 9) = 0.4
                    End If

                End If

                ' Side 1 lies on an XWidth1 edge. What happens next depends on the lnv() match and
                ' then on the corner check.
                If (KenkokuSetugo1(j, 1) >= XWidth1(0) - SakuzuGosa And KenkokuSetugo1(j, 1) <= XWidth1(0) + SakuzuGosa) Or (KenkokuSetugo1(j, 1) >= XWidth1(1) - SakuzuGosa And KenkokuSetugo1(j, 1) <= XWidth1(1) + SakuzuGosa) Then
                    If B_Renamed = lnv() Then
                        If SumiKakuChk = True Then  '隅角チェックがＯＮなら
                            For i = 1 To LineCount
                                If CadData(i, 0) = 9 And CadData(i, 8) = 1 Then
                                    If KenkokuSetugo1(j, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(j, 1) <= CadData(i, 1) + SakuzuGosa And KenkokuSetugo1(j, 16) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(j, 16) <= CadData(i, 2) + SakuzuGosa Then
                                        KenkokuSetugo1(j, 9) = 0.6
                                        GoTo NextStep
                                    End If
                                End If
                            Next i
                            '腰壁が定着したか?
                            If L1HasiraCHK = False And KenkokuSetugo2(j, 9) = 0.4 Then
                                ' Reaching this point means no side-1 CAD row matched. Side 1
                                ' becomes 1.2 only when L1HasiraCHK is off and side 2 was lowered
                                ' to 0.4 above; otherwise it keeps 1.
                                KenkokuSetugo1(j, 9) = 1.2
                            End If
                        Else 'スミカクチェックして無い場合
                            ' With an lnv() match on an XWidth1 edge and the corner check off, the
                            ' value is always 0.6.
                            KenkokuSetugo1(j, 9) = 0.6
                        End If
                    Else
                        ' The lnv() test failed here. A side-1 CAD match gives 0.4 and ends the
                        ' row.
                        If SumiKakuChk = True Then  '隅角チェックがＯＮなら
                            For i = 1 To LineCount
                                If CadData(i, 0) = 9 And CadData(i, 8) = 1 Then
                                    If KenkokuSetugo1(j, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(j, 1) <= CadData(i, 1) + SakuzuGosa And KenkokuSetugo1(j, 16) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(j, 16) <= CadData(i, 2) + SakuzuGosa Then
                                        KenkokuSetugo1(j, 9) = 0.4
                                        GoTo NextStep
                                    End If
                                End If
                            Next i
                            ' With no CAD match, column 1 outside the XWidth2 range (widened by
                            ' SakuzuGosa) gives 0.6, and inside it side 1 keeps 1. For XWidth2 =
                            ' (10, 20) and a tolerance of 0.5, a value of 9 gives 0.6 and 15 keeps
                            ' 1.
                            If KenkokuSetugo1(j, 1) < XWidth2(0) - SakuzuGosa Or KenkokuSetugo1(j, 1) > XWidth2(1) + SakuzuGosa Then
                                KenkokuSetugo1(j, 9) = 0.6
                            End If
                        Else
                            KenkokuSetugo1(j, 9) = 0.4
                        End If
                    End If
                ElseIf Not B_Renamed = lnv() And (KenkokuSetugo1(j, 1) < XWidth2(0) - SakuzuGosa Or KenkokuSetugo1(j, 1) > XWidth2(1) + SakuzuGosa) Then
                    KenkokuSetugo1(j, 9) = 0.6
                ElseIf (L1HasiraCHK = False And B_Renamed = lnv()) And KenkokuSetugo2(j, 9) = 0.4 Then
                    KenkokuSetugo1(j, 9) = 1.2
                End If

            ElseIf NanameSinData(NTori, 0) = 4 And YWidth2(0) = YWidth2(1) Then

                If B_Renamed = lnv() Then
                    If SumiKakuChk = True Then  '隅角チェックがＯＮなら
                        For i = 1 To LineCount
                            If CadData(i, 0) = 9 And CadData(i, 8) = 1 Then
                                If KenkokuSetugo1(j, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(j, 1) <= CadData(i, 1) + SakuzuGosa And KenkokuSetugo1(j, 16) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(j, 16) <= CadData(i, 2) + SakuzuGosa Then
                                    KenkokuSetugo1(j, 9) = 0.6
                                    GoTo NextStep
                                End If
                            End If
                        Next i
                        If L1HasiraCHK = False Then
                            For i = 1 To LineCount
                                If CadData(i, 0) = 9 And CadData(i, 8) = 2 Then
                                    If KenkokuSetugo2(j, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo2(j, 1) <= CadData(i, 1) + SakuzuGosa And KenkokuSetugo2(j, 16) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo2(j, 16) <= CadData(i, 2) + SakuzuGosa Then
                                        KenkokuSetugo1(j, 9) = 1.2
                                        Exit For
                                    End If
                                End If
                            Next i
                        End If
                    Else
                        ' As in the X case, 1.2 is set before the YWidth1 edge test, so the edge
                        ' test can override it to 0.6.
                        If L1HasiraCHK = False Then
                            KenkokuSetugo1(j, 9) = 1.2
                        End If
                        If (KenkokuSetugo1(j, 16) >= YWidth1(0) - SakuzuGosa And KenkokuSetugo1(j, 16) <= YWidth1(0) + SakuzuGosa) Or (KenkokuSetugo1(j, 16) >= YWidth1(1) - SakuzuGosa And KenkokuSetugo1(j, 16) <= YWidth1(1) + SakuzuGosa) Then
                            KenkokuSetugo1(j, 9) = 0.6
                        End If
                    End If
                ElseIf (KenkokuSetugo1(j, 16) >= YWidth1(0) - SakuzuGosa And KenkokuSetugo1(j, 16) <= YWidth1(0) + SakuzuGosa) Or (KenkokuSetugo1(j, 16) >= YWidth1(1) - SakuzuGosa And KenkokuSetugo1(j, 16) <= YWidth1(1) + SakuzuGosa) Then

                    If SumiKakuChk = True Then  '隅角チェックがＯＮなら
                        For i = 1 To LineCount
                            If CadData(i, 0) = 9 And CadData(i, 8) = 1 Then
                                If KenkokuSetugo1(j, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(j, 1) <= CadData(i, 1) + SakuzuGosa And KenkokuSetugo1(j, 16) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(j, 16) <= CadData(i, 2) + SakuzuGosa Then
                                    KenkokuSetugo1(j, 9) = 0.4
                                    GoTo NextStep
                                End If
                            End If
                        Next i
                        KenkokuSetugo1(j, 9) = 0.6
                    Else
                        KenkokuSetugo1(j, 9) = 0.4
                    End If
                Else
                    KenkokuSetugo1(j, 9) = 0.6
                End If
            ElseIf NanameSinData(NTori, 0) = 4 Then
                If (KenkokuSetugo2(j, 16) >= YWidth2(0) - SakuzuGosa And KenkokuSetugo2(j, 16) <= YWidth2(0) + SakuzuGosa) Or (KenkokuSetugo2(j, 16) >= YWidth2(1) - SakuzuGosa And KenkokuSetugo2(j, 16) <= YWidth2(1) + SakuzuGosa) Then


                    If SumiKakuChk = True Then  '隅角チェックがＯＮなら
                        For i = 1 To LineCount
                            If CadData(i, 0) = 9 And CadData(i, 8) = 2 Then
                                If KenkokuSetugo2(j, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo2(j, 1) <= CadData(i, 1) + SakuzuGosa And KenkokuSetugo2(j, 16) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo2(j, 16) <= CadData(i, 2) + SakuzuGosa Then
                                    KenkokuSetugo2(j, 9) = 0.4
                                    Exit For
                                End If
                            End If
                        Next i
                    Else    'スミカクチェックしてない場合

                        KenkokuSetugo2(j, 9) = 0.4
                    End If
                End If

                ' Side 1 lies on a YWidth1 edge, and the outcomes mirror the X version line for
                ' line.
                If (KenkokuSetugo1(j, 16) >= YWidth1(0) - SakuzuGosa And KenkokuSetugo1(j, 16) <= YWidth1(0) + SakuzuGosa) Or (KenkokuSetugo1(j, 16) >= YWidth1(1) - SakuzuGosa And KenkokuSetugo1(j, 16) <= YWidth1(1) + SakuzuGosa) Then
                    If B_Renamed = lnv() Then
                        If SumiKakuChk = True Then  '隅角チェックがＯＮなら
                            For i = 1 To LineCount
                                If CadData(i, 0) = 9 And CadData(i, 8) = 1 Then
                                    If KenkokuSetugo1(j, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(j, 1) <= CadData(i, 1) + SakuzuGosa And KenkokuSetugo1(j, 16) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(j, 16) <= CadData(i, 2) + SakuzuGosa Then
                                        KenkokuSetugo1(j, 9) = 0.6
                                        GoTo NextStep
                                    End If
                                End If
                            Next i
                            '腰壁が定着したか?
                            If L1HasiraCHK = False And KenkokuSetugo2(j, 9) = 0.4 Then
                                ' No side-1 CAD row matched. Side 1 becomes 1.2 only when
                                ' L1HasiraCHK is off and side 2 was lowered to 0.4 in this row.
                                KenkokuSetugo1(j, 9) = 1.2
                            End If

                        Else 'スミカクチェックして無い場合
                            KenkokuSetugo1(j, 9) = 0.6
                        End If
                    Else
                        If SumiKakuChk = True Then  '隅角チェックがＯＮなら
                            For i = 1 To LineCount
                                If CadData(i, 0) = 9 And CadData(i, 8) = 1 Then
                                    If KenkokuSetugo1(j, 1) >= CadData(i, 1) - SakuzuGosa And KenkokuSetugo1(j, 1) <= CadData(i, 1) + SakuzuGosa And KenkokuSetugo1(j, 16) >= CadData(i, 2) - SakuzuGosa And KenkokuSetugo1(j, 16) <= CadData(i, 2) + SakuzuGosa Then
                                        KenkokuSetugo1(j, 9) = 0.4
                                        GoTo NextStep
                                    End If
                                End If
                            Next i
                            ' B_Renamed already differs from lnv() in this Else, so only the
                            ' column 16 test against YWidth2 decides. Inside the range the default
                            ' 1 is kept.
                            If Not B_Renamed = lnv() And (KenkokuSetugo1(j, 16) < YWidth2(0) - SakuzuGosa Or KenkokuSetugo1(j, 16) > YWidth2(1) + SakuzuGosa) Then
                                KenkokuSetugo1(j, 9) = 0.6
                            End If
                        Else
                            KenkokuSetugo1(j, 9) = 0.4
                        End If
                    End If

                ElseIf Not B_Renamed = lnv() And (KenkokuSetugo1(j, 16) < YWidth2(0) - SakuzuGosa Or KenkokuSetugo1(j, 16) > YWidth2(1) + SakuzuGosa) Then
                    KenkokuSetugo1(j, 9) = 0.6
                ElseIf (L1HasiraCHK = False And B_Renamed = lnv()) And KenkokuSetugo2(j, 9) = 0.4 Then
                    KenkokuSetugo1(j, 9) = 1.2
                End If
            End If
' Every GoTo NextStep lands here. The jump skips all remaining rules for the row and moves to the
' next j, which an Exit For would not do.
NextStep:
        Next j
        
    End Sub
End Module
End Namespace
