' Measures, along the axis chosen by JikuHyoji, how far CAD line entities reach where they touch
' or cross one reference line taken from SinData. It keeps a separate min/max pair for each
' CadData(m, 8) group 1, 2 and 3, plus a group-1 pair that leaves out rows labelled ml.ө.
' WidthSantei works in stages over arrays declared outside it. First it collects segment endpoints
' that lie on the reference line within SakuzuGosa. Then it adds truncated intersection points of
' the reference line with the segments, and zeroes any pair that nothing reached. Last, when
' Kaidate is nonzero, it sets HariXWidth2 or HariYWidth2 if a type-7 group-2 entity runs along the
' reference line.
Imports KabeChk6
Namespace Global.ma
Partial Module mh

    ''' <summary>
    ''' Reads SinCount, LineCount, SinData, CadData, JikuHyoji, YTori/XTori and SakuzuGosa, which
    ''' the caller must set first; both arrays are walked from index 1. Only JikuHyoji 1 (X ranges)
    ''' or 2 (Y ranges) gathers anything; any other value leaves every pair at its start value,
    ''' which then becomes 0.
    ''' </summary>
    Public Sub WidthSantei()
        ' Endpoints of the chosen reference line; they stay 0 when no SinData row matches.
        Dim SinX0, SinY0 As Double
        Dim SinX1, SinY1 As Double
        Dim LineX0, LineY0 As Double
        Dim LineX1, LineY1 As Double

        Dim k As Integer
        Dim m As Integer
        Dim siya As Integer
        Dim syuturyoku As String

        ' a1, a2 and a3 describe the current CAD segment as a1*x + a2*y + a3 = 0, and a4 is the
        ' determinant of that equation paired with the reference line's equation.
        Dim a1, a2, a3, a4 As Double

        ' HensuuA and HensuuD are the reference line's direction; HensuuB, HensuuC and HensuuE
        ' describe it as B*x + C*y + E = 0.
        Dim HensuuA As Double
        Dim HensuuB As Double
        Dim HensuuC As Double
        Dim HensuuD As Double
        Dim HensuuE As Double
        Dim HensuuF As Double
        Dim HensuuG As Double
        ' Below this size the determinant counts as zero, so the two lines are treated as
        ' parallel.
        Dim ゼロ近接値 As Double
        Dim KouX As Double
        Dim KouY As Double

        SinX0 = 0 : SinY0 = 0
        SinX1 = 0 : SinY1 = 0
        LineX0 = 0 : LineY0 = 0
        LineX1 = 0 : LineY1 = 0
        syuturyoku = ""

        ' LLL, MMM and siya mark whether group 1, 2 or 3 has had its first hit; LLL and MMM are
        ' not local, so they are reset here on every call.
        LLL = 0
        MMM = 0
        siya = 0

        ' Each pair holds (0) = minimum and (1) = maximum; starting them at 100000 and -100000
        ' lets the first coordinate in that range replace both.
        XWidth0(0) = 100000
        XWidth0(1) = -100000
        XWidth1(0) = 100000
        XWidth1(1) = -100000
        XWidth2(0) = 100000
        XWidth2(1) = -100000
        XWidth3(0) = 100000
        XWidth3(1) = -100000

        YWidth0(0) = 100000
        YWidth0(1) = -100000
        YWidth1(0) = 100000
        YWidth1(1) = -100000
        YWidth2(0) = 100000
        YWidth2(1) = -100000
        YWidth3(0) = 100000
        YWidth3(1) = -100000

        ' First stage: only endpoints of segments that lie on the reference line, within
        ' SakuzuGosa, are counted.
        For k = 1 To SinCount
            ' For X widths the reference row must be of kind 2 with column 9 equal to YTori; its Y
            ' is in column 2 and is matched against each segment's Y values.
            If JikuHyoji = 1 And SinData(k, 0) = 2 And SinData(k, 9) = YTori Then
                'Sin直線　Y一定　XWidth
                For m = 1 To LineCount
                    syuturyoku = ""
                    ' Val gives 0 for text that does not start with a number, so syuturyoku holds
                    ' column 5 only for such text or for a zero value; otherwise it stays empty.
                    If (CadData(m, 0) = 2 Or CadData(m, 0) = 5 Or CadData(m, 0) = 500) And Val(CadData(m, 5)) = 0 Then
                        syuturyoku = CadData(m, 5)
                    End If
                    ' Only entity kinds 2, 5 and 500 are measured, and rows labelled ml.ҹ are left
                    ' out of every group.
                    If (CadData(m, 0) = 2 Or CadData(m, 0) = 5 Or CadData(m, 0) = 500) And syuturyoku <> ml.ҹ Then
                        If CadData(m, 8) = 1 Then

                            ' Start point (columns 1, 2): with SinData(k, 2) = 100 and SakuzuGosa
                            ' = 1, any Y from 99 to 101 counts, and the point's X enters the
                            ' range.
                            If (CadData(m, 2) >= SinData(k, 2) - SakuzuGosa) And (CadData(m, 2) <= SinData(k, 2) + SakuzuGosa) Then

                                ' The first group-1 hit sets both minimum and maximum to the same
                                ' X; later hits only widen the range.
                                If LLL = 0 Then
                                    XWidth1(0) = CadData(m, 1) : XWidth1(1) = CadData(m, 1) : LLL = 1
                                    ' XWidth0 follows XWidth1 but skips ml.ө rows; if the first
                                    ' hit is such a row, XWidth0 keeps its start value, which
                                    ' later comparisons still replace.
                                    If syuturyoku <> ml.ө Then
                                        XWidth0(0) = CadData(m, 1) : XWidth0(1) = CadData(m, 1)
                                    End If
                                Else
                                    If XWidth1(0) > CadData(m, 1) Then XWidth1(0) = CadData(m, 1)
                                    If XWidth1(1) < CadData(m, 1) Then XWidth1(1) = CadData(m, 1)
                                    If syuturyoku <> ml.ө Then
                                        If XWidth0(0) > CadData(m, 1) Then XWidth0(0) = CadData(m, 1)
                                        If XWidth0(1) < CadData(m, 1) Then XWidth0(1) = CadData(m, 1)
                                    End If
                                End If
                            End If

                            ' End point (columns 3, 4), tested the same way, so one segment can
                            ' add both its endpoints.
                            If (CadData(m, 4) >= SinData(k, 2) - SakuzuGosa) And (CadData(m, 4) <= SinData(k, 2) + SakuzuGosa) Then

                                If LLL = 0 Then
                                    XWidth1(0) = CadData(m, 3) : XWidth1(1) = CadData(m, 3) : LLL = 1
                                    If syuturyoku <> ml.ө Then
                                        XWidth0(0) = CadData(m, 3) : XWidth0(1) = CadData(m, 3)
                                    End If
                                Else
                                    If XWidth1(0) > CadData(m, 3) Then XWidth1(0) = CadData(m, 3)
                                    If XWidth1(1) < CadData(m, 3) Then XWidth1(1) = CadData(m, 3)
                                    If syuturyoku <> ml.ө Then
                                        If XWidth0(0) > CadData(m, 3) Then XWidth0(0) = CadData(m, 3)
                                        If XWidth0(1) < CadData(m, 3) Then XWidth0(1) = CadData(m, 3)
                                    End If
                                End If
                            End If
                        ElseIf CadData(m, 8) = 2 Then

                            ' Group 2 uses the same rule with MMM as its first-hit flag and has no
                            ' labelled subset.
                            If (CadData(m, 2) >= SinData(k, 2) - SakuzuGosa) And (CadData(m, 2) <= SinData(k, 2) + SakuzuGosa) Then
                                If MMM = 0 Then
                                    XWidth2(0) = CadData(m, 1) : XWidth2(1) = CadData(m, 1) : MMM = 1
                                Else
                                    If XWidth2(0) > CadData(m, 1) Then XWidth2(0) = CadData(m, 1)
                                    If XWidth2(1) < CadData(m, 1) Then XWidth2(1) = CadData(m, 1)
                                End If
                            End If
                            If (CadData(m, 4) >= SinData(k, 2) - SakuzuGosa) And (CadData(m, 4) <= SinData(k, 2) + SakuzuGosa) Then
                                If MMM = 0 Then
                                    XWidth2(0) = CadData(m, 3) : XWidth2(1) = CadData(m, 3) : MMM = 1
                                Else
                                    If XWidth2(0) > CadData(m, 3) Then XWidth2(0) = CadData(m, 3)
                                    If XWidth2(1) < CadData(m, 3) Then XWidth2(1) = CadData(m, 3)
                                End If
                            End If
                        ElseIf CadData(m, 8) = 3 Then
                            ' Group 3 uses the same rule with siya as its first-hit flag.
                            If (CadData(m, 2) >= SinData(k, 2) - SakuzuGosa) And (CadData(m, 2) <= SinData(k, 2) + SakuzuGosa) Then
                                If siya = 0 Then
                                    XWidth3(0) = CadData(m, 1) : XWidth3(1) = CadData(m, 1) : siya = 1
                                Else
                                    If XWidth3(0) > CadData(m, 1) Then XWidth3(0) = CadData(m, 1)
                                    If XWidth3(1) < CadData(m, 1) Then XWidth3(1) = CadData(m, 1)
                                End If
                            End If
                            If (CadData(m, 4) >= SinData(k, 2) - SakuzuGosa) And (CadData(m, 4) <= SinData(k, 2) + SakuzuGosa) Then
                                If siya = 0 Then
                                    XWidth3(0) = CadData(m, 3) : XWidth3(1) = CadData(m, 3) : siya = 1
                                Else
                                    If XWidth3(0) > CadData(m, 3) Then XWidth3(0) = CadData(m, 3)
                                    If XWidth3(1) < CadData(m, 3) Then XWidth3(1) = CadData(m, 3)
                                End If
                            End If
                        End If
                    End If
                Next m
                ' Only the first matching reference row is used; later rows with the same YTori
                ' are ignored.
                Exit For

            ElseIf JikuHyoji = 2 And SinData(k, 0) = 1 And SinData(k, 9) = XTori Then
                'Sin直線　X一定　YWidth
                For m = 1 To LineCount
                    ' Mirror of the X case: a kind-1 row whose column 9 equals XTori; each
                    ' segment's X values (columns 1, 3) are matched against SinData(k, 1), and
                    ' their Y values (2, 4) form the ranges.
                    syuturyoku = ""
                    If (CadData(m, 0) = 2 Or CadData(m, 0) = 5 Or CadData(m, 0) = 500) And Val(CadData(m, 5)) = 0 Then
                        syuturyoku = CadData(m, 5)
                    End If
                    If (CadData(m, 0) = 2 Or CadData(m, 0) = 5 Or CadData(m, 0) = 500) And syuturyoku <> ml.ҹ Then
                        If CadData(m, 8) = 1 Then

                            ' With SinData(k, 1) = 250 and SakuzuGosa = 1, a start point with X
                            ' from 249 to 251 adds its Y.
                            If (CadData(m, 1) >= SinData(k, 1) - SakuzuGosa) And (CadData(m, 1) <= SinData(k, 1) + SakuzuGosa) Then

                                If LLL = 0 Then
                                    YWidth1(0) = CadData(m, 2) : YWidth1(1) = CadData(m, 2) : LLL = 1
                                    If syuturyoku <> ml.ө Then
                                        YWidth0(0) = CadData(m, 2) : YWidth0(1) = CadData(m, 2)
                                    End If

                                Else
                                    If YWidth1(0) > CadData(m, 2) Then YWidth1(0) = CadData(m, 2)
                                    If YWidth1(1) < CadData(m, 2) Then YWidth1(1) = CadData(m, 2)
                                    If syuturyoku <> ml.ө Then
                                        If YWidth0(0) > CadData(m, 2) Then YWidth0(0) = CadData(m, 2)
                                        If YWidth0(1) < CadData(m, 2) Then YWidth0(1) = CadData(m, 2)
                                    End If
                                End If
                            End If

                            If (CadData(m, 3) >= SinData(k, 1) - SakuzuGosa) And (CadData(m, 3) <= SinData(k, 1) + SakuzuGosa) Then

                                If LLL = 0 Then
                                    YWidth1(0) = CadData(m, 4) : YWidth1(1) = CadData(m, 4) : LLL = 1
                                    If syuturyoku <> ml.ө Then
                                        YWidth0(0) = CadData(m, 4) : YWidth0(1) = CadData(m, 4)
                                    End If
                                Else
                                    If YWidth1(0) > CadData(m, 4) Then YWidth1(0) = CadData(m, 4)
                                    If YWidth1(1) < CadData(m, 4) Then YWidth1(1) = CadData(m, 4)
                                    If syuturyoku <> ml.ө Then
                                        If YWidth0(0) > CadData(m, 4) Then YWidth0(0) = CadData(m, 4)
                                        If YWidth0(1) < CadData(m, 4) Then YWidth0(1) = CadData(m, 4)
                                    End If
                                End If
                            End If

                        ElseIf CadData(m, 8) = 2 Then

                            If (CadData(m, 1) >= SinData(k, 1) - SakuzuGosa) And (CadData(m, 1) <= SinData(k, 1) + SakuzuGosa) Then
                                If MMM = 0 Then
                                    YWidth2(0) = CadData(m, 2) : YWidth2(1) = CadData(m, 2) : MMM = 1
                                Else
                                    If YWidth2(0) > CadData(m, 2) Then YWidth2(0) = CadData(m, 2)
                                    If YWidth2(1) < CadData(m, 2) Then YWidth2(1) = CadData(m, 2)
                                End If
                            End If

                            If (CadData(m, 3) >= SinData(k, 1) - SakuzuGosa) And (CadData(m, 3) <= SinData(k, 1) + SakuzuGosa) Then
                                If MMM = 0 Then
                                    YWidth2(0) = CadData(m, 4) : YWidth2(1) = CadData(m, 4) : MMM = 1
                                Else
                                    If YWidth2(0) > CadData(m, 4) Then YWidth2(0) = CadData(m, 4)
                                    If YWidth2(1) < CadData(m, 4) Then YWidth2(1) = CadData(m, 4)
                                End If
                            End If
                        ElseIf CadData(m, 8) = 3 Then
                            If (CadData(m, 1) >= SinData(k, 1) - SakuzuGosa) And (CadData(m, 1) <= SinData(k, 1) + SakuzuGosa) Then
                                If siya = 0 Then
                                    YWidth3(0) = CadData(m, 2) : YWidth3(1) = CadData(m, 2) : siya = 1
                                Else
                                    If YWidth3(0) > CadData(m, 2) Then YWidth3(0) = CadData(m, 2)
                                    If YWidth3(1) < CadData(m, 2) Then YWidth3(1) = CadData(m, 2)
                                End If
                            End If
                            If (CadData(m, 3) >= SinData(k, 1) - SakuzuGosa) And (CadData(m, 3) <= SinData(k, 1) + SakuzuGosa) Then
                                If siya = 0 Then
                                    YWidth3(0) = CadData(m, 4) : YWidth3(1) = CadData(m, 4) : siya = 1
                                Else
                                    If YWidth3(0) > CadData(m, 4) Then YWidth3(0) = CadData(m, 4)
                                    If YWidth3(1) < CadData(m, 4) Then YWidth3(1) = CadData(m, 4)
                                End If
                            End If
                        End If
                    End If
                Next m
                ' As in the X case, only the first matching row is used.
                Exit For

            End If
        Next k

        ゼロ近接値 = 0.000001

        ' Second stage: the same row is found again with the same test, so the line is the one the
        ' first stage used.
        For k = 1 To SinCount
            If JikuHyoji = 1 And SinData(k, 0) = 2 And SinData(k, 9) = YTori Then
                SinX0 = Val(SinData(k, 1)) : SinY0 = Val(SinData(k, 2))
                SinX1 = Val(SinData(k, 3)) : SinY1 = Val(SinData(k, 4))
                Exit For
            ElseIf JikuHyoji = 2 And SinData(k, 0) = 1 And SinData(k, 9) = XTori Then
                SinX0 = Val(SinData(k, 1)) : SinY0 = Val(SinData(k, 2))
                SinX1 = Val(SinData(k, 3)) : SinY1 = Val(SinData(k, 4))
                Exit For
            End If
        Next k

        ' With the reference line from (0, 100) to (1000, 100): A = 1000, D = 0, B = 0, C = 1000
        ' and E = 0*100 - 1000*100 = -100000, which gives 1000*y - 100000 = 0, i.e. y = 100.
        HensuuA = SinX1 - SinX0
        HensuuD = SinY1 - SinY0
        HensuuB = -HensuuD
        HensuuC = HensuuA
        HensuuE = SinX0 * SinY1 - SinX1 * SinY0

        ' Every measured segment is tested for a crossing, including those whose endpoints the
        ' first stage already counted.
        For m = 1 To LineCount
            syuturyoku = ""
            If (CadData(m, 0) = 2 Or CadData(m, 0) = 5 Or CadData(m, 0) = 500) And Val(CadData(m, 5)) = 0 Then
                syuturyoku = CadData(m, 5)
            End If
            If (CadData(m, 0) = 2 Or CadData(m, 0) = 5 Or CadData(m, 0) = 500) And syuturyoku <> ml.ҹ Then
                LineX0 = CadData(m, 1) : LineY0 = CadData(m, 2)
                LineX1 = CadData(m, 3) : LineY1 = CadData(m, 4)
                HensuuF = LineX1 - LineX0
                HensuuG = LineY1 - LineY0
                a1 = -HensuuG
                a2 = HensuuF
                a3 = LineX0 * LineY1 - LineX1 * LineY0
                ' For the segment (300, 0)-(300, 500): a1 = -500, a2 = 0, a3 = 150000 and a4 = 0*0
                ' - (-500)*1000 = 500000.
                a4 = HensuuB * a2 - a1 * HensuuC

                ' Skips parallel or zero-length segments; when no reference row matched, B and C
                ' are 0, so every segment is skipped here.
                If Math.Abs(a4) < ゼロ近接値 Then
                    GoTo Skip
                End If
                ' Cramer's rule on the two line equations; Fix truncates toward zero. In the
                ' example, KouX = (1000*150000 - 0)/500000 = 300 and KouY = (-500*-100000 -
                ' 0)/500000 = 100.
                KouX = Fix((HensuuC * a3 - HensuuF * HensuuE) / a4)
                KouY = Fix((a1 * HensuuE - HensuuB * a3) / a4)

                ' The crossing must lie strictly between the segment's X ends, so crossings at an
                ' endpoint, already handled within tolerance, are not counted again; a vertical
                ' segment skips this test.
                If CadData(m, 1) < CadData(m, 3) Then
                    If KouX <= CadData(m, 1) Or CadData(m, 3) <= KouX Then GoTo Skip
                ElseIf CadData(m, 1) > CadData(m, 3) Then
                    If KouX <= CadData(m, 3) Or CadData(m, 1) <= KouX Then GoTo Skip
                End If

                ' Same strict test on Y; a horizontal segment skips it. In the example 0 < 100 <
                ' 500, so X = 300 is kept.
                If CadData(m, 2) < CadData(m, 4) Then
                    If KouY <= CadData(m, 2) Or CadData(m, 4) <= KouY Then GoTo Skip
                ElseIf CadData(m, 2) > CadData(m, 4) Then
                    If KouY <= CadData(m, 4) Or CadData(m, 2) <= KouY Then GoTo Skip
                End If

                ' Only the coordinate along the measured axis is recorded, with the same group and
                ' ml.ө rules as the first stage.
                If JikuHyoji = 1 Then
                    If CadData(m, 8) = 1 Then
                        If XWidth1(0) > KouX Then XWidth1(0) = KouX
                        If XWidth1(1) < KouX Then XWidth1(1) = KouX
                        If syuturyoku <> ml.ө Then
                            If XWidth0(0) > KouX Then XWidth0(0) = KouX
                            If XWidth0(1) < KouX Then XWidth0(1) = KouX
                        End If
                    ElseIf CadData(m, 8) = 2 Then
                        If XWidth2(0) > KouX Then XWidth2(0) = KouX
                        If XWidth2(1) < KouX Then XWidth2(1) = KouX
                    ElseIf CadData(m, 8) = 3 Then
                        If XWidth3(0) > KouX Then XWidth3(0) = KouX
                        If XWidth3(1) < KouX Then XWidth3(1) = KouX
                    End If
                ElseIf JikuHyoji = 2 Then
                    If CadData(m, 8) = 1 Then
                        If YWidth1(0) > KouY Then YWidth1(0) = KouY
                        If YWidth1(1) < KouY Then YWidth1(1) = KouY
                        If syuturyoku <> ml.ө Then
                            If YWidth0(0) > KouY Then YWidth0(0) = KouY
                            If YWidth0(1) < KouY Then YWidth0(1) = KouY
                        End If
                    ElseIf CadData(m, 8) = 2 Then
                        If YWidth2(0) > KouY Then YWidth2(0) = KouY
                        If YWidth2(1) < KouY Then YWidth2(1) = KouY
                    ElseIf CadData(m, 8) = 3 Then
                        If YWidth3(0) > KouY Then YWidth3(0) = KouY
                        If YWidth3(1) < KouY Then YWidth3(1) = KouY
                    End If
                End If
            End If
Skip:
        Next m



        ' A pair still at its start value got no hit and reports 0, so a caller cannot tell "no
        ' hit" apart from a real range at 0.
        If XWidth0(0) = 100000 Then XWidth0(0) = 0
        If XWidth0(1) = -100000 Then XWidth0(1) = 0
        If XWidth1(0) = 100000 Then XWidth1(0) = 0
        If XWidth1(1) = -100000 Then XWidth1(1) = 0
        If XWidth2(0) = 100000 Then XWidth2(0) = 0
        If XWidth2(1) = -100000 Then XWidth2(1) = 0
        If XWidth3(0) = 100000 Then XWidth3(0) = 0
        If XWidth3(1) = -100000 Then XWidth3(1) = 0

        If YWidth0(0) = 100000 Then YWidth0(0) = 0
        If YWidth0(1) = -100000 Then YWidth0(1) = 0
        If YWidth1(0) = 100000 Then YWidth1(0) = 0
        If YWidth1(1) = -100000 Then YWidth1(1) = 0
        If YWidth2(0) = 100000 Then YWidth2(0) = 0
        If YWidth2(1) = -100000 Then YWidth2(1) = 0
        If YWidth3(0) = 100000 Then YWidth3(0) = 0
        If YWidth3(1) = -100000 Then YWidth3(1) = 0

        ' The flags are cleared before the Kaidate test, so they read 0 whenever Kaidate is 0.
        HariXWidth2 = 0
        HariYWidth2 = 0


        If Kaidate = 0 Then Exit Sub
        If JikuHyoji = 1 Then
            '下穴の判定
            For k = 1 To SinCount
                ' Unlike the earlier stages, every matching reference row is checked here, not
                ' only the first.
                If SinData(k, 0) = 2 And SinData(k, 9) = YTori Then
                    For m = 1 To LineCount
                        ' A type-7 group-2 entity counts only when both its endpoints' Y values
                        ' lie within SakuzuGosa of the reference Y, i.e. it runs along the line;
                        ' the first one found sets the flag and ends the Sub.
                        If CadData(m, 0) = 7 And CadData(m, 8) = 2 _
                        And ((CadData(m, 2) >= SinData(k, 2) - SakuzuGosa) And (CadData(m, 2) <= SinData(k, 2) + SakuzuGosa)) _
                        And ((CadData(m, 4) >= SinData(k, 2) - SakuzuGosa) And (CadData(m, 4) <= SinData(k, 2) + SakuzuGosa)) Then
                            HariXWidth2 = 1
                            Exit Sub
                        End If
                    Next m
                End If
            Next k
        ElseIf JikuHyoji = 2 Then
            '下穴の判定
            For k = 1 To SinCount
                ' Y-axis mirror: both endpoints' X values (columns 1, 3) must lie within
                ' SakuzuGosa of the reference X.
                If SinData(k, 0) = 1 And SinData(k, 9) = XTori Then
                    For m = 1 To LineCount
                        If CadData(m, 0) = 7 And CadData(m, 8) = 2 _
                        And ((CadData(m, 1) >= SinData(k, 1) - SakuzuGosa) And (CadData(m, 1) <= SinData(k, 1) + SakuzuGosa)) _
                        And ((CadData(m, 3) >= SinData(k, 1) - SakuzuGosa) And (CadData(m, 3) <= SinData(k, 1) + SakuzuGosa)) Then
                            HariYWidth2 = 1
                            Exit Sub
                        End If
                    Next m
                End If
            Next k
        End If

    End Sub

End Module
End Namespace
