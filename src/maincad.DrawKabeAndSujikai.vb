' Draws the walls of the current floor onto CanvasGraphics and tallies their braces. A row of
' mh.CadData is a wall when column 0 is 4 and column 8 equals mh.Kaisu. Columns 1 to 4 hold its
' two end points and column 7 picks its colour. With Radio枠組壁工法 checked, each wall is first
' painted over with a wide white line and then outlined as a 150-wide box. Otherwise it is drawn
' as one thick line and its brace code is counted into mh.KataSujiHonsu. Rows with column 7 equal
' to 5 are drawn last through DrawKabeRecordLabel, and with Radio軸組工法 checked the markers for row
' types 6, 9, 400 and 8 go on top.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Drawing2D
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    Private Sub DrawKabeAndSujikai()
        ' Starting pen and brush. pn is replaced many times below, and each replacement disposes
        ' the old pen, so whichever pen is current at the end is the one disposed at the bottom.
        Dim pn As New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
        Dim br As New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))
        Dim prevPn As Pen
        ' Only indices 1 to 6 are used. 1 to 4 hold the truncated end points and 5 to 6 hold the
        ' perpendicular offset for slanted walls.
        Dim a(6) As Integer
        Dim rec As Rectangle
        ' Declared as Object and used late-bound, which works only because Option Strict is Off.
        Dim asx As Object
        Dim asy As Object
        Dim ans As Object
        Dim i As Integer
        Dim j As Integer
        ' The four brace counters restart from zero on every call, so the labels show counts for
        ' this redraw only.
        mh.KataSujiHonsu(0) = 0
        mh.KataSujiHonsu(1) = 0
        mh.KataSujiHonsu(2) = 0
        mh.KataSujiHonsu(3) = 0

        ' This first pass runs before any outline is drawn. It lays a 160-wide white band along
        ' each wall of the floor, so the outlines drawn in the second loop sit on white.
        If Radio枠組壁工法.Checked = True Then
            For i = 1 To mh.LineCount
                If mh.CadData(i, 8) = mh.Kaisu And _
                    mh.CadData(i, 0) = 4 Then


                    ' The previous pen is disposed before it is replaced, so only one pen is alive
                    ' at a time.
                    pn.Dispose()
                    pn = New Pen(Brushes.White)
                    pn.Width = 160

                    ' All three branches end up drawing the same segment. The vertical case reuses
                    ' a(1) as both x values and the horizontal case reuses a(2) as both y values.
                    If mh.CadData(i, 1) = mh.CadData(i, 3) Then
                        For j = 1 To 4
                            ' Val reads the number out of the cell and Int floors it, so 12.7
                            ' becomes 12 and -2.5 becomes -3.
                            a(j) = Int(Val(mh.CadData(i, j)))
                        Next

                        CanvasGraphics.DrawLine(pn, a(1), a(2), a(1), a(4))
                    ElseIf mh.CadData(i, 2) = mh.CadData(i, 4) Then
                        For j = 1 To 4
                            a(j) = Int(Val(mh.CadData(i, j)))
                        Next
                        CanvasGraphics.DrawLine(pn, a(1), a(2), a(3), a(2))
                    Else
                        For j = 1 To 4
                            a(j) = Int(Val(mh.CadData(i, j)))
                        Next
                        CanvasGraphics.DrawLine(pn, a(1), a(2), a(3), a(4))
                    End If
                End If
            Next i
        End If
        ' With no rows nothing more is drawn, and the brace labels keep whatever text they already
        ' had.
        If mh.LineCount = 0 Then

        Else

            For i = 1 To mh.LineCount
                If mh.CadData(i, 8) = mh.Kaisu And _
                    mh.CadData(i, 0) = 4 Then
                    ' The column 7 codes 10 to 20 each select a colour. For any other code, pn
                    ' stays as it was: the previous row's pen, the white pen from the first pass,
                    ' or the starting blue pen.
                    prevPn = pn
                    If mh.CadData(i, 7) = 10 Then
                        pn = New Pen(ColorTranslator.FromOle(RGB(255, 153, 204)))
                    End If
                    If mh.CadData(i, 7) = 11 Then
                        pn = New Pen(ColorTranslator.FromOle(RGB(153, 102, 50)))
                    End If
                    If mh.CadData(i, 7) = 12 Then
                        pn = New Pen(ColorTranslator.FromOle(RGB(0, 255, 255)))
                    End If
                    If mh.CadData(i, 7) = 13 Then
                        pn = New Pen(ColorTranslator.FromOle(RGB(255, 0, 102)))
                    End If
                    If mh.CadData(i, 7) = 14 Then
                        pn = New Pen(ColorTranslator.FromOle(RGB(51, 255, 51)))
                    End If
                    If mh.CadData(i, 7) = 15 Then
                        pn = New Pen(ColorTranslator.FromOle(RGB(153, 0, 204)))
                    End If
                    If mh.CadData(i, 7) = 16 Then
                        pn = New Pen(ColorTranslator.FromOle(RGB(204, 0, 0)))
                    End If
                    If mh.CadData(i, 7) = 17 Then
                        pn = New Pen(ColorTranslator.FromOle(RGB(0, 102, 50)))
                    End If
                    If mh.CadData(i, 7) = 18 Then
                        pn = New Pen(ColorTranslator.FromOle(RGB(0, 0, 255)))
                    End If
                    If mh.CadData(i, 7) = 19 Then
                        pn = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                    End If
                    If mh.CadData(i, 7) = 20 Then
                        pn = New Pen(ColorTranslator.FromOle(RGB(119, 119, 119)))
                    End If
                    ' The old pen is disposed only when a new one was created, so a pen that is
                    ' being kept is never disposed.
                    If pn IsNot prevPn Then prevPn.Dispose()
                    If Radio枠組壁工法.Checked = True Then

                        ' With mh.KabeSiyoHyoji 0 the colour comes from column 7, and each wall
                        ' becomes a box outline drawn with a 40-wide pen.
                        If mh.KabeSiyoHyoji = 0 Then
                            pn.Width = 40


                            If mh.CadData(i, 1) = mh.CadData(i, 3) Then
                                ' The rectangle is 150 wide, centred on the wall line, and starts
                                ' at the smaller y of the two ends.
                                rec.X = Int(Val(mh.CadData(i, 1))) - 75
                                ' Using the smaller y lets the box grow downward whichever end was
                                ' stored first. For example, ends at y 900 and 300 give Y 300 and
                                ' Height 600.
                                rec.Y = Int(Math.Min(Val(mh.CadData(i, 2)), Val(mh.CadData(i, 4))))
                                rec.Width = 150
                                rec.Height = Int(Math.Abs(Val(mh.CadData(i, 2)) - Val(mh.CadData(i, 4))))
                                CanvasGraphics.DrawRectangle(pn, rec)
                            ElseIf mh.CadData(i, 2) = mh.CadData(i, 4) Then
                                ' Same rule along x: ends at x 1200 and 200 give X 200 and Width
                                ' 1000.
                                rec.X = Int(Math.Min(Val(mh.CadData(i, 1)), Val(mh.CadData(i, 3))))
                                rec.Y = Int(Val(mh.CadData(i, 2))) - 75
                                rec.Width = Int(Math.Abs(Val(mh.CadData(i, 1)) - Val(mh.CadData(i, 3))))
                                rec.Height = 150
                                CanvasGraphics.DrawRectangle(pn, rec)
                            Else
                                ' This branch is reached only when both x and both y differ, so
                                ' the length is never zero and the division is defined.
                                asx = Val(mh.CadData(i, 1)) - Val(mh.CadData(i, 3))
                                asy = Val(mh.CadData(i, 2)) - Val(mh.CadData(i, 4))
                                ' ans scales the direction vector down to length 75. For
                                ' (0,0)-(300,400), asx is -300, asy is -400 and the length is 500,
                                ' so ans is 0.15.
                                ans = 75 / Math.Sqrt(asx ^ 2 + asy ^ 2)
                                For j = 1 To 4
                                    a(j) = Int(Val(mh.CadData(i, j)))
                                Next
                                ' (a(6), -a(5)) is perpendicular to the wall and 75 long. In the
                                ' example a(5) is -45 and a(6) is -60, giving an offset of (-60,
                                ' 45), and 60²+45² = 75².
                                a(5) = Int(asx * ans)
                                a(6) = Int(asy * ans)
                                ' The two long sides are offset 75 to either side of the wall, and
                                ' the two short lines close the box at each end, giving a slanted
                                ' 150-wide rectangle.
                                CanvasGraphics.DrawLine(pn, a(1) + a(6), a(2) - a(5), a(3) + a(6), a(4) - a(5))
                                CanvasGraphics.DrawLine(pn, a(1) - a(6), a(2) + a(5), a(3) - a(6), a(4) + a(5))
                                CanvasGraphics.DrawLine(pn, a(1) + a(6), a(2) - a(5), a(1) - a(6), a(2) + a(5))
                                CanvasGraphics.DrawLine(pn, a(3) + a(6), a(4) - a(5), a(3) - a(6), a(4) + a(5))
                            End If
                        ElseIf mh.KabeSiyoHyoji = 1 Then
                            ' With mh.KabeSiyoHyoji 1 the column 7 colour is discarded, and the
                            ' colour is chosen from the wall's slope instead.
                            pn.Dispose()
                            If mh.CadData(i, 1) = mh.CadData(i, 3) Or mh.CadData(i, 2) = mh.CadData(i, 4) Then
                                pn = New Pen(ColorTranslator.FromOle(RGB(100, 100, 100)))
                            Else
                                ' The differences are taken straight from the cells without Val.
                                ' An x or y span under 50 makes the wall red. For example,
                                ' (0,0)-(40,900) has a span of 40, so it is red. A span from 50 to
                                ' 99 makes it pink, and anything wider makes it cyan.
                                If Math.Abs(mh.CadData(i, 1) - mh.CadData(i, 3)) < 50 Or Math.Abs(mh.CadData(i, 2) - mh.CadData(i, 4)) < 50 Then
                                    pn = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                                ElseIf Math.Abs(mh.CadData(i, 1) - mh.CadData(i, 3)) < 100 Or Math.Abs(mh.CadData(i, 2) - mh.CadData(i, 4)) < 100 Then
                                    pn = New Pen(ColorTranslator.FromOle(RGB(255, 208, 255)))
                                Else
                                    pn = New Pen(ColorTranslator.FromOle(RGB(128, 255, 255)))
                                End If
                            End If

                            ' The box outline below repeats the mh.KabeSiyoHyoji 0 geometry, only
                            ' in the slope colour.
                            pn.Width = 40


                            If mh.CadData(i, 1) = mh.CadData(i, 3) Then
                                rec.X = Int(Val(mh.CadData(i, 1))) - 75
                                rec.Y = Int(Math.Min(Val(mh.CadData(i, 2)), Val(mh.CadData(i, 4))))
                                rec.Width = 150
                                rec.Height = Int(Math.Abs(Val(mh.CadData(i, 2)) - Val(mh.CadData(i, 4))))
                                CanvasGraphics.DrawRectangle(pn, rec)
                            ElseIf mh.CadData(i, 2) = mh.CadData(i, 4) Then
                                rec.X = Int(Math.Min(Val(mh.CadData(i, 1)), Val(mh.CadData(i, 3))))
                                rec.Y = Int(Val(mh.CadData(i, 2))) - 75
                                rec.Width = Int(Math.Abs(Val(mh.CadData(i, 1)) - Val(mh.CadData(i, 3))))
                                rec.Height = 150
                                CanvasGraphics.DrawRectangle(pn, rec)
                            Else
                                asx = Val(mh.CadData(i, 1)) - Val(mh.CadData(i, 3))
                                asy = Val(mh.CadData(i, 2)) - Val(mh.CadData(i, 4))
                                ans = 75 / Math.Sqrt(asx ^ 2 + asy ^ 2)
                                For j = 1 To 4
                                    a(j) = Int(Val(mh.CadData(i, j)))
                                Next
                                a(5) = Int(asx * ans)
                                a(6) = Int(asy * ans)
                                CanvasGraphics.DrawLine(pn, a(1) + a(6), a(2) - a(5), a(3) + a(6), a(4) - a(5))
                                CanvasGraphics.DrawLine(pn, a(1) - a(6), a(2) + a(5), a(3) - a(6), a(4) + a(5))
                                CanvasGraphics.DrawLine(pn, a(1) + a(6), a(2) - a(5), a(1) - a(6), a(2) + a(5))
                                CanvasGraphics.DrawLine(pn, a(3) + a(6), a(4) - a(5), a(3) - a(6), a(4) + a(5))
                            End If
                        End If

                    Else
                        If mh.KabeSiyoHyoji = 0 Then
                            pn.Width = 80

                            For j = 1 To 4
                                a(j) = Int(Val(mh.CadData(i, j)))
                            Next
                            CanvasGraphics.DrawLine(pn, a(1), a(2), a(3), a(4))

                        ElseIf mh.KabeSiyoHyoji = 1 Then
                            ' Same slope colouring as in the boxed branch, with gray for
                            ' axis-aligned walls.
                            pn.Dispose()
                            If mh.CadData(i, 1) = mh.CadData(i, 3) Or mh.CadData(i, 2) = mh.CadData(i, 4) Then
                                pn = New Pen(ColorTranslator.FromOle(RGB(100, 100, 100)))
                            Else
                                If Math.Abs(mh.CadData(i, 1) - mh.CadData(i, 3)) < 50 Or Math.Abs(mh.CadData(i, 2) - mh.CadData(i, 4)) < 50 Then
                                    pn = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                                ElseIf Math.Abs(mh.CadData(i, 1) - mh.CadData(i, 3)) < 100 Or Math.Abs(mh.CadData(i, 2) - mh.CadData(i, 4)) < 100 Then
                                    pn = New Pen(ColorTranslator.FromOle(RGB(255, 208, 255)))
                                Else
                                    pn = New Pen(ColorTranslator.FromOle(RGB(128, 255, 255)))
                                End If
                            End If

                            pn.Width = 80

                            For j = 1 To 4
                                a(j) = Int(Val(mh.CadData(i, j)))
                            Next
                            CanvasGraphics.DrawLine(pn, a(1), a(2), a(3), a(4))

                            If Radio軸組工法.Checked = True Then
                                ' Black 160-square blocks are centred on both end points of the
                                ' wall.
                                CanvasGraphics.FillRectangle(Brushes.Black, a(1) - 80, a(2) - 80, 160, 160)
                                CanvasGraphics.FillRectangle(Brushes.Black, a(3) - 80, a(4) - 80, 160, 160)
                            End If
                            ' Skips counting, DrawSujikaiMark and DrawKabeRecordWithGridPoints for this row, so with mh.KabeSiyoHyoji =
                            ' 1 the counts stay 0. A value other than 0 or 1 draws nothing here
                            ' but still falls through to counting.
                            Continue For
                        End If

                        ' Filled for every row that reaches here, before the length checks decide
                        ' whether DrawSujikaiMark runs.
                        mh.SujikaiZusi(0) = mh.CadData(i, 10)
                        ' Slots 1 to 4 hold the wall's end points, copied as stored and not
                        ' truncated.
                        mh.SujikaiZusi(1) = mh.CadData(i, 1)
                        mh.SujikaiZusi(2) = mh.CadData(i, 2)
                        mh.SujikaiZusi(3) = mh.CadData(i, 3)
                        mh.SujikaiZusi(4) = mh.CadData(i, 4)

                        ' Slots 5 and 6 receive columns 11 and 12, the same columns that steer the
                        ' counting below.
                        mh.SujikaiZusi(5) = mh.CadData(i, 11)
                        mh.SujikaiZusi(6) = mh.CadData(i, 12)


                        ' Codes in this list count toward slots 0 and 2 and the next list toward
                        ' slots 1 and 3. Code 30 is split by column 11 instead. Column 12 picks
                        ' the slot: 1 gives slots 0/1 and 2 gives slots 2/3. Any other value is
                        ' not counted. Counting runs before the length checks, so a brace too
                        ' short for DrawSujikaiMark is still counted.
                        If mh.CadData(i, 10) = 1 Or _
                         mh.CadData(i, 10) = 5 Or _
                         mh.CadData(i, 10) = 9 Or _
                         mh.CadData(i, 10) = 12 Or _
                         mh.CadData(i, 10) = 14 Or _
                         mh.CadData(i, 10) = 16 Then
                            ' For example, code 9 with column 12 equal to 2 adds one to slot 2.
                            If mh.CadData(i, 12) = 1 Then
                                mh.KataSujiHonsu(0) = mh.KataSujiHonsu(0) + 1
                            ElseIf mh.CadData(i, 12) = 2 Then
                                mh.KataSujiHonsu(2) = mh.KataSujiHonsu(2) + 1
                            End If
                        ElseIf mh.CadData(i, 10) = 2 Or _
                         mh.CadData(i, 10) = 6 Or _
                         mh.CadData(i, 10) = 10 Or _
                         mh.CadData(i, 10) = 13 Or _
                         mh.CadData(i, 10) = 15 Or _
                         mh.CadData(i, 10) = 17 Then
                            If mh.CadData(i, 12) = 1 Then
                                mh.KataSujiHonsu(1) = mh.KataSujiHonsu(1) + 1
                            ElseIf mh.CadData(i, 12) = 2 Then
                                mh.KataSujiHonsu(3) = mh.KataSujiHonsu(3) + 1
                            End If
                        ElseIf mh.CadData(i, 10) = 30 Then
                            ' Under code 30, column 11 values 1, 4 and 7 count like the first
                            ' list, and 2, 5 and 8 like the second. Any other value, such as 3, is
                            ' not counted.
                            If mh.CadData(i, 11) = 1 Or _
                                mh.CadData(i, 11) = 4 Or _
                                mh.CadData(i, 11) = 7 Then
                                If mh.CadData(i, 12) = 1 Then
                                    mh.KataSujiHonsu(0) = mh.KataSujiHonsu(0) + 1
                                ElseIf mh.CadData(i, 12) = 2 Then
                                    mh.KataSujiHonsu(2) = mh.KataSujiHonsu(2) + 1
                                End If
                            ElseIf mh.CadData(i, 11) = 2 Or _
                                mh.CadData(i, 11) = 5 Or _
                                mh.CadData(i, 11) = 8 Then
                                If mh.CadData(i, 12) = 1 Then
                                    mh.KataSujiHonsu(1) = mh.KataSujiHonsu(1) + 1
                                ElseIf mh.CadData(i, 12) = 2 Then
                                    mh.KataSujiHonsu(3) = mh.KataSujiHonsu(3) + 1
                                End If
                            End If
                        End If


                        ' Truncated length of the brace, e.g. (0,0)-(540,720) gives 900. The
                        ' checks below decide whether DrawSujikaiMark runs. At 899 or more it runs when the
                        ' menu item is checked. With mh.Miman900Chk set, 599 to 898 always skips
                        ' it. Any other length under 899 also needs mh.DFRenkabe.
                        mh.SumSyahen = Fix(Math.Sqrt((mh.CadData(i, 3) - mh.CadData(i, 1)) ^ 2 + (mh.CadData(i, 4) - mh.CadData(i, 2)) ^ 2))

                        ' If the length is 899 or more, nothing is skipped here. If it is from 599
                        ' to 898, the code jumps past the mark. Anything shorter falls through to
                        ' the next check.
                        If mh.Miman900Chk = True Then
                            If mh.SumSyahen >= 899 Then
                            ElseIf mh.SumSyahen >= 599 Then
                                GoTo zusi
                            Else

                            End If
                        End If
                        ' The jumps land on zusi, which is still inside this row's If, so they
                        ' skip only the brace mark and not the per-row drawing below.
                        If mh.SumSyahen < 899 Then
                            If mh.DFRenkabe = True Then
                            Else
                                GoTo zusi
                            End If
                        End If
                        ' Turning the menu item off hides the marks but leaves the counts
                        ' unchanged.
                        If 筋かい方向表示ToolStripMenuItem.Checked = True Then

                            DrawSujikaiMark()
                        End If
                    End If

' Every wall row reaches this point: boxed rows directly, and other rows after counting unless
' Continue For skipped them.
zusi:

                    ' Rows with column 7 equal to 5 are left out here. The next loop draws them
                    ' with DrawKabeRecordLabel after every other row, so they end up on top.
                    If mh.CadData(i, 7) = 5 Then

                    Else
                        ' DrawKabeRecordWithGridPoints and DrawKabeRecordLabel get the row through ipj, so ipj must be set right before
                        ' each call.
                        ipj = i
                        ' Called once for each wall row whose column 7 is not 5, in row order.
                        DrawKabeRecordWithGridPoints()
                    End If

                End If
            Next i
            ' Second pass over the same floor filter, so these rows are drawn after every other
            ' wall and its marks.
            For i = 1 To mh.LineCount
                If mh.CadData(i, 8) = mh.Kaisu And _
                 mh.CadData(i, 0) = 4 Then
                    If mh.CadData(i, 7) = 5 Then
                        ' Same ipj handoff as above, here for DrawKabeRecordLabel.
                        ipj = i


                        DrawKabeRecordLabel()

                    End If
                End If
            Next i

            ' Markers are drawn after all walls so that they cover them.
            If Radio軸組工法.Checked = True Then
                '筋かいの上へ金物表示’

                For i = 1 To mh.LineCount
                    If mh.CadData(i, 8) = mh.Kaisu And _
                        mh.CadData(i, 0) = 6 Then
                        ' The brush from the previous marker is disposed and a new one is created
                        ' for each row. Column 7 equal to 5 gives magenta, and any other value
                        ' gives teal.
                        br.Dispose()
                        If mh.CadData(i, 7) = 5 Then
                            br = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 255)))
                        Else
                            br = New SolidBrush(ColorTranslator.FromOle(RGB(0, 153, 153)))
                        End If
                        For j = 1 To 2
                            a(j) = Int(Val(mh.CadData(i, j)))
                        Next
                        ' A 160-square is centred on the point held in columns 1 and 2. Columns 3
                        ' and 4 are not used for these rows.
                        CanvasGraphics.FillRectangle(br, a(1) - 80, a(2) - 80, 160, 160)


                    End If
                Next i

                For i = 1 To mh.LineCount
                    If mh.CadData(i, 8) = mh.Kaisu And _
                         mh.CadData(i, 0) = 9 Then
                        pn.Dispose()
                        ' Each type 9 row gets a blue 560-square outline centred on its point.
                        pn = New Pen(ColorTranslator.FromOle(RGB(0, 0, 255)))
                        For j = 1 To 2
                            a(j) = Int(Val(mh.CadData(i, j)))
                        Next
                        CanvasGraphics.DrawRectangle(pn, a(1) - 280, a(2) - 280, 560, 560)
                    End If
                Next

                For i = 1 To mh.LineCount
                    If mh.CadData(i, 8) = mh.Kaisu And _
                        mh.CadData(i, 0) = 400 Then
                        br.Dispose()
                        ' Type 400 rows use the same column 7 rule, except that the other colour
                        ' is blue and the shape is a filled circle 200 across.
                        If mh.CadData(i, 7) = 5 Then
                            br = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 255)))
                        Else
                            br = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 255)))
                        End If
                        For j = 1 To 2
                            a(j) = Int(Val(mh.CadData(i, j)))
                        Next
                        CanvasGraphics.FillEllipse(br, a(1) - 100, a(2) - 100, 200, 200)


                    End If
                Next
                For i = 1 To mh.LineCount
                    ' This loop does not check column 8, so type 8 rows from every floor draw a
                    ' red ring 500 across.
                    If mh.CadData(i, 0) = 8 Then
                        pn.Dispose()
                        pn = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        For j = 1 To 2
                            a(j) = Int(Val(mh.CadData(i, j)))
                        Next
                        CanvasGraphics.DrawEllipse(pn, a(1) - 250, a(2) - 250, 500, 500)
                    End If
                Next
            End If
            ' The labels are updated only with mh.KabeSiyoHyoji 0. Under Radio枠組壁工法 no counting
            ' runs, so they show 0.
            If mh.KabeSiyoHyoji = 0 Then
                ' The Integer counts are converted to Text implicitly, which Option Strict Off
                ' allows.
                Label筋かい数１.Text = mh.KataSujiHonsu(0)
                Label筋かい数２.Text = mh.KataSujiHonsu(1)
                Label筋かい数３.Text = mh.KataSujiHonsu(2)
                Label筋かい数４.Text = mh.KataSujiHonsu(3)
            End If
        End If
        ' Disposes the pen and brush still current after all the swaps above.
        pn.Dispose()
        br.Dispose()
    End Sub

End Class
