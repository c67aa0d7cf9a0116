' Draws dashed outlines of shapes held as rows of mh.CadData onto a Graphics surface, and does
' nothing unless the bta flag is True. Rows are grouped by the number in column 9. Rows whose
' column 0 holds 21 become four-sided shapes and rows holding 51 become triangles. Four-sided
' groups with column 11 zero are drawn as the axis-aligned rectangle bounding their first four
' segments. Groups with column 11 nonzero are drawn as a polygon through the start points of their
' rows, gathered in the shared arrays bsl, bsm and bqa. Each shape is filled white unless
' mh.GRIDinsatuCHK is set, then outlined with a 30-wide dashed pen that is blue when Checkカラー印刷 is
' checked and black otherwise.
Imports System.Math
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Partial Public Class insatu
    Inherits Form

    ''' <summary>
    ''' When this is not True, 図要素描画04 returns without drawing anything.
    ''' </summary>
    Private bta As Boolean

    ''' <summary>
    ''' CadData rows are read from 1 to mh.LineCount, so its first index is taken as 1-based. The
    ''' pen and brush made here are replaced several times, each old one disposed first, and the
    ''' last pair is disposed on exit.
    ''' </summary>
    Private Sub 図要素描画04(ByVal aa As Graphics)

        Dim sr As Integer
        Dim j As Integer
        Dim LineG As Pen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim BR As SolidBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim k As Integer
        Dim ic As Integer
        Dim rec As Rectangle

        Dim kak() As Single
        Dim holl() As Single

        ' This starting array is always overwritten before pes is passed to any fill or draw call.
        Dim pes0 As Point() = New Point(2) {New Point(-3000, -3000), New Point(-1000, -3000), New Point(-2500, -500)}
        Dim pes As Point() = pes0

        ' Four slots each, one per corner of a four-sided shape. The triangle pass also converts
        ' four values but hands only the first three to its point array.
        ReDim kak(3)
        ReDim holl(3)

        ' The initial pen and brush are released on this early exit as well.
        If bta <> True Then
            BR.Dispose()
            LineG.Dispose()
            Exit Sub
        End If

        ' If either count is zero, both four-sided passes are skipped.
        If mh.LineCount <> 0 And mh.Kaku4Count <> 0 Then
            For sr = 1 To mh.Kaku4Count
                k = 0
                For ic = 1 To mh.LineCount
                    ' A row joins group sr only if column 9 equals sr, column 8 equals bpn, column
                    ' 0 is 21 and column 11 is 0. k counts the matches within the group.
                    If mh.CadData(ic, 9) = sr And mh.CadData(ic, 8) = bpn And mh.CadData(ic, 0) = 21 And mh.CadData(ic, 11) = 0 Then
                        k = k + 1
                        If k = 1 Then
                            ' The first segment seeds the box with its ordered ends. For example,
                            ' (100,50)-(40,80) gives wxx1=40, wxx2=100, wyy1=50, wyy2=80.
                            If mh.CadData(ic, 1) <= mh.CadData(ic, 3) Then
                                mh.wxx1 = mh.CadData(ic, 1)
                                mh.wxx2 = mh.CadData(ic, 3)
                            Else
                                mh.wxx2 = mh.CadData(ic, 1)
                                mh.wxx1 = mh.CadData(ic, 3)
                            End If
                            If mh.CadData(ic, 2) <= mh.CadData(ic, 4) Then
                                mh.wyy1 = mh.CadData(ic, 2)
                                mh.wyy2 = mh.CadData(ic, 4)
                            Else
                                mh.wyy2 = mh.CadData(ic, 2)
                                mh.wyy1 = mh.CadData(ic, 4)
                            End If
                        ElseIf k = 2 Or k = 3 Or k = 4 Then
                            If mh.CadData(ic, 1) <= mh.CadData(ic, 3) Then
                                If mh.wxx1 > mh.CadData(ic, 1) Then mh.wxx1 = mh.CadData(ic, 1)
                                If mh.wxx2 < mh.CadData(ic, 3) Then mh.wxx2 = mh.CadData(ic, 3)
                            Else
                                If mh.wxx1 > mh.CadData(ic, 3) Then mh.wxx1 = mh.CadData(ic, 3)
                                If mh.wxx2 < mh.CadData(ic, 1) Then mh.wxx2 = mh.CadData(ic, 1)
                            End If
                            If mh.CadData(ic, 2) <= mh.CadData(ic, 4) Then
                                If mh.wyy1 > mh.CadData(ic, 2) Then mh.wyy1 = mh.CadData(ic, 2)
                                If mh.wyy2 < mh.CadData(ic, 4) Then mh.wyy2 = mh.CadData(ic, 4)
                            Else
                                If mh.wyy1 > mh.CadData(ic, 4) Then mh.wyy1 = mh.CadData(ic, 4)
                                If mh.wyy2 < mh.CadData(ic, 2) Then mh.wyy2 = mh.CadData(ic, 2)
                            End If

                            ' The rectangle is drawn only once, when the fourth segment has been
                            ' merged.
                            If k = 4 Then

                                ' Int floors after Val converts to Double, so -12.5 becomes -13.
                                ' With the box above, the rectangle is X=40, Y=50, Width=60,
                                ' Height=30.
                                rec.X = Int(Val(mh.wxx1))
                                rec.Y = Int(Val(mh.wyy1))
                                rec.Width = Int(Math.Abs(Val(mh.wxx1) - Val(mh.wxx2)))
                                rec.Height = Int(Math.Abs(Val(mh.wyy1) - Val(mh.wyy2)))
                                ' The previous pen and brush are disposed before new ones are
                                ' assigned so none are left undisposed.
                                BR.Dispose()
                                LineG.Dispose()
                                BR = New SolidBrush(Color.White)
                                ' Painting white first hides anything already drawn inside the
                                ' area before the outline goes on.
                                If mh.GRIDinsatuCHK = False Then aa.FillRectangle(BR, rec)
                                If Checkカラー印刷.Checked = True Then
                                    LineG = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
                                Else
                                    LineG = New Pen(Brushes.Black)
                                End If
                                LineG.Width = 30
                                LineG.DashStyle = DashStyle.Dash
                                aa.DrawRectangle(LineG, rec)

                            End If
                        End If

                    End If

                Next ic
            Next sr

            ' This pass compares column 8 with mh.Kaisu rather than bpn and takes only rows whose
            ' column 11 is nonzero.
            For sr = 1 To mh.Kaku4Count
                k = 0
                For ic = 1 To mh.LineCount
                    If mh.CadData(ic, 9) = sr And mh.CadData(ic, 8) = mh.Kaisu And mh.CadData(ic, 0) = 21 And mh.CadData(ic, 11) <> 0 Then
                        k = k + 1
                        If k = 1 Then
                            ' Only each row's start point (columns 1 and 2) is used. Slot 4 of bsl
                            ' and bsm repeats the first corner, and bqa keeps the same coordinates
                            ' in a two-column form.
                            bsl(0) = mh.CadData(ic, 1)
                            bsm(0) = mh.CadData(ic, 2)
                            bsl(4) = mh.CadData(ic, 1)
                            bsm(4) = mh.CadData(ic, 2)
                            bqa(0, 0) = mh.CadData(ic, 1)
                            bqa(0, 1) = mh.CadData(ic, 2)
                        ElseIf k = 2 Then
                            bsl(1) = mh.CadData(ic, 1)
                            bsm(1) = mh.CadData(ic, 2)
                            bqa(1, 0) = mh.CadData(ic, 1)
                            bqa(1, 1) = mh.CadData(ic, 2)
                        ElseIf k = 3 Then
                            bsl(2) = mh.CadData(ic, 1)
                            bsm(2) = mh.CadData(ic, 2)
                            bqa(2, 0) = mh.CadData(ic, 1)
                            bqa(2, 1) = mh.CadData(ic, 2)
                        Else
                            ' The Else branch runs for k = 4 and for any later match. Only k = 4
                            ' stores a corner, so later matches draw again with the same four
                            ' corners.
                            If k = 4 Then
                                bsl(3) = mh.CadData(ic, 1)
                                bsm(3) = mh.CadData(ic, 2)
                                bqa(3, 0) = mh.CadData(ic, 1)
                                bqa(3, 1) = mh.CadData(ic, 2)
                            End If
                            BR.Dispose()
                            LineG.Dispose()

                            For j = 0 To 3
                                ' Corners are floored to whole numbers so they can become Point
                                ' coordinates.
                                kak(j) = Int(Val(bsl(j)))
                                holl(j) = Int(Val(bsm(j)))
                            Next j
                            If Checkカラー印刷.Checked = True Then
                                BR = New SolidBrush(Color.White)
                                LineG = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
                            Else
                                BR = New SolidBrush(Color.White)
                                LineG = New Pen(Brushes.Black)
                            End If
                            LineG.Width = 30

                            LineG.DashStyle = DashStyle.Dash
                            ' Corner order follows the order rows appear in CadData, so the
                            ' polygon's edges connect them in that sequence.
                            pes0 = New Point(3) {New Point(CInt(kak(0)), CInt(holl(0))), New Point(CInt(kak(1)), CInt(holl(1))), New Point(CInt(kak(2)), CInt(holl(2))), New Point(CInt(kak(3)), CInt(holl(3)))}
                            pes = pes0

                            If mh.GRIDinsatuCHK = False Then aa.FillPolygon(BR, pes)
                            aa.DrawPolygon(LineG, pes)

                        End If
                    End If
                Next ic

            Next sr
        End If

        ' The triangle pass uses its own group count, mh.Kaku3Count, and is independent of the
        ' four-sided checks above.
        If mh.LineCount > 0 And mh.Kaku3Count > 0 Then

            For sr = 1 To mh.Kaku3Count

                k = 0
                For ic = 1 To mh.LineCount

                    ' Unlike the four-sided passes, column 11 is not tested here.
                    If mh.CadData(ic, 9) = sr And mh.CadData(ic, 8) = bpn And mh.CadData(ic, 0) = 51 Then
                        k = k + 1
                        If k = 1 Then
                            bsl(0) = mh.CadData(ic, 1)
                            bsm(0) = mh.CadData(ic, 2)
                            ' Slot 3 copies the first vertex, which fills the fourth value
                            ' converted below. The triangle itself uses slots 0 to 2.
                            bsl(3) = mh.CadData(ic, 1)
                            bsm(3) = mh.CadData(ic, 2)
                            ' Every matched row gets 7 in column 7 and 8 in column 10. This
                            ' changes mh.CadData for any later reader, not just this drawing.
                            mh.CadData(ic, 7) = 7
                            mh.CadData(ic, 10) = 8
                        ElseIf k = 2 Then
                            bsl(1) = mh.CadData(ic, 1)
                            bsm(1) = mh.CadData(ic, 2)
                            mh.CadData(ic, 7) = 7
                            mh.CadData(ic, 10) = 8
                        Else
                            ' As in the polygon pass, any match from the third on redraws the
                            ' triangle, and only k = 3 updates the last vertex.
                            If k = 3 Then
                                bsl(2) = mh.CadData(ic, 1)
                                bsm(2) = mh.CadData(ic, 2)
                            End If
                            mh.CadData(ic, 7) = 7
                            mh.CadData(ic, 10) = 8
                            BR.Dispose()
                            LineG.Dispose()
                            For j = 0 To 3
                                kak(j) = Int(Val(bsl(j)))
                                holl(j) = Int(Val(bsm(j)))
                            Next j
                            If Checkカラー印刷.Checked = True Then
                                BR = New SolidBrush(Color.White)
                                LineG = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
                            Else
                                BR = New SolidBrush(Color.White)
                                LineG = New Pen(Brushes.Black)
                            End If
                            LineG.Width = 30

                            LineG.DashStyle = DashStyle.Dash
                            pes0 = New Point(2) {New Point(CInt(kak(0)), CInt(holl(0))), New Point(CInt(kak(1)), CInt(holl(1))), New Point(CInt(kak(2)), CInt(holl(2)))}
                            pes = pes0

                            If mh.GRIDinsatuCHK = False Then aa.FillPolygon(BR, pes)
                            aa.DrawPolygon(LineG, pes)

                        End If

                    End If
                Next ic
            Next sr

        End If

        ' Disposes whichever pen and brush were created last, including the starting pair when no
        ' shape was drawn.
        BR.Dispose()
        LineG.Dispose()
    End Sub

End Class
