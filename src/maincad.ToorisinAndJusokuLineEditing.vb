' Edits the grid lines and jusoku lines held in ma.mh, working from a pick point in skx and sky.
' DeleteToorisinLine and SelectToorisinLine share one hit test: a squared perpendicular-distance
' check against the tolerance ma.mh.Gosa, then a check that the point lies strictly between the
' line's end coordinates. After a deletion the hit row is cleared, the surviving rows are packed
' to the front through a scratch array, and the counts are rebuilt before GamenSaihyoji redraws.
' DrawJusokuQuarterLines paints on skf in the mode held in ske (21 for X, 22 for Y) and records
' its two guide lines in ska. DeleteJusokuLineGroup uses the same mode and finds a hit through
' HitTestJusokuLine using skk and skz.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' X of the pick point; each hit test copies it into a Double before comparing.
    ''' </summary>
    Dim skx As Object
    ''' <summary>
    ''' Y of the pick point, paired with skx.
    ''' </summary>
    Dim sky As Object
    ''' <summary>
    ''' Row index of the picked line; 0 means nothing was hit, and each search resets it before
    ''' looking.
    ''' </summary>
    Dim skz As Integer
    ''' <summary>
    ''' DrawJusokuQuarterLines writes its two guide lines into rows 1 and 2: columns 1 to 4 hold the
    ''' end coordinates and column 8 holds the floor from ma.mh.Kaisu.
    ''' </summary>
    Dim ska(,) As Object
    ''' <summary>
    ''' Number of rows written to ska; it is set to 2 when the quarter lines are drawn.
    ''' </summary>
    Dim skb As Integer
    ''' <summary>
    ''' Column 9 value of the hit jusoku row. DeleteJusokuLineGroup clears every matching row with
    ''' the same value and uses it to choose which totals to reset.
    ''' </summary>
    Dim skc As Object
    ''' <summary>
    ''' Element 4 receives column 18 of the wall line chosen in SelectToorisinLine.
    ''' </summary>
    Dim skd() As Object
    ''' <summary>
    ''' Direction mode. 21 selects rows whose JusokuData column 0 is 1, and 22 selects rows whose
    ''' column 0 is 2. With other values no lines are drawn or deleted here.
    ''' </summary>
    Dim ske As Object
    ''' <summary>
    ''' Surface that the quarter lines and jusoku lines are painted on.
    ''' </summary>
    Dim skf As Drawing.Graphics
    ''' <summary>
    ''' Visible width in drawing units: main_bord.Width divided by ma.mh.scaleFactor.
    ''' </summary>
    Dim skg As Integer
    ''' <summary>
    ''' Visible height in drawing units, computed the same way as skg.
    ''' </summary>
    Dim skh As Integer
    ''' <summary>
    ''' Lower quarter position along the chosen direction, kept unrounded.
    ''' </summary>
    Dim ski As Object
    ''' <summary>
    ''' Upper quarter position along the chosen direction, kept unrounded.
    ''' </summary>
    Dim skj As Object
    ''' <summary>
    ''' Candidate JusokuData row handed to HitTestJusokuLine.
    ''' </summary>
    Dim skk As Integer
    ''' <summary>
    ''' Removes the line under the pick point. Diagonal lines in NanameSinData are tried first; when
    ''' one is hit it is deleted and the method returns. Otherwise the wall lines in SinData are
    ''' searched. When nothing is hit, the tables are left unchanged and no redraw happens.
    ''' </summary>
    Private Sub DeleteToorisinLine()
        Dim dblA As Double
        Dim dblB As Double
        Dim dblC As Double
        Dim dblD As Double
        Dim dblE As Double
        Dim dblF As Double
        Dim intK As Integer
        Dim intL As Integer
        Dim intG As Integer
        Dim dblH As Double
        Dim dblCK As Double

        ' Scratch buffer for packing. Rows 1 to intK receive copies of the surviving rows before
        ' the live table is wiped.
        Dim strJS(1000, 29) As Object

        Dim dblX1 As Double
        Dim dblY1 As Double
        Dim dblZ1 As Double
        Dim dblX2 As Double
        Dim dblY2 As Double
        Dim dblZ2 As Double
        Dim dblZHT As Double

        Dim dblVX As Double
        Dim dblVY As Double
        Dim dblE2 As Double

        ToolStripStatusLabel1.Text = ma.ml.ouu()
        skz = 0                 ' ピックラインデータ行

        ' Threshold that keeps a margin of pure rounding noise from counting as a hit.
        dblA = 0.000001
        dblVX = skx
        dblVY = sky
        dblH = ma.mh.Gosa

        If ma.mh.NanameSinCount <> 0 Then  ''斜め通芯
            For intK = 1 To ma.mh.NanameSinCount

                dblX1 = ma.mh.NanameSinData(intK, 1)
                dblY1 = ma.mh.NanameSinData(intK, 2)
                dblX2 = ma.mh.NanameSinData(intK, 3)
                dblY2 = ma.mh.NanameSinData(intK, 4)

                ' dblC is the squared length and dblD the cross product (length times
                ' perpendicular distance), so dblE2 > 0 means the distance is below dblH, with no
                ' square root needed. Example: line (0,0)-(10,0), point (5,0.3), dblH 0.5 gives
                ' dblC 100, dblD 3 and dblE2 25-9=16, a hit. At (5,0.6), dblD is 6 and dblE2 is
                ' -11, a miss.
                dblC = (dblX2 - dblX1) ^ 2 + (dblY2 - dblY1) ^ 2
                dblD = (dblX2 - dblX1) * (dblVY - dblY1) - (dblY2 - dblY1) * (dblVX - dblX1)
                dblE = (dblX2 - dblX1) * (dblVX - dblX1) + (dblY2 - dblY1) * (dblVY - dblY1)
                dblE2 = (dblH ^ 2) * dblC - dblD ^ 2
                If dblE2 > dblA Then
                    ' The distance test treats the line as infinite, so the point must also lie
                    ' strictly between the end X values, whichever end is larger; the empty
                    ' branches are the accepted cases.
                    If dblX1 <= dblX2 And dblX1 < dblVX And dblX2 > dblVX Then
                    ElseIf dblX1 >= dblX2 And dblX1 > dblVX And dblX2 < dblVX Then
                    Else
                        GoTo Rtn_Normal
                    End If
                    If dblY1 <= dblY2 And dblY1 < dblVY And dblY2 > dblVY Then
                    ElseIf dblY1 >= dblY2 And dblY1 > dblVY And dblY2 < dblVY Then
                    Else
                        GoTo Rtn_Normal
                    End If
                    skz = intK
                    Exit For
                End If
            Next
            If skz <> 0 Then

                ' Clearing column 0 is what drops this row from the packing loop below, which
                ' keeps only rows with a nonzero column 0.
                For intL = 0 To 9
                    ma.mh.NanameSinData(skz, intL) = 0
                Next intL

                intK = 0

                ' Packs the surviving rows in order. Deleting row 2 of 3 moves row 3 up to row 2
                ' and leaves intK at 2.
                For intL = 1 To ma.mh.NanameSinCount
                    If ma.mh.NanameSinData(intL, 0) <> 0 Then
                        intK = intK + 1
                        For intG = 0 To 9
                            strJS(intK, intG) = ma.mh.NanameSinData(intL, intG)
                        Next intG
                    End If
                Next intL

                ' Wipes rows 0 to 20 so that no stale rows remain past the new count; the packed
                ' rows are already held in strJS.
                For intL = 0 To 20
                    For intG = 0 To 9
                        ma.mh.NanameSinData(intL, intG) = 0
                    Next intG
                Next intL

                If intK <> 0 Then
                    For intL = 1 To intK
                        For intG = 0 To 9
                            ma.mh.NanameSinData(intL, intG) = strJS(intL, intG)
                        Next intG
                    Next intL
                End If

                ma.mh.NanameSinCount = intK

                GamenSaihyoji()
                Exit Sub
            End If
        End If

Rtn_Normal:

        If ma.mh.SinCount = 0 Then
            Exit Sub
        End If

        ''壁通芯
        For intK = 1 To ma.mh.SinCount
            dblX1 = ma.mh.SinData(intK, 1)
            dblY1 = ma.mh.SinData(intK, 2)
            dblX2 = ma.mh.SinData(intK, 3)
            dblY2 = ma.mh.SinData(intK, 4)

            dblC = (dblX2 - dblX1) ^ 2 + (dblY2 - dblY1) ^ 2
            dblD = (dblX2 - dblX1) * (dblVY - dblY1) - (dblY2 - dblY1) * (dblVX - dblX1)
            dblE = (dblX2 - dblX1) * (dblVX - dblX1) + (dblY2 - dblY1) * (dblVY - dblY1)
            dblE2 = (dblH ^ 2) * dblC - dblD ^ 2
            If dblE2 > dblA Then
                ' Horizontal lines are checked only on X and vertical lines only on Y, because a
                ' strict test on the equal coordinate could never pass. Lines of other slopes must
                ' pass both tests.
                If dblY1 = dblY2 Then
                    If dblX1 <= dblX2 And dblX1 < dblVX And dblX2 > dblVX Then
                    ElseIf dblX1 >= dblX2 And dblX1 > dblVX And dblX2 < dblVX Then
                    Else
                        GoTo Rtn_Normal_Non
                    End If
                ElseIf dblX1 = dblX2 Then
                    If dblY1 <= dblY2 And dblY1 < dblVY And dblY2 > dblVY Then
                    ElseIf dblY1 >= dblY2 And dblY1 > dblVY And dblY2 < dblVY Then
                    Else
                        GoTo Rtn_Normal_Non
                    End If
                Else
                    If dblX1 <= dblX2 And dblX1 < dblVX And dblX2 > dblVX Then
                    ElseIf dblX1 >= dblX2 And dblX1 > dblVX And dblX2 < dblVX Then
                    Else
                        GoTo Rtn_Normal_Non
                    End If
                    If dblY1 <= dblY2 And dblY1 < dblVY And dblY2 > dblVY Then
                    ElseIf dblY1 >= dblY2 And dblY1 > dblVY And dblY2 < dblVY Then
                    Else
                        GoTo Rtn_Normal_Non
                    End If
                End If
                skz = intK
                Exit For
            End If
        Next

        If skz = 0 Then ''通芯0　自動ネーミングなしの狭域マウスクリック
            Exit Sub
        End If

        ' Clears all 30 columns of the hit row; with column 0 at 0 it is left out of the packing
        ' below.
        For intL = 0 To 29
            ma.mh.SinData(skz, intL) = 0
        Next intL
        ' The X and Y counts are rebuilt from column 0 while the rows are copied back.
        ma.mh.XSinCount = 0
        ma.mh.YSinCount = 0

        intK = 0
        For intL = 1 To ma.mh.SinCount
            If ma.mh.SinData(intL, 0) <> 0 Then
                intK = intK + 1
                For intG = 0 To 29
                    strJS(intK, intG) = ma.mh.SinData(intL, intG)
                Next
            End If
        Next

        ' Wipes rows 0 to 100 before the packed rows are copied back.
        For intL = 0 To 100
            For intG = 0 To 29
                ma.mh.SinData(intL, intG) = 0
            Next
        Next

        If intK <> 0 Then
            For intL = 1 To intK
                For intG = 0 To 29
                    ma.mh.SinData(intL, intG) = strJS(intL, intG)
                Next
                ' Column 0 holds the line's direction: a 1 is counted in XSinCount and a 2 in
                ' YSinCount.
                If ma.mh.SinData(intL, 0) = 1 Then
                    ma.mh.XSinCount = ma.mh.XSinCount + 1
                ElseIf ma.mh.SinData(intL, 0) = 2 Then
                    ma.mh.YSinCount = ma.mh.YSinCount + 1
                End If
            Next
        End If

        ' DFSinCount is set to the new total before RenumberSinLines runs on the packed table.
        ma.mh.SinCount = intK
        ma.mh.DFSinCount = ma.mh.SinCount

        RenumberSinLines()

        GamenSaihyoji()
Rtn_Normal_Non:

    End Sub
    ''' <summary>
    ''' Marks the wall line under the pick point as the work line, using the same distance and range
    ''' tests as DeleteToorisinLine. It loads the line's column 18 value into the edit box and into
    ''' skd(4). A hit sets SentakuZumiChk and redraws; a full pass without a hit clears
    ''' SentakuZumiChk and beeps.
    ''' </summary>
    Private Sub SelectToorisinLine()
        Dim dblA As Double
        Dim dblB As Double
        Dim dblC As Double
        Dim dblD As Double
        Dim dblE As Double
        Dim dblF As Double
        Dim intL As Integer
        Dim dblH As Double
        Dim dblCK As Double

        Dim dblX1 As Double
        Dim dblY1 As Double
        Dim dblZ1 As Double
        Dim dblX2 As Double
        Dim dblY2 As Double
        Dim dblZ2 As Double

        Dim dblVX As Double
        Dim dblVY As Double
        Dim dblE2 As Double


        ' Reset first, so a value of 0 after the search means no line was picked.
        ma.mh.SinWorkLine = 0

        dblA = 0.000001
        dblVX = skx
        dblVY = sky
        dblH = ma.mh.Gosa

        If ma.mh.SinCount = 0 Then
            Exit Sub
        End If

        For intL = 1 To ma.mh.SinCount
            dblX1 = ma.mh.SinData(intL, 1)
            dblY1 = ma.mh.SinData(intL, 2)
            dblX2 = ma.mh.SinData(intL, 3)
            dblY2 = ma.mh.SinData(intL, 4)

            dblC = (dblX2 - dblX1) ^ 2 + (dblY2 - dblY1) ^ 2
            dblD = (dblX2 - dblX1) * (dblVY - dblY1) - (dblY2 - dblY1) * (dblVX - dblX1)
            dblE = (dblX2 - dblX1) * (dblVX - dblX1) + (dblY2 - dblY1) * (dblVY - dblY1)
            dblE2 = (dblH ^ 2) * dblC - dblD ^ 2
            If dblE2 > dblA Then
                If dblY1 = dblY2 Then
                    If dblX1 <= dblX2 And dblX1 < dblVX And dblX2 > dblVX Then
                    ElseIf dblX1 >= dblX2 And dblX1 > dblVX And dblX2 < dblVX Then
                    Else
                        GoTo Rtn_Line_Non
                    End If
                ElseIf dblX1 = dblX2 Then
                    If dblY1 <= dblY2 And dblY1 < dblVY And dblY2 > dblVY Then
                    ElseIf dblY1 >= dblY2 And dblY1 > dblVY And dblY2 < dblVY Then
                    Else
                        GoTo Rtn_Line_Non
                    End If
                Else
                    If dblX1 <= dblX2 And dblX1 < dblVX And dblX2 > dblVX Then
                    ElseIf dblX1 >= dblX2 And dblX1 > dblVX And dblX2 < dblVX Then
                    Else
                        GoTo Rtn_Line_Non
                    End If
                    If dblY1 <= dblY2 And dblY1 < dblVY And dblY2 > dblVY Then
                    ElseIf dblY1 >= dblY2 And dblY1 > dblVY And dblY2 < dblVY Then
                    Else
                        GoTo Rtn_Line_Non
                    End If
                End If
                ma.mh.SinWorkLine = intL
                ' When column 18 equals the value from ma.ml.kfb(), the text box is left empty.
                ' skd(4) gets the raw value in either case.
                If ma.mh.SinData(intL, 18) = ma.ml.kfb() Then
                    zokuseihensyu.Text任意軸名.Text = ""
                Else
                    zokuseihensyu.Text任意軸名.Text = ma.mh.SinData(intL, 18)
                End If
                skd(4) = ma.mh.SinData(intL, 18)
                GoTo Rtn_Line_Non
            End If
        Next

        ' Reached only when the loop finishes without a hit; every jump to Rtn_Line_Non skips the
        ' beep.
        ma.mh.SentakuZumiChk = False
        Console.Beep()
Rtn_Line_Non:

        If ma.mh.SinWorkLine > 0 Then
            ma.mh.SentakuZumiChk = True
            GamenSaihyoji()
        End If

    End Sub
    ''' <summary>
    ''' Draws two blue guide lines at one quarter and three quarters of the current floor's extent
    ''' in the direction set by ske, and records them in ska. It then draws that floor's jusoku
    ''' lines of the same direction in red. Every exit path disposes the pen in use.
    ''' </summary>
    Private Sub DrawJusokuQuarterLines()
        Dim XY(4) As Integer
        Dim intA, intB, intC, intD, intE As Integer

        Dim pn As New Pen(System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 255)))
        pn.DashStyle = Drawing2D.DashStyle.Solid
        pn.Width = 50

        '              ''''''''' rightX    bottomY------ lefttX  topY '''''''''

        skg = Int(main_bord.Width / ma.mh.scaleFactor)  ''横
        skh = Int(main_bord.Height / ma.mh.scaleFactor)  ''縦

        ' intE and intA are the left and right X bounds, and intB and intC the lower and upper Y
        ' bounds. Int floors its argument, so Int(-2.5) gives -3.
        intE = Int(-skg / 2 - skg * ma.mh.GentenX)
        intA = Int(skg / 2 - skg * ma.mh.GentenX)

        intC = Int(skh / 2 + skh * ma.mh.GentenY)
        intB = Int(-skh / 2 + skh * ma.mh.GentenY)

        If ske = 21 Then    ''X方向高低差線
            ' Equal extents leave no span to divide, so no guide lines are drawn.
            If ma.mh.MaxWidthX1(ma.mh.Kaisu) = ma.mh.MaxWidthX2(ma.mh.Kaisu) Then
                pn.Dispose()
                Exit Sub
            ElseIf ma.mh.MaxWidthX1(ma.mh.Kaisu) < ma.mh.MaxWidthX2(ma.mh.Kaisu) Then
                ' ski lies a quarter of the span above the smaller extent and skj a quarter below
                ' the larger one. Extents 0 and 8000, in either order, give 2000 and 6000.
                ski = (ma.mh.MaxWidthX2(ma.mh.Kaisu) - ma.mh.MaxWidthX1(ma.mh.Kaisu)) / 4 + ma.mh.MaxWidthX1(ma.mh.Kaisu)
                skj = ma.mh.MaxWidthX2(ma.mh.Kaisu) - (ma.mh.MaxWidthX2(ma.mh.Kaisu) - ma.mh.MaxWidthX1(ma.mh.Kaisu)) / 4
            Else
                ski = (ma.mh.MaxWidthX1(ma.mh.Kaisu) - ma.mh.MaxWidthX2(ma.mh.Kaisu)) / 4 + ma.mh.MaxWidthX2(ma.mh.Kaisu)
                skj = ma.mh.MaxWidthX1(ma.mh.Kaisu) - (ma.mh.MaxWidthX1(ma.mh.Kaisu) - ma.mh.MaxWidthX2(ma.mh.Kaisu)) / 4
            End If

            XY(1) = Int(ski)
            XY(2) = Int(skj)
            ' Vertical lines at the two X positions, running from the lower bound intB to the
            ' upper bound intC.
            skf.DrawLine(pn, XY(1), intB, XY(1), intC)
            skf.DrawLine(pn, XY(2), intB, XY(2), intC)

            skb = 2

            ' ska stores the unrounded ski and skj, while the drawn lines use the Int values.
            ska(1, 1) = ski      ''X2
            ska(1, 2) = intB     ''Y2
            ska(1, 3) = ski      ''X1
            ska(1, 4) = intC     ''Y1

            ska(1, 8) = ma.mh.Kaisu

            ska(2, 1) = skj      ''X2
            ska(2, 2) = intB     ''Y2
            ska(2, 3) = skj      ''X1
            ska(2, 4) = intC     ''Y1

            ska(2, 8) = ma.mh.Kaisu

        ElseIf ske = 22 Then    ''Y方向高低差線

            If ma.mh.MaxWidthY1(ma.mh.Kaisu) = ma.mh.MaxWidthY2(ma.mh.Kaisu) Then
                pn.Dispose()
                Exit Sub
            ElseIf ma.mh.MaxWidthY1(ma.mh.Kaisu) < ma.mh.MaxWidthY2(ma.mh.Kaisu) Then
                ski = (ma.mh.MaxWidthY2(ma.mh.Kaisu) - ma.mh.MaxWidthY1(ma.mh.Kaisu)) / 4 + ma.mh.MaxWidthY1(ma.mh.Kaisu)
                skj = ma.mh.MaxWidthY2(ma.mh.Kaisu) - (ma.mh.MaxWidthY2(ma.mh.Kaisu) - ma.mh.MaxWidthY1(ma.mh.Kaisu)) / 4
            Else
                ski = (ma.mh.MaxWidthY1(ma.mh.Kaisu) - ma.mh.MaxWidthY2(ma.mh.Kaisu)) / 4 + ma.mh.MaxWidthY2(ma.mh.Kaisu)
                skj = ma.mh.MaxWidthY1(ma.mh.Kaisu) - (ma.mh.MaxWidthY1(ma.mh.Kaisu) - ma.mh.MaxWidthY2(ma.mh.Kaisu)) / 4
            End If

            XY(1) = Int(ski)
            XY(2) = Int(skj)

            ' Horizontal lines across the view at the two Y positions.
            skf.DrawLine(pn, intE, XY(1), intA, XY(1))
            skf.DrawLine(pn, intE, XY(2), intA, XY(2))

            skb = 2
            ska(1, 1) = intE
            ska(1, 2) = ski
            ska(1, 3) = intA
            ska(1, 4) = ski
            ska(1, 8) = ma.mh.Kaisu

            ska(2, 1) = intE
            ska(2, 2) = skj
            ska(2, 3) = intA
            ska(2, 4) = skj
            ska(2, 8) = ma.mh.Kaisu
        End If

        ' With no jusoku rows, the guide lines stay drawn but CollectCrossPoints is skipped.
        If ma.mh.JusokuCount = 0 Then
            pn.Dispose()
            Exit Sub
        End If

        ' The count is capped at 200 before CollectCrossPoints() runs and before the drawing loops read it.
        If ma.mh.JusokuCount > 200 Then
            ma.mh.JusokuCount = 200
        End If
        CollectCrossPoints()

        ''要素寸法線

        pn.Dispose()
        ' The blue pen is disposed before a thicker red one replaces it.
        pn = New Pen(System.Drawing.ColorTranslator.FromOle(RGB(255, 0, 0)))
        pn.DashStyle = Drawing2D.DashStyle.Solid
        pn.Width = 80

        If ske = 21 Then    ''X方向
            For intC = 1 To ma.mh.JusokuCount

                ' Only rows of the chosen direction on the current floor ma.mh.Kaisu are drawn.
                If ma.mh.JusokuData(intC, 0) = 1 And ma.mh.JusokuData(intC, 8) = ma.mh.Kaisu Then
                    For intD = 1 To 4
                        ' Val reads the stored value as a number, and Int then turns it into a
                        ' whole-number coordinate.
                        XY(intD) = Int(Val(ma.mh.JusokuData(intC, intD)))
                    Next
                    skf.DrawLine(pn, XY(1), XY(2), XY(3), XY(4))
                End If
            Next

        ElseIf ske = 22 Then    ''Y方向
            For intC = 1 To ma.mh.JusokuCount
                If ma.mh.JusokuData(intC, 0) = 2 And ma.mh.JusokuData(intC, 8) = ma.mh.Kaisu Then
                    For intD = 1 To 4
                        XY(intD) = Int(Val(ma.mh.JusokuData(intC, intD)))
                    Next
                    skf.DrawLine(pn, XY(1), XY(2), XY(3), XY(4))
                End If
            Next

        End If

        pn.Dispose()
    End Sub
    ''' <summary>
    ''' Deletes the whole group of jusoku lines that contains the line under the pick point. The
    ''' first loop finds the hit row. The second loop clears each row with the same direction, floor
    ''' and column 9 value, resets the floor's totals for that group and updates the labels.
    ''' CompactJusokuData runs last.
    ''' </summary>
    Private Sub DeleteJusokuLineGroup()
        Dim intA As Integer
        Dim intB As Integer

        ToolStripStatusLabel1.Text = ma.ml.ous()
        skz = 0    ' ピックラインデータ行
        If ma.mh.JusokuCount = 0 Then
            Exit Sub
        End If

        For intA = 1 To ma.mh.JusokuCount
            ' HitTestJusokuLine is called with skk set to each candidate row. The search stops at the first call
            ' after which skz is nonzero.
            If ske = 21 And ma.mh.JusokuData(intA, 0) = 1 And ma.mh.JusokuData(intA, 8) = ma.mh.Kaisu Then  ' 選択数と同じ値の場合の読み込み
                skk = intA
                HitTestJusokuLine()
                If skz <> 0 Then
                    Exit For
                End If
            ElseIf ske = 22 And ma.mh.JusokuData(intA, 0) = 2 And ma.mh.JusokuData(intA, 8) = ma.mh.Kaisu Then
                skk = intA
                HitTestJusokuLine()
                If skz <> 0 Then
                    Exit For
                End If
            End If
        Next

        If skz <> 0 Then
            ' Read before the clearing loop, because that loop also zeroes the hit row's own
            ' column 9.
            skc = ma.mh.JusokuData(skz, 9)
            Label壁量Ｘ.ForeColor = Color.Black
            Label壁量Ｙ.ForeColor = Color.Black

            For intA = 1 To ma.mh.JusokuCount
                ' Rows already cleared have column 0 at 0, so they no longer match either
                ' direction test.
                If ske = 21 And ma.mh.JusokuData(intA, 0) = 1 And ma.mh.JusokuData(intA, 8) = ma.mh.Kaisu And ma.mh.JusokuData(intA, 9) = skc Then

                    ' These totals are reset once for each matching row; repeating the zeroing
                    ' gives the same result.
                    ma.mh.TakakuMenseki(ma.mh.Kaisu, skc) = 0
                    ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 0) = 0

                    ' In X mode, group 0 resets the slot-0 values and shows them in the X label,
                    ' and group 1 resets the slot-1 values and shows them in the Y label. Any
                    ' other group resets only the two totals above.
                    If skc = 0 Then
                        ma.mh.JusokuRituY(ma.mh.Kaisu, 0) = 0
                        ma.mh.HituyoKabe1P4Y(ma.mh.Kaisu, 0) = 0
                        Label壁量Ｘ.Text = Format(ma.mh.JusokuRituY(ma.mh.Kaisu, 0), ma.ml.kfa())
                    ElseIf skc = 1 Then
                        ma.mh.JusokuRituY(ma.mh.Kaisu, 1) = 0
                        ma.mh.HituyoKabe1P4Y(ma.mh.Kaisu, 1) = 0
                        Label壁量Ｙ.Text = Format(ma.mh.JusokuRituY(ma.mh.Kaisu, 1), ma.ml.kfa())
                    End If

                    ' Clears columns 0 to 10 of the row, including its direction, floor and group.
                    For intB = 0 To 10
                        ma.mh.JusokuData(intA, intB) = 0
                    Next intB

                ElseIf ske = 22 And ma.mh.JusokuData(intA, 0) = 2 And ma.mh.JusokuData(intA, 8) = ma.mh.Kaisu And ma.mh.JusokuData(intA, 9) = skc Then

                    Label壁量Ｘ.ForeColor = Color.Black
                    Label壁量Ｙ.ForeColor = Color.Black

                    ma.mh.TakakuMenseki(ma.mh.Kaisu, skc) = 0
                    ma.mh.JusokuKabeRitu(ma.mh.Kaisu, 1) = 0

                    ' Y mode follows the same pattern, with groups 2 and 3 resetting slots 0 and 1
                    ' of JusokuRituX and HituyoKabe1P4X.
                    If skc = 2 Then
                        ma.mh.JusokuRituX(ma.mh.Kaisu, 0) = 0
                        ma.mh.HituyoKabe1P4X(ma.mh.Kaisu, 0) = 0
                        Label壁量Ｘ.Text = Format(ma.mh.JusokuRituX(ma.mh.Kaisu, 0), ma.ml.kfa())
                    ElseIf skc = 3 Then
                        ma.mh.JusokuRituX(ma.mh.Kaisu, 1) = 0
                        ma.mh.HituyoKabe1P4X(ma.mh.Kaisu, 1) = 0
                        Label壁量Ｙ.Text = Format(ma.mh.JusokuRituX(ma.mh.Kaisu, 1), ma.ml.kfa())
                    End If

                    For intB = 0 To 10
                        ma.mh.JusokuData(intA, intB) = 0
                    Next intB
                End If
            Next

            LabelＹ座標D.ForeColor = Color.Black

            LabelＹ座標D.Text = ma.ml.kfa()
            ' Runs only when a hit was found, after all matching rows have been cleared.
            CompactJusokuData()
        End If

    End Sub

End Class
