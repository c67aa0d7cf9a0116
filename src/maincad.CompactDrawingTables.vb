' Cleans and compacts the shared drawing tables in ma.mh: CadData rows, with a kind code in column
' 0, coordinates in columns 1-4 and a group number in column 9, plus the SinData rows. It first
' removes collapsed groups of kinds 500, 13 and 14 and renumbers the survivors without gaps, then
' removes duplicate SinData rows and recounts the X and Y entries. Next it clears near-coincident
' points, short kind 4/41 segments, repeated kind 12 segments and incomplete four-row and
' three-row groups. Every removal only sets a row's columns to 0, and a single packing pass then
' squeezes those rows out and resets LineCount. After packing, kind 4 segments are oriented,
' coordinates are truncated to one decimal, the group numbers of the four-row and three-row groups
' are made consecutive unless the work mode skips it, and two helpers run on the compacted table.
Imports System.Math

Partial Public Class maincad
    Inherits Form

    Private Sub CompactDrawingTables()
        Dim i, j, k, n, workcount As Integer
        Dim wchar As String
        ' Scratch table used twice: SinData is packed through rows 1-100 and all 30 columns, and
        ' CadData through rows 1-1000 and columns 0-15. Row 1001 serves as a swap cell further
        ' down.
        Dim workcad(1001, 29) As Object
        wchar = ""
        'ïîÌÞÝÄ IÒÁ
        If ma.mh.TakakuYukaCount > 0 Then
            ' For each kind 500 group, the first member row k is the reference. n becomes 1 only
            ' when some later member reaches beyond GRID of k's start point (x1,y1) and is not
            ' lying exactly on the vertical or horizontal line through that point.
            For i = 1 To ma.mh.TakakuYukaCount
                k = 0
                n = 0
                For j = 1 To ma.mh.LineCount
                    If ma.mh.CadData(j, 0) = 500 And ma.mh.CadData(j, 9) = i Then
                        If k = 0 Then
                            k = j
                        Else
                            ' Any of the four gaps between k's start and j's two endpoints being
                            ' larger than GRID makes j a candidate. Example with GRID 10: k starts
                            ' at (0,0) and j runs (0,0)-(5,3), so every gap is at most 10 and j
                            ' changes nothing.
                            If Math.Abs(ma.mh.CadData(k, 1) - ma.mh.CadData(j, 1)) > ma.mh.GRID Or Math.Abs(ma.mh.CadData(k, 1) - ma.mh.CadData(j, 3)) > ma.mh.GRID Or Math.Abs(ma.mh.CadData(k, 2) - ma.mh.CadData(j, 2)) > ma.mh.GRID Or Math.Abs(ma.mh.CadData(k, 2) - ma.mh.CadData(j, 4)) > ma.mh.GRID Then
                                ' A member whose two ends both have x = k.x1, or both have y =
                                ' k.y1, still adds no extent. For example, j from (0,0) to (0,500)
                                ' beside k at (0,0) leaves n at 0.
                                If (ma.mh.CadData(k, 1) = ma.mh.CadData(j, 1) And ma.mh.CadData(k, 1) = ma.mh.CadData(j, 3)) Or (ma.mh.CadData(k, 2) = ma.mh.CadData(j, 2) And ma.mh.CadData(k, 2) = ma.mh.CadData(j, 4)) Then
                                Else
                                    n = 1
                                End If
                            End If
                        End If
                    End If
                Next j
                ' n still 0 means no member left the GRID range of the reference start except
                ' along the exact axis lines through it. The whole group is then zeroed in columns
                ' 0-15, and the packing pass below drops those rows.
                If n = 0 Then
                    For j = 1 To ma.mh.LineCount
                        If ma.mh.CadData(j, 0) = 500 And ma.mh.CadData(j, 9) = i Then
                            For kk = 0 To 15
                                ma.mh.CadData(j, kk) = 0
                            Next
                        End If
                    Next
                End If
            Next

            ' Renumbers the surviving groups 1, 2, 3... in their old order. Each row is relabelled
            ' to k, which is at most i, so a relabelled row is never matched again by a later i.
            ' Example: TakakuYukaCount 3 with group 2 removed gives group 1 → 1 and group 3 → 2,
            ' and the count becomes 2. Only ids 1 to 200 are visited.
            k = 1
            For i = 1 To 200
                n = 0
                For j = 1 To ma.mh.LineCount
                    If i <= ma.mh.TakakuYukaCount Then
                        If ma.mh.CadData(j, 0) = 500 And ma.mh.CadData(j, 9) = i Then
                            ma.mh.CadData(j, 9) = k
                            n = 1
                        End If
                    Else
                        ' Rows whose group number is above the current count are cleared instead
                        ' of renumbered.
                        If ma.mh.CadData(j, 0) = 500 And ma.mh.CadData(j, 9) = i Then
                            For kk = 0 To 15
                                ma.mh.CadData(j, kk) = 0
                            Next
                        End If
                    End If
                Next j
                ' k advances only when group i still had a row, which closes the gaps left by
                ' removed groups. k ends one past the last id used, so the count becomes 0 when
                ' every group was removed.
                If n = 1 Then k = k + 1
            Next
            ma.mh.TakakuYukaCount = k - 1
        End If

        'ïîÌÞÝÄ óèü
        If ma.mh.YukaGoseiCount > 0 Then
            ' Same collapse test and renumbering as above, applied to kind 13 rows and
            ' YukaGoseiCount.
            For i = 1 To ma.mh.YukaGoseiCount
                k = 0
                n = 0
                For j = 1 To ma.mh.LineCount
                    If ma.mh.CadData(j, 0) = 13 And ma.mh.CadData(j, 9) = i Then
                        If k = 0 Then
                            k = j
                        Else
                            If Math.Abs(ma.mh.CadData(k, 1) - ma.mh.CadData(j, 1)) > ma.mh.GRID Or Math.Abs(ma.mh.CadData(k, 1) - ma.mh.CadData(j, 3)) > ma.mh.GRID Or Math.Abs(ma.mh.CadData(k, 2) - ma.mh.CadData(j, 2)) > ma.mh.GRID Or Math.Abs(ma.mh.CadData(k, 2) - ma.mh.CadData(j, 4)) > ma.mh.GRID Then
                                If (ma.mh.CadData(k, 1) = ma.mh.CadData(j, 1) And ma.mh.CadData(k, 1) = ma.mh.CadData(j, 3)) Or (ma.mh.CadData(k, 2) = ma.mh.CadData(j, 2) And ma.mh.CadData(k, 2) = ma.mh.CadData(j, 4)) Then
                                Else
                                    n = 1
                                End If
                            End If
                        End If
                    End If
                Next j
                If n = 0 Then
                    For j = 1 To ma.mh.LineCount
                        If ma.mh.CadData(j, 0) = 13 And ma.mh.CadData(j, 9) = i Then
                            For kk = 0 To 15
                                ma.mh.CadData(j, kk) = 0
                            Next
                        End If
                    Next
                End If
            Next
            k = 1
            For i = 1 To 200
                n = 0
                For j = 1 To ma.mh.LineCount
                    If i <= ma.mh.YukaGoseiCount Then
                        If ma.mh.CadData(j, 0) = 13 And ma.mh.CadData(j, 9) = i Then
                            ma.mh.CadData(j, 9) = k
                            n = 1
                        End If
                    Else
                        If ma.mh.CadData(j, 0) = 13 And ma.mh.CadData(j, 9) = i Then
                            For kk = 0 To 15
                                ma.mh.CadData(j, kk) = 0
                            Next
                        End If
                    End If
                Next j
                If n = 1 Then k = k + 1
            Next
            ma.mh.YukaGoseiCount = k - 1
        End If

        'ïîÌÞÝÄ ãúÊÑÛÈÜ
        If ma.mh.YukaKukakuCount > 0 Then
            ' Same collapse test and renumbering again, applied to kind 14 rows and
            ' YukaKukakuCount.
            For i = 1 To ma.mh.YukaKukakuCount
                k = 0
                n = 0
                For j = 1 To ma.mh.LineCount
                    If ma.mh.CadData(j, 0) = 14 And ma.mh.CadData(j, 9) = i Then
                        If k = 0 Then
                            k = j
                        Else
                            If Math.Abs(ma.mh.CadData(k, 1) - ma.mh.CadData(j, 1)) > ma.mh.GRID Or Math.Abs(ma.mh.CadData(k, 1) - ma.mh.CadData(j, 3)) > ma.mh.GRID Or Math.Abs(ma.mh.CadData(k, 2) - ma.mh.CadData(j, 2)) > ma.mh.GRID Or Math.Abs(ma.mh.CadData(k, 2) - ma.mh.CadData(j, 4)) > ma.mh.GRID Then
                                If (ma.mh.CadData(k, 1) = ma.mh.CadData(j, 1) And ma.mh.CadData(k, 1) = ma.mh.CadData(j, 3)) Or (ma.mh.CadData(k, 2) = ma.mh.CadData(j, 2) And ma.mh.CadData(k, 2) = ma.mh.CadData(j, 4)) Then
                                Else
                                    n = 1
                                End If
                            End If
                        End If
                    End If
                Next j
                If n = 0 Then
                    For j = 1 To ma.mh.LineCount
                        If ma.mh.CadData(j, 0) = 14 And ma.mh.CadData(j, 9) = i Then
                            For kk = 0 To 15
                                ma.mh.CadData(j, kk) = 0
                            Next
                        End If
                    Next
                End If
            Next
            k = 1
            For i = 1 To 200
                n = 0
                For j = 1 To ma.mh.LineCount
                    If i <= ma.mh.YukaKukakuCount Then
                        If ma.mh.CadData(j, 0) = 14 And ma.mh.CadData(j, 9) = i Then
                            ma.mh.CadData(j, 9) = k
                            n = 1
                        End If
                    Else
                        If ma.mh.CadData(j, 0) = 14 And ma.mh.CadData(j, 9) = i Then
                            For kk = 0 To 15
                                ma.mh.CadData(j, kk) = 0
                            Next
                        End If
                    End If
                Next j
                If n = 1 Then k = k + 1
            Next
            ma.mh.YukaKukakuCount = k - 1
        End If

        'Ê²ÝÃÞ
        If ma.mh.SinCount > 0 Then
            'ÜÌÁ¼üµ¶Þ
            For i = 1 To ma.mh.SinCount - 1
                ' Pairwise scan: a later SinData row equal to an earlier one in columns 0-4 is
                ' zeroed in all 30 columns, so the first occurrence survives. Columns 5-29 are not
                ' compared.
                For j = i + 1 To ma.mh.SinCount
                    If ma.mh.SinData(i, 0) = ma.mh.SinData(j, 0) And ma.mh.SinData(i, 1) = ma.mh.SinData(j, 1) And ma.mh.SinData(i, 2) = ma.mh.SinData(j, 2) And ma.mh.SinData(i, 3) = ma.mh.SinData(j, 3) And ma.mh.SinData(i, 4) = ma.mh.SinData(j, 4) Then
                        For n = 0 To 29
                            ma.mh.SinData(j, n) = 0
                        Next n
                    End If
                Next
            Next
            For i = 0 To 100
                For j = 0 To 29
                    workcad(i, j) = 0
                Next j
            Next i
            k = 0
            ' Copies the rows with a non-zero kind, in order, into workcad rows 1..k. The zeroed
            ' duplicates are dropped here.
            For i = 1 To ma.mh.SinCount
                If ma.mh.SinData(i, 0) <> 0 Then
                    k = k + 1
                    For j = 0 To 29
                        workcad(k, j) = ma.mh.SinData(i, j)
                    Next j
                End If
            Next
            ' SinData rows 0-100 are wiped before the packed rows are written back, so every row
            ' past k stays zero.
            For i = 0 To 100
                For j = 0 To 29
                    ma.mh.SinData(i, j) = 0
                Next j
            Next i
            ma.mh.XSinCount = 0
            ma.mh.YSinCount = 0
            If k > 0 Then
                For i = 1 To k
                    For j = 0 To 29
                        ma.mh.SinData(i, j) = workcad(i, j)
                    Next j
                    ' XSinCount and YSinCount are rebuilt from the packed rows: kind 1 counts as X
                    ' and kind 2 counts as Y. A row of any other kind counts only toward SinCount.
                    If ma.mh.SinData(i, 0) = 1 Then
                        ma.mh.XSinCount = ma.mh.XSinCount + 1
                    End If
                    If ma.mh.SinData(i, 0) = 2 Then
                        ma.mh.YSinCount = ma.mh.YSinCount + 1
                    End If
                Next
            End If
            ma.mh.SinCount = k
        End If

        '÷ÝÎßÝÄ­³ï»Þ×Ä
        If ma.mh.LineCount > 1000 Then
            ' Caps the scanned range at 1000 rows, the last CadData row the packing below clears.
            ' The steps that follow never visit rows beyond it.
            ma.mh.LineCount = 1000
        End If

        'CADÃÞ°¼ ¼Ṳ
        If DedupAfterMove = True Then
            ' The two duplicate helpers run only when DedupAfterMove is True, and they run before
            ' the point checks below.
            RemoveDuplicateKabe()
            RemoveDuplicateJunKabe()
        End If

        '¸»¼ÏÝ
        For i = 1 To ma.mh.LineCount
            ' Kind 6 point rows are tested first. A point lying within SakuzuGosa, in both x and
            ' y, of either end of a kind 4 or 41 row with the same column 8 value is cleared.
            ' Example with SakuzuGosa 5: point (100,200) against a segment end at (103,198) is
            ' cleared.
            If ma.mh.CadData(i, 0) = 6 Then
                For j = 1 To ma.mh.LineCount
                    If (ma.mh.CadData(j, 0) = 4 Or ma.mh.CadData(j, 0) = 41) And ma.mh.CadData(j, 8) = ma.mh.CadData(i, 8) And (ma.mh.CadData(j, 1) - ma.mh.SakuzuGosa) <= ma.mh.CadData(i, 1) And (ma.mh.CadData(j, 1) + ma.mh.SakuzuGosa) >= ma.mh.CadData(i, 1) And (ma.mh.CadData(j, 2) - ma.mh.SakuzuGosa) <= ma.mh.CadData(i, 2) And (ma.mh.CadData(j, 2) + ma.mh.SakuzuGosa) >= ma.mh.CadData(i, 2) Then
                        For k = 0 To 15
                            ma.mh.CadData(i, k) = 0
                        Next
                    ElseIf (ma.mh.CadData(j, 0) = 4 Or ma.mh.CadData(j, 0) = 41) And ma.mh.CadData(j, 8) = ma.mh.CadData(i, 8) And (ma.mh.CadData(j, 3) - ma.mh.SakuzuGosa) <= ma.mh.CadData(i, 1) And (ma.mh.CadData(j, 3) + ma.mh.SakuzuGosa) >= ma.mh.CadData(i, 1) And (ma.mh.CadData(j, 4) - ma.mh.SakuzuGosa) <= ma.mh.CadData(i, 2) And (ma.mh.CadData(j, 4) + ma.mh.SakuzuGosa) >= ma.mh.CadData(i, 2) Then
                        For k = 0 To 15
                            ma.mh.CadData(i, k) = 0
                        Next
                    End If
                Next j
                ' Later kind 6 rows with the same column 8 value whose point lies within
                ' SakuzuGosa of row i's point are cleared.
                For j = i + 1 To ma.mh.LineCount
                    If ma.mh.CadData(j, 0) = 6 And ma.mh.CadData(j, 8) = ma.mh.CadData(i, 8) And (ma.mh.CadData(j, 1) - ma.mh.SakuzuGosa) <= ma.mh.CadData(i, 1) And (ma.mh.CadData(j, 1) + ma.mh.SakuzuGosa) >= ma.mh.CadData(i, 1) And (ma.mh.CadData(j, 2) - ma.mh.SakuzuGosa) <= ma.mh.CadData(i, 2) And (ma.mh.CadData(j, 2) + ma.mh.SakuzuGosa) >= ma.mh.CadData(i, 2) Then
                        For k = 0 To 15
                            ma.mh.CadData(j, k) = 0
                        Next
                    End If
                Next
                ' Reduces the row to a single point by copying (x1,y1) into (x2,y2). The same is
                ' done below for kinds 8, 9 and 400.
                If ma.mh.CadData(i, 1) <> ma.mh.CadData(i, 3) Or ma.mh.CadData(i, 2) <> ma.mh.CadData(i, 4) Then
                    ma.mh.CadData(i, 3) = ma.mh.CadData(i, 1)
                    ma.mh.CadData(i, 4) = ma.mh.CadData(i, 2)
                End If
            ElseIf ma.mh.CadData(i, 0) = 8 Then
                ' Kind 8 repeats are matched on position alone. Column 8 is not compared, unlike
                ' for kinds 6, 9 and 400.
                For j = i + 1 To ma.mh.LineCount
                    If ma.mh.CadData(j, 0) = 8 And (ma.mh.CadData(j, 1) - ma.mh.SakuzuGosa) <= ma.mh.CadData(i, 1) And (ma.mh.CadData(j, 1) + ma.mh.SakuzuGosa) >= ma.mh.CadData(i, 1) And (ma.mh.CadData(j, 2) - ma.mh.SakuzuGosa) <= ma.mh.CadData(i, 2) And (ma.mh.CadData(j, 2) + ma.mh.SakuzuGosa) >= ma.mh.CadData(i, 2) Then
                        For k = 0 To 15
                            ma.mh.CadData(j, k) = 0
                        Next
                    End If
                Next j
                If ma.mh.CadData(i, 1) <> ma.mh.CadData(i, 3) Or ma.mh.CadData(i, 2) <> ma.mh.CadData(i, 4) Then
                    ma.mh.CadData(i, 3) = ma.mh.CadData(i, 1)
                    ma.mh.CadData(i, 4) = ma.mh.CadData(i, 2)
                End If
            ElseIf ma.mh.CadData(i, 0) = 9 Then
                For j = i + 1 To ma.mh.LineCount
                    If ma.mh.CadData(j, 0) = 9 And ma.mh.CadData(j, 8) = ma.mh.CadData(i, 8) And (ma.mh.CadData(j, 1) - ma.mh.SakuzuGosa) <= ma.mh.CadData(i, 1) And (ma.mh.CadData(j, 1) + ma.mh.SakuzuGosa) >= ma.mh.CadData(i, 1) And (ma.mh.CadData(j, 2) - ma.mh.SakuzuGosa) <= ma.mh.CadData(i, 2) And (ma.mh.CadData(j, 2) + ma.mh.SakuzuGosa) >= ma.mh.CadData(i, 2) Then
                        For k = 0 To 15
                            ma.mh.CadData(j, k) = 0
                        Next
                    End If
                Next j
                If ma.mh.CadData(i, 1) <> ma.mh.CadData(i, 3) Or ma.mh.CadData(i, 2) <> ma.mh.CadData(i, 4) Then
                    ma.mh.CadData(i, 3) = ma.mh.CadData(i, 1)
                    ma.mh.CadData(i, 4) = ma.mh.CadData(i, 2)
                End If
            ElseIf ma.mh.CadData(i, 0) = 400 Then
                For j = i + 1 To ma.mh.LineCount
                    If ma.mh.CadData(j, 0) = 400 And ma.mh.CadData(j, 8) = ma.mh.CadData(i, 8) And (ma.mh.CadData(j, 1) - ma.mh.SakuzuGosa) <= ma.mh.CadData(i, 1) And (ma.mh.CadData(j, 1) + ma.mh.SakuzuGosa) >= ma.mh.CadData(i, 1) And (ma.mh.CadData(j, 2) - ma.mh.SakuzuGosa) <= ma.mh.CadData(i, 2) And (ma.mh.CadData(j, 2) + ma.mh.SakuzuGosa) >= ma.mh.CadData(i, 2) Then
                        For k = 0 To 15
                            ma.mh.CadData(j, k) = 0
                        Next
                    End If
                Next j
                If ma.mh.CadData(i, 1) <> ma.mh.CadData(i, 3) Or ma.mh.CadData(i, 2) <> ma.mh.CadData(i, 4) Then
                    ma.mh.CadData(i, 3) = ma.mh.CadData(i, 1)
                    ma.mh.CadData(i, 4) = ma.mh.CadData(i, 2)
                End If
            ElseIf ma.mh.CadData(i, 0) = 4 Or ma.mh.CadData(i, 0) = 41 Then
                ' Kind 4 and 41 segments spanning less than 100 in both x and y are removed. For
                ' example, (0,0)-(60,90) goes, while (0,0)-(150,0) stays because its x span is
                ' 150.
                If Math.Abs(ma.mh.CadData(i, 1) - ma.mh.CadData(i, 3)) < 100 And Math.Abs(ma.mh.CadData(i, 2) - ma.mh.CadData(i, 4)) < 100 Then
                    For k = 0 To 15
                        ma.mh.CadData(i, k) = 0
                    Next
                End If
            End If
        Next
        '²Đ½ 
        For i = 1 To ma.mh.LineCount - 1
            ' For kind 12 rows, a later row with the same column 8 value is cleared when each of
            ' its four coordinates lies within SakuzuGosa of row i's. The match is by position in
            ' the same order, so the same segment stored with its ends swapped does not match.
            If ma.mh.CadData(i, 0) = 12 Then
                For j = i + 1 To ma.mh.LineCount
                    If ma.mh.CadData(j, 0) = 12 And ma.mh.CadData(j, 8) = ma.mh.CadData(i, 8) And (ma.mh.CadData(j, 1) - ma.mh.SakuzuGosa) <= ma.mh.CadData(i, 1) And (ma.mh.CadData(j, 1) + ma.mh.SakuzuGosa) >= ma.mh.CadData(i, 1) And (ma.mh.CadData(j, 2) - ma.mh.SakuzuGosa) <= ma.mh.CadData(i, 2) And (ma.mh.CadData(j, 2) + ma.mh.SakuzuGosa) >= ma.mh.CadData(i, 2) And (ma.mh.CadData(j, 3) - ma.mh.SakuzuGosa) <= ma.mh.CadData(i, 3) And (ma.mh.CadData(j, 3) + ma.mh.SakuzuGosa) >= ma.mh.CadData(i, 3) And (ma.mh.CadData(j, 4) - ma.mh.SakuzuGosa) <= ma.mh.CadData(i, 4) And (ma.mh.CadData(j, 4) + ma.mh.SakuzuGosa) >= ma.mh.CadData(i, 4) Then
                        For k = 0 To 15
                            ma.mh.CadData(j, k) = 0
                        Next
                    End If
                Next
            End If
        Next

        '4¶Ý¸Æ
        If ma.mh.Kaku4Count > 0 Then
            ' Four-row groups: kind 21 rows of each group are always cleared, and rows of kinds 2
            ' and 10 are counted. A group with other than exactly 4 such rows is cleared entirely,
            ' so each group numbered 1..Kaku4Count that survives holds exactly four rows.
            For i = 1 To ma.mh.Kaku4Count
                n = 0
                For j = 1 To ma.mh.LineCount
                    If (ma.mh.CadData(j, 0) = 2 Or ma.mh.CadData(j, 0) = 10) And ma.mh.CadData(j, 9) = i Then
                        n = n + 1
                    ElseIf ma.mh.CadData(j, 0) = 21 And ma.mh.CadData(j, 9) = i Then
                        For k = 0 To 15
                            ma.mh.CadData(j, k) = 0
                        Next
                    End If
                Next j
                If n <> 4 Then
                    For j = 1 To ma.mh.LineCount
                        If (ma.mh.CadData(j, 0) = 2 Or ma.mh.CadData(j, 0) = 10 Or ma.mh.CadData(j, 0) = 21) And ma.mh.CadData(j, 9) = i Then
                            For k = 0 To 15
                                ma.mh.CadData(j, k) = 0
                            Next
                        End If
                    Next
                End If
            Next
        End If
        '3¶Ý¸Æ
        If ma.mh.Kaku3Count > 0 Then
            ' Same rule for three-row groups: kind 51 rows are cleared, and the kind 5 rows must
            ' number exactly 3 or the group is removed.
            For i = 1 To ma.mh.Kaku3Count
                n = 0
                For j = 1 To ma.mh.LineCount
                    If ma.mh.CadData(j, 0) = 5 And ma.mh.CadData(j, 9) = i Then
                        n = n + 1
                    ElseIf ma.mh.CadData(j, 0) = 51 And ma.mh.CadData(j, 9) = i Then
                        For k = 0 To 15
                            ma.mh.CadData(j, k) = 0
                        Next
                    End If
                Next j
                If n <> 3 Then
                    For j = 1 To ma.mh.LineCount
                        If (ma.mh.CadData(j, 0) = 5 Or ma.mh.CadData(j, 0) = 51) And ma.mh.CadData(j, 9) = i Then
                            For k = 0 To 15
                                ma.mh.CadData(j, k) = 0
                            Next
                        End If
                    Next
                End If
            Next
        End If
        'ÃÞ°¼ ·°À
        For i = 0 To 1001
            ' Packing: rows with kind 0 are squeezed out of CadData. The other rows are copied in
            ' order to workcad 1..k, CadData rows 0-1000 are wiped, and the packed rows are
            ' written back. Order is kept and every row past k is zero.
            For j = 0 To 15
                workcad(i, j) = 0
            Next j
        Next i
        k = 0
        For i = 1 To ma.mh.LineCount
            If ma.mh.CadData(i, 0) <> 0 Then
                k = k + 1
                For j = 0 To 15
                    workcad(k, j) = ma.mh.CadData(i, j)
                Next j
            End If
        Next
        For i = 0 To 1000
            For j = 0 To 15
                ma.mh.CadData(i, j) = 0
            Next j
        Next i
        If k > 0 Then
            For i = 1 To k
                For j = 0 To 15
                    ma.mh.CadData(i, j) = workcad(i, j)
                Next j
            Next
        End If
        ' From here LineCount counts only non-empty rows. k is at most 1000 because of the cap
        ' above.
        ma.mh.LineCount = k

        'ºÏ²ÙÝ­³Ä¶²Ý
        If ma.mh.LineCount > 0 Then
            For i = 1 To ma.mh.LineCount
                ' Axis-aligned kind 4 segments are turned so the changing coordinate increases: a
                ' vertical one with y1 > y2 or a horizontal one with x1 > x2 has its ends swapped.
                ' workcad(1001,0) is the swap cell, a row the packing never fills with data.
                ' Diagonal segments keep their direction.
                If ma.mh.CadData(i, 0) = 4 And ma.mh.CadData(i, 1) = ma.mh.CadData(i, 3) And ma.mh.CadData(i, 2) > ma.mh.CadData(i, 4) Then
                    workcad(1001, 0) = ma.mh.CadData(i, 2)
                    ma.mh.CadData(i, 2) = ma.mh.CadData(i, 4)
                    ma.mh.CadData(i, 4) = workcad(1001, 0)
                ElseIf ma.mh.CadData(i, 0) = 4 And ma.mh.CadData(i, 2) = ma.mh.CadData(i, 4) And ma.mh.CadData(i, 1) > ma.mh.CadData(i, 3) Then
                    workcad(1001, 0) = ma.mh.CadData(i, 1)
                    ma.mh.CadData(i, 1) = ma.mh.CadData(i, 3)
                    ma.mh.CadData(i, 3) = workcad(1001, 0)
                End If
                ' Kind 4 rows whose column 10 is not 30 have columns 11, 13 and 15 reset to 0.
                If ma.mh.CadData(i, 0) = 4 AndAlso ma.mh.CadData(i, 10) <> 30 Then
                    ma.mh.CadData(i, 11) = 0
                    ma.mh.CadData(i, 13) = 0
                    ma.mh.CadData(i, 15) = 0
                End If
                ' Point kinds 3, 6, 8 and 9 adjust only columns 1-2. All other rows adjust columns
                ' 1-4.
                If ma.mh.CadData(i, 0) = 3 Or ma.mh.CadData(i, 0) = 6 Or ma.mh.CadData(i, 0) = 8 Or ma.mh.CadData(i, 0) = 9 Then
                    For k = 1 To 2
                        ' When the Str form of the value contains ma.ml.kfe, the character right
                        ' after its first occurrence decides the step. If it equals ma.ml.kfc, the
                        ' value moves 0.1 away from zero; if it equals ma.ml.Γ, the value moves
                        ' 0.1 toward zero. A value of exactly 0 is never moved.
                        If InStr(Str(ma.mh.CadData(i, k)), ma.ml.kfe) > 0 Then
                            If Strings.Right(Mid(Str(ma.mh.CadData(i, k)), InStr(Str(ma.mh.CadData(i, k)), ma.ml.kfe), 2), 1) = (ma.ml.kfc) Then
                                If ma.mh.CadData(i, k) > 0 Then
                                    ma.mh.CadData(i, k) = ma.mh.CadData(i, k) + 0.1
                                ElseIf ma.mh.CadData(i, k) < 0 Then
                                    ma.mh.CadData(i, k) = ma.mh.CadData(i, k) - 0.1
                                End If
                            ElseIf Strings.Right(Mid(Str(ma.mh.CadData(i, k)), InStr(Str(ma.mh.CadData(i, k)), ma.ml.kfe), 2), 1) = (ma.ml.Γ) Then
                                If ma.mh.CadData(i, k) > 0 Then
                                    ma.mh.CadData(i, k) = ma.mh.CadData(i, k) - 0.1
                                ElseIf ma.mh.CadData(i, k) < 0 Then
                                    ma.mh.CadData(i, k) = ma.mh.CadData(i, k) + 0.1
                                End If
                            End If
                        End If
                    Next
                Else
                    For k = 1 To 4
                        If InStr(Str(ma.mh.CadData(i, k)), ma.ml.kfe) > 0 Then
                            If Strings.Right(Mid(Str(ma.mh.CadData(i, k)), InStr(Str(ma.mh.CadData(i, k)), ma.ml.kfe), 2), 1) = (ma.ml.kfc) Then
                                If ma.mh.CadData(i, k) > 0 Then
                                    ma.mh.CadData(i, k) = ma.mh.CadData(i, k) + 0.1
                                ElseIf ma.mh.CadData(i, k) < 0 Then
                                    ma.mh.CadData(i, k) = ma.mh.CadData(i, k) - 0.1
                                End If
                            ElseIf Strings.Right(Mid(Str(ma.mh.CadData(i, k)), InStr(Str(ma.mh.CadData(i, k)), ma.ml.kfe), 2), 1) = (ma.ml.Γ) Then
                                If ma.mh.CadData(i, k) > 0 Then
                                    ma.mh.CadData(i, k) = ma.mh.CadData(i, k) - 0.1
                                ElseIf ma.mh.CadData(i, k) < 0 Then
                                    ma.mh.CadData(i, k) = ma.mh.CadData(i, k) + 0.1
                                End If
                            End If
                        End If
                    Next
                End If
                For k = 1 To 4
                    ' Fix truncates toward zero at one decimal: 12.37 → Fix(123.7) = 123 → 12.3,
                    ' and -12.37 → -12.3. This runs on columns 1-4 of every row, point kinds
                    ' included, after the 0.1 step above.
                    ma.mh.CadData(i, k) = Fix(ma.mh.CadData(i, k) * 10) / 10
                Next
            Next
        End If
        ' When WorkSentakuSyile is 0 or 6 and WorkStyle is 4 or 5, the counters and group numbers
        ' of the four-row and three-row groups are left as they are.
        If (ma.mh.WorkSentakuSyile = 0 Or ma.mh.WorkSentakuSyile = 6) AndAlso (ma.mh.WorkStyle = 4 Or ma.mh.WorkStyle = 5) Then
            'ÆÒ¼Þ½
        Else
            ' A group counter is reset to 0 when no row of its kinds remains. This also keeps the
            ' renumbering below from running when those kinds are absent.
            n = 0
            For j = 1 To ma.mh.LineCount
                If ma.mh.CadData(j, 0) = 2 Or ma.mh.CadData(j, 0) = 10 Then
                    n = 1
                    Exit For
                End If
            Next
            If n = 0 Then
                ma.mh.Kaku4Count = 0
            End If
            n = 0
            For j = 1 To ma.mh.LineCount
                If ma.mh.CadData(j, 0) = 5 Or ma.mh.CadData(j, 0) = 51 Then
                    n = 1
                    Exit For
                End If
            Next
            If n = 0 Then
                ma.mh.Kaku3Count = 0
            End If
            '¶Ý¸Æ
            If ma.mh.Kaku4Count > 0 Then
                ' Renumbers the four-row groups without gaps. The rows of old group i take the
                ' current id k, starting at 1; after the fourth row, k advances and the scan moves
                ' on to i + 1. Example: old groups 1 and 3 remain, so group 1 keeps id 1, group 3
                ' becomes 2, and Kaku4Count ends at 2. The loop bound was copied to j, so updating
                ' Kaku4Count inside the loop does not change it.
                k = 0
                n = 0
                j = ma.mh.Kaku4Count
                For i = 1 To j
                    For jj = 1 To ma.mh.LineCount
                        If (ma.mh.CadData(jj, 0) = 2 Or ma.mh.CadData(jj, 0) = 10 Or ma.mh.CadData(jj, 0) = 21) And ma.mh.CadData(jj, 9) = i Then
                            If n = 0 And k = 0 Then
                                k = 1
                            End If
                            n = n + 1
                            ma.mh.CadData(jj, 9) = k
                            ' Kaku4Count follows the last id handed out, so no -1 correction is
                            ' needed after the loop.
                            ma.mh.Kaku4Count = k
                            If n = 4 Then
                                k = k + 1
                                n = 0
                                Exit For
                            End If
                        End If
                    Next jj
                Next i
            End If
            ' Same renumbering for the three-row groups, with k advancing after every third row of
            ' kind 5 or 51.
            If ma.mh.Kaku3Count > 0 Then
                k = 0
                n = 0
                j = ma.mh.Kaku3Count
                For i = 1 To j
                    For jj = 1 To ma.mh.LineCount
                        If (ma.mh.CadData(jj, 0) = 5 Or ma.mh.CadData(jj, 0) = 51) And ma.mh.CadData(jj, 9) = i Then
                            If n = 0 And k = 0 Then
                                k = 1
                            End If
                            n = n + 1
                            ma.mh.CadData(jj, 9) = k
                            ma.mh.Kaku3Count = k
                            If n = 3 Then
                                k = k + 1
                                n = 0
                                Exit For
                            End If
                        End If
                    Next
                Next i
            End If
        End If


        'CAD¼ÏÝ
        ClearCollinearJusokuGroups()
        'CADÃÞ°¼ ĶÝÓ
        PackMensekiLineTables()


    End Sub

End Class
