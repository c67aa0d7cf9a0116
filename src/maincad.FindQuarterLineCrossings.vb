' Finds where a vertical or horizontal reference line crosses a chain of three segments through
' points 0 to 3 of ios and iot, and ends the program after a time limit. FindQuarterLineCrossings
' picks the line from ipl and QuarterLineLow or QuarterLineHigh and intersects it with each
' segment using the line form a*x + b*y + c = 0. It uses slot 4 of ios and iot as scratch for each
' candidate point and writes up to two accepted points into ioq and ior from index 0. tcp closes
' the application once the current time is more than one hour past irw.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Held as Object and converted to Double by late binding when assigned to xsis or ysis below.
    ''' </summary>
    Private QuarterLineLow, QuarterLineHigh As Object

    '----------------------------------------------------------
    '　内部関数
    '----------------------------------------------------------

    Private Sub FindQuarterLineCrossings()

        Dim x1, y1, x2, y2, x3, y3, x4, y4, k1, m1, n1, _
            p1, q1, ß, h, i1 As Double

        Dim 線分lsis(1) As Double
        Dim 線分lsis2(1) As Double

        Dim xsis As Double
        Dim ysis As Double
        Dim xsis2 As Double
        Dim ysis2 As Double

        Dim sxs As Double
        Dim sys As Double
        Dim sxs2 As Double
        Dim sys2 As Double

        sxs = 0
        sys = 0
        sxs2 = 0
        sys2 = 0

        ' Modes 1 and 2 draw a vertical line at x = QuarterLineLow or QuarterLineHigh, and modes 3 and 4 a horizontal one
        ' at y. Any other mode leaves a zero-length line, so ß is 0 and no point is found.
        If ipl = 1 Then
            xsis = QuarterLineLow
            ' The ends at plus and minus 100000 only fix the direction: the crossing is solved for
            ' the unbounded line and only the segment's extent is checked.
            ysis = -100000
            xsis2 = QuarterLineLow
            ysis2 = 100000
        ElseIf ipl = 2 Then
            xsis = QuarterLineHigh
            ysis = -100000
            xsis2 = QuarterLineHigh
            ysis2 = 100000
        ElseIf ipl = 3 Then
            xsis = -100000
            ysis = QuarterLineLow
            xsis2 = 100000
            ysis2 = QuarterLineLow
        ElseIf ipl = 4 Then
            xsis = -100000
            ysis = QuarterLineHigh
            xsis2 = 100000
            ysis2 = QuarterLineHigh
        End If

        q1 = xsis2 - xsis                  'x1-x2
        p1 = ysis2 - ysis       'y1-y2

        ' x1, x2, x3 are a, b, c of the quarter line in a*x + b*y + c = 0; y1, y2, y3 below are
        ' the same for the current segment.
        x1 = -p1
        x2 = q1
        x3 = xsis * ysis2 - xsis2 * ysis

        Dim x As Integer
        Dim 座数 As Integer
        座数 = 0

        ' Walks segments (0,1), (1,2) and (2,3), so ios and iot need points 0 to 3 plus slot 4 for
        ' the candidate.
        For x = 0 To 2

            sxs = ios(x)
            sys = iot(x)
            sxs2 = ios(x + 1)
            sys2 = iot(x + 1)

            k1 = sxs2 - sxs     'x3-x4
            m1 = sys2 - sys   'y3-y4

            y1 = -m1
            y2 = k1
            y3 = sxs * sys2 - sxs2 * sys

            ß = x1 * y2 - x2 * y1

            ' For a vertical quarter line, ß equals -200000 times the segment's x extent, so only
            ' segments that are nearly parallel fall under this tolerance.
            h = 0.000001

            '(x1,y1)と(x2,y2)が平行のときは計算できない
            If Math.Abs(ß) < h Then
                GoTo 次へ
            End If


            ' Cramer's rule, truncated toward zero to one decimal, so 3.47 gives 3.4 and -3.47
            ' gives -3.4. Example: ipl = 1, QuarterLineLow = 5, segment (0,0)-(10,0): x1 =
            ' -200000, x2 = 0, x3 = 1000000, y1 = 0, y2 = 10, y3 = 0, ß = -2000000, giving (5, 0).
            ios(4) = Fix((x2 * y3 - y2 * x3) / ß * 10) / 10
            iot(4) = Fix((y1 * x3 - x1 * y3) / ß * 10) / 10

            ' A vertical segment is tested on y only and a horizontal one on x only, because the
            ' truncated coordinate on the constant axis may not equal the segment's own value.
            ' Other segments must pass both ranges, in either direction.
            If sxs = sxs2 Then

                If iot(x) <= iot(x + 1) And iot(x) <= iot(4) And iot(4) <= iot(x + 1) Then
                    ' 座数 is the next free slot in ioq and ior.
                    ioq(座数) = ios(4)
                    ior(座数) = iot(4)
                    座数 = 座数 + 1
                ElseIf iot(x) > iot(x + 1) And iot(x) > iot(4) And iot(4) > iot(x + 1) Then
                    ioq(座数) = ios(4)
                    ior(座数) = iot(4)
                    座数 = 座数 + 1
                Else
                    GoTo 次へ
                End If

            ElseIf sys = sys2 Then

                If ios(x) <= ios(x + 1) And ios(x) <= ios(4) And ios(4) <= ios(x + 1) Then
                    ioq(座数) = ios(4)
                    ior(座数) = iot(4)
                    座数 = 座数 + 1
                ElseIf ios(x) > ios(x + 1) And ios(x) > ios(4) And ios(4) > ios(x + 1) Then
                    ioq(座数) = ios(4)
                    ior(座数) = iot(4)
                    座数 = 座数 + 1
                Else
                    GoTo 次へ
                End If

            ElseIf ios(x) <= ios(x + 1) And ios(x) <= ios(4) And ios(4) <= ios(x + 1) Then
                If iot(x) <= iot(x + 1) And iot(x) <= iot(4) And iot(4) <= iot(x + 1) Then
                    ioq(座数) = ios(4)
                    ior(座数) = iot(4)
                    座数 = 座数 + 1
                ElseIf iot(x) > iot(x + 1) And iot(x) > iot(4) And iot(4) > iot(x + 1) Then
                    ioq(座数) = ios(4)
                    ior(座数) = iot(4)
                    座数 = 座数 + 1
                Else
                    GoTo 次へ
                End If
            ElseIf ios(x) > ios(x + 1) And ios(x) > ios(4) And ios(4) > ios(x + 1) Then
                If iot(x) <= iot(x + 1) And iot(x) <= iot(4) And iot(4) <= iot(x + 1) Then
                    ioq(座数) = ios(4)
                    ior(座数) = iot(4)
                    座数 = 座数 + 1
                ElseIf iot(x) > iot(x + 1) And iot(x) > iot(4) And iot(4) > iot(x + 1) Then
                    ioq(座数) = ios(4)
                    ior(座数) = iot(4)
                    座数 = 座数 + 1
                Else
                    GoTo 次へ
                End If

            Else
                GoTo 次へ
            End If

            ' Stops after the second accepted point. If fewer are found, the unused ioq and ior
            ' slots keep their earlier values.
            If 座数 = 2 Then
                GoTo 抜ける
            End If
次へ:


        Next x
抜ける:

    End Sub
    Private Sub tcp()
        Dim datesum As Date
        datesum = irw.AddHours(1)

        Dim dat As Date

        dat = System.DateTime.Now

        If dat > datesum Then
            ' The message text and caption come from ma.ml.
            MessageBox.Show(ma.ml.nrm, ma.ml.ªу, MessageBoxButtons.OK, _
                            MessageBoxIcon.Error, _
                            MessageBoxDefaultButton.Button1)
            ma.mh.接続稼働Chk = True                        'ライセンスチェック
            Application.Exit()
            ' Application.Exit returns to the caller, so Exit Sub keeps the rest of this method
            ' from running.
            Exit Sub
        End If

    End Sub

End Class
