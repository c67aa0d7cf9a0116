' Scans the shared CadData rows for pairs of segments that overlap and warns the user with a
' message box. A first pass compares rows whose column 0 is 4, and a second pass compares rows
' whose column 0 is 41. In both passes, two rows are compared only when their columns 8 and 12
' match. Column 12 picks the geometry test: 1 compares x spans on a shared y, 2 compares y spans
' on a shared x, and 3 or 4 compares parallel sloped segments. Each pass shows at most one
' warning, and nothing in CadData is changed.
Imports KabeChk6
Namespace Global.ma
Partial Module mh
    ''' <summary>
    ''' Reads LineCount, CadData and SakuzuGosa from module state. Rows are used from 1 to
    ''' LineCount, with columns 1-2 as one end (x, y) and columns 3-4 as the other. SakuzuGosa is
    ''' the distance tolerance in every position comparison.
    ''' </summary>
    Public Sub KabeSeiri12()
        '配管の重複検出

        Dim i As Integer
        Dim j As Integer
        ' Despite the names, dx holds the slope of row i and dy the slope of row j. Both are
        ' Object, so the arithmetic below is late bound.
        Dim dx As Object
        Dim dy As Object

        '配管データが2未満なら処理終了

        If LineCount < 2 Then
            ' With fewer than two rows there is no pair to compare, so the second pass is skipped
            ' as well.
            Exit Sub
        End If

        '線分の重複検出

        For i = LineCount To 2 Step -1

            ' i runs down from the last row and j over every earlier row, so each unordered pair
            ' is visited exactly once.
            For j = i - 1 To 1 Step -1
                '同一管種チェック

                If (CadData(i, 0) = 4 And CadData(j, 0) = 4) And CadData(i, 8) = CadData(j, 8) And CadData(i, 12) = CadData(j, 12) Then
                    '振れ止めチェック

                    If CadData(i, 12) = 1 And CadData(i, 2) >= CadData(j, 2) - SakuzuGosa And CadData(i, 2) <= CadData(j, 2) + SakuzuGosa Then
                        ' Horizontal case, where row i already lies on row j's y within the
                        ' tolerance. A hit is i's start or end strictly inside j's x span (shrunk
                        ' by the tolerance at both ends), or either span lying inside the other
                        ' (grown by the tolerance). Example with tolerance 0.5: j runs from x 0 to
                        ' 10 and i from 3 to 12; this hits because 3 lies in 0.5..9.5. If i
                        ' instead runs from 10 to 20, it only touches j's end, fails all four
                        ' tests and is not reported.
                        If CadData(i, 1) >= CadData(j, 1) + SakuzuGosa And CadData(i, 1) <= CadData(j, 3) - SakuzuGosa Then
                            MessageBox.Show(ml.mvy(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            ' Jumps straight to the second pass, so only the first overlap found
                            ' in this pass is reported and the remaining pairs are not checked.
                            GoTo ZushinCheck
                        ElseIf CadData(i, 3) >= CadData(j, 1) + SakuzuGosa And CadData(i, 3) <= CadData(j, 3) - SakuzuGosa Then
                            MessageBox.Show(ml.mvy(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            GoTo ZushinCheck
                        ElseIf CadData(i, 1) >= CadData(j, 1) - SakuzuGosa And CadData(i, 1) <= CadData(j, 3) + SakuzuGosa And CadData(i, 3) >= CadData(j, 1) - SakuzuGosa And CadData(i, 3) <= CadData(j, 3) + SakuzuGosa Then
                            MessageBox.Show(ml.mvy(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            GoTo ZushinCheck
                        ElseIf CadData(j, 1) >= CadData(i, 1) - SakuzuGosa And CadData(j, 1) <= CadData(i, 3) + SakuzuGosa And CadData(j, 3) >= CadData(i, 1) - SakuzuGosa And CadData(j, 3) <= CadData(i, 3) + SakuzuGosa Then
                            MessageBox.Show(ml.mvy(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            GoTo ZushinCheck
                        End If
                    ElseIf CadData(i, 12) = 2 And CadData(i, 1) >= CadData(j, 1) - SakuzuGosa And CadData(i, 1) <= CadData(j, 1) + SakuzuGosa Then
                        ' Vertical case, mirroring the horizontal one: it compares y spans in
                        ' columns 2 and 4 for rows sharing an x within the tolerance.
                        If CadData(i, 2) >= CadData(j, 2) + SakuzuGosa And CadData(i, 2) <= CadData(j, 4) - SakuzuGosa Then
                            MessageBox.Show(ml.mvy(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            GoTo ZushinCheck
                        ElseIf CadData(i, 4) >= CadData(j, 2) + SakuzuGosa And CadData(i, 4) <= CadData(j, 4) - SakuzuGosa Then
                            MessageBox.Show(ml.mvy(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            GoTo ZushinCheck
                        ElseIf CadData(i, 2) >= CadData(j, 2) - SakuzuGosa And CadData(i, 2) <= CadData(j, 4) + SakuzuGosa And CadData(i, 4) >= CadData(j, 2) - SakuzuGosa And CadData(i, 4) <= CadData(j, 4) + SakuzuGosa Then
                            MessageBox.Show(ml.mvy(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            GoTo ZushinCheck
                        ElseIf CadData(j, 2) >= CadData(i, 2) - SakuzuGosa And CadData(j, 2) <= CadData(i, 4) + SakuzuGosa And CadData(j, 4) >= CadData(i, 2) - SakuzuGosa And CadData(j, 4) <= CadData(i, 4) + SakuzuGosa Then
                            MessageBox.Show(ml.mvy(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            GoTo ZushinCheck
                        End If
                    ElseIf CadData(i, 12) = 3 Or CadData(i, 12) = 4 Then '斜線の振れ止
                        ' A row with equal x at both ends skips the division and keeps slope 0 in
                        ' the comparison below.
                        dx = 0
                        dy = 0
                        If CadData(i, 1) = CadData(i, 3) Then
                        ElseIf CadData(i, 1) < CadData(i, 3) Then 'iデータ

                            ' Rise over run, taken from the lower x to the higher. Both branches
                            ' give the same value whichever end is stored first: (0,0) to (10,5)
                            ' and (10,5) to (0,0) both give 0.5.
                            dx = (CadData(i, 4) - CadData(i, 2)) / (CadData(i, 3) - CadData(i, 1))
                        ElseIf CadData(i, 1) > CadData(i, 3) Then 'iデータ
                            dx = (CadData(i, 2) - CadData(i, 4)) / (CadData(i, 1) - CadData(i, 3))
                        End If

                        If CadData(j, 1) = CadData(j, 3) Then
                        ElseIf CadData(j, 1) < CadData(j, 3) Then

                            dy = (CadData(j, 4) - CadData(j, 2)) / (CadData(j, 3) - CadData(j, 1))
                        ElseIf CadData(j, 1) > CadData(j, 3) Then

                            dy = (CadData(j, 2) - CadData(j, 4)) / (CadData(j, 1) - CadData(j, 3))
                        End If
                        ' Only segments whose slopes agree within 0.001 are tested further;
                        ' segments at different angles never produce a warning in this branch.
                        If (dx >= dy - 0.001) And (dx <= dy + 0.001) Then

                            ' Uses the same span tests as the horizontal case, but a shared x
                            ' range alone is not enough: the end point must also lie on the other
                            ' segment's line.
                            If CadData(i, 1) >= CadData(j, 1) + SakuzuGosa And CadData(i, 1) <= CadData(j, 3) - SakuzuGosa Then


                                ' Projects i's start onto row j's line as y = (xi - xj) * slope of
                                ' j + yj. Example: j from (0,0) to (10,5) has slope 0.5. If i
                                ' starts at (4,2), the predicted y is 4 * 0.5 + 0 = 2, which
                                ' matches exactly, so the warning is shown. A parallel segment
                                ' starting at (4,3) lies 1 away and passes when the tolerance is
                                ' below 1.
                                If Not (CadData(i, 2) >= (CadData(i, 1) - CadData(j, 1)) * dy + CadData(j, 2) - SakuzuGosa And CadData(i, 2) <= (CadData(i, 1) - CadData(j, 1)) * dy + CadData(j, 2) + SakuzuGosa) Then
                                    'OK
                                Else

                                    MessageBox.Show(ml.mvy(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    GoTo ZushinCheck

                                End If

                            ElseIf CadData(i, 3) >= CadData(j, 1) + SakuzuGosa And CadData(i, 3) <= CadData(j, 3) - SakuzuGosa Then

                                ' Applies the same projection to i's end point, again against row
                                ' j's line.
                                If Not (CadData(i, 4) >= (CadData(i, 3) - CadData(j, 1)) * dy + CadData(j, 2) - SakuzuGosa And CadData(i, 4) <= (CadData(i, 3) - CadData(j, 1)) * dy + CadData(j, 2) + SakuzuGosa) Then
                                    'OK
                                Else

                                    MessageBox.Show(ml.mvy(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    GoTo ZushinCheck

                                End If

                            ElseIf CadData(j, 1) >= CadData(i, 1) - SakuzuGosa And CadData(j, 1) <= CadData(i, 3) + SakuzuGosa And CadData(j, 3) >= CadData(i, 1) - SakuzuGosa And CadData(j, 3) <= CadData(i, 3) + SakuzuGosa Then

                                ' Here j lies within i's x span, so j's start is projected onto
                                ' row i's line using i's slope instead.
                                If CadData(j, 2) >= (CadData(j, 1) - CadData(i, 1)) * dx + CadData(i, 2) - SakuzuGosa And CadData(j, 2) <= (CadData(j, 1) - CadData(i, 1)) * dx + CadData(i, 2) + SakuzuGosa Then
                                    MessageBox.Show(ml.mvy(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    GoTo ZushinCheck
                                Else
                                    'OK
                                End If

                            End If

                        End If

                    End If


                End If

            Next

        Next

' Reached either when the first pass finds no overlap or by the jump after its first warning, so
' the second pass always runs when there are at least two rows.
ZushinCheck:
        '図芯での重複検出

        For i = LineCount To 2 Step -1

            ' Repeats the same pair scan and tests as the first pass for rows whose column 0 is
            ' 41, using ml.mvz() as the warning text.
            For j = i - 1 To 1 Step -1
                '同一管種チェック

                If (CadData(i, 0) = 41 And CadData(j, 0) = 41) And CadData(i, 8) = CadData(j, 8) And CadData(i, 12) = CadData(j, 12) Then
                    '振れ止めチェック

                    If CadData(i, 12) = 1 And CadData(i, 2) >= CadData(j, 2) - SakuzuGosa And CadData(i, 2) <= CadData(j, 2) + SakuzuGosa Then
                        If CadData(i, 1) >= CadData(j, 1) + SakuzuGosa And CadData(i, 1) <= CadData(j, 3) - SakuzuGosa Then
                            MessageBox.Show(ml.mvz(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            ' Ends the method at the first overlap found, so this pass shows at
                            ' most one warning.
                            Exit Sub
                        ElseIf CadData(i, 3) >= CadData(j, 1) + SakuzuGosa And CadData(i, 3) <= CadData(j, 3) - SakuzuGosa Then
                            MessageBox.Show(ml.mvz(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        ElseIf CadData(i, 1) >= CadData(j, 1) - SakuzuGosa And CadData(i, 1) <= CadData(j, 3) + SakuzuGosa And CadData(i, 3) >= CadData(j, 1) - SakuzuGosa And CadData(i, 3) <= CadData(j, 3) + SakuzuGosa Then
                            MessageBox.Show(ml.mvz(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        ElseIf CadData(j, 1) >= CadData(i, 1) - SakuzuGosa And CadData(j, 1) <= CadData(i, 3) + SakuzuGosa And CadData(j, 3) >= CadData(i, 1) - SakuzuGosa And CadData(j, 3) <= CadData(i, 3) + SakuzuGosa Then
                            MessageBox.Show(ml.mvz(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If
                    ElseIf CadData(i, 12) = 2 And CadData(i, 1) >= CadData(j, 1) - SakuzuGosa And CadData(i, 1) <= CadData(j, 1) + SakuzuGosa Then
                        If CadData(i, 2) >= CadData(j, 2) + SakuzuGosa And CadData(i, 2) <= CadData(j, 4) - SakuzuGosa Then
                            MessageBox.Show(ml.mvz(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        ElseIf CadData(i, 4) >= CadData(j, 2) + SakuzuGosa And CadData(i, 4) <= CadData(j, 4) - SakuzuGosa Then
                            MessageBox.Show(ml.mvz(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        ElseIf CadData(i, 2) >= CadData(j, 2) - SakuzuGosa And CadData(i, 2) <= CadData(j, 4) + SakuzuGosa And CadData(i, 4) >= CadData(j, 2) - SakuzuGosa And CadData(i, 4) <= CadData(j, 4) + SakuzuGosa Then
                            MessageBox.Show(ml.mvz(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        ElseIf CadData(j, 2) >= CadData(i, 2) - SakuzuGosa And CadData(j, 2) <= CadData(i, 4) + SakuzuGosa And CadData(j, 4) >= CadData(i, 2) - SakuzuGosa And CadData(j, 4) <= CadData(i, 4) + SakuzuGosa Then
                            MessageBox.Show(ml.mvz(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If
                    ElseIf CadData(i, 12) = 3 Or CadData(i, 12) = 4 Then '斜線の振れ止
                        ' Slopes are reset for every pair, so a value left from an earlier pair is
                        ' not reused for a vertical row.
                        dx = 0
                        dy = 0
                        If CadData(i, 1) = CadData(i, 3) Then
                        ElseIf CadData(i, 1) < CadData(i, 3) Then 'iデータ

                            dx = (CadData(i, 4) - CadData(i, 2)) / (CadData(i, 3) - CadData(i, 1))
                        ElseIf CadData(i, 1) > CadData(i, 3) Then 'iデータ
                            dx = (CadData(i, 2) - CadData(i, 4)) / (CadData(i, 1) - CadData(i, 3))
                        End If

                        If CadData(j, 1) = CadData(j, 3) Then
                        ElseIf CadData(j, 1) < CadData(j, 3) Then

                            dy = (CadData(j, 4) - CadData(j, 2)) / (CadData(j, 3) - CadData(j, 1))
                        ElseIf CadData(j, 1) > CadData(j, 3) Then

                            dy = (CadData(j, 2) - CadData(j, 4)) / (CadData(j, 1) - CadData(j, 3))
                        End If
                        ' Uses the same 0.001 slope tolerance as the first pass.
                        If (dx >= dy - 0.001) And (dx <= dy + 0.001) Then

                            If CadData(i, 1) >= CadData(j, 1) + SakuzuGosa And CadData(i, 1) <= CadData(j, 3) - SakuzuGosa Then


                                If Not (CadData(i, 2) >= (CadData(i, 1) - CadData(j, 1)) * dy + CadData(j, 2) - SakuzuGosa And CadData(i, 2) <= (CadData(i, 1) - CadData(j, 1)) * dy + CadData(j, 2) + SakuzuGosa) Then
                                    'OK
                                Else

                                    MessageBox.Show(ml.mvz(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Exit Sub

                                End If

                            ElseIf CadData(i, 3) >= CadData(j, 1) + SakuzuGosa And CadData(i, 3) <= CadData(j, 3) - SakuzuGosa Then

                                If Not (CadData(i, 4) >= (CadData(i, 3) - CadData(j, 1)) * dy + CadData(j, 2) - SakuzuGosa And CadData(i, 4) <= (CadData(i, 3) - CadData(j, 1)) * dy + CadData(j, 2) + SakuzuGosa) Then
                                    'OK
                                Else

                                    MessageBox.Show(ml.mvz(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Exit Sub

                                End If

                            ElseIf CadData(j, 1) >= CadData(i, 1) - SakuzuGosa And CadData(j, 1) <= CadData(i, 3) + SakuzuGosa And CadData(j, 3) >= CadData(i, 1) - SakuzuGosa And CadData(j, 3) <= CadData(i, 3) + SakuzuGosa Then

                                ' As in the first pass, a row j contained in row i's span is
                                ' checked against i's line using i's slope.
                                If CadData(j, 2) >= (CadData(j, 1) - CadData(i, 1)) * dx + CadData(i, 2) - SakuzuGosa And CadData(j, 2) <= (CadData(j, 1) - CadData(i, 1)) * dx + CadData(i, 2) + SakuzuGosa Then
                                    MessageBox.Show(ml.mvz(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Exit Sub
                                Else
                                    'OK
                                End If

                            End If

                        End If

                    End If


                End If

            Next

        Next

    End Sub
End Module
End Namespace
