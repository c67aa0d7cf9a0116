' Removes duplicated or overlapping line records from the shared table mh.CadData by comparing
' each later row with every earlier row. Only rows whose column 0 is 41 are compared, and only
' when their category (column 8) and mode (column 12) match. Horizontal, vertical and sloped lines
' each get their own overlap test, all using one tolerance. When a later row lies on or overlaps
' an earlier one, the later row is zeroed and the counter for its category (iri, irj or irk) goes
' up, so after the pass those counters hold how many rows of categories 1, 2 and 3 were removed.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    '図形のオーバーラップを整理する
    Private Sub RemoveDuplicateJunKabe()
        Dim j1, j2 As Integer
        Dim kc, kd
        Dim tyosei As Integer

        ' Tolerance in drawing units for every endpoint, range and on-line comparison below; with
        ' 1, coordinates up to 1 apart count as the same.
        tyosei = 1  '1,0.1,0.01

        ' The three removal counters are cleared first so they count only this pass.
        iri = 0
        irj = 0
        irk = 0
        ' With fewer than two rows there is no pair to compare.
        If mh.LineCount < 2 Then     '2以上でないと処理しない
            Exit Sub
        End If

        '存在データがなければreturnする
        For j1 = 1 To mh.LineCount
            ' Looks for at least one type-41 row: the first hit leaves the loop and the pass goes
            ' on, while reaching the last row without a hit ends the method.
            If mh.CadData(j1, 0) = 41 Then
                Exit For
            End If
            If j1 = mh.LineCount Then
                Exit Sub
            End If
        Next


        ' Walks backwards and compares each row j1 only with earlier rows j2, so in a matched pair
        ' the later row is the one deleted and the earliest copy survives.
        For j1 = mh.LineCount To 2 Step -1               '本体（後側の線）
            For j2 = j1 - 1 To 1 Step -1                 '判定側（前側の線）

                ' Both rows must be type 41 with equal category and equal mode; a row already
                ' zeroed has 0 in column 0 and cannot match.
                If mh.CadData(j1, 0) = 41 And mh.CadData(j2, 0) = 41 And mh.CadData(j1, 8) = mh.CadData(j2, 8) _
                    AndAlso mh.CadData(j1, 12) = mh.CadData(j2, 12) Then        '（2010/3/21)

                    ' Mode 1 treats the lines as horizontal: the first y (column 2) must agree
                    ' within tolerance, then the x ranges from column 1 to column 3 are compared,
                    ' which takes column 1 as the smaller x.
                    If mh.CadData(j1, 12) = 1 And mh.CadData(j1, 2) >= mh.CadData(j2, 2) - tyosei And mh.CadData(j1, 2) <= mh.CadData(j2, 2) + tyosei Then


                        ' j1's two ends both fall within j2's x range widened by the tolerance, so
                        ' j1 is covered by j2.
                        If (mh.CadData(j1, 1) >= mh.CadData(j2, 1) - tyosei And mh.CadData(j1, 1) <= mh.CadData(j2, 3) + tyosei) _
                        And mh.CadData(j1, 3) >= mh.CadData(j2, 1) - tyosei And mh.CadData(j1, 3) <= mh.CadData(j2, 3) + tyosei Then
                            GoTo dl1
                        End If
                        '判定側が包絡側の時
                        If (mh.CadData(j2, 1) >= mh.CadData(j1, 1) - tyosei And mh.CadData(j2, 1) <= mh.CadData(j1, 3) + tyosei) _
                        And mh.CadData(j2, 3) >= mh.CadData(j1, 1) - tyosei And mh.CadData(j2, 3) <= mh.CadData(j1, 3) + tyosei Then
                            GoTo dl1
                        End If

                        '判定側が線の中にある時
                        If (mh.CadData(j1, 1) >= mh.CadData(j2, 1) + tyosei And mh.CadData(j1, 1) <= mh.CadData(j2, 3) - tyosei) Then
                            ' Partial overlap: one end of j1 lies inside j2's range shrunk by the
                            ' tolerance. Example with tolerance 1: j2 spans x 0 to 10 and j1 spans
                            ' 9 to 15; the first test fails (15 > 11), the second fails (0 < 8),
                            ' but 9 lies in 1 to 9, so j1 is removed. A j1 spanning 11 to 15,
                            ' which only meets j2's end, passes no test and is kept.
                            GoTo dl1
                        End If
                        If (mh.CadData(j1, 3) >= mh.CadData(j2, 1) + tyosei And mh.CadData(j1, 3) <= mh.CadData(j2, 3) - tyosei) Then
                            GoTo dl1
                        End If



                    ElseIf mh.CadData(j1, 12) = 2 And mh.CadData(j1, 1) >= mh.CadData(j2, 1) - tyosei And mh.CadData(j1, 1) <= mh.CadData(j2, 1) + tyosei Then

                        ' Mode 2 works like mode 1 for vertical lines: x in column 1 must agree,
                        ' and the y ranges in columns 2 and 4 are compared the same way.
                        If (mh.CadData(j1, 2) >= mh.CadData(j2, 2) - tyosei And mh.CadData(j1, 2) <= mh.CadData(j2, 4) + tyosei) _
                         And mh.CadData(j1, 4) >= mh.CadData(j2, 2) - tyosei And mh.CadData(j1, 4) <= mh.CadData(j2, 4) + tyosei Then
                            GoTo dl1
                        End If
                        '判定側が包絡側の時
                        If (mh.CadData(j2, 2) >= mh.CadData(j1, 2) - tyosei And mh.CadData(j2, 2) <= mh.CadData(j1, 4) + tyosei) _
                        And mh.CadData(j2, 4) >= mh.CadData(j1, 2) - tyosei And mh.CadData(j2, 4) <= mh.CadData(j1, 4) + tyosei Then
                            GoTo dl1
                        End If

                        '判定側が線の中にある時
                        If (mh.CadData(j1, 2) >= mh.CadData(j2, 2) + tyosei And mh.CadData(j1, 2) <= mh.CadData(j2, 4) - tyosei) Then
                            GoTo dl1
                        End If
                        If (mh.CadData(j1, 4) >= mh.CadData(j2, 2) + tyosei And mh.CadData(j1, 4) <= mh.CadData(j2, 4) - tyosei) Then
                            GoTo dl1
                        End If

                    ElseIf mh.CadData(j1, 12) = 3 Then
                        kc = 0
                        kd = 0
                        ' Mode 3 takes each row's slope dy/dx from its own endpoints; slopes
                        ' within 0.1 of each other count as parallel before any position test is
                        ' made.
                        kc = (mh.CadData(j1, 4) - mh.CadData(j1, 2)) / (mh.CadData(j1, 3) - mh.CadData(j1, 1))
                        kd = (mh.CadData(j2, 4) - mh.CadData(j2, 2)) / (mh.CadData(j2, 3) - mh.CadData(j2, 1))
                        If (kc >= kd - 0.1 And kc <= kd + 0.1) Or _
                            (kc <= kd - 0.1 And kc >= kd + 0.1) Then

                            '判定側が包絡側の時
                            If (mh.CadData(j1, 1) >= mh.CadData(j2, 1) + tyosei And mh.CadData(j1, 1) <= mh.CadData(j2, 3) - tyosei) _
                             And (mh.CadData(j1, 3) >= mh.CadData(j2, 1) + tyosei And mh.CadData(j1, 3) <= mh.CadData(j2, 3) - tyosei) Then
                                ' Both x values of j1 lie strictly inside j2's range, and each y
                                ' of j1 must lie within tolerance of j2's line y = kd*(x - j2 x1)
                                ' + j2 y1. Example: j2 from (0,0) to (10,10) gives kd 1, so j1 at
                                ' x 2 and 8 needs y within 1 of 2 and 8.
                                If (mh.CadData(j1, 2) >= (kd * (mh.CadData(j1, 1) - mh.CadData(j2, 1)) + mh.CadData(j2, 2)) - tyosei And _
                                    mh.CadData(j1, 2) <= (kd * (mh.CadData(j1, 1) - mh.CadData(j2, 1)) + mh.CadData(j2, 2)) + tyosei) _
                                  And (mh.CadData(j1, 4) >= (kd * (mh.CadData(j1, 3) - mh.CadData(j2, 1)) + mh.CadData(j2, 2)) - tyosei And _
                                mh.CadData(j1, 4) <= (kd * (mh.CadData(j1, 3) - mh.CadData(j2, 1)) + mh.CadData(j2, 2)) + tyosei) Then
                                    GoTo dl1
                                End If


                            End If

                            '判定側が線の中にある時
                            If (mh.CadData(j2, 1) >= mh.CadData(j1, 1) + tyosei And mh.CadData(j2, 1) <= mh.CadData(j1, 3) - tyosei) _
                             And (mh.CadData(j2, 3) >= mh.CadData(j1, 1) + tyosei And mh.CadData(j2, 3) <= mh.CadData(j1, 3) - tyosei) Then
                                ' The reverse case: j2 lies strictly inside j1's x range and on
                                ' the line through j1's first point, still using j2's slope kd.
                                If (mh.CadData(j2, 2) >= (kd * (mh.CadData(j2, 1) - mh.CadData(j1, 1)) + mh.CadData(j1, 2)) - tyosei And _
                                    mh.CadData(j2, 2) <= (kd * (mh.CadData(j2, 1) - mh.CadData(j1, 1)) + mh.CadData(j1, 2)) + tyosei) _
                                  And (mh.CadData(j2, 4) >= (kd * (mh.CadData(j2, 3) - mh.CadData(j1, 1)) + mh.CadData(j1, 2)) - tyosei And _
                                mh.CadData(j2, 4) <= (kd * (mh.CadData(j2, 3) - mh.CadData(j1, 1)) + mh.CadData(j1, 2)) + tyosei) Then
                                    GoTo dl1
                                End If

                            End If

                            ' Partial overlap needs only j1's first end (columns 1 and 2) inside
                            ' j2's range and on j2's line.
                            If (mh.CadData(j1, 1) >= mh.CadData(j2, 1) + tyosei And mh.CadData(j1, 1) <= mh.CadData(j2, 3) - tyosei) Then
                                If (mh.CadData(j1, 2) >= (kd * (mh.CadData(j1, 1) - mh.CadData(j2, 1)) + mh.CadData(j2, 2)) - tyosei And _
                                mh.CadData(j1, 2) <= (kd * (mh.CadData(j1, 1) - mh.CadData(j2, 1)) + mh.CadData(j2, 2)) + tyosei) Then
                                    GoTo dl1
                                End If
                            End If
                            ' The same test for j1's other end (columns 3 and 4).
                            If (mh.CadData(j1, 3) >= mh.CadData(j2, 1) + tyosei And mh.CadData(j1, 3) <= mh.CadData(j2, 3) - tyosei) Then
                                If (mh.CadData(j1, 4) >= (kd * (mh.CadData(j1, 3) - mh.CadData(j2, 1)) + mh.CadData(j2, 2)) - tyosei And _
                                mh.CadData(j1, 4) <= (kd * (mh.CadData(j1, 3) - mh.CadData(j2, 1)) + mh.CadData(j2, 2)) + tyosei) Then
                                    GoTo dl1
                                End If
                            End If

                        End If
                    ElseIf mh.CadData(j1, 12) = 4 Then
                        kc = 0
                        kd = 0

                        ' Mode 4 compares only rows whose x runs the same way; if one runs left to
                        ' right and the other right to left, or either has equal x ends, neither
                        ' branch runs and the pair is kept.
                        If (mh.CadData(j1, 1) < mh.CadData(j1, 3)) And (mh.CadData(j2, 1) < mh.CadData(j2, 3)) Then

                            ' With x increasing in both rows, the slope and all the tests below
                            ' match mode 3.
                            kc = (mh.CadData(j1, 4) - mh.CadData(j1, 2)) / (mh.CadData(j1, 3) - mh.CadData(j1, 1))
                            kd = (mh.CadData(j2, 4) - mh.CadData(j2, 2)) / (mh.CadData(j2, 3) - mh.CadData(j2, 1))
                            If (kc >= kd - 0.1 And kc <= kd + 0.1) Or _
                                (kc <= kd - 0.1 And kc >= kd + 0.1) Then
                                '判定側が線の中にある時
                                If (mh.CadData(j1, 1) >= mh.CadData(j2, 1) + tyosei And mh.CadData(j1, 1) <= mh.CadData(j2, 3) - tyosei) _
                                 And (mh.CadData(j1, 3) >= mh.CadData(j2, 1) + tyosei And mh.CadData(j1, 3) <= mh.CadData(j2, 3) - tyosei) Then


                                    ' j1 fully inside j2's x range with both of its y values on
                                    ' j2's line.
                                    If (mh.CadData(j1, 2) >= (kd * (mh.CadData(j1, 1) - mh.CadData(j2, 1)) + mh.CadData(j2, 2)) - tyosei And _
                                             mh.CadData(j1, 2) <= (kd * (mh.CadData(j1, 1) - mh.CadData(j2, 1)) + mh.CadData(j2, 2)) + tyosei) _
                                           And (mh.CadData(j1, 4) >= (kd * (mh.CadData(j1, 3) - mh.CadData(j2, 1)) + mh.CadData(j2, 2)) - tyosei And _
                                         mh.CadData(j1, 4) <= (kd * (mh.CadData(j1, 3) - mh.CadData(j2, 1)) + mh.CadData(j2, 2)) + tyosei) Then
                                        GoTo dl1
                                    End If
                                End If

                                ' j2 fully inside j1's x range and on the line through j1's first
                                ' point.
                                If (mh.CadData(j2, 1) >= mh.CadData(j1, 1) + tyosei And mh.CadData(j2, 1) <= mh.CadData(j1, 3) - tyosei) _
                                 And (mh.CadData(j2, 3) >= mh.CadData(j1, 1) + tyosei And mh.CadData(j2, 3) <= mh.CadData(j1, 3) - tyosei) Then
                                    If (mh.CadData(j2, 2) >= (kd * (mh.CadData(j2, 1) - mh.CadData(j1, 1)) + mh.CadData(j1, 2)) - tyosei And _
                                        mh.CadData(j2, 2) <= (kd * (mh.CadData(j2, 1) - mh.CadData(j1, 1)) + mh.CadData(j1, 2)) + tyosei) _
                                      And (mh.CadData(j2, 4) >= (kd * (mh.CadData(j2, 3) - mh.CadData(j1, 1)) + mh.CadData(j1, 2)) - tyosei And _
                                    mh.CadData(j2, 4) <= (kd * (mh.CadData(j2, 3) - mh.CadData(j1, 1)) + mh.CadData(j1, 2)) + tyosei) Then
                                        GoTo dl1
                                    End If

                                End If

                                ' Partial overlap at j1's first end, then at its other end below.
                                If (mh.CadData(j1, 1) >= mh.CadData(j2, 1) + tyosei And mh.CadData(j1, 1) <= mh.CadData(j2, 3) - tyosei) Then
                                    If (mh.CadData(j1, 2) >= (kd * (mh.CadData(j1, 1) - mh.CadData(j2, 1)) + mh.CadData(j2, 2)) - tyosei And _
                                    mh.CadData(j1, 2) <= (kd * (mh.CadData(j1, 1) - mh.CadData(j2, 1)) + mh.CadData(j2, 2)) + tyosei) Then
                                        GoTo dl1
                                    End If
                                End If
                                If (mh.CadData(j1, 3) >= mh.CadData(j2, 1) + tyosei And mh.CadData(j1, 3) <= mh.CadData(j2, 3) - tyosei) Then

                                    If (mh.CadData(j1, 4) >= (kd * (mh.CadData(j1, 3) - mh.CadData(j2, 1)) + mh.CadData(j2, 2)) - tyosei And _
                                    mh.CadData(j1, 4) <= (kd * (mh.CadData(j1, 3) - mh.CadData(j2, 1)) + mh.CadData(j2, 2)) + tyosei) Then
                                        GoTo dl1
                                    End If
                                End If

                            End If

                        ElseIf (mh.CadData(j1, 1) > mh.CadData(j1, 3)) And (mh.CadData(j2, 1) > mh.CadData(j2, 3)) Then

                            ' With x decreasing in both rows, the slope is taken from the second
                            ' point to the first, and ranges use column 3 as the low end and
                            ' column 1 as the high end.
                            kc = (mh.CadData(j1, 2) - mh.CadData(j1, 4)) / (mh.CadData(j1, 1) - mh.CadData(j1, 3))
                            kd = (mh.CadData(j2, 2) - mh.CadData(j2, 4)) / (mh.CadData(j2, 1) - mh.CadData(j2, 3))
                            If (kc >= kd - 0.1 And kc <= kd + 0.1) Or _
                                (kc <= kd - 0.1 And kc >= kd + 0.1) Then
                                '判定側が線の中にある時
                                If (mh.CadData(j1, 3) >= mh.CadData(j2, 3) + tyosei And mh.CadData(j1, 3) <= mh.CadData(j2, 1) - tyosei) _
                                 And (mh.CadData(j1, 1) >= mh.CadData(j2, 3) + tyosei And mh.CadData(j1, 1) <= mh.CadData(j2, 1) - tyosei) Then


                                    ' Here j2's line is anchored at its second point: y = kd*(x -
                                    ' j2 x3) + j2 y4, checked at both of j1's x values.
                                    If (mh.CadData(j1, 4) >= (kd * (mh.CadData(j1, 3) - mh.CadData(j2, 3)) + mh.CadData(j2, 4)) - tyosei And _
                                            mh.CadData(j1, 4) <= (kd * (mh.CadData(j1, 3) - mh.CadData(j2, 3)) + mh.CadData(j2, 4)) + tyosei) _
                                           And (mh.CadData(j1, 2) >= (kd * (mh.CadData(j1, 1) - mh.CadData(j2, 3)) + mh.CadData(j2, 4)) - tyosei And _
                                         mh.CadData(j1, 2) <= (kd * (mh.CadData(j1, 1) - mh.CadData(j2, 3)) + mh.CadData(j2, 4)) + tyosei) Then
                                        GoTo dl1
                                    End If
                                End If

                                ' The reverse case, anchored at j1's second point (columns 3 and
                                ' 4).
                                If (mh.CadData(j2, 3) >= mh.CadData(j1, 3) + tyosei And mh.CadData(j2, 3) <= mh.CadData(j1, 1) - tyosei) _
                                 And (mh.CadData(j2, 1) >= mh.CadData(j1, 3) + tyosei And mh.CadData(j2, 1) <= mh.CadData(j1, 1) - tyosei) Then
                                    If (mh.CadData(j2, 4) >= (kd * (mh.CadData(j2, 3) - mh.CadData(j1, 3)) + mh.CadData(j1, 4)) - tyosei And _
                                        mh.CadData(j2, 4) <= (kd * (mh.CadData(j2, 3) - mh.CadData(j1, 3)) + mh.CadData(j1, 4)) + tyosei) _
                                      And (mh.CadData(j2, 2) >= (kd * (mh.CadData(j2, 1) - mh.CadData(j1, 3)) + mh.CadData(j1, 4)) - tyosei And _
                                    mh.CadData(j2, 2) <= (kd * (mh.CadData(j2, 1) - mh.CadData(j1, 3)) + mh.CadData(j1, 4)) + tyosei) Then
                                        GoTo dl1
                                    End If

                                End If

                                ' Partial overlap at j1's second end, which is its low x end in
                                ' this direction.
                                If (mh.CadData(j1, 3) >= mh.CadData(j2, 3) + tyosei And mh.CadData(j1, 3) <= mh.CadData(j2, 1) - tyosei) Then
                                    If (mh.CadData(j1, 4) >= (kd * (mh.CadData(j1, 3) - mh.CadData(j2, 3)) + mh.CadData(j2, 4)) - tyosei And _
                                    mh.CadData(j1, 4) <= (kd * (mh.CadData(j1, 3) - mh.CadData(j2, 3)) + mh.CadData(j2, 4)) + tyosei) Then
                                        GoTo dl1
                                    End If
                                End If
                                ' Partial overlap at j1's first end, its high x end.
                                If (mh.CadData(j1, 1) >= mh.CadData(j2, 3) + tyosei And mh.CadData(j1, 1) <= mh.CadData(j2, 1) - tyosei) Then

                                    If (mh.CadData(j1, 2) >= (kd * (mh.CadData(j1, 1) - mh.CadData(j2, 3)) + mh.CadData(j2, 4)) - tyosei And _
                                    mh.CadData(j1, 2) <= (kd * (mh.CadData(j1, 1) - mh.CadData(j2, 3)) + mh.CadData(j2, 4)) + tyosei) Then
                                        GoTo dl1
                                    End If
                                End If

                            End If

                        End If

                    End If
                End If
            Next
            ' Reached only when no earlier row matched j1; skips the removal block so j1 is kept.
            Continue For

' Every match jumps here out of the inner loop with j1 still set to the later row of the pair.
dl1:        '線の整理番号１（mh.CadData(j1)の線の整理？）
            ' The removal is counted by category; a row with any other column 8 value is still
            ' zeroed but not counted.
            If mh.CadData(j1, 8) = 1 Then
                iri += 1
            End If
            '２（spdata)の線の整理
            If mh.CadData(j1, 8) = 2 Then
                irj += 1
            End If
            '寸法線の整理
            If mh.CadData(j1, 8) = 3 Then
                irk += 1
            End If


            ' Zeroing columns 0 to 15 clears type code 41 along with the coordinates. j2 is reused
            ' here as a column index, and the inner loop sets it again on the next outer step.
            For j2 = 0 To 15                        '整理されたデータを消去する
                mh.CadData(j1, j2) = 0
            Next


        Next


    End Sub


End Class
