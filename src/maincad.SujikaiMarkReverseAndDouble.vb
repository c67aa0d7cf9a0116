' Draws a red triangular marker onto CanvasGraphics for a line segment whose endpoints are held in
' mh.SujikaiZusi entries 1 to 4, with entry 6 choosing the layout: 1 and 2 for axis-aligned
' placements, 3 and 4 for rotated ones. DrawSujikaiMarkReverse draws one triangle whose apex sits
' at the segment midpoint and whose 200-unit-wide base lies 200 units further along the line.
' DrawSujikaiMarkDouble adds the mirrored triangle on the other side of the apex, giving an
' hourglass. Both methods only read shared state, create and dispose their own pen, and draw
' nothing when entry 6 holds any other value.
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Math
Imports System.Windows.Forms
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each branch converts entries with Val, so non-numeric text reads as 0; the chosen branch
    ''' fixes which coordinates are read, and the rotated branches turn the same 200-by-200 triangle
    ''' to follow the segment's slope.
    ''' </summary>
    Private Sub DrawSujikaiMarkReverse()
        '掛け物シンボルのパスを変更============================================

        Dim x1(4), y1(4) As Integer '掛け物座標値格納用
        Dim hy, hx As Integer
        Dim kakemonoPen As New Pen(ColorTranslator.FromOle(RGB(255, 0, 0))) '赤ペンの宣言
        Dim tx1(4), ty1(4) As Object
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim x(4) As Integer '掛け物座標値格納用

        ' Entry 6 = 2: only entry 1 is read for x and the apex y is the mean of entries 2 and 4,
        ' so the segment is treated as vertical and entry 3 is not read.
        If mh.SujikaiZusi(6) = 2 Then
            hx = Int((Val(mh.SujikaiZusi(2)) + Val(mh.SujikaiZusi(4))) / 2)


            x(1) = Int(Val(mh.SujikaiZusi(1)))

            ' Apex at (x, hx) with base corners 100 either side at hx + 200; e.g. entries 1=50,
            ' 2=0, 4=400 give apex (50,200) and base (-50,400)-(150,400).
            CanvasGraphics.DrawLine(kakemonoPen, x(1), hx, x(1) - 100, hx + 200)
            CanvasGraphics.DrawLine(kakemonoPen, x(1), hx, x(1) + 100, hx + 200)
            CanvasGraphics.DrawLine(kakemonoPen, x(1) - 100, hx + 200, x(1) + 100, hx + 200)

        ElseIf mh.SujikaiZusi(6) = 1 Then
            ' Entry 6 = 1 swaps the axes: apex x is the mean of entries 1 and 3, y comes from
            ' entry 2 alone, and the base stands 200 further along +x.
            hy = Int((Val(mh.SujikaiZusi(1)) + Val(mh.SujikaiZusi(3))) / 2)
            x(2) = Int(Val(mh.SujikaiZusi(2)))

            CanvasGraphics.DrawLine(kakemonoPen, hy, x(2), hy + 200, x(2) + 100)
            CanvasGraphics.DrawLine(kakemonoPen, hy, x(2), hy + 200, x(2) - 100)
            CanvasGraphics.DrawLine(kakemonoPen, hy + 200, x(2) - 100, hy + 200, x(2) + 100)

        ElseIf mh.SujikaiZusi(6) = 4 Then
            Dim C, E, F As Object
            ' Rotated case: the apex is the true midpoint of (entry 1, entry 2)-(entry 3, entry
            ' 4), kept as Double until the final truncation.
            tx1(0) = (Val(mh.SujikaiZusi(1)) + Val(mh.SujikaiZusi(3))) / 2
            ty1(0) = (Val(mh.SujikaiZusi(2)) + Val(mh.SujikaiZusi(4))) / 2

            ' C is dx/dy, so atan(C) is measured from the y axis; (F, E) is then the unit
            ' direction of the segment and (E, -F) its normal. Cos of an arctangent is never
            ' negative, so when dy is not 0 the base lands on the +y side whatever order the
            ' endpoints are in; when dy is 0 the Double division gives plus or minus Infinity and
            ' the base runs along +x or -x by the sign of dx.
            C = (Val(mh.SujikaiZusi(3)) - Val(mh.SujikaiZusi(1))) / (Val(mh.SujikaiZusi(4)) - Val(mh.SujikaiZusi(2)))
            E = Cos(Atan(C))
            F = Sin(Atan(C))
            ' Corners are 200 along (F, E) plus or minus 100 along the normal; for (0,0)-(0,400),
            ' C=0, E=1, F=0, giving corners (100,400) and (-100,400) around apex (0,200), the same
            ' shape as the entry 6 = 2 branch.
            tx1(3) = 100 * E + 200 * F + tx1(0)
            ty1(3) = -100 * F + 200 * E + ty1(0)
            tx1(4) = -100 * E + 200 * F + tx1(0)
            ty1(4) = 100 * F + 200 * E + ty1(0)

            ' Int floors rather than rounds, so -0.5 becomes -1; each corner can shift by up to
            ' one unit toward negative coordinates.
            x1(0) = Int(tx1(0))
            y1(0) = Int(ty1(0))
            x1(3) = Int(tx1(3))
            y1(3) = Int(ty1(3))
            x1(4) = Int(tx1(4))
            y1(4) = Int(ty1(4))

            CanvasGraphics.DrawLine(kakemonoPen, x1(0), y1(0), x1(3), y1(3))
            CanvasGraphics.DrawLine(kakemonoPen, x1(0), y1(0), x1(4), y1(4))
            CanvasGraphics.DrawLine(kakemonoPen, x1(3), y1(3), x1(4), y1(4))

        ElseIf mh.SujikaiZusi(6) = 3 Then
            Dim C, E, F As Object
            tx1(0) = (Val(mh.SujikaiZusi(1)) + Val(mh.SujikaiZusi(3))) / 2
            ty1(0) = (Val(mh.SujikaiZusi(2)) + Val(mh.SujikaiZusi(4))) / 2

            ' C is dy/dx here, so (E, F) is the unit direction measured from the x axis and E >= 0
            ' puts the base on the +x side; dx = 0 gives plus or minus Infinity and a base along
            ' +y or -y by the sign of dy.
            C = (Val(mh.SujikaiZusi(4)) - Val(mh.SujikaiZusi(2))) / (Val(mh.SujikaiZusi(3)) - Val(mh.SujikaiZusi(1)))
            E = Cos(Atan(C))
            F = Sin(Atan(C))
            ' Example: (0,0)-(400,0) gives C=0, E=1, F=0, apex (200,0) and corners (400,100),
            ' (400,-100), matching the entry 6 = 1 branch.
            tx1(3) = 200 * E - 100 * F + tx1(0)
            ty1(3) = 200 * F + 100 * E + ty1(0)
            tx1(4) = 200 * E + 100 * F + tx1(0)
            ty1(4) = 200 * F - 100 * E + ty1(0)


            x1(0) = Int(tx1(0))
            y1(0) = Int(ty1(0))
            x1(3) = Int(tx1(3))
            y1(3) = Int(ty1(3))
            x1(4) = Int(tx1(4))
            y1(4) = Int(ty1(4))

            CanvasGraphics.DrawLine(kakemonoPen, x1(0), y1(0), x1(3), y1(3))
            CanvasGraphics.DrawLine(kakemonoPen, x1(0), y1(0), x1(4), y1(4))
            CanvasGraphics.DrawLine(kakemonoPen, x1(3), y1(3), x1(4), y1(4))
        End If
        ' Reached on every path through the If chain, including when no branch matched.
        kakemonoPen.Dispose()
    End Sub
    ''' <summary>
    ''' Same branch selection and geometry as DrawSujikaiMarkReverse, but each layout also draws a
    ''' second triangle mirrored through the apex, with its base 200 units in the opposite
    ''' direction.
    ''' </summary>
    Private Sub DrawSujikaiMarkDouble()
        '掛け物シンボルのパスを変更============================================

        Dim x1(4), y1(4) As Integer '掛け物座標値格納用
        Dim hy, hx As Integer
        Dim kakemonoPen As New Pen(ColorTranslator.FromOle(RGB(255, 0, 0))) '赤ペンの宣言
        Dim tx1(4), ty1(4) As Object
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim x(4) As Integer '掛け物座標値格納用

        If mh.SujikaiZusi(6) = 2 Then
            hx = Int((Val(mh.SujikaiZusi(2)) + Val(mh.SujikaiZusi(4))) / 2)


            x(1) = Int(Val(mh.SujikaiZusi(1)))

            ' First the triangle toward -y, then the same triangle as the Reverse method toward
            ' +y, both sharing apex (x, hx).
            CanvasGraphics.DrawLine(kakemonoPen, x(1), hx, x(1) - 100, hx - 200)
            CanvasGraphics.DrawLine(kakemonoPen, x(1), hx, x(1) + 100, hx - 200)
            CanvasGraphics.DrawLine(kakemonoPen, x(1) - 100, hx - 200, x(1) + 100, hx - 200)

            CanvasGraphics.DrawLine(kakemonoPen, x(1), hx, x(1) - 100, hx + 200)
            CanvasGraphics.DrawLine(kakemonoPen, x(1), hx, x(1) + 100, hx + 200)
            CanvasGraphics.DrawLine(kakemonoPen, x(1) - 100, hx + 200, x(1) + 100, hx + 200)

        ElseIf mh.SujikaiZusi(6) = 1 Then
            hy = Int((Val(mh.SujikaiZusi(1)) + Val(mh.SujikaiZusi(3))) / 2)
            x(2) = Int(Val(mh.SujikaiZusi(2)))

            ' Triangle toward -x first, then the +x one; entry 3 is read only for the midpoint.
            CanvasGraphics.DrawLine(kakemonoPen, hy, x(2), hy - 200, x(2) + 100)
            CanvasGraphics.DrawLine(kakemonoPen, hy, x(2), hy - 200, x(2) - 100)
            CanvasGraphics.DrawLine(kakemonoPen, hy - 200, x(2) - 100, hy - 200, x(2) + 100)

            CanvasGraphics.DrawLine(kakemonoPen, hy, x(2), hy + 200, x(2) + 100)
            CanvasGraphics.DrawLine(kakemonoPen, hy, x(2), hy + 200, x(2) - 100)
            CanvasGraphics.DrawLine(kakemonoPen, hy + 200, x(2) - 100, hy + 200, x(2) + 100)
        ElseIf mh.SujikaiZusi(6) = 4 Then
            Dim C, E, F As Object
            tx1(0) = (Val(mh.SujikaiZusi(1)) + Val(mh.SujikaiZusi(3))) / 2
            ty1(0) = (Val(mh.SujikaiZusi(2)) + Val(mh.SujikaiZusi(4))) / 2

            C = (Val(mh.SujikaiZusi(3)) - Val(mh.SujikaiZusi(1))) / (Val(mh.SujikaiZusi(4)) - Val(mh.SujikaiZusi(2)))
            E = Cos(Atan(C))
            F = Sin(Atan(C))
            ' Corners 1 and 2 are corners 3 and 4 reflected through the midpoint (the 200 term
            ' negated); for (0,0)-(0,400) they are (100,0) and (-100,0) around midpoint (0,200).
            tx1(1) = 100 * E - 200 * F + tx1(0)
            ty1(1) = -100 * F - 200 * E + ty1(0)
            tx1(2) = -100 * E - 200 * F + tx1(0)
            ty1(2) = 100 * F - 200 * E + ty1(0)
            tx1(3) = 100 * E + 200 * F + tx1(0)
            ty1(3) = -100 * F + 200 * E + ty1(0)
            tx1(4) = -100 * E + 200 * F + tx1(0)
            ty1(4) = 100 * F + 200 * E + ty1(0)

            x1(0) = Int(tx1(0))
            y1(0) = Int(ty1(0))
            x1(1) = Int(tx1(1))
            y1(1) = Int(ty1(1))
            x1(2) = Int(tx1(2))
            y1(2) = Int(ty1(2))
            x1(3) = Int(tx1(3))
            y1(3) = Int(ty1(3))
            x1(4) = Int(tx1(4))
            y1(4) = Int(ty1(4))

            ' No segment uses the midpoint directly: diagonals 2-3 and 1-4 each pass through it
            ' because their ends are point reflections, so with the two bases this traces the same
            ' hourglass as the axis-aligned branches, up to the unit shifts from Int.
            CanvasGraphics.DrawLine(kakemonoPen, x1(2), y1(2), x1(3), y1(3))
            CanvasGraphics.DrawLine(kakemonoPen, x1(1), y1(1), x1(4), y1(4))
            CanvasGraphics.DrawLine(kakemonoPen, x1(1), y1(1), x1(2), y1(2))
            CanvasGraphics.DrawLine(kakemonoPen, x1(3), y1(3), x1(4), y1(4))

        ElseIf mh.SujikaiZusi(6) = 3 Then
            Dim C, E, F As Object
            tx1(0) = (Val(mh.SujikaiZusi(1)) + Val(mh.SujikaiZusi(3))) / 2
            ty1(0) = (Val(mh.SujikaiZusi(2)) + Val(mh.SujikaiZusi(4))) / 2

            C = (Val(mh.SujikaiZusi(4)) - Val(mh.SujikaiZusi(2))) / (Val(mh.SujikaiZusi(3)) - Val(mh.SujikaiZusi(1)))
            E = Cos(Atan(C))
            F = Sin(Atan(C))
            ' Same reflection for the x-axis form: for (0,0)-(400,0), corners 1 and 2 are (0,100)
            ' and (0,-100) around midpoint (200,0).
            tx1(1) = -200 * E - 100 * F + tx1(0)
            ty1(1) = -200 * F + 100 * E + ty1(0)
            tx1(2) = -200 * E + 100 * F + tx1(0)
            ty1(2) = -200 * F - 100 * E + ty1(0)
            tx1(3) = 200 * E - 100 * F + tx1(0)
            ty1(3) = 200 * F + 100 * E + ty1(0)
            tx1(4) = 200 * E + 100 * F + tx1(0)
            ty1(4) = 200 * F - 100 * E + ty1(0)

            x1(0) = Int(tx1(0))
            y1(0) = Int(ty1(0))
            x1(1) = Int(tx1(1))
            y1(1) = Int(ty1(1))
            x1(2) = Int(tx1(2))
            y1(2) = Int(ty1(2))
            x1(3) = Int(tx1(3))
            y1(3) = Int(ty1(3))
            x1(4) = Int(tx1(4))
            y1(4) = Int(ty1(4))

            ' Same drawing order as the rotated branch above: two diagonals crossing at the
            ' midpoint, then the two bases.
            CanvasGraphics.DrawLine(kakemonoPen, x1(2), y1(2), x1(3), y1(3))
            CanvasGraphics.DrawLine(kakemonoPen, x1(1), y1(1), x1(4), y1(4))
            CanvasGraphics.DrawLine(kakemonoPen, x1(1), y1(1), x1(2), y1(2))
            CanvasGraphics.DrawLine(kakemonoPen, x1(3), y1(3), x1(4), y1(4))
        End If
        kakemonoPen.Dispose()
    End Sub


End Class
