' Finds the points where line segments stored in mh.CadData cross each other and stores them in
' imt. Temporary rows from imz are first copied past mh.LineCount. Then every qualifying pair of
' rows is intersected as infinite lines, and the point is kept only if it lies strictly inside
' both segments. Each row holds its endpoints in columns 1 to 4, and columns 0 and 8 decide
' whether the row takes part. CrossPointCount is reset on each call and ends as the number of
' points tested and counted.
Imports System.Math

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub AddCadDataCrossPoints()
        Dim ao1, ao2, at1, at2, ct1, ct2, det, ar1, ar2, bg1, bg2 As Double
        Dim sx1, sy1, sx2, sy2, sx3, sy3, sx4, sy4, dx As Double
        Dim i, j As Integer
        Dim ctd As Object
        Dim cpx, cpy As Double

        sx1 = 0.0
        sy1 = 0.0
        sx2 = 0.0
        sy2 = 0.0
        sx3 = 0.0
        sy3 = 0.0
        sx4 = 0.0
        sy4 = 0.0

        CrossPointCount = 0
        dx = 0.000001

        '   一時アドバンスデータがある時は、3次元データに加える
        If ina <> 0 Then
            ' Only columns 1 to 8 are copied, so column 0 of these rows keeps whatever it held
            ' before. mh.LineCount is not advanced, so the rows are reached only through ctd
            ' below.
            For i = 1 To ina
                For j = 1 To 8
                    mh.CadData(mh.LineCount + i, j) = imz(i, j)
                Next
            Next
        End If

        ctd = mh.LineCount + ina
        ' With fewer than two rows there is no pair to test.
        If ctd = 0 Or ctd = 1 Then
            Exit Sub
        End If
        For i = 1 To ctd - 1
            ' A row takes part when column 0 or column 8 is 1, or when column 0 is 2, 5 or 500 and
            ' column 8 is 1 or 2. Rows with column 0 equal to 1 are then dropped while
            ' 補助線表示ToolStripMenuItem is unchecked.
            If mh.CadData(i, 0) = 1 Or mh.CadData(i, 8) = 1 _
            Or ((mh.CadData(i, 0) = 2 Or mh.CadData(i, 0) = 5 Or mh.CadData(i, 0) = 500) _
            And (mh.CadData(i, 8) = 1 Or mh.CadData(i, 8) = 2)) Then
                If 補助線表示ToolStripMenuItem.Checked = False And mh.CadData(i, 0) = 1 Then
                Else
                    sx1 = mh.CadData(i, 1)
                    sy1 = mh.CadData(i, 2)
                    sx2 = mh.CadData(i, 3)
                    sy2 = mh.CadData(i, 4)

                    ' The segment's line is written as ao1*x + at1*y = -ct1. For (0,0)-(2,2) this
                    ' gives ao1 = -2, at1 = 2 and ct1 = 0.
                    ar1 = sx2 - sx1
                    bg1 = sy2 - sy1
                    ao1 = -bg1
                    at1 = ar1
                    ct1 = sx1 * sy2 - sx2 * sy1

                    ' i+j covers every later row up to ctd, so each unordered pair is tested once.
                    For j = 1 To ctd - i
                        If mh.CadData(i + j, 0) = 1 Or mh.CadData(i + j, 8) = 1 _
                        Or ((mh.CadData(i + j, 0) = 2 Or mh.CadData(i + j, 0) = 5 Or mh.CadData(i + j, 0) = 500) _
                        And (mh.CadData(i + j, 8) = 1 Or mh.CadData(i + j, 8) = 2)) Then
                            If 補助線表示ToolStripMenuItem.Checked = False And mh.CadData(i + j, 0) = 1 Then
                            Else
                                sx3 = mh.CadData(i + j, 1)
                                sy3 = mh.CadData(i + j, 2)
                                sx4 = mh.CadData(i + j, 3)
                                sy4 = mh.CadData(i + j, 4)

                                ar2 = sx4 - sx3
                                bg2 = sy4 - sy3
                                ao2 = -bg2
                                at2 = ar2
                                ct2 = sx3 * sy4 - sx4 * sy3

                                ' Cramer's rule on the two line equations. A det near zero means
                                ' parallel or overlapping lines or a zero-length segment, none of
                                ' which has a single crossing.
                                det = ao1 * at2 - ao2 * at1
                                If Abs(det) < dx Then
                                    Continue For
                                End If

                                ' For (0,0)-(2,2) against (0,2)-(2,0): det = -8, and cpx = (2*-4 -
                                ' 2*0)/-8 = 1, cpy = 1. Fix truncates toward zero to one decimal,
                                ' so 12.37 becomes 12.3 and -12.37 becomes -12.3.
                                cpx = Fix(((at1 * ct2 - at2 * ct1) / det) * 10) / 10
                                cpy = Fix(((ao2 * ct1 - ao1 * ct2) / det) * 10) / 10

                                ' The point must lie strictly between the x ends of the first
                                ' segment, so a point on an endpoint is rejected. When both x ends
                                ' are equal this test is skipped, since the line equation already
                                ' fixes x.
                                If mh.CadData(i, 1) < mh.CadData(i, 3) Then
                                    If (cpx <= mh.CadData(i, 1) Or mh.CadData(i, 3) <= cpx) Then
                                        Continue For
                                    End If
                                ElseIf mh.CadData(i, 1) > mh.CadData(i, 3) Then
                                    If (cpx <= mh.CadData(i, 3) Or mh.CadData(i, 1) <= cpx) Then
                                        Continue For
                                    End If
                                End If

                                ' The same strict test on y for the first segment, skipped for a
                                ' horizontal segment.
                                If mh.CadData(i, 2) < mh.CadData(i, 4) Then
                                    If (cpy <= mh.CadData(i, 2) Or mh.CadData(i, 4) <= cpy) Then
                                        Continue For
                                    End If
                                ElseIf mh.CadData(i, 2) > mh.CadData(i, 4) Then
                                    If (cpy <= mh.CadData(i, 4) Or mh.CadData(i, 2) <= cpy) Then
                                        Continue For
                                    End If
                                End If

                                ' The same strict tests are applied to the second segment, so only
                                ' crossings inside both segments survive.
                                If mh.CadData(i + j, 1) < mh.CadData(i + j, 3) Then
                                    If (cpx <= mh.CadData(i + j, 1) Or mh.CadData(i + j, 3) <= cpx) Then
                                        Continue For
                                    End If
                                ElseIf mh.CadData(i + j, 1) > mh.CadData(i + j, 3) Then
                                    If (cpx <= mh.CadData(i + j, 3) Or mh.CadData(i + j, 1) <= cpx) Then
                                        Continue For
                                    End If
                                End If

                                If mh.CadData(i + j, 2) < mh.CadData(i + j, 4) Then
                                    If (cpy <= mh.CadData(i + j, 2) Or mh.CadData(i + j, 4) <= cpy) Then
                                        Continue For
                                    End If
                                ElseIf mh.CadData(i + j, 2) > mh.CadData(i + j, 4) Then
                                    If (cpy <= mh.CadData(i + j, 4) Or mh.CadData(i + j, 2) <= cpy) Then
                                        Continue For
                                    End If
                                End If

                                CrossPointCount = CrossPointCount + 1
                                ' On overflow CrossPointCount is left at 4001 and that point is not stored.
                                ' imt needs rows 1 to 4000.
                                If CrossPointCount > 4000 Then
                                    Exit Sub
                                End If
                                ' Column 0 takes x and column 1 takes y, in rows 1 to
                                ' CrossPointCount.
                                imt(CrossPointCount, 0) = cpx
                                imt(CrossPointCount, 1) = cpy
                            End If
                        End If
                    Next j
                End If
            End If
        Next i
    End Sub

End Class
