Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills and outlines the selected floor area on CanvasGraphics, then may write its name centred on its
    ''' label point. Corners come from imz when WorkStyle is 4 or 5 and there is a selection,
    ''' otherwise from matching rows of ma.mh.CadData. Only areas with 3 to 30 corners are drawn;
    ''' any other count draws nothing.
    ''' </summary>
    Private Sub DrawSelectedTakakuYuka()
        ' i walks the source rows (imz rows 1 to ina, or ma.mh.CadData rows 1 to LineCount), and j
        ' walks columns 1 and 2 of the current row, which hold x and y.
        Dim i As Integer, j As Integer
        ' Rows 1 to 30 hold one corner each, with x in column 1 and y in column 2. Row 0 is not
        ' used, and 30 is the highest row the corner count can reach.
        Dim b(30, 4)
        ' Px and Py are set only when the first corner is read. The label is drawn only after at
        ' least three corners, so they always hold a value from this call when used. If the
        ' conversion fails, the statement is skipped and the value stays 0.
        Dim Px As Single, Py As Single
        ' Size is an Integer, so the Double from the scaling below is converted back to a whole
        ' number when it is stored.
        Dim Size As Integer
        ' 250 is the size used at a scale factor of 0.04 or below. It also sets the proportion the
        ' shrinking keeps.
        Size = 250

        ' Above a scale factor of 0.04 the font size shrinks in inverse proportion, keeping Size *
        ' scaleFactor near 10 (250 * 0.04). Example: scaleFactor 0.07 gives 250 * 0.04 / 0.07 =
        ' 142.86, which Fix truncates to 142. At 0.04 or below the size stays 250.
        If ma.mh.scaleFactor > 0.04 Then
            ' At large scale factors this reaches 0. For example, at 20 the result is 250 * 0.04 /
            ' 20 = 0.5, which Fix truncates to 0. The Math.Max in the Font call below lifts it to
            ' 1. Font rejects a size of 0, and that call runs before On Error Resume Next takes
            ' effect, so an error there would leave the method.
            Size = Fix(Size * 0.04 / ma.mh.scaleFactor)
        End If

        ' This Font constructor takes Size in points, and the transform on CanvasGraphics still scales the
        ' drawn text.
        Dim kt As Font = New Font(ma.ml.Ό(), Math.Max(1, Size), FontStyle.Regular)

        ' kb starts as the pale fill brush and is swapped for a magenta brush before the label is
        ' drawn. p2 draws the outline. Both are created before any jump to ExitDraw, so the
        ' Dispose calls there always have objects to release.
        Dim kb As SolidBrush, p2 As Pen
        ' The Point array passed to both FillPolygon and DrawPolygon. Its length must equal the
        ' corner count, so each branch below resizes it.
        Dim SidePoint2() As Point
        ' Top-left corner of the label, given in the y-flipped space set up just before
        ' DrawString.
        Dim TextX As Single, TextY As Single

        ' A default StringFormat, used only for measuring. DrawString below is called without it.
        Dim fmt As StringFormat = New StringFormat()
        ' Width and height of the label as measured with kt. Only half of each is used, to centre
        ' the text on Px, Py.
        Dim stringSize As SizeF

        ' Counts the corners collected so far. It is also the row of b that receives the current
        ' corner.
        Dim SonzaiflgY As Integer

        ReDim SidePoint2(2)
        SidePoint2(0) = New Point(-3000, -3000)
        SidePoint2(1) = New Point(-1000, -3000)
        SidePoint2(2) = New Point(-2500, -500)

        ' RGB packs the colour in OLE order and ColorTranslator.FromOle unpacks it, so the fill is
        ' exactly red 255, green 204, blue 255. The outline pen below uses magenta.
        kb = New SolidBrush(ColorTranslator.FromOle(RGB(255, 204, 255)))
        ' Pen(Color) gives a width of 1. GDI+ measures that width in the units of the current
        ' transform on CanvasGraphics.
        p2 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 255)))

        ' From here on, a failing statement is skipped and the next one runs. A corner whose
        ' values cannot be converted to a Point keeps its default (0, 0) in SidePoint2 and the
        ' draw goes on. If DrawString fails, the ScaleTransform after it still runs.
        On Error Resume Next

        ' Nothing is drawn, not even the label, unless both counts are positive.
        If ma.mh.LineCount > 0 And ma.mh.TakakuYukaCount > 0 Then

            ' The count starts from zero. Both branches below then raise it once per accepted row,
            ' and the drawing step reads it to pick the array size.
            SonzaiflgY = 0

            ' WorkStyle 4 or 5 with a selection takes corners from imz rows 1 to ina. Every other
            ' case scans ma.mh.CadData.
            If (ma.mh.WorkStyle = 4 Or ma.mh.WorkStyle = 5) And ma.mh.SentakuTakakuYukaCount > 0 Then

                ' Every row from 1 to ina becomes a corner, in row order, with no filter. Corners
                ' are joined in the order they are read, so rows out of sequence draw a crossed
                ' outline.
                For i = 1 To ina
                    ' The count is raised before the cap check and before the write to b, so the
                    ' check sees the row about to be stored. The check must stay ahead of the
                    ' write, because b(31, j) is past the last row of b.
                    SonzaiflgY = SonzaiflgY + 1

                    ' Reaching 31 ends the method before anything is drawn, so an area with more
                    ' than 30 corners gets no fill, outline or label. b only has rows up to 30, so
                    ' raising this cap needs a larger b and another branch below.
                    If SonzaiflgY = 31 Then
                        ' The jump skips all drawing but still reaches ExitDraw, so the font,
                        ' brush and pen are released.
                        GoTo ExitDraw
                    End If
                    ' Only columns 1 and 2 of b are filled. Columns 0, 3 and 4 stay empty and are
                    ' never read.
                    For j = 1 To 2
                        ' Val reads the leading number from the value's text and gives 0 when
                        ' there is none. Int then rounds down, not toward zero. Example: "12.7"
                        ' becomes 12 and "-3.5" becomes -4.
                        b(SonzaiflgY, j) = Int(Val(imz(i, j)))
                    Next j
                    ' Only the first row supplies the label text, the label flag and the label
                    ' point; later rows add corners only. RoomLabelText and ma.mh.SitumeiHyoji are not
                    ' locals, so these values stay set after the method returns. If no row is
                    ' read, they keep whatever they held before.
                    If SonzaiflgY = 1 Then
                        ' The label text comes from column 5 of the first row. It is the text
                        ' later measured and drawn.
                        RoomLabelText = imz(i, 5)
                        ' Read from column 14 of the same first row. The check after the outline
                        ' tests this value against 1.
                        ma.mh.SitumeiHyoji = imz(i, 14)
                        ' Px and Py are Single, so the label point keeps any fraction, while the
                        ' corners lose theirs to Int. For example, 12.7 stays 12.7 here but
                        ' becomes corner coordinate 12.
                        Px = imz(i, 12)
                        ' Column 13 is the y of the label point, placed later at -Py in the
                        ' flipped space.
                        Py = imz(i, 13)
                    End If
                Next i
            Else
                ' The scan does not stop once an area's corners are found. It keeps going to
                ' LineCount, so matching rows anywhere in the table are counted, including any
                ' past the 30th. Row 0 is not read.
                For i = 1 To ma.mh.LineCount
                    ' A row is taken only when its column 9 equals SentakuTakakuYukaCount, its
                    ' column 8 equals Kaisu, and its column 0 is 500. Matching rows are taken in
                    ' row order, and that is the order the corners are joined.
                    If (ma.mh.CadData(i, 9) = ma.mh.SentakuTakakuYukaCount) And (ma.mh.CadData(i, 8) = ma.mh.Kaisu) And (ma.mh.CadData(i, 0) = 500) Then
                        ' As in the imz branch, the count gives the row of b for this corner.
                        SonzaiflgY = SonzaiflgY + 1
                        ' Same 30-corner cap as in the imz branch: a 31st matching row ends the
                        ' method with nothing drawn.
                        If SonzaiflgY = 31 Then
                            ' Like the jump in the imz branch, this leaves through ExitDraw, so
                            ' disposal still happens.
                            GoTo ExitDraw
                        End If
                        ' Only x and y are copied. The row's other columns affect only the label
                        ' data, and only for the first row.
                        For j = 1 To 2
                            ' Same conversion as in the imz branch: Val takes the leading number
                            ' and Int rounds it down.
                            b(SonzaiflgY, j) = Int(Val(ma.mh.CadData(i, j)))
                        Next j
                        ' The first matching row supplies the label data, as in the imz branch.
                        If SonzaiflgY = 1 Then
                            ' This overwrites RoomLabelText only when a first matching row exists.
                            ' With no match, the value from an earlier call stays.
                            RoomLabelText = ma.mh.CadData(i, 5)
                            ' The value stored in ma.mh.SitumeiHyoji is what the label check after
                            ' the outline tests. It stays in ma.mh after the method returns.
                            ma.mh.SitumeiHyoji = ma.mh.CadData(i, 14)
                            ' Px and Py are read from columns 12 and 13, not worked out from the
                            ' corners, so the label can sit anywhere, even outside the outline.
                            Px = ma.mh.CadData(i, 12)
                            Py = ma.mh.CadData(i, 13)
                        End If
                    End If
                Next i
            End If

            ' A polygon needs at least three corners. With two or fewer, nothing is drawn and no
            ' label is written.
            If SonzaiflgY > 2 Then
                ' Each branch copies b rows 1..N into SidePoint2(0..N-1) and sizes the array to
                ' exactly N. FillPolygon and DrawPolygon use every element, so a longer array
                ' would add stray (0, 0) corners. Counts 3 to 30 are all covered, which matches
                ' the cap of 30 above.
                If SonzaiflgY = 3 Then

                    ' ReDim takes the upper bound, which is one less than the count, and discards
                    ' the old contents. Rows 1 to 3 of b become elements 0 to 2. Example: corners
                    ' (0,0), (300,0) and (0,300) give a right triangle. The b entries are Objects
                    ' holding whole-number Doubles, and they are converted to Integer when each
                    ' Point is built.
                    ReDim SidePoint2(2)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))

                ElseIf SonzaiflgY = 4 Then
                    ' Four corners, e.g. (0,0), (1000,0), (1000,500) and (0,500), give a 1000 by
                    ' 500 rectangle. The corners must be in order around the edge, or the outline
                    ' crosses itself.
                    ReDim SidePoint2(3)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))

                ElseIf SonzaiflgY = 5 Then
                    ' From here on, each branch follows the same pattern as the three- and
                    ' four-corner cases: b row k goes to element k - 1, and the array length
                    ' equals SonzaiflgY.
                    ReDim SidePoint2(4)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))

                ElseIf SonzaiflgY = 6 Then
                    ReDim SidePoint2(5)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))

                ElseIf SonzaiflgY = 7 Then
                    ReDim SidePoint2(6)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))

                ElseIf SonzaiflgY = 8 Then
                    ReDim SidePoint2(7)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))

                ElseIf SonzaiflgY = 9 Then
                    ReDim SidePoint2(8)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))

                ElseIf SonzaiflgY = 10 Then
                    ' Ten corners fill elements 0 to 9. Only b rows 1 to 10 are read, and all of
                    ' them were written in this call because rows are filled without gaps.
                    ReDim SidePoint2(9)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))
                    SidePoint2(9) = New Point(b(10, 1), b(10, 2))

                ElseIf SonzaiflgY = 11 Then
                    ReDim SidePoint2(10)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))
                    SidePoint2(9) = New Point(b(10, 1), b(10, 2))
                    SidePoint2(10) = New Point(b(11, 1), b(11, 2))

                ElseIf SonzaiflgY = 12 Then
                    ReDim SidePoint2(11)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))
                    SidePoint2(9) = New Point(b(10, 1), b(10, 2))
                    SidePoint2(10) = New Point(b(11, 1), b(11, 2))
                    SidePoint2(11) = New Point(b(12, 1), b(12, 2))

                ElseIf SonzaiflgY = 13 Then
                    ReDim SidePoint2(12)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))
                    SidePoint2(9) = New Point(b(10, 1), b(10, 2))
                    SidePoint2(10) = New Point(b(11, 1), b(11, 2))
                    SidePoint2(11) = New Point(b(12, 1), b(12, 2))
                    SidePoint2(12) = New Point(b(13, 1), b(13, 2))

                ElseIf SonzaiflgY = 14 Then
                    ReDim SidePoint2(13)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))
                    SidePoint2(9) = New Point(b(10, 1), b(10, 2))
                    SidePoint2(10) = New Point(b(11, 1), b(11, 2))
                    SidePoint2(11) = New Point(b(12, 1), b(12, 2))
                    SidePoint2(12) = New Point(b(13, 1), b(13, 2))
                    SidePoint2(13) = New Point(b(14, 1), b(14, 2))

                ElseIf SonzaiflgY = 15 Then
                    ReDim SidePoint2(14)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))
                    SidePoint2(9) = New Point(b(10, 1), b(10, 2))
                    SidePoint2(10) = New Point(b(11, 1), b(11, 2))
                    SidePoint2(11) = New Point(b(12, 1), b(12, 2))
                    SidePoint2(12) = New Point(b(13, 1), b(13, 2))
                    SidePoint2(13) = New Point(b(14, 1), b(14, 2))
                    SidePoint2(14) = New Point(b(15, 1), b(15, 2))

                ElseIf SonzaiflgY = 16 Then
                    ReDim SidePoint2(15)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))
                    SidePoint2(9) = New Point(b(10, 1), b(10, 2))
                    SidePoint2(10) = New Point(b(11, 1), b(11, 2))
                    SidePoint2(11) = New Point(b(12, 1), b(12, 2))
                    SidePoint2(12) = New Point(b(13, 1), b(13, 2))
                    SidePoint2(13) = New Point(b(14, 1), b(14, 2))
                    SidePoint2(14) = New Point(b(15, 1), b(15, 2))
                    SidePoint2(15) = New Point(b(16, 1), b(16, 2))

                ElseIf SonzaiflgY = 17 Then
                    ReDim SidePoint2(16)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))
                    SidePoint2(9) = New Point(b(10, 1), b(10, 2))
                    SidePoint2(10) = New Point(b(11, 1), b(11, 2))
                    SidePoint2(11) = New Point(b(12, 1), b(12, 2))
                    SidePoint2(12) = New Point(b(13, 1), b(13, 2))
                    SidePoint2(13) = New Point(b(14, 1), b(14, 2))
                    SidePoint2(14) = New Point(b(15, 1), b(15, 2))
                    SidePoint2(15) = New Point(b(16, 1), b(16, 2))
                    SidePoint2(16) = New Point(b(17, 1), b(17, 2))

                ElseIf SonzaiflgY = 18 Then
                    ReDim SidePoint2(17)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))
                    SidePoint2(9) = New Point(b(10, 1), b(10, 2))
                    SidePoint2(10) = New Point(b(11, 1), b(11, 2))
                    SidePoint2(11) = New Point(b(12, 1), b(12, 2))
                    SidePoint2(12) = New Point(b(13, 1), b(13, 2))
                    SidePoint2(13) = New Point(b(14, 1), b(14, 2))
                    SidePoint2(14) = New Point(b(15, 1), b(15, 2))
                    SidePoint2(15) = New Point(b(16, 1), b(16, 2))
                    SidePoint2(16) = New Point(b(17, 1), b(17, 2))
                    SidePoint2(17) = New Point(b(18, 1), b(18, 2))

                ElseIf SonzaiflgY = 19 Then
                    ReDim SidePoint2(18)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))
                    SidePoint2(9) = New Point(b(10, 1), b(10, 2))
                    SidePoint2(10) = New Point(b(11, 1), b(11, 2))
                    SidePoint2(11) = New Point(b(12, 1), b(12, 2))
                    SidePoint2(12) = New Point(b(13, 1), b(13, 2))
                    SidePoint2(13) = New Point(b(14, 1), b(14, 2))
                    SidePoint2(14) = New Point(b(15, 1), b(15, 2))
                    SidePoint2(15) = New Point(b(16, 1), b(16, 2))
                    SidePoint2(16) = New Point(b(17, 1), b(17, 2))
                    SidePoint2(17) = New Point(b(18, 1), b(18, 2))
                    SidePoint2(18) = New Point(b(19, 1), b(19, 2))

                ElseIf SonzaiflgY = 20 Then
                    ReDim SidePoint2(19)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))
                    SidePoint2(9) = New Point(b(10, 1), b(10, 2))
                    SidePoint2(10) = New Point(b(11, 1), b(11, 2))
                    SidePoint2(11) = New Point(b(12, 1), b(12, 2))
                    SidePoint2(12) = New Point(b(13, 1), b(13, 2))
                    SidePoint2(13) = New Point(b(14, 1), b(14, 2))
                    SidePoint2(14) = New Point(b(15, 1), b(15, 2))
                    SidePoint2(15) = New Point(b(16, 1), b(16, 2))
                    SidePoint2(16) = New Point(b(17, 1), b(17, 2))
                    SidePoint2(17) = New Point(b(18, 1), b(18, 2))
                    SidePoint2(18) = New Point(b(19, 1), b(19, 2))
                    SidePoint2(19) = New Point(b(20, 1), b(20, 2))

                ElseIf SonzaiflgY = 21 Then
                    ReDim SidePoint2(20)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))
                    SidePoint2(9) = New Point(b(10, 1), b(10, 2))
                    SidePoint2(10) = New Point(b(11, 1), b(11, 2))
                    SidePoint2(11) = New Point(b(12, 1), b(12, 2))
                    SidePoint2(12) = New Point(b(13, 1), b(13, 2))
                    SidePoint2(13) = New Point(b(14, 1), b(14, 2))
                    SidePoint2(14) = New Point(b(15, 1), b(15, 2))
                    SidePoint2(15) = New Point(b(16, 1), b(16, 2))
                    SidePoint2(16) = New Point(b(17, 1), b(17, 2))
                    SidePoint2(17) = New Point(b(18, 1), b(18, 2))
                    SidePoint2(18) = New Point(b(19, 1), b(19, 2))
                    SidePoint2(19) = New Point(b(20, 1), b(20, 2))
                    SidePoint2(20) = New Point(b(21, 1), b(21, 2))

                ElseIf SonzaiflgY = 22 Then
                    ReDim SidePoint2(21)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))
                    SidePoint2(9) = New Point(b(10, 1), b(10, 2))
                    SidePoint2(10) = New Point(b(11, 1), b(11, 2))
                    SidePoint2(11) = New Point(b(12, 1), b(12, 2))
                    SidePoint2(12) = New Point(b(13, 1), b(13, 2))
                    SidePoint2(13) = New Point(b(14, 1), b(14, 2))
                    SidePoint2(14) = New Point(b(15, 1), b(15, 2))
                    SidePoint2(15) = New Point(b(16, 1), b(16, 2))
                    SidePoint2(16) = New Point(b(17, 1), b(17, 2))
                    SidePoint2(17) = New Point(b(18, 1), b(18, 2))
                    SidePoint2(18) = New Point(b(19, 1), b(19, 2))
                    SidePoint2(19) = New Point(b(20, 1), b(20, 2))
                    SidePoint2(20) = New Point(b(21, 1), b(21, 2))
                    SidePoint2(21) = New Point(b(22, 1), b(22, 2))

                ElseIf SonzaiflgY = 23 Then
                    ReDim SidePoint2(22)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))
                    SidePoint2(9) = New Point(b(10, 1), b(10, 2))
                    SidePoint2(10) = New Point(b(11, 1), b(11, 2))
                    SidePoint2(11) = New Point(b(12, 1), b(12, 2))
                    SidePoint2(12) = New Point(b(13, 1), b(13, 2))
                    SidePoint2(13) = New Point(b(14, 1), b(14, 2))
                    SidePoint2(14) = New Point(b(15, 1), b(15, 2))
                    SidePoint2(15) = New Point(b(16, 1), b(16, 2))
                    SidePoint2(16) = New Point(b(17, 1), b(17, 2))
                    SidePoint2(17) = New Point(b(18, 1), b(18, 2))
                    SidePoint2(18) = New Point(b(19, 1), b(19, 2))
                    SidePoint2(19) = New Point(b(20, 1), b(20, 2))
                    SidePoint2(20) = New Point(b(21, 1), b(21, 2))
                    SidePoint2(21) = New Point(b(22, 1), b(22, 2))
                    SidePoint2(22) = New Point(b(23, 1), b(23, 2))

                ElseIf SonzaiflgY = 24 Then
                    ReDim SidePoint2(23)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))
                    SidePoint2(9) = New Point(b(10, 1), b(10, 2))
                    SidePoint2(10) = New Point(b(11, 1), b(11, 2))
                    SidePoint2(11) = New Point(b(12, 1), b(12, 2))
                    SidePoint2(12) = New Point(b(13, 1), b(13, 2))
                    SidePoint2(13) = New Point(b(14, 1), b(14, 2))
                    SidePoint2(14) = New Point(b(15, 1), b(15, 2))
                    SidePoint2(15) = New Point(b(16, 1), b(16, 2))
                    SidePoint2(16) = New Point(b(17, 1), b(17, 2))
                    SidePoint2(17) = New Point(b(18, 1), b(18, 2))
                    SidePoint2(18) = New Point(b(19, 1), b(19, 2))
                    SidePoint2(19) = New Point(b(20, 1), b(20, 2))
                    SidePoint2(20) = New Point(b(21, 1), b(21, 2))
                    SidePoint2(21) = New Point(b(22, 1), b(22, 2))
                    SidePoint2(22) = New Point(b(23, 1), b(23, 2))
                    SidePoint2(23) = New Point(b(24, 1), b(24, 2))

                ElseIf SonzaiflgY = 25 Then
                    ReDim SidePoint2(24)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))
                    SidePoint2(9) = New Point(b(10, 1), b(10, 2))
                    SidePoint2(10) = New Point(b(11, 1), b(11, 2))
                    SidePoint2(11) = New Point(b(12, 1), b(12, 2))
                    SidePoint2(12) = New Point(b(13, 1), b(13, 2))
                    SidePoint2(13) = New Point(b(14, 1), b(14, 2))
                    SidePoint2(14) = New Point(b(15, 1), b(15, 2))
                    SidePoint2(15) = New Point(b(16, 1), b(16, 2))
                    SidePoint2(16) = New Point(b(17, 1), b(17, 2))
                    SidePoint2(17) = New Point(b(18, 1), b(18, 2))
                    SidePoint2(18) = New Point(b(19, 1), b(19, 2))
                    SidePoint2(19) = New Point(b(20, 1), b(20, 2))
                    SidePoint2(20) = New Point(b(21, 1), b(21, 2))
                    SidePoint2(21) = New Point(b(22, 1), b(22, 2))
                    SidePoint2(22) = New Point(b(23, 1), b(23, 2))
                    SidePoint2(23) = New Point(b(24, 1), b(24, 2))
                    SidePoint2(24) = New Point(b(25, 1), b(25, 2))

                ElseIf SonzaiflgY = 26 Then
                    ReDim SidePoint2(25)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))
                    SidePoint2(9) = New Point(b(10, 1), b(10, 2))
                    SidePoint2(10) = New Point(b(11, 1), b(11, 2))
                    SidePoint2(11) = New Point(b(12, 1), b(12, 2))
                    SidePoint2(12) = New Point(b(13, 1), b(13, 2))
                    SidePoint2(13) = New Point(b(14, 1), b(14, 2))
                    SidePoint2(14) = New Point(b(15, 1), b(15, 2))
                    SidePoint2(15) = New Point(b(16, 1), b(16, 2))
                    SidePoint2(16) = New Point(b(17, 1), b(17, 2))
                    SidePoint2(17) = New Point(b(18, 1), b(18, 2))
                    SidePoint2(18) = New Point(b(19, 1), b(19, 2))
                    SidePoint2(19) = New Point(b(20, 1), b(20, 2))
                    SidePoint2(20) = New Point(b(21, 1), b(21, 2))
                    SidePoint2(21) = New Point(b(22, 1), b(22, 2))
                    SidePoint2(22) = New Point(b(23, 1), b(23, 2))
                    SidePoint2(23) = New Point(b(24, 1), b(24, 2))
                    SidePoint2(24) = New Point(b(25, 1), b(25, 2))
                    SidePoint2(25) = New Point(b(26, 1), b(26, 2))

                ElseIf SonzaiflgY = 27 Then
                    ReDim SidePoint2(26)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))
                    SidePoint2(9) = New Point(b(10, 1), b(10, 2))
                    SidePoint2(10) = New Point(b(11, 1), b(11, 2))
                    SidePoint2(11) = New Point(b(12, 1), b(12, 2))
                    SidePoint2(12) = New Point(b(13, 1), b(13, 2))
                    SidePoint2(13) = New Point(b(14, 1), b(14, 2))
                    SidePoint2(14) = New Point(b(15, 1), b(15, 2))
                    SidePoint2(15) = New Point(b(16, 1), b(16, 2))
                    SidePoint2(16) = New Point(b(17, 1), b(17, 2))
                    SidePoint2(17) = New Point(b(18, 1), b(18, 2))
                    SidePoint2(18) = New Point(b(19, 1), b(19, 2))
                    SidePoint2(19) = New Point(b(20, 1), b(20, 2))
                    SidePoint2(20) = New Point(b(21, 1), b(21, 2))
                    SidePoint2(21) = New Point(b(22, 1), b(22, 2))
                    SidePoint2(22) = New Point(b(23, 1), b(23, 2))
                    SidePoint2(23) = New Point(b(24, 1), b(24, 2))
                    SidePoint2(24) = New Point(b(25, 1), b(25, 2))
                    SidePoint2(25) = New Point(b(26, 1), b(26, 2))
                    SidePoint2(26) = New Point(b(27, 1), b(27, 2))

                ElseIf SonzaiflgY = 28 Then
                    ReDim SidePoint2(27)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))
                    SidePoint2(9) = New Point(b(10, 1), b(10, 2))
                    SidePoint2(10) = New Point(b(11, 1), b(11, 2))
                    SidePoint2(11) = New Point(b(12, 1), b(12, 2))
                    SidePoint2(12) = New Point(b(13, 1), b(13, 2))
                    SidePoint2(13) = New Point(b(14, 1), b(14, 2))
                    SidePoint2(14) = New Point(b(15, 1), b(15, 2))
                    SidePoint2(15) = New Point(b(16, 1), b(16, 2))
                    SidePoint2(16) = New Point(b(17, 1), b(17, 2))
                    SidePoint2(17) = New Point(b(18, 1), b(18, 2))
                    SidePoint2(18) = New Point(b(19, 1), b(19, 2))
                    SidePoint2(19) = New Point(b(20, 1), b(20, 2))
                    SidePoint2(20) = New Point(b(21, 1), b(21, 2))
                    SidePoint2(21) = New Point(b(22, 1), b(22, 2))
                    SidePoint2(22) = New Point(b(23, 1), b(23, 2))
                    SidePoint2(23) = New Point(b(24, 1), b(24, 2))
                    SidePoint2(24) = New Point(b(25, 1), b(25, 2))
                    SidePoint2(25) = New Point(b(26, 1), b(26, 2))
                    SidePoint2(26) = New Point(b(27, 1), b(27, 2))
                    SidePoint2(27) = New Point(b(28, 1), b(28, 2))

                ElseIf SonzaiflgY = 29 Then
                    ReDim SidePoint2(28)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))
                    SidePoint2(9) = New Point(b(10, 1), b(10, 2))
                    SidePoint2(10) = New Point(b(11, 1), b(11, 2))
                    SidePoint2(11) = New Point(b(12, 1), b(12, 2))
                    SidePoint2(12) = New Point(b(13, 1), b(13, 2))
                    SidePoint2(13) = New Point(b(14, 1), b(14, 2))
                    SidePoint2(14) = New Point(b(15, 1), b(15, 2))
                    SidePoint2(15) = New Point(b(16, 1), b(16, 2))
                    SidePoint2(16) = New Point(b(17, 1), b(17, 2))
                    SidePoint2(17) = New Point(b(18, 1), b(18, 2))
                    SidePoint2(18) = New Point(b(19, 1), b(19, 2))
                    SidePoint2(19) = New Point(b(20, 1), b(20, 2))
                    SidePoint2(20) = New Point(b(21, 1), b(21, 2))
                    SidePoint2(21) = New Point(b(22, 1), b(22, 2))
                    SidePoint2(22) = New Point(b(23, 1), b(23, 2))
                    SidePoint2(23) = New Point(b(24, 1), b(24, 2))
                    SidePoint2(24) = New Point(b(25, 1), b(25, 2))
                    SidePoint2(25) = New Point(b(26, 1), b(26, 2))
                    SidePoint2(26) = New Point(b(27, 1), b(27, 2))
                    SidePoint2(27) = New Point(b(28, 1), b(28, 2))
                    SidePoint2(28) = New Point(b(29, 1), b(29, 2))

                ElseIf SonzaiflgY = 30 Then
                    ' The largest case. It reads row 30, the last row of b, so no count above 30
                    ' could be stored without a larger b.
                    ReDim SidePoint2(29)
                    SidePoint2(0) = New Point(b(1, 1), b(1, 2))
                    SidePoint2(1) = New Point(b(2, 1), b(2, 2))
                    SidePoint2(2) = New Point(b(3, 1), b(3, 2))
                    SidePoint2(3) = New Point(b(4, 1), b(4, 2))
                    SidePoint2(4) = New Point(b(5, 1), b(5, 2))
                    SidePoint2(5) = New Point(b(6, 1), b(6, 2))
                    SidePoint2(6) = New Point(b(7, 1), b(7, 2))
                    SidePoint2(7) = New Point(b(8, 1), b(8, 2))
                    SidePoint2(8) = New Point(b(9, 1), b(9, 2))
                    SidePoint2(9) = New Point(b(10, 1), b(10, 2))
                    SidePoint2(10) = New Point(b(11, 1), b(11, 2))
                    SidePoint2(11) = New Point(b(12, 1), b(12, 2))
                    SidePoint2(12) = New Point(b(13, 1), b(13, 2))
                    SidePoint2(13) = New Point(b(14, 1), b(14, 2))
                    SidePoint2(14) = New Point(b(15, 1), b(15, 2))
                    SidePoint2(15) = New Point(b(16, 1), b(16, 2))
                    SidePoint2(16) = New Point(b(17, 1), b(17, 2))
                    SidePoint2(17) = New Point(b(18, 1), b(18, 2))
                    SidePoint2(18) = New Point(b(19, 1), b(19, 2))
                    SidePoint2(19) = New Point(b(20, 1), b(20, 2))
                    SidePoint2(20) = New Point(b(21, 1), b(21, 2))
                    SidePoint2(21) = New Point(b(22, 1), b(22, 2))
                    SidePoint2(22) = New Point(b(23, 1), b(23, 2))
                    SidePoint2(23) = New Point(b(24, 1), b(24, 2))
                    SidePoint2(24) = New Point(b(25, 1), b(25, 2))
                    SidePoint2(25) = New Point(b(26, 1), b(26, 2))
                    SidePoint2(26) = New Point(b(27, 1), b(27, 2))
                    SidePoint2(27) = New Point(b(28, 1), b(28, 2))
                    SidePoint2(28) = New Point(b(29, 1), b(29, 2))
                    SidePoint2(29) = New Point(b(30, 1), b(30, 2))

                End If

                ' Winding fills every region the outline encloses, including parts where the
                ' outline crosses itself. Alternate would leave those overlapping parts unfilled.
                CanvasGraphics.FillPolygon(kb, SidePoint2, System.Drawing.Drawing2D.FillMode.Winding)
                ' The outline is drawn after the fill so the fill cannot cover it. DrawPolygon
                ' joins the last corner back to the first, so the first corner is not repeated in
                ' the array.
                CanvasGraphics.DrawPolygon(p2, SidePoint2)

                ' With the menu item unchecked, the method ends after the outline. The area is
                ' still drawn but gets no label.
                If 部屋名表示ToolStripMenuItem.Checked = False Then
                    ' The jump goes to ExitDraw, so the brush, pen and font are still released.
                    ' RoomLabelText and ma.mh.SitumeiHyoji were already set by the corner scan.
                    GoTo ExitDraw
                End If

                ' A value of 1 suppresses the label; any other value draws it. The value comes
                ' from column 14 of the first corner row read in this call.
                If ma.mh.SitumeiHyoji = 1 Then
                Else

                    ' Flips the y axis for the label only. The text is placed at -Py in the
                    ' flipped space, which lands on Py in the previous coordinates. The second
                    ' ScaleTransform(1, -1) after DrawString undoes this, so the two calls must
                    ' stay paired or everything drawn later on CanvasGraphics is mirrored.
                    CanvasGraphics.ScaleTransform(1, -1)

                    ' The label uses the same magenta as the outline. kb is replaced here, so the
                    ' fill brush is not used after this point.
                    kb.Dispose()
                    ' The old fill brush was disposed on the line before because ExitDraw disposes
                    ' only the brush kb holds at the end. This magenta brush is the one released
                    ' there when a label is drawn.
                    kb = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 255)))
                    ' 3000 is the maximum layout width given to MeasureString. The text is
                    ' measured with kt, the same font used to draw it.
                    stringSize = CanvasGraphics.MeasureString(RoomLabelText, kt, 3000, fmt)
                    ' Centres the text horizontally on Px. Example: Px = 1000 and a measured width
                    ' of 181 give Math.Round(90.5, 0) = 90, because midpoints round to even, so
                    ' TextX = 910.
                    TextX = CSng(Px - Math.Round(stringSize.Width / 2, 0))
                    ' DrawString takes the top-left corner, so half the height is subtracted from
                    ' -Py to centre the text vertically. Example: Py = 2000 and a height of 60
                    ' give TextY = -2030.
                    TextY = CSng(-Py - Math.Round(stringSize.Height / 2, 0))
                    ' DrawString at a point does not wrap the text. The measurement above wraps at
                    ' 3000, so the centring matches the drawn text only for labels that fit on one
                    ' line within that width.
                    CanvasGraphics.DrawString(RoomLabelText, kt, kb, TextX, TextY)
                    CanvasGraphics.ScaleTransform(1, -1)
                End If
            End If
        End If
' ExitDraw is reached in four ways: by falling through after drawing, and by the three jumps (the
' two 30-corner caps and the unchecked menu item).
ExitDraw:
        ' kt is the font made at the start, used only for measuring and drawing the label.
        kt.Dispose()
        ' Depending on the path taken, kb is either the fill brush or the magenta label brush.
        ' Either way it is the only brush still undisposed.
        kb.Dispose()
        ' p2 is disposed here on every path, including both early exits, since it is created
        ' before any of them.
        p2.Dispose()
    End Sub

End Class
