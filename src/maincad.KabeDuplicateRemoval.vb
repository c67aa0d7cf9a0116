' Clears records in ma.mh.CadData whose column 0 is 4 when a lower-indexed record with the same
' column 0, 8 and 12 values lies on or overlaps it within a tolerance. RemoveDuplicateKabe walks
' the table from the last record down and compares each record with every record below it. The
' column 12 value selects one of four geometric tests. A matched record is not removed from the
' array: its columns 0 through 15 are set to zero, so LineCount and every row index stay the same.
' irf, irg and irh count the cleared records by their column 8 value, and are shared with the rest
' of the class.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    '  04/01/09 add
    Private Sub RemoveDuplicateKabe()
        ' Lc is the record that may be cleared, and Nr scans the lower-indexed records it is
        ' compared with. Nr is also reused as the column counter when a record is cleared, which
        ' is harmless because each new Lc resets it.
        Dim Lc As Integer
        Dim Nr As Integer
        ' Nc and Nd are declared without a type, so they are Object. They hold the slopes of Lc
        ' and Nr in cases 3 and 4.
        Dim Nc
        Dim Nd
        ' Tl is the tolerance, in coordinate units, used in every position comparison below.
        ' Slopes are compared with a fixed 0.1 instead.
        Dim Tl As Integer = 1
        ' The three counters are reset on each call, so afterwards they count only the records
        ' cleared by this pass.
        irf = 0
        irg = 0
        irh = 0
        ' Row 1 is the lowest index ever compared and row 0 is never read, so with fewer than two
        ' records there is no pair to test.
        If ma.mh.LineCount < 2 Then Exit Sub

        ' Going from the end down means the higher index of a matching pair is cleared and the
        ' lower one is kept. Row 1 is never an Lc, so it is never cleared. A cleared row is not
        ' read again, because every later Lc and Nr is lower.
        For Lc = ma.mh.LineCount To 2 Step -1
            Nr = Lc - 1
            ' Every lower record is tried in turn until one matches. The first match jumps to
            ' NextCheck and ends the scan for this Lc.
            Do While (Nr >= 1)
                ' Only pairs where both records have column 0 equal to 4 and the same column 8
                ' value go on to the geometric tests.
                If (ma.mh.CadData(Lc, 0) = 4 And ma.mh.CadData(Nr, 0) = 4 _
                    And ma.mh.CadData(Lc, 8) = ma.mh.CadData(Nr, 8)) Then
                    ' Both records must also share the column 12 value, which picks the test
                    ' below. Values other than 1 to 4 never match.
                    If ma.mh.CadData(Lc, 12) = ma.mh.CadData(Nr, 12) Then
                        ' Case 1: column 2 must agree within Tl, and then the spans from column 1
                        ' to column 3 are compared. Example: Lc columns 1 to 3 of 2, 5, 4 and Nr
                        ' of 0, 5.5, 10. Here 5 lies within 4.5 to 6.5, and both 2 and 4 lie
                        ' within -1 to 11, so the first test clears Lc.
                        If ma.mh.CadData(Lc, 12) = 1 And _
                            (ma.mh.CadData(Lc, 2) >= ma.mh.CadData(Nr, 2) - Tl) And _
                            (ma.mh.CadData(Lc, 2) <= ma.mh.CadData(Nr, 2) + Tl) Then
                            ' Lc's whole span lies inside Nr's span widened by Tl at each end.
                            If (ma.mh.CadData(Lc, 1) >= ma.mh.CadData(Nr, 1) - Tl) And _
                            (ma.mh.CadData(Lc, 1) <= ma.mh.CadData(Nr, 3) + Tl) And _
                            (ma.mh.CadData(Lc, 3) >= ma.mh.CadData(Nr, 1) - Tl) _
                            And (ma.mh.CadData(Lc, 3) <= ma.mh.CadData(Nr, 3) + Tl) Then
                                GoTo NextCheck
                            End If
                            ' Nr's whole span lies inside Lc's widened span, so a shorter lower
                            ' record also causes a longer higher record to be cleared.
                            If (ma.mh.CadData(Nr, 1) >= ma.mh.CadData(Lc, 1) - Tl) And _
                            (ma.mh.CadData(Nr, 1) <= ma.mh.CadData(Lc, 3) + Tl) And _
                            (ma.mh.CadData(Nr, 3) >= ma.mh.CadData(Lc, 1) - Tl) _
                            And (ma.mh.CadData(Nr, 3) <= ma.mh.CadData(Lc, 3) + Tl) Then
                                GoTo NextCheck
                            End If
                            ' Partial overlap: Lc's column 1 end lies inside Nr's span shrunk by
                            ' Tl at each end. Spans that only touch within Tl therefore don't
                            ' count here.
                            If (ma.mh.CadData(Lc, 1) >= ma.mh.CadData(Nr, 1) + Tl) And _
                            (ma.mh.CadData(Lc, 1) <= ma.mh.CadData(Nr, 3) - Tl) Then
                                GoTo NextCheck
                            End If
                            ' Same partial-overlap test for Lc's column 3 end.
                            If (ma.mh.CadData(Lc, 3) >= ma.mh.CadData(Nr, 1) + Tl) And _
                            (ma.mh.CadData(Lc, 3) <= ma.mh.CadData(Nr, 3) - Tl) Then
                                GoTo NextCheck
                            End If
                            '  #18(4,4,,,2,1,,,75,127,0,2.86,2.86,2.86)
                            '       -1,-4
                            '       -4,4
                        ElseIf ma.mh.CadData(Lc, 12) = 2 And _
                            (ma.mh.CadData(Lc, 1) >= ma.mh.CadData(Nr, 1) - Tl) And _
                            (ma.mh.CadData(Lc, 1) <= ma.mh.CadData(Nr, 1) + Tl) Then
                            ' Case 2 mirrors case 1 with the roles swapped. Column 1 must agree
                            ' within Tl, the spans run from column 2 to column 4, and the same
                            ' containment and overlap tests follow.
                            If (ma.mh.CadData(Lc, 2) >= ma.mh.CadData(Nr, 2) - Tl) And _
                            (ma.mh.CadData(Lc, 2) <= ma.mh.CadData(Nr, 4) + Tl) And _
                            (ma.mh.CadData(Lc, 4) >= ma.mh.CadData(Nr, 2) - Tl) _
                            And (ma.mh.CadData(Lc, 4) <= ma.mh.CadData(Nr, 4) + Tl) Then
                                GoTo NextCheck
                            End If
                            If (ma.mh.CadData(Nr, 2) >= ma.mh.CadData(Lc, 2) - Tl) And _
                            (ma.mh.CadData(Nr, 2) <= ma.mh.CadData(Lc, 4) + Tl) And _
                            (ma.mh.CadData(Nr, 4) >= ma.mh.CadData(Lc, 2) - Tl) _
                            And (ma.mh.CadData(Nr, 4) <= ma.mh.CadData(Lc, 4) + Tl) Then
                                GoTo NextCheck
                            End If
                            If (ma.mh.CadData(Lc, 2) >= ma.mh.CadData(Nr, 2) + Tl) And _
                            (ma.mh.CadData(Lc, 2) <= ma.mh.CadData(Nr, 4) - Tl) Then
                                GoTo NextCheck
                            End If
                            If (ma.mh.CadData(Lc, 4) >= ma.mh.CadData(Nr, 2) + Tl) And _
                            (ma.mh.CadData(Lc, 4) <= ma.mh.CadData(Nr, 4) - Tl) Then
                                GoTo NextCheck
                            End If
                        ElseIf ma.mh.CadData(Lc, 12) = 3 Then
                            ' Case 3 treats (column 1, column 2) and (column 3, column 4) as the
                            ' two end points of each record. It compares slopes first, then
                            ' positions.
                            Nc = 0
                            Nd = 0
                            ' #18(4,4,,,2,3,,,73,107,0,2.00,2.86,3.00,4.00)
                            ' #18(4,4,,,2,3,,,72,107,0,2.00,2.00,4.00,2.86)
                            ' #18(4,4,,,2,3,,,74,107,0,3.00,4.00,,)
                            ' #18(4,4,,,2,3,,,75,107,0,2.00,2.00,2.00,4.00)
                            Nc = (ma.mh.CadData(Lc, 4) - ma.mh.CadData(Lc, 2)) / (ma.mh.CadData(Lc, 3) - ma.mh.CadData(Lc, 1))
                            ' Each slope is the column 4 minus column 2 difference over the column
                            ' 3 minus column 1 difference. For Lc (1,1)-(3,3) and Nr (0,0)-(5,5),
                            ' both slopes are 1.
                            Nd = (ma.mh.CadData(Nr, 4) - ma.mh.CadData(Nr, 2)) / (ma.mh.CadData(Nr, 3) - ma.mh.CadData(Nr, 1))
                            ' Slopes within 0.1 of each other count as parallel, and only then are
                            ' positions checked.
                            If (Nc >= (Nd - 0.1) And Nc <= (Nd + 0.1)) Or _
                            (Nc <= (Nd - 0.1) And Nc >= (Nd + 0.1)) Then
                                ' Both of Lc's column 1 and column 3 values lie inside Nr's span
                                ' shrunk by Tl. In the example, 1 and 3 both fall within 1 to 4.
                                If ((ma.mh.CadData(Lc, 1) >= ma.mh.CadData(Nr, 1) + Tl) And _
                                    (ma.mh.CadData(Lc, 1) <= ma.mh.CadData(Nr, 3) - Tl)) And _
                                   ((ma.mh.CadData(Lc, 3) >= ma.mh.CadData(Nr, 1) + Tl) And _
                                    (ma.mh.CadData(Lc, 3) <= ma.mh.CadData(Nr, 3) - Tl)) Then
                                    ' Each Lc end point must sit within Tl of Nr's line, extended
                                    ' from Nr's first point with slope Nd. In the example the line
                                    ' gives 1 at 1 and 3 at 3, matching Lc's columns 2 and 4, so
                                    ' Lc is cleared.
                                    If ((ma.mh.CadData(Lc, 2) >= (ma.mh.CadData(Lc, 1) - ma.mh.CadData(Nr, 1)) * Nd + ma.mh.CadData(Nr, 2) - Tl) And _
                                        (ma.mh.CadData(Lc, 2) <= (ma.mh.CadData(Lc, 1) - ma.mh.CadData(Nr, 1)) * Nd + ma.mh.CadData(Nr, 2) + Tl)) And _
                                       ((ma.mh.CadData(Lc, 4) >= (ma.mh.CadData(Lc, 3) - ma.mh.CadData(Nr, 1)) * Nd + ma.mh.CadData(Nr, 2) - Tl) And _
                                        (ma.mh.CadData(Lc, 4) <= (ma.mh.CadData(Lc, 3) - ma.mh.CadData(Nr, 1)) * Nd + ma.mh.CadData(Nr, 2) + Tl)) Then
                                        GoTo NextCheck
                                    End If
                                End If
                                ' Reverse containment: Nr lies inside Lc's shrunk span. Nr's
                                ' points are checked against a line through Lc's first point that
                                ' still uses Nd, which here differs from Nc by at most 0.1.
                                If ((ma.mh.CadData(Nr, 1) >= ma.mh.CadData(Lc, 1) + Tl) And _
                                    (ma.mh.CadData(Nr, 1) <= ma.mh.CadData(Lc, 3) - Tl)) And _
                                   ((ma.mh.CadData(Nr, 3) >= ma.mh.CadData(Lc, 1) + Tl) And _
                                    (ma.mh.CadData(Nr, 3) <= ma.mh.CadData(Lc, 3) - Tl)) Then
                                    If ((ma.mh.CadData(Nr, 2) >= (ma.mh.CadData(Nr, 1) - ma.mh.CadData(Lc, 1)) * Nd + ma.mh.CadData(Lc, 2) - Tl) And _
                                        (ma.mh.CadData(Nr, 2) <= (ma.mh.CadData(Nr, 1) - ma.mh.CadData(Lc, 1)) * Nd + ma.mh.CadData(Lc, 2) + Tl)) And _
                                       ((ma.mh.CadData(Nr, 4) >= (ma.mh.CadData(Nr, 3) - ma.mh.CadData(Lc, 1)) * Nd + ma.mh.CadData(Lc, 2) - Tl) And _
                                        (ma.mh.CadData(Nr, 4) <= (ma.mh.CadData(Nr, 3) - ma.mh.CadData(Lc, 1)) * Nd + ma.mh.CadData(Lc, 2) + Tl)) Then
                                        GoTo NextCheck
                                    End If
                                End If
                                ' One Lc end point inside Nr's span and on Nr's line is enough,
                                ' which catches records that overlap only partly.
                                If (ma.mh.CadData(Lc, 1) >= ma.mh.CadData(Nr, 1) + Tl) And _
                                   (ma.mh.CadData(Lc, 1) <= ma.mh.CadData(Nr, 3) - Tl) Then
                                    If (ma.mh.CadData(Lc, 2) >= (ma.mh.CadData(Lc, 1) - ma.mh.CadData(Nr, 1)) * Nd + ma.mh.CadData(Nr, 2) - Tl) And _
                                       (ma.mh.CadData(Lc, 2) <= (ma.mh.CadData(Lc, 1) - ma.mh.CadData(Nr, 1)) * Nd + ma.mh.CadData(Nr, 2) + Tl) Then
                                        GoTo NextCheck
                                    End If
                                End If
                                ' The same single-point test for Lc's column 3 end.
                                If (ma.mh.CadData(Lc, 3) >= ma.mh.CadData(Nr, 1) + Tl) And _
                                   (ma.mh.CadData(Lc, 3) <= ma.mh.CadData(Nr, 3) - Tl) Then
                                    If (ma.mh.CadData(Lc, 4) >= (ma.mh.CadData(Lc, 3) - ma.mh.CadData(Nr, 1)) * Nd + ma.mh.CadData(Nr, 2) - Tl) And _
                                       (ma.mh.CadData(Lc, 4) <= (ma.mh.CadData(Lc, 3) - ma.mh.CadData(Nr, 1)) * Nd + ma.mh.CadData(Nr, 2) + Tl) Then
                                        GoTo NextCheck
                                    End If
                                End If
                            End If
                            '  #18(4,4,,,2,4,,,189,39,0,4.50,0.30,7.70,1.45)
                            '    #18(4,4,,,2,4,,,190,39,0,2.10,1.60,4.00,3.10) 
                        ElseIf ma.mh.CadData(Lc, 12) = 4 Then
                            ' Case 4 runs the case 3 tests only when both records run in the same
                            ' direction along columns 1 and 3. A pair with opposite directions, or
                            ' with equal column 1 and column 3 values in either record, never
                            ' matches here.
                            Nc = 0
                            Nd = 0
                            ' Both records run from the lower to the higher column 1 value, so the
                            ' case 3 formulas apply unchanged.
                            If ma.mh.CadData(Lc, 1) < ma.mh.CadData(Lc, 3) And ma.mh.CadData(Nr, 1) < ma.mh.CadData(Nr, 3) Then
                                Nc = (ma.mh.CadData(Lc, 4) - ma.mh.CadData(Lc, 2)) / (ma.mh.CadData(Lc, 3) - ma.mh.CadData(Lc, 1))
                                Nd = (ma.mh.CadData(Nr, 4) - ma.mh.CadData(Nr, 2)) / (ma.mh.CadData(Nr, 3) - ma.mh.CadData(Nr, 1))
                                If (Nc >= (Nd - 0.1) And Nc <= (Nd + 0.1)) Or _
                                (Nc <= (Nd - 0.1) And Nc >= (Nd + 0.1)) Then
                                    ' Lc lies wholly inside Nr's shrunk span, and the next check
                                    ' puts both of its end points on Nr's line.
                                    If ((ma.mh.CadData(Lc, 1) >= ma.mh.CadData(Nr, 1) + Tl) And _
                                        (ma.mh.CadData(Lc, 1) <= ma.mh.CadData(Nr, 3) - Tl)) And _
                                       ((ma.mh.CadData(Lc, 3) >= ma.mh.CadData(Nr, 1) + Tl) And _
                                        (ma.mh.CadData(Lc, 3) <= ma.mh.CadData(Nr, 3) - Tl)) Then
                                        If ((ma.mh.CadData(Lc, 2) >= (ma.mh.CadData(Lc, 1) - ma.mh.CadData(Nr, 1)) * Nd + ma.mh.CadData(Nr, 2) - Tl) And _
                                            (ma.mh.CadData(Lc, 2) <= (ma.mh.CadData(Lc, 1) - ma.mh.CadData(Nr, 1)) * Nd + ma.mh.CadData(Nr, 2) + Tl)) And _
                                           ((ma.mh.CadData(Lc, 4) >= (ma.mh.CadData(Lc, 3) - ma.mh.CadData(Nr, 1)) * Nd + ma.mh.CadData(Nr, 2) - Tl) And _
                                            (ma.mh.CadData(Lc, 4) <= (ma.mh.CadData(Lc, 3) - ma.mh.CadData(Nr, 1)) * Nd + ma.mh.CadData(Nr, 2) + Tl)) Then
                                            GoTo NextCheck
                                        End If
                                    End If
                                    ' Reverse containment, with Nr's points tested against the
                                    ' line through Lc's first point.
                                    If ((ma.mh.CadData(Nr, 1) >= ma.mh.CadData(Lc, 1) + Tl) And _
                                        (ma.mh.CadData(Nr, 1) <= ma.mh.CadData(Lc, 3) - Tl)) And _
                                       ((ma.mh.CadData(Nr, 3) >= ma.mh.CadData(Lc, 1) + Tl) And _
                                        (ma.mh.CadData(Nr, 3) <= ma.mh.CadData(Lc, 3) - Tl)) Then
                                        If ((ma.mh.CadData(Nr, 2) >= (ma.mh.CadData(Nr, 1) - ma.mh.CadData(Lc, 1)) * Nd + ma.mh.CadData(Lc, 2) - Tl) And _
                                            (ma.mh.CadData(Nr, 2) <= (ma.mh.CadData(Nr, 1) - ma.mh.CadData(Lc, 1)) * Nd + ma.mh.CadData(Lc, 2) + Tl)) And _
                                           ((ma.mh.CadData(Nr, 4) >= (ma.mh.CadData(Nr, 3) - ma.mh.CadData(Lc, 1)) * Nd + ma.mh.CadData(Lc, 2) - Tl) And _
                                            (ma.mh.CadData(Nr, 4) <= (ma.mh.CadData(Nr, 3) - ma.mh.CadData(Lc, 1)) * Nd + ma.mh.CadData(Lc, 2) + Tl)) Then
                                            GoTo NextCheck
                                        End If
                                    End If
                                    ' Single end-point overlap tests, as in case 3.
                                    If (ma.mh.CadData(Lc, 1) >= ma.mh.CadData(Nr, 1) + Tl) And _
                                       (ma.mh.CadData(Lc, 1) <= ma.mh.CadData(Nr, 3) - Tl) Then
                                        If (ma.mh.CadData(Lc, 2) >= (ma.mh.CadData(Lc, 1) - ma.mh.CadData(Nr, 1)) * Nd + ma.mh.CadData(Nr, 2) - Tl) And _
                                           (ma.mh.CadData(Lc, 2) <= (ma.mh.CadData(Lc, 1) - ma.mh.CadData(Nr, 1)) * Nd + ma.mh.CadData(Nr, 2) + Tl) Then
                                            GoTo NextCheck
                                        End If
                                    End If
                                    If (ma.mh.CadData(Lc, 3) >= ma.mh.CadData(Nr, 1) + Tl) And _
                                       (ma.mh.CadData(Lc, 3) <= ma.mh.CadData(Nr, 3) - Tl) Then
                                        If (ma.mh.CadData(Lc, 4) >= (ma.mh.CadData(Lc, 3) - ma.mh.CadData(Nr, 1)) * Nd + ma.mh.CadData(Nr, 2) - Tl) And _
                                           (ma.mh.CadData(Lc, 4) <= (ma.mh.CadData(Lc, 3) - ma.mh.CadData(Nr, 1)) * Nd + ma.mh.CadData(Nr, 2) + Tl) Then
                                            GoTo NextCheck
                                        End If
                                    End If
                                End If
                            ElseIf ma.mh.CadData(Lc, 1) > ma.mh.CadData(Lc, 3) And ma.mh.CadData(Nr, 1) > ma.mh.CadData(Nr, 3) Then
                                ' Both records run from the higher to the lower column 1 value.
                                ' Slopes are taken from the column 3 end, and Nr's line is
                                ' extended from its (column 3, column 4) point, so the spans run
                                ' from column 3 up to column 1.
                                Nc = (ma.mh.CadData(Lc, 2) - ma.mh.CadData(Lc, 4)) / (ma.mh.CadData(Lc, 1) - ma.mh.CadData(Lc, 3))
                                Nd = (ma.mh.CadData(Nr, 2) - ma.mh.CadData(Nr, 4)) / (ma.mh.CadData(Nr, 1) - ma.mh.CadData(Nr, 3))
                                If (Nc >= (Nd - 0.1) And Nc <= (Nd + 0.1)) Or _
                                (Nc <= (Nd - 0.1) And Nc >= (Nd + 0.1)) Then
                                    ' Lc lies wholly inside Nr's span shrunk by Tl, which runs
                                    ' from Nr's column 3 value to its column 1 value.
                                    If ((ma.mh.CadData(Lc, 3) >= ma.mh.CadData(Nr, 3) + Tl) And _
                                        (ma.mh.CadData(Lc, 3) <= ma.mh.CadData(Nr, 1) - Tl)) And _
                                       ((ma.mh.CadData(Lc, 1) >= ma.mh.CadData(Nr, 3) + Tl) And _
                                        (ma.mh.CadData(Lc, 1) <= ma.mh.CadData(Nr, 1) - Tl)) Then
                                        ' Both Lc end points must lie within Tl of the line
                                        ' through Nr's column 3 end.
                                        If ((ma.mh.CadData(Lc, 4) >= (ma.mh.CadData(Lc, 3) - ma.mh.CadData(Nr, 3)) * Nd + ma.mh.CadData(Nr, 4) - Tl) And _
                                            (ma.mh.CadData(Lc, 4) <= (ma.mh.CadData(Lc, 3) - ma.mh.CadData(Nr, 3)) * Nd + ma.mh.CadData(Nr, 4) + Tl)) And _
                                           ((ma.mh.CadData(Lc, 2) >= (ma.mh.CadData(Lc, 1) - ma.mh.CadData(Nr, 3)) * Nd + ma.mh.CadData(Nr, 4) - Tl) And _
                                            (ma.mh.CadData(Lc, 2) <= (ma.mh.CadData(Lc, 1) - ma.mh.CadData(Nr, 3)) * Nd + ma.mh.CadData(Nr, 4) + Tl)) Then
                                            GoTo NextCheck
                                        End If
                                    End If
                                    ' #18(4,4,,,2,4,,,191,39,0,2.10,1.60,3.80,1.90)
                                    ' #18(4,4,,,2,4,,,192,39,0,2.40,1.90,2.10,1.30)
                                    If ((ma.mh.CadData(Nr, 3) >= ma.mh.CadData(Lc, 3) + Tl) And _
                                        (ma.mh.CadData(Nr, 3) <= ma.mh.CadData(Lc, 1) - Tl)) And _
                                       ((ma.mh.CadData(Nr, 1) >= ma.mh.CadData(Lc, 3) + Tl) And _
                                        (ma.mh.CadData(Nr, 1) <= ma.mh.CadData(Lc, 1) - Tl)) Then
                                        ' Reverse containment for this direction: Nr's end points
                                        ' are tested against the line through Lc's column 3 end.
                                        If ((ma.mh.CadData(Nr, 4) >= (ma.mh.CadData(Nr, 3) - ma.mh.CadData(Lc, 3)) * Nd + ma.mh.CadData(Lc, 4) - Tl) And _
                                            (ma.mh.CadData(Nr, 4) <= (ma.mh.CadData(Nr, 3) - ma.mh.CadData(Lc, 3)) * Nd + ma.mh.CadData(Lc, 4) + Tl)) And _
                                           ((ma.mh.CadData(Nr, 2) >= (ma.mh.CadData(Nr, 1) - ma.mh.CadData(Lc, 3)) * Nd + ma.mh.CadData(Lc, 4) - Tl) And _
                                            (ma.mh.CadData(Nr, 2) <= (ma.mh.CadData(Nr, 1) - ma.mh.CadData(Lc, 3)) * Nd + ma.mh.CadData(Lc, 4) + Tl)) Then
                                            GoTo NextCheck
                                        End If
                                    End If
                                    ' Single end-point overlap tests for this direction, with Lc's
                                    ' column 3 end checked first and its column 1 end after.
                                    If (ma.mh.CadData(Lc, 3) >= ma.mh.CadData(Nr, 3) + Tl) And _
                                       (ma.mh.CadData(Lc, 3) <= ma.mh.CadData(Nr, 1) - Tl) Then
                                        If (ma.mh.CadData(Lc, 4) >= (ma.mh.CadData(Lc, 3) - ma.mh.CadData(Nr, 3)) * Nd + ma.mh.CadData(Nr, 4) - Tl) And _
                                           (ma.mh.CadData(Lc, 4) <= (ma.mh.CadData(Lc, 3) - ma.mh.CadData(Nr, 3)) * Nd + ma.mh.CadData(Nr, 4) + Tl) Then
                                            GoTo NextCheck
                                        End If
                                    End If
                                    If (ma.mh.CadData(Lc, 1) >= ma.mh.CadData(Nr, 3) + Tl) And _
                                       (ma.mh.CadData(Lc, 1) <= ma.mh.CadData(Nr, 1) - Tl) Then
                                        If (ma.mh.CadData(Lc, 2) >= (ma.mh.CadData(Lc, 1) - ma.mh.CadData(Nr, 3)) * Nd + ma.mh.CadData(Nr, 4) - Tl) And _
                                           (ma.mh.CadData(Lc, 2) <= (ma.mh.CadData(Lc, 1) - ma.mh.CadData(Nr, 3)) * Nd + ma.mh.CadData(Nr, 4) + Tl) Then
                                            GoTo NextCheck
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' This Nr did not match, so the next lower record is tried.
                Nr = Nr - 1
            Loop
            ' Reached only when no lower record matched. Lc is kept, and the clearing below is
            ' skipped.
            Continue For

' Reached only through GoTo, once Lc has been found to match a lower record.
NextCheck:
            ' Counts the cleared record under its column 8 value of 1, 2 or 3. Any other value is
            ' cleared without being counted.
            If ma.mh.CadData(Lc, 8) = 1 Then
                irf = irf + 1
            End If
            If ma.mh.CadData(Lc, 8) = 2 Then
                irg = irg + 1
            End If
            If ma.mh.CadData(Lc, 8) = 3 Then
                irh = irh + 1
            End If
            ' Zeroing columns 0 to 15 leaves the row in place, with column 0 no longer equal to 4.
            ' The array size and LineCount are unchanged.
            For Nr = 0 To 15
                ma.mh.CadData(Lc, Nr) = 0
            Next
        Next

    End Sub
End Class
