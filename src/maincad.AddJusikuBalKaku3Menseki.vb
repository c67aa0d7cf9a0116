' Sums weighted triangle areas lying near the edges of each span into mh.JusikuBalMenseki. For
' each Jj from 1 to 3, the X span from mh.MaxWidthX1/X2, then the Y span from MaxWidthY1/Y2, is
' split at its quarter points Ymina and Ymaxa. Each triangle built from three type-5 rows of
' mh.CadData is measured, whole or clipped, for any part below Ymina or above Ymaxa, and 0.4 times
' that area goes to columns 0 and 1 (X span) or 2 and 3 (Y span). Clipping goes through SenHenkou,
' which hands back the two cut points in the RanPointX/RanPointY fields, so they must be read
' before the next call. A final pass rounds all sixteen totals to hundredths.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Math
Partial Public Class maincad
    Inherits Form
    ''' <summary>
    ''' Quarter lines of the span under test. They are written before every SenHenkou call, and
    ''' SenHenkou reads them to pick the line it cuts at.
    ''' </summary>
    Private Ymaxa As Single
    Private Ymina As Single
    ''' <summary>
    ''' The two cut points from the latest SenHenkou call. They stay as they are until the next call
    ''' overwrites them, and the caller sorts them straight after each call.
    ''' </summary>
    Private RanPointX(1) As Object
    Private RanPointY(1) As Object

    ''' <summary>
    ''' Adds into mh.JusikuBalMenseki(Jj, 0..3) rather than setting it, so whatever those cells held
    ''' before the call stays in the sum.
    ''' </summary>
    Private Sub AddJusikuBalKaku3Menseki()
        ' Index 3 holds a copy of corner 0 and is set together with it on the first matching row.
        Dim PointX(3) As Single
        Dim PointY(3) As Single
        Dim SenHenkouC2 As Integer
        ' Han1/Hanr1 hold x and y of the clipped outline: two cut points, one or two kept corners
        ' and a closing copy of slot 0, using at most index 4.
        Dim Han1(5) As Object
        Dim Hanr1(5) As Object
        Dim Hanc1 As Integer
        Dim cadr As Integer
        Dim loopc As Integer
        Dim Jj As Integer
        Dim Lno As Integer
        Dim kcr As String
        Dim C2 As Object
        kcr = ""
        ' With no triangles counted, both passes are skipped, but the rounding pass at the end
        ' still runs over the existing totals.
        If mh.Kaku3Count <> 0 Then
            For Jj = 1 To 3
                ' When both extents are equal there is no span to split, and this Jj adds nothing
                ' to columns 0 and 1.
                If mh.MaxWidthX1(Jj) <> mh.MaxWidthX2(Jj) Then
                    If mh.MaxWidthX1(Jj) < mh.MaxWidthX2(Jj) Then
                        ' Quarter lines: with X1 = 1000 and X2 = 9000 the span is 8000, so Ymina =
                        ' 3000 and Ymaxa = 7000. The Else branch gives the same values when the
                        ' extents come in the other order.
                        Ymina = (mh.MaxWidthX2(Jj) - mh.MaxWidthX1(Jj)) / 4 + mh.MaxWidthX1(Jj)
                        Ymaxa = mh.MaxWidthX2(Jj) - (mh.MaxWidthX2(Jj) - mh.MaxWidthX1(Jj)) / 4
                    Else
                        Ymina = (mh.MaxWidthX1(Jj) - mh.MaxWidthX2(Jj)) / 4 + mh.MaxWidthX2(Jj)
                        Ymaxa = mh.MaxWidthX1(Jj) - (mh.MaxWidthX1(Jj) - mh.MaxWidthX2(Jj)) / 4
                    End If
                    ' Triangles are identified by the number in column 9, and each one needs a
                    ' full scan of all mh.LineCount rows.
                    For loopc = 1 To mh.Kaku3Count
                        ' cadr counts the matching rows of this triangle and decides which corner
                        ' slot a row fills.
                        cadr = 0
                        For Lno = 1 To mh.LineCount
                            kcr = ""
                            ' kcr takes column 5 only on a type-5 row of this triangle whose
                            ' column 5 has Val 0, and is cleared on every other row, so the next
                            ' test can match ml.Text1 only on such rows.
                            If mh.CadData(Lno, 9) = loopc And mh.CadData(Lno, 0) = 5 And Val(mh.CadData(Lno, 5)) = 0 Then kcr = mh.CadData(Lno, 5)
                            ' A row also has to belong to group Jj in column 8; rows of the same
                            ' triangle in other groups are skipped.
                            If mh.CadData(Lno, 9) = loopc And mh.CadData(Lno, 8) = Jj And mh.CadData(Lno, 0) = 5 And kcr = ml.Text1 Then
                                cadr = cadr + 1
                                ' The first corner also goes to slot 3, giving SenHenkou a closed
                                ' copy of the triangle.
                                If cadr = 1 Then
                                    PointX(0) = mh.CadData(Lno, 1)
                                    PointY(0) = mh.CadData(Lno, 2)
                                    PointX(3) = mh.CadData(Lno, 1)
                                    PointY(3) = mh.CadData(Lno, 2)
                                ElseIf cadr = 2 Then
                                    PointX(1) = mh.CadData(Lno, 1)
                                    PointY(1) = mh.CadData(Lno, 2)
                                Else
                                    ' From the third matching row on, the tests below run with the
                                    ' corners stored so far; only the third row writes corner 2.
                                    If cadr = 3 Then
                                        PointX(2) = mh.CadData(Lno, 1)
                                        PointY(2) = mh.CadData(Lno, 2)
                                    End If
                                    ' C2 starts at zero because the clipped branch adds its
                                    ' shoelace terms onto it.
                                    C2 = 0
                                    ' A triangle lying fully between the quarter lines has no part
                                    ' outside them. Exit For leaves the Lno scan, so its later
                                    ' rows are not read and the next triangle begins.
                                    If Ymina <= PointX(0) And Ymina <= PointX(1) And Ymina <= PointX(2) And Ymaxa >= PointX(0) And Ymaxa >= PointX(1) And Ymaxa >= PointX(2) Then
                                        Exit For
                                    End If
                                    ' If every corner is at or below Ymina, the whole triangle
                                    ' counts toward column 0.
                                    If Ymina >= PointX(0) And Ymina >= PointX(1) And Ymina >= PointX(2) Then
                                        ' Half the absolute cross product is the area, and
                                        ' dividing by 2000000 folds the halving into the scale.
                                        ' For (0,0), (2000,0), (0,2000) the cross product is
                                        ' 4000000, so C2 = 2 and Fix(0.4 * 2 * 10000) / 10000 adds
                                        ' 0.8.
                                        C2 = Abs((PointX(1) - PointX(0)) * (PointY(2) - PointY(0)) - (PointX(2) - PointX(0)) * (PointY(1) - PointY(0))) / 2000000
                                        ' Fix drops everything past the fourth decimal before
                                        ' adding.
                                        mh.JusikuBalMenseki(Jj, 0) = mh.JusikuBalMenseki(Jj, 0) + (Fix(0.4 * C2 * 10000) / 10000)
                                    ElseIf Ymina > PointX(0) Or Ymina > PointX(1) Or Ymina > PointX(2) Then
                                        SenHenkouC2 = 1
                                        SenHenkou(PointX, PointY, SenHenkouC2)
                                        ' Both cut points lie on the vertical line x = Ymina, so
                                        ' they go into slots 0 and 1 by rising y. The slot-2 test
                                        ' below compares against slot 1, the upper cut.
                                        If RanPointY(0) < RanPointY(1) Then
                                            Han1(0) = RanPointX(0)
                                            Hanr1(0) = RanPointY(0)
                                            Han1(1) = RanPointX(1)
                                            Hanr1(1) = RanPointY(1)
                                        Else
                                            Han1(0) = RanPointX(1)
                                            Hanr1(0) = RanPointY(1)
                                            Han1(1) = RanPointX(0)
                                            Hanr1(1) = RanPointY(0)

                                        End If
                                        ' The branch conditions leave one or two corners strictly
                                        ' below Ymina, so Hanc1 ends as 1 or 2 and the ElseIf
                                        ' never meets a third.
                                        Hanc1 = 0
                                        ' A single vertex below the line fills slots 2 and 3. With
                                        ' two vertices, slot 2 ends up with the one whose edge
                                        ' meets the line at the higher cut point, and slot 3 with
                                        ' the other.
                                        For HH11 = 0 To 2
                                            If Ymina > PointX(HH11) Then
                                                If Hanc1 = 0 Then
                                                    Han1(2) = PointX(HH11)
                                                    Hanr1(2) = PointY(HH11)
                                                    Han1(3) = PointX(HH11)
                                                    Hanr1(3) = PointY(HH11)
                                                    Hanc1 = 1
                                                ElseIf Hanc1 = 1 Then
                                                    If (PointX(HH11) - Han1(1)) * (Hanr1(2) - Hanr1(1)) - (PointY(HH11) - Hanr1(1)) * (Han1(2) - Han1(1)) > 0 Then
                                                        Han1(2) = PointX(HH11)
                                                        Hanr1(2) = PointY(HH11)
                                                    Else
                                                        Han1(3) = PointX(HH11)
                                                        Hanr1(3) = PointY(HH11)
                                                    End If
                                                    Hanc1 = 2
                                                End If
                                            End If
                                        Next
                                        ' Closing copy of slot 0. With one kept corner the ring is
                                        ' 0, 1, 2 and this overwrites slot 3; with two kept
                                        ' corners the ring is 0, 1, 2, 3 and slot 4 closes it.
                                        Han1(Hanc1 + 2) = Han1(0)
                                        Hanr1(Hanc1 + 2) = Hanr1(0)
                                        ' Each term (x1 + x0) * (y1 - y0) is a trapezoid strip,
                                        ' and the sum is twice the signed area. Triangle (0,0),
                                        ' (4000,0), (0,4000) with Ymina = 3000 gives the ring
                                        ' (3000,0), (3000,1000), (0,4000), (0,0): terms 6000000 +
                                        ' 9000000 + 0 + 0, so C2 = 15.
                                        For ssxc = 0 To Hanc1 + 1
                                            C2 = C2 + ((Han1(ssxc + 1) + Han1(ssxc)) * (Hanr1(ssxc + 1) - Hanr1(ssxc))) / 1000000
                                        Next
                                        ' Abs drops the ring's direction and /2 turns the doubled
                                        ' sum into area. In the example, 0.4 * 15 / 2 adds 3.
                                        mh.JusikuBalMenseki(Jj, 0) = mh.JusikuBalMenseki(Jj, 0) + (Fix(0.4 * Abs(C2) * 10000 / 2) / 10000)
                                    End If

                                    ' The upper side is tested on its own, so a triangle crossing
                                    ' both quarter lines adds to both column 0 and column 1.
                                    If Ymaxa <= PointX(0) And Ymaxa <= PointX(1) And Ymaxa <= PointX(2) Then
                                        C2 = Abs((PointX(1) - PointX(0)) * (PointY(2) - PointY(0)) - (PointX(2) - PointX(0)) * (PointY(1) - PointY(0))) / 2000000
                                        mh.JusikuBalMenseki(Jj, 1) = mh.JusikuBalMenseki(Jj, 1) + (Fix(0.4 * C2 * 10000) / 10000)
                                    ElseIf Ymaxa < PointX(0) Or Ymaxa < PointX(1) Or Ymaxa < PointX(2) Then
                                        SenHenkouC2 = 2
                                        SenHenkou(PointX, PointY, SenHenkouC2)
                                        ' Same rising-y order of cut points as on the lower side,
                                        ' but the slot-2 test below uses < 0 where the lower side
                                        ' used > 0.
                                        If RanPointY(0) < RanPointY(1) Then
                                            Han1(0) = RanPointX(0)
                                            Hanr1(0) = RanPointY(0)
                                            Han1(1) = RanPointX(1)
                                            Hanr1(1) = RanPointY(1)
                                        Else
                                            Han1(0) = RanPointX(1)
                                            Hanr1(0) = RanPointY(1)
                                            Han1(1) = RanPointX(0)
                                            Hanr1(1) = RanPointY(0)

                                        End If
                                        ' The branches leave one or two corners strictly above
                                        ' Ymaxa, so Hanc1 again ends as 1 or 2.
                                        Hanc1 = 0
                                        For HH11 = 0 To 2
                                            ' Here only vertices strictly above Ymaxa are
                                            ' collected. Slot 2 takes the one whose edge meets
                                            ' the line at the higher cut point.
                                            If Ymaxa < PointX(HH11) Then
                                                If Hanc1 = 0 Then
                                                    Han1(2) = PointX(HH11)
                                                    Hanr1(2) = PointY(HH11)
                                                    Han1(3) = PointX(HH11)
                                                    Hanr1(3) = PointY(HH11)
                                                    Hanc1 = 1
                                                ElseIf Hanc1 = 1 Then
                                                    If (PointX(HH11) - Han1(1)) * (Hanr1(2) - Hanr1(1)) - (PointY(HH11) - Hanr1(1)) * (Han1(2) - Han1(1)) < 0 Then
                                                        Han1(2) = PointX(HH11)
                                                        Hanr1(2) = PointY(HH11)
                                                    Else
                                                        Han1(3) = PointX(HH11)
                                                        Hanr1(3) = PointY(HH11)
                                                    End If
                                                    Hanc1 = 2
                                                End If
                                            End If
                                        Next
                                        Han1(Hanc1 + 2) = Han1(0)
                                        Hanr1(Hanc1 + 2) = Hanr1(0)
                                        ' C2 may still hold the lower-side area or sum from above,
                                        ' so it is cleared before this ring is summed.
                                        C2 = 0
                                        For ssxc = 0 To Hanc1 + 1
                                            C2 = C2 + ((Han1(ssxc + 1) + Han1(ssxc)) * (Hanr1(ssxc + 1) - Hanr1(ssxc))) / 1000000
                                        Next
                                        ' Same scaling as column 0: 0.4 times the area, cut after
                                        ' four decimals.
                                        mh.JusikuBalMenseki(Jj, 1) = mh.JusikuBalMenseki(Jj, 1) + (Fix(0.4 * Abs(C2) * 10000 / 2) / 10000)
                                    End If
                                End If
                            End If
                        Next
                    Next

                End If

            Next

            ' The second pass repeats the first against the Y span, with the same triangle and row
            ' selection, and writes columns 2 and 3; Ymina and Ymaxa now bound y values.
            For Jj = 1 To 3

                ' Equal Y extents leave columns 2 and 3 for this Jj untouched.
                If mh.MaxWidthY1(Jj) <> mh.MaxWidthY2(Jj) Then
                    If mh.MaxWidthY1(Jj) < mh.MaxWidthY2(Jj) Then
                        Ymina = (mh.MaxWidthY2(Jj) - mh.MaxWidthY1(Jj)) / 4 + mh.MaxWidthY1(Jj)
                        Ymaxa = mh.MaxWidthY2(Jj) - (mh.MaxWidthY2(Jj) - mh.MaxWidthY1(Jj)) / 4
                    Else
                        Ymina = (mh.MaxWidthY1(Jj) - mh.MaxWidthY2(Jj)) / 4 + mh.MaxWidthY2(Jj)
                        Ymaxa = mh.MaxWidthY1(Jj) - (mh.MaxWidthY1(Jj) - mh.MaxWidthY2(Jj)) / 4
                    End If
                    For loopc = 1 To mh.Kaku3Count
                        cadr = 0
                        For Lno = 1 To mh.LineCount
                            kcr = ""
                            If mh.CadData(Lno, 9) = loopc And mh.CadData(Lno, 0) = 5 And Val(mh.CadData(Lno, 5)) = 0 Then kcr = mh.CadData(Lno, 5)
                            If mh.CadData(Lno, 9) = loopc And mh.CadData(Lno, 8) = Jj And mh.CadData(Lno, 0) = 5 And kcr = ml.Text1 Then
                                cadr = cadr + 1
                                If cadr = 1 Then
                                    PointX(0) = mh.CadData(Lno, 1)
                                    PointY(0) = mh.CadData(Lno, 2)
                                    PointX(3) = mh.CadData(Lno, 1)
                                    PointY(3) = mh.CadData(Lno, 2)
                                ElseIf cadr = 2 Then
                                    PointX(1) = mh.CadData(Lno, 1)
                                    PointY(1) = mh.CadData(Lno, 2)
                                Else
                                    If cadr = 3 Then
                                        PointX(2) = mh.CadData(Lno, 1)
                                        PointY(2) = mh.CadData(Lno, 2)
                                    End If
                                    C2 = 0
                                    ' The tests now use y. A triangle whose y values all lie
                                    ' between the lines ends its scan here, as in the X pass.
                                    If Ymina <= PointY(0) And Ymina <= PointY(1) And Ymina <= PointY(2) And Ymaxa >= PointY(0) And Ymaxa >= PointY(1) And Ymaxa >= PointY(2) Then
                                        Exit For
                                    End If
                                    If Ymina >= PointY(0) And Ymina >= PointY(1) And Ymina >= PointY(2) Then
                                        C2 = Abs((PointX(1) - PointX(0)) * (PointY(2) - PointY(0)) - (PointX(2) - PointX(0)) * (PointY(1) - PointY(0))) / 2000000
                                        mh.JusikuBalMenseki(Jj, 2) = mh.JusikuBalMenseki(Jj, 2) + (Fix(0.4 * C2 * 10000) / 10000)
                                    ElseIf Ymina > PointY(0) Or Ymina > PointY(1) Or Ymina > PointY(2) Then
                                        SenHenkouC2 = 3
                                        SenHenkou(PointX, PointY, SenHenkouC2)
                                        ' The cut lines are now horizontal, so the cut points are
                                        ' ordered by rising x instead of y. The lower-side slot-2
                                        ' test below uses < 0 where the X pass used > 0.
                                        If RanPointX(0) < RanPointX(1) Then
                                            Han1(0) = RanPointX(0)
                                            Hanr1(0) = RanPointY(0)
                                            Han1(1) = RanPointX(1)
                                            Hanr1(1) = RanPointY(1)
                                        Else
                                            Han1(0) = RanPointX(1)
                                            Hanr1(0) = RanPointY(1)
                                            Han1(1) = RanPointX(0)
                                            Hanr1(1) = RanPointY(0)

                                        End If
                                        Hanc1 = 0
                                        For HH11 = 0 To 2
                                            If Ymina > PointY(HH11) Then
                                                If Hanc1 = 0 Then
                                                    Han1(2) = PointX(HH11)
                                                    Hanr1(2) = PointY(HH11)
                                                    Han1(3) = PointX(HH11)
                                                    Hanr1(3) = PointY(HH11)
                                                    Hanc1 = 1
                                                ElseIf Hanc1 = 1 Then
                                                    ' With two vertices, slot 2 ends up with the one whose
                                                    ' edge meets the line at the higher cut point.
                                                    If (PointX(HH11) - Han1(1)) * (Hanr1(2) - Hanr1(1)) - (PointY(HH11) - Hanr1(1)) * (Han1(2) - Han1(1)) < 0 Then
                                                        Han1(2) = PointX(HH11)
                                                        Hanr1(2) = PointY(HH11)
                                                    Else
                                                        Han1(3) = PointX(HH11)
                                                        Hanr1(3) = PointY(HH11)
                                                    End If
                                                    Hanc1 = 2
                                                End If
                                            End If
                                        Next
                                        Han1(Hanc1 + 2) = Han1(0)
                                        Hanr1(Hanc1 + 2) = Hanr1(0)
                                        For ssxc = 0 To Hanc1 + 1
                                            C2 = C2 + ((Han1(ssxc + 1) + Han1(ssxc)) * (Hanr1(ssxc + 1) - Hanr1(ssxc))) / 1000000
                                        Next
                                        mh.JusikuBalMenseki(Jj, 2) = mh.JusikuBalMenseki(Jj, 2) + (Fix(0.4 * Abs(C2) * 10000 / 2) / 10000)
                                    End If

                                    ' The upper side in y feeds column 3, independently of column
                                    ' 2.
                                    If Ymaxa <= PointY(0) And Ymaxa <= PointY(1) And Ymaxa <= PointY(2) Then
                                        C2 = Abs((PointX(1) - PointX(0)) * (PointY(2) - PointY(0)) - (PointX(2) - PointX(0)) * (PointY(1) - PointY(0))) / 2000000
                                        mh.JusikuBalMenseki(Jj, 3) = mh.JusikuBalMenseki(Jj, 3) + (Fix(0.4 * C2 * 10000) / 10000)
                                    ElseIf Ymaxa < PointY(0) Or Ymaxa < PointY(1) Or Ymaxa < PointY(2) Then
                                        SenHenkouC2 = 4
                                        SenHenkou(PointX, PointY, SenHenkouC2)
                                        If RanPointX(0) < RanPointX(1) Then
                                            Han1(0) = RanPointX(0)
                                            Hanr1(0) = RanPointY(0)
                                            Han1(1) = RanPointX(1)
                                            Hanr1(1) = RanPointY(1)
                                        Else
                                            Han1(0) = RanPointX(1)
                                            Hanr1(0) = RanPointY(1)
                                            Han1(1) = RanPointX(0)
                                            Hanr1(1) = RanPointY(0)

                                        End If
                                        Hanc1 = 0
                                        For HH11 = 0 To 2
                                            If Ymaxa < PointY(HH11) Then
                                                If Hanc1 = 0 Then
                                                    Han1(2) = PointX(HH11)
                                                    Hanr1(2) = PointY(HH11)
                                                    Han1(3) = PointX(HH11)
                                                    Hanr1(3) = PointY(HH11)
                                                    Hanc1 = 1
                                                ElseIf Hanc1 = 1 Then
                                                    ' The upper side in y uses > 0 here, the reverse of
                                                    ' its X-pass counterpart.
                                                    If (PointX(HH11) - Han1(1)) * (Hanr1(2) - Hanr1(1)) - (PointY(HH11) - Hanr1(1)) * (Han1(2) - Han1(1)) > 0 Then
                                                        Han1(2) = PointX(HH11)
                                                        Hanr1(2) = PointY(HH11)
                                                    Else
                                                        Han1(3) = PointX(HH11)
                                                        Hanr1(3) = PointY(HH11)
                                                    End If
                                                    Hanc1 = 2
                                                End If
                                            End If
                                        Next
                                        Han1(Hanc1 + 2) = Han1(0)
                                        Hanr1(Hanc1 + 2) = Hanr1(0)
                                        C2 = 0
                                        For ssxc = 0 To Hanc1 + 1
                                            C2 = C2 + ((Han1(ssxc + 1) + Han1(ssxc)) * (Hanr1(ssxc + 1) - Hanr1(ssxc))) / 1000000
                                        Next
                                        mh.JusikuBalMenseki(Jj, 3) = mh.JusikuBalMenseki(Jj, 3) + (Fix(0.4 * Abs(C2) * 10000 / 2) / 10000)
                                    End If
                                End If
                            End If
                        Next
                    Next

                End If

            Next

        End If
        ' Rounds every cell of rows and columns 0 to 3, including row 0, which the passes above
        ' never add to.
        For Lno = 0 To 3
            For loopc = 0 To 3
                ' Adding 0.9 before Fix rounds up unless the part past the hundredths is under
                ' 0.001. For example, 0.2034 gives Fix(21.24) = 21, so 0.21, while 0.2005 gives
                ' Fix(20.95) = 20, so 0.2.
                mh.JusikuBalMenseki(Lno, loopc) = Fix(mh.JusikuBalMenseki(Lno, loopc) * 100 + 0.9) / 100
            Next
        Next
    End Sub

    ''' <summary>
    ''' Puts into RanPointX/RanPointY(0..1) the two points where the triangle px/py(0..2), closed
    ''' by point 3, crosses the quarter line that c2 picks: 1 x = Ymina, 2 x = Ymaxa, 3 y = Ymina,
    ''' 4 y = Ymaxa. Cases 1 and 3 keep the corners below the line, 2 and 4 those above it.
    ''' </summary>
    Private Sub SenHenkou(ByVal px() As Single, ByVal py() As Single, ByVal c2 As Integer)
        ' Any c2 other than 1, 2 or 3 falls to the Else branch and is handled as case 4.
        If c2 = 1 Then
            tCross(px, py, True, Ymina, False)
        ElseIf c2 = 2 Then
            tCross(px, py, True, Ymaxa, True)
        ElseIf c2 = 3 Then
            tCross(px, py, False, Ymina, False)
        Else
            tCross(px, py, False, Ymaxa, True)
        End If
        ' CrossX/CrossY are copied as they stand after the tCross call into the RanPoint fields,
        ' which the caller reads right after this returns.
        RanPointX(0) = CrossX(0)
        RanPointY(0) = CrossY(0)
        RanPointX(1) = CrossX(1)
        RanPointY(1) = CrossY(1)
    End Sub
End Class
