' Fills polygons on a Graphics surface, one polygon per group number, built from rows of
' mh.CadData. The single method reads mh.LineCount, mh.YukaGoseiCount, mh.CadData, bpn and the
' state of Checkカラー印刷, and changes none of them. For each group it gathers the x and y values of
' matching rows in row order and copies them into a Point array whose length matches the number of
' rows. It then hands that array to FillPolygon, using one brush that is created before the loop
' and disposed after it. Groups with fewer than three or more than thirty matching rows are
' skipped without drawing.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Drawing2D
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each group takes its own full pass over the rows of mh.CadData, so the work grows with
    ''' YukaGoseiCount times LineCount. g is used as given: this method sets no transform or clip,
    ''' so vertex values land in whatever units and offset the caller has already set on g. Nothing
    ''' is returned, and the only effect is paint on g.
    ''' </summary>
    Private Sub 水平構面要素描画1(ByVal g As System.Drawing.Graphics)

        ' lineIndex walks the rows of mh.CadData and groupIndex runs through the group numbers 1
        ' to YukaGoseiCount. pointCount counts the rows the current group has taken so far, and
        ' axis steps over columns 1 and 2, which hold x and y.
        Dim lineIndex, groupIndex, pointCount, axis As Integer
        ' The array passed to FillPolygon. For the group being drawn, its length always equals
        ' pointCount.
        Dim polygon() As Point
        ' Declared without a type, so the elements are Object, and the Point constructors below
        ' convert them to Integer at run time. The bounds are 0 to 30 by 0 to 4, but only rows 1
        ' to 30 and columns 1 and 2 are used, which is why a group is limited to 30 vertices. Rows
        ' are not cleared between groups. Each drawn group overwrites rows 1 to pointCount before
        ' reading them, so values left by an earlier group never reach a polygon.
        Dim coords(30, 4)
        ' One brush serves every group, so all polygons filled in one call share the same colour.
        Dim brush As SolidBrush

        polygon = New Point() {New Point(-3000, -3000), New Point(-1000, -3000), New Point(-2500, -500)}
        brush = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))
        brush.Dispose()
        ' The fill colour follows the colour-print checkbox: RGB(245, 255, 255) when it is ticked,
        ' plain white otherwise. The brush made just above is disposed before this choice, so only
        ' the brush created here stays live and is released by the final Dispose.
        If Checkカラー印刷.Checked = True Then '20200229_1 カラー印刷
            ' RGB puts red in the low byte of an OLE colour value, and ColorTranslator.FromOle
            ' reads it back out. The result is red 245, green 255, blue 255, a faint tint that
            ' differs from white only in the red channel.
            brush = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255))) '印刷
        Else
            ' With the box unticked the brush is opaque white, so anything already drawn on g
            ' inside a polygon is painted over with white.
            brush = New SolidBrush(Color.White) '印刷
        End If

        ' Both counts must be positive before any scanning starts. Because And does not
        ' short-circuit, both properties are always read. If either count is zero, the method only
        ' creates and disposes the brush.
        If (mh.LineCount > 0 And mh.YukaGoseiCount > 0) Then

            ' Group numbers are taken as consecutive integers starting at 1. A row whose column 9
            ' holds a number below 1 or above YukaGoseiCount is never drawn.
            For groupIndex = 1 To mh.YukaGoseiCount

                ' Reset for each group so that each polygon counts only its own rows.
                pointCount = 0
                ' Rows are visited in index order, and that order becomes the vertex order of the
                ' polygon. Reordering rows in mh.CadData therefore changes the outline that is
                ' drawn, not just where it starts.
                For lineIndex = 1 To mh.LineCount
                    ' A row joins the current polygon only when column 9 equals the group number,
                    ' column 8 equals bpn and column 0 equals 13. A row that fails any one test is
                    ' ignored for this group. Since And is not short-circuiting, all three columns
                    ' are compared for every row, even after one test has already failed.
                    If mh.CadData(lineIndex, 9) = groupIndex And mh.CadData(lineIndex, 8) = bpn And mh.CadData(lineIndex, 0) = 13 Then  ' 20131108
                        ' pointCount doubles as the coords row the new vertex goes into, so the
                        ' first matching row fills coords row 1.
                        pointCount += 1
                        ' A 31st matching row would not fit in coords, so the jump abandons the
                        ' whole group, including the 30 points already gathered, and moves on to
                        ' the next group. For example, a group with 35 matching rows draws nothing
                        ' at all.
                        If pointCount = 31 Then GoTo Err

                        ' Columns 1 and 2 of the row are copied into the same column numbers of
                        ' coords, so coords(n, 1) is the x and coords(n, 2) is the y of the n-th
                        ' vertex.
                        For axis = 1 To 2
                            ' Val reads a number from the start of the cell's value and gives 0
                            ' when none can be read, so an unreadable cell puts its vertex at 0 on
                            ' that axis. Int then rounds toward negative infinity, so 12.7 becomes
                            ' 12 and -3.2 becomes -4. A value outside the Integer range makes the
                            ' later Point conversion throw.
                            coords(pointCount, axis) = Int(Val(mh.CadData(lineIndex, axis)))
                        Next
                    End If
                Next

                ' Fewer than three vertices cannot enclose an area. A group with 0, 1 or 2
                ' matching rows is therefore skipped and nothing is filled for it.
                If pointCount > 2 Then

                    ' Each branch builds an array of exactly pointCount points from coords rows 1
                    ' to pointCount. Counts 3 to 30 each have a branch and a count of 31 never
                    ' reaches this point, so polygon is always rebuilt for the current group
                    ' before the fill. Example: if rows 4, 7 and 9 match group 1, pointCount is 3
                    ' and the triangle takes those rows' values in that order.
                    If pointCount = 3 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2))}
                    ElseIf pointCount = 4 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2))}
                    ElseIf pointCount = 5 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2))}
                    ElseIf pointCount = 6 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2))}
                    ElseIf pointCount = 7 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2))}
                    ElseIf pointCount = 8 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2))}
                    ElseIf pointCount = 9 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2))}
                    ElseIf pointCount = 10 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2)), New Point(coords(10, 1), coords(10, 2))}
                    ElseIf pointCount = 11 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2)), New Point(coords(10, 1), coords(10, 2)), New Point(coords(11, 1), coords(11, 2))}
                    ElseIf pointCount = 12 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2)), New Point(coords(10, 1), coords(10, 2)), New Point(coords(11, 1), coords(11, 2)), New Point(coords(12, 1), coords(12, 2))}
                    ElseIf pointCount = 13 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2)), New Point(coords(10, 1), coords(10, 2)), New Point(coords(11, 1), coords(11, 2)), New Point(coords(12, 1), coords(12, 2)), New Point(coords(13, 1), coords(13, 2))}
                    ElseIf pointCount = 14 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2)), New Point(coords(10, 1), coords(10, 2)), New Point(coords(11, 1), coords(11, 2)), New Point(coords(12, 1), coords(12, 2)), New Point(coords(13, 1), coords(13, 2)), New Point(coords(14, 1), coords(14, 2))}
                    ElseIf pointCount = 15 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2)), New Point(coords(10, 1), coords(10, 2)), New Point(coords(11, 1), coords(11, 2)), New Point(coords(12, 1), coords(12, 2)), New Point(coords(13, 1), coords(13, 2)), New Point(coords(14, 1), coords(14, 2)), New Point(coords(15, 1), coords(15, 2))}
                    ElseIf pointCount = 16 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2)), New Point(coords(10, 1), coords(10, 2)), New Point(coords(11, 1), coords(11, 2)), New Point(coords(12, 1), coords(12, 2)), New Point(coords(13, 1), coords(13, 2)), New Point(coords(14, 1), coords(14, 2)), New Point(coords(15, 1), coords(15, 2)), New Point(coords(16, 1), coords(16, 2))}
                    ElseIf pointCount = 17 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2)), New Point(coords(10, 1), coords(10, 2)), New Point(coords(11, 1), coords(11, 2)), New Point(coords(12, 1), coords(12, 2)), New Point(coords(13, 1), coords(13, 2)), New Point(coords(14, 1), coords(14, 2)), New Point(coords(15, 1), coords(15, 2)), New Point(coords(16, 1), coords(16, 2)), New Point(coords(17, 1), coords(17, 2))}
                    ElseIf pointCount = 18 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2)), New Point(coords(10, 1), coords(10, 2)), New Point(coords(11, 1), coords(11, 2)), New Point(coords(12, 1), coords(12, 2)), New Point(coords(13, 1), coords(13, 2)), New Point(coords(14, 1), coords(14, 2)), New Point(coords(15, 1), coords(15, 2)), New Point(coords(16, 1), coords(16, 2)), New Point(coords(17, 1), coords(17, 2)), New Point(coords(18, 1), coords(18, 2))}
                    ElseIf pointCount = 19 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2)), New Point(coords(10, 1), coords(10, 2)), New Point(coords(11, 1), coords(11, 2)), New Point(coords(12, 1), coords(12, 2)), New Point(coords(13, 1), coords(13, 2)), New Point(coords(14, 1), coords(14, 2)), New Point(coords(15, 1), coords(15, 2)), New Point(coords(16, 1), coords(16, 2)), New Point(coords(17, 1), coords(17, 2)), New Point(coords(18, 1), coords(18, 2)), New Point(coords(19, 1), coords(19, 2))}
                    ElseIf pointCount = 20 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2)), New Point(coords(10, 1), coords(10, 2)), New Point(coords(11, 1), coords(11, 2)), New Point(coords(12, 1), coords(12, 2)), New Point(coords(13, 1), coords(13, 2)), New Point(coords(14, 1), coords(14, 2)), New Point(coords(15, 1), coords(15, 2)), New Point(coords(16, 1), coords(16, 2)), New Point(coords(17, 1), coords(17, 2)), New Point(coords(18, 1), coords(18, 2)), New Point(coords(19, 1), coords(19, 2)), New Point(coords(20, 1), coords(20, 2))}
                    ElseIf pointCount = 21 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2)), New Point(coords(10, 1), coords(10, 2)), New Point(coords(11, 1), coords(11, 2)), New Point(coords(12, 1), coords(12, 2)), New Point(coords(13, 1), coords(13, 2)), New Point(coords(14, 1), coords(14, 2)), New Point(coords(15, 1), coords(15, 2)), New Point(coords(16, 1), coords(16, 2)), New Point(coords(17, 1), coords(17, 2)), New Point(coords(18, 1), coords(18, 2)), New Point(coords(19, 1), coords(19, 2)), New Point(coords(20, 1), coords(20, 2)), New Point(coords(21, 1), coords(21, 2))}
                    ElseIf pointCount = 22 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2)), New Point(coords(10, 1), coords(10, 2)), New Point(coords(11, 1), coords(11, 2)), New Point(coords(12, 1), coords(12, 2)), New Point(coords(13, 1), coords(13, 2)), New Point(coords(14, 1), coords(14, 2)), New Point(coords(15, 1), coords(15, 2)), New Point(coords(16, 1), coords(16, 2)), New Point(coords(17, 1), coords(17, 2)), New Point(coords(18, 1), coords(18, 2)), New Point(coords(19, 1), coords(19, 2)), New Point(coords(20, 1), coords(20, 2)), New Point(coords(21, 1), coords(21, 2)), New Point(coords(22, 1), coords(22, 2))}
                    ElseIf pointCount = 23 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2)), New Point(coords(10, 1), coords(10, 2)), New Point(coords(11, 1), coords(11, 2)), New Point(coords(12, 1), coords(12, 2)), New Point(coords(13, 1), coords(13, 2)), New Point(coords(14, 1), coords(14, 2)), New Point(coords(15, 1), coords(15, 2)), New Point(coords(16, 1), coords(16, 2)), New Point(coords(17, 1), coords(17, 2)), New Point(coords(18, 1), coords(18, 2)), New Point(coords(19, 1), coords(19, 2)), New Point(coords(20, 1), coords(20, 2)), New Point(coords(21, 1), coords(21, 2)), New Point(coords(22, 1), coords(22, 2)), New Point(coords(23, 1), coords(23, 2))}
                    ElseIf pointCount = 24 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2)), New Point(coords(10, 1), coords(10, 2)), New Point(coords(11, 1), coords(11, 2)), New Point(coords(12, 1), coords(12, 2)), New Point(coords(13, 1), coords(13, 2)), New Point(coords(14, 1), coords(14, 2)), New Point(coords(15, 1), coords(15, 2)), New Point(coords(16, 1), coords(16, 2)), New Point(coords(17, 1), coords(17, 2)), New Point(coords(18, 1), coords(18, 2)), New Point(coords(19, 1), coords(19, 2)), New Point(coords(20, 1), coords(20, 2)), New Point(coords(21, 1), coords(21, 2)), New Point(coords(22, 1), coords(22, 2)), New Point(coords(23, 1), coords(23, 2)), New Point(coords(24, 1), coords(24, 2))}
                    ElseIf pointCount = 25 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2)), New Point(coords(10, 1), coords(10, 2)), New Point(coords(11, 1), coords(11, 2)), New Point(coords(12, 1), coords(12, 2)), New Point(coords(13, 1), coords(13, 2)), New Point(coords(14, 1), coords(14, 2)), New Point(coords(15, 1), coords(15, 2)), New Point(coords(16, 1), coords(16, 2)), New Point(coords(17, 1), coords(17, 2)), New Point(coords(18, 1), coords(18, 2)), New Point(coords(19, 1), coords(19, 2)), New Point(coords(20, 1), coords(20, 2)), New Point(coords(21, 1), coords(21, 2)), New Point(coords(22, 1), coords(22, 2)), New Point(coords(23, 1), coords(23, 2)), New Point(coords(24, 1), coords(24, 2)), New Point(coords(25, 1), coords(25, 2))}
                    ElseIf pointCount = 26 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2)), New Point(coords(10, 1), coords(10, 2)), New Point(coords(11, 1), coords(11, 2)), New Point(coords(12, 1), coords(12, 2)), New Point(coords(13, 1), coords(13, 2)), New Point(coords(14, 1), coords(14, 2)), New Point(coords(15, 1), coords(15, 2)), New Point(coords(16, 1), coords(16, 2)), New Point(coords(17, 1), coords(17, 2)), New Point(coords(18, 1), coords(18, 2)), New Point(coords(19, 1), coords(19, 2)), New Point(coords(20, 1), coords(20, 2)), New Point(coords(21, 1), coords(21, 2)), New Point(coords(22, 1), coords(22, 2)), New Point(coords(23, 1), coords(23, 2)), New Point(coords(24, 1), coords(24, 2)), New Point(coords(25, 1), coords(25, 2)), New Point(coords(26, 1), coords(26, 2))}
                    ElseIf pointCount = 27 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2)), New Point(coords(10, 1), coords(10, 2)), New Point(coords(11, 1), coords(11, 2)), New Point(coords(12, 1), coords(12, 2)), New Point(coords(13, 1), coords(13, 2)), New Point(coords(14, 1), coords(14, 2)), New Point(coords(15, 1), coords(15, 2)), New Point(coords(16, 1), coords(16, 2)), New Point(coords(17, 1), coords(17, 2)), New Point(coords(18, 1), coords(18, 2)), New Point(coords(19, 1), coords(19, 2)), New Point(coords(20, 1), coords(20, 2)), New Point(coords(21, 1), coords(21, 2)), New Point(coords(22, 1), coords(22, 2)), New Point(coords(23, 1), coords(23, 2)), New Point(coords(24, 1), coords(24, 2)), New Point(coords(25, 1), coords(25, 2)), New Point(coords(26, 1), coords(26, 2)), New Point(coords(27, 1), coords(27, 2))}
                    ElseIf pointCount = 28 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2)), New Point(coords(10, 1), coords(10, 2)), New Point(coords(11, 1), coords(11, 2)), New Point(coords(12, 1), coords(12, 2)), New Point(coords(13, 1), coords(13, 2)), New Point(coords(14, 1), coords(14, 2)), New Point(coords(15, 1), coords(15, 2)), New Point(coords(16, 1), coords(16, 2)), New Point(coords(17, 1), coords(17, 2)), New Point(coords(18, 1), coords(18, 2)), New Point(coords(19, 1), coords(19, 2)), New Point(coords(20, 1), coords(20, 2)), New Point(coords(21, 1), coords(21, 2)), New Point(coords(22, 1), coords(22, 2)), New Point(coords(23, 1), coords(23, 2)), New Point(coords(24, 1), coords(24, 2)), New Point(coords(25, 1), coords(25, 2)), New Point(coords(26, 1), coords(26, 2)), New Point(coords(27, 1), coords(27, 2)), New Point(coords(28, 1), coords(28, 2))}
                    ElseIf pointCount = 29 Then
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2)), New Point(coords(10, 1), coords(10, 2)), New Point(coords(11, 1), coords(11, 2)), New Point(coords(12, 1), coords(12, 2)), New Point(coords(13, 1), coords(13, 2)), New Point(coords(14, 1), coords(14, 2)), New Point(coords(15, 1), coords(15, 2)), New Point(coords(16, 1), coords(16, 2)), New Point(coords(17, 1), coords(17, 2)), New Point(coords(18, 1), coords(18, 2)), New Point(coords(19, 1), coords(19, 2)), New Point(coords(20, 1), coords(20, 2)), New Point(coords(21, 1), coords(21, 2)), New Point(coords(22, 1), coords(22, 2)), New Point(coords(23, 1), coords(23, 2)), New Point(coords(24, 1), coords(24, 2)), New Point(coords(25, 1), coords(25, 2)), New Point(coords(26, 1), coords(26, 2)), New Point(coords(27, 1), coords(27, 2)), New Point(coords(28, 1), coords(28, 2)), New Point(coords(29, 1), coords(29, 2))}
                    ElseIf pointCount = 30 Then
                        ' Thirty points is the largest polygon that can be built, matching the
                        ' upper bound of the first dimension of coords.
                        polygon = New Point() {New Point(coords(1, 1), coords(1, 2)), New Point(coords(2, 1), coords(2, 2)), New Point(coords(3, 1), coords(3, 2)), New Point(coords(4, 1), coords(4, 2)), New Point(coords(5, 1), coords(5, 2)), New Point(coords(6, 1), coords(6, 2)), New Point(coords(7, 1), coords(7, 2)), New Point(coords(8, 1), coords(8, 2)), New Point(coords(9, 1), coords(9, 2)), New Point(coords(10, 1), coords(10, 2)), New Point(coords(11, 1), coords(11, 2)), New Point(coords(12, 1), coords(12, 2)), New Point(coords(13, 1), coords(13, 2)), New Point(coords(14, 1), coords(14, 2)), New Point(coords(15, 1), coords(15, 2)), New Point(coords(16, 1), coords(16, 2)), New Point(coords(17, 1), coords(17, 2)), New Point(coords(18, 1), coords(18, 2)), New Point(coords(19, 1), coords(19, 2)), New Point(coords(20, 1), coords(20, 2)), New Point(coords(21, 1), coords(21, 2)), New Point(coords(22, 1), coords(22, 2)), New Point(coords(23, 1), coords(23, 2)), New Point(coords(24, 1), coords(24, 2)), New Point(coords(25, 1), coords(25, 2)), New Point(coords(26, 1), coords(26, 2)), New Point(coords(27, 1), coords(27, 2)), New Point(coords(28, 1), coords(28, 2)), New Point(coords(29, 1), coords(29, 2)), New Point(coords(30, 1), coords(30, 2))}
                    End If

                    ' FillMode.Winding fills every region the outline goes around a nonzero number
                    ' of times, so an outline that crosses itself is filled solid. Five points
                    ' traced as a star fill the centre pentagon too, which FillMode.Alternate
                    ' would leave empty. Only the interior is painted; no outline is drawn here.
                    g.FillPolygon(brush, polygon, FillMode.Winding)

                End If
' This is the target of the jump for a group with too many rows. It sits just before Next, so
' control resumes with the following group rather than leaving the method.
Err:
            Next

        End If

        ' Releases the one brush created by the checkbox choice. It runs once, after all groups,
        ' and also when the count check fails. An exception from the Point conversion or from
        ' FillPolygon skips this call, because there is no Try/Finally around the loop.
        brush.Dispose()

    End Sub

End Class
