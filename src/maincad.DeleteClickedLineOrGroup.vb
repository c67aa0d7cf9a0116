' Deletes the drawing element under the cursor from ma.mh.CadData, or the group of rows it belongs
' to, depending on the work mode in ma.mh.WorkSentakuSyile and the picked row's type code in
' column 0. PickNearestElement runs first, and the other pickers are tried only when it finds
' nothing. Before a row is zeroed it is copied out: either into imz with the count in ina, or into
' inj with the count in ink, and the inj paths also enable the 戻る toolbar button and menu item.
' Each successful path ends with CompactDrawingTables and ma.mh.TansenSakujoChk = True. A miss
' clears imz row 1, resets ina and sets that flag to False.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the number of rows last copied into inj. Each inj fill first sets it to 0; the imz
    ''' paths never change it.
    ''' </summary>
    Private ink As Integer
    Private Sub DeleteClickedLineOrGroup()
        '単線削除
        Dim s(15) As Object
        Dim d1 As Integer
        ' Used only by the ray-picker path, where it holds column 9 of the row that
        ' PickClosedShapeByRay chose.
        Dim sw As Integer
        sw = 0
        ' PickedCadRow is tested right after this call; zero takes the Else path, which tries the other
        ' pickers.
        Call PickNearestElement()
        If PickedCadRow <> 0 Then
            ' In mode 1 any row type is accepted. The single row goes to imz(1), and control then
            ' falls through to Cancel.
            If ma.mh.WorkSentakuSyile = 1 Then
                For s1 As Integer = 0 To 15
                    imz(1, s1) = ma.mh.CadData(PickedCadRow, s1)
                    ma.mh.CadData(PickedCadRow, s1) = 0
                Next
                ina = 1
            ElseIf ma.mh.WorkSentakuSyile = 8 Then
                ' Mode 8 accepts only type 14 rows and removes every type 14 row that shares the
                ' picked row's column 9 value.
                If ma.mh.CadData(PickedCadRow, 0) = 14 Then
                    ink = 0
                    ' inj rows 0 to 100 are cleared first so that entries beyond the new count do
                    ' not survive from an earlier group removal.
                    For s1 As Integer = 0 To 100
                        For s2 As Integer = 0 To 15
                            inj(s1, s2) = 0
                        Next
                    Next
                    s(9) = ma.mh.CadData(PickedCadRow, 9)
                    d1 = 0
                    ' The scan covers rows 1 to LineCount and includes the picked row itself.
                    ' Example: if the picked row has 3 in column 9 and rows 4, 9 and 15 are type
                    ' 14 with 3 in column 9, they land in inj(1..3) and ink becomes 3.
                    For s1 As Integer = 1 To ma.mh.LineCount
                        If ma.mh.CadData(s1, 0) = 14 And ma.mh.CadData(s1, 9) = s(9) Then
                            d1 += 1
                            For s2 As Integer = 0 To 15
                                inj(d1, s2) = ma.mh.CadData(s1, s2)
                                ma.mh.CadData(s1, s2) = 0
                            Next
                        End If
                    Next
                    ink = d1
                    ToolStrip戻る.Enabled = True
                    戻るToolStripMenuItem.Enabled = True
                Else
                    ' Any other type is rejected here with a beep, and the method exits without
                    ' compacting.
                    PickedCadRow = 0
                    Call System.Console.Beep()
                    Exit Sub
                End If
            ElseIf ma.mh.WorkSentakuSyile = 12 Then
                ' A type 1 row jumps to Cancel_0, so PickedCadRow still holds the zeroed row when
                ' CompactDrawingTables runs. Any other type goes to Cancel with no row removed,
                ' but compaction and TansenSakujoChk = True still follow.
                If ma.mh.CadData(PickedCadRow, 0) = 1 Then
                    For s1 As Integer = 0 To 15
                        imz(1, s1) = ma.mh.CadData(PickedCadRow, s1)
                        ma.mh.CadData(PickedCadRow, s1) = 0
                    Next
                    ina = 1
                    GoTo Cancel_0
                Else
                    GoTo Cancel
                End If
            ElseIf ma.mh.WorkSentakuSyile = 13 Then
                ' Mode 13 is handled exactly like mode 12.
                If ma.mh.CadData(PickedCadRow, 0) = 1 Then
                    For s1 As Integer = 0 To 15
                        imz(1, s1) = ma.mh.CadData(PickedCadRow, s1)
                        ma.mh.CadData(PickedCadRow, s1) = 0
                    Next
                    ina = 1
                    GoTo Cancel_0
                Else
                    GoTo Cancel
                End If
            ElseIf ma.mh.WorkSentakuSyile = 9 Then
                ' Mode 9 accepts type 1 or 41. Any other type leaves the data untouched, gives no
                ' beep, and still falls through to Cancel.
                If ma.mh.CadData(PickedCadRow, 0) = 1 Or ma.mh.CadData(PickedCadRow, 0) = 41 Then
                    For s1 As Integer = 0 To 15
                        imz(1, s1) = ma.mh.CadData(PickedCadRow, s1)
                        ma.mh.CadData(PickedCadRow, s1) = 0
                    Next
                    ina = 1
                End If
            ElseIf ma.mh.WorkSentakuSyile = 11 Then
                If ma.mh.CadData(PickedCadRow, 0) = 1 Then
                    For s1 As Integer = 0 To 15
                        imz(1, s1) = ma.mh.CadData(PickedCadRow, s1)
                        ma.mh.CadData(PickedCadRow, s1) = 0
                    Next
                    ina = 1
                    GoTo Cancel
                ElseIf ma.mh.CadData(PickedCadRow, 0) = 12 Then
                    ' Mode 11 sends type 12 and type 13 rows to inj, so they become undoable
                    ' through 戻る. Type 1 rows go to imz.
                    ink = 0
                    For s1 As Integer = 0 To 15
                        inj(1, s1) = 0
                    Next
                    For s1 As Integer = 0 To 15
                        ' A type 12 row is removed alone, so ink is set to exactly 1.
                        inj(1, s1) = ma.mh.CadData(PickedCadRow, s1)
                        ma.mh.CadData(PickedCadRow, s1) = 0
                    Next
                    ink = 1
                    ToolStrip戻る.Enabled = True
                    戻るToolStripMenuItem.Enabled = True

                    GoTo Cancel
                ElseIf ma.mh.CadData(PickedCadRow, 0) = 13 Then
                    ink = 0
                    For s1 As Integer = 0 To 100
                        For s2 As Integer = 0 To 15
                            inj(s1, s2) = 0
                        Next
                    Next
                    ' A type 13 row removes its whole column 9 group, as type 14 does in mode 8.
                    s(9) = ma.mh.CadData(PickedCadRow, 9)
                    d1 = 0
                    For s1 As Integer = 1 To ma.mh.LineCount
                        If ma.mh.CadData(s1, 0) = 13 And ma.mh.CadData(s1, 9) = s(9) Then
                            d1 += 1
                            For s2 As Integer = 0 To 15
                                inj(d1, s2) = ma.mh.CadData(s1, s2)
                                ma.mh.CadData(s1, s2) = 0
                            Next
                        End If
                    Next
                    ink = d1
                    ToolStrip戻る.Enabled = True
                    戻るToolStripMenuItem.Enabled = True

                    GoTo Cancel
                Else
                    ' In mode 11, any type other than 1, 12 or 13 is rejected with a beep.
                    PickedCadRow = 0
                    Call System.Console.Beep()
                    Exit Sub
                End If
            ElseIf ma.mh.WorkSentakuSyile = 0 Then
                If ma.mh.CadData(PickedCadRow, 0) = 1 Then
                    For s1 As Integer = 0 To 15
                        imz(1, s1) = ma.mh.CadData(PickedCadRow, s1)
                        ma.mh.CadData(PickedCadRow, s1) = 0
                    Next
                    ina = 1
                    GoTo Cancel
                ElseIf ma.mh.CadData(PickedCadRow, 0) = 2 Then
                    ' CheckＤＦ床面積 is unchecked whenever a type 2, 5 or 500 shape is removed in mode
                    ' 0.
                    CheckＤＦ床面積.Checked = False
                    For s1 As Integer = 0 To 15
                        s(s1) = ma.mh.CadData(PickedCadRow, s1)
                    Next
                    d1 = 0
                    ' Example: the picked row has 7 in column 9, and rows 3, 8, 12, 20 and 25 are
                    ' type 2 with 7 in column 9. Rows 3, 8, 12 and 20 go to imz(1..4) and are
                    ' zeroed. At row 20, d1 reaches 4, and row 25 is left in place.
                    For s1 As Integer = 1 To ma.mh.LineCount
                        If ma.mh.CadData(s1, 0) = 2 And ma.mh.CadData(s1, 9) = s(9) Then
                            d1 += 1
                            For s2 As Integer = 0 To 15
                                imz(d1, s2) = ma.mh.CadData(s1, s2)
                                ma.mh.CadData(s1, s2) = 0
                            Next
                            ' ina is set only when the fourth match is found. With fewer matches,
                            ' the rows are still zeroed, but ina is not assigned on this path.
                            If d1 = 4 Then
                                ina = 4
                                GoTo Cancel
                            End If
                        End If
                    Next
                    GoTo Cancel
                ElseIf ma.mh.CadData(PickedCadRow, 0) = 5 Then
                    CheckＤＦ床面積.Checked = False
                    For s1 As Integer = 0 To 15
                        s(s1) = ma.mh.CadData(PickedCadRow, s1)
                    Next
                    d1 = 0
                    For s1 As Integer = 1 To ma.mh.LineCount
                        If ma.mh.CadData(s1, 0) = 5 And ma.mh.CadData(s1, 9) = s(9) Then
                            d1 += 1
                            For s2 As Integer = 0 To 15
                                imz(d1, s2) = ma.mh.CadData(s1, s2)
                                ma.mh.CadData(s1, s2) = 0
                            Next
                            ' Type 5 groups are capped at three rows in the same way.
                            If d1 = 3 Then
                                ina = 3
                                GoTo Cancel
                            End If
                        End If
                    Next
                    GoTo Cancel
                ElseIf ma.mh.CadData(PickedCadRow, 0) = 500 Then
                    CheckＤＦ床面積.Checked = False
                    For s1 As Integer = 0 To 15
                        s(s1) = ma.mh.CadData(PickedCadRow, s1)
                    Next
                    d1 = 0
                    ' Type 500 groups have no cap. Every matching row is moved, and ina takes the
                    ' final count.
                    For s1 As Integer = 1 To ma.mh.LineCount
                        If ma.mh.CadData(s1, 0) = 500 And ma.mh.CadData(s1, 9) = s(9) Then
                            d1 += 1
                            For s2 As Integer = 0 To 15
                                imz(d1, s2) = ma.mh.CadData(s1, s2)
                                ma.mh.CadData(s1, s2) = 0
                            Next
                        End If
                    Next
                    ina = d1
                    GoTo Cancel
                Else
                    PickedCadRow = 0
                    Call System.Console.Beep()
                    Exit Sub
                End If
            ElseIf ma.mh.WorkSentakuSyile = 6 Then
                If ma.mh.CadData(PickedCadRow, 0) = 1 Then
                    For s1 As Integer = 0 To 15
                        imz(1, s1) = ma.mh.CadData(PickedCadRow, s1)
                        ma.mh.CadData(PickedCadRow, s1) = 0
                    Next
                    ina = 1
                ElseIf ma.mh.CadData(PickedCadRow, 0) = 10 Then
                    CheckＤＦ床面積.Checked = False
                    ' When Radio小屋裏 is checked, type 10 rows whose column 15 has a nonzero Val are
                    ' rejected. When Radio太陽Ｐ is checked, only rows whose column 15 is 1 are
                    ' accepted. With neither checked, no filter applies.
                    If Radio小屋裏.Checked = True Then
                        If Val(ma.mh.CadData(PickedCadRow, 15)) <> 0 Then
                            PickedCadRow = 0
                            Call System.Console.Beep()
                            Exit Sub
                        End If
                    ElseIf Radio太陽Ｐ.Checked = True Then
                        If Val(ma.mh.CadData(PickedCadRow, 15)) = 1 Then
                        Else
                            PickedCadRow = 0
                            Call System.Console.Beep()
                            Exit Sub
                        End If
                    End If
                    For s1 As Integer = 0 To 15
                        s(s1) = ma.mh.CadData(PickedCadRow, s1)
                    Next
                    d1 = 0
                    ' Up to four matching type 10 rows are moved to imz. Exit For ends the scan at
                    ' the fourth, and control falls through to Cancel.
                    For s1 As Integer = 1 To ma.mh.LineCount
                        If ma.mh.CadData(s1, 0) = 10 And ma.mh.CadData(s1, 9) = s(9) Then
                            d1 += 1
                            For s2 As Integer = 0 To 15
                                imz(d1, s2) = ma.mh.CadData(s1, s2)
                                ma.mh.CadData(s1, s2) = 0
                            Next
                            If d1 = 4 Then
                                ina = 4
                                Exit For
                            End If
                        End If
                    Next
                Else
                    PickedCadRow = 0
                    Call System.Console.Beep()
                    Exit Sub
                End If
            End If
' Cancel resets PickedCadRow. Jumping to Cancel_0 instead keeps PickedCadRow at the deleted row index when CompactDrawingTables runs.
Cancel:
            PickedCadRow = 0
Cancel_0:
            Call CompactDrawingTables()
            ' Every path of the hit branch that does not beep and exit arrives here, including
            ' mode and type combinations that removed nothing.
            ma.mh.TansenSakujoChk = True
        Else
            ' Nothing was hit directly, so the other pickers are tried in this order: PickKaku4Zone, PickKaku4Room,
            ' PickKaku3Triangle, PickClosedShapeByRay. The first one that leaves ina nonzero ends the method as a successful
            ' deletion.
            If (ma.mh.WorkSentakuSyile = 0 Or ma.mh.WorkSentakuSyile = 6) And ma.mh.Kaku4Count <> 0 Then
                ' The quadrilateral pickers run only in modes 0 and 6, and only when
                ' ma.mh.Kaku4Count is nonzero. Each one reports a hit through ina.
                Call PickKaku4Zone()
                If ina <> 0 Then
                    CheckＤＦ床面積.Checked = False
                    Call CompactDrawingTables()
                    ma.mh.TansenSakujoChk = True
                    Exit Sub
                Else
                    Call PickKaku4Room()
                    If ina <> 0 Then
                        CheckＤＦ床面積.Checked = False
                        Call CompactDrawingTables()
                        ma.mh.TansenSakujoChk = True
                        Exit Sub
                    End If
                End If
            End If
            ' The triangle picker runs only in mode 0, and only when ma.mh.Kaku3Count is nonzero.
            If ma.mh.WorkSentakuSyile = 0 And ma.mh.Kaku3Count <> 0 Then
                ' Situmei2 is cleared before PickKaku3Triangle runs.
                ma.mh.Situmei2 = ""
                Call PickKaku3Triangle()
                If ina = 0 Then
                Else
                    CheckＤＦ床面積.Checked = False
                    Call CompactDrawingTables()
                    ma.mh.TansenSakujoChk = True
                    Exit Sub
                End If
            End If
            If ma.mh.WorkSentakuSyile = 0 And ma.mh.TakakuYukaCount <> 0 Then
                Call PickClosedShapeByRay()
                ' The ray picker reports through PickedCadRow, and its hit counts only if that row
                ' is type 500. The whole column 9 group is then collected with no cap, matching
                ' the type 500 case above.
                If PickedCadRow > 0 And ma.mh.CadData(PickedCadRow, 0) = 500 Then
                    ina = 0
                    d1 = 0
                    sw = ma.mh.CadData(PickedCadRow, 9) 'YB
                    For s1 As Integer = 1 To ma.mh.LineCount
                        If ma.mh.CadData(s1, 9) = sw And ma.mh.CadData(s1, 0) = 500 Then
                            d1 += 1
                            For s2 As Integer = 0 To 15
                                imz(d1, s2) = ma.mh.CadData(s1, s2)
                                ma.mh.CadData(s1, s2) = 0
                            Next
                        End If
                    Next
                    ina = d1
                    If ina <> 0 Then
                        CheckＤＦ床面積.Checked = False
                        Call CompactDrawingTables()
                        ma.mh.TansenSakujoChk = True
                        Exit Sub
                    End If
                End If
            End If
AtoCancel:
            ' Reached when every picker misses, or when the ray pick finds no type 500 row. Only
            ' imz row 1 is cleared before ina and the flag are reset.
            For s1 As Integer = 0 To 15
                imz(1, s1) = 0
            Next
            ma.mh.TansenSakujoChk = False
            ina = 0
            ' Modes 12 and 13 miss silently; every other mode beeps.
            If ma.mh.WorkSentakuSyile = 12 Or ma.mh.WorkSentakuSyile = 13 Then
            Else
                Call System.Console.Beep()
            End If
        End If
    End Sub

End Class
