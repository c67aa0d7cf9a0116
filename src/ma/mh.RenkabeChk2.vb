' Decides whether the reference segment in RenkabeDATAChk has a linked counterpart among the
' CadData rows, and reports the answer in Renkabe. Each row of kind 41 on the same column-8 value
' and the same column-12 kind is a candidate. A candidate must be long enough, counting SumSyahen,
' and must also line up with the reference within a tolerance that depends on the kind. The first
' candidate that passes stops the scan.
Imports KabeChk6
Namespace Global.ma
Partial Module mh


    Sub RenkabeChk2()
        Dim i As Object
        ' Allowed difference between the |dx|/|dy| ratios of a candidate and the reference, used
        ' only for kinds 3 and 4.
        Dim ISYAHENren As Object = 0.01
        ' Half-width of the coordinate window, so a value matches if it lies within ±10 (for
        ' example, 105 matches 100).
        Dim PlusModosi As Object = 10
        ' Stays False unless a candidate reaches the skip label.
        Renkabe = False
        For i = 1 To LineCount
            If CadData(i, 0) = 41 And CadData(i, 8) = RenkabeDATAChk(5) Then

                ' A row whose four coordinates equal the reference is the reference itself, so it
                ' cannot count as its own counterpart.
                If CadData(i, 1) = RenkabeDATAChk(1) And CadData(i, 2) = RenkabeDATAChk(2) And CadData(i, 3) = RenkabeDATAChk(3) And CadData(i, 4) = RenkabeDATAChk(4) Then Continue For

                ' Length is truncated before adding. For example, (0,0)–(300,400) gives 500, and
                ' with SumSyahen 400 the total of 900 passes.
                If CadData(i, 12) = RenkabeDATAChk(6) And SumSyahen + Fix(Math.Sqrt((CadData(i, 3) - CadData(i, 1)) ^ 2 + (CadData(i, 4) - CadData(i, 2)) ^ 2)) >= 899 Then


                    ' Kind 1: either x end of the candidate must be near either x end of the
                    ' reference. Its start y must also be near the reference's start y.
                    If RenkabeDATAChk(6) = 1 And _
                    (CadData(i, 1) - PlusModosi <= RenkabeDATAChk(1) And CadData(i, 1) + PlusModosi >= RenkabeDATAChk(1) Or _
                     CadData(i, 3) - PlusModosi <= RenkabeDATAChk(1) And CadData(i, 3) + PlusModosi >= RenkabeDATAChk(1) Or _
                     CadData(i, 1) - PlusModosi <= RenkabeDATAChk(3) And CadData(i, 1) + PlusModosi >= RenkabeDATAChk(3) Or _
                     CadData(i, 3) - PlusModosi <= RenkabeDATAChk(3) And CadData(i, 3) + PlusModosi >= RenkabeDATAChk(3)) Then

                        If CadData(i, 2) - PlusModosi <= RenkabeDATAChk(2) And CadData(i, 2) + PlusModosi >= RenkabeDATAChk(2) Then
                            GoTo skip
                        End If

                    ElseIf RenkabeDATAChk(6) = 2 And _
                    (CadData(i, 2) - PlusModosi <= RenkabeDATAChk(2) And CadData(i, 2) + PlusModosi >= RenkabeDATAChk(2) Or _
                     CadData(i, 4) - PlusModosi <= RenkabeDATAChk(2) And CadData(i, 4) + PlusModosi >= RenkabeDATAChk(2) Or _
                     CadData(i, 2) - PlusModosi <= RenkabeDATAChk(4) And CadData(i, 2) + PlusModosi >= RenkabeDATAChk(4) Or _
                     CadData(i, 4) - PlusModosi <= RenkabeDATAChk(4) And CadData(i, 4) + PlusModosi >= RenkabeDATAChk(4)) Then

                        ' Kind 2 mirrors kind 1 with x and y swapped.
                        If CadData(i, 1) - PlusModosi <= RenkabeDATAChk(1) And CadData(i, 1) + PlusModosi >= RenkabeDATAChk(1) Then
                            GoTo skip
                        End If

                    ElseIf (RenkabeDATAChk(6) = 3 Or RenkabeDATAChk(6) = 4) And _
                    (CadData(i, 1) - PlusModosi <= RenkabeDATAChk(1) And CadData(i, 1) + PlusModosi >= RenkabeDATAChk(1) And _
                     CadData(i, 2) - PlusModosi <= RenkabeDATAChk(2) And CadData(i, 2) + PlusModosi >= RenkabeDATAChk(2) Or _
                     CadData(i, 3) - PlusModosi <= RenkabeDATAChk(1) And CadData(i, 3) + PlusModosi >= RenkabeDATAChk(1) And _
                     CadData(i, 4) - PlusModosi <= RenkabeDATAChk(2) And CadData(i, 4) + PlusModosi >= RenkabeDATAChk(2) Or _
                     CadData(i, 1) - PlusModosi <= RenkabeDATAChk(3) And CadData(i, 1) + PlusModosi >= RenkabeDATAChk(3) And _
                     CadData(i, 2) - PlusModosi <= RenkabeDATAChk(4) And CadData(i, 2) + PlusModosi >= RenkabeDATAChk(4) Or _
                     CadData(i, 3) - PlusModosi <= RenkabeDATAChk(3) And CadData(i, 3) + PlusModosi >= RenkabeDATAChk(3) And _
                     CadData(i, 4) - PlusModosi <= RenkabeDATAChk(4) And CadData(i, 4) + PlusModosi >= RenkabeDATAChk(4)) Then

                        ' Kinds 3 and 4 have already required a shared endpoint. Here the
                        ' direction must also agree, with |dx|/|dy| ratios within ISYAHENren of
                        ' each other.
                        If Math.Abs(CadData(i, 1) - CadData(i, 3)) / Math.Abs(CadData(i, 2) - CadData(i, 4)) - ISYAHENren <= _
                           Math.Abs(RenkabeDATAChk(1) - RenkabeDATAChk(3)) / Math.Abs(RenkabeDATAChk(2) - RenkabeDATAChk(4)) And _
                           Math.Abs(CadData(i, 1) - CadData(i, 3)) / Math.Abs(CadData(i, 2) - CadData(i, 4)) + ISYAHENren >= _
                           Math.Abs(RenkabeDATAChk(1) - RenkabeDATAChk(3)) / Math.Abs(RenkabeDATAChk(2) - RenkabeDATAChk(4)) Then
                            GoTo skip
                        End If

                    End If

                End If

            End If
        Next
        ' The scan ended with no match, so Renkabe stays False.
        Exit Sub
skip:
        ' Reached on the first matching candidate, and any later rows are not examined.
        Renkabe = True
    End Sub



End Module
End Namespace
