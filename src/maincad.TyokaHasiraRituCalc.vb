' Computes, for the drawing rows in ma.mh.CadData, what fraction of one group's points coincide
' with points of another group, and writes the ratios to ma.mh.TyokaHasiraRitu(1) and (2). Each
' pass first collects into ListBox1, used as scratch storage, the distinct start and end points of
' rows of type 4, 41 or 6 with a given column-8 value. It then counts how many of those points lie
' within ma.mh.SakuzuGosa of a point on rows with the next lower column-8 value. The first pass
' compares value 2 with 1, and the second compares 3 with 2, only when ma.mh.Kaidate is not 1.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ratios are truncated to two decimals, and all three entries stay zero whenever a guard below
    ''' exits early.
    ''' </summary>
    Private Sub CalcTyokaHasiraRitu() '重複チェック
        Dim i, j As Integer
        Dim a2 As Object
        Dim gx1, gy1 As Single
        Dim aa As String

        gx1 = 0.0F
        gy1 = 0.0F
        aa = ""

        ' Resetting before the guards means an early exit never leaves ratios from an earlier
        ' drawing.
        For i = 0 To 2
            ma.mh.TyokaHasiraRitu(i) = 0
        Next i

        If ma.mh.Kaidate = 0 Then
            Exit Sub
        End If
        If ma.mh.LineCount = 0 Then
            Exit Sub
        End If
        If Radio枠組壁工法.Checked = True Then
            Exit Sub
        End If

        ' The list is emptied only after the guards pass, so an early exit leaves its previous
        ' contents in place.
        ListBox1.Items.Clear()
        For i = 1 To ma.mh.LineCount
            ' Only rows with column 8 equal to 2 feed the first list, and each one contributes its
            ' start point from columns 1 and 2.
            If ma.mh.CadData(i, 8) = 2 And (ma.mh.CadData(i, 0) = 4 Or ma.mh.CadData(i, 0) = 41 Or ma.mh.CadData(i, 0) = 6) Then
                If ListBox1.Items.Count = 0 Then
                    ' Points are stored as text, each coordinate shifted by 50000 and joined by
                    ' ma.ml.lnb, so x 1200 and y 300 become "51200", lnb, "50300". Every reader
                    ' splits on the first lnb and subtracts 50000 again.
                    aa = Val(ma.mh.CadData(i, 1)) + 50000 & ma.ml.lnb & Val(ma.mh.CadData(i, 2)) + 50000
                    ListBox1.Items.Add(aa)
                Else
                    For j = 0 To ListBox1.Items.Count - 1
                        aa = ListBox1.Items(j).ToString
                        ' The text before the separator gives x, and the text after it gives y.
                        gx1 = Val(Strings.Left(aa, InStr(aa, ma.ml.lnb) - 1)) - 50000
                        gy1 = Val(Mid(aa, InStr(aa, ma.ml.lnb) + 1)) - 50000
                        ' Two points count as the same when both coordinates differ by at most
                        ' SakuzuGosa, an inclusive square window. With SakuzuGosa 5, a stored x of
                        ' 1000 matches any new x from 995 to 1005.
                        If gx1 >= ma.mh.CadData(i, 1) - ma.mh.SakuzuGosa And gx1 <= ma.mh.CadData(i, 1) + ma.mh.SakuzuGosa And gy1 >= ma.mh.CadData(i, 2) - ma.mh.SakuzuGosa And gy1 <= ma.mh.CadData(i, 2) + ma.mh.SakuzuGosa Then
                            ' A match skips adding the start point but still reaches the end-point
                            ' check at loot1.
                            GoTo loot1
                        End If
                    Next j
                    aa = Val(ma.mh.CadData(i, 1)) + 50000 & ma.ml.lnb & Val(ma.mh.CadData(i, 2)) + 50000
                    ListBox1.Items.Add(aa)
                End If
loot1:
                ' Only types 4 and 41 carry an end point in columns 3 and 4, so type 6 rows add
                ' just their start point.
                If ma.mh.CadData(i, 0) = 4 Or ma.mh.CadData(i, 0) = 41 Then
                    If ListBox1.Items.Count = 0 Then
                        aa = Val(ma.mh.CadData(i, 3)) + 50000 & ma.ml.lnb & Val(ma.mh.CadData(i, 4)) + 50000
                        ListBox1.Items.Add(aa)
                    Else
                        For j = 0 To ListBox1.Items.Count - 1
                            aa = ListBox1.Items(j).ToString
                            gx1 = Val(Strings.Left(aa, InStr(aa, ma.ml.lnb) - 1)) - 50000
                            gy1 = Val(Mid(aa, InStr(aa, ma.ml.lnb) + 1)) - 50000
                            If gx1 >= ma.mh.CadData(i, 3) - ma.mh.SakuzuGosa And gx1 <= ma.mh.CadData(i, 3) + ma.mh.SakuzuGosa And gy1 >= ma.mh.CadData(i, 4) - ma.mh.SakuzuGosa And gy1 <= ma.mh.CadData(i, 4) + ma.mh.SakuzuGosa Then
                                ' loot2 sits just before Next i, so a duplicate end point simply
                                ' moves on to the next row.
                                GoTo loot2
                            End If
                        Next j
                        aa = Val(ma.mh.CadData(i, 3)) + 50000 & ma.ml.lnb & Val(ma.mh.CadData(i, 4)) + 50000
                        ListBox1.Items.Add(aa)
                    End If
                End If
            End If
loot2:
        Next i
        '1階の重複配置チェック

        a2 = 0
        ' Each collected point is compared with the start and end points of rows whose column 8 is
        ' 1.
        For j = 0 To ListBox1.Items.Count - 1
            aa = ListBox1.Items(j).ToString
            gx1 = Val(Strings.Left(aa, InStr(aa, ma.ml.lnb) - 1)) - 50000
            gy1 = Val(Mid(aa, InStr(aa, ma.ml.lnb) + 1)) - 50000
            For i = 1 To ma.mh.LineCount
                If ma.mh.CadData(i, 8) = 1 And (ma.mh.CadData(i, 0) = 4 Or ma.mh.CadData(i, 0) = 41 Or ma.mh.CadData(i, 0) = 6) Then
                    If gx1 >= ma.mh.CadData(i, 1) - ma.mh.SakuzuGosa And gx1 <= ma.mh.CadData(i, 1) + ma.mh.SakuzuGosa And gy1 >= ma.mh.CadData(i, 2) - ma.mh.SakuzuGosa And gy1 <= ma.mh.CadData(i, 2) + ma.mh.SakuzuGosa Then
                        a2 = a2 + 1
                        ' Jumping to loot3 ends the search after the first match, so each point
                        ' adds at most one and a2 never exceeds the list count.
                        GoTo loot3
                    End If
                End If
                ' This check is separate from the start-point check so that the end point is still
                ' tried when the start point did not match.
                If ma.mh.CadData(i, 8) = 1 And (ma.mh.CadData(i, 0) = 4 Or ma.mh.CadData(i, 0) = 41) Then
                    If gx1 >= ma.mh.CadData(i, 3) - ma.mh.SakuzuGosa And gx1 <= ma.mh.CadData(i, 3) + ma.mh.SakuzuGosa And gy1 >= ma.mh.CadData(i, 4) - ma.mh.SakuzuGosa And gy1 <= ma.mh.CadData(i, 4) + ma.mh.SakuzuGosa Then
                        a2 = a2 + 1
                        GoTo loot3
                    End If
                End If
            Next i
loot3:
        Next j
        ' The zero branch also avoids dividing by the count when the list is empty.
        If a2 = 0 Then
            ma.mh.TyokaHasiraRitu(1) = 0
        Else
            ' The value is cut, not rounded, to two decimals. For example, 7 matches of 9 points
            ' gives 0.777…, times 100 is 77.77, Fix gives 77, and the result is 0.77.
            ma.mh.TyokaHasiraRitu(1) = Fix((a2 / ListBox1.Items.Count) * 100) / 100
        End If

        ' When Kaidate is 1, the method stops here and entry 2 keeps the zero from the reset.
        If ma.mh.Kaidate = 1 Then
            Exit Sub
        End If
        '2階の重複配置チェック

        ListBox1.Items.Clear()
        ' ListBox1 is rebuilt by the same rules from rows whose column 8 is 3, and the points from
        ' the first pass are gone.
        For i = 1 To ma.mh.LineCount
            If ma.mh.CadData(i, 8) = 3 And (ma.mh.CadData(i, 0) = 4 Or ma.mh.CadData(i, 0) = 41 Or ma.mh.CadData(i, 0) = 6) Then
                If ListBox1.Items.Count = 0 Then
                    aa = Val(ma.mh.CadData(i, 1)) + 50000 & ma.ml.lnb & Val(ma.mh.CadData(i, 2)) + 50000
                    ListBox1.Items.Add(aa)
                Else
                    For j = 0 To ListBox1.Items.Count - 1
                        aa = ListBox1.Items(j).ToString
                        gx1 = Val(Strings.Left(aa, InStr(aa, ma.ml.lnb) - 1)) - 50000
                        gy1 = Val(Mid(aa, InStr(aa, ma.ml.lnb) + 1)) - 50000
                        If gx1 >= ma.mh.CadData(i, 1) - ma.mh.SakuzuGosa And gx1 <= ma.mh.CadData(i, 1) + ma.mh.SakuzuGosa And gy1 >= ma.mh.CadData(i, 2) - ma.mh.SakuzuGosa And gy1 <= ma.mh.CadData(i, 2) + ma.mh.SakuzuGosa Then
                            GoTo loot4
                        End If
                    Next j
                    aa = Val(ma.mh.CadData(i, 1)) + 50000 & ma.ml.lnb & Val(ma.mh.CadData(i, 2)) + 50000
                    ListBox1.Items.Add(aa)
                End If
loot4:
                If ma.mh.CadData(i, 0) = 4 Or ma.mh.CadData(i, 0) = 41 Then
                    If ListBox1.Items.Count = 0 Then
                        aa = Val(ma.mh.CadData(i, 3)) + 50000 & ma.ml.lnb & Val(ma.mh.CadData(i, 4)) + 50000
                        ListBox1.Items.Add(aa)
                    Else
                        For j = 0 To ListBox1.Items.Count - 1
                            aa = ListBox1.Items(j).ToString
                            gx1 = Val(Strings.Left(aa, InStr(aa, ma.ml.lnb) - 1)) - 50000
                            gy1 = Val(Mid(aa, InStr(aa, ma.ml.lnb) + 1)) - 50000
                            If gx1 >= ma.mh.CadData(i, 3) - ma.mh.SakuzuGosa And gx1 <= ma.mh.CadData(i, 3) + ma.mh.SakuzuGosa And gy1 >= ma.mh.CadData(i, 4) - ma.mh.SakuzuGosa And gy1 <= ma.mh.CadData(i, 4) + ma.mh.SakuzuGosa Then
                                GoTo loot5
                            End If
                        Next j
                        aa = Val(ma.mh.CadData(i, 3)) + 50000 & ma.ml.lnb & Val(ma.mh.CadData(i, 4)) + 50000
                        ListBox1.Items.Add(aa)
                    End If
                End If
            End If
loot5:
        Next i
        '2階の1階との重複配置チェック

        a2 = 0
        For j = 0 To ListBox1.Items.Count - 1
            aa = ListBox1.Items(j).ToString
            gx1 = Val(Strings.Left(aa, InStr(aa, ma.ml.lnb) - 1)) - 50000
            gy1 = Val(Mid(aa, InStr(aa, ma.ml.lnb) + 1)) - 50000
            For i = 1 To ma.mh.LineCount
                ' The new points are matched against rows with column-8 value 2, the same rows
                ' that built the first list.
                If ma.mh.CadData(i, 8) = 2 And (ma.mh.CadData(i, 0) = 4 Or ma.mh.CadData(i, 0) = 41 Or ma.mh.CadData(i, 0) = 6) Then
                    If gx1 >= ma.mh.CadData(i, 1) - ma.mh.SakuzuGosa And gx1 <= ma.mh.CadData(i, 1) + ma.mh.SakuzuGosa And gy1 >= ma.mh.CadData(i, 2) - ma.mh.SakuzuGosa And gy1 <= ma.mh.CadData(i, 2) + ma.mh.SakuzuGosa Then
                        a2 = a2 + 1
                        GoTo loot6
                    End If
                End If
                If ma.mh.CadData(i, 8) = 2 And (ma.mh.CadData(i, 0) = 4 Or ma.mh.CadData(i, 0) = 41) Then
                    If gx1 >= ma.mh.CadData(i, 3) - ma.mh.SakuzuGosa And gx1 <= ma.mh.CadData(i, 3) + ma.mh.SakuzuGosa And gy1 >= ma.mh.CadData(i, 4) - ma.mh.SakuzuGosa And gy1 <= ma.mh.CadData(i, 4) + ma.mh.SakuzuGosa Then
                        a2 = a2 + 1
                        GoTo loot6
                    End If
                End If
            Next i
loot6:
        Next j
        If a2 = 0 Then
            ma.mh.TyokaHasiraRitu(2) = 0
        Else
            ' Each point counts at most once, so this ratio also lies between 0 and 1.
            ma.mh.TyokaHasiraRitu(2) = Fix((a2 / ListBox1.Items.Count) * 100) / 100
        End If
    End Sub
End Class
