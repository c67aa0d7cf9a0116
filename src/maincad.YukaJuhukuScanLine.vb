' Decides whether an endpoint of a qualifying line on the current floor sits horizontally inside
' the four-point shape held in ino and inp, and records a hit by setting mh.YukaJuhukuUMU to True.
' tdm copies the four points into ios and iot. For each line of type 2, 21, 5 or 51 whose column 8
' equals mh.Kaisu, it casts a horizontal line through each endpoint and intersects it with the
' segments between consecutive points. It then compares the endpoint's x with the first two
' crossings, narrowed by YukaJuhukuMargin. The first endpoint that passes ends the whole scan, and
' ijx, ijy and mh.WorkStyle decide when the scan is skipped or cut short.
Partial Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Distance by which the crossing span is shrunk at each end before an endpoint counts as
    ''' inside; being declared As Object, it enters the comparisons below through late-bound
    ''' arithmetic.
    ''' </summary>
    Private YukaJuhukuMargin As Object

    Private Sub tdm()
        Dim a1 As Double
        Dim a2 As Double
        Dim b1 As Double
        Dim b2 As Double
        Dim c1 As Double
        Dim c2 As Double
        Dim det As Double
        Dim eps As Double
        Dim dx1 As Double
        Dim dx2 As Double
        Dim dy1 As Double
        Dim dy2 As Double
        Dim lineIndex As Integer
        Dim side As Integer
        Dim edge As Integer
        Dim hitCount As Integer
        Dim hitX(1) As Double
        Dim hitY(1) As Double
        Dim farLeft As Integer
        Dim farRight As Integer
        Dim lx1 As Double = 0
        Dim ly1 As Double = 0
        Dim lx2 As Double = 0
        Dim ly2 As Double = 0
        Dim ex1 As Double = 0
        Dim ey1 As Double = 0
        Dim ex2 As Double = 0
        Dim ey2 As Double = 0

        ' Tolerance on the determinant: with the scanline's a1 of 0 and b1 of 200000, det equals
        ' 200000 times the edge's y change, so an edge counts as parallel only when its y change
        ' is below 5E-12.
        eps = 1.0E-06
        '壁#####
        If (ijx = 41) Or (ijx = 42) Then
            Exit Sub
        End If
        ' With ijx 0, work style 3, or work style 35 with SutiNyurokuData(16) at 0, no check is
        ' made and the flag is left as it was.
        If (ijx = 0) And ((mh.WorkStyle = 3) Or ((mh.WorkStyle = 35) And (mh.SutiNyurokuData(16) = 0))) Then
            Exit Sub
        End If
        If (mh.Kaku4Count + mh.Kaku3Count) < 1 Then
            Exit Sub
        End If
        BoardPlanWidth = Int(main_bord.Width / mh.scaleFactor)
        ' The scanline runs from x -100000 to 100000, but crossings come from line equations, so
        ' these ends only fix its direction and the line acts as unbounded.
        farLeft = -100000
        farRight = 100000

        ' Works on a copy so that slot 4, reused below for each computed crossing, never
        ' overwrites ino or inp.
        ios(0) = ino(0)
        iot(0) = inp(0)
        ios(1) = ino(1)
        iot(1) = inp(1)
        ios(2) = ino(2)
        iot(2) = inp(2)
        ios(3) = ino(3)
        iot(3) = inp(3)
        For lineIndex = 1 To mh.LineCount
            If ((mh.CadData(lineIndex, 8) = mh.Kaisu) And ((mh.CadData(lineIndex, 0) = 2) Or (mh.CadData(lineIndex, 0) = 21) Or (mh.CadData(lineIndex, 0) = 5) Or (mh.CadData(lineIndex, 0) = 51))) Then
                ' In work style 7, or 35 with SutiNyurokuData(16) above 0, reaching a type 5 or 51
                ' line whose column 9 equals mh.Kaku3Count ends the whole check with the flag
                ' unchanged.
                If (ijx = 0) And ((mh.WorkStyle = 7) Or ((mh.WorkStyle = 35) And (mh.SutiNyurokuData(16) > 0))) And ((mh.CadData(lineIndex, 0) = 5) Or (mh.CadData(lineIndex, 0) = 51)) And (mh.CadData(lineIndex, 9) = mh.Kaku3Count) Then
                    Exit Sub
                End If
                ' The empty Then branch skips, while ijx is 30, the type 5 or 51 line whose column
                ' 9 equals ijy.
                If ((ijx = 30) And ((mh.CadData(lineIndex, 0) = 5) Or (mh.CadData(lineIndex, 0) = 51)) And (mh.CadData(lineIndex, 9) = ijy)) Then
                Else
                    ' Side 0 tests the endpoint (column 1, column 2) and side 1 the endpoint
                    ' (column 3, column 4); the y value sets the scanline and the x value is
                    ' compared with the crossings.
                    For side = 0 To 1
                        lx1 = farLeft
                        ly1 = mh.CadData(lineIndex, 2 + side * 2)
                        lx2 = farRight
                        ly2 = mh.CadData(lineIndex, 2 + side * 2)
                        dx1 = lx2 - lx1
                        dy1 = ly2 - ly1
                        a1 = -dy1
                        b1 = dx1
                        ' Writes the scanline as a1*x + b1*y + c1 = 0; for y 50 this gives a1 0,
                        ' b1 200000 and c1 -10000000, which solves to y = 50.
                        c1 = lx1 * ly2 - lx2 * ly1

                        hitCount = 0
                        hitX(0) = 0
                        hitY(0) = 0
                        hitX(1) = 0
                        hitY(1) = 0
                        edge = 0
                        ' Tests the segments from point 0 to 1, 1 to 2 and 2 to 3 in turn, since
                        ' the loop stops when edge reaches 3.
                        Do
                            ex1 = ios(edge)
                            ey1 = iot(edge)
                            ex2 = ios(edge + 1)
                            ey2 = iot(edge + 1)
                            dx2 = ex2 - ex1
                            dy2 = ey2 - ey1
                            a2 = -dy2
                            b2 = dx2
                            c2 = ex1 * ey2 - ex2 * ey1
                            det = a1 * b2 - a2 * b1
                            If Math.Abs(det) < eps Then
                            Else
                                ' Cramer's rule gives the crossing, truncated toward zero to one
                                ' decimal: 123.456 becomes 123.4 and -2.37 becomes -2.3.
                                ios(4) = Fix(((b1 * c2 - b2 * c1) / det * 10)) / 10
                                iot(4) = Fix(((a2 * c1 - a1 * c2) / det * 10)) / 10

                                ' The crossing must lie on the segment: a vertical edge needs only
                                ' the y check, otherwise x and then y must fall between the ends,
                                ' inclusive when the coordinate rises along the edge and strict
                                ' when it falls.
                                If ios(edge) = ios(edge + 1) Then
                                    If ((iot(edge) <= iot(edge + 1) And iot(edge) <= iot(4) And iot(4) <= iot(edge + 1)) OrElse (iot(edge) > iot(edge + 1) And iot(edge) > iot(4) And iot(4) > iot(edge + 1))) = False Then
                                        GoTo 890
                                    End If
                                ElseIf ios(edge) <= ios(edge + 1) And ios(edge) <= ios(4) And ios(4) <= ios(edge + 1) Then
                                    If ((iot(edge) <= iot(edge + 1) And iot(edge) <= iot(4) And iot(4) <= iot(edge + 1)) OrElse (iot(edge) > iot(edge + 1) And iot(edge) > iot(4) And iot(4) > iot(edge + 1))) = False Then
                                        GoTo 890
                                    End If
                                ElseIf ios(edge) > ios(edge + 1) And ios(edge) > ios(4) And ios(4) > ios(edge + 1) Then
                                    If ((iot(edge) <= iot(edge + 1) And iot(edge) <= iot(4) And iot(4) <= iot(edge + 1)) OrElse (iot(edge) > iot(edge + 1) And iot(edge) > iot(4) And iot(4) > iot(edge + 1))) = False Then
                                        GoTo 890
                                    End If
                                Else
                                    GoTo 890
                                End If

                                ' A shared corner met again from the next edge is the same crossing.
                                If hitCount = 1 AndAlso ios(4) = hitX(0) AndAlso iot(4) = hitY(0) Then
                                    GoTo 890
                                End If

                                ' Crossings are kept in the order edges are visited, so hitX(0)
                                ' may be the larger one; the branches below handle both orders.
                                hitX(hitCount) = ios(4)
                                hitY(hitCount) = iot(4)
                                hitCount = hitCount + 1
                                If hitCount = 2 Then
                                    If side = 0 Then
                                        If (hitX(0) < hitX(1)) Then
                                            ' The end must lie inside the crossing span, shrunk by
                                            ' YukaJuhukuMargin on both sides. With crossings at 100 and 500 and
                                            ' YukaJuhukuMargin 10, only x between 110 and 490 counts.
                                            If (mh.CadData(lineIndex, 1) > hitX(0) + YukaJuhukuMargin) And (mh.CadData(lineIndex, 1) < hitX(1) - YukaJuhukuMargin) Then
                                                ' The flag is only ever set True here, and jumping
                                                ' to 950 ends the scan at the first endpoint found
                                                ' inside.
                                                mh.YukaJuhukuUMU = True
                                                GoTo 950
                                            End If
                                        ElseIf (mh.CadData(lineIndex, 1) < hitX(0) - YukaJuhukuMargin) And (mh.CadData(lineIndex, 1) > hitX(1) + YukaJuhukuMargin) Then
                                            mh.YukaJuhukuUMU = True
                                            GoTo 950
                                        End If
                                    ElseIf side = 1 Then
                                        If (hitX(0) < hitX(1)) Then
                                            ' Same test for the second endpoint, using its x from
                                            ' column 3.
                                            If (mh.CadData(lineIndex, 3) > hitX(0) + YukaJuhukuMargin) And (mh.CadData(lineIndex, 3) < hitX(1) - YukaJuhukuMargin) Then
                                                mh.YukaJuhukuUMU = True
                                                GoTo 950
                                            End If
                                        ElseIf (mh.CadData(lineIndex, 3) < hitX(0) - YukaJuhukuMargin) And (mh.CadData(lineIndex, 3) > hitX(1) + YukaJuhukuMargin) Then
                                            mh.YukaJuhukuUMU = True
                                            GoTo 950
                                        End If
                                    End If
                                    ' Two crossings without a match settle this side, so any later
                                    ' edge is not tested.
                                    Exit Do
                                End If

                            End If
890:
                            ' Label 890 is where rejected or parallel crossings rejoin to move on
                            ' to the next edge.
                            edge = edge + 1
                        Loop Until edge = 3
                    Next

                End If

            End If
        Next
950:
    End Sub
End Class
