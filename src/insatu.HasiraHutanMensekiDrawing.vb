Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    '柱負担面積図
    Private Sub 柱負担面積作図(ByVal aa As Graphics)
        ' Draws one polygon per group number from 1 to ma.mh.KobetuHasiraHutanCount. Each polygon
        ' is built from the rows of ma.mh.HasiraHutanData whose column 8 holds that number and
        ' whose column 0 equals bpn. Depending on ma.mh.柱負担面積作図Chk, the polygon is either filled
        ' in its case colour or outlined in red with its rounded area written at its label point.
        Dim HasiraCase As Integer
        ' Holds column 6 of the group's first matching row as text, so both halves of the label
        ' point are cut from the same string.
        Dim TempStr As String
        ' Hasira holds the vertices of one group at a time. Row n is the n-th matching data row,
        ' with its X in column 1 and its Y in column 2. Row 0 and columns 0, 3 and 4 are never
        ' written or read.
        Dim Hasira(,) As Object
        ' The label point of the current group, read once from its first row and used only in the
        ' outline branch. Val returns a Double, which is narrowed to Single here, so very large
        ' coordinates lose their last digits. For example, 16777217 is stored as 16777216.
        Dim X, Y As Single
        ' The bounds 30 and 4 are inclusive, so rows 1 to 30 give room for at most 30 vertices,
        ' and the Count = 31 jump keeps Count inside that. Rows are not cleared between groups.
        ' Only rows 1 to Count are read, so values left over from a larger earlier group never
        ' reach a polygon.
        ReDim Hasira(30, 4)
        ' Created once before the loop and shared by every group's label, so all area labels drawn
        ' in one call have the same size.
        Dim FontTitle As Font
        ' Carries the formatted area of the group being drawn. It is assigned only on a group's
        ' first matching row and read only when that group reaches the outline branch.
        Dim TitleStr As String
        ' C walks the data rows and S picks the X or Y column. KobetuNo is the group number being
        ' collected, and Count is how many rows of that group have been found so far, which is
        ' also the Hasira row the next vertex goes into.
        Dim C, S, KobetuNo, Count As Integer

        ' Starts at 250, but the next line always replaces it with 1000 / (1 + PlanScale). Storing
        ' the quotient in an Integer rounds to the nearest whole number, with halves going to
        ' even. For example, PlanScale 3 gives 250, PlanScale 1 gives 500, and PlanScale 5 gives
        ' 166.67, stored as 167, so a larger PlanScale gives a smaller label font. This runs
        ' before On Error Resume Next, so a failure here or in the Font constructor reaches the
        ' caller.
        Dim 文字接線 As Integer = 250
        文字接線 = 1000 / (1 + PlanScale)
        ' This Font constructor measures the size in points, and the label is then scaled by aa's
        ' transform along with the polygons.
        FontTitle = New Font(ma.ml.Ό(), 文字接線, FontStyle.Regular)

        ' One brush variable serves both the fill colours and the red label text. Every use builds
        ' a new brush first, so the colour a group gets never depends on the branch taken for the
        ' group before it.
        Dim TextBrush As SolidBrush

        Dim GrayPen As Pen
        ' The vertex array handed to FillPolygon or DrawPolygon. Its length always equals the
        ' vertex count of the group being drawn, because each case below builds a fresh array.
        Dim Hp As Point()
        ' Px and Py are the top-left corner passed to DrawString, in the space after Y is flipped.
        ' Math.Round returns a Double, and the results are narrowed to Single when stored.
        Dim Px, Py As Single

        ' A default StringFormat. It only feeds MeasureString; DrawString below is called without
        ' it.
        Dim sys As New System.Drawing.StringFormat
        ' The label's measured width and height in world units, the same units as Px and Py, so
        ' half of each can be subtracted directly from the label point.
        Dim sw As SizeF
        ' Thirty named points, one per vertex slot, with HpN taking Hasira row N + 1. Each case
        ' assigns Hp0 up to the slot it needs before building the array. Point is a structure, so
        ' the array receives copies of the current values. Points left in higher-numbered slots by
        ' a larger earlier group are never put into a smaller group's array.
        Dim Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9, Hp10 As Point
        ' Hp11 is first needed by a group of 12 vertices, and Hp20 by a group of 21.
        Dim Hp11, Hp12, Hp13, Hp14, Hp15, Hp16, Hp17, Hp18, Hp19, Hp20 As Point
        ' Hp21 is first needed by a group of 22 vertices, and Hp29 only by a group of exactly 30.
        Dim Hp21, Hp22, Hp23, Hp24, Hp25, Hp26, Hp27, Hp28, Hp29 As Point

        ' Hp0 to Hp2 and Hp start as a triangle at negative coordinates. Every Count from 3 to 30
        ' has its own case below that rebuilds Hp before any polygon call, so this starting
        ' triangle is replaced before the first group is filled or outlined.
        Hp0 = New Point(-3000, -3000)
        Hp1 = New Point(-1000, -3000)
        Hp2 = New Point(-2500, -500)
        Hp = New Point() {Hp0, Hp1, Hp2}
        ' RGB packs red, green and blue into an OLE colour value and FromOle turns it back into a
        ' Color, so the three arguments read as plain red, green and blue.
        TextBrush = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))
        ' The pen starts mid-gray. The outline branch replaces it with a new red pen before every
        ' DrawPolygon, so outlines come out red whatever this first value is.
        GrayPen = New Pen(ColorTranslator.FromOle(RGB(150, 150, 150)))
        ' TitleStr is cleared once before all groups, not for each group. If the first drawn
        ' group's area cannot be formatted, its label is therefore drawn as an empty string.
        TitleStr = ""
        ' From here on, any run-time error skips only the failing statement and the loops carry
        ' on. A bad cell therefore leaves the variable it was meant to set holding its previous
        ' content, such as X, HasiraCase or TitleStr from the previous group, instead of stopping
        ' the print.
        On Error Resume Next
        ' And evaluates both sides. Neither count is used as a loop bound unless both are
        ' positive.
        If (ma.mh.HasiraHutanCount > 0) And (ma.mh.KobetuHasiraHutanCount > 0) Then
            ' Group numbers are taken as running from 1 to KobetuHasiraHutanCount. A row whose
            ' column 8 holds a number outside that range is never drawn.
            For KobetuNo = 1 To ma.mh.KobetuHasiraHutanCount
                ' Resetting Count starts each group's vertices at Hasira row 1 again, and lets the
                ' Count = 1 test pick up the group's case, label point and area. Groups are drawn
                ' in rising group number. Where two areas overlap, the later fill paints over the
                ' earlier one, and a later outline or label lands on top. A group number with no
                ' row matching bpn leaves Count at 0 and draws nothing.
                Count = 0
                ' Every group rescans all rows from 0 to HasiraHutanCount - 1, so the work is the
                ' product of the two counts. For example, 40 groups over 500 rows make 20,000 row
                ' checks. Rows at or beyond HasiraHutanCount are never looked at, even if they
                ' hold data.
                For C = 0 To ma.mh.HasiraHutanCount - 1
                    ' Both conditions are always evaluated, as late-bound comparisons on the
                    ' Object cells. Every row is scanned again for every group.
                    If (ma.mh.HasiraHutanData(C, 8) = KobetuNo) And (ma.mh.HasiraHutanData(C, 0) = bpn) Then
                        ' Vertices are taken in the order the rows are stored, and the polygon
                        ' calls join them in that order. The rows of a group must therefore follow
                        ' each other round the boundary.
                        Count = Count + 1
                        ' A 31st vertex would not fit in Hasira, so the whole group is dropped
                        ' rather than cut to 30 points. The jump leaves the row scan and lands
                        ' past the drawing code, and nothing of this group is drawn.
                        If Count = 31 Then GoTo skip31
                        ' The same index S serves as both source and target column: column 1 goes
                        ' to Hasira column 1 and column 2 to Hasira column 2. Only these two
                        ' columns of a row ever become vertex data.
                        For S = 1 To 2
                            ' Val reads the leading number of the cell's text and Int rounds down
                            ' toward minus infinity. For example, "12.7" gives 12 and "-12.7"
                            ' gives -13, and text with no leading number gives 0.
                            Hasira(Count, S) = Int(Val((ma.mh.HasiraHutanData(C, S))))
                        Next
                        ' Only the first matching row of a group supplies its case, label point
                        ' and area. Those columns on the group's later rows are ignored.
                        If Count = 1 Then
                            ' The case number decides only the fill colour, and the outline branch
                            ' never reads it. The Object cell is converted to Integer at run time,
                            ' so numeric text such as "2" gives 2. HasiraCase starts at 0, so an
                            ' unreadable cell on the very first group leaves it 0.
                            HasiraCase = ma.mh.HasiraHutanData(C, 7)
                            ' Column 6 is read as text so the label point can be split with string
                            ' functions. For example, if ma.ml.lmc() returned a comma, "4000,2000"
                            ' would give X = 4000 and Y = 2000.
                            TempStr = CStr(ma.mh.HasiraHutanData(C, 6))
                            ' Column 6 holds the label point as X and Y joined by the separator
                            ' from ma.ml.lmc(), and it is split at the first occurrence. If the
                            ' separator is missing, InStr returns 0 and Left is called with -1 and
                            ' fails. X then keeps its previous value, while Y is read from the
                            ' start of the whole text.
                            X = Val(Strings.Left(TempStr, InStr(TempStr, ma.ml.lmc()) - 1))
                            ' Mid starts one character after the separator's position, so this
                            ' split expects a one-character separator. A longer separator would
                            ' leave its remaining characters at the front of the Y text.
                            Y = Val(Mid(TempStr, InStr(TempStr, ma.ml.lmc()) + 1))
                            ' Rounds the area up to one decimal whenever it exceeds a tenth by
                            ' 0.01 or more, then formats it with the pattern from ma.ml.җ(). For
                            ' example, 12.34 gives Fix(124.3) = 124, shown as 12.4. Likewise,
                            ' 12.30 gives Fix(123.9) = 123 and 12.305 gives Fix(123.95) = 123,
                            ' both shown as 12.3.
                            TitleStr = Format(Fix((Val(ma.mh.HasiraHutanData(C, 5)) * 10 + 0.9)) / 10, ma.ml.җ())
                        End If
                    End If
                Next
                ' Fewer than three vertices cannot enclose an area, so such groups are skipped
                ' without a message. Count never exceeds 30 here.
                If Count > 2 Then

                    ' Each case copies Hasira rows 1 to Count into a new array of exactly Count
                    ' points, so Hp never carries points left from a larger earlier group. Point
                    ' takes Integer arguments, and the whole numbers from Int convert exactly
                    ' while they are within Integer range. A value outside that range raises an
                    ' error, and the Hp variable concerned keeps its earlier point.
                    Select Case Count
                        ' A triangle, the smallest group drawn. Hasira rows 1 to 3 become Hp0 to
                        ' Hp2, each point index one below its row because row 0 is never filled.
                        ' Clockwise and counter-clockwise order enclose the same region, so for a
                        ' simple outline the direction does not change what Winding fill paints.
                        Case 3
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            ' FillPolygon and DrawPolygon join the last point back to the first
                            ' themselves, so a group should not repeat its first vertex as its
                            ' last row. A repeat would take one of the thirty slots and add an
                            ' edge of zero length. A 30-corner area listed that way would reach
                            ' Count 31 and be dropped.
                            Hp = New Point() {Hp0, Hp1, Hp2}
                        ' Four corners. For example, a rectangle listed round its edge as (0,0),
                        ' (6000,0), (6000,4000), (0,4000) draws as a rectangle. The same corners
                        ' listed as (0,0), (6000,4000), (6000,0), (0,4000) draw two crossing
                        ' diagonals instead.
                        Case 4
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3}
                        ' From here on, each case repeats one pattern with one more slot: Hasira
                        ' row Count supplies slot Count - 1, and the array literal lists Hp0 up to
                        ' that slot in order. The limit of 30 lives in three places that must
                        ' agree: Hasira's bound of 30, the Count = 31 test and the highest case
                        ' here.
                        Case 5
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4}
                        Case 6
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5}
                        Case 7
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6}
                        Case 8
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7}
                        Case 9
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8}
                        Case 10
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp9 = New Point(Hasira(10, 1), Hasira(10, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9}
                        ' Eleven vertices use exactly the slots from the first Point declaration,
                        ' Hp0 to Hp10. Larger groups also draw on the second declaration.
                        Case 11
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp9 = New Point(Hasira(10, 1), Hasira(10, 2))
                            Hp10 = New Point(Hasira(11, 1), Hasira(11, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9, Hp10}
                        Case 12
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp9 = New Point(Hasira(10, 1), Hasira(10, 2))
                            Hp10 = New Point(Hasira(11, 1), Hasira(11, 2))
                            Hp11 = New Point(Hasira(12, 1), Hasira(12, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9, Hp10, Hp11}
                        Case 13
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp9 = New Point(Hasira(10, 1), Hasira(10, 2))
                            Hp10 = New Point(Hasira(11, 1), Hasira(11, 2))
                            Hp11 = New Point(Hasira(12, 1), Hasira(12, 2))
                            Hp12 = New Point(Hasira(13, 1), Hasira(13, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9, Hp10, Hp11, Hp12}
                        Case 14
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp9 = New Point(Hasira(10, 1), Hasira(10, 2))
                            Hp10 = New Point(Hasira(11, 1), Hasira(11, 2))
                            Hp11 = New Point(Hasira(12, 1), Hasira(12, 2))
                            Hp12 = New Point(Hasira(13, 1), Hasira(13, 2))
                            Hp13 = New Point(Hasira(14, 1), Hasira(14, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9, Hp10, Hp11, Hp12, Hp13}
                        Case 15
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp9 = New Point(Hasira(10, 1), Hasira(10, 2))
                            Hp10 = New Point(Hasira(11, 1), Hasira(11, 2))
                            Hp11 = New Point(Hasira(12, 1), Hasira(12, 2))
                            Hp12 = New Point(Hasira(13, 1), Hasira(13, 2))
                            Hp13 = New Point(Hasira(14, 1), Hasira(14, 2))
                            Hp14 = New Point(Hasira(15, 1), Hasira(15, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9, Hp10, Hp11, Hp12, Hp13, Hp14}
                        Case 16
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp9 = New Point(Hasira(10, 1), Hasira(10, 2))
                            Hp10 = New Point(Hasira(11, 1), Hasira(11, 2))
                            Hp11 = New Point(Hasira(12, 1), Hasira(12, 2))
                            Hp12 = New Point(Hasira(13, 1), Hasira(13, 2))
                            Hp13 = New Point(Hasira(14, 1), Hasira(14, 2))
                            Hp14 = New Point(Hasira(15, 1), Hasira(15, 2))
                            Hp15 = New Point(Hasira(16, 1), Hasira(16, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9, Hp10, Hp11, Hp12, Hp13, Hp14, Hp15}
                        Case 17
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp9 = New Point(Hasira(10, 1), Hasira(10, 2))
                            Hp10 = New Point(Hasira(11, 1), Hasira(11, 2))
                            Hp11 = New Point(Hasira(12, 1), Hasira(12, 2))
                            Hp12 = New Point(Hasira(13, 1), Hasira(13, 2))
                            Hp13 = New Point(Hasira(14, 1), Hasira(14, 2))
                            Hp14 = New Point(Hasira(15, 1), Hasira(15, 2))
                            Hp15 = New Point(Hasira(16, 1), Hasira(16, 2))
                            Hp16 = New Point(Hasira(17, 1), Hasira(17, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9, Hp10, Hp11, Hp12, Hp13, Hp14, Hp15, Hp16}
                        Case 18
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp9 = New Point(Hasira(10, 1), Hasira(10, 2))
                            Hp10 = New Point(Hasira(11, 1), Hasira(11, 2))
                            Hp11 = New Point(Hasira(12, 1), Hasira(12, 2))
                            Hp12 = New Point(Hasira(13, 1), Hasira(13, 2))
                            Hp13 = New Point(Hasira(14, 1), Hasira(14, 2))
                            Hp14 = New Point(Hasira(15, 1), Hasira(15, 2))
                            Hp15 = New Point(Hasira(16, 1), Hasira(16, 2))
                            Hp16 = New Point(Hasira(17, 1), Hasira(17, 2))
                            Hp17 = New Point(Hasira(18, 1), Hasira(18, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9, Hp10, Hp11, Hp12, Hp13, Hp14, Hp15, Hp16, Hp17}
                        Case 19
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp9 = New Point(Hasira(10, 1), Hasira(10, 2))
                            Hp10 = New Point(Hasira(11, 1), Hasira(11, 2))
                            Hp11 = New Point(Hasira(12, 1), Hasira(12, 2))
                            Hp12 = New Point(Hasira(13, 1), Hasira(13, 2))
                            Hp13 = New Point(Hasira(14, 1), Hasira(14, 2))
                            Hp14 = New Point(Hasira(15, 1), Hasira(15, 2))
                            Hp15 = New Point(Hasira(16, 1), Hasira(16, 2))
                            Hp16 = New Point(Hasira(17, 1), Hasira(17, 2))
                            Hp17 = New Point(Hasira(18, 1), Hasira(18, 2))
                            Hp18 = New Point(Hasira(19, 1), Hasira(19, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9, Hp10, Hp11, Hp12, Hp13, Hp14, Hp15, Hp16, Hp17, Hp18}
                        Case 20
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp9 = New Point(Hasira(10, 1), Hasira(10, 2))
                            Hp10 = New Point(Hasira(11, 1), Hasira(11, 2))
                            Hp11 = New Point(Hasira(12, 1), Hasira(12, 2))
                            Hp12 = New Point(Hasira(13, 1), Hasira(13, 2))
                            Hp13 = New Point(Hasira(14, 1), Hasira(14, 2))
                            Hp14 = New Point(Hasira(15, 1), Hasira(15, 2))
                            Hp15 = New Point(Hasira(16, 1), Hasira(16, 2))
                            Hp16 = New Point(Hasira(17, 1), Hasira(17, 2))
                            Hp17 = New Point(Hasira(18, 1), Hasira(18, 2))
                            Hp18 = New Point(Hasira(19, 1), Hasira(19, 2))
                            Hp19 = New Point(Hasira(20, 1), Hasira(20, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9, Hp10, Hp11, Hp12, Hp13, Hp14, Hp15, Hp16, Hp17, Hp18, Hp19}
                        ' From 21 vertices on, Hp20 comes from Hasira row 21, the last slot of the
                        ' second Point declaration.
                        Case 21
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp9 = New Point(Hasira(10, 1), Hasira(10, 2))
                            Hp10 = New Point(Hasira(11, 1), Hasira(11, 2))
                            Hp11 = New Point(Hasira(12, 1), Hasira(12, 2))
                            Hp12 = New Point(Hasira(13, 1), Hasira(13, 2))
                            Hp13 = New Point(Hasira(14, 1), Hasira(14, 2))
                            Hp14 = New Point(Hasira(15, 1), Hasira(15, 2))
                            Hp15 = New Point(Hasira(16, 1), Hasira(16, 2))
                            Hp16 = New Point(Hasira(17, 1), Hasira(17, 2))
                            Hp17 = New Point(Hasira(18, 1), Hasira(18, 2))
                            Hp18 = New Point(Hasira(19, 1), Hasira(19, 2))
                            Hp19 = New Point(Hasira(20, 1), Hasira(20, 2))
                            Hp20 = New Point(Hasira(21, 1), Hasira(21, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9, Hp10, Hp11, Hp12, Hp13, Hp14, Hp15, Hp16, Hp17, Hp18, Hp19, Hp20}
                        Case 22
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp9 = New Point(Hasira(10, 1), Hasira(10, 2))
                            Hp10 = New Point(Hasira(11, 1), Hasira(11, 2))
                            Hp11 = New Point(Hasira(12, 1), Hasira(12, 2))
                            Hp12 = New Point(Hasira(13, 1), Hasira(13, 2))
                            Hp13 = New Point(Hasira(14, 1), Hasira(14, 2))
                            Hp14 = New Point(Hasira(15, 1), Hasira(15, 2))
                            Hp15 = New Point(Hasira(16, 1), Hasira(16, 2))
                            Hp16 = New Point(Hasira(17, 1), Hasira(17, 2))
                            Hp17 = New Point(Hasira(18, 1), Hasira(18, 2))
                            Hp18 = New Point(Hasira(19, 1), Hasira(19, 2))
                            Hp19 = New Point(Hasira(20, 1), Hasira(20, 2))
                            Hp20 = New Point(Hasira(21, 1), Hasira(21, 2))
                            Hp21 = New Point(Hasira(22, 1), Hasira(22, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9, Hp10, Hp11, Hp12, Hp13, Hp14, Hp15, Hp16, Hp17, Hp18, Hp19, Hp20, Hp21}
                        Case 23
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp9 = New Point(Hasira(10, 1), Hasira(10, 2))
                            Hp10 = New Point(Hasira(11, 1), Hasira(11, 2))
                            Hp11 = New Point(Hasira(12, 1), Hasira(12, 2))
                            Hp12 = New Point(Hasira(13, 1), Hasira(13, 2))
                            Hp13 = New Point(Hasira(14, 1), Hasira(14, 2))
                            Hp14 = New Point(Hasira(15, 1), Hasira(15, 2))
                            Hp15 = New Point(Hasira(16, 1), Hasira(16, 2))
                            Hp16 = New Point(Hasira(17, 1), Hasira(17, 2))
                            Hp17 = New Point(Hasira(18, 1), Hasira(18, 2))
                            Hp18 = New Point(Hasira(19, 1), Hasira(19, 2))
                            Hp19 = New Point(Hasira(20, 1), Hasira(20, 2))
                            Hp20 = New Point(Hasira(21, 1), Hasira(21, 2))
                            Hp21 = New Point(Hasira(22, 1), Hasira(22, 2))
                            Hp22 = New Point(Hasira(23, 1), Hasira(23, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9, Hp10, Hp11, Hp12, Hp13, Hp14, Hp15, Hp16, Hp17, Hp18, Hp19, Hp20, Hp21, Hp22}
                        Case 24
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp9 = New Point(Hasira(10, 1), Hasira(10, 2))
                            Hp10 = New Point(Hasira(11, 1), Hasira(11, 2))
                            Hp11 = New Point(Hasira(12, 1), Hasira(12, 2))
                            Hp12 = New Point(Hasira(13, 1), Hasira(13, 2))
                            Hp13 = New Point(Hasira(14, 1), Hasira(14, 2))
                            Hp14 = New Point(Hasira(15, 1), Hasira(15, 2))
                            Hp15 = New Point(Hasira(16, 1), Hasira(16, 2))
                            Hp16 = New Point(Hasira(17, 1), Hasira(17, 2))
                            Hp17 = New Point(Hasira(18, 1), Hasira(18, 2))
                            Hp18 = New Point(Hasira(19, 1), Hasira(19, 2))
                            Hp19 = New Point(Hasira(20, 1), Hasira(20, 2))
                            Hp20 = New Point(Hasira(21, 1), Hasira(21, 2))
                            Hp21 = New Point(Hasira(22, 1), Hasira(22, 2))
                            Hp22 = New Point(Hasira(23, 1), Hasira(23, 2))
                            Hp23 = New Point(Hasira(24, 1), Hasira(24, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9, Hp10, Hp11, Hp12, Hp13, Hp14, Hp15, Hp16, Hp17, Hp18, Hp19, Hp20, Hp21, Hp22, Hp23}
                        Case 25
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp9 = New Point(Hasira(10, 1), Hasira(10, 2))
                            Hp10 = New Point(Hasira(11, 1), Hasira(11, 2))
                            Hp11 = New Point(Hasira(12, 1), Hasira(12, 2))
                            Hp12 = New Point(Hasira(13, 1), Hasira(13, 2))
                            Hp13 = New Point(Hasira(14, 1), Hasira(14, 2))
                            Hp14 = New Point(Hasira(15, 1), Hasira(15, 2))
                            Hp15 = New Point(Hasira(16, 1), Hasira(16, 2))
                            Hp16 = New Point(Hasira(17, 1), Hasira(17, 2))
                            Hp17 = New Point(Hasira(18, 1), Hasira(18, 2))
                            Hp18 = New Point(Hasira(19, 1), Hasira(19, 2))
                            Hp19 = New Point(Hasira(20, 1), Hasira(20, 2))
                            Hp20 = New Point(Hasira(21, 1), Hasira(21, 2))
                            Hp21 = New Point(Hasira(22, 1), Hasira(22, 2))
                            Hp22 = New Point(Hasira(23, 1), Hasira(23, 2))
                            Hp23 = New Point(Hasira(24, 1), Hasira(24, 2))
                            Hp24 = New Point(Hasira(25, 1), Hasira(25, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9, Hp10, Hp11, Hp12, Hp13, Hp14, Hp15, Hp16, Hp17, Hp18, Hp19, Hp20, Hp21, Hp22, Hp23, Hp24}
                        Case 26
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp9 = New Point(Hasira(10, 1), Hasira(10, 2))
                            Hp10 = New Point(Hasira(11, 1), Hasira(11, 2))
                            Hp11 = New Point(Hasira(12, 1), Hasira(12, 2))
                            Hp12 = New Point(Hasira(13, 1), Hasira(13, 2))
                            Hp13 = New Point(Hasira(14, 1), Hasira(14, 2))
                            Hp14 = New Point(Hasira(15, 1), Hasira(15, 2))
                            Hp15 = New Point(Hasira(16, 1), Hasira(16, 2))
                            Hp16 = New Point(Hasira(17, 1), Hasira(17, 2))
                            Hp17 = New Point(Hasira(18, 1), Hasira(18, 2))
                            Hp18 = New Point(Hasira(19, 1), Hasira(19, 2))
                            Hp19 = New Point(Hasira(20, 1), Hasira(20, 2))
                            Hp20 = New Point(Hasira(21, 1), Hasira(21, 2))
                            Hp21 = New Point(Hasira(22, 1), Hasira(22, 2))
                            Hp22 = New Point(Hasira(23, 1), Hasira(23, 2))
                            Hp23 = New Point(Hasira(24, 1), Hasira(24, 2))
                            Hp24 = New Point(Hasira(25, 1), Hasira(25, 2))
                            Hp25 = New Point(Hasira(26, 1), Hasira(26, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9, Hp10, Hp11, Hp12, Hp13, Hp14, Hp15, Hp16, Hp17, Hp18, Hp19, Hp20, Hp21, Hp22, Hp23, Hp24, Hp25}
                        Case 27
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp9 = New Point(Hasira(10, 1), Hasira(10, 2))
                            Hp10 = New Point(Hasira(11, 1), Hasira(11, 2))
                            Hp11 = New Point(Hasira(12, 1), Hasira(12, 2))
                            Hp12 = New Point(Hasira(13, 1), Hasira(13, 2))
                            Hp13 = New Point(Hasira(14, 1), Hasira(14, 2))
                            Hp14 = New Point(Hasira(15, 1), Hasira(15, 2))
                            Hp15 = New Point(Hasira(16, 1), Hasira(16, 2))
                            Hp16 = New Point(Hasira(17, 1), Hasira(17, 2))
                            Hp17 = New Point(Hasira(18, 1), Hasira(18, 2))
                            Hp18 = New Point(Hasira(19, 1), Hasira(19, 2))
                            Hp19 = New Point(Hasira(20, 1), Hasira(20, 2))
                            Hp20 = New Point(Hasira(21, 1), Hasira(21, 2))
                            Hp21 = New Point(Hasira(22, 1), Hasira(22, 2))
                            Hp22 = New Point(Hasira(23, 1), Hasira(23, 2))
                            Hp23 = New Point(Hasira(24, 1), Hasira(24, 2))
                            Hp24 = New Point(Hasira(25, 1), Hasira(25, 2))
                            Hp25 = New Point(Hasira(26, 1), Hasira(26, 2))
                            Hp26 = New Point(Hasira(27, 1), Hasira(27, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9, Hp10, Hp11, Hp12, Hp13, Hp14, Hp15, Hp16, Hp17, Hp18, Hp19, Hp20, Hp21, Hp22, Hp23, Hp24, Hp25, Hp26}
                        Case 28
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp9 = New Point(Hasira(10, 1), Hasira(10, 2))
                            Hp10 = New Point(Hasira(11, 1), Hasira(11, 2))
                            Hp11 = New Point(Hasira(12, 1), Hasira(12, 2))
                            Hp12 = New Point(Hasira(13, 1), Hasira(13, 2))
                            Hp13 = New Point(Hasira(14, 1), Hasira(14, 2))
                            Hp14 = New Point(Hasira(15, 1), Hasira(15, 2))
                            Hp15 = New Point(Hasira(16, 1), Hasira(16, 2))
                            Hp16 = New Point(Hasira(17, 1), Hasira(17, 2))
                            Hp17 = New Point(Hasira(18, 1), Hasira(18, 2))
                            Hp18 = New Point(Hasira(19, 1), Hasira(19, 2))
                            Hp19 = New Point(Hasira(20, 1), Hasira(20, 2))
                            Hp20 = New Point(Hasira(21, 1), Hasira(21, 2))
                            Hp21 = New Point(Hasira(22, 1), Hasira(22, 2))
                            Hp22 = New Point(Hasira(23, 1), Hasira(23, 2))
                            Hp23 = New Point(Hasira(24, 1), Hasira(24, 2))
                            Hp24 = New Point(Hasira(25, 1), Hasira(25, 2))
                            Hp25 = New Point(Hasira(26, 1), Hasira(26, 2))
                            Hp26 = New Point(Hasira(27, 1), Hasira(27, 2))
                            Hp27 = New Point(Hasira(28, 1), Hasira(28, 2))
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9, Hp10, Hp11, Hp12, Hp13, Hp14, Hp15, Hp16, Hp17, Hp18, Hp19, Hp20, Hp21, Hp22, Hp23, Hp24, Hp25, Hp26, Hp27}
                        Case 29
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp9 = New Point(Hasira(10, 1), Hasira(10, 2))
                            Hp10 = New Point(Hasira(11, 1), Hasira(11, 2))
                            Hp11 = New Point(Hasira(12, 1), Hasira(12, 2))
                            Hp12 = New Point(Hasira(13, 1), Hasira(13, 2))
                            Hp13 = New Point(Hasira(14, 1), Hasira(14, 2))
                            Hp14 = New Point(Hasira(15, 1), Hasira(15, 2))
                            Hp15 = New Point(Hasira(16, 1), Hasira(16, 2))
                            Hp16 = New Point(Hasira(17, 1), Hasira(17, 2))
                            Hp17 = New Point(Hasira(18, 1), Hasira(18, 2))
                            Hp18 = New Point(Hasira(19, 1), Hasira(19, 2))
                            Hp19 = New Point(Hasira(20, 1), Hasira(20, 2))
                            Hp20 = New Point(Hasira(21, 1), Hasira(21, 2))
                            Hp21 = New Point(Hasira(22, 1), Hasira(22, 2))
                            Hp22 = New Point(Hasira(23, 1), Hasira(23, 2))
                            Hp23 = New Point(Hasira(24, 1), Hasira(24, 2))
                            Hp24 = New Point(Hasira(25, 1), Hasira(25, 2))
                            Hp25 = New Point(Hasira(26, 1), Hasira(26, 2))
                            Hp26 = New Point(Hasira(27, 1), Hasira(27, 2))
                            Hp27 = New Point(Hasira(28, 1), Hasira(28, 2))
                            Hp28 = New Point(Hasira(29, 1), Hasira(29, 2))
                            ' Twenty-nine points. A group with one more vertex reaches the last
                            ' case, which is the largest that can be reached.
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9, Hp10, Hp11, Hp12, Hp13, Hp14, Hp15, Hp16, Hp17, Hp18, Hp19, Hp20, Hp21, Hp22, Hp23, Hp24, Hp25, Hp26, Hp27, Hp28}
                        ' Thirty is the largest case because a 31st vertex drops the group before
                        ' it gets here.
                        Case 30
                            ' A group of exactly thirty vertices fills every Hasira row from 1 to
                            ' 30 and every named slot from Hp0 to Hp29.
                            Hp0 = New Point(Hasira(1, 1), Hasira(1, 2))
                            Hp1 = New Point(Hasira(2, 1), Hasira(2, 2))
                            Hp2 = New Point(Hasira(3, 1), Hasira(3, 2))
                            Hp3 = New Point(Hasira(4, 1), Hasira(4, 2))
                            Hp4 = New Point(Hasira(5, 1), Hasira(5, 2))
                            Hp5 = New Point(Hasira(6, 1), Hasira(6, 2))
                            Hp6 = New Point(Hasira(7, 1), Hasira(7, 2))
                            Hp7 = New Point(Hasira(8, 1), Hasira(8, 2))
                            Hp8 = New Point(Hasira(9, 1), Hasira(9, 2))
                            Hp9 = New Point(Hasira(10, 1), Hasira(10, 2))
                            Hp10 = New Point(Hasira(11, 1), Hasira(11, 2))
                            Hp11 = New Point(Hasira(12, 1), Hasira(12, 2))
                            Hp12 = New Point(Hasira(13, 1), Hasira(13, 2))
                            Hp13 = New Point(Hasira(14, 1), Hasira(14, 2))
                            Hp14 = New Point(Hasira(15, 1), Hasira(15, 2))
                            Hp15 = New Point(Hasira(16, 1), Hasira(16, 2))
                            Hp16 = New Point(Hasira(17, 1), Hasira(17, 2))
                            Hp17 = New Point(Hasira(18, 1), Hasira(18, 2))
                            Hp18 = New Point(Hasira(19, 1), Hasira(19, 2))
                            Hp19 = New Point(Hasira(20, 1), Hasira(20, 2))
                            Hp20 = New Point(Hasira(21, 1), Hasira(21, 2))
                            Hp21 = New Point(Hasira(22, 1), Hasira(22, 2))
                            Hp22 = New Point(Hasira(23, 1), Hasira(23, 2))
                            Hp23 = New Point(Hasira(24, 1), Hasira(24, 2))
                            Hp24 = New Point(Hasira(25, 1), Hasira(25, 2))
                            Hp25 = New Point(Hasira(26, 1), Hasira(26, 2))
                            Hp26 = New Point(Hasira(27, 1), Hasira(27, 2))
                            Hp27 = New Point(Hasira(28, 1), Hasira(28, 2))
                            Hp28 = New Point(Hasira(29, 1), Hasira(29, 2))
                            ' Hp29 is the only slot filled from Hasira row 30, and no smaller case
                            ' reads that row.
                            Hp29 = New Point(Hasira(30, 1), Hasira(30, 2))
                            ' The largest array ever passed to the polygon calls, thirty points
                            ' long.
                            Hp = New Point() {Hp0, Hp1, Hp2, Hp3, Hp4, Hp5, Hp6, Hp7, Hp8, Hp9, Hp10, Hp11, Hp12, Hp13, Hp14, Hp15, Hp16, Hp17, Hp18, Hp19, Hp20, Hp21, Hp22, Hp23, Hp24, Hp25, Hp26, Hp27, Hp28, Hp29}
                    End Select
                    ' False fills the area in its case colour, and True draws the red outline and
                    ' area label instead.
                    If ma.mh.柱負担面積作図Chk = False Then
                        ' Cases 1 and 2 get their own colours. Any other case gets the pale
                        ' default colour.
                        If HasiraCase = 1 Then
                            ' Case 1 fills pale green: red 207, green 255, blue 161.
                            TextBrush = New SolidBrush(ColorTranslator.FromOle(RGB(207, 255, 161)))
                        ElseIf HasiraCase = 2 Then
                            ' Case 2 fills light blue: red 144, green 195, blue 246.
                            TextBrush = New SolidBrush(ColorTranslator.FromOle(RGB(144, 195, 246)))
                        Else
                            ' Any other case gets the same near-white as the brush made before the
                            ' loop. This includes 0, left when column 7 of the first group cannot
                            ' be read.
                            TextBrush = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))
                        End If
                        ' Winding fills every enclosed region. A boundary that crosses itself or
                        ' doubles back is therefore filled solid, instead of leaving alternate
                        ' regions empty as FillMode.Alternate would.
                        aa.FillPolygon(TextBrush, Hp, Drawing2D.FillMode.Winding)
                    Else
                        ' The width of 50 is in the same units as the vertex coordinates, because
                        ' it is scaled by aa's transform.
                        GrayPen = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        ' A new pen is made for every outlined group and then widened from its
                        ' starting width of 1 to 50. With the default centred alignment, 25 units
                        ' of the stroke lie on each side of every edge. Neighbouring outlines that
                        ' share an edge therefore overlap along it.
                        GrayPen.Width = 50
                        ' DrawPolygon closes the outline from the last vertex back to the first.
                        ' The fill is skipped in this mode, so the inside keeps whatever was drawn
                        ' there before.
                        aa.DrawPolygon(GrayPen, Hp)

                        ' Scaling Y by -1 maps a point (x, y) in the new space onto (x, -y) in the
                        ' space the polygons used, and mirrors the text vertically relative to
                        ' those coordinates. The matching call after DrawString must always
                        ' follow, or every later polygon would be drawn mirrored. Under On Error
                        ' Resume Next it still runs when a statement in between fails.
                        aa.ScaleTransform(1, -1)
                        ' The label uses the same red as the outline, as a fresh brush rather than
                        ' one left from an earlier group's fill.
                        TextBrush = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        ' The width limit of 3000 lets the measured text wrap onto more lines
                        ' beyond that width, which changes sw.Height and so the centring below.
                        sw = aa.MeasureString(TitleStr, FontTitle, 3000, sys)
                        ' Centres the text on (X, -Y) in the flipped space, which is (X, Y) in
                        ' polygon coordinates, then moves it by a fixed 250 that does not follow
                        ' the font size. For example, X = 4000, Y = 2000 and a 600 by 300 text
                        ' give Px = 3700 and Py = -2000 - 150 + 250 = -1900. Math.Round rounds
                        ' halves to even, so a half width of 2.5 becomes 2.
                        Px = X - Math.Round(sw.Width / 2, 0)
                        ' Py uses -Y because the point (X, Y) sits at height -Y in the flipped
                        ' space. Adding 250 there is subtracting 250 from polygon Y, so the label
                        ' sits 250 units toward negative Y from its centred position.
                        Py = -Y - Math.Round(sw.Height / 2, 0) + 250

                        ' This overload places the top-left of the text at (Px, Py) with no layout
                        ' width. The text is therefore laid out on a single line unless it
                        ' contains line breaks.
                        aa.DrawString(TitleStr, FontTitle, TextBrush, Px, Py)
                        ' Undoes the flip so the next group's polygon is drawn in the original
                        ' coordinates.
                        aa.ScaleTransform(1, -1)
                    End If
                End If
' Reached both after a group is drawn and when a group is dropped for having more than 30
' vertices.
skip31:
            Next
        End If
    End Sub
End Class
