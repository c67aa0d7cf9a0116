Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Fills and outlines a polygon on the form's cadGraphics surface, then writes an area label
    ''' inside it, all in the units of the transform already set on that surface.
    ''' DrawHasiraHutanArea picks its corners from one of two places. When mh.WorkStyle is 4 or 5
    ''' and mh.SentakuTakakuYukaCount is above zero, it takes rows 0 to inpCount - 1 of the inpData
    ''' field. Otherwise it takes the rows of mh.HasiraHutanData that match the current selection
    ''' and mh.Kaisu, and in that case the first matching row also supplies the label text and
    ''' position. Corners pass from the source table into Ktag, then into a Point array sized to the
    ''' count, and only then reach FillPolygon and DrawPolygon. The y axis is flipped only around
    ''' the label, so drawing done after the call sees the transform unchanged.
    ''' </summary>
    Private cadGraphics As Graphics
    ''' <summary>
    ''' As a form field, this text lasts beyond each call. Only the mh.HasiraHutanData branch writes
    ''' it, with one decimal, in ml.AreaFormat, and the label step measures and draws it. A call
    ''' that takes its corners from inpData therefore shows whatever an earlier call stored here,
    ''' and until some call has stored text it holds Nothing.
    ''' </summary>
    Private hutanMensekiText As String
    ''' <summary>
    ''' Visual Basic bounds are upper indexes, so this gives rows 0 to 1000 and columns 0 to 7. The
    ''' WorkStyle 4 or 5 branch reads column 1 as x and column 2 as y for each row, and column 7 for
    ''' the first row. The elements are Object, so a cell may hold a number or text, and Val reads
    ''' either for the coordinates.
    ''' </summary>
    Private inpData(1000, 7) As Object
    ''' <summary>
    ''' Number of leading inpData rows that the WorkStyle 4 or 5 branch turns into corners. Rows
    ''' from index inpCount on are ignored. Because a 31st corner ends the method, no more than 31
    ''' rows are read whatever this holds, and the row bound of inpData is never reached through
    ''' this loop.
    ''' </summary>
    Private inpCount As Integer

    ''' <summary>
    ''' The polygon is built in two passes. The first pass counts corners in KosuP and writes their
    ''' coordinates into Ktag rows 1 upward. The second runs once the count is known and copies
    ''' those rows into points, so the array passed to FillPolygon and DrawPolygon has one element
    ''' per corner. Ktag is declared without a type, so its elements are Object and hold the Double
    ''' results of Int(Val(...)), and only columns 1 and 2 of rows 1 to 30 are filled. The two early
    ''' exits and the normal end each dispose the font, brush, pen and string format created here.
    ''' </summary>
    Private Sub DrawHasiraHutanArea()
        '通し柱（逆さ文字）
        'INPより、ファイル途中から呼出

        Dim Ktag(30, 4)
        ' In VB.NET both names are Integer. KosuE takes column 7 of the first collected row
        ' through an implicit conversion from Object. A cell that cannot be converted raises an
        ' error that the resume-next handler skips, and KosuE then stays 0.
        Dim KosuS, KosuE As Integer
        ' Runs over 1 and 2 only, which are the x and y columns in Ktag and in both source tables.
        Dim KosuX As Integer
        ' CType is a Visual Basic keyword, so this name needs the brackets wherever it is used.
        Dim [Ctype] As System.Drawing.Font
        ' Label centre in plan units. The mh.HasiraHutanData branch parses it from column 6 of the
        ' first matching row. Both values start at 0, which is where the label ends up when the
        ' separator split fails.
        Dim CsngMW, CsngMH As Single
        ' Acts as the running corner count and as the Ktag row of the latest corner. After
        ' collection it equals the number of corners, from 0 to 30, and that value alone picks the
        ' ElseIf branch that fills points.
        Dim KosuP As Integer

        ' Base size for the label font. The Font constructor used below takes it in points, its
        ' default unit, and the size is used as it stands whenever the scale factor is 0.04 or
        ' less.
        Const FSize As Integer = 250
        ' Working copy, because a Const cannot be reassigned. This is the value that actually
        ' reaches the Font, after scaling and after the lower bound of 1 is applied.
        Dim FSize2 As Integer
        ' Starting from the full 250 means the small-scale case needs no branch of its own; only
        ' the larger factors below change it.
        FSize2 = FSize
        ' Above a scale factor of 0.04 the size falls in inverse proportion. Since 250 × 0.04 is
        ' 10, the size is Fix(10 / scaleFactor), which gives 125 at 0.08 and 25 at 0.4. At 0.04 or
        ' below, zero and negatives included, the size stays 250 and no division happens. Fix
        ' drops the fraction, so a factor above 10 yields size 0. Font does not accept a size of
        ' 0, so the size given to it is raised to at least 1.
        If mh.scaleFactor > 0.04 Then
            ' FSize2 is an Integer, so the Double returned by Fix is converted back when it is
            ' assigned. For example, a scaleFactor of 0.06 gives 250 × 0.04 / 0.06 = 166.67, which
            ' Fix turns into 166.
            FSize2 = Fix(FSize2 * 0.04 / mh.scaleFactor)
        End If
        ' ml.GetFontName supplies the family. This statement runs before the resume-next handler
        ' is set, so an exception here leaves the method before any brush, pen or format exists.
        [Ctype] = New System.Drawing.Font(ml.GetFontName(), Math.Max(1, FSize2), FontStyle.Regular)
        ' RGB builds an OLE colour value and FromOle turns it into a Color. This lighter shade
        ' fills the area, and the magenta pen below draws its outline.
        Dim sb1 As New SolidBrush(ColorTranslator.FromOle(RGB(255, 204, 255)))
        ' The label brush made later uses the same RGB and FromOle route with the same values, so
        ' the outline and the label text come out in one identical magenta.
        Dim myPen As New Pen(ColorTranslator.FromOle(RGB(255, 0, 255))) ' Magenta

        ' These three points are only a starting value. Drawing happens only when at least three
        ' corners were collected, and in that case points is redimensioned and refilled first.
        Dim points() As Point = {New Point(-3000, -3000), New Point(-1000, -3000), New Point(-2500, -500)} 'ノード点


        ' s is never configured after it is created, so MeasureString sees the default layout
        ' settings. DrawString is called without any format at all.
        Dim s As New System.Drawing.StringFormat '書式指定
        ' Receives the label's width and height, measured while the y axis is flipped, in the same
        ' units as ipx and ipy.
        Dim strSize As SizeF

        ' pt1 to pt30 each hold one corner only on its way into points; nothing else reads them.
        Dim pt1, pt2, pt3, pt4, pt5, pt6, pt7, pt8, pt9, pt10, pt11, pt12, pt13, pt14, pt15, pt16, pt17, pt18, pt19, pt20, pt21, pt22, pt23, pt24, pt25, pt26, pt27, pt28, pt29, pt30 As Point

        ' From here every failing statement is skipped and the next one runs. A failed assignment
        ' leaves the old value in place. The second ScaleTransform below is still reached if
        ' measuring or drawing the text fails, so once the flip is made it is undone.
        On Error Resume Next
        ' Width 30 is in the plan's drawing units, because the pen is scaled by the same transform
        ' as the points.
        myPen.Width = 30
        ' Both counts must be above zero, or nothing at all is drawn.
        If mh.HasiraHutanCount > 0 And mh.KobetuHasiraHutanCount > 0 Then
            ' KosuP counts the corners collected so far and is also the Ktag row of the latest
            ' one, starting at 1.
            KosuP = 0
            ' In this branch every inpData row becomes a corner, in order, with no floor or
            ' selection filter. CsngMW and CsngMH are not set here and stay 0. hutanMensekiText
            ' keeps whatever it held before. The label is therefore centred on the origin with
            ' that earlier text.
            If (mh.WorkStyle = 4 Or mh.WorkStyle = 5) And mh.SentakuTakakuYukaCount > 0 Then
                ' With inpCount 0 no corner is collected, so nothing is drawn.
                For KosuS = 0 To inpCount - 1
                    ' The count rises before the limit test, so KosuP becomes 31 exactly when a
                    ' 31st row arrives, and never before.
                    KosuP = KosuP + 1
                    ' Ktag has rows 0 to 30, and corners go in rows 1 to 30. A 31st corner
                    ' therefore ends the method before anything is drawn. The outline is not cut
                    ' down to 30 corners; it is skipped entirely.
                    If KosuP = 31 Then [Ctype].Dispose() : sb1.Dispose() : myPen.Dispose() : s.Dispose() : Exit Sub
                    ' Columns 3 and 4 of Ktag stay empty. The later copy into points reads only
                    ' columns 1 and 2 of each row.
                    For KosuX = 1 To 2
                        ' Columns 1 and 2 are the corner's x and y. Val reads only the leading
                        ' number and gives 0 for text without one. Int then rounds down, so -2.5
                        ' becomes -3 rather than -2.
                        Ktag(KosuP, KosuX) = Int(Val(inpData(KosuS, KosuX)))
                    Next
                    ' Only the first corner's row supplies KosuE; later rows leave it as it is.
                    If KosuP = 1 Then
                        ' The Object cell converts implicitly to Integer under Visual Basic rules.
                        ' Text such as "12.5" becomes 12, because halves round to the even
                        ' neighbour. A value that cannot be converted raises an error that is
                        ' skipped.
                        KosuE = inpData(KosuS, 7)
                    End If
                Next
            Else
                ' Scans all mh.HasiraHutanCount rows in order. Apart from running to the end, the
                ' loop stops early only through the KosuP = 31 exit. The outer test already
                ' guarantees at least one row here.
                For KosuS = 0 To mh.HasiraHutanCount - 1
                    ' Only rows whose column 8 equals mh.SentakuTakakuYukaCount and whose column 0
                    ' equals mh.Kaisu are taken. Their order in mh.HasiraHutanData becomes the
                    ' order of the polygon's corners, so the matching rows must be stored in
                    ' sequence around the outline.
                    If mh.HasiraHutanData(KosuS, 8) = mh.SentakuTakakuYukaCount And mh.HasiraHutanData(KosuS, 0) = mh.Kaisu Then
                        ' Only matching rows are counted, so KosuP is the number of corners found
                        ' so far and not the row's index in mh.HasiraHutanData. Non-matching rows
                        ' in between do not leave gaps in Ktag.
                        KosuP = KosuP + 1
                        ' Same limit as the other branch: a 31st matching row leaves the sub with
                        ' nothing drawn, so an area with more than 30 corners never appears.
                        If KosuP = 31 Then [Ctype].Dispose() : sb1.Dispose() : myPen.Dispose() : s.Dispose() : Exit Sub
                        For KosuX = 1 To 2
                            ' Same conversion as in the inpData branch: column 1 is x, column 2 is
                            ' y, each rounded down to a whole unit.
                            Ktag(KosuP, KosuX) = Int(Val(mh.HasiraHutanData(KosuS, KosuX)))
                        Next
                        ' The first matching row alone supplies the label position and the area
                        ' text. The same columns in later rows are not read.
                        If KosuP = 1 Then
                            ' Uses the same implicit conversion and the same skip-on-error
                            ' behaviour as the inpData branch, and runs only for the first
                            ' matching row.
                            KosuE = mh.HasiraHutanData(KosuS, 7)
                            Dim tMSK As String
                            ' CStr turns the stored label point into text so that the separator
                            ' can be searched for. A numeric cell holding a single value has no
                            ' separator and falls into the missing-separator case handled below.
                            tMSK = CStr(mh.HasiraHutanData(KosuS, 6))
                            ' Column 6 holds the label x and y joined by ml.Separator. For "1200"
                            ' & ml.Separator & "3400" this gives 1200 and 3400. Mid starts one
                            ' character past where the separator begins, so the split assumes a
                            ' one-character separator.
                            CsngMW = Val(Strings.Left(tMSK, InStr(tMSK, ml.Separator) - 1))
                            ' If the separator is absent, InStr gives 0. Left above then gets
                            ' length -1 and raises an error that is skipped, so CsngMW stays 0.
                            ' Mid from position 1 reads the leading number of the whole text into
                            ' CsngMH.
                            CsngMH = Val(Mid(tMSK, InStr(tMSK, ml.Separator) + 1))
                            ' Keeps one decimal and raises it when the rest past that decimal is
                            ' about 0.01 or more. For example, 12.32 becomes Fix(124.1) / 10 =
                            ' 12.4, while 12.305 gives Fix(123.95) / 10 = 12.3. Values right at
                            ' the 0.01 boundary can land either way through floating point. Fix
                            ' cuts toward zero, so -12.34 gives Fix(-122.5) / 10 = -12.2. A
                            ' non-numeric column reads as 0 through Val.
                            hutanMensekiText = Format(Fix(Val(mh.HasiraHutanData(KosuS, 5)) * 10 + 0.9) / 10, ml.AreaFormat)
                        End If
                    End If
                Next
            End If


            ' Fewer than three corners make no area. With 0, 1 or 2 collected, nothing is drawn,
            ' including the label.
            If KosuP > 2 Then
                ' Every branch follows one pattern: ReDim points(KosuP - 1) gives KosuP slots, and
                ' Ktag row i goes to points(i - 1). Raising the 30-corner limit needs a larger
                ' Ktag, a new count at both KosuP = 31 checks, and a further branch here.
                If KosuP = 3 Then
                    ' ReDim points(2) gives indexes 0 to 2, three corners, and drops the earlier
                    ' contents.
                    ReDim points(2)
                    ' Each Ktag element is an Object holding a whole Double, so New Point converts
                    ' it to Integer at run time. Whole values convert exactly, which means the
                    ' corner lands on the same unit that Int chose.
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                ElseIf KosuP = 4 Then
                    ' Worked example: corners read as (0,0), (1000,0), (1000,800) and (0,800)
                    ' arrive here and fill points in that order. The closing edge then runs from
                    ' (0,800) back to (0,0), which completes the rectangle.
                    ReDim points(3)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                ElseIf KosuP = 5 Then
                    ReDim points(4)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                ElseIf KosuP = 6 Then
                    ' An L-shaped outline has six corners and lands in this branch. Its corners
                    ' must still come in sequence around the shape, because points keeps the order
                    ' of Ktag rows 1 to 6.
                    ReDim points(5)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                ElseIf KosuP = 7 Then
                    ReDim points(6)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                ElseIf KosuP = 8 Then
                    ReDim points(7)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                ElseIf KosuP = 9 Then
                    ReDim points(8)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                ElseIf KosuP = 10 Then
                    ReDim points(9)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                    pt10 = New Point(Ktag(10, 1), Ktag(10, 2)): points(9) = pt10
                ElseIf KosuP = 11 Then
                    ReDim points(10)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                    pt10 = New Point(Ktag(10, 1), Ktag(10, 2)): points(9) = pt10
                    pt11 = New Point(Ktag(11, 1), Ktag(11, 2)): points(10) = pt11
                ElseIf KosuP = 12 Then
                    ReDim points(11)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                    pt10 = New Point(Ktag(10, 1), Ktag(10, 2)): points(9) = pt10
                    pt11 = New Point(Ktag(11, 1), Ktag(11, 2)): points(10) = pt11
                    pt12 = New Point(Ktag(12, 1), Ktag(12, 2)): points(11) = pt12
                ElseIf KosuP = 13 Then
                    ReDim points(12)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                    pt10 = New Point(Ktag(10, 1), Ktag(10, 2)): points(9) = pt10
                    pt11 = New Point(Ktag(11, 1), Ktag(11, 2)): points(10) = pt11
                    pt12 = New Point(Ktag(12, 1), Ktag(12, 2)): points(11) = pt12
                    pt13 = New Point(Ktag(13, 1), Ktag(13, 2)): points(12) = pt13
                ElseIf KosuP = 14 Then
                    ReDim points(13)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                    pt10 = New Point(Ktag(10, 1), Ktag(10, 2)): points(9) = pt10
                    pt11 = New Point(Ktag(11, 1), Ktag(11, 2)): points(10) = pt11
                    pt12 = New Point(Ktag(12, 1), Ktag(12, 2)): points(11) = pt12
                    pt13 = New Point(Ktag(13, 1), Ktag(13, 2)): points(12) = pt13
                    pt14 = New Point(Ktag(14, 1), Ktag(14, 2)): points(13) = pt14
                ElseIf KosuP = 15 Then
                    ReDim points(14)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                    pt10 = New Point(Ktag(10, 1), Ktag(10, 2)): points(9) = pt10
                    pt11 = New Point(Ktag(11, 1), Ktag(11, 2)): points(10) = pt11
                    pt12 = New Point(Ktag(12, 1), Ktag(12, 2)): points(11) = pt12
                    pt13 = New Point(Ktag(13, 1), Ktag(13, 2)): points(12) = pt13
                    pt14 = New Point(Ktag(14, 1), Ktag(14, 2)): points(13) = pt14
                    pt15 = New Point(Ktag(15, 1), Ktag(15, 2)): points(14) = pt15
                ElseIf KosuP = 16 Then
                    ReDim points(15)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                    pt10 = New Point(Ktag(10, 1), Ktag(10, 2)): points(9) = pt10
                    pt11 = New Point(Ktag(11, 1), Ktag(11, 2)): points(10) = pt11
                    pt12 = New Point(Ktag(12, 1), Ktag(12, 2)): points(11) = pt12
                    pt13 = New Point(Ktag(13, 1), Ktag(13, 2)): points(12) = pt13
                    pt14 = New Point(Ktag(14, 1), Ktag(14, 2)): points(13) = pt14
                    pt15 = New Point(Ktag(15, 1), Ktag(15, 2)): points(14) = pt15
                    pt16 = New Point(Ktag(16, 1), Ktag(16, 2)): points(15) = pt16
                ElseIf KosuP = 17 Then
                    ReDim points(16)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                    pt10 = New Point(Ktag(10, 1), Ktag(10, 2)): points(9) = pt10
                    pt11 = New Point(Ktag(11, 1), Ktag(11, 2)): points(10) = pt11
                    pt12 = New Point(Ktag(12, 1), Ktag(12, 2)): points(11) = pt12
                    pt13 = New Point(Ktag(13, 1), Ktag(13, 2)): points(12) = pt13
                    pt14 = New Point(Ktag(14, 1), Ktag(14, 2)): points(13) = pt14
                    pt15 = New Point(Ktag(15, 1), Ktag(15, 2)): points(14) = pt15
                    pt16 = New Point(Ktag(16, 1), Ktag(16, 2)): points(15) = pt16
                    pt17 = New Point(Ktag(17, 1), Ktag(17, 2)): points(16) = pt17
                ElseIf KosuP = 18 Then
                    ReDim points(17)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                    pt10 = New Point(Ktag(10, 1), Ktag(10, 2)): points(9) = pt10
                    pt11 = New Point(Ktag(11, 1), Ktag(11, 2)): points(10) = pt11
                    pt12 = New Point(Ktag(12, 1), Ktag(12, 2)): points(11) = pt12
                    pt13 = New Point(Ktag(13, 1), Ktag(13, 2)): points(12) = pt13
                    pt14 = New Point(Ktag(14, 1), Ktag(14, 2)): points(13) = pt14
                    pt15 = New Point(Ktag(15, 1), Ktag(15, 2)): points(14) = pt15
                    pt16 = New Point(Ktag(16, 1), Ktag(16, 2)): points(15) = pt16
                    pt17 = New Point(Ktag(17, 1), Ktag(17, 2)): points(16) = pt17
                    pt18 = New Point(Ktag(18, 1), Ktag(18, 2)): points(17) = pt18
                ElseIf KosuP = 19 Then
                    ReDim points(18)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                    pt10 = New Point(Ktag(10, 1), Ktag(10, 2)): points(9) = pt10
                    pt11 = New Point(Ktag(11, 1), Ktag(11, 2)): points(10) = pt11
                    pt12 = New Point(Ktag(12, 1), Ktag(12, 2)): points(11) = pt12
                    pt13 = New Point(Ktag(13, 1), Ktag(13, 2)): points(12) = pt13
                    pt14 = New Point(Ktag(14, 1), Ktag(14, 2)): points(13) = pt14
                    pt15 = New Point(Ktag(15, 1), Ktag(15, 2)): points(14) = pt15
                    pt16 = New Point(Ktag(16, 1), Ktag(16, 2)): points(15) = pt16
                    pt17 = New Point(Ktag(17, 1), Ktag(17, 2)): points(16) = pt17
                    pt18 = New Point(Ktag(18, 1), Ktag(18, 2)): points(17) = pt18
                    pt19 = New Point(Ktag(19, 1), Ktag(19, 2)): points(18) = pt19
                ElseIf KosuP = 20 Then
                    ReDim points(19)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                    pt10 = New Point(Ktag(10, 1), Ktag(10, 2)): points(9) = pt10
                    pt11 = New Point(Ktag(11, 1), Ktag(11, 2)): points(10) = pt11
                    pt12 = New Point(Ktag(12, 1), Ktag(12, 2)): points(11) = pt12
                    pt13 = New Point(Ktag(13, 1), Ktag(13, 2)): points(12) = pt13
                    pt14 = New Point(Ktag(14, 1), Ktag(14, 2)): points(13) = pt14
                    pt15 = New Point(Ktag(15, 1), Ktag(15, 2)): points(14) = pt15
                    pt16 = New Point(Ktag(16, 1), Ktag(16, 2)): points(15) = pt16
                    pt17 = New Point(Ktag(17, 1), Ktag(17, 2)): points(16) = pt17
                    pt18 = New Point(Ktag(18, 1), Ktag(18, 2)): points(17) = pt18
                    pt19 = New Point(Ktag(19, 1), Ktag(19, 2)): points(18) = pt19
                    pt20 = New Point(Ktag(20, 1), Ktag(20, 2)): points(19) = pt20
                ElseIf KosuP = 21 Then
                    ReDim points(20)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                    pt10 = New Point(Ktag(10, 1), Ktag(10, 2)): points(9) = pt10
                    pt11 = New Point(Ktag(11, 1), Ktag(11, 2)): points(10) = pt11
                    pt12 = New Point(Ktag(12, 1), Ktag(12, 2)): points(11) = pt12
                    pt13 = New Point(Ktag(13, 1), Ktag(13, 2)): points(12) = pt13
                    pt14 = New Point(Ktag(14, 1), Ktag(14, 2)): points(13) = pt14
                    pt15 = New Point(Ktag(15, 1), Ktag(15, 2)): points(14) = pt15
                    pt16 = New Point(Ktag(16, 1), Ktag(16, 2)): points(15) = pt16
                    pt17 = New Point(Ktag(17, 1), Ktag(17, 2)): points(16) = pt17
                    pt18 = New Point(Ktag(18, 1), Ktag(18, 2)): points(17) = pt18
                    pt19 = New Point(Ktag(19, 1), Ktag(19, 2)): points(18) = pt19
                    pt20 = New Point(Ktag(20, 1), Ktag(20, 2)): points(19) = pt20
                    pt21 = New Point(Ktag(21, 1), Ktag(21, 2)): points(20) = pt21
                ElseIf KosuP = 22 Then
                    ReDim points(21)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                    pt10 = New Point(Ktag(10, 1), Ktag(10, 2)): points(9) = pt10
                    pt11 = New Point(Ktag(11, 1), Ktag(11, 2)): points(10) = pt11
                    pt12 = New Point(Ktag(12, 1), Ktag(12, 2)): points(11) = pt12
                    pt13 = New Point(Ktag(13, 1), Ktag(13, 2)): points(12) = pt13
                    pt14 = New Point(Ktag(14, 1), Ktag(14, 2)): points(13) = pt14
                    pt15 = New Point(Ktag(15, 1), Ktag(15, 2)): points(14) = pt15
                    pt16 = New Point(Ktag(16, 1), Ktag(16, 2)): points(15) = pt16
                    pt17 = New Point(Ktag(17, 1), Ktag(17, 2)): points(16) = pt17
                    pt18 = New Point(Ktag(18, 1), Ktag(18, 2)): points(17) = pt18
                    pt19 = New Point(Ktag(19, 1), Ktag(19, 2)): points(18) = pt19
                    pt20 = New Point(Ktag(20, 1), Ktag(20, 2)): points(19) = pt20
                    pt21 = New Point(Ktag(21, 1), Ktag(21, 2)): points(20) = pt21
                    pt22 = New Point(Ktag(22, 1), Ktag(22, 2)): points(21) = pt22
                ElseIf KosuP = 23 Then
                    ReDim points(22)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                    pt10 = New Point(Ktag(10, 1), Ktag(10, 2)): points(9) = pt10
                    pt11 = New Point(Ktag(11, 1), Ktag(11, 2)): points(10) = pt11
                    pt12 = New Point(Ktag(12, 1), Ktag(12, 2)): points(11) = pt12
                    pt13 = New Point(Ktag(13, 1), Ktag(13, 2)): points(12) = pt13
                    pt14 = New Point(Ktag(14, 1), Ktag(14, 2)): points(13) = pt14
                    pt15 = New Point(Ktag(15, 1), Ktag(15, 2)): points(14) = pt15
                    pt16 = New Point(Ktag(16, 1), Ktag(16, 2)): points(15) = pt16
                    pt17 = New Point(Ktag(17, 1), Ktag(17, 2)): points(16) = pt17
                    pt18 = New Point(Ktag(18, 1), Ktag(18, 2)): points(17) = pt18
                    pt19 = New Point(Ktag(19, 1), Ktag(19, 2)): points(18) = pt19
                    pt20 = New Point(Ktag(20, 1), Ktag(20, 2)): points(19) = pt20
                    pt21 = New Point(Ktag(21, 1), Ktag(21, 2)): points(20) = pt21
                    pt22 = New Point(Ktag(22, 1), Ktag(22, 2)): points(21) = pt22
                    pt23 = New Point(Ktag(23, 1), Ktag(23, 2)): points(22) = pt23
                ElseIf KosuP = 24 Then
                    ReDim points(23)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                    pt10 = New Point(Ktag(10, 1), Ktag(10, 2)): points(9) = pt10
                    pt11 = New Point(Ktag(11, 1), Ktag(11, 2)): points(10) = pt11
                    pt12 = New Point(Ktag(12, 1), Ktag(12, 2)): points(11) = pt12
                    pt13 = New Point(Ktag(13, 1), Ktag(13, 2)): points(12) = pt13
                    pt14 = New Point(Ktag(14, 1), Ktag(14, 2)): points(13) = pt14
                    pt15 = New Point(Ktag(15, 1), Ktag(15, 2)): points(14) = pt15
                    pt16 = New Point(Ktag(16, 1), Ktag(16, 2)): points(15) = pt16
                    pt17 = New Point(Ktag(17, 1), Ktag(17, 2)): points(16) = pt17
                    pt18 = New Point(Ktag(18, 1), Ktag(18, 2)): points(17) = pt18
                    pt19 = New Point(Ktag(19, 1), Ktag(19, 2)): points(18) = pt19
                    pt20 = New Point(Ktag(20, 1), Ktag(20, 2)): points(19) = pt20
                    pt21 = New Point(Ktag(21, 1), Ktag(21, 2)): points(20) = pt21
                    pt22 = New Point(Ktag(22, 1), Ktag(22, 2)): points(21) = pt22
                    pt23 = New Point(Ktag(23, 1), Ktag(23, 2)): points(22) = pt23
                    pt24 = New Point(Ktag(24, 1), Ktag(24, 2)): points(23) = pt24
                ElseIf KosuP = 25 Then
                    ReDim points(24)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                    pt10 = New Point(Ktag(10, 1), Ktag(10, 2)): points(9) = pt10
                    pt11 = New Point(Ktag(11, 1), Ktag(11, 2)): points(10) = pt11
                    pt12 = New Point(Ktag(12, 1), Ktag(12, 2)): points(11) = pt12
                    pt13 = New Point(Ktag(13, 1), Ktag(13, 2)): points(12) = pt13
                    pt14 = New Point(Ktag(14, 1), Ktag(14, 2)): points(13) = pt14
                    pt15 = New Point(Ktag(15, 1), Ktag(15, 2)): points(14) = pt15
                    pt16 = New Point(Ktag(16, 1), Ktag(16, 2)): points(15) = pt16
                    pt17 = New Point(Ktag(17, 1), Ktag(17, 2)): points(16) = pt17
                    pt18 = New Point(Ktag(18, 1), Ktag(18, 2)): points(17) = pt18
                    pt19 = New Point(Ktag(19, 1), Ktag(19, 2)): points(18) = pt19
                    pt20 = New Point(Ktag(20, 1), Ktag(20, 2)): points(19) = pt20
                    pt21 = New Point(Ktag(21, 1), Ktag(21, 2)): points(20) = pt21
                    pt22 = New Point(Ktag(22, 1), Ktag(22, 2)): points(21) = pt22
                    pt23 = New Point(Ktag(23, 1), Ktag(23, 2)): points(22) = pt23
                    pt24 = New Point(Ktag(24, 1), Ktag(24, 2)): points(23) = pt24
                    pt25 = New Point(Ktag(25, 1), Ktag(25, 2)): points(24) = pt25
                ElseIf KosuP = 26 Then
                    ReDim points(25)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                    pt10 = New Point(Ktag(10, 1), Ktag(10, 2)): points(9) = pt10
                    pt11 = New Point(Ktag(11, 1), Ktag(11, 2)): points(10) = pt11
                    pt12 = New Point(Ktag(12, 1), Ktag(12, 2)): points(11) = pt12
                    pt13 = New Point(Ktag(13, 1), Ktag(13, 2)): points(12) = pt13
                    pt14 = New Point(Ktag(14, 1), Ktag(14, 2)): points(13) = pt14
                    pt15 = New Point(Ktag(15, 1), Ktag(15, 2)): points(14) = pt15
                    pt16 = New Point(Ktag(16, 1), Ktag(16, 2)): points(15) = pt16
                    pt17 = New Point(Ktag(17, 1), Ktag(17, 2)): points(16) = pt17
                    pt18 = New Point(Ktag(18, 1), Ktag(18, 2)): points(17) = pt18
                    pt19 = New Point(Ktag(19, 1), Ktag(19, 2)): points(18) = pt19
                    pt20 = New Point(Ktag(20, 1), Ktag(20, 2)): points(19) = pt20
                    pt21 = New Point(Ktag(21, 1), Ktag(21, 2)): points(20) = pt21
                    pt22 = New Point(Ktag(22, 1), Ktag(22, 2)): points(21) = pt22
                    pt23 = New Point(Ktag(23, 1), Ktag(23, 2)): points(22) = pt23
                    pt24 = New Point(Ktag(24, 1), Ktag(24, 2)): points(23) = pt24
                    pt25 = New Point(Ktag(25, 1), Ktag(25, 2)): points(24) = pt25
                    pt26 = New Point(Ktag(26, 1), Ktag(26, 2)): points(25) = pt26
                ElseIf KosuP = 27 Then
                    ReDim points(26)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                    pt10 = New Point(Ktag(10, 1), Ktag(10, 2)): points(9) = pt10
                    pt11 = New Point(Ktag(11, 1), Ktag(11, 2)): points(10) = pt11
                    pt12 = New Point(Ktag(12, 1), Ktag(12, 2)): points(11) = pt12
                    pt13 = New Point(Ktag(13, 1), Ktag(13, 2)): points(12) = pt13
                    pt14 = New Point(Ktag(14, 1), Ktag(14, 2)): points(13) = pt14
                    pt15 = New Point(Ktag(15, 1), Ktag(15, 2)): points(14) = pt15
                    pt16 = New Point(Ktag(16, 1), Ktag(16, 2)): points(15) = pt16
                    pt17 = New Point(Ktag(17, 1), Ktag(17, 2)): points(16) = pt17
                    pt18 = New Point(Ktag(18, 1), Ktag(18, 2)): points(17) = pt18
                    pt19 = New Point(Ktag(19, 1), Ktag(19, 2)): points(18) = pt19
                    pt20 = New Point(Ktag(20, 1), Ktag(20, 2)): points(19) = pt20
                    pt21 = New Point(Ktag(21, 1), Ktag(21, 2)): points(20) = pt21
                    pt22 = New Point(Ktag(22, 1), Ktag(22, 2)): points(21) = pt22
                    pt23 = New Point(Ktag(23, 1), Ktag(23, 2)): points(22) = pt23
                    pt24 = New Point(Ktag(24, 1), Ktag(24, 2)): points(23) = pt24
                    pt25 = New Point(Ktag(25, 1), Ktag(25, 2)): points(24) = pt25
                    pt26 = New Point(Ktag(26, 1), Ktag(26, 2)): points(25) = pt26
                    pt27 = New Point(Ktag(27, 1), Ktag(27, 2)): points(26) = pt27
                ElseIf KosuP = 28 Then
                    ReDim points(27)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                    pt10 = New Point(Ktag(10, 1), Ktag(10, 2)): points(9) = pt10
                    pt11 = New Point(Ktag(11, 1), Ktag(11, 2)): points(10) = pt11
                    pt12 = New Point(Ktag(12, 1), Ktag(12, 2)): points(11) = pt12
                    pt13 = New Point(Ktag(13, 1), Ktag(13, 2)): points(12) = pt13
                    pt14 = New Point(Ktag(14, 1), Ktag(14, 2)): points(13) = pt14
                    pt15 = New Point(Ktag(15, 1), Ktag(15, 2)): points(14) = pt15
                    pt16 = New Point(Ktag(16, 1), Ktag(16, 2)): points(15) = pt16
                    pt17 = New Point(Ktag(17, 1), Ktag(17, 2)): points(16) = pt17
                    pt18 = New Point(Ktag(18, 1), Ktag(18, 2)): points(17) = pt18
                    pt19 = New Point(Ktag(19, 1), Ktag(19, 2)): points(18) = pt19
                    pt20 = New Point(Ktag(20, 1), Ktag(20, 2)): points(19) = pt20
                    pt21 = New Point(Ktag(21, 1), Ktag(21, 2)): points(20) = pt21
                    pt22 = New Point(Ktag(22, 1), Ktag(22, 2)): points(21) = pt22
                    pt23 = New Point(Ktag(23, 1), Ktag(23, 2)): points(22) = pt23
                    pt24 = New Point(Ktag(24, 1), Ktag(24, 2)): points(23) = pt24
                    pt25 = New Point(Ktag(25, 1), Ktag(25, 2)): points(24) = pt25
                    pt26 = New Point(Ktag(26, 1), Ktag(26, 2)): points(25) = pt26
                    pt27 = New Point(Ktag(27, 1), Ktag(27, 2)): points(26) = pt27
                    pt28 = New Point(Ktag(28, 1), Ktag(28, 2)): points(27) = pt28
                ElseIf KosuP = 29 Then
                    ReDim points(28)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                    pt10 = New Point(Ktag(10, 1), Ktag(10, 2)): points(9) = pt10
                    pt11 = New Point(Ktag(11, 1), Ktag(11, 2)): points(10) = pt11
                    pt12 = New Point(Ktag(12, 1), Ktag(12, 2)): points(11) = pt12
                    pt13 = New Point(Ktag(13, 1), Ktag(13, 2)): points(12) = pt13
                    pt14 = New Point(Ktag(14, 1), Ktag(14, 2)): points(13) = pt14
                    pt15 = New Point(Ktag(15, 1), Ktag(15, 2)): points(14) = pt15
                    pt16 = New Point(Ktag(16, 1), Ktag(16, 2)): points(15) = pt16
                    pt17 = New Point(Ktag(17, 1), Ktag(17, 2)): points(16) = pt17
                    pt18 = New Point(Ktag(18, 1), Ktag(18, 2)): points(17) = pt18
                    pt19 = New Point(Ktag(19, 1), Ktag(19, 2)): points(18) = pt19
                    pt20 = New Point(Ktag(20, 1), Ktag(20, 2)): points(19) = pt20
                    pt21 = New Point(Ktag(21, 1), Ktag(21, 2)): points(20) = pt21
                    pt22 = New Point(Ktag(22, 1), Ktag(22, 2)): points(21) = pt22
                    pt23 = New Point(Ktag(23, 1), Ktag(23, 2)): points(22) = pt23
                    pt24 = New Point(Ktag(24, 1), Ktag(24, 2)): points(23) = pt24
                    pt25 = New Point(Ktag(25, 1), Ktag(25, 2)): points(24) = pt25
                    pt26 = New Point(Ktag(26, 1), Ktag(26, 2)): points(25) = pt26
                    pt27 = New Point(Ktag(27, 1), Ktag(27, 2)): points(26) = pt27
                    pt28 = New Point(Ktag(28, 1), Ktag(28, 2)): points(27) = pt28
                    pt29 = New Point(Ktag(29, 1), Ktag(29, 2)): points(28) = pt29
                ElseIf KosuP = 30 Then
                    ' Thirty is the largest count that can reach this chain, because a 31st corner
                    ' ended the method during collection.
                    ReDim points(29)
                    pt1 = New Point(Ktag(1, 1), Ktag(1, 2)): points(0) = pt1
                    pt2 = New Point(Ktag(2, 1), Ktag(2, 2)): points(1) = pt2
                    pt3 = New Point(Ktag(3, 1), Ktag(3, 2)): points(2) = pt3
                    pt4 = New Point(Ktag(4, 1), Ktag(4, 2)): points(3) = pt4
                    pt5 = New Point(Ktag(5, 1), Ktag(5, 2)): points(4) = pt5
                    pt6 = New Point(Ktag(6, 1), Ktag(6, 2)): points(5) = pt6
                    pt7 = New Point(Ktag(7, 1), Ktag(7, 2)): points(6) = pt7
                    pt8 = New Point(Ktag(8, 1), Ktag(8, 2)): points(7) = pt8
                    pt9 = New Point(Ktag(9, 1), Ktag(9, 2)): points(8) = pt9
                    pt10 = New Point(Ktag(10, 1), Ktag(10, 2)): points(9) = pt10
                    pt11 = New Point(Ktag(11, 1), Ktag(11, 2)): points(10) = pt11
                    pt12 = New Point(Ktag(12, 1), Ktag(12, 2)): points(11) = pt12
                    pt13 = New Point(Ktag(13, 1), Ktag(13, 2)): points(12) = pt13
                    pt14 = New Point(Ktag(14, 1), Ktag(14, 2)): points(13) = pt14
                    pt15 = New Point(Ktag(15, 1), Ktag(15, 2)): points(14) = pt15
                    pt16 = New Point(Ktag(16, 1), Ktag(16, 2)): points(15) = pt16
                    pt17 = New Point(Ktag(17, 1), Ktag(17, 2)): points(16) = pt17
                    pt18 = New Point(Ktag(18, 1), Ktag(18, 2)): points(17) = pt18
                    pt19 = New Point(Ktag(19, 1), Ktag(19, 2)): points(18) = pt19
                    pt20 = New Point(Ktag(20, 1), Ktag(20, 2)): points(19) = pt20
                    pt21 = New Point(Ktag(21, 1), Ktag(21, 2)): points(20) = pt21
                    pt22 = New Point(Ktag(22, 1), Ktag(22, 2)): points(21) = pt22
                    pt23 = New Point(Ktag(23, 1), Ktag(23, 2)): points(22) = pt23
                    pt24 = New Point(Ktag(24, 1), Ktag(24, 2)): points(23) = pt24
                    pt25 = New Point(Ktag(25, 1), Ktag(25, 2)): points(24) = pt25
                    pt26 = New Point(Ktag(26, 1), Ktag(26, 2)): points(25) = pt26
                    pt27 = New Point(Ktag(27, 1), Ktag(27, 2)): points(26) = pt27
                    pt28 = New Point(Ktag(28, 1), Ktag(28, 2)): points(27) = pt28
                    pt29 = New Point(Ktag(29, 1), Ktag(29, 2)): points(28) = pt29
                    ' Ktag row 30 and pt30 are the last of their kind, so this is the final corner
                    ' any outline can have.
                    pt30 = New Point(Ktag(30, 1), Ktag(30, 2)): points(29) = pt30
                End If
                ' Winding fills every enclosed part of an outline that crosses itself, where
                ' Alternate would leave alternate overlapping regions empty. The fill comes before
                ' the outline so the outline stays on top. Both calls close the shape from the
                ' last corner back to the first, so the first corner is not repeated in points.
                cadGraphics.FillPolygon(sb1, points, System.Drawing.Drawing2D.FillMode.Winding) '塗り潰して描画
                ' The pen is 30 units wide and, with the default centred alignment, its line runs
                ' along each edge. Half its width therefore lies outside the filled area and half
                ' inside, over the fill drawn just before.
                cadGraphics.DrawPolygon(myPen, points) ' 描画する

                '文字
                cadGraphics.ScaleTransform(1, -1) : sb1.Dispose() : sb1 = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 255))) 'Magenta
                ' The transform has just been flipped vertically so the text comes out upright.
                ' The 3000 is the layout width given to MeasureString, so text wider than that is
                ' measured as wrapped lines.
                strSize = cadGraphics.MeasureString(hutanMensekiText, [Ctype], 3000, s)
                ' Centres the text horizontally on the stored label x. For example, CsngMW 1200
                ' and a measured width of 400 give ipx = 1200 - 200 = 1000. Math.Round rounds a
                ' half to the even neighbour, so a width of 5 gives 2, not 3.
                Dim ipx As Single = CsngMW - Math.Round(strSize.Width / 2, 0)
                ' Under the flip, a drawn y of -CsngMH lands at CsngMH on the plan, so the label
                ' point is negated. Subtracting half the height then centres the text vertically
                ' on it. For example, CsngMH 3400 and a height of 300 give ipy = -3400 - 150 =
                ' -3550.
                Dim ipy As Single = -CsngMH - Math.Round(strSize.Height / 2, 0)
                ' DrawString places the text's top-left corner at (ipx, ipy), which is why half
                ' the measured width and height were subtracted above.
                cadGraphics.DrawString(hutanMensekiText, [Ctype], sb1, ipx, ipy)
                ' This second vertical flip cancels the one made before MeasureString and leaves
                ' the transform as it was on entry. The two flips must stay paired, because
                ' anything drawn between them sees the y axis reversed.
                cadGraphics.ScaleTransform(1, -1)

            End If

        End If

        ' Reached on the normal path, which includes the cases where a count is zero or fewer than
        ' three corners were found and nothing was drawn.
        [Ctype].Dispose()
        ' After a label has been drawn, sb1 is the magenta label brush. The fill brush it replaced
        ' was disposed when the two were swapped, so each brush is disposed exactly once.
        sb1.Dispose()
        ' The pen is needed only for the outline, so it can be released here together with the
        ' rest.
        myPen.Dispose()
        ' The string format served only the MeasureString call and is released last.
        s.Dispose()
    End Sub
End Class
