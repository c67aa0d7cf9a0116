' Derives one graded value for a single row of the shared KenkokuSetugo1 table and writes it to
' column 7; MMM selects the row. The inputs are two code columns, 3 and 5, and two numeric
' columns, 27 and 28, that go with them. One long If/ElseIf chain classifies the pair of codes,
' and the first branch that matches wins, so branch order decides the result wherever the code
' sets overlap. Most branches grade each side as high, low or neither by testing its numeric
' column against values tied to its code, then map that combination to 0, 0.5, 1, 2, 2.5 or 4.
' When one side's code is 0, 20 or 30, the result is instead a signed offset of 0.5 or 2 from the
' other side alone.
Imports KabeChk6
Namespace Global.ma
Partial Module mh
    ''' <summary>
    ''' Takes no arguments, so all input and output go through row MMM, which must already point at
    ''' a valid row. Column 27 is only read together with the code in column 3, and column 28 only
    ''' with the code in column 5. Every test is an exact equality or a range check, so a value such
    ''' as 2.9 matches neither 3 nor 3.5 and falls to the defaults. A pair such as 0 with 0, or 19
    ''' against 1, reaches no branch, and column 7 then keeps whatever was stored there before.
    ''' </summary>
    Public Sub SetugoKeisanAllahosei21()
        ' Only column 3 carries a code here, while column 5 is 0, 20 or 30. The three If blocks
        ' below run in sequence, and each later block overwrites the earlier result for the codes
        ' it handles. Codes 1, 5, 31, 34, 37, 40 and 42 give negative values, and codes 2, 6, 32,
        ' 35, 38, 41 and 43 give positive ones. The magnitude is 0.5 for the smaller listed values
        ' and 2 for the largest.
        If KenkokuSetugo1(MMM, 3) <> 0 And (KenkokuSetugo1(MMM, 5) = 0 Or KenkokuSetugo1(MMM, 5) = 20 Or KenkokuSetugo1(MMM, 5) = 30) Then
            ' The accepted column 27 values depend on the code. Codes 1 and 2 take 1.5 or 2 for
            ' the small step and 3 for the large one. Codes 5 and 6 take 2 or 2.5, and 3.5. For
            ' example, code 5 with 3.5 gives -2, and code 6 with 2.5 gives 0.5.
            If KenkokuSetugo1(MMM, 3) = 1 And (KenkokuSetugo1(MMM, 27) = 1.5 Or KenkokuSetugo1(MMM, 27) = 2) Then
                KenkokuSetugo1(MMM, 7) = -0.5
            ElseIf KenkokuSetugo1(MMM, 3) = 1 And KenkokuSetugo1(MMM, 27) = 3 Then
                KenkokuSetugo1(MMM, 7) = -2
            ElseIf KenkokuSetugo1(MMM, 3) = 5 And (KenkokuSetugo1(MMM, 27) = 2 Or KenkokuSetugo1(MMM, 27) = 2.5) Then
                KenkokuSetugo1(MMM, 7) = -0.5
            ElseIf KenkokuSetugo1(MMM, 3) = 5 And (KenkokuSetugo1(MMM, 27) = 3.5) Then
                KenkokuSetugo1(MMM, 7) = -2
            ElseIf KenkokuSetugo1(MMM, 3) = 2 And (KenkokuSetugo1(MMM, 27) = 1.5 Or KenkokuSetugo1(MMM, 27) = 2) Then
                KenkokuSetugo1(MMM, 7) = 0.5
            ElseIf KenkokuSetugo1(MMM, 3) = 2 And KenkokuSetugo1(MMM, 27) = 3 Then
                KenkokuSetugo1(MMM, 7) = 2
            ElseIf KenkokuSetugo1(MMM, 3) = 6 And (KenkokuSetugo1(MMM, 27) = 2 Or KenkokuSetugo1(MMM, 27) = 2.5) Then
                KenkokuSetugo1(MMM, 7) = 0.5
            ElseIf KenkokuSetugo1(MMM, 3) = 6 And (KenkokuSetugo1(MMM, 27) = 3.5) Then
                KenkokuSetugo1(MMM, 7) = 2
            Else
                ' Every other combination starts from 0, including codes 31 to 43 and code 1 with
                ' column 27 equal to 1. The two blocks below only overwrite this for the cases
                ' they list, so code 40 with column 27 equal to 2 stays at 0.
                KenkokuSetugo1(MMM, 7) = 0
            End If
            ' Codes 31 to 38 get their offset from the code alone, whatever column 27 holds. This
            ' block has no Else, so codes 33 and 36 keep the 0 set above.
            If KenkokuSetugo1(MMM, 3) = 31 Or KenkokuSetugo1(MMM, 3) = 34 Then
                KenkokuSetugo1(MMM, 7) = -0.5
            ElseIf KenkokuSetugo1(MMM, 3) = 37 Then
                KenkokuSetugo1(MMM, 7) = -2
            ElseIf KenkokuSetugo1(MMM, 3) = 32 Or KenkokuSetugo1(MMM, 3) = 35 Then
                KenkokuSetugo1(MMM, 7) = 0.5
            ElseIf KenkokuSetugo1(MMM, 3) = 38 Then
                KenkokuSetugo1(MMM, 7) = 2
            End If
            ' Codes 40 to 43 need a matching column 27 value. Codes 40 and 41 accept 2.5, 3 or 3.5
            ' for the small step and 4 for the large one, while 42 and 43 accept 3 or 3.5, and
            ' 4.5. Code 42 with 2.5 matches nothing here and remains 0.
            If KenkokuSetugo1(MMM, 3) = 40 And (KenkokuSetugo1(MMM, 27) = 2.5 Or KenkokuSetugo1(MMM, 27) = 3 Or KenkokuSetugo1(MMM, 27) = 3.5) Then
                KenkokuSetugo1(MMM, 7) = -0.5
            ElseIf KenkokuSetugo1(MMM, 3) = 40 And KenkokuSetugo1(MMM, 27) = 4 Then
                KenkokuSetugo1(MMM, 7) = -2
            ElseIf KenkokuSetugo1(MMM, 3) = 42 And (KenkokuSetugo1(MMM, 27) = 3 Or KenkokuSetugo1(MMM, 27) = 3.5) Then
                KenkokuSetugo1(MMM, 7) = -0.5
            ElseIf KenkokuSetugo1(MMM, 3) = 42 And KenkokuSetugo1(MMM, 27) = 4.5 Then
                KenkokuSetugo1(MMM, 7) = -2
            ElseIf KenkokuSetugo1(MMM, 3) = 41 And (KenkokuSetugo1(MMM, 27) = 2.5 Or KenkokuSetugo1(MMM, 27) = 3 Or KenkokuSetugo1(MMM, 27) = 3.5) Then
                KenkokuSetugo1(MMM, 7) = 0.5
            ElseIf KenkokuSetugo1(MMM, 3) = 41 And KenkokuSetugo1(MMM, 27) = 4 Then
                KenkokuSetugo1(MMM, 7) = 2
            ElseIf KenkokuSetugo1(MMM, 3) = 43 And (KenkokuSetugo1(MMM, 27) = 3 Or KenkokuSetugo1(MMM, 27) = 3.5) Then
                KenkokuSetugo1(MMM, 7) = 0.5
            ElseIf KenkokuSetugo1(MMM, 3) = 43 And KenkokuSetugo1(MMM, 27) = 4.5 Then
                KenkokuSetugo1(MMM, 7) = 2
            End If

        ElseIf (KenkokuSetugo1(MMM, 3) = 0 Or KenkokuSetugo1(MMM, 3) = 20 Or KenkokuSetugo1(MMM, 3) = 30) And KenkokuSetugo1(MMM, 5) <> 0 Then
            ' For example, column 5 holding 6 with column 28 equal to 2.5 lands on the -0.5 case
            ' below, while code 5 with 2.5 gives +0.5.
            If KenkokuSetugo1(MMM, 5) = 1 And (KenkokuSetugo1(MMM, 28) = 1.5 Or KenkokuSetugo1(MMM, 28) = 2) Then
                KenkokuSetugo1(MMM, 7) = 0.5
            ElseIf KenkokuSetugo1(MMM, 5) = 1 And KenkokuSetugo1(MMM, 28) = 3 Then
                KenkokuSetugo1(MMM, 7) = 2
            ElseIf KenkokuSetugo1(MMM, 5) = 5 And (KenkokuSetugo1(MMM, 28) = 2 Or KenkokuSetugo1(MMM, 28) = 2.5) Then
                KenkokuSetugo1(MMM, 7) = 0.5
            ElseIf KenkokuSetugo1(MMM, 5) = 5 And (KenkokuSetugo1(MMM, 28) = 3.5) Then
                KenkokuSetugo1(MMM, 7) = 2
            ElseIf KenkokuSetugo1(MMM, 5) = 2 And (KenkokuSetugo1(MMM, 28) = 1.5 Or KenkokuSetugo1(MMM, 28) = 2) Then
                KenkokuSetugo1(MMM, 7) = -0.5
            ElseIf KenkokuSetugo1(MMM, 5) = 2 And KenkokuSetugo1(MMM, 28) = 3 Then
                KenkokuSetugo1(MMM, 7) = -2
            ElseIf KenkokuSetugo1(MMM, 5) = 6 And (KenkokuSetugo1(MMM, 28) = 2 Or KenkokuSetugo1(MMM, 28) = 2.5) Then
                KenkokuSetugo1(MMM, 7) = -0.5
            ElseIf KenkokuSetugo1(MMM, 5) = 6 And (KenkokuSetugo1(MMM, 28) = 3.5) Then
                KenkokuSetugo1(MMM, 7) = -2
            Else
                ' Resets to 0 so the two following blocks, which have no Else, only need to set
                ' their own cases.
                KenkokuSetugo1(MMM, 7) = 0
            End If
            ' As on the column 3 side, codes 31 to 38 are settled by the code alone, and 33 and 36
            ' keep the 0 from above.
            If KenkokuSetugo1(MMM, 5) = 31 Or KenkokuSetugo1(MMM, 5) = 34 Then
                KenkokuSetugo1(MMM, 7) = 0.5
            ElseIf KenkokuSetugo1(MMM, 5) = 37 Then
                KenkokuSetugo1(MMM, 7) = 2
            ElseIf KenkokuSetugo1(MMM, 5) = 32 Or KenkokuSetugo1(MMM, 5) = 35 Then
                KenkokuSetugo1(MMM, 7) = -0.5
            ElseIf KenkokuSetugo1(MMM, 5) = 38 Then
                KenkokuSetugo1(MMM, 7) = -2
            End If
            ' Codes 40 to 43 use their column 28 thresholds. Unlisted values, such as 42 with 4,
            ' stay at 0.
            If KenkokuSetugo1(MMM, 5) = 40 And (KenkokuSetugo1(MMM, 28) = 2.5 Or KenkokuSetugo1(MMM, 28) = 3 Or KenkokuSetugo1(MMM, 28) = 3.5) Then
                KenkokuSetugo1(MMM, 7) = 0.5
            ElseIf KenkokuSetugo1(MMM, 5) = 40 And KenkokuSetugo1(MMM, 28) = 4 Then
                KenkokuSetugo1(MMM, 7) = 2
            ElseIf KenkokuSetugo1(MMM, 5) = 42 And (KenkokuSetugo1(MMM, 28) = 3 Or KenkokuSetugo1(MMM, 28) = 3.5) Then
                KenkokuSetugo1(MMM, 7) = 0.5
            ElseIf KenkokuSetugo1(MMM, 5) = 42 And KenkokuSetugo1(MMM, 28) = 4.5 Then
                KenkokuSetugo1(MMM, 7) = 2
            ElseIf KenkokuSetugo1(MMM, 5) = 41 And (KenkokuSetugo1(MMM, 28) = 2.5 Or KenkokuSetugo1(MMM, 28) = 3 Or KenkokuSetugo1(MMM, 28) = 3.5) Then
                KenkokuSetugo1(MMM, 7) = -0.5
            ElseIf KenkokuSetugo1(MMM, 5) = 41 And KenkokuSetugo1(MMM, 28) = 4 Then
                KenkokuSetugo1(MMM, 7) = -2
            ElseIf KenkokuSetugo1(MMM, 5) = 43 And (KenkokuSetugo1(MMM, 28) = 3 Or KenkokuSetugo1(MMM, 28) = 3.5) Then
                KenkokuSetugo1(MMM, 7) = -0.5
            ElseIf KenkokuSetugo1(MMM, 5) = 43 And KenkokuSetugo1(MMM, 28) = 4.5 Then
                KenkokuSetugo1(MMM, 7) = -2
            End If

        ElseIf (KenkokuSetugo1(MMM, 3) = 1 Or KenkokuSetugo1(MMM, 3) = 5 Or KenkokuSetugo1(MMM, 3) = 31 Or KenkokuSetugo1(MMM, 3) = 34 Or KenkokuSetugo1(MMM, 3) = 37 Or KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 42) And (KenkokuSetugo1(MMM, 5) = 2 Or KenkokuSetugo1(MMM, 5) = 6 Or KenkokuSetugo1(MMM, 5) = 10 Or KenkokuSetugo1(MMM, 5) = 13 Or KenkokuSetugo1(MMM, 5) = 15 Or KenkokuSetugo1(MMM, 5) = 17 Or KenkokuSetugo1(MMM, 5) = 32 Or KenkokuSetugo1(MMM, 5) = 35 Or KenkokuSetugo1(MMM, 5) = 38 Or KenkokuSetugo1(MMM, 5) = 41 Or KenkokuSetugo1(MMM, 5) = 43) Then
            KenkokuSetugo1(MMM, 7) = 0
        ElseIf (KenkokuSetugo1(MMM, 3) = 1 Or KenkokuSetugo1(MMM, 3) = 2 Or KenkokuSetugo1(MMM, 3) = 5 Or KenkokuSetugo1(MMM, 3) = 6) And (KenkokuSetugo1(MMM, 5) = 1 Or KenkokuSetugo1(MMM, 5) = 2 Or KenkokuSetugo1(MMM, 5) = 5 Or KenkokuSetugo1(MMM, 5) = 6) Then
            ' For example, column 3 = 6 with 3.5 and column 5 = 1 with 3 are both high, so the
            ' result is 4.
            If (KenkokuSetugo1(MMM, 27) = 3 Or KenkokuSetugo1(MMM, 27) = 3.5) And (KenkokuSetugo1(MMM, 28) = 3 Or KenkokuSetugo1(MMM, 28) = 3.5) Then
                KenkokuSetugo1(MMM, 7) = 4
            ElseIf ((KenkokuSetugo1(MMM, 27) = 1 And (KenkokuSetugo1(MMM, 3) = 1 Or KenkokuSetugo1(MMM, 3) = 2)) Or (KenkokuSetugo1(MMM, 27) = 1.5 And (KenkokuSetugo1(MMM, 3) = 5 Or KenkokuSetugo1(MMM, 3) = 6))) And ((KenkokuSetugo1(MMM, 28) = 1 And (KenkokuSetugo1(MMM, 5) = 1 Or KenkokuSetugo1(MMM, 5) = 2)) Or (KenkokuSetugo1(MMM, 28) = 1.5 And (KenkokuSetugo1(MMM, 5) = 5 Or KenkokuSetugo1(MMM, 5) = 6))) Then
                KenkokuSetugo1(MMM, 7) = 0
            ElseIf ((KenkokuSetugo1(MMM, 27) = 3 Or KenkokuSetugo1(MMM, 27) = 3.5) And ((KenkokuSetugo1(MMM, 28) = 1 And (KenkokuSetugo1(MMM, 5) = 1 Or KenkokuSetugo1(MMM, 5) = 2)) Or (KenkokuSetugo1(MMM, 28) = 1.5 And (KenkokuSetugo1(MMM, 5) = 5 Or KenkokuSetugo1(MMM, 5) = 6)))) Or ((KenkokuSetugo1(MMM, 28) = 3 Or KenkokuSetugo1(MMM, 28) = 3.5) And ((KenkokuSetugo1(MMM, 27) = 1 And (KenkokuSetugo1(MMM, 3) = 1 Or KenkokuSetugo1(MMM, 3) = 2)) Or (KenkokuSetugo1(MMM, 27) = 1.5 And (KenkokuSetugo1(MMM, 3) = 5 Or KenkokuSetugo1(MMM, 3) = 6)))) Then
                KenkokuSetugo1(MMM, 7) = 2
            ElseIf ((KenkokuSetugo1(MMM, 27) = 1 And (KenkokuSetugo1(MMM, 3) = 1 Or KenkokuSetugo1(MMM, 3) = 2)) Or (KenkokuSetugo1(MMM, 27) = 1.5 And (KenkokuSetugo1(MMM, 3) = 5 Or KenkokuSetugo1(MMM, 3) = 6))) Or ((KenkokuSetugo1(MMM, 28) = 1 And (KenkokuSetugo1(MMM, 5) = 1 Or KenkokuSetugo1(MMM, 5) = 2)) Or (KenkokuSetugo1(MMM, 28) = 1.5 And (KenkokuSetugo1(MMM, 5) = 5 Or KenkokuSetugo1(MMM, 5) = 6))) Then
                KenkokuSetugo1(MMM, 7) = 0.5
            ElseIf (KenkokuSetugo1(MMM, 27) = 3 Or KenkokuSetugo1(MMM, 27) = 3.5) Or (KenkokuSetugo1(MMM, 28) = 3 Or KenkokuSetugo1(MMM, 28) = 3.5) Then
                KenkokuSetugo1(MMM, 7) = 2.5
            Else
                ' Neither side matched either test. For example, codes 2 and 6 with both numeric
                ' columns equal to 2 give 1.
                KenkokuSetugo1(MMM, 7) = 1
            End If

        ElseIf (KenkokuSetugo1(MMM, 3) = 1 Or KenkokuSetugo1(MMM, 3) = 2 Or KenkokuSetugo1(MMM, 3) = 5 Or KenkokuSetugo1(MMM, 3) = 6) And (KenkokuSetugo1(MMM, 5) = 31 Or KenkokuSetugo1(MMM, 5) = 32 Or KenkokuSetugo1(MMM, 5) = 34 Or KenkokuSetugo1(MMM, 5) = 35 Or KenkokuSetugo1(MMM, 5) = 37 Or KenkokuSetugo1(MMM, 5) = 38) Then
            ' For example, column 3 = 2 with 3 against column 5 = 37 gives 4. With column 5 = 31
            ' instead, the result falls through to 2.5 at the last test.
            If (KenkokuSetugo1(MMM, 27) = 3 Or KenkokuSetugo1(MMM, 27) = 3.5) And (KenkokuSetugo1(MMM, 5) = 37 Or KenkokuSetugo1(MMM, 5) = 38) Then
                KenkokuSetugo1(MMM, 7) = 4
            ElseIf ((KenkokuSetugo1(MMM, 27) = 1 And (KenkokuSetugo1(MMM, 3) = 1 Or KenkokuSetugo1(MMM, 3) = 2)) Or (KenkokuSetugo1(MMM, 27) = 1.5 And (KenkokuSetugo1(MMM, 3) = 5 Or KenkokuSetugo1(MMM, 3) = 6))) And (KenkokuSetugo1(MMM, 5) = 37 Or KenkokuSetugo1(MMM, 5) = 38) Then
                KenkokuSetugo1(MMM, 7) = 2
            ElseIf (KenkokuSetugo1(MMM, 27) = 1 And (KenkokuSetugo1(MMM, 3) = 1 Or KenkokuSetugo1(MMM, 3) = 2)) Or (KenkokuSetugo1(MMM, 27) = 1.5 And (KenkokuSetugo1(MMM, 3) = 5 Or KenkokuSetugo1(MMM, 3) = 6)) Then
                KenkokuSetugo1(MMM, 7) = 0.5
            ElseIf (KenkokuSetugo1(MMM, 27) = 3 Or KenkokuSetugo1(MMM, 27) = 3.5) Or (KenkokuSetugo1(MMM, 5) = 37 Or KenkokuSetugo1(MMM, 5) = 38) Then
                KenkokuSetugo1(MMM, 7) = 2.5
            Else
                KenkokuSetugo1(MMM, 7) = 1
            End If
        ElseIf (KenkokuSetugo1(MMM, 3) = 1 Or KenkokuSetugo1(MMM, 3) = 2 Or KenkokuSetugo1(MMM, 3) = 5 Or KenkokuSetugo1(MMM, 3) = 6) And (KenkokuSetugo1(MMM, 5) = 40 Or KenkokuSetugo1(MMM, 5) = 41 Or KenkokuSetugo1(MMM, 5) = 42 Or KenkokuSetugo1(MMM, 5) = 43) Then
            If (KenkokuSetugo1(MMM, 27) = 3 Or KenkokuSetugo1(MMM, 27) = 3.5) And ((KenkokuSetugo1(MMM, 28) = 4 And (KenkokuSetugo1(MMM, 5) = 40 Or KenkokuSetugo1(MMM, 5) = 41)) Or (KenkokuSetugo1(MMM, 28) = 4.5 And (KenkokuSetugo1(MMM, 5) = 42 Or KenkokuSetugo1(MMM, 5) = 43))) Then
                KenkokuSetugo1(MMM, 7) = 4
            ElseIf ((KenkokuSetugo1(MMM, 27) = 1 And (KenkokuSetugo1(MMM, 3) = 1 Or KenkokuSetugo1(MMM, 3) = 2)) Or (KenkokuSetugo1(MMM, 27) = 1.5 And (KenkokuSetugo1(MMM, 3) = 5 Or KenkokuSetugo1(MMM, 3) = 6))) And ((KenkokuSetugo1(MMM, 28) = 2 And (KenkokuSetugo1(MMM, 5) = 40 Or KenkokuSetugo1(MMM, 5) = 41)) Or (KenkokuSetugo1(MMM, 28) = 2.5 And (KenkokuSetugo1(MMM, 5) = 42 Or KenkokuSetugo1(MMM, 5) = 43))) Then
                KenkokuSetugo1(MMM, 7) = 0
            ElseIf ((KenkokuSetugo1(MMM, 27) = 3 Or KenkokuSetugo1(MMM, 27) = 3.5) And ((KenkokuSetugo1(MMM, 28) = 2 And (KenkokuSetugo1(MMM, 5) = 40 Or KenkokuSetugo1(MMM, 5) = 41)) Or (KenkokuSetugo1(MMM, 28) = 2.5 And (KenkokuSetugo1(MMM, 5) = 42 Or KenkokuSetugo1(MMM, 5) = 43)))) Or (((KenkokuSetugo1(MMM, 28) = 4 And (KenkokuSetugo1(MMM, 5) = 40 Or KenkokuSetugo1(MMM, 5) = 41)) Or (KenkokuSetugo1(MMM, 28) = 4.5 And (KenkokuSetugo1(MMM, 5) = 42 Or KenkokuSetugo1(MMM, 5) = 43))) And ((KenkokuSetugo1(MMM, 27) = 1 And (KenkokuSetugo1(MMM, 3) = 1 Or KenkokuSetugo1(MMM, 3) = 2)) Or (KenkokuSetugo1(MMM, 27) = 1.5 And (KenkokuSetugo1(MMM, 3) = 5 Or KenkokuSetugo1(MMM, 3) = 6)))) Then
                KenkokuSetugo1(MMM, 7) = 2
            ElseIf ((KenkokuSetugo1(MMM, 27) = 1 And (KenkokuSetugo1(MMM, 3) = 1 Or KenkokuSetugo1(MMM, 3) = 2)) Or (KenkokuSetugo1(MMM, 27) = 1.5 And (KenkokuSetugo1(MMM, 3) = 5 Or KenkokuSetugo1(MMM, 3) = 6))) Or ((KenkokuSetugo1(MMM, 28) = 2 And (KenkokuSetugo1(MMM, 5) = 40 Or KenkokuSetugo1(MMM, 5) = 41)) Or (KenkokuSetugo1(MMM, 28) = 2.5 And (KenkokuSetugo1(MMM, 5) = 42 Or KenkokuSetugo1(MMM, 5) = 43))) Then
                KenkokuSetugo1(MMM, 7) = 0.5
            ElseIf (KenkokuSetugo1(MMM, 27) = 3 Or KenkokuSetugo1(MMM, 27) = 3.5) Or ((KenkokuSetugo1(MMM, 28) = 4 And (KenkokuSetugo1(MMM, 5) = 40 Or KenkokuSetugo1(MMM, 5) = 41)) Or (KenkokuSetugo1(MMM, 28) = 4.5 And (KenkokuSetugo1(MMM, 5) = 42 Or KenkokuSetugo1(MMM, 5) = 43))) Then
                KenkokuSetugo1(MMM, 7) = 2.5
            Else
                KenkokuSetugo1(MMM, 7) = 1
            End If
        ElseIf (KenkokuSetugo1(MMM, 3) = 31 Or KenkokuSetugo1(MMM, 3) = 32 Or KenkokuSetugo1(MMM, 3) = 34 Or KenkokuSetugo1(MMM, 3) = 35 Or KenkokuSetugo1(MMM, 3) = 37 Or KenkokuSetugo1(MMM, 3) = 38) And (KenkokuSetugo1(MMM, 5) = 1 Or KenkokuSetugo1(MMM, 5) = 2 Or KenkokuSetugo1(MMM, 5) = 5 Or KenkokuSetugo1(MMM, 5) = 6) Then
            ' For example, column 3 = 38 against column 5 = 5 with column 28 = 1.5 is high against
            ' low, so the next test gives 2.
            If (KenkokuSetugo1(MMM, 28) = 3 Or KenkokuSetugo1(MMM, 28) = 3.5) And (KenkokuSetugo1(MMM, 3) = 37 Or KenkokuSetugo1(MMM, 3) = 38) Then
                KenkokuSetugo1(MMM, 7) = 4
            ElseIf ((KenkokuSetugo1(MMM, 28) = 1 And (KenkokuSetugo1(MMM, 5) = 1 Or KenkokuSetugo1(MMM, 5) = 2)) Or (KenkokuSetugo1(MMM, 28) = 1.5 And (KenkokuSetugo1(MMM, 5) = 5 Or KenkokuSetugo1(MMM, 5) = 6))) And (KenkokuSetugo1(MMM, 3) = 37 Or KenkokuSetugo1(MMM, 3) = 38) Then
                KenkokuSetugo1(MMM, 7) = 2
            ElseIf (KenkokuSetugo1(MMM, 28) = 1 And (KenkokuSetugo1(MMM, 5) = 1 Or KenkokuSetugo1(MMM, 5) = 2)) Or (KenkokuSetugo1(MMM, 28) = 1.5 And (KenkokuSetugo1(MMM, 5) = 5 Or KenkokuSetugo1(MMM, 5) = 6)) Then
                KenkokuSetugo1(MMM, 7) = 0.5
            ElseIf (KenkokuSetugo1(MMM, 28) = 3 Or KenkokuSetugo1(MMM, 28) = 3.5) Or (KenkokuSetugo1(MMM, 3) = 37 Or KenkokuSetugo1(MMM, 3) = 38) Then
                KenkokuSetugo1(MMM, 7) = 2.5
            Else
                KenkokuSetugo1(MMM, 7) = 1
            End If
        ElseIf (KenkokuSetugo1(MMM, 3) = 31 Or KenkokuSetugo1(MMM, 3) = 32 Or KenkokuSetugo1(MMM, 3) = 34 Or KenkokuSetugo1(MMM, 3) = 35 Or KenkokuSetugo1(MMM, 3) = 37 Or KenkokuSetugo1(MMM, 3) = 38) And (KenkokuSetugo1(MMM, 5) = 31 Or KenkokuSetugo1(MMM, 5) = 32 Or KenkokuSetugo1(MMM, 5) = 34 Or KenkokuSetugo1(MMM, 5) = 35 Or KenkokuSetugo1(MMM, 5) = 37 Or KenkokuSetugo1(MMM, 5) = 38) Then
            If (KenkokuSetugo1(MMM, 3) = 37 Or KenkokuSetugo1(MMM, 3) = 38) And (KenkokuSetugo1(MMM, 5) = 37 Or KenkokuSetugo1(MMM, 5) = 38) Then
                KenkokuSetugo1(MMM, 7) = 4
            ElseIf (KenkokuSetugo1(MMM, 3) = 37 Or KenkokuSetugo1(MMM, 3) = 38) Or (KenkokuSetugo1(MMM, 5) = 37 Or KenkokuSetugo1(MMM, 5) = 38) Then
                KenkokuSetugo1(MMM, 7) = 2.5
            Else
                KenkokuSetugo1(MMM, 7) = 1
            End If
        ElseIf (KenkokuSetugo1(MMM, 3) = 31 Or KenkokuSetugo1(MMM, 3) = 32 Or KenkokuSetugo1(MMM, 3) = 34 Or KenkokuSetugo1(MMM, 3) = 35 Or KenkokuSetugo1(MMM, 3) = 37 Or KenkokuSetugo1(MMM, 3) = 38) And (KenkokuSetugo1(MMM, 5) = 40 Or KenkokuSetugo1(MMM, 5) = 41 Or KenkokuSetugo1(MMM, 5) = 42 Or KenkokuSetugo1(MMM, 5) = 43) Then
            If (KenkokuSetugo1(MMM, 3) = 37 Or KenkokuSetugo1(MMM, 3) = 38) And ((KenkokuSetugo1(MMM, 28) = 4 And (KenkokuSetugo1(MMM, 5) = 40 Or KenkokuSetugo1(MMM, 5) = 41)) Or (KenkokuSetugo1(MMM, 28) = 4.5 And (KenkokuSetugo1(MMM, 5) = 42 Or KenkokuSetugo1(MMM, 5) = 43))) Then
                KenkokuSetugo1(MMM, 7) = 4
            ElseIf (KenkokuSetugo1(MMM, 3) = 37 Or KenkokuSetugo1(MMM, 3) = 38) And ((KenkokuSetugo1(MMM, 28) = 2 And (KenkokuSetugo1(MMM, 5) = 40 Or KenkokuSetugo1(MMM, 5) = 41)) Or (KenkokuSetugo1(MMM, 28) = 2.5 And (KenkokuSetugo1(MMM, 5) = 42 Or KenkokuSetugo1(MMM, 5) = 43))) Then
                KenkokuSetugo1(MMM, 7) = 2
            ElseIf (KenkokuSetugo1(MMM, 28) = 2 And (KenkokuSetugo1(MMM, 5) = 40 Or KenkokuSetugo1(MMM, 5) = 41)) Or (KenkokuSetugo1(MMM, 28) = 2.5 And (KenkokuSetugo1(MMM, 5) = 42 Or KenkokuSetugo1(MMM, 5) = 43)) Then
                KenkokuSetugo1(MMM, 7) = 0.5
            ElseIf (KenkokuSetugo1(MMM, 3) = 37 Or KenkokuSetugo1(MMM, 3) = 38) Or ((KenkokuSetugo1(MMM, 28) = 4 And (KenkokuSetugo1(MMM, 5) = 40 Or KenkokuSetugo1(MMM, 5) = 41)) Or (KenkokuSetugo1(MMM, 28) = 4.5 And (KenkokuSetugo1(MMM, 5) = 42 Or KenkokuSetugo1(MMM, 5) = 43))) Then
                KenkokuSetugo1(MMM, 7) = 2.5
            Else
                KenkokuSetugo1(MMM, 7) = 1
            End If
        ElseIf (KenkokuSetugo1(MMM, 5) = 1 Or KenkokuSetugo1(MMM, 5) = 2 Or KenkokuSetugo1(MMM, 5) = 5 Or KenkokuSetugo1(MMM, 5) = 6) And (KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 41 Or KenkokuSetugo1(MMM, 3) = 42 Or KenkokuSetugo1(MMM, 3) = 43) Then
            ' For example, column 3 = 43 with 4.5 against column 5 = 1 with 3 gives 4. The same
            ' column 3 with column 28 = 1 instead is high against low and gives 2.
            If (KenkokuSetugo1(MMM, 28) = 3 Or KenkokuSetugo1(MMM, 28) = 3.5) And ((KenkokuSetugo1(MMM, 27) = 4 And (KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 41)) Or (KenkokuSetugo1(MMM, 27) = 4.5 And (KenkokuSetugo1(MMM, 3) = 42 Or KenkokuSetugo1(MMM, 3) = 43))) Then
                KenkokuSetugo1(MMM, 7) = 4
            ElseIf ((KenkokuSetugo1(MMM, 28) = 1 And (KenkokuSetugo1(MMM, 5) = 1 Or KenkokuSetugo1(MMM, 5) = 2)) Or (KenkokuSetugo1(MMM, 28) = 1.5 And (KenkokuSetugo1(MMM, 5) = 5 Or KenkokuSetugo1(MMM, 5) = 6))) And ((KenkokuSetugo1(MMM, 27) = 2 And (KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 41)) Or (KenkokuSetugo1(MMM, 27) = 2.5 And (KenkokuSetugo1(MMM, 3) = 42 Or KenkokuSetugo1(MMM, 3) = 43))) Then
                KenkokuSetugo1(MMM, 7) = 0
            ElseIf ((KenkokuSetugo1(MMM, 28) = 3 Or KenkokuSetugo1(MMM, 28) = 3.5) And ((KenkokuSetugo1(MMM, 27) = 2 And (KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 41)) Or (KenkokuSetugo1(MMM, 27) = 2.5 And (KenkokuSetugo1(MMM, 3) = 42 Or KenkokuSetugo1(MMM, 3) = 43)))) Or (((KenkokuSetugo1(MMM, 27) = 4 And (KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 41)) Or (KenkokuSetugo1(MMM, 27) = 4.5 And (KenkokuSetugo1(MMM, 3) = 42 Or KenkokuSetugo1(MMM, 3) = 43))) And ((KenkokuSetugo1(MMM, 28) = 1 And (KenkokuSetugo1(MMM, 5) = 1 Or KenkokuSetugo1(MMM, 5) = 2)) Or (KenkokuSetugo1(MMM, 28) = 1.5 And (KenkokuSetugo1(MMM, 5) = 5 Or KenkokuSetugo1(MMM, 5) = 6)))) Then
                KenkokuSetugo1(MMM, 7) = 2
            ElseIf ((KenkokuSetugo1(MMM, 28) = 1 And (KenkokuSetugo1(MMM, 5) = 1 Or KenkokuSetugo1(MMM, 5) = 2)) Or (KenkokuSetugo1(MMM, 28) = 1.5 And (KenkokuSetugo1(MMM, 5) = 5 Or KenkokuSetugo1(MMM, 5) = 6))) Or ((KenkokuSetugo1(MMM, 27) = 2 And (KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 41)) Or (KenkokuSetugo1(MMM, 27) = 2.5 And (KenkokuSetugo1(MMM, 3) = 42 Or KenkokuSetugo1(MMM, 3) = 43))) Then
                KenkokuSetugo1(MMM, 7) = 0.5
            ElseIf (KenkokuSetugo1(MMM, 28) = 3 Or KenkokuSetugo1(MMM, 28) = 3.5) Or ((KenkokuSetugo1(MMM, 27) = 4 And (KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 41)) Or (KenkokuSetugo1(MMM, 27) = 4.5 And (KenkokuSetugo1(MMM, 3) = 42 Or KenkokuSetugo1(MMM, 3) = 43))) Then
                KenkokuSetugo1(MMM, 7) = 2.5
            Else
                KenkokuSetugo1(MMM, 7) = 1
            End If
        ElseIf (KenkokuSetugo1(MMM, 5) = 31 Or KenkokuSetugo1(MMM, 5) = 32 Or KenkokuSetugo1(MMM, 5) = 34 Or KenkokuSetugo1(MMM, 5) = 35 Or KenkokuSetugo1(MMM, 5) = 37 Or KenkokuSetugo1(MMM, 5) = 38) And (KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 41 Or KenkokuSetugo1(MMM, 3) = 42 Or KenkokuSetugo1(MMM, 3) = 43) Then
            If (KenkokuSetugo1(MMM, 5) = 37 Or KenkokuSetugo1(MMM, 5) = 38) And ((KenkokuSetugo1(MMM, 27) = 4 And (KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 41)) Or (KenkokuSetugo1(MMM, 27) = 4.5 And (KenkokuSetugo1(MMM, 3) = 42 Or KenkokuSetugo1(MMM, 3) = 43))) Then
                KenkokuSetugo1(MMM, 7) = 4
            ElseIf (KenkokuSetugo1(MMM, 5) = 37 Or KenkokuSetugo1(MMM, 5) = 38) And ((KenkokuSetugo1(MMM, 27) = 2 And (KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 41)) Or (KenkokuSetugo1(MMM, 27) = 2.5 And (KenkokuSetugo1(MMM, 3) = 42 Or KenkokuSetugo1(MMM, 3) = 43))) Then
                KenkokuSetugo1(MMM, 7) = 2
            ElseIf (KenkokuSetugo1(MMM, 27) = 2 And (KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 41)) Or (KenkokuSetugo1(MMM, 27) = 2.5 And (KenkokuSetugo1(MMM, 3) = 42 Or KenkokuSetugo1(MMM, 3) = 43)) Then
                KenkokuSetugo1(MMM, 7) = 0.5
            ElseIf (KenkokuSetugo1(MMM, 5) = 37 Or KenkokuSetugo1(MMM, 5) = 38) Or ((KenkokuSetugo1(MMM, 27) = 4 And (KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 41)) Or (KenkokuSetugo1(MMM, 27) = 4.5 And (KenkokuSetugo1(MMM, 3) = 42 Or KenkokuSetugo1(MMM, 3) = 43))) Then
                KenkokuSetugo1(MMM, 7) = 2.5
            Else
                KenkokuSetugo1(MMM, 7) = 1
            End If
        ElseIf (KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 41 Or KenkokuSetugo1(MMM, 3) = 42 Or KenkokuSetugo1(MMM, 3) = 43) And (KenkokuSetugo1(MMM, 5) = 40 Or KenkokuSetugo1(MMM, 5) = 41 Or KenkokuSetugo1(MMM, 5) = 42 Or KenkokuSetugo1(MMM, 5) = 43) Then
            If ((KenkokuSetugo1(MMM, 27) = 4 And (KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 41)) Or (KenkokuSetugo1(MMM, 27) = 4.5 And (KenkokuSetugo1(MMM, 3) = 42 Or KenkokuSetugo1(MMM, 3) = 43))) And ((KenkokuSetugo1(MMM, 28) = 4 And (KenkokuSetugo1(MMM, 5) = 40 Or KenkokuSetugo1(MMM, 5) = 41)) Or (KenkokuSetugo1(MMM, 28) = 4.5 And (KenkokuSetugo1(MMM, 5) = 42 Or KenkokuSetugo1(MMM, 5) = 43))) Then
                KenkokuSetugo1(MMM, 7) = 4
            ElseIf ((KenkokuSetugo1(MMM, 27) = 2 And (KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 41)) Or (KenkokuSetugo1(MMM, 27) = 2.5 And (KenkokuSetugo1(MMM, 3) = 42 Or KenkokuSetugo1(MMM, 3) = 43))) And ((KenkokuSetugo1(MMM, 28) = 2 And (KenkokuSetugo1(MMM, 5) = 40 Or KenkokuSetugo1(MMM, 5) = 41)) Or (KenkokuSetugo1(MMM, 28) = 2.5 And (KenkokuSetugo1(MMM, 5) = 42 Or KenkokuSetugo1(MMM, 5) = 43))) Then
                KenkokuSetugo1(MMM, 7) = 0
            ElseIf (((KenkokuSetugo1(MMM, 27) = 4 And (KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 41)) Or (KenkokuSetugo1(MMM, 27) = 4.5 And (KenkokuSetugo1(MMM, 3) = 42 Or KenkokuSetugo1(MMM, 3) = 43))) And ((KenkokuSetugo1(MMM, 28) = 2 And (KenkokuSetugo1(MMM, 5) = 40 Or KenkokuSetugo1(MMM, 5) = 41)) Or (KenkokuSetugo1(MMM, 28) = 2.5 And (KenkokuSetugo1(MMM, 5) = 42 Or KenkokuSetugo1(MMM, 5) = 43)))) Or (((KenkokuSetugo1(MMM, 28) = 4 And (KenkokuSetugo1(MMM, 5) = 40 Or KenkokuSetugo1(MMM, 5) = 41)) Or (KenkokuSetugo1(MMM, 28) = 4.5 And (KenkokuSetugo1(MMM, 5) = 42 Or KenkokuSetugo1(MMM, 5) = 43))) And ((KenkokuSetugo1(MMM, 27) = 2 And (KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 41)) Or (KenkokuSetugo1(MMM, 27) = 2.5 And (KenkokuSetugo1(MMM, 3) = 42 Or KenkokuSetugo1(MMM, 3) = 43)))) Then
                KenkokuSetugo1(MMM, 7) = 2
            ElseIf ((KenkokuSetugo1(MMM, 27) = 2 And (KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 41)) Or (KenkokuSetugo1(MMM, 27) = 2.5 And (KenkokuSetugo1(MMM, 3) = 42 Or KenkokuSetugo1(MMM, 3) = 43))) Or ((KenkokuSetugo1(MMM, 28) = 2 And (KenkokuSetugo1(MMM, 5) = 40 Or KenkokuSetugo1(MMM, 5) = 41)) Or (KenkokuSetugo1(MMM, 28) = 2.5 And (KenkokuSetugo1(MMM, 5) = 42 Or KenkokuSetugo1(MMM, 5) = 43))) Then
                KenkokuSetugo1(MMM, 7) = 0.5
            ElseIf ((KenkokuSetugo1(MMM, 27) = 4 And (KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 41)) Or (KenkokuSetugo1(MMM, 27) = 4.5 And (KenkokuSetugo1(MMM, 3) = 42 Or KenkokuSetugo1(MMM, 3) = 43))) Or ((KenkokuSetugo1(MMM, 28) = 4 And (KenkokuSetugo1(MMM, 5) = 40 Or KenkokuSetugo1(MMM, 5) = 41)) Or (KenkokuSetugo1(MMM, 28) = 4.5 And (KenkokuSetugo1(MMM, 5) = 42 Or KenkokuSetugo1(MMM, 5) = 43))) Then
                KenkokuSetugo1(MMM, 7) = 2.5
            Else
                KenkokuSetugo1(MMM, 7) = 1
            End If
        ElseIf (KenkokuSetugo1(MMM, 3) = 2 Or KenkokuSetugo1(MMM, 3) = 6) And (KenkokuSetugo1(MMM, 5) = 3 Or KenkokuSetugo1(MMM, 5) = 4 Or (KenkokuSetugo1(MMM, 5) >= 7 And KenkokuSetugo1(MMM, 5) <= 18) Or KenkokuSetugo1(MMM, 5) = 33 Or KenkokuSetugo1(MMM, 5) = 36 Or KenkokuSetugo1(MMM, 5) = 39 Or KenkokuSetugo1(MMM, 5) >= 44) Then
            If KenkokuSetugo1(MMM, 27) = 3 Or KenkokuSetugo1(MMM, 27) = 3.5 Then
                KenkokuSetugo1(MMM, 7) = 2
            ElseIf (KenkokuSetugo1(MMM, 27) = 1 And (KenkokuSetugo1(MMM, 3) = 2)) Or (KenkokuSetugo1(MMM, 27) = 1.5 And (KenkokuSetugo1(MMM, 3) = 6)) Then
                KenkokuSetugo1(MMM, 7) = 0
            Else
                KenkokuSetugo1(MMM, 7) = 0.5
            End If
        ElseIf (KenkokuSetugo1(MMM, 3) = 1 Or KenkokuSetugo1(MMM, 3) = 5) And (KenkokuSetugo1(MMM, 5) = 3 Or KenkokuSetugo1(MMM, 5) = 4 Or KenkokuSetugo1(MMM, 5) = 7 Or KenkokuSetugo1(MMM, 5) = 8 Or KenkokuSetugo1(MMM, 5) = 9 Or KenkokuSetugo1(MMM, 5) = 10 Or KenkokuSetugo1(MMM, 5) = 11 Or KenkokuSetugo1(MMM, 5) = 18 Or KenkokuSetugo1(MMM, 5) = 12 Or KenkokuSetugo1(MMM, 5) = 13 Or KenkokuSetugo1(MMM, 5) = 14 Or KenkokuSetugo1(MMM, 5) = 15 Or KenkokuSetugo1(MMM, 5) = 16 Or KenkokuSetugo1(MMM, 5) = 17 Or KenkokuSetugo1(MMM, 5) = 33 Or KenkokuSetugo1(MMM, 5) = 36 Or KenkokuSetugo1(MMM, 5) = 39 Or KenkokuSetugo1(MMM, 5) >= 44) Then
            KenkokuSetugo1(MMM, 7) = 0
        ElseIf (KenkokuSetugo1(MMM, 3) = 31 Or KenkokuSetugo1(MMM, 3) = 32 Or KenkokuSetugo1(MMM, 3) = 34 Or KenkokuSetugo1(MMM, 3) = 35 Or KenkokuSetugo1(MMM, 3) = 37 Or KenkokuSetugo1(MMM, 3) = 38) And (KenkokuSetugo1(MMM, 5) = 3 Or KenkokuSetugo1(MMM, 5) = 4 Or KenkokuSetugo1(MMM, 5) = 7 Or KenkokuSetugo1(MMM, 5) = 8 Or KenkokuSetugo1(MMM, 5) = 9 Or KenkokuSetugo1(MMM, 5) = 10 Or KenkokuSetugo1(MMM, 5) = 11 Or KenkokuSetugo1(MMM, 5) = 18 Or KenkokuSetugo1(MMM, 5) = 12 Or KenkokuSetugo1(MMM, 5) = 13 Or KenkokuSetugo1(MMM, 5) = 14 Or KenkokuSetugo1(MMM, 5) = 15 Or KenkokuSetugo1(MMM, 5) = 16 Or KenkokuSetugo1(MMM, 5) = 17 Or KenkokuSetugo1(MMM, 5) = 33 Or KenkokuSetugo1(MMM, 5) = 36 Or KenkokuSetugo1(MMM, 5) = 39 Or KenkokuSetugo1(MMM, 5) >= 44) Then
            If KenkokuSetugo1(MMM, 3) = 31 Or KenkokuSetugo1(MMM, 3) = 34 Or KenkokuSetugo1(MMM, 3) = 37 Then
                KenkokuSetugo1(MMM, 7) = 0
            ElseIf KenkokuSetugo1(MMM, 3) = 38 Then
                KenkokuSetugo1(MMM, 7) = 2
            Else
                KenkokuSetugo1(MMM, 7) = 0.5
            End If
        ElseIf (KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 41 Or KenkokuSetugo1(MMM, 3) = 42 Or KenkokuSetugo1(MMM, 3) = 43) And (KenkokuSetugo1(MMM, 5) = 3 Or KenkokuSetugo1(MMM, 5) = 4 Or KenkokuSetugo1(MMM, 5) = 7 Or KenkokuSetugo1(MMM, 5) = 8 Or KenkokuSetugo1(MMM, 5) = 9 Or KenkokuSetugo1(MMM, 5) = 10 Or KenkokuSetugo1(MMM, 5) = 11 Or KenkokuSetugo1(MMM, 5) = 18 Or KenkokuSetugo1(MMM, 5) = 12 Or KenkokuSetugo1(MMM, 5) = 13 Or KenkokuSetugo1(MMM, 5) = 14 Or KenkokuSetugo1(MMM, 5) = 15 Or KenkokuSetugo1(MMM, 5) = 16 Or KenkokuSetugo1(MMM, 5) = 17 Or KenkokuSetugo1(MMM, 5) = 33 Or KenkokuSetugo1(MMM, 5) = 36 Or KenkokuSetugo1(MMM, 5) = 39 Or KenkokuSetugo1(MMM, 5) >= 44) Then
            If KenkokuSetugo1(MMM, 3) = 40 Or KenkokuSetugo1(MMM, 3) = 42 Then
                KenkokuSetugo1(MMM, 7) = 0
            ElseIf (KenkokuSetugo1(MMM, 3) = 41 And KenkokuSetugo1(MMM, 27) = 4) Or (KenkokuSetugo1(MMM, 3) = 43 And KenkokuSetugo1(MMM, 27) = 4.5) Then
                KenkokuSetugo1(MMM, 7) = 2
            ElseIf (KenkokuSetugo1(MMM, 3) = 41 And KenkokuSetugo1(MMM, 27) = 2) Or (KenkokuSetugo1(MMM, 3) = 43 And KenkokuSetugo1(MMM, 27) = 2.5) Then
                KenkokuSetugo1(MMM, 7) = 0
            Else
                KenkokuSetugo1(MMM, 7) = 0.5
            End If
        ElseIf (KenkokuSetugo1(MMM, 3) = 3 Or KenkokuSetugo1(MMM, 3) = 4 Or KenkokuSetugo1(MMM, 3) = 7 Or KenkokuSetugo1(MMM, 3) = 8 Or KenkokuSetugo1(MMM, 3) = 9 Or KenkokuSetugo1(MMM, 3) = 10 Or KenkokuSetugo1(MMM, 3) = 11 Or KenkokuSetugo1(MMM, 3) = 18 Or KenkokuSetugo1(MMM, 3) = 12 Or KenkokuSetugo1(MMM, 3) = 13 Or KenkokuSetugo1(MMM, 3) = 14 Or KenkokuSetugo1(MMM, 3) = 15 Or KenkokuSetugo1(MMM, 3) = 16 Or KenkokuSetugo1(MMM, 3) = 17 Or KenkokuSetugo1(MMM, 3) = 33 Or KenkokuSetugo1(MMM, 3) = 36 Or KenkokuSetugo1(MMM, 3) = 39 Or KenkokuSetugo1(MMM, 3) >= 44) And (KenkokuSetugo1(MMM, 5) = 1 Or KenkokuSetugo1(MMM, 5) = 5) Then
            If KenkokuSetugo1(MMM, 28) = 3 Or KenkokuSetugo1(MMM, 28) = 3.5 Then
                KenkokuSetugo1(MMM, 7) = 2
            ElseIf (KenkokuSetugo1(MMM, 28) = 1 And KenkokuSetugo1(MMM, 5) = 1) Or (KenkokuSetugo1(MMM, 28) = 1.5 And KenkokuSetugo1(MMM, 5) = 5) Then
                KenkokuSetugo1(MMM, 7) = 0
            Else
                KenkokuSetugo1(MMM, 7) = 0.5
            End If
        ElseIf (KenkokuSetugo1(MMM, 3) = 3 Or KenkokuSetugo1(MMM, 3) = 4 Or KenkokuSetugo1(MMM, 3) = 7 Or KenkokuSetugo1(MMM, 3) = 8 Or KenkokuSetugo1(MMM, 3) = 9 Or KenkokuSetugo1(MMM, 3) = 10 Or KenkokuSetugo1(MMM, 3) = 11 Or KenkokuSetugo1(MMM, 3) = 18 Or KenkokuSetugo1(MMM, 3) = 12 Or KenkokuSetugo1(MMM, 3) = 13 Or KenkokuSetugo1(MMM, 3) = 14 Or KenkokuSetugo1(MMM, 3) = 15 Or KenkokuSetugo1(MMM, 3) = 16 Or KenkokuSetugo1(MMM, 3) = 17 Or KenkokuSetugo1(MMM, 3) = 33 Or KenkokuSetugo1(MMM, 3) = 36 Or KenkokuSetugo1(MMM, 3) = 39 Or KenkokuSetugo1(MMM, 3) >= 44) And (KenkokuSetugo1(MMM, 5) = 9 Or KenkokuSetugo1(MMM, 5) = 12 Or KenkokuSetugo1(MMM, 5) = 14 Or KenkokuSetugo1(MMM, 5) = 16) Then
            If KenkokuSetugo1(MMM, 5) = 9 And KenkokuSetugo1(MMM, 28) = 5 Then
                KenkokuSetugo1(MMM, 7) = 2
            Else
                KenkokuSetugo1(MMM, 7) = 0.5
            End If
        ElseIf (KenkokuSetugo1(MMM, 3) = 3 Or KenkokuSetugo1(MMM, 3) = 4 Or KenkokuSetugo1(MMM, 3) = 7 Or KenkokuSetugo1(MMM, 3) = 8 Or KenkokuSetugo1(MMM, 3) = 9 Or KenkokuSetugo1(MMM, 3) = 10 Or KenkokuSetugo1(MMM, 3) = 11 Or KenkokuSetugo1(MMM, 3) = 18 Or KenkokuSetugo1(MMM, 3) = 12 Or KenkokuSetugo1(MMM, 3) = 13 Or KenkokuSetugo1(MMM, 3) = 14 Or KenkokuSetugo1(MMM, 3) = 15 Or KenkokuSetugo1(MMM, 3) = 16 Or KenkokuSetugo1(MMM, 3) = 17 Or KenkokuSetugo1(MMM, 3) = 33 Or KenkokuSetugo1(MMM, 3) = 36 Or KenkokuSetugo1(MMM, 3) = 39 Or KenkokuSetugo1(MMM, 3) >= 44) And (KenkokuSetugo1(MMM, 5) = 2 Or KenkokuSetugo1(MMM, 5) = 6 Or KenkokuSetugo1(MMM, 5) = 10 Or KenkokuSetugo1(MMM, 5) = 13 Or KenkokuSetugo1(MMM, 5) = 15 Or KenkokuSetugo1(MMM, 5) = 17) Then
            KenkokuSetugo1(MMM, 7) = 0
        ElseIf (KenkokuSetugo1(MMM, 3) = 3 Or KenkokuSetugo1(MMM, 3) = 4 Or KenkokuSetugo1(MMM, 3) = 7 Or KenkokuSetugo1(MMM, 3) = 8 Or KenkokuSetugo1(MMM, 3) = 9 Or KenkokuSetugo1(MMM, 3) = 10 Or KenkokuSetugo1(MMM, 3) = 11 Or KenkokuSetugo1(MMM, 3) = 18 Or KenkokuSetugo1(MMM, 3) = 12 Or KenkokuSetugo1(MMM, 3) = 13 Or KenkokuSetugo1(MMM, 3) = 14 Or KenkokuSetugo1(MMM, 3) = 15 Or KenkokuSetugo1(MMM, 3) = 16 Or KenkokuSetugo1(MMM, 3) = 17 Or KenkokuSetugo1(MMM, 3) = 33 Or KenkokuSetugo1(MMM, 3) = 36 Or KenkokuSetugo1(MMM, 3) = 39 Or KenkokuSetugo1(MMM, 3) >= 44) And (KenkokuSetugo1(MMM, 5) = 31 Or KenkokuSetugo1(MMM, 5) = 32 Or KenkokuSetugo1(MMM, 5) = 34 Or KenkokuSetugo1(MMM, 5) = 35 Or KenkokuSetugo1(MMM, 5) = 37 Or KenkokuSetugo1(MMM, 5) = 38) Then
            If KenkokuSetugo1(MMM, 5) = 32 Or KenkokuSetugo1(MMM, 5) = 35 Or KenkokuSetugo1(MMM, 5) = 38 Then
                KenkokuSetugo1(MMM, 7) = 0
            ElseIf KenkokuSetugo1(MMM, 5) = 37 Then
                KenkokuSetugo1(MMM, 7) = 2
            Else
                KenkokuSetugo1(MMM, 7) = 0.5
            End If
        ElseIf (KenkokuSetugo1(MMM, 3) = 3 Or KenkokuSetugo1(MMM, 3) = 4 Or KenkokuSetugo1(MMM, 3) = 7 Or KenkokuSetugo1(MMM, 3) = 8 Or KenkokuSetugo1(MMM, 3) = 9 Or KenkokuSetugo1(MMM, 3) = 10 Or KenkokuSetugo1(MMM, 3) = 11 Or KenkokuSetugo1(MMM, 3) = 18 Or KenkokuSetugo1(MMM, 3) = 12 Or KenkokuSetugo1(MMM, 3) = 13 Or KenkokuSetugo1(MMM, 3) = 14 Or KenkokuSetugo1(MMM, 3) = 15 Or KenkokuSetugo1(MMM, 3) = 16 Or KenkokuSetugo1(MMM, 3) = 17 Or KenkokuSetugo1(MMM, 3) = 33 Or KenkokuSetugo1(MMM, 3) = 36 Or KenkokuSetugo1(MMM, 3) = 39 Or KenkokuSetugo1(MMM, 3) >= 44) And (KenkokuSetugo1(MMM, 5) = 40 Or KenkokuSetugo1(MMM, 5) = 41 Or KenkokuSetugo1(MMM, 5) = 42 Or KenkokuSetugo1(MMM, 5) = 43) Then
            If KenkokuSetugo1(MMM, 5) = 41 Or KenkokuSetugo1(MMM, 5) = 43 Then
                KenkokuSetugo1(MMM, 7) = 0
            ElseIf (KenkokuSetugo1(MMM, 5) = 40 And KenkokuSetugo1(MMM, 28) = 4) Or (KenkokuSetugo1(MMM, 5) = 42 And KenkokuSetugo1(MMM, 28) = 4.5) Then
                KenkokuSetugo1(MMM, 7) = 2
            ElseIf (KenkokuSetugo1(MMM, 5) = 40 And KenkokuSetugo1(MMM, 28) = 2) Or (KenkokuSetugo1(MMM, 5) = 42 And KenkokuSetugo1(MMM, 28) = 2.5) Then
                KenkokuSetugo1(MMM, 7) = 0
            Else
                KenkokuSetugo1(MMM, 7) = 0.5
            End If
        End If

    End Sub
End Module
End Namespace
