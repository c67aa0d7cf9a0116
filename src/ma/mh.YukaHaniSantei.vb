Imports KabeChk6
Namespace Global.ma
Partial Module mh

    ''' <summary>
    ''' Finds which floor compositions cover the section on each flange and keeps the lighter
    ''' flange. Each flange's boundary line is cut against every type-13 CAD line on floor
    ''' SanteiKai, one composition number at a time. The cut points are paired into covered spans
    ''' and added up per composition. The flange with the smaller multiplier-weighted width is then
    ''' copied into XWidth1 or YWidth1, YukaBango and YukaGoseiBairitu. A section line that is
    ''' neither horizontal nor vertical records nothing and skips the final block. In that case the
    ''' widths stay at zero and YukaBango and YukaGoseiBairitu keep whatever they held before.
    ''' </summary>
    Public Sub YukaHaniSantei()

        ' x numbers the crossing pairs of one composition from 1, so pair x is made of list items
        ' 2x-2 and 2x-1. Pair 1 is items 0 and 1.
        Dim x As Integer
        ' dc is a Single, so the column-6 multiplier is held at single precision; 0.1, for
        ' example, is stored as about 0.100000001. Pairing runs only after at least two crossings
        ' were added in the same j1 pass, and each addition sets both dc and cc. The values stored
        ' with a pair therefore always come from a segment of the current composition.
        Dim dc As Single = 0
        Dim cc As String = ""

        ' Slot arrays indexed by cnt. The X pair receives the composition number and multiplier of
        ' each accepted span of the first boundary line (i1 = 0), and the Y pair those of the
        ' second (i1 = 1). Slot k here describes the span held in slot k of the matching
        ' coordinate arrays below.
        Dim YukaGoseiBairituX(9) As Object
        Dim YukaGoseiDataX(9) As Object
        Dim YukaGoseiBairituY(9) As Object
        Dim YukaGoseiDataY(9) As Object

        ' A1, B1, C1 describe the current CAD segment as a line, and A2, B2, C2 describe the
        ' flange's boundary line, both in the form A·x + B·y + C = 0. D1 is the determinant used
        ' to solve the two together.
        Dim A1, B1, C1, D1 As Double
        Dim A2, B2, C2 As Double
        ' ax2 and ay2 are the direction of the CAD segment, end minus start. XKOUTEN and YKOUTEN
        ' receive the crossing point of the two lines.
        Dim ax2, ay2 As Double
        Dim XKOUTEN, YKOUTEN As Double

        ' These are Object, so the arithmetic on them below is late bound. ax..by take the
        ' boundary line's end points from XWidth3/YWidth3, and cax..cby take the CAD segment's end
        ' points from CadData.
        Dim ax, ay, bx, by As Object
        Dim cax, cay, cbx, cby As Object
        ' BaseAX and BaseAY hold the boundary line's direction vector, b minus a.
        Dim BaseAX, BaseAY As Double

        ' Span arrays with one slot per accepted pair: xx/yy (horizontal) and W1/V1 (vertical) for
        ' the first boundary line, xx2/yy2 and W2/V2 for the second. The first array of each pair
        ' gets the earlier crossing in list order and the second the later one, so a span's end
        ' can be smaller than its start.
        Dim xx As Object() = New Object(9) {}
        Dim W1 As Object() = New Object(9) {}
        Dim yy As Object() = New Object(9) {}
        Dim V1 As Object() = New Object(9) {}
        Dim xx2 As Object() = New Object(9) {}
        Dim W2 As Object() = New Object(9) {}
        Dim yy2 As Object() = New Object(9) {}
        Dim V2 As Object() = New Object(9) {}

        ' Index 0 holds the first composition found on a flange and index 1 the second.
        ' bango/bairitu belong to the first boundary line and bango2/bairitu2 to the second.
        Dim bango As Object() = New Object(1) {}
        Dim bairitu As Object() = New Object(1) {}
        Dim bango2 As Object() = New Object(1) {}
        Dim bairitu2 As Object() = New Object(1) {}

        ' aa is reused three ways: as a reset counter, as the CadData row index and as the number
        ' of crossing pairs. cnt is the next free slot of the flange being processed, and it is
        ' also the count of spans accepted so far.
        Dim aa As Integer
        Dim cnt As Integer

        LLL = 0
        MMM = 0

        aa = 0
        Dim zz As Integer

        ' In the search loop i1 is the flange index; afterwards it is reused as the slot index of
        ' the summing loops. j1 is the composition number being searched.
        Dim i1, j1 As Integer

        ' All four width entries start at zero. A flange without a second composition then reads
        ' as zero width in the comparison, and a skipped orientation leaves zeros behind.
        For zz = 0 To 3

            ' Each width array has the same layout. Entries 0 and 1 are the start and the extended
            ' end of the first composition, and entries 2 and 3 are those of the second. Each
            ' width is the absolute difference of its pair.
            XWidth1(zz) = 0
            YWidth1(zz) = 0
            XWidth2(zz) = 0
            YWidth2(zz) = 0
        Next zz

        ' Numbers and multipliers start at zero for the same reason. An absent composition adds
        ' nothing to the weighted sum.
        For aa = 0 To 1

            bango(aa) = 0
            bairitu(aa) = 0
            bango2(aa) = 0
            bairitu2(aa) = 0
        Next aa

        Dim EPS As Double
        ' EPS is compared with D1, which equals the product of the two segment lengths and the
        ' sine of their angle. Two segments 1000 long give |D1| = 1,000,000 × sin θ, so only
        ' near-exact parallels are skipped. Very short segments, however, can fall under EPS even
        ' at a right angle.
        EPS = 0.000001


        ' Two passes, one per flange: i1 = 0 reads boundary points 0 and 1, and i1 = 1 reads
        ' points 2 and 3. Every composition number is searched again in each pass.
        For i1 = 0 To 1

            ' cnt is reset per flange, not per composition. The ten slots of one flange therefore
            ' collect spans from all compositions in j1 order.
            cnt = 0

            ' XWidth3 and YWidth3 are read here as end-point coordinates. Example: with i1 = 1, a
            ' is (XWidth3(2), YWidth3(2)) and b is (XWidth3(3), YWidth3(3)).
            ax = XWidth3(i1 * 2)
            ay = YWidth3(i1 * 2)
            bx = XWidth3(i1 * 2 + 1)
            by = YWidth3(i1 * 2 + 1)

            BaseAX = bx - ax
            BaseAY = by - ay
            ' (A2, B2) = (-dy, dx) is a normal of the boundary, so A2·x + B2·y is constant along
            ' the line and C2 makes the sum zero.
            A2 = -BaseAY
            B2 = BaseAX
            ' Line through a and b written as A2·x + B2·y + C2 = 0. Example: a = (0, 100), b =
            ' (1000, 100) gives A2 = 0, B2 = 1000, C2 = -100000, which is the line y = 100.
            C2 = ax * by - bx * ay

            ' Composition numbers run from 1 to YukaGoseiCount. Each number is intersected and
            ' paired on its own before the next one starts.
            For j1 = 1 To YukaGoseiCount

                ' ListBox2 belongs to the default maincad form reached through My.Forms. Refresh
                ' only forces a repaint and leaves the items unchanged, so the list's contents
                ' depend on the Clear call that follows.
                My.Forms.maincad.ListBox2.Refresh()
                ' ListBox2 is scratch storage for the crossings of one composition. It is cleared
                ' for each j1 so that spans from different compositions are never paired together.
                My.Forms.maincad.ListBox2.Items.Clear()

                ' Every CAD row from 1 to LineCount is scanned once per composition number and per
                ' flange, so the work grows with LineCount × YukaGoseiCount × 2. Row 0 is never
                ' read.
                For aa = 1 To LineCount

                    ' Only type-13 lines on the current calculation floor SanteiKai are used, and
                    ' column 9 must match the composition number being processed.
                    If CadData(aa, 0) = 13 And CadData(aa, 8) = SanteiKai And CadData(aa, 9) = j1 Then

                        ' Columns 1 and 2 are the segment's start point and columns 3 and 4 its
                        ' end point. The range tests below read the same columns again.
                        cax = CadData(aa, 1)
                        cay = CadData(aa, 2)
                        cbx = CadData(aa, 3)
                        cby = CadData(aa, 4)
                        ax2 = cbx - cax
                        ay2 = cby - cay

                        ' The segment's line is built the same way as the boundary's, so both
                        ' share one sign convention and the Cramer formulas below apply to both.
                        A1 = -ay2
                        B1 = ax2
                        C1 = cax * cby - cbx * cay

                        ' Example: boundary (0,100)-(1000,100) gives A2 = 0, B2 = 1000 and C2 =
                        ' -100000. A CAD segment (500,0)-(500,200) gives A1 = -200, B1 = 0 and C1
                        ' = 100000, so D1 = 0·0 - (-200)·1000 = 200000, well above EPS.
                        D1 = A2 * B1 - A1 * B2

                        ' D1 is the cross product of the two direction vectors. Parallel or
                        ' collinear lines, and a zero-length CAD segment, give D1 near zero and
                        ' have no single crossing point, so they are skipped before the division.
                        If Math.Abs(D1) < EPS Then Continue For

                        ' Cramer's rule on A1·x + B1·y = -C1 and A2·x + B2·y = -C2 gives x =
                        ' (B2·C1 - B1·C2) / D1 and y = (A1·C2 - A2·C1) / D1. Fix truncates toward
                        ' zero, so 12.7 becomes 12 and -12.7 becomes -12. The range tests below
                        ' see only these whole-unit values.
                        XKOUTEN = Fix((B2 * C1 - B1 * C2) / D1)
                        ' Continuing the example: XKOUTEN = (1000·100000 - 0·(-100000)) / 200000 =
                        ' 500 and YKOUTEN = ((-200)·(-100000) - 0·100000) / 200000 = 100, so the
                        ' crossing is (500, 100).
                        YKOUTEN = Fix((A1 * C2 - A2 * C1) / D1)


                        ' The crossing must lie strictly inside the segment's x range. A point
                        ' exactly on a segment end is rejected. A segment with equal end x values
                        ' skips this test and is checked on y only.
                        If CadData(aa, 1) < CadData(aa, 3) Then
                            ' Only the CAD segment's extent is tested here; the boundary is
                            ' treated as an unbounded line. The Xhoko window applied during
                            ' pairing is the only later limit on where a crossing may lie.
                            ' Example: a segment with x from 400 to 600 keeps a crossing at 500
                            ' but drops one whose true x is 400.8, because Fix turns it into 400.
                            If CadData(aa, 1) >= XKOUTEN Or XKOUTEN >= CadData(aa, 3) Then Continue For
                        ElseIf CadData(aa, 1) > CadData(aa, 3) Then
                            ' A descending segment gets the same test with its end points swapped.
                            ' For example, x from 600 down to 400 keeps the same range, 400 < x <
                            ' 600.
                            If CadData(aa, 3) >= XKOUTEN Or XKOUTEN >= CadData(aa, 1) Then Continue For
                        End If

                        ' Same strict test on y. A horizontal segment is checked on x only.
                        If CadData(aa, 2) < CadData(aa, 4) Then
                            ' In the example the segment runs from y 0 to 200 and the crossing y
                            ' is 100. Both 0 >= 100 and 100 >= 200 are false, so the crossing is
                            ' kept.
                            If CadData(aa, 2) >= YKOUTEN Or YKOUTEN >= CadData(aa, 4) Then Continue For
                        ElseIf CadData(aa, 2) > CadData(aa, 4) Then
                            If CadData(aa, 4) >= YKOUTEN Or YKOUTEN >= CadData(aa, 2) Then Continue For
                        End If

                        ' cc and dc are set in the same pass that adds an item. As a result, every
                        ' pair stored for this composition carries the number and multiplier of
                        ' the last segment that was hit, not of the segment that produced the
                        ' pair.
                        cc = CadData(aa, 10)
                        dc = CadData(aa, 6)


                        ' Orientation is decided from the first boundary line's end points alone
                        ' and applied to both flanges.
                        If YWidth3(0) = YWidth3(1) Then
                            ' Only one coordinate is kept, chosen by orientation: x for a
                            ' horizontal section line, y for a vertical one. The value is stored
                            ' as coordinate·10 + 500000 and decoded below by (v - 500000) / 10.
                            ' Example: x = 1234 is stored as 512340.
                            My.Forms.maincad.ListBox2.Items.Add(XKOUTEN * 10.0# + 500000.0#)
                        ElseIf XWidth3(0) = XWidth3(1) Then
                            ' For a vertical section line the y coordinate is kept; y = 250, for
                            ' example, is stored as 502500. XKOUTEN and YKOUTEN are whole numbers
                            ' after Fix, so every stored value is a whole number and reads back
                            ' through ToString and Val without a fractional part.
                            My.Forms.maincad.ListBox2.Items.Add(YKOUTEN * 10.0# + 500000.0#)
                        End If

                    End If

                Next aa

                ' Fewer than two crossings form no span. A composition crossed once, or not at
                ' all, therefore adds nothing to either flange.
                If My.Forms.maincad.ListBox2.Items.Count >= 2 Then

                    ' Items are read in consecutive pairs (0,1), (2,3) and so on, and each pair is
                    ' one covered span. An odd last item has no partner and is dropped. For
                    ' example, five items give two spans.
                    aa = Fix(My.Forms.maincad.ListBox2.Items.Count / 2)

                    ' Pair x takes items 2x-2 and 2x-1. With aa = 2, x = 1 reads items 0 and 1 and
                    ' x = 2 reads items 2 and 3.
                    For x = 1 To aa
                        ' The first boundary line (points 0 and 1) fills xx/yy or W1/V1 and the X
                        ' composition arrays. The second line (points 2 and 3) fills xx2/yy2 or
                        ' W2/V2 and the Y arrays.
                        If i1 = 0 Then
                            ' The slot arrays hold ten entries (0 to 9). Once ten spans are stored
                            ' for a flange, further spans are dropped.
                            If cnt < 10 Then
                                ' This repeats the orientation test used when encoding. Here the
                                ' decoded values are x coordinates; in the ElseIf branch they are
                                ' y coordinates.
                                If YWidth3(0) = YWidth3(1) Then
                                    ' The decoded pair is written to slot cnt before the range
                                    ' test. A rejected pair leaves its values there, but cnt is
                                    ' not advanced, so the next accepted pair overwrites them.
                                    xx(cnt) = (Val(My.Forms.maincad.ListBox2.Items.Item((x * 2) - 2).ToString) - 500000.0#) / 10

                                    ' Decoding example: 512340 gives (512340 - 500000) / 10 =
                                    ' 1234, the x stored earlier.
                                    yy(cnt) = (Val(My.Forms.maincad.ListBox2.Items.Item((x * 2) - 1).ToString) - 500000.0#) / 10
                                    ' Both ends must lie inside XhokoMin..XhokoMax widened by
                                    ' SakuzuGosa on each side. The bounds are exclusive.
                                    If XhokoMin - SakuzuGosa < xx(cnt) And xx(cnt) < XhokoMax + SakuzuGosa And XhokoMin - SakuzuGosa < yy(cnt) And yy(cnt) < XhokoMax + SakuzuGosa Then

                                        ' cnt advances only after both ends pass the window. Slot
                                        ' k of YukaGoseiDataX and YukaGoseiBairituX therefore
                                        ' always describes the span in xx(k) and yy(k).
                                        YukaGoseiDataX(cnt) = cc
                                        YukaGoseiBairituX(cnt) = dc
                                        cnt += 1

                                    End If
                                ElseIf XWidth3(0) = XWidth3(1) Then
                                    ' Vertical case of the first flange: the decoded values are y
                                    ' coordinates and go to W1 and V1, in the same slot cnt.
                                    W1(cnt) = (Val(My.Forms.maincad.ListBox2.Items.Item((x * 2) - 2).ToString) - 500000.0#) / 10

                                    V1(cnt) = (Val(My.Forms.maincad.ListBox2.Items.Item((x * 2) - 1).ToString) - 500000.0#) / 10
                                    ' Example: XhokoMin = 0, XhokoMax = 3000 and SakuzuGosa = 5
                                    ' accept ends strictly between -5 and 3005, so an end at 3005
                                    ' drops the whole pair. The vertical case applies this same
                                    ' X-named window to y values.
                                    If XhokoMin - SakuzuGosa < W1(cnt) And W1(cnt) < XhokoMax + SakuzuGosa And XhokoMin - SakuzuGosa < V1(cnt) And V1(cnt) < XhokoMax + SakuzuGosa Then

                                        YukaGoseiDataX(cnt) = cc
                                        YukaGoseiBairituX(cnt) = dc
                                        cnt += 1
                                    End If

                                End If
                            End If

                        ElseIf i1 = 1 AndAlso cnt < 10 Then


                            If YWidth3(0) = YWidth3(1) Then
                                ' Second flange, horizontal case: the decoding and window are the
                                ' same as for the first flange, but spans go to xx2/yy2 and
                                ' numbers to the Y arrays.
                                xx2(cnt) = (Val(My.Forms.maincad.ListBox2.Items.Item((x * 2) - 2).ToString) - 500000.0#) / 10

                                yy2(cnt) = (Val(My.Forms.maincad.ListBox2.Items.Item((x * 2) - 1).ToString) - 500000.0#) / 10
                                ' With the same window as in the example above, a pair -3..2990
                                ' passes, because -5 < -3 and 2990 < 3005.
                                If XhokoMin - SakuzuGosa < xx2(cnt) And xx2(cnt) < XhokoMax + SakuzuGosa And XhokoMin - SakuzuGosa < yy2(cnt) And yy2(cnt) < XhokoMax + SakuzuGosa Then

                                    YukaGoseiDataY(cnt) = cc
                                    YukaGoseiBairituY(cnt) = dc
                                    ' This cnt counts only the second flange's slots, since it was
                                    ' reset at the start of the i1 = 1 pass. The first flange's
                                    ' slots stay as they were.
                                    cnt += 1

                                End If
                            ElseIf XWidth3(0) = XWidth3(1) Then
                                ' Second flange, vertical case: the y spans go to W2 and V2.
                                W2(cnt) = (Val(My.Forms.maincad.ListBox2.Items.Item((x * 2) - 2).ToString) - 500000.0#) / 10

                                V2(cnt) = (Val(My.Forms.maincad.ListBox2.Items.Item((x * 2) - 1).ToString) - 500000.0#) / 10
                                If XhokoMin - SakuzuGosa < W2(cnt) And W2(cnt) < XhokoMax + SakuzuGosa And XhokoMin - SakuzuGosa < V2(cnt) And V2(cnt) < XhokoMax + SakuzuGosa Then

                                    YukaGoseiDataY(cnt) = cc
                                    YukaGoseiBairituY(cnt) = dc
                                    cnt += 1
                                End If

                            End If
                        End If
                    Next x

                End If
            Next j1
        Next i1

        ' The same first-boundary test that chose the encoding now chooses the summing branch. The
        ' horizontal branch reads xx/yy and xx2/yy2, and the vertical branch reads W1/V1 and
        ' W2/V2.
        If YWidth3(0) = YWidth3(1) Then

            '上フランジ側


            XWidth1(0) = xx(0)
            ' Slot 0 gives the first composition. The length of every later slot with the same
            ' composition number is added onto its far end. Example: slot 0 spans 100..300 and
            ' slot 3, with the same number, spans 500..550. XWidth1(1) becomes 350, so |XWidth1(0)
            ' - XWidth1(1)| = 250, the total length. This equals the total only while yy(0) is not
            ' below xx(0).
            XWidth1(1) = yy(0)
            ' Slot 0 was filled first, so it comes from the lowest j1 that produced an accepted
            ' span on this flange. Its number and multiplier become the first composition.
            bango(0) = YukaGoseiDataX(0)
            bairitu(0) = YukaGoseiBairituX(0)


            ' i1 is reused as a slot index. The Do … Loop While form runs the body for slots 1 to
            ' 9 and checks the bound only after each pass.
            i1 = 1

            Do
                If YukaGoseiDataX(0) = YukaGoseiDataX(i1) Then
                    ' Each matching slot adds its length whatever its direction, because Math.Abs
                    ' is taken per slot. For example, a slot spanning 550..500 adds 50.
                    XWidth1(1) += Math.Abs(xx(i1) - yy(i1))
                End If
                i1 += 1
            Loop While i1 <= 9

            ' Slots 1 to 6 are examined in order, and the search stops at the first slot whose
            ' number differs from slot 0. That slot, if nonzero, becomes the second composition.
            ' Its span is extended by the later slots sharing its number. Slots 7 to 9 can add to
            ' a sum but never start the second composition. A third distinct number is not counted
            ' anywhere.
            If YukaGoseiDataX(0) = YukaGoseiDataX(1) Then
            Else


                ' A slot equal to 0 is taken as no entry. The second composition then stays at the
                ' zero width, number and multiplier set at the start.
                If YukaGoseiDataX(1) = 0 Then

                Else
                    ' Example: slots with numbers A, B, A, B and spans 100..300, 300..400,
                    ' 500..550, 600..700. The first composition gives 100 and 300 + 50 = 350, a
                    ' width of 250. Slot 1 starts the second composition with 300 and 400 + 100 =
                    ' 500, a width of 200.
                    XWidth1(2) = xx(1)
                    XWidth1(3) = yy(1)
                    bango(1) = YukaGoseiDataX(1)
                    bairitu(1) = YukaGoseiBairituX(1)

                    ' The sum for the second composition starts at slot 2. Slot 0 cannot match,
                    ' because in this branch it differs from slot 1.
                    i1 = 2

                    Do
                        If YukaGoseiDataX(1) = YukaGoseiDataX(i1) Then
                            XWidth1(3) += Math.Abs(xx(i1) - yy(i1))
                        End If
                        i1 += 1
                    Loop While i1 <= 9
                End If
            End If

            ' Each nested block is entered only while the slot just checked still equals slot 0.
            ' The inner equality checks against slots 1 to k-1 therefore reduce to the check
            ' against slot 0.
            If YukaGoseiDataX(0) <> YukaGoseiDataX(1) Then
            Else

                ' This block is entered only when slots 0 and 1 hold the same number, so slot 2 is
                ' the next candidate. For example, the numbers A, A, B make slot 2 the second
                ' composition.
                If YukaGoseiDataX(0) = YukaGoseiDataX(2) Then
                Else
                    If YukaGoseiDataX(1) = YukaGoseiDataX(2) Then
                    Else
                        If YukaGoseiDataX(2) = 0 Then

                        Else
                            ' Slot 2's span starts the second composition, and slots 3 to 9 that
                            ' carry its number extend XWidth1(3).
                            XWidth1(2) = xx(2)
                            XWidth1(3) = yy(2)
                            bango(1) = YukaGoseiDataX(2)
                            bairitu(1) = YukaGoseiBairituX(2)
                            i1 = 3
                            Do
                                If YukaGoseiDataX(2) = YukaGoseiDataX(i1) Then
                                    XWidth1(3) += Math.Abs(xx(i1) - yy(i1))
                                End If
                                i1 += 1
                            Loop While i1 <= 9
                        End If
                    End If
                End If

                ' This block is entered only when slots 0 to 2 share one number, so slot 3 is the
                ' next candidate. Each deeper level does the same for slots 4, 5 and 6.
                If YukaGoseiDataX(0) <> YukaGoseiDataX(2) Then
                Else
                    If YukaGoseiDataX(0) = YukaGoseiDataX(3) Then
                    Else
                        If YukaGoseiDataX(1) = YukaGoseiDataX(3) Then

                        Else
                            If YukaGoseiDataX(2) = YukaGoseiDataX(3) Then
                            Else
                                If YukaGoseiDataX(3) = 0 Then

                                Else
                                    ' Example: the numbers A, A, A, B make slot 3 the second
                                    ' composition, and its sum starts at slot 4.
                                    XWidth1(2) = xx(3)
                                    XWidth1(3) = yy(3)
                                    bango(1) = YukaGoseiDataX(3)
                                    bairitu(1) = YukaGoseiBairituX(3)
                                    i1 = 4
                                    Do
                                        If YukaGoseiDataX(3) = YukaGoseiDataX(i1) Then
                                            XWidth1(3) += Math.Abs(xx(i1) - yy(i1))
                                        End If
                                        i1 += 1
                                    Loop While i1 <= 9
                                End If

                            End If
                        End If
                    End If

                    ' Nesting continues only while each newly checked slot still equals slot 0. A
                    ' candidate that is 0 differs from slot 0, so it ends the search with no
                    ' second composition.
                    If YukaGoseiDataX(0) <> YukaGoseiDataX(3) Then

                    Else
                        If YukaGoseiDataX(0) = YukaGoseiDataX(4) Then
                        Else
                            If YukaGoseiDataX(1) = YukaGoseiDataX(4) Then

                            Else
                                If YukaGoseiDataX(2) = YukaGoseiDataX(4) Then
                                Else
                                    If YukaGoseiDataX(3) = YukaGoseiDataX(4) Then

                                    Else
                                        If YukaGoseiDataX(4) = 0 Then

                                        Else
                                            XWidth1(2) = xx(4)
                                            XWidth1(3) = yy(4)
                                            bango(1) = YukaGoseiDataX(4)
                                            bairitu(1) = YukaGoseiBairituX(4)
                                            i1 = 5
                                            Do
                                                If YukaGoseiDataX(4) = YukaGoseiDataX(i1) Then
                                                    XWidth1(3) += Math.Abs(xx(i1) - yy(i1))
                                                End If
                                                i1 += 1
                                            Loop While i1 <= 9
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        If YukaGoseiDataX(0) <> YukaGoseiDataX(4) Then

                        Else
                            If YukaGoseiDataX(0) = YukaGoseiDataX(5) Then
                            Else
                                If YukaGoseiDataX(1) = YukaGoseiDataX(5) Then

                                Else
                                    If YukaGoseiDataX(2) = YukaGoseiDataX(5) Then
                                    Else
                                        If YukaGoseiDataX(3) = YukaGoseiDataX(5) Then

                                        Else
                                            If YukaGoseiDataX(4) = YukaGoseiDataX(5) Then

                                            Else
                                                If YukaGoseiDataX(5) = 0 Then

                                                Else
                                                    ' Example: the numbers A, A, A, A, A, B make slot 5
                                                    ' the second composition, and its sum starts at slot
                                                    ' 6.
                                                    XWidth1(2) = xx(5)
                                                    XWidth1(3) = yy(5)
                                                    bango(1) = YukaGoseiDataX(5)
                                                    bairitu(1) = YukaGoseiBairituX(5)
                                                    i1 = 6
                                                    Do
                                                        If YukaGoseiDataX(5) = YukaGoseiDataX(i1) Then
                                                            XWidth1(3) += Math.Abs(xx(i1) - yy(i1))
                                                        End If
                                                        i1 += 1
                                                    Loop While i1 <= 9
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            If YukaGoseiDataX(0) <> YukaGoseiDataX(5) Then

                            Else
                                If YukaGoseiDataX(0) = YukaGoseiDataX(6) Then

                                Else
                                    If YukaGoseiDataX(1) = YukaGoseiDataX(6) Then
                                    Else
                                        If YukaGoseiDataX(2) = YukaGoseiDataX(6) Then

                                        Else
                                            If YukaGoseiDataX(3) = YukaGoseiDataX(6) Then
                                            Else
                                                If YukaGoseiDataX(4) = YukaGoseiDataX(6) Then
                                                Else
                                                    If YukaGoseiDataX(5) = YukaGoseiDataX(6) Then
                                                    Else
                                                        If YukaGoseiDataX(6) = 0 Then

                                                        Else
                                                            ' Slot 6 is the last slot that can start a second
                                                            ' composition, and its sum covers only slots 7 to 9.
                                                            XWidth1(2) = xx(6)
                                                            XWidth1(3) = yy(6)
                                                            bango(1) = YukaGoseiDataX(6)
                                                            bairitu(1) = YukaGoseiBairituX(6)
                                                            i1 = 7
                                                            Do
                                                                If YukaGoseiDataX(6) = YukaGoseiDataX(i1) Then
                                                                    XWidth1(3) += Math.Abs(xx(i1) - yy(i1))
                                                                End If
                                                                i1 += 1
                                                            Loop While i1 <= 9
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If



            '下フランジ側

            XWidth2(0) = xx2(0)
            ' Lower flange uses the same rules as the upper one, on xx2/yy2 and the Y composition
            ' arrays, and the result goes to XWidth2.
            XWidth2(1) = yy2(0)
            ' The lower flange's composition numbers come from the Y arrays filled during the i1 =
            ' 1 pass.
            bango2(0) = YukaGoseiDataY(0)
            bairitu2(0) = YukaGoseiBairituY(0)

            i1 = 1
            Do
                If YukaGoseiDataY(0) = YukaGoseiDataY(i1) Then
                    ' Lower flange slot lengths are summed the same way, each with its own
                    ' Math.Abs, so the direction of a span never reduces the total.
                    XWidth2(1) += Math.Abs(xx2(i1) - yy2(i1))
                End If
                i1 += 1
            Loop While i1 <= 9

            ' This is the same candidate search as on the upper flange. Slot 1 becomes the second
            ' lower composition when its number differs from slot 0 and is nonzero.
            If YukaGoseiDataY(0) = YukaGoseiDataY(1) Then
            Else


                ' A lower slot 1 equal to 0 leaves XWidth2(2), XWidth2(3), bango2(1) and
                ' bairitu2(1) at the zeros set at the start.
                If YukaGoseiDataY(1) = 0 Then

                Else
                    XWidth2(2) = xx2(1)
                    XWidth2(3) = yy2(1)
                    bango2(1) = YukaGoseiDataY(1)
                    bairitu2(1) = YukaGoseiBairituY(1)

                    i1 = 2

                    Do
                        If YukaGoseiDataY(1) = YukaGoseiDataY(i1) Then
                            XWidth2(3) += Math.Abs(xx2(i1) - yy2(i1))
                        End If
                        i1 += 1
                    Loop While i1 <= 9
                End If
            End If

            If YukaGoseiDataY(0) <> YukaGoseiDataY(1) Then
            Else

                If YukaGoseiDataY(0) = YukaGoseiDataY(2) Then
                Else
                    If YukaGoseiDataY(1) = YukaGoseiDataY(2) Then
                    Else
                        ' Lower chain: it is reached when slots 0 and 1 agree. A nonzero slot 2
                        ' with a new number becomes the second lower composition.
                        If YukaGoseiDataY(2) = 0 Then

                        Else
                            XWidth2(2) = xx2(2)
                            XWidth2(3) = yy2(2)
                            bango2(1) = YukaGoseiDataY(2)
                            bairitu2(1) = YukaGoseiBairituY(2)
                            i1 = 3
                            Do
                                If YukaGoseiDataY(2) = YukaGoseiDataY(i1) Then
                                    XWidth2(3) += Math.Abs(xx2(i1) - yy2(i1))
                                End If
                                i1 += 1
                            Loop While i1 <= 9
                        End If
                    End If
                End If

                If YukaGoseiDataY(0) <> YukaGoseiDataY(2) Then
                Else
                    If YukaGoseiDataY(0) = YukaGoseiDataY(3) Then
                    Else
                        If YukaGoseiDataY(1) = YukaGoseiDataY(3) Then

                        Else
                            If YukaGoseiDataY(2) = YukaGoseiDataY(3) Then
                            Else
                                If YukaGoseiDataY(3) = 0 Then

                                Else
                                    XWidth2(2) = xx2(3)
                                    XWidth2(3) = yy2(3)
                                    bango2(1) = YukaGoseiDataY(3)
                                    bairitu2(1) = YukaGoseiBairituY(3)
                                    i1 = 4
                                    Do
                                        If YukaGoseiDataY(3) = YukaGoseiDataY(i1) Then
                                            XWidth2(3) += Math.Abs(xx2(i1) - yy2(i1))
                                        End If
                                        i1 += 1
                                    Loop While i1 <= 9
                                End If

                            End If
                        End If
                    End If

                    If YukaGoseiDataY(0) <> YukaGoseiDataY(3) Then

                    Else
                        If YukaGoseiDataY(0) = YukaGoseiDataY(4) Then
                        Else
                            If YukaGoseiDataY(1) = YukaGoseiDataY(4) Then

                            Else
                                If YukaGoseiDataY(2) = YukaGoseiDataY(4) Then
                                Else
                                    If YukaGoseiDataY(3) = YukaGoseiDataY(4) Then

                                    Else
                                        If YukaGoseiDataY(4) = 0 Then

                                        Else
                                            XWidth2(2) = xx2(4)
                                            XWidth2(3) = yy2(4)
                                            bango2(1) = YukaGoseiDataY(4)
                                            bairitu2(1) = YukaGoseiBairituY(4)
                                            i1 = 5
                                            Do
                                                If YukaGoseiDataY(4) = YukaGoseiDataY(i1) Then
                                                    XWidth2(3) += Math.Abs(xx2(i1) - yy2(i1))
                                                End If
                                                i1 += 1
                                            Loop While i1 <= 9
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        If YukaGoseiDataY(0) <> YukaGoseiDataY(4) Then

                        Else
                            If YukaGoseiDataY(0) = YukaGoseiDataY(5) Then
                            Else
                                If YukaGoseiDataY(1) = YukaGoseiDataY(5) Then

                                Else
                                    If YukaGoseiDataY(2) = YukaGoseiDataY(5) Then
                                    Else
                                        If YukaGoseiDataY(3) = YukaGoseiDataY(5) Then

                                        Else
                                            If YukaGoseiDataY(4) = YukaGoseiDataY(5) Then

                                            Else
                                                If YukaGoseiDataY(5) = 0 Then

                                                Else
                                                    XWidth2(2) = xx2(5)
                                                    XWidth2(3) = yy2(5)
                                                    bango2(1) = YukaGoseiDataY(5)
                                                    bairitu2(1) = YukaGoseiBairituY(5)
                                                    i1 = 6
                                                    Do
                                                        If YukaGoseiDataY(5) = YukaGoseiDataY(i1) Then
                                                            XWidth2(3) += Math.Abs(xx2(i1) - yy2(i1))
                                                        End If
                                                        i1 += 1
                                                    Loop While i1 <= 9
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            If YukaGoseiDataY(0) <> YukaGoseiDataY(5) Then

                            Else
                                If YukaGoseiDataY(0) = YukaGoseiDataY(6) Then

                                Else
                                    If YukaGoseiDataY(1) = YukaGoseiDataY(6) Then
                                    Else
                                        If YukaGoseiDataY(2) = YukaGoseiDataY(6) Then

                                        Else
                                            If YukaGoseiDataY(3) = YukaGoseiDataY(6) Then
                                            Else
                                                If YukaGoseiDataY(4) = YukaGoseiDataY(6) Then
                                                Else
                                                    If YukaGoseiDataY(5) = YukaGoseiDataY(6) Then
                                                    Else
                                                        If YukaGoseiDataY(6) = 0 Then

                                                        Else
                                                            ' As on the upper side, slot 6 can start the second
                                                            ' lower composition, and only slots 7 to 9 extend
                                                            ' it.
                                                            XWidth2(2) = xx2(6)
                                                            XWidth2(3) = yy2(6)
                                                            bango2(1) = YukaGoseiDataY(6)
                                                            bairitu2(1) = YukaGoseiBairituY(6)

                                                            i1 = 7
                                                            Do
                                                                If YukaGoseiDataY(6) = YukaGoseiDataY(i1) Then
                                                                    XWidth2(3) += Math.Abs(xx2(i1) - yy2(i1))
                                                                End If
                                                                i1 += 1
                                                            Loop While i1 <= 9
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' Each side's weight is multiplier × width of its first composition plus multiplier ×
            ' width of its second. Example: upper is 1.0 × 200 + 0.5 × 100 = 250 and lower is 1.0
            ' × 300 = 300, so the upper side is kept. A tie also keeps the upper side.
            If (bairitu(0) * Math.Abs(XWidth1(0) - XWidth1(1)) + bairitu(1) * Math.Abs(XWidth1(2) - XWidth1(3))) <= (bairitu2(0) * Math.Abs(XWidth2(0) - XWidth2(1)) + bairitu2(1) * Math.Abs(XWidth2(2) - XWidth2(3))) Then
                ' The kept flange's slot-0 composition always becomes YukaBango(0) and
                ' YukaGoseiBairitu(0), whatever its width. After a horizontal section only XWidth1
                ' carries results, and YWidth1 keeps the zeros from the start.
                YukaBango(0) = bango(0)
                YukaGoseiBairitu(0) = bairitu(0)
                ' A second composition with zero width is cleared. YukaBango(1) and
                ' YukaGoseiBairitu(1) are set to 0, not left holding a number found only in the
                ' slot scan.
                If Math.Abs(XWidth1(2) - XWidth1(3)) > 0 Then
                    ' Only a second composition with nonzero width reaches this branch. A
                    ' zero-length second composition and an absent one both go to the Else branch.
                    YukaBango(1) = bango(1)
                    YukaGoseiBairitu(1) = bairitu(1)
                Else
                    YukaBango(1) = 0
                    YukaGoseiBairitu(1) = 0
                    ' The width pair is zeroed along with the number. For example, a pair 300, 300
                    ' has zero width and is reset to 0, 0.
                    XWidth1(2) = 0
                    XWidth1(3) = 0
                End If
            Else
                ' The lower side wins, so its spans are copied over XWidth1. Later code then
                ' always reads the chosen flange from XWidth1, whichever side it came from.
                YukaBango(0) = bango2(0)
                YukaGoseiBairitu(0) = bairitu2(0)
                ' The lower side's first-composition pair replaces XWidth1(0) and XWidth1(1).
                ' XWidth2 itself is left as computed.
                XWidth1(0) = XWidth2(0)
                XWidth1(1) = XWidth2(1)
                If Math.Abs(XWidth2(2) - XWidth2(3)) > 0 Then
                    YukaBango(1) = bango2(1)
                    YukaGoseiBairitu(1) = bairitu2(1)
                    ' The second lower composition also replaces XWidth1(2) and XWidth1(3). Once
                    ' the lower side wins, no upper-side value survives in XWidth1.
                    XWidth1(2) = XWidth2(2)
                    XWidth1(3) = XWidth2(3)
                Else
                    YukaBango(1) = 0
                    YukaGoseiBairitu(1) = 0
                    XWidth1(2) = 0
                    XWidth1(3) = 0
                End If
            End If
        ElseIf XWidth3(0) = XWidth3(1) Then

            '左フランジ側

            YWidth1(0) = W1(0)
            ' Vertical section line: left flange. The spans are along y and come from W1/V1, and
            ' the results are written to YWidth1 with the same slot rules as the horizontal case.
            YWidth1(1) = V1(0)
            ' Vertical section: the left flange is the first boundary line, so its numbers come
            ' from the X arrays, as for the upper flange.
            bango(0) = YukaGoseiDataX(0)
            bairitu(0) = YukaGoseiBairituX(0)

            i1 = 1
            Do
                If YukaGoseiDataX(0) = YukaGoseiDataX(i1) Then
                    ' Example: left spans 100..400 in slot 0 and 600..700 in slot 2, with the same
                    ' number, give YWidth1(0) = 100 and YWidth1(1) = 400 + 100 = 500, a width of
                    ' 400.
                    YWidth1(1) += Math.Abs(W1(i1) - V1(i1))
                End If
                i1 += 1
            Loop While i1 <= 9

            ' The same search for a second composition as above, over slots 1 to 6 of W1/V1.
            If YukaGoseiDataX(0) = YukaGoseiDataX(1) Then
            Else
                If YukaGoseiDataX(1) = 0 Then

                Else
                    ' Slot 1 starts the left flange's second composition when its number differs
                    ' from slot 0 and is nonzero. Its sum then runs over slots 2 to 9.
                    YWidth1(2) = W1(1)
                    YWidth1(3) = V1(1)
                    bango(1) = YukaGoseiDataX(1)
                    bairitu(1) = YukaGoseiBairituX(1)
                    i1 = 2
                    Do
                        If YukaGoseiDataX(1) = YukaGoseiDataX(i1) Then
                            YWidth1(3) += Math.Abs(W1(i1) - V1(i1))
                        End If
                        i1 += 1
                    Loop While i1 <= 9
                End If
            End If

            If YukaGoseiDataX(0) <> YukaGoseiDataX(1) Then
            Else

                ' This block is entered only while slots 0 and 1 agree, so slot 2 is the next
                ' candidate, as in the upper-flange chain.
                If YukaGoseiDataX(0) = YukaGoseiDataX(2) Then
                Else
                    If YukaGoseiDataX(1) = YukaGoseiDataX(2) Then
                    Else
                        If YukaGoseiDataX(2) = 0 Then

                        Else
                            YWidth1(2) = W1(2)
                            YWidth1(3) = V1(2)
                            bango(1) = YukaGoseiDataX(2)
                            bairitu(1) = YukaGoseiBairituX(2)
                            i1 = 3
                            Do
                                If YukaGoseiDataX(2) = YukaGoseiDataX(i1) Then
                                    YWidth1(3) += Math.Abs(W1(i1) - V1(i1))
                                End If
                                i1 += 1
                            Loop While i1 <= 9
                        End If
                    End If
                End If

                If YukaGoseiDataX(0) <> YukaGoseiDataX(2) Then
                Else
                    If YukaGoseiDataX(0) = YukaGoseiDataX(3) Then
                    Else
                        If YukaGoseiDataX(1) = YukaGoseiDataX(3) Then

                        Else
                            If YukaGoseiDataX(2) = YukaGoseiDataX(3) Then
                            Else
                                If YukaGoseiDataX(3) = 0 Then

                                Else
                                    YWidth1(2) = W1(3)
                                    YWidth1(3) = V1(3)
                                    bango(1) = YukaGoseiDataX(3)
                                    bairitu(1) = YukaGoseiBairituX(3)
                                    i1 = 4
                                    Do
                                        If YukaGoseiDataX(3) = YukaGoseiDataX(i1) Then
                                            YWidth1(3) += Math.Abs(W1(i1) - V1(i1))
                                        End If
                                        i1 += 1
                                    Loop While i1 <= 9
                                End If

                            End If
                        End If
                    End If

                    If YukaGoseiDataX(0) <> YukaGoseiDataX(3) Then

                    Else
                        If YukaGoseiDataX(0) = YukaGoseiDataX(4) Then
                        Else
                            If YukaGoseiDataX(1) = YukaGoseiDataX(4) Then

                            Else
                                If YukaGoseiDataX(2) = YukaGoseiDataX(4) Then
                                Else
                                    If YukaGoseiDataX(3) = YukaGoseiDataX(4) Then

                                    Else
                                        If YukaGoseiDataX(4) = 0 Then

                                        Else
                                            YWidth1(2) = W1(4)
                                            YWidth1(3) = V1(4)
                                            bango(1) = YukaGoseiDataX(4)
                                            bairitu(1) = YukaGoseiBairituX(4)
                                            i1 = 5
                                            Do
                                                If YukaGoseiDataX(4) = YukaGoseiDataX(i1) Then
                                                    YWidth1(3) += Math.Abs(W1(i1) - V1(i1))
                                                End If
                                                i1 += 1
                                            Loop While i1 <= 9
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        If YukaGoseiDataX(0) <> YukaGoseiDataX(4) Then

                        Else
                            If YukaGoseiDataX(0) = YukaGoseiDataX(5) Then
                            Else
                                If YukaGoseiDataX(1) = YukaGoseiDataX(5) Then

                                Else
                                    If YukaGoseiDataX(2) = YukaGoseiDataX(5) Then
                                    Else
                                        If YukaGoseiDataX(3) = YukaGoseiDataX(5) Then

                                        Else
                                            If YukaGoseiDataX(4) = YukaGoseiDataX(5) Then

                                            Else
                                                If YukaGoseiDataX(5) = 0 Then

                                                Else
                                                    YWidth1(2) = W1(5)
                                                    YWidth1(3) = V1(5)
                                                    bango(1) = YukaGoseiDataX(5)
                                                    bairitu(1) = YukaGoseiBairituX(5)
                                                    i1 = 6
                                                    Do
                                                        If YukaGoseiDataX(5) = YukaGoseiDataX(i1) Then
                                                            YWidth1(3) += Math.Abs(W1(i1) - V1(i1))
                                                        End If
                                                        i1 += 1
                                                    Loop While i1 <= 9
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            If YukaGoseiDataX(0) <> YukaGoseiDataX(5) Then

                            Else
                                If YukaGoseiDataX(0) = YukaGoseiDataX(6) Then

                                Else
                                    If YukaGoseiDataX(1) = YukaGoseiDataX(6) Then
                                    Else
                                        If YukaGoseiDataX(2) = YukaGoseiDataX(6) Then

                                        Else
                                            If YukaGoseiDataX(3) = YukaGoseiDataX(6) Then
                                            Else
                                                If YukaGoseiDataX(4) = YukaGoseiDataX(6) Then
                                                Else
                                                    If YukaGoseiDataX(5) = YukaGoseiDataX(6) Then
                                                    Else
                                                        If YukaGoseiDataX(6) = 0 Then

                                                        Else
                                                            ' Slot 6 is the deepest candidate for the left
                                                            ' flange's second composition; slots 7 to 9 only add
                                                            ' to sums.
                                                            YWidth1(2) = W1(6)
                                                            YWidth1(3) = V1(6)
                                                            bango(1) = YukaGoseiDataX(6)
                                                            bairitu(1) = YukaGoseiBairituX(6)
                                                            i1 = 7
                                                            Do
                                                                If YukaGoseiDataX(6) = YukaGoseiDataX(i1) Then
                                                                    YWidth1(3) += Math.Abs(W1(i1) - V1(i1))
                                                                End If
                                                                i1 += 1
                                                            Loop While i1 <= 9
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            '右フランジ側


            YWidth2(0) = W2(0)
            ' Right flange: W2/V2 and the Y composition arrays, with results in YWidth2.
            YWidth2(1) = V2(0)
            ' The right flange is the second boundary line, so its numbers come from the Y arrays.
            bango2(0) = YukaGoseiDataY(0)
            bairitu2(0) = YukaGoseiBairituY(0)

            i1 = 1
            Do
                If YukaGoseiDataY(0) = YukaGoseiDataY(i1) Then
                    YWidth2(1) += Math.Abs(W2(i1) - V2(i1))
                End If
                i1 += 1
            Loop While i1 <= 9

            If YukaGoseiDataY(0) = YukaGoseiDataY(1) Then
            Else
                ' A slot 1 equal to 0 leaves the right flange with no second composition.
                ' YWidth2(2) and YWidth2(3) then stay at the zeros set at the start.
                If YukaGoseiDataY(1) = 0 Then

                Else
                    YWidth2(2) = W2(1)
                    YWidth2(3) = V2(1)
                    bango2(1) = YukaGoseiDataY(1)
                    bairitu2(1) = YukaGoseiBairituY(1)
                    i1 = 2
                    Do
                        If YukaGoseiDataY(1) = YukaGoseiDataY(i1) Then
                            YWidth2(3) += Math.Abs(W2(i1) - V2(i1))
                        End If
                        i1 += 1
                    Loop While i1 <= 9
                End If
            End If

            If YukaGoseiDataY(0) <> YukaGoseiDataY(1) Then
            Else

                If YukaGoseiDataY(0) = YukaGoseiDataY(2) Then
                Else
                    If YukaGoseiDataY(1) = YukaGoseiDataY(2) Then
                    Else
                        If YukaGoseiDataY(2) = 0 Then

                        Else
                            YWidth2(2) = W2(2)
                            YWidth2(3) = V2(2)
                            bango2(1) = YukaGoseiDataY(2)
                            bairitu2(1) = YukaGoseiBairituY(2)
                            i1 = 3
                            Do
                                If YukaGoseiDataY(2) = YukaGoseiDataY(i1) Then
                                    YWidth2(3) += Math.Abs(W2(i1) - V2(i1))
                                End If
                                i1 += 1
                            Loop While i1 <= 9
                        End If
                    End If
                End If

                If YukaGoseiDataY(0) <> YukaGoseiDataY(2) Then
                Else
                    If YukaGoseiDataY(0) = YukaGoseiDataY(3) Then
                    Else
                        If YukaGoseiDataY(1) = YukaGoseiDataY(3) Then

                        Else
                            If YukaGoseiDataY(2) = YukaGoseiDataY(3) Then
                            Else
                                If YukaGoseiDataY(3) = 0 Then

                                Else
                                    YWidth2(2) = W2(3)
                                    YWidth2(3) = V2(3)
                                    bango2(1) = YukaGoseiDataY(3)
                                    bairitu2(1) = YukaGoseiBairituY(3)
                                    i1 = 4
                                    Do
                                        If YukaGoseiDataY(3) = YukaGoseiDataY(i1) Then
                                            YWidth2(3) += Math.Abs(W2(i1) - V2(i1))
                                        End If
                                        i1 += 1
                                    Loop While i1 <= 9
                                End If

                            End If
                        End If
                    End If

                    If YukaGoseiDataY(0) <> YukaGoseiDataY(3) Then

                    Else
                        If YukaGoseiDataY(0) = YukaGoseiDataY(4) Then
                        Else
                            If YukaGoseiDataY(1) = YukaGoseiDataY(4) Then

                            Else
                                If YukaGoseiDataY(2) = YukaGoseiDataY(4) Then
                                Else
                                    If YukaGoseiDataY(3) = YukaGoseiDataY(4) Then

                                    Else
                                        If YukaGoseiDataY(4) = 0 Then

                                        Else
                                            YWidth2(2) = W2(4)
                                            YWidth2(3) = V2(4)
                                            bango2(1) = YukaGoseiDataY(4)
                                            bairitu2(1) = YukaGoseiBairituY(4)
                                            i1 = 5
                                            Do
                                                If YukaGoseiDataY(4) = YukaGoseiDataY(i1) Then
                                                    YWidth2(3) += Math.Abs(W2(i1) - V2(i1))
                                                End If
                                                i1 += 1
                                            Loop While i1 <= 9
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        If YukaGoseiDataY(0) <> YukaGoseiDataY(4) Then

                        Else
                            If YukaGoseiDataY(0) = YukaGoseiDataY(5) Then
                            Else
                                If YukaGoseiDataY(1) = YukaGoseiDataY(5) Then

                                Else
                                    If YukaGoseiDataY(2) = YukaGoseiDataY(5) Then
                                    Else
                                        If YukaGoseiDataY(3) = YukaGoseiDataY(5) Then

                                        Else
                                            If YukaGoseiDataY(4) = YukaGoseiDataY(5) Then

                                            Else
                                                If YukaGoseiDataY(5) = 0 Then

                                                Else
                                                    YWidth2(2) = W2(5)
                                                    YWidth2(3) = V2(5)
                                                    bango2(1) = YukaGoseiDataY(5)
                                                    bairitu2(1) = YukaGoseiBairituY(5)
                                                    i1 = 6
                                                    Do
                                                        If YukaGoseiDataY(5) = YukaGoseiDataY(i1) Then
                                                            YWidth2(3) += Math.Abs(W2(i1) - V2(i1))
                                                        End If
                                                        i1 += 1
                                                    Loop While i1 <= 9
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            If YukaGoseiDataY(0) <> YukaGoseiDataY(5) Then

                            Else
                                If YukaGoseiDataY(0) = YukaGoseiDataY(6) Then

                                Else
                                    If YukaGoseiDataY(1) = YukaGoseiDataY(6) Then
                                    Else
                                        If YukaGoseiDataY(2) = YukaGoseiDataY(6) Then

                                        Else
                                            If YukaGoseiDataY(3) = YukaGoseiDataY(6) Then
                                            Else
                                                If YukaGoseiDataY(4) = YukaGoseiDataY(6) Then
                                                Else
                                                    If YukaGoseiDataY(5) = YukaGoseiDataY(6) Then
                                                    Else
                                                        If YukaGoseiDataY(6) = 0 Then

                                                        Else
                                                            YWidth2(2) = W2(6)
                                                            YWidth2(3) = V2(6)
                                                            bango2(1) = YukaGoseiDataY(6)
                                                            bairitu2(1) = YukaGoseiBairituY(6)
                                                            i1 = 7
                                                            Do
                                                                If YukaGoseiDataY(6) = YukaGoseiDataY(i1) Then
                                                                    YWidth2(3) += Math.Abs(W2(i1) - V2(i1))
                                                                End If
                                                                i1 += 1
                                                            Loop While i1 <= 9
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' The same weighted comparison for the vertical case. A tie keeps the left flange.
            If (bairitu(0) * Math.Abs(YWidth1(0) - YWidth1(1)) + bairitu(1) * Math.Abs(YWidth1(2) - YWidth1(3))) <= (bairitu2(0) * Math.Abs(YWidth2(0) - YWidth2(1)) + bairitu2(1) * Math.Abs(YWidth2(2) - YWidth2(3))) Then
                ' YWidth1 and the composition results are written only in this vertical branch.
                ' After a vertical section, XWidth1 keeps the zeros from the start.
                YukaBango(0) = bango(0)
                YukaGoseiBairitu(0) = bairitu(0)
                ' Example: a left second composition spanning 200..200 has zero width.
                ' YukaBango(1) and YukaGoseiBairitu(1) become 0, and YWidth1(2) and YWidth1(3) are
                ' reset.
                If Math.Abs(YWidth1(2) - YWidth1(3)) > 0 Then
                    YukaBango(1) = bango(1)
                    YukaGoseiBairitu(1) = bairitu(1)
                Else
                    YukaBango(1) = 0
                    YukaGoseiBairitu(1) = 0
                    YWidth1(2) = 0
                    YWidth1(3) = 0
                End If
            Else
                ' The right side wins, so its spans are copied over YWidth1. YWidth1 then always
                ' holds the chosen flange.
                YukaBango(0) = bango2(0)
                YukaGoseiBairitu(0) = bairitu2(0)
                ' The right flange's first-composition pair overwrites YWidth1(0) and YWidth1(1).
                ' YWidth2 keeps its own values.
                YWidth1(0) = YWidth2(0)
                YWidth1(1) = YWidth2(1)
                If Math.Abs(YWidth2(2) - YWidth2(3)) > 0 Then
                    YukaBango(1) = bango2(1)
                    YukaGoseiBairitu(1) = bairitu2(1)
                    ' Entries 2 and 3 are replaced too, either by the right flange's second span
                    ' or by zeros, so nothing from the left flange remains in YWidth1.
                    YWidth1(2) = YWidth2(2)
                    YWidth1(3) = YWidth2(3)
                Else
                    YukaBango(1) = 0
                    YukaGoseiBairitu(1) = 0
                    YWidth1(2) = 0
                    YWidth1(3) = 0
                End If
            End If

        End If

    End Sub

End Module
End Namespace
