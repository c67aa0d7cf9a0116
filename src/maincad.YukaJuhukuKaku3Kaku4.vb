' Tests whether a position being entered on the drawing falls inside an existing triangular or
' four-sided floor outline on the current level, and sets ma.mh.YukaJuhukuUMU when it does. Both
' methods rebuild each outline's corners from rows of ma.mh.CadData into the shared
' hanteiX/hanteiY arrays. They repeat the first corner at the end so the edges close, then
' intersect a horizontal line through each check point's Y with every edge. When a line meets the
' outline twice, the check point's X is tested against the span between the two crossings,
' narrowed by gosa at both ends. The caller must fill the chk values, gosa, NyuryokuMode and
' TaisyouNo and size the hantei arrays beforehand, and must clear the flag itself, since these
' methods only ever set it to True.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
#Region "床壁入力チェック"
    ''' <summary>
    ''' Check point X values compared against the crossing spans; the triangle test pairs chkX1 to
    ''' chkX4 with chkY1 to chkY4 by number. They are declared Object, so with Option Strict Off
    ''' their comparisons with Double values are resolved at run time.
    ''' </summary>
    Private chkX1 As Object
    Private chkX2 As Object
    Private chkX3 As Object
    Private chkX4 As Object
    ''' <summary>
    ''' Y of the horizontal test line for the chkX of the same number: chkY1 and chkY3 in the
    ''' two-line triangle test, chkY1 to chkY4 in the four-line one.
    ''' </summary>
    Private chkY1 As Object
    Private chkY2 As Object
    Private chkY3 As Object
    Private chkY4 As Object
    ''' <summary>
    ''' Single check point, used only by the four-sided outline test.
    ''' </summary>
    Private chkX5 As Object
    Private chkY5 As Object
    ''' <summary>
    ''' Selects which checks run. 30 skips triangles and tests every four-sided outline. 41 and 42
    ''' choose the two- or four-line triangle test and skip outline TaisyouNo in the four-sided
    ''' test. 0 defers to ma.mh.WorkStyle and leaves out the last-numbered four-sided outline. Any
    ''' other value checks nothing.
    ''' </summary>
    Private NyuryokuMode As Integer
    ''' <summary>
    ''' Outline number left out of the four-sided test in modes 41 and 42.
    ''' </summary>
    Private TaisyouNo As Integer
    ''' <summary>
    ''' Board width in drawing units, recomputed at the start of both checks.
    ''' </summary>
    Private bordHaba As Integer
    ''' <summary>
    ''' Corner buffers shared by both checks. The triangle test uses indices 0 to 3 for corners and
    ''' 4 for the current crossing; the four-sided test uses 0 to 4 and 5. The arrays must therefore
    ''' already hold at least six elements, and neither method allocates them.
    ''' </summary>
    Private hanteiX() As Single
    Private hanteiY() As Single
    ''' <summary>
    ''' Margin trimmed from both ends of a crossing span; the check point must lie strictly inside
    ''' the narrowed span to count as overlapping.
    ''' </summary>
    Private gosa As Object

    '三角形の床との重複チェック
    Private Sub YukaJuhuku_Kaku3()
        ' Each scan line is written as a1*x + b1*y + c1 = 0 through (x1,y1) and (x2,y2), and each
        ' edge likewise with a2, b2 and c2. denomi is their cross term, and eps is the threshold
        ' below which the two count as parallel.
        Dim a1, a2, b1, b2, c1, c2, denomi, eps, dx1, dx2, dy1, dy2 As Double
        Dim i, cnt, iline, iseg, n_kouten As Integer
        ' Holds at most two crossings per scan line; a third is never stored because the edge loop
        ' is left on the second.
        Dim koutenX(1) As Double    '交点X座標
        Dim koutenY(1) As Double    '交点Y座標
        Dim minX, maxX As Integer
        Dim x1, x2, x3, x4, y1, y2, y3, y4 As Double
        Dim j As Integer
        Dim hani As Boolean

        x1 = 0
        y1 = 0
        x2 = 0
        y2 = 0
        x3 = 0
        y3 = 0
        x4 = 0
        y4 = 0
        eps = 0.000001
        ' Mode 30 checks only four-sided outlines, so the triangle test ends here.
        If NyuryokuMode = 30 Then
            Return
        End If
        ' With no outlines of either kind there is nothing to test.
        If ma.mh.Kaku4Count + ma.mh.Kaku3Count < 1 Then
            Return
        End If
        ' Int floors the quotient, so a board 800 wide at scaleFactor 3 gives 266.
        bordHaba = Int(main_bord.Width / ma.mh.scaleFactor)
        ' Only the Y and the direction of a scan line matter, because crossings are checked
        ' against the edge's extent and never against these ends. Their span makes b1 equal to
        ' 200000.
        minX = -100000
        maxX = 100000
        If ma.mh.Kaku3Count > 0 Then
            ' Triangles are numbered 1 to Kaku3Count, and each is rebuilt from the CadData rows
            ' that carry its number.
            For i = 1 To ma.mh.Kaku3Count
                cnt = 0
                For j = 1 To ma.mh.LineCount
                    ' A corner row has triangle number i in column 9, the current level Kaisu in
                    ' column 8 and type 5 or 51 in column 0. Columns 1 and 2 give its X and Y, and
                    ' corners are taken in row order.
                    If ma.mh.CadData(j, 9) = i And ma.mh.CadData(j, 8) = ma.mh.Kaisu And (ma.mh.CadData(j, 0) = 5 Or ma.mh.CadData(j, 0) = 51) Then
                        cnt = cnt + 1
                        ' The first corner is also written to index 3, so that edge 2 runs from
                        ' corner 2 back to corner 0 and the triangle closes.
                        If cnt = 1 Then
                            hanteiX(0) = ma.mh.CadData(j, 1)
                            hanteiY(0) = ma.mh.CadData(j, 2)
                            hanteiX(3) = ma.mh.CadData(j, 1)
                            hanteiY(3) = ma.mh.CadData(j, 2)
                        ElseIf cnt = 2 Then
                            hanteiX(1) = ma.mh.CadData(j, 1)
                            hanteiY(1) = ma.mh.CadData(j, 2)
                        ElseIf cnt = 3 Then
                            hanteiX(2) = ma.mh.CadData(j, 1)
                            hanteiY(2) = ma.mh.CadData(j, 2)
                            ' And binds tighter than Or, so in mode 0 this accepts WorkStyle 3
                            ' outright, or WorkStyle 35 when SutiNyurokuData(16) and (17) are both
                            ' zero. Mode 41 always takes this branch, which tests two lines, at
                            ' chkY1 and chkY3.
                            If (NyuryokuMode = 0 And (ma.mh.WorkStyle = 3 Or ma.mh.WorkStyle = 35 And ma.mh.SutiNyurokuData(16) = 0 And ma.mh.SutiNyurokuData(17) = 0)) Or NyuryokuMode = 41 Then
                                For iline = 0 To 1
                                    If iline = 0 Then
                                        x1 = minX
                                        y1 = chkY1
                                        x2 = maxX
                                        y2 = chkY1
                                    Else
                                        x1 = minX
                                        y1 = chkY3
                                        x2 = maxX
                                        y2 = chkY3
                                    End If
                                    ' For a horizontal line, a1 is 0, b1 is 200000 and c1 is
                                    ' -200000 times its Y; for example, Y = 5 gives c1 = -1000000.
                                    dx1 = x2 - x1
                                    dy1 = y2 - y1
                                    a1 = -dy1
                                    b1 = dx1
                                    c1 = x1 * y2 - x2 * y1
                                    n_kouten = 0
                                    ' Edges 0 to 2 join corners 0-1, 1-2 and 2-0, the last through
                                    ' the repeated corner at index 3.
                                    For iseg = 0 To 2
                                        x3 = hanteiX(iseg)
                                        y3 = hanteiY(iseg)
                                        x4 = hanteiX(iseg + 1)
                                        y4 = hanteiY(iseg + 1)
                                        dx2 = x4 - x3
                                        dy2 = y4 - y3
                                        a2 = -dy2
                                        b2 = dx2
                                        c2 = x3 * y4 - x4 * y3
                                        ' With a1 = 0 this is 200000 times the edge's rise, so
                                        ' only a horizontal edge falls under eps and gives no
                                        ' crossing. Example: edge (0,0)-(10,10) has a2 = -10, b2 =
                                        ' 10 and c2 = 0, so denomi = 2000000. At Y = 5 the
                                        ' crossing is X = 10*1000000/2000000 = 5 and Y =
                                        ' (-10)*(-1000000)/2000000 = 5.
                                        denomi = a1 * b2 - a2 * b1
                                        If Math.Abs(denomi) < eps Then
                                            '平行
                                        Else
                                            ' Fix truncates toward zero at one decimal, so 12.37
                                            ' becomes 12.3 and -12.37 becomes -12.3. The same
                                            ' truncation on every edge lets a shared vertex
                                            ' produce equal values.
                                            hanteiX(4) = Fix((b1 * c2 - b2 * c1) / denomi * 10) / 10
                                            hanteiY(4) = Fix((a2 * c1 - a1 * c2) / denomi * 10) / 10
                                            ' hani is set when the crossing lies on the edge
                                            ' segment: a vertical edge is checked on Y alone, and
                                            ' any other edge on X and then Y. The ends are
                                            ' included when the start coordinate is not greater
                                            ' than the end coordinate, and excluded otherwise.
                                            hani = False
                                            If hanteiX(iseg) = hanteiX(iseg + 1) Then
                                                If (hanteiY(iseg) <= hanteiY(iseg + 1) And hanteiY(iseg) <= hanteiY(4) And hanteiY(4) <= hanteiY(iseg + 1)) Or
                                                   (hanteiY(iseg) > hanteiY(iseg + 1) And hanteiY(iseg) > hanteiY(4) And hanteiY(4) > hanteiY(iseg + 1)) Then
                                                    hani = True
                                                End If
                                            ElseIf (hanteiX(iseg) <= hanteiX(iseg + 1) And hanteiX(iseg) <= hanteiX(4) And hanteiX(4) <= hanteiX(iseg + 1)) Or
                                                   (hanteiX(iseg) > hanteiX(iseg + 1) And hanteiX(iseg) > hanteiX(4) And hanteiX(4) > hanteiX(iseg + 1)) Then
                                                If (hanteiY(iseg) <= hanteiY(iseg + 1) And hanteiY(iseg) <= hanteiY(4) And hanteiY(4) <= hanteiY(iseg + 1)) Or
                                                   (hanteiY(iseg) > hanteiY(iseg + 1) And hanteiY(iseg) > hanteiY(4) And hanteiY(4) > hanteiY(iseg + 1)) Then
                                                    hani = True
                                                End If
                                            End If
                                            ' Two edges meeting at a vertex on the line give the same
                                            ' crossing, which is counted once.
                                            If n_kouten = 1 And hanteiX(4) = koutenX(0) And hanteiY(4) = koutenY(0) Then hani = False
                                            ' Crossings are stored in the order the edges are
                                            ' visited, so koutenX(0) may be the right-hand one;
                                            ' the tests below handle both orders.
                                            If hani Then
                                                koutenX(n_kouten) = hanteiX(4)
                                                koutenY(n_kouten) = hanteiY(4)
                                                n_kouten = n_kouten + 1
                                                If n_kouten = 2 Then
                                                    If iline = 0 Then
                                                        If koutenX(0) < koutenX(1) Then
                                                            If chkX1 > koutenX(0) + gosa And chkX1 < koutenX(1) - gosa Then
                                                                ma.mh.YukaJuhukuUMU = True
                                                                ' One overlap is enough: the flag is raised and
                                                                ' every loop is abandoned.
                                                                Exit Sub
                                                            End If
                                                        Else
                                                            If chkX1 < koutenX(0) - gosa And chkX1 > koutenX(1) + gosa Then
                                                                ma.mh.YukaJuhukuUMU = True
                                                                Exit Sub
                                                            End If
                                                        End If
                                                    ElseIf iline = 1 Then
                                                        If koutenX(0) < koutenX(1) Then
                                                            If chkX3 > koutenX(0) + gosa And chkX3 < koutenX(1) - gosa Then
                                                                ma.mh.YukaJuhukuUMU = True
                                                                Exit Sub
                                                            End If
                                                        Else
                                                            If chkX3 < koutenX(0) - gosa And chkX3 > koutenX(1) + gosa Then
                                                                ma.mh.YukaJuhukuUMU = True
                                                                Exit Sub
                                                            End If
                                                        End If
                                                    End If
                                                    ' Once two crossings are found, the remaining edges
                                                    ' are not examined and the next scan line begins. A
                                                    ' line that meets fewer than two edges tests
                                                    ' nothing.
                                                    Exit For
                                                End If
                                            End If
                                        End If
                                    Next
                                Next
                            ElseIf (NyuryokuMode = 0 And ma.mh.WorkStyle = 35 And ma.mh.SutiNyurokuData(16) = 0 And ma.mh.SutiNyurokuData(17) <> 0) Or NyuryokuMode = 42 Then
                                ' Four-line form, used in mode 42 or in mode 0 under WorkStyle 35
                                ' with SutiNyurokuData(16) zero and (17) non-zero. Each of chkY1
                                ' to chkY4 gets its own line.
                                For iline = 0 To 3
                                    If iline = 0 Then
                                        x1 = minX
                                        y1 = chkY1
                                        x2 = maxX
                                        y2 = chkY1
                                    ElseIf iline = 1 Then
                                        x1 = minX
                                        y1 = chkY2
                                        x2 = maxX
                                        y2 = chkY2
                                    ElseIf iline = 2 Then
                                        x1 = minX
                                        y1 = chkY3
                                        x2 = maxX
                                        y2 = chkY3
                                    ElseIf iline = 3 Then
                                        x1 = minX
                                        y1 = chkY4
                                        x2 = maxX
                                        y2 = chkY4
                                    End If
                                    dx1 = x2 - x1
                                    dy1 = y2 - y1
                                    a1 = -dy1
                                    b1 = dx1
                                    c1 = x1 * y2 - x2 * y1
                                    n_kouten = 0
                                    For iseg = 0 To 2
                                        x3 = hanteiX(iseg)
                                        y3 = hanteiY(iseg)
                                        x4 = hanteiX(iseg + 1)
                                        y4 = hanteiY(iseg + 1)
                                        dx2 = x4 - x3
                                        dy2 = y4 - y3
                                        a2 = -dy2
                                        b2 = dx2
                                        c2 = x3 * y4 - x4 * y3
                                        ' Same line-edge intersection and segment test as the
                                        ' two-line form, with the crossing again held in index 4.
                                        denomi = a1 * b2 - a2 * b1
                                        If Math.Abs(denomi) < eps Then
                                            '平行
                                        Else
                                            hanteiX(4) = Fix((b1 * c2 - b2 * c1) / denomi * 10) / 10
                                            hanteiY(4) = Fix((a2 * c1 - a1 * c2) / denomi * 10) / 10
                                            hani = False
                                            If hanteiX(iseg) = hanteiX(iseg + 1) Then
                                                If (hanteiY(iseg) <= hanteiY(iseg + 1) And hanteiY(iseg) <= hanteiY(4) And hanteiY(4) <= hanteiY(iseg + 1)) Or
                                                   (hanteiY(iseg) > hanteiY(iseg + 1) And hanteiY(iseg) > hanteiY(4) And hanteiY(4) > hanteiY(iseg + 1)) Then
                                                    hani = True
                                                End If
                                            ElseIf (hanteiX(iseg) <= hanteiX(iseg + 1) And hanteiX(iseg) <= hanteiX(4) And hanteiX(4) <= hanteiX(iseg + 1)) Or
                                                   (hanteiX(iseg) > hanteiX(iseg + 1) And hanteiX(iseg) > hanteiX(4) And hanteiX(4) > hanteiX(iseg + 1)) Then
                                                If (hanteiY(iseg) <= hanteiY(iseg + 1) And hanteiY(iseg) <= hanteiY(4) And hanteiY(4) <= hanteiY(iseg + 1)) Or
                                                   (hanteiY(iseg) > hanteiY(iseg + 1) And hanteiY(iseg) > hanteiY(4) And hanteiY(4) > hanteiY(iseg + 1)) Then
                                                    hani = True
                                                End If
                                            End If
                                            ' Two edges meeting at a vertex on the line give the same
                                            ' crossing, which is counted once.
                                            If n_kouten = 1 And hanteiX(4) = koutenX(0) And hanteiY(4) = koutenY(0) Then hani = False
                                            If hani Then
                                                koutenX(n_kouten) = hanteiX(4)
                                                koutenY(n_kouten) = hanteiY(4)
                                                n_kouten = n_kouten + 1
                                                If n_kouten = 2 Then
                                                    If iline = 0 Then
                                                        If koutenX(0) < koutenX(1) Then
                                                            If chkX1 > koutenX(0) + gosa And chkX1 < koutenX(1) - gosa Then
                                                                ma.mh.YukaJuhukuUMU = True
                                                                Exit Sub
                                                            End If
                                                        Else
                                                            If chkX1 < koutenX(0) - gosa And chkX1 > koutenX(1) + gosa Then
                                                                ma.mh.YukaJuhukuUMU = True
                                                                Exit Sub
                                                            End If
                                                        End If
                                                    ElseIf iline = 1 Then
                                                        If koutenX(0) < koutenX(1) Then
                                                            If chkX2 > koutenX(0) + gosa And chkX2 < koutenX(1) - gosa Then
                                                                ma.mh.YukaJuhukuUMU = True
                                                                Exit Sub
                                                            End If
                                                        Else
                                                            If chkX2 < koutenX(0) - gosa And chkX2 > koutenX(1) + gosa Then
                                                                ma.mh.YukaJuhukuUMU = True
                                                                Exit Sub
                                                            End If
                                                        End If
                                                    ElseIf iline = 2 Then
                                                        If koutenX(0) < koutenX(1) Then
                                                            If chkX3 > koutenX(0) + gosa And chkX3 < koutenX(1) - gosa Then
                                                                ma.mh.YukaJuhukuUMU = True
                                                                Exit Sub
                                                            End If
                                                        Else
                                                            If chkX3 < koutenX(0) - gosa And chkX3 > koutenX(1) + gosa Then
                                                                ma.mh.YukaJuhukuUMU = True
                                                                Exit Sub
                                                            End If
                                                        End If
                                                    ElseIf iline = 3 Then
                                                        If koutenX(0) < koutenX(1) Then
                                                            If chkX4 > koutenX(0) + gosa And chkX4 < koutenX(1) - gosa Then
                                                                ma.mh.YukaJuhukuUMU = True
                                                                Exit Sub
                                                            End If
                                                        Else
                                                            If chkX4 < koutenX(0) - gosa And chkX4 > koutenX(1) + gosa Then
                                                                ma.mh.YukaJuhukuUMU = True
                                                                Exit Sub
                                                            End If
                                                        End If
                                                    End If
                                                    ' Two crossings end the edge scan for this line.
                                                    Exit For
                                                End If
                                            End If
                                        End If
                                    Next
                                Next
                            End If
                            ' Reached once the third corner is read, whether or not a test ran, so
                            ' any further rows for this triangle are ignored and the next triangle
                            ' begins.
                            Exit For
                        End If
                    End If
                Next
            Next
        End If
    End Sub

    '四角形の床との重複チェック
    Private Sub YukaJuhuku_Kaku4()
        ' Same scan-line formulation as the triangle test, but with a single line through chkY5
        ' and four edges.
        Dim a1, a2, b1, b2, c1, c2, denomi, eps, dx1, dx2, dy1, dy2 As Double
        Dim i, cnt As Integer
        Dim iseg, n_kouten, kosuu As Integer
        Dim koutenX(1) As Double    '交点X座標
        Dim koutenY(1) As Double    '交点Y座標
        Dim minX, maxX As Integer
        Dim x1, x2, x3, x4, y1, y2, y3, y4 As Double
        Dim j As Integer
        Dim hani As Boolean

        x1 = 0
        y1 = 0
        x2 = 0
        y2 = 0
        x3 = 0
        y3 = 0
        x4 = 0
        y4 = 0
        ' kosuu stays 0 for any mode other than 0, 30, 41 and 42, so in those modes no outline is
        ' checked.
        kosuu = 0
        eps = 0.000001
        bordHaba = Int(main_bord.Width / ma.mh.scaleFactor)
        minX = -100000
        maxX = 100000
        ' In mode 0 the highest-numbered outline is left out of the loop; with 3 outlines, for
        ' example, only 1 and 2 are tested.
        If NyuryokuMode = 0 Then
            kosuu = ma.mh.Kaku4Count - 1
        End If
        ' These modes test every outline, subject to the TaisyouNo skip below.
        If NyuryokuMode = 41 Or NyuryokuMode = 42 Or NyuryokuMode = 30 Then
            kosuu = ma.mh.Kaku4Count
        End If
        ' With no outlines nothing is checked, in any mode.
        If ma.mh.Kaku4Count > 0 Then
            For i = 1 To kosuu
                cnt = 0
                For j = 1 To ma.mh.LineCount
                    ' Corner rows are matched by outline number in column 9, the current level in
                    ' column 8, type 2 or 21 in column 0, and a non-zero column 11. Rows whose
                    ' column 11 is 0 are never treated as corners.
                    If ma.mh.CadData(j, 9) = i And ma.mh.CadData(j, 8) = ma.mh.Kaisu And (ma.mh.CadData(j, 0) = 2 Or ma.mh.CadData(j, 0) = 21) And ma.mh.CadData(j, 11) <> 0 Then
                        ' In modes 41 and 42, outline TaisyouNo is skipped at its first matching
                        ' row, so the row loop ends before any of its corners are read.
                        If (NyuryokuMode = 41 Or NyuryokuMode = 42) And TaisyouNo = i Then
                            Exit For
                        End If
                        cnt = cnt + 1
                        ' Corner 0 is repeated at index 4, so that edge 3 closes the outline from
                        ' corner 3 back to corner 0.
                        If cnt = 1 Then
                            hanteiX(0) = ma.mh.CadData(j, 1)
                            hanteiY(0) = ma.mh.CadData(j, 2)
                            hanteiX(4) = ma.mh.CadData(j, 1)
                            hanteiY(4) = ma.mh.CadData(j, 2)
                        ElseIf cnt = 2 Then
                            hanteiX(1) = ma.mh.CadData(j, 1)
                            hanteiY(1) = ma.mh.CadData(j, 2)
                        ElseIf cnt = 3 Then
                            hanteiX(2) = ma.mh.CadData(j, 1)
                            hanteiY(2) = ma.mh.CadData(j, 2)
                        ElseIf cnt = 4 Then
                            hanteiX(3) = ma.mh.CadData(j, 1)
                            hanteiY(3) = ma.mh.CadData(j, 2)
                            ' The fourth corner completes the outline, and only then is the line
                            ' at chkY5 built and tested. The Exit For below means a fifth row with
                            ' the same number is never read.
                            x1 = minX
                            y1 = chkY5
                            x2 = maxX
                            y2 = chkY5
                            dx1 = x2 - x1
                            dy1 = y2 - y1
                            a1 = -dy1
                            b1 = dx1
                            c1 = x1 * y2 - x2 * y1
                            n_kouten = 0
                            ' Edges 0 to 3 join corners 0-1, 1-2, 2-3 and 3-0.
                            For iseg = 0 To 3
                                x3 = hanteiX(iseg)
                                y3 = hanteiY(iseg)
                                x4 = hanteiX(iseg + 1)
                                y4 = hanteiY(iseg + 1)
                                dx2 = x4 - x3
                                dy2 = y4 - y3
                                a2 = -dy2
                                b2 = dx2
                                c2 = x3 * y4 - x4 * y3
                                denomi = a1 * b2 - a2 * b1
                                If Math.Abs(denomi) < eps Then
                                    '平行
                                Else
                                    ' The crossing goes to index 5 because index 4 holds the
                                    ' repeated first corner. It is truncated to one decimal, as in
                                    ' the triangle test.
                                    hanteiX(5) = Fix((b1 * c2 - b2 * c1) / denomi * 10) / 10
                                    hanteiY(5) = Fix((a2 * c1 - a1 * c2) / denomi * 10) / 10
                                    hani = False
                                    If hanteiX(iseg) = hanteiX(iseg + 1) Then
                                        If (hanteiY(iseg) <= hanteiY(iseg + 1) And hanteiY(iseg) <= hanteiY(5) And hanteiY(5) <= hanteiY(iseg + 1)) Or
                                           (hanteiY(iseg) > hanteiY(iseg + 1) And hanteiY(iseg) > hanteiY(5) And hanteiY(5) > hanteiY(iseg + 1)) Then
                                            hani = True
                                        End If
                                    ElseIf (hanteiX(iseg) <= hanteiX(iseg + 1) And hanteiX(iseg) <= hanteiX(5) And hanteiX(5) <= hanteiX(iseg + 1)) Or
                                           (hanteiX(iseg) > hanteiX(iseg + 1) And hanteiX(iseg) > hanteiX(5) And hanteiX(5) > hanteiX(iseg + 1)) Then
                                        If (hanteiY(iseg) <= hanteiY(iseg + 1) And hanteiY(iseg) <= hanteiY(5) And hanteiY(5) <= hanteiY(iseg + 1)) Or
                                           (hanteiY(iseg) > hanteiY(iseg + 1) And hanteiY(iseg) > hanteiY(5) And hanteiY(5) > hanteiY(iseg + 1)) Then
                                            hani = True
                                        End If
                                    End If
                                    ' Two edges meeting at a vertex on the line give the same
                                    ' crossing, which is counted once.
                                    If n_kouten = 1 And hanteiX(5) = koutenX(0) And hanteiY(5) = koutenY(0) Then hani = False
                                    If hani Then
                                        koutenX(n_kouten) = hanteiX(5)
                                        koutenY(n_kouten) = hanteiY(5)
                                        n_kouten = n_kouten + 1
                                        ' Both orders of the two crossings are handled; chkX5 must
                                        ' lie strictly inside their span after gosa is trimmed
                                        ' from each end.
                                        If n_kouten = 2 Then
                                            If koutenX(0) < koutenX(1) Then
                                                If chkX5 > koutenX(0) + gosa And chkX5 < koutenX(1) - gosa Then
                                                    ma.mh.YukaJuhukuUMU = True
                                                    Exit Sub
                                                End If
                                            Else
                                                If chkX5 < koutenX(0) - gosa And chkX5 > koutenX(1) + gosa Then
                                                    ma.mh.YukaJuhukuUMU = True
                                                    Exit Sub
                                                End If
                                            End If
                                            ' With two crossings found and no overlap, the
                                            ' remaining edges are skipped.
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                            ' The test moves on to the next outline once the fourth corner has
                            ' been used, whether or not the line met two edges.
                            Exit For
                        End If
                    End If
                Next
            Next
        End If
    End Sub
#End Region

End Class
