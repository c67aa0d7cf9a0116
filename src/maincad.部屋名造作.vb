' Fills and outlines one polygon per group of rows in imz, then, while the 部屋名表示 menu item is
' checked, centres a text label on each polygon, drawing straight onto CanvasGraphics. For each
' group number m from 1 to ma.mh.ItijiTakakuYukaCount, it scans rows 1 to ina and gathers the rows
' whose column 0 is 500, column 8 equals ma.mh.Kaisu and column 9 equals m. It takes these rows in
' row order, and their columns 1 and 2 become the polygon's vertices. The first such row also
' supplies the label text, the label anchor and the hide flag. A group is drawn only when it has 3
' to 30 rows: fewer are passed over and 31 or more are skipped whole. The font, pen and string
' format are created once, the brush is remade each time its colour changes, and all four are
' disposed after the last group.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing, but it has side effects beyond drawing.
    ''' RoomLabelText and ma.mh.SitumeiHyoji are written from the first matching row of each group
    ''' that has one. After the call they therefore hold the values of the last such group, and
    ''' other code reading them will see those values. Each Y mirror applied for label text is
    ''' followed by a second one, so the pair leaves the CanvasGraphics transform as the polygons
    ''' use it.
    ''' </summary>
    Private Sub 部屋名造作()
        '▼部屋名造作(Sub名)-------------------------------------------
        '
        '   機能      :部屋名造作を制御する。
        '   返り値    :なし
        '   備考      : 流用
        '
        '--------------------------------------------------------------

        Dim P(30, 4) As Object
        ' Label anchor taken from columns 12 and 13 of a group's first matching row. The label is
        ' centred on this point, in the same coordinates as the vertices.
        Dim ix As Single, jy As Single
        ' i picks column 1 or 2, k counts the current group's matched rows and so its vertices, n
        ' walks the imz rows, and m is the group number being matched against column 9.
        Dim i As Integer, k As Integer, n As Integer, m As Integer

        ' Font size passed to the Font constructor below. With no unit given, the constructor
        ' measures it in points, so the scaled value sets how large the label text is on the
        ' canvas.
        Dim honmojut As Integer

        honmojut = 250
        ' Keeps size × scaleFactor near 10 once the scale passes 0.04. For example, 0.08 gives
        ' Fix(125) = 125 and 0.5 gives 20. At or below 0.04 the size stays 250. Above 10 Fix gives
        ' 0, so the size is raised to at least 1.
        If ma.mh.scaleFactor > 0.04 Then honmojut = Math.Max(1, Fix(honmojut * 0.04 / ma.mh.scaleFactor))

        ' One Font serves every label, both for MeasureString and for DrawString. Because both use
        ' the same font, the measured box matches the drawn text for a single line. Its face name
        ' comes from ma.ml.tateFontName(), and it is disposed only once, at the end of the method.
        Dim da As New Font(ma.ml.tateFontName(), honmojut, FontStyle.Regular)

        ' Kb carries the vertices handed to FillPolygon and DrawPolygon. Both calls use every
        ' element of the array, so before each draw Kb is redimensioned to exactly k points. A
        ' spare element would add a stray vertex at (0, 0). B is switched between the fill colour
        ' and the label colour, while pen1 stays the outline colour throughout.
        Dim Kb(2) As Point, B As SolidBrush, pen1 As Pen

        ' Created with default settings and passed to MeasureString when each label is sized. It
        ' is disposed together with the other drawing objects after all groups.
        Dim sf1 As New System.Drawing.StringFormat() '日本語文字列用の　重要な命令 見えにくい
        'The StringFormat class is used to add more 
        'configurations to how the String object will be displayed.

        Dim sze As SizeF

        Kb(0) = New Point(-3000, -3000)
        Kb(1) = New Point(-1000, -3000)
        Kb(2) = New Point(-2500, -500)

        ' RGB packs red + green × 256 + blue × 65536 into an OLE colour, and
        ' ColorTranslator.FromOle unpacks it into a Color. For example, RGB(255, 204, 255) = 255 +
        ' 52224 + 16711680 = 16764159, a light pink used for the fill. RGB(255, 0, 255) on the
        ' next line gives the magenta used for the outline and, later, for label text.
        B = New SolidBrush(ColorTranslator.FromOle(RGB(255, 204, 255)))
        pen1 = New Pen(ColorTranslator.FromOle(RGB(255, 0, 255)))

        ' From here on, any runtime error is ignored and execution continues with the next
        ' statement. A bad cell in imz or a failed drawing call therefore does not stop the loop
        ' over groups, and the disposals at the end are still reached.
        On Error Resume Next
        ' All three counters must be positive or nothing is drawn and the method goes straight to
        ' disposal. VB's And evaluates every operand rather than stopping at the first false one.
        If ma.mh.LineCount > 0 And ma.mh.TakakuYukaCount > 0 And ma.mh.ItijiTakakuYukaCount > 0 Then

            '選択処理
            For m = 1 To ma.mh.ItijiTakakuYukaCount
                ' Restart the vertex count for each room. RoomLabelText, ix, jy and SitumeiHyoji are not
                ' reset, but they are only used when this room reaches at least 3 vertices, and by
                ' then row 1 has replaced them.
                k = 0

                ' Every group rescans all ina rows, so the work grows as ItijiTakakuYukaCount ×
                ' ina. Matching rows are collected in ascending row order, and that order becomes
                ' the order in which the polygon's edges join its vertices.
                For n = 1 To ina

                    ' A row belongs to group m only when all three tests hold. For example, with
                    ' ma.mh.Kaisu = 2 and m = 3, a row whose columns 0, 8 and 9 hold 500, 2 and 3
                    ' is taken, while the same row with 501 in column 0 is ignored.
                    If imz(n, 9) = m And imz(n, 8) = ma.mh.Kaisu And imz(n, 0) = 500 Then

                        ' k now equals the number of matched rows for this group, and that number
                        ' is also the P row that receives this vertex.
                        k = k + 1
                        ' A 31st match leaves the scan and jumps to OutOf, so the whole group is
                        ' left undrawn, not drawn with its first 30 vertices. Its label fields
                        ' were already taken from its first row. The test runs before P is
                        ' written, which keeps every write inside P's 30 vertex rows.
                        If k = 31 Then GoTo OutOf

                        For i = 1 To 2
                            ' Val reads the leading number from the cell, and Int rounds down
                            ' toward negative infinity. For example, "12.7" gives 12 and "-3.2"
                            ' gives -4. A cell with no leading number gives 0, which becomes a
                            ' vertex coordinate of 0.
                            P(k, i) = Int(Val(imz(n, i)))
                        Next i

                        ' Only the first matching row supplies the label text, the hide flag and
                        ' the anchor. Every later row of the group contributes a vertex and
                        ' nothing else.
                        If k = 1 Then
                            ' RoomLabelText is not declared in this method, so the value set here
                            ' outlives the call. It is the text that MeasureString sizes and
                            ' DrawString draws for this group.
                            RoomLabelText = imz(n, 5)

                            ' The flag is stored in ma.mh rather than in a local, so it is shared
                            ' state that other code can read after this method returns. A value of
                            ' 1 suppresses this group's label further down, while its polygon is
                            ' still drawn.
                            ma.mh.SitumeiHyoji = imz(n, 14)

                            ' Columns 12 and 13 are converted to Single on assignment. The anchor
                            ' uses the same coordinates as the vertices and is negated in y only
                            ' once the text mirror is in place.
                            ix = imz(n, 12)
                            jy = imz(n, 13)

                        End If

                    End If
                Next n

                ' Fewer than three rows cannot enclose an area, so such groups get no fill, no
                ' outline and no label. Inside this block k lies between 3 and 30, because a 31st
                ' match has already left the scan.
                If k > 2 Then
                    ' Each branch redimensions Kb to exactly k points and copies P rows 1 to k
                    ' into Kb(0) to Kb(k - 1), shifting the index down by one. For example, k = 4
                    ' fills Kb(0) to Kb(3) from P(1) to P(4). ReDim without Preserve discards the
                    ' previous group's points, and every branch writes every element.
                    If k = 3 Then
                        ReDim Kb(2)
                        ' New Point takes Integer arguments, so each boxed Double in P is
                        ' converted here. A value outside the Integer range raises an error that
                        ' On Error Resume Next skips, which leaves that element at the (0, 0) it
                        ' received from ReDim.
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                    ElseIf k = 4 Then
                        ReDim Kb(3)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                    ElseIf k = 5 Then
                        ReDim Kb(4)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                    ElseIf k = 6 Then
                        ReDim Kb(5)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                    ElseIf k = 7 Then
                        ReDim Kb(6)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                    ElseIf k = 8 Then
                        ReDim Kb(7)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                    ElseIf k = 9 Then
                        ReDim Kb(8)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                    ElseIf k = 10 Then
                        ReDim Kb(9)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                        Kb(9) = New Point(P(10, 1), P(10, 2))
                    ElseIf k = 11 Then
                        ReDim Kb(10)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                        Kb(9) = New Point(P(10, 1), P(10, 2))
                        Kb(10) = New Point(P(11, 1), P(11, 2))
                    ElseIf k = 12 Then
                        ReDim Kb(11)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                        Kb(9) = New Point(P(10, 1), P(10, 2))
                        Kb(10) = New Point(P(11, 1), P(11, 2))
                        Kb(11) = New Point(P(12, 1), P(12, 2))
                    ElseIf k = 13 Then
                        ReDim Kb(12)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                        Kb(9) = New Point(P(10, 1), P(10, 2))
                        Kb(10) = New Point(P(11, 1), P(11, 2))
                        Kb(11) = New Point(P(12, 1), P(12, 2))
                        Kb(12) = New Point(P(13, 1), P(13, 2))
                    ElseIf k = 14 Then
                        ReDim Kb(13)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                        Kb(9) = New Point(P(10, 1), P(10, 2))
                        Kb(10) = New Point(P(11, 1), P(11, 2))
                        Kb(11) = New Point(P(12, 1), P(12, 2))
                        Kb(12) = New Point(P(13, 1), P(13, 2))
                        Kb(13) = New Point(P(14, 1), P(14, 2))
                    ElseIf k = 15 Then
                        ReDim Kb(14)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                        Kb(9) = New Point(P(10, 1), P(10, 2))
                        Kb(10) = New Point(P(11, 1), P(11, 2))
                        Kb(11) = New Point(P(12, 1), P(12, 2))
                        Kb(12) = New Point(P(13, 1), P(13, 2))
                        Kb(13) = New Point(P(14, 1), P(14, 2))
                        Kb(14) = New Point(P(15, 1), P(15, 2))
                    ElseIf k = 16 Then
                        ReDim Kb(15)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                        Kb(9) = New Point(P(10, 1), P(10, 2))
                        Kb(10) = New Point(P(11, 1), P(11, 2))
                        Kb(11) = New Point(P(12, 1), P(12, 2))
                        Kb(12) = New Point(P(13, 1), P(13, 2))
                        Kb(13) = New Point(P(14, 1), P(14, 2))
                        Kb(14) = New Point(P(15, 1), P(15, 2))
                        Kb(15) = New Point(P(16, 1), P(16, 2))
                    ElseIf k = 17 Then
                        ReDim Kb(16)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                        Kb(9) = New Point(P(10, 1), P(10, 2))
                        Kb(10) = New Point(P(11, 1), P(11, 2))
                        Kb(11) = New Point(P(12, 1), P(12, 2))
                        Kb(12) = New Point(P(13, 1), P(13, 2))
                        Kb(13) = New Point(P(14, 1), P(14, 2))
                        Kb(14) = New Point(P(15, 1), P(15, 2))
                        Kb(15) = New Point(P(16, 1), P(16, 2))
                        Kb(16) = New Point(P(17, 1), P(17, 2))
                    ElseIf k = 18 Then
                        ReDim Kb(17)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                        Kb(9) = New Point(P(10, 1), P(10, 2))
                        Kb(10) = New Point(P(11, 1), P(11, 2))
                        Kb(11) = New Point(P(12, 1), P(12, 2))
                        Kb(12) = New Point(P(13, 1), P(13, 2))
                        Kb(13) = New Point(P(14, 1), P(14, 2))
                        Kb(14) = New Point(P(15, 1), P(15, 2))
                        Kb(15) = New Point(P(16, 1), P(16, 2))
                        Kb(16) = New Point(P(17, 1), P(17, 2))
                        Kb(17) = New Point(P(18, 1), P(18, 2))
                    ElseIf k = 19 Then
                        ReDim Kb(18)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                        Kb(9) = New Point(P(10, 1), P(10, 2))
                        Kb(10) = New Point(P(11, 1), P(11, 2))
                        Kb(11) = New Point(P(12, 1), P(12, 2))
                        Kb(12) = New Point(P(13, 1), P(13, 2))
                        Kb(13) = New Point(P(14, 1), P(14, 2))
                        Kb(14) = New Point(P(15, 1), P(15, 2))
                        Kb(15) = New Point(P(16, 1), P(16, 2))
                        Kb(16) = New Point(P(17, 1), P(17, 2))
                        Kb(17) = New Point(P(18, 1), P(18, 2))
                        Kb(18) = New Point(P(19, 1), P(19, 2))
                    ElseIf k = 20 Then
                        ReDim Kb(19)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                        Kb(9) = New Point(P(10, 1), P(10, 2))
                        Kb(10) = New Point(P(11, 1), P(11, 2))
                        Kb(11) = New Point(P(12, 1), P(12, 2))
                        Kb(12) = New Point(P(13, 1), P(13, 2))
                        Kb(13) = New Point(P(14, 1), P(14, 2))
                        Kb(14) = New Point(P(15, 1), P(15, 2))
                        Kb(15) = New Point(P(16, 1), P(16, 2))
                        Kb(16) = New Point(P(17, 1), P(17, 2))
                        Kb(17) = New Point(P(18, 1), P(18, 2))
                        Kb(18) = New Point(P(19, 1), P(19, 2))
                        Kb(19) = New Point(P(20, 1), P(20, 2))
                    ElseIf k = 21 Then
                        ReDim Kb(20)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                        Kb(9) = New Point(P(10, 1), P(10, 2))
                        Kb(10) = New Point(P(11, 1), P(11, 2))
                        Kb(11) = New Point(P(12, 1), P(12, 2))
                        Kb(12) = New Point(P(13, 1), P(13, 2))
                        Kb(13) = New Point(P(14, 1), P(14, 2))
                        Kb(14) = New Point(P(15, 1), P(15, 2))
                        Kb(15) = New Point(P(16, 1), P(16, 2))
                        Kb(16) = New Point(P(17, 1), P(17, 2))
                        Kb(17) = New Point(P(18, 1), P(18, 2))
                        Kb(18) = New Point(P(19, 1), P(19, 2))
                        Kb(19) = New Point(P(20, 1), P(20, 2))
                        Kb(20) = New Point(P(21, 1), P(21, 2))
                    ElseIf k = 22 Then
                        ReDim Kb(21)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                        Kb(9) = New Point(P(10, 1), P(10, 2))
                        Kb(10) = New Point(P(11, 1), P(11, 2))
                        Kb(11) = New Point(P(12, 1), P(12, 2))
                        Kb(12) = New Point(P(13, 1), P(13, 2))
                        Kb(13) = New Point(P(14, 1), P(14, 2))
                        Kb(14) = New Point(P(15, 1), P(15, 2))
                        Kb(15) = New Point(P(16, 1), P(16, 2))
                        Kb(16) = New Point(P(17, 1), P(17, 2))
                        Kb(17) = New Point(P(18, 1), P(18, 2))
                        Kb(18) = New Point(P(19, 1), P(19, 2))
                        Kb(19) = New Point(P(20, 1), P(20, 2))
                        Kb(20) = New Point(P(21, 1), P(21, 2))
                        Kb(21) = New Point(P(22, 1), P(22, 2))
                    ElseIf k = 23 Then
                        ReDim Kb(22)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                        Kb(9) = New Point(P(10, 1), P(10, 2))
                        Kb(10) = New Point(P(11, 1), P(11, 2))
                        Kb(11) = New Point(P(12, 1), P(12, 2))
                        Kb(12) = New Point(P(13, 1), P(13, 2))
                        Kb(13) = New Point(P(14, 1), P(14, 2))
                        Kb(14) = New Point(P(15, 1), P(15, 2))
                        Kb(15) = New Point(P(16, 1), P(16, 2))
                        Kb(16) = New Point(P(17, 1), P(17, 2))
                        Kb(17) = New Point(P(18, 1), P(18, 2))
                        Kb(18) = New Point(P(19, 1), P(19, 2))
                        Kb(19) = New Point(P(20, 1), P(20, 2))
                        Kb(20) = New Point(P(21, 1), P(21, 2))
                        Kb(21) = New Point(P(22, 1), P(22, 2))
                        Kb(22) = New Point(P(23, 1), P(23, 2))
                    ElseIf k = 24 Then
                        ReDim Kb(23)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                        Kb(9) = New Point(P(10, 1), P(10, 2))
                        Kb(10) = New Point(P(11, 1), P(11, 2))
                        Kb(11) = New Point(P(12, 1), P(12, 2))
                        Kb(12) = New Point(P(13, 1), P(13, 2))
                        Kb(13) = New Point(P(14, 1), P(14, 2))
                        Kb(14) = New Point(P(15, 1), P(15, 2))
                        Kb(15) = New Point(P(16, 1), P(16, 2))
                        Kb(16) = New Point(P(17, 1), P(17, 2))
                        Kb(17) = New Point(P(18, 1), P(18, 2))
                        Kb(18) = New Point(P(19, 1), P(19, 2))
                        Kb(19) = New Point(P(20, 1), P(20, 2))
                        Kb(20) = New Point(P(21, 1), P(21, 2))
                        Kb(21) = New Point(P(22, 1), P(22, 2))
                        Kb(22) = New Point(P(23, 1), P(23, 2))
                        Kb(23) = New Point(P(24, 1), P(24, 2))
                    ElseIf k = 25 Then
                        ReDim Kb(24)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                        Kb(9) = New Point(P(10, 1), P(10, 2))
                        Kb(10) = New Point(P(11, 1), P(11, 2))
                        Kb(11) = New Point(P(12, 1), P(12, 2))
                        Kb(12) = New Point(P(13, 1), P(13, 2))
                        Kb(13) = New Point(P(14, 1), P(14, 2))
                        Kb(14) = New Point(P(15, 1), P(15, 2))
                        Kb(15) = New Point(P(16, 1), P(16, 2))
                        Kb(16) = New Point(P(17, 1), P(17, 2))
                        Kb(17) = New Point(P(18, 1), P(18, 2))
                        Kb(18) = New Point(P(19, 1), P(19, 2))
                        Kb(19) = New Point(P(20, 1), P(20, 2))
                        Kb(20) = New Point(P(21, 1), P(21, 2))
                        Kb(21) = New Point(P(22, 1), P(22, 2))
                        Kb(22) = New Point(P(23, 1), P(23, 2))
                        Kb(23) = New Point(P(24, 1), P(24, 2))
                        Kb(24) = New Point(P(25, 1), P(25, 2))
                    ElseIf k = 26 Then
                        ReDim Kb(25)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                        Kb(9) = New Point(P(10, 1), P(10, 2))
                        Kb(10) = New Point(P(11, 1), P(11, 2))
                        Kb(11) = New Point(P(12, 1), P(12, 2))
                        Kb(12) = New Point(P(13, 1), P(13, 2))
                        Kb(13) = New Point(P(14, 1), P(14, 2))
                        Kb(14) = New Point(P(15, 1), P(15, 2))
                        Kb(15) = New Point(P(16, 1), P(16, 2))
                        Kb(16) = New Point(P(17, 1), P(17, 2))
                        Kb(17) = New Point(P(18, 1), P(18, 2))
                        Kb(18) = New Point(P(19, 1), P(19, 2))
                        Kb(19) = New Point(P(20, 1), P(20, 2))
                        Kb(20) = New Point(P(21, 1), P(21, 2))
                        Kb(21) = New Point(P(22, 1), P(22, 2))
                        Kb(22) = New Point(P(23, 1), P(23, 2))
                        Kb(23) = New Point(P(24, 1), P(24, 2))
                        Kb(24) = New Point(P(25, 1), P(25, 2))
                        Kb(25) = New Point(P(26, 1), P(26, 2))
                    ElseIf k = 27 Then
                        ReDim Kb(26)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                        Kb(9) = New Point(P(10, 1), P(10, 2))
                        Kb(10) = New Point(P(11, 1), P(11, 2))
                        Kb(11) = New Point(P(12, 1), P(12, 2))
                        Kb(12) = New Point(P(13, 1), P(13, 2))
                        Kb(13) = New Point(P(14, 1), P(14, 2))
                        Kb(14) = New Point(P(15, 1), P(15, 2))
                        Kb(15) = New Point(P(16, 1), P(16, 2))
                        Kb(16) = New Point(P(17, 1), P(17, 2))
                        Kb(17) = New Point(P(18, 1), P(18, 2))
                        Kb(18) = New Point(P(19, 1), P(19, 2))
                        Kb(19) = New Point(P(20, 1), P(20, 2))
                        Kb(20) = New Point(P(21, 1), P(21, 2))
                        Kb(21) = New Point(P(22, 1), P(22, 2))
                        Kb(22) = New Point(P(23, 1), P(23, 2))
                        Kb(23) = New Point(P(24, 1), P(24, 2))
                        Kb(24) = New Point(P(25, 1), P(25, 2))
                        Kb(25) = New Point(P(26, 1), P(26, 2))
                        Kb(26) = New Point(P(27, 1), P(27, 2))
                    ElseIf k = 28 Then
                        ReDim Kb(27)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                        Kb(9) = New Point(P(10, 1), P(10, 2))
                        Kb(10) = New Point(P(11, 1), P(11, 2))
                        Kb(11) = New Point(P(12, 1), P(12, 2))
                        Kb(12) = New Point(P(13, 1), P(13, 2))
                        Kb(13) = New Point(P(14, 1), P(14, 2))
                        Kb(14) = New Point(P(15, 1), P(15, 2))
                        Kb(15) = New Point(P(16, 1), P(16, 2))
                        Kb(16) = New Point(P(17, 1), P(17, 2))
                        Kb(17) = New Point(P(18, 1), P(18, 2))
                        Kb(18) = New Point(P(19, 1), P(19, 2))
                        Kb(19) = New Point(P(20, 1), P(20, 2))
                        Kb(20) = New Point(P(21, 1), P(21, 2))
                        Kb(21) = New Point(P(22, 1), P(22, 2))
                        Kb(22) = New Point(P(23, 1), P(23, 2))
                        Kb(23) = New Point(P(24, 1), P(24, 2))
                        Kb(24) = New Point(P(25, 1), P(25, 2))
                        Kb(25) = New Point(P(26, 1), P(26, 2))
                        Kb(26) = New Point(P(27, 1), P(27, 2))
                        Kb(27) = New Point(P(28, 1), P(28, 2))
                    ElseIf k = 29 Then
                        ReDim Kb(28)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                        Kb(9) = New Point(P(10, 1), P(10, 2))
                        Kb(10) = New Point(P(11, 1), P(11, 2))
                        Kb(11) = New Point(P(12, 1), P(12, 2))
                        Kb(12) = New Point(P(13, 1), P(13, 2))
                        Kb(13) = New Point(P(14, 1), P(14, 2))
                        Kb(14) = New Point(P(15, 1), P(15, 2))
                        Kb(15) = New Point(P(16, 1), P(16, 2))
                        Kb(16) = New Point(P(17, 1), P(17, 2))
                        Kb(17) = New Point(P(18, 1), P(18, 2))
                        Kb(18) = New Point(P(19, 1), P(19, 2))
                        Kb(19) = New Point(P(20, 1), P(20, 2))
                        Kb(20) = New Point(P(21, 1), P(21, 2))
                        Kb(21) = New Point(P(22, 1), P(22, 2))
                        Kb(22) = New Point(P(23, 1), P(23, 2))
                        Kb(23) = New Point(P(24, 1), P(24, 2))
                        Kb(24) = New Point(P(25, 1), P(25, 2))
                        Kb(25) = New Point(P(26, 1), P(26, 2))
                        Kb(26) = New Point(P(27, 1), P(27, 2))
                        Kb(27) = New Point(P(28, 1), P(28, 2))
                        Kb(28) = New Point(P(29, 1), P(29, 2))
                    ElseIf k = 30 Then
                        ReDim Kb(29)
                        Kb(0) = New Point(P(1, 1), P(1, 2))
                        Kb(1) = New Point(P(2, 1), P(2, 2))
                        Kb(2) = New Point(P(3, 1), P(3, 2))
                        Kb(3) = New Point(P(4, 1), P(4, 2))
                        Kb(4) = New Point(P(5, 1), P(5, 2))
                        Kb(5) = New Point(P(6, 1), P(6, 2))
                        Kb(6) = New Point(P(7, 1), P(7, 2))
                        Kb(7) = New Point(P(8, 1), P(8, 2))
                        Kb(8) = New Point(P(9, 1), P(9, 2))
                        Kb(9) = New Point(P(10, 1), P(10, 2))
                        Kb(10) = New Point(P(11, 1), P(11, 2))
                        Kb(11) = New Point(P(12, 1), P(12, 2))
                        Kb(12) = New Point(P(13, 1), P(13, 2))
                        Kb(13) = New Point(P(14, 1), P(14, 2))
                        Kb(14) = New Point(P(15, 1), P(15, 2))
                        Kb(15) = New Point(P(16, 1), P(16, 2))
                        Kb(16) = New Point(P(17, 1), P(17, 2))
                        Kb(17) = New Point(P(18, 1), P(18, 2))
                        Kb(18) = New Point(P(19, 1), P(19, 2))
                        Kb(19) = New Point(P(20, 1), P(20, 2))
                        Kb(20) = New Point(P(21, 1), P(21, 2))
                        Kb(21) = New Point(P(22, 1), P(22, 2))
                        Kb(22) = New Point(P(23, 1), P(23, 2))
                        Kb(23) = New Point(P(24, 1), P(24, 2))
                        Kb(24) = New Point(P(25, 1), P(25, 2))
                        Kb(25) = New Point(P(26, 1), P(26, 2))
                        Kb(26) = New Point(P(27, 1), P(27, 2))
                        Kb(27) = New Point(P(28, 1), P(28, 2))
                        Kb(28) = New Point(P(29, 1), P(29, 2))
                        Kb(29) = New Point(P(30, 1), P(30, 2))
                    End If

                    ' B may still be the magenta label brush from the previous group, so it is
                    ' disposed and remade in the fill colour before every fill. Disposing it first
                    ' releases the old brush instead of leaving it for the finalizer.
                    B.Dispose()
                    B = New SolidBrush(ColorTranslator.FromOle(RGB(255, 204, 255)))
                    ' Winding fills every region the outline encloses, including the places where
                    ' a self-crossing outline overlaps itself, whereas Alternate would leave those
                    ' overlaps empty. For example, a five-point star traced in one pass gets its
                    ' centre pentagon filled under Winding.
                    CanvasGraphics.FillPolygon(B, Kb, Drawing2D.FillMode.Winding)

                    ' The outline is drawn after the fill so the magenta edge lies on top of it.
                    ' DrawPolygon closes the shape by joining the last point back to Kb(0).
                    CanvasGraphics.DrawPolygon(pen1, Kb)

                    ' Labels appear only while the menu item is checked, and this is read anew for
                    ' every group. The polygons above are drawn either way.
                    If 部屋名表示ToolStripMenuItem.Checked = True Then
                        ' A flag of 1 jumps to Noname, past both mirror calls, so no unpaired
                        ' transform change is left behind.
                        If ma.mh.SitumeiHyoji = 1 Then GoTo Noname

                        ' ScaleTransform multiplies the current transform by a Y mirror, which
                        ' affects only the text drawn before the matching call below. In this
                        ' mirrored space, a point (x, y) lands where (x, -y) lands for the
                        ' polygons, which is why the anchor's y is negated.
                        CanvasGraphics.ScaleTransform(1, -1)

                        ' The fill brush is released before the text brush is made, so at most one
                        ' brush object is alive at any time.
                        B.Dispose()
                        ' B holds the magenta text colour from here until the next group's fill
                        ' replaces it or the method disposes it at the end.
                        B = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 255)))
                        ' MeasureString lays the label out with at most 3000 units of width and
                        ' returns the width and height of the resulting box. It uses the same font
                        ' as the DrawString call below.
                        sze = CanvasGraphics.MeasureString(RoomLabelText, da, 3000, sf1)

                        ' DrawString places text by its top-left corner, not by its centre, so cx
                        ' and cy hold that corner, worked out from the anchor and the measured
                        ' size.
                        Dim cx As Single, cy As Single
                        ' Subtracting half the width centres the label horizontally on ix.
                        ' Math.Round with zero decimals rounds halves to even, so 200.5 gives 200
                        ' and 201.5 gives 202. For example, a width of 400 with ix = 1000 gives cx
                        ' = 800.
                        cx = ix - Math.Round(sze.Width / 2, 0)
                        ' Negating jy moves the anchor into the mirrored space, and subtracting
                        ' half the height centres the box vertically. For example, jy = 2000 with
                        ' a height of 120 gives cy = -2060. The box then spans -2060 to -1940,
                        ' centred on -2000, which maps back to jy.
                        cy = -jy - Math.Round(sze.Height / 2, 0)

                        ' RoomLabelText is converted to the string that DrawString receives.
                        CanvasGraphics.DrawString(RoomLabelText, da, B, cx, cy)

                        ' Two Y mirrors multiply to the identity, so this call restores the
                        ' transform the polygons use. Without it, every later group's polygons and
                        ' labels would come out mirrored.
                        CanvasGraphics.ScaleTransform(1, -1)

' Reached either after the label is drawn or directly when the hide flag is 1. In both cases the
' transform is already back to how the polygons use it.
Noname:

                    End If

                End If

' Target of the jump taken by a group with more than 30 rows. From here the For m loop moves on to
' the next group number, and the vertex count starts again at zero.
OutOf:

            Next m

        End If

        ' Each drawing object is disposed once, after all groups. B is whichever brush was created
        ' last, because every earlier brush was disposed when it was replaced.
        B.Dispose()
        pen1.Dispose()
        da.Dispose()
        sf1.Dispose()

    End Sub

End Class
