' Snaps the click point ClickX, ClickY to a picked line, either to its midpoint or to the foot of
' the perpendicular dropped from the drag point. Each snap first finds the line. In work-line mode
' (WorkSentakuSyile 20) it goes through FindNearestWorkLine and reads imz at the 1-based
' WWorkLine. Otherwise it goes through PickNearestElement and the three Picked rows, reading
' DxfData1 to DxfData3 by Kaisu when the back data menu item is checked, or CadData, MensekiData
' or KabetyoData when it is not. Endpoints sit in columns 1 to 4 as x1, y1, x2, y2 for CadData,
' DxfData and imz, and in columns 1, 2, 4, 5 for MensekiData and KabetyoData. Whenever a method
' beeps, ClickX and ClickY keep their earlier values.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cursor points of a drag, held as Object. SnapToPerpendicularFoot reads the start pair when
    ''' ma.mh.drawFlag is True and the end pair otherwise, each truncated toward zero to one
    ''' decimal.
    ''' </summary>
    Private DragStartX As Object
    Private DragEndX As Object
    Private DragStartY As Object
    Private DragEndY As Object
    ''' <summary>
    ''' Rows read right after PickNearestElement is called. PickedCadRow counts only when above 0,
    ''' so row 0 of CadData or DxfData is never snapped to, while the other two count from row 0.
    ''' </summary>
    Private PickedCadRow, PickedMensekiRow, PickedKabetyoRow As Integer

    ''' <summary>
    ''' Puts the midpoint of the selected line into ClickX, ClickY, cut toward zero to one decimal. If
    ''' there is no usable selection it beeps and leaves ClickX, ClickY unchanged.
    ''' </summary>
    Private Sub SnapToLineMidpoint()
        '中点
        PickNearestElement()
        ' Work line mode is taken only when PickedCadRow is 0. With mode 20 and PickedCadRow > 0, the code falls
        ' through to the layer and drawing branches below.
        If ma.mh.WorkSentakuSyile = 20 And PickedCadRow = 0 Then
            FindNearestWorkLine()
            ' WWorkLine is read as a 1-based row of imz with 0 meaning no work line, hence the -1
            ' in the index.
            If ma.mh.WWorkLine > 0 Then
                ' Halving the endpoint sum, scaling by 10 and truncating keeps one decimal: x
                ' values 1.0 and 4.25 give 2.625, then 26.25, then 26, so 2.6. Fix truncates
                ' toward zero, so -2.625 gives -2.6 rather than -2.7.
                ClickX = Fix((imz(ma.mh.WWorkLine - 1, 1) + imz(ma.mh.WWorkLine - 1, 3)) / 2 * 10) / 10
                ClickY = Fix((imz(ma.mh.WWorkLine - 1, 2) + imz(ma.mh.WWorkLine - 1, 4)) / 2 * 10) / 10
            Else
                Console.Beep()
            End If
            ' Leaving here keeps the work line result from being replaced by the selection
            ' branches below.
            Exit Sub
        End If

        ' With the back data menu item checked, only PickedCadRow counts, and the row is read from
        ' DxfData1, DxfData2 or DxfData3 as chosen by Kaisu. The other two Picked rows are
        ' ignored.
        If バックデータ表示ToolStripMenuItem.Checked = True Then
            If PickedCadRow > 0 Then
                ' A Kaisu other than 1, 2 or 3 sets nothing and does not beep.
                If ma.mh.Kaisu = 1 Then
                    ClickX = Fix((ma.mh.DxfData1(PickedCadRow, 1) + ma.mh.DxfData1(PickedCadRow, 3)) / 2 * 10) / 10
                    ClickY = Fix((ma.mh.DxfData1(PickedCadRow, 2) + ma.mh.DxfData1(PickedCadRow, 4)) / 2 * 10) / 10
                ElseIf ma.mh.Kaisu = 2 Then
                    ClickX = Fix((ma.mh.DxfData2(PickedCadRow, 1) + ma.mh.DxfData2(PickedCadRow, 3)) / 2 * 10) / 10
                    ClickY = Fix((ma.mh.DxfData2(PickedCadRow, 2) + ma.mh.DxfData2(PickedCadRow, 4)) / 2 * 10) / 10
                ElseIf ma.mh.Kaisu = 3 Then
                    ClickX = Fix((ma.mh.DxfData3(PickedCadRow, 1) + ma.mh.DxfData3(PickedCadRow, 3)) / 2 * 10) / 10
                    ClickY = Fix((ma.mh.DxfData3(PickedCadRow, 2) + ma.mh.DxfData3(PickedCadRow, 4)) / 2 * 10) / 10
                End If
            Else
                Console.Beep()
            End If
        Else
            ' Exactly one of PickedCadRow, PickedMensekiRow, PickedKabetyoRow must mark a selection, with -1 meaning none for PickedMensekiRow and
            ' PickedKabetyoRow. No selection, or more than one, beeps.
            If PickedCadRow > 0 And PickedMensekiRow = -1 And PickedKabetyoRow = -1 Then
                ClickX = Fix((ma.mh.CadData(PickedCadRow, 1) + ma.mh.CadData(PickedCadRow, 3)) / 2 * 10) / 10
                ClickY = Fix((ma.mh.CadData(PickedCadRow, 2) + ma.mh.CadData(PickedCadRow, 4)) / 2 * 10) / 10
            ElseIf PickedCadRow = 0 And PickedMensekiRow > -1 And PickedKabetyoRow = -1 Then
                ' MensekiData keeps its endpoints in columns 1, 2 and 4, 5 rather than 1 to 4.
                ClickX = Fix((ma.mh.MensekiData(PickedMensekiRow, 1) + ma.mh.MensekiData(PickedMensekiRow, 4)) / 2 * 10) / 10
                ClickY = Fix((ma.mh.MensekiData(PickedMensekiRow, 2) + ma.mh.MensekiData(PickedMensekiRow, 5)) / 2 * 10) / 10
            ElseIf PickedCadRow = 0 And PickedMensekiRow = -1 And PickedKabetyoRow > -1 Then
                ' KabetyoData uses the same 1, 2 and 4, 5 column layout as MensekiData.
                ClickX = Fix((ma.mh.KabetyoData(PickedKabetyoRow, 1) + ma.mh.KabetyoData(PickedKabetyoRow, 4)) / 2 * 10) / 10
                ClickY = Fix((ma.mh.KabetyoData(PickedKabetyoRow, 2) + ma.mh.KabetyoData(PickedKabetyoRow, 5)) / 2 * 10) / 10
            Else
                Console.Beep()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only checks that a line is selected and beeps if not. It changes neither ClickX nor ClickY.
    ''' </summary>
    Private Sub BeepIfNoLineSelected()
        ' Work line mode checks only WWorkLine and never calls PickNearestElement, so unlike
        ' SnapToLineMidpoint it ignores PickedCadRow.
        If ma.mh.WorkSentakuSyile = 20 Then
            FindNearestWorkLine()
            If ma.mh.WWorkLine = 0 Then Console.Beep()
        Else
            ' The back data menu item is not consulted here: there is no beep if any of the three
            ' rows is set, even when more than one is.
            PickNearestElement()
            If PickedCadRow = 0 And PickedMensekiRow = -1 And PickedKabetyoRow = -1 Then Console.Beep()
        End If

    End Sub

    ''' <summary>
    ''' Puts into ClickX, ClickY the foot of the perpendicular from the cursor to the infinite line
    ''' through the selected endpoints. The foot is not clamped to the segment and not rounded to
    ''' 0.1.
    ''' </summary>
    Private Sub SnapToPerpendicularFoot()
        '垂線の足
        Dim x1 As Double
        Dim x2 As Double
        Dim dx As Double
        Dim dy As Double
        Dim lenSq As Double
        Dim a1 As Double
        Dim a2 As Double
        Dim eps As Double
        Dim b1 As Double
        Dim b2 As Double
        Dim c1 As Double
        Dim c2 As Double
        Dim det As Double
        Dim tmp1, tmp2 As Double
        Dim y1 As Double
        Dim y2 As Double

        Dim px As Double
        Dim py As Double

        Dim footX As Double
        Dim footY As Double

        ' Any mode other than 20 picks through PickNearestElement. Mode 20 goes to the work line
        ' branch at the end, whatever PickedCadRow holds.
        If ma.mh.WorkSentakuSyile <> 20 Then
            PickNearestElement()
            eps = 0.000001
            If バックデータ表示ToolStripMenuItem.Checked = True Then
                If PickedCadRow > 0 Then
                    If ma.mh.Kaisu = 1 Then
                        x1 = ma.mh.DxfData1(PickedCadRow, 1)
                        x2 = ma.mh.DxfData1(PickedCadRow, 3)
                        y1 = ma.mh.DxfData1(PickedCadRow, 2)
                        y2 = ma.mh.DxfData1(PickedCadRow, 4)
                    ElseIf ma.mh.Kaisu = 2 Then
                        x1 = ma.mh.DxfData2(PickedCadRow, 1)
                        x2 = ma.mh.DxfData2(PickedCadRow, 3)
                        y1 = ma.mh.DxfData2(PickedCadRow, 2)
                        y2 = ma.mh.DxfData2(PickedCadRow, 4)
                    ElseIf ma.mh.Kaisu = 3 Then
                        x1 = ma.mh.DxfData3(PickedCadRow, 1)
                        x2 = ma.mh.DxfData3(PickedCadRow, 3)
                        y1 = ma.mh.DxfData3(PickedCadRow, 2)
                        y2 = ma.mh.DxfData3(PickedCadRow, 4)
                    End If
                    ' Orders the endpoints so that y1 is not above y2, which makes dy zero or
                    ' positive. The infinite line, and so the foot, is the same for either order.
                    If y2 < y1 Then
                        tmp1 = x1
                        tmp2 = x2
                        x1 = tmp2
                        x2 = tmp1
                        tmp1 = y1
                        tmp2 = y2
                        y1 = tmp2
                        y2 = tmp1
                    End If
                    dx = x2 - x1
                    dy = y2 - y1
                    lenSq = dx ^ 2 + dy ^ 2
                    ' A squared length under 1e-6 means a length under 0.001. Such a line has no
                    ' usable direction, and det below would be near zero, so it beeps and leaves
                    ' ClickX, ClickY unchanged. An unmatched Kaisu leaves all endpoints at 0 and ends
                    ' here too.
                    If lenSq < eps Then Console.Beep() : Exit Sub
                    ' a1·x + b1·y + c1 = 0 is the line through both endpoints: putting in (x1, y1)
                    ' gives -dy·x1 + dx·y1 + x1·dy - y1·dx = 0.
                    a1 = -dy
                    b1 = dx
                    c1 = x1 * dy - y1 * dx
                    ' The cursor is truncated to 0.1 before it is projected, but the foot computed
                    ' from it is left as it is.
                    If ma.mh.drawFlag = True Then
                        px = Fix(DragStartX * 10) / 10
                        py = Fix(DragStartY * 10) / 10
                    Else
                        px = Fix(DragEndX * 10) / 10
                        py = Fix(DragEndY * 10) / 10
                    End If
                    ' The second line has normal (dx, dy), so it is perpendicular to the first,
                    ' and c2 makes it pass through (px, py).
                    a2 = b1
                    b2 = -a1
                    c2 = a1 * py - b1 * px
                    ' det works out to -(dx² + dy²), the negated squared length, so the lenSq
                    ' guard above keeps it away from zero.
                    det = a1 * b2 - a2 * b1
                    ' Cramer's rule solves both line equations at once. For the line (0,0)-(10,0)
                    ' and cursor (3,5): a1=0, b1=10, c1=0, a2=10, b2=0, c2=-30 and det=-100, so
                    ' footX=3 and footY=0. A cursor at (15,5) gives (15,0), past the segment's
                    ' end.
                    footX = (b1 * c2 - b2 * c1) / det
                    footY = (a2 * c1 - a1 * c2) / det
                    ClickX = footX
                    ClickY = footY
                Else
                    Console.Beep()
                End If
            Else
                ' This branch and the two after it repeat the back data projection step for step;
                ' only the source array and its columns differ. A change to the math has to be
                ' made in every copy, including the work line branch.
                If PickedCadRow > 0 And PickedMensekiRow = -1 And PickedKabetyoRow = -1 Then
                    x1 = ma.mh.CadData(PickedCadRow, 1)
                    x2 = ma.mh.CadData(PickedCadRow, 3)
                    y1 = ma.mh.CadData(PickedCadRow, 2)
                    y2 = ma.mh.CadData(PickedCadRow, 4)
                    If y2 < y1 Then
                        tmp1 = x1
                        tmp2 = x2
                        x1 = tmp2
                        x2 = tmp1
                        tmp1 = y1
                        tmp2 = y2
                        y1 = tmp2
                        y2 = tmp1
                    End If
                    dx = x2 - x1
                    dy = y2 - y1
                    lenSq = dx ^ 2 + dy ^ 2
                    ' eps was set to 0.000001 before the menu check, so this guard uses the same
                    ' threshold as the back data path.
                    If lenSq < eps Then Console.Beep() : Exit Sub
                    a1 = -dy
                    b1 = dx
                    c1 = x1 * dy - y1 * dx
                    If ma.mh.drawFlag = True Then
                        px = Fix(DragStartX * 10) / 10
                        py = Fix(DragStartY * 10) / 10
                    Else
                        px = Fix(DragEndX * 10) / 10
                        py = Fix(DragEndY * 10) / 10
                    End If
                    a2 = b1
                    b2 = -a1
                    c2 = a1 * py - b1 * px
                    det = a1 * b2 - a2 * b1
                    footX = (b1 * c2 - b2 * c1) / det
                    footY = (a2 * c1 - a1 * c2) / det
                    ClickX = footX
                    ClickY = footY
                ElseIf PickedCadRow = 0 And PickedMensekiRow > -1 And PickedKabetyoRow = -1 Then
                    ' Endpoints come from columns 1, 2 and 4, 5, matching SnapToLineMidpoint's
                    ' reading of MensekiData.
                    x1 = ma.mh.MensekiData(PickedMensekiRow, 1)
                    x2 = ma.mh.MensekiData(PickedMensekiRow, 4)
                    y1 = ma.mh.MensekiData(PickedMensekiRow, 2)
                    y2 = ma.mh.MensekiData(PickedMensekiRow, 5)
                    If y2 < y1 Then
                        tmp1 = x1
                        tmp2 = x2
                        x1 = tmp2
                        x2 = tmp1
                        tmp1 = y1
                        tmp2 = y2
                        y1 = tmp2
                        y2 = tmp1
                    End If
                    dx = x2 - x1
                    dy = y2 - y1
                    lenSq = dx ^ 2 + dy ^ 2
                    If lenSq < eps Then Console.Beep() : Exit Sub
                    a1 = -dy
                    b1 = dx
                    c1 = x1 * dy - y1 * dx
                    If ma.mh.drawFlag = True Then
                        px = Fix(DragStartX * 10) / 10
                        py = Fix(DragStartY * 10) / 10
                    Else
                        px = Fix(DragEndX * 10) / 10
                        py = Fix(DragEndY * 10) / 10
                    End If
                    a2 = b1
                    b2 = -a1
                    c2 = a1 * py - b1 * px
                    det = a1 * b2 - a2 * b1
                    footX = (b1 * c2 - b2 * c1) / det
                    footY = (a2 * c1 - a1 * c2) / det
                    ClickX = footX
                    ClickY = footY
                ElseIf PickedCadRow = 0 And PickedMensekiRow = -1 And PickedKabetyoRow > -1 Then
                    ' KabetyoData is read with the same column layout as MensekiData.
                    x1 = ma.mh.KabetyoData(PickedKabetyoRow, 1)
                    x2 = ma.mh.KabetyoData(PickedKabetyoRow, 4)
                    y1 = ma.mh.KabetyoData(PickedKabetyoRow, 2)
                    y2 = ma.mh.KabetyoData(PickedKabetyoRow, 5)
                    If y2 < y1 Then
                        tmp1 = x1
                        tmp2 = x2
                        x1 = tmp2
                        x2 = tmp1
                        tmp1 = y1
                        tmp2 = y2
                        y1 = tmp2
                        y2 = tmp1
                    End If
                    dx = x2 - x1
                    dy = y2 - y1
                    lenSq = dx ^ 2 + dy ^ 2
                    If lenSq < eps Then Console.Beep() : Exit Sub
                    a1 = -dy
                    b1 = dx
                    c1 = x1 * dy - y1 * dx
                    If ma.mh.drawFlag = True Then
                        px = Fix(DragStartX * 10) / 10
                        py = Fix(DragStartY * 10) / 10
                    Else
                        px = Fix(DragEndX * 10) / 10
                        py = Fix(DragEndY * 10) / 10
                    End If
                    a2 = b1
                    b2 = -a1
                    c2 = a1 * py - b1 * px
                    det = a1 * b2 - a2 * b1
                    footX = (b1 * c2 - b2 * c1) / det
                    footY = (a2 * c1 - a1 * c2) / det
                    ClickX = footX
                    ClickY = footY
                Else
                    Console.Beep()
                End If
            End If
        Else
            ' Mode 20 reads imz at WWorkLine - 1, and a WWorkLine of 0 falls to the beep at the
            ' end.
            FindNearestWorkLine()
            eps = 0.000001
            If ma.mh.WWorkLine > 0 Then
                x1 = imz(ma.mh.WWorkLine - 1, 1)
                x2 = imz(ma.mh.WWorkLine - 1, 3)
                y1 = imz(ma.mh.WWorkLine - 1, 2)
                y2 = imz(ma.mh.WWorkLine - 1, 4)
                If y2 < y1 Then
                    tmp1 = x1
                    tmp2 = x2
                    x1 = tmp2
                    x2 = tmp1
                    tmp1 = y1
                    tmp2 = y2
                    y1 = tmp2
                    y2 = tmp1
                End If
                dx = x2 - x1
                dy = y2 - y1
                lenSq = dx ^ 2 + dy ^ 2
                ' An imz row whose endpoints lie closer than 0.001 beeps here and leaves ClickX,
                ' ClickY unchanged.
                If lenSq < eps Then Console.Beep() : Exit Sub
                a1 = -dy
                b1 = dx
                c1 = x1 * dy - y1 * dx
                ' The drag point is chosen the same way as in the other branches: the start pair
                ' when drawFlag is True, else the end pair.
                If ma.mh.drawFlag = True Then
                    px = Fix(DragStartX * 10) / 10
                    py = Fix(DragStartY * 10) / 10
                Else
                    px = Fix(DragEndX * 10) / 10
                    py = Fix(DragEndY * 10) / 10
                End If
                a2 = b1
                b2 = -a1
                c2 = a1 * py - b1 * px
                det = a1 * b2 - a2 * b1
                footX = (b1 * c2 - b2 * c1) / det
                footY = (a2 * c1 - a1 * c2) / det
                ClickX = footX
                ClickY = footY
            Else
                Console.Beep()
            End If
        End If

    End Sub


End Class
