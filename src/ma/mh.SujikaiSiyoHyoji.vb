' Fills the shared 3-by-3 text grid KabeSiyoList with display labels for the wall specification
' row chosen by the global index MMM. KabeSiyoDB(MMM, 1) picks a code group. Within most groups,
' KabeSiyoDB(MMM, 0) decides which labels go into rows 0 to 2; for code 30, KabeSiyoDB(MMM, 2)
' decides instead. Column 0 holds a name and column 1 a companion text or number. Many groups put
' a computed number in row 0 column 1: column 0's value minus a fixed amount tied to the branch,
' formatted with ml.number1. MMM, TutinuriKABEChk and Tekkin9Chk are read as shared state, so all
' three must be set before the call, and callers read the grid only after it returns.
Imports KabeChk6
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Math
Imports System.Drawing.Printing
Namespace Global.ma
Partial Module mh


    '************************* 壁仕様表示 *********************************************************************
    Sub SujikaiSiyoHyoji()

        'KabeSiyoListの初期化
        For Y = 0 To 2
            ' Every cell is cleared first, so any row or column a branch does not write comes out
            ' empty rather than keeping text from the previous call. The grid must be at least 3
            ' by 3 or these loops fail.
            For X = 0 To 2
                KabeSiyoList(Y, X) = ""
            Next
        Next

        ' The group code in column 1 is matched exactly against the listed cases. Any code not
        ' listed, such as 19 or 35, falls through to Case Else at the end.
        Select Case KabeSiyoDB(MMM, 1)

            ' Codes 1 and 2 write only row 0, choosing its two texts from column 0.
            Case 1, 2

                ' Column 0 is compared by exact equality, so only 1, 1.5, 2 and 3 write anything
                ' here. A value such as 2.5 leaves row 0 empty from the initialization.
                Select Case KabeSiyoDB(MMM, 0)

                    Case 1

                        If Tekkin9Chk Then
                            KabeSiyoList(0, 0) = "化粧合板２倍［連鎖］"
                            KabeSiyoList(0, 1) = "4寸柱"
                        Else
                            KabeSiyoList(0, 0) = "化粧合板２倍［連鎖］"
                            KabeSiyoList(0, 1) = "4寸柱"
                        End If

                    Case 1.5

                        KabeSiyoList(0, 0) = "化粧合板"
                        KabeSiyoList(0, 1) = "化粧材"

                    Case 2

                        KabeSiyoList(0, 0) = "土壁［内］"
                        KabeSiyoList(0, 1) = "4寸基礎"

                    Case 3

                        KabeSiyoList(0, 0) = "土壁"
                        KabeSiyoList(0, 1) = "6寸基礎"

                End Select

            ' Code 3 uses its own value-to-label table for row 0 and is the only single-row group
            ' with a すじかい entry, at value 5.
            Case 3

                Select Case KabeSiyoDB(MMM, 0)

                    Case 2

                        If Tekkin9Chk Then
                            KabeSiyoList(0, 0) = "化粧合板２倍［連鎖］"
                            KabeSiyoList(0, 1) = "4寸基礎"
                        Else
                            KabeSiyoList(0, 0) = "化粧合板２倍［連鎖］"
                            KabeSiyoList(0, 1) = "4寸基礎"
                        End If

                    Case 3

                        KabeSiyoList(0, 0) = "土壁"
                        KabeSiyoList(0, 1) = "6寸基礎"

                    Case 4

                        KabeSiyoList(0, 0) = "土壁［外］"
                        KabeSiyoList(0, 1) = "3寸基礎"

                    Case 5

                        KabeSiyoList(0, 0) = "すじかい"
                        KabeSiyoList(0, 1) = "105角"

                End Select

            ' The row 0 name depends on whether column 0 is exactly 5. For every value, column 1
            ' shows column 0 unchanged, so 3.5 is shown as 3.5 run through ml.number1.
            Case 4

                If KabeSiyoDB(MMM, 0) = 5 Then
                    KabeSiyoList(0, 0) = "出隅化粧柱［連鎖］"
                Else
                    KabeSiyoList(0, 0) = "シングル"
                End If

                KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0), ml.number1)

            ' Codes 5 and 6 put the soil-wall label in row 0 and a second label in row 1.
            Case 5, 6

                ' TutinuriKABEChk chooses between the inner and outer soil-wall labels, both
                ' paired with the text "9". The leading full-width space in the outer label is
                ' part of the displayed string, so removing it changes the output.
                If TutinuriKABEChk Then
                    KabeSiyoList(0, 0) = "［内］土壁"
                    KabeSiyoList(0, 1) = "9"
                Else
                    KabeSiyoList(0, 0) = "　［外］土壁"
                    KabeSiyoList(0, 1) = "9"
                End If

                ' This table holds the same four labels as codes 1 and 2, each at a value 0.5
                ' higher. For example, 2.5 here gives the same row as 2 there.
                Select Case KabeSiyoDB(MMM, 0)

                    Case 1.5

                        If Tekkin9Chk Then
                            KabeSiyoList(1, 0) = "化粧合板２倍［連鎖］"
                            KabeSiyoList(1, 1) = "4寸柱"
                        Else
                            KabeSiyoList(1, 0) = "化粧合板２倍［連鎖］"
                            KabeSiyoList(1, 1) = "4寸柱"
                        End If

                    Case 2

                        KabeSiyoList(1, 0) = "化粧合板"
                        KabeSiyoList(1, 1) = "化粧材"

                    Case 2.5

                        KabeSiyoList(1, 0) = "土壁［内］"
                        KabeSiyoList(1, 1) = "4寸基礎"

                    Case 3.5

                        KabeSiyoList(1, 0) = "土壁"
                        KabeSiyoList(1, 1) = "6寸基礎"

                End Select

            ' Code 7 mirrors code 3 with the soil-wall row added on top. Its values are 0.5 higher
            ' (2.5, 3.5, 4.5), and it has no entry for the すじかい label.
            Case 7

                If TutinuriKABEChk Then
                    KabeSiyoList(0, 0) = "［内］土壁"
                    KabeSiyoList(0, 1) = "9"
                Else
                    KabeSiyoList(0, 0) = "　［外］土壁"
                    KabeSiyoList(0, 1) = "9"
                End If

                Select Case KabeSiyoDB(MMM, 0)

                    Case 2.5

                        If Tekkin9Chk Then
                            KabeSiyoList(1, 0) = "化粧合板２倍［連鎖］"
                            KabeSiyoList(1, 1) = "4寸基礎"
                        Else
                            KabeSiyoList(1, 0) = "化粧合板２倍［連鎖］"
                            KabeSiyoList(1, 1) = "4寸基礎"
                        End If

                    Case 3.5

                        KabeSiyoList(1, 0) = "土壁"
                        KabeSiyoList(1, 1) = "6寸基礎"

                    Case 4.5

                        KabeSiyoList(1, 0) = "土壁［外］"
                        KabeSiyoList(1, 1) = "3寸基礎"

                End Select

            ' Code 8 puts the number in row 0 and the soil wall in row 1, the reverse of codes 5
            ' to 7.
            Case 8

                KabeSiyoList(0, 0) = "シングル"
                ' The number is column 0 minus 0.5. For example, a value of 3 is shown as 2.5
                ' before ml.number1 formatting.
                KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 0.5, ml.number1)

                If TutinuriKABEChk Then
                    KabeSiyoList(1, 0) = "［内］土壁"
                    KabeSiyoList(1, 1) = "9"
                Else
                    KabeSiyoList(1, 0) = "　［外］土壁"
                    KabeSiyoList(1, 1) = "9"
                End If

            ' Codes 9 and 10 list exactly 2.5, 3, 3.5, 4, 4.5 and 5. The amount subtracted for row
            ' 0 follows the row 1 label: 1.5 for 化粧合板, 2 for 土壁［内］ and 3 for 土壁.
            Case 9, 10

                ' Row 0's name is written before the value check. An unlisted value still shows
                ' this name, with an empty column 1.
                KabeSiyoList(0, 0) = "シングル"

                Select Case KabeSiyoDB(MMM, 0)

                    Case 2.5

                        KabeSiyoList(1, 0) = "化粧合板"
                        KabeSiyoList(1, 1) = "化粧材"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 1.5, ml.number1)

                    Case 3

                        KabeSiyoList(1, 0) = "土壁［内］"
                        KabeSiyoList(1, 1) = "4寸基礎"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 2, ml.number1)

                    Case 3.5

                        KabeSiyoList(1, 0) = "土壁［内］"
                        KabeSiyoList(1, 1) = "4寸基礎"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 2, ml.number1)

                    Case 4

                        KabeSiyoList(1, 0) = "化粧合板"
                        KabeSiyoList(1, 1) = "化粧材"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 1.5, ml.number1)

                    Case 4.5

                        KabeSiyoList(1, 0) = "土壁［内］"
                        KabeSiyoList(1, 1) = "4寸基礎"
                        ' Worked example: a value of 4.5 puts 土壁［内］ in row 1 and 4.5 − 2 = 2.5 in
                        ' row 0 column 1.
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 2, ml.number1)

                    Case 5

                        KabeSiyoList(1, 0) = "土壁"
                        KabeSiyoList(1, 1) = "6寸基礎"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 3, ml.number1)

                End Select

            ' Code 11 does not check column 0 at all: it always writes 土壁 with 6寸基礎 and subtracts
            ' 3. A value of 5 shows 2.
            Case 11

                KabeSiyoList(0, 0) = "シングル"
                KabeSiyoList(1, 0) = "土壁"
                KabeSiyoList(1, 1) = "6寸基礎"
                KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 3, ml.number1)

            ' Codes 12 and 13 fill all three rows: the number in row 0, the flag-chosen soil wall
            ' in row 1 and a value-dependent label in row 2.
            Case 12, 13

                KabeSiyoList(0, 0) = "シングル"

                If TutinuriKABEChk Then
                    KabeSiyoList(1, 0) = "［内］土壁"
                    KabeSiyoList(1, 1) = "9"
                Else
                    KabeSiyoList(1, 0) = "　［外］土壁"
                    KabeSiyoList(1, 1) = "9"
                End If

                ' Values 3 to 4.5 give 化粧合板 and subtract 2; a value of 5 gives 土壁［内］ and subtracts
                ' 2.5, so both 4.5 and 5 show 2.5.
                Select Case KabeSiyoDB(MMM, 0)

                    Case 3

                        KabeSiyoList(2, 0) = "化粧合板"
                        KabeSiyoList(2, 1) = "化粧材"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 2, ml.number1)

                    Case 3.5

                        KabeSiyoList(2, 0) = "化粧合板"
                        KabeSiyoList(2, 1) = "化粧材"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 2, ml.number1)

                    Case 4

                        KabeSiyoList(2, 0) = "化粧合板"
                        KabeSiyoList(2, 1) = "化粧材"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 2, ml.number1)

                    Case 4.5

                        KabeSiyoList(2, 0) = "化粧合板"
                        KabeSiyoList(2, 1) = "化粧材"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 2, ml.number1)

                    Case 5

                        KabeSiyoList(2, 0) = "土壁［内］"
                        KabeSiyoList(2, 1) = "4寸基礎"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 2.5, ml.number1)

                End Select

            ' Codes 14 and 15 use two rows only. 3 and 3.5 give 化粧合板 and subtract 1.5, while 4,
            ' 4.5 and 5 give 土壁［内］ and subtract 2. A value of 4 shows 2.
            Case 14, 15

                KabeSiyoList(0, 0) = "シングル"

                Select Case KabeSiyoDB(MMM, 0)

                    Case 3

                        KabeSiyoList(1, 0) = "化粧合板"
                        KabeSiyoList(1, 1) = "化粧材"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 1.5, ml.number1)

                    Case 3.5

                        KabeSiyoList(1, 0) = "化粧合板"
                        KabeSiyoList(1, 1) = "化粧材"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 1.5, ml.number1)

                    Case 4

                        KabeSiyoList(1, 0) = "土壁［内］"
                        KabeSiyoList(1, 1) = "4寸基礎"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 2, ml.number1)

                    Case 4.5

                        KabeSiyoList(1, 0) = "土壁［内］"
                        KabeSiyoList(1, 1) = "4寸基礎"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 2, ml.number1)

                    Case 5

                        KabeSiyoList(1, 0) = "土壁［内］"
                        KabeSiyoList(1, 1) = "4寸基礎"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 2, ml.number1)

                End Select

            ' Codes 16 and 17 add the soil-wall row like codes 12 and 13, but every listed value
            ' gives 土壁［内］ in row 2.
            Case 16, 17

                KabeSiyoList(0, 0) = "シングル"

                If TutinuriKABEChk Then
                    KabeSiyoList(1, 0) = "［内］土壁"
                    KabeSiyoList(1, 1) = "9"
                Else
                    KabeSiyoList(1, 0) = "　［外］土壁"
                    KabeSiyoList(1, 1) = "9"
                End If

                ' Only 3.5, 4 and 4.5 are handled, each subtracting 2.5. A value of 4.5 shows 2,
                ' and any other value leaves row 2 and row 0 column 1 empty.
                Select Case KabeSiyoDB(MMM, 0)

                    Case 3.5

                        KabeSiyoList(2, 0) = "土壁［内］"
                        KabeSiyoList(2, 1) = "4寸基礎"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 2.5, ml.number1)

                    Case 4

                        KabeSiyoList(2, 0) = "土壁［内］"
                        KabeSiyoList(2, 1) = "4寸基礎"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 2.5, ml.number1)

                    Case 4.5

                        KabeSiyoList(2, 0) = "土壁［内］"
                        KabeSiyoList(2, 1) = "4寸基礎"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 2.5, ml.number1)

                End Select

            ' Code 18 always writes 土壁［外］ with 3寸基礎 and subtracts 4 regardless of the value. A
            ' value of 5 shows 1.
            Case 18

                KabeSiyoList(0, 0) = "シングル"
                KabeSiyoList(1, 0) = "土壁［外］"
                KabeSiyoList(1, 1) = "3寸基礎"
                KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 4, ml.number1)

            ' Code 20 writes only row 0. Exactly 0.5 gives the flag-chosen soil-wall label with
            ' "9".
            Case 20

                If KabeSiyoDB(MMM, 0) = 0.5 Then

                    If TutinuriKABEChk Then

                        KabeSiyoList(0, 0) = "［内］土壁"
                        KabeSiyoList(0, 1) = "9"

                    Else

                        KabeSiyoList(0, 0) = "　［外］土壁"
                        KabeSiyoList(0, 1) = "9"
                    End If

                Else

                    ' Any other value always gets the inner label, without consulting
                    ' TutinuriKABEChk.
                    KabeSiyoList(0, 0) = "［内］土壁"

                    ' Here column 1 shows column 0 itself rather than a difference. A value of 1.5
                    ' is shown as 1.5.
                    KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0), ml.number1)

                End If

            ' Code 30 is the only group that picks its row 1 label from column 2. The subtraction
            ' still applies to column 0.
            Case 30

                KabeSiyoList(0, 0) = "シングル"

                ' Column 2 to subtraction: 1 and 2 give 化粧合板 with 1.5; 3, 7 and 8 give 土壁 with 3;
                ' 4 and 5 give 土壁［内］ with 2; 6 gives 土壁［外］ with 4; 9 gives すじかい with 5. For
                ' example, column 2 = 6 and column 0 = 5 show 1.
                Select Case KabeSiyoDB(MMM, 2)

                    ' A column 2 value of 0 matches here and writes nothing further. Row 0 then
                    ' shows シングル with an empty column 1.
                    Case 0

                    Case 1

                        KabeSiyoList(1, 0) = "化粧合板"
                        KabeSiyoList(1, 1) = "化粧材"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 1.5, ml.number1)

                    Case 2

                        KabeSiyoList(1, 0) = "化粧合板"
                        ' Case 2 differs from case 1 only in the row 1 companion text.
                        KabeSiyoList(1, 1) = "化粧材寸6寸勾配"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 1.5, ml.number1)

                    Case 3

                        KabeSiyoList(1, 0) = "土壁"
                        KabeSiyoList(1, 1) = "6寸基礎"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 3, ml.number1)

                    Case 4

                        KabeSiyoList(1, 0) = "土壁［内］"
                        KabeSiyoList(1, 1) = "4寸基礎"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 2, ml.number1)

                    Case 5

                        KabeSiyoList(1, 0) = "土壁［内］"
                        KabeSiyoList(1, 1) = "4寸基礎"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 2, ml.number1)

                    Case 6

                        KabeSiyoList(1, 0) = "土壁［外］"
                        KabeSiyoList(1, 1) = "3寸基礎"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 4, ml.number1)

                    Case 7

                        KabeSiyoList(1, 0) = "土壁"
                        KabeSiyoList(1, 1) = "6寸基礎"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 3, ml.number1)

                    Case 8

                        KabeSiyoList(1, 0) = "土壁"
                        KabeSiyoList(1, 1) = "6寸基礎"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 3, ml.number1)

                    Case 9

                        KabeSiyoList(1, 0) = "すじかい"
                        KabeSiyoList(1, 1) = "105角"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 5, ml.number1)

                End Select

            ' Codes 40 to 45 fix row 0 as 基準：裏. Its companion text is 4寸柱 for 40, 41 and 44, and
            ' 貫104 for 42, 43 and 45. Row 1 is chosen by an exact column 0 value, and no number is
            ' computed.
            Case 40, 41

                KabeSiyoList(0, 0) = "基準：裏"
                KabeSiyoList(0, 1) = "4寸柱"

                Select Case KabeSiyoDB(MMM, 0)

                    Case 2

                        If Tekkin9Chk Then
                            KabeSiyoList(1, 0) = "化粧合板２倍［連鎖］"
                        Else
                            KabeSiyoList(1, 0) = "化粧合板２倍［連鎖］"
                        End If

                        ' Row 1 column 1 is set after the flag check, so it is written for either
                        ' flag value.
                        KabeSiyoList(1, 1) = "4寸柱"

                    Case 2.5

                        KabeSiyoList(1, 0) = "化粧合板萩5寸6寸"
                        KabeSiyoList(1, 1) = "化粧貫46"

                    Case 3

                        KabeSiyoList(1, 0) = "すじかい［外］"
                        KabeSiyoList(1, 1) = "4寸柱"

                    Case 4

                        KabeSiyoList(1, 0) = "すじかい［内］"
                        KabeSiyoList(1, 1) = "6寸柱"

                End Select

            ' Codes 42 and 43 use the same four row 1 labels as codes 40 and 41, each at a value
            ' 0.5 higher. For example, 3.5 here matches 3 there.
            Case 42, 43

                KabeSiyoList(0, 0) = "基準：裏"
                KabeSiyoList(0, 1) = "貫104"

                Select Case KabeSiyoDB(MMM, 0)

                    Case 2.5

                        If Tekkin9Chk Then
                            KabeSiyoList(1, 0) = "化粧合板２倍［連鎖］"
                        Else

                            KabeSiyoList(1, 0) = "化粧合板２倍［連鎖］"
                        End If

                        KabeSiyoList(1, 1) = "4寸柱"

                    Case 3

                        KabeSiyoList(1, 0) = "化粧合板萩5寸6寸"
                        KabeSiyoList(1, 1) = "化粧貫46"

                    Case 3.5

                        KabeSiyoList(1, 0) = "すじかい［外］"
                        KabeSiyoList(1, 1) = "4寸柱"

                    Case 4.5

                        KabeSiyoList(1, 0) = "すじかい［内］"
                        KabeSiyoList(1, 1) = "6寸柱"

                End Select

            ' Code 44 has no 化粧合板萩5寸6寸 entry. Its 化粧合板２倍［連鎖］, すじかい［外］ and すじかい［内］ labels sit at 3,
            ' 4 and 5.
            Case 44

                KabeSiyoList(0, 0) = "基準：裏"
                KabeSiyoList(0, 1) = "4寸柱"

                Select Case KabeSiyoDB(MMM, 0)

                    Case 3

                        If Tekkin9Chk Then
                            KabeSiyoList(1, 0) = "化粧合板２倍［連鎖］"
                        Else
                            KabeSiyoList(1, 0) = "化粧合板２倍［連鎖］"
                        End If

                        KabeSiyoList(1, 1) = "4寸柱"

                    Case 4

                        KabeSiyoList(1, 0) = "すじかい［外］"
                        KabeSiyoList(1, 1) = "4寸柱"

                    Case 5

                        KabeSiyoList(1, 0) = "すじかい［内］"
                        KabeSiyoList(1, 1) = "6寸柱"

                End Select

            ' Code 45 handles only 3.5, 4.5 and 5. Any other value leaves row 1 empty while row 0
            ' is still written.
            Case 45

                KabeSiyoList(0, 0) = "基準：裏"
                KabeSiyoList(0, 1) = "貫104"

                Select Case KabeSiyoDB(MMM, 0)

                    Case 3.5

                        If Tekkin9Chk Then
                            KabeSiyoList(1, 0) = "化粧合板２倍［連鎖］"
                        Else
                            KabeSiyoList(1, 0) = "化粧合板２倍［連鎖］"
                        End If

                        KabeSiyoList(1, 1) = "4寸柱"

                    Case 4.5

                        KabeSiyoList(1, 0) = "すじかい［外］"
                        KabeSiyoList(1, 1) = "4寸柱"

                    Case 5

                        KabeSiyoList(1, 0) = "すじかい［内］"
                        KabeSiyoList(1, 1) = "6寸柱"

                End Select

            ' Code 46 subtracts 1 and always adds the 基準：表 row. A value of 3 shows 2.
            Case 46

                KabeSiyoList(0, 0) = "シングル"
                KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 1, ml.number1)
                KabeSiyoList(1, 0) = "基準：表"
                KabeSiyoList(1, 1) = "化粧合板"

            ' Code 47 subtracts 1.5, so a value of 4 shows 2.5. Row 1 always reads 両方 with 5寸6寸.
            Case 47

                KabeSiyoList(0, 0) = "シングル"
                KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 1.5, ml.number1)
                KabeSiyoList(1, 0) = "両方"
                KabeSiyoList(1, 1) = "5寸6寸"

            ' Rows 0 and 1 are written before the value check. An unlisted value keeps シングル and
            ' the 基準：表 row but leaves row 0 column 1 and row 2 empty.
            Case 48, 49

                KabeSiyoList(0, 0) = "シングル"
                KabeSiyoList(1, 0) = "基準：表"
                KabeSiyoList(1, 1) = "化粧合板"

                ' Every listed value writes the same row 2 texts and subtracts 2.5. A value of 4
                ' shows 1.5.
                Select Case KabeSiyoDB(MMM, 0)

                    Case 3.5

                        KabeSiyoList(2, 0) = "化粧合板萩5寸6寸"
                        KabeSiyoList(2, 1) = "化粧貫46"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 2.5, ml.number1)

                    Case 4

                        KabeSiyoList(2, 0) = "化粧合板萩5寸6寸"
                        KabeSiyoList(2, 1) = "化粧貫46"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 2.5, ml.number1)

                    Case 4.5

                        KabeSiyoList(2, 0) = "化粧合板萩5寸6寸"
                        KabeSiyoList(2, 1) = "化粧貫46"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 2.5, ml.number1)

                    Case 5

                        KabeSiyoList(2, 0) = "化粧合板萩5寸6寸"
                        KabeSiyoList(2, 1) = "化粧貫46"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 2.5, ml.number1)

                End Select

            ' Codes 50 and 51 match codes 48 and 49 except that row 1 pairs 基準：表 with 化粧貫46. The
            ' listed values are 4 to 5, and the subtraction is 3, so 4.5 shows 1.5.
            Case 50, 51

                KabeSiyoList(0, 0) = "シングル"
                KabeSiyoList(1, 0) = "基準：表"
                KabeSiyoList(1, 1) = "化粧貫46"

                Select Case KabeSiyoDB(MMM, 0)

                    Case 4

                        KabeSiyoList(2, 0) = "化粧合板萩5寸6寸"
                        KabeSiyoList(2, 1) = "化粧貫46"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 3, ml.number1)

                    Case 4.5

                        KabeSiyoList(2, 0) = "化粧合板萩5寸6寸"
                        KabeSiyoList(2, 1) = "化粧貫46"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 3, ml.number1)

                    Case 5

                        KabeSiyoList(2, 0) = "化粧合板萩5寸6寸"
                        KabeSiyoList(2, 1) = "化粧貫46"
                        KabeSiyoList(0, 1) = Format(KabeSiyoDB(MMM, 0) - 3, ml.number1)

                End Select

            ' Any group code not listed above, including 0, is handled here with the same row 0
            ' table as codes 1 and 2. Adding a new code group therefore needs its own Case, or it
            ' silently gets this mapping.
            Case Else

                Select Case KabeSiyoDB(MMM, 0)

                    Case 1

                        If Tekkin9Chk Then
                            KabeSiyoList(0, 0) = "化粧合板２倍［連鎖］"
                            KabeSiyoList(0, 1) = "4寸柱"
                        Else
                            KabeSiyoList(0, 0) = "化粧合板２倍［連鎖］"
                            KabeSiyoList(0, 1) = "4寸柱"
                        End If

                    Case 1.5

                        KabeSiyoList(0, 0) = "化粧合板"
                        KabeSiyoList(0, 1) = "化粧材"

                    Case 2

                        KabeSiyoList(0, 0) = "土壁［内］"
                        KabeSiyoList(0, 1) = "4寸基礎"

                    Case 3

                        KabeSiyoList(0, 0) = "土壁"
                        KabeSiyoList(0, 1) = "6寸基礎"

                End Select

        End Select

    End Sub

End Module
End Namespace
