' Measures how two reference segments, taken from the first four points of XWidth3/YWidth3, cross
' CAD lines of type 13 on the current Kaisu, and picks the segment whose crossings carry the
' smaller weighted length (ties go to the first). For each segment and each group k, every
' crossing is encoded into ListBox2, which serves as a scratch list. Consecutive entries are then
' read back as start/end pairs and stored, with a key (column 10) and weight (column 6), in up to
' ten slots per segment. The slots are merged by key into at most four groups. The winner is
' copied into YukaBango, YukaGoseiBairitu and YWidth1, but the merge and these outputs happen only
' when XWidth3(0) equals XWidth3(1).
Imports KabeChk6
Namespace Global.ma
Partial Module mh
    Public Sub YukaHaniSanteiYhoko()
        ' Ax1, Ax2 and BX hold the reference line's coefficients and Yx1, Yx2 and BY hold the CAD
        ' line's; o is reused as a delta for both lines.
        Dim L, M, o, AX, Ax1, Ax2, BX, BY, Yx1, Yx2 As Double
        Dim XX1, YY1 As Double
        Dim LV As Single = 0
        Dim KWH As String = ""
        Dim NN, KW As Integer
        Dim LL As Object
        ' Ten slots per segment: XX11/YY11 and XX13/YY13 are filled when the first reference
        ' segment is horizontal, XX12/YY12 and XX14/YY14 when it is vertical; KWH1/ShmHaba1 hold
        ' the key and weight of segment 0's slots, KWH2/ShmHaba2 those of segment 1.
        Dim XX11(9), YY11(9), XX12(9), YY12(9) As Object
        Dim KWH1(9), ShmHaba1(9), XX13(9), YY13(9) As Object
        Dim KWH2(9), ShmHaba2(9), XX14(9), YY14(9) As Object
        Dim Kanzan As Double
        Dim XXx1, XXy1, XXX, XXY, XXx2, XXy2 As Object
        ' Merged groups, at most four per segment: XX113/YY113 (segment 0) and XX114/YY114
        ' (segment 1) hold group g's key and weight, and its span endpoints sit in YWidth1 or
        ' YWidth2 at indices 2g and 2g+1.
        Dim XX113(3), YY113(3), XX114(3), YY114(3) As Object
        ' Module-level results are reset first; XWidth1 and XWidth2 are cleared here but not
        ' written again in this routine.
        LLL = 0
        MMM = 0
        NN = 0
        For i = 0 To 7
            XWidth1(i) = 0
            YWidth1(i) = 0
            XWidth2(i) = 0
            YWidth2(i) = 0
        Next
        For i = 0 To 3
            XX113(i) = 0
            YY113(i) = 0
            XX114(i) = 0
            YY114(i) = 0
        Next
        ' The tolerance is compared with the raw determinant, which grows with the product of both
        ' segment lengths, so only lines that are parallel or nearly so are skipped.
        L = 0.000001
        ' j = 0 uses points 0 and 1, j = 1 uses points 2 and 3; KW restarts so each segment fills
        ' its own slots from 0.
        For j = 0 To 1
            KW = 0
            XXx1 = XWidth3(j * 2) : XXy1 = YWidth3(j * 2)
            XXX = XWidth3(j * 2 + 1) : XXY = YWidth3(j * 2 + 1)
            M = XXX - XXx1 : o = XXY - XXy1
            ' The reference line is written as Ax1*x + Ax2*y = -BX, with (-dy, dx) as its normal;
            ' for points (0,0) and (0,10) this gives Ax1 = -10, Ax2 = 0 and BX = 0, i.e. x = 0.
            Ax1 = -o : Ax2 = M
            BX = XXx1 * XXY - XXX * XXy1
            ' KW is not reset per group, so pairs from all groups of one segment share the same
            ' ten slots.
            For k = 1 To YukaGoseiCount
                My.Forms.maincad.ListBox2.Refresh()
                ' Clearing per group keeps every start/end pair within a single group.
                My.Forms.maincad.ListBox2.Items.Clear()
                For i = 1 To LineCount
                    ' Only type 13 lines whose column 8 equals Kaisu and whose column 9 equals the
                    ' current group take part.
                    If CadData(i, 0) = 13 And CadData(i, 8) = Kaisu And CadData(i, 9) = k Then
                        XXx2 = CadData(i, 1) : XXy2 = CadData(i, 2)
                        XXX = CadData(i, 3) : XXY = CadData(i, 4)
                        o = XXX - XXx2 : AX = XXY - XXy2
                        Yx1 = -AX : Yx2 = o
                        BY = XXx2 * XXY - XXX * XXy2
                        ' This is the determinant of the two normals (Cramer's rule); it is zero
                        ' for parallel or collinear lines, which then add no crossing.
                        Kanzan = Ax1 * Yx2 - Yx1 * Ax2
                        If Math.Abs(Kanzan) < L Then
                        Else
                            ' The crossing of the two infinite lines is computed and truncated
                            ' toward zero. For example, reference x = 0 against a CAD line from
                            ' (-5,4) to (5,4): Yx1 = 0, Yx2 = 10, BY = -40, Kanzan = -100, giving
                            ' XX1 = 0 and YY1 = -400 / -100 = 4.
                            XX1 = Fix((Ax2 * BY - Yx2 * BX) / Kanzan)
                            YY1 = Fix((Yx1 * BX - Ax1 * BY) / Kanzan)
                            ' The crossing must lie strictly inside the CAD segment's x range, and
                            ' the same holds for y below; an axis on which both ends are equal is
                            ' not tested. The reference segment's own extent is never checked, so
                            ' crossings on its extension also count.
                            If CadData(i, 1) < CadData(i, 3) Then
                                If XX1 <= CadData(i, 1) Or CadData(i, 3) <= XX1 Then
                                    GoTo Nextstep
                                End If
                            ElseIf CadData(i, 1) > CadData(i, 3) Then
                                If XX1 <= CadData(i, 3) Or CadData(i, 1) <= XX1 Then
                                    GoTo Nextstep
                                End If
                            End If

                            If CadData(i, 2) < CadData(i, 4) Then
                                If YY1 <= CadData(i, 2) Or CadData(i, 4) <= YY1 Then
                                    GoTo Nextstep
                                End If
                            ElseIf CadData(i, 2) > CadData(i, 4) Then
                                If YY1 <= CadData(i, 4) Or CadData(i, 2) <= YY1 Then
                                    GoTo Nextstep
                                End If
                            End If

                            ' Each accepted line overwrites KWH and LV, so every pair read later
                            ' for this group gets the key and weight of the group's last accepted
                            ' line.
                            KWH = CadData(i, 10)
                            LV = CadData(i, 6)
                            ' The orientation is always taken from segment 0, even while j = 1
                            ' walks segment 1.
                            If YWidth3(0) = YWidth3(1) Then
                                ' A coordinate is stored as value*10 + 500000, and the read-back
                                ' below subtracts 500000 and divides by 10 (1234 becomes 512340
                                ' and then 1234 again); values stay positive for coordinates above
                                ' -50000.
                                My.Forms.maincad.ListBox2.Items.Add(XX1 * 10 + 500000)
                            ElseIf XWidth3(0) = XWidth3(1) Then
                                My.Forms.maincad.ListBox2.Items.Add(YY1 * 10 + 500000)
                            End If
                        End If
Nextstep:
                    End If
                Next i

                ' With fewer than two crossings nothing is recorded. Entries are paired in list
                ' order (0,1), (2,3) and so on, so an odd count drops the last entry: for example,
                ' 5 entries give NN = 2.
                If My.Forms.maincad.ListBox2.Items.Count >= 2 Then
                    NN = Fix(My.Forms.maincad.ListBox2.Items.Count / 2)
                    For i = 1 To NN
                        If j = 0 Then
                            ' Only ten slots exist; pairs arriving after slot 9 is filled are
                            ' dropped.
                            If KW < 10 Then
                                If YWidth3(0) = YWidth3(1) Then
                                    XX11(KW) = (Val(My.Forms.maincad.ListBox2.Items(i * 2 - 2).ToString) - 500000) / 10
                                    YY11(KW) = (Val(My.Forms.maincad.ListBox2.Items(i * 2 - 1).ToString) - 500000) / 10

                                ElseIf XWidth3(0) = XWidth3(1) Then
                                    XX12(KW) = (Val(My.Forms.maincad.ListBox2.Items(i * 2 - 2).ToString) - 500000) / 10
                                    YY12(KW) = (Val(My.Forms.maincad.ListBox2.Items(i * 2 - 1).ToString) - 500000) / 10
                                End If
                                ' The test reads XX12/YY12 and needs both ends strictly inside the
                                ' Xhoko bounds widened by SakuzuGosa on each side. A failing pair
                                ' does not advance KW, so the next pair overwrites the same slot.
                                If XhokoMin - SakuzuGosa < XX12(KW) And XhokoMax + SakuzuGosa > XX12(KW) And _
                                    XhokoMin - SakuzuGosa < YY12(KW) And XhokoMax + SakuzuGosa > YY12(KW) Then
                                    KWH1(KW) = KWH
                                    ShmHaba1(KW) = LV
                                    KW = KW + 1
                                End If
                            End If
                        ElseIf j = 1 Then
                            If KW < 10 Then
                                If YWidth3(0) = YWidth3(1) Then
                                    XX13(KW) = (Val(My.Forms.maincad.ListBox2.Items(i * 2 - 2).ToString) - 500000) / 10
                                    YY13(KW) = (Val(My.Forms.maincad.ListBox2.Items(i * 2 - 1).ToString) - 500000) / 10

                                ElseIf XWidth3(0) = XWidth3(1) Then
                                    XX14(KW) = (Val(My.Forms.maincad.ListBox2.Items(i * 2 - 2).ToString) - 500000) / 10
                                    YY14(KW) = (Val(My.Forms.maincad.ListBox2.Items(i * 2 - 1).ToString) - 500000) / 10
                                End If
                                ' Same acceptance rule for segment 1, reading XX14/YY14 and
                                ' filling KWH2/ShmHaba2.
                                If XhokoMin - SakuzuGosa < XX14(KW) And XhokoMax + SakuzuGosa > XX14(KW) And _
                                 XhokoMin - SakuzuGosa < YY14(KW) And XhokoMax + SakuzuGosa > YY14(KW) Then
                                    KWH2(KW) = KWH
                                    ShmHaba2(KW) = LV
                                    KW = KW + 1
                                End If
                            End If
                        End If
                    Next i
                End If

            Next k
        Next j
        ' The merge runs only in the vertical case; otherwise YukaBango, YukaGoseiBairitu and
        ' YWidth1 keep the values they had.
        If XWidth3(0) = XWidth3(1) Then
            ' Slot 0 always opens group 0, and LL counts the groups opened so far.
            YWidth1(0) = XX12(0) : YWidth1(1) = YY12(0)
            XX113(0) = KWH1(0) : YY113(0) = ShmHaba1(0)
            LL = 1
            ' The second endpoint is extended by the length of every later slot with the same key.
            ' For example, slot 0 running 100→300 plus a same-key slot 20→70 gives YWidth1(1) =
            ' 350, so the span becomes 250.
            For i = 1 To 9
                If KWH1(0) = KWH1(i) Then
                    YWidth1(1) = YWidth1(1) + Math.Abs(XX12(i) - YY12(i))
                End If
            Next i
            ' Slot 1 opens group 1 unless it repeats slot 0's key or compares equal to 0; in this
            ' late-bound comparison an unfilled slot (Nothing) counts as 0 and is skipped.
            If KWH1(0) = KWH1(1) Then
            Else
                If KWH1(1) = 0 Then
                Else
                    YWidth1(2) = XX12(1) : YWidth1(3) = YY12(1)
                    XX113(1) = KWH1(1) : YY113(1) = ShmHaba1(1)
                    LL = LL + 1
                    For i = 2 To 9
                        If KWH1(1) = KWH1(i) Then
                            YWidth1(3) = YWidth1(3) + Math.Abs(XX12(i) - YY12(i))
                        End If
                    Next i
                End If
            End If

            ' Slot 2 opens a new group only if its key differs from every earlier slot and is
            ' nonzero; it goes to position LL, which then advances.
            If KWH1(0) = KWH1(2) Then
            Else
                If KWH1(1) = KWH1(2) Then
                ElseIf KWH1(2) = 0 Then
                ElseIf LL = 1 Then
                    YWidth1(2) = XX12(2) : YWidth1(3) = YY12(2)
                    XX113(1) = KWH1(2) : YY113(1) = ShmHaba1(2)
                    LL = LL + 1
                    For i = 3 To 9
                        If KWH1(2) = KWH1(i) Then
                            YWidth1(3) = YWidth1(3) + Math.Abs(XX12(i) - YY12(i))
                        End If
                    Next i
                ElseIf LL = 2 Then
                    YWidth1(4) = XX12(2) : YWidth1(5) = YY12(2)
                    XX113(2) = KWH1(2) : YY113(2) = ShmHaba1(2)
                    LL = LL + 1
                    For i = 3 To 9
                        If KWH1(2) = KWH1(i) Then
                            YWidth1(5) = YWidth1(5) + Math.Abs(XX12(i) - YY12(i))
                        End If
                    Next i
                End If
            End If
            ' From slot 3 on, three groups may already be open. Once LL reaches 4, no branch
            ' matches, so further distinct keys are dropped.
            If KWH1(0) = KWH1(3) Then
            Else
                If KWH1(1) = KWH1(3) Then
                ElseIf KWH1(2) = KWH1(3) Then
                ElseIf KWH1(3) = 0 Then
                ElseIf LL = 1 Then
                    YWidth1(2) = XX12(3) : YWidth1(3) = YY12(3)
                    XX113(1) = KWH1(3) : YY113(1) = ShmHaba1(3)
                    LL = LL + 1
                    For i = 4 To 9
                        If KWH1(3) = KWH1(i) Then
                            YWidth1(3) = YWidth1(3) + Math.Abs(XX12(i) - YY12(i))
                        End If
                    Next i

                ElseIf LL = 2 Then
                    YWidth1(4) = XX12(3) : YWidth1(5) = YY12(3)
                    XX113(2) = KWH1(3) : YY113(2) = ShmHaba1(3)
                    LL = LL + 1
                    For i = 4 To 9
                        If KWH1(3) = KWH1(i) Then
                            YWidth1(5) = YWidth1(5) + Math.Abs(XX12(i) - YY12(i))
                        End If
                    Next i

                ElseIf LL = 3 Then
                    YWidth1(6) = XX12(3) : YWidth1(7) = YY12(3)
                    XX113(3) = KWH1(3) : YY113(3) = ShmHaba1(3)
                    LL = LL + 1
                    For i = 4 To 9
                        If KWH1(3) = KWH1(i) Then
                            YWidth1(7) = YWidth1(7) + Math.Abs(XX12(i) - YY12(i))
                        End If
                    Next i
                End If
            End If
            ' Same rule for slot 4, checked against slots 0 through 3.
            If KWH1(0) = KWH1(4) Then
            Else
                If KWH1(1) = KWH1(4) Then
                ElseIf KWH1(2) = KWH1(4) Then
                ElseIf KWH1(3) = KWH1(4) Then
                ElseIf KWH1(4) = 0 Then
                ElseIf LL = 1 Then
                    YWidth1(2) = XX12(4) : YWidth1(3) = YY12(4)
                    XX113(1) = KWH1(4) : YY113(1) = ShmHaba1(4)
                    LL = LL + 1
                    For i = 5 To 9
                        If KWH1(4) = KWH1(i) Then
                            YWidth1(3) = YWidth1(3) + Math.Abs(XX12(i) - YY12(i))
                        End If
                    Next i

                ElseIf LL = 2 Then
                    YWidth1(4) = XX12(4) : YWidth1(5) = YY12(4)
                    XX113(2) = KWH1(4) : YY113(2) = ShmHaba1(4)
                    LL = LL + 1
                    For i = 5 To 9
                        If KWH1(4) = KWH1(i) Then
                            YWidth1(5) = YWidth1(5) + Math.Abs(XX12(i) - YY12(i))
                        End If
                    Next i

                ElseIf LL = 3 Then
                    YWidth1(6) = XX12(4) : YWidth1(7) = YY12(4)
                    XX113(3) = KWH1(4) : YY113(3) = ShmHaba1(4)
                    LL = LL + 1
                    For i = 5 To 9
                        If KWH1(4) = KWH1(i) Then
                            YWidth1(7) = YWidth1(7) + Math.Abs(XX12(i) - YY12(i))
                        End If
                    Next i
                End If
            End If

            ' Same rule for slot 5, checked against slots 0 through 4.
            If KWH1(0) = KWH1(5) Then
            Else
                If KWH1(1) = KWH1(5) Then
                ElseIf KWH1(2) = KWH1(5) Then
                ElseIf KWH1(3) = KWH1(5) Then
                ElseIf KWH1(4) = KWH1(5) Then
                ElseIf KWH1(5) = 0 Then
                ElseIf LL = 1 Then
                    YWidth1(2) = XX12(5) : YWidth1(3) = YY12(5)
                    XX113(1) = KWH1(5) : YY113(1) = ShmHaba1(5)
                    LL = LL + 1
                    For i = 6 To 9
                        If KWH1(5) = KWH1(i) Then
                            YWidth1(3) = YWidth1(3) + Math.Abs(XX12(i) - YY12(i))
                        End If
                    Next i

                ElseIf LL = 2 Then
                    YWidth1(4) = XX12(5) : YWidth1(5) = YY12(5)
                    XX113(2) = KWH1(5) : YY113(2) = ShmHaba1(5)
                    LL = LL + 1
                    For i = 6 To 9
                        If KWH1(5) = KWH1(i) Then
                            YWidth1(5) = YWidth1(5) + Math.Abs(XX12(i) - YY12(i))
                        End If
                    Next i

                ElseIf LL = 3 Then
                    YWidth1(6) = XX12(5) : YWidth1(7) = YY12(5)
                    XX113(3) = KWH1(5) : YY113(3) = ShmHaba1(5)
                    LL = LL + 1
                    For i = 6 To 9
                        If KWH1(5) = KWH1(i) Then
                            YWidth1(7) = YWidth1(7) + Math.Abs(XX12(i) - YY12(i))
                        End If
                    Next i
                End If
            End If
            ' Slot 6 is the last slot that can open a group; slots 7 to 9 only add length to
            ' groups opened earlier.
            If KWH1(0) = KWH1(6) Then
            Else
                If KWH1(1) = KWH1(6) Then
                ElseIf KWH1(2) = KWH1(6) Then
                ElseIf KWH1(3) = KWH1(6) Then
                ElseIf KWH1(4) = KWH1(6) Then
                ElseIf KWH1(5) = KWH1(6) Then
                ElseIf KWH1(6) = 0 Then
                ElseIf LL = 1 Then
                    YWidth1(2) = XX12(6) : YWidth1(3) = YY12(6)
                    XX113(1) = KWH1(6) : YY113(1) = ShmHaba1(6)
                    LL = LL + 1
                    For i = 7 To 9
                        If KWH1(6) = KWH1(i) Then
                            YWidth1(3) = YWidth1(3) + Math.Abs(XX12(i) - YY12(i))
                        End If
                    Next i

                ElseIf LL = 2 Then
                    YWidth1(4) = XX12(6) : YWidth1(5) = YY12(6)
                    XX113(2) = KWH1(6) : YY113(2) = ShmHaba1(6)
                    LL = LL + 1
                    For i = 7 To 9
                        If KWH1(6) = KWH1(i) Then
                            YWidth1(5) = YWidth1(5) + Math.Abs(XX12(i) - YY12(i))
                        End If
                    Next i

                ElseIf LL = 3 Then
                    YWidth1(6) = XX12(6) : YWidth1(7) = YY12(6)
                    XX113(3) = KWH1(6) : YY113(3) = ShmHaba1(6)
                    LL = LL + 1
                    For i = 7 To 9
                        If KWH1(6) = KWH1(i) Then
                            YWidth1(7) = YWidth1(7) + Math.Abs(XX12(i) - YY12(i))
                        End If
                    Next i
                End If
            End If
            ' The same merge is repeated for segment 1, writing spans into YWidth2 and keys and
            ' weights into XX114/YY114.
            YWidth2(0) = XX14(0) : YWidth2(1) = YY14(0)
            XX114(0) = KWH2(0) : YY114(0) = ShmHaba2(0)
            LL = 1
            For i = 1 To 9
                If KWH2(0) = KWH2(i) Then
                    YWidth2(1) = YWidth2(1) + Math.Abs(XX14(i) - YY14(i))
                End If
            Next i
            If KWH2(0) = KWH2(1) Then
            Else
                If KWH2(1) = 0 Then
                Else
                    ' LL is always 1 at this point, so slot 1 opens group 1 whenever its key is
                    ' new and nonzero.
                    If LL = 1 Then
                        YWidth2(2) = XX14(1) : YWidth2(3) = YY14(1)
                        XX114(1) = KWH2(1) : YY114(1) = ShmHaba2(1)
                        LL = LL + 1
                        For i = 2 To 9
                            If KWH2(1) = KWH2(i) Then
                                YWidth2(3) = YWidth2(3) + Math.Abs(XX14(i) - YY14(i))
                            End If
                        Next i
                    End If
                End If
            End If
            ' Slot 2 for segment 1 follows the same rule as for segment 0.
            If KWH2(0) = KWH2(2) Then
            Else
                If KWH2(1) = KWH2(2) Then
                ElseIf KWH2(2) = 0 Then
                ElseIf LL = 1 Then
                    YWidth2(2) = XX14(2) : YWidth2(3) = YY14(2)
                    XX114(1) = KWH2(2) : YY114(1) = ShmHaba2(2)
                    LL = LL + 1
                    For i = 3 To 9
                        If KWH2(2) = KWH2(i) Then
                            YWidth2(3) = YWidth2(3) + Math.Abs(XX14(i) - YY14(i))
                        End If
                    Next i
                ElseIf LL = 2 Then
                    YWidth2(4) = XX14(2) : YWidth2(5) = YY14(2)
                    XX114(2) = KWH2(2) : YY114(2) = ShmHaba2(2)
                    LL = LL + 1
                    For i = 3 To 9
                        If KWH2(2) = KWH2(i) Then
                            YWidth2(5) = YWidth2(5) + Math.Abs(XX14(i) - YY14(i))
                        End If
                    Next i
                End If
            End If
            ' Slot 3 for segment 1; its group position depends on how many groups are already
            ' open.
            If KWH2(0) = KWH2(3) Then
            Else
                If KWH2(1) = KWH2(3) Then
                ElseIf KWH2(2) = KWH2(3) Then
                ElseIf KWH2(3) = 0 Then
                ElseIf LL = 1 Then
                    YWidth2(2) = XX14(3) : YWidth2(3) = YY14(3)
                    XX114(1) = KWH2(3) : YY114(1) = ShmHaba2(3)
                    LL = LL + 1
                    For i = 4 To 9
                        If KWH2(3) = KWH2(i) Then
                            YWidth2(3) = YWidth2(3) + Math.Abs(XX14(i) - YY14(i))
                        End If
                    Next i

                ElseIf LL = 2 Then
                    YWidth2(4) = XX14(3) : YWidth2(5) = YY14(3)
                    XX114(2) = KWH2(3) : YY114(2) = ShmHaba2(3)
                    LL = LL + 1
                    For i = 4 To 9
                        If KWH2(3) = KWH2(i) Then
                            YWidth2(5) = YWidth2(5) + Math.Abs(XX14(i) - YY14(i))
                        End If
                    Next i

                ElseIf LL = 3 Then
                    YWidth2(6) = XX14(3) : YWidth2(7) = YY14(3)
                    XX114(3) = KWH2(3) : YY114(3) = ShmHaba2(3)
                    LL = LL + 1
                    For i = 4 To 9
                        If KWH2(3) = KWH2(i) Then
                            YWidth2(7) = YWidth2(7) + Math.Abs(XX14(i) - YY14(i))
                        End If
                    Next i
                End If
            End If
            ' Slot 4 for segment 1, checked against slots 0 through 3.
            If KWH2(0) = KWH2(4) Then
            Else
                If KWH2(1) = KWH2(4) Then
                ElseIf KWH2(2) = KWH2(4) Then
                ElseIf KWH2(3) = KWH2(4) Then
                ElseIf KWH2(4) = 0 Then
                ElseIf LL = 1 Then
                    YWidth2(2) = XX14(4) : YWidth2(3) = YY14(4)
                    XX114(1) = KWH2(4) : YY114(1) = ShmHaba2(4)
                    LL = LL + 1
                    For i = 5 To 9
                        If KWH2(4) = KWH2(i) Then
                            YWidth2(3) = YWidth2(3) + Math.Abs(XX14(i) - YY14(i))
                        End If
                    Next i

                ElseIf LL = 2 Then
                    YWidth2(4) = XX14(4) : YWidth2(5) = YY14(4)
                    XX114(2) = KWH2(4) : YY114(2) = ShmHaba2(4)
                    LL = LL + 1
                    For i = 5 To 9
                        If KWH2(4) = KWH2(i) Then
                            YWidth2(5) = YWidth2(5) + Math.Abs(XX14(i) - YY14(i))
                        End If
                    Next i

                ElseIf LL = 3 Then
                    YWidth2(6) = XX14(4) : YWidth2(7) = YY14(4)
                    XX114(3) = KWH2(4) : YY114(3) = ShmHaba2(4)
                    LL = LL + 1
                    For i = 5 To 9
                        If KWH2(4) = KWH2(i) Then
                            YWidth2(7) = YWidth2(7) + Math.Abs(XX14(i) - YY14(i))
                        End If
                    Next i
                End If
            End If
            ' Slot 5 for segment 1, checked against slots 0 through 4.
            If KWH2(0) = KWH2(5) Then
            Else
                If KWH2(1) = KWH2(5) Then
                ElseIf KWH2(2) = KWH2(5) Then
                ElseIf KWH2(3) = KWH2(5) Then
                ElseIf KWH2(4) = KWH2(5) Then
                ElseIf KWH2(5) = 0 Then
                ElseIf LL = 1 Then
                    YWidth2(2) = XX14(5) : YWidth2(3) = YY14(5)
                    XX114(1) = KWH2(5) : YY114(1) = ShmHaba2(5)
                    LL = LL + 1
                    For i = 6 To 9
                        If KWH2(5) = KWH2(i) Then
                            YWidth2(3) = YWidth2(3) + Math.Abs(XX14(i) - YY14(i))
                        End If
                    Next i
                ElseIf LL = 2 Then
                    YWidth2(4) = XX14(5) : YWidth2(5) = YY14(5)
                    XX114(2) = KWH2(5) : YY114(2) = ShmHaba2(5)
                    LL = LL + 1
                    For i = 6 To 9
                        If KWH2(5) = KWH2(i) Then
                            YWidth2(5) = YWidth2(5) + Math.Abs(XX14(i) - YY14(i))
                        End If
                    Next i
                ElseIf LL = 3 Then
                    YWidth2(6) = XX14(5) : YWidth2(7) = YY14(5)
                    XX114(3) = KWH2(5) : YY114(3) = ShmHaba2(5)
                    LL = LL + 1
                    For i = 6 To 9
                        If KWH2(5) = KWH2(i) Then
                            YWidth2(7) = YWidth2(7) + Math.Abs(XX14(i) - YY14(i))
                        End If
                    Next i
                End If
            End If
            ' Slot 6 for segment 1 is the last slot that can open a group.
            If KWH2(0) = KWH2(6) Then
            Else
                If KWH2(1) = KWH2(6) Then
                ElseIf KWH2(2) = KWH2(6) Then
                ElseIf KWH2(3) = KWH2(6) Then
                ElseIf KWH2(4) = KWH2(6) Then
                ElseIf KWH2(5) = KWH2(6) Then
                ElseIf KWH2(6) = 0 Then
                ElseIf LL = 1 Then
                    YWidth2(2) = XX14(6) : YWidth2(3) = YY14(6)
                    XX114(1) = KWH2(6) : YY114(1) = ShmHaba2(6)
                    LL = LL + 1
                    For i = 7 To 9
                        If KWH2(6) = KWH2(i) Then
                            YWidth2(3) = YWidth2(3) + Math.Abs(XX14(i) - YY14(i))
                        End If
                    Next i
                ElseIf LL = 2 Then
                    YWidth2(4) = XX14(6) : YWidth2(5) = YY14(6)
                    XX114(2) = KWH2(6) : YY114(2) = ShmHaba2(6)
                    LL = LL + 1
                    For i = 7 To 9
                        If KWH2(6) = KWH2(i) Then
                            YWidth2(5) = YWidth2(5) + Math.Abs(XX14(i) - YY14(i))
                        End If
                    Next i
                ElseIf LL = 3 Then
                    YWidth2(6) = XX14(6) : YWidth2(7) = YY14(6)
                    XX114(3) = KWH2(6) : YY114(3) = ShmHaba2(6)
                    LL = LL + 1
                    For i = 7 To 9
                        If KWH2(6) = KWH2(i) Then
                            YWidth2(7) = YWidth2(7) + Math.Abs(XX14(i) - YY14(i))
                        End If
                    Next i
                End If
            End If
            ' Each segment's cost is the sum of weight times span over its four groups, and `<=`
            ' sends ties to segment 0. For example, segment 0 with weight 2 over span 100 costs
            ' 200, segment 1 with weight 1 over span 300 costs 300, so segment 0 wins.
            If YY113(0) * Math.Abs(YWidth1(0) - YWidth1(1)) + YY113(1) * Math.Abs(YWidth1(2) - YWidth1(3)) + _
                YY113(2) * Math.Abs(YWidth1(4) - YWidth1(5)) + YY113(3) * Math.Abs(YWidth1(6) - YWidth1(7)) <= _
                YY114(0) * Math.Abs(YWidth2(0) - YWidth2(1)) + YY114(1) * Math.Abs(YWidth2(2) - YWidth2(3)) + _
                YY114(2) * Math.Abs(YWidth2(4) - YWidth2(5)) + YY114(3) * Math.Abs(YWidth2(6) - YWidth2(7)) Then
                ' Group 0 is copied even if its span is zero.
                YukaBango(0) = XX113(0)
                YukaGoseiBairitu(0) = YY113(0)
                ' A group with zero span is written as key 0 and weight 0, and its YWidth1
                ' endpoints are zeroed.
                If Math.Abs(YWidth1(2) - YWidth1(3)) > 0 Then
                    YukaBango(1) = XX113(1)
                    YukaGoseiBairitu(1) = YY113(1)
                Else
                    YukaBango(1) = 0
                    YukaGoseiBairitu(1) = 0
                    YWidth1(2) = 0
                    YWidth1(3) = 0
                End If
                If Math.Abs(YWidth1(4) - YWidth1(5)) > 0 Then
                    YukaBango(2) = XX113(2)
                    YukaGoseiBairitu(2) = YY113(2)
                Else
                    YukaBango(2) = 0
                    YukaGoseiBairitu(2) = 0
                    YWidth1(4) = 0
                    YWidth1(5) = 0
                End If
                If Math.Abs(YWidth1(6) - YWidth1(7)) > 0 Then
                    YukaBango(3) = XX113(3)
                    YukaGoseiBairitu(3) = YY113(3)
                Else
                    YukaBango(3) = 0
                    YukaGoseiBairitu(3) = 0
                    YWidth1(6) = 0
                    YWidth1(7) = 0
                End If
            Else
                ' When segment 1 wins, its spans are copied into YWidth1, so callers read the
                ' chosen spans from YWidth1 in either case.
                YukaBango(0) = XX114(0)
                YukaGoseiBairitu(0) = YY114(0)
                YWidth1(0) = YWidth2(0)
                YWidth1(1) = YWidth2(1)
                ' A group with zero span is cleared to 0 in the outputs, as in the segment 0
                ' branch.
                If Math.Abs(YWidth2(2) - YWidth2(3)) > 0 Then
                    YukaBango(1) = XX114(1)
                    YukaGoseiBairitu(1) = YY114(1)
                    YWidth1(2) = YWidth2(2)
                    YWidth1(3) = YWidth2(3)
                Else
                    YukaBango(1) = 0
                    YukaGoseiBairitu(1) = 0
                    YWidth1(2) = 0
                    YWidth1(3) = 0
                End If
                If Math.Abs(YWidth2(4) - YWidth2(5)) > 0 Then
                    YukaBango(2) = XX114(2)
                    YukaGoseiBairitu(2) = YY114(2)
                    YWidth1(4) = YWidth2(4)
                    YWidth1(5) = YWidth2(5)
                Else
                    YukaBango(2) = 0
                    YukaGoseiBairitu(2) = 0
                    YWidth1(4) = 0
                    YWidth1(5) = 0
                End If
                ' Group 3 follows the same copy-or-clear rule as groups 1 and 2.
                If Math.Abs(YWidth2(6) - YWidth2(7)) > 0 Then
                    YukaBango(3) = XX114(3)
                    YukaGoseiBairitu(3) = YY114(3)
                    YWidth1(6) = YWidth2(6)
                    YWidth1(7) = YWidth2(7)
                Else
                    YukaBango(3) = 0
                    YukaGoseiBairitu(3) = 0
                    YWidth1(6) = 0
                    YWidth1(7) = 0
                End If
            End If
        End If
    End Sub
End Module
End Namespace
