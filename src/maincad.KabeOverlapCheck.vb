' Checks whether the newest line segment in the shared CAD table, the row at LineCount, lies on or
' runs partly along an earlier segment, and removes it when needed. Each earlier row of kind 4
' with the same Kaisu value and the same column-12 orientation code is tested against the newest
' row within a tolerance, using separate rules for codes 1, 2, 3 and 4. If either segment lies
' fully within the other, an error box is shown and the newest row is deleted. If an endpoint
' falls strictly inside the other segment, the user is asked Yes or No unless the two segments
' share both ends. Every outcome exits the procedure, so only the first matching earlier row is
' acted on.
Option Explicit On
Imports Microsoft.VisualBasic.PowerPacks


Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects the new segment to be written already at row LineCount. Columns 1 and 2 are read as
    ''' the first point and columns 3 and 4 as the second point. It deletes that row itself; there
    ''' is no return value.
    ''' </summary>
    Private Sub CheckKabeOverlap()
        Dim I As Integer
        ' Declared without a type, so these hold Object values for the two slopes, nx for the
        ' newest segment and ny for the earlier one.
        Dim nx, ny
        Dim wc As Integer

        ' Tolerance in drawing units. Containment tests widen the other segment by wc on each
        ' side. Interior tests shrink it by wc, so an endpoint within wc of a segment end never
        ' counts as sticking in.
        wc = 1

        ' With fewer than two rows there is nothing to compare. Rows 1 to LineCount-1 are visited;
        ' row 0 is not.
        If ma.mh.LineCount >= 2 Then
            For I = 1 To ma.mh.LineCount - 1
                ' Only earlier rows with kind 4, the current Kaisu value and the same orientation
                ' code as the newest row are compared. Every other row jumps straight to TUGINO
                ' through the End If.
                If (ma.mh.CadData(I, 0) = 4) And (ma.mh.CadData(I, 8) = ma.mh.Kaisu) AndAlso ma.mh.CadData(I, 12) = ma.mh.CadData(ma.mh.LineCount, 12) Then     '線分
                    ' Code 1 case: the y value in column 2 of both segments must agree within wc.
                    ' Only the first y is compared, and the x range tests take column 1 as the
                    ' lower end and column 3 as the upper end. A code-1 row whose y differs falls
                    ' to the Else branch and is skipped there.
                    If ma.mh.CadData(ma.mh.LineCount, 12) = 1 And ma.mh.CadData(ma.mh.LineCount, 2) >= ma.mh.CadData(I, 2) - wc And ma.mh.CadData(ma.mh.LineCount, 2) <= ma.mh.CadData(I, 2) + wc Then

                        ' Both ends of the new segment lie within the earlier one. Example: new
                        ' segment x 0..50 and earlier segment x 0..100 give the range -1..101,
                        ' which holds both 0 and 50, so this counts as an overlap.
                        If (ma.mh.CadData(ma.mh.LineCount, 1) >= ma.mh.CadData(I, 1) - wc) And (ma.mh.CadData(ma.mh.LineCount, 1) <= ma.mh.CadData(I, 3) + wc) And (ma.mh.CadData(ma.mh.LineCount, 3) >= ma.mh.CadData(I, 1) - wc) And (ma.mh.CadData(ma.mh.LineCount, 3) <= ma.mh.CadData(I, 3) + wc) Then GoTo KASANARI

                        ' This is the reverse test, where the earlier segment lies wholly within
                        ' the new one.
                        If (ma.mh.CadData(I, 1) >= ma.mh.CadData(ma.mh.LineCount, 1) - wc) And (ma.mh.CadData(I, 1) <= ma.mh.CadData(ma.mh.LineCount, 3) + wc) And (ma.mh.CadData(I, 3) >= ma.mh.CadData(ma.mh.LineCount, 1) - wc) And (ma.mh.CadData(I, 3) <= ma.mh.CadData(ma.mh.LineCount, 3) + wc) Then GoTo KASANARI

                        ' Partial overlap: one end of the new segment is strictly inside the
                        ' earlier one. Example: new segment x 80..150 against earlier 0..100 fails
                        ' both containment tests because 150 is above 101, but 80 lies in 1..99.
                        If (ma.mh.CadData(ma.mh.LineCount, 1) >= ma.mh.CadData(I, 1) + wc) And (ma.mh.CadData(ma.mh.LineCount, 1) <= ma.mh.CadData(I, 3) - wc) Then GoTo HAMMIDASI
                        If (ma.mh.CadData(ma.mh.LineCount, 3) >= ma.mh.CadData(I, 1) + wc) And (ma.mh.CadData(ma.mh.LineCount, 3) <= ma.mh.CadData(I, 3) - wc) Then GoTo HAMMIDASI

                        ' No overlap with this row, so the loop moves on to the next earlier row.
                        GoTo TUGINO

                    ElseIf ma.mh.CadData(ma.mh.LineCount, 12) = 2 And ma.mh.CadData(ma.mh.LineCount, 1) >= ma.mh.CadData(I, 1) - wc And ma.mh.CadData(ma.mh.LineCount, 1) <= ma.mh.CadData(I, 1) + wc Then

                        ' Code 2 mirrors code 1 with the axes swapped. The x values in column 1
                        ' must agree within wc, and the tests then run on the y columns 2 and 4.
                        If (ma.mh.CadData(ma.mh.LineCount, 2) >= ma.mh.CadData(I, 2) - wc) And (ma.mh.CadData(ma.mh.LineCount, 2) <= ma.mh.CadData(I, 4) + wc) And (ma.mh.CadData(ma.mh.LineCount, 4) >= ma.mh.CadData(I, 2) - wc) And (ma.mh.CadData(ma.mh.LineCount, 4) <= ma.mh.CadData(I, 4) + wc) Then GoTo KASANARI

                        If (ma.mh.CadData(I, 2) >= ma.mh.CadData(ma.mh.LineCount, 2) - wc) And (ma.mh.CadData(I, 2) <= ma.mh.CadData(ma.mh.LineCount, 4) + wc) And (ma.mh.CadData(I, 4) >= ma.mh.CadData(ma.mh.LineCount, 2) - wc) And (ma.mh.CadData(I, 4) <= ma.mh.CadData(ma.mh.LineCount, 4) + wc) Then GoTo KASANARI

                        If (ma.mh.CadData(ma.mh.LineCount, 2) >= ma.mh.CadData(I, 2) + wc) And (ma.mh.CadData(ma.mh.LineCount, 2) <= ma.mh.CadData(I, 4) - wc) Then GoTo HAMMIDASI
                        If (ma.mh.CadData(ma.mh.LineCount, 4) >= ma.mh.CadData(I, 2) + wc) And (ma.mh.CadData(ma.mh.LineCount, 4) <= ma.mh.CadData(I, 4) - wc) Then GoTo HAMMIDASI

                        GoTo TUGINO

                    Else
                        ' Code 3 is reached only for sloped segments. The slopes are divided by x
                        ' differences, which are assumed to be nonzero.
                        If ma.mh.CadData(ma.mh.LineCount, 12) = 3 Then
                            nx = 0
                            ny = 0
                            ' The slope is (y2 - y1) / (x2 - x1). For example, (0,0) to (10,10)
                            ' gives 1.
                            nx = (ma.mh.CadData(ma.mh.LineCount, 4) - ma.mh.CadData(ma.mh.LineCount, 2)) / (ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(ma.mh.LineCount, 1))
                            ny = (ma.mh.CadData(I, 4) - ma.mh.CadData(I, 2)) / (ma.mh.CadData(I, 3) - ma.mh.CadData(I, 1))

                            ' The segments count as parallel when their slopes differ by at most
                            ' 0.1. The second clause can never be true, so only the first clause
                            ' decides.
                            If (nx >= ny - 0.1) And (nx <= ny + 0.1) Or (nx <= ny - 0.1) And (nx >= ny + 0.1) Then

                                If (ma.mh.CadData(ma.mh.LineCount, 1) >= ma.mh.CadData(I, 1) - wc) And (ma.mh.CadData(ma.mh.LineCount, 1) <= ma.mh.CadData(I, 3) + wc) And (ma.mh.CadData(ma.mh.LineCount, 3) >= ma.mh.CadData(I, 1) - wc) And (ma.mh.CadData(ma.mh.LineCount, 3) <= ma.mh.CadData(I, 3) + wc) Then
                                    ' Parallel is not enough; each end of the new segment must
                                    ' also lie on the earlier segment's line. That line is
                                    ' predicted as y = I.y1 + (x - I.x1) * ny, within wc. Example:
                                    ' earlier (0,0)-(10,10) and new (2,2)-(8,8) predict y values 2
                                    ' and 8, which match, so this counts as an overlap.
                                    If (ma.mh.CadData(ma.mh.LineCount, 2) >= ma.mh.CadData(I, 2) + ((ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(I, 1)) * ny) - wc) And (ma.mh.CadData(ma.mh.LineCount, 2) <= ma.mh.CadData(I, 2) + ((ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(I, 1)) * ny) + wc) And (ma.mh.CadData(ma.mh.LineCount, 4) >= ma.mh.CadData(I, 2) + ((ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(I, 1)) * ny) - wc) And (ma.mh.CadData(ma.mh.LineCount, 4) <= ma.mh.CadData(I, 2) + ((ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(I, 1)) * ny) + wc) Then GoTo KASANARI
                                End If

                                ' This is the reverse containment test, predicting the earlier
                                ' row's y values from the new segment's first point. It uses the
                                ' earlier row's slope ny, which matches the new slope within 0.1.
                                If (ma.mh.CadData(I, 1) >= ma.mh.CadData(ma.mh.LineCount, 1) - wc) And (ma.mh.CadData(I, 1) <= ma.mh.CadData(ma.mh.LineCount, 3) + wc) And (ma.mh.CadData(I, 3) >= ma.mh.CadData(ma.mh.LineCount, 1) - wc) And (ma.mh.CadData(I, 3) <= ma.mh.CadData(ma.mh.LineCount, 3) + wc) Then
                                    If (ma.mh.CadData(I, 2) >= ma.mh.CadData(ma.mh.LineCount, 2) + ((ma.mh.CadData(I, 1) - ma.mh.CadData(ma.mh.LineCount, 1)) * ny) - wc) And (ma.mh.CadData(I, 2) <= ma.mh.CadData(ma.mh.LineCount, 2) + ((ma.mh.CadData(I, 1) - ma.mh.CadData(ma.mh.LineCount, 1)) * ny) + wc) And (ma.mh.CadData(I, 4) >= ma.mh.CadData(ma.mh.LineCount, 2) + ((ma.mh.CadData(I, 3) - ma.mh.CadData(ma.mh.LineCount, 1)) * ny) - wc) And (ma.mh.CadData(I, 4) <= ma.mh.CadData(ma.mh.LineCount, 2) + ((ma.mh.CadData(I, 3) - ma.mh.CadData(ma.mh.LineCount, 1)) * ny) + wc) Then GoTo KASANARI
                                End If

                                ' Partial overlap on a sloped line requires the new first point to
                                ' be strictly inside the earlier segment's x range and on its
                                ' line.
                                If (ma.mh.CadData(ma.mh.LineCount, 1) >= ma.mh.CadData(I, 1) + wc) And (ma.mh.CadData(ma.mh.LineCount, 1) <= ma.mh.CadData(I, 3) - wc) Then
                                    If (ma.mh.CadData(ma.mh.LineCount, 2) >= ma.mh.CadData(I, 2) + ((ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(I, 1)) * ny) - wc) And (ma.mh.CadData(ma.mh.LineCount, 2) <= ma.mh.CadData(I, 2) + ((ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(I, 1)) * ny) + wc) Then GoTo HAMMIDASI
                                End If

                                ' The same test is applied to the new segment's second point.
                                If (ma.mh.CadData(ma.mh.LineCount, 3) >= ma.mh.CadData(I, 1) + wc) And (ma.mh.CadData(ma.mh.LineCount, 3) <= ma.mh.CadData(I, 3) - wc) Then
                                    If (ma.mh.CadData(ma.mh.LineCount, 4) >= ma.mh.CadData(I, 2) + ((ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(I, 1)) * ny) - wc) And (ma.mh.CadData(ma.mh.LineCount, 4) <= ma.mh.CadData(I, 2) + ((ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(I, 1)) * ny) + wc) Then GoTo HAMMIDASI
                                End If
                            End If

                        ElseIf ma.mh.CadData(ma.mh.LineCount, 12) = 4 Then
                            nx = 0
                            ny = 0

                            ' Code 4 uses the code-3 rules only when both segments run left to
                            ' right, with column 1 below column 3. Otherwise the Else branch
                            ' applies, where column 3 is taken as the low x and column 1 as the
                            ' high x.
                            If (ma.mh.CadData(ma.mh.LineCount, 1) < ma.mh.CadData(ma.mh.LineCount, 3)) And (ma.mh.CadData(I, 1) < ma.mh.CadData(I, 3)) Then
                                nx = (ma.mh.CadData(ma.mh.LineCount, 4) - ma.mh.CadData(ma.mh.LineCount, 2)) / (ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(ma.mh.LineCount, 1))
                                ny = (ma.mh.CadData(I, 4) - ma.mh.CadData(I, 2)) / (ma.mh.CadData(I, 3) - ma.mh.CadData(I, 1))

                                If (nx >= ny - 0.1) And (nx <= ny + 0.1) Or (nx <= ny - 0.1) And (nx >= ny + 0.1) Then

                                    If (ma.mh.CadData(ma.mh.LineCount, 1) >= ma.mh.CadData(I, 1) - wc) And (ma.mh.CadData(ma.mh.LineCount, 1) <= ma.mh.CadData(I, 3) + wc) And (ma.mh.CadData(ma.mh.LineCount, 3) >= ma.mh.CadData(I, 1) - wc) And (ma.mh.CadData(ma.mh.LineCount, 3) <= ma.mh.CadData(I, 3) + wc) Then
                                        If (ma.mh.CadData(ma.mh.LineCount, 2) >= ma.mh.CadData(I, 2) + ((ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(I, 1)) * ny) - wc) And (ma.mh.CadData(ma.mh.LineCount, 2) <= ma.mh.CadData(I, 2) + ((ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(I, 1)) * ny) + wc) And (ma.mh.CadData(ma.mh.LineCount, 4) >= ma.mh.CadData(I, 2) + ((ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(I, 1)) * ny) - wc) And (ma.mh.CadData(ma.mh.LineCount, 4) <= ma.mh.CadData(I, 2) + ((ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(I, 1)) * ny) + wc) Then GoTo KASANARI
                                    End If


                                    If (ma.mh.CadData(I, 1) >= ma.mh.CadData(ma.mh.LineCount, 1) - wc) And (ma.mh.CadData(I, 1) <= ma.mh.CadData(ma.mh.LineCount, 3) + wc) And (ma.mh.CadData(I, 3) >= ma.mh.CadData(ma.mh.LineCount, 1) - wc) And (ma.mh.CadData(I, 3) <= ma.mh.CadData(ma.mh.LineCount, 3) + wc) Then
                                        If (ma.mh.CadData(I, 2) >= ma.mh.CadData(ma.mh.LineCount, 2) + ((ma.mh.CadData(I, 1) - ma.mh.CadData(ma.mh.LineCount, 1)) * ny) - wc) And (ma.mh.CadData(I, 2) <= ma.mh.CadData(ma.mh.LineCount, 2) + ((ma.mh.CadData(I, 1) - ma.mh.CadData(ma.mh.LineCount, 1)) * ny) + wc) And (ma.mh.CadData(I, 4) >= ma.mh.CadData(ma.mh.LineCount, 2) + ((ma.mh.CadData(I, 3) - ma.mh.CadData(ma.mh.LineCount, 1)) * ny) - wc) And (ma.mh.CadData(I, 4) <= ma.mh.CadData(ma.mh.LineCount, 2) + ((ma.mh.CadData(I, 3) - ma.mh.CadData(ma.mh.LineCount, 1)) * ny) + wc) Then GoTo KASANARI
                                    End If

                                    If (ma.mh.CadData(ma.mh.LineCount, 1) >= ma.mh.CadData(I, 1) + wc) And (ma.mh.CadData(ma.mh.LineCount, 1) <= ma.mh.CadData(I, 3) - wc) Then
                                        If (ma.mh.CadData(ma.mh.LineCount, 2) >= ma.mh.CadData(I, 2) + ((ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(I, 1)) * ny) - wc) And (ma.mh.CadData(ma.mh.LineCount, 2) <= ma.mh.CadData(I, 2) + ((ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(I, 1)) * ny) + wc) Then GoTo HAMMIDASI
                                    End If

                                    If (ma.mh.CadData(ma.mh.LineCount, 3) >= ma.mh.CadData(I, 1) + wc) And (ma.mh.CadData(ma.mh.LineCount, 3) <= ma.mh.CadData(I, 3) - wc) Then
                                        If (ma.mh.CadData(ma.mh.LineCount, 4) >= ma.mh.CadData(I, 2) + ((ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(I, 1)) * ny) - wc) And (ma.mh.CadData(ma.mh.LineCount, 4) <= ma.mh.CadData(I, 2) + ((ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(I, 1)) * ny) + wc) Then GoTo HAMMIDASI
                                    End If
                                End If
                            Else
                                ' The slope formula is the same with the point order reversed. In
                                ' this branch the line is predicted from the earlier row's second
                                ' point, at columns 3 and 4.
                                nx = (ma.mh.CadData(ma.mh.LineCount, 2) - ma.mh.CadData(ma.mh.LineCount, 4)) / (ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(ma.mh.LineCount, 3))
                                ny = (ma.mh.CadData(I, 2) - ma.mh.CadData(I, 4)) / (ma.mh.CadData(I, 1) - ma.mh.CadData(I, 3))

                                If (nx >= ny - 0.1) And (nx <= ny + 0.1) Or (nx <= ny - 0.1) And (nx >= ny + 0.1) Then
                                    ' The new segment lies within the earlier one, tested with x
                                    ' range column 3 to column 1 and with y predicted from (I.x2,
                                    ' I.y2).
                                    If (ma.mh.CadData(ma.mh.LineCount, 3) >= ma.mh.CadData(I, 3) - wc) And (ma.mh.CadData(ma.mh.LineCount, 3) <= ma.mh.CadData(I, 1) + wc) And (ma.mh.CadData(ma.mh.LineCount, 1) >= ma.mh.CadData(I, 3) - wc) And (ma.mh.CadData(ma.mh.LineCount, 1) <= ma.mh.CadData(I, 1) + wc) Then
                                        If (ma.mh.CadData(ma.mh.LineCount, 4) >= ma.mh.CadData(I, 4) + ((ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(I, 3)) * ny) - wc) And (ma.mh.CadData(ma.mh.LineCount, 4) <= ma.mh.CadData(I, 4) + ((ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(I, 3)) * ny) + wc) And (ma.mh.CadData(ma.mh.LineCount, 2) >= ma.mh.CadData(I, 4) + ((ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(I, 3)) * ny) - wc) And (ma.mh.CadData(ma.mh.LineCount, 2) <= ma.mh.CadData(I, 4) + ((ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(I, 3)) * ny) + wc) Then GoTo KASANARI
                                    End If

                                    ' This is the reverse containment test for right-to-left
                                    ' segments.
                                    If (ma.mh.CadData(I, 3) >= ma.mh.CadData(ma.mh.LineCount, 3) - wc) And (ma.mh.CadData(I, 3) <= ma.mh.CadData(ma.mh.LineCount, 1) + wc) And (ma.mh.CadData(I, 1) >= ma.mh.CadData(ma.mh.LineCount, 3) - wc) And (ma.mh.CadData(I, 1) <= ma.mh.CadData(ma.mh.LineCount, 1) + wc) Then
                                        If (ma.mh.CadData(I, 4) >= ma.mh.CadData(ma.mh.LineCount, 4) + ((ma.mh.CadData(I, 3) - ma.mh.CadData(ma.mh.LineCount, 3)) * ny) - wc) And (ma.mh.CadData(I, 4) <= ma.mh.CadData(ma.mh.LineCount, 4) + ((ma.mh.CadData(I, 3) - ma.mh.CadData(ma.mh.LineCount, 3)) * ny) + wc) And (ma.mh.CadData(I, 2) >= ma.mh.CadData(ma.mh.LineCount, 4) + ((ma.mh.CadData(I, 1) - ma.mh.CadData(ma.mh.LineCount, 3)) * ny) - wc) And (ma.mh.CadData(I, 2) <= ma.mh.CadData(ma.mh.LineCount, 4) + ((ma.mh.CadData(I, 1) - ma.mh.CadData(ma.mh.LineCount, 3)) * ny) + wc) Then GoTo KASANARI
                                    End If

                                    ' The new second point, column 3, lies strictly inside the
                                    ' earlier segment and on its line.
                                    If (ma.mh.CadData(ma.mh.LineCount, 3) >= ma.mh.CadData(I, 3) + wc) And (ma.mh.CadData(ma.mh.LineCount, 3) <= ma.mh.CadData(I, 1) - wc) Then
                                        If (ma.mh.CadData(ma.mh.LineCount, 4) >= ma.mh.CadData(I, 4) + ((ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(I, 3)) * ny) - wc) And (ma.mh.CadData(ma.mh.LineCount, 4) <= ma.mh.CadData(I, 4) + ((ma.mh.CadData(ma.mh.LineCount, 3) - ma.mh.CadData(I, 3)) * ny) + wc) Then GoTo HAMMIDASI
                                    End If
                                    ' The same test is applied to the new first point, column 1.
                                    If (ma.mh.CadData(ma.mh.LineCount, 1) >= ma.mh.CadData(I, 3) + wc) And (ma.mh.CadData(ma.mh.LineCount, 1) <= ma.mh.CadData(I, 1) - wc) Then
                                        If (ma.mh.CadData(ma.mh.LineCount, 2) >= ma.mh.CadData(I, 4) + ((ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(I, 3)) * ny) - wc) And (ma.mh.CadData(ma.mh.LineCount, 2) <= ma.mh.CadData(I, 4) + ((ma.mh.CadData(ma.mh.LineCount, 1) - ma.mh.CadData(I, 3)) * ny) + wc) Then GoTo HAMMIDASI
                                    End If

                                End If
                            End If
                        End If

                        ' Sloped cases with no hit, and any other code, go on to the next earlier
                        ' row.
                        GoTo TUGINO
                    End If


' Before asking the user, the segments are checked for matching ends. If both ends coincide within
' wc, in the same or reversed order, the new segment duplicates the earlier one and is handled as
' a full overlap.
HAMMIDASI:
                    If (ma.mh.CadData(ma.mh.LineCount, 1) >= ma.mh.CadData(I, 1) - wc) And (ma.mh.CadData(ma.mh.LineCount, 1) <= ma.mh.CadData(I, 1) + wc) And (ma.mh.CadData(ma.mh.LineCount, 2) >= ma.mh.CadData(I, 2) - wc) And (ma.mh.CadData(ma.mh.LineCount, 2) <= ma.mh.CadData(I, 2) + wc) And (ma.mh.CadData(ma.mh.LineCount, 3) >= ma.mh.CadData(I, 3) - wc) And (ma.mh.CadData(ma.mh.LineCount, 3) <= ma.mh.CadData(I, 3) + wc) And (ma.mh.CadData(ma.mh.LineCount, 4) >= ma.mh.CadData(I, 4) - wc) And (ma.mh.CadData(ma.mh.LineCount, 4) <= ma.mh.CadData(I, 4) + wc) Then GoTo KASANARI
                    If (ma.mh.CadData(ma.mh.LineCount, 1) >= ma.mh.CadData(I, 3) - wc) And (ma.mh.CadData(ma.mh.LineCount, 1) <= ma.mh.CadData(I, 3) + wc) And (ma.mh.CadData(ma.mh.LineCount, 2) >= ma.mh.CadData(I, 4) - wc) And (ma.mh.CadData(ma.mh.LineCount, 2) <= ma.mh.CadData(I, 4) + wc) And (ma.mh.CadData(ma.mh.LineCount, 3) >= ma.mh.CadData(I, 1) - wc) And (ma.mh.CadData(ma.mh.LineCount, 3) <= ma.mh.CadData(I, 1) + wc) And (ma.mh.CadData(ma.mh.LineCount, 4) >= ma.mh.CadData(I, 2) - wc) And (ma.mh.CadData(ma.mh.LineCount, 4) <= ma.mh.CadData(I, 2) + wc) Then GoTo KASANARI

                    ' The default button is No. Answering No keeps the new segment and leaves the
                    ' procedure. Answering Yes deletes it without showing the error box.
                    If MessageBox.Show(ma.ml.oqw, ma.ml.kfm, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                        Exit Sub
                    Else
                        GoTo SAKUJO
                    End If
' For a full overlap, the error is shown and control then falls through into the deletion below.
KASANARI:
                    MessageBox.Show(ma.ml.oqx, ma.ml.oqv, MessageBoxButtons.OK, MessageBoxIcon.Error)
SAKUJO:
                    ' All sixteen columns of the newest row are zeroed, so a stale segment does
                    ' not remain beyond the new LineCount.
                    For lp As Integer = 0 To 15
                        ma.mh.CadData(ma.mh.LineCount, lp) = 0
                    Next lp
                    ' Shrinking LineCount drops the cleared row from the table before
                    ' GamenSaihyoji is called.
                    ma.mh.LineCount = ma.mh.LineCount - 1
                    Call GamenSaihyoji()
                    ' The procedure returns after one deletion, so no further earlier rows are
                    ' checked.
                    Exit Sub
                End If
' This is the jump target for earlier rows that do not conflict, and the loop continues with the
' next I.
TUGINO:
            Next I
        End If

    End Sub
End Class
