' Finds floor-and-category groups of rows in ma.mh.JusokuData whose segments all line up with one
' reference point, and wipes those groups. One pass over the rows tests each of the twelve groups
' (floor values 1 to 3 in column 8, category values 0 to 3 in column 9) once. The first row met in
' a group serves as the reference, and the verdict goes into a per-group flag. A second stage then
' zeroes every column of each row in a group whose flag ended at 1, and CompactJusokuData is
' called last. All tests finish before any row is changed, and the twelve flags are the only state
' the two stages share.
Imports System.Math
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks each floor (column 8, values 1 to 3) and category (column 9, values 0 to 3)
    ''' separately. A group whose rows all pass the alignment test gets its rows zeroed before CompactJusokuData
    ''' runs. Rows are indexed from 1, and each row holds columns 0 to 10.
    ''' </summary>
    Private Sub ClearCollinearJusokuGroups()

        ' With no rows, nothing is checked or cleared and CompactJusokuData is not called.
        If ma.mh.JusokuCount > 0 Then
            ' i and j serve as loop indices in both stages; in the zeroing loops j walks columns
            ' rather than rows.
            Dim i As Integer, j As Integer
            ' Each flag is 0 while its group has not been reached, 1 once it has been tested and
            ' no row has failed, and 2 once a failing row is found. The suffixes _1, _2 and _3
            ' match floor values 1, 2 and 3, and the prefixes c, w, wo and t0 match column 9
            ' values 0, 1, 2 and 3. A group with no rows keeps 0 and is therefore never zeroed.
            Dim c_1 = 0, w_1 = 0, wo_1 = 0, t0_1 = 0
            ' The same four flags, for rows whose column 8 is 2.
            Dim c_2 = 0, w_2 = 0, wo_2 = 0, t0_2 = 0
            ' The same four flags, for rows whose column 8 is 3.
            Dim c_3 = 0, w_3 = 0, wo_3 = 0, t0_3 = 0

            ' A row i acts as reference only when it is the first row met in its group, because
            ' later rows of that group find the flag already nonzero and skip the test. Rows with
            ' column 8 outside 1 to 3, or column 9 outside 0 to 3, match no branch and are ignored
            ' both here and in the zeroing stage.
            For i = 1 To ma.mh.JusokuCount

                ' Floor 1: each ElseIf pairs one column 9 value with its flag, so exactly one
                ' category branch can run per row.
                If ma.mh.JusokuData(i, 8) = 1 Then

                    ' Because the flag is tested together with the category, a second category 0
                    ' row on floor 1 falls through the whole chain without effect.
                    If ma.mh.JusokuData(i, 9) = 0 And c_1 = 0 Then
                        ' Setting 1 before the inner loop marks the group as visited and assumes
                        ' it passes until a row proves otherwise.
                        c_1 = 1
                        ' The inner scan compares every row j of the same floor and category
                        ' against row i's first point (columns 1 and 2). Row i itself is included,
                        ' so a group with a single row is still tested.
                        For j = 1 To ma.mh.JusokuCount
                            If ma.mh.JusokuData(j, 8) = 1 And ma.mh.JusokuData(j, 9) = 0 Then


                                ' The far test is true when either end of row j (columns 1,2 or
                                ' 3,4) lies more than GRID from the reference point in x or y. A
                                ' difference exactly equal to GRID counts as near. A row whose
                                ' ends are all within GRID passes without the line check, and VB
                                ' Or evaluates all four terms.
                                If Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 1)) > ma.mh.GRID Or
                                Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 3)) > ma.mh.GRID Or
                                Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 2)) > ma.mh.GRID Or
                                Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 4)) > ma.mh.GRID Then

                                    ' A far row still passes if both of its x values equal the
                                    ' reference x exactly, or both of its y values equal the
                                    ' reference y exactly, meaning it lies on the vertical or
                                    ' horizontal line through the reference point. GRID gives no
                                    ' tolerance here. With GRID 10 and reference (100, 50): row
                                    ' (100, 400, 100, 600) passes by x, row (200, 50, 400, 50)
                                    ' passes by y, and row (200, 60, 300, 60) fails.
                                    If (ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 1) And ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 3)) Or
                                (ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 2) And ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 4)) Then


                                    Else
                                        ' One failing row settles the group: nothing in this
                                        ' routine sets the flag back to 1, so the remaining rows
                                        ' of the loop cannot change the verdict.
                                        c_1 = 2

                                    End If
                                End If

                            End If
                        Next j

                    ElseIf ma.mh.JusokuData(i, 9) = 1 And w_1 = 0 Then

                        ' This is the same test as floor 1 category 0, applied to category 1 rows;
                        ' only the column 9 value and the flag differ.
                        w_1 = 1
                        For j = 1 To ma.mh.JusokuCount
                            If ma.mh.JusokuData(j, 8) = 1 And ma.mh.JusokuData(j, 9) = 1 Then

                                ' The reference point is always row i's columns 1 and 2, never
                                ' columns 3 and 4, so which end of the first row was stored first
                                ' affects the verdict.
                                If Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 1)) > ma.mh.GRID Or
                                     Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 3)) > ma.mh.GRID Or
                                     Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 2)) > ma.mh.GRID Or
                                     Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 4)) > ma.mh.GRID Then

                                    ' When row i is compared with itself, it reaches this line
                                    ' only if it spans more than GRID. It then passes only if it
                                    ' is exactly vertical or horizontal, so a slanted first row on
                                    ' its own puts its group at 2.
                                    If (ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 1) And ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 3)) Or
                                (ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 2) And ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 4)) Then


                                    Else
                                        ' From here on the floor 1 category 1 group is kept
                                        ' whatever the other rows hold.
                                        w_1 = 2

                                    End If
                                End If

                            End If
                        Next j

                    ElseIf ma.mh.JusokuData(i, 9) = 2 And wo_1 = 0 Then

                        ' This is the same test, for floor 1 rows whose column 9 is 2.
                        wo_1 = 1
                        For j = 1 To ma.mh.JusokuCount
                            If ma.mh.JusokuData(j, 8) = 1 And ma.mh.JusokuData(j, 9) = 2 Then

                                If Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 1)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 3)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 2)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 4)) > ma.mh.GRID Then

                                    If (ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 1) And ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 3)) Or
                                      (ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 2) And ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 4)) Then


                                    Else
                                        ' Marks floor 1 category 2 as kept.
                                        wo_1 = 2

                                    End If
                                End If

                            End If
                        Next j

                    ElseIf ma.mh.JusokuData(i, 9) = 3 And t0_1 = 0 Then

                        ' This is the same test, for floor 1 rows whose column 9 is 3.
                        t0_1 = 1
                        For j = 1 To ma.mh.JusokuCount
                            If ma.mh.JusokuData(j, 8) = 1 And ma.mh.JusokuData(j, 9) = 3 Then

                                If Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 1)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 3)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 2)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 4)) > ma.mh.GRID Then

                                    If (ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 1) And ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 3)) Or
                                        (ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 2) And ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 4)) Then


                                    Else
                                        ' Marks floor 1 category 3 as kept.
                                        t0_1 = 2

                                    End If
                                End If

                            End If
                        Next j

                    End If


                ElseIf ma.mh.JusokuData(i, 8) = 2 Then

                    ' The floor 2 block mirrors floor 1. The value 2 in the outer column 8 branch
                    ' and in each inner filter must stay equal, or rows from another floor would
                    ' be judged against this reference.
                    If ma.mh.JusokuData(i, 9) = 0 And c_2 = 0 Then

                        ' Marks floor 2 category 0 as visited and provisionally passing.
                        c_2 = 1
                        For j = 1 To ma.mh.JusokuCount
                            If ma.mh.JusokuData(j, 8) = 2 And ma.mh.JusokuData(j, 9) = 0 Then

                                If Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 1)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 3)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 2)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 4)) > ma.mh.GRID Then

                                    If (ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 1) And ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 3)) Or
                                        (ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 2) And ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 4)) Then


                                    Else
                                        ' A row that is neither near nor on the reference's
                                        ' vertical or horizontal line keeps the floor 2 category 0
                                        ' group.
                                        c_2 = 2

                                    End If
                                End If

                            End If
                        Next j

                    ElseIf ma.mh.JusokuData(i, 9) = 1 And w_2 = 0 Then

                        ' This is the same test, for floor 2 category 1 rows.
                        w_2 = 1
                        For j = 1 To ma.mh.JusokuCount
                            If ma.mh.JusokuData(j, 8) = 2 And ma.mh.JusokuData(j, 9) = 1 Then

                                If Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 1)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 3)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 2)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 4)) > ma.mh.GRID Then

                                    If (ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 1) And ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 3)) Or
                                        (ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 2) And ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 4)) Then


                                    Else
                                        w_2 = 2

                                    End If
                                End If

                            End If
                        Next j

                    ElseIf ma.mh.JusokuData(i, 9) = 2 And wo_2 = 0 Then

                        ' This is the same test, for floor 2 category 2 rows.
                        wo_2 = 1
                        For j = 1 To ma.mh.JusokuCount
                            If ma.mh.JusokuData(j, 8) = 2 And ma.mh.JusokuData(j, 9) = 2 Then

                                If Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 1)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 3)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 2)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 4)) > ma.mh.GRID Then

                                    If (ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 1) And ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 3)) Or
                                        (ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 2) And ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 4)) Then


                                    Else
                                        wo_2 = 2

                                    End If
                                End If

                            End If
                        Next j

                    ElseIf ma.mh.JusokuData(i, 9) = 3 And t0_2 = 0 Then

                        ' This is the same test, for floor 2 category 3 rows.
                        t0_2 = 1
                        For j = 1 To ma.mh.JusokuCount
                            If ma.mh.JusokuData(j, 8) = 2 And ma.mh.JusokuData(j, 9) = 3 Then

                                If Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 1)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 3)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 2)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 4)) > ma.mh.GRID Then

                                    If (ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 1) And ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 3)) Or
                                        (ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 2) And ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 4)) Then


                                    Else
                                        t0_2 = 2

                                    End If
                                End If

                            End If
                        Next j

                    End If

                ElseIf ma.mh.JusokuData(i, 8) = 3 Then

                    ' The floor 3 block follows the same pattern, with column 8 equal to 3 in both
                    ' the outer branch and the inner filters.
                    If ma.mh.JusokuData(i, 9) = 0 And c_3 = 0 Then

                        ' Marks floor 3 category 0 as visited and provisionally passing.
                        c_3 = 1
                        For j = 1 To ma.mh.JusokuCount
                            If ma.mh.JusokuData(j, 8) = 3 And ma.mh.JusokuData(j, 9) = 0 Then

                                If Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 1)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 3)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 2)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 4)) > ma.mh.GRID Then

                                    If (ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 1) And ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 3)) Or
                                        (ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 2) And ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 4)) Then


                                    Else
                                        c_3 = 2

                                    End If
                                End If

                            End If
                        Next j

                    ElseIf ma.mh.JusokuData(i, 9) = 1 And w_3 = 0 Then

                        ' This is the same test, for floor 3 category 1 rows.
                        w_3 = 1
                        For j = 1 To ma.mh.JusokuCount
                            If ma.mh.JusokuData(j, 8) = 3 And ma.mh.JusokuData(j, 9) = 1 Then

                                If Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 1)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 3)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 2)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 4)) > ma.mh.GRID Then

                                    If (ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 1) And ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 3)) Or
                                        (ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 2) And ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 4)) Then


                                    Else
                                        w_3 = 2

                                    End If
                                End If

                            End If
                        Next j

                    ElseIf ma.mh.JusokuData(i, 9) = 2 And wo_3 = 0 Then

                        ' This is the same test, for floor 3 category 2 rows.
                        wo_3 = 1
                        For j = 1 To ma.mh.JusokuCount
                            If ma.mh.JusokuData(j, 8) = 3 And ma.mh.JusokuData(j, 9) = 2 Then

                                If Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 1)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 3)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 2)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 4)) > ma.mh.GRID Then

                                    If (ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 1) And ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 3)) Or
                                        (ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 2) And ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 4)) Then


                                    Else
                                        wo_3 = 2

                                    End If
                                End If

                            End If
                        Next j

                    ElseIf ma.mh.JusokuData(i, 9) = 3 And t0_3 = 0 Then

                        ' This is the same test, for floor 3 category 3 rows.
                        t0_3 = 1
                        For j = 1 To ma.mh.JusokuCount
                            If ma.mh.JusokuData(j, 8) = 3 And ma.mh.JusokuData(j, 9) = 3 Then

                                If Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 1)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 1) - ma.mh.JusokuData(j, 3)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 2)) > ma.mh.GRID Or
                                 Math.Abs(ma.mh.JusokuData(i, 2) - ma.mh.JusokuData(j, 4)) > ma.mh.GRID Then

                                    If (ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 1) And ma.mh.JusokuData(i, 1) = ma.mh.JusokuData(j, 3)) Or
                                        (ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 2) And ma.mh.JusokuData(i, 2) = ma.mh.JusokuData(j, 4)) Then


                                    Else
                                        ' The last possible verdict; after the outer loop ends,
                                        ' every flag is 0, 1 or 2.
                                        t0_3 = 2

                                    End If
                                End If

                            End If
                        Next j

                    End If

                End If

            Next i

            ' The zeroing stage runs only after the scan, so every verdict was made against
            ' unmodified rows. A flag of 1 means every floor 1 category 0 row passed, and all of
            ' them are cleared. A flag of 0 (no rows) or 2 (a failing row) leaves the group
            ' untouched.
            If c_1 = 1 Then
                For i = 1 To ma.mh.JusokuCount
                    If ma.mh.JusokuData(i, 8) = 1 And ma.mh.JusokuData(i, 9) = 0 Then

                        ' Columns 0 to 10 cover the whole row, so a cleared row ends with column 8
                        ' at 0 and matches no floor in the later zeroing loops.
                        For j = 0 To 10

                            ma.mh.JusokuData(i, j) = 0
                        Next
                    End If

                Next
            End If


            ' Floor 1 category 1 rows are cleared only when their group passed.
            If w_1 = 1 Then
                For i = 1 To ma.mh.JusokuCount
                    If ma.mh.JusokuData(i, 8) = 1 And ma.mh.JusokuData(i, 9) = 1 Then
                        For j = 0 To 10

                            ma.mh.JusokuData(i, j) = 0
                        Next
                    End If
                Next
            End If

            ' Floor 1 category 2 rows are cleared only when their group passed.
            If wo_1 = 1 Then
                For i = 1 To ma.mh.JusokuCount
                    If ma.mh.JusokuData(i, 8) = 1 And ma.mh.JusokuData(i, 9) = 2 Then
                        For j = 0 To 10

                            ma.mh.JusokuData(i, j) = 0
                        Next
                    End If
                Next
            End If

            ' Floor 1 category 3 rows are cleared only when their group passed.
            If t0_1 = 1 Then
                For i = 1 To ma.mh.JusokuCount
                    If ma.mh.JusokuData(i, 8) = 1 And ma.mh.JusokuData(i, 9) = 3 Then
                        For j = 0 To 10

                            ma.mh.JusokuData(i, j) = 0
                        Next
                    End If
                Next
            End If

            ' The floor 2 groups follow; each loop rescans all rows because groups are not stored
            ' contiguously.
            If c_2 = 1 Then
                For i = 1 To ma.mh.JusokuCount
                    If ma.mh.JusokuData(i, 8) = 2 And ma.mh.JusokuData(i, 9) = 0 Then
                        For j = 0 To 10

                            ma.mh.JusokuData(i, j) = 0
                        Next
                    End If
                Next
            End If


            ' Floor 2 category 1 rows are cleared only when their group passed.
            If w_2 = 1 Then
                For i = 1 To ma.mh.JusokuCount
                    If ma.mh.JusokuData(i, 8) = 2 And ma.mh.JusokuData(i, 9) = 1 Then
                        For j = 0 To 10
                            ma.mh.JusokuData(i, j) = 0
                        Next
                    End If
                Next
            End If

            ' Floor 2 category 2 rows are cleared only when their group passed.
            If wo_2 = 1 Then
                For i = 1 To ma.mh.JusokuCount
                    If ma.mh.JusokuData(i, 8) = 2 And ma.mh.JusokuData(i, 9) = 2 Then
                        For j = 0 To 10
                            ma.mh.JusokuData(i, j) = 0
                        Next
                    End If
                Next
            End If

            ' Floor 2 category 3 rows are cleared only when their group passed.
            If t0_2 = 1 Then
                For i = 1 To ma.mh.JusokuCount
                    If ma.mh.JusokuData(i, 8) = 2 And ma.mh.JusokuData(i, 9) = 3 Then
                        For j = 0 To 10
                            ma.mh.JusokuData(i, j) = 0
                        Next
                    End If
                Next
            End If

            ' The floor 3 groups follow, with the same rule: only a flag still at 1 clears its
            ' rows.
            If c_3 = 1 Then
                For i = 1 To ma.mh.JusokuCount
                    If ma.mh.JusokuData(i, 8) = 3 And ma.mh.JusokuData(i, 9) = 0 Then
                        For j = 0 To 10

                            ma.mh.JusokuData(i, j) = 0
                        Next
                    End If
                Next
            End If


            ' Floor 3 category 1 rows are cleared only when their group passed.
            If w_3 = 1 Then
                For i = 1 To ma.mh.JusokuCount
                    If ma.mh.JusokuData(i, 8) = 3 And ma.mh.JusokuData(i, 9) = 1 Then
                        For j = 0 To 10
                            ma.mh.JusokuData(i, j) = 0
                        Next
                    End If
                Next
            End If

            ' Floor 3 category 2 rows are cleared only when their group passed.
            If wo_3 = 1 Then
                For i = 1 To ma.mh.JusokuCount
                    If ma.mh.JusokuData(i, 8) = 3 And ma.mh.JusokuData(i, 9) = 2 Then
                        For j = 0 To 10
                            ma.mh.JusokuData(i, j) = 0
                        Next
                    End If
                Next
            End If

            ' Floor 3 category 3 rows are cleared only when their group passed.
            If t0_3 = 1 Then
                For i = 1 To ma.mh.JusokuCount
                    If ma.mh.JusokuData(i, 8) = 3 And ma.mh.JusokuData(i, 9) = 3 Then
                        For j = 0 To 10
                            ma.mh.JusokuData(i, j) = 0
                        Next
                    End If
                Next
            End If

            ' Runs once, after all twelve groups are handled, and only when JusokuCount was above
            ' zero. This routine does not change JusokuCount itself, so cleared rows are still
            ' inside the counted range when the call is made.
            CompactJusokuData()
        End If

    End Sub

End Class
