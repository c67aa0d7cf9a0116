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
                                    Val(ma.mh.SetugoKekka1(x + 2, y + 2)) < Val(ma.mh.KenkokuSetugo1(pcount, 11)) Then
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
End Class
