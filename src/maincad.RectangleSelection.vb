' Selects and draws the parts of the drawing that lie inside a dragged rectangle.
' SelectFloorsInRectangle sorts the two drag corners into a box and finds quad, triangle and
' polygon floor groups and text items on the current floor (Kaisu) that fall inside it. It copies
' their CadData rows into imz, keeps the row count in ina, and then calls the draw routines. Those
' routines match rows by the group number that the selection rewrites into column 9.
' SelectKabetyoInRectangle applies the same box test to KabetyoData walls and leaves the hit count
' in ina. The draw routines read only imz rows 1 to ina and the Itiji counters, so they must run
' after a selection has filled them.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

Partial Public Class maincad
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Imports the User32 MessageBoxTimeout entry point; the last argument is the timeout in
    ''' milliseconds, after which the box closes without user input.
    ''' </summary>
    <DllImport("User32.dll", EntryPoint:="MessageBoxTimeout", CharSet:=CharSet.Auto)>
    Private Shared Function irx(ByVal hWnd As IntPtr, ByVal lpText As String, ByVal lpCaption As String, ByVal uType As Integer, ByVal wLanguageId As Integer, ByVal dwMilliseconds As Integer) As MsgBoxResult
    End Function

    '//===================================================================
    Private Sub SelectFloorsInRectangle()
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim w As Integer = 0
        Dim p As Integer = 0
        Dim w4 As Integer = 0
        Dim c As Integer
        Dim kai As Integer = 0
        Dim c0 As Integer = 0

        Dim wx1 As Single = 0.0
        Dim wx2 As Single = 0.0
        Dim wy1 As Single = 0.0
        Dim wy2 As Single = 0.0
        ' The second corner of the dragged rectangle comes from ClickX and ClickY; it is stored before
        ' the bounds below are sorted.
        DragEndX = ClickX
        DragEndY = ClickY
        ' Resets the imz row counter so this selection fills imz from row 1 and earlier picks are
        ' not drawn again.
        ina = 0

        ' Zeroes the per-type counters so the new group numbers written into imz column 9 start
        ' again at 1.
        ma.mh.ItijiKaku4Count = 0
        ma.mh.ItijiKaku3Count = 0
        ma.mh.ItijiTakakuYukaCount = 0

        ' Only this selection mode and work styles 4 or 5 do the search; in any other mode the
        ' method only sets the drag end and clears the counters.
        If ma.mh.WorkSentakuSyile = 0 And (ma.mh.WorkStyle = 4 Or ma.mh.WorkStyle = 5) Then
            ' Sorting the corners lets a drag in any direction give wx1 <= wx2 and wy1 <= wy2. For
            ' example, a drag from (100,50) to (40,80) gives x from 40 to 100 and y from 50 to 80.
            ' The tests below are strict, so a point lying exactly on x = 100 is outside.
            If DragStartX < DragEndX Then
                wx1 = DragStartX
                wx2 = DragEndX
            Else
                wx1 = DragEndX
                wx2 = DragStartX
            End If
            If DragStartY < DragEndY Then
                wy1 = DragStartY
                wy2 = DragEndY
            Else
                wy1 = DragEndY
                wy2 = DragStartY
            End If

            ' With no lines, the method leaves before any marking, message or redraw.
            If ma.mh.LineCount = 0 Then Exit Sub


            '------------------------------------------------
            '                四角形を優先して探す
            For i = 1 To ma.mh.LineCount
                ' Every type 2, 5 and 500 line on every floor gets column 7 set to 7 before the
                ' search, whether or not it is picked.
                If ma.mh.CadData(i, 0) = 2 Or ma.mh.CadData(i, 0) = 5 Or ma.mh.CadData(i, 0) = 500 Then
                    ma.mh.CadData(i, 7) = 7
                End If
            Next i

            If ma.mh.Kaku4Count > 0 Then
                For kai = 1 To ma.mh.Kaku4Count

                    c = 0

                    For i = 1 To ma.mh.LineCount
                        ' A line counts when both endpoints (columns 1,2 and 3,4) lie strictly
                        ' inside the box, it is on the current floor and it belongs to quad group
                        ' kai.
                        If ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 2 And ma.mh.CadData(i, 9) = kai And
                            wx1 < ma.mh.CadData(i, 1) And wx2 > ma.mh.CadData(i, 1) And
                            wx1 < ma.mh.CadData(i, 3) And wx2 > ma.mh.CadData(i, 3) And
                            wy1 < ma.mh.CadData(i, 2) And wy2 > ma.mh.CadData(i, 2) And
                            wy1 < ma.mh.CadData(i, 4) And wy2 > ma.mh.CadData(i, 4) Then
                            c += 1
                        End If
                    Next i

                    ' A quad group is picked only when exactly four of its lines are inside.
                    If c = 4 Then
                        ma.mh.ItijiKaku4Count += 1

                        ' Copies every line of the picked group, columns 0 to 15, into the next
                        ' imz row. The original group number moves to column 16, and column 9 gets
                        ' the running pick number. For example, if groups 3 and 7 are picked,
                        ' their rows get 1 and 2, which the draw loops use.
                        For p = 1 To ma.mh.LineCount
                            If ma.mh.CadData(p, 8) = ma.mh.Kaisu And ma.mh.CadData(p, 0) = 2 And ma.mh.CadData(p, 9) = kai Then
                                ina += 1
                                w4 = 0
                                Do
                                    imz(ina, w4) = ma.mh.CadData(p, w4)
                                    w4 += 1
                                Loop Until w4 > 15
                                imz(ina, 16) = imz(ina, 9)
                                imz(ina, 9) = ma.mh.ItijiKaku4Count
                            End If
                        Next p

                    End If
                Next kai
            End If

            '------------------------------------------------
            '                三角形
            If ma.mh.Kaku3Count > 0 Then
                For kai = 1 To ma.mh.Kaku3Count
                    c = 0

                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 5 And ma.mh.CadData(i, 9) = kai And
                            wx1 < ma.mh.CadData(i, 1) And wx2 > ma.mh.CadData(i, 1) And
                            wx1 < ma.mh.CadData(i, 3) And wx2 > ma.mh.CadData(i, 3) And
                            wy1 < ma.mh.CadData(i, 2) And wy2 > ma.mh.CadData(i, 2) And
                            wy1 < ma.mh.CadData(i, 4) And wy2 > ma.mh.CadData(i, 4) Then
                            c += 1
                        End If
                    Next i

                    ' Same scheme as the quads, with type 5 lines and three lines needed inside.
                    If c = 3 Then
                        ma.mh.ItijiKaku3Count += 1

                        For p = 1 To ma.mh.LineCount
                            If ma.mh.CadData(p, 8) = ma.mh.Kaisu And ma.mh.CadData(p, 0) = 5 And ma.mh.CadData(p, 9) = kai Then
                                ina += 1
                                w4 = 0
                                Do
                                    imz(ina, w4) = ma.mh.CadData(p, w4)
                                    w4 += 1
                                Loop Until w4 > 15
                                imz(ina, 16) = imz(ina, 9)
                                imz(ina, 9) = ma.mh.ItijiKaku3Count
                            End If
                        Next p
                    End If


                Next kai
            End If

            '------------------------------------------------
            '                    高台
            If ma.mh.TakakuYukaCount > 0 Then
                For kai = 1 To ma.mh.TakakuYukaCount
                    c = 0
                    ' c0 counts all lines of the polygon group, because these groups have no fixed
                    ' edge count.
                    c0 = 0

                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 500 And ma.mh.CadData(i, 9) = kai Then
                            c0 += 1
                        End If
                    Next i

                    For i = 1 To ma.mh.LineCount
                        If ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 500 And ma.mh.CadData(i, 9) = kai And
                            wx1 < ma.mh.CadData(i, 1) And wx2 > ma.mh.CadData(i, 1) And
                            wx1 < ma.mh.CadData(i, 3) And wx2 > ma.mh.CadData(i, 3) And
                            wy1 < ma.mh.CadData(i, 2) And wy2 > ma.mh.CadData(i, 2) And
                            wy1 < ma.mh.CadData(i, 4) And wy2 > ma.mh.CadData(i, 4) Then
                            c += 1
                        End If
                    Next i

                    ' A polygon group is picked only when every one of its lines is inside, so a
                    ' group with 6 lines and 5 inside is skipped. The c0 > 0 test keeps empty
                    ' group numbers from being picked.
                    If c0 = c And c0 > 0 Then
                        ma.mh.ItijiTakakuYukaCount += 1
                        For p = 1 To ma.mh.LineCount
                            If ma.mh.CadData(p, 8) = ma.mh.Kaisu And ma.mh.CadData(p, 0) = 500 And ma.mh.CadData(p, 9) = kai Then
                                ina += 1
                                w4 = 0
                                Do
                                    imz(ina, w4) = ma.mh.CadData(p, w4)
                                    w4 += 1
                                Loop Until w4 > 15
                                imz(ina, 16) = imz(ina, 9)
                                imz(ina, 9) = ma.mh.ItijiTakakuYukaCount
                            End If
                        Next p
                    End If

                Next kai
            End If

            '------------------------------------------------------------
            '
            '                    文字列
            '
            '------------------------------------------------------------

            For i = 1 To ma.mh.LineCount
                ' Text items are picked line by line with no group check, and their column 9 is
                ' not renumbered. The draw routines filter on types 5 and 500, so
                ' DrawItijiKaku3Floors and DrawItijiTakakuFloors skip these rows.
                If ma.mh.CadData(i, 8) = ma.mh.Kaisu And ma.mh.CadData(i, 0) = 11 And
                    wx1 < ma.mh.CadData(i, 1) And wx2 > ma.mh.CadData(i, 1) And
                    wx1 < ma.mh.CadData(i, 3) And wx2 > ma.mh.CadData(i, 3) And
                    wy1 < ma.mh.CadData(i, 2) And wy2 > ma.mh.CadData(i, 2) And
                    wy1 < ma.mh.CadData(i, 4) And wy2 > ma.mh.CadData(i, 4) Then
                    ina += 1
                    w = 0
                    Do
                        imz(ina, w) = ma.mh.CadData(i, w)
                        w += 1
                    Loop Until w > 15
                End If
            Next i
            If ina > 0 Then
                ' The count shown in the message covers picked floor groups only, not text rows.
                c = ma.mh.ItijiKaku4Count + ma.mh.ItijiKaku3Count + ma.mh.ItijiTakakuYukaCount
                irx(IntPtr.Zero, ma.ml.ozb() & c & ma.ml.ozc(), ma.ml.ғ(), 0, 0, 400)
                DrawItijiKaku4Rooms()
                DrawItijiKaku4Polygons()
                DrawItijiKaku3Floors()
                DrawItijiTakakuFloors()


            Else
                ' When nothing is picked, the screen is redrawn and a beep signals the empty
                ' result.
                GamenSaihyoji()
                Console.Beep()
            End If
        End If


    End Sub
    '//===================================================================
    Private Sub SelectKabetyoInRectangle()

        '壁座標指定検索
        Dim i As Integer = 0
        Dim w As Integer = 0
        Dim wc As Integer = 0
        Dim wcs As Integer = 0

        ' Reset so that a mode other than 13 ends with ina equal to 0 and takes the beep path.
        ina = 0 '筆界線情報用のカウンター　直接描画の場合をカウントする

        If DragStartX < DragEndX Then
            ' The sorted bounds are kept on ma.mh rather than in locals, so they remain set after
            ' this method returns.
            ma.mh.wxx1 = DragStartX
            ma.mh.wxx2 = DragEndX
        Else
            ma.mh.wxx1 = DragEndX
            ma.mh.wxx2 = DragStartX
        End If
        If DragStartY < DragEndY Then
            ma.mh.wyy1 = DragStartY
            ma.mh.wyy2 = DragEndY
        Else
            ma.mh.wyy1 = DragEndY
            ma.mh.wyy2 = DragStartY
        End If

        wc = 0
        wcs = 0
        ma.mh.WWorkLine = 0


        If ma.mh.WorkSentakuSyile = 13 Then

            ' KabetyoData rows are 0-based. Column 0 is the floor, and columns 1,2 and 4,5 are the
            ' two endpoints, which must both lie strictly inside the box.
            For i = 0 To ma.mh.KabetyoCount - 1
                If ma.mh.KabetyoData(i, 0) = ma.mh.Kaisu And
                    ma.mh.wxx1 < ma.mh.KabetyoData(i, 1) And ma.mh.wxx2 > ma.mh.KabetyoData(i, 1) And
                    ma.mh.wxx1 < ma.mh.KabetyoData(i, 4) And ma.mh.wxx2 > ma.mh.KabetyoData(i, 4) And
                    ma.mh.wyy1 < ma.mh.KabetyoData(i, 2) And ma.mh.wyy2 > ma.mh.KabetyoData(i, 2) And
                    ma.mh.wyy1 < ma.mh.KabetyoData(i, 5) And ma.mh.wyy2 > ma.mh.KabetyoData(i, 5) Then
                    wc = wc + 1
                    ' Only work style 112 marks hits, setting column 9 to 5 and storing the index
                    ' of the first hit in WWorkLine. Other styles only count the hits.
                    If ma.mh.WorkStyle = 112 Then
                        If wc = 1 Then ma.mh.WWorkLine = i
                        ma.mh.KabetyoData(i, 9) = 5
                    End If
                End If
            Next i
        End If


        ' ina takes the wall hit count, and the check below decides between setting EriaSerchChk
        ' and redrawing with a beep.
        ina = wc
        If ma.mh.DrawstyleChk = True Then
            ' FindKabetyoRectangleCrossings runs before the hit check, even when no wall was found.
            FindKabetyoRectangleCrossings()
        End If

        If ina > 0 Then
            ma.mh.EriaSerchChk = True
        Else
            GamenSaihyoji()
            Console.Beep()
        End If

    End Sub


    ''' <summary>
    ''' Draws the triangle floors picked into imz (type 5, renumbered 1 to ItijiKaku3Count in
    ''' column 9) in the pink of DrawItijiKaku4Polygons, from their three start points.
    ''' </summary>
    Private Sub DrawItijiKaku3Floors()
        Dim i, j, n As Integer
        Dim pp(2) As Point
        Dim b As New SolidBrush(ColorTranslator.FromOle(RGB(255, 204, 255)))
        Dim p As New Pen(ColorTranslator.FromOle(RGB(255, 0, 255)))
        For i = 1 To ma.mh.ItijiKaku3Count
            n = 0
            For j = 1 To ina
                ' The n < 3 guard stops pp from overrunning; extra rows of the same group beyond
                ' three are ignored.
                If imz(j, 9) = i And imz(j, 8) = ma.mh.Kaisu And imz(j, 0) = 5 And n < 3 Then
                    ' Uses each row's start point only. Val and Int turn the stored values into
                    ' whole pixel coordinates, dropping any fraction.
                    pp(n) = New Point(Int(Val(imz(j, 1))), Int(Val(imz(j, 2))))
                    n = n + 1
                End If
            Next j
            ' Groups with fewer than three matching rows are not drawn.
            If n = 3 Then
                CanvasGraphics.FillPolygon(b, pp)
                CanvasGraphics.DrawPolygon(p, pp)
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Draws the polygon floors picked into imz (type 500, renumbered 1 to ItijiTakakuYukaCount in
    ''' column 9) in the pink of DrawItijiKaku4Polygons. As in DrawTakakuYukaAreas, the start points are the corners in row order and a
    ''' polygon needs 3 to 30 of them.
    ''' </summary>
    Private Sub DrawItijiTakakuFloors()
        Dim i, j, n As Integer
        Dim pp() As Point
        Dim b As New SolidBrush(ColorTranslator.FromOle(RGB(255, 204, 255)))
        Dim p As New Pen(ColorTranslator.FromOle(RGB(255, 0, 255)))
        For i = 1 To ma.mh.ItijiTakakuYukaCount
            n = 0
            ' pp is re-created with 30 slots for each group so points from the previous group do
            ' not carry over.
            ReDim pp(29)
            For j = 1 To ina
                If imz(j, 9) = i And imz(j, 8) = ma.mh.Kaisu And imz(j, 0) = 500 Then
                    ' A 31st matching row jumps past the drawing, so an oversized group is skipped
                    ' entirely rather than drawn with only its first 30 points.
                    If n = 30 Then GoTo NextArea
                    pp(n) = New Point(Int(Val(imz(j, 1))), Int(Val(imz(j, 2))))
                    n = n + 1
                End If
            Next j
            If n > 2 Then
                ' Trims pp to the n points found; without this, the unused slots would add (0,0)
                ' corners to the polygon.
                ReDim Preserve pp(n - 1)
                CanvasGraphics.FillPolygon(b, pp)
                CanvasGraphics.DrawPolygon(p, pp)
            End If
NextArea:
        Next i
    End Sub
End Class
