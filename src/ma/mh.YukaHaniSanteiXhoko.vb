Imports KabeChk6
Namespace Global.ma
Partial Module mh
    ''' <summary>
    ''' Runs only for the current storey (Kaisu). It cuts two reference lines against type-13
    ''' outline segments and pairs the crossings into widths. It groups the widths by tag and keeps
    ''' the line whose weighted width sum is smaller. Results go to YukaBango, YukaGoseiBairitu and
    ''' XWidth1. YukaBango and YukaGoseiBairitu are only written when the first reference line is
    ''' horizontal.
    ''' </summary>
    Public Sub YukaHaniSanteiXhoko()

        Dim Kakudo As Single = 0.0
        ' Kasanel and Kakudo are overwritten by every segment in a group that yields a crossing.
        ' Each pair taken from that group is tagged with the values of its last crossing segment.
        Dim Kasanel As String = "" '中心線でチェック済みが1、付加線でチェック済みが2

        ' The tag and factor arrays and the width slots below have 10 entries (0 to 9), matching
        ' the JUN3 < 10 cap on accepted widths per reference line.
        Dim KasaneKakudo(9) As Object
        ' Kasane holds one tag per accepted width of the first reference line, in the order the
        ' widths were accepted, and KasaneKakudo holds the factor beside it. These are local
        ' Object arrays, so every slot starts as Nothing on each call. The pairing loop never
        ' writes slots at or beyond the final JUN3.
        Dim Kasane(9) As Object

        ' For a horizontal first reference line, SaniteiXw3 receives the start and SaniteiYw3 the
        ' end of each pair, both measured along x. For a vertical one, the start goes to
        ' SaniteiYw2 and the end to SaniteiXw2. The range test and the grouping code below read
        ' SaniteiXw3 and SaniteiYw3.
        Dim SaniteiXw3(9) As Object
        Dim SaniteiYw2(9) As Object
        Dim SaniteiYw3(9) As Object
        Dim SaniteiXw2(9) As Object

        ' These are the second-line counterparts of Kasane and KasaneKakudo. They are filled only
        ' while i2 = 1 and are grouped separately into KouteikanYukaBan2 and KouteikanYukaKakudo2.
        Dim KasaneKakudo2(9) As Object
        Dim Kasane2(9) As Object

        ' These are the second-line counterparts of the width slots. SaniteiXSV3 and SaniteiYSV3
        ' take start and end for a horizontal first line; SaniteiYSV2 and SaniteiXSV2 take them
        ' for a vertical one.
        Dim SaniteiXSV3(9) As Object
        Dim SaniteiYSV2(9) As Object
        Dim SaniteiYSV3(9) As Object
        Dim SaniteiXSV2(9) As Object

        ' This is the absolute tolerance on the determinant. It is assigned 0.000001 just before
        ' the reference-line loop and applies to both lines.
        Dim CnN1 As Double

        ' This workspace is shared by both lines. aa and ba are direction components; a1, b1 and
        ' e2 describe the reference line; c1, d1 and e1 describe the current segment. Det is their
        ' determinant, and Xsv and Ysv hold the truncated crossing.
        Dim aa1, ba1, aa2, ba2, a1, b1, c1, d1, e1, e2, Det, Xsv, Ysv As Double
        ' These are the endpoints of the current segment, copied from CadData columns 1 to 4
        ' (start x, start y, end x, end y). Because they are Object values, the subtractions and
        ' products that use them are resolved at run time.
        Dim ax1, ay1, bx1, by1 As Object
        ' These are the endpoints of the current reference line, read from XWidth3 and YWidth3.
        ' The caller must fill these before this method runs; only indices 0 to 3 are read.
        Dim ax3, ay3, ax4, ay4 As Object

        ' There are four group slots per reference line. A fifth distinct tag is dropped.
        Dim KouteikanYukaBan(3) As Object
        ' This holds the per-group result for the first line. Slot g holds the tag and factor of
        ' group g, and group g's span is XWidth1(2g) to XWidth1(2g+1).
        Dim KouteikanYukaKakudo(3) As Object
        ' This holds the same per-group tag and factor for the second line, paired with
        ' XWidth2(2g) and XWidth2(2g+1).
        Dim KouteikanYukaBan2(3) As Object
        Dim KouteikanYukaKakudo2(3) As Object

        LLL = 0
        MMM = 0

        ' JUN counts the groups already opened for the line being grouped. It starts at 1 because
        ' group 0 is always opened from slot 0. Only the JUN = 1, 2 and 3 branches raise it, so it
        ' never goes past 4.
        Dim JUN As Object
        Dim i, j, k As Integer
        ' This is the number of start/end pairs in the current group's crossing list. It is
        ' recomputed for each group j.
        Dim JUN2 As Integer = 0
        ' JUN3 is the next free width slot for the current reference line. It is also the count of
        ' widths accepted so far and ends between 0 and 10.
        Dim JUN3 As Integer
        Dim i2 As Integer

        ' Groups 0 to 3 each use a start/end pair here. Zeroing makes unused groups give |0 - 0| =
        ' 0, so they add nothing to the weighted sums below.
        For i = 0 To 7
            XWidth1(i) = 0
            YWidth1(i) = 0
            XWidth2(i) = 0
            YWidth2(i) = 0
        Next

        ' Unused groups must have factor 0 so they add nothing to the comparison. Their floor
        ' number must be 0 so nothing stale is copied out.
        For i = 0 To 3
            KouteikanYukaBan(i) = 0
            KouteikanYukaKakudo(i) = 0
            KouteikanYukaBan2(i) = 0
            KouteikanYukaKakudo2(i) = 0
        Next


        '       判定用直線との交点を求める。

        '①直線上の２点sv(1)、ev(0)を通る方程式
        CnN1 = 0.000001

        ' i2 = 0 uses XWidth3/YWidth3 points 0 and 1; i2 = 1 uses points 2 and 3.
        For i2 = 0 To 1

            ' Reset per reference line, not per group. The 10 slots fill across all groups j in
            ' order.
            JUN3 = 0
            ' Points 0 and 1 (first pass) or points 2 and 3 (second pass) define an unbounded
            ' reference line. The crossing tests below bound only the segment, not this line, so
            ' crossings beyond these two points are still found. Only the later XhokoMin..XhokoMax
            ' test limits them.
            ax3 = XWidth3(i2 * 2)
            ay3 = YWidth3(i2 * 2)
            ax4 = XWidth3((i2 * 2) + 1)
            ay4 = YWidth3((i2 * 2) + 1)

            ' This writes the reference line as a1*x + b1*y + e2 = 0. For example, (0,0)-(1000,0)
            ' gives a1 = 0, b1 = 1000, e2 = 0, so 1000*y = 0.
            aa2 = ax4 - ax3
            ba2 = ay4 - ay3
            ' For the vertical line (200,0)-(200,800), aa2 = 0, ba2 = 800, a1 = -800, b1 = 0 and
            ' e2 = 200*800 - 200*0 = 160000. So -800x + 160000 = 0, which gives x = 200.
            a1 = -ba2
            b1 = aa2
            ' e2 is the 2D cross product of the two points. Swapping the points flips the sign of
            ' a1, b1 and e2 together. That describes the same line, and Det and both numerators
            ' flip too, so the crossing is unchanged.
            e2 = ax3 * ay4 - ax4 * ay3

            ' ListBox2 is cleared for each group j, so a width pair never joins crossings from two
            ' different groups.
            For j = 1 To YukaGoseiCount

                ' ListBox2 on the main form serves as the scratch list for one group's crossings.
                ' The pairing below reads its items by index, so pairs follow the order in which
                ' the items sit in that list.
                My.Forms.maincad.ListBox2.Refresh()      '全項目削除
                My.Forms.maincad.ListBox2.Items.Clear()

                ' Every record is scanned once for each group j. A record whose column 9 matches
                ' no number in 1..YukaGoseiCount is never cut.
                For i = 1 To LineCount
                    ' Only type-13 records on the current storey (column 8 = Kaisu) and in group j
                    ' (column 9) are cut.
                    If CadData(i, 0) = 13 And CadData(i, 8) = Kaisu And CadData(i, 9) = j Then
                        ' These values are copied for the coefficient arithmetic. The endpoint
                        ' range tests below read the same CadData cells directly.
                        ax1 = CadData(i, 1)
                        ay1 = CadData(i, 2)
                        bx1 = CadData(i, 3)
                        by1 = CadData(i, 4)

                        ' This writes the segment the same way, as c1*x + d1*y + e1 = 0.
                        aa1 = bx1 - ax1
                        ' This is the segment's direction from start to end. A zero-length segment
                        ' gives c1 = d1 = 0 and therefore Det = a1*0 - 0*b1 = 0, so it is skipped
                        ' as parallel.
                        ba1 = by1 - ay1

                        c1 = -ba1
                        d1 = aa1
                        ' e1 is built the same way as e2, so both equations share one sign
                        ' convention and the Cramer formulas below apply unchanged.
                        e1 = ax1 * by1 - bx1 * ay1

                        ' Cramer's rule. Against the (0,0)-(1000,0) line, segment
                        ' (500,-100)-(500,200) gives c1 = -300, d1 = 0, e1 = 150000 and Det =
                        ' 300000. That yields Xsv = 500, Ysv = 0.
                        Det = a1 * d1 - c1 * b1
                        ' The threshold is absolute and compared against a product of coordinate
                        ' differences. Near-parallel segments with short extents are therefore
                        ' skipped as parallel too.
                        If Math.Abs(Det) < CnN1 Then
                            '平行
                        Else
                            '未知数求解
                            '交点を求める
                            Xsv = Fix((b1 * e1 - d1 * e2) / Det)
                            ' Fix truncates toward zero: 123.7 becomes 123 and -5.6 becomes -5.
                            ' The endpoint tests below use the truncated value.
                            Ysv = Fix((c1 * e2 - a1 * e1) / Det)

                            '両点を含む場合を探す
                            If CadData(i, 1) < CadData(i, 3) Then
                                ' The bounds are strict. A crossing at or beyond an endpoint is
                                ' rejected, so a crossing on a vertex shared by two segments
                                ' counts for neither. A truncated value that lands on an endpoint
                                ' is also rejected. When both x ends are equal, the x test is
                                ' skipped and only y decides.
                                If Xsv <= CadData(i, 1) Or CadData(i, 3) <= Xsv Then
                                    ' Continue For moves on to the next record i. Nothing from
                                    ' this segment is added to ListBox2, and Kasanel and Kakudo
                                    ' keep the values from an earlier crossing.
                                    Continue For    'この線分は交点を持たないのでチェック中止
                                End If
                            ElseIf CadData(i, 1) > CadData(i, 3) Then
                                ' This branch handles a segment drawn from larger x to smaller x.
                                ' Take (700,-50)-(300,50) against the (0,0)-(1000,0) line: c1 =
                                ' -100, d1 = -400, e1 = 50000, Det = 100000, Xsv = 500 and Ysv =
                                ' 0. Then 300 < 500 < 700, so the crossing is kept.
                                If Xsv <= CadData(i, 3) Or CadData(i, 1) <= Xsv Then
                                    Continue For    'この線分は交点を持たないのでチェック中止
                                End If
                            End If

                            ' Same strict test on y. It is skipped when the segment is horizontal.
                            If CadData(i, 2) < CadData(i, 4) Then
                                ' For the segment (500,-100)-(500,200) with crossing (500,0), the
                                ' test is -100 < 0 < 200, so the crossing is kept. For the segment
                                ' (500,0)-(500,200), Ysv = 0 equals the start y, so it is dropped.
                                If Ysv <= CadData(i, 2) Or CadData(i, 4) <= Ysv Then
                                    Continue For    'この線分は交点を持たないのでチェック中止
                                End If
                            ElseIf CadData(i, 2) > CadData(i, 4) Then
                                ' This mirrors the test above for segments drawn from larger y to
                                ' smaller y.
                                If Ysv <= CadData(i, 4) Or CadData(i, 2) <= Ysv Then
                                    Continue For    'この線分は交点を持たないのでチェック中止
                                End If
                            End If

                            '--------------------------------------------------------------------------
                            'ここまで来たということは交点を求めることが出来たということ

                            Kasanel = CadData(i, 10)

                            ' This line is reached only after both bound tests pass, so Kasanel
                            ' and Kakudo always come from a segment whose crossing lies strictly
                            ' inside it. Assigning to the Single Kakudo narrows the column-6 value
                            ' before it is stored as a group factor.
                            Kakudo = CadData(i, 6)          '単品図では常に0が入る中心注釈の場合、角度が入る

                            ' Only the coordinate along the reference line is kept. Both passes
                            ' follow the orientation of the first reference line (points 0 and 1).
                            ' If that line is neither horizontal nor vertical, nothing is added
                            ' and no widths come out.
                            If YWidth3(0) = YWidth3(1) Then
                                ' Stored as value*10 + 500000 and decoded later as (Val -
                                ' 500000)/10. For example, -250 is stored as 497500 and decodes
                                ' back to -250.
                                My.Forms.maincad.ListBox2.Items.Add(Xsv * 10 + 500000)
                            ElseIf XWidth3(0) = XWidth3(1) Then
                                ' For a vertical first line, the crossing's y coordinate is stored
                                ' with the same encoding. Ysv was truncated, so the stored value
                                ' is a whole number ending in 0 and decodes back exactly.
                                My.Forms.maincad.ListBox2.Items.Add(Ysv * 10 + 500000)
                            End If
                        End If

                    End If
                Next

                ' Consecutive items 0-1, 2-3, … form start/end pairs. With an odd count the last
                ' crossing is dropped; 5 crossings give 2 pairs.
                If My.Forms.maincad.ListBox2.Items.Count >= 2 Then
                    JUN2 = Fix(My.Forms.maincad.ListBox2.Items.Count / 2)
                    ' Pair k reads items 2k-2 and 2k-1. For example, k = 1 reads items 0 and 1,
                    ' and k = 3 reads items 4 and 5.
                    For k = 1 To JUN2
                        ' i2 selects which set of slot arrays receives the pair. JUN3 was reset
                        ' for this line, so each line's slots start at 0.
                        If i2 = 0 Then
                            ' Pairs after the tenth accepted width on this reference line are
                            ' ignored.
                            If JUN3 < 10 Then
                                If YWidth3(0) = YWidth3(1) Then
                                    ' Val parses the item's text back to a number; for the item
                                    ' 497500 it gives (497500 - 500000)/10 = -250. The earlier
                                    ' item becomes the start and the later one the end, so list
                                    ' order decides which is which.
                                    SaniteiXw3(JUN3) = (Val(My.Forms.maincad.ListBox2.Items(k * 2 - 2).ToString) - 500000) / 10
                                    SaniteiYw3(JUN3) = (Val(My.Forms.maincad.ListBox2.Items(k * 2 - 1).ToString) - 500000) / 10
                                ElseIf XWidth3(0) = XWidth3(1) Then
                                    ' For a vertical first line, the earlier item is written to
                                    ' SaniteiYw2 and the later one to SaniteiXw2.
                                    SaniteiYw2(JUN3) = (Val(My.Forms.maincad.ListBox2.Items(k * 2 - 2).ToString) - 500000) / 10
                                    SaniteiXw2(JUN3) = (Val(My.Forms.maincad.ListBox2.Items(k * 2 - 1).ToString) - 500000) / 10
                                End If

                                ' Both ends must lie strictly inside XhokoMin..XhokoMax widened by
                                ' SakuzuGosa on each side. A rejected pair does not advance JUN3,
                                ' so the next pair overwrites the same slot.
                                If XhokoMin - SakuzuGosa < SaniteiXw3(JUN3) And XhokoMax + SakuzuGosa > SaniteiXw3(JUN3) And XhokoMin - SakuzuGosa < SaniteiYw3(JUN3) And XhokoMax + SakuzuGosa > SaniteiYw3(JUN3) Then
                                    ' Example: with XhokoMin = 0, XhokoMax = 1000 and SakuzuGosa =
                                    ' 5, the pair 100..400 is kept because -5 < 100 < 1005 and -5
                                    ' < 400 < 1005. The pair 1003..1010 is rejected because 1010
                                    ' is not below 1005.
                                    Kasane(JUN3) = Kasanel
                                    KasaneKakudo(JUN3) = Kakudo
                                    ' Advancing JUN3 commits the slot. Once JUN3 reaches 10, the
                                    ' JUN3 < 10 guard drops every later pair of this line,
                                    ' including pairs from later groups j.
                                    JUN3 = JUN3 + 1
                                End If

                            End If
                        ElseIf i2 = 1 Then
                            ' The second line follows the same per-pair steps, writing the SV slot
                            ' arrays and Kasane2 and KasaneKakudo2.
                            If JUN3 < 10 Then
                                If YWidth3(0) = YWidth3(1) Then
                                    SaniteiXSV3(JUN3) = (Val(My.Forms.maincad.ListBox2.Items(k * 2 - 2).ToString) - 500000) / 10
                                    SaniteiYSV3(JUN3) = (Val(My.Forms.maincad.ListBox2.Items(k * 2 - 1).ToString) - 500000) / 10
                                ElseIf XWidth3(0) = XWidth3(1) Then
                                    SaniteiYSV2(JUN3) = (Val(My.Forms.maincad.ListBox2.Items(k * 2 - 2).ToString) - 500000) / 10
                                    SaniteiXSV2(JUN3) = (Val(My.Forms.maincad.ListBox2.Items(k * 2 - 1).ToString) - 500000) / 10
                                End If

                                ' Same range rule for the second reference line, filling its own
                                ' slots.
                                If XhokoMin - SakuzuGosa < SaniteiXSV3(JUN3) And XhokoMax + SakuzuGosa > SaniteiXSV3(JUN3) And XhokoMin - SakuzuGosa < SaniteiYSV3(JUN3) And XhokoMax + SakuzuGosa > SaniteiYSV3(JUN3) Then
                                    Kasane2(JUN3) = Kasanel
                                    KasaneKakudo2(JUN3) = Kakudo
                                    JUN3 = JUN3 + 1
                                End If
                            End If
                        End If
                    Next
                End If

            Next j
        Next i2
        '===============================================================================================


        If YWidth3(0) = YWidth3(1) Then

            ' Grouping runs only when the first reference line is horizontal. Otherwise only the
            ' zeroing above has taken effect.
            XWidth1(0) = SaniteiXw3(0)          '1本目
            ' Group 0 opens with slot 0's pair: XWidth1(0) is its start and XWidth1(1) its end.
            ' The loop below extends the end.
            XWidth1(1) = SaniteiYw3(0)

            ' Slot 0's tag and factor are taken without the tag-0 test that later slots get, so
            ' group 0 can carry tag 0.
            KouteikanYukaBan(0) = Kasane(0)
            KouteikanYukaKakudo(0) = KasaneKakudo(0)

            '配列をそのまま代入
            JUN = 1

            ' Group 0's end is extended by the widths of all later slots with the same tag. For
            ' example, slot 0 = 100..400 plus a same-tag slot of width 50 gives an end of 450 and
            ' a width of 350, assuming end >= start.
            For k = 1 To 9
                If Kasane(0) = Kasane(k) Then
                    ' Each same-tag slot adds only its length, |start - end|. Its position is not
                    ' used, so the group stays one span anchored at slot 0's start.
                    XWidth1(1) = XWidth1(1) + Math.Abs(SaniteiXw3(k) - SaniteiYw3(k))
                End If
            Next

            ' A slot 1 with slot 0's tag was already added into group 0 above.
            If Kasane(0) = Kasane(1) Then
                '考慮ない（スキップ）
            Else

                ' Tag 0 never starts a group.
                If Kasane(1) = 0 Then
                    ' Jumping past the rest of the slot-1 handling leaves JUN at 1. The first
                    ' later slot with a new nonzero tag then fills group 1 instead.
                    GoTo TUIKA1
                End If

                ' Slot 1 has a new nonzero tag, so it opens group 1 in XWidth1(2) and XWidth1(3).
                XWidth1(2) = SaniteiXw3(1)
                XWidth1(3) = SaniteiYw3(1)

                KouteikanYukaBan(1) = Kasane(1)
                KouteikanYukaKakudo(1) = KasaneKakudo(1)

                ' JUN counts groups used so far. It also picks the next free start/end pair: 1
                ' means XWidth1(2,3), 2 means (4,5), 3 means (6,7).
                JUN = JUN + 1

                ' Only slots 2 to 9 are scanned, because slots 0 and 1 already belong to groups 0
                ' and 1.
                For k = 2 To 9
                    If Kasane(1) = Kasane(k) Then
                        XWidth1(3) = XWidth1(3) + Math.Abs(SaniteiXw3(k) - SaniteiYw3(k))
                    End If
                Next
            End If
' Control reaches this label both by falling through and by the jump taken when slot 1's tag is 0.
TUIKA1:

            ' From here on, each slot up to 6 starts a new group only if its tag is nonzero and
            ' differs from every earlier slot. Each group's sum loop scans only later slots, so no
            ' width is counted twice.
            If Kasane(0) = Kasane(2) Then
            Else
                ' Comparing with slot 1 is also correct when slot 1 opened no group. If slot 1
                ' matched slot 0, an equal slot 2 was already caught by the test above. If slot 1
                ' was tag 0, an equal slot 2 is tag 0 and would be skipped anyway.
                If Kasane(1) = Kasane(2) Then
                Else
                    If Kasane(2) = 0 Then
                    Else
                        ' Example: tags 7, 7, 9, 0, 9 sit in slots 0 to 4, and no later slot
                        ' matches. Slot 1 joins group 0, so JUN is still 1 here, and slot 2 opens
                        ' group 1 at 300..450. The loop adds slot 4's length of 40 (600..640),
                        ' giving an end of 490, and JUN becomes 2.
                        If JUN = 1 Then
                            XWidth1(2) = SaniteiXw3(2)
                            XWidth1(3) = SaniteiYw3(2)

                            KouteikanYukaBan(1) = Kasane(2)
                            KouteikanYukaKakudo(1) = KasaneKakudo(2)

                            JUN = JUN + 1
                            For k = 3 To 9
                                If Kasane(2) = Kasane(k) Then
                                    XWidth1(3) = XWidth1(3) + Math.Abs(SaniteiXw3(k) - SaniteiYw3(k))
                                End If
                            Next
                        ElseIf JUN = 2 Then
                            ' JUN = 2 means slot 1 already opened group 1, so slot 2 opens group 2
                            ' in XWidth1(4) and XWidth1(5).
                            XWidth1(4) = SaniteiXw3(2)
                            XWidth1(5) = SaniteiYw3(2)

                            KouteikanYukaBan(2) = Kasane(2)
                            KouteikanYukaKakudo(2) = KasaneKakudo(2)

                            JUN = JUN + 1
                            For k = 3 To 9
                                If Kasane(2) = Kasane(k) Then
                                    XWidth1(5) = XWidth1(5) + Math.Abs(SaniteiXw3(k) - SaniteiYw3(k))
                                End If
                            Next
                        End If
                    End If
                End If
            End If
            '--------------------------------------------------------
            If Kasane(0) = Kasane(3) Then
            Else
                ' Slot 3 is compared with every earlier slot. If its tag is new and nonzero, it
                ' opens group 1, 2 or 3, depending on how many groups slots 1 and 2 opened.
                If Kasane(1) = Kasane(3) Then
                Else
                    If Kasane(2) = Kasane(3) Then
                    Else
                        If Kasane(3) = 0 Then
                        Else
                            ' When JUN is already 4, none of these branches runs and this tag is
                            ' dropped.
                            If JUN = 1 Then
                                XWidth1(2) = SaniteiXw3(3)
                                XWidth1(3) = SaniteiYw3(3)

                                KouteikanYukaBan(1) = Kasane(3)
                                KouteikanYukaKakudo(1) = KasaneKakudo(3)

                                JUN = JUN + 1
                                For k = 4 To 9
                                    If Kasane(3) = Kasane(k) Then
                                        XWidth1(3) = XWidth1(3) + Math.Abs(SaniteiXw3(k) - SaniteiYw3(k))
                                    End If
                                Next
                            ElseIf JUN = 2 Then
                                XWidth1(4) = SaniteiXw3(3)
                                XWidth1(5) = SaniteiYw3(3)

                                KouteikanYukaBan(2) = Kasane(3)
                                KouteikanYukaKakudo(2) = KasaneKakudo(3)

                                JUN = JUN + 1
                                For k = 4 To 9
                                    If Kasane(3) = Kasane(k) Then
                                        XWidth1(5) = XWidth1(5) + Math.Abs(SaniteiXw3(k) - SaniteiYw3(k))
                                    End If
                                Next
                            ElseIf JUN = 3 Then
                                ' JUN = 3 is reachable here only when slots 1 and 2 both opened
                                ' groups. Slot 3 then fills the last pair, XWidth1(6) and
                                ' XWidth1(7).
                                XWidth1(6) = SaniteiXw3(3)
                                XWidth1(7) = SaniteiYw3(3)

                                KouteikanYukaBan(3) = Kasane(3)
                                KouteikanYukaKakudo(3) = KasaneKakudo(3)

                                JUN = JUN + 1
                                For k = 4 To 9
                                    If Kasane(3) = Kasane(k) Then
                                        XWidth1(7) = XWidth1(7) + Math.Abs(SaniteiXw3(k) - SaniteiYw3(k))
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            End If
            '--------------------------------------------------------
            If Kasane(0) = Kasane(4) Then
            Else
                If Kasane(1) = Kasane(4) Then
                Else
                    If Kasane(2) = Kasane(4) Then
                    Else
                        If Kasane(3) = Kasane(4) Then
                        Else
                            If Kasane(4) = 0 Then
                            Else
                                ' JUN reaches 4 once slots 1, 2 and 3 have each opened a group. A
                                ' new tag in this slot then has no group left, and its width is
                                ' counted nowhere.
                                If JUN = 1 Then
                                    XWidth1(2) = SaniteiXw3(4)
                                    XWidth1(3) = SaniteiYw3(4)

                                    KouteikanYukaBan(1) = Kasane(4)
                                    KouteikanYukaKakudo(1) = KasaneKakudo(4)

                                    JUN = JUN + 1
                                    ' The sum loop for slot 4 starts at slot 5. Any earlier slot
                                    ' with the same tag would have kept slot 4 from opening a
                                    ' group through the equality checks above.
                                    For k = 5 To 9
                                        If Kasane(4) = Kasane(k) Then
                                            XWidth1(3) = XWidth1(3) + Math.Abs(SaniteiXw3(k) - SaniteiYw3(k))
                                        End If
                                    Next
                                ElseIf JUN = 2 Then
                                    XWidth1(4) = SaniteiXw3(4)
                                    XWidth1(5) = SaniteiYw3(4)

                                    KouteikanYukaBan(2) = Kasane(4)
                                    KouteikanYukaKakudo(2) = KasaneKakudo(4)

                                    JUN = JUN + 1
                                    For k = 5 To 9
                                        If Kasane(4) = Kasane(k) Then
                                            XWidth1(5) = XWidth1(5) + Math.Abs(SaniteiXw3(k) - SaniteiYw3(k))
                                        End If
                                    Next
                                ElseIf JUN = 3 Then
                                    XWidth1(6) = SaniteiXw3(4)
                                    XWidth1(7) = SaniteiYw3(4)

                                    KouteikanYukaBan(3) = Kasane(4)
                                    KouteikanYukaKakudo(3) = KasaneKakudo(4)

                                    JUN = JUN + 1
                                    For k = 5 To 9
                                        If Kasane(4) = Kasane(k) Then
                                            XWidth1(7) = XWidth1(7) + Math.Abs(SaniteiXw3(k) - SaniteiYw3(k))
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            '--------------------------------------------------------
            If Kasane(0) = Kasane(5) Then
            Else
                If Kasane(1) = Kasane(5) Then
                Else
                    If Kasane(2) = Kasane(5) Then
                    Else
                        If Kasane(3) = Kasane(5) Then
                        Else
                            If Kasane(4) = Kasane(5) Then
                            Else
                                If Kasane(5) = 0 Then
                                Else
                                    ' Only one of the JUN branches runs, and each raises JUN by
                                    ' one, so a slot opens at most one group.
                                    If JUN = 1 Then
                                        XWidth1(2) = SaniteiXw3(5)
                                        XWidth1(3) = SaniteiYw3(5)

                                        KouteikanYukaBan(1) = Kasane(5)
                                        KouteikanYukaKakudo(1) = KasaneKakudo(5)

                                        JUN = JUN + 1
                                        For k = 6 To 9
                                            If Kasane(5) = Kasane(k) Then
                                                XWidth1(3) = XWidth1(3) + Math.Abs(SaniteiXw3(k) - SaniteiYw3(k))
                                            End If
                                        Next
                                    ElseIf JUN = 2 Then
                                        XWidth1(4) = SaniteiXw3(5)
                                        XWidth1(5) = SaniteiYw3(5)

                                        KouteikanYukaBan(2) = Kasane(5)
                                        KouteikanYukaKakudo(2) = KasaneKakudo(5)

                                        JUN = JUN + 1
                                        For k = 6 To 9
                                            If Kasane(5) = Kasane(k) Then
                                                XWidth1(5) = XWidth1(5) + Math.Abs(SaniteiXw3(k) - SaniteiYw3(k))
                                            End If
                                        Next
                                    ElseIf JUN = 3 Then
                                        XWidth1(6) = SaniteiXw3(5)
                                        XWidth1(7) = SaniteiYw3(5)

                                        KouteikanYukaBan(3) = Kasane(5)
                                        KouteikanYukaKakudo(3) = KasaneKakudo(5)

                                        JUN = JUN + 1
                                        For k = 6 To 9
                                            If Kasane(5) = Kasane(k) Then
                                                XWidth1(7) = XWidth1(7) + Math.Abs(SaniteiXw3(k) - SaniteiYw3(k))
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            '--------------------------------------------------------7
            If Kasane(0) = Kasane(6) Then
            Else
                ' Slot 6 is the last that can start a group. Slots 7 to 9 only add into sums of
                ' groups started earlier.
                If Kasane(1) = Kasane(6) Then
                Else
                    If Kasane(2) = Kasane(6) Then
                    Else
                        If Kasane(3) = Kasane(6) Then
                        Else
                            If Kasane(4) = Kasane(6) Then
                            Else
                                If Kasane(5) = Kasane(6) Then
                                Else
                                    If Kasane(6) = 0 Then
                                    Else
                                        If JUN = 1 Then
                                            XWidth1(2) = SaniteiXw3(6)
                                            XWidth1(3) = SaniteiYw3(6)

                                            KouteikanYukaBan(1) = Kasane(6)
                                            KouteikanYukaKakudo(1) = KasaneKakudo(6)

                                            JUN = JUN + 1
                                            ' Slot 6 checks only slots 7 to 9 for same-tag widths
                                            ' to add.
                                            For k = 7 To 9
                                                If Kasane(6) = Kasane(k) Then
                                                    XWidth1(3) = XWidth1(3) + Math.Abs(SaniteiXw3(k) - SaniteiYw3(k))
                                                End If
                                            Next
                                        ElseIf JUN = 2 Then
                                            XWidth1(4) = SaniteiXw3(6)
                                            XWidth1(5) = SaniteiYw3(6)

                                            KouteikanYukaBan(2) = Kasane(6)
                                            KouteikanYukaKakudo(2) = KasaneKakudo(6)

                                            JUN = JUN + 1
                                            For k = 7 To 9
                                                If Kasane(6) = Kasane(k) Then
                                                    XWidth1(5) = XWidth1(5) + Math.Abs(SaniteiXw3(k) - SaniteiYw3(k))
                                                End If
                                            Next
                                        ElseIf JUN = 3 Then
                                            XWidth1(6) = SaniteiXw3(6)
                                            XWidth1(7) = SaniteiYw3(6)

                                            KouteikanYukaBan(3) = Kasane(6)
                                            KouteikanYukaKakudo(3) = KasaneKakudo(6)

                                            JUN = JUN + 1
                                            For k = 7 To 9
                                                If Kasane(6) = Kasane(k) Then
                                                    XWidth1(7) = XWidth1(7) + Math.Abs(SaniteiXw3(k) - SaniteiYw3(k))
                                                End If
                                            Next
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            '--------------------------------------------------------
            '---------２本目計算（１本目はsanteiXwとSanteiYwを使用した）-----------------------

            XWidth2(0) = SaniteiXSV3(0)          '1本目
            ' The second reference line is grouped the same way into XWidth2 and
            ' KouteikanYukaBan2/KouteikanYukaKakudo2.
            XWidth2(1) = SaniteiYSV3(0)

            ' Group 0 of the second line is opened from slot 0 without the tag-0 test, the same as
            ' for the first line.
            KouteikanYukaBan2(0) = Kasane2(0)
            KouteikanYukaKakudo2(0) = KasaneKakudo2(0)

            '配列をそのまま代入
            JUN = 1

            ' The lengths of later same-tag slots of the second line are added to XWidth2(1),
            ' extending group 0's end.
            For k = 1 To 9
                If Kasane2(0) = Kasane2(k) Then
                    XWidth2(1) = XWidth2(1) + Math.Abs(SaniteiXSV3(k) - SaniteiYSV3(k))
                End If
            Next


            If Kasane2(0) = Kasane2(1) Then
                '考慮ない（スキップ）
            Else
                ' A tag-0 slot 1 leaves JUN at 1 and jumps to TUIKA1_2, so a later slot can open
                ' group 1 of the second line.
                If Kasane2(1) = 0 Then
                    GoTo TUIKA1_2
                End If

                ' JUN is always 1 at this point.
                If JUN = 1 Then
                    XWidth2(2) = SaniteiXSV3(1)
                    XWidth2(3) = SaniteiYSV3(1)

                    KouteikanYukaBan2(1) = Kasane2(1)
                    KouteikanYukaKakudo2(1) = KasaneKakudo2(1)

                    JUN = JUN + 1

                    For k = 2 To 9
                        If Kasane2(1) = Kasane2(k) Then
                            XWidth2(3) = XWidth2(3) + Math.Abs(SaniteiXSV3(k) - SaniteiYSV3(k))
                        End If
                    Next
                End If

            End If
' Control reaches this label by falling through or by the jump taken when Kasane2(1) is 0.
TUIKA1_2:

            If Kasane2(0) = Kasane2(2) Then
            Else
                If Kasane2(1) = Kasane2(2) Then
                Else
                    If Kasane2(2) = 0 Then
                    Else
                        If JUN = 1 Then
                            XWidth2(2) = SaniteiXSV3(2)
                            XWidth2(3) = SaniteiYSV3(2)

                            KouteikanYukaBan2(1) = Kasane2(2)
                            KouteikanYukaKakudo2(1) = KasaneKakudo2(2)

                            JUN = JUN + 1
                            For k = 3 To 9
                                If Kasane2(2) = Kasane2(k) Then
                                    XWidth2(3) = XWidth2(3) + Math.Abs(SaniteiXSV3(k) - SaniteiYSV3(k))
                                End If
                            Next
                        ElseIf JUN = 2 Then
                            XWidth2(4) = SaniteiXSV3(2)
                            XWidth2(5) = SaniteiYSV3(2)

                            KouteikanYukaBan2(2) = Kasane2(2)
                            KouteikanYukaKakudo2(2) = KasaneKakudo2(2)

                            JUN = JUN + 1
                            For k = 3 To 9
                                If Kasane2(2) = Kasane2(k) Then
                                    XWidth2(5) = XWidth2(5) + Math.Abs(SaniteiXSV3(k) - SaniteiYSV3(k))
                                End If
                            Next
                        End If
                    End If
                End If
            End If
            '--------------------------------------------------------
            If Kasane2(0) = Kasane2(3) Then
            Else
                If Kasane2(1) = Kasane2(3) Then
                Else
                    If Kasane2(2) = Kasane2(3) Then
                    Else
                        If Kasane2(3) = 0 Then
                        Else
                            If JUN = 1 Then
                                XWidth2(2) = SaniteiXSV3(3)
                                XWidth2(3) = SaniteiYSV3(3)

                                KouteikanYukaBan2(1) = Kasane2(3)
                                KouteikanYukaKakudo2(1) = KasaneKakudo2(3)

                                JUN = JUN + 1
                                For k = 4 To 9
                                    If Kasane2(3) = Kasane2(k) Then
                                        XWidth2(3) = XWidth2(3) + Math.Abs(SaniteiXSV3(k) - SaniteiYSV3(k))
                                    End If
                                Next
                            ElseIf JUN = 2 Then
                                XWidth2(4) = SaniteiXSV3(3)
                                XWidth2(5) = SaniteiYSV3(3)

                                KouteikanYukaBan2(2) = Kasane2(3)
                                KouteikanYukaKakudo2(2) = KasaneKakudo2(3)

                                JUN = JUN + 1
                                For k = 4 To 9
                                    If Kasane2(3) = Kasane2(k) Then
                                        XWidth2(5) = XWidth2(5) + Math.Abs(SaniteiXSV3(k) - SaniteiYSV3(k))
                                    End If
                                Next
                            ElseIf JUN = 3 Then
                                ' Group 3 of the second line uses XWidth2(6) and XWidth2(7) and is
                                ' reachable only after slots 1 and 2 opened groups.
                                XWidth2(6) = SaniteiXSV3(3)
                                XWidth2(7) = SaniteiYSV3(3)

                                KouteikanYukaBan2(3) = Kasane2(3)
                                KouteikanYukaKakudo2(3) = KasaneKakudo2(3)

                                JUN = JUN + 1
                                For k = 4 To 9
                                    If Kasane2(3) = Kasane2(k) Then
                                        XWidth2(7) = XWidth2(7) + Math.Abs(SaniteiXSV3(k) - SaniteiYSV3(k))
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            End If
            '--------------------------------------------------------
            If Kasane2(0) = Kasane2(4) Then
            Else
                If Kasane2(1) = Kasane2(4) Then
                Else
                    If Kasane2(2) = Kasane2(4) Then
                    Else
                        If Kasane2(3) = Kasane2(4) Then
                        Else
                            If Kasane2(4) = 0 Then
                            Else
                                ' Once JUN is 4 on the second line, a new tag in slot 4 opens
                                ' nothing, and its width counts in no group.
                                If JUN = 1 Then
                                    XWidth2(2) = SaniteiXSV3(4)
                                    XWidth2(3) = SaniteiYSV3(4)

                                    KouteikanYukaBan2(1) = Kasane2(4)
                                    KouteikanYukaKakudo2(1) = KasaneKakudo2(4)

                                    JUN = JUN + 1
                                    For k = 5 To 9
                                        If Kasane2(4) = Kasane2(k) Then
                                            XWidth2(3) = XWidth2(3) + Math.Abs(SaniteiXSV3(k) - SaniteiYSV3(k))
                                        End If
                                    Next
                                ElseIf JUN = 2 Then
                                    XWidth2(4) = SaniteiXSV3(4)
                                    XWidth2(5) = SaniteiYSV3(4)

                                    KouteikanYukaBan2(2) = Kasane2(4)
                                    KouteikanYukaKakudo2(2) = KasaneKakudo2(4)

                                    JUN = JUN + 1
                                    For k = 5 To 9
                                        If Kasane2(4) = Kasane2(k) Then
                                            XWidth2(5) = XWidth2(5) + Math.Abs(SaniteiXSV3(k) - SaniteiYSV3(k))
                                        End If
                                    Next
                                ElseIf JUN = 3 Then
                                    XWidth2(6) = SaniteiXSV3(4)
                                    XWidth2(7) = SaniteiYSV3(4)


                                    KouteikanYukaBan2(3) = Kasane2(4)
                                    KouteikanYukaKakudo2(3) = KasaneKakudo2(4)

                                    JUN = JUN + 1
                                    For k = 5 To 9
                                        If Kasane2(4) = Kasane2(k) Then
                                            XWidth2(7) = XWidth2(7) + Math.Abs(SaniteiXSV3(k) - SaniteiYSV3(k))
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            '--------------------------------------------------------
            If Kasane2(0) = Kasane2(5) Then
            Else
                If Kasane2(1) = Kasane2(5) Then
                Else
                    If Kasane2(2) = Kasane2(5) Then
                    Else
                        If Kasane2(3) = Kasane2(5) Then
                        Else
                            If Kasane2(4) = Kasane2(5) Then
                            Else
                                If Kasane2(5) = 0 Then
                                Else
                                    If JUN = 1 Then
                                        XWidth2(2) = SaniteiXSV3(5)
                                        XWidth2(3) = SaniteiYSV3(5)


                                        KouteikanYukaBan2(1) = Kasane2(5)
                                        KouteikanYukaKakudo2(1) = KasaneKakudo2(5)

                                        JUN = JUN + 1
                                        For k = 6 To 9
                                            If Kasane2(5) = Kasane2(k) Then
                                                XWidth2(3) = XWidth2(3) + Math.Abs(SaniteiXSV3(k) - SaniteiYSV3(k))
                                            End If
                                        Next
                                    ElseIf JUN = 2 Then
                                        XWidth2(4) = SaniteiXSV3(5)
                                        XWidth2(5) = SaniteiYSV3(5)


                                        KouteikanYukaBan2(2) = Kasane2(5)
                                        KouteikanYukaKakudo2(2) = KasaneKakudo2(5)

                                        JUN = JUN + 1
                                        For k = 6 To 9
                                            If Kasane2(5) = Kasane2(k) Then
                                                XWidth2(5) = XWidth2(5) + Math.Abs(SaniteiXSV3(k) - SaniteiYSV3(k))
                                            End If
                                        Next
                                    ElseIf JUN = 3 Then
                                        XWidth2(6) = SaniteiXSV3(5)
                                        XWidth2(7) = SaniteiYSV3(5)


                                        KouteikanYukaBan2(3) = Kasane2(5)
                                        KouteikanYukaKakudo2(3) = KasaneKakudo2(5)

                                        JUN = JUN + 1
                                        For k = 6 To 9
                                            If Kasane2(5) = Kasane2(k) Then
                                                XWidth2(7) = XWidth2(7) + Math.Abs(SaniteiXSV3(k) - SaniteiYSV3(k))
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            '--------------------------------------------------------
            If Kasane2(0) = Kasane2(6) Then
            Else
                If Kasane2(1) = Kasane2(6) Then
                Else
                    If Kasane2(2) = Kasane2(6) Then
                    Else
                        If Kasane2(3) = Kasane2(6) Then
                        Else
                            If Kasane2(4) = Kasane2(6) Then
                            Else
                                If Kasane2(5) = Kasane2(6) Then
                                Else
                                    If Kasane2(6) = 0 Then
                                    Else
                                        If JUN = 1 Then
                                            XWidth2(2) = SaniteiXSV3(6)
                                            XWidth2(3) = SaniteiYSV3(6)


                                            KouteikanYukaBan2(1) = Kasane2(6)
                                            KouteikanYukaKakudo2(1) = KasaneKakudo2(6)

                                            JUN = JUN + 1
                                            For k = 7 To 9
                                                If Kasane2(6) = Kasane2(k) Then
                                                    XWidth2(3) = XWidth2(3) + Math.Abs(SaniteiXSV3(k) - SaniteiYSV3(k))
                                                End If
                                            Next
                                        ElseIf JUN = 2 Then
                                            XWidth2(4) = SaniteiXSV3(6)
                                            XWidth2(5) = SaniteiYSV3(6)


                                            KouteikanYukaBan2(2) = Kasane2(6)
                                            KouteikanYukaKakudo2(2) = KasaneKakudo2(6)

                                            JUN = JUN + 1
                                            For k = 7 To 9
                                                If Kasane2(6) = Kasane2(k) Then
                                                    XWidth2(5) = XWidth2(5) + Math.Abs(SaniteiXSV3(k) - SaniteiYSV3(k))
                                                End If
                                            Next
                                        ElseIf JUN = 3 Then
                                            XWidth2(6) = SaniteiXSV3(6)
                                            XWidth2(7) = SaniteiYSV3(6)


                                            KouteikanYukaBan2(3) = Kasane2(6)
                                            KouteikanYukaKakudo2(3) = KasaneKakudo2(6)

                                            JUN = JUN + 1
                                            For k = 7 To 9
                                                If Kasane2(6) = Kasane2(k) Then
                                                    XWidth2(7) = XWidth2(7) + Math.Abs(SaniteiXSV3(k) - SaniteiYSV3(k))
                                                End If
                                            Next
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            '--------------------------------------------------------

            If KouteikanYukaKakudo(0) * Math.Abs(XWidth1(0) - XWidth1(1)) + KouteikanYukaKakudo(1) * Math.Abs(XWidth1(2) - XWidth1(3)) + KouteikanYukaKakudo(2) * Math.Abs(XWidth1(4) - XWidth1(5)) + KouteikanYukaKakudo(3) * Math.Abs(XWidth1(6) - XWidth1(7)) <= KouteikanYukaKakudo2(0) * Math.Abs(XWidth2(0) - XWidth2(1)) + KouteikanYukaKakudo2(1) * Math.Abs(XWidth2(2) - XWidth2(3)) + KouteikanYukaKakudo2(2) * Math.Abs(XWidth2(4) - XWidth2(5)) + KouteikanYukaKakudo2(3) * Math.Abs(XWidth2(6) - XWidth2(7)) Then
                ' The first line is kept when its factor-weighted width sum is <= the second's, so
                ' ties keep the first. For example, widths 300 and 200 with factors 1 and 0.5 sum
                ' to 400. That beats a single 500 with factor 1. If every factor is 0, both sums
                ' are 0 and the first line wins.
                YukaBango(0) = KouteikanYukaBan(0)
                ' Entry g of YukaBango and YukaGoseiBairitu mirrors group g of the winning line,
                ' for entries 0 to 3.
                YukaGoseiBairitu(0) = KouteikanYukaKakudo(0)
                ' Group 0 is always copied. Groups 1 to 3 are copied only when their width is
                ' nonzero; otherwise their number, factor and widths are cleared.
                If Math.Abs(XWidth1(2) - XWidth1(3)) > 0 Then
                    YukaBango(1) = KouteikanYukaBan(1)
                    YukaGoseiBairitu(1) = KouteikanYukaKakudo(1)
                Else
                    ' A group that was never opened still holds 0..0 from the zeroing at entry, so
                    ' it lands here. A group whose start equals its end is cleared the same way;
                    ' for example, group 1 at 300..300 loses its number and factor.
                    YukaBango(1) = 0
                    YukaGoseiBairitu(1) = 0.0
                    XWidth1(2) = 0
                    XWidth1(3) = 0
                End If

                If Math.Abs(XWidth1(4) - XWidth1(5)) > 0 Then
                    YukaBango(2) = KouteikanYukaBan(2)
                    YukaGoseiBairitu(2) = KouteikanYukaKakudo(2)
                Else
                    YukaBango(2) = 0
                    YukaGoseiBairitu(2) = 0.0
                    XWidth1(4) = 0
                    XWidth1(5) = 0
                End If

                ' Group 3 follows the same rule using XWidth1(6) and XWidth1(7).
                If Math.Abs(XWidth1(6) - XWidth1(7)) > 0 Then
                    YukaBango(3) = KouteikanYukaBan(3)
                    YukaGoseiBairitu(3) = KouteikanYukaKakudo(3)
                Else
                    YukaBango(3) = 0
                    YukaGoseiBairitu(3) = 0.0
                    XWidth1(6) = 0
                    XWidth1(7) = 0
                End If

            Else
                ' The second line's group-0 tag and factor are taken whatever that group's width
                ' is.
                YukaBango(0) = KouteikanYukaBan2(0)
                YukaGoseiBairitu(0) = KouteikanYukaKakudo2(0)
                ' The second line's widths are copied over XWidth1, so callers read XWidth1
                ' whichever line wins. XWidth2 keeps the second line's values.
                XWidth1(0) = XWidth2(0)
                XWidth1(1) = XWidth2(1)
                ' Groups 1 to 3 of the second line are copied into XWidth1 only when their width
                ' is nonzero. Otherwise their XWidth1 pair is set to 0, overwriting the first
                ' line's values there.
                If Math.Abs(XWidth2(2) - XWidth2(3)) > 0 Then
                    YukaBango(1) = KouteikanYukaBan2(1)
                    YukaGoseiBairitu(1) = KouteikanYukaKakudo2(1)
                    XWidth1(2) = XWidth2(2)
                    XWidth1(3) = XWidth2(3)
                Else
                    YukaBango(1) = 0
                    YukaGoseiBairitu(1) = 0.0
                    XWidth1(2) = 0
                    XWidth1(3) = 0
                End If

                If Math.Abs(XWidth2(4) - XWidth2(5)) > 0 Then
                    YukaBango(2) = KouteikanYukaBan2(2)
                    YukaGoseiBairitu(2) = KouteikanYukaKakudo2(2)
                    XWidth1(4) = XWidth2(4)
                    XWidth1(5) = XWidth2(5)
                Else
                    YukaBango(2) = 0
                    YukaGoseiBairitu(2) = 0.0
                    XWidth1(4) = 0
                    XWidth1(5) = 0
                End If

                If Math.Abs(XWidth2(6) - XWidth2(7)) > 0 Then
                    YukaBango(3) = KouteikanYukaBan2(3)
                    YukaGoseiBairitu(3) = KouteikanYukaKakudo2(3)
                    XWidth1(6) = XWidth2(6)
                    XWidth1(7) = XWidth2(7)
                Else
                    ' In both branches every entry 0 to 3 of YukaBango and YukaGoseiBairitu is
                    ' written, so no value from an earlier call remains in them.
                    YukaBango(3) = 0
                    YukaGoseiBairitu(3) = 0.0
                    XWidth1(6) = 0
                    XWidth1(7) = 0
                End If
            End If
        End If

    End Sub

End Module
End Namespace
