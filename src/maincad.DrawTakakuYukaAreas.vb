Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Draws every floor area of storey mh.Kaisu onto CanvasGraphics. An area is the set of CadData rows whose
    ''' column 0 is 500, column 8 is the storey and column 9 is the area number. Those rows are used
    ''' as vertices in row order. An area with fewer than three or more than thirty vertices draws
    ''' nothing, not even its label.
    ''' </summary>
    Private Sub DrawTakakuYukaAreas()
        ' k selects the coordinate column, and it is the same index on both sides of the copy. A
        ' value of 1 reads X from CadData column 1 into pa column 1, and 2 reads Y from column 2
        ' into pa column 2.
        Dim k As Integer
        ' This holds column 15 of the area's first row, and it is compared only against 1 and 2 to
        ' choose the fill tint. Because it is an Integer, a fractional cell value is rounded on
        ' assignment, with halves going to the even number. So 1.4 gives 1, 1.5 gives 2 and 2.5
        ' also gives 2. If the assignment itself fails, the statement is skipped, and the value
        ' left by an earlier area, or 0 if there is none, decides the tint.
        Dim fWaterDistanse As Integer
        ' These hold the label centre point. Single keeps fractions but only about seven
        ' significant digits, so a coordinate such as 12345678.9 is held as 12345679.
        Dim fx, fy As Single
        ' Rows 1 to 30 hold one vertex each, with X in column 1 and Y in column 2. Row 0 and
        ' columns 0, 3 and 4 are never used. The array is not cleared between areas, so only the
        ' first CadnoIdx rows are valid for the current area.
        Dim pa(30, 4)
        ' One font serves the labels of every area in this call. It is created once before the
        ' loop and released when the method ends.
        Dim sFont As System.Drawing.Font
        ' i is the area number being drawn, and j is the CadData row being tested. CadnoIdx is the
        ' number of rows found so far that match area i, and after the row scan it is the vertex
        ' count.
        Dim i, j, CadnoIdx As Integer

        ' The label font is at most 250 and shrinks in inverse proportion once scaleFactor passes
        ' 0.04. For example, 0.08 gives Fix(250 * 0.04 / 0.08) = 125, and 0.06 gives 166.67, which
        ' Fix truncates to 166.
        Dim fFontSize As Integer = 250
        ' The guard also keeps the division sound. scaleFactor reaches the division only when it
        ' is above 0.04, so a zero or negative value leaves the size at 250 instead of dividing by
        ' zero or producing a negative size.
        If mh.scaleFactor > 0.04 Then
            ' Math.Max keeps the size from falling to zero, which the Font constructor rejects.
            ' For example, a scaleFactor of 20 gives 250 * 0.04 / 20 = 0.5. Fix makes that 0, and
            ' Max raises it to 1. From a scaleFactor of 10 upward, every value yields a size of 1.
            fFontSize = Math.Max(1, Fix(fFontSize * 0.04 / mh.scaleFactor))
        End If
        ' This Font constructor takes the size in points. The name is fetched once here, so every
        ' label drawn in this pass shares the same face and size.
        sFont = New System.Drawing.Font(ml.GetFontName(), fFontSize, FontStyle.Regular)
        ' Each time sBrush is pointed at a new SolidBrush, the previous one is disposed first.
        ' Only one brush is alive at a time, and the final Dispose releases the last one.
        Dim sBrush As SolidBrush
        ' sPen follows the same pattern: each new Pen comes right after a Dispose of the old one.
        Dim sPen As Pen
        ' pp is declared without bounds, and ReDim sets its size so that its length always equals
        ' the vertex count handed to FillPolygon and DrawPolygon.
        Dim pp() As Point
        ' ptx and pty are the top-left corner passed to DrawString. They are expressed in the
        ' flipped coordinate system that is in force while text is drawn.
        Dim ptx As Single
        ' pty comes out negative for a label point above the origin, because it is measured in the
        ' flipped system. For fy = 2000 it lands near -2000.
        Dim pty As Single
        ' This is created with default settings, passed only to MeasureString, and shared by every
        ' area's measurement until it is disposed at the end.
        Dim sf As New System.Drawing.StringFormat
        ' This is the width and height of the room name as MeasureString reports them, and it is
        ' used to centre the text on the label point.
        Dim sSz As SizeF

        ReDim pp(2)

        pp(0) = New Point(-3000, -3000)
        pp(1) = New Point(-1000, -3000)
        pp(2) = New Point(-2500, -500)

        ' Starting with a real brush gives the Dispose before the first fill something to release.
        ' It does the same for the final Dispose when no area is filled. Its colour matches the
        ' default tint chosen in the Else branch further down.
        sBrush = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))
        ' In the same way, this gives the Dispose before the first outline, and the final Dispose
        ' when no area is drawn, an object to release.
        sPen = New Pen(ColorTranslator.FromOle(RGB(150, 150, 150)))

        ' From here on, a failing statement is skipped and the next one runs, so one bad row or
        ' bad value does not stop the other areas from drawing. The font creation above is not
        ' covered and still throws to the caller.
        On Error Resume Next

        ' With no rows or no area numbers there is nothing to draw. The work is TakakuYukaCount
        ' times LineCount row checks, because every area scans all rows.
        If mh.LineCount > 0 And mh.TakakuYukaCount > 0 Then
            ' Area numbers are assumed to run from 1 to TakakuYukaCount. A row whose column 9
            ' falls outside that range is never drawn.
            For i = 1 To mh.TakakuYukaCount
                ' The vertex count restarts for each area. It is also the write position in pa.
                CadnoIdx = 0
                ' Rows are read from 1 upward, and that order becomes the outline order. For
                ' example, rows for one area at (0,0), (10,0), (0,10), (10,10) draw a crossed bow
                ' tie rather than a square. The edges join the points in row order, and the
                ' closing edge runs from (10,10) back to (0,0), crossing the edge from (10,0) to
                ' (0,10).
                For j = 1 To mh.LineCount
                    ' A row counts only when all three tests hold: the area number, the storey and
                    ' the kind code 500. Rows of other kinds that share the same storey and area
                    ' number are ignored. The values are compared as numbers, so a column 9
                    ' holding 2.0 matches area 2.
                    If mh.CadData(j, 9) = i And mh.CadData(j, 8) = mh.Kaisu And mh.CadData(j, 0) = 500 Then
                        ' The count is raised before anything is stored, so the first matching row
                        ' fills pa row 1 and the n-th fills row n. Four matching rows leave
                        ' CadnoIdx at 4, with pa rows 1 to 4 filled.
                        CadnoIdx = CadnoIdx + 1
                        ' The test runs before the write, so pa is never indexed past row 30.
                        ' Jumping out here drops the whole area, including the thirty vertices
                        ' already read and its label.
                        If CadnoIdx = 31 Then
                            ' The jump also leaves the row scan, so rows after the 31st match are
                            ' never examined and the 31st row's coordinates are never read.
                            ' CadnoIdx still holds 31 at that point, but it is reset to 0 at the
                            ' top of the next area before any use.
                            GoTo tly_not_KijiHantei
                        End If
                        For k = 1 To 2
                            ' Val reads the leading number of the cell and Int floors it toward
                            ' minus infinity. For example, "-12.7" becomes -13 and "40.9" becomes
                            ' 40, so vertices snap to whole units.
                            pa(CadnoIdx, k) = Int(Val(mh.CadData(j, k)))
                        Next
                        ' The label text, label visibility, label point and slope type all come
                        ' from the area's first matching row only. Later rows contribute nothing
                        ' but their coordinates.
                        If CadnoIdx = 1 Then
                            ' RoomLabelText is not declared in this method, so the value written
                            ' here outlives the call. Inside the loop, MeasureString and
                            ' DrawString read it during the same area's pass, before the next
                            ' area's first row overwrites it.
                            RoomLabelText = mh.CadData(j, 5)
                            ' This is written to shared state for each area, so after the loop it
                            ' holds the value from the last area that had at least one row.
                            mh.SitumeiHyoji = mh.CadData(j, 14)
                            ' Unlike the vertices, the label point is not passed through Val and
                            ' Int, so its fraction is kept. A value of 1234.5 stays 1234.5 here,
                            ' while the same value as a vertex becomes 1234.
                            fx = mh.CadData(j, 12)
                            ' fy uses the same upward sense as the vertex Y values. It is negated
                            ' only when the text is positioned inside the flipped transform.
                            fy = mh.CadData(j, 13)
                            ' fx, fy and fWaterDistanse are not reset between areas. They are only
                            ' read for areas that reach the drawing branch, and those have always
                            ' passed through this block first.
                            fWaterDistanse = mh.CadData(j, 15)
                        End If
                    End If
                Next
                ' At least three vertices are needed to make a polygon. An area with one or two
                ' rows is skipped silently.
                If CadnoIdx > 2 Then
                    ' Exactly one branch runs here. The guard above ensures at least three
                    ' vertices, and the jump on the 31st match ensures at most thirty.
                    If CadnoIdx = 3 Then
                        ' Every branch follows the same rule: for n vertices, pp gets n elements
                        ' and pp(k - 1) takes pa(k). A gap or a mismatch in any branch would leave
                        ' a Point at (0, 0) in the outline, because the array is freshly
                        ' redimensioned.
                        ReDim pp(2)
                        ' The pa cells are Object values holding the whole-number Double that Int
                        ' returned. Converting them to the Integer arguments of Point is therefore
                        ' exact and loses nothing.
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                    ElseIf CadnoIdx = 4 Then
                        ' ReDim without Preserve throws away the previous points, and an upper
                        ' bound of 3 gives four elements. For example, rows at (0,0), (4000,0),
                        ' (4000,3000), (0,3000) give pp(0) to pp(3) in that order. DrawPolygon
                        ' joins (0,3000) back to (0,0) by itself, so the first vertex need not be
                        ' repeated in the data.
                        ReDim pp(3)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                    ElseIf CadnoIdx = 5 Then
                        ' For five vertices, a house outline with rows at (0,0), (6000,0),
                        ' (6000,4000), (3000,6000), (0,4000) fills pp(0) to pp(4) in that row
                        ' order. The roof peak sits in pp(3).
                        ReDim pp(4)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                    ElseIf CadnoIdx = 6 Then
                        ReDim pp(5)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                    ElseIf CadnoIdx = 7 Then
                        ReDim pp(6)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                    ElseIf CadnoIdx = 8 Then
                        ReDim pp(7)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                    ElseIf CadnoIdx = 9 Then
                        ReDim pp(8)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                    ElseIf CadnoIdx = 10 Then
                        ReDim pp(9)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                        pp(9) = New Point(pa(10, 1), pa(10, 2))
                    ElseIf CadnoIdx = 11 Then
                        ReDim pp(10)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                        pp(9) = New Point(pa(10, 1), pa(10, 2))
                        pp(10) = New Point(pa(11, 1), pa(11, 2))
                    ElseIf CadnoIdx = 12 Then
                        ReDim pp(11)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                        pp(9) = New Point(pa(10, 1), pa(10, 2))
                        pp(10) = New Point(pa(11, 1), pa(11, 2))
                        pp(11) = New Point(pa(12, 1), pa(12, 2))
                    ElseIf CadnoIdx = 13 Then
                        ReDim pp(12)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                        pp(9) = New Point(pa(10, 1), pa(10, 2))
                        pp(10) = New Point(pa(11, 1), pa(11, 2))
                        pp(11) = New Point(pa(12, 1), pa(12, 2))
                        pp(12) = New Point(pa(13, 1), pa(13, 2))
                    ElseIf CadnoIdx = 14 Then
                        ReDim pp(13)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                        pp(9) = New Point(pa(10, 1), pa(10, 2))
                        pp(10) = New Point(pa(11, 1), pa(11, 2))
                        pp(11) = New Point(pa(12, 1), pa(12, 2))
                        pp(12) = New Point(pa(13, 1), pa(13, 2))
                        pp(13) = New Point(pa(14, 1), pa(14, 2))
                    ElseIf CadnoIdx = 15 Then
                        ReDim pp(14)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                        pp(9) = New Point(pa(10, 1), pa(10, 2))
                        pp(10) = New Point(pa(11, 1), pa(11, 2))
                        pp(11) = New Point(pa(12, 1), pa(12, 2))
                        pp(12) = New Point(pa(13, 1), pa(13, 2))
                        pp(13) = New Point(pa(14, 1), pa(14, 2))
                        pp(14) = New Point(pa(15, 1), pa(15, 2))
                    ElseIf CadnoIdx = 16 Then
                        ReDim pp(15)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                        pp(9) = New Point(pa(10, 1), pa(10, 2))
                        pp(10) = New Point(pa(11, 1), pa(11, 2))
                        pp(11) = New Point(pa(12, 1), pa(12, 2))
                        pp(12) = New Point(pa(13, 1), pa(13, 2))
                        pp(13) = New Point(pa(14, 1), pa(14, 2))
                        pp(14) = New Point(pa(15, 1), pa(15, 2))
                        pp(15) = New Point(pa(16, 1), pa(16, 2))
                    ElseIf CadnoIdx = 17 Then
                        ReDim pp(16)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                        pp(9) = New Point(pa(10, 1), pa(10, 2))
                        pp(10) = New Point(pa(11, 1), pa(11, 2))
                        pp(11) = New Point(pa(12, 1), pa(12, 2))
                        pp(12) = New Point(pa(13, 1), pa(13, 2))
                        pp(13) = New Point(pa(14, 1), pa(14, 2))
                        pp(14) = New Point(pa(15, 1), pa(15, 2))
                        pp(15) = New Point(pa(16, 1), pa(16, 2))
                        pp(16) = New Point(pa(17, 1), pa(17, 2))
                    ElseIf CadnoIdx = 18 Then
                        ReDim pp(17)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                        pp(9) = New Point(pa(10, 1), pa(10, 2))
                        pp(10) = New Point(pa(11, 1), pa(11, 2))
                        pp(11) = New Point(pa(12, 1), pa(12, 2))
                        pp(12) = New Point(pa(13, 1), pa(13, 2))
                        pp(13) = New Point(pa(14, 1), pa(14, 2))
                        pp(14) = New Point(pa(15, 1), pa(15, 2))
                        pp(15) = New Point(pa(16, 1), pa(16, 2))
                        pp(16) = New Point(pa(17, 1), pa(17, 2))
                        pp(17) = New Point(pa(18, 1), pa(18, 2))
                    ElseIf CadnoIdx = 19 Then
                        ReDim pp(18)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                        pp(9) = New Point(pa(10, 1), pa(10, 2))
                        pp(10) = New Point(pa(11, 1), pa(11, 2))
                        pp(11) = New Point(pa(12, 1), pa(12, 2))
                        pp(12) = New Point(pa(13, 1), pa(13, 2))
                        pp(13) = New Point(pa(14, 1), pa(14, 2))
                        pp(14) = New Point(pa(15, 1), pa(15, 2))
                        pp(15) = New Point(pa(16, 1), pa(16, 2))
                        pp(16) = New Point(pa(17, 1), pa(17, 2))
                        pp(17) = New Point(pa(18, 1), pa(18, 2))
                        pp(18) = New Point(pa(19, 1), pa(19, 2))
                    ElseIf CadnoIdx = 20 Then
                        ReDim pp(19)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                        pp(9) = New Point(pa(10, 1), pa(10, 2))
                        pp(10) = New Point(pa(11, 1), pa(11, 2))
                        pp(11) = New Point(pa(12, 1), pa(12, 2))
                        pp(12) = New Point(pa(13, 1), pa(13, 2))
                        pp(13) = New Point(pa(14, 1), pa(14, 2))
                        pp(14) = New Point(pa(15, 1), pa(15, 2))
                        pp(15) = New Point(pa(16, 1), pa(16, 2))
                        pp(16) = New Point(pa(17, 1), pa(17, 2))
                        pp(17) = New Point(pa(18, 1), pa(18, 2))
                        pp(18) = New Point(pa(19, 1), pa(19, 2))
                        pp(19) = New Point(pa(20, 1), pa(20, 2))
                    ElseIf CadnoIdx = 21 Then
                        ReDim pp(20)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                        pp(9) = New Point(pa(10, 1), pa(10, 2))
                        pp(10) = New Point(pa(11, 1), pa(11, 2))
                        pp(11) = New Point(pa(12, 1), pa(12, 2))
                        pp(12) = New Point(pa(13, 1), pa(13, 2))
                        pp(13) = New Point(pa(14, 1), pa(14, 2))
                        pp(14) = New Point(pa(15, 1), pa(15, 2))
                        pp(15) = New Point(pa(16, 1), pa(16, 2))
                        pp(16) = New Point(pa(17, 1), pa(17, 2))
                        pp(17) = New Point(pa(18, 1), pa(18, 2))
                        pp(18) = New Point(pa(19, 1), pa(19, 2))
                        pp(19) = New Point(pa(20, 1), pa(20, 2))
                        pp(20) = New Point(pa(21, 1), pa(21, 2))
                    ElseIf CadnoIdx = 22 Then
                        ReDim pp(21)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                        pp(9) = New Point(pa(10, 1), pa(10, 2))
                        pp(10) = New Point(pa(11, 1), pa(11, 2))
                        pp(11) = New Point(pa(12, 1), pa(12, 2))
                        pp(12) = New Point(pa(13, 1), pa(13, 2))
                        pp(13) = New Point(pa(14, 1), pa(14, 2))
                        pp(14) = New Point(pa(15, 1), pa(15, 2))
                        pp(15) = New Point(pa(16, 1), pa(16, 2))
                        pp(16) = New Point(pa(17, 1), pa(17, 2))
                        pp(17) = New Point(pa(18, 1), pa(18, 2))
                        pp(18) = New Point(pa(19, 1), pa(19, 2))
                        pp(19) = New Point(pa(20, 1), pa(20, 2))
                        pp(20) = New Point(pa(21, 1), pa(21, 2))
                        pp(21) = New Point(pa(22, 1), pa(22, 2))
                    ElseIf CadnoIdx = 23 Then
                        ReDim pp(22)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                        pp(9) = New Point(pa(10, 1), pa(10, 2))
                        pp(10) = New Point(pa(11, 1), pa(11, 2))
                        pp(11) = New Point(pa(12, 1), pa(12, 2))
                        pp(12) = New Point(pa(13, 1), pa(13, 2))
                        pp(13) = New Point(pa(14, 1), pa(14, 2))
                        pp(14) = New Point(pa(15, 1), pa(15, 2))
                        pp(15) = New Point(pa(16, 1), pa(16, 2))
                        pp(16) = New Point(pa(17, 1), pa(17, 2))
                        pp(17) = New Point(pa(18, 1), pa(18, 2))
                        pp(18) = New Point(pa(19, 1), pa(19, 2))
                        pp(19) = New Point(pa(20, 1), pa(20, 2))
                        pp(20) = New Point(pa(21, 1), pa(21, 2))
                        pp(21) = New Point(pa(22, 1), pa(22, 2))
                        pp(22) = New Point(pa(23, 1), pa(23, 2))
                    ElseIf CadnoIdx = 24 Then
                        ReDim pp(23)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                        pp(9) = New Point(pa(10, 1), pa(10, 2))
                        pp(10) = New Point(pa(11, 1), pa(11, 2))
                        pp(11) = New Point(pa(12, 1), pa(12, 2))
                        pp(12) = New Point(pa(13, 1), pa(13, 2))
                        pp(13) = New Point(pa(14, 1), pa(14, 2))
                        pp(14) = New Point(pa(15, 1), pa(15, 2))
                        pp(15) = New Point(pa(16, 1), pa(16, 2))
                        pp(16) = New Point(pa(17, 1), pa(17, 2))
                        pp(17) = New Point(pa(18, 1), pa(18, 2))
                        pp(18) = New Point(pa(19, 1), pa(19, 2))
                        pp(19) = New Point(pa(20, 1), pa(20, 2))
                        pp(20) = New Point(pa(21, 1), pa(21, 2))
                        pp(21) = New Point(pa(22, 1), pa(22, 2))
                        pp(22) = New Point(pa(23, 1), pa(23, 2))
                        pp(23) = New Point(pa(24, 1), pa(24, 2))
                    ElseIf CadnoIdx = 25 Then
                        ReDim pp(24)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                        pp(9) = New Point(pa(10, 1), pa(10, 2))
                        pp(10) = New Point(pa(11, 1), pa(11, 2))
                        pp(11) = New Point(pa(12, 1), pa(12, 2))
                        pp(12) = New Point(pa(13, 1), pa(13, 2))
                        pp(13) = New Point(pa(14, 1), pa(14, 2))
                        pp(14) = New Point(pa(15, 1), pa(15, 2))
                        pp(15) = New Point(pa(16, 1), pa(16, 2))
                        pp(16) = New Point(pa(17, 1), pa(17, 2))
                        pp(17) = New Point(pa(18, 1), pa(18, 2))
                        pp(18) = New Point(pa(19, 1), pa(19, 2))
                        pp(19) = New Point(pa(20, 1), pa(20, 2))
                        pp(20) = New Point(pa(21, 1), pa(21, 2))
                        pp(21) = New Point(pa(22, 1), pa(22, 2))
                        pp(22) = New Point(pa(23, 1), pa(23, 2))
                        pp(23) = New Point(pa(24, 1), pa(24, 2))
                        pp(24) = New Point(pa(25, 1), pa(25, 2))
                    ElseIf CadnoIdx = 26 Then
                        ReDim pp(25)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                        pp(9) = New Point(pa(10, 1), pa(10, 2))
                        pp(10) = New Point(pa(11, 1), pa(11, 2))
                        pp(11) = New Point(pa(12, 1), pa(12, 2))
                        pp(12) = New Point(pa(13, 1), pa(13, 2))
                        pp(13) = New Point(pa(14, 1), pa(14, 2))
                        pp(14) = New Point(pa(15, 1), pa(15, 2))
                        pp(15) = New Point(pa(16, 1), pa(16, 2))
                        pp(16) = New Point(pa(17, 1), pa(17, 2))
                        pp(17) = New Point(pa(18, 1), pa(18, 2))
                        pp(18) = New Point(pa(19, 1), pa(19, 2))
                        pp(19) = New Point(pa(20, 1), pa(20, 2))
                        pp(20) = New Point(pa(21, 1), pa(21, 2))
                        pp(21) = New Point(pa(22, 1), pa(22, 2))
                        pp(22) = New Point(pa(23, 1), pa(23, 2))
                        pp(23) = New Point(pa(24, 1), pa(24, 2))
                        pp(24) = New Point(pa(25, 1), pa(25, 2))
                        pp(25) = New Point(pa(26, 1), pa(26, 2))
                    ElseIf CadnoIdx = 27 Then
                        ReDim pp(26)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                        pp(9) = New Point(pa(10, 1), pa(10, 2))
                        pp(10) = New Point(pa(11, 1), pa(11, 2))
                        pp(11) = New Point(pa(12, 1), pa(12, 2))
                        pp(12) = New Point(pa(13, 1), pa(13, 2))
                        pp(13) = New Point(pa(14, 1), pa(14, 2))
                        pp(14) = New Point(pa(15, 1), pa(15, 2))
                        pp(15) = New Point(pa(16, 1), pa(16, 2))
                        pp(16) = New Point(pa(17, 1), pa(17, 2))
                        pp(17) = New Point(pa(18, 1), pa(18, 2))
                        pp(18) = New Point(pa(19, 1), pa(19, 2))
                        pp(19) = New Point(pa(20, 1), pa(20, 2))
                        pp(20) = New Point(pa(21, 1), pa(21, 2))
                        pp(21) = New Point(pa(22, 1), pa(22, 2))
                        pp(22) = New Point(pa(23, 1), pa(23, 2))
                        pp(23) = New Point(pa(24, 1), pa(24, 2))
                        pp(24) = New Point(pa(25, 1), pa(25, 2))
                        pp(25) = New Point(pa(26, 1), pa(26, 2))
                        pp(26) = New Point(pa(27, 1), pa(27, 2))
                    ElseIf CadnoIdx = 28 Then
                        ReDim pp(27)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                        pp(9) = New Point(pa(10, 1), pa(10, 2))
                        pp(10) = New Point(pa(11, 1), pa(11, 2))
                        pp(11) = New Point(pa(12, 1), pa(12, 2))
                        pp(12) = New Point(pa(13, 1), pa(13, 2))
                        pp(13) = New Point(pa(14, 1), pa(14, 2))
                        pp(14) = New Point(pa(15, 1), pa(15, 2))
                        pp(15) = New Point(pa(16, 1), pa(16, 2))
                        pp(16) = New Point(pa(17, 1), pa(17, 2))
                        pp(17) = New Point(pa(18, 1), pa(18, 2))
                        pp(18) = New Point(pa(19, 1), pa(19, 2))
                        pp(19) = New Point(pa(20, 1), pa(20, 2))
                        pp(20) = New Point(pa(21, 1), pa(21, 2))
                        pp(21) = New Point(pa(22, 1), pa(22, 2))
                        pp(22) = New Point(pa(23, 1), pa(23, 2))
                        pp(23) = New Point(pa(24, 1), pa(24, 2))
                        pp(24) = New Point(pa(25, 1), pa(25, 2))
                        pp(25) = New Point(pa(26, 1), pa(26, 2))
                        pp(26) = New Point(pa(27, 1), pa(27, 2))
                        pp(27) = New Point(pa(28, 1), pa(28, 2))
                    ElseIf CadnoIdx = 29 Then
                        ReDim pp(28)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                        pp(9) = New Point(pa(10, 1), pa(10, 2))
                        pp(10) = New Point(pa(11, 1), pa(11, 2))
                        pp(11) = New Point(pa(12, 1), pa(12, 2))
                        pp(12) = New Point(pa(13, 1), pa(13, 2))
                        pp(13) = New Point(pa(14, 1), pa(14, 2))
                        pp(14) = New Point(pa(15, 1), pa(15, 2))
                        pp(15) = New Point(pa(16, 1), pa(16, 2))
                        pp(16) = New Point(pa(17, 1), pa(17, 2))
                        pp(17) = New Point(pa(18, 1), pa(18, 2))
                        pp(18) = New Point(pa(19, 1), pa(19, 2))
                        pp(19) = New Point(pa(20, 1), pa(20, 2))
                        pp(20) = New Point(pa(21, 1), pa(21, 2))
                        pp(21) = New Point(pa(22, 1), pa(22, 2))
                        pp(22) = New Point(pa(23, 1), pa(23, 2))
                        pp(23) = New Point(pa(24, 1), pa(24, 2))
                        pp(24) = New Point(pa(25, 1), pa(25, 2))
                        pp(25) = New Point(pa(26, 1), pa(26, 2))
                        pp(26) = New Point(pa(27, 1), pa(27, 2))
                        pp(27) = New Point(pa(28, 1), pa(28, 2))
                        pp(28) = New Point(pa(29, 1), pa(29, 2))
                    ElseIf CadnoIdx = 30 Then
                        ' This is the largest case. Thirty elements, pp(0) to pp(29), read pa rows
                        ' 1 to 30, and row 30 is the last row pa has.
                        ReDim pp(29)
                        pp(0) = New Point(pa(1, 1), pa(1, 2))
                        pp(1) = New Point(pa(2, 1), pa(2, 2))
                        pp(2) = New Point(pa(3, 1), pa(3, 2))
                        pp(3) = New Point(pa(4, 1), pa(4, 2))
                        pp(4) = New Point(pa(5, 1), pa(5, 2))
                        pp(5) = New Point(pa(6, 1), pa(6, 2))
                        pp(6) = New Point(pa(7, 1), pa(7, 2))
                        pp(7) = New Point(pa(8, 1), pa(8, 2))
                        pp(8) = New Point(pa(9, 1), pa(9, 2))
                        pp(9) = New Point(pa(10, 1), pa(10, 2))
                        pp(10) = New Point(pa(11, 1), pa(11, 2))
                        pp(11) = New Point(pa(12, 1), pa(12, 2))
                        pp(12) = New Point(pa(13, 1), pa(13, 2))
                        pp(13) = New Point(pa(14, 1), pa(14, 2))
                        pp(14) = New Point(pa(15, 1), pa(15, 2))
                        pp(15) = New Point(pa(16, 1), pa(16, 2))
                        pp(16) = New Point(pa(17, 1), pa(17, 2))
                        pp(17) = New Point(pa(18, 1), pa(18, 2))
                        pp(18) = New Point(pa(19, 1), pa(19, 2))
                        pp(19) = New Point(pa(20, 1), pa(20, 2))
                        pp(20) = New Point(pa(21, 1), pa(21, 2))
                        pp(21) = New Point(pa(22, 1), pa(22, 2))
                        pp(22) = New Point(pa(23, 1), pa(23, 2))
                        pp(23) = New Point(pa(24, 1), pa(24, 2))
                        pp(24) = New Point(pa(25, 1), pa(25, 2))
                        pp(25) = New Point(pa(26, 1), pa(26, 2))
                        pp(26) = New Point(pa(27, 1), pa(27, 2))
                        pp(27) = New Point(pa(28, 1), pa(28, 2))
                        pp(28) = New Point(pa(29, 1), pa(29, 2))
                        pp(29) = New Point(pa(30, 1), pa(30, 2))
                    End If
                    ' The fill is drawn before the outline so the outline stays visible on top of
                    ' it.
                    If 床入力時塗床表示ToolStripMenuItem.Checked Then
                        ' Slope type 1 and type 2 each get their own tint. Any other value,
                        ' including 0 from an empty cell, uses the default pale fill.
                        sBrush.Dispose()
                        If fWaterDistanse = 1 Then
                            ' RGB packs red + green * 256 + blue * 65536, so this tint is 215 +
                            ' 55040 + 16711680 = 16766935. That is a pale blue with the blue
                            ' channel at full strength.
                            sBrush = New SolidBrush(ColorTranslator.FromOle(RGB(215, 215, 255)))
                        ElseIf fWaterDistanse = 2 Then
                            ' Equal red, green and blue of 235 make a light neutral grey for type
                            ' 2.
                            sBrush = New SolidBrush(ColorTranslator.FromOle(RGB(235, 235, 235)))
                        Else
                            ' This is the same pale colour as the brush created before the loop:
                            ' red 245 with green and blue at full 255.
                            sBrush = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))
                        End If
                        ' Winding keeps regions filled where the outline wraps more than once in
                        ' the same direction. Alternate would leave those regions empty.
                        CanvasGraphics.FillPolygon(sBrush, pp, Drawing2D.FillMode.Winding)
                    End If
                    ' RGB builds an OLE colour value, and FromOle reads it back with the same red,
                    ' green and blue. The outline and the room name share this colour.
                    sPen.Dispose()
                    ' &H33 is 51 and &HCC is 204, so the outline is red 51, green 0, blue 204. A
                    ' new pen is built for each drawn area, and with no width given its width is
                    ' 1.
                    sPen = New Pen(ColorTranslator.FromOle(RGB(&H33, 0, &HCC)))

                    ' The outline is drawn whether or not the fill option is on.
                    CanvasGraphics.DrawPolygon(sPen, pp)

                    ' The menu state is read again for each drawn area. The check comes after the
                    ' fill and the outline, so a name is always drawn on top of its own area.
                    If 部屋名表示ToolStripMenuItem.Checked Then
                        ' A value of 1 in column 14 of the area's first row hides that area's
                        ' name, even when the menu option is checked.
                        If mh.SitumeiHyoji <> 1 Then
                            ' Text is drawn with Y flipped, so the anchor must be given as -fy for
                            ' it to land on the label point fy. The matching flip after DrawString
                            ' restores the transform. Because errors resume at the next statement,
                            ' that restore still runs if measuring or drawing fails, and later
                            ' areas are not drawn mirrored.
                            CanvasGraphics.ScaleTransform(1, -1)
                            ' The fill brush is released here and replaced by one in the text
                            ' colour. The next area that is filled disposes this text brush in
                            ' turn before making its tint.
                            sBrush.Dispose()
                            ' This is the same colour value as the outline pen, rebuilt as a brush
                            ' because DrawString paints with a Brush rather than a Pen.
                            sBrush = New SolidBrush(ColorTranslator.FromOle(RGB(&H33, 0, &HCC)))
                            ' The measurement allows at most 3000 units of width, so a longer name
                            ' is measured as wrapped.
                            sSz = CanvasGraphics.MeasureString(RoomLabelText, sFont, 3000, sf)
                            ' The name is centred on the label point. For example, a width of 900
                            ' at fx = 5000 gives ptx = 5000 - 450 = 4550. Math.Round with 0 digits
                            ' rounds halves to even, so 450.5 becomes 450.
                            ptx = fx - Math.Round(sSz.Width / 2, 0)
                            ' Within the flipped transform, -fy is where the label point lies, and
                            ' subtracting half the height puts the middle of the text there. For
                            ' example, a height of 300 at fy = 2000 gives pty = -2000 - 150 =
                            ' -2150. The text then spans -2150 to -1850, centred on -2000.
                            pty = -fy - Math.Round(sSz.Height / 2, 0)
                            ' DrawString takes ptx and pty as the top-left corner of the text box.
                            ' It paints with the text-colour brush just created, not with the fill
                            ' tint.
                            CanvasGraphics.DrawString(RoomLabelText, sFont, sBrush, ptx, pty)
                            ' This undoes the flip above. The two calls must stay paired, because
                            ' each ScaleTransform multiplies into CanvasGraphics's current transform.
                            CanvasGraphics.ScaleTransform(1, -1)
                        End If
                    End If
                End If
' This is the jump target for an area with more than thirty vertices. It sits just before Next, so
' drawing continues with the next area number.
tly_not_KijiHantei:
            Next
        End If

        ' The error handler is still active here, so each of these four releases runs even if an
        ' earlier one throws.
        sFont.Dispose()
        sf.Dispose()
        ' Only the most recent brush remains to release, because every earlier one was disposed
        ' when it was replaced.
        sBrush.Dispose()
        ' Likewise, only the latest pen remains. After a pass in which no area was drawn, this is
        ' the grey pen made before the loop.
        sPen.Dispose()
    End Sub

End Class
