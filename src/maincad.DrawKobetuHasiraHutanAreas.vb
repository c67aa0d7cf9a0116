' Draws polygons onto the shared CanvasGraphics surface, one for each group of rows in
' mh.HasiraHutanData that belongs to the floor matching mh.Kaisu. Each group is either filled with
' a colour chosen by its type, or drawn as a thick red outline with an area label centred on an
' anchor point. The routine loops over group numbers from 1 to mh.KobetuHasiraHutanCount and
' rescans the whole table for each one. It collects the x and y columns of the matching rows, in
' table order, into a small vertex buffer. The first matching row of a group also supplies the
' label anchor, the fill type and the area text. The area text is stored in the class field
' RoomLabelText, so after the call that field holds the label of the last group that had any
' matching row. CanvasGraphics is used but not created here, so the caller must set it up before
' calling.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Drawing2D
Imports ma
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. Its inputs are mh and ml members, and its only
    ''' outputs are drawing on CanvasGraphics and the RoomLabelText field. Once the On Error line
    ''' below has run, every run-time error jumps to the next statement, so a bad row or a failing
    ''' draw call skips only that one statement and does not stop the remaining groups.
    ''' </summary>
    Private Sub DrawKobetuHasiraHutanAreas()
        ' The group number currently being drawn. It is compared against column 8 of each data
        ' row, so groups are numbered from 1 upward.
        Dim Flr As Integer
        ' X0 and Y0 hold the label anchor parsed from the first row of a group. X and Y are the
        ' top-left corner where the label is finally drawn after centring.
        Dim X, Y, X0, Y0 As Single
        Dim St As String
        ' Vertex buffer indexed from 1: row j holds the j-th matching data row of the current
        ' group, with column 1 as x and column 2 as y. Row 0 and columns 0, 3 and 4 are never
        ' written. It is declared without a type, so its elements are Object and are converted
        ' when passed to the Point constructor. Its upper bound of 30 is the most vertices a group
        ' can have and still be drawn.
        Dim TmpData(30, 4)
        Dim gtf As Font
        ' H walks the data rows, k walks the two coordinate columns, and j counts how many rows of
        ' the current group have matched so far.
        Dim H, k, j As Integer
        ' Fill type taken from column 7 of the group's first matching row. It selects the fill
        ' colour when groups are drawn as filled shapes.
        Dim jsijF As Integer
        ' The label font starts at 250 units and shrinks in inverse proportion to mh.scaleFactor
        ' once that exceeds 0.04. For example, a scaleFactor of 0.08 gives Fix(250 × 0.04 / 0.08)
        ' = 125, and 0.1 gives 100. At 0.04 or below the size stays at 250.
        Dim LocalFontSize As Integer = 250 : If mh.scaleFactor > 0.04 Then LocalFontSize = Fix(LocalFontSize * 0.04 / mh.scaleFactor)
        ' Math.Max keeps the size at least 1, because Font rejects a size of 0. A very large
        ' scaleFactor truncates to 0: for example 20 gives Fix(0.5) = 0, which becomes 1 here.
        gtf = New Font(ml.fontName(), Math.Max(1, LocalFontSize), FontStyle.Regular)

        ' Fill brush. Each group replaces it according to its fill type, or with red for label
        ' text, and every replacement disposes the previous instance first.
        Dim TouchiBrush As SolidBrush
        ' Outline pen. It starts grey and is replaced with a 50-unit-wide red pen whenever a group
        ' is drawn as an outline.
        Dim GaikakuPen As Pen
        Dim Points() As System.Drawing.Point
        ' StringFormat passed only to MeasureString when sizing the label for centring. It is
        ' created once and released at the end.
        Dim sf1 As StringFormat
        Dim sz As SizeF
        sf1 = New StringFormat

        ' Placeholder triangle so Points is never Nothing. Drawing requires at least three
        ' matches, and every j from 3 to 30 rebuilds Points for the current group before any
        ' drawing call.
        Points = New Point() {New System.Drawing.Point(-3000, -3000), New System.Drawing.Point(-1000, -3000), New System.Drawing.Point(-2500, -500)}

        ' Initial light cyan brush, the same colour used for any fill type other than 1 or 2. It
        ' is disposed at the end even when no group is drawn.
        TouchiBrush = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))
        ' Initial grey pen. The outline branch replaces it with red before DrawPolygon and the
        ' fill branch draws no outline, so it is never used for drawing, but it is still disposed
        ' at the end.
        GaikakuPen = New Pen(ColorTranslator.FromOle(RGB(150, 150, 150)))
        ' From here on, any run-time error resumes at the following statement. This is also why
        ' the disposals at the end still run after a failing row or draw call.
        On Error Resume Next
        ' Nothing is drawn unless the table has at least one row and at least one group number
        ' exists.
        If mh.HasiraHutanCount >= 1 And mh.KobetuHasiraHutanCount >= 1 Then
            ' Each pass rescans the entire data table for one group number, so the work is the
            ' group count times the row count.
            For Flr = 1 To mh.KobetuHasiraHutanCount
                ' The match counter restarts for each group. TmpData is not cleared between
                ' groups, but only rows 1 to j are read, and all of those were written during this
                ' pass.
                j = 0
                ' Rows are indexed from 0 to HasiraHutanCount - 1. The order in which rows are
                ' visited becomes the vertex order of the polygon, so the table must list each
                ' group's corners in outline order.
                For H = 0 To mh.HasiraHutanCount - 1
                    ' A row belongs to this group when column 8 equals the group number and column
                    ' 0 equals mh.Kaisu. Rows for any other mh.Kaisu value are ignored entirely.
                    If mh.HasiraHutanData(H, 8) = Flr And mh.HasiraHutanData(H, 0) = mh.Kaisu Then
                        j = j + 1
                        ' The 31st match jumps straight to J01, past all drawing. A group with
                        ' more than 30 matching rows therefore draws nothing at all rather than a
                        ' truncated polygon. This also keeps j within TmpData's bound of 30.
                        If j = 31 Then GoTo J01 'エラーで中断
                        For k = 1 To 2
                            ' Val parses the leading number of the cell text and Int rounds it
                            ' down. For example, 12.7 becomes 12, -3.2 becomes -4, and non-numeric
                            ' text gives 0.
                            TmpData(j, k) = Int(Val(mh.HasiraHutanData(H, k)))
                        Next
                        ' Only the first matching row supplies the group-wide values: fill type,
                        ' label anchor and area. The same columns on later rows of the group are
                        ' ignored.
                        If j = 1 Then
                            ' The cell is converted to Integer on assignment. If that conversion
                            ' fails, the error is skipped and jsijF keeps the value from the
                            ' previous group.
                            jsijF = mh.HasiraHutanData(H, 7)
                            ' Column 6 holds the label anchor as text, with x and y separated by
                            ' the string returned by ml.lmc().
                            St = mh.HasiraHutanData(H, 6)
                            ' X0 is the number before the first occurrence of the separator. Left
                            ' takes InStr - 1 characters, so with the separator at position 5 the
                            ' first 4 characters are parsed.
                            X0 = Val(Strings.Left(St, InStr(St, ml.lmc()) - 1))
                            ' Y0 is parsed from the text that starts one character after the
                            ' separator's first position. Val stops at the first character it
                            ' cannot read as part of a number.
                            Y0 = Val(Mid$(St, InStr(St, ml.lmc()) + 1))
                            ' Area label: column 5 is multiplied by 10, 0.9 is added, the result
                            ' is truncated and then divided by 10. This moves the value up to the
                            ' next tenth whenever the part beyond the first decimal is 0.01 or
                            ' more. For example, 12.34 gives 124.3, truncated to 124, so 12.4,
                            ' while 12.30 gives 123.9, truncated to 123, so 12.3. The result is
                            ' formatted with ml.areaFormat() and stored in the RoomLabelText field
                            ' rather than a local.
                            RoomLabelText = Format(Fix(Val(mh.HasiraHutanData(H, 5)) * 10 + 0.9) / 10, ml.areaFormat())
                        End If
                    End If
                Next H
                ' Groups with fewer than three matching rows cannot form a polygon and are skipped
                ' without drawing. RoomLabelText has still been updated if the group had at least
                ' one match.
                If j >= 3 Then
                    ' Each branch builds a Point array of exactly j vertices from TmpData rows 1
                    ' to j, in match order. The chain covers every j from 3 to 30, which is every
                    ' value possible here because a 31st match has already jumped away. Raising
                    ' the vertex limit means changing TmpData's bound, the jump at 31 and this
                    ' chain together.
                    If j = 3 Then
                        ' Three matches form a triangle, the smallest polygon drawn.
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2))}
                    ElseIf j = 4 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2))}
                    ElseIf j = 5 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2))}
                    ElseIf j = 6 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2))}
                    ElseIf j = 7 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2))}
                    ElseIf j = 8 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2))}
                    ElseIf j = 9 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2))}
                    ElseIf j = 10 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2)), New System.Drawing.Point(TmpData(10, 1), TmpData(10, 2))}
                    ElseIf j = 11 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2)), New System.Drawing.Point(TmpData(10, 1), TmpData(10, 2)), New System.Drawing.Point(TmpData(11, 1), TmpData(11, 2))}
                    ElseIf j = 12 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2)), New System.Drawing.Point(TmpData(10, 1), TmpData(10, 2)), New System.Drawing.Point(TmpData(11, 1), TmpData(11, 2)), New System.Drawing.Point(TmpData(12, 1), TmpData(12, 2))}
                    ElseIf j = 13 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2)), New System.Drawing.Point(TmpData(10, 1), TmpData(10, 2)), New System.Drawing.Point(TmpData(11, 1), TmpData(11, 2)), New System.Drawing.Point(TmpData(12, 1), TmpData(12, 2)), New System.Drawing.Point(TmpData(13, 1), TmpData(13, 2))}
                    ElseIf j = 14 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2)), New System.Drawing.Point(TmpData(10, 1), TmpData(10, 2)), New System.Drawing.Point(TmpData(11, 1), TmpData(11, 2)), New System.Drawing.Point(TmpData(12, 1), TmpData(12, 2)), New System.Drawing.Point(TmpData(13, 1), TmpData(13, 2)), New System.Drawing.Point(TmpData(14, 1), TmpData(14, 2))}
                    ElseIf j = 15 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2)), New System.Drawing.Point(TmpData(10, 1), TmpData(10, 2)), New System.Drawing.Point(TmpData(11, 1), TmpData(11, 2)), New System.Drawing.Point(TmpData(12, 1), TmpData(12, 2)), New System.Drawing.Point(TmpData(13, 1), TmpData(13, 2)), New System.Drawing.Point(TmpData(14, 1), TmpData(14, 2)), New System.Drawing.Point(TmpData(15, 1), TmpData(15, 2))}
                    ElseIf j = 16 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2)), New System.Drawing.Point(TmpData(10, 1), TmpData(10, 2)), New System.Drawing.Point(TmpData(11, 1), TmpData(11, 2)), New System.Drawing.Point(TmpData(12, 1), TmpData(12, 2)), New System.Drawing.Point(TmpData(13, 1), TmpData(13, 2)), New System.Drawing.Point(TmpData(14, 1), TmpData(14, 2)), New System.Drawing.Point(TmpData(15, 1), TmpData(15, 2)), New System.Drawing.Point(TmpData(16, 1), TmpData(16, 2))}
                    ElseIf j = 17 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2)), New System.Drawing.Point(TmpData(10, 1), TmpData(10, 2)), New System.Drawing.Point(TmpData(11, 1), TmpData(11, 2)), New System.Drawing.Point(TmpData(12, 1), TmpData(12, 2)), New System.Drawing.Point(TmpData(13, 1), TmpData(13, 2)), New System.Drawing.Point(TmpData(14, 1), TmpData(14, 2)), New System.Drawing.Point(TmpData(15, 1), TmpData(15, 2)), New System.Drawing.Point(TmpData(16, 1), TmpData(16, 2)), New System.Drawing.Point(TmpData(17, 1), TmpData(17, 2))}
                    ElseIf j = 18 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2)), New System.Drawing.Point(TmpData(10, 1), TmpData(10, 2)), New System.Drawing.Point(TmpData(11, 1), TmpData(11, 2)), New System.Drawing.Point(TmpData(12, 1), TmpData(12, 2)), New System.Drawing.Point(TmpData(13, 1), TmpData(13, 2)), New System.Drawing.Point(TmpData(14, 1), TmpData(14, 2)), New System.Drawing.Point(TmpData(15, 1), TmpData(15, 2)), New System.Drawing.Point(TmpData(16, 1), TmpData(16, 2)), New System.Drawing.Point(TmpData(17, 1), TmpData(17, 2)), New System.Drawing.Point(TmpData(18, 1), TmpData(18, 2))}
                    ElseIf j = 19 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2)), New System.Drawing.Point(TmpData(10, 1), TmpData(10, 2)), New System.Drawing.Point(TmpData(11, 1), TmpData(11, 2)), New System.Drawing.Point(TmpData(12, 1), TmpData(12, 2)), New System.Drawing.Point(TmpData(13, 1), TmpData(13, 2)), New System.Drawing.Point(TmpData(14, 1), TmpData(14, 2)), New System.Drawing.Point(TmpData(15, 1), TmpData(15, 2)), New System.Drawing.Point(TmpData(16, 1), TmpData(16, 2)), New System.Drawing.Point(TmpData(17, 1), TmpData(17, 2)), New System.Drawing.Point(TmpData(18, 1), TmpData(18, 2)), New System.Drawing.Point(TmpData(19, 1), TmpData(19, 2))}
                    ElseIf j = 20 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2)), New System.Drawing.Point(TmpData(10, 1), TmpData(10, 2)), New System.Drawing.Point(TmpData(11, 1), TmpData(11, 2)), New System.Drawing.Point(TmpData(12, 1), TmpData(12, 2)), New System.Drawing.Point(TmpData(13, 1), TmpData(13, 2)), New System.Drawing.Point(TmpData(14, 1), TmpData(14, 2)), New System.Drawing.Point(TmpData(15, 1), TmpData(15, 2)), New System.Drawing.Point(TmpData(16, 1), TmpData(16, 2)), New System.Drawing.Point(TmpData(17, 1), TmpData(17, 2)), New System.Drawing.Point(TmpData(18, 1), TmpData(18, 2)), New System.Drawing.Point(TmpData(19, 1), TmpData(19, 2)), New System.Drawing.Point(TmpData(20, 1), TmpData(20, 2))}
                    ElseIf j = 21 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2)), New System.Drawing.Point(TmpData(10, 1), TmpData(10, 2)), New System.Drawing.Point(TmpData(11, 1), TmpData(11, 2)), New System.Drawing.Point(TmpData(12, 1), TmpData(12, 2)), New System.Drawing.Point(TmpData(13, 1), TmpData(13, 2)), New System.Drawing.Point(TmpData(14, 1), TmpData(14, 2)), New System.Drawing.Point(TmpData(15, 1), TmpData(15, 2)), New System.Drawing.Point(TmpData(16, 1), TmpData(16, 2)), New System.Drawing.Point(TmpData(17, 1), TmpData(17, 2)), New System.Drawing.Point(TmpData(18, 1), TmpData(18, 2)), New System.Drawing.Point(TmpData(19, 1), TmpData(19, 2)), New System.Drawing.Point(TmpData(20, 1), TmpData(20, 2)), New System.Drawing.Point(TmpData(21, 1), TmpData(21, 2))}
                    ElseIf j = 22 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2)), New System.Drawing.Point(TmpData(10, 1), TmpData(10, 2)), New System.Drawing.Point(TmpData(11, 1), TmpData(11, 2)), New System.Drawing.Point(TmpData(12, 1), TmpData(12, 2)), New System.Drawing.Point(TmpData(13, 1), TmpData(13, 2)), New System.Drawing.Point(TmpData(14, 1), TmpData(14, 2)), New System.Drawing.Point(TmpData(15, 1), TmpData(15, 2)), New System.Drawing.Point(TmpData(16, 1), TmpData(16, 2)), New System.Drawing.Point(TmpData(17, 1), TmpData(17, 2)), New System.Drawing.Point(TmpData(18, 1), TmpData(18, 2)), New System.Drawing.Point(TmpData(19, 1), TmpData(19, 2)), New System.Drawing.Point(TmpData(20, 1), TmpData(20, 2)), New System.Drawing.Point(TmpData(21, 1), TmpData(21, 2)), New System.Drawing.Point(TmpData(22, 1), TmpData(22, 2))}
                    ElseIf j = 23 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2)), New System.Drawing.Point(TmpData(10, 1), TmpData(10, 2)), New System.Drawing.Point(TmpData(11, 1), TmpData(11, 2)), New System.Drawing.Point(TmpData(12, 1), TmpData(12, 2)), New System.Drawing.Point(TmpData(13, 1), TmpData(13, 2)), New System.Drawing.Point(TmpData(14, 1), TmpData(14, 2)), New System.Drawing.Point(TmpData(15, 1), TmpData(15, 2)), New System.Drawing.Point(TmpData(16, 1), TmpData(16, 2)), New System.Drawing.Point(TmpData(17, 1), TmpData(17, 2)), New System.Drawing.Point(TmpData(18, 1), TmpData(18, 2)), New System.Drawing.Point(TmpData(19, 1), TmpData(19, 2)), New System.Drawing.Point(TmpData(20, 1), TmpData(20, 2)), New System.Drawing.Point(TmpData(21, 1), TmpData(21, 2)), New System.Drawing.Point(TmpData(22, 1), TmpData(22, 2)), New System.Drawing.Point(TmpData(23, 1), TmpData(23, 2))}
                    ElseIf j = 24 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2)), New System.Drawing.Point(TmpData(10, 1), TmpData(10, 2)), New System.Drawing.Point(TmpData(11, 1), TmpData(11, 2)), New System.Drawing.Point(TmpData(12, 1), TmpData(12, 2)), New System.Drawing.Point(TmpData(13, 1), TmpData(13, 2)), New System.Drawing.Point(TmpData(14, 1), TmpData(14, 2)), New System.Drawing.Point(TmpData(15, 1), TmpData(15, 2)), New System.Drawing.Point(TmpData(16, 1), TmpData(16, 2)), New System.Drawing.Point(TmpData(17, 1), TmpData(17, 2)), New System.Drawing.Point(TmpData(18, 1), TmpData(18, 2)), New System.Drawing.Point(TmpData(19, 1), TmpData(19, 2)), New System.Drawing.Point(TmpData(20, 1), TmpData(20, 2)), New System.Drawing.Point(TmpData(21, 1), TmpData(21, 2)), New System.Drawing.Point(TmpData(22, 1), TmpData(22, 2)), New System.Drawing.Point(TmpData(23, 1), TmpData(23, 2)), New System.Drawing.Point(TmpData(24, 1), TmpData(24, 2))}
                    ElseIf j = 25 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2)), New System.Drawing.Point(TmpData(10, 1), TmpData(10, 2)), New System.Drawing.Point(TmpData(11, 1), TmpData(11, 2)), New System.Drawing.Point(TmpData(12, 1), TmpData(12, 2)), New System.Drawing.Point(TmpData(13, 1), TmpData(13, 2)), New System.Drawing.Point(TmpData(14, 1), TmpData(14, 2)), New System.Drawing.Point(TmpData(15, 1), TmpData(15, 2)), New System.Drawing.Point(TmpData(16, 1), TmpData(16, 2)), New System.Drawing.Point(TmpData(17, 1), TmpData(17, 2)), New System.Drawing.Point(TmpData(18, 1), TmpData(18, 2)), New System.Drawing.Point(TmpData(19, 1), TmpData(19, 2)), New System.Drawing.Point(TmpData(20, 1), TmpData(20, 2)), New System.Drawing.Point(TmpData(21, 1), TmpData(21, 2)), New System.Drawing.Point(TmpData(22, 1), TmpData(22, 2)), New System.Drawing.Point(TmpData(23, 1), TmpData(23, 2)), New System.Drawing.Point(TmpData(24, 1), TmpData(24, 2)), New System.Drawing.Point(TmpData(25, 1), TmpData(25, 2))}
                    ElseIf j = 26 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2)), New System.Drawing.Point(TmpData(10, 1), TmpData(10, 2)), New System.Drawing.Point(TmpData(11, 1), TmpData(11, 2)), New System.Drawing.Point(TmpData(12, 1), TmpData(12, 2)), New System.Drawing.Point(TmpData(13, 1), TmpData(13, 2)), New System.Drawing.Point(TmpData(14, 1), TmpData(14, 2)), New System.Drawing.Point(TmpData(15, 1), TmpData(15, 2)), New System.Drawing.Point(TmpData(16, 1), TmpData(16, 2)), New System.Drawing.Point(TmpData(17, 1), TmpData(17, 2)), New System.Drawing.Point(TmpData(18, 1), TmpData(18, 2)), New System.Drawing.Point(TmpData(19, 1), TmpData(19, 2)), New System.Drawing.Point(TmpData(20, 1), TmpData(20, 2)), New System.Drawing.Point(TmpData(21, 1), TmpData(21, 2)), New System.Drawing.Point(TmpData(22, 1), TmpData(22, 2)), New System.Drawing.Point(TmpData(23, 1), TmpData(23, 2)), New System.Drawing.Point(TmpData(24, 1), TmpData(24, 2)), New System.Drawing.Point(TmpData(25, 1), TmpData(25, 2)), New System.Drawing.Point(TmpData(26, 1), TmpData(26, 2))}
                    ElseIf j = 27 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2)), New System.Drawing.Point(TmpData(10, 1), TmpData(10, 2)), New System.Drawing.Point(TmpData(11, 1), TmpData(11, 2)), New System.Drawing.Point(TmpData(12, 1), TmpData(12, 2)), New System.Drawing.Point(TmpData(13, 1), TmpData(13, 2)), New System.Drawing.Point(TmpData(14, 1), TmpData(14, 2)), New System.Drawing.Point(TmpData(15, 1), TmpData(15, 2)), New System.Drawing.Point(TmpData(16, 1), TmpData(16, 2)), New System.Drawing.Point(TmpData(17, 1), TmpData(17, 2)), New System.Drawing.Point(TmpData(18, 1), TmpData(18, 2)), New System.Drawing.Point(TmpData(19, 1), TmpData(19, 2)), New System.Drawing.Point(TmpData(20, 1), TmpData(20, 2)), New System.Drawing.Point(TmpData(21, 1), TmpData(21, 2)), New System.Drawing.Point(TmpData(22, 1), TmpData(22, 2)), New System.Drawing.Point(TmpData(23, 1), TmpData(23, 2)), New System.Drawing.Point(TmpData(24, 1), TmpData(24, 2)), New System.Drawing.Point(TmpData(25, 1), TmpData(25, 2)), New System.Drawing.Point(TmpData(26, 1), TmpData(26, 2)), New System.Drawing.Point(TmpData(27, 1), TmpData(27, 2))}
                    ElseIf j = 28 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2)), New System.Drawing.Point(TmpData(10, 1), TmpData(10, 2)), New System.Drawing.Point(TmpData(11, 1), TmpData(11, 2)), New System.Drawing.Point(TmpData(12, 1), TmpData(12, 2)), New System.Drawing.Point(TmpData(13, 1), TmpData(13, 2)), New System.Drawing.Point(TmpData(14, 1), TmpData(14, 2)), New System.Drawing.Point(TmpData(15, 1), TmpData(15, 2)), New System.Drawing.Point(TmpData(16, 1), TmpData(16, 2)), New System.Drawing.Point(TmpData(17, 1), TmpData(17, 2)), New System.Drawing.Point(TmpData(18, 1), TmpData(18, 2)), New System.Drawing.Point(TmpData(19, 1), TmpData(19, 2)), New System.Drawing.Point(TmpData(20, 1), TmpData(20, 2)), New System.Drawing.Point(TmpData(21, 1), TmpData(21, 2)), New System.Drawing.Point(TmpData(22, 1), TmpData(22, 2)), New System.Drawing.Point(TmpData(23, 1), TmpData(23, 2)), New System.Drawing.Point(TmpData(24, 1), TmpData(24, 2)), New System.Drawing.Point(TmpData(25, 1), TmpData(25, 2)), New System.Drawing.Point(TmpData(26, 1), TmpData(26, 2)), New System.Drawing.Point(TmpData(27, 1), TmpData(27, 2)), New System.Drawing.Point(TmpData(28, 1), TmpData(28, 2))}
                    ElseIf j = 29 Then
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2)), New System.Drawing.Point(TmpData(10, 1), TmpData(10, 2)), New System.Drawing.Point(TmpData(11, 1), TmpData(11, 2)), New System.Drawing.Point(TmpData(12, 1), TmpData(12, 2)), New System.Drawing.Point(TmpData(13, 1), TmpData(13, 2)), New System.Drawing.Point(TmpData(14, 1), TmpData(14, 2)), New System.Drawing.Point(TmpData(15, 1), TmpData(15, 2)), New System.Drawing.Point(TmpData(16, 1), TmpData(16, 2)), New System.Drawing.Point(TmpData(17, 1), TmpData(17, 2)), New System.Drawing.Point(TmpData(18, 1), TmpData(18, 2)), New System.Drawing.Point(TmpData(19, 1), TmpData(19, 2)), New System.Drawing.Point(TmpData(20, 1), TmpData(20, 2)), New System.Drawing.Point(TmpData(21, 1), TmpData(21, 2)), New System.Drawing.Point(TmpData(22, 1), TmpData(22, 2)), New System.Drawing.Point(TmpData(23, 1), TmpData(23, 2)), New System.Drawing.Point(TmpData(24, 1), TmpData(24, 2)), New System.Drawing.Point(TmpData(25, 1), TmpData(25, 2)), New System.Drawing.Point(TmpData(26, 1), TmpData(26, 2)), New System.Drawing.Point(TmpData(27, 1), TmpData(27, 2)), New System.Drawing.Point(TmpData(28, 1), TmpData(28, 2)), New System.Drawing.Point(TmpData(29, 1), TmpData(29, 2))}
                    ElseIf j = 30 Then
                        ' Thirty matches is the largest polygon TmpData can hold.
                        Points = New Point() {New System.Drawing.Point(TmpData(1, 1), TmpData(1, 2)), New System.Drawing.Point(TmpData(2, 1), TmpData(2, 2)), New System.Drawing.Point(TmpData(3, 1), TmpData(3, 2)), New System.Drawing.Point(TmpData(4, 1), TmpData(4, 2)), New System.Drawing.Point(TmpData(5, 1), TmpData(5, 2)), New System.Drawing.Point(TmpData(6, 1), TmpData(6, 2)), New System.Drawing.Point(TmpData(7, 1), TmpData(7, 2)), New System.Drawing.Point(TmpData(8, 1), TmpData(8, 2)), New System.Drawing.Point(TmpData(9, 1), TmpData(9, 2)), New System.Drawing.Point(TmpData(10, 1), TmpData(10, 2)), New System.Drawing.Point(TmpData(11, 1), TmpData(11, 2)), New System.Drawing.Point(TmpData(12, 1), TmpData(12, 2)), New System.Drawing.Point(TmpData(13, 1), TmpData(13, 2)), New System.Drawing.Point(TmpData(14, 1), TmpData(14, 2)), New System.Drawing.Point(TmpData(15, 1), TmpData(15, 2)), New System.Drawing.Point(TmpData(16, 1), TmpData(16, 2)), New System.Drawing.Point(TmpData(17, 1), TmpData(17, 2)), New System.Drawing.Point(TmpData(18, 1), TmpData(18, 2)), New System.Drawing.Point(TmpData(19, 1), TmpData(19, 2)), New System.Drawing.Point(TmpData(20, 1), TmpData(20, 2)), New System.Drawing.Point(TmpData(21, 1), TmpData(21, 2)), New System.Drawing.Point(TmpData(22, 1), TmpData(22, 2)), New System.Drawing.Point(TmpData(23, 1), TmpData(23, 2)), New System.Drawing.Point(TmpData(24, 1), TmpData(24, 2)), New System.Drawing.Point(TmpData(25, 1), TmpData(25, 2)), New System.Drawing.Point(TmpData(26, 1), TmpData(26, 2)), New System.Drawing.Point(TmpData(27, 1), TmpData(27, 2)), New System.Drawing.Point(TmpData(28, 1), TmpData(28, 2)), New System.Drawing.Point(TmpData(29, 1), TmpData(29, 2)), New System.Drawing.Point(TmpData(30, 1), TmpData(30, 2))}
                    End If
                    ' This flag chooses the drawing mode for every group. When False, the polygon
                    ' is filled in a colour picked by fill type. When True, a red outline is drawn
                    ' and the area label is written at the anchor.
                    If mh.柱負担面積作図Chk = False Then
                        ' Type 1 and type 2 each get their own fill colour. Any other value gets
                        ' the light cyan default colour.
                        TouchiBrush.Dispose()
                        ' The previous brush was disposed just above, so creating a new one for
                        ' each group does not accumulate undisposed brushes.
                        If jsijF = 1 Then
                            TouchiBrush = New SolidBrush(ColorTranslator.FromOle(RGB(207, 255, 161)))
                        ElseIf jsijF = 2 Then
                            TouchiBrush = New SolidBrush(ColorTranslator.FromOle(RGB(144, 195, 246)))
                        Else
                            TouchiBrush = New SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))
                        End If
                        ' Winding fill mode fills every region enclosed by the outline, so a
                        ' vertex order that crosses itself still comes out solid. Alternate mode
                        ' would leave alternating regions empty.
                        CanvasGraphics.FillPolygon(TouchiBrush, Points, FillMode.Winding)
                    Else
                        ' The pen is recreated for every outlined group, and disposing first
                        ' releases the one from the previous group.
                        GaikakuPen.Dispose()
                        GaikakuPen = New Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        ' The width of 50 is in the canvas's world units, so the stroke's
                        ' on-screen thickness changes with the current transform.
                        GaikakuPen.Width = 50
                        CanvasGraphics.DrawPolygon(GaikakuPen, Points)
                        ' Mirrors the Y axis for the label only. ScaleTransform multiplies onto
                        ' the current transform, so the identical call after DrawString cancels it
                        ' and later groups draw in the original orientation.
                        CanvasGraphics.ScaleTransform(1, -1)
                        ' The fill brush variable is reused for the red label colour, replacing
                        ' whichever brush was current.
                        TouchiBrush.Dispose()
                        TouchiBrush = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        ' Measures the label with a layout width of 3000 units. Because it runs
                        ' under the mirrored transform, the size comes out in the same units the
                        ' text is drawn in.
                        sz = CanvasGraphics.MeasureString(RoomLabelText, gtf, 3000, sf1)
                        ' Centres horizontally by subtracting half the measured width from the
                        ' anchor: X0 = 5000 with a width of 1200 gives X = 4400. Math.Round rounds
                        ' halves to the even number, so a half-width of 600.5 becomes 600.
                        X = X0 - Math.Round(sz.Width / 2, 0)
                        ' With Y mirrored, the anchor's y is -Y0 in text space. Half the height is
                        ' subtracted to centre vertically, and 250 is added to shift the label
                        ' further along the mirrored axis. For example, Y0 = 8000 and a height of
                        ' 300 give Y = -8000 - 150 + 250 = -7900.
                        Y = -Y0 - Math.Round(sz.Height / 2, 0) + 250
                        ' DrawString is called without sf1, so the text is laid out with default
                        ' formatting. The measurement above also used a default StringFormat.
                        CanvasGraphics.DrawString(RoomLabelText, gtf, TouchiBrush, X, Y)
                        ' Cancels the mirror applied before the label, returning the transform to
                        ' what it was before this group.
                        CanvasGraphics.ScaleTransform(1, -1)
                    End If
                End If
' Jump target for groups with 31 or more matches. Both the jump and the normal path after drawing
' continue with the next group number.
J01:

            Next Flr

        End If

        ' Releases the last brush and pen, whichever group replaced them last, or the initial ones
        ' if nothing was drawn. These calls still run after earlier errors because of On Error
        ' Resume Next.
        TouchiBrush.Dispose()
        GaikakuPen.Dispose()
        ' The StringFormat and label font are created once per call and released here, after all
        ' groups are drawn.
        sf1.Dispose()
        gtf.Dispose()
    End Sub
End Class
