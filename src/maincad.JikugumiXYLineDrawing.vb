' Draws an elevation view along one grid line onto RitumenGraphics. The method first finds the
' SinData record chosen by JikuHyoji together with YTori or XTori. It then scans CadData twice:
' once for record ends that lie on that line, and once for records that cross it. Each scan widens
' min/max ranges held in the XWidth or YWidth arrays of ma.mh. Boxes are then drawn, either
' straight from matching CadData records whose column 0 is 7 or, when there are none, from those
' ranges, and the grid labels come last. The fields iih and iii count spans stored in iid/iie and
' iif/iig, and iib and iic flag such records; all four are reset on each call.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Number of spans stored in iid/iie by the column-8 value 1 pass over column-0 value 7
    ''' records; reset to 0 before that pass and incremented before each store, so stored entries
    ''' start at index 1.
    ''' </summary>
    Private iih As Integer
    ''' <summary>
    ''' Same counter as iih, but for the column-8 value 2 pass that fills iif/iig; reset before that
    ''' pass and used only when Kaidate is not 0.
    ''' </summary>
    Private iii As Integer
    ''' <summary>
    ''' Set True when at least one column-0 value 7, column-8 value 1 record lies on the chosen grid
    ''' line during this call; it is cleared at the start, so it never carries over from a previous
    ''' draw.
    ''' </summary>
    Private iib As Boolean
    ''' <summary>
    ''' Set True when a column-0 value 7, column-8 value 2 record lies on the chosen grid line;
    ''' cleared at the start of each call like iib.
    ''' </summary>
    Private iic As Boolean

    ''' <summary>
    ''' Measures the spans along the grid line chosen by JikuHyoji with YTori or XTori, for column 8
    ''' values 1, 2 and 3. It then draws wall and beam boxes and the grid labels on RitumenGraphics.
    ''' </summary>
    Private Sub DrawJikugumiXYLine()
        Dim rct As Rectangle
        Dim dmx1, dmy1, dmx2, dmy2, dmx3, dmy3, dmx4, dmy4, bunbo, sgosa As Double
        Dim fnt1 As Font
        Dim dmx5, dmy5 As Double
        Dim hbs1, hbs2 As Integer
        Dim fontsize As Integer
        Dim sbr1 As SolidBrush
        Dim pen1 As System.Drawing.Pen
        Dim SName As String
        Dim jbc As Integer
        Dim ht, vt As Single
        Dim stf As StringFormat
        Dim tsz As SizeF
        Dim ans1 As Object
        Dim ans2 As Object
        Dim msg As String
        Dim mjt, i As Integer
        ' kx1..kx4 end up holding the chosen grid line's two endpoints, and ky1..ky4 hold each
        ' CadData record's endpoints in turn. If no grid record matches, kx stays all zero, every
        ' direction term below is zero and bunbo is 0, so the crossing pass adds nothing.
        Dim kx1, ky1, kx2, ky2, kx3, ky3, kx4, ky4 As Double
        kx1 = 0
        ky1 = 0
        kx2 = 0
        ky2 = 0
        kx3 = 0
        ky3 = 0
        kx4 = 0
        ky4 = 0
        SName = ""
        msg = ""
        iib = False
        iic = False

        ' LLL and MMM act as first-hit flags for the column-8 value 1 and value 2 ranges, and jbc
        ' does the same for value 3. A first hit sets both ends of a range, and later hits only
        ' widen it. LLL is reused further down as a found flag for the box drawing.
        ma.mh.LLL = 0                                  ' 壁ライン有無
        ma.mh.MMM = 0
        jbc = 0                                     ' 開口配置有無

        ' Index 0 holds the minimum and index 1 the maximum. They start at 100000 and -100000 so
        ' any real coordinate replaces them on the first comparison. Ranges still at these values
        ' after both passes are reset to 0 further down.
        ma.mh.XWidth0(0) = 100000
        ma.mh.XWidth0(1) = -100000
        ma.mh.XWidth1(0) = 100000
        ma.mh.XWidth1(1) = -100000
        ma.mh.XWidth2(0) = 100000
        ma.mh.XWidth2(1) = -100000
        ma.mh.XWidth3(0) = 100000
        ma.mh.XWidth3(1) = -100000
        ma.mh.YWidth0(0) = 100000
        ma.mh.YWidth0(1) = -100000
        ma.mh.YWidth1(0) = 100000
        ma.mh.YWidth1(1) = -100000
        ma.mh.YWidth2(0) = 100000
        ma.mh.YWidth2(1) = -100000
        ma.mh.YWidth3(0) = 100000
        ma.mh.YWidth3(1) = -100000

        ' First pass: only the first SinData record matching the chosen direction and number is
        ' used, because of the Exit For. With JikuHyoji 1 the record's column 2 is the line
        ' position, record ends are compared on columns 2 and 4, and the x values in columns 1 and
        ' 3 are collected.
        For i = 1 To ma.mh.SinCount
            If ma.mh.JikuHyoji = 1 And ma.mh.SinData(i, 0) = 2 And ma.mh.SinData(i, 9) = ma.mh.YTori Then
                SName = ma.mh.SinData(i, 18)                       ' 任意軸名 
                For mjt = 1 To ma.mh.LineCount
                    msg = ""
                    ' Val of a non-numeric or "0" text is 0, so msg takes the column-5 text only
                    ' when it does not parse to a non-zero number. Records whose msg equals
                    ' ma.ml.ҹ() are then skipped entirely. Records whose msg equals ma.ml.ө()
                    ' widen XWidth1 but not XWidth0.
                    If (ma.mh.CadData(mjt, 0) = 2 Or ma.mh.CadData(mjt, 0) = 5 Or ma.mh.CadData(mjt, 0) = 500) And
                       (Val(ma.mh.CadData(mjt, 5)) = 0) Then
                        msg = ma.mh.CadData(mjt, 5)                '   壁名
                    End If
                    If (ma.mh.CadData(mjt, 0) = 2 Or ma.mh.CadData(mjt, 0) = 5 Or ma.mh.CadData(mjt, 0) = 500) And
                       msg <> ma.ml.ҹ() Then
                        ' Column 8 chooses the range. A value of 1 widens XWidth1 and, unless msg
                        ' equals ma.ml.ө(), XWidth0. A value of 2 widens XWidth2 and a value of 3
                        ' widens XWidth3. Any other value is ignored.
                        If ma.mh.CadData(mjt, 8) = 1 Then
                            ' The start point counts as on the line when its y is within
                            ' SakuzuGosa of the line. For example, a line at 3640 with SakuzuGosa
                            ' 5 accepts y from 3635 to 3645 inclusive.
                            If ma.mh.CadData(mjt, 2) >= ma.mh.SinData(i, 2) - ma.mh.SakuzuGosa And
                               ma.mh.CadData(mjt, 2) <= ma.mh.SinData(i, 2) + ma.mh.SakuzuGosa Then
                                ' On the first hit, XWidth0 is seeded only when msg differs from
                                ' ma.ml.ө(). Otherwise it keeps its sentinel until the else branch
                                ' meets a qualifying record, which works because the sentinel
                                ' loses every comparison.
                                If ma.mh.LLL = 0 Then
                                    ma.mh.XWidth1(0) = ma.mh.CadData(mjt, 1)
                                    ma.mh.XWidth1(1) = ma.mh.CadData(mjt, 1)
                                    ma.mh.LLL = 1
                                    If msg <> ma.ml.ө() Then
                                        ma.mh.XWidth0(0) = ma.mh.CadData(mjt, 1)
                                        ma.mh.XWidth0(1) = ma.mh.CadData(mjt, 1)
                                    End If
                                Else
                                    If ma.mh.XWidth1(0) > ma.mh.CadData(mjt, 1) Then ma.mh.XWidth1(0) = ma.mh.CadData(mjt, 1)
                                    If ma.mh.XWidth1(1) < ma.mh.CadData(mjt, 1) Then ma.mh.XWidth1(1) = ma.mh.CadData(mjt, 1)
                                    If msg <> (ma.ml.ө()) Then
                                        If ma.mh.XWidth0(0) > ma.mh.CadData(mjt, 1) Then ma.mh.XWidth0(0) = ma.mh.CadData(mjt, 1)
                                        If ma.mh.XWidth0(1) < ma.mh.CadData(mjt, 1) Then ma.mh.XWidth0(1) = ma.mh.CadData(mjt, 1)
                                    End If
                                End If
                            End If
                            ' The end point is tested separately. A record lying along the grid
                            ' line therefore contributes both x values, while a record that only
                            ' touches the line at one end contributes just that end.
                            If ma.mh.CadData(mjt, 4) >= ma.mh.SinData(i, 2) - ma.mh.SakuzuGosa And
                               ma.mh.CadData(mjt, 4) <= ma.mh.SinData(i, 2) + ma.mh.SakuzuGosa Then
                                If ma.mh.LLL = 0 Then
                                    ma.mh.XWidth1(0) = ma.mh.CadData(mjt, 3)
                                    ma.mh.XWidth1(1) = ma.mh.CadData(mjt, 3)
                                    ma.mh.LLL = 1
                                    If msg <> ma.ml.ө() Then
                                        ma.mh.XWidth0(0) = ma.mh.CadData(mjt, 3)
                                        ma.mh.XWidth0(1) = ma.mh.CadData(mjt, 3)
                                    End If
                                Else
                                    If ma.mh.XWidth1(0) > ma.mh.CadData(mjt, 3) Then ma.mh.XWidth1(0) = ma.mh.CadData(mjt, 3)
                                    If ma.mh.XWidth1(1) < ma.mh.CadData(mjt, 3) Then ma.mh.XWidth1(1) = ma.mh.CadData(mjt, 3)
                                    If msg <> (ma.ml.ө()) Then
                                        If ma.mh.XWidth0(0) > ma.mh.CadData(mjt, 3) Then ma.mh.XWidth0(0) = ma.mh.CadData(mjt, 3)
                                        If ma.mh.XWidth0(1) < ma.mh.CadData(mjt, 3) Then ma.mh.XWidth0(1) = ma.mh.CadData(mjt, 3)
                                    End If
                                End If
                            End If
                        ElseIf ma.mh.CadData(mjt, 8) = 2 Then
                            If ma.mh.CadData(mjt, 2) >= ma.mh.SinData(i, 2) - ma.mh.SakuzuGosa And
                               ma.mh.CadData(mjt, 2) <= ma.mh.SinData(i, 2) + ma.mh.SakuzuGosa Then
                                If ma.mh.MMM = 0 Then
                                    ma.mh.XWidth2(0) = ma.mh.CadData(mjt, 1)
                                    ma.mh.XWidth2(1) = ma.mh.CadData(mjt, 1)
                                    ma.mh.MMM = 1
                                Else
                                    If ma.mh.XWidth2(0) > ma.mh.CadData(mjt, 1) Then ma.mh.XWidth2(0) = ma.mh.CadData(mjt, 1)
                                    If ma.mh.XWidth2(1) < ma.mh.CadData(mjt, 1) Then ma.mh.XWidth2(1) = ma.mh.CadData(mjt, 1)
                                End If
                            End If
                            If ma.mh.CadData(mjt, 4) >= ma.mh.SinData(i, 2) - ma.mh.SakuzuGosa And
                               ma.mh.CadData(mjt, 4) <= ma.mh.SinData(i, 2) + ma.mh.SakuzuGosa Then
                                If ma.mh.MMM = 0 Then
                                    ma.mh.XWidth2(0) = ma.mh.CadData(mjt, 3)
                                    ma.mh.XWidth2(1) = ma.mh.CadData(mjt, 3)
                                    ma.mh.MMM = 1
                                Else
                                    If ma.mh.XWidth2(0) > ma.mh.CadData(mjt, 3) Then ma.mh.XWidth2(0) = ma.mh.CadData(mjt, 3)
                                    If ma.mh.XWidth2(1) < ma.mh.CadData(mjt, 3) Then ma.mh.XWidth2(1) = ma.mh.CadData(mjt, 3)
                                End If
                            End If
                        ElseIf ma.mh.CadData(mjt, 8) = 3 Then      ' 隠し線 2013/09/28 ADD
                            If ma.mh.CadData(mjt, 2) >= ma.mh.SinData(i, 2) - ma.mh.SakuzuGosa And
                                 ma.mh.CadData(mjt, 2) <= ma.mh.SinData(i, 2) + ma.mh.SakuzuGosa Then
                                If jbc = 0 Then
                                    ma.mh.XWidth3(0) = ma.mh.CadData(mjt, 1)
                                    ma.mh.XWidth3(1) = ma.mh.CadData(mjt, 1)
                                    jbc = 1
                                Else
                                    If ma.mh.XWidth3(0) > ma.mh.CadData(mjt, 1) Then ma.mh.XWidth3(0) = ma.mh.CadData(mjt, 1)
                                    If ma.mh.XWidth3(1) < ma.mh.CadData(mjt, 1) Then ma.mh.XWidth3(1) = ma.mh.CadData(mjt, 1)
                                End If
                            End If
                            If ma.mh.CadData(mjt, 4) >= ma.mh.SinData(i, 2) - ma.mh.SakuzuGosa And
                               ma.mh.CadData(mjt, 4) <= ma.mh.SinData(i, 2) + ma.mh.SakuzuGosa Then
                                If jbc = 0 Then
                                    ma.mh.XWidth3(0) = ma.mh.CadData(mjt, 3)
                                    ma.mh.XWidth3(1) = ma.mh.CadData(mjt, 3)
                                    jbc = 1
                                Else
                                    If ma.mh.XWidth3(0) > ma.mh.CadData(mjt, 3) Then ma.mh.XWidth3(0) = ma.mh.CadData(mjt, 3)
                                    If ma.mh.XWidth3(1) < ma.mh.CadData(mjt, 3) Then ma.mh.XWidth3(1) = ma.mh.CadData(mjt, 3)
                                End If
                            End If
                        End If               ' 隠し開口 2013/09/27 ADD 
                    End If
                Next
                ' Stops after the first matching grid record, so duplicate SinData entries for the
                ' same number are ignored.
                Exit For
            ElseIf ma.mh.JikuHyoji = 2 And ma.mh.SinData(i, 0) = 1 And ma.mh.SinData(i, 9) = ma.mh.XTori Then
                SName = ma.mh.SinData(i, 18)                       ' 任意軸名
                For mjt = 1 To ma.mh.LineCount
                    msg = ""
                    If (ma.mh.CadData(mjt, 0) = 2 Or ma.mh.CadData(mjt, 0) = 5 Or ma.mh.CadData(mjt, 0) = 500) And
                         (Val(ma.mh.CadData(mjt, 5)) = 0) Then
                        msg = ma.mh.CadData(mjt, 5)                '   壁名
                    End If
                    If (ma.mh.CadData(mjt, 0) = 2 Or ma.mh.CadData(mjt, 0) = 5 Or ma.mh.CadData(mjt, 0) = 500) And
                       msg <> (ma.ml.ҹ()) Then
                        If ma.mh.CadData(mjt, 8) = 1 Then
                            If ma.mh.CadData(mjt, 1) >= ma.mh.SinData(i, 1) - ma.mh.SakuzuGosa And
                               ma.mh.CadData(mjt, 1) <= ma.mh.SinData(i, 1) + ma.mh.SakuzuGosa Then
                                If ma.mh.LLL = 0 Then
                                    ma.mh.YWidth1(0) = ma.mh.CadData(mjt, 2)
                                    ma.mh.YWidth1(1) = ma.mh.CadData(mjt, 2)
                                    ma.mh.LLL = 1
                                    If msg <> (ma.ml.ө()) Then
                                        ma.mh.YWidth0(0) = ma.mh.CadData(mjt, 2)
                                        ma.mh.YWidth0(1) = ma.mh.CadData(mjt, 2)
                                    End If
                                Else
                                    If ma.mh.YWidth1(0) > ma.mh.CadData(mjt, 2) Then ma.mh.YWidth1(0) = ma.mh.CadData(mjt, 2)
                                    If ma.mh.YWidth1(1) < ma.mh.CadData(mjt, 2) Then ma.mh.YWidth1(1) = ma.mh.CadData(mjt, 2)
                                    If msg <> (ma.ml.ө()) Then
                                        If ma.mh.YWidth0(0) > ma.mh.CadData(mjt, 2) Then ma.mh.YWidth0(0) = ma.mh.CadData(mjt, 2)
                                        If ma.mh.YWidth0(1) < ma.mh.CadData(mjt, 2) Then ma.mh.YWidth0(1) = ma.mh.CadData(mjt, 2)
                                    End If
                                End If
                            End If
                            If ma.mh.CadData(mjt, 3) >= ma.mh.SinData(i, 1) - ma.mh.SakuzuGosa And
                               ma.mh.CadData(mjt, 3) <= ma.mh.SinData(i, 1) + ma.mh.SakuzuGosa Then
                                If ma.mh.LLL = 0 Then
                                    ma.mh.YWidth1(0) = ma.mh.CadData(mjt, 4)
                                    ma.mh.YWidth1(1) = ma.mh.CadData(mjt, 4)
                                    ma.mh.LLL = 1
                                    If msg <> (ma.ml.ө()) Then
                                        ma.mh.YWidth0(0) = ma.mh.CadData(mjt, 4)
                                        ma.mh.YWidth0(1) = ma.mh.CadData(mjt, 4)
                                    End If
                                Else
                                    If ma.mh.YWidth1(0) > ma.mh.CadData(mjt, 4) Then ma.mh.YWidth1(0) = ma.mh.CadData(mjt, 4)
                                    If ma.mh.YWidth1(1) < ma.mh.CadData(mjt, 4) Then ma.mh.YWidth1(1) = ma.mh.CadData(mjt, 4)
                                    If msg <> (ma.ml.ө()) Then
                                        If ma.mh.YWidth0(0) > ma.mh.CadData(mjt, 4) Then ma.mh.YWidth0(0) = ma.mh.CadData(mjt, 4)
                                        If ma.mh.YWidth0(1) < ma.mh.CadData(mjt, 4) Then ma.mh.YWidth0(1) = ma.mh.CadData(mjt, 4)
                                    End If
                                End If
                            End If
                        ElseIf ma.mh.CadData(mjt, 8) = 2 Then
                            If ma.mh.CadData(mjt, 1) >= ma.mh.SinData(i, 1) - ma.mh.SakuzuGosa And
                               ma.mh.CadData(mjt, 1) <= ma.mh.SinData(i, 1) + ma.mh.SakuzuGosa Then
                                If ma.mh.MMM = 0 Then
                                    ma.mh.YWidth2(0) = ma.mh.CadData(mjt, 2)
                                    ma.mh.YWidth2(1) = ma.mh.CadData(mjt, 2)
                                    ma.mh.MMM = 1
                                Else
                                    If ma.mh.YWidth2(0) > ma.mh.CadData(mjt, 2) Then ma.mh.YWidth2(0) = ma.mh.CadData(mjt, 2)
                                    If ma.mh.YWidth2(1) < ma.mh.CadData(mjt, 2) Then ma.mh.YWidth2(1) = ma.mh.CadData(mjt, 2)
                                End If
                            End If
                            If ma.mh.CadData(mjt, 3) >= ma.mh.SinData(i, 1) - ma.mh.SakuzuGosa And
                               ma.mh.CadData(mjt, 3) <= ma.mh.SinData(i, 1) + ma.mh.SakuzuGosa Then
                                If ma.mh.MMM = 0 Then
                                    ma.mh.YWidth2(0) = ma.mh.CadData(mjt, 4)
                                    ma.mh.YWidth2(1) = ma.mh.CadData(mjt, 4)
                                    ma.mh.MMM = 1
                                Else
                                    If ma.mh.YWidth2(0) > ma.mh.CadData(mjt, 4) Then ma.mh.YWidth2(0) = ma.mh.CadData(mjt, 4)
                                    If ma.mh.YWidth2(1) < ma.mh.CadData(mjt, 4) Then ma.mh.YWidth2(1) = ma.mh.CadData(mjt, 4)
                                End If
                            End If
                        ElseIf ma.mh.CadData(mjt, 8) = 3 Then      ' 隠し線 2013/09/28 ADD
                            If ma.mh.CadData(mjt, 1) >= ma.mh.SinData(i, 1) - ma.mh.SakuzuGosa And
                                 ma.mh.CadData(mjt, 1) <= ma.mh.SinData(i, 1) + ma.mh.SakuzuGosa Then
                                If jbc = 0 Then
                                    ma.mh.YWidth3(0) = ma.mh.CadData(mjt, 2)
                                    ma.mh.YWidth3(1) = ma.mh.CadData(mjt, 2)
                                    jbc = 1
                                Else
                                    If ma.mh.YWidth3(0) > ma.mh.CadData(mjt, 2) Then ma.mh.YWidth3(0) = ma.mh.CadData(mjt, 2)
                                    If ma.mh.YWidth3(1) < ma.mh.CadData(mjt, 2) Then ma.mh.YWidth3(1) = ma.mh.CadData(mjt, 2)
                                End If
                            End If
                            If ma.mh.CadData(mjt, 3) >= ma.mh.SinData(i, 1) - ma.mh.SakuzuGosa And
                               ma.mh.CadData(mjt, 3) <= ma.mh.SinData(i, 1) + ma.mh.SakuzuGosa Then
                                If jbc = 0 Then
                                    ma.mh.YWidth3(0) = ma.mh.CadData(mjt, 4)
                                    ma.mh.YWidth3(1) = ma.mh.CadData(mjt, 4)
                                    jbc = 1
                                Else
                                    If ma.mh.YWidth3(0) > ma.mh.CadData(mjt, 4) Then ma.mh.YWidth3(0) = ma.mh.CadData(mjt, 4)
                                    If ma.mh.YWidth3(1) < ma.mh.CadData(mjt, 4) Then ma.mh.YWidth3(1) = ma.mh.CadData(mjt, 4)
                                End If
                            End If
                        End If               ' 隠し開口 2013/09/27　ADD
                    End If
                Next
                Exit For
            End If
        Next
        ' Tolerance below which the determinant counts as zero, meaning the record is parallel to
        ' the grid line or has zero length.
        sgosa = 0.000001
        ' The same grid record is found again, with the same first-match rule, to take its
        ' endpoints for the crossing test.
        For i = 1 To ma.mh.SinCount
            If ma.mh.JikuHyoji = 1 And ma.mh.SinData(i, 0) = 2 And ma.mh.SinData(i, 9) = ma.mh.YTori Then
                kx1 = Val(ma.mh.SinData(i, 1))         '   x1
                kx2 = Val(ma.mh.SinData(i, 2))         '   y1
                kx3 = Val(ma.mh.SinData(i, 3))         '   x2
                kx4 = Val(ma.mh.SinData(i, 4))         '   y2
                Exit For
            ElseIf ma.mh.JikuHyoji = 2 And ma.mh.SinData(i, 0) = 1 And ma.mh.SinData(i, 9) = ma.mh.XTori Then
                kx1 = Val(ma.mh.SinData(i, 1))         '   x1
                kx2 = Val(ma.mh.SinData(i, 2))         '   y1
                kx3 = Val(ma.mh.SinData(i, 3))         '   x2
                kx4 = Val(ma.mh.SinData(i, 4))         '   y2
                Exit For
            End If
        Next
        ' The grid line is written as dmx2*x + dmy2*y + dmx3 = 0, with dmx2 = -(y2 - y1) and dmy2
        ' = x2 - x1. For example, a line from (0,1000) to (10000,1000) gives dmx2 = 0, dmy2 =
        ' 10000 and dmx3 = -10000000.
        dmx1 = kx3 - kx1
        dmy1 = kx4 - kx2
        dmx2 = -dmy1
        dmy2 = dmx1
        dmx3 = kx1 * kx4 - kx3 * kx2
        ' Second pass: each wall-type record is intersected with the grid line, treated as
        ' unbounded. Crossings strictly inside the record widen the same ranges as the first pass,
        ' relying on the sentinels rather than the first-hit flags.
        For mjt = 1 To ma.mh.LineCount
            msg = ""
            If (ma.mh.CadData(mjt, 0) = 2 Or ma.mh.CadData(mjt, 0) = 5 Or ma.mh.CadData(mjt, 0) = 500) And
                   (Val(ma.mh.CadData(mjt, 5)) = 0) Then
                msg = ma.mh.CadData(mjt, 5)                '   壁名
            End If
            If (ma.mh.CadData(mjt, 0) = 2 Or ma.mh.CadData(mjt, 0) = 5 Or ma.mh.CadData(mjt, 0) = 500) And
                       msg <> (ma.ml.ҹ()) Then
                ky1 = ma.mh.CadData(mjt, 1)
                ky2 = ma.mh.CadData(mjt, 2)
                ky3 = ma.mh.CadData(mjt, 3)
                ky4 = ma.mh.CadData(mjt, 4)
                ' The record's line is written the same way as dmx5*x + dmy5*y + dmx4 = 0. A
                ' record from (3000,0) to (3000,2000) gives dmx5 = -2000, dmy5 = 0 and dmx4 =
                ' 6000000.
                dmy3 = ky3 - ky1
                dmy4 = ky4 - ky2
                dmx5 = -dmy4
                dmy5 = dmy3
                dmx4 = ky1 * ky4 - ky3 * ky2
                ' bunbo is the Cramer determinant of the two line equations. For the example lines
                ' it is 0*0 - (-2000)*10000 = 20000000.
                bunbo = dmx2 * dmy5 - dmx5 * dmy2
                ' Parallel or collinear records, and zero-length ones, have no single crossing and
                ' are skipped here. Records lying along the grid line were already measured by the
                ' first pass.
                If Math.Abs(bunbo) < sgosa Then
                Else
                    ' Cramer's rule gives the crossing, and Fix(v*10)/10 truncates it toward zero
                    ' to one decimal, so 1234.56 becomes 1234.5 and -1234.56 becomes -1234.5. For
                    ' the example lines, ans1 = 10000*6000000/20000000 = 3000 and ans2 =
                    ' (-2000)*(-10000000)/20000000 = 1000.
                    ans1 = Fix((dmy2 * dmx4 - dmy5 * dmx3) / bunbo * 10) / 10
                    ans2 = Fix((dmx5 * dmx3 - dmx2 * dmx4) / bunbo * 10) / 10
                    ' The crossing must lie strictly between the record's x ends, so a crossing
                    ' exactly at an endpoint is skipped. When both x ends are equal, as for a
                    ' vertical record, neither branch runs and no x test applies. In the example,
                    ' only the y test runs, and 1000 lies inside 0..2000, so the crossing is kept.
                    If ma.mh.CadData(mjt, 1) < ma.mh.CadData(mjt, 3) Then
                        If ans1 <= ma.mh.CadData(mjt, 1) Or ma.mh.CadData(mjt, 3) <= ans1 Then Continue For
                    ElseIf ma.mh.CadData(mjt, 1) > ma.mh.CadData(mjt, 3) Then
                        If ans1 <= ma.mh.CadData(mjt, 3) Or ma.mh.CadData(mjt, 1) <= ans1 Then Continue For
                    End If
                    If ma.mh.CadData(mjt, 2) < ma.mh.CadData(mjt, 4) Then
                        If ans2 <= ma.mh.CadData(mjt, 2) Or ma.mh.CadData(mjt, 4) <= ans2 Then Continue For
                    ElseIf ma.mh.CadData(mjt, 2) > ma.mh.CadData(mjt, 4) Then
                        If ans2 <= ma.mh.CadData(mjt, 4) Or ma.mh.CadData(mjt, 2) <= ans2 Then Continue For
                    End If
                    ' For JikuHyoji 1 the x of the crossing (ans1) is the position along the
                    ' elevation; for JikuHyoji 2 the y of the crossing (ans2) is used.
                    If ma.mh.JikuHyoji = 1 Then
                        If ma.mh.CadData(mjt, 8) = 1 Then
                            If ma.mh.XWidth1(0) > ans1 Then ma.mh.XWidth1(0) = ans1
                            If ma.mh.XWidth1(1) < ans1 Then ma.mh.XWidth1(1) = ans1
                            If msg <> ma.ml.ө() Then
                                If ma.mh.XWidth0(0) > ans1 Then ma.mh.XWidth0(0) = ans1
                                If ma.mh.XWidth0(1) < ans1 Then ma.mh.XWidth0(1) = ans1
                            End If
                        ElseIf ma.mh.CadData(mjt, 8) = 2 Then
                            If ma.mh.XWidth2(0) > ans1 Then ma.mh.XWidth2(0) = ans1
                            If ma.mh.XWidth2(1) < ans1 Then ma.mh.XWidth2(1) = ans1
                        ElseIf ma.mh.CadData(mjt, 8) = 3 Then
                            If ma.mh.XWidth3(0) > ans1 Then ma.mh.XWidth3(0) = ans1
                            If ma.mh.XWidth3(1) < ans1 Then ma.mh.XWidth3(1) = ans1
                        End If
                    ElseIf ma.mh.JikuHyoji = 2 Then
                        If ma.mh.CadData(mjt, 8) = 1 Then
                            If ma.mh.YWidth1(0) > ans2 Then ma.mh.YWidth1(0) = ans2
                            If ma.mh.YWidth1(1) < ans2 Then ma.mh.YWidth1(1) = ans2
                            If msg <> ma.ml.ө() Then
                                If ma.mh.YWidth0(0) > ans2 Then ma.mh.YWidth0(0) = ans2
                                If ma.mh.YWidth0(1) < ans2 Then ma.mh.YWidth0(1) = ans2
                            End If
                        ElseIf ma.mh.CadData(mjt, 8) = 2 Then
                            If ma.mh.YWidth2(0) > ans2 Then ma.mh.YWidth2(0) = ans2
                            If ma.mh.YWidth2(1) < ans2 Then ma.mh.YWidth2(1) = ans2
                        ElseIf ma.mh.CadData(mjt, 8) = 3 Then
                            If ma.mh.YWidth3(0) > ans2 Then ma.mh.YWidth3(0) = ans2
                            If ma.mh.YWidth3(1) < ans2 Then ma.mh.YWidth3(1) = ans2
                        End If
                    End If
                End If
            End If
        Next
        ' Any range still holding its sentinel becomes 0 at both ends, so min equals max and the
        ' inequality tests below draw nothing for it.
        If ma.mh.XWidth0(0) = 100000 Then ma.mh.XWidth0(0) = 0
        If ma.mh.XWidth0(1) = -100000 Then ma.mh.XWidth0(1) = 0
        If ma.mh.XWidth1(0) = 100000 Then ma.mh.XWidth1(0) = 0
        If ma.mh.XWidth1(1) = -100000 Then ma.mh.XWidth1(1) = 0
        If ma.mh.XWidth2(0) = 100000 Then ma.mh.XWidth2(0) = 0
        If ma.mh.XWidth2(1) = -100000 Then ma.mh.XWidth2(1) = 0
        If ma.mh.XWidth3(0) = 100000 Then ma.mh.XWidth3(0) = 0
        If ma.mh.XWidth3(1) = -100000 Then ma.mh.XWidth3(1) = 0
        If ma.mh.YWidth0(0) = 100000 Then ma.mh.YWidth0(0) = 0
        If ma.mh.YWidth0(1) = -100000 Then ma.mh.YWidth0(1) = 0
        If ma.mh.YWidth1(0) = 100000 Then ma.mh.YWidth1(0) = 0
        If ma.mh.YWidth1(1) = -100000 Then ma.mh.YWidth1(1) = 0
        If ma.mh.YWidth2(0) = 100000 Then ma.mh.YWidth2(0) = 0
        If ma.mh.YWidth2(1) = -100000 Then ma.mh.YWidth2(1) = 0
        If ma.mh.YWidth3(0) = 100000 Then ma.mh.YWidth3(0) = 0
        If ma.mh.YWidth3(1) = -100000 Then ma.mh.YWidth3(1) = 0

        ' One pen draws every box in both rows and is disposed at the end.
        pen1 = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
        ' LLL now means that some column-0 value 7 record was drawn directly; the XWidth or YWidth
        ' fallback boxes are drawn only when it stays 0.
        ma.mh.LLL = 0
        iih = 0
        If ma.mh.JikuHyoji = 1 Then
            For i = 1 To ma.mh.SinCount
                ' A record qualifies only when both of its ends are within SakuzuGosa of the grid
                ' line. Each qualifying record gets two boxes padded 50 on each side: one 100 high
                ' at y 400 and one 300 high at y 3000. For example, x 2000..5000 gives X 1950 and
                ' width 3100.
                If ma.mh.SinData(i, 0) = 2 And ma.mh.SinData(i, 9) = ma.mh.YTori Then
                    For mjt = 1 To ma.mh.LineCount
                        If ma.mh.CadData(mjt, 0) = 7 And ma.mh.CadData(mjt, 8) = 1 And
                           ma.mh.CadData(mjt, 2) >= ma.mh.SinData(i, 2) - ma.mh.SakuzuGosa And
                           ma.mh.CadData(mjt, 2) <= ma.mh.SinData(i, 2) + ma.mh.SakuzuGosa And
                           ma.mh.CadData(mjt, 4) >= ma.mh.SinData(i, 2) - ma.mh.SakuzuGosa And
                           ma.mh.CadData(mjt, 4) <= ma.mh.SinData(i, 2) + ma.mh.SakuzuGosa Then
                            rct.X = Fix(Val(ma.mh.CadData(mjt, 1)) - 50)
                            rct.Y = 400
                            rct.Width = Fix(Math.Abs(Val(ma.mh.CadData(mjt, 3)) + 50 - Val(ma.mh.CadData(mjt, 1) - 50)))
                            rct.Height = 100
                            RitumenGraphics.DrawRectangle(pen1, rct)
                            rct.Y = 300 * 10
                            rct.Height = 300
                            RitumenGraphics.DrawRectangle(pen1, rct)
                            ' The span is stored only while iih is at most 10 before incrementing;
                            ' further records are still drawn but not stored.
                            If iih <= 10 Then
                                iih = iih + 1
                                iid(iih) = Val(ma.mh.CadData(mjt, 1))
                                iie(iih) = Val(ma.mh.CadData(mjt, 3))
                            End If
                            iib = True
                            ma.mh.LLL = 1
                        End If
                    Next
                    ' Once one grid record has produced direct boxes, later SinData records are
                    ' not searched.
                    If ma.mh.LLL = 1 Then Exit For
                End If
            Next
            ' Fallback when no direct record exists: the XWidth0 range gives the y-400 box and the
            ' XWidth1 range gives the y-3000 box, each padded by 50. A range with equal ends,
            ' including an empty one reset to 0, draws nothing.
            If ma.mh.LLL = 0 Then
                If ma.mh.XWidth0(0) <> ma.mh.XWidth0(1) Then
                    rct.X = Fix(ma.mh.XWidth0(0) - 50)
                    rct.Y = 400
                    rct.Width = Fix(Math.Abs((ma.mh.XWidth0(1) + 50) - (ma.mh.XWidth0(0) - 50)))
                    rct.Height = 100
                    RitumenGraphics.DrawRectangle(pen1, rct)
                End If
                If ma.mh.XWidth1(0) <> ma.mh.XWidth1(1) Then
                    rct.X = Fix(ma.mh.XWidth1(0) - 50)
                    rct.Width = Fix(Math.Abs((ma.mh.XWidth1(1) + 50) - (ma.mh.XWidth1(0) - 50)))
                    rct.Y = 300 * 10
                    rct.Height = 300
                    RitumenGraphics.DrawRectangle(pen1, rct)
                End If
            End If
        ElseIf ma.mh.JikuHyoji = 2 Then
            For i = 1 To ma.mh.SinCount
                If ma.mh.SinData(i, 0) = 1 And ma.mh.SinData(i, 9) = ma.mh.XTori Then
                    For mjt = 1 To ma.mh.LineCount
                        If ma.mh.CadData(mjt, 0) = 7 And ma.mh.CadData(mjt, 8) = 1 And
                            ma.mh.CadData(mjt, 1) >= ma.mh.SinData(i, 1) - ma.mh.SakuzuGosa And
                            ma.mh.CadData(mjt, 1) <= ma.mh.SinData(i, 1) + ma.mh.SakuzuGosa And
                            ma.mh.CadData(mjt, 3) >= ma.mh.SinData(i, 1) - ma.mh.SakuzuGosa And
                            ma.mh.CadData(mjt, 3) <= ma.mh.SinData(i, 1) + ma.mh.SakuzuGosa Then
                            rct.X = Fix(Val(ma.mh.CadData(mjt, 2)) - 50)
                            rct.Y = 400
                            rct.Width = Fix(Math.Abs(Val(ma.mh.CadData(mjt, 4)) + 50 - (Val(ma.mh.CadData(mjt, 2)) - 50)))
                            rct.Height = 100
                            RitumenGraphics.DrawRectangle(pen1, rct)
                            rct.Y = 300 * 10
                            rct.Height = 300
                            RitumenGraphics.DrawRectangle(pen1, rct)
                            If iih <= 10 Then
                                iih = iih + 1
                                iid(iih) = Val(ma.mh.CadData(mjt, 2))
                                iie(iih) = Val(ma.mh.CadData(mjt, 4))
                            End If
                            iib = True
                            ma.mh.LLL = 1
                        End If
                    Next
                    If ma.mh.LLL = 1 Then Exit For
                End If
            Next
            ' Fallback from YWidth0 and YWidth1, with the same box positions and the same rule
            ' that equal ends draw nothing.
            If ma.mh.LLL = 0 Then
                If ma.mh.YWidth0(0) <> ma.mh.YWidth0(1) Then
                    rct.X = Fix(ma.mh.YWidth0(0) - 50)
                    rct.Y = 400
                    rct.Width = Fix(Math.Abs((ma.mh.YWidth0(1) + 50) - (ma.mh.YWidth0(0) - 50)))
                    rct.Height = 100
                    RitumenGraphics.DrawRectangle(pen1, rct)
                End If
                If ma.mh.YWidth1(0) <> ma.mh.YWidth1(1) Then
                    rct.X = Fix(ma.mh.YWidth1(0) - 50)
                    rct.Width = Fix(Math.Abs((ma.mh.YWidth1(1) + 50) - (ma.mh.YWidth1(0) - 50)))
                    rct.Y = 300 * 10
                    rct.Height = 300
                    RitumenGraphics.DrawRectangle(pen1, rct)
                End If
            End If
        End If

        ' HariXWidth2 and HariYWidth2 become 1 only when a column-8 value 2 record is drawn
        ' directly below, so they tell later code whether the upper row came from records or from
        ' a range.
        ma.mh.HariXWidth2 = 0
        ma.mh.HariYWidth2 = 0
        ma.mh.LLL = 0
        iii = 0

        ' When Kaidate is 0 the empty branch skips the upper row entirely, so iii stays 0 and iic
        ' stays False. Otherwise, column-8 value 2 records on the line are drawn as 300-high boxes
        ' at y 6000.
        If ma.mh.Kaidate = 0 Then
        ElseIf ma.mh.JikuHyoji = 1 Then
            For i = 1 To ma.mh.SinCount
                If ma.mh.SinData(i, 0) = 2 And ma.mh.SinData(i, 9) = ma.mh.YTori Then
                    For mjt = 1 To ma.mh.LineCount
                        If ma.mh.CadData(mjt, 0) = 7 And ma.mh.CadData(mjt, 8) = 2 And
                           ma.mh.CadData(mjt, 2) >= ma.mh.SinData(i, 2) - ma.mh.SakuzuGosa And
                           ma.mh.CadData(mjt, 2) <= ma.mh.SinData(i, 2) + ma.mh.SakuzuGosa And
                           ma.mh.CadData(mjt, 4) >= ma.mh.SinData(i, 2) - ma.mh.SakuzuGosa And
                           ma.mh.CadData(mjt, 4) <= ma.mh.SinData(i, 2) + ma.mh.SakuzuGosa Then
                            rct.X = Fix(Val(ma.mh.CadData(mjt, 1)) - 50)
                            rct.Y = 300 * 20
                            rct.Width = Fix(Math.Abs(Val(ma.mh.CadData(mjt, 3)) + 50 - (Val(ma.mh.CadData(mjt, 1)) - 50)))
                            rct.Height = 300
                            RitumenGraphics.DrawRectangle(pen1, rct)
                            If iii <= 10 Then
                                iii = iii + 1
                                iif(iii) = Val(ma.mh.CadData(mjt, 1))
                                iig(iii) = Val(ma.mh.CadData(mjt, 3))
                            End If
                            iic = True
                            ma.mh.HariXWidth2 = 1
                            ma.mh.LLL = 1
                        End If
                    Next
                    If ma.mh.LLL = 1 Then Exit For
                End If
            Next
            ' Fallback for the upper row from XWidth2 only; the XWidth3 range is measured above
            ' but not drawn in this block.
            If ma.mh.LLL = 0 Then
                If ma.mh.XWidth2(0) <> ma.mh.XWidth2(1) Then
                    rct.X = Fix(ma.mh.XWidth2(0) - 50)
                    rct.Y = 300 * 20
                    rct.Width = Fix(Math.Abs((ma.mh.XWidth2(1) + 50) - (ma.mh.XWidth2(0) - 50)))
                    rct.Height = 300
                    RitumenGraphics.DrawRectangle(pen1, rct)
                End If
            End If
        ElseIf ma.mh.JikuHyoji = 2 Then
            For i = 1 To ma.mh.SinCount
                If ma.mh.SinData(i, 0) = 1 And ma.mh.SinData(i, 9) = ma.mh.XTori Then
                    For mjt = 1 To ma.mh.LineCount
                        If ma.mh.CadData(mjt, 0) = 7 And ma.mh.CadData(mjt, 8) = 2 And
                            ma.mh.CadData(mjt, 1) >= ma.mh.SinData(i, 1) - ma.mh.SakuzuGosa And
                            ma.mh.CadData(mjt, 1) <= ma.mh.SinData(i, 1) + ma.mh.SakuzuGosa And
                            ma.mh.CadData(mjt, 3) >= ma.mh.SinData(i, 1) - ma.mh.SakuzuGosa And
                            ma.mh.CadData(mjt, 3) <= ma.mh.SinData(i, 1) + ma.mh.SakuzuGosa Then
                            rct.X = Fix(Val(ma.mh.CadData(mjt, 2)) - 50)
                            rct.Y = 300 * 20
                            rct.Width = Fix(Math.Abs(Val(ma.mh.CadData(mjt, 4)) + 50 - (Val(ma.mh.CadData(mjt, 2)) - 50)))
                            rct.Height = 300
                            RitumenGraphics.DrawRectangle(pen1, rct)
                            If iii <= 10 Then
                                iii = iii + 1
                                iif(iii) = Val(ma.mh.CadData(mjt, 2))
                                iig(iii) = Val(ma.mh.CadData(mjt, 4))
                            End If
                            iic = True
                            ma.mh.HariYWidth2 = 1
                            ma.mh.LLL = 1
                        End If
                    Next
                    If ma.mh.LLL = 1 Then Exit For
                End If
            Next
            ' Fallback for the upper row along y from YWidth2, drawn only when its two ends
            ' differ.
            If ma.mh.LLL = 0 Then
                If ma.mh.YWidth2(0) <> ma.mh.YWidth2(1) Then
                    rct.X = Fix(ma.mh.YWidth2(0) - 50)
                    rct.Y = 300 * 20
                    rct.Width = Fix(Math.Abs((ma.mh.YWidth2(1) + 50) - (ma.mh.YWidth2(0) - 50)))
                    rct.Height = 300
                    RitumenGraphics.DrawRectangle(pen1, rct)
                End If
            End If
        End If

        msg = ""
        ' The size is divided by scaleFactor so the text keeps a steady on-screen size. For
        ' example, scaleFactor 0.1 gives 120, and assigning to an Integer rounds any fraction.
        fontsize = 12 / ma.mh.scaleFactor                  ' スケールに合わせた文字サイズ
        fnt1 = New Font(ma.ml.kty(), fontsize, FontStyle.Bold)
        stf = New StringFormat()
        sbr1 = New SolidBrush(ColorTranslator.FromOle(RGB(0, 125, 0)))

        ' RitumenViewWidth is the board width in drawing units, and hbs1 is its left edge shifted by GentenX
        ' board widths. Example: width 800 and scaleFactor 0.1 give RitumenViewWidth 8000, and GentenX 0.25
        ' gives hbs1 = -4000 - 2000 = -6000.
        RitumenViewWidth = Int(sub_bord.Width / ma.mh.scaleFactor)
        hbs1 = Int(-(RitumenViewWidth) / 2 - RitumenViewWidth * ma.mh.GentenX)
        ' hbs2 is the matching right edge: with the example figures it is 4000 - 2000 = 2000.
        hbs2 = Int(RitumenViewWidth / 2 - RitumenViewWidth * ma.mh.GentenX)
        ' Builds the title label for the chosen grid line. When 任意軸名 is checked, SName is used
        ' unless it equals ma.ml.kfb(). When デフォルト is checked, ma.ml.kji() is placed before the
        ' YTori number. Otherwise YJikumei selects the form. ma.ml.ς() is appended in every case.
        If ma.mh.JikuHyoji = 1 Then
            If (任意軸名ToolStripMenuItem.Checked) Then                  ' 任意軸名
                If SName = ma.ml.kfb() Then
                    msg = ma.ml.ς()
                Else
                    msg = SName & ma.ml.ς()
                End If
            ElseIf (デフォルトToolStripMenuItem.Checked) Then           ' デフォルト
                msg = ma.ml.kji() & ma.mh.YTori & ma.ml.ς()
            Else
                If ma.mh.YJikumei = 0 Then
                    msg = ma.ml.kji() & ma.mh.YTori & ma.ml.ς()
                ElseIf ma.mh.YJikumei = 3 Then
                    msg = ma.mh.YTori & ma.ml.ς()
                Else
                    ' JikumeiHoko and JikumeiSuji are set before JikumeiHenko is called and
                    ' JikuNameHen is read after it, so this order must be kept. Direction 2 is
                    ' used for YTori here.
                    ma.mh.JikumeiHoko = 2
                    ma.mh.JikumeiSuji = ma.mh.YTori
                    ma.mh.JikumeiHenko()
                    msg = ma.mh.JikuNameHen
                    msg += ma.ml.ς()
                End If
            End If
        ElseIf ma.mh.JikuHyoji = 2 Then
            If (任意軸名ToolStripMenuItem.Checked) Then                  ' 任意軸名
                If (SName = ma.ml.kfb()) Then
                    msg = ma.ml.ς()
                Else
                    msg = SName & ma.ml.ς()
                End If
            ElseIf (デフォルトToolStripMenuItem.Checked) Then           ' デフォルト
                msg = ma.ml.kjh() & ma.mh.XTori & ma.ml.ς()
            Else
                If ma.mh.XJikumei = 0 Then
                    msg = ma.ml.kjh() & ma.mh.XTori & ma.ml.ς()
                ElseIf ma.mh.XJikumei = 3 Then
                    msg = ma.mh.XTori & ma.ml.ς()
                Else
                    ma.mh.JikumeiHoko = 1
                    ma.mh.JikumeiSuji = ma.mh.XTori
                    ma.mh.JikumeiHenko()
                    msg = ma.mh.JikuNameHen
                    msg += ma.ml.ς()
                End If
            End If
        End If
        ' The y scale is flipped only for the text and flipped back after it; two (1,-1) scalings
        ' multiply back to the original transform, so the boxes drawn earlier and the labels drawn
        ' later share the same transform. The title sits 30/scaleFactor right of the view's left
        ' edge hbs1.
        RitumenGraphics.ScaleTransform(1, -1)                                                                           ' 軸名表示 0323
        tsz = RitumenGraphics.MeasureString(msg, fnt1, 5000, stf)
        ht = hbs1 + 30 / ma.mh.scaleFactor
        vt = 300 / 100 / ma.mh.scaleFactor
        RitumenGraphics.DrawString(msg, fnt1, sbr1, ht, vt)
        RitumenGraphics.ScaleTransform(1, -1)
        ' A smaller font is used for the labels of the grid lines that cross the elevation; the
        ' title font is disposed before it is replaced.
        fontsize = 10 / ma.mh.scaleFactor                  ' スケールに合わせた文字サイズ
        fnt1.Dispose()
        fnt1 = New Font(ma.ml.kty(), fontsize, FontStyle.Bold)
        ' With JikuHyoji 1, every column-0 value 1 record (the lines crossing the elevation) is
        ' labelled at its x in column 1, not only the chosen one. The label text follows the same
        ' menu and XJikumei rules as the title, but without the ma.ml.ς() suffix.
        If ma.mh.JikuHyoji = 1 Then
            For mjt = 1 To ma.mh.SinCount
                If ma.mh.SinData(mjt, 0) = 1 Then
                    If (任意軸名ToolStripMenuItem.Checked) Then                  ' 任意軸名
                        ' A column-18 name equal to ma.ml.kfb() gives an empty label, so nothing
                        ' visible is drawn for that line.
                        If ma.mh.SinData(mjt, 18) = ma.ml.kfb() Then
                            msg = ""
                        Else
                            msg = ma.mh.SinData(mjt, 18)
                        End If
                    ElseIf (デフォルトToolStripMenuItem.Checked) Then           ' デフォルト
                        msg = ma.ml.kjh() & ma.mh.SinData(mjt, 9)
                    Else
                        If ma.mh.XJikumei = 0 Then
                            msg = ma.ml.kjh() & ma.mh.SinData(mjt, 9)
                        ElseIf ma.mh.XJikumei = 3 Then
                            msg = ma.mh.SinData(mjt, 9)
                        Else
                            ma.mh.JikumeiHoko = 1
                            ma.mh.JikumeiSuji = ma.mh.SinData(mjt, 9)
                            ma.mh.JikumeiHenko()
                            msg = ma.mh.JikuNameHen
                        End If
                    End If
                    ' Column 7 value 9 sets the green brush and value 2 sets red. Any other value
                    ' keeps whichever brush the previous label used, so colours carry over between
                    ' lines.
                    If ma.mh.SinData(mjt, 7) = 9 Then
                        sbr1.Dispose()
                        sbr1 = New SolidBrush(ColorTranslator.FromOle(RGB(0, 125, 0)))
                    End If
                    If ma.mh.SinData(mjt, 7) = 2 Then
                        sbr1.Dispose()
                        sbr1 = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))
                    End If
                    RitumenGraphics.ScaleTransform(1, -1)                                                                           ' 軸名表示 0323
                    tsz = RitumenGraphics.MeasureString(msg, fnt1, 5000, stf)
                    ' The text is centred on the grid position, shifted 30 to the right and
                    ' rounded to a whole unit. For example, x 3640 with text width 200 gives 3640
                    ' + 30 - 100 = 3570.
                    ht = Math.Round(Val(ma.mh.SinData(mjt, 1)) + 30 - tsz.Width / 2, 0)
                    ' Int truncates the height, so scaleFactor 0.4 gives 7.5, which becomes 7.
                    vt = Int(300 / 100 / ma.mh.scaleFactor)
                    RitumenGraphics.DrawString(msg, fnt1, sbr1, ht, vt)
                    RitumenGraphics.ScaleTransform(1, -1)
                End If
            Next
        ElseIf ma.mh.JikuHyoji = 2 Then
            ' Mirror for JikuHyoji 2: column-0 value 2 records are labelled at their y in column
            ' 2, using ma.ml.kji() and YJikumei with direction 2.
            For mjt = 1 To ma.mh.SinCount
                If ma.mh.SinData(mjt, 0) = 2 Then
                    If (任意軸名ToolStripMenuItem.Checked) Then                  ' 任意軸名
                        If (ma.mh.SinData(mjt, 18) = ma.ml.kfb()) Then
                            msg = ""
                        Else
                            msg = ma.mh.SinData(mjt, 18)
                        End If
                    ElseIf (デフォルトToolStripMenuItem.Checked) Then           ' デフォルト
                        msg = ma.ml.kji() & ma.mh.SinData(mjt, 9)
                    Else
                        If ma.mh.YJikumei = 0 Then
                            msg = ma.ml.kji() & ma.mh.SinData(mjt, 9)
                        ElseIf ma.mh.YJikumei = 3 Then
                            msg = ma.mh.SinData(mjt, 9)
                        Else
                            ma.mh.JikumeiHoko = 2
                            ma.mh.JikumeiSuji = ma.mh.SinData(mjt, 9)
                            ma.mh.JikumeiHenko()
                            msg = ma.mh.JikuNameHen
                        End If
                    End If

                    If ma.mh.SinData(mjt, 7) = 9 Then
                        sbr1.Dispose()
                        sbr1 = New SolidBrush(ColorTranslator.FromOle(RGB(0, 125, 0)))
                    End If
                    If ma.mh.SinData(mjt, 7) = 2 Then
                        sbr1.Dispose()
                        sbr1 = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))
                    End If
                    RitumenGraphics.ScaleTransform(1, -1)                                                                           ' 軸名表示 0323
                    tsz = RitumenGraphics.MeasureString(msg, fnt1, 5000, stf)
                    ht = Math.Round(Val(ma.mh.SinData(mjt, 2)) + 30 - tsz.Width / 2, 0)
                    vt = Int(300 / 100 / ma.mh.scaleFactor)
                    RitumenGraphics.DrawString(msg, fnt1, sbr1, ht, vt)
                    RitumenGraphics.ScaleTransform(1, -1)
                End If
            Next
        End If
        ' The pen, font, format and brush made in this method are disposed here; RitumenGraphics
        ' itself is left open for its owner.
        pen1.Dispose()
        fnt1.Dispose()
        stf.Dispose()
        sbr1.Dispose()

    End Sub

End Class
