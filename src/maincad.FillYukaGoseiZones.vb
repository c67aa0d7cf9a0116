Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
#Region "床伏図の描画"
    '-------------------------------------
    '   床伏図の描画
    '-------------------------------------
    Private Sub FillYukaGoseiZones()
        ' Draws every floor area of the current storey as a filled polygon with an outline. The
        ' corners of each area are collected from CadData rows, then drawn through CanvasGraphics. An area
        ' with fewer than 3 corners or more than 30 is not drawn.
        Dim i As Integer
        ' j is the CadData row being examined. It starts at 1, so row 0 of CadData is never
        ' matched or copied by this routine.
        Dim j As Integer
        ' cnt counts the matching rows found so far for the current area. It is also the data row
        ' where the next corner is written, so the corners of an area sit in rows 1 to cnt.
        Dim cnt As Integer
        ' l takes only the values 1 and 2. It is used both as the CadData column read and as the
        ' data column written, so X lands in column 1 and Y in column 2 of both arrays.
        Dim l As Integer
        ' Rows 1 to 30 each hold one corner of the area being collected: column 1 is the X
        ' coordinate and column 2 the Y. With no As clause the elements are Object. The row bound
        ' of 30 is also the corner limit enforced below.
        Dim data(30, 4)
        ' One brush serves every area drawn in this call, so all floor areas share the same pale
        ' fill. Changing the colour here changes it for every polygon at once.
        Dim buf1 As System.Drawing.SolidBrush
        ' One pen likewise outlines every area, so all outlines share one colour and one width.
        Dim myPen As System.Drawing.Pen
        Dim tn1 As System.Drawing.Point = New System.Drawing.Point(-3000, -3000)
        Dim tn2 As System.Drawing.Point = New System.Drawing.Point(-1000, -3000)
        Dim tn3 As System.Drawing.Point = New System.Drawing.Point(-2500, -500)
        ' tp carries the vertex list into FillPolygon and DrawPolygon. Every branch that reaches
        ' those calls first points tp at a new array exactly cnt long. The array the draw calls
        ' see therefore always belongs to the area being drawn.
        Dim tp() As System.Drawing.Point = {tn1, tn2, tn3}

        ' RGB packs red into the low byte, which is the order ColorTranslator.FromOle reads, so
        ' the fill is R 245, G 255, B 255. The pen below is 150 on all three channels, a mid grey.
        buf1 = New System.Drawing.SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(245, 255, 255)))
        ' The Pen(Color) constructor gives a width of one unit. FromOle returns fully opaque
        ' colours, so neither the fill nor the outline lets anything drawn earlier show through.
        myPen = New System.Drawing.Pen(System.Drawing.ColorTranslator.FromOle(RGB(150, 150, 150)))

            ' When either count is zero nothing is drawn. VB's And evaluates both sides, so both
            ' counts are always read.
            If mh.LineCount > 0 And mh.YukaGoseiCount > 0 Then
                ' Area numbers run from 1 to YukaGoseiCount, and each pass draws at most one
                ' polygon.
                For i = 1 To mh.YukaGoseiCount
                    ' data is not cleared between areas, so rows above the new cnt still hold
                    ' corners of an earlier area. This is harmless only because the branches below
                    ' read rows 1 to cnt and no further.
                    cnt = 0
                    ' Every row is scanned once per area, so the work is LineCount times
                    ' YukaGoseiCount. For example, 500 rows and 20 areas make 10,000 row checks.
                    For j = 1 To mh.LineCount
                        ' A row is a corner of area i only if column 9 equals i, column 8 equals
                        ' the current storey mh.Kaisu, and column 0 equals 13. Corners are taken in
                        ' ascending j order, and that order becomes the vertex order of the
                        ' polygon. Reordering rows in CadData therefore changes the outline drawn.
                        If mh.CadData(j, 9) = i And mh.CadData(j, 8) = mh.Kaisu And mh.CadData(j, 0) = 13 Then
                            ' cnt is raised before the limit test. It therefore reaches 31 on the
                            ' 31st matching row, and the jump fires before anything is stored in
                            ' data row 31.
                            cnt = cnt + 1
                            ' A 31st matching corner would need data(31, ...), beyond the row
                            ' bound of 30, and would throw IndexOutOfRangeException. Jumping to
                            ' SkipPolygon instead leaves this whole area undrawn, not even its
                            ' first 30 corners, and stops scanning further rows for it.
                            If cnt = 31 Then GoTo SkipPolygon

                            ' Only columns 1 and 2 of the CadData row are copied; they become X
                            ' and Y of the corner.
                            For l = 1 To 2
                                ' Val reads only the leading numeric part of the value's text, so
                                ' "12.5abc" gives 12.5 and text with no leading number gives 0
                                ' instead of an error. Int then drops the fraction toward negative
                                ' infinity, so 2.7 becomes 2 and -2.5 becomes -3.
                                data(cnt, l) = Int(Val(mh.CadData(j, l)))
                            Next l
                        End If
                    Next j
                    ' Fewer than three corners enclose no area, so an area with zero, one or two
                    ' matching rows draws nothing. cnt cannot exceed 30 at this point, so exactly
                    ' one of the branches below always builds tp.
                    If cnt > 2 Then
                        ' The chain tests one count at a time from 3 upward. An area of 30 corners
                        ' fails 27 tests before its own branch matches, which costs little beside
                        ' the full CadData scan before it.
                        If cnt = 3 Then
                            ' Each branch makes tp exactly cnt points long, because New Point(n)
                            ' {} creates n + 1 elements. tp(k) takes row k + 1 of data, since data
                            ' rows start at 1 and tp starts at 0. For example, cnt = 3 gives
                            ' Point(2) {}, with tp(0) to tp(2) from rows 1 to 3. A longer array
                            ' would add extra vertices at (0, 0), because unfilled Point elements
                            ' are zero.
                            tp = New System.Drawing.Point(2) {}
                            ' The stored values are Doubles that Int has already made whole, so
                            ' the implicit conversion to Integer for Point does no further
                            ' rounding. A value outside the Integer range raises OverflowException
                            ' here.
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            ' tp(1) is the second matching row in CadData order, not the corner
                            ' with the next-largest coordinate. Corners are never sorted, so the
                            ' row order alone fixes the shape.
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            ' With three corners the outline is always a triangle. DrawPolygon
                            ' draws its three edges, the last one from tp(2) back to tp(0).
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                        ElseIf cnt = 4 Then
                            ' cnt = 4 gives Point(3) {}, four elements taken from rows 1 to 4.
                            ' Corners (0, 0), (100, 0), (100, 50), (0, 50) give a 100 by 50 box.
                            ' With the last two rows in the other order the edges cross into a bow
                            ' tie, and both of its triangles are filled.
                            tp = New System.Drawing.Point(3) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                        ElseIf cnt = 5 Then
                            ' cnt = 5 gives Point(4) {}, tp(0) to tp(4). If the area before had 8
                            ' corners, data rows 6 to 8 still hold its points, and this branch
                            ' leaves them unread by stopping at row 5.
                            tp = New System.Drawing.Point(4) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                        ElseIf cnt = 6 Then
                            ' Six corners make six edges: five between neighbours and the closing
                            ' edge from tp(5) back to tp(0). An L-shaped floor has exactly six
                            ' corners when they are listed in the order met walking round its
                            ' outline.
                            tp = New System.Drawing.Point(5) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                        ElseIf cnt = 7 Then
                            ' Int never rounds up, so a corner read as (-10.5, 7.9) is stored as
                            ' (-11, 7). Each coordinate of every vertex can drop by up to one
                            ' unit, never more.
                            tp = New System.Drawing.Point(6) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                        ElseIf cnt = 8 Then
                            ' A U-shaped floor has eight corners. They must come from CadData in
                            ' the order met walking its outline, because any other order makes
                            ' edges cross and the fill no longer follows the U.
                            tp = New System.Drawing.Point(7) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                        ElseIf cnt = 9 Then
                            ' Two matching rows with the same coordinates give two equal
                            ' neighbouring vertices and an edge of length zero. The shape drawn is
                            ' the same as with one of them, and no error arises.
                            tp = New System.Drawing.Point(8) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                        ElseIf cnt = 10 Then
                            ' cnt = 10 reads 20 values from data, columns 1 and 2 of rows 1 to 10.
                            ' tp(9) is the last element and comes from row 10.
                            tp = New System.Drawing.Point(9) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                            tp(9) = New System.Drawing.Point(data(10, 1), data(10, 2))
                        ElseIf cnt = 11 Then
                            ' A corner whose CadData column has no leading number arrives here as
                            ' 0, so that vertex sits on the axis. One such row in an area near
                            ' (500, 500) stretches the outline all the way out to x = 0 or y = 0.
                            tp = New System.Drawing.Point(10) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                            tp(9) = New System.Drawing.Point(data(10, 1), data(10, 2))
                            tp(10) = New System.Drawing.Point(data(11, 1), data(11, 2))
                        ElseIf cnt = 12 Then
                            ' Assigning a new array drops whatever tp held before. A 12-corner
                            ' area drawn after a 30-corner area therefore carries no vertices left
                            ' over from the larger one.
                            tp = New System.Drawing.Point(11) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                            tp(9) = New System.Drawing.Point(data(10, 1), data(10, 2))
                            tp(10) = New System.Drawing.Point(data(11, 1), data(11, 2))
                            tp(11) = New System.Drawing.Point(data(12, 1), data(12, 2))
                        ElseIf cnt = 13 Then
                            ' No scale or offset is applied in this routine. The whole-number
                            ' coordinates from CadData go to CanvasGraphics exactly as Int left
                            ' them.
                            tp = New System.Drawing.Point(12) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                            tp(9) = New System.Drawing.Point(data(10, 1), data(10, 2))
                            tp(10) = New System.Drawing.Point(data(11, 1), data(11, 2))
                            tp(11) = New System.Drawing.Point(data(12, 1), data(12, 2))
                            tp(12) = New System.Drawing.Point(data(13, 1), data(13, 2))
                        ElseIf cnt = 14 Then
                            ' Areas are drawn in rising area number, each filled and then outlined
                            ' before the next begins. Where a later area overlaps an earlier one,
                            ' the later fill covers the earlier grey edge.
                            tp = New System.Drawing.Point(13) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                            tp(9) = New System.Drawing.Point(data(10, 1), data(10, 2))
                            tp(10) = New System.Drawing.Point(data(11, 1), data(11, 2))
                            tp(11) = New System.Drawing.Point(data(12, 1), data(12, 2))
                            tp(12) = New System.Drawing.Point(data(13, 1), data(13, 2))
                            tp(13) = New System.Drawing.Point(data(14, 1), data(14, 2))
                        ElseIf cnt = 15 Then
                            ' The branch runs only after the whole j loop has finished, so
                            ' matching rows far apart still join one area. For example, corners at
                            ' rows 10 to 12 and 400 to 401 form one five-corner polygon in that
                            ' row order.
                            tp = New System.Drawing.Point(14) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                            tp(9) = New System.Drawing.Point(data(10, 1), data(10, 2))
                            tp(10) = New System.Drawing.Point(data(11, 1), data(11, 2))
                            tp(11) = New System.Drawing.Point(data(12, 1), data(12, 2))
                            tp(12) = New System.Drawing.Point(data(13, 1), data(13, 2))
                            tp(13) = New System.Drawing.Point(data(14, 1), data(14, 2))
                            tp(14) = New System.Drawing.Point(data(15, 1), data(15, 2))
                        ElseIf cnt = 16 Then
                            ' Rows whose column 8 holds a storey other than mh.Kaisu are never
                            ' counted. Changing mh.Kaisu before a call therefore changes which
                            ' corners, and so which branch, each area reaches.
                            tp = New System.Drawing.Point(15) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                            tp(9) = New System.Drawing.Point(data(10, 1), data(10, 2))
                            tp(10) = New System.Drawing.Point(data(11, 1), data(11, 2))
                            tp(11) = New System.Drawing.Point(data(12, 1), data(12, 2))
                            tp(12) = New System.Drawing.Point(data(13, 1), data(13, 2))
                            tp(13) = New System.Drawing.Point(data(14, 1), data(14, 2))
                            tp(14) = New System.Drawing.Point(data(15, 1), data(15, 2))
                            tp(15) = New System.Drawing.Point(data(16, 1), data(16, 2))
                        ElseIf cnt = 17 Then
                            ' Each area that reaches a branch causes exactly two draw calls, one
                            ' fill and one outline. Twenty such areas make 40 calls on
                            ' CanvasGraphics.
                            tp = New System.Drawing.Point(16) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                            tp(9) = New System.Drawing.Point(data(10, 1), data(10, 2))
                            tp(10) = New System.Drawing.Point(data(11, 1), data(11, 2))
                            tp(11) = New System.Drawing.Point(data(12, 1), data(12, 2))
                            tp(12) = New System.Drawing.Point(data(13, 1), data(13, 2))
                            tp(13) = New System.Drawing.Point(data(14, 1), data(14, 2))
                            tp(14) = New System.Drawing.Point(data(15, 1), data(15, 2))
                            tp(15) = New System.Drawing.Point(data(16, 1), data(16, 2))
                            tp(16) = New System.Drawing.Point(data(17, 1), data(17, 2))
                        ElseIf cnt = 18 Then
                            ' An area number that no row uses leaves cnt at 0 and draws nothing.
                            ' Numbers between 1 and YukaGoseiCount may therefore be left unused
                            ' without error.
                            tp = New System.Drawing.Point(17) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                            tp(9) = New System.Drawing.Point(data(10, 1), data(10, 2))
                            tp(10) = New System.Drawing.Point(data(11, 1), data(11, 2))
                            tp(11) = New System.Drawing.Point(data(12, 1), data(12, 2))
                            tp(12) = New System.Drawing.Point(data(13, 1), data(13, 2))
                            tp(13) = New System.Drawing.Point(data(14, 1), data(14, 2))
                            tp(14) = New System.Drawing.Point(data(15, 1), data(15, 2))
                            tp(15) = New System.Drawing.Point(data(16, 1), data(16, 2))
                            tp(16) = New System.Drawing.Point(data(17, 1), data(17, 2))
                            tp(17) = New System.Drawing.Point(data(18, 1), data(18, 2))
                        ElseIf cnt = 19 Then
                            ' Point(18) {} makes 19 elements, and the 19 assignments below fill
                            ' every one of them. No element keeps the default (0, 0).
                            tp = New System.Drawing.Point(18) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                            tp(9) = New System.Drawing.Point(data(10, 1), data(10, 2))
                            tp(10) = New System.Drawing.Point(data(11, 1), data(11, 2))
                            tp(11) = New System.Drawing.Point(data(12, 1), data(12, 2))
                            tp(12) = New System.Drawing.Point(data(13, 1), data(13, 2))
                            tp(13) = New System.Drawing.Point(data(14, 1), data(14, 2))
                            tp(14) = New System.Drawing.Point(data(15, 1), data(15, 2))
                            tp(15) = New System.Drawing.Point(data(16, 1), data(16, 2))
                            tp(16) = New System.Drawing.Point(data(17, 1), data(17, 2))
                            tp(17) = New System.Drawing.Point(data(18, 1), data(18, 2))
                            tp(18) = New System.Drawing.Point(data(19, 1), data(19, 2))
                        ElseIf cnt = 20 Then
                            ' Two areas with the same corner count each get their own new array
                            ' here. Nothing is kept or cached between passes of the i loop.
                            tp = New System.Drawing.Point(19) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                            tp(9) = New System.Drawing.Point(data(10, 1), data(10, 2))
                            tp(10) = New System.Drawing.Point(data(11, 1), data(11, 2))
                            tp(11) = New System.Drawing.Point(data(12, 1), data(12, 2))
                            tp(12) = New System.Drawing.Point(data(13, 1), data(13, 2))
                            tp(13) = New System.Drawing.Point(data(14, 1), data(14, 2))
                            tp(14) = New System.Drawing.Point(data(15, 1), data(15, 2))
                            tp(15) = New System.Drawing.Point(data(16, 1), data(16, 2))
                            tp(16) = New System.Drawing.Point(data(17, 1), data(17, 2))
                            tp(17) = New System.Drawing.Point(data(18, 1), data(18, 2))
                            tp(18) = New System.Drawing.Point(data(19, 1), data(19, 2))
                            tp(19) = New System.Drawing.Point(data(20, 1), data(20, 2))
                        ElseIf cnt = 21 Then
                            tp = New System.Drawing.Point(20) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                            tp(9) = New System.Drawing.Point(data(10, 1), data(10, 2))
                            tp(10) = New System.Drawing.Point(data(11, 1), data(11, 2))
                            tp(11) = New System.Drawing.Point(data(12, 1), data(12, 2))
                            tp(12) = New System.Drawing.Point(data(13, 1), data(13, 2))
                            tp(13) = New System.Drawing.Point(data(14, 1), data(14, 2))
                            tp(14) = New System.Drawing.Point(data(15, 1), data(15, 2))
                            tp(15) = New System.Drawing.Point(data(16, 1), data(16, 2))
                            tp(16) = New System.Drawing.Point(data(17, 1), data(17, 2))
                            tp(17) = New System.Drawing.Point(data(18, 1), data(18, 2))
                            tp(18) = New System.Drawing.Point(data(19, 1), data(19, 2))
                            tp(19) = New System.Drawing.Point(data(20, 1), data(20, 2))
                            tp(20) = New System.Drawing.Point(data(21, 1), data(21, 2))
                        ElseIf cnt = 22 Then
                            ' Int truncates each coordinate on its own, so corners at x = 5.1 and
                            ' x = 5.5 both become 5. Nearby corners can merge onto one vertex
                            ' line.
                            tp = New System.Drawing.Point(21) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                            tp(9) = New System.Drawing.Point(data(10, 1), data(10, 2))
                            tp(10) = New System.Drawing.Point(data(11, 1), data(11, 2))
                            tp(11) = New System.Drawing.Point(data(12, 1), data(12, 2))
                            tp(12) = New System.Drawing.Point(data(13, 1), data(13, 2))
                            tp(13) = New System.Drawing.Point(data(14, 1), data(14, 2))
                            tp(14) = New System.Drawing.Point(data(15, 1), data(15, 2))
                            tp(15) = New System.Drawing.Point(data(16, 1), data(16, 2))
                            tp(16) = New System.Drawing.Point(data(17, 1), data(17, 2))
                            tp(17) = New System.Drawing.Point(data(18, 1), data(18, 2))
                            tp(18) = New System.Drawing.Point(data(19, 1), data(19, 2))
                            tp(19) = New System.Drawing.Point(data(20, 1), data(20, 2))
                            tp(20) = New System.Drawing.Point(data(21, 1), data(21, 2))
                            tp(21) = New System.Drawing.Point(data(22, 1), data(22, 2))
                        ElseIf cnt = 23 Then
                            ' The outline is one unit wide however many corners there are. A
                            ' 23-corner area is edged with the same pen as a triangle.
                            tp = New System.Drawing.Point(22) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                            tp(9) = New System.Drawing.Point(data(10, 1), data(10, 2))
                            tp(10) = New System.Drawing.Point(data(11, 1), data(11, 2))
                            tp(11) = New System.Drawing.Point(data(12, 1), data(12, 2))
                            tp(12) = New System.Drawing.Point(data(13, 1), data(13, 2))
                            tp(13) = New System.Drawing.Point(data(14, 1), data(14, 2))
                            tp(14) = New System.Drawing.Point(data(15, 1), data(15, 2))
                            tp(15) = New System.Drawing.Point(data(16, 1), data(16, 2))
                            tp(16) = New System.Drawing.Point(data(17, 1), data(17, 2))
                            tp(17) = New System.Drawing.Point(data(18, 1), data(18, 2))
                            tp(18) = New System.Drawing.Point(data(19, 1), data(19, 2))
                            tp(19) = New System.Drawing.Point(data(20, 1), data(20, 2))
                            tp(20) = New System.Drawing.Point(data(21, 1), data(21, 2))
                            tp(21) = New System.Drawing.Point(data(22, 1), data(22, 2))
                            tp(22) = New System.Drawing.Point(data(23, 1), data(23, 2))
                        ElseIf cnt = 24 Then
                            tp = New System.Drawing.Point(23) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                            tp(9) = New System.Drawing.Point(data(10, 1), data(10, 2))
                            tp(10) = New System.Drawing.Point(data(11, 1), data(11, 2))
                            tp(11) = New System.Drawing.Point(data(12, 1), data(12, 2))
                            tp(12) = New System.Drawing.Point(data(13, 1), data(13, 2))
                            tp(13) = New System.Drawing.Point(data(14, 1), data(14, 2))
                            tp(14) = New System.Drawing.Point(data(15, 1), data(15, 2))
                            tp(15) = New System.Drawing.Point(data(16, 1), data(16, 2))
                            tp(16) = New System.Drawing.Point(data(17, 1), data(17, 2))
                            tp(17) = New System.Drawing.Point(data(18, 1), data(18, 2))
                            tp(18) = New System.Drawing.Point(data(19, 1), data(19, 2))
                            tp(19) = New System.Drawing.Point(data(20, 1), data(20, 2))
                            tp(20) = New System.Drawing.Point(data(21, 1), data(21, 2))
                            tp(21) = New System.Drawing.Point(data(22, 1), data(22, 2))
                            tp(22) = New System.Drawing.Point(data(23, 1), data(23, 2))
                            tp(23) = New System.Drawing.Point(data(24, 1), data(24, 2))
                        ElseIf cnt = 25 Then
                            ' The first Point argument is X from column 1 and the second is Y from
                            ' column 2. Swapping the columns would mirror every area across the
                            ' line x = y, so (100, 20) would be drawn at (20, 100).
                            tp = New System.Drawing.Point(24) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                            tp(9) = New System.Drawing.Point(data(10, 1), data(10, 2))
                            tp(10) = New System.Drawing.Point(data(11, 1), data(11, 2))
                            tp(11) = New System.Drawing.Point(data(12, 1), data(12, 2))
                            tp(12) = New System.Drawing.Point(data(13, 1), data(13, 2))
                            tp(13) = New System.Drawing.Point(data(14, 1), data(14, 2))
                            tp(14) = New System.Drawing.Point(data(15, 1), data(15, 2))
                            tp(15) = New System.Drawing.Point(data(16, 1), data(16, 2))
                            tp(16) = New System.Drawing.Point(data(17, 1), data(17, 2))
                            tp(17) = New System.Drawing.Point(data(18, 1), data(18, 2))
                            tp(18) = New System.Drawing.Point(data(19, 1), data(19, 2))
                            tp(19) = New System.Drawing.Point(data(20, 1), data(20, 2))
                            tp(20) = New System.Drawing.Point(data(21, 1), data(21, 2))
                            tp(21) = New System.Drawing.Point(data(22, 1), data(22, 2))
                            tp(22) = New System.Drawing.Point(data(23, 1), data(23, 2))
                            tp(23) = New System.Drawing.Point(data(24, 1), data(24, 2))
                            tp(24) = New System.Drawing.Point(data(25, 1), data(25, 2))
                        ElseIf cnt = 26 Then
                            tp = New System.Drawing.Point(25) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                            tp(9) = New System.Drawing.Point(data(10, 1), data(10, 2))
                            tp(10) = New System.Drawing.Point(data(11, 1), data(11, 2))
                            tp(11) = New System.Drawing.Point(data(12, 1), data(12, 2))
                            tp(12) = New System.Drawing.Point(data(13, 1), data(13, 2))
                            tp(13) = New System.Drawing.Point(data(14, 1), data(14, 2))
                            tp(14) = New System.Drawing.Point(data(15, 1), data(15, 2))
                            tp(15) = New System.Drawing.Point(data(16, 1), data(16, 2))
                            tp(16) = New System.Drawing.Point(data(17, 1), data(17, 2))
                            tp(17) = New System.Drawing.Point(data(18, 1), data(18, 2))
                            tp(18) = New System.Drawing.Point(data(19, 1), data(19, 2))
                            tp(19) = New System.Drawing.Point(data(20, 1), data(20, 2))
                            tp(20) = New System.Drawing.Point(data(21, 1), data(21, 2))
                            tp(21) = New System.Drawing.Point(data(22, 1), data(22, 2))
                            tp(22) = New System.Drawing.Point(data(23, 1), data(23, 2))
                            tp(23) = New System.Drawing.Point(data(24, 1), data(24, 2))
                            tp(24) = New System.Drawing.Point(data(25, 1), data(25, 2))
                            tp(25) = New System.Drawing.Point(data(26, 1), data(26, 2))
                        ElseIf cnt = 27 Then
                            ' A count of 27 is treated like any other count. Rows 1 to 27 are
                            ' taken in the order they were found, with no sorting or simplifying
                            ' of corners.
                            tp = New System.Drawing.Point(26) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                            tp(9) = New System.Drawing.Point(data(10, 1), data(10, 2))
                            tp(10) = New System.Drawing.Point(data(11, 1), data(11, 2))
                            tp(11) = New System.Drawing.Point(data(12, 1), data(12, 2))
                            tp(12) = New System.Drawing.Point(data(13, 1), data(13, 2))
                            tp(13) = New System.Drawing.Point(data(14, 1), data(14, 2))
                            tp(14) = New System.Drawing.Point(data(15, 1), data(15, 2))
                            tp(15) = New System.Drawing.Point(data(16, 1), data(16, 2))
                            tp(16) = New System.Drawing.Point(data(17, 1), data(17, 2))
                            tp(17) = New System.Drawing.Point(data(18, 1), data(18, 2))
                            tp(18) = New System.Drawing.Point(data(19, 1), data(19, 2))
                            tp(19) = New System.Drawing.Point(data(20, 1), data(20, 2))
                            tp(20) = New System.Drawing.Point(data(21, 1), data(21, 2))
                            tp(21) = New System.Drawing.Point(data(22, 1), data(22, 2))
                            tp(22) = New System.Drawing.Point(data(23, 1), data(23, 2))
                            tp(23) = New System.Drawing.Point(data(24, 1), data(24, 2))
                            tp(24) = New System.Drawing.Point(data(25, 1), data(25, 2))
                            tp(25) = New System.Drawing.Point(data(26, 1), data(26, 2))
                            tp(26) = New System.Drawing.Point(data(27, 1), data(27, 2))
                        ElseIf cnt = 28 Then
                            ' Every count from 3 to 30 has its own branch. All of them lead to the
                            ' same two draw calls, so the fill mode and outline are the same for
                            ' every size of area.
                            tp = New System.Drawing.Point(27) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                            tp(9) = New System.Drawing.Point(data(10, 1), data(10, 2))
                            tp(10) = New System.Drawing.Point(data(11, 1), data(11, 2))
                            tp(11) = New System.Drawing.Point(data(12, 1), data(12, 2))
                            tp(12) = New System.Drawing.Point(data(13, 1), data(13, 2))
                            tp(13) = New System.Drawing.Point(data(14, 1), data(14, 2))
                            tp(14) = New System.Drawing.Point(data(15, 1), data(15, 2))
                            tp(15) = New System.Drawing.Point(data(16, 1), data(16, 2))
                            tp(16) = New System.Drawing.Point(data(17, 1), data(17, 2))
                            tp(17) = New System.Drawing.Point(data(18, 1), data(18, 2))
                            tp(18) = New System.Drawing.Point(data(19, 1), data(19, 2))
                            tp(19) = New System.Drawing.Point(data(20, 1), data(20, 2))
                            tp(20) = New System.Drawing.Point(data(21, 1), data(21, 2))
                            tp(21) = New System.Drawing.Point(data(22, 1), data(22, 2))
                            tp(22) = New System.Drawing.Point(data(23, 1), data(23, 2))
                            tp(23) = New System.Drawing.Point(data(24, 1), data(24, 2))
                            tp(24) = New System.Drawing.Point(data(25, 1), data(25, 2))
                            tp(25) = New System.Drawing.Point(data(26, 1), data(26, 2))
                            tp(26) = New System.Drawing.Point(data(27, 1), data(27, 2))
                            tp(27) = New System.Drawing.Point(data(28, 1), data(28, 2))
                        ElseIf cnt = 29 Then
                            ' cnt = 29 is one below the limit. A 30th matching row would still
                            ' have been stored and drawn, while a 31st would have abandoned the
                            ' whole area.
                            tp = New System.Drawing.Point(28) {}
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                            tp(9) = New System.Drawing.Point(data(10, 1), data(10, 2))
                            tp(10) = New System.Drawing.Point(data(11, 1), data(11, 2))
                            tp(11) = New System.Drawing.Point(data(12, 1), data(12, 2))
                            tp(12) = New System.Drawing.Point(data(13, 1), data(13, 2))
                            tp(13) = New System.Drawing.Point(data(14, 1), data(14, 2))
                            tp(14) = New System.Drawing.Point(data(15, 1), data(15, 2))
                            tp(15) = New System.Drawing.Point(data(16, 1), data(16, 2))
                            tp(16) = New System.Drawing.Point(data(17, 1), data(17, 2))
                            tp(17) = New System.Drawing.Point(data(18, 1), data(18, 2))
                            tp(18) = New System.Drawing.Point(data(19, 1), data(19, 2))
                            tp(19) = New System.Drawing.Point(data(20, 1), data(20, 2))
                            tp(20) = New System.Drawing.Point(data(21, 1), data(21, 2))
                            tp(21) = New System.Drawing.Point(data(22, 1), data(22, 2))
                            tp(22) = New System.Drawing.Point(data(23, 1), data(23, 2))
                            tp(23) = New System.Drawing.Point(data(24, 1), data(24, 2))
                            tp(24) = New System.Drawing.Point(data(25, 1), data(25, 2))
                            tp(25) = New System.Drawing.Point(data(26, 1), data(26, 2))
                            tp(26) = New System.Drawing.Point(data(27, 1), data(27, 2))
                            tp(27) = New System.Drawing.Point(data(28, 1), data(28, 2))
                            tp(28) = New System.Drawing.Point(data(29, 1), data(29, 2))
                        ElseIf cnt = 30 Then
                            ' 30 is the largest polygon this chain builds. It matches the upper
                            ' row bound of data, so raising one without the other leaves corner
                            ' counts with no branch, or rows that cannot be stored.
                            tp = New System.Drawing.Point(29) {}
                            ' This is the largest array the routine builds: Point(29) {} holds 30
                            ' points. tp(0) comes from row 1 as in every other branch.
                            tp(0) = New System.Drawing.Point(data(1, 1), data(1, 2))
                            tp(1) = New System.Drawing.Point(data(2, 1), data(2, 2))
                            tp(2) = New System.Drawing.Point(data(3, 1), data(3, 2))
                            tp(3) = New System.Drawing.Point(data(4, 1), data(4, 2))
                            tp(4) = New System.Drawing.Point(data(5, 1), data(5, 2))
                            tp(5) = New System.Drawing.Point(data(6, 1), data(6, 2))
                            tp(6) = New System.Drawing.Point(data(7, 1), data(7, 2))
                            tp(7) = New System.Drawing.Point(data(8, 1), data(8, 2))
                            tp(8) = New System.Drawing.Point(data(9, 1), data(9, 2))
                            tp(9) = New System.Drawing.Point(data(10, 1), data(10, 2))
                            tp(10) = New System.Drawing.Point(data(11, 1), data(11, 2))
                            tp(11) = New System.Drawing.Point(data(12, 1), data(12, 2))
                            tp(12) = New System.Drawing.Point(data(13, 1), data(13, 2))
                            tp(13) = New System.Drawing.Point(data(14, 1), data(14, 2))
                            tp(14) = New System.Drawing.Point(data(15, 1), data(15, 2))
                            tp(15) = New System.Drawing.Point(data(16, 1), data(16, 2))
                            tp(16) = New System.Drawing.Point(data(17, 1), data(17, 2))
                            tp(17) = New System.Drawing.Point(data(18, 1), data(18, 2))
                            tp(18) = New System.Drawing.Point(data(19, 1), data(19, 2))
                            tp(19) = New System.Drawing.Point(data(20, 1), data(20, 2))
                            tp(20) = New System.Drawing.Point(data(21, 1), data(21, 2))
                            tp(21) = New System.Drawing.Point(data(22, 1), data(22, 2))
                            tp(22) = New System.Drawing.Point(data(23, 1), data(23, 2))
                            tp(23) = New System.Drawing.Point(data(24, 1), data(24, 2))
                            tp(24) = New System.Drawing.Point(data(25, 1), data(25, 2))
                            tp(25) = New System.Drawing.Point(data(26, 1), data(26, 2))
                            tp(26) = New System.Drawing.Point(data(27, 1), data(27, 2))
                            tp(27) = New System.Drawing.Point(data(28, 1), data(28, 2))
                            tp(28) = New System.Drawing.Point(data(29, 1), data(29, 2))
                            ' tp(29) takes row 30, the last row data can hold. It was filled in
                            ' this pass, because cnt reached 30 without the jump firing.
                            tp(29) = New System.Drawing.Point(data(30, 1), data(30, 2))
                        End If
                        ' FillMode.Winding fills every region with a nonzero winding number, so an
                        ' outline that crosses or overlaps itself is filled solid. Alternate would
                        ' leave every other overlapping region empty. The fill comes before the
                        ' outline so that the grey edge is painted on top and stays visible.
                        Me.CanvasGraphics.FillPolygon(buf1, tp, System.Drawing.Drawing2D.FillMode.Winding)
                        ' DrawPolygon joins the last point back to the first, so the outline
                        ' closes without the first corner being repeated in CadData.
                        Me.CanvasGraphics.DrawPolygon(myPen, tp)
                    End If
' The label sits before Next i, so a jump here from inside the j loop abandons that loop and goes
' on with the next area number.
SkipPolygon:
                Next i
            End If
    End Sub
#End Region
End Class
