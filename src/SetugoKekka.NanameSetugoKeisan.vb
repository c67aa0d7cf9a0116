Partial Public Class SetugoKekka
    Inherits Form

    ''' <summary>
    ''' For each diagonal-brace case, recomputes joint values and writes them into the grid cells
    ''' whose column-grid coordinates match. A cell keeps the larger value across cases. Afterwards,
    ''' direction-1 cells that direction 2 outranks are marked and cleared.
    ''' </summary>
    Private Sub NanameSetugoKeisan()
        Dim n As Integer

        Dim jTmp, jTmp2, jTmp3 As String

        Dim x, y, pcount As Integer

        Dim xMax, yMax

        jTmp = ""
        jTmp2 = ""
        jTmp3 = ""


        ' With no diagonal cases, the result grids are left exactly as they are.
        If ma.mh.NanameSinCount = 0 Then
            Exit Sub
        End If

        ma.mh.JikuHyoji = 3

        ' Only the first 50 grid lines in each direction are scanned (indices 0 to 49).
        If ListBox1.Items.Count < 51 Then
            xMax = ListBox1.Items.Count - 1
        Else
            xMax = 49
        End If

        If ListBox2.Items.Count < 51 Then
            yMax = ListBox2.Items.Count - 1
        Else
            yMax = 49
        End If


        For n = 1 To ma.mh.NanameSinCount

            ' Spreads a fixed 20 progress units over the cases, e.g. 4 cases add 5 each.
            My.Forms.maincad.ProgressBar進捗.Value = My.Forms.maincad.ProgressBar進捗.Value + 20 / ma.mh.NanameSinCount

            ' Cleared per case so rows from the previous case cannot be matched again.
            For x = 0 To 53
                For y = 0 To 30
                    ma.mh.KenkokuSetugo1(x, y) = 0
                    ma.mh.KenkokuSetugo2(x, y) = 0
                Next
            Next

            ma.mh.NTori = n
            Call SinDanenKettei()
            Call SetugoKeisanAll()

            For pcount = 1 To ma.mh.KenkokuSetugoCount

                For x = 0 To xMax
                    For y = 0 To yMax

                        jTmp2 = ""
                        If Val(ma.mh.KenkokuSetugo1(pcount, 15)) = 0 Then
                            jTmp2 = ma.mh.KenkokuSetugo1(pcount, 15)
                        End If

                        jTmp3 = ""
                        If Val(ma.mh.KenkokuSetugo2(pcount, 15)) = 0 Then
                            jTmp3 = ma.mh.KenkokuSetugo2(pcount, 15)
                        End If


                        ' Row 0 holds x coordinates and column 0 holds y coordinates, both offset
                        ' by 2. A joint matches when both lie within SakuzuGosa, and only when its
                        ' column 15 compares equal to HanteiMoji.
                        If Val(ma.mh.SetugoKekka1(x + 2, 0)) >= Val(ma.mh.KenkokuSetugo1(pcount, 1)) - ma.mh.SakuzuGosa And _
                            Val(ma.mh.SetugoKekka1(x + 2, 0)) <= Val(ma.mh.KenkokuSetugo1(pcount, 1)) + ma.mh.SakuzuGosa And _
                            Val(ma.mh.SetugoKekka1(0, y + 2)) >= Val(ma.mh.KenkokuSetugo1(pcount, 16)) - ma.mh.SakuzuGosa And _
                            Val(ma.mh.SetugoKekka1(0, y + 2)) <= Val(ma.mh.KenkokuSetugo1(pcount, 16)) + ma.mh.SakuzuGosa And _
                             jTmp2 = ma.ml.HanteiMoji() Then



                            If Val(ma.mh.KenkokuSetugo1(pcount, 23)) = 0 Then
                                ' Overwrite only an empty cell or a smaller value, so the
                                ' strongest case wins.
                                If Val(ma.mh.SetugoKekka1(x + 2, y + 2)) = 0 Or _
                                    Val(ma.mh.SetugoKekka1(x + 2, y + 2)) < Val(ma.mh.KenkokuSetugo1(pcount, 11)) Then


                                    If ma.mh.KenkokuSetugo1(pcount, 11) < 0 Then
                                        ' Rounds half away from zero to two decimals. For example,
                                        ' -1.236 gives Fix(-124.1)/100 = -1.24, and 2.346 gives
                                        ' Fix(235.1)/100 = 2.35.
                                        ma.mh.SetugoKekka1(x + 2, y + 2) = Fix((ma.mh.KenkokuSetugo1(pcount, 11) * 100 - 0.5)) / 100
                                    Else
                                        ma.mh.SetugoKekka1(x + 2, y + 2) = Fix((ma.mh.KenkokuSetugo1(pcount, 11) * 100 + 0.5)) / 100
                                    End If

                                    ' A larger positive entered value keeps its own label,
                                    ' prefixed with KanaKigou. Otherwise the computed label is
                                    ' shown.
                                    If Val(ma.mh.SetugoKekka1(x + 2, y + 2)) < Val(ma.mh.NchiNyuroku1(x + 1, y + 1)) And _
                                        Val(ma.mh.NchiNyuroku1(x + 1, y + 1)) > 0 Then
                                        ma.mh.Hyo3Kekka1(x + 2, y + 2) = ma.ml.KanaKigou() & ma.mh.KanaNyuroku1(x + 1, y + 1)
                                    Else
                                        ma.mh.Hyo3Kekka1(x + 2, y + 2) = ma.mh.KenkokuSetugo1(pcount, 13)
                                    End If


                                End If
                            Else
                                If Val(ma.mh.SetugoKekka1(x + 2, y + 2)) = 0 Or _
                                    Val(ma.mh.SetugoKekka1(x + 2, y + 2)) < Val(ma.mh.KenkokuSetugo1(pcount, 23)) Then
                                    ' A nonzero column 23 is stored as given, without rounding,
                                    ' and its label comes from column 26.
                                    ma.mh.SetugoKekka1(x + 2, y + 2) = ma.mh.KenkokuSetugo1(pcount, 23)

                                    If Val(ma.mh.SetugoKekka1(x + 2, y + 2)) < Val(ma.mh.NchiNyuroku1(x + 1, y + 1)) And _
                                        Val(ma.mh.NchiNyuroku1(x + 1, y + 1)) > 0 Then
                                        ma.mh.Hyo3Kekka1(x + 2, y + 2) = ma.ml.KanaKigou() & ma.mh.KanaNyuroku1(x + 1, y + 1)
                                    Else
                                        ma.mh.Hyo3Kekka1(x + 2, y + 2) = ma.mh.KenkokuSetugo1(pcount, 26)
                                    End If
                                End If
                            End If

                        End If



                        If Val(ma.mh.SetugoKekka2(x + 2, 0)) >= Val(ma.mh.KenkokuSetugo2(pcount, 1)) - ma.mh.SakuzuGosa And _
                            Val(ma.mh.SetugoKekka2(x + 2, 0)) <= Val(ma.mh.KenkokuSetugo2(pcount, 1)) + ma.mh.SakuzuGosa And _
                            Val(ma.mh.SetugoKekka2(0, y + 2)) >= Val(ma.mh.KenkokuSetugo2(pcount, 16)) - ma.mh.SakuzuGosa And _
                            Val(ma.mh.SetugoKekka2(0, y + 2)) <= Val(ma.mh.KenkokuSetugo2(pcount, 16)) + ma.mh.SakuzuGosa And _
                            jTmp3 = ma.ml.HanteiMoji() Then

                            If Val(ma.mh.SetugoKekka2(x + 2, y + 2)) = 0 Or _
                                Val(ma.mh.SetugoKekka2(x + 2, y + 2)) < ma.mh.KenkokuSetugo2(pcount, 10) Then

                                If ma.mh.KenkokuSetugo2(pcount, 10) < 0 Then
                                    ma.mh.SetugoKekka2(x + 2, y + 2) = Fix((ma.mh.KenkokuSetugo2(pcount, 10) * 100 - 0.5)) / 100
                                Else
                                    ma.mh.SetugoKekka2(x + 2, y + 2) = Fix((ma.mh.KenkokuSetugo2(pcount, 10) * 100 + 0.5)) / 100
                                End If

                                If Val(ma.mh.SetugoKekka2(x + 2, y + 2)) < Val(ma.mh.NchiNyuroku2(x + 1, y + 1)) And _
                                    Val(ma.mh.NchiNyuroku2(x + 1, y + 1)) > 0 Then
                                    ma.mh.Hyo3Kekka2(x + 2, y + 2) = ma.ml.KanaKigou() & ma.mh.KanaNyuroku2(x + 1, y + 1)
                                Else
                                    ma.mh.Hyo3Kekka2(x + 2, y + 2) = ma.mh.KenkokuSetugo2(pcount, 13)
                                End If


                            End If

                        End If

                    Next
                Next
            Next


        Next


        ' Result indices 1 to 52 map to entry arrays at x-1, y-1.
        For x = 1 To 52
            For y = 1 To 52

                ' Acts only where both directions hold values and direction 1 is below direction
                ' 2's computed or entered value.
                If Val(ma.mh.SetugoKekka1(x, y)) <> 0 And Val(ma.mh.SetugoKekka2(x, y)) <> 0 _
                    And (((Val(ma.mh.SetugoKekka1(x, y)) < Val(ma.mh.SetugoKekka2(x, y))) Or _
                    (Val(ma.mh.SetugoKekka1(x, y)) < Val(ma.mh.NchiNyuroku2(x - 1, y - 1))))) Then
                    ' When direction 1 has its own entry, it is superseded only if that entry is
                    ' also below direction 2.
                    If Val(ma.mh.NchiNyuroku1(x - 1, y - 1)) > 0 Then
                        If Val(ma.mh.NchiNyuroku1(x - 1, y - 1)) < Val(ma.mh.SetugoKekka2(x, y)) _
                            Or Val(ma.mh.NchiNyuroku1(x - 1, y - 1)) < Val(ma.mh.NchiNyuroku2(x - 1, y - 1)) Then
                            If (ma.mh.Hyo3Kekka1(x, y) <> ma.mh.Hyo3Kekka2(x, y)) Then
                                jTmp = ma.mh.Hyo3Kekka2(x, y)
                                ' Strips the KanaKigou prefix so the mark carries only direction
                                ' 2's label.
                                If Strings.Left(jTmp, 1) = ma.ml.KanaKigou() Then
                                    jTmp = Mid(jTmp, 2)
                                End If
                                ma.mh.Hyo3Kekka1(x, y) = ma.ml.SakujoKigou() & jTmp
                            End If
                        End If
                    Else
                        If (ma.mh.Hyo3Kekka1(x, y) <> ma.mh.Hyo3Kekka2(x, y)) Then
                            jTmp = ma.mh.Hyo3Kekka2(x, y)
                            If Strings.Left(jTmp, 1) = ma.ml.KanaKigou() Then
                                jTmp = Mid(jTmp, 2)
                            End If

                            ma.mh.Hyo3Kekka1(x, y) = ma.ml.SakujoKigou() & jTmp
                        End If
                    End If

                End If
            Next

        Next

        ' Runs after all marking, so every cell marked with SakujoKigou loses its direction-1
        ' value.
        For x = 1 To 52
            For y = 1 To 52
                If Strings.Left(ma.mh.Hyo3Kekka1(x, y), 1) = ma.ml.SakujoKigou() Then
                    ma.mh.SetugoKekka1(x, y) = ""
                End If

            Next
        Next


    End Sub

    ''' <summary>
    ''' KenkokuSetugo for the inclined line NTori. The line runs from NanameSinData(NTori, 1..2) to
    ''' (3..4); a type-3 line takes its points from ListBox1 (X) and a type-4 line from ListBox2 (Y),
    ''' and a point lies on it by the same test that put the wall ends into those lists. Row h + 1
    ''' holds the point of entry h, with X in column 1 and Y in column 16, the columns that
    ''' NanameSetugoKeisan, NanameDesumiARI/NASHI and NanameL read. The branches and the columns they
    ''' write are KenkokuSetugo's: a wall on the line that starts at the point fills 2, 3, 27 and 29,
    ''' one that ends there 4, 5, 28 and 30; any other wall end, or a type-6 start, at the point only
    ''' marks the place.
    ''' </summary>
    Private Sub SinDanenKettei()
        Dim h, i As Integer
        Dim p As Single
        Dim px, py As Single
        Dim lst As ListBox
        Dim t(,) As Object
        Dim jou, st, ed As Boolean

        If ma.mh.NanameSinData(ma.mh.NTori, 0) = 3 Then
            lst = ListBox1
        ElseIf ma.mh.NanameSinData(ma.mh.NTori, 0) = 4 Then
            lst = ListBox2
        Else
            Exit Sub
        End If

        For h = 0 To lst.Items.Count - 1
            ' At most 50 entries, rows 1 to 50, as in KenkokuSetugo.
            If h = 50 Then Exit For
            p = (Val(lst.Items(h).ToString) - 500000) / 10
            ' The other coordinate of the point is taken on the line.
            If ma.mh.NanameSinData(ma.mh.NTori, 0) = 3 Then
                px = p
                py = (p - ma.mh.NanameSinData(ma.mh.NTori, 1)) * SinDanenKatamuki() + ma.mh.NanameSinData(ma.mh.NTori, 2)
            Else
                py = p
                px = (p - ma.mh.NanameSinData(ma.mh.NTori, 2)) * SinDanenKatamuki() + ma.mh.NanameSinData(ma.mh.NTori, 1)
            End If
            For i = 1 To ma.mh.LineCount
                If (ma.mh.CadData(i, 0) = 4 Or ma.mh.CadData(i, 0) = 41 Or ma.mh.CadData(i, 0) = 6) And (ma.mh.CadData(i, 8) = 1 Or ma.mh.CadData(i, 8) = 2) Then
                    ' Column 8 picks the table: 1 for KenkokuSetugo1, 2 for KenkokuSetugo2.
                    If ma.mh.CadData(i, 8) = 1 Then
                        t = ma.mh.KenkokuSetugo1
                    Else
                        t = ma.mh.KenkokuSetugo2
                    End If
                    jou = SinDanenJou(ma.mh.CadData(i, 1), ma.mh.CadData(i, 2)) And SinDanenJou(ma.mh.CadData(i, 3), ma.mh.CadData(i, 4))
                    st = SinDanenTen(ma.mh.CadData(i, 1), ma.mh.CadData(i, 2), p)
                    ed = SinDanenTen(ma.mh.CadData(i, 3), ma.mh.CadData(i, 4), p)
                    If ma.mh.CadData(i, 0) = 4 And jou And st Then
                        SinDanenKabe(t, h, i, px, py, 2, 3, 27, 29)
                    ElseIf ma.mh.CadData(i, 0) = 4 And jou And ed Then
                        SinDanenKabe(t, h, i, px, py, 4, 5, 28, 30)
                    ElseIf ma.mh.CadData(i, 0) = 41 And ma.mh.CadData(i, 11) = 1 And Val(ma.mh.CadData(i, 6)) > 1.5 And jou And (st Or ed) Then
                        ' A type-41 wall that lies on a type-4 wall of the same side is dropped;
                        ' the type-4 wall is covered by its own branch.
                        If SinDanenKasanari(i) = False Then
                            SinDanenBasyo(t, h, px, py)
                            ma.mh.SumSyahen = Fix(Math.Sqrt((ma.mh.CadData(i, 3) - ma.mh.CadData(i, 1)) ^ 2 + (ma.mh.CadData(i, 4) - ma.mh.CadData(i, 2)) ^ 2))
                            ' 900 and up with column 9 = 1, otherwise 900 to 2000 inclusive.
                            If (ma.mh.CadData(i, 9) = 1 And ma.mh.SumSyahen >= 900) Or (ma.mh.CadData(i, 9) <> 1 And ma.mh.SumSyahen >= 900 And ma.mh.SumSyahen <= 2000) Then
                                If st Then
                                    t(h + 1, 2) = ma.mh.CadData(i, 6) : t(h + 1, 3) = 0
                                Else
                                    t(h + 1, 4) = ma.mh.CadData(i, 6) : t(h + 1, 5) = 0
                                End If
                            End If
                            t(h + 1, 15) = ma.ml.lnv()
                        End If
                    ElseIf (ma.mh.CadData(i, 0) = 4 Or ma.mh.CadData(i, 0) = 41) And ((st And SinDanenJou(ma.mh.CadData(i, 1), ma.mh.CadData(i, 2))) Or (ed And SinDanenJou(ma.mh.CadData(i, 3), ma.mh.CadData(i, 4)))) Then
                        ' A wall that does not run along the line but has an end at the point.
                        SinDanenBasyo(t, h, px, py)
                        t(h + 1, 15) = ma.ml.lnv()
                    ElseIf ma.mh.CadData(i, 0) = 6 And st And SinDanenJou(ma.mh.CadData(i, 1), ma.mh.CadData(i, 2)) Then
                        ' Type 6 is matched on its start point only.
                        SinDanenBasyo(t, h, px, py)
                        t(h + 1, 15) = ma.ml.lnv()
                    End If
                End If
            Next i
        Next h

        If ma.mh.NanameSinData(ma.mh.NTori, 0) = 3 Then
            ma.mh.KenkokuSetugoCount = ma.mh.SetugoTenX
        Else
            ma.mh.KenkokuSetugoCount = ma.mh.SetugoTenY
        End If
    End Sub

    ''' <summary>
    ''' Slope of the line NTori as the list fill takes it: dy/dx for type 3, dx/dy for type 4.
    ''' </summary>
    Private Function SinDanenKatamuki() As Single
        If ma.mh.NanameSinData(ma.mh.NTori, 0) = 3 Then
            Return (ma.mh.NanameSinData(ma.mh.NTori, 4) - ma.mh.NanameSinData(ma.mh.NTori, 2)) / (ma.mh.NanameSinData(ma.mh.NTori, 3) - ma.mh.NanameSinData(ma.mh.NTori, 1))
        Else
            Return (ma.mh.NanameSinData(ma.mh.NTori, 3) - ma.mh.NanameSinData(ma.mh.NTori, 1)) / (ma.mh.NanameSinData(ma.mh.NTori, 4) - ma.mh.NanameSinData(ma.mh.NTori, 2))
        End If
    End Function

    ''' <summary>
    ''' True when (x, y) lies on the line NTori: inside its range along X (type 3) or Y (type 4),
    ''' widened by SakuzuGosa, and within SakuzuGosa of the line across it.
    ''' </summary>
    Private Function SinDanenJou(ByVal x As Single, ByVal y As Single) As Boolean
        Dim g As Single = ma.mh.SakuzuGosa
        If ma.mh.NanameSinData(ma.mh.NTori, 0) = 3 Then
            Return x >= ma.mh.NanameSinData(ma.mh.NTori, 1) - g And x <= ma.mh.NanameSinData(ma.mh.NTori, 3) + g AndAlso
                (y >= (x - ma.mh.NanameSinData(ma.mh.NTori, 1)) * SinDanenKatamuki() + ma.mh.NanameSinData(ma.mh.NTori, 2) - g And
                 y <= (x - ma.mh.NanameSinData(ma.mh.NTori, 1)) * SinDanenKatamuki() + ma.mh.NanameSinData(ma.mh.NTori, 2) + g)
        Else
            Return y >= ma.mh.NanameSinData(ma.mh.NTori, 2) - g And y <= ma.mh.NanameSinData(ma.mh.NTori, 4) + g AndAlso
                (x >= (y - ma.mh.NanameSinData(ma.mh.NTori, 2)) * SinDanenKatamuki() + ma.mh.NanameSinData(ma.mh.NTori, 1) - g And
                 x <= (y - ma.mh.NanameSinData(ma.mh.NTori, 2)) * SinDanenKatamuki() + ma.mh.NanameSinData(ma.mh.NTori, 1) + g)
        End If
    End Function

    ''' <summary>
    ''' True when the end (x, y) sits at list position p: its X (type 3) or Y (type 4) lies within
    ''' SakuzuGosa of p, inclusive.
    ''' </summary>
    Private Function SinDanenTen(ByVal x As Single, ByVal y As Single, ByVal p As Single) As Boolean
        If ma.mh.NanameSinData(ma.mh.NTori, 0) = 3 Then
            Return x >= p - ma.mh.SakuzuGosa And x <= p + ma.mh.SakuzuGosa
        Else
            Return y >= p - ma.mh.SakuzuGosa And y <= p + ma.mh.SakuzuGosa
        End If
    End Function

    ''' <summary>
    ''' True when a type-4 wall of the same side as wall i has the same two ends, in either order.
    ''' </summary>
    Private Function SinDanenKasanari(ByVal i As Integer) As Boolean
        Dim k As Integer
        For k = 1 To ma.mh.LineCount
            If ma.mh.CadData(k, 0) = 4 And ma.mh.CadData(k, 8) = ma.mh.CadData(i, 8) Then
                If SinDanenOnaji(k, i) Then Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' True when walls k and i have the same two ends within SakuzuGosa, in the same or the swapped
    ''' order.
    ''' </summary>
    Private Function SinDanenOnaji(ByVal k As Integer, ByVal i As Integer) As Boolean
        Dim g As Single = ma.mh.SakuzuGosa
        Return ((ma.mh.CadData(k, 2) >= ma.mh.CadData(i, 2) - g And ma.mh.CadData(k, 2) <= ma.mh.CadData(i, 2) + g) And
                (ma.mh.CadData(k, 4) >= ma.mh.CadData(i, 4) - g And ma.mh.CadData(k, 4) <= ma.mh.CadData(i, 4) + g) And
                (ma.mh.CadData(k, 1) >= ma.mh.CadData(i, 1) - g And ma.mh.CadData(k, 1) <= ma.mh.CadData(i, 1) + g) And
                (ma.mh.CadData(k, 3) >= ma.mh.CadData(i, 3) - g And ma.mh.CadData(k, 3) <= ma.mh.CadData(i, 3) + g)) Or
               ((ma.mh.CadData(k, 2) >= ma.mh.CadData(i, 4) - g And ma.mh.CadData(k, 2) <= ma.mh.CadData(i, 4) + g) And
                (ma.mh.CadData(k, 4) >= ma.mh.CadData(i, 2) - g And ma.mh.CadData(k, 4) <= ma.mh.CadData(i, 2) + g) And
                (ma.mh.CadData(k, 1) >= ma.mh.CadData(i, 3) - g And ma.mh.CadData(k, 1) <= ma.mh.CadData(i, 3) + g) And
                (ma.mh.CadData(k, 3) >= ma.mh.CadData(i, 1) - g And ma.mh.CadData(k, 3) <= ma.mh.CadData(i, 1) + g))
    End Function

    ''' <summary>
    ''' Marks the place of row h + 1: the grid line that crosses the point (kind 1 at its X for a
    ''' type-3 line, kind 2 at its Y for a type-4 line) gives columns 0 and 20, the last match
    ''' winning; X goes to column 1 and Y to column 16.
    ''' </summary>
    Private Sub SinDanenBasyo(ByVal t(,) As Object, ByVal h As Integer, ByVal px As Single, ByVal py As Single)
        Dim k As Integer
        For k = 1 To ma.mh.SinCount
            If ma.mh.NanameSinData(ma.mh.NTori, 0) = 3 Then
                If ma.mh.SinData(k, 0) = 1 And ma.mh.SinData(k, 1) >= px - ma.mh.SakuzuGosa And ma.mh.SinData(k, 1) <= px + ma.mh.SakuzuGosa Then
                    t(h + 1, 0) = ma.mh.SinData(k, 9) : t(h + 1, 20) = ma.mh.SinData(k, 18)
                End If
            Else
                If ma.mh.SinData(k, 0) = 2 And ma.mh.SinData(k, 2) >= py - ma.mh.SakuzuGosa And ma.mh.SinData(k, 2) <= py + ma.mh.SakuzuGosa Then
                    t(h + 1, 0) = ma.mh.SinData(k, 9) : t(h + 1, 20) = ma.mh.SinData(k, 18)
                End If
            End If
        Next
        t(h + 1, 1) = px
        t(h + 1, 16) = py
    End Sub

    ''' <summary>
    ''' KenkokuSetugo's type-4 branch for wall i at row h + 1. cA, cB, cC and cD are the thickness,
    ''' kind, column-9 and adjoining-size columns: 2, 3, 27 and 29 for a wall that starts at the
    ''' point, 4, 5, 28 and 30 for one that ends there. A wall under 899 long is kept only as a
    ''' linked wall (DFRenkabe and RenkabeChk), or from 599 up when Miman900Chk is on; a rejected one
    ''' still marks the place and column 15.
    ''' </summary>
    Private Sub SinDanenKabe(ByVal t(,) As Object, ByVal h As Integer, ByVal i As Integer, ByVal px As Single, ByVal py As Single,
                             ByVal cA As Integer, ByVal cB As Integer, ByVal cC As Integer, ByVal cD As Integer)
        Dim k As Integer
        SinDanenBasyo(t, h, px, py)
        ma.mh.SumSyahen = Fix(Math.Sqrt((ma.mh.CadData(i, 3) - ma.mh.CadData(i, 1)) ^ 2 + (ma.mh.CadData(i, 4) - ma.mh.CadData(i, 2)) ^ 2))
        If ma.mh.Miman900Chk AndAlso ma.mh.SumSyahen >= 599 Then
        ElseIf ma.mh.SumSyahen < 899 Then
            If ma.mh.DFRenkabe = True Then
                ma.mh.RenkabeDATAChk(0) = ma.mh.CadData(i, 0) : ma.mh.RenkabeDATAChk(1) = ma.mh.CadData(i, 1) : ma.mh.RenkabeDATAChk(2) = ma.mh.CadData(i, 2) : ma.mh.RenkabeDATAChk(3) = ma.mh.CadData(i, 3) : ma.mh.RenkabeDATAChk(4) = ma.mh.CadData(i, 4) : ma.mh.RenkabeDATAChk(5) = ma.mh.CadData(i, 8) : ma.mh.RenkabeDATAChk(6) = ma.mh.CadData(i, 12) : ma.mh.RenkabeChk()
                If ma.mh.Renkabe = False Then GoTo ERR1
            Else
                GoTo ERR1
            End If
        End If
        ' The larger of column 13 and column 6 (when column 5 exceeds 3.2) or column 9.
        If Val(ma.mh.CadData(i, 5)) > 3.2 Then
            If Val(ma.mh.CadData(i, 13)) > Val(ma.mh.CadData(i, 6)) Then t(h + 1, cA) = ma.mh.CadData(i, 13) Else t(h + 1, cA) = ma.mh.CadData(i, 6)
        ElseIf Val(ma.mh.CadData(i, 13)) > Val(ma.mh.CadData(i, 9)) Then
            t(h + 1, cA) = ma.mh.CadData(i, 13)
        Else
            t(h + 1, cA) = ma.mh.CadData(i, 9)
        End If
        t(h + 1, cC) = ma.mh.CadData(i, 9)
        If ma.mh.CadData(i, 10) = 30 Then
            t(h + 1, cB) = ma.mh.CadData(i, 10) + ma.mh.CadData(i, 11)
        Else
            t(h + 1, cB) = ma.mh.CadData(i, 10)
        End If
        ' A type-41 wall of the same side with column 9 = 1 and the same ends gives its column 6
        ' when above 1.5; the last such wall wins.
        If ma.mh.SumSyahen >= 900 Then
            For k = 1 To ma.mh.LineCount
                If ma.mh.CadData(k, 0) = 41 And ma.mh.CadData(k, 8) = ma.mh.CadData(i, 8) And ma.mh.CadData(k, 9) = 1 Then
                    If SinDanenOnaji(k, i) And Val(ma.mh.CadData(k, 6)) > 1.5 Then
                        t(h + 1, cD) = Val(ma.mh.CadData(k, 6))
                    End If
                End If
            Next
        End If
ERR1:
        t(h + 1, 15) = ma.ml.lnv()
    End Sub
End Class
