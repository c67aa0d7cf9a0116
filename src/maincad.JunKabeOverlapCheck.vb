' Checks the newest CadData row, at index LineCount, against each earlier row of the same kind and
' removes it when the two overlap. A pair is compared only when the earlier row has column 0 equal
' to 41, column 8 equal to ma.mh.Kaisu, and the same column 12 value as the new row. Column 12
' picks the geometry. Value 1 matches the rows on column 2 and compares columns 1 and 3 as ranges.
' Value 2 matches on column 1 and compares columns 2 and 4. Values 3 and 4 treat (column 1, column
' 2)-(column 3, column 4) as a sloped segment. A new row that lies inside an earlier one, covers
' it, or repeats its endpoints is rejected with an error. A partial overlap asks the user, and Yes
' removes the row.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The first earlier row that causes a jump decides the outcome, and later rows are not
    ''' examined. All comparisons allow the tolerance soubi.
    ''' </summary>
    Private Sub CheckJunKabeOverlap()
        Dim k As Integer
        ' Containment tests widen the earlier range by soubi at each end. Partial-overlap tests
        ' shrink it by soubi, so an endpoint within soubi of the earlier row's end counts as
        ' touching, not overlapping.
        Dim soubi As Integer = 1

        ' With fewer than two rows there is nothing earlier to compare, and the method does
        ' nothing.
        If ma.mh.LineCount >= 2 Then
            ' Row 0 and the new row itself are skipped. k is read again after the labels below,
            ' because GoTo leaves the loop with k still on the matching earlier row.
            For k = 1 To ma.mh.LineCount - 1
                ' Rows that fail this filter pass without effect, so rows of a different column 12
                ' value are never compared with each other.
                If ma.mh.CadData(k, 0) = 41 And ma.mh.CadData(k, 8) = ma.mh.Kaisu AndAlso ma.mh.CadData(k, 12) = ma.mh.CadData(ma.mh.LineCount, 12) Then
                    ' Column 12 = 1: the rows are compared further only when their column 2 values
                    ' lie within soubi of each other. Example with soubi 1: an earlier row at
                    ' column 2 = 5 matches a new row at 5.5 but not one at 6.5.
                    If ma.mh.CadData(ma.mh.LineCount, 12) = 1 And _
                       ma.mh.CadData(ma.mh.LineCount, 2) >= ma.mh.CadData(k, 2) - soubi And _
                       ma.mh.CadData(ma.mh.LineCount, 2) <= ma.mh.CadData(k, 2) + soubi Then
                        ' ElseIf order matters: new inside earlier, then earlier inside new, then
                        ' the new column 1 end, then the new column 3 end strictly inside the
                        ' earlier range. Example: earlier 0 to 10, new 2 to 8 lies in -1 to 11 and
                        ' is rejected. New 5 to 15 fails both containment tests, because 0 is
                        ' below 5 - 1. But 5 lies in 1 to 9, so it goes to CheckSame. Column 1 is
                        ' used as the low end throughout.
                        If ma.mh.CadData(ma.mh.LineCount, 1) >= ma.mh.CadData(k, 1) - soubi And _
                            ma.mh.CadData(ma.mh.LineCount, 1) <= ma.mh.CadData(k, 3) + soubi And _
                            ma.mh.CadData(ma.mh.LineCount, 3) >= ma.mh.CadData(k, 1) - soubi And _
                            ma.mh.CadData(ma.mh.LineCount, 3) <= ma.mh.CadData(k, 3) + soubi Then
                            ' Containment in either direction rejects without asking the user.
                            GoTo Reject
                        ElseIf ma.mh.CadData(k, 1) >= ma.mh.CadData(ma.mh.LineCount, 1) - soubi And _
                        ma.mh.CadData(k, 1) <= ma.mh.CadData(ma.mh.LineCount, 3) + soubi And _
                        ma.mh.CadData(k, 3) >= ma.mh.CadData(ma.mh.LineCount, 1) - soubi And _
                        ma.mh.CadData(k, 3) <= ma.mh.CadData(ma.mh.LineCount, 3) + soubi Then
                            GoTo Reject
                        ElseIf ma.mh.CadData(ma.mh.LineCount, 1) >= ma.mh.CadData(k, 1) + soubi And _
                            ma.mh.CadData(ma.mh.LineCount, 1) <= ma.mh.CadData(k, 3) - soubi Then
                            ' Partial overlap does not reject at once. CheckSame first looks for
                            ' matching endpoints, then asks.
                            GoTo CheckSame
                        ElseIf ma.mh.CadData(ma.mh.LineCount, 3) >= ma.mh.CadData(k, 1) + soubi And _
                            ma.mh.CadData(ma.mh.LineCount, 3) <= ma.mh.CadData(k, 3) - soubi Then
                            GoTo CheckSame
                        End If
                    ElseIf ma.mh.CadData(ma.mh.LineCount, 12) = 2 And _
                        ma.mh.CadData(ma.mh.LineCount, 1) >= ma.mh.CadData(k, 1) - soubi And _
                        ma.mh.CadData(ma.mh.LineCount, 1) <= ma.mh.CadData(k, 1) + soubi Then
                        ' Column 12 = 2 mirrors the case above with the axes swapped. The rows
                        ' match when their column 1 values are within soubi. Columns 2 and 4 then
                        ' form the ranges, with column 2 as the low end.
                        If ma.mh.CadData(ma.mh.LineCount, 2) >= ma.mh.CadData(k, 2) - soubi And _
                            ma.mh.CadData(ma.mh.LineCount, 2) <= ma.mh.CadData(k, 4) + soubi And _
                            ma.mh.CadData(ma.mh.LineCount, 4) >= ma.mh.CadData(k, 2) - soubi And _
                            ma.mh.CadData(ma.mh.LineCount, 4) <= ma.mh.CadData(k, 4) + soubi Then
                            GoTo Reject
                        ElseIf ma.mh.CadData(k, 2) >= ma.mh.CadData(ma.mh.LineCount, 2) - soubi And _
                             ma.mh.CadData(k, 2) <= ma.mh.CadData(ma.mh.LineCount, 4) + soubi And _
                             ma.mh.CadData(k, 4) >= ma.mh.CadData(ma.mh.LineCount, 2) - soubi And _
                             ma.mh.CadData(k, 4) <= ma.mh.CadData(ma.mh.LineCount, 4) + soubi Then
                            GoTo Reject
                        ElseIf ma.mh.CadData(ma.mh.LineCount, 2) >= ma.mh.CadData(k, 2) + soubi And _
                             ma.mh.CadData(ma.mh.LineCount, 2) <= ma.mh.CadData(k, 4) - soubi Then
                            ' As above, the partial tests are reached only after both containment
                            ' tests have failed.
                            GoTo CheckSame
                        ElseIf ma.mh.CadData(ma.mh.LineCount, 4) >= ma.mh.CadData(k, 2) + soubi And _
                             ma.mh.CadData(ma.mh.LineCount, 4) <= ma.mh.CadData(k, 4) - soubi Then
                            GoTo CheckSame
                        End If
                    ElseIf ma.mh.CadData(ma.mh.LineCount, 12) = 3 Then
                        ' In VB.NET both names here are declared As Object, so the arithmetic and
                        ' comparisons below are late bound. The zero assignments are replaced
                        ' before either variable is read.
                        Dim kk1, kk2 As Object
                        kk1 = 0
                        kk2 = 0
                        ' Slope is rise over run: column 4 minus column 2, divided by column 3
                        ' minus column 1. Example: (0,0)-(10,5) gives 5 / 10 = 0.5.
                        kk1 = (ma.mh.CadData(ma.mh.LineCount, 4) - ma.mh.CadData(ma.mh.LineCount, 2)) / (ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(ma.mh.LineCount, 1))
                        kk2 = (ma.mh.CadData(k, 4) - ma.mh.CadData(k, 2)) / (ma.mh.CadData(k, 3) - ma.mh.CadData(k, 1))
                        ' And binds tighter than Or, so each half is a separate range test.
                        ' Further checks run when kk1 lies within 0.1 of kk2.
                        If kk1 >= kk2 - 0.1 And kk1 <= kk2 + 0.1 Or _
                            kk1 <= kk2 - 0.1 And kk1 >= kk2 + 0.1 Then
                            ' As in the axis-aligned cases, both endpoints here must lie inside the
                            ' earlier line's column 1 to column 3 range widened by soubi at both
                            ' ends.
                            If ma.mh.CadData(ma.mh.LineCount, 1) >= ma.mh.CadData(k, 1) - soubi And _
                               ma.mh.CadData(ma.mh.LineCount, 1) <= ma.mh.CadData(k, 3) + soubi And _
                               ma.mh.CadData(ma.mh.LineCount, 3) >= ma.mh.CadData(k, 1) - soubi And _
                               ma.mh.CadData(ma.mh.LineCount, 3) <= ma.mh.CadData(k, 3) + soubi Then
                                ' The predicted y at x is (x - earlier column 1) × kk2 + earlier
                                ' column 2, and both new endpoints must fall within soubi of it.
                                ' Example: earlier (0,0)-(10,5) with kk2 0.5 and new (2,1)-(8,4)
                                ' predicts 1 and 4, so the new row is rejected. The tolerance is
                                ' measured vertically, not perpendicular to the line.
                                If ma.mh.CadData(ma.mh.LineCount, 2) >= (ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(k, 1)) * kk2 + ma.mh.CadData(k, 2) - soubi And _
                                    ma.mh.CadData(ma.mh.LineCount, 2) <= (ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(k, 1)) * kk2 + ma.mh.CadData(k, 2) + soubi And _
                                    ma.mh.CadData(ma.mh.LineCount, 4) >= (ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(k, 1)) * kk2 + ma.mh.CadData(k, 2) - soubi And _
                                    ma.mh.CadData(ma.mh.LineCount, 4) <= (ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(k, 1)) * kk2 + ma.mh.CadData(k, 2) + soubi Then
                                    GoTo Reject
                                End If
                            End If
                            ' This is the reverse test: the earlier row lies inside the new row's
                            ' x range and on the line through the new row's first endpoint. The
                            ' new line is also projected with kk2, which the slope test keeps
                            ' within 0.1 of kk1.
                            If ma.mh.CadData(k, 1) >= ma.mh.CadData(ma.mh.LineCount, 1) - soubi And _
                                   ma.mh.CadData(k, 1) <= ma.mh.CadData(ma.mh.LineCount, 3) + soubi And _
                                   ma.mh.CadData(k, 3) >= ma.mh.CadData(ma.mh.LineCount, 1) - soubi And _
                                   ma.mh.CadData(k, 3) <= ma.mh.CadData(ma.mh.LineCount, 3) + soubi Then
                                If ma.mh.CadData(k, 2) >= (ma.mh.CadData(k, 1) - ma.mh.CadData(ma.mh.LineCount, 1)) * kk2 + ma.mh.CadData(ma.mh.LineCount, 2) - soubi And _
                                    ma.mh.CadData(k, 2) <= (ma.mh.CadData(k, 1) - ma.mh.CadData(ma.mh.LineCount, 1)) * kk2 + ma.mh.CadData(ma.mh.LineCount, 2) + soubi And _
                                    ma.mh.CadData(k, 4) >= (ma.mh.CadData(k, 3) - ma.mh.CadData(ma.mh.LineCount, 1)) * kk2 + ma.mh.CadData(ma.mh.LineCount, 2) - soubi And _
                                    ma.mh.CadData(k, 4) <= (ma.mh.CadData(k, 3) - ma.mh.CadData(ma.mh.LineCount, 1)) * kk2 + ma.mh.CadData(ma.mh.LineCount, 2) + soubi Then
                                    GoTo Reject
                                End If
                            End If
                            ' Partial overlap needs only the new column 1/2 endpoint to fall
                            ' strictly inside the earlier x range and within soubi of the earlier
                            ' line.
                            If ma.mh.CadData(ma.mh.LineCount, 1) >= ma.mh.CadData(k, 1) + soubi And _
                                   ma.mh.CadData(ma.mh.LineCount, 1) <= ma.mh.CadData(k, 3) - soubi Then
                                If ma.mh.CadData(ma.mh.LineCount, 2) >= (ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(k, 1)) * kk2 + ma.mh.CadData(k, 2) - soubi And _
                                    ma.mh.CadData(ma.mh.LineCount, 2) <= (ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(k, 1)) * kk2 + ma.mh.CadData(k, 2) + soubi Then
                                    GoTo CheckSame
                                End If
                            End If
                            ' This is the same partial test for the new column 3/4 endpoint. It
                            ' runs only when none of the earlier tests jumped.
                            If ma.mh.CadData(ma.mh.LineCount, 3) >= ma.mh.CadData(k, 1) + soubi And _
                                   ma.mh.CadData(ma.mh.LineCount, 3) <= ma.mh.CadData(k, 3) - soubi Then
                                If ma.mh.CadData(ma.mh.LineCount, 4) >= (ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(k, 1)) * kk2 + ma.mh.CadData(k, 2) - soubi And _
                                    ma.mh.CadData(ma.mh.LineCount, 4) <= (ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(k, 1)) * kk2 + ma.mh.CadData(k, 2) + soubi Then
                                    GoTo CheckSame
                                End If
                            End If
                        End If
                    ElseIf ma.mh.CadData(ma.mh.LineCount, 12) = 4 Then
                        ' When both lines have column 1 below column 3, this case works like
                        ' column 12 = 3. Otherwise the Else branch takes the earlier line's x
                        ' range from the lower and the higher of its columns 1 and 3.
                        Dim kk1, kk2 As Object
                        kk1 = 0
                        kk2 = 0
                        If ma.mh.CadData(ma.mh.LineCount, 1) < ma.mh.CadData(ma.mh.LineCount, 3) And _
                           ma.mh.CadData(k, 1) < ma.mh.CadData(k, 3) Then
                            kk1 = (ma.mh.CadData(ma.mh.LineCount, 4) - ma.mh.CadData(ma.mh.LineCount, 2)) / (ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(ma.mh.LineCount, 1))
                            kk2 = (ma.mh.CadData(k, 4) - ma.mh.CadData(k, 2)) / (ma.mh.CadData(k, 3) - ma.mh.CadData(k, 1))
                            If kk1 >= kk2 - 0.1 And kk1 <= kk2 + 0.1 Or _
                               kk1 <= kk2 - 0.1 And kk1 >= kk2 + 0.1 Then
                                If ma.mh.CadData(ma.mh.LineCount, 1) >= ma.mh.CadData(k, 1) - soubi And _
                                   ma.mh.CadData(ma.mh.LineCount, 1) <= ma.mh.CadData(k, 3) + soubi And _
                                   ma.mh.CadData(ma.mh.LineCount, 3) >= ma.mh.CadData(k, 1) - soubi And _
                                   ma.mh.CadData(ma.mh.LineCount, 3) <= ma.mh.CadData(k, 3) + soubi Then
                                    If ma.mh.CadData(ma.mh.LineCount, 2) >= (ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(k, 1)) * kk2 + ma.mh.CadData(k, 2) - soubi And _
                                       ma.mh.CadData(ma.mh.LineCount, 2) <= (ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(k, 1)) * kk2 + ma.mh.CadData(k, 2) + soubi And _
                                       ma.mh.CadData(ma.mh.LineCount, 4) >= (ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(k, 1)) * kk2 + ma.mh.CadData(k, 2) - soubi And _
                                       ma.mh.CadData(ma.mh.LineCount, 4) <= (ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(k, 1)) * kk2 + ma.mh.CadData(k, 2) + soubi Then
                                        GoTo Reject
                                    End If
                                End If
                                If ma.mh.CadData(k, 1) >= ma.mh.CadData(ma.mh.LineCount, 1) - soubi And _
                                       ma.mh.CadData(k, 1) <= ma.mh.CadData(ma.mh.LineCount, 3) + soubi And _
                                       ma.mh.CadData(k, 3) >= ma.mh.CadData(ma.mh.LineCount, 1) - soubi And _
                                       ma.mh.CadData(k, 3) <= ma.mh.CadData(ma.mh.LineCount, 3) + soubi Then
                                    If ma.mh.CadData(k, 2) >= (ma.mh.CadData(k, 1) - ma.mh.CadData(ma.mh.LineCount, 1)) * kk2 + ma.mh.CadData(ma.mh.LineCount, 2) - soubi And _
                                       ma.mh.CadData(k, 2) <= (ma.mh.CadData(k, 1) - ma.mh.CadData(ma.mh.LineCount, 1)) * kk2 + ma.mh.CadData(ma.mh.LineCount, 2) + soubi And _
                                       ma.mh.CadData(k, 4) >= (ma.mh.CadData(k, 3) - ma.mh.CadData(ma.mh.LineCount, 1)) * kk2 + ma.mh.CadData(ma.mh.LineCount, 2) - soubi And _
                                       ma.mh.CadData(k, 4) <= (ma.mh.CadData(k, 3) - ma.mh.CadData(ma.mh.LineCount, 1)) * kk2 + ma.mh.CadData(ma.mh.LineCount, 2) + soubi Then
                                        GoTo Reject
                                    End If
                                End If
                                If ma.mh.CadData(ma.mh.LineCount, 1) >= ma.mh.CadData(k, 1) + soubi And _
                                       ma.mh.CadData(ma.mh.LineCount, 1) <= ma.mh.CadData(k, 3) - soubi Then
                                    If ma.mh.CadData(ma.mh.LineCount, 2) >= (ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(k, 1)) * kk2 + ma.mh.CadData(k, 2) - soubi And _
                                        ma.mh.CadData(ma.mh.LineCount, 2) <= (ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(k, 1)) * kk2 + ma.mh.CadData(k, 2) + soubi Then
                                        GoTo CheckSame
                                    End If
                                End If
                                If ma.mh.CadData(ma.mh.LineCount, 3) >= ma.mh.CadData(k, 1) + soubi And _
                                       ma.mh.CadData(ma.mh.LineCount, 3) <= ma.mh.CadData(k, 3) - soubi Then
                                    If ma.mh.CadData(ma.mh.LineCount, 4) >= (ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(k, 1)) * kk2 + ma.mh.CadData(k, 2) - soubi And _
                                        ma.mh.CadData(ma.mh.LineCount, 4) <= (ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(k, 1)) * kk2 + ma.mh.CadData(k, 2) + soubi Then
                                        GoTo CheckSame
                                    End If
                                End If
                            End If
                        Else
                            ' Subtracting in the order column 1 minus column 3 gives the same
                            ' ratio as the other form, so the slope does not depend on which end
                            ' is stored first. Example: (10,5)-(0,0) gives (5 - 0) / (10 - 0) =
                            ' 0.5.
                            kk1 = (ma.mh.CadData(ma.mh.LineCount, 2) - ma.mh.CadData(ma.mh.LineCount, 4)) / _
                                  (ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(ma.mh.LineCount, 3))
                            kk2 = (ma.mh.CadData(k, 2) - ma.mh.CadData(k, 4)) / _
                                  (ma.mh.CadData(k, 1) - ma.mh.CadData(k, 3))
                            If kk1 >= kk2 - 0.1 And kk1 <= kk2 + 0.1 Or _
                               kk1 <= kk2 - 0.1 And kk1 >= kk2 + 0.1 Then
                                ' Math.Min and Math.Max take the earlier row's x range from its
                                ' columns 1 and 3 in either order, widened by soubi. Both new x
                                ' values must fall inside that range.
                                If ma.mh.CadData(ma.mh.LineCount, 3) >= Math.Min(ma.mh.CadData(k, 1), ma.mh.CadData(k, 3)) - soubi And _
                                   ma.mh.CadData(ma.mh.LineCount, 3) <= Math.Max(ma.mh.CadData(k, 1), ma.mh.CadData(k, 3)) + soubi And _
                                   ma.mh.CadData(ma.mh.LineCount, 1) >= Math.Min(ma.mh.CadData(k, 1), ma.mh.CadData(k, 3)) - soubi And _
                                   ma.mh.CadData(ma.mh.LineCount, 1) <= Math.Max(ma.mh.CadData(k, 1), ma.mh.CadData(k, 3)) + soubi Then
                                    ' The expected y is measured from the earlier line's column
                                    ' 3/4 endpoint, which may be either end of its x range.
                                    ' Example: for an earlier line (10,5)-(0,0), a new x of 4
                                    ' expects 0 + 4 × 0.5 = 2.
                                    If ma.mh.CadData(ma.mh.LineCount, 4) >= ma.mh.CadData(k, 4) + (ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(k, 3)) * kk2 - soubi And _
                                        ma.mh.CadData(ma.mh.LineCount, 4) <= ma.mh.CadData(k, 4) + (ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(k, 3)) * kk2 + soubi And _
                                        ma.mh.CadData(ma.mh.LineCount, 2) >= ma.mh.CadData(k, 4) + (ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(k, 3)) * kk2 - soubi And _
                                        ma.mh.CadData(ma.mh.LineCount, 2) <= ma.mh.CadData(k, 4) + (ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(k, 3)) * kk2 + soubi Then
                                        GoTo Reject
                                    End If
                                End If
                                ' The reverse test reads the new row's x range as column 3 up to
                                ' column 1, so it expects the new row's column 3 to be the lower
                                ' x. The predicted y is projected from the new row's column 3/4
                                ' endpoint with kk2.
                                If ma.mh.CadData(k, 3) >= ma.mh.CadData(ma.mh.LineCount, 3) - soubi And _
                                   ma.mh.CadData(k, 3) <= ma.mh.CadData(ma.mh.LineCount, 1) + soubi And _
                                   ma.mh.CadData(k, 1) >= ma.mh.CadData(ma.mh.LineCount, 3) - soubi And _
                                   ma.mh.CadData(k, 1) <= ma.mh.CadData(ma.mh.LineCount, 1) + soubi Then
                                    If ma.mh.CadData(k, 4) >= ma.mh.CadData(ma.mh.LineCount, 4) + (ma.mh.CadData(k, 3) - ma.mh.CadData(ma.mh.LineCount, 3)) * kk2 - soubi And _
                                        ma.mh.CadData(k, 4) <= ma.mh.CadData(ma.mh.LineCount, 4) + (ma.mh.CadData(k, 3) - ma.mh.CadData(ma.mh.LineCount, 3)) * kk2 + soubi And _
                                        ma.mh.CadData(k, 2) >= ma.mh.CadData(ma.mh.LineCount, 4) + (ma.mh.CadData(k, 1) - ma.mh.CadData(ma.mh.LineCount, 3)) * kk2 - soubi And _
                                        ma.mh.CadData(k, 2) <= ma.mh.CadData(ma.mh.LineCount, 4) + (ma.mh.CadData(k, 1) - ma.mh.CadData(ma.mh.LineCount, 3)) * kk2 + soubi Then
                                        GoTo Reject
                                    End If
                                End If
                                ' This is the partial test for the new column 3/4 end, against the
                                ' Min/Max range shrunk by soubi at each end. The following test
                                ' does the same for the column 1/2 end.
                                If ma.mh.CadData(ma.mh.LineCount, 3) >= Math.Min(ma.mh.CadData(k, 1), ma.mh.CadData(k, 3)) + soubi And _
                                   ma.mh.CadData(ma.mh.LineCount, 3) <= Math.Max(ma.mh.CadData(k, 1), ma.mh.CadData(k, 3)) - soubi Then
                                    If ma.mh.CadData(ma.mh.LineCount, 4) >= ma.mh.CadData(k, 4) + (ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(k, 3)) * kk2 - soubi And _
                                        ma.mh.CadData(ma.mh.LineCount, 4) <= ma.mh.CadData(k, 4) + (ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(k, 3)) * kk2 + soubi Then
                                        GoTo CheckSame
                                    End If
                                End If
                                If ma.mh.CadData(ma.mh.LineCount, 1) >= Math.Min(ma.mh.CadData(k, 1), ma.mh.CadData(k, 3)) + soubi And _
                                   ma.mh.CadData(ma.mh.LineCount, 1) <= Math.Max(ma.mh.CadData(k, 1), ma.mh.CadData(k, 3)) - soubi Then
                                    If ma.mh.CadData(ma.mh.LineCount, 2) >= ma.mh.CadData(k, 4) + (ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(k, 3)) * kk2 - soubi And _
                                        ma.mh.CadData(ma.mh.LineCount, 2) <= ma.mh.CadData(k, 4) + (ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(k, 3)) * kk2 + soubi Then
                                        GoTo CheckSame
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next k
            ' Reached only when no earlier row caused a jump. The new row stays and no message is
            ' shown.
            Exit Sub

' Reached on partial overlap, with k still naming the earlier row that was found.
CheckSame:
            ' Rows whose endpoints all agree within soubi are duplicates and are rejected rather
            ' than questioned. The first test matches the endpoints in the same order, and the
            ' ElseIf matches them swapped, so (0,0)-(10,5) also matches (10,5)-(0,0).
            If ma.mh.CadData(ma.mh.LineCount, 1) >= ma.mh.CadData(k, 1) - soubi And _
                ma.mh.CadData(ma.mh.LineCount, 1) <= ma.mh.CadData(k, 1) + soubi And _
                ma.mh.CadData(ma.mh.LineCount, 2) >= ma.mh.CadData(k, 2) - soubi And _
                ma.mh.CadData(ma.mh.LineCount, 2) <= ma.mh.CadData(k, 2) + soubi And _
                ma.mh.CadData(ma.mh.LineCount, 3) >= ma.mh.CadData(k, 3) - soubi And _
                ma.mh.CadData(ma.mh.LineCount, 3) <= ma.mh.CadData(k, 3) + soubi And _
                ma.mh.CadData(ma.mh.LineCount, 4) >= ma.mh.CadData(k, 4) - soubi And _
                ma.mh.CadData(ma.mh.LineCount, 4) <= ma.mh.CadData(k, 4) + soubi Then
                GoTo Reject
            ElseIf ma.mh.CadData(ma.mh.LineCount, 1) >= ma.mh.CadData(k, 3) - soubi And _
                ma.mh.CadData(ma.mh.LineCount, 1) <= ma.mh.CadData(k, 3) + soubi And _
                ma.mh.CadData(ma.mh.LineCount, 2) >= ma.mh.CadData(k, 4) - soubi And _
                ma.mh.CadData(ma.mh.LineCount, 2) <= ma.mh.CadData(k, 4) + soubi And _
                ma.mh.CadData(ma.mh.LineCount, 3) >= ma.mh.CadData(k, 1) - soubi And _
                ma.mh.CadData(ma.mh.LineCount, 3) <= ma.mh.CadData(k, 1) + soubi And _
                ma.mh.CadData(ma.mh.LineCount, 4) >= ma.mh.CadData(k, 2) - soubi And _
                ma.mh.CadData(ma.mh.LineCount, 4) <= ma.mh.CadData(k, 2) + soubi Then
                GoTo Reject
            End If

            ' The question's default is its second button, No, so pressing Enter keeps the new
            ' row. Only Yes goes on to remove it. Both texts come from ma.ml.
            If MessageBox.Show(ma.ml.oqt(), ma.ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ' Skips the error message, because a confirmed partial overlap is removed without one.
            GoTo RemoveLast

Reject:
            ' After the error, control falls through into RemoveLast, so every rejection also
            ' removes the row.
            MessageBox.Show(ma.ml.oqu(), ma.ml.oqv(), MessageBoxButtons.OK, MessageBoxIcon.Error)

RemoveLast:
            ' Zeroes columns 0 through 15 of the dropped row, so none of its values remain in
            ' CadData.
            For k = 0 To 15
                ma.mh.CadData(ma.mh.LineCount, k) = 0
            Next k

            ' Lowering LineCount takes the row out of the 1 to LineCount range that this method's
            ' loop reads.
            ma.mh.LineCount = ma.mh.LineCount - 1
            ' Called only after the row is cleared and LineCount is lowered, so it runs with the
            ' reduced count.
            Call GamenSaihyoji()
        End If
    End Sub

End Class
