' Draws red triangular marks on the form's canvas from the bracing record in ma.mh.SujikaiZusi,
' and draws nothing when ma.mh.Kaidate is 2. DrawSujikaiMark reads the code in element 0 and sends
' it to a forward, reverse or double routine; for code 30 it uses element 5 instead. The forward
' routine reads element 6 to pick an orientation and treats elements 1 to 4 as the two end points
' of a segment. It then draws a triangle whose apex sits on that segment and whose base lies 200
' units behind the apex and is 200 units wide.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Codes not listed draw nothing. Under code 30, element 5 values group by remainder after
    ''' dividing by three: 1, 4 and 7 give forward, 2, 5 and 8 give reverse, and 3, 6 and 9 give
    ''' double.
    ''' </summary>
    Private Sub DrawSujikaiMark()
        If ma.mh.Kaidate = 2 Then Exit Sub

        If ma.mh.SujikaiZusi(0) = 1 Or ma.mh.SujikaiZusi(0) = 5 Or ma.mh.SujikaiZusi(0) = 9 _
            Or ma.mh.SujikaiZusi(0) = 12 Or ma.mh.SujikaiZusi(0) = 14 Or ma.mh.SujikaiZusi(0) = 16 Then
            DrawSujikaiMarkForward()
        ElseIf ma.mh.SujikaiZusi(0) = 2 Or ma.mh.SujikaiZusi(0) = 6 Or ma.mh.SujikaiZusi(0) = 10 _
            Or ma.mh.SujikaiZusi(0) = 13 Or ma.mh.SujikaiZusi(0) = 15 Or ma.mh.SujikaiZusi(0) = 17 Then
            DrawSujikaiMarkReverse()
        ElseIf ma.mh.SujikaiZusi(0) = 3 Or ma.mh.SujikaiZusi(0) = 7 Or ma.mh.SujikaiZusi(0) = 11 _
            Or ma.mh.SujikaiZusi(0) = 18 Then
            DrawSujikaiMarkDouble()
        ElseIf ma.mh.SujikaiZusi(0) = 30 Then
            If ma.mh.SujikaiZusi(5) = 1 Or ma.mh.SujikaiZusi(5) = 4 Or ma.mh.SujikaiZusi(5) = 7 Then
                DrawSujikaiMarkForward()
            ElseIf ma.mh.SujikaiZusi(5) = 2 Or ma.mh.SujikaiZusi(5) = 5 Or ma.mh.SujikaiZusi(5) = 8 Then
                DrawSujikaiMarkReverse()
            ElseIf ma.mh.SujikaiZusi(5) = 3 Or ma.mh.SujikaiZusi(5) = 6 Or ma.mh.SujikaiZusi(5) = 9 Then
                DrawSujikaiMarkDouble()
            End If
        End If
    End Sub

    'ï”†ï¼‘
    Private Sub DrawSujikaiMarkForward()
        Dim peng As Pen
        Dim tw(4) As Object
        Dim tx(4) As Object
        Dim ta(4), tb(3), tc(3) As Integer
        Dim ny, cosx, sinx As Object
        Dim s26 As Integer

        peng = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))


        ' Orientation 2 puts the apex at x = element 1 and y = the midpoint of elements 2 and 4.
        ' For example, x 500 with y running from 0 to 1000 gives an apex at (500,500) and a base
        ' from (400,300) to (600,300).
        If ma.mh.SujikaiZusi(6) = 2 Then
            s26 = Int((Val(ma.mh.SujikaiZusi(2)) + Val(ma.mh.SujikaiZusi(4))) / 2)
            ta(1) = Int(Val(ma.mh.SujikaiZusi(1)))
            CanvasGraphics.DrawLine(peng, ta(1), s26, ta(1) - 100, s26 - 200)
            CanvasGraphics.DrawLine(peng, ta(1), s26, ta(1) + 100, s26 - 200)
            CanvasGraphics.DrawLine(peng, ta(1) - 100, s26 - 200, ta(1) + 100, s26 - 200)
        ElseIf ma.mh.SujikaiZusi(6) = 1 Then
            ' Orientation 1 is the same shape turned onto the other axis, with the base 200 units
            ' to the left of the apex.
            s26 = Int((Val(ma.mh.SujikaiZusi(1)) + Val(ma.mh.SujikaiZusi(3))) / 2)
            ta(2) = Int(Val(ma.mh.SujikaiZusi(2)))
            CanvasGraphics.DrawLine(peng, s26, ta(2), s26 - 200, ta(2) + 100)
            CanvasGraphics.DrawLine(peng, s26, ta(2), s26 - 200, ta(2) - 100)
            CanvasGraphics.DrawLine(peng, s26 - 200, ta(2) - 100, s26 - 200, ta(2) + 100)
        ElseIf ma.mh.SujikaiZusi(6) = 4 Then
            tw(0) = (Val(ma.mh.SujikaiZusi(1)) + Val(ma.mh.SujikaiZusi(3))) / 2
            tx(0) = (Val(ma.mh.SujikaiZusi(2)) + Val(ma.mh.SujikaiZusi(4))) / 2
            ' Orientation 4 places the apex at the segment midpoint and sets ny to the x change
            ' divided by the y change between the end points.
            ny = (Val(ma.mh.SujikaiZusi(3)) - Val(ma.mh.SujikaiZusi(1))) / _
            (Val(ma.mh.SujikaiZusi(4)) - Val(ma.mh.SujikaiZusi(2)))
            cosx = Math.Cos(Math.Atan(ny))
            sinx = Math.Sin(Math.Atan(ny))
            ' The base corners are the offsets (±100, -200) rotated by the angle whose tangent is
            ' ny, then added to the midpoint. When ny is 0 they reduce to orientation 2's corners.
            tw(1) = (100 * cosx) - (200 * sinx) + tw(0)
            tx(1) = (-100 * sinx) - (200 * cosx) + tx(0)
            tw(2) = (-100 * cosx) - (200 * sinx) + tw(0)
            tx(2) = (100 * sinx) - (200 * cosx) + tx(0)
            tb(0) = Int(tw(0)) : tc(0) = Int(tx(0))
            tb(1) = Int(tw(1)) : tc(1) = Int(tx(1))
            tb(2) = Int(tw(2)) : tc(2) = Int(tx(2))
            CanvasGraphics.DrawLine(peng, tb(0), tc(0), tb(1), tc(1))
            CanvasGraphics.DrawLine(peng, tb(0), tc(0), tb(2), tc(2))
            CanvasGraphics.DrawLine(peng, tb(1), tc(1), tb(2), tc(2))
        ElseIf ma.mh.SujikaiZusi(6) = 3 Then
            tw(0) = (Val(ma.mh.SujikaiZusi(1)) + Val(ma.mh.SujikaiZusi(3))) / 2
            tx(0) = (Val(ma.mh.SujikaiZusi(2)) + Val(ma.mh.SujikaiZusi(4))) / 2
            ' Orientation 3 uses the y change over the x change, so when ny is 0 the corners
            ' reduce to orientation 1's corners.
            ny = (Val(ma.mh.SujikaiZusi(4)) - Val(ma.mh.SujikaiZusi(2))) / _
            (Val(ma.mh.SujikaiZusi(3)) - Val(ma.mh.SujikaiZusi(1)))
            cosx = Math.Cos(Math.Atan(ny))
            sinx = Math.Sin(Math.Atan(ny))
            tw(1) = (-200 * cosx) - (100 * sinx) + tw(0)
            tx(1) = (-200 * sinx) + (100 * cosx) + tx(0)
            tw(2) = (-200 * cosx) + (100 * sinx) + tw(0)
            tx(2) = (-200 * sinx) - (100 * cosx) + tx(0)
            ' Int rounds down to whole numbers before the Integer DrawLine overload is called.
            tb(0) = Int(tw(0)) : tc(0) = Int(tx(0))
            tb(1) = Int(tw(1)) : tc(1) = Int(tx(1))
            tb(2) = Int(tw(2)) : tc(2) = Int(tx(2))
            CanvasGraphics.DrawLine(peng, tb(0), tc(0), tb(1), tc(1))
            CanvasGraphics.DrawLine(peng, tb(0), tc(0), tb(2), tc(2))
            CanvasGraphics.DrawLine(peng, tb(1), tc(1), tb(2), tc(2))
        End If
        ' The pen is disposed once, after whichever branch ran, including when element 6 matched
        ' no orientation.
        peng.Dispose()

    End Sub

End Class
