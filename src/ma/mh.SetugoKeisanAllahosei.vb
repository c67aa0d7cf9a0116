' Fills column 7 of each KenkokuSetugo2 row from 1 to KenkokuSetugoCount with a correction taken
' from a fixed decision table, then passes each row in turn to SetugoKeisanAllahosei21. The table
' keys on the two codes in columns 3 and 5. It also uses columns 27 and 28, each read together
' with the code on its own side (27 with column 3, 28 with column 5). Only column 7 is written;
' columns 3, 5, 27 and 28 are only read. SetugoKeisanAllahosei1 runs this same pass, and the
' current row reaches SetugoKeisanAllahosei21 only through the shared MMM, which is set just
' before each call.
Imports KabeChk6
Namespace Global.ma
Partial Module mh
    ''' <summary>
    ''' The brace correction (column 7 of KenkokuSetugo1 and KenkokuSetugo2) used when NSUJIKAICHK
    ''' is set. The project holds no separate table for that setting, so the joints get the same
    ''' correction as SetugoKeisanAllahosei2 gives them.
    ''' </summary>
    Public Sub SetugoKeisanAllahosei1()
        ' Because the whole pass runs through SetugoKeisanAllahosei2, both entry points write
        ' identical column 7 values and make the same per-row SetugoKeisanAllahosei21 calls, so a
        ' change to the table there changes both.
        SetugoKeisanAllahosei2()
    End Sub

    ''' <summary>
    ''' The branches are tested in order and the first match wins, so an earlier branch can take
    ''' pairs that a later one also lists. Rows that match no branch keep whatever column 7 already
    ''' held, for example column 3 = 0 with column 5 = 0, or column 3 = 3 with column 5 = 3. Every
    ''' test is exact equality on values such as 1.5 and 2.5, so a column 27 or 28 value not named
    ''' in a test matches none of them.
    ''' </summary>
    Public Sub SetugoKeisanAllahosei2()
        Dim [iS] As Integer
        Dim I As Integer

        ' Row numbering starts at 1, so no row below index 1 is corrected or passed to
        ' SetugoKeisanAllahosei21.
        [iS] = 1

        ' When KenkokuSetugoCount is below 1 the body never runs, so no row changes and
        ' SetugoKeisanAllahosei21 is not called at all.
        For I = [iS] To KenkokuSetugoCount
            ' This branch takes rows where column 3 holds a non-zero code and column 5 is 0, 20 or
            ' 30. Column 3 = 0 is excluded, but 20 or 30 is not, so a row with 20 or 30 on both
            ' sides lands here too and ends with 0 because none of the blocks below names those
            ' codes.
            If KenkokuSetugo2(I, 3) <> 0 And (KenkokuSetugo2(I, 5) = 0 Or KenkokuSetugo2(I, 5) = 20 Or KenkokuSetugo2(I, 5) = 30) Then

                '縦ワクありの場合と縦ワク無の場合と分ける

                If KenkokuSetugo2(I, 3) = 1 And (KenkokuSetugo2(I, 27) = 1.5 Or KenkokuSetugo2(I, 27) = 2) Then
                    ' The three If blocks run one after another. This first block always writes
                    ' column 7, using 0 when no case fits, and the two after it overwrite that
                    ' only for codes 31 to 43, which this block never matches. Codes 1 and 5 give
                    ' negative values and 2 and 6 positive ones: 0.5 for the lower pair of column
                    ' 27 values and 2 for the higher one.
                    KenkokuSetugo2(I, 7) = -0.5
                ElseIf KenkokuSetugo2(I, 3) = 1 And KenkokuSetugo2(I, 27) = 3 Then
                    KenkokuSetugo2(I, 7) = -2
                ElseIf KenkokuSetugo2(I, 3) = 5 And (KenkokuSetugo2(I, 27) = 2 Or KenkokuSetugo2(I, 27) = 2.5) Then
                    ' Codes 5 and 6 use values half a step above those of 1 and 2: 2 or 2.5 for
                    ' the small size and 3.5 for the large one. So column 3 = 5 with column 27 = 3
                    ' falls to the Else and gets 0.
                    KenkokuSetugo2(I, 7) = -0.5
                ElseIf KenkokuSetugo2(I, 3) = 5 And KenkokuSetugo2(I, 27) = 3.5 Then
                    KenkokuSetugo2(I, 7) = -2
                ElseIf KenkokuSetugo2(I, 3) = 2 And (KenkokuSetugo2(I, 27) = 1.5 Or KenkokuSetugo2(I, 27) = 2) Then
                    KenkokuSetugo2(I, 7) = 0.5
                ElseIf KenkokuSetugo2(I, 3) = 2 And KenkokuSetugo2(I, 27) = 3 Then
                    KenkokuSetugo2(I, 7) = 2
                ElseIf KenkokuSetugo2(I, 3) = 6 And (KenkokuSetugo2(I, 27) = 2 Or KenkokuSetugo2(I, 27) = 2.5) Then
                    KenkokuSetugo2(I, 7) = 0.5
                ElseIf KenkokuSetugo2(I, 3) = 6 And KenkokuSetugo2(I, 27) = 3.5 Then
                    KenkokuSetugo2(I, 7) = 2
                Else
                    ' Any column 27 value not named above also lands here, for example column 3 =
                    ' 1 with column 27 = 1. Codes 31 to 43 pass through this 0 as well before the
                    ' next blocks may replace it.
                    KenkokuSetugo2(I, 7) = 0
                End If

                ' Codes 31 to 38 ignore column 27. 31 and 34 give -0.5 and 37 gives -2, while 32,
                ' 35 and 38 give the same sizes with a plus sign. Codes 33, 36 and 39 keep the 0
                ' from the block above.
                If KenkokuSetugo2(I, 3) = 31 Or KenkokuSetugo2(I, 3) = 34 Then
                    KenkokuSetugo2(I, 7) = -0.5
                ElseIf KenkokuSetugo2(I, 3) = 37 Then
                    KenkokuSetugo2(I, 7) = -2
                ElseIf KenkokuSetugo2(I, 3) = 32 Or KenkokuSetugo2(I, 3) = 35 Then
                    KenkokuSetugo2(I, 7) = 0.5
                ElseIf KenkokuSetugo2(I, 3) = 38 Then
                    KenkokuSetugo2(I, 7) = 2
                End If

                ' Example: column 3 = 40 with column 27 = 4 gets 0 from the first block, nothing
                ' from the second and -2 here. With column 27 = 2 no test here matches, so the 0
                ' stays. For the 0.5 size, 40 and 41 accept 2.5, 3 or 3.5, while 42 and 43 accept
                ' only 3 or 3.5.
                If KenkokuSetugo2(I, 3) = 40 And (KenkokuSetugo2(I, 27) = 2.5 Or KenkokuSetugo2(I, 27) = 3 Or KenkokuSetugo2(I, 27) = 3.5) Then
                    KenkokuSetugo2(I, 7) = -0.5
                ElseIf KenkokuSetugo2(I, 3) = 40 And KenkokuSetugo2(I, 27) = 4 Then
                    KenkokuSetugo2(I, 7) = -2
                ElseIf KenkokuSetugo2(I, 3) = 42 And (KenkokuSetugo2(I, 27) = 3 Or KenkokuSetugo2(I, 27) = 3.5) Then
                    KenkokuSetugo2(I, 7) = -0.5
                ElseIf KenkokuSetugo2(I, 3) = 42 And KenkokuSetugo2(I, 27) = 4.5 Then
                    KenkokuSetugo2(I, 7) = -2
                ElseIf KenkokuSetugo2(I, 3) = 41 And (KenkokuSetugo2(I, 27) = 2.5 Or KenkokuSetugo2(I, 27) = 3 Or KenkokuSetugo2(I, 27) = 3.5) Then
                    KenkokuSetugo2(I, 7) = 0.5
                ElseIf KenkokuSetugo2(I, 3) = 41 And KenkokuSetugo2(I, 27) = 4 Then
                    KenkokuSetugo2(I, 7) = 2
                ElseIf KenkokuSetugo2(I, 3) = 43 And (KenkokuSetugo2(I, 27) = 3 Or KenkokuSetugo2(I, 27) = 3.5) Then
                    KenkokuSetugo2(I, 7) = 0.5
                ElseIf KenkokuSetugo2(I, 3) = 43 And KenkokuSetugo2(I, 27) = 4.5 Then
                    KenkokuSetugo2(I, 7) = 2
                End If

            ElseIf (KenkokuSetugo2(I, 3) = 0 Or KenkokuSetugo2(I, 3) = 20 Or KenkokuSetugo2(I, 3) = 30) And KenkokuSetugo2(I, 5) <> 0 Then
                'Contrary to above
                If KenkokuSetugo2(I, 5) = 1 And (KenkokuSetugo2(I, 28) = 1.5 Or KenkokuSetugo2(I, 28) = 2) Then
                    ' This is the mirror case: column 3 is 0, 20 or 30 and column 5 holds a
                    ' non-zero code, with column 28 in place of column 27. Every size matches the
                    ' branch above but the sign flips. So column 5 = 1 with column 28 = 3 gives
                    ' +2, where column 3 = 1 with column 27 = 3 gave -2. Again the first block
                    ' always writes, and the later two overwrite only for codes 31 to 43.
                    KenkokuSetugo2(I, 7) = 0.5
                ElseIf KenkokuSetugo2(I, 5) = 1 And KenkokuSetugo2(I, 28) = 3 Then
                    KenkokuSetugo2(I, 7) = 2
                ElseIf KenkokuSetugo2(I, 5) = 5 And (KenkokuSetugo2(I, 28) = 2 Or KenkokuSetugo2(I, 28) = 2.5) Then
                    KenkokuSetugo2(I, 7) = 0.5
                ElseIf KenkokuSetugo2(I, 5) = 5 And KenkokuSetugo2(I, 28) = 3.5 Then
                    KenkokuSetugo2(I, 7) = 2
                ElseIf KenkokuSetugo2(I, 5) = 2 And (KenkokuSetugo2(I, 28) = 1.5 Or KenkokuSetugo2(I, 28) = 2) Then
                    KenkokuSetugo2(I, 7) = -0.5
                ElseIf KenkokuSetugo2(I, 5) = 2 And KenkokuSetugo2(I, 28) = 3 Then
                    KenkokuSetugo2(I, 7) = -2
                ElseIf KenkokuSetugo2(I, 5) = 6 And (KenkokuSetugo2(I, 28) = 2 Or KenkokuSetugo2(I, 28) = 2.5) Then
                    KenkokuSetugo2(I, 7) = -0.5
                ElseIf KenkokuSetugo2(I, 5) = 6 And KenkokuSetugo2(I, 28) = 3.5 Then
                    KenkokuSetugo2(I, 7) = -2
                Else
                    KenkokuSetugo2(I, 7) = 0
                End If

                If KenkokuSetugo2(I, 5) = 31 Or KenkokuSetugo2(I, 5) = 34 Then
                    KenkokuSetugo2(I, 7) = 0.5
                ElseIf KenkokuSetugo2(I, 5) = 37 Then
                    KenkokuSetugo2(I, 7) = 2
                ElseIf KenkokuSetugo2(I, 5) = 32 Or KenkokuSetugo2(I, 5) = 35 Then
                    KenkokuSetugo2(I, 7) = -0.5
                ElseIf KenkokuSetugo2(I, 5) = 38 Then
                    KenkokuSetugo2(I, 7) = -2
                End If

                ' Example: column 5 = 43 with column 28 = 4.5 gets 0 from the first block and -2
                ' here. With column 28 = 4 neither test for 43 matches, so 0 remains.
                If KenkokuSetugo2(I, 5) = 40 And (KenkokuSetugo2(I, 28) = 2.5 Or KenkokuSetugo2(I, 28) = 3 Or KenkokuSetugo2(I, 28) = 3.5) Then
                    KenkokuSetugo2(I, 7) = 0.5
                ElseIf KenkokuSetugo2(I, 5) = 40 And KenkokuSetugo2(I, 28) = 4 Then
                    KenkokuSetugo2(I, 7) = 2
                ElseIf KenkokuSetugo2(I, 5) = 42 And (KenkokuSetugo2(I, 28) = 3 Or KenkokuSetugo2(I, 28) = 3.5) Then
                    KenkokuSetugo2(I, 7) = 0.5
                ElseIf KenkokuSetugo2(I, 5) = 42 And KenkokuSetugo2(I, 28) = 4.5 Then
                    KenkokuSetugo2(I, 7) = 2
                ElseIf KenkokuSetugo2(I, 5) = 41 And (KenkokuSetugo2(I, 28) = 2.5 Or KenkokuSetugo2(I, 28) = 3 Or KenkokuSetugo2(I, 28) = 3.5) Then
                    KenkokuSetugo2(I, 7) = -0.5
                ElseIf KenkokuSetugo2(I, 5) = 41 And KenkokuSetugo2(I, 28) = 4 Then
                    KenkokuSetugo2(I, 7) = -2
                ElseIf KenkokuSetugo2(I, 5) = 43 And (KenkokuSetugo2(I, 28) = 3 Or KenkokuSetugo2(I, 28) = 3.5) Then
                    KenkokuSetugo2(I, 7) = -0.5
                ElseIf KenkokuSetugo2(I, 5) = 43 And KenkokuSetugo2(I, 28) = 4.5 Then
                    KenkokuSetugo2(I, 7) = -2
                End If
                ' Both of vertical wall are not
            ElseIf (KenkokuSetugo2(I, 3) = 1 Or KenkokuSetugo2(I, 3) = 5 Or KenkokuSetugo2(I, 3) = 31 Or KenkokuSetugo2(I, 3) = 34 Or KenkokuSetugo2(I, 3) = 37 Or KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 42) And (KenkokuSetugo2(I, 5) = 2 Or KenkokuSetugo2(I, 5) = 6 Or KenkokuSetugo2(I, 5) = 10 Or KenkokuSetugo2(I, 5) = 13 Or KenkokuSetugo2(I, 5) = 15 Or KenkokuSetugo2(I, 5) = 17 Or KenkokuSetugo2(I, 5) = 32 Or KenkokuSetugo2(I, 5) = 35 Or KenkokuSetugo2(I, 5) = 38 Or KenkokuSetugo2(I, 5) = 41 Or KenkokuSetugo2(I, 5) = 43) Then
                ' Reached when column 3 is 1, 5, 31, 34, 37, 40 or 42 and column 5 is 2, 6, 10,
                ' 13, 15, 17, 32, 35, 38, 41 or 43, whatever columns 27 and 28 hold. Because this
                ' test comes first, these pairs never reach the later branches that also list
                ' them. For example, column 3 = 37 with column 5 = 32 gets 0 here instead of the
                ' 2.5 the branch for 31 to 38 on both sides would give.
                KenkokuSetugo2(I, 7) = 0
                'Right wall is not 
            ElseIf (KenkokuSetugo2(I, 3) = 1 Or KenkokuSetugo2(I, 3) = 2 Or KenkokuSetugo2(I, 3) = 5 Or KenkokuSetugo2(I, 3) = 6) And (KenkokuSetugo2(I, 5) = 1 Or KenkokuSetugo2(I, 5) = 2 Or KenkokuSetugo2(I, 5) = 5 Or KenkokuSetugo2(I, 5) = 6) Then
                ' Each side is rated from its code and its value. A column 27 or 28 value of 3 or
                ' 3.5 counts as high whatever the code; 1 counts as low for codes 1 and 2, and 1.5
                ' for codes 5 and 6. The ladder then gives 4 for high on both sides, 0 for low on
                ' both, 2 for one high and one low, 0.5 for one low and the other neither, 2.5 for
                ' one high and the other neither, and 1 otherwise. Pairs with 1 or 5 in column 3
                ' and 2 or 6 in column 5 were already set to 0.
                If (KenkokuSetugo2(I, 27) = 3 Or KenkokuSetugo2(I, 27) = 3.5) And (KenkokuSetugo2(I, 28) = 3 Or KenkokuSetugo2(I, 28) = 3.5) Then
                    KenkokuSetugo2(I, 7) = 4
                ElseIf ((KenkokuSetugo2(I, 27) = 1 And (KenkokuSetugo2(I, 3) = 1 Or KenkokuSetugo2(I, 3) = 2)) Or (KenkokuSetugo2(I, 27) = 1.5 And (KenkokuSetugo2(I, 3) = 5 Or KenkokuSetugo2(I, 3) = 6))) And ((KenkokuSetugo2(I, 28) = 1 And (KenkokuSetugo2(I, 5) = 1 Or KenkokuSetugo2(I, 5) = 2)) Or (KenkokuSetugo2(I, 28) = 1.5 And (KenkokuSetugo2(I, 5) = 5 Or KenkokuSetugo2(I, 5) = 6))) Then
                    KenkokuSetugo2(I, 7) = 0
                ElseIf ((KenkokuSetugo2(I, 27) = 3 Or KenkokuSetugo2(I, 27) = 3.5) And ((KenkokuSetugo2(I, 28) = 1 And (KenkokuSetugo2(I, 5) = 1 Or KenkokuSetugo2(I, 5) = 2)) Or (KenkokuSetugo2(I, 28) = 1.5 And (KenkokuSetugo2(I, 5) = 5 Or KenkokuSetugo2(I, 5) = 6)))) Or ((KenkokuSetugo2(I, 28) = 3 Or KenkokuSetugo2(I, 28) = 3.5) And ((KenkokuSetugo2(I, 27) = 1 And (KenkokuSetugo2(I, 3) = 1 Or KenkokuSetugo2(I, 3) = 2)) Or (KenkokuSetugo2(I, 27) = 1.5 And (KenkokuSetugo2(I, 3) = 5 Or KenkokuSetugo2(I, 3) = 6)))) Then
                    ' Example: column 3 = 2, column 27 = 3, column 5 = 1, column 28 = 1. This is
                    ' not high on both sides and not low on both, but it is high with low, so the
                    ' result is 2.
                    KenkokuSetugo2(I, 7) = 2
                ElseIf ((KenkokuSetugo2(I, 27) = 1 And (KenkokuSetugo2(I, 3) = 1 Or KenkokuSetugo2(I, 3) = 2)) Or (KenkokuSetugo2(I, 27) = 1.5 And (KenkokuSetugo2(I, 3) = 5 Or KenkokuSetugo2(I, 3) = 6))) Or ((KenkokuSetugo2(I, 28) = 1 And (KenkokuSetugo2(I, 5) = 1 Or KenkokuSetugo2(I, 5) = 2)) Or (KenkokuSetugo2(I, 28) = 1.5 And (KenkokuSetugo2(I, 5) = 5 Or KenkokuSetugo2(I, 5) = 6))) Then
                    KenkokuSetugo2(I, 7) = 0.5
                ElseIf (KenkokuSetugo2(I, 27) = 3 Or KenkokuSetugo2(I, 27) = 3.5) Or (KenkokuSetugo2(I, 28) = 3 Or KenkokuSetugo2(I, 28) = 3.5) Then
                    KenkokuSetugo2(I, 7) = 2.5
                Else
                    KenkokuSetugo2(I, 7) = 1
                End If
            ElseIf (KenkokuSetugo2(I, 3) = 1 Or KenkokuSetugo2(I, 3) = 2 Or KenkokuSetugo2(I, 3) = 5 Or KenkokuSetugo2(I, 3) = 6) And (KenkokuSetugo2(I, 5) = 31 Or KenkokuSetugo2(I, 5) = 32 Or KenkokuSetugo2(I, 5) = 34 Or KenkokuSetugo2(I, 5) = 35 Or KenkokuSetugo2(I, 5) = 37 Or KenkokuSetugo2(I, 5) = 38) Then
                ' Same ladder, but the column 5 side is rated by code alone: 37 or 38 counts as
                ' high and no code counts as low. So column 28 is not read and the 0 result cannot
                ' occur. Example: column 3 = 6, column 27 = 1.5 gives 0.5 with column 5 = 31 and 2
                ' with column 5 = 38. Column 3 = 1 or 5 with column 5 = 32, 35 or 38 never gets
                ' here.
                If (KenkokuSetugo2(I, 27) = 3 Or KenkokuSetugo2(I, 27) = 3.5) And (KenkokuSetugo2(I, 5) = 37 Or KenkokuSetugo2(I, 5) = 38) Then
                    KenkokuSetugo2(I, 7) = 4
                ElseIf ((KenkokuSetugo2(I, 27) = 1 And (KenkokuSetugo2(I, 3) = 1 Or KenkokuSetugo2(I, 3) = 2)) Or (KenkokuSetugo2(I, 27) = 1.5 And (KenkokuSetugo2(I, 3) = 5 Or KenkokuSetugo2(I, 3) = 6))) And (KenkokuSetugo2(I, 5) = 37 Or KenkokuSetugo2(I, 5) = 38) Then
                    KenkokuSetugo2(I, 7) = 2
                ElseIf (KenkokuSetugo2(I, 27) = 1 And (KenkokuSetugo2(I, 3) = 1 Or KenkokuSetugo2(I, 3) = 2)) Or (KenkokuSetugo2(I, 27) = 1.5 And (KenkokuSetugo2(I, 3) = 5 Or KenkokuSetugo2(I, 3) = 6)) Then
                    KenkokuSetugo2(I, 7) = 0.5
                ElseIf (KenkokuSetugo2(I, 27) = 3 Or KenkokuSetugo2(I, 27) = 3.5) Or (KenkokuSetugo2(I, 5) = 37 Or KenkokuSetugo2(I, 5) = 38) Then
                    KenkokuSetugo2(I, 7) = 2.5
                Else
                    KenkokuSetugo2(I, 7) = 1
                End If
            ElseIf (KenkokuSetugo2(I, 3) = 1 Or KenkokuSetugo2(I, 3) = 2 Or KenkokuSetugo2(I, 3) = 5 Or KenkokuSetugo2(I, 3) = 6) And (KenkokuSetugo2(I, 5) = 40 Or KenkokuSetugo2(I, 5) = 41 Or KenkokuSetugo2(I, 5) = 42 Or KenkokuSetugo2(I, 5) = 43) Then
                ' The column 5 side is rated by code and column 28 together. Column 28 = 4 with
                ' code 40 or 41, or 4.5 with code 42 or 43, counts as high; 2 with 40 or 41, or
                ' 2.5 with 42 or 43, counts as low. The column 3 side and the 4, 0, 2, 0.5, 2.5, 1
                ' ladder are as for codes 1, 2, 5 and 6 on both sides. Example: column 3 = 2,
                ' column 27 = 3.5, column 5 = 43, column 28 = 4.5 gives 4.
                If (KenkokuSetugo2(I, 27) = 3 Or KenkokuSetugo2(I, 27) = 3.5) And ((KenkokuSetugo2(I, 28) = 4 And (KenkokuSetugo2(I, 5) = 40 Or KenkokuSetugo2(I, 5) = 41)) Or (KenkokuSetugo2(I, 28) = 4.5 And (KenkokuSetugo2(I, 5) = 42 Or KenkokuSetugo2(I, 5) = 43))) Then
                    KenkokuSetugo2(I, 7) = 4
                ElseIf ((KenkokuSetugo2(I, 27) = 1 And (KenkokuSetugo2(I, 3) = 1 Or KenkokuSetugo2(I, 3) = 2)) Or (KenkokuSetugo2(I, 27) = 1.5 And (KenkokuSetugo2(I, 3) = 5 Or KenkokuSetugo2(I, 3) = 6))) And ((KenkokuSetugo2(I, 28) = 2 And (KenkokuSetugo2(I, 5) = 40 Or KenkokuSetugo2(I, 5) = 41)) Or (KenkokuSetugo2(I, 28) = 2.5 And (KenkokuSetugo2(I, 5) = 42 Or KenkokuSetugo2(I, 5) = 43))) Then
                    KenkokuSetugo2(I, 7) = 0
                ElseIf ((KenkokuSetugo2(I, 27) = 3 Or KenkokuSetugo2(I, 27) = 3.5) And ((KenkokuSetugo2(I, 28) = 2 And (KenkokuSetugo2(I, 5) = 40 Or KenkokuSetugo2(I, 5) = 41)) Or (KenkokuSetugo2(I, 28) = 2.5 And (KenkokuSetugo2(I, 5) = 42 Or KenkokuSetugo2(I, 5) = 43)))) Or (((KenkokuSetugo2(I, 28) = 4 And (KenkokuSetugo2(I, 5) = 40 Or KenkokuSetugo2(I, 5) = 41)) Or (KenkokuSetugo2(I, 28) = 4.5 And (KenkokuSetugo2(I, 5) = 42 Or KenkokuSetugo2(I, 5) = 43))) And ((KenkokuSetugo2(I, 27) = 1 And (KenkokuSetugo2(I, 3) = 1 Or KenkokuSetugo2(I, 3) = 2)) Or (KenkokuSetugo2(I, 27) = 1.5 And (KenkokuSetugo2(I, 3) = 5 Or KenkokuSetugo2(I, 3) = 6)))) Then
                    KenkokuSetugo2(I, 7) = 2
                ElseIf ((KenkokuSetugo2(I, 27) = 1 And (KenkokuSetugo2(I, 3) = 1 Or KenkokuSetugo2(I, 3) = 2)) Or (KenkokuSetugo2(I, 27) = 1.5 And (KenkokuSetugo2(I, 3) = 5 Or KenkokuSetugo2(I, 3) = 6))) Or ((KenkokuSetugo2(I, 28) = 2 And (KenkokuSetugo2(I, 5) = 40 Or KenkokuSetugo2(I, 5) = 41)) Or (KenkokuSetugo2(I, 28) = 2.5 And (KenkokuSetugo2(I, 5) = 42 Or KenkokuSetugo2(I, 5) = 43))) Then
                    KenkokuSetugo2(I, 7) = 0.5
                ElseIf (KenkokuSetugo2(I, 27) = 3 Or KenkokuSetugo2(I, 27) = 3.5) Or ((KenkokuSetugo2(I, 28) = 4 And (KenkokuSetugo2(I, 5) = 40 Or KenkokuSetugo2(I, 5) = 41)) Or (KenkokuSetugo2(I, 28) = 4.5 And (KenkokuSetugo2(I, 5) = 42 Or KenkokuSetugo2(I, 5) = 43))) Then
                    KenkokuSetugo2(I, 7) = 2.5
                Else
                    KenkokuSetugo2(I, 7) = 1
                End If
            ElseIf (KenkokuSetugo2(I, 3) = 31 Or KenkokuSetugo2(I, 3) = 32 Or KenkokuSetugo2(I, 3) = 34 Or KenkokuSetugo2(I, 3) = 35 Or KenkokuSetugo2(I, 3) = 37 Or KenkokuSetugo2(I, 3) = 38) And (KenkokuSetugo2(I, 5) = 1 Or KenkokuSetugo2(I, 5) = 2 Or KenkokuSetugo2(I, 5) = 5 Or KenkokuSetugo2(I, 5) = 6) Then
                ' This mirrors the branch with codes 31 to 38 in column 5. Here column 3 is rated
                ' by code alone (37 or 38 high, nothing low) and column 5 with column 28, so
                ' column 27 is not read. Example: column 3 = 32, column 5 = 1, column 28 = 3 is
                ' high on one side only and gives 2.5.
                If (KenkokuSetugo2(I, 28) = 3 Or KenkokuSetugo2(I, 28) = 3.5) And (KenkokuSetugo2(I, 3) = 37 Or KenkokuSetugo2(I, 3) = 38) Then
                    KenkokuSetugo2(I, 7) = 4
                ElseIf ((KenkokuSetugo2(I, 28) = 1 And (KenkokuSetugo2(I, 5) = 1 Or KenkokuSetugo2(I, 5) = 2)) Or (KenkokuSetugo2(I, 28) = 1.5 And (KenkokuSetugo2(I, 5) = 5 Or KenkokuSetugo2(I, 5) = 6))) And (KenkokuSetugo2(I, 3) = 37 Or KenkokuSetugo2(I, 3) = 38) Then
                    KenkokuSetugo2(I, 7) = 2
                ElseIf (KenkokuSetugo2(I, 28) = 1 And (KenkokuSetugo2(I, 5) = 1 Or KenkokuSetugo2(I, 5) = 2)) Or (KenkokuSetugo2(I, 28) = 1.5 And (KenkokuSetugo2(I, 5) = 5 Or KenkokuSetugo2(I, 5) = 6)) Then
                    KenkokuSetugo2(I, 7) = 0.5
                ElseIf (KenkokuSetugo2(I, 28) = 3 Or KenkokuSetugo2(I, 28) = 3.5) Or (KenkokuSetugo2(I, 3) = 37 Or KenkokuSetugo2(I, 3) = 38) Then
                    KenkokuSetugo2(I, 7) = 2.5
                Else
                    KenkokuSetugo2(I, 7) = 1
                End If
            ElseIf (KenkokuSetugo2(I, 3) = 31 Or KenkokuSetugo2(I, 3) = 32 Or KenkokuSetugo2(I, 3) = 34 Or KenkokuSetugo2(I, 3) = 35 Or KenkokuSetugo2(I, 3) = 37 Or KenkokuSetugo2(I, 3) = 38) And (KenkokuSetugo2(I, 5) = 31 Or KenkokuSetugo2(I, 5) = 32 Or KenkokuSetugo2(I, 5) = 34 Or KenkokuSetugo2(I, 5) = 35 Or KenkokuSetugo2(I, 5) = 37 Or KenkokuSetugo2(I, 5) = 38) Then
                ' Neither column 27 nor column 28 is read. The result is 4 when both codes are 37
                ' or 38, 2.5 when one is, and 1 otherwise, so 0, 0.5 and 2 never come from this
                ' branch. Example: column 3 = 38 with column 5 = 31 gives 2.5, and 32 with 34
                ' gives 1. Column 3 = 31, 34 or 37 with column 5 = 32, 35 or 38 was set to 0
                ' earlier.
                If (KenkokuSetugo2(I, 3) = 37 Or KenkokuSetugo2(I, 3) = 38) And (KenkokuSetugo2(I, 5) = 37 Or KenkokuSetugo2(I, 5) = 38) Then
                    KenkokuSetugo2(I, 7) = 4
                ElseIf (KenkokuSetugo2(I, 3) = 37 Or KenkokuSetugo2(I, 3) = 38) Or (KenkokuSetugo2(I, 5) = 37 Or KenkokuSetugo2(I, 5) = 38) Then
                    KenkokuSetugo2(I, 7) = 2.5
                Else
                    KenkokuSetugo2(I, 7) = 1
                End If
            ElseIf (KenkokuSetugo2(I, 3) = 31 Or KenkokuSetugo2(I, 3) = 32 Or KenkokuSetugo2(I, 3) = 34 Or KenkokuSetugo2(I, 3) = 35 Or KenkokuSetugo2(I, 3) = 37 Or KenkokuSetugo2(I, 3) = 38) And (KenkokuSetugo2(I, 5) = 40 Or KenkokuSetugo2(I, 5) = 41 Or KenkokuSetugo2(I, 5) = 42 Or KenkokuSetugo2(I, 5) = 43) Then
                ' Column 3 can only be high (37 or 38), while column 5 is rated with column 28 as
                ' in the branch for 40 to 43 in column 5. The results are: both high gives 4; a
                ' high column 3 with a low column 5 gives 2; a low column 5 otherwise gives 0.5;
                ' one high otherwise gives 2.5; anything else gives 1. There is no 0 here.
                ' Example: column 3 = 38, column 5 = 40, column 28 = 2 gives 2.
                If (KenkokuSetugo2(I, 3) = 37 Or KenkokuSetugo2(I, 3) = 38) And ((KenkokuSetugo2(I, 28) = 4 And (KenkokuSetugo2(I, 5) = 40 Or KenkokuSetugo2(I, 5) = 41)) Or (KenkokuSetugo2(I, 28) = 4.5 And (KenkokuSetugo2(I, 5) = 42 Or KenkokuSetugo2(I, 5) = 43))) Then
                    KenkokuSetugo2(I, 7) = 4
                ElseIf (KenkokuSetugo2(I, 3) = 37 Or KenkokuSetugo2(I, 3) = 38) And ((KenkokuSetugo2(I, 28) = 2 And (KenkokuSetugo2(I, 5) = 40 Or KenkokuSetugo2(I, 5) = 41)) Or (KenkokuSetugo2(I, 28) = 2.5 And (KenkokuSetugo2(I, 5) = 42 Or KenkokuSetugo2(I, 5) = 43))) Then
                    KenkokuSetugo2(I, 7) = 2
                ElseIf (KenkokuSetugo2(I, 28) = 2 And (KenkokuSetugo2(I, 5) = 40 Or KenkokuSetugo2(I, 5) = 41)) Or (KenkokuSetugo2(I, 28) = 2.5 And (KenkokuSetugo2(I, 5) = 42 Or KenkokuSetugo2(I, 5) = 43)) Then
                    KenkokuSetugo2(I, 7) = 0.5
                ElseIf (KenkokuSetugo2(I, 3) = 37 Or KenkokuSetugo2(I, 3) = 38) Or ((KenkokuSetugo2(I, 28) = 4 And (KenkokuSetugo2(I, 5) = 40 Or KenkokuSetugo2(I, 5) = 41)) Or (KenkokuSetugo2(I, 28) = 4.5 And (KenkokuSetugo2(I, 5) = 42 Or KenkokuSetugo2(I, 5) = 43))) Then
                    KenkokuSetugo2(I, 7) = 2.5
                Else
                    KenkokuSetugo2(I, 7) = 1
                End If
            ElseIf (KenkokuSetugo2(I, 5) = 1 Or KenkokuSetugo2(I, 5) = 2 Or KenkokuSetugo2(I, 5) = 5 Or KenkokuSetugo2(I, 5) = 6) And (KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 41 Or KenkokuSetugo2(I, 3) = 42 Or KenkokuSetugo2(I, 3) = 43) Then
                ' This mirrors the branch with 1, 2, 5 or 6 in column 3 and 40 to 43 in column 5.
                ' Column 3 is now rated with column 27 (4 or 4.5 high, 2 or 2.5 low, by code pair)
                ' and column 5 with column 28 (3 or 3.5 high; 1 low for codes 1 and 2, 1.5 for 5
                ' and 6). Example: column 3 = 41, column 27 = 2, column 5 = 5, column 28 = 1.5 is
                ' low on both sides and gives 0.
                If (KenkokuSetugo2(I, 28) = 3 Or KenkokuSetugo2(I, 28) = 3.5) And ((KenkokuSetugo2(I, 27) = 4 And (KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 41)) Or (KenkokuSetugo2(I, 27) = 4.5 And (KenkokuSetugo2(I, 3) = 42 Or KenkokuSetugo2(I, 3) = 43))) Then
                    KenkokuSetugo2(I, 7) = 4
                ElseIf ((KenkokuSetugo2(I, 28) = 1 And (KenkokuSetugo2(I, 5) = 1 Or KenkokuSetugo2(I, 5) = 2)) Or (KenkokuSetugo2(I, 28) = 1.5 And (KenkokuSetugo2(I, 5) = 5 Or KenkokuSetugo2(I, 5) = 6))) And ((KenkokuSetugo2(I, 27) = 2 And (KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 41)) Or (KenkokuSetugo2(I, 27) = 2.5 And (KenkokuSetugo2(I, 3) = 42 Or KenkokuSetugo2(I, 3) = 43))) Then
                    KenkokuSetugo2(I, 7) = 0
                ElseIf ((KenkokuSetugo2(I, 28) = 3 Or KenkokuSetugo2(I, 28) = 3.5) And ((KenkokuSetugo2(I, 27) = 2 And (KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 41)) Or (KenkokuSetugo2(I, 27) = 2.5 And (KenkokuSetugo2(I, 3) = 42 Or KenkokuSetugo2(I, 3) = 43)))) Or (((KenkokuSetugo2(I, 27) = 4 And (KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 41)) Or (KenkokuSetugo2(I, 27) = 4.5 And (KenkokuSetugo2(I, 3) = 42 Or KenkokuSetugo2(I, 3) = 43))) And ((KenkokuSetugo2(I, 28) = 1 And (KenkokuSetugo2(I, 5) = 1 Or KenkokuSetugo2(I, 5) = 2)) Or (KenkokuSetugo2(I, 28) = 1.5 And (KenkokuSetugo2(I, 5) = 5 Or KenkokuSetugo2(I, 5) = 6)))) Then
                    KenkokuSetugo2(I, 7) = 2
                ElseIf ((KenkokuSetugo2(I, 28) = 1 And (KenkokuSetugo2(I, 5) = 1 Or KenkokuSetugo2(I, 5) = 2)) Or (KenkokuSetugo2(I, 28) = 1.5 And (KenkokuSetugo2(I, 5) = 5 Or KenkokuSetugo2(I, 5) = 6))) Or ((KenkokuSetugo2(I, 27) = 2 And (KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 41)) Or (KenkokuSetugo2(I, 27) = 2.5 And (KenkokuSetugo2(I, 3) = 42 Or KenkokuSetugo2(I, 3) = 43))) Then
                    KenkokuSetugo2(I, 7) = 0.5
                ElseIf (KenkokuSetugo2(I, 28) = 3 Or KenkokuSetugo2(I, 28) = 3.5) Or ((KenkokuSetugo2(I, 27) = 4 And (KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 41)) Or (KenkokuSetugo2(I, 27) = 4.5 And (KenkokuSetugo2(I, 3) = 42 Or KenkokuSetugo2(I, 3) = 43))) Then
                    KenkokuSetugo2(I, 7) = 2.5
                Else
                    KenkokuSetugo2(I, 7) = 1
                End If
            ElseIf (KenkokuSetugo2(I, 5) = 31 Or KenkokuSetugo2(I, 5) = 32 Or KenkokuSetugo2(I, 5) = 34 Or KenkokuSetugo2(I, 5) = 35 Or KenkokuSetugo2(I, 5) = 37 Or KenkokuSetugo2(I, 5) = 38) And (KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 41 Or KenkokuSetugo2(I, 3) = 42 Or KenkokuSetugo2(I, 3) = 43) Then
                ' This mirrors the branch with 31 to 38 in column 3 and 40 to 43 in column 5.
                ' Column 5 is rated by code alone and column 3 with column 27, so column 28 is not
                ' read and 0 cannot result. Example: column 3 = 43, column 27 = 3, column 5 = 31
                ' is neither high nor low on either side and gives 1. Column 3 = 42 with column 5
                ' = 32, 35 or 38 was set to 0 earlier.
                If (KenkokuSetugo2(I, 5) = 37 Or KenkokuSetugo2(I, 5) = 38) And ((KenkokuSetugo2(I, 27) = 4 And (KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 41)) Or (KenkokuSetugo2(I, 27) = 4.5 And (KenkokuSetugo2(I, 3) = 42 Or KenkokuSetugo2(I, 3) = 43))) Then
                    KenkokuSetugo2(I, 7) = 4
                ElseIf (KenkokuSetugo2(I, 5) = 37 Or KenkokuSetugo2(I, 5) = 38) And ((KenkokuSetugo2(I, 27) = 2 And (KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 41)) Or (KenkokuSetugo2(I, 27) = 2.5 And (KenkokuSetugo2(I, 3) = 42 Or KenkokuSetugo2(I, 3) = 43))) Then
                    KenkokuSetugo2(I, 7) = 2
                ElseIf (KenkokuSetugo2(I, 27) = 2 And (KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 41)) Or (KenkokuSetugo2(I, 27) = 2.5 And (KenkokuSetugo2(I, 3) = 42 Or KenkokuSetugo2(I, 3) = 43)) Then
                    KenkokuSetugo2(I, 7) = 0.5
                ElseIf (KenkokuSetugo2(I, 5) = 37 Or KenkokuSetugo2(I, 5) = 38) Or ((KenkokuSetugo2(I, 27) = 4 And (KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 41)) Or (KenkokuSetugo2(I, 27) = 4.5 And (KenkokuSetugo2(I, 3) = 42 Or KenkokuSetugo2(I, 3) = 43))) Then
                    KenkokuSetugo2(I, 7) = 2.5
                Else
                    KenkokuSetugo2(I, 7) = 1
                End If
            ElseIf (KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 41 Or KenkokuSetugo2(I, 3) = 42 Or KenkokuSetugo2(I, 3) = 43) And (KenkokuSetugo2(I, 5) = 40 Or KenkokuSetugo2(I, 5) = 41 Or KenkokuSetugo2(I, 5) = 42 Or KenkokuSetugo2(I, 5) = 43) Then
                ' Both sides are rated from code and value: 4 or 4.5 counts as high and 2 or 2.5
                ' as low, with codes 40 and 41 taking the whole numbers and 42 and 43 the halves.
                ' Example: column 3 = 41, column 27 = 4, column 5 = 42, column 28 = 2.5 is high
                ' with low and gives 2; the third test checks one of each in both orders. Column 3
                ' = 40 or 42 with column 5 = 41 or 43 never gets here.
                If ((KenkokuSetugo2(I, 27) = 4 And (KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 41)) Or (KenkokuSetugo2(I, 27) = 4.5 And (KenkokuSetugo2(I, 3) = 42 Or KenkokuSetugo2(I, 3) = 43))) And ((KenkokuSetugo2(I, 28) = 4 And (KenkokuSetugo2(I, 5) = 40 Or KenkokuSetugo2(I, 5) = 41)) Or (KenkokuSetugo2(I, 28) = 4.5 And (KenkokuSetugo2(I, 5) = 42 Or KenkokuSetugo2(I, 5) = 43))) Then
                    KenkokuSetugo2(I, 7) = 4
                ElseIf ((KenkokuSetugo2(I, 27) = 2 And (KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 41)) Or (KenkokuSetugo2(I, 27) = 2.5 And (KenkokuSetugo2(I, 3) = 42 Or KenkokuSetugo2(I, 3) = 43))) And ((KenkokuSetugo2(I, 28) = 2 And (KenkokuSetugo2(I, 5) = 40 Or KenkokuSetugo2(I, 5) = 41)) Or (KenkokuSetugo2(I, 28) = 2.5 And (KenkokuSetugo2(I, 5) = 42 Or KenkokuSetugo2(I, 5) = 43))) Then
                    KenkokuSetugo2(I, 7) = 0
                ElseIf (((KenkokuSetugo2(I, 27) = 4 And (KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 41)) Or (KenkokuSetugo2(I, 27) = 4.5 And (KenkokuSetugo2(I, 3) = 42 Or KenkokuSetugo2(I, 3) = 43))) And ((KenkokuSetugo2(I, 28) = 2 And (KenkokuSetugo2(I, 5) = 40 Or KenkokuSetugo2(I, 5) = 41)) Or (KenkokuSetugo2(I, 28) = 2.5 And (KenkokuSetugo2(I, 5) = 42 Or KenkokuSetugo2(I, 5) = 43)))) Or (((KenkokuSetugo2(I, 28) = 4 And (KenkokuSetugo2(I, 5) = 40 Or KenkokuSetugo2(I, 5) = 41)) Or (KenkokuSetugo2(I, 28) = 4.5 And (KenkokuSetugo2(I, 5) = 42 Or KenkokuSetugo2(I, 5) = 43))) And ((KenkokuSetugo2(I, 27) = 2 And (KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 41)) Or (KenkokuSetugo2(I, 27) = 2.5 And (KenkokuSetugo2(I, 3) = 42 Or KenkokuSetugo2(I, 3) = 43)))) Then
                    KenkokuSetugo2(I, 7) = 2
                ElseIf ((KenkokuSetugo2(I, 27) = 2 And (KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 41)) Or (KenkokuSetugo2(I, 27) = 2.5 And (KenkokuSetugo2(I, 3) = 42 Or KenkokuSetugo2(I, 3) = 43))) Or ((KenkokuSetugo2(I, 28) = 2 And (KenkokuSetugo2(I, 5) = 40 Or KenkokuSetugo2(I, 5) = 41)) Or (KenkokuSetugo2(I, 28) = 2.5 And (KenkokuSetugo2(I, 5) = 42 Or KenkokuSetugo2(I, 5) = 43))) Then
                    KenkokuSetugo2(I, 7) = 0.5
                ElseIf ((KenkokuSetugo2(I, 27) = 4 And (KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 41)) Or (KenkokuSetugo2(I, 27) = 4.5 And (KenkokuSetugo2(I, 3) = 42 Or KenkokuSetugo2(I, 3) = 43))) Or ((KenkokuSetugo2(I, 28) = 4 And (KenkokuSetugo2(I, 5) = 40 Or KenkokuSetugo2(I, 5) = 41)) Or (KenkokuSetugo2(I, 28) = 4.5 And (KenkokuSetugo2(I, 5) = 42 Or KenkokuSetugo2(I, 5) = 43))) Then
                    KenkokuSetugo2(I, 7) = 2.5
                Else
                    KenkokuSetugo2(I, 7) = 1
                End If
            ElseIf (KenkokuSetugo2(I, 3) = 2 Or KenkokuSetugo2(I, 3) = 6) And (KenkokuSetugo2(I, 5) = 3 Or KenkokuSetugo2(I, 5) = 4 Or (KenkokuSetugo2(I, 5) >= 7 And KenkokuSetugo2(I, 5) <= 18) Or KenkokuSetugo2(I, 5) = 33 Or KenkokuSetugo2(I, 5) = 36 Or KenkokuSetugo2(I, 5) = 39 Or KenkokuSetugo2(I, 5) >= 44) Then
                ' Column 5 here holds 3, 4, 7 to 18, 33, 36, 39 or 44 and above, and only the
                ' column 3 side is rated. High (3 or 3.5) gives 2, low (1 for code 2, 1.5 for code
                ' 6) gives 0, and anything else gives 0.5. Example: column 3 = 6 with column 27 =
                ' 2 gives 0.5.
                If KenkokuSetugo2(I, 27) = 3 Or KenkokuSetugo2(I, 27) = 3.5 Then
                    KenkokuSetugo2(I, 7) = 2
                ElseIf (KenkokuSetugo2(I, 27) = 1 And KenkokuSetugo2(I, 3) = 2) Or (KenkokuSetugo2(I, 27) = 1.5 And KenkokuSetugo2(I, 3) = 6) Then
                    KenkokuSetugo2(I, 7) = 0
                Else
                    KenkokuSetugo2(I, 7) = 0.5
                End If
            ElseIf (KenkokuSetugo2(I, 3) = 1 Or KenkokuSetugo2(I, 3) = 5) And (KenkokuSetugo2(I, 5) = 3 Or KenkokuSetugo2(I, 5) = 4 Or KenkokuSetugo2(I, 5) = 7 Or KenkokuSetugo2(I, 5) = 8 Or KenkokuSetugo2(I, 5) = 9 Or KenkokuSetugo2(I, 5) = 10 Or KenkokuSetugo2(I, 5) = 11 Or KenkokuSetugo2(I, 5) = 18 Or KenkokuSetugo2(I, 5) = 12 Or KenkokuSetugo2(I, 5) = 13 Or KenkokuSetugo2(I, 5) = 14 Or KenkokuSetugo2(I, 5) = 15 Or KenkokuSetugo2(I, 5) = 16 Or KenkokuSetugo2(I, 5) = 17 Or KenkokuSetugo2(I, 5) = 33 Or KenkokuSetugo2(I, 5) = 36 Or KenkokuSetugo2(I, 5) = 39 Or KenkokuSetugo2(I, 5) >= 44) Then
                ' Codes 1 and 5 in column 3 against the same column 5 set always give 0, whatever
                ' column 27 holds, unlike codes 2 and 6 just above.
                KenkokuSetugo2(I, 7) = 0
            ElseIf (KenkokuSetugo2(I, 3) = 31 Or KenkokuSetugo2(I, 3) = 32 Or KenkokuSetugo2(I, 3) = 34 Or KenkokuSetugo2(I, 3) = 35 Or KenkokuSetugo2(I, 3) = 37 Or KenkokuSetugo2(I, 3) = 38) And (KenkokuSetugo2(I, 5) = 3 Or KenkokuSetugo2(I, 5) = 4 Or KenkokuSetugo2(I, 5) = 7 Or KenkokuSetugo2(I, 5) = 8 Or KenkokuSetugo2(I, 5) = 9 Or KenkokuSetugo2(I, 5) = 10 Or KenkokuSetugo2(I, 5) = 11 Or KenkokuSetugo2(I, 5) = 18 Or KenkokuSetugo2(I, 5) = 12 Or KenkokuSetugo2(I, 5) = 13 Or KenkokuSetugo2(I, 5) = 14 Or KenkokuSetugo2(I, 5) = 15 Or KenkokuSetugo2(I, 5) = 16 Or KenkokuSetugo2(I, 5) = 17 Or KenkokuSetugo2(I, 5) = 33 Or KenkokuSetugo2(I, 5) = 36 Or KenkokuSetugo2(I, 5) = 39 Or KenkokuSetugo2(I, 5) >= 44) Then
                ' Column 3 codes 31 to 38 against that column 5 set depend on the code alone. 31,
                ' 34 and 37 give 0, 38 gives 2, and 32 and 35 give 0.5.
                If KenkokuSetugo2(I, 3) = 31 Or KenkokuSetugo2(I, 3) = 34 Or KenkokuSetugo2(I, 3) = 37 Then
                    KenkokuSetugo2(I, 7) = 0
                ElseIf KenkokuSetugo2(I, 3) = 38 Then
                    KenkokuSetugo2(I, 7) = 2
                Else
                    KenkokuSetugo2(I, 7) = 0.5
                End If
            ElseIf (KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 41 Or KenkokuSetugo2(I, 3) = 42 Or KenkokuSetugo2(I, 3) = 43) And (KenkokuSetugo2(I, 5) = 3 Or KenkokuSetugo2(I, 5) = 4 Or KenkokuSetugo2(I, 5) = 7 Or KenkokuSetugo2(I, 5) = 8 Or KenkokuSetugo2(I, 5) = 9 Or KenkokuSetugo2(I, 5) = 10 Or KenkokuSetugo2(I, 5) = 11 Or KenkokuSetugo2(I, 5) = 18 Or KenkokuSetugo2(I, 5) = 12 Or KenkokuSetugo2(I, 5) = 13 Or KenkokuSetugo2(I, 5) = 14 Or KenkokuSetugo2(I, 5) = 15 Or KenkokuSetugo2(I, 5) = 16 Or KenkokuSetugo2(I, 5) = 17 Or KenkokuSetugo2(I, 5) = 33 Or KenkokuSetugo2(I, 5) = 36 Or KenkokuSetugo2(I, 5) = 39 Or KenkokuSetugo2(I, 5) >= 44) Then
                ' Codes 40 and 42 give 0 whatever column 27 holds. Codes 41 and 43 give 2 for
                ' their high value (4 or 4.5), 0 for their low one (2 or 2.5), and 0.5 for
                ' anything else, for example 41 with 3.
                If KenkokuSetugo2(I, 3) = 40 Or KenkokuSetugo2(I, 3) = 42 Then
                    KenkokuSetugo2(I, 7) = 0
                ElseIf (KenkokuSetugo2(I, 3) = 41 And KenkokuSetugo2(I, 27) = 4) Or (KenkokuSetugo2(I, 3) = 43 And KenkokuSetugo2(I, 27) = 4.5) Then
                    KenkokuSetugo2(I, 7) = 2
                ElseIf (KenkokuSetugo2(I, 3) = 41 And KenkokuSetugo2(I, 27) = 2) Or (KenkokuSetugo2(I, 3) = 43 And KenkokuSetugo2(I, 27) = 2.5) Then
                    KenkokuSetugo2(I, 7) = 0
                Else
                    KenkokuSetugo2(I, 7) = 0.5
                End If
            ElseIf (KenkokuSetugo2(I, 3) = 3 Or KenkokuSetugo2(I, 3) = 4 Or KenkokuSetugo2(I, 3) = 7 Or KenkokuSetugo2(I, 3) = 8 Or KenkokuSetugo2(I, 3) = 9 Or KenkokuSetugo2(I, 3) = 10 Or KenkokuSetugo2(I, 3) = 11 Or KenkokuSetugo2(I, 3) = 18 Or KenkokuSetugo2(I, 3) = 12 Or KenkokuSetugo2(I, 3) = 13 Or KenkokuSetugo2(I, 3) = 14 Or KenkokuSetugo2(I, 3) = 15 Or KenkokuSetugo2(I, 3) = 16 Or KenkokuSetugo2(I, 3) = 17 Or KenkokuSetugo2(I, 3) = 33 Or KenkokuSetugo2(I, 3) = 36 Or KenkokuSetugo2(I, 3) = 39 Or KenkokuSetugo2(I, 3) >= 44) And (KenkokuSetugo2(I, 5) = 1 Or KenkokuSetugo2(I, 5) = 5) Then
                ' This is the reverse of the branch for 2 or 6 in column 3. Column 3 holds 3, 4, 7
                ' to 18, 33, 36, 39 or 44 and above and is ignored, while column 5 = 1 or 5 is
                ' rated by column 28. A value of 3 or 3.5 gives 2, 1 with code 1 or 1.5 with code
                ' 5 gives 0, and anything else gives 0.5.
                If KenkokuSetugo2(I, 28) = 3 Or KenkokuSetugo2(I, 28) = 3.5 Then
                    KenkokuSetugo2(I, 7) = 2
                ElseIf (KenkokuSetugo2(I, 28) = 1 And KenkokuSetugo2(I, 5) = 1) Or (KenkokuSetugo2(I, 28) = 1.5 And KenkokuSetugo2(I, 5) = 5) Then
                    KenkokuSetugo2(I, 7) = 0
                Else
                    KenkokuSetugo2(I, 7) = 0.5
                End If
            ElseIf (KenkokuSetugo2(I, 3) = 3 Or KenkokuSetugo2(I, 3) = 4 Or KenkokuSetugo2(I, 3) = 7 Or KenkokuSetugo2(I, 3) = 8 Or KenkokuSetugo2(I, 3) = 9 Or KenkokuSetugo2(I, 3) = 10 Or KenkokuSetugo2(I, 3) = 11 Or KenkokuSetugo2(I, 3) = 18 Or KenkokuSetugo2(I, 3) = 12 Or KenkokuSetugo2(I, 3) = 13 Or KenkokuSetugo2(I, 3) = 14 Or KenkokuSetugo2(I, 3) = 15 Or KenkokuSetugo2(I, 3) = 16 Or KenkokuSetugo2(I, 3) = 17 Or KenkokuSetugo2(I, 3) = 33 Or KenkokuSetugo2(I, 3) = 36 Or KenkokuSetugo2(I, 3) = 39 Or KenkokuSetugo2(I, 3) >= 44) And (KenkokuSetugo2(I, 5) = 9 Or KenkokuSetugo2(I, 5) = 12 Or KenkokuSetugo2(I, 5) = 14 Or KenkokuSetugo2(I, 5) = 16) Then
                ' Only code 9 paired with column 28 = 5 gives 2. Codes 12, 14 and 16, and code 9
                ' with any other column 28 value, give 0.5.
                If KenkokuSetugo2(I, 5) = 9 And KenkokuSetugo2(I, 28) = 5 Then
                    KenkokuSetugo2(I, 7) = 2
                Else
                    KenkokuSetugo2(I, 7) = 0.5
                End If
            ElseIf (KenkokuSetugo2(I, 3) = 3 Or KenkokuSetugo2(I, 3) = 4 Or KenkokuSetugo2(I, 3) = 7 Or KenkokuSetugo2(I, 3) = 8 Or KenkokuSetugo2(I, 3) = 9 Or KenkokuSetugo2(I, 3) = 10 Or KenkokuSetugo2(I, 3) = 11 Or KenkokuSetugo2(I, 3) = 18 Or KenkokuSetugo2(I, 3) = 12 Or KenkokuSetugo2(I, 3) = 13 Or KenkokuSetugo2(I, 3) = 14 Or KenkokuSetugo2(I, 3) = 15 Or KenkokuSetugo2(I, 3) = 16 Or KenkokuSetugo2(I, 3) = 17 Or KenkokuSetugo2(I, 3) = 33 Or KenkokuSetugo2(I, 3) = 36 Or KenkokuSetugo2(I, 3) = 39 Or KenkokuSetugo2(I, 3) >= 44) And (KenkokuSetugo2(I, 5) = 2 Or KenkokuSetugo2(I, 5) = 6 Or KenkokuSetugo2(I, 5) = 10 Or KenkokuSetugo2(I, 5) = 13 Or KenkokuSetugo2(I, 5) = 15 Or KenkokuSetugo2(I, 5) = 17) Then
                ' Column 5 codes 2, 6, 10, 13, 15 and 17 against these column 3 codes always give
                ' 0. Column 5 codes 3, 4, 7, 8, 11, 18, 33, 36, 39 and 44 or more match no branch
                ' and leave column 7 unchanged.
                KenkokuSetugo2(I, 7) = 0
            ElseIf (KenkokuSetugo2(I, 3) = 3 Or KenkokuSetugo2(I, 3) = 4 Or KenkokuSetugo2(I, 3) = 7 Or KenkokuSetugo2(I, 3) = 8 Or KenkokuSetugo2(I, 3) = 9 Or KenkokuSetugo2(I, 3) = 10 Or KenkokuSetugo2(I, 3) = 11 Or KenkokuSetugo2(I, 3) = 18 Or KenkokuSetugo2(I, 3) = 12 Or KenkokuSetugo2(I, 3) = 13 Or KenkokuSetugo2(I, 3) = 14 Or KenkokuSetugo2(I, 3) = 15 Or KenkokuSetugo2(I, 3) = 16 Or KenkokuSetugo2(I, 3) = 17 Or KenkokuSetugo2(I, 3) = 33 Or KenkokuSetugo2(I, 3) = 36 Or KenkokuSetugo2(I, 3) = 39 Or KenkokuSetugo2(I, 3) >= 44) And (KenkokuSetugo2(I, 5) = 31 Or KenkokuSetugo2(I, 5) = 32 Or KenkokuSetugo2(I, 5) = 34 Or KenkokuSetugo2(I, 5) = 35 Or KenkokuSetugo2(I, 5) = 37 Or KenkokuSetugo2(I, 5) = 38) Then
                ' This mirrors the column 3 rule for 31 to 38: here 32, 35 and 38 give 0, 37 gives
                ' 2, and 31 and 34 give 0.5.
                If KenkokuSetugo2(I, 5) = 32 Or KenkokuSetugo2(I, 5) = 35 Or KenkokuSetugo2(I, 5) = 38 Then
                    KenkokuSetugo2(I, 7) = 0
                ElseIf KenkokuSetugo2(I, 5) = 37 Then
                    KenkokuSetugo2(I, 7) = 2
                Else
                    KenkokuSetugo2(I, 7) = 0.5
                End If
            ElseIf (KenkokuSetugo2(I, 3) = 3 Or KenkokuSetugo2(I, 3) = 4 Or KenkokuSetugo2(I, 3) = 7 Or KenkokuSetugo2(I, 3) = 8 Or KenkokuSetugo2(I, 3) = 9 Or KenkokuSetugo2(I, 3) = 10 Or KenkokuSetugo2(I, 3) = 11 Or KenkokuSetugo2(I, 3) = 18 Or KenkokuSetugo2(I, 3) = 12 Or KenkokuSetugo2(I, 3) = 13 Or KenkokuSetugo2(I, 3) = 14 Or KenkokuSetugo2(I, 3) = 15 Or KenkokuSetugo2(I, 3) = 16 Or KenkokuSetugo2(I, 3) = 17 Or KenkokuSetugo2(I, 3) = 33 Or KenkokuSetugo2(I, 3) = 36 Or KenkokuSetugo2(I, 3) = 39 Or KenkokuSetugo2(I, 3) >= 44) And (KenkokuSetugo2(I, 5) = 40 Or KenkokuSetugo2(I, 5) = 41 Or KenkokuSetugo2(I, 5) = 42 Or KenkokuSetugo2(I, 5) = 43) Then
                ' This mirrors the column 3 rule for 40 to 43. Codes 41 and 43 give 0 regardless
                ' of column 28. Codes 40 and 42 give 2 for 4 or 4.5 respectively, 0 for 2 or 2.5,
                ' and 0.5 otherwise.
                If KenkokuSetugo2(I, 5) = 41 Or KenkokuSetugo2(I, 5) = 43 Then
                    KenkokuSetugo2(I, 7) = 0
                ElseIf (KenkokuSetugo2(I, 5) = 40 And KenkokuSetugo2(I, 28) = 4) Or (KenkokuSetugo2(I, 5) = 42 And KenkokuSetugo2(I, 28) = 4.5) Then
                    KenkokuSetugo2(I, 7) = 2
                ElseIf (KenkokuSetugo2(I, 5) = 40 And KenkokuSetugo2(I, 28) = 2) Or (KenkokuSetugo2(I, 5) = 42 And KenkokuSetugo2(I, 28) = 2.5) Then
                    KenkokuSetugo2(I, 7) = 0
                Else
                    KenkokuSetugo2(I, 7) = 0.5
                End If
            End If
            ' The call below passes no argument, and MMM is set to the current row just before it.
            ' This happens for every row, including rows no branch matched, whose column 7 is left
            ' as it was.
            MMM = I
            ' Runs once per row inside the loop, so with KenkokuSetugoCount = 5 it runs five
            ' times. Each run comes after that row's column 7 has been decided for this pass.
            SetugoKeisanAllahosei21()
        Next
    End Sub
End Module
End Namespace
