Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Corner X values of the part being read. Slot 0 comes from the first matching line's start
    ''' point and slots 1 to 3 from the next three, in stored order. tCross treats slots 0 to 3 as a
    ''' ring whose last edge runs from corner 3 back to corner 0. The case tests in
    ''' CalcJusokuMenseki pick the corners for each area ring from these same slots.
    ''' </summary>
    Private s1x(4) As Single
    ''' <summary>
    ''' Corner Y values, slot for slot with s1x. The Y-direction case tests compare them with the
    ''' quarter lines. In the X direction they only supply the Y half of the corners copied into YP.
    ''' </summary>
    Private s1y(4) As Single
    ''' <summary>
    ''' Case code that CalcJusokuMenseki sets before each SupByYax call. SupByYax takes two facts
    ''' from it. If Yax Mod 20 is above 10 it uses Quarter3, otherwise Quarter1. If Yax is below 20
    ''' the line has constant x, otherwise constant y. For example, 12 Mod 20 = 12 gives x =
    ''' Quarter3, and 23 Mod 20 = 3 with 23 not below 20 gives y = Quarter1.
    ''' </summary>
    Private Yax As Integer
    ''' <summary>
    ''' The two quarter lines of the storey and direction being worked on. They are fields so that
    ''' SupByYax can read them without arguments. CalcJusokuMenseki sets them before each storey's
    ''' strip tests in each direction, and the upper-storey pass then reads them unchanged.
    ''' </summary>
    Private Quarter1 As Single
    Private Quarter3 As Single
    ''' <summary>
    ''' The two crossing points that tCross writes and CalcJusokuMenseki copies into
    ''' XP(0..1)/YP(0..1). CalcCrossPoints sends its result through the same two arrays, so each
    ''' caller has to read them straight after its own call, before another tCross call replaces
    ''' them.
    ''' </summary>
    Private CrossX(1) As Single
    Private CrossY(1) As Single

    ''' <summary>
    ''' Adds the floor area of each part that lies in the outer quarter strips of the building to
    ''' the totals. It does this for the X direction first and then the Y direction, for each storey
    ''' kh from 1 to 3, and then for the storeys above kh measured against kh's own quarter lines.
    ''' The totals are only ever added to and nothing here clears them, so each call adds on top of
    ''' what they already hold.
    ''' </summary>
    Private Sub CalcJusokuMenseki()
        Dim jst As String = ""
        ' The largest ring is a pentagon closed back to its first point, which takes six entries,
        ' so XP needs indexes 0 to 5.
        Dim XP(5) As Object, YP(5) As Object
        ' ln walks the CadData rows and kk is the part number matched against column 9. s counts
        ' the matching lines found so far for part kk, kh is the storey, and MK is the step from
        ' kh up to the storey measured in the upper-storey pass.
        Dim ln As Integer, kk As Integer, s As Integer, kh As Integer, MK As Integer
        ' LGO and the XP/YP arrays are Object, so +=, * and / on them are resolved at run time on
        ' the boxed numbers. LGO holds one side's running sum, and each term is already divided by
        ' 1,000,000 before it is added.
        Dim LGO As Object
        ' Xhi2/Yhi2 hold a part's smallest X/Y and Xho/Yho hold its largest. They are reset when
        ' the first matching line of each part is read.
        Dim Xho As Integer = 0, Xhi2 As Integer = 0, Yho As Integer = 0, Yhi2 As Integer = 0

        ' When there are no parts, nothing is added and every total keeps its current value.
        If mh.Kaku4Count = 0 Then Exit Sub
        ' kh indexes the MaxWidth arrays and the first dimension of JusokuTakakuMenseki directly,
        ' so those arrays must allow indexes 1 to 3.
        For kh = 1 To 3
            ' If both MaxWidth values are equal, the storey has no X width, so this direction is
            ' skipped for kh. That includes its upper-storey pass.
            If mh.MaxWidthX1(kh) = mh.MaxWidthX2(kh) Then
            Else
                If mh.MaxWidthX1(kh) < mh.MaxWidthX2(kh) Then
                    ' Quarter1 and Quarter3 sit one quarter of the way in from each end of the
                    ' storey's width, whichever of the two MaxWidth values is smaller. For
                    ' example, with X1 = 910 and X2 = 10010 the width is 9100, so Quarter1 = 3185
                    ' and Quarter3 = 7735. The Else branch gives the same lines when X1 > X2.
                    Quarter1 = (mh.MaxWidthX2(kh) - mh.MaxWidthX1(kh)) / 4 + mh.MaxWidthX1(kh)
                    Quarter3 = mh.MaxWidthX2(kh) - (mh.MaxWidthX2(kh) - mh.MaxWidthX1(kh)) / 4
                Else
                    Quarter1 = (mh.MaxWidthX1(kh) - mh.MaxWidthX2(kh)) / 4 + mh.MaxWidthX2(kh)
                    Quarter3 = mh.MaxWidthX1(kh) - (mh.MaxWidthX1(kh) - mh.MaxWidthX2(kh)) / 4
                End If
                ' Each part is found by scanning every line again, so the work grows as parts
                ' times lines. Part numbers run from 1 to Kaku4Count and are compared with column
                ' 9.
                For kk = 1 To mh.Kaku4Count
                    ' s restarts for each part, so corner slots and extents are never mixed
                    ' between parts.
                    s = 0
                    ' Rows are read from index 1 to LineCount, so row 0 of CadData is not used
                    ' here.
                    For ln = 1 To mh.LineCount
                        ' jst is cleared for every line so that a label read from an earlier line
                        ' cannot reach this line's ExcludeLabel test.
                        jst = ""
                        ' jst takes the label in CadData(ln, 5) only when Val reads that label as
                        ' 0, which covers text labels and zero. A label that Val reads as a
                        ' non-zero number leaves jst as "", so the ExcludeLabel() test on the next
                        ' line then sees "" rather than the label.
                        If mh.CadData(ln, 9) = kk And mh.CadData(ln, 0) = 2 And Val(mh.CadData(ln, 5)) = 0 Then jst = mh.CadData(ln, 5)
                        ' A line counts toward part kk only if it belongs to that part (column 9),
                        ' to storey kh (column 8), has type 2 (column 0), passes the label test
                        ' and has a non-zero column 11. s counts these matching lines, and its
                        ' value picks which corner slot the line's start point fills.
                        If mh.CadData(ln, 9) = kk And mh.CadData(ln, 8) = kh And mh.CadData(ln, 0) = 2 And jst <> ml.ExcludeLabel() And mh.CadData(ln, 11) <> 0 Then
                            s += 1
                            If s = 1 Then
                                ' Each line may run in either direction, so its two X values are
                                ' ordered before they start the extent.
                                If mh.CadData(ln, 1) <= mh.CadData(ln, 3) Then
                                    ' Xhi2, Xho, Yhi2 and Yho are Integer, so a coordinate with a
                                    ' fraction is rounded to a whole number when it is stored
                                    ' here. s1x/s1y keep the same value as Single. The extent
                                    ' tests below therefore compare the quarter lines with rounded
                                    ' values, while the corner tests use the unrounded ones.
                                    Xhi2 = mh.CadData(ln, 1)
                                    Xho = mh.CadData(ln, 3)
                                Else
                                    Xho = mh.CadData(ln, 1)
                                    Xhi2 = mh.CadData(ln, 3)
                                End If
                                If mh.CadData(ln, 2) <= mh.CadData(ln, 4) Then
                                    Yhi2 = mh.CadData(ln, 2)
                                    Yho = mh.CadData(ln, 4)
                                Else
                                    Yho = mh.CadData(ln, 2)
                                    Yhi2 = mh.CadData(ln, 4)
                                End If
                                ' The start point of each matching line becomes a corner, so
                                ' s1x/s1y(0..3) follow the order in which the part's lines are
                                ' stored. The case tests below treat them as consecutive corners
                                ' around the outline. s1x(4) repeats the first corner so the ring
                                ' s1x(0..4) is closed.
                                s1x(0) = mh.CadData(ln, 1)
                                s1y(0) = mh.CadData(ln, 2)
                                s1x(4) = mh.CadData(ln, 1)
                                s1y(4) = mh.CadData(ln, 2)
                            ElseIf s = 2 Then
                                ' From the second line on, the extent only grows, so after four
                                ' lines Xhi2..Xho covers the whole part.
                                If mh.CadData(ln, 1) <= mh.CadData(ln, 3) Then
                                    If Xhi2 > mh.CadData(ln, 1) Then Xhi2 = mh.CadData(ln, 1)
                                    If Xho < mh.CadData(ln, 3) Then Xho = mh.CadData(ln, 3)
                                Else
                                    If Xhi2 > mh.CadData(ln, 3) Then Xhi2 = mh.CadData(ln, 3)
                                    If Xho < mh.CadData(ln, 1) Then Xho = mh.CadData(ln, 1)
                                End If
                                If mh.CadData(ln, 2) <= mh.CadData(ln, 4) Then
                                    If Yhi2 > mh.CadData(ln, 2) Then Yhi2 = mh.CadData(ln, 2)
                                    If Yho < mh.CadData(ln, 4) Then Yho = mh.CadData(ln, 4)
                                Else
                                    If Yhi2 > mh.CadData(ln, 4) Then Yhi2 = mh.CadData(ln, 4)
                                    If Yho < mh.CadData(ln, 2) Then Yho = mh.CadData(ln, 2)
                                End If
                                ' The second matching line's start point becomes corner 1. The
                                ' corner numbering therefore follows line order, which is what the
                                ' case tests rely on.
                                s1x(1) = mh.CadData(ln, 1)
                                s1y(1) = mh.CadData(ln, 2)
                            ElseIf s = 3 Then
                                If mh.CadData(ln, 1) <= mh.CadData(ln, 3) Then
                                    If Xhi2 > mh.CadData(ln, 1) Then Xhi2 = mh.CadData(ln, 1)
                                    If Xho < mh.CadData(ln, 3) Then Xho = mh.CadData(ln, 3)
                                Else
                                    If Xhi2 > mh.CadData(ln, 3) Then Xhi2 = mh.CadData(ln, 3)
                                    If Xho < mh.CadData(ln, 1) Then Xho = mh.CadData(ln, 1)
                                End If
                                If mh.CadData(ln, 2) <= mh.CadData(ln, 4) Then
                                    If Yhi2 > mh.CadData(ln, 2) Then Yhi2 = mh.CadData(ln, 2)
                                    If Yho < mh.CadData(ln, 4) Then Yho = mh.CadData(ln, 4)
                                Else
                                    If Yhi2 > mh.CadData(ln, 4) Then Yhi2 = mh.CadData(ln, 4)
                                    If Yho < mh.CadData(ln, 2) Then Yho = mh.CadData(ln, 2)
                                End If
                                s1x(2) = mh.CadData(ln, 1)
                                s1y(2) = mh.CadData(ln, 2)
                            Else
                                ' The strip tests sit in this branch, so they run from the fourth
                                ' matching line on. A part with fewer than four matching lines
                                ' adds nothing.
                                If s = 4 Then
                                    ' With s = 4 the extent is completed and corner 3 is filled
                                    ' before the strip tests below read them.
                                    If mh.CadData(ln, 1) <= mh.CadData(ln, 3) Then
                                        If Xhi2 > mh.CadData(ln, 1) Then Xhi2 = mh.CadData(ln, 1)
                                        If Xho < mh.CadData(ln, 3) Then Xho = mh.CadData(ln, 3)
                                    Else
                                        If Xhi2 > mh.CadData(ln, 3) Then Xhi2 = mh.CadData(ln, 3)
                                        If Xho < mh.CadData(ln, 1) Then Xho = mh.CadData(ln, 1)
                                    End If
                                    If mh.CadData(ln, 2) <= mh.CadData(ln, 4) Then
                                        If Yhi2 > mh.CadData(ln, 2) Then Yhi2 = mh.CadData(ln, 2)
                                        If Yho < mh.CadData(ln, 4) Then Yho = mh.CadData(ln, 4)
                                    Else
                                        If Yhi2 > mh.CadData(ln, 4) Then Yhi2 = mh.CadData(ln, 4)
                                        If Yho < mh.CadData(ln, 2) Then Yho = mh.CadData(ln, 2)
                                    End If
                                    ' Corner 3 is set only when s is exactly 4, so the corners
                                    ' stay those of the first four matching lines of the part.
                                    s1x(3) = mh.CadData(ln, 1)
                                    s1y(3) = mh.CadData(ln, 2)
                                End If
                                ' LGO builds up through +=, so it must start at 0 for each side.
                                ' Otherwise the left-side sum would carry into the right side.
                                LGO = 0
                                ' This test needs Xhi2/Xho, the part's X extent over all four
                                ' lines. A part lying wholly inside the middle half adds to
                                ' neither strip, and Exit For then stops the line scan for this
                                ' part. The Quarter3 side is skipped as well, which is correct
                                ' because the part cannot reach that strip either.
                                If Quarter1 <= Xhi2 And Xho <= Quarter3 Then
                                    Exit For
                                ElseIf Xho <= Quarter1 Then
                                    ' The whole part lies at or left of Quarter1, so its full area
                                    ' from columns 12 and 13 is added. For example, 3000 × 2000 /
                                    ' 1,000,000 gives 6. Fix truncates the result to four decimals
                                    ' and does not round it.
                                    LGO = mh.CadData(ln, 12) * mh.CadData(ln, 13) / 1000000
                                    ' ln is the fourth matching line at this point, so the two
                                    ' dimensions are read from that line and are not worked out
                                    ' from the corners.
                                    mh.JusokuTakakuMenseki(kh, 0) += Fix(LGO * 10000) / 10000
                                ElseIf (((s1x(0) < Quarter1 And Quarter1 <= s1x(1)) And Quarter1 < s1x(2)) And Quarter1 <= s1x(3)) Or (((s1x(3) < Quarter1 And Quarter1 <= s1x(0)) And Quarter1 < s1x(1)) And Quarter1 <= s1x(2)) Then
                                    ' Yax must be set before SupByYax is called, because the call
                                    ' takes no arguments. CrossX/CrossY are read only after it
                                    ' returns, so keep these three steps in this order.
                                    Yax = 1
                                    SupByYax()
                                    ' Points 0 and 1 open every ring and the chosen corners follow
                                    ' them. The edge XP(0)→XP(1) runs along the quarter line. The
                                    ' edges from XP(1) through the corners and back to XP(0)
                                    ' follow the part's outline inside the strip, which is why the
                                    ' shoelace sum below gives the area of the piece in the strip.
                                    XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                    XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                    ' This picks which single corner lies left of the line so the
                                    ' triangle can be built from it. The ring closes on XP(0).
                                    If (((s1x(0) < Quarter1 And Quarter1 <= s1x(1)) And Quarter1 < s1x(2)) And Quarter1 <= s1x(3)) Then
                                        ' Here only corner 0 is left of the line, so tCross puts
                                        ' point 0 on edge 0-1 and point 1 on edge 3-0. Example
                                        ' with Quarter1 = 3000 and corners (1000,0), (5000,0),
                                        ' (5000,4000), (3000,4000): point 0 is (3000,0) and point
                                        ' 1 is (3000,4000). The ring (3000,0), (3000,4000),
                                        ' (1000,0) sums to 24,000,000 − 16,000,000 = 8,000,000,
                                        ' which the code turns into an area of 4.
                                        XP(2) = s1x(0) : YP(2) = s1y(0)
                                        XP(3) = XP(0) : YP(3) = YP(0)
                                    ElseIf (((s1x(3) < Quarter1 And Quarter1 <= s1x(0)) And Quarter1 < s1x(1)) And Quarter1 <= s1x(2)) Then
                                        ' Only corner 3 is left of the line. Edge 2-3 enters it,
                                        ' so tCross puts point 1 there, and edge 3-0 leaves it,
                                        ' which gives point 0. The ring is point 0, point 1,
                                        ' corner 3.
                                        XP(2) = s1x(3) : YP(2) = s1y(3)
                                        XP(3) = XP(0) : YP(3) = YP(0)
                                    End If
                                    ' This is the shoelace sum over the closed ring XP(0..3), with
                                    ' one term per edge, so 3 edges for a triangle. Worked
                                    ' example: ring (0,0),(2000,0),(0,1000),(0,0) gives 0 +
                                    ' 2000×1000 + 0 = 2,000,000. Dividing by 1,000,000 gives 2,
                                    ' and half of that is an area of 1.
                                    For donyu As Integer = 0 To 2
                                        LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                    Next
                                    ' The ring sum is twice the signed area. Math.Abs makes the
                                    ' result independent of which way the ring winds, and /2 gives
                                    ' the area. Fix then truncates to four decimals, so 23456.7 /
                                    ' 10000 is stored as 2.3456.
                                    mh.JusokuTakakuMenseki(kh, 0) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                ElseIf (((s1x(0) < Quarter1 And s1x(2) < Quarter1) And s1x(3) < Quarter1) And Quarter1 < s1x(1)) Or (((s1x(0) < Quarter1 And s1x(1) < Quarter1) And s1x(3) < Quarter1) And Quarter1 < s1x(2)) Then
                                    ' Yax 2 is the case with three corners left of Quarter1 and
                                    ' one to its right, so the piece in the strip is a pentagon:
                                    ' the two crossing points plus the three left corners.
                                    Yax = 2
                                    SupByYax()
                                    XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                    XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                    If (((s1x(0) < Quarter1 And s1x(2) < Quarter1) And s1x(3) < Quarter1) And Quarter1 < s1x(1)) Then
                                        ' Corner 1 is the one on the right. Point 0 lies on edge
                                        ' 0-1 and point 1 on edge 1-2, so the ring runs point 0,
                                        ' point 1, then corners 2, 3 and 0. Example with Quarter1
                                        ' = 3000 and corners (0,0), (5000,0), (1000,4000),
                                        ' (0,4000): the points are (3000,0) and (3000,2000). The
                                        ' edge terms give 12,000,000 + 8,000,000 = 20,000,000, and
                                        ' the stored area is 10.
                                        XP(2) = s1x(2) : YP(2) = s1y(2)
                                        XP(3) = s1x(3) : YP(3) = s1y(3)
                                        XP(4) = s1x(0) : YP(4) = s1y(0)
                                        XP(5) = XP(0) : YP(5) = YP(0)
                                    ElseIf (((s1x(0) < Quarter1 And s1x(1) < Quarter1) And s1x(3) < Quarter1) And Quarter1 < s1x(2)) Then
                                        ' Corner 2 is the one on the right. Edge 1-2 leaves the
                                        ' left corners and gives point 0, and edge 2-3 enters them
                                        ' and gives point 1. The ring then continues with corners
                                        ' 3, 0 and 1 in ring order.
                                        XP(2) = s1x(3) : YP(2) = s1y(3)
                                        XP(3) = s1x(0) : YP(3) = s1y(0)
                                        XP(4) = s1x(1) : YP(4) = s1y(1)
                                        XP(5) = XP(0) : YP(5) = YP(0)
                                    End If
                                    ' The pentagon ring XP(0..5) has five edges, so the sum runs
                                    ' from donyu 0 to 4.
                                    For donyu As Integer = 0 To 4
                                        LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                    Next
                                    mh.JusokuTakakuMenseki(kh, 0) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                ElseIf ((((s1x(0) < Quarter1 And s1x(3) < Quarter1) And Quarter1 <= s1x(1)) And Quarter1 <= s1x(2)) Or (((s1x(0) < Quarter1 And s1x(1) < Quarter1) And Quarter1 <= s1x(2)) And Quarter1 <= s1x(3))) Or (((s1x(2) < Quarter1 And s1x(3) < Quarter1) And Quarter1 <= s1x(0)) And Quarter1 <= s1x(1)) Then
                                    ' Yax 3 covers two neighbouring corners left of Quarter1 and
                                    ' two to its right, so the piece in the strip is a
                                    ' quadrilateral made of the two crossing points and the two
                                    ' left corners.
                                    Yax = 3
                                    SupByYax()
                                    XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                    XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                    If (((s1x(0) < Quarter1 And s1x(3) < Quarter1) And Quarter1 <= s1x(1)) And Quarter1 <= s1x(2)) Then
                                        ' Corners 0 and 3 are on the left. Point 0 lies on edge
                                        ' 0-1 and point 1 on edge 2-3, so the ring is point 0,
                                        ' point 1, corner 3, corner 0. For the rectangle (1000,0),
                                        ' (5000,0), (5000,4000), (1000,4000) with Quarter1 = 3000,
                                        ' this gives (3000,0), (3000,4000), (1000,4000), (1000,0).
                                        ' The sum is 24,000,000 − 8,000,000 = 16,000,000, an area
                                        ' of 8, which equals 2000 × 4000 / 1,000,000.
                                        XP(2) = s1x(3) : YP(2) = s1y(3)
                                        XP(3) = s1x(0) : YP(3) = s1y(0)
                                        XP(4) = XP(0) : YP(4) = YP(0)
                                    ElseIf (((s1x(0) < Quarter1 And s1x(1) < Quarter1) And Quarter1 <= s1x(2)) And Quarter1 <= s1x(3)) Then
                                        ' Corners 0 and 1 are on the left. Edge 1-2 gives point 0
                                        ' and edge 3-0 gives point 1, so corners 0 and 1 follow
                                        ' point 1 in ring order.
                                        XP(2) = s1x(0) : YP(2) = s1y(0)
                                        XP(3) = s1x(1) : YP(3) = s1y(1)
                                        XP(4) = XP(0) : YP(4) = YP(0)
                                    ElseIf (((s1x(2) < Quarter1 And s1x(3) < Quarter1) And Quarter1 <= s1x(0)) And Quarter1 <= s1x(1)) Then
                                        ' Corners 2 and 3 are on the left. Edge 1-2 gives point 1
                                        ' and edge 3-0 gives point 0, so corners 2 and 3 follow
                                        ' point 1 in ring order.
                                        XP(2) = s1x(2) : YP(2) = s1y(2)
                                        XP(3) = s1x(3) : YP(3) = s1y(3)
                                        XP(4) = XP(0) : YP(4) = YP(0)
                                    End If
                                    ' The quadrilateral ring XP(0..4) has four edges, so the sum
                                    ' runs from donyu 0 to 3.
                                    For donyu As Integer = 0 To 3
                                        LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                    Next
                                    ' Yax 3 is the last case on this side, so a part whose corners
                                    ' match none of the patterns adds nothing to column 0.
                                    mh.JusokuTakakuMenseki(kh, 0) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                End If
                                ' This resets LGO so that the right-side sum does not include the
                                ' left-side result.
                                LGO = 0
                                ' The whole part lies at or right of Quarter3 (its smallest X is
                                ' at or past the line), so its full area goes to column 1.
                                If Quarter3 <= Xhi2 Then
                                    LGO = mh.CadData(ln, 12) * mh.CadData(ln, 13) / 1000000
                                    mh.JusokuTakakuMenseki(kh, 1) += Fix(LGO * 10000) / 10000
                                ElseIf (((s1x(0) <= Quarter3 And s1x(2) <= Quarter3) And s1x(3) < Quarter3) And Quarter3 < s1x(1)) Or (((s1x(0) < Quarter3 And s1x(1) <= Quarter3) And s1x(3) <= Quarter3) And Quarter3 < s1x(2)) Then
                                    ' The Quarter3 chain runs for every part that reached the
                                    ' strip tests, whatever the Quarter1 chain added. A part wide
                                    ' enough to cross both quarter lines therefore adds one piece
                                    ' to column 0 and another to column 1. Yax 11 is the case of
                                    ' one corner right of Quarter3, and tCross keeps corners whose
                                    ' x is above the line.
                                    Yax = 11
                                    SupByYax()
                                    XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                    XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                    If (((s1x(0) <= Quarter3 And s1x(2) <= Quarter3) And s1x(3) < Quarter3) And Quarter3 < s1x(1)) Then
                                        ' Only corner 1 is right of Quarter3. Point 0 lies on edge
                                        ' 0-1 and point 1 on edge 1-2. Example with Quarter3 =
                                        ' 9000 and corners (6000,0), (11000,0), (7000,3000),
                                        ' (6000,3000): the points are (9000,0) and (9000,1500),
                                        ' and the ring sums to 27,000,000 − 30,000,000 =
                                        ' −3,000,000. The sum is negative because this ring winds
                                        ' the other way, and Math.Abs still gives an area of 1.5.
                                        XP(2) = s1x(1) : YP(2) = s1y(1)
                                        XP(3) = XP(0) : YP(3) = YP(0)
                                    ElseIf (((s1x(0) < Quarter3 And s1x(1) <= Quarter3) And s1x(3) <= Quarter3) And Quarter3 < s1x(2)) Then
                                        ' Only corner 2 is right of Quarter3. Edge 1-2 gives point
                                        ' 0 and edge 2-3 gives point 1, and corner 2 closes the
                                        ' triangle.
                                        XP(2) = s1x(2) : YP(2) = s1y(2)
                                        XP(3) = XP(0) : YP(3) = YP(0)
                                    End If
                                    For donyu As Integer = 0 To 2
                                        LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                    Next
                                    ' Column 1 of JusokuTakakuMenseki holds the X-direction strip
                                    ' at the larger-X end, and column 0 holds the strip at the
                                    ' smaller-X end.
                                    mh.JusokuTakakuMenseki(kh, 1) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                ElseIf (((s1x(0) < Quarter3 And Quarter3 < s1x(1)) And Quarter3 < s1x(2)) And Quarter3 < s1x(3)) Or (((s1x(3) < Quarter3 And Quarter3 < s1x(0)) And Quarter3 < s1x(1)) And Quarter3 < s1x(2)) Then
                                    ' Yax 12 is the case of one corner left of Quarter3 and three
                                    ' to its right, so the strip piece is a pentagon. For the kept
                                    ' side above the line, tCross swaps the roles of the two
                                    ' points, and the kept corners are listed against ring order.
                                    Yax = 12
                                    SupByYax()
                                    XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                    XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                    If (((s1x(0) < Quarter3 And Quarter3 < s1x(1)) And Quarter3 < s1x(2)) And Quarter3 < s1x(3)) Then
                                        ' Corner 0 is the left one. Point 0 lies on edge 0-1 and
                                        ' point 1 on edge 3-0, so from point 1 the ring runs back
                                        ' through corners 3, 2 and 1 to point 0.
                                        XP(2) = s1x(3) : YP(2) = s1y(3)
                                        XP(3) = s1x(2) : YP(3) = s1y(2)
                                        XP(4) = s1x(1) : YP(4) = s1y(1)
                                        XP(5) = XP(0) : YP(5) = YP(0)
                                    ElseIf (((s1x(3) < Quarter3 And Quarter3 < s1x(0)) And Quarter3 < s1x(1)) And Quarter3 < s1x(2)) Then
                                        ' Corner 3 is the left one. Point 1 lies on edge 2-3 and
                                        ' point 0 on edge 3-0, so from point 1 the ring runs
                                        ' through corners 2, 1 and 0.
                                        XP(2) = s1x(2) : YP(2) = s1y(2)
                                        XP(3) = s1x(1) : YP(3) = s1y(1)
                                        XP(4) = s1x(0) : YP(4) = s1y(0)
                                        XP(5) = XP(0) : YP(5) = YP(0)
                                    End If
                                    For donyu As Integer = 0 To 4
                                        LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                    Next
                                    mh.JusokuTakakuMenseki(kh, 1) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                ElseIf ((((s1x(0) <= Quarter3 And s1x(3) <= Quarter3) And Quarter3 < s1x(1)) And Quarter3 < s1x(2)) Or (((s1x(0) <= Quarter3 And s1x(1) <= Quarter3) And Quarter3 < s1x(2)) And Quarter3 < s1x(3))) Or (((s1x(2) <= Quarter3 And s1x(3) <= Quarter3) And Quarter3 < s1x(0)) And Quarter3 < s1x(1)) Then
                                    ' Yax 13 is the case of two neighbouring corners on each side
                                    ' of Quarter3. It gives a quadrilateral made of the two
                                    ' crossing points and the two right corners.
                                    Yax = 13
                                    SupByYax()
                                    XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                    XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                    If (((s1x(0) <= Quarter3 And s1x(3) <= Quarter3) And Quarter3 < s1x(1)) And Quarter3 < s1x(2)) Then
                                        ' Corners 1 and 2 are on the right. Point 0 lies on edge
                                        ' 0-1 and point 1 on edge 2-3, so corner 2 follows point 1
                                        ' and corner 1 leads back to point 0.
                                        XP(2) = s1x(2) : YP(2) = s1y(2)
                                        XP(3) = s1x(1) : YP(3) = s1y(1)
                                        XP(4) = XP(0) : YP(4) = YP(0)
                                    ElseIf (((s1x(0) <= Quarter3 And s1x(1) <= Quarter3) And Quarter3 < s1x(2)) And Quarter3 < s1x(3)) Then
                                        ' Corners 2 and 3 are on the right. Edge 1-2 gives point 0
                                        ' and edge 3-0 gives point 1, so the ring runs point 1,
                                        ' corner 3, corner 2.
                                        XP(2) = s1x(3) : YP(2) = s1y(3)
                                        XP(3) = s1x(2) : YP(3) = s1y(2)
                                        XP(4) = XP(0) : YP(4) = YP(0)
                                    ElseIf (((s1x(2) <= Quarter3 And s1x(3) <= Quarter3) And Quarter3 < s1x(0)) And Quarter3 < s1x(1)) Then
                                        ' Corners 0 and 1 are on the right. Edge 1-2 gives point 1
                                        ' and edge 3-0 gives point 0, so the ring runs point 1,
                                        ' corner 1, corner 0.
                                        XP(2) = s1x(1) : YP(2) = s1y(1)
                                        XP(3) = s1x(0) : YP(3) = s1y(0)
                                        XP(4) = XP(0) : YP(4) = YP(0)
                                    End If
                                    For donyu As Integer = 0 To 3
                                        LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                    Next
                                    ' As on the left side, a part that matches none of the
                                    ' Quarter3 patterns adds nothing to column 1.
                                    mh.JusokuTakakuMenseki(kh, 1) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                End If
                            End If
                        End If
                    Next
                Next
                ' kh = 3 has no storey above it. This is the last kh, so leaving the loop here
                ' skips only the upper-storey pass.
                If kh = 3 Then Exit For
                ' This is the upper-storey pass. Parts on storey kh + MK are measured against the
                ' quarter lines of storey kh. With kh = 1, MK = 1 and 2 fill row 0 and row 1 of
                ' JusikuKaiMenseki1. With kh = 2, only MK = 1 runs and fills row 0 of
                ' JusikuKaiMenseki2.
                For MK = 1 To 2
                    ' The corners and extents are rebuilt from scratch for the upper storey. s
                    ' restarts for each part, and only lines whose column 8 equals kh + MK are
                    ' counted, so part numbers in column 9 are matched only among that storey's
                    ' lines.
                    For kk = 1 To mh.Kaku4Count
                        s = 0
                        For ln = 1 To mh.LineCount
                            jst = ""
                            If mh.CadData(ln, 9) = kk And mh.CadData(ln, 0) = 2 And Val(mh.CadData(ln, 5)) = 0 Then jst = mh.CadData(ln, 5)
                            ' This is the same filter as the storey pass, except that column 8
                            ' must equal kh + MK instead of kh.
                            If mh.CadData(ln, 9) = kk And (mh.CadData(ln, 0) = 2 And jst <> ml.ExcludeLabel() And mh.CadData(ln, 11) <> 0) And mh.CadData(ln, 8) = kh + MK Then
                                s += 1
                                If s = 1 Then
                                    If mh.CadData(ln, 1) <= mh.CadData(ln, 3) Then
                                        Xhi2 = mh.CadData(ln, 1)
                                        Xho = mh.CadData(ln, 3)
                                    Else
                                        Xho = mh.CadData(ln, 1)
                                        Xhi2 = mh.CadData(ln, 3)
                                    End If
                                    If mh.CadData(ln, 2) <= mh.CadData(ln, 4) Then
                                        Yhi2 = mh.CadData(ln, 2)
                                        Yho = mh.CadData(ln, 4)
                                    Else
                                        Yho = mh.CadData(ln, 2)
                                        Yhi2 = mh.CadData(ln, 4)
                                    End If
                                    s1x(0) = mh.CadData(ln, 1)
                                    s1y(0) = mh.CadData(ln, 2)
                                    s1x(4) = mh.CadData(ln, 1)
                                    s1y(4) = mh.CadData(ln, 2)
                                ElseIf s = 2 Then
                                    If mh.CadData(ln, 1) <= mh.CadData(ln, 3) Then
                                        If Xhi2 > mh.CadData(ln, 1) Then Xhi2 = mh.CadData(ln, 1)
                                        If Xho < mh.CadData(ln, 3) Then Xho = mh.CadData(ln, 3)
                                    Else
                                        If Xhi2 > mh.CadData(ln, 3) Then Xhi2 = mh.CadData(ln, 3)
                                        If Xho < mh.CadData(ln, 1) Then Xho = mh.CadData(ln, 1)
                                    End If
                                    If mh.CadData(ln, 2) <= mh.CadData(ln, 4) Then
                                        If Yhi2 > mh.CadData(ln, 2) Then Yhi2 = mh.CadData(ln, 2)
                                        If Yho < mh.CadData(ln, 4) Then Yho = mh.CadData(ln, 4)
                                    Else
                                        If Yhi2 > mh.CadData(ln, 4) Then Yhi2 = mh.CadData(ln, 4)
                                        If Yho < mh.CadData(ln, 2) Then Yho = mh.CadData(ln, 2)
                                    End If
                                    s1x(1) = mh.CadData(ln, 1)
                                    s1y(1) = mh.CadData(ln, 2)
                                ElseIf s = 3 Then
                                    If mh.CadData(ln, 1) <= mh.CadData(ln, 3) Then
                                        If Xhi2 > mh.CadData(ln, 1) Then Xhi2 = mh.CadData(ln, 1)
                                        If Xho < mh.CadData(ln, 3) Then Xho = mh.CadData(ln, 3)
                                    Else
                                        If Xhi2 > mh.CadData(ln, 3) Then Xhi2 = mh.CadData(ln, 3)
                                        If Xho < mh.CadData(ln, 1) Then Xho = mh.CadData(ln, 1)
                                    End If
                                    If mh.CadData(ln, 2) <= mh.CadData(ln, 4) Then
                                        If Yhi2 > mh.CadData(ln, 2) Then Yhi2 = mh.CadData(ln, 2)
                                        If Yho < mh.CadData(ln, 4) Then Yho = mh.CadData(ln, 4)
                                    Else
                                        If Yhi2 > mh.CadData(ln, 4) Then Yhi2 = mh.CadData(ln, 4)
                                        If Yho < mh.CadData(ln, 2) Then Yho = mh.CadData(ln, 2)
                                    End If
                                    s1x(2) = mh.CadData(ln, 1)
                                    s1y(2) = mh.CadData(ln, 2)
                                Else
                                    If s = 4 Then
                                        If mh.CadData(ln, 1) <= mh.CadData(ln, 3) Then
                                            If Xhi2 > mh.CadData(ln, 1) Then Xhi2 = mh.CadData(ln, 1)
                                            If Xho < mh.CadData(ln, 3) Then Xho = mh.CadData(ln, 3)
                                        Else
                                            If Xhi2 > mh.CadData(ln, 3) Then Xhi2 = mh.CadData(ln, 3)
                                            If Xho < mh.CadData(ln, 1) Then Xho = mh.CadData(ln, 1)
                                        End If
                                        If mh.CadData(ln, 2) <= mh.CadData(ln, 4) Then
                                            If Yhi2 > mh.CadData(ln, 2) Then Yhi2 = mh.CadData(ln, 2)
                                            If Yho < mh.CadData(ln, 4) Then Yho = mh.CadData(ln, 4)
                                        Else
                                            If Yhi2 > mh.CadData(ln, 4) Then Yhi2 = mh.CadData(ln, 4)
                                            If Yho < mh.CadData(ln, 2) Then Yho = mh.CadData(ln, 2)
                                        End If
                                        s1x(3) = mh.CadData(ln, 1)
                                        s1y(3) = mh.CadData(ln, 2)
                                    End If
                                    LGO = 0
                                    ' The corners of storey kh + MK are compared with the quarter
                                    ' lines of storey kh, which were set at the top of this kh
                                    ' iteration. An upper part is therefore split along the lower
                                    ' storey's lines rather than its own.
                                    If Quarter1 <= Xhi2 And Xho <= Quarter3 Then
                                        Exit For
                                    ElseIf Xho <= Quarter1 Then
                                        ' The whole upper-storey part lies at or left of kh's
                                        ' Quarter1, so its full area goes to column 0 of the row
                                        ' for storey kh + MK.
                                        LGO = mh.CadData(ln, 12) * mh.CadData(ln, 13) / 1000000
                                        If kh = 1 Then
                                            ' Only kh 1 and 2 reach this code, because kh = 3
                                            ' leaves the loop before the upper-storey pass.
                                            mh.JusikuKaiMenseki1(MK - 1, 0) += Fix(LGO * 10000) / 10000
                                        ElseIf kh = 2 Then
                                            mh.JusikuKaiMenseki2(MK - 1, 0) += Fix(LGO * 10000) / 10000
                                        End If
                                    ElseIf (((s1x(0) < Quarter1 And Quarter1 <= s1x(1)) And Quarter1 < s1x(2)) And Quarter1 <= s1x(3)) Or (((s1x(3) < Quarter1 And Quarter1 <= s1x(0)) And Quarter1 < s1x(1)) And Quarter1 <= s1x(2)) Then
                                        ' The case codes and rings match the storey pass one for
                                        ' one. Only the table that receives the area differs, and
                                        ' it is chosen by kh and by row MK − 1.
                                        Yax = 1
                                        SupByYax()
                                        XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                        XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                        If (((s1x(0) < Quarter1 And Quarter1 <= s1x(1)) And Quarter1 < s1x(2)) And Quarter1 <= s1x(3)) Then
                                            XP(2) = s1x(0) : YP(2) = s1y(0)
                                            XP(3) = XP(0) : YP(3) = YP(0)
                                        ElseIf (((s1x(3) < Quarter1 And Quarter1 <= s1x(0)) And Quarter1 < s1x(1)) And Quarter1 <= s1x(2)) Then
                                            XP(2) = s1x(3) : YP(2) = s1y(3)
                                            XP(3) = XP(0) : YP(3) = YP(0)
                                        End If
                                        For donyu As Integer = 0 To 2
                                            LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                        Next
                                        If kh = 1 Then
                                            ' Row MK - 1 selects the storey above kh, and column 0
                                            ' is the smaller-X strip. The sum is halved and
                                            ' truncated to four decimals in the same way as in the
                                            ' storey pass.
                                            mh.JusikuKaiMenseki1(MK - 1, 0) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        ElseIf kh = 2 Then
                                            mh.JusikuKaiMenseki2(MK - 1, 0) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        End If
                                    ElseIf (((s1x(0) < Quarter1 And s1x(2) < Quarter1) And s1x(3) < Quarter1) And Quarter1 < s1x(1)) Or (((s1x(0) < Quarter1 And s1x(1) < Quarter1) And s1x(3) < Quarter1) And Quarter1 < s1x(2)) Then
                                        Yax = 2
                                        SupByYax()
                                        XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                        XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                        If (((s1x(0) < Quarter1 And s1x(2) < Quarter1) And s1x(3) < Quarter1) And Quarter1 < s1x(1)) Then
                                            XP(2) = s1x(2) : YP(2) = s1y(2)
                                            XP(3) = s1x(3) : YP(3) = s1y(3)
                                            XP(4) = s1x(0) : YP(4) = s1y(0)
                                            XP(5) = XP(0) : YP(5) = YP(0)
                                        ElseIf (((s1x(0) < Quarter1 And s1x(1) < Quarter1) And s1x(3) < Quarter1) And Quarter1 < s1x(2)) Then
                                            XP(2) = s1x(3) : YP(2) = s1y(3)
                                            XP(3) = s1x(0) : YP(3) = s1y(0)
                                            XP(4) = s1x(1) : YP(4) = s1y(1)
                                            XP(5) = XP(0) : YP(5) = YP(0)
                                        End If
                                        For donyu As Integer = 0 To 4
                                            LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                        Next
                                        If kh = 1 Then
                                            mh.JusikuKaiMenseki1(MK - 1, 0) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        ElseIf kh = 2 Then
                                            mh.JusikuKaiMenseki2(MK - 1, 0) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        End If
                                    ElseIf ((((s1x(0) < Quarter1 And s1x(3) < Quarter1) And Quarter1 <= s1x(1)) And Quarter1 <= s1x(2)) Or (((s1x(0) < Quarter1 And s1x(1) < Quarter1) And Quarter1 <= s1x(2)) And Quarter1 <= s1x(3))) Or (((s1x(2) < Quarter1 And s1x(3) < Quarter1) And Quarter1 <= s1x(0)) And Quarter1 <= s1x(1)) Then
                                        Yax = 3
                                        SupByYax()
                                        XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                        XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                        If (((s1x(0) < Quarter1 And s1x(3) < Quarter1) And Quarter1 <= s1x(1)) And Quarter1 <= s1x(2)) Then
                                            XP(2) = s1x(3) : YP(2) = s1y(3)
                                            XP(3) = s1x(0) : YP(3) = s1y(0)
                                            XP(4) = XP(0) : YP(4) = YP(0)
                                        ElseIf (((s1x(0) < Quarter1 And s1x(1) < Quarter1) And Quarter1 <= s1x(2)) And Quarter1 <= s1x(3)) Then
                                            XP(2) = s1x(0) : YP(2) = s1y(0)
                                            XP(3) = s1x(1) : YP(3) = s1y(1)
                                            XP(4) = XP(0) : YP(4) = YP(0)
                                        ElseIf (((s1x(2) < Quarter1 And s1x(3) < Quarter1) And Quarter1 <= s1x(0)) And Quarter1 <= s1x(1)) Then
                                            XP(2) = s1x(2) : YP(2) = s1y(2)
                                            XP(3) = s1x(3) : YP(3) = s1y(3)
                                            XP(4) = XP(0) : YP(4) = YP(0)
                                        End If
                                        For donyu As Integer = 0 To 3
                                            LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                        Next
                                        If kh = 1 Then
                                            mh.JusikuKaiMenseki1(MK - 1, 0) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        ElseIf kh = 2 Then
                                            mh.JusikuKaiMenseki2(MK - 1, 0) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        End If
                                    End If
                                    LGO = 0
                                    ' The whole upper-storey part lies at or right of kh's
                                    ' Quarter3, so its full area goes to column 1.
                                    If Quarter3 <= Xhi2 Then
                                        LGO = mh.CadData(ln, 12) * mh.CadData(ln, 13) / 1000000
                                        If kh = 1 Then
                                            mh.JusikuKaiMenseki1(MK - 1, 1) += Fix(LGO * 10000) / 10000
                                        ElseIf kh = 2 Then
                                            mh.JusikuKaiMenseki2(MK - 1, 1) += Fix(LGO * 10000) / 10000
                                        End If
                                    ElseIf (((s1x(0) <= Quarter3 And s1x(2) <= Quarter3) And s1x(3) < Quarter3) And Quarter3 < s1x(1)) Or (((s1x(0) < Quarter3 And s1x(1) <= Quarter3) And s1x(3) <= Quarter3) And Quarter3 < s1x(2)) Then
                                        ' For the upper storey, Yax 11 to 13 find the crossings
                                        ' with storey kh's Quarter3 and keep the corners on the
                                        ' right. The results go to column 1 of the row for storey
                                        ' kh + MK.
                                        Yax = 11
                                        SupByYax()
                                        XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                        XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                        If (((s1x(0) <= Quarter3 And s1x(2) <= Quarter3) And s1x(3) < Quarter3) And Quarter3 < s1x(1)) Then
                                            XP(2) = s1x(1) : YP(2) = s1y(1)
                                            XP(3) = XP(0) : YP(3) = YP(0)
                                        ElseIf (((s1x(0) < Quarter3 And s1x(1) <= Quarter3) And s1x(3) <= Quarter3) And Quarter3 < s1x(2)) Then
                                            XP(2) = s1x(2) : YP(2) = s1y(2)
                                            XP(3) = XP(0) : YP(3) = YP(0)
                                        End If
                                        For donyu As Integer = 0 To 2
                                            LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                        Next
                                        If kh = 1 Then
                                            mh.JusikuKaiMenseki1(MK - 1, 1) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        ElseIf kh = 2 Then
                                            mh.JusikuKaiMenseki2(MK - 1, 1) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        End If
                                    ElseIf (((s1x(0) < Quarter3 And Quarter3 < s1x(1)) And Quarter3 < s1x(2)) And Quarter3 < s1x(3)) Or (((s1x(3) < Quarter3 And Quarter3 < s1x(0)) And Quarter3 < s1x(1)) And Quarter3 < s1x(2)) Then
                                        Yax = 12
                                        SupByYax()
                                        XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                        XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                        If (((s1x(0) < Quarter3 And Quarter3 < s1x(1)) And Quarter3 < s1x(2)) And Quarter3 < s1x(3)) Then
                                            XP(2) = s1x(3) : YP(2) = s1y(3)
                                            XP(3) = s1x(2) : YP(3) = s1y(2)
                                            XP(4) = s1x(1) : YP(4) = s1y(1)
                                            XP(5) = XP(0) : YP(5) = YP(0)
                                        ElseIf (((s1x(3) < Quarter3 And Quarter3 < s1x(0)) And Quarter3 < s1x(1)) And Quarter3 < s1x(2)) Then
                                            XP(2) = s1x(2) : YP(2) = s1y(2)
                                            XP(3) = s1x(1) : YP(3) = s1y(1)
                                            XP(4) = s1x(0) : YP(4) = s1y(0)
                                            XP(5) = XP(0) : YP(5) = YP(0)
                                        End If
                                        For donyu As Integer = 0 To 4
                                            LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                        Next
                                        If kh = 1 Then
                                            mh.JusikuKaiMenseki1(MK - 1, 1) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        ElseIf kh = 2 Then
                                            mh.JusikuKaiMenseki2(MK - 1, 1) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        End If
                                    ElseIf ((((s1x(0) <= Quarter3 And s1x(3) <= Quarter3) And Quarter3 < s1x(1)) And Quarter3 < s1x(2)) Or (((s1x(0) <= Quarter3 And s1x(1) <= Quarter3) And Quarter3 < s1x(2)) And Quarter3 < s1x(3))) Or (((s1x(2) <= Quarter3 And s1x(3) <= Quarter3) And Quarter3 < s1x(0)) And Quarter3 < s1x(1)) Then
                                        Yax = 13
                                        SupByYax()
                                        XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                        XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                        If (((s1x(0) <= Quarter3 And s1x(3) <= Quarter3) And Quarter3 < s1x(1)) And Quarter3 < s1x(2)) Then
                                            XP(2) = s1x(2) : YP(2) = s1y(2)
                                            XP(3) = s1x(1) : YP(3) = s1y(1)
                                            XP(4) = XP(0) : YP(4) = YP(0)
                                        ElseIf (((s1x(0) <= Quarter3 And s1x(1) <= Quarter3) And Quarter3 < s1x(2)) And Quarter3 < s1x(3)) Then
                                            XP(2) = s1x(3) : YP(2) = s1y(3)
                                            XP(3) = s1x(2) : YP(3) = s1y(2)
                                            XP(4) = XP(0) : YP(4) = YP(0)
                                        ElseIf (((s1x(2) <= Quarter3 And s1x(3) <= Quarter3) And Quarter3 < s1x(0)) And Quarter3 < s1x(1)) Then
                                            XP(2) = s1x(1) : YP(2) = s1y(1)
                                            XP(3) = s1x(0) : YP(3) = s1y(0)
                                            XP(4) = XP(0) : YP(4) = YP(0)
                                        End If
                                        For donyu As Integer = 0 To 3
                                            LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                        Next
                                        If kh = 1 Then
                                            mh.JusikuKaiMenseki1(MK - 1, 1) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        ElseIf kh = 2 Then
                                            mh.JusikuKaiMenseki2(MK - 1, 1) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    Next
                    ' This stops the MK loop after MK = 1 unless kh = 1. It keeps kh + MK at 3 or
                    ' below, so only storeys that exist are read.
                    If MK = 1 And kh = 1 Then
                    Else
                        Exit For
                    End If
                Next
            End If
        Next
        ' This is the Y direction. It follows the same steps as the X pass, but it uses MaxWidthY
        ' and writes columns 2 and 3 instead of 0 and 1. Quarter1 and Quarter3 are overwritten
        ' here, so the X values are gone after this point.
        For kh = 1 To 3
            ' If both MaxWidth values are equal, the storey has no Y width, so this direction and
            ' its upper-storey pass are skipped for kh.
            If mh.MaxWidthY1(kh) = mh.MaxWidthY2(kh) Then
            Else
                If mh.MaxWidthY1(kh) < mh.MaxWidthY2(kh) Then
                    ' This works the same way as the X quarter lines. For example, with Y1 = 0 and
                    ' Y2 = 7280 the width is 7280, so Quarter1 = 1820 and Quarter3 = 5460.
                    Quarter1 = (mh.MaxWidthY2(kh) - mh.MaxWidthY1(kh)) / 4 + mh.MaxWidthY1(kh)
                    Quarter3 = mh.MaxWidthY2(kh) - (mh.MaxWidthY2(kh) - mh.MaxWidthY1(kh)) / 4
                Else
                    Quarter1 = (mh.MaxWidthY1(kh) - mh.MaxWidthY2(kh)) / 4 + mh.MaxWidthY2(kh)
                    Quarter3 = mh.MaxWidthY1(kh) - (mh.MaxWidthY1(kh) - mh.MaxWidthY2(kh)) / 4
                End If
                ' The Y pass scans all parts and lines again and rebuilds the corners and extents
                ' at s = 1, so no corner or extent value from the X pass carries into it.
                For kk = 1 To mh.Kaku4Count
                    s = 0
                    For ln = 1 To mh.LineCount
                        jst = ""
                        ' This is the same label rule as the X pass. jst only takes the label when
                        ' Val reads it as 0.
                        If mh.CadData(ln, 9) = kk And mh.CadData(ln, 0) = 2 And Val(mh.CadData(ln, 5)) = 0 Then jst = mh.CadData(ln, 5)
                        ' This is the same part, storey and type filter as the X pass, now feeding
                        ' the Y strips.
                        If mh.CadData(ln, 9) = kk And mh.CadData(ln, 8) = kh And mh.CadData(ln, 0) = 2 And jst <> ml.ExcludeLabel() And mh.CadData(ln, 11) <> 0 Then
                            s += 1
                            If s = 1 Then
                                If mh.CadData(ln, 1) <= mh.CadData(ln, 3) Then
                                    Xhi2 = mh.CadData(ln, 1)
                                    Xho = mh.CadData(ln, 3)
                                Else
                                    Xho = mh.CadData(ln, 1)
                                    Xhi2 = mh.CadData(ln, 3)
                                End If
                                If mh.CadData(ln, 2) <= mh.CadData(ln, 4) Then
                                    Yhi2 = mh.CadData(ln, 2)
                                    Yho = mh.CadData(ln, 4)
                                Else
                                    Yho = mh.CadData(ln, 2)
                                    Yhi2 = mh.CadData(ln, 4)
                                End If
                                s1x(0) = mh.CadData(ln, 1)
                                s1y(0) = mh.CadData(ln, 2)
                                s1x(4) = mh.CadData(ln, 1)
                                s1y(4) = mh.CadData(ln, 2)
                            ElseIf s = 2 Then
                                If mh.CadData(ln, 1) <= mh.CadData(ln, 3) Then
                                    If Xhi2 > mh.CadData(ln, 1) Then Xhi2 = mh.CadData(ln, 1)
                                    If Xho < mh.CadData(ln, 3) Then Xho = mh.CadData(ln, 3)
                                Else
                                    If Xhi2 > mh.CadData(ln, 3) Then Xhi2 = mh.CadData(ln, 3)
                                    If Xho < mh.CadData(ln, 1) Then Xho = mh.CadData(ln, 1)
                                End If
                                If mh.CadData(ln, 2) <= mh.CadData(ln, 4) Then
                                    If Yhi2 > mh.CadData(ln, 2) Then Yhi2 = mh.CadData(ln, 2)
                                    If Yho < mh.CadData(ln, 4) Then Yho = mh.CadData(ln, 4)
                                Else
                                    If Yhi2 > mh.CadData(ln, 4) Then Yhi2 = mh.CadData(ln, 4)
                                    If Yho < mh.CadData(ln, 2) Then Yho = mh.CadData(ln, 2)
                                End If
                                s1x(1) = mh.CadData(ln, 1)
                                s1y(1) = mh.CadData(ln, 2)
                            ElseIf s = 3 Then
                                If mh.CadData(ln, 1) <= mh.CadData(ln, 3) Then
                                    If Xhi2 > mh.CadData(ln, 1) Then Xhi2 = mh.CadData(ln, 1)
                                    If Xho < mh.CadData(ln, 3) Then Xho = mh.CadData(ln, 3)
                                Else
                                    If Xhi2 > mh.CadData(ln, 3) Then Xhi2 = mh.CadData(ln, 3)
                                    If Xho < mh.CadData(ln, 1) Then Xho = mh.CadData(ln, 1)
                                End If
                                If mh.CadData(ln, 2) <= mh.CadData(ln, 4) Then
                                    If Yhi2 > mh.CadData(ln, 2) Then Yhi2 = mh.CadData(ln, 2)
                                    If Yho < mh.CadData(ln, 4) Then Yho = mh.CadData(ln, 4)
                                Else
                                    If Yhi2 > mh.CadData(ln, 4) Then Yhi2 = mh.CadData(ln, 4)
                                    If Yho < mh.CadData(ln, 2) Then Yho = mh.CadData(ln, 2)
                                End If
                                s1x(2) = mh.CadData(ln, 1)
                                s1y(2) = mh.CadData(ln, 2)
                            Else
                                If s = 4 Then
                                    If mh.CadData(ln, 1) <= mh.CadData(ln, 3) Then
                                        If Xhi2 > mh.CadData(ln, 1) Then Xhi2 = mh.CadData(ln, 1)
                                        If Xho < mh.CadData(ln, 3) Then Xho = mh.CadData(ln, 3)
                                    Else
                                        If Xhi2 > mh.CadData(ln, 3) Then Xhi2 = mh.CadData(ln, 3)
                                        If Xho < mh.CadData(ln, 1) Then Xho = mh.CadData(ln, 1)
                                    End If
                                    If mh.CadData(ln, 2) <= mh.CadData(ln, 4) Then
                                        If Yhi2 > mh.CadData(ln, 2) Then Yhi2 = mh.CadData(ln, 2)
                                        If Yho < mh.CadData(ln, 4) Then Yho = mh.CadData(ln, 4)
                                    Else
                                        If Yhi2 > mh.CadData(ln, 4) Then Yhi2 = mh.CadData(ln, 4)
                                        If Yho < mh.CadData(ln, 2) Then Yho = mh.CadData(ln, 2)
                                    End If
                                    s1x(3) = mh.CadData(ln, 1)
                                    s1y(3) = mh.CadData(ln, 2)
                                End If
                                LGO = 0
                                ' The Y direction uses Yhi2/Yho, the part's lowest and highest Y.
                                ' A part wholly inside the middle half in Y stops the line scan
                                ' for this part and adds nothing.
                                If Quarter1 <= Yhi2 And Yho <= Quarter3 Then
                                    Exit For
                                ElseIf Yho <= Quarter1 Then
                                    ' The whole part lies at or below Quarter1 in Y, so its full
                                    ' area goes to column 2, the smaller-Y strip.
                                    LGO = mh.CadData(ln, 12) * mh.CadData(ln, 13) / 1000000
                                    mh.JusokuTakakuMenseki(kh, 2) += Fix(LGO * 10000) / 10000
                                ElseIf (((s1y(2) < Quarter1 And Quarter1 < s1y(0)) And Quarter1 <= s1y(1)) And Quarter1 <= s1y(3)) Or (((s1y(3) < Quarter1 And Quarter1 <= s1y(0)) And Quarter1 < s1y(1)) And Quarter1 <= s1y(2)) Then
                                    ' Yax 21 puts the line at y = Quarter1, and tCross keeps the
                                    ' corners whose y is below it. The case tests read s1y, and
                                    ' each pattern names which corners lie below the line. The X
                                    ' value of each ring corner still comes from s1x.
                                    Yax = 21
                                    SupByYax()
                                    XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                    XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                    If (((s1y(2) < Quarter1 And Quarter1 < s1y(0)) And Quarter1 <= s1y(1)) And Quarter1 <= s1y(3)) Then
                                        ' Only corner 2 is below the line. Point 1 lies on edge
                                        ' 1-2 and point 0 on edge 2-3. Example with Quarter1 =
                                        ' 2000 and corners (0,4000), (4000,3000), (2000,1000),
                                        ' (0,3000): point 0 is (1000,2000) and point 1 is
                                        ' (3000,2000). The edge terms are 0, −5,000,000 and
                                        ' 3,000,000, and the area stored is 1.
                                        XP(2) = s1x(2) : YP(2) = s1y(2)
                                        XP(3) = XP(0) : YP(3) = YP(0)
                                    ElseIf (((s1y(3) < Quarter1 And Quarter1 <= s1y(0)) And Quarter1 < s1y(1)) And Quarter1 <= s1y(2)) Then
                                        ' Only corner 3 is below the line. Edge 2-3 gives point 1
                                        ' and edge 3-0 gives point 0, and corner 3 closes the
                                        ' triangle.
                                        XP(2) = s1x(3) : YP(2) = s1y(3)
                                        XP(3) = XP(0) : YP(3) = YP(0)
                                    End If
                                    For donyu As Integer = 0 To 2
                                        LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                    Next
                                    mh.JusokuTakakuMenseki(kh, 2) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                ElseIf (((s1y(1) < Quarter1 And s1y(2) < Quarter1) And s1y(3) < Quarter1) And Quarter1 < s1y(0)) Or (((s1y(0) < Quarter1 And s1y(2) < Quarter1) And s1y(3) < Quarter1) And Quarter1 < s1y(1)) Then
                                    ' Yax 22 is the case of three corners below Quarter1 and one
                                    ' above. It gives a pentagon made of the two crossing points
                                    ' and the three lower corners.
                                    Yax = 22
                                    SupByYax()
                                    XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                    XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                    If (((s1y(1) < Quarter1 And s1y(2) < Quarter1) And s1y(3) < Quarter1) And Quarter1 < s1y(0)) Then
                                        ' Corner 0 is the upper one. Edge 3-0 leaves the lower
                                        ' corners and gives point 0, and edge 0-1 enters them and
                                        ' gives point 1. The ring runs point 1, corners 1, 2 and
                                        ' 3, then back to point 0.
                                        XP(2) = s1x(1) : YP(2) = s1y(1)
                                        XP(3) = s1x(2) : YP(3) = s1y(2)
                                        XP(4) = s1x(3) : YP(4) = s1y(3)
                                        XP(5) = XP(0) : YP(5) = YP(0)
                                    ElseIf (((s1y(0) < Quarter1 And s1y(2) < Quarter1) And s1y(3) < Quarter1) And Quarter1 < s1y(1)) Then
                                        ' Corner 1 is the upper one. Point 0 lies on edge 0-1 and
                                        ' point 1 on edge 1-2, so the ring continues with corners
                                        ' 2, 3 and 0.
                                        XP(2) = s1x(2) : YP(2) = s1y(2)
                                        XP(3) = s1x(3) : YP(3) = s1y(3)
                                        XP(4) = s1x(0) : YP(4) = s1y(0)
                                        XP(5) = XP(0) : YP(5) = YP(0)
                                    End If
                                    For donyu As Integer = 0 To 4
                                        LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                    Next
                                    mh.JusokuTakakuMenseki(kh, 2) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                ElseIf ((((s1y(1) < Quarter1 And s1y(2) < Quarter1) And Quarter1 <= s1y(0)) And Quarter1 <= s1y(3)) Or (((s1y(0) < Quarter1 And s1y(3) < Quarter1) And Quarter1 <= s1y(1)) And Quarter1 <= s1y(2))) Or (((s1y(2) < Quarter1 And s1y(3) < Quarter1) And Quarter1 <= s1y(0)) And Quarter1 <= s1y(1)) Then
                                    ' Yax 23 is the case of two neighbouring corners below
                                    ' Quarter1. It gives a quadrilateral made of the crossing
                                    ' points and those two corners.
                                    Yax = 23
                                    SupByYax()
                                    XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                    XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                    If (((s1y(1) < Quarter1 And s1y(2) < Quarter1) And Quarter1 <= s1y(0)) And Quarter1 <= s1y(3)) Then
                                        ' Corners 1 and 2 are below. Edge 0-1 gives point 1 and
                                        ' edge 2-3 gives point 0, so the ring runs point 1, corner
                                        ' 1, corner 2.
                                        XP(2) = s1x(1) : YP(2) = s1y(1)
                                        XP(3) = s1x(2) : YP(3) = s1y(2)
                                        XP(4) = XP(0) : YP(4) = YP(0)
                                    ElseIf (((s1y(0) < Quarter1 And s1y(3) < Quarter1) And Quarter1 <= s1y(1)) And Quarter1 <= s1y(2)) Then
                                        ' Corners 0 and 3 are below. Edge 0-1 gives point 0 and
                                        ' edge 2-3 gives point 1, so the ring runs point 1, corner
                                        ' 3, corner 0.
                                        XP(2) = s1x(3) : YP(2) = s1y(3)
                                        XP(3) = s1x(0) : YP(3) = s1y(0)
                                        XP(4) = XP(0) : YP(4) = YP(0)
                                    ElseIf (((s1y(2) < Quarter1 And s1y(3) < Quarter1) And Quarter1 <= s1y(0)) And Quarter1 <= s1y(1)) Then
                                        ' Corners 2 and 3 are below. Edge 1-2 gives point 1 and
                                        ' edge 3-0 gives point 0, so the ring runs point 1, corner
                                        ' 2, corner 3.
                                        XP(2) = s1x(2) : YP(2) = s1y(2)
                                        XP(3) = s1x(3) : YP(3) = s1y(3)
                                        XP(4) = XP(0) : YP(4) = YP(0)
                                    End If
                                    For donyu As Integer = 0 To 3
                                        LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                    Next
                                    ' A part that matches none of the Quarter1 patterns adds
                                    ' nothing to column 2.
                                    mh.JusokuTakakuMenseki(kh, 2) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                End If
                                LGO = 0
                                ' The whole part lies at or above Quarter3 in Y, so its full area
                                ' goes to column 3, the larger-Y strip.
                                If Quarter3 <= Yhi2 Then
                                    LGO = mh.CadData(ln, 12) * mh.CadData(ln, 13) / 1000000
                                    mh.JusokuTakakuMenseki(kh, 3) += Fix(LGO * 10000) / 10000
                                ElseIf (((s1y(1) <= Quarter3 And s1y(2) < Quarter3) And s1y(3) <= Quarter3) And Quarter3 < s1y(0)) Or (((s1y(0) <= Quarter3 And s1y(2) <= Quarter3) And s1y(3) < Quarter3) And Quarter3 < s1y(1)) Then
                                    ' Yax 31 puts the line at y = Quarter3 and keeps the corners
                                    ' above it, so when one corner is above, the piece is a
                                    ' triangle.
                                    Yax = 31
                                    SupByYax()
                                    XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                    XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                    If (((s1y(1) <= Quarter3 And s1y(2) < Quarter3) And s1y(3) <= Quarter3) And Quarter3 < s1y(0)) Then
                                        ' Only corner 0 is above. Edge 3-0 gives point 0 and edge
                                        ' 0-1 gives point 1, and corner 0 closes the triangle.
                                        XP(2) = s1x(0) : YP(2) = s1y(0)
                                        XP(3) = XP(0) : YP(3) = YP(0)
                                    ElseIf (((s1y(0) <= Quarter3 And s1y(2) <= Quarter3) And s1y(3) < Quarter3) And Quarter3 < s1y(1)) Then
                                        ' Only corner 1 is above. Edge 0-1 gives point 0 and edge
                                        ' 1-2 gives point 1.
                                        XP(2) = s1x(1) : YP(2) = s1y(1)
                                        XP(3) = XP(0) : YP(3) = YP(0)
                                    End If
                                    For donyu As Integer = 0 To 2
                                        LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                    Next
                                    mh.JusokuTakakuMenseki(kh, 3) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                ElseIf (((s1y(2) < Quarter3 And Quarter3 < s1y(0)) And Quarter3 < s1y(1)) And Quarter3 < s1y(3)) Or (((s1y(3) < Quarter3 And Quarter3 < s1y(0)) And Quarter3 < s1y(1)) And Quarter3 < s1y(2)) Then
                                    ' Yax 32 is the case of one corner below Quarter3 and three
                                    ' above. The three upper corners are listed against ring
                                    ' order, which matches how tCross places the points for the
                                    ' kept side above the line.
                                    Yax = 32
                                    SupByYax()
                                    XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                    XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                    If (((s1y(2) < Quarter3 And Quarter3 < s1y(0)) And Quarter3 < s1y(1)) And Quarter3 < s1y(3)) Then
                                        ' Corner 2 is the lower one. Edge 1-2 gives point 1 and
                                        ' edge 2-3 gives point 0, so from point 1 the ring runs
                                        ' back through corners 1, 0 and 3.
                                        XP(2) = s1x(1) : YP(2) = s1y(1)
                                        XP(3) = s1x(0) : YP(3) = s1y(0)
                                        XP(4) = s1x(3) : YP(4) = s1y(3)
                                        XP(5) = XP(0) : YP(5) = YP(0)
                                    ElseIf (((s1y(3) < Quarter3 And Quarter3 < s1y(0)) And Quarter3 < s1y(1)) And Quarter3 < s1y(2)) Then
                                        ' Corner 3 is the lower one. Edge 2-3 gives point 1 and
                                        ' edge 3-0 gives point 0, so from point 1 the ring runs
                                        ' through corners 2, 1 and 0.
                                        XP(2) = s1x(2) : YP(2) = s1y(2)
                                        XP(3) = s1x(1) : YP(3) = s1y(1)
                                        XP(4) = s1x(0) : YP(4) = s1y(0)
                                        XP(5) = XP(0) : YP(5) = YP(0)
                                    End If
                                    For donyu As Integer = 0 To 4
                                        LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                    Next
                                    mh.JusokuTakakuMenseki(kh, 3) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                ElseIf ((((s1y(1) <= Quarter3 And s1y(2) <= Quarter3) And Quarter3 < s1y(0)) And Quarter3 < s1y(3)) Or (((s1y(0) <= Quarter3 And s1y(3) <= Quarter3) And Quarter3 < s1y(1)) And Quarter3 < s1y(2))) Or (((s1y(2) <= Quarter3 And s1y(3) <= Quarter3) And Quarter3 < s1y(0)) And Quarter3 < s1y(1)) Then
                                    ' Yax 33 is the case of two neighbouring corners above
                                    ' Quarter3. It gives a quadrilateral made of those corners and
                                    ' the two crossing points.
                                    Yax = 33
                                    SupByYax()
                                    XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                    XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                    If (((s1y(1) <= Quarter3 And s1y(2) <= Quarter3) And Quarter3 < s1y(0)) And Quarter3 < s1y(3)) Then
                                        ' Corners 0 and 3 are above. Edge 2-3 gives point 0 and
                                        ' edge 0-1 gives point 1, so the ring runs point 1, corner
                                        ' 0, corner 3.
                                        XP(2) = s1x(0) : YP(2) = s1y(0)
                                        XP(3) = s1x(3) : YP(3) = s1y(3)
                                        XP(4) = XP(0) : YP(4) = YP(0)
                                    ElseIf (((s1y(0) <= Quarter3 And s1y(3) <= Quarter3) And Quarter3 < s1y(1)) And Quarter3 < s1y(2)) Then
                                        ' Corners 1 and 2 are above. Edge 0-1 gives point 0 and
                                        ' edge 2-3 gives point 1, so the ring runs point 1, corner
                                        ' 2, corner 1.
                                        XP(2) = s1x(2) : YP(2) = s1y(2)
                                        XP(3) = s1x(1) : YP(3) = s1y(1)
                                        XP(4) = XP(0) : YP(4) = YP(0)
                                    ElseIf (((s1y(2) <= Quarter3 And s1y(3) <= Quarter3) And Quarter3 < s1y(0)) And Quarter3 < s1y(1)) Then
                                        ' Corners 0 and 1 are above. Edge 1-2 gives point 1 and
                                        ' edge 3-0 gives point 0, so the ring runs point 1, corner
                                        ' 1, corner 0.
                                        XP(2) = s1x(1) : YP(2) = s1y(1)
                                        XP(3) = s1x(0) : YP(3) = s1y(0)
                                        XP(4) = XP(0) : YP(4) = YP(0)
                                    End If
                                    For donyu As Integer = 0 To 3
                                        LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                    Next
                                    ' A part that matches none of the Quarter3 patterns adds
                                    ' nothing to column 3.
                                    mh.JusokuTakakuMenseki(kh, 3) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                End If
                            End If
                        End If
                    Next
                Next
                ' kh = 3 has no storey above it, and since it is the last kh, leaving the loop
                ' here skips only the upper-storey pass.
                If kh = 3 Then Exit For
                ' This is the Y-direction upper-storey pass. Parts on storey kh + MK are measured
                ' against storey kh's Y quarter lines, and the results go to columns 2 and 3 of
                ' the level tables.
                For MK = 1 To 2
                    ' The upper storeys are read again here against the Y quarter lines of storey
                    ' kh, which were set at the top of this kh iteration of the Y loop.
                    For kk = 1 To mh.Kaku4Count
                        s = 0
                        For ln = 1 To mh.LineCount
                            jst = ""
                            ' This is the same label rule as the other passes.
                            If mh.CadData(ln, 9) = kk And mh.CadData(ln, 0) = 2 And Val(mh.CadData(ln, 5)) = 0 Then jst = mh.CadData(ln, 5)
                            ' This is the same filter as the storey pass, except that column 8
                            ' must equal kh + MK.
                            If mh.CadData(ln, 9) = kk And (mh.CadData(ln, 0) = 2 And jst <> ml.ExcludeLabel() And mh.CadData(ln, 11) <> 0) And mh.CadData(ln, 8) = kh + MK Then
                                s += 1
                                If s = 1 Then
                                    If mh.CadData(ln, 1) <= mh.CadData(ln, 3) Then
                                        Xhi2 = mh.CadData(ln, 1)
                                        Xho = mh.CadData(ln, 3)
                                    Else
                                        Xho = mh.CadData(ln, 1)
                                        Xhi2 = mh.CadData(ln, 3)
                                    End If
                                    If mh.CadData(ln, 2) <= mh.CadData(ln, 4) Then
                                        Yhi2 = mh.CadData(ln, 2)
                                        Yho = mh.CadData(ln, 4)
                                    Else
                                        Yho = mh.CadData(ln, 2)
                                        Yhi2 = mh.CadData(ln, 4)
                                    End If
                                    s1x(0) = mh.CadData(ln, 1)
                                    s1y(0) = mh.CadData(ln, 2)
                                    s1x(4) = mh.CadData(ln, 1)
                                    s1y(4) = mh.CadData(ln, 2)
                                ElseIf s = 2 Then
                                    If mh.CadData(ln, 1) <= mh.CadData(ln, 3) Then
                                        If Xhi2 > mh.CadData(ln, 1) Then Xhi2 = mh.CadData(ln, 1)
                                        If Xho < mh.CadData(ln, 3) Then Xho = mh.CadData(ln, 3)
                                    Else
                                        If Xhi2 > mh.CadData(ln, 3) Then Xhi2 = mh.CadData(ln, 3)
                                        If Xho < mh.CadData(ln, 1) Then Xho = mh.CadData(ln, 1)
                                    End If
                                    If mh.CadData(ln, 2) <= mh.CadData(ln, 4) Then
                                        If Yhi2 > mh.CadData(ln, 2) Then Yhi2 = mh.CadData(ln, 2)
                                        If Yho < mh.CadData(ln, 4) Then Yho = mh.CadData(ln, 4)
                                    Else
                                        If Yhi2 > mh.CadData(ln, 4) Then Yhi2 = mh.CadData(ln, 4)
                                        If Yho < mh.CadData(ln, 2) Then Yho = mh.CadData(ln, 2)
                                    End If
                                    s1x(1) = mh.CadData(ln, 1)
                                    s1y(1) = mh.CadData(ln, 2)
                                ElseIf s = 3 Then
                                    If mh.CadData(ln, 1) <= mh.CadData(ln, 3) Then
                                        If Xhi2 > mh.CadData(ln, 1) Then Xhi2 = mh.CadData(ln, 1)
                                        If Xho < mh.CadData(ln, 3) Then Xho = mh.CadData(ln, 3)
                                    Else
                                        If Xhi2 > mh.CadData(ln, 3) Then Xhi2 = mh.CadData(ln, 3)
                                        If Xho < mh.CadData(ln, 1) Then Xho = mh.CadData(ln, 1)
                                    End If
                                    If mh.CadData(ln, 2) <= mh.CadData(ln, 4) Then
                                        If Yhi2 > mh.CadData(ln, 2) Then Yhi2 = mh.CadData(ln, 2)
                                        If Yho < mh.CadData(ln, 4) Then Yho = mh.CadData(ln, 4)
                                    Else
                                        If Yhi2 > mh.CadData(ln, 4) Then Yhi2 = mh.CadData(ln, 4)
                                        If Yho < mh.CadData(ln, 2) Then Yho = mh.CadData(ln, 2)
                                    End If
                                    s1x(2) = mh.CadData(ln, 1)
                                    s1y(2) = mh.CadData(ln, 2)
                                Else
                                    If s = 4 Then
                                        If mh.CadData(ln, 1) <= mh.CadData(ln, 3) Then
                                            If Xhi2 > mh.CadData(ln, 1) Then Xhi2 = mh.CadData(ln, 1)
                                            If Xho < mh.CadData(ln, 3) Then Xho = mh.CadData(ln, 3)
                                        Else
                                            If Xhi2 > mh.CadData(ln, 3) Then Xhi2 = mh.CadData(ln, 3)
                                            If Xho < mh.CadData(ln, 1) Then Xho = mh.CadData(ln, 1)
                                        End If
                                        If mh.CadData(ln, 2) <= mh.CadData(ln, 4) Then
                                            If Yhi2 > mh.CadData(ln, 2) Then Yhi2 = mh.CadData(ln, 2)
                                            If Yho < mh.CadData(ln, 4) Then Yho = mh.CadData(ln, 4)
                                        Else
                                            If Yhi2 > mh.CadData(ln, 4) Then Yhi2 = mh.CadData(ln, 4)
                                            If Yho < mh.CadData(ln, 2) Then Yho = mh.CadData(ln, 2)
                                        End If
                                        s1x(3) = mh.CadData(ln, 1)
                                        s1y(3) = mh.CadData(ln, 2)
                                    End If
                                    LGO = 0
                                    ' This is the Y-direction middle-half test for the upper
                                    ' storey. It stops the line scan for this part.
                                    If Quarter1 <= Yhi2 And Yho <= Quarter3 Then
                                        Exit For
                                    ElseIf Yho <= Quarter1 Then
                                        ' The whole upper-storey part lies at or below kh's
                                        ' Quarter1 in Y, so its full area goes to column 2.
                                        LGO = mh.CadData(ln, 12) * mh.CadData(ln, 13) / 1000000
                                        If kh = 1 Then
                                            mh.JusikuKaiMenseki1(MK - 1, 2) += Fix(LGO * 10000) / 10000
                                        ElseIf kh = 2 Then
                                            mh.JusikuKaiMenseki2(MK - 1, 2) += Fix(LGO * 10000) / 10000
                                        End If
                                    ElseIf (((s1y(2) < Quarter1 And Quarter1 < s1y(0)) And Quarter1 <= s1y(1)) And Quarter1 <= s1y(3)) Or (((s1y(3) < Quarter1 And Quarter1 <= s1y(0)) And Quarter1 < s1y(1)) And Quarter1 <= s1y(2)) Then
                                        ' This is the same triangle case as Yax 21 in the storey
                                        ' pass, now for the upper storey. The area goes to column
                                        ' 2 of row MK − 1 in the table picked by kh.
                                        Yax = 21
                                        SupByYax()
                                        XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                        XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                        If (((s1y(2) < Quarter1 And Quarter1 < s1y(0)) And Quarter1 <= s1y(1)) And Quarter1 <= s1y(3)) Then
                                            XP(2) = s1x(2) : YP(2) = s1y(2)
                                            XP(3) = XP(0) : YP(3) = YP(0)
                                        ElseIf (((s1y(3) < Quarter1 And Quarter1 <= s1y(0)) And Quarter1 < s1y(1)) And Quarter1 <= s1y(2)) Then
                                            XP(2) = s1x(3) : YP(2) = s1y(3)
                                            XP(3) = XP(0) : YP(3) = YP(0)
                                        End If
                                        For donyu As Integer = 0 To 2
                                            LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                        Next
                                        If kh = 1 Then
                                            mh.JusikuKaiMenseki1(MK - 1, 2) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        ElseIf kh = 2 Then
                                            mh.JusikuKaiMenseki2(MK - 1, 2) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        End If
                                    ElseIf (((s1y(1) < Quarter1 And s1y(2) < Quarter1) And s1y(3) < Quarter1) And Quarter1 < s1y(0)) Or (((s1y(0) < Quarter1 And s1y(2) < Quarter1) And s1y(3) < Quarter1) And Quarter1 < s1y(1)) Then
                                        Yax = 22
                                        SupByYax()
                                        XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                        XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                        If (((s1y(1) < Quarter1 And s1y(2) < Quarter1) And s1y(3) < Quarter1) And Quarter1 < s1y(0)) Then
                                            XP(2) = s1x(1) : YP(2) = s1y(1)
                                            XP(3) = s1x(2) : YP(3) = s1y(2)
                                            XP(4) = s1x(3) : YP(4) = s1y(3)
                                            XP(5) = XP(0) : YP(5) = YP(0)
                                        ElseIf (((s1y(0) < Quarter1 And s1y(2) < Quarter1) And s1y(3) < Quarter1) And Quarter1 < s1y(1)) Then
                                            XP(2) = s1x(2) : YP(2) = s1y(2)
                                            XP(3) = s1x(3) : YP(3) = s1y(3)
                                            XP(4) = s1x(0) : YP(4) = s1y(0)
                                            XP(5) = XP(0) : YP(5) = YP(0)
                                        End If
                                        For donyu As Integer = 0 To 4
                                            LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                        Next
                                        If kh = 1 Then
                                            mh.JusikuKaiMenseki1(MK - 1, 2) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        ElseIf kh = 2 Then
                                            mh.JusikuKaiMenseki2(MK - 1, 2) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        End If
                                    ElseIf ((((s1y(1) < Quarter1 And s1y(2) < Quarter1) And Quarter1 <= s1y(0)) And Quarter1 <= s1y(3)) Or (((s1y(0) < Quarter1 And s1y(3) < Quarter1) And Quarter1 <= s1y(1)) And Quarter1 <= s1y(2))) Or (((s1y(2) < Quarter1 And s1y(3) < Quarter1) And Quarter1 <= s1y(0)) And Quarter1 <= s1y(1)) Then
                                        Yax = 23
                                        SupByYax()
                                        XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                        XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                        If (((s1y(1) < Quarter1 And s1y(2) < Quarter1) And Quarter1 <= s1y(0)) And Quarter1 <= s1y(3)) Then
                                            XP(2) = s1x(1) : YP(2) = s1y(1)
                                            XP(3) = s1x(2) : YP(3) = s1y(2)
                                            XP(4) = XP(0) : YP(4) = YP(0)
                                        ElseIf (((s1y(0) < Quarter1 And s1y(3) < Quarter1) And Quarter1 <= s1y(1)) And Quarter1 <= s1y(2)) Then
                                            XP(2) = s1x(3) : YP(2) = s1y(3)
                                            XP(3) = s1x(0) : YP(3) = s1y(0)
                                            XP(4) = XP(0) : YP(4) = YP(0)
                                        ElseIf (((s1y(2) < Quarter1 And s1y(3) < Quarter1) And Quarter1 <= s1y(0)) And Quarter1 <= s1y(1)) Then
                                            XP(2) = s1x(2) : YP(2) = s1y(2)
                                            XP(3) = s1x(3) : YP(3) = s1y(3)
                                            XP(4) = XP(0) : YP(4) = YP(0)
                                        End If
                                        For donyu As Integer = 0 To 3
                                            LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                        Next
                                        If kh = 1 Then
                                            mh.JusikuKaiMenseki1(MK - 1, 2) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        ElseIf kh = 2 Then
                                            mh.JusikuKaiMenseki2(MK - 1, 2) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        End If
                                    End If
                                    LGO = 0
                                    If Quarter3 <= Yhi2 Then
                                        ' The whole upper-storey part lies at or above kh's
                                        ' Quarter3 in Y, so its full area goes to column 3.
                                        LGO = mh.CadData(ln, 12) * mh.CadData(ln, 13) / 1000000
                                        If kh = 1 Then
                                            mh.JusikuKaiMenseki1(MK - 1, 3) += Fix(LGO * 10000) / 10000
                                        ElseIf kh = 2 Then
                                            mh.JusikuKaiMenseki2(MK - 1, 3) += Fix(LGO * 10000) / 10000
                                        End If
                                    ElseIf (((s1y(1) <= Quarter3 And s1y(2) < Quarter3) And s1y(3) <= Quarter3) And Quarter3 < s1y(0)) Or (((s1y(0) <= Quarter3 And s1y(2) <= Quarter3) And s1y(3) < Quarter3) And Quarter3 < s1y(1)) Then
                                        ' The upper-storey Quarter3 cases reuse codes 31 to 33 and
                                        ' the rings of the storey pass. Their results go to column
                                        ' 3 of row MK − 1.
                                        Yax = 31
                                        SupByYax()
                                        XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                        XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                        If (((s1y(1) <= Quarter3 And s1y(2) < Quarter3) And s1y(3) <= Quarter3) And Quarter3 < s1y(0)) Then
                                            XP(2) = s1x(0) : YP(2) = s1y(0)
                                            XP(3) = XP(0) : YP(3) = YP(0)
                                        ElseIf (((s1y(0) <= Quarter3 And s1y(2) <= Quarter3) And s1y(3) < Quarter3) And Quarter3 < s1y(1)) Then
                                            XP(2) = s1x(1) : YP(2) = s1y(1)
                                            XP(3) = XP(0) : YP(3) = YP(0)
                                        End If
                                        For donyu As Integer = 0 To 2
                                            LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                        Next
                                        If kh = 1 Then
                                            mh.JusikuKaiMenseki1(MK - 1, 3) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        ElseIf kh = 2 Then
                                            mh.JusikuKaiMenseki2(MK - 1, 3) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        End If
                                    ElseIf (((s1y(2) < Quarter3 And Quarter3 < s1y(0)) And Quarter3 < s1y(1)) And Quarter3 < s1y(3)) Or (((s1y(3) < Quarter3 And Quarter3 < s1y(0)) And Quarter3 < s1y(1)) And Quarter3 < s1y(2)) Then
                                        Yax = 32
                                        SupByYax()
                                        XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                        XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                        If (((s1y(2) < Quarter3 And Quarter3 < s1y(0)) And Quarter3 < s1y(1)) And Quarter3 < s1y(3)) Then
                                            XP(2) = s1x(1) : YP(2) = s1y(1)
                                            XP(3) = s1x(0) : YP(3) = s1y(0)
                                            XP(4) = s1x(3) : YP(4) = s1y(3)
                                            XP(5) = XP(0) : YP(5) = YP(0)
                                        ElseIf (((s1y(3) < Quarter3 And Quarter3 < s1y(0)) And Quarter3 < s1y(1)) And Quarter3 < s1y(2)) Then
                                            XP(2) = s1x(2) : YP(2) = s1y(2)
                                            XP(3) = s1x(1) : YP(3) = s1y(1)
                                            XP(4) = s1x(0) : YP(4) = s1y(0)
                                            XP(5) = XP(0) : YP(5) = YP(0)
                                        End If
                                        For donyu As Integer = 0 To 4
                                            LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                        Next
                                        If kh = 1 Then
                                            mh.JusikuKaiMenseki1(MK - 1, 3) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        ElseIf kh = 2 Then
                                            mh.JusikuKaiMenseki2(MK - 1, 3) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        End If
                                    ElseIf ((((s1y(1) <= Quarter3 And s1y(2) <= Quarter3) And Quarter3 < s1y(0)) And Quarter3 < s1y(3)) Or (((s1y(0) <= Quarter3 And s1y(3) <= Quarter3) And Quarter3 < s1y(1)) And Quarter3 < s1y(2))) Or (((s1y(2) <= Quarter3 And s1y(3) <= Quarter3) And Quarter3 < s1y(0)) And Quarter3 < s1y(1)) Then
                                        Yax = 33
                                        SupByYax()
                                        XP(0) = CrossX(0) : YP(0) = CrossY(0)
                                        XP(1) = CrossX(1) : YP(1) = CrossY(1)
                                        If (((s1y(1) <= Quarter3 And s1y(2) <= Quarter3) And Quarter3 < s1y(0)) And Quarter3 < s1y(3)) Then
                                            XP(2) = s1x(0) : YP(2) = s1y(0)
                                            XP(3) = s1x(3) : YP(3) = s1y(3)
                                            XP(4) = XP(0) : YP(4) = YP(0)
                                        ElseIf (((s1y(0) <= Quarter3 And s1y(3) <= Quarter3) And Quarter3 < s1y(1)) And Quarter3 < s1y(2)) Then
                                            XP(2) = s1x(2) : YP(2) = s1y(2)
                                            XP(3) = s1x(1) : YP(3) = s1y(1)
                                            XP(4) = XP(0) : YP(4) = YP(0)
                                        ElseIf (((s1y(2) <= Quarter3 And s1y(3) <= Quarter3) And Quarter3 < s1y(0)) And Quarter3 < s1y(1)) Then
                                            XP(2) = s1x(1) : YP(2) = s1y(1)
                                            XP(3) = s1x(0) : YP(3) = s1y(0)
                                            XP(4) = XP(0) : YP(4) = YP(0)
                                        End If
                                        For donyu As Integer = 0 To 3
                                            LGO += (XP(donyu + 1) + XP(donyu)) * (YP(donyu + 1) - YP(donyu)) / 1000000
                                        Next
                                        If kh = 1 Then
                                            mh.JusikuKaiMenseki1(MK - 1, 3) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        ElseIf kh = 2 Then
                                            mh.JusikuKaiMenseki2(MK - 1, 3) += Fix(Math.Abs(LGO) * 10000 / 2) / 10000
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    Next
                    ' As in the X pass, only kh = 1 goes on to MK = 2, which keeps kh + MK at 3 or
                    ' below.
                    If MK = 1 And kh = 1 Then
                    Else
                        Exit For
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' The quarter check of storeys 1 to 3 on the strips above. Side s: 0/1 the low/high X strips
    ''' (Y walls: Y index 0/1, lists LY/RY), 2/3 the low/high Y strips (X walls: X index 0/1, lists
    ''' DX/UX). Area MaxTakakuMenseki as FillKaberituMenseki forms the wall-ratio area; required wall area ×
    ''' JisinRyoku rounded up to 0.01 as CalcHituyoKabeRyo does; existing wall the bearing walls (type 4) in the
    ''' strip, Fix(factor × length × 10) / 100 each as CalcTairyokuKabeRyo counts them, one row each in
    ''' KabeJusokuData (0 position, 1 factor, 2 length, 3 amount, 5 wall element); the ratio
    ''' existing / required cut to 0.01, 0 with nothing required, as the 床面積入力 tool forms it.
    ''' </summary>
    Private Sub CalcJusokuKabe()
        ' k is the storey and s the side, 0 to 3, matching the columns of the strip area arrays. i
        ' is the CadData row, n the number of rows filled in the current table, c the CadData
        ' column that holds a wall's position, and j the low/high index within one direction.
        Dim k, s, i, n, c, j As Integer
        ' a is the side's area and h the required amount. sum is the existing wall amount and p a
        ' wall's position. q1/q3 are the quarter lines, w1/w2 the storey's widths across the side,
        ' L a wall's length and r its amount.
        Dim a, h, sum, p, q1, q3, w1, w2, L, r As Double
        Dim tbl(,) As Object
        ' The twelve tables are in storey order, four per storey, in side order LY, RY, DX, UX, so
        ' (k − 1) × 4 + s picks the table. For example, storey 2 and side 3 give 7, which is
        ' KabeJusokuData2UX.
        Dim lists() As Object = {mh.KabeJusokuData1LY, mh.KabeJusokuData1RY, mh.KabeJusokuData1DX, mh.KabeJusokuData1UX, mh.KabeJusokuData2LY, mh.KabeJusokuData2RY, mh.KabeJusokuData2DX, mh.KabeJusokuData2UX, mh.KabeJusokuData3LY, mh.KabeJusokuData3RY, mh.KabeJusokuData3DX, mh.KabeJusokuData3UX}
        For k = 1 To 3
            For s = 0 To 3
                ' With JusokuChk off, the base area is the strip total that CalcJusokuMenseki adds
                ' into JusokuTakakuMenseki. Its columns 0 to 3 follow the same side order as s.
                ' Because that method only adds, these totals hold whatever was there before it
                ' ran plus its pieces.
                If mh.JusokuChk Then a = mh.TakakuMenseki(k, s) Else a = mh.JusokuTakakuMenseki(k, s)
                ' The two extra areas for the same storey and side are added as they are, without
                ' truncation.
                a = a + mh.JusikuKoyaMenseki(k, s) + mh.JusikuBalMenseki(k, s)
                ' Storey 1 also takes rows 2 and 3 of JusikuKoyaMensekiTA1, each cut to two
                ' decimals first. For example, 1.239 becomes Fix(123.9) / 100 = 1.23.
                If k = 1 Then a = a + Fix(mh.JusikuKoyaMensekiTA1(2, s) * 100) / 100 + Fix(mh.JusikuKoyaMensekiTA1(3, s) * 100) / 100
                ' Storey 2 takes only row 3 of JusikuKoyaMensekiTA2, cut the same way. Storey 3
                ' takes neither table.
                If k = 2 Then a = a + Fix(mh.JusikuKoyaMensekiTA2(3, s) * 100) / 100
                ' The direct entries FillKaberituMenseki keeps are taken as the areas: nothing else reads them.
                If mh.TyokuKaberituMensekiChk Then a = mh.MaxKaberituMenseki(k, s)
                ' The final area is stored for each storey and side on every call, replacing the
                ' previous value, so it reflects the TyokuKaberituMensekiChk choice above.
                mh.MaxTakakuMenseki(k, s) = a
                ' The storey's own factor, as CalcHituyoKabeRyo takes it: the per-row factors SonotaJisinRyoku have no source here.
                h = Fix(a * mh.JisinRyoku(k) * 100 + 0.9) / 100
                ' c: the column of a wall's position across the strips (x for sides 0/1); 3 - c runs along it.
                c = If(s < 2, 1, 2)
                ' Sides 0 and 1 use the storey's X widths and sides 2 and 3 its Y widths, the same
                ' widths CalcJusokuMenseki uses for its quarter lines.
                If s < 2 Then w1 = mh.MaxWidthX1(k) : w2 = mh.MaxWidthX2(k) Else w1 = mh.MaxWidthY1(k) : w2 = mh.MaxWidthY2(k)
                ' Min, Max and Abs give the same quarter lines as the two branches in
                ' CalcJusokuMenseki, whichever width is larger. For example, w1 = 12000 and w2 = 0
                ' give q1 = 0 + 3000 = 3000 and q3 = 12000 − 3000 = 9000.
                q1 = Math.Min(w1, w2) + Math.Abs(w2 - w1) / 4 : q3 = Math.Max(w1, w2) - Math.Abs(w2 - w1) / 4
                tbl = lists((k - 1) * 4 + s)
                ' Array.Clear with tbl.Length empties every cell of the two-dimensional table, so
                ' rows from an earlier call do not remain when fewer walls are found now. Cells
                ' not written below stay Nothing.
                Array.Clear(tbl, 0, tbl.Length)
                ' sum and n start again for each storey and side, so each table and each total
                ' covers one side only.
                sum = 0 : n = 0
                For i = 1 To mh.LineCount
                    ' A line counts as a wall of this side when all of these hold: it is type 4,
                    ' its column 8 reads as storey k, the storey has a width in this direction,
                    ' and both ends share the position in column c, so it runs parallel to the
                    ' quarter lines. When w1 = w2 no line passes, sum stays 0 and the ratio below
                    ' is 0.
                    If mh.CadData(i, 0) = 4 And Val(mh.CadData(i, 8)) = k And w1 <> w2 And Val(mh.CadData(i, c)) = Val(mh.CadData(i, c + 2)) Then
                        p = Val(mh.CadData(i, c))
                        ' Even sides take walls at or below q1 and odd sides take walls at or
                        ' above q3, so a wall lying exactly on a quarter line is counted. A wall
                        ' inside the middle half counts on neither side.
                        If (s Mod 2 = 0 And p <= q1) Or (s Mod 2 = 1 And p >= q3) Then
                            ' The length is the difference of the other coordinate pair: columns 4
                            ' and 2, the Y ends, for c = 1, and columns 3 and 1, the X ends, for c
                            ' = 2. Abs makes it the same whichever way the wall was drawn.
                            L = Math.Abs(Val(mh.CadData(i, 5 - c)) - Val(mh.CadData(i, 3 - c)))
                            ' For type-4 rows column 9 is read as the wall's factor, while type-2
                            ' rows use that column as the part number in CalcJusokuMenseki. For
                            ' example, factor 1.5 and length 2.75 give 41.25, Fix gives 41, and r
                            ' = 0.41. A factor that Val cannot read counts as 0.
                            r = Fix(Val(mh.CadData(i, 9)) * L * 10) / 100
                            ' sum takes every matching wall, including any past the 100-row limit
                            ' below, so the total can cover more walls than the table lists.
                            sum = sum + r
                            ' Rows 1 to 100 are filled in the order the walls are found, so each
                            ' table must allow row index 100 and column index 5. Row 0 stays
                            ' empty.
                            If n < 100 Then
                                n = n + 1
                                ' Position, length and amount are the values computed here. The
                                ' factor in column 1 and the element in column 5 are copied from
                                ' CadData as stored. Column 4 is not written and stays Nothing
                                ' after the Clear.
                                tbl(n, 0) = p : tbl(n, 1) = mh.CadData(i, 9) : tbl(n, 2) = L : tbl(n, 3) = r : tbl(n, 5) = mh.CadData(i, 15)
                            End If
                        End If
                    End If
                Next i
                ' j is 0 for the low side (s = 0 or 2) and 1 for the high side (s = 1 or 3).
                j = s Mod 2
                ' Sides 0 and 1 hold walls of constant x, which go to the Y arrays. Sides 2 and 3
                ' hold walls of constant y, which go to the X arrays.
                If s < 2 Then
                    mh.HituyoKabe1P4Y(k, j) = h : mh.SumKabe1P4Y(k, j) = sum
                    ' If() evaluates only the branch it picks, so when h = 0 the division is not
                    ' done and the ratio is 0. Otherwise the ratio is cut to two decimals. For
                    ' example, sum 1.20 and h 1.56 give 0.769…, which is 76.92 after multiplying
                    ' by 100, Fix gives 76, and the ratio is 0.76.
                    mh.JusokuRituY(k, j) = If(h = 0, 0, Fix(sum / h * 100) / 100)
                Else
                    mh.HituyoKabe1P4X(k, j) = h : mh.SumKabe1P4X(k, j) = sum
                    mh.JusokuRituX(k, j) = If(h = 0, 0, Fix(sum / h * 100) / 100)
                End If
            Next s
        Next k
    End Sub
    ''' <summary>
    ''' Crossing points of the part outline s1x/s1y(0..3) with the strip line picked by Yax: 1-3
    ''' x = Quarter1, 11-13 x = Quarter3, 21-23 y = Quarter1, 31-33 y = Quarter3.
    ''' </summary>
    Private Sub SupByYax()
        ' Codes 11 to 13 and 31 to 33 leave a remainder above 10 and use Quarter3, keeping the
        ' corners above it. The other codes use Quarter1 and keep the corners below it. Codes
        ' below 20 cross at constant x. In both branches the outline is s1x/s1y and the result
        ' lands in CrossX/CrossY.
        If (Yax Mod 20) > 10 Then
            tCross(s1x, s1y, Yax < 20, Quarter3, True)
        Else
            ' Codes 1 to 3 reach this call with identical arguments, and so do 21 to 23. They
            ' differ only in the ring the caller builds afterwards.
            tCross(s1x, s1y, Yax < 20, Quarter1, False)
        End If
    End Sub

    ''' <summary>
    ''' The same for CalcSideEndArea: outline CornerX/CornerY(0..3), line picked by CrossPattern
    ''' with QuarterLow and QuarterHigh.
    ''' </summary>
    Private Sub CalcCrossPoints()
        ' CrossPattern is read with the same rule as Yax in SupByYax. The line comes from
        ' QuarterLow or QuarterHigh and the outline from CornerX/CornerY, which are read at
        ' indexes 0 to 3 and so need at least four entries.
        If (CrossPattern Mod 20) > 10 Then
            ' The crossing points overwrite CrossX/CrossY, the same arrays that SupByYax fills.
            tCross(CornerX, CornerY, CrossPattern < 20, QuarterHigh, True)
        Else
            tCross(CornerX, CornerY, CrossPattern < 20, QuarterLow, False)
        End If
    End Sub

    ''' <summary>
    ''' Puts into CrossX/CrossY(0..1) where the closed outline px/py(0..3) crosses the line x = q
    ''' (onX) or y = q. The kept corners are those below q, or above q when high. The callers list
    ''' the kept corners in ring order from below and against it from above, and close the ring
    ''' through point 1, those corners and point 0, so point 1 lies on the edge next to the first
    ''' corner listed and point 0 on the edge next to the last.
    ''' </summary>
    Private Sub tCross(ByVal px() As Single, ByVal py() As Single, ByVal onX As Boolean, ByVal q As Single, ByVal high As Boolean)
        Dim a, b As Integer
        Dim ina, inb As Boolean
        Dim ca, cb As Single
        Dim t As Single
        ' The four edges are tested in turn. b = (a + 1) Mod 4 makes the last edge run from corner
        ' 3 back to corner 0, so index 4 of the arrays is not read.
        For a = 0 To 3
            b = (a + 1) Mod 4
            ' ca and cb are the edge ends' coordinates across the line: x for a line of constant
            ' x, y otherwise.
            If onX Then
                ca = px(a) : cb = px(b)
            Else
                ca = py(a) : cb = py(b)
            End If
            ' The kept test is strict in both directions, so a corner lying exactly on q counts as
            ' not kept.
            If high Then
                ina = ca > q : inb = cb > q
            Else
                ina = ca < q : inb = cb < q
            End If
            ' Only an edge with one kept end and one end not kept can cross the line. Its two ends
            ' then differ across it, so the division below is by a value that is not zero.
            If ina <> inb And ca <> cb Then
                ' t is the fraction of the way from corner a to corner b at which the line lies.
                ' For the edge (5000,4000) → (1000,0) and x = 3000, t = (3000 − 5000) / (1000 −
                ' 5000) = 0.5.
                t = (q - ca) / (cb - ca)
                ' From below, the edge leaving the kept corners gives point 0 and the one entering
                ' them point 1; from above the other way round.
                Dim k As Integer
                ' When more than one edge of the same kind crosses, each one writes the same
                ' index, so the last one in edge order is kept.
                If ina Xor high Then k = 0 Else k = 1
                If onX Then
                    ' For a line of constant x, the crossing takes x = q and interpolates y. The
                    ' edge in the example above gives y = 4000 + 0.5 × (0 − 4000) = 2000, so the
                    ' point is (3000,2000).
                    CrossX(k) = q
                    CrossY(k) = py(a) + t * (py(b) - py(a))
                Else
                    ' For a line of constant y the roles swap: x is interpolated along the edge
                    ' and y is set to q.
                    CrossX(k) = px(a) + t * (px(b) - px(a))
                    CrossY(k) = q
                End If
            End If
        Next
    End Sub

End Class
