' Draws one floor plan onto a Graphics surface from the shared table mh.CadData, where column 0
' holds a record type, columns 1 to 4 hold endpoint coordinates and column 8 holds a floor number
' that is compared with bpn. The routine makes ordered passes, and later passes paint over earlier
' ones. First it lays down the floor below (bpn - 1) in gray. Next come pillar circles and, in
' post-and-beam mode, erection-hole squares. Last, the current floor's walls and points are drawn
' on top in red or blue. Those colours come from mh.TyokkaKabeHantei and mh.TyokkaHasiraHantei,
' which take their input through mh.TyokkaZahyo and report back through its element 0.
Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records are read 1-based up to mh.LineCount. The Radio枠組壁工法 option on maincad switches walls
    ''' between 150-wide outlined bands and thick centrelines with square ends.
    ''' </summary>
    Private Sub 図要素描画21(ByVal g As Graphics)
        Dim drawPen As Pen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim fillBrush As SolidBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim n As Integer
        Dim ratio As Object
        Dim j As Integer
        Dim i As Integer
        ' Slots 1 to 4 hold the current record's endpoints, and slots 5 and 6 hold the
        ' perpendicular offset for slanted walls. Slot 0 is never used.
        Dim pt(6) As Single             ''並べる壁のデータ
        Dim hit As Integer
        Dim dx As Object
        Dim dy As Object
        Dim rect As Rectangle

        ' An empty table returns at once, so nothing is drawn and both GDI objects are released.
        If mh.LineCount = 0 Then drawPen.Dispose() : fillBrush.Dispose() : Exit Sub
   
        drawPen.Dispose()
        fillBrush.Dispose()
        ' This gray pen and brush draw the lower-floor underlay. The pen is also still the current
        ' pen when the pillar circles and hole squares are drawn later.
        drawPen = New Pen(ColorTranslator.FromOle(RGB(100, 100, 100)))
        fillBrush = New SolidBrush(ColorTranslator.FromOle(RGB(100, 100, 100)))

        If maincad.Radio枠組壁工法.Checked Then
            ' In frame-wall mode, each lower-floor wall centreline is first painted over with a
            ' 20-wide white line, so only the outline drawn in the next pass stays visible.
            For i = 1 To mh.LineCount
                If mh.CadData(i, 8) = bpn - 1 And mh.CadData(i, 0) = 4 Then
                    drawPen.Dispose()
                    drawPen = New Pen(Brushes.White)
                    drawPen.Width = 20
                    For n = 1 To 4
                        pt(n) = Val(mh.CadData(i, n))
                    Next n
                    g.DrawLine(drawPen, pt(1), pt(2), pt(3), pt(4))
                End If
            Next i

        End If

        For i = 1 To mh.LineCount
            If mh.CadData(i, 8) = bpn - 1 And mh.CadData(i, 0) = 4 Then
                If maincad.Radio枠組壁工法.Checked Then
                    drawPen.Dispose()
                    ' A new gray pen is made for each wall because the previous pass may have left
                    ' a white pen behind.
                    drawPen = New Pen(ColorTranslator.FromOle(RGB(100, 100, 100)))
                    drawPen.Width = 40

                    ' For a vertical wall the band is centred on the line. For example, x = 1000
                    ' running from y = 0 to y = 2000 gives the rectangle (925, 0, 150, 2000). Int
                    ' floors the length before it is stored.
                    If mh.CadData(i, 1) = mh.CadData(i, 3) Then
                        rect.X = Val(mh.CadData(i, 1)) - 75
                        rect.Y = Math.Min(Val(mh.CadData(i, 2)), Val(mh.CadData(i, 4)))
                        rect.Width = 150
                        rect.Height = Int(Math.Abs(Val(mh.CadData(i, 2)) - Val(mh.CadData(i, 4))))
                        g.DrawRectangle(drawPen, rect)
                    ElseIf mh.CadData(i, 2) = mh.CadData(i, 4) Then
                        rect.X = Math.Min(Val(mh.CadData(i, 1)), Val(mh.CadData(i, 3)))
                        rect.Y = Val(mh.CadData(i, 2)) - 75
                        rect.Width = Int(Math.Abs(Val(mh.CadData(i, 1)) - Val(mh.CadData(i, 3))))
                        rect.Height = 150
                        g.DrawRectangle(drawPen, rect)
                    Else
                        ' This branch is reached only when both x and y differ, so the length is
                        ' never zero and the division is defined.
                        dx = Val(mh.CadData(i, 1)) - Val(mh.CadData(i, 3))
                        dy = Val(mh.CadData(i, 2)) - Val(mh.CadData(i, 4))
                        ' Example: a wall from (0,0) to (300,400) gives dx = -300, dy = -400,
                        ' length 500 and ratio 0.15, so pt(5) = -45 and pt(6) = -60. Adding
                        ' (pt(6), -pt(5)) = (-60, 45) moves an endpoint 75 units at right angles
                        ' to the wall.
                        ratio = 75 / Math.Sqrt(dx ^ 2 + dy ^ 2)
                        For n = 1 To 4
                            pt(n) = Val(mh.CadData(i, n))
                        Next n
                        pt(5) = dx * ratio
                        pt(6) = dy * ratio

                        ' The first two lines are the long sides, offset 75 units to each side.
                        ' The last two are the end caps joining them, which together close a
                        ' 150-wide band.
                        g.DrawLine(drawPen, (pt(1) + pt(6)), (pt(2) - pt(5)), (pt(3) + pt(6)), (pt(4) - pt(5)))
                        g.DrawLine(drawPen, (pt(1) - pt(6)), (pt(2) + pt(5)), (pt(3) - pt(6)), (pt(4) + pt(5)))
                        g.DrawLine(drawPen, (pt(1) + pt(6)), (pt(2) - pt(5)), (pt(1) - pt(6)), (pt(2) + pt(5)))
                        g.DrawLine(drawPen, (pt(3) + pt(6)), (pt(4) - pt(5)), (pt(3) - pt(6)), (pt(4) + pt(5)))       ''鉛筆へタッチアップ
                    End If
                Else
                    For n = 1 To 4
                        pt(n) = Val(mh.CadData(i, n))
                    Next n
                    ' Post-and-beam mode instead draws an 80-wide gray centreline and fills a
                    ' 160-square at each end, centred on the endpoint.
                    drawPen.Width = 80
                    g.DrawLine(drawPen, pt(1), pt(2), pt(3), pt(4))
                    g.FillRectangle(fillBrush, pt(1) - 80, pt(2) - 80, 160, 160)
                    g.FillRectangle(fillBrush, pt(3) - 80, pt(4) - 80, 160, 160)
                End If

            ElseIf mh.CadData(i, 8) = bpn - 1 And mh.CadData(i, 0) = 6 Then
                ' Type 6 records are single points, so only columns 1 and 2 are read.
                If maincad.Radio枠組壁工法.Checked = False Then
                    For n = 1 To 2
                        pt(n) = Val(mh.CadData(i, n))
                    Next n
                    g.FillRectangle(fillBrush, pt(1) - 80, pt(2) - 80, 160, 160)
                End If

            ElseIf mh.CadData(i, 8) = bpn - 1 And mh.CadData(i, 0) = 41 Then          ''建具
                If maincad.Radio枠組壁工法.Checked = False Then
                    For n = 1 To 4
                        ' Int floors the coordinates of type 41 records before the end squares are
                        ' placed.
                        pt(n) = Int(Val(mh.CadData(i, n)))
                    Next n
                    g.FillRectangle(fillBrush, pt(1) - 80, pt(2) - 80, 160, 160)
                    g.FillRectangle(fillBrush, pt(3) - 80, pt(4) - 80, 160, 160)
                End If
            End If
        Next i

        For i = 1 To mh.LineCount
            ' Pillar records are chosen only by type, and column 8 is not checked, so pillars from
            ' every floor are drawn.
            If mh.CadData(i, 0) = 8 Then           '柱
                If bpn = 3 Then                     ''3Fなら上階を描く
                    ' On floor 3 a pillar is drawn only if a floor-3 wall endpoint or point lies
                    ' within ±SakuzuGosa of it on both axes, with the bounds inclusive. Any single
                    ' match sets hit, and the scan still runs to the end.
                    hit = 0
                    For j = 1 To mh.LineCount
                        If mh.CadData(j, 8) = 3 And mh.CadData(j, 0) = 4 And _
                        mh.CadData(j, 1) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(j, 1) <= mh.CadData(i, 1) + mh.SakuzuGosa And _
                        mh.CadData(j, 2) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(j, 2) <= mh.CadData(i, 2) + mh.SakuzuGosa Then         ''始点一致
                            hit = 1
                        ElseIf mh.CadData(j, 8) = 3 And mh.CadData(j, 0) = 4 And _
                        mh.CadData(j, 3) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(j, 3) <= mh.CadData(i, 1) + mh.SakuzuGosa And _
                        mh.CadData(j, 4) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(j, 4) <= mh.CadData(i, 2) + mh.SakuzuGosa Then         ''終点一致
                            hit = 1
                        ElseIf mh.CadData(j, 8) = 3 And mh.CadData(j, 0) = 6 And _
                        mh.CadData(j, 1) >= mh.CadData(i, 1) - mh.SakuzuGosa And mh.CadData(j, 1) <= mh.CadData(i, 1) + mh.SakuzuGosa And _
                        mh.CadData(j, 2) >= mh.CadData(i, 2) - mh.SakuzuGosa And mh.CadData(j, 2) <= mh.CadData(i, 2) + mh.SakuzuGosa Then         ''点一致
                            hit = 1
                        End If
                    Next j
                    If hit = 1 Then
                        For n = 1 To 2
                            pt(n) = Val(mh.CadData(i, n))
                        Next n
                        drawPen.Width = 20
                        ' The circle has radius 250 around the pillar and uses the gray pen left
                        ' from the lower-floor pass.
                        g.DrawEllipse(drawPen, pt(1) - 250, pt(2) - 250, 500, 500)
                    End If
                Else
                    For n = 1 To 2
                        pt(n) = Val(mh.CadData(i, n))
                    Next n
                    drawPen.Width = 20
                    g.DrawEllipse(drawPen, pt(1) - 250, pt(2) - 250, 500, 500)
                End If
            End If
        Next i

        '建て方穴表示
        If maincad.Radio軸組工法.Checked Then
            For i = 1 To mh.LineCount
                ' Type 9 marks an erection hole on the floor below. It is drawn as a 560-square
                ' outline centred on its point.
                If mh.CadData(i, 8) = bpn - 1 And mh.CadData(i, 0) = 9 Then           '建て方穴
                    For n = 1 To 2
                        pt(n) = Val(mh.CadData(i, n))
                    Next n
                    drawPen.Width = 20
                    g.DrawRectangle(drawPen, pt(1) - 280, pt(2) - 280, 560, 560)
                End If
            Next i
        End If


        If maincad.Radio枠組壁工法.Checked Then
            For i = 1 To mh.LineCount
                ' This applies the same white clearing to the current floor's walls before they
                ' are drawn in colour.
                If mh.CadData(i, 8) = bpn And mh.CadData(i, 0) = 4 Then
                    drawPen.Dispose()
                    drawPen = New Pen(Brushes.White)
                    drawPen.Width = 20
                    For n = 1 To 4
                        pt(n) = Val(mh.CadData(i, n))
                    Next n
                    g.DrawLine(drawPen, (pt(1)), (pt(2)), (pt(3)), (pt(4)))                 ''壁白描画（クリア）
                End If
            Next i
        End If

        For i = 1 To mh.LineCount
            If mh.CadData(i, 8) = bpn And mh.CadData(i, 0) = 4 Then       ''線
                ' Element 0 is reset for every line. A slanted or zero-length line matches none of
                ' the four branches below, so TyokkaKabeHantei is not called for it and the line
                ' stays red.
                mh.TyokkaZahyo(0) = 0
                mh.TyokkaZahyo(5) = bpn

                ' The endpoints are put in order so the lower x (for horizontal lines) or the
                ' lower y (for vertical lines) goes into elements 1 and 2 before TyokkaKabeHantei
                ' is called.
                If mh.CadData(i, 2) = mh.CadData(i, 4) And mh.CadData(i, 1) < mh.CadData(i, 3) Then                            ''壁の基準線設定
                    mh.TyokkaZahyo(1) = mh.CadData(i, 1)
                    mh.TyokkaZahyo(2) = mh.CadData(i, 2)
                    mh.TyokkaZahyo(3) = mh.CadData(i, 3)
                    mh.TyokkaZahyo(4) = mh.CadData(i, 4)
                    mh.TyokkaKabeHantei()       ''壁かどうか判断
                ElseIf mh.CadData(i, 2) = mh.CadData(i, 4) And mh.CadData(i, 3) < mh.CadData(i, 1) Then
                    mh.TyokkaZahyo(1) = mh.CadData(i, 3)
                    mh.TyokkaZahyo(2) = mh.CadData(i, 4)
                    mh.TyokkaZahyo(3) = mh.CadData(i, 1)
                    mh.TyokkaZahyo(4) = mh.CadData(i, 2)
                    mh.TyokkaKabeHantei()       ''壁かどうか判断
                ElseIf mh.CadData(i, 1) = mh.CadData(i, 3) And mh.CadData(i, 2) < mh.CadData(i, 4) Then
                    mh.TyokkaZahyo(1) = mh.CadData(i, 1)
                    mh.TyokkaZahyo(2) = mh.CadData(i, 2)
                    mh.TyokkaZahyo(3) = mh.CadData(i, 3)
                    mh.TyokkaZahyo(4) = mh.CadData(i, 4)
                    mh.TyokkaKabeHantei()       ''壁かどうか判断
                ElseIf mh.CadData(i, 1) = mh.CadData(i, 3) And mh.CadData(i, 4) < mh.CadData(i, 2) Then
                    mh.TyokkaZahyo(1) = mh.CadData(i, 3)
                    mh.TyokkaZahyo(2) = mh.CadData(i, 4)
                    mh.TyokkaZahyo(3) = mh.CadData(i, 1)
                    mh.TyokkaZahyo(4) = mh.CadData(i, 2)
                    mh.TyokkaKabeHantei()       ''壁かどうか判断
                End If

                drawPen.Dispose()
                ' A result of 0 in element 0 draws the wall red. Any other value draws it blue.
                If mh.TyokkaZahyo(0) = 0 Then
                    drawPen = New Pen(Brushes.Red)
                Else
                    drawPen = New Pen(Brushes.Blue)
                End If

                ' This uses the same band geometry as the lower-floor pass, with a 75 offset
                ' giving a 150-wide band.
                If maincad.Radio枠組壁工法.Checked Then
                    drawPen.Width = 40

                    If mh.CadData(i, 1) = mh.CadData(i, 3) Then
                        rect.X = Val(mh.CadData(i, 1)) - 75
                        rect.Y = Math.Min(Val(mh.CadData(i, 2)), Val(mh.CadData(i, 4)))
                        rect.Width = 150
                        rect.Height = Int(Math.Abs(Val(mh.CadData(i, 2)) - Val(mh.CadData(i, 4))))
                        g.DrawRectangle(drawPen, rect)
                    ElseIf mh.CadData(i, 2) = mh.CadData(i, 4) Then
                        rect.X = Math.Min(Val(mh.CadData(i, 1)), Val(mh.CadData(i, 3)))
                        rect.Y = Val(mh.CadData(i, 2)) - 75
                        rect.Width = Int(Math.Abs(Val(mh.CadData(i, 1)) - Val(mh.CadData(i, 3))))
                        rect.Height = 150
                        g.DrawRectangle(drawPen, rect)
                    Else
                        dx = Val(mh.CadData(i, 1)) - Val(mh.CadData(i, 3))
                        dy = Val(mh.CadData(i, 2)) - Val(mh.CadData(i, 4))
                        ratio = 75 / Math.Sqrt(dx ^ 2 + dy ^ 2)
                        For n = 1 To 4
                            pt(n) = Val(mh.CadData(i, n))
                        Next n
                        pt(5) = dx * ratio
                        pt(6) = dy * ratio

                        g.DrawLine(drawPen, (pt(1) + pt(6)), (pt(2) - pt(5)), (pt(3) + pt(6)), (pt(4) - pt(5)))
                        g.DrawLine(drawPen, (pt(1) - pt(6)), (pt(2) + pt(5)), (pt(3) - pt(6)), (pt(4) + pt(5)))
                        g.DrawLine(drawPen, (pt(1) + pt(6)), (pt(2) - pt(5)), (pt(1) - pt(6)), (pt(2) + pt(5)))
                        g.DrawLine(drawPen, (pt(3) + pt(6)), (pt(4) - pt(5)), (pt(3) - pt(6)), (pt(4) + pt(5)))       ''鉛筆へタッチアップ
                    End If
                Else
                    ' Outside frame-wall mode the current floor's walls become 100-wide
                    ' centrelines, wider than the 80-wide gray underlay.
                    drawPen.Width = 100
                    For n = 1 To 4
                        pt(n) = Val(mh.CadData(i, n))
                    Next n
                    g.DrawLine(drawPen, pt(1), pt(2), pt(3), pt(4))                     '五寸色塗り
                End If

            End If
        Next i

        If maincad.Radio枠組壁工法.Checked = False Then
            For i = 1 To mh.LineCount
                ' The start point of each wall, fitting or point is checked with
                ' TyokkaHasiraHantei. Elements 3 and 4 are zeroed because only one point is passed
                ' in, and the result colours a 200-square centred on that point.
                If mh.CadData(i, 8) = bpn And (mh.CadData(i, 0) = 4 Or mh.CadData(i, 0) = 41 Or mh.CadData(i, 0) = 6) Then     ''線＋通り芯＋柱描画
                    mh.TyokkaZahyo(0) = 0
                    mh.TyokkaZahyo(5) = bpn         ''柱1芯下がり調査
                    mh.TyokkaZahyo(1) = mh.CadData(i, 1)
                    mh.TyokkaZahyo(2) = mh.CadData(i, 2)
                    mh.TyokkaZahyo(3) = 0
                    mh.TyokkaZahyo(4) = 0

                    mh.TyokkaHasiraHantei()       ''柱判断
                    fillBrush.Dispose()
                    If mh.TyokkaZahyo(0) = 0 Then
                        fillBrush = New SolidBrush(Color.Red)
                    Else
                        fillBrush = New SolidBrush(Color.Blue)
                    End If

                    For n = 1 To 2
                        pt(n) = Val(mh.CadData(i, n))
                    Next n
                    g.FillRectangle(fillBrush, pt(1) - 100, pt(2) - 100, 200, 200)
                End If
                ' Only types 4 and 41 have a second endpoint, so type 6 points skip this block.
                If mh.CadData(i, 8) = bpn And (mh.CadData(i, 0) = 4 Or mh.CadData(i, 0) = 41) Then
                    mh.TyokkaZahyo(0) = 0
                    mh.TyokkaZahyo(5) = bpn         ''柱2芯下がり調査
                    mh.TyokkaZahyo(1) = mh.CadData(i, 3)
                    mh.TyokkaZahyo(2) = mh.CadData(i, 4)
                    mh.TyokkaZahyo(3) = 0
                    mh.TyokkaZahyo(4) = 0

                    mh.TyokkaHasiraHantei()       ''柱判断
                    fillBrush.Dispose()
                    If mh.TyokkaZahyo(0) = 0 Then
                        fillBrush = New SolidBrush(Color.Red)
                    Else
                        fillBrush = New SolidBrush(Color.Blue)
                    End If

                    For n = 1 To 2
                        ' The offset n + 2 reads columns 3 and 4, and Int floors them before the
                        ' square is placed.
                        pt(n) = Int(Val(mh.CadData(i, n + 2)))
                    Next n
                    g.FillRectangle(fillBrush, pt(1) - 100, pt(2) - 100, 200, 200)
                End If
            Next i
        End If
        ' Only the last pen and brush remain to be released, because each earlier one was disposed
        ' before it was replaced.
        drawPen.Dispose()
        fillBrush.Dispose()
    End Sub
End Class
